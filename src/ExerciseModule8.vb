''' <summary>
''' Builds and replays two set-intersection exercises in which pictures are dragged into two
''' outlined sets and four questions about the sets are answered. prep_int fills the shared exercise
''' table, sets ult_eserc to 2 and sets esercx, ne and sotto_es to 1, then calls prep_intervento.
''' ritorno, reached through inizio or ritorno_int, shows ult_eserc minus esercx in
''' MainForm.conta_es and dispatches on esercx to an esercizioNN routine. Each filled routine
''' branches on ne for the dragging part (1) or the question part (2), and on sotto_es, where 1
''' builds the screen and larger values only repeat the att_ call.
''' </summary>
Module ExerciseModule8

    '    *********************************************************
    '    *                                                       *
    '    *                   ExerciseModule8                     *
    '    *                                                       *
    '    *                 controllo e correzione                *
    '    *                                                       *
    '    *********************************************************

    Private Sub esercizio01()
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        ' Only the twelfth optional argument is set here, and only the fourteenth
                        ' on the next line; the screen below is built only when the first result
                        ' equals "inizio".
                        Dim risposta = memorizza(, , , , , , , , , , , True, , , , , , , )
                        Dim controllo = memorizza(, , , , , , , , , , , , , True, , , , , )
                        If risposta = "inizio" Then
                            '	scrive la consegna e spieg spostamento ed inserimento
                            p_cons8("Form the set of red apples inside the red boundary and the set of " &
                                 "apples with a leaf inside the black boundary, then press 'Enter'.", 80, 12, 12, 9, True, spieg_spost_im_ins1_ok, 3)

                            '  inserimento delle immagini
                            ' immagine iniziali: coordinate misura stato
                            '  ingrandimento riduzione cerchio tratteggio colore
                            ' nome iniziale finale
                            p_2elliss(10, 190, 100, 100, 260, 260, 360, 360, Color.Red, Color.DeepSkyBlue, 4)

                            ' Both lin_t entries are hidden before p_p1_t_2 lays out its own
                            ' element.
                            lin_t(1).visible = False
                            lin_t(2).visible = False
                            p_p1_t_2({280}, {550}, {10}, {100}, {PictureBoxSizeMode.StretchImage}, {1},
                                   {Color.Transparent}, {94})
                            p_nome_ins(30, 120, 500, 120, Color.LightCyan)


                            ' Eight image codes are placed, and the trailing 8 in both position
                            ' calls matches that count.
                            p_im2(calc_posx(10, 65, 1, 8), calc_posy(470, 38, 1, 8),
                                 {263, 264, 265, 266, 263, 264, 265, 266}, {0.8}, {0})
                            ' The two index lists overlap in {2, 6}, so they have 4 members, 6
                            ' members and 2 shared, which equals the answers "4", "6" and "2"
                            ' given in the ne = 2 branch.
                            att_spost_im_ins1_ins2_ok({1, 2, 5, 6}, {2, 3, 4, 6, 7, 8}, True)

                        End If


                    Case Is > 1
                        att_spost_im_ins1_ins2_ok({1, 2, 5, 6}, {2, 3, 4, 6, 7, 8}, True)


                End Select

            Case 2
                Select Case sotto_es
                    Case 1

                        p_cons8("Answer the questions.", 90, 12, 12, 4, True,
                                                        spieg_scrivi_tab_mezzo_t_6, 3)

                        ' The trailing 4 in each position call matches the four question strings
                        ' that follow.
                        p_t_7_bis({50}, {400}, calc_posx(80, 68, 4, 1), calc_posy(370, 55, 4, 1),
                                  {"How many elements belong to the set outlined by the red line? ..",
                                  "How many elements belong to the set outlined by the black line? ..",
                                   "How many elements belong to the intersection set? ..",
                                   "The elements that belong to the intersection set are the red apples with the ..."},
                                  {12}, {Color.Yellow})
                        att_scrivi_tab_mezzo_t_6({"4", "6", "2", "leaf"},
                                  {1, 2, 3, 4}, tt, {"", "", "", "."}, {2, 2, 2, 2}, True)


                    Case Is > 1
                        ' Later sub-steps pass zeros in place of the answer and suffix arrays.
                        att_scrivi_tab_mezzo_t_6(0, 0, 0, 0, 0, 0)

                End Select
        End Select
    End Sub
    Private Sub esercizio02()
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        ' This follows the same flow as esercizio01, with different image codes
                        ' and index lists.
                        Dim risposta = memorizza(, , , , , , , , , , , True, , , , , , , )
                        Dim controllo = memorizza(, , , , , , , , , , , , , True, , , , , )
                        If risposta = "inizio" Then
                            '	scrive la consegna e spieg spostamento ed inserimento
                            p_cons8("Form the set of green candles inside the red boundary and the set of " &
                                 "lit candles inside the black boundary, then press 'Enter'.", 80, 12, 12, 9, True, spieg_spost_im_ins1_ok, 3)

                            '  inserimento delle immagini
                            ' immagine iniziali: coordinate misura stato
                            '  ingrandimento riduzione cerchio tratteggio colore
                            ' nome iniziale finale
                            p_2elliss(10, 190, 100, 100, 260, 260, 360, 360, Color.Red, Color.DeepSkyBlue, 4)

                            lin_t(1).visible = False
                            lin_t(2).visible = False
                            p_p1_t_2({280}, {550}, {10}, {100}, {PictureBoxSizeMode.StretchImage}, {1},
                                   {Color.Transparent}, {94})
                            p_nome_ins(30, 120, 500, 120, Color.LightCyan)


                            p_im2(calc_posx(10, 65, 1, 8), calc_posy(520, 38, 1, 8),
                                 {267, 268, 267, 268, 267, 268, 269, 270}, {0.8}, {0})
                            ' The lists have 6 and 5 members and share {2, 4, 6}, which gives the
                            ' answers "6", "5" and "3" used below.
                            att_spost_im_ins1_ins2_ok({1, 2, 3, 4, 5, 6}, {2, 4, 6, 7, 8}, True)

                        End If


                    Case Is > 1
                        att_spost_im_ins1_ins2_ok({1, 2, 3, 4, 5, 6}, {2, 4, 6, 7, 8}, True)


                End Select

            Case 2
                Select Case sotto_es
                    Case 1

                        p_cons8("Answer the questions.", 90, 12, 12, 4, True,
                                                        spieg_scrivi_tab_mezzo_t_6, 3)

                        p_t_7_bis({50}, {400}, calc_posx(80, 68, 4, 1), calc_posy(370, 55, 4, 1),
                                  {"How many elements belong to the set outlined by the red line? ..",
                                  "How many elements belong to the set outlined by the black line? ..",
                                   "How many elements belong to the intersection set? ..",
                                   "The elements that belong to the intersection set are the green candles ..."},
                                  {12}, {Color.Yellow})
                        att_scrivi_tab_mezzo_t_6({"6", "5", "3", "lit"},
                                  {1, 2, 3, 4}, tt, {"", "", "", "."}, {2, 2, 2, 2}, True)


                    Case Is > 1
                        att_scrivi_tab_mezzo_t_6(0, 0, 0, 0, 0, 0)

                End Select
        End Select
    End Sub
    Private Sub esercizio03()
    End Sub
    Private Sub esercizio04()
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

    Public Sub inizio()
        ' While MainForm.rit is hidden only p_schermo runs; once it is visible, the counter is
        ' reset and everything is passed through scarica_tutto before the current exercise is
        ' dispatched again.
        If MainForm.rit.Visible = False Then
            p_schermo()

        ElseIf MainForm.rit.Visible = True Then
            ' n_intervento is reset before scarica_tutto and ritorno, so the dispatch starts from
            ' a zero count.
            n_intervento = 0
            scarica_tutto()
            ritorno()
        End If

    End Sub

    '   le variabili locali sono pubbliche x essere variabili a stanza
    Public Sub prep_int()

        ' Entries 1 and 2 get 2, the same as the two ne branches in esercizio01 and esercizio02;
        ' entries 3 to 12, whose routines have empty bodies, stay 0.
        eserc(1) = 2

        eserc(2) = 2

        eserc(3) = 0

        eserc(4) = 0

        eserc(5) = 0

        eserc(6) = 0

        eserc(7) = 0

        eserc(8) = 0

        eserc(9) = 0

        eserc(10) = 0

        eserc(11) = 0

        eserc(12) = 0

        '    numero ultimo eserciziosegnalato
        ult_eserc = 2
        '    le variabili locali sono pubbliche x essere variabili a stanza
        '    attribuzione errore ed esercx

        esercx = 1
        ' Starting at esercx = 1 and ne = 1 makes the first dispatch run the dragging part of
        ' esercizio01.
        ne = 1

        '    inizializzazione delle variabili di input
        sotto_es = 1
        ' The deeper sub-step and numi are cleared as well, so a restart does not carry values
        ' from an earlier run.
        sotto_sotto_es = 1
        numi = 0

        ' prep_intervento is called only after all the shared state above has been set.
        prep_intervento()
    End Sub
    ''' <summary>
    ''' Public entry point that only forwards to the private dispatcher.
    ''' </summary>
    Public Sub ritorno_int()
        ritorno()
    End Sub
    Private Sub ritorno()
        ' The difference is converted implicitly to text, so esercx = 1 shows "1" and esercx = 2
        ' shows "0" with ult_eserc = 2.
        MainForm.conta_es.text = ult_eserc - esercx

        ' Values of esercx outside 1 to 12 match no case and leave the screen unchanged.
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
