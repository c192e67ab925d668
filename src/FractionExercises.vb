''' <summary>
''' Runs a series of decimal-fraction exercises on MainForm, where each call reads fresh event
''' values through memorizza and acts on the current exercise. ritorno picks an esercizio routine
''' from esercx, and that routine picks its part from ne and its step from sotto_es. In the
''' colouring parts, step 1 builds the boards on an 'inizio' value, step 2 paints squares on pointer
''' events and checks them on 'ok', and step 3 calls fine on the next 'inizio'. Squares live in the
''' shared arrays l2_t (ten-part strips and boards) and l3_t (hundred-square boards), labels in
''' l1_t, bars in lin_t and sign cards in t7_t; only squares tagged "marcato" take paint, and the
''' checks count Magenta ones. prep_int fills eserc with each exercise's number of parts, sets every
''' counter to its start and then calls ExercisePresenter.prep_intervento, while inizio either hands
''' the screen to ExercisePresenter.p_schermo or clears state and re-enters ritorno.
''' </summary>
Module FractionExercises

    ''' <summary>
    ''' Declared without a type, so it holds an Object. Only esercizio01 writes it, from the
    ''' ninth-flag value of memorizza, and uses it at once as the key into MainForm.Controls.Item.
    ''' The other exercises keep the same value in a local named ctl or cd, so only here does the
    ''' last key read stay behind after the call ends.
    ''' </summary>
    Dim mu
    ''' <summary>
    ''' Exercise 1: eight ten-square strips, each labelled n/10, and the pupil colours n squares on
    ''' each. sotto_es 1 draws the screen, 2 handles colouring and the check on Enter, and 3 ends
    ''' the part.
    ''' </summary>
    Private Sub esercizio01()
        ' ne is the part number within the exercise. prep_int sets eserc(1) to 1 and this Select
        ' has only Case 1, so any other ne value makes the call do nothing at all.
        Select Case ne
            Case 1
                ' Between events, the step held in sotto_es and the colours on the squares are
                ' what carry the pupil's progress. Each step reads its input again through
                ' memorizza, so no step depends on values read during an earlier call.
                Select Case sotto_es
                    Case 1
                        ' Setup runs only when the value read with the twelfth flag set is
                        ' "inizio". Otherwise the screen stays as it is and sotto_es stays at 1.
                        Dim np = memorizza(, , , , , , , , , , , True)
                        If np = "inizio" Then
                            ' The instruction tells the pupil to press 'Enter', which arrives in
                            ' step 2 as the 'ok' value. The wording, the ok button set up at the
                            ' end of this step and the check in step 2 must therefore stay
                            ' consistent with one another.
                            Dim t1 As Object = "The fractions you see on the right are called decimal fractions because they have a denominator equal to 10 (or also 100 or 1000). For each strip, color the part indicated by the decimal fraction next to it, and when you are finished press 'Enter'. For coloring, see the explanations."
                            Dim t2 As Object = "To color the squares, move the pointer over them while holding down the left mouse button. To remove the color, hold down the right button."
                            p_cons8(t1, 100, 12, 12, 0, True, t2, 3)
                            ' Layout values for p_strisce_fraz, passed in this order. stringsize
                            ' holds 10 for each of the eight strips, the same ten squares per
                            ' strip that the check in step 2 reads through b * 10 + a. als also
                            ' has one entry per strip, so both arrays change length together with
                            ' the strip count, the numerator labels and lst.
                            Dim sing1 = 1
                            Dim top = 110
                            Dim font_piccolo = 8
                            Dim height As Object = 30
                            Dim dx = 500
                            Dim dy = 60
                            Dim stringsize = {10, 10, 10, 10, 10, 10, 10, 10}
                            Dim als = {1, 1, 1, 1, 1, 1, 1, 1}
                            Dim coloreb As Object = Color.White
                            Dim coloresfondo As Object = Color.White
                            p_strisce_fraz(sing1, top, font_piccolo, height, dx, dy, stringsize, als, coloreb, coloresfondo)

                            ' The loop bound must cover every square drawn by p_strisce_fraz. A
                            ' disabled control raises no Click or mouse events of its own.
                            For a = 1 To 90
                                l2_t(a).enabled = False
                            Next
                            For a = 1 To 90
                                ' BringToFront puts each square above any control created earlier
                                ' in the same place, so the squares are drawn on top of whatever
                                ' p_strisce_fraz placed around them.
                                l2_t(a).BringToFront()
                            Next
                            ' This tag is the mark the colouring step looks for. Squares without
                            ' it can never be coloured.
                            For a = 1 To 90
                                l2_t(a).tag = "marcato"
                            Next

                            ' Numerator labels, in strip order. These digits and lst in step 2
                            ' must list the same numbers in the same order, because the check has
                            ' no other link between a strip and the label beside it. cx and cy
                            ' have one entry each, while text has eight.
                            Dim cx As Object = {30}
                            Dim cy As Object = {40}
                            Dim text As Object = {"3", "5", "7", "4", "9", "10", "2", "1"}
                            Dim px, py
                            ' calc_posx and calc_posy get the same last pair, 8 and 1, and 8 times
                            ' 1 is the number of labels in text. Every position call in this
                            ' module keeps that product equal to the number of items placed. The
                            ' second calc_posy argument, 60, is the same as the dy of 60 given to
                            ' p_strisce_fraz.
                            px = calc_posx(510, 70, 8, 1)
                            py = calc_posy(102, 60, 8, 1)
                            ' Bold Arial at 14 multiplied by rsh. The denominator call below
                            ' builds a new Font with the same values rather than reusing this one.
                            Dim fonts As Object = {New Font("arial", (14 * rsh), FontStyle.Bold)}
                            Dim ca As Object = {2}
                            Dim bx, bxcolsx, bxcoldx
                            bx = {0}
                            bxcolsx = {Color.Black}
                            bxcoldx = {Color.White}
                            p_l1_11(cx, cy, text, px, py, fonts, ca, bx, bxcolsx, bxcoldx)

                            cx = {30}
                            cy = {40}
                            ' Each strip has ten squares, so every denominator is 10, and the
                            ' strips read 3/10, 5/10, 7/10 and so on down to 1/10.
                            text = {"10", "10", "10", "10", "10", "10", "10", "10"}
                            px = calc_posx(510, 70, 8, 1)
                            ' Same arguments as the numerator call except the first y value, 122
                            ' instead of 102, which puts each denominator under its numerator.
                            py = calc_posy(122, 60, 8, 1)
                            fonts = {New Font("arial", (14 * rsh), FontStyle.Bold)}
                            ca = {2}
                            bx = {0}
                            bxcolsx = {Color.Black}
                            bxcoldx = {Color.White}
                            p_l1_11(cx, cy, text, px, py, fonts, ca, bx, bxcolsx, bxcoldx)

                            ' l1_t numbering runs on across calls to p_l1_11. The numerators took
                            ' 1 to 8, so the denominators are 9 to 16.
                            For a = 9 To 16
                                l1_t(a).BringToFront()
                            Next
                            ' Bars between numerators and denominators, one stretched copy of the
                            ' image in mag_imm_picturebox(88) per strip. x starts at 519, nine to
                            ' the right of the labels' 510, and y uses the same 122 start and
                            ' second argument 60 as the denominators. In this call bxcolsx carries
                            ' a size mode and bxcoldx an image, not colours.
                            bx = {0}
                            bxcolsx = {PictureBoxSizeMode.StretchImage}
                            cy = {20}
                            cx = {1}
                            px = calc_posx(519, 70, 8, 1)
                            py = calc_posy(122, 60, 8, 1)
                            bxcoldx = {mag_imm_picturebox(88).image}
                            p_sh(cx, cy, px, py, bxcoldx, bxcolsx, bx)
                            ' lin_t 1 to 10 are raised after the squares and labels, so the bars
                            ' end up drawn above both.
                            For a = 1 To 10
                                lin_t(a).bringtoFront()
                            Next
                            ' From here the inizio button shows no text and cannot be pressed, and
                            ' ok is the visible, enabled control the pupil uses to finish
                            ' colouring.
                            MainForm.inizio.Text = ""
                            MainForm.inizio.Enabled = False
                            MainForm.ok.Visible = True
                            MainForm.ok.Enabled = True
                            ' Keeping focus on ok lets the Enter key, which the instructions tell
                            ' the pupil to press, activate it.
                            MainForm.ok.Focus()
                            ' From here on, events go to the colouring and checking step, so this
                            ' setup is never repeated for this part.
                            sotto_es = 2
                        End If
                    Case 2
                        ' Besides the twelfth-flag value tested below, each event gives three more
                        ' values: the fourteenth-flag value names the event kind, the ninth-flag
                        ' value is used as a key into MainForm.Controls, and the eighth-flag value
                        ' is compared with MouseButtons members.
                        Dim mbut = memorizza(, , , , , , , , , , , True)
                        Dim rt = memorizza(, , , , , , , , , , , , , True)
                        mu = memorizza(, , , , , , , , True)

                        Dim sx = memorizza(, , , , , , , True)
                        ' The value read with the twelfth flag set is 'f' for pointer activity and
                        ' 'ok' for Enter. Any other value does nothing in this step.
                        If mbut = "f" Then
                            ' Any other event kind leaves the squares as they are, so the pupil
                            ' paints only by moving the pointer with a button held down.
                            If rt = "mousemove" Then
                                ' Only controls tagged "marcato" during the setup change colour,
                                ' so labels, bars and other controls under the pointer are left
                                ' alone.
                                If MainForm.Controls.Item(mu).tag = "marcato" Then
                                    MainForm.Button2.Text = MainForm.Controls.Item(mu).TabIndex & " " & mu
                                    ' Left button paints Magenta and right button paints White.
                                    ' The check on Enter counts only Magenta, so any other colour
                                    ' counts as uncoloured. If the paint colour changes, the check
                                    ' must change with it.
                                    If sx = MouseButtons.Left Then
                                        MainForm.Controls.Item(mu).BackColor = Color.Magenta
                                    End If
                                    ' When sx matches neither Left nor Right, for example while no
                                    ' button is held, the square keeps its colour, so moving the
                                    ' pointer freely over the strips changes nothing.
                                    If sx = MouseButtons.Right Then
                                        MainForm.Controls.Item(mu).BackColor = Color.White
                                    End If
                                End If
                            End If
                        End If
                        ' The check runs on every Enter and reads only the current colours of
                        ' l2_t, so it gives the same verdict however and in whatever order the
                        ' squares were painted.
                        If mbut = "ok" Then
                            ' Expected number of coloured squares for each strip. The order is the
                            ' same as the numerator labels drawn in the setup, so lst(b) is the
                            ' answer for strip b.
                            Dim lst() As Object = {3, 5, 7, 4, 9, 10, 2, 1}
                            ' cor counts Magenta squares in the strip being checked and num counts
                            ' strips whose count equals the answer. Both are declared here, so
                            ' each Enter starts them from 0 and earlier checks leave no trace.
                            Dim cor = 0
                            Dim num = 0
                            ' UBound(lst) is 7 here, so b runs from 0 to 7, one pass for each
                            ' strip.
                            For b = 0 To UBound(lst)
                                For a = 1 To 10
                                    ' Strip b, counted from 0, owns squares b*10+1 to b*10+10 in
                                    ' l2_t. For example, the third strip (b = 2) is squares 21 to
                                    ' 30. Changing how many squares a strip has breaks this
                                    ' indexing.
                                    If l2_t(b * 10 + a).BackColor = Color.Magenta Then cor = cor + 1
                                Next
                                ' Example: the first strip (b = 0) expects 3. With squares 1, 2
                                ' and 5 Magenta, cor is 3, num becomes 1, and cor goes back to 0
                                ' before squares 11 to 20 are counted for the second strip, which
                                ' expects 5.
                                If cor = lst(b) Then
                                    num = num + 1
                                    cor = 0
                                End If
                            Next
                            ' 8 is the number of entries in lst, so a pass needs every strip to
                            ' match. A wrong answer leaves the colouring and sotto_es untouched,
                            ' and the pupil can correct the squares and press Enter again.
                            If num <> 8 Then errore()
                            If num = 8 Then
                                ' esatto runs first and p_inizio(3, True) after it, both on the
                                ' same Enter that passed the check.
                                esatto()
                                ' Only a fully correct board reaches this call. Case 3 below then
                                ' answers the next 'inizio' value with fine().
                                p_inizio(3, True)
                            End If
                        End If
                    ' Last step of the part: the strips stay as they are, and only an 'inizio'
                    ' value moves on, through fine.
                    Case 3
                        Dim np = memorizza(, , , , , , , , , , , True)
                        If np = "inizio" Then
                            fine()
                        End If
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Exercise 2: six ten-part boards labelled 3/10 to 10/10. The steps are the same as in
    ''' exercise 1, but the pass count comes from the length of lst.
    ''' </summary>
    Private Sub esercizio02()
        ' One part only, matching eserc(2) = 1 in prep_int, so ne values other than 1 do nothing.
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        ' The boards are built on the first 'inizio' value only. Once sotto_es is
                        ' 2, this branch is not reached again for the part.
                        Dim np = memorizza(, , , , , , , , , , , True)
                        If np = "inizio" Then
                            Dim t1 As Object = "For these boards, color the part indicated by the decimal fraction. When you are finished, press 'Enter'."
                            Dim t2 As Object = "To color the squares, move the pointer over them while holding down the left mouse button. To remove the color, hold down the right button."
                            p_cons8(t1, 95, 14, 12, 0, True, t2, 1)
                            ' Layout values for p_tavolette_dec. ddx 180 and ddy 250 are the same
                            ' numbers as the second arguments of calc_posx and calc_posy below, so
                            ' board spacing and label spacing only stay together if both are
                            ' edited at once.
                            Dim sing1 = 20
                            Dim top = 130
                            Dim font_piccolo = 3
                            Dim height As Object = 2
                            Dim dx = 150
                            Dim dy = 15
                            Dim ddx = 180
                            Dim ddy = 250
                            Dim fzo = 0
                            Dim coloreb As Object = Color.Red
                            p_tavolette_dec(sing1, top, font_piccolo, height, dx, dy, ddx, ddy, fzo, coloreb)
                            ' 60 is six boards of 10 squares each.
                            For a = 1 To 60
                                l2_t(a).enabled = False
                            Next
                            For a = 1 To 60
                                l2_t(a).BringToFront()
                            Next
                            For a = 1 To 60
                                l2_t(a).tag = "marcato"
                            Next

                            Dim cx As Object = {30}
                            Dim cy As Object = {50}
                            ' Numerators in board order, the same numbers that lst in step 2
                            ' expects: 3, 5, 7, 4, 9 and 10.
                            Dim text As Object = {"3", "5", "7", "4", "9", "10"}
                            Dim px, py
                            ' The last pair, 2 and 3, gives 2 times 3 = 6 positions, one per
                            ' board. Numerators start at y 280 and the denominators below at 300.
                            px = calc_posx(70, 180, 2, 3)
                            py = calc_posy(280, 250, 2, 3)
                            Dim fonts As Object = {New Font("arial", (14 * rsh), FontStyle.Bold)}
                            Dim ca As Object = {2}
                            Dim bx, bxcolsx, bxcoldx
                            bx = {0}
                            bxcolsx = {Color.Black}
                            bxcoldx = {Color.White}
                            p_l1_11(cx, cy, text, px, py, fonts, ca, bx, bxcolsx, bxcoldx)

                            cx = {30}
                            cy = {50}
                            text = {"10", "10", "10", "10", "10", "10"}
                            px = calc_posx(70, 180, 2, 3)
                            ' Only the first y value changes from the numerator call, 280 to 300,
                            ' so each 10 sits 20 below its numerator.
                            py = calc_posy(300, 250, 2, 3)
                            fonts = {New Font("arial", (14 * rsh), FontStyle.Bold)}
                            ca = {2}
                            bx = {0}
                            bxcolsx = {Color.Black}
                            bxcoldx = {Color.White}
                            p_l1_11(cx, cy, text, px, py, fonts, ca, bx, bxcolsx, bxcoldx)

                            ' l1_t 7 to 12 are the six denominators just added by the second label
                            ' call. The numerators, l1_t 1 to 6, are not raised here.
                            For a = 7 To 12
                                l1_t(a).BringToFront()
                            Next
                            bx = {0}
                            bxcolsx = {PictureBoxSizeMode.StretchImage}
                            cy = {20}
                            cx = {2}
                            ' Bars start at x 85, 15 to the right of the labels' 70, and at the
                            ' same y as the denominators. cx is 2 here, against 1 in exercise 1.
                            px = calc_posx(85, 180, 2, 3)
                            py = calc_posy(300, 250, 2, 3)
                            bxcoldx = {mag_imm_picturebox(88).image}
                            p_sh(cx, cy, px, py, bxcoldx, bxcolsx, bx)
                            ' lin_t 1 to 6, one per board, are raised last so they sit above the
                            ' labels.
                            For a = 1 To 6
                                lin_t(a).bringtoFront()
                            Next
                            MainForm.inizio.Text = ""
                            MainForm.inizio.Enabled = False
                            MainForm.ok.Visible = True
                            MainForm.ok.Enabled = True
                            MainForm.ok.Focus()
                            sotto_es = 2
                        End If
                    Case 2
                        Dim mbut = memorizza(, , , , , , , , , , , True)
                        Dim rt = memorizza(, , , , , , , , , , , , , True)
                        ' ctl is the control key read with the ninth flag. It is local, so nothing
                        ' about the square just painted outlasts the call.
                        Dim ctl = memorizza(, , , , , , , , True)
                        Dim sx = memorizza(, , , , , , , True)
                        If mbut = "f" Then
                            If rt = "mousemove" Then
                                ' The tag test keeps the paint on the sixty squares tagged in
                                ' setup. Labels and bars get no such tag here, so the pointer
                                ' passing over them leaves them unchanged.
                                If MainForm.Controls.Item(ctl).tag = "marcato" Then
                                    If sx = MouseButtons.Left Then
                                        MainForm.Controls.Item(ctl).BackColor = Color.Magenta
                                    End If
                                    If sx = MouseButtons.Right Then
                                        MainForm.Controls.Item(ctl).BackColor = Color.White
                                    End If
                                End If
                            End If
                        End If
                        If mbut = "ok" Then
                            ' Expected counts per board, in the order of the numerators drawn in
                            ' setup.
                            Dim lst() As Object = {3, 5, 7, 4, 9, 10}
                            Dim cor = 0
                            Dim num = 0
                            ' Example: the third board (b = 2) is l2_t 21 to 30 and must show 7
                            ' Magenta squares. The sixth board (b = 5) is l2_t 51 to 60 and must
                            ' be fully coloured, 10 out of 10.
                            For b = 0 To UBound(lst)
                                For a = 1 To 10
                                    If l2_t(b * 10 + a).BackColor = Color.Magenta Then cor = cor + 1
                                Next
                                ' Both sides are compared as text, so the entries of lst must be
                                ' written as plain whole numbers with no leading zeros or spaces.
                                ' "3" matches a count of 3, but "03" never does.
                                If CStr(cor) = CStr(lst(b)) Then
                                    num = num + 1
                                    cor = 0
                                End If
                            Next
                            ' The pupil passes only when every board matches. For example, 6
                            ' boards give UBound 5, so num must reach 6.
                            If num <> UBound(lst) + 1 Then errore()
                            If num = UBound(lst) + 1 Then
                                esatto()
                                p_inizio(3, True)
                            End If
                        End If
                    Case 3
                        Dim np = memorizza(, , , , , , , , , , , True)
                        If np = "inizio" Then
                            fine()
                        End If
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Exercise 3: six hundred-square boards labelled 3/100 to 50/100. The pupil colours the
    ''' matching number of squares on each.
    ''' </summary>
    Private Sub esercizio03()
        ' One part only, as eserc(3) is 1.
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        Dim np = memorizza(, , , , , , , , , , , True)
                        If np = "inizio" Then
                            Dim t1 As Object = "These boards are divided into 100 parts, so each part represents 1 hundredth of the whole. Color the part of the board indicated by the decimal fraction written below each one. When you are finished, press 'Enter'."
                            Dim t2 As Object = "To color the squares, move the pointer over them while holding down the left mouse button. To remove the color, hold down the right button."
                            p_cons8(t1, 95, 14, 12, 0, True, t2, 1)
                            ' These values match exercise 2's except dx, which is 15 instead of
                            ' 150. The call is p_tavolette_cent, which fills l3_t instead of l2_t.
                            Dim sing1 = 20
                            Dim top = 130
                            Dim font_piccolo = 3
                            Dim height As Object = 2
                            Dim dx = 15
                            Dim dy = 15
                            Dim ddx = 180
                            Dim ddy = 250
                            Dim fzo = 0
                            Dim coloreb As Object = Color.Red
                            p_tavolette_cent(sing1, top, font_piccolo, height, dx, dy, ddx, ddy, fzo, coloreb)

                            ' 600 is six boards of 100 squares each, and it must match the b*100+a
                            ' indexing used in the check.
                            For a = 1 To 600
                                l3_t(a).enabled = False
                            Next
                            For a = 1 To 600
                                l3_t(a).BringToFront()
                            Next
                            For a = 1 To 600
                                l3_t(a).tag = "marcato"
                            Next

                            Dim cx As Object = {30}
                            Dim cy As Object = {50}
                            ' Numerators over 100, in board order. lst in step 2 holds the same
                            ' six numbers in the same order.
                            Dim text As Object = {"3", "9", "10", "13", "41", "50"}
                            Dim px, py
                            ' Same positions as exercise 2: 2 times 3 boards, x from 70 with
                            ' second argument 180, and numerators at y 280.
                            px = calc_posx(70, 180, 2, 3)
                            py = calc_posy(280, 250, 2, 3)
                            Dim fonts As Object = {New Font("arial", (14 * rsh), FontStyle.Bold)}
                            Dim ca As Object = {2}
                            Dim bx, bxcolsx, bxcoldx
                            bx = {0}
                            bxcolsx = {Color.Black}
                            bxcoldx = {Color.White}
                            p_l1_11(cx, cy, text, px, py, fonts, ca, bx, bxcolsx, bxcoldx)

                            ' Here the numerators take l1_t 1 to 6 and the denominators take 7 to
                            ' 12.
                            For a = 1 To 6
                                l1_t(a).BringToFront()
                            Next

                            cx = {30}
                            cy = {50}
                            ' Each board has 100 squares, so all six denominators are 100.
                            text = {"100", "100", "100", "100", "100", "100"}
                            px = calc_posx(70, 180, 2, 3)
                            py = calc_posy(300, 250, 2, 3)
                            fonts = {New Font("arial", (14 * rsh), FontStyle.Bold)}
                            ca = {2}
                            bx = {0}
                            bxcolsx = {Color.Black}
                            bxcoldx = {Color.White}
                            p_l1_11(cx, cy, text, px, py, fonts, ca, bx, bxcolsx, bxcoldx)

                            ' l1_t 7 to 12, the six denominators from the second label call.
                            For a = 7 To 12
                                l1_t(a).BringToFront()
                            Next
                            bx = {0}
                            bxcolsx = {PictureBoxSizeMode.StretchImage}
                            cy = {20}
                            cx = {2}
                            px = calc_posx(85, 180, 2, 3)
                            py = calc_posy(300, 250, 2, 3)
                            bxcoldx = {mag_imm_picturebox(88).image}
                            p_sh(cx, cy, px, py, bxcoldx, bxcolsx, bx)
                            For a = 1 To 6
                                lin_t(a).bringtoFront()
                            Next

                            MainForm.inizio.Text = ""
                            MainForm.inizio.Enabled = False
                            MainForm.ok.Visible = True
                            MainForm.ok.Enabled = True
                            MainForm.ok.Focus()
                            sotto_es = 2
                        End If
                    Case 2
                        Dim mbut = memorizza(, , , , , , , , , , , True)
                        Dim rt = memorizza(, , , , , , , , , , , , , True)
                        Dim ctl = memorizza(, , , , , , , , True)
                        Dim sx = memorizza(, , , , , , , True)
                        If mbut = "f" Then
                            If rt = "mousemove" Then
                                If MainForm.Controls.Item(ctl).tag = "marcato" Then
                                    If sx = MouseButtons.Left Then
                                        MainForm.Controls.Item(ctl).BackColor = Color.Magenta
                                    End If
                                    If sx = MouseButtons.Right Then
                                        MainForm.Controls.Item(ctl).BackColor = Color.White
                                    End If
                                End If
                            End If
                        End If
                        If mbut = "ok" Then
                            ' The counts are stored as strings. CStr turns the whole number cor
                            ' into text before comparing, so "41" matches 41 coloured squares.
                            Dim lst() As Object = {"3", "9", "10", "13", "41", "50"}
                            Dim cor = 0
                            Dim num = 0
                            ' Example: board 5 (b = 4) covers l3_t 401 to 500 and needs 41 Magenta
                            ' squares. Board 6 (b = 5) covers 501 to 600 and needs 50, half of the
                            ' board.
                            For b = 0 To UBound(lst)
                                For a = 1 To 100
                                    ' Board b, counted from 0, owns squares b*100+1 to b*100+100
                                    ' in l3_t. For example, board 4 (b = 3) is squares 301 to 400.
                                    If l3_t(b * 100 + a).BackColor = Color.Magenta Then cor = cor + 1
                                Next
                                If CStr(cor) = CStr(lst(b)) Then
                                    num = num + 1
                                    cor = 0
                                End If
                            Next
                            If num <> UBound(lst) + 1 Then errore()
                            If num = UBound(lst) + 1 Then
                                esatto()
                                p_inizio(3, True)
                            End If
                        End If
                    Case 3
                        Dim np = memorizza(, , , , , , , , , , , True)
                        If np = "inizio" Then
                            fine()
                        End If
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Exercise 4. Part 1 has a ten-part board and a hundred-square board, to be coloured as 1/10
    ''' and 1/100. Part 2 asks questions about the result.
    ''' </summary>
    Private Sub esercizio04()
        ' Two parts, as eserc(4) is 2: ne 1 is colouring the two boards, and ne 2 is the questions
        ' about them.
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        Dim np = memorizza(, , , , , , , , , , , True)
                        If np = "inizio" Then
                            Dim t1 As Object = "Color the part of the board indicated by the decimal fraction written below these two boards. When you are finished, press 'Enter'."
                            Dim t2 As Object = "To color the squares, move the pointer over them while holding down the left mouse button. To remove the color, hold down the right button."
                            ' Called through prep_cons here, and the fifth argument is 9, where
                            ' exercises 1 to 3 pass 0.
                            prep_cons.p_cons8(t1, 95, 14, 12, 9, True, t2, 1)
                            ' Left board at sing1 20. Compared with exercise 2, font_piccolo and
                            ' height are both 1 instead of 3 and 2, and only ten squares, l2_t 1
                            ' to 10, are prepared below.
                            Dim sing1 = 20
                            Dim top = 130
                            Dim font_piccolo = 1
                            Dim height As Object = 1
                            Dim dx = 150
                            Dim dy = 15
                            Dim ddx = 180
                            Dim ddy = 250
                            Dim fzo = 0
                            Dim coloreb As Object = Color.Red
                            prep_fraz.p_tavolette_dec(sing1, top, font_piccolo, height, dx, dy, ddx, ddy, fzo, coloreb)

                            ' This single tenths board fills l2_t 1 to 10, and the hundredths
                            ' board below fills l3_t 1 to 100.
                            For a = 1 To 10
                                l2_t(a).Enabled = False
                            Next
                            For a = 1 To 10
                                l2_t(a).BringToFront()
                            Next
                            For a = 1 To 10
                                l2_t(a).Tag = "marcato"
                            Next

                            ' The second board reuses the same variables. Only sing1 and dx differ
                            ' from the first call.
                            sing1 = 320
                            top = 130
                            font_piccolo = 1
                            height = 1
                            dx = 15
                            dy = 15
                            ddx = 180
                            ddy = 250
                            fzo = 0
                            coloreb = Color.Red
                            prep_fraz.p_tavolette_cent(sing1, top, font_piccolo, height, dx, dy, ddx, ddy, fzo, coloreb)

                            For a = 1 To 100
                                l3_t(a).Enabled = False
                            Next
                            For a = 1 To 100
                                l3_t(a).BringToFront()
                            Next
                            For a = 1 To 100
                                l3_t(a).Tag = "marcato"
                            Next

                            Dim cx As Object = {30}
                            Dim cy As Object = {50}
                            ' Numerators 1 and 1 over the denominators 10 and 100 below, so the
                            ' left board reads 1/10 and the right board 1/100, the two counts that
                            ' step 2 checks.
                            Dim text As Object = {"1", "1"}
                            Dim px, py
                            ' The pair 1 and 2 gives two positions. The second calc_posx argument,
                            ' 300, is the gap between the boards' sing1 values, 320 minus 20.
                            px = calc_posx(70, 300, 1, 2)
                            py = calc_posy(280, 250, 1, 2)
                            Dim fonts As Object = {New Font("arial", (14 * rsh), FontStyle.Bold)}
                            Dim ca As Object = {2}
                            Dim bx, bxcolsx, bxcoldx
                            bx = {0}
                            bxcolsx = {Color.Black}
                            bxcoldx = {Color.White}
                            p_l1_11(cx, cy, text, px, py, fonts, ca, bx, bxcolsx, bxcoldx)

                            cx = {30}
                            cy = {50}
                            text = {"10", "100"}
                            px = calc_posx(70, 300, 1, 2)
                            py = calc_posy(300, 250, 1, 2)
                            fonts = {New Font("arial", (14 * rsh), FontStyle.Bold)}
                            ca = {2}
                            bx = {0}
                            bxcolsx = {Color.Black}
                            bxcoldx = {Color.White}
                            p_l1_11(cx, cy, text, px, py, fonts, ca, bx, bxcolsx, bxcoldx)

                            ' The two denominators are l1_t 3 and 4, placed after the numerators 1
                            ' and 2.
                            For a = 3 To 4
                                l1_t(a).BringToFront()
                            Next
                            bx = {0}
                            bxcolsx = {PictureBoxSizeMode.StretchImage}
                            cy = {20}
                            cx = {2}
                            ' Bars start at x 85, 15 to the right of the labels, with the same 300
                            ' as second argument, and are raised afterwards through lin_t.
                            px = calc_posx(85, 300, 1, 2)
                            py = calc_posy(300, 250, 1, 2)
                            bxcoldx = {mag_imm_picturebox(88).image}
                            p_sh(cx, cy, px, py, bxcoldx, bxcolsx, bx)
                            For a = 1 To 4
                                lin_t(a).bringtoFront()
                            Next
                            MainForm.inizio.Text = ""
                            MainForm.inizio.Enabled = False
                            MainForm.ok.Visible = True
                            MainForm.ok.Enabled = True
                            MainForm.ok.Focus()
                            sotto_es = 2
                        End If
                    Case 2
                        Dim mbut = memorizza(, , , , , , , , , , , True)
                        Dim rt = memorizza(, , , , , , , , , , , , , True)
                        Dim ctl = memorizza(, , , , , , , , True)
                        Dim sx = memorizza(, , , , , , , True)
                        If mbut = "f" Then
                            If rt = "mousemove" Then
                                If MainForm.Controls.Item(ctl).tag = "marcato" Then
                                    If sx = MouseButtons.Left Then
                                        MainForm.Controls.Item(ctl).BackColor = Color.Magenta
                                    End If
                                    If sx = MouseButtons.Right Then
                                        MainForm.Controls.Item(ctl).BackColor = Color.White
                                    End If
                                End If
                            End If
                        End If
                        If mbut = "ok" Then

                            ' co2 counts Magenta squares on the tenths board (l2_t 1 to 10) and
                            ' co3 on the hundredths board (l3_t 1 to 100). esito starts False, and
                            ' only the exact pair of counts sets it.
                            Dim co2 = 0
                            Dim co3 = 0
                            Dim esito = False
                            For a = 1 To 10
                                If l2_t(a).backcolor = Color.Magenta Then co2 = co2 + 1
                            Next
                            For a = 1 To 100
                                If l3_t(a).backcolor = Color.Magenta Then co3 = co3 + 1
                            Next
                            ' One square on the tenths board (1/10) and one square on the
                            ' hundredths board (1/100). Squares coloured anywhere else add to
                            ' these counts and fail the check.
                            If co2 = 1 And co3 = 1 Then esito = True

                            ' Any other pair of counts, for example 2 tenths and 1 hundredth,
                            ' calls errore and leaves the colours for the pupil to correct.
                            If esito = False Then errore()
                            If esito = True Then
                                esatto()
                                p_inizio(3, True)
                            End If
                        End If
                    Case 3
                        Dim np = memorizza(, , , , , , , , , , , True)
                        If np = "inizio" Then
                            fine()
                        End If
                End Select
            ' Question part. It builds no squares and has no 'ok' check of its own; the answers go
            ' through attiva_scrivi.att_scrivi_tab_mezzo_t_6.
            Case 2
                Select Case sotto_es
                    Case 1
                        Dim np = memorizza(, , , , , , , , , , , True)
                        If np = "inizio" Then
                            Dim t1 As Object = "Rispondi alle domande dei cartellini gialli."
                            ' t2 takes the value spieg_scrivi_tab_mezzo_t_6 instead of the
                            ' colouring help used in part 1.
                            Dim t2 = spieg_scrivi_tab_mezzo_t_6

                            p_cons8(t1, 95, 14, 12, 9, True, t2, 1)

                            Dim q(3), fx
                            q(0) = "How many tenths are needed to make a whole?     .."
                            q(1) = "How many hundredths are needed to make a whole?  .."
                            q(2) = "Is the part you colored on the left board greater or smaller than the part you colored on the right board? It is ..."
                            q(3) = "So, which of the two fractions is greater? The one on the right or the one on the left? The one on ..."
                            fx = {550}
                            ' fnt and sizes have one entry per card. The two longer questions,
                            ' cards 3 and 4, get 50 in fnt and get 10 and 12 in sizes.
                            Dim fnt = {30, 30, 50, 50}
                            Dim px, py, co, sizes
                            ' 4 times 1 gives one position per card, from x 1 and y 330, with 68
                            ' and 70 as the second arguments.
                            px = calc_posx(1, 68, 4, 1)
                            py = calc_posy(330, 70, 4, 1)
                            co = {Color.Yellow}
                            Dim testile
                            testile = q
                            sizes = {12, 12, 10, 12}
                            p_t_7_bis(fnt, fx, px, py, testile, sizes, co)

                            Dim lre
                            ' Expected answers for the four cards, in q order. The tenths board
                            ' gives 1/10 and the hundredths board gives 1/100, so the answers are
                            ' 10 and 100 parts to a whole, the left board is greater, and the left
                            ' fraction is greater.
                            lre = {"10", "100", "greater", "left"}
                            ' One entry per card in ls, res and ss as well. All four arrays must
                            ' grow or shrink together with q.
                            Dim ls = {1, 2, 3, 4}
                            Dim tp = tt
                            Dim res = {"", "", "", ""}
                            Dim ss = {2, 2, 3, 3}

                            ' The answer tables and True are passed once, on the 'inizio' value.
                            ' This branch leaves sotto_es as it is.
                            attiva_scrivi.att_scrivi_tab_mezzo_t_6(lre, ls, tp, res, ss, True)

                        End If
                    ' Once sotto_es is past 1, every event goes to the same routine with zero
                    ' arguments instead of the answer tables.
                    Case Is > 1
                        attiva_scrivi.att_scrivi_tab_mezzo_t_6(0, 0, 0, 0, 0, 0)
                End Select
        End Select

    End Sub

    ''' <summary>
    ''' Exercise 5: the same two boards as exercise 4, this time labelled 1/10 and 10/100, followed
    ''' by questions on equal fractions.
    ''' </summary>
    Private Sub esercizio05()
        ' Two parts, as eserc(5) is 2, built in the same way as exercise 4.
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        Dim np = memorizza(, , , , , , , , , , , True)
                        If np = "inizio" Then
                            Dim t1 As Object = "Color the part of the board indicated by the decimal fraction written below these two boards. When you are finished, press 'Enter'."
                            Dim t2 As Object = "To color the squares, move the pointer over them while holding down the left mouse button. To remove the color, hold down the right button."
                            prep_cons.p_cons8(t1, 95, 14, 12, 9, True, t2, 1)
                            Dim sing1 = 20
                            Dim top = 130
                            Dim font_piccolo = 1
                            Dim height As Object = 1
                            Dim dx = 150
                            Dim dy = 15
                            Dim ddx = 180
                            Dim ddy = 250
                            Dim fzo = 0
                            Dim coloreb As Object = Color.Red
                            ' Same two-board layout as exercise 4: the tenths board in l2_t 1 to
                            ' 10 at sing1 20, and the hundredths board in l3_t 1 to 100 at sing1
                            ' 320.
                            prep_fraz.p_tavolette_dec(sing1, top, font_piccolo, height, dx, dy, ddx, ddy, fzo, coloreb)

                            For a = 1 To 10
                                l2_t(a).Enabled = False
                            Next
                            For a = 1 To 10
                                l2_t(a).BringToFront()
                            Next
                            For a = 1 To 10
                                l2_t(a).Tag = "marcato"
                            Next

                            sing1 = 320
                            top = 130
                            font_piccolo = 1
                            height = 1
                            dx = 15
                            dy = 15
                            ddx = 180
                            ddy = 250
                            fzo = 0
                            coloreb = Color.Red
                            prep_fraz.p_tavolette_cent(sing1, top, font_piccolo, height, dx, dy, ddx, ddy, fzo, coloreb)

                            For a = 1 To 100
                                l3_t(a).Enabled = False
                            Next
                            For a = 1 To 100
                                l3_t(a).BringToFront()
                            Next
                            For a = 1 To 100
                                l3_t(a).Tag = "marcato"
                            Next

                            Dim cx As Object = {30}
                            Dim cy As Object = {50}
                            ' Numerators 1 and 10 over the denominators 10 and 100, so the boards
                            ' read 1/10 and 10/100, which are the counts 1 and 10 that step 2
                            ' requires.
                            Dim text As Object = {"1", "10"}
                            Dim px, py
                            px = calc_posx(70, 300, 1, 2)
                            py = calc_posy(280, 250, 1, 2)
                            Dim fonts As Object = {New Font("arial", (14 * rsh), FontStyle.Bold)}
                            Dim ca As Object = {2}
                            Dim bx, bxcolsx, bxcoldx
                            bx = {0}
                            bxcolsx = {Color.Black}
                            bxcoldx = {Color.White}
                            p_l1_11(cx, cy, text, px, py, fonts, ca, bx, bxcolsx, bxcoldx)

                            cx = {30}
                            cy = {50}
                            text = {"10", "100"}
                            px = calc_posx(70, 300, 1, 2)
                            py = calc_posy(300, 250, 1, 2)
                            fonts = {New Font("arial", (14 * rsh), FontStyle.Bold)}
                            ca = {2}
                            bx = {0}
                            bxcolsx = {Color.Black}
                            bxcoldx = {Color.White}
                            p_l1_11(cx, cy, text, px, py, fonts, ca, bx, bxcolsx, bxcoldx)

                            For a = 3 To 4
                                l1_t(a).BringToFront()
                            Next
                            bx = {0}
                            bxcolsx = {PictureBoxSizeMode.StretchImage}
                            cy = {20}
                            cx = {2}
                            px = calc_posx(85, 300, 1, 2)
                            py = calc_posy(300, 250, 1, 2)
                            bxcoldx = {mag_imm_picturebox(88).image}
                            p_sh(cx, cy, px, py, bxcoldx, bxcolsx, bx)
                            For a = 1 To 4
                                lin_t(a).bringtoFront()
                            Next
                            MainForm.inizio.Text = ""
                            MainForm.inizio.Enabled = False
                            MainForm.ok.Visible = True
                            MainForm.ok.Enabled = True
                            MainForm.ok.Focus()
                            sotto_es = 2
                        End If
                    Case 2
                        Dim mbut = memorizza(, , , , , , , , , , , True)
                        Dim rt = memorizza(, , , , , , , , , , , , , True)
                        Dim ctl = memorizza(, , , , , , , , True)
                        Dim sx = memorizza(, , , , , , , True)
                        If mbut = "f" Then
                            If rt = "mousemove" Then
                                If MainForm.Controls.Item(ctl).tag = "marcato" Then
                                    If sx = MouseButtons.Left Then
                                        MainForm.Controls.Item(ctl).BackColor = Color.Magenta
                                    End If
                                    If sx = MouseButtons.Right Then
                                        MainForm.Controls.Item(ctl).BackColor = Color.White
                                    End If
                                End If
                            End If
                        End If
                        ' Same counting as exercise 4. Only the hundredths target differs, 10
                        ' instead of 1, so colouring 9 or 11 hundredths calls errore.
                        If mbut = "ok" Then
                            Dim co2 = 0
                            Dim co3 = 0
                            Dim esito = False
                            For a = 1 To 10
                                If l2_t(a).backcolor = Color.Magenta Then co2 = co2 + 1
                            Next
                            For a = 1 To 100
                                If l3_t(a).backcolor = Color.Magenta Then co3 = co3 + 1
                            Next
                            ' 1/10 on the tenths board and 10/100 on the hundredths board, so both
                            ' colour the same area.
                            If co2 = 1 And co3 = 10 Then esito = True
                            If esito = False Then errore()
                            If esito = True Then
                                esatto()
                                p_inizio(3, True)
                            End If
                        End If
                    Case 3
                        Dim np = memorizza(, , , , , , , , , , , True)
                        If np = "inizio" Then
                            fine()
                        End If
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        Dim np = memorizza(, , , , , , , , , , , True)
                        If np = "inizio" Then
                            Dim t1 As Object = "Answer the questions on the yellow cards."
                            Dim t2 = spieg_scrivi_tab_mezzo_t_6
                            p_cons8(t1, 95, 14, 12, 9, True, t2, 1)

                            Dim q(3), fx
                            ' Four comparison questions. The first two ask about the boards
                            ' coloured in part 1, and the last two give their own numbers.
                            q(0) = "Is the colored part on the left board greater, smaller, or equal to the one on the right? It is ..."
                            q(1) = "So, is the fraction on the left greater, equal, or smaller than the one on the right? It is ..."
                            q(2) = "Is 2 tenths greater, equal, or smaller than 15 hundredths? It is ..."
                            q(3) = "Is 3 tenths greater, equal, or smaller than 30 hundredths? It is ..."
                            fx = {550}
                            ' fnt is 50 for every card, and sizes has a single entry, 12, where
                            ' exercise 4 gives one size per card.
                            Dim fnt = {50, 50, 50, 50}
                            Dim px, py, co, sizes
                            px = calc_posx(1, 68, 4, 1)
                            py = calc_posy(330, 70, 4, 1)
                            co = {Color.Yellow}
                            Dim testile
                            testile = q
                            sizes = {12}
                            p_t_7_bis(fnt, fx, px, py, testile, sizes, co)

                            Dim lre
                            ' Worked answers: 1/10 = 10/100 for the first two cards, 2/10 = 20/100
                            ' > 15/100, and 3/10 = 30/100.
                            lre = {"equal", "equal", "greater", "equal"}
                            ' ls numbers the cards 1 to 4, and res has one empty string per card.
                            Dim ls = {1, 2, 3, 4}
                            Dim tp = tt
                            Dim res = {"", "", "", ""}
                            ' ss is 3 for every card here. Exercise 4 uses 2 for its two numeric
                            ' answers and 3 for its word answers.
                            Dim ss = {3, 3, 3, 3}

                            attiva_scrivi.att_scrivi_tab_mezzo_t_6(lre, ls, tp, res, ss, True)
                        End If
                    ' Case > 1 is the same test as Case Is > 1 in the other exercises, because
                    ' Visual Basic reads a bare comparison in a Case clause as an Is test.
                    Case > 1
                        attiva_scrivi.att_scrivi_tab_mezzo_t_6(0, 0, 0, 0, 0, 0)
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Exercise 6: three hundred-square boards labelled 1/10, 3/10 and 7/10. Each must be coloured
    ''' in hundredths, at 10 squares per tenth.
    ''' </summary>
    Private Sub esercizio06()
        ' Two parts, as eserc(6) is 2.
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        Dim np = memorizza(, , , , , , , , , , , True)
                        If np = "inizio" Then
                            Dim t1 As Object = "Color the part indicated by the fraction. Remember that 1 tenth is equal to 10 hundredths, that is, one whole row of the board."
                            Dim t2 As Object = "To color the squares, move the pointer over them while holding down the left mouse button. To remove the color, hold down the right button."
                            prep_cons.p_cons8(t1, 95, 14, 12, 9, True, t2, 1)
                            ' Three hundredths boards from p_tavolette_cent, with exercise 3's
                            ' values except height, which is 1 here where exercise 3 passes 2.
                            Dim sing1 = 20
                            Dim top = 130
                            Dim font_piccolo = 3
                            Dim height As Object = 1
                            Dim dx = 15
                            Dim dy = 15
                            Dim ddx = 180
                            Dim ddy = 250
                            Dim fzo = 0
                            Dim coloreb As Object = Color.Red
                            prep_fraz.p_tavolette_cent(sing1, top, font_piccolo, height, dx, dy, ddx, ddy, fzo, coloreb)

                            ' 300 is three boards of 100 squares each.
                            For a = 1 To 300
                                l3_t(a).Enabled = False
                            Next
                            For a = 1 To 300
                                l3_t(a).BringToFront()
                            Next
                            For a = 1 To 300
                                l3_t(a).Tag = "marcato"
                            Next

                            Dim cx As Object = {30}
                            Dim cy As Object = {50}
                            ' Numerators 1, 3 and 7 over 10, although each board has 100 squares.
                            ' The pupil converts, and lst in step 2 holds the converted counts.
                            Dim text As Object = {"1", "3", "7"}
                            Dim px, py
                            ' 1 times 3 gives three positions, one per board, with the same x and
                            ' y values as exercise 2.
                            px = calc_posx(70, 180, 1, 3)
                            py = calc_posy(280, 250, 1, 3)
                            Dim fonts As Object = {New Font("arial", (14 * rsh), FontStyle.Bold)}
                            Dim ca As Object = {2}
                            Dim bx, bxcolsx, bxcoldx
                            bx = {0}
                            bxcolsx = {Color.Black}
                            bxcoldx = {Color.White}
                            p_l1_11(cx, cy, text, px, py, fonts, ca, bx, bxcolsx, bxcoldx)

                            cx = {30}
                            cy = {50}
                            text = {"10", "10", "10"}
                            px = calc_posx(70, 180, 1, 3)
                            py = calc_posy(300, 250, 1, 3)
                            fonts = {New Font("arial", (14 * rsh), FontStyle.Bold)}
                            ca = {2}
                            bx = {0}
                            bxcolsx = {Color.Black}
                            bxcoldx = {Color.White}
                            p_l1_11(cx, cy, text, px, py, fonts, ca, bx, bxcolsx, bxcoldx)

                            ' Denominators are l1_t 4 to 6, after the three numerators.
                            For a = 4 To 6
                                l1_t(a).BringToFront()
                            Next
                            bx = {0}
                            bxcolsx = {PictureBoxSizeMode.StretchImage}
                            cy = {20}
                            cx = {2}
                            px = calc_posx(85, 180, 1, 3)
                            py = calc_posy(300, 250, 1, 3)
                            bxcoldx = {mag_imm_picturebox(88).image}
                            p_sh(cx, cy, px, py, bxcoldx, bxcolsx, bx)
                            For a = 1 To 3
                                lin_t(a).bringtoFront()
                            Next
                            MainForm.inizio.Text = ""
                            MainForm.inizio.Enabled = False
                            MainForm.ok.Visible = True
                            MainForm.ok.Enabled = True
                            MainForm.ok.Focus()
                            sotto_es = 2
                        End If
                    Case 2
                        Dim mbut = memorizza(, , , , , , , , , , , True)
                        Dim rt = memorizza(, , , , , , , , , , , , , True)
                        Dim ctl = memorizza(, , , , , , , , True)
                        Dim sx = memorizza(, , , , , , , True)
                        If mbut = "f" Then
                            If rt = "mousemove" Then
                                If MainForm.Controls.Item(ctl).tag = "marcato" Then
                                    If sx = MouseButtons.Left Then
                                        MainForm.Controls.Item(ctl).BackColor = Color.Magenta
                                    End If
                                    If sx = MouseButtons.Right Then
                                        MainForm.Controls.Item(ctl).BackColor = Color.White
                                    End If
                                End If
                            End If
                        End If
                        If mbut = "ok" Then
                            ' Each entry is the matching label times 10. For example, 3/10 needs
                            ' 30 squares coloured.
                            Dim lst() As Object = {"10", "30", "70"}
                            Dim cor = 0
                            Dim num = 0
                            ' Example: the second board (b = 1) is l3_t 101 to 200 and passes with
                            ' exactly 30 Magenta squares. Only the count matters, so any 30
                            ' squares pass, whether or not they form the three rows the hint
                            ' describes.
                            For b = 0 To UBound(lst)
                                For a = 1 To 100
                                    If l3_t(b * 100 + a).BackColor = Color.Magenta Then cor = cor + 1
                                Next
                                If CStr(cor) = CStr(lst(b)) Then
                                    num = num + 1
                                    cor = 0
                                End If
                            Next
                            If num <> UBound(lst) + 1 Then errore()
                            If num = UBound(lst) + 1 Then
                                esatto()
                                p_inizio(3, True)
                            End If

                        End If
                    Case 3
                        Dim np = memorizza(, , , , , , , , , , , True)
                        If np = "inizio" Then
                            fine()
                        End If

                End Select
            ' Question part: it asks how many hundredths each tenths label needed in part 1.
            Case 2
                Select Case sotto_es
                    Case 1
                        Dim np = memorizza(, , , , , , , , , , , True)
                        If np = "inizio" Then
                            Dim t1 As Object = "Answer the questions on the yellow cards."
                            Dim t2 = spieg_scrivi_tab_mezzo_t_6
                            prep_cons.p_cons8(t1, 95, 14, 12, 9, True, t2, 1)
                            ' q(2) gives three cards, indices 0 to 2, and fnt, lre, ls, res and ss
                            ' each have three entries to match.
                            Dim q(2), fx
                            q(0) = "To color 1 tenth, how many hundredths did you have to color? .."
                            q(1) = "To color 3 tenths, how many hundredths did you have to color? .."
                            q(2) = "To color 7 tenths, how many hundredths did you have to color? .."
                            fx = {550}
                            Dim fnt = {50, 50, 50}
                            Dim px, py, co, sizes
                            ' 3 times 1 positions, one per card, from the same first values as the
                            ' four cards of exercises 4 and 5.
                            px = calc_posx(1, 68, 3, 1)
                            py = calc_posy(330, 70, 3, 1)
                            co = {Color.Yellow}
                            Dim testile
                            testile = q
                            sizes = {12}
                            p_t_7_bis(fnt, fx, px, py, testile, sizes, co)

                            Dim lre
                            ' Hundredths coloured in part 1, in card order: 1, 3 and 7 tenths give
                            ' 10, 30 and 70.
                            lre = {"10", "30", "70"}
                            Dim ls = {1, 2, 3}
                            Dim tp = tt
                            Dim res = {"", "", ""}
                            Dim ss = {2, 2, 2}

                            attiva_scrivi.att_scrivi_tab_mezzo_t_6(lre, ls, tp, res, ss, True)
                        End If
                    Case Is > 1
                        attiva_scrivi.att_scrivi_tab_mezzo_t_6(0, 0, 0, 0, 0, 0)
                End Select
        End Select


    End Sub

    ''' <summary>
    ''' Exercise 7: three ten-part boards labelled 10/100, 40/100 and 60/100. Each must be coloured
    ''' in tenths, at one part per 10 hundredths.
    ''' </summary>
    Private Sub esercizio07()
        ' Two parts, as eserc(7) is 2. This is the reverse of exercise 6: hundredths labels placed
        ' on tenths boards.
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        Dim np = memorizza(, , , , , , , , , , , True)
                        If np = "inizio" Then
                            Dim t1 As Object = "Color the part indicated by the fraction. Remember that 10 hundredths is equal to 1 tenth, that is, one whole strip of the board."
                            Dim t2 As Object = "To color the squares, move the pointer over them while holding down the left mouse button. To remove the color, hold down the right button."
                            prep_cons.p_cons8(t1, 95, 14, 12, 9, True, t2, 1)
                            ' Three tenths boards from p_tavolette_dec, with exercise 2's values
                            ' except height, which is 1 instead of 2.
                            Dim sing1 = 20
                            Dim top = 130
                            Dim font_piccolo = 3
                            Dim height As Object = 1
                            Dim dx = 150
                            Dim dy = 15
                            Dim ddx = 180
                            Dim ddy = 250
                            Dim fzo = 0
                            Dim coloreb As Object = Color.Red
                            prep_fraz.p_tavolette_dec(sing1, top, font_piccolo, height, dx, dy, ddx, ddy, fzo, coloreb)

                            ' 30 is three boards of 10 parts each.
                            For a = 1 To 30
                                l2_t(a).Enabled = False
                            Next
                            For a = 1 To 30
                                l2_t(a).BringToFront()
                            Next
                            For a = 1 To 30
                                l2_t(a).Tag = "marcato"
                            Next

                            Dim cx As Object = {30}
                            Dim cy As Object = {50}
                            ' Numerators over 100 on ten-part boards. Each is ten times the count
                            ' that lst in step 2 expects.
                            Dim text As Object = {"10", "40", "60"}
                            Dim px, py
                            px = calc_posx(70, 180, 1, 3)
                            py = calc_posy(280, 250, 1, 3)
                            Dim fonts As Object = {New Font("arial", (14 * rsh), FontStyle.Bold)}
                            Dim ca As Object = {2}
                            Dim bx, bxcolsx, bxcoldx
                            bx = {0}
                            bxcolsx = {Color.Black}
                            bxcoldx = {Color.White}
                            p_l1_11(cx, cy, text, px, py, fonts, ca, bx, bxcolsx, bxcoldx)

                            cx = {30}
                            cy = {50}
                            text = {"100", "100", "100"}
                            px = calc_posx(70, 180, 1, 3)
                            py = calc_posy(300, 250, 1, 3)
                            fonts = {New Font("arial", (14 * rsh), FontStyle.Bold)}
                            ca = {2}
                            bx = {0}
                            bxcolsx = {Color.Black}
                            bxcoldx = {Color.White}
                            p_l1_11(cx, cy, text, px, py, fonts, ca, bx, bxcolsx, bxcoldx)

                            ' Denominators are l1_t 4 to 6.
                            For a = 4 To 6
                                l1_t(a).BringToFront()
                            Next
                            bx = {0}
                            bxcolsx = {PictureBoxSizeMode.StretchImage}
                            cy = {20}
                            cx = {2}
                            px = calc_posx(85, 180, 1, 3)
                            py = calc_posy(300, 250, 1, 3)
                            bxcoldx = {mag_imm_picturebox(88).image}
                            p_sh(cx, cy, px, py, bxcoldx, bxcolsx, bx)
                            For a = 1 To 3
                                lin_t(a).bringtoFront()
                            Next
                            MainForm.inizio.Text = ""
                            MainForm.inizio.Enabled = False
                            MainForm.ok.Visible = True
                            MainForm.ok.Enabled = True
                            MainForm.ok.Focus()
                            sotto_es = 2
                        End If
                    Case 2
                        Dim mbut = memorizza(, , , , , , , , , , , True)
                        Dim rt = memorizza(, , , , , , , , , , , , , True)
                        Dim ctl = memorizza(, , , , , , , , True)
                        Dim sx = memorizza(, , , , , , , True)
                        Dim numero = 30
                        If mbut = "f" Then
                            If rt = "mousemove" Then
                                If MainForm.Controls.Item(ctl).tag = "marcato" Then
                                    If sx = MouseButtons.Left Then
                                        MainForm.Controls.Item(ctl).BackColor = Color.Magenta
                                    End If
                                    If sx = MouseButtons.Right Then
                                        MainForm.Controls.Item(ctl).BackColor = Color.White
                                    End If
                                End If
                            End If
                        End If
                        If mbut = "ok" Then
                            ' Each entry is the matching label divided by 10. For example, 40/100
                            ' needs 4 parts coloured.
                            Dim lst() As Object = {"1", "4", "6"}
                            Dim cor = 0
                            Dim num = 0
                            ' Example: the second board (b = 1) is l2_t 11 to 20 and needs exactly
                            ' 4 Magenta parts for 40/100.
                            For b = 0 To UBound(lst)
                                For a = 1 To 10
                                    If l2_t(b * 10 + a).BackColor = Color.Magenta Then cor = cor + 1
                                Next
                                If CStr(cor) = CStr(lst(b)) Then
                                    num = num + 1
                                    cor = 0
                                End If
                            Next
                            If num <> UBound(lst) + 1 Then errore()
                            If num = UBound(lst) + 1 Then
                                esatto()
                                p_inizio(3, True)
                            End If

                        End If

                    Case 3
                        Dim np = memorizza(, , , , , , , , , , , True)
                        If np = "inizio" Then
                            fine()
                        End If


                End Select
            ' Question part: it asks how many tenths matched each hundredths label.
            Case 2
                Select Case sotto_es
                    Case 1
                        Dim np = memorizza(, , , , , , , , , , , True)
                        If np = "inizio" Then
                            Dim t1 As Object = "Answer the questions on the yellow cards."
                            Dim t2 = spieg_scrivi_tab_mezzo_t_6
                            prep_cons.p_cons8(t1, 95, 14, 12, 9, True, t2, 1)
                            ' Three cards, q(0) to q(2), with three entries in each answer array
                            ' below.
                            Dim q(2), fx
                            q(0) = "To color 10 hundredths, how many tenths did you have to color? .."
                            q(1) = "To color 40 hundredths, how many tenths did you have to color? .."
                            q(2) = "To color 60 hundredths, how many tenths did you have to color? .."
                            fx = {550}
                            Dim fnt = {50, 50, 50}
                            Dim px, py, co, sizes
                            px = calc_posx(1, 68, 3, 1)
                            py = calc_posy(330, 70, 3, 1)
                            co = {Color.Yellow}
                            Dim testile
                            testile = q
                            sizes = {12}
                            p_t_7_bis(fnt, fx, px, py, testile, sizes, co)

                            Dim lre
                            ' Tenths coloured in part 1, in card order: 10, 40 and 60 hundredths
                            ' give 1, 4 and 6.
                            lre = {"1", "4", "6"}
                            Dim ls = {1, 2, 3}
                            Dim tp = tt
                            Dim res = {"", "", ""}
                            Dim ss = {2, 2, 2}

                            attiva_scrivi.att_scrivi_tab_mezzo_t_6(lre, ls, tp, res, ss, True)
                        End If
                    Case Is > 1
                        attiva_scrivi.att_scrivi_tab_mezzo_t_6(0, 0, 0, 0, 0, 0)
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Exercise 8: twelve pairs of a fraction over 10 and a fraction over 100, compared with a sign
    ''' typed on a card. The boards are there only to help the pupil and are not checked.
    ''' </summary>
    Private Sub esercizio08()
        ' One part only, as eserc(8) is 1. No step here counts colours or calls fine.
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        Dim np = memorizza(, , , , , , , , , , , True)
                        If np = "inizio" Then
                            Dim t1 As Object = "Compare the pairs of fractions written below the boards and insert the greater‑than, less‑than, or equal sign. The first three have already been completed. The two boards have been placed to help you compare the fractions if you need it."
                            Dim t2 As Object = "Press 'Enter' after inserting the appropriate sign."
                            p_cons8(t1, 95, 14, 12, 9, True, t2, 1)
                            Dim sing1 = 20
                            Dim top = 130
                            Dim font_piccolo = 1
                            Dim height As Object = 1
                            Dim dx = 150
                            Dim dy = 15
                            Dim ddx = 180
                            Dim ddy = 250
                            Dim fzo = 0
                            Dim coloreb As Object = Color.Red
                            ' The tenths and hundredths boards are the same as in exercises 4 and
                            ' 5, left at sing1 20 and right at 320. They stay paintable because
                            ' their squares are tagged below.
                            prep_fraz.p_tavolette_dec(sing1, top, font_piccolo, height, dx, dy, ddx, ddy, fzo, coloreb)

                            For a = 1 To 10
                                l2_t(a).Enabled = False
                            Next
                            For a = 1 To 10
                                l2_t(a).BringToFront()
                            Next
                            For a = 1 To 10
                                l2_t(a).Tag = "marcato"
                            Next

                            sing1 = 320
                            top = 130
                            font_piccolo = 1
                            height = 1
                            dx = 15
                            dy = 15
                            ddx = 180
                            ddy = 250
                            fzo = 0
                            coloreb = Color.Red
                            prep_fraz.p_tavolette_cent(sing1, top, font_piccolo, height, dx, dy, ddx, ddy, fzo, coloreb)

                            For a = 1 To 100
                                l3_t(a).Enabled = False
                            Next
                            For a = 1 To 100
                                l3_t(a).BringToFront()
                            Next
                            For a = 1 To 100
                                l3_t(a).Tag = "marcato"
                            Next

                            ' Four label calls build twelve fractions over 10 and twelve over 100.
                            ' cx is 25 and the font is 12 times rsh, against 30 and 14 in earlier
                            ' exercises, and the back colour is Transparent instead of White.
                            Dim cx As Object = {25}
                            Dim cy As Object = {40}
                            ' The twelve numerators over 10, in the same order as the twelve
                            ' numerators over 100 below. Entry i of each array forms the pair that
                            ' card i compares.
                            Dim text As Object = {"2", "3", "4", "2", "3", "5", "1", "3", "7", "6", "7", "7"}
                            Dim px, py
                            ' The pair 4 and 3 gives twelve positions. Numerators over 10 start at
                            ' x 20 and numerators over 100 at x 70, both at y 280, and the
                            ' denominators use the same x values at y 300.
                            px = calc_posx(20, 200, 4, 3)
                            py = calc_posy(280, 80, 4, 3)
                            Dim fonts As Object = {New Font("arial", (12 * rsh), FontStyle.Bold)}
                            Dim ca As Object = {2}
                            Dim bx, bxcolsx, bxcoldx
                            bx = {0}
                            bxcolsx = {Color.Black}
                            bxcoldx = {Color.Transparent}
                            p_l1_11(cx, cy, text, px, py, fonts, ca, bx, bxcolsx, bxcoldx)

                            cx = {25}
                            cy = {40}
                            ' Numerators over 100, in card order, pairing with the tenths
                            ' numerators above: 2/10 with 12/100, 3/10 with 50/100, and so on.
                            text = {"12", "50", "40", "3", "29", "50", "1", "32", "80", "6", "70", "8"}
                            px = calc_posx(70, 200, 4, 3)
                            py = calc_posy(280, 80, 4, 3)
                            fonts = {New Font("arial", (12 * rsh), FontStyle.Bold)}
                            ca = {2}
                            bx = {0}
                            bxcolsx = {Color.Black}
                            bxcoldx = {Color.Transparent}
                            p_l1_11(cx, cy, text, px, py, fonts, ca, bx, bxcolsx, bxcoldx)

                            cx = {25}
                            cy = {40}
                            text = {"10", "10", "10", "10", "10", "10", "10", "10", "10", "10", "10", "10"}
                            px = calc_posx(20, 200, 4, 3)
                            py = calc_posy(300, 80, 4, 3)
                            fonts = {New Font("arial", (12 * rsh), FontStyle.Bold)}
                            ca = {2}
                            bx = {0}
                            bxcolsx = {Color.Black}
                            bxcoldx = {Color.Transparent}
                            p_l1_11(cx, cy, text, px, py, fonts, ca, bx, bxcolsx, bxcoldx)

                            ' The four calls above filled l1_t 1 to 12, 13 to 24, 25 to 36 and 37
                            ' to 48. This loop brings forward the denominators over 10.
                            For a = 25 To 36
                                l1_t(a).BringToFront()
                            Next

                            cx = {25}
                            cy = {40}
                            text = {"100", "100", "100", "100", "100", "100", "100", "100", "100", "100", "100", "100"}
                            px = calc_posx(70, 200, 4, 3)
                            py = calc_posy(300, 80, 4, 3)
                            fonts = {New Font("arial", (12 * rsh), FontStyle.Bold)}
                            ca = {2}
                            bx = {0}
                            bxcolsx = {Color.Black}
                            bxcoldx = {Color.Transparent}
                            p_l1_11(cx, cy, text, px, py, fonts, ca, bx, bxcolsx, bxcoldx)

                            ' Denominators over 100, the fourth block of twelve.
                            For a = 37 To 48
                                l1_t(a).BringToFront()
                            Next

                            bx = {0}
                            bxcolsx = {PictureBoxSizeMode.StretchImage}
                            cy = {20}
                            cx = {2}
                            ' Bars under the tenths labels start at x 30, and in the second call
                            ' the bars under the hundredths labels start at x 80, both at y 300
                            ' like the denominators.
                            px = calc_posx(30, 200, 4, 3)
                            py = calc_posy(300, 80, 4, 3)
                            bxcoldx = {mag_imm_picturebox(88).image}
                            p_sh(cx, cy, px, py, bxcoldx, bxcolsx, bx)
                            For a = 1 To 12
                                lin_t(a).bringtoFront()
                            Next

                            bx = {0}
                            bxcolsx = {PictureBoxSizeMode.StretchImage}
                            cy = {20}
                            cx = {2}
                            px = calc_posx(80, 200, 4, 3)
                            py = calc_posy(300, 80, 4, 3)
                            bxcoldx = {mag_imm_picturebox(88).image}
                            p_sh(cx, cy, px, py, bxcoldx, bxcolsx, bx)
                            ' The second call to p_sh continues the numbering of lin_t after the
                            ' 12 bars of the first call.
                            For a = 13 To 24
                                lin_t(a).bringtoFront()
                            Next

                            ' Sign cards sit at x 52, between the tenths labels at 20 and the
                            ' hundredths labels at 70, and at y 288, between the numerators at 280
                            ' and the denominators at 300.
                            cy = {25}
                            cx = {25}
                            px = calc_posx(52, 200, 4, 3)
                            py = calc_posy(288, 80, 4, 3)
                            ' The first three entries are the solved examples. They check as
                            ' 20/100 > 12/100, 30/100 < 50/100 and 40/100 = 40/100. The nine empty
                            ' strings are the cards the pupil fills in.
                            text = {">", "<", "=", "", "", "", "", "", "", "", "", ""}
                            fonts = {New Font("arial", (14 * rsh), FontStyle.Bold)}
                            Dim coso = {Color.Yellow}
                            bxcoldx = {Color.Black}
                            p_t7(cx, cy, text, px, py, coso, bxcoldx, fonts)

                            ' The twelve cards are t7_t 1 to 12, raised here above the boards and
                            ' labels.
                            For a = 1 To 12
                                t7_t(a).bringtoFront()
                            Next

                            ' Card numbers start at 4 because cards 1 to 3 are already filled with
                            ' ">", "<" and "=". numimgz and misure must keep the same length and
                            ' order: misure(i) is the sign expected on card numimgz(i).
                            Dim numimgz = {4, 5, 6, 7, 8, 9, 10, 11, 12}
                            ' Expected signs for cards 4 to 12, in card order. Each card pairs the
                            ' tenths label and the hundredths label with the same index. For
                            ' example, card 4 is 2/10 against 3/100, which is 20 against 3
                            ' hundredths, so ">". Card 8 is 3/10 against 32/100, so "<". Card 11
                            ' is 7/10 against 70/100, so "=".
                            Dim misure = {">", ">", "=", ">", "<", "<", ">", "=", ">"}
                            ' The other cards check the same way: card 5 is 30 against 29
                            ' hundredths, so ">"; card 6 is 50 against 50, "="; card 7 is 10
                            ' against 1, ">"; card 9 is 70 against 80, "<"; card 10 is 60 against
                            ' 6, ">"; card 12 is 70 against 8, ">".
                            attiva_scrivi.att_scrivi_tab_t_3(misure, numimgz, t7_t, True)
                        End If
                    ' The sign table is passed again on every later sotto_es value up to 5, with
                    ' the same two arrays as in the setup. Any change to the answers must be made
                    ' in both places.
                    Case 2, 3, 4, 5
                        Dim numimgz = {4, 5, 6, 7, 8, 9, 10, 11, 12}
                        Dim misure = {">", ">", "=", ">", "<", "<", ">", "=", ">"}
                        attiva_scrivi.att_scrivi_tab_t_3(misure, numimgz, t7_t, True)

                        ' Colouring still works during these steps, with the same four memorizza
                        ' values and the same tag test as in the colouring exercises, but no step
                        ' here counts the colours.
                        Dim n_p = memorizza(, , , , , , , , , , , True)
                        Dim b_t = memorizza(, , , , , , , , , , , , , True)
                        Dim cd = memorizza(, , , , , , , , True)
                        Dim tgto = memorizza(, , , , , , , True)

                        If n_p = "f" Then
                            If b_t = "mousemove" Then
                                If MainForm.Controls.Item(cd).tag = "marcato" Then
                                    If tgto = MouseButtons.Left Then
                                        MainForm.Controls.Item(cd).BackColor = Color.Magenta
                                    End If
                                    If tgto = MouseButtons.Right Then
                                        MainForm.Controls.Item(cd).BackColor = Color.White
                                    End If
                                End If
                            End If
                        End If


                End Select

        End Select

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
    ''' A visible rit means the exercise sequence is already under way. n_intervento is zeroed and
    ''' scarica_tutto runs before ritorno dispatches to the current exercise.
    ''' </summary>
    Sub inizio()
        ' rit is a control on MainForm, and its Visible property is the only input this routine
        ' tests.
        Select Case MainForm.rit.Visible
            Case False
                ' With rit hidden, no counter is touched and ExercisePresenter.p_schermo handles
                ' the call.
                ExercisePresenter.p_schermo()
            Case True
                n_intervento = 0
                GameHelpers.scarica_tutto()
                ritorno()
        End Select
    End Sub

    ''' <summary>
    ''' Sets up the table of parts and the counters that ritorno and the exercise routines read.
    ''' </summary>
    Sub prep_int()
        ' eserc(n) equals the number of Case branches on ne inside esercizio n. For example,
        ' exercises 4 to 7 have a colouring part and a question part, so they get 2. Exercises 9
        ' to 12 get 0.
        eserc(1) = 1
        eserc(2) = 1
        eserc(3) = 1
        eserc(4) = 2
        eserc(5) = 2
        eserc(6) = 2
        eserc(7) = 2
        eserc(8) = 1
        eserc(9) = 0
        eserc(10) = 0
        eserc(11) = 0
        eserc(12) = 0
        ' 8 is the highest exercise number that has content, and the counter shown on the form is
        ' measured from it.
        ult_eserc = 8
        ' Starting every counter at 1 makes the first dispatch run the setup of part 1 of exercise
        ' 1.
        esercx = 1
        ne = 1
        sotto_es = 1
        sotto_sotto_es = 1
        numi = 0
        ' Called only after the counters and the table of part counts are set.
        ExercisePresenter.prep_intervento()
    End Sub

    ''' <summary>
    ''' Public entry into the private ritorno, so code outside the module can dispatch to the
    ''' current exercise.
    ''' </summary>
    Sub ritorno_int()

        ritorno()
    End Sub

    ''' <summary>
    ''' Called from inizio and ritorno_int. It changes no counter itself, and each exercise reads ne
    ''' and sotto_es to pick its own step.
    ''' </summary>
    Private Sub ritorno()
        ' Shows how many exercises follow the current one. For example, with ult_eserc 8 and
        ' esercx 3 it shows 5, and in the last exercise it shows 0.
        MainForm.conta_es.text = ult_eserc - esercx

        ' An esercx outside 1 to 12 matches no case, and the call does nothing.
        Select Case esercx
            Case 1
                ' Each case calls the routine for exercise esercx with no arguments, so all state
                ' reaches it through module members and form controls.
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
