''' <summary>
''' Walks a pupil through order-of-operations arithmetic, one expression or one table of expressions
''' at a time. ritorno is the dispatcher: it writes the count of exercises left to
''' MainForm.conta_es, then calls the routine chosen by esercx. Guided routines branch on ne 1 to 5
''' (intro, three typed steps, closing message), and table routines handle only ne 1. Inside each
''' branch, sotto_es 1 does the setup only when memorizza returns "inizio", while sotto_es above 1
''' repeats just the final call. prep_int seeds eserc, ult_eserc, esercx and the step counters, and
''' inizio and ritorno_int are the public ways back into ritorno.
''' </summary>
Module ArithmeticExercises

    ''' <summary>
    ''' Guided run of 4+3-2. ne 2 to 4 each post one instruction and pass the exact string the pupil
    ''' must type: "7", then "-2", then "=5". The three pieces chain as 4+3=7, then 7-2=5. ne 1 and
    ''' ne 5 only show text and call att_niente, so they expect no typed answer.
    ''' </summary>
    Private Sub esercizio01()
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        Dim n1, testo, larg, dim_car, pos_x, pos_y, col, x, y
                        ' The panel text and the expression are drawn only when memorizza returns
                        ' "inizio". Any other result leaves this call doing nothing, since the If
                        ' has no Else.
                        Dim inizio_es = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True)
                        Dim fine_es = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True)

                        If inizio_es = "inizio" Then
                            n1 = "What you see written below is an EXPRESSION, that is, a sequence of two or more operations. To solve it, follow the instructions that will appear on this panel after pressing 'Enter'."
                            testo = ""
                            ' The last argument is 0 for the opening message of every guided
                            ' exercise, 3 for their numbered steps and closing message, and 1 for
                            ' the table exercises that also pass spieg.
                            p_cons8(n1, 110, 14, 12, 5, True, testo, 0)

                            ' Each array has one entry because one expression is drawn. p_t_7
                            ' takes its arguments by position, and the table exercises fill the
                            ' same first four slots with alto, dim_car, pos_x and pos_y, so the
                            ' local names differ from slot to slot.
                            larg = {350}
                            pos_x = {50}
                            pos_y = {80}
                            col = {250}

                            ' 36 goes into the sixth argument of p_t_7. The table exercises pass
                            ' 18 in that place for their eight rows.
                            dim_car = 36

                            x = {Color.Yellow}
                            ' The drawn expression ends at "=" with no result. The answer is built
                            ' by the pupil over ne 2 to 4.
                            y = {"4+3-2="}

                            p_t_7(pos_y, larg, pos_x, col, y, dim_car, x)
                            att_niente()
                        End If
                    ' Later calls at the intro step only repeat att_niente, so nothing is redrawn.
                    Case Is > 1
                        att_niente()
                End Select

            Case 2
                Select Case sotto_es
                    Case 1
                        ' The memorizza result is tested inline here rather than stored. Every
                        ' step in this module uses the same call, twelve arguments with True last,
                        ' as its gate.
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True) = "inizio" Then
                            Dim n1, n2
                            n1 = "1. Perform the first operation 4+3, write the result, and press 'Enter'."

                            n2 = ""

                            p_cons8(n1, 110, 18, 12, 5, True, n2, 3)

                            ' "7" is 4+3. In every att_scrivi_etich_t_3b call in this module, the
                            ' second and third arguments are 1 and True.
                            att_scrivi_etich_t_3b("7", 1, True)

                        End If

                    Case Is > 1

                        ' Repeating the same string keeps the expected answer for this step
                        ' unchanged on later calls, without reposting the instruction.
                        att_scrivi_etich_t_3b("7", 1, True)


                End Select


            Case 3
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True) = "inizio" Then

                            Dim n1, n2
                            n1 = "2. Now write the rest of the expression, that is -2, and press 'Enter'."
                            n2 = ""

                            p_cons8(n1, 110, 18, 12, 5, True, n2, 3)
                            ' tt(1) is turned yellow at ne 3 and ne 4, each time before the answer
                            ' call. ne 2 does not touch it.
                            tt(1).BackColor = Color.Yellow


                            ' Only the untouched tail of 4+3-2 is expected, written with its minus
                            ' sign. The typed pieces then read 7, -2, =5.
                            att_scrivi_etich_t_3b("-2", 1, True)
                        End If

                    Case Is > 1

                        att_scrivi_etich_t_3b("-2", 1, True)


                End Select

            Case 4
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True) = "inizio" Then

                            Dim n1, n2
                            n1 = "3. Now put the equals sign, calculate 7−2, write the result, and press 'Enter'."
                            n2 = ""

                            p_cons8(n1, 110, 18, 12, 5, True, n2, 3)
                            tt(1).BackColor = Color.Yellow


                            ' The final string carries the equals sign, because the earlier pieces
                            ' stopped before it. Here 7-2 gives 5.
                            att_scrivi_etich_t_3b("=5", 1, True)

                        End If

                    Case Is > 1

                        att_scrivi_etich_t_3b("=5", 1, True)


                End Select

            Case 5
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True) = "inizio" Then

                            Dim n1, n2
                            ' The closing step, like the intro, ends with att_niente instead of an
                            ' expected answer.
                            n1 = "The expression is finished, you may proceed."

                            n2 = ""
                            p_cons8(n1, 110, 18, 12, 5, True, n2, 3)
                            att_niente()

                        End If

                    Case Is > 1

                        ' Later calls of the closing step repeat only att_niente.
                        att_niente()


                End Select


        End Select
    End Sub

    ''' <summary>
    ''' Same five-step layout as esercizio01, for 4x3+5. The expected pieces are "12", "+5" and
    ''' "=17": 4x3=12, then 12+5=17. The p_cons8 arguments match esercizio01, and only larg changes,
    ''' to 400.
    ''' </summary>
    Private Sub esercizio02()
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        Dim n1, testo, larg, dim_car, pos_x, pos_y, col, x, y
                        Dim inizio_es = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True)
                        Dim fine_es = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True)

                        If inizio_es = "inizio" Then
                            n1 = "Carry out this EXPRESSION by following the instructions that will appear on this panel. Press 'Enter' to begin."
                            testo = ""
                            p_cons8(n1, 110, 14, 12, 5, True, testo, 0)

                            larg = {400}
                            pos_x = {50}
                            pos_y = {80}
                            col = {250}

                            dim_car = 36

                            x = {Color.Yellow}
                            ' The multiplication is done before the addition, so ne 2 asks for 12
                            ' before the +5 tail is copied.
                            y = {"4x3+5="}

                            p_t_7(pos_y, larg, pos_x, col, y, dim_car, x)
                            att_niente()
                        End If
                    Case Is > 1
                        att_niente()
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True) = "inizio" Then
                            Dim n1, n2
                            n1 = "1. Perform the first operation 4×3, write the result, and press 'Enter'."

                            n2 = ""

                            p_cons8(n1, 110, 18, 12, 5, True, n2, 3)

                            ' "12" is 4x3, the first operation.
                            att_scrivi_etich_t_3b("12", 1, True)

                        End If

                    Case Is > 1

                        att_scrivi_etich_t_3b("12", 1, True)


                End Select


            Case 3
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True) = "inizio" Then

                            Dim n1, n2
                            n1 = "2. Now write the rest of the expression, that is +5, and press 'Enter'."
                            n2 = ""

                            p_cons8(n1, 110, 18, 12, 5, True, n2, 3)
                            tt(1).BackColor = Color.Yellow

                            ' The tail is typed with its sign, "+5", exactly as it appears in the
                            ' drawn expression.
                            att_scrivi_etich_t_3b("+5", 1, True)

                        End If

                    Case Is > 1

                        att_scrivi_etich_t_3b("+5", 1, True)


                End Select

            Case 4
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True) = "inizio" Then

                            Dim n1, n2
                            n1 = "3. Now put the equals sign, calculate 12+5, write the result, and press 'Enter'."
                            n2 = ""

                            p_cons8(n1, 110, 18, 12, 5, True, n2, 3)
                            tt(1).BackColor = Color.Yellow

                            ' 12+5=17, with the leading equals sign as in every final step.
                            att_scrivi_etich_t_3b("=17", 1, True)
                        End If

                    Case Is > 1

                        att_scrivi_etich_t_3b("=17", 1, True)


                End Select


            Case 5
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True) = "inizio" Then

                            Dim n1, n2
                            n1 = "The expression is finished, you may proceed."

                            n2 = ""
                            p_cons8(n1, 110, 18, 12, 5, True, n2, 3)

                            att_niente()

                        End If

                    Case Is > 1

                        att_niente()


                End Select

        End Select
    End Sub


    ''' <summary>
    ''' Self-paced table exercise. A single call draws eight expressions and passes seven expected
    ''' rows at once. It has no ne 2 to 5 branches, which matches eserc(3)=1 in prep_int, and any ne
    ''' other than 1 does nothing here.
    ''' </summary>
    Private Sub esercizio03()
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        Dim inizio_es = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True)
                        Dim fine_es = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True)
                        If inizio_es = "inizio" Then
                            Dim n1, alto, dim_car, pos_x, pos_y, x, y, spieg
                            n1 = "Carry out these expressions on your own, remembering to write the result of the first operation, then rewrite the rest of the expression, and finally write the final result (the first expression is already completed as an example)."
                            ' spieg_scrivi_tab_t_3 is passed as the second panel text, together
                            ' with last argument 1, in all four table exercises.
                            spieg = spieg_scrivi_tab_t_3
                            p_cons8(n1, 110, 14, 12, 5, True, spieg, 1)


                            alto = {40}
                            dim_car = {400}
                            ' The third argument, 8, equals the number of strings in y. The same
                            ' 100/68 and 120/55 values are reused by every table exercise.
                            pos_x = calc_posx(100, 68, 8, 1)
                            pos_y = calc_posy(120, 55, 8, 1)


                            x = {Color.Yellow}
                            ' The first entry is the solved example, 5x3=15 then 15+5=20. The
                            ' other seven stop at "=" for the pupil to complete.
                            y = {"5x3+5=15+5=20", "12:6+4=", "25:5+3=", "4x2x3=", "4x3:2=", "10x10-50=", "10:2x8=", "24:4x5="}
                            p_t_7(alto, dim_car, pos_x, pos_y, y, 18, x)

                            Dim num_lista, testo
                            ' Row 1 is left out because it is already solved. num_lista and testo
                            ' line up by position, and each testo string is the chain that follows
                            ' its row: row 2 "12:6+4=" expects "2+4=6" because 12:6=2.
                            num_lista = {2, 3, 4, 5, 6, 7, 8}
                            testo = {"2+4=6", "5+3=8", "8x3=24", "12:2=6", "100-50=50", "5x8=40", "6x5=30"}
                            att_scrivi_tab_ucase_t_3(testo, num_lista, tt, True)
                        End If

                    Case Is > 1

                        ' Later calls pass zeros instead of the lists, unlike the guided steps,
                        ' which repeat their expected string.
                        att_scrivi_tab_ucase_t_3(0, 0, 0, 0)

                End Select

        End Select

    End Sub
    ''' <summary>
    ''' Guided run of 8+(3x2). ne 2 expects the untouched head "8+", ne 3 expects the bracket value
    ''' "6", and ne 4 expects "=14". Unlike esercizio01 and 02, the first typed piece is copied
    ''' text, not a computed value.
    ''' </summary>
    Private Sub esercizio04()
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        Dim n1, testo, larg, dim_car, pos_x, pos_y, col, x, y
                        Dim inizio_es = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True)
                        Dim fine_es = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True)

                        If inizio_es = "inizio" Then
                            n1 = "This is an expression that uses parentheses. Parentheses tell us that we must first perform the operation inside the parentheses and then carry out the other one. Solve this expression step by step by following the instructions that will appear on this panel. Press 'Enter' to begin."
                            testo = ""
                            ' The intro uses 120 and 9 where esercizio01 used 110 and 5. The fifth
                            ' value, 9, is kept in every later p_cons8 call of this exercise.
                            p_cons8(n1, 120, 12, 12, 9, True, testo, 0)

                            ' larg is 450 here. Across the guided exercises it is 350, 400, 450,
                            ' 450, 500 and 550.
                            larg = {450}
                            pos_x = {50}
                            pos_y = {80}
                            col = {250}

                            dim_car = 36

                            x = {Color.Yellow}
                            y = {"8+(3x2)="}

                            p_t_7(pos_y, larg, pos_x, col, y, dim_car, x)
                            att_niente()
                        End If
                    Case Is > 1
                        att_niente()
                End Select

            Case 2
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True) = "inizio" Then
                            Dim n1, n2
                            n1 = "1. Rewrite the first part of the expression, that is 8+, and then press 'Enter'."
                            n2 = ""
                            p_cons8(n1, 110, 18, 12, 9, True, n2, 3)

                            ' The head is typed with its plus sign, so the later "6" completes
                            ' 8+6.
                            att_scrivi_etich_t_3b("8+", 1, True)

                        End If

                    Case Is > 1

                        att_scrivi_etich_t_3b("8+", 1, True)


                End Select


            Case 3
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True) = "inizio" Then

                            Dim n1, n2
                            n1 = "2. Now write the result of 3×2, that is 6, and press 'Enter'."
                            n2 = ""

                            p_cons8(n1, 110, 18, 12, 9, True, n2, 3)
                            tt(1).BackColor = Color.Yellow

                            ' "6" is 3x2, the operation inside the parentheses, which is done
                            ' before the addition.
                            att_scrivi_etich_t_3b("6", 1, True)
                        End If

                    Case Is > 1
                        att_scrivi_etich_t_3b("6", 1, True)


                End Select

            Case 4
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True) = "inizio" Then
                            Dim n1, n2

                            n1 = "3. Now put the equals sign, calculate 8+6, write the result, and press 'Enter'."
                            n2 = ""

                            p_cons8(n1, 110, 18, 12, 9, True, n2, 3)
                            tt(1).BackColor = Color.Yellow

                            ' 8+6=14, the last operation left once the bracket is replaced.
                            att_scrivi_etich_t_3b("=14", 1, True)

                        End If

                    Case Is > 1

                        att_scrivi_etich_t_3b("=14", 1, True)


                End Select


            Case 5
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True) = "inizio" Then

                            Dim n1, n2
                            n1 = "The expression is finished, you may proceed."

                            n2 = ""
                            p_cons8(n1, 110, 18, 12, 9, True, n2, 3)

                            att_niente()

                        End If

                    Case Is > 1

                        att_niente()


                End Select


        End Select

    End Sub
    ''' <summary>
    ''' Same pattern as esercizio04, for 4x(3+2). The pieces are head "4x", bracket value "5", then
    ''' "=20" from 4x5.
    ''' </summary>
    Private Sub esercizio05()
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        Dim n1, testo, larg, dim_car, pos_x, pos_y, col, x, y
                        Dim inizio_es = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True)
                        Dim fine_es = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True)

                        If inizio_es = "inizio" Then
                            n1 = "Carry out this expression. Follow step by step the instructions that will appear on this panel. Press 'Enter' to begin."
                            testo = ""
                            p_cons8(n1, 120, 14, 12, 9, True, testo, 0)

                            larg = {450}
                            pos_x = {50}
                            pos_y = {80}
                            col = {250}

                            dim_car = 36

                            x = {Color.Yellow}
                            y = {"4x(3+2)="}

                            p_t_7(pos_y, larg, pos_x, col, y, dim_car, x)
                            att_niente()
                        End If
                    Case Is > 1
                        att_niente()
                End Select

            Case 2
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True) = "inizio" Then
                            Dim n1, n2
                            n1 = "1. Rewrite the first part of the expression, that is 4×, and then press 'Enter'."
                            n2 = ""
                            p_cons8(n1, 110, 18, 12, 9, True, n2, 3)

                            ' The expected head uses the letter x, the same character as the drawn
                            ' expression; the instruction text shows ×.
                            att_scrivi_etich_t_3b("4x", 1, True)

                        End If

                    Case Is > 1

                        att_scrivi_etich_t_3b("4x", 1, True)


                End Select


            Case 3
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True) = "inizio" Then

                            Dim n1, n2
                            n1 = "2. Now write the result of 3+2, that is 5, and press 'Enter'."
                            n2 = ""

                            p_cons8(n1, 110, 18, 12, 9, True, n2, 3)
                            ' "5" is 3+2. It is the bracket value that replaces (3+2) in the
                            ' chain.
                            tt(1).BackColor = Color.Yellow

                            att_scrivi_etich_t_3b("5", 1, True)
                        End If

                    Case Is > 1

                        att_scrivi_etich_t_3b("5", 1, True)


                End Select

            Case 4
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True) = "inizio" Then
                            Dim n1, n2

                            n1 = "3. Now put the equals sign, calculate 4×5, write the result, and press 'Enter'."
                            n2 = ""

                            p_cons8(n1, 110, 18, 12, 9, True, n2, 3)
                            tt(1).BackColor = Color.Yellow

                            ' 4x5=20, with the leading equals sign.
                            att_scrivi_etich_t_3b("=20", 1, True)

                        End If

                    Case Is > 1

                        att_scrivi_etich_t_3b("=20", 1, True)


                End Select


            Case 5
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True) = "inizio" Then

                            Dim n1, n2
                            n1 = "The expression is finished, you may proceed."

                            n2 = ""
                            p_cons8(n1, 110, 18, 12, 9, True, n2, 3)

                            att_niente()

                        End If

                    Case Is > 1

                        ' Later calls of the closing step repeat only att_niente.
                        att_niente()


                End Select


        End Select

    End Sub

    ''' <summary>
    ''' Table version of esercizio04 and 05: eight bracketed expressions, the first solved as
    ''' 5x(3+3)=5x6=30, and seven expected tails for rows 2 to 8.
    ''' </summary>
    Private Sub esercizio06()
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        Dim inizio_es = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True)
                        Dim fine_es = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True)
                        If inizio_es = "inizio" Then
                            Dim n1, spieg, alto, dim_car, pos_x, pos_y, x, y

                            n1 = "Carry out these expressions on your own, remembering to rewrite the first part of the expression, then insert the result of the operation inside the parentheses, and finally write the final result (the first expression is already completed as an example)."
                            spieg = spieg_scrivi_tab_t_3

                            p_cons8(n1, 110, 12, 12, 5, True, spieg, 1)


                            alto = {40}
                            dim_car = {400}
                            pos_x = calc_posx(100, 68, 8, 1)
                            pos_y = calc_posy(120, 55, 8, 1)


                            x = {Color.Yellow}
                            ' Every row has one pair of parentheses, so the pupil writes the head
                            ' with the bracket value and then the result.
                            y = {"5x(3+3)=5x6=30", "12:(3x2)=", "25:(7-2)=", "4x(2+3)=", "4x(6:2)=", "10+(10:2)=", "10-(2x4)=", "24:(4+2)="}
                            p_t_7(alto, dim_car, pos_x, pos_y, y, 18, x)

                            Dim num_lista, testo
                            num_lista = {2, 3, 4, 5, 6, 7, 8}
                            ' Each tail keeps the head and replaces the bracket with its value,
                            ' then gives the result. For example, "12:(3x2)=" expects "12:6=2" and
                            ' "10-(2x4)=" expects "10-8=2".
                            testo = {"12:6=2", "25:5=5", "4x5=20", "4x3=12", "10+5=15", "10-8=2", "24:6=4"}
                            att_scrivi_tab_ucase_t_3(testo, num_lista, tt, True)
                        End If

                    Case Is > 1

                        ' As in esercizio03, later calls pass zeros instead of the lists.
                        att_scrivi_tab_ucase_t_3(0, 0, 0, 0)


                End Select


        End Select


    End Sub
    ''' <summary>
    ''' Two brackets. ne 2 expects "4" from 8:2, ne 3 expects "+6" (the plus sign with 3x2), and ne
    ''' 4 expects "=10". Every typed piece holds a computed value, unlike the head copied in
    ''' esercizio04 and 05.
    ''' </summary>
    Private Sub esercizio07()
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        Dim n1, testo, larg, dim_car, pos_x, pos_y, col, x, y
                        Dim inizio_es = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True)
                        Dim fine_es = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True)

                        If inizio_es = "inizio" Then
                            n1 = "This is an expression with two pairs of parentheses. First, you must perform the operations inside the parentheses and then carry out the one that remains. Solve this expression step by step by following the instructions that will appear on this panel. Press 'Enter' to begin."
                            testo = ""
                            ' The intro uses 130 and 8. The fifth value, 8, is kept in every later
                            ' p_cons8 call here and in esercizio08.
                            p_cons8(n1, 130, 12, 12, 8, True, testo, 0)

                            larg = {500}
                            pos_x = {50}
                            pos_y = {80}
                            col = {250}

                            dim_car = 36

                            x = {Color.Yellow}
                            y = {"(8:2)+(3x2)="}

                            p_t_7(pos_y, larg, pos_x, col, y, dim_car, x)
                            att_niente()
                        End If
                    Case Is > 1
                        att_niente()
                End Select

            Case 2
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True) = "inizio" Then
                            Dim n1, n2
                            ' The instruction shows ÷ where the drawn expression has ":". The
                            ' expected answer is only the number.
                            n1 = "1. Calculate 8÷2, write the result, then press 'Enter'."

                            n2 = ""

                            p_cons8(n1, 110, 18, 12, 8, True, n2, 3)

                            att_scrivi_etich_t_3b("4", 1, True)

                        End If

                    Case Is > 1

                        att_scrivi_etich_t_3b("4", 1, True)


                End Select


            Case 3
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True) = "inizio" Then

                            Dim n1, n2
                            n1 = "2. Now rewrite the plus sign, insert the result of 3×2, and press 'Enter'."
                            n2 = ""

                            p_cons8(n1, 110, 18, 12, 8, True, n2, 3)
                            tt(1).BackColor = Color.Yellow

                            ' The sign and the second bracket value are typed together as one
                            ' piece, so "+6" must match exactly.
                            att_scrivi_etich_t_3b("+6", 1, True)


                        End If

                    Case Is > 1

                        att_scrivi_etich_t_3b("+6", 1, True)


                End Select

            Case 4
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True) = "inizio" Then
                            Dim n1, n2

                            n1 = "3. Now put the equals sign, calculate 4+6, write the result, and press 'Enter'."
                            n2 = ""

                            p_cons8(n1, 110, 18, 12, 8, True, n2, 3)
                            tt(1).BackColor = Color.Yellow


                            ' 4+6=10, adding the two bracket values.
                            att_scrivi_etich_t_3b("=10", 1, True)


                        End If

                    Case Is > 1


                        att_scrivi_etich_t_3b("=10", 1, True)


                End Select


            Case 5
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True) = "inizio" Then

                            Dim n1, n2
                            n1 = "The expression is finished, you may proceed."

                            n2 = ""
                            p_cons8(n1, 110, 18, 12, 8, True, n2, 3)

                            att_niente()

                        End If

                    Case Is > 1


                        att_niente()


                End Select


        End Select


    End Sub
    ''' <summary>
    ''' Same steps as esercizio07, for (4x3)+(3x2). The expected pieces are "12", "+6", then "=18".
    ''' </summary>
    Private Sub esercizio08()
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        Dim n1, testo, larg, dim_car, pos_x, pos_y, col, x, y
                        Dim inizio_es = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True)
                        Dim fine_es = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True)

                        If inizio_es = "inizio" Then
                            n1 = "Carry out this expression with two pairs of parentheses. Follow step by step the instructions that will appear on this panel. Press 'Enter' to begin."
                            testo = ""
                            p_cons8(n1, 130, 14, 12, 8, True, testo, 0)

                            ' larg is 550, the largest of the guided exercises, and pos_x is 5
                            ' instead of the 50 used in the other guided exercises.
                            larg = {550}
                            pos_x = {5}
                            pos_y = {80}
                            col = {250}

                            dim_car = 36

                            x = {Color.Yellow}
                            y = {"(4x3)+(3x2)="}

                            p_t_7(pos_y, larg, pos_x, col, y, dim_car, x)
                            att_niente()
                        End If
                    Case Is > 1
                        att_niente()
                End Select


            Case 2
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True) = "inizio" Then
                            Dim n1, n2
                            n1 = "1. Calculate 4×3, write the result, then press 'Enter'."
                            n2 = ""
                            p_cons8(n1, 110, 18, 12, 8, True, n2, 3)

                            ' "12" is 4x3, the first bracket.
                            att_scrivi_etich_t_3b("12", 1, True)

                        End If

                    Case Is > 1

                        att_scrivi_etich_t_3b("12", 1, True)


                End Select


            Case 3
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True) = "inizio" Then

                            Dim n1, n2
                            n1 = "2. Now rewrite the plus sign, insert the result of 3×2, and press 'Enter'."
                            n2 = ""

                            p_cons8(n1, 110, 18, 12, 8, True, n2, 3)
                            tt(1).BackColor = Color.Yellow

                            ' "+6" joins the sign to 3x2, the second bracket.
                            att_scrivi_etich_t_3b("+6", 1, True)

                        End If

                    Case Is > 1

                        att_scrivi_etich_t_3b("+6", 1, True)


                End Select


            Case 4
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True) = "inizio" Then
                            Dim n1, n2

                            n1 = "3. Now put the equals sign, calculate 12+6, write the result, and press 'Enter'."
                            n2 = ""

                            p_cons8(n1, 110, 18, 12, 8, True, n2, 3)
                            tt(1).BackColor = Color.Yellow


                            ' 12+6=18.
                            att_scrivi_etich_t_3b("=18", 1, True)


                        End If

                    Case Is > 1


                        att_scrivi_etich_t_3b("=18", 1, True)


                End Select


            Case 5
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True) = "inizio" Then

                            Dim n1, n2
                            n1 = "The expression is finished, you may proceed."

                            n2 = ""
                            p_cons8(n1, 110, 18, 12, 8, True, n2, 3)

                            att_niente()

                        End If

                    Case Is > 1

                        att_niente()


                End Select

        End Select
    End Sub

    ''' <summary>
    ''' Table of eight two-bracket expressions. The first is solved as (5x2)+(3x3)=10+9=19, and rows
    ''' 2 to 8 each expect both bracket values and the result.
    ''' </summary>
    Private Sub esercizio09()
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        Dim inizio_es = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True)
                        Dim fine_es = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True)
                        If inizio_es = "inizio" Then
                            Dim n1, spieg, alto, dim_car, pos_x, pos_y, x, y

                            n1 = "Carry out these expressions on your own, remembering to solve first the operations inside the parentheses and then the one that remains (the first expression is already completed as an example)."
                            spieg = spieg_scrivi_tab_t_3

                            p_cons8(n1, 110, 12, 12, 5, True, spieg, 1)


                            alto = {40}
                            dim_car = {400}
                            pos_x = calc_posx(100, 68, 8, 1)
                            pos_y = calc_posy(120, 55, 8, 1)


                            x = {Color.Yellow}
                            y = {"(5x2)+(3x3)=10+9=19", "(5x3)+(5x2)=", "(3+2)x(5+3)=", "(4x5)+(10x2)=", "(4x6):(6-2)=", "(10x3)+(10x5)=", "(10x5)-(5x4)=", "(5x8)+(5x4)="}
                            p_t_7(alto, dim_car, pos_x, pos_y, y, 18, x)

                            Dim num_lista, testo
                            num_lista = {2, 3, 4, 5, 6, 7, 8}
                            ' Row 3 "(3+2)x(5+3)=" expects "5x8=40". Row 5 "(4x6):(6-2)=" expects
                            ' "24:4=6".
                            testo = {"15+10=25", "5x8=40", "20+20=40", "24:4=6", "30+50=80", "50-20=30", "40+20=60"}
                            att_scrivi_tab_ucase_t_3(testo, num_lista, tt, True)
                        End If

                    Case Is > 1

                        ' As in the other table exercises, later calls pass zeros.
                        att_scrivi_tab_ucase_t_3(0, 0, 0, 0)


                End Select

        End Select


    End Sub
    ''' <summary>
    ''' Mixed review table with no solved example, so all eight rows expect an answer. num_lista
    ''' runs 1 to 8 and testo has eight entries, against seven in esercizio03, 06 and 09.
    ''' </summary>
    Private Sub esercizio10()
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        Dim inizio_es = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True)
                        Dim fine_es = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True)
                        If inizio_es = "inizio" Then
                            Dim n1, spieg, alto, dim_car, pos_x, pos_y, x, y

                            n1 = "Carry out these various types of expressions, remembering the rules explained earlier."
                            spieg = spieg_scrivi_tab_t_3

                            p_cons8(n1, 110, 18, 12, 4, True, spieg, 1)


                            alto = {40}
                            dim_car = {400}
                            pos_x = calc_posx(100, 68, 8, 1)
                            pos_y = calc_posy(120, 55, 8, 1)


                            x = {Color.Yellow}
                            ' Row 1 "5x2+3=" has no brackets and expects "10+3=13". Row 5
                            ' "(4x10):(6+2)=" expects "40:8=5".
                            y = {"5x2+3=", "(6x3)+(5x2)=", "2x(5+5)=", "20+(10x3)=", "(4x10):(6+2)=", "(10x3)+(8x3)=", "(10x5)-(10x4)=", "(5x6)+(5x4)="}
                            p_t_7(alto, dim_car, pos_x, pos_y, y, 18, x)

                            Dim num_lista, testo
                            num_lista = {1, 2, 3, 4, 5, 6, 7, 8}
                            testo = {"10+3=13", "18+10=28", "2x10=20", "20+30=50", "40:8=5", "30+24=54", "50-40=10", "30+20=50"}
                            att_scrivi_tab_ucase_t_3(testo, num_lista, tt, True)
                        End If

                    Case Is > 1

                        ' Later calls pass zeros, as in the other table exercises.
                        att_scrivi_tab_ucase_t_3(0, 0, 0, 0)


                End Select

        End Select


    End Sub
    ''' <summary>
    ''' esercizio11 and esercizio12 have empty bodies. prep_int gives them eserc 0 and sets
    ''' ult_eserc to 10.
    ''' </summary>
    Private Sub esercizio11()
    End Sub
    Private Sub esercizio12()

    End Sub

    ''' <summary>
    ''' Branches on MainForm.rit.Visible. a1 is fixed at True, so the first case matches a hidden
    ''' rit and calls p_schermo. The second case matches a visible rit: it zeroes n_intervento,
    ''' calls scarica_tutto, then re-enters the current exercise through ritorno. Because a2 is a
    ''' Boolean, exactly one case runs.
    ''' </summary>
    Public Sub inizio()
        Dim a1 As Boolean = True
        Dim a2 = MainForm.rit.Visible
        Select Case a2
            Case Is = Not a1
                p_schermo()
            Case Is = a1
                n_intervento = 0

                scarica_tutto()
                ritorno()
        End Select
    End Sub
    ''' <summary>
    ''' Seeds one value per exercise. It is 5 for the guided exercises, whose routines branch on ne
    ''' 1 to 5; 1 for the table exercises, which handle only ne 1; and 0 for the two empty routines.
    ''' </summary>
    Public Sub prep_int()
        eserc(1) = 5
        eserc(2) = 5
        eserc(3) = 1
        eserc(4) = 5
        eserc(5) = 5
        eserc(6) = 1
        eserc(7) = 5
        eserc(8) = 5
        eserc(9) = 1
        eserc(10) = 1
        eserc(11) = 0
        eserc(12) = 0
        ' With ult_eserc 10 and esercx 1, ritorno writes 9 to conta_es.
        ult_eserc = 10
        esercx = 1
        ' Every counter is set before prep_intervento is called, so that call runs with esercx, ne
        ' and sotto_es all at 1.
        ne = 1 : sotto_es = 1 : sotto_sotto_es = 1 : numi = 0
        prep_intervento()
    End Sub
    ''' <summary>
    ''' Public entry to the private dispatcher. inizio also reaches ritorno, but only when
    ''' MainForm.rit is visible.
    ''' </summary>
    Public Sub ritorno_int()
        ritorno()
    End Sub

    ''' <summary>
    ''' Writes ult_eserc - esercx to conta_es, then calls the routine for esercx. For example,
    ''' esercx 3 shows 7 and esercx 10 shows 0. A value outside 1 to 12 matches no case, so only the
    ''' label changes.
    ''' </summary>
    Private Sub ritorno()
        MainForm.conta_es.text = ult_eserc - esercx
        ' Each exercise routine reads ne and sotto_es itself, so this dispatch needs only esercx.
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
