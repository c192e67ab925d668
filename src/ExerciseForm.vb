''' <summary>
''' Division as grouping (quotitive), shown with arrays: so many eggs for each child, one row of
''' boxes per child from the bottom up, how many children are satisfied, and the division that says
''' it.
''' </summary>
Module ExerciseForm

    ''' <summary>
    ''' Exercise 1. With ne = 1 the pupil gives 3 eggs to each child by dragging 12 eggs into the rows,
    ''' from the first child at the bottom, then presses Enter. With ne = 2 the questions follow, and
    ''' the division 12 : 3 = 4 is written.
    ''' </summary>
    Private Sub esercizio01()
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        If GameHelpers.memorizza(, , , , , , , , , , , True) = "inizio" Then
                            Dim testo As String = "If you give 3 eggs to each child, how many children can you satisfy? Place 3 eggs on each child's row, one in each box, starting from the first child at the bottom and going on in order until the eggs run out. When you are finished, press 'Enter'."
                            prep_cons.p_cons8(testo, 120, 12, 12, 2, True, prep_testo.spieg_spost_im, 3)
                            ' The boxes: 8 rows of 3 from the bottom, one row per child, pt(1..24).
                            Dim num = {0},
                                posx = GameHelpers.calc3_posx(80, 50, 8, 3),
                                posy = GameHelpers.calc3_posy(540, 51, 8, 3),
                                perc = {0.8},
                                num1 = {252},
                                att = {True}
                            prep_imm.p_im3_6(posx, posy, num1, perc, num, att)
                            ' One name per row, left of its boxes.
                            Dim alt = {30},
                                larg = {78},
                                note = {"1st child", "2nd child", "3rd child", "4th child", "5th child", "6th child", "7th child", "8th child"},
                                font = {New Font("arial", 12 * rsh, FontStyle.Bold)},
                                cm = {1},
                                colore = {Color.Red},
                                trasp = {Color.Transparent}
                            posx = GameHelpers.calc3_posx(1, 0, 8, 1)
                            posy = GameHelpers.calc3_posy(510, 51, 8, 1)
                            prep_la.p_l1_11(alt, larg, note, posx, posy, font, cm, {0}, colore, trasp)
                            ' The 12 eggs, 2 rows of 6 beside the boxes: pt(25..36), the ones that move.
                            posx = GameHelpers.calc_posx(300, 44, 2, 6)
                            posy = GameHelpers.calc_posy(500, 50, 2, 6)
                            perc = {0.34}
                            num1 = {251}
                            prep_imm.p_im3_6(posx, posy, num1, perc, num, att)
                            Dim per = {25, 26, 27, 28, 29, 30, 31, 32, 33, 34, 35, 36}
                            attiva.att_spost_im(per)
                        End If
                    Case 2, 3
                        ' Dragging goes on with the same eggs as the setup.
                        Dim per = {25, 26, 27, 28, 29, 30, 31, 32, 33, 34, 35, 36}
                        attiva.att_spost_im(per)
                    Case 4
                        If GameHelpers.memorizza(, , , , , , , , , , , True) = "ok" Then
                            ' 12 eggs at 3 a child satisfy 4 children: boxes pt(1..12), the rows of
                            ' the first four children, must each hold an egg (its centre less than
                            ' 8 * rs from the box's centre on both axes), checked in order from the
                            ' bottom; the scan stops at the first empty box. A found egg is centred
                            ' in its box.
                            Dim off As Object = 24, t As Object = 8 * rs, pieni As Object = 0
                            For a = 1 To 12
                                Dim x_r As Object = pt(a).Left + pt(a).Width / 2
                                Dim y_r As Object = pt(a).Top + pt(a).Height / 2
                                Dim trovato As Object = False
                                For b = 1 To 12
                                    Dim x_e As Object = pt(b + off).Left + pt(b + off).Width / 2
                                    Dim y_e As Object = pt(b + off).Top + pt(b + off).Height / 2
                                    If Math.Abs(x_e - x_r) < t And Math.Abs(y_e - y_r) < t Then
                                        pt(b + off).Left = pt(a).Left + (pt(a).Width - pt(b + off).Width) / 2
                                        pt(b + off).Top = pt(a).Top + (pt(a).Height - pt(b + off).Height) / 2
                                        trovato = True
                                        Exit For
                                    End If
                                Next
                                If trovato = False Then Exit For
                                pieni += 1
                            Next
                            ' A gap costs a point and dragging goes on (sotto_es 2); all 12 right
                            ' end the item at step 5.
                            If pieni <> 12 Then
                                GameHelpers.errore()
                                sotto_es = 2
                            Else
                                GameHelpers.esatto()
                                ExercisePresenter.p_inizio(5, True)
                            End If
                        End If
                    Case 5
                        If GameHelpers.memorizza(, , , , , , , , , , , True) = "inizio" Then GameHelpers.fine()
                End Select

            Case 2
                Select Case sotto_es
                    Case 1
                        If GameHelpers.memorizza(, , , , , , , , , , , True) = "inizio" Then
                            Dim testo As String = "Answer the questions written on the cards. The last card asks for the division: the eggs, the sign ':', the eggs for one child, the sign '=' and the children satisfied."
                            prep_cons.p_cons8(testo, 100, 14, 12, 2, True, prep_testo.spieg_scrivi_tab_t_3, 3)
                            Dim alt = {30},
                                larg = {320},
                                posx = GameHelpers.calc_posx(230, 0, 4, 1),
                                posy = GameHelpers.calc_posy(170, 50, 4, 1),
                                ln = {"How many eggs did you give out?", "How many eggs for one child?", "How many children were satisfied?", "Write the division:"},
                                cr = {10},
                                colore = {Color.Yellow}
                            prep_tx.p_t_7_bis(alt, larg, posx, posy, ln, cr, colore)
                            ' 12 eggs, 3 for one child, 12 : 3 = 4 children.
                            Dim num1 = {1, 2, 3, 4},
                                ln1 = {"12", "3", "4", "12:3=4"}
                            attiva_scrivi.att_scrivi_tab_ucase_t_3(ln1, num1, tt, True)
                        End If
                    Case > 1
                        attiva_scrivi.att_scrivi_tab_ucase_t_3(0, 0, 0, 0)
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Exercise 2. With ne = 1 the pupil draws the 20 eggs named in blue, 4 to each child, a left
    ''' click on a box drawing an egg in it and a right click rubbing it out, then presses Enter. With
    ''' ne = 2 the grouping is written in numbers and as the division 20 : 4 = 5.
    ''' </summary>
    Private Sub esercizio02()
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        If GameHelpers.memorizza(, , , , , , , , , , , True) = "inizio" Then
                            Dim testo As String = "Share out the eggs written in blue, giving 4 to each child, from the first child at the bottom."
                            Dim testo2 As String = "To draw an egg in a box, click on the box with the left mouse button; to rub it out, use the right button. When you have finished, press 'Enter'."
                            prep_cons.p_cons8(testo, 120, 12, 12, 2, True, testo2, 3)
                            ' 8 rows of 4 boxes from the bottom, pt(1..32).
                            Dim num = {0},
                                posx = GameHelpers.calc3_posx(80, 50, 8, 4),
                                posy = GameHelpers.calc3_posy(540, 51, 8, 4),
                                perc = {0.8},
                                num1 = {252},
                                att = {True}
                            prep_imm.p_im3_6(posx, posy, num1, perc, num, att)
                            Dim alt = {30},
                                larg = {78},
                                note = {"1st child", "2nd child", "3rd child", "4th child", "5th child", "6th child", "7th child", "8th child"},
                                font = {New Font("arial", 12 * rsh, FontStyle.Bold)},
                                cm = {1},
                                colore = {Color.Red},
                                trasp = {Color.Transparent}
                            posx = GameHelpers.calc3_posx(1, 0, 8, 1)
                            posy = GameHelpers.calc3_posy(510, 51, 8, 1)
                            prep_la.p_l1_11(alt, larg, note, posx, posy, font, cm, {0}, colore, trasp)
                            prep_la.p_l1_11(alt, {200}, {"20 eggs"}, {300}, {520}, {New Font("arial", 18 * rsh, FontStyle.Bold)}, cm, {0}, {Color.Blue}, trasp)
                            ' One hidden egg centred on each box: box k has egg pt(k + 32).
                            posx = GameHelpers.calc3_posx(89, 50, 8, 4)
                            posy = GameHelpers.calc3_posy(531, 51, 8, 4)
                            perc = {0.34}
                            num1 = {251}
                            att = {False}
                            prep_imm.p_im3_6(posx, posy, num1, perc, num, att)
                            ' The eggs take no presses: a press on one reaches the box under it.
                            For a = 1 To 32
                                pt(a + 32).Enabled = False
                            Next
                            MainForm.inizio.Text = "" : MainForm.inizio.Enabled = False
                            MainForm.ok.Visible = True : MainForm.ok.Enabled = True : MainForm.ok.Focus()
                            sotto_es = 2
                        End If
                    Case 2
                        Dim im As Object = GameHelpers.memorizza(, , , , , , , , , , , True),
                            attivita As Object = GameHelpers.memorizza(, , , , , , , , , , , , , True),
                            n_scatola As Object = GameHelpers.memorizza(, , , , , , , , True),
                            tasto As Object = GameHelpers.memorizza(, , , , , , , True)
                        If im = "im" And attivita = "mousedown" Then
                            Dim off As Object = 32
                            If tasto = MouseButtons.Left Then pt(n_scatola + off).Visible = True
                            If tasto = MouseButtons.Right Then pt(n_scatola + off).Visible = False
                        End If
                        If im = "ok" Then
                            ' 20 eggs at 4 a child satisfy 5 children: the boxes of the first five
                            ' rows drawn, pt(33..52), the last three rows empty, pt(53..64).
                            Dim disegnati = {33, 34, 35, 36, 37, 38, 39, 40, 41, 42, 43, 44, 45, 46, 47, 48, 49, 50, 51, 52},
                                vuoti = {53, 54, 55, 56, 57, 58, 59, 60, 61, 62, 63, 64}, n_d = 0, n_v = 0
                            For a = 0 To UBound(disegnati)
                                If pt(disegnati(a)).Visible = True Then n_d += 1
                            Next
                            For a = 0 To UBound(vuoti)
                                If pt(vuoti(a)).Visible = False Then n_v += 1
                            Next
                            If n_d = 20 And n_v = 12 Then
                                GameHelpers.esatto()
                                ExercisePresenter.p_inizio(3, True)
                            Else
                                GameHelpers.errore()
                            End If
                        End If
                    Case 3
                        If GameHelpers.memorizza(, , , , , , , , , , , True) = "inizio" Then GameHelpers.fine()
                End Select

            Case 2
                Select Case sotto_es
                    Case 1
                        If GameHelpers.memorizza(, , , , , , , , , , , True) = "inizio" Then
                            Dim testo As String = "Answer the questions written on the cards; on the last one write the division."
                            prep_cons.p_cons8(testo, 100, 16, 12, 2, True, prep_testo.spieg_scrivi_tab_t_3, 3)
                            Dim alt = {35},
                                larg = {260},
                                posx = GameHelpers.calc_posx(290, 0, 4, 1),
                                posy = GameHelpers.calc_posy(170, 70, 4, 1),
                                ln = {"Eggs to share out   =", "Eggs for each child  =", "Children satisfied =", "Division ="},
                                cr = {14},
                                colore = {Color.Yellow}
                            prep_tx.p_t_7_bis(alt, larg, posx, posy, ln, cr, colore)
                            ' 20 eggs, 4 for each child, 20 : 4 = 5 children.
                            Dim num1 = {1, 2, 3, 4},
                                ln1 = {"20", "4", "5", "20:4=5"}
                            attiva_scrivi.att_scrivi_tab_ucase_t_3(ln1, num1, tt, True)
                        End If
                    Case > 1
                        attiva_scrivi.att_scrivi_tab_ucase_t_3(0, 0, 0, 0)
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Exercise 3. With ne = 1 the pupil draws 10 little hearts, 2 to each child; with ne = 2 the
    ''' division 10 : 2 = 5 is read: for each of its numbers, the button that says what it stands for.
    ''' </summary>
    Private Sub esercizio03()
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        If GameHelpers.memorizza(, , , , , , , , , , , True) = "inizio" Then
                            Dim testo As String = "Share out the little hearts written in blue, giving 2 to each child, from the first child at the bottom."
                            Dim testo2 As String = "To draw a little heart in a box, click on the box with the left mouse button; to rub it out, use the right button. When you have finished, press 'Enter'."
                            prep_cons.p_cons8(testo, 120, 12, 12, 2, True, testo2, 3)
                            ' 8 rows of 2 boxes from the bottom, pt(1..16).
                            Dim num = {0},
                                posx = GameHelpers.calc3_posx(80, 50, 8, 2),
                                posy = GameHelpers.calc3_posy(540, 51, 8, 2),
                                perc = {0.8},
                                num1 = {252},
                                att = {True}
                            prep_imm.p_im3_6(posx, posy, num1, perc, num, att)
                            Dim alt = {30},
                                larg = {78},
                                note = {"1st child", "2nd child", "3rd child", "4th child", "5th child", "6th child", "7th child", "8th child"},
                                font = {New Font("arial", 12 * rsh, FontStyle.Bold)},
                                cm = {1},
                                colore = {Color.Red},
                                trasp = {Color.Transparent}
                            posx = GameHelpers.calc3_posx(1, 0, 8, 1)
                            posy = GameHelpers.calc3_posy(510, 51, 8, 1)
                            prep_la.p_l1_11(alt, larg, note, posx, posy, font, cm, {0}, colore, trasp)
                            prep_la.p_l1_11(alt, {250}, {"10 little hearts"}, {220}, {540}, {New Font("arial", 18 * rsh, FontStyle.Bold)}, cm, {0}, {Color.Blue}, trasp)
                            ' The hearts, two pictures in turn, one hidden on each box: pt(k + 16).
                            posx = GameHelpers.calc3_posx(89, 50, 8, 2)
                            posy = GameHelpers.calc3_posy(531, 51, 8, 2)
                            perc = {0.34}
                            num1 = {253, 254, 253, 254, 253, 254, 253, 254, 253, 254, 253, 254, 253, 254, 253, 254}
                            att = {False}
                            prep_imm.p_im3_6(posx, posy, num1, perc, num, att)
                            For a = 1 To 16
                                pt(a + 16).Enabled = False
                            Next
                            MainForm.inizio.Text = "" : MainForm.inizio.Enabled = False
                            MainForm.ok.Visible = True : MainForm.ok.Enabled = True : MainForm.ok.Focus()
                            sotto_es = 2
                        End If
                    Case 2
                        Dim im As Object = GameHelpers.memorizza(, , , , , , , , , , , True),
                            attivita As Object = GameHelpers.memorizza(, , , , , , , , , , , , , True),
                            n_scatola As Object = GameHelpers.memorizza(, , , , , , , , True),
                            tasto As Object = GameHelpers.memorizza(, , , , , , , True)
                        If im = "im" And attivita = "mousedown" Then
                            Dim off As Object = 16
                            If tasto = MouseButtons.Left Then pt(n_scatola + off).Visible = True
                            If tasto = MouseButtons.Right Then pt(n_scatola + off).Visible = False
                        End If
                        If im = "ok" Then
                            ' 10 hearts at 2 a child satisfy 5 children: pt(17..26) drawn, the
                            ' last three rows, pt(27..32), empty.
                            Dim disegnati = {17, 18, 19, 20, 21, 22, 23, 24, 25, 26},
                                vuoti = {27, 28, 29, 30, 31, 32}, n_d = 0, n_v = 0
                            For a = 0 To UBound(disegnati)
                                If pt(disegnati(a)).Visible = True Then n_d += 1
                            Next
                            For a = 0 To UBound(vuoti)
                                If pt(vuoti(a)).Visible = False Then n_v += 1
                            Next
                            If n_d = 10 And n_v = 6 Then
                                GameHelpers.esatto()
                                ExercisePresenter.p_inizio(3, True)
                            Else
                                GameHelpers.errore()
                            End If
                        End If
                    Case 3
                        If GameHelpers.memorizza(, , , , , , , , , , , True) = "inizio" Then GameHelpers.fine()
                End Select

            Case 2
                Select Case sotto_es
                    Case 1
                        If GameHelpers.memorizza(, , , , , , , , , , , True) = "inizio" Then
                            Dim testo As String = "The operation written in red is the DIVISION of your sharing out. For each question, choose the button that says what the number stands for."
                            prep_cons.p_cons8(testo, 100, 12, 12, 2, True, "", 3)
                            ' The division, then one question per number, each with its three
                            ' buttons right under it.
                            Dim alt = {45},
                                larg = {325},
                                note = {"10 : 2 = 5", "In this division, what does the number 2 indicate?", "In this division, what does the number 5 indicate?", "In this division, what does the number 10 indicate?"},
                                posx = GameHelpers.calc_posx(230, 0, 4, 1),
                                posy = GameHelpers.calc_posy(115, 105, 4, 1),
                                font = {New Font("arial", 24 * rsh, FontStyle.Bold), New Font("arial", 10 * rsh, FontStyle.Bold), New Font("arial", 10 * rsh, FontStyle.Bold), New Font("arial", 10 * rsh, FontStyle.Bold)},
                                cm = {2, 1, 1, 1},
                                colore = {Color.Red, Color.DeepSkyBlue, Color.DeepSkyBlue, Color.DeepSkyBlue},
                                trasp = {Color.Transparent}
                            prep_la.p_l1_11(alt, larg, note, posx, posy, font, cm, {0}, colore, trasp)
                            Dim risposte = {"The number of little hearts to share out.", "The number of children who are satisfied.", "The number of little hearts received by one child.",
                                            "The number of little hearts to share out.", "The number of children who are satisfied.", "The number of little hearts received by one child.",
                                            "The number of little hearts to share out.", "The number of children who are satisfied.", "The number of little hearts received by one child."}
                            posx = GameHelpers.calc_posx(230, 110, 3, 3)
                            posy = GameHelpers.calc_posy(240, 105, 3, 3)
                            prep_cb.p_c_6({60}, {108}, posx, posy, 9, risposte)
                            ' 2 is what one child received (button 3 of the first row), 5 the
                            ' children satisfied (button 2 of the second: 5), 10 the hearts to
                            ' share out (button 1 of the third: 7).
                            att_risp.att_risposte_c({3, 5, 7}, True)
                        End If
                    Case > 1
                        att_risp.att_risposte_c({3, 5, 7}, True)
                End Select
        End Select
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

    ''' <summary>
    ''' Opens the lesson: three exercises of two items each (the grouping, then its numbers).
    ''' </summary>
    Public Sub prep_int()
        eserc(1) = 2
        eserc(2) = 2
        eserc(3) = 2
        eserc(4) = 0
        eserc(5) = 0
        eserc(6) = 0
        eserc(7) = 0
        eserc(8) = 0
        eserc(9) = 0
        eserc(10) = 0
        eserc(11) = 0
        eserc(12) = 0
        ult_eserc = 3
        esercx = 1 : ne = 1 : sotto_es = 1 : sotto_sotto_es = 1 : numi = 0
        ExercisePresenter.prep_intervento()
    End Sub

    ''' <summary>
    ''' Hands the pupil's action to the open exercise.
    ''' </summary>
    Public Sub ritorno_int()
        ritorno()
    End Sub

    Private Sub ritorno()
        ' The exercises left after the current one.
        MainForm.conta_es.Text = ult_eserc - esercx
        Select Case esercx
            Case 1 : esercizio01()
            Case 2 : esercizio02()
            Case 3 : esercizio03()
            Case 4 : esercizio04()
            Case 5 : esercizio05()
            Case 6 : esercizio06()
            Case 7 : esercizio07()
            Case 8 : esercizio08()
            Case 9 : esercizio09()
            Case 10 : esercizio10()
            Case 11 : esercizio11()
            Case 12 : esercizio12()
        End Select
    End Sub

End Module
