''' <summary>
''' Runs four worded one-operation problems, one screen at a time. ritorno uses esercx to pick the
''' routine for the current problem, and that routine branches on the shared step counter ne and the
''' sub-step sotto_es to build the screen and arm the expected input. prep_int has to run first: it
''' fills eserc, sets ult_eserc to 4, resets esercx, ne, sotto_es, sotto_sotto_es and numi to their
''' start values, and then calls ExercisePresenter.prep_intervento. None of the step routines
''' changes these counters. inizio either shows the screen or, when MainForm.rit is visible, unloads
''' everything and calls ritorno again. Each problem goes through the same five steps: read the
''' text, type the operation, work it in the grid, type the answer inside the sentence, and read a
''' closing message.
''' </summary>
Module ExerciseRunner5

    ''' <summary>
    ''' Multiplication problem 154 x 8 = 1232. Each ne case is one step. sotto_es 1 is the first
    ''' pass into a step and builds its screen, while any later sotto_es only re-arms that step's
    ''' input.
    ''' </summary>
    Private Sub esercizio01()

        Select Case ne
            Case 1
                ' The first pass sets up the step only when memorizza returns "inizio". Any other
                ' result leaves that step with nothing drawn and no input armed.
                Select Case sotto_es
                    Case 1
                        Select Case GameHelpers.memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                Dim testo, attesa
                                testo = "Solve this one‑operation problem. Press 'Continue' to begin."
                                attesa = ""
                                ' The console shows the opening text. Step 1 arms no typed input,
                                ' and the text tells the user to press 'Continue' to move on.
                                prep_cons.p_cons8(testo, 80, 18, 12, 9, True, attesa, 3)
                                ' The rich text box gets the pair probl_12 / f.i.n.e.12. The other
                                ' routines pass 13, 14 and 15, so each problem must keep its own
                                ' pair.
                                prep_rtbox.p_rtb(100, 560, 0, 80, Color.Yellow, "probl_12", "f.i.n.e.12")
                                ' Creates one empty white card at x 450. Step 2 has the operation
                                ' written on card 1, and step 4 puts the full worked operation in
                                ' t2_t(1).
                                prep_tx.p_t2_7({200}, {40}, {1}, {450}, {Color.White}, {""}, 18)
                                ' The '.......' gap in this sentence is what step 4 fills in. The
                                ' suffix passed there (" chocolates.") must match the end of this
                                ' text.
                                prep_tx.p_t_7({30}, {558}, {1}, {560}, {"The shopkeeper has purchased a total of ....... chocolates."}, 12, {Color.Yellow})
                                ' Light cyan headers at x 430 and 540 label the two areas,
                                ' operation and answer.
                                prep_tx.p_t2_7({100}, {20}, {1, 1}, {430, 540}, {Color.LightCyan}, {"Operation", "Answer"}, 10)
                                attiva.att_niente()
                        End Select
                    Case Is > 1
                        ' Later passes also arm nothing, so the screen built on the first pass
                        ' stays unchanged.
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
                                ' Accepts four spellings: both factor orders, each with or without
                                ' a trailing '='. The Case Is > 1 branch must pass the same list,
                                ' or a retry would check different answers.
                                attiva_scrivi.att_scrivi_etich_mult_t2_2({"154x8", "154x8=", "8x154", "8x154="}, 1)
                        End Select
                    Case Is > 1
                        attiva_scrivi.att_scrivi_etich_mult_t2_2({"154x8", "154x8=", "8x154", "8x154="}, 1)
                End Select

            Case 3
                Select Case sotto_es
                    Case 1
                        Select Case GameHelpers.memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                Dim testo, spiega
                                testo = "Carry out the operation on the grid (read the explanations beside it)."
                                spiega = prep_testo.spieg_operaz
                                prep_cons.p_cons3(testo, spiega, 1)
                                ' The six labels 1,5,4,x at columns 3 to 6 of row 2 and 8,= at
                                ' columns 5 and 6 of row 3 line up the 8 under the 4. The 7 and 5
                                ' given here appear again as the 7 and 5 near the end of
                                ' att_operaz, so they change together.
                                prep_operaz.p_operaz(300, 400, 30, 30, 7, 5, {"1", "5", "4", "x", "8", "="}, {3, 4, 5, 6, 5, 6}, {2, 2, 2, 2, 3, 3}, {2}, {4}, {5}, 18, 1)
                                Dim qualeo2
                                qualeo2 = "Write the result"
                                ' The expected result digits are listed units first: 2 at column
                                ' 5, 3 at column 4, 2 at column 3, 1 at column 2. Read left to
                                ' right, row 4 gives 1232. The hint text "Write the result" goes
                                ' with them.
                                attiva.att_operaz({"2", "3", "2", "1"}, {5, 4, 3, 2}, {4, 4, 4, 4}, {0}, {qualeo2}, {0}, 7, 5, 1)
                        End Select
                    Case Is > 1
                        Dim qualeo2
                        qualeo2 = "Write the result"
                        ' Repeats the first-pass activation exactly, so a retry checks the same
                        ' digits at the same cells.
                        attiva.att_operaz({"2", "3", "2", "1"}, {5, 4, 3, 2}, {4, 4, 4, 4}, {0}, {qualeo2}, {0}, 7, 5, 1)
                End Select

            Case 4
                Select Case sotto_es
                    Case 1
                        Select Case GameHelpers.memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                ' Hides all 30 grid labels and the 10 grid lines from step 3, so
                                ' only the cards and the sentence stay visible.
                                For a = 1 To 30
                                    op_t(a).visible = False
                                Next
                                For a = 1 To 10
                                    lin_t(a).visible = False
                                Next
                                ' The grid cursor is hidden too, because step 4 takes no grid
                                ' input.
                                MainForm.curs.Visible = False
                                ' The operation card now shows the whole operation with its
                                ' result, for the user to copy the answer from.
                                t2_t(1).Text = "154 x 8 = 1232"
                                Dim testo1, testo2
                                testo1 = "Complete the card with the answer."
                                testo2 = "Complete the answer by typing the appropriate characters." & " Every typing error is recorded." & " At the end press 'Enter'."
                                prep_cons.p_cons3(testo1, testo2, 1)
                                ' The user types 1232 into the sentence in tt(1), which is
                                ' followed by the fixed ending " chocolates.". The later-pass
                                ' branch makes the identical call.
                                vecchie.att_scrivi_etich_mezzo_t("1232", tt(1), " chocolates.", 7, False)
                        End Select
                    Case Is > 1
                        vecchie.att_scrivi_etich_mezzo_t("1232", tt(1), " chocolates.", 7, False)
                End Select

            Case 5
                Select Case sotto_es
                    Case 1
                        Select Case GameHelpers.memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                Dim testo
                                ' Step 5 only shows a closing message and arms nothing.
                                testo = "Il problema  è finito, puoi procedere."
                                prep_cons.p_cons1(testo)
                                attiva.att_niente()
                        End Select
                    Case Is > 1
                        ' Later passes of the final step likewise arm nothing.
                        attiva.att_niente()
                End Select

        End Select

    End Sub

    ''' <summary>
    ''' Subtraction problem 100 - 72 = 28, using the pair probl_13 / f.i.n.e.13. It follows the same
    ''' five steps as esercizio01.
    ''' </summary>
    Private Sub esercizio02()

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
                                prep_rtbox.p_rtb(100, 560, 0, 80, Color.Yellow, "probl_13", "f.i.n.e.13")
                                prep_tx.p_t2_7({200}, {40}, {1}, {450}, {Color.White}, {""}, 18)
                                ' The ending " euros in change." passed in step 4 completes this
                                ' sentence.
                                prep_tx.p_t_7({30}, {558}, {1}, {560}, {"Mr. Rossi receives ....... euros in change."}, 12, {Color.Yellow})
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
                                ' Only 100-72 is accepted, with or without '=', because the
                                ' operands cannot swap. The list keeps four entries by repeating
                                ' the pair.
                                attiva_scrivi.att_scrivi_etich_mult_t2_2({"100-72", "100-72=", "100-72", "100-72="}, 1)
                        End Select
                    Case Is > 1
                        attiva_scrivi.att_scrivi_etich_mult_t2_2({"100-72", "100-72=", "100-72", "100-72="}, 1)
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
                                ' This grid is 6 wide, every label is blank, and the last argument
                                ' is 0 rather than 1. The user therefore types the whole layout,
                                ' operands and sign included.
                                prep_operaz.p_operaz(300, 400, 30, 30, 6, 5, {"", "", "", "", "", ""}, {3, 4, 5, 6, 5, 6}, {2, 2, 2, 2, 3, 3}, {2}, {4}, {4}, 18, 0)
                                qualeo2 = "Put a dash"
                                ' Ten entries are expected: 1,0,0,- on row 2, 7,2,= on row 3, then
                                ' 8 at column 4, 2 at column 3 and a dash at column 2 on row 4.
                                ' Read left to right, that row gives 28. The 6, 5 and trailing 0
                                ' match those passed to p_operaz.
                                attiva.att_operaz_2({"1", "0", "0", "-", "7", "2", "=", "8", "2", "-"}, {2, 3, 4, 5, 3, 4, 5, 4, 3, 2}, {2, 2, 2, 2, 3, 3, 3, 4, 4, 4}, {7}, {qualeo2}, {9}, 6, 5, 0)
                        End Select

                    Case Is > 1
                        Dim qualeo2
                        qualeo2 = "Put a dash"
                        ' Same expected cells as the first pass, so a retry checks the same
                        ' layout.
                        attiva.att_operaz_2({"1", "0", "0", "-", "7", "2", "=", "8", "2", "-"}, {2, 3, 4, 5, 3, 4, 5, 4, 3, 2}, {2, 2, 2, 2, 3, 3, 3, 4, 4, 4}, {7}, {qualeo2}, {9}, 6, 5, 0)
                End Select

            Case 4
                Select Case sotto_es
                    Case 1
                        Select Case GameHelpers.memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                For a = 1 To 30
                                    op_t(a).visible = False
                                Next
                                For a = 1 To 10
                                    lin_t(a).visible = False
                                Next
                                MainForm.curs.Visible = False
                                ' Shows the worked subtraction on the operation card after the
                                ' grid is hidden.
                                t2_t(1).Text = "100 - 72 = 28"
                                Dim testo1, testo2
                                testo1 = "Complete the card with the answer."
                                testo2 = "Complete the answer by typing the appropriate characters." & " Every typing error is recorded." & " At the end press 'Enter'."
                                prep_cons.p_cons3(testo1, testo2, 1)
                                ' The answer 28 is typed inside the sentence, ahead of " euros in
                                ' change.".
                                vecchie.att_scrivi_etich_mezzo_t("28", tt(1), " euros in change.", 7, False)
                        End Select
                    Case Is > 1
                        vecchie.att_scrivi_etich_mezzo_t("28", tt(1), " euros in change.", 7, False)
                End Select

            Case 5
                Select Case sotto_es
                    Case 1
                        Select Case GameHelpers.memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                Dim testo
                                ' Closing message for the subtraction problem.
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
    ''' Addition problem 276 + 145 = 421, using the pair probl_14 / f.i.n.e.14, in the same five
    ''' steps.
    ''' </summary>
    Private Sub esercizio03()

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
                                prep_rtbox.p_rtb(100, 560, 0, 80, Color.Yellow, "probl_14", "f.i.n.e.14")
                                prep_tx.p_t2_7({200}, {40}, {1}, {450}, {Color.White}, {""}, 18)
                                ' Step 4's suffix " km." matches the end of this sentence.
                                prep_tx.p_t_7({30}, {558}, {1}, {560}, {"The cyclist has covered a total of ....... km."}, 12, {Color.Yellow})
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
                                ' Accepts both addend orders, each with or without a trailing '='.
                                attiva_scrivi.att_scrivi_etich_mult_t2_2({"276+145", "276+145=", "145+276", "145+276="}, 1)
                        End Select
                    Case Is > 1
                        attiva_scrivi.att_scrivi_etich_mult_t2_2({"276+145", "276+145=", "145+276", "145+276="}, 1)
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
                                ' Row 2 holds 2,7,6,+ at columns 2 to 5 and row 3 holds 1,4,5,=
                                ' under them. The grid is 6 wide to match the 6, 5 passed to
                                ' att_operaz_2.
                                prep_operaz.p_operaz(300, 400, 30, 30, 6, 5, {"2", "7", "6", "+", "1", "4", "5", "="}, {2, 3, 4, 5, 2, 3, 4, 5}, {2, 2, 2, 2, 3, 3, 3, 3}, {2}, {4}, {4}, 18, 1)
                                qualeo2 = "Put a dash"
                                ' The result digits are entered units first: 1 at column 4, 2 at
                                ' column 3, 4 at column 2. Row 4 then reads 421.
                                attiva.att_operaz_2({"1", "2", "4"}, {4, 3, 2}, {4, 4, 4}, {0}, {qualeo2}, {0}, 6, 5, 1)
                        End Select

                    Case Is > 1
                        Dim qualeo2
                        qualeo2 = "Put a dash"
                        ' Same expected digits as the first pass.
                        attiva.att_operaz_2({"1", "2", "4"}, {4, 3, 2}, {4, 4, 4}, {0}, {qualeo2}, {0}, 6, 5, 1)
                End Select

            Case 4
                Select Case sotto_es
                    Case 1
                        Select Case GameHelpers.memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                For a = 1 To 30
                                    op_t(a).visible = False
                                Next
                                For a = 1 To 10
                                    lin_t(a).visible = False
                                Next
                                MainForm.curs.Visible = False
                                ' Shows the finished addition on the operation card.
                                t2_t(1).Text = "276 + 145 = 421"
                                Dim testo1, testo2
                                testo1 = "Complete the card with the answer."
                                testo2 = "Complete the answer by typing the appropriate characters." & " Every typing error is recorded." & " At the end press 'Enter'."
                                prep_cons.p_cons3(testo1, testo2, 1)
                                ' The user types 421 ahead of the ending " km.".
                                vecchie.att_scrivi_etich_mezzo_t("421", tt(1), " km.", 7, False)
                        End Select
                    Case Is > 1
                        vecchie.att_scrivi_etich_mezzo_t("421", tt(1), " km.", 7, False)
                End Select

            Case 5
                Select Case sotto_es
                    Case 1
                        Select Case GameHelpers.memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                Dim testo
                                ' Closing message for the addition problem.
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
    ''' Multiplication problem 64 x 4 = 256, using the pair probl_15 / f.i.n.e.15, in the same five
    ''' steps.
    ''' </summary>
    Private Sub esercizio04()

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
                                prep_rtbox.p_rtb(100, 560, 0, 80, Color.Yellow, "probl_15", "f.i.n.e.15")
                                prep_tx.p_t2_7({200}, {40}, {1}, {450}, {Color.White}, {""}, 18)
                                ' The sentence ends in " km long.", which is the suffix used in
                                ' step 4.
                                prep_tx.p_t_7({30}, {558}, {1}, {560}, {"The race is ....... km long."}, 12, {Color.Yellow})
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
                                ' Accepts both factor orders, each with or without '='.
                                attiva_scrivi.att_scrivi_etich_mult_t2_2({"64x4", "64x4=", "4x64", "4x64="}, 1)
                        End Select
                    Case Is > 1
                        attiva_scrivi.att_scrivi_etich_mult_t2_2({"64x4", "64x4=", "4x64", "4x64="}, 1)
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
                                ' Row 2 holds 6,4,x at columns 3 to 5 and row 3 holds 4,= at
                                ' columns 4 and 5, which puts the 4 under the 4 of 64.
                                prep_operaz.p_operaz(300, 400, 30, 30, 6, 5, {"6", "4", "x", "4", "="}, {3, 4, 5, 4, 5}, {2, 2, 2, 3, 3}, {2}, {4}, {4}, 18, 1)
                                qualeo2 = "Put a dash"
                                ' The result digits go in units first: 6 at column 4, 5 at column
                                ' 3, 2 at column 2. Row 4 then reads 256.
                                attiva.att_operaz_2({"6", "5", "2"}, {4, 3, 2}, {4, 4, 4}, {0}, {qualeo2}, {0}, 6, 5, 1)
                        End Select

                    Case Is > 1
                        Dim qualeo2
                        qualeo2 = "Put a dash"
                        ' The retry repeats the same expected digits.
                        attiva.att_operaz_2({"6", "5", "2"}, {4, 3, 2}, {4, 4, 4}, {0}, {qualeo2}, {0}, 6, 5, 1)
                End Select

            Case 4
                Select Case sotto_es
                    Case 1
                        Select Case GameHelpers.memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                For a = 1 To 30
                                    op_t(a).visible = False
                                Next
                                For a = 1 To 10
                                    lin_t(a).visible = False
                                Next
                                MainForm.curs.Visible = False
                                ' Shows the finished multiplication on the operation card.
                                t2_t(1).Text = "64 x 4 = 256"
                                Dim testo1, testo2
                                testo1 = "Complete the card with the answer."
                                testo2 = "Complete the answer by typing the appropriate characters." & " Every typing error is recorded." & " At the end press 'Enter'."
                                prep_cons.p_cons3(testo1, testo2, 1)
                                ' The user types 256 ahead of " km long.".
                                vecchie.att_scrivi_etich_mezzo_t("256", tt(1), " km long.", 7, False)
                        End Select
                    Case Is > 1
                        vecchie.att_scrivi_etich_mezzo_t("256", tt(1), " km long.", 7, False)
                End Select

            Case 5
                Select Case sotto_es
                    Case 1
                        Select Case GameHelpers.memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                Dim testo
                                ' Closing message for the last problem.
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
    ''' Has no body, and ritorno never calls it because esercx 6 exits at once. prep_int gives
    ''' eserc(6) the value 0.
    ''' </summary>
    Private Sub esercizio06()

    End Sub

    ''' <summary>
    ''' Has no body. ritorno calls it for esercx 7, so that value only updates the counter label.
    ''' </summary>
    Private Sub esercizio07()

    End Sub

    ''' <summary>
    ''' Has no body and is reached for esercx 8.
    ''' </summary>
    Private Sub esercizio08()

    End Sub

    ''' <summary>
    ''' Has no body and is reached for esercx 9.
    ''' </summary>
    Private Sub esercizio09()

    End Sub

    ''' <summary>
    ''' Has no body and is reached for esercx 10.
    ''' </summary>
    Private Sub esercizio10()

    End Sub

    ''' <summary>
    ''' Has no body and is reached for esercx 11.
    ''' </summary>
    Private Sub esercizio11()

    End Sub

    ''' <summary>
    ''' Has no body and is reached for esercx 12.
    ''' </summary>
    Private Sub esercizio12()

    End Sub

    ''' <summary>
    ''' Branches on MainForm.rit.Visible. When it is hidden, only the screen is shown. When it is
    ''' visible, the state is torn down and the current problem is dispatched again.
    ''' </summary>
    Sub inizio()
        Dim fatto As Boolean = True
        Select Case MainForm.rit.Visible
            Case False
                ExercisePresenter.p_schermo()
            ' fatto is always True here, so this case matches exactly when rit is visible.
            Case fatto
                ' n_intervento is zeroed before everything is unloaded and ritorno rebuilds the
                ' current step.
                n_intervento = 0
                GameHelpers.scarica_tutto()
                ritorno()
        End Select

    End Sub
    ''' <summary>
    ''' Sets up the start state for this set of problems. It must run before ritorno, which reads
    ''' esercx and ult_eserc.
    ''' </summary>
    Sub prep_int()
        ' Entries 1 to 4 get 5, matching the five ne steps in each of esercizio01 to esercizio04.
        ' Entries 5 to 12 get 0, covering the routines that have no steps.
        eserc(1) = 5
        eserc(2) = 5
        eserc(3) = 5
        eserc(4) = 5
        eserc(5) = 0
        eserc(6) = 0
        eserc(7) = 0
        eserc(8) = 0
        eserc(9) = 0
        eserc(10) = 0
        eserc(11) = 0
        eserc(12) = 0
        ' ult_eserc is the last problem number. ritorno shows ult_eserc - esercx, for example 3 on
        ' problem 1 and 0 on problem 4.
        ult_eserc = 4
        ' Starts at problem 1, step 1, first pass, so the first dispatch builds the opening screen
        ' of esercizio01.
        esercx = 1
        ne = 1
        sotto_es = 1
        sotto_sotto_es = 1
        numi = 0
        ' Called last, after every counter above has been set.
        ExercisePresenter.prep_intervento()
    End Sub
    ''' <summary>
    ''' Public entry point to the private ritorno, so outside code can redisplay the current
    ''' problem.
    ''' </summary>
    Sub ritorno_int()

        ritorno()

    End Sub
    Private Sub ritorno()

        ' Shows how many problems remain after the current one: 4 - 1 = 3 on the first, down to 0
        ' on the fourth.
        MainForm.conta_es.text = ult_eserc - esercx
        ' Values 1 to 4 run a problem. 5 and 6 return with only the label updated. 7 to 12 call
        ' routines with no body. Any other value matches no case and does nothing more.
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
                Exit Sub
            Case 6
                Exit Sub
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
