Partial Module prep_imm
    ''' <summary>
    ''' Pictures of pt after those the screen already shows, one per position in posx/posy (base
    ''' units, e.g. the 10 beads an abacus exchange adds): picture numbers im, each drawn at scala
    ''' times its own size, shown as visib says. scritta (0 at every call) adds nothing.
    ''' Bead pictures take their colour (prep_blocch_abaco.colore_perla) while their art is missing,
    ''' and the size of p_abaco's beads on the 100 x 100 compartment the lessons lay the ten out on
    ''' (a third of its width by a tenth of its height, times scala): two columns of five in it,
    ''' not squares as large as the blank placeholder, which hide one another.
    ''' </summary>
    Sub p_im2_6_bis_tag(posx, posy, im, scala, scritta, visib)
        For i = 0 To UBound(posx)
            Dim p As PictureBox = pt(prossimo(pt))
            Dim imm As Image = mag_imm_picturebox(elem(im, i)).Image
            Dim perla = prep_blocch_abaco.colore_perla(elem(im, i)) <> Color.Transparent
            colloca(p, i, If(perla, 10, imm.Height) * elem(scala, i), If(perla, 100 / 3, imm.Width) * elem(scala, i), posx, posy)
            p.Image = imm
            p.SizeMode = PictureBoxSizeMode.StretchImage
            p.BackColor = prep_blocch_abaco.colore_perla(elem(im, i))
            p.Visible = elem(visib, i)
        Next
    End Sub
End Module
