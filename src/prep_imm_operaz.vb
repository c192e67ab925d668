Partial Module prep_imm
    ''' <summary>
    ''' Pictures of pt, one per position, after those the screen already shows: picture immagini(i)
    ''' of mag_imm_picturebox at (posx(i), posy(i)), at scala(i) times its own size, framed when
    ''' bordo(i) is 1.
    ''' </summary>
    Sub p_im2(posx, posy, immagini, scala, bordo)
        For i = 0 To UBound(posx)
            Dim p As PictureBox = pt(prossimo(pt))
            Dim img As Image = mag_imm_picturebox(elem(immagini, i)).Image
            colloca(p, i, img.Height * elem(scala, i), img.Width * elem(scala, i), posx, posy)
            p.Image = img
            p.SizeMode = PictureBoxSizeMode.StretchImage
            p.BackColor = Color.Transparent
            p.BorderStyle = If(elem(bordo, i) = 1, BorderStyle.FixedSingle, BorderStyle.None)
        Next
    End Sub
End Module
