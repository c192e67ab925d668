''' <summary>
''' Runs a set of decimal-number exercises in which the pupil colours tenths strips or hundredths
''' squares until they match a number shown on screen. ritorno writes how many exercises remain and
''' calls the routine chosen by esercx. Each routine then branches on ne, the item from 1 to 4, and
''' on sotto_es, its step. Step 1 builds the screen on an "inizio" event and sets sotto_es to 2.
''' Step 2 repaints controls on mouse events and, on "ok", counts the yellow controls against a
''' fixed total, then calls esatto and p_inizio(3, True) on a match; step 3 calls fine() on
''' "inizio". ne, sotto_es, esercx and the control arrays l2_t and l3_t are shared with the rest of
''' the program, and prep_int sets the item counts and counters before prep_intervento runs.
''' </summary>
Module ExerciseRunner11

    ''' <summary>
    ''' Exercise 1 asks the pupil to colour tenths strips until they show a mixed number, written as
    ''' a whole part and a fraction. sotto_es selects the step. Case 1 builds the screen on
    ''' "inizio". Case 2 paints and checks on each event. Case 3 calls fine() on "inizio".
    ''' </summary>
    Private Sub esercizio01()

        ' Only ne values 1 to 4 are handled; any other ne does nothing. The Choose calls and the
        ' If chains rely on this range, because Choose returns Nothing outside 1..n and the totals
        ' would stay unset.
        Select Case ne
            ' Each item is listed one by one rather than as a range. Adding a fifth item means
            ' extending this list, all three Choose calls in Case 1 and the If chain of totals in
            ' Case 2 together, or the new item shows blank texts and expects a total of 0.
            Case 1, 2, 3, 4
                ' Within this routine sotto_es is assigned only once: set to 2 at the end of Case
                ' 1. Case 2 keeps handling events for as long as sotto_es stays 2, however many
                ' times the pupil presses Enter.
                Select Case sotto_es
                    ' The whole screen is built in a single call, from scarica_es to sotto_es = 2,
                    ' in response to one "inizio" event. Nothing is built across several events.
                    Case 1
                        ' Case 1 acts only on the "inizio" event. Any other event that arrives
                        ' before the screen is built is ignored.
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                scarica_es()
                                ' All these locals are Object, so the same names hold plain
                                ' numbers first and one-element arrays later in this branch. Late
                                ' binding resolves each use at run time, which is why passing a
                                ' scalar to p_tavolette_dec and an array to p_l1_11 through the
                                ' same variable compiles.
                                Dim t, i, x, y, px, py, hori, verti, ol, or1, ro, MyColor As Object
                                ' Only the first item gets the long explanation. Its wording names
                                ' 3 whole boards and 4 tenths, which matches the ne = 1 data "3
                                ' e", "4" and "10" below and the total of 34 checked in Case 2.
                                ' Changing one of the three without the others makes the prompt
                                ' disagree with the check.
                                If ne = 1 Then t = "Color the quantity indicated by the number written in yellow. When you are finished, press the 'Enter' key (the number written in yellow is a MIXED number because it is made of a whole part — the 3 — and a decimal fraction; this means that you must color 3 whole boards and then another 4 tenths of a board)."
                                ' Both If lines run in order. Because ne is between 1 and 4 inside
                                ' this Case, exactly one of them assigns t, so t is never left
                                ' unset when p_cons8 receives it.
                                If ne > 1 Then t = "Represent this number."
                                ' The hint must describe what Case 2 actually does: the left
                                ' button paints Color.Yellow and the right button paints
                                ' Color.White. This exercise has no double-click handling, so the
                                ' hint leaves it out.
                                i = "To color the strips, move the pointer over them while holding down the left mouse button. To remove the color, hold down the right button."
                                p_cons8(t, 125, 12, 12, 9, True, i, 1)
                                ' These ten values are plain numbers and a Color, passed straight
                                ' to p_tavolette_dec. The same variable names are reused further
                                ' down for arrays, so their values here matter only for this one
                                ' call.
                                x = 20
                                y = 130
                                px = 2
                                py = 2
                                hori = 150
                                verti = 15
                                ol = 180
                                or1 = 180
                                ro = 0
                                MyColor = Color.Red
                                ' The loops here and the count in Case 2 all assume that l2_t
                                ' holds 40 strips, indexed 1 to 40.
                                p_tavolette_dec(x, y, px, py, hori, verti, ol, or1, ro, MyColor)
                                ' Disabling the strips does not stop Case 2 from recolouring them,
                                ' because Case 2 sets BackColor directly through MainForm.Controls
                                ' and only checks the tag.
                                For a = 1 To 40
                                    l2_t(a).enabled = False
                                Next
                                ' BringToFront moves each strip to the top of the z-order in turn.
                                ' Strip 40 is raised last, so it ends up above the other 39 and
                                ' above every control created earlier.
                                For a = 1 To 40
                                    l2_t(a).BringToFront()
                                Next
                                For a = 1 To 40
                                    ' Case 2 recolours a control only if its tag is "marcato".
                                    ' Only the controls tagged here respond to painting.
                                    l2_t(a).tag = "marcato"
                                Next
                                Dim stringa, stringa_def, text As Object
                                Dim t_nu, fnt, int, wt, bt, im_ch, size As Object
                                ' Item data for ne 1 to 4: the whole part (shown with " e"), the
                                ' numerator and the denominator. For ne = 4 the fraction strings
                                ' are empty, so only the whole 3 is written. The totals in Case 2
                                ' must match these values.
                                stringa_def = Choose(ne, "3 e", "2 e", "0 e", "3")
                                stringa = Choose(ne, "4", "1", "6", "")
                                text = Choose(ne, "10", "10", "10", "")
                                ' From here on, hori, verti, t_nu, fnt, px, int, wt and bt hold
                                ' one-element arrays, the form p_l1_11 is given. Each array holds
                                ' one entry for the single text written by this call.
                                hori = {50}
                                verti = {70}
                                t_nu = {stringa}
                                ' The denominator call below uses the same calc_posx arguments and
                                ' changes only the first calc_posy argument, from 260 to 300. The
                                ' two fraction texts therefore share a horizontal position and
                                ' differ only vertically.
                                x = calc_posx(450, 180, 1, 1)
                                y = calc_posy(260, 250, 1, 1)
                                fnt = {New Font("arial", 24 * rsh, FontStyle.Bold)}
                                px = {2}
                                int = {0}
                                wt = {Color.Yellow}
                                bt = {Color.Transparent}
                                p_l1_11(hori, verti, t_nu, x, y, fnt, px, int, wt, bt)
                                hori = {50}
                                verti = {70}
                                ' The second p_l1_11 call writes the denominator string with the
                                ' same size, font, colour and transparent back colour as the
                                ' numerator.
                                t_nu = {text}
                                x = calc_posx(450, 180, 1, 1)
                                y = calc_posy(300, 250, 1, 1)
                                fnt = {New Font("arial", 24 * rsh, FontStyle.Bold)}
                                px = {2}
                                int = {0}
                                wt = {Color.Yellow}
                                bt = {Color.Transparent}
                                p_l1_11(hori, verti, t_nu, x, y, fnt, px, int, wt, bt)
                                ' The loop runs once and raises l1_t(2) after both fraction labels
                                ' exist, so it draws above the controls added before it.
                                For a = 2 To 2
                                    l1_t(a).BringToFront()
                                Next
                                int = {0}
                                ' StretchImage makes the picture fill whatever size p_sh gives its
                                ' control, so the drawn image always follows the sizes in hori and
                                ' verti rather than the picture's own dimensions.
                                size = {PictureBoxSizeMode.StretchImage}
                                verti = {40}
                                hori = {2}
                                x = calc_posx(465, 180, 1, 1)
                                y = calc_posy(300, 250, 1, 1)
                                im_ch = {mag_imm_picturebox(88).image}
                                p_sh(hori, verti, x, y, im_ch, size, int)
                                ' The loop runs once and raises lin_t(1) once p_sh has run, so it
                                ' sits above the strips and the labels placed earlier.
                                For a = 1 To 1
                                    lin_t(a).BringToFront()
                                Next
                                hori = {60}
                                verti = {90}
                                ' The whole part, with its " e", is written last, at 32 * rsh
                                ' against 24 * rsh for the fraction, so it is larger than the
                                ' numerator and the denominator.
                                t_nu = {stringa_def}
                                x = calc_posx(370, 180, 1, 1)
                                y = calc_posy(270, 250, 1, 1)
                                fnt = {New Font("arial", 32 * rsh, FontStyle.Bold)}
                                px = {2}
                                int = {0}
                                wt = {Color.Yellow}
                                bt = {Color.Transparent}
                                p_l1_11(hori, verti, t_nu, x, y, fnt, px, int, wt, bt)
                                ' The start button is disabled, and ok is shown and given focus.
                                ' This way Enter, the key the instructions name, activates ok.
                                MainForm.inizio.Enabled = False
                                MainForm.inizio.Text = ""
                                MainForm.ok.Visible = True
                                MainForm.ok.Enabled = True
                                MainForm.ok.Focus()
                                ' sotto_es is set only after the screen is complete, so later
                                ' events are routed to Case 2.
                                sotto_es = 2
                        End Select
                    Case 2
                        Dim tipo, ogg, tasto As Object
                        ' Each memorizza call passes True in a different position and gets back a
                        ' different value. One is the event compared with "f" and "ok". One is the
                        ' kind compared with "mousemove" and "dblclick". One is the key looked up
                        ' in MainForm.Controls. One is the value compared with MouseButtons.
                        Dim evento As Object = memorizza(, , , , , , , , , , , True)
                        tipo = memorizza(, , , , , , , , , , , , , True)
                        ogg = memorizza(, , , , , , , , True)
                        tasto = memorizza(, , , , , , , True)
                        ' The painting branch and the "ok" branch test the same evento. A single
                        ' call therefore either repaints or checks, never both.
                        If evento = "f" Then
                            If tipo = "mousemove" Then
                                ' Painting happens on mousemove while a button is held, so
                                ' dragging colours every strip passed over. With no button held,
                                ' or with both buttons held, neither test below matches and
                                ' nothing changes.
                                If MainForm.Controls.Item(ogg).tag = "marcato" Then
                                    ' ogg is used as a key into MainForm.Controls, so it must name
                                    ' a control on the form. The tag test then limits painting to
                                    ' controls tagged "marcato" in Case 1, and leaves the colour
                                    ' of any other control with a different tag unchanged.
                                    If tasto = MouseButtons.Left Then MainForm.Controls.Item(ogg).BackColor = Color.Yellow
                                    If tasto = MouseButtons.Right Then MainForm.Controls.Item(ogg).BackColor = Color.White
                                End If
                            End If
                        End If

                        ' The check reads every strip's colour at the moment Enter is pressed.
                        ' Only the final state counts, and no record is kept of earlier moves or
                        ' of how the strips were painted.
                        If evento = "ok" Then
                            ' total starts at 0, and exactly one of the four If lines replaces it,
                            ' because ne is limited to 1 to 4 by the outer Select Case. nume is an
                            ' Object, so the += and the comparisons below are resolved at run
                            ' time.
                            Dim nume As Object
                            Dim total As Integer = 0
                            ' The expected count is the whole part × 10 plus the tenths, one strip
                            ' per tenth. 3 and 4/10 gives 34, 2 and 1/10 gives 21, 0 and 6/10
                            ' gives 6, and 3 gives 30. These totals must stay in step with the
                            ' Choose strings in Case 1 for the same ne.
                            If ne = 1 Then total = 34
                            If ne = 2 Then total = 21
                            If ne = 3 Then total = 6
                            If ne = 4 Then total = 30
                            nume = 0
                            ' Only strips whose BackColor equals Color.Yellow are counted. Color
                            ' equality also compares the colour's name, so a colour built from the
                            ' same ARGB values would not count. Painting must keep using
                            ' Color.Yellow.
                            For a = 1 To 40
                                If l2_t(a).BackColor = Color.Yellow Then nume += 1
                            Next
                            ' The count must be exact: one strip too many is as wrong as one too
                            ' few. A wrong answer leaves sotto_es at 2, so the pupil can keep
                            ' recolouring and press Enter again.
                            If nume <> total Then errore()
                            ' The two tests use <> and = on the same values, so exactly one of
                            ' errore and esatto runs for each "ok". esatto runs before p_inizio(3,
                            ' True) is called.
                            If nume = total Then
                                esatto()
                                p_inizio(3, True)
                            End If
                        End If
                    ' Case 3 reacts only to an "inizio" event, and calls fine() when it arrives.
                    Case 3
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                fine()
                        End Select
                End Select

        End Select

    End Sub

    ''' <summary>
    ''' Exercise 2 works like exercise 1 but uses boards of 100 squares in l3_t, so hundredths can
    ''' be shown. A double-click toggles a whole board.
    ''' </summary>
    Private Sub esercizio02()

        ' As in esercizio01, only ne values 1 to 4 carry data. Choose and the quanti chain in Case
        ' 2 would give Nothing or leave values unset for any other ne.
        Select Case ne
            Case 1, 2, 3, 4
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                scarica_es()
                                ' The Object locals are reused, first as scalars for
                                ' p_tavolette_cent and later as one-element arrays for p_l1_11 and
                                ' p_sh, all resolved by late binding.
                                Dim t, i, stringa_def, stringa, text As Object
                                Dim x, y, px, py, hori, verti, ol, or1, ro, MyColor As Object
                                Dim t_nu, fnt, int, wt, bt, im_ch, size As Object
                                ' Unlike esercizio01, the ne = 1 prompt names no number. The hint
                                ' in i adds the double-click toggle, which Case 2 provides through
                                ' its dblclick branch.
                                If ne = 1 Then t = "Color the quantity indicated by the number written in yellow. When you are finished, press the 'Enter' key."
                                If ne > 1 Then t = "Represent this number."
                                i = "To color the boards, move the pointer over them while holding down the left mouse button. To remove the color, hold down the right button. To color an entire board more quickly, you can double‑click anywhere on the board. To remove the color, double‑click again."
                                p_cons8(t, 125, 12, 12, 9, True, i, 1)
                                x = 20
                                y = 130
                                px = 2
                                py = 2
                                ' hori is 15 here instead of 150, and the board builder is
                                ' p_tavolette_cent. The loops that follow therefore work on l3_t
                                ' rather than on the 40 strips of l2_t.
                                hori = 15
                                verti = 15
                                ol = 180
                                or1 = 180
                                ro = 0
                                MyColor = Color.Red
                                ' The loops below, the double-click ranges and the count in Case 2
                                ' all assume 400 squares in l3_t, grouped as four boards of 100.
                                p_tavolette_cent(x, y, px, py, hori, verti, ol, or1, ro, MyColor)
                                ' All 400 squares are disabled, raised and tagged in three
                                ' separate passes. Case 2 relies only on the "marcato" tag and on
                                ' BackColor, not on the enabled state.
                                For a = 1 To 400
                                    l3_t(a).enabled = False
                                Next
                                For a = 1 To 400
                                    l3_t(a).BringToFront()
                                Next
                                For a = 1 To 400
                                    l3_t(a).tag = "marcato"
                                Next
                                ' For ne = 2 the fraction is 3/10 on a hundredths board. The pupil
                                ' must colour 30 squares of the third board, not 3.
                                stringa_def = Choose(ne, "3 e", "2 e", "0 e", "2")
                                stringa = Choose(ne, "41", "3", "31", "")
                                ' text is "100" for ne 1 and 3 but "10" for ne 2, so the second
                                ' item shows its fraction in tenths on a hundredths board. For ne
                                ' 4 both fraction strings are empty, and only the whole 2 is
                                ' written; quanti = 200 in Case 2 matches that.
                                text = Choose(ne, "100", "10", "100", "")
                                ' col is Color.Yellow and colours both fraction texts. The
                                ' whole-part text further down passes Color.Yellow directly, so
                                ' all three texts come out the same colour.
                                Dim col As Object = Color.Yellow
                                hori = {50}
                                verti = {70}
                                t_nu = {stringa}
                                x = calc_posx(450, 180, 1, 1)
                                y = calc_posy(260, 250, 1, 1)
                                fnt = {New Font("arial", 24 * rsh, FontStyle.Bold)}
                                px = {2}
                                int = {0}
                                wt = {col}
                                bt = {Color.Transparent}
                                p_l1_11(hori, verti, t_nu, x, y, fnt, px, int, wt, bt)
                                hori = {50}
                                verti = {70}
                                t_nu = {text}
                                x = calc_posx(450, 180, 1, 1)
                                y = calc_posy(300, 250, 1, 1)
                                fnt = {New Font("arial", 24 * rsh, FontStyle.Bold)}
                                px = {2}
                                int = {0}
                                wt = {col}
                                bt = {Color.Transparent}
                                p_l1_11(hori, verti, t_nu, x, y, fnt, px, int, wt, bt)
                                For a = 2 To 2
                                    l1_t(a).BringToFront()
                                Next
                                int = {0}
                                size = {PictureBoxSizeMode.StretchImage}
                                verti = {40}
                                hori = {2}
                                x = calc_posx(465, 180, 1, 1)
                                y = calc_posy(300, 250, 1, 1)
                                im_ch = {mag_imm_picturebox(88).image}
                                p_sh(hori, verti, x, y, im_ch, size, int)
                                For a = 1 To 1
                                    lin_t(a).BringToFront()
                                Next
                                hori = {60}
                                verti = {90}
                                t_nu = {stringa_def}
                                x = calc_posx(370, 180, 1, 1)
                                y = calc_posy(270, 250, 1, 1)
                                fnt = {New Font("arial", 32 * rsh, FontStyle.Bold)}
                                px = {2}
                                int = {0}
                                wt = {Color.Yellow}
                                bt = {Color.Transparent}
                                p_l1_11(hori, verti, t_nu, x, y, fnt, px, int, wt, bt)
                                MainForm.inizio.Enabled = False
                                MainForm.inizio.Text = ""
                                MainForm.ok.Visible = True
                                MainForm.ok.Enabled = True
                                MainForm.ok.Focus()
                                ' sotto_es = 2 is the last statement, after ok has focus. The next
                                ' call of esercizio02 therefore goes to Case 2 with the complete
                                ' screen already on the form.
                                sotto_es = 2


                        End Select
                    Case 2
                        ' ttl and quanti are locals recomputed from ne on every event. Nothing
                        ' from one event is kept for the next except the colours of the squares
                        ' themselves.
                        Dim tipo, ogg, tasto, ttl, quanti As Object
                        Dim evento As Object = memorizza(, , , , , , , , , , , True)
                        tipo = memorizza(, , , , , , , , , , , , , True)
                        ogg = memorizza(, , , , , , , , True)
                        tasto = memorizza(, , , , , , , True)
                        ' col is the paint colour. The "ok" count compares against Color.Yellow,
                        ' so col must stay Color.Yellow, or squares painted by the mouse would not
                        ' be counted.
                        Dim col As Object = Color.Yellow
                        ' ttl bounds the count loop and must equal the number of squares in l3_t,
                        ' which is 400.
                        ttl = 400
                        ' Each board has 100 squares, so the count is the whole part × 100 plus
                        ' the hundredths. 3 and 41/100 gives 341. 2 and 3/10 gives 2 × 100 + 3 ×
                        ' 10 = 230. 0 and 31/100 gives 31, and 2 gives 200.
                        If ne = 1 Then quanti = 341
                        If ne = 2 Then quanti = 230
                        If ne = 3 Then quanti = 31
                        If ne = 4 Then quanti = 200
                        If evento = "f" Then
                            ' One call carries one tipo. A given event can therefore act in the
                            ' mousemove block or in the dblclick block below, never in both.
                            If tipo = "mousemove" Then
                                If MainForm.Controls.Item(ogg).tag = "marcato" Then
                                    If tasto = MouseButtons.Left Then MainForm.Controls.Item(ogg).BackColor = col
                                    If tasto = MouseButtons.Right Then MainForm.Controls.Item(ogg).BackColor = Color.White
                                End If
                            End If
                        End If
                        ' A double-click fills or empties the whole board that holds the clicked
                        ' square. The clicked square is first given a marker colour, red if it was
                        ' white or blue if it was yellow, so the scan below can find its index.
                        ' The fill loops then overwrite that marker, so after this handler no
                        ' square is left red or blue.
                        If evento = "f" Then
                            If tipo = "dblclick" Then
                                ' i and qum are Integers reset to 0 on every double-click. Only
                                ' the marker colour links the clicked control to its index in
                                ' l3_t; no index is stored between events.
                                Dim i, qum As Integer
                                Dim hh As Object
                                i = 0
                                qum = 0
                                ' The red test runs first. A square that turns red here is not
                                ' yellow, so the next line cannot also turn it blue in the same
                                ' pass. A square of any other colour gets no marker.
                                If MainForm.Controls.Item(ogg).BackColor = Color.White Then MainForm.Controls.Item(ogg).BackColor = Color.Red
                                If MainForm.Controls.Item(ogg).BackColor = Color.Yellow Then MainForm.Controls.Item(ogg).BackColor = Color.Blue
                                ' The scan keeps the last red or blue index it finds, so the board
                                ' choice assumes only one square carries a marker. If several did,
                                ' the highest index would decide. With none, i stays 0 and qum
                                ' stays 0, so no board changes.
                                For a = 1 To 400
                                    If l3_t(a).BackColor = Color.Red Then i = a
                                    If l3_t(a).BackColor = Color.Blue Then i = a
                                Next
                                ' Every run of 100 indexes is treated as one board: 1-100 is board
                                ' 1, 101-200 is board 2, 201-300 is board 3 and 301-400 is board
                                ' 4. For example, i = 257 gives qum = 3. These ranges must match
                                ' the order in which l3_t is numbered.
                                If i > 0 And i < 101 Then qum = 1
                                If i > 100 And i < 201 Then qum = 2
                                If i > 200 And i < 301 Then qum = 3
                                If i > 300 And i < 401 Then qum = 4
                                ' A red marker means the clicked square was white, so the board is
                                ' filled yellow. A blue marker means it was yellow, so the board
                                ' is cleared to white. This gives the toggle that the hint text
                                ' describes.
                                If qum = 1 Then
                                    ' hh is read from the clicked control itself. The scan above
                                    ' found that same square in l3_t through its marker colour,
                                    ' and that match is what chose qum = 1.
                                    hh = MainForm.Controls.Item(ogg).BackColor
                                    If hh = Color.Red Then
                                        ' The fill overwrites the red marker together with the
                                        ' other 99 squares of board 1. A board that had 20 yellow
                                        ' squares therefore ends with all 100 yellow.
                                        For a = 1 To 100
                                            l3_t(a).BackColor = Color.Yellow
                                        Next
                                    End If
                                    ' The colour is read again after the fill. A red square has
                                    ' just become yellow, so this test fails. A board filled in
                                    ' this pass is therefore not emptied in the same pass.
                                    hh = MainForm.Controls.Item(ogg).BackColor
                                    If hh = Color.Blue Then
                                        ' Clearing sets all 100 squares to white, including
                                        ' squares the pupil painted one by one. For example, a
                                        ' board with 45 yellow squares drops to 0, and the "ok"
                                        ' count falls by 45.
                                        For b = 1 To 100
                                            l3_t(b).BackColor = Color.White
                                        Next
                                    End If
                                End If
                                ' Boards 2, 3 and 4 repeat the same two steps, with both loop
                                ' ranges shifted by 100 each time. Each pair of loop bounds must
                                ' stay equal to the range that set qum.
                                If qum = 2 Then
                                    hh = MainForm.Controls.Item(ogg).BackColor
                                    If hh = Color.Red Then
                                        For a = 101 To 200
                                            l3_t(a).BackColor = Color.Yellow
                                        Next
                                    End If
                                    hh = MainForm.Controls.Item(ogg).BackColor
                                    If hh = Color.Blue Then
                                        For b = 101 To 200
                                            l3_t(b).BackColor = Color.White
                                        Next
                                    End If
                                End If

                                ' Board 3 covers l3_t(201) to l3_t(300). These loops must use the
                                ' same bounds as the i > 200 And i < 301 test that selected qum =
                                ' 3.
                                If qum = 3 Then
                                    hh = MainForm.Controls.Item(ogg).BackColor
                                    If hh = Color.Red Then
                                        For a = 201 To 300
                                            l3_t(a).BackColor = Color.Yellow
                                        Next
                                    End If
                                    hh = MainForm.Controls.Item(ogg).BackColor
                                    If hh = Color.Blue Then
                                        For b = 201 To 300
                                            l3_t(b).BackColor = Color.White
                                        Next
                                    End If
                                End If
                                ' Board 4 ends at index 400, the last square of l3_t, so these
                                ' loops reach the end of the array and no further.
                                If qum = 4 Then
                                    hh = MainForm.Controls.Item(ogg).BackColor
                                    If hh = Color.Red Then
                                        For a = 301 To 400
                                            l3_t(a).BackColor = Color.Yellow
                                        Next
                                    End If
                                    hh = MainForm.Controls.Item(ogg).BackColor
                                    If hh = Color.Blue Then
                                        For b = 301 To 400
                                            l3_t(b).BackColor = Color.White
                                        Next
                                    End If
                                End If

                            End If
                        End If
                        ' Yellow squares are counted over l3_t(1) to l3_t(ttl), that is over all
                        ' 400, without regard to board. A stray yellow square on a board the
                        ' answer does not need still raises the total: for ne = 4, two full boards
                        ' plus one extra square give 201 instead of 200.
                        If evento = "ok" Then
                            ' total is an Object starting at 0. The += and the comparison with
                            ' quanti, also an Object, are resolved at run time.
                            Dim total As Object = 0
                            For a = 1 To ttl
                                If l3_t(a).BackColor = Color.Yellow Then total += 1
                            Next
                            ' For ne = 2, two full boards (200) plus 30 squares on the third give
                            ' 230 and esatto runs. Painting only 3 squares there gives 203, and
                            ' errore runs instead.
                            If total <> quanti Then errore()
                            If total = quanti Then
                                esatto()
                                p_inizio(3, True)
                            End If
                        End If
                    Case 3
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                fine()

                        End Select
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Exercise 3 uses the tenths strips again. Each number is shown both as a mixed number
    ''' (yellow) and as a decimal (black), and the pupil colours the same quantity.
    ''' </summary>
    Private Sub esercizio03()

        Select Case ne
            Case 1, 2, 3, 4
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                scarica_es()
                                Dim t, i, x, y, px, py, hori, verti, ol, or1, ro, MyColor As Object
                                ' The ne = 1 prompt reads the pair "2 e" 9/10 and "2,9", which are
                                ' the first entries of the Choose calls below and match quanti =
                                ' 29 in Case 2.
                                If ne = 1 Then t = "The number written in black is a DECIMAL number and is read like the mixed number written in yellow, that is ‘two‑and‑nine‑tenths’ or also ‘two point nine’. The digit immediately after the decimal point represents the tenths. Color the required quantity and when you are finished press 'Enter'."
                                If ne > 1 Then t = "Represent this number written in two different ways."
                                i = "To color the strips, move the pointer over them while holding down the left mouse button. To remove the color, hold down the right button."
                                ' The second argument of p_cons8 is 105 here, as in esercizio05
                                ' and esercizio06, where esercizio01, esercizio02 and esercizio04
                                ' pass 125. The other arguments are the same in every exercise.
                                p_cons8(t, 105, 12, 12, 9, True, i, 1)
                                x = 20
                                y = 130
                                px = 2
                                py = 2
                                hori = 150
                                verti = 15
                                ol = 180
                                or1 = 180
                                ro = 0
                                MyColor = Color.Red
                                ' These are the same 40 strips in l2_t as in esercizio01, followed
                                ' by the same disable, raise and tag passes.
                                p_tavolette_dec(x, y, px, py, hori, verti, ol, or1, ro, MyColor)
                                For a = 1 To 40
                                    l2_t(a).enabled = False
                                Next
                                For a = 1 To 40
                                    l2_t(a).BringToFront()
                                Next
                                For a = 1 To 40
                                    l2_t(a).tag = "marcato"
                                Next
                                ' t_nu first receives a single decimal string from Choose and is
                                ' later replaced by an array holding both the whole-part text and
                                ' that string. The fraction labels use t_nu_lis instead.
                                Dim stringa, stringa_def, text, t_nu As Object
                                Dim t_nu_lis, fnt, int, wt, bt, im_ch, size As Object
                                ' The decimal strings use a comma as the separator. They are only
                                ' displayed and never parsed, so their form does not depend on the
                                ' culture settings.
                                stringa_def = Choose(ne, "2 e", "3 e", "0 e", "0 e")
                                stringa = Choose(ne, "9", "1", "7", "6")
                                ' The denominator is "10" for every item, because each decimal
                                ' here has one digit after the comma and the strips only show
                                ' tenths.
                                text = Choose(ne, "10", "10", "10", "10")
                                ' Each decimal must equal the mixed number built from the same ne.
                                ' For example, "2,9" goes with "2 e" and "9" over "10", so the
                                ' pupil reads the same value two ways and colours it once.
                                t_nu = Choose(ne, "2,9", "3,1", "0,7", "0,6")
                                hori = {50}
                                verti = {70}
                                t_nu_lis = {stringa}
                                x = calc_posx(450, 180, 1, 1)
                                y = calc_posy(260, 250, 1, 1)
                                fnt = {New Font("arial", 24 * rsh, FontStyle.Bold)}
                                px = {2}
                                int = {0}
                                wt = {Color.Yellow}
                                bt = {Color.Transparent}
                                p_l1_11(hori, verti, t_nu_lis, x, y, fnt, px, int, wt, bt)
                                hori = {50}
                                verti = {70}
                                t_nu_lis = {text}
                                x = calc_posx(450, 180, 1, 1)
                                y = calc_posy(300, 250, 1, 1)
                                fnt = {New Font("arial", 24 * rsh, FontStyle.Bold)}
                                px = {2}
                                int = {0}
                                wt = {Color.Yellow}
                                bt = {Color.Transparent}
                                p_l1_11(hori, verti, t_nu_lis, x, y, fnt, px, int, wt, bt)
                                For a = 2 To 2
                                    l1_t(a).BringToFront()
                                Next
                                int = {0}
                                size = {PictureBoxSizeMode.StretchImage}
                                verti = {40}
                                hori = {2}
                                x = calc_posx(465, 180, 1, 1)
                                y = calc_posy(300, 250, 1, 1)
                                im_ch = {mag_imm_picturebox(88).image}
                                p_sh(hori, verti, x, y, im_ch, size, int)
                                For a = 1 To 1
                                    lin_t(a).BringToFront()
                                Next
                                hori = {60}
                                verti = {90}
                                ' Two texts go into one call, each with its own colour: the whole
                                ' part in yellow and the decimal in black.
                                t_nu = {stringa_def, t_nu}
                                ' Here x and y are plain numbers, one per text, rather than the
                                ' calc_posx and calc_posy results used for the fraction. The whole
                                ' part goes to 375, 270 and the decimal to 400, 350.
                                x = {375, 400}
                                y = {270, 350}
                                fnt = {New Font("arial", 32 * rsh, FontStyle.Bold)}
                                px = {2}
                                int = {0}
                                wt = {Color.Yellow, Color.Black}
                                bt = {Color.Transparent}
                                p_l1_11(hori, verti, t_nu, x, y, fnt, px, int, wt, bt)

                                MainForm.inizio.Enabled = False
                                MainForm.inizio.Text = ""
                                MainForm.ok.Visible = True
                                MainForm.ok.Enabled = True
                                MainForm.ok.Focus()
                                sotto_es = 2
                        End Select
                    Case 2
                        ' ttl and quanti are Objects set on every call. The count loop below
                        ' bounds itself with ttl rather than a literal.
                        Dim tipo, ogg, tasto, ttl, quanti As Object
                        Dim evento As Object = memorizza(, , , , , , , , , , , True)
                        tipo = memorizza(, , , , , , , , , , , , , True)
                        ogg = memorizza(, , , , , , , , True)
                        tasto = memorizza(, , , , , , , True)
                        ' ttl is 40, matching the 40 strips of l2_t, whereas the hundredths
                        ' exercises set 400 for l3_t.
                        ttl = 40
                        ' The strips are counted as in esercizio01. 2,9 gives 2 × 10 + 9 = 29
                        ' strips, 3,1 gives 31, 0,7 gives 7 and 0,6 gives 6.
                        If ne = 1 Then quanti = 29
                        If ne = 2 Then quanti = 31
                        If ne = 3 Then quanti = 7
                        If ne = 4 Then quanti = 6
                        ' This exercise has no dblclick branch, so strips are painted one at a
                        ' time, and a double-click event passes through without changing anything.
                        If evento = "f" Then
                            If tipo = "mousemove" Then
                                If MainForm.Controls.Item(ogg).tag = "marcato" Then
                                    If tasto = MouseButtons.Left Then MainForm.Controls.Item(ogg).BackColor = Color.Yellow
                                    If tasto = MouseButtons.Right Then MainForm.Controls.Item(ogg).BackColor = Color.White
                                End If
                            End If
                        End If

                        ' For ne = 2 the pupil needs three full boards of 10 strips and one more
                        ' strip, 31 of the 40. Any strip painted beyond that gives 32 or more and
                        ' errore runs.
                        If evento = "ok" Then
                            Dim total As Object = 0
                            For a = 1 To ttl
                                If l2_t(a).BackColor = Color.Yellow Then total += 1
                            Next
                            If total <> quanti Then errore()
                            If total = quanti Then
                                esatto()
                                p_inizio(3, True)
                            End If
                        End If
                    Case 3
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                fine()
                        End Select
                End Select

        End Select

    End Sub

    ''' <summary>
    ''' Exercise 4 uses the hundredths boards for decimals with two digits after the comma.
    ''' </summary>
    Private Sub esercizio04()

        Select Case ne
            Case 1, 2, 3, 4
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                scarica_es()
                                ' t is a String initialised to "" here, unlike the Object t in
                                ' esercizio01 and esercizio03. The two If lines below still
                                ' overwrite it for every ne from 1 to 4.
                                Dim t As String = ""
                                Dim i, x, y, px, py, hori, verti, ol, or1, ro, MyColor As Object
                                ' The ne = 1 prompt explains "2,03" as 2 and 3 hundredths, which
                                ' matches the first entry of each Choose below and quanti = 203 in
                                ' Case 2.
                                If ne = 1 Then t = "The number written in black is a decimal number and is read as: 2 and 3 hundredths; the second digit after the decimal point indicates the hundredths, while the first digit after the decimal point indicates the tenths. Color the required quantity and when you are finished press 'Enter'."
                                If ne > 1 Then t = "Represent this number."
                                i = "To color the boards, move the pointer over them while holding down the left mouse button. To remove the color, hold down the right button. To color an entire board more quickly, you can double‑click anywhere on the board. To remove the color, double‑click again."
                                p_cons8(t, 125, 12, 12, 9, True, i, 1)
                                x = 20
                                y = 130
                                px = 2
                                py = 2
                                hori = 15
                                verti = 15
                                ol = 180
                                or1 = 180
                                ro = 0
                                MyColor = Color.Red
                                ' The hundredths boards are built as in esercizio02: 400 squares
                                ' in l3_t, read as four boards of 100.
                                p_tavolette_cent(x, y, px, py, hori, verti, ol, or1, ro, MyColor)
                                For a = 1 To 400
                                    l3_t(a).enabled = False
                                Next
                                For a = 1 To 400
                                    l3_t(a).BringToFront()
                                Next
                                For a = 1 To 400
                                    l3_t(a).tag = "marcato"
                                Next
                                ' t_num_lis holds the decimal string and t_nu_lis the arrays
                                ' passed to p_l1_11. The two names differ by one letter, so check
                                ' which one a line uses before changing it.
                                Dim stringa_def, stringa, text, t_num_lis As Object
                                Dim t_nu_lis, t_nu, fnt, int, wt, bt, im_ch, size As Object
                                Dim col As Object = Color.Yellow
                                ' Only ne 1 and 4 show a mixed form. For ne 2 and 3 the whole
                                ' part, numerator and denominator are empty, and only the decimal
                                ' is written.
                                stringa_def = Choose(ne, "2 e", "", "", "1 e")
                                stringa = Choose(ne, "3", "", "", "12")
                                text = Choose(ne, "100", "", "", "100")
                                ' Every item has a decimal string, so something is always written,
                                ' even for ne 2 and 3 where the mixed-form strings are empty.
                                t_num_lis = Choose(ne, "2,03", "3,06", "0,08", "1,12")

                                ' The fraction labels are still created for ne 2 and 3, with empty
                                ' texts. Only the line from p_sh is hidden further down.
                                hori = {50}
                                verti = {70}
                                t_nu_lis = {stringa}
                                x = calc_posx(450, 180, 1, 1)
                                y = calc_posy(260, 250, 1, 1)
                                fnt = {New Font("arial", 24 * rsh, FontStyle.Bold)}
                                px = {2}
                                int = {0}
                                wt = {col}
                                bt = {Color.Transparent}
                                p_l1_11(hori, verti, t_nu_lis, x, y, fnt, px, int, wt, bt)
                                hori = {50}
                                verti = {70}
                                t_nu = {text}
                                x = calc_posx(450, 180, 1, 1)
                                y = calc_posy(300, 250, 1, 1)
                                fnt = {New Font("arial", 24 * rsh, FontStyle.Bold)}
                                px = {2}
                                int = {0}
                                wt = {col}
                                bt = {Color.Transparent}
                                p_l1_11(hori, verti, t_nu, x, y, fnt, px, int, wt, bt)
                                For a = 2 To 2
                                    l1_t(a).BringToFront()
                                Next
                                int = {0}
                                size = {PictureBoxSizeMode.StretchImage}
                                verti = {40}
                                hori = {2}
                                x = calc_posx(465, 180, 1, 1)
                                y = calc_posy(300, 250, 1, 1)
                                im_ch = {mag_imm_picturebox(88).image}
                                p_sh(hori, verti, x, y, im_ch, size, int)
                                For a = 1 To 1
                                    lin_t(a).BringToFront()
                                Next
                                ' When no fraction is shown (ne 2 and 3), the fraction line is
                                ' hidden as well.
                                If ne = 2 Or ne = 3 Then lin_t(1).Visible = False
                                ' verti now holds two entries, 80 and 100, one per text, while
                                ' hori, fnt, px, int and bt keep one entry each.
                                hori = {60}
                                verti = {80, 100}
                                t_nu_lis = {stringa_def, t_num_lis}
                                x = {385, 400}
                                y = {270, 350}
                                ' Both texts use 28 * rsh, smaller than the 32 * rsh used for the
                                ' whole part in esercizio01, esercizio02 and esercizio03.
                                fnt = {New Font("arial", 28 * rsh, FontStyle.Bold)}
                                px = {2}
                                int = {0}
                                wt = {Color.Yellow, Color.Black}
                                bt = {Color.Transparent}
                                p_l1_11(hori, verti, t_nu_lis, x, y, fnt, px, int, wt, bt)
                                MainForm.inizio.Enabled = False
                                MainForm.inizio.Text = ""
                                MainForm.ok.Visible = True
                                MainForm.ok.Enabled = True
                                MainForm.ok.Focus()
                                sotto_es = 2
                        End Select
                    Case 2
                        Dim tipo, ogg, tasto, ttl, quanti As Object
                        Dim evento As Object = memorizza(, , , , , , , , , , , True)
                        tipo = memorizza(, , , , , , , , , , , , , True)
                        ogg = memorizza(, , , , , , , , True)
                        tasto = memorizza(, , , , , , , True)
                        Dim col As Object = Color.Yellow
                        ' For ne = 3 the answer 0,08 needs only 8 squares. A double-click on any
                        ' white square would fill a whole board of 100 and make the count wrong
                        ' until that board is double-clicked again.
                        ttl = 400
                        ' 2,03 gives 2 × 100 + 3 = 203. 3,06 gives 306, 0,08 gives 8 and 1,12
                        ' gives 112. These must match the t_num_lis strings in Case 1.
                        If ne = 1 Then quanti = 203
                        If ne = 2 Then quanti = 306
                        If ne = 3 Then quanti = 8
                        If ne = 4 Then quanti = 112
                        If evento = "f" Then
                            If tipo = "mousemove" Then
                                If MainForm.Controls.Item(ogg).tag = "marcato" Then
                                    If tasto = MouseButtons.Left Then MainForm.Controls.Item(ogg).BackColor = col
                                    If tasto = MouseButtons.Right Then MainForm.Controls.Item(ogg).BackColor = Color.White
                                End If
                            End If
                        End If

                        ' This is the same double-click toggle as in esercizio02. The clicked
                        ' square is marked red or blue, its board of 100 is found from the last
                        ' marked index, and then that board is filled yellow or cleared to white.
                        If evento = "f" Then
                            If tipo = "dblclick" Then
                                Dim i, qum As Integer
                                Dim hh As Object
                                i = 0
                                qum = 0
                                If MainForm.Controls.Item(ogg).BackColor = Color.White Then MainForm.Controls.Item(ogg).BackColor = Color.Red
                                If MainForm.Controls.Item(ogg).BackColor = Color.Yellow Then MainForm.Controls.Item(ogg).BackColor = Color.Blue
                                For a = 1 To 400
                                    If l3_t(a).BackColor = Color.Red Then i = a
                                    If l3_t(a).BackColor = Color.Blue Then i = a
                                Next
                                If i > 0 And i < 101 Then qum = 1
                                If i > 100 And i < 201 Then qum = 2
                                If i > 200 And i < 301 Then qum = 3
                                If i > 300 And i < 401 Then qum = 4
                                If qum = 1 Then
                                    hh = MainForm.Controls.Item(ogg).BackColor
                                    If hh = Color.Red Then
                                        For a = 1 To 100
                                            l3_t(a).BackColor = Color.Yellow
                                        Next
                                    End If
                                    hh = MainForm.Controls.Item(ogg).BackColor
                                    If hh = Color.Blue Then
                                        For b = 1 To 100
                                            l3_t(b).BackColor = Color.White
                                        Next
                                    End If
                                End If
                                If qum = 2 Then
                                    hh = MainForm.Controls.Item(ogg).BackColor
                                    If hh = Color.Red Then
                                        For a = 101 To 200
                                            l3_t(a).BackColor = Color.Yellow
                                        Next
                                    End If
                                    hh = MainForm.Controls.Item(ogg).BackColor
                                    If hh = Color.Blue Then
                                        For b = 101 To 200
                                            l3_t(b).BackColor = Color.White
                                        Next
                                    End If
                                End If

                                If qum = 3 Then
                                    hh = MainForm.Controls.Item(ogg).BackColor
                                    If hh = Color.Red Then
                                        For a = 201 To 300
                                            l3_t(a).BackColor = Color.Yellow
                                        Next
                                    End If
                                    hh = MainForm.Controls.Item(ogg).BackColor
                                    If hh = Color.Blue Then
                                        For b = 201 To 300
                                            l3_t(b).BackColor = Color.White
                                        Next
                                    End If
                                End If
                                If qum = 4 Then
                                    hh = MainForm.Controls.Item(ogg).BackColor
                                    If hh = Color.Red Then
                                        For a = 301 To 400
                                            l3_t(a).BackColor = Color.Yellow
                                        Next
                                    End If
                                    hh = MainForm.Controls.Item(ogg).BackColor
                                    If hh = Color.Blue Then
                                        For b = 301 To 400
                                            l3_t(b).BackColor = Color.White
                                        Next
                                    End If
                                End If
                            End If
                        End If
                        ' For 1,12, one full board (100) plus 12 squares on another board gives
                        ' 112 and esatto runs. Painting 12 squares on the first board and nothing
                        ' else gives only 12.
                        If evento = "ok" Then
                            Dim total As Object = 0
                            For a = 1 To ttl
                                If l3_t(a).BackColor = Color.Yellow Then total += 1

                            Next
                            If total <> quanti Then errore()
                            If total = quanti Then
                                esatto()
                                p_inizio(3, True)
                            End If
                        End If
                    Case 3
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                fine()
                        End Select
                End Select

        End Select

    End Sub


    ''' <summary>
    ''' Exercise 5 shows only a decimal, so the pupil must tell tenths from hundredths by digit
    ''' position alone. The items come in pairs, such as 1,3 and 1,03.
    ''' </summary>
    Private Sub esercizio05()

        Select Case ne
            Case 1, 2, 3, 4
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                scarica_es()
                                Dim t As String = ""
                                Dim i, x, y, px, py, hori, verti, ol, or1, ro, MyColor As Object
                                ' Unlike esercizio03 and esercizio04, the ne = 1 prompt gives no
                                ' reading of the number, since here the pupil must work out the
                                ' place values alone.
                                If ne = 1 Then t = "Color the quantity indicated by the number."
                                If ne > 1 Then t = "Represent this number."
                                i = "To color the boards, move the pointer over them while holding down the left mouse button. To remove the color, hold down the right button. To color an entire board more quickly, you can double‑click anywhere on the board. To remove the color, double‑click again."
                                p_cons8(t, 105, 12, 12, 9, True, i, 1)
                                x = 20
                                y = 130
                                px = 2
                                py = 2
                                hori = 15
                                verti = 15
                                ol = 180
                                or1 = 180
                                ro = 0
                                MyColor = Color.Red
                                ' The hundredths boards are built exactly as in esercizio02 and
                                ' esercizio04: four boards of 100 squares, each disabled, raised
                                ' and tagged "marcato".
                                p_tavolette_cent(x, y, px, py, hori, verti, ol, or1, ro, MyColor)
                                For a = 1 To 400
                                    l3_t(a).enabled = False
                                Next
                                For a = 1 To 400
                                    l3_t(a).BringToFront()
                                Next
                                For a = 1 To 400
                                    l3_t(a).tag = "marcato"
                                Next
                                ' Only the decimal is written here. This exercise creates no
                                ' mixed-number labels and makes no p_sh call.
                                Dim t_nu_lis, t_nu As Object
                                Dim fnt, int, wt, bt As Object
                                ' One text only. wt still lists two colours, and the same p_l1_11
                                ' call is used as in the exercises that write two texts.
                                t_nu_lis = Choose(ne, "1,3", "1,03", "2,8", "2,08")

                                hori = {60}
                                verti = {100}
                                t_nu = {t_nu_lis}
                                ' The single text is placed at 400, 250, using plain numbers
                                ' rather than calc_posx and calc_posy.
                                x = {400}
                                y = {250}
                                fnt = {New Font("arial", 28 * rsh, FontStyle.Bold)}
                                px = {2}
                                int = {0}
                                wt = {Color.Yellow, Color.Black}
                                bt = {Color.Transparent}
                                p_l1_11(hori, verti, t_nu, x, y, fnt, px, int, wt, bt)

                                MainForm.inizio.Enabled = False
                                MainForm.inizio.Text = ""
                                MainForm.ok.Visible = True
                                MainForm.ok.Enabled = True
                                MainForm.ok.Focus()
                                sotto_es = 2
                        End Select
                    Case 2
                        ' ttl and quanti are set on every event, exactly as in esercizio04.
                        Dim tipo, ogg, tasto, ttl, quanti As Object
                        Dim evento As Object = memorizza(, , , , , , , , , , , True)
                        tipo = memorizza(, , , , , , , , , , , , , True)
                        ogg = memorizza(, , , , , , , , True)
                        tasto = memorizza(, , , , , , , True)
                        Dim col As Object = Color.Yellow
                        ttl = 400
                        ' The position of each digit decides the count. 1,3 is one board plus 3
                        ' tenths, which is 100 + 30 = 130. 1,03 is 100 + 3 = 103. In the same way,
                        ' 2,8 gives 280 and 2,08 gives 208.
                        If ne = 1 Then quanti = 130
                        If ne = 2 Then quanti = 103
                        If ne = 3 Then quanti = 280
                        If ne = 4 Then quanti = 208
                        ' For 1,3 the pupil can fill board 1 by double-click and then paint 30
                        ' squares on board 2 by hand. The count sees 100 + 30 = 130 and esatto
                        ' runs.
                        If evento = "f" Then
                            If tipo = "mousemove" Then
                                If MainForm.Controls.Item(ogg).tag = "marcato" Then
                                    If tasto = MouseButtons.Left Then MainForm.Controls.Item(ogg).BackColor = col
                                    If tasto = MouseButtons.Right Then MainForm.Controls.Item(ogg).BackColor = Color.White
                                End If
                            End If
                        End If

                        ' This is the same double-click toggle as in esercizio02. A square of any
                        ' other colour than white or yellow leaves i at 0 and changes nothing.
                        If evento = "f" Then
                            If tipo = "dblclick" Then
                                Dim i, qum As Integer
                                Dim hh As Object
                                i = 0
                                qum = 0
                                If MainForm.Controls.Item(ogg).BackColor = Color.White Then MainForm.Controls.Item(ogg).BackColor = Color.Red
                                If MainForm.Controls.Item(ogg).BackColor = Color.Yellow Then MainForm.Controls.Item(ogg).BackColor = Color.Blue
                                For a = 1 To 400
                                    If l3_t(a).BackColor = Color.Red Then i = a
                                    If l3_t(a).BackColor = Color.Blue Then i = a
                                Next
                                If i > 0 And i < 101 Then qum = 1
                                If i > 100 And i < 201 Then qum = 2
                                If i > 200 And i < 301 Then qum = 3
                                If i > 300 And i < 401 Then qum = 4
                                If qum = 1 Then
                                    hh = MainForm.Controls.Item(ogg).BackColor
                                    If hh = Color.Red Then
                                        For a = 1 To 100
                                            l3_t(a).BackColor = Color.Yellow
                                        Next
                                    End If
                                    hh = MainForm.Controls.Item(ogg).BackColor
                                    If hh = Color.Blue Then
                                        For b = 1 To 100
                                            l3_t(b).BackColor = Color.White
                                        Next
                                    End If
                                End If
                                If qum = 2 Then
                                    hh = MainForm.Controls.Item(ogg).BackColor
                                    If hh = Color.Red Then
                                        For a = 101 To 200
                                            l3_t(a).BackColor = Color.Yellow
                                        Next
                                    End If
                                    hh = MainForm.Controls.Item(ogg).BackColor
                                    If hh = Color.Blue Then
                                        For b = 101 To 200
                                            l3_t(b).BackColor = Color.White
                                        Next
                                    End If
                                End If

                                If qum = 3 Then
                                    hh = MainForm.Controls.Item(ogg).BackColor
                                    If hh = Color.Red Then
                                        For a = 201 To 300
                                            l3_t(a).BackColor = Color.Yellow
                                        Next
                                    End If
                                    hh = MainForm.Controls.Item(ogg).BackColor
                                    If hh = Color.Blue Then
                                        For b = 201 To 300
                                            l3_t(b).BackColor = Color.White
                                        Next
                                    End If
                                End If
                                If qum = 4 Then
                                    hh = MainForm.Controls.Item(ogg).BackColor
                                    If hh = Color.Red Then
                                        For a = 301 To 400
                                            l3_t(a).BackColor = Color.Yellow
                                        Next
                                    End If
                                    hh = MainForm.Controls.Item(ogg).BackColor
                                    If hh = Color.Blue Then
                                        For b = 301 To 400
                                            l3_t(b).BackColor = Color.White
                                        Next
                                    End If
                                End If
                            End If
                        End If
                        ' The "ok" check is the same as in esercizio02: all 400 squares are
                        ' scanned for Color.Yellow and the total is compared with quanti.
                        If evento = "ok" Then
                            Dim total As Object = 0
                            For a = 1 To ttl
                                If l3_t(a).BackColor = Color.Yellow Then total += 1

                            Next
                            If total <> quanti Then errore()
                            If total = quanti Then
                                esatto()
                                p_inizio(3, True)
                            End If
                        End If
                    Case 3
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                fine()
                        End Select
                End Select

        End Select

    End Sub

    ''' <summary>
    ''' Exercise 6 shows decimals below one, again in pairs that contrast tenths and hundredths,
    ''' such as 0,01 and 0,1.
    ''' </summary>
    Private Sub esercizio06()

        Select Case ne
            Case 1, 2, 3, 4
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                scarica_es()
                                Dim t As String = ""
                                Dim i, x, y, px, py, hori, verti, ol, or1, ro, MyColor As Object
                                ' As in esercizio05, the prompt gives no reading of the number.
                                If ne = 1 Then t = "Color the quantity indicated by the number."
                                If ne > 1 Then t = "Represent this number."
                                i = "To color the boards, move the pointer over them while holding down the left mouse button. To remove the color, hold down the right button. To color an entire board more quickly, you can double‑click anywhere on the board. To remove the color, double‑click again."
                                p_cons8(t, 105, 12, 12, 9, True, i, 1)
                                x = 20
                                y = 130
                                px = 2
                                py = 2
                                hori = 15
                                verti = 15
                                ol = 180
                                or1 = 180
                                ro = 0
                                MyColor = Color.Red
                                p_tavolette_cent(x, y, px, py, hori, verti, ol, or1, ro, MyColor)
                                For a = 1 To 400
                                    l3_t(a).enabled = False
                                Next
                                For a = 1 To 400
                                    l3_t(a).BringToFront()
                                Next
                                For a = 1 To 400
                                    l3_t(a).tag = "marcato"
                                Next
                                Dim t_nu_lis, t_nu As Object
                                Dim fnt, int, wt, bt As Object
                                ' Each pair differs only in the position of one digit: "0,01"
                                ' against "0,1" and "0,04" against "0,4". Misreading the position
                                ' gives a count ten times too small or too large.
                                t_nu_lis = Choose(ne, "0,01", "0,1", "0,04", "0,4")
                                hori = {60}
                                verti = {100}
                                t_nu = {t_nu_lis}
                                x = {400}
                                y = {250}
                                fnt = {New Font("arial", 28 * rsh, FontStyle.Bold)}
                                px = {2}
                                int = {0}
                                wt = {Color.Yellow, Color.Black}
                                bt = {Color.Transparent}
                                p_l1_11(hori, verti, t_nu, x, y, fnt, px, int, wt, bt)

                                MainForm.inizio.Enabled = False
                                MainForm.inizio.Text = ""
                                MainForm.ok.Visible = True
                                MainForm.ok.Enabled = True
                                MainForm.ok.Focus()
                                sotto_es = 2
                        End Select
                    Case 2
                        Dim tipo, ogg, tasto, ttl, quanti As Object
                        Dim evento As Object = memorizza(, , , , , , , , , , , True)
                        tipo = memorizza(, , , , , , , , , , , , , True)
                        ogg = memorizza(, , , , , , , , True)
                        tasto = memorizza(, , , , , , , True)
                        ' None of the four answers needs a full board, since the largest is 40. A
                        ' double-click that fills a board adds 100 yellow squares, and every
                        ' answer stays wrong until that board is cleared again.
                        Dim col As Object = Color.Yellow
                        ttl = 400
                        ' With no whole part, the count is the decimal part alone. 0,01 is 1
                        ' square, 0,1 is 10, 0,04 is 4 and 0,4 is 40.
                        If ne = 1 Then quanti = 1
                        If ne = 2 Then quanti = 10
                        If ne = 3 Then quanti = 4
                        If ne = 4 Then quanti = 40
                        If evento = "f" Then
                            If tipo = "mousemove" Then
                                If MainForm.Controls.Item(ogg).tag = "marcato" Then
                                    If tasto = MouseButtons.Left Then MainForm.Controls.Item(ogg).BackColor = col
                                    If tasto = MouseButtons.Right Then MainForm.Controls.Item(ogg).BackColor = Color.White
                                End If
                            End If
                        End If

                        ' This is the same double-click toggle as in esercizio02, with the same
                        ' four index ranges of 100.
                        If evento = "f" Then
                            If tipo = "dblclick" Then
                                Dim i, qum As Integer
                                Dim hh As Object
                                i = 0
                                qum = 0
                                If MainForm.Controls.Item(ogg).BackColor = Color.White Then MainForm.Controls.Item(ogg).BackColor = Color.Red
                                If MainForm.Controls.Item(ogg).BackColor = Color.Yellow Then MainForm.Controls.Item(ogg).BackColor = Color.Blue
                                For a = 1 To 400
                                    If l3_t(a).BackColor = Color.Red Then i = a
                                    If l3_t(a).BackColor = Color.Blue Then i = a
                                Next
                                If i > 0 And i < 101 Then qum = 1
                                If i > 100 And i < 201 Then qum = 2
                                If i > 200 And i < 301 Then qum = 3
                                If i > 300 And i < 401 Then qum = 4
                                If qum = 1 Then
                                    hh = MainForm.Controls.Item(ogg).BackColor
                                    If hh = Color.Red Then
                                        For a = 1 To 100
                                            l3_t(a).BackColor = Color.Yellow
                                        Next
                                    End If
                                    hh = MainForm.Controls.Item(ogg).BackColor
                                    If hh = Color.Blue Then
                                        For b = 1 To 100
                                            l3_t(b).BackColor = Color.White
                                        Next
                                    End If
                                End If
                                If qum = 2 Then
                                    hh = MainForm.Controls.Item(ogg).BackColor
                                    If hh = Color.Red Then
                                        For a = 101 To 200
                                            l3_t(a).BackColor = Color.Yellow
                                        Next
                                    End If
                                    hh = MainForm.Controls.Item(ogg).BackColor
                                    If hh = Color.Blue Then
                                        For b = 101 To 200
                                            l3_t(b).BackColor = Color.White
                                        Next
                                    End If
                                End If

                                If qum = 3 Then
                                    hh = MainForm.Controls.Item(ogg).BackColor
                                    If hh = Color.Red Then
                                        For a = 201 To 300
                                            l3_t(a).BackColor = Color.Yellow
                                        Next
                                    End If
                                    hh = MainForm.Controls.Item(ogg).BackColor
                                    If hh = Color.Blue Then
                                        For b = 201 To 300
                                            l3_t(b).BackColor = Color.White
                                        Next
                                    End If
                                End If
                                If qum = 4 Then
                                    hh = MainForm.Controls.Item(ogg).BackColor
                                    If hh = Color.Red Then
                                        For a = 301 To 400
                                            l3_t(a).BackColor = Color.Yellow
                                        Next
                                    End If
                                    hh = MainForm.Controls.Item(ogg).BackColor
                                    If hh = Color.Blue Then
                                        For b = 301 To 400
                                            l3_t(b).BackColor = Color.White
                                        Next
                                    End If
                                End If
                            End If
                        End If
                        ' For ne = 4, 40 squares are needed. They may lie on any boards, because
                        ' the loop counts yellow squares over all 400 without regard to position.
                        If evento = "ok" Then
                            Dim total As Object = 0
                            For a = 1 To ttl
                                If l3_t(a).BackColor = Color.Yellow Then total += 1

                            Next
                            If total <> quanti Then errore()
                            If total = quanti Then
                                esatto()
                                p_inizio(3, True)
                            End If
                        End If
                    Case 3
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                fine()
                        End Select
                End Select

        End Select

    End Sub

    ''' <summary>
    ''' esercizio07 to esercizio12 have empty bodies. prep_int gives them 0 items and sets ult_eserc
    ''' to 6, and when ritorno calls one of them it returns at once without changing any state.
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
    ''' The visibility of MainForm.rit chooses the path. When rit is hidden, p_schermo is called.
    ''' When it is visible, n_intervento is zeroed and scarica_tutto runs before ritorno re-enters
    ''' the current exercise.
    ''' </summary>
    Public Sub inizio()

        Select Case MainForm.rit.Visible
            Case False
                ' When rit is hidden, control passes to ExercisePresenter.p_schermo, and none of
                ' the counters in this module are changed here.
                ExercisePresenter.p_schermo()
            Case True
                ' n_intervento is cleared before scarica_tutto and ritorno. ritorno then calls the
                ' current exercise with whatever ne and sotto_es already hold, so the Case 1
                ' screen is rebuilt only if sotto_es is 1 and memorizza reports "inizio".
                n_intervento = 0
                scarica_tutto()
                ritorno()

        End Select

    End Sub


    Public Sub prep_int()
        ' Items per exercise: four for exercises 1 to 6, matching the ne cases 1 to 4 that each
        ' routine handles. Exercises 7 to 12 get none.
        eserc(1) = 4
        eserc(2) = 4
        eserc(3) = 4
        eserc(4) = 4
        eserc(5) = 4
        eserc(6) = 4
        eserc(7) = 0
        eserc(8) = 0
        eserc(9) = 0
        eserc(10) = 0
        eserc(11) = 0
        eserc(12) = 0
        ' ult_eserc is the last exercise in use and esercx is the current one, starting at 1.
        ult_eserc = 6
        esercx = 1

        ' The item, step and sub-step counters restart before prep_intervento runs, so the first
        ' exercise begins at item 1, step 1.
        ne = 1 : sotto_es = 1 : sotto_sotto_es = 1 : numi = 0
        ' prep_intervento runs only after every count and counter has been set, so it sees ne = 1,
        ' sotto_es = 1 and esercx = 1.
        ExercisePresenter.prep_intervento()
    End Sub
    ''' <summary>
    ''' Public entry point that forwards to the private ritorno, so code outside this module can
    ''' re-enter the current exercise.
    ''' </summary>
    Public Sub ritorno_int()
        ritorno()
    End Sub
    Private Sub ritorno()
        ' This shows how many exercises remain after the current one. With ult_eserc = 6, esercx =
        ' 1 shows 5 and esercx = 6 shows 0.
        MainForm.conta_es.text = ult_eserc - esercx

        ' The routine called here reads ne and sotto_es to decide what to do, so both must be set
        ' before ritorno runs.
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
            ' Cases 7 to 12 call the routines with empty bodies. An esercx outside 1 to 12 matches
            ' no case, and ritorno then only updates conta_es.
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
