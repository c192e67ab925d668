Module Intervention00

    ' The page of the menu on show: 1 for lessons 1 to 20, 2 for 21 to 40, 3 for 41 to 60.
    Private pagina As Integer

    ''' <summary>
    ''' The lesson menu's buttons: ct(1) to ct(20) open the page's lessons, then 'Previous', 'Next'
    ''' and 'Return' (to the start screen).
    ''' </summary>
    Private Sub esercizio01()
        Dim np_b = memorizza(, , , , , , , , , , , True)
        Dim np_c = memorizza(, , , , , , , , True)
        If np_b <> "c" Then Exit Sub

        Select Case np_c
            Case 1 To 20
                n_intervento = (pagina - 1) * 20 + np_c
            Case 21
                If pagina > 1 Then pagina -= 1
                prep_intervento()
                Exit Sub
            Case 22
                If pagina < 3 Then pagina += 1
                prep_intervento()
                Exit Sub
            Case 23
                n_intervento = -1
            Case Else
                Exit Sub
        End Select

        scarica_tutto()
        entrata.comincia()
    End Sub

    Public Sub prep_int()

        StartupIntervention.prep_contatori()

        pagina = 1
        prep_intervento()

    End Sub

    ''' <summary>
    ''' Draws the page: a title, one button per lesson with its number and topic (contenuto), ten
    ''' down each of two columns, and the buttons to turn the page and to go back.
    ''' </summary>
    Private Sub prep_intervento()

        scarica_es()
        MainForm.Show()
        MainForm.WindowState = FormWindowState.Maximized

        Dim primo = (pagina - 1) * 20 + 1
        Dim lf = {New Font("arial", 16 * rsh, FontStyle.Bold)}
        prep_la.p_l_trasp({35}, {760}, {"Lessons " & primo & " to " & primo + 19 & "  (page " & pagina & " of 3)"}, {20}, {5}, lf, {2}, {0}, {Color.Transparent}, {Color.Navy})

        Dim testi(19), lpx(19), lpy(19) As Object
        For i = 0 To 19
            testi(i) = primo + i & ".  " & contenuto(primo + i)
            lpx(i) = 10 + 395 * (i \ 10)
            lpy(i) = 42 + 50 * (i Mod 10)
        Next
        lf = {New Font("arial", 9 * rsh, FontStyle.Bold)}
        prep_cb.p_c({46}, {385}, testi, lpx, lpy, {Color.LightGray}, lf)

        lf = {New Font("arial", 12 * rsh, FontStyle.Bold)}
        prep_cb.p_c({35}, {120, 120, 110}, {"Previous", "Next", "Return"}, {10, 140, 680}, {545}, {Color.LightGray}, lf)
        ct(21).Enabled = pagina > 1
        ct(22).Enabled = pagina < 3

    End Sub

    Public Sub ritorno_int()
        esercizio01()
    End Sub

End Module
