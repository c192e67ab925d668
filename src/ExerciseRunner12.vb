''' <summary>
''' Runs step-by-step arithmetic word problems on MainForm, with one Sub per exercise; esercizio01
''' and esercizio02 carry the content. prep_int fills the per-exercise table and resets the shared
''' position variables (esercx, ne, sotto_es and others), then hands off to prep_intervento. ritorno
''' uses esercx to pick the exercise Sub, and that Sub branches on ne. In each branch, the first
''' pass (sotto_es = 1) builds prompts and widgets only when memorizza returns "inizio", then calls
''' an att_ routine with the answers it accepts. Later passes call the same routine again without
''' rebuilding. inizio either draws the screen or resumes the current exercise.
''' </summary>
Module ExerciseRunner12

    ''' <summary>
    ''' Problem one works through seven ne branches. The accepted answers trace 125 x 4 = 500 liters
    ''' and then 500 l = 5 hl, so the two gaps in c1 and c2 are filled with 500 and 5.
    ''' </summary>
    Private Sub esercizio01()

        If ne = 1 Then

            If sotto_es = 1 Then
                ' The only argument that is not Nothing is the True in twelfth place. The setup
                ' below runs only when the returned string equals "inizio"; otherwise this first
                ' pass builds nothing.
                Dim av = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                If av = "inizio" Then

                    p_cons8("Solve this two‑step problem. Press 'Continue' to begin.", 80, 14, 12, 1, True, "", 3)
                    p_rtb(120, 560, 0, 80, Color.Yellow, "probl_24", "f.i.n.e.24")


                    p_t2_7({200}, {40}, New Integer() {1, 1}, {350, 400}, {Color.White}, New String() {"", ""}, 18)
                    ' The "......." gaps are completed in branches 5 and 6. Each sentence's ending
                    ' matches the suffix later passed to att_scrivi_etich_mezzo_t, such as "
                    ' liters." here.
                    Dim c1 = " In the barrel there were ....... liters."
                    Dim c2 = " in the barrel there were ....... hectoliters."
                    p_t_7({34}, {558}, New Integer() {1, 1}, {520, 560}, New Object() {c1, c2}, 14, {Color.Yellow})

                    p_l2_7({20}, {100}, New Integer() {1, 1}, {330, 500}, {"Operation", "Answer"}, 10, {Color.LightCyan})
                    att_niente()
                End If
            ElseIf sotto_es > 1 Then
                ' Later passes call att_niente too, so this branch is re-armed the same way
                ' whether or not the setup ran.
                att_niente()
            End If


        ElseIf ne = 2 Then

            If sotto_es = 1 Then


                If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                    p_cons1("Write the first operation without the result in the first white card, then press 'Enter'.")
                    ' Each accepted spelling appears with and without a trailing "=" and in both
                    ' factor orders. For example, "4x125" and "125x4=" both match. The 1 is the
                    ' same first card the prompt names.
                    att_scrivi_etich_mult_t2_3({"125x4=", "125x4", "4x125=", "4x125"}, 1, True)
                End If
            ElseIf sotto_es > 1 Then
                ' Re-arms the check with the same list as the setup pass. Both copies must be
                ' edited together, or a retry would accept different answers than the first try.
                att_scrivi_etich_mult_t2_3({"125x4=", "125x4", "4x125=", "4x125"}, 1, True)

            End If

        ElseIf ne = 3 Then

            If sotto_es = 1 Then


                If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                    p_cons3("Perform the operation on the grid (read the explanations beside it).", spieg_operaz, 1)
                    ' Places the operands on the grid: row 2 holds 1, 2, 5, x in columns 2 to 5,
                    ' and row 3 holds 4 and = in columns 4 and 5. The student then only has to
                    ' write the result.
                    p_operaz(300, 300, 30, 30, 6, 5, {"1", "2", "5", "x", "4", "="}, {2, 3, 4, 5, 4, 5}, {2, 2, 2, 2, 3, 3}, {2}, {4}, {3}, 18, 1)
                    ' Expects "0", "0", "5" in columns 4, 3, 2 of row 4. Read left to right from
                    ' column 2, that gives 500, which is 125 x 4.
                    att_operaz_2({"0", "0", "5"}, {4, 3, 2}, {4, 4, 4}, {6}, New Object() {"Write the result"}, New Integer(0) {}, 6, 5, 1)
                End If
            ElseIf sotto_es > 1 Then
                att_operaz_2({"0", "0", "5"}, {4, 3, 2}, {4, 4, 4}, {6}, New Object() {"Write the result"}, New Integer(0) {}, 6, 5, 1)

            End If

        ElseIf ne = 4 Then

            If sotto_es = 1 Then


                If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                    ' Do...Loop Until tests after the body, so index 1 is always handled. The
                    ' loops need op_t to reach index 40 and lin_t to reach index 10.
                    a = 1
                    Do
                        op_t(a).visible = False
                        a += 1
                    Loop Until a > 40
                    a = 1
                    Do
                        lin_t(a).visible = False
                        a += 1
                    Loop Until a > 10
                    MainForm.curs.Visible = False
                    ' With the grid hidden, the finished operation is written into the first card.
                    ' The student then sees 125 x 4 = 500 while typing the equivalence.
                    t2_t(1).Text = "125 x 4 = 500"
                    p_cons1("Write the second operation (equivalence) in the second white card, then press 'Enter'.")


                    ' Only this exact spelling, with no spaces, is accepted: 500 liters written as
                    ' 5 hectoliters.
                    att_scrivi_etich_mult_t2_3({"500l=5hl"}, 2, True)
                End If

            ElseIf sotto_es > 1 Then
                att_scrivi_etich_mult_t2_3({"500l=5hl"}, 2, True)

            End If

        ElseIf ne = 5 Then

            If sotto_es = 1 Then


                If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                    p_cons3("Complete the card with the first answer.", "Complete the answer by typing the appropriate characters. Every typing error is recorded. At the end, press 'Enter'.", 1)
                    ' "500" is the value that fills the gap in c1. tt(1) and the suffix " liters."
                    ' are passed alongside it, and the suffix matches the end of c1.
                    att_scrivi_etich_mezzo_t("500", tt(1), " liters.", 7, True)
                End If
            ElseIf sotto_es > 1 Then
                att_scrivi_etich_mezzo_t("500", tt(1), " liters.", 7, True)

            End If

        ElseIf ne = 6 Then

            If sotto_es = 1 Then


                If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                    p_cons3("Complete the card with the second answer.", "Complete the answer by typing the appropriate characters. Every typing error is recorded. At the end, press 'Enter'.", 1)
                    ' Same pattern as the previous branch, for the second sentence: "5" with the
                    ' suffix " hectoliters." completes c2.
                    att_scrivi_etich_mezzo_t("5", tt(2), " hectoliters.", 7, True)
                End If
            ElseIf sotto_es > 1 Then
                att_scrivi_etich_mezzo_t("5", tt(2), " hectoliters.", 7, True)
            End If

        ElseIf ne = 7 Then

            If sotto_es = 1 Then


                If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                    ' The final branch only shows the closing message and arms att_niente.
                    p_cons1("The problem is finished, you may proceed.")
                    att_niente()


                End If
            ElseIf sotto_es > 1 Then
                att_niente()

            End If

        End If


    End Sub

    ''' <summary>
    ''' Problem two uses the same seven-branch pattern in a different order. The equivalence 60 hl =
    ''' 6000 l comes first, then the subtraction 6000 - 1350 = 4650. That is why the grid is hidden
    ''' in branch 5 and its result goes to the second card.
    ''' </summary>
    Private Sub esercizio02()

        If ne = 1 Then

            If sotto_es = 1 Then


                If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then

                    p_cons8("Solve this two‑step problem. Press 'Continue' to begin.", 80, 14, 12, 8, True, "", 3)
                    p_rtb2(120, 560, 0, 80, Color.Yellow, "probl_25", "f.i.n.e.25")


                    p_t2_7({250}, {40}, New Integer() {1, 1}, {350, 400}, {Color.White}, New String() {"", ""}, 18)
                    Dim c1 = " When the tanker truck is full, it contains ....... liters."
                    Dim c2 = " After the withdrawal, ....... liters remain."
                    p_t_7({34}, {558}, New Integer() {1, 1}, {520, 560}, New Object() {c1, c2}, 14, {Color.Yellow})

                    p_l2_7({20}, {100}, New Integer() {1, 1}, {330, 500}, {"Operation", "Answer"}, 10, {Color.LightCyan})
                    att_niente()
                End If
            ElseIf sotto_es > 1 Then
                att_niente()
            End If


        ElseIf ne = 2 Then

            If sotto_es = 1 Then


                If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                    p_cons1("Write the first operation (equivalence) in the first white card, then press 'Enter'.")
                    ' Both entries of this list are the same string, so only "60hl=6000l" is
                    ' accepted.
                    att_scrivi_etich_mult_t2_3({"60hl=6000l", "60hl=6000l"}, 1, True)
                End If
            ElseIf sotto_es > 1 Then
                att_scrivi_etich_mult_t2_3({"60hl=6000l", "60hl=6000l"}, 1, True)

            End If

        ElseIf ne = 3 Then

            If sotto_es = 1 Then


                If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                    p_cons1("Write the second operation without the result in the second white card, then press 'Enter'.")
                    ' Accepts the subtraction with or without the trailing "=". No commuted form
                    ' is listed, since subtraction is not commutative.
                    att_scrivi_etich_mult_t2_3({"6000-1350=", "6000-1350"}, 2, True)
                End If
            ElseIf sotto_es > 1 Then
                att_scrivi_etich_mult_t2_3({"6000-1350=", "6000-1350"}, 2, True)

            End If

        ElseIf ne = 4 Then

            If sotto_es = 1 Then


                If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                    p_cons3("Perform the operation on the grid (read the explanations beside it).", spieg_operaz, 1)
                    ' All eight symbols are empty, unlike problem one. Here the student must type
                    ' the operands as well as the result.
                    p_operaz(300, 300, 30, 30, 7, 5, {"", "", "", "", "", "", "", ""}, {2, 3, 4, 5, 2, 3, 4, 5}, {2, 2, 2, 2, 3, 3, 3, 3}, {2}, {4}, {5}, 18, 0)
                    ' Row 2 expects 6 0 0 0 - in columns 2 to 6, and row 3 expects 1 3 5 0 =. Row
                    ' 4 expects "0", "5", "6", "4" in columns 5, 4, 3, 2, which reads 4650 from
                    ' column 2, i.e. 6000 - 1350.
                    att_operaz_2({"6", "0", "0", "0", "-", "1", "3", "5", "0", "=", "0", "5", "6", "4"}, {2, 3, 4, 5, 6, 2, 3, 4, 5, 6, 5, 4, 3, 2}, {2, 2, 2, 2, 2, 3, 3, 3, 3, 3, 4, 4, 4, 4}, {10}, New Object() {"Write the result"}, New Integer(0) {}, 7, 5, 0)
                End If
            ElseIf sotto_es > 1 Then
                att_operaz_2({"6", "0", "0", "0", "-", "1", "3", "5", "0", "=", "0", "5", "6", "4"}, {2, 3, 4, 5, 6, 2, 3, 4, 5, 6, 5, 4, 3, 2}, {2, 2, 2, 2, 2, 3, 3, 3, 3, 3, 4, 4, 4, 4}, {10}, New Object() {"Write the result"}, New Integer(0) {}, 7, 5, 0)

            End If

        ElseIf ne = 5 Then

            If sotto_es = 1 Then


                If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                    ' Hides the grid pieces exactly as in problem one, with the same index bounds
                    ' of 40 and 10.
                    a = 1
                    Do
                        op_t(a).visible = False
                        a += 1
                    Loop Until a > 40
                    a = 1
                    Do
                        lin_t(a).visible = False
                        a += 1
                    Loop Until a > 10
                    MainForm.curs.Visible = False
                    ' Writes into card 2 because the subtraction was the second operation in this
                    ' problem.
                    t2_t(2).Text = "6000 - 1350 = 4650"
                    p_cons3("Complete the card with the first answer.", "Complete the answer by typing the appropriate characters. Every typing error is recorded. At the end, press 'Enter'.", 1)
                    att_scrivi_etich_mezzo_t("6000", tt(1), " liters.", 7, True)
                End If
            ElseIf sotto_es > 1 Then
                att_scrivi_etich_mezzo_t("6000", tt(1), " liters.", 7, True)

            End If

        ElseIf ne = 6 Then

            If sotto_es = 1 Then


                If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                    p_cons3("Complete the card with the second answer.", "Complete the answer by typing the appropriate characters. Every typing error is recorded. At the end, press 'Enter'.", 1)
                    ' "4650" completes c2, and " liters remain." matches that sentence's ending.
                    att_scrivi_etich_mezzo_t("4650", tt(2), " liters remain.", 7, True)
                End If
            ElseIf sotto_es > 1 Then
                att_scrivi_etich_mezzo_t("4650", tt(2), " liters remain.", 7, True)
            End If

        ElseIf ne = 7 Then

            If sotto_es = 1 Then


                If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                    p_cons1("The problem is finished, you may proceed.")
                    att_niente()


                End If
            ElseIf sotto_es > 1 Then
                att_niente()

            End If

        End If


    End Sub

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

    ''' <summary>
    ''' Entry point. While MainForm.rit is hidden, it draws the screen. Once rit is visible, it
    ''' resets n_intervento to 0, calls scarica_tutto, and re-enters the current exercise through
    ''' ritorno.
    ''' </summary>
    Public Sub inizio()

        If MainForm.rit.Visible = False Then
            p_schermo()

        ElseIf MainForm.rit.Visible = True Then

            n_intervento = 0
            scarica_tutto()
            ritorno()
        End If

    End Sub

    ''' <summary>
    ''' Prepares a fresh run and then hands off to prep_intervento.
    ''' </summary>
    Public Sub prep_int()

        ' The 7 in the first two entries equals the number of ne branches in esercizio01 and
        ' esercizio02. The remaining entries are 0.
        eserc(1) = 7
        eserc(2) = 7
        eserc(3) = 0
        eserc(4) = 0
        eserc(5) = 0
        eserc(6) = 0
        eserc(7) = 0
        eserc(8) = 0
        eserc(9) = 0
        eserc(10) = 0
        eserc(11) = 0
        eserc(12) = 0
        ' ult_eserc = 2 marks the last exercise. ritorno subtracts esercx from it for the counter.
        ult_eserc = 2

        ' Every position variable restarts at the first exercise and first step, so the first
        ' ritorno lands in esercizio01 with ne = 1 and sotto_es = 1.
        esercx = 1
        ne = 1
        sotto_es = 1
        sotto_sotto_es = 1
        numi = 0

        ' Called last so that prep_intervento sees the values set above.
        prep_intervento()


    End Sub

    ''' <summary>
    ''' Public wrapper that lets other code re-enter the current exercise.
    ''' </summary>
    Public Sub ritorno_int()

        ritorno()
    End Sub

    Private Sub ritorno()

        ' Counts the exercises still ahead. With ult_eserc = 2, esercx = 1 shows 1 and esercx = 2
        ' shows 0.
        Dim es = ult_eserc - esercx
        MainForm.conta_es.text = es
        ' esercx selects the exercise Sub. A value outside 1 to 12 matches no case, so nothing
        ' runs.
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
