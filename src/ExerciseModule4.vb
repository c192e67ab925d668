''' <summary>
''' Sets up a short run of arithmetic exercises that link multiplication and division. ritorno reads
''' the shared counter esercx, writes how many exercises remain to MainForm.conta_es, and calls the
''' matching esercizioNN routine. Each routine branches on the shared ne and sotto_es values. Only
''' sub-step 1, when memorizza returns "inizio", draws the prompt and grid and registers the
''' expected answers; later sub-steps only call the checking routine again. prep_int must run first
''' to fill eserc, ult_eserc and the counters before prep_intervento. inizio and ritorno_int are the
''' public ways back into ritorno.
''' </summary>
Module ExerciseModule4

    ''' <summary>
    ''' The 16 division prompts in test are laid out on an 8 by 2 grid by calc_posx and calc_posy.
    ''' tx and num then register the expected quotient for each cell in the same order.
    ''' </summary>
    Private Sub esercizio01()
        If ne = 1 Then
            Select Case sotto_es
                Case 1
                    Dim stato = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                    Dim stato2 = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)
                    ' Only stato decides whether the layout is built, so the prompts and answers
                    ' are registered once, on the first pass of sub-step 1.
                    If stato = "inizio" Then
                        p_cons8("Carry out the following divisions.", 100, 18, 12, 9, True, spieg_scrivi_tab_t_3, 2)
                        Dim dis() = {200}
                        Dim altd() = {40}
                        Dim cx = calc_posx(50, 250, 8, 2)
                        Dim cy = calc_posy(120, 50, 8, 2)
                        Dim col() = {Color.Yellow}
                        Dim test() = {"6 : 2 = ", "8 : 2 = ", "12 : 2 = ", "6 : 3 = ", "12 : 3 = ", "15 : 3 = ", "8 : 4 = ", "12 : 4 = ", "10 : 5 = ", "15 : 5 = ", "24 : 6 = ", "36 : 6 = ", "14 : 7 = ", "21 : 7 = ", "24 : 8 = ", "40 : 8 = "}
                        p_t_7_bis(altd, dis, cx, cy, test, {18}, col)
                        Dim num() = {1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 12, 13, 14, 15, 16}
                        ' tx matches test position by position: cell 1, "6 : 2 = ", expects "3",
                        ' and cell 16, "40 : 8 = ", expects "5".
                        Dim tx() = {"3", "4", "6", "2", "4", "5", "2", "3", "2", "3", "4", "6", "2", "3", "3", "5"}
                        att_scrivi_tab_ucase_t_3(tx, num, tt, True)
                    End If
                Case Is > 1
                    ' Sub-steps after the first pass only all-zero arguments and register no new
                    ' answers.
                    att_scrivi_tab_ucase_t_3(0, 0, 0, 0)
            End Select
        End If
    End Sub

    Private Sub esercizio02()
        If ne = 1 Then
            Select Case sotto_es
                Case 1
                    Dim stato = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                    Dim stato2 = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)
                    If stato = "inizio" Then
                        p_cons8("Carry out the following operations.", 100, 18, 12, 9, True, spieg_scrivi_tab_t_3, 2)
                        Dim dis() = {200}
                        Dim altd() = {40}
                        Dim cx = calc_posx(50, 250, 4, 2)
                        Dim cy = calc_posy(120, 50, 4, 2)
                        Dim col() = {Color.Yellow}
                        ' Each multiplication is followed by the division that reverses it, so 4 x
                        ' 3 = 12 is paired with 12 : 3 = 4. The 8 prompts fill a 4 by 2 grid.
                        Dim test() = {"4 x 3 = ", "12 : 3 = ", "5 x 4 = ", "20 : 4 = ", "7 x 3 = ", "21 : 3 = ", "8 x 4 = ", "32 : 4 = "}
                        p_t_7_bis(altd, dis, cx, cy, test, {18}, col)
                        Dim num() = {1, 2, 3, 4, 5, 6, 7, 8}
                        Dim tx() = {"12", "4", "20", "5", "21", "7", "32", "8"}
                        att_scrivi_tab_ucase_t_3(tx, num, tt, True)
                    End If
                Case Is > 1
                    att_scrivi_tab_ucase_t_3(0, 0, 0, 0)
            End Select
        ElseIf ne = 2 Then
            Select Case sotto_es
                Case 1
                    Dim stato = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                    If stato = "inizio" Then
                        p_cons8("Each operation is made up of 3 terms, that is, 3 numbers. Observe the operations just completed and click on the statements that are true.", 100, 14, 12, 9, True, "", 2)
                        Dim test() As Object = {"The result of the multiplications is equal to the result of the divisions.", "The second term of the multiplications is equal to the second term of the divisions.", "The first term of the multiplications on the left is equal to the third term of the divisions on the right.", "The first term of the multiplications is equal to the first term of the divisions.", "The third term of the multiplications is equal to the first term of the divisions, that is, the result."}
                        p_c_6({48}, {470}, calc_posx(45, 180, 5, 1), calc_posy(320, 54, 5, 1), 10, test)
                        ' Statements 2, 3 and 5 are correct. For example, with 4 x 3 = 12 and 12 :
                        ' 3 = 4, the 3 is shared (statement 2), the 4 swaps ends (statement 3),
                        ' and 12 becomes the first term (statement 5).
                        att_risposte_c({2, 3, 5}, True)
                    End If
                Case Is > 1
                    att_risposte_c({2, 3, 5}, True)
            End Select
        End If
    End Sub

    Private Sub esercizio03()
        If ne = 1 Then
            Select Case sotto_es
                Case 1
                    Dim stato = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                    Dim stato2 = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)
                    If stato = "inizio" Then
                        p_cons8("Put the result of the multiplications, and then—remembering that the result of the multiplication becomes the first term of the division—write the divisions in the right column by yourself, just as in the previous exercise (look at the example in the first row, which is already completed).", 110, 12, 12, 9, True, spieg_scrivi_tab_t_3, 2)
                        Dim dis() = {200}
                        Dim altd() = {40}
                        Dim cx = calc_posx(50, 250, 8, 2)
                        Dim cy = calc_posy(130, 50, 8, 2)
                        Dim col() = {Color.Yellow}
                        ' Row 1 is filled in as a worked example. Each empty string is a cell
                        ' where the whole division is written.
                        Dim test() = {"5 x 3 = 15 ", "15 : 3 = 5 ", "6 x 4 = ", "", "4 x 2 = ", "", "6 x 3 = ", "", "7 x 4 = ", "", "9 x 3 = ", "", "6 x 6 = ", "", "8 x 4 = ", ""}
                        p_t_7_bis(altd, dis, cx, cy, test, {18}, col)
                        ' Numbering starts at 3 because cells 1 and 2 hold the finished example
                        ' row. That leaves 14 cells: a product and a division for each of the
                        ' other 7 rows.
                        Dim num() = {3, 4, 5, 6, 7, 8, 9, 10, 11, 12, 13, 14, 15, 16}
                        ' Expected divisions are written without spaces, such as "24:4=6" for the
                        ' row "6 x 4 = ".
                        Dim tx() = {"24", "24:4=6", "8", "8:2=4", "18", "18:3=6", "28", "28:4=7", "27", "27:3=9", "36", "36:6=6", "32", "32:4=8"}
                        att_scrivi_tab_ucase_t_3(tx, num, tt, True)
                    End If
                Case Is > 1
                    att_scrivi_tab_ucase_t_3(0, 0, 0, 0)
            End Select
        End If

    End Sub

    ''' <summary>
    ''' ritorno calls this when esercx is 8. Its body is empty, so nothing is drawn; the same holds
    ''' for 09 through 12.
    ''' </summary>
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
    ''' If rit is hidden, p_schermo runs and Exit Sub stops the second check from running even if
    ''' p_schermo shows rit. Otherwise n_intervento is reset, scarica_tutto runs, and ritorno
    ''' redraws the current exercise.
    ''' </summary>
    Sub inizio()
        If MainForm.rit.Visible = False Then
            p_schermo()
            Exit Sub
        End If
        If MainForm.rit.Visible = True Then
            n_intervento = 0
            scarica_tutto()
            ritorno()
        End If
    End Sub

    ''' <summary>
    ''' eserc(1) to eserc(3) hold 1, 2 and 1, which is how many ne phases esercizio01, 02 and 03
    ''' handle; the rest are 0. All counters are set before prep_intervento is called.
    ''' </summary>
    Sub prep_int()
        eserc(1) = 1
        eserc(2) = 2
        eserc(3) = 1
        eserc(4) = 0
        eserc(5) = 0
        eserc(6) = 0
        eserc(7) = 0
        eserc(8) = 0
        eserc(9) = 0
        eserc(10) = 0
        eserc(11) = 0
        eserc(12) = 0
        ult_eserc = 3
        esercx = 1
        ne = 1
        sotto_es = 1
        sotto_sotto_es = 1
        numi = 0
        prep_intervento()
    End Sub

    ''' <summary>
    ''' Public entry point to the private ritorno.
    ''' </summary>
    Sub ritorno_int()
        ritorno()
    End Sub


    Private Sub ritorno()
        ' Shows how many exercises come after this one: with ult_eserc 3, esercx 1 shows 2 and
        ' esercx 3 shows 0.
        MainForm.conta_es.text = ult_eserc - esercx
        Select Case esercx
            Case 1
                esercizio01()
            Case 2
                esercizio02()
            Case 3
                esercizio03()
            ' Cases 4 to 7 have empty branches, so these values call no exercise routine.
            Case 4
            Case 5
            Case 6
            Case 7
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
