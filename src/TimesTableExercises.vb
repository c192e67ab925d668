''' <summary>
''' Runs timed multiplication drills for the 40, 50 and 60 times tables, first in order and then
''' with the factors shuffled. prep_int marks exercises 1 to 6 as active in eserc, sets esercx to 1
''' and the counters ne, sotto_es and sotto_sotto_es to 1, then calls prep_intervento. ritorno,
''' reached through ritorno_int or inizio, shows how many exercises remain and dispatches on esercx
''' to one exercise routine. Routines 1 to 6 act only while ne is 1: when sotto_es is 1 they set up
''' prompts, answers and a time limit, and when sotto_es is above 1 they call att_calc_vel(0, 0).
''' </summary>
Module TimesTableExercises

    ''' <summary>
    ''' Template shared by exercises 1 to 6, which differ only in prompt text, factor order, answers
    ''' and seconds allowed.
    ''' </summary>
    Private Sub esercizio01()
        If ne = 1 Then
            Select Case sotto_es
                Case 1
                    ' Of the 19 arguments, only the twelfth is True. The setup runs only when the
                    ' call returns "inizio", so any other result leaves the screen as it is.
                    If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                        scarica_es()
                        p_cons8("Do the 40 times table within 60 seconds (read the explanations beside it).", 80, 18, 10, 1, True, spieg_cal_vel, 5)
                        ' Prompts and answers are matched by position, so this array and the
                        ' answer array below must stay the same length and in the same order.
                        p_calc_vel({"40x1=", "40x2=", "40x3=", "40x4=", "40x5=", "40x6=", "40x7=", "40x8=", "40x9=", "40x10="}, 140)
                        ' The first argument is the number of seconds and matches the limit
                        ' written in the prompt above. Each answer is the product of the prompt in
                        ' the same position, for example 40x7= pairs with "280".
                        att_calc_vel(60, {"40", "80", "120", "160", "200", "240", "280", "320", "360", "400"})
                    End If
                ' Any sub-step after the first skips the setup and calls att_calc_vel with zeros.
                Case > 1
                    att_calc_vel(0, 0)
            End Select
        End If
    End Sub

    Private Sub esercizio02()
        If ne = 1 Then
            Select Case sotto_es
                Case 1
                    If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                        scarica_es()
                        p_cons8("Do the 50 times table within 40 seconds (read the explanations beside it).", 80, 18, 10, 1, True, spieg_cal_vel, 5)
                        p_calc_vel({"50x1=", "50x2=", "50x3=", "50x4=", "50x5=", "50x6=", "50x7=", "50x8=", "50x9=", "50x10="}, 140)
                        att_calc_vel(40, {"50", "100", "150", "200", "250", "300", "350", "400", "450", "500"})
                    End If
                Case > 1
                    att_calc_vel(0, 0)
            End Select
        End If
    End Sub

    Private Sub esercizio03()
        If ne = 1 Then
            Select Case sotto_es
                Case 1
                    If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                        scarica_es()
                        p_cons8("Do the 60 times table within 60 seconds (read the explanations beside it).", 80, 18, 10, 1, True, spieg_cal_vel, 5)
                        p_calc_vel({"60x1=", "60x2=", "60x3=", "60x4=", "60x5=", "60x6=", "60x7=", "60x8=", "60x9=", "60x10="}, 140)
                        att_calc_vel(60, {"60", "120", "180", "240", "300", "360", "420", "480", "540", "600"})
                    End If
                Case > 1
                    att_calc_vel(0, 0)
            End Select
        End If
    End Sub

    ''' <summary>
    ''' The shuffled exercises use the factor order 3, 8, 5, 1, 7, 10, 2, 6, 4, 9. Exercises 5 and 6
    ''' use the same order.
    ''' </summary>
    Private Sub esercizio04()
        If ne = 1 Then
            Select Case sotto_es
                Case 1
                    If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                        scarica_es()
                        p_cons8("Do the skipped 40 times table within 120 seconds (read the explanations beside it).", 80, 18, 10, 1, True, spieg_cal_vel, 5)
                        p_calc_vel({"40x3=", "40x8=", "40x5=", "40x1=", "40x7=", "40x10=", "40x2=", "40x6=", "40x4=", "40x9="}, 140)
                        ' The answers follow the shuffled order: 40x3= comes first, so "120" comes
                        ' first.
                        att_calc_vel(120, {"120", "320", "200", "40", "280", "400", "80", "240", "160", "360"})
                    End If
                Case > 1
                    att_calc_vel(0, 0)
            End Select
        End If
    End Sub

    Private Sub esercizio05()
        If ne = 1 Then
            Select Case sotto_es
                Case 1
                    If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                        scarica_es()
                        p_cons8("Do the skipped 50 times table within 90 seconds (read the explanations beside it).", 80, 18, 10, 1, True, spieg_cal_vel, 5)
                        p_calc_vel({"50x3=", "50x8=", "50x5=", "50x1=", "50x7=", "50x10=", "50x2=", "50x6=", "50x4=", "50x9="}, 140)
                        ' The limit here is 90 seconds, while exercises 4 and 6 allow 120.
                        att_calc_vel(90, {"150", "400", "250", "50", "350", "500", "100", "300", "200", "450"})
                    End If
                Case > 1
                    att_calc_vel(0, 0)
            End Select
        End If
    End Sub

    Private Sub esercizio06()
        If ne = 1 Then
            Select Case sotto_es
                Case 1
                    If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                        scarica_es()
                        p_cons8("Do the skipped 60 times table within 120 seconds (read the explanations beside it).", 80, 18, 10, 1, True, spieg_cal_vel, 5)
                        p_calc_vel({"60x3=", "60x8=", "60x5=", "60x1=", "60x7=", "60x10=", "60x2=", "60x6=", "60x4=", "60x9="}, 140)
                        att_calc_vel(120, {"180", "480", "300", "60", "420", "600", "120", "360", "240", "540"})
                    End If
                Case > 1
                    att_calc_vel(0, 0)
            End Select
        End If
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
    ''' Chooses between two paths depending on whether MainForm.rit is visible.
    ''' </summary>
    Public Sub inizio()
        Select Case MainForm.rit.Visible
            Case False
                p_schermo()
            ' If rit is visible, n_intervento is reset to 0 and scarica_tutto runs before ritorno,
            ' so the exercise selected by esercx is run again.
            Case True
                n_intervento = 0
                scarica_tutto()
                ritorno()
        End Select
    End Sub

    ''' <summary>
    ''' Must run before ritorno, because the exercise routines check ne and sotto_es, which are set
    ''' here.
    ''' </summary>
    Public Sub prep_int()
        'dimensiono eserc così a eserc(0) c'è il num di interventi e poi ogni es attivato con num di eserc. stoppati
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
        ' Matches the six exercises marked 1 above.
        ult_eserc = 6
        esercx = 1
        ne = 1 'progressivo n.esercizio
        sotto_es = 1
        sotto_sotto_es = 1
        numi = 0

        prep_intervento()

    End Sub

    Public Sub ritorno_int()
        ritorno()
    End Sub

    Private Sub ritorno()
        ' Shows the number of exercises left after the current one. With ult_eserc 6 and esercx 1
        ' it shows 5, and on the last exercise it shows 0.
        MainForm.conta_es.text = ult_eserc - esercx
        ' A value of esercx outside 1 to 12 matches no case, so nothing runs and only the counter
        ' above changes.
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

            ' The routines for exercises 7 to 12 contain no statements, so these cases do nothing.
            ' prep_int also leaves those exercises at 0 in eserc.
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
