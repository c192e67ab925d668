''' <summary>
''' Runs three gram-conversion exercises: grams to decigrams, grams to centigrams and grams to
''' milligrams. prep_int fills the exercise table and resets the counters, and ritorno picks the
''' exercise sub from esercx. Inside each exercise the shared ne value chooses the step and sotto_es
''' chooses the sub-step. Step 1 is a fill-in table of equivalences, and step 2 is a multiple-choice
''' question about which operation was used. The screen is built only on sub-step 1, and only when
''' memorizza returns "inizio". Any later sub-step only calls the checking routine again.
''' </summary>
Module ExerciseController5

    ''' <summary>
    ''' Grams to decigrams. The table answers are the gram values times 10, and the correct choice
    ''' in step 2 is the first button.
    ''' </summary>
    Private Sub esercizio01()
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        ' memorizza gets only its twelfth argument, True. The widgets below are
                        ' created only when it returns "inizio", so a repeated call on this
                        ' sub-step draws nothing.
                        Dim xx = memorizza(, , , , , , , , , , , True)
                        If xx = "inizio" Then
                            ' Step 1 calls scarica_es before it draws anything. The step 2 branch
                            ' does not call it.
                            scarica_es()
                            Dim r2, r1, r3, im_domanda, sfondo, grado_scurim
                            Dim im, im_pos1, im_pos2, delta

                            Dim testo0 = "Remember that one gram is equal to 10 decigrams. Complete the following equivalences. (The first one is already solved.)"
                            ' The instruction text goes to p_cons8 together with
                            ' spieg_scrivi_tab_mezzo_t_6, and the final argument 1 differs from
                            ' the 3 used in step 2.
                            Dim testo1 = spieg_scrivi_tab_mezzo_t_6
                            p_cons8(testo0, 110, 18, 10, 3, True, testo1, 1)

                            ' r1 is a one-element Integer array (index 0 only) that goes to p_im2
                            ' with the image position, size and delta arrays.
                            r1 = New Integer(0) {}
                            im_pos1 = {400, 400}
                            im_pos2 = {350, 450}
                            delta = {0.8}
                            im_domanda = {278, 275}
                            p_im2(im_pos1, im_pos2, im_domanda, delta, r1)

                            Dim testo2, tt, txy
                            Dim x1 = "1  g  = 10 dg"
                            Dim x2 = "3  g  = .. dg"
                            Dim x3 = "8  g  = .. dg"
                            Dim x4 = "10 g  = .. dg"
                            Dim x6 = "11 g  = .. dg"
                            Dim x7 = "12 g  = .. dg"
                            Dim x8 = "17 g  = .. dg"
                            Dim x9 = "25 g  = .. dg"
                            ' There are eight rows, and the first one already holds its answer.
                            ' The names skip x5, but the array order is what sets the row order.
                            testo2 = {x1, x2, x3, x4, x6, x7, x8, x9}
                            tt = {250}
                            txy = {40}
                            ' The count 8 passed to calc_posx and calc_posy equals the number of
                            ' rows in testo2.
                            im_pos1 = calc_posx(10, 50, 8, 1)
                            im_pos2 = calc_posy(130, 50, 8, 1)
                            Dim col
                            col = {Color.Yellow}
                            testo1 = testo2
                            r2 = {18}
                            p_t_7_bis(txy, tt, im_pos1, im_pos2, testo1, r2, col)

                            ' These seven answers fill rows 2 to 8 in order. For example, row 2 is
                            ' "3  g  = .. dg", and 3 × 10 gives "30". Row 8 is "25 g  = .. dg",
                            ' and 25 × 10 gives "250".
                            testo1 = {"30", "80", "100", "110", "120", "170", "250"}
                            ' These are the row numbers the answers belong to. Row 1 is left out
                            ' because it is already solved. r1, c2 and vv each hold seven entries,
                            ' one per unsolved row.
                            r1 = {2, 3, 4, 5, 6, 7, 8}
                            Dim c2 = New String(6) {"xxx", "xxx", "xxx", "xxx", "xxx", "xxx", "xxx"}
                            Dim vv = {2, 2, 2, 2, 2, 2, 2}
                            ' The table width passed here is variabili_public.tt, not the local tt
                            ' set to {250} above.
                            att_scrivi_tab_mezzo_t_6(testo1, r1, variabili_public.tt, c2, vv, True)

                        End If
                    ' After the first sub-step the checker is called with zeros in place of the
                    ' answer data. The answers are supplied only when the table is first built.
                    Case Is > 1
                        att_scrivi_tab_mezzo_t_6(0, 0, 0, 0, 0, 0)

                End Select
            ' This step asks which operation turned grams into decigrams. It draws no image and
            ' does not call scarica_es.
            Case 2
                Select Case sotto_es
                    Case 1
                        Dim xx = memorizza(, , , , , , , , , , , True)

                        If xx = "inizio" Then
                            Dim testo0 = "I REFLECT: what operation did I perform to convert between grams and decigrams? Choose the button with the correct answer."
                            Dim testo1 = ""
                            p_cons8(testo0, 110, 14, 10, 3, True, testo1, 3)

                            Dim t3 = {180}
                            Dim rig3 = {60}
                            Dim x1, y1
                            ' This places one row of three buttons, and each button is 180 wide to
                            ' match t3.
                            x1 = calc_posx(5, 180, 1, 3)
                            y1 = calc_posy(530, 60, 1, 3)
                            Dim testo4 = {"I multiplied by 10.", "I multiplied by 100.", "I multiplied by 1000."}
                            Dim decimali4 = 12
                            p_c_6(rig3, t3, x1, y1, decimali4, testo4)
                            att_risposte_c({1}, False)
                        End If
                    ' Later sub-steps check again against the same answer without redrawing the
                    ' buttons.
                    Case > 1
                        att_risposte_c({1}, False)

                End Select

        End Select

    End Sub
    ''' <summary>
    ''' Grams to centigrams. It has the same layout as exercise 1, but the factor is 100 and the
    ''' correct choice is the second button.
    ''' </summary>
    Private Sub esercizio02()
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        Dim xx = memorizza(, , , , , , , , , , , True)
                        If xx = "inizio" Then
                            scarica_es()
                            Dim r2, r1, r3, im_domanda, sfondo, grado_scurim
                            Dim im, im_pos1, im_pos2, delta

                            Dim testo0 = "Remember that one gram is equal to 100 centigrams. Complete the following equivalences. (The first one is already solved.)"
                            Dim testo1 = spieg_scrivi_tab_mezzo_t_6
                            p_cons8(testo0, 110, 18, 10, 3, True, testo1, 1)

                            r1 = New Integer(0) {}
                            im_pos1 = {400, 400}
                            im_pos2 = {350, 450}
                            delta = {0.8}
                            ' Only the second value of im_domanda changes across the three
                            ' exercises: 275, 276, 277.
                            im_domanda = {278, 276}
                            p_im2(im_pos1, im_pos2, im_domanda, delta, r1)

                            Dim testo2, tt, txy
                            Dim x1 = "1  g  = 100 cg"
                            Dim x2 = "3  g  = .. cg"
                            Dim x3 = "8  g  = .. cg"
                            Dim x4 = "10 g  = .. cg"
                            Dim x6 = "11 g  = .. cg"
                            Dim x7 = "12 g  = .. cg"
                            Dim x8 = "17 g  = .. cg"
                            Dim x9 = "25 g  = .. cg"
                            testo2 = {x1, x2, x3, x4, x6, x7, x8, x9}
                            tt = {250}
                            txy = {40}
                            im_pos1 = calc_posx(10, 50, 8, 1)
                            im_pos2 = calc_posy(130, 50, 8, 1)
                            Dim col
                            col = {Color.Yellow}
                            testo1 = testo2
                            r2 = {18}
                            p_t_7_bis(txy, tt, im_pos1, im_pos2, testo1, r2, col)

                            ' Each answer is the gram value times 100. For example, row 2 "3  g  =
                            ' .. cg" expects "300", and row 8 "25 g  = .. cg" expects "2500".
                            testo1 = {"300", "800", "1000", "1100", "1200", "1700", "2500"}
                            r1 = {2, 3, 4, 5, 6, 7, 8}
                            Dim c2 = New String(6) {"xxx", "xxx", "xxx", "xxx", "xxx", "xxx", "xxx"}
                            Dim vv = {2, 2, 2, 2, 2, 2, 2}
                            att_scrivi_tab_mezzo_t_6(testo1, r1, variabili_public.tt, c2, vv, True)

                        End If
                    Case Is > 1
                        ' Later sub-steps call the checker with zeros, just as in exercise 1.
                        att_scrivi_tab_mezzo_t_6(0, 0, 0, 0, 0, 0)

                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        Dim xx = memorizza(, , , , , , , , , , , True)

                        If xx = "inizio" Then
                            Dim testo0 = "I REFLECT: what operation did I perform to convert between grams and centigrams? Choose the button with the correct answer."
                            Dim testo1 = ""
                            p_cons8(testo0, 110, 14, 10, 3, True, testo1, 3)

                            Dim t3 = {180}
                            Dim rig3 = {60}
                            Dim x1, y1
                            x1 = calc_posx(5, 180, 1, 3)
                            y1 = calc_posy(530, 60, 1, 3)
                            Dim testo4 = {"I multiplied by 10.", "I multiplied by 100.", "I multiplied by 1000."}
                            Dim decimali4 = 12
                            p_c_6(rig3, t3, x1, y1, decimali4, testo4)
                            att_risposte_c({2}, False)
                        End If
                    Case > 1
                        att_risposte_c({2}, False)

                End Select

        End Select
    End Sub


    ''' <summary>
    ''' Grams to milligrams. It has the same layout again, with a factor of 1000 and the third
    ''' button as the correct choice.
    ''' </summary>
    Private Sub esercizio03()
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        Dim xx = memorizza(, , , , , , , , , , , True)
                        If xx = "inizio" Then
                            scarica_es()
                            Dim r2, r1, r3, im_domanda, sfondo, grado_scurim
                            Dim im, im_pos1, im_pos2, delta

                            Dim testo0 = "Remember that one gram is equal to 1000 milligrams. Complete the following equivalences. (The first one is already solved.)"
                            Dim testo1 = spieg_scrivi_tab_mezzo_t_6
                            p_cons8(testo0, 110, 18, 10, 3, True, testo1, 1)

                            r1 = New Integer(0) {}
                            im_pos1 = {400, 400}
                            im_pos2 = {350, 450}
                            delta = {0.8}
                            im_domanda = {278, 277}
                            p_im2(im_pos1, im_pos2, im_domanda, delta, r1)

                            Dim testo2, tt, txy
                            Dim x1 = "1  g  = 1000 mg"
                            Dim x2 = "3  g  = .. mg"
                            Dim x3 = "8  g  = .. mg"
                            Dim x4 = "10 g  = .. mg"
                            Dim x6 = "11 g  = .. mg"
                            Dim x7 = "12 g  = .. mg"
                            Dim x8 = "17 g  = .. mg"
                            Dim x9 = "25 g  = .. mg"
                            testo2 = {x1, x2, x3, x4, x6, x7, x8, x9}
                            tt = {250}
                            txy = {40}
                            im_pos1 = calc_posx(10, 50, 8, 1)
                            im_pos2 = calc_posy(130, 50, 8, 1)
                            Dim col
                            col = {Color.Yellow}
                            testo1 = testo2
                            r2 = {18}
                            p_t_7_bis(txy, tt, im_pos1, im_pos2, testo1, r2, col)

                            ' Each answer is the gram value times 1000. For example, row 4 "10 g
                            ' = .. mg" expects "10000", and row 8 "25 g  = .. mg" expects "25000".
                            testo1 = {"3000", "8000", "10000", "11000", "12000", "17000", "25000"}
                            r1 = {2, 3, 4, 5, 6, 7, 8}
                            Dim c2 = New String(6) {"xxx", "xxx", "xxx", "xxx", "xxx", "xxx", "xxx"}
                            Dim vv = {2, 2, 2, 2, 2, 2, 2}
                            att_scrivi_tab_mezzo_t_6(testo1, r1, variabili_public.tt, c2, vv, True)

                        End If
                    Case Is > 1
                        att_scrivi_tab_mezzo_t_6(0, 0, 0, 0, 0, 0)

                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        Dim xx = memorizza(, , , , , , , , , , , True)

                        If xx = "inizio" Then
                            Dim testo0 = "I REFLECT: what operation did I perform to convert between grams and milligrams? Choose the button with the correct answer."
                            Dim testo1 = ""
                            p_cons8(testo0, 110, 14, 10, 3, True, testo1, 3)

                            Dim t3 = {180}
                            Dim rig3 = {60}
                            Dim x1, y1
                            x1 = calc_posx(5, 180, 1, 3)
                            y1 = calc_posy(530, 60, 1, 3)
                            Dim testo4 = {"I multiplied by 10.", "I multiplied by 100.", "I multiplied by 1000."}
                            Dim decimali4 = 12
                            p_c_6(rig3, t3, x1, y1, decimali4, testo4)
                            att_risposte_c({3}, False)
                        End If
                    Case > 1
                        ' Later sub-steps check again against answer 3 without redrawing.
                        att_risposte_c({3}, False)

                End Select

        End Select
    End Sub

    ''' <summary>
    ''' Exercises 4 to 12 have no body. ritorno can still dispatch to them, and prep_int gives each
    ''' of them 0 in eserc.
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
    ''' When MainForm.rit is visible, this clears n_intervento, calls scarica_tutto and then runs
    ''' the current exercise through ritorno. Otherwise it hands over to
    ''' ExercisePresenter.p_schermo.
    ''' </summary>
    Sub inizio()
        Dim yy As Boolean
        yy = MainForm.rit.Visible
        If yy = True Then
            n_intervento = 0
            scarica_tutto()
            ritorno()
        Else
            ExercisePresenter.p_schermo()
        End If
    End Sub

    Sub prep_int()
        ' Exercises 1 to 3 get 2, matching the two ne cases each one handles. Slots 4 to 12 get 0,
        ' and their subs have no body.
        eserc(1) = 2
        eserc(2) = 2
        eserc(3) = 2
        eserc(4) = 0
        eserc(5) = 0
        eserc(6) = 0
        eserc(7) = 0
        eserc(8) = 0
        eserc(9) = 0
        eserc(10) = 0
        eserc(11) = 0
        eserc(12) = 0

        ' ult_eserc marks the last exercise in use. ritorno uses it to compute how many exercises
        ' remain.
        ult_eserc = 3

        ' The position is reset to exercise 1, step 1, sub-step 1 before
        ' ExercisePresenter.prep_intervento is called.
        esercx = 1
        ne = 1
        sotto_es = 1
        sotto_sotto_es = 1
        numi = 0
        ExercisePresenter.prep_intervento()
    End Sub

    ''' <summary>
    ''' This is the public entry point to the private ritorno.
    ''' </summary>
    Sub ritorno_int()
        ritorno()
    End Sub
    Private Sub ritorno()
        ' The counter shows how many exercises come after the current one. With ult_eserc = 3, it
        ' shows 2 on exercise 1 and 0 on exercise 3.
        MainForm.conta_es.text = ult_eserc - esercx
        ' An esercx value outside 1 to 12 matches no case, so nothing runs.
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
