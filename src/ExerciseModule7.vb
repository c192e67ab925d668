''' <summary>
''' Sets up six fraction exercises built on colored strips and sends control to one of them.
''' prep_int fills variabili_public with the enabled-exercise flags, the last exercise number and
''' the starting counters, then hands off to ExercisePresenter.prep_intervento. inizio either calls
''' ExercisePresenter.p_schermo or resets and calls ritorno, depending on whether MainForm.rit is
''' visible. ritorno updates the remaining-exercise label and picks a routine by esercx. Each
''' routine builds its whole screen on the first pass: a console message, the strips, the text or
''' choices, then an answer handler. On later passes it calls only that answer handler again.
''' </summary>
Module ExerciseModule7
    Private Sub esercizio01()
        ' Each exercise routine acts only when variabili_public.ne is 1; with any other value the
        ' routine returns without drawing anything.
        If variabili_public.ne = 1 Then
            ' When sotto_es is 1 the full screen is built. When it is above 1, only the answer
            ' handler below is called again. When it is zero or negative, nothing happens.
            If variabili_public.sotto_es = 1 Then
                Dim risp = GameHelpers.memorizza(, , , , , , , , , , , True)
                ' Setup runs only when memorizza returns "inizio"; any other reply skips the whole
                ' layout for this pass.
                If risp = "inizio" Then

                    Dim messaggio = "Look at these strips, of which only a part is colored. Read the words under the first 3 strips and complete the others with the missing word. After entering the word, press 'Enter'."
                    Dim spiegazione = ""
                    prep_cons.p_cons8(messaggio, 100, 14, 12, 0, True, spiegazione)


                    ' x, y, passox and passoy are declared as Object so the same variables can
                    ' first carry single numbers into p_strisce_fraz and later hold arrays and the
                    ' results of calc_posx/calc_posy for p_t6.
                    Dim x As Object = 1
                    Dim y As Object = 115
                    Dim lunghezza = 6
                    Dim passox As Object = 40
                    Dim passoy As Object = 550
                    Dim altezza = 80
                    ' num_pezzi and num_pezzi_colorati pair up by strip. Strip 1 is cut into 2
                    ' pieces with 1 colored (one half), and strip 6 into 5 pieces with 1 colored
                    ' (one fifth).
                    Dim num_pezzi = {2, 3, 4, 3, 4, 5}
                    Dim num_pezzi_colorati = {1, 1, 1, 1, 1, 1}
                    Dim colore_non_c = Color.White
                    Dim colore_c = Color.Magenta

                    prep_fraz.p_strisce_fraz(x, y, lunghezza, passox, passoy, altezza, num_pezzi, num_pezzi_colorati, colore_non_c, colore_c)

                    ' The first three sentences are finished examples for strips 1 to 3. The last
                    ' three end in "..." and describe strips 4 to 6, whose piece counts are 3, 4
                    ' and 5.
                    Dim t7 = "this strip is divided into two equal parts, so it is colored for one half."
                    Dim t6 = "this strip is divided into three equal parts, so it is colored for one third."
                    Dim t5 = "this strip is divided into four equal parts, so it is colored for one quarter."
                    Dim t4 = "this strip is divided into three equal parts, so it is colored for one ..."
                    Dim t3 = "this strip is divided into four equal parts, so it is colored for one ..."
                    Dim t2 = "this strip is divided into five equal parts, so it is colored for one ..."
                    Dim testo = {t7, t6, t5, t4, t3, t2}
                    passoy = {558}
                    passox = {25}
                    x = GameHelpers.calc_posx(1, 68, 6, 1)
                    y = GameHelpers.calc_posy(160, 80, 6, 1)
                    ' The font size is multiplied by variabili_public.rsh, so an rsh of 1.5 gives
                    ' a size of 15.
                    Dim caratteri = {New Font("arial", 10 * variabili_public.rsh, FontStyle.Bold)}
                    Dim colori = {Color.Yellow}
                    Dim bcolor = {Color.Black}
                    prep_tx.p_t6(passox, passoy, testo, x, y, colori, bcolor, caratteri)
                    ' Expected words pair by position with ne. "third" goes with 4 because strip 4
                    ' has 3 pieces, "quarter" with 5 (4 pieces) and "fifth" with 6 (5 pieces).
                    ' Changing num_pezzi means changing this list to match.
                    Dim testo_tab_t_6 = {"third", "quarter", "fifth"}
                    Dim ne = {4, 5, 6}
                    Dim n_tab = variabili_public.t6_t
                    ' cont_testo_t_6 has one empty entry per expected word, and ritardo_testo
                    ' gives each a value of 3. These arrays, testo_tab_t_6 and ne all keep the
                    ' same length of three.
                    Dim cont_testo_t_6 = {"", "", ""}
                    Dim ritardo_testo = {3, 3, 3}
                    attiva_scrivi.att_scrivi_tab_mezzo_t_6(testo_tab_t_6, ne, n_tab, cont_testo_t_6, ritardo_testo, True)
                End If
            ElseIf variabili_public.sotto_es > 1 Then
                ' On later passes the handler is called with no arguments, so it relies on its own
                ' defaults instead of the arrays built above.
                attiva_scrivi.att_scrivi_tab_mezzo_t_6()
            End If

        End If
    End Sub
    Private Sub esercizio02()
        If variabili_public.ne = 1 Then
            If variabili_public.sotto_es = 1 Then
                Dim risp = GameHelpers.memorizza(, , , , , , , , , , , True)
                If risp = "inizio" Then

                    Dim messaggio = "How much of the unit is colored in each of these strips? Among the 3 answers written under each strip, click on the correct one."
                    Dim spiegazione = ""
                    prep_cons.p_cons8(messaggio, 110, 16, 12, 1, True, spiegazione)

                    Dim x As Object = 1
                    Dim y As Object = 115
                    Dim lunghezza = 6
                    Dim passox As Object = 40
                    Dim passoy As Object = 550
                    Dim altezza = 80
                    ' All six strips have one colored piece, so only the denominator differs: 1/3,
                    ' 1/4, 1/6, 1/8, 1/10, 1/5.
                    Dim num_pezzi = {3, 4, 6, 8, 10, 5}
                    Dim num_pezzi_colorati = {1, 1, 1, 1, 1, 1}
                    Dim colore_non_c = Color.White
                    Dim colore_c = Color.Magenta

                    prep_fraz.p_strisce_fraz(x, y, lunghezza, passox, passoy, altezza, num_pezzi, num_pezzi_colorati, colore_non_c, colore_c)

                    passoy = {150}
                    passox = {25}
                    x = GameHelpers.calc_posx(50, 150, 6, 3)
                    y = GameHelpers.calc_posy(160, 80, 6, 3)
                    ' Choices come three per strip, in strip order. Positions 1 to 3 belong to
                    ' strip 1, 4 to 6 to strip 2, and so on, for 18 in all.
                    Dim testo = {"one third", "one quarter", "one fifth", "one third", "one quarter", "one fifth", "one fifth", "one sixth", "one seventh", "one eighth", "one ninth", "one tenth", "one eighth", "one ninth", "one tenth", "one third", "one quarter", "one fifth"}
                    Dim num_scelte = 10

                    prep_cb.p_c_6(passox, passoy, x, y, num_scelte, testo)

                    ' These numbers are the 1-based positions in testo of each right choice. Strip
                    ' 1 (1 of 3) gives 1, "one third"; strip 2 (1 of 4) gives 5, "one quarter";
                    ' strip 3 (1 of 6) gives 8, "one sixth"; strip 4 gives 10; strip 5 gives 15;
                    ' and strip 6 (1 of 5) gives 18, "one fifth".
                    att_risp.att_risposte_c({1, 5, 8, 10, 15, 18})
                End If
            ElseIf variabili_public.sotto_es > 1 Then
                ' Later passes pass the same index list again, so any edit to the list above has
                ' to be repeated here.
                att_risp.att_risposte_c({1, 5, 8, 10, 15, 18})
            End If

        End If
    End Sub
    Private Sub esercizio03()
        If variabili_public.ne = 1 Then
            If variabili_public.sotto_es = 1 Then
                Dim risp = GameHelpers.memorizza(, , , , , , , , , , , True)
                If risp = "inizio" Then

                    Dim messaggio = "Look at these strips, of which only two parts are colored. Read the words under the first 3 strips and complete the others with the missing word. After entering the word, press 'Enter'."
                    Dim spiegazione = ""
                    prep_cons.p_cons8(messaggio, 100, 14, 12, 0, True, spiegazione)


                    Dim x As Object = 1
                    Dim y As Object = 115
                    Dim lunghezza = 6
                    Dim passox As Object = 40
                    Dim passoy As Object = 550
                    Dim altezza = 80
                    ' Every strip has two colored pieces, so the expected words are plurals that
                    ' follow the piece counts 4, 5 and 6 of strips 4 to 6.
                    Dim num_pezzi = {3, 4, 5, 4, 5, 6}
                    Dim num_pezzi_colorati = {2, 2, 2, 2, 2, 2}
                    Dim colore_non_c = Color.White
                    Dim colore_c = Color.Magenta
                    prep_fraz.p_strisce_fraz(x, y, lunghezza, passox, passoy, altezza, num_pezzi, num_pezzi_colorati, colore_non_c, colore_c)

                    Dim t7 = "The strip is divided into 3 parts and 2 are colored, so it is colored for 2 thirds."
                    Dim t6 = "The strip is divided into 4 parts and 2 are colored, so it is colored for 2 quarters."
                    Dim t5 = "The strip is divided into 5 parts and 2 are colored, so it is colored for 2 fifths."
                    Dim t4 = "The strip is divided into 4 parts and 2 are colored, so it is colored for 2 ..."
                    Dim t3 = "The strip is divided into 5 parts and 2 are colored, so it is colored for 2 ..."
                    Dim t2 = "The strip is divided into 6 parts and 2 are colored, so it is colored for 2 ..."
                    Dim testo = {t7, t6, t5, t4, t3, t2}
                    passoy = {558}
                    passox = {25}
                    x = GameHelpers.calc_posx(1, 68, 6, 1)
                    y = GameHelpers.calc_posy(160, 80, 6, 1)
                    Dim caratteri = {New Font("arial", 10 * variabili_public.rsh, FontStyle.Bold)}
                    Dim colori = {Color.Yellow}
                    Dim bcolor = {Color.Black}
                    prep_tx.p_t6(passox, passoy, testo, x, y, colori, bcolor, caratteri)
                    ' Paired with ne {4, 5, 6}: strip 4 has 4 pieces ("quarters"), strip 5 has 5
                    ' ("fifths") and strip 6 has 6 ("sixths").
                    Dim testo_tab_t_6 = {"quarters", "fifths", "sixths"}
                    Dim ne = {4, 5, 6}
                    Dim n_tab = variabili_public.t6_t
                    Dim cont_testo_t_6 = {"", "", ""}
                    Dim ritardo_testo = {3, 3, 3}
                    attiva_scrivi.att_scrivi_tab_mezzo_t_6(testo_tab_t_6, ne, n_tab, cont_testo_t_6, ritardo_testo, True)
                End If
            ElseIf variabili_public.sotto_es > 1 Then
                ' As in exercise 1, later passes call the handler with its defaults.
                attiva_scrivi.att_scrivi_tab_mezzo_t_6()
            End If

        End If
    End Sub
    Private Sub esercizio04()
        If variabili_public.ne = 1 Then
            If variabili_public.sotto_es = 1 Then
                Dim risp = GameHelpers.memorizza(, , , , , , , , , , , True)
                If risp = "inizio" Then

                    Dim messaggio = "How much of the unit is colored in each of these strips? Among the 3 answers written under each strip, click on the correct one."
                    Dim spiegazione = ""
                    prep_cons.p_cons8(messaggio, 110, 16, 12, 1, True, spiegazione)

                    Dim x As Object = 1
                    Dim y As Object = 115
                    Dim lunghezza = 6
                    Dim passox As Object = 40
                    Dim passoy As Object = 550
                    Dim altezza = 80
                    ' Both counts vary here, so the strips show 2/5, 1/4, 2/3, 3/5, 2/7 and 4/5 in
                    ' order.
                    Dim num_pezzi = {5, 4, 3, 5, 7, 5}
                    Dim num_pezzi_colorati = {2, 1, 2, 3, 2, 4}
                    Dim colore_non_c = Color.White
                    Dim colore_c = Color.Magenta

                    prep_fraz.p_strisce_fraz(x, y, lunghezza, passox, passoy, altezza, num_pezzi, num_pezzi_colorati, colore_non_c, colore_c)


                    ' w1 to w3 are the choices for strip 1, w4 to w6 for strip 2, and so on. Wrong
                    ' choices include inverted forms such as "5 halves" for 2/5.
                    Dim w1 = "2 fifths"
                    Dim w2 = "1 fifth"
                    Dim w3 = "5 halves"
                    Dim w4 = "2 quarters"
                    Dim w5 = "3 quarters"
                    Dim w6 = "1 quarter"

                    Dim w7 = "2 thirds"
                    Dim w8 = "3 halves"
                    Dim w9 = "1 half"

                    Dim w10 = "2 thirds"
                    Dim w11 = "5 thirds"
                    Dim w12 = "3 fifths"
                    Dim w13 = "2 sevenths"
                    Dim w14 = "2 fifths"

                    Dim w15 = "7 halves"
                    Dim w16 = "5 quarters"
                    Dim w17 = "3 quarters"
                    Dim w18 = "4 fifths"
                    passoy = {150}
                    passox = {25}
                    x = GameHelpers.calc_posx(50, 150, 6, 3)
                    y = GameHelpers.calc_posy(160, 80, 6, 3)
                    Dim testo = {w1, w2, w3, w4, w5, w6, w7, w8, w9, w10, w11, w12, w13, w14, w15, w16, w17, w18}
                    Dim num_scelte = 10

                    prep_cb.p_c_6(passox, passoy, x, y, num_scelte, testo)

                    ' The correct positions are 1 "2 fifths", 6 "1 quarter", 7 "2 thirds", 12 "3
                    ' fifths", 13 "2 sevenths" and 18 "4 fifths". Each index stays inside its
                    ' strip's group of three.
                    att_risp.att_risposte_c({1, 6, 7, 12, 13, 18})
                End If
            ElseIf variabili_public.sotto_es > 1 Then
                ' This repeats the list above, so both copies must be changed together.
                att_risp.att_risposte_c({1, 6, 7, 12, 13, 18})
            End If

        End If
    End Sub
    Private Sub esercizio05()
        If variabili_public.ne = 1 Then
            If variabili_public.sotto_es = 1 Then
                Dim risp = GameHelpers.memorizza(, , , , , , , , , , , True)
                If risp = "inizio" Then

                    Dim messaggio = "Look at these strips and write on the labels next to them how much of the strip is colored (the first label has already been completed as an example)."
                    ' Unlike exercises 1 to 4, an explanation text from prep_testo is passed to
                    ' p_cons8 in place of an empty string.
                    Dim spiegazione = prep_testo.spieg_scrivi_tab_mezzo_t_6

                    prep_cons.p_cons8(messaggio, 110, 14, 12, 1, True, spiegazione)


                    Dim x As Object = 1
                    Dim y As Object = 115
                    Dim lunghezza = 6
                    Dim passox As Object = 40
                    Dim passoy As Object = 400
                    Dim altezza = 80
                    ' The strips are 2/3, 3/4, 2/5, 4/6, 1/3 and 4/4, so the last strip is fully
                    ' colored.
                    Dim num_pezzi = {3, 4, 5, 6, 3, 4}
                    Dim num_pezzi_colorati = {2, 3, 2, 4, 1, 4}
                    Dim colore_non_c = Color.White
                    Dim colore_c = Color.Magenta

                    prep_fraz.p_strisce_fraz(x, y, lunghezza, passox, passoy, altezza, num_pezzi, num_pezzi_colorati, colore_non_c, colore_c)

                    ' Only the first label is filled in, as an example matching strip 1 (2 of 3);
                    ' the other five start empty for the user to fill.
                    Dim t5 = "2 thirds"
                    Dim t4 = ""
                    Dim t3 = ""
                    Dim t2 = ""
                    Dim t1 = ""
                    Dim t0 = ""
                    Dim testo = {t5, t4, t3, t2, t1, t0}
                    passoy = {143}
                    passox = {30}
                    x = GameHelpers.calc_posx(410, 68, 6, 1)
                    y = GameHelpers.calc_posy(123, 80, 6, 1)
                    Dim caratteri = {New Font("arial", 12 * variabili_public.rsh, FontStyle.Bold)}
                    Dim colori = {Color.Yellow}
                    Dim bcolor = {Color.Black}
                    ' Labels are drawn with p_t5_10 here, not p_t6 as in exercises 1 and 3.
                    prep_tx.p_t5_10(passox, passoy, testo, x, y, colori, bcolor, caratteri)
                    ' Expected answers for strips 2 to 6, paired with ne {2, 3, 4, 5, 6}: 3/4,
                    ' 2/5, 4/6, 1/3, 4/4. Unreduced forms such as "4 sixths" and "4 quarters" are
                    ' listed exactly as written.
                    Dim testo_tab_t_6 = {"3 quarters", "2 fifths", "4 sixths", "1 third", "4 quarters"}
                    Dim ne = {2, 3, 4, 5, 6}
                    ' n_tab is taken from t5_t here, where exercises 1 and 3 use t6_t.
                    Dim n_tab = variabili_public.t5_t
                    Dim cont_testo_t_6 = {"", "", "", "", ""}
                    ' ritardo_testo(4) declares five Integers (indices 0 to 4), all 0, one for
                    ' each expected answer.
                    Dim ritardo_testo(4) As Integer
                    attiva_scrivi.att_scrivi_tab_mezzo_t_6(testo_tab_t_6, ne, n_tab, cont_testo_t_6, ritardo_testo, True)
                End If
            ElseIf variabili_public.sotto_es > 1 Then
                attiva_scrivi.att_scrivi_tab_mezzo_t_6()
            End If

        End If
    End Sub
    Private Sub esercizio06()
        If variabili_public.ne = 1 Then
            If variabili_public.sotto_es = 1 Then
                Dim risp = GameHelpers.memorizza(, , , , , , , , , , , True)
                If risp = "inizio" Then

                    Dim messaggio = "Look at these strips and write on the labels next to them how much of the strip is colored (the first label has already been completed as an example)."
                    Dim spiegazione = prep_testo.spieg_scrivi_tab_mezzo_t_6

                    prep_cons.p_cons8(messaggio, 110, 14, 12, 1, True, spiegazione)


                    Dim x As Object = 1
                    Dim y As Object = 115
                    Dim lunghezza = 6
                    Dim passox As Object = 40
                    Dim passoy As Object = 400
                    Dim altezza = 80
                    ' The strips read 3/10 (the example), then 7/8, 4/10, 4/7, 6/10 and 3/4, which
                    ' matches testo_tab_t_6 for strips 2 to 6.
                    Dim num_pezzi = {10, 8, 10, 7, 10, 4}
                    Dim num_pezzi_colorati = {3, 7, 4, 4, 6, 3}
                    Dim colore_non_c = Color.White
                    Dim colore_c = Color.Magenta

                    prep_fraz.p_strisce_fraz(x, y, lunghezza, passox, passoy, altezza, num_pezzi, num_pezzi_colorati, colore_non_c, colore_c)

                    Dim t5 = "3 tenths"
                    Dim t4 = ""
                    Dim t3 = ""
                    Dim t2 = ""
                    Dim t1 = ""
                    Dim t0 = ""
                    Dim testo = {t5, t4, t3, t2, t1, t0}
                    passoy = {143}
                    passox = {30}
                    x = GameHelpers.calc_posx(410, 68, 6, 1)
                    y = GameHelpers.calc_posy(123, 80, 6, 1)
                    Dim caratteri = {New Font("arial", 12 * variabili_public.rsh, FontStyle.Bold)}
                    Dim colori = {Color.Yellow}
                    Dim bcolor = {Color.Black}
                    prep_tx.p_t5_10(passox, passoy, testo, x, y, colori, bcolor, caratteri)
                    ' Two answers share the denominator word "tenths" ("4 tenths" and "6 tenths"),
                    ' so only the position in ne tells them apart.
                    Dim testo_tab_t_6 = {"7 eighths", "4 tenths", "4 sevenths", "6 tenths", "3 quarters"}
                    Dim ne = {2, 3, 4, 5, 6}
                    Dim n_tab = variabili_public.t5_t
                    Dim cont_testo_t_6 = {"", "", "", "", ""}
                    Dim ritardo_testo(4) As Integer
                    attiva_scrivi.att_scrivi_tab_mezzo_t_6(testo_tab_t_6, ne, n_tab, cont_testo_t_6, ritardo_testo, True)
                End If
            ElseIf variabili_public.sotto_es > 1 Then
                attiva_scrivi.att_scrivi_tab_mezzo_t_6()
            End If

        End If
    End Sub
    ''' <summary>
    ''' Exercises 7 to 12 have empty bodies, so when ritorno selects one of them it only updates
    ''' conta_es and draws nothing.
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
    Public Sub inizio()
        ' When MainForm.rit is hidden, only p_schermo runs. When it is shown, n_intervento is
        ' reset to 0, scarica_tutto is called and the current exercise is dispatched again through
        ' ritorno.
        If MainForm.rit.Visible = False Then
            ExercisePresenter.p_schermo()
        ElseIf MainForm.rit.Visible = True Then
            ' The counter is reset and scarica_tutto runs before ritorno, so the exercise routine
            ' is reached only after both have completed.
            variabili_public.n_intervento = 0
            GameHelpers.scarica_tutto()
            ritorno()
        End If
    End Sub

    Public Sub prep_int()
        ' The flags are 1 for exercises 1 to 6 and 0 for 7 to 12, in line with the six routines
        ' above that have bodies.
        variabili_public.eserc(1) = 1
        variabili_public.eserc(2) = 1
        variabili_public.eserc(3) = 1
        variabili_public.eserc(4) = 1
        variabili_public.eserc(5) = 1
        variabili_public.eserc(6) = 1
        variabili_public.eserc(7) = 0
        variabili_public.eserc(8) = 0
        variabili_public.eserc(9) = 0
        variabili_public.eserc(10) = 0
        variabili_public.eserc(11) = 0
        variabili_public.eserc(12) = 0
        ' ult_eserc is 6, so ritorno shows 6 - esercx in conta_es; esercx 1 gives 5.
        variabili_public.ult_eserc = 6
        ' esercx, ne and sotto_es all start at 1. Because of this, the first call to ritorno
        ' reaches esercizio01 and passes both of its guards, which builds the full screen.
        variabili_public.esercx = 1
        variabili_public.ne = 1
        variabili_public.sotto_es = 1
        variabili_public.sotto_sotto_es = 1
        variabili_public.numi = 0
        ' prep_intervento is called only after all the values above are set, so it sees the
        ' complete starting state.
        ExercisePresenter.prep_intervento()
    End Sub
    Public Sub ritorno_int()
        ' Public entry point to the private dispatcher; it adds no checks of its own.
        ritorno()
    End Sub

    Private Sub ritorno()
        ' The label shows how many exercises follow the current one. For example, esercx 4 with
        ' ult_eserc 6 shows 2. The Integer result is assigned directly to the text property.
        MainForm.conta_es.text = variabili_public.ult_eserc - variabili_public.esercx
        ' Any esercx value outside 1 to 12 matches no Case, so only the label is updated.
        Select Case variabili_public.esercx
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
