''' <summary>
''' Runs a two-exercise lesson on converting quintals and tons to kilograms. prep_int sets the
''' shared counters and then hands off to ExercisePresenter.prep_intervento. ritorno shows how many
''' exercises remain and dispatches on esercx to the matching esercizioNN routine. Each exercise
''' branches first on ne and then on sotto_es. On sub-step 1 it builds its screen only when
''' memorizza returns "inizio"; on later sub-steps it only calls the answer-checking routine again.
''' inizio decides between presenting the screen and resetting everything before calling ritorno.
''' </summary>
Module MathExercises2
    Private Sub esercizio01()
        ' Step 1 is a fill-in table of quintal-to-kilogram values; step 2 is a multiple-choice
        ' question about which operation was used.
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        ' The screen is built only when memorizza reports "inizio", so a re-entry
                        ' at the same sub-step does not rebuild the controls.
                        If GameHelpers.memorizza(, , , , , , , , , , , True) = "inizio" Then
                            GameHelpers.scarica_es()
                            
                            Dim p_d_1 =
                               "Remember that one quintal is equal to 100 kilograms and complete the following equivalences. (The first one is already solved.)"
                            Dim spiegazione As Object = prep_testo.spieg_scrivi_tab_mezzo_t_6
                            prep_cons.p_cons8(p_d_1, 110, 18, 10, 3, True, spiegazione, 1)
                            
                            prep_imm.p_im2(New Integer() {350, 480}, New Integer() {400, 400}, New Integer() {289, 290}, New Integer() {1}, New Integer(0) {})
                            pt(2).bringtofront()
                            
                            ' There are eight rows and only the first is filled in; the seven ".."
                            ' rows are the blanks the pupil completes.
                            Dim p_d_5 As Object = New Object() {"1  q  = 100 kg", "3  q  = .. kg", "8  q  = .. kg",
                                   "10 q  = .. kg", "11 q  = .. kg", "12 q  = .. kg", "17 q  = .. kg", "25 q  = .. kg"}
                            prep_tx.p_t_7_bis(New Integer() {40}, New Integer() {250}, GameHelpers.calc_posx(10, 50, 8, 1), GameHelpers.calc_posy(130, 50, 8, 1), p_d_5, New Integer() {18}, New Color() {Color.Yellow})
                            
                            ' The seven expected answers follow the unsolved rows in order, each
                            ' being quintals × 100. For example, 3 q gives 300 and 25 q gives
                            ' 2500.
                            attiva_scrivi.att_scrivi_tab_mezzo_t_6(New String() {"300", "800", "1000", "1100", "1200", "1700", "2500"},
                                                                   New Integer() { 2, 3, 4, 5, 6, 7, 8}, tt, New String() {" xx", " xx", " xx", " xx", " xx", " xx", " xx"},
                                                                   New Integer() { 2, 2, 2, 2, 2, 2, 2}, True)
                        End If
                    Case Is > 1
                        ' Later sub-steps pass zeros in place of the arrays, so the existing table
                        ' is reused rather than rebuilt.
                        attiva_scrivi.att_scrivi_tab_mezzo_t_6(0, 0, 0, 0, 0, 0)
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        If GameHelpers.memorizza(, , , , , , , , , , , True) = "inizio" Then
                            
                            Dim p_d_1 = 
                               "I REFLECT: what operation did I perform to convert between quintals and kilograms? Choose the button with the correct answer."
                            ' Unlike step 1, no explanation text is passed here, and the last
                            ' argument is 3 instead of 1.
                            prep_cons.p_cons8(p_d_1, 110, 14, 10, 3, True, "", 3)
                            
                            ' Three answer buttons are offered, and their order matters because
                            ' the checking call below refers to them by position.
                            prep_cb.p_c_6(New Integer() { 60 }, New Integer() { 180 },
                                  GameHelpers.calc_posx(5, 180, 1, 3), GameHelpers.calc_posy(530, 60, 1, 3), 12,
                                New String() {"I multiplied by 10.", "I multiplied by 100.",
                                    "I multiplied by 1000."})
                            
                            att_risp.att_risposte_c(New Integer() {2}, False)
                            
                        End If
                    Case Is > 1
                        ' A re-entry at a later sub-step repeats the same answer check with the
                        ' same correct index.
                        att_risp.att_risposte_c(New Integer() {2}, False)
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' This follows the same two-step pattern as esercizio01, but uses tons and a factor of 1000.
    ''' </summary>
    Private Sub esercizio02()
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        If GameHelpers.memorizza(, , , , , , , , , , , True) = "inizio" Then
                            GameHelpers.scarica_es()
                            
                            Dim p_d_1 =
                                "Remember that one ton is equal to 1000 kilograms and complete the following equivalences. (The first one is already solved.)"
                            Dim spiegazione As Object = prep_testo.spieg_scrivi_tab_mezzo_t_6
                            prep_cons.p_cons8(p_d_1, 110, 18, 10, 3, True, spiegazione, 1)
                            
                            ' Apart from its first two values, this image setup differs from
                            ' esercizio01 in its fourth argument, which is a Double array holding
                            ' 0.9.
                            prep_imm.p_im2(New Integer() {350, 280}, New Integer() {400, 400}, New Integer() {288, 290}, New Double() {0.9}, New Integer(0) {})
                            pt(2).bringtofront()
                            
                            Dim p_d_5 As Object = New Object() {"1  t  = 1000 kg", "3  t  = .. kg", "8  t  = .. kg",
                                    "10 t  = .. kg", "11 t  = .. kg", "12 t  = .. kg", "17 t  = .. kg", "25 t  = .. kg"}
                            prep_tx.p_t_7_bis(New Integer() {40}, New Integer() {250}, GameHelpers.calc_posx(10, 50, 8, 1), GameHelpers.calc_posy(130, 50, 8, 1), p_d_5, New Integer() {18}, New Color() {Color.Yellow})
                            
                            ' Each expected answer is tons × 1000, in row order. For example, 17 t
                            ' gives 17000.
                            attiva_scrivi.att_scrivi_tab_mezzo_t_6(New String() {"3000", "8000", "10000", "11000", "12000", "17000", "25000"},
                                                                   New Integer() { 2, 3, 4, 5, 6, 7, 8}, tt, New String() {" xx", " xx", " xx", " xx", " xx", " xx", " xx"},
                                                                   New Integer() { 2, 2, 2, 2, 2, 2, 2}, True)
                        End If
                    Case Is > 1
                        attiva_scrivi.att_scrivi_tab_mezzo_t_6(0, 0, 0, 0, 0, 0)
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        If GameHelpers.memorizza(, , , , , , , , , , , True) = "inizio" Then
                            
                            Dim p_d_1 = 
                                "I REFLECT: what operation did I perform to convert between tons and kilograms? Choose the button with the correct answer."
                            prep_cons.p_cons8(p_d_1, 110, 14, 10, 3, True, "", 3)
                            
                            prep_cb.p_c_6(New Integer() { 60 }, New Integer() { 180 },
                                  GameHelpers.calc_posx(5, 180, 1, 3), GameHelpers.calc_posy(530, 60, 1, 3), 12,
                                New String() {"I multiplied by 10.", "I multiplied by 100.",
                                    "I multiplied by 1000."})
                            
                            att_risp.att_risposte_c(New Integer() {3}, False)
                            
                        End If
                    Case Is > 1
                        att_risp.att_risposte_c(New Integer() {3}, False)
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

    ''' <summary>
    ''' When rit is hidden, the exercise screen is shown. When rit is visible, all controls are
    ''' unloaded and the current exercise is replayed through ritorno.
    ''' </summary>
    Public Sub inizio()
        Dim richiamato As Boolean = True
        Select Case MainForm.rit.Visible
            ' Not True evaluates to False, so this branch matches only when rit is not visible.
            Case Not True

                ExercisePresenter.p_schermo()

            ' richiamato is always True, so this branch is taken when rit is visible.
            Case richiamato
                ' n_intervento is cleared before the controls are unloaded and the exercise is
                ' rebuilt.
                n_intervento = 0
                GameHelpers.scarica_tutto()
                ritorno()
        End Select
    End Sub

    Public Sub prep_int()
        ' Only exercises 1 and 2 are given a count of 2, matching the two ne steps each of them
        ' handles. Exercises 3 to 12 get 0.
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
        
        ' This must equal the highest exercise that has content, because ritorno subtracts esercx
        ' from it to show the remaining count.
        ult_eserc = 2
        
        ' All position counters start at 1, so the first ritorno call opens exercise 1 at step 1,
        ' sub-step 1.
        esercx = 1
        ne = 1
        sotto_es = 1
        sotto_sotto_es = 1
        numi = 0
        
        ' The presenter is called last, after every counter above has been set.
        ExercisePresenter.prep_intervento()
    End Sub

    ''' <summary>
    ''' This is a public entry point to the private ritorno routine.
    ''' </summary>
    Public Sub ritorno_int()
        ritorno()
    End Sub

    Private Sub ritorno()
        ' The remaining count is ult_eserc minus esercx. With ult_eserc = 2, exercise 1 shows 1
        ' and exercise 2 shows 0.
        MainForm.conta_es.text = ult_eserc - esercx
        
        ' An esercx value outside 1 to 12 matches no case, so only the counter text changes.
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
