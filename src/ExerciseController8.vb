''' <summary>
''' Runs a fixed series of timed multiplication-table drills for the 8 and 9 tables, sharing
''' module-level counters such as esercx, ne, sotto_es and ult_eserc with the rest of the program.
''' prep_int must run first: it enables exercises 1 to 6 and sets every counter so the first drill
''' starts at its setup step. inizio and ritorno_int both reach ritorno, which refreshes the
''' remaining-exercise counter and dispatches on esercx to one esercizio routine. Each drill builds
''' its screen on sub-step 1 and calls att_calc_vel(0, 0) on later sub-steps.
''' </summary>
Module ExerciseController8

    ''' <summary>
    ''' Setup runs only when ne = 1 and sotto_es = 1, and only if memorizza returns "inizio"; any
    ''' other result leaves the screen untouched. The answers passed to att_calc_vel line up index
    ''' by index with the prompts, so "8x3=" at index 2 pairs with "24". The 25 is the time limit in
    ''' seconds given in the instruction text.
    ''' </summary>
    Private Sub esercizio01()
        If ne = 1 Then
            If sotto_es = 1 Then
                If GameHelpers.memorizza(, , , , , , , , , , , True) <> "inizio" Then Exit Sub
                GameHelpers.scarica_es()
                prep_cons.p_cons8("Do the 8 times table within 25 seconds (read the explanations beside it).", 80, 18, 10, 1, True, prep_testo.spieg_cal_vel, 5)
                ExercisePresenter.p_calc_vel({"8x1=", "8x2=", "8x3=", "8x4=", "8x5=", "8x6=", "8x7=", "8x8=", "8x9=", "8x10="}, 120)
                attiva.att_calc_vel(25, {"8", "16", "24", "32", "40", "48", "56", "64", "72", "80"})
            ElseIf sotto_es > 1 Then
                ' Later sub-steps skip the setup and only call att_calc_vel with zeros.
                attiva.att_calc_vel(0, 0)
            End If
        End If
    End Sub

    Private Sub esercizio02()
        If ne = 1 Then
            If sotto_es = 1 Then
                If GameHelpers.memorizza(, , , , , , , , , , , True) <> "inizio" Then Exit Sub
                GameHelpers.scarica_es()
                prep_cons.p_cons8("Do the 8 times table (skipped) within 50 seconds (read the explanations beside it).", 80, 18, 10, 1, True, prep_testo.spieg_cal_vel, 5)
                ' Prompts come in a shuffled order, so the answer array must follow the same
                ' order: the first prompt "8x4=" pairs with "32" and the last "8x10=" with "80".
                ExercisePresenter.p_calc_vel({"8x4=", "8x2=", "8x5=", "8x9=", "8x8=", "8x6=", "8x7=", "8x3=", "8x1=", "8x10="}, 120)
                ' The 50-second limit matches the instruction text above.
                attiva.att_calc_vel(50, {"32", "16", "40", "72", "64", "48", "56", "24", "8", "80"})
            ElseIf sotto_es > 1 Then
                attiva.att_calc_vel(0, 0)
            End If
        End If
    End Sub

    Private Sub esercizio03()
        If ne = 1 Then
            If sotto_es = 1 Then
                If GameHelpers.memorizza(, , , , , , , , , , , True) <> "inizio" Then Exit Sub
                GameHelpers.scarica_es()
                prep_cons.p_cons8("Do the 8 times table (skipped) within 40 seconds (read the explanations beside it).", 80, 18, 10, 1, True, prep_testo.spieg_cal_vel, 5)
                ' The shuffle differs from esercizio02, and the answers again follow it, so "8x8="
                ' pairs with "64". The limit here is 40 seconds.
                ExercisePresenter.p_calc_vel({"8x8=", "8x4=", "8x5=", "8x1=", "8x3=", "8x6=", "8x2=", "8x10=", "8x7=", "8x9="}, 120)
                attiva.att_calc_vel(40, {"64", "32", "40", "8", "24", "48", "16", "80", "56", "72"})
            ElseIf sotto_es > 1 Then
                attiva.att_calc_vel(0, 0)
            End If
        End If
    End Sub

    Private Sub esercizio04()
        If ne = 1 Then
            If sotto_es = 1 Then
                If GameHelpers.memorizza(, , , , , , , , , , , True) <> "inizio" Then Exit Sub
                GameHelpers.scarica_es()
                prep_cons.p_cons8("Do the 9 times table within 25 seconds (read the explanations beside it).", 80, 18, 10, 1, True, prep_testo.spieg_cal_vel, 5)
                ' Same pattern for the 9 table; "9x7=" pairs with "63".
                ExercisePresenter.p_calc_vel({"9x1=", "9x2=", "9x3=", "9x4=", "9x5=", "9x6=", "9x7=", "9x8=", "9x9=", "9x10="}, 120)
                attiva.att_calc_vel(25, {"9", "18", "27", "36", "45", "54", "63", "72", "81", "90"})
            ElseIf sotto_es > 1 Then
                attiva.att_calc_vel(0, 0)
            End If
        End If
    End Sub

    Private Sub esercizio05()
        If ne = 1 Then
            If sotto_es = 1 Then
                If GameHelpers.memorizza(, , , , , , , , , , , True) <> "inizio" Then Exit Sub
                GameHelpers.scarica_es()
                prep_cons.p_cons8("Do the 9 times table (skipped) within 50 seconds (read the explanations beside it).", 80, 18, 10, 1, True, prep_testo.spieg_cal_vel, 5)
                ExercisePresenter.p_calc_vel({"9x4=", "9x2=", "9x5=", "9x9=", "9x8=", "9x6=", "9x7=", "9x3=", "9x1=", "9x10="}, 120)
                attiva.att_calc_vel(50, {"36", "18", "45", "81", "72", "54", "63", "27", "9", "90"})
            ElseIf sotto_es > 1 Then
                attiva.att_calc_vel(0, 0)
            End If
        End If
    End Sub

    Private Sub esercizio06()
        If ne = 1 Then
            If sotto_es = 1 Then
                If GameHelpers.memorizza(, , , , , , , , , , , True) <> "inizio" Then Exit Sub
                GameHelpers.scarica_es()
                prep_cons.p_cons8("Do the 9 times table (skipped) within 40 seconds (read the explanations beside it).", 80, 18, 10, 1, True, prep_testo.spieg_cal_vel, 5)
                ExercisePresenter.p_calc_vel({"9x8=", "9x4=", "9x5=", "9x1=", "9x3=", "9x6=", "9x2=", "9x10=", "9x7=", "9x9="}, 120)
                attiva.att_calc_vel(40, {"72", "36", "45", "9", "27", "54", "18", "90", "63", "81"})
            ElseIf sotto_es > 1 Then
                attiva.att_calc_vel(0, 0)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Exercises 7 to 12 have empty bodies, so a dispatch with esercx from 7 to 12 does nothing.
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

    ''' <summary>
    ''' When MainForm.rit is hidden, only the screen is prepared. When it is visible, n_intervento
    ''' is cleared and everything is unloaded before ritorno dispatches the current exercise.
    ''' </summary>
    Public Sub inizio()
        Dim vero As Boolean
        vero = True
        If MainForm.rit.Visible = False Then
            ExercisePresenter.p_schermo()
        ElseIf MainForm.rit.Visible = vero Then
            n_intervento = 0
            GameHelpers.scarica_tutto()
            ritorno()
        End If
    End Sub

    Public Sub prep_int()
        ' Flags 1 to 6 are set to 1 and flags 7 to 12 to 0. This matches ult_eserc = 6, the number
        ' of enabled drills.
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
        ult_eserc = 6
        ' Starting at esercx = 1 with ne and sotto_es both 1 makes the first dispatch take
        ' esercizio01's setup branch.
        esercx = 1
        ne = 1
        sotto_es = 1
        sotto_sotto_es = 1
        numi = 0
        ExercisePresenter.prep_intervento()
    End Sub

    ''' <summary>
    ''' Public entry into the private ritorno that skips the unloading done in inizio.
    ''' </summary>
    Public Sub ritorno_int()
        ritorno()
    End Sub

    Private Sub ritorno()
        ' Shows how many exercises follow the current one; for example, esercx = 1 displays 5 and
        ' esercx = 6 displays 0.
        MainForm.conta_es.text = ult_eserc - esercx
        ' Any esercx outside 1 to 12 matches no case, so no exercise runs.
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
