''' <summary>
''' Runs a series of guided multiplication exercises, each a two-digit number times a one-digit
''' number, on the main form. The exercises are driven by shared counters. prep_int fills the eserc
''' table, sets esercx, ne and sotto_es to 1, and calls prep_intervento. ritorno then updates
''' conta_es and calls the esercizioNN routine chosen by esercx. Each routine branches on ne and
''' sotto_es, and does its setup only when memorizza returns "inizio": a prompt through p_cons8, the
''' operand grid through p_operaz, then att_niente, or att_operaz with the digits of the product.
''' Exercises 01 to 04, 06 and 07 use ne 1 to draw the problem and ne 2 to guide it; 05, 08 and 09
''' give a new problem for each ne.
''' </summary>
Module MultiplicationExercises
    ''' <summary>
    ''' Works through 14 x 3 = 42 with the carry written out. Pass ne 1 draws the problem and waits.
    ''' Pass ne 2 shows instruction 1 and passes the digits of 42 along with instructions 2 and 3.
    ''' Any ne other than 1 or 2 does nothing.
    ''' </summary>
    Private Sub esercizio01()
        If ne = 1 Then

            If sotto_es = 1 Then
                ' The setup below runs only when this call returns "inizio". Any other value skips
                ' the whole block for this sub-step.
                Dim a = memorizza(, , , , , , , , , , , True)
                Dim b = memorizza(, , , , , , , , , , , , , True)

                If a = "inizio" Then
                    Call scarica_es()

                    Call p_cons8("This multiplication involves carrying over the tens. Perform it on the grid, following step by step the instructions that will appear on this panel. Press 'Enter' or the 'Continue' button to begin.", 110, 14, 12, 8, True, spieg_operaz, 1)
                    ' The three arrays run in parallel: a symbol, then its column, then its row.
                    ' Here "1" and "4" sit in columns 2 and 3 of row 2, "x" in column 4, and "3"
                    ' and "=" in columns 3 and 4 of row 3, so the multiplier lines up under the
                    ' units digit.
                    Call p_operaz(170, 150, 40, 40, 5, 5, {"1", "4", "x", "3", "="}, {2, 3, 4, 3, 4}, {2, 2, 2, 3, 3}, {2}, {4}, {3}, 20, 1)
                    ' No digits are passed in the ne 1 pass. Expected digits reach att_operaz only
                    ' in the ne 2 pass.
                    Call att_niente()

                End If
            ElseIf sotto_es > 1 Then

                ' Later sub-steps of the setup pass only repeat the waiting call and draw nothing
                ' new.
                Call att_niente()

            End If
        ElseIf ne = 2 Then

            If sotto_es = 1 Then

                ' This pass has no scarica_es or p_operaz call, so the grid drawn in the ne 1 pass
                ' is not redrawn.
                Dim a = memorizza(, , , , , , , , , , , True)
                If a = "inizio" Then

                    Call p_cons8("1. Multiply the units: that is 4x3=12, and write only the units digit, which is 2.", 90, 12, 12, 8, True, spieg_operaz, 1)


                    ' For 42 the entries are: "2" at column 3 row 4 (units of 4x3=12), "1" at
                    ' column 2 row 1 (the carried ten, above the tens), then "4" at column 2 row 4
                    ' (1x3+1). Their order follows instructions 1, 2 and 3. The sixth argument {1,
                    ' 2} has one entry for each text in the array before it.
                    Call att_operaz({"2", "1", "4"}, {3, 2, 2}, {4, 1, 4}, {0}, New Object() {"2. The ten that you did not write before is now carried over (that is, you write it) in the tens column so you don’t forget that you must add it later.", "3. Now multiply the tens 1 x 3 = 3 and add the carry‑over, that is the ten written above, and write 4."}, {1, 2}, 5, 5, 1)

                End If
            ElseIf sotto_es > 1 Then

                ' In every later sub-step all nine arguments are 0, so no digits or texts are
                ' passed again.
                Call att_operaz(0, 0, 0, 0, 0, 0, 0, 0, 0)

            End If

        End If
    End Sub

    ''' <summary>
    ''' Same two-pass flow as esercizio01, for 45 x 3 = 135, where the tens step gives a two-digit
    ''' result.
    ''' </summary>
    Private Sub esercizio02()
        If ne = 1 Then

            If sotto_es = 1 Then
                Dim a = memorizza(, , , , , , , , , , , True)
                Dim b = memorizza(, , , , , , , , , , , , , True)

                If a = "inizio" Then
                    Call scarica_es()
                    Call p_cons8("Carry out this multiplication, following step by step the instructions that will appear on this panel. Press 'Enter' to begin.", 110, 14, 12, 8, True, spieg_operaz, 1)

                    ' The product has three digits, so this call passes 6 where esercizio01 passes
                    ' 5. The operands move one column right (columns 3 and 4), which leaves column
                    ' 2 free for the hundreds digit.
                    Call p_operaz(170, 150, 40, 40, 6, 5, {"4", "5", "x", "3", "="}, {3, 4, 5, 4, 5}, {2, 2, 2, 3, 3}, {2}, {4}, {4}, 20, 1)
                    Call att_niente()

                End If
            ElseIf sotto_es > 1 Then

                Call att_niente()

            End If
        ElseIf ne = 2 Then

            If sotto_es = 1 Then

                Dim a = memorizza(, , , , , , , , , , , True)
                If a = "inizio" Then

                    Call p_cons8("1. Multiply the units: that is 5x3=15, and write only the units digit, which is 5.", 90, 12, 12, 8, True, spieg_operaz, 1)


                    ' For 135: "5" at column 4 row 4 (5x3=15), carry "1" at column 3 row 1, then
                    ' "1" at column 2 and "3" at column 3 of row 4 (4x3+1=13). The hundreds digit
                    ' comes before the tens digit, matching "first 1 and then 3".
                    Call att_operaz({"5", "1", "1", "3"}, {4, 3, 2, 3}, {4, 1, 4, 4}, {0}, New Object() {"2. The ten that you did not write before is now carried over (that is, you write it) in the tens column so you don’t forget that you must add it later.", "3. Now multiply the tens 4 x 3 = 12 and add the carry‑over, that is the ten written above, and write 13 (first 1 and then 3)."}, {1, 2}, 6, 5, 1)

                End If
            ElseIf sotto_es > 1 Then

                Call att_operaz(0, 0, 0, 0, 0, 0, 0, 0, 0)

            End If

        End If

    End Sub


    ''' <summary>
    ''' Same two-pass flow as esercizio01, for 28 x 3 = 84 with a carry of 2 tens.
    ''' </summary>
    Private Sub esercizio03()

        If ne = 1 Then

            If sotto_es = 1 Then
                Dim a = memorizza(, , , , , , , , , , , True)
                Dim b = memorizza(, , , , , , , , , , , , , True)

                If a = "inizio" Then
                    Call scarica_es()
                    Call p_cons8("Perform the multiplication following the instructions. Press 'Enter' to begin.", 110, 14, 12, 8, True, spieg_operaz, 1)

                    Call p_operaz(170, 150, 40, 40, 5, 5, {"2", "8", "x", "3", "="}, {2, 3, 4, 3, 4}, {2, 2, 2, 3, 3}, {2}, {4}, {3}, 20, 1)
                    Call att_niente()

                End If


            ElseIf sotto_es > 1 Then

                Call att_niente()

            End If
        ElseIf ne = 2 Then

            If sotto_es = 1 Then

                Dim a = memorizza(, , , , , , , , , , , True)
                If a = "inizio" Then

                    Call p_cons8("1. Multiply the units: that is 8x3=24, and write only the units digit, which is 4.", 90, 12, 12, 8, True, spieg_operaz, 1)


                    ' For 84: "4" at column 3 row 4 (8x3=24), carry "2" at column 2 row 1, then
                    ' "8" at column 2 row 4 (2x3+2).
                    Call att_operaz({"4", "2", "8"}, {3, 2, 2}, {4, 1, 4}, {0}, New Object() {"2. The 2 tens that you did not write before are now carried over (that is, you write them) in the tens column so you don’t forget that you must add them later.", "3. Now multiply the tens 2 x 3 = 6 and add the carry‑over, that is the 2 tens written above, and write 8."}, {1, 2}, 5, 5, 1)

                End If
            ElseIf sotto_es > 1 Then

                Call att_operaz(0, 0, 0, 0, 0, 0, 0, 0, 0)

            End If

        End If

    End Sub
    ''' <summary>
    ''' Same two-pass flow as esercizio02, for 45 x 6 = 270, whose units digit is 0.
    ''' </summary>
    Private Sub esercizio04()
        If ne = 1 Then

            If sotto_es = 1 Then

                Dim a = memorizza(, , , , , , , , , , , True)
                Dim b = memorizza(, , , , , , , , , , , , , True)

                If a = "inizio" Then
                    Call scarica_es()
                    Call p_cons8("Carry out this multiplication, following step by step the instructions that will appear on this panel. Press 'Enter' to begin.", 110, 14, 12, 8, True, spieg_operaz, 1)

                    Call p_operaz(170, 150, 40, 40, 6, 5, {"4", "5", "x", "6", "="}, {3, 4, 5, 4, 5}, {2, 2, 2, 3, 3}, {2}, {4}, {4}, 20, 1)
                    Call att_niente()

                End If
            ElseIf sotto_es > 1 Then

                Call att_niente()

            End If
        ElseIf ne = 2 Then

            If sotto_es = 1 Then

                Dim a = memorizza(, , , , , , , , , , , True)
                If a = "inizio" Then

                    Call p_cons8("1. Multiply the units: that is 5x6=30, and write only the units digit, which is 0.", 90, 12, 12, 8, True, spieg_operaz, 1)


                    ' For 270: "0" at column 4 row 4 (5x6=30), carry "3" at column 3 row 1, then
                    ' "2" at column 2 and "7" at column 3 of row 4 (4x6+3=27).
                    Call att_operaz({"0", "3", "2", "7"}, {4, 3, 2, 3}, {4, 1, 4, 4}, {0}, New Object() {"2. The 3 tens that you did not write before are now carried over (that is, you write them) in the tens column so you don’t forget that you must add them later.", "3. Now multiply the tens 4 x 6 = 24 and add the carry‑over, that is the 3 tens written above, and write 27 (first 2 and then 7)."}, {1, 2}, 6, 5, 1)

                End If
            ElseIf sotto_es > 1 Then

                Call att_operaz(0, 0, 0, 0, 0, 0, 0, 0, 0)

            End If

        End If
    End Sub

    ''' <summary>
    ''' Gives four unguided problems, one for each value of ne from 1 to 4. This matches eserc(5) =
    ''' 4 in prep_int. Each ne pass draws its own problem and passes its own answer digits at once,
    ''' with no separate guided pass.
    ''' </summary>
    Private Sub esercizio05()
        If ne = 1 Or ne = 2 Or ne = 3 Or ne = 4 Then
            If sotto_es = 1 Then
                ' As in the guided exercises, everything below waits for memorizza to return
                ' "inizio".
                Dim a = memorizza(, , , , , , , , , , , True)
                Dim b = memorizza(, , , , , , , , , , , , , True)

                If a = "inizio" Then
                    Call scarica_es()
                    Dim c
                    ' Only the first problem states that the task repeats four times. Passes 2 to
                    ' 4 get the short prompt. Any ne from 1 to 4 sets c, so p_cons8 always
                    ' receives text here.
                    If ne = 1 Then
                        c = "Carry out this multiplication on your own without the help of explanations (same task for 4 times)."
                    End If
                    If ne > 1 Then
                        c = "Carry out this multiplication on your own."
                    End If
                    ' The fifth argument is 2 here, while the guided prompts pass 8.
                    Call p_cons8(c, 110, 14, 12, 2, True, spieg_operaz, 1)

                    Dim d
                    ' The operands for each ne are 25x6, 27x2, 34x7 and 24x8. The grid width of 6
                    ' below is used for all four, including 27x2, whose product has only two
                    ' digits.
                    If ne = 1 Then
                        d = {"2", "5", "x", "6", "="}
                    End If

                    If ne = 2 Then
                        d = {"2", "7", "x", "2", "="}
                    End If

                    If ne = 3 Then
                        d = {"3", "4", "x", "7", "="}
                    End If

                    If ne = 4 Then
                        d = {"2", "4", "x", "8", "="}
                    End If

                    Call p_operaz(170, 150, 40, 40, 6, 5, d, {3, 4, 5, 4, 5}, {2, 2, 2, 3, 3}, {2}, {4}, {4}, 20, 1)

                    Dim e
                    Dim f
                    Dim g
                    ' e, f and g are the digit, column and row arrays for att_operaz, and must
                    ' have equal lengths for the same ne. For example, ne 2 (27x2=54) has three
                    ' entries: "4" at column 4 row 4, carry "1" at column 3 row 1, "5" at column 3
                    ' row 4. It has no hundreds entry. ne 3 (34x7=238) gives "8", carry "2", then
                    ' "2" and "3".
                    If ne = 1 Then
                        e = {"0", "3", "1", "5"}
                    End If
                    If ne = 2 Then
                        e = {"4", "1", "5"}
                    End If
                    If ne = 3 Then
                        e = {"8", "2", "2", "3"}
                    End If
                    If ne = 4 Then
                        e = {"2", "3", "1", "9"}
                    End If

                    If ne = 1 Then
                        f = {4, 3, 2, 3}
                    End If
                    If ne = 2 Then
                        f = {4, 3, 3}
                    End If
                    If ne = 3 Then
                        f = {4, 3, 2, 3}
                    End If
                    If ne = 4 Then
                        f = {4, 3, 2, 3}
                    End If

                    If ne = 1 Then
                        g = {4, 1, 4, 4}
                    End If
                    If ne = 2 Then
                        g = {4, 1, 4}
                    End If
                    If ne = 3 Then
                        g = {4, 1, 4, 4}
                    End If
                    If ne = 4 Then
                        g = {4, 1, 4, 4}
                    End If

                    ' The explanation texts are passed with {0, 0} in the position where the
                    ' guided exercises pass {1, 2}.
                    Call att_operaz(e, f, g, {0}, New Object() {"2. The 3 tens that you did not write before are now carried over (that is, you write them) in the tens column so you don’t forget that you must add them later.", "3. Now multiply the tens 4 x 6 = 24 and add the carry‑over, that is the 3 tens written above, and write 27 (first 2 and then 7)."}, {0, 0}, 6, 5, 1)


                End If
            ElseIf sotto_es > 1 Then

                ' Later sub-steps pass all zeros, as in the guided exercises.
                Call att_operaz(0, 0, 0, 0, 0, 0, 0, 0, 0)

            End If

        End If
    End Sub

    ''' <summary>
    ''' Two-pass exercise for 17 x 3 = 51 in which the carry is kept in mind instead of written. The
    ''' ne 2 pass therefore expects no digit in row 1.
    ''' </summary>
    Private Sub esercizio06()
        If ne = 1 Then

            If sotto_es = 1 Then

                Dim a = memorizza(, , , , , , , , , , , True)
                Dim b = memorizza(, , , , , , , , , , , , , True)

                If a = "inizio" Then
                    Call scarica_es()
                    Call p_cons8("Carry out this multiplication without writing the carry‑over but memorizing it. Follow step by step the instructions that will appear on this panel. Press 'Enter' to begin.", 110, 14, 12, 8, True, spieg_operaz, 1)
                    Call p_operaz(170, 150, 40, 40, 5, 5, {"1", "7", "x", "3", "="}, {2, 3, 4, 3, 4}, {2, 2, 2, 3, 3}, {2}, {4}, {3}, 20, 1)
                    Call att_niente()

                End If

            ElseIf sotto_es > 1 Then

                Call att_niente()

            End If
        ElseIf ne = 2 Then

            If sotto_es = 1 Then

                Dim a = memorizza(, , , , , , , , , , , True)


                If a = "inizio" Then

                    ' The instruction tells the learner to remember the two tens. The next call's
                    ' data has no row-1 cell for them.
                    Call p_cons8("1. Multiply the units: that is 7 x 3 = 21, and write only the units digit, which is 1, and fix the two tens in your memory.", 90, 14, 12, 8, True, spieg_operaz, 1)


                    ' For 51 there are only two entries: "1" at column 3 row 4 (7x3=21) and "5" at
                    ' column 2 row 4 (1x3+2). There is one explanation text, the sixth argument is
                    ' {1}, and the last argument is the array {1} where the exercises with a
                    ' written carry pass the number 1.
                    Call att_operaz({"1", "5"}, {3, 2}, {4, 4}, {0}, New Object() {"3. Now multiply the tens 1 x 3 = 3 and add the carry‑over, that is the 2 tens you memorized, and write the result, which is 5."}, {1}, 5, 5, {1})

                End If

            ElseIf sotto_es > 1 Then

                Call att_operaz(0, 0, 0, 0, 0, 0, 0, 0, 0)


            End If
        End If
    End Sub
    ''' <summary>
    ''' Same memorized-carry flow as esercizio06, for 48 x 3 = 144. It uses the six-column grid
    ''' because the product has three digits.
    ''' </summary>
    Private Sub esercizio07()


        If ne = 1 Then

            If sotto_es = 1 Then
                Dim a = memorizza(, , , , , , , , , , , True)
                Dim b = memorizza(, , , , , , , , , , , , , True)

                If a = "inizio" Then
                    Call scarica_es()
                    Call p_cons8("Carry out this multiplication by memorizing the carry‑over. Follow the instructions. Press 'Enter' to begin.", 110, 14, 12, 8, True, spieg_operaz, 1)
                    Call p_operaz(170, 150, 40, 40, 6, 5, {"4", "8", "x", "3", "="}, {3, 4, 5, 4, 5}, {2, 2, 2, 3, 3}, {2}, {4}, {4}, 20, 1)
                    Call att_niente()

                End If


            ElseIf sotto_es > 1 Then

                Call att_niente()

            End If
        ElseIf ne = 2 Then

            If sotto_es = 1 Then

                Dim a = memorizza(, , , , , , , , , , , True)
                If a = "inizio" Then

                    Call p_cons8("1. Multiply the units: that is 8 x 3 = 24, and write only the units digit, which is 4, and fix the two tens in your memory.", 90, 14, 12, 8, True, spieg_operaz, 1)


                    ' For 144 the columns are {4, 2, 3}, all in row 4: "4" as units (8x3=24), then
                    ' "1" at column 2 and "4" at column 3 for 4x3+2=14. No carry cell is passed.
                    Call att_operaz({"4", "1", "4"}, {4, 2, 3}, {4, 4, 4}, {0}, New Object() {"3. Now multiply the tens 4 x 3 = 12 and add the carry‑over, that is the 2 tens you memorized, and write the result, which is 14."}, {1}, 6, 5, {1})

                End If

            ElseIf sotto_es > 1 Then

                Call att_operaz(0, 0, 0, 0, 0, 0, 0, 0, 0)


            End If
        End If


    End Sub
    ''' <summary>
    ''' Four unguided problems with a memorized carry, one for each ne from 1 to 4. This matches
    ''' eserc(8) = 4. The branching is the same as in esercizio05.
    ''' </summary>
    Private Sub esercizio08()


        If ne = 1 Or ne = 2 Or ne = 3 Or ne = 4 Then
            If sotto_es = 1 Then
                Dim a = memorizza(, , , , , , , , , , , True)
                Dim b = memorizza(, , , , , , , , , , , , , True)

                If a = "inizio" Then
                    Call scarica_es()
                    Dim c
                    If ne = 1 Then
                        c = "Carry out this multiplication on your own without the help of explanations, memorizing the carry‑over (same task for 4 times)."
                    End If
                    If ne > 1 Then
                        c = "Carry out this multiplication on your own."
                    End If
                    Call p_cons8(c, 110, 14, 12, 2, True, spieg_operaz, 1)

                    Dim d
                    ' The operands are 38x6, 26x2, 32x7 and 44x8, all drawn on the six-column
                    ' grid.
                    If ne = 1 Then
                        d = {"3", "8", "x", "6", "="}
                    End If

                    If ne = 2 Then
                        d = {"2", "6", "x", "2", "="}
                    End If

                    If ne = 3 Then
                        d = {"3", "2", "x", "7", "="}
                    End If

                    If ne = 4 Then
                        d = {"4", "4", "x", "8", "="}
                    End If

                    Call p_operaz(170, 150, 40, 40, 6, 5, d, {3, 4, 5, 4, 5}, {2, 2, 2, 3, 3}, {2}, {4}, {4}, 20, 1)

                    Dim e
                    Dim f
                    Dim g
                    ' The arrays hold no row-1 entries because the carry is not written. For ne 1
                    ' (38x6=228): "8" at column 4, then "2" at column 2 and "2" at column 3. For
                    ' ne 2 (26x2=52) there are only two entries: "2" at column 4 and "5" at column
                    ' 3.
                    If ne = 1 Then
                        e = {"8", "2", "2"}
                    End If
                    If ne = 2 Then
                        e = {"2", "5"}
                    End If
                    If ne = 3 Then
                        e = {"4", "2", "2"}
                    End If
                    If ne = 4 Then
                        e = {"2", "3", "5"}
                    End If

                    If ne = 1 Then
                        f = {4, 2, 3}
                    End If
                    If ne = 2 Then
                        f = {4, 3}
                    End If
                    If ne = 3 Then
                        f = {4, 2, 3}
                    End If
                    If ne = 4 Then
                        f = {4, 2, 3}
                    End If

                    If ne = 1 Then
                        g = {4, 4, 4}
                    End If
                    If ne = 2 Then
                        g = {4, 4}
                    End If

                    If ne = 3 Then
                        g = {4, 4, 4}
                    End If

                    If ne = 4 Then
                        g = {4, 4, 4}
                    End If


                    Call att_operaz(e, f, g, {0}, New Object() {"2. The 3 tens that you did not write before are now carried over (that is, you write them) in the tens column so you don’t forget that you must add them later.", "3. Now multiply the tens 4 x 6 = 24 and add the carry‑over, that is the 3 tens written above, and write 27 (first 2 and then 7)."}, {0, 0}, 6, 5, 1)


                End If
            ElseIf sotto_es > 1 Then

                Call att_operaz(0, 0, 0, 0, 0, 0, 0, 0, 0)

            End If

        End If
    End Sub

    ''' <summary>
    ''' Eight unguided problems, one for each ne from 1 to 8, matching eserc(9) = 8. The factors are
    ''' written on one line instead of in a column.
    ''' </summary>
    Private Sub esercizio09()
        If ne = 1 Or ne = 2 Or ne = 3 Or ne = 4 Or ne = 5 Or ne = 6 Or ne = 7 Or ne = 8 Then
            If sotto_es = 1 Then
                Dim a = memorizza(, , , , , , , , , , , True)
                Dim b = memorizza(, , , , , , , , , , , , , True)

                If a = "inizio" Then
                    Call scarica_es()
                    Dim c
                    If ne = 1 Then
                        ' Only ne 1 states that the task repeats 8 times. Every ne from 1 to 8
                        ' sets c.
                        c = "Carry out this operation with the terms placed on the same line (same task for 8 times)."
                    End If
                    If ne > 1 Then
                        c = "Carry out this multiplication."
                    End If
                    Call p_cons8(c, 110, 14, 12, 8, True, spieg_operaz, 1)

                    Dim d
                    ' The operands are 14x5, 27x2, 34x6, 38x3, 46x3, 24x5, 75x4 and 18x5.
                    If ne = 1 Then
                        d = {"1", "4", "x", "5", "="}
                    End If

                    If ne = 2 Then
                        d = {"2", "7", "x", "2", "="}
                    End If

                    If ne = 3 Then
                        d = {"3", "4", "x", "6", "="}
                    End If

                    If ne = 4 Then
                        d = {"3", "8", "x", "3", "="}
                    End If

                    If ne = 5 Then
                        d = {"4", "6", "x", "3", "="}
                    End If


                    If ne = 6 Then
                        d = {"2", "4", "x", "5", "="}
                    End If

                    If ne = 7 Then
                        d = {"7", "5", "x", "4", "="}
                    End If

                    If ne = 8 Then
                        d = {"1", "8", "x", "5", "="}
                    End If

                    ' Every symbol sits in row 2, in columns 3 to 7. The first argument drops to
                    ' 130 and the width rises to 7 to fit the one-line layout. The answer digits
                    ' go on row 3, not row 4 as in the column layout.
                    Call p_operaz(130, 150, 40, 40, 7, 5, d, {3, 4, 5, 6, 7}, {2, 2, 2, 2, 2}, {2}, {3}, {5}, 20, 1)

                    Dim e
                    Dim f
                    Dim g
                    ' The answers are read right to left from column 5, units first. For ne 1
                    ' (14x5=70): "0" at column 5 and "7" at column 4. For a three-digit product
                    ' the hundreds come before the tens. For ne 3 (34x6=204): "4" at column 5, "2"
                    ' at column 3, "0" at column 4.
                    If ne = 1 Then
                        e = {"0", "7"}
                    End If
                    If ne = 2 Then
                        e = {"4", "5"}
                    End If
                    If ne = 3 Then
                        e = {"4", "2", "0"}
                    End If
                    If ne = 4 Then
                        e = {"4", "1", "1"}
                    End If

                    If ne = 5 Then
                        e = {"8", "1", "3"}
                    End If

                    If ne = 6 Then
                        e = {"0", "1", "2"}
                    End If

                    If ne = 7 Then
                        e = {"0", "3", "0"}
                    End If

                    If ne = 8 Then
                        e = {"0", "9"}
                    End If


                    ' f holds two columns when the product has two digits (ne 1, 2 and 8) and
                    ' three columns otherwise. Its length must match e for the same ne.
                    If ne = 1 Then
                        f = {5, 4}
                    End If
                    If ne = 2 Then
                        f = {5, 4}
                    End If
                    If ne = 3 Then
                        f = {5, 3, 4}
                    End If

                    If ne = 4 Then
                        f = {5, 3, 4}
                    End If

                    If ne = 5 Then
                        f = {5, 3, 4}
                    End If


                    If ne = 6 Then
                        f = {5, 3, 4}
                    End If

                    If ne = 7 Then
                        f = {5, 3, 4}
                    End If

                    If ne = 8 Then
                        f = {5, 4}
                    End If


                    ' Every answer cell is in row 3, and each array's length matches the e and f
                    ' arrays chosen for the same ne.
                    If ne = 1 Then
                        g = {3, 3}
                    End If
                    If ne = 2 Then
                        g = {3, 3}
                    End If
                    If ne = 3 Then
                        g = {3, 3, 3}
                    End If

                    If ne = 4 Then
                        g = {3, 3, 3}
                    End If

                    If ne = 5 Then
                        g = {3, 3, 3}
                    End If


                    If ne = 6 Then
                        g = {3, 3, 3}
                    End If

                    If ne = 7 Then
                        g = {3, 3, 3}
                    End If

                    If ne = 8 Then
                        g = {3, 3}
                    End If

                    ' The width and height 7, 5 match the p_operaz call above.
                    Call att_operaz(e, f, g, {0}, New Object() {"2. The 3 tens that you did not write before are now carried over (that is, you write them) in the tens column so you don’t forget that you must add them later."}, {0, 0}, 7, 5, 1)


                End If
            ElseIf sotto_es > 1 Then

                Call att_operaz(0, 0, 0, 0, 0, 0, 0, 0, 0)

            End If

        End If
    End Sub


    ''' <summary>
    ''' These three routines have empty bodies. prep_int sets eserc(10) to eserc(12) to 0, and
    ''' ritorno's cases 10 to 12 call nothing.
    ''' </summary>
    Private Sub esercizio10()


    End Sub
    Private Sub esercizio11()


    End Sub
    Private Sub esercizio12()


    End Sub
    '---------------------------------------------------------

    '-------------------------------------------------

    Public Sub inizio()

        ' The visibility of the rit control picks the path. When it is hidden, p_schermo is
        ' called. When it is shown, n_intervento is reset to 0, scarica_tutto runs, and ritorno
        ' reopens the exercise selected by esercx.
        Dim a = My.Forms.MainForm.rit.Visible
        If a = False Then
            Call p_schermo()
        ElseIf a = True Then
            n_intervento = 0
            Call scarica_tutto()
            Call ritorno()
        End If
    End Sub



    Public Sub prep_int()
        ' Each entry equals the number of ne values that exercise handles: 2 for the guided pairs,
        ' 4 for 05 and 08, 8 for 09, and 0 for the empty 10 to 12.
        eserc(1) = 2
        eserc(2) = 2
        eserc(3) = 2
        eserc(4) = 2
        eserc(5) = 4
        eserc(6) = 2
        eserc(7) = 2
        eserc(8) = 4
        eserc(9) = 8
        eserc(10) = 0
        eserc(11) = 0
        eserc(12) = 0
        ' Exercise 9 is the last one with content, so ult_eserc is 9 while eserc runs up to index
        ' 12.
        ult_eserc = 9
        ' All position counters are reset to the first step of exercise 1 before prep_intervento
        ' runs.
        esercx = 1
        ne = 1
        sotto_es = 1
        sotto_sotto_es = 1
        numi = 0
        Call prep_intervento()
    End Sub

    Public Sub ritorno_int()

        Call ritorno()
    End Sub

    Private Sub ritorno()
        ' Shows how many exercises remain after the current one: 9 - 1 = 8 at the start and 9 - 9
        ' = 0 on the last exercise. Any esercx outside 1 to 12 still sets this text but matches no
        ' case below.
        My.Forms.MainForm.conta_es.text = ult_eserc - esercx
        Select Case esercx
            Case 1
                Call esercizio01()
            Case 2
                Call esercizio02()
            Case 3
                Call esercizio03()
            Case 4
                Call esercizio04()
            Case 5
                Call esercizio05()
            Case 6
                Call esercizio06()
            Case 7
                Call esercizio07()
            Case 8
                Call esercizio08()

            Case 9
                Call esercizio09()
            ' Exercises 10 to 12 have no case body, so selecting them updates conta_es and nothing
            ' else.
            Case 10
            Case 11
            Case 12
        End Select
    End Sub

End Module
