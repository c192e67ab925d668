''' <summary>
''' Runs a sequence of guided two-step word problems, each split into numbered steps held in `ne`
''' and sub-steps in `sotto_es`. `prep_int` fills `eserc` with each exercise's step count and resets
''' the exercise, step and sub-step counters to 1 before calling `prep_intervento`. `inizio` either
''' draws the screen through `p_schermo` or, when `MainForm.rit` is visible, clears everything and
''' calls `ritorno`. `ritorno` shows how many exercises remain and dispatches on `esercx` to an
''' `esercizioNN` routine. Each routine then dispatches on `ne` and `sotto_es` to draw that step's
''' widgets and start its input handler.
''' </summary>
Module ExerciseScreen

    ''' <summary>
    ''' The first problem runs in six steps. Step 1 draws the problem and two empty cards. Steps 2
    ''' and 3 take the operations 6x4=24 and 24:3=8. Steps 4 and 5 fill the two answer sentences
    ''' with 24 and 8, and step 6 closes the problem.
    ''' </summary>
    Private Sub esercizio01()

        'apertura schermo
        Select Case ne
            ' Step 1 only builds the screen. It ends with `att_niente` instead of a typing
            ' handler, so nothing is typed here, and the prompt tells the student to press
            ' Continue.
            Case 1
                Select Case sotto_es
                    Case 1
                        ' The step is drawn only when `memorizza`, called with eleven Nothing
                        ' arguments and True, returns "inizio". Any other return value skips both
                        ' the drawing and the handler, so nothing is redrawn.
                        Select Case memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True)
                            Case "inizio"
                                Dim te As String = "Solve this two‑step problem. Press Continue to begin."
                                Dim nota As String = ""
                                ' `te` carries the instruction and `nota` is passed empty, so the
                                ' console gets no extra note.
                                p_cons8(te, 80, 14, 12, 1, True, nota, 3)
                                p_rtb2(120, 560, 0, 80, Color.Yellow, "probl_21", "f.i.n.e.21")
                                p_t2_7(New Integer() {200}, New Integer() {40}, {1, 1}, {350, 400}, {Color.White}, {"", ""}, 18)
                                ' These two yellow sentences hold the "......." blanks. Step 4
                                ' answers the first sentence through `tt(1)` and step 5 answers
                                ' the second through `tt(2)`, so their order must match those
                                ' indices.
                                p_t_7(New Integer() {34}, New Integer() {558}, {1, 1}, {520, 560}, {"The 3 friends buy a total of ....... stickers.", "Each of the 3 friends gets ....... stickers."}, 14, {Color.Yellow})
                                p_l2_7(New Integer() {20}, New Integer() {100}, {1, 1}, {330, 500}, {"Operation", "Answer"}, 10, {Color.LightCyan})
                                att_niente()
                        End Select

                    ' On any sub-step after the first, the screen is left as it is and only the
                    ' same handler as at sub-step 1 is started again.
                    Case Is > 1
                        att_niente()
                End Select

            Case 2
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True)
                            Case "inizio"
                                p_cons1("Write the first operation with the result on the first white card and then press Enter.")
                                ' Both factor orders are listed, so 6x4=24 and 4x6=24 are given as
                                ' the expected text. The 1 matches the prompt's first white card.
                                att_scrivi_etich_mult_t2_3(New String() {"6x4=24", "4x6=24"}, 1, True)
                        End Select
                    Case Is > 1
                        att_scrivi_etich_mult_t2_3(New String() {"6x4=24", "4x6=24"}, 1, True)
                End Select

            Case 3
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True)
                            Case "inizio"
                                p_cons1("Write the second operation with the result on the second white card and then press Enter.")
                                ' Only one form is listed because a division's operands cannot be
                                ' swapped. The 24 is the product written in step 2.
                                att_scrivi_etich_mult_t2_3(New String() {"24:3=8"}, 2, True)
                        End Select
                    Case Is > 1
                        att_scrivi_etich_mult_t2_3(New String() {"24:3=8"}, 2, True)
                End Select

            Case 4
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True)
                            Case "inizio"
                                p_cons3("Complete the card with the first answer.", "Complete the answer by typing the appropriate characters. Every typing error is recorded. At the end press Enter.", 1)
                                ' "24" is the value expected in the first sentence's blank, which
                                ' is the product from step 2. " stickers." is the text that
                                ' follows it on the card.
                                att_scrivi_etich_mezzo_t("24", tt(1), " stickers.", 7, True)
                        End Select
                    Case Is > 1
                        att_scrivi_etich_mezzo_t("24", tt(1), " stickers.", 7, True)
                End Select

            Case 5
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True)
                            Case "inizio"
                                p_cons3("Complete the card with the second answer.", "Complete the answer by typing the appropriate characters. Every typing error is recorded. At the end press Enter.", 1)
                                ' "8" is the quotient 24:3 from step 3 and goes into the second
                                ' sentence through `tt(2)`.
                                att_scrivi_etich_mezzo_t("8", tt(2), " stickers.", 7, True)
                        End Select
                    Case Is > 1
                        att_scrivi_etich_mezzo_t("8", tt(2), " stickers.", 7, True)
                End Select

            Case 6
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True)
                            Case "inizio"
                                ' Last step, matching `eserc(1) = 6`. It shows a closing message
                                ' and starts no typing handler.
                                p_cons1("The problem is finished, you may proceed.")
                                att_niente()
                        End Select
                    Case Is > 1
                        att_niente()
                End Select
        End Select

    End Sub

    ''' <summary>
    ''' Uses the same six-step layout as `esercizio01`. The operations here are the sum 12+16=28 and
    ''' the division 28:4=7, and the answers use "primroses".
    ''' </summary>
    Private Sub esercizio02()

        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True)
                            Case "inizio"
                                Dim te As String = "Solve this two‑step problem. Press Continue to begin."
                                Dim nota As String = ""
                                p_cons8(te, 80, 14, 12, 1, True, nota, 3)
                                p_rtb2(120, 560, 0, 80, Color.Yellow, "probl_22", "f.i.n.e.22")
                                p_t2_7(New Integer() {200}, New Integer() {40}, {1, 1}, {350, 400}, {Color.White}, {"", ""}, 18)
                                p_t_7(New Integer() {34}, New Integer() {558}, {1, 1}, {520, 560}, {"Luca and Paolo collect a total of ....... primroses.", "Each bouquet contains ....... primroses."}, 14, {Color.Yellow})
                                p_l2_7(New Integer() {20}, New Integer() {100}, {1, 1}, {330, 500}, {"Operation", "Answer"}, 10, {Color.LightCyan})
                                att_niente()
                        End Select

                    Case Is > 1
                        att_niente()
                End Select

            Case 2
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True)
                            Case "inizio"
                                p_cons1("Write the first operation with the result on the first white card and then press Enter.")
                                ' The addends are listed in both orders, so 12+16=28 and 16+12=28
                                ' are both supplied for the first card.
                                att_scrivi_etich_mult_t2_3(New String() {"12+16=28", "16+12=28"}, 1, True)
                        End Select
                    Case Is > 1
                        att_scrivi_etich_mult_t2_3(New String() {"12+16=28", "16+12=28"}, 1, True)
                End Select

            Case 3
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True)
                            Case "inizio"
                                p_cons1("Write the second operation with the result on the second white card and then press Enter.")
                                ' The same string appears twice, so this division has a single
                                ' expected form even though the array has two entries.
                                att_scrivi_etich_mult_t2_3(New String() {"28:4=7", "28:4=7"}, 2, True)
                        End Select
                    Case Is > 1
                        att_scrivi_etich_mult_t2_3(New String() {"28:4=7", "28:4=7"}, 2, True)
                End Select

            Case 4
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True)
                            Case "inizio"
                                p_cons3("Complete the card with the first answer.", "Complete the answer by typing the appropriate characters. Every typing error is recorded. At the end press Enter.", 1)
                                ' "28" is the sum from step 2 and fills the first sentence's
                                ' blank.
                                att_scrivi_etich_mezzo_t("28", tt(1), " primroses.", 7, True)
                        End Select
                    Case Is > 1
                        att_scrivi_etich_mezzo_t("28", tt(1), " primroses.", 7, True)
                End Select

            Case 5
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True)
                            Case "inizio"
                                p_cons3("Complete the card with the second answer.", "Complete the answer by typing the appropriate characters. Every typing error is recorded. At the end press Enter.", 1)
                                ' "7" is 28:4 from step 3 and fills the second sentence.
                                att_scrivi_etich_mezzo_t("7", tt(2), " primroses.", 7, True)
                        End Select
                    Case Is > 1
                        att_scrivi_etich_mezzo_t("7", tt(2), " primroses.", 7, True)
                End Select

            Case 6
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True)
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
    ''' This problem runs in seven steps. The subtraction is first written without its result, then
    ''' worked out in columns on a grid, and the division and the two answers follow.
    ''' </summary>
    Private Sub esercizio03()

        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True)
                            Case "inizio"
                                Dim te As String = "Solve this two‑step problem. Press Continue to begin."
                                Dim nota As String = ""
                                p_cons8(te, 80, 14, 12, 1, True, nota, 3)
                                p_rtb(120, 560, 0, 80, Color.Yellow, "probl_23", "f.i.n.e.23")
                                p_t2_7(New Integer() {200}, New Integer() {40}, {1, 1}, {350, 400}, {Color.White}, {""}, 18)
                                p_t_7(New Integer() {34}, New Integer() {558}, {1, 1}, {520, 560}, New Object() {"There are ....... chocolates left to distribute.", "Each of Mario's friends receives ....... chocolates."}, 14, {Color.Yellow})
                                p_l2_7(New Integer() {20}, New Integer() {100}, {1, 1}, {330, 500}, {"Operation", "Answer"}, 10, {Color.LightCyan})
                                att_niente()
                        End Select

                    Case Is > 1
                        att_niente()
                End Select

            Case 2
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True)
                            Case "inizio"
                                p_cons1("Write the first operation without the result on the first white card and then press Enter.")
                                ' Both "52-25=" and "52-25" are listed, with and without the
                                ' trailing equals sign, because the prompt asks for the operation
                                ' without its result.
                                att_scrivi_etich_mult_t2_3(New String() {"52-25=", "52-25"}, 1, True)
                        End Select
                    Case Is > 1
                        att_scrivi_etich_mult_t2_3(New String() {"52-25=", "52-25"}, 1, True)
                End Select

            Case 3
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True)
                            Case "inizio"
                                ' `spieg_operaz` supplies the explanation text shown next to the
                                ' grid.
                                p_cons3("Perform the operation on the grid (read the explanations beside it).", spieg_operaz, 1)
                                ' `p_operaz` draws the grid, and the column and row arrays place
                                ' eight empty cells at columns 2 to 5 of rows 2 and 3.
                                p_operaz(300, 300, 30, 30, 5, 5, {"", "", "", "", "", "", "", ""}, {2, 3, 4, 5, 2, 3, 4, 5}, {2, 2, 2, 2, 3, 3, 3, 3}, {2}, {4}, {3}, 18, 0)
                                ' The expected characters pair index by index with the column and
                                ' row arrays. Row 2 gets 5, 2 and - in columns 2 to 4, and row 3
                                ' gets 2, 5 and =. Row 4 takes 7 in column 3 and 2 in column 2, so
                                ' the result reads 27 and the whole grid shows 52 - 25 = 27.
                                attiva.att_operaz_2({"5", "2", "-", "2", "5", "=", "7", "2"}, {2, 3, 4, 2, 3, 4, 3, 2}, {2, 2, 2, 3, 3, 3, 4, 4}, {6}, New Object() {"Write the result"}, {0}, 5, 5, 0)
                        End Select
                    Case Is > 1
                        ' This call repeats the one at sub-step 1 except for its seventh argument,
                        ' which is 0 here instead of 5.
                        attiva.att_operaz_2({"5", "2", "-", "2", "5", "=", "7", "2"}, {2, 3, 4, 2, 3, 4, 3, 2}, {2, 2, 2, 3, 3, 3, 4, 4}, {6}, New Object() {"Write the result"}, {0}, 0, 5, 0)
                End Select

            Case 4
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True)
                            Case "inizio"
                                ' `Do...Loop Until` runs its body before the test, so `op_t(1)`
                                ' through `op_t(40)` are hidden and then `lin_t(1)` through
                                ' `lin_t(10)`. The shared counter `a` ends at 41 after the first
                                ' loop and at 11 after the second.
                                a = 1
                                Do
                                    op_t(a).visible = False
                                    a = a + 1
                                Loop Until a > 40
                                a = 1
                                Do
                                    lin_t(a).visible = False
                                    a = a + 1
                                Loop Until a > 10

                                MainForm.curs.Visible = False
                                ' Step 2 accepted the subtraction without a result, so once the
                                ' grid is hidden the first card is overwritten with the finished
                                ' operation, 52 - 25 = 27.
                                t2_t(1).Text = "52 - 25 = 27"
                                p_cons1("Write the second operation on the second white card and then press Enter.")
                                ' The 27 here is the difference worked out on the grid, and 27:3=9
                                ' is the only expected form for the second card.
                                att_scrivi_etich_mult_t2_3(New String() {"27:3=9"}, 2, True)
                        End Select
                    Case Is > 1
                        att_scrivi_etich_mult_t2_3(New String() {"27:3=9"}, 2, True)
                End Select

            Case 5
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True)
                            Case "inizio"
                                ' Step 5 hides the same 40 grid cells and 10 lines again before
                                ' the answer prompt appears.
                                a = 1
                                Do
                                    op_t(a).visible = False
                                    a = a + 1
                                Loop Until a > 40
                                a = 1
                                Do
                                    lin_t(a).visible = False
                                    a = a + 1
                                Loop Until a > 10

                                p_cons3("Complete the card with the first answer.", "Complete the answer by typing the appropriate characters. Every typing error is recorded. At the end press Enter.", 1)
                                ' "27" fills the first sentence, which is about the chocolates
                                ' left to distribute.
                                att_scrivi_etich_mezzo_t("27", tt(1), " chocolates left to distribute.", 7, True)
                        End Select
                    Case Is > 1
                        att_scrivi_etich_mezzo_t("27", tt(1), " chocolates left to distribute.", 7, True)
                End Select

            Case 6
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True)
                            Case "inizio"
                                p_cons3("Complete the card with the second answer.", "Complete the answer by typing the appropriate characters. Every typing error is recorded. At the end press Enter.", 1)
                                ' "9" is 27:3 from step 4 and fills the second sentence.
                                att_scrivi_etich_mezzo_t("9", tt(2), " chocolates.", 7, True)
                        End Select
                    Case Is > 1
                        att_scrivi_etich_mezzo_t("9", tt(2), " chocolates.", 7, True)
                End Select

            Case 7
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True)
                            Case "inizio"
                                ' Step 7 is the last one here, matching `eserc(3) = 7`.
                                p_cons1("The problem is finished, you may proceed.")
                                att_niente()
                        End Select
                    Case Is > 1
                        att_niente()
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

    Sub inizio()
        ' `si` is always True, so `Case si` behaves as `Case True`. If `rit` is hidden the screen
        ' is drawn with `p_schermo`. If it is visible, the state is cleared and the current
        ' exercise resumes through `ritorno`.
        Dim si As Boolean = True
        Select Case MainForm.rit.Visible
            Case False : p_schermo()
            Case si
                ' `n_intervento` is set to 0 before `scarica_tutto` and `ritorno` run.
                n_intervento = 0
                scarica_tutto()
                ritorno()
        End Select
    End Sub

    Sub prep_int()
        ' `eserc(n)` holds the step count of exercise n. The values 6, 6 and 7 match the highest
        ' `ne` case in `esercizio01`, `esercizio02` and `esercizio03`, and exercises 4 to 12 get
        ' 0.
        eserc(1) = 6
        eserc(2) = 6
        eserc(3) = 7
        eserc(4) = 0
        eserc(5) = 0
        eserc(6) = 0
        eserc(7) = 0
        eserc(8) = 0
        eserc(9) = 0
        eserc(10) = 0
        eserc(11) = 0
        eserc(12) = 0

        ' `ult_eserc` is the number of the last exercise. With 3 here and `esercx` starting at 1,
        ' the counter in `ritorno` starts at 2.
        ult_eserc = 3
        esercx = 1
        ' Each counter starts at 1, so the first pass enters step 1, sub-step 1 of exercise 1,
        ' which is the only place the problem screen is built.
        ne = 1
        sotto_es = 1
        sotto_sotto_es = 1
        numi = 0
        ' `prep_intervento` is called only after all of these counters and step counts have been
        ' set.
        prep_intervento()
    End Sub

    ''' <summary>
    ''' `ritorno` is Private, so this public wrapper is how code outside the module re-enters the
    ''' current step.
    ''' </summary>
    Sub ritorno_int()
        ritorno()
    End Sub

    Private Sub ritorno()

        ' The remaining count is `ult_eserc - esercx`, converted to text when it is assigned. For
        ' example, at `esercx = 1` the label shows 2, and at `esercx = 3` it shows 0.
        MainForm.conta_es.text = ult_eserc - esercx

        ' `esercx` chooses the exercise routine, which then reads `ne` and `sotto_es`. A value
        ' outside 1 to 12 matches no case, so nothing runs.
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
