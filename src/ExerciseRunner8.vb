''' <summary>
''' Division 2: sharing shown with arrays, one row of boxes per child, among three or four children,
''' and the division that the sharing writes.
''' </summary>
Module ExerciseRunner8

    ''' <summary>
    ''' Exercise 1. With ne = 1 the pupil drags 12 eggs into the rows of Luca, Paolo and Sara, one in
    ''' each box, the same number in each row, then presses Enter. With ne = 2 the questions on the
    ''' sharing follow, and the division 12 : 3 = 4 is written.
    ''' </summary>
    Private Sub esercizio01()
        ' ne picks the item (1 the sharing, 2 its numbers) and sotto_es the sub-step inside it;
        ' ritorno calls this sub when esercx is 1.
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        ' The board is built only when memorizza returns "inizio"; on any other
                        ' return this sub-step draws nothing and leaves dragging off.
                        If GameHelpers.memorizza(, , , , , , , , , , , True) = "inizio" Then
                            Dim testo As String = "Share these 12 chocolate eggs equally among Luca, Paolo and Sara by placing them neatly on their rows, one in each box, from the first box of each row. When you are finished, press 'Enter'."
                            prep_cons.p_cons8(testo, 90, 14, 12, 2, True, prep_testo.spieg_spost_im, 3)
                            ' The boxes: 3 rows of 8, one row per child, pt(1..24).
                            Dim num = {0},
                                posx = GameHelpers.calc_posx(150, 50, 3, 8),
                                posy = GameHelpers.calc_posy(150, 51, 3, 8),
                                perc = {0.8},
                                num1 = {252},
                                att = {True}
                            ' The box picture 252 is drawn at scale 0.8. With num = {0}, these 24
                            ' boxes are the first pictures, so the checks below can address them
                            ' as pt(1..24).
                            prep_imm.p_im3_6(posx, posy, num1, perc, num, att)
                            ' The names stand left of their rows, clear of the boxes.
                            Dim alt = {30},
                                larg = {100},
                                note = {"Luca", "Paolo", "Sara"},
                                font = {New Font("arial", 14 * rsh, FontStyle.Bold)},
                                cm = {1},
                                colore = {Color.Red},
                                trasp = {Color.Transparent}
                            ' The labels reuse the boxes' row step of 51. Each name stays level
                            ' with its row, 32 above the row's 150, 201 or 252 start.
                            posx = GameHelpers.calc_posx(40, 0, 3, 1)
                            posy = GameHelpers.calc_posy(118, 51, 3, 1)
                            ' The single-entry alt, cm and trasp lists are passed as they are
                            ' beside three names, fonts, colours and positions.
                            prep_la.p_l1_11(alt, larg, note, posx, posy, font, cm, {0}, colore, trasp)
                            ' The 12 eggs in a line under the rows: pt(25..36), the ones that move.
                            posx = GameHelpers.calc_posx(20, 44, 1, 12)
                            ' The rows start at 150, 201 and 252, so a line at 320 puts the eggs
                            ' under the third row and clear of every box.
                            posy = GameHelpers.calc_posy(320, 50, 1, 12)
                            perc = {0.34}
                            num1 = {251}
                            ' The call reuses num = {0} and att = {True} from the boxes and
                            ' changes only the picture (251) and the scale (0.34).
                            prep_imm.p_im3_6(posx, posy, num1, perc, num, att)
                            Dim per = {25, 26, 27, 28, 29, 30, 31, 32, 33, 34, 35, 36}
                            ' The boxes are left out of per, so the pupil can only move the eggs.
                            attiva.att_spost_im(per)
                        End If
                    ' A wrong check at sotto_es 4 sends the pupil back to 2, so both of these
                    ' sub-steps must re-arm the same twelve eggs.
                    Case 2, 3
                        ' Dragging goes on with the same eggs as the setup.
                        Dim per = {25, 26, 27, 28, 29, 30, 31, 32, 33, 34, 35, 36}
                        attiva.att_spost_im(per)
                    Case 4
                        ' The check runs only when memorizza returns "ok". Any other action at
                        ' this sub-step changes nothing.
                        If GameHelpers.memorizza(, , , , , , , , , , , True) = "ok" Then
                            ' 12 eggs among 3 children is 4 each: the first 4 boxes of each row,
                            ' pt(1..4), pt(9..12) and pt(17..20), must each hold an egg (its centre
                            ' less than 8 * rs from the box's centre on both axes). A found egg is
                            ' centred in its box; the scan stops at the first empty box.
                            Dim off As Object = 24, t As Object = 8 * rs, pieni As Object = 0
                            ' a counts the 12 required boxes, four per row, in row order.
                            For a = 1 To 12
                                ' This maps a to a box index across rows of 8. For example, a = 4
                                ' gives 4, a = 5 gives 8 + 0 + 1 = 9, and a = 12 gives 16 + 3 + 1
                                ' = 20.
                                Dim p As Object = ((a - 1) \ 4) * 8 + (a - 1) Mod 4 + 1
                                ' The test compares centres, so eggs and boxes of different sizes
                                ' can still be matched.
                                Dim x_r As Object = pt(p).Left + pt(p).Width / 2
                                Dim y_r As Object = pt(p).Top + pt(p).Height / 2
                                Dim trovato As Object = False
                                ' Every egg is tried against the box. The first egg close enough
                                ' wins, so one egg counts for only one box per pass.
                                For b = 1 To 12
                                    Dim x_e As Object = pt(b + off).Left + pt(b + off).Width / 2
                                    Dim y_e As Object = pt(b + off).Top + pt(b + off).Height / 2
                                    ' Both distances must be strictly under t. An egg exactly 8 *
                                    ' rs away on either axis is not counted.
                                    If Math.Abs(x_e - x_r) < t And Math.Abs(y_e - y_r) < t Then
                                        ' Left = box left + (box width − egg width) / 2 centres
                                        ' the egg. The same formula on Top and Height centres it
                                        ' vertically.
                                        pt(b + off).Left = pt(p).Left + (pt(p).Width - pt(b + off).Width) / 2
                                        pt(b + off).Top = pt(p).Top + (pt(p).Height - pt(b + off).Height) / 2
                                        trovato = True
                                        Exit For
                                    End If
                                Next
                                ' Leaving the loop at the first empty box means pieni counts only
                                ' the unbroken run from box 1. Any gap leaves it below 12.
                                If trovato = False Then Exit For
                                pieni += 1
                            Next
                            ' A gap costs a point and dragging goes on (sotto_es 2); all 12 right
                            ' end the item at step 5.
                            If pieni <> 12 Then
                                GameHelpers.errore()
                                ' Setting sotto_es back to 2 sends the next action to the dragging
                                ' branch, with the eggs left where the pupil put them.
                                sotto_es = 2
                            Else
                                GameHelpers.esatto()
                                ' Success moves on to sub-step 5, which waits for "inizio" to
                                ' close the item.
                                ExercisePresenter.p_inizio(5, True)
                            End If
                        End If
                    Case 5
                        ' Only an "inizio" action at this sub-step calls fine; every other action
                        ' does nothing.
                        If GameHelpers.memorizza(, , , , , , , , , , , True) = "inizio" Then GameHelpers.fine()
                End Select

            Case 2
                Select Case sotto_es
                    Case 1
                        If GameHelpers.memorizza(, , , , , , , , , , , True) = "inizio" Then
                            ' The text names the parts of the division in the order the fourth
                            ' answer must follow: eggs, ':', children, '=', share.
                            Dim testo As String = "Answer the questions written on the cards. The last card asks for the division: the eggs, the sign ':', the children, the sign '=' and the eggs each child received."
                            prep_cons.p_cons8(testo, 90, 14, 12, 2, True, prep_testo.spieg_scrivi_tab_t_3, 3)
                            Dim alt = {30},
                                larg = {550},
                                posx = GameHelpers.calc_posx(5, 68, 4, 1),
                                posy = GameHelpers.calc_posy(360, 45, 4, 1),
                                ln = {"How many eggs are there to share?", "How many children are there?", "How many eggs did each child receive?", "Write the division:"},
                                cr = {12},
                                colore = {Color.Yellow}
                            ' One cr and one colore entry are passed for all four cards, which the
                            ' questions in ln label from top to bottom.
                            prep_tx.p_t_7_bis(alt, larg, posx, posy, ln, cr, colore)
                            ' 12 eggs, 3 children, 12 : 3 = 4 each.
                            Dim num1 = {1, 2, 3, 4},
                                ln1 = {"12", "3", "4", "12:3=4"}
                            ' ln1 pairs with num1 by position. Card 1 expects "12", card 2 "3",
                            ' card 3 "4" and card 4 "12:3=4", written without spaces.
                            attiva_scrivi.att_scrivi_tab_ucase_t_3(ln1, num1, tt, True)
                        End If
                    Case > 1
                        ' After sub-step 1 the routine gets zeros in place of the lists. The
                        ' answers are passed only at setup.
                        attiva_scrivi.att_scrivi_tab_ucase_t_3(0, 0, 0, 0)
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Exercise 2. With ne = 1 the pupil draws the 20 eggs named in blue among four children, a left
    ''' click on a box drawing an egg in it and a right click rubbing it out, then presses Enter. With
    ''' ne = 2 the sharing is written in numbers and as the division 20 : 4 = 5.
    ''' </summary>
    Private Sub esercizio02()
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        If GameHelpers.memorizza(, , , , , , , , , , , True) = "inizio" Then
                            Dim testo As String = "Share equally among the four children the eggs written in blue by drawing them on their rows (to draw, read the explanations beside)."
                            Dim testo2 As String = "To draw an egg in a box, click on the box with the left mouse button; to rub it out, use the right button. When you have finished, press 'Enter'."
                            ' The drawing instructions go in testo2 as the side text, in place of
                            ' a prep_testo explanation.
                            prep_cons.p_cons8(testo, 90, 14, 12, 2, True, testo2, 3)
                            ' 4 rows of 8 boxes, pt(1..32).
                            Dim num = {0},
                                posx = GameHelpers.calc_posx(150, 50, 4, 8),
                                posy = GameHelpers.calc_posy(150, 51, 4, 8),
                                perc = {0.8},
                                num1 = {252},
                                att = {True}
                            ' The same box layout as exercise 1 gains a fourth row, so the boxes
                            ' are pt(1..32).
                            prep_imm.p_im3_6(posx, posy, num1, perc, num, att)
                            Dim alt = {30},
                                larg = {100, 100, 100, 100, 200},
                                note = {"Luca", "Paolo", "Sara", "Anna", "20 eggs"},
                                font = {New Font("arial", 14 * rsh, FontStyle.Bold)},
                                cm = {1},
                                colore = {Color.Red, Color.Red, Color.Red, Color.Red, Color.Blue},
                                trasp = {Color.Transparent}
                            posx = GameHelpers.calc_posx(40, 0, 5, 1)
                            posy = GameHelpers.calc_posy(118, 51, 5, 1)
                            ' The fifth label, the total, falls at 118 + 4 × 51 = 322, below the
                            ' last row that starts at 303.
                            prep_la.p_l1_11(alt, larg, note, posx, posy, font, cm, {0}, colore, trasp)
                            ' The total goes under the rows, below the first box.
                            l1_t(5).Left = 150 * rs
                            ' One hidden egg centred on each box: box k has egg pt(k + 32).
                            posx = GameHelpers.calc_posx(159, 50, 4, 8)
                            ' The offsets of 159 against 150 and 141 against 150 place each egg 9
                            ' right of and 9 above its box's position. This gives egg k + 32 for
                            ' box k.
                            posy = GameHelpers.calc_posy(141, 51, 4, 8)
                            perc = {0.35}
                            num1 = {251}
                            att = {False}
                            prep_imm.p_im3_6(posx, posy, num1, perc, num, att)
                            ' The eggs take no presses: a press on one reaches the box under it.
                            For a = 1 To 32
                                pt(a + 32).Enabled = False
                            Next
                            ' The start button is blanked and the Ok button is shown and focused.
                            ' Ok is the action that case 2 reads as "ok" to check the drawing.
                            MainForm.inizio.Text = "" : MainForm.inizio.Enabled = False
                            MainForm.ok.Visible = True : MainForm.ok.Enabled = True : MainForm.ok.Focus()
                            ' sotto_es is set here directly, so the next action reaches the
                            ' drawing branch without a p_inizio call.
                            sotto_es = 2
                        End If
                    Case 2
                        ' Judging by how the results are used, the True flag in each position
                        ' reads a different part of the last action: what was pressed, the event
                        ' kind, the box number and the mouse button.
                        Dim im As Object = GameHelpers.memorizza(, , , , , , , , , , , True),
                            attivita As Object = GameHelpers.memorizza(, , , , , , , , , , , , , True),
                            n_scatola As Object = GameHelpers.memorizza(, , , , , , , , True),
                            tasto As Object = GameHelpers.memorizza(, , , , , , , True)
                        ' Only a mouse-down on a picture draws or rubs out. The eggs are disabled,
                        ' so n_scatola is a box number, and its egg is n_scatola + 32.
                        If im = "im" And attivita = "mousedown" Then
                            Dim off As Object = 32
                            If tasto = MouseButtons.Left Then
                                pt(n_scatola + off).Visible = True
                                ' BringToFront keeps the drawn egg above its box picture.
                                pt(n_scatola + off).BringToFront()
                            End If
                            ' The left and right buttons are tested separately, so any other
                            ' button leaves the box as it is.
                            If tasto = MouseButtons.Right Then pt(n_scatola + off).Visible = False
                        End If
                        If im = "ok" Then
                            ' 20 eggs among 4 children is 5 each: the first 5 boxes of each row
                            ' drawn, the last 3 of each row empty (20 + 12 = 32).
                            Dim disegnati = {33, 34, 35, 36, 37, 41, 42, 43, 44, 45, 49, 50, 51, 52, 53, 57, 58, 59, 60, 61},
                                vuoti = {38, 39, 40, 46, 47, 48, 54, 55, 56, 62, 63, 64}, n_d = 0, n_v = 0
                            ' Row r's eggs run from 33 + 8(r − 1). For example, row 2 is 41..48,
                            ' with 41..45 drawn and 46..48 empty.
                            For a = 0 To UBound(disegnati)
                                If pt(disegnati(a)).Visible = True Then n_d += 1
                            Next
                            For a = 0 To UBound(vuoti)
                                If pt(vuoti(a)).Visible = False Then n_v += 1
                            Next
                            ' Both counts must be full. For example, 19 drawn or one extra egg in
                            ' an empty box fails, and without a change of sotto_es drawing
                            ' continues.
                            If n_d = 20 And n_v = 12 Then
                                GameHelpers.esatto()
                                ' Success jumps to sub-step 3, which closes the item on "inizio".
                                ExercisePresenter.p_inizio(3, True)
                            Else
                                GameHelpers.errore()
                            End If
                        End If
                    Case 3
                        ' Only an "inizio" action here calls fine.
                        If GameHelpers.memorizza(, , , , , , , , , , , True) = "inizio" Then GameHelpers.fine()
                End Select

            Case 2
                Select Case sotto_es
                    Case 1
                        If GameHelpers.memorizza(, , , , , , , , , , , True) = "inizio" Then
                            Dim testo As String = "Answer the questions written on the cards; on the last one write the division."
                            prep_cons.p_cons8(testo, 90, 16, 12, 2, True, prep_testo.spieg_scrivi_tab_t_3, 3)
                            Dim alt = {30},
                                larg = {450},
                                posx = GameHelpers.calc_posx(55, 68, 4, 1),
                                posy = GameHelpers.calc_posy(370, 45, 4, 1),
                                ln = {"Eggs to share        =", "Children to share them among  =", "Eggs received by each child =", "Division ="},
                                cr = {12},
                                colore = {Color.Yellow}
                            prep_tx.p_t_7_bis(alt, larg, posx, posy, ln, cr, colore)
                            ' 20 eggs, 4 children, 20 : 4 = 5 each.
                            Dim num1 = {1, 2, 3, 4},
                                ln1 = {"20", "4", "5", "20:4=5"}
                            ' The answers pair with the cards by position: 20 eggs, 4 children, 5
                            ' each and "20:4=5".
                            attiva_scrivi.att_scrivi_tab_ucase_t_3(ln1, num1, tt, True)
                        End If
                    Case > 1
                        ' As in exercise 1, later sub-steps pass zeros in place of the answer
                        ' lists.
                        attiva_scrivi.att_scrivi_tab_ucase_t_3(0, 0, 0, 0)
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Exercise 3. With ne = 1 the pupil draws 28 little hearts among four children; with ne = 2 the
    ''' division 28 : 4 = 7 is read: for each of its numbers, the button that says what it stands for.
    ''' </summary>
    Private Sub esercizio03()
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        If GameHelpers.memorizza(, , , , , , , , , , , True) = "inizio" Then
                            Dim testo As String = "Share equally among the four children the little hearts written in blue by drawing them on their rows (to draw, read the explanations beside)."
                            Dim testo2 As String = "To draw a little heart in a box, click on the box with the left mouse button; to rub it out, use the right button. When you have finished, press 'Enter'."
                            prep_cons.p_cons8(testo, 90, 14, 12, 2, True, testo2, 3)
                            Dim num = {0},
                                posx = GameHelpers.calc_posx(150, 50, 4, 8),
                                posy = GameHelpers.calc_posy(150, 51, 4, 8),
                                perc = {0.8},
                                num1 = {252},
                                att = {True}
                            ' The box layout is the same as exercise 2, so the hearts below can
                            ' follow the same index scheme: heart k + 32 for box k.
                            prep_imm.p_im3_6(posx, posy, num1, perc, num, att)
                            Dim alt = {30},
                                larg = {100, 100, 100, 100, 250},
                                note = {"Luca", "Paolo", "Sara", "Anna", "28 little hearts"},
                                font = {New Font("arial", 14 * rsh, FontStyle.Bold)},
                                cm = {1},
                                colore = {Color.Red, Color.Red, Color.Red, Color.Red, Color.Blue},
                                trasp = {Color.Transparent}
                            posx = GameHelpers.calc_posx(40, 0, 5, 1)
                            posy = GameHelpers.calc_posy(118, 51, 5, 1)
                            prep_la.p_l1_11(alt, larg, note, posx, posy, font, cm, {0}, colore, trasp)
                            ' This puts the total under the first column, as in exercise 2.
                            l1_t(5).Left = 150 * rs
                            ' The hearts, two pictures in turn, one hidden on each box: pt(k + 32).
                            posx = GameHelpers.calc_posx(159, 50, 4, 8)
                            posy = GameHelpers.calc_posy(141, 51, 4, 8)
                            perc = {0.35}
                            ' The list has 32 entries, one per box, in order: odd boxes get 253
                            ' and even boxes 254. For example, box 1 gets 253 and box 8 gets 254.
                            num1 = {253, 254, 253, 254, 253, 254, 253, 254, 253, 254, 253, 254, 253, 254, 253, 254, 253, 254, 253, 254, 253, 254, 253, 254, 253, 254, 253, 254, 253, 254, 253, 254}
                            att = {False}
                            prep_imm.p_im3_6(posx, posy, num1, perc, num, att)
                            For a = 1 To 32
                                pt(a + 32).Enabled = False
                            Next
                            MainForm.inizio.Text = "" : MainForm.inizio.Enabled = False
                            MainForm.ok.Visible = True : MainForm.ok.Enabled = True : MainForm.ok.Focus()
                            ' Drawing is handled at sub-step 2, reached here without p_inizio.
                            sotto_es = 2
                        End If
                    Case 2
                        Dim im As Object = GameHelpers.memorizza(, , , , , , , , , , , True),
                            attivita As Object = GameHelpers.memorizza(, , , , , , , , , , , , , True),
                            n_scatola As Object = GameHelpers.memorizza(, , , , , , , , True),
                            tasto As Object = GameHelpers.memorizza(, , , , , , , True)
                        ' Drawing and rubbing out work exactly as in exercise 2.
                        If im = "im" And attivita = "mousedown" Then
                            Dim off As Object = 32
                            If tasto = MouseButtons.Left Then
                                pt(n_scatola + off).Visible = True
                                pt(n_scatola + off).BringToFront()
                            End If
                            If tasto = MouseButtons.Right Then pt(n_scatola + off).Visible = False
                        End If
                        ' Row r's hearts run from 33 + 8(r − 1), so the empty boxes are the eighth
                        ' of each row: 40, 48, 56 and 64.
                        If im = "ok" Then
                            ' 28 hearts among 4 children is 7 each: every box drawn but the last
                            ' of each row (28 + 4 = 32).
                            Dim disegnati = {33, 34, 35, 36, 37, 38, 39, 41, 42, 43, 44, 45, 46, 47, 49, 50, 51, 52, 53, 54, 55, 57, 58, 59, 60, 61, 62, 63},
                                vuoti = {40, 48, 56, 64}, n_d = 0, n_v = 0
                            For a = 0 To UBound(disegnati)
                                If pt(disegnati(a)).Visible = True Then n_d += 1
                            Next
                            For a = 0 To UBound(vuoti)
                                If pt(vuoti(a)).Visible = False Then n_v += 1
                            Next
                            ' 28 drawn and 4 empty must both hold. A heart in any eighth box, or a
                            ' missing one elsewhere, fails.
                            If n_d = 28 And n_v = 4 Then
                                GameHelpers.esatto()
                                ' Success jumps to sub-step 3, which ends the item on "inizio".
                                ExercisePresenter.p_inizio(3, True)
                            Else
                                GameHelpers.errore()
                            End If
                        End If
                    Case 3
                        ' Only an "inizio" action here calls fine.
                        If GameHelpers.memorizza(, , , , , , , , , , , True) = "inizio" Then GameHelpers.fine()
                End Select

            Case 2
                Select Case sotto_es
                    Case 1
                        If GameHelpers.memorizza(, , , , , , , , , , , True) = "inizio" Then
                            Dim testo As String = "The operation written in red is the DIVISION of your sharing. For each question, choose the button that says what the number stands for."
                            prep_cons.p_cons8(testo, 90, 12, 12, 2, True, "", 3)
                            ' The division under the total, then one question per number, each
                            ' with its three buttons right under it.
                            Dim alt = {40},
                                larg = {550},
                                note = {"28 : 4 = 7", "In this division, what does the number 7 indicate?", "In this division, what does the number 28 indicate?", "In this division, what does the number 4 indicate?"},
                                posx = GameHelpers.calc_posx(10, 0, 4, 1),
                                posy = {350, 395, 450, 505},
                                font = {New Font("arial", 22 * rsh, FontStyle.Bold), New Font("arial", 12 * rsh, FontStyle.Bold), New Font("arial", 12 * rsh, FontStyle.Bold), New Font("arial", 12 * rsh, FontStyle.Bold)},
                                cm = {1},
                                colore = {Color.Red, Color.Blue, Color.Blue, Color.Blue},
                                trasp = {Color.Transparent}
                            ' Four labels are drawn: the division in 22-point red, then three
                            ' 12-point blue questions at 395, 450 and 505.
                            prep_la.p_l1_11(alt, larg, note, posx, posy, font, cm, {0}, colore, trasp)
                            ' Each row of buttons repeats the same three answers in the same
                            ' order. Only a button's position tells the rows apart.
                            Dim risposte = {"The number of little hearts to share.", "The number of children among whom to share them.", "The number of little hearts received by each child.",
                                            "The number of little hearts to share.", "The number of children among whom to share them.", "The number of little hearts received by each child.",
                                            "The number of little hearts to share.", "The number of children among whom to share them.", "The number of little hearts received by each child."}
                            posx = GameHelpers.calc_posx(2, 185, 3, 3)
                            ' With a row step of 55 from 413, the button rows fall at 413, 468 and
                            ' 523, each 18 below its question at 395, 450 and 505.
                            posy = GameHelpers.calc_posy(413, 55, 3, 3)
                            prep_cb.p_c_6({36}, {183}, posx, posy, 8, risposte)
                            ' 7 is what each child received (button 3 of the first row), 28 the
                            ' hearts to share (button 1 of the second: 4), 4 the children (button
                            ' 2 of the third: 8).
                            att_risp.att_risposte_c({3, 4, 8}, True)
                        End If
                    Case > 1
                        ' Later actions are checked against the same right buttons, 3, 4 and 8.
                        att_risp.att_risposte_c({3, 4, 8}, True)
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Exercises 4 to 12 have empty bodies, so ritorno reaching them draws nothing. prep_int gives
    ''' each 0 items.
    ''' </summary>
    Private Sub esercizio04()
    End Sub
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
    ''' Opens the lesson: three exercises of two items each (the sharing, then its numbers).
    ''' </summary>
    Public Sub prep_int()
        ' Each value is the number of ne items in the matching exercise: 2 for exercises 1 to 3.
        ' Adding or removing an item means changing its count here.
        eserc(1) = 2
        eserc(2) = 2
        eserc(3) = 2
        eserc(4) = 0
        eserc(5) = 0
        eserc(6) = 0
        eserc(7) = 0
        eserc(8) = 0
        eserc(9) = 0
        eserc(10) = 0
        eserc(11) = 0
        eserc(12) = 0
        ' The last exercise with a body is 3. ritorno shows ult_eserc − esercx as the number of
        ' exercises left.
        ult_eserc = 3
        ' The lesson starts at exercise 1, item 1, sub-step 1, with numi reset to 0.
        esercx = 1 : ne = 1 : sotto_es = 1 : sotto_sotto_es = 1 : numi = 0
        ' prep_intervento is called last, after every counter is set.
        ExercisePresenter.prep_intervento()
    End Sub

    ''' <summary>
    ''' Hands the pupil's action to the open exercise.
    ''' </summary>
    Public Sub ritorno_int()
        ' All routing goes through ritorno, which picks the exercise from esercx.
        ritorno()
    End Sub

    Private Sub ritorno()
        ' The exercises left after the current one.
        MainForm.conta_es.Text = ult_eserc - esercx
        ' For example, esercx = 1 shows 3 − 1 = 2 exercises left and runs esercizio01. Values
        ' outside 1..12 match no Case and run nothing.
        Select Case esercx
            Case 1 : esercizio01()
            Case 2 : esercizio02()
            Case 3 : esercizio03()
            Case 4 : esercizio04()
            Case 5 : esercizio05()
            Case 6 : esercizio06()
            Case 7 : esercizio07()
            Case 8 : esercizio08()
            Case 9 : esercizio09()
            Case 10 : esercizio10()
            Case 11 : esercizio11()
            Case 12 : esercizio12()
        End Select
    End Sub

End Module
