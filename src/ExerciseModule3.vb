''' <summary>
''' Runs four one-operation word problems in turn: 24 x 8, 84 + 68, 124 - 68 and 54 x 7. Progress is
''' held in the shared counters esercx (exercise), ne (step) and sotto_es (sub-step). prep_int
''' resets these counters before it calls prep_intervento. inizio and ritorno_int both lead to
''' ritorno, which updates the conta_es counter and calls the esercizio routine that matches esercx.
''' In each exercise, ne picks one of five steps: show the problem, type the operation, work it on a
''' grid, complete the answer sentence, and close. When sotto_es is 1 and memorizza returns
''' "inizio", a step builds its screen and then calls an att_ routine; when sotto_es is above 1,
''' only that att_ routine is called again.
''' </summary>
Module ExerciseModule3

    ''' <summary>
    ''' Runs the 24 x 8 = 192 problem. All four filled exercises share this five-step layout, so a
    ''' change to the flow in one usually needs the same change in the other three.
    ''' </summary>
    Private Sub esercizio01()
        Select Case ne
            Case = 1
                Select Case sotto_es
                    Case = 1
                        ' memorizza is called with only its last argument, True. Setup happens
                        ' only when it returns "inizio", so with sotto_es equal to 1 any other
                        ' result leaves the step doing nothing.
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case = "inizio"
                                p_cons8("Solve this one‑operation problem. Press 'Continue' to begin.", 80, 18, 12, 2, True, "", 3)
                                p_rtb(100, 560, 0, 80, Color.Yellow, "probl_08", "f.i.n.e.08")
                                p_t2_7({200}, {40}, {1}, {450}, {Color.White}, {""}, 18)
                                ' The dots in this sentence are filled in step 4. That step
                                ' expects the answer 192 followed by the suffix "." passed to
                                ' att_scrivi_etich_mezzo_t, so the sentence and that suffix must
                                ' be changed together.
                                p_t_7({32}, {558}, {1}, {560}, {"Luca’s stickers are ........"}, 18, {Color.Yellow})
                                p_t2_7({100}, {20}, {1, 1}, {430, 540}, {Color.LightCyan}, {"Operation", "Answer"}, 10)
                                ' Step 1 checks no typed input: both the first entry and sotto_es
                                ' above 1 call only att_niente.
                                att_niente()
                        End Select
                    Case > 1
                        att_niente()
                End Select
            Case = 2
                Select Case sotto_es
                    Case = 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case = "inizio"
                                p_cons1("Write the operation without the result in the white card and then press 'Enter'.")
                                ' The four strings cover both operand orders, each with and
                                ' without a trailing "=". This works because 24x8 and 8x24 give
                                ' the same product.
                                att_scrivi_etich_mult_t2_2({"24x8", "24x8=", "8x24", "8x24="}, 1)
                        End Select
                    Case > 1
                        ' Later sub-steps pass the same list of strings again, so the two calls
                        ' must be edited together.
                        att_scrivi_etich_mult_t2_2({"24x8", "24x8=", "8x24", "8x24="}, 1)
                End Select
            Case = 3
                Select Case sotto_es
                    Case = 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case = "inizio"
                                p_cons3("Carry out the operation on the grid (read the explanations beside it).", spieg_operaz, 1)
                                ' The symbol list and the two integer arrays after it pair up by
                                ' position, five entries each: 2 with 3 and 2, 4 with 4 and 2, x
                                ' with 5 and 2, 8 with 4 and 3, = with 5 and 3. The multiplier 8
                                ' therefore shares the value 4 with the operand digit 4 above it.
                                p_operaz(300, 400, 30, 30, 5, 5, {"2", "4", "x", "8", "="}, {3, 4, 5, 4, 5}, {2, 2, 2, 3, 3}, {2}, {4}, {4}, 18, 1)
                                ' The expected digits are the product 192 written units first: 2
                                ' with 3's neighbour value 4, 9 with 3, 1 with 2. All three are
                                ' paired with 4 in the third array, one past the 2 and 3 used by
                                ' the operand rows.
                                att_operaz({"2", "9", "1"}, {4, 3, 2}, {4, 4, 4}, {0}, New Object() {"Write the result"}, {0}, 5, 5, 1)
                        End Select
                    Case > 1
                        att_operaz({"2", "9", "1"}, {4, 3, 2}, {4, 4, 4}, {0}, New Object() {"Write the result"}, {0}, 5, 5, 1)
                End Select
            Case = 4
                Select Case sotto_es
                    Case = 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case = "inizio"
                                a = 1
                                ' a is not declared in this method, so these loops change a value
                                ' shared outside it and leave it at 31, and at 11 after the next
                                ' loop. They hide op_t(1) to op_t(30) and lin_t(1) to lin_t(10)
                                ' before the answer card is filled.
                                Do Until a > 30
                                    op_t(a).visible = False
                                    a += 1
                                Loop
                                a = 1
                                Do Until a > 10
                                    lin_t(a).visible = False
                                    a += 1
                                Loop
                                MainForm.curs.Visible = False
                                ' The operation card now shows the spaced, completed operation
                                ' with its result, not the compact form typed in step 2.
                                t2_t(1).Text = "24 x 8 = 192"
                                p_cons3("Complete the card with the answer.", "Complete the answer by typing the appropriate characters. Every typing error is recorded. At the end press 'Enter'.", 1)
                                ' The expected text is "192" plus ".", which completes the
                                ' sentence set in step 1. The call for sotto_es above 1 repeats
                                ' the same arguments.
                                att_scrivi_etich_mezzo_t("192", tt(1), ".", 7, False)
                        End Select
                    Case > 1
                        att_scrivi_etich_mezzo_t("192", tt(1), ".", 7, False)
                End Select
            Case = 5
                Select Case sotto_es
                    Case = 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case = "inizio"
                                p_cons1("The problem is finished, you may proceed.")
                                att_niente()
                        End Select
                    Case > 1
                        att_niente()
                End Select
        End Select

    End Sub

    ''' <summary>
    ''' Same five-step flow for the sum 84 + 68 = 152.
    ''' </summary>
    Private Sub esercizio02()
        Select Case ne
            Case = 1
                Select Case sotto_es
                    Case = 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case = "inizio"
                                p_cons8("Solve this one‑operation problem. Press 'Continue' to begin.", 80, 18, 12, 2, True, "", 3)
                                p_rtb(100, 560, 0, 80, Color.Yellow, "probl_09", "f.i.n.e.09")
                                p_t2_7({200}, {40}, {1}, {450}, {Color.White}, {""}, 18)
                                p_t_7({30}, {558}, {1}, {560}, {"Paolo and Giulio have a total of ....... stickers."}, 12, {Color.Yellow})
                                p_t2_7({100}, {20}, {1, 1}, {430, 540}, {Color.LightCyan}, {"Operation", "Answer"}, 10)
                                att_niente()
                        End Select
                    Case > 1
                        att_niente()
                End Select
            Case = 2
                Select Case sotto_es
                    Case = 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case = "inizio"
                                p_cons1("Write the operation without the result in the white card and then press 'Enter'.")
                                ' As in the multiplication, addition allows either operand order,
                                ' so 68+84 is accepted alongside 84+68.
                                att_scrivi_etich_mult_t2_2({"84+68", "84+68=", "68+84", "68+84="}, 1)
                        End Select
                    Case > 1
                        att_scrivi_etich_mult_t2_2({"84+68", "84+68=", "68+84", "68+84="}, 1)
                End Select
            Case = 3
                Select Case sotto_es
                    Case = 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case = "inizio"
                                p_cons3("Carry out the operation on the grid (read the explanations beside it).", spieg_operaz, 1)
                                ' With two-digit operands stacked, there are six entries. 8 and 4
                                ' pair with 3 and 4 on 2, + pairs with 5 and 2, and 6, 8 and =
                                ' pair with 3, 4 and 5 on 3.
                                p_operaz(300, 400, 30, 30, 5, 5, {"8", "4", "+", "6", "8", "="}, {3, 4, 5, 3, 4, 5}, {2, 2, 2, 3, 3, 3}, {2}, {4}, {4}, 18, 1)
                                ' 2, 5, 1 is the sum 152 written units first, using the same
                                ' positions as the product in esercizio01.
                                att_operaz({"2", "5", "1"}, {4, 3, 2}, {4, 4, 4}, {0}, New Object() {"Write the result"}, {0}, 5, 5, 1)
                        End Select
                    Case > 1
                        att_operaz({"2", "5", "1"}, {4, 3, 2}, {4, 4, 4}, {0}, New Object() {"Write the result"}, {0}, 5, 5, 1)
                End Select
            Case = 4
                Select Case sotto_es
                    Case = 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case = "inizio"
                                a = 1
                                Do Until a > 30
                                    op_t(a).visible = False
                                    a += 1
                                Loop
                                a = 1
                                Do Until a > 10
                                    lin_t(a).visible = False
                                    a += 1
                                Loop
                                MainForm.curs.Visible = False
                                t2_t(1).Text = "84 + 68 = 152"
                                p_cons3("Complete the card with the answer.", "Complete the answer by typing the appropriate characters. Every typing error is recorded. At the end press 'Enter'.", 1)
                                ' The suffix " stickers." matches the text that follows the dots
                                ' in the step 1 sentence.
                                att_scrivi_etich_mezzo_t("152", tt(1), " stickers.", 7, False)
                        End Select
                    Case > 1
                        att_scrivi_etich_mezzo_t("152", tt(1), " stickers.", 7, False)
                End Select
            Case = 5
                Select Case sotto_es
                    Case = 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case = "inizio"
                                p_cons1("The problem is finished, you may proceed.")
                                att_niente()
                        End Select
                    Case > 1
                        att_niente()
                End Select
        End Select

    End Sub

    ''' <summary>
    ''' Same flow for the subtraction 124 - 68 = 56. In step 3 the learner enters the whole
    ''' operation, not just the result.
    ''' </summary>
    Private Sub esercizio03()

        Select Case ne
            Case = 1
                Select Case sotto_es
                    Case = 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case = "inizio"
                                p_cons8("Solve this one‑operation problem. Press 'Continue' to begin.", 80, 18, 12, 2, True, "", 3)
                                p_rtb(120, 560, 0, 80, Color.Yellow, "probl_10", "f.i.n.e.10")
                                p_t2_7({200}, {40}, {1}, {450}, {Color.White}, {""}, 18)
                                p_t_7({30}, {558}, {1}, {560}, {"After paying, Mr. Rossi has ....... euros left."}, 12, {Color.Yellow})
                                p_t2_7({100}, {20}, {1, 1}, {430, 540}, {Color.LightCyan}, {"Operation", "Answer"}, 10)
                                att_niente()
                        End Select
                    Case > 1
                        att_niente()
                End Select
            Case = 2
                Select Case sotto_es
                    Case = 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case = "inizio"
                                p_cons1("Write the operation without the result in the white card and then press 'Enter'.")
                                ' Subtraction has only one valid order, so the two forms of 124-68
                                ' each appear twice, keeping the list at four entries like the
                                ' other exercises.
                                att_scrivi_etich_mult_t2_2({"124-68", "124-68=", "124-68", "124-68="}, 1)
                        End Select
                    Case > 1
                        att_scrivi_etich_mult_t2_2({"124-68", "124-68=", "124-68", "124-68="}, 1)
                End Select
            Case = 3
                Select Case sotto_es
                    Case = 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case = "inizio"
                                p_cons3("Carry out the operation on the grid (read the explanations beside it).", spieg_operaz, 1)
                                ' The symbol list is six empty strings and the last argument is 0
                                ' rather than 1. The pairing arrays keep the same six positions as
                                ' the addition grid.
                                p_operaz(300, 400, 30, 30, 5, 5, {"", "", "", "", "", ""}, {3, 4, 5, 3, 4, 5}, {2, 2, 2, 3, 3, 3}, {2}, {4}, {4}, 18, 0)
                                ' Ten parallel entries are expected. 1, 2, 4 pair with 2, 3, 4 on
                                ' 2, then - with 5 and 2, then 6, 8, = with 3, 4, 5 on 3. The
                                ' result 56 comes units first (6 with 4, 5 with 3), and a final
                                ' dash takes the slot (2 and 4) that holds the 1 of 192 in
                                ' esercizio01.
                                att_operaz_2({"1", "2", "4", "-", "6", "8", "=", "6", "5", "-"}, {2, 3, 4, 5, 3, 4, 5, 4, 3, 2}, {2, 2, 2, 2, 3, 3, 3, 4, 4, 4}, {7}, New Object() {"put a dash"}, {9}, 5, 5, 0)
                        End Select
                    Case > 1
                        att_operaz_2({"1", "2", "4", "-", "6", "8", "=", "6", "5", "-"}, {2, 3, 4, 5, 3, 4, 5, 4, 3, 2}, {2, 2, 2, 2, 3, 3, 3, 4, 4, 4}, {7}, New Object() {"put a dash"}, {9}, 5, 5, 0)
                End Select
            Case = 4
                Select Case sotto_es
                    Case = 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case = "inizio"
                                a = 1
                                Do Until a > 30
                                    op_t(a).visible = False
                                    a += 1
                                Loop
                                a = 1
                                Do Until a > 10
                                    lin_t(a).visible = False
                                    a += 1
                                Loop
                                MainForm.curs.Visible = False
                                t2_t(1).Text = "124 - 68 = 56"
                                p_cons3("Complete the card with the answer.", "Complete the answer by typing the appropriate characters. Every typing error is recorded. At the end press 'Enter'.", 1)
                                ' The expected answer is only "56"; the suffix " euros left."
                                ' completes the step 1 sentence.
                                att_scrivi_etich_mezzo_t("56", tt(1), " euros left.", 7, False)
                        End Select
                    Case > 1
                        att_scrivi_etich_mezzo_t("56", tt(1), " euros left.", 7, False)
                End Select
            Case = 5
                Select Case sotto_es
                    Case = 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case = "inizio"
                                p_cons1("The problem is finished, you may proceed.")
                                att_niente()
                        End Select
                    Case > 1
                        att_niente()
                End Select
        End Select

    End Sub

    ''' <summary>
    ''' Same flow for 54 x 7 = 378. Unlike esercizio01, step 3 here uses att_operaz_2 with a
    ''' result-only list.
    ''' </summary>
    Private Sub esercizio04()
        Select Case ne
            Case = 1
                Select Case sotto_es
                    Case = 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case = "inizio"
                                p_cons8("Solve this one‑operation problem. Press 'Continue' to begin.", 80, 18, 12, 2, True, "", 3)
                                p_rtb(120, 560, 0, 80, Color.Yellow, "probl_11", "f.i.n.e.11")
                                p_t2_7({200}, {40}, {1}, {450}, {Color.White}, {""}, 18)
                                p_t_7({30}, {558}, {1}, {560}, {"The 7 demijohns of wine contain a total of ....... liters."}, 12, {Color.Yellow})
                                p_t2_7({100}, {20}, {1, 1}, {430, 540}, {Color.LightCyan}, {"Operation", "Answer"}, 10)
                                att_niente()
                        End Select
                    Case > 1
                        att_niente()
                End Select
            Case = 2
                Select Case sotto_es
                    Case = 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case = "inizio"
                                p_cons1("Write the operation without the result in the white card and then press 'Enter'.")
                                ' Both operand orders are accepted, each with and without "=".
                                att_scrivi_etich_mult_t2_2({"54x7", "54x7=", "7x54", "7x54="}, 1)
                        End Select
                    Case > 1
                        att_scrivi_etich_mult_t2_2({"54x7", "54x7=", "7x54", "7x54="}, 1)
                End Select
            Case = 3
                Select Case sotto_es
                    Case = 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case = "inizio"
                                p_cons3("Carry out the operation on the grid (read the explanations beside it).", spieg_operaz, 1)
                                ' The two-digit multiplicand pairs with 3 and 4 on 2, x with 5 and
                                ' 2, and the single-digit multiplier 7 with = on 4 and 5 of 3.
                                p_operaz(300, 400, 30, 30, 5, 5, {"5", "4", "x", "7", "="}, {3, 4, 5, 4, 5}, {2, 2, 2, 3, 3}, {2}, {4}, {4}, 18, 1)
                                ' 8, 7, 3 is the product 378 written units first.
                                att_operaz_2({"8", "7", "3"}, {4, 3, 2}, {4, 4, 4}, {0}, New Object() {"Write the result"}, {0}, 5, 5, 1)
                        End Select
                    Case > 1
                        att_operaz_2({"8", "7", "3"}, {4, 3, 2}, {4, 4, 4}, {0}, New Object() {"Write the result"}, {0}, 5, 5, 1)
                End Select
            Case = 4
                Select Case sotto_es
                    Case = 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case = "inizio"
                                a = 1
                                Do Until a > 30
                                    op_t(a).visible = False
                                    a += 1
                                Loop
                                a = 1
                                Do Until a > 10
                                    lin_t(a).visible = False
                                    a += 1
                                Loop
                                MainForm.curs.Visible = False
                                t2_t(1).Text = "54 x 7 = 378"
                                p_cons3("Complete the card with the answer.", "Complete the answer by typing the appropriate characters. Every typing error is recorded. At the end press 'Enter'.", 1)
                                ' The suffix " liters." must match the text after the dots in the
                                ' step 1 sentence.
                                att_scrivi_etich_mezzo_t("378", tt(1), " liters.", 7, False)
                        End Select
                    Case > 1
                        att_scrivi_etich_mezzo_t("378", tt(1), " liters.", 7, False)
                End Select
            Case = 5
                Select Case sotto_es
                    Case = 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case = "inizio"
                                p_cons1("The problem is finished, you may proceed.")
                                att_niente()
                        End Select
                    Case > 1
                        att_niente()
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' esercizio05 to esercizio12 have empty bodies, so when ritorno dispatches to them for esercx
    ''' 5 to 12, no step runs.
    ''' </summary>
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
    ''' If MainForm.rit is visible, n_intervento is zeroed and scarica_tutto runs before ritorno, so
    ''' the display resumes at whatever esercx, ne and sotto_es currently hold. Otherwise only
    ''' p_schermo is called and no exercise is dispatched.
    ''' </summary>
    Sub inizio()
        If MainForm.rit.Visible = True Then
            n_intervento = 0
            scarica_tutto()
            ritorno()
        Else
            p_schermo()
        End If
    End Sub

    ''' <summary>
    ''' Puts progress back to exercise 1, step 1, sub-step 1, zeroes numi and fills eserc. All of
    ''' this happens before prep_intervento is called.
    ''' </summary>
    Sub prep_int()

        ' eserc(1) to eserc(4) are 5, matching the five ne cases that each of esercizio01 to
        ' esercizio04 handles. eserc(6) to eserc(12) are 0.
        eserc(1) = 5
        eserc(2) = 5
        eserc(3) = 5
        eserc(4) = 5
        eserc(5) = 4
        eserc(6) = 0
        eserc(7) = 0
        eserc(8) = 0
        eserc(9) = 0
        eserc(10) = 0
        eserc(11) = 0
        eserc(12) = 0
        ' ult_eserc is 4, the number of the last exercise with content. ritorno subtracts esercx
        ' from it for the on-screen counter.
        ult_eserc = 4
        esercx = 1
        ne = 1
        sotto_es = 1
        sotto_sotto_es = 1
        numi = 0
        prep_intervento()
    End Sub

    ''' <summary>
    ''' Lets code outside this module reach the private ritorno.
    ''' </summary>
    Public Sub ritorno_int()
        ritorno()
    End Sub

    Private Sub ritorno()
        ' Shows how many exercises come after the current one: with ult_eserc 4, esercx 1 shows 3
        ' and esercx 4 shows 0. The integer result is assigned to text through implicit
        ' conversion.
        MainForm.conta_es.text = ult_eserc - esercx
        ' An esercx outside 1 to 12 matches no case, so only the counter above is updated.
        Select Case esercx
            Case = 1
                esercizio01()
            Case = 2
                esercizio02()
            Case = 3
                esercizio03()
            Case = 4
                esercizio04()
            Case = 5
                esercizio05()
            Case = 6
                esercizio06()
            Case = 7
                esercizio07()
            Case = 8
                esercizio08()
            Case = 9
                esercizio09()
            Case = 10
                esercizio10()
            Case = 11
                esercizio11()
            Case = 12
                esercizio12()
        End Select
    End Sub
End Module
