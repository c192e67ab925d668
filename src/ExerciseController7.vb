''' <summary>
''' Runs a fixed sequence of arithmetic word-problem exercises. ritorno uses the shared esercx value
''' to pick one of twelve esercizioNN routines, and only the first three contain steps. Within a
''' routine, the shared ne value selects the step and sotto_es selects first entry (1) or resumption
''' (above 1). On first entry, and only when memorizza answers "inizio", a step draws its cards or
''' grid and shows its instructions before arming an input handler; on resumption it only re-arms
''' that handler with identical arguments. prep_int fills eserc and ult_eserc and resets esercx, ne
''' and sotto_es to 1 before calling prep_intervento.
''' </summary>
Module ExerciseController7
    ''' <summary>
    ''' Exercise 1 is a one-step division, 69 divided by 3 giving 23, spread over five ne steps,
    ''' which matches eserc(1) = 5 in prep_int.
    ''' </summary>
    Private Sub esercizio01()
        '*************************************
        '************ ES.47.3.1 *************
        '*************************************
        '
        Select Case ne
            ' Step 1 builds the whole layout: the problem text, one blank white card for the
            ' operation and two labelled cards.
            Case 1
                Select Case sotto_es
                    Case 1
                        ' memorizza is called with only its twelfth argument set; when it answers
                        ' anything other than "inizio", this branch does nothing at all.
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            'consegna
                            p_cons8("Solve this one‑step problem. Press 'Continue' to begin.", 80, 18, 12, 2, True, "", 3)
                            '  **disegno
                            p_rtb(120, 560, 0, 80, Color.Yellow, "probl_34", "f.i.n.e.34")
                            ' Every argument is an array so one call can place several cards; one
                            ' entry in {1} and {450} gives one card, while the label call below
                            ' passes two entries, {1, 1} and {430, 540}.
                            p_t2_7({200}, {40}, {1}, {450}, {Color.White}, {""}, 18)
                            ' The sentence ends with " sheep.", the same suffix that step 4 passes
                            ' together with the answer 23.
                            p_t_7({30}, {558}, {1}, {560}, {"The shepherd puts in each pen ....... sheep."}, 16, {Color.Yellow})
                            p_t2_7({100}, {20}, {1, 1}, {430, 540}, {Color.LightCyan}, {"Operation", "Answer"}, 10)
                            '  **abilita attivazione
                            att_niente()
                        End If
                    ' On resumption nothing is redrawn; only att_niente is called again.
                    Case Is > 1 'prosegue altri esercizi
                        att_niente()
                End Select
            ' Step 2 lists the operation as "69:3" and "69:3=", without and with a trailing equals
            ' sign, and neither contains the result 23. Exercise 3 passes 1 in the second position
            ' for its first operation and 2 for its second.
            Case 2
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            p_cons1("Write the operation on the white card without the result and then press 'Enter'.")
                            att_scrivi_etich_mult_t2_2({"69:3", "69:3="}, 1)
                        End If
                    Case Is > 1
                        att_scrivi_etich_mult_t2_2({"69:3", "69:3="}, 1)
                End Select
            Case 3
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            ' The second argument is the explanation text; grid steps take it from
                            ' the shared spieg_operaz, while the answer steps pass a literal
                            ' sentence.
                            p_cons3("Carry out the operation on the grid (read the explanations beside it).", spieg_operaz, 1)
                            '  ****disegno operazione
                            p_operaz(250, 300, 30, 30, 9, 5, {"", "", "", "", "", ""}, {2, 3, 4, 2, 3, 4}, {2, 2, 2, 3, 3, 3}, {2}, {4}, {3}, 18, 0)
                            '  ***abilita Enter con una sola cifra
                            att_operaz_2({"6", "9", ":", "3", "=", "2", "9", "3"}, {2, 3, 4, 5, 6, 7, 3, 8}, {2, 2, 2, 2, 2, 2, 3, 2}, {0}, {"Write the result"}, {0}, 9, 5, 0)
                        End If
                    Case Is > 1
                        ' The first three arrays run in parallel with eight entries each:
                        ' characters 6, 9, :, 3, =, 2, 9, 3 beside second-array values 2 to 8 and
                        ' third-array values 2 or 3. The trailing 9, 5 repeat the fifth and sixth
                        ' arguments of this step's p_operaz call, as in every grid step of the
                        ' module.
                        att_operaz_2({"6", "9", ":", "3", "=", "2", "9", "3"}, {2, 3, 4, 5, 6, 7, 3, 8}, {2, 2, 2, 2, 2, 2, 3, 2}, {0}, {"Write the result"}, {0}, 9, 5, 0)
                End Select
            ' Step 4 removes the grid and shows the finished operation before asking for the
            ' answer.
            Case 4
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            ' The loops use fixed bounds, so op_t must accept indexes 1 to 50 and
                            ' lin_t indexes 1 to 10.
                            For a = 1 To 50 : op_t(a).visible = False : Next
                            For a = 1 To 10 : lin_t(a).visible = False : Next
                            MainForm.curs.Visible = False
                            ' Card 1 now holds the full operation with its result, 69 : 3 = 23.
                            t2_t(1).Text = "69 : 3 = 23"
                            p_cons3("Complete the card with the answer.", "Complete the answer by typing the appropriate characters. Every typing error is recorded. At the end press 'Enter'.", 1)
                            ' The expected answer is "23" in tt(1) with the suffix " sheep."; the
                            ' last argument is False here, while exercise 3 passes True for both
                            ' of its answers.
                            att_scrivi_etich_mezzo_t("23", tt(1), " sheep.", 7, False)
                        End If
                    Case Is > 1
                        att_scrivi_etich_mezzo_t("23", tt(1), " sheep.", 7, False)
                End Select
            ' Step 5 is the last of the five counted by eserc(1) and only shows the closing
            ' message.
            Case 5
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            p_cons1("The problem is finished, you may proceed.")
                            att_niente()
                        End If
                    Case Is > 1
                        att_niente()
                End Select

        End Select
    End Sub
    ''' <summary>
    ''' Exercise 2 follows the same five steps as exercise 1, with 84 divided by 4 giving 21 and the
    ''' suffix " bottles."; only the texts, operation strings and grid characters differ.
    ''' </summary>
    Private Sub esercizio02()
        '*************************************
        '************ ES.48.3.1 *************
        '*************************************
        '
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            'consegna
                            p_cons8("Solve this one‑step problem. Press 'Continue' to begin.", 80, 18, 12, 2, True, "", 3)
                            '  **disegno
                            p_rtb(120, 560, 0, 80, Color.Yellow, "probl_35", "f.i.n.e.35")
                            p_t2_7({200}, {40}, {1}, {450}, {Color.White}, {""}, 18)
                            p_t_7({30}, {558}, {1}, {560}, {"The cellar man puts on each shelf ....... bottles."}, 16, {Color.Yellow})
                            p_t2_7({100}, {20}, {1, 1}, {430, 540}, {Color.LightCyan}, {"Operation", "Answer"}, 10)
                            '  **abilita attivazione
                            att_niente()
                        End If
                    Case Is > 1 'prosegue altri esercizi
                        att_niente()
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            p_cons1("Write the operation on the white card without the result and then press 'Enter'.")
                            ' Both listed forms, "84:4" and "84:4=", leave out the result 21.
                            att_scrivi_etich_mult_t2_2({"84:4", "84:4="}, 1)
                        End If
                    Case Is > 1
                        att_scrivi_etich_mult_t2_2({"84:4", "84:4="}, 1)
                End Select
            Case 3
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            p_cons3("Carry out the operation on the grid (read the explanations beside it).", spieg_operaz, 1)
                            '  ****disegno operazione
                            p_operaz(250, 300, 30, 30, 9, 5, {"", "", "", "", "", ""}, {2, 3, 4, 2, 3, 4}, {2, 2, 2, 3, 3, 3}, {2}, {4}, {3}, 18, 0)
                            '  ***abilita Enter con una sola cifra
                            att_operaz_2({"8", "4", ":", "4", "=", "2", "4", "1"}, {2, 3, 4, 5, 6, 7, 3, 8}, {2, 2, 2, 2, 2, 2, 3, 2}, {0}, {"Write the result"}, {0}, 9, 5, 0)
                        End If
                    Case Is > 1
                        ' The characters 8, 4, :, 4, =, 2, 4, 1 sit in the same second and third
                        ' arrays as in exercise 1, and the p_operaz call that draws this grid is
                        ' identical to exercise 1's.
                        att_operaz_2({"8", "4", ":", "4", "=", "2", "4", "1"}, {2, 3, 4, 5, 6, 7, 3, 8}, {2, 2, 2, 2, 2, 2, 3, 2}, {0}, {"Write the result"}, {0}, 9, 5, 0)
                End Select
            Case 4
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            For a = 1 To 50 : op_t(a).visible = False : Next
                            For a = 1 To 10 : lin_t(a).visible = False : Next
                            MainForm.curs.Visible = False
                            ' 84 : 4 = 21 is written to card 1, and step 4 then expects 21 as the
                            ' answer.
                            t2_t(1).Text = "84 : 4 = 21"
                            p_cons3("Complete the card with the answer.", "Complete the answer by typing the appropriate characters. Every typing error is recorded. At the end press 'Enter'.", 1)
                            att_scrivi_etich_mezzo_t("21", tt(1), " bottles.", 7, False)
                        End If
                    Case Is > 1
                        att_scrivi_etich_mezzo_t("21", tt(1), " bottles.", 7, False)
                End Select
            Case 5
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            p_cons1("The problem is finished, you may proceed.")
                            att_niente()
                        End If
                    Case Is > 1
                        att_niente()
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Exercise 3 is a two-step problem: 124 minus 38 gives 86, then 86 divided by 2 gives 43. Its
    ''' eight steps match eserc(3) = 8: setup, first operation, its grid, second operation, its
    ''' grid, two answers and a closing step.
    ''' </summary>
    Private Sub esercizio03()
        '*************************************
        '************ ES.49.3.1 *************
        '*************************************
        '
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            'consegna
                            p_cons8("Solve this two‑step problem. Press 'Continue' to begin.", 80, 14, 12, 5, True, "", 3)
                            '  **disegno
                            p_rtb_2(170, 560, 0, 80, Color.Yellow, "probl_36", "f.i.n.e.36")
                            ' Two entries in {1, 1} and {350, 400} draw two white cards, one for
                            ' each operation.
                            p_t2_7({200}, {40}, {1, 1}, {350, 400}, {Color.White}, {""}, 18)
                            ' line2 ends with " squared notebooks.", the suffix step 7 passes with
                            ' 43, whereas step 6 passes 86 followed only by ".".
                            Dim line1 = " The squared notebooks are ........"
                            Dim line2 = " On each shelf he puts ....... squared notebooks."
                            p_t_7({34}, {558}, {1, 1}, {520, 560}, {line1, line2}, 14, {Color.Yellow})
                            ' Here the labels are placed with p_l2_7, whereas exercises 1 and 2
                            ' draw them with p_t2_7.
                            p_l2_7({20}, {100}, {1, 1}, {330, 500}, {"Operation", "Answer"}, 10, {Color.LightCyan})
                            '  **abilita attivazione
                            att_niente()
                        End If
                    Case Is > 1 'prosegue altri esercizi
                        att_niente()
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            p_cons1("Write the first operation on the white card without the result and then press 'Enter'.")
                            ' Unlike the _2 variant used in exercises 1 and 2, this call takes a
                            ' third argument, True; the 1 here becomes 2 in step 4 for the second
                            ' operation.
                            att_scrivi_etich_mult_t2_3({"124-38", "124-38="}, 1, True)
                        End If
                    Case Is > 1
                        att_scrivi_etich_mult_t2_3({"124-38", "124-38="}, 1, True)
                End Select
            Case 3
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            p_cons3("Carry out the operation on the grid (read the explanations beside it).", spieg_operaz, 1)
                            '  ****disegno operazione
                            p_operaz(300, 300, 30, 30, 6, 5, {"", "", "", "", "", "", "", ""}, {2, 3, 4, 5, 2, 3, 4, 5}, {2, 2, 2, 2, 3, 3, 3, 3}, {2}, {4}, {4}, 18, 0)
                            '  ***abilita Enter con una sola cifra
                            att_operaz_2({"1", "2", "4", "-", "3", "8", "=", "6", "8"}, {2, 3, 4, 5, 3, 4, 5, 4, 3}, {2, 2, 2, 2, 3, 3, 3, 4, 4}, {7}, {"Write the result"}, {0}, 6, 5, 0)
                        End If
                    Case Is > 1
                        ' There are nine parallel entries; the last two, 6 and 8, carry 4 in the
                        ' third array where every other entry carries 2 or 3. The fourth array
                        ' holds {7} instead of the {0} used by the division grids, and 6, 5 repeat
                        ' this step's p_operaz arguments.
                        att_operaz_2({"1", "2", "4", "-", "3", "8", "=", "6", "8"}, {2, 3, 4, 5, 3, 4, 5, 4, 3}, {2, 2, 2, 2, 3, 3, 3, 4, 4}, {7}, {"Write the result"}, {0}, 6, 5, 0)
                End Select
            ' Step 4 hides the subtraction grid, records 124 - 38 = 86 on card 1 and asks for the
            ' second operation.
            Case 4
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            For a = 1 To 50 : op_t(a).visible = False : Next
                            For a = 1 To 10 : lin_t(a).visible = False : Next
                            MainForm.curs.Visible = False
                            t2_t(1).Text = "124 - 38 = 86"
                            p_cons1("Write the second operation on the white card without the result and then press 'Enter'.")
                            ' The second operation starts from 86, the result now shown on card 1.
                            att_scrivi_etich_mult_t2_3({"86:2", "86:2="}, 2, True)
                        End If
                    Case Is > 1
                        att_scrivi_etich_mult_t2_3({"86:2", "86:2="}, 2, True)
                End Select
            ' Step 5 draws the division grid with 9, 5 instead of the 6, 5 used for the
            ' subtraction, and it arms the grid with att_operaz rather than att_operaz_2.
            Case 5
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            p_cons3("Carry out the operation on the grid (read the explanations beside it).", spieg_operaz, 1)
                            '  ****disegno operazione
                            p_operaz(300, 300, 30, 30, 9, 5, {"", "", "", "", "", "", "", ""}, {2, 3, 4, 5, 2, 3, 4, 5}, {2, 2, 2, 2, 3, 3, 3, 3}, {2}, {4}, {4}, 18, 0)
                            '  ***abilita Enter con una sola cifra
                            att_operaz({"8", "6", ":", "2", "=", "4", "6", "3"}, {2, 3, 4, 5, 6, 7, 3, 8}, {2, 2, 2, 2, 2, 2, 3, 2}, {0}, {"Write the result"}, {0}, 9, 5, 0)
                        End If
                    Case Is > 1
                        ' The second and third arrays here are the same as in the division grids
                        ' of exercises 1 and 2.
                        att_operaz({"8", "6", ":", "2", "=", "4", "6", "3"}, {2, 3, 4, 5, 6, 7, 3, 8}, {2, 2, 2, 2, 2, 2, 3, 2}, {0}, {"Write the result"}, {0}, 9, 5, 0)
                End Select
            Case 6
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            For a = 1 To 50 : op_t(a).visible = False : Next
                            For a = 1 To 10 : lin_t(a).visible = False : Next
                            MainForm.curs.Visible = False
                            ' Once step 6 runs, both cards hold complete operations: card 1 has
                            ' 124 - 38 = 86 and card 2 has 86 : 2 = 43.
                            t2_t(2).Text = "86 : 2 = 43"
                            p_cons3("Complete the card with the first answer.", "Complete the answer by typing the appropriate characters. Every typing error is recorded. At the end press 'Enter'.", 1)
                            ' The first answer is 86 in tt(1), closed only by "."; True in the
                            ' last position matches step 7.
                            att_scrivi_etich_mezzo_t("86", tt(1), ".", 7, True)
                        End If
                    Case Is > 1
                        att_scrivi_etich_mezzo_t("86", tt(1), ".", 7, True)
                End Select
            ' Step 7 has no hiding loops because no grid is drawn after step 6 hides it.
            Case 7
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            p_cons3("Complete the card with the second answer.", "Complete the answer by typing the appropriate characters. Every typing error is recorded. At the end press 'Enter'.", 1)
                            att_scrivi_etich_mezzo_t("43", tt(2), " squared notebooks.", 7, True)
                        End If
                    Case Is > 1
                        att_scrivi_etich_mezzo_t("43", tt(2), " squared notebooks.", 7, True)
                End Select
            ' Step 8, the last counted by eserc(3), ends the exercise.
            Case 8
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            p_cons1("The problem is finished, you may proceed.")
                            att_niente()
                        End If
                    Case Is > 1
                        att_niente()
                End Select

        End Select
    End Sub
    ''' <summary>
    ''' Exercises 4 to 12 have empty bodies. prep_int gives each of them a step count of 0 and sets
    ''' ult_eserc to 3, yet ritorno still routes esercx values 4 to 12 to these routines.
    ''' </summary>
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
    ''' If the rit control on MainForm is hidden, only p_schermo runs. If it is visible,
    ''' n_intervento is reset to 0, scarica_tutto runs and the current exercise resumes through
    ''' ritorno.
    ''' </summary>
    Sub inizio()
        '*****************
        Select Case MainForm.rit.Visible
            Case False
                p_schermo()
            Case True
                n_intervento = 0
                scarica_tutto()
                ritorno()
        End Select
    End Sub
    ''' <summary>
    ''' All counters and positions are set here before prep_intervento is called, so it starts from
    ''' exercise 1, step 1.
    ''' </summary>
    Sub prep_int()
        ' Each eserc entry equals the number of ne Case branches in the matching routine (5, 5 and
        ' 8, then 0 for the empty ones), so an entry must change whenever steps are added or
        ' removed.
        eserc(1) = 5
        eserc(2) = 5
        eserc(3) = 8
        eserc(4) = 0
        eserc(5) = 0
        eserc(6) = 0
        eserc(7) = 0
        eserc(8) = 0
        eserc(9) = 0
        eserc(10) = 0
        eserc(11) = 0
        eserc(12) = 0
        ' ult_eserc is the number of the last exercise with content; ritorno displays ult_eserc -
        ' esercx as the number of exercises still to do.
        ult_eserc = 3
        '
        esercx = 1
        ' Every run starts at step 1 with sotto_es = 1, the value that makes a step draw its
        ' layout.
        ne = 1
        sotto_es = 1
        sotto_sotto_es = 1
        numi = 0
        prep_intervento()
    End Sub
    ''' <summary>
    ''' Gives public access to the private ritorno.
    ''' </summary>
    Sub ritorno_int()
        ritorno()
    End Sub
    ''' <summary>
    ''' Writes the count of remaining exercises and then calls the routine for esercx. For esercx =
    ''' 1 the count is 3 - 1 = 2 and for esercx = 3 it is 0; an esercx outside 1 to 12 matches no
    ''' Case, so only the count is written.
    ''' </summary>
    Private Sub ritorno()
        '*******************************************************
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
