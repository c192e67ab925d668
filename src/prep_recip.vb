Module prep_recip
    ' The container being filled (drawn by p_recip1 or p_recip1_bott): its liquid, the floor the
    ' liquid stands on and the height it reaches when full (pixels); how many pours it holds, how many
    ' it has had, and the containers already emptied into it.
    Private liquido As Label
    Private fondo, colmo As Single
    Private capienza, versati As Integer
    Private vuotati As New List(Of Integer)
    ' The containers of p_recip2: the picture of each when empty.
    Private vuota As New Dictionary(Of Integer, Image)
    ' The label that counts what the container holds (att_travaso2), if the screen shows one.
    Private contatore As Label

    ''' <summary>
    ''' An empty container, open at the top: its left side, its floor (bottom), width and height, drawn
    ''' with lines of lin_t spess thick in colore; the liquid poured into it rises from its floor.
    ''' </summary>
    Sub p_recip1(x, fondo_y, larg, alt, spess, colore)
        linea(x, fondo_y - alt, spess, alt, colore)
        linea(x + larg - spess, fondo_y - alt, spess, alt, colore)
        linea(x, fondo_y - spess, larg, spess, colore)
        nuovo_liquido(x + spess, fondo_y - spess, larg - 2 * spess, alt - spess)
    End Sub

    ''' <summary>
    ''' An empty bottle: its left side, its floor (bottom) and width; the body is twice as tall as it
    ''' is wide, with shoulders and a neck a third as wide on top, drawn with lines of lin_t spess thick
    ''' in colore. The liquid poured into it rises from its floor and fills the body.
    ''' </summary>
    Sub p_recip1_bott(x, fondo_y, larg, spess, colore)
        Dim corpo = 2 * larg, collo = larg / 3, spalla = (larg - larg / 3) / 2
        Dim cima = fondo_y - corpo
        linea(x, cima, spess, corpo, colore)
        linea(x + larg - spess, cima, spess, corpo, colore)
        linea(x, fondo_y - spess, larg, spess, colore)
        linea(x, cima, spalla, spess, colore)
        linea(x + larg - spalla, cima, spalla, spess, colore)
        linea(x + spalla, cima - 0.6 * larg, spess, 0.6 * larg, colore)
        linea(x + spalla + collo - spess, cima - 0.6 * larg, spess, 0.6 * larg, colore)
        nuovo_liquido(x + spess, fondo_y - spess, larg - 2 * spess, corpo - 2 * spess)
    End Sub

    ''' <summary>
    ''' The containers to pour from: ncol x nrighe pictures of pt, row by row from x, each larg wide and
    ''' alt tall in its cell and shown at scala of that size, standing on the cell's floor (the first
    ''' row's at y, the next alt lower); each shows picture piene(i) while full and vuote(i) once
    ''' poured (mag_imm_picturebox numbers; a single one stands for all).
    ''' </summary>
    Sub p_recip2(x, y, ncol, nrighe, scala, piene, vuote, larg, alt)
        For i = 0 To ncol * nrighe - 1
            Dim n = prossimo(pt)
            Dim p As PictureBox = pt(n)
            colloca(p, 0, alt * scala, larg * scala, x + (i Mod ncol) * larg, y + (i \ ncol) * alt - alt * scala)
            p.SizeMode = PictureBoxSizeMode.StretchImage
            p.BorderStyle = BorderStyle.None
            p.BackColor = Color.Transparent
            p.Image = mag_imm_picturebox(elem(piene, i)).Image
            vuota(n) = mag_imm_picturebox(elem(vuote, i)).Image
        Next
    End Sub

    ''' <summary>
    ''' Containers poured one by one into the container of p_recip1 (the pt pictures in lista; each
    ''' pours its share, so the container is full when all are poured). The first call (sotto_es 1)
    ''' sets it up; then a click on a full one pours it: it shows empty and the liquid rises. When
    ''' the last is poured: Exact and p_inizio(3, scroll), and the next "inizio" calls fine(). A
    ''' click on one already poured is a wrong pour: refused, a point lost.
    ''' </summary>
    Sub att_travaso(lista, scroll)
        If sotto_es = 1 Then
            inizia(UBound(lista) + 1)
            Exit Sub
        End If
        Dim n = cliccato(lista)
        If n = 0 Then Exit Sub
        If vuotati.Contains(n) Then
            errore()
            Exit Sub
        End If
        vuotati.Add(n)
        pt(n).Image = vuota(n)
        versa(versati + 1)
        If versati = capienza Then
            esatto()
            p_inizio(3, scroll)
        End If
    End Sub

    ''' <summary>
    ''' A container filled from one that is poured again and again (a pt picture in lista): the first
    ''' call (sotto_es 1) sets it up, capienza pours fill it, and the label the screen leaves empty
    ''' beside its unit counts them. One click on it fills the container step by step, the count
    ''' showing what it holds at each moment; then Exact and p_inizio(3, scroll), and the next
    ''' "inizio" calls fine().
    ''' </summary>
    Sub att_travaso2(lista, scroll, capienza_recip)
        If sotto_es = 1 Then
            inizia(capienza_recip)
            contatore = Nothing
            For i = 1 To UBound(lt)
                If lt(i).Visible AndAlso lt(i).Text = "" Then
                    contatore = lt(i)
                    Exit For
                End If
            Next
            Exit Sub
        End If
        If cliccato(lista) = 0 Then Exit Sub
        Dim passo = Math.Max(1, capienza \ 100)
        Do
            versa(Math.Min(versati + passo, capienza))
            liquido.Refresh()
            If contatore IsNot Nothing Then
                contatore.Text = versati
                contatore.Refresh()
            End If
            Threading.Thread.Sleep(10)
        Loop Until versati = capienza
        esatto()
        p_inizio(3, scroll)
    End Sub

    ''' <summary>
    ''' att_travaso for the bottle of p_recip1_bott.
    ''' </summary>
    Sub att_travaso_bott(lista, scroll)
        att_travaso(lista, scroll)
    End Sub

    ''' <summary>
    ''' att_travaso2 for the bottle of p_recip1_bott.
    ''' </summary>
    Sub att_travaso_bott2(lista, scroll, capienza_recip)
        att_travaso2(lista, scroll, capienza_recip)
    End Sub

    ' Sets up a pouring item: the container holds n pours and is empty; the item then reads the
    ' pupil's actions.
    Private Sub inizia(n)
        capienza = n
        vuotati.Clear()
        versa(0)
        sotto_es = 2
    End Sub

    ' The pt picture of lista pressed by the last action, or 0; once the item is done, "inizio" goes on.
    Private Function cliccato(lista) As Integer
        Dim tipo = memorizza()
        If sotto_es > 2 Then
            If tipo = "inizio" Then fine()
            Return 0
        End If
        If tipo <> "im" OrElse memorizza(uno_due:=True) <> "mousedown" Then Return 0
        For Each v In lista
            If v = memorizza(uno_tre:=True) Then Return v
        Next
        Return 0
    End Function

    ' The container holds n pours: its liquid rises to n / capienza of its height. The liquid is never
    ' 0 high (at 0 Mono keeps the width the label had before, e.g. a smaller container's of an earlier exercise).
    Private Sub versa(n)
        versati = n
        liquido.Height = Math.Max(1, colmo * n / capienza)
        liquido.Top = fondo - liquido.Height
        liquido.Visible = n > 0
    End Sub

    Private Sub nuovo_liquido(x, fondo_y, larg, alt)
        liquido = linea(x, fondo_y, larg, 0, Color.DeepSkyBlue)
        fondo = fondo_y * rsh
        colmo = alt * rsh
    End Sub

    ' A line of lin_t: a filled label.
    Private Function linea(x, y, larg, alt, colore) As Label
        Dim l As Label = lin_t(prossimo(lin_t))
        colloca(l, 0, alt, larg, x, y)
        l.Text = ""
        l.BorderStyle = BorderStyle.None
        l.BackColor = colore
        Return l
    End Function
End Module
