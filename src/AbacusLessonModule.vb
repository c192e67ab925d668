''' <summary>
''' Runs a lesson of written and abacus division exercises, each a Private Sub that acts as a small
''' state machine over the shared counters ne (step) and sotto_es (substep). prep_int fills eserc
''' with the step count of each exercise, puts esercx, ne and sotto_es at 1 and calls
''' prep_intervento. inizio either calls p_schermo or zeroes n_intervento, calls scarica_tutto and
''' re-enters through ritorno, which shows the remaining exercise count and calls the exercise
''' chosen by esercx. In a step, substep 1 usually waits for the "inizio" action and draws abacuses,
''' labels or a written operation, then hands later substeps to att_spost_im, att_operaz,
''' att_scrivi_tab_mezzo_t_6 or att_niente. A check ends with esatto and p_inizio on success, or
''' with errore and sotto_es set back to 2.
''' </summary>
Module AbacusLessonModule
    ''' <summary>
    ''' 132 : 2 on abacuses only. The method branches on ne and then on sotto_es. Steps 2 and 4 wait
    ''' for a click on an image, steps 3 and 5 for bead moves confirmed with "ok", and step 6 checks
    ''' the typed answers 132, 66 and 0, since 132 : 2 = 66 remainder 0.
    ''' </summary>
    Private Sub esercizio01()
        ' Only ne values 1 to 6 have a case here, which matches eserc(1) = 6 in prep_int. Any
        ' other ne matches no case, so the event passes with no effect. Each call handles one
        ' event at the current position, and any change to ne or sotto_es takes effect on the next
        ' call.
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        ' memorizza is read here and throughout the module with True in one
                        ' argument slot. True in the twelfth slot gives the action name that is
                        ' compared with "inizio", "ok" and "im". True in the fourteenth gives the
                        ' event compared with "mousedown". True in the ninth gives the index t
                        ' used with pt.
                        Dim azione As Object = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                        Dim evento As Object = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)
                        ' Setup runs only on the "inizio" action. Any other action at ne 1,
                        ' sotto_es 1 draws nothing and leaves the substep at 1, so the exercise
                        ' keeps waiting for the start.
                        If azione = "inizio" Then
                            ' Called before any control of this exercise is created, so the
                            ' abacuses, the label and the message below are made after it.
                            GameHelpers.scarica_es()
                            ' The seventh argument is an empty string here. Later steps pass
                            ' spieg_spost_im or spieg_scrivi_tab_t_3 in that slot, alongside the
                            ' same 110, 12, 12, 9, True and final 1.
                            p_cons8("Divide the number represented by the abacus above into two equal parts; that is, move the beads from the abacus into the two lower abacuses, distributing them equally. Before starting, press 'Enter' and then follow the instructions that will appear on this panel.", 110, 12, 12, 9, True, "", 1)

                            ' The top abacus gets the value 132 and the size arguments 100, 100.
                            ' The two lower abacuses get 0 and 80, 80, so they start with no value
                            ' and are the targets of the bead moves in steps 3 and 5. All three
                            ' share the 0.8 factor, which is also the ing_lato value given to the
                            ' exchange images.
                            p_abaco_or3(150, 120, 100, 100, Color.Transparent, 132, 0.8)
                            p_abaco_or3(5, 270, 80, 80, Color.Transparent, 0, 0.8)
                            p_abaco_or3(280, 270, 80, 80, Color.Transparent, 0, 0.8)

                            ' The label text "132" repeats the number passed to the top abacus.
                            ' The instructions and the step 6 answers are also written for 132, so
                            ' they all change together.
                            p_l({30}, {100}, {"132"}, {250}, {230}, {Color.Yellow}, {New Font("arial", 14 * rsh, FontStyle.Bold)}, {2}, {1}, {Color.Black})
                            ' Step 1 only displays things. Both this substep and every later
                            ' substep of step 1 hand control to att_niente, so step 1 has no
                            ' answer check of its own.
                            att_niente()
                        End If
                    ' Is > 1 catches every substep after the first, however far sotto_es has gone,
                    ' and sends it to att_niente as well.
                    Case Is > 1
                        att_niente()
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        ' Step 2 starts on "inizio". It replaces the instruction and changes the
                        ' buttons so the next input expected is a click on the green bead, not
                        ' another press of inizio.
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            p_cons8("To divide one hundred into 2 equal parts you need to make an exchange, that is, convert it into 10 tens. Perform the exchange by clicking on the green bead.", 110, 12, 12, 9, True, "", 1)
                            ' ok is shown, enabled and focused, and inizio is disabled with its
                            ' text cleared. Steps 4 of this exercise and 2 and 5 of esercizio02
                            ' repeat the same five lines before their own jump to sotto_es 2.
                            MainForm.ok.Visible = True
                            MainForm.ok.Enabled = True
                            MainForm.ok.Focus()
                            MainForm.inizio.Enabled = False
                            MainForm.inizio.Text = ""
                            ' sotto_es is changed directly here, not through p_inizio. The next
                            ' event therefore goes straight to the click check in case 2, with ok
                            ' visible and focused and inizio disabled and blank.
                            sotto_es = 2
                        End If
                    Case 2
                        ' err is declared False again on every event, so a click that failed
                        ' before never counts toward a later one.
                        Dim err As Boolean = False

                        Dim im As Object = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                        Dim evento As Object = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)
                        ' t comes from the ninth argument slot of memorizza. It is used only
                        ' inside the "im" branch, as the index of the clicked image in pt.
                        Dim t As Object = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                        ' Only a mousedown on an image counts, and it passes when that image's Top
                        ' is above lt(4).Top. The three checks stay nested rather than joined with
                        ' And, because VB's And evaluates both sides and pt(t) would be indexed
                        ' even on actions that are not "im". Any other event leaves err False,
                        ' nothing changes, and sotto_es stays at 2 waiting for the next event.
                        If im = "im" Then
                            If evento = "mousedown" Then
                                ' A smaller Top means higher on the form, so the clicked image
                                ' must sit above lt(4). An image clicked at or below lt(4).Top
                                ' leaves err False and the substep unchanged.
                                If pt(t).Top < lt(4).Top Then
                                    err = True
                                End If
                            End If
                        End If

                        If err = True Then
                            ' The clicked image is hidden, not removed from pt, before the new
                            ' image is placed.
                            pt(t).Visible = False
                            ' In VB, / is floating-point division, so x is 16.666..., not 16.
                            ' Worked through: x1 = 266.67, y1 = 130, lg = 66.67, ht = 20, n_lato =
                            ' 259.67 and n_lato1 = 138. These values go to calc_posx and
                            ' calc_posy.
                            Dim x As Object = (100 / 6)
                            Dim y As Object = (100 / 10)
                            Dim x1 As Object = (250 + x)
                            Dim y1 As Object = (120 + y)
                            Dim lg As Object = (x * 4)
                            Dim ht As Object = (y * 2)
                            Dim n_lato As Object = (x1 + (-7))
                            Dim n_lato1 As Object = (y1 + 8)
                            ' calc_posx and calc_posy get the derived base values n_lato and
                            ' n_lato1, the spans lg and ht, and the pairs 5, 2. Their results cx
                            ' and cy are passed straight to p_im2_6_bis_tag as the position of the
                            ' new image.
                            Dim cx As Object = calc_posx(n_lato, lg, 5, 2)
                            Dim cy As Object = calc_posy(n_lato1, ht, 5, 2)
                            ' lg_raccordo, ing_lato, num_im1 and visib1 each have one element, so
                            ' p_im2_6_bis_tag places a single image. Its lg_raccordo entry stays
                            ' 0, its ing_lato is 0.8 and it is visible.
                            Dim lg_raccordo(0) As Integer
                            Dim ing_lato(0) As Double
                            ing_lato(0) = 0.8
                            ' Step 2 places image 27. Step 4 makes the same call with image 26 and
                            ' the layout moved further right.
                            Dim num_im1 As Integer() = {27}
                            Dim visib1(0) As Boolean
                            visib1(0) = True
                            p_im2_6_bis_tag(cx, cy, num_im1, ing_lato, lg_raccordo, visib1)
                            ' esatto comes first, then p_inizio(3, True) readies the step for its
                            ' next substep, so the success feedback is given before the step waits
                            ' for "inizio".
                            esatto()
                            ' The first argument matches the sotto_es case that follows. Here that
                            ' is case 3, where the next "inizio" calls fine.
                            p_inizio(3, True)
                        End If
                    Case 3
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            ' This branch can be reached only after the click check passed,
                            ' because in this step sotto_es becomes 3 only through the p_inizio
                            ' call in the success branch.
                            fine()
                        End If
                End Select
            Case 3
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            ' Unlike the opening messages of steps 1 and 2, this one passes
                            ' spieg_spost_im, matching the call to att_spost_im that follows with
                            ' the red-bead indices.
                            p_cons8("Divide the red beads into two parts; that is, put 6 in the empty abacus on the left and 6 in the one on the right, in the tens section, and leave the extra bead where it is. When you are finished, press 'Enter'.", 110, 12, 12, 9, True, spieg_spost_im, 1)

                            ' Nineteen indices in two runs, 10 to 18 and 82 to 91. Substep 4
                            ' counts with the bounds 10 and 91, which span both runs. The same
                            ' list is repeated in substeps 2 and 3, so a change must be made in
                            ' all three calls.
                            att_spost_im({10, 11, 12, 13, 14, 15, 16, 17, 18, 82, 83, 84, 85, 86, 87, 88, 89, 90, 91})
                        End If
                    Case 2
                        ' Substeps 2 and 3 repeat the call from substep 1 with the same list.
                        ' errore in substep 4 returns here.
                        att_spost_im({10, 11, 12, 13, 14, 15, 16, 17, 18, 82, 83, 84, 85, 86, 87, 88, 89, 90, 91})
                    Case 3
                        ' Substep 3 calls att_spost_im with the same list as substeps 1 and 2, so
                        ' the same beads stay movable whichever of the three substeps runs.
                        att_spost_im({10, 11, 12, 13, 14, 15, 16, 17, 18, 82, 83, 84, 85, 86, 87, 88, 89, 90, 91})
                    Case 4
                        ' Substep 4 acts only on "ok". Any other action leaves the bead positions
                        ' unchecked.
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "ok" Then
                            Dim err As Boolean = False
                            ' Both counts use the same index bounds, 10 and 91, so only the
                            ' container argument differs: lt(5) for x and lt(8) for y.
                            Dim x As Object = calc_quante_contr_in_conten(pt, lt(5), 10, 91)
                            Dim y As Object = calc_quante_contr_in_conten(pt, lt(8), 10, 91)
                            ' Here err is True when the check succeeds. Both counts must be
                            ' exactly 15 over indices 10 to 91. True leads to esatto and
                            ' p_inizio(5, True). False calls errore and sets sotto_es back to 2,
                            ' where att_spost_im allows the beads to be moved again without
                            ' showing the instructions from substep 1 a second time.
                            If x = 15 And y = 15 Then
                                err = True
                            End If
                            ' The two Ifs test opposite values of err, so exactly one of errore or
                            ' esatto runs for each "ok".
                            If err = False Then
                                errore()
                                sotto_es = 2
                            End If
                            If err = True Then
                                esatto()
                                ' The 5 matches case 5 below, which calls fine on the next
                                ' "inizio".
                                p_inizio(5, True)
                            End If
                        End If
                    Case 5
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            ' fine runs only after both red counts were 15, since sotto_es reaches
                            ' 5 in this step only through p_inizio(5, True).
                            fine()
                        End If
                End Select
            Case 4
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            ' Step 4 repeats the setup of step 2: a new instruction, ok usable and
                            ' focused, inizio disabled and blanked, and a direct jump to sotto_es
                            ' 2.
                            p_cons8("Now convert the remaining ten into ten units by clicking on it.", 110, 12, 12, 9, True, "", 1)
                            MainForm.ok.Visible = True
                            MainForm.ok.Enabled = True
                            MainForm.ok.Focus()
                            MainForm.inizio.Enabled = False
                            MainForm.inizio.Text = ""
                            sotto_es = 2
                        End If
                    Case 2
                        Dim err As Boolean = False
                        Dim im As Object = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                        Dim evento As Object = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)
                        Dim t As Object = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                        ' Same click check as in step 2.
                        If im = "im" Then
                            If evento = "mousedown" Then
                                ' The same lt(4) threshold as in step 2, so any image clicked at
                                ' or below it is ignored and the substep stays at 2.
                                If pt(t).Top < lt(4).Top Then
                                    err = True
                                End If
                            End If
                        End If
                        If err = True Then
                            pt(t).Visible = False
                            ' These are the same nineteen red-bead indices passed to att_spost_im
                            ' in step 3, and each gets tag "attiva" once the click passes.
                            Dim contr() As Integer = {10, 11, 12, 13, 14, 15, 16, 17, 18, 82, 83, 84, 85, 86, 87, 88, 89, 90, 91}
                            ' LBound and UBound cover all 19 entries, 0 to 18, so every red bead
                            ' gets the tag. The tags are set only when the click passes, after the
                            ' red split of step 3 has been checked.
                            For a = LBound(contr) To UBound(contr)
                                pt(contr(a)).tag = "attiva"
                            Next
                            Dim x As Object = (100 / 6)
                            Dim y As Object = (100 / 10)
                            ' Same layout as the image placed in step 2, moved 100 further right:
                            ' x1 = 366.67, n_lato = 359.67, lg = 66.67, while y1 = 130 and ht = 20
                            ' are unchanged.
                            Dim x1 As Object = (350 + x)
                            Dim y1 As Object = (120 + y)
                            Dim lg As Object = (x * 4)
                            Dim ht As Object = (y * 2)
                            Dim n_lato As Object = (x1 + (-7))
                            Dim n_lato1 As Object = (y1 + 8)
                            Dim cx As Object = calc_posx(n_lato, lg, 5, 2)
                            Dim cy As Object = calc_posy(n_lato1, ht, 5, 2)
                            Dim lg_raccordo(0) As Integer
                            Dim ing_lato(0) As Double
                            ing_lato(0) = 0.8
                            ' Image 26 is placed here, where step 2 placed image 27. Apart from
                            ' x1, the other layout values match step 2.
                            Dim num_im1 As Integer() = {26}
                            Dim visib1(0) As Boolean
                            visib1(0) = True
                            p_im2_6_bis_tag(cx, cy, num_im1, ing_lato, lg_raccordo, visib1)
                            esatto()
                            p_inizio(3, True)
                        End If
                    Case 3
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            fine()
                        End If
                End Select
            Case 5
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            ' Steps 3 and 5 run the same sequence of substeps. This step passes
                            ' the blue range and uses lt(6) and lt(9) in place of lt(5) and lt(8).
                            p_cons8("Now divide the blue beads into two parts. When you are finished, press 'Enter'.", 110, 12, 12, 9, True, spieg_spost_im, 1)
                            ' Blue-bead indices in two runs, 19 to 27 and 92 to 101. Substep 4
                            ' counts with the bounds 19 and 101.
                            Dim x() As Integer = {19, 20, 21, 22, 23, 24, 25, 26, 27, 92, 93, 94, 95, 96, 97, 98, 99, 100, 101}
                            ' The list is held in a named array here but written inline in
                            ' substeps 2 and 3, so all three places must list the same indices.
                            att_spost_im(x)
                        End If
                    Case 2
                        att_spost_im({19, 20, 21, 22, 23, 24, 25, 26, 27, 92, 93, 94, 95, 96, 97, 98, 99, 100, 101})
                    Case 3
                        att_spost_im({19, 20, 21, 22, 23, 24, 25, 26, 27, 92, 93, 94, 95, 96, 97, 98, 99, 100, 101})
                    Case 4
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "ok" Then
                            Dim err As Boolean = False
                            ' x counts in lt(6) and y counts in lt(9), both between indices 19 and
                            ' 101. The red check uses lt(5) and lt(8).
                            Dim x As Object = calc_quante_contr_in_conten(pt, lt(6), 19, 101)
                            Dim y As Object = calc_quante_contr_in_conten(pt, lt(9), 19, 101)
                            ' Same success-means-True check as for the red beads. Both counts must
                            ' be 15, over the blue range 19 to 101.
                            If x = 15 And y = 15 Then
                                err = True
                            End If
                            If err = False Then
                                errore()
                                ' Going back to substep 2 calls att_spost_im with the blue list
                                ' again on the next event, so the pupil can keep moving beads
                                ' without seeing the instructions a second time.
                                sotto_es = 2
                            End If
                            If err = True Then
                                esatto()
                                p_inizio(5, True)
                            End If
                        End If
                    Case 5
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            ' Reached only after both blue counts were 15, through p_inizio(5,
                            ' True).
                            fine()
                        End If
                End Select
            Case 6
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            ' spieg_scrivi_tab_t_3 goes with the yellow-card table. esercizio02
                            ' passes it too in its last step.
                            p_cons8("The division ends with a remainder of zero. Answer the questions on the yellow cards.", 110, 12, 12, 9, True, spieg_scrivi_tab_t_3, 1)
                            Dim lg_tab() As Integer = {550}
                            ' One height per row of testi, three in all. lg_tab gives a single
                            ' width shared by the table.
                            Dim ht_tab() As Integer = {30, 50, 30}
                            ' The table base y is 390, below the lower abacuses created at 270.
                            ' The pair 3, 1 goes to both calc_posx and calc_posy.
                            Dim cx As Object = calc_posx(5, 68, 3, 1)
                            Dim cy As Object = calc_posy(390, 70, 3, 1)
                            Dim colori() As Color = {Color.Yellow}
                            ' Each prompt ends with "..". The three prompts match the three
                            ' heights in ht_tab and the three expected answers given to
                            ' att_scrivi_tab_mezzo_t_6.
                            Dim testi() As String = {"What number was in the abacus above?    ..", "What number is now in each of the abacuses below after dividing the number into two parts?     ..", "So we can say that   132 : 2 = 66 with a remainder of   .."}
                            Dim font_dim As Integer = 12
                            p_t_7(ht_tab, lg_tab, cx, cy, testi, font_dim, colori)
                            ' Expected answers for the three rows: 132, then 66 and 0 from 132 : 2
                            ' = 66 remainder 0. Only this first substep supplies them; later
                            ' substeps pass zeros.
                            att_scrivi_tab_mezzo_t_6({"132", "66", "0"}, {1, 2, 3}, tt, {"", "", ""}, {2, 2, 2}, True)
                        End If
                    Case Is > 1
                        att_scrivi_tab_mezzo_t_6(0, 0, 0, 0, 0, 0)
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' 134 : 2 worked twice, with abacuses for the exchanges and bead splits and a written
    ''' operation for the digits. Order by ne: exchange the hundred, split the red beads, 13 : 2 = 6
    ''' remainder 1, exchange the ten, lower 4 to make 14, split the blue beads, 14 : 2 = 7, end.
    ''' Result: 67 remainder 0.
    ''' </summary>
    Private Sub esercizio02()
        ' ne runs from 1 to 9 here, matching eserc(2) = 9. Steps 2, 3, 5 and 7 use the abacuses,
        ' and steps 4, 6 and 8 collect digits typed into the written operation.
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        Dim azione As Object = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                        Dim evento As Object = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)
                        If azione = "inizio" Then
                            GameHelpers.scarica_es()
                            p_cons8("In this exercise we perform the division with the abacuses and also with numbers. Before starting, press 'Enter' and then follow the step-by-step instructions that will appear on this panel.", 110, 12, 12, 9, True, "", 1)

                            ' The top value is 134, two more than in esercizio01. The blue check
                            ' in step 7 expects 16 in each lower container where esercizio01
                            ' expected 15, one more on each side.
                            p_abaco_or3(150, 120, 100, 100, Color.Transparent, 134, 0.8)
                            p_abaco_or3(5, 270, 80, 80, Color.Transparent, 0, 0.8)
                            p_abaco_or3(280, 270, 80, 80, Color.Transparent, 0, 0.8)

                            ' "134" repeats the number given to the top abacus above and the
                            ' digits in operaz below.
                            p_l({30}, {100}, {"134"}, {250}, {230}, {Color.Yellow}, {New Font("arial", 14 * rsh, FontStyle.Bold)}, {2}, {1}, {Color.Black})
                            ' Six symbols. num and lg hold one entry per symbol and are kept the
                            ' same length as operaz.
                            Dim operaz() As String = {"1", "3", "4", ":", "2", "="}
                            ' num numbers the six symbols 2 to 7 from left to right, with "=" at
                            ' 7. The typed digits later use the same scheme: 8 and 9 follow "="
                            ' for the quotient, and 3 and 4 line up with the tens and units digits
                            ' 3 and 4.
                            Dim num() As Integer = {2, 3, 4, 5, 6, 7}
                            Dim lg() As Integer = {2, 2, 2, 2, 2, 2}
                            Dim col() As Integer = {2}
                            Dim x() As Integer = {4}
                            Dim sp() As Integer = {3}
                            Dim num_sopra As Integer = 0
                            Dim font_dim As Integer = 18
                            Dim cx As Integer
                            Dim ht As Integer
                            cx = 10
                            ht = 6
                            ' The operation is drawn at 100, 400 with size arguments 30, 30, below
                            ' the abacuses. esercizio03 and esercizio04 draw theirs at 50, 200
                            ' because they have no abacuses.
                            p_operaz(100, 400, 30, 30, cx, ht, operaz, num, lg, col, x, sp, font_dim, num_sopra)
                            att_niente()
                        End If
                    Case Is > 1
                        att_niente()
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            p_cons8("To divide one hundred into 2 equal parts you need to make an exchange, that is, convert it into 10 tens. Perform the exchange by clicking on the green bead.", 110, 12, 12, 9, True, "", 1)
                            MainForm.ok.Visible = True
                            MainForm.ok.Enabled = True
                            MainForm.ok.Focus()
                            MainForm.inizio.Enabled = False
                            MainForm.inizio.Text = ""
                            ' Same direct jump as in esercizio01: the next event goes straight to
                            ' the click check in case 2.
                            sotto_es = 2
                        End If
                    Case 2
                        ' Same click check, hiding and image placement as step 2 of esercizio01.
                        Dim err As Boolean = False

                        Dim im As Object = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                        Dim evento As Object = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)
                        Dim t As Object = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                        ' Same click check as in esercizio01.
                        If im = "im" Then
                            If evento = "mousedown" Then
                                If pt(t).Top < lt(4).Top Then
                                    err = True
                                End If
                            End If
                        End If

                        If err = True Then
                            pt(t).Visible = False
                            Dim x As Object = (100 / 6)
                            Dim y As Object = (100 / 10)
                            Dim x1 As Object = (250 + x)
                            Dim y1 As Object = (120 + y)
                            Dim lg As Object = (x * 4)
                            Dim ht As Object = (y * 2)
                            Dim n_lato As Object = (x1 + (-7))
                            Dim n_lato1 As Object = (y1 + 8)
                            Dim cx As Object = calc_posx(n_lato, lg, 5, 2)
                            Dim cy As Object = calc_posy(n_lato1, ht, 5, 2)
                            Dim lg_raccordo(0) As Integer
                            Dim ing_lato(0) As Double
                            ing_lato(0) = 0.8
                            Dim num_im1 As Integer() = {27}
                            Dim visib1(0) As Boolean
                            visib1(0) = True
                            p_im2_6_bis_tag(cx, cy, num_im1, ing_lato, lg_raccordo, visib1)
                            esatto()
                            ' As in esercizio01, substep 3 is the only way on to fine in this
                            ' step.
                            p_inizio(3, True)
                        End If

                    Case 3
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            fine()
                        End If
                End Select
            Case 3
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            p_cons8("Divide the red beads into two parts; that is, put 6 in the empty abacus on the left and 6 in the one on the right, in the tens section, and leave the extra bead where it is. When you are finished, press 'Enter'.", 110, 12, 12, 9, True, spieg_spost_im, 1)
                            att_spost_im({10, 11, 12, 13, 14, 15, 16, 17, 18, 82, 83, 84, 85, 86, 87, 88, 89, 90, 91})
                        End If
                    Case 2
                        att_spost_im({10, 11, 12, 13, 14, 15, 16, 17, 18, 82, 83, 84, 85, 86, 87, 88, 89, 90, 91})
                    Case 3
                        att_spost_im({10, 11, 12, 13, 14, 15, 16, 17, 18, 82, 83, 84, 85, 86, 87, 88, 89, 90, 91})
                    Case 4
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "ok" Then
                            Dim err As Boolean = False
                            ' Same red check as esercizio01: lt(5) and lt(8) over indices 10 to
                            ' 91, each needing exactly 15.
                            Dim x As Object = calc_quante_contr_in_conten(pt, lt(5), 10, 91)
                            Dim y As Object = calc_quante_contr_in_conten(pt, lt(8), 10, 91)
                            If x = 15 And y = 15 Then
                                err = True
                            End If
                            If err = False Then
                                errore()
                                sotto_es = 2
                            End If
                            If err = True Then
                                esatto()
                                p_inizio(5, True)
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
                            ' Step 4 has no abacus action. It highlights three digits and waits
                            ' for two typed entries.
                            p_cons8("Now work with the numbers: If we convert one hundred into 10 tens and add the 3 tens that are already there, we obtain 13 tens, that is, the first two digits of the number. So we do 13:2 and write the result after the equals sign, then write the remainder under the tens: carry it out.", 110, 12, 12, 9, True, "", 1)
                            ' Red marks the digits in use for 13 : 2, and ne = 5 sets the same
                            ' three back to black. The expected entries are the quotient digit 6
                            ' and the remainder 1.
                            op_t(12).ForeColor = Color.Red
                            op_t(13).ForeColor = Color.Red
                            op_t(18).ForeColor = Color.Red
                            Dim operaz() As String = {"6", "1"}
                            ' num puts the quotient digit 6 at 8, right after "=", and the
                            ' remainder 1 at 3, the tens column named in the instruction. lg pairs
                            ' 2 with the quotient digit and 3 with the remainder, as in
                            ' esercizio03.
                            Dim num() As Integer = {8, 3}
                            Dim lg() As Integer = {2, 3}
                            Dim x() As Integer = {0}
                            Dim y() As Object = {""}
                            Dim z() As Integer = {0}
                            Dim cx As Integer = 10
                            Dim ht As Integer = 6
                            Dim num_sopra As Integer = 0
                            ' x, y and z hold one placeholder each (0, "" and 0), where
                            ' esercizio03 passes hint strings and their positions.
                            att_operaz(operaz, num, lg, x, y, z, cx, ht, num_sopra)
                        End If
                    Case Is > 1
                        ' Only sotto_es 1 passes the expected digits; every later call passes
                        ' zeros.
                        att_operaz(0, 0, 0, 0, 0, 0, 0, 0, 0)
                End Select
            Case 5
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            p_cons8("Now convert the remaining ten into ten units by clicking on it.", 110, 12, 12, 9, True, "", 1)
                            ' The three digits highlighted in step 4 go back to black at the start
                            ' of the click step.
                            op_t(12).ForeColor = Color.Black
                            op_t(13).ForeColor = Color.Black
                            op_t(18).ForeColor = Color.Black
                            MainForm.ok.Visible = True
                            MainForm.ok.Enabled = True
                            MainForm.ok.Focus()
                            MainForm.inizio.Enabled = False
                            MainForm.inizio.Text = ""
                            ' From here the next event goes straight to the click check below, as
                            ' in steps 2 and 5 of esercizio01.
                            sotto_es = 2
                        End If
                    Case 2
                        Dim err As Boolean = False
                        Dim im As Object = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                        Dim evento As Object = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)
                        Dim t As Object = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                        If im = "im" Then
                            If evento = "mousedown" Then
                                ' Same lt(4) threshold as the other click checks.
                                If pt(t).Top < lt(4).Top Then
                                    err = True
                                End If
                            End If
                        End If
                        If err = True Then
                            pt(t).Visible = False

                            ' Same red-bead indices and tag as in esercizio01, set after the click
                            ' passes.
                            Dim contr() As Integer = {10, 11, 12, 13, 14, 15, 16, 17, 18, 82, 83, 84, 85, 86, 87, 88, 89, 90, 91}
                            For a = LBound(contr) To UBound(contr)
                                pt(contr(a)).tag = "attiva"
                            Next
                            Dim x As Object = (100 / 6)
                            Dim y As Object = (100 / 10)
                            ' Compared with esercizio01, this image is 20 further right and 40
                            ' narrower: x1 = 386.67, n_lato = 379.67, lg = 26.67. The vertical
                            ' values stay y1 = 130 and ht = 20.
                            Dim x1 As Object = (350 + x + 20)
                            Dim y1 As Object = (120 + y)
                            Dim lg As Object = (x * 4 - 40)
                            Dim ht As Object = (y * 2)
                            Dim n_lato As Object = (x1 + (-7))
                            Dim n_lato1 As Object = (y1 + 8)
                            Dim cx As Object = calc_posx(n_lato, lg, 5, 2)
                            Dim cy As Object = calc_posy(n_lato1, ht, 5, 2)
                            Dim lg_raccordo(0) As Integer
                            Dim ing_lato(0) As Double
                            ing_lato(0) = 0.8
                            Dim num_im1 As Integer() = {26}
                            Dim visib1(0) As Boolean
                            visib1(0) = True
                            ' Image 26 is placed, the same image number as step 4 of esercizio01,
                            ' with the adjusted x1 and lg.
                            p_im2_6_bis_tag(cx, cy, num_im1, ing_lato, lg_raccordo, visib1)
                            esatto()
                            p_inizio(3, True)
                        End If
                    Case 3
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            fine()
                        End If
                End Select
            Case 6
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            ' p_cons8 gets 14 as its third argument here and at step 8, where the
                            ' other messages of this exercise pass 12.
                            p_cons8("Now work with the numbers: to perform the exchange with numbers, simply lower the units next to the REMAINDER of the tens, and we automatically obtain the total number of units, which is 14. Carry it out.", 110, 14, 12, 9, True, "", 1)
                            op_t(14).ForeColor = Color.Red
                            ' Expected entry 4: the units digit lowered beside remainder 1 so the
                            ' line reads 14. op_t(14) is set back to black at ne = 7.
                            Dim operaz() As String = {"4"}
                            ' num 4 puts the lowered digit in the units column, beside the
                            ' remainder 1 written at 3. lg 3 is the same value used for that
                            ' remainder, so the two digits together read 14.
                            Dim num() As Integer = {4}
                            Dim lg() As Integer = {3}
                            Dim x() As Integer = {0}
                            Dim y() As Object = {""}
                            Dim z() As Integer = {0}
                            Dim cx As Integer = 10
                            Dim ht As Integer = 6
                            Dim num_sopra As Integer = 0
                            att_operaz(operaz, num, lg, x, y, z, cx, ht, num_sopra)
                        End If
                    Case Is > 1
                        att_operaz(0, 0, 0, 0, 0, 0, 0, 0, 0)
                End Select
            Case 7
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            p_cons8("Now divide the blue beads into two parts. When you are finished, press 'Enter'.", 110, 12, 12, 9, True, spieg_spost_im, 1)
                            ' The units digit highlighted in step 6 goes back to black as the blue
                            ' split begins.
                            op_t(14).ForeColor = Color.Black
                            Dim x() As Integer = {19, 20, 21, 22, 23, 24, 25, 26, 27, 92, 93, 94, 95, 96, 97, 98, 99, 100, 101}
                            ' The same blue indices as esercizio01, 19 to 27 and 92 to 101, listed
                            ' again inline in substeps 2 and 3.
                            att_spost_im(x)
                        End If
                    Case 2
                        ' The reset is repeated in substeps 2 and 3, which errore sends the pupil
                        ' back to, so the digit is black whichever substep runs.
                        op_t(14).ForeColor = Color.Black
                        att_spost_im({19, 20, 21, 22, 23, 24, 25, 26, 27, 92, 93, 94, 95, 96, 97, 98, 99, 100, 101})
                    Case 3
                        op_t(14).ForeColor = Color.Black
                        att_spost_im({19, 20, 21, 22, 23, 24, 25, 26, 27, 92, 93, 94, 95, 96, 97, 98, 99, 100, 101})
                    Case 4
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "ok" Then
                            Dim err As Boolean = False
                            ' Blue containers lt(6) and lt(9) over 19 to 101, as in esercizio01.
                            ' Only the expected count differs.
                            Dim x As Object = calc_quante_contr_in_conten(pt, lt(6), 19, 101)
                            Dim y As Object = calc_quante_contr_in_conten(pt, lt(9), 19, 101)
                            ' Unlike esercizio01, both counts must be 16 over indices 19 to 101
                            ' for this split to pass. err True still means success.
                            If x = 16 And y = 16 Then
                                err = True
                            End If
                            If err = False Then
                                errore()
                                ' On failure, sotto_es 2 resets the digit color and calls
                                ' att_spost_im again with the blue list.
                                sotto_es = 2
                            End If
                            If err = True Then
                                esatto()
                                p_inizio(5, True)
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
                            ' Step 8 is the last typed entry: the second quotient digit.
                            p_cons8("Now do 14 : 2 and write the result where the cursor is.", 110, 14, 12, 9, True, "", 1)
                            ' Red marks the digits in use for 14 : 2, and ne = 9 sets them back to
                            ' black. The expected entry is 7.
                            op_t(23).ForeColor = Color.Red
                            op_t(24).ForeColor = Color.Red
                            op_t(16).ForeColor = Color.Red
                            Dim operaz() As String = {"7"}
                            ' num 9 puts 7 right after the 6 written at 8, so the quotient reads
                            ' 67. lg 2 is the same value given to the first quotient digit.
                            Dim num() As Integer = {9}
                            Dim lg() As Integer = {2}
                            Dim x() As Integer = {0}
                            Dim y() As Object = {""}
                            Dim z() As Integer = {0}
                            Dim cx As Integer = 10
                            Dim ht As Integer = 6
                            Dim num_sopra As Integer = 0
                            att_operaz(operaz, num, lg, x, y, z, cx, ht, num_sopra)
                        End If
                    Case Is > 1
                        att_operaz(0, 0, 0, 0, 0, 0, 0, 0, 0)
                End Select
            Case 9
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            ' The last step: the message, the reset of the three highlighted
                            ' digits and att_niente. There is no check, so nothing more is
                            ' expected here.
                            p_cons8("The division is finished.", 110, 12, 12, 9, True, spieg_scrivi_tab_t_3, 1)
                            op_t(23).ForeColor = Color.Black
                            op_t(24).ForeColor = Color.Black
                            op_t(16).ForeColor = Color.Black
                            att_niente()
                        End If
                    Case Is > 1
                        att_niente()
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' 195 : 2 in writing only. All five entries are given at once, with three hint strings: 19 : 2
    ''' = 9 remainder 1, lower 5 to make 15, 15 : 2 = 7 remainder 1. Result: 97 remainder 1.
    ''' </summary>
    Private Sub esercizio03()
        ' Two steps, matching eserc(3) = 2: step 1 draws the operation and step 2 collects all
        ' five digits.
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        Dim azione As Object = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                        Dim evento As Object = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)
                        If azione = "inizio" Then
                            ' The p_cons8 arguments are 14, 12, 2 and a final 2 here and in
                            ' esercizio04. esercizio05 uses the same values with a final 1.
                            p_cons8("In this exercise we perform the division without the help of the abacus. Before starting, press the 'Enter' button and then follow step by step the instructions that will appear on this panel.", 110, 14, 12, 2, True, "", 2)
                            Dim operaz() As String = {"1", "9", "5", ":", "2", "="}
                            Dim num() As Integer = {2, 3, 4, 5, 6, 7}
                            Dim lg() As Integer = {2, 2, 2, 2, 2, 2}
                            Dim col() As Integer = {2}
                            Dim x() As Integer = {4}
                            Dim sp() As Integer = {3}
                            Dim num_sopra As Integer = 0
                            Dim font_dim As Integer = 18
                            Dim cx As Integer
                            Dim ht As Integer
                            cx = 10
                            ht = 6
                            ' Same six symbols and num 2 to 7 as esercizio02, drawn at 50, 200
                            ' with size 30, 30. esercizio04 uses 40, 40.
                            p_operaz(50, 200, 30, 30, cx, ht, operaz, num, lg, col, x, sp, font_dim, num_sopra)
                            att_niente()
                        End If
                    Case Is > 1
                        att_niente()
                End Select

            Case 2
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            ' spieg_operaz is passed with the written operation here, in
                            ' esercizio04 and in esercizio05.
                            p_cons8("By converting one hundred and adding it to the tens, we obtain 19 tens, so divide the tens (19 : 2), write the result where the cursor is, and write the remainder under the number 9.", 100, 14, 12, 2, True, spieg_operaz, 2)
                            Dim str1 As Object = "lower the units."
                            Dim str2 As Object = "Do 15:2 by writing the result and then the remainder under the 5."
                            Dim str3 As Object = "divide the units and place the remainder."
                            ' Entry order: first quotient digit, its remainder, the lowered units
                            ' digit, second quotient digit, final remainder. esercizio04 and
                            ' esercizio05 use the same order.
                            Dim operaz() As String = {"9", "1", "5", "7", "1"}
                            ' The lowered 5 and the final remainder 1 share num 4 and differ only
                            ' in lg, 3 against 4. The first remainder 1 has num 3 and lg 3, under
                            ' the 9 as the instruction says.
                            Dim num() As Integer = {8, 3, 4, 9, 4}
                            Dim lg() As Integer = {2, 3, 3, 2, 4}
                            Dim col() As Integer = {0}
                            Dim x() As Object = {str1, str2, str3}
                            ' sp has three values, one for each string in x, so a hint added to x
                            ' needs a matching sp value.
                            Dim sp() As Integer = {2, 3, 5}
                            Dim cx As Integer
                            Dim ht As Integer
                            cx = 10
                            ht = 5
                            Dim num_sopra As Integer = 0
                            ' Only this call carries the expected digits. Every later substep
                            ' passes zeros, as in esercizio02.
                            att_operaz(operaz, num, lg, col, x, sp, cx, ht, num_sopra)
                        End If
                    Case Is > 1
                        ' Reached for every substep after the first, until the step is completed.
                        att_operaz(0, 0, 0, 0, 0, 0, 0, 0, 0)
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' 254 : 3 in writing: 25 : 3 = 8 remainder 1, lower 4 to make 14, 14 : 3 = 4 remainder 2.
    ''' Result: 84 remainder 2, entered as 8, 1, 4, 4, 2.
    ''' </summary>
    Private Sub esercizio04()
        ' Two steps, like esercizio03, matching eserc(4) = 2.
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        Dim azione As Object = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                        Dim evento As Object = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)
                        If azione = "inizio" Then
                            p_cons8("Carry out this division by following step by step the instructions that will appear on this panel. Press 'Enter' to begin.", 110, 14, 12, 2, True, "", 2)
                            Dim operaz() As String = {"2", "5", "4", ":", "3", "="}
                            Dim num() As Integer = {2, 3, 4, 5, 6, 7}
                            Dim lg() As Integer = {2, 2, 2, 2, 2, 2}
                            Dim col() As Integer = {2}
                            Dim x() As Integer = {4}
                            Dim sp() As Integer = {3}
                            Dim num_sopra As Integer = 0
                            Dim font_dim As Integer = 18
                            Dim cx As Integer
                            Dim ht As Integer
                            cx = 10
                            ht = 5
                            ' Drawn at the same place as esercizio03, but with size 40, 40 and ht
                            ' 5, where esercizio03 uses 30, 30 and 6.
                            p_operaz(50, 200, 40, 40, cx, ht, operaz, num, lg, col, x, sp, font_dim, num_sopra)
                            att_niente()
                        End If
                    Case Is > 1
                        att_niente()
                End Select

            Case 2
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            p_cons8("By converting one hundred and adding it to the tens, we obtain 25 tens, so divide the tens (25 : 3), write the result where the cursor is, and write the remainder under the number 5.", 100, 14, 12, 2, True, spieg_operaz, 2)
                            Dim str1 As Object = "lower the units."
                            Dim str2 As Object = "Do 14:3 by writing the result and then the remainder under the 5."
                            Dim str3 As Object = "divide the units and place the remainder."
                            ' num and lg are the same as in esercizio03, so only the digits
                            ' change: 8 at 8, 1 at 3, the lowered 4 at 4, 4 at 9, and the final
                            ' remainder 2 at 4 with lg 4.
                            Dim operaz() As String = {"8", "1", "4", "4", "2"}
                            Dim num() As Integer = {8, 3, 4, 9, 4}
                            Dim lg() As Integer = {2, 3, 3, 2, 4}
                            Dim col() As Integer = {0}
                            Dim x() As Object = {str1, str2, str3}
                            Dim sp() As Integer = {2, 3, 5}
                            Dim cx As Integer
                            Dim ht As Integer
                            cx = 10
                            ht = 5
                            Dim num_sopra As Integer = 0
                            att_operaz(operaz, num, lg, col, x, sp, cx, ht, num_sopra)
                        End If
                    Case Is > 1
                        att_operaz(0, 0, 0, 0, 0, 0, 0, 0, 0)
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Six divisions, one per ne from 1 to 6, given without step-by-step instructions. Because only
    ''' Case 1 to 6 reaches this code, each If chain below assigns str and operaz. A seventh
    ''' division needs a line in every chain and a higher eserc(5).
    ''' </summary>
    Private Sub esercizio05()
        Select Case ne
            ' All six divisions share this one case, and only the If chains on ne give each one
            ' its text and digits. Each division is a single step: substep 1 draws it and every
            ' later substep collects the digits.
            Case 1, 2, 3, 4, 5, 6
                Select Case sotto_es
                    Case 1
                        Dim azione As Object = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                        Dim evento As Object = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)
                        If azione = "inizio" Then
                            ' scarica_es runs at the start of each division, once per ne, before
                            ' that division's operation is drawn.
                            GameHelpers.scarica_es()
                            Dim str As Object
                            ' The longer text that points to the explanations is given only for
                            ' the first division. The others get the short prompt.
                            If ne = 1 Then str = "Carry out the division without instructions. To write on the grid, read the explanations beside it."
                            If ne > 1 Then str = "Carry out the division."
                            p_cons8(str, 110, 14, 12, 2, True, spieg_operaz, 1)
                            Dim operaz() As String
                            ' Seven symbols: a leading blank, three dividend digits, the sign, the
                            ' divisor and equals. num and lg have seven entries to match.
                            If ne = 1 Then operaz = {" ", "1", "7", "3", ":", "3", "="}
                            If ne = 2 Then operaz = {" ", "2", "9", "4", ":", "4", "="}
                            If ne = 3 Then operaz = {" ", "2", "6", "3", ":", "3", "="}
                            If ne = 4 Then operaz = {" ", "3", "5", "4", ":", "4", "="}
                            If ne = 5 Then operaz = {" ", "2", "7", "8", ":", "6", "="}
                            If ne = 6 Then operaz = {" ", "1", "0", "6", ":", "6", "="}

                            ' num 2 to 8 follows the seven symbols. The leading blank takes 2, so
                            ' the dividend digits sit at 3, 4 and 5, "=" at 8, and the quotient
                            ' digits start at 9.
                            Dim num() As Integer = {2, 3, 4, 5, 6, 7, 8}
                            Dim lg() As Integer = {2, 2, 2, 2, 2, 2, 2}
                            Dim col() As Integer = {2}
                            Dim x() As Integer = {4}
                            Dim sp() As Integer = {3}
                            Dim num_sopra As Integer = 0
                            Dim font_dim As Integer = 18
                            Dim cx As Integer
                            Dim ht As Integer
                            cx = 13
                            ht = 7
                            ' cx 13 and ht 7 are larger than the 10 with 6 or 5 used in
                            ' esercizio03 and esercizio04, and both are passed again to
                            ' att_operaz.
                            p_operaz(50, 200, 40, 40, cx, ht, operaz, num, lg, col, x, sp, font_dim, num_sopra)
                            ' Expected entries in the usual order. For ne = 1: 17 : 3 = 5
                            ' remainder 2, lower 3 to make 23, 23 : 3 = 7 remainder 2, giving 5,
                            ' 2, 3, 7, 2. For ne = 6: 10 : 6 = 1 remainder 4, then 46 : 6 = 7
                            ' remainder 4.
                            If ne = 1 Then operaz = {"5", "2", "3", "7", "2"}
                            ' ne = 2 is 294 : 4: 29 : 4 = 7 remainder 1, lower 4 to make 14, 14 :
                            ' 4 = 3 remainder 2. ne = 3 is 263 : 3: 8 remainder 2, then 23 : 3 = 7
                            ' remainder 2.
                            If ne = 2 Then operaz = {"7", "1", "4", "3", "2"}
                            If ne = 3 Then operaz = {"8", "2", "3", "7", "2"}
                            ' ne = 4 is 354 : 4: 35 : 4 = 8 remainder 3, then 34 : 4 = 8 remainder
                            ' 2. ne = 5 is 278 : 6: 27 : 6 = 4 remainder 3, then 38 : 6 = 6
                            ' remainder 2.
                            If ne = 4 Then operaz = {"8", "3", "4", "8", "2"}
                            If ne = 5 Then operaz = {"4", "3", "8", "6", "2"}
                            If ne = 6 Then operaz = {"1", "4", "6", "7", "4"}

                            ' Each value is one more than the matching value in esercizio03 and
                            ' esercizio04, in step with the extra leading blank in operaz. The
                            ' values are the same for every ne.
                            If ne = 1 Then num = {9, 4, 5, 10, 5}
                            If ne = 2 Then num = {9, 4, 5, 10, 5}
                            If ne = 3 Then num = {9, 4, 5, 10, 5}
                            If ne = 4 Then num = {9, 4, 5, 10, 5}
                            If ne = 5 Then num = {9, 4, 5, 10, 5}
                            If ne = 6 Then num = {9, 4, 5, 10, 5}

                            ' lg is also the same for every ne and equals the lg of esercizio03,
                            ' so the final remainder again shares num 5 with the lowered digit and
                            ' differs only in lg.
                            If ne = 1 Then lg = {2, 3, 3, 2, 4}
                            If ne = 2 Then lg = {2, 3, 3, 2, 4}
                            If ne = 3 Then lg = {2, 3, 3, 2, 4}
                            If ne = 4 Then lg = {2, 3, 3, 2, 4}
                            If ne = 5 Then lg = {2, 3, 3, 2, 4}
                            If ne = 6 Then lg = {2, 3, 3, 2, 4}

                            ' A single hint string is passed here, where esercizio03 passes three.
                            ' col1 and sp1 hold one zero each.
                            Dim str1 As Object = "lower the tens."
                            Dim col1() As Integer = {0}
                            Dim spieg() As Object = {str1}
                            Dim sp1() As Integer = {0}
                            ' Reassigned to the same values used for p_operaz above.
                            cx = 13
                            ht = 7
                            Dim num_sopra1 As Integer = 0
                            ' operaz, num and lg now hold the five expected entries, not the seven
                            ' symbols drawn by p_operaz, because the chains above reassigned them.
                            att_operaz(operaz, num, lg, col1, spieg, sp1, cx, ht, num_sopra1)
                        End If
                    Case Is > 1
                        att_operaz(0, 0, 0, 0, 0, 0, 0, 0, 0)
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
    ''' <summary>
    ''' The choice rests only on whether MainForm.rit is visible when this Sub is called.
    ''' </summary>
    Sub inizio()
        ' With rit hidden, only p_schermo runs. With rit visible, n_intervento is zeroed and
        ' scarica_tutto runs before ritorno re-enters the current exercise, so the exercise code
        ' sees the reset counter.
        Select Case MainForm.rit.Visible
            Case False
                p_schermo()
            Case True
                n_intervento = 0
                GameHelpers.scarica_tutto()
                ritorno()


        End Select
    End Sub

    ''' <summary>
    ''' Prepares the whole lesson once, before the first exercise is entered.
    ''' </summary>
    Sub prep_int()
        ' eserc(k) equals the number of ne cases handled by esercizio0k: 6, 9, 2, 2 and 6 for the
        ' first five. eserc(6) to eserc(12) are 0, in line with ult_eserc = 5. Adding or removing
        ' a step means changing the count here as well.
        eserc(1) = 6 : eserc(2) = 9 : eserc(3) = 2 : eserc(4) = 2 : eserc(5) = 6 : eserc(6) = 0 : eserc(7) = 0 : eserc(8) = 0 : eserc(9) = 0 : eserc(10) = 0 : eserc(11) = 0 : eserc(12) = 0

        ' All position counters are set to their first values before prep_intervento is called, so
        ' it runs with exercise 1, ne 1 and sotto_es 1 already in place.
        ult_eserc = 5 : esercx = 1 : ne = 1 : sotto_es = 1 : sotto_sotto_es = 1 : numi = 0
        ' prep_intervento runs last, so it sees the step counts in eserc and all position counters
        ' already at their starting values.
        prep_intervento()

    End Sub
    ''' <summary>
    ''' Forwards to the Private ritorno, so code outside this module can re-enter the current
    ''' exercise.
    ''' </summary>
    Sub ritorno_int()
        ritorno()
    End Sub

    ''' <summary>
    ''' Re-enters the exercise chosen by esercx. That exercise then reads ne and sotto_es to find
    ''' its place, so none of the three counters is changed here.
    ''' </summary>
    Private Sub ritorno()
        ' Shows how many exercises remain after the current one: 4 while on the first, 0 on the
        ' fifth. The Integer result is converted to text on assignment.
        MainForm.conta_es.text = (ult_eserc - esercx)
        ' An esercx outside 1 to 12 matches no case, and nothing runs.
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
                ' Cases 6 to 12 call Subs with empty bodies. prep_int gives these exercises 0
                ' steps and sets ult_eserc = 5.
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
