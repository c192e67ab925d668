Partial Module prep_imm
    ''' <summary>
    ''' Pictures of pt after those the screen already shows, one per position in posx/posy (base
    ''' units, e.g. the 10 beads an abacus exchange adds): picture numbers im, each drawn at scala
    ''' times its own size, shown as visib says. scritta (0 at every call) adds nothing.
    ''' Bead pictures take their colour (prep_blocch_abaco.colore_perla) while their art is missing.
    ''' </summary>
    Sub p_im2_6_bis_tag(posx, posy, im, scala, scritta, visib)
        For i = 0 To UBound(posx)
            Dim p As PictureBox = pt(prossimo(pt))
            Dim imm As Image = mag_imm_picturebox(elem(im, i)).Image
            colloca(p, i, imm.Height * elem(scala, i), imm.Width * elem(scala, i), posx, posy)
            p.Image = imm
            p.SizeMode = PictureBoxSizeMode.StretchImage
            p.BackColor = prep_blocch_abaco.colore_perla(elem(im, i))
            p.Visible = elem(visib, i)
        Next
    End Sub
End Module
