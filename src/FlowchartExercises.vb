''' <summary>
''' Runs four flowchart lessons: two reading exercises show a flowchart picture with labelled blocks
''' and then ask click-to-answer questions, and two drag exercises ask the user to rebuild the same
''' charts from shuffled sentences. prep_int sets the step counts and starting counters, inizio
''' either calls p_schermo or reloads the current exercise, and ritorno dispatches on esercx to the
''' matching esercizio routine. Inside each routine the shared counters ne (step) and sotto_es
''' (sub-step) pick the branch that runs, so one call handles only the part those counters point at.
''' The checking code relies on labels sitting in the shared l1_t array from index 1 in creation
''' order.
''' </summary>
Module FlowchartExercises
    Private Sub esercizio01()
        ' var_memo holds what memorizza returns; each branch below acts only when that value
        ' equals the string it tests ("inizio" or "ok"), so any other return leaves the screen
        ' unchanged.
        Dim var_memo As Object
        ' ne selects the step; prep_int gives exercise 1 five steps, matching the five cases here.
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        var_memo = memorizza(, , , , , , , , , , , True)
                        If var_memo = "inizio" Then
                            prep_cons.p_cons8("Look at this FLOWCHART. It represents the sequence of actions Luca performs in the morning before breakfast. After reading the flowchart, press 'Continue' or 'Enter'.", 100, 12, 12, 2, True, "", 1)
                            ' The picture is drawn before the labels, and the labels are then
                            ' brought to front so the picture box does not hide them.
                            prep_imm.p_im({450}, {250}, {1}, {110}, {ImageExerciseForm.PictureBox58.Image}, {PictureBoxSizeMode.StretchImage}, {0})
                            ' The five labels become l1_t 1 to 5 in the listed order; the answer
                            ' indices used in steps 2 to 5 refer to this order.
                            prep_la.p_l1_11({30}, {200}, {"Start",
                                "Luca gets out of bed",
                                "He brushes his teeth",
                                "He gets dressed",
                                "End"}, calc_posx(26, 200, 5, 1), calc_posy(130, 95, 5, 1), {New Font("arial", CSng(12 * rsh), FontStyle.Bold)}, {2}, {0}, {Color.Black}, {Color.Transparent})
                            For a = 1 To 5
                                l1_t(a).BringToFront()
                            Next
                            ' This step only displays the chart: it never calls att_risposte_l1,
                            ' and later sub-steps repeat att_niente without redrawing.
                            attiva.att_niente()
                        End If
                    Case Is > 1
                        attiva.att_niente()
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        var_memo = memorizza(, , , , , , , , , , , True)
                        If var_memo = "inizio" Then
                            prep_cons.p_cons8("What does Luca do after getting out of bed (to indicate it you must click on the flowchart at the point where this action is written)?", 100, 12, 12, 1, True, "", 2)
                            ' The correct answer is label 3, "He brushes his teeth", which follows
                            ' label 2, "Luca gets out of bed".
                            att_risp.att_risposte_l1({3}, False)
                        End If
                    Case Is > 1
                        ' After the first sub-step the answer call is repeated with 0 in place of
                        ' the answer indices.
                        att_risp.att_risposte_l1({0}, 0)
                End Select
            Case 3
                Select Case sotto_es
                    Case 1
                        var_memo = memorizza(, , , , , , , , , , , True)
                        If var_memo = "inizio" Then
                            prep_cons.p_cons8("What does Luca do after brushing his teeth?", 100, 12, 12, 1, True, "", 2)
                            ' Clears any background colour left on the five labels from the
                            ' previous step before the new question is asked.
                            For a = 1 To 5
                                l1_t(a).Backcolor = Color.Transparent
                            Next
                            ' Label 4, "He gets dressed", follows label 3, "He brushes his teeth".
                            att_risp.att_risposte_l1({4}, False)
                        End If
                    Case Is > 1
                        att_risp.att_risposte_l1(0, 0)
                End Select
            Case 4
                Select Case sotto_es
                    Case 1
                        var_memo = memorizza(, , , , , , , , , , , True)
                        If var_memo = "inizio" Then
                            prep_cons.p_cons8("Each sequence in a flowchart is called a BLOCK, and the blocks do not all have the same geometric shape. Highlight with a click the words written in the oval blocks (oval blocks are used only at the beginning and at the end of a flowchart).", 100, 12, 12, 1, True, "", 2)
                            For a = 1 To 5
                                l1_t(a).Backcolor = Color.Transparent
                            Next
                            ' There are two correct answers, label 1 "Start" and label 5 "End",
                            ' the oval blocks.
                            att_risp.att_risposte_l1({1, 5}, False)
                        End If
                    Case Is > 1
                        att_risp.att_risposte_l1(0, 0)
                End Select
            Case 5
                Select Case sotto_es
                    Case 1
                        var_memo = memorizza(, , , , , , , , , , , True)
                        If var_memo = "inizio" Then
                            prep_cons.p_cons8("Rectangular blocks indicate an action. Highlight with a click the words written in these blocks.", 100, 12, 12, 1, True, "", 2)
                            For a = 1 To 5
                                l1_t(a).Backcolor = Color.Transparent
                            Next
                            ' Labels 2, 3 and 4 are the three action texts between Start and End.
                            att_risp.att_risposte_l1({2, 3, 4}, False)
                        End If
                    Case Is > 1
                        att_risp.att_risposte_l1(0, 0)
                End Select
        End Select
    End Sub
    Private Sub esercizio02()
        Dim var_memo As Object
        ' Exercise 2 has a single step (eserc(2) = 1); its sub-steps 1 to 5 drive the drag task.
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        var_memo = memorizza(, , , , , , , , , , , True)
                        If var_memo = "inizio" Then
                            prep_cons.p_cons8("This is the flowchart from the previous exercise, with the sentences removed. Put the sentences back in the correct places in the right sequence and then press 'Enter'.", 100, 12, 12, 1, True, spieg_spost_im, 2)

                            prep_imm.p_im({450}, {250}, {1}, {110}, {ImageExerciseForm.PictureBox58.Image}, {PictureBoxSizeMode.StretchImage}, {0})
                            ' The five empty labels are the drop slots. They use the same
                            ' calc_posx/calc_posy arguments as the filled labels of exercise 1, so
                            ' they lie over the chart blocks, and as the first labels created they
                            ' take l1_t 1 to 5.
                            prep_la.p_l1_11({30}, {200}, {"", "", "", "", ""}, calc_posx(26, 200, 5, 1), calc_posy(130, 95, 5, 1), {New Font("arial", CSng(12 * rsh), FontStyle.Bold)}, {2}, {0}, {Color.Black}, {Color.Transparent})
                            For a = 1 To 5
                                l1_t(a).BringToFront()
                            Next
                            ' The sentences in shuffled order become l1_t 6 to 10. The same
                            ' calc_posy arguments start each one level with a slot, and calc_posx
                            ' starting at 300 instead of 26 keeps them beside the chart. The check
                            ' in sub-step 4 depends on this order.
                            prep_la.p_l1_11({30}, {200}, New Object() {"He brushes his teeth",
                                "Luca gets out of bed",
                                "Start",
                                "End",
                                "He gets dressed"}, calc_posx(300, 200, 5, 1), calc_posy(130, 95, 5, 1), {New Font("arial", CSng(12 * rsh), FontStyle.Bold)}, {2}, {0}, {Color.Black}, {Color.Transparent})
                            ' Only labels 6 to 10 are made draggable; the slots stay where they
                            ' are.
                            attiva.att_spost_l1({6, 7, 8, 9, 10})

                        End If
                    ' Sub-steps 2 and 3 re-enable dragging the same labels; sub-step 4 sets
                    ' sotto_es back to 2 after a wrong answer.
                    Case 2
                        attiva.att_spost_l1({6, 7, 8, 9, 10})
                    Case 3
                        attiva.att_spost_l1({6, 7, 8, 9, 10})
                    Case 4
                        var_memo = memorizza(, , , , , , , , , , , True)
                        If var_memo = "ok" Then
                            ' tab_ord(a-1) is the place of slot a's correct sentence in the
                            ' shuffled list, and adding dif (5, the slot count) turns it into an
                            ' l1_t index. For example, slot 1 is Start: tab_ord(0) = 3, and 3 + 5
                            ' = 8, which is label 8, "Start".
                            Dim tab_ord As Integer() = {3, 2, 1, 5, 4}
                            Dim dif As Integer = UBound(tab_ord) + 1
                            ' A sentence counts as placed when its Top is within 15 pixels and its
                            ' Left within 50 pixels of the slot's, so horizontal drops get the
                            ' wider margin.
                            Dim ris_tolleranza As Integer = 15
                            Dim dim_tolleranza As Integer = 50
                            Dim passo As Integer = 0
                            Dim ok_spost As Boolean = False
                            ' Each slot is compared only with its own correct sentence, so a
                            ' sentence dropped on the wrong slot fails that slot's test.
                            For a = 1 To 5
                                If Math.Abs(l1_t(a).Top - l1_t(tab_ord(a - 1) + dif).Top) < ris_tolleranza And Math.Abs(l1_t(a).Left - l1_t(tab_ord(a - 1) + dif).Left) < dim_tolleranza Then
                                    ' A matching sentence is snapped exactly onto its slot even if
                                    ' other slots turn out wrong.
                                    l1_t(tab_ord(a - 1) + dif).Top = l1_t(a).Top
                                    l1_t(tab_ord(a - 1) + dif).Left = l1_t(a).Left
                                    passo += 1
                                End If
                            Next
                            ' If any slot lacks its sentence, errore is called and sotto_es goes
                            ' back to 2 so dragging is enabled again; sentences already snapped
                            ' keep their place.
                            If passo <> UBound(tab_ord) + 1 Then
                                errore()
                                sotto_es = 2
                            End If
                            If passo = UBound(tab_ord) + 1 Then
                                ' p_inizio(5, True) is reached only when all five slots matched.
                                p_inizio(5, True)
                            End If
                        End If
                    Case 5
                        var_memo = memorizza(, , , , , , , , , , , True)
                        ' Sub-step 5 ends the exercise through fine.
                        If var_memo = "inizio" Then
                            fine()
                        End If
                End Select
        End Select
    End Sub

    Private Sub esercizio03()
        Dim var_memo As Object
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        var_memo = memorizza(, , , , , , , , , , , True)
                        If var_memo = "inizio" Then
                            prep_cons.p_cons8("Look at this FLOWCHART. It represents the sequence of actions carried out to make a phone call. After reading the flowchart, press 'Continue' or 'Enter'.", 100, 12, 12, 2, True, "", 1)
                            ' Uses the same layout as exercise 1 with another picture and six
                            ' labels, l1_t 1 to 6 in the listed order.
                            prep_imm.p_im({470}, {250}, {1}, {110}, {ImageExerciseForm.PictureBox59.Image}, {PictureBoxSizeMode.StretchImage}, {0})
                            prep_la.p_l1_11({30}, {200}, {"Start",
                                "Lift the receiver",
                                "Dial the number",
                                "Speak",
                                "Lower the receiver",
                                "End"}, calc_posx(26, 200, 6, 1), calc_posy(125, 83, 6, 1), {New Font("arial", CSng(12 * rsh), FontStyle.Bold)}, {2}, {0}, {Color.Black}, {Color.Transparent})
                            For a = 1 To 6
                                l1_t(a).BringToFront()
                            Next
                            attiva.att_niente()
                        End If
                    Case Is > 1
                        attiva.att_niente()
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        var_memo = memorizza(, , , , , , , , , , , True)
                        If var_memo = "inizio" Then
                            prep_cons.p_cons8("What do you do after lifting the receiver (to indicate it you must click on the flowchart at the point where this action is written)?", 100, 12, 12, 1, True, "", 2)
                            ' Label 3, "Dial the number", follows label 2, "Lift the receiver".
                            att_risp.att_risposte_l1({3}, False)
                        End If
                    Case Is > 1
                        att_risp.att_risposte_l1({0}, 0)
                End Select
            Case 3
                Select Case sotto_es
                    Case 1
                        var_memo = memorizza(, , , , , , , , , , , True)
                        If var_memo = "inizio" Then
                            prep_cons.p_cons8("What do you do when you have finished speaking?", 100, 12, 12, 1, True, "", 2)
                            For a = 1 To 6
                                l1_t(a).Backcolor = Color.Transparent
                            Next
                            ' Label 5, "Lower the receiver", follows label 4, "Speak".
                            att_risp.att_risposte_l1({5}, False)
                        End If
                    Case Is > 1
                        att_risp.att_risposte_l1(0, 0)
                End Select
            Case 4
                Select Case sotto_es
                    Case 1
                        var_memo = memorizza(, , , , , , , , , , , True)
                        If var_memo = "inizio" Then
                            prep_cons.p_cons8("Highlight with a click the words written in the oval blocks (oval blocks are used only at the beginning and at the end of a flowchart).", 100, 12, 12, 1, True, "", 2)
                            For a = 1 To 6
                                l1_t(a).Backcolor = Color.Transparent
                            Next
                            ' Label 1 "Start" and label 6 "End" are the oval blocks.
                            att_risp.att_risposte_l1({1, 6}, False)
                        End If
                    Case Is > 1
                        att_risp.att_risposte_l1(0, 0)
                End Select
            Case 5
                Select Case sotto_es
                    Case 1
                        var_memo = memorizza(, , , , , , , , , , , True)
                        If var_memo = "inizio" Then
                            prep_cons.p_cons8("Rectangular blocks indicate an action. Highlight with a click the words written in these blocks.", 100, 12, 12, 1, True, "", 2)
                            For a = 1 To 6
                                l1_t(a).Backcolor = Color.Transparent
                            Next
                            ' Labels 2 to 5 are the four actions between Start and End.
                            att_risp.att_risposte_l1({2, 3, 4, 5}, False)
                        End If
                    Case Is > 1
                        att_risp.att_risposte_l1(0, 0)
                End Select
        End Select
    End Sub
    Private Sub esercizio04()
        Dim var_memo As Object
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        var_memo = memorizza(, , , , , , , , , , , True)
                        If var_memo = "inizio" Then
                            prep_cons.p_cons8("This is the flowchart from the previous exercise, with the sentences removed. Put the sentences back in the correct places in the right sequence and then press 'Enter'.", 100, 12, 12, 1, True, spieg_spost_im, 2)

                            prep_imm.p_im({470}, {250}, {1}, {110}, {ImageExerciseForm.PictureBox59.Image}, {PictureBoxSizeMode.StretchImage}, {0})
                            ' The six empty slots take l1_t 1 to 6, and the shuffled sentences
                            ' below take 7 to 12. Both calls share the calc_posy arguments, so
                            ' only the x position differs.
                            prep_la.p_l1_11({30}, {200}, {"", "", "", "", "", ""}, calc_posx(26, 200, 6, 1), calc_posy(123, 83, 6, 1), {New Font("arial", CSng(12 * rsh), FontStyle.Bold)}, {2}, {0}, {Color.Black}, {Color.Transparent})
                            For a = 1 To 6
                                l1_t(a).BringToFront()
                            Next
                            prep_la.p_l1_11({30}, {200}, New Object() {"Dial the number.",
                                "End",
                                "Lift the receiver.",
                                "Start",
                                "Lower the receiver",
                                "Speak"}, calc_posx(300, 200, 6, 1), calc_posy(123, 83, 6, 1), {New Font("arial", CSng(12 * rsh), FontStyle.Bold)}, {2}, {0}, {Color.Black}, {Color.Transparent})
                            ' Only sentences 7 to 12 are draggable.
                            attiva.att_spost_l1({7, 8, 9, 10, 11, 12})
                        End If
                    Case 2
                        attiva.att_spost_l1({7, 8, 9, 10, 11, 12})
                    Case 3
                        attiva.att_spost_l1({7, 8, 9, 10, 11, 12})
                    Case 4
                        var_memo = memorizza(, , , , , , , , , , , True)
                        If var_memo = "ok" Then
                            ' dif is 6 here. For example, slot 1 needs tab_ord(0) + 6 = 10,
                            ' "Start", and slot 6 needs 2 + 6 = 8, "End".
                            Dim tab_ord As Integer() = {4, 3, 1, 6, 5, 2}
                            Dim dif As Integer = UBound(tab_ord) + 1
                            Dim ris_tolleranza As Integer = 15
                            Dim dim_tolleranza As Integer = 50
                            Dim passo As Integer = 0
                            Dim ok_spost As Boolean = False
                            ' The loop bound comes from the length of tab_ord, six here, so it
                            ' always matches the slot count.
                            For a = 1 To UBound(tab_ord) + 1
                                If Math.Abs(l1_t(a).Top - l1_t(tab_ord(a - 1) + dif).Top) < ris_tolleranza And Math.Abs(l1_t(a).Left - l1_t(tab_ord(a - 1) + dif).Left) < dim_tolleranza Then
                                    l1_t(tab_ord(a - 1) + dif).Top = l1_t(a).Top
                                    l1_t(tab_ord(a - 1) + dif).Left = l1_t(a).Left
                                    passo += 1
                                End If
                            Next
                            ' A partial match triggers errore and returns to sotto_es 2 for
                            ' another attempt.
                            If passo <> UBound(tab_ord) + 1 Then
                                errore()
                                sotto_es = 2
                            End If
                            If passo = UBound(tab_ord) + 1 Then
                                p_inizio(5, True)
                            End If
                        End If
                    Case 5
                        var_memo = memorizza(, , , , , , , , , , , True)
                        If var_memo = "inizio" Then
                            fine()
                        End If
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Exercises 5 to 12 have empty bodies. prep_int gives them zero steps and sets ult_eserc to 4.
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
    Public Sub inizio()
        Dim var_controllo1 As Boolean = True
        ' The branch depends only on whether MainForm.rit is visible.
        Dim var_selezione2 As Boolean = MainForm.rit.Visible
        Select Case var_selezione2
            Case False
                ' When rit is hidden, only p_schermo runs.
                p_schermo()
            ' var_controllo1 is always True, so this case is the visible-rit branch. It resets
            ' n_intervento, calls scarica_tutto and then re-runs the current exercise through
            ' ritorno.
            Case var_controllo1
                n_intervento = 0
                scarica_tutto()
                ritorno()
        End Select
    End Sub
    Public Sub prep_int()
        ' eserc(n) is set to the number of ne steps each routine handles: 5 for reading exercises
        ' 1 and 3, 1 for drag exercises 2 and 4, and 0 for exercises 5 to 12.
        eserc(1) = 5
        eserc(2) = 1
        eserc(3) = 5
        eserc(4) = 1
        eserc(5) = 0
        eserc(6) = 0
        eserc(7) = 0
        eserc(8) = 0
        eserc(9) = 0
        eserc(10) = 0
        eserc(11) = 0
        eserc(12) = 0
        ' ult_eserc marks exercise 4 as the last; ritorno derives the conta_es display from it.
        ult_eserc = 4
        ' The counters start at exercise 1, step 1, sub-step 1 before prep_intervento runs.
        esercx = 1
        ne = 1
        sotto_es = 1
        sotto_sotto_es = 1
        numi = 0
        prep_intervento()
    End Sub
    Public Sub ritorno_int()
        ' Public entry point that exposes the private ritorno.
        ritorno()
    End Sub
    Private Sub ritorno()
        ' Shows how many exercises follow the current one. With ult_eserc 4 it shows 3 during
        ' exercise 1 and 0 during exercise 4.
        MainForm.conta_es.text = ult_eserc - esercx
        ' An esercx outside 1 to 12 matches no case, so nothing runs.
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
