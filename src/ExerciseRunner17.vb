''' <summary>
''' Runs two step-by-step word problems. In each one the learner writes an operation, works it on a
''' grid, and then completes an answer sentence. prep_int seeds the shared counters and calls
''' prep_intervento; inizio and ritorno_int reach ritorno, which picks an esercizioNN routine by
''' esercx. Each routine branches on ne and then sotto_es. At sub-step 1 it builds the screen only
''' when memorizza returns "inizio"; at later sub-steps it repeats the step's activation call, with
''' zero arguments for steps 2 to 5. Within this module only prep_int assigns ne and sotto_es,
''' setting both to 1.
''' </summary>
Module ExerciseRunner17
#Region "ESERCIZI"
    ''' <summary>
    ''' Problem one is 16 x 12 = 192, then 192 : 8 = 24 crates. It has seven values of ne, matching
    ''' the 7 that prep_int stores in eserc(1).
    ''' </summary>
    Private Sub esercizio01()
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        ' The setup runs only when memorizza returns "inizio". Any other return
                        ' value leaves the step untouched, because this Select has no Case Else.
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"

                                p_cons8("Solve this two‑step problem. Press 'Continue' to begin.", 80, 14, 12, 1, True, "", 3)
                                p_rtb2(120, 560, 0, 80, Color.Yellow, "probl_41", "f.i.n.e.41")
                                p_t2_7({280}, {40}, {1, 1}, {350, 400}, {Color.White}, {"", ""}, 18)
                                ' The trailing " crates." in this label is the same ending that
                                ' step 6 passes along with the answer 24.
                                p_t_7({34}, {558}, {1}, {520}, {" The shop assistant needed ....... crates."}, 14, {Color.Yellow})
                                p_l2_7({20}, {100}, {1, 1}, {330, 500}, {"Operations", "Answer"}, 10, {Color.LightCyan})
                                att_niente()

                        End Select
                    ' Any sub-step above 1 only repeats att_niente, so no controls are rebuilt on
                    ' re-entry.
                    Case Is > 1
                        att_niente()
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                p_cons1("Write the first operation without the result in the first white box, then press 'Enter'.")
                                ' Four spellings are accepted: both factor orders, each with or
                                ' without a trailing "=", so "12x16" and "16x12=" both match. The
                                ' 1 matches the first white box named in the prompt.
                                attiva_scrivi.att_scrivi_etich_mult_t2_3({"16x12", "16x12=", "12x16", "12x16="}, 1, True)
                        End Select
                    Case Is > 1
                        attiva_scrivi.att_scrivi_etich_mult_t2_3(0, 0, 0)
                End Select
            Case 3
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                p_cons3("Perform the operation on the grid (read the explanations beside it).", spieg_operaz, 1)
                                ' The grid shows 12 over 16: "1", "2", "x" at columns 3 to 5 of
                                ' row 2, and "1", "6", "=" at the same columns of row 3. The
                                ' column and row arrays pair up with the text array index by
                                ' index.
                                p_operaz(280, 280, 30, 30, 6, 7, {"1", "2", "x", "1", "6", "="}, {3, 4, 5, 3, 4, 5}, {2, 2, 2, 3, 3, 3}, {2, 2}, {4, 6}, {4, 4}, 18, 1)
                                ' The expected cells are entered units first. Row 4 holds 72 (2 at
                                ' column 4, 7 at column 3). Row 5 holds 120, with the dash at
                                ' column 4 marking the shifted place. Row 6 holds 192, since 72 +
                                ' 120 = 192. The 6, 7 pair repeats the one given to p_operaz.
                                attiva.att_operaz({"2", "7", "-", "2", "1", "2", "9", "1"}, {4, 3, 4, 3, 2, 4, 3, 2}, {4, 4, 5, 5, 5, 6, 6, 6}, {5}, New Object() {"Put a dash '-'"}, {2}, 6, 7, 1)
                        End Select
                    Case Is > 1
                        attiva.att_operaz(0, 0, 0, 0, 0, 0, 0, 0, 0)
                End Select
            Case 4
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                ' Before the next operation, op_t(1) to op_t(50) are hidden. a
                                ' starts at 1, and the post-test loop stops once a reaches 51.
                                a = 1
                                Do
                                    op_t(a).visible = False : a += 1

                                Loop Until a = 51

                                ' The same pattern hides lin_t(1) to lin_t(10).
                                a = 1
                                Do
                                    lin_t(a).visible = False : a += 1

                                Loop Until a = 11
                                MainForm.curs.Visible = False
                                ' With the grid hidden, the first white box now shows the finished
                                ' first operation.
                                t2_t(1).Text = "12 x 16 = 192"

                                p_cons3("Write the second operation without the result in the second white box, then press 'Enter'.", "", 3)
                                ' Division is accepted with or without "=" but in one order only,
                                ' since 8:192 is a different operation. Index 2 targets the second
                                ' box.
                                attiva_scrivi.att_scrivi_etich_mult_t2_3({"192:8", "192:8="}, 2, True)
                        End Select
                    Case Is > 1
                        attiva_scrivi.att_scrivi_etich_mult_t2_3(0, 0, 0)
                End Select
            Case 5
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                p_cons3("Perform the operation on the grid (read the explanations beside it).", spieg_operaz, 1)
                                ' This call lays out eight blank cells at columns 2 to 5 of rows 2
                                ' and 3. The final 0 differs from the 1 passed at step 3, and the
                                ' 10, 4 pair is reused by att_operaz below.
                                p_operaz(300, 380, 30, 30, 10, 4,
                     {"", "", "", "", "", "", "", ""},
                     {2, 3, 4, 5, 2, 3, 4, 5},
                     {2, 2, 2, 2, 3, 3, 3, 3},
                     {2},
                     {4},
                     {4},
                     18, 0)
                                ' The learner writes the whole division. Row 2 gets 192 : 8 =
                                ' across columns 2 to 7 and the quotient digit 2 at column 8. Row
                                ' 3 gets 32, since 19 − 16 = 3 and the 2 is brought down. Column 9
                                ' gets 4, since 32 : 8 = 4, which gives 24.
                                attiva.att_operaz({"1", "9", "2", ":", "8", "=", "2", "3", "2", "4"},
                           {2, 3, 4, 5, 6, 7, 8, 3, 4, 9},
                           {2, 2, 2, 2, 2, 2, 2, 3, 3, 2},
                           New Integer(0) {},
                           New Object() {"Write the result"},
                           New Integer(0) {},
                           10, 4, 1)
                        End Select
                    Case Is > 1
                        attiva.att_operaz(0, 0, 0, 0, 0, 0, 0, 0, 0)
                End Select
            Case 6
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                a = 1
                                Do
                                    op_t(a).visible = False : a += 1

                                Loop Until a = 51

                                a = 1
                                Do
                                    lin_t(a).visible = False : a += 1

                                Loop Until a = 11
                                MainForm.curs.Visible = False
                                ' The second box gets the worked division, just as step 4 filled
                                ' the first.
                                t2_t(2).Text = "192 : 8 = 24"
                                p_cons3("Complete the box with the answer.", "Complete the answer by typing the appropriate characters. Every typing error is recorded. At the end, press 'Enter'.", 1)
                                ' The answer "24" is written with the same " crates." ending that
                                ' the step 1 label carries.
                                att_scrivi_etich_mezzo_t("24", tt(1), " crates.", 7, True)
                        End Select
                    Case Is > 1
                        ' Unlike steps 2 to 5, re-entry here repeats the full call with the same
                        ' answer rather than zeros.
                        att_scrivi_etich_mezzo_t("24", tt(1), " crates.", 7, True)
                End Select
            Case 7
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                ' The final step only shows the closing message and calls
                                ' att_niente, as step 1 does.
                                p_cons1("The problem is finished, you may proceed.")
                                att_niente()
                        End Select
                    Case Is > 1
                        att_niente()
                End Select

        End Select

    End Sub
    ''' <summary>
    ''' Problem two follows problem one's seven steps with new numbers: 120 + 54 = 174, then 174 : 3
    ''' = 58 people. eserc(2) is also 7.
    ''' </summary>
    Private Sub esercizio02()
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"

                                p_cons8("Solve this two‑step problem. Press 'Continue' to begin.", 80, 14, 12, 1, True, "", 3)
                                p_rtb2(120, 560, 0, 80, Color.Yellow, "probl_42", "f.i.n.e.42")
                                p_t2_7({280}, {40}, {1, 1}, {350, 400}, {Color.White}, {"", ""}, 18)
                                p_t_7({34}, {558}, {1}, {520}, {" On each coach there are ....... people."}, 14, {Color.Yellow})
                                p_l2_7({20}, {100}, {1, 1}, {330, 500}, {"Operations", "Answer"}, 10, {Color.LightCyan})
                                att_niente()

                        End Select
                    Case Is > 1
                        att_niente()
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                p_cons1("Write the first operation without the result in the first white box, then press 'Enter'.")
                                ' The addition accepts either addend order, each with or without
                                ' "=".
                                attiva_scrivi.att_scrivi_etich_mult_t2_3({"120+54", "120+54=", "54+120", "54+120="}, 1, True)
                        End Select
                    Case Is > 1
                        attiva_scrivi.att_scrivi_etich_mult_t2_3(0, 0, 0)
                End Select
            Case 3
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                p_cons3("Perform the operation on the grid (read the explanations beside it).", spieg_operaz, 1)
                                ' 120 sits on row 2 at columns 2 to 4, with "+" at column 5. 54
                                ' sits on row 3 at columns 3 to 4, so the units line up at column
                                ' 4.
                                p_operaz(280, 280, 30, 30, 6, 5, {"1", "2", "0", "+", "5", "4", "="}, {2, 3, 4, 5, 3, 4, 5}, {2, 2, 2, 2, 3, 3, 3}, {2}, {4}, {4}, 18, 1)
                                ' Only the sum row is expected, entered units first on row 4: 4 at
                                ' column 4, 7 at column 3, 1 at column 2, giving 174. New
                                ' Integer(0) {} in VB holds one element (0), not zero elements.
                                attiva.att_operaz({"4", "7", "1"}, {4, 3, 2}, {4, 4, 4}, New Integer(0) {}, New Object() {"Put a dash '-'"}, New Integer(0) {}, 6, 5, 1)
                        End Select
                    Case Is > 1
                        attiva.att_operaz(0, 0, 0, 0, 0, 0, 0, 0, 0)
                End Select
            Case 4
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                a = 1
                                Do
                                    op_t(a).visible = False : a += 1

                                Loop Until a = 51

                                a = 1
                                Do
                                    lin_t(a).visible = False : a += 1

                                Loop Until a = 11
                                MainForm.curs.Visible = False
                                ' Once the grid is cleared, the first box shows 120 + 54 = 174.
                                t2_t(1).Text = "120 + 54 = 174"

                                p_cons3("Write the second operation without the result in the second white box, then press 'Enter'.", "", 3)
                                attiva_scrivi.att_scrivi_etich_mult_t2_3({"174:3", "174:3="}, 2, True)
                        End Select
                    Case Is > 1
                        attiva_scrivi.att_scrivi_etich_mult_t2_3(0, 0, 0)
                End Select
            Case 5
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                p_cons3("Perform the operation on the grid (read the explanations beside it).", spieg_operaz, 1)
                                p_operaz(300, 380, 30, 30, 10, 4,
                     {"", "", "", "", "", "", "", ""},
                     {2, 3, 4, 5, 2, 3, 4, 5},
                     {2, 2, 2, 2, 3, 3, 3, 3},
                     {2},
                     {4},
                     {4},
                     18, 0)
                                ' 17 : 3 gives 5 with remainder 2. Bringing down the 4 makes 24 on
                                ' row 3, and 24 : 3 = 8 goes at column 9, so the quotient reads
                                ' 58.
                                attiva.att_operaz({"1", "7", "4", ":", "3", "=", "5", "2", "4", "8"},
                           {2, 3, 4, 5, 6, 7, 8, 3, 4, 9},
                           {2, 2, 2, 2, 2, 2, 2, 3, 3, 2},
                           New Integer(0) {},
                           New Object() {"Write the result"},
                           New Integer(0) {},
                           10, 4, 1)
                        End Select
                    Case Is > 1
                        attiva.att_operaz(0, 0, 0, 0, 0, 0, 0, 0, 0)
                End Select
            Case 6
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                a = 1
                                Do
                                    op_t(a).visible = False : a += 1

                                Loop Until a = 51

                                a = 1
                                Do
                                    lin_t(a).visible = False : a += 1

                                Loop Until a = 11
                                MainForm.curs.Visible = False
                                ' The second box shows the worked division before the answer step.
                                t2_t(2).Text = "174 : 3 = 58"
                                p_cons3("Complete the box with the answer.", "Complete the answer by typing the appropriate characters. Every typing error is recorded. At the end, press 'Enter'.", 1)
                                ' The answer "58" is written with the " people." ending from the
                                ' step 1 label, and re-entry repeats this same call.
                                att_scrivi_etich_mezzo_t("58", tt(1), " people.", 7, True)
                        End Select
                    Case Is > 1
                        att_scrivi_etich_mezzo_t("58", tt(1), " people.", 7, True)
                End Select
            Case 7
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                p_cons1("The problem is finished, you may proceed.")
                                att_niente()
                        End Select
                    Case Is > 1
                        att_niente()
                End Select

        End Select

    End Sub
    ''' <summary>
    ''' This body and the ones after it are empty, so ritorno reaching esercx 3 to 12 does nothing.
    ''' prep_int stores 0 in eserc(3) to eserc(12).
    ''' </summary>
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


    ' <-FINE DEGLI ESERCIZI
#End Region

#Region "INIZIO e PREPARAZIONE"
    ''' <summary>
    ''' When MainForm.rit is hidden, p_schermo prepares the screen. When it is shown, n_intervento
    ''' is reset and scarica_tutto runs before ritorno re-enters the current exercise.
    ''' </summary>
    Sub inizio()

        Select Case MainForm.rit.Visible
            Case False
                p_schermo()
            Case True
                n_intervento = 0
                scarica_tutto()
                ritorno()
        End Select

    End Sub

    Sub prep_int()
        ' eserc(1) and eserc(2) are 7, one for each ne value that esercizio01 and esercizio02
        ' handle. Every other entry is 0.
        eserc(1) = 7 : eserc(2) = 7 : eserc(3) = 0 : eserc(4) = 0 : eserc(5) = 0 : eserc(6) = 0 : eserc(7) = 0 : eserc(8) = 0 : eserc(9) = 0 : eserc(10) = 0 : eserc(11) = 0 : eserc(12) = 0
        ' ult_eserc = 2 equals the number of exercises with content. ritorno subtracts esercx from
        ' it for the counter display.
        ult_eserc = 2
        esercx = 1
        ' With esercx, ne and sotto_es all at 1, the first ritorno call lands on esercizio01, step
        ' 1, sub-step 1.
        ne = 1
        sotto_es = 1
        sotto_sotto_es = 1

        numi = 0
        prep_intervento()

    End Sub

    ''' <summary>
    ''' This re-enters the current step directly, without the n_intervento reset and scarica_tutto
    ''' that inizio's True branch performs.
    ''' </summary>
    Sub ritorno_int()
        ritorno()

    End Sub

#End Region

#Region "RITORNO-IN-AVANTI"
    Private Sub ritorno()
        ' This shows how many exercises remain after the current one: esercx 1 gives 2 − 1 = 1,
        ' and esercx 2 gives 0. The integer result is converted implicitly to text.
        MainForm.conta_es.text = ult_eserc - esercx
        ' Values outside 1 to 12 match no Case, so nothing is called.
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

#End Region

#Region "PROBLEMI"

#End Region

End Module
