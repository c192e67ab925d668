''' <summary>
''' Holds six exercises on units of capacity, from milliliter to hectoliter, and the dispatcher that
''' runs them. prep_int fills the eserc table and sets the last exercise ult_eserc to 6, the current
''' exercise esercx to 1 and the step counters ne, sotto_es and sotto_sotto_es to 1, then calls
''' prep_intervento. ritorno is reached through inizio or ritorno_int; it shows how many exercises
''' remain and calls the esercizioNN routine chosen by esercx. Each exercise acts only when ne is 1.
''' On its first step (sotto_es = 1) it draws the prompt and controls and arms the answer check, and
''' on later steps it only calls the check again.
''' </summary>
Module UnitExercises

    'LE UNITÀ DI MISURA DELLA CAPACITÀ

    '--------------------------------------------------------------------------------------------------------------------------------
    '----------------------------------------------- Codice degli esercizi  -------------------------------------------------------
    Private Sub esercizio01()
        ' Only ne = 1 is handled. For any other ne, or for sotto_es below 1, the routine does
        ' nothing.
        If ne = 1 Then
            If sotto_es = 1 Then
                'codice per 1° intervento
                If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                    ' Reached only when memorizza, called with True in its twelfth argument,
                    ' returns "inizio". For any other result this first step draws nothing.
                    p_cons8("Read the following text and then answer the questions.", 70, 14, 12, 1, True, prep_testo.spieg_scrivi_tab_t_3, 3)
                    p_rtb(230, 560, 0, 71, System.Drawing.Color.LawnGreen, "probl_07", "f.i.n.e.07")
                    ' Draws three one-line questions at positions from calc_posx and calc_posy,
                    ' with the answer fields checked by the next call.
                    p_t_7({30}, {450}, calc_posx(2, 68, 3, 1), calc_posy(390, 55, 3, 1), {"How many liters are needed to make one decaliter?", "How many liters are needed to make one hectoliter?", "How many decaliters are needed to make one hectoliter?"}, 12, {Color.Yellow})
                    ' Answers match questions 1 to 3 in order: 10 liters per decaliter, 100 liters
                    ' per hectoliter, 10 decaliters per hectoliter.
                    att_scrivi_tab_ucase_t_3({"10", "100", "10"}, {1, 2, 3}, tt, True)
                End If
                'fine codice
            ElseIf sotto_es > 1 Then
                'codice per gli interventi successivi
                att_scrivi_tab_ucase_t_3(0, 0, 0, 0)
                'fine codice
            End If
        End If
    End Sub

    Private Sub esercizio02()
        If ne = 1 Then
            ' The first step builds the exercise. Any later step (sotto_es > 1) only re-runs
            ' att_ass_l2 with the same key, so both keys in this routine must stay identical.
            If sotto_es = 1 Then
                'codice per il 1° intervento
                Dim stato As Object = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                ' The first memorizza result is kept in stato before this second call, which
                ' passes True in the fourteenth argument. So the "inizio" test below reads the
                ' first call's value, and this call's result is unused. esercizio01 makes only the
                ' first call.
                memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)
                If stato = "inizio" Then
                    p_cons8("Put these units of measurement in order from the smallest to the largest.", 95, 18, 12, 9, True, prep_testo.spieg_ass_im, 3)
                    p_ass_vert_l2_12(30, 130, 50, 200, 40, 320, 80, 24, {"1", "2", "3", "4", "5", "6"}, {"deciliter", "milliliter", "liter", "centiliter", "hectoliter", "decaliter"}, {Color.Yellow}, {Color.LawnGreen, Color.LawnGreen, Color.Magenta, Color.LawnGreen, Color.Green, Color.Green})
                    ' For each right-hand entry in order, the key gives the number of its
                    ' left-hand match. Deciliter gets 3, milliliter 1, liter 4, centiliter 2,
                    ' hectoliter 6 and decaliter 5, which follows ml < cl < dl < l < dal < hl.
                    att_ass_l2({3, 1, 4, 2, 6, 5})
                End If
                'fine codice
            ElseIf sotto_es > 1 Then
                'codice per gli interventi successivi
                att_ass_l2({3, 1, 4, 2, 6, 5})
                'fine codice
            End If
        End If
    End Sub

    Private Sub esercizio03()
        If ne = 1 Then
            If sotto_es = 1 Then
                'codice per il 1° intervento
                Dim stato As Object = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)
                If stato = "inizio" Then
                    p_cons8("For each unit of measurement there is a symbol, which is shorter to write. Identify the symbol and place it next to the corresponding unit of measurement.", 95, 16, 12, 9, True, prep_testo.spieg_ass_im, 3)
                    p_ass_vert_l2_12(30, 130, 200, 70, 40, 320, 80, 24, {"milliliter", "centiliter", "deciliter", "liter", "decaliter", "hectoliter"}, {"cl", "l", "ml", "dl", "hl", "dal"}, {Color.Yellow}, {Color.LawnGreen, Color.Magenta, Color.LawnGreen, Color.LawnGreen, Color.Green, Color.Green})
                    ' Same key as esercizio05 because both use the symbol list cl, l, ml, dl, hl,
                    ' dal. Here cl pairs with entry 2 (centiliter), l with 4, ml with 1, dl with
                    ' 3, hl with 6 and dal with 5.
                    att_ass_l2({2, 4, 1, 3, 6, 5})
                End If
                'fine codice
            ElseIf sotto_es > 1 Then
                'codice per gli interventi successivi
                att_ass_l2({2, 4, 1, 3, 6, 5})
                'fine codice
            End If
        End If
    End Sub

    Private Sub esercizio04()
        If ne = 1 Then
            If sotto_es = 1 Then
                'codice per il 1° intervento
                Dim stato As Object = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)
                If stato = "inizio" Then
                    p_cons8("For each of these containers, choose the unit of measurement that best matches their capacity.", 95, 16, 12, 9, True, prep_testo.spieg_ass_im, 3)
                    p_ass_vert_l2_12(30, 130, 300, 70, 40, 380, 80, 20, {"Jerry can", "Syringe", "Glass", "Toothpaste cap", "Demijohn", "Bottle"}, {"cl", "l", "ml", "dl", "hl", "dal"}, {Color.Yellow}, {Color.LawnGreen, Color.Magenta, Color.LawnGreen, Color.LawnGreen, Color.Green, Color.Green})
                    ' Read against cl, l, ml, dl, hl, dal, the key pairs cl with Syringe (2), l
                    ' with Bottle (6), ml with Toothpaste cap (4), dl with Glass (3), hl with
                    ' Demijohn (5) and dal with Jerry can (1).
                    att_ass_l2({2, 6, 4, 3, 5, 1})
                End If
                'fine codice
            ElseIf sotto_es > 1 Then
                'codice per gli interventi successivi
                att_ass_l2({2, 6, 4, 3, 5, 1})
                'fine codice
            End If
        End If
    End Sub

    Private Sub esercizio05()
        If ne = 1 Then
            If sotto_es = 1 Then
                'codice per il 1° intervento
                Dim stato As Object = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)
                If stato = "inizio" Then
                    p_cons8("Put these symbols in order from the smallest to the largest.", 95, 16, 12, 9, True, prep_testo.spieg_ass_im, 3)
                    p_ass_vert_l2_12(100, 130, 50, 70, 40, 220, 80, 24, {"1", "2", "3", "4", "5", "6"}, {"cl", "l", "ml", "dl", "hl", "dal"}, {Color.Yellow}, {Color.LawnGreen, Color.Magenta, Color.LawnGreen, Color.LawnGreen, Color.Green, Color.Green})
                    ' The left entries are the ranks 1 to 6, so the key gives each symbol's rank:
                    ' ml 1, cl 2, dl 3, l 4, dal 5, hl 6.
                    att_ass_l2({2, 4, 1, 3, 6, 5})
                End If
                'fine codice
            ElseIf sotto_es > 1 Then
                'codice per gli interventi successivi
                att_ass_l2({2, 4, 1, 3, 6, 5})
                'fine codice
            End If
        End If
    End Sub

    Private Sub esercizio06()
        If ne = 1 Then
            If sotto_es = 1 Then
                'codice per il 1° intervento
                Dim stato As Object = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)
                If stato = "inizio" Then
                    p_cons8("Write next to each symbol the name of the unit of measurement it represents.", 95, 16, 12, 7, True, prep_testo.spieg_scrivi_tab_t_3, 1)
                    p_t_7({48}, {320}, calc_posx(130, 68, 6, 1), calc_posy(150, 70, 6, 1), {" hl = ", " dal = ", "  l = ", " dl = ", " cl = ", " ml = "}, 24, {Color.Yellow})
                    ' Expected names follow fields 1 to 6 in the same order as the labels, from
                    ' hectoliter for " hl = " down to milliliter for " ml = ". As in esercizio01,
                    ' later steps call the check with four zeros instead of the answer list.
                    att_scrivi_tab_t_3({"hectoliter", "decaliter", "liter", "deciliter", "centiliter", "milliliter"}, {1, 2, 3, 4, 5, 6}, tt, True)
                End If
                'fine codice
            ElseIf sotto_es > 1 Then
                'codice per gli interventi successivi
                att_scrivi_tab_t_3(0, 0, 0, 0)
                'fine codice
            End If
        End If
    End Sub

    ''' <summary>
    ''' esercizio07 to esercizio12 are empty. ritorno still dispatches to them for esercx 7 to 12,
    ''' and nothing happens there, while prep_int sets ult_eserc to 6, the last filled exercise.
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

    ''--------------------------------------------------------------------------------------------------------------------------------
    ''----------------------------------- Programma principale della classe  --------------------------------------------------------

    Public Sub inizio()                 'il codice di questo sottoprogramma non e' da modificare

        ' When rit is hidden only p_schermo runs. When it is visible, n_intervento is reset to 0
        ' and scarica_tutto runs before ritorno re-dispatches the current exercise.
        If MainForm.rit.Visible = False Then
            p_schermo()

        ElseIf MainForm.rit.Visible = True Then
            'imposta le variabilli x il 1° intervento e prepara le risorse per la 1ª volta
            'questo sottoprogramma viene richimato solo 1 volta
            n_intervento = 0
            scarica_tutto()
            ritorno()
        End If

    End Sub

    'Sub chiamato dalla finestra principale
    Public Sub prep_int()
        'assegnare le variabili di ritorno delle routine di gestione degli esercizi
        'assegnare l'ultimo esercizio della prima volta
        eserc(1) = 1
        eserc(2) = 1
        eserc(3) = 1
        eserc(4) = 1
        eserc(5) = 1
        eserc(6) = 1
        eserc(7) = 3
        eserc(8) = 3
        eserc(9) = 1
        eserc(10) = 1
        eserc(11) = 0
        eserc(12) = 0
        ' ult_eserc and esercx feed the remaining-exercise label in ritorno, which shows 6 - 1 = 5
        ' at the start.
        ult_eserc = 6
        esercx = 1
        ne = 1
        ' The step counters start at 1 so that each exercise's first-step branch (ne = 1, sotto_es
        ' = 1) is the one that runs first.
        sotto_es = 1
        sotto_sotto_es = 1
        numi = 0
        ' prep_intervento is called last, after every value above has been set.
        prep_intervento()


    End Sub

    'sub chiamato dalla finestra principale
    Public Sub ritorno_int()

        ' Re-dispatches the current exercise through ritorno without resetting any counter, unlike
        ' inizio and prep_int.
        ritorno()

    End Sub

    'INSIEME DI ISTRUZIONI CHIAMATE IN DETERMINATE OCCASIONI PRECISE CHE NON PUÒ ESSERE ALTERATO DALL'UTENTE

    Private Sub ritorno()


        ' Counts the exercises left after the current one. With ult_eserc 6 and esercx 4 the label
        ' shows 2, and on exercise 6 it shows 0.
        MainForm.conta_es.text = ult_eserc - esercx
        ' An esercx outside 1 to 12 matches no case, so nothing runs.
        Select Case esercx                                                  'al ritorno
            Case 1
                esercizio01() 'chiamo la routine per gestire l'intervento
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
