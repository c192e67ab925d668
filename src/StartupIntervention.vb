Module StartupIntervention

    ''' <summary>
    ''' The start screen's buttons: the lessons (behind the access code), objectives, marks, access
    ''' code, instructions, worksheets, and the way out of the program.
    ''' </summary>
    Private Sub esercizio01()
        Dim np_b = memorizza(, , , , , , , , , , , True)
        Dim np_c = memorizza(, , , , , , , , True)
        If np_b <> "c" Then Exit Sub

        Select Case np_c
            Case 1
                ' Without the code for this machine in codice.dll, the way to the lessons leads to
                ' the access-code screen.
                If codice_valido() Then n_intervento = 0 Else n_intervento = -5
            Case 2
                n_intervento = -2
            Case 3
                n_intervento = -3
            Case 4
                n_intervento = -5
            Case 5
                n_intervento = -6
            Case 6
                n_intervento = -7
            Case 7
                MainForm.Close()
                Exit Sub
            Case Else
                Exit Sub
        End Select

        scarica_tutto()
        entrata.comincia()
    End Sub

    ''' <summary>
    ''' True when codice.dll holds the code that int_codice.trova_codice gives for this machine's
    ''' identifier.
    ''' </summary>
    Private Function codice_valido() As Boolean
        If Not IO.File.Exists("codice.dll") Then Return False
        Dim b() As Byte = IO.File.ReadAllBytes("codice.dll")
        If b.Length < 4 Then Return False
        Return BitConverter.ToInt32(b, 0) = int_codice.trova_codice(Strings.Right(n_identificativo_vero, 2))
    End Function

    ''' <summary>
    ''' This machine's identifier, drawn from its name: its last two digits are 10 to 99.
    ''' </summary>
    Private Function identificativo() As Long
        Dim s As Long = 0
        For Each c In Environment.MachineName
            s = (s * 31 + AscW(c)) Mod 1000000
        Next
        Return (s Mod 9000 + 1000) * 100 + 10 + s Mod 90
    End Function

    Public Sub prep_int()

        n_identificativo_vero = identificativo()

        prep_contatori()

        prep_intervento()

    End Sub

    Private Sub prep_intervento()

        MainForm.Show()
        MainForm.WindowState = FormWindowState.Maximized

        Dim lf = {New Font("arial", 24 * rsh, FontStyle.Bold)}
        prep_la.p_l_trasp({60}, {700}, {"Maths lessons"}, {50}, {40}, lf, {2}, {0}, {Color.Transparent}, {Color.Navy})

        Dim lt = {"Lessons", "Objectives", "Marks", "Access code", "Instructions", "Worksheets", "Close"}
        lf = {New Font("arial", 14 * rsh, FontStyle.Bold)}
        prep_cb.p_c({45}, {300}, lt, calc_posx(250, 0, 7), calc_posy(140, 55, 7), {Color.LightGray}, lf)

    End Sub

    ''' <summary>
    ''' The counters of a screen without exercises (this one and the screens it opens): one exercise of
    ''' one item, at its first step.
    ''' </summary>
    Sub prep_contatori()
        eserc(1) = 1
        For a = 2 To 12
            eserc(a) = 0
        Next

        ult_eserc = 1
        esercx = 1

        ne = 1
        sotto_es = 1
        sotto_sotto_es = 1
        numi = 0
    End Sub

    ''' <summary>
    ''' The screens the start screen opens for reading: their one button, ct(1) 'Close', leads back to it.
    ''' </summary>
    Sub chiudi()
        If memorizza(, , , , , , , , , , , True) = "c" And memorizza(, , , , , , , , True) = 1 Then
            n_intervento = -1
            scarica_tutto()
            entrata.comincia()
        End If
    End Sub

    Public Sub ritorno_int()
        esercizio01()
    End Sub

End Module
