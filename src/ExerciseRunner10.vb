''' <summary>
''' Drives a sequence of timed times-table drills, choosing one by the exercise index esercx and
''' running it in stages. prep_int resets the shared counters and per-exercise flags, then calls
''' prep_intervento. inizio and ritorno_int later come back in through ritorno, which shows how many
''' exercises remain and dispatches on esercx. Each drill body checks the module-level ne and
''' sotto_es. On its first stage it calls memorizza and, on an "inizio" result, shows a prompt, lays
''' out ten question labels and starts att_calc_vel with a time limit and the matching answers.
''' Later stages call att_calc_vel(0, 0).
''' </summary>
Module ExerciseRunner10
    ''' <summary>
    ''' Acts only while ne is 1. Any other value, or a sotto_es below 1, matches no case and does
    ''' nothing.
    ''' </summary>
    Private Sub esercizio01()
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        ' The twelfth argument is True and all others are Nothing. Setup goes
                        ' ahead only when the call returns "inizio"; any other status skips the
                        ' stage and shows nothing.
                        Dim stato = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                        If stato = "inizio" Then
                            scarica_es()
                            p_cons8("Do the 70 times table within 60 seconds (read the explanations beside it).", 80, 18, 10, 1, True, spieg_cal_vel, 5)
                            ' The ten labels are in ascending table order. The 140 is passed
                            ' unchanged by every drill.
                            p_calc_vel({"70x1=", "70x2=", "70x3=", "70x4=", "70x5=", "70x6=", "70x7=", "70x8=", "70x9=", "70x10="}, 140)
                            ' Answers line up with labels by position, so entry i must be the
                            ' product asked in label i. For example, "70x4=" sits at index 3 and
                            ' so does "280". The 60 matches the 60 seconds stated in the prompt.
                            att_calc_vel(60, {"70", "140", "210", "280", "350", "420", "490", "560", "630", "700"})
                        End If
                    Case Is > 1
                        ' Every later sub-stage ends up here with zeros for both arguments, in
                        ' place of a limit and an answer list.
                        att_calc_vel(0, 0)
                End Select
        End Select
    End Sub
    Private Sub esercizio02()
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        Dim stato = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                        If stato = "inizio" Then
                            scarica_es()
                            p_cons8("Do the 80 times table within 60 seconds (read the explanations beside it).", 80, 18, 10, 1, True, spieg_cal_vel, 5)
                            p_calc_vel({"80x1=", "80x2=", "80x3=", "80x4=", "80x5=", "80x6=", "80x7=", "80x8=", "80x9=", "80x10="}, 140)
                            ' Follows the same pattern as the 70 table. Each entry is 80 times its
                            ' label's multiplier: index 5, "80x6=", expects "480".
                            att_calc_vel(60, {"80", "160", "240", "320", "400", "480", "560", "640", "720", "800"})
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
                        Dim stato = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                        If stato = "inizio" Then
                            scarica_es()
                            p_cons8("Do the 90 times table within 60 seconds (read the explanations beside it).", 80, 18, 10, 1, True, spieg_cal_vel, 5)
                            p_calc_vel({"90x1=", "90x2=", "90x3=", "90x4=", "90x5=", "90x6=", "90x7=", "90x8=", "90x9=", "90x10="}, 140)
                            att_calc_vel(60, {"90", "180", "270", "360", "450", "540", "630", "720", "810", "900"})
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
                        Dim stato = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                        If stato = "inizio" Then
                            scarica_es()
                            ' Skipped drills double the limit to 120 seconds, matching the 120
                            ' passed to att_calc_vel below.
                            p_cons8("Do the skipped 70 times table within 120 seconds (read the explanations beside it).", 80, 18, 10, 1, True, spieg_cal_vel, 5)
                            ' The multipliers come in the order 3, 8, 5, 1, 7, 10, 2, 6, 4, 9, and
                            ' the 80 and 90 drills use the same order.
                            p_calc_vel({"70x3=", "70x8=", "70x5=", "70x1=", "70x7=", "70x10=", "70x2=", "70x6=", "70x4=", "70x9="}, 140)
                            ' Answers follow the shuffled label order, not ascending order: index
                            ' 1 is "70x8=", so it holds "560". Reordering one list without the
                            ' other makes the check expect the wrong products.
                            att_calc_vel(120, {"210", "560", "350", "70", "490", "700", "140", "420", "280", "630"})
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
                        Dim stato = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                        If stato = "inizio" Then
                            scarica_es()
                            p_cons8("Do the skipped 80 times table within 120 seconds (read the explanations beside it).", 80, 18, 10, 1, True, spieg_cal_vel, 5)
                            p_calc_vel({"80x3=", "80x8=", "80x5=", "80x1=", "80x7=", "80x10=", "80x2=", "80x6=", "80x4=", "80x9="}, 140)
                            att_calc_vel(120, {"240", "640", "400", "80", "560", "800", "160", "480", "320", "720"})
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
                        Dim stato = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                        If stato = "inizio" Then
                            scarica_es()
                            p_cons8("Do the skipped 90 times table within 120 seconds (read the explanations beside it).", 80, 18, 10, 1, True, spieg_cal_vel, 5)
                            p_calc_vel({"90x3=", "90x8=", "90x5=", "90x1=", "90x7=", "90x10=", "90x2=", "90x6=", "90x4=", "90x9="}, 140)
                            ' For example, index 3, "90x1=", expects "90", and index 9, "90x9=",
                            ' expects "810".
                            att_calc_vel(120, {"270", "720", "450", "90", "630", "900", "180", "540", "360", "810"})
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
    ''' <summary>
    ''' Picks between resuming and the other path by whether MainForm.rit is visible.
    ''' </summary>
    Public Sub inizio()
        Select Case MainForm.rit.Visible
            Case True
                ' When rit is shown, n_intervento is zeroed and scarica_tutto runs before ritorno
                ' dispatches the exercise currently held in esercx.
                n_intervento = 0
                scarica_tutto()
                ritorno()
            Case False
                ' Otherwise only p_schermo is called, and no exercise is dispatched from here.
                p_schermo()
        End Select
    End Sub
    Public Sub prep_int()
        ' Entries 1 to 6 are set to 1 and entries 7 to 12 to 0, in line with ult_eserc = 6.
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
        ' ult_eserc and esercx give the remaining count that ritorno writes; with these values it
        ' shows 6 - 1 = 5.
        ult_eserc = 6
        esercx = 1
        ' ne and sotto_es must both be 1 for a drill's first-stage setup to run.
        ne = 1
        sotto_es = 1
        sotto_sotto_es = 1
        numi = 0
        ' All state is set before prep_intervento is called, so it starts at the first exercise
        ' and its first stage.
        prep_intervento()
    End Sub
    ''' <summary>
    ''' A public entry point that forwards straight to the private ritorno.
    ''' </summary>
    Public Sub ritorno_int()
        ritorno()
    End Sub
    Private Sub ritorno()
        ' Shows ult_eserc minus esercx; with esercx = 4 and ult_eserc = 6, the control reads 2.
        MainForm.conta_es.text = ult_eserc - esercx
        ' An esercx outside 1 to 12 matches no case and dispatches nothing.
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
