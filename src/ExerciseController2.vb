Module ExerciseController2
    ''' <summary>
    ''' Exercise 1: the distributive property step by step. The first factor is split into tens and
    ''' units, each part multiplied, the products added: 16 x 4 = 10 x 4 + 6 x 4 = 40 + 24 = 64.
    ''' </summary>
    Private Sub esercizio01()
        ' Only variants 1 to 3 exist, matching eserc(1) = 3 in prep_int.
        If ne <> 1 And ne <> 2 And ne <> 3 Then Exit Sub
        Select Case sotto_es
            Case 1
                If memorizza(, , , , , , , , , , , True) = "inizio" Then
                    scarica_es()
                    Dim tx
                    If ne = 1 Then tx = "The DISTRIBUTIVE PROPERTY: to multiply a sum by a number, you can multiply each addend by the number and then add the products. So 12 x 3 = (10 + 2) x 3 = 10 x 3 + 2 x 3. Complete the cards."
                    If ne > 1 Then tx = "Same work: multiply the tens and the units by the number, then add the products."
                    p_cons8(tx, 120, 12, 12, 1, True, spieg_scrivi_tab_mezzo_t_6, 1)

                    ' The tens, the units and the second factor; the cards and the answers are built
                    ' from them: 10, 6 and 4 give 16 x 4, then 40, 24 and 64.
                    Dim dec = Choose(ne, 10, 20, 30)
                    Dim uni = Choose(ne, 6, 3, 5)
                    Dim f2 = Choose(ne, 4, 3, 2)
                    Dim n = dec + uni
                    Dim t2 = New String() {n & " x " & f2 & " = (" & dec & " + " & uni & ") x " & f2,
                        dec & " x " & f2 & " = ..",
                        uni & " x " & f2 & " = ..",
                        n & " x " & f2 & " = " & dec & " x " & f2 & " + " & uni & " x " & f2 & " = .."}
                    p_t_7_bis({40}, {450}, calc_posx(40, 0, 4, 1), calc_posy(150, 55, 4, 1), t2, {18}, New Color() {Color.Yellow})
                    ' The first card is the split, given.
                    tt(1).BackColor = Color.Cyan

                    ' Each answer takes the place of the dots at the end of its card.
                    Dim t7 = New String() {dec * f2, uni * f2, n * f2}
                    Dim t8() = {2, 3, 4}
                    Dim testo() = {"", "", ""}
                    Dim tf() = {2, 2, 2}
                    att_scrivi_tab_mezzo_t_6(t7, t8, tt, testo, tf, True)
                End If

            ' Every sub-step after the first checks the answers instead of rebuilding the cards.
            Case Is > 1
                att_scrivi_tab_mezzo_t_6(0, 0, 0, 0, 0, 0)
        End Select
    End Sub

    ''' <summary>
    ''' Exercise 2: the property on one line. After a worked example, the pupil writes each
    ''' multiplication as the sum of its two products and the result ("60 + 8 = 68").
    ''' </summary>
    Private Sub esercizio02()
        If ne <> 1 Then Exit Sub
        Select Case sotto_es
            Case 1
                If memorizza(, , , , , , , , , , , True) = "inizio" Then
                    scarica_es()
                    Dim tx = "Look at the first card: the multiplication has become an addition of two products, all on one line. Do the same in the other cards: write the addition and its result."
                    p_cons8(tx, 120, 14, 12, 1, True, spieg_scrivi_tab_t_3, 1)

                    ' Tens, units and second factor of the four multiplications to complete.
                    Dim dec = New Integer() {30, 10, 40, 20}
                    Dim uni = New Integer() {4, 7, 3, 6}
                    Dim f2 = New Integer() {2, 5, 3, 4}
                    ' Card 1 is the worked example; cards 2 to 5 are completed in order.
                    Dim t2(4) As String
                    t2(0) = "25 x 3 = (20 + 5) x 3 = 60 + 15 = 75"
                    Dim t5(3) As String
                    For a = 0 To 3
                        t2(a + 1) = dec(a) + uni(a) & " x " & f2(a) & " = (" & dec(a) & " + " & uni(a) & ") x " & f2(a) & " = "
                        t5(a) = dec(a) * f2(a) & " + " & uni(a) * f2(a) & " = " & (dec(a) + uni(a)) * f2(a)
                    Next
                    p_t_7_bis({40}, {450}, calc_posx(40, 0, 5, 1), calc_posy(150, 55, 5, 1), t2, {18}, New Color() {Color.Yellow})
                    tt(1).BackColor = Color.Cyan

                    Dim t4() = {2, 3, 4, 5}
                    Dim t() = {"", "", "", ""}
                    Dim tf(3) As Integer
                    att_scrivi_tab_mezzo_t_6(t5, t4, tt, t, tf, True)
                End If

            Case Is > 1
                att_scrivi_tab_mezzo_t_6(0, 0, 0, 0, 0, 0)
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
    ''' Opens the lesson: 3 multiplications worked step by step in exercise 1, one card of four on
    ''' one line in exercise 2.
    ''' </summary>
    Public Sub prep_int()
        eserc(1) = 3
        eserc(2) = 1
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

        ' The last exercise with a non-zero count.
        ult_eserc = 2

        esercx = 1
        ne = 1
        sotto_es = 1
        sotto_sotto_es = 1

        numi = 0

        prep_intervento()
    End Sub

    ''' <summary>
    ''' Hands the pupil's action to the open exercise.
    ''' </summary>
    Public Sub ritorno_int()
        ritorno()
    End Sub

    Private Sub ritorno()
        ' The exercises left after the current one.
        MainForm.conta_es.text = ult_eserc - esercx
        Select Case esercx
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
