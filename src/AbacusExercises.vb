''' <summary>
''' Runs division exercises on abacuses and on a written grid, steered by shared state: esercx picks
''' the exercise, ne the step and sotto_es the sub-step. ritorno dispatches on esercx to an
''' esercizio routine, which selects the step and then the sub-step. When memorizza reports
''' "inizio", a sub-step draws its panel text, abacuses or grid and hands input to an attiva
''' routine; later passes only call that routine again. Abacus checks count beads in compartments,
''' then either call esatto and p_inizio, or call errore and set sotto_es back to 2. prep_int seeds
''' the step counts and the start position before prep_intervento runs.
''' </summary>
Module AbacusExercises
    ''' <summary>
    ''' Exercise 1 is 53 : 2 on abacuses. ne picks the step and sotto_es the sub-step within it.
    ''' Setup runs only when memorizza reports "inizio"; later sub-steps only re-enable the current
    ''' handler.
    ''' </summary>
    Private Sub esercizio01()
        ' Five steps are handled here, matching eserc(1) = 5 in prep_int, and an ne outside 1 to 5
        ' matches no case, so the call does nothing. Inside each step, sotto_es picks the
        ' sub-step, and each sub-step decides what to do from the result of memorizza.
        Select Case ne
            '*******************************************************************
            Case Is = 1

                Select Case sotto_es

                    Case Is = 1
                        ' memorizza is called with a different named argument for each value read.
                        ' The uno_uno result is the one compared with "inizio" and "ok". In the
                        ' click sub-steps, uno_due is compared with "mousedown" and uno_tre is
                        ' used as an index into pt.
                        Dim uno_uno = GameHelpers.memorizza(uno_uno:=True)
                        Dim uno_due = GameHelpers.memorizza(uno_due:=True)
                        If uno_uno = "inizio" Then
                            ' scarica_es is called only here, in step 1, and before any p_ call,
                            ' so the scene built below is the first thing this exercise draws
                            ' after it.
                            GameHelpers.scarica_es()
                            Dim tes1 = "Divide the number represented by the abacus above into two equal parts; that is, move the beads from the abacus into the two abacuses below, distributing them equally. Before starting, press 'Enter' and then follow the instructions that will appear on this panel."
                            Dim tes2 = ""
                            ' The numeric arguments 110, 12, 12, 9, True and 1 are the same in
                            ' every p_cons8 call of this exercise. Only the instruction text and
                            ' the second string change: tes2 here, spieg_spost_im in the
                            ' bead-moving steps.
                            prep_cons.p_cons8(tes1, 110, 12, 12, 9, True, tes2, 1)

                            ' The same Object variables are reused for the three abacuses, and
                            ' each block assigns all seven before its call. A block can therefore
                            ' be moved or removed without inheriting values from the block above
                            ' it.
                            Dim xx, yy, larg, alt, col As Object, sfondo, ris As Object
                            ' The top abacus gets 150 and 120 with a size of 110 by 100. The two
                            ' lower ones share yy = 270 and a size of 100 by 100, and differ only
                            ' in xx: 30 and 270.
                            xx = 150
                            yy = 120
                            larg = 110
                            alt = 100
                            col = Color.Transparent
                            sfondo = 0.8
                            ' ris must agree with the "53" label drawn by p_t8 below. The two
                            ' lower abacuses start empty with ris = 0.
                            ris = 53
                            prep_blocch_abaco.p_abaco_or2(xx, yy, larg, alt, col, ris, sfondo)

                            xx = 30
                            yy = 270
                            larg = 100
                            alt = 100
                            col = Color.Transparent
                            sfondo = 0.8
                            ris = 0
                            prep_blocch_abaco.p_abaco_or2(xx, yy, larg, alt, col, ris, sfondo)

                            xx = 270
                            yy = 270
                            larg = 100
                            alt = 100
                            col = Color.Transparent
                            sfondo = 0.8
                            ris = 0
                            prep_blocch_abaco.p_abaco_or2(xx, yy, larg, alt, col, ris, sfondo)

                            ' p_t8 takes parallel arrays with one entry each here, so a single
                            ' label is drawn. dx_t minus sx_t is 230 - 200 = 30, equal to larg_t.
                            Dim alt_t = {100}, larg_t = {30}, sx_t = {200}, dx_t = {230}
                            ' The font size scales with rsh: at rsh = 1 it is 14 points, at rsh =
                            ' 1.5 it is 21.
                            Dim f = {"53"}, dimfont = {New Font("arial", 14 * rsh, FontStyle.Bold)}
                            Dim col_f = {Color.Yellow}, col_sfondo = {Color.Black}
                            prep_tx.p_t8(larg_t, alt_t, f, sx_t, dx_t, col_f, col_sfondo, dimfont)

                            ' att_niente is the handler for all of step 1. It is called here on
                            ' the first pass and again by the Case Is > 1 branch on every later
                            ' pass.
                            attiva.att_niente()
                        End If
                    ' Later sub-steps call att_niente again without redrawing anything.
                    Case Is > 1
                        attiva.att_niente()
                End Select

                '*******************************************************************
            Case Is = 2

                ' Step 2 has five sub-steps. Sub-step 1 shows the text and enables moving, 2 and 3
                ' only re-enable moving, 4 checks the result on "ok", and 5 calls fine. This
                ' module never increases sotto_es in this step; its only assignment is the reset
                ' to 2 below.
                Select Case sotto_es
                    Case Is = 1
                        Dim uno_uno = GameHelpers.memorizza(uno_uno:=True)
                        If uno_uno = "inizio" Then
                            Dim t = "Begin dividing the red beads into two equal parts; leave the one that remains where it was. When you have finished, press 'Enter'."
                            Dim sost = spieg_spost_im
                            prep_cons.p_cons8(t, 110, 12, 12, 9, True, sost, 1)

                            ' The ids passed here are 1 to 9, and sub-step 4 counts exactly the
                            ' range 1 to 9. A change to this list needs the matching bounds
                            ' changed in both calc_quante_contr_in_conten calls, and in sub-steps
                            ' 2 and 3.
                            Dim im = {1, 2, 3, 4, 5, 6, 7, 8, 9}
                            attiva.att_spost_im(im)
                        End If
                    ' Sub-steps 2 and 3 do not consult memorizza. They re-enable moving with the
                    ' same id list on every pass.
                    Case Is = 2
                        Dim im = {1, 2, 3, 4, 5, 6, 7, 8, 9}
                        attiva.att_spost_im(im)
                    Case Is = 3
                        Dim im = {1, 2, 3, 4, 5, 6, 7, 8, 9}
                        attiva.att_spost_im(im)

                    Case Is = 4
                        ' Only an "ok" result starts the check. Any other result at this sub-step
                        ' leaves sotto_es as it is.
                        Dim uno_uno = GameHelpers.memorizza(uno_uno:=True)
                        If uno_uno = "ok" Then
                            Dim errore = False
                            ' a1 and a2 come from two compartments, lt(3) and lt(5), each compared
                            ' with the same fixed number below. Both must hold that many beads at
                            ' the same time for the check to pass.
                            Dim a1 = prep_blocch_abaco.calc_quante_contr_in_conten(pt, lt(3), 1, 9)
                            Dim a2 = prep_blocch_abaco.calc_quante_contr_in_conten(pt, lt(5), 1, 9)
                            ' Both counts must be 2. The 5 tens of 53, split into two equal
                            ' groups, leave 1 ten behind, and step 3 exchanges that ten. errore
                            ' becomes True only when both counts match, and the True branch is the
                            ' one that calls esatto.
                            If a1 = 2 And a2 = 2 Then errore = True
                            If errore = False Then
                                ' On a mismatch, errore runs first and then sotto_es drops to 2.
                                ' This module does not move any bead back, so the arrangement
                                ' stays as the child left it.
                                GameHelpers.errore()
                                ' Setting sotto_es back to 2 returns to the sub-step that
                                ' re-enables moving. The child can then rearrange the beads and
                                ' press Enter again for another check.
                                sotto_es = 2
                            End If
                            If errore = True Then
                                GameHelpers.esatto()
                                ' p_inizio receives 5, the number of the sub-step below that calls
                                ' fine. Step 3 passes 3, matching its own closing sub-step.
                                ExercisePresenter.p_inizio(5, True)
                            End If
                        End If

                    Case Is = 5
                        Dim uno_uno = GameHelpers.memorizza(uno_uno:=True)
                        If uno_uno = "inizio" Then
                            ' fine runs only when memorizza reports "inizio"; any other result at
                            ' sub-step 5 does nothing here.
                            GameHelpers.fine()
                        End If

                End Select

                '******************************************************************
            Case Is = 3
                ' Step 3 exchanges the ten left over from step 2. Sub-step 1 prepares the scene
                ' and jumps to 2, sub-step 2 handles each bead event, and sub-step 3 calls fine.
                Select Case sotto_es

                    Case Is = 1
                        Dim uno_uno = GameHelpers.memorizza(uno_uno:=True)
                        If uno_uno = "inizio" Then

                            Dim t = "Now change the remaining ten into ten units by clicking on it."
                            Dim sost = ""
                            prep_cons.p_cons8(t, 110, 12, 12, 9, True, sost, 1)
                            ' Enter is disabled and sotto_es is moved straight to 2. This step can
                            ' therefore advance only through the bead click handled in the next
                            ' case.
                            My.Forms.MainForm.inizio.Enabled = False
                            My.Forms.MainForm.inizio.Text = ""
                            sotto_es = 2
                        End If

                    Case Is = 2
                        ' All three values are read for every event. The first must be "im" and
                        ' the second "mousedown", and only then is the third used as an index into
                        ' pt, so it must be a valid pt index whenever the first two match.
                        Dim uno_uno = GameHelpers.memorizza(uno_uno:=True)
                        Dim uno_due = GameHelpers.memorizza(uno_due:=True)
                        Dim uno_tre = GameHelpers.memorizza(uno_tre:=True)

                        ' funz_ok starts False and becomes True only when all three tests pass. It
                        ' is declared Object, and the two If lines below compare it with False and
                        ' with True.
                        Dim funz_ok As Object = False
                        If uno_uno = "im" Then
                            If uno_due = "mousedown" Then
                                ' Only a bead whose top lies above lt(3) is accepted. Any other
                                ' event in this sub-step, or a click on a bead that is not above
                                ' it, calls errore and leaves sotto_es at 2.
                                If pt(uno_tre).Top < lt(3).Top Then funz_ok = True
                            End If
                        End If
                        ' The two If lines exclude each other because funz_ok holds only False or
                        ' True. Each event therefore either calls errore or performs the exchange,
                        ' never both.
                        If funz_ok = False Then GameHelpers.errore()
                        If funz_ok = True Then
                            ' The clicked bead is hidden first, and then image 26 is placed,
                            ' animated, at the position computed below.
                            pt(uno_tre).Visible = False
                            Dim xp, yp, largt, altt, largc, altc, xt, yt, xc, yc As Object
                            ' yp equals the yy of the top abacus drawn in step 1, 120, and xp =
                            ' 250 lies between that abacus's xx of 150 and 150 + 110 = 260.
                            xp = 250
                            yp = 120
                            largt = 100
                            altt = 100
                            ' The variables are Object, so / yields a Double and nothing is
                            ' rounded here. With largt = altt = 100: largc ≈ 16.67, altc = 10, xt
                            ' ≈ 266.67, yt = 130, xc ≈ 66.67, yc = 20.
                            largc = largt / 6
                            altc = altt / 10
                            xt = xp + largc
                            yt = yp + altc
                            xc = largc * 4
                            yc = altc * 2
                            Dim xdel, ydel, posx, posy, scritta As Object
                            Dim b, im, anim As Object
                            xdel = -8
                            ydel = 1 * 8 + 6
                            scritta = New Integer(0) {}
                            ' xdel (-8) and ydel (1 * 8 + 6 = 14) shift the start point before
                            ' calc_posx and calc_posy. For example, xt + xdel ≈ 258.67.
                            posx = GameHelpers.calc_posx(xt + xdel, xc, 5, 2)
                            posy = GameHelpers.calc_posy(yt + ydel, yc, 5, 2)
                            ' b, im and anim are one-element arrays, so a single image is placed:
                            ' id 26, with b 0.8 and anim True. scritta is a one-element Integer
                            ' array whose only entry is 0.
                            b = New Double() {0.8}
                            im = New Integer() {26}
                            anim = New Boolean() {True}
                            prep_imm.p_im2_6_bis_tag(posx, posy, im, b, scritta, anim)

                            GameHelpers.esatto()
                            ' esatto comes before p_inizio, and p_inizio gets 3, the sub-step
                            ' below that calls fine. A click that fails the test leaves sotto_es
                            ' at 2, so the child can click again.
                            ExercisePresenter.p_inizio(3, True)
                        End If

                    Case Is = 3
                        Dim uno_uno = GameHelpers.memorizza(uno_uno:=True)
                        If uno_uno = "inizio" Then
                            GameHelpers.fine()
                        End If

                End Select
                '*****************************************************************
            Case Is = 4
                ' Step 4 repeats the pattern of step 2 for the units. The bead ids become 10 to 18
                ' and 55 to 64, the compartments counted become lt(4) and lt(6), and the target
                ' count becomes 15.
                Select Case sotto_es

                    Case Is = 1
                        Dim uno_uno = GameHelpers.memorizza(uno_uno:=True)
                        If uno_uno = "inizio" Then
                            Dim t = "Now divide the blue beads into two parts. When you have finished, press 'Enter'."
                            Dim sost = spieg_spost_im
                            prep_cons.p_cons8(t, 110, 12, 12, 9, True, sost, 1)

                            ' Cases 1 to 3 must pass the same id list, since any of them may be
                            ' the one that runs when the child moves beads. The check in case 4
                            ' counts ids 10 to 64.
                            Dim im = {10, 11, 12, 13, 14, 15, 16, 17, 18, 55, 56, 57, 58, 59, 60, 61, 62, 63, 64}
                            attiva.att_spost_im(im)
                        End If
                    Case Is = 2
                        Dim im = {10, 11, 12, 13, 14, 15, 16, 17, 18, 55, 56, 57, 58, 59, 60, 61, 62, 63, 64}
                        attiva.att_spost_im(im)
                    Case Is = 3
                        Dim im = {10, 11, 12, 13, 14, 15, 16, 17, 18, 55, 56, 57, 58, 59, 60, 61, 62, 63, 64}
                        attiva.att_spost_im(im)

                    Case Is = 4
                        Dim uno_uno = GameHelpers.memorizza(uno_uno:=True)
                        If uno_uno = "ok" Then
                            Dim errore = False
                            Dim a1 = prep_blocch_abaco.calc_quante_contr_in_conten(pt, lt(4), 10, 64)
                            Dim a2 = prep_blocch_abaco.calc_quante_contr_in_conten(pt, lt(6), 10, 64)
                            ' This passes only when calc_quante_contr_in_conten, counting ids 10
                            ' to 64, returns 15 for lt(4) and for lt(6): the 9 empty places of each
                            ' units compartment plus 6, that is 13 units split in two, where 13 is
                            ' the 3 units plus the exchanged ten; 1 unit is left as the remainder.
                            If a1 = 15 And a2 = 15 Then errore = True
                            If errore = False Then
                                GameHelpers.errore()
                                ' As in step 2, a failed check sends sotto_es back to 2. That
                                ' sub-step only re-enables moving, so no text is redrawn on the
                                ' retry.
                                sotto_es = 2
                            End If
                            If errore = True Then
                                GameHelpers.esatto()
                                ExercisePresenter.p_inizio(5, True)
                            End If
                        End If

                    Case Is = 5
                        Dim uno_uno = GameHelpers.memorizza(uno_uno:=True)
                        If uno_uno = "inizio" Then
                            GameHelpers.fine()
                        End If

                End Select

                '****************************************************************************
            Case Is = 5
                ' Step 5 closes the exercise on the written side. The panel text, the three cards
                ' and the answer list are all set up in sub-step 1.
                Select Case sotto_es

                    Case Is = 1
                        Dim uno_uno = GameHelpers.memorizza(uno_uno:=True)
                        If uno_uno = "inizio" Then
                            Dim t = "The division is finished with a remainder of one unit that cannot be divided and represents the REMAINDER of the division. Answer the questions on the yellow cards."
                            Dim sost = spieg_scrivi_tab_t_3
                            prep_cons.p_cons8(t, 110, 12, 12, 9, True, sost, 1)

                            ' alt_t has a single value, 550, while larg_t has three: 8 * 3 + 6 =
                            ' 30, 8 * 5 + 10 = 50, and 30.
                            Dim alt_t = {550}, larg_t = {8 * 3 + 6, 8 * 5 + 10, 30}
                            ' calc_posx gets 5 and 8 * 8 + 4 = 68, and calc_posy gets 390 and 8 *
                            ' 8 + 6 = 70, both with 3 and 1. There are three cards in t_f.
                            Dim xx = GameHelpers.calc_posx(5, 8 * 8 + 4, 3, 1)
                            Dim yy = GameHelpers.calc_posy(390, 8 * 8 + 6, 3, 1)
                            ' The three texts are the questions in order, each ending in "..".
                            ' col_f and dim_f have one entry each.
                            Dim col_f = {Color.Yellow}, t_f = {"What number was in the abacus at the top?    ..", "What number is now in each of the abacuses below after dividing the number into two equal parts?     ..", "So we can say that   53 : 2 = 26 with a remainder of .."}
                            Dim dim_f = {12}
                            prep_tx.p_t_7_bis(larg_t, alt_t, xx, yy, t_f, dim_f, col_f)

                            ' These are the answers for the three cards, in order. The top abacus
                            ' held 53, each lower abacus holds 26, and the remainder is 1, since
                            ' 53 = 2 × 26 + 1.
                            Dim oper As Object = {"53", "26", "1"}
                            ' posizioni lists 1, 2 and 3, one number per answer, in the same order
                            ' as the cards in t_f. sfondo_op and dimfonts also have three entries
                            ' each.
                            Dim posizioni = {1, 2, 3}
                            ' tiporist is taken from the module-level tt rather than set in this
                            ' step.
                            Dim tiporist = tt
                            Dim sfondo_op = {"", "", ""}
                            Dim dimfonts = {2, 2, 2}
                            Dim disegn_segno_comando = True
                            attiva_scrivi.att_scrivi_tab_mezzo_t_6(oper, posizioni, tiporist, sfondo_op, dimfonts, disegn_segno_comando)

                        End If
                    Case Is > 1
                        ' After the first pass this is called with all zeros. The arrays are
                        ' passed only on "inizio".
                        attiva_scrivi.att_scrivi_tab_mezzo_t_6(0, 0, 0, 0, 0, 0)

                End Select

        End Select
    End Sub
    ''' <summary>
    ''' Exercise 2 is 73 : 2, worked on abacuses and on the written grid in alternating steps.
    ''' </summary>
    Private Sub esercizio02()
        ' Eight steps are handled here, matching eserc(2) = 8. Steps 2, 4 and 6 work on the
        ' abacuses and steps 3, 5 and 7 on the grid, so each written stage comes right after the
        ' bead stage it mirrors: tens split, exchange, units split.
        Select Case ne
            '*******************************************************************
            Case Is = 1

                Select Case sotto_es

                    Case Is = 1
                        Dim uno_uno = GameHelpers.memorizza(uno_uno:=True)
                        Dim uno_due = GameHelpers.memorizza(uno_due:=True)
                        If uno_uno = "inizio" Then
                            GameHelpers.scarica_es()


                            Dim tes1 = "In this exercise we perform the division with the abacuses and also with the numbers. Before starting, press 'Enter' and then follow step by step the instructions that will appear on this panel."
                            Dim tes2 = ""
                            ' Unlike esercizio01, every p_cons8 call in this exercise passes 14 as
                            ' its third argument instead of 12.
                            prep_cons.p_cons8(tes1, 110, 14, 12, 9, True, tes2, 1)


                            Dim xx, yy, larg, alt, col As Object, sfondo, ris As Object
                            xx = 150
                            yy = 120
                            larg = 110
                            alt = 100
                            col = Color.Transparent
                            sfondo = 0.8
                            ' ris must agree with the "73" label drawn by p_t8 below.
                            ris = 73
                            prep_blocch_abaco.p_abaco_or2(xx, yy, larg, alt, col, ris, sfondo)

                            xx = 30
                            yy = 270
                            larg = 100
                            alt = 100
                            col = Color.Transparent
                            sfondo = 0.8
                            ris = 0
                            prep_blocch_abaco.p_abaco_or2(xx, yy, larg, alt, col, ris, sfondo)

                            xx = 270
                            yy = 270
                            larg = 100
                            alt = 100
                            col = Color.Transparent
                            sfondo = 0.8
                            ris = 0
                            prep_blocch_abaco.p_abaco_or2(xx, yy, larg, alt, col, ris, sfondo)

                            Dim alt_t = {100}, larg_t = {30}, sx_t = {200}, dx_t = {230}
                            Dim f = {"73"}, dimfont = {New Font("arial", 14 * rsh, FontStyle.Bold)}
                            Dim col_f = {Color.Yellow}, col_sfondo = {Color.Black}
                            prep_tx.p_t8(larg_t, alt_t, f, sx_t, dx_t, col_f, col_sfondo, dimfont)

                            ' The dividend is split into single digits so each has its own cell.
                            ' 73 : 2 = 36 remainder 1 is worked out in steps 3, 5 and 7.
                            Dim oper = {"7", "3", ":", "2", "="}
                            ' The five entries take positions 2 to 6: "7" at 2, "3" at 3, ":" at
                            ' 4, "2" at 5 and "=" at 6. The answers in later steps refer to these
                            ' numbers; for example, the remainder under the 7 goes to 2.
                            Dim posizioni_seg_dato = {2, 3, 4, 5, 6}
                            Dim dim_font_dato = {2, 2, 2, 2, 2}
                            Dim pos_r As Integer() = {2}
                            Dim dim_p_r As Integer() = {4}
                            Dim mostra_pos_r As Integer() = {3}
                            Dim tipo_rist = 0
                            ' p_operaz gets 100, 400, 30, 30, 9 and 6 ahead of the arrays. The
                            ' same 9 and 6 are repeated in every att_operaz call of this exercise.
                            prep_operaz.p_operaz(100, 400, 30, 30, 9, 6, oper, posizioni_seg_dato, dim_font_dato, pos_r, dim_p_r, mostra_pos_r, 18, tipo_rist)

                            attiva.att_niente()
                        End If
                    Case Is > 1
                        attiva.att_niente()
                End Select

                '*******************************************************************
            Case Is = 2

                ' Step 2 matches esercizio01 step 2 except for the text, the p_cons8 size and the
                ' target count, which is 3 here instead of 2.
                Select Case sotto_es
                    Case Is = 1
                        Dim uno_uno = GameHelpers.memorizza(uno_uno:=True)
                        If uno_uno = "inizio" Then
                            Dim t = "Begin dividing the red beads into two parts. When you have finished, press 'Enter'."
                            Dim sost = spieg_spost_im
                            prep_cons.p_cons8(t, 110, 14, 12, 9, True, sost, 1)

                            Dim im = {1, 2, 3, 4, 5, 6, 7, 8, 9}
                            attiva.att_spost_im(im)
                        End If
                    Case Is = 2
                        Dim im = {1, 2, 3, 4, 5, 6, 7, 8, 9}
                        attiva.att_spost_im(im)
                    Case Is = 3
                        Dim im = {1, 2, 3, 4, 5, 6, 7, 8, 9}
                        attiva.att_spost_im(im)

                    Case Is = 4
                        Dim uno_uno = GameHelpers.memorizza(uno_uno:=True)
                        If uno_uno = "ok" Then
                            Dim errore = False
                            Dim a1 = prep_blocch_abaco.calc_quante_contr_in_conten(pt, lt(3), 1, 9)
                            Dim a2 = prep_blocch_abaco.calc_quante_contr_in_conten(pt, lt(5), 1, 9)
                            ' The 7 tens of 73 make two groups of 3, with 1 ten left over. errore
                            ' is True only when both counts are 3, and True leads to esatto.
                            If a1 = 3 And a2 = 3 Then errore = True
                            If errore = False Then
                                GameHelpers.errore()
                                sotto_es = 2
                            End If
                            If errore = True Then
                                GameHelpers.esatto()
                                ExercisePresenter.p_inizio(5, True)
                            End If
                        End If

                    Case Is = 5
                        Dim uno_uno = GameHelpers.memorizza(uno_uno:=True)
                        If uno_uno = "inizio" Then
                            GameHelpers.fine()
                        End If
                End Select

                '******************************************************************
            Case Is = 3
                ' Step 3 writes 7 : 2 on the grid. The red highlights on op_t(11) and op_t(14) are
                ' set just before att_operaz receives its arrays, and both happen only on
                ' "inizio".
                Select Case sotto_es

                    Case Is = 1
                        Dim uno_uno = GameHelpers.memorizza(uno_uno:=True)

                        If uno_uno = "inizio" Then
                            Dim t = "Now work with the numbers: divide the tens, that is calculate 7 : 2, and write the result right after the equals sign, and place the REMAINDER under the number 7; then press the 'Enter' key."
                            Dim sost = ""
                            prep_cons.p_cons8(t, 110, 14, 12, 9, True, sost, 1)
                            ' These highlights are reset to black at the start of step 4. Changing
                            ' the indices here needs the same change there.
                            op_t(11).ForeColor = Color.Red
                            op_t(14).ForeColor = Color.Red
                            Dim res = ""

                            ' 7 : 2 = 3 remainder 1, so the expected entries are 3 and then 1.
                            Dim pos_oper = {"3", "1"}, seg_dato_oper = {7, 2}, pos_r = {2, 3}
                            ' seg_dato_oper {7, 2} and pos_r {2, 3} hold the same values that
                            ' esercizio03 gives its first two entries, the quotient digit and the
                            ' first remainder. oper and compon are one-element Integer arrays
                            ' holding 0.
                            Dim oper = New Integer(0) {}
                            Dim posizioni As Object = {res}
                            Dim compon As Integer() = New Integer(0) {}
                            ' The 9 and 6 here match the 9 and 6 given to p_operaz in step 1 of
                            ' this exercise.
                            attiva.att_operaz(pos_oper, seg_dato_oper, pos_r, oper, posizioni, compon, 9, 6, 0)
                        End If
                    Case Is > 1
                        ' After the first pass this is called with all zeros. The arrays are
                        ' passed only on "inizio".
                        attiva.att_operaz(0, 0, 0, 0, 0, 0, 0, 0, 0)
                End Select

                '*****************************************************************
                '*****************************************************************
            Case Is = 4
                Select Case sotto_es

                    Case Is = 1
                        Dim uno_uno = GameHelpers.memorizza(uno_uno:=True)
                        If uno_uno = "inizio" Then
                            Dim t = "Now use the abacus to change the remaining ten into ten units by clicking on it."
                            Dim sost = ""
                            prep_cons.p_cons8(t, 110, 14, 12, 9, True, sost, 1)
                            op_t(11).ForeColor = Color.Black
                            op_t(14).ForeColor = Color.Black

                            ' This is the same switch as in esercizio01 step 3: the button is
                            ' disabled and blanked, and sotto_es jumps to 2, so the next pass
                            ' through this step runs the click handler.
                            My.Forms.MainForm.inizio.Enabled = False
                            My.Forms.MainForm.inizio.Text = ""
                            sotto_es = 2
                        End If

                    Case Is = 2
                        Dim uno_uno = GameHelpers.memorizza(uno_uno:=True)
                        Dim uno_due = GameHelpers.memorizza(uno_due:=True)
                        Dim uno_tre = GameHelpers.memorizza(uno_tre:=True)

                        Dim funz_ok As Object = False
                        If uno_uno = "im" Then
                            If uno_due = "mousedown" Then
                                ' The bead must sit above lt(3), the same test as in esercizio01.
                                ' The exchange code that follows is identical too, down to xp 250
                                ' and image 26, so a change to one copy may need the same change
                                ' in the other.
                                If pt(uno_tre).Top < lt(3).Top Then funz_ok = True
                            End If
                        End If
                        If funz_ok = False Then GameHelpers.errore()
                        If funz_ok = True Then
                            pt(uno_tre).Visible = False
                            Dim xp, yp, largt, altt, largc, altc, xt, yt, xc, yc As Object
                            xp = 250
                            yp = 120
                            largt = 100
                            altt = 100
                            largc = largt / 6
                            altc = altt / 10
                            xt = xp + largc
                            yt = yp + altc
                            xc = largc * 4
                            yc = altc * 2
                            Dim xdel, ydel, posx, posy, scritta As Object
                            Dim b, im, anim As Object
                            xdel = -8
                            ydel = 1 * 8 + 6
                            scritta = New Integer(0) {}
                            posx = GameHelpers.calc_posx(xt + xdel, xc, 5, 2)
                            posy = GameHelpers.calc_posy(yt + ydel, yc, 5, 2)
                            b = New Double() {0.8}
                            im = New Integer() {26}
                            anim = New Boolean() {True}
                            prep_imm.p_im2_6_bis_tag(posx, posy, im, b, scritta, anim)

                            GameHelpers.esatto()
                            ' As in esercizio01, 3 is the number of the sub-step below that calls
                            ' fine.
                            ExercisePresenter.p_inizio(3, True)
                        End If

                    Case Is = 3
                        Dim uno_uno = GameHelpers.memorizza(uno_uno:=True)
                        If uno_uno = "inizio" Then
                            GameHelpers.fine()
                        End If

                End Select

                '****************************************************************************
            Case Is = 5
                ' Step 5 asks for one entry, the 3 brought down beside the remainder. Its position
                ' 3 is the position that "3" has in the dividend drawn in step 1.
                Select Case sotto_es

                    Case Is = 1
                        Dim uno_uno = GameHelpers.memorizza(uno_uno:=True)
                        If uno_uno = "inizio" Then
                            Dim t = "Now work with the numbers: to perform the exchange with the numbers, simply bring down the units next to the REMAINDER of the tens, and you automatically obtain the total of the units, that is 13. Proceed."
                            Dim sost = ""
                            prep_cons.p_cons8(t, 110, 14, 12, 9, True, sost, 1)
                            ' This highlight is reset to black at the start of step 6.
                            op_t(12).ForeColor = Color.Red
                            Dim res = ""


                            ' Bringing the 3 down next to remainder 1 makes 13, the same 13 units
                            ' that step 6 splits on the abacus.
                            Dim pos_oper = {"3"}, seg_dato_oper = {3}, pos_r = {3}
                            Dim oper = New Integer(0) {}
                            Dim posizioni As Object = {res}
                            Dim compon As Integer() = New Integer(0) {}
                            attiva.att_operaz(pos_oper, seg_dato_oper, pos_r, oper, posizioni, compon, 9, 6, 0)



                        End If
                    Case Is > 1
                        attiva.att_operaz(0, 0, 0, 0, 0, 0, 0, 0, 0)
                End Select

                '******************************************************************************
            Case Is = 6
                ' Step 6 repeats esercizio01 step 4: the same id list, the same compartments lt(4)
                ' and lt(6), and the same target of 15 in each.
                Select Case sotto_es

                    Case Is = 1
                        Dim uno_uno = GameHelpers.memorizza(uno_uno:=True)

                        If uno_uno = "inizio" Then
                            Dim t = "Now divide the blue beads into two parts. When you have finished, press 'Enter'."
                            Dim sost = spieg_spost_im
                            prep_cons.p_cons8(t, 110, 14, 12, 9, True, sost, 1)
                            ' This clears the highlight set in step 5. Step 7 clears it again
                            ' before setting its own.
                            op_t(12).ForeColor = Color.Black

                            Dim im = {10, 11, 12, 13, 14, 15, 16, 17, 18, 55, 56, 57, 58, 59, 60, 61, 62, 63, 64}
                            attiva.att_spost_im(im)
                        End If
                    Case Is = 2
                        Dim im = {10, 11, 12, 13, 14, 15, 16, 17, 18, 55, 56, 57, 58, 59, 60, 61, 62, 63, 64}
                        attiva.att_spost_im(im)
                    Case Is = 3
                        Dim im = {10, 11, 12, 13, 14, 15, 16, 17, 18, 55, 56, 57, 58, 59, 60, 61, 62, 63, 64}
                        attiva.att_spost_im(im)

                    Case Is = 4
                        Dim uno_uno = GameHelpers.memorizza(uno_uno:=True)
                        If uno_uno = "ok" Then
                            Dim errore = False
                            Dim a1 = prep_blocch_abaco.calc_quante_contr_in_conten(pt, lt(4), 10, 64)
                            Dim a2 = prep_blocch_abaco.calc_quante_contr_in_conten(pt, lt(6), 10, 64)
                            ' These are the same counts as in esercizio01. 73 also leaves one ten
                            ' and also has 3 units, so again 10 + 3 = 13, which gives 6 per side
                            ' and a remainder of 1.
                            If a1 = 15 And a2 = 15 Then errore = True
                            If errore = False Then
                                GameHelpers.errore()
                                sotto_es = 2
                            End If
                            If errore = True Then
                                GameHelpers.esatto()
                                ExercisePresenter.p_inizio(5, True)
                            End If
                        End If

                    Case Is = 5
                        Dim uno_uno = GameHelpers.memorizza(uno_uno:=True)
                        If uno_uno = "inizio" Then GameHelpers.fine()
                End Select

                '*******************************************************************************************
            Case Is = 7
                ' Step 7 asks for the last two entries of 73 : 2 = 36 remainder 1.
                Select Case sotto_es

                    Case Is = 1
                        Dim uno_uno = GameHelpers.memorizza(uno_uno:=True)

                        If uno_uno = "inizio" Then
                            Dim t = "Now perform 13 : 2 and write the result where the cursor is, and the remainder under the number 3."
                            Dim sost = ""
                            prep_cons.p_cons8(t, 110, 14, 12, 9, True, sost, 1)
                            op_t(12).ForeColor = Color.Black
                            ' These highlights are reset to black in step 8. op_t(12) is also
                            ' cleared here, again after step 6.
                            op_t(14).ForeColor = Color.Red
                            op_t(20).ForeColor = Color.Red
                            op_t(21).ForeColor = Color.Red
                            Dim res = ""

                            ' 13 : 2 = 6 remainder 1, which completes 73 : 2 = 36 remainder 1.
                            Dim pos_oper = {"6", "1"}, seg_dato_oper = {8, 3}, pos_r = {2, 4}
                            ' seg_dato_oper gives the 6 position 8, one past the 7 used for the 3
                            ' in step 3, and gives the remainder position 3, the position of the
                            ' dividend's 3. pos_r {2, 4} equals what esercizio03 gives its
                            ' quotient digit 7 and its last remainder.
                            Dim oper = New Integer(0) {}
                            Dim posizioni As Object = {res}
                            Dim compon As Integer() = New Integer(0) {}
                            attiva.att_operaz(pos_oper, seg_dato_oper, pos_r, oper, posizioni, compon, 9, 6, 0)
                        End If
                    Case Is > 1
                        attiva.att_operaz(0, 0, 0, 0, 0, 0, 0, 0, 0)
                End Select
                '*******************************************************************************************
            Case Is = 8
                ' Step 8 only reports completion. p_cons1 takes the text alone, the three
                ' highlights from step 7 go back to black, and att_niente is set as in step 1.
                Select Case sotto_es

                    Case Is = 1
                        Dim uno_uno = GameHelpers.memorizza(uno_uno:=True)

                        If uno_uno = "inizio" Then
                            Dim t = "The operation is finished, you may proceed."
                            prep_cons.p_cons1(t)
                            op_t(14).ForeColor = Color.Black
                            op_t(20).ForeColor = Color.Black
                            op_t(21).ForeColor = Color.Black

                            attiva.att_niente()
                        End If
                    Case Is > 1
                        attiva.att_niente()
                End Select

        End Select
    End Sub
    ''' <summary>
    ''' Exercise 3 is 95 : 2, worked on the grid only.
    ''' </summary>
    Private Sub esercizio03()
        ' Two steps are handled here, matching eserc(3) = 2. Step 1 draws the grid, and step 2
        ' hands the whole division to att_operaz in a single call.
        Select Case ne
            '*******************************************************************
            Case Is = 1

                Select Case sotto_es

                    Case Is = 1
                        Dim uno_uno = GameHelpers.memorizza(uno_uno:=True)
                        Dim uno_due = GameHelpers.memorizza(uno_due:=True)
                        If uno_uno = "inizio" Then

                            Dim tes1 = "In questo esercizio eseguiamo la divisione senza l'aiuto dell'abaco. Prima di cominciare premi il pulsante 'Invio' e poi segui passo a passo le istruzioni che compariranno su questo pannello."
                            Dim tes2 = ""
                            ' This p_cons8 passes 2 in fifth and last place, where esercizio01 and
                            ' 02 pass 9 and 1.
                            prep_cons.p_cons8(tes1, 110, 14, 12, 2, True, tes2, 2)

                            ' The dividend digits take positions 2 and 3, "9" at 2 and "5" at 3,
                            ' followed by ":" at 4, "2" at 5 and "=" at 6.
                            Dim oper = {"9", "5", ":", "2", "="}
                            Dim posizioni_seg_dato = {2, 3, 4, 5, 6}
                            Dim dim_font_dato = {2, 2, 2, 2, 2}
                            Dim pos_r As Integer() = {2}
                            Dim dim_p_r As Integer() = {4}
                            Dim mostra_pos_r As Integer() = {3}
                            Dim tipo_rist = 0
                            ' Compared with esercizio02, the grid call changes 100, 400, 30, 30 to
                            ' 50, 200, 40, 40, and the sixth value from 6 to 5.
                            prep_operaz.p_operaz(50, 200, 40, 40, 9, 5, oper, posizioni_seg_dato, dim_font_dato, pos_r, dim_p_r, mostra_pos_r, 18, tipo_rist)


                            attiva.att_niente()
                        End If
                    Case Is > 1
                        attiva.att_niente()
                End Select


                '*******************************************************************
            Case Is = 2

                Select Case sotto_es

                    Case Is = 1
                        Dim uno_uno = GameHelpers.memorizza(uno_uno:=True)
                        If uno_uno = "inizio" Then
                            Dim t = "Divide the tens (9 : 2), write the result where the cursor is, and place the remainder under the 9."
                            Dim sost = spieg_operaz
                            ' The step 2 panel uses 100 and 18 where step 1 used 110 and 14, and
                            ' passes spieg_operaz as its second text.
                            prep_cons.p_cons8(t, 100, 18, 12, 2, True, sost, 2)

                            Dim t2 = "bring down the units."
                            Dim t3 = "Perform 15 : 2 by writing the result and then the remainder under the 5."
                            ' 95 : 2 = 47 remainder 1. First 9 : 2 = 4 r 1, then the 5 is brought
                            ' down to make 15, then 15 : 2 = 7 r 1. oper lists 4, 1, 5, 7, 1 in
                            ' that order of entry.
                            Dim oper As Object = {"4", "1", "5", "7", "1"}
                            ' Each entry of oper gets a position. The quotient digits 4 and 7 take
                            ' 7 and 8, one and two past "=" at 6. The first remainder takes 2,
                            ' under the 9. The brought-down 5 and the last remainder both take 3,
                            ' under the 5.
                            Dim posizioni_seg_dato = {7, 2, 3, 8, 3}
                            ' dim_font_dato runs parallel to oper: 2 for both quotient digits, 3
                            ' for the first remainder and the 5 beside it, and 4 for the final
                            ' remainder.
                            Dim dim_font_dato = {2, 3, 3, 2, 4}
                            Dim pos_r As Integer() = New Integer(0) {}
                            ' posizioni_r pairs t2 and t3 with dim_p_r {2, 3}. Counting oper from
                            ' 0, entry 2 is the brought-down 5 that t2 asks for, and entry 3 is
                            ' the quotient digit 7 that t3 asks for.
                            Dim posizioni_r = {t2, t3}
                            Dim dim_p_r = {2, 3}
                            Dim xris = 9, yris = 5
                            Dim tipo_rist = 0
                            ' The 9 and 5 here match the 9 and 5 given to p_operaz in step 1 of
                            ' this exercise.
                            attiva.att_operaz(oper, posizioni_seg_dato, dim_font_dato, pos_r, posizioni_r, dim_p_r, xris, yris, tipo_rist)
                        End If
                    Case Is > 1
                        attiva.att_operaz(0, 0, 0, 0, 0, 0, 0, 0, 0)
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Exercise 4 is 754 : 3, worked on the grid only, with the remainder left after the units.
    ''' </summary>
    Private Sub esercizio04()
        ' Two steps again, matching eserc(4) = 2. The 9 and 5 of esercizio03 become 11 and 6 here,
        ' with a third dividend digit and ":" moved to position 5.
        Select Case ne
            '*******************************************************************
            Case Is = 1

                Select Case sotto_es

                    Case Is = 1
                        Dim uno_uno = GameHelpers.memorizza(uno_uno:=True)
                        Dim uno_due = GameHelpers.memorizza(uno_due:=True)
                        If uno_uno = "inizio" Then

                            Dim tes1 = "Carry out this division by following step by step the instructions that will appear on this panel. Press 'Enter' to begin."
                            Dim tes2 = ""
                            prep_cons.p_cons8(tes1, 110, 14, 12, 2, True, tes2, 2)

                            ' Positions 2 to 7 hold "7", "5", "4", ":", "3" and "=", so "=" sits
                            ' at 7 and the quotient digits start at 8.
                            Dim oper As Object = {"7", "5", "4", ":", "3", "="}
                            Dim posizioni_seg_dato = {2, 3, 4, 5, 6, 7}
                            Dim dim_font_dato = {2, 2, 2, 2, 2, 2}
                            Dim pos_r As Integer() = {2}
                            Dim dim_p_r As Integer() = {4}
                            Dim mostra_pos_r As Integer() = {3}
                            Dim tipo_rist = 0
                            prep_operaz.p_operaz(50, 200, 40, 40, 11, 6, oper, posizioni_seg_dato, dim_font_dato, pos_r, dim_p_r, mostra_pos_r, 18, tipo_rist)


                            attiva.att_niente()
                        End If
                    Case Is > 1
                        attiva.att_niente()
                End Select

                '*******************************************************************
            Case Is = 2

                Select Case sotto_es

                    Case Is = 1
                        Dim uno_uno = GameHelpers.memorizza(uno_uno:=True)
                        If uno_uno = "inizio" Then
                            Dim t = "Divide the hundreds (7 : 3), write the result where the cursor is, and place the remainder under the 7."
                            Dim sost = spieg_operaz
                            prep_cons.p_cons8(t, 100, 18, 12, 2, True, sost, 2)

                            Dim t2 = "bring down the tens."
                            Dim t3 = "Perform 15 : 3 by writing the result where the cursor is."
                            Dim t4 = "bring down the units."
                            Dim t5 = "divide the units (4 : 3), write the result where the cursor is and the remainder under the 4."
                            ' 754 : 3 = 251 remainder 1. First 7 : 3 = 2 r 1, then bringing down 5
                            ' makes 15, and 15 : 3 = 5 with no remainder entry. Bringing down 4
                            ' gives 4 : 3 = 1 r 1.
                            Dim oper As Object = {"2", "1", "5", "5", "4", "1", "1"}
                            ' The quotient digits 2, 5 and 1 take positions 8, 9 and 10. The first
                            ' remainder takes 2, under the 7, and the brought-down 5 takes 3. The
                            ' brought-down 4 and the final remainder both take 4.
                            Dim posizioni_seg_dato = {8, 2, 3, 9, 4, 10, 4}
                            ' Parallel to oper: 2 for each quotient digit, 3 for the first
                            ' remainder and the 5 beside it, 4 for the brought-down 4, and 5 for
                            ' the final remainder. 15 : 3 leaves nothing, so no remainder entry
                            ' sits between them.
                            Dim dim_font_dato = {2, 3, 3, 2, 4, 2, 5}
                            Dim pos_r As Integer() = New Integer(0) {}
                            ' Four texts pair with dim_p_r {2, 3, 4, 5}. Counting oper from 0,
                            ' these land on the brought-down 5, the quotient 5, the brought-down 4
                            ' and the quotient 1, the entries each text asks for.
                            Dim posizioni_r = {t2, t3, t4, t5}
                            Dim dim_p_r = {2, 3, 4, 5}
                            Dim xris = 11, yris = 6
                            Dim tipo_rist = 0
                            ' The 11 and 6 here match the 11 and 6 given to p_operaz in step 1 of
                            ' this exercise.
                            attiva.att_operaz(oper, posizioni_seg_dato, dim_font_dato, pos_r, posizioni_r, dim_p_r, xris, yris, tipo_rist)
                        End If
                    Case Is > 1
                        attiva.att_operaz(0, 0, 0, 0, 0, 0, 0, 0, 0)
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Exercise 5 covers eight divisions, one per ne, all sharing the same setup path and grid
    ''' size.
    ''' </summary>
    Private Sub esercizio05()
        ' y is declared outside the Select and is filled in sub-step 1 before p_cons8 reads it.
        Dim y As Object
        Select Case ne
            '*******************************************************************
            Case 1, 2, 3, 4, 5, 6, 7, 8
                ' All eight divisions share one body. Only the If lines keyed on ne differ; they
                ' choose the dividend, the expected entries, their positions and the parallel
                ' dim_font_dato.
                Select Case sotto_es

                    Case Is = 1
                        Dim uno_uno = GameHelpers.memorizza(uno_uno:=True)
                        Dim uno_due = GameHelpers.memorizza(uno_due:=True)
                        If uno_uno = "inizio" Then
                            GameHelpers.scarica_es()
                            ' y is always assigned, because the outer Case admits only ne values 1
                            ' to 8.
                            If ne = 1 Then y = "Carry out the division without instructions. To write on the grid, read the explanations beside it."
                            If ne > 1 Then y = "Carry out the division."
                            Dim tes1 = spieg_operaz
                            ' The second text is spieg_operaz for every ne, and only ne = 1 tells
                            ' the child how to write on the grid.
                            prep_cons.p_cons8(y, 110, 14, 12, 2, True, tes1, 1)

                            Dim oper As Object
                            ' Every dividend is padded to 7 entries with " " or "". With positions
                            ' 2 to 8, ":" then always lands on position 6, the divisor on 7 and
                            ' "=" on 8, whether the dividend has 2, 3 or 4 digits.
                            If ne = 1 Then oper = {" ", "", "7", "3", ":", "3", "="}
                            If ne = 2 Then oper = {" ", "", "9", "4", ":", "4", "="}
                            If ne = 3 Then oper = {" ", "4", "6", "3", ":", "3", "="}
                            If ne = 4 Then oper = {" ", "9", "0", "6", ":", "5", "="}
                            If ne = 5 Then oper = {" ", "9", "2", "2", ":", "3", "="}
                            If ne = 6 Then oper = {" ", "8", "5", "4", ":", "4", "="}
                            If ne = 7 Then oper = {"", "5", "7", "8", ":", "2", "="}
                            If ne = 8 Then oper = {"6", "9", "0", "6", ":", "6", "="}

                            Dim posizioni_seg_dato = {2, 3, 4, 5, 6, 7, 8}
                            Dim dim_font_dato = {2, 2, 2, 2, 2, 2, 2}
                            Dim pos_r As Integer() = {2}
                            Dim dim_p_r As Integer() = {4}
                            Dim mostra_pos_r As Integer() = {3}
                            Dim tipo_rist = 0
                            ' p_operaz gets 13 and 7 here, against 11 and 6 in esercizio04. The
                            ' answer positions below reach 12, the last quotient digit of ne = 8.
                            prep_operaz.p_operaz(50, 200, 40, 40, 13, 7, oper, posizioni_seg_dato, dim_font_dato, pos_r, dim_p_r, mostra_pos_r, 18, tipo_rist)

                            ' These are the expected entries for each ne, in order of entry. ne =
                            ' 1 is 73 : 3 = 24 r 1, giving 2, 1, 3 (brought down), 4, 1. ne = 2 is
                            ' 94 : 4 = 23 r 2, giving 2, 1, 4, 3, 2.
                            If ne = 1 Then oper = {"2", "1", "3", "4", "1"}
                            If ne = 2 Then oper = {"2", "1", "4", "3", "2"}
                            ' ne = 3 is 463 : 3 = 154 r 1. The entries are 1, remainder 1, 6
                            ' brought down to make 16, 5, remainder 1, 3 brought down to make 13,
                            ' 4 and remainder 1, since 3 × 154 = 462.
                            If ne = 3 Then oper = {"1", "1", "6", "5", "1", "3", "4", "1"}
                            ' ne = 4 is 906 : 5 = 181 r 1. The entries are 1, remainder 4, 0
                            ' brought down to make 40, then 8. 40 : 5 leaves nothing, so no
                            ' remainder comes before the 6 brought down, and 6 : 5 gives 1 r 1.
                            If ne = 4 Then oper = {"1", "4", "0", "8", "6", "1", "1"}
                            ' ne = 5 is 922 : 3 = 307 r 1. 9 : 3 = 3 with nothing left, the first
                            ' 2 brought down gives 0 with remainder 2, the next 2 makes 22, and 22
                            ' : 3 = 7 r 1.
                            If ne = 5 Then oper = {"3", "2", "0", "2", "2", "7", "1"}
                            ' ne = 6 is 854 : 4 = 213 r 2. 8 : 4 = 2 exactly, the 5 brought down
                            ' gives 1 r 1, and 14 : 4 = 3 r 2.
                            If ne = 6 Then oper = {"2", "5", "1", "1", "4", "3", "2"}
                            ' ne = 7 is 578 : 2 = 289 with no remainder. 5 : 2 = 2 r 1, 17 : 2 = 8
                            ' r 1, and 18 : 2 = 9 exactly, so the list ends on the quotient digit
                            ' 9.
                            If ne = 7 Then oper = {"2", "1", "7", "8", "1", "8", "9"}
                            ' ne = 8 is 6906 : 6 = 1151 with no remainder. 6 : 6 = 1, 9 : 6 = 1 r
                            ' 3, 30 : 6 = 5 exactly, and the 6 brought down gives the final
                            ' quotient digit 1.
                            If ne = 8 Then oper = {"1", "9", "1", "3", "0", "5", "6", "1"}

                            ' For each ne, posizioni_seg_dato and dim_font_dato must have the same
                            ' length as the answer oper above: 5 for ne 1 and 2, 8 for ne 3 and 8,
                            ' and 7 for the rest.
                            If ne = 1 Then posizioni_seg_dato = {9, 4, 5, 10, 5}
                            If ne = 2 Then posizioni_seg_dato = {9, 4, 5, 10, 5}
                            ' For ne = 3 the quotient digits take 9, 10 and 11. The first
                            ' remainder takes 3, under the 4 of 463, and the later entries take 4
                            ' and 5, the positions of the 6 and the 3.
                            If ne = 3 Then posizioni_seg_dato = {9, 3, 4, 10, 4, 5, 11, 5}
                            If ne = 4 Then posizioni_seg_dato = {9, 3, 4, 10, 5, 11, 5}
                            If ne = 5 Then posizioni_seg_dato = {9, 4, 10, 4, 5, 11, 5}
                            If ne = 6 Then posizioni_seg_dato = {9, 4, 10, 4, 5, 11, 5}
                            If ne = 7 Then posizioni_seg_dato = {9, 3, 4, 10, 4, 5, 11}
                            ' For ne = 8 the four-digit dividend starts at 2, so entries under it
                            ' reach positions 3 to 5 and the quotient digits take 9 to 12.
                            If ne = 8 Then posizioni_seg_dato = {9, 3, 10, 3, 4, 11, 5, 12}

                            ' dim_font_dato follows the pattern of esercizio03 and 04: 2 for every
                            ' quotient digit, and rising values for the later entries under the
                            ' dividend, up to 5.
                            If ne = 1 Then dim_font_dato = {2, 3, 3, 2, 4}
                            If ne = 2 Then dim_font_dato = {2, 3, 3, 2, 4}
                            If ne = 3 Then dim_font_dato = {2, 3, 3, 2, 4, 4, 2, 5}
                            If ne = 4 Then dim_font_dato = {2, 3, 3, 2, 4, 2, 5}
                            If ne = 5 Then dim_font_dato = {2, 3, 2, 4, 4, 2, 5}
                            If ne = 6 Then dim_font_dato = {2, 3, 2, 4, 4, 2, 5}
                            If ne = 7 Then dim_font_dato = {2, 3, 3, 2, 4, 4, 2}
                            If ne = 8 Then dim_font_dato = {2, 3, 2, 4, 4, 2, 5, 2}


                            Dim t3 = "bring down the tens."
                            pos_r = New Integer(0) {}
                            Dim posizioni_r = {t3}
                            dim_p_r = New Integer(0) {}
                            ' The 13 and 7 here match the 13 and 7 given to p_operaz above for the
                            ' same grid.
                            attiva.att_operaz(oper, posizioni_seg_dato, dim_font_dato, pos_r, posizioni_r, dim_p_r, 13, 7, 0)

                        End If
                    Case Is > 1
                        attiva.att_operaz(0, 0, 0, 0, 0, 0, 0, 0, 0)
                End Select
        End Select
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


    Sub inizio()
        ' With rit hidden, this only calls p_schermo. With rit shown, it resets n_intervento and
        ' calls scarica_tutto, and only then redraws the current exercise through ritorno.
        If My.Forms.MainForm.rit.Visible = False Then
            ' p_schermo is the only call made when rit is hidden; no exercise state is touched on
            ' that path.
            ExercisePresenter.p_schermo()
        ElseIf My.Forms.MainForm.rit.Visible = True Then
            n_intervento = 0
            GameHelpers.scarica_tutto()
            ritorno()
        End If
    End Sub

    ''' <summary>
    ''' This sets the starting state, exercise 1 at step 1 and sub-step 1, before prep_intervento
    ''' runs.
    ''' </summary>
    Sub prep_int()
        ' Each eserc entry equals the number of ne steps its exercise handles: 5 in esercizio01, 8
        ' in 02, 2 in both 03 and 04, and 8 in 05. Entries 6 to 12 are 0.
        eserc(1) = 5
        eserc(2) = 8
        eserc(3) = 2
        eserc(4) = 2
        eserc(5) = 8
        eserc(6) = 0
        eserc(7) = 0
        eserc(8) = 0
        eserc(9) = 0
        eserc(10) = 0
        eserc(11) = 0
        eserc(12) = 0
        ' ritorno shows ult_eserc - esercx, which gives 4 at esercx = 1 and 0 at esercx = 5.
        ult_eserc = 5
        esercx = 1
        ne = 1
        sotto_es = 1
        sotto_sotto_es = 1
        numi = 0
        ' prep_intervento is called last, so it runs with exercise 1, step 1 and sub-step 1
        ' already set.
        ExercisePresenter.prep_intervento()


    End Sub

    ''' <summary>
    ''' ritorno is Private, so code outside this module reaches the exercise dispatch through this
    ''' Sub or through inizio.
    ''' </summary>
    Sub ritorno_int()
        ritorno()
    End Sub
    Private Sub ritorno()
        ' The text is set before the dispatch, so it is updated even when esercx matches no case.
        My.Forms.MainForm.conta_es.text = ult_eserc - esercx
        ' esercx selects the exercise. Values outside 1 to 12 run nothing.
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
