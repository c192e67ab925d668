''' <summary>
''' Presents a sequence of metric-weight exercises about grams, decigrams, centigrams and
''' milligrams. Each exercise is its own Private Sub, picked by number. prep_int seeds the shared
''' counters (the eserc flags, ult_eserc, esercx, ne and sotto_es). inizio or ritorno_int then reach
''' ritorno, which updates the remaining-count display and dispatches on esercx. Each exercise
''' builds its screen only when ne and sotto_es are both 1 and memorizza returns "inizio", then
''' registers its answer key; when sotto_es is above 1 it only registers that key again, without
''' rebuilding the layout.
''' </summary>
Module ExerciseRunner13

    Private Sub esercizio01()

        ' Only ne = 1 is handled; any other value leaves the screen untouched.
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        ' The layout and the key are built only when memorizza returns "inizio";
                        ' any other result skips both on this branch.
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"

                                Dim scrivi$ = "On the plates of this scale there are cork cylinders, which is a very light material. Look at the symbols written on the cylinders that indicate the weight and choose the correct answer for each question."
                                Dim scrivi_tab_t_3$ = ""
                                ' Puts the instruction text on screen. Exercises 4 and 9 pass
                                ' spieg_scrivi_tab_t_3 in this slot, and exercises 5 to 8 pass
                                ' spieg_ass_im together with a final argument of 3 instead of 1.
                                p_cons8(scrivi, 10 * 10, 12, 10, 9, True, scrivi_tab_t_3, 1)

                                Dim num_p = New Integer(0) {}
                                ' Declared without a type, so x and y are Object. They first hold
                                ' one-element arrays for the picture position and are later
                                ' reassigned to whatever calc_posx and calc_posy return.
                                Dim x, y

                                ' Worked values: x = {140} and y = {320}; exercises 2 and 3 use y
                                ' = {280} instead.
                                x = {7 * 20} : y = {16 * 20}
                                ' x, y, rsz, num_im, vis and num_p all have length 1, so index 0
                                ' in each of them describes the single picture 271.
                                Dim rsz = {0.6}
                                Dim num_im = {271}
                                Dim vis(0) As Boolean
                                vis(0) = True

                                p_im3_6_bis(x, y, num_im, rsz, num_p, vis)

                                Dim yy = {1 * 30}
                                Dim larg = {558}
                                ' Four questions, each answered by a consecutive pair in labels_c
                                ' below: question 1 by entries 1–2, question 2 by 3–4, and so on.
                                Dim labels = {"Is there the same weight on the two plates of the scale?",
                                              "How much does the cylinder on the left plate weigh?",
                                              "How much does each cylinder on the right plate weigh?",
                                              "How many decigrams are needed to make one gram?"}
                                ' The count argument 4 matches the four labels; the y call works
                                ' from 17 * 20 = 340 and 13 * 5 = 65.
                                x = calc_posx(1, 10 * 20, 4, 1)
                                y = calc_posy(17 * 20, 13 * 5, 4, 1)

                                Dim ff(0) As Font
                                ' Font size is 14 multiplied by rsh, so the question text follows
                                ' whatever value rsh holds.
                                ff(0) = New Font("arial", 14 * rsh, FontStyle.Bold)
                                Dim allin_testo_int() As Integer = {1}
                                ' A fresh one-element array, so p_l1_11 does not receive the same
                                ' array object that was handed to p_im3_6_bis.
                                num_p = New Integer(0) {}
                                Dim coll_bk(0) As Color
                                Dim coll_scr(0) As Color
                                coll_bk(0) = Color.Yellow
                                coll_scr(0) = Color.Transparent
                                p_l1_11(yy, larg, labels, x, y, ff, allin_testo_int, num_p, coll_bk, coll_scr)

                                ' larg and yy are reused for the choices: 250 and 30.
                                larg = {10 * 25}
                                yy = {1 * 30}

                                ' Here the calls end in 2 rather than 1, and 27 * 10 = 270
                                ' replaces 10 * 20.
                                x = calc_posx(5, 27 * 10, 4, 2)
                                y = calc_posy(365, 13 * 5, 4, 2)

                                ' Eight choices, two per question. Their order matters because the
                                ' key below addresses them by position.
                                Dim labels_c = {"Yes, because they are in balance", "No", "One gram", "One decigram", "One gram", "One decigram", "10", "100"}

                                Dim rtb_aus As Integer = 12
                                p_c_6(yy, larg, x, y, rtb_aus, labels_c)

                                ' Read as 1-based positions in labels_c, {1, 3, 6, 7} picks "Yes,
                                ' because they are in balance", "One gram", "One decigram" and
                                ' "10", one entry from each pair.
                                att_risposte_c({1, 3, 6, 7}, True)

                        End Select

                    ' Later sub-steps skip the layout and only register the key again, so this
                    ' array must stay identical to the one on the "inizio" branch.
                    Case Is > 1
                        att_risposte_c({1, 3, 6, 7}, True)
                End Select

        End Select


    End Sub

    Private Sub esercizio02()

        ' Follows esercizio01 step for step, with picture 272 at y = 280 and the
        ' decigram/centigram wording.
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"

                                Dim scrivi$ = "Here too there are cork cylinders that weigh even less. Look at the symbols written on the cylinders that indicate the weight and choose the correct answer for each question."
                                Dim scrivi_tab_t_3$ = ""
                                p_cons8(scrivi, 10 * 10, 12, 10, 9, True, scrivi_tab_t_3, 1)

                                Dim num_p = New Integer(0) {}
                                Dim x, y

                                x = {7 * 20} : y = {14 * 20}
                                Dim rsz = {0.6}
                                Dim num_im = {272}
                                Dim vis(0) As Boolean
                                vis(0) = True

                                p_im3_6_bis(x, y, num_im, rsz, num_p, vis)

                                Dim yy = {1 * 30}
                                Dim larg = {558}
                                Dim labels = {"Is there the same weight on the two plates of the scale?",
                                              "How much does the cylinder on the left plate weigh?",
                                              "How much does each cylinder on the right plate weigh?",
                                              "How many centigrams are needed to make one decigram?"}
                                x = calc_posx(1, 10 * 20, 4, 1)
                                y = calc_posy(17 * 20, 13 * 5, 4, 1)

                                Dim ff(0) As Font
                                ff(0) = New Font("arial", 14 * rsh, FontStyle.Bold)
                                Dim allin_testo_int() As Integer = {1}
                                num_p = New Integer(0) {}
                                Dim coll_bk(0) As Color
                                Dim coll_scr(0) As Color
                                coll_bk(0) = Color.Yellow
                                coll_scr(0) = Color.Transparent
                                p_l1_11(yy, larg, labels, x, y, ff, allin_testo_int, num_p, coll_bk, coll_scr)

                                larg = {10 * 25}
                                yy = {1 * 30}

                                x = calc_posx(5, 27 * 10, 4, 2)
                                y = calc_posy(365, 13 * 5, 4, 2)

                                ' Worked key for the call below: 1 = "Yes…", 4 = "One decigram"
                                ' for the left cylinder, 5 = "One centigram" for each right
                                ' cylinder, 7 = "10".
                                Dim labels_c = {"Yes, because they are in balance", "No", "One centigram", "One decigram", "One centigram", "One decigram", "10", "100"}

                                Dim rtb_aus As Integer = 12
                                p_c_6(yy, larg, x, y, rtb_aus, labels_c)

                                att_risposte_c({1, 4, 5, 7}, True)

                        End Select

                    ' Must mirror the key registered on the "inizio" branch.
                    Case Is > 1
                        att_risposte_c({1, 4, 5, 7}, True)
                End Select

        End Select


    End Sub
    Private Sub esercizio03()

        ' Same structure as esercizio02; only the picture (273), its rsz of 0.8 and the
        ' centigram/milligram wording change.
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"

                                Dim scrivi$ = "Here too there are cork cylinders that weigh even less. Look at the symbols written on the cylinders that indicate the weight and choose the correct answer for each question."
                                Dim scrivi_tab_t_3$ = ""
                                p_cons8(scrivi, 10 * 10, 12, 10, 9, True, scrivi_tab_t_3, 1)

                                Dim num_p = New Integer(0) {}
                                Dim x, y

                                x = {7 * 20} : y = {14 * 20}
                                Dim rsz = {0.8}
                                Dim num_im = {273}
                                Dim vis(0) As Boolean
                                vis(0) = True

                                p_im3_6_bis(x, y, num_im, rsz, num_p, vis)

                                Dim yy = {1 * 30}
                                Dim larg = {558}
                                Dim labels = {"Is there the same weight on the two plates of the scale?",
                                              "How much does the cylinder on the left plate weigh?",
                                              "How much does each cylinder on the right plate weigh?",
                                              "How many milligrams are needed to make one centigram?"}
                                x = calc_posx(1, 10 * 20, 4, 1)
                                y = calc_posy(17 * 20, 13 * 5, 4, 1)

                                Dim ff(0) As Font
                                ff(0) = New Font("arial", 14 * rsh, FontStyle.Bold)
                                Dim allin_testo_int() As Integer = {1}
                                num_p = New Integer(0) {}
                                Dim coll_bk(0) As Color
                                Dim coll_scr(0) As Color
                                coll_bk(0) = Color.Yellow
                                coll_scr(0) = Color.Transparent
                                p_l1_11(yy, larg, labels, x, y, ff, allin_testo_int, num_p, coll_bk, coll_scr)

                                larg = {10 * 25}
                                yy = {1 * 30}

                                x = calc_posx(5, 27 * 10, 4, 2)
                                y = calc_posy(365, 13 * 5, 4, 2)

                                ' The same positions as in exercise 2, {1, 4, 5, 7}, now select
                                ' "Yes…", "One centigram", "One milligram" and "10".
                                Dim labels_c = {"Yes, because they are in balance", "No", "One milligram", "One centigram", "One milligram", "One centigram", "10", "100"}

                                Dim rtb_aus As Integer = 12
                                p_c_6(yy, larg, x, y, rtb_aus, labels_c)

                                att_risposte_c({1, 4, 5, 7}, True)

                        End Select

                    ' Re-registers {1, 4, 5, 7}. If only one of the two keys is changed, later
                    ' sub-steps grade differently from the first.
                    Case Is > 1
                        att_risposte_c({1, 4, 5, 7}, True)
                End Select

        End Select


    End Sub
    Private Sub esercizio04()

        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"

                                Dim scrivi$ = "Read the following text and then answer the questions."
                                ' Unlike exercises 1–3, this passes spieg_scrivi_tab_t_3, the same
                                ' value exercise 9 uses for its typed answers.
                                Dim scrivi_tab_t_3$ = spieg_scrivi_tab_t_3
                                p_cons8(scrivi, 10 * 8, 14, 10, 9, True, scrivi_tab_t_3, 1)

                                ' GreenYellow box built from 2 * 80 = 160, 7 * 80 = 560, 0 and 4 *
                                ' 20 = 80; the two string arguments are passed through unchanged.
                                p_rtb2(2 * 80, 7 * 80, 0 * 20, 4 * 20, Color.GreenYellow, "probl_28", "f.i.n.e.28")

                                Dim num_p = New Integer(0) {}
                                Dim x, y

                                x = {1 * 10} : y = {24 * 20}
                                Dim rsz = {0.9}
                                Dim num_im = {274}
                                Dim vis(0) As Boolean
                                vis(0) = True

                                ' Uses p_im3_6 rather than the _bis call of exercises 1–3, with
                                ' the picture at x = 10, y = 480.
                                p_im3_6(x, y, num_im, rsz, num_p, vis)

                                Dim larg = {1 * 550}
                                Dim yy = {1 * 30}

                                ' Three positions, one per question in scr2; the y call starts
                                ' from 490 with 35 as its second argument.
                                x = calc_posx(5, 68, 3, 1)
                                y = calc_posy(490, 35, 3, 1)

                                Dim coll_bk(0) As Color
                                coll_bk(0) = Color.Yellow

                                Dim scr2 = {"How many milligrams are needed to make one gram?", "How many centigrams are needed to make one gram?", "How many decigrams are needed to make one gram?"}

                                ' A one-element array here, whereas exercises 1–3 pass a plain
                                ' Integer 12 to p_c_6.
                                Dim rtb_aus = {12}

                                p_t_7_bis(yy, larg, x, y, scr2, rtb_aus, coll_bk)

                                ' num and parole are parallel: parole(i) is the expected answer to
                                ' question num(i) in scr2. So 1 → "1000" milligrams per gram, 2 →
                                ' "100" centigrams, 3 → "10" decigrams.
                                Dim num As Integer() = {1, 2, 3}
                                Dim parole = {"1000", "100", "10"}

                                att_scrivi_tab_ucase_t_3(parole, num, tt, True)

                        End Select
                    Case Is > 1
                        ' Later sub-steps call the same checker with four zero arguments instead
                        ' of the key.
                        att_scrivi_tab_ucase_t_3(0, 0, 0, 0)
                End Select
        End Select

    End Sub

    Private Sub esercizio05()

        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"

                                Dim scrivi = "Place these cork cylinders next to the corresponding label that indicates their weight."
                                ' Passes spieg_ass_im and a final 3, the combination shared by
                                ' exercises 5 to 8.
                                p_cons8(scrivi, 7 * 10, 14, 10, 9, True, spieg_ass_im, 3)

                                ' These values are handed positionally to p_ass_vert_im_11, so
                                ' their order must match its parameter list: 10, 75, 200, 100,
                                ' 130, 350, 130, then xw and 16.
                                Dim inizio As Integer = 10
                                Dim distanza_im As Integer = 75
                                Dim larg_im As Integer = 200
                                Dim altezza As Integer = 100
                                Dim ascissa As Integer = 13 * 10
                                Dim larg_scr As Integer = 35 * 10
                                Dim rtb_yy As Integer = 13 * 10
                                Dim font_scrivi As Integer = 16
                                Dim labels()
                                ' Every label string begins with two line feeds ahead of the unit
                                ' name.
                                Dim nn = vbLf + vbLf
                                ReDim labels(3)
                                labels(0) = nn + "Gram"
                                labels(1) = nn + "Decigram"
                                labels(2) = nn + "Centigram"
                                labels(3) = nn + "Milligram"
                                ' Four picture numbers, one per label slot; the key below gives
                                ' the pairing the checker expects.
                                Dim asc_scr_num() As Integer = {275, 276, 278, 277}
                                Dim coll_scr(0) As Color

                                ' Worked value: xw = 0.55.
                                Dim xw = 5.5 / 10
                                coll_scr(0) = Color.Yellow
                                p_ass_vert_im_11(inizio, distanza_im, larg_im, altezza, ascissa, larg_scr,
                                                 rtb_yy, xw, font_scrivi,
                                                         labels, asc_scr_num, coll_scr)

                                ' {2, 3, 1, 4} is the pairing registered for the four pictures.
                                ' The same array is used on later sub-steps, so both must change
                                ' together.
                                attiva.att_ass_im({2, 3, 1, 4}, True)

                        End Select
                    Case Is > 1
                        attiva.att_ass_im({2, 3, 1, 4}, True)
                End Select
        End Select

    End Sub
    Private Sub esercizio06()

        Select Case ne

            Case 1
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"

                                Dim scrivi As String = "Put these units of measurement in order from the smallest to the largest."
                                p_cons8(scrivi, 7 * 10, 14, 10, 9, True, spieg_ass_im, 3)

                                Dim inizio As Integer = 5 * 10
                                Dim distanza_im As Integer = 13 * 10
                                Dim larg_im As Integer = 5 * 10
                                Dim altezza As Integer = 200
                                Dim ascissa As Integer = 35
                                Dim larg_scr As Integer = 30 * 10
                                Dim rtb_yy As Integer = 10 * 10
                                Dim font_scrivi As Integer = 18
                                Dim n1(3) As String
                                n1(0) = "1"
                                n1(1) = "2"
                                n1(2) = "3"
                                n1(3) = "4"
                                ' The units are listed out of size order; the key gives each one
                                ' its rank.
                                Dim asc_scr_num() As String = {"" & "decigram", "" & "centigram", "" & "gram", "" & "milligram"}
                                Dim coll_scr(0) As Color
                                Dim coll_rtb(3) As Color
                                coll_scr(0) = Color.Yellow
                                coll_rtb(0) = Color.Magenta
                                coll_rtb(1) = Color.Magenta
                                coll_rtb(2) = Color.Green
                                coll_rtb(3) = Color.Magenta
                                p_ass_vert_l2_12(inizio, distanza_im, larg_im, altezza, ascissa, larg_scr,
                                                         rtb_yy, font_scrivi,
                                                         n1, asc_scr_num, coll_scr, coll_rtb)

                                ' Worked key, reading each value as the rank of the unit at that
                                ' position: decigram → 3, centigram → 2, gram → 4, milligram → 1.
                                ' That gives milligram < centigram < decigram < gram.
                                attiva.att_ass_l2({3, 2, 4, 1})

                        End Select
                    Case Is > 1
                        attiva.att_ass_l2({2, 5, 3, 4, 6, 1})
                End Select

        End Select


    End Sub
    Private Sub esercizio07()

        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"

                                Dim scrivi As String = "For each unit of measurement there is a symbol, which is shorter to write. Identify the symbol and place it next to the corresponding unit of measurement."
                                Dim scrivi_tab_t_3 As String = spieg_ass_im
                                p_cons8(scrivi, 9 * 10, 14, 10, 9, True, scrivi_tab_t_3, 3)

                                Dim inizio As Integer = 5 * 10
                                Dim distanza_im As Integer = 13 * 10
                                Dim larg_im As Integer = 20 * 10
                                Dim altezza As Integer = 70
                                Dim ascissa As Integer = 35
                                Dim larg_scr As Integer = 30 * 10
                                Dim rtb_yy As Integer = 10 * 10
                                Dim font_scrivi As Integer = 18
                                ' n1 holds the unit names and asc_scr_num the symbols, listed in a
                                ' different order.
                                Dim n1 As String() = {"gram", "decigram", "centigram", "milligram"}

                                Dim asc_scr_num() As String = {"dg", "g", "mg", "cg"}
                                Dim coll_scr(0) As Color
                                Dim coll_rtb(3) As Color
                                coll_scr(0) = Color.Yellow
                                coll_rtb(0) = Color.Green
                                coll_rtb(1) = Color.Magenta
                                coll_rtb(2) = Color.Green
                                coll_rtb(3) = Color.Green

                                p_ass_vert_l2_12(inizio, distanza_im, larg_im, altezza, ascissa, larg_scr,
                                                         rtb_yy, font_scrivi,
                                                         n1, asc_scr_num, coll_scr, coll_rtb)


                                ' For each symbol in asc_scr_num, the key gives its unit's
                                ' position in n1: dg → 2 (decigram), g → 1 (gram), mg → 4
                                ' (milligram), cg → 3 (centigram).
                                attiva.att_ass_l2({2, 1, 4, 3})

                        End Select
                    Case Is > 1
                        attiva.att_ass_l2({2, 5, 3, 4, 6, 1})
                End Select

        End Select


    End Sub
    Private Sub esercizio08()


        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"

                                Dim scrivi As String = "Put these symbols in order from smallest to largest."
                                Dim scrivi_tab_t_3 As String = spieg_ass_im
                                p_cons8(scrivi, 9 * 10, 14, 10, 9, True, scrivi_tab_t_3, 3)

                                Dim inizio As Integer = 15 * 10
                                Dim distanza_im As Integer = 13 * 10
                                Dim larg_im As Integer = 7 * 10
                                Dim altezza As Integer = 70
                                Dim ascissa As Integer = 35
                                Dim larg_scr As Integer = 20 * 10
                                Dim rtb_yy As Integer = 10 * 10
                                Dim font_scrivi As Integer = 18
                                ' n1 supplies the rank labels 1 to 4, and asc_scr_num the symbols
                                ' to place.
                                Dim n1 As String() = {"1", "2", "3", "4"}

                                Dim asc_scr_num() As String = {"" & "g", "" & "cg", "" & "dg", "" & "mg"}
                                Dim coll_scr(0) As Color
                                Dim coll_rtb(3) As Color
                                coll_scr(0) = Color.Yellow
                                coll_rtb(0) = Color.Magenta
                                coll_rtb(1) = Color.Green
                                coll_rtb(2) = Color.Green
                                coll_rtb(3) = Color.Green
                                p_ass_vert_l2_12(inizio, distanza_im, larg_im, altezza, ascissa, larg_scr,
                                                        rtb_yy, font_scrivi,
                                                        n1, asc_scr_num, coll_scr, coll_rtb)
                                ' Traced: g → 4, cg → 2, dg → 3, mg → 1, giving mg < cg < dg < g,
                                ' the same order exercise 6 asks for with full names.
                                attiva.att_ass_l2({4, 2, 3, 1})

                        End Select
                    Case Is > 1
                        attiva.att_ass_l2({2, 5, 3, 4, 6, 1})
                End Select

        End Select


    End Sub

    Private Sub esercizio09()

        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"

                                Dim scrivi$ = "Write next to each symbol the name of the unit of measurement it represents."
                                Dim scrivi_tab_t_3$ = spieg_scrivi_tab_t_3
                                p_cons8(scrivi, 8 * 10, 14, 10, 9, True, scrivi_tab_t_3, 1)

                                Dim colonna, riga
                                ' colonna and riga are one-element arrays of 340 and 50. aa and bb
                                ' come from calc_posx and calc_posy with a count of 4, one per
                                ' symbol row.
                                colonna = {34 * 10}
                                riga = {5 * 10}
                                Dim aa = calc_posx(11 * 10, 68, 4, 1)
                                Dim bb = calc_posy(15 * 10, 10 * 10, 4, 1)
                                Dim coll_sc As Color() = {Color.Yellow}
                                Dim sp_parola
                                ' Each prompt ends in " = ", so the typed unit name completes the
                                ' equation.
                                sp_parola = {"" & "  g = ",
                                                        " dg = ",
                                                        " cg = ",
                                                                " mg = "}
                                Dim scr_tx As Integer = 24
                                p_t_7(riga, colonna, aa, bb, sp_parola, scr_tx, coll_sc)
                                Dim parole
                                parole = {"gram", "decigram", "centigram", "milligram"}
                                ' num(i) is the row of sp_parola whose answer is parole(i): row 1
                                ' "g" → "gram", row 4 "mg" → "milligram".
                                Dim num As Integer() = {1, 2, 3, 4}
                                ' Unlike exercise 4, this calls att_scrivi_tab_t_3 rather than the
                                ' ucase checker.
                                att_scrivi_tab_t_3(parole, num, tt, True)

                        End Select
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
        End Select


    End Sub

    Private Sub esercizio10()

    End Sub

    Private Sub esercizio11()

    End Sub

    Private Sub esercizio12()

    End Sub

    ' inizializza l'intervento: imposta le variabili.
    Sub inizio()

        ' compilazione is fixed at True, so in the Else branch the inner test always succeeds.
        Dim compilazione As Boolean = True

        ' When rit is hidden, only p_schermo runs and no exercise is dispatched. When it is
        ' visible, n_intervento is cleared and the exercise at esercx is rebuilt.
        If MainForm.rit.Visible = False Then
            p_schermo()
        Else
            If MainForm.rit.Visible = compilazione Then

                n_intervento = 0

                ' scarica_tutto is called before ritorno, so its work is finished before the
                ' current exercise is built again.
                scarica_tutto()

                ritorno()
            End If


        End If

    End Sub

    Sub prep_int()

        ' The eserc flags are 1 for exercises 1 to 9 and 0 for 10 to 12, matching ult_eserc = 9
        ' below.
        eserc(1) = 1
        eserc(2) = 1
        eserc(3) = 1
        eserc(4) = 1
        eserc(5) = 1
        eserc(6) = 1
        eserc(7) = 1
        eserc(8) = 1
        eserc(9) = 1
        eserc(10) = 0
        eserc(11) = 0
        eserc(12) = 0

        ' With esercx = 1 and ult_eserc = 9, ritorno shows 9 - 1 = 8 in conta_es on the first
        ' screen.
        ult_eserc = 9
        esercx = 1

        ' ne, sotto_es and sotto_sotto_es start at 1; ne = 1 and sotto_es = 1 is the only
        ' combination under which an exercise builds its layout.
        ne = 1
        sotto_es = 1
        sotto_sotto_es = 1

        numi = 0
        ' Called last, after every counter above has been assigned.
        ExercisePresenter.prep_intervento()


    End Sub


    ''' <summary>
    ''' Public entry into the Private ritorno, so code outside the module can re-dispatch the
    ''' current exercise.
    ''' </summary>
    Sub ritorno_int()

        ritorno()

    End Sub

    Private Sub ritorno()
        ' Remaining-count display: ult_eserc - esercx, e.g. 9 - 4 = 5 while exercise 4 is shown.
        ' The Integer result is converted to text on assignment.
        MainForm.conta_es.text = ult_eserc - esercx
        ' An esercx outside 1 to 12 matches no Case, and nothing is built.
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
