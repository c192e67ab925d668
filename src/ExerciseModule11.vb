''' <summary>
''' Runs a sequence of timed times-table drills, each giving ten multiplication prompts together
''' with their answers. prep_int marks exercises 1 to 4 as active in eserc, sets ult_eserc to 4 and
''' resets the cursors esercx, ne, sotto_es, sotto_sotto_es and numi before calling prep_intervento.
''' inizio and ritorno_int both reach ritorno, which updates the conta_es counter and dispatches on
''' esercx to the matching esercizio routine. Each routine reads the shared ne and sotto_es to
''' choose its step. On sub-step 1 it sets up the drill when memorizza returns "inizio", and on any
''' later sub-step it calls att_calc_vel with zeros.
''' </summary>
Module ExerciseModule11
    Private Sub esercizio01()
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        ' Setup runs only when memorizza returns "inizio"; any other result leaves
                        ' this sub-step doing nothing.
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            p_cons8("Do the skipped 6 times table within 40 seconds (read the explanations beside it).", 80, 18, 10, 1, True, spieg_cal_vel, 5)
                            ' The prompts are not in 1-to-10 order, and the answer array below
                            ' must follow the same order: "6x4=" at index 0 pairs with "24" at
                            ' index 0.
                            p_calc_vel({"6x4=", "6x2=", "6x5=", "6x9=", "6x8=", "6x6=", "6x7=", "6x3=", "6x1=", "6x10="}, 120)
                            ' The 40 matches the "within 40 seconds" in the message text, so
                            ' change both together.
                            att_calc_vel(40, {"24", "12", "30", "54", "48", "36", "42", "18", "6", "60"})
                        End If
                    Case Is > 1
                        ' Every sub-step after the first comes here and passes zeros instead of a
                        ' time and an answer array.
                        att_calc_vel(0, 0)
                End Select
        End Select
    End Sub
    Private Sub esercizio02()
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            p_cons8("Do the skipped 7 times table within 40 seconds (read the explanations beside it).", 80, 18, 10, 1, True, spieg_cal_vel, 5)
                            p_calc_vel({"7x4=", "7x2=", "7x5=", "7x9=", "7x8=", "7x6=", "7x7=", "7x3=", "7x1=", "7x10="}, 120)
                            att_calc_vel(40, {"28", "14", "35", "63", "56", "42", "49", "21", "7", "70"})
                        End If
                    Case Is > 1
                        att_calc_vel(0, 0)
                End Select
        End Select
    End Sub
    Private Sub esercizio03()
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            p_cons8("Do the skipped 8 times table within 40 seconds (read the explanations beside it).", 80, 18, 10, 1, True, spieg_cal_vel, 5)
                            ' This table starts from 8x8 and uses its own order, unlike the 6, 7
                            ' and 9 tables, which share one order.
                            p_calc_vel({"8x8=", "8x4=", "8x5=", "8x1=", "8x3=", "8x6=", "8x2=", "8x10=", "8x7=", "8x9="}, 120)
                            ' "8x1=" sits at index 3, so "8" must also sit at index 3; reordering
                            ' only one of the two arrays breaks the pairing.
                            att_calc_vel(40, {"64", "32", "40", "8", "24", "48", "16", "80", "56", "72"})
                        End If
                    Case Is > 1
                        att_calc_vel(0, 0)
                End Select
        End Select
    End Sub
    Private Sub esercizio04()
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            p_cons8("Do the skipped 9 times table within 40 seconds (read the explanations beside it).", 80, 18, 10, 1, True, spieg_cal_vel, 5)
                            p_calc_vel({"9x4=", "9x2=", "9x5=", "9x9=", "9x8=", "9x6=", "9x7=", "9x3=", "9x1=", "9x10="}, 120)
                            att_calc_vel(40, {"36", "18", "45", "81", "72", "54", "63", "27", "9", "90"})
                        End If
                    Case Is > 1
                        att_calc_vel(0, 0)
                End Select
        End Select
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

    Public Sub inizio()
        ' The visibility of MainForm.rit chooses between calling p_schermo and resetting and
        ' resuming through ritorno.
        Select Case MainForm.rit.Visible
            Case False
                p_schermo()
            Case True
                ' n_intervento is set back to 0 before scarica_tutto and ritorno run.
                n_intervento = 0
                scarica_tutto()
                ritorno()
        End Select
    End Sub

    Public Sub prep_int()
        'prepariamo gli esercizi come da programma
        'esercizi 1,2,3,4
        eserc(1) = 1
        eserc(2) = 1
        eserc(3) = 1
        eserc(4) = 1
        ' Entries 5 to 12 are set to 0, which matches ult_eserc being 4 below.
        eserc(5) = 0
        eserc(6) = 0
        eserc(7) = 0
        eserc(8) = 0
        eserc(9) = 0
        eserc(10) = 0
        eserc(11) = 0
        eserc(12) = 0

        'ultimo eserc
        ult_eserc = 4

        'Stabiliamo l'esercizio iniziale
        esercx = 1
        ne = 1
        sotto_es = 1
        sotto_sotto_es = 1
        ' All of these cursors are reset before the prep_intervento call that follows.
        numi = 0
        'abbiamo finito, creiamo gli oggetti
        prep_intervento()
    End Sub
    Public Sub ritorno_int()
        'eseguiamo l'intervento senza dover preparare cose nuove
        ritorno()
    End Sub

    Private Sub ritorno()
        ' This shows how many exercises remain after the current one. With ult_eserc 4 and esercx
        ' 1 it shows 3, and on exercise 4 it shows 0.
        MainForm.conta_es.text = ult_eserc - esercx
        ' A value of esercx outside 1 to 12 matches no case, so nothing is dispatched.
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
