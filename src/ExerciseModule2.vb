''' <summary>
''' Runs a four-exercise lesson on combinations, where ritorno reads esercx and calls one esercizio
''' sub, and that sub branches on ne and then on sotto_es. In phase ne = 1 an exercise lays out
''' target images and draggable pieces and passes the piece indices to att_spost_im. On step 4 it
''' snaps each piece onto a nearby target, records the type of piece on each target, and checks that
''' every expected pair of types sits on some target. A miss calls errore and sets sotto_es back to
''' 2, and a full match calls p_inizio(5, True). In phase ne = 2 it shows question cards and gives
''' the expected answers to attiva_scrivi. prep_int sets esercx, ne and sotto_es to 1 before
''' prep_intervento runs, and inizio either calls p_schermo or re-enters ritorno.
''' </summary>
Module ExerciseModule2
    ''' <summary>
    ''' First exercise: three trouser colors against two shirt colors, placed on six targets. ne
    ''' picks the drag phase (1) or the card phase (2), and sotto_es picks the step within that
    ''' phase.
    ''' </summary>
    Private Sub esercizio01()

        Select Case ne
            Case 1

                Select Case sotto_es
                    Case 1
                        Dim b, d As Object

                        ' Only the first memorizza result is tested: the whole scene below is
                        ' built only when it equals "inizio", so on any other result this step
                        ' adds nothing.
                        b = memorizza(, , , , , , , , , , , True)
                        d = memorizza(, , , , , , , , , , , , , True)

                        If b = "inizio" Then

                            Dim testo, spieg As Object
                            testo = "This golfer has 3 types of trousers and 2 types of shirts to choose from. In how many different ways can he get dressed? Find all the combinations by placing the clothes on his body. When you are done, press 'Enter'."
                            spieg = spieg_spost_im

                            p_cons8(testo, 120, 14, 12, 8, True, spieg)

                            Dim i, n_imm, a_imm, decr_imm, p_imm, g_imm As Object
                            decr_imm = New Double() {0.7}
                            n_imm = New Integer(0) {}
                            a_imm = New Integer() {221}
                            p_imm = New Boolean() {True}
                            Dim x_imm, y_imm As Object
                            ' The last two arguments, 1 and 6, match the six targets that the step
                            ' 4 check scans as pt(1) to pt(6).
                            x_imm = calc_posx(0, 90, 1, 6)
                            y_imm = calc_posy(250, 38, 1, 6)

                            p_im_ter(x_imm, y_imm, a_imm, decr_imm, n_imm, p_imm)

                            decr_imm = New Double() {0.8}
                            n_imm = New Integer(0) {}
                            ' Twelve pieces: two copies each of three codes, then three copies
                            ' each of two codes. This is the same pair and triple grouping that
                            ' the step 4 check uses when it turns b into a color.
                            a_imm = New Integer() {224, 224, 225, 225, 226, 226, 222, 222, 222, 223, 223, 223}
                            p_imm = New Boolean() {True}
                            ' Each piece has its own x, and copies of one code share a column;
                            ' y_imm gives a single value.
                            x_imm = New Integer() {50, 50, 150, 150, 250, 250, 350, 350, 350, 450, 450, 450}
                            y_imm = New Integer() {370}

                            ' Shifts every piece 20 to the right, so the first column ends at 50 +
                            ' 20 = 70 and the last at 450 + 20 = 470.
                            For a = 0 To 11
                                x_imm(a) = x_imm(a) + 20
                            Next a

                            p_im_ter(x_imm, y_imm, a_imm, decr_imm, n_imm, p_imm)

                            Dim n_butt As Object
                            ' Indices 7 to 18 are the twelve pieces; the check reads 7 to 12 as
                            ' y(b + 6) and 13 to 18 as y(b + 12) for b from 1 to 6.
                            n_butt = New Integer() {7, 8, 9, 10, 11, 12, 13, 14, 15, 16, 17, 18}

                            att_spost_im(n_butt)

                        End If

                    ' Steps 2 and 3 only pass the same twelve indices to att_spost_im again; a
                    ' failed check on step 4 sends sotto_es back to 2.
                    Case 2

                        Dim n_butt As Object
                        n_butt = New Integer() {7, 8, 9, 10, 11, 12, 13, 14, 15, 16, 17, 18}

                        att_spost_im(n_butt)

                    Case 3

                        Dim n_butt As Object
                        n_butt = New Integer() {7, 8, 9, 10, 11, 12, 13, 14, 15, 16, 17, 18}

                        att_spost_im(n_butt)

                    Case 4

                        Dim a1 As Object
                        ' The check runs only when memorizza returns "ok"; on any other value,
                        ' piece positions and the check arrays are left as they are.
                        a1 = memorizza(, , , , , , , , , , , True)

                        If a1 = "ok" Then

                            'variabili in cui memorizzare i dati per i controlli
                            Dim corr(6), corr_sposta(6), x, y As Object
                            ' x and y are both set from pt, so x(a) and y(a) reach the same
                            ' controls: x is used for the targets 1 to 6 and y for the pieces 7 to
                            ' 18. corr and corr_sposta are written only at indices 1 to 6, and
                            ' slot 0 is never used.
                            x = pt
                            y = pt

                            Dim x1, x2, y1, y2, diff1, diff2 As Object
                            ' Snap offsets from a target's top-left corner: the first group lands
                            ' at (30·rs, 72·rsh) and the second at (20·rs, 22·rsh). diff1 is the
                            ' tolerance on each axis, truncated by Int, so with rs = 1 it is 20.
                            x1 = 30 * rs
                            x2 = 72 * rsh
                            y1 = 20 * rs
                            y2 = 22 * rsh
                            diff1 = Int(20 * rs)

                            'pictureboxes
                            For b = 1 To 6

                                For a = 1 To 6

                                    ' A piece belongs to target a when both its Left and its Top
                                    ' are less than diff1 from the snap point. Example with rs =
                                    ' rsh = 1 and a target at (100, 200): the snap point is (130,
                                    ' 272). A piece at (145, 260) is 15 and 12 away, so it moves
                                    ' exactly to (130, 272). At (151, 260) it is 21 away and stays
                                    ' unassigned.
                                    If Math.Abs(y(b + 6).Left - (x(a).Left + x1)) < diff1 And Math.Abs(y(b + 6).Top - (x(a).Top + x2)) < diff1 Then

                                        y(b + 6).Left = x(a).Left + x1
                                        y(b + 6).Top = x(a).Top + x2
                                        ' Pieces come in pairs (b 1–2, 3–4, 5–6), and each pair
                                        ' writes one trouser color into corr(a). If a later piece
                                        ' also lands on target a, its color overwrites the earlier
                                        ' one.
                                        If b = 1 Or 2 = b Then corr(a) = "purple"
                                        If b = 3 Or 4 = b Then corr(a) = "blue"
                                        If b = 5 Or 6 = b Then corr(a) = "green"

                                        ' The search stops at the first target in range, so a
                                        ' piece near two targets is assigned only to the
                                        ' lower-numbered one.
                                        Exit For

                                    End If

                                Next a

                            Next b

                            For b = 1 To 6

                                For a = 1 To 6

                                    ' The second group, pt(13) to pt(18), is tested against the
                                    ' (y1, y2) snap point with the same tolerance diff1.
                                    If Math.Abs(y(b + 6 + 6).Left - (x(a).Left + y1)) < diff1 And Math.Abs(y(b + 6 + 6).Top - (x(a).Top + y2)) < diff1 Then

                                        y(b + 6 + 6).Left = x(a).Left + y1
                                        y(b + 6 + 6).Top = x(a).Top + y2
                                        ' BringToFront draws this piece above other controls,
                                        ' including a first-group piece already snapped to the
                                        ' same target.
                                        y(b + 6 + 6).BringToFront()
                                        ' Triples (b 1–3 and 4–6) give the two shirt colors stored
                                        ' in corr_sposta(a).
                                        If b = 1 Or 2 = b Or 3 = b Then corr_sposta(a) = "purple"
                                        If b = 4 Or 5 = b Or 6 = b Then corr_sposta(a) = "blue"

                                        Exit For

                                    End If

                                Next a

                            Next b

                            'controllo per vedere che l'alunno non abbia fatto corrispondere un camice a pantaloni sbagliati
                            Dim pant, cam, qta As Object
                            Dim test_qta As Boolean

                            ' pant(i) and cam(i) together list six distinct color pairs; pant is
                            ' compared with corr and cam with corr_sposta. Since the six pairs
                            ' differ and there are only six targets, finding all six means each
                            ' target holds a different pair.
                            pant = {"purple", "purple", "blue", "blue", "green", "green"}
                            cam = {"purple", "blue", "purple", "blue", "purple", "blue"}

                            'CICLO DI "QTA" PER TUTTI I CAMICI PER CONTROLLARE 1
                            For b = 1 To 6
                                ' For each expected pair, every target is searched, so the order
                                ' in which the pieces were placed does not matter.
                                test_qta = False
                                'CICLO DI "A" PER TUTTI I PANTALONI PER CONTROLLARE 2
                                For a = 1 To 6
                                    'condizione (CONTROLLO 3) che verifica se le "corrispondenze" corrispondono 
                                    If pant(b - 1) = corr(a) And cam(b - 1) = corr_sposta(a) Then
                                        test_qta = True
                                        Exit For
                                    End If
                                Next a
                                'condizione che verifica che la qta di camicie è corrispondente a 6
                                If test_qta = True Then qta = qta + 1
                                ' The loop stops at the first pair that no target holds, which
                                ' leaves qta below 6 and sends control to the failure branch.
                                If test_qta = False Then Exit For
                            Next b

                            ' Any shortfall calls errore and sets sotto_es to 2, the step that
                            ' hands the same pieces to att_spost_im again. A full count of 6 calls
                            ' p_inizio(5, True) instead.
                            If qta <> 6 Then
                                errore()
                                sotto_es = 2
                            End If

                            If qta = 6 Then p_inizio(5, True)

                        End If

                    ' Step 5 calls fine when memorizza returns "inizio".
                    Case 5

                        Dim bd As Object
                        bd = memorizza(, , , , , , , , , , , True)
                        If bd = "inizio" Then fine()

                End Select

            ' Question phase: three cards whose answers are checked through attiva_scrivi.
            Case 2

                Select Case sotto_es

                    Case 1

                        Dim p, d As Object
                        ' As in the drag phase, cards and answers are set up only when the first
                        ' memorizza call returns "inizio".
                        p = memorizza(, , , , , , , , , , , True)
                        d = memorizza(, , , , , , , , , , , , , True)

                        If p = "inizio" Then
                            Dim testo, spieg As Object
                            testo = "Answer the questions written on the cards."
                            spieg = spieg_scrivi_tab_t_3
                            p_cons8(testo, 120, 14, 12, 8, True, spieg)

                            Dim n_tx, a_tx, x_tx, y_tx, dim_tx, col_tx

                            'VISUALIZZIamo inoltre una tavola con le tre domande:
                            x_tx = New Integer() {400}
                            y_tx = New Integer() {30, 30, 50}

                            Dim pos_x, pos_y As Object
                            ' The count arguments 3 and 1 match the three strings in n_tx.
                            pos_x = calc_posx(80, 68, 3, 1)
                            pos_y = calc_posy(400, 38, 3, 1)

                            col_tx = New Drawing.Color() {Drawing.Color.Yellow}
                            n_tx = New String() {"How many types (colors) of trousers are there?   ",
                                                 "How many types (colors) of shirts are there?   ",
                                                 "How many combinations are there, that is, how many different ways can the golfer get dressed?   "
                                                }
                            dim_tx = New Integer() {12}

                            p_t_7_bis(y_tx, x_tx, pos_x, pos_y, n_tx, dim_tx, col_tx)


                            'inseriamo le risposte corrette
                            Dim n_tab, n_pos, risposte As Object
                            n_pos = New Integer() {1, 2, 3}
                            ' risposte(i) is the expected answer for the card at n_pos(i): 3
                            ' trouser types, 2 shirt types, and 3 × 2 = 6 combinations.
                            risposte = New String() {"3", "2", "6"}

                            attiva_scrivi.att_scrivi_tab_ucase_t_3(risposte, n_pos, tt, True)
                        End If
                    ' Every step after 1 calls att_scrivi_tab_ucase_t_3 with all arguments
                    ' omitted, so the answers, positions and tt are passed only on step 1.
                    Case Is > 1

                        attiva_scrivi.att_scrivi_tab_ucase_t_3(, , , )

                End Select

        End Select

    End Sub
    ''' <summary>
    ''' Second exercise: the same six-pair drag check as esercizio01, with the pieces laid out as a
    ''' table, a tighter snap tolerance, and seven question cards.
    ''' </summary>
    Private Sub esercizio02()
        Select Case ne
            Case 1

                Select Case sotto_es
                    Case 1
                        Dim b, d As Object

                        b = memorizza(, , , , , , , , , , , True)
                        d = memorizza(, , , , , , , , , , , , , True)

                        If b = "inizio" Then

                            Dim testo, spieg As Object
                            testo = "To make it easier to carry out the combinations, we build a table in which the rows and columns are equal in number to the shirts and the trousers. Make sure that each player receives the clothes found in their row and in their column."
                            spieg = spieg_spost_im

                            p_cons8(testo, 100, 12, 12, 8, True, spieg)

                            Dim i, n_imm, a_imm, decr_imm, p_imm, g_imm As Object
                            decr_imm = New Double() {0.7}
                            n_imm = New Integer(0) {}
                            a_imm = New Integer() {221}
                            p_imm = New Boolean() {True}
                            Dim x_imm, y_imm As Object
                            ' 2 × 3 = 6 targets, the count the step 4 check scans as pt(1) to
                            ' pt(6).
                            x_imm = calc_posx(70, 90, 2, 3)
                            y_imm = calc_posy(255, 130, 2, 3)

                            p_im_ter(x_imm, y_imm, a_imm, decr_imm, n_imm, p_imm)

                            decr_imm = New Double() {0.7}
                            n_imm = New Integer(0) {}
                            a_imm = New Integer() {224, 224, 225, 225, 226, 226}
                            p_imm = New Boolean() {True}
                            ' The six pieces coded in pairs are placed with calc2_posx and
                            ' calc2_posy, with 0 as the second y argument, unlike the other
                            ' groups.
                            x_imm = calc2_posx(90, 90, 2, 3)
                            y_imm = calc2_posy(450, 0, 2, 3)

                            p_im_ter(x_imm, y_imm, a_imm, decr_imm, n_imm, p_imm)

                            'pantalone

                            decr_imm = New Double() {0.7}
                            n_imm = New Integer(0) {}
                            ' Three copies each of two codes: the triples that the check maps to
                            ' its two second-group colors.
                            a_imm = New Integer() {222, 222, 222, 223, 223, 223}
                            p_imm = New Boolean() {True}
                            x_imm = calc_posx(20, 0, 2, 3)
                            y_imm = calc_posy(220, 130, 2, 3)

                            p_im_ter(x_imm, y_imm, a_imm, decr_imm, n_imm, p_imm)

                            'calcolatrice

                            decr_imm = New Double() {0.7}
                            n_imm = New Integer(0) {}
                            a_imm = New Integer() {227}
                            p_imm = New Boolean() {True}
                            x_imm = New Integer() {35}
                            y_imm = New Integer() {449}

                            p_im_ter(x_imm, y_imm, a_imm, decr_imm, n_imm, p_imm)


                            ' Raises pt(1) to pt(18), the targets and the pieces, above the other
                            ' controls.
                            For a = 1 To 18
                                pt(a).BringToFront()
                            Next a

                            ' pt(19), the first index past the 18 raised above, is disabled.
                            pt(19).Enabled = False

                            Dim n_butt As Object
                            n_butt = New Integer() {7, 8, 9, 10, 11, 12, 13, 14, 15, 16, 17, 18}

                            att_spost_im(n_butt)

                        End If

                    Case 2

                        Dim n_butt As Object
                        n_butt = New Integer() {7, 8, 9, 10, 11, 12, 13, 14, 15, 16, 17, 18}

                        att_spost_im(n_butt)

                    Case 3

                        Dim n_butt As Object
                        n_butt = New Integer() {7, 8, 9, 10, 11, 12, 13, 14, 15, 16, 17, 18}

                        att_spost_im(n_butt)

                    Case 4

                        Dim a1 As Object
                        a1 = memorizza(, , , , , , , , , , , True)

                        If a1 = "ok" Then

                            'variabili in cui memorizzare i dati per i controlli
                            Dim corr(6), corr_sposta(6), x, y As Object
                            x = pt
                            y = pt

                            Dim x1, x2, y1, y2, diff1, diff2 As Object
                            ' The offsets differ from esercizio01, and the tolerance is diff1 =
                            ' Int(10 * rs). With rs = 1, a piece must be under 10 away on each
                            ' axis (at most 9 whole units) where esercizio01 accepts under 20. The
                            ' placement, pairing and counting that follow match esercizio01 step
                            ' for step.
                            x1 = 33 * rs
                            x2 = 63 * rsh
                            y1 = 22 * rs
                            y2 = 19 * rsh
                            diff1 = Int(10 * rs)

                            'pictureboxes
                            For b = 1 To 6

                                For a = 1 To 6

                                    If Math.Abs(y(b + 6).Left - (x(a).Left + x1)) < diff1 And Math.Abs(y(b + 6).Top - (x(a).Top + x2)) < diff1 Then

                                        y(b + 6).Left = x(a).Left + x1
                                        y(b + 6).Top = x(a).Top + x2
                                        If b = 1 Or 2 = b Then corr(a) = "purple"
                                        If b = 3 Or 4 = b Then corr(a) = "blue"
                                        If b = 5 Or 6 = b Then corr(a) = "green"

                                        Exit For

                                    End If

                                Next a

                            Next b

                            For b = 1 To 6

                                For a = 1 To 6

                                    If Math.Abs(y(b + 6 + 6).Left - (x(a).Left + y1)) < diff1 And Math.Abs(y(b + 6 + 6).Top - (x(a).Top + y2)) < diff1 Then

                                        y(b + 6 + 6).Left = x(a).Left + y1
                                        y(b + 6 + 6).Top = x(a).Top + y2
                                        y(b + 6 + 6).BringToFront()
                                        If b = 1 Or 2 = b Or 3 = b Then corr_sposta(a) = "purple"
                                        If b = 4 Or 5 = b Or 6 = b Then corr_sposta(a) = "blue"

                                        Exit For

                                    End If

                                Next a

                            Next b

                            'controllo per vedere che l'alunno non abbia fatto corrispondere un camice a pantaloni sbagliati
                            Dim pant, cam, qta As Object
                            Dim test_qta As Boolean

                            ' The same six distinct pairs as esercizio01, so six matches over six
                            ' targets again means every target holds a different pair.
                            pant = {"purple", "purple", "blue", "blue", "green", "green"}
                            cam = {"purple", "blue", "purple", "blue", "purple", "blue"}

                            'CICLO DI "QTA" PER TUTTI I CAMICI PER CONTROLLARE 1
                            For b = 1 To 6
                                test_qta = False
                                'CICLO DI "A" PER TUTTI I PANTALONI PER CONTROLLARE 2
                                For a = 1 To 6
                                    'condizione (CONTROLLO 3) che verifica se le "corrispondenze" corrispondono 
                                    If pant(b - 1) = corr(a) And cam(b - 1) = corr_sposta(a) Then
                                        test_qta = True
                                        Exit For
                                    End If
                                Next a
                                'condizione che verifica che la qta di camicie è corrispondente a 6
                                If test_qta = True Then qta = qta + 1
                                If test_qta = False Then Exit For
                            Next b

                            ' A shortfall returns to step 2 through errore; all six found calls
                            ' p_inizio(5, True).
                            If qta <> 6 Then
                                errore()
                                sotto_es = 2
                            End If

                            If qta = 6 Then p_inizio(5, True)

                        End If

                    Case 5

                        Dim bd As Object
                        bd = memorizza(, , , , , , , , , , , True)
                        If bd = "inizio" Then fine()


                End Select

            Case 2

                Select Case sotto_es

                    Case 1

                        Dim p, d As Object
                        p = memorizza(, , , , , , , , , , , True)
                        d = memorizza(, , , , , , , , , , , , , True)

                        If p = "inizio" Then
                            Dim testo, spieg As Object
                            testo = "Answer the questions written on the cards."
                            spieg = spieg_scrivi_tab_t_3 'ASSEGNAzIONE della tabella di disegno
                            p_cons8(testo, 60, 14, 12, 8, True, spieg)
                            Dim n_tx, a_tx, x_tx, y_tx, dim_tx, col_tx
                            x_tx = New Integer() {220}
                            y_tx = New Integer() {50, 50, 50, 50, 70, 70, 70}

                            Dim pos_x, pos_y As Object
                            pos_x = calc_posx(335, 68, 7, 1)
                            pos_y = calc_posy(70, 74, 7, 1)

                            col_tx = New Drawing.Color() {Drawing.Color.Yellow}
                            ' The last two cards print the start of their answer: "A " comes
                            ' before "multiplication", and "3x" comes before the expected "2=6",
                            ' which together read 3x2=6.
                            n_tx = New String() {"How many types of trousers are there?   ",
                                                 "How many columns are there?   ",
                                                 "How many types of shirts are there?   ",
                                                 "How many rows are there?   ",
                                                 "How many combinations are there, that is, how many ways can the golfer get dressed?  ",
                                                 "Which operation is used to find the number of combinations?  A ",
                                                 "Write the operation with the result.  3x"
                                                }
                            ' dim_tx gives one value per card here; cards 5 and 6, the two longest
                            ' texts, get 10 instead of 12.
                            dim_tx = New Integer() {12, 12, 12, 12, 10, 10, 12}


                            p_t_7_bis(y_tx, x_tx, pos_x, pos_y, n_tx, dim_tx, col_tx)

                            'inseriamo le risposte corrette
                            Dim n_tab, n_pos, risposte As Object
                            ' The answers line up with n_pos 1 to 7: columns equal trouser types
                            ' (3), rows equal shirt types (2), and 3 × 2 = 6.
                            n_pos = New Integer() {1, 2, 3, 4, 5, 6, 7}
                            risposte = New String() {"3", "3", "2", "2", "6", "multiplication", "2=6"}

                            attiva_scrivi.att_scrivi_tab_ucase_t_3(risposte, n_pos, tt, True)

                        End If

                    Case Is > 1

                        attiva_scrivi.att_scrivi_tab_ucase_t_3(, , , )

                End Select

        End Select
    End Sub
    ''' <summary>
    ''' Third exercise: four façade colors against two roof colors on eight targets, so the check
    ''' needs all 8 pairs.
    ''' </summary>
    Private Sub esercizio03()
        Select Case ne
            Case 1

                Select Case sotto_es
                    Case 1
                        Dim b, d As Object

                        b = memorizza(, , , , , , , , , , , True)
                        d = memorizza(, , , , , , , , , , , , , True)

                        If b = "inizio" Then

                            Dim testo, spieg As Object
                            testo = "With 4 types of façades and 2 types of roofs, how many different little houses can I build? Carry out all the combinations."
                            spieg = spieg_spost_im

                            p_cons8(testo, 100, 12, 12, 8, True, spieg)

                            Dim i, n_imm, a_imm, decr_imm, p_imm, g_imm As Object
                            decr_imm = New Double() {0.6}
                            n_imm = New Integer(0) {}
                            a_imm = New Integer() {229}
                            p_imm = New Boolean() {True}
                            Dim x_imm, y_imm As Object
                            ' 2 × 4 = 8 targets, scanned by the check as pt(1) to pt(8).
                            x_imm = calc_posx(154, 95, 2, 4)
                            y_imm = calc_posy(200, 95, 2, 4)

                            p_im_ter(x_imm, y_imm, a_imm, decr_imm, n_imm, p_imm)

                            decr_imm = New Double() {0.6}
                            n_imm = New Integer(0) {}
                            ' pt(9) to pt(16): two copies each of four codes, matching the façade
                            ' pairs b 1–2, 3–4, 5–6 and 7–8 in the check.
                            a_imm = New Integer() {230, 230, 231, 231, 232, 232, 233, 233}
                            p_imm = New Boolean() {True}
                            x_imm = calc2_posx(165, 95, 2, 4)
                            y_imm = calc2_posy(360, 0, 2, 4)

                            p_im_ter(x_imm, y_imm, a_imm, decr_imm, n_imm, p_imm)

                            decr_imm = New Double() {0.6}
                            n_imm = New Integer(0) {}
                            ' pt(17) to pt(24): four copies each of two codes, matching the roof
                            ' groups b 1–4 and 5–8.
                            a_imm = New Integer() {234, 234, 234, 234, 235, 235, 235, 235}
                            p_imm = New Boolean() {True}
                            x_imm = calc_posx(55, 0, 2, 4)
                            y_imm = calc_posy(170, 100, 2, 4)

                            p_im_ter(x_imm, y_imm, a_imm, decr_imm, n_imm, p_imm)

                            'calcolatrice

                            decr_imm = New Double() {0.7}
                            n_imm = New Integer(0) {}
                            a_imm = New Integer() {228}
                            p_imm = New Boolean() {True}
                            x_imm = New Integer() {68}
                            y_imm = New Integer() {363}

                            p_im_ter(x_imm, y_imm, a_imm, decr_imm, n_imm, p_imm)

                            ' pt(25), the first index past the 24 raised to the front below, is
                            ' disabled.
                            pt(25).Enabled = False

                            For a = 1 To 24
                                pt(a).BringToFront()
                            Next a

                            Dim n_butt As Object
                            ' Indices 9 to 24 are the sixteen pieces that the check reads as y(b +
                            ' 8) and y(b + 16).
                            n_butt = New Integer() {9, 10, 11, 12, 13, 14, 15, 16, 17, 18, 19, 20, 21, 22, 23, 24}

                            att_spost_im(n_butt)

                        End If

                    Case 2

                        Dim n_butt As Object
                        n_butt = New Integer() {9, 10, 11, 12, 13, 14, 15, 16, 17, 18, 19, 20, 21, 22, 23, 24}

                        att_spost_im(n_butt)

                    Case 3

                        Dim n_butt As Object
                        n_butt = New Integer() {9, 10, 11, 12, 13, 14, 15, 16, 17, 18, 19, 20, 21, 22, 23, 24}

                        att_spost_im(n_butt)

                    Case 4

                        Dim a1 As Object
                        a1 = memorizza(, , , , , , , , , , , True)

                        If a1 = "ok" Then

                            'variabili in cui memorizzare i dati per i controlli
                            Dim corr(8), corr_sposta(8), x, y As Object
                            ' corr and corr_sposta run 0 to 8, and only indices 1 to 8 are
                            ' written, one per target.
                            x = pt
                            y = pt

                            Dim x1, x2, y1, y2, diff1, diff2 As Object
                            ' Façades snap at (8·rs, 32·rs) from a target's corner. Roofs use a
                            ' zero offset, so they land on the corner itself. With rs = 1 the
                            ' tolerance is 20 on each axis.
                            x1 = 8 * rs
                            x2 = 32 * rs
                            y1 = 0 * rs
                            y2 = 0 * rs
                            diff1 = Int(20 * rs)

                            'pictureboxes
                            For b = 1 To 8

                                For a = 1 To 8

                                    If Math.Abs(y(b + 8).Left - (x(a).Left + x1)) < diff1 And Math.Abs(y(b + 8).Top - (x(a).Top + x2)) < diff1 Then

                                        y(b + 8).Left = x(a).Left + x1
                                        y(b + 8).Top = x(a).Top + x2
                                        ' Façade color follows b in pairs, and a later piece on
                                        ' the same target replaces the earlier color.
                                        If b = 1 Or 2 = b Then corr(a) = "light blue"
                                        If b = 3 Or 4 = b Then corr(a) = "pink"
                                        If b = 5 Or 6 = b Then corr(a) = "green"
                                        If b = 7 Or 8 = b Then corr(a) = "orange"

                                        Exit For

                                    End If

                                Next a

                            Next b

                            For b = 1 To 8

                                For a = 1 To 8

                                    If Math.Abs(y(b + 8 + 8).Left - (x(a).Left + y1)) < diff1 And Math.Abs(y(b + 8 + 8).Top - (x(a).Top + y2)) < diff1 Then

                                        y(b + 8 + 8).Left = x(a).Left + y1
                                        y(b + 8 + 8).Top = x(a).Top + y2
                                        y(b + 8 + 8).BringToFront()
                                        ' Roof color follows b in fours: 1 to 4 yellow, 5 to 8
                                        ' red.
                                        If b = 1 Or 2 = b Or 3 = b Or 4 = b Then corr_sposta(a) = "yellow"
                                        If b = 5 Or 6 = b Or 7 = b Or 8 = b Then corr_sposta(a) = "red"

                                        Exit For

                                    End If

                                Next a

                            Next b

                            'controllo per vedere che l'alunno non abbia fatto corrispondere un camice a pantaloni sbagliati
                            Dim pant, cam, qta As Object
                            Dim test_qta As Boolean

                            ' The eight façade and roof pairs are all distinct, so eight matches
                            ' over eight targets means every target holds a different pair.
                            pant = {"light blue", "light blue", "pink", "pink", "green", "green", "orange", "orange"}
                            cam = {"yellow", "red", "yellow", "red", "yellow", "red", "yellow", "red"}

                            'CICLO DI "QTA" PER TUTTI I CAMICI PER CONTROLLARE 1
                            For b = 1 To 8
                                test_qta = False
                                'CICLO DI "A" PER TUTTI I PANTALONI PER CONTROLLARE 2
                                For a = 1 To 8
                                    'condizione (CONTROLLO 3) che verifica se le "corrispondenze" corrispondono 
                                    If pant(b - 1) = corr(a) And cam(b - 1) = corr_sposta(a) Then
                                        test_qta = True
                                        Exit For
                                    End If
                                Next a
                                If test_qta = True Then qta = qta + 1
                                If test_qta = False Then Exit For
                            Next b

                            ' Fewer than 8 matches calls errore and returns to step 2; exactly 8
                            ' calls p_inizio(5, True).
                            If qta <> 8 Then
                                errore()
                                sotto_es = 2
                            End If

                            If qta = 8 Then p_inizio(5, True)

                        End If

                    Case 5

                        Dim bd As Object
                        bd = memorizza(, , , , , , , , , , , True)
                        If bd = "inizio" Then fine()

                End Select

            Case 2

                Select Case sotto_es

                    Case 1

                        Dim p, d As Object
                        p = memorizza(, , , , , , , , , , , True)
                        d = memorizza(, , , , , , , , , , , , , True)

                        If p = "inizio" Then
                            Dim testo, spieg As Object
                            testo = "Answer the questions written on the cards."
                            spieg = spieg_scrivi_tab_t_3 'ASSEGNAzIONE della tabella di disegno
                            p_cons8(testo, 60, 14, 12, 8, True, spieg)


                            Dim n_tx, a_tx, x_tx, y_tx, dim_tx, col_tx
                            x_tx = New Integer() {550}
                            y_tx = New Integer() {30}

                            Dim pos_x, pos_y As Object
                            pos_x = calc_posx(5, 68, 4, 1)
                            pos_y = calc_posy(390, 50, 4, 1)

                            col_tx = New Drawing.Color() {Drawing.Color.Yellow}
                            ' The last card ends with "4", and the expected answer "x2=8"
                            ' completes it as 4x2=8.
                            n_tx = New String() {"How many types of façades are there?   ",
                                                 "How many types of roofs are there?   ",
                                                 "How many total combinations are there?   ",
                                                 "Complete the operation that must be done.  4"
                                                }
                            dim_tx = New Integer() {14}


                            p_t_7_bis(y_tx, x_tx, pos_x, pos_y, n_tx, dim_tx, col_tx)

                            'inseriamo le risposte corrette
                            Dim n_tab, n_pos, risposte As Object
                            n_pos = New Integer() {1, 2, 3, 4}
                            ' 4 façade types, 2 roof types, and 4 × 2 = 8 combinations.
                            risposte = New String() {"4", "2", "8", "x2=8"}

                            attiva_scrivi.att_scrivi_tab_ucase_t_3(risposte, n_pos, tt, True)

                        End If
                    Case Is > 1

                        attiva_scrivi.att_scrivi_tab_ucase_t_3(, , , )

                End Select

        End Select
    End Sub
    ''' <summary>
    ''' Fourth exercise: four ribbon types against three medal types on twelve targets; the check
    ''' takes its group sizes from local counts.
    ''' </summary>
    Private Sub esercizio04()
        Select Case ne
            Case 1

                Select Case sotto_es
                    Case 1
                        Dim b, d As Object

                        b = memorizza(, , , , , , , , , , , True)
                        d = memorizza(, , , , , , , , , , , , , True)

                        If b = "inizio" Then

                            Dim testo, spieg As Object
                            testo = "With 4 types of ribbons and 3 types of medals, how many different badges can I build? Carry out all the combinations."
                            spieg = spieg_spost_im

                            p_cons8(testo, 95, 12, 12, 8, True, spieg)

                            Dim i, n_imm, a_imm, decr_imm, p_imm, g_imm As Object
                            decr_imm = New Double() {0.6}
                            n_imm = New Integer(0) {}
                            a_imm = New Integer() {237}
                            p_imm = New Boolean() {True}
                            Dim x_imm, y_imm As Object
                            ' 3 × 4 = 12 targets, scanned by the check as pt(1) to pt(12).
                            x_imm = calc_posx(146, 84, 3, 4)
                            y_imm = calc_posy(188, 92, 3, 4)

                            p_im_ter(x_imm, y_imm, a_imm, decr_imm, n_imm, p_imm)

                            decr_imm = New Double() {0.6}
                            n_imm = New Integer(0) {}
                            ' pt(13) to pt(24): three copies each of four codes, matching the
                            ' ribbon triples that the check labels a to d.
                            a_imm = New Integer() {238, 238, 238, 239, 239, 239, 240, 240, 240, 241, 241, 241}
                            p_imm = New Boolean() {True}
                            x_imm = calc2_posx(144, 84, 3, 4)
                            y_imm = calc2_posy(450, 0, 3, 4)

                            p_im_ter(x_imm, y_imm, a_imm, decr_imm, n_imm, p_imm)

                            decr_imm = New Double() {0.6}
                            n_imm = New Integer(0) {}
                            ' pt(25) to pt(36): four copies each of three codes, matching the
                            ' medal groups labelled a to c.
                            a_imm = New Integer() {242, 242, 242, 242, 243, 243, 243, 243, 244, 244, 244, 244}
                            p_imm = New Boolean() {True}
                            x_imm = calc_posx(65, 0, 3, 4)
                            y_imm = calc_posy(160, 92, 3, 4)

                            p_im_ter(x_imm, y_imm, a_imm, decr_imm, n_imm, p_imm)

                            'calcolatrice

                            decr_imm = New Double() {0.6}
                            n_imm = New Integer(0) {}
                            a_imm = New Integer() {236}
                            p_imm = New Boolean() {True}
                            x_imm = New Integer() {80}
                            y_imm = New Integer() {430}

                            p_im_ter(x_imm, y_imm, a_imm, decr_imm, n_imm, p_imm)

                            ' Raises all 36 targets and pieces; no index is disabled in this
                            ' exercise.
                            For a = 1 To 36
                                pt(a).bringtofront()
                            Next a

                            Dim n_butt As Object
                            n_butt = New Integer() {13, 14, 15, 16, 17, 18, 19, 20, 21, 22, 23, 24, 25, 26, 27, 28, 29, 30, 31, 32, 33, 34, 35, 36}

                            att_spost_im(n_butt)

                        End If

                    Case 2

                        Dim n_butt As Object
                        n_butt = New Integer() {13, 14, 15, 16, 17, 18, 19, 20, 21, 22, 23, 24, 25, 26, 27, 28, 29, 30, 31, 32, 33, 34, 35, 36}

                        att_spost_im(n_butt)

                    Case 3

                        Dim n_butt As Object
                        n_butt = New Integer() {13, 14, 15, 16, 17, 18, 19, 20, 21, 22, 23, 24, 25, 26, 27, 28, 29, 30, 31, 32, 33, 34, 35, 36}

                        att_spost_im(n_butt)

                    Case 4

                        Dim a1 As Object
                        a1 = memorizza(, , , , , , , , , , , True)

                        If a1 = "ok" Then

                            'variabili in cui memorizzare i dati per i controlli
                            Dim x As Object = 4
                            ' Here x = 4 and y = 3 are counts, not control aliases; z and k take
                            ' that role, both set from pt. x * y = 12 sizes corr and corr_sposta
                            ' (0 to 12) and bounds every loop.
                            Dim y As Object = 3

                            Dim corr(x * y), corr_sposta(x * y), z, k As Object
                            z = pt
                            k = pt

                            Dim x1, x2, y1, y2, diff1, diff2 As Object
                            ' Ribbons snap 22·rs below a target's corner, and medals snap 5·rs to
                            ' the right of it. The tolerance is Int(20 * rs).
                            x1 = 0 * rs
                            x2 = 22 * rs
                            y1 = 5 * rs
                            y2 = 0 * rs
                            diff1 = Int(20 * rs)

                            'pictureboxes
                            For b = 1 To x * y

                                For a = 1 To x * y

                                    ' Piece b is k(b + 12), so ribbons are pt(13) to pt(24) and
                                    ' medals k(b + 24), pt(25) to pt(36); the 12 and 24 are
                                    ' literals that equal x * y and 2 · x * y here.
                                    If Math.Abs(k(b + 12).left - (z(a).left + x1)) < diff1 And Math.Abs(k(b + 12).top - (z(a).top + x2)) < diff1 Then

                                        k(b + 12).left = z(a).left + x1
                                        k(b + 12).top = z(a).top + x2
                                        ' Ribbon label follows b in threes: 1–3 a, 4–6 b, 7–9 c,
                                        ' 10–12 d.
                                        If b = 1 Or 2 = b Or 3 = b Then corr(a) = "a"
                                        If b = 4 Or 5 = b Or 6 = b Then corr(a) = "b"
                                        If b = 7 Or 8 = b Or 9 = b Then corr(a) = "c"
                                        If b = 10 Or 11 = b Or 12 = b Then corr(a) = "d"

                                        Exit For

                                    End If

                                Next a

                            Next b

                            For b = 1 To x * y

                                For a = 1 To x * y

                                    If Math.Abs(k(b + 12 + 12).left - (z(a).left + y1)) < diff1 And Math.Abs(k(b + 12 + 12).top - (z(a).top + y2)) < diff1 Then

                                        k(b + 12 + 12).left = z(a).left + y1
                                        k(b + 12 + 12).top = z(a).top + y2
                                        k(b + 12 + 12).BringToFront()
                                        ' Medal label follows b in fours: 1–4 a, 5–8 b, 9–12 c.
                                        If b = 1 Or 2 = b Or 3 = b Or 4 = b Then corr_sposta(a) = "a"
                                        If b = 5 Or 6 = b Or 7 = b Or 8 = b Then corr_sposta(a) = "b"
                                        If b = 9 Or 10 = b Or 11 = b Or 12 = b Then corr_sposta(a) = "c"

                                        Exit For

                                    End If

                                Next a

                            Next b

                            'controllo per vedere che l'alunno non abbia fatto corrispondere un camice a pantaloni sbagliati
                            Dim pant, cam, qta As Object
                            Dim test_qta As Boolean

                            ' Twelve distinct label pairs, each of a to d with each of a to c, so
                            ' twelve matches cover every target once.
                            pant = {"a", "a", "a", "b", "b", "b", "c", "c", "c", "d", "d", "d"}
                            cam = {"a", "b", "c", "a", "b", "c", "a", "b", "c", "a", "b", "c"}

                            'CICLO DI "QTA" PER TUTTI I CAMICI PER CONTROLLARE 1
                            For b = 1 To x * y
                                test_qta = False
                                'CICLO DI "A" PER TUTTI I PANTALONI PER CONTROLLARE 2
                                For a = 1 To x * y
                                    'condizione (CONTROLLO 3) che verifica se le "corrispondenze" corrispondono 
                                    If pant(b - 1) = corr(a) And cam(b - 1) = corr_sposta(a) Then
                                        test_qta = True
                                        Exit For
                                    End If
                                Next a
                                If test_qta = True Then qta = qta + 1
                                If test_qta = False Then Exit For
                            Next b

                            ' All 12 pairs must be found; fewer calls errore and returns to step
                            ' 2.
                            If qta <> 12 Then
                                errore()
                                sotto_es = 2
                            End If

                            If qta = 12 Then p_inizio(5, True)

                        End If

                    Case 5

                        Dim bd As Object
                        bd = memorizza(, , , , , , , , , , , True)
                        If bd = "inizio" Then fine()

                End Select

            Case 2

                Select Case sotto_es

                    Case 1

                        Dim p, d As Object
                        p = memorizza(, , , , , , , , , , , True)
                        d = memorizza(, , , , , , , , , , , , , True)

                        If p = "inizio" Then
                            Dim testo, spieg As Object
                            testo = "Answer the questions written on the cards."
                            spieg = spieg_scrivi_tab_t_3 'ASSEGNAzIONE della tabella di disegno
                            p_cons8(testo, 60, 14, 12, 8, True, spieg)


                            Dim n_tx, a_tx, x_tx, y_tx, dim_tx, col_tx
                            x_tx = New Integer() {550}
                            y_tx = New Integer() {30}

                            Dim pos_x, pos_y As Object
                            pos_x = calc_posx(5, 68, 4, 1)
                            pos_y = calc_posy(390, 50, 4, 1)

                            col_tx = New Drawing.Color() {Drawing.Color.Yellow}
                            n_tx = New String() {"How many types of ribbons are there?   ",
                                                 "How many types of medals are there?   ",
                                                 "How many total combinations are there?   ",
                                                 "Complete the operation that must be done.  4"
                                                }
                            dim_tx = New Integer() {14}


                            p_t_7_bis(y_tx, x_tx, pos_x, pos_y, n_tx, dim_tx, col_tx)

                            'inseriamo le risposte corrette
                            Dim n_tab, n_pos, risposte As Object
                            n_pos = New Integer() {1, 2, 3, 4}
                            ' 4 ribbon types, 3 medal types, and 4 × 3 = 12; "x3=12" completes the
                            ' printed "4" as 4x3=12.
                            risposte = New String() {"4", "3", "12", "x3=12"}

                            attiva_scrivi.att_scrivi_tab_ucase_t_3(risposte, n_pos, tt, True)

                        End If
                    Case Is > 1

                        attiva_scrivi.att_scrivi_tab_ucase_t_3(, , , )

                End Select
        End Select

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
    ''' When MainForm.rit is hidden, only p_schermo runs. When it is shown, n_intervento is set to
    ''' 0, scarica_tutto runs, and ritorno dispatches the current exercise again.
    ''' </summary>
    Public Sub inizio()
        Dim condizione01 As Boolean
        ' condizione01 is always True, so the ElseIf fires exactly when rit.Visible is True;
        ' together the two branches cover both Boolean values.
        condizione01 = True

        If MainForm.rit.Visible = False Then
            p_schermo()

        ElseIf MainForm.rit.Visible = condizione01 Then
            n_intervento = 0
            scarica_tutto()
            ritorno()
        End If
    End Sub

    ''' <summary>
    ''' Sets the module's globals to the start of the first exercise, then hands over to
    ''' prep_intervento.
    ''' </summary>
    Public Sub prep_int()

        ' Entries 1 to 4 get 2 and entries 5 to 12 get 0; ult_eserc = 4 matches the last entry set
        ' to 2.
        eserc(1) = 2
        eserc(2) = 2
        eserc(3) = 2
        eserc(4) = 2
        eserc(5) = 0
        eserc(6) = 0
        eserc(7) = 0
        eserc(8) = 0
        eserc(9) = 0
        eserc(10) = 0
        eserc(11) = 0
        eserc(12) = 0

        ult_eserc = 4

        ' Exercise 1, phase 1, step 1: with these values, ritorno enters the branch of esercizio01
        ' that builds the first drag scene.
        esercx = 1
        ne = 1
        sotto_es = 1
        sotto_sotto_es = 1

        numi = 0

        prep_intervento()

    End Sub

    ''' <summary>
    ''' Public entry so code outside the module can run the private ritorno dispatch.
    ''' </summary>
    Public Sub ritorno_int()

        ritorno()

    End Sub

    Private Sub ritorno()

        ' Shows how many exercises come after the current one: with ult_eserc = 4 and esercx = 1
        ' it shows 3, and on exercise 4 it shows 0.
        MainForm.conta_es.text = ult_eserc - esercx

        ' Only esercx values 1 to 4 reach subs with statements, and a value outside 1 to 12
        ' matches no case, so nothing runs.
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
