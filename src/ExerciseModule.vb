''' <summary>
''' Runs a sequence of multiplication exercises. prep_int fills in the number of steps for each
''' exercise and resets the counters esercx, ne and sotto_es. ritorno then dispatches on esercx to
''' one of the esercizioNN routines. Each routine with content branches on ne (the step within the
''' exercise) and sotto_es (the sub-step). On sub-step 1, when memorizza returns "inizio", the
''' routine clears the exercise, shows instructions, draws rectangles or an operation grid, and
''' passes the expected answers to att_scrivi_tab_t_3, att_operaz or att_niente; later sub-steps
''' call the same handler with zero arguments. inizio either calls p_schermo or resets everything
''' and re-enters ritorno, depending on whether MainForm.rit is visible.
''' </summary>
Module ExerciseModule
    ''' <summary>
    ''' Has six table steps. Each ne draws nup copies of one rectangle image, lays out four yellow
    ''' question tags and passes four expected answers. For example, ne = 1 draws 3 rectangles and
    ''' asks "12 + 12 + 12 = " and "12 x 3 = ", both expecting "36".
    ''' </summary>
    Private Sub esercizio01()
        Select Case ne
            Case 1, 2, 3, 4, 5, 6
                Select Case sotto_es
                    Case 1
                        ' The two memorizza calls differ only in which optional argument is True.
                        ' Only lt is tested below, so the drawing runs only when that call returns
                        ' "inizio".
                        Dim lt = GameHelpers.memorizza(, , , , , , , , , , , True)
                        Dim sp = GameHelpers.memorizza(, , , , , , , , , , , , , True)
                        ' istruzioni
                        If lt = "inizio" Then
                            ' scarica_es runs before anything is drawn, so each step's setup
                            ' begins with this call.
                            GameHelpers.scarica_es()
                            Dim ms$
                            ' ms is set by two separate If lines. ne = 1 gets the full first-time
                            ' instructions, and every later ne gets the short reminder.
                            If ne = 1 Then ms = "Observe the rectangles with the arithmetic blocks, answer the questions and complete the operations. Press 'Enter' to move to the next tag."
                            If ne > 1 Then ms = "Observe the rectangles and complete the yellow tags."
                            Dim spieg = spieg_scrivi_tab_t_3
                            p_cons8(ms, 90, 14, 12, 1, True, spieg, 1)
                            ' disegno rettangoli
                            Dim nc%()
                            If ne = 1 Then nc = {204}
                            If ne = 2 Then nc = {204}
                            If ne = 3 Then nc = {204}
                            If ne = 4 Then nc = {205}
                            If ne = 5 Then nc = {205}
                            If ne = 6 Then nc = {206}
                            ' Choose is 1-based on ne, so ne = 2 picks 4. The count matches the
                            ' number of addends in nt for that step: four 12s for ne = 2, three
                            ' 13s for ne = 5.
                            Dim nup As Object = Choose(ne, 3, 4, 2, 2, 3, 3)
                            Dim nup_im%() = {1}
                            Dim nu_center%() = {1}
                            ' nup is the count argument for both calc_posx and calc_posy, so the
                            ' number of positions follows the step's rectangle count.
                            Dim px As Object = GameHelpers.calc_posx(5, 68, nup, 1)
                            Dim py As Object = GameHelpers.calc_posy(180, 120, nup, 1)
                            p_im2(px, py, nc, nu_center, nup_im)
                            ' scrivi testo in tabella 3

                            Dim nt$()
                            ' Every nt array has four entries in the same order: cubes per
                            ' rectangle, cubes in total, the repeated addition, and the
                            ' multiplication. nt_largh, ta_num and es_num below are each four long
                            ' to match.
                            If ne = 1 Then nt = {"How many cubes are there in each rectangle?     ", "How many cubes are there in total in the rectangles?     ", "12 + 12 + 12 = ", "12 x 3 = "}
                            If ne = 2 Then nt = {"How many cubes are there in each rectangle?     ", "How many cubes are there in total in the rectangles?     ", "12 + 12 + 12 + 12 = ", "12 x 4 = "}
                            If ne = 3 Then nt = {"How many cubes are there in each rectangle?     ", "How many cubes are there in total in the rectangles?     ", "12 + 12 = ", "12 x 2 = "}
                            If ne = 4 Then nt = {"How many cubes are there in each rectangle?     ", "How many cubes are there in total in the rectangles?     ", "13 + 13 = ", "13 x 2 = "}
                            If ne = 5 Then nt = {"How many cubes are there in each rectangle?     ", "How many cubes are there in total in the rectangles?     ", "13 + 13 + 13 = ", "13 x 3 = "}
                            If ne = 6 Then nt = {"How many cubes are there in each rectangle?     ", "How many cubes are there in total in the rectangles?     ", "21 + 21 + 21 = ", "21 x 3 = "}
                            Dim nt_larghx%(), nt_largh%()
                            nt_larghx = {300}
                            ' Sets one width per tag: 80 for the two questions and 40 for the two
                            ' operations.
                            nt_largh = {80, 80, 40, 40}
                            ' px and py are reused for the four tags. The rectangles were already
                            ' drawn with the earlier values.
                            px = GameHelpers.calc_posx(220, 68, 4, 1)
                            py = GameHelpers.calc_posy(120, 100, 4, 1)
                            Dim color_sfondo_testo() As Color
                            color_sfondo_testo = {Color.Yellow}
                            Dim tt_par()
                            tt_par = nt
                            Dim mis_test_t_par%() : mis_test_t_par = {14}
                            p_t_7_bis(nt_largh, nt_larghx, px, py, tt_par, mis_test_t_par, color_sfondo_testo)
                            Dim ta_num$()
                            ' ta_num holds the expected answer for each tag, in nt order. For ne =
                            ' 5 it is 13 cubes per rectangle, then 13 x 3 = 39 for the total, the
                            ' addition and the multiplication.
                            If ne = 1 Then ta_num = {"12", "36", "36", "36"}
                            If ne = 2 Then ta_num = {"12", "48", "48", "48"}
                            If ne = 3 Then ta_num = {"12", "24", "24", "24"}
                            If ne = 4 Then ta_num = {"13", "26", "26", "26"}
                            If ne = 5 Then ta_num = {"13", "39", "39", "39"}
                            If ne = 6 Then ta_num = {"21", "63", "63", "63"}
                            Dim es_num() = {1, 2, 3, 4}
                            ' The trailing True is passed only in this setup call. Later sub-steps
                            ' send zeros instead.
                            att_scrivi_tab_t_3(ta_num, es_num, tt, True)
                        End If
                    Case Is > 1
                        ' Sub-steps after 1 reach the handler with four zeros, so the answers are
                        ' supplied only in the "inizio" branch.
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Single-tag variant. It draws nup rectangles, and one empty yellow tag receives the whole
    ''' multiplication with its result as one string.
    ''' </summary>
    Private Sub esercizio02()
        Select Case ne
            Case 1, 2, 3, 4, 5, 6
                Select Case sotto_es
                    Case 1
                        Dim lt = GameHelpers.memorizza(, , , , , , , , , , , True)
                        Dim sp = GameHelpers.memorizza(, , , , , , , , , , , , , True)
                        ' istruzioni
                        If lt = "inizio" Then
                            GameHelpers.scarica_es()
                            Dim ms$
                            If ne = 1 Then ms = "How many cubes are there in total? Write the multiplication with the result in the tag."
                            If ne > 1 Then ms = "Observe the rectangles and write the correct multiplication in the yellow tag."
                            Dim spieg = spieg_scrivi_tab_t_3
                            p_cons8(ms, 90, 14, 12, 1, True, spieg, 1)
                            ' disegno rettangoli
                            Dim nc%()
                            If ne = 1 Then nc = {206}
                            If ne = 2 Then nc = {206}
                            If ne = 3 Then nc = {206}
                            If ne = 4 Then nc = {207}
                            If ne = 5 Then nc = {207}
                            If ne = 6 Then nc = {207}
                            ' The rectangle count is also the multiplier in nt. ne = 3 draws 4
                            ' rectangles and expects "21x4=84"; ne = 4 draws 2 and expects
                            ' "22x2=44".
                            Dim nup As Object = Choose(ne, 2, 3, 4, 2, 3, 4)
                            Dim nup_im%() = {1}
                            Dim nu_center%() = {1}
                            Dim px As Object = GameHelpers.calc_posx(5, 68, nup, 1)
                            Dim py As Object = GameHelpers.calc_posy(230, 110, nup, 1)
                            p_im2(px, py, nc, nu_center, nup_im)
                            ' carta barretta
                            Dim nt_larghx%(), nt_largh%()
                            nt_larghx = {150}
                            nt_largh = {40}
                            ' px and py become one-element arrays, one position for the single
                            ' tag.
                            px = {300}
                            py = {300}
                            Dim color_sfondo_testo() As Color
                            color_sfondo_testo = {Color.Yellow}
                            Dim tt_par
                            ' The tag starts with an empty string, which the student fills with
                            ' the operation.
                            tt_par = {""}
                            Dim mis_test_t_par%() : mis_test_t_par = {18}
                            p_t_7_bis(nt_largh, nt_larghx, px, py, tt_par, mis_test_t_par, color_sfondo_testo)
                            ' scrivi testo in tabella 3
                            Dim nt$()
                            ' The expected text has no spaces; for example, "21x2=42" for two
                            ' rectangles. It is passed as a one-element array together with ta =
                            ' {1}.
                            If ne = 1 Then nt = {"21x2=42"}
                            If ne = 2 Then nt = {"21x3=63"}
                            If ne = 3 Then nt = {"21x4=84"}
                            If ne = 4 Then nt = {"22x2=44"}
                            If ne = 5 Then nt = {"22x3=66"}
                            If ne = 6 Then nt = {"22x4=88"}
                            Dim ta() = {1}
                            att_scrivi_tab_t_3(nt, ta, tt, True)
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Has two steps on one operation, 12 x 3. ne = 1 draws the rectangle and lays out the grid; ne
    ''' = 2 gives step-by-step instructions and passes the expected digits to att_operaz.
    ''' </summary>
    Private Sub esercizio03()
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        Dim lt = GameHelpers.memorizza(, , , , , , , , , , , True)
                        Dim sp = GameHelpers.memorizza(, , , , , , , , , , , , , True)
                        ' istruzioni
                        If lt = "inizio" Then
                            GameHelpers.scarica_es()
                            Dim ms$
                            If ne = 1 Then ms = "Perform the multiplication on the grid following the instructions that will appear on this panel. Press 'Enter' or the 'Continue' button to begin."
                            If ne > 1 Then ms = "Observe the rectangles and write the correct multiplication in the yellow tag."
                            Dim spieg = spieg_scrivi_tab_t_3
                            p_cons8(ms, 90, 14, 12, 1, True, spieg, 1)

                            'disegno rettangolo
                            Dim nc4%() = {204}
                            Dim nup4%() = {1}
                            Dim nu_center4%() = {1}
                            Dim px = GameHelpers.calc_posx(5, 68, 3, 1)
                            Dim py = GameHelpers.calc_posy(230, 110, 3, 1)
                            p_im2(px, py, nc4, nu_center4, nup4)

                            ' 4 caselle e segni operazione
                            Dim mts() = {"1", "2", "x", "3", "="}
                            Dim nq8() = {2, 3, 4, 3, 4}
                            Dim nr_cx8() = {2, 2, 2, 3, 3}
                            Dim np9() = {2}
                            Dim nr9() = {4}
                            Dim nrc_x9() = {3}
                            Dim nrc10 = 1
                            ' In VB, "Dim an11, an12 As Object" gives both variables type Object.
                            Dim an11, an12 As Object
                            Dim altezza7 = 20
                            an11 = 5
                            an12 = 5
                            p_operaz(300, 400, 30, 30, an11, an12, mts, nq8, nr_cx8, np9, nr9, nrc_x9, altezza7, nrc10)
                            ' This step passes no expected answers. att_niente is the handler both
                            ' here and on later sub-steps.
                            att_niente()
                        End If
                        '                fine esercizio 3
                    Case Is > 1
                        att_niente()
                End Select

            Case 2
                Select Case sotto_es
                    Case 1
                        Dim lt = GameHelpers.memorizza(, , , , , , , , , , , True)
                        ' There is no second memorizza call, no scarica_es and no drawing here.
                        ' This step only sets the instructions and the expected digits.
                        If lt = "inizio" Then
                            Dim ms As String = "1. First, calculate how many units there are in total by doing: 2 x 3 (that is, 2 taken 3 times) and write the result, which is 6, in the units column where the cursor is located (to write on the grid, read the explanations on the side)."
                            Dim yt = prep_testo.spieg_operaz
                            p_cons8(ms, 90, 12, 12, 1, True, yt, 1)
                            Dim ms_al As String = "2. Now calculate how many tens there are by doing 3 x 1 and write the result where the cursor is."
                            ' The digits are listed units first: 2 x 3 = 6 units, then 3 x 1 = 3
                            ' tens, giving 36. The paired n2 entries step down from 3 to 2 as the
                            ' digits move from units to tens, and n3 is 4 for both.
                            Dim n1 = {"6", "3"}
                            Dim n2 = {3, 2}
                            Dim n3 = {4, 4}
                            Dim n4%(0)
                            ' ms_al, the second instruction, goes in n5, with n6 = {1} beside it.
                            Dim n5 As Object() = {ms_al}
                            Dim n6() = {1}
                            Dim c_x As Object = 5
                            Dim c_y As Object = 5
                            Dim p As Object = 1
                            att_operaz(n1, n2, n3, n4, n5, n6, c_x, c_y, p)
                        End If
                    Case Is > 1
                        ' Later sub-steps call att_operaz with nine zeros.
                        att_operaz(0, 0, 0, 0, 0, 0, 0, 0, 0)
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Follows the same two-step pattern as esercizio03, for 23 x 3. p_operaz is called with 250,
    ''' 200, 40, 40 instead of 300, 400, 30, 30.
    ''' </summary>
    Private Sub esercizio04()
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        Dim lt = GameHelpers.memorizza(, , , , , , , , , , , True)
                        Dim sp = GameHelpers.memorizza(, , , , , , , , , , , , , True)
                        ' istruzioni
                        If lt = "inizio" Then
                            GameHelpers.scarica_es()
                            Dim ms$
                            If ne = 1 Then ms = "Perform the multiplication on the grid following the instructions that will appear on this panel. Press 'Enter' or the 'Continue' button to begin."
                            If ne > 1 Then ms = "Observe the rectangles and write the correct multiplication in the yellow tag."
                            Dim spieg = spieg_scrivi_tab_t_3
                            p_cons8(ms, 90, 14, 12, 1, True, spieg, 1)

                            'disegno rettangolo
                            Dim nc4%() = {208}
                            Dim nup4%() = {1}
                            Dim nu_center4%() = {1}
                            Dim px = GameHelpers.calc_posx(5, 68, 3, 1)
                            Dim py = GameHelpers.calc_posy(230, 110, 3, 1)
                            p_im2(px, py, nc4, nu_center4, nup4)

                            ' 4 caselle e segni operazione
                            Dim mts() = {"2", "3", "x", "3", "="}
                            Dim nq8() = {2, 3, 4, 3, 4}
                            Dim nr_cx8() = {2, 2, 2, 3, 3}
                            Dim np9() = {2}
                            Dim nr9() = {4}
                            Dim nrc_x9() = {3}
                            Dim nrc10 = 1
                            Dim an11, an12 As Object
                            Dim altezza7 = 20
                            an11 = 5
                            an12 = 5
                            p_operaz(250, 200, 40, 40, an11, an12, mts, nq8, nr_cx8, np9, nr9, nrc_x9, altezza7, nrc10)
                            att_niente()
                        End If
                    Case Is > 1
                        att_niente()
                End Select

            Case 2
                Select Case sotto_es
                    Case 1
                        Dim lt = GameHelpers.memorizza(, , , , , , , , , , , True)
                        If lt = "inizio" Then
                            Dim ms As String = "1. First, calculate how many units there are in total by doing: 3 x 3 and write the result in the units column."
                            Dim yt = prep_testo.spieg_operaz
                            p_cons8(ms, 90, 12, 12, 1, True, yt, 1)
                            Dim ms_al As String = "2. Now calculate how many tens there are by doing 3 x 2 and write the result where the cursor is."
                            ' 3 x 3 = 9 units, then 3 x 2 = 6 tens, giving 69. The n2 and n3
                            ' values are the same as in esercizio03.
                            Dim n1 = {"9", "6"}
                            Dim n2 = {3, 2}
                            Dim n3 = {4, 4}
                            Dim n4%(0)
                            Dim n5 As Object() = {ms_al}
                            Dim n6() = {1}
                            Dim c_x As Object = 5
                            Dim c_y As Object = 5
                            Dim p As Object = 1
                            att_operaz(n1, n2, n3, n4, n5, n6, c_x, c_y, p)
                        End If
                    Case Is > 1
                        att_operaz(0, 0, 0, 0, 0, 0, 0, 0, 0)
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Has four multiplications without step-by-step instructions. Rectangles, grid and expected
    ''' digits are all set up in one "inizio" pass.
    ''' </summary>
    Private Sub esercizio05()
        Select Case ne
            Case 1, 2, 3, 4
                Select Case sotto_es
                    Case 1
                        Dim lt = GameHelpers.memorizza(, , , , , , , , , , , True)
                        Dim sp = GameHelpers.memorizza(, , , , , , , , , , , , , True)
                        ' istruzioni
                        If lt = "inizio" Then
                            GameHelpers.scarica_es()
                            ' ms starts as "" here, so it already holds a String before the If
                            ' lines run.
                            Dim ms$ = ""
                            If ne = 1 Then ms = "Perform the multiplication on your own without instructions (same task for 4 times)."
                            If ne > 1 Then ms = "Perform the multiplication."
                            Dim spieg = spieg_operaz
                            p_cons8(ms, 90, 14, 12, 1, True, spieg, 1)
                            ' disegno rettangoli
                            Dim nc%()
                            If ne = 1 Then nc = {205}
                            If ne = 2 Then nc = {207}
                            If ne = 3 Then nc = {207}
                            If ne = 4 Then nc = {208}
                            ' Choose gives 3, 3, 4, 2 rectangles for ne 1 to 4. Each count equals
                            ' the multiplier in mts(3) below; for example, ne = 3 draws 4
                            ' rectangles for 22 x 4.
                            Dim nup As Object = Choose(ne, 3, 3, 4, 2)

                            Dim nup_im%() = {1}
                            Dim nu_center%() = {1}
                            Dim px As Object = GameHelpers.calc_posx(5, 68, nup, 1)
                            Dim py As Object = GameHelpers.calc_posy(230, 110, nup, 1)
                            p_im2(px, py, nc, nu_center, nup_im)
                            ' scrivi operazione in organizer
                            Dim mts$()
                            If ne = 1 Then mts = {"1", "3", "x", "3", "="}
                            If ne = 2 Then mts = {"2", "2", "x", "3", "="}
                            If ne = 3 Then mts = {"2", "2", "x", "4", "="}
                            If ne = 4 Then mts = {"2", "3", "x", "2", "="}
                            Dim nq8() = {2, 3, 4, 3, 4}
                            Dim nr_cx8() = {2, 2, 2, 3, 3}
                            Dim np9() = {2}
                            Dim nr9() = {4}
                            Dim nrc_x9() = {3}
                            Dim nrc10 = 1
                            Dim an11, an12 As Object
                            Dim altezza7 = 20
                            an11 = 5
                            an12 = 5
                            p_operaz(300, 400, 30, 30, an11, an12, mts, nq8, nr_cx8, np9, nr9, nrc_x9, altezza7, nrc10)
                            Dim ms_al As String = "2. Now calculate how many tens there are by doing 3 x 1 and write the result where the cursor is."
                            ' mts is reused for the expected result digits, units first: 13 x 3 =
                            ' 39 gives "9","3", 22 x 3 = 66, 22 x 4 = 88, and 23 x 2 = 46 gives
                            ' "6","4". The grid was drawn from the earlier contents before this
                            ' reassignment.
                            If ne = 1 Then mts = {"9", "3"}
                            If ne = 2 Then mts = {"6", "6"}
                            If ne = 3 Then mts = {"8", "8"}
                            If ne = 4 Then mts = {"6", "4"}
                            Dim n2 = {3, 2}
                            Dim n3 = {4, 4}
                            Dim n4%(0)
                            Dim n5 As Object() = {ms_al}
                            ' n6 is a one-element Integer array holding 0, where esercizio03 and
                            ' esercizio04 pass {1}.
                            Dim n6%(0)
                            ' an11, an12 and nrc10 are set again and passed as the last three
                            ' att_operaz arguments, the positions that c_x, c_y and p take in
                            ' esercizio03.
                            an11 = 5
                            an12 = 5
                            nrc10 = 1
                            att_operaz(mts, n2, n3, n4, n5, n6, an11, an12, nrc10)
                        End If
                    Case Is > 1
                        att_operaz(0, 0, 0, 0, 0, 0, 0, 0, 0)
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Lays the multiplication out on one row. n1 runs from 2 to 6 while n2 stays 2 for all five
    ''' symbols, which is the layout the ne = 1 message describes.
    ''' </summary>
    Private Sub esercizio06()
        Select Case ne
            Case 1, 2, 3, 4
                Select Case sotto_es
                    Case 1
                        Dim lt = GameHelpers.memorizza(, , , , , , , , , , , True)
                        Dim sp = GameHelpers.memorizza(, , , , , , , , , , , , , True)
                        ' istruzioni
                        If lt = "inizio" Then
                            GameHelpers.scarica_es()
                            Dim ms$ = ""
                            If ne = 1 Then ms = "The terms of a multiplication can also be placed on the same row as you see in the grid below, but the procedure is the same: first multiply the units and then the tens. Solve the multiplication by writing the digits where the cursor is."
                            If ne > 1 Then ms = "Perform the multiplication."
                            Dim spieg = spieg_operaz
                            p_cons8(ms, 110, 12, 12, 1, True, spieg, 1)
                            ' disegno rettangoli
                            Dim nc%()
                            ' nc is filled for ne 1 and 2, the two steps counted by eserc(6) in
                            ' prep_int.
                            If ne = 1 Or ne = 2 Then nc = {206}

                            ' Choose has two values: ne = 1 draws 2 rectangles for 21 x 2, and ne
                            ' = 2 draws 4 for 21 x 4.
                            Dim nup As Object = Choose(ne, 2, 4)

                            Dim nup_im%() = {1}
                            Dim nu_center%() = {1}
                            Dim px As Object = GameHelpers.calc_posx(5, 68, nup, 1)
                            Dim py As Object = GameHelpers.calc_posy(230, 110, nup, 1)
                            p_im2(px, py, nc, nu_center, nup_im)
                            ' scrivi operazione in organizer
                            Dim mts$()
                            If ne = 1 Then mts = {"2", "1", "x", "2", "="}
                            If ne = 2 Then mts = {"2", "1", "x", "4", "="}
                            Dim n1 = {2, 3, 4, 5, 6}
                            Dim n2 = {2, 2, 2, 2, 2}
                            Dim n3 = {2}
                            Dim n4 = {3}
                            Dim n5 = {5}
                            Dim nrc6 = 1
                            Dim an7, an8 As Object
                            Dim altezza7 = 20
                            an7 = 7
                            an8 = 5
                            ' an7 is 7 here against 5 in the column layouts. an8 is 5 for p_operaz
                            ' and becomes 4 for att_operaz below.
                            p_operaz(250, 200, 40, 40, an7, an8, mts, n1, n2, n3, n4, n5, altezza7, nrc6)
                            Dim ms_al As String = "2. Now calculate how many tens there are by doing 3 x 1 and write the result where the cursor is."
                            ' Expected digits, units first: 21 x 2 = 42 gives "2","4", and 21 x 4
                            ' = 84 gives "4","8".
                            If ne = 1 Then mts = {"2", "4"}
                            If ne = 2 Then mts = {"4", "8"}
                            ' n1b steps from 4 to 3 as the digits go from units to tens, and n2b
                            ' keeps both on 3.
                            Dim n1b = {4, 3}
                            Dim n2b = {3, 3}
                            Dim n4b%(0)
                            Dim n5b As Object() = {ms_al}
                            Dim n6b%(0)
                            an7 = 7
                            an8 = 4
                            nrc6 = 1
                            att_operaz(mts, n1b, n2b, n4b, n5b, n6b, an7, an8, nrc6)
                        End If
                    Case Is > 1
                        att_operaz(0, 0, 0, 0, 0, 0, 0, 0, 0)
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Has eight grid multiplications without rectangles, all two-digit by one-digit. No column
    ''' product reaches 10, so there is no carry. It uses the single-row layout of esercizio06,
    ''' placed at 150, 250.
    ''' </summary>
    Private Sub esercizio07()
        Select Case ne
            Case 1, 2, 3, 4, 5, 6, 7, 8
                Select Case sotto_es
                    Case 1
                        Dim lt = GameHelpers.memorizza(, , , , , , , , , , , True)
                        Dim sp = GameHelpers.memorizza(, , , , , , , , , , , , , True)
                        ' istruzioni
                        If lt = "inizio" Then
                            GameHelpers.scarica_es()
                            Dim ms$
                            If ne = 1 Then ms = "Carry out this operation (same task repeated 8 times)."
                            If ne > 1 Then ms = "Carry out the operation."
                            Dim spieg = spieg_operaz
                            ' The fifth p_cons8 argument is 9 here and 1 in every other call in
                            ' the module.
                            p_cons8(ms, 110, 16, 12, 9, True, spieg, 1)
                            ' scrivi operazione in organizer
                            Dim mts$()
                            If ne = 1 Then mts = {"2", "2", "x", "4", "="}
                            If ne = 2 Then mts = {"2", "4", "x", "2", "="}
                            If ne = 3 Then mts = {"3", "1", "x", "2", "="}
                            If ne = 4 Then mts = {"3", "2", "x", "2", "="}
                            If ne = 5 Then mts = {"4", "1", "x", "2", "="}
                            If ne = 6 Then mts = {"4", "2", "x", "2", "="}
                            If ne = 7 Then mts = {"4", "3", "x", "2", "="}
                            If ne = 8 Then mts = {"4", "4", "x", "2", "="}
                            Dim n1 = {2, 3, 4, 5, 6}
                            Dim n2 = {2, 2, 2, 2, 2}
                            Dim n3 = {2}
                            Dim n4 = {3}
                            Dim n5 = {5}
                            Dim nrc6 = 1
                            Dim an7, an8 As Object
                            Dim altezza7 = 20
                            an7 = 7
                            an8 = 4
                            p_operaz(150, 250, 40, 40, an7, an8, mts, n1, n2, n3, n4, n5, altezza7, nrc6)
                            Dim ms_al As String = "2. Now calculate how many tens there are by doing 3 x 1 and write the result where the cursor is."
                            ' Expected digits, units first, for each ne: 22 x 4 = 88, 24 x 2 = 48,
                            ' 31 x 2 = 62 as "2","6", 32 x 2 = 64, 41 x 2 = 82, 42 x 2 = 84, 43 x
                            ' 2 = 86, 44 x 2 = 88.
                            If ne = 1 Then mts = {"8", "8"}
                            If ne = 2 Then mts = {"8", "4"}
                            If ne = 3 Then mts = {"2", "6"}
                            If ne = 4 Then mts = {"4", "6"}
                            If ne = 5 Then mts = {"2", "8"}
                            If ne = 6 Then mts = {"4", "8"}
                            If ne = 7 Then mts = {"6", "8"}
                            If ne = 8 Then mts = {"8", "8"}
                            Dim n1b = {4, 3}
                            Dim n2b = {3, 3}
                            Dim n4b%(0)
                            Dim n5b As Object() = {ms_al}
                            Dim n6b%(0)
                            an7 = 7
                            an8 = 4
                            nrc6 = 1
                            att_operaz(mts, n1b, n2b, n4b, n5b, n6b, an7, an8, nrc6)
                        End If
                    Case Is > 1
                        att_operaz(0, 0, 0, 0, 0, 0, 0, 0, 0)
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Covers products that reach three digits. For ne 1 and 2 the operands have two digits and the
    ''' tens product is 12, so the result passes one hundred. From ne 3 the multiplicand has three
    ''' digits. Every case has six grid symbols.
    ''' </summary>
    Private Sub esercizio08()
        Select Case ne
            Case 1, 2, 3, 4, 5, 6, 7, 8
                Select Case sotto_es
                    Case 1
                        Dim lt = GameHelpers.memorizza(, , , , , , , , , , , True)
                        Dim sp = GameHelpers.memorizza(, , , , , , , , , , , , , True)
                        ' istruzioni
                        If lt = "inizio" Then
                            GameHelpers.scarica_es()
                            Dim ms$
                            If ne = 1 Then ms = "Carry out this operation. (the calculation of the tens is greater than 10 and therefore the result of the operation exceeds one hundred)."
                            If ne > 1 Then ms = "Carry out the operation."
                            Dim spieg = spieg_operaz
                            p_cons8(ms, 110, 16, 12, 1, True, spieg, 1)
                            ' scrivi operazione in organizer
                            Dim mts$()
                            ' For the two-digit cases, the trailing "" pads mts to six entries so
                            ' it lines up with the six-entry n1 and n2 arrays.
                            If ne = 1 Then mts = {"3", "2", "x", "4", "=", ""}
                            If ne = 2 Then mts = {"6", "4", "x", "2", "=", ""}
                            If ne = 3 Then mts = {"1", "3", "4", "x", "2", "="}
                            If ne = 4 Then mts = {"1", "3", "2", "x", "3", "="}
                            If ne = 5 Then mts = {"2", "3", "3", "x", "3", "="}
                            If ne = 6 Then mts = {"4", "2", "1", "x", "2", "="}
                            If ne = 7 Then mts = {"2", "1", "2", "x", "4", "="}
                            If ne = 8 Then mts = {"3", "4", "4", "x", "2", "="}
                            Dim n1 = {2, 3, 4, 5, 6, 7}
                            Dim n2 = {2, 2, 2, 2, 2, 2}
                            Dim n3 = {2}
                            Dim n4 = {3}
                            Dim n5 = {5}
                            Dim nrc6 = 1
                            Dim an7, an8 As Object
                            Dim altezza7 = 20
                            an7 = 8
                            an8 = 4
                            p_operaz(150, 250, 40, 40, an7, an8, mts, n1, n2, n3, n4, n5, altezza7, nrc6)
                            Dim ms_al As String = "Write 12 (first the one and then the two)"
                            ' For ne = 1, 32 x 4 = 128: units 8, then the tens product 12 as
                            ' "1","2"; ne = 2 (64 x 2 = 128) is the same. From ne = 3 the digits
                            ' go units, tens, hundreds; for example, 134 x 2 = 268 gives
                            ' "8","6","2".
                            If ne = 1 Then mts = {"8", "1", "2"}
                            If ne = 2 Then mts = {"8", "1", "2"}
                            If ne = 3 Then mts = {"8", "6", "2"}
                            If ne = 4 Then mts = {"6", "9", "3"}
                            If ne = 5 Then mts = {"9", "9", "6"}
                            If ne = 6 Then mts = {"2", "4", "8"}
                            If ne = 7 Then mts = {"8", "4", "8"}
                            If ne = 8 Then mts = {"8", "8", "6"}
                            Dim n1b As Object
                            ' For ne < 3 the 8 goes to 5, then "1" to 3 and "2" to 4, so the one
                            ' is entered before the two, as ms_al says. For ne > 2 the entries run
                            ' 5, 4, 3, stepping down with each digit.
                            If ne < 3 Then n1b = {5, 3, 4}
                            If ne > 2 Then n1b = {5, 4, 3}
                            Dim n2b = {3, 3, 3}
                            Dim n4b%(0)
                            Dim n5b As Object() = {ms_al}
                            Dim n6b As Object
                            ' n6b is {1} only for ne 1 and 2, where the "Write 12" text in ms_al
                            ' applies. Later ne get New Integer(0) {}, a one-element array holding
                            ' 0.
                            If ne < 3 Then n6b = {1}
                            If ne > 2 Then n6b = New Integer(0) {}
                            an7 = 8
                            an8 = 4
                            nrc6 = 1
                            att_operaz(mts, n1b, n2b, n4b, n5b, n6b, an7, an8, nrc6)
                        End If
                    Case Is > 1
                        att_operaz(0, 0, 0, 0, 0, 0, 0, 0, 0)
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Has an empty body, as do esercizio10 to esercizio12. ritorno still dispatches esercx 9 to 12
    ''' here, while prep_int sets their step counts to 0 and ult_eserc to 8.
    ''' </summary>
    Private Sub esercizio09()
    End Sub
    Private Sub esercizio10()
    End Sub
    Private Sub esercizio11()
    End Sub
    Private Sub esercizio12()
    End Sub
    ''' <summary>
    ''' If MainForm.rit is hidden, only p_schermo runs. If it is visible, n_intervento is reset to
    ''' 0, scarica_tutto runs, and ritorno re-enters whatever exercise esercx, ne and sotto_es
    ''' currently point to.
    ''' </summary>
    Sub inizio()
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
    ''' Sets every step count and moves the session to exercise 1, step 1, sub-step 1, with numi at
    ''' 0, before ExercisePresenter.prep_intervento is called.
    ''' </summary>
    Sub prep_int()
        ' eserc(n) equals the number of ne steps that exercise n has data for: 6 for esercizio01
        ' and esercizio02, 2 for 03, 04 and 06, 4 for 05, 8 for 07 and 08, and 0 for the empty 09
        ' to 12.
        eserc(1) = 6
        eserc(2) = 6
        eserc(3) = 2
        eserc(4) = 2
        eserc(5) = 4
        eserc(6) = 2
        eserc(7) = 8
        eserc(8) = 8
        eserc(9) = 0
        eserc(10) = 0
        eserc(11) = 0
        eserc(12) = 0
        ' ult_eserc = 8 makes esercizio08 the last exercise with content. ritorno shows ult_eserc
        ' - esercx as the number left.
        ult_eserc = 8
        esercx = 1
        ne = 1
        sotto_es = 1
        sotto_sotto_es = 1
        numi = 0
        ExercisePresenter.prep_intervento()
    End Sub
    ''' <summary>
    ''' Gives outside code a way into ritorno, which is Private.
    ''' </summary>
    Sub ritorno_int()
        ritorno()
    End Sub
    Private Sub ritorno()
        ' Shows the count of exercises left: 7 at esercx = 1 and 0 at esercx = 8. The integer
        ' difference is converted implicitly when assigned to text.
        MainForm.conta_es.text = ult_eserc - esercx
        ' An esercx outside 1 to 12 matches no Case, so nothing is shown or drawn beyond the
        ' counter update.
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
