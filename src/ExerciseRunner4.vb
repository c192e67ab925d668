''' <summary>
''' Drives a fixed sequence of liquid-capacity exercises by dispatching on shared counters that
''' prep_int sets up. prep_int marks exercises 1 to 6 as active and 7 to 12 as off, sets ult_eserc
''' to 6, starts at esercx 1 and then calls prep_intervento. inizio and ritorno_int lead to ritorno,
''' which updates the remaining-count display and calls the exercise routine selected by esercx.
''' Each exercise acts only when ne is 1. On the first sub-step (sotto_es 1) it builds its controls
''' and passes its expected answers to an att_ routine when memorizza returns "inizio". On later
''' sub-steps it only calls that att_ routine again.
''' </summary>
Module ExerciseRunner4
    Private Sub esercizio01()
        ' Nothing runs unless ne is 1; prep_int sets ne to 1.
        If ne = 1 Then 'ULTIMI ESERCIZI
            '****************
            If sotto_es = 1 Then
                ' The screen is built only when memorizza, called with its twelfth argument True,
                ' returns "inizio"; any other result skips construction.
                If memorizza(, , , , , , , , , , , True) = "inizio" Then
                    '----------------------------------------------------------- граф. элементы
                    Dim cons8 = "Read the following text and then answer the questions."
                    Dim libr8 = spieg_scrivi_tab_t_3

                    ' The instructions, a text area, a picture and three questions are laid out in
                    ' that order, and the answers are registered last. The expected answers 1000,
                    ' 100 and 10 (milliliters, centiliters and deciliters in one liter) follow the
                    ' question order and are checked against slots 1, 2 and 3.
                    p_cons8(cons8, 70, 14, 12, 1, True, libr8, 3)
                    p_rtb(230, 560, 0, 71, Color.LawnGreen, "probl_06", "f.i.n.e.06")

                    'PICTUREBOX
                    Dim x1(0) As Integer
                    Call p_im2({20}, {480}, {215}, {0.8}, x1)

                    't_7
                    Call p_t_7({30}, {550}, calc_posx(2, 68, 3, 1), calc_posy(490, 35, 3, 1), {"How many milliliters are needed to make one liter?", "How many centiliters are needed to make one liter?", "How many deciliters are needed to make one liter?"}, 12, {Color.Yellow})

                    '*******************************************************************

                    Call att_scrivi_tab_ucase_t_3({"1000", "100", "10"}, {1, 2, 3}, tt, True)
                End If

            ElseIf sotto_es > 1 Then
                ' Later sub-steps call the same check routine with all-zero arguments instead of
                ' the answer list.
                att_scrivi_tab_ucase_t_3(0, 0, 0, 0)
            End If
            '****************
        End If
    End Sub

    ''' <summary>
    ''' In this matching exercise, three capacity labels are paired with three pictures. The same
    ''' answer array {2, 1, 3} is passed on the first sub-step and on later ones.
    ''' </summary>
    Private Sub esercizio02()
        If ne = 1 Then 'ULTIMI ESERCIZI
            '****************
            If sotto_es = 1 Then
                ' The state is read into stato_es before the second memorizza call, so the test
                ' below uses the value returned ahead of that call.
                Dim stato_es = memorizza(, , , , , , , , , , , True)
                Call memorizza(, , , , , , , , , , , , , True)
                If stato_es = "inizio" Then
                    '----------------------------------------------------------- ГРАФ. ЭЛЕМЕНТЫ
                    Dim cons8 = "Place these containers next to the corresponding card that indicates their capacity."
                    Dim libr8 = spieg_ass_im

                    p_cons8(cons8, 95, 18, 12, 9, True, libr8, 3)

                    Call p_ass_vert_im_11(10, 120, 150, 100, 150, 300, 150, 0.7, 18,
                                          {vbLf & vbLf & "Liter", vbLf & vbLf & "Deciliter", vbLf & vbLf & "Centiliter"}, {217, 216, 218},
                                          {Color.Yellow})
                    '-------------------------------------------------------

                    Call att_ass_im({2, 1, 3}, True)
                End If

            ElseIf sotto_es > 1 Then
                Call att_ass_im({2, 1, 3}, True)
            End If
            '****************
        End If
    End Sub


    Private Sub esercizio03()
        If ne = 1 Then 'ULTIMI ESERCIZI
            '****************
            If sotto_es = 1 Then
                Dim stato_es = memorizza(, , , , , , , , , , , True)
                Call memorizza(, , , , , , , , , , , , , True)
                If stato_es = "inizio" Then
                    '----------------------------------------------------------- ГРАФ. ЭЛЕМЕНТЫ
                    Dim cons8 = "Put these units of measurement in order from the smallest to the largest."
                    Dim libr8 = spieg_ass_im

                    p_cons8(cons8, 95, 18, 12, 9, True, libr8, 3)

                    ' The words appear in the order deciliter, milliliter, liter, centiliter.
                    ' Ranked smallest first they are milliliter 1, centiliter 2, deciliter 3 and
                    ' liter 4, so the expected answer is {3, 1, 4, 2}, one rank per word in list
                    ' order.
                    Call p_ass_vert_l2_12(30, 130, 50, 200, 40, 320, 110, 24,
                                      {"1", "2", "3", "4"}, {"deciliter", "milliliter", "liter", "centiliter"}, {Color.Yellow},
                                      {Color.Magenta, Color.Magenta, Color.Green, Color.Magenta})
                    '-------------------------------------------------------

                    Call att_ass_l2({3, 1, 4, 2})
                End If

            ElseIf sotto_es > 1 Then
                Call att_ass_l2({3, 1, 4, 2})
            End If
            '****************
        End If

    End Sub

    Private Sub esercizio04()
        If ne = 1 Then 'ULTIMI ESERCIZI
            '****************
            If sotto_es = 1 Then
                Dim stato_es = memorizza(, , , , , , , , , , , True)
                Call memorizza(, , , , , , , , , , , , , True)
                If stato_es = "inizio" Then
                    '----------------------------------------------------------- ГРАФ. ЭЛЕМЕНТЫ
                    Dim cons8 = "For each unit of measurement there is a symbol, which is shorter to write. Identify the symbol and place it next to the corresponding unit of measurement."
                    Dim libr8 = spieg_ass_im

                    p_cons8(cons8, 95, 16, 12, 9, True, libr8, 3)

                    ' Each entry of {2, 4, 1, 3} gives the position in the unit list that matches
                    ' the symbol at the same index: cl is centiliter (2), l is liter (4), ml is
                    ' milliliter (1) and dl is deciliter (3).
                    Call p_ass_vert_l2_12(30, 130, 200, 70, 40, 320, 110, 24,
                                      {"milliliter", "centiliter", "deciliter", "liter"},
                                      {"cl", "l", "ml", "dl"}, {Color.Yellow},
                                      {Color.Magenta, Color.Green, Color.Magenta, Color.Magenta})
                    '-------------------------------------------------------

                    Call att_ass_l2({2, 4, 1, 3})
                End If

            ElseIf sotto_es > 1 Then
                Call att_ass_l2({2, 4, 1, 3})
            End If
            '****************
        End If
    End Sub

    Private Sub esercizio05()
        If ne = 1 Then 'ULTIMI ESERCIZI
            '****************
            If sotto_es = 1 Then
                Dim stato_es = memorizza(, , , , , , , , , , , True)
                Call memorizza(, , , , , , , , , , , , , True)
                If stato_es = "inizio" Then
                    '----------------------------------------------------------- ГРАФ. ЭЛЕМЕНТЫ
                    Dim cons8 = "Put these symbols in order from the smallest to the largest."
                    Dim libr8 = spieg_ass_im

                    p_cons8(cons8, 95, 16, 12, 9, True, libr8, 3)

                    ' The symbol list is the same as in exercise 4, so the same array applies.
                    ' Ranking smallest first gives ml 1, cl 2, dl 3 and l 4, which for the order
                    ' cl, l, ml, dl yields {2, 4, 1, 3}.
                    Call p_ass_vert_l2_12(30, 130, 50, 70, 40, 220, 110, 24,
                                      {"1", "2", "3", "4"},
                                      {"cl", "l", "ml", "dl"}, {Color.Yellow},
                                      {Color.Magenta, Color.Green, Color.Magenta, Color.Magenta})
                    '-------------------------------------------------------

                    Call att_ass_l2({2, 4, 1, 3})
                End If

            ElseIf sotto_es > 1 Then
                Call att_ass_l2({2, 4, 1, 3})
            End If
            '****************
        End If
    End Sub

    Private Sub esercizio06()
        If ne = 1 Then 'ULTIMI ESERCIZI
            '****************
            If sotto_es = 1 Then
                Dim stato_es = memorizza(, , , , , , , , , , , True)
                Call memorizza(, , , , , , , , , , , , , True)
                If stato_es = "inizio" Then
                    '----------------------------------------------------------- ГРАФ. ЭЛЕМЕНТЫ
                    Dim cons8 = "Write next to each symbol the name of the unit of measurement it represents."
                    Dim libr8 = spieg_scrivi_tab_t_3

                    ' The four written answers follow the prompt order l, dl, cl, ml, so slots 1
                    ' to 4 expect liter, deciliter, centiliter and milliliter.
                    p_cons8(cons8, 95, 16, 12, 7, True, libr8, 1)

                    '--- ПОДГОТОВКА tb

                    p_t_7({48}, {300}, calc_posx(130, 68, 4, 1), calc_posy(150, 100, 4, 1), {"  l = ", " dl = ", " cl = ", " ml = "}, 24, {Color.Yellow})
                    '-------------------------------------------------------

                    Call att_scrivi_tab_t_3({"liter", "deciliter", "centiliter", "milliliter"}, {1, 2, 3, 4}, tt, True)
                End If

            ElseIf sotto_es > 1 Then
                ' As in exercise 1, later sub-steps pass zeros instead of answers.
                Call att_scrivi_tab_t_3(0, 0, 0, 0)
            End If
            '****************
        End If
    End Sub

    ''' <summary>
    ''' Exercises 7 to 12 have empty bodies; prep_int sets their eserc flags to 0 and ult_eserc to
    ''' 6.
    ''' </summary>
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

    '------------------------------------------------------------------------------

    Sub inizio()
        ' When MainForm.rit is hidden, only p_schermo runs. When it is shown, n_intervento is
        ' cleared and scarica_tutto runs before ritorno dispatches the current exercise.
        Select Case MainForm.rit.Visible
            Case False
                p_schermo()
            Case True
                n_intervento = False
                scarica_tutto()
                ritorno()
        End Select
    End Sub

    Sub prep_int()
        ' Flags 1 to 6 are set to 1 and flags 7 to 12 to 0, matching the six exercises that have
        ' bodies.
        eserc(1) = 1
        eserc(2) = 1
        eserc(3) = 1
        eserc(4) = 1
        eserc(5) = 1
        eserc(6) = 1
        eserc(7) = 0
        eserc(8) = 0
        eserc(9) = 0
        eserc(10) = 0
        eserc(11) = 0
        eserc(12) = 0
        ' ritorno subtracts esercx from ult_eserc, so ult_eserc has to equal the number of the
        ' last active exercise.
        ult_eserc = 6
        esercx = 1
        ne = 1
        sotto_es = 1
        sotto_sotto_es = 1
        numi = 0

        ' Every counter is set before prep_intervento runs, which comes last.
        Call prep_intervento()
    End Sub

    Sub ritorno_int()
        ritorno()
    End Sub
    Private Sub ritorno()
        ' Shows how many exercises remain after the current one: with ult_eserc 6 and esercx 1 the
        ' text is 5, and at esercx 6 it is 0.
        MainForm.conta_es.text = ult_eserc - esercx

        ' A value of esercx outside 1 to 12 matches no case, and nothing runs.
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
