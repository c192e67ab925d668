''' <summary>
''' Runs a series of timed drills on the 10, 20 and 30 times tables, first in order and then in a
''' fixed shuffled order, and keeps track of which drill comes next. prep_int sets the exercise
''' flags and counters to the first drill and then hands over to prep_intervento. inizio, the action
''' of the next button, either calls p_schermo or resets n_intervento and goes through ritorno.
''' ritorno shows how many drills remain and uses esercx to pick one esercizioNN routine. That
''' routine branches on ne and sotto_es, which are shared variables declared outside this module.
''' </summary>
Module MultiplicationExercises3 ' 8 tabelline
    Private Sub esercizio01()
        ' Only ne = 1 is handled, so any other value makes this routine do nothing.
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        ' The drill is set up only when this call, with True as its twelfth
                        ' argument, returns "inizio"; any other result leaves the pass without
                        ' effect.
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            scarica_es()
                            p_cons8("Do the 10 times table within 20 seconds (read the explanations beside).", 80, 18, 10, 1, True, spieg_cal_vel, 5)
                            ' The ten prompts are passed in the order they are shown, and the
                            ' answer array below must keep that same order.
                            p_calc_vel({"10x1=", "10x2=", "10x3=", "10x4=", "10x5=", "10x6=", "10x7=", "10x8=", "10x9=", "10x10="}, 140)
                            ' The first argument matches the seconds in the prompt, 20 here, and
                            ' answers pair one-for-one with the prompts, so "10x3=" pairs with
                            ' "30".
                            att_calc_vel(20, {"10", "20", "30", "40", "50", "60", "70", "80", "90", "100"})
                        End If
                    Case Is > 1
                        ' From the second sub-step onward the drill is not rebuilt and
                        ' att_calc_vel gets zeros instead; a sotto_es of 0 or less matches neither
                        ' case.
                        att_calc_vel(0, 0)
                End Select
        End Select
    End Sub
    Private Sub esercizio02()
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            scarica_es()
                            p_cons8("Do the 20 times table within 40 seconds. The 20 times table is done like the 2 times table by adding a final zero.", 80, 18, 10, 1, True, spieg_cal_vel, 5)
                            p_calc_vel({"20x1=", "20x2=", "20x3=", "20x4=", "20x5=", "20x6=", "20x7=", "20x8=", "20x9=", "20x10="}, 150)
                            ' The limit is 40 seconds as stated in the prompt, and each answer is
                            ' 20 times the multiplier in the same position, so 20x7 gives "140".
                            att_calc_vel(40, {"20", "40", "60", "80", "100", "120", "140", "160", "180", "200"})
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
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            scarica_es()
                            p_cons8("Do the 30 times table within 40 seconds (it is done like the 3 times table by adding a final zero).", 80, 18, 10, 1, True, spieg_cal_vel, 5)
                            p_calc_vel({"30x1=", "30x2=", "30x3=", "30x4=", "30x5=", "30x6=", "30x7=", "30x8=", "30x9=", "30x10="}, 150)
                            att_calc_vel(40, {"30", "60", "90", "120", "150", "180", "210", "240", "270", "300"})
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
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            scarica_es()
                            p_cons8("Do the 10 times table (skipped) within 30 seconds.", 80, 18, 10, 1, True, spieg_cal_vel, 5)
                            ' The multipliers come in the fixed order 5, 2, 4, 1, 6, 9, 7, 8, 3,
                            ' 10, and exercises 5 and 6 reuse that order.
                            p_calc_vel({"10x5=", "10x2=", "10x4=", "10x1=", "10x6=", "10x9=", "10x7=", "10x8=", "10x3=", "10x10="}, 150)
                            ' The answers follow the shuffled prompts, so "50" comes first for
                            ' 10x5 and "10" fourth for 10x1, with a 30-second limit.
                            att_calc_vel(30, {"50", "20", "40", "10", "60", "90", "70", "80", "30", "100"})
                        End If
                    Case Is > 1
                        att_calc_vel(0, 0)
                End Select
        End Select
    End Sub
    Private Sub esercizio05()
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            scarica_es()
                            p_cons8("Do the 20 times table (skipped) within 50 seconds.", 80, 18, 10, 1, True, spieg_cal_vel, 5)
                            p_calc_vel({"20x5=", "20x2=", "20x4=", "20x1=", "20x6=", "20x9=", "20x7=", "20x8=", "20x3=", "20x10="}, 150)
                            ' Position six holds 20x9, so its answer is "180"; the 50 matches the
                            ' seconds in the prompt.
                            att_calc_vel(50, {"100", "40", "80", "20", "120", "180", "140", "160", "60", "200"})
                        End If
                    Case Is > 1
                        att_calc_vel(0, 0)
                End Select
        End Select
    End Sub
    Private Sub esercizio06()
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            scarica_es()
                            p_cons8("Do the 30 times table (skipped) within 60 seconds.", 80, 18, 10, 1, True, spieg_cal_vel, 5)
                            p_calc_vel({"30x5=", "30x2=", "30x4=", "30x1=", "30x6=", "30x9=", "30x7=", "30x8=", "30x3=", "30x10="}, 150)
                            ' The fifth prompt is 30x6, giving "180", and the time limit is 60
                            ' seconds.
                            att_calc_vel(60, {"150", "60", "120", "30", "180", "270", "210", "240", "90", "300"})
                        End If
                    Case Is > 1
                        att_calc_vel(0, 0)
                End Select
        End Select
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
        ' azione del pulsante successivo
        If MainForm.rit.Visible = False Then
            ' When MainForm.rit is hidden the button only calls p_schermo and stops here.
            p_schermo()
            Exit Sub
        Else
            If MainForm.rit.Visible = True Then
                ' In the visible case n_intervento is reset to 0 before scarica_tutto and ritorno
                ' run.
                n_intervento = 0
                scarica_tutto()
                ritorno()
                Exit Sub
            End If
        End If
    End Sub
    Public Sub prep_int()
        'obbligatorio
        eserc(1) = 1
        eserc(2) = 1
        eserc(3) = 1
        eserc(4) = 1
        eserc(5) = 1
        eserc(6) = 1
        ' Exercises 7 to 12 are flagged 0 while 1 to 6 are flagged 1, matching the ult_eserc of 6
        ' set below.
        eserc(7) = 0
        eserc(8) = 0
        eserc(9) = 0
        eserc(10) = 0
        eserc(11) = 0
        eserc(12) = 0
        ult_eserc = 6 'esercx massimo
        ' With esercx, ne and sotto_es all at 1, a call to ritorno at this point would route to
        ' esercizio01 and into its set-up branch.
        esercx = 1
        ne = 1
        sotto_es = 1
        sotto_sotto_es = 1
        numi = 0
        ' prep_intervento is called last, after every value above has been assigned.
        prep_intervento()
    End Sub
    Public Sub ritorno_int()
        ' This is the public entry point, and it only forwards to the private ritorno.
        ritorno()
    End Sub
    Private Sub ritorno()
        '   con il ritorno all'interv.chiamante
        MainForm.conta_es.text = ult_eserc - esercx
        ' An esercx outside 1 to 12 matches no case, so nothing is dispatched.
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
