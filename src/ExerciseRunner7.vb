''' <summary>
''' Runs a series of exercises on sharing items equally among children, handling one event per call.
''' ritorno reads esercx and calls the matching esercizioNN. Each exercise branches on the shared ne
''' and sotto_es values and reads the current event from memorizza by argument position. On "inizio"
''' a setup step builds labels, boxes and images through the prep_ helpers; later steps re-arm
''' dragging, toggle images on box clicks, or on "ok" compare the positions or visibility of pt
''' entries with fixed index lists and then call errore, p_inizio or fine. prep_int has to run
''' first, because it records how many parts each exercise has, resets esercx, ne and sotto_es, and
''' then calls prep_intervento, while inizio either calls p_schermo or resets n_intervento and
''' re-enters ritorno.
''' </summary>
Module ExerciseRunner7

    ''' <summary>
    ''' Exercise 1 has two parts. In part ne = 1 the child drags twelve egg images into two rows of
    ''' boxes, and Case 4 checks where they ended up. In part ne = 2 five typed answers about the
    ''' same sharing are checked. Each call handles one event for the current sotto_es and then
    ''' returns; nothing here waits in a loop for input.
    ''' </summary>
    Private Sub esercizio01()

        ' ne selects the part of the exercise. A value other than 1 or 2 matches neither branch,
        ' and the call then does nothing.
        If variabili_public.ne = 1 Then
            ' Apart from the reset to 2 after a failed check in Case 4, no line in this method
            ' writes sotto_es. The step that is taken therefore depends entirely on the state left
            ' by earlier calls.
            Select Case variabili_public.sotto_es
                Case 1
                    ' The position of the single True argument selects which stored value
                    ' memorizza returns. Position 12 is the value compared with "inizio", "ok" and
                    ' "im" throughout this module.
                    Dim sotto_es_cmp As Object = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                    ' Position 14 selects a second stored value. In the drawing exercises it is
                    ' the one compared with "mousedown".
                    Dim sotto_sotto_es_cmp As Object = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)

                    ' The screen is built only when the stored value is "inizio". Any other call
                    ' at this step changes nothing.
                    If sotto_es_cmp = "inizio" Then
                        ' The instruction text is passed to p_cons8 together with
                        ' prep_testo.spieg_spost_im as its second text. The typed-answer parts of
                        ' this module pass prep_testo.spieg_scrivi_tab_t_3 in that position
                        ' instead.
                        Dim testo As Object = "Distribute these chocolate eggs equally between Luca and Paolo by placing them neatly on their respective rows, one in each box."

                        ' In every p_cons8 call in this module the fourth, fifth, sixth and last
                        ' arguments are 12, 2, True and 3. Only the two texts, the second argument
                        ' (90, 85 or 100) and the third argument (16, 14 or 12) change between
                        ' exercises.
                        prep_cons.p_cons8(testo, 90, 16, 12, 2, True, prep_testo.spieg_spost_im, 3)
                        ' quanti is a one-element array that is handed to each helper. Each later
                        ' ReDim without Preserve replaces it with a new zeroed array, so nothing a
                        ' helper wrote into it carries over to the next call.
                        Dim quanti(0) As Integer
                        'p_imm_3_6.p_im3_6
                        Dim x As Object = calc_posx(150, 50, 2, 8)
                        ' calc_posx and calc_posy get the same last two arguments, 2 and 8, so the
                        ' x and y lists describe the same grid of two rows of eight. That gives
                        ' sixteen boxes, matching the "below 17" rule used in Case 4.
                        Dim y As Object = calc_posy(150, 51, 2, 8)
                        ' The boxes use 0.8 here and the eggs use 0.34 further down. Apart from
                        ' position and colour code, this is the only difference between the two
                        ' image blocks.
                        Dim dimen() As Double = {0.8}
                        Dim colore() As Integer = {252}
                        Dim cm() As Boolean = {True}
                        ' The box block is created before the egg block, so the boxes take
                        ' pt(1)..pt(16) and the eggs start at pt(17). The ogg lists and the offset
                        ' c = 16 in Case 4 rely on this order, so swapping the two calls would
                        ' break both.
                        prep_imm.p_im3_6(x, y, colore, dimen, quanti, cm)

                        'p_l1_11.p_l1_11
                        Dim altez() As Integer = {30}
                        Dim lar() As Integer = {100}
                        ' There are two name labels, one for each row of boxes. calc_posx and
                        ' calc_posy are called with 2, 1 so that each name gets its own position.
                        Dim testi() As String = {"Luca", "Paolo"}
                        x = calc_posx(90, 200, 2, 1)
                        y = calc_posy(114, 55, 2, 1)
                        ' The point size is multiplied by rsh, so the label text follows the same
                        ' run-time factor that every font in this module uses.
                        Dim carattere() As Font = {New Font("arial", 14 * rsh, FontStyle.Bold)}
                        Dim quanti1() As Integer = {1}
                        ' quanti is reset before p_l1_11 receives it, so the earlier p_im3_6 call
                        ' cannot leave a value in it that reaches the labels.
                        ReDim quanti(0)
                        Dim colore_sc() As System.Drawing.Color = {Color.Red}
                        Dim colore_int() As System.Drawing.Color = {Color.Transparent}

                        ' p_l1_11 creates the labels that other exercises reach through l1_t. This
                        ' exercise does not touch its labels again after creating them.
                        prep_la.p_l1_11(altez, lar, testi, x, y, carattere, quanti1, quanti, colore_sc, colore_int)

                        'p_imm_3_6.p_im3_6
                        ReDim quanti(0)
                        ' The second image block is laid out with the 1, 12 arguments. The twelve
                        ' entries listed in ogg below are the ones that get dragged.
                        x = calc_posx(20, 44, 1, 12)
                        y = calc_posy(300, 50, 1, 12)
                        Dim dimen1() As Double = {0.34}
                        Dim colore1() As Integer = {251}
                        Dim cm1() As Boolean = {True}
                        ' The egg block is added to pt after the boxes, which is why the egg
                        ' entries are numbered from 17 upward.
                        prep_imm.p_im3_6(x, y, colore1, dimen1, quanti, cm1)

                        ' The draggable entries of pt. Cases 2 and 3 pass the same list, and Case
                        ' 4 assumes exactly these twelve, so all three lists and the check must
                        ' stay in step.
                        Dim ogg() As Integer = {17, 18, 19, 20, 21, 22, 23, 24, 25, 26, 27, 28}
                        ' att_spost_im receives only the egg indexes. Boxes 1 to 16 are left out
                        ' of the list, so they stay fixed while the eggs are moved.
                        att_spost_im(ogg)
                    End If

                ' Steps 2 and 3 only re-arm dragging, using the same list as step 1.
                Case 2
                    Dim ogg() As Integer = {17, 18, 19, 20, 21, 22, 23, 24, 25, 26, 27, 28}
                    att_spost_im(ogg)

                Case 3
                    Dim ogg() As Integer = {17, 18, 19, 20, 21, 22, 23, 24, 25, 26, 27, 28}
                    att_spost_im(ogg)

                ' Check step. It runs the placement test only on "ok". For each target box it
                ' looks for an egg whose centre lies close to the box centre, and then moves to
                ' step 5 on success or back to step 2 on failure.
                Case 4
                    ' All working variables are Object, so the sums, divisions and comparisons
                    ' below are resolved at run time rather than at compile time.
                    Dim ok As Object
                    Dim t1 As Object
                    Dim t2 As Object
                    Dim cm As Object
                    Dim zz As Object
                    Dim correggi As Object
                    Dim corr As Object
                    Dim p As Object
                    Dim t As Object
                    Dim cm1 As Object
                    Dim c As Object
                    ' Despite its name, this reads position 12, the same stored value that Case 1
                    ' compares with "inizio".
                    Dim sotto_sotto_es_cmp As Object = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                    ' The arrangement is verified only when the stored value is "ok". Other values
                    ' reaching step 4 leave everything as it is.
                    If sotto_sotto_es_cmp = "ok" Then
                        ' ogg_new and ogg both refer to pt. Boxes and eggs come from the same
                        ' collection and differ only in their index ranges: boxes are below 17,
                        ' eggs start at 17.
                        Dim ogg_new As Object = pt
                        Dim ogg As Object = pt
                        ' c is the offset from an egg number b (1 to 12) to its pt index, so b + c
                        ' runs from 17 to 28.
                        c = 16
                        ' The match tolerance is 8 times rs. It is the largest per-axis centre
                        ' offset that still counts as an egg in a box.
                        t = 8 * rs
                        ' ok counts the target boxes found filled during this check only, and
                        ' starts again at 0 on every "ok". For example, if boxes 1 to 4 hold eggs
                        ' and box 5 is empty, ok stops at 4 and errore follows.
                        ok = 0
                        ' cm is the found flag for the current box. It is cleared again at the
                        ' start of every box below, so this first assignment only gives it a value
                        ' before the loop.
                        cm = False
                        cm1 = False
                        zz = False
                        ' Checks the twelve target boxes one at a time. ok counts the boxes that
                        ' hold an egg, and the loop stops at the first box with none, so ok
                        ' reaches 12 only when every target box is filled.
                        For a = 1 To 12
                            ' Maps a = 1..12 onto pt indexes 1..6 and then 9..14, so pt(7) and
                            ' pt(8) are never targets. For example, a = 6 gives p = 6 and a = 7
                            ' gives p = 9. A different egg count needs this split, both loop
                            ' bounds and the ok = 12 tests changed together.
                            If a <= 6 Then
                                p = a
                            End If
                            ' For a from 7 to 12 this adds 2, so the second row of targets starts
                            ' at pt(9).
                            If a > 6 Then
                                p = a + 2
                            End If
                            ' t1, t2 are the centre of target box p. Matching centres rather than
                            ' corners lets a small egg image be compared fairly with a larger box.
                            t1 = ogg_new(p).Left + ogg_new(p).Width / 2
                            ' Width / 2 is floating division, so a centre can fall on a half
                            ' pixel. For example, Left 100 and Width 45 give a centre at 122.5,
                            ' and the tolerance test compares these exact values.
                            t2 = ogg_new(p).Top + ogg_new(p).Height / 2
                            ' cm is cleared for every box, so a match found for an earlier box is
                            ' never counted again for this one.
                            cm = False
                            ' Scans the egg entries pt(17)..pt(28), since b + c with c = 16 runs
                            ' from 17 to 28. It takes the first egg whose centre is close enough
                            ' and ignores the rest.
                            For b = 1 To 12
                                ' This is the centre of the candidate egg, worked out the same way
                                ' as the box centre, so both are compared at the same point
                                ' whatever their sizes.
                                Dim t11 = ogg(b + c).Left + ogg(b + c).Width / 2
                                ' The vertical centre of the egg is checked separately against t2,
                                ' so an egg has to be close on both axes to count.
                                Dim t22 = ogg(b + c).Top + ogg(b + c).Height / 2
                                ' Both axes must be strictly below t, which gives a square window
                                ' of side 2t around the box centre. With t = 8, an egg centre 5
                                ' across and 3 down matches, but one exactly 8 off does not. And
                                ' does not short-circuit, so both distances are always computed.
                                If Math.Abs(t11 - t1) < t And Math.Abs(t22 - t2) < t Then
                                    ' Snaps the matched egg so its centre sits on the box centre.
                                    ' A 50-wide box at Left 100 holding a 30-wide egg puts the egg
                                    ' at Left 110. The snap happens during the check, so eggs move
                                    ' even when the whole arrangement then fails.
                                    ogg(b + c).Left = ogg_new(p).Left + (ogg_new(p).Width - ogg(b + c).Width) / 2
                                    ' The same centring is applied on the vertical axis. A 50-high
                                    ' box at Top 200 holding a 20-high egg puts the egg at Top
                                    ' 215.
                                    ogg(b + c).Top = ogg_new(p).Top + (ogg_new(p).Height - ogg(b + c).Height) / 2
                                    cm = True
                                    ' Exit For stops at the first egg close enough to box p, so a
                                    ' box is counted at most once however many eggs lie near it.
                                    Exit For
                                End If
                            Next

                            ' ok goes up by one for each filled box. With no gap it reaches 12
                            ' when a = 12.
                            If cm = True Then ok = ok + 1
                            ' Leaving at the first empty box keeps ok below 12, so the total test
                            ' fails. Boxes after the gap are not examined and their eggs are not
                            ' snapped.
                            If cm = False Then Exit For
                        Next

                        ' A partial or wrong arrangement calls errore() and sets sotto_es to 2,
                        ' the step that re-arms dragging. Eggs already snapped keep their new
                        ' positions.
                        If ok <> 12 Then
                            errore()
                            ' Step 2 re-arms dragging through att_spost_im, so the child can move
                            ' eggs again and press ok once more. Eggs that were snapped into place
                            ' stay where they are.
                            sotto_es = 2
                        End If
                        ' The 5 matches Case 5 below, the only step in this branch that calls
                        ' fine().
                        If ok = 12 Then
                            ' On a full match, control moves on through p_inizio. The eggs keep
                            ' the snapped positions from the scan.
                            p_inizio(5, True)

                        End If
                    End If

                Case 5
                    ' Reached after p_inizio(5, True) on a correct arrangement. The exercise ends
                    ' on the next "inizio".
                    Dim sotto_sotto_sotto_sotto_es_cmp As Object = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)

                    If sotto_sotto_sotto_sotto_es_cmp = "inizio" Then
                        ' fine is reached only after a correct placement in Case 4 followed by
                        ' another start event.
                        fine()
                    End If

            End Select
        ElseIf variabili_public.ne = 2 Then
            ' Second part: five typed answers about the sharing just done. The step value is read
            ' again from the shared state, separately from the first part.
            Select Case variabili_public.sotto_es

                Case 1
                    'verif scr
                    Dim sotto_sotto_sotto_sotto_es_scr_cmp As Object = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)

                    ' The labels and the answer checker are set up once, on the start event. Any
                    ' other value at this step does nothing.
                    If sotto_sotto_sotto_sotto_es_scr_cmp = "inizio" Then

                        Dim testo As Object = "Answer the questions written on the labels."

                        ' Every typed-answer part in this module uses this same second text in
                        ' place of the drag explanation of the first part.
                        Dim consegna_2 As Object = prep_testo.spieg_scrivi_tab_t_3
                        prep_cons.p_cons8(testo, 90, 16, 12, 2, True, consegna_2, 3)

                        ' A single width and a single height serve all five question labels.
                        ' calc_posx and calc_posy with 5, 1 give one position per question.
                        Dim lar() As Integer = {550}
                        Dim altez() As Integer = {30}
                        Dim x As Object = calc_posx(5, 68, 5, 1)
                        Dim y As Object = calc_posy(370, 40, 5, 1)
                        Dim colore_int() As Color = {Color.Yellow}
                        ' Five questions. Their order must match ris and num_eserc below, position
                        ' by position.
                        Dim testi() As String = {"How many eggs are there to distribute?", "How many children are there?", "How many rows are in the arrangement you built?", "How many eggs did each child receive?", "How many eggs are there in one row?"}
                        ' quanti1 holds a single 12 for all five labels. Every p_t_7_bis call in
                        ' this module passes this same value.
                        Dim quanti1() As Integer = {12}
                        ' p_t_7_bis draws the yellow question labels. Their order is the order
                        ' that ris and num_eserc follow.
                        prep_tx.p_t_7_bis(altez, lar, x, y, testi, quanti1, colore_int)

                        ' num_eserc numbers the answers 1 to 5 in question order, and ris holds
                        ' the expected text for the same position.
                        Dim num_eserc() As Integer = {1, 2, 3, 4, 5}
                        ' Expected answers as strings for 12 eggs shared between 2 children: 12
                        ' eggs, 2 children, 2 rows, 12 / 2 = 6 each, and 6 in one row.
                        Dim ris() As String = {"12", "2", "2", "6", "6"}
                        ' tt and True are passed only in this setup call. Every later step of the
                        ' part passes zeros instead.
                        att_scrivi_tab_ucase_t_3(ris, num_eserc, tt, True)
                    End If

                ' Every step after the first calls the checker with zeros. ris and num_eserc are
                ' passed only in Case 1.
                Case Is > 1
                    att_scrivi_tab_ucase_t_3(0, 0, 0, 0)

            End Select
        End If

    End Sub

    ''' <summary>
    ''' Exercise 2 is exercise 1 with fourteen eggs. The egg block uses the same 2, 8 grid as the
    ''' boxes, two of its sixteen images are hidden, and the check expects seven eggs per row.
    ''' </summary>
    Private Sub esercizio02()

        If variabili_public.ne = 1 Then
            Select Case variabili_public.sotto_es

                Case 1
                    Dim sotto_es_cmp As Object = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                    Dim sotto_sotto_es_cmp As Object = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)

                    If sotto_es_cmp = "inizio" Then
                        Dim testo As Object = "Distribute these chocolate eggs equally between Luca and Paolo by placing them neatly on their respective row, one in each box."

                        prep_cons.p_cons8(testo, 90, 16, 12, 2, True, prep_testo.spieg_spost_im, 3)
                        Dim quanti(0) As Integer
                        'p_imm_3_6.p_im3_6
                        Dim x As Object = calc_posx(150, 50, 2, 8)
                        Dim y As Object = calc_posy(150, 51, 2, 8)
                        Dim dimen() As Double = {0.8}
                        Dim colore() As Integer = {252}
                        Dim cm() As Boolean = {True}
                        prep_imm.p_im3_6(x, y, colore, dimen, quanti, cm)

                        'p_l1_11.p_l1_11
                        Dim altez() As Integer = {30}
                        Dim lar() As Integer = {100}
                        Dim testi() As String = {"Luca", "Paolo"}
                        x = calc_posx(90, 200, 2, 1)
                        y = calc_posy(114, 55, 2, 1)
                        Dim carattere() As Font = {New Font("arial", 14 * rsh, FontStyle.Bold)}
                        Dim quanti1() As Integer = {1}
                        ReDim quanti(0)
                        Dim colore_sc() As System.Drawing.Color = {Color.Red}
                        Dim colore_int() As System.Drawing.Color = {Color.Transparent}

                        prep_la.p_l1_11(altez, lar, testi, x, y, carattere, quanti1, quanti, colore_sc, colore_int)

                        'p_imm_3_6.p_im3_6
                        ReDim quanti(0)
                        ' Unlike exercise 1, the eggs use the same 2, 8 grid as the boxes. This
                        ' creates sixteen egg images, pt(17)..pt(32), before two of them are
                        ' hidden.
                        x = calc_posx(130, 44, 2, 8)
                        y = calc_posy(300, 50, 2, 8)
                        Dim dimen1() As Double = {0.34}
                        Dim colore1() As Integer = {251}
                        Dim cm1() As Boolean = {True}
                        prep_imm.p_im3_6(x, y, colore1, dimen1, quanti, cm1)

                        ' The egg block uses the same 2, 8 arguments as the boxes, but only
                        ' fourteen eggs are wanted. Hiding pt(31) and pt(32) leaves exactly
                        ' pt(17)..pt(30) on screen.
                        For a = 31 To 32
                            ' The hidden images stay in pt. They are not in ogg, so they cannot be
                            ' dragged, and the Case 4 scan never reaches them because b + c stops
                            ' at 30.
                            pt(a).Visible = False
                        Next

                        ' Fourteen draggable eggs. This list is repeated in Cases 2 and 3 and must
                        ' agree with the 14 in the Case 4 loops and tests.
                        Dim ogg() As Integer = {17, 18, 19, 20, 21, 22, 23, 24, 25, 26, 27, 28, 29, 30}
                        att_spost_im(ogg)
                    End If

                ' Steps 2 and 3 only re-arm dragging, with the same fourteen indexes as step 1.
                Case 2
                    Dim ogg() As Integer = {17, 18, 19, 20, 21, 22, 23, 24, 25, 26, 27, 28, 29, 30}
                    att_spost_im(ogg)

                Case 3
                    Dim ogg() As Integer = {17, 18, 19, 20, 21, 22, 23, 24, 25, 26, 27, 28, 29, 30}
                    att_spost_im(ogg)

                ' The same centre-matching check as in exercise 1, widened to fourteen target
                ' boxes and fourteen eggs.
                Case 4
                    Dim ok As Object
                    Dim t1 As Object
                    Dim t2 As Object
                    Dim cm As Object
                    Dim zz As Object
                    Dim correggi As Object
                    Dim corr As Object
                    Dim p As Object
                    Dim t As Object
                    Dim cm1 As Object
                    Dim c As Object
                    ' This reads position 12, where the "ok" value arrives.
                    Dim sotto_sotto_es_cmp As Object = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                    If sotto_sotto_es_cmp = "ok" Then
                        Dim ogg_new As Object = pt
                        Dim ogg As Object = pt
                        ' Egg numbers 1 to 14 map to pt(17)..pt(30) through b + c.
                        c = 16
                        ' This is the same 8 * rs tolerance as in exercise 1: an egg centre must
                        ' lie within t of the box centre on each axis.
                        t = 8 * rs
                        ok = 0
                        cm = False
                        cm1 = False
                        zz = False
                        ' Same check as exercise 1, but for 14 eggs. p runs 1..7 and then 9..15,
                        ' so pt(8) is the only box skipped; a = 8 gives p = 9.
                        For a = 1 To 14
                            If a <= 7 Then
                                p = a
                            End If
                            If a > 7 Then
                                ' a = 8 maps to p = 9 and a = 14 maps to p = 15. So besides pt(8),
                                ' the last box of the second row, pt(16), is never a target
                                ' either, which gives seven targets in each row of eight.
                                p = a + 1
                            End If

                            ' The box centre follows the same Left + Width / 2 rule as in exercise
                            ' 1, so boxes and eggs of different sizes are compared fairly.
                            t1 = ogg_new(p).Left + ogg_new(p).Width / 2
                            t2 = ogg_new(p).Top + ogg_new(p).Height / 2
                            cm = False
                            For b = 1 To 14
                                Dim t11 = ogg(b + c).Left + ogg(b + c).Width / 2
                                Dim t22 = ogg(b + c).Top + ogg(b + c).Height / 2

                                If Math.Abs(t11 - t1) < t And Math.Abs(t22 - t2) < t Then
                                    ' The matched egg is centred in box p during the scan itself,
                                    ' so it keeps its new place even if a later box turns out
                                    ' empty.
                                    ogg(b + c).Left = ogg_new(p).Left + (ogg_new(p).Width - ogg(b + c).Width) / 2
                                    ogg(b + c).Top = ogg_new(p).Top + (ogg_new(p).Height - ogg(b + c).Height) / 2
                                    cm = True
                                    Exit For
                                End If
                            Next

                            If cm = True Then ok = ok + 1
                            ' A box without an egg ends the scan early. Boxes after it are not
                            ' examined and their eggs are not snapped.
                            If cm = False Then Exit For
                        Next

                        ' Success needs all fourteen target boxes filled. Any gap returns to step
                        ' 2 with errore().
                        If ok <> 14 Then
                            errore()
                            ' Control goes back to the drag step, with the eggs left where the
                            ' scan placed them.
                            sotto_es = 2
                        End If
                        If ok = 14 Then
                            p_inizio(5, True)

                        End If
                    End If

                Case 5
                    Dim sotto_sotto_sotto_sotto_es_cmp As Object = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)

                    If sotto_sotto_sotto_sotto_es_cmp = "inizio" Then
                        fine()
                    End If

            End Select
        ElseIf variabili_public.ne = 2 Then
            ' This typed-answer part is for 14 eggs. Only the expected answers differ from
            ' exercise 1.
            Select Case variabili_public.sotto_es

                Case 1
                    'verif scr
                    Dim sotto_sotto_sotto_sotto_es_scr_cmp As Object = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)

                    If sotto_sotto_sotto_sotto_es_scr_cmp = "inizio" Then

                        Dim testo As Object = "Answer the questions written on the labels."

                        Dim consegna_2 As Object = prep_testo.spieg_scrivi_tab_t_3
                        prep_cons.p_cons8(testo, 90, 16, 12, 2, True, consegna_2, 3)

                        Dim lar() As Integer = {550}
                        Dim altez() As Integer = {30}
                        Dim x As Object = calc_posx(5, 68, 5, 1)
                        Dim y As Object = calc_posy(370, 40, 5, 1)
                        Dim colore_int() As Color = {Color.Yellow}
                        Dim testi() As String = {"How many eggs are there to distribute?", "How many children are there?", "How many rows are in the arrangement you built?", "How many eggs did each child receive?", "How many eggs are there in one row?"}
                        Dim quanti1() As Integer = {12}
                        prep_tx.p_t_7_bis(altez, lar, x, y, testi, quanti1, colore_int)

                        Dim num_eserc() As Integer = {1, 2, 3, 4, 5}
                        ' 14 eggs, 2 children, 2 rows, 14 / 2 = 7 each, and 7 in one row.
                        Dim ris() As String = {"14", "2", "2", "7", "7"}
                        ' The call has the same shape as in exercise 1. The expected numbers now
                        ' follow from 14 eggs.
                        att_scrivi_tab_ucase_t_3(ris, num_eserc, tt, True)
                    End If

                Case Is > 1
                    ' Every event after setup reaches the checker with zero arguments, with no
                    ' test on the stored value.
                    att_scrivi_tab_ucase_t_3(0, 0, 0, 0)

            End Select
        End If

    End Sub

    ''' <summary>
    ''' Exercise 3 has a single part. On the start event it shows the two rows of boxes and ten egg
    ''' images that cannot be dragged, and in the same step it creates five question labels and the
    ''' answer checker. Later steps only call the checker.
    ''' </summary>
    Private Sub esercizio03()

        If variabili_public.ne = 1 Then
            Select Case variabili_public.sotto_es

                Case 1
                    Dim sotto_es_cmp As Object = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                    Dim sotto_sotto_es_cmp As Object = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)

                    If sotto_es_cmp = "inizio" Then
                        ' Nothing is moved in this exercise. The labels and answer checker are set
                        ' up in this same step, and there is no ne = 2 branch, which matches
                        ' eserc(3) = 1 in prep_int.
                        Dim testo As Object = "Mentally distribute these chocolate eggs, without moving them, equally between Luca and Paolo, and then answer the questions."

                        ' The second text here is the typed-answer explanation, because in this
                        ' exercise the child answers questions instead of dragging.
                        prep_cons.p_cons8(testo, 90, 16, 12, 2, True, prep_testo.spieg_scrivi_tab_t_3, 3)
                        Dim quanti(0) As Integer
                        'p_imm_3_6.p_im3_6
                        Dim x As Object = calc_posx(150, 50, 2, 8)
                        Dim y As Object = calc_posy(150, 51, 2, 8)
                        Dim dimen() As Double = {0.8}
                        Dim colore() As Integer = {252}
                        Dim cm() As Boolean = {True}
                        prep_imm.p_im3_6(x, y, colore, dimen, quanti, cm)

                        'p_l1_11.p_l1_11
                        Dim altez() As Integer = {30}
                        Dim lar() As Integer = {100}
                        Dim testi() As String = {"Luca", "Paolo"}
                        x = calc_posx(90, 200, 2, 1)
                        y = calc_posy(114, 55, 2, 1)
                        Dim carattere() As Font = {New Font("arial", 14 * rsh, FontStyle.Bold)}
                        Dim quanti1() As Integer = {1}
                        ReDim quanti(0)
                        Dim colore_sc() As System.Drawing.Color = {Color.Red}
                        Dim colore_int() As System.Drawing.Color = {Color.Transparent}

                        prep_la.p_l1_11(altez, lar, testi, x, y, carattere, quanti1, quanti, colore_sc, colore_int)

                        'p_imm_3_6.p_im3_6
                        ReDim quanti(0)
                        ' The eggs are placed with the 1, 10 arguments, and the first expected
                        ' answer below is 10. Change both together.
                        x = calc_posx(80, 44, 1, 10)
                        y = calc_posy(300, 50, 1, 10)
                        Dim dimen1() As Double = {0.34}
                        Dim colore1() As Integer = {251}
                        Dim cm1() As Boolean = {True}
                        ' No att_spost_im call follows, so these egg images are never made
                        ' draggable.
                        prep_imm.p_im3_6(x, y, colore1, dimen1, quanti, cm1)

                        ' lar, altez, x, y, colore_int, testi and quanti1 are reused for the
                        ' question labels. The array literals replace their earlier contents
                        ' completely.
                        lar = {550}
                        altez = {30}

                        ' These give five positions for the five questions, the same placement as
                        ' the question labels of exercises 1 and 2.
                        x = calc_posx(5, 68, 5, 1)
                        y = calc_posy(370, 40, 5, 1)

                        colore_int = {Color.Yellow}
                        ' The third and fifth questions refer to an arrangement the child only
                        ' imagines. Their order must match ris position by position.
                        testi = {"How many eggs are there to distribute?", "How many children are there?", "How many rows are in the arrangement?", "How many eggs did each child receive?", "How many eggs did you think of placing on one row?"}
                        quanti1 = {12}

                        prep_tx.p_t_7_bis(altez, lar, x, y, testi, quanti1, colore_int)

                        Dim num_eserc() As Integer = {1, 2, 3, 4, 5}
                        ' 10 eggs over 2 children: 2 rows, 10 / 2 = 5 each, and 5 in one row.
                        Dim ris() As String = {"10", "2", "2", "5", "5"}
                        ' The answers are set up in the first step here, whereas in exercises 1
                        ' and 2 they come in the second part.
                        att_scrivi_tab_ucase_t_3(ris, num_eserc, tt, True)
                    End If

                Case Is > 1
                    ' Every later event in this exercise reaches the checker with zero arguments.
                    att_scrivi_tab_ucase_t_3(0, 0, 0, 0)

            End Select
        End If
    End Sub

    ''' <summary>
    ''' Exercise 4 is exercise 3 with eight eggs instead of ten. It has one part, no dragging, and
    ''' five typed answers set up on the first start event.
    ''' </summary>
    Private Sub esercizio04()

        If variabili_public.ne = 1 Then
            Select Case variabili_public.sotto_es

                Case 1
                    Dim sotto_es_cmp As Object = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                    Dim sotto_sotto_es_cmp As Object = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)

                    If sotto_es_cmp = "inizio" Then
                        Dim testo As Object = "Mentally distribute these chocolate eggs, without moving them, equally between Luca and Paolo, and then answer the questions."

                        prep_cons.p_cons8(testo, 90, 16, 12, 2, True, prep_testo.spieg_scrivi_tab_t_3, 3)
                        Dim quanti(0) As Integer
                        'p_imm_3_6.p_im3_6
                        Dim x As Object = calc_posx(150, 50, 2, 8)
                        Dim y As Object = calc_posy(150, 51, 2, 8)
                        Dim dimen() As Double = {0.8}
                        Dim colore() As Integer = {252}
                        Dim cm() As Boolean = {True}
                        prep_imm.p_im3_6(x, y, colore, dimen, quanti, cm)

                        'p_l1_11.p_l1_11
                        Dim altez() As Integer = {30}
                        Dim lar() As Integer = {100}
                        Dim testi() As String = {"Luca", "Paolo"}
                        x = calc_posx(90, 200, 2, 1)
                        y = calc_posy(114, 55, 2, 1)
                        Dim carattere() As Font = {New Font("arial", 14 * rsh, FontStyle.Bold)}
                        Dim quanti1() As Integer = {1}
                        ReDim quanti(0)
                        Dim colore_sc() As System.Drawing.Color = {Color.Red}
                        Dim colore_int() As System.Drawing.Color = {Color.Transparent}

                        prep_la.p_l1_11(altez, lar, testi, x, y, carattere, quanti1, quanti, colore_sc, colore_int)

                        'p_imm_3_6.p_im3_6
                        ReDim quanti(0)
                        ' The eggs are placed with the 1, 8 arguments, and the first expected
                        ' answer below is 8.
                        x = calc_posx(80, 44, 1, 8)
                        y = calc_posy(300, 50, 1, 8)
                        Dim dimen1() As Double = {0.34}
                        Dim colore1() As Integer = {251}
                        Dim cm1() As Boolean = {True}
                        ' The eight egg images are shown but never made draggable.
                        prep_imm.p_im3_6(x, y, colore1, dimen1, quanti, cm1)

                        ' The question labels reuse the variables of the first label block, with
                        ' the same values as in exercise 3.
                        lar = {550}
                        altez = {30}

                        x = calc_posx(5, 68, 5, 1)
                        y = calc_posy(370, 40, 5, 1)

                        colore_int = {Color.Yellow}
                        testi = {"How many eggs are there to distribute?", "How many children are there?", "How many rows are in the arrangement?", "How many eggs did each child receive?", "How many eggs did you think of placing on one row?"}
                        quanti1 = {12}

                        prep_tx.p_t_7_bis(altez, lar, x, y, testi, quanti1, colore_int)

                        Dim num_eserc() As Integer = {1, 2, 3, 4, 5}
                        ' 8 eggs over 2 children: 2 rows, 8 / 2 = 4 each, and 4 in one row.
                        Dim ris() As String = {"8", "2", "2", "4", "4"}
                        ' Only ris differs from exercise 3.
                        att_scrivi_tab_ucase_t_3(ris, num_eserc, tt, True)
                    End If

                Case Is > 1
                    ' Later steps only pass events on to the checker.
                    att_scrivi_tab_ucase_t_3(0, 0, 0, 0)

            End Select
        End If
    End Sub

    ''' <summary>
    ''' Exercise 5 is a drawing exercise. Each box is paired with a hidden egg image; a left click
    ''' on a box shows that egg and a right click hides it, and "ok" compares the visible set with
    ''' fixed index lists. The second part asks three typed answers about 6 eggs shared between 2
    ''' children.
    ''' </summary>
    Private Sub esercizio05()

        If variabili_public.ne = 1 Then
            Select Case variabili_public.sotto_es

                Case 1
                    Dim sotto_es_cmp As Object = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                    Dim sotto_sotto_es_cmp As Object = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)

                    If sotto_es_cmp = "inizio" Then

                        Dim testo As Object = "Distribute equally between the two children the eggs you see written below the arrangement by drawing them directly on their row (to draw, read the explanations beside)."
                        ' The drawing instructions are given as literal text here rather than
                        ' taken from prep_testo.
                        Dim consegna_2 As Object = "To draw an item in a box, left‑click on the box; to erase it, use the right‑click. When you have finished placing the required items in the boxes, press 'Enter'."
                        ' The third argument is 14 here, against 16 in the drag exercises.
                        prep_cons.p_cons8(testo, 90, 14, 12, 2, True, consegna_2, 3)

                        Dim quanti(0) As Integer
                        'p_imm_3_6.p_im3_6
                        Dim x As Object = calc_posx(150, 50, 2, 8)
                        Dim y As Object = calc_posy(150, 51, 2, 8)
                        Dim dimen() As Double = {0.8}
                        Dim colore() As Integer = {252}
                        Dim cm() As Boolean = {True}
                        prep_imm.p_im3_6(x, y, colore, dimen, quanti, cm)

                        'p_l1_11.p_l1_11
                        Dim altez() As Integer = {30}
                        ' Three widths, one per label: two names of width 100 and the egg total of
                        ' width 200.
                        Dim lar() As Integer = {100, 100, 200}
                        Dim testi() As String = {"Luca", "Paolo", "6 eggs"}
                        ' calc_posx and calc_posy with 3, 1 give one position for each of the
                        ' three labels.
                        x = calc_posx(90, 200, 3, 1)
                        y = calc_posy(114, 55, 3, 1)
                        Dim carattere() As Font = {New Font("arial", 14 * rsh, FontStyle.Bold)}
                        ' quanti1 has one entry per label: 1 for each name and 2 for the egg
                        ' total.
                        Dim quanti1() As Integer = {1, 1, 2}    'caratteri attigui
                        ReDim quanti(0)
                        Dim colore_sc() As System.Drawing.Color = {Color.Red}
                        Dim colore_int() As System.Drawing.Color = {Color.Transparent}

                        prep_la.p_l1_11(altez, lar, testi, x, y, carattere, quanti1, quanti, colore_sc, colore_int)
                        ' The third label is the egg total. It is moved and recoloured after
                        ' creation, so its index depends on its position in testi.
                        l1_t(3).Left = 200 * rs
                        ' Blue sets the total apart from the names, which are drawn in the red
                        ' given by colore_sc.
                        l1_t(3).ForeColor = Color.Blue
                        'p_imm_3_6.p_im3_6
                        ReDim quanti(0)
                        ' A second image block with the same 2, 8 arguments as the boxes. The
                        ' click handling below ties box k to image pt(k + 16).
                        x = calc_posx(153, 50, 2, 8)
                        ' The egg block uses the same spacing and grid arguments as the boxes (50,
                        ' 51 and 2, 8). Only the starting point differs: 153, 146 instead of 150,
                        ' 150.
                        y = calc_posy(146, 51, 2, 8)
                        Dim dimen1() As Double = {0.35}
                        Dim colore1() As Integer = {251}
                        ' cm1 is False here, where the drag exercises pass True. The egg images of
                        ' every drawing exercise are created with this flag cleared.
                        Dim cm1() As Boolean = {False}
                        prep_imm.p_im3_6(x, y, colore1, dimen1, quanti, cm1)

                        ' The egg images themselves are disabled. An egg appears or disappears
                        ' only through the box index in Case 2.
                        For a = 1 To 16
                            ' The loop bound 16 equals the number of boxes, so the loop covers
                            ' every egg image from pt(17) to pt(32).
                            pt(a + 16).Enabled = False
                        Next

                        ' Start is cleared and disabled and ok is shown and focused. Step 2 is
                        ' entered directly, so the next events are read as drawing clicks or as
                        ' the final check.
                        MainForm.inizio.Text = ""
                        MainForm.inizio.Enabled = False
                        MainForm.ok.Visible = True
                        MainForm.ok.Enabled = True
                        MainForm.ok.Focus()
                        variabili_public.sotto_es = 2
                    End If

                ' Drawing step. Each call is a single event: either a click on a box, reported as
                ' "im", or the final "ok". Both branches are tested in one call, but at most one
                ' of them matches.
                Case 2
                    'verif disegni
                    Dim sotto_sotto_es_cmp As Object = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                    ' Position 14 holds the kind of event and is checked for "mousedown". Any
                    ' other kind of event on a box changes nothing.
                    Dim sotto_sotto_sotto_es_disegni_cmp As Object = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)
                    ' Position 9 gives the index of the clicked box, and the code adds 16 to it
                    ' below.
                    Dim cm_cmp As Object = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                    ' Position 8 gives the mouse button, compared with MouseButtons below.
                    Dim quantix_cmp As Object = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)

                    ' "im" marks a click on a box. A left click shows the egg for that box and a
                    ' right click hides it. Repeating a left click leaves one visible egg, so a
                    ' box never counts twice.
                    If sotto_sotto_es_cmp = "im" Then

                        If sotto_sotto_sotto_es_disegni_cmp = "mousedown" Then

                            If quantix_cmp = MouseButtons.Left Then

                                ' a is the offset from a box to its egg and must equal the number
                                ' of boxes, which is 16 here. For example, a click on box 5 gives
                                ' cm_cmp = 5 and shows pt(21).
                                Dim a As Object = 16
                                ' Box index + 16 selects the egg for that box. BringToFront keeps
                                ' it drawn above the box.
                                pt(cm_cmp + a).Visible = True
                                pt(cm_cmp + a).BringToFront()

                            End If
                        End If

                        If sotto_sotto_sotto_es_disegni_cmp = "mousedown" Then

                            ' Tested separately from the left button. A single event carries one
                            ' button, so at most one of the two branches acts.
                            If quantix_cmp = MouseButtons.Right Then
                                Dim a As Object = 16
                                ' Hiding an egg that is already hidden does nothing, so a right
                                ' click on an empty box leaves the drawing unchanged.
                                pt(cm_cmp + a).Visible = False

                            End If

                        End If
                    End If

                    ' The check reads only the Visible flags, so the order and number of clicks do
                    ' not matter, only the final state.
                    If sotto_sotto_es_cmp = "ok" Then
                        ' The expected drawing for 6 eggs between 2 children is the first three
                        ' boxes of each row of eight (17-19 and 25-27) filled and the other ten
                        ' empty. Together the two lists cover all 16 images, so an extra or a
                        ' missing egg fails.
                        Dim ogg_pt As Object = {17, 18, 19, 25, 26, 27}
                        ' ogg_rq holds the boxes that must stay empty: the last five of each row.
                        Dim ogg_rq As Object = {20, 21, 22, 23, 24, 28, 29, 30, 31, 32}
                        ' t11 and t12 start as Nothing. Late-bound addition treats Nothing as 0,
                        ' so the first hit makes 1. If nothing matches, the counter stays Nothing
                        ' and the equality test below is False.
                        Dim t11 As Object
                        Dim t12 As Object
                        For a = 0 To UBound(ogg_pt)
                            ' Each visible required egg adds one. A correct drawing ends with t11
                            ' at 6.
                            If pt(ogg_pt(a)).Visible = True Then t11 = t11 + 1
                        Next
                        For a = 0 To UBound(ogg_rq)
                            ' This counts required empty boxes that are still hidden. A stray egg
                            ' in any of them leaves t12 below 10.
                            If pt(ogg_rq(a)).Visible = False Then t12 = t12 + 1
                        Next
                        Dim verif As Object
                        ' Both counts must be exact: 6 shown where required and 10 hidden
                        ' elsewhere, 6 + 10 = 16.
                        If t11 = 6 And t12 = 10 Then verif = True Else verif = False
                        ' A wrong drawing leaves every egg as it is, so the child corrects the
                        ' existing drawing instead of starting over.
                        If verif = False Then errore()
                        ' A correct drawing goes to step 3, which ends the exercise on "inizio". A
                        ' wrong one stays on step 2 so the child can keep clicking.
                        If verif = True Then p_inizio(3, True)
                    End If

                Case 3
                    Dim sotto_sotto_sotto_sotto_es_disegni_cmp As Object = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)

                    If sotto_sotto_sotto_sotto_es_disegni_cmp = "inizio" Then
                        fine()
                    End If

            End Select
        ElseIf variabili_public.ne = 2 Then
            ' Second part: three typed answers covering the eggs, the children and the eggs each
            ' child receives.
            Select Case variabili_public.sotto_es

                Case 1
                    'verif scr
                    Dim sotto_sotto_sotto_sotto_es_scr_cmp As Object = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)

                    If sotto_sotto_sotto_sotto_es_scr_cmp = "inizio" Then

                        Dim testo As Object = "Answer the questions written on the labels."

                        Dim consegna_2 As Object = prep_testo.spieg_scrivi_tab_t_3
                        prep_cons.p_cons8(testo, 90, 16, 12, 2, True, consegna_2, 3)

                        ' Width 450 for all labels, with three positions from calc_posx and
                        ' calc_posy using 3, 1, one per label.
                        Dim lar() As Integer = {450}
                        Dim altez() As Integer = {30}
                        Dim x As Object = calc_posx(55, 68, 3, 1)
                        Dim y As Object = calc_posy(370, 40, 3, 1)
                        Dim colore_int() As Color = {Color.Yellow}
                        ' Each label text ends in an equals sign, and the answer order in ris
                        ' follows these three labels.
                        Dim testi() As String = {"Eggs to distribute        =", "Children to divide them between  =", "Eggs received by each child ="}
                        Dim quanti1() As Integer = {12}
                        prep_tx.p_t_7_bis(altez, lar, x, y, testi, quanti1, colore_int)

                        ' The three answers are numbered in label order.
                        Dim num_eserc() As Integer = {1, 2, 3}
                        ' 6 eggs, 2 children, 6 / 2 = 3 each.
                        Dim ris() As String = {"6", "2", "3"}
                        att_scrivi_tab_ucase_t_3(ris, num_eserc, tt, True)
                    End If

                Case Is > 1
                    ' Every later step makes the same zero-argument call.
                    att_scrivi_tab_ucase_t_3(0, 0, 0, 0)

            End Select
        End If
    End Sub

    ''' <summary>
    ''' Exercise 6 is exercise 5 with 14 eggs. It uses the same two-row drawing grid, expects seven
    ''' eggs drawn per row, and then asks three typed answers.
    ''' </summary>
    Private Sub esercizio06()

        If variabili_public.ne = 1 Then
            Select Case variabili_public.sotto_es

                Case 1
                    Dim sotto_es_cmp As Object = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                    Dim sotto_sotto_es_cmp As Object = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)

                    If sotto_es_cmp = "inizio" Then

                        Dim testo As Object = "Distribute equally between the two children the eggs you see written below the arrangement by drawing them directly on their row (to draw, read the explanations beside)."
                        Dim consegna_2 As Object = "To draw an item in a box, left‑click on the box; to erase it, use the right‑click. When you have finished placing the required items in the boxes, press 'Enter'."
                        prep_cons.p_cons8(testo, 90, 14, 12, 2, True, consegna_2, 3)

                        Dim quanti(0) As Integer
                        'p_imm_3_6.p_im3_6
                        Dim x As Object = calc_posx(150, 50, 2, 8)
                        Dim y As Object = calc_posy(150, 51, 2, 8)
                        Dim dimen() As Double = {0.8}
                        Dim colore() As Integer = {252}
                        Dim cm() As Boolean = {True}
                        prep_imm.p_im3_6(x, y, colore, dimen, quanti, cm)

                        'p_l1_11.p_l1_11
                        Dim altez() As Integer = {30}
                        Dim lar() As Integer = {100, 100, 200}
                        ' The total label is the only label text that changes from exercise 5.
                        Dim testi() As String = {"Luca", "Paolo", "14 eggs"}
                        x = calc_posx(90, 200, 3, 1)
                        y = calc_posy(114, 55, 3, 1)
                        Dim carattere() As Font = {New Font("arial", 14 * rsh, FontStyle.Bold)}
                        Dim quanti1() As Integer = {1, 1, 2}    'caratteri attigui
                        ReDim quanti(0)
                        Dim colore_sc() As System.Drawing.Color = {Color.Red}
                        Dim colore_int() As System.Drawing.Color = {Color.Transparent}

                        prep_la.p_l1_11(altez, lar, testi, x, y, carattere, quanti1, quanti, colore_sc, colore_int)
                        l1_t(3).Left = 200 * rs
                        l1_t(3).ForeColor = Color.Blue
                        'p_imm_3_6.p_im3_6
                        ReDim quanti(0)
                        x = calc_posx(153, 50, 2, 8)
                        y = calc_posy(146, 51, 2, 8)
                        Dim dimen1() As Double = {0.35}
                        Dim colore1() As Integer = {251}
                        Dim cm1() As Boolean = {False}
                        prep_imm.p_im3_6(x, y, colore1, dimen1, quanti, cm1)

                        For a = 1 To 16
                            ' Disables all sixteen egg images, pt(17)..pt(32), as in exercise 5.
                            pt(a + 16).Enabled = False
                        Next

                        MainForm.inizio.Text = ""
                        MainForm.inizio.Enabled = False
                        MainForm.ok.Visible = True
                        MainForm.ok.Enabled = True
                        MainForm.ok.Focus()
                        variabili_public.sotto_es = 2
                    End If

                Case 2
                    'verif disegni
                    Dim sotto_sotto_es_cmp As Object = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                    Dim sotto_sotto_sotto_es_disegni_cmp As Object = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)
                    Dim cm_cmp As Object = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                    Dim quantix_cmp As Object = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)

                    If sotto_sotto_es_cmp = "im" Then

                        If sotto_sotto_sotto_es_disegni_cmp = "mousedown" Then
                            If quantix_cmp = MouseButtons.Left Then

                                Dim a As Object = 16
                                ' A left click shows the egg of the clicked box, pt(box + 16). For
                                ' example, box 9, the first of the second row, gives pt(25).
                                pt(cm_cmp + a).Visible = True
                                pt(cm_cmp + a).BringToFront()

                            End If
                        End If

                        If sotto_sotto_sotto_es_disegni_cmp = "mousedown" Then

                            If quantix_cmp = MouseButtons.Right Then
                                Dim a As Object = 16
                                ' A right click hides the same image again.
                                pt(cm_cmp + a).Visible = False

                            End If

                        End If
                    End If

                    If sotto_sotto_es_cmp = "ok" Then
                        ' 14 eggs between 2 children means seven per row of eight. Only the last
                        ' box of each row, images 24 and 32, stays empty.
                        Dim ogg_pt As Object = {17, 18, 19, 20, 21, 22, 23, 25, 26, 27, 28, 29, 30, 31}
                        ' These are the last boxes of the two rows, as images pt(24) and pt(32).
                        Dim ogg_rq As Object = {24, 32}
                        Dim t11 As Object
                        Dim t12 As Object
                        ' t11 reaches 14 only when all fourteen required eggs are visible.
                        For a = 0 To UBound(ogg_pt)
                            If pt(ogg_pt(a)).Visible = True Then t11 = t11 + 1
                        Next
                        For a = 0 To UBound(ogg_rq)
                            If pt(ogg_rq(a)).Visible = False Then t12 = t12 + 1
                        Next
                        Dim verif As Object
                        ' 14 shown + 2 hidden = 16, every image of the block.
                        If t11 = 14 And t12 = 2 Then verif = True Else verif = False
                        If verif = False Then errore()
                        ' Step 3 then waits for the start event before calling fine.
                        If verif = True Then p_inizio(3, True)
                    End If

                Case 3
                    Dim sotto_sotto_sotto_sotto_es_disegni_cmp As Object = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)

                    If sotto_sotto_sotto_sotto_es_disegni_cmp = "inizio" Then
                        fine()
                    End If

            End Select
        ElseIf variabili_public.ne = 2 Then
            ' Typed answers for 14 eggs shared between 2 children.
            Select Case variabili_public.sotto_es

                Case 1
                    'verif scr
                    Dim sotto_sotto_sotto_sotto_es_scr_cmp As Object = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)

                    If sotto_sotto_sotto_sotto_es_scr_cmp = "inizio" Then

                        Dim testo As Object = "Answer the questions written on the labels."

                        Dim consegna_2 As Object = prep_testo.spieg_scrivi_tab_t_3
                        prep_cons.p_cons8(testo, 90, 16, 12, 2, True, consegna_2, 3)

                        Dim lar() As Integer = {450}
                        Dim altez() As Integer = {30}
                        Dim x As Object = calc_posx(55, 68, 3, 1)
                        Dim y As Object = calc_posy(370, 40, 3, 1)
                        Dim colore_int() As Color = {Color.Yellow}
                        Dim testi() As String = {"Eggs to distribute        =", "Children to divide them between  =", "Eggs received by each child ="}
                        Dim quanti1() As Integer = {12}
                        prep_tx.p_t_7_bis(altez, lar, x, y, testi, quanti1, colore_int)

                        Dim num_eserc() As Integer = {1, 2, 3}
                        ' 14 eggs, 2 children, 14 / 2 = 7 each.
                        Dim ris() As String = {"14", "2", "7"}
                        att_scrivi_tab_ucase_t_3(ris, num_eserc, tt, True)
                    End If

                Case Is > 1
                    ' Every later event goes to the checker with zero arguments.
                    att_scrivi_tab_ucase_t_3(0, 0, 0, 0)

            End Select
        End If
    End Sub

    ''' <summary>
    ''' Exercise 7 extends the drawing exercise to three rows of eight boxes and three children. The
    ''' child draws 15 eggs, five per row, and then gives three typed answers.
    ''' </summary>
    Private Sub esercizio07()

        If variabili_public.ne = 1 Then
            Select Case variabili_public.sotto_es

                Case 1
                    Dim sotto_es_cmp As Object = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                    Dim sotto_sotto_es_cmp As Object = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)

                    If sotto_es_cmp = "inizio" Then

                        Dim testo As Object = "Distribute equally among the three children the eggs you see written below the arrangement by drawing them directly on their row (to draw, read the explanations beside)."
                        Dim consegna_2 As Object = "To draw an item in a box, left‑click on the box; to erase it, use the right‑click. When you have finished placing the required items in the boxes, press 'Enter'."
                        ' The second argument is 85 here, against 90 in the two-row drawing
                        ' exercises.
                        prep_cons.p_cons8(testo, 85, 14, 12, 2, True, consegna_2, 3)

                        Dim quanti(0) As Integer
                        'p_imm_3_6.p_im3_6
                        Dim x As Object = calc_posx(150, 50, 3, 8)
                        ' With 3, 8 the box grid has twenty-four boxes, taking pt(1)..pt(24).
                        Dim y As Object = calc_posy(150, 51, 3, 8)
                        Dim dimen() As Double = {0.8}
                        Dim colore() As Integer = {252}
                        Dim cm() As Boolean = {True}
                        prep_imm.p_im3_6(x, y, colore, dimen, quanti, cm)

                        'p_l1_11.p_l1_11
                        Dim altez() As Integer = {30}
                        Dim lar() As Integer = {100, 100, 200}
                        ' Four labels: three names followed by the egg total.
                        Dim testi() As String = {"Luca", "Paolo", "Sara", "15 eggs"}
                        ' 4, 1 gives one position per label.
                        x = calc_posx(90, 200, 4, 1)
                        y = calc_posy(114, 55, 4, 1)
                        Dim carattere() As Font = {New Font("arial", 14 * rsh, FontStyle.Bold)}
                        Dim quanti1() As Integer = {1, 1, 1, 2}    'caratteri attigui
                        ReDim quanti(0)
                        Dim colore_sc() As System.Drawing.Color = {Color.Red}
                        Dim colore_int() As System.Drawing.Color = {Color.Transparent}

                        prep_la.p_l1_11(altez, lar, testi, x, y, carattere, quanti1, quanti, colore_sc, colore_int)
                        ' The total is label 4 here, because three names come before it.
                        l1_t(4).Left = 200 * rs
                        l1_t(4).ForeColor = Color.Blue
                        'p_imm_3_6.p_im3_6
                        ReDim quanti(0)
                        ' Three rows with the 3, 8 arguments give 24 boxes. The images follow
                        ' them, so box k pairs with pt(k + 24), as the offset in Case 2 assumes.
                        x = calc_posx(156, 50, 3, 8)
                        y = calc_posy(140, 51, 3, 8)
                        Dim dimen1() As Double = {0.35}
                        Dim colore1() As Integer = {251}
                        Dim cm1() As Boolean = {False}
                        prep_imm.p_im3_6(x, y, colore1, dimen1, quanti, cm1)

                        ' Disables the 24 egg images pt(25)..pt(48). The loop bound and the offset
                        ' must change together with the row count.
                        For a = 1 To 24
                            pt(a + 24).Enabled = False
                        Next

                        MainForm.inizio.Text = ""
                        MainForm.inizio.Enabled = False
                        MainForm.ok.Visible = True
                        MainForm.ok.Enabled = True
                        MainForm.ok.Focus()
                        variabili_public.sotto_es = 2
                    End If

                Case 2
                    'verif disegni
                    Dim sotto_sotto_es_cmp As Object = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                    Dim sotto_sotto_sotto_es_disegni_cmp As Object = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)
                    Dim cm_cmp As Object = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                    Dim quantix_cmp As Object = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)

                    If sotto_sotto_es_cmp = "im" Then

                        If sotto_sotto_sotto_es_disegni_cmp = "mousedown" Then
                            If quantix_cmp = MouseButtons.Left Then

                                ' The offset is 24 here because three rows of eight boxes come
                                ' before the egg images.
                                Dim a As Object = 24
                                ' Shows pt(box + 24), the egg paired with the clicked box. For
                                ' example, box 10, the second of the second row, gives pt(34).
                                pt(cm_cmp + a).Visible = True
                                pt(cm_cmp + a).BringToFront()

                            End If
                        End If

                        If sotto_sotto_sotto_es_disegni_cmp = "mousedown" Then

                            If quantix_cmp = MouseButtons.Right Then
                                Dim a As Object = 24
                                pt(cm_cmp + a).Visible = False

                            End If

                        End If
                    End If

                    If sotto_sotto_es_cmp = "ok" Then
                        ' 15 eggs among 3 children means 5 per row: 25-29, 33-37 and 41-45 filled.
                        ' The last three boxes of each row, 9 images in all, stay empty.
                        Dim ogg_pt As Object = {25, 26, 27, 28, 29, 33, 34, 35, 36, 37, 41, 42, 43, 44, 45}
                        Dim ogg_rq As Object = {30, 31, 32, 38, 39, 40, 46, 47, 48}
                        Dim t11 As Object
                        Dim t12 As Object
                        For a = 0 To UBound(ogg_pt)
                            ' This counts shown eggs among the fifteen required ones, and exactly
                            ' 15 are needed.
                            If pt(ogg_pt(a)).Visible = True Then t11 = t11 + 1
                        Next
                        For a = 0 To UBound(ogg_rq)
                            ' This counts how many of the nine required empty boxes are still
                            ' hidden.
                            If pt(ogg_rq(a)).Visible = False Then t12 = t12 + 1
                        Next
                        Dim verif As Object
                        ' 15 + 9 = 24, the whole three-row block.
                        If t11 = 15 And t12 = 9 Then verif = True Else verif = False
                        If verif = False Then errore()
                        If verif = True Then p_inizio(3, True)
                    End If

                Case 3
                    Dim sotto_sotto_sotto_sotto_es_disegni_cmp As Object = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)

                    If sotto_sotto_sotto_sotto_es_disegni_cmp = "inizio" Then
                        fine()
                    End If

            End Select
        ElseIf variabili_public.ne = 2 Then
            ' Typed answers for 15 eggs shared among 3 children.
            Select Case variabili_public.sotto_es

                Case 1
                    'verif scr
                    Dim sotto_sotto_sotto_sotto_es_scr_cmp As Object = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)

                    If sotto_sotto_sotto_sotto_es_scr_cmp = "inizio" Then

                        Dim testo As Object = "Answer the questions written on the labels."

                        Dim consegna_2 As Object = prep_testo.spieg_scrivi_tab_t_3
                        prep_cons.p_cons8(testo, 90, 16, 12, 2, True, consegna_2, 3)

                        Dim lar() As Integer = {450}
                        Dim altez() As Integer = {30}
                        Dim x As Object = calc_posx(55, 68, 3, 1)
                        Dim y As Object = calc_posy(370, 40, 3, 1)
                        Dim colore_int() As Color = {Color.Yellow}
                        Dim testi() As String = {"Eggs to distribute        =", "Children to divide them between  =", "Eggs received by each child ="}
                        Dim quanti1() As Integer = {12}
                        prep_tx.p_t_7_bis(altez, lar, x, y, testi, quanti1, colore_int)

                        Dim num_eserc() As Integer = {1, 2, 3}
                        ' 15 eggs, 3 children, 15 / 3 = 5 each.
                        Dim ris() As String = {"15", "3", "5"}
                        att_scrivi_tab_ucase_t_3(ris, num_eserc, tt, True)
                    End If

                Case Is > 1
                    ' Every later event goes to the checker with zero arguments.
                    att_scrivi_tab_ucase_t_3(0, 0, 0, 0)

            End Select
        End If
    End Sub

    ''' <summary>
    ''' Exercise 8 is exercise 7 with 21 eggs, seven per row of eight, followed by the matching
    ''' typed answers.
    ''' </summary>
    Private Sub esercizio08()

        If variabili_public.ne = 1 Then
            Select Case variabili_public.sotto_es

                Case 1
                    Dim sotto_es_cmp As Object = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                    Dim sotto_sotto_es_cmp As Object = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)

                    If sotto_es_cmp = "inizio" Then

                        Dim testo As Object = "Distribute equally among the three children the eggs you see written below the arrangement by drawing them directly on their row (to draw, read the explanations beside)."
                        Dim consegna_2 As Object = "To draw an item in a box, left‑click on the box; to erase it, use the right‑click. When you have finished placing the required items in the boxes, press 'Enter'."
                        prep_cons.p_cons8(testo, 85, 14, 12, 2, True, consegna_2, 3)

                        Dim quanti(0) As Integer
                        'p_imm_3_6.p_im3_6
                        Dim x As Object = calc_posx(150, 50, 3, 8)
                        Dim y As Object = calc_posy(150, 51, 3, 8)
                        Dim dimen() As Double = {0.8}
                        Dim colore() As Integer = {252}
                        Dim cm() As Boolean = {True}
                        prep_imm.p_im3_6(x, y, colore, dimen, quanti, cm)

                        'p_l1_11.p_l1_11
                        Dim altez() As Integer = {30}
                        Dim lar() As Integer = {100, 100, 200}
                        ' The total reads 21 here; the rest of the setup is the same as in
                        ' exercise 7.
                        Dim testi() As String = {"Luca", "Paolo", "Sara", "21 eggs"}
                        x = calc_posx(90, 200, 4, 1)
                        y = calc_posy(114, 55, 4, 1)
                        Dim carattere() As Font = {New Font("arial", 14 * rsh, FontStyle.Bold)}
                        Dim quanti1() As Integer = {1, 1, 1, 2}    'caratteri attigui
                        ReDim quanti(0)
                        Dim colore_sc() As System.Drawing.Color = {Color.Red}
                        Dim colore_int() As System.Drawing.Color = {Color.Transparent}

                        prep_la.p_l1_11(altez, lar, testi, x, y, carattere, quanti1, quanti, colore_sc, colore_int)
                        l1_t(4).Left = 200 * rs
                        l1_t(4).ForeColor = Color.Blue
                        'p_imm_3_6.p_im3_6
                        ReDim quanti(0)
                        x = calc_posx(156, 50, 3, 8)
                        y = calc_posy(140, 51, 3, 8)
                        Dim dimen1() As Double = {0.35}
                        Dim colore1() As Integer = {251}
                        Dim cm1() As Boolean = {False}
                        prep_imm.p_im3_6(x, y, colore1, dimen1, quanti, cm1)

                        For a = 1 To 24
                            pt(a + 24).Enabled = False
                        Next

                        MainForm.inizio.Text = ""
                        MainForm.inizio.Enabled = False
                        MainForm.ok.Visible = True
                        MainForm.ok.Enabled = True
                        MainForm.ok.Focus()
                        variabili_public.sotto_es = 2
                    End If

                Case 2
                    'verif disegni
                    Dim sotto_sotto_es_cmp As Object = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                    Dim sotto_sotto_sotto_es_disegni_cmp As Object = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)
                    Dim cm_cmp As Object = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                    Dim quantix_cmp As Object = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)

                    If sotto_sotto_es_cmp = "im" Then

                        If sotto_sotto_sotto_es_disegni_cmp = "mousedown" Then

                            If quantix_cmp = MouseButtons.Left Then

                                ' The same offset of 24 as in exercise 7. For example, box 17, the
                                ' first of the third row, gives pt(41).
                                Dim a As Object = 24
                                pt(cm_cmp + a).Visible = True
                                pt(cm_cmp + a).BringToFront()

                            End If
                        End If

                        If sotto_sotto_sotto_es_disegni_cmp = "mousedown" Then

                            If quantix_cmp = MouseButtons.Right Then
                                Dim a As Object = 24
                                pt(cm_cmp + a).Visible = False

                            End If

                        End If
                    End If

                    If sotto_sotto_es_cmp = "ok" Then
                        ' This lists pt(25)..pt(31), pt(33)..pt(39) and pt(41)..pt(48), twenty-two
                        ' indexes in all. pt(48) also appears in ogg_rq below.
                        Dim ogg_pt As Object = {25, 26, 27, 28, 29, 30, 31, 33, 34, 35, 36, 37, 38, 39, 41, 42, 43, 44, 45, 46, 47, 48}
                        ' The last box of each row: pt(32), pt(40) and pt(48).
                        Dim ogg_rq As Object = {32, 40, 48}
                        Dim t11 As Object
                        Dim t12 As Object
                        For a = 0 To UBound(ogg_pt)
                            If pt(ogg_pt(a)).Visible = True Then t11 = t11 + 1
                        Next
                        For a = 0 To UBound(ogg_rq)
                            If pt(ogg_rq(a)).Visible = False Then t12 = t12 + 1
                        Next
                        Dim verif As Object
                        ' t12 = 3 needs pt(48) hidden, so 48 adds nothing to t11, and t11 = 21
                        ' then needs every other listed egg shown. The check therefore passes only
                        ' with 25-31, 33-39 and 41-47 shown and 32, 40 and 48 hidden, which is
                        ' seven per row.
                        If t11 = 21 And t12 = 3 Then verif = True Else verif = False
                        If verif = False Then errore()
                        If verif = True Then p_inizio(3, True)
                    End If

                Case 3
                    Dim sotto_sotto_sotto_sotto_es_disegni_cmp As Object = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)

                    If sotto_sotto_sotto_sotto_es_disegni_cmp = "inizio" Then
                        fine()
                    End If

            End Select
        ElseIf variabili_public.ne = 2 Then
            ' Typed answers for 21 eggs shared among 3 children.
            Select Case variabili_public.sotto_es

                Case 1
                    'verif scr
                    Dim sotto_sotto_sotto_sotto_es_scr_cmp As Object = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)

                    If sotto_sotto_sotto_sotto_es_scr_cmp = "inizio" Then

                        Dim testo As Object = "Answer the questions written on the labels."

                        Dim consegna_2 As Object = prep_testo.spieg_scrivi_tab_t_3
                        ' The second argument of p_cons8 is 100 here, against 90 in the other
                        ' typed-answer parts.
                        prep_cons.p_cons8(testo, 100, 16, 12, 2, True, consegna_2, 3)

                        Dim lar() As Integer = {450}
                        Dim altez() As Integer = {30}
                        Dim x As Object = calc_posx(55, 68, 3, 1)
                        Dim y As Object = calc_posy(370, 40, 3, 1)
                        Dim colore_int() As Color = {Color.Yellow}
                        Dim testi() As String = {"Eggs to distribute        =", "Children to divide them between  =", "Eggs received by each child ="}
                        Dim quanti1() As Integer = {12}
                        prep_tx.p_t_7_bis(altez, lar, x, y, testi, quanti1, colore_int)

                        Dim num_eserc() As Integer = {1, 2, 3}
                        ' 21 eggs, 3 children, 21 / 3 = 7 each.
                        Dim ris() As String = {"21", "3", "7"}
                        att_scrivi_tab_ucase_t_3(ris, num_eserc, tt, True)
                    End If

                Case Is > 1
                    att_scrivi_tab_ucase_t_3(0, 0, 0, 0)

            End Select
        End If
    End Sub

    ''' <summary>
    ''' Exercise 9 repeats the 6-egg drawing of exercise 5 with both rows labelled "child". It then
    ''' asks three multiple-choice questions about the division 6 : 2 = 3.
    ''' </summary>
    Private Sub esercizio09()

        If variabili_public.ne = 1 Then
            Select Case variabili_public.sotto_es

                Case 1
                    Dim sotto_es_cmp As Object = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                    Dim sotto_sotto_es_cmp As Object = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)

                    If sotto_es_cmp = "inizio" Then

                        Dim testo As Object = "Distribute equally between the two children the eggs you see written below the arrangement by drawing them directly on their row (to draw, read the explanations beside)."
                        Dim consegna_2 As Object = "To draw an item in a box, left‑click on the box; to erase it, use the right‑click. When you have finished placing the required items in the boxes, press 'Enter'."
                        prep_cons.p_cons8(testo, 90, 14, 12, 2, True, consegna_2, 3)

                        Dim quanti(0) As Integer
                        'p_imm_3_6.p_im3_6
                        Dim x As Object = calc_posx(150, 50, 2, 8)
                        Dim y As Object = calc_posy(150, 51, 2, 8)
                        Dim dimen() As Double = {0.8}
                        Dim colore() As Integer = {252}
                        Dim cm() As Boolean = {True}
                        prep_imm.p_im3_6(x, y, colore, dimen, quanti, cm)

                        'p_l1_11.p_l1_11
                        Dim altez() As Integer = {30}
                        Dim lar() As Integer = {100, 100, 200}
                        ' Both row labels read "child" instead of a name, and the total is still
                        ' the third label.
                        Dim testi() As String = {"child", "child", "6 eggs"}
                        ' The label block starts at 60 here instead of 90.
                        x = calc_posx(60, 200, 3, 1)
                        y = calc_posy(114, 55, 3, 1)
                        Dim carattere() As Font = {New Font("arial", 14 * rsh, FontStyle.Bold)}
                        Dim quanti1() As Integer = {1, 1, 2}    'caratteri attigui
                        ReDim quanti(0)
                        Dim colore_sc() As System.Drawing.Color = {Color.Red}
                        Dim colore_int() As System.Drawing.Color = {Color.Transparent}

                        prep_la.p_l1_11(altez, lar, testi, x, y, carattere, quanti1, quanti, colore_sc, colore_int)
                        l1_t(3).Left = 200 * rs
                        l1_t(3).ForeColor = Color.Blue
                        'p_imm_3_6.p_im3_6
                        ReDim quanti(0)
                        ' The egg block starts at 156, 140 here, against 153, 146 in exercises 5
                        ' and 6.
                        x = calc_posx(156, 50, 2, 8)
                        y = calc_posy(140, 51, 2, 8)
                        Dim dimen1() As Double = {0.35}
                        Dim colore1() As Integer = {251}
                        Dim cm1() As Boolean = {False}
                        prep_imm.p_im3_6(x, y, colore1, dimen1, quanti, cm1)

                        For a = 1 To 16
                            pt(a + 16).Enabled = False
                        Next


                        MainForm.inizio.Text = ""
                        MainForm.inizio.Enabled = False
                        MainForm.ok.Visible = True
                        MainForm.ok.Enabled = True
                        MainForm.ok.Focus()
                        variabili_public.sotto_es = 2
                    End If

                Case 2
                    'verif disegni
                    Dim sotto_sotto_es_cmp As Object = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                    Dim sotto_sotto_sotto_es_disegni_cmp As Object = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)
                    Dim cm_cmp As Object = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                    Dim quantix_cmp As Object = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)

                    If sotto_sotto_es_cmp = "im" Then

                        If sotto_sotto_sotto_es_disegni_cmp = "mousedown" Then
                            If quantix_cmp = MouseButtons.Left Then

                                Dim a As Object = 16
                                pt(cm_cmp + a).Visible = True
                                pt(cm_cmp + a).BringToFront()

                            End If
                        End If

                        If sotto_sotto_sotto_es_disegni_cmp = "mousedown" Then

                            If quantix_cmp = MouseButtons.Right Then
                                Dim a As Object = 16
                                pt(cm_cmp + a).Visible = False

                            End If

                        End If
                    End If

                    If sotto_sotto_es_cmp = "ok" Then
                        ' The same required and empty sets as in exercise 5, because the count and
                        ' the grid are the same.
                        Dim ogg_pt As Object = {17, 18, 19, 25, 26, 27}
                        Dim ogg_rq As Object = {20, 21, 22, 23, 24, 28, 29, 30, 31, 32}
                        Dim t11 As Object
                        Dim t12 As Object
                        For a = 0 To UBound(ogg_pt)
                            If pt(ogg_pt(a)).Visible = True Then t11 = t11 + 1
                        Next
                        For a = 0 To UBound(ogg_rq)
                            If pt(ogg_rq(a)).Visible = False Then t12 = t12 + 1
                        Next
                        Dim verif As Object
                        ' 6 shown plus 10 hidden covers all sixteen images.
                        If t11 = 6 And t12 = 10 Then verif = True Else verif = False
                        If verif = False Then errore()
                        If verif = True Then p_inizio(3, True)
                    End If

                Case 3
                    Dim sotto_sotto_sotto_sotto_es_disegni_cmp As Object = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)

                    If sotto_sotto_sotto_sotto_es_disegni_cmp = "inizio" Then
                        fine()
                    End If

            End Select
        ElseIf variabili_public.ne = 2 Then
            ' Second part: multiple-choice questions instead of typed answers.
            Select Case variabili_public.sotto_es

                Case 1
                    'verif scr
                    Dim sotto_sotto_sotto_sotto_es_scr_cmp As Object = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)

                    If sotto_sotto_sotto_sotto_es_scr_cmp = "inizio" Then

                        ' This instruction is passed to p_cons8 with 12 as the third argument.
                        Dim testo As Object = "The operation you see written in red is called DIVISION, which indicates through numerical symbols the distribution of items into equal parts. Observe it carefully and choose the correct answer for each of the three questions."

                        Dim consegna_2 As Object
                        prep_cons.p_cons8(testo, 90, 12, 12, 2, True, consegna_2, 3)

                        ' yy and x are passed where other p_l1_11 calls pass altez and lar, so
                        ' they hold the label height and width despite their names.
                        Dim yy() As Integer = {45}
                        Dim x() As Integer = {550}
                        ' The first label is the division itself, followed by one question per
                        ' number in the order dividend, divisor, result.
                        Dim testi As Object = {"6 : 2 = 3", "In this division, what does the number 6 indicate?", "In this division, what does the number 2 indicate?", "In this division, what does the number 3 indicate?"}
                        ' Four positions: one for the division and one for each question.
                        Dim xx As Object = calc_posx(10, 200, 4, 1)
                        Dim yyy As Object = calc_posy(270, 80, 4, 1)
                        ' One font per label in testi order. The division is set larger than the
                        ' three questions.
                        Dim carat() As Font = {New Font("arial", 24 * rsh, FontStyle.Bold), New Font("arial", 14 * rsh, FontStyle.Bold), New Font("arial", 14 * rsh, FontStyle.Bold), New Font("arial", 14 * rsh, FontStyle.Bold)}
                        Dim quanti1() As Integer = {2}    'caratteri attigui
                        Dim quanti() As Integer
                        ReDim quanti(0)
                        ' A single red colour is given for all four labels, whereas exercise 10
                        ' gives one colour per label.
                        Dim colore_sc() As System.Drawing.Color = {Color.Red}
                        Dim colore_int() As System.Drawing.Color = {Color.Transparent}

                        prep_la.p_l1_11(yy, x, testi, xx, yyy, carat, quanti1, quanti, colore_sc, colore_int)

                        'c risposte_consegne_disegno
                        Dim consegne_ris() As Object = {"The number of eggs to distribute.", "The number of children among whom to divide them.", "The number of eggs received by each child.", "The number of eggs to distribute.", "The number of children among whom to divide them.", "The number of eggs received by each child.", "The number of eggs to distribute.", "The number of children among whom to divide them.", "The number of eggs received by each child."}
                        ' x and yy are reassigned for the answer options: width 185 and height 45.
                        x = {185}
                        yy = {45}
                        ' A 3 x 3 placement, one row per question, matching the grouping of
                        ' consegne_ris.
                        xx = calc_posx(2, 185, 3, 3)
                        yyy = calc_posy(380, 80, 3, 3)
                        testi = consegne_ris
                        ' quanti_x goes to p_c_6 as 10 here and as 8 in exercise 10.
                        Dim quanti_x As Integer = 10

                        ' p_c_6 creates the nine answer options from testi, which now holds
                        ' consegne_ris.
                        prep_cb.p_c_6(yy, x, xx, yyy, quanti_x, testi)
                        ' The correct option for question q is (q - 1) * 3 + q: the first of group
                        ' 1, the second of group 2 and the third of group 3, which gives 1, 5, 9.
                        ' Reordering consegne_ris means changing this list and the one in Case Is
                        ' > 1.
                        att_risposte_c({1, 5, 9}, True)

                    End If

                Case Is > 1
                    ' Later steps repeat the same correct options as the setup step. Keep the two
                    ' lists identical.
                    att_risposte_c({1, 5, 9}, True)

            End Select
        End If
    End Sub

    ''' <summary>
    ''' Exercise 10 is the three-row drawing exercise with 18 hearts, six per row. It is followed by
    ''' multiple-choice questions about 18 : 3 = 6.
    ''' </summary>
    Private Sub esercizio10()

        If variabili_public.ne = 1 Then
            Select Case variabili_public.sotto_es

                Case 1
                    Dim sotto_es_cmp As Object = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                    Dim sotto_sotto_es_cmp As Object = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)

                    If sotto_es_cmp = "inizio" Then

                        Dim testo As Object = "Distribute equally among the three children the little hearts you see written below the arrangement by drawing them directly on their row (to draw, read the explanations beside)."
                        Dim consegna_2 As Object = "To draw an item in a box, left‑click on the box; to erase it, use the right‑click. When you have finished placing the required items in the boxes, press 'Enter'."
                        prep_cons.p_cons8(testo, 90, 14, 12, 2, True, consegna_2, 3)

                        Dim quanti(0) As Integer
                        'p_imm_3_6.p_im3_6
                        Dim x As Object = calc_posx(150, 50, 3, 8)
                        Dim y As Object = calc_posy(150, 51, 3, 8)
                        Dim dimen() As Double = {0.8}
                        Dim colore() As Integer = {252}
                        Dim cm() As Boolean = {True}
                        prep_imm.p_im3_6(x, y, colore, dimen, quanti, cm)

                        'p_l1_11.p_l1_11
                        Dim altez() As Integer = {30}
                        ' Four widths, one for each label.
                        Dim lar() As Integer = {100, 100, 100, 200}
                        Dim testi() As String = {"child", "child", "child", "18 little hearts"}
                        x = calc_posx(65, 200, 4, 1)
                        y = calc_posy(104, 55, 4, 1)
                        Dim carattere() As Font = {New Font("arial", 14 * rsh, FontStyle.Bold)}
                        Dim quanti1() As Integer = {1, 1, 1, 2}    'caratteri attigui
                        ReDim quanti(0)
                        Dim colore_sc() As System.Drawing.Color = {Color.Red}
                        Dim colore_int() As System.Drawing.Color = {Color.Transparent}

                        prep_la.p_l1_11(altez, lar, testi, x, y, carattere, quanti1, quanti, colore_sc, colore_int)
                        l1_t(4).Left = 200 * rs
                        l1_t(4).ForeColor = Color.Blue
                        'p_imm_3_6.p_im3_6
                        ReDim quanti(0)
                        x = calc_posx(152, 50, 3, 8)
                        y = calc_posy(146, 51, 3, 8)
                        Dim dimen1() As Double = {0.34}
                        ' One colour value per image for all 24 hearts, alternating between two
                        ' values along the block.
                        Dim colore1() As Integer = {253, 254, 253, 254, 253, 254, 253, 254, 253, 254, 253, 254, 253, 254, 253, 254, 253, 254, 253, 254, 253, 254, 253, 254}
                        Dim cm1() As Boolean = {False}
                        prep_imm.p_im3_6(x, y, colore1, dimen1, quanti, cm1)

                        For a = 1 To 24
                            ' Disables all twenty-four heart images, pt(25)..pt(48).
                            pt(a + 24).Enabled = False
                        Next

                        MainForm.inizio.Text = ""
                        MainForm.inizio.Enabled = False
                        MainForm.ok.Visible = True
                        MainForm.ok.Enabled = True
                        MainForm.ok.Focus()
                        variabili_public.sotto_es = 2
                    End If

                Case 2
                    'verif disegni
                    Dim sotto_sotto_es_cmp As Object = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                    Dim sotto_sotto_sotto_es_disegni_cmp As Object = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)
                    Dim cm_cmp As Object = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                    Dim quantix_cmp As Object = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)

                    If sotto_sotto_es_cmp = "im" Then

                        If sotto_sotto_sotto_es_disegni_cmp = "mousedown" Then

                            If quantix_cmp = MouseButtons.Left Then

                                Dim a As Object = 24
                                pt(cm_cmp + a).Visible = True
                                pt(cm_cmp + a).BringToFront()

                            End If
                        End If

                        If sotto_sotto_sotto_es_disegni_cmp = "mousedown" Then

                            If quantix_cmp = MouseButtons.Right Then
                                Dim a As Object = 24
                                pt(cm_cmp + a).Visible = False

                            End If

                        End If
                    End If

                    If sotto_sotto_es_cmp = "ok" Then
                        ' 18 hearts among 3 children means 6 per row: 25-30, 33-38 and 41-46
                        ' shown. The last two boxes of each row, 6 images, stay hidden.
                        Dim ogg_pt As Object = {25, 26, 27, 28, 29, 30, 33, 34, 35, 36, 37, 38, 41, 42, 43, 44, 45, 46}
                        Dim ogg_rq As Object = {31, 32, 39, 40, 47, 48}
                        Dim t11 As Object
                        Dim t12 As Object
                        For a = 0 To UBound(ogg_pt)
                            If pt(ogg_pt(a)).Visible = True Then t11 = t11 + 1
                        Next
                        For a = 0 To UBound(ogg_rq)
                            If pt(ogg_rq(a)).Visible = False Then t12 = t12 + 1
                        Next
                        Dim verif As Object
                        ' 18 shown plus 6 hidden covers all twenty-four heart images.
                        If t11 = 18 And t12 = 6 Then verif = True Else verif = False
                        If verif = False Then errore()
                        If verif = True Then p_inizio(3, True)
                    End If

                Case 3
                    Dim sotto_sotto_sotto_sotto_es_disegni_cmp As Object = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)

                    If sotto_sotto_sotto_sotto_es_disegni_cmp = "inizio" Then
                        fine()
                    End If


            End Select
        ElseIf variabili_public.ne = 2 Then
            ' Multiple-choice questions about 18 : 3 = 6.
            Select Case variabili_public.sotto_es

                Case 1
                    'verif scr
                    Dim sotto_sotto_sotto_sotto_es_scr_cmp As Object = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)

                    If sotto_sotto_sotto_sotto_es_scr_cmp = "inizio" Then

                        Dim testo As Object = "The operation you see written in red is called DIVISION, which indicates through numerical symbols the distribution of items into equal parts. Observe it carefully and choose the correct answer for each of the three questions."

                        Dim consegna_2 As Object
                        prep_cons.p_cons8(testo, 90, 12, 12, 2, True, consegna_2, 3)

                        ' The label height is 42 here, against 45 in exercise 9.
                        Dim yy() As Integer = {42}
                        Dim x() As Integer = {550}
                        ' 18 : 3 = 6, with the three questions in the same dividend, divisor,
                        ' result order as exercise 9.
                        Dim testi As Object = {"18 : 3 = 6", "In this division, what does the number 18 indicate?", "In this division, what does the number 3 indicate?", "In this division, what does the number 6 indicate?"}
                        Dim xx As Object = calc_posx(10, 200, 4, 1)
                        Dim yyy As Object = calc_posy(334, 64, 4, 1)
                        Dim carat() As Font = {New Font("arial", 24 * rsh, FontStyle.Bold), New Font("arial", 12 * rsh, FontStyle.Bold), New Font("arial", 12 * rsh, FontStyle.Bold), New Font("arial", 12 * rsh, FontStyle.Bold)}
                        Dim quanti1() As Integer = {2}    'caratteri attigui
                        Dim quanti() As Integer
                        ReDim quanti(0)
                        ' One colour per label: red for the division and blue for each of the
                        ' three questions.
                        Dim colore_sc() As System.Drawing.Color = {Color.Red, Color.Blue, Color.Blue, Color.Blue}
                        Dim colore_int() As System.Drawing.Color = {Color.Transparent}

                        prep_la.p_l1_11(yy, x, testi, xx, yyy, carat, quanti1, quanti, colore_sc, colore_int)

                        'c risposte_consegne_disegno
                        Dim consegne_ris() As Object = {"The number of little hearts to distribute.", "The number of children among whom to divide them.", "The number of little hearts received by each child.", "The number of little hearts to distribute.", "The number of children among whom to divide them.", "The number of little hearts received by each child.", "The number of little hearts to distribute.", "The number of children among whom to divide them.", "The number of little hearts received by each child."}
                        x = {185}
                        yy = {45}
                        xx = calc_posx(2, 185, 3, 3)
                        yyy = calc_posy(420, 64, 3, 3)
                        testi = consegne_ris
                        Dim quanti_x As Integer = 8

                        prep_cb.p_c_6(yy, x, xx, yyy, quanti_x, testi)
                        ' The same 1, 5, 9 rule holds, since consegne_ris keeps three options per
                        ' question in question order.
                        att_risposte_c({1, 5, 9}, True)

                    End If

                Case Is > 1
                    ' Must match the list in Case 1.
                    att_risposte_c({1, 5, 9}, True)

            End Select
        End If

    End Sub

    ''' <summary>
    ''' Empty body. ritorno still routes esercx = 11 here, and prep_int sets eserc(11) = 0.
    ''' </summary>
    Private Sub esercizio11()

    End Sub
    ''' <summary>
    ''' Empty body, reached through ritorno with esercx = 12, with eserc(12) = 0 in prep_int.
    ''' </summary>
    Private Sub esercizio12()

    End Sub
    ''' <summary>
    ''' Public entry point. It calls p_schermo when MainForm.rit is hidden; otherwise it resets
    ''' n_intervento, calls scarica_tutto and runs the current exercise again through ritorno.
    ''' </summary>
    Public Sub inizio()
        ' The value of MainForm.rit.Visible chooses between the two paths.
        Select Case MainForm.rit.Visible
            Case False
                p_schermo()
            ' Resets n_intervento and runs scarica_tutto before ritorno sets up the current
            ' exercise again.
            Case True
                n_intervento = 0
                scarica_tutto()
                ' ritorno then dispatches on whatever esercx holds at this point.
                ritorno()
        End Select
    End Sub

    'questa parte di codice può essere copiata intera
    Public Sub prep_int()
        ' eserc(n) equals the number of ne branches exercise n has. It is 2 where both ne = 1 and
        ' ne = 2 exist, 1 for exercises 3 and 4 (ne = 1 only), and 0 for the empty exercises 11
        ' and 12.
        variabili_public.eserc(1) = 2
        variabili_public.eserc(2) = 2
        variabili_public.eserc(3) = 1
        variabili_public.eserc(4) = 1
        variabili_public.eserc(5) = 2
        variabili_public.eserc(6) = 2
        variabili_public.eserc(7) = 2
        variabili_public.eserc(8) = 2
        variabili_public.eserc(9) = 2
        variabili_public.eserc(10) = 2
        variabili_public.eserc(11) = 0
        variabili_public.eserc(12) = 0
        ' The last exercise with content is 10. ritorno shows ult_eserc - esercx as the count
        ' still to come.
        variabili_public.ult_eserc = 10
        ' esercx is the exercise number that ritorno dispatches on. With ult_eserc = 10, the
        ' counter shows 9 at the first exercise.
        variabili_public.esercx = 1
        ' Every run starts at exercise 1, part 1, step 1.
        variabili_public.ne = 1
        variabili_public.sotto_es = 1
        variabili_public.sotto_sotto_es = 1
        variabili_public.numi = 0

        ' Called only after every value above has been set.
        prep_intervento()
    End Sub
    '##############################################

    Public Sub ritorno_int()
        'Funzione chiamata dall'evento del btn denominato "Successivo" o "Ok" in Form1
        ritorno()
    End Sub

    ''' <summary>
    ''' Shows the remaining count and runs the exercise that esercx selects. A value outside 1 to 12
    ''' matches no case, and only the counter is updated.
    ''' </summary>
    Private Sub ritorno()
        ' conta_es is held as Object, so p.text is bound at run time. With ult_eserc = 10 and
        ' esercx = 3 it shows 7.
        Dim p As Object = MainForm.conta_es
        'Fine scelte
        p.text = ult_eserc - esercx
        ' Dispatches on esercx. Each exercise then branches on ne and sotto_es, so all three must
        ' be set before this call.
        Select Case variabili_public.esercx
            Case 1 'n. esercizi m3 vol2 rit34  Gestiti 01,02,03,04,05,06,07,08,09,10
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
                ' Exercises 11 and 12 have empty bodies and do nothing when reached.
                esercizio11()
            Case 12
                esercizio12()
        End Select


    End Sub

End Module
