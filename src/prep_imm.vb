Module prep_imm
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
