Module prep_fraz
    ''' <summary>
    ''' Strips split into equal parts, in l2_t: n strips of the same height and length, from (x, y)
    ''' one step below another. Strip k has elem(pezzi, k) parts (up to 10), of which the first
    ''' elem(colorati, k) take col_si and the others col_non. Each strip takes a block of 10 cells
    ''' of l2_t after those the screen already shows, so on a cleared screen strip k (from 1) is
    ''' l2_t((k - 1) * 10 + 1) onward; the cells it does not use stay hidden.
    ''' </summary>
    Sub p_strisce_fraz(x, y, n, alt, lungh, passo, pezzi, colorati, col_non, col_si)
        For k = 0 To n - 1
            Dim parti = elem(pezzi, k)
            For j = 0 To 9
                Dim c As Label = l2_t(prossimo(l2_t))
                c.BackColor = If(j < elem(colorati, k), col_si, col_non)
                c.Text = ""
                If j >= parti Then
                    c.Visible = False
                    Continue For
                End If
                Dim sx = x + lungh * j / parti
                colloca(c, 0, alt, x + lungh * (j + 1) / parti - sx, sx, y + passo * k)
                c.BorderStyle = BorderStyle.FixedSingle
            Next
        Next
    End Sub

    ''' <summary>
    ''' Boards of tenths in l2_t: ncol x nrig boards laid out row by row from (x, y), passox and
    ''' passoy apart; each is 10 strips of larg x alt one under another, white, with lines of
    ''' col_righe between them and spazio more between the strips. Board b (from 0) is the 10
    ''' cells after 10 * b of those this call takes, the top strip first.
    ''' </summary>
    Sub p_tavolette_dec(x, y, ncol, nrig, larg, alt, passox, passoy, spazio, col_righe)
        tavolette(l2_t, 1, 10, x, y, ncol, nrig, larg, alt, passox, passoy, spazio, col_righe)
    End Sub

    ''' <summary>
    ''' Boards of hundredths in l3_t: as p_tavolette_dec, but each board is 10 x 10 squares of
    ''' larg x alt, row by row, so board b (from 0) is the 100 cells after 100 * b of those this call
    ''' takes, and a row of 10 squares is a tenth.
    ''' </summary>
    Sub p_tavolette_cent(x, y, ncol, nrig, larg, alt, passox, passoy, spazio, col_righe)
        tavolette(l3_t, 10, 10, x, y, ncol, nrig, larg, alt, passox, passoy, spazio, col_righe)
    End Sub

    ' The boards: for each, a panel of pat in the lines' colour, and over it the white cells one
    ' pixel inside their places, so the panel shows as the lines between them.
    Private Sub tavolette(celle, nx, ny, x, y, ncol, nrig, larg, alt, passox, passoy, spazio, col_righe)
        For b = 0 To ncol * nrig - 1
            Dim bx = x + passox * (b Mod ncol)
            Dim by = y + passoy * (b \ ncol)
            Dim cornice As Panel = pat(prossimo(pat))
            cornice.BackColor = col_righe
            cornice.Bounds = Rectangle.FromLTRB(CInt(bx * rs), CInt(by * rsh), CInt((bx + nx * (larg + spazio) - spazio) * rs) + 1, CInt((by + ny * (alt + spazio) - spazio) * rsh) + 1)
            cornice.Visible = True
            cornice.BringToFront()
            For j = 0 To nx * ny - 1
                Dim sx = bx + (larg + spazio) * (j Mod nx)
                Dim sy = by + (alt + spazio) * (j \ nx)
                Dim c As Label = celle(prossimo(celle))
                c.Bounds = Rectangle.FromLTRB(CInt(sx * rs) + 1, CInt(sy * rsh) + 1, CInt((sx + larg) * rs), CInt((sy + alt) * rsh))
                c.BorderStyle = BorderStyle.None
                c.BackColor = Color.White
                c.Text = ""
                c.Enabled = True
                c.Visible = True
                c.BringToFront()
            Next
        Next
    End Sub

    ''' <summary>
    ''' Bars in lin_t, such as the line between a numerator and a denominator: one per left,
    ''' with heights, widths, lefts, tops, pictures, how each picture fits (StretchImage stretches it
    ''' to the bar) and borders (1 shows one). A bar is black where its picture leaves it bare.
    ''' </summary>
    Sub p_sh(alt, larg, posx, posy, immagini, modi, bordi)
        For i = 0 To UBound(posx)
            Dim l As Label = lin_t(prossimo(lin_t))
            colloca(l, i, alt, larg, posx, posy)
            l.Text = ""
            l.BackColor = Color.Black
            l.BorderStyle = If(elem(bordi, i) = 1, BorderStyle.FixedSingle, BorderStyle.None)
            Dim im As Image = elem(immagini, i)
            If im IsNot Nothing AndAlso elem(modi, i) = PictureBoxSizeMode.StretchImage Then im = New Bitmap(im, l.Size)
            l.Image = im
        Next
    End Sub

    ''' <summary>
    ''' Text boxes of t7_t, one per text, after those the screen already shows: heights, widths,
    ''' texts, lefts, tops, background and text colours, fonts; the text is centred, for the digits
    ''' of a fraction or a sign.
    ''' </summary>
    Sub p_t7(alt, larg, testi, posx, posy, sfondo, colore, fonts)
        For i = 0 To UBound(testi)
            Dim t As TextBox = t7_t(prossimo(t7_t))
            t.Multiline = True
            colloca(t, i, alt, larg, posx, posy)
            t.Text = elem(testi, i)
            t.BackColor = elem(sfondo, i)
            t.ForeColor = elem(colore, i)
            t.Font = elem(fonts, i)
            t.BorderStyle = BorderStyle.Fixed3D
            t.TextAlign = HorizontalAlignment.Center
            t.ReadOnly = False
        Next
    End Sub
End Module
