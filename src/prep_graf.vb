Module prep_graf
    ' The columns of the chart p_graf drew last, left to right (pictures of pt, each with its value in
    ' Tag): att_graf_ok raises them.
    Friend colonne As New List(Of PictureBox)

    ''' <summary>
    ''' A bar chart: one column per value, the first at x0, each larg wide and passo from the next,
    ''' standing on the base line at y = base and as tall as its value in steps of alt_unita; the
    ''' scale at the left has n_unita steps labelled from inizio_scala by passo_scala, each with its
    ''' grid line; the names stand under the columns. The columns are pictures of pt (so the pupil can
    ''' drag them), the scale's labels and then the names are labels of l1_t, the axes and the grid
    ''' are lines of lin_t; car_nomi and car_scala are the font sizes.
    ''' </summary>
    Sub p_graf(x0, valori, larg, passo, base, colori, nomi, n_unita, alt_unita, inizio_scala, car_nomi, car_scala, passo_scala)
        Dim asse = x0 - passo / 2
        Dim fine_x = x0 + (UBound(nomi) + 1) * (larg + passo) - passo + 10
        Dim cima = base - n_unita * alt_unita
        ' The axes, then one grid line for each step of the scale.
        linea(asse, cima - 10, 2, base - cima + 10, Color.Black)
        linea(asse, base, fine_x - asse, 2, Color.Black)
        For k = 1 To n_unita
            linea(asse, base - k * alt_unita, fine_x - asse, 1, Color.DarkGray)
        Next
        For k = 0 To n_unita
            scritta(asse - 40, base - k * alt_unita - 10, 37, 20, inizio_scala + k * passo_scala, car_scala, ContentAlignment.MiddleRight)
        Next
        colonne.Clear()
        For i = 0 To UBound(nomi)
            Dim x = x0 + i * (larg + passo)
            scritta(x - passo / 2, base + 4, larg + passo, 24, elem(nomi, i), car_nomi, ContentAlignment.MiddleCenter)
            Dim c As PictureBox = pt(prossimo(pt))
            colloca(c, 0, elem(valori, i) * alt_unita, larg, x, base - elem(valori, i) * alt_unita)
            c.Image = Nothing
            c.BackColor = elem(colori, i)
            c.BorderStyle = BorderStyle.FixedSingle
            c.Tag = elem(valori, i)
            colonne.Add(c)
        Next
    End Sub

    ' A line of lin_t: a filled label.
    Private Sub linea(x, y, larg, alt, colore)
        Dim l As Label = lin_t(prossimo(lin_t))
        colloca(l, 0, alt, larg, x, y)
        l.Text = ""
        l.BorderStyle = BorderStyle.None
        l.BackColor = colore
    End Sub

    ' A label of l1_t with a bold arial text.
    Private Sub scritta(x, y, larg, alt, testo, car, allin)
        Dim l As Label = l1_t(prossimo(l1_t))
        colloca(l, 0, alt, larg, x, y)
        l.AutoSize = False
        l.Text = testo
        l.Font = New Font("arial", car * rsh, FontStyle.Bold)
        l.TextAlign = allin
        l.BorderStyle = BorderStyle.None
        l.BackColor = Color.Transparent
        l.ForeColor = Color.Black
    End Sub
End Module
