''' <summary>
''' Runs an access-code exercise. prep_int resets the exercise counters, and prep_intervento builds
''' the screen: an explanation taken from spieg.rtf, captions with the identifier value, one text
''' box, and an ok button that Enter also triggers. Each later pass goes through ritorno, which
''' shows ult_eserc minus esercx in conta_es and dispatches on esercx; only esercizio01 has a body.
''' In stage 1, esercizio01 maps the last two digits of lt(3) through trova_codice and compares the
''' result with the last two characters typed in t1_t(1). A match writes the code to codice.dll,
''' shows a success passage and moves sotto_es to 2; a mismatch shows a different passage and leaves
''' the stage unchanged.
''' </summary>
Module int_codice

    ''' <summary>
    ''' Works in two stages held in sotto_es. Stage 1 checks the code and, on success, advances to
    ''' stage 2, where only the 'c' with 2 result is acted on.
    ''' </summary>
    Private Sub esercizio01() 'int_codice

        ' collegamento
        Dim np_b, np_c, np_d, np_e, np_f As Object

        ' Each memorizza call passes True in a single, different argument position and keeps the
        ' result.
        np_b = memorizza(, , , , , , , , , , , True) 'n_prec punt B

        np_c = memorizza(, , , , , , , , True, , , , , , , , , , ) 'n_prec punt C
        np_d = memorizza(, , , , , , , True, , , , , , , , , , , )
        np_e = memorizza(, , , , , , , , , , , , , True, , , , , )
        np_f = memorizza(, , , , , , , , , , , , , , , True, , , )

        ' This check comes before the Select, so a 'c' with 1 result ends the exercise with
        ' n_intervento -1 whatever the stage; execution then continues into the Select below.
        If np_b = "c" And np_c = 1 Then
            n_intervento = -1
            scarica_tutto()
            entrata.comincia()
        End If


        Select Case sotto_es

            Case 1

                ' In stage 1, 'c' with 2 sets n_intervento to -6, whereas the same result in stage
                ' 2 sets it to 0, so the value set differs by stage.
                If np_b = "c" And np_c = 2 Then
                    n_intervento = -6
                    scarica_tutto()
                    entrata.comincia()
                End If

                If np_b = "ok" Then

                    Dim ultime_2_cifre As Object
                    Dim cod_scelto, cod_esatto As Integer

                    ' lt here is not the local string array of the same name in prep_intervento.
                    ' Right keeps the last two characters, e.g. '4710' gives '10', which
                    ' trova_codice turns into 82.
                    ultime_2_cifre = (Right(lt(3).text, 2))
                    cod_scelto = trova_codice(ultime_2_cifre)

                    ' A non-numeric ending yields -1, which trova_codice never returns, so letters
                    ' in the last two places cannot match. Example: typed '382' gives 82 and
                    ' matches the '4710' case above.
                    If IsNumeric(Right(t1_t(1).Text, 2)) Then
                        cod_esatto = (Right(t1_t(1).Text, 2))
                    Else
                        cod_esatto = -1
                    End If

                    ' This is an Integer comparison: an identifier ending outside 10–99 makes
                    ' trova_codice return Nothing, which becomes 0 in cod_scelto.
                    If cod_scelto = cod_esatto Then
                        ' File number 1 is fixed, so no other file may hold that number at this
                        ' point. In Binary mode FilePut writes cod_scelto as a 4-byte Integer at
                        ' the start of codice.dll, over whatever bytes were already there.
                        FileOpen(1, "codice.dll", OpenMode.Binary, OpenAccess.Default, OpenShare.Default)
                        FilePut(1, cod_scelto)
                        FileClose(1)

                        Dim n1m, n2m As Object

                        ' Copies the passage between the markers. Start is just past
                        ' 's_cod_esatto' (Find index plus 12 characters), and end is where
                        ' 'f.i.n.e.1.c' begins; e.g. markers at 100 and 300 select 112 to 300,
                        ' length 188. Both markers must be present, in that order, or the
                        ' selection values go negative.
                        MainForm.rtbm.LoadFile("spieg.rtf")

                        Dim a As Object = "s_cod_esatto"
                        Dim b As Object = "f.i.n.e.1.c"
                        n1m = MainForm.rtbm.Find(a) + Len(a)
                        n2m = MainForm.rtbm.Find(b)

                        MainForm.rtbm.SelectionStart = n1m
                        MainForm.rtbm.SelectionLength = n2m - n1m

                        ' Copying SelectedRtf keeps the passage's formatting; SelectionLength 0
                        ' clears the selection so the text is not shown highlighted.
                        MainForm.rtb.Rtf = MainForm.rtbm.SelectedRtf
                        MainForm.rtb.SelectionLength = 0

                        MainForm.rtb.Visible = True
                        MainForm.rtb.Enabled = True

                        ' Locking the text box and relabelling ct(2) 'Avanti' mark the switch to
                        ' stage 2, which the next ritorno pass runs.
                        t1_t(1).Enabled = False

                        ct(2).text = "Avanti"

                        sotto_es = 2


                    End If

                    ' This block excludes the one above, because cod_scelto and cod_esatto are not
                    ' changed there. The text box stays enabled, so another code can be typed.
                    If cod_scelto <> cod_esatto Then

                        Dim n1m, n2m As Object

                        ' Same extraction as the success branch, with markers 's_cod_sbagliato'
                        ' and 'f.i.n.e.2'. sotto_es stays 1, so the next pass checks again.
                        MainForm.rtbm.LoadFile("spieg.rtf")

                        Dim a As Object = "s_cod_sbagliato"
                        Dim b As Object = "f.i.n.e.2"
                        n1m = MainForm.rtbm.Find(a) + Len(a)
                        n2m = MainForm.rtbm.Find(b)

                        MainForm.rtbm.SelectionStart = n1m
                        MainForm.rtbm.SelectionLength = n2m - n1m

                        MainForm.rtb.Rtf = MainForm.rtbm.SelectedRtf
                        MainForm.rtb.SelectionLength = 0

                        MainForm.rtb.Visible = True
                        MainForm.rtb.Enabled = True

                    End If

                End If


            Case 2

                ' Stage 2 reacts only to the 'c' with 2 result and ends with n_intervento 0; an
                ' 'ok' result does nothing here.
                If np_b = "c" And np_c = 2 Then
                    n_intervento = 0
                    scarica_tutto()
                    entrata.comincia()
                End If

        End Select


    End Sub


    ''' <summary>
    ''' Maps a value from 10 to 99 to a code through a fixed table. Select Case compares
    ''' numerically, so '10' and 10 both give 82. A value such as '05' matches no case and returns
    ''' Nothing. Several inputs share a result (11 and 33 both give 83), so a code cannot be traced
    ''' back to a single input.
    ''' </summary>
    Public Function trova_codice(ultime_cifre As Object)

        Dim cod_scelto As Object


        Select Case ultime_cifre

            Case 10
                cod_scelto = 82

            Case 11
                cod_scelto = 83
            Case 12
                cod_scelto = 45
            Case 13
                cod_scelto = 56
            Case 14
                cod_scelto = 50
            Case 15
                cod_scelto = 92
            Case 16
                cod_scelto = 35
            Case 17
                cod_scelto = 28
            Case 18
                cod_scelto = 41
            Case 19
                cod_scelto = 19
            Case 20
                cod_scelto = 72
            Case 21
                cod_scelto = 86
            Case 22
                cod_scelto = 94
            Case 23
                cod_scelto = 67
            Case 24
                cod_scelto = 90
            Case 25
                cod_scelto = 87
            Case 26
                cod_scelto = 60
            Case 27
                cod_scelto = 42
            Case 28
                cod_scelto = 30

            Case 29
                cod_scelto = 22
            Case 30
                cod_scelto = 79
            Case 31
                cod_scelto = 20
            Case 32
                cod_scelto = 34
            Case 33
                cod_scelto = 83
            Case 34
                cod_scelto = 95
            Case 35
                cod_scelto = 89
            Case 36
                cod_scelto = 21
            Case 37
                cod_scelto = 98
            Case 38
                cod_scelto = 97
            Case 39
                cod_scelto = 98
            Case 40
                cod_scelto = 52
            Case 41
                cod_scelto = 47
            Case 42
                cod_scelto = 37
            Case 43
                cod_scelto = 39
            Case 44
                cod_scelto = 31
            Case 45
                cod_scelto = 23
            Case 46
                cod_scelto = 68
            Case 47
                cod_scelto = 95
            Case 48
                cod_scelto = 99
            Case 49
                cod_scelto = 93
            Case 50
                cod_scelto = 24
            Case 51
                cod_scelto = 46
            Case 52
                cod_scelto = 32
            Case 53
                cod_scelto = 25
            Case 54
                cod_scelto = 43
            Case 55
                cod_scelto = 63
            Case 56
                cod_scelto = 48
            Case 57
                cod_scelto = 65
            Case 58
                cod_scelto = 58
            Case 59
                cod_scelto = 54
            Case 60
                cod_scelto = 97
            Case 61
                cod_scelto = 75
            Case 62
                cod_scelto = 94
            Case 63
                cod_scelto = 91
            Case 64
                cod_scelto = 91

            Case 65
                cod_scelto = 96

            Case 66
                cod_scelto = 90
            Case 67
                cod_scelto = 61
            Case 68
                cod_scelto = 26
            Case 69
                cod_scelto = 29
            Case 70
                cod_scelto = 77
            Case 71
                cod_scelto = 93
            Case 72
                cod_scelto = 64
            Case 73
                cod_scelto = 66
            Case 74
                cod_scelto = 59
            Case 75
                cod_scelto = 69
            Case 76
                cod_scelto = 84
            Case 77
                cod_scelto = 40
            Case 78
                cod_scelto = 27
            Case 79
                cod_scelto = 33
            Case 80
                cod_scelto = 36
            Case 81
                cod_scelto = 88
            Case 82
                cod_scelto = 87
            Case 83
                cod_scelto = 85
            Case 84
                cod_scelto = 38
            Case 85
                cod_scelto = 44
            Case 86
                cod_scelto = 49
            Case 87
                cod_scelto = 51
            Case 88
                cod_scelto = 53
            Case 89
                cod_scelto = 55
            Case 90
                cod_scelto = 57
            Case 91
                cod_scelto = 62
            Case 92
                cod_scelto = 70
            Case 93
                cod_scelto = 74
            Case 94
                cod_scelto = 81
            Case 95
                cod_scelto = 76
            Case 96
                cod_scelto = 71
            Case 97
                cod_scelto = 73
            Case 98
                cod_scelto = 78
            Case 99
                cod_scelto = 80


        End Select

        Return cod_scelto

    End Function


    Private Sub esercizio02()


    End Sub

    Private Sub esercizio03()


    End Sub

    Private Sub esercizio04()


    End Sub

    Private Sub esercizio05()


    End Sub

    Private Sub esercizio06()


    End Sub

    Private Sub esercizio07()


    End Sub

    Private Sub esercizio08()


    End Sub

    Private Sub esercizio09()


    End Sub

    Private Sub esercizio10()


    End Sub

    Private Sub esercizio11()


    End Sub

    Private Sub esercizio12()


    End Sub


    'fine materiale

    Public Sub inizio()

        ' When rit is hidden, p_schermo runs. When rit is visible, n_intervento is reset to 0,
        ' scarica_tutto runs, and the current stage is rerun through ritorno.
        If MainForm.rit.Visible = False Then

            p_schermo()
        Else
            If MainForm.rit.Visible = True Then

                n_intervento = 0
                scarica_tutto()
                ritorno()

            End If

        End If

    End Sub

    ''' <summary>
    ''' Fills eserc(1) to eserc(12) and sets esercx and ult_eserc to 1, so ritorno dispatches to
    ''' esercizio01 and conta_es shows 1 - 1 = 0. sotto_es 1 starts the code-check stage. All of
    ''' these are set before prep_intervento builds the screen.
    ''' </summary>
    Public Sub prep_int()


        eserc(1) = 3
        eserc(2) = 1

        eserc(3) = 8
        eserc(4) = 8

        eserc(5) = 8
        eserc(6) = 1
        eserc(7) = 1

        eserc(8) = 0
        eserc(9) = 0
        eserc(10) = 4

        eserc(11) = 0
        eserc(12) = 0


        ult_eserc = 1
        esercx = 1

        ne = 1
        sotto_es = 1
        sotto_sotto_es = 1
        numi = 0

        prep_intervento()

    End Sub

    Private Sub prep_intervento()

        ' The form is shown before maximizing; rtb is then placed with left and width multiplied
        ' by rs, top and height by rsh.
        MainForm.Show()
        MainForm.WindowState = FormWindowState.Maximized
        MainForm.rtb.Width = 700 * rs
        MainForm.rtb.Height = 330 * rsh
        MainForm.rtb.Top = 40 * rsh
        MainForm.rtb.Left = 43 * rs
        MainForm.rtb.BackColor = Color.Yellow

        Dim n1m, n2m As Object

        ' Fills rtb with the passage between 's_r_codice' and 'f.i.n.e.1.b', using the same marker
        ' extraction as esercizio01.
        MainForm.rtbm.LoadFile("spieg.rtf")

        Dim a As Object = "s_r_codice"
        Dim b As Object = "f.i.n.e.1.b"
        n1m = MainForm.rtbm.Find(a) + Len(a)
        n2m = MainForm.rtbm.Find(b)

        MainForm.rtbm.SelectionStart = n1m
        MainForm.rtbm.SelectionLength = n2m - n1m

        MainForm.rtb.Rtf = MainForm.rtbm.SelectedRtf
        MainForm.rtb.SelectionLength = 0

        MainForm.rtb.Visible = True
        MainForm.rtb.Enabled = True


        ' This local lt holds caption texts and shadows the lt read in esercizio01.
        Dim lf, lpx, lpy, llx, lly, language, lt As Object
        lf = {New Font("arial", 12 * rsh, FontStyle.Bold)}

        lpx = {70, 100}
        lpy = {30, 30}
        llx = {729, 699}
        lly = {569, 700}

        language = {Color.LightGray}
        lt = {"Close", "Instructions"}
        ' Entries in lpy, lpx, llx, lly and lt pair up by position, one for 'Close' and one for
        ' 'Instructions'.
        prep_cb.p_c(lpy, lpx, lt, llx, lly, language, lf)

        ' preparo le frecce
        lpy = {25, 25, 40}
        lpx = {200, 200, 200}
        llx = {200, 450, 200}
        lly = {400, 400, 425}
        ' The third entry shows n_identificativo_vero, with a 24-point font and Orange in the
        ' matching positions of lf and language1, against 12 points for the two captions.
        lt = {"Identifier", "Access code", n_identificativo_vero}

        lf = {New Font("arial", 12 * rsh, FontStyle.Bold), New Font("arial", 12 * rsh, FontStyle.Bold), New Font("arial", 24 * rsh, FontStyle.Bold)}

        Dim np, nl, language1, language2 As Object
        np = {2}
        nl = {1}
        language1 = {Color.LightCyan, Color.LightCyan, Color.Orange}
        language2 = {Color.Black}
        prep_la.p_l_trasp(lpy, lpx, lt, llx, lly, lf, np, nl, language1, language2)

        language2 = {Color.Black}
        lf = {New Font("arial", 24 * rsh, FontStyle.Bold)}
        lpx = {200}
        lpy = {40}
        llx = {450}
        lly = {425}
        ' A single empty text box is created by p_t1_10; Focus on t1_t(1) comes after, once the
        ' box exists, and esercizio01 reads the typed code from it.
        Dim t1 As Object = {""}
        Dim language3 As Object = {Color.White}

        prep_tx.p_t1_10(lpy, lpx, t1, llx, lly, language3, language2, lf)

        t1_t(1).Focus()

        ' alla fine di tutto
        MainForm.ok.Height = 40 * rsh
        MainForm.ok.Width = 40 * rs
        MainForm.ok.Left = 0 * rs
        MainForm.ok.Top = 660 * rsh
        MainForm.ok.Font = New Font("arial", 12 * rsh, FontStyle.Bold)
        MainForm.ok.Text = "ok"
        MainForm.ok.Enabled = True
        MainForm.ok.Visible = True

        ' AcceptButton lets Enter press ok while focus is in the text box; BringToFront keeps ok
        ' above the controls created earlier.
        MainForm.AcceptButton = MainForm.ok
        MainForm.ok.BringToFront()

    End Sub

    ''' <summary>
    ''' Public entry to the private ritorno.
    ''' </summary>
    Public Sub ritorno_int()
        ritorno()
    End Sub

    Private Sub ritorno()

        ' conta_es gets ult_eserc minus esercx, e.g. 1 - 1 = 0 after prep_int. Values of esercx
        ' outside 1–12 match no case, and nothing runs.
        MainForm.conta_es.text = ult_eserc - esercx

        Select Case esercx

            Case 1
                esercizio01()
            Case 2
                esercizio02()
            Case 3
                esercizio03()
            Case 4
                esercizio04()
            Case 5
                esercizio05()
            Case 6
                esercizio06()
            Case 7
                esercizio07()
            Case 8
                esercizio08()
            Case 9
                esercizio09()
            Case 10
                esercizio10()
            Case 11
                esercizio11()

            Case 12
                esercizio12()

        End Select

    End Sub

End Module
