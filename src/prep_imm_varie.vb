Partial Module prep_imm
    ''' <summary>
    ''' Pictures of p1_t set behind what the screen shows (a frame or a background for it): heights,
    ''' widths, lefts, tops, size modes, borders (1 shows it), background colours and the
    ''' mag_imm_picturebox numbers of the pictures, each an array by item.
    ''' </summary>
    Sub p_p1_t_2(alt, larg, posx, posy, modi, bordo, sfondo, immagini)
        For i = 0 To UBound(immagini)
            Dim p As PictureBox = p1_t(prossimo(p1_t))
            colloca(p, i, alt, larg, posx, posy)
            p.SizeMode = elem(modi, i)
            p.BorderStyle = If(elem(bordo, i) = 1, BorderStyle.FixedSingle, BorderStyle.None)
            p.BackColor = elem(sfondo, i)
            p.Image = mag_imm_picturebox(elem(immagini, i)).Image
            p.SendToBack()
        Next
    End Sub
End Module
