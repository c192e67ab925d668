''' <summary>
''' Runs two guided word problems, each a multiplication followed by a unit conversion, as a step
''' machine driven by shared state in variabili_public. prep_int records the step count of each
''' exercise, sets the counters to exercise 1, step 1, sub-step 1, and hands over to
''' ExercisePresenter.prep_intervento. ritorno, which ritorno_int exposes, updates the
''' remaining-exercise counter and dispatches on esercx to an esercizio method. Each esercizio
''' method branches on ne, the current step, and on sotto_es. When sotto_es is 1 and memorizza
''' returns "inizio", it draws that step's instructions and cards and arms an input activation;
''' later sub-steps only re-arm the activation. inizio either shows the presentation screen or, when
''' MainForm.rit is visible, clears everything and re-enters the dispatch.
''' </summary>
Module ExerciseController4


    ''' <summary>
    ''' Beer problem: 85 × 4 = 340 deciliters, then 340 dl = 34 l because a liter holds 10
    ''' deciliters. Steps ne 1 to 7 run in this order: show the problem, type the operation, compute
    ''' it on the grid, type the equivalence, fill in the first answer sentence, fill in the second,
    ''' then show a closing message.
    ''' </summary>
    Private Sub esercizio01()

        If variabili_public.ne = 1 Then ' ---------------------------------------------
            If variabili_public.sotto_es = 1 Then ' --------------------------------------

                ' Setup runs only on the first sub-step and only when memorizza, called with just
                ' its last argument set to True, returns "inizio"; any other result leaves the
                ' step untouched.
                If GameHelpers.memorizza(, , , , , , , , , , , True) = "inizio" Then

                    p_cons8("Solve this two‑step problem. Press 'Continue' to begin.", 80, 14, 12, 1, True, "", 3)
                    prep_rtbox.p_rtb(120, 560, 0, 80, Color.Yellow, "probl_26", "f.i.n.e.26")


                    p_t2_7({200}, {40}, {1, 1}, {350, 400}, {Color.White}, {""}, 18)
                    ' Each answer sentence keeps a dotted gap, which steps 5 and 6 fill with the
                    ' typed number.
                    p_t_7({34}, {558}, {1, 1}, {520, 560}, New Object() {" Today, at the bar, ....... deciliters of beer were served.", " Today, at the bar, ....... liters of beer were served."}, 14, {Color.Yellow})
                    p_l2_7({20}, {100}, {1, 1}, {330, 500}, {"Operation", "Answer"}, 10, {Color.LightCyan})


                    ' No input is armed at this step; the learner moves on with the Continue
                    ' button named in the message above.
                    attiva.att_niente()
                End If

            ElseIf variabili_public.sotto_es > 1 Then
                ' Later sub-steps of the opening step arm nothing, as the first one does.
                attiva.att_niente()
            End If

        ElseIf variabili_public.ne = 2 Then  ' -----------------------------------------------------------

            If variabili_public.sotto_es = 1 Then ' --------------------------------------

                If GameHelpers.memorizza(, , , , , , , , , , , True) = "inizio" Then

                    prep_cons.p_cons1("Write the first operation without the result in the first white card, then press 'Enter'.")
                    ' Four forms are accepted: either operand order, with or without the trailing
                    ' equals sign; the 1 targets the first white card.
                    attiva_scrivi.att_scrivi_etich_mult_t2_3({"85x4=", "85x4", "4x85=", "4x85"}, 1, True)
                End If

            ElseIf variabili_public.sotto_es > 1 Then  ' --------------------------------------------------

                ' Later sub-steps skip the instructions and only re-enter the write activation,
                ' passing zeros in place of the answer list and card index used at sotto_es = 1.
                attiva_scrivi.att_scrivi_etich_mult_t2_3(0, 0, 0)  ' ---------------

            End If


        ElseIf variabili_public.ne = 3 Then  ' -----------------------------------------------------------

            If variabili_public.sotto_es = 1 Then ' --------------------------------------

                If GameHelpers.memorizza(, , , , , , , , , , , True) = "inizio" Then

                    prep_cons.p_cons3("Perform the operation on the grid (read the explanations beside it).", prep_testo.spieg_operaz, 1)

                    ' Lays out 85 × 4 as symbols placed at paired positions. The 6 and 5 near the
                    ' end match those passed to att_operaz_2 on the next line, so keep the two
                    ' calls in step.
                    prep_operaz.p_operaz(300, 300, 30, 30, 6, 5, {"8", "5", "x", "4", "="}, {3, 4, 5, 4, 5}, {2, 2, 2, 3, 3}, {2}, {4}, {4}, 18, 1)

                    ' The expected digits "0", "4", "3" are the product 340 listed units first,
                    ' paired with positions 4, 3 and 2, so the result is typed from right to left.
                    attiva.att_operaz_2({"0", "4", "3"}, {4, 3, 2}, {4, 4, 4}, {0}, New Object() {"Write the result"}, {0}, 6, 5, 1)
                End If


            ElseIf variabili_public.sotto_es > 1 Then  ' --------------------------------------------------

                ' Repeats the full call with the same expected digits, so every sub-step of the
                ' grid step checks the same result.
                attiva.att_operaz_2({"0", "4", "3"}, {4, 3, 2}, {4, 4, 4}, {0}, New Object() {"Write the result"}, {0}, 6, 5, 1)

            End If

        ElseIf variabili_public.ne = 4 Then  ' -----------------------------------------------------------

            If variabili_public.sotto_es = 1 Then ' --------------------------------------

                If GameHelpers.memorizza(, , , , , , , , , , , True) = "inizio" Then

                    ' Hides the step 3 grid (40 op_t cells, 10 lin_t lines and the cursor) before
                    ' the second card is used.
                    For variabili_public.a = 1 To 40
                        variabili_public.op_t(variabili_public.a).Visible = False
                    Next
                    For variabili_public.a = 1 To 10
                        variabili_public.lin_t(variabili_public.a).Visible = False
                    Next
                    MainForm.curs.Visible = False

                    ' The first card now shows the completed operation, so the learner can read
                    ' 340 while writing the equivalence.
                    variabili_public.t2_t(1).Text = "85 x 4 = 340"
                    prep_cons.p_cons1("Write the second operation (equivalence) in the second white card and then press 'Enter'.")
                    ' Only one form is accepted, written without spaces: 340 dl = 34 l, because
                    ' 340 ÷ 10 = 34.
                    attiva_scrivi.att_scrivi_etich_mult_t2_3({"340dl=34l"}, 2, True)

                End If


            ElseIf variabili_public.sotto_es > 1 Then  ' --------------------------------------------------

                attiva_scrivi.att_scrivi_etich_mult_t2_3(0, 0, 0)  ' ---------------

            End If


        ElseIf variabili_public.ne = 5 Then  ' -----------------------------------------------------------

            If variabili_public.sotto_es = 1 Then ' --------------------------------------

                If GameHelpers.memorizza(, , , , , , , , , , , True) = "inizio" Then

                    prep_cons.p_cons3("Complete the card with the first answer.", "Complete the answer by typing the appropriate characters. Every typing error is recorded. At the end, press 'Enter'.", 1)
                    ' The expected value 340 is the product from step 3, and the fixed tail
                    ' matches the first answer sentence drawn in step 1.
                    vecchie.att_scrivi_etich_mezzo_t("340", variabili_public.tt(1), " deciliters of beer were served.", 7, True)

                End If


            ElseIf variabili_public.sotto_es > 1 Then  ' --------------------------------------------------

                ' Re-arms the same check, so a retry still expects 340 in the first answer
                ' sentence.
                vecchie.att_scrivi_etich_mezzo_t("340", variabili_public.tt(1), " deciliters of beer were served.", 7, True)

            End If

        ElseIf variabili_public.ne = 6 Then  ' -----------------------------------------------------------

            If variabili_public.sotto_es = 1 Then ' --------------------------------------

                If GameHelpers.memorizza(, , , , , , , , , , , True) = "inizio" Then

                    prep_cons.p_cons3("Complete the card with the second answer.", "Complete the answer by typing the appropriate characters. Every typing error is recorded. At the end, press 'Enter'.", 1)
                    ' The expected value is 34, the liters from the step 4 equivalence (340 dl ÷
                    ' 10).
                    vecchie.att_scrivi_etich_mezzo_t("34", variabili_public.tt(2), " liters of beer were served.", 7, True)

                End If


            ElseIf variabili_public.sotto_es > 1 Then  ' --------------------------------------------------

                vecchie.att_scrivi_etich_mezzo_t("34", variabili_public.tt(2), " liters of beer were served.", 7, True)

            End If


        ElseIf variabili_public.ne = 7 Then  ' -----------------------------------------------------------

            If variabili_public.sotto_es = 1 Then ' --------------------------------------

                If GameHelpers.memorizza(, , , , , , , , , , , True) = "inizio" Then

                    ' The final step only shows a message and arms no input.
                    prep_cons.p_cons1("The problem is finished, you may proceed.")
                    attiva.att_niente()

                End If


            ElseIf variabili_public.sotto_es > 1 Then

                attiva.att_niente()

            End If

        End If

    End Sub



    ''' <summary>
    ''' Water tub problem: 25 × 8 = 200 liters, then 200 l = 2 hl because a hectoliter holds 100
    ''' liters. Its seven steps mirror esercizio01 one for one.
    ''' </summary>
    Private Sub esercizio02()

        If variabili_public.ne = 1 Then ' ---------------------------------------------
            If variabili_public.sotto_es = 1 Then ' --------------------------------------

                If GameHelpers.memorizza(, , , , , , , , , , , True) = "inizio" Then

                    p_cons8("Solve this two‑step problem. Press 'Continue' to begin.", 80, 14, 12, 1, True, "", 3)
                    prep_rtbox.p_rtb(120, 560, 0, 80, Color.Yellow, "probl_27", "f.i.n.e.27")


                    p_t2_7({200}, {40}, {1, 1}, {350, 400}, {Color.White}, {"", ""}, 18)
                    p_t_7({34}, {558}, {1, 1}, {520, 560}, New Object() {" After 8 minutes, there are ....... liters of water in the tub.", " After 8 minutes, there are ....... hectoliters of water in the tub."}, 14, {Color.Yellow})
                    p_l2_7({20}, {100}, {1, 1}, {330, 500}, {"Operation", "Answer"}, 10, {Color.LightCyan})


                    attiva.att_niente()
                End If

            ElseIf variabili_public.sotto_es > 1 Then
                attiva.att_niente()
            End If

        ElseIf variabili_public.ne = 2 Then  ' -----------------------------------------------------------

            If variabili_public.sotto_es = 1 Then ' --------------------------------------

                If GameHelpers.memorizza(, , , , , , , , , , , True) = "inizio" Then

                    prep_cons.p_cons1("Write the first operation without the result in the first white card, then press 'Enter'.")
                    ' Accepts 25 × 8 in either operand order, with or without the trailing equals
                    ' sign.
                    attiva_scrivi.att_scrivi_etich_mult_t2_3({"25x8=", "25x8", "8x25=", "8x25"}, 1, True)
                End If

            ElseIf variabili_public.sotto_es > 1 Then  ' --------------------------------------------------

                attiva_scrivi.att_scrivi_etich_mult_t2_3(0, 0, 0)  ' ---------------

            End If


        ElseIf variabili_public.ne = 3 Then  ' -----------------------------------------------------------

            If variabili_public.sotto_es = 1 Then ' --------------------------------------

                If GameHelpers.memorizza(, , , , , , , , , , , True) = "inizio" Then

                    prep_cons.p_cons3("Carry out the operation on the grid (read the explanations beside it).", prep_testo.spieg_operaz, 1)
                    prep_operaz.p_operaz(300, 300, 30, 30, 6, 5, {"2", "5", "x", "8", "="}, {3, 4, 5, 4, 5}, {2, 2, 2, 3, 3}, {2}, {4}, {4}, 18, 1)
                    ' The expected digits "0", "0", "2" are the product 200 listed units first.
                    attiva.att_operaz_2({"0", "0", "2"}, {4, 3, 2}, {4, 4, 4}, {0}, New Object() {"Write the result"}, {0}, 6, 5, 1)
                End If

            ElseIf variabili_public.sotto_es > 1 Then  ' --------------------------------------------------

                attiva.att_operaz_2({"0", "0", "2"}, {4, 3, 2}, {4, 4, 4}, {0}, New Object() {"Write the result"}, {0}, 6, 5, 1)

            End If

        ElseIf variabili_public.ne = 4 Then  ' -----------------------------------------------------------

            If variabili_public.sotto_es = 1 Then ' --------------------------------------

                If GameHelpers.memorizza(, , , , , , , , , , , True) = "inizio" Then

                    For variabili_public.a = 1 To 40
                        variabili_public.op_t(variabili_public.a).Visible = False
                    Next
                    For variabili_public.a = 1 To 10
                        variabili_public.lin_t(variabili_public.a).Visible = False
                    Next
                    MainForm.curs.Visible = False

                    ' The first card shows the completed operation before the equivalence is
                    ' typed.
                    variabili_public.t2_t(1).Text = "25 x 8 = 200"
                    prep_cons.p_cons1("Write the second operation (equivalence) in the second white card and then press 'Enter'.")
                    ' The only accepted form is 200l=2hl, because 200 ÷ 100 = 2.
                    attiva_scrivi.att_scrivi_etich_mult_t2_3({"200l=2hl"}, 2, True)
                End If


            ElseIf variabili_public.sotto_es > 1 Then  ' --------------------------------------------------

                attiva_scrivi.att_scrivi_etich_mult_t2_3(0, 0, 0)  ' ---------------

            End If


        ElseIf variabili_public.ne = 5 Then  ' -----------------------------------------------------------

            If variabili_public.sotto_es = 1 Then ' --------------------------------------

                If GameHelpers.memorizza(, , , , , , , , , , , True) = "inizio" Then
                    prep_cons.p_cons3("Complete the card with the first answer.", "Complete the answer by typing the appropriate characters. Every typing error is recorded. At the end, press 'Enter'.", 1)
                    ' The expected value 200 is the product from step 3.
                    vecchie.att_scrivi_etich_mezzo_t("200", variabili_public.tt(1), " liters of water in the tub.", 7, True)
                End If


            ElseIf variabili_public.sotto_es > 1 Then  ' --------------------------------------------------

                vecchie.att_scrivi_etich_mezzo_t("200", variabili_public.tt(1), " liters of water in the tub.", 7, True)

            End If

        ElseIf variabili_public.ne = 6 Then  ' -----------------------------------------------------------

            If variabili_public.sotto_es = 1 Then ' --------------------------------------

                If GameHelpers.memorizza(, , , , , , , , , , , True) = "inizio" Then
                    prep_cons.p_cons3("Complete the card with the second answer.", "Complete the answer by typing the appropriate characters. Every typing error is recorded. At the end, press 'Enter'.", 1)
                    ' The expected value 2 is the hectoliters from the step 4 equivalence.
                    vecchie.att_scrivi_etich_mezzo_t("2", variabili_public.tt(2), " hectoliters of water in the tub.", 7, True)
                End If

            ElseIf variabili_public.sotto_es > 1 Then  ' --------------------------------------------------

                vecchie.att_scrivi_etich_mezzo_t("2", variabili_public.tt(2), " hectoliters of water in the tub.", 7, True)

            End If

        ElseIf variabili_public.ne = 7 Then  ' -----------------------------------------------------------

            If variabili_public.sotto_es = 1 Then ' --------------------------------------

                If GameHelpers.memorizza(, , , , , , , , , , , True) = "inizio" Then

                    prep_cons.p_cons1("The problem is finished, you may proceed.")
                    attiva.att_niente()

                End If


            ElseIf variabili_public.sotto_es > 1 Then

                attiva.att_niente()

            End If

        End If

    End Sub

    ' ------------------------------------------------------------------------------------------------------------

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


    ' ==================================================================================================================
    Public Sub inizio()

        Dim t As Boolean = True
        ' The visibility of MainForm.rit picks the path: when it is hidden, the presentation
        ' screen is drawn instead of an exercise.
        Dim ff As Boolean = MainForm.rit.Visible
        If ff = False Then
            ExercisePresenter.p_schermo() : Exit Sub
        End If
        ' This branch is reached only when ff is True, because the False case exits above; t is
        ' always True, so this is a plain visibility test.
        If ff = t Then
            ' Clears n_intervento and unloads everything before ritorno redraws the step held in
            ' esercx, ne and sotto_es.
            variabili_public.n_intervento = 0
            GameHelpers.scarica_tutto()
            ritorno()
            Exit Sub
        End If


    End Sub

    ''' <summary>
    ''' Sets the shared counters for a new run. The presenter call comes last so that
    ''' prep_intervento finds them already filled in.
    ''' </summary>
    Public Sub prep_int()

        ' memorizza esercizi
        variabili_public.eserc(1) = 7

        ' Exercises 1 and 2 each get 7, the number of ne branches in esercizio01 and esercizio02.
        variabili_public.eserc(2) = 7

        ' Exercises 3 to 12 get 0, and their methods have empty bodies.
        variabili_public.eserc(3) = 0
        variabili_public.eserc(4) = 0
        variabili_public.eserc(5) = 0
        variabili_public.eserc(6) = 0

        variabili_public.eserc(7) = 0
        variabili_public.eserc(8) = 0
        variabili_public.eserc(9) = 0
        variabili_public.eserc(10) = 0
        variabili_public.eserc(11) = 0
        variabili_public.eserc(12) = 0


        ' Marks exercise 2 as the last one; ritorno subtracts esercx from it for the on-screen
        ' counter.
        variabili_public.ult_eserc = 2

        ' Every run starts at the first exercise, first step, first sub-step and first
        ' sub-sub-step.
        variabili_public.esercx = 1 : variabili_public.ne = 1
        variabili_public.sotto_es = 1 : variabili_public.sotto_sotto_es = 1

        variabili_public.numi = 0

        ExercisePresenter.prep_intervento()

    End Sub


    ''' <summary>
    ''' Public entry point for the private ritorno, so other modules can trigger a redraw of the
    ''' current step.
    ''' </summary>
    Public Sub ritorno_int()
        ritorno()
    End Sub

    Private Sub ritorno()

        ' Shows how many exercises follow the current one: esercx 1 shows 2 − 1 = 1, and esercx 2
        ' shows 0. The integer result is converted implicitly to text.
        MainForm.conta_es.text = variabili_public.ult_eserc - variabili_public.esercx

        ' Cases 3 to 12 reach empty methods, and a value outside 1 to 12 matches no case, so only
        ' the counter changes.
        Select Case variabili_public.esercx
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
