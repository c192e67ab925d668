''' <summary>
''' Builds and checks a sequence of liquid-capacity exercises on liters, deciliters, centiliters and
''' milliliters. prep_int sets up the shared state: the eserc table, ult_eserc, esercx, ne, sotto_es
''' and numi. ritorno then uses esercx to pick one of the esercizio routines. Each routine branches
''' on ne and then on sotto_es. When sotto_es is 1 and memorizza returns "inizio", it builds the
''' screen with p_/prep_ helpers and then calls an att_ routine with the expected answers; when
''' sotto_es is above 1, it only calls the att_ routine again. inizio is the entry point and chooses
''' between p_schermo and a reset followed by ritorno.
''' </summary>
Module ExerciseFlow

    '------------------------------------------------------------------------------------------------------------------------
    Private Sub esercizio01()

        ' Every exercise routine in this module has the same two-level shape: the outer Select on
        ' ne picks the part, and the inner Select on sotto_es decides between building the screen
        ' (1) and only calling the att_ routine again (above 1). In esercizio01, part 1 is a
        ' pouring task and part 2 is a set of typed questions about deciliters.
        Select Case ne

            Case 1

                Select Case sotto_es

                    Case 1


                        ' memorizza is called with only its twelfth optional argument set. Its
                        ' result is stored as Object and compared as text with "inizio" just
                        ' below.
                        Dim azione As Object = memorizza(, , , , , , , , , , , True)
                        Dim vero As Object = memorizza(, , , , , , , , , , , , , True)

                        ' The screen is built only when memorizza returns "inizio". For any other
                        ' value, this branch does nothing, so no controls or answer checks are set
                        ' up.
                        If azione = "inizio" Then
                            Dim testo1 = "The bottle has a capacity of one liter. Pour the contents of the glasses into the bottle by clicking on the glasses."
                            Dim alt_file_audio = ""
                            ' The seventh argument here is an empty audio-text variable, paired
                            ' with a last argument of 3. The equivalence screens pass a table
                            ' variable in this position instead, paired with 1.
                            p_cons8(testo1, 100, 14, 12, 0, True, alt_file_audio, 3)

                            ' esercizio03 and esercizio05 call p_recip1_bott with these same five
                            ' arguments, so all three pouring screens share this call.
                            p_recip1_bott(90, 330, 50, 3, Color.Black)

                            ' massimo1 and massimo2 are single-element arrays. Here they hold 247
                            ' and 248, while the test-tube screens in esercizio03 and esercizio05
                            ' use 249 and 250.
                            Dim massimo1 = {247}
                            Dim massimo2 = {248}
                            p_recip2(200, 240, 5, 2, 0.8, massimo1, massimo2, 70, 120)
                            ' The ten ids 1 through 10 are passed together with True after every
                            ' control has been placed. The Case > 1 branch below repeats the same
                            ' call with the same list.
                            att_travaso_bott({1, 2, 3, 4, 5, 6, 7, 8, 9, 10}, True)
                        End If

                    ' For any later sotto_es, the screen is not rebuilt and only the pouring
                    ' handler is called again with its original arguments.
                    Case > 1

                        att_travaso_bott({1, 2, 3, 4, 5, 6, 7, 8, 9, 10}, True)

                End Select

            Case 2


                Select Case sotto_es

                    Case 1


                        Dim azione As Object = memorizza(, , , , , , , , , , , True)

                        If azione = "inizio" Then
                            Dim testo1 = "Answer the questions."
                            ' The same spieg_scrivi_tab_mezzo_t_6 value is passed to p_cons3 with
                            ' 2 in all three question screens (esercizio01, 03 and 05).
                            Dim tabella = spieg_scrivi_tab_mezzo_t_6
                            p_cons3(testo1, tabella, 2)

                            '          ---------------------------- testo1

                            Dim tx_c = {550}
                            ' There is one width-like entry per question. The first is larger (48)
                            ' because the first question ends with a blank that takes a word, not
                            ' a number.
                            Dim tx_al = {48, 30, 30, 30}
                            ' The third argument, 4, equals the number of entries in testo.
                            ' calc_posy uses the same count with a step of 50, so each question
                            ' gets its own row.
                            Dim posiziona_x = calc_posx(5, 68, 4, 1)
                            Dim posiziona_y = calc_posy(395, 50, 4, 1)
                            Dim colori = {Color.Yellow}

                            ' The first question ends with " A ", and its expected answer
                            ' "deciliter" is the word that completes it. The other three expect
                            ' numbers.
                            Dim testo = {
                            "What is the capacity of a glass (one liter, one decaliter, one deciliter)? A ",
                            "How many deciliters are needed to make one liter?",
                            "How many deciliters are needed to make 2 liters?",
                            "How many deciliters are needed to make 4 liters?"}
                            Dim pos_x = {12}

                            prep_tx.p_t_7_bis(tx_al, tx_c,
                                      posiziona_x, posiziona_y,
                                      testo, pos_x, colori)

                            ' Answers are matched to questions by position. With 10 dl in one
                            ' liter, 2 liters gives 2 × 10 = 20 and 4 liters gives 4 × 10 = 40.
                            Dim risposte_t = {"deciliter", "10", "20", "40"}

                            ' id_tx must have the same length and order as risposte_t. Here the id
                            ' of each question equals its position, 1 to 4.
                            Dim id_tx = {1, 2, 3, 4}

                            ' tt is passed through unchanged. The trailing True appears only on
                            ' this first call, not on the repeat call in Case > 1.
                            att_scrivi_tab_ucase_t_3(risposte_t, id_tx, tt, True)

                        End If

                    Case > 1

                        ' On later sotto_es values, the same routine is called with four zeros and
                        ' no True flag, unlike the first call.
                        att_scrivi_tab_ucase_t_3(0, 0, 0, 0)


                End Select

            Case 3


        End Select

    End Sub

    '------------------------------------------------------------------------------------------------------------------------
    Private Sub esercizio02()

        ' esercizio02 uses part 1 for liter-to-deciliter equivalences and part 2 for a two-choice
        ' reflection question about the operation used.
        Select Case ne

            Case 1

                Select Case sotto_es

                    Case 1


                        Dim azione As Object = memorizza(, , , , , , , , , , , True)
                        Dim vero As Object = memorizza(, , , , , , , , , , , , , True)

                        If azione = "inizio" Then
                            Dim testo1 = "Remember that one liter equals 10 deciliters and complete the following equivalences. (The first one is already done.)"
                            Dim tabella = spieg_scrivi_tab_mezzo_t_6
                            ' Unlike the pouring screens, this call passes the table value as the
                            ' seventh argument and uses 1 as the last one.
                            p_cons8(testo1, 90, 16, 12, 8, True, tabella, 1)

                            '          ---------------------------- testo1

                            Dim p1 As Object, p2 As Object, p3 As Object, p4 As Object, p5 As Object, p6 As Object, p7 As Object, p8 As Object
                            ' p1 is already complete, so only p2 to p8 take an answer. That is why
                            ' risposte_t and id_tx below hold seven entries, not eight.
                            p1 = "1 l equals 10 dl"
                            p2 = "3 l equal .. dl"
                            p3 = "8 l equal .. dl"
                            p4 = "10 l equal .. dl"
                            p5 = "11 l equal .. dl"
                            p6 = "12 l = .. dl"
                            p7 = "17 l = .. dl"
                            p8 = "25 l = .. dl"


                            ' Eight rows, one for each of p1 to p8. The x step of 68 matches the
                            ' question screens, and the y step is 45 instead of 50.
                            Dim posiziona_x = calc_posx(50, 68, 8, 1)
                            Dim posiziona_y = calc_posy(100, 45, 8, 1)
                            Dim colori = {Color.Yellow}
                            Dim testo = {p1, p2, p3, p4, p5, p6, p7, p8}
                            Dim pos_x = {450}
                            ' The font size is multiplied by rsh, so the text scales with whatever
                            ' factor rsh holds.
                            Dim f1 = {New Font("courier new", 16 * rsh, FontStyle.Bold)}, f1_c = {Color.Black}
                            prep_tx.p_t({30}, pos_x,
                                     testo,
                                     posiziona_x, posiziona_y,
                                     colori, f1_c, f1)


                            ' Each answer is the liters times 10, for example 3 × 10 = 30 and 25 ×
                            ' 10 = 250. The order follows p2 to p8.
                            Dim risposte_t = {"30", "80", "100", "110", "120", "170", "250"}

                            Dim id_tx = {2, 3, 4, 5, 6, 7, 8}
                            ' Each of these parallel arrays holds seven entries, one per answer.
                            ' tx_t adds the " dl" unit after each answer, and every tx_al entry is
                            ' 2.
                            Dim tx_t = {" dl", " dl", " dl", " dl", " dl", " dl", " dl"}
                            Dim tx_al = {2, 2, 2, 2, 2, 2, 2}

                            att_scrivi_tab_mezzo_t_6(risposte_t, id_tx, tt, tx_t, tx_al, True)

                        End If

                    Case > 1

                        ' On later sotto_es values, the check routine is called with six zeros in
                        ' place of the answer arrays and the flag.
                        att_scrivi_tab_mezzo_t_6(0, 0, 0, 0, 0, 0)


                End Select

            Case 2


                Select Case sotto_es

                    Case 1


                        Dim azione As Object = memorizza(, , , , , , , , , , , True)

                        If azione = "inizio" Then
                            Dim testo1 = "I REFLECT: what operation did I use to perform a conversion between liters and deciliters? Choose the correct answer."
                            Dim alt_file_audio = ""
                            p_cons8(testo1, 90, 16, 12, 8, True, alt_file_audio, 3)

                            Dim ris_c = {400}, t_c = {60}
                            Dim tx1 As String = "I always multiplied by 10."
                            Dim tx2 As String = "I always multiplied by 100."
                            Dim posiziona_x = calc_posx(80, 180, 2, 1)
                            Dim posiziona_y = calc_posy(450, 60, 2, 1)
                            Dim testi = {tx1, tx2}
                            Dim a_l As Integer = 18

                            ' The two choice texts are laid out on two rows from calc_posx and
                            ' calc_posy with count 2, matching the two entries in testi.
                            prep_cb.p_c_6(t_c, ris_c, posiziona_x, posiziona_y, a_l, testi)

                            ' The correct option is 1 because tx1 says "multiplied by 10", which
                            ' is the liter-to-deciliter factor used in part 1.
                            att_risposte_c({1}, True)

                        End If

                    Case > 1

                        ' Later sotto_es values call the check again with the same correct option
                        ' and flag.
                        att_risposte_c({1}, True)


                End Select

            Case 3


        End Select

    End Sub

    '------------------------------------------------------------------------------------------------------------------------
    Private Sub esercizio03()

        ' esercizio03 repeats the esercizio01 pattern for centiliters. Part 1 fills the bottle
        ' from a test tube and shows a running total on a label; part 2 asks typed questions.
        Select Case ne

            Case 1

                Select Case sotto_es

                    Case 1


                        Dim azione As Object = memorizza(, , , , , , , , , , , True)
                        Dim vero As Object = memorizza(, , , , , , , , , , , , , True)

                        If azione = "inizio" Then
                            Dim testo1 = "Fill the bottle by clicking on the test tube (the white label shows how many centiliters the bottle contains at a given moment)."
                            Dim alt_file_audio = "By clicking once on the test tube, which contains one centiliter of liquid, the container fills automatically, showing on the label the amount of liquid present at that moment."
                            p_cons8(testo1, 100, 14, 12, 8, True, alt_file_audio, 3)

                            p_recip1_bott(90, 330, 50, 3, Color.Black)

                            Dim massimo1 = {249}
                            Dim massimo2 = {250}
                            ' The same massimo values (249/250) are used by the milliliter screen
                            ' in esercizio05. Both screens differ from esercizio01 in their
                            ' position and scale arguments.
                            p_recip2(170, 320, 1, 1, 0.8, massimo1, massimo2, 70, 120)

                            Dim t As Object, col_fondo As Object
                            Dim tx As Object, tx_t As Object, tx_x As Object, tx_y As Object, tx_al As Object, tx_col_f As Object, tx_tipo_f As Object
                            Dim corto As Object

                            ' Element 2 of pt is brought to the front and disabled before the
                            ' labels are created, so this step comes before prep_la.p_l.
                            pt(2).BringToFront()
                            pt(2).enabled = False

                            t = {2}
                            corto = {1}
                            col_fondo = {Color.Black}
                            tx_tipo_f = {New Font("arial", 18 * rsh, FontStyle.Bold)}
                            ' There are two label entries, matching the two texts in tx and the
                            ' fourth argument 2 of calc_posx and calc_posy. The first width (60)
                            ' equals the x step passed to calc_posx.
                            tx_t = {60, 120}
                            tx_al = {40}
                            tx_x = calc_posx(200, 60, 1, 2)
                            tx_y = calc_posy(310, 38, 1, 2)
                            tx_col_f = {Color.White}
                            tx = {"", "centiliters"}

                            ' corto and col_fondo each hold a single entry, as t does.
                            prep_la.p_l(tx_al, tx_t, tx, tx_x, tx_y, tx_col_f, tx_tipo_f, t, corto, col_fondo)


                            ' The third argument, 100, equals the number of centiliters in one
                            ' liter given in the esercizio04 prompt. esercizio05 passes 1000 for
                            ' milliliters in the same place.
                            att_travaso_bott2({1}, True, 100)

                        End If

                    ' Later sotto_es values only call the filling handler again, with the same
                    ' arguments.
                    Case > 1
                        att_travaso_bott2({1}, True, 100)


                End Select

            Case 2


                Select Case sotto_es

                    Case 1


                        Dim azione As Object = memorizza(, , , , , , , , , , , True)

                        If azione = "inizio" Then
                            Dim testo1 = "Answer the questions."
                            Dim tabella = spieg_scrivi_tab_mezzo_t_6
                            p_cons3(testo1, tabella, 2)

                            '          ---------------------------- testo1

                            Dim tx_c = {550}
                            Dim tx_al = {48, 30, 30, 30}
                            Dim posiziona_x = calc_posx(5, 68, 4, 1)
                            Dim posiziona_y = calc_posy(395, 50, 4, 1)
                            Dim colori = {Color.Yellow}

                            Dim testo = {
                            "What is the content of the test tube (one liter, one deciliter, one centiliter)? A ",
                            "How many centiliters are needed to make 1 liter?",
                            "How many centiliters are needed to make 2 liters?",
                            "How many centiliters are needed to make 4 liters?"}
                            Dim pos_x = {12}

                            prep_tx.p_t_7_bis(tx_al, tx_c,
                                      posiziona_x, posiziona_y,
                                      testo, pos_x, colori)

                            ' With 100 cl per liter, 2 liters gives 200 and 4 liters gives 400.
                            ' The first answer is a word, as in esercizio01.
                            Dim risposte_t = {"centiliter", "100", "200", "400"}

                            Dim id_tx = {1, 2, 3, 4}

                            att_scrivi_tab_ucase_t_3(risposte_t, id_tx, tt, True)

                        End If

                    Case > 1

                        att_scrivi_tab_ucase_t_3(0, 0, 0, 0)


                End Select

            Case 3


        End Select

    End Sub

    '------------------------------------------------------------------------------------------------------------------------
    Private Sub esercizio04()

        ' esercizio04 mirrors esercizio02 with centiliters in place of deciliters. It has the same
        ' layout, arrays and check calls, with only the texts and answers changed.
        Select Case ne

            Case 1

                Select Case sotto_es

                    Case 1


                        Dim azione As Object = memorizza(, , , , , , , , , , , True)
                        Dim vero As Object = memorizza(, , , , , , , , , , , , , True)

                        If azione = "inizio" Then
                            Dim testo1 = "Remember that one liter equals 100 centiliters and complete the following equivalences. (The first one is already done.)"
                            Dim tabella = spieg_scrivi_tab_mezzo_t_6
                            p_cons8(testo1, 90, 16, 12, 8, True, tabella, 1)

                            '          ---------------------------- testo1

                            Dim p1 As Object, p2 As Object, p3 As Object, p4 As Object, p5 As Object, p6 As Object, p7 As Object, p8 As Object
                            p1 = "1 l equals 100 cl"
                            p2 = "3 l equal .. cl"
                            p3 = "8 l equal .. cl"
                            p4 = "10 l equal .. cl"
                            p5 = "11 l equal .. cl"
                            p6 = "12 l = .. cl"
                            p7 = "17 l = .. cl"
                            p8 = "25 l = .. cl"

                            Dim posiziona_x = calc_posx(50, 68, 8, 1)
                            Dim posiziona_y = calc_posy(100, 45, 8, 1)
                            Dim colori = {Color.Yellow}
                            Dim testo = {p1, p2, p3, p4, p5, p6, p7, p8}
                            Dim pos_x = {450}
                            Dim f1 = {New Font("courier new", 16 * rsh, FontStyle.Bold)}, f1_c = {Color.Black}
                            prep_tx.p_t({30}, pos_x,
                                     testo,
                                     posiziona_x, posiziona_y,
                                     colori, f1_c, f1)


                            ' Each answer is the liters times 100, for example 8 × 100 = 800 and
                            ' 17 × 100 = 1700. As before, there are seven answers for p2 to p8.
                            Dim risposte_t = {"300", "800", "1000", "1100", "1200", "1700", "2500"}

                            Dim id_tx = {2, 3, 4, 5, 6, 7, 8}
                            ' The unit suffix changes to " cl". The arrays keep the same
                            ' seven-entry length as risposte_t.
                            Dim tx_t = {" cl", " cl", " cl", " cl", " cl", " cl", " cl"}
                            Dim tx_al = {2, 2, 2, 2, 2, 2, 2}

                            att_scrivi_tab_mezzo_t_6(risposte_t, id_tx, tt, tx_t, tx_al, True)

                        End If

                    Case > 1

                        att_scrivi_tab_mezzo_t_6(0, 0, 0, 0, 0, 0)


                End Select

            Case 2


                Select Case sotto_es

                    Case 1


                        Dim azione As Object = memorizza(, , , , , , , , , , , True)

                        If azione = "inizio" Then
                            Dim testo1 = "I REFLECT: what operation did I use to perform a conversion between liters and centiliters? Choose the correct answer."
                            Dim alt_file_audio = ""
                            p_cons8(testo1, 90, 16, 12, 8, True, alt_file_audio, 3)

                            Dim ris_c = {400}, t_c = {60}
                            Dim tx1 As String = "I always multiplied by 10."
                            Dim tx2 As String = "I always multiplied by 100."
                            Dim posiziona_x = calc_posx(80, 180, 2, 1)
                            Dim posiziona_y = calc_posy(450, 60, 2, 1)
                            Dim testi = {tx1, tx2}
                            Dim a_l As Integer = 18

                            prep_cb.p_c_6(t_c, ris_c, posiziona_x, posiziona_y, a_l, testi)

                            ' The correct option is 2 here because tx2 says "multiplied by 100",
                            ' which is the liter-to-centiliter factor.
                            att_risposte_c({2}, True)

                        End If

                    Case > 1

                        att_risposte_c({2}, True)


                End Select

            Case 3


        End Select

    End Sub

    '------------------------------------------------------------------------------------------------------------------------
    Private Sub esercizio05()

        ' esercizio05 repeats the esercizio03 filling screen and question screen for milliliters.
        Select Case ne

            Case 1

                Select Case sotto_es

                    Case 1


                        Dim azione As Object = memorizza(, , , , , , , , , , , True)
                        Dim vero As Object = memorizza(, , , , , , , , , , , , , True)

                        If azione = "inizio" Then
                            Dim testo1 = "This test tube contains one milliliter of liquid, equal to two or three drops. Fill the bottle by clicking on the test tube (the white label shows how many milliliters the bottle contains at a given moment)."
                            Dim alt_file_audio = "By clicking once on the test tube, which contains one milliliter of liquid, the container fills automatically, showing on the label the amount of liquid present at that moment."
                            p_cons8(testo1, 100, 14, 12, 8, True, alt_file_audio, 3)

                            p_recip1_bott(90, 330, 50, 3, Color.Black)

                            Dim massimo1 = {249}
                            Dim massimo2 = {250}
                            ' This call differs from the one in esercizio03 only in its second,
                            ' fifth and last arguments.
                            p_recip2(170, 350, 1, 1, 0.4, massimo1, massimo2, 70, 150)

                            Dim t As Object, col_fondo As Object
                            Dim tx As Object, tx_t As Object, tx_x As Object, tx_y As Object, tx_al As Object, tx_col_f As Object, tx_tipo_f As Object
                            Dim corto As Object

                            pt(2).BringToFront()
                            pt(2).enabled = False

                            t = {2}
                            corto = {1}
                            col_fondo = {Color.Black}
                            tx_tipo_f = {New Font("arial", 18 * rsh, FontStyle.Bold)}
                            ' The first width is 70, and calc_posx below uses the same 70 as its x
                            ' step. esercizio03 uses 60 in both places.
                            tx_t = {70, 120}
                            tx_al = {40}
                            tx_x = calc_posx(200, 70, 1, 2)
                            tx_y = calc_posy(310, 38, 1, 2)
                            tx_col_f = {Color.White}
                            tx = {"", "milliliters"}

                            prep_la.p_l(tx_al, tx_t, tx, tx_x, tx_y, tx_col_f, tx_tipo_f, t, corto, col_fondo)


                            ' 1000 matches "one liter equals 1000 milliliters" in esercizio06,
                            ' where esercizio03 passes 100.
                            att_travaso_bott2({1}, True, 1000)

                        End If

                    Case > 1
                        att_travaso_bott2({1}, True, 1000)


                End Select

            Case 2


                Select Case sotto_es

                    Case 1


                        Dim azione As Object = memorizza(, , , , , , , , , , , True)

                        If azione = "inizio" Then
                            Dim testo1 = "Answer the questions."
                            Dim tabella = spieg_scrivi_tab_mezzo_t_6
                            p_cons3(testo1, tabella, 2)

                            '          ---------------------------- testo1

                            Dim tx_c = {550}
                            Dim tx_al = {48, 30, 30, 30}
                            Dim posiziona_x = calc_posx(5, 68, 4, 1)
                            Dim posiziona_y = calc_posy(395, 50, 4, 1)
                            Dim colori = {Color.Yellow}

                            Dim testo = {
                            "What is the content of the test tube (one deciliter, one centiliter, one milliliter)? A ",
                            "How many milliliters are needed to make 1 liter?",
                            "How many milliliters are needed to make 2 liters?",
                            "How many milliliters are needed to make 4 liters?"}
                            Dim pos_x = {12}

                            prep_tx.p_t_7_bis(tx_al, tx_c,
                                      posiziona_x, posiziona_y,
                                      testo, pos_x, colori)

                            ' With 1000 ml per liter, 2 liters gives 2000 and 4 liters gives 4000.
                            Dim risposte_t = {"milliliter", "1000", "2000", "4000"}

                            Dim id_tx = {1, 2, 3, 4}

                            att_scrivi_tab_ucase_t_3(risposte_t, id_tx, tt, True)

                        End If

                    Case > 1

                        att_scrivi_tab_ucase_t_3(0, 0, 0, 0)


                End Select

            Case 3


        End Select

    End Sub

    '------------------------------------------------------------------------------------------------------------------------
    Private Sub esercizio06()

        ' esercizio06 mirrors esercizio02 and esercizio04 for milliliters.
        Select Case ne

            Case 1

                Select Case sotto_es

                    Case 1


                        Dim azione As Object = memorizza(, , , , , , , , , , , True)
                        Dim vero As Object = memorizza(, , , , , , , , , , , , , True)

                        If azione = "inizio" Then
                            Dim testo1 = "Remember that one liter equals 1000 milliliters and complete the following equivalences. (The first one is already done.)"
                            Dim tabella = spieg_scrivi_tab_mezzo_t_6
                            p_cons8(testo1, 90, 16, 12, 8, True, tabella, 1)

                            '          ---------------------------- testo1

                            Dim p1 As Object, p2 As Object, p3 As Object, p4 As Object, p5 As Object, p6 As Object, p7 As Object, p8 As Object
                            p1 = "1 l equals 1000 ml"
                            p2 = "3 l equal .. ml"
                            p3 = "8 l equal .. ml"
                            p4 = "10 l equal .. ml"
                            p5 = "11 l equal .. ml"
                            p6 = "12 l = .. ml"
                            p7 = "17 l = .. ml"
                            p8 = "25 l = .. ml"


                            Dim posiziona_x = calc_posx(50, 68, 8, 1)
                            Dim posiziona_y = calc_posy(100, 45, 8, 1)
                            Dim colori = {Color.Yellow}
                            Dim testo = {p1, p2, p3, p4, p5, p6, p7, p8}
                            Dim pos_x = {450}
                            Dim f1 = {New Font("courier new", 16 * rsh, FontStyle.Bold)}, f1_c = {Color.Black}
                            prep_tx.p_t({30}, pos_x,
                                     testo,
                                     posiziona_x, posiziona_y,
                                     colori, f1_c, f1)


                            ' Each answer is the liters times 1000, for example 11 × 1000 = 11000
                            ' and 25 × 1000 = 25000.
                            Dim risposte_t = {"3000", "8000", "10000", "11000", "12000", "17000", "25000"}

                            Dim id_tx = {2, 3, 4, 5, 6, 7, 8}
                            Dim tx_t = {" ml", " ml", " ml", " ml", " ml", " ml", " ml"}
                            Dim tx_al = {2, 2, 2, 2, 2, 2, 2}

                            att_scrivi_tab_mezzo_t_6(risposte_t, id_tx, tt, tx_t, tx_al, True)

                        End If

                    Case > 1

                        att_scrivi_tab_mezzo_t_6(0, 0, 0, 0, 0, 0)


                End Select

            Case 2


                Select Case sotto_es

                    Case 1


                        Dim azione As Object = memorizza(, , , , , , , , , , , True)

                        If azione = "inizio" Then
                            Dim testo1 = "I REFLECT: what operation did I use to perform a conversion between liters and milliliters? Choose the correct answer."
                            Dim alt_file_audio = ""
                            p_cons8(testo1, 90, 16, 12, 8, True, alt_file_audio, 3)

                            Dim ris_c = {400}, t_c = {60}
                            ' Here the two choices are 100 and 1000, not 10 and 100 as in the
                            ' earlier reflection screens.
                            Dim tx1 As String = "I always multiplied by 100."
                            Dim tx2 As String = "I always multiplied by 1000."
                            Dim posiziona_x = calc_posx(80, 180, 2, 1)
                            Dim posiziona_y = calc_posy(450, 60, 2, 1)
                            Dim testi = {tx1, tx2}
                            Dim a_l As Integer = 18

                            prep_cb.p_c_6(t_c, ris_c, posiziona_x, posiziona_y, a_l, testi)

                            ' The correct option is 2 because tx2 says "multiplied by 1000".
                            att_risposte_c({2}, True)

                        End If

                    Case > 1

                        att_risposte_c({2}, True)


                End Select

            Case 3


        End Select

    End Sub

    '------------------------------------------------------------------------------------------------------------------------
    Private Sub esercizio07()


    End Sub

    '------------------------------------------------------------------------------------------------------------------------
    Private Sub esercizio08()


    End Sub

    '------------------------------------------------------------------------------------------------------------------------
    Private Sub esercizio09()


    End Sub

    '------------------------------------------------------------------------------------------------------------------------
    Private Sub esercizio10()


    End Sub

    '------------------------------------------------------------------------------------------------------------------------
    Private Sub esercizio11()


    End Sub

    '------------------------------------------------------------------------------------------------------------------------
    Private Sub esercizio12()


    End Sub

    ''' <summary>
    ''' If MainForm.rit is hidden, only p_schermo runs and the routine returns. Otherwise it sets
    ''' n_intervento to 0, calls scarica_tutto and re-enters the current exercise through ritorno.
    ''' </summary>
    Public Sub inizio()
        If MainForm.rit.Visible = False Then
            p_schermo()
            Exit Sub
        End If


        ' This check is reached only when the first If did not exit, so it is always true here.
        ' The order matters: scarica_tutto runs before ritorno dispatches on esercx.
        If MainForm.rit.Visible = True Then
            n_intervento = 0
            scarica_tutto()
            ritorno()
        End If
    End Sub

    ''' <summary>
    ''' prep_int sets every value that ritorno and the exercise routines read. It must run before
    ''' ritorno, or the dispatch would use whatever esercx, ne and sotto_es held before.
    ''' </summary>
    Public Sub prep_int()

        ' The first six entries are set to 2 and the last six to 0. Each of esercizio01 to
        ' esercizio06 fills ne branches 1 and 2, while esercizio07 to esercizio12 contain no code.
        eserc(1) = 2
        eserc(2) = 2
        eserc(3) = 2
        eserc(4) = 2
        eserc(5) = 2
        eserc(6) = 2
        eserc(7) = 0
        eserc(8) = 0
        eserc(9) = 0
        eserc(10) = 0
        eserc(11) = 0
        eserc(12) = 0

        ' 6 is the highest index whose eserc entry is nonzero. ritorno subtracts esercx from it to
        ' fill the counter.
        ult_eserc = 6

        ' Start at the first exercise, part 1, first step. Within this module, only this routine
        ' assigns esercx, ne and sotto_es.
        esercx = 1

        ne = 1
        sotto_es = 1
        sotto_sotto_es = 1
        numi = 0

        ' prep_intervento is called only after all the state above is set, so it sees the starting
        ' values.
        prep_intervento()


    End Sub

    ''' <summary>
    ''' Public entry that only forwards to the private ritorno.
    ''' </summary>
    Public Sub ritorno_int()

        ritorno()

    End Sub

    ''' <summary>
    ''' ritorno first updates the remaining-exercise counter and then calls the esercizio routine
    ''' chosen by esercx. Any esercx outside 1 to 12 matches no Case, so only the counter changes.
    ''' </summary>
    Private Sub ritorno()

        ' The counter shows ult_eserc minus esercx. With ult_eserc at 6, esercx 1 shows 5 and
        ' esercx 6 shows 0. The Integer result is converted to text when assigned to the text
        ' property.
        MainForm.conta_es.text = ult_eserc - esercx


        ' Each Case calls the esercizio routine with the same number. That routine reads ne and
        ' sotto_es to pick its branch.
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
