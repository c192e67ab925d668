''' <summary>
''' Runs four interactive flowchart exercises built on two diagrams, one for heating milk and one
''' for making a phone call. ritorno picks an exercise from esercx, and each exercise branches on ne
''' and then on sotto_es. The setup branch runs only when memorizza() returns "inizio". Later
''' sub-steps call the same handler again. Exercises 1 and 3 put seven labels over a diagram and ask
''' click questions that name labels by index. Exercises 2 and 4 add a second, shuffled set of seven
''' labels to drag into place, then compare positions. prep_int sets the exercise table and counters
''' before prep_intervento, and inizio either recomputes the layout or resets and re-enters through
''' ritorno.
''' </summary>
Module ExerciseRunner16
    Private Sub esercizio01()
        ' Each ne value is one question on the milk diagram. Within it, sotto_es 1 builds the
        ' screen, and any higher sotto_es calls the same handler with the same answer indices, so
        ' later clicks are handled against the same answers.
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        If memorizza() = "inizio" Then

                            p_cons8("In this flowchart there is a new diamond‑shaped block. In this type of block there is always a question that opens two paths, like when you reach a crossroads. After observing the flowchart, press 'Enter'.", 95, 12, 12, 1, True, "", 1)

                            p_im({490}, {300}, {1}, {100}, {mag_imm_picturebox(297).image}, {1}, {1})

                            pt(1).BringToFront()

                            ' The seven strings are in flowchart order from Start to End, so label
                            ' n is the nth block, and the answer indices in later steps refer to
                            ' this order; calc_posx and calc_posy are each called with 7, one
                            ' value per string.
                            p_l1_11({30}, {110}, {"Start", "I pour the milk into the small pot", "I put it on the stove", "I wait", "Is it hot?", "I take it off the stove", "End"}, calc_posx(50, 200, 7), calc_posy(110, 74, 7), {New Font("arial", 8 * rsh, FontStyle.Bold)}, {2}, {0}, {Color.Black}, {Color.Transparent})

                            ' pt(1) is raised first and then each label in turn, so the seven
                            ' labels end up in front of it.
                            a = 1
                            Do While a <= 7
                                l1_t(a).BringToFront()
                                a = a + 1
                            Loop

                            att_niente()

                        End If

                    Case Is > 1
                        att_niente()
                End Select

            Case 2
                Select Case sotto_es
                    Case 1
                        If memorizza() = "inizio" Then

                            p_cons8("Look at the diamond‑shaped block. What do I do if the milk is hot (to know this you must follow the 'yes' arrow)? To indicate it, you must click on the diagram at the point where this action is written.", 95, 12, 12, 1, True, "", 2)
                            att_risposte_l1({6}, True)
                        End If
                    Case Is > 1
                        att_risposte_l1({6}, True)

                End Select


            Case 3
                Select Case sotto_es
                    Case 1
                        If memorizza() = "inizio" Then


                            p_cons8("What do I do if the milk is not hot?", 95, 12, 12, 1, True, "", 2)


                            ' Clears the background colour on all seven labels so no highlight
                            ' from the previous question stays visible before the new one.
                            a = 1
                            Do While a <= 7
                                l1_t(a).backcolor = Color.Transparent
                                a = a + 1
                            Loop

                            att_risposte_l1({4}, True)

                        End If
                    Case Is > 1
                        att_risposte_l1({4}, True)

                End Select


            Case 4
                Select Case sotto_es
                    Case 1
                        If memorizza() = "inizio" Then


                            p_cons8("Each sequence in a flowchart is called a BLOCK, and the blocks do not all have the same geometric shape. Highlight with a click the words written in the rectangular blocks (rectangular blocks indicate an action).", 95, 12, 12, 1, True, "", 2)


                            a = 1
                            Do While a <= 7
                                l1_t(a).backcolor = Color.Transparent
                                a = a + 1
                            Loop

                            ' Indices 2, 3, 4 and 6 are the four action blocks; Start (1), the
                            ' question (5) and End (7) are left out.
                            att_risposte_l1({2, 3, 4, 6}, True)

                        End If
                    Case Is > 1
                        att_risposte_l1({2, 3, 4, 6}, True)

                End Select


            Case 5
                Select Case sotto_es
                    Case 1
                        If memorizza() = "inizio" Then


                            p_cons8("Diamond‑shaped blocks contain a question that must have at least two answers, meaning two possible paths. Highlight with a click the words written in these blocks.", 95, 12, 12, 1, True, "", 2)


                            a = 1
                            Do While a <= 7
                                l1_t(a).backcolor = Color.Transparent
                                a = a + 1
                            Loop

                            ' Index 5 is "Is it hot?", the only question block.
                            att_risposte_l1({5}, True)

                        End If
                    Case Is > 1
                        att_risposte_l1({5}, True)

                End Select

        End Select

    End Sub

#Region "esercizio 2"
    Private Sub esercizio02()


        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        If memorizza() = "inizio" Then


                            ' Passes spieg_spost_im in the argument where the click questions pass
                            ' an empty string.
                            p_cons8("This is the flowchart from the previous exercise, with the sentences removed. Put the sentences back in the correct places in the right sequence and then press 'Enter'.", 95, 12, 12, 1, True, spieg_spost_im, 2)


                            p_im({490}, {300}, {1}, {100}, {mag_imm_picturebox(297).image}, {1}, {1})


                            ' These seven labels in correct order at the left are the reference
                            ' positions that the check in case 4 compares against.
                            p_l1_11({30}, {110}, {"Start", "I pour the milk into the small pot", "I put it on the stove", "I wait", "Is it hot?", "I take it off the stove", "End"}, calc_posx(50, 200, 7), calc_posy(110, 74, 7), {New Font("arial", 8 * rsh, FontStyle.Bold)}, {2}, {1}, {Color.Black}, {Color.Transparent})

                            pt(1).BringToFront()

                            ' The same sentences in shuffled order at x 350; the check below
                            ' treats them as labels 8 to 14, in the order listed here.
                            p_l1_11({30}, {110}, New Object() {"I put it on the stove", "I pour the milk into the small pot", "End", "Start", "Is it hot?", "I wait", "I take it off the stove"}, calc_posx(350, 200, 7), calc_posy(110, 74, 7), {New Font("arial", 8 * rsh, FontStyle.Bold)}, {2}, {1}, {Color.Black}, {Color.Transparent})


                            ' Sub-steps 2 and 3 repeat this call with the same indices; positions
                            ' are only compared in sub-step 4.
                            att_spost_l1({8, 9, 10, 11, 12, 13, 14})

                        End If
                    Case 2
                        att_spost_l1({8, 9, 10, 11, 12, 13, 14})

                    Case 3
                        att_spost_l1({8, 9, 10, 11, 12, 13, 14})

                    Case 4
                        If memorizza() = "ok" Then

                            ' norm and st both refer to l1_t: norm(a) is reference label a, and
                            ' st(vj(a - 1) + salto) is the shuffled label holding the same
                            ' sentence.
                            Dim norm As Object = l1_t
                            Dim st As Object = l1_t
                            ' vj(a - 1) is the position in the shuffled list of block a's
                            ' sentence. For example, a = 1 gives vj(0) = 4, and the 4th shuffled
                            ' string is "Start", so label 11 is compared with label 1.
                            Dim vj As Object = New Integer() {4, 2, 1, 6, 5, 7, 3}
                            ' UBound of a seven-element array is 6, so salto is 7, the offset from
                            ' a shuffled position to its label index.
                            Dim salto As Object = UBound(vj) + 1
                            ' A dragged label counts as placed if its Top is within 15 and its
                            ' Left within 50 of the reference label's.
                            Dim toll_top As Object = 15
                            Dim toll_left As Object = 50
                            ' corr starts as False, which counts as zero in the late-bound
                            ' addition, so after the loop it holds the number of labels placed,
                            ' from 0 to 7.
                            Dim corr As Object = False
                            For a = 1 To 7
                                ' Both distances must be under tolerance; And evaluates both
                                ' sides. A matching label is snapped onto the exact reference
                                ' position.
                                If Math.Abs(norm(a).Top - st(vj(a - 1) + salto).Top) < toll_top And Math.Abs(norm(a).Left - st(vj(a - 1) + salto).Left) < toll_left Then
                                    st(vj(a - 1) + salto).Top = norm(a).Top
                                    st(vj(a - 1) + salto).Left = norm(a).Left
                                    corr = corr + 1
                                End If
                            Next

                            ' With fewer than 7 matches, errore() runs and sotto_es goes back to
                            ' 2, so the drag step resumes; labels already snapped keep their
                            ' positions.
                            If corr <> UBound(vj) + 1 Then errore() : sotto_es = 2

                            ' Only when all 7 match is p_inizio(5, True) called; sub-step 5 then
                            ' calls fine() when memorizza() returns "inizio".
                            If corr = UBound(vj) + 1 Then p_inizio(5, True)

                        End If
                    Case 5
                        If memorizza() = "inizio" Then

                            fine()


                        End If
                End Select
        End Select
    End Sub
#End Region

#Region "esercizio 3"
    Private Sub esercizio03()

        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        If memorizza() = "inizio" Then

                            p_cons8("This is the flowchart of the actions carried out to make a phone call. After observing the flowchart, press 'Enter'.", 95, 12, 12, 1, True, "", 1)


                            ' Same layout as the milk exercise, with image 298 and the phone-call
                            ' sentences.
                            p_im({490}, {300}, {1}, {100}, {mag_imm_picturebox(298).image}, {1}, {1})


                            pt(1).BringToFront()


                            p_l1_11({30}, {110}, {"Start", "I lift the receiver", "I dial the number", "Is it busy?", "I speak", "I hang up the receiver", "End"}, calc_posx(50, 200, 7), calc_posy(110, 74, 7), {New Font("arial", 8 * rsh, FontStyle.Bold)}, {2}, {0}, {Color.Black}, {Color.Transparent})

                            a = 1
                            Do While a <= 7
                                l1_t(a).BringToFront()
                                a = a + 1
                            Loop

                            att_niente()

                        End If
                    Case Is > 1
                        att_niente()
                End Select

            Case 2
                Select Case sotto_es
                    Case 1
                        If memorizza() = "inizio" Then

                            p_cons8("Look at the diamond‑shaped block. What do I do if I find the line busy (to know this you must follow the 'yes' arrow)? To indicate it, you must click on the diagram at the point where this action is written.", 95, 12, 12, 1, True, "", 2)
                            att_risposte_l1({6}, True)
                        End If
                    Case Is > 1
                        att_risposte_l1({6}, True)

                End Select


            Case 3
                Select Case sotto_es
                    Case 1
                        If memorizza() = "inizio" Then

                            p_cons8("What do I do if the line is free?", 95, 12, 12, 1, True, "", 2)


                            a = 1
                            Do While a <= 7
                                l1_t(a).backcolor = Color.Transparent
                                a = a + 1
                            Loop

                            att_risposte_l1({5}, True)

                        End If
                    Case Is > 1
                        att_risposte_l1({5}, True)

                End Select


            Case 4
                Select Case sotto_es
                    Case 1
                        If memorizza() = "inizio" Then

                            p_cons8("Highlight the actions with a click.", 95, 12, 12, 1, True, "", 2)


                            a = 1
                            Do While a <= 7
                                l1_t(a).backcolor = Color.Transparent
                                a = a + 1
                            Loop

                            ' Actions are 2, 3, 5 and 6; Start, the question at 4 and End are left
                            ' out.
                            att_risposte_l1({2, 3, 5, 6}, True)

                        End If
                    Case Is > 1
                        att_risposte_l1({2, 3, 5, 6}, True)

                End Select


            Case 5
                Select Case sotto_es
                    Case 1
                        If memorizza() = "inizio" Then


                            p_cons8("Highlight the question with a click.", 95, 12, 12, 1, True, "", 2)


                            a = 1
                            Do While a <= 7
                                l1_t(a).backcolor = Color.Transparent
                                a = a + 1
                            Loop

                            ' Index 4 is "Is it busy?".
                            att_risposte_l1({4}, True)

                        End If
                    Case Is > 1
                        att_risposte_l1({4}, True)

                End Select

        End Select


    End Sub

#End Region


#Region "esercizio4"

    Private Sub esercizio04()


        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        If memorizza() = "inizio" Then

                            p_cons8("This is the flowchart from the previous exercise, with the sentences removed. Put the sentences back in the correct places in the right sequence and then press 'Enter'.", 95, 12, 12, 1, True, spieg_spost_im, 2)


                            p_im({490}, {300}, {1}, {100}, {mag_imm_picturebox(298).image}, {1}, {1})


                            p_l1_11({30}, {110}, New Object() {"Start", "I lift the receiver", "I dial the number", "Is it busy?", "I speak", "I hang up the receiver", "End"}, calc_posx(50, 200, 7), calc_posy(110, 74, 7), {New Font("arial", 8 * rsh, FontStyle.Bold)}, {2}, {1}, {Color.Black}, {Color.Transparent})

                            pt(1).BringToFront()

                            ' The shuffled phone sentences sit in the same slots as the milk ones:
                            ' Start 4th, first action 2nd, second action 1st, and so on. The same
                            ' vj table therefore pairs each sentence with its reference label.
                            p_l1_11({30}, {110}, New Object() {"I dial the number", "I lift the receiver", "End", "Start", "I speak", "Is it busy?", "I hang up the receiver"}, calc_posx(350, 200, 7), calc_posy(110, 74, 7), {New Font("arial", 8 * rsh, FontStyle.Bold)}, {2}, {1}, {Color.Black}, {Color.Transparent})

                            att_spost_l1({8, 9, 10, 11, 12, 13, 14})

                        End If
                    Case 2
                        att_spost_l1({8, 9, 10, 11, 12, 13, 14})

                    Case 3
                        att_spost_l1({8, 9, 10, 11, 12, 13, 14})

                    Case 4
                        If memorizza() = "ok" Then

                            Dim norm As Object = l1_t
                            Dim st As Object = l1_t
                            ' Identical mapping to esercizio02. For example, a = 4 gives vj(3) =
                            ' 6, and the 6th shuffled string is "Is it busy?", so label 13 is
                            ' compared with label 4.
                            Dim vj As Object = New Integer() {4, 2, 1, 6, 5, 7, 3}
                            Dim salto As Object = UBound(vj) + 1
                            Dim toll_top As Object = 15
                            Dim toll_left As Object = 50
                            Dim corr As Object = False
                            For a = 1 To 7
                                If Math.Abs(norm(a).Top - st(vj(a - 1) + salto).Top) < toll_top And Math.Abs(norm(a).Left - st(vj(a - 1) + salto).Left) < toll_left Then
                                    st(vj(a - 1) + salto).Top = norm(a).Top
                                    st(vj(a - 1) + salto).Left = norm(a).Left
                                    corr = corr + 1
                                End If
                            Next

                            If corr <> UBound(vj) + 1 Then errore() : sotto_es = 2

                            If corr = UBound(vj) + 1 Then p_inizio(5, True)

                        End If
                    Case 5
                        If memorizza() = "inizio" Then

                            fine()


                        End If
                End Select
        End Select
    End Sub
#End Region
#Region "esercizio5"
    ''' <summary>
    ''' ritorno still calls this for esercx 5, and prep_int gives eserc(5) zero.
    ''' </summary>
    Private Sub esercizio05()
    End Sub
#End Region

#Region "esercizio6"
    Private Sub esercizio06()

    End Sub

#End Region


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
    ''' Which branch runs depends only on whether MainForm.rit is visible.
    ''' </summary>
    Public Sub inizio()
        If MainForm.rit.Visible = False Then
            p_schermo() 'This procedure calculates the coordinates of the various screen elements if resized
        Else
            n_intervento = 0 'The intervention counter is set to zero
            scarica_tutto()   'the text is unloaded from the screen
            ritorno()        'Go back
        End If
    End Sub

    Public Sub prep_int()
        ' The values 5, 1, 5, 1 equal the number of top-level ne cases in esercizio01 to
        ' esercizio04; entries 5 to 12 are zero, matching the empty subs.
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
        ' ult_eserc is 4 and esercx starts at 1, so conta_es first shows 3.
        ult_eserc = 4
        esercx = 1

        ' Step counters go back to their first values before prep_intervento runs, so dispatch
        ' starts at the first step of exercise 1.
        ne = 1
        sotto_es = 1
        sotto_sotto_es = 1
        numi = 0
        Call prep_intervento()
    End Sub

    Public Sub ritorno_int()

        ' Public entry point for the private ritorno dispatcher.
        Call ritorno()
    End Sub

    Private Sub ritorno()
        ' Shows how many exercises remain after the current one; for example, esercx 2 gives 4 - 2
        ' = 2 and esercx 4 gives 0.
        MainForm.conta_es.text = ult_eserc - esercx
        ' Values 5 to 12 reach empty subs, and any other value runs nothing.
        Select Case esercx
            Case Is = 1
                esercizio01()
            Case Is = 2
                esercizio02()
            Case Is = 3
                esercizio03()
            Case Is = 4
                esercizio04()
            Case Is = 5
                esercizio05()
            Case Is = 6
                esercizio06()
            Case Is = 7
                esercizio07()
            Case Is = 8
                esercizio08()
            Case Is = 9
                esercizio09()
            Case Is = 10
                esercizio10()
            Case Is = 11
                esercizio11()
            Case Is = 12
                esercizio12()
        End Select
    End Sub

End Module
