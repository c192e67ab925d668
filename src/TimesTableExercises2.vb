' Runs a fixed series of timed times-table drills for the 6 and 7 tables. prep_int fills the eserc
' flags, sets the counters to the first exercise and sub-step, then hands over to
' ExercisePresenter.prep_intervento. ritorno updates the remaining-exercise label and dispatches
' on esercx to the matching drill. Each drill, on its first sub-step, clears the screen, shows
' instructions, lays out ten prompts and starts the timed check with a limit and the expected
' answers; later sub-steps call att_calc_vel(0, 0). inizio either shows the presenter screen or
' resets and re-enters the current exercise, depending on whether MainForm.rit is visible.
Option Explicit On
Module TimesTableExercises2
    ''' <summary>
    ''' Drill for the 6 table in natural order, 6x1 through 6x10, with a 25-second limit.
    ''' </summary>
    Private Sub esercizio01()
        If ne = 1 Then 'solo se la difficolta' è 1
            Select Case sotto_es
                Case 1
                    ' memorizza is passed only its twelfth argument, True; the drill is set up
                    ' only when the result equals "inizio", otherwise sub-step 1 does nothing.
                    If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                        scarica_es()
                        p_cons8("Complete the 6-times table within 25 seconds (read the explanations beside it).", 80, 18, 10, 1, True, spieg_cal_vel, 5)
                        ExercisePresenter.p_calc_vel({"6x1=", "6x2=", "6x3=", "6x4=", "6x5=", "6x6=", "6x7=", "6x8=", "6x9=", "6x10="}, 120)
                        ' The answers must line up element by element with the prompts passed to
                        ' p_calc_vel, so "6x1=" pairs with "6" and "6x10=" with "60".
                        att_calc_vel(25, {"6", "12", "18", "24", "30", "36", "42", "48", "54", "60"})
                    
                    End If
                ' Any sub-step above 1 calls att_calc_vel with zeros in place of a time limit and
                ' answers; a sub-step of 0 or below matches no case and does nothing.
                Case Is > 1
                    att_calc_vel(0, 0)
            End Select
        End If
    End Sub
    ''' <summary>
    ''' Same 6-table drill with the prompts out of order and a 50-second limit.
    ''' </summary>
    Private Sub esercizio02()
        If ne = 1 Then 'solo se la difficolta' è 1
            Select Case sotto_es
                Case 1
                    If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                        scarica_es()
                        p_cons8("Complete the skipped 6-times table within 50 seconds (read the explanations beside it).", 80, 18, 10, 1, True, spieg_cal_vel, 5)
                        ExercisePresenter.p_calc_vel({"6x4=", "6x2=", "6x5=", "6x9=", "6x8=", "6x6=", "6x7=", "6x3=", "6x1=", "6x10="}, 120)
                        ' The answers follow the shuffled prompts: the first prompt is "6x4=", so
                        ' the first answer is "24".
                        att_calc_vel(50, {"24", "12", "30", "54", "48", "36", "42", "18", "6", "60"})
                    
                    End If
                Case Is > 1
                    att_calc_vel(0, 0)
            End Select
        End If
    End Sub
    ''' <summary>
    ''' Second shuffled 6-table drill, with a shorter 40-second limit.
    ''' </summary>
    Private Sub esercizio03()
        If ne = 1 Then 'solo se la difficolta' è 1
            Select Case sotto_es
                Case 1
                    If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                        scarica_es()
                        p_cons8("Complete the skipped 6-times table within 40 seconds (read the explanations beside it).", 80, 18, 10, 1, True, spieg_cal_vel, 5)
                        ExercisePresenter.p_calc_vel({"6x8=", "6x4=", "6x5=", "6x1=", "6x3=", "6x6=", "6x2=", "6x10=", "6x7=", "6x9="}, 120)
                        ' The first prompt is "6x8=", so the first answer is "48", and so on
                        ' through "6x9=" paired with "54".
                        att_calc_vel(40, {"48", "24", "30", "6", "18", "36", "12", "60", "42", "54"})
                    
                    End If
                Case Is > 1
                    att_calc_vel(0, 0)
            End Select
        End If
    End Sub
    ''' <summary>
    ''' Same pattern as esercizio01 for the 7 table, 25 seconds.
    ''' </summary>
    Private Sub esercizio04()
        If ne = 1 Then 'solo se la difficolta' è 1
            Select Case sotto_es
                Case 1
                    If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                        scarica_es()
                        p_cons8("Complete the 7-times table within 25 seconds (read the explanations beside it).", 80, 18, 10, 1, True, spieg_cal_vel, 5)
                        ExercisePresenter.p_calc_vel({"7x1=", "7x2=", "7x3=", "7x4=", "7x5=", "7x6=", "7x7=", "7x8=", "7x9=", "7x10="}, 120)
                        att_calc_vel(25, {"7", "14", "21", "28", "35", "42", "49", "56", "63", "70"})
                    
                    End If
                Case Is > 1
                    att_calc_vel(0, 0)
            End Select
        End If
    End Sub
    ''' <summary>
    ''' Shuffled 7-table drill with the same prompt order as esercizio02, 50 seconds.
    ''' </summary>
    Private Sub esercizio05()
        If ne = 1 Then 'solo se la difficolta' è 1
            Select Case sotto_es
                Case 1
                    If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                        scarica_es()
                        p_cons8("Complete the skipped 7-times table within 50 seconds (read the explanations beside it).", 80, 18, 10, 1, True, spieg_cal_vel, 5)
                        ExercisePresenter.p_calc_vel({"7x4=", "7x2=", "7x5=", "7x9=", "7x8=", "7x6=", "7x7=", "7x3=", "7x1=", "7x10="}, 120)
                        att_calc_vel(50, {"28", "14", "35", "63", "56", "42", "49", "21", "7", "70"})
                    
                    End If
                Case Is > 1
                    att_calc_vel(0, 0)
            End Select
        End If
    End Sub
    ''' <summary>
    ''' Shuffled 7-table drill with the same prompt order as esercizio03, 40 seconds.
    ''' </summary>
    Private Sub esercizio06()
        If ne = 1 Then 'solo se la difficolta' è 1
            Select Case sotto_es
                Case 1
                    If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                        scarica_es()
                        p_cons8("Complete the skipped 7-times table within 40 seconds (read the explanations beside it).", 80, 18, 10, 1, True, spieg_cal_vel, 5)
                        ExercisePresenter.p_calc_vel({"7x8=", "7x4=", "7x5=", "7x1=", "7x3=", "7x6=", "7x2=", "7x10=", "7x7=", "7x9="}, 120)
                        att_calc_vel(40, {"56", "28", "35", "7", "21", "42", "14", "70", "49", "63"})
                    
                    End If
                Case Is > 1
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
    ''' When MainForm.rit is hidden, only the presenter screen is shown; when it is visible, the
    ''' session state is reset and the current exercise is restarted.
    ''' </summary>
    Public Sub inizio()
        Select Case MainForm.rit.Visible
            Case False
                ExercisePresenter.p_schermo()
            Case True
                ' n_intervento is zeroed and everything is unloaded before ritorno rebuilds the
                ' current exercise from esercx.
                n_intervento = 0
                scarica_tutto()
                ritorno()
        End Select
    End Sub
    ''' <summary>
    ''' Sets the shared state that ritorno and the drills read; it must run before ritorno so that
    ''' esercx, ne and sotto_es pick the first drill.
    ''' </summary>
    Public Sub prep_int()
        eserc(1) = 1
        eserc(2) = 1
        eserc(3) = 1
        eserc(4) = 1
        eserc(5) = 1
        eserc(6) = 1
        ' Entries 7 to 12 are flagged 0, while 1 to 6 are flagged 1.
        eserc(7) = 0
        eserc(8) = 0
        eserc(9) = 0
        eserc(10) = 0
        eserc(11) = 0
        eserc(12) = 0
        ' ult_eserc matches the six flagged exercises and feeds the countdown shown by ritorno.
        ult_eserc = 6
        esercx = 1
        ne = 1
        sotto_es = 1
        sotto_sotto_es = 1
        numi = 0
        ' The presenter is prepared only after all counters are set.
        ExercisePresenter.prep_intervento()

    End Sub
    ''' <summary>
    ''' Public entry point for code outside the module, since ritorno is private.
    ''' </summary>
    Public Sub ritorno_int()
        ritorno()
    End Sub
    Private Sub ritorno()
        ' Shows how many exercises remain after the current one: with esercx 1 and ult_eserc 6 the
        ' label reads 5, and with esercx 6 it reads 0.
        MainForm.conta_es.text = ult_eserc - esercx
        ' An esercx value outside 1 to 12 matches no case, so no drill starts.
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
