''' <summary>
''' Runs a short sequence of weight-conversion exercises toward grams: decagrams, hectograms and
''' kilograms. It runs each one on screen and then checks the answers. Shared variables carry the
''' state between calls: esercx picks the exercise, ne picks its phase, and sotto_es counts entries
''' into that phase. prep_int must run first to reset these variables and ult_eserc. inizio or
''' ritorno_int then reaches the private ritorno dispatcher, which calls the routine for the current
''' esercx. Each exercise routine draws its screen only on the first entry into a phase, and only
''' when GameHelpers.memorizza returns "inizio". Later entries into the same phase only re-run the
''' answer-activation call.
''' </summary>
Module ExerciseController9
    Public Sub inizio()
        ' The Select switches on a Boolean. When the rit control is hidden, only the presenter's
        ' screen routine runs. When it is visible, the state is cleared and control goes straight
        ' back into the current exercise.
        Select Case My.Forms.MainForm.rit.Visible
            Case False
                ExercisePresenter.p_schermo()
            Case True
                ' n_intervento is set to zero before scarica_tutto and the dispatch, so the
                ' exercise re-entered through ritorno sees the reset value.
                n_intervento = 0
                GameHelpers.scarica_tutto()
                ritorno()
        End Select
    End Sub

    ' Eseguito una volta quando si entra nell'intervento.
    Public Sub prep_int()
        ' Slots 1 to 3 get the value 2 and slots 4 to 12 get 0. This matches ult_eserc = 3 as the
        ' number of the last exercise in use.
        eserc(1) = 2 : eserc(2) = 2 : eserc(3) = 2
        eserc(4) = 0 : eserc(5) = 0 : eserc(6) = 0 : eserc(7) = 0 : eserc(8) = 0
        eserc(9) = 0 : eserc(10) = 0 : eserc(11) = 0 : eserc(12) = 0
        ult_eserc = 3
        ' Every counter restarts at its first value: exercise 1, phase 1, sub-step 1. So the first
        ' dispatch after this routine always enters esercizio01 at its setup screen.
        esercx = 1
        ne = 1
        sotto_es = 1
        sotto_sotto_es = 1
        numi = 0
        ' The presenter call comes last, after all counters have been set.
        ExercisePresenter.prep_intervento()
    End Sub
    ''' <summary>
    ''' Public entry to the private dispatcher, for callers outside this module.
    ''' </summary>
    Public Sub ritorno_int()
        ritorno()
    End Sub

    Private Sub ritorno()
        ' The Integer difference is converted implicitly to the label text. For example, with
        ' ult_eserc = 3 and esercx = 1, the label shows 2.
        My.Forms.MainForm.conta_es.text = ult_eserc - esercx
        ' The Select has one case for each value from 1 to 12. An esercx outside that range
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

    ''' <summary>
    ''' ne selects the phase. Phase 1 is a table of seven blanks to fill in; phase 2 is a
    ''' three-button question about the operation used. Inside each phase, sotto_es = 1 builds the
    ''' screen and any higher value only re-runs the activation. A zero or negative sotto_es matches
    ''' no case.
    ''' </summary>
    Private Sub esercizio01()
        ' Converti dag in g.
        Select Case ne
            ' Prepara dati esercizio.
            Case 1
                Select Case sotto_es
                    Case 1
                        ' memorizza is called with only its twelfth argument, True. The result is
                        ' held as Object, so the comparison with "inizio" is late-bound. Any other
                        ' result leaves the screen untouched on this entry.
                        Dim n As Object = GameHelpers.memorizza(, , , , , , , , , , , True)
                        If n = "inizio" Then
                            ' scarica_es runs before any console text, images or fields are
                            ' prepared for the new exercise.
                            GameHelpers.scarica_es()
                            Dim cons As String = "Remember that one decagram is equal to 10 grams. Complete the following equivalences. (The first one is already solved.)"
                            Dim spieg = prep_testo.spieg_scrivi_tab_mezzo_t_6
                            ' The console call passes the explanation text spieg and the final
                            ' argument 1. The question phase instead passes an empty string and 3.
                            prep_cons.p_cons8(cons, 110, 18, 10, 3, True, spieg, 1)
                            Dim rispe(0) As Integer
                            ' The two images sit at (400, 350) and (400, 450). Their ids are 285
                            ' and 286. Exercises 2 and 3 use 284 and 283 as the first id and share
                            ' 286.
                            Dim posx As Object = {400, 400}
                            Dim posy As Object = {350, 450}
                            Dim raggio() As Double = {0.8}
                            Dim testo() As Integer = {285, 286}
                            prep_imm.p_im2(posx, posy, testo, raggio, rispe)
                            ' prep testi scambio
                            Dim campi() As Integer = {250}
                            Dim di() As Integer = {40}
                            Dim t1 = "1  dag  = 10 g"
                            Dim t2 = "3  dag  = .. g"
                            Dim t3 = "8  dag  = .. g"
                            Dim t4 = "10 dag  = .. g"
                            Dim t5 = "11 dag  = .. g"
                            Dim t6 = "12 dag  = .. g"
                            Dim t7 = "17 dag  = .. g"
                            Dim t8 = "25 dag  = .. g"
                            ' prep parametri
                            Dim tx_s() As Object = {t1, t2, t3, t4, t5, t6, t7, t8}
                            ' posx and posy are declared as Object so they can be reassigned here.
                            ' The image arrays are replaced with computed positions for the eight
                            ' text rows t1 to t8.
                            posx = GameHelpers.calc_posx(10, 50, 8, 1)
                            posy = GameHelpers.calc_posy(130, 50, 8, 1)
                            Dim colore() As Color = {Color.Yellow}
                            Dim tx = tx_s
                            Dim sotto() As Integer = {18}
                            prep_tx.p_t_7_bis(di, campi, posx, posy, tx, sotto, colore)
                            ' prep parametri posizioni decimali
                            Dim risp() As String = {"30", "80", "100", "110", "120", "170", "250"}
                            ' The lung, testo_s and linea arrays each hold seven entries. This
                            ' keeps them index-aligned with risp.
                            Dim lung() As Integer = {2, 3, 4, 5, 6, 7, 8}
                            Dim testo_s() As String = {" x", " x", " x", " x", " x", " x", " x"}
                            Dim linea() As Integer = {2, 2, 2, 2, 2, 2, 2}
                            attiva_scrivi.att_scrivi_tab_mezzo_t_6(risp, lung, tt, testo_s, linea, True)
                        End If
                    ' On later entries into phase 1, the same activation routine is called with
                    ' zeros instead of the answer arrays.
                    Case Is > 1
                        attiva_scrivi.att_scrivi_tab_mezzo_t_6(0, 0, 0, 0, 0, 0)
                End Select
            ' Attendi risposte giocatore
            Case 2
                Select Case sotto_es
                    Case 1
                        ' The question phase uses the same gate as phase 1: its screen is built
                        ' only when memorizza returns "inizio".
                        Dim n As Object = GameHelpers.memorizza(, , , , , , , , , , , True)
                        If n = "inizio" Then
                            Dim cons As String = "I REFLECT: what operation did I perform to convert between decagrams and grams? Choose the button with the correct answer."
                            Dim testo As String = ""
                            prep_cons.p_cons8(cons, 110, 14, 10, 3, True, testo, 3)
                            ' There is one button size of 180 by 60. The position helpers receive
                            ' the counts 1 and 3, matching the three answer texts in tx.
                            Dim lx() As Integer = {180}
                            Dim ly() As Integer = {60}
                            Dim posx As Object = GameHelpers.calc_posx(5, 180, 1, 3)
                            Dim posy As Object = GameHelpers.calc_posy(530, 60, 1, 3)
                            ' riposte bottone:
                            Dim tx() As String = {
                                "I multiplied by 10.",
                                "I multiplied by 100.",
                                "I multiplied by 1000."}
                            Dim linea As Integer = 12
                            prep_cb.p_c_6(ly, lx, posx, posy, linea, tx)
                            att_risp.att_risposte_c({1}, False)
                        End If
                    ' Case > 1 behaves the same as Case Is > 1. Repeated entries re-activate the
                    ' same expected answer.
                    Case > 1
                        att_risp.att_risposte_c({1}, False)
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Follows the same phase and sub-step layout as esercizio01, but for hectograms, with a factor
    ''' of 100. It also uses image id 284, an Integer radius array, and "xx" placeholders.
    ''' </summary>
    Private Sub esercizio02()
        ' Converti hg a g.
        Select Case ne
            ' Prepara dati esercizio.
            Case 1
                Select Case sotto_es
                    Case 1
                        Dim n As Object = GameHelpers.memorizza(, , , , , , , , , , , True)
                        If n = "inizio" Then
                            GameHelpers.scarica_es()
                            Dim cons As String = "Remember that one hectogram is equal to 100 grams. Complete the following equivalences. (The first one is already solved.)"
                            Dim spieg = prep_testo.spieg_scrivi_tab_mezzo_t_6
                            prep_cons.p_cons8(cons, 110, 18, 10, 3, True, spieg, 1)
                            Dim rispe(0) As Integer
                            Dim posx As Object = {400, 400}
                            Dim posy As Object = {350, 450}
                            Dim raggio() As Integer = {1}
                            Dim testo() As Integer = {284, 286}
                            prep_imm.p_im2(posx, posy, testo, raggio, rispe)
                            ' prep testi scambio
                            Dim campi() As Integer = {250}
                            Dim di() As Integer = {40}
                            Dim t1 = "1  hg  = 100 g"
                            Dim t2 = "3  hg  = .. g"
                            Dim t3 = "8  hg  = .. g"
                            Dim t4 = "10 hg  = .. g"
                            Dim t5 = "11 hg  = .. g"
                            Dim t6 = "12 hg  = .. g"
                            Dim t7 = "17 hg  = .. g"
                            Dim t8 = "25 hg  = .. g"
                            ' prep parametri
                            Dim tx_s() As Object = {t1, t2, t3, t4, t5, t6, t7, t8}
                            posx = GameHelpers.calc_posx(10, 50, 8, 1)
                            posy = GameHelpers.calc_posy(130, 50, 8, 1)
                            Dim colore() As Color = {Color.Yellow}
                            Dim tx = tx_s
                            Dim sotto() As Integer = {18}
                            prep_tx.p_t_7_bis(di, campi, posx, posy, tx, sotto, colore)
                            ' prep parametri posizioni decimali
                            Dim risp() As String = {"300", "800", "1000", "1100", "1200", "1700", "2500"}
                            Dim lung() As Integer = {2, 3, 4, 5, 6, 7, 8}
                            Dim testo_s() As String = {"xx", "xx", "xx", "xx", "xx", "xx", "xx"}
                            Dim linea() As Integer = {2, 2, 2, 2, 2, 2, 2}
                            attiva_scrivi.att_scrivi_tab_mezzo_t_6(risp, lung, tt, testo_s, linea, True)
                        End If
                    Case Is > 1
                        attiva_scrivi.att_scrivi_tab_mezzo_t_6(0, 0, 0, 0, 0, 0)
                End Select
            ' Attendi risposte giocatore
            Case 2
                Select Case sotto_es
                    Case 1
                        Dim n As Object = GameHelpers.memorizza(, , , , , , , , , , , True)
                        If n = "inizio" Then
                            Dim cons As String = "I REFLECT: what operation did I perform to convert between hectograms and grams? Choose the button with the correct answer."
                            Dim testo As String = ""
                            prep_cons.p_cons8(cons, 110, 14, 10, 3, True, testo, 3)
                            Dim lx() As Integer = {180}
                            Dim ly() As Integer = {60}
                            Dim posx As Object = GameHelpers.calc_posx(5, 180, 1, 3)
                            Dim posy As Object = GameHelpers.calc_posy(530, 60, 1, 3)
                            ' riposte bottone:
                            Dim tx() As String = {
                                "I multiplied by 10.",
                                "I multiplied by 100.",
                                "I multiplied by 1000."}
                            Dim linea As Integer = 12
                            prep_cb.p_c_6(ly, lx, posx, posy, linea, tx)
                            att_risp.att_risposte_c({2}, False)
                        End If
                    Case > 1
                        att_risp.att_risposte_c({2}, False)
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Follows the same phase and sub-step layout as esercizio01, but for kilograms, with a factor
    ''' of 1000. It uses image id 283.
    ''' </summary>
    Private Sub esercizio03()
        ' Converti kg a g.
        Select Case ne
            ' Prepara dati esercizio.
            Case 1
                Select Case sotto_es
                    Case 1
                        Dim n As Object = GameHelpers.memorizza(, , , , , , , , , , , True)
                        If n = "inizio" Then
                            GameHelpers.scarica_es()
                            Dim cons As String = "Remember that one kilogram is equal to 1000 grams. Complete the following equivalences. (The first one is already solved.)"
                            Dim spieg = prep_testo.spieg_scrivi_tab_mezzo_t_6
                            prep_cons.p_cons8(cons, 110, 18, 10, 3, True, spieg, 1)
                            Dim rispe(0) As Integer
                            Dim posx As Object = {400, 400}
                            Dim posy As Object = {350, 450}
                            Dim raggio() As Integer = {1}
                            Dim testo() As Integer = {283, 286}
                            prep_imm.p_im2(posx, posy, testo, raggio, rispe)
                            ' prep testi scambio
                            Dim campi() As Integer = {250}
                            Dim di() As Integer = {40}
                            Dim t1 = "1  kg  = 1000 g"
                            Dim t2 = "3  kg  = .. g"
                            Dim t3 = "8  kg  = .. g"
                            Dim t4 = "10 kg  = .. g"
                            Dim t5 = "11 kg  = .. g"
                            Dim t6 = "12 kg  = .. g"
                            Dim t7 = "17 kg  = .. g"
                            Dim t8 = "25 kg  = .. g"
                            ' prep parametri
                            Dim tx_s() As Object = {t1, t2, t3, t4, t5, t6, t7, t8}
                            posx = GameHelpers.calc_posx(10, 50, 8, 1)
                            posy = GameHelpers.calc_posy(130, 50, 8, 1)
                            Dim colore() As Color = {Color.Yellow}
                            Dim tx = tx_s
                            Dim sotto() As Integer = {18}
                            prep_tx.p_t_7_bis(di, campi, posx, posy, tx, sotto, colore)
                            ' prep parametri posizioni decimali
                            Dim risp() As String = {"3000", "8000", "10000", "11000", "12000", "17000", "25000"}
                            Dim lung() As Integer = {2, 3, 4, 5, 6, 7, 8}
                            Dim testo_s() As String = {"xx", "xx", "xx", "xx", "xx", "xx", "xx"}
                            Dim linea() As Integer = {2, 2, 2, 2, 2, 2, 2}
                            attiva_scrivi.att_scrivi_tab_mezzo_t_6(risp, lung, tt, testo_s, linea, True)
                        End If
                    Case Is > 1
                        attiva_scrivi.att_scrivi_tab_mezzo_t_6(0, 0, 0, 0, 0, 0)
                End Select
            ' Attendi risposte giocatore
            Case 2
                Select Case sotto_es
                    Case 1
                        Dim n As Object = GameHelpers.memorizza(, , , , , , , , , , , True)
                        If n = "inizio" Then
                            Dim cons As String = "I REFLECT: what operation did I perform to convert between kilograms and grams? Choose the button with the correct answer."
                            Dim testo As String = ""
                            prep_cons.p_cons8(cons, 110, 14, 10, 3, True, testo, 3)
                            Dim lx() As Integer = {180}
                            Dim ly() As Integer = {60}
                            Dim posx As Object = GameHelpers.calc_posx(5, 180, 1, 3)
                            Dim posy As Object = GameHelpers.calc_posy(530, 60, 1, 3)
                            ' riposte bottone:
                            Dim tx() As String = {
                                "I multiplied by 10.",
                                "I multiplied by 100.",
                                "I multiplied by 1000."}
                            Dim linea As Integer = 12
                            prep_cb.p_c_6(ly, lx, posx, posy, linea, tx)
                            att_risp.att_risposte_c({3}, False)
                        End If
                    Case > 1
                        att_risp.att_risposte_c({3}, False)
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Reached from ritorno when esercx is 4; its body runs no statements.
    ''' </summary>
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

End Module
