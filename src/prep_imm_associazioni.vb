Partial Module prep_imm
    ''' <summary>
    ''' Pictures of pt, one per image, after those the screen already shows: heights, widths,
    ''' lefts, tops, the images, their size modes and borders (1 shows it).
    ''' </summary>
    Sub p_im(alt, larg, posx, posy, immagini, modi, bordo)
        For i = 0 To UBound(immagini)
            Dim p As PictureBox = pt(prossimo(pt))
            colloca(p, i, alt, larg, posx, posy)
            p.Image = elem(immagini, i)
            p.SizeMode = elem(modi, i)
            p.BorderStyle = If(elem(bordo, i) = 1, BorderStyle.FixedSingle, BorderStyle.None)
        Next
    End Sub

    ''' <summary>
    ''' Pictures of pt, one per position, after those the screen already shows: each stands on its
    ''' point (left, bottom), shows mag_imm_picturebox(number) at that picture's size times the
    ''' ratio, and is shown or kept hidden by its flag. The count drawn is written in quanti(0).
    ''' </summary>
    Sub p_im3_6(posx, posy, numeri, rapp, quanti, visibile)
        For i = 0 To UBound(posx)
            Dim p As PictureBox = pt(prossimo(pt))
            Dim img As Image = mag_imm_picturebox(elem(numeri, i)).Image
            Dim w As Single = img.Width * elem(rapp, i)
            Dim h As Single = img.Height * elem(rapp, i)
            colloca(p, 0, h, w, elem(posx, i), elem(posy, i) - h)
            p.Image = img
            p.SizeMode = PictureBoxSizeMode.StretchImage
            p.BorderStyle = BorderStyle.None
            p.Visible = elem(visibile, i)
        Next
        If TypeOf quanti Is Array AndAlso UBound(quanti) >= 0 Then quanti(0) = UBound(posx) + 1
    End Sub

    ''' <summary>
    ''' The same pictures as p_im3_6, with the same arguments: the lessons use it for the picture
    ''' the questions beside it are about.
    ''' </summary>
    Sub p_im3_6_bis(posx, posy, numeri, rapp, quanti, visibile)
        p_im3_6(posx, posy, numeri, rapp, quanti, visibile)
    End Sub
End Module
