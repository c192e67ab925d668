Module prep_carte
    Private caso As New Random()

    ''' <summary>
    ''' Playing cards face up, ncol x nrighe laid out row by row from x, passo_x and passo_y apart,
    ''' the first row standing on y; each card is 80 x 100 times rapp. The faces are the first
    ''' pictures of pt, one per mag_imm_picturebox number in immagini, in order; then as many
    ''' covers (the cards' backs) of pt, one on each face's place, hidden until the screen shows them.
    ''' </summary>
    Sub p_carte(x, y, rapp, ncol, nrighe, passo_x, passo_y, immagini)
        Dim n = ncol * nrighe
        For dorso = 0 To 1
            For i = 0 To n - 1
                Dim p As PictureBox = pt(prossimo(pt))
                colloca(p, 0, 100 * rapp, 80 * rapp, x + (i Mod ncol) * passo_x, y + (i \ ncol) * passo_y - 100 * rapp)
                p.SizeMode = PictureBoxSizeMode.StretchImage
                p.BorderStyle = BorderStyle.FixedSingle
                p.BackColor = If(dorso = 1, Color.SteelBlue, Color.White)
                p.Image = If(dorso = 1, Nothing, mag_imm_picturebox(elem(immagini, i)).Image)
                p.Visible = dorso = 0
            Next
        Next
    End Sub

    ''' <summary>
    ''' Shuffles the cards of pt numbered in lista: each takes at random one of the places they had
    ''' (the covers stay where they are, so each cover now hides another card).
    ''' </summary>
    Sub mescola_carte(lista)
        Dim posti As New List(Of Point)
        For Each i In lista
            posti.Add(pt(i).Location)
        Next
        For Each i In lista
            Dim k = caso.Next(posti.Count)
            pt(i).Location = posti(k)
            posti.RemoveAt(k)
        Next
    End Sub
End Module
