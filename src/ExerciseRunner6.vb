''' <summary>
''' Runs a fixed sequence of volume-conversion exercises on liters, decaliters and hectoliters,
''' drawing each screen with shared preparation helpers and then enabling the matching answer
''' interaction. prep_int seeds the shared counters and registers four exercises of two steps each.
''' inizio and ritorno_int lead into ritorno, which updates the remaining-exercise label and
''' dispatches on esercx. Each exerciseNN branches on the shared ne (step) and sotto_es (sub-step).
''' On sub-step 1 it builds the whole screen only when memorizza returns "inizio". Later sub-steps
''' only re-enable the interaction.
''' </summary>
Module ExerciseRunner6
    ''' <summary>
    ''' First exercise. Step 1 shows a container and bottles and enables pouring. Step 2 asks four
    ''' written questions about liters and decaliters.
    ''' </summary>
    Private Sub esercizio01()
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        Dim q As Object
                        ' memorizza is called with only its twelfth optional argument set. Its
                        ' result decides whether the screen must be built from scratch.
                        q = GameHelpers.memorizza(, , , , , , , , , , , True)
                        Dim q2 As Object
                        q2 = GameHelpers.memorizza(, , , , , , , , , , , , , True)
                        ' The prompt, shapes and interaction are created only when the result is
                        ' "inizio". Any other value leaves the current screen as it is.
                        If q = "inizio" Then
                            'domanda
                            Dim testo As Object
                            testo = "These bottles have a capacity of one liter. Pour the contents of the bottles into the large container by clicking on the bottles."
                            Dim tab_coll As Object
                            tab_coll = ""
                            ' The empty tab_coll means no extra explanation text is passed here,
                            ' unlike the steps that pass prep_testo.spieg_scrivi_tab_mezzo_t_6.
                            prep_cons.p_cons8(testo, 100, 14, 12, 8, True, tab_coll, 3)
                            'recipiente vuoto
                            Dim left As Object
                            ' The empty container is placed at left 90 and top 360, is 80 wide and
                            ' 200 high, and is drawn with a 3-pixel black outline through
                            ' p_recip1.
                            left = 90
                            Dim top As Object
                            top = 360
                            Dim width As Object
                            width = 80
                            Dim height As Object
                            height = 200
                            Dim lw As Object
                            lw = 3
                            Dim colore As Object
                            colore = Color.Black
                            prep_recip.p_recip1(left, top, width, height, lw, colore)
                            'bottiglia 1
                            Dim fig As Object
                            ' fig and pos are wrapped as one-element integer arrays because
                            ' p_recip2 takes them as arrays, not plain numbers.
                            fig = New Integer() {245}
                            Dim pos As Object
                            pos = New Integer() {246}
                            prep_recip.p_recip2(200, 240, 5, 2, 0.5, fig, pos, 70, 150)
                            ' Pouring is enabled for the ten indices 1 through 10. The same call
                            ' is repeated unchanged for sotto_es greater than 1.
                            prep_recip.att_travaso(New Integer() {1, 2, 3, 4, 5, 6, 7, 8, 9, 10}, True)
                        End If
                    Case Is > 1
                        ' Later sub-steps skip all drawing and only re-enable pouring with the
                        ' same arguments.
                        prep_recip.att_travaso(New Integer() {1, 2, 3, 4, 5, 6, 7, 8, 9, 10}, True)
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        Dim q As Object
                        ' Step 2 reuses the same "inizio" test, but makes only the single
                        ' memorizza call.
                        q = GameHelpers.memorizza(, , , , , , , , , , , True)
                        If q = "inizio" Then
                            'domanda
                            Dim testo As Object
                            testo = "Answer the questions."
                            Dim tab_coll As Object
                            ' tab_coll takes the shared explanation text from prep_testo.
                            ' Exercises 2 and 4 pass the same text for their answer tables.
                            tab_coll = prep_testo.spieg_scrivi_tab_mezzo_t_6
                            prep_cons.p_cons3(testo, tab_coll, 2)
                            'testo
                            Dim ris As Object
                            ris = New Integer() {550}
                            Dim rig As Object
                            ' rig holds one value per question, four in all, matching the four
                            ' strings in tu. ris holds a single value, 550.
                            rig = New Integer() {48, 30, 30, 30}
                            Dim x As Object
                            x = GameHelpers.calc_posx(5, 68, 4, 1)
                            Dim y As Object
                            y = GameHelpers.calc_posy(395, 50, 4, 1)
                            Dim tc As Object
                            tc = New Color() {Color.Yellow}
                            Dim tu As Object
                            ' The first question ends with "A " so the typed answer follows
                            ' straight after it on the same line.
                            tu = New String() {"What is the capacity of the large container (one liter, one decaliter, one hectoliter)? A ", "How many liters are needed to make one decaliter?", "How many liters are needed to make 2 decaliters?", "How many liters are needed to make 4 decaliters?"}
                            Dim fs As Object
                            fs = New Integer() {12}
                            prep_tx.p_t_7_bis(rig, ris, x, y, tu, fs, tc)
                            'tab
                            Dim riga As Object
                            ' Expected answers in row order: "decaliter" for the container, then
                            ' 10, 20 and 40 liters (2 × 10 = 20, 4 × 10 = 40). tabOb lists the
                            ' rows 1 to 4 that accept input.
                            riga = New String() {"decaliter", "10", "20", "40"}
                            Dim tabOb As Object
                            tabOb = New Integer() {1, 2, 3, 4}
                            ' No local tt exists in this branch, so tt resolves to the outer
                            ' shared variable. Exercises 2 and 4 write variabili_public.tt instead
                            ' because they declare a local tt.
                            attiva_scrivi.att_scrivi_tab_ucase_t_3(riga, tabOb, tt, True)
                        End If
                    Case Is > 1
                        ' Later sub-steps call the table activation with zeros in every position.
                        ' They do not resend the answers set up on sub-step 1.
                        attiva_scrivi.att_scrivi_tab_ucase_t_3(0, 0, 0, 0)
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Second exercise. Step 1 is a table of eight decaliter-to-liter equivalences. Step 2 is a
    ''' two-choice question about the operation used.
    ''' </summary>
    Private Sub esercizio02()
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        Dim q As Object
                        q = GameHelpers.memorizza(, , , , , , , , , , , True)
                        Dim q2 As Object
                        q2 = GameHelpers.memorizza(, , , , , , , , , , , , , True)
                        If q = "inizio" Then
                            'domanda
                            Dim testo As Object
                            testo = "Remember that one decaliter equals 10 liters and complete the following equivalences. (The first one is already done.)"
                            Dim tab_coll As Object
                            tab_coll = prep_testo.spieg_scrivi_tab_mezzo_t_6
                            ' Unlike most prompts, this one passes 1 as the last argument and 80
                            ' as the second.
                            prep_cons.p_cons8(testo, 80, 16, 12, 8, True, tab_coll, 1)
                            'testo
                            Dim r1 As Object
                            ' Row 1 is a solved example. The ".." in rows 2 to 8 marks where the
                            ' learner writes the liters.
                            r1 = "1 dal equals 10 l"
                            Dim r2 As Object
                            r2 = "3 dal equal .. l"
                            Dim r3 As Object
                            r3 = "8 dal equal .. l"
                            Dim r4 As Object
                            r4 = "10 dal equal .. l"
                            Dim r5 As Object
                            r5 = "11 dal equal .. l"
                            Dim r6 As Object
                            r6 = "12 dal = .. l"
                            Dim r7 As Object
                            r7 = "17 dal = .. l"
                            Dim r8 As Object
                            r8 = "25 dal = .. l"
                            Dim tr As Object
                            tr = New Color() {Color.Black}
                            Dim tfont As Object
                            ' The font size 16 is multiplied by rsh, so the text scales with the
                            ' shared factor used for all sized fonts here.
                            tfont = New System.Drawing.Font() {New System.Drawing.Font("courier new", 16 * rsh, FontStyle.Bold)}
                            Dim tl As Object
                            tl = New Integer() {450}
                            Dim tt As Object
                            tt = New Integer() {30}
                            Dim tx As Object
                            ' The eight rows get positions from calc_posx and calc_posy, with 8 as
                            ' the row count. Exercise 4 uses the same layout values.
                            tx = GameHelpers.calc_posx(50, 68, 8, 1)
                            Dim ty As Object
                            ty = GameHelpers.calc_posy(100, 45, 8, 1)
                            Dim tc As Object
                            tc = New Color() {Color.Yellow}
                            Dim tr1 As Object
                            ' The eight row strings go to p_t together as one Object array,
                            ' alongside one-element arrays for width, height, colors and font.
                            tr1 = New Object() {r1, r2, r3, r4, r5, r6, r7, r8}
                            prep_tx.p_t(tt, tl, tr1, tx, ty, tc, tr, tfont)
                            'tab
                            Dim riga As Object
                            ' Answers are the decaliters times 10: 3 → 30, 8 → 80, 10 → 100, 11 →
                            ' 110, 12 → 120, 17 → 170, 25 → 250. tabOb starts at 2 because row 1
                            ' is already filled in.
                            riga = New String() {"30", "80", "100", "110", "120", "170", "250"}
                            Dim tabOb As Object
                            tabOb = New Integer() {2, 3, 4, 5, 6, 7, 8}
                            Dim uml As Object
                            ' uml and lung each have seven entries, one per answer. All three
                            ' arrays must stay the same length as riga.
                            uml = New String() {" l", " l", " l", " l", " l", " l", " l"}
                            Dim lung As Object
                            lung = New Integer() {2, 2, 2, 2, 2, 2, 2}
                            ' The shared tt is named through variabili_public explicitly because
                            ' the local tt above (value {30}) would otherwise shadow it.
                            attiva_scrivi.att_scrivi_tab_mezzo_t_6(riga, tabOb, variabili_public.tt, uml, lung, True)
                        End If
                    Case Is > 1
                        ' Later sub-steps re-enable the table with zeros in all six positions.
                        attiva_scrivi.att_scrivi_tab_mezzo_t_6(0, 0, 0, 0, 0, 0)
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        Dim q2 As Object
                        ' This step's memorizza result is held in q2. It is tested for "inizio"
                        ' just as q is elsewhere.
                        q2 = GameHelpers.memorizza(, , , , , , , , , , , True)
                        If q2 = "inizio" Then
                            'domanda
                            Dim testo As Object
                            testo = "I REFLECT: what operation did I use to perform a conversion between decaliters and liters? Choose the correct answer."
                            Dim tab_coll As Object
                            tab_coll = ""
                            prep_cons.p_cons8(testo, 90, 16, 12, 8, True, tab_coll, 3)
                            'risp
                            Dim risp As Object
                            risp = New Integer() {400}
                            Dim riga As Object
                            riga = New Integer() {60}
                            Dim tx As Object
                            ' Two options are laid out with 2 as the count for both calc_posx and
                            ' calc_posy. riga and risp each hold a single entry.
                            tx = GameHelpers.calc_posx(80, 180, 2, 1)
                            Dim ty As Object
                            ty = GameHelpers.calc_posy(450, 60, 2, 1)
                            Dim tu As Object
                            tu = New String() {"I always multiplied by 10.", "I always multiplied by 100."}
                            Dim fs As Object
                            fs = 18
                            prep_cb.p_c_6(riga, risp, tx, ty, fs, tu)
                            ' The correct choice is option 1, "multiplied by 10", since decaliters
                            ' were turned into liters with ×10. Later sub-steps pass the same
                            ' index.
                            att_risp.att_risposte_c(New Integer() {1}, True)
                        End If
                    Case Is > 1
                        att_risp.att_risposte_c(New Integer() {1}, True)
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Third exercise. Step 1 fills a large container from a bottle while a label shows the liters.
    ''' Step 2 asks four questions about hectoliters.
    ''' </summary>
    Private Sub esercizio03()
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        Dim q As Object
                        q = GameHelpers.memorizza(, , , , , , , , , , , True)
                        Dim q2 As Object
                        q2 = GameHelpers.memorizza(, , , , , , , , , , , , , True)
                        If q = "inizio" Then
                            'domanda
                            Dim testo As Object
                            testo = "Fill this large container by clicking on the bottle (the white label shows how many liters the container holds at a given moment)."
                            Dim tab_coll As Object
                            ' Here tab_coll carries a sentence of help text instead of the table
                            ' explanation. The fifth argument is 1 here rather than 8.
                            tab_coll = "By clicking the bottle once, the container fills automatically, showing on the bottom label the amount of liquid present at that moment."
                            prep_cons.p_cons8(testo, 100, 14, 12, 1, True, tab_coll, 3)
                            'recipiente vuoto grande
                            prep_recip.p_recip1(150, 500, 140, 300, 3, Color.Black)
                            'bottiglia
                            Dim fig As Object
                            ' The bottle uses the same fig and pos arrays as exercise 1, but
                            ' p_recip2 gets different position and count arguments.
                            fig = New Integer() {245}
                            Dim pos As Object
                            pos = New Integer() {246}
                            'recipiente contenuto
                            prep_recip.p_recip2(440, 590, 1, 1, 0.5, fig, pos, 70, 150)

                            'numeretti
                            pt(1).BringToFront()
                            ' The label block builds two labels, as the two-entry w and st arrays
                            ' show: an empty one, then one reading "liters". ct, val and tc are
                            ' passed as one-element arrays.
                            Dim ct As Object
                            ct = New Integer() {2}
                            Dim val As Object
                            val = New Integer() {1}
                            Dim tc As Object
                            tc = New Color() {Color.Black}
                            Dim tfn As Object
                            tfn = New Font() {New Font("arial", 18 * rsh, FontStyle.Bold)}
                            Dim w As Object
                            w = New Integer() {70, 70}
                            Dim top As Object
                            top = New Integer() {40}
                            Dim Left As Object
                            ' Positions come from calc_posx and calc_posy with 1 and 2 as their
                            ' last two arguments, in step with the two labels.
                            Left = GameHelpers.calc_posx(300, 70, 1, 2)
                            Dim tp As Object
                            tp = GameHelpers.calc_posy(550, 38, 1, 2)
                            Dim ts As Object
                            ts = New Color() {Color.White}
                            Dim st As Object
                            st = New String() {"", "liters"}

                            prep_la.p_l(top, w, st, Left, tp, ts, tfn, ct, val, tc)
                            ' Filling is enabled for index 1 with the value 100. That matches the
                            ' 100 liters the step-2 table expects for one hectoliter.
                            prep_recip.att_travaso2(New Integer() {1}, True, 100)
                        End If
                    Case Is > 1
                        ' Later sub-steps only re-enable filling with the same three arguments.
                        prep_recip.att_travaso2(New Integer() {1}, True, 100)
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        Dim q As Object
                        q = GameHelpers.memorizza(, , , , , , , , , , , True)
                        If q = "inizio" Then
                            'domanda
                            Dim testo As Object
                            testo = "Answer the questions."
                            Dim tab_coll As Object
                            tab_coll = prep_testo.spieg_scrivi_tab_mezzo_t_6
                            prep_cons.p_cons3(testo, tab_coll, 2)
                            'testo
                            Dim ris As Object
                            ris = New Integer() {260}
                            Dim rig As Object
                            rig = New Integer() {80, 50, 50, 50}
                            Dim x As Object
                            ' The four questions are placed from x 294 and y 110 with a spacing of
                            ' 90. rig sets 80 for the first row and 50 for each of the others.
                            x = GameHelpers.calc_posx(294, 68, 4, 1)
                            Dim y As Object
                            y = GameHelpers.calc_posy(110, 90, 4, 1)
                            Dim tc As Object
                            tc = New Color() {Color.Yellow}
                            Dim tu As Object
                            tu = New String() {"What is the content of the container (one liter, one decaliter, one hectoliter)? a ", "How many liters are needed to make 1 hectoliter?", "How many liters are needed to make 2 hectoliters?", "How many liters are needed to make 4 hectoliters?"}
                            Dim fs As Object
                            fs = New Integer() {12}
                            prep_tx.p_t_7_bis(rig, ris, x, y, tu, fs, tc)
                            'tab
                            Dim riga As Object
                            ' Expected answers: "hectoliter", then 100, 200 and 400 liters (2 ×
                            ' 100 = 200, 4 × 100 = 400).
                            riga = New String() {"hectoliter", "100", "200", "400"}
                            Dim tabOb As Object
                            tabOb = New Integer() {1, 2, 3, 4}
                            attiva_scrivi.att_scrivi_tab_ucase_t_3(riga, tabOb, tt, True)
                        End If
                    Case Is > 1
                        ' As in exercise 1, later sub-steps call the table activation with zeros.
                        attiva_scrivi.att_scrivi_tab_ucase_t_3(0, 0, 0, 0)
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Fourth exercise. It mirrors exercise 2 with hectoliters, so the multiplier is 100 instead of
    ''' 10.
    ''' </summary>
    Private Sub esercizio04()
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        Dim q As Object
                        q = GameHelpers.memorizza(, , , , , , , , , , , True)
                        Dim q2 As Object
                        q2 = GameHelpers.memorizza(, , , , , , , , , , , , , True)
                        If q = "inizio" Then
                            'domanda
                            Dim testo As Object
                            testo = "Remember that one hectoliter equals 100 liters and complete the following equivalences. (The first one is already done.)"
                            Dim tab_coll As Object
                            tab_coll = prep_testo.spieg_scrivi_tab_mezzo_t_6
                            prep_cons.p_cons8(testo, 90, 16, 12, 8, True, tab_coll, 1)
                            'testo
                            Dim r1 As Object
                            ' Row 1 is the solved example, 1 hl = 100 l. The other seven rows are
                            ' blanks to fill.
                            r1 = "1 hl equals 100 l"
                            Dim r2 As Object
                            r2 = "3 hl equal .. l"
                            Dim r3 As Object
                            r3 = "8 hl equal .. l"
                            Dim r4 As Object
                            r4 = "10 hl equal .. l"
                            Dim r5 As Object
                            r5 = "11 hl equal .. l"
                            Dim r6 As Object
                            r6 = "12 hl = .. l"
                            Dim r7 As Object
                            r7 = "17 hl = .. l"
                            Dim r8 As Object
                            r8 = "25 hl = .. l"
                            Dim tr As Object
                            tr = New Color() {Color.Black}
                            Dim tfont As Object
                            tfont = New System.Drawing.Font() {New System.Drawing.Font("courier new", 16 * rsh, FontStyle.Bold)}
                            Dim tl As Object
                            tl = New Integer() {450}
                            Dim tt As Object
                            tt = New Integer() {30}
                            Dim tx As Object
                            tx = GameHelpers.calc_posx(50, 68, 8, 1)
                            Dim ty As Object
                            ty = GameHelpers.calc_posy(100, 45, 8, 1)
                            Dim tc As Object
                            tc = New Color() {Color.Yellow}
                            Dim tr1 As Object
                            tr1 = New Object() {r1, r2, r3, r4, r5, r6, r7, r8}
                            prep_tx.p_t(tt, tl, tr1, tx, ty, tc, tr, tfont)
                            'tab
                            Dim riga As Object
                            ' Each answer is the hectoliters times 100: 3 → 300, 8 → 800, 10 →
                            ' 1000, 11 → 1100, 12 → 1200, 17 → 1700, 25 → 2500.
                            riga = New String() {"300", "800", "1000", "1100", "1200", "1700", "2500"}
                            Dim tabOb As Object
                            tabOb = New Integer() {2, 3, 4, 5, 6, 7, 8}
                            Dim uml As Object
                            uml = New String() {" l", " l", " l", " l", " l", " l", " l"}
                            Dim lung As Object
                            lung = New Integer() {2, 2, 2, 2, 2, 2, 2}
                            ' The seven uml and lung entries must match the seven answers in riga
                            ' and the rows 2–8 in tabOb.
                            attiva_scrivi.att_scrivi_tab_mezzo_t_6(riga, tabOb, variabili_public.tt, uml, lung, True)
                        End If
                    Case Is > 1
                        attiva_scrivi.att_scrivi_tab_mezzo_t_6(0, 0, 0, 0, 0, 0)
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        Dim q2 As Object
                        q2 = GameHelpers.memorizza(, , , , , , , , , , , True)
                        If q2 = "inizio" Then
                            'domanda
                            Dim testo As Object
                            ' The two options are the same as in exercise 2. Only the correct
                            ' index changes.
                            testo = "I REFLECT: what operation did I use to perform a conversion between hectoliters and liters? Choose the correct answer."
                            Dim tab_coll As Object
                            tab_coll = ""
                            prep_cons.p_cons8(testo, 90, 16, 12, 8, True, tab_coll, 3)
                            'risp
                            Dim risp As Object
                            risp = New Integer() {400}
                            Dim riga As Object
                            riga = New Integer() {60}
                            Dim tx As Object
                            tx = GameHelpers.calc_posx(80, 180, 2, 1)
                            Dim ty As Object
                            ty = GameHelpers.calc_posy(450, 60, 2, 1)
                            Dim tu As Object
                            tu = New String() {"I always multiplied by 10.", "I always multiplied by 100."}
                            Dim fs As Object
                            fs = 18
                            prep_cb.p_c_6(riga, risp, tx, ty, fs, tu)
                            ' Option 2, "multiplied by 100", is correct because hectoliters were
                            ' turned into liters with ×100.
                            att_risp.att_risposte_c(New Integer() {2}, True)
                        End If
                    Case Is > 1
                        att_risp.att_risposte_c(New Integer() {2}, True)
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Exercises 5 to 12 have empty bodies, so dispatching to them draws nothing. prep_int gives
    ''' them an eserc value of 0.
    ''' </summary>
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
    ''' Entry point. If rit is hidden it only shows the screen through p_schermo. If rit is visible
    ''' it resets the intervention counter, unloads everything and rebuilds the current exercise.
    ''' </summary>
    Sub inizio()
        If My.Forms.MainForm.rit.Visible = False Then
            ExercisePresenter.p_schermo()
        ElseIf My.Forms.MainForm.rit.Visible = True Then
            ' n_intervento is set to 0 before the unload and redraw, so the rebuilt exercise
            ' starts from a zero counter.
            n_intervento = 0

            ' Everything is unloaded first, so ritorno draws onto an empty screen rather than on
            ' top of the old controls.
            GameHelpers.scarica_tutto()
            ritorno()
        End If
    End Sub 'inizio
    ''' <summary>
    ''' Seeds the shared state for this set of exercises, then hands over to
    ''' ExercisePresenter.prep_intervento. That call must come last because it runs after every
    ''' value below is in place.
    ''' </summary>
    Sub prep_int()
        ' Exercises 1 to 4 get the value 2, matching the two ne cases each of them handles.
        ' Exercises 5 to 12 get 0.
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

        ' ult_eserc is the last exercise number. esercx, ne and sotto_es all start at 1, so the
        ' first screen is exercise 1, step 1, sub-step 1.
        ult_eserc = 4
        esercx = 1
        ne = 1
        sotto_es = 1
        sotto_sotto_es = 1
        numi = 0
        ExercisePresenter.prep_intervento()
    End Sub 'prep_int

    ''' <summary>
    ''' Public wrapper that lets other modules run the private ritorno dispatch.
    ''' </summary>
    Sub ritorno_int()

        ritorno()
    End Sub
    Private Sub ritorno()

        ' The label shows how many exercises follow the current one. With ult_eserc 4 and esercx 1
        ' it reads 3, and on exercise 4 it reads 0. The integer goes into Text through late-bound
        ' conversion.
        My.Forms.MainForm.conta_es.text = ult_eserc - esercx


        ' Dispatches on the shared esercx. A value outside 1 to 12 matches no case, so nothing is
        ' drawn.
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
    End Sub 'ritorno

End Module
