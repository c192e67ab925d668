Module prep_ass
    ' The two columns of the last join drawn, item by item in the order of the builder's lists:
    ' attiva.att_ass_l2 and att_ass_im take them when the item is armed.
    Public ass_sinistra As New List(Of Control)
    Public ass_destra As New List(Of Control)

    ''' <summary>
    ''' Two columns of l2_t labels to join, one row per text: the first left label at (x, y), the
    ''' widths of the left and right labels, their height, the distance from the left column to the
    ''' right one, the step between rows, the font size, the texts of each column and their
    ''' background colours. The labels are tagged "ass", so a right-hand label can also be dragged.
    ''' </summary>
    Sub p_ass_vert_l2_12(x, y, larg1, larg2, alt, dist, passo, car, testi1, testi2, colori1, colori2)
        ass_sinistra.Clear()
        ass_destra.Clear()
        Dim n As Integer = UBound(testi1) + 1
        For i = 0 To n - 1
            ass_sinistra.Add(cartellino(i, alt, larg1, calc_posx(x, 0, n), calc_posy(y, passo, n), testi1, car, colori1))
        Next
        For i = 0 To n - 1
            ass_destra.Add(cartellino(i, alt, larg2, calc_posx(x + dist, 0, n), calc_posy(y, passo, n), testi2, car, colori2))
        Next
    End Sub

    ''' <summary>
    ''' A column of l2_t cards and a column of pictures to join, one row per card: the first card at
    ''' (x, y), the cards' width, the width of the pictures' column, the cards' height, the distance
    ''' from the cards to the pictures' column, the step between rows, the pictures' ratio (each
    ''' mag_imm_picturebox picture at its own size times it, centred beside its card), the font size,
    ''' the cards' texts (line feeds first make a text sit lower) and background colours.
    ''' </summary>
    Sub p_ass_vert_im_11(x, y, larg, larg_im, alt, dist, passo, scala, car, testi, immagini, colori)
        ass_sinistra.Clear()
        ass_destra.Clear()
        Dim n As Integer = UBound(testi) + 1
        For i = 0 To n - 1
            ass_sinistra.Add(cartellino(i, alt, larg, calc_posx(x, 0, n), calc_posy(y, passo, n), testi, car, colori))
        Next
        For i = 0 To n - 1
            Dim p As PictureBox = pt(prossimo(pt))
            Dim img As Image = mag_imm_picturebox(elem(immagini, i)).Image
            Dim w As Single = img.Width * elem(scala, i)
            Dim h As Single = img.Height * elem(scala, i)
            colloca(p, 0, h, w, x + dist + (larg_im - w) / 2, 0)
            p.Top = ass_sinistra(i).Top + (ass_sinistra(i).Height - p.Height) \ 2
            p.Image = img
            p.SizeMode = PictureBoxSizeMode.StretchImage
            p.BorderStyle = BorderStyle.None
            p.BackColor = Color.Transparent
            ass_destra.Add(p)
        Next
    End Sub

    ' Card i of a column: an l2_t label with a border, tagged "ass".
    Private Function cartellino(i, alt, larg, posx, posy, testi, car, colori) As Label
        Dim l As Label = l2_t(prossimo(l2_t))
        colloca(l, i, alt, larg, posx, posy)
        l.Text = elem(testi, i)
        l.Font = New Font("arial", car * rsh, FontStyle.Bold)
        l.BorderStyle = BorderStyle.FixedSingle
        l.BackColor = elem(colori, i)
        l.ForeColor = Color.Black
        l.Padding = New Padding(0)
        l.Tag = "ass"
        Return l
    End Function
End Module
