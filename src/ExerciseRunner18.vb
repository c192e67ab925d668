''' <summary>
''' Builds and sequences the exercises of a lesson on the units of weight: kilogram, quintal, ton
''' and their symbols. prep_int fills the eserc flags, sets ult_eserc to 6 and resets esercx, ne,
''' sotto_es and numi before handing over to ExercisePresenter.prep_intervento. inizio, when rit is
''' visible, and ritorno_int both reach ritorno, which refreshes the remaining-exercise counter and
''' calls the esercizioNN routine chosen by esercx. Each exercise acts only when ne is 1: on
''' sotto_es 1 it draws its screen and registers the expected answers, and on larger sotto_es it
''' only calls the answer routine again.
''' </summary>
Module ExerciseRunner18

    ''' <summary>
    ''' Two written questions, answered with "100" and "1000"; there are 100 kg in a quintal and
    ''' 1000 kg in a ton.
    ''' </summary>
    Private Sub esercizio01()
        Select Case ne
            Case 1

                Select Case sotto_es
                    Case 1

                        ' Only the twelfth argument of memorizza is passed; the screen is built
                        ' only when the call returns "inizio", otherwise nothing is drawn on this
                        ' pass.
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then

                            Dim t1 As String = "Read the following text and then answer the questions."
                            Dim t2 = spieg_scrivi_tab_t_3
                            ' This exercise and esercizio06 pair spieg_scrivi_tab_t_3 with a final
                            ' argument of 1, while the matching exercises pair spieg_ass_im with
                            ' 3.
                            p_cons8(t1, 80, 14, 10, 9, True, t2, 1)

                            p_rtb2(150, 560, 0, 80, Color.GreenYellow, "probl_44", "f.i.n.e.44")

                            p_im3_6({1}, {480}, {287}, {0.85}, {0}, {True})

                            p_t_7_bis({30}, {550}, calc_posx(5, 68, 2, 1), calc_posy(520, 35, 2, 1), {"How many kilograms are needed to make one quintal?     ", "How many kilograms are needed to make one ton?    "}, {12}, {Color.Yellow})

                            ' Answer i of the first array belongs to the question with index i of
                            ' the second, so "100" goes with the quintal question and "1000" with
                            ' the ton question.
                            att_scrivi_tab_ucase_t_3({"100", "1000"}, {1, 2}, tt, True)

                        End If

                    ' Later sub-exercise values pass zeros here, whereas the matching exercises
                    ' repeat their full answer array.
                    Case Is > 1
                        att_scrivi_tab_ucase_t_3(0, 0, 0, 0)
                End Select
        End Select

    End Sub

    Private Sub esercizio02()

        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1

                        If memorizza(, , , , , , , , , , , True) = "inizio" Then

                            Dim t1 As String = "Place these cylinders next to the corresponding label that indicates their weight."
                            Dim t2 = spieg_ass_im
                            p_cons8(t1, 70, 14, 10, 9, True, t2, 3)

                            ' The labels Kilogram, Quintal and Ton are listed in that order,
                            ' alongside image numbers 288, 289 and 290.
                            p_ass_vert_im_11(10, 75, 150, 200, 160, 390, 160, 0.6, 15, {vbLf + vbLf + "Kilogram", vbLf + vbLf + "Quintal", vbLf + vbLf + "Ton"}, {288, 289, 290}, {Color.Yellow})

                            ' The same answer array appears in the sub-exercise branch below, so
                            ' every pass registers the same expected placement.
                            att_ass_im({3, 2, 1}, True)

                        End If
                    Case Is > 1
                        att_ass_im({3, 2, 1}, True)
                End Select
        End Select

    End Sub

    Private Sub esercizio03()

        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1

                        If memorizza(, , , , , , , , , , , True) = "inizio" Then


                            Dim t1 As String = "Put these units of measurement in order from the smallest to the largest."
                            Dim t2 = spieg_ass_im
                            p_cons8(t1, 70, 14, 10, 9, True, t2, 3)

                            ' The first list holds the positions "1" to "3" and the second holds
                            ' the units Ton, Quintal, Kilogram.
                            p_ass_vert_l2_12(50, 130, 50, 200, 35, 300, 150, 18, {"1", "2", "3"}, {"Ton", "Quintal", "Kilogram"}, {Color.Yellow}, {Color.Green, Color.Green, Color.Magenta})

                            ' Read as each unit's rank from smallest to largest, {3, 2, 1} gives
                            ' Ton 3, Quintal 2 and Kilogram 1.
                            att_ass_l2({3, 2, 1})

                        End If
                    Case Is > 1
                        att_ass_l2({3, 2, 1})
                End Select
        End Select

    End Sub

    Private Sub esercizio04()

        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1

                        If memorizza(, , , , , , , , , , , True) = "inizio" Then


                            Dim t1 As String = "For each unit of measurement there is a symbol, which is shorter to write. Identify the symbol and place it next to the corresponding unit of measurement."
                            Dim t2 = spieg_ass_im
                            p_cons8(t1, 70, 14, 10, 9, True, t2, 3)

                            ' The units Ton, Quintal, Kilogram are placed against the symbols kg,
                            ' q, t, which list the same units in reverse order.
                            p_ass_vert_l2_12(50, 130, 200, 70, 35, 300, 150, 18, {"Ton", "Quintal", "Kilogram"}, {"kg", "q", "t"}, {Color.Yellow}, {Color.Magenta, Color.Green, Color.Green})

                            ' kg belongs with Kilogram, the third unit, q with Quintal, the
                            ' second, and t with Ton, the first, which gives {3, 2, 1}.
                            att_ass_l2({3, 2, 1})

                        End If
                    Case Is > 1
                        att_ass_l2({3, 2, 1})
                End Select
        End Select

    End Sub

    Private Sub esercizio05()

        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1

                        If memorizza(, , , , , , , , , , , True) = "inizio" Then

                            Dim t1 As String = "Put these symbols in order from smallest to largest."
                            Dim t2 = spieg_ass_im
                            p_cons8(t1, 90, 14, 10, 9, True, t2, 3)

                            ' The symbols are deliberately shuffled as q, t, kg, so the expected
                            ' order is not simply the listed order.
                            p_ass_vert_l2_12(150, 130, 70, 70, 35, 200, 150, 18, {"1", "2", "3"}, {"q", "t", "kg"}, {Color.Yellow}, {Color.Magenta, Color.Green, Color.Green})

                            ' From smallest to largest the order is kg, q, t, so q ranks 2, t
                            ' ranks 3 and kg ranks 1, which is the array {2, 3, 1}.
                            att_ass_l2({2, 3, 1})

                        End If
                    Case Is > 1
                        att_ass_l2({2, 3, 1})
                End Select
        End Select

    End Sub

    Private Sub esercizio06()

        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then

                            Dim t1 As String = "Write next to each symbol the name of the unit of measurement it represents."
                            Dim t2 = spieg_scrivi_tab_t_3
                            p_cons8(t1, 80, 14, 10, 9, True, t2, 1)

                            ' Three prompts, one for each symbol, are laid out in the same kg, q,
                            ' t order as the answers below.
                            p_t_7({50}, {340}, calc_posx(110, 68, 3, 1), calc_posy(150, 150, 3, 1), {"  kg = ", " q = ", " t = "}, 24, {Color.Yellow})
                            ' The answers follow the prompt order: "Kilogram" for kg, "Quintal"
                            ' for q and "Ton" for t.
                            att_scrivi_tab_ucase_t_3({"Kilogram", "Quintal", "Ton"}, {1, 2, 3}, tt, True)

                        End If
                    Case Is > 1
                        att_scrivi_tab_ucase_t_3(0, 0, 0, 0)
                End Select
        End Select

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

    '----------------------------------------------------------------------------------BLOCCO_VERDE--------------------------------------------------------------------------------------
    'Routine richiamata dalla routine att_start_int quando viene premuto il pulsante blu INIZIO.
    'Nella prima riga del blocco verde è richiamata la funzione ExercisePresenter.p_schermo che cancella tutti gli oggetti attivi dello schermo.
    Public Sub inizio()

        ' When rit is hidden only ExercisePresenter.p_schermo runs; when it is visible the current
        ' exercise is rebuilt.
        If MainForm.rit.Visible = False Then

            ExercisePresenter.p_schermo()

        ElseIf MainForm.rit.Visible = True Then

            ' n_intervento is reset before scarica_tutto and ritorno, so both of them run with the
            ' counter already at zero.
            n_intervento = 0

            scarica_tutto()
            ritorno()

        End If

    End Sub
    '----------------------------------------------------------------------------------BLOCCO_VERDE--------------------------------------------------------------------------------------

    'Resetta array_vett e variabili 
    Public Sub prep_int()

        'REQUISITO TEST 
        eserc(1) = 1 '<- lasciare sempre 1 <-
        '----------------------------------------------------------------------------------------------------------------------------

        eserc(2) = 1
        ' Exercises 1 through 6 are flagged 1, matching the six exercise routines that build a
        ' screen.
        eserc(3) = 1
        eserc(4) = 1
        eserc(5) = 1
        eserc(6) = 1

        ' Exercises 7 through 12 are flagged 0, and ult_eserc below is set to 6 to match.
        eserc(7) = 0
        eserc(8) = 0
        eserc(9) = 0
        eserc(10) = 0
        eserc(11) = 0
        eserc(12) = 0


        '----------------------------------------------------------------------------------------------------------------------------
        ult_eserc = 6
        ' Combined with ne and sotto_es at 1, this makes the first call to ritorno draw
        ' esercizio01 at its first sub-exercise.
        esercx = 1
        '----------------------------------------------------------------------------------------------------------------------------
        ne = 1 'indica se è presente un sottoesercizio- ne=1 non ci sono sottoesercizi
        sotto_es = 1 'Contatore dei sottoesercizi
        sotto_sotto_es = 1 'utlizzare nei casi in cui è necessario avere anche un terzo livello di contatore
        '----------------------------------------------------------------------------------------------------------------------------
        numi = 0 'numero intervento


        ExercisePresenter.prep_intervento() '<- rit (schermo dedicato alla ricerca dell'argomento che si vuole modificare o inserire

    End Sub

    'Routine richiamata dalla routine att_start_int quando viene premuto il pulsante verde RITORNO.
    Public Sub ritorno_int()

        ' Unlike the visible-rit branch of inizio, this path neither resets n_intervento nor calls
        ' scarica_tutto before rebuilding.
        ritorno()

    End Sub

    '----------------------------------------------------------------------------------BLOCCO_GIALLO--------------------------------------------------------------------------------------
    'Attivazione oggetti
    Private Sub ritorno()

        ' Shows how many exercises follow the current one: with ult_eserc 6 and esercx 1 the
        ' counter reads 5, and on exercise 6 it reads 0.
        MainForm.conta_es.text = ult_eserc - esercx

        ' A value of esercx outside 1 to 12 matches no Case, so nothing is drawn and only the
        ' counter above changes.
        Select Case esercx

            Case = 1
                esercizio01()

            Case = 2
                esercizio02()

            Case = 3
                esercizio03()

            Case = 4
                esercizio04()

            Case = 5
                esercizio05()

            Case = 6
                esercizio06()

            Case = 7
                esercizio07()

            Case = 8
                esercizio08()

            Case = 9
                esercizio09()

            Case = 10
                esercizio10()

            Case = 11
                esercizio11()

            Case = 12
                esercizio12()

        End Select

    End Sub
    '----------------------------------------------------------------------------------BLOCCO_GIALLO--------------------------------------------------------------------------------------

End Module
