''' <summary>
''' Runs a lesson of five one-step division word problems on shared screen controls. prep_int fills
''' the step counts in eserc and sets ult_eserc and the indices esercx, ne, sotto_es and
''' sotto_sotto_es, then calls ExercisePresenter.prep_intervento. Each later call to ritorno_int
''' goes through ritorno, which refreshes the remaining-problems counter and picks a problem sub
''' from esercx. That sub picks its step from ne, and uses sotto_es to choose between building the
''' step's screen and only repeating the step's closing call. Outside prep_int this module only
''' reads these indices and never advances them.
''' </summary>
Module ExerciseRunner9

    ''' <summary>
    ''' Problem 1 (probl_16): 48 : 4 = 12, shared out in five steps: read the problem, write the
    ''' operation, work it on the grid, complete the answer, finish.
    ''' </summary>
    Private Sub esercizio01()

        ' ne is the step of the problem. It runs 1 to 5: read, write the operation, work the grid,
        ' answer, finish. There are five steps because prep_int sets eserc(n) to 5.
        Select Case ne
            ' Step 1 only builds the screen: the problem text, the blank white card, the sentence
            ' with the gap and the two captions. It then ends with att_niente, the same call that
            ' closes step 5.
            Case 1
                ' sotto_es 1 is the first pass through a step and builds its screen, and any
                ' higher value only repeats the closing call. A value of 0 or below matches
                ' neither case, so the step does nothing at all.
                Select Case sotto_es
                    Case 1
                        ' The layout is built only when memorizza returns "inizio", and any other
                        ' result leaves the screen as it is. Every argument except the twelfth,
                        ' True, is left out.
                        Select Case GameHelpers.memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                ' These locals are declared without a type and without an initial
                                ' value, so they are Object.
                                Dim testo, attesa
                                testo = "Solve this one‑operation problem. Press 'Continue' to begin."
                                attesa = ""
                                ' All five problems open with this same text and these same
                                ' numbers. Only the rtbox source and the gap sentence below differ
                                ' from one problem to the next.
                                prep_cons.p_cons8(testo, 80, 18, 12, 9, True, attesa, 3)
                                ' The problem text and its end marker carry the same number (16
                                ' here). Each problem uses its own pair, 16 to 20.
                                prep_rtbox.p_rtb(100, 560, 0, 80, Color.Yellow, "probl_16", "f.i.n.e.16")
                                ' This builds one white card, blank at first. Step 2 has the
                                ' operation typed into it, and step 4 replaces its text through
                                ' t2_t(1).
                                prep_tx.p_t2_7({200}, {40}, {1}, {450}, {Color.White}, {""}, 18)
                                ' The dotted gap in this sentence is the part the pupil fills in
                                ' at step 4.
                                prep_tx.p_t_7({30}, {558}, {1}, {560}, {"Each grandchild gets ....... sweets."}, 12, {Color.Yellow})
                                ' One call builds both captions. The lists {1, 1}, {430, 540} and
                                ' the two texts go in the same order, so a third caption would
                                ' need one more entry in each list.
                                prep_tx.p_t2_7({100}, {20}, {1, 1}, {430, 540}, {Color.LightCyan}, {"Operation", "Answer"}, 10)
                                attiva.att_niente()
                        End Select
                    ' Later passes of step 1 redraw nothing, so the screen built on the first pass
                    ' stays as it is.
                    Case Is > 1
                        attiva.att_niente()
                End Select

            ' Step 2 has the pupil type the operation, without its result, on the white card that
            ' step 1 left blank.
            Case 2
                Select Case sotto_es
                    Case 1
                        Select Case GameHelpers.memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                Dim testo
                                testo = "Write the operation without the result in the white card and then press 'Enter'."
                                ' p_cons1 takes only the instruction, unlike the p_cons3 calls of
                                ' steps 3 and 4, which also take an explanation.
                                prep_cons.p_cons1(testo)
                                ' Division has only one valid order, so the second pair repeats
                                ' the first. The list must still match the one used on the later
                                ' passes.
                                attiva_scrivi.att_scrivi_etich_mult_t2_2({"48:4", "48:4=", "48:4", "48:4="}, 1)
                        End Select
                    ' No layout is rebuilt on a later pass; the card and the instruction from the
                    ' first pass stay on screen.
                    Case Is > 1
                        attiva_scrivi.att_scrivi_etich_mult_t2_2({"48:4", "48:4=", "48:4", "48:4="}, 1)
                End Select

            ' Step 3 draws a 9 x 5 grid with the operation already in row 2. The pupil then fills
            ' the quotient digits and the working cells.
            Case 3
                Select Case sotto_es
                    Case 1
                        Select Case GameHelpers.memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                Dim testo, spiega, qualeo2
                                testo = "Carry out the operation on the grid (read the explanations beside it)."
                                spiega = prep_testo.spieg_operaz
                                ' p_cons3 shows the short instruction together with the shared
                                ' explanation text from prep_testo.spieg_operaz.
                                prep_cons.p_cons3(testo, spiega, 1)
                                ' The division is written along row 2 from column 2: the dividend,
                                ' ":", the divisor and "=". The quotient follows the "=" on the
                                ' same row; a division draws no lines, so none shows (0). Nine
                                ' columns hold a three-digit dividend and a two-digit quotient, so
                                ' the grid starts at 250 to stay clear of the explanations.
                                prep_operaz.p_operaz(250, 400, 30, 30, 9, 5, {"4", "8", ":", "4", "="}, {2, 3, 4, 5, 6}, {2, 2, 2, 2, 2}, {2}, {4}, {3}, 18, 0)
                                ' qualeo2 is the single prompt, passed as a one-item list in line
                                ' with the single {0} entries beside it.
                                qualeo2 = "Write the result"
                                ' 4 : 4 = 1 with nothing left, so 1 goes after the "=" in column 7; the 8
                                ' brought down is written under the 8 of 48 (column 3, row 3); 8 : 4 = 2
                                ' goes in column 8.
                                attiva.att_operaz({"1", "8", "2"}, {7, 3, 8}, {2, 3, 2}, {0}, {qualeo2}, {0}, 9, 5, 0)
                        End Select
                    ' A later pass repeats att_operaz with the same cells and does not redraw the
                    ' grid. The nth value pairs with the nth column and row, just as on the first
                    ' pass.
                    Case Is > 1
                        Dim qualeo2
                        qualeo2 = "Write the result"
                        ' The final 9, 5 repeat the column and row counts given to p_operaz on the
                        ' first pass, so the two must change together.
                        attiva.att_operaz({"1", "8", "2"}, {7, 3, 8}, {2, 3, 2}, {0}, {qualeo2}, {0}, 9, 5, 0)
                End Select

            ' Step 4 removes the grid, shows the finished operation on the card, and has the pupil
            ' complete the sentence with the quotient.
            Case 4
                Select Case sotto_es
                    Case 1
                        Select Case GameHelpers.memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                ' Before the answer step the grid is cleared: the 45 cells of the
                                ' 9 x 5 grid, the lines and the cursor. The finished operation is
                                ' then shown on the white card instead.
                                For a = 1 To 50
                                    op_t(a).visible = False
                                Next
                                ' lin_t is cleared as well, even though this division draws no
                                ' lines, so the same clearing block serves every problem.
                                For a = 1 To 10
                                    lin_t(a).visible = False
                                Next
                                MainForm.curs.Visible = False
                                ' This text must agree with the operation accepted in step 2 and
                                ' the quotient entered in step 3.
                                t2_t(1).Text = "48 : 4 = 12"
                                ' The three parts of testo2 are joined with leading spaces, so
                                ' they read as one paragraph.
                                Dim testo1, testo2
                                testo1 = "Complete the card with the answer."
                                testo2 = "Complete the answer by typing the appropriate characters." & " Every typing error is recorded." & " At the end press 'Enter'."
                                prep_cons.p_cons3(testo1, testo2, 1)
                                ' The number typed here must equal the quotient (12) and complete
                                ' the sentence set up in step 1. The suffix must match the words
                                ' that follow the dotted gap there.
                                vecchie.att_scrivi_etich_mezzo_t("12", tt(1), " sweets.", 7, False)
                        End Select
                    ' A later pass only repeats the typing call. The grid stays hidden because it
                    ' was hidden on the first pass and nothing here shows it again.
                    Case Is > 1
                        vecchie.att_scrivi_etich_mezzo_t("12", tt(1), " sweets.", 7, False)
                End Select

            ' Step 5 shows the closing message and waits. Nothing here changes esercx, ne or
            ' sotto_es.
            Case 5
                Select Case sotto_es
                    Case 1
                        ' The message is shown only on the "inizio" result, the same rule as in
                        ' the other steps.
                        Select Case GameHelpers.memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                Dim testo
                                testo = "The problem is finished, you may proceed."
                                prep_cons.p_cons1(testo)
                                attiva.att_niente()
                        End Select
                    ' Later passes of the last step only call att_niente, so the closing message
                    ' stays on screen.
                    Case Is > 1
                        attiva.att_niente()
                End Select

        End Select

    End Sub

    ''' <summary>
    ''' Problem 2 (probl_17): 72 : 3 = 24, shared out in five steps: read the problem, write the
    ''' operation, work it on the grid, complete the answer, finish.
    ''' </summary>
    Private Sub esercizio02()

        ' Problem 2 has the same five steps as problem 1, but with 72 : 3. Its first division
        ' leaves a remainder, and in step 3 the pupil writes the whole operation.
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        Select Case GameHelpers.memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                Dim testo, attesa
                                testo = "Solve this one‑operation problem. Press 'Continue' to begin."
                                attesa = ""
                                prep_cons.p_cons8(testo, 80, 18, 12, 9, True, attesa, 3)
                                ' probl_17 and f.i.n.e.17 are this problem's pair of text and end
                                ' marker.
                                prep_rtbox.p_rtb(100, 560, 0, 80, Color.Yellow, "probl_17", "f.i.n.e.17")
                                prep_tx.p_t2_7({200}, {40}, {1}, {450}, {Color.White}, {""}, 18)
                                ' The gap sentence differs from problem 1 only in its words; step
                                ' 4 fills the gap with 24 and " pencils.".
                                prep_tx.p_t_7({30}, {558}, {1}, {560}, {"Each table gets ....... pencils."}, 12, {Color.Yellow})
                                prep_tx.p_t2_7({100}, {20}, {1, 1}, {430, 540}, {Color.LightCyan}, {"Operation", "Answer"}, 10)
                                attiva.att_niente()
                        End Select
                    Case Is > 1
                        attiva.att_niente()
                End Select

            Case 2
                Select Case sotto_es
                    Case 1
                        Select Case GameHelpers.memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                Dim testo
                                testo = "Write the operation without the result in the white card and then press 'Enter'."
                                prep_cons.p_cons1(testo)
                                ' Every accepted entry is written without spaces, unlike the
                                ' spaced text that step 4 puts on the card.
                                attiva_scrivi.att_scrivi_etich_mult_t2_2({"72:3", "72:3=", "72:3", "72:3="}, 1)
                        End Select
                    Case Is > 1
                        ' The list on a later pass is the same as on the first pass.
                        attiva_scrivi.att_scrivi_etich_mult_t2_2({"72:3", "72:3=", "72:3", "72:3="}, 1)
                End Select

            Case 3
                Select Case sotto_es
                    Case 1
                        Select Case GameHelpers.memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                Dim testo, spiega, qualeo2
                                testo = "Carry out the operation on the grid (read the explanations beside it)."
                                ' The explanation text comes from the same shared source in every
                                ' problem of this module.
                                spiega = prep_testo.spieg_operaz
                                prep_cons.p_cons3(testo, spiega, 1)
                                ' The pupil writes the whole division here: the cells start empty.
                                prep_operaz.p_operaz(250, 400, 30, 30, 9, 5, {"", "", "", "", ""}, {2, 3, 4, 5, 6}, {2, 2, 2, 2, 2}, {2}, {4}, {3}, 18, 0)
                                qualeo2 = "Write the result"
                                ' The first five cells write 72 : 3 = on row 2. Then 7 : 3 = 2 (column 7)
                                ' with 1 left, written under the 7 (column 2, row 3); the 2 brought down
                                ' beside it makes 12, and 12 : 3 = 4 goes in column 8.
                                attiva.att_operaz_2({"7", "2", ":", "3", "=", "2", "1", "2", "4"}, {2, 3, 4, 5, 6, 7, 2, 3, 8}, {2, 2, 2, 2, 2, 2, 3, 3, 2}, {0}, {qualeo2}, {0}, 9, 5, 0)
                        End Select
                    ' att_operaz_2 gets nine cells here, against three or four in the other
                    ' problems, because the dividend, ":", the divisor and "=" are typed as well.
                    Case Is > 1
                        Dim qualeo2
                        qualeo2 = "Write the result"
                        ' The three lists have nine entries each and must stay the same length,
                        ' because the nth value goes to the nth column and row.
                        attiva.att_operaz_2({"7", "2", ":", "3", "=", "2", "1", "2", "4"}, {2, 3, 4, 5, 6, 7, 2, 3, 8}, {2, 2, 2, 2, 2, 2, 3, 3, 2}, {0}, {qualeo2}, {0}, 9, 5, 0)
                End Select

            Case 4
                Select Case sotto_es
                    Case 1
                        Select Case GameHelpers.memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                For a = 1 To 50
                                    op_t(a).visible = False
                                Next
                                For a = 1 To 10
                                    lin_t(a).visible = False
                                Next
                                MainForm.curs.Visible = False
                                ' The card now shows the spaced form, while the entries checked in
                                ' step 2 have no spaces.
                                t2_t(1).Text = "72 : 3 = 24"
                                Dim testo1, testo2
                                testo1 = "Complete the card with the answer."
                                testo2 = "Complete the answer by typing the appropriate characters." & " Every typing error is recorded." & " At the end press 'Enter'."
                                prep_cons.p_cons3(testo1, testo2, 1)
                                ' The 24 typed here fills the gap in "Each table gets .......
                                ' pencils." from step 1, and " pencils." is the text after that
                                ' gap.
                                vecchie.att_scrivi_etich_mezzo_t("24", tt(1), " pencils.", 7, False)
                        End Select
                    Case Is > 1
                        ' A later pass repeats the same value, target and suffix as the first
                        ' pass.
                        vecchie.att_scrivi_etich_mezzo_t("24", tt(1), " pencils.", 7, False)
                End Select

            Case 5
                Select Case sotto_es
                    Case 1
                        Select Case GameHelpers.memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                Dim testo
                                testo = "The problem is finished, you may proceed."
                                prep_cons.p_cons1(testo)
                                attiva.att_niente()
                        End Select
                    Case Is > 1
                        attiva.att_niente()
                End Select

        End Select

    End Sub

    ''' <summary>
    ''' Problem 3 (probl_18): 85 : 5 = 17, shared out in five steps: read the problem, write the
    ''' operation, work it on the grid, complete the answer, finish.
    ''' </summary>
    Private Sub esercizio03()

        ' Problem 3 works like problem 1 but with 85 : 5. Its first division leaves 3, so two
        ' cells go on row 3 instead of one.
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        Select Case GameHelpers.memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                Dim testo, attesa
                                testo = "Solve this one‑operation problem. Press 'Continue' to begin."
                                attesa = ""
                                prep_cons.p_cons8(testo, 80, 18, 12, 9, True, attesa, 3)
                                ' probl_18 and f.i.n.e.18 are this problem's pair of text and end
                                ' marker.
                                prep_rtbox.p_rtb(100, 560, 0, 80, Color.Yellow, "probl_18", "f.i.n.e.18")
                                prep_tx.p_t2_7({200}, {40}, {1}, {450}, {Color.White}, {""}, 18)
                                ' The sentence differs from the others only in its words; step 4
                                ' fills the gap with 17 and " apples.".
                                prep_tx.p_t_7({30}, {558}, {1}, {560}, {"The farmer puts in each basket ....... apples."}, 12, {Color.Yellow})
                                prep_tx.p_t2_7({100}, {20}, {1, 1}, {430, 540}, {Color.LightCyan}, {"Operation", "Answer"}, 10)
                                attiva.att_niente()
                        End Select
                    Case Is > 1
                        attiva.att_niente()
                End Select

            Case 2
                Select Case sotto_es
                    Case 1
                        Select Case GameHelpers.memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                Dim testo
                                testo = "Write the operation without the result in the white card and then press 'Enter'."
                                prep_cons.p_cons1(testo)
                                ' As in the other problems, the list holds the same two forms
                                ' twice, once without and once with the trailing "=".
                                attiva_scrivi.att_scrivi_etich_mult_t2_2({"85:5", "85:5=", "85:5", "85:5="}, 1)
                        End Select
                    Case Is > 1
                        attiva_scrivi.att_scrivi_etich_mult_t2_2({"85:5", "85:5=", "85:5", "85:5="}, 1)
                End Select

            Case 3
                Select Case sotto_es
                    Case 1
                        Select Case GameHelpers.memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                Dim testo, spiega, qualeo2
                                testo = "Carry out the operation on the grid (read the explanations beside it)."
                                spiega = prep_testo.spieg_operaz
                                prep_cons.p_cons3(testo, spiega, 1)
                                ' The dividend, ":", the divisor and "=" fill columns 2 to 6 of
                                ' row 2, so columns 7 and 8 take the two quotient digits. Column 9
                                ' stays free.
                                prep_operaz.p_operaz(250, 400, 30, 30, 9, 5, {"8", "5", ":", "5", "="}, {2, 3, 4, 5, 6}, {2, 2, 2, 2, 2}, {2}, {4}, {3}, 18, 0)
                                qualeo2 = "Write the result"
                                ' 8 : 5 = 1 (column 7) with 3 left, written under the 8; the 5 brought down
                                ' beside it makes 35, and 35 : 5 = 7 goes in column 8.
                                attiva.att_operaz({"1", "3", "5", "7"}, {7, 2, 3, 8}, {2, 3, 3, 2}, {0}, {qualeo2}, {0}, 9, 5, 0)
                        End Select
                    Case Is > 1
                        Dim qualeo2
                        qualeo2 = "Write the result"
                        ' On a later pass these are the same four cells as on the first pass: the
                        ' 1 and the 7 on row 2, and the 3 and the 5 on row 3.
                        attiva.att_operaz({"1", "3", "5", "7"}, {7, 2, 3, 8}, {2, 3, 3, 2}, {0}, {qualeo2}, {0}, 9, 5, 0)
                End Select

            Case 4
                Select Case sotto_es
                    Case 1
                        Select Case GameHelpers.memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                For a = 1 To 50
                                    op_t(a).visible = False
                                Next
                                For a = 1 To 10
                                    lin_t(a).visible = False
                                Next
                                MainForm.curs.Visible = False
                                ' "85 : 5 = 17" must agree with the 1 and 7 that step 3 placed in
                                ' columns 7 and 8.
                                t2_t(1).Text = "85 : 5 = 17"
                                Dim testo1, testo2
                                testo1 = "Complete the card with the answer."
                                testo2 = "Complete the answer by typing the appropriate characters." & " Every typing error is recorded." & " At the end press 'Enter'."
                                prep_cons.p_cons3(testo1, testo2, 1)
                                ' 17 is the quotient that fills the apples sentence from step 1.
                                vecchie.att_scrivi_etich_mezzo_t("17", tt(1), " apples.", 7, False)
                        End Select
                    Case Is > 1
                        vecchie.att_scrivi_etich_mezzo_t("17", tt(1), " apples.", 7, False)
                End Select

            Case 5
                Select Case sotto_es
                    Case 1
                        Select Case GameHelpers.memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                Dim testo
                                testo = "The problem is finished, you may proceed."
                                prep_cons.p_cons1(testo)
                                attiva.att_niente()
                        End Select
                    Case Is > 1
                        attiva.att_niente()
                End Select

        End Select

    End Sub

    ''' <summary>
    ''' Problem 4 (probl_19): 128 : 4 = 32, shared out in five steps: read the problem, write the
    ''' operation, work it on the grid, complete the answer, finish.
    ''' </summary>
    Private Sub esercizio04()

        ' Problem 4 uses 128 : 4, a three-digit dividend, so everything on row 2 sits one column
        ' further right than in problems 1 to 3.
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        Select Case GameHelpers.memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                Dim testo, attesa
                                testo = "Solve this one‑operation problem. Press 'Continue' to begin."
                                attesa = ""
                                prep_cons.p_cons8(testo, 80, 18, 12, 9, True, attesa, 3)
                                ' probl_19 and f.i.n.e.19 are this problem's pair of text and end
                                ' marker.
                                prep_rtbox.p_rtb(100, 560, 0, 80, Color.Yellow, "probl_19", "f.i.n.e.19")
                                prep_tx.p_t2_7({200}, {40}, {1}, {450}, {Color.White}, {""}, 18)
                                prep_tx.p_t_7({30}, {558}, {1}, {560}, {"Each shop receives ....... rolls."}, 12, {Color.Yellow})
                                prep_tx.p_t2_7({100}, {20}, {1, 1}, {430, 540}, {Color.LightCyan}, {"Operation", "Answer"}, 10)
                                attiva.att_niente()
                        End Select
                    Case Is > 1
                        attiva.att_niente()
                End Select

            Case 2
                Select Case sotto_es
                    Case 1
                        Select Case GameHelpers.memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                Dim testo
                                testo = "Write the operation without the result in the white card and then press 'Enter'."
                                prep_cons.p_cons1(testo)
                                ' The accepted entries are one character longer than in the
                                ' two-digit problems; the list still has four entries.
                                attiva_scrivi.att_scrivi_etich_mult_t2_2({"128:4", "128:4=", "128:4", "128:4="}, 1)
                        End Select
                    Case Is > 1
                        attiva_scrivi.att_scrivi_etich_mult_t2_2({"128:4", "128:4=", "128:4", "128:4="}, 1)
                End Select

            Case 3
                Select Case sotto_es
                    Case 1
                        Select Case GameHelpers.memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                Dim testo, spiega, qualeo2
                                testo = "Carry out the operation on the grid (read the explanations beside it)."
                                spiega = prep_testo.spieg_operaz
                                prep_cons.p_cons3(testo, spiega, 1)
                                ' Six pre-filled cells now take columns 2 to 7. The quotient then
                                ' takes columns 8 and 9, the last two of the nine columns.
                                prep_operaz.p_operaz(250, 400, 30, 30, 9, 5, {"1", "2", "8", ":", "4", "="}, {2, 3, 4, 5, 6, 7}, {2, 2, 2, 2, 2, 2}, {2}, {4}, {3}, 18, 0)
                                qualeo2 = "Write the result"
                                ' 1 is less than 4, so the first division is 12 : 4 = 3 (column 8) with
                                ' nothing left; the 8 brought down goes under the 8 of 128 (column 4, row
                                ' 3), and 8 : 4 = 2 goes in column 9.
                                attiva.att_operaz({"3", "8", "2"}, {8, 4, 9}, {2, 3, 2}, {0}, {qualeo2}, {0}, 9, 5, 0)
                        End Select
                    Case Is > 1
                        Dim qualeo2
                        qualeo2 = "Write the result"
                        ' On a later pass the same three cells are given; columns 8 and 9 must
                        ' stay within the nine columns given to p_operaz.
                        attiva.att_operaz({"3", "8", "2"}, {8, 4, 9}, {2, 3, 2}, {0}, {qualeo2}, {0}, 9, 5, 0)
                End Select

            Case 4
                Select Case sotto_es
                    Case 1
                        Select Case GameHelpers.memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                For a = 1 To 50
                                    op_t(a).visible = False
                                Next
                                For a = 1 To 10
                                    lin_t(a).visible = False
                                Next
                                MainForm.curs.Visible = False
                                ' "128 : 4 = 32" must agree with the 3 and 2 that step 3 placed in
                                ' columns 8 and 9.
                                t2_t(1).Text = "128 : 4 = 32"
                                Dim testo1, testo2
                                testo1 = "Complete the card with the answer."
                                testo2 = "Complete the answer by typing the appropriate characters." & " Every typing error is recorded." & " At the end press 'Enter'."
                                prep_cons.p_cons3(testo1, testo2, 1)
                                ' 32 fills the gap in "Each shop receives ....... rolls.",
                                ' followed by " rolls.".
                                vecchie.att_scrivi_etich_mezzo_t("32", tt(1), " rolls.", 7, False)
                        End Select
                    Case Is > 1
                        vecchie.att_scrivi_etich_mezzo_t("32", tt(1), " rolls.", 7, False)
                End Select

            Case 5
                Select Case sotto_es
                    Case 1
                        Select Case GameHelpers.memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                Dim testo
                                testo = "The problem is finished, you may proceed."
                                prep_cons.p_cons1(testo)
                                attiva.att_niente()
                        End Select
                    Case Is > 1
                        attiva.att_niente()
                End Select

        End Select

    End Sub

    ''' <summary>
    ''' Problem 5 (probl_20): 156 : 6 = 26, shared out in five steps: read the problem, write the
    ''' operation, work it on the grid, complete the answer, finish.
    ''' </summary>
    Private Sub esercizio05()

        ' Problem 5 uses 156 : 6 and is laid out like problem 4, but its first division leaves a
        ' remainder of 3.
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        Select Case GameHelpers.memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                Dim testo, attesa
                                testo = "Solve this one‑operation problem. Press 'Continue' to begin."
                                attesa = ""
                                prep_cons.p_cons8(testo, 80, 18, 12, 9, True, attesa, 3)
                                ' probl_20 and f.i.n.e.20 are the last pair of the 16 to 20 range
                                ' used in this module.
                                prep_rtbox.p_rtb(100, 560, 0, 80, Color.Yellow, "probl_20", "f.i.n.e.20")
                                prep_tx.p_t2_7({200}, {40}, {1}, {450}, {Color.White}, {""}, 18)
                                prep_tx.p_t_7({30}, {558}, {1}, {560}, {"Each class gets ....... exercise books."}, 12, {Color.Yellow})
                                prep_tx.p_t2_7({100}, {20}, {1, 1}, {430, 540}, {Color.LightCyan}, {"Operation", "Answer"}, 10)
                                attiva.att_niente()
                        End Select
                    Case Is > 1
                        attiva.att_niente()
                End Select

            Case 2
                Select Case sotto_es
                    Case 1
                        Select Case GameHelpers.memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                Dim testo
                                testo = "Write the operation without the result in the white card and then press 'Enter'."
                                prep_cons.p_cons1(testo)
                                ' These are the same four-entry pattern as the other problems,
                                ' built from "156:6".
                                attiva_scrivi.att_scrivi_etich_mult_t2_2({"156:6", "156:6=", "156:6", "156:6="}, 1)
                        End Select
                    Case Is > 1
                        attiva_scrivi.att_scrivi_etich_mult_t2_2({"156:6", "156:6=", "156:6", "156:6="}, 1)
                End Select

            Case 3
                Select Case sotto_es
                    Case 1
                        Select Case GameHelpers.memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                Dim testo, spiega, qualeo2
                                testo = "Carry out the operation on the grid (read the explanations beside it)."
                                spiega = prep_testo.spieg_operaz
                                prep_cons.p_cons3(testo, spiega, 1)
                                ' This is the same six-cell layout as problem 4, so the quotient
                                ' again ends in column 9.
                                prep_operaz.p_operaz(250, 400, 30, 30, 9, 5, {"1", "5", "6", ":", "6", "="}, {2, 3, 4, 5, 6, 7}, {2, 2, 2, 2, 2, 2}, {2}, {4}, {3}, 18, 0)
                                qualeo2 = "Write the result"
                                ' 1 is less than 6, so 15 : 6 = 2 (column 8) with 3 left, written under the
                                ' 5; the 6 brought down beside it makes 36, and 36 : 6 = 6 goes in column 9.
                                attiva.att_operaz({"2", "3", "6", "6"}, {8, 3, 4, 9}, {2, 3, 3, 2}, {0}, {qualeo2}, {0}, 9, 5, 0)
                        End Select
                    Case Is > 1
                        Dim qualeo2
                        qualeo2 = "Write the result"
                        ' On a later pass there are four cells, as in problem 3: a quotient digit,
                        ' two working digits on row 3, and the second quotient digit.
                        attiva.att_operaz({"2", "3", "6", "6"}, {8, 3, 4, 9}, {2, 3, 3, 2}, {0}, {qualeo2}, {0}, 9, 5, 0)
                End Select

            Case 4
                Select Case sotto_es
                    Case 1
                        Select Case GameHelpers.memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                For a = 1 To 50
                                    op_t(a).visible = False
                                Next
                                For a = 1 To 10
                                    lin_t(a).visible = False
                                Next
                                MainForm.curs.Visible = False
                                ' "156 : 6 = 26" must agree with the 2 and 6 that step 3 placed in
                                ' columns 8 and 9.
                                t2_t(1).Text = "156 : 6 = 26"
                                Dim testo1, testo2
                                testo1 = "Complete the card with the answer."
                                testo2 = "Complete the answer by typing the appropriate characters." & " Every typing error is recorded." & " At the end press 'Enter'."
                                prep_cons.p_cons3(testo1, testo2, 1)
                                ' The suffix " exercise books." has two words and must match the
                                ' end of the step 1 sentence exactly.
                                vecchie.att_scrivi_etich_mezzo_t("26", tt(1), " exercise books.", 7, False)
                        End Select
                    Case Is > 1
                        vecchie.att_scrivi_etich_mezzo_t("26", tt(1), " exercise books.", 7, False)
                End Select

            Case 5
                Select Case sotto_es
                    Case 1
                        Select Case GameHelpers.memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                Dim testo
                                testo = "The problem is finished, you may proceed."
                                prep_cons.p_cons1(testo)
                                attiva.att_niente()
                        End Select
                    Case Is > 1
                        attiva.att_niente()
                End Select

        End Select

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
    ''' Opens the lesson: five problems of five steps each, from problem 1, step 1.
    ''' </summary>
    Sub prep_int()
        ' Problems 1 to 5 have five steps each. The slots 6 to 12 are set to 0 steps.
        eserc(1) = 5
        eserc(2) = 5
        eserc(3) = 5
        eserc(4) = 5
        eserc(5) = 5
        ' Setting all twelve slots means that no slot keeps a value it held before this call.
        eserc(6) = 0
        eserc(7) = 0
        eserc(8) = 0
        eserc(9) = 0
        eserc(10) = 0
        eserc(11) = 0
        eserc(12) = 0
        ' Five problems. The counter in ritorno shows ult_eserc - esercx.
        ult_eserc = 5
        ' Every index starts at 1 so that the first pass enters problem 1, step 1, sub-step 1.
        esercx = 1
        ' The problem subs switch on ne and sotto_es. With both at 1, the first call to ritorno
        ' runs the setup branch of step 1.
        ne = 1
        sotto_es = 1
        sotto_sotto_es = 1
        ' numi is reset to 0 here and is not read anywhere in this module.
        numi = 0
        ' prep_intervento is called last, after every counter has its starting value.
        ExercisePresenter.prep_intervento()
    End Sub
    ''' <summary>
    ''' Takes the pupil's last action to the current problem and step.
    ''' </summary>
    Sub ritorno_int()

        ' This public entry only forwards to the private ritorno and adds nothing of its own.
        ritorno()

    End Sub
    ''' <summary>
    ''' Refreshes the counter, then runs the sub for the current problem. That sub reads ne and
    ''' sotto_es by itself.
    ''' </summary>
    Private Sub ritorno()

        ' This shows how many problems remain after the current one. For example, esercx=1 shows 4
        ' and esercx=5 shows 0.
        MainForm.conta_es.text = ult_eserc - esercx
        ' Each esercx from 1 to 12 maps to one sub, and any other value runs none. The counter
        ' above is still updated in that case, so esercx=0 shows 5.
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
