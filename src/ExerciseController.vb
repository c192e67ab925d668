''' <summary>
''' Runs a set of guided two-step word problems, one Private Sub per problem, each a nested Select
''' on the step counter ne and the sub-step counter sotto_es. prep_int sets the step count of each
''' problem in eserc and the number of filled problems in ult_eserc, resets esercx, ne and sotto_es
''' to 1, then calls ExercisePresenter.prep_intervento. ritorno shows ult_eserc - esercx in
''' MainForm.conta_es and dispatches on esercx to the matching problem. Within a step, the setup
''' runs only when sotto_es is 1 and memorizza returns "inizio". When sotto_es is above 1, only the
''' closing att_ call is made again. inizio branches on MainForm.rit.Visible between p_schermo and a
''' reset followed by ritorno.
''' </summary>
Module ExerciseController
    ''' <summary>
    ''' First problem, worked as 75 x 8 = 600 cm, then converted to 600 cm = 6 m. It has seven
    ''' steps, ne 1 to 7, matching eserc(1) = 7 in prep_int. Each call runs only the block for the
    ''' current ne and sotto_es. A value of ne outside 1 to 7 matches no Case, so nothing happens.
    ''' </summary>
    Private Sub esercizio01()
        ' Each Case is one step of the problem. The step runs its setup when sotto_es is 1, and
        ' only its closing att_ call when sotto_es is greater than 1.
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1 ' in
                        ' Every argument is omitted except the twelfth, which is True. Only the
                        ' "inizio" result is handled, so for any other return value this sub-step
                        ' does nothing.
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                ' Step 1 builds the whole problem screen. The problem text, the
                                ' picture, the two blank white cards, the two answer sentences and
                                ' the two cyan labels are all created here. Later steps only write
                                ' into or hide these items.
                                p_cons8("Solve this two‑step problem. Press 'Continue' to begin.", 80, 14, 12, 1, True, "", 3)
                                p_rtb(130, 560, 0, 80, Color.Yellow, "probl_03", "f.i.n.e.03")
                                p_im2({320}, {470}, {212}, {0.7}, {0})
                                ' Takes two blank initial texts, and the pairs {1, 1} and {400,
                                ' 450} supply one value for each of the two items. Index 1 is
                                ' filled by steps 2 and 4. Index 1 then holds the operation and
                                ' index 2 the equivalence.
                                p_t2_7({250}, {40}, {1, 1}, {400, 450}, {Color.White},
                                       {"", ""}, 18)
                                ' The two sentences hold the ....... gap that steps 5 and 6 fill.
                                ' Each sentence ends with exactly the suffix later passed to
                                ' att_scrivi_etich_mezzo_t, such as " cm of ribbon.".
                                p_t_7({34}, {558}, {1, 1}, {520, 560},
                                      New Object() {" The seamstress will need a total of ....... cm of ribbon.",
                                            " The seamstress will need a total of ....... m of ribbon."}, 14, {Color.Yellow})
                                ' The labels "Operation" and "Answer" use the same {1, 1} pairing
                                ' pattern as the two calls above, with one entry for each of the
                                ' two items.
                                p_l2_7({20}, {100}, {1, 1}, {380, 500}, {"Operation", "Answer"}, 10, {Color.LightCyan})
                                att_niente()
                        End Select
                    ' When this step is re-entered, it does no setup and calls att_niente again.
                    Case > 1
                        att_niente()
                End Select
            Case 2
                Select Case sotto_es
                    Case 1 ' in
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                p_cons1("Write the first operation in the first white card without the result and then press 'Enter'.")
                                ' Four spellings are accepted: both factor orders, each with and
                                ' without a trailing "=". For example, "8x75=" passes as well as
                                ' "75x8". The 1 selects the first white card.
                                att_scrivi_etich_mult_spazio_t2_3({"75x8", "75x8=", "8x75", "8x75="}, 1, True)
                        End Select
                    Case > 1
                        ' The repeat call passes the same list and card index, so the accepted
                        ' answers do not change between attempts.
                        att_scrivi_etich_mult_spazio_t2_3({"75x8", "75x8=", "8x75", "8x75="}, 1, True)
                End Select
            Case 3
                Select Case sotto_es
                    Case 1 ' in
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                ' The grid lays out the operation first, with 7 5 x on one row and
                                ' 8 = on the next. att_operaz then expects the product digits in
                                ' the order given by its first array.
                                p_cons3("Carry out the operation on the squared grid (read the explanations beside).", spieg_operaz, 1)
                                ' 1
                                p_operaz(100,
                                          230,
                                          30,
                                          30,
                                          6,
                                          5,
                                          {"7", "5", "x", "8", "="},
                                          {3, 4, 5, 4, 5},
                                          {2, 2, 2, 3, 3},
                                          {2},
                                          {4},
                                          {4},
                                          18,
                                          1)
                                ' 2
                                att_operaz({"0", "0", "6"},
                                      {4, 3, 2},
                                      {4, 4, 4},
                                      {0},
                                      New Object() {"Write the result"},
                                      {0},
                                      6,
                                      5,
                                      1)

                        End Select
                    Case > 1
                        ' The repeat call passes zero in all nine arguments instead of the arrays
                        ' from the first call. The arrays are supplied only on the "inizio" pass.
                        att_operaz(0, 0, 0, 0, 0, 0, 0, 0, 0)
                End Select
            Case 4
                Select Case sotto_es
                    Case 1 ' in
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                ' Hides grid items op_t(1) to op_t(40), lin_t(1) to lin_t(10) and
                                ' the cursor left from step 3. This requires those arrays to hold
                                ' at least those indices.
                                For a = 1 To 40
                                    op_t(a).visible = False
                                Next
                                For a = 1 To 10
                                    lin_t(a).visible = False
                                Next
                                MainForm.curs.Visible = False
                                ' Writes the finished operation into the first card, so the worked
                                ' result 600 stays visible while the equivalence is typed.
                                t2_t(1).Text = "75 x 8 = 600"
                                p_cons1("Write the equivalence in the second white card and then press 'Enter'.")
                                ' The accepted list holds the same string twice, so only
                                ' "600cm=6m" is accepted, written without spaces. The 2 targets
                                ' the second white card.
                                att_scrivi_etich_mult_spazio_t2_3({"600cm=6m", "600cm=6m"}, 2, True)
                        End Select
                    Case > 1
                        att_scrivi_etich_mult_spazio_t2_3({"600cm=6m", "600cm=6m"}, 2, True)
                End Select
            Case 5
                Select Case sotto_es
                    Case 1 ' in
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                p_cons3("Complete the card with the first answer.",
                                        "Complete the answer by typing the appropriate characters. Every typing error is recorded. At the end press 'Enter'.", 1)
                                ' The expected value "600" goes into tt(1), the first answer
                                ' sentence. The suffix " cm of ribbon." matches the tail of that
                                ' sentence built in step 1.
                                att_scrivi_etich_mezzo_t("600", tt(1), " cm of ribbon.", 7, True)
                        End Select
                    Case > 1
                        att_scrivi_etich_mezzo_t("600", tt(1), " cm of ribbon.", 7, True)
                End Select
            Case 6
                Select Case sotto_es
                    Case 1 ' in
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                p_cons3("Complete the card with the second answer.",
                                        "Complete the answer by typing the appropriate characters. Every typing error is recorded. At the end press 'Enter'.", 1)
                                ' The second answer uses the converted value "6" and tt(2). Step 4
                                ' derives it: 600 cm divided by 100 gives 6 m.
                                att_scrivi_etich_mezzo_t("6", tt(2), " m of ribbon.", 7, True)
                        End Select
                    Case > 1
                        att_scrivi_etich_mezzo_t("6", tt(2), " m of ribbon.", 7, True)
                End Select
            Case 7
                Select Case sotto_es
                    Case 1 ' in
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                ' Final step. After the closing message, both sub-step paths end
                                ' in att_niente, with no answer to check.
                                p_cons1("The problem is finished, you may proceed.")
                                att_niente()
                        End Select
                    Case > 1
                        att_niente()
                End Select
        End Select
    End Sub
    '------------------------------------------------
    Private Sub esercizio02()
        ' Second problem, with the same seven-step shape as the first (eserc(2) = 7). It works 375
        ' x 8 = 3000 m and then the conversion 3000 m = 3 km.
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1 ' in
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                p_cons8("Solve this two‑step problem. Press 'Continue' to begin.", 80, 14, 12, 1, True, "", 3)
                                ' Uses the same screen layout as the first problem. Only the text
                                ' identifiers, the picture arguments and the two sentences differ.
                                p_rtb(130, 560, 0, 80, Color.Yellow, "probl_04", "f.i.n.e.04")
                                p_im2({320}, {500}, {213}, {0.7}, {0})
                                p_t2_7({250}, {40}, {1, 1}, {400, 450}, {Color.White},
                                       {"", ""}, 18)
                                p_t_7({34}, {558}, {1, 1}, {520, 560},
                                      New Object() {" The athlete covers a total of ....... meters.",
                                            " The athlete covers a total of ....... kilometers."}, 14, {Color.Yellow})
                                p_l2_7({20}, {100}, {1, 1}, {380, 500}, {"Operation", "Answer"}, 10, {Color.LightCyan})

                                att_niente()
                        End Select
                    Case > 1
                        att_niente()
                End Select
            Case 2
                Select Case sotto_es
                    Case 1 ' in
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                p_cons1("Write the first operation in the first white card without the result and then press 'Enter'.")
                                ' Accepts "375x8" or "8x375", each with or without "=", in the
                                ' first card.
                                att_scrivi_etich_mult_spazio_t2_3({"375x8", "375x8=", "8x375", "8x375="}, 1, True)
                        End Select
                    Case > 1
                        att_scrivi_etich_mult_spazio_t2_3({"375x8", "375x8=", "8x375", "8x375="}, 1, True)
                End Select
            Case 3
                Select Case sotto_es
                    Case 1 ' in
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                ' The factor 375 has three digits, so six grid characters are laid
                                ' out instead of five, and the sixth argument array ends at 5
                                ' rather than 4.
                                p_cons3("Carry out the operation on the squared grid (read the explanations beside).", spieg_operaz, 1)
                                ' 1
                                p_operaz(100,
                                          230,
                                          30,
                                          30,
                                          6,
                                          5,
                                          {"3", "7", "5", "x", "8", "="},
                                          {3, 4, 5, 6, 5, 6},
                                          {2, 2, 2, 2, 3, 3},
                                          {2},
                                          {4},
                                          {5},
                                          18,
                                          1)
                                ' 2
                                att_operaz({"0", "0", "0", "3"},
                                      {5, 4, 3, 2},
                                      {4, 4, 4, 4},
                                      {0},
                                      New Object() {"Write the result"},
                                      {0},
                                      6,
                                      5,
                                      1)
                        End Select
                    Case > 1
                        ' As in the other problems, the retry passes zeros and relies on the
                        ' arrays given on the "inizio" pass.
                        att_operaz(0, 0, 0, 0, 0, 0, 0, 0, 0)
                End Select
            Case 4
                Select Case sotto_es
                    Case 1 ' in
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                For a = 1 To 40
                                    op_t(a).visible = False
                                Next
                                For a = 1 To 10
                                    lin_t(a).visible = False
                                Next
                                MainForm.curs.Visible = False
                                ' Replaces the grid with the finished operation in card 1 before
                                ' the conversion step. 3000 m divided by 1000 gives 3 km, which is
                                ' the second answer.
                                t2_t(1).Text = "375 x 8 = 3000"
                                p_cons1("Write the equivalence in the second white card and then press 'Enter'.")
                                ' Only the exact spelling "3000m=3km" is accepted, entered in card
                                ' 2.
                                att_scrivi_etich_mult_spazio_t2_3({"3000m=3km", "3000m=3km"}, 2, True)
                        End Select
                    Case > 1
                        att_scrivi_etich_mult_spazio_t2_3({"3000m=3km", "3000m=3km"}, 2, True)
                End Select
            Case 5
                Select Case sotto_es
                    Case 1 ' in
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                p_cons3("Complete the card with the first answer.",
                                        "Complete the answer by typing the appropriate characters. Every typing error is recorded. At the end press 'Enter'.", 1)
                                ' "3000" fills tt(1). The suffix " meters." matches the end of the
                                ' first sentence.
                                att_scrivi_etich_mezzo_t("3000", tt(1), " meters.", 7, True)
                        End Select
                    Case > 1
                        att_scrivi_etich_mezzo_t("3000", tt(1), " meters.", 7, True)
                End Select
            Case 6
                Select Case sotto_es
                    Case 1 ' in
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                p_cons3("Complete the card with the second answer.",
                                        "Complete the answer by typing the appropriate characters. Every typing error is recorded. At the end press 'Enter'.", 1)
                                ' "3" fills tt(2) with the suffix " kilometers.", which is the
                                ' converted distance from step 4.
                                att_scrivi_etich_mezzo_t("3", tt(2), " kilometers.", 7, True)
                        End Select
                    Case > 1
                        att_scrivi_etich_mezzo_t("3", tt(2), " kilometers.", 7, True)
                End Select
            Case 7
                Select Case sotto_es
                    Case 1 ' in
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                p_cons1("The problem is finished, you may proceed.")
                                att_niente()
                        End Select
                    Case > 1
                        att_niente()
                End Select
        End Select
    End Sub
    '------------------------------------------------
    Private Sub esercizio03()
        ' Third problem, with eight steps (eserc(3) = 8) and two multiplications on the grid
        ' instead of one multiplication and a conversion. It works 27 x 5 = 135 km per week, then
        ' 135 x 4 = 540 km in 4 weeks.
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1 ' in
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                p_cons8("Solve this two‑step problem. Press 'Continue' to begin.", 80, 14, 12, 1, True, "", 3)
                                p_rtb(130, 560, 0, 80, Color.Yellow, "probl_05", "f.i.n.e.05")
                                ' Passes a scale of 1 and different coordinates, where the first
                                ' two problems pass 0.7. The other screen items keep the same
                                ' layout.
                                p_im2({300}, {350}, {214}, {1}, {0})
                                p_t2_7({250}, {40}, {1, 1}, {400, 450}, {Color.White},
                                       {"", ""}, 18)
                                p_t_7({34}, {558}, {1, 1}, {520, 560},
                                      New Object() {" Mr. Bianchi travels ....... km every week.",
                                            " Mr. Bianchi travels ....... km in 4 weeks."}, 14, {Color.Yellow})
                                p_l2_7({20}, {100}, {1, 1}, {380, 500}, {"Operation", "Answer"}, 10, {Color.LightCyan})

                                att_niente()
                        End Select
                    Case > 1
                        att_niente()
                End Select
            Case 2
                Select Case sotto_es
                    Case 1 ' in
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                p_cons1("Write the first operation in the first white card without the result and then press 'Enter'.")
                                ' This step calls att_scrivi_etich_mult_t2_3 rather than the
                                ' _spazio_ variant used in every other operation step. The
                                ' accepted forms are still 27x5 or 5x27, with or without "=".
                                att_scrivi_etich_mult_t2_3({"27x5", "27x5=", "5x27", "5x27="}, 1, True)
                        End Select
                    Case > 1
                        att_scrivi_etich_mult_t2_3({"27x5", "27x5=", "5x27", "5x27="}, 1, True)
                End Select
            Case 3
                Select Case sotto_es
                    Case 1 ' in
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                ' This grid starts at 300, 380, where the first two problems use
                                ' 100, 230. It lays out 2 7 x on the upper row and 5 = below.
                                p_cons3("Carry out the operation on the squared grid (read the explanations beside).", spieg_operaz, 1)
                                ' 1
                                p_operaz(300,
                                          380,
                                          30,
                                          30,
                                          6,
                                          5,
                                          {"2", "7", "x", "5", "="},
                                          {3, 4, 5, 4, 5},
                                          {2, 2, 2, 3, 3},
                                          {2},
                                          {4},
                                          {4},
                                          18,
                                          1)
                                ' 2
                                att_operaz({"5", "3", "1"},
                                      {4, 3, 2},
                                      {4, 4, 4},
                                      {0},
                                      New Object() {"Write the result"},
                                      {0},
                                      6,
                                      5,
                                      1)

                        End Select
                    Case > 1
                        ' Retry with zero arguments, as in every grid step.
                        att_operaz(0, 0, 0, 0, 0, 0, 0, 0, 0)
                End Select
            Case 4
                Select Case sotto_es
                    Case 1 ' in
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                ' Hides the first grid before the second operation is typed. The
                                ' same hiding is repeated in step 6 after the second grid.
                                For a = 1 To 40
                                    op_t(a).visible = False
                                Next
                                For a = 1 To 10
                                    lin_t(a).visible = False
                                Next
                                MainForm.curs.Visible = False
                                ' The first product, 135, is kept in card 1 because the second
                                ' operation multiplies it by 4.
                                t2_t(1).Text = "27 x 5 = 135"
                                p_cons1("Write the second operation in the second white card without the result and then press 'Enter'.")
                                ' The second operation chains the first result: 135 x 4 or 4 x
                                ' 135, with or without "=", typed into card 2.
                                att_scrivi_etich_mult_spazio_t2_3({"135x4", "135x4=", "4x135", "4x135="}, 2, True)
                        End Select
                    Case > 1
                        att_scrivi_etich_mult_spazio_t2_3({"135x4", "135x4=", "4x135", "4x135="}, 2, True)
                End Select
            Case 5
                Select Case sotto_es
                    Case 1 ' in
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                ' The second grid reuses the same position. The three-digit factor
                                ' 135 takes positions 2, 3 and 4 on the first row, so it starts
                                ' one position earlier than the two-digit factors.
                                p_cons3("Carry out the operation on the squared grid (read the explanations beside).", spieg_operaz, 1)
                                ' 1
                                p_operaz(300,
                                          380,
                                          30,
                                          30,
                                          6,
                                          5,
                                          {"1", "3", "5", "x", "4", "="},
                                          {2, 3, 4, 5, 4, 5},
                                          {2, 2, 2, 2, 3, 3},
                                          {2},
                                          {4},
                                          {4},
                                          18,
                                          1)
                                ' 2
                                att_operaz({"0", "4", "5"},
                                      {4, 3, 2},
                                      {4, 4, 4},
                                      {0},
                                      New Object() {"Write the result"},
                                      {0},
                                      6,
                                      5,
                                      1)
                        End Select
                    Case > 1
                        att_operaz(0, 0, 0, 0, 0, 0, 0, 0, 0)
                End Select

            Case 6

                Select Case sotto_es
                    Case 1 ' in
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"

                                For a = 1 To 40
                                    op_t(a).visible = False
                                Next
                                For a = 1 To 10
                                    lin_t(a).visible = False
                                Next
                                MainForm.curs.Visible = False

                                ' Writes the second finished operation into card 2, so both cards
                                ' show a completed operation before the answers are typed.
                                t2_t(2).Text = "135 x 4 = 540"

                                p_cons3("Complete the card with the first answer.",
                "Complete the answer by typing the appropriate characters. Every typing error is recorded. At the end press 'Enter'.", 1)
                                ' The first answer is the weekly distance, 135, placed in tt(1)
                                ' with the suffix " km every week.".
                                att_scrivi_etich_mezzo_t("135", tt(1), " km every week.", 7, True)
                        End Select
                    Case > 1
                        att_scrivi_etich_mezzo_t("135", tt(1), " km every week.", 7, True)
                End Select

            Case 7
                Select Case sotto_es
                    Case 1 ' in
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                p_cons3("Complete the card with the second answer.",
                "Complete the answer by typing the appropriate characters. Every typing error is recorded. At the end press 'Enter'.", 1)
                                ' The second answer is 540, the result of 135 x 4, placed in
                                ' tt(2).
                                att_scrivi_etich_mezzo_t("540", tt(2), " km in 4 weeks.", 7, True)
                        End Select
                    Case > 1
                        att_scrivi_etich_mezzo_t("540", tt(2), " km in 4 weeks.", 7, True)
                End Select

            ' Eighth and last step. The closing step of this problem is therefore ne = 8, not 7 as
            ' in the first two.
            Case 8
                Select Case sotto_es
                    Case 1 ' in
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                p_cons1("The problem is finished, you may proceed.")
                                att_niente()
                        End Select
                    Case > 1
                        att_niente()
                End Select
        End Select
    End Sub
    '------------------------------------------------
    Private Sub esercizio04()
    End Sub
    '------------------------------------------------
    Private Sub esercizio05()
    End Sub
    '------------------------------------------------
    Private Sub esercizio06()
    End Sub
    '------------------------------------------------
    Private Sub esercizio07()
    End Sub
    '------------------------------------------------
    Private Sub esercizio08()
    End Sub
    '-----------------------------------------------
    Private Sub esercizio09()
    End Sub
    '------------------------------------------------
    Private Sub esercizio10()
    End Sub
    '------------------------------------------------
    Private Sub esercizio11()
    End Sub
    '------------------------------------------------
    Private Sub esercizio12()
    End Sub
    '-----------------------------------------------
    Public Sub inizio()
        ' When MainForm.rit is hidden, the screen setup runs. When it is visible, n_intervento is
        ' reset to 0, scarica_tutto is called, and ritorno re-runs the current problem from the
        ' stored esercx, ne and sotto_es.
        Select Case MainForm.rit.Visible
            Case False
                p_schermo()
            Case True
                ' Cleared before scarica_tutto and ritorno, so the re-dispatch starts with
                ' n_intervento at zero.
                n_intervento = 0
                scarica_tutto()
                ritorno()

        End Select
    End Sub
    '-----------------------------------------------
    Public Sub prep_int()
        ' Each entry equals the highest ne Case of the matching problem: 7, 7 and 8. The zeros
        ' belong to esercizio04 to esercizio12, which have empty bodies.
        eserc(1) = 7
        eserc(2) = 7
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
        ' Three problems have content. With esercx = 1, ritorno shows 3 - 1 = 2 in conta_es, and
        ' the value falls to 0 at the last problem.
        ult_eserc = 3
        ' Starts at problem 1, step 1, sub-step 1. This is the only combination that reaches the
        ' "inizio" setup of the first step.
        esercx = 1
        ne = 1
        sotto_es = 1
        sotto_sotto_es = 1
        numi = 0

        ' Called last, after all counters are set.
        ExercisePresenter.prep_intervento()
    End Sub
    '-----------------------------------------------
    Public Sub ritorno_int()
        ' Public entry point that re-dispatches the current problem without resetting any counter.
        ritorno()
    End Sub
    '-----------------------------------------------
    Private Sub ritorno()
        ' The integer difference is assigned to a text property, so it is converted to a string.
        ' For example, 3 - 2 gives "2" while the second problem runs.
        MainForm.conta_es.text = ult_eserc - esercx

        ' A value of esercx from 4 to 12 reaches an empty Sub. Any value outside 1 to 12 matches
        ' no Case, so nothing is called.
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
