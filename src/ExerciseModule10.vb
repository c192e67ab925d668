''' <summary>
''' Drives a sequence of guided two-digit multiplication exercises. ritorno picks the exercise
''' routine from esercx, and each routine picks its step from ne and its sub-step from sotto_es. On
''' a step's first sub-step, and only when memorizza returns "inizio", the routine does three
''' things: it shows instructions with p_cons8, lays out the written operation with p_operaz (or a
''' label with p_l), and passes the expected answer cells to att_operaz or calls att_niente. Later
''' sub-steps call the same handler with zeros or no data. prep_int fills the per-exercise step
''' counts in eserc and resets the counters before prep_intervento. inizio either prepares the
''' screen or, when rit is visible, clears everything and re-enters ritorno.
''' </summary>
Module ExerciseModule10
    ''' <summary>
    ''' Teaches 24x23 in eight steps. Steps 2–4 split it into 24x20, 24x3 and their sum on a wide
    ''' 18-column grid. Step 5 freezes that grid as a picture. Steps 6–8 repeat the same work in the
    ''' compact column layout on a 6-column grid.
    ''' </summary>
    Private Sub esercizio01()
        Dim agg As Object

        ' The returned value acts as a start marker: every branch that builds content first
        ' compares agg with "inizio", so any other result leaves the screen as it is.
        agg = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)

        ' ne is the current step; prep_int gives this exercise eserc(1) = 8, matching the eight
        ' cases here.
        Select Case ne

            Case 1
                ' Sub-step 1 builds the step, and any later sub-step only hands control on without
                ' drawing new content.
                Select Case sotto_es
                    Case 1
                        If agg = "inizio" Then
                            ' Loaded exercise content is cleared only on the first step, before
                            ' anything new is drawn.
                            scarica_es()
                            Dim tx As Object, tr As Object = ""
                            Dim numl As Object, altez As Object, titl As Object, larg As Object, fonts As Object, align As Object, col As Object, linl As Object, colonne As Object, colsf As Object
                            tx = "We saw in the previous exercise that to solve a two-digit operation like this you need 3 operations; in this case you must do 24 x 20, then 24 x 3, and finally add the two results. So carry out these operations by following step by step the instructions that will appear on this panel. Before starting, press 'Enter'."
                            p_cons8(tx, 110, 12, 12, 1, True, tr, 1)
                            ' Every argument is a one-element array, so p_l builds a single label:
                            ' "24x23=" in bold Arial at 24 points scaled by rsh, with Magenta and
                            ' Black as its two colours.
                            numl = {200} : altez = {45} : larg = {150} : align = {120} : col = {Color.Magenta} : fonts = {New Font("arial", 24 * rsh, FontStyle.Bold)} : linl = {2} : colonne = {1} : titl = {"24x23="} : colsf = {Color.Black}
                            p_l(altez, numl, titl, larg, align, col, fonts, linl, colonne, colsf)
                            ' att_niente receives no answer cells, which fits a step that only
                            ' shows text and the label.
                            att_niente()
                        End If
                    Case Is > 1
                        att_niente()
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        ' Steps 2 and 3 call memorizza again and replace agg, while the later
                        ' steps test the value read at the top.
                        agg = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                        If agg = "inizio" Then
                            Dim tx As Object
                            tx = "Carry out the first multiplication (24x20) on the grid. Put the zero at the end."
                            p_cons8(tx, 100, 18, 12, 1, True, spieg_operaz, 1)
                            Dim colp As Object = 10, altp As Object = 170, lung As Object = 30, larg As Object = 30
                            Dim lung_c As Object = 18, alt_c As Object = 5
                            Dim num, colt, rigt, ul, rigr1v, rigr2v, vpunti, dimf As Object
                            ' Eighteen cells write all three sub-operations on one grid, placed by
                            ' the matching colt and rigt entries in rows 2 and 3: 24x20= at
                            ' columns 3–5, 24x3= at 8–10, and 72+480= at 14–17.
                            num = {"2", "4", "x", "2", "0", "=", "2", "4", "x", "3", "=", "7", "2", "+", "4", "8", "0", "="}
                            dimf = 18
                            colt = {3, 4, 5, 3, 4, 5, 8, 9, 10, 9, 10, 15, 16, 17, 14, 15, 16, 17}
                            rigt = {2, 2, 2, 3, 3, 3, 2, 2, 2, 3, 3, 2, 2, 2, 3, 3, 3, 3}
                            rigr1v = {2, 7, 13}
                            rigr2v = {4, 4, 4}
                            vpunti = {4, 4, 5}
                            ul = 3
                            p_operaz(colp, altp, lung, larg, lung_c, alt_c, num, colt, rigt, rigr1v, rigr2v, vpunti, dimf, ul)
                            ' The five ranges start 18 apart, the grid's lung_c width, one for
                            ' each of the alt_c = 5 rows. Each hides indices 7–18 of its block, so
                            ' at first only the 24x20= cells at columns 3–5 show. 10 + 8 and 46 +
                            ' 8 end at 18 and 54, like the plain ranges.
                            For a = 7 To 10 + 8
                                op_t(a).visible = False
                            Next
                            For a = 25 To 36
                                op_t(a).visible = False
                            Next
                            For a = 43 To 46 + 8
                                op_t(a).visible = False
                            Next
                            For a = 61 To 72
                                op_t(a).visible = False
                            Next
                            For a = 79 To 90
                                op_t(a).visible = False
                            Next
                            lin_t(2).visible = False : lin_t(3).visible = False
                            Dim rigs, txs, listc, cons, num_l As Object
                            txs = "Do 3 minus 6 by making the double exchange; basically you calculate 13 minus 6 and then write the result, which is 7."
                            listc = {3, 2, 4}
                            ' The expected 480 goes in row 4 as 8 at column 3, 4 at column 2 and 0
                            ' at column 4, so reading columns 2–4 gives 4, 8, 0.
                            num = {"8", "4", "0"} : colt = listc : rigt = {4, 4, 4} : rigs = {0} : cons = {txs} : num_l = {0} : lung_c = 18 : alt_c = 5 : ul = 0
                            att_operaz(num, colt, rigt, rigs, cons, num_l, lung_c, alt_c, ul)
                        End If
                    Case Is > 1
                        ' Later sub-steps resend the same 480 answer data as the first sub-step,
                        ' with lung_c = 6 where the first call used 18.
                        Dim ul, num_l, cons, rigs, listc, txs As Object
                        Dim num, colt, rigt, lung_c, alt_c As Object
                        txs = "Do 3 minus 6 by making the double exchange; basically you calculate 13 minus 6 and then write the result, which is 7."
                        listc = {3, 2, 4}
                        num = {"8", "4", "0"} : colt = listc : rigt = {4, 4, 4} : rigs = {0} : cons = {txs} : num_l = {0} : lung_c = 6 : alt_c = 5 : ul = 0
                        att_operaz(num, colt, rigt, rigs, cons, num_l, lung_c, alt_c, ul)

                End Select
            Case 3
                Select Case sotto_es
                    Case 1
                        agg = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                        If agg = "inizio" Then
                            Dim tx As Object
                            tx = "Carry out the second multiplication (24x3) on the grid."
                            p_cons8(tx, 100, 18, 12, 1, True, spieg_operaz, 1)
                            ' Each range uncovers indices 7–12 of one 18-wide block, which reveals
                            ' the 24x3= cells at columns 8–10; columns 13–18 stay hidden until
                            ' step 4.
                            For a = 7 To 11 + 1
                                op_t(a).visible = True
                            Next
                            For a = 25 To 29 + 1
                                op_t(a).visible = True
                            Next
                            For a = 43 To 47 + 1
                                op_t(a).visible = True
                            Next
                            For a = 61 To 65 + 1
                                op_t(a).visible = True
                            Next
                            For a = 79 To 83 + 1
                                op_t(a).visible = True
                            Next
                            lin_t(2).visible = True
                            Dim ul, rigs, txs, listc As Object
                            Dim num, colt, rigt, cons, num_l, lung_c, alt_c As Object
                            txs = "Do 3 minus 6 by making the double exchange; basically you calculate 13 minus 6 and then write the result, which is 7."
                            listc = {9, 8}
                            ' The answer 72 is placed as 2 at column 9 and 7 at column 8 in row 4,
                            ' under the 24x3= cells.
                            num = {"2", "7"} : colt = listc : rigt = {4, 4} : rigs = {0} : cons = {txs} : num_l = {0} : lung_c = 18 : alt_c = 5 : ul = 0
                            att_operaz(num, colt, rigt, rigs, cons, num_l, lung_c, alt_c, ul)
                        End If
                    Case Is > 1
                        ' Sub-steps after the first call att_operaz with zeros in place of every
                        ' array argument.
                        att_operaz(0, 0, 0, 0, 0, 0, 0, 0, 0)
                End Select
            Case 4
                Select Case sotto_es
                    Case 1
                        If agg = "inizio" Then
                            Dim tx As Object
                            tx = "Now add the two results."
                            p_cons8(tx, 100, 18, 12, 1, True, spieg_operaz, 1)
                            ' Indices 13–18 of each block uncover the 72+480= cells at columns
                            ' 14–17.
                            For a = 13 To 17 + 1
                                op_t(a).visible = True
                            Next
                            For a = 31 To 35 + 1
                                op_t(a).visible = True
                            Next
                            For a = 49 To 53 + 1
                                op_t(a).visible = True
                            Next
                            For a = 67 To 71 + 1
                                op_t(a).visible = True
                            Next
                            For a = 85 To 89 + 1
                                op_t(a).visible = True
                            Next
                            lin_t(3).visible = True
                            Dim num, colt, rigt, rigs, cons, num_l, lung_c, alt_c, ul, txs As Object
                            txs = ""
                            ' The sum 552 is listed from the right: 2 at column 16, 5 at 15 and 5
                            ' at 14, all in row 4 (480 + 72 = 552).
                            num = {"2", "5", "5"} : colt = {16, 15, 14} : rigt = {4, 4, 4} : rigs = {0} : cons = {txs} : num_l = {0} : lung_c = 18 : alt_c = 5 : ul = 0
                            att_operaz(num, colt, rigt, rigs, cons, num_l, lung_c, alt_c, ul)
                        End If
                    Case Is > 1
                        att_operaz(0, 0, 0, 0, 0, 0, 0, 0, 0)
                End Select
            Case 5
                Select Case sotto_es
                    Case 1
                        If agg = "inizio" Then
                            Dim tx As Object
                            tx = "These two multiplications and their sum can be carried out more quickly in this way. Press 'Enter' and follow step by step the instructions that will appear on this panel."
                            p_cons8(tx, 100, 12, 12, 1, True, spieg_operaz, 1)
                            ' p is placed and styled before it gets the snapshot. With SizeMode
                            ' AutoSize, the box then takes the bitmap's size, so the Width and
                            ' Height set here do not last.
                            MainForm.p.Left = 1
                            MainForm.p.Top = 300
                            MainForm.p.Width = 100 * rs
                            MainForm.p.Height = 100 + rsh
                            MainForm.p.BorderStyle = BorderStyle.None
                            MainForm.p.BackColor = Color.Red
                            MainForm.p.SizeMode = PictureBoxSizeMode.AutoSize
                            ' The capture rectangle is in form client coordinates scaled by rs and
                            ' rsh. It starts at (1, 170) and spans 540 by 150 units, the band
                            ' where step 2 drew the 18-column grid with altp = 170.
                            Dim inx As Integer = 1 * rs
                            Dim iny As Integer = 170 * rsh
                            Dim width As Integer = 540 * rs
                            Dim height As Integer = 150 * rsh
                            Dim rect As New Rectangle(inx, iny, width, height)
                            ' Create a bitmap object of the specified size
                            Dim bmp As New Bitmap(rect.Width, rect.Height)
                            ' Draw the screenshot onto the bitmap
                            Using g As Graphics = Graphics.FromImage(bmp)
                                ' CopyFromScreen reads screen pixels, so PointToScreen first turns
                                ' the rectangle's client origin into screen coordinates; the copy
                                ' lands at the bitmap's top-left corner.
                                g.CopyFromScreen(MainForm.PointToScreen(rect.Location), Point.Empty, rect.Size)
                            End Using
                            ' The snapshot is shown before the cells are hidden, so the finished
                            ' grid stays on screen while its live cells are switched off for steps
                            ' 6–8.
                            MainForm.p.Image = bmp
                            MainForm.p.Visible = True
                            MainForm.p.BringToFront()
                            ' All 90 cells of the 18 x 5 grid are hidden and their tags cleared,
                            ' and the three lines are treated the same way, so nothing from the
                            ' wide layout carries into the next grid.
                            For a = 1 To 90
                                op_t(a).visible = False
                            Next

                            For a = 1 To 90
                                op_t(a).tag = Nothing
                            Next
                            For a = 1 To 3
                                lin_t(a).tag = Nothing
                            Next
                            For a = 1 To 3
                                lin_t(a).Visible = False
                            Next
                            MainForm.curs.Visible = False
                            att_niente()
                        End If
                    Case Is > 1
                        att_niente()
                End Select
            Case 6
                Select Case sotto_es
                    Case 1
                        If agg = "inizio" Then
                            Dim tx As Object
                            tx = "Carry out the operation you see written below as if the 2 tens were not there, that is, you calculate 3x4 and 3x2, writing the result where the cursor is, and then press 'Enter'."
                            p_cons8(tx, 100, 12, 12, 1, True, spieg_operaz, 1)
                            ' Steps 6–8 build a new 6-column, 7-row grid at (210, 350) that holds
                            ' only 24 over 23. This is the compact layout, where both partial
                            ' products and their sum are written under the same factors.
                            Dim colp As Object = 210, altp As Object = 350, lung As Object = 30, larg As Object = 30
                            Dim lung_c As Object = 6, alt_c As Object = 7
                            Dim num, colt, rigt, ul, rigr1v, rigr2v, vpunti, dimf As Object
                            num = {"2", "4", "x", "2", "3", "="}
                            dimf = 18
                            colt = {3, 4, 5, 3, 4, 5}
                            rigt = {2, 2, 2, 3, 3, 3}
                            rigr1v = {3, 2}
                            rigr2v = {4, 6}
                            vpunti = {3, 4}
                            ul = 1
                            p_operaz(colp, altp, lung, larg, lung_c, alt_c, num, colt, rigt, rigr1v, rigr2v, vpunti, dimf, ul)
                            ' With 6 cells per row, index 15 falls on row 3, column 3, the 2 of
                            ' 23. It turns yellow while 24x3 is worked, and step 7 moves the
                            ' highlight to index 16, the 3.
                            op_t(15).ForeColor = Color.Yellow
                            Dim rigs, txs, cons, num_l As Object
                            txs = "Do 3 minus 6 by making the double exchange; basically you calculate 13 minus 6 and then write the result, which is 7."
                            ' The answer 72 goes in row 4, with 2 at column 4 and 7 at column 3.
                            num = {"2", "7"} : colt = {4, 3} : rigt = {4, 4} : rigs = {0} : cons = {txs} : num_l = {0} : lung_c = 6 : alt_c = 7 : ul = 0
                            att_operaz(num, colt, rigt, rigs, cons, num_l, lung_c, alt_c, ul)
                        End If
                    Case Is > 1
                        att_operaz(0, 0, 0, 0, 0, 0, 0, 0, 0)
                End Select
            Case 7
                Select Case sotto_es
                    Case 1
                        If agg = "inizio" Then
                            Dim tx As Object
                            tx = "You have carried out the second operation, that is 24 x 3. Now you need to perform the first operation, which is 24 x 20, so imagine that instead of the 3 there is a zero and carry it out."
                            p_cons8(tx, 100, 12, 12, 1, True, spieg_operaz, 1)
                            op_t(15).ForeColor = Color.Black
                            op_t(16).ForeColor = Color.Yellow
                            Dim ul, rigs, txs, num_l As Object
                            Dim num, colt, rigt, cons, lung_c, alt_c As Object
                            txs = "Put the final zero because you are multiplying by 2 tens and not by 2 units."
                            ' The answer 480 fills row 5: 4 at column 2, 8 at 3 and 0 at 4. num_l
                            ' = {2} is the number of cells listed before the 0, which pairs the
                            ' note about the final zero with that cell.
                            num = {"8", "4", "0"} : colt = {3, 2, 4} : rigt = {5, 5, 5} : rigs = {0} : cons = {txs} : num_l = {2} : lung_c = 6 : alt_c = 5 : ul = 0
                            att_operaz(num, colt, rigt, rigs, cons, num_l, lung_c, alt_c, ul)
                        End If
                    Case Is > 1
                        att_operaz(0, 0, 0, 0, 0, 0, 0, 0, 0)
                End Select
            Case 8
                Select Case sotto_es
                    Case 1
                        If agg = "inizio" Then
                            Dim tx As Object
                            tx = "You have carried out the first operation, that is 24 x 20. Now you need to perform the addition of the two results, which you already find aligned in columns. Perform the addition between the numbers that are between the two lines."
                            p_cons8(tx, 100, 12, 12, 1, True, spieg_operaz, 1)
                            lin_t(2).Visible = True : op_t(16).ForeColor = Color.Black
                            Dim ul, rigs, txs, num_l As Object
                            Dim num, colt, rigt, cons, lung_c, alt_c As Object
                            txs = "Put the final zero because you are multiplying by 2 tens and not by 2 units."
                            ' Row 6 takes the sum 552 (72 + 480): 2 at column 4, 5 at 3 and 5 at
                            ' 2.
                            num = {"2", "5", "5"} : colt = {4, 3, 2} : rigt = {6, 6, 6} : rigs = {0} : cons = {txs} : num_l = {0} : lung_c = 6 : alt_c = 7 : ul = 0
                            att_operaz(num, colt, rigt, rigs, cons, num_l, lung_c, alt_c, ul)
                        End If
                    Case Is > 1
                        att_operaz(0, 0, 0, 0, 0, 0, 0, 0, 0)
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Teaches 123x35 in two steps. Step 1 draws the factors on a 7 x 7 grid. Step 2 sends both
    ''' partial products and their sum as one cell list with five follow-up prompts.
    ''' </summary>
    Private Sub esercizio02()
        Dim agg As Object
        agg = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        If agg = "inizio" Then
                            scarica_es()
                            Dim tx As Object, tr As Object
                            tx = "Solve this operation by following the instructions. Press 'Enter' to begin."
                            tr = spieg_operaz
                            tr = ""
                            p_cons8(tx, 110, 18, 16, 2, True, tr, 1)
                            Dim colp = 100, altp As Object = 200, lung As Object = 40, larg As Object = 40
                            Dim lung_c = 7, alt_c = 7
                            Dim num, colt, rigt, ul, rigr1v, rigr2v, vpunti, dimf As Object
                            ' Seven cells: "123x" in row 2 at columns 3–6 and "35=" in row 3 at
                            ' columns 4–6, right-aligned with the multiplicand.
                            num = {"1", "2", "3", "x", "3", "5", "="}
                            dimf = 24
                            colt = {3, 4, 5, 6, 4, 5, 6}
                            rigt = {2, 2, 2, 2, 3, 3, 3}
                            rigr1v = {3, 2}
                            rigr2v = {4, 6}
                            vpunti = {4, 5}
                            ul = 1
                            p_operaz(colp, altp, lung, larg, lung_c, alt_c, num, colt, rigt, rigr1v, rigr2v, vpunti, dimf, ul)
                            attiva.att_niente()
                        End If
                    Case Is > 1
                        attiva.att_niente()
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        If agg = "inizio" Then
                            Dim tx As Object, tr As Object
                            tx = "Carry out the first multiplication 123x5 by calculating 5x3, then 5x2, then 5x1."
                            tr = spieg_operaz
                            p_cons8(tx, 100, 18, 12, 2, True, tr, 1)
                            Dim tx2, tx3, tx4, tx5, tx6 As Object
                            tx2 = "Now carry out the second multiplication 123x30. Put a dash '-' in place of the zero."
                            tx3 = "Now calculate 3x3."
                            tx4 = "Now calculate 3x2."
                            tx5 = "Now calculate 3x1."
                            tx6 = "Now perform the addition of the two numbers."
                            Dim num, colt, rigt, rigs, cons, num_l, lung_c, alt_c, ul As Object
                            ' Each row is listed from its rightmost column. Row 4 holds 5,1,6 at
                            ' columns 5–3 (615 = 123x5). Row 5 holds -,9,6,3 at columns 5–2, which
                            ' is 369 with a dash for the zero (3690 = 123x30). Row 6 holds 5,0,3,4
                            ' at columns 5–2 (4305 = 615 + 3690).
                            num = {"5", "1", "6", "-", "9", "6", "3", "5", "0", "3", "4"}
                            colt = {5, 4, 3, 5, 4, 3, 2, 5, 4, 3, 2}
                            rigt = {4, 4, 4, 5, 5, 5, 5, 6, 6, 6, 6}
                            ' rigs = {7} equals the number of cells in the two partial products (3
                            ' + 4) that come before the sum row; the later exercises keep the same
                            ' count.
                            rigs = {7}
                            cons = {tx2, tx3, tx4, tx5, tx6}
                            ' num_l lines up with cons entry by entry, and each value counts the
                            ' cells that precede the cell its prompt is about. 3 cells precede the
                            ' dash for tx2; 4, 5 and 6 precede 9, 6 and 3 (3x3, 3x2, 3x1); 7
                            ' precede the first digit of the sum for tx6.
                            num_l = {3, 4, 5, 6, 7}
                            lung_c = 7 : alt_c = 7 : ul = 1
                            attiva.att_operaz(num, colt, rigt, rigs, cons, num_l, lung_c, alt_c, ul)
                        End If
                    Case Is > 1
                        attiva.att_operaz(0, 0, 0, 0, 0, 0, 0, 0, 0)
                End Select
        End Select

    End Sub
    ''' <summary>
    ''' Uses the same two-step layout as the 123x35 exercise, here for 236x25.
    ''' </summary>
    Private Sub esercizio03()
        Dim agg As Object
        agg = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        If agg = "inizio" Then
                            scarica_es()
                            Dim tx As Object, tr As Object
                            tx = "Solve this operation by following the instructions. Press 'Enter' to begin."
                            tr = ""
                            p_cons8(tx, 110, 18, 16, 2, True, tr, 1)
                            Dim colp = 100, altp As Object = 200, lung As Object = 40, larg As Object = 40
                            Dim lung_c = 7, alt_c = 7
                            Dim num, colt, rigt, ul, rigr1v, rigr2v, vpunti, dimf As Object
                            num = {"2", "3", "6", "x", "2", "5", "="}
                            dimf = 24
                            colt = {3, 4, 5, 6, 4, 5, 6}
                            rigt = {2, 2, 2, 2, 3, 3, 3}
                            rigr1v = {2, 2}
                            rigr2v = {4, 6}
                            vpunti = {5, 5}
                            ul = 1
                            p_operaz(colp, altp, lung, larg, lung_c, alt_c, num, colt, rigt, rigr1v, rigr2v, vpunti, dimf, ul)
                            attiva.att_niente()
                        End If
                    Case Is > 1
                        attiva.att_niente()
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        If agg = "inizio" Then
                            Dim tx As Object, tr As Object
                            tx = "Calculate the first addend."
                            tr = spieg_operaz
                            p_cons8(tx, 100, 18, 12, 2, True, tr, 1)
                            Dim tx2, tx3 As Object
                            tx2 = "Calculate the second addend by putting a dash '-' in place of the zero."
                            tx3 = "Perform the addition."
                            Dim num, colt, rigt, rigs, cons, num_l, lung_c, alt_c, ul As Object
                            ' Row 4 holds 0,8,1,1 at columns 5–2 (1180 = 236x5). Row 5 holds
                            ' -,2,7,4 (4720 = 236x20). Row 6 holds 0,0,9,5 (5900 = 1180 + 4720).
                            num = {"0", "8", "1", "1", "-", "2", "7", "4", "0", "0", "9", "5"}
                            colt = {5, 4, 3, 2, 5, 4, 3, 2, 5, 4, 3, 2}
                            rigt = {4, 4, 4, 4, 5, 5, 5, 5, 6, 6, 6, 6}
                            rigs = {8}
                            cons = {tx2, tx3}
                            ' num_l {4, 8} places tx2 before the dash, after the four-digit first
                            ' product, and tx3 before the sum, consistent with rigs = {8}.
                            num_l = {4, 8}
                            lung_c = 7 : alt_c = 7 : ul = 1
                            attiva.att_operaz(num, colt, rigt, rigs, cons, num_l, lung_c, alt_c, ul)
                        End If
                    Case Is > 1
                        attiva.att_operaz(0, 0, 0, 0, 0, 0, 0, 0, 0)
                End Select
        End Select

    End Sub
    ''' <summary>
    ''' Solves 236x32 with both factors written on one line, on a 9 x 6 grid.
    ''' </summary>
    Private Sub esercizio04()
        Dim agg As Object
        agg = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        If agg = "inizio" Then
                            scarica_es()
                            Dim tx As Object, tr As Object
                            tx = "The two factors of the multiplication can also be written on a single line. Solve this operation by following the instructions. Press 'Enter' to begin."
                            tr = ""
                            p_cons8(tx, 110, 14, 16, 2, True, tr, 1)
                            Dim colp = 100, altp As Object = 200, lung As Object = 40, larg As Object = 40
                            Dim lung_c = 9, alt_c = 6
                            Dim num, colt, rigt, ul, rigr1v, rigr2v, vpunti, dimf As Object
                            ' All seven cells sit in row 2 at columns 2–8, so the products start
                            ' in row 3, one row higher than in the two earlier routines.
                            num = {"2", "3", "6", "x", "3", "2", "="}
                            dimf = 24
                            colt = {2, 3, 4, 5, 6, 7, 8}
                            rigt = {2, 2, 2, 2, 2, 2, 2}
                            rigr1v = {2, 2}
                            rigr2v = {3, 5}
                            vpunti = {7, 7}
                            ul = 1
                            p_operaz(colp, altp, lung, larg, lung_c, alt_c, num, colt, rigt, rigr1v, rigr2v, vpunti, dimf, ul)
                            attiva.att_niente()
                        End If
                    Case Is > 1
                        attiva.att_niente()
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        If agg = "inizio" Then
                            Dim tx As Object, tr As Object
                            tx = "Calculate the first addend (2x6  2x3  2x2)."
                            tr = spieg_operaz
                            p_cons8(tx, 100, 18, 12, 2, True, tr, 1)
                            Dim tx2, tx3 As Object
                            tx2 = "Calculate the second addend by putting a dash '-' in place of the zero."
                            tx3 = "Perform the addition."
                            Dim num, colt, rigt, rigs, cons, num_l, lung_c, alt_c, ul As Object
                            ' Row 3 holds 2,7,4 at columns 6–4 (472 = 236x2). Row 4 holds -,8,0,7
                            ' at columns 6–3 (7080 = 236x30). Row 5 holds 2,5,5,7 (7552 = 472 +
                            ' 7080).
                            num = {"2", "7", "4", "-", "8", "0", "7", "2", "5", "5", "7"}
                            colt = {6, 5, 4, 6, 5, 4, 3, 6, 5, 4, 3}
                            rigt = {3, 3, 3, 4, 4, 4, 4, 5, 5, 5, 5}
                            rigs = {7}
                            cons = {tx2, tx3}
                            ' As in the other routines, 3 and 7 are the cell counts before the
                            ' dash and before the sum.
                            num_l = {3, 7}
                            lung_c = 9 : alt_c = 6 : ul = 1
                            attiva.att_operaz(num, colt, rigt, rigs, cons, num_l, lung_c, alt_c, ul)
                        End If
                    Case Is > 1
                        attiva.att_operaz(0, 0, 0, 0, 0, 0, 0, 0, 0)
                End Select
        End Select

    End Sub
    ''' <summary>
    ''' Four practice items share one one-line layout and differ only by ne. Each item builds its
    ''' factors and the full answer list in one step with a single prompt, instead of separate
    ''' guided steps.
    ''' </summary>
    Private Sub esercizio05()
        Dim agg As Object
        agg = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        Select Case ne
            ' prep_int sets eserc(5) = 4, one step for each item listed here.
            Case 1, 2, 3, 4
                Select Case sotto_es
                    Case 1
                        If agg = "inizio" Then
                            scarica_es()
                            Dim tx, tr, num, colt, rigt, rigr1v, rigr2v, vpunti, ul, dimf As Object

                            ' Only these two assignments set tx; the outer case admits only ne
                            ' 1–4, so tx is always set before p_cons8.
                            If ne = 1 Then tx = "Carry out this multiplication. Remember to put a dash '-' in place of the zero in the second addend."
                            If ne > 1 Then tx = "Carry out this multiplication."

                            tr = ""
                            p_cons8(tx, 110, 14, 16, 2, True, tr, 1)
                            If ne = 1 Then num = {"2", "4", "5", "x", "3", "6", "="}
                            If ne = 2 Then num = {"2", "0", "4", "x", "2", "6", "="}
                            ' A blank in the first cell keeps two-digit multiplicands
                            ' right-aligned in the same seven-column layout.
                            If ne = 3 Then num = {" ", "7", "8", "x", "4", "5", "="}
                            If ne = 4 Then num = {" ", "3", "5", "x", "3", "5", "="}
                            Dim colp = 100, altp As Object = 200, lung As Object = 40, larg As Object = 40
                            Dim lung_c = 9, alt_c = 6
                            dimf = 24
                            colt = {2, 3, 4, 5, 6, 7, 8}
                            rigt = {2, 2, 2, 2, 2, 2, 2}
                            rigr1v = {2, 2}
                            rigr2v = {3, 5}
                            vpunti = {7, 7}
                            ul = 1
                            p_operaz(colp, altp, lung, larg, lung_c, alt_c, num, colt, rigt, rigr1v, rigr2v, vpunti, dimf, ul)
                            ' The single prompt reuses tr, after its empty value has already been
                            ' passed to p_cons8.
                            tr = "Calcola il secondo addendo mettendo un trattino '-' al posto dello zero."
                            ' Each row is listed from column 6 leftward. The answers are: 245x36
                            ' gives 1470, 7350 (dash for the zero) and 8820; 204x26 gives 1224,
                            ' 4080 and 5304; 78x45 gives 390, 3120 and 3510; 35x35 gives 175, 1050
                            ' and 1225.
                            If ne = 1 Then num = {"0", "7", "4", "1", "-", "5", "3", "7", "0", "2", "8", "8"}
                            If ne = 2 Then num = {"4", "2", "2", "1", "-", "8", "0", "4", "4", "0", "3", "5"}
                            If ne = 3 Then num = {"0", "9", "3", "-", "2", "1", "3", "0", "1", "5", "3"}
                            If ne = 4 Then num = {"5", "7", "1", "-", "5", "0", "1", "5", "2", "2", "1"}
                            If ne = 1 Then colt = {6, 5, 4, 3, 6, 5, 4, 3, 6, 5, 4, 3}
                            If ne = 2 Then colt = {6, 5, 4, 3, 6, 5, 4, 3, 6, 5, 4, 3}
                            ' Items 3 and 4 have a three-digit first product, so their lists lose
                            ' one cell from row 3 and rigs drops from 8 to 7.
                            If ne = 3 Then colt = {6, 5, 4, 6, 5, 4, 3, 6, 5, 4, 3}
                            If ne = 4 Then colt = {6, 5, 4, 6, 5, 4, 3, 6, 5, 4, 3}
                            If ne = 1 Then rigt = {3, 3, 3, 3, 4, 4, 4, 4, 5, 5, 5, 5}
                            If ne = 2 Then rigt = {3, 3, 3, 3, 4, 4, 4, 4, 5, 5, 5, 5}
                            If ne = 3 Then rigt = {3, 3, 3, 4, 4, 4, 4, 5, 5, 5, 5}
                            If ne = 4 Then rigt = {3, 3, 3, 4, 4, 4, 4, 5, 5, 5, 5}
                            Dim rigs, cons, num_l As Object
                            If ne = 1 Then rigs = {8}
                            If ne = 2 Then rigs = {8}
                            If ne = 3 Then rigs = {7}
                            If ne = 4 Then rigs = {7}
                            ' num_l = {0} ties the single prompt to the start of the list.
                            cons = {tr} : num_l = {0} : lung_c = 9 : alt_c = 6 : ul = 1
                            attiva.att_operaz(num, colt, rigt, rigs, cons, num_l, lung_c, alt_c, ul)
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
    Private Sub esercizio13()

    End Sub
    Private Sub esercizio14()

    End Sub
    ''' <summary>
    ''' When rit is hidden, the screen is prepared with p_schermo. Otherwise the intervention
    ''' counter is reset, everything loaded is cleared, and the current exercise is re-entered
    ''' through ritorno.
    ''' </summary>
    Sub inizio()
        If MainForm.rit.Visible = False Then
            p_schermo()
        ElseIf MainForm.rit.Visible = True Then
            n_intervento = 0
            scarica_tutto()
            ritorno()
        End If
    End Sub
    Sub prep_int()
        ' Each eserc entry is a step count: 8, 2, 2, 2 and 4 match the ne cases of the first five
        ' routines, and the empty routines get 0.
        eserc(1) = 8 : eserc(2) = 2 : eserc(3) = 2 : eserc(4) = 2 : eserc(5) = 4
        eserc(6) = 0 : eserc(7) = 0 : eserc(8) = 0 : eserc(9) = 0 : eserc(10) = 0 : eserc(11) = 0 : eserc(12) = 0 : eserc(13) = 0 : eserc(14) = 0
        ' ult_eserc = 5 marks the last exercise with content, and every counter starts at the
        ' first exercise, step and sub-step before prep_intervento runs.
        ult_eserc = 5 : esercx = 1 : ne = 1 : sotto_es = 1 : sotto_sotto_es = 1 : numi = 0
        prep_intervento()
    End Sub
    Sub ritorno_int()
        ritorno()
    End Sub
    Private Sub ritorno()
        ' conta_es shows how many exercises remain after the current one, for example 5 - 1 = 4
        ' during exercise 1 and 0 during exercise 5.
        MainForm.conta_es.text = ult_eserc - esercx
        ' An esercx outside 1–14 matches no case, so nothing runs.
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
            Case 13
                esercizio13()
            Case 14
                esercizio14()
        End Select
    End Sub
End Module
