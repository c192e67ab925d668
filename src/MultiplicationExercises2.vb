''' <summary>
''' Runs guided column-multiplication lessons, each problem a three-digit number times a one-digit
''' number. ritorno reads esercx to pick an esercizioNN routine, and that routine reads the shared
''' ne and sotto_es values to pick the problem and the step. At step 1 a routine checks memorizza
''' for "inizio", shows a prompt through p_cons8 and draws the problem through p_operaz from the
''' parallel arrays s1, r1 and c1. It then either waits with att_niente or reuses s1, r1 and c1 for
''' the expected answer entries passed to att_operaz. Later steps only call att_niente or
''' att_operaz. prep_int fills eserc, ult_eserc and the starting indices that ritorno and the
''' routines read.
''' </summary>
Module MultiplicationExercises2
    ''' <summary>
    ''' Exercise 1 splits one problem, 143 x 3, over two ne values: ne = 1 draws it, and ne = 2
    ''' gives the first guided step and the four expected entries. An ne above 2, or a sotto_es
    ''' below 1, matches no Case, so nothing is shown.
    ''' </summary>
    Private Sub esercizio01()
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1

                        Dim ch1, ch2

                        ' Both memorizza calls run before the test. The first sets its twelfth
                        ' optional argument to True, and the second sets a later one. Only ch1
                        ' decides whether the problem is built.
                        ch1 = memorizza(, , , , , , , , , , , True)
                        ch2 = memorizza(, , , , , , , , , , , , , True)

                        ' The problem is built only when memorizza returns "inizio". On any other
                        ' value this step does nothing.
                        If ch1 = "inizio" Then

                            ' scarica_es is called before any prompt or drawing for this problem,
                            ' so it comes ahead of p_cons8 and p_operaz.
                            scarica_es()

                            Dim testo As String
                            testo = "This multiplication involves a carry‑over in the hundreds. Carry it out on squared paper, following step by step the instructions that will appear on this panel. Press 'Enter' or the 'Continue' button to begin."
                            ' The numbers 110, 14, 12 and 8 recur in every ne = 1 prompt of
                            ' exercises 1, 2 and 5. The ne = 2 prompts use 90 in the second place,
                            ' and exercises 3 and 4 put 2 and 1 in the fifth place.
                            p_cons8(testo, 110, 14, 12, 8, True, spieg_operaz, 1)

                            Dim s1, r1, c1, nt1
                            Dim r_ris, c_ris
                            Dim fr_ris, fc_ris
                            Dim num, segno

                            ' Each s1 item pairs with the r1 and c1 items at the same index, so
                            ' the three arrays need equal lengths. The digits share c1 = 2 at r1
                            ' 2, 3, 4. The multiplier sits at r1 = 4, under the units digit, and
                            ' "x" and "=" take r1 = 5.
                            s1 = {"1", "4", "3", "x", "3", "="}
                            r1 = {2, 3, 4, 5, 4, 5}
                            c1 = {2, 2, 2, 2, 3, 3}
                            ' nt1, r_ris and c_ris are one-item arrays, and fr_ris, fc_ris, num
                            ' and segno are scalars. All of them go to p_operaz together with the
                            ' symbol arrays.
                            nt1 = {2}
                            r_ris = {4}
                            c_ris = {4}
                            segno = 1
                            fr_ris = 20
                            fc_ris = 6
                            ' Exercises 2, 3 and 4 repeat these same values from nt1 to num.
                            ' Exercise 5 changes r_ris, c_ris and fc_ris for its one-line layout.
                            num = 5

                            ' For ne = 1 the problem is only drawn, and att_niente is called
                            ' instead of att_operaz. The answers are set up in ne = 2.
                            p_operaz(170, 150, 40, 40, fc_ris, num, s1, r1, c1, nt1, r_ris, c_ris, fr_ris, segno)
                            att_niente()

                        End If

                    ' On later steps of ne = 1 only att_niente runs, so this problem never sets up
                    ' expected answers at any step.
                    Case Is > 1
                        att_niente()
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        Dim ch1
                        ch1 = memorizza(, , , , , , , , , , , True)

                        ' Unlike the ne = 1 branch, this one does not call scarica_es before its
                        ' prompt is shown.
                        If ch1 = "inizio" Then

                            Dim testo As String
                            testo = "1. Multiply the units: that is 3 x 3 = 9, and write the result."
                            ' Only the opening step text is shown now. The texts for steps 2 to 4
                            ' are handed to att_operaz in passi.
                            p_cons8(testo, 90, 14, 12, 8, True, spieg_operaz, 1)

                            Dim s1, r1, c1
                            Dim ris, passi, n_passi
                            Dim fr_ris, fc_ris, tri
                            Dim testo2, testo3, testo4

                            ' The step numbers printed in these texts continue from the "1." of
                            ' the opening text, in the same order as passi.
                            testo2 = "2. Multiply the tens: that is 4 x 3 = 12, and write only the tens digit, which is 2."
                            testo3 = "3. The hundred that you did not write before is now carried over (that is, you write it) in the hundreds column so you don’t forget that you must add it to the other hundreds later."
                            testo4 = "4. Now multiply the hundreds 1 x 3 = 3 and add the carry‑over, that is the hundred written above, and write 4."

                            ' Expected entries come in step order: one for the opening text, then
                            ' one for each passi text, so s1 holds one more item than passi (4
                            ' against 3). For 143 x 3 = 429 the entries are 9 units, 2 tens, the
                            ' carried 1, then 4 hundreds.
                            s1 = {"9", "2", "1", "4"}
                            ' r1 runs from 4 (units) down to 2 (hundreds), the same positions the
                            ' problem digits use. Result digits share c1 = 4, and the carry uses
                            ' c1 = 1.
                            r1 = {4, 3, 2, 2}
                            c1 = {4, 4, 1, 4}
                            ' New Integer(0) {} makes a one-element Integer array, because VB
                            ' gives the upper bound 0 and not the length.
                            ris = New Integer(0) {}
                            passi = {testo2, testo3, testo4}
                            ' n_passi holds the numbers 1, 2, 3, one for each passi text in the
                            ' same order.
                            n_passi = {1, 2, 3}
                            ' These fr_ris and fc_ris values (6 and 5) differ from the ones passed
                            ' to p_operaz in ne = 1 (20 and 6).
                            fr_ris = 6
                            fc_ris = 5
                            tri = 1
                            ' The arguments go in the order symbols, rows, columns, ris, step
                            ' texts, step numbers, fr_ris, fc_ris, tri.
                            att_operaz(s1, r1, c1, ris, passi, n_passi, fr_ris, fc_ris, tri)
                        End If
                    Case Is > 1
                        ' On later steps att_operaz gets nine zeros in place of arrays, keeping
                        ' the same argument count as the full call.
                        att_operaz(0, 0, 0, 0, 0, 0, 0, 0, 0)
                End Select

        End Select

    End Sub
    ''' <summary>
    ''' Exercise 2 follows the same two-part pattern as exercise 1 for 248 x 3. The second part has
    ''' one more step because both the tens and the hundreds carry.
    ''' </summary>
    Private Sub esercizio02()
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        Dim ch1, ch2
                        ch1 = memorizza(, , , , , , , , , , , True)
                        ch2 = memorizza(, , , , , , , , , , , , , True)

                        If ch1 = "inizio" Then
                            Dim testo As String

                            scarica_es()

                            ' The ne = 1 prompt names carries in both the tens and the hundreds,
                            ' which matches 8 x 3 = 24 and then 4 x 3 + 2 = 14.
                            testo = "This multiplication involves a carry‑over in the tens and in the hundreds. Carry it out on squared paper, following step by step the instructions that will appear on this panel. Press 'Enter' or the 'Continue' button to begin."
                            p_cons8(testo, 110, 14, 12, 8, True, spieg_operaz, 1)

                            Dim s1, r1, c1, nt1
                            Dim r_ris, c_ris
                            Dim fr_ris, fc_ris
                            Dim num, segno

                            ' The layout arrays match exercise 1. Only the three multiplicand
                            ' digits change, to 2, 4 and 8.
                            s1 = {"2", "4", "8", "x", "3", "="}
                            r1 = {2, 3, 4, 5, 4, 5}
                            c1 = {2, 2, 2, 2, 3, 3}
                            nt1 = {2}
                            r_ris = {4}
                            c_ris = {4}
                            segno = 1
                            fr_ris = 20
                            fc_ris = 6
                            num = 5

                            p_operaz(170, 150, 40, 40, fc_ris, num, s1, r1, c1, nt1, r_ris, c_ris, fr_ris, segno)
                            att_niente()

                        End If

                    Case Is > 1
                        att_niente()
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        Dim ch1
                        ch1 = memorizza(, , , , , , , , , , , True)

                        If ch1 = "inizio" Then

                            Dim testo As String
                            testo = "1. Multiply the units: that is 8 x 3 = 24, and write only the units digit, which is 4."
                            p_cons8(testo, 90, 14, 12, 8, True, spieg_operaz, 1)

                            Dim s1, r1, c1
                            Dim ris, passi, n_passi
                            Dim fr_ris, fc_ris, tri
                            Dim testo2, testo3, testo4, testo5

                            ' Each carry has its own step text, so passi holds four texts here
                            ' against three in exercise 1.
                            testo2 = "2. The 2 tens that you did not write before are now carried over (that is, you write them) in the tens column so you don’t forget that you must add them later."
                            testo3 = "3. Multiply the tens: that is 4 x 3 = 12; add the 2 carried‑over tens, which makes 14, and write only the tens digit, that is 4."
                            testo4 = "4. The hundred that you did not write before is now carried over (that is, you write it) in the hundreds column so you don’t forget that you must add it to the other hundreds later."
                            testo5 = "5. Now multiply the hundreds 2 x 3 = 6 and add the carry‑over, that is the hundred written above, and write 7."

                            ' For 248 x 3 = 744 the entries are 4 units, carried 2, 4 tens (12 + 2
                            ' = 14), carried 1, and 7 hundreds (6 + 1). Two carries add two
                            ' entries at c1 = 1.
                            s1 = {"4", "2", "4", "1", "7"}
                            r1 = {4, 3, 3, 2, 2}
                            c1 = {4, 1, 4, 1, 4}
                            ris = New Integer(0) {}
                            passi = {testo2, testo3, testo4, testo5}
                            ' n_passi gets one number per passi text, 1 to 4, in the same order.
                            n_passi = {1, 2, 3, 4}
                            fr_ris = 6
                            fc_ris = 5
                            tri = 1
                            att_operaz(s1, r1, c1, ris, passi, n_passi, fr_ris, fc_ris, tri)
                        End If
                    Case Is > 1
                        att_operaz(0, 0, 0, 0, 0, 0, 0, 0, 0)
                End Select

        End Select

    End Sub
    ''' <summary>
    ''' Exercise 3 runs four separate problems, ne 1 to 4, and draws and answers each in the same
    ''' step. ne selects the digits at each place where s1, r1 and c1 are set.
    ''' </summary>
    Private Sub esercizio03()
        Select Case ne
            Case 1, 2, 3, 4
                Select Case sotto_es
                    Case 1
                        Dim ch1, ch2
                        ch1 = memorizza(, , , , , , , , , , , True)
                        ch2 = memorizza(, , , , , , , , , , , , , True)

                        If ch1 = "inizio" Then

                            ' scarica_es runs for each of the four problems, before its prompt and
                            ' drawing.
                            scarica_es()

                            Dim testo As String

                            ' Only the first problem states the repeat count. The later problems
                            ' use the shorter prompt.
                            If ne = 1 Then testo = "Carry out this multiplication on your own without the help of explanations (same task for 4 times)."
                            If ne > 1 Then testo = "Carry out this multiplication on your own."
                            ' This prompt passes 2 in the fifth place, where the exercises 1, 2
                            ' and 5 prompts pass 8.
                            p_cons8(testo, 110, 14, 12, 2, True, spieg_operaz, 1)


                            Dim s1, r1, c1, nt1
                            Dim r_ris, c_ris
                            Dim fr_ris, fc_ris
                            Dim num, segno

                            ' s1 first holds the six symbols that p_operaz draws. It is reassigned
                            ' further down to the expected entries, so p_operaz has to run before
                            ' that reassignment.
                            If ne = 1 Then s1 = {"2", "5", "3", "x", "3", "="}
                            If ne = 2 Then s1 = {"1", "7", "8", "x", "4", "="}
                            If ne = 3 Then s1 = {"1", "4", "7", "x", "4", "="}
                            If ne = 4 Then s1 = {"3", "8", "9", "x", "2", "="}
                            ' The layout is the same for every ne. Only the digits in s1 change.
                            r1 = {2, 3, 4, 5, 4, 5}
                            c1 = {2, 2, 2, 2, 3, 3}
                            nt1 = {2}
                            r_ris = {4}
                            c_ris = {4}
                            segno = 1
                            fr_ris = 20
                            fc_ris = 6
                            num = 5

                            ' This is the only p_operaz call for the problem. No att_niente
                            ' follows, because the expected answers are set up in this same step.
                            p_operaz(170, 150, 40, 40, fc_ris, num, s1, r1, c1, nt1, r_ris, c_ris, fr_ris, segno)

                            Dim ris, passi, n_passi
                            Dim testo2, testo3

                            testo2 = "2. The 3 tens that you did not write before are now carried over (that is, you write them) in the tens column so you don’t forget that you must add them later."
                            testo3 = "3. Now multiply the tens 4 x 6 = 24 and add the carry‑over, that is the 3 tens written above, and write 27 (first 2 and then 7)."

                            ' 253 x 3 = 759 has a single carry and so four entries. 178 x 4 = 712,
                            ' 147 x 4 = 588 and 389 x 2 = 778 each carry twice, giving five
                            ' entries. This is why r1 and c1 change length with ne.
                            If ne = 1 Then s1 = {"9", "5", "1", "7"}
                            If ne = 2 Then s1 = {"2", "3", "1", "3", "7"}
                            If ne = 3 Then s1 = {"8", "2", "8", "1", "5"}
                            If ne = 4 Then s1 = {"8", "1", "7", "1", "7"}
                            If ne = 1 Then r1 = {4, 3, 2, 2}
                            If ne = 2 Then r1 = {4, 3, 3, 2, 2}
                            If ne = 3 Then r1 = {4, 3, 3, 2, 2}
                            If ne = 4 Then r1 = {4, 3, 3, 2, 2}
                            If ne = 1 Then c1 = {4, 4, 1, 4}
                            If ne = 2 Then c1 = {4, 1, 4, 1, 4}
                            If ne = 3 Then c1 = {4, 1, 4, 1, 4}
                            If ne = 4 Then c1 = {4, 1, 4, 1, 4}
                            ' As in exercises 1 and 2, ris is a one-element Integer array.
                            ris = New Integer(0) {}
                            passi = {testo2, testo3}
                            ' New Integer(1) {} gives two zero-valued elements, one for each passi
                            ' text, and not the step numbers used in exercises 1 and 2.
                            n_passi = New Integer(1) {}
                            fc_ris = 6
                            num = 5
                            att_operaz(s1, r1, c1, ris, passi, n_passi, fc_ris, num, segno)
                        End If
                    Case Is > 1
                        ' Later steps of any of the four problems pass nine zeros to att_operaz.
                        att_operaz(0, 0, 0, 0, 0, 0, 0, 0, 0)
                End Select

        End Select


    End Sub
    ''' <summary>
    ''' Exercise 4 uses the four-problem pattern of exercise 3, but its expected entries leave out
    ''' the carries, so each answer is just the three result digits.
    ''' </summary>
    Private Sub esercizio04()
        Select Case ne
            Case 1, 2, 3, 4
                Select Case sotto_es
                    Case 1
                        Dim ch1, ch2
                        ch1 = memorizza(, , , , , , , , , , , True)
                        ch2 = memorizza(, , , , , , , , , , , , , True)

                        If ch1 = "inizio" Then

                            scarica_es()

                            Dim testo As String

                            If ne = 1 Then testo = "Carry out this multiplication on your own in the fast way, that is without writing the carry‑overs but remembering to add them (same task for 4 times)."
                            If ne > 1 Then testo = "Carry out this multiplication in the fast way."
                            ' The fifth prompt argument is 1 here, against 2 in exercise 3.
                            p_cons8(testo, 110, 14, 12, 1, True, spieg_operaz, 1)


                            Dim s1, r1, c1, nt1
                            Dim r_ris, c_ris
                            Dim fr_ris, fc_ris
                            Dim num, segno

                            ' Each problem here carries at least once. For example, ne = 4 gives 4
                            ' x 5 = 20 (carry 2), then 8 x 5 + 2 = 42 (carry 4), then 1 x 5 + 4 =
                            ' 9.
                            If ne = 1 Then s1 = {"2", "4", "8", "x", "3", "="}
                            If ne = 2 Then s1 = {"1", "7", "2", "x", "4", "="}
                            If ne = 3 Then s1 = {"1", "2", "4", "x", "4", "="}
                            If ne = 4 Then s1 = {"1", "8", "4", "x", "5", "="}
                            r1 = {2, 3, 4, 5, 4, 5}
                            c1 = {2, 2, 2, 2, 3, 3}
                            nt1 = {2}
                            r_ris = {4}
                            c_ris = {4}
                            segno = 1
                            fr_ris = 20
                            fc_ris = 6
                            num = 5

                            ' The drawing step is the same as in exercise 3. Only the digits in s1
                            ' differ.
                            p_operaz(170, 150, 40, 40, fc_ris, num, s1, r1, c1, nt1, r_ris, c_ris, fr_ris, segno)

                            Dim ris, passi, n_passi
                            Dim testo2, testo3

                            testo2 = "2. The 3 tens that you did not write before are now carried over (that is, you write them) in the tens column so you don’t forget that you must add them later."
                            testo3 = "3. Now multiply the tens 4 x 6 = 24 and add the carry‑over, that is the 3 tens written above, and write 27 (first 2 and then 7)."

                            ' In the fast way only the result digits are expected, units first,
                            ' all at c1 = 4 with no carry entries. The problems give 248 x 3 =
                            ' 744, 172 x 4 = 688, 124 x 4 = 496 and 184 x 5 = 920.
                            If ne = 1 Then s1 = {"4", "4", "7"}
                            If ne = 2 Then s1 = {"8", "8", "6"}
                            If ne = 3 Then s1 = {"6", "9", "4"}
                            If ne = 4 Then s1 = {"0", "2", "9"}
                            ' With carries left out, every problem has exactly three entries, so
                            ' r1 and c1 have the same value for each ne.
                            If ne = 1 Then r1 = {4, 3, 2}
                            If ne = 2 Then r1 = {4, 3, 2}
                            If ne = 3 Then r1 = {4, 3, 2}
                            If ne = 4 Then r1 = {4, 3, 2}
                            If ne = 1 Then c1 = {4, 4, 4}
                            If ne = 2 Then c1 = {4, 4, 4}
                            If ne = 3 Then c1 = {4, 4, 4}
                            If ne = 4 Then c1 = {4, 4, 4}
                            ris = New Integer(0) {}
                            passi = {testo2, testo3}
                            ' n_passi again has two zero-valued elements, matching the two passi
                            ' texts.
                            n_passi = New Integer(1) {}
                            fc_ris = 6
                            num = 5
                            att_operaz(s1, r1, c1, ris, passi, n_passi, fc_ris, num, segno)

                        End If
                    Case Is > 1
                        att_operaz(0, 0, 0, 0, 0, 0, 0, 0, 0)
                End Select

        End Select


    End Sub
    ''' <summary>
    ''' Exercise 5 runs eight problems, ne 1 to 8, with the terms laid out on one line in place of
    ''' the column layout.
    ''' </summary>
    Private Sub esercizio05()
        Select Case ne
            Case 1, 2, 3, 4, 5, 6, 7, 8
                Select Case sotto_es
                    Case 1
                        Dim ch1, ch2
                        ch1 = memorizza(, , , , , , , , , , , True)
                        ch2 = memorizza(, , , , , , , , , , , , , True)

                        If ch1 = "inizio" Then

                            scarica_es()

                            Dim testo As String

                            ' Only ne = 1 states the repeat count of 8. The other problems use the
                            ' short prompt.
                            If ne = 1 Then testo = "Carry out this operation with the terms placed on the same line (same task for 8 times)."
                            If ne > 1 Then testo = "Carry out this multiplication."
                            p_cons8(testo, 110, 14, 12, 8, True, spieg_operaz, 1)


                            Dim s1, r1, c1, nt1
                            Dim r_ris, c_ris
                            Dim fr_ris, fc_ris
                            Dim num, segno

                            If ne = 1 Then s1 = {"1", "7", "2", "x", "3", "="}
                            If ne = 2 Then s1 = {"1", "8", "4", "x", "5", "="}
                            If ne = 3 Then s1 = {"2", "3", "6", "x", "4", "="}
                            If ne = 4 Then s1 = {"1", "3", "8", "x", "3", "="}
                            If ne = 5 Then s1 = {"1", "0", "8", "x", "3", "="}
                            If ne = 6 Then s1 = {"1", "2", "5", "x", "4", "="}
                            If ne = 7 Then s1 = {"1", "7", "2", "x", "6", "="}
                            If ne = 8 Then s1 = {"2", "8", "3", "x", "3", "="}
                            ' In the inline layout all six symbols share c1 = 2 and step r1 from 2
                            ' to 7, so the whole problem sits on one line.
                            r1 = {2, 3, 4, 5, 6, 7}
                            c1 = {2, 2, 2, 2, 2, 2}
                            nt1 = {2}
                            r_ris = {3}
                            c_ris = {5}
                            segno = 1
                            fr_ris = 20
                            fc_ris = 7
                            num = 5

                            ' The first p_operaz argument is 130 here, against 170 in the column
                            ' layouts of exercises 1 to 4.
                            p_operaz(130, 150, 40, 40, fc_ris, num, s1, r1, c1, nt1, r_ris, c_ris, fr_ris, segno)

                            Dim ris, passi, n_passi
                            Dim testo2, testo3

                            testo2 = "2. The 3 tens that you did not write before are now carried over (that is, you write them) in the tens column so you don’t forget that you must add them later."
                            testo3 = "3. Now multiply the tens 4 x 6 = 24 and add the carry‑over, that is the 3 tens written above, and write 27 (first 2 and then 7)."

                            ' Result digits go on c1 = 3, units first, from r1 6 down to 4. 172 x
                            ' 6 = 1032 is the only four-digit result. After 2 and 3, its 10
                            ' hundreds are entered as 1 at r1 3, then 0 at r1 4, so that problem
                            ' needs four-item r1 and c1.
                            If ne = 1 Then s1 = {"6", "1", "5"}
                            If ne = 2 Then s1 = {"0", "2", "9"}
                            If ne = 3 Then s1 = {"4", "4", "9"}
                            If ne = 4 Then s1 = {"4", "1", "4"}
                            If ne = 5 Then s1 = {"4", "2", "3"}
                            ' Trace for ne = 6, 125 x 4 = 500: 5 x 4 = 20 gives 0 and carries 2; 2
                            ' x 4 + 2 = 10 gives 0 and carries 1; 1 x 4 + 1 = 5. So the entries
                            ' are "0", "0", "5".
                            If ne = 6 Then s1 = {"0", "0", "5"}
                            If ne = 7 Then s1 = {"2", "3", "1", "0"}
                            If ne = 8 Then s1 = {"9", "4", "8"}
                            If ne = 1 Then r1 = {6, 5, 4}
                            If ne = 2 Then r1 = {6, 5, 4}
                            If ne = 3 Then r1 = {6, 5, 4}
                            If ne = 4 Then r1 = {6, 5, 4}
                            If ne = 5 Then r1 = {6, 5, 4}
                            If ne = 6 Then r1 = {6, 5, 4}
                            If ne = 7 Then r1 = {6, 5, 3, 4}
                            If ne = 8 Then r1 = {6, 5, 4}
                            If ne = 1 Then c1 = {3, 3, 3}
                            If ne = 2 Then c1 = {3, 3, 3}
                            If ne = 3 Then c1 = {3, 3, 3}
                            If ne = 4 Then c1 = {3, 3, 3}
                            If ne = 5 Then c1 = {3, 3, 3}
                            If ne = 6 Then c1 = {3, 3, 3}
                            If ne = 7 Then c1 = {3, 3, 3, 3}
                            If ne = 8 Then c1 = {3, 3, 3}
                            ris = New Integer(0) {}
                            ' passi holds a single text here, and n_passi still has two
                            ' zero-valued elements.
                            passi = {testo2}
                            n_passi = New Integer(1) {}
                            fc_ris = 7
                            num = 5
                            att_operaz(s1, r1, c1, ris, passi, n_passi, fc_ris, num, segno)
                        End If
                    Case Is > 1
                        ' As in the other exercises, any later step passes nine zeros to
                        ' att_operaz.
                        att_operaz(0, 0, 0, 0, 0, 0, 0, 0, 0)
                End Select

        End Select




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

    Sub inizio()
        ' rit.Visible chooses between p_schermo and resuming. On resume, n_intervento is reset and
        ' scarica_tutto runs before ritorno calls the current exercise.
        Select Case MainForm.rit.Visible
            Case False
                p_schermo()
            Case True
                ' The three calls run left to right on one line. The routine that ritorno picks
                ' reads the current esercx, ne and sotto_es.
                n_intervento = 0 : scarica_tutto() : ritorno()
        End Select
    End Sub

    ''' <summary>
    ''' Sets up the lesson state. Each eserc(n) matches how many ne values esercizioNN handles: 2
    ''' for exercises 1 and 2 (problem then guided steps), 4 for exercises 3 and 4, 8 for exercise
    ''' 5.
    ''' </summary>
    Sub prep_int()

        eserc(1) = 2
        eserc(2) = 2
        eserc(3) = 4
        eserc(4) = 4
        eserc(5) = 8
        ' The eserc entries are set one by one, from index 1 to 12, matching esercizio01 to
        ' esercizio12 and the Cases in ritorno.
        eserc(6) = 0
        eserc(7) = 0
        eserc(8) = 0
        eserc(9) = 0
        eserc(10) = 0
        eserc(11) = 0
        eserc(12) = 0
        ' ult_eserc is the last exercise with content, and ritorno counts down from it, so it must
        ' move together with the eserc entries if an exercise is added.
        ult_eserc = 5
        ' Starting at exercise 1, problem 1, step 1 makes the first ritorno call take the drawing
        ' branch of esercizio01.
        esercx = 1
        ne = 1
        sotto_es = 1
        sotto_sotto_es = 1
        numi = 0

        ' prep_intervento runs last, after every field above has been set.
        prep_intervento()

    End Sub
    ''' <summary>
    ''' Subs in a VB module default to Public, so this gives outside callers a way into the Private
    ''' ritorno.
    ''' </summary>
    Sub ritorno_int()
        ritorno()
    End Sub
    Private Sub ritorno()
        ' Shows ult_eserc - esercx. For example, esercx = 1 gives 5 - 1 = 4, and the last exercise
        ' shows 0.
        MainForm.conta_es.text = ult_eserc - esercx

        ' esercx picks the exercise. Inside it, ne picks the problem and sotto_es picks the step.
        Select Case esercx

            ' An esercx outside 1 to 12 matches no Case, so only the conta_es counter is updated.
            Case 1 : esercizio01()
            Case 2 : esercizio02()
            Case 3 : esercizio03()
            Case 4 : esercizio04()
            Case 5 : esercizio05()
            Case 6 : esercizio06()
            Case 7 : esercizio07()
            Case 8 : esercizio08()
            Case 9 : esercizio09()
            Case 10 : esercizio10()
            Case 11 : esercizio11()
            Case 12 : esercizio12()

        End Select

    End Sub

End Module
