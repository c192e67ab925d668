''' <summary>
''' Runs seven exercises on abacuses and on division: ritorno picks an exercise procedure from
''' esercx, and that procedure branches on the shared counters ne (step) and sotto_es (sub-step).
''' Sub-step 1 of a step builds the screen or shows an instruction and starts an activator. Later
''' sub-steps start the same activator again. Bead-moving steps check the pupil's work at sub-step
''' 4. A wrong answer calls errore and puts sotto_es back to 2; a right one calls esatto and
''' ExercisePresenter.p_inizio(5, True). prep_int fills eserc with the number of steps each exercise
''' handles and resets the counters, while inizio either prepares the screen or reloads the current
''' exercise. The exercises go from reading two- and three-compartment abacuses, to sharing a
''' number's beads among empty abacuses, to long division written digit by digit on a grid.
''' </summary>
Module ExerciseModule9

    ''' <summary>
    ''' Single-step exercise: six two-compartment abacuses valued 26, 14, 28, 64, 22 and 23 are
    ''' drawn in a grid with a card under each. The first two cards come filled in as examples, and
    ''' the pupil writes the number for the other four.
    ''' </summary>
    Private Sub esercizio01()
        'equivalenza del numero -> abaco destra a abaco sinistra

        Select Case ne
            ' Only ne = 1 exists here, which matches eserc(1) = 1 set in prep_int.
            Case 1 'cosa rappresenta l'abaco
                Select Case sotto_es
                    Case 1
                        ' memo is read before the call with the fourteenth argument set. The If
                        ' below therefore tests the value memorizza reported before that second
                        ' call, not after it.
                        Dim memo = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                        memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)
                        ' Only the "inizio" result builds the screen; with any other result this
                        ' sub-step does nothing.
                        If memo = "inizio" Then
                            scarica_es()

                            ' The seventh argument is the explanation for the card-writing
                            ' activity that att_scrivi_tab_t_3 starts at the end of this branch.
                            ' The steps below pair prep_testo.spieg_spost_im with att_spost_im in
                            ' the same way.
                            prep_cons.p_cons8("These that you see are 6 abacuses made with compartments, and they are used to represent numbers just like the abacus with rods that you know. In the right compartment the beads represent the units, and in the other compartment each bead represents a ten. Write under each abacus the number it represents.",
                                              110, 12, 12, 2, True, prep_testo.spieg_scrivi_tab_t_3, 1)


                            Dim p, r, cc
                            ' calc_posx and calc_posy give one coordinate per abacus, read from
                            ' index 0 to 5. The cards below use the same spacing (250, 160) and
                            ' counts (3, 2), with the start moved by +50 in x and +106 in y, so
                            ' each card keeps a fixed offset from the abacus with the same index.
                            p = calc_posx(50, 250, 3, 2)
                            r = calc_posy(120, 160, 3, 2)

                            ' Abacus values by grid index. They must stay in step with the example
                            ' texts in z and the expected answers in ct_abaco; changing one value
                            ' means changing it in all three places.
                            cc = {26, 14, 28, 64, 22, 23}
                            For c = 0 To 5
                                ' An abacus with value 26 is drawn with 2 beads in the tens
                                ' compartment and 4 in the units compartment, as the instruction
                                ' text explains; 0.8 and the transparent background are the same
                                ' for all six.
                                prep_blocch_abaco.p_abaco_or2(p(c), r(c), 100, 100, Color.Transparent, cc(c), 0.8)
                            Next

                            Dim x, y, z, ct, ct_b, a_font

                            ' Single-element arrays for size, colours and font are passed next to
                            ' six texts and six positions; esercizio03 passes the same shape with
                            ' one text.
                            x = {100}
                            y = {30}
                            p = calc_posx(100, 250, 3, 2)
                            r = calc_posy(226, 160, 3, 2)

                            ' Card texts in grid order: the first two show 26 and 14, matching
                            ' cc(0) and cc(1). The last four start empty for the pupil to fill.
                            z = {"26", "14", "", "", "", ""}

                            ' The size 14 is multiplied by rsh before the font is built, as in
                            ' every card font in this module.
                            a_font = {New Font("arial", 14 * rsh, FontStyle.Bold)}
                            ct = {Color.Yellow}
                            ct_b = {Color.Black}
                            ' The arguments go height-like y array first, then x, then texts, x
                            ' positions, y positions, back and text colour arrays and font.
                            prep_tx.p_t8(y, x, z, p, r, ct, ct_b, a_font)
                            ' t8_t is indexed from 1, so the six cards are t8_t(1) to t8_t(6).
                            ' They are created after the abacuses and are raised here so they stay
                            ' above them.
                            For a = 1 To 6
                                t8_t(a).BringToFront()
                            Next

                            Dim ct_abaco, nome_coll

                            ' nome_coll holds the 1-based card numbers still to fill, and ct_abaco
                            ' holds the text expected on each, in the same order. For example,
                            ' card 3 is under grid index 2 (value 28) and card 6 is under index 5
                            ' (value 23).
                            nome_coll = {3, 4, 5, 6}
                            ct_abaco = {"28", "64", "22", "23"}
                            att_scrivi_tab_t_3(ct_abaco, nome_coll, t8_t, True)
                        End If


                    Case Is > 1
                        ' Later sub-steps call the activator with all-zero arguments instead of
                        ' the data built in sub-step 1.
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Same shape as esercizio01, with three-compartment abacuses (hundreds with green beads, then
    ''' tens, then units). Only the first card shows its number, 242, and the pupil writes the other
    ''' five.
    ''' </summary>
    Private Sub esercizio02()
        'equivalenza del numero -> abaco destra a abaco sinistra

        Select Case ne
            Case 1 'cosa rappresenta l'abaco
                Select Case sotto_es
                    Case 1
                        Dim memo = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                        memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)
                        If memo = "inizio" Then
                            scarica_es()

                            prep_cons.p_cons8("These abacuses have 3 compartments because there is also the one for the hundreds, which is the first, the one with the green beads. Write on the cards the number represented by the abacus.",
                                              110, 12, 12, 1, True, prep_testo.spieg_scrivi_tab_t_3, 1)


                            Dim p, r, cc
                            ' The grid starts further left (10) with a wider spacing (290) than in
                            ' esercizio01, and the abacuses below get 84 for both size values
                            ' instead of 100.
                            p = calc_posx(10, 290, 3, 2)
                            r = calc_posy(120, 160, 3, 2)

                            ' Values by grid index; 242 is 2 hundreds, 4 tens and 2 units. Every
                            ' value has a non-zero hundreds digit, so all three compartments hold
                            ' beads.
                            cc = {242, 224, 432, 204, 326, 108}
                            For c = 0 To 5
                                prep_blocch_abaco.p_abaco_or3(p(c), r(c), 84, 84, Color.Transparent, cc(c), 0.8)
                            Next

                            Dim x, y, z, ct, ct_b, a_font

                            x = {100}
                            y = {30}
                            ' The cards are moved by +80 in x and +96 in y from the abacus grid,
                            ' with the same spacing and counts.
                            p = calc_posx(90, 290, 3, 2)
                            r = calc_posy(216, 160, 3, 2)

                            ' Only card 1 is filled, with the same value as cc(0).
                            z = {"242", "", "", "", "", ""}

                            a_font = {New Font("arial", 14 * rsh, FontStyle.Bold)}
                            ct = {Color.Yellow}
                            ct_b = {Color.Black}
                            prep_tx.p_t8(y, x, z, p, r, ct, ct_b, a_font)
                            For a = 1 To 6
                                t8_t(a).BringToFront()
                            Next

                            Dim ct_abaco, nome_coll

                            ' Cards 2 to 6 pair with the values of grid indexes 1 to 5, in order:
                            ' card 2 expects 224 and card 6 expects 108.
                            nome_coll = {2, 3, 4, 5, 6}
                            ct_abaco = {"224", "432", "204", "326", "108"}
                            att_scrivi_tab_t_3(ct_abaco, nome_coll, t8_t, True)
                        End If


                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Four-step exercise for 24 : 2. Step 1 draws a two-compartment abacus holding 24 and two
    ''' empty ones below it. Steps 2 and 3 let the pupil move the tens beads and then the units
    ''' beads, checking both halves each time. Step 4 asks three written questions whose answers are
    ''' 24, 12 and 12.
    ''' </summary>
    Private Sub esercizio03()
        'diamo una cifra e dividerla in due parti -> con abaco

        Select Case ne
            Case 1 'La divisione
                Select Case sotto_es
                    Case 1
                        Dim memo = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                        memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)
                        If memo = "inizio" Then
                            scarica_es()


                            prep_cons.p_cons8("Divide into two equal parts the number represented by the abacus above; that is, move the beads from the abacus into the two abacuses below, distributing them equally. Before starting, press 'Enter' and then follow the instructions that will appear on this panel.",
                                              110, 12, 12, 9, True, "", 1)


                            ' p, r, s and t are reused: first as scalars giving position and size
                            ' for each abacus, then as one-element arrays for the label.
                            Dim p, r, s, t
                            p = 150
                            r = 120
                            s = 100
                            t = 100
                            ' The top abacus holds 24: 2 tens beads and 4 units beads. Because it
                            ' is the first abacus created, its compartments come before those of
                            ' the two lower abacuses in lt.
                            prep_blocch_abaco.p_abaco_or2(p, r, s, t, Color.Transparent, 24, 0.8)

                            p = 30
                            r = 270
                            s = 100
                            t = 100
                            ' The two lower abacuses at y = 270 start at 0 and receive the beads.
                            ' The checks below read lt(3) and lt(5) as their tens compartments and
                            ' lt(4) and lt(6) as their units compartments, so the creation order
                            ' must not change.
                            prep_blocch_abaco.p_abaco_or2(p, r, s, t, Color.Transparent, 0, 0.8)

                            p = 270
                            r = 270
                            s = 100
                            t = 100
                            prep_blocch_abaco.p_abaco_or2(p, r, s, t, Color.Transparent, 0, 0.8)

                            Dim z, ct, ct_b, a_font

                            ' s = {30} and t = {100} go in the first two places of p_t8, where
                            ' esercizio01 puts y = {30} and x = {100}. This puts a label showing
                            ' 24 at (200, 230), between the top abacus and the two lower ones.
                            t = {100}
                            s = {30}
                            p = {200}
                            r = {230}

                            z = {"24"}
                            a_font = {New Font("arial", 14 * rsh, FontStyle.Bold)}
                            ct = {Color.Yellow}
                            ct_b = {Color.Black}
                            prep_tx.p_t8(s, t, z, p, r, ct, ct_b, a_font)

                            ' No input activity is started here; sub-step 1 and all later
                            ' sub-steps of step 1 call att_niente.
                            attiva.att_niente()
                        End If


                    Case Is > 1
                        attiva.att_niente()
                End Select


            Case 2
                Select Case sotto_es
                    Case 1
                        ' Later steps have no second memorizza call; only the "inizio" test guards
                        ' the instruction and the activation.
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            prep_cons.p_cons8("Begin dividing the red beads into two parts; that is, place one bead in the empty abacus on the left and one in the one on the right, in the tens compartment. When you have finished, press 'Enter'.",
                                              110, 12, 12, 9, True, prep_testo.spieg_spost_im, 1)
                            ' Only bead controls 1 to 9 can be moved in this step. This is the
                            ' same range the sub-step 4 check counts, so the two lists must change
                            ' together.
                            attiva.att_spost_im({1, 2, 3, 4, 5, 6, 7, 8, 9})
                        End If


                    Case 2
                        ' Sub-steps 2 and 3 start the same movement range again without showing
                        ' the instruction. A wrong answer at sub-step 4 sends the flow back here.
                        attiva.att_spost_im({1, 2, 3, 4, 5, 6, 7, 8, 9})


                    Case 3
                        attiva.att_spost_im({1, 2, 3, 4, 5, 6, 7, 8, 9})


                    Case 4
                        ' The check runs only when memorizza reports "ok"; any other value leaves
                        ' this sub-step doing nothing.
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "ok" Then
                            Dim ok, o1, o2
                            ok = False
                            ' o1 and o2 count how many controls numbered 1 to 9 lie in the tens
                            ' compartments lt(3) and lt(5). Since 24 : 2 gives 1 ten to each half,
                            ' each count must be 1.
                            o1 = calc_quante_contr_in_conten(pt, lt(3), 1, 9)
                            o2 = calc_quante_contr_in_conten(pt, lt(5), 1, 9)

                            ' Both counts must be exactly 1. For example, o1 = 2 and o2 = 0 (both
                            ' beads in the left abacus) fails, and so does o1 = 1 and o2 = 0 (a
                            ' bead left in the top abacus).
                            If o1 = 1 And o2 = 1 Then ok = True

                            If ok = False Then
                                errore()
                                ' After errore, sotto_es goes back to 2, whose branch starts
                                ' moving beads 1 to 9 again without repeating the instruction.
                                sotto_es = 2
                            End If

                            If ok = True Then
                                esatto()
                                ' The 5 passed here is the same as the sotto_es value of the
                                ' branch below, which calls fine().
                                ExercisePresenter.p_inizio(5, True)
                            End If
                        End If


                    Case 5
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            ' fine() runs once memorizza reports "inizio" for sub-step 5, ending
                            ' this step.
                            fine()
                        End If
                End Select


            Case 3
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            prep_cons.p_cons8("Now divide the blue beads into two parts; that is, two for each part. When you have finished, press 'Enter'.",
                                                  110, 12, 12, 9, True, prep_testo.spieg_spost_im, 1)
                            ' Units beads are controls 10 to 18, a range separate from the tens
                            ' beads 1 to 9. Only these can be moved in this step.
                            attiva.att_spost_im({10, 11, 12, 13, 14, 15, 16, 17, 18})
                        End If


                    Case 2
                        attiva.att_spost_im({10, 11, 12, 13, 14, 15, 16, 17, 18})


                    Case 3
                        attiva.att_spost_im({10, 11, 12, 13, 14, 15, 16, 17, 18})


                    Case 4
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "ok" Then
                            Dim ok, o1, o2
                            ok = False
                            ' Same count on the units compartments lt(4) and lt(6) with controls
                            ' 10 to 18. The 4 units split in two gives 2 in each.
                            o1 = calc_quante_contr_in_conten(pt, lt(4), 10, 18)
                            o2 = calc_quante_contr_in_conten(pt, lt(6), 10, 18)

                            ' Only 2 and 2 passes; 3 and 1, or 2 and 1 with a bead left on top,
                            ' calls errore.
                            If o1 = 2 And o2 = 2 Then ok = True

                            If ok = False Then
                                errore()
                                sotto_es = 2
                            End If

                            If ok = True Then
                                esatto()
                                ExercisePresenter.p_inizio(5, True)
                            End If
                        End If


                    Case 5
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            fine()
                        End If
                End Select

            Case 4
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            ' This step reuses prep_testo.spieg_scrivi_tab_t_3 as its explanation,
                            ' although the activity is started with att_scrivi_tab_mezzo_t_6.
                            prep_cons.p_cons8("After performing the division of a number using the abacuses, answer the questions on the cards.",
                                              110, 12, 12, 9, True, prep_testo.spieg_scrivi_tab_t_3, 1)


                            Dim x, y, z, cf, ct, a_font

                            ' One width value, 550, is shared by the cards. y holds one value per
                            ' card (30, 50, 30), and the larger middle value goes with the longest
                            ' question.
                            x = {550}
                            y = {30, 50, 30}

                            Dim p, r
                            ' Three positions in one column (counts 3 and 1), starting at y = 390,
                            ' below the abacuses.
                            p = calc_posx(5, 68, 3, 1)
                            r = calc_posy(390, 70, 3, 1)

                            ' Each question ends with ".." where the pupil writes the answer. The
                            ' third shows the division as an operation, 24 : 2.
                            z = {"What number was in the abacus at the top?    ..", "What number is now in each of the abacuses below after dividing the number into two parts?     ..", "So we can say that   24 : 2 = .."}
                            cf = {12}

                            ct = {Color.Yellow}

                            ' p_t_7_bis takes its arguments in a different order from p_t8:
                            ' heights, widths, x positions, y positions, texts, then the single
                            ' font-size and colour arrays.
                            prep_tx.p_t_7_bis(y, x, p, r, z, cf, ct)

                            ' z now holds the expected answers in question order: the starting
                            ' number 24, the 12 in each lower abacus, and 24 : 2 = 12.
                            z = {"24", "12", "12"}
                            ' a_font is reused to hold the numbers 1, 2 and 3, one per answer, in
                            ' the second place of att_scrivi_tab_mezzo_t_6; no font is built here.
                            a_font = {1, 2, 3}
                            Dim ct_b = tt
                            Dim nome_coll = {"", "", ""}
                            ' ct_i has one value per answer, and all three are 2.
                            Dim ct_i = {2, 2, 2}
                            Dim ultima_riga = True
                            attiva_scrivi.att_scrivi_tab_mezzo_t_6(z, a_font, ct_b, nome_coll, ct_i, ultima_riga)

                        End If


                    Case Is > 1
                        ' As in the other card steps, later sub-steps pass all-zero arguments
                        ' instead of the answers built in sub-step 1.
                        attiva_scrivi.att_scrivi_tab_mezzo_t_6(0, 0, 0, 0, 0, 0)
                End Select
        End Select

    End Sub
    ''' <summary>
    ''' Five-step exercise for 639 : 3 with three-compartment abacuses. Steps 2, 3 and 4 share out
    ''' the hundreds, tens and units beads among three empty abacuses and check them. Step 5 asks
    ''' three questions whose answers are 639, 213 and 213.
    ''' </summary>
    Private Sub esercizio04()

        Select Case ne
            Case 1 'La divisione
                Select Case sotto_es
                    Case 1
                        Dim memo = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                        memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)
                        If memo = "inizio" Then
                            scarica_es()


                            prep_cons.p_cons8("Divide the number represented by the abacus above into 3 equal parts by moving the beads into the 3 abacuses below. Before starting, press 'Enter' and then follow the instructions that will appear on this panel.",
                                              110, 12, 12, 9, True, "", 1)


                            Dim p, r, s, t
                            p = 120
                            r = 120
                            s = 100
                            t = 100
                            ' 639 is 6 green hundreds beads, 3 red tens beads and 9 blue units
                            ' beads, numbered in the checks below as controls 1–9, 10–18 and
                            ' 19–27.
                            prep_blocch_abaco.p_abaco_or3(p, r, s, t, Color.Transparent, 639, 0.8)

                            p = 1
                            r = 270
                            s = 70
                            t = 60
                            ' Each three-compartment abacus adds three lt entries, in hundreds,
                            ' tens, units order as the checks use them. That gives lt(1)–lt(3) for
                            ' the top abacus and lt(4)–lt(6), lt(7)–lt(9) and lt(10)–lt(12) for
                            ' the lower ones, left to right.
                            prep_blocch_abaco.p_abaco_or3(p, r, s, t, Color.Transparent, 0, 0.8)

                            ' The lower abacuses are spaced 185 apart in x (1, 186, 372) on y =
                            ' 270. They get 70 and 60 as size values, smaller than the top one's
                            ' 100 and 100.
                            p = 186
                            r = 270
                            s = 70
                            t = 60
                            prep_blocch_abaco.p_abaco_or3(p, r, s, t, Color.Transparent, 0, 0.8)

                            p = 372
                            r = 270
                            s = 70
                            t = 60
                            prep_blocch_abaco.p_abaco_or3(p, r, s, t, Color.Transparent, 0, 0.8)

                            Dim z, ct, ct_b, a_font

                            ' Same label arrangement as in esercizio03, now showing 639 at (200,
                            ' 230).
                            t = {100}
                            s = {30}
                            p = {200}
                            r = {230}

                            z = {"639"}
                            a_font = {New Font("arial", 14 * rsh, FontStyle.Bold)}
                            ct = {Color.Yellow}
                            ct_b = {Color.Black}
                            prep_tx.p_t8(s, t, z, p, r, ct, ct_b, a_font)

                            attiva.att_niente()
                        End If

                    Case Is > 1
                        attiva.att_niente()
                End Select

            Case 2
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            prep_cons.p_cons8("Begin dividing the hundreds, that is, the green beads. When you have finished, press 'Enter'.",
                                              110, 12, 12, 9, True, prep_testo.spieg_spost_im, 1)
                            attiva.att_spost_im({1, 2, 3, 4, 5, 6, 7, 8, 9})
                        End If


                    Case 2
                        attiva.att_spost_im({1, 2, 3, 4, 5, 6, 7, 8, 9})


                    Case 3
                        attiva.att_spost_im({1, 2, 3, 4, 5, 6, 7, 8, 9})


                    Case 4
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "ok" Then
                            Dim ok, o1, o2, o3
                            ok = False
                            ' Hundreds compartments of the three lower abacuses; 6 hundreds beads
                            ' divided by 3 gives 2 in each.
                            o1 = calc_quante_contr_in_conten(pt, lt(4), 1, 9)
                            o2 = calc_quante_contr_in_conten(pt, lt(7), 1, 9)
                            o3 = calc_quante_contr_in_conten(pt, lt(10), 1, 9)

                            ' All three counts must be exactly 2. If any bead stays in the top
                            ' abacus, at least one count falls short and the check fails.
                            If o1 = 2 And o2 = 2 And o3 = 2 Then ok = True

                            If ok = False Then
                                errore()
                                sotto_es = 2
                            End If

                            If ok = True Then
                                esatto()
                                ExercisePresenter.p_inizio(5, True)
                            End If
                        End If


                    Case 5
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            fine()
                        End If
                End Select


            Case 3
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            prep_cons.p_cons8("Now divide the red beads into three parts. When you have finished, press 'Enter'.",
                                                  110, 12, 12, 9, True, prep_testo.spieg_spost_im, 1)
                            ' Tens beads are controls 10 to 18; the top abacus has 3 of them.
                            attiva.att_spost_im({10, 11, 12, 13, 14, 15, 16, 17, 18})
                        End If


                    Case 2
                        attiva.att_spost_im({10, 11, 12, 13, 14, 15, 16, 17, 18})


                    Case 3
                        attiva.att_spost_im({10, 11, 12, 13, 14, 15, 16, 17, 18})


                    Case 4
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "ok" Then
                            Dim ok, o1, o2, o3
                            ok = False
                            ' Tens compartments lt(5), lt(8) and lt(11); 3 tens divided by 3 gives
                            ' 1 in each.
                            o1 = calc_quante_contr_in_conten(pt, lt(5), 10, 18)
                            o2 = calc_quante_contr_in_conten(pt, lt(8), 10, 18)
                            o3 = calc_quante_contr_in_conten(pt, lt(11), 10, 18)

                            If o1 = 1 And o2 = 1 And o3 = 1 Then ok = True

                            If ok = False Then
                                errore()
                                sotto_es = 2
                            End If

                            If ok = True Then
                                esatto()
                                ExercisePresenter.p_inizio(5, True)
                            End If
                        End If


                    Case 5
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            fine()
                        End If
                End Select

            Case 4
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            prep_cons.p_cons8("Now divide the blue beads into three parts. When you have finished, press 'Enter'.",
                                                  110, 12, 12, 9, True, prep_testo.spieg_spost_im, 1)
                            ' Units beads are controls 19 to 27; the top abacus has 9 of them.
                            attiva.att_spost_im({19, 20, 21, 22, 23, 24, 25, 26, 27})
                        End If


                    Case 2
                        attiva.att_spost_im({19, 20, 21, 22, 23, 24, 25, 26, 27})


                    Case 3
                        attiva.att_spost_im({19, 20, 21, 22, 23, 24, 25, 26, 27})


                    Case 4
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "ok" Then
                            Dim ok, o1, o2, o3
                            ok = False
                            ' Units compartments lt(6), lt(9) and lt(12); 9 units divided by 3
                            ' gives 3 in each.
                            o1 = calc_quante_contr_in_conten(pt, lt(6), 19, 27)
                            o2 = calc_quante_contr_in_conten(pt, lt(9), 19, 27)
                            o3 = calc_quante_contr_in_conten(pt, lt(12), 19, 27)

                            If o1 = 3 And o2 = 3 And o3 = 3 Then ok = True

                            If ok = False Then
                                errore()
                                sotto_es = 2
                            End If

                            If ok = True Then
                                esatto()
                                ExercisePresenter.p_inizio(5, True)
                            End If
                        End If


                    Case 5
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            fine()
                        End If
                End Select

            Case 5
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            prep_cons.p_cons8("After performing the division of a number using the abacuses, answer the questions on the cards.",
                                              110, 12, 12, 9, True, prep_testo.spieg_scrivi_tab_t_3, 1)


                            Dim x, y, z, cf, ct, a_font

                            x = {550}
                            y = {30, 50, 30}

                            Dim p, r
                            p = calc_posx(5, 68, 3, 1)
                            r = calc_posy(390, 70, 3, 1)

                            ' The third question shows the division 639 : 3; its expected answer,
                            ' 213, matches the 2-1-3 bead counts checked in steps 2 to 4.
                            z = {"What number was in the abacus at the top?    ..", "What number is now in each of the abacuses below after dividing the number into three parts?     ..", "So we can say that  639 : 3 = .."}
                            cf = {12}

                            ct = {Color.Yellow}

                            prep_tx.p_t_7_bis(y, x, p, r, z, cf, ct)

                            ' Expected answers in question order; the same 213 is expected for
                            ' both the lower abacuses and the quotient.
                            z = {"639", "213", "213"}
                            a_font = {1, 2, 3}
                            Dim ct_b = tt
                            Dim nome_coll = {"", "", ""}
                            Dim ct_i = {2, 2, 2}
                            Dim ultima_riga = True
                            attiva_scrivi.att_scrivi_tab_mezzo_t_6(z, a_font, ct_b, nome_coll, ct_i, ultima_riga)

                        End If


                    Case Is > 1
                        attiva_scrivi.att_scrivi_tab_mezzo_t_6(0, 0, 0, 0, 0, 0)
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Ten-step exercise for 963 : 3 = 321 that switches between bead moves and writing on an
    ''' operation grid. Hundreds beads (3 each) come first, then writing 9 : 3. Next come the tens
    ''' beads (2 each), bringing down the 6 and writing 6 : 3. Last come the units beads (1 each),
    ''' bringing down the 3 and writing 3 : 3, and step 10 closes. The ten steps match eserc(5) =
    ''' 10.
    ''' </summary>
    Private Sub esercizio05()
        'inizializziamo il numero e applichiamo dei comandi/istruzioni -->  con abaco e operaz (memo)

        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        Dim memo = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                        memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)
                        If memo = "inizio" Then
                            scarica_es()

                            prep_cons.p_cons8("In this exercise we perform the division with the abacuses and also with numbers. Before starting, press 'Enter' and then follow step by step the instructions that will appear on this panel.",
                                              110, 14, 12, 9, True, "", 1)


                            Dim p, r, s, t
                            p = 120
                            r = 120
                            s = 100
                            t = 100
                            ' 963 is 9 hundreds, 6 tens and 3 units, so the correct shares are 3,
                            ' 2 and 1 beads per lower abacus.
                            prep_blocch_abaco.p_abaco_or3(p, r, s, t, Color.Transparent, 963, 0.8)

                            p = 1
                            r = 270
                            s = 70
                            t = 60
                            prep_blocch_abaco.p_abaco_or3(p, r, s, t, Color.Transparent, 0, 0.8)

                            p = 186
                            r = 270
                            s = 70
                            t = 60
                            prep_blocch_abaco.p_abaco_or3(p, r, s, t, Color.Transparent, 0, 0.8)

                            p = 372
                            r = 270
                            s = 70
                            t = 60
                            prep_blocch_abaco.p_abaco_or3(p, r, s, t, Color.Transparent, 0, 0.8)


                            Dim z, ct, ct_b, a_font

                            t = {100}
                            s = {30}
                            p = {200}
                            r = {230}

                            z = {"963"}
                            a_font = {New Font("arial", 14 * rsh, FontStyle.Bold)}
                            ct = {Color.Yellow}
                            ct_b = {Color.Black}
                            prep_tx.p_t8(s, t, z, p, r, ct, ct_b, a_font)

                            ' The cards are raised above the abacuses and the grid that follow, as
                            ' in esercizio01.
                            For a = 1 To 6
                                t8_t(a).BringToFront()
                            Next

                            Dim ct_operazione, coll, c_ins, c_spazio, c1, c2, r_scrivi
                            ' The operation is written one character per cell, 9 6 3 : 3 =, in
                            ' columns 2 to 7 of row 2 (c_ins), on a grid c_num = 11 columns wide.
                            ct_operazione = {"9", "6", "3", ":", "3", "="}
                            coll = {2, 3, 4, 5, 6, 7}
                            c_ins = {2, 2, 2, 2, 2, 2}
                            r_scrivi = {2}
                            c1 = {4}
                            c2 = {3}
                            c_spazio = 0

                            Dim op_ins As Integer = 18
                            Dim c_num As Integer = 11
                            Dim c_fontsize As Integer = 6
                            ' The highlighted indices used in later steps all fit (row − 1) × 11 +
                            ' column for this 11-column grid. Changing c_num or the layout here
                            ' means recomputing those op_t indices.
                            prep_operaz.p_operaz(100, 400, 30, 30, c_num, c_fontsize, ct_operazione, coll, c_ins, r_scrivi, c1, c2, op_ins, c_spazio)

                            attiva.att_niente()
                        End If

                    Case Is > 1
                        attiva.att_niente()
                End Select


            Case 2
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            prep_cons.p_cons8("Begin dividing the hundreds, that is, the green beads. When you have finished, press 'Enter'.",
                                              110, 14, 12, 9, True, prep_testo.spieg_spost_im, 1)
                            attiva.att_spost_im({1, 2, 3, 4, 5, 6, 7, 8, 9})
                        End If


                    Case 2
                        attiva.att_spost_im({1, 2, 3, 4, 5, 6, 7, 8, 9})


                    Case 3
                        attiva.att_spost_im({1, 2, 3, 4, 5, 6, 7, 8, 9})


                    Case 4
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "ok" Then
                            Dim ok, o1, o2, o3
                            ok = False
                            o1 = calc_quante_contr_in_conten(pt, lt(4), 1, 9)
                            o2 = calc_quante_contr_in_conten(pt, lt(7), 1, 9)
                            o3 = calc_quante_contr_in_conten(pt, lt(10), 1, 9)

                            ' 9 hundreds beads divided by 3 gives 3 in each of lt(4), lt(7) and
                            ' lt(10).
                            If o1 = 3 And o2 = 3 And o3 = 3 Then ok = True

                            If ok = False Then
                                errore()
                                sotto_es = 2
                            End If

                            If ok = True Then
                                esatto()
                                ExercisePresenter.p_inizio(5, True)
                            End If
                        End If


                    Case 5
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            fine()
                        End If
                End Select


            Case 3
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            prep_cons.p_cons8("Now work with the numbers on the grid and divide the hundreds, that is, calculate 9 : 3 and write the result where the cursor is; then press the 'Enter' key.",
                                              110, 14, 12, 9, True, "", 1)

                            ' Under the (row − 1) × 11 + column numbering, 13 is row 2 column 2
                            ' (the 9) and 17 is row 2 column 6 (the divisor 3). Both are marked
                            ' red while the pupil computes 9 : 3, and step 4 turns them black
                            ' again.
                            op_t(13).ForeColor = Color.Red
                            op_t(17).ForeColor = Color.Red


                            Dim ct_operazione
                            ct_operazione = ""

                            Dim res, coll, c_ins, testo(), c_num, c_fontsize, c_spazio
                            Dim tot_num(), ris() As Integer
                            ' The single expected entry is "3" in column 8, row 2 (from coll and
                            ' c_ins), the first quotient cell after "=" in column 7.
                            res = {"3"}
                            coll = {8}
                            c_ins = {2}
                            ' tot_num, ris and testo are one-element arrays; testo(0) holds the
                            ' empty ct_operazione text.
                            ReDim tot_num(0)
                            ReDim ris(0)
                            ReDim testo(0)
                            testo(0) = ct_operazione

                            c_num = 11
                            c_fontsize = 6

                            c_spazio = 0

                            attiva.att_operaz(res, coll, c_ins, tot_num, testo, ris, c_num, c_fontsize, c_spazio)

                        End If


                    ' Every later sub-step builds the same arguments again and calls att_operaz,
                    ' so a change to the expected entry must be made here as well as in sub-step
                    ' 1.
                    Case Is > 1
                        Dim ct_operazione
                        ct_operazione = ""

                        Dim res, coll, c_ins, testo(), c_num, c_fontsize, c_spazio
                        Dim tot_num(), ris() As Integer
                        res = {"3"}
                        coll = {8}
                        c_ins = {2}
                        ReDim tot_num(0)
                        ReDim ris(0)
                        ReDim testo(0)
                        testo(0) = ct_operazione

                        c_num = 11
                        c_fontsize = 6

                        c_spazio = 0

                        attiva.att_operaz(res, coll, c_ins, tot_num, testo, ris, c_num, c_fontsize, c_spazio)

                End Select

            Case 4
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            prep_cons.p_cons8("Now divide the red beads into three parts. When you have finished, press 'Enter'.",
                                              110, 14, 12, 9, True, prep_testo.spieg_spost_im, 1)
                            ' The highlight set in step 3 is removed when the pupil goes back to
                            ' moving beads.
                            op_t(13).ForeColor = Color.Black
                            op_t(17).ForeColor = Color.Black
                            attiva.att_spost_im({10, 11, 12, 13, 14, 15, 16, 17, 18})
                        End If


                    Case 2
                        attiva.att_spost_im({10, 11, 12, 13, 14, 15, 16, 17, 18})


                    Case 3
                        attiva.att_spost_im({10, 11, 12, 13, 14, 15, 16, 17, 18})


                    Case 4
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "ok" Then
                            Dim ok, o1, o2, o3
                            ok = False
                            o1 = calc_quante_contr_in_conten(pt, lt(5), 10, 18)
                            o2 = calc_quante_contr_in_conten(pt, lt(8), 10, 18)
                            o3 = calc_quante_contr_in_conten(pt, lt(11), 10, 18)

                            ' 6 tens beads divided by 3 gives 2 in each of lt(5), lt(8) and
                            ' lt(11).
                            If o1 = 2 And o2 = 2 And o3 = 2 Then ok = True

                            If ok = False Then
                                errore()
                                sotto_es = 2
                            End If

                            If ok = True Then
                                esatto()
                                ExercisePresenter.p_inizio(5, True)
                            End If
                        End If


                    Case 5
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            fine()
                        End If
                End Select

            Case 5
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            prep_cons.p_cons8("Now work with the numbers on the grid. You need to divide the tens, that is the number 6, but before doing this you must bring it down, meaning rewrite it in the box below, where the cursor is. So rewrite the number and then press the 'Enter' key.",
                                              110, 12, 12, 9, True, "", 1)

                            ' op_t(14) is row 2 column 3, the 6 of the dividend that is to be
                            ' brought down.
                            op_t(14).ForeColor = Color.Red


                            Dim ct_operazione
                            ct_operazione = ""

                            Dim res, coll, c_ins, testo(), c_num, c_fontsize, c_spazio
                            Dim tot_num(), ris() As Integer
                            ' The expected entry is "6" in column 3, row 3, straight under the 6
                            ' it copies.
                            res = {"6"}
                            coll = {3}
                            c_ins = {3}
                            ReDim tot_num(0)
                            ReDim ris(0)
                            ReDim testo(0)
                            testo(0) = ct_operazione

                            c_num = 11
                            c_fontsize = 6

                            c_spazio = 0

                            attiva.att_operaz(res, coll, c_ins, tot_num, testo, ris, c_num, c_fontsize, c_spazio)

                        End If


                    Case Is > 1
                        Dim ct_operazione
                        ct_operazione = ""

                        Dim res, coll, c_ins, testo(), c_num, c_fontsize, c_spazio
                        Dim tot_num(), ris() As Integer
                        ' Same data as sub-step 1, built again for each later sub-step.
                        res = {"6"}
                        coll = {3}
                        c_ins = {3}
                        ReDim tot_num(0)
                        ReDim ris(0)
                        ReDim testo(0)
                        testo(0) = ct_operazione

                        c_num = 11
                        c_fontsize = 6

                        c_spazio = 0

                        attiva.att_operaz(res, coll, c_ins, tot_num, testo, ris, c_num, c_fontsize, c_spazio)

                End Select

            Case 6
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            prep_cons.p_cons8("Now perform 6 : 3 and write the result where the cursor is; then press the 'Enter' key.",
                                              110, 14, 12, 9, True, "", 1)

                            ' The 6 in row 2 goes back to black. The red now marks op_t(25), row 3
                            ' column 3 (the 6 just written), together with the divisor at
                            ' op_t(17).
                            op_t(14).ForeColor = Color.Black
                            op_t(25).ForeColor = Color.Red
                            op_t(17).ForeColor = Color.Red


                            Dim ct_operazione
                            ct_operazione = ""

                            Dim res, coll, c_ins, testo(), c_num, c_fontsize, c_spazio
                            Dim tot_num(), ris() As Integer
                            ' "2" goes in column 9, row 2, the second quotient digit, because 6 :
                            ' 3 = 2.
                            res = {"2"}
                            coll = {9}
                            c_ins = {2}
                            ReDim tot_num(0)
                            ReDim ris(0)
                            ReDim testo(0)
                            testo(0) = ct_operazione

                            c_num = 11
                            c_fontsize = 6

                            c_spazio = 0

                            attiva.att_operaz(res, coll, c_ins, tot_num, testo, ris, c_num, c_fontsize, c_spazio)

                        End If


                    Case Is > 1
                        Dim ct_operazione
                        ct_operazione = ""

                        Dim res, coll, c_ins, testo(), c_num, c_fontsize, c_spazio
                        Dim tot_num(), ris() As Integer
                        ' Same data as sub-step 1, built again for each later sub-step.
                        res = {"2"}
                        coll = {9}
                        c_ins = {2}
                        ReDim tot_num(0)
                        ReDim ris(0)
                        ReDim testo(0)
                        testo(0) = ct_operazione

                        c_num = 11
                        c_fontsize = 6

                        c_spazio = 0

                        attiva.att_operaz(res, coll, c_ins, tot_num, testo, ris, c_num, c_fontsize, c_spazio)

                End Select

            Case 7
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            prep_cons.p_cons8("Now divide the blue beads into three parts. When you have finished, press 'Enter'.",
                                                  110, 14, 12, 9, True, prep_testo.spieg_spost_im, 1)
                            ' The highlight from step 6 is removed before the units beads are
                            ' moved.
                            op_t(25).ForeColor = Color.Black
                            op_t(17).ForeColor = Color.Black
                            attiva.att_spost_im({19, 20, 21, 22, 23, 24, 25, 26, 27})
                        End If


                    Case 2
                        attiva.att_spost_im({19, 20, 21, 22, 23, 24, 25, 26, 27})


                    Case 3
                        attiva.att_spost_im({19, 20, 21, 22, 23, 24, 25, 26, 27})


                    Case 4
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "ok" Then
                            Dim ok, o1, o2, o3
                            ok = False
                            ' 3 units beads divided by 3 gives 1 in each of lt(6), lt(9) and
                            ' lt(12).
                            o1 = calc_quante_contr_in_conten(pt, lt(6), 19, 27)
                            o2 = calc_quante_contr_in_conten(pt, lt(9), 19, 27)
                            o3 = calc_quante_contr_in_conten(pt, lt(12), 19, 27)

                            If o1 = 1 And o2 = 1 And o3 = 1 Then ok = True

                            If ok = False Then
                                errore()
                                sotto_es = 2
                            End If

                            If ok = True Then
                                esatto()
                                ExercisePresenter.p_inizio(5, True)
                            End If
                        End If


                    Case 5
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            fine()
                        End If
                End Select

            Case 8
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            prep_cons.p_cons8("Now work with the numbers on the grid. You need to divide the units, that is the number 3, but before doing this you must bring it down, meaning rewrite it in the box where the cursor is. So rewrite the number and then press the 'Enter' key.",
                                              110, 12, 12, 9, True, "", 1)

                            ' op_t(15) is row 2 column 4, the units digit 3 to be brought down.
                            op_t(15).ForeColor = Color.Red


                            Dim ct_operazione
                            ct_operazione = ""

                            Dim res, coll, c_ins, testo(), c_num, c_fontsize, c_spazio
                            Dim tot_num(), ris() As Integer
                            ' The expected entry is "3" in column 4, row 4, one row below the 6
                            ' brought down earlier.
                            res = {"3"}
                            coll = {4}
                            c_ins = {4}
                            ReDim tot_num(0)
                            ReDim ris(0)
                            ReDim testo(0)
                            testo(0) = ct_operazione

                            c_num = 11
                            c_fontsize = 6

                            c_spazio = 0

                            attiva.att_operaz(res, coll, c_ins, tot_num, testo, ris, c_num, c_fontsize, c_spazio)

                        End If


                    Case Is > 1
                        Dim ct_operazione
                        ct_operazione = ""

                        Dim res, coll, c_ins, testo(), c_num, c_fontsize, c_spazio
                        Dim tot_num(), ris() As Integer
                        res = {"3"}
                        coll = {4}
                        c_ins = {4}
                        ReDim tot_num(0)
                        ReDim ris(0)
                        ReDim testo(0)
                        testo(0) = ct_operazione

                        c_num = 11
                        c_fontsize = 6

                        c_spazio = 0

                        attiva.att_operaz(res, coll, c_ins, tot_num, testo, ris, c_num, c_fontsize, c_spazio)

                End Select

            Case 9
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            prep_cons.p_cons8("Now perform 3 : 3 and write the result where the cursor is; then press the 'Enter' key.",
                                              110, 14, 12, 9, True, "", 1)

                            op_t(15).ForeColor = Color.Black
                            ' op_t(37) is row 4 column 4, the 3 just brought down, marked red with
                            ' the divisor for 3 : 3.
                            op_t(37).ForeColor = Color.Red
                            op_t(17).ForeColor = Color.Red


                            Dim ct_operazione
                            ct_operazione = ""

                            Dim res, coll, c_ins, testo(), c_num, c_fontsize, c_spazio
                            Dim tot_num(), ris() As Integer
                            ' "1" goes in column 10, row 2, so the quotient cells in columns 8, 9
                            ' and 10 read 3, 2, 1, that is 963 : 3 = 321.
                            res = {"1"}
                            coll = {10}
                            c_ins = {2}
                            ReDim tot_num(0)
                            ReDim ris(0)
                            ReDim testo(0)
                            testo(0) = ct_operazione

                            c_num = 11
                            c_fontsize = 6

                            c_spazio = 0

                            attiva.att_operaz(res, coll, c_ins, tot_num, testo, ris, c_num, c_fontsize, c_spazio)

                        End If


                    Case Is > 1
                        Dim ct_operazione
                        ct_operazione = ""

                        Dim res, coll, c_ins, testo(), c_num, c_fontsize, c_spazio
                        Dim tot_num(), ris() As Integer
                        res = {"1"}
                        coll = {10}
                        c_ins = {2}
                        ReDim tot_num(0)
                        ReDim ris(0)
                        ReDim testo(0)
                        testo(0) = ct_operazione

                        c_num = 11
                        c_fontsize = 6

                        c_spazio = 0

                        attiva.att_operaz(res, coll, c_ins, tot_num, testo, ris, c_num, c_fontsize, c_spazio)

                End Select

            Case 10
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            ' Step 10 only shows the closing message and clears the last
                            ' highlight; this step has no check.
                            prep_cons.p_cons1("The operation is finished, you may proceed.")
                            op_t(37).ForeColor = Color.Black
                            op_t(17).ForeColor = Color.Black
                            attiva.att_niente()
                        End If


                    Case Is > 1
                        attiva.att_niente()
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Two-step exercise for 648 : 2 on the grid only. Step 1 writes the problem and waits. Step 2
    ''' has the pupil type the five grid entries of the division in order.
    ''' </summary>
    Private Sub esercizio06()
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        Dim memo = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                        memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)
                        If memo = "inizio" Then
                            prep_cons.p_cons8("In this exercise we perform the division without the help of the abacus. Before starting, press the 'Enter' button and then follow step by step the instructions that will appear on this panel.",
                                              110, 14, 12, 2, True, "", 2)

                            Dim ct_operazione, coll, c_ins, c_spazio, c1, c2, r_scrivi
                            ' 6 4 8 : 2 = is written in columns 2 to 7 of row 2, on an 11-column
                            ' grid placed at 50, 200, with 40 and 40 in place of esercizio05's 30
                            ' and 30.
                            ct_operazione = {"6", "4", "8", ":", "2", "="}
                            coll = {2, 3, 4, 5, 6, 7}
                            c_ins = {2, 2, 2, 2, 2, 2}
                            r_scrivi = {2}
                            c1 = {4}
                            c2 = {3}
                            c_spazio = 0

                            Dim op_ins As Integer = 18
                            Dim c_num As Integer = 11
                            Dim c_fontsize As Integer = 6
                            prep_operaz.p_operaz(50, 200, 40, 40, c_num, c_fontsize, ct_operazione, coll, c_ins, r_scrivi, c1, c2, op_ins, c_spazio)

                            attiva.att_niente()
                        End If

                    Case Is > 1
                        attiva.att_niente()
                End Select


            Case 2 'bigliettini divisione
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            prep_cons.p_cons8("Divide the hundreds (6 : 2) and write the result.",
                                             100, 18, 12, 2, True, prep_testo.spieg_operaz, 2)

                            Dim s1 = "bring down the tens."
                            Dim s2 = "divide the tens."
                            Dim s3 = "bring down the units."
                            Dim s4 = "divide the units."

                            Dim ct_operazione, coll, c_ins, r_scrivi, c1, c2
                            ' Entries in the order the pupil types them. Quotient 3 (6 : 2) goes
                            ' in column 8 row 2, then the 4 is brought down to column 3 row 3.
                            ' Quotient 2 goes in column 9, then the 8 is brought down to column 4
                            ' row 4. Quotient 4 goes in column 10, so columns 8 to 10 read 324.
                            ct_operazione = {"3", "4", "2", "8", "4"}

                            coll = {8, 3, 9, 4, 10}
                            c_ins = {2, 3, 2, 4, 2}
                            r_scrivi = {0}
                            ' c1 carries the four instruction texts, in the order the division
                            ' goes, and c2 the numbers 1 to 4. They fill the places that
                            ' esercizio05 used for tot_num, testo and ris.
                            c1 = New Object() {s1, s2, s3, s4}
                            c2 = {1, 2, 3, 4}

                            Dim c_num As Integer = 11
                            Dim c_fontsize As Integer = 6
                            Dim c_spazio = 0

                            attiva.att_operaz(ct_operazione, coll, c_ins, r_scrivi, c1, c2, c_num, c_fontsize, c_spazio)
                        End If


                    Case Is > 1
                        ' Later sub-steps call att_operaz with nine all-zero arguments instead of
                        ' the entry data.
                        attiva.att_operaz(0, 0, 0, 0, 0, 0, 0, 0, 0)
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Eight-step exercise in which every step ne = 1 to 8 is its own division, done with the same
    ''' setup and only the numbers differing: 363 : 3, 669 : 3, 804 : 2, 422 : 2, 63 : 3, 84 : 4,
    ''' 2468 : 2 and 6903 : 3. The eight steps match eserc(7) = 8.
    ''' </summary>
    Private Sub esercizio07()
        Select Case ne
            Case 1, 2, 3, 4, 5, 6, 7, 8 'divisione con e senza aiuto
                Select Case sotto_es
                    Case 1
                        Dim memo = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                        memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)
                        If memo = "inizio" Then
                            scarica_es()
                            prep_cons.p_cons8("Carry out the division without instructions. To write on the grid, read the explanations beside it.",
                                              110, 14, 12, 2, True, prep_testo.spieg_operaz, 1)

                            Dim ct_operazione
                            ' Each problem fills columns 2 to 8. Leading spaces pad a two- or
                            ' three-digit dividend so its units digit is always in column 5,
                            ' followed by ":" in column 6, the divisor in 7 and "=" in 8.
                            If ne = 1 Then ct_operazione = {" ", "3", "6", "3", ":", "3", "="}
                            If ne = 2 Then ct_operazione = {" ", "6", "6", "9", ":", "3", "="}
                            If ne = 3 Then ct_operazione = {" ", "8", "0", "4", ":", "2", "="}
                            If ne = 4 Then ct_operazione = {" ", "4", "2", "2", ":", "2", "="}
                            If ne = 5 Then ct_operazione = {" ", " ", "6", "3", ":", "3", "="}
                            If ne = 6 Then ct_operazione = {" ", " ", "8", "4", ":", "4", "="}
                            If ne = 7 Then ct_operazione = {"2", "4", "6", "8", ":", "2", "="}
                            If ne = 8 Then ct_operazione = {"6", "9", "0", "3", ":", "3", "="}


                            Dim coll, c_ins, c_spazio, c1, c2, r_scrivi
                            coll = {2, 3, 4, 5, 6, 7, 8}
                            c_ins = {2, 2, 2, 2, 2, 2, 2}
                            r_scrivi = {2}
                            c1 = {4}
                            c2 = {3}
                            c_spazio = 0

                            Dim op_ins As Integer = 18
                            ' The grid is 13 columns wide here instead of 11, with room for four
                            ' quotient digits in columns 9 to 12.
                            Dim c_num As Integer = 13
                            Dim c_fontsize As Integer = 6
                            prep_operaz.p_operaz(100, 400, 30, 30, c_num, c_fontsize, ct_operazione, coll, c_ins, r_scrivi, c1, c2, op_ins, c_spazio)

                            ' One instruction text, in Italian, is passed as the only element of
                            ' c1_2, with 0 in c2_2.
                            Dim n1 = "abbassa le decine."
                            ' Expected entries, alternating quotient digits and brought-down
                            ' digits. For ne = 1, 363 : 3: 1 in column 9, the 6 brought down to
                            ' column 4, 2 in column 10, the 3 brought down to column 5, and 1 in
                            ' column 11, giving 121.
                            If ne = 1 Then ct_operazione = {"1", "6", "2", "3", "1"}
                            If ne = 2 Then ct_operazione = {"2", "6", "2", "9", "3"}
                            If ne = 3 Then ct_operazione = {"4", "0", "0", "4", "2"}
                            If ne = 4 Then ct_operazione = {"2", "2", "1", "2", "1"}
                            ' Two-digit dividends need only three entries. For 63 : 3 these are 2,
                            ' the 3 brought down to column 5, and 1, giving 21; for 84 : 4 they
                            ' are 2, 4 and 1.
                            If ne = 5 Then ct_operazione = {"2", "3", "1"}
                            If ne = 6 Then ct_operazione = {"2", "4", "1"}
                            ' Four-digit dividends need seven entries. For 6903 : 3 these are 2,
                            ' then 9, 3, 0, 0, 3 and 1 alternating brought-down digits with
                            ' quotient digits, giving 2301.
                            If ne = 7 Then ct_operazione = {"1", "4", "2", "6", "3", "8", "4"}
                            If ne = 8 Then ct_operazione = {"2", "9", "3", "0", "0", "3", "1"}

                            ' Columns are grouped by dividend length: three-digit problems (ne 1
                            ' to 4), two-digit (5 and 6) and four-digit (7 and 8). Quotient digits
                            ' go in columns 9, 10, 11 and 12, and brought-down digits keep the
                            ' column of the dividend digit they copy.
                            If ne > 0 And ne < 5 Then coll = {9, 4, 10, 5, 11}
                            If ne > 4 And ne < 7 Then coll = {9, 5, 10}
                            If ne > 6 And ne < 9 Then coll = {9, 3, 10, 4, 11, 5, 12}

                            ' Quotient digits stay in row 2, and each brought-down digit goes one
                            ' row lower than the one before (3, then 4, then 5). For example, 2468
                            ' : 2 writes the 4, 6 and 8 in rows 3, 4 and 5.
                            If ne > 0 And ne < 5 Then c_ins = {2, 3, 2, 4, 2}
                            If ne > 4 And ne < 7 Then c_ins = {2, 3, 2}
                            If ne > 6 And ne < 9 Then c_ins = {2, 3, 2, 4, 2, 5, 2}

                            ' These second-stage arrays are typed, unlike the untyped r_scrivi, c1
                            ' and c2 passed to p_operaz above.
                            Dim r_scrivi2 As Integer() = {0}
                            Dim c1_2() = {n1}
                            Dim c2_2() As Integer = {0}

                            c_num = 13
                            c_fontsize = 6
                            c_spazio = 0

                            attiva.att_operaz(ct_operazione, coll, c_ins, r_scrivi2, c1_2, c2_2, c_num, c_fontsize, c_spazio)

                        End If

                    Case Is > 1
                        attiva.att_operaz(0, 0, 0, 0, 0, 0, 0, 0, 0)
                End Select
        End Select

    End Sub
    ''' <summary>
    ''' Exercises 8 to 12 have no content. prep_int sets eserc(8) to eserc(12) to 0 and ult_eserc to
    ''' 7, so the counter shown by ritorno reaches 0 at exercise 7.
    ''' </summary>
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
    ''' If MainForm.rit is hidden, ExercisePresenter.p_schermo prepares the exercise screen. If it
    ''' is shown, n_intervento is set to 0 and everything is unloaded with GameHelpers.scarica_tutto
    ''' before the current exercise runs again from the shared counters.
    ''' </summary>
    Public Sub inizio()

        If MainForm.rit.Visible = False Then
            ExercisePresenter.p_schermo()
        Else
            If MainForm.rit.Visible = True Then
                n_intervento = 0
                GameHelpers.scarica_tutto()
                ritorno()
            End If
        End If

    End Sub
    ''' <summary>
    ''' Sets up this module's exercise data and counters, then hands over to
    ''' ExercisePresenter.prep_intervento, which runs after the counters are set.
    ''' </summary>
    Public Sub prep_int()

        ' eserc(k) is the number of ne steps exercise k handles: 1, 1, 4, 5, 10, 2 and 8. Adding a
        ' step to an exercise means raising its entry here too.
        eserc(1) = 1
        eserc(2) = 1
        eserc(3) = 4
        eserc(4) = 5
        eserc(5) = 10
        eserc(6) = 2
        eserc(7) = 8
        eserc(8) = 0
        eserc(9) = 0
        eserc(10) = 0
        eserc(11) = 0
        eserc(12) = 0
        ' 7 is the last exercise with content.
        ult_eserc = 7

        ' Start from exercise 1, step 1, sub-step 1, with sotto_sotto_es at 1 and numi at 0.
        esercx = 1
        ne = 1
        sotto_es = 1
        sotto_sotto_es = 1
        numi = 0

        ExercisePresenter.prep_intervento()
    End Sub

    ''' <summary>
    ''' Public entry point that runs the current exercise through ritorno.
    ''' </summary>
    Public Sub ritorno_int()

        ritorno()

    End Sub
    ''' <summary>
    ''' Central dispatcher called by inizio and ritorno_int. It refreshes the remaining-exercise
    ''' counter and runs the procedure chosen by esercx, which then branches on ne and sotto_es.
    ''' </summary>
    Private Sub ritorno()

        ' Shows how many exercises remain after the current one: 6 when esercx = 1 and 0 when
        ' esercx = 7.
        MainForm.conta_es.text = ult_eserc - esercx
        ' An esercx value outside 1 to 12 matches no Case, so no exercise runs; values 8 to 12
        ' reach empty procedures.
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
