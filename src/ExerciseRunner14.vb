''' <summary>
''' Drives a sequence of sharing and division exercises, each written as a branch table on the
''' shared counters ne and sotto_es and reached through ritorno, which picks the method from esercx.
''' In the first phase the pupil moves egg images onto a grid of boxes, clicks boxes to show and
''' hide them, or only looks at the layout. The code grades the result from control positions or
''' visibility in the shared pt collection, where boxes take the low indices and items follow after
''' an offset of 16 or 24. A second phase asks typed or multiple-choice questions about the same
''' numbers. Each branch acts on the string GameHelpers.memorizza returns ('inizio', 'ok', 'im') and
''' moves on either by setting sotto_es or by calling ExercisePresenter.p_inizio. prep_int sets the
''' table and counters that ritorno reads, and inizio and ritorno_int re-enter ritorno later.
''' </summary>
Module ExerciseRunner14

    ''' <summary>
    ''' Works the 12 : 2 = 6 case in two phases. In phase ne = 1 the pupil moves twelve egg images
    ''' onto an 8 by 2 grid of boxes and confirms, and step 4 checks that the first twelve boxes
    ''' each hold an egg. Phase ne = 2 then shows five question cards whose expected typed answers
    ''' describe that same layout.
    ''' </summary>
    Private Sub esercizio01()
        ' ne selects the phase and sotto_es the step inside it. Each call runs only the branch
        ' matching the current pair, so the screen moves on only when sotto_es or ne is changed,
        ' either by an assignment in this module or by code outside it.
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        ' inizio
                        Dim p_inizio As Object = GameHelpers.memorizza(, , , , , , , , , , , True)
                        Dim p_memo_inizio As Object = GameHelpers.memorizza(, , , , , , , , , , , , , True)
                        ' Cambio schermata
                        If p_inizio = "inizio" Then
                            ' The order asked for here matters for grading: step 4 walks boxes 1
                            ' to 12 in index order and stops at the first empty one, so twelve
                            ' eggs spread over other boxes, such as 13 to 16, fail even though the
                            ' count is right.
                            Dim testo As String = "If you assign 2 eggs to each child, how many children can you satisfy? Distribute 2 eggs to each child by placing them on their row, one in each box, starting from the first child at the bottom and continuing in order until you run out of eggs. When you are finished, press 'Enter'."
                            Dim spieg_spost_im = prep_testo.spieg_spost_im
                            ' Same numeric arguments as every hands-on instruction screen in this
                            ' module; only the instruction text and the secondary text change
                            ' between exercises.
                            prep_cons.p_cons8(testo, 120, 12, 12, 2, True, spieg_spost_im, 3)
                            ' First image grid: 8 rows by 2 columns of picture 252 at scale 0.8,
                            ' the boxes. The code later reads the boxes as pt(1) to pt(16), so
                            ' this grid has to be created before any other image on the screen.
                            Dim num = {0},
                                posx = GameHelpers.calc3_posx(80, 50, 8, 2),
                                posy = GameHelpers.calc3_posy(540, 51, 8, 2),
                                perc = {0.8},
                                num1 = {252},
                                att = {True}
                            prep_imm.p_im3_6(posx, posy, num1, perc, num, att)
                            Dim larg = {30},
                                alt = {100},
                                note, font, cm, colore, trasp
                            ' Eight red row labels, one per child. The y step of 51 equals the box
                            ' grid's step, so each label stays level with its row of boxes; only
                            ' the start differs, 510 against 540.
                            note = {"1st child", "2nd child", "3rd child", "4th child",
                                    "5th child", "6th child", "7th child", "8th child"}
                            posx = GameHelpers.calc3_posx(1, 200, 8, 1)
                            posy = GameHelpers.calc3_posy(510, 51, 8, 1)
                            ' Font sizes throughout the module are multiplied by rsh, so text
                            ' follows the same scale factor on every screen.
                            font = {New Font("arial", 12 * rsh, FontStyle.Bold)}
                            cm = {1}
                            num = {0}
                            colore = {Color.Red}
                            trasp = {Color.Transparent}
                            prep_la.p_l1_11(larg, alt, note, posx, posy, font, cm, num, colore, trasp)
                            ' p_im3_6(posx,posy,num1(),perc(),num(),attiva(Boolean))
                            num = {0}
                            ' Egg pile: 2 by 6 = 12 images of picture 251 at scale 0.34. Made
                            ' after the 16 boxes, they are addressed as pt(17) to pt(28), which is
                            ' exactly the per list below and the range b + off covers in step 4 (1
                            ' + 16 up to 12 + 16).
                            posx = GameHelpers.calc_posx(250, 44, 2, 6)
                            posy = GameHelpers.calc_posy(500, 50, 2, 6)
                            perc = {0.34}
                            num1 = {251}
                            att = {True}
                            prep_imm.p_im3_6(posx, posy, num1, perc, num, att)
                            ' Enables moving for the twelve eggs only. Steps 2 and 3 send the same
                            ' list again, so changing the number of eggs means updating all three
                            ' lists, the pile size and the loop bounds in step 4 together.
                            Dim per = {17, 18, 19, 20, 21, 22, 23, 24, 25, 26, 27, 28}
                            attiva.att_spost_im(per)
                        End If
                    ' Steps 2 and 3 only re-send the movable list. A failed check in step 4 sets
                    ' sotto_es to 2, so the next call after an error lands here and the eggs can
                    ' be moved again.
                    Case 2
                        Dim per = {17, 18, 19, 20, 21, 22, 23, 24, 25, 26, 27, 28}
                        attiva.att_spost_im(per)
                    Case 3
                        Dim per = {17, 18, 19, 20, 21, 22, 23, 24, 25, 26, 27, 28}
                        attiva.att_spost_im(per)
                    Case 4
                        ' Grading runs only when the query returns 'ok'; for any other value
                        ' nothing happens and sotto_es stays 4.
                        Dim ok As Object = GameHelpers.memorizza(, , , , , , , , , , , True)
                        If ok = "ok" Then
                            ' Both names point at pt. p_inizio(a) is read as box a and
                            ' p_memo_inizio(b + off) as egg b, so egg 1 is pt(17) and egg 12 is
                            ' pt(28).
                            Dim p_inizio As Object = pt
                            Dim p_memo_inizio As Object = pt
                            Dim off As Object = 16
                            ' Match tolerance on each axis, scaled by rs. With rs = 1 it is 8: a
                            ' box centre at (105, 565) and an egg centre at (111, 560) differ by 6
                            ' and 5, so they match, while a difference of 8 or more on either axis
                            ' does not.
                            Dim metà_img As Object = 8 * rs
                            Dim quadrati_ok As Object = 0
                            Dim riquadro_ok As Object = False
                            Dim quant_ok As Object = False
                            Dim ogg_ok As Object = False
                            ' Boxes are tested in index order and the loop stops at the first box
                            ' with no egg near it, so quadrati_ok counts the unbroken run of
                            ' filled boxes from box 1. Example: if box 5 is empty, the loop ends
                            ' with quadrati_ok = 4 even when boxes 6 to 12 are full.
                            For a = 1 To 12
                                ' variabili posizione riquadro
                                Dim xx1_r As Object = p_inizio(a).Left + p_inizio(a).Width / 2
                                Dim yy1_r As Object = p_inizio(a).Top + p_inizio(a).Height / 2
                                ' Reset for each box so a match found for the previous box does
                                ' not carry over.
                                riquadro_ok = False
                                ' Every egg is tried against this box in index order, and the
                                ' first one inside the tolerance is taken.
                                For b = 1 To 12
                                    ' variabili posizione elemento
                                    Dim xx1_c As Object = p_memo_inizio(b + off).Left + p_memo_inizio(b + off).Width / 2
                                    Dim yy1_c As Object = p_memo_inizio(b + off).Top + p_memo_inizio(b + off).Height / 2
                                    ' The test is a square window around the box centre: both the
                                    ' horizontal and the vertical distance must be under the
                                    ' tolerance.
                                    If Math.Abs(xx1_c - xx1_r) < metà_img And Math.Abs(yy1_c - yy1_r) < metà_img Then
                                        ' Snaps the matched egg so its centre coincides with the
                                        ' box centre. Example: box Left 80 and Width 50 with an
                                        ' egg Width 34 gives Left = 80 + (50 - 34) / 2 = 88. The
                                        ' snap is applied as soon as the match is found, before
                                        ' the overall result is known, so it stays in place after
                                        ' a failed check too.
                                        p_memo_inizio(b + off).Left = p_inizio(a).Left + (p_inizio(a).Width - p_memo_inizio(b + off).Width) / 2
                                        p_memo_inizio(b + off).Top = p_inizio(a).Top + (p_inizio(a).Height - p_memo_inizio(b + off).Height) / 2
                                        riquadro_ok = True
                                        Exit For
                                    End If
                                Next
                                If riquadro_ok = True Then quadrati_ok += 1
                                ' A box without an egg ends the whole scan; later boxes are not
                                ' examined.
                                If riquadro_ok = False Then Exit For
                            Next
                            ' Anything short of 12 is an error: GameHelpers.errore runs and
                            ' sotto_es returns to 2, the branch that re-enables moving.
                            If quadrati_ok <> 12 Then
                                GameHelpers.errore()
                                sotto_es = 2
                            End If
                            If quadrati_ok = 12 Then
                                ' On success control passes to ExercisePresenter.p_inizio with 5,
                                ' the Case number of the finishing step below.
                                ExercisePresenter.p_inizio(5, True)
                            End If
                        End If
                    Case 5
                        ' Step 5 closes the exercise through GameHelpers.fine once the query
                        ' returns 'inizio'; other values leave it waiting.
                        Dim fine As Object = GameHelpers.memorizza(, , , , , , , , , , , True)
                        If fine = "inizio" Then
                            GameHelpers.fine()
                        End If
                End Select

            ' Phase 2 asks typed questions about the layout just completed.
            Case 2
                Select Case sotto_es
                    Case 1
                        Dim p_inizio As Object = GameHelpers.memorizza(, , , , , , , , , , , True)
                        If p_inizio = "inizio" Then

                            Dim testo As String = "Answer the questions written on the cards."
                            Dim spieg_scrivi_tab_t_3 = prep_testo.spieg_scrivi_tab_t_3
                            prep_cons.p_cons8(testo, 100, 16, 12, 2, True, spieg_scrivi_tab_t_3, 3)
                            ' Five yellow question cards in one column, 50 apart vertically. The
                            ' values reach prep_tx.p_t_7_bis by position as cr, num, posx, posy,
                            ' ln, larg, colore.
                            Dim num = {350},
                                cr = {25},
                                posx = GameHelpers.calc_posx(206, 68, 5, 1),
                                posy = GameHelpers.calc_posy(170, 50, 5, 1),
                                colore = {Color.Yellow},
                                ln = {"How many eggs did you distribute?", "How many eggs for one child?", "How many eggs on each row?", "How many children were satisfied?", "How many eggs are in one column?"},
                                larg = {10}
                            prep_tx.p_t_7_bis(cr, num, posx, posy, ln, larg, colore)
                            ' Expected answers in card order, paired with card numbers 1 to 5 in
                            ' num1: 12 eggs in all, 2 for one child, 2 on each row, 6 children,
                            ' and 6 eggs in a column (12 eggs over 2 columns).
                            Dim num1 = {1, 2, 3, 4, 5},
                                 ln1 = {"12", "2", "2", "6", "6"}
                            ' The answer list is supplied only by this setup call, together with
                            ' tt and True.
                            attiva_scrivi.att_scrivi_tab_ucase_t_3(ln1, num1, tt, True)
                        End If
                    Case > 1
                        ' Later steps call the same routine with zeros in place of the answers,
                        ' card numbers, tt and the flag; the expected answers are not sent again.
                        attiva_scrivi.att_scrivi_tab_ucase_t_3(0, 0, 0, 0)
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Same flow as esercizio01 for 14 : 2 = 7. The pile grows to 14 eggs, the movable list to
    ''' pt(17) through pt(30), and step 4 uses colonne = 14 for both loop bounds and the pass mark.
    ''' </summary>
    Private Sub esercizio02()
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        ' inizio
                        Dim p_inizio As Object = GameHelpers.memorizza(, , , , , , , , , , , True)
                        Dim p_memo_inizio As Object = GameHelpers.memorizza(, , , , , , , , , , , , , True)
                        ' Cambio schermata
                        If p_inizio = "inizio" Then
                            ' The instruction names no order, but step 4 still walks boxes 1 to 14
                            ' in index order and stops at the first empty one, so a pass needs
                            ' eggs in exactly boxes 1 to 14.
                            Dim testo As String = "If you assign 2 eggs to each child, how many children can you satisfy? Distribute 2 eggs to each child. When you are finished, press 'Enter'."
                            Dim spieg_spost_im = prep_testo.spieg_spost_im
                            prep_cons.p_cons8(testo, 120, 12, 12, 2, True, spieg_spost_im, 3)
                            Dim num = {0},
                                posx = GameHelpers.calc3_posx(80, 50, 8, 2),
                                posy = GameHelpers.calc3_posy(540, 51, 8, 2),
                                perc = {0.8},
                                num1 = {252},
                                att = {True}
                            prep_imm.p_im3_6(posx, posy, num1, perc, num, att)
                            Dim larg = {30},
                                alt = {100},
                                note, font, cm, colore, trasp
                            note = {"1st child", "2nd child", "3rd child", "4th child",
                                    "5th child", "6th child", "7th child", "8th child"}
                            posx = GameHelpers.calc3_posx(1, 200, 8, 1)
                            posy = GameHelpers.calc3_posy(510, 51, 8, 1)
                            font = {New Font("arial", 12 * rsh, FontStyle.Bold)}
                            cm = {1}
                            num = {0}
                            colore = {Color.Red}
                            trasp = {Color.Transparent}
                            prep_la.p_l1_11(larg, alt, note, posx, posy, font, cm, num, colore, trasp)
                            ' p_im3_6(posx,posy,num1(),perc(),num(),attiva(Boolean))
                            num = {0}
                            ' 2 by 7 = 14 eggs, addressed after the 16 boxes as pt(17) to pt(30).
                            posx = GameHelpers.calc_posx(250, 44, 2, 7)
                            posy = GameHelpers.calc_posy(500, 50, 2, 7)
                            perc = {0.34}
                            num1 = {251}
                            att = {True}
                            prep_imm.p_im3_6(posx, posy, num1, perc, num, att)

                            ' Fourteen indices, one per egg; the same list appears again in steps
                            ' 2 and 3.
                            Dim per = {17, 18, 19, 20, 21, 22, 23, 24, 25, 26, 27, 28, 29, 30}
                            attiva.att_spost_im(per)
                        End If
                    Case 2
                        Dim per = {17, 18, 19, 20, 21, 22, 23, 24, 25, 26, 27, 28, 29, 30}
                        attiva.att_spost_im(per)
                    Case 3
                        Dim per = {17, 18, 19, 20, 21, 22, 23, 24, 25, 26, 27, 28, 29, 30}
                        attiva.att_spost_im(per)
                    Case 4
                        Dim ok As Object = GameHelpers.memorizza(, , , , , , , , , , , True)
                        If ok = "ok" Then
                            Dim p_inizio As Object = pt
                            Dim p_memo_inizio As Object = pt
                            Dim off As Object = 16
                            ' colonne is both the number of eggs tried and the number of boxes
                            ' that must be filled: boxes 1 to 14 of the 16, with b + off reaching
                            ' pt(30) at most.
                            Dim colonne As Object = 14
                            Dim metà_img As Object = 8 * rs
                            Dim quadrati_ok As Object = 0
                            Dim riquadro_ok As Object = False
                            Dim quant_ok As Object = False
                            Dim ogg_ok As Object = False
                            ' Stops at the first empty box, so quadrati_ok is the run of filled
                            ' boxes from box 1; a gap at box 8 leaves it at 7 and the check fails.
                            For a = 1 To colonne
                                ' variabili posizione riquadro
                                Dim xx1_r As Object = p_inizio(a).Left + p_inizio(a).Width / 2
                                Dim yy1_r As Object = p_inizio(a).Top + p_inizio(a).Height / 2
                                riquadro_ok = False
                                For b = 1 To colonne
                                    ' variabili posizione elemento
                                    Dim xx1_c As Object = p_memo_inizio(b + off).Left + p_memo_inizio(b + off).Width / 2
                                    Dim yy1_c As Object = p_memo_inizio(b + off).Top + p_memo_inizio(b + off).Height / 2
                                    If Math.Abs(xx1_c - xx1_r) < metà_img And Math.Abs(yy1_c - yy1_r) < metà_img Then
                                        ' Centres the matched egg inside box a right away,
                                        ' whatever the final result.
                                        p_memo_inizio(b + off).Left = p_inizio(a).Left + (p_inizio(a).Width - p_memo_inizio(b + off).Width) / 2
                                        p_memo_inizio(b + off).Top = p_inizio(a).Top + (p_inizio(a).Height - p_memo_inizio(b + off).Height) / 2
                                        riquadro_ok = True
                                        Exit For
                                    End If
                                Next
                                If riquadro_ok = True Then quadrati_ok += 1
                                If riquadro_ok = False Then Exit For
                            Next
                            ' Fewer than colonne matches sends the pupil back to step 2 with an
                            ' error; the eggs already snapped keep their positions.
                            If quadrati_ok <> colonne Then
                                GameHelpers.errore()
                                sotto_es = 2
                            End If
                            If quadrati_ok = colonne Then
                                ' 5 matches the finishing Case below.
                                ExercisePresenter.p_inizio(5, True)
                            End If
                        End If
                    Case 5
                        Dim fine As Object = GameHelpers.memorizza(, , , , , , , , , , , True)
                        If fine = "inizio" Then
                            GameHelpers.fine()
                        End If
                End Select

            Case 2
                Select Case sotto_es
                    Case 1
                        Dim p_inizio As Object = GameHelpers.memorizza(, , , , , , , , , , , True)
                        If p_inizio = "inizio" Then

                            Dim testo As String = "Answer the questions written on the cards."
                            Dim spieg_scrivi_tab_t_3 = prep_testo.spieg_scrivi_tab_t_3
                            prep_cons.p_cons8(testo, 100, 16, 12, 2, True, spieg_scrivi_tab_t_3, 3)
                            Dim num = {350},
                                cr = {25},
                                posx = GameHelpers.calc_posx(206, 68, 5, 1),
                                posy = GameHelpers.calc_posy(170, 50, 5, 1),
                                colore = {Color.Yellow},
                                ln = {"How many eggs did you distribute?", "How many eggs for one child?", "How many eggs on each row?", "How many children were satisfied?", "How many eggs are in one column?"},
                                larg = {10}
                            prep_tx.p_t_7_bis(cr, num, posx, posy, ln, larg, colore)
                            Dim num1 = {1, 2, 3, 4, 5},
                                 ln1 = {"14", "2", "2", "7", "7"}
                            attiva_scrivi.att_scrivi_tab_ucase_t_3(ln1, num1, tt, True)
                        End If
                    Case > 1
                        ' After setup only zeros are passed, as in esercizio01.
                        attiva_scrivi.att_scrivi_tab_ucase_t_3(0, 0, 0, 0)
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Observation variant for 10 : 2 = 5 with only phase 1. The boxes, labels and a 2 by 5 pile of
    ''' ten eggs are drawn, no call enables moving them, and the five question cards appear on the
    ''' same screen with expected answers 10, 2, 2, 5, 5.
    ''' </summary>
    Private Sub esercizio03()
        ' Any ne other than 1 does nothing in this exercise.
        If ne = 1 Then
            Select Case sotto_es
                Case 1
                    ' 2*5  - base
                    ' inizio
                    Dim p_inizio As Object = GameHelpers.memorizza(, , , , , , , , , , , True)
                    Dim p_memo_inizio As Object = GameHelpers.memorizza(, , , , , , , , , , , , , True)
                    ' Cambio schermata
                    If p_inizio = "inizio" Then
                        Dim testo As String = "If you assign 2 eggs to each child, how many children can you satisfy? Mentally (without moving them) assign 2 eggs to each child and answer the questions."
                        Dim spieg_scrivi_tab_t_3 = prep_testo.spieg_scrivi_tab_t_3
                        prep_cons.p_cons8(testo, 120, 12, 12, 2, True, spieg_scrivi_tab_t_3, 3)
                        Dim num = {0},
                            posx = GameHelpers.calc3_posx(80, 50, 8, 2),
                            posy = GameHelpers.calc3_posy(540, 51, 8, 2),
                            perc = {0.8},
                            num1 = {252},
                            att = {True}
                        prep_imm.p_im3_6(posx, posy, num1, perc, num, att)
                        Dim larg = {30},
                            alt = {100},
                            note, font, cm, colore, trasp
                        note = {"1st child", "2nd child", "3rd child", "4th child",
                                "5th child", "6th child", "7th child", "8th child"}
                        posx = GameHelpers.calc3_posx(1, 200, 8, 1)
                        posy = GameHelpers.calc3_posy(510, 51, 8, 1)
                        font = {New Font("arial", 12 * rsh, FontStyle.Bold)}
                        cm = {1}
                        num = {0}
                        colore = {Color.Red}
                        trasp = {Color.Transparent}
                        prep_la.p_l1_11(larg, alt, note, posx, posy, font, cm, num, colore, trasp)
                        ' p_im3_6(posx,posy,num1(),perc(),num(),attiva(Boolean))
                        num = {0}
                        ' 2 by 5 = 10 eggs beside the boxes, addressed as pt(17) to pt(26).
                        posx = GameHelpers.calc_posx(250, 44, 2, 5)
                        posy = GameHelpers.calc_posy(500, 50, 2, 5)
                        perc = {0.34}
                        num1 = {251}
                        att = {True}
                        prep_imm.p_im3_6(posx, posy, num1, perc, num, att)
                        ' The card call reuses label arrays under other names, and meaning comes
                        ' from position: larg = {25} and alt = {350} fill the first two slots, the
                        ' same values esercizio01 passes as cr and num, and cr = {10} fills the
                        ' sixth slot, where esercizio01 passes larg = {10}.
                        alt = {350}
                        larg = {25}
                        posx = GameHelpers.calc_posx(206, 68, 5, 1)
                        posy = GameHelpers.calc_posy(170, 50, 5, 1)
                        colore = {Color.Yellow}
                        Dim ln = {"How many eggs did you distribute?", "How many eggs for one child?", "How many eggs on each row?", "How many children were satisfied?", "How many eggs are in one column?"},
                        cr = {10}
                        prep_tx.p_t_7_bis(larg, alt, posx, posy, ln, cr, colore)
                        ' Expected answers per card: 10 eggs, 2 for one child, 2 on a row, 5
                        ' children, 5 in a column.
                        Dim num2 = {1, 2, 3, 4, 5},
                             ln1 = {"10", "2", "2", "5", "5"}
                        attiva_scrivi.att_scrivi_tab_ucase_t_3(ln1, num2, tt, True)
                    End If
                ' Later steps pass zeros; only the setup call above carries the answers.
                Case > 1
                    attiva_scrivi.att_scrivi_tab_ucase_t_3(0, 0, 0, 0)
            End Select

        End If
    End Sub

    ''' <summary>
    ''' Same layout as esercizio03 for 8 : 2 = 4: a 2 by 4 pile of eight eggs, no moving, and cards
    ''' expecting 8, 2, 2, 4, 4.
    ''' </summary>
    Private Sub esercizio04()
        If ne = 1 Then
            Select Case sotto_es
                Case 1
                    ' inizio
                    Dim p_inizio As Object = GameHelpers.memorizza(, , , , , , , , , , , True)
                    Dim p_memo_inizio As Object = GameHelpers.memorizza(, , , , , , , , , , , , , True)
                    ' Cambio schermata
                    If p_inizio = "inizio" Then
                        Dim testo As String = "If you assign 2 eggs to each child, how many children can you satisfy? Mentally (without moving them) assign 2 eggs to each child and answer the questions."
                        Dim spieg_scrivi_tab_t_3 = prep_testo.spieg_scrivi_tab_t_3
                        prep_cons.p_cons8(testo, 120, 12, 12, 2, True, spieg_scrivi_tab_t_3, 3)
                        Dim num = {0},
                            posx = GameHelpers.calc3_posx(80, 50, 8, 2),
                            posy = GameHelpers.calc3_posy(540, 51, 8, 2),
                            perc = {0.8},
                            num1 = {252},
                            att = {True}
                        prep_imm.p_im3_6(posx, posy, num1, perc, num, att)
                        Dim larg = {30},
                            alt = {100},
                            note, font, cm, colore, trasp
                        note = {"1st child", "2nd child", "3rd child", "4th child",
                                "5th child", "6th child", "7th child", "8th child"}
                        posx = GameHelpers.calc3_posx(1, 200, 8, 1)
                        posy = GameHelpers.calc3_posy(510, 51, 8, 1)
                        font = {New Font("arial", 12 * rsh, FontStyle.Bold)}
                        cm = {1}
                        num = {0}
                        colore = {Color.Red}
                        trasp = {Color.Transparent}
                        prep_la.p_l1_11(larg, alt, note, posx, posy, font, cm, num, colore, trasp)
                        ' p_im3_6(posx,posy,num1(),perc(),num(),attiva(Boolean))
                        num = {0}
                        ' 2 by 4 = 8 eggs, pt(17) to pt(24).
                        posx = GameHelpers.calc_posx(250, 44, 2, 4)
                        posy = GameHelpers.calc_posy(500, 50, 2, 4)
                        perc = {0.34}
                        num1 = {251}
                        att = {True}
                        prep_imm.p_im3_6(posx, posy, num1, perc, num, att)
                        alt = {350}
                        larg = {25}
                        posx = GameHelpers.calc_posx(206, 68, 5, 1)
                        posy = GameHelpers.calc_posy(170, 50, 5, 1)
                        colore = {Color.Yellow}
                        Dim ln = {"How many eggs did you distribute?", "How many eggs for one child?", "How many eggs on each row?", "How many children were satisfied?", "How many eggs are in one column?"},
                        cr = {10}
                        ' Positional call as in esercizio03: 25, 350, positions, questions, 10,
                        ' yellow.
                        prep_tx.p_t_7_bis(larg, alt, posx, posy, ln, cr, colore)
                        ' Eight eggs over 2 columns give 4 per column and 4 children.
                        Dim num2 = {1, 2, 3, 4, 5},
                             ln1 = {"8", "2", "2", "4", "4"}
                        attiva_scrivi.att_scrivi_tab_ucase_t_3(ln1, num2, tt, True)
                    End If
                ' Later steps pass zeros only.
                Case > 1
                    attiva_scrivi.att_scrivi_tab_ucase_t_3(0, 0, 0, 0)
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Drawing variant for 6 : 2 = 3. Instead of moving eggs, the pupil left-clicks a box to show
    ''' the egg image in it and right-clicks to hide it again. On 'ok' the code requires eggs in
    ''' boxes 1 to 6 and none in boxes 7 to 16, and phase 2 then asks three typed questions.
    ''' </summary>
    Private Sub esercizio05()
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        ' inizio
                        Dim p_inizio As Object = GameHelpers.memorizza(, , , , , , , , , , , True)
                        Dim p_memo_inizio As Object = GameHelpers.memorizza(, , , , , , , , , , , , , True)
                        ' Cambio schermata
                        If p_inizio = "inizio" Then
                            Dim testo1 As String = "Distribute the eggs indicated by the blue text, assigning 2 to each child. (To draw an egg, just click on a box)."
                            Dim testo2 As String = "To draw an element in a box, click on the box with the left mouse button; to delete it, use the right button. When you have finished placing the required elements in the boxes, press 'Enter'."
                            ' Both texts are passed directly, the second describing the mouse
                            ' controls.
                            prep_cons.p_cons8(testo1, 120, 12, 12, 2, True, testo2, 3)
                            Dim num = {0},
                                posx = GameHelpers.calc3_posx(80, 50, 8, 2),
                                posy = GameHelpers.calc3_posy(540, 51, 8, 2),
                                perc = {0.8},
                                num1 = {252},
                                att = {True}
                            prep_imm.p_im3_6(posx, posy, num1, perc, num, att)
                            Dim larg = {30},
                                alt = {100},
                                note, font, cm, colore, trasp
                            note = {"1st child", "2nd child", "3rd child", "4th child",
                                    "5th child", "6th child", "7th child", "8th child"}
                            posx = GameHelpers.calc3_posx(1, 200, 8, 1)
                            posy = GameHelpers.calc3_posy(510, 51, 8, 1)
                            font = {New Font("arial", 12 * rsh, FontStyle.Bold)}
                            cm = {1}
                            num = {0}
                            colore = {Color.Red}
                            trasp = {Color.Transparent}
                            prep_la.p_l1_11(larg, alt, note, posx, posy, font, cm, num, colore, trasp)
                            ' Second label call: one blue 18-point label showing the amount to
                            ' share, at a fixed position rather than a computed grid.
                            larg = {30}
                            alt = {250}
                            note = {"6 eggs"}
                            posx = {220}
                            posy = {520}
                            font = {New Font("arial", 18 * rsh, FontStyle.Bold)}
                            cm = {1}
                            num = {0}
                            colore = {Color.Blue}
                            trasp = {Color.Transparent}
                            prep_la.p_l1_11(larg, alt, note, posx, posy, font, cm, num, colore, trasp)
                            ' p_im3_6(posx,posy,num1(),perc(),num(),attiva(Boolean))
                            num = {0}
                            ' One egg image per box: the same 8 by 2 grid and steps 50 and 51 as
                            ' the boxes, with the origin moved to (85, 530) and att False. Created
                            ' right after the boxes, they are pt(17) to pt(32), the images step 2
                            ' reaches through n_scatole + 16.
                            posx = GameHelpers.calc3_posx(85, 50, 8, 2)
                            posy = GameHelpers.calc3_posy(530, 51, 8, 2)
                            perc = {0.34}
                            num1 = {251}
                            att = {False}
                            prep_imm.p_im3_6(posx, posy, num1, perc, num, att)
                            ' Disables the sixteen egg images pt(17) to pt(32); the boxes
                            ' themselves are not touched here.
                            For a = 1 To 16
                                pt(a + 16).Enabled = False
                            Next
                            ' Hands the screen from the start button to the ok button and gives it
                            ' focus, so pressing Enter as the instructions say presses ok.
                            MainForm.inizio.Text = "" : MainForm.inizio.Enabled = False
                            MainForm.ok.Visible = True : MainForm.ok.Enabled = True : MainForm.ok.Focus()
                            ' Jumps to step 2 directly, so the next call goes to the drawing
                            ' handler.
                            sotto_es = 2
                        End If
                    Case 2
                        ' Four values are read on every call: im and attivita are compared with
                        ' strings, n_scatole is used as the clicked box number and scelta_oggetti
                        ' is compared with MouseButtons.
                        Dim im As Object = GameHelpers.memorizza(, , , , , , , , , , , True),
                            attivita As Object = GameHelpers.memorizza(, , , , , , , , , , , , , True)
                        Dim n_scatole As Object = GameHelpers.memorizza(, , , , , , , , True),
                            scelta_oggetti As Object = GameHelpers.memorizza(, , , , , , , True)
                        ' Left mouse down on box n shows egg pt(n + 16): box 3 shows pt(19).
                        ' Clicking an already drawn box changes nothing.
                        If im = "im" Then
                            If attivita = "mousedown" Then
                                If scelta_oggetti = MouseButtons.Left Then
                                    Dim off As Object = 16
                                    pt(n_scatole + off).Visible = True
                                End If
                            End If
                        End If
                        ' Right mouse down on box n hides pt(n + 16) the same way; other buttons
                        ' do nothing.
                        If im = "im" Then
                            If attivita = "mousedown" Then
                                If scelta_oggetti = MouseButtons.Right Then
                                    Dim off As Object = 16
                                    pt(n_scatole + off).Visible = False
                                End If
                            End If
                        End If
                        ' Grading happens when 'ok' arrives; until then the drawing can be changed
                        ' freely.
                        If im = "ok" Then

                            ' answer_2 lists the eggs that must be shown, boxes 1 to 6, and
                            ' answer_1 those that must stay hidden, boxes 7 to 16. The two lists
                            ' cover all 16 eggs, so both a missing and an extra egg fail.
                            Dim answer_2 = {17, 18, 19, 20, 21, 22},
                                answer_1 = {23, 24, 25, 26, 27, 28, 29, 30, 31, 32}, txt_p_a, txt_a
                            ' txt_p_a and txt_a are declared without a type and start as Nothing;
                            ' the first += 1 makes them 1, and one that is never incremented
                            ' compares as 0.
                            For a = 0 To UBound(answer_2)
                                If pt(answer_2(a)).Visible = True Then txt_p_a += 1
                            Next
                            For a = 0 To UBound(answer_1)
                                If pt(answer_1(a)).Visible = False Then txt_a += 1
                            Next
                            Dim ris
                            ' UBound + 1 is each list's length, 6 and 10. Example: eggs in boxes 1
                            ' to 5 and 7 give txt_p_a = 5, since pt(22) is hidden, and txt_a = 9,
                            ' since pt(23) is shown, so ris is False.
                            If txt_p_a = UBound(answer_2) + 1 And txt_a = UBound(answer_1) + 1 Then ris = True Else ris = False
                            ' On error sotto_es stays 2, so the pupil keeps editing the same
                            ' drawing.
                            If ris = False Then GameHelpers.errore()
                            If ris = True Then
                                ' 3 is the Case number of the finishing step below.
                                ExercisePresenter.p_inizio(3, True)
                            End If
                        End If
                    Case 3
                        Dim fine As Object = GameHelpers.memorizza(, , , , , , , , , , , True)
                        If fine = "inizio" Then
                            GameHelpers.fine()
                        End If
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        Dim p_inizio As Object = GameHelpers.memorizza(, , , , , , , , , , , True)
                        If p_inizio = "inizio" Then

                            Dim testo As String = "Answer the questions written on the cards."
                            Dim spieg_scrivi_tab_t_3 = prep_testo.spieg_scrivi_tab_t_3
                            prep_cons.p_cons8(testo, 100, 16, 12, 2, True, spieg_scrivi_tab_t_3, 3)
                            ' Three yellow cards, 80 apart vertically, each question ending in '='
                            ' before the typed answer.
                            Dim num = {344},
                                cr = {35},
                                posx = GameHelpers.calc_posx(210, 68, 3, 1),
                                posy = GameHelpers.calc_posy(170, 80, 3, 1),
                                colore = {Color.Yellow},
                                ln = {"Eggs to distribute        =", "Eggs for each child  =", "Children satisfied ="},
                                larg = {14}
                            prep_tx.p_t_7_bis(cr, num, posx, posy, ln, larg, colore)
                            ' 6 eggs, 2 for each child, 3 children.
                            Dim num1 = {1, 2, 3},
                                 ln1 = {"6", "2", "3"}
                            attiva_scrivi.att_scrivi_tab_ucase_t_3(ln1, num1, tt, True)
                        End If
                    Case > 1
                        attiva_scrivi.att_scrivi_tab_ucase_t_3(0, 0, 0, 0)
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Drawing variant as in esercizio05 for 14 : 2 = 7: eggs must appear in boxes 1 to 14 and not
    ''' in 15 or 16. Phase 2 uses the same three cards with answers 14, 2, 7.
    ''' </summary>
    Private Sub esercizio06()
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        ' inizio
                        Dim p_inizio As Object = GameHelpers.memorizza(, , , , , , , , , , , True)
                        Dim p_memo_inizio As Object = GameHelpers.memorizza(, , , , , , , , , , , , , True)
                        ' Cambio schermata
                        If p_inizio = "inizio" Then
                            Dim testo1 As String = "Distribute the eggs indicated by the blue text, assigning 2 to each child."
                            Dim testo2 As String = "To draw an element in a box, click on the box with the left mouse button; to delete it, use the right button. When you have finished placing the required elements in the boxes, press 'Enter'."
                            prep_cons.p_cons8(testo1, 120, 12, 12, 2, True, testo2, 3)
                            Dim num = {0},
                                posx = GameHelpers.calc3_posx(80, 50, 8, 2),
                                posy = GameHelpers.calc3_posy(540, 51, 8, 2),
                                perc = {0.8},
                                num1 = {252},
                                att = {True}
                            prep_imm.p_im3_6(posx, posy, num1, perc, num, att)
                            Dim larg = {30},
                                alt = {100},
                                note, font, cm, colore, trasp
                            note = {"1st child", "2nd child", "3rd child", "4th child",
                                    "5th child", "6th child", "7th child", "8th child"}
                            posx = GameHelpers.calc3_posx(1, 200, 8, 1)
                            posy = GameHelpers.calc3_posy(510, 51, 8, 1)
                            font = {New Font("arial", 12 * rsh, FontStyle.Bold)}
                            cm = {1}
                            num = {0}
                            colore = {Color.Red}
                            trasp = {Color.Transparent}
                            prep_la.p_l1_11(larg, alt, note, posx, posy, font, cm, num, colore, trasp)
                            larg = {40}
                            alt = {250}
                            ' Amount label for this exercise; its width is 40 against 30 in
                            ' esercizio05.
                            note = {"14 eggs"}
                            posx = {220}
                            posy = {520}
                            font = {New Font("arial", 18 * rsh, FontStyle.Bold)}
                            cm = {1}
                            num = {0}
                            colore = {Color.Blue}
                            trasp = {Color.Transparent}
                            prep_la.p_l1_11(larg, alt, note, posx, posy, font, cm, num, colore, trasp)
                            ' p_im3_6(posx,posy,num1(),perc(),num(),attiva(Boolean))
                            num = {0}
                            posx = GameHelpers.calc3_posx(85, 50, 8, 2)
                            posy = GameHelpers.calc3_posy(530, 51, 8, 2)
                            perc = {0.34}
                            num1 = {251}
                            att = {False}
                            prep_imm.p_im3_6(posx, posy, num1, perc, num, att)
                            ' The same sixteen egg images are disabled as in esercizio05.
                            For a = 1 To 16
                                pt(a + 16).Enabled = False
                            Next
                            MainForm.inizio.Text = "" : MainForm.inizio.Enabled = False
                            MainForm.ok.Visible = True : MainForm.ok.Enabled = True : MainForm.ok.Focus()
                            sotto_es = 2
                        End If
                    ' Step 2 toggles eggs exactly as in esercizio05, with offset 16.
                    Case 2
                        Dim im As Object = GameHelpers.memorizza(, , , , , , , , , , , True),
                            attivita As Object = GameHelpers.memorizza(, , , , , , , , , , , , , True)
                        Dim n_scatole As Object = GameHelpers.memorizza(, , , , , , , , True),
                            scelta_oggetti As Object = GameHelpers.memorizza(, , , , , , , True)
                        If im = "im" Then
                            If attivita = "mousedown" Then
                                If scelta_oggetti = MouseButtons.Left Then
                                    Dim off As Object = 16
                                    pt(n_scatole + off).Visible = True
                                End If
                            End If
                        End If
                        If im = "im" Then
                            If attivita = "mousedown" Then
                                If scelta_oggetti = MouseButtons.Right Then
                                    Dim off As Object = 16
                                    pt(n_scatole + off).Visible = False
                                End If
                            End If
                        End If
                        If im = "ok" Then

                            ' Fourteen eggs must be shown, pt(17) to pt(30), and pt(31) and
                            ' pt(32), for boxes 15 and 16, must stay hidden.
                            Dim answer_2 = {17, 18, 19, 20, 21, 22, 23, 24, 25, 26, 27, 28, 29, 30},
                                answer_1 = {31, 32}, txt_p_a, txt_a
                            For a = 0 To UBound(answer_2)
                                If pt(answer_2(a)).Visible = True Then txt_p_a += 1
                            Next
                            For a = 0 To UBound(answer_1)
                                If pt(answer_1(a)).Visible = False Then txt_a += 1
                            Next
                            Dim ris
                            ' Needs 14 and 2. Example: leaving box 14 empty and filling box 15
                            ' instead gives txt_p_a = 13 and txt_a = 1, so it fails.
                            If txt_p_a = UBound(answer_2) + 1 And txt_a = UBound(answer_1) + 1 Then ris = True Else ris = False
                            If ris = False Then GameHelpers.errore()
                            If ris = True Then
                                ExercisePresenter.p_inizio(3, True)
                            End If
                        End If
                    Case 3
                        Dim fine As Object = GameHelpers.memorizza(, , , , , , , , , , , True)
                        If fine = "inizio" Then
                            GameHelpers.fine()
                        End If
                End Select
            Case 2
                Select Case sotto_es
                    Case 1

                        Dim p_inizio As Object = GameHelpers.memorizza(, , , , , , , , , , , True)
                        If p_inizio = "inizio" Then

                            Dim testo As String = "Answer the questions written on the cards."
                            Dim spieg_scrivi_tab_t_3 = prep_testo.spieg_scrivi_tab_t_3
                            prep_cons.p_cons8(testo, 100, 16, 12, 2, True, spieg_scrivi_tab_t_3, 3)
                            Dim num = {344},
                                cr = {35},
                                posx = GameHelpers.calc_posx(210, 68, 3, 1),
                                posy = GameHelpers.calc_posy(170, 80, 3, 1),
                                colore = {Color.Yellow},
                                ln = {"Eggs to distribute        =", "Eggs for each child  =", "Children satisfied ="},
                                larg = {14}
                            prep_tx.p_t_7_bis(cr, num, posx, posy, ln, larg, colore)
                            ' 14 eggs, 2 each, 7 children.
                            Dim num1 = {1, 2, 3},
                                 ln1 = {"14", "2", "7"}
                            attiva_scrivi.att_scrivi_tab_ucase_t_3(ln1, num1, tt, True)
                        End If
                    Case > 1
                        attiva_scrivi.att_scrivi_tab_ucase_t_3(0, 0, 0, 0)
                End Select

        End Select
    End Sub

    ''' <summary>
    ''' Drawing variant for 15 : 3 = 5 with three boxes per child, so the grid has 24 boxes and
    ''' every offset is 24. Eggs must appear in boxes 1 to 15 and not in 16 to 24.
    ''' </summary>
    Private Sub esercizio07()
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        ' inizio
                        Dim p_inizio As Object = GameHelpers.memorizza(, , , , , , , , , , , True)
                        Dim p_memo_inizio As Object = GameHelpers.memorizza(, , , , , , , , , , , , , True)
                        ' Cambio schermata
                        If p_inizio = "inizio" Then
                            Dim testo1 As String = "Distribute the eggs indicated by the blue text, assigning 3 to each child."
                            Dim testo2 As String = "To draw an element in a box, click on the box with the left mouse button; to delete it, use the right button. When you have finished placing the required elements in the boxes, press 'Enter'."
                            prep_cons.p_cons8(testo1, 120, 12, 12, 2, True, testo2, 3)
                            ' 8 rows by 3 columns: 24 boxes, pt(1) to pt(24).
                            Dim num = {0},
                                posx = GameHelpers.calc3_posx(80, 50, 8, 3),
                                posy = GameHelpers.calc3_posy(540, 51, 8, 3),
                                perc = {0.8},
                                num1 = {252},
                                att = {True}
                            prep_imm.p_im3_6(posx, posy, num1, perc, num, att)
                            Dim larg = {30},
                                alt = {100},
                                note, font, cm, colore, trasp
                            note = {"1st child", "2nd child", "3rd child", "4th child",
                                    "5th child", "6th child", "7th child", "8th child"}
                            posx = GameHelpers.calc3_posx(1, 200, 8, 1)
                            posy = GameHelpers.calc3_posy(510, 51, 8, 1)
                            font = {New Font("arial", 12 * rsh, FontStyle.Bold)}
                            cm = {1}
                            num = {0}
                            colore = {Color.Red}
                            trasp = {Color.Transparent}
                            prep_la.p_l1_11(larg, alt, note, posx, posy, font, cm, num, colore, trasp)
                            larg = {40}
                            alt = {250}
                            ' The amount label is placed at x 230 rather than 220.
                            note = {"15 eggs"}
                            posx = {230}
                            posy = {520}
                            font = {New Font("arial", 18 * rsh, FontStyle.Bold)}
                            cm = {1}
                            num = {0}
                            colore = {Color.Blue}
                            trasp = {Color.Transparent}
                            prep_la.p_l1_11(larg, alt, note, posx, posy, font, cm, num, colore, trasp)
                            ' p_im3_6(posx,posy,num1(),perc(),num(),attiva(Boolean))
                            num = {0}
                            ' 24 egg images on the same 8 by 3 grid, pt(25) to pt(48).
                            posx = GameHelpers.calc3_posx(85, 50, 8, 3)
                            posy = GameHelpers.calc3_posy(530, 51, 8, 3)
                            perc = {0.34}
                            num1 = {251}
                            att = {False}
                            prep_imm.p_im3_6(posx, posy, num1, perc, num, att)
                            ' Disables pt(25) to pt(48), the egg images.
                            For a = 1 To 24
                                pt(a + 24).Enabled = False
                            Next
                            MainForm.inizio.Text = "" : MainForm.inizio.Enabled = False
                            MainForm.ok.Visible = True : MainForm.ok.Enabled = True : MainForm.ok.Focus()
                            sotto_es = 2
                        End If
                    Case 2
                        Dim im As Object = GameHelpers.memorizza(, , , , , , , , , , , True),
                           attivita As Object = GameHelpers.memorizza(, , , , , , , , , , , , , True)
                        Dim n_scatole As Object = GameHelpers.memorizza(, , , , , , , , True),
                           scelta_oggetti As Object = GameHelpers.memorizza(, , , , , , , True)
                        If im = "im" Then
                            If attivita = "mousedown" Then
                                If scelta_oggetti = MouseButtons.Left Then
                                    ' Offset 24: box 5 shows pt(29), box 24 shows pt(48).
                                    Dim off As Object = 24
                                    pt(n_scatole + off).Visible = True
                                End If
                            End If
                        End If
                        If im = "im" Then
                            If attivita = "mousedown" Then
                                If scelta_oggetti = MouseButtons.Right Then
                                    Dim off As Object = 24
                                    pt(n_scatole + off).Visible = False
                                End If
                            End If
                        End If
                        If im = "ok" Then
                            ' answer_3 holds the 15 indices for boxes 1 to 15, answer_1 the 9 for
                            ' boxes 16 to 24.
                            Dim answer_3 = {25, 26, 27, 28, 29, 30, 31, 32, 33, 34, 35, 36, 37, 38, 39},
                               answer_1 = {40, 41, 42, 43, 44, 45, 46, 47, 48}, txt_p_a, txt_a
                            For a = 0 To UBound(answer_3)
                                If pt(answer_3(a)).Visible = True Then txt_p_a += 1
                            Next
                            For a = 0 To UBound(answer_1)
                                If pt(answer_1(a)).Visible = False Then txt_a += 1
                            Next
                            Dim ris
                            ' A pass needs 15 shown and 9 hidden; one egg too many, in box 16,
                            ' makes txt_a 8.
                            If txt_p_a = UBound(answer_3) + 1 And txt_a = UBound(answer_1) + 1 Then ris = True Else ris = False
                            If ris = False Then GameHelpers.errore()
                            If ris = True Then
                                ExercisePresenter.p_inizio(3, True)
                            End If
                        End If
                    Case 3
                        Dim fine As Object = GameHelpers.memorizza(, , , , , , , , , , , True)
                        If fine = "inizio" Then
                            GameHelpers.fine()
                        End If
                End Select
            Case 2
                Select Case sotto_es
                    Case 1

                        Dim p_inizio As Object = GameHelpers.memorizza(, , , , , , , , , , , True)
                        If p_inizio = "inizio" Then

                            Dim testo As String = "Answer the questions written on the cards."
                            Dim spieg_scrivi_tab_t_3 = prep_testo.spieg_scrivi_tab_t_3
                            prep_cons.p_cons8(testo, 100, 16, 12, 2, True, spieg_scrivi_tab_t_3, 3)
                            ' Cards start at x 230, with num = {324} in the second slot instead of
                            ' 344.
                            Dim num = {324},
                                cr = {35},
                                posx = GameHelpers.calc_posx(230, 68, 3, 1),
                                posy = GameHelpers.calc_posy(170, 80, 3, 1),
                                colore = {Color.Yellow},
                                ln = {"Eggs to distribute        =", "Eggs for each child  =", "Children satisfied ="},
                                larg = {14}
                            prep_tx.p_t_7_bis(cr, num, posx, posy, ln, larg, colore)
                            ' 15 eggs, 3 each, 5 children.
                            Dim num1 = {1, 2, 3},
                                 ln1 = {"15", "3", "5"}
                            attiva_scrivi.att_scrivi_tab_ucase_t_3(ln1, num1, tt, True)
                        End If
                    Case > 1
                        attiva_scrivi.att_scrivi_tab_ucase_t_3(0, 0, 0, 0)
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Same as esercizio07 for 21 : 3 = 7: boxes 1 to 21 must show eggs and 22 to 24 must not.
    ''' </summary>
    Private Sub esercizio08()
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        ' inizio
                        Dim p_inizio As Object = GameHelpers.memorizza(, , , , , , , , , , , True)
                        Dim p_memo_inizio As Object = GameHelpers.memorizza(, , , , , , , , , , , , , True)
                        ' Cambio schermata
                        If p_inizio = "inizio" Then
                            Dim testo1 As String = "Distribute the eggs indicated by the blue text, assigning 3 to each child (to draw an egg just click on a box)."
                            Dim testo2 As String = "To draw an element in a box, click on the box with the left mouse button; to delete it, use the right button. When you have finished placing the required elements in the boxes, press 'Enter'."
                            prep_cons.p_cons8(testo1, 120, 12, 12, 2, True, testo2, 3)
                            Dim num = {0},
                                posx = GameHelpers.calc3_posx(80, 50, 8, 3),
                                posy = GameHelpers.calc3_posy(540, 51, 8, 3),
                                perc = {0.8},
                                num1 = {252},
                                att = {True}
                            prep_imm.p_im3_6(posx, posy, num1, perc, num, att)
                            Dim larg = {30},
                                alt = {100},
                                note, font, cm, colore, trasp
                            note = {"1st child", "2nd child", "3rd child", "4th child",
                                    "5th child", "6th child", "7th child", "8th child"}
                            posx = GameHelpers.calc3_posx(1, 200, 8, 1)
                            posy = GameHelpers.calc3_posy(510, 51, 8, 1)
                            font = {New Font("arial", 12 * rsh, FontStyle.Bold)}
                            cm = {1}
                            num = {0}
                            colore = {Color.Red}
                            trasp = {Color.Transparent}
                            prep_la.p_l1_11(larg, alt, note, posx, posy, font, cm, num, colore, trasp)
                            larg = {40}
                            alt = {250}
                            ' Amount to share for this exercise.
                            note = {"21 eggs"}
                            posx = {230}
                            posy = {520}
                            font = {New Font("arial", 18 * rsh, FontStyle.Bold)}
                            cm = {1}
                            num = {0}
                            colore = {Color.Blue}
                            trasp = {Color.Transparent}
                            prep_la.p_l1_11(larg, alt, note, posx, posy, font, cm, num, colore, trasp)
                            ' p_im3_6(posx,posy,num1(),perc(),num(),attiva(Boolean))
                            num = {0}
                            posx = GameHelpers.calc3_posx(85, 50, 8, 3)
                            posy = GameHelpers.calc3_posy(530, 51, 8, 3)
                            perc = {0.34}
                            num1 = {251}
                            att = {False}
                            prep_imm.p_im3_6(posx, posy, num1, perc, num, att)
                            For a = 1 To 24
                                pt(a + 24).Enabled = False
                            Next
                            MainForm.inizio.Text = "" : MainForm.inizio.Enabled = False
                            MainForm.ok.Visible = True : MainForm.ok.Enabled = True : MainForm.ok.Focus()
                            sotto_es = 2
                        End If
                    Case 2
                        Dim im As Object = GameHelpers.memorizza(, , , , , , , , , , , True),
                          attivita As Object = GameHelpers.memorizza(, , , , , , , , , , , , , True)
                        Dim n_scatole As Object = GameHelpers.memorizza(, , , , , , , , True),
                          scelta_oggetti As Object = GameHelpers.memorizza(, , , , , , , True)
                        If im = "im" Then
                            If attivita = "mousedown" Then
                                If scelta_oggetti = MouseButtons.Left Then
                                    Dim off As Object = 24
                                    pt(n_scatole + off).Visible = True
                                End If
                            End If
                        End If
                        If im = "im" Then
                            If attivita = "mousedown" Then
                                If scelta_oggetti = MouseButtons.Right Then
                                    Dim off As Object = 24
                                    pt(n_scatole + off).Visible = False
                                End If
                            End If
                        End If
                        If im = "ok" Then
                            ' 21 indices, pt(25) to pt(45), must be shown and pt(46) to pt(48)
                            ' hidden. Example: filling all 24 boxes gives txt_p_a = 21 but txt_a =
                            ' 0, so it fails.
                            Dim answer_3 = {25, 26, 27, 28, 29, 30, 31, 32, 33, 34, 35, 36, 37, 38, 39, 40, 41, 42, 43, 44, 45},
                              answer_1 = {46, 47, 48}, txt_p_a, txt_a
                            For a = 0 To UBound(answer_3)
                                If pt(answer_3(a)).Visible = True Then txt_p_a += 1
                            Next
                            For a = 0 To UBound(answer_1)
                                If pt(answer_1(a)).Visible = False Then txt_a += 1
                            Next
                            Dim ris
                            If txt_p_a = UBound(answer_3) + 1 And txt_a = UBound(answer_1) + 1 Then ris = True Else ris = False
                            If ris = False Then GameHelpers.errore()
                            If ris = True Then
                                ExercisePresenter.p_inizio(3, True)
                            End If
                        End If
                    Case 3
                        Dim fine As Object = GameHelpers.memorizza(, , , , , , , , , , , True)
                        If fine = "inizio" Then
                            GameHelpers.fine()
                        End If
                End Select

            Case 2
                Select Case sotto_es
                    Case 1

                        Dim p_inizio As Object = GameHelpers.memorizza(, , , , , , , , , , , True)
                        If p_inizio = "inizio" Then

                            Dim testo As String = "Answer the questions written on the cards."
                            Dim spieg_scrivi_tab_t_3 = prep_testo.spieg_scrivi_tab_t_3
                            prep_cons.p_cons8(testo, 100, 16, 12, 2, True, spieg_scrivi_tab_t_3, 3)
                            Dim num = {324},
                                cr = {35},
                                posx = GameHelpers.calc_posx(230, 68, 3, 1),
                                posy = GameHelpers.calc_posy(170, 80, 3, 1),
                                colore = {Color.Yellow},
                                ln = {"Eggs to distribute        =", "Eggs for each child  =", "Children satisfied ="},
                                larg = {14}
                            prep_tx.p_t_7_bis(cr, num, posx, posy, ln, larg, colore)
                            ' 21 eggs, 3 each, 7 children.
                            Dim num1 = {1, 2, 3},
                                  ln1 = {"21", "3", "7"}
                            attiva_scrivi.att_scrivi_tab_ucase_t_3(ln1, num1, tt, True)
                        End If
                    Case > 1
                        attiva_scrivi.att_scrivi_tab_ucase_t_3(0, 0, 0, 0)
                End Select

        End Select
    End Sub

    ''' <summary>
    ''' Drawing exercise for 6 : 2 = 3 like esercizio05, followed by a phase that shows the division
    ''' written out and three multiple-choice questions on what each number means.
    ''' </summary>
    Private Sub esercizio09()
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        ' inizio
                        Dim p_inizio As Object = GameHelpers.memorizza(, , , , , , , , , , , True)
                        Dim p_memo_inizio As Object = GameHelpers.memorizza(, , , , , , , , , , , , , True)
                        ' Cambio schermata
                        If p_inizio = "inizio" Then
                            Dim testo As String = "Distribute the eggs indicated by the blue text, assigning 2 to each child."
                            Dim testo2 As String = "To draw an element in a box, click on the box with the left mouse button; to delete it, use the right button. When you have finished placing the required elements in the boxes, press 'Enter'."
                            prep_cons.p_cons8(testo, 120, 12, 12, 2, True, testo2, 3)
                            Dim num = {0},
                                posx = GameHelpers.calc3_posx(80, 50, 8, 2),
                                posy = GameHelpers.calc3_posy(540, 51, 8, 2),
                                perc = {0.8},
                                num1 = {252},
                                att = {True}
                            prep_imm.p_im3_6(posx, posy, num1, perc, num, att)
                            Dim larg = {30},
                                alt = {100},
                                note, font, cm, colore, trasp
                            note = {"1st child", "2nd child", "3rd child", "4th child",
                                    "5th child", "6th child", "7th child", "8th child"}
                            posx = GameHelpers.calc3_posx(1, 200, 8, 1)
                            posy = GameHelpers.calc3_posy(510, 51, 8, 1)
                            font = {New Font("arial", 12 * rsh, FontStyle.Bold)}
                            cm = {1}
                            num = {0}
                            colore = {Color.Red}
                            trasp = {Color.Transparent}
                            prep_la.p_l1_11(larg, alt, note, posx, posy, font, cm, num, colore, trasp)
                            larg = {30}
                            alt = {250}
                            note = {"6 eggs"}
                            posx = {220}
                            ' Label placed 30 lower than in esercizio05, at y 550.
                            posy = {550}
                            font = {New Font("arial", 18 * rsh, FontStyle.Bold)}
                            cm = {1}
                            num = {0}
                            colore = {Color.Blue}
                            trasp = {Color.Transparent}
                            prep_la.p_l1_11(larg, alt, note, posx, posy, font, cm, num, colore, trasp)
                            ' p_im3_6(posx,posy,num1(),perc(),num(),attiva(Boolean))
                            num = {0}
                            posx = GameHelpers.calc3_posx(85, 50, 8, 2)
                            posy = GameHelpers.calc3_posy(530, 51, 8, 2)
                            perc = {0.34}
                            num1 = {251}
                            att = {False}
                            prep_imm.p_im3_6(posx, posy, num1, perc, num, att)
                            For a = 1 To 16
                                pt(a + 16).Enabled = False
                            Next
                            MainForm.inizio.Text = "" : MainForm.inizio.Enabled = False
                            MainForm.ok.Visible = True : MainForm.ok.Enabled = True : MainForm.ok.Focus()
                            sotto_es = 2
                        End If
                    Case 2
                        Dim im As Object = GameHelpers.memorizza(, , , , , , , , , , , True),
                            attivita As Object = GameHelpers.memorizza(, , , , , , , , , , , , , True)
                        Dim n_scatole As Object = GameHelpers.memorizza(, , , , , , , , True),
                            scelta_oggetti As Object = GameHelpers.memorizza(, , , , , , , True)
                        If im = "im" Then
                            If attivita = "mousedown" Then
                                If scelta_oggetti = MouseButtons.Left Then
                                    Dim off As Object = 16
                                    pt(n_scatole + off).Visible = True
                                End If
                            End If
                        End If
                        If im = "im" Then
                            If attivita = "mousedown" Then
                                If scelta_oggetti = MouseButtons.Right Then
                                    Dim off As Object = 16
                                    pt(n_scatole + off).Visible = False
                                End If
                            End If
                        End If
                        If im = "ok" Then

                            ' Same grading lists as esercizio05: six shown, ten hidden.
                            Dim answer_2 = {17, 18, 19, 20, 21, 22},
                               answer_1 = {23, 24, 25, 26, 27, 28, 29, 30, 31, 32}, txt_p_a, txt_a
                            For a = 0 To UBound(answer_2)
                                If pt(answer_2(a)).Visible = True Then txt_p_a += 1
                            Next
                            For a = 0 To UBound(answer_1)
                                If pt(answer_1(a)).Visible = False Then txt_a += 1
                            Next
                            Dim ris
                            If txt_p_a = UBound(answer_2) + 1 And txt_a = UBound(answer_1) + 1 Then ris = True Else ris = False
                            If ris = False Then GameHelpers.errore()
                            If ris = True Then
                                ExercisePresenter.p_inizio(3, True)
                            End If
                        End If
                    Case 3
                        Dim fine As Object = GameHelpers.memorizza(, , , , , , , , , , , True)
                        If fine = "inizio" Then
                            GameHelpers.fine()
                        End If
                End Select
            Case 2
                Select Case sotto_es
                    Case 1

                        Dim p_inizio As Object = GameHelpers.memorizza(, , , , , , , , , , , True)
                        If p_inizio = "inizio" Then

                            ' Phase 2 moves from typed answers to choices.
                            Dim testo As String = "The operation you see written in red is called DIVISION, which indicates through numerical symbols the distribution of items into equal parts. Observe it carefully and choose the correct answer for each of the three questions."
                            ' No secondary text for this screen.
                            Dim spieg_scrivi_tab_t_3 = ""
                            prep_cons.p_cons8(testo, 100, 12, 12, 2, True, spieg_scrivi_tab_t_3, 3)
                            ' Four labels in one column, 110 apart: the operation in red at 24
                            ' points, then three questions in DeepSkyBlue at 10 points. font, ln
                            ' and colore have four entries each, the other arrays one.
                            Dim cr = {45},
                                lx = {330},
                                ln = {"6 : 2 = 3", "In this division, what does the number 6 indicate?", "In this division, what does the number 2 indicate?", "In this division, what does the number 3 indicate?"},
                                posx = GameHelpers.calc_posx(210, 200, 4, 1),
                                posy = GameHelpers.calc_posy(140, 110, 4, 1),
                                font = {New Font("arial", 24 * rsh, FontStyle.Bold), New Font("arial", 10 * rsh, FontStyle.Bold), New Font("arial", 10 * rsh, FontStyle.Bold), New Font("arial", 10 * rsh, FontStyle.Bold)},
                                sing_m = {2, 1, 1, 1},
                                num_l = {0},
                                colore = {Color.Red, Color.DeepSkyBlue, Color.DeepSkyBlue, Color.DeepSkyBlue},
                                trasp = {Color.Transparent}
                            ' Positional call: cr and lx fill the slots the earlier label calls
                            ' use for larg and alt.
                            prep_la.p_l1_11(cr, lx, ln, posx, posy, font, sing_m, num_l, colore, trasp)
                            Dim text() As String
                            ' Nine choices made of the same three texts repeated once per
                            ' question, so each question gets its own group of three in a 3 by 3
                            ' grid.
                            text = {"The number of eggs to distribute.", "The number of children who are satisfied.", "The number of eggs received by one child.",
                                "The number of eggs to distribute.", "The number of children who are satisfied.", "The number of eggs received by one child.",
                                "The number of eggs to distribute.", "The number of children who are satisfied.", "The number of eggs received by one child."}
                            lx = {115}
                            cr = {60}
                            ' Choices use the same vertical step of 110 as the question labels.
                            posx = GameHelpers.calc_posx(210, 115, 3, 3)
                            posy = GameHelpers.calc_posy(270, 110, 3, 3)
                            ln = text
                            Dim larg = 10
                            ' larg is a plain 10 here, not an array.
                            prep_cb.p_c_6(cr, lx, posx, posy, larg, ln)
                            ' Correct choices, counted from 1 over the nine texts: 1 is 'eggs to
                            ' distribute' in the first group, for the 6; 6 is 'received by one
                            ' child' in the second group, for the 2; 8 is 'children who are
                            ' satisfied' in the third group, for the 3.
                            att_risp.att_risposte_c({1, 6, 8}, True)
                        End If
                    Case > 1
                        ' Later steps send the same correct choices again, unlike the typed-answer
                        ' screens, which pass zeros.
                        att_risp.att_risposte_c({1, 6, 8}, True)
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Drawing variant for 18 : 3 = 6 with little hearts instead of eggs: a 24-box grid with offset
    ''' 24, hearts required in boxes 1 to 18 and not in 19 to 24, then the written division with the
    ''' same three-question choice grid.
    ''' </summary>
    Private Sub esercizio10()
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        ' inizio
                        Dim p_inizio As Object = GameHelpers.memorizza(, , , , , , , , , , , True)
                        Dim p_memo_inizio As Object = GameHelpers.memorizza(, , , , , , , , , , , , , True)
                        ' Cambio schermata
                        If p_inizio = "inizio" Then
                            Dim testo As String = "Distribute the hearts indicated by the blue text, assigning 3 to each child."
                            Dim testo2 As String = "To draw an element in a box, click on the box with the left mouse button; to delete it, use the right button. When you have finished placing the required elements in the boxes, press 'Enter'."
                            prep_cons.p_cons8(testo, 120, 12, 12, 2, True, testo2, 3)
                            Dim num = {0},
                                posx = GameHelpers.calc3_posx(80, 50, 8, 3),
                                posy = GameHelpers.calc3_posy(540, 51, 8, 3),
                                perc = {0.8},
                                num1 = {252},
                                att = {True}
                            prep_imm.p_im3_6(posx, posy, num1, perc, num, att)
                            Dim larg = {30},
                                alt = {100},
                                note, font, cm, colore, trasp
                            note = {"1st child", "2nd child", "3rd child", "4th child",
                                    "5th child", "6th child", "7th child", "8th child"}
                            posx = GameHelpers.calc3_posx(1, 200, 8, 1)
                            posy = GameHelpers.calc3_posy(510, 51, 8, 1)
                            font = {New Font("arial", 12 * rsh, FontStyle.Bold)}
                            cm = {1}
                            num = {0}
                            colore = {Color.Red}
                            trasp = {Color.Transparent}
                            prep_la.p_l1_11(larg, alt, note, posx, posy, font, cm, num, colore, trasp)
                            larg = {30}
                            alt = {250}
                            ' Amount label for this exercise, at y 550 as in esercizio09.
                            note = {"18 little hearts"}
                            posx = {220}
                            posy = {550}
                            font = {New Font("arial", 18 * rsh, FontStyle.Bold)}
                            cm = {1}
                            num = {0}
                            colore = {Color.Blue}
                            trasp = {Color.Transparent}
                            prep_la.p_l1_11(larg, alt, note, posx, posy, font, cm, num, colore, trasp)
                            ' p_im3_6(posx,posy,num1(),perc(),num(),attiva(Boolean))
                            num = {0}
                            posx = GameHelpers.calc3_posx(85, 50, 8, 3)
                            posy = GameHelpers.calc3_posy(530, 51, 8, 3)
                            perc = {0.34}
                            ' One picture number per heart image, alternating 253 and 254 across
                            ' the 24 images.
                            num1 = {253, 254, 253, 254, 253, 254, 253, 254, 253, 254, 253, 254, 253, 254, 253, 254, 253, 254, 253, 254, 253, 254, 253, 254}
                            att = {False}
                            prep_imm.p_im3_6(posx, posy, num1, perc, num, att)
                            For a = 1 To 24
                                pt(a + 24).Enabled = False
                            Next
                            MainForm.inizio.Text = "" : MainForm.inizio.Enabled = False
                            MainForm.ok.Visible = True : MainForm.ok.Enabled = True : MainForm.ok.Focus()
                            sotto_es = 2
                        End If
                    Case 2
                        Dim im As Object = GameHelpers.memorizza(, , , , , , , , , , , True),
                            attivita As Object = GameHelpers.memorizza(, , , , , , , , , , , , , True)
                        Dim n_scatole As Object = GameHelpers.memorizza(, , , , , , , , True),
                            scelta_oggetti As Object = GameHelpers.memorizza(, , , , , , , True)
                        If im = "im" Then
                            If attivita = "mousedown" Then
                                If scelta_oggetti = MouseButtons.Left Then
                                    ' Offset 24 as in esercizio07: box 18 shows pt(42).
                                    Dim off As Object = 24
                                    pt(n_scatole + off).Visible = True
                                End If
                            End If
                        End If
                        If im = "im" Then
                            If attivita = "mousedown" Then
                                If scelta_oggetti = MouseButtons.Right Then
                                    Dim off As Object = 24
                                    pt(n_scatole + off).Visible = False
                                End If
                            End If
                        End If
                        If im = "ok" Then
                            ' 18 indices, pt(25) to pt(42), shown and 6, pt(43) to pt(48), hidden.
                            Dim answer_3 = {25, 26, 27, 28, 29, 30, 31, 32, 33, 34, 35, 36, 37, 38, 39, 40, 41, 42},
                              answer_1 = {43, 44, 45, 46, 47, 48}, txt_p_a, txt_a
                            For a = 0 To UBound(answer_3)
                                If pt(answer_3(a)).Visible = True Then txt_p_a += 1
                            Next
                            For a = 0 To UBound(answer_1)
                                If pt(answer_1(a)).Visible = False Then txt_a += 1
                            Next
                            Dim ris
                            ' Needs 18 and 6; filling only 17 boxes leaves txt_p_a at 17 and
                            ' fails.
                            If txt_p_a = UBound(answer_3) + 1 And txt_a = UBound(answer_1) + 1 Then ris = True Else ris = False
                            If ris = False Then GameHelpers.errore()
                            If ris = True Then
                                ExercisePresenter.p_inizio(3, True)
                            End If
                        End If
                    Case 3
                        Dim fine As Object = GameHelpers.memorizza(, , , , , , , , , , , True)
                        If fine = "inizio" Then
                            GameHelpers.fine()
                        End If
                End Select
            Case 2
                Select Case sotto_es
                    Case 1

                        Dim p_inizio As Object = GameHelpers.memorizza(, , , , , , , , , , , True)
                        If p_inizio = "inizio" Then

                            Dim testo As String = "The operation you see written in red is called DIVISION, which indicates through numerical symbols the distribution of items into equal parts. Observe it carefully and choose the correct answer for each of the three questions."
                            Dim spieg_scrivi_tab_t_3 = ""
                            prep_cons.p_cons8(testo, 100, 12, 12, 2, True, spieg_scrivi_tab_t_3, 3)
                            ' Same four-label layout, now for 18 : 3 = 6, with the column at x
                            ' 230.
                            Dim cr = {45},
                                lx = {330},
                                ln = {"18 : 3 = 6", "In this division, what does the number 18 indicate?", "In this division, what does the number 3 indicate?", "In this division, what does the number 6 indicate?"},
                                posx = GameHelpers.calc_posx(230, 200, 4, 1),
                                posy = GameHelpers.calc_posy(140, 110, 4, 1),
                                font = {New Font("arial", 24 * rsh, FontStyle.Bold), New Font("arial", 10 * rsh, FontStyle.Bold), New Font("arial", 10 * rsh, FontStyle.Bold), New Font("arial", 10 * rsh, FontStyle.Bold)},
                                sing_m = {2, 1, 1, 1},
                                num_l = {0},
                                colore = {Color.Red, Color.DeepSkyBlue, Color.DeepSkyBlue, Color.DeepSkyBlue},
                                trasp = {Color.Transparent}
                            prep_la.p_l1_11(cr, lx, ln, posx, posy, font, sing_m, num_l, colore, trasp)
                            Dim text() As String
                            text = {"The number of little hearts to distribute.", "The number of children who are satisfied.", "The number of little hearts received by one child.",
                                "The number of little hearts to distribute.", "The number of children who are satisfied.", "The number of little hearts received by one child.",
                                "The number of little hearts to distribute.", "The number of children who are satisfied.", "The number of little hearts received by one child."}
                            ' Choice cells take lx 113 and cr 63 here, against 115 and 60 in
                            ' esercizio09, with larg 9 instead of 10.
                            lx = {113}
                            cr = {63}
                            posx = GameHelpers.calc_posx(230, 113, 3, 3)
                            posy = GameHelpers.calc_posy(270, 110, 3, 3)
                            ln = text
                            Dim larg = 9
                            prep_cb.p_c_6(cr, lx, posx, posy, larg, ln)
                            ' Same pattern 1, 6, 8: 18 is the hearts to distribute, 3 the hearts
                            ' one child receives, 6 the children satisfied.
                            att_risp.att_risposte_c({1, 6, 8}, True)
                        End If
                    Case > 1
                        att_risp.att_risposte_c({1, 6, 8}, True)
                End Select
        End Select
    End Sub

    Private Sub esercizio11()

    End Sub

    Private Sub esercizio12()

    End Sub

    ''' <summary>
    ''' Handles the start action: when rit is hidden ExercisePresenter.p_schermo takes over; when
    ''' rit is shown, n_intervento is reset to 0, GameHelpers.scarica_tutto runs and ritorno
    ''' dispatches again on the current esercx.
    ''' </summary>
    Sub inizio()
        ' In this single-line If, all three statements after the second Then belong to the inner
        ' If, so the reset and both calls happen together and only when rit is visible.
        If MainForm.rit.Visible = False Then ExercisePresenter.p_schermo() Else If MainForm.rit.Visible = True Then n_intervento = 0 : GameHelpers.scarica_tutto() : ritorno()
    End Sub

    ''' <summary>
    ''' Sets the module's exercise table and counters, then hands over to
    ''' ExercisePresenter.prep_intervento; the assignments come first so they are already in place
    ''' during that call.
    ''' </summary>
    Sub prep_int()

        ' Entries 3 and 4 are the only ones set to 1, and esercizio03 and esercizio04 are the two
        ' methods here with no moving or drawing step.
        eserc(1) = 2
        eserc(2) = 2
        eserc(3) = 1 '1=problemi con ipotesi 2=operazioni con i numeri 
        eserc(4) = 1
        eserc(5) = 2
        eserc(6) = 2
        eserc(7) = 2
        eserc(8) = 2
        eserc(9) = 2
        eserc(10) = 2
        eserc(11) = 0
        eserc(12) = 2
        ' ult_eserc feeds the counter in ritorno: 10 - esercx shows 9 on exercise 1 and 0 on
        ' exercise 10.
        ult_eserc = 10
        ' Start at exercise 1, phase 1, step 1, with sotto_sotto_es 1 and numi 0; ritorno
        ' dispatches on esercx, and each exercise on ne and sotto_es.
        esercx = 1 : ne = 1 : sotto_es = 1 : sotto_sotto_es = 1 : numi = 0
        ExercisePresenter.prep_intervento()
    End Sub

    ''' <summary>
    ''' Public entry point for the private ritorno.
    ''' </summary>
    Sub ritorno_int()

        ritorno()
    End Sub

    ''' <summary>
    ''' Central dispatcher: refreshes the remaining-exercise counter, then calls the method for
    ''' esercx, which in turn branches on ne and sotto_es.
    ''' </summary>
    Private Sub ritorno()
        ' The integer result is assigned to Text; with ult_eserc = 10 and esercx = 4 it shows 6.
        MainForm.conta_es.text = ult_eserc - esercx ' conta_esercizi
        ' esercx values outside 1 to 12 match no Case, and nothing is called.
        Select Case esercx ' numero esercizio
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
