''' <summary>
''' Runs a lesson of five division word problems, each taken through five steps: read the problem,
''' write the operation, work it on the grid, complete the answer sentence, and finish. prep_int
''' fills eserc with each exercise's step count, sets ult_eserc and starts at esercx 1, ne 1,
''' sotto_es 1. Every later call enters through ritorno_int, and ritorno dispatches on esercx to one
''' exercise, which branches on ne and then on sotto_es. A step draws its screen only at sub-step 1,
''' and only when memorizza reports the kind "inizio", which fine stores after raising ne. fine
''' moves esercx on once ne passes eserc(esercx), and stops once esercx passes ult_eserc.
''' </summary>
Module ExerciseRunner15
    ''' <summary>
    ''' Division 96 : 6 = 16 (probl_29, how many groups) in five steps: read the problem, write the
    ''' operation, work it on the grid, complete the answer, finish.
    ''' </summary>
    Private Sub esercizio01()
        ' ne picks the step of the problem. fine raises it by 1 after each step. Once it passes
        ' eserc(1) = 5, fine moves esercx to 2 and sets ne back to 1, clearing the shared controls
        ' and hiding MainForm.rtb. A value outside 1 to 5 matches no Case and draws nothing.
        Select Case ne
            Case 1
                ' fine sets sotto_es back to 1 at the start of every step. Only sub-step 1 can
                ' draw; higher values just repeat the step's activation call.
                Select Case sotto_es
                    Case 1
                        ' With its twelfth argument True, memorizza returns azione(12), the kind
                        ' of the last action. fine stores "inizio" there before the step runs, so
                        ' the drawing below happens once per step. Any other kind at sub-step 1
                        ' leaves the screen as it is.
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            'consegna
                            p_cons8("Solve this one‑step problem. Press 'Continue' to begin.", 80, 18, 12, 2, True, "", 3)
                            '  **disegno
                            p_rtb(120, 560, 0, 80, Color.Yellow, "probl_29", "f.i.n.e.29")
                            p_t2_7({200}, {40}, {1}, {450}, {Color.White}, {""}, 18)
                            p_t_7({30}, {558}, {1}, {560}, {"The farmer fills ....... boxes."}, 16, {Color.Yellow})
                            p_t2_7({100}, {20}, {1, 1}, {430, 540}, {Color.LightCyan}, {"Operation", "Answer"}, 10)
                            '  **abilita attivazione
                            att_niente()
                        End If
                    ' Same call as at the end of sub-step 1, with nothing redrawn. The same
                    ' pattern holds in every step of every exercise below.
                    Case Is > 1 'prosegue altri esercizi
                        att_niente()
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            p_cons1("Write the operation on the white card without the result and then press 'Enter'.")
                            ' The list holds the operation with and without a trailing "=". Division has one
                            ' order only, and neither form contains the result.
                            att_scrivi_etich_mult_t2_2({"96:6", "96:6="}, 1)
                        End If
                    Case Is > 1
                        att_scrivi_etich_mult_t2_2({"96:6", "96:6="}, 1)
                End Select
            Case 3
                Select Case sotto_es
                    Case 1
                        ' p_operaz gets five empty cells at columns 2 to 6 of row 2, one for each
                        ' character of "96:6=". att_operaz_2 gets nine characters with nine
                        ' columns and nine rows, and these three lists must stay the same length
                        ' because they match by position.
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            p_cons3("Carry out the operation on the grid (read the explanations beside it).", spieg_operaz, 1)
                            '  ****disegno operazione
                            p_operaz(250, 300, 30, 30, 9, 5, {"", "", "", "", ""}, {2, 3, 4, 5, 6}, {2, 2, 2, 2, 2}, {2}, {4}, {3}, 18, 0)
                            ' Character, column and row lists match by position. The pupil writes 96 : 6 =
                            ' along row 2 from column 2, then works it out: 9 : 6 = 1 (column 7) with 3 left,
                            ' written under the 9; the 6 brought down beside it makes 36, and 36 : 6 = 6 goes
                            ' in column 8.
                            att_operaz_2({"9", "6", ":", "6", "=", "1", "3", "6", "6"}, {2, 3, 4, 5, 6, 7, 2, 3, 8}, {2, 2, 2, 2, 2, 2, 3, 3, 2}, {0}, {"Write the result"}, {0}, 9, 5, 0)
                        End If
                    ' Repeats the grid call of sub-step 1 with the same characters, columns and
                    ' rows, so a change to the operation has to be made in both calls.
                    Case Is > 1
                        att_operaz_2({"9", "6", ":", "6", "=", "1", "3", "6", "6"}, {2, 3, 4, 5, 6, 7, 2, 3, 8}, {2, 2, 2, 2, 2, 2, 3, 3, 2}, {0}, {"Write the result"}, {0}, 9, 5, 0)
                End Select
            Case 4
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            ' fine keeps the screen between steps of one exercise and runs
                            ' scarica_es only when the exercise changes. Whatever step 3 left in
                            ' op_t(1 to 50) and lin_t(1 to 10) is therefore still showing and is
                            ' hidden here by hand, and both arrays need those indices.
                            For a = 1 To 50 : op_t(a).visible = False : Next
                            For a = 1 To 10 : lin_t(a).visible = False : Next
                            MainForm.curs.Visible = False
                            ' Writes the solved operation. 9 : 6 gives 1 and 36 : 6 gives 6, so
                            ' the quotient is 16, and 16 × 6 = 96. It must match the "16" expected
                            ' below.
                            t2_t(1).Text = "96 : 6 = 16"
                            p_cons3("Complete the card with the answer.", "Complete the answer by typing the appropriate characters. Every typing error is recorded. At the end press 'Enter'.", 1)
                            ' The suffix "boxes." repeats the ending of the answer sentence drawn in step 1,
                            ' so edit both together.
                            att_scrivi_etich_mezzo_t("16", tt(1), " boxes.", 7, False)
                        End If
                    ' Same number, card and suffix as sub-step 1, so the expected answer stays
                    ' "16" on every repeat.
                    Case Is > 1
                        att_scrivi_etich_mezzo_t("16", tt(1), " boxes.", 7, False)
                End Select
            ' Last step. Once it ends, fine finds ne = 6, above eserc(1) = 5, and moves on to
            ' esercizio02 at step 1 on a cleared screen.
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
    ''' Division 91 : 7 = 13 (probl_30, how many groups) in five steps: read the problem, write the
    ''' operation, work it on the grid, complete the answer, finish.
    ''' </summary>
    Private Sub esercizio02()
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            'consegna
                            p_cons8("Solve this one‑step problem. Press 'Continue' to begin.", 80, 18, 12, 2, True, "", 3)
                            '  **disegno
                            p_rtb(120, 560, 0, 80, Color.Yellow, "probl_30", "f.i.n.e.30")
                            p_t2_7({200}, {40}, {1}, {450}, {Color.White}, {""}, 18)
                            ' Ends with "bunches.", the same word that step 4 passes as the suffix
                            ' of the answer; change them together.
                            p_t_7({30}, {558}, {1}, {560}, {"The florist makes ....... bunches."}, 16, {Color.Yellow})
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
                            ' Neither form holds the result 13. The dividend and divisor must
                            ' agree with the grid in step 3 and the card text in step 4.
                            att_scrivi_etich_mult_t2_2({"91:7", "91:7="}, 1)
                        End If
                    Case Is > 1
                        att_scrivi_etich_mult_t2_2({"91:7", "91:7="}, 1)
                End Select
            Case 3
                Select Case sotto_es
                    Case 1
                        ' Five cells again for "91:7=". att_operaz_2 expects nine characters: the
                        ' five of the operation in row 2, the quotient digits 1 and 3 in columns 7
                        ' and 8, and the 2 and 1 of 21 in row 3.
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            p_cons3("Carry out the operation on the grid (read the explanations beside it).", spieg_operaz, 1)
                            '  ****disegno operazione
                            p_operaz(250, 300, 30, 30, 9, 5, {"", "", "", "", ""}, {2, 3, 4, 5, 6}, {2, 2, 2, 2, 2}, {2}, {4}, {3}, 18, 0)
                            ' 9 : 7 = 1 (column 7) with 2 left, written under the 9; the 1 brought down beside
                            ' it makes 21, and 21 : 7 = 3 goes in column 8.
                            att_operaz_2({"9", "1", ":", "7", "=", "1", "2", "1", "3"}, {2, 3, 4, 5, 6, 7, 2, 3, 8}, {2, 2, 2, 2, 2, 2, 3, 3, 2}, {0}, {"Write the result"}, {0}, 9, 5, 0)
                        End If
                    Case Is > 1
                        att_operaz_2({"9", "1", ":", "7", "=", "1", "2", "1", "3"}, {2, 3, 4, 5, 6, 7, 2, 3, 8}, {2, 2, 2, 2, 2, 2, 3, 3, 2}, {0}, {"Write the result"}, {0}, 9, 5, 0)
                End Select
            Case 4
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            For a = 1 To 50 : op_t(a).visible = False : Next
                            For a = 1 To 10 : lin_t(a).visible = False : Next
                            MainForm.curs.Visible = False
                            ' 7 × 13 = 91. The quotient is built on the grid from 9 : 7 = 1 and 21
                            ' : 7 = 3.
                            t2_t(1).Text = "91 : 7 = 13"
                            p_cons3("Complete the card with the answer.", "Complete the answer by typing the appropriate characters. Every typing error is recorded. At the end press 'Enter'.", 1)
                            att_scrivi_etich_mezzo_t("13", tt(1), " bunches.", 7, False)
                        End If
                    Case Is > 1
                        att_scrivi_etich_mezzo_t("13", tt(1), " bunches.", 7, False)
                End Select
            ' When this step ends, fine moves to esercizio03, clearing the shared controls and
            ' hiding MainForm.rtb before step 1 of that exercise is drawn.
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
    ''' Division 52 : 4 = 13 (probl_31, how many groups) in five steps: read the problem, write the
    ''' operation, work it on the grid, complete the answer, finish.
    ''' </summary>
    Private Sub esercizio03()
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            'consegna
                            p_cons8("Solve this one‑step problem. Press 'Continue' to begin.", 80, 18, 12, 2, True, "", 3)
                            '  **disegno
                            p_rtb(120, 560, 0, 80, Color.Yellow, "probl_31", "f.i.n.e.31")
                            p_t2_7({200}, {40}, {1}, {450}, {Color.White}, {""}, 18)
                            ' The closing word "teams." has to agree with the suffix " teams."
                            ' handed over in step 4.
                            p_t_7({30}, {558}, {1}, {560}, {"The teacher forms ....... teams."}, 16, {Color.Yellow})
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
                            ' Both entries leave out the result 13. Only the "=" at the end
                            ' differs between them.
                            att_scrivi_etich_mult_t2_2({"52:4", "52:4="}, 1)
                        End If
                    Case Is > 1
                        att_scrivi_etich_mult_t2_2({"52:4", "52:4="}, 1)
                End Select
            Case 3
                Select Case sotto_es
                    Case 1
                        ' Same grid as the other two-digit dividends: five cells at columns 2 to 6
                        ' put the "=" in column 6, so the first quotient digit lands in column 7.
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            p_cons3("Carry out the operation on the grid (read the explanations beside it).", spieg_operaz, 1)
                            '  ****disegno operazione
                            p_operaz(250, 300, 30, 30, 9, 5, {"", "", "", "", ""}, {2, 3, 4, 5, 6}, {2, 2, 2, 2, 2}, {2}, {4}, {3}, 18, 0)
                            ' 5 : 4 = 1 (column 7) with 1 left, written under the 5; the 2 brought down beside
                            ' it makes 12, and 12 : 4 = 3 goes in column 8.
                            att_operaz_2({"5", "2", ":", "4", "=", "1", "1", "2", "3"}, {2, 3, 4, 5, 6, 7, 2, 3, 8}, {2, 2, 2, 2, 2, 2, 3, 3, 2}, {0}, {"Write the result"}, {0}, 9, 5, 0)
                        End If
                    Case Is > 1
                        att_operaz_2({"5", "2", ":", "4", "=", "1", "1", "2", "3"}, {2, 3, 4, 5, 6, 7, 2, 3, 8}, {2, 2, 2, 2, 2, 2, 3, 3, 2}, {0}, {"Write the result"}, {0}, 9, 5, 0)
                End Select
            Case 4
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            For a = 1 To 50 : op_t(a).visible = False : Next
                            For a = 1 To 10 : lin_t(a).visible = False : Next
                            MainForm.curs.Visible = False
                            ' 4 × 13 = 52. The 1 and the 3 come from 5 : 4 and 12 : 4 on the grid.
                            t2_t(1).Text = "52 : 4 = 13"
                            p_cons3("Complete the card with the answer.", "Complete the answer by typing the appropriate characters. Every typing error is recorded. At the end press 'Enter'.", 1)
                            att_scrivi_etich_mezzo_t("13", tt(1), " teams.", 7, False)
                        End If
                    Case Is > 1
                        att_scrivi_etich_mezzo_t("13", tt(1), " teams.", 7, False)
                End Select
            ' After this step, fine sets esercx to 4 and ne to 1, and the cleared screen is drawn
            ' again from step 1.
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
    ''' Division 135 : 5 = 27 (probl_32, how many groups) in five steps: read the problem, write the
    ''' operation, work it on the grid, complete the answer, finish.
    ''' </summary>
    Private Sub esercizio04()
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            'consegna
                            p_cons8("Solve this one‑step problem. Press 'Continue' to begin.", 80, 18, 12, 2, True, "", 3)
                            '  **disegno
                            p_rtb(120, 560, 0, 80, Color.Yellow, "probl_32", "f.i.n.e.32")
                            p_t2_7({200}, {40}, {1}, {450}, {Color.White}, {""}, 18)
                            ' The closing word "bags." has to agree with the suffix " bags."
                            ' handed over in step 4.
                            p_t_7({30}, {558}, {1}, {560}, {"The baker fills ....... bags."}, 16, {Color.Yellow})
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
                            ' The dividend has three digits, so each form is one character longer
                            ' than in the two-digit problems: five and six characters.
                            att_scrivi_etich_mult_t2_2({"135:5", "135:5="}, 1)
                        End If
                    Case Is > 1
                        att_scrivi_etich_mult_t2_2({"135:5", "135:5="}, 1)
                End Select
            Case 3
                Select Case sotto_es
                    Case 1
                        ' A three-digit dividend needs six cells, columns 2 to 7, for "135:5=".
                        ' That moves the "=" to column 7 and the quotient digits to columns 8 and
                        ' 9, and att_operaz_2 gets ten entries in each of its three lists.
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            p_cons3("Carry out the operation on the grid (read the explanations beside it).", spieg_operaz, 1)
                            '  ****disegno operazione
                            p_operaz(250, 300, 30, 30, 9, 5, {"", "", "", "", "", ""}, {2, 3, 4, 5, 6, 7}, {2, 2, 2, 2, 2, 2}, {2}, {4}, {3}, 18, 0)
                            ' 1 is less than 5, so 13 : 5 = 2 (column 8) with 3 left, written under the 3 of
                            ' 135; the 5 brought down beside it makes 35, and 35 : 5 = 7 goes in column 9.
                            att_operaz_2({"1", "3", "5", ":", "5", "=", "2", "3", "5", "7"}, {2, 3, 4, 5, 6, 7, 8, 3, 4, 9}, {2, 2, 2, 2, 2, 2, 2, 3, 3, 2}, {0}, {"Write the result"}, {0}, 9, 5, 0)
                        End If
                    Case Is > 1
                        att_operaz_2({"1", "3", "5", ":", "5", "=", "2", "3", "5", "7"}, {2, 3, 4, 5, 6, 7, 8, 3, 4, 9}, {2, 2, 2, 2, 2, 2, 2, 3, 3, 2}, {0}, {"Write the result"}, {0}, 9, 5, 0)
                End Select
            Case 4
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            For a = 1 To 50 : op_t(a).visible = False : Next
                            For a = 1 To 10 : lin_t(a).visible = False : Next
                            MainForm.curs.Visible = False
                            ' 5 × 27 = 135, the 2 from 13 : 5 and the 7 from 35 : 5.
                            t2_t(1).Text = "135 : 5 = 27"
                            p_cons3("Complete the card with the answer.", "Complete the answer by typing the appropriate characters. Every typing error is recorded. At the end press 'Enter'.", 1)
                            att_scrivi_etich_mezzo_t("27", tt(1), " bags.", 7, False)
                        End If
                    Case Is > 1
                        att_scrivi_etich_mezzo_t("27", tt(1), " bags.", 7, False)
                End Select
            ' When this step ends, fine moves on to esercizio05, the last exercise counted by
            ' ult_eserc.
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
    ''' Division 168 : 8 = 21 (probl_33, how many groups) in five steps: read the problem, write the
    ''' operation, work it on the grid, complete the answer, finish.
    ''' </summary>
    Private Sub esercizio05()
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            'consegna
                            p_cons8("Solve this one‑step problem. Press 'Continue' to begin.", 80, 18, 12, 2, True, "", 3)
                            '  **disegno
                            p_rtb(120, 560, 0, 80, Color.Yellow, "probl_33", "f.i.n.e.33")
                            p_t2_7({200}, {40}, {1}, {450}, {Color.White}, {""}, 18)
                            ' The closing word "crates." has to agree with the suffix " crates."
                            ' handed over in step 4.
                            p_t_7({30}, {558}, {1}, {560}, {"The shopkeeper fills ....... crates."}, 16, {Color.Yellow})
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
                            att_scrivi_etich_mult_t2_2({"168:8", "168:8="}, 1)
                        End If
                    Case Is > 1
                        att_scrivi_etich_mult_t2_2({"168:8", "168:8="}, 1)
                End Select
            Case 3
                Select Case sotto_es
                    Case 1
                        ' Six cells as in esercizio04, but only nine characters this time. Since
                        ' 16 : 8 leaves nothing, row 3 holds only the 8 brought down.
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            p_cons3("Carry out the operation on the grid (read the explanations beside it).", spieg_operaz, 1)
                            '  ****disegno operazione
                            p_operaz(250, 300, 30, 30, 9, 5, {"", "", "", "", "", ""}, {2, 3, 4, 5, 6, 7}, {2, 2, 2, 2, 2, 2}, {2}, {4}, {3}, 18, 0)
                            ' 1 is less than 8, so 16 : 8 = 2 (column 8) with nothing left; the 8 brought down
                            ' goes under the 8 of 168 (column 4, row 3), and 8 : 8 = 1 goes in column 9.
                            att_operaz_2({"1", "6", "8", ":", "8", "=", "2", "8", "1"}, {2, 3, 4, 5, 6, 7, 8, 4, 9}, {2, 2, 2, 2, 2, 2, 2, 3, 2}, {0}, {"Write the result"}, {0}, 9, 5, 0)
                        End If
                    Case Is > 1
                        att_operaz_2({"1", "6", "8", ":", "8", "=", "2", "8", "1"}, {2, 3, 4, 5, 6, 7, 8, 4, 9}, {2, 2, 2, 2, 2, 2, 2, 3, 2}, {0}, {"Write the result"}, {0}, 9, 5, 0)
                End Select
            Case 4
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            For a = 1 To 50 : op_t(a).visible = False : Next
                            For a = 1 To 10 : lin_t(a).visible = False : Next
                            MainForm.curs.Visible = False
                            ' 8 × 21 = 168, the 2 from 16 : 8 and the 1 from 8 : 8.
                            t2_t(1).Text = "168 : 8 = 21"
                            p_cons3("Complete the card with the answer.", "Complete the answer by typing the appropriate characters. Every typing error is recorded. At the end press 'Enter'.", 1)
                            att_scrivi_etich_mezzo_t("21", tt(1), " crates.", 7, False)
                        End If
                    Case Is > 1
                        att_scrivi_etich_mezzo_t("21", tt(1), " crates.", 7, False)
                End Select
            ' Last step of the last exercise. fine raises esercx to 6, which is above ult_eserc =
            ' 5, so it stops before running any step.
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
    ''' esercizio06 to esercizio12 are not reached through fine, because it stops once esercx passes
    ''' ult_eserc = 5. Giving any of them a body also means raising its eserc count and ult_eserc.
    ''' </summary>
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
        ' Each value equals the number of ne steps in the matching exercise: 5 for esercizio01 to
        ' esercizio05. Adding or removing a Case in an exercise means changing its count here.
        eserc(1) = 5
        ' The counts must be at least 1 for any exercise reached. fine compares ne with
        ' eserc(esercx) after raising it, so with a count of 5, steps 1 to 5 run.
        eserc(2) = 5
        eserc(3) = 5
        eserc(4) = 5
        eserc(5) = 5
        eserc(6) = 0
        eserc(7) = 0
        eserc(8) = 0
        eserc(9) = 0
        eserc(10) = 0
        eserc(11) = 0
        eserc(12) = 0
        ' Five exercises have bodies, so the last one is 5. ritorno uses this value for the
        ' remaining-exercise counter.
        ult_eserc = 5
        '
        esercx = 1
        ' Same starting values that fine sets when it moves to a new exercise, so the first
        ' exercise begins exactly like the others.
        ne = 1
        sotto_es = 1
        sotto_sotto_es = 1
        ' numi is reset only here; fine leaves it unchanged between steps and exercises.
        numi = 0
        ' Called last, once every counter above is already set.
        prep_intervento()
    End Sub
    ''' <summary>
    ''' Takes the pupil's last action to the current problem and step.
    ''' </summary>
    Sub ritorno_int()
        ' Each call runs the current step once. What it draws depends on the kind that memorizza
        ' reports for the last action.
        ritorno()
    End Sub
    Private Sub ritorno()
        '*******************************************************
        MainForm.conta_es.text = ult_eserc - esercx
        ' Exercises 6 to 12 have empty bodies, so selecting them draws nothing. Their step counts
        ' in prep_int are 0.
        Select Case esercx
            ' Dispatch on esercx. With esercx = 1, conta_es shows 5 − 1 = 4 exercises still to
            ' come, and 0 on the last one. Any value outside 1 to 12 matches no Case and runs
            ' nothing.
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
