''' <summary>
''' Runs a fixed set of two-step arithmetic word problems, one step per call, driven by shared
''' module-level state. prep_int seeds that state: the eserc table, ult_eserc, esercx, ne and the
''' sub-step counters. It then calls prep_intervento. ritorno updates the remaining-exercise counter
''' and dispatches on esercx to the matching esercizioNN routine. That routine then picks its step
''' from ne and sotto_es. inizio either builds the screen with p_schermo or, when MainForm.rit is
''' visible, resets n_intervento, calls scarica_tutto and re-enters through ritorno, so the exercise
''' state must already be set when that path is taken.
''' </summary>
Module ExerciseController10
    ''' <summary>
    ''' First problem, run as five steps selected by ne: a setup screen, two operations, a
    ''' completion sentence and a closing message. Each step acts on its first visit, when sotto_es
    ''' is 1, and repeats its handler on later calls.
    ''' </summary>
    Private Sub esercizio01()
        ' The ne cases 1 through 5 match the eserc(1) = 5 value set in prep_int.
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        ' The setup in this branch runs only when memorizza, called with its
                        ' twelfth argument True, returns "inizio". Otherwise nothing is drawn and
                        ' no handler is armed on this call.
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            p_cons8("Solve this two‑step problem. Press 'Continue' to begin.", 80, 14, 12, 1, True, "", 3)
                            p_rtb2(120, 560, 0, 80, Color.Yellow, "probl_37", "f.i.n.e.37")

                            ' Builds the two white boxes that the step 2 and step 3 prompts call
                            ' the first and second white box. The operations typed there are
                            ' checked against the arrays passed to att_scrivi_etich_mult_t2_2.
                            p_t2_7({200}, {40}, {1, 1}, {350, 400}, {Color.White}, {"", ""}, 18)
                            ' The placeholder sentence has two dots before " groups have formed.",
                            ' which matches the 2 passed as the fourth argument to
                            ' att_scrivi_etich_mezzo_t in step 4.
                            p_t_7({34}, {558}, {1}, {520}, {" .. groups have formed."}, 14, {Color.Yellow})
                            p_l2_7({20}, {100}, {1, 1}, {330, 500}, {"Operations", "Answer"}, 10, {Color.LightCyan})

                            att_niente()
                        End If
                    ' Later calls within step 1 reach this branch and only repeat att_niente, so
                    ' the screen is not rebuilt.
                    Case Is > 1
                        att_niente()
                End Select

            Case 2
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            p_cons1("Write the first operation with its result in the first white box, then press 'Enter'.")
                            ' Both orders of the addition are accepted, and the trailing 1 targets
                            ' the first box. The result 24 feeds the second operation, 24:4=6.
                            att_scrivi_etich_mult_t2_2(New String() {"14+10=24", "10+14=24"}, 1)
                        End If
                    Case Is > 1
                        ' Repeat calls pass 0, 0 instead of a new answer list and box number, so
                        ' they rely on the values given on the first call of this step.
                        att_scrivi_etich_mult_t2_2(0, 0)
                End Select

            Case 3
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            p_cons1("Write the second operation with its result in the second white box, then press 'Enter'.")
                            att_scrivi_etich_mult_t2_2(New String() {"24:4=6", "24:4=6"}, 2)
                        End If
                    Case Is > 1
                        att_scrivi_etich_mult_t2_2(0, 0)
                End Select

            Case 4
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            p_cons3("Complete the box with the answer.", "Complete the answer by typing the appropriate characters. Every typing error is recorded. At the end press 'Enter'.", 1)

                            ' The expected text "6" is the result of the second operation, 24:4=6.
                            ' It is set between tt(1) and the suffix, which matches the tail of
                            ' the sentence drawn in step 1.
                            att_scrivi_etich_mezzo_t("6", tt(1), " groups have formed.", 2, False)
                        End If
                    Case Is > 1
                        att_scrivi_etich_mezzo_t("6", tt(1), " groups have formed.", 2, False)
                End Select

            Case 5
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            ' Step 5 ends the problem with a message and no answer checking.
                            ' ritorno does not advance esercx here; that is left to code outside
                            ' this module.
                            p_cons1("The problem is finished, you may proceed.")
                            att_niente()
                        End If
                    Case Is > 1
                        att_niente()
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Same five-step layout as esercizio01, using the probl_38 text and a sentence about bundles.
    ''' </summary>
    Private Sub esercizio02()
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            'ans=10+11=21 o 11+10=21
                            p_cons8("Solve this two‑step problem. Press 'Continue' to begin.", 80, 14, 12, 1, True, "", 3)
                            p_rtb2(120, 560, 0, 80, Color.Yellow, "probl_38", "f.i.n.e.38")

                            p_t2_7({200}, {40}, {1, 1}, {350, 400}, {Color.White}, {"", ""}, 18)
                            p_t_7({34}, {558}, {1}, {520}, {" I made ....... bundles."}, 14, {Color.Yellow})
                            p_l2_7({20}, {100}, {1, 1}, {330, 500}, {"Operations ", "Answer"}, 10, {Color.LightCyan})

                            att_niente()
                        End If
                    Case Is > 1
                        att_niente()
                End Select

            Case 2
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            p_cons1("Write the first operation with its result in the first white box, then press 'Enter'.")
                            ' Either order of 11+10 is accepted as the first operation. The worked
                            ' chain is 11+10=21, then 21:7=3, so the final box expects "3".
                            att_scrivi_etich_mult_t2_2(New String() {"11+10=21", "10+11=21"}, 1)
                        End If
                    Case Is > 1
                        att_scrivi_etich_mult_t2_2(0, 0)
                End Select

            Case 3
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            p_cons1("Write the second operation with its result in the second white box, then press 'Enter'.")
                            att_scrivi_etich_mult_t2_2(New String() {"21:7=3", "21:7=3"}, 2)
                        End If
                    Case Is > 1
                        att_scrivi_etich_mult_t2_2(0, 0)
                End Select

            Case 4
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            p_cons3("Complete the box with the answer.", "Complete the answer by typing the appropriate characters. Every typing error is recorded. At the end press 'Enter'.", 1)

                            att_scrivi_etich_mezzo_t("3", tt(1), " bundles.", 7, False)
                        End If
                    Case Is > 1
                        att_scrivi_etich_mezzo_t("3", tt(1), " bundles.", 7, False)
                End Select

            Case 5
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            p_cons1("The problem is finished, you may proceed.")
                            att_niente()
                        End If
                    Case Is > 1
                        att_niente()
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Third problem, with the same step structure, built on the probl_39 text.
    ''' </summary>
    Private Sub esercizio03()
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            'assieme tav 39
                            'ans=28-4=24 o "24:4=6"
                            p_cons8("Solve this two‑step problem. Press 'Continue' to begin.", 80, 14, 12, 1, True, "", 3)
                            p_rtb2(120, 560, 0, 80, Color.Yellow, "probl_39", "f.i.n.e.39")

                            p_t2_7({200}, {40}, {1, 1}, {350, 400}, {Color.White}, {"", ""}, 18)
                            p_t_7({34}, {558}, {1}, {520}, {" In each pot I put ....... daisies."}, 14, {Color.Yellow})
                            p_l2_7({20}, {100}, {1, 1}, {330, 500}, {"Operations ", "Answer"}, 10, {Color.LightCyan})

                            att_niente()
                        End If
                    Case Is > 1
                        att_niente()
                End Select

            Case 2
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            p_cons1("Write the first operation with its result in the first white box, then press 'Enter'.")
                            ' The subtraction is listed twice because only one order is valid for
                            ' it. The accepted list keeps two entries, like the addition steps.
                            att_scrivi_etich_mult_t2_2(New String() {"28-4=24", "28-4=24"}, 1)
                        End If
                    Case Is > 1
                        att_scrivi_etich_mult_t2_2(0, 0)
                End Select

            Case 3
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            p_cons1("Write the second operation with its result in the second white box, then press 'Enter'.")
                            ' Second operation 24:4=6 takes the 24 from step 2, so the answer
                            ' typed in step 4 is "6" daisies.
                            att_scrivi_etich_mult_t2_2(New String() {"24:4=6", "24:4=6"}, 2)
                        End If
                    Case Is > 1
                        att_scrivi_etich_mult_t2_2(0, 0)
                End Select

            Case 4
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            p_cons3("Complete the box with the answer.", "Complete the answer by typing the appropriate characters. Every typing error is recorded. At the end press 'Enter'.", 1)

                            att_scrivi_etich_mezzo_t("6", tt(1), " daisies.", 7, False)
                        End If
                    Case Is > 1
                        att_scrivi_etich_mezzo_t("6", tt(1), " daisies.", 7, False)
                End Select

            Case 5
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            p_cons1("The problem is finished, you may proceed.")
                            att_niente()
                        End If
                    Case Is > 1
                        att_niente()
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Fourth problem, with the steps in reverse kind from the others: division first, then
    ''' subtraction.
    ''' </summary>
    Private Sub esercizio04()
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            'assieme tav 40
                            p_cons8("Solve this two‑step problem. Press 'Continue' to begin.", 80, 14, 12, 1, True, "", 3)
                            p_rtb2(120, 560, 0, 80, Color.Yellow, "probl_40", "f.i.n.e.40")

                            p_t2_7({200}, {40}, {1, 1}, {350, 400}, {Color.White}, {"", ""}, 18)
                            p_t_7({34}, {558}, {1}, {520}, {" Luca has ....... candies left."}, 14, {Color.Yellow})
                            p_l2_7({20}, {100}, {1, 1}, {330, 500}, {"Operations ", "Answer"}, 10, {Color.LightCyan})

                            att_niente()
                        End If
                    Case Is > 1
                        att_niente()
                End Select

            Case 2
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            p_cons1("Write the first operation with its result in the first white box, then press 'Enter'.")
                            ' First operation 27:3=9, after which 9-4=5 in step 3 gives the "5"
                            ' expected in the final sentence.
                            att_scrivi_etich_mult_t2_2(New String() {"27:3=9", "27:3=9"}, 1)
                        End If
                    Case Is > 1
                        att_scrivi_etich_mult_t2_2(0, 0)
                End Select

            Case 3
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            p_cons1("Write the second operation with its result in the second white box, then press 'Enter'.")
                            att_scrivi_etich_mult_t2_2(New String() {"9-4=5", "9-4=5"}, 2)
                        End If
                    Case Is > 1
                        att_scrivi_etich_mult_t2_2(0, 0)
                End Select

            Case 4
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            p_cons3("Complete the box with the answer.", "Complete the answer by typing the appropriate characters. Every typing error is recorded. At the end press 'Enter'.", 1)

                            att_scrivi_etich_mezzo_t("5", tt(1), " candies left.", 7, False)
                        End If
                    Case Is > 1
                        ' As in the other problems, a repeat call within step 4 passes the same
                        ' arguments again, not placeholder zeros, unlike the two operation steps.
                        att_scrivi_etich_mezzo_t("5", tt(1), " candies left.", 7, False)
                End Select

            Case 5
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            p_cons1("The problem is finished, you may proceed.")
                            att_niente()
                        End If
                    Case Is > 1
                        att_niente()
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' esercizio05 through esercizio12 are dispatched when esercx is 5 to 12. prep_int gives each
    ''' of them an eserc entry of 0.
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

    ''' <summary>
    ''' Entry point for the module. The visibility of MainForm.rit decides between drawing a fresh
    ''' screen and resuming the current exercise.
    ''' </summary>
    Sub inizio()
        Select Case MainForm.rit.Visible
            Case False
                p_schermo()
            Case True
                ' When resuming, n_intervento is cleared and scarica_tutto runs before ritorno, so
                ' the current step is rebuilt from a reset state.
                n_intervento = 0
                scarica_tutto()
                ritorno()
        End Select
    End Sub
    ''' <summary>
    ''' Prepares the session: it fills the eserc table, sets the position to the first step of the
    ''' first exercise, and then hands off to prep_intervento.
    ''' </summary>
    Sub prep_int()
        ' Entries 1 to 4 are 5, the number of ne cases in esercizio01 to esercizio04. Entries 5 to
        ' 12 are 0, matching their empty routines.
        eserc(1) = 5
        eserc(2) = 5
        eserc(3) = 5
        eserc(4) = 5
        eserc(5) = 0
        eserc(6) = 0
        eserc(7) = 0
        eserc(8) = 0
        eserc(9) = 0
        eserc(10) = 0
        eserc(11) = 0
        eserc(12) = 0
        ' ult_eserc is 4, the index of the last exercise with steps. ritorno subtracts esercx from
        ' it for the on-screen counter.
        ult_eserc = 4
        ' The counters start at 1 because every step routine reacts to sotto_es = 1 as the first
        ' visit. A 0 would match neither Case 1 nor Case Is > 1.
        esercx = 1
        ne = 1
        sotto_es = 1
        sotto_sotto_es = 1
        numi = 0
        prep_intervento()
    End Sub
    ''' <summary>
    ''' Public wrapper that lets code outside the module reach the private ritorno.
    ''' </summary>
    Sub ritorno_int()
        ritorno()
    End Sub
    Private Sub ritorno()
        ' Shows how many exercises remain after the current one: with ult_eserc = 4 and esercx = 1
        ' the counter reads 3, and on the last exercise it reads 0. The Integer difference is
        ' converted to text when assigned.
        MainForm.conta_es.text = ult_eserc - esercx
        ' Dispatches to the routine for esercx. Values outside 1 to 12 match no case and run
        ' nothing.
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
