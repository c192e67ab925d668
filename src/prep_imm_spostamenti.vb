Partial Module prep_imm
    ''' <summary>
    ''' Pictures of pt, one per left, after those the screen already shows: lefts, tops, the numbers of
    ''' the pictures in mag_imm_picturebox, the scale of each picture against its own size, the border
    ''' (1 shows it) and whether each is shown, each an array by item (a shorter one repeats its last
    ''' entry).
    ''' </summary>
    Sub p_im_ter(posx, posy, immagini, rapp, bordo, vis)
        For i = 0 To UBound(posx)
            Dim c As PictureBox = pt(prossimo(pt))
            Dim im As Image = mag_imm_picturebox(elem(immagini, i)).Image
            colloca(c, i, im.Height * elem(rapp, i), im.Width * elem(rapp, i), posx, posy)
            c.SizeMode = PictureBoxSizeMode.StretchImage
            c.Image = im
            c.BorderStyle = If(elem(bordo, i) = 1, BorderStyle.FixedSingle, BorderStyle.None)
            c.Visible = elem(vis, i)
        Next
    End Sub
End Module
