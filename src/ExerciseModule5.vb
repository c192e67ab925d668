''' <summary>
''' Runs a set of exercises on division with a remainder. ritorno reads esercx and calls the
''' matching esercizio method, which then branches on the item number ne and the step number
''' sotto_es; both are shared module-wide state. In each item, the step-1 branch builds the screen
''' only when the value read from memorizza with its twelfth argument set equals "inizio". In the
''' dragging and drawing items, later branches check the answer here, calling errore() when it is
''' wrong and p_inizio when it is right; table and choice items pass their later steps to their att_
''' routines. prep_int must run first, since it fills eserc with each exercise's item count and
''' resets esercx, ne and sotto_es to 1.
''' </summary>
Module ExerciseModule5
    ''' <summary>
    ''' Item 1 has the child drag 13 loose images into a grid with one row of boxes per child. Item
    ''' 2 asks four table questions whose expected answers, 13, 2, 6 and 1, restate that 13 = 2 × 6
    ''' + 1.
    ''' </summary>
    Private Sub esercizio01()
        If ne = 1 Then
            If sotto_es = 1 Then
                ' The screen is built only when this value is "inizio"; any other value leaves
                ' step 1 doing nothing.
                Dim inizio_arrivato = memorizza(, , , , , , , , , , , True)
                Dim rit_visibile = memorizza(, , , , , , , , , , , , , True)
                If inizio_arrivato = "inizio" Then
                    'spiegazione:
                    Dim t1 = "Distribute these chocolate eggs equally between Luca and Paolo, but be careful: one will be left over and you must leave it outside the arrangement; the number that is left over is called the REMAINDER of the division."
                    Dim t2 = spieg_spost_im
                    p_cons8(t1, 90, 14, 12, 2, True, t2, 3)
                    'immagini
                    Dim a(0) As Integer
                    ' Both position calls end with the pair (2, 8). Across this module the third
                    ' argument matches the number of children's rows and the fourth is 8. That
                    ' fits a first grid of 2 × 8 = 16 boxes, and it is why the loose images that
                    ' follow are indexed from 17.
                    Dim x = calc_posx(150, 50, 2, 8)
                    Dim y = calc_posy(150, 51, 2, 8)
                    Dim rapp() As Double = {0.8}
                    Dim Nimm() As Integer = {252}
                    Dim vis() As Boolean = {True}
                    p_im3_6(x, y, Nimm, rapp, a, vis)
                    'linee
                    Dim lar() As Integer = {30}
                    Dim alt() As Integer = {100}
                    Dim t() As String = {"Luca", "Paolo"}
                    x = calc_posx(80, 200, 2, 1)
                    y = calc_posy(114, 55, 2, 1)
                    Dim carc() As Font = {New Font("arial", 14 * rsh, FontStyle.Bold)}
                    Dim spcar() As Integer = {1}
                    Dim spri(0) As Integer
                    Dim colf() As Color = {Color.Red}
                    Dim colsf() As Color = {Color.Transparent}
                    p_l1_11(lar, alt, t, x, y, carc, spcar, spri, colf, colsf)
                    'immagini
                    ReDim a(0)
                    ' A single row of 13 gives 13 loose images after the 16 grid boxes, at indices
                    ' 17 to 29. This is the same range listed in invis below and scanned as riga +
                    ' 1 to riga + 13 in step 4.
                    x = calc_posx(20, 42, 1, 13)
                    y = calc_posy(300, 50, 1, 13)
                    rapp = {0.32}
                    Nimm = {251}
                    vis = {True}
                    p_im3_6(x, y, Nimm, rapp, a, vis)
                    'caselle
                    Dim invis() As Integer = {17, 18, 19, 20, 21, 22, 23, 24, 25, 26, 27, 28, 29}
                    att_spost_im(invis)
                End If
            ElseIf sotto_es = 2 Then
                Dim invis() As Integer = {17, 18, 19, 20, 21, 22, 23, 24, 25, 26, 27, 28, 29}
                att_spost_im(invis)
            ElseIf sotto_es = 3 Then
                Dim invis() As Integer = {17, 18, 19, 20, 21, 22, 23, 24, 25, 26, 27, 28, 29}
                att_spost_im(invis)
            ElseIf sotto_es = 4 Then
                ' Step 4 acts only when the twelfth-argument value is "ok".
                Dim ok = memorizza(, , , , , , , , , , , True)
                If ok = "ok" Then
                    ' v and imm both refer to the same pt array object, so moving imm(k) moves the
                    ' control pt(k). v is indexed by grid box (1 to 16) and imm by loose image (17
                    ' to 29).
                    Dim v() = pt
                    Dim imm = pt
                    Dim riga As Integer = 16
                    ' A loose image counts as sitting in a box when both its horizontal and
                    ' vertical centre offsets are under tol, which scales with rs like the other
                    ' sizes here.
                    Dim tol = 8 * rs
                    ' npt counts the target boxes found filled, up to 12.
                    Dim npt As Integer = 0
                    Dim l1x, l1y, l2y, l2x
                    Dim verif As Boolean = False
                    Dim verif1 As Boolean = False
                    Dim verif_fine As Boolean = False
                    ' The 12 target boxes are the first six of each row. a from 1 to 6 gives j = 1
                    ' to 6, and a from 7 to 12 gives j = a + 2 (a = 7 → j = 9, a = 12 → j = 14),
                    ' which skips boxes 7, 8, 15 and 16.
                    For a = 1 To 12
                        Dim j As Integer
                        If a <= 6 Then j = a
                        If a > 6 Then j = a + 2
                        l1x = v(j).Left + (v(j).Width / 2)
                        l1y = v(j).Top + (v(j).Height / 2)
                        verif = False
                        ' Searches all 13 loose images for one whose centre lies within tol of box
                        ' j's centre; the first match is snapped into the box and ends the search.
                        For b = 1 To 13
                            l2x = imm(b + riga).Left + (imm(b + riga).Width / 2)
                            l2y = imm(b + riga).Top + (imm(b + riga).Height / 2)
                            If Math.Abs(l2x - l1x) < tol And Math.Abs(l2y - l1y) < tol Then
                                ' Centring: new Left = box Left + (box Width − image Width) / 2.
                                ' For example, a 60-wide box at 100 holding a 40-wide image puts
                                ' the image at 110.
                                imm(b + riga).Left = v(j).Left + ((v(j).Width - imm(b + riga).Width) / 2)
                                imm(b + riga).Top = v(j).Top + ((v(j).Height - imm(b + riga).Height) / 2)
                                verif = True
                                Exit For
                            End If
                        Next
                        If verif = True Then
                            npt = npt + 1
                        End If
                        ' An empty target box ends the scan early, so npt can reach 12 only when
                        ' every one of the 12 target boxes holds an image.
                        If verif = False Then
                            Exit For
                        End If
                    Next
                    ' Boxes 7, 8, 15 and 16 must stay empty. Any loose image centred on one of
                    ' them sets npt to 0, so filling all twelve target boxes still fails if the
                    ' leftover image was dropped into a grid box instead of outside the grid.
                    For Each s As Integer In {7, 8, 15, 16}
                        l1x = v(s).Left + (v(s).Width / 2)
                        l1y = v(s).Top + (v(s).Height / 2)
                        For b = 1 To 13
                            l2x = imm(b + riga).Left + (imm(b + riga).Width / 2)
                            l2y = imm(b + riga).Top + (imm(b + riga).Height / 2)
                            If Math.Abs(l2x - l1x) < tol And Math.Abs(l2y - l1y) < tol Then npt = 0
                        Next
                    Next
                    ' A failed check calls errore() and drops back to step 2, whose branch repeats
                    ' the att_spost_im call.
                    If npt <> 12 Then
                        errore()
                        sotto_es = 2
                    End If
                    ' Success passes 5 to p_inizio, the number of the step branch below that calls
                    ' fine() once "inizio" arrives.
                    If npt = 12 Then
                        p_inizio(5, True)
                    End If
                End If
            ElseIf sotto_es = 5 Then
                Dim inizio_arrivato = memorizza(, , , , , , , , , , , True)
                If inizio_arrivato = "inizio" Then
                    fine()
                End If
            End If
        ElseIf ne = 2 Then
            If sotto_es = 1 Then
                Dim inizio_arrivato = memorizza(, , , , , , , , , , , True)
                If inizio_arrivato = "inizio" Then
                    'spiegazione:
                    Dim t1 = "Answer the questions written on the labels."
                    Dim t2 = spieg_scrivi_tab_t_3
                    p_cons8(t1, 90, 16, 12, 2, True, t2, 3)
                    'tabella
                    Dim lar() As Integer = {550}
                    Dim alt() As Integer = {30}
                    Dim x = calc_posx(5, 68, 4, 1)
                    Dim y = calc_posy(370, 40, 4, 1)
                    Dim c1() As Color = {Color.Yellow}
                    ' Four questions, one per table row; their answers are fixed in t3 below.
                    Dim t() As String = {"How many eggs are to be distributed?", "How many children are there?", "How many eggs did each child receive?", "What is the remainder?"}
                    Dim car() As Integer = {12}
                    p_t_7_bis(alt, lar, x, y, t, car, c1)
                    'caselle tabella
                    Dim v_tab() As Integer = {1, 2, 3, 4}
                    ' Expected answers in row order: 13 eggs, 2 children, 6 each and remainder 1,
                    ' since 2 × 6 = 12 and 13 − 12 = 1. v_tab lists table boxes 1 to 4 as the
                    ' boxes that receive them.
                    Dim t3 = {"13", "2", "6", "1"}
                    att_scrivi_tab_ucase_t_3(t3, v_tab, tt, True)
                End If
            ElseIf sotto_es > 1 Then
                ' Later steps call the same routine with zeros in place of answers, boxes and tt;
                ' only the step-1 call passes the real values.
                att_scrivi_tab_ucase_t_3(0, 0, 0, 0)
            End If
        End If
    End Sub

    ''' <summary>
    ''' A single item that shows 11 images for sharing in the head between two children, next to the
    ''' same four-question table. The expected answers 11, 2, 5 and 1 restate 11 = 2 × 5 + 1.
    ''' </summary>
    Private Sub esercizio02()
        If ne = 1 Then
            If sotto_es = 1 Then
                Dim inizio_arrivato = memorizza(, , , , , , , , , , , True)
                Dim rit_visibile = memorizza(, , , , , , , , , , , , , True)
                If inizio_arrivato = "inizio" Then
                    'spiegazione:
                    Dim t1 = "Mentally distribute these chocolate eggs, without moving them, equally between Luca and Paolo, and then answer the questions."
                    Dim t2 = spieg_spost_im
                    p_cons8(t1, 90, 14, 12, 2, True, t2, 3)
                    'immagini
                    Dim a(0) As Integer
                    Dim x = calc_posx(150, 50, 2, 8)
                    Dim y = calc_posy(150, 51, 2, 8)
                    Dim rapp() As Double = {0.8}
                    Dim Nimm() As Integer = {252}
                    Dim vis() As Boolean = {True}
                    p_im3_6(x, y, Nimm, rapp, a, vis)
                    'linee
                    Dim lar() As Integer = {30}
                    Dim alt() As Integer = {100}
                    Dim t() As String = {"Luca", "Paolo"}
                    x = calc_posx(80, 200, 2, 1)
                    y = calc_posy(114, 55, 2, 1)
                    Dim carc() As Font = {New Font("arial", 14 * rsh, FontStyle.Bold)}
                    Dim spcar() = {1}
                    Dim spri(0) As Integer
                    Dim colf() As Color = {Color.Red}
                    Dim colsf() As Color = {Color.Transparent}
                    p_l1_11(lar, alt, t, x, y, carc, spcar, spri, colf, colsf)
                    'immagini
                    ReDim a(0)
                    ' A single row of 11 images, one per egg counted in the first answer. Unlike
                    ' esercizio01, no att_spost_im call follows.
                    x = calc_posx(80, 44, 1, 11)
                    y = calc_posy(300, 50, 1, 11)
                    rapp = {0.34}
                    Nimm = {251}
                    vis = {True}
                    p_im3_6(x, y, Nimm, rapp, a, vis)
                    'linee
                    lar = {550}
                    alt = {30}
                    x = calc_posx(5, 68, 4, 1)
                    y = calc_posy(370, 40, 4, 1)
                    Dim colf1() = {Color.Yellow}
                    t = {"How many eggs are to be distributed?", "How many children are there?", "How many eggs did each child receive?", "What is the remainder?"}
                    Dim car() As Integer = {12}
                    p_t_7_bis(alt, lar, x, y, t, car, colf1)
                    'caselle tabella
                    Dim v_tab() As Integer = {1, 2, 3, 4}
                    ' 11 − 2 × 5 = 1, hence 5 each and a remainder of 1.
                    Dim t3 = {"11", "2", "5", "1"}
                    att_scrivi_tab_ucase_t_3(t3, v_tab, tt, True)
                End If
            ElseIf sotto_es > 1 Then
                att_scrivi_tab_ucase_t_3(0, 0, 0, 0)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Item 1 has the child draw 17 eggs across three rows of 8 boxes by clicking. Item 2 is the
    ''' table version of the same sharing and expects 17, 3, 5 and 2.
    ''' </summary>
    Private Sub esercizio03()
        If ne = 1 Then
            If sotto_es = 1 Then
                Dim inizio_arrivato = memorizza(, , , , , , , , , , , True)
                Dim rit_visibile = memorizza(, , , , , , , , , , , , , True)
                If inizio_arrivato = "inizio" Then
                    'spiegazione:
                    Dim t1 = "Divide equally among the three children the eggs you see written below the arrangement, drawing them directly on their row (to draw, read the explanations beside)."
                    Dim t2 = "To draw an element in a box, you must click on the box with the left mouse button; to delete it, you must use the right button. When you have finished placing the required elements in the boxes, you must press 'Enter'."
                    p_cons8(t1, 90, 14, 12, 2, True, t2, 3)
                    'immagini
                    Dim a1(0) As Integer
                    ' Three rows of eight fit the 24 boxes pt(1) to pt(24) that the click offset
                    ' below assumes.
                    Dim x = calc_posx(150, 50, 3, 8)
                    Dim y = calc_posy(150, 51, 3, 8)
                    Dim rapp() As Double = {0.8}
                    Dim Nimm() As Integer = {252}
                    Dim vis() As Boolean = {True}
                    p_im3_6(x, y, Nimm, rapp, a1, vis)
                    'linee
                    Dim lar() As Integer = {30}
                    Dim alt() As Integer = {100, 100, 200}
                    Dim t() As String = {"Luca", "Paolo", "Sara", "17 eggs"}
                    x = calc_posx(80, 200, 4, 1)
                    y = calc_posy(114, 55, 4, 1)
                    Dim carc() As Font = {New Font("arial", 14 * rsh, FontStyle.Bold)}
                    Dim spcar() = {1, 1, 1, 2}
                    Dim spri(0) As Integer
                    Dim colf() As Color = {Color.Red}
                    Dim colsf() As Color = {Color.Transparent}
                    p_l1_11(lar, alt, t, x, y, carc, spcar, spri, colf, colsf)
                    ' l1_t(4) is the fourth label, "17 eggs"; it gets its own left offset and blue
                    ' colour so it stands apart from the three names.
                    l1_t(4).Left = 200 * rs
                    l1_t(4).ForeColor = Color.Blue

                    ReDim a1(0)
                    ' A second 3 × 8 grid, slightly shifted and scaled to 0.35. vis1(0) keeps its
                    ' default False, so this grid starts hidden, and its images become the drawn
                    ' eggs.
                    x = calc_posx(156, 50, 3, 8)
                    y = calc_posy(140, 51, 3, 8)
                    rapp = {0.35}
                    Nimm = {251}
                    Dim vis1(0) As Boolean
                    p_im3_6(x, y, Nimm, rapp, a1, vis1)

                    ' The hidden grid occupies pt(25) to pt(48). It is disabled here, and step 2
                    ' reaches each of its images only as the clicked box number plus 24.
                    For a = 1 To 24
                        pt(a + 24).Enabled = False
                    Next
                    ' The answer is submitted through MainForm.ok instead of inizio. inizio is
                    ' blanked and disabled, and ok is shown, enabled and focused, so pressing
                    ' Enter activates it. The step moves to 2 here directly rather than through
                    ' p_inizio.
                    MainForm.inizio.Text = ""
                    MainForm.inizio.Enabled = False
                    MainForm.ok.Visible = True
                    MainForm.ok.Enabled = True
                    MainForm.ok.Focus()
                    sotto_es = 2

                End If
            ElseIf sotto_es = 2 Then
                ' Step 2 reads four values from memorizza: the signal (twelfth argument), the
                ' mouse action (fourteenth), the box number (ninth) and the mouse button (eighth).
                Dim im_arrivato = memorizza(, , , , , , , , , , , True)
                Dim mode = memorizza(, , , , , , , , , , , , , True)
                Dim Nimm = memorizza(, , , , , , , , True)
                Dim butt = memorizza(, , , , , , , True)
                If im_arrivato = "im" Then
                    If mode = "mousedown" Then
                        If butt = MouseButtons.Left Then
                            ' A left click on box n shows its twin pt(n + 24) and brings it to the
                            ' front; clicking box 3, for example, shows pt(27).
                            Dim NIm1 = 24
                            pt(Nimm + NIm1).Visible = True
                            pt(Nimm + NIm1).BringToFront()
                        End If
                    End If
                End If
                If im_arrivato = "im" Then
                    If mode = "mousedown" Then
                        ' A right click on box n hides pt(n + 24), which erases a drawn egg.
                        If butt = MouseButtons.Right Then
                            Dim NIm1 = 24
                            pt(Nimm + NIm1).Visible = False
                        End If
                    End If
                End If

                If im_arrivato = "ok" Then

                    ' v holds the first five boxes of each row of the drawn grid (rows 25–32,
                    ' 33–40, 41–48) and v1 holds the last three. 17 eggs over 3 children is 5 each
                    ' with 2 left, so the two leftovers are not drawn.
                    Dim v() As Integer = {25, 26, 27, 28, 29, 33, 34, 35, 36, 37, 41, 42, 43, 44, 45}
                    Dim v1() As Integer = {30, 31, 32, 38, 39, 40, 46, 47, 48}
                    Dim eserc_risp_mat
                    ' Counts the shown boxes listed in v and the still-hidden boxes listed in v1;
                    ' both counters are untyped.
                    Dim m As Integer = UBound(v)
                    For a = 0 To m
                        If pt(v(a)).Visible = True Then eserc_risp_mat = eserc_risp_mat + 1
                    Next
                    Dim m1 As Integer = UBound(v1)
                    Dim errori_mat
                    For a = 0 To m1
                        If pt(v1(a)).Visible = False Then errori_mat = errori_mat + 1
                    Next
                    Dim verif_tot
                    ' The answer is correct only when all 15 wanted boxes are shown and all 9
                    ' others are empty. 15 + 9 = 24, so every box of the drawn grid is checked
                    ' once.
                    If eserc_risp_mat = 15 And errori_mat = 9 Then
                        verif_tot = True
                    Else
                        verif_tot = False
                    End If
                    If verif_tot = False Then errore()
                    ' As in esercizio01, the number passed to p_inizio matches the step branch
                    ' that calls fine().
                    If verif_tot = True Then p_inizio(3, True)

                End If
            ElseIf sotto_es = 3 Then
                Dim inizio_arrivato = memorizza(, , , , , , , , , , , True)
                If inizio_arrivato = "inizio" Then
                    fine()
                End If
            End If
        ElseIf ne = 2 Then
            If sotto_es = 1 Then
                Dim inizio_arrivato = memorizza(, , , , , , , , , , , True)
                If inizio_arrivato = "inizio" Then
                    'spiegazione:
                    Dim t1 = "Answer the questions written on the labels."
                    Dim t2 = spieg_scrivi_tab_t_3
                    p_cons8(t1, 90, 16, 12, 2, True, t2, 3)
                    'tabella
                    Dim lar() As Integer = {450}
                    Dim alt() As Integer = {30}
                    Dim x = calc_posx(55, 68, 4, 1)
                    Dim y = calc_posy(370, 40, 4, 1)
                    Dim c1() As Color = {Color.Yellow}
                    ' The labels end in "=" so each reads as a statement completed by the written
                    ' answer.
                    Dim t() As String = {"Eggs to be distributed        =", "Children to divide them among  =", "Eggs received by each child =", "Remainder ="}
                    Dim car() As Integer = {12}
                    p_t_7_bis(alt, lar, x, y, t, car, c1)
                    'caselle tabella
                    Dim v_tab() As Integer = {1, 2, 3, 4}
                    ' 17 = 3 × 5 + 2: 17 eggs, 3 children, 5 each, remainder 2.
                    Dim t3 = {"17", "3", "5", "2"}
                    att_scrivi_tab_ucase_t_3(t3, v_tab, tt, True)
                End If
            ElseIf sotto_es > 1 Then
                att_scrivi_tab_ucase_t_3(0, 0, 0, 0)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same drawing pattern as esercizio03, with two children and 7 eggs, so the grids are 2 × 8
    ''' and a box and its drawn twin are 16 apart. Item 2 shows the division 7 : 2 = 3 r 1 and asks
    ''' what 3 and 1 mean.
    ''' </summary>
    Private Sub esercizio04()
        If ne = 1 Then
            If sotto_es = 1 Then
                Dim inizio_arrivato = memorizza(, , , , , , , , , , , True)
                Dim rit_visibile = memorizza(, , , , , , , , , , , , , True)
                If inizio_arrivato = "inizio" Then
                    'spiegazione:
                    Dim t1 = "Distribute equally between the two children the eggs you see written below the arrangement, drawing them directly on their row (to draw, read the explanations beside)."
                    Dim t2 = "To draw an element in a box, you must click on the box with the left mouse button; to delete it, you must use the right button. When you have finished placing the required elements in the boxes, you must press 'Enter'."
                    p_cons8(t1, 90, 14, 12, 2, True, t2, 3)
                    'immagini
                    Dim a1(0) As Integer
                    Dim x = calc_posx(150, 50, 2, 8)
                    Dim y = calc_posy(150, 51, 2, 8)
                    Dim rapp() As Double = {0.8}
                    Dim Nimm() As Integer = {252}
                    Dim vis() As Boolean = {True}
                    p_im3_6(x, y, Nimm, rapp, a1, vis)
                    'linee
                    Dim lar() As Integer = {30}
                    Dim alt() As Integer = {100, 100, 200}
                    Dim t() As String = {"child", "child", "7 eggs"}
                    x = calc_posx(20, 200, 3, 1)
                    y = calc_posy(134, 55, 3, 1)
                    Dim carc() As Font = {New Font("arial", 14 * rsh, FontStyle.Bold)}
                    Dim spcar() = {1, 1, 2}
                    Dim spri(0) As Integer
                    Dim colf() As Color = {Color.Red}
                    Dim colsf() As Color = {Color.Transparent}
                    p_l1_11(lar, alt, t, x, y, carc, spcar, spri, colf, colsf)
                    ' l1_t(3) is the third label, "7 eggs", styled apart from the two child
                    ' labels.
                    l1_t(3).Left = 200 * rs
                    l1_t(3).ForeColor = Color.Blue
                    'immagini
                    ReDim a1(0)
                    x = calc_posx(154, 50, 2, 8)
                    y = calc_posy(145, 51, 2, 8)
                    rapp = {0.35}
                    Nimm = {251}
                    Dim vis1(0) As Boolean
                    p_im3_6(x, y, Nimm, rapp, a1, vis1)
                    ' The hidden drawing grid is pt(17) to pt(32), directly after the 16 boxes of
                    ' the first grid.
                    For a = 1 To 16
                        pt(a + 16).Enabled = False
                    Next
                    MainForm.inizio.Text = ""
                    MainForm.inizio.Enabled = False
                    MainForm.ok.Visible = True
                    MainForm.ok.Enabled = True
                    MainForm.ok.Focus()
                    sotto_es = 2
                End If
            ElseIf sotto_es = 2 Then
                Dim im_arrivato = memorizza(, , , , , , , , , , , True)
                Dim mode = memorizza(, , , , , , , , , , , , , True)
                Dim Nimm = memorizza(, , , , , , , , True)
                Dim butt = memorizza(, , , , , , , True)
                If im_arrivato = "im" Then
                    If mode = "mousedown" Then
                        If butt = MouseButtons.Left Then
                            ' Same click handling as esercizio03 with an offset of 16: a left
                            ' click on box 5 shows pt(21), and a right click hides it.
                            Dim NIm1 = 16
                            pt(Nimm + NIm1).Visible = True
                            pt(Nimm + NIm1).BringToFront()
                        End If
                    End If
                End If
                If im_arrivato = "im" Then
                    If mode = "mousedown" Then
                        If butt = MouseButtons.Right Then
                            Dim NIm1 = 16
                            pt(Nimm + NIm1).Visible = False
                        End If
                    End If
                End If
                If im_arrivato = "ok" Then

                    ' 7 = 2 × 3 + 1, so the first three boxes of each row (17–19 and 25–27) must
                    ' be drawn and the other ten (20–24 and 28–32) left empty; 6 + 10 covers all
                    ' 16.
                    Dim v() As Integer = {17, 18, 19, 25, 26, 27}
                    Dim v1() As Integer = {20, 21, 22, 23, 24, 28, 29, 30, 31, 32}
                    Dim eserc_risp_mat
                    Dim m As Integer = UBound(v)
                    For a = 0 To m
                        If pt(v(a)).Visible = True Then eserc_risp_mat = eserc_risp_mat + 1
                    Next
                    Dim m1 As Integer = UBound(v1)
                    Dim errori_mat
                    For a = 0 To m1
                        If pt(v1(a)).Visible = False Then errori_mat = errori_mat + 1
                    Next

                    Dim verif_tot
                    If eserc_risp_mat = 6 And errori_mat = 10 Then
                        verif_tot = True
                    Else
                        verif_tot = False
                    End If
                    If verif_tot = False Then errore()
                    If verif_tot = True Then p_inizio(3, True)

                End If
            ElseIf sotto_es = 3 Then
                Dim inizio_arrivato = memorizza(, , , , , , , , , , , True)
                If inizio_arrivato = "inizio" Then
                    fine()
                End If
            End If
        ElseIf ne = 2 Then
            If sotto_es = 1 Then
                Dim inizio_arrivato = memorizza(, , , , , , , , , , , True)
                If inizio_arrivato = "inizio" Then
                    'spiegazione:
                    Dim t1 = "The remainder of a division is placed under the units of the first term, with an 'r' next to it to indicate the remainder. Observe the division and answer the questions."
                    Dim t2 = ""
                    p_cons8(t1, 90, 16, 12, 2, True, t2, 3)
                    'operazione
                    Dim nm() As String = {"7", ":", "2", "=", "3", "1r"}
                    Dim sp_cx() As Integer = {2, 3, 4, 5, 6, 2}
                    Dim sp_cy() As Integer = {2, 2, 2, 2, 2, 3}
                    Dim sp_divx() = {2}
                    Dim sp_risx() = {4}
                    Dim sp_divy() = {3}
                    Dim vis_lin = 0
                    Dim Nimm = 14
                    Dim col = 7
                    Dim rigacin = 4
                    p_operaz(200, 300, 30, 30, col, rigacin, nm, sp_cx, sp_cy, sp_divx, sp_risx, sp_divy, Nimm, vis_lin)
                    'linee
                    Dim lar() As Integer = {45}
                    Dim alt() As Integer = {550}
                    Dim t() As String = {"In this division, what does the number 3 indicate?", "In this division, what does the number 1 indicate?"}
                    Dim x = calc_posx(10, 200, 2, 1)
                    Dim y = calc_posy(420, 80, 2, 1)
                    Dim carc() As Font = {New Font("arial", 14 * rsh, FontStyle.Bold)}
                    Dim spcar() = {2}
                    Dim spri(0) As Integer
                    Dim col1() As Color = {Color.Blue}
                    Dim col2() As Color = {Color.Transparent}
                    p_l1_11(lar, alt, t, x, y, carc, spcar, spri, col1, col2)
                    'caselle
                    Dim tt() = {"The number of eggs received by each child.", "The remainder.", "The number of eggs received by each child.", "The remainder."}
                    alt = {270}
                    lar = {45}
                    x = calc_posx(5, 270, 2, 2)
                    y = calc_posy(450, 80, 2, 2)
                    t = tt
                    Dim car = 10
                    ' p_c_6 builds the four boxes from tt. The call after it names boxes 1 and 4:
                    ' the first entry (received by each child) answers for the number 3, and the
                    ' fourth (the remainder) answers for the number 1.
                    p_c_6(lar, alt, x, y, car, t)
                    'rif assoluto caselle
                    att_risposte_c({1, 4}, True)
                End If

            ElseIf sotto_es > 1 Then
                ' Later steps pass zeros, as the table items do.
                att_risposte_c(0, 0)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Like esercizio03, but with 20 little hearts among three children, drawn with two alternating
    ''' images. Item 2 shows 20 : 3 = 6 r 2.
    ''' </summary>
    Private Sub esercizio05()
        If ne = 1 Then
            If sotto_es = 1 Then
                Dim inizio_arrivato = memorizza(, , , , , , , , , , , True)
                Dim rit_visibile = memorizza(, , , , , , , , , , , , , True)
                If inizio_arrivato = "inizio" Then
                    'spiegazione:
                    Dim t1 = "Distribute equally among the three children the elements you see written below the arrangement, drawing them directly on their row (to draw, read the explanations beside)."
                    Dim t2 = "To draw an element in a box, you must click on the box with the left mouse button; to delete it, you must use the right button. When you have finished placing the required elements in the boxes, you must press 'Enter'."
                    p_cons8(t1, 90, 14, 12, 2, True, t2, 3)
                    'immagini
                    Dim a1(0) As Integer
                    Dim x = calc_posx(150, 50, 3, 8)
                    Dim y = calc_posy(150, 51, 3, 8)
                    Dim rapp() As Double = {0.8}
                    Dim Nimm() As Integer = {252}
                    Dim vis() As Boolean = {True}
                    p_im3_6(x, y, Nimm, rapp, a1, vis)
                    'linee
                    Dim lar() As Integer = {30}
                    Dim alt() As Integer = {100, 100, 100, 200}
                    Dim t() As String = {"child", "child", "child", "20 little hearts"}
                    x = calc_posx(70, 200, 4, 1)
                    y = calc_posy(114, 55, 4, 1)
                    Dim carc() As Font = {New Font("arial", 14 * rsh, FontStyle.Bold)}
                    Dim spcar() = {1, 1, 1, 2}
                    Dim spri(0) As Integer
                    Dim colf() As Color = {Color.Red}
                    Dim colsf() As Color = {Color.Transparent}
                    p_l1_11(lar, alt, t, x, y, carc, spcar, spri, colf, colsf)

                    l1_t(4).Left = 200 * rs
                    l1_t(4).ForeColor = Color.Blue
                    ' img1 and img2 alternate across all 24 entries, one per box of the hidden 3 ×
                    ' 8 grid, so neighbouring drawn hearts use different images.
                    Dim img1 = 253
                    Dim img2 = 254
                    ReDim a1(0)
                    x = calc_posx(153, 50, 3, 8)
                    y = calc_posy(147, 51, 3, 8)
                    rapp = {0.32}
                    Nimm = {img1, img2, img1, img2, img1, img2, img1, img2, img1, img2, img1, img2, img1, img2, img1, img2, img1, img2, img1, img2, img1, img2, img1, img2}
                    Dim vis1(0) As Boolean
                    p_im3_6(x, y, Nimm, rapp, a1, vis1)
                    For a = 1 To 24
                        pt(a + 24).Enabled = False
                    Next
                    MainForm.inizio.Text = ""
                    MainForm.inizio.Enabled = False
                    MainForm.ok.Visible = True
                    MainForm.ok.Enabled = True
                    MainForm.ok.Focus()
                    sotto_es = 2
                End If
            ElseIf sotto_es = 2 Then
                Dim im_arrivato = memorizza(, , , , , , , , , , , True)
                Dim mode = memorizza(, , , , , , , , , , , , , True)
                Dim Nimm = memorizza(, , , , , , , , True)
                Dim butt = memorizza(, , , , , , , True)
                ' Same offset of 24 as esercizio03: a left click shows pt(n + 24) and a right
                ' click hides it.
                If im_arrivato = "im" Then
                    If mode = "mousedown" Then
                        If butt = MouseButtons.Left Then
                            Dim NIm1 = 24
                            pt(Nimm + NIm1).Visible = True
                            pt(Nimm + NIm1).BringToFront()
                        End If
                    End If
                End If
                If im_arrivato = "im" Then
                    If mode = "mousedown" Then
                        If butt = MouseButtons.Right Then
                            Dim NIm1 = 24
                            pt(Nimm + NIm1).Visible = False
                        End If
                    End If
                End If
                If im_arrivato = "ok" Then

                    ' 20 = 3 × 6 + 2, so the first six boxes of each row (25–30, 33–38, 41–46)
                    ' must be drawn and the last two of each row (31–32, 39–40, 47–48) left empty;
                    ' 18 + 6 = 24.
                    Dim v() As Integer = {25, 26, 27, 28, 29, 30, 33, 34, 35, 36, 37, 38, 41, 42, 43, 44, 45, 46}
                    Dim v1() As Integer = {31, 32, 39, 40, 47, 48}
                    Dim eserc_risp_mat
                    Dim m As Integer = UBound(v)
                    For a = 0 To m
                        If pt(v(a)).Visible = True Then eserc_risp_mat = eserc_risp_mat + 1
                    Next
                    Dim m1 As Integer = UBound(v1)
                    Dim errori_mat
                    For a = 0 To m1
                        If pt(v1(a)).Visible = False Then errori_mat = errori_mat + 1
                    Next
                    Dim verif_tot
                    If eserc_risp_mat = 18 And errori_mat = 6 Then
                        verif_tot = True
                    Else
                        verif_tot = False
                    End If
                    If verif_tot = False Then errore()
                    If verif_tot = True Then p_inizio(3, True)

                End If
            ElseIf sotto_es = 3 Then
                Dim inizio_arrivato = memorizza(, , , , , , , , , , , True)
                If inizio_arrivato = "inizio" Then
                    fine()
                End If
            End If
        ElseIf ne = 2 Then
            If sotto_es = 1 Then
                Dim inizio_arrivato = memorizza(, , , , , , , , , , , True)
                If inizio_arrivato = "inizio" Then
                    'spiegazione:
                    Dim t1 = "Observe the division and answer the questions."
                    Dim t2 = spieg_scrivi_tab_t_3
                    p_cons8(t1, 90, 16, 12, 2, True, t2, 3)
                    'operazione
                    Dim nm() As String = {"2", "0", ":", "3", "=", "6", "2r"}
                    Dim sp_cx() As Integer = {2, 3, 4, 5, 6, 7, 3}
                    Dim sp_cy() As Integer = {2, 2, 2, 2, 2, 2, 3}
                    Dim sp_divx() = {2}
                    Dim sp_risx() = {4}
                    Dim sp_divy() = {3}
                    Dim vis_lin = 0
                    Dim Nimm = 14
                    Dim col = 8
                    Dim rigacin = 4
                    p_operaz(200, 330, 30, 30, col, rigacin, nm, sp_cx, sp_cy, sp_divx, sp_risx, sp_divy, Nimm, vis_lin)
                    'linee
                    Dim lar() As Integer = {45}
                    Dim alt() As Integer = {550}
                    Dim t() As String = {"In this division, what does the number 6 indicate?", "In this division, what does the number 2 indicate?"}
                    Dim x = calc_posx(10, 200, 2, 1)
                    Dim y = calc_posy(450, 80, 2, 1)
                    Dim carc() As Font = {New Font("arial", 14 * rsh, FontStyle.Bold)}
                    Dim spcar() = {2}
                    Dim spri(0) As Integer
                    Dim col1() As Color = {Color.Blue}
                    Dim col2() As Color = {Color.Transparent}
                    p_l1_11(lar, alt, t, x, y, carc, spcar, spri, col1, col2)
                    'caselle
                    Dim tt() = {"The number of little hearts received by each child.", "The remainder.", "The number of little hearts received by each child.", "The remainder."}
                    alt = {270}
                    lar = {45}
                    x = calc_posx(5, 270, 2, 2)
                    y = calc_posy(475, 80, 2, 2)
                    t = tt
                    Dim car = 10
                    p_c_6(lar, alt, x, y, car, t)
                    'rif assoluto caselle
                    att_risposte_c({1, 4}, True)
                End If
            ElseIf sotto_es > 1 Then
                att_risposte_c(0, 0)
            End If
        End If
    End Sub

    ''' <summary>
    ''' One screen pattern serves twelve items, each a division the child writes out on the grid.
    ''' eserc(6) = 12 in prep_int matches the twelve ne values accepted here.
    ''' </summary>
    Private Sub esercizio06()
        If ne = 1 OrElse ne = 2 OrElse ne = 3 OrElse ne = 4 OrElse ne = 5 OrElse ne = 6 OrElse ne = 7 OrElse ne = 8 OrElse ne = 9 OrElse ne = 10 OrElse ne = 11 OrElse ne = 12 Then
            If sotto_es = 1 Then
                Dim inizio_arrivato = memorizza(, , , , , , , , , , , True)
                If inizio_arrivato = "inizio" Then
                    ' scarica_es is called before anything for the new item is built.
                    scarica_es()
                    'spiegazione
                    Dim t1
                    Dim t2
                    ' Only the first item gets the full instructions; the others get the short
                    ' prompt.
                    If ne = 1 Then t1 = "Carry out the following division with the remainder as in the previous examples (To write on the grid, read the explanations beside)."
                    If ne > 1 Then t1 = "Carry out this division."
                    t2 = spieg_operaz
                    p_cons8(t1, 130, 18, 12, 5, True, t2, 1)
                    'operazione
                    Dim nm() As String
                    ' Each nm holds the tens digit, the units digit, ":", the divisor and "=";
                    ' item 1's dividend is the single digit 7.
                    If ne = 1 Then nm = {"", "7", ":", "3", "="}
                    If ne = 2 Then nm = {"1", "3", ":", "2", "="}
                    If ne = 3 Then nm = {"1", "3", ":", "3", "="}
                    If ne = 4 Then nm = {"1", "4", ":", "3", "="}
                    If ne = 5 Then nm = {"1", "7", ":", "3", "="}
                    If ne = 6 Then nm = {"1", "5", ":", "4", "="}
                    If ne = 7 Then nm = {"2", "8", ":", "5", "="}
                    If ne = 8 Then nm = {"3", "4", ":", "5", "="}
                    If ne = 9 Then nm = {"3", "4", ":", "6", "="}
                    If ne = 10 Then nm = {"4", "7", ":", "6", "="}
                    If ne = 11 Then nm = {"4", "0", ":", "7", "="}
                    If ne = 12 Then nm = {"4", "8", ":", "7", "="}
                    Dim sp_cx() As Integer = {2, 3, 4, 5, 6}
                    Dim sp_cy() As Integer = {2, 2, 2, 2, 2}
                    Dim sp_divx() = {2}
                    Dim sp_risx() = {4}
                    Dim sp_divy() = {3}
                    Dim vis_lin = 0
                    Dim Nimm = 24
                    Dim col = 8
                    Dim rigacin = 4
                    ' Positions follow sp_cx and sp_cy: digits at columns 2–3, ":" at 4, divisor
                    ' at 5 and "=" at 6, all on row 2.
                    p_operaz(150, 250, 40, 40, col, rigacin, nm, sp_cx, sp_cy, sp_divx, sp_risx, sp_divy, Nimm, vis_lin)
                    Dim t4 = "Put the letter r to indicate the remainder"
                    ' The expected answers reuse nm as quotient, remainder and "r". For ne = 7, 28
                    ' : 5 gives 5, since 5 × 5 = 25 and 28 − 25 = 3, so nm is {"5", "3", "r"}.
                    If ne = 1 Then nm = {"2", "1", "r"}
                    If ne = 2 Then nm = {"6", "1", "r"}
                    If ne = 3 Then nm = {"4", "1", "r"}
                    If ne = 4 Then nm = {"4", "2", "r"}
                    If ne = 5 Then nm = {"5", "2", "r"}
                    If ne = 6 Then nm = {"3", "3", "r"}
                    If ne = 7 Then nm = {"5", "3", "r"}
                    If ne = 8 Then nm = {"6", "4", "r"}
                    If ne = 9 Then nm = {"5", "4", "r"}
                    If ne = 10 Then nm = {"7", "5", "r"}
                    If ne = 11 Then nm = {"5", "5", "r"}
                    If ne = 12 Then nm = {"6", "6", "r"}
                    ' The quotient goes to column 7, row 2, after the "=". The remainder and "r"
                    ' go to columns 3 and 4 on row 3, so the remainder sits under the units digit
                    ' as in esercizio04 and esercizio05.
                    sp_cx = {7, 3, 4}
                    sp_cy = {2, 3, 3}
                    Dim vis_risp(0) As Integer
                    Dim risp() = {t4}
                    Dim sp_risx2()
                    ' Only item 1 passes {2} as sp_risx2; later items get a one-element array
                    ' holding its default value.
                    If ne = 1 Then sp_risx2 = {2}
                    If ne > 1 Then
                        ReDim sp_risx2(0)
                    End If
                    col = 8
                    rigacin = 4
                    vis_lin = 0
                    att_operaz_2(nm, sp_cx, sp_cy, vis_risp, risp, sp_risx2, col, rigacin, vis_lin)
                End If
            ElseIf sotto_es > 1 Then
                ' Later steps pass zeros; only the step-1 call hands over real answers and
                ' positions.
                att_operaz_2(0, 0, 0, 0, 0, 0, 0, 0, 0)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Exercises 7 to 12 have empty bodies. prep_int gives them zero items and sets ult_eserc to 6,
    ''' the last exercise with content.
    ''' </summary>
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
    ''' When MainForm.rit is hidden, p_schermo is called. When it is shown, n_intervento is reset,
    ''' scarica_tutto runs, and the current exercise is re-entered through ritorno.
    ''' </summary>
    Public Sub inizio()
        If MainForm.rit.Visible = False Then
            p_schermo()
        ElseIf MainForm.rit.Visible = True Then
            n_intervento = 0
            scarica_tutto()
            ritorno()
        End If
    End Sub

    Public Sub prep_int()
        ' eserc(k) is the number of items in exercise k and matches the ne branches of each
        ' method: 2, 1, 2, 2, 2 and 12, with exercises 7 to 12 at 0.
        eserc(1) = 2
        eserc(2) = 1
        eserc(3) = 2
        eserc(4) = 2
        eserc(5) = 2
        eserc(6) = 12
        eserc(7) = 0
        eserc(8) = 0
        eserc(9) = 0
        eserc(10) = 0
        eserc(11) = 0
        eserc(12) = 0
        ' Counters are reset to the first step of the first item of the first exercise before
        ' prep_intervento runs.
        ult_eserc = 6
        esercx = 1
        ne = 1
        sotto_es = 1
        sotto_sotto_es = 1
        numi = 0
        prep_intervento()
    End Sub

    ''' <summary>
    ''' Public entry point to the private ritorno.
    ''' </summary>
    Public Sub ritorno_int()
        ritorno()
    End Sub

    Private Sub ritorno()
        ' Shows how many exercises remain after the current one: with ult_eserc = 6, esercx = 1
        ' shows 5 and esercx = 6 shows 0.
        MainForm.conta_es.text = ult_eserc - esercx
        ' There is no Case Else, so an esercx outside 1 to 12 only updates the counter.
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
