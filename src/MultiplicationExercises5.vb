''' <summary>
''' Guides the student through multiplying by a multiple of ten in eight exercises. The student
''' first rewrites 23x20 as 23x(2x10), then regroups it as (23x2)x10, then works the small product
''' on a grid, and finally appends the zero. prep_int fills eserc with the number of ne steps each
''' exercise has and sets esercx, ne and sotto_es to 1. inizio and ritorno_int both reach ritorno,
''' which updates the remaining-exercise counter and calls the esercizioNN chosen by esercx.
''' Exercises 01 to 08 branch on the shared ne and sotto_es, and they do their setup only when
''' sotto_es is 1 and GameHelpers.memorizza returns "inizio". The setup shows an instruction with
''' prep_cons.p_cons8, lays out strings or a grid, and passes the expected answers on.
''' </summary>
Module MultiplicationExercises5
    ''' <summary>
    ''' Teaches splitting the second factor into a digit times ten. ne 1 asks for 32x(3x10) to be
    ''' written as 32x30, and ne 2 asks for the reverse. In each list passed to p_t, strings
    ''' alternate between a prompt and its answer box. The first pair is a filled-in example, so
    ''' prompts sit at odd positions and blanks at even positions.
    ''' </summary>
    Private Sub esercizio01()
        'carica in memoria e solo se ne diversi dall'inizio
        Select Case ne
            Case 1 'ne = numero differente per uno stesso es
                Select Case sotto_es 'sotto es = numero consequenziale
                    Case 1 'primo sotto esercizio 'prima parte sempre uguale
                        ' The whole setup runs only when memorizza returns "inizio"; any other
                        ' result skips this step's layout and answers.
                        If GameHelpers.memorizza(, , , , , , , , , , , True) = "inizio" Then 'True quando devo scrivere sul tab 1.
                            prep_cons.p_cons8("Partially carry out these expressions by performing the operation inside the parentheses as in the example, without writing the result.", 100, 16, 12, 1, True, prep_testo.spieg_scrivi_tab_t_3, 1)
                            ' The last two arguments of calc_posx and calc_posy multiply to the
                            ' number of strings: 4 and 2 here for eight strings. A longer or
                            ' shorter list needs both calls changed to match.
                            prep_tx.p_t({40}, _
                                        {170}, _
                                        {"23x(2x10)=", "23x20=", "32x(3x10)=", "", "21x(4x10)=", "", "43x(2x10)=", ""}, _
                                        GameHelpers.calc_posx(80, 200, 4, 2), _
                                        GameHelpers.calc_posy(110, 50, 4, 2), _
                                        {Color.Yellow}, _
                                        {Color.Black}, _
                                        {New Font("curier New", CSng(16 * rsh), FontStyle.Bold)})
                            ' Each expected answer goes with a position in tt, counting the
                            ' strings from 1. 32x(3x10)= is the third string and its blank is the
                            ' fourth, so "32x30=" goes to 4. Likewise 6 and 8 are the blanks after
                            ' the fourth and sixth strings.
                            attiva_scrivi.att_scrivi_tab_t_3({"32x30=", "21x40=", "43x20="}, {4, 6, 8}, tt, True)
                        End If
                    ' For later values of sotto_es the same routine is called with zeros instead
                    ' of answers, and nothing is laid out again here.
                    Case Is > 1
                        attiva_scrivi.att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
            Case 2
                Select Case sotto_es 'sotto es = numero consequenziale
                    Case 1 'primo sotto esercizio prima parte sempre uguale)
                        If GameHelpers.memorizza(, , , , , , , , , , , True) = "inizio" Then 'True quando devo scrivere sul tab 1.
                            prep_cons.p_cons8("Now we do the opposite, that is, we break down the second number into two factors (this is what the terms of a multiplication are called) so that the second one is always 10: look at the example.", 100, 14, 12, 1, True, prep_testo.spieg_scrivi_tab_t_3, 1)
                            prep_tx.p_t({40}, _
                                        {170}, _
                                        {"31x20=", "31x(2x10)=", "45x30=", "", "28x20=", "", "53x40=", ""}, _
                                        GameHelpers.calc_posx(80, 200, 4, 2), _
                                        GameHelpers.calc_posy(380, 50, 4, 2), _
                                        {Color.Yellow}, _
                                        {Color.Black}, _
                                        {New Font("curier New", CSng(16 * rsh), FontStyle.Bold)})
                            ' Positions continue from the eight strings ne 1 placed, so this set
                            ' runs from 9 to 16. The blanks after 45x30=, 28x20= and 53x40= are
                            ' therefore 12, 14 and 16.
                            attiva_scrivi.att_scrivi_tab_t_3({"45x(3x10)=", "28x(2x10)=", "53x(4x10)="}, {12, 14, 16}, tt, True)
                        End If
                    Case Is > 1
                        attiva_scrivi.att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
        End Select

    End Sub
    ''' <summary>
    ''' Repeats both steps with other factors. ne 1 splits 38x40 into 38x(4x10), and ne 2 regroups
    ''' the first two factors as (38x4)x10.
    ''' </summary>
    Private Sub esercizio02()
        'carica in memoria e solo se ne diversi dall'inizio
        Select Case ne
            Case 1
                Select Case sotto_es 'sotto es = numero consequenziale
                    Case 1 'primo sotto esercizio prima parte sempre uguale)
                        If GameHelpers.memorizza(, , , , , , , , , , , True) = "inizio" Then 'True quando devo scrivere sul tab 1.
                            prep_cons.p_cons8("Break down the second number into two factors as in the example.", 100, 16, 12, 1, True, Nothing, 1)
                            prep_tx.p_t({40}, _
                                        {150}, _
                                        {"123x20=", "123x(2x10)=", "38x40=", "", "63x30=", "", "51x60=", ""}, _
                                        GameHelpers.calc_posx(10, 180, 4, 2), _
                                        GameHelpers.calc_posy(150, 90, 4, 2), _
                                        {Color.Yellow}, _
                                        {Color.Black}, _
                                        {New Font("curier New", CSng(16 * rsh), FontStyle.Bold)})
                            ' As in esercizio01 ne 1, the blanks are the fourth, sixth and eighth
                            ' strings.
                            attiva_scrivi.att_scrivi_tab_t_3({"38x(4x10)=", "63x(3x10)=", "51x(6x10)="}, {4, 6, 8}, tt, True)
                        End If
                    Case Is > 1
                        attiva_scrivi.att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
            Case 2
                Select Case sotto_es 'sotto es = numero consequenziale
                    Case 1 'primo sotto esercizio prima parte sempre uguale)
                        If GameHelpers.memorizza(, , , , , , , , , , , True) = "inizio" Then 'True quando devo scrivere sul tab 1.
                            prep_cons.p_cons8("Now we do the opposite, that is, we break down the second number into two factors (this is what the terms of a multiplication are called) so that the second one is always 10: look at the example.", 100, 12, 12, 1, True, prep_testo.spieg_scrivi_tab_t_3, 1)
                            ' Four strings in a 4x1 layout: one example, "(123x2)x10=", built from
                            ' the 123x(2x10)= example of ne 1, followed by three blanks.
                            prep_tx.p_t({40}, _
                                        {150}, _
                                        {"(123x2)x10=", "", "", ""}, _
                                        GameHelpers.calc_posx(370, 200, 4, 1), _
                                        GameHelpers.calc_posy(150, 90, 4, 1), _
                                        {Color.Yellow}, _
                                        {Color.Black}, _
                                        {New Font("curier New", CSng(16 * rsh), FontStyle.Bold)})
                            ' Numbered on from the eight strings of ne 1, these four strings are 9
                            ' to 12. The three blanks, 10, 11 and 12, receive the regrouped forms
                            ' of 38x40, 63x30 and 51x60.
                            attiva_scrivi.att_scrivi_tab_t_3({"(38x4)x10=", "(63x3)x10=", "(51x6)x10="}, {10, 11, 12}, tt, True)
                        End If
                    Case Is > 1
                        attiva_scrivi.att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Asks for the regrouped form straight from the product, with no intermediate split: 23x30
    ''' becomes (23x3)x10.
    ''' </summary>
    Private Sub esercizio03()
        Select Case ne
            Case 1 'ne = numero differente per uno stesso es
                Select Case sotto_es 'sotto es = numero consequenziale
                    Case 1 'primo sotto esercizio 'prima parte sempre uguale
                        If GameHelpers.memorizza(, , , , , , , , , , , True) = "inizio" Then 'True quando devo scrivere sul tab 1.
                            prep_cons.p_cons8("Now mentally break down the second number into two factors and match the first two terms as in the example.", 100, 16, 12, 1, True, prep_testo.spieg_scrivi_tab_t_3, 1)
                            ' Twelve strings in a 6x2 layout give one example and five exercises,
                            ' including three-digit first factors such as 231x20.
                            prep_tx.p_t({40}, _
                                        {180}, _
                                        {"21x20=", "(21x2)x10=", "23x30=", "", "45x50=", "", "231x20=", "", "345x30=", "", "253x60=", ""}, _
                                        GameHelpers.calc_posx(100, 220, 6, 2), _
                                        GameHelpers.calc_posy(150, 70, 6, 2), _
                                        {Color.Yellow}, _
                                        {Color.Black}, _
                                        {New Font("curier New", CSng(16 * rsh), FontStyle.Bold)})
                            ' The five blanks are the even positions 4 to 12, one after each
                            ' prompt following the example.
                            attiva_scrivi.att_scrivi_tab_t_3({"(23x3)x10=", "(45x5)x10=", "(231x2)x10=", "(345x3)x10=", "(253x6)x10="}, {4, 6, 8, 10, 12}, tt, True)
                        End If
                    Case Is > 1
                        attiva_scrivi.att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Takes 25x30 through three ne steps. First it is regrouped as (25x3)x10, then 25x3 = 75 is
    ''' computed on the grid, and then 75x10 = 750 is written in the box used in the first step.
    ''' </summary>
    Private Sub esercizio04()
        Select Case ne
            Case 1 'ne = numero differente per uno stesso es
                Select Case sotto_es 'sotto es = numero consequenziale
                    Case 1 'primo sotto esercizio 'prima parte sempre uguale
                        If GameHelpers.memorizza(, , , , , , , , , , , True) = "inizio" Then 'True quando devo scrivere sul tab 1.
                            prep_cons.p_cons8("Mentally break down the second number into two factors and match the first two terms as in the example.", 100, 16, 12, 1, True, prep_testo.spieg_scrivi_tab_t_3, 1)
                            prep_tx.p_t({40}, _
                                        {180}, _
                                        {"21x20=", "(21x2)x10=", "25x30=", ""}, _
                                        GameHelpers.calc_posx(100, 220, 2, 2), _
                                        GameHelpers.calc_posy(150, 50, 2, 2), _
                                        {Color.Yellow}, _
                                        {Color.Black}, _
                                        {New Font("curier New", CSng(16 * rsh), FontStyle.Bold)})
                            ' One exercise after the example, so its only blank is position 4.
                            attiva_scrivi.att_scrivi_tab_t_3({"(25x3)x10="}, {4}, tt, True)
                        End If
                    Case Is > 1
                        attiva_scrivi.att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
            Case 2
                Select Case sotto_es 'sotto es = numero consequenziale
                    Case 1 'primo sotto esercizio prima parte sempre uguale)
                        If GameHelpers.memorizza(, , , , , , , , , , , True) = "inizio" Then 'True quando devo scrivere sul tab 1.
                            Dim ripet As String = "Now calculate 25x3 on the grid (to write on the grid, see the explanations beside it). When you have finished the calculation, press 'Enter'."
                            prep_cons.p_cons8(ripet, 100, 16, 12, 1, True, prep_testo.spieg_operaz, 1)
                            prep_operaz.p_operaz(200, 400, 30, 30, 5, 5, {"2", "5", "x", "3", "="}, _
                                                                         {2, 3, 4, 3, 4}, _
                                                                         {2, 2, 2, 3, 3}, _
                                                                         {2}, _
                                                                         {4}, _
                                                                         {3}, _
                                                                         18, _
                                                                         1)
                            Dim ripet_prima As String = "Write the result"
                            attiva.att_operaz({"5", "7"}, {3, 2}, {4, 4}, New Integer(0) {}, New Object() {ripet_prima}, New Integer(0) {}, 5, 5, 1)
                        End If
                    Case Is > 1
                        ' Later sotto_es values pass zeros instead of new digits.
                        attiva.att_operaz(0, 0, 0, 0, 0, 0, 0, 0, 0)
                End Select
            Case 3 'verifico se terzo sotto esercizio
                Select Case sotto_es 'sotto es = numero consequenziale
                    Case 1 'primo sotto esercizio prima parte sempre uguale)
                        If GameHelpers.memorizza(, , , , , , , , , , , True) = "inizio" Then 'True quando devo scrivere sul tab 1.
                            prep_cons.p_cons8("Now mentally multiply the result by 10 and write it on the card. I remind you that to multiply by 10 you just need to add a zero.", 100, 16, 12, 1, True, prep_testo.spieg_scrivi_tab_t_3, 1)
                            ' Box 4 held the answer (25x3)x10= in ne 1. Here it is recoloured and
                            ' now expects 750, which is 75 from the grid followed by a zero.
                            tt(4).BackColor = Color.Yellow 'rifaccio lo sfondo nuovo del secondo
                            attiva_scrivi.att_scrivi_tab_t_3({"750"}, {4}, tt, True)
                        End If
                    Case Is > 1
                        attiva_scrivi.att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Same three steps as esercizio04, applied to 46x20: regroup as (46x2)x10, compute 46x2 = 92
    ''' on the grid, then write 920.
    ''' </summary>
    Private Sub esercizio05()
        Select Case ne
            Case 1 'ne = numero differente per uno stesso es
                Select Case sotto_es 'sotto es = numero consequenziale
                    Case 1 'primo sotto esercizio 'prima parte sempre uguale
                        If GameHelpers.memorizza(, , , , , , , , , , , True) = "inizio" Then 'True quando devo scrivere sul tab 1.
                            prep_cons.p_cons8("Scomponi mentalmente il secondo numero in due fattori e associa i primi due termini come nell'esempio.", 100, 16, 12, 1, True, prep_testo.spieg_scrivi_tab_t_3, 1)
                            prep_tx.p_t({40}, _
                                        {180}, _
                                        {"21x20=", "(21x2)x10=", "46x20=", ""}, _
                                        GameHelpers.calc_posx(100, 220, 2, 2), _
                                        GameHelpers.calc_posy(150, 50, 2, 2), _
                                        {Color.Yellow}, _
                                        {Color.Black}, _
                                        {New Font("curier New", CSng(16 * rsh), FontStyle.Bold)})
                            attiva_scrivi.att_scrivi_tab_t_3({"(46x2)x10="}, {4}, tt, True)
                        End If
                    Case Is > 1
                        attiva_scrivi.att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
            Case 2
                Select Case sotto_es 'sotto es = numero consequenziale
                    Case 1 'primo sotto esercizio prima parte sempre uguale)
                        If GameHelpers.memorizza(, , , , , , , , , , , True) = "inizio" Then 'True quando devo scrivere sul tab 1.
                            Dim ripet As String = "Now calculate 46x2 on the grid (to write on the grid, see the explanations beside it). When you have finished the calculation, press 'Enter'."
                            prep_cons.p_cons8(ripet, 100, 16, 12, 1, True, prep_testo.spieg_operaz, 1)
                            ' Same layout as esercizio04: 46 at columns 2 and 3, the 2 under the
                            ' 6.
                            prep_operaz.p_operaz(200, 400, 30, 30, 5, 5, {"4", "6", "x", "2", "="}, _
                                                                         {2, 3, 4, 3, 4}, _
                                                                         {2, 2, 2, 3, 3}, _
                                                                         {2}, _
                                                                         {4}, _
                                                                         {3}, _
                                                                         18, _
                                                                         1)
                            Dim ripet_prima As String = "Write the result"
                            ' 92 entered right to left: units 2 at column 3, then 9 at column 2.
                            attiva.att_operaz({"2", "9"}, {3, 2}, {4, 4}, New Integer(0) {}, New Object() {ripet_prima}, New Integer(0) {}, 5, 5, 1)
                        End If
                    Case Is > 1
                        attiva.att_operaz(0, 0, 0, 0, 0, 0, 0, 0, 0)
                End Select
            Case 3 'verifico se terzo sotto esercizio
                Select Case sotto_es 'sotto es = numero consequenziale
                    Case 1 'primo sotto esercizio prima parte sempre uguale)
                        If GameHelpers.memorizza(, , , , , , , , , , , True) = "inizio" Then 'True quando devo scrivere sul tab 1.
                            prep_cons.p_cons8("Now mentally multiply the result by 10 and write it on the card. I remind you that to multiply by 10 you just need to add a zero.", 100, 16, 12, 1, True, prep_testo.spieg_scrivi_tab_t_3, 1)
                            tt(4).BackColor = Color.Yellow 'rifaccio lo sfondo nuovo del secondo
                            ' 920 is 92 from the grid with the zero added.
                            attiva_scrivi.att_scrivi_tab_t_3({"920"}, {4}, tt, True)
                        End If
                    Case Is > 1
                        attiva_scrivi.att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Same three steps for 43x40, whose small product needs a carry and a third digit: 43x4 = 172,
    ''' then 1720.
    ''' </summary>
    Private Sub esercizio06()
        Select Case ne
            Case 1 'ne = numero differente per uno stesso es
                Select Case sotto_es 'sotto es = numero consequenziale
                    Case 1 'primo sotto esercizio 'prima parte sempre uguale
                        If GameHelpers.memorizza(, , , , , , , , , , , True) = "inizio" Then 'True quando devo scrivere sul tab 1.
                            prep_cons.p_cons8("Mentally break down the second number into two factors and match the first two terms as in the example.", 100, 16, 12, 1, True, prep_testo.spieg_scrivi_tab_t_3, 1)
                            prep_tx.p_t({40}, _
                                        {180}, _
                                        {"21x20=", "(21x2)x10=", "43x40=", ""}, _
                                        GameHelpers.calc_posx(100, 220, 2, 2), _
                                        GameHelpers.calc_posy(150, 50, 2, 2), _
                                        {Color.Yellow}, _
                                        {Color.Black}, _
                                        {New Font("curier New", CSng(16 * rsh), FontStyle.Bold)})
                            attiva_scrivi.att_scrivi_tab_t_3({"(43x4)x10="}, {4}, tt, True)
                        End If
                    Case Is > 1
                        attiva_scrivi.att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
            Case 2
                Select Case sotto_es 'sotto es = numero consequenziale
                    Case 1 'primo sotto esercizio prima parte sempre uguale)
                        If GameHelpers.memorizza(, , , , , , , , , , , True) = "inizio" Then 'True quando devo scrivere sul tab 1.
                            Dim ripet As String = "Now calculate 43x4 on the grid (to write on the grid, see the explanations beside it). When you have finished the calculation, press 'Enter'."
                            prep_cons.p_cons8(ripet, 100, 16, 12, 1, True, prep_testo.spieg_operaz, 1)
                            ' Everything moves one column right compared with esercizio04: 43 sits
                            ' at columns 3 and 4, x and = at column 5. This leaves column 2 free
                            ' for the hundreds digit of 172, and 6 is again one more than the
                            ' largest column.
                            prep_operaz.p_operaz(170, 400, 30, 30, 6, 5, {"4", "3", "x", "4", "="}, _
                                                                         {3, 4, 5, 4, 5}, _
                                                                         {2, 2, 2, 3, 3}, _
                                                                         {2}, _
                                                                         {4}, _
                                                                         {4}, _
                                                                         18, _
                                                                         1)
                            Dim ripet_prima As String = "Write the result"
                            ' 172 entered right to left: 2 at column 4 under the 3, 7 at column 3,
                            ' and 1 at column 2.
                            attiva.att_operaz({"2", "7", "1"}, {4, 3, 2}, {4, 4, 4}, New Integer(0) {}, New Object() {ripet_prima}, New Integer(0) {}, 6, 5, 1)
                        End If
                    Case Is > 1
                        attiva.att_operaz(0, 0, 0, 0, 0, 0, 0, 0, 0)
                End Select
            Case 3 'verifico se terzo sotto esercizio
                Select Case sotto_es 'sotto es = numero consequenziale
                    Case 1 'primo sotto esercizio prima parte sempre uguale)
                        If GameHelpers.memorizza(, , , , , , , , , , , True) = "inizio" Then 'True quando devo scrivere sul tab 1.
                            prep_cons.p_cons8("Now mentally multiply the result by 10 and write it on the card. I remind you that to multiply by 10 you just need to add a zero.", 100, 16, 12, 1, True, prep_testo.spieg_scrivi_tab_t_3, 1)
                            tt(4).BackColor = Color.Yellow 'rifaccio lo sfondo nuovo del secondo
                            ' 1720 is 172 followed by a zero.
                            attiva_scrivi.att_scrivi_tab_t_3({"1720"}, {4}, tt, True)
                        End If
                    Case Is > 1
                        attiva_scrivi.att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Moves the zero onto the grid. 30 is written with its 0 in the units column, the student
    ''' works 35x3 = 105 to its left, and then adds the final 0, giving 1050.
    ''' </summary>
    Private Sub esercizio07()
        Select Case ne
            Case 1 'ne = numero differente per uno stesso es
                Select Case sotto_es 'sotto es = numero consequenziale
                    Case 1 'primo sotto esercizio 'prima parte sempre uguale
                        If GameHelpers.memorizza(, , , , , , , , , , , True) = "inizio" Then 'True quando devo scrivere sul tab 1.
                            Dim ripet As String = "Do 35x30 on the grid. As we saw in the previous exercises, you must perform the operation as if it were 35 x 3 and then add a zero at the end. Before starting, press the 'Enter' button and then follow step by step the instructions on this panel."
                            prep_cons.p_cons8(ripet, 100, 12, 12, 2, True, "", 1)
                            ' 35 is at columns 4 and 5 with 30 directly below, so the 0 of 30 sits
                            ' under the 5. x and = are at column 6, and 7 is one more than that.
                            prep_operaz.p_operaz(170, 200, 30, 30, 7, 5, {"3", "5", "x", "3", "0", "="}, _
                                                                         {4, 5, 6, 4, 5, 6}, _
                                                                         {2, 2, 2, 3, 3, 3}, _
                                                                         {2}, _
                                                                         {4}, _
                                                                         {5}, _
                                                                         18, _
                                                                         1)
                            ' Nothing is awaited in ne 1; the student reads the panel and presses
                            ' Enter.
                            attiva.att_niente()
                        End If
                    Case Is > 1
                        attiva.att_niente()
                End Select
            Case 2
                Select Case sotto_es 'sotto es = numero consequenziale
                    Case 1 'primo sotto esercizio prima parte sempre uguale)
                        If GameHelpers.memorizza(, , , , , , , , , , , True) = "inizio" Then 'True quando devo scrivere sul tab 1.
                            Dim att As String = "Calculate 5x3 and write only the units (that is, 5) in the box where the cursor is, and mentally carry one ten."

                            Dim prest As String = "Calculate 3x3 which is 9, then add the carried ten which makes 10, and finally write the result (first 0 and then 1)."
                            Dim dopo As String = "Now add the final zero that multiplies by 10."

                            prep_cons.p_cons8(att, 100, 16, 12, 2, True, prep_testo.spieg_operaz, 1)

                            ' Expected digits in entry order: 5 at column 4 (the units of 35x3), 0
                            ' at column 3, 1 at column 2, then the trailing 0 at column 5. Read
                            ' left to right this is 1050 = 35x30. The two messages pair with {1,
                            ' 3}: prest explains 3x3 plus the carry and fits after the first
                            ' digit, and dopo, about the trailing zero, fits after the third.
                            attiva.att_operaz({"5", "0", "1", "0"}, _
                                             {4, 3, 2, 5}, _
                                             {4, 4, 4, 4}, _
                                             New Integer(0) {}, _
                                             New Object() {prest, dopo}, _
                                             {1, 3}, _
                                             7, _
                                             5, _
                                             1)
                        End If
                    Case Is > 1
                        ' Later sotto_es values pass zeros instead of new digits.
                        attiva.att_operaz(0, 0, 0, 0, 0, 0, 0, 0, 0)
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Four multiplications with no step-by-step guidance, one per ne: 45x30, 125x20, 236x40 and
    ''' 346x50. All four use the same seven-column grid, with the zero of the second factor under
    ''' the units.
    ''' </summary>
    Private Sub esercizio08()
        'carica in memoria e solo se ne diversi dall'inizio
        Select Case ne
            Case 1, 2, 3, 4
                Select Case sotto_es 'sotto es = numero consequenziale
                    Case 1 'primo sotto esercizio 'prima parte sempre uguale)
                        ' esito is an Object, so the comparison with "inizio" below is resolved at
                        ' run time.
                        Dim esito As Object = GameHelpers.memorizza(, , , , , , , , , , , True) 'True quando devo scrivere sul tab 1.
                        Dim esito2 As Object = GameHelpers.memorizza(, , , , , , , , , , , , , True)
                        If esito = "inizio" Then
                            ' All four ne values place their operation at the same grid positions,
                            ' which is why the written operations are cleared before the next one
                            ' is laid out.
                            GameHelpers.scarica_es() 'cancello le operazioni scritte
                            Dim att As String
                            ' ne 1 gets the reminder about adding the zero, while ne 2 to 4 get
                            ' the short text. Because the Case admits only 1 to 4, att is set on
                            ' every path.
                            If ne = 1 Then att = "Do this multiplication without the help of the instructions, adding the zero at the end."
                            If ne > 1 Then att = "Do the multiplication."
                            prep_cons.p_cons8(att, 110, 14, 12, 2, True, prep_testo.spieg_operaz, 1)
                            Dim b() As String
                            If ne = 1 Then b = {" ", " ", " ", "4", "5", "x", "3", "0", "="}
                            If ne = 2 Then b = {" ", " ", "1", "2", "5", "x", "2", "0", "="}
                            If ne = 3 Then b = {" ", " ", "2", "3", "6", "x", "4", "0", "="}
                            If ne = 4 Then b = {" ", " ", "3", "4", "6", "x", "5", "0", "="}

                            prep_operaz.p_operaz(100, 200, 40, 40, 7, 5, b, _
                                                                         {1, 2, 3, 4, 5, 6, 4, 5, 6}, _
                                                                         {2, 2, 2, 2, 2, 2, 3, 3, 3}, _
                                                                         {1}, _
                                                                         {4}, _
                                                                         {6}, _
                                                                         18, _
                                                                         1)

                            Dim scrivo As String = "lower the tens."
                            ' b is reused for the expected answer digits once p_operaz has taken
                            ' the layout. Digits are entered right to left from column 4, with the
                            ' zero last at column 5. For ne 1, 5, 3 and 1 at columns 4, 3 and 2,
                            ' plus 0 at column 5, read 1350 = 45x30. For ne 3 the same order gives
                            ' 9440 = 236x40.
                            If ne = 1 Then b = {"5", "3", "1", "0"}
                            If ne = 2 Then b = {"0", "5", "2", "0"}
                            If ne = 3 Then b = {"4", "4", "9", "0"}
                            ' 346x50 = 17300 has five digits, so ne 4 adds a 1 at column 1.
                            If ne = 4 Then b = {"0", "3", "7", "1", "0"}
                            ' For each ne, b, aa and c have equal lengths: four entries for ne 1
                            ' to 3 and five for ne 4.
                            Dim aa(), c() As Integer
                            If ne = 1 Then aa = {4, 3, 2, 5}
                            If ne = 2 Then aa = {4, 3, 2, 5}
                            If ne = 3 Then aa = {4, 3, 2, 5}
                            If ne = 4 Then aa = {4, 3, 2, 1, 5}
                            If ne = 1 Then c = {4, 4, 4, 4}
                            If ne = 2 Then c = {4, 4, 4, 4}
                            If ne = 3 Then c = {4, 4, 4, 4}
                            If ne = 4 Then c = {4, 4, 4, 4, 4}
                            ' 7, 5 again match the pair passed to p_operaz for this grid.
                            attiva.att_operaz(b, aa, c, New Integer(0) {}, New Object() {scrivo}, New Integer(0) {}, 7, 5, 1)
                        End If
                    Case Is > 1
                        attiva.att_operaz(0, 0, 0, 0, 0, 0, 0, 0, 0)
                End Select
        End Select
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
    ''' Chooses what to do from MainForm.rit's visibility. When it is hidden, only
    ''' ExercisePresenter.p_schermo runs. When it is visible, n_intervento goes back to 0 and
    ''' scarica_tutto runs before ritorno rebuilds the current step from esercx, ne and sotto_es.
    ''' </summary>
    Public Sub inizio()
        Select Case MainForm.rit.Visible
            Case False 'rifaccio il testo degli schermi precedenti perchè persi dal salvataggio
                ExercisePresenter.p_schermo()
            Case True
                n_intervento = 0
                GameHelpers.scarica_tutto()
                ritorno()

        End Select
    End Sub
    ''' <summary>
    ''' Each eserc value from 1 to 8 equals the number of ne cases the matching esercizioNN handles.
    ''' For example, eserc(4) = 3 for ne 1 to 3 in esercizio04, and eserc(8) = 4 for ne 1 to 4 in
    ''' esercizio08.
    ''' </summary>
    Public Sub prep_int()
        eserc(1) = 2 '1a= 2 sono i sotto esercizi 
        eserc(2) = 2 '1b=2 calcola mentalmente
        eserc(3) = 1 'es. 2 calcola mentalmente inverso
        eserc(4) = 3 'es. 3 disponi operazione
        eserc(5) = 3 'es. 4 .b idem sopra
        eserc(6) = 3 'es. 5 idem sopra
        eserc(7) = 2 'es. 5 calcola mentalmente inverso
        eserc(8) = 4 'es. 6 disponi operazione
        eserc(9) = 2
        eserc(10) = 0
        eserc(11) = 0
        eserc(12) = 0

        ' conta_es shows ult_eserc minus esercx, so with 8 here it reads 7 on the first exercise
        ' and 0 on the last.
        ult_eserc = 8 'qual'è il numero di esercizi

        ' Starting every position at 1 makes the first ritorno run the setup branch of
        ' esercizio01, ne 1.
        esercx = 1
        ne = 1
        sotto_es = 1
        sotto_sotto_es = 1
        numi = 0
        ExercisePresenter.prep_intervento()
    End Sub
    ''' <summary>
    ''' Public entry to ritorno, which re-runs the exercise currently held in esercx.
    ''' </summary>
    Public Sub ritorno_int()
        ritorno()
    End Sub


    ''' <summary>
    ''' Dispatches on esercx to esercizio01 to esercizio12; any other value calls no exercise,
    ''' although the counter text is still updated first.
    ''' </summary>
    Private Sub ritorno()
        ' The Integer difference is converted to text when it is assigned.
        MainForm.conta_es.text = ult_eserc - esercx 'tengo conto di dove sono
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
