''' <summary>
''' Builds and checks four exercises on capacity units: ordering units by size, matching units to
''' containers, and picking the largest of three measurements. prep_int sets up the exercise table
''' and starting counters; inizio then either shows the start screen or clears the screen and calls
''' ritorno, which dispatches on esercx to the matching exercise routine. Each routine draws its
''' screen only when memorizza reports "inizio" and otherwise just re-registers the expected
''' answers. ne and sotto_es select the sub-exercise and are shared with the rest of the program.
''' </summary>
Module ExerciseController3
    ' Module emanato comune

#Region "Variabili Private"

#End Region

#Region "Esercizi privati"

    Private Sub esercizio01()
        Select Case ne
            Case 1 'primo sotto esercizio
                Select Case sotto_es
                    Case 1
                        Dim stato As Object = memorizza(, , , , , , , , , , , True)
                        Dim memo As Object = memorizza(, , , , , , , , , , , , , True)
                        ' The screen is built only at the start state; any other state skips
                        ' drawing, and the answer key is not registered here.
                        If stato = "inizio" Then
                            p_cons8("Put these measurement unit symbols in order from the smallest to the largest.", 95, 18, 12, 9, True, spieg_ass_im, 3)
                            p_ass_vert_l2_12(30, 130, 50, 200, 40, 320, 80, 24, {"1", "2", "3", "4", "5", "6"}, {"centilitre", "litre", "decilitre", "millilitre", "hectolitre", "decalitre"}, {Color.Yellow}, {Color.GreenYellow, Color.Magenta, Color.GreenYellow, Color.GreenYellow, Color.Green, Color.Green})
                            ' Each value is the rank of the unit listed at the same position, from
                            ' smallest: millilitre, fourth in the list, gets 1 and hectolitre,
                            ' fifth, gets 6.
                            att_ass_l2({2, 4, 3, 1, 6, 5})
                        End If
                    ' Later sub-exercises only register the same key again, so it must stay
                    ' identical to the one in the start branch.
                    Case Is > 1
                        att_ass_l2({2, 4, 3, 1, 6, 5})
                End Select
        End Select

    End Sub

    Private Sub esercizio02()
        Select Case ne
            Case 1 'primo sotto esercizio
                Select Case sotto_es
                    Case 1
                        Dim stato As Object = memorizza(, , , , , , , , , , , True)
                        Dim memo As Object = memorizza(, , , , , , , , , , , , , True)
                        If stato = "inizio" Then
                            p_cons8("Put these units of measurement in order from the smallest to the largest.", 95, 18, 12, 9, True, spieg_ass_im, 3)
                            p_ass_vert_l2_12(130, 130, 50, 100, 40, 220, 80, 24, {"1", "2", "3", "4", "5", "6"}, {"dl", "ml", "l", "hl", "cl", "dal"}, {Color.Yellow}, {Color.GreenYellow, Color.GreenYellow, Color.Magenta, Color.Green, Color.GreenYellow, Color.Green})
                            ' Same ranking rule as exercise 1: dl is 3, ml is 1, l is 4, hl is 6,
                            ' cl is 2 and dal is 5.
                            att_ass_l2({3, 1, 4, 6, 2, 5})
                        End If
                    Case Is > 1
                        att_ass_l2({3, 1, 4, 6, 2, 5})
                End Select
        End Select
    End Sub

    Private Sub esercizio03()
        Select Case ne
            Case 1 'primo sotto esercizio
                Select Case sotto_es
                    Case 1
                        Dim stato As Object = memorizza(, , , , , , , , , , , True)
                        Dim memo As Object = memorizza(, , , , , , , , , , , , , True)
                        If stato = "inizio" Then
                            p_cons8("For each of these containers, choose the unit of measurement that best matches their capacity.", 95, 18, 12, 9, True, spieg_ass_im, 3)
                            p_ass_vert_l2_12(50, 130, 300, 80, 40, 400, 80, 20, {"syringe", "glass", "toothpaste cap", "bottle", "can", "demijohn"}, {"1 dal", "1 dl", "1 ml", "1 l", "1 hl", "1 cl"}, {Color.Yellow}, {Color.GreenYellow, Color.GreenYellow, Color.Magenta, Color.Green, Color.GreenYellow, Color.Green})
                            ' Each value is read per unit and gives the container position: 1 cl
                            ' maps to 1 (syringe), 1 dl to 2 (glass), 1 ml to 3 (toothpaste cap),
                            ' 1 l to 4, 1 dal to 5 (can) and 1 hl to 6 (demijohn).
                            att_ass_l2({5, 2, 3, 4, 6, 1})
                        End If
                    Case Is > 1
                        att_ass_l2({5, 2, 3, 4, 6, 1})
                End Select
        End Select
    End Sub

    Private Sub esercizio04()
        Select Case ne
            Case 1 'primo sotto esercizio
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            p_cons8("On each of these lines there are 3 capacity measurements. For each line, indicate the largest of the 3 measurements.", 110, 18, 10, 9, True, "", 2)
                            Dim col_c As Integer() = {120}
                            Dim col_p As Integer() = {50}
                            ' The 6 and 3 passed to calc_posx and calc_posy match the 18 labels
                            ' laid out as six lines of three.
                            p_c_6(col_p, col_c, calc_posx(30, 180, 6, 3), calc_posy(140, 70, 6, 3), 18, {"9 ml", "5 ml", "1 cl", "8 ml", "12 ml", "1 cl", "2 cl", "8 ml", "17 ml", "7 dal", "8 dal", "1 hl", "9 dl", "12 dl", "1 l", "1 hl", "200 l", "800 l"})
                            att_risposte_c({3, 5, 7, 12, 14, 18}, True)
                        End If
                    Case Is > 1
                        att_risposte_c({3, 5, 7, 12, 14, 18}, True)
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Routines 5 to 12 have no body, so dispatching to them draws nothing.
    ''' </summary>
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

#End Region

#Region "Procedure comuni agli esercizi"

    Public Sub inizio()
        ' A hidden rit shows the start screen. A visible one resets n_intervento and clears
        ' everything before redrawing the current exercise.
        If MainForm.rit.Visible = False Then
            p_schermo()
        ElseIf MainForm.rit.Visible = True Then
            n_intervento = 0
            scarica_tutto()
            ritorno()
        End If
    End Sub

    Public Sub prep_int()
        ' Flags 1 to 4 are 1 and the rest are 0, in line with ult_eserc = 4.
        eserc(1) = 1
        eserc(2) = 1
        eserc(3) = 1
        eserc(4) = 1
        eserc(5) = 0
        eserc(6) = 0
        eserc(7) = 0
        eserc(8) = 0
        eserc(9) = 0
        eserc(10) = 0
        eserc(11) = 0
        eserc(12) = 0
        ult_eserc = 4
        esercx = 1
        ne = 1
        sotto_es = 1
        sotto_sotto_es = 1
        numi = 0
        prep_intervento()
    End Sub

    Public Sub ritorno_int()
        ritorno()
    End Sub

    Private Sub ritorno()
        ' Shows how many exercises remain after the current one: with esercx = 1 and ult_eserc = 4
        ' the label reads 3.
        MainForm.conta_es.text = ult_eserc - esercx
        ' An esercx outside 1 to 12 matches no case and nothing is drawn.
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

#End Region

End Module
