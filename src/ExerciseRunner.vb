Module ExerciseRunner
    ''' <summary>
    ''' Exercise 1: from an array to its multiplication. An array of pictures in rows and columns;
    ''' the pupil writes the rows, the pictures in each row and the multiplication, rows first
    ''' (3 rows of 4 pictures are "3x4=12").
    ''' </summary>
    Private Sub esercizio01()
        ' Only variants 1 to 3 exist, matching eserc(1) = 3 in prep_int.
        If ne <> 1 And ne <> 2 And ne <> 3 Then Exit Sub
        Select Case sotto_es
            Case 1
                If memorizza(, , , , , , , , , , , True) = "inizio" Then
                    scarica_es()
                    Dim tx
                    If ne = 1 Then tx = "These pictures are arranged in an ARRAY: rows of the same length, one under the other. To know how many they are, count the rows and the pictures in one row, then multiply: 2 rows of 3 pictures are 2x3=6. Complete the cards."
                    If ne > 1 Then tx = "Same work: count the rows and the pictures in each row, then write the multiplication."
                    p_cons8(tx, 120, 12, 12, 9, True, spieg_scrivi_tab_t_3, 3)

                    ' Rows and pictures in a row; the answers below are built from the same two
                    ' numbers: 3 rows of 4 give "3", "4" and "3x4=12".
                    Dim x_r = Choose(ne, 3, 2, 4)
                    Dim x_c_s = Choose(ne, 4, 6, 5)
                    Dim x_c = Choose(ne, 28, 29, 28)
                    ' A board of 5 rows of 7 cells of 50, its bottom-left corner at (50, 530).
                    p_schier(50, 530, 50, 50, 5, 7, x_r, x_c_s, mag_imm_picturebox(x_c), 1, Color.BlueViolet, Brushes.Black, x_c, 10, 8)

                    ' Three cards one under the other above the board: each answer is typed after
                    ' its card's words.
                    Dim x_col_r = calc_posx(40, 0, 3, 1)
                    Dim x_righe_r = calc_posy(130, 45, 3, 1)
                    Dim x_colori = New Color() {Color.Yellow}
                    Dim sol = New String() {"How many rows are there?  ", "How many pictures are in each row?  ", "Write the multiplication:  "}
                    p_t_7({40}, {400}, x_col_r, x_righe_r, sol, 14, x_colori)

                    Dim sol_s = New String() {x_r, x_c_s, x_r & "x" & x_c_s & "=" & x_r * x_c_s}
                    att_scrivi_tab_ucase_t_3(sol_s, New Integer() {1, 2, 3}, tt, True)
                End If

            ' Every sub-step after the first checks the answers instead of rebuilding the cards.
            Case Is > 1
                att_scrivi_tab_ucase_t_3(0, 0, 0, 0)
        End Select
    End Sub

    ''' <summary>
    ''' Exercise 2: from a multiplication to its array. Three arrays, A, B and C; the pupil writes
    ''' the letter of the one the multiplication describes (rows x pictures in a row).
    ''' </summary>
    Private Sub esercizio02()
        If ne <> 1 And ne <> 2 Then Exit Sub
        Select Case sotto_es
            Case 1
                If memorizza(, , , , , , , , , , , True) = "inizio" Then
                    scarica_es()
                    Dim tx
                    If ne = 1 Then tx = "Now the other way round: a multiplication tells how an array is made. In 3x4=12 the first number is the rows, the second the pictures in each row. Find the array of the multiplication and write its letter."
                    If ne > 1 Then tx = "Same work: find the array of the multiplication and write its letter."
                    p_cons8(tx, 120, 12, 12, 9, True, spieg_scrivi_tab_t_3, 3)

                    ' Rows and pictures in a row of arrays A, B and C; the three products differ,
                    ' so only one array fits the multiplication asked, whichever way it is read.
                    Dim righe = If(ne = 1, New Integer() {4, 2, 3}, New Integer() {3, 2, 5})
                    Dim colonne = If(ne = 1, New Integer() {4, 5, 3}, New Integer() {5, 3, 4})
                    ' The array asked: B (2 rows of 5) for ne 1, C (5 rows of 4) for ne 2.
                    Dim giusto = Choose(ne, 1, 2)
                    Dim x_col = calc_posx(25, 180, 1, 3)
                    For a = 0 To 2
                        ' Boards of 5 rows of 5 cells of 32, their bottom at 420.
                        p_schier(x_col(a), 420, 32, 32, 5, 5, righe(a), colonne(a), mag_imm_picturebox(28), 0.7, Color.BlueViolet, Brushes.Black, 28, 10, 7)
                    Next

                    ' Card 1 the question, cards 2 to 4 the letters under the boards.
                    Dim domanda = "Which array shows the multiplication " & righe(giusto) & "x" & colonne(giusto) & "=" & righe(giusto) * colonne(giusto) & "?  Write its letter:  "
                    p_t_7({70}, {520}, {20}, {140}, {domanda}, 14, New Color() {Color.Yellow})
                    p_t_7({35}, {40}, calc_posx(85, 180, 1, 3), calc_posy(425, 0, 1, 3), {"A", "B", "C"}, 16, New Color() {Color.Cyan})

                    Dim sol_s = New String() {Chr(Asc("A") + giusto)}
                    att_scrivi_tab_ucase_t_3(sol_s, New Integer() {1}, tt, True)
                End If

            Case Is > 1
                att_scrivi_tab_ucase_t_3(0, 0, 0, 0)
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
    ''' Opens the lesson: 3 arrays to read in exercise 1, 2 multiplications to find in exercise 2.
    ''' </summary>
    Public Sub prep_int()
        eserc(1) = 3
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
