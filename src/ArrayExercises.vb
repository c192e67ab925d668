''' <summary>
''' Builds a run of multiplication exercises on arrays and on the commutative and associative
''' properties, and sends control to the current one. prep_int sets the number of variants per
''' exercise in eserc, the last exercise in ult_eserc, and the starting values of esercx, ne and the
''' sub-step counters, then calls prep_intervento. ritorno, reached through inizio or ritorno_int,
''' shows how many exercises remain and calls the esercizio routine picked by esercx. In its first
''' sub-step, each exercise with content draws its text and cells once, when memorizza answers
''' "inizio", and then passes the expected answers to an att_scrivi_tab routine; later sub-steps
''' call that routine again with zeros.
''' </summary>
Module ArrayExercises
    Private Sub esercizio01()
        ' Only variants 1 to 4 have content, which matches eserc(1) = 4 in prep_int; any other
        ' value leaves the screen unchanged.
        If ne <> 1 And ne <> 2 And ne <> 3 And ne <> 4 Then Exit Sub
        Select Case sotto_es
            Case 1
                ' The layout is built only when memorizza returns "inizio"; any other result skips
                ' the whole block, so nothing is drawn twice in the same step.
                If memorizza(, , , , , , , , , , , True) = "inizio" Then
                    scarica_es()
                    Dim tx
                    ' Variant 1 gets the full explanation, and variants 2 and up get a short
                    ' prompt.
                    If ne = 1 Then tx = "To calculate the number of elements in this arrangement, I can proceed in two ways: count the elements in one row and then multiply by the number of rows, or count the elements in one column and multiply by the number of columns. One method has been used in the card; you use the other."
                    If ne >= 2 Then tx = "Complete the card using the other method."
                    Dim x_testo = spieg_scrivi_tab_t_3
                    ' The explanation panel appears only for variants 1 and 2; variants 3 and 4
                    ' start directly with the array.
                    If ne < 3 Then p_cons8(tx, 120, 12, 12, 9, True, x_testo, 3)

                    Dim x_img
                    ' The picture index here and x_c below must hold the same number for each
                    ' variant (28, 29, 202, 203).
                    If ne = 1 Then x_img = mag_imm_picturebox(28)
                    If ne = 2 Then x_img = mag_imm_picturebox(29)
                    If ne = 3 Then x_img = mag_imm_picturebox(202)
                    If ne = 4 Then x_img = mag_imm_picturebox(203)

                    Dim x_c
                    If ne = 1 Then x_c = 28
                    If ne = 2 Then x_c = 29
                    If ne = 3 Then x_c = 202
                    If ne = 4 Then x_c = 203

                    ' Choose counts from 1 on ne, so these two values are the two factors in sol.
                    ' For example, ne = 3 gives 2 and 8, which is "2x8=16".
                    Dim x_r = Choose(ne, 3, 5, 2, 4)
                    Dim x_c_s = Choose(ne, 5, 4, 8, 7)
                    Dim x_dc = Choose(ne, 1.2, 1.2, 0.2, 0.2)
                    p_schier(50, 550, 60, 60, 6, 8, x_r, x_c_s, x_img, x_dc, Color.BlueViolet, Brushes.Black, x_c, 10, 8)

                    Dim x_riga_txt = New Integer() {140}
                    Dim x_col_txt = New Integer() {40}
                    Dim x_col_r = New Integer() {100, 250}
                    Dim x_righe_r = New Integer() {130}

                    Dim x_colori = New Color() {Color.Cyan, Color.Yellow}

                    Dim sol As String()
                    ' The first entry is the card already worked by one method, and the empty
                    ' second entry is the cell the pupil fills in.
                    If ne = 1 Then sol = {"3x5=15", ""}
                    If ne = 2 Then sol = {"5x4=20", ""}
                    If ne = 3 Then sol = {"2x8=16", ""}
                    If ne = 4 Then sol = {"4x7=28", ""}
                    Dim x_ca = 20
                    p_t_7(x_col_txt, x_riga_txt, x_col_r, x_righe_r, sol, x_ca, x_colori)

                    ' ris = 2 points at that empty second cell, and sol_s holds the same product
                    ' with its factors swapped as the expected answer.
                    Dim ris = New Integer() {2}
                    Dim sol_s As String()
                    If ne = 1 Then sol_s = {"5x3=15"}
                    If ne = 2 Then sol_s = {"4x5=20"}
                    If ne = 3 Then sol_s = {"8x2=16"}
                    If ne = 4 Then sol_s = {"7x4=28"}
                    att_scrivi_tab_t_3(sol_s, ris, tt, True)
                End If

            ' After the first sub-step, the checker is called again with zeros and nothing is
            ' redrawn.
            Case Is > 1
                att_scrivi_tab_t_3(0, 0, 0, 0)
        End Select
    End Sub

    Private Sub esercizio02()
        If ne <> 1 Then Exit Sub
        Select Case sotto_es
            Case 1
                If memorizza(, , , , , , , , , , , True) = "inizio" Then
                    scarica_es()

                    Dim tx = "We have seen that to calculate the number of elements in an arrangement you can proceed in two ways; this means that in multiplication the factors — that is, the numbers — can switch places. This property is called the COMMUTATIVE PROPERTY. Apply the property to these multiplications and answer the questions in the cards at the bottom."
                    Dim x_testo = spieg_scrivi_tab_t_3
                    p_cons8(tx, 140, 12, 12, 9, True, x_testo, 1)

                    Dim x_riga_txt = New Integer() {150}
                    Dim x_col_txt = New Integer() {40}
                    Dim x_col_r = calc_posx(100, 200, 4, 2)
                    Dim x_righe_r = calc_posy(150, 60, 4, 2)
                    Dim x_colori = New Color() {Color.Yellow}
                    ' Cells come in left and right pairs; the empty ones at positions 4, 6 and 8
                    ' are where the swapped product goes.
                    Dim sol = New String() {"5x3=15", "3x5=15", "3x8=24", "", "10x3=30", "", "6x8=48", ""}
                    Dim x_ca = 20
                    p_t_7(x_col_txt, x_riga_txt, x_col_r, x_righe_r, sol, x_ca, x_colori)


                    ' This second call adds the two question cards, and their numbering continues
                    ' from the first table as cells 9 and 10.
                    x_riga_txt = New Integer() {530}
                    x_col_txt = New Integer() {60}
                    x_col_r = calc_posx(15, 200, 2, 1)
                    x_righe_r = calc_posy(400, 70, 2, 1)
                    x_colori = New Color() {Color.Yellow}
                    sol = New String() {"When the factors (the numbers) switch places, does the result change?  ", "What is the name of the property I applied to these multiplications?  "}
                    x_ca = 14
                    p_t_7(x_col_txt, x_riga_txt, x_col_r, x_righe_r, sol, x_ca, x_colori)

                    ' These positions are the three blank products and the two questions; "No" and
                    ' "commutative" answer cells 9 and 10.
                    Dim colonne_r = New Integer() {4, 6, 8, 9, 10}
                    Dim sol_s = New String() {"8x3=24", "3x10=30", "8x6=48", "No", "commutative"}
                    att_scrivi_tab_ucase_t_3(sol_s, colonne_r, tt, True)
                End If

            Case Is > 1
                att_scrivi_tab_ucase_t_3(0, 0, 0, 0)
        End Select
    End Sub

    Private Sub esercizio03()
        If ne <> 1 Then Exit Sub
        Select Case sotto_es
            Case 1
                If memorizza(, , , , , , , , , , , True) = "inizio" Then
                    scarica_es()

                    Dim tx = "The multiplications in the column on the right have the same numbers as those on the left, but they are grouped in a different way: the ASSOCIATIVE PROPERTY says that when you group the numbers of a multiplication differently, the result does not change. Solve these multiplications by looking at the completed example and answer the two questions at the bottom."
                    Dim x_testo = spieg_scrivi_tab_t_3
                    p_cons8(tx, 140, 12, 12, 9, True, x_testo, 1)

                    Dim x_riga_txt = New Integer() {250}
                    Dim x_col_txt = New Integer() {40}
                    Dim x_col_r = calc_posx(10, 300, 4, 2)
                    Dim x_righe_r = calc_posy(150, 60, 4, 2)
                    Dim x_colori = New Color() {Color.Yellow}
                    ' The first pair is a completed example that shows the middle step. Each later
                    ' cell expects the inner product and then the result, for example "(3x3)x2="
                    ' expects "9x2=18".
                    Dim sol = New String() {"(3x2)x4=6x4=24", "3x(2x4)=3x8=24", "(3x3)x2=", "3x(3x2)=", "(2x2)x5=", "2x(2x5)=", "(4x2)x5=", "4x(2x5)="}
                    Dim x_ca = 20
                    p_t_7(x_col_txt, x_riga_txt, x_col_r, x_righe_r, sol, x_ca, x_colori)


                    x_riga_txt = New Integer() {530}
                    x_col_txt = New Integer() {60}
                    x_col_r = calc_posx(15, 200, 2, 1)
                    x_righe_r = calc_posy(400, 70, 2, 1)
                    x_colori = New Color() {Color.Yellow}
                    sol = New String() {"When the numbers are grouped differently, does the result change?  ", "What is the name of the property I applied to these multiplications?   "}
                    x_ca = 14
                    p_t_7(x_col_txt, x_riga_txt, x_col_r, x_righe_r, sol, x_ca, x_colori)

                    ' Cells 1 and 2 are the example and are not checked; cells 3 to 8 are the
                    ' exercises and 9 and 10 the questions.
                    Dim colonne_r = New Integer() {3, 4, 5, 6, 7, 8, 9, 10}
                    Dim sol_s = New String() {"9x2=18", "3x6=18", "4x5=20", "2x10=20", "8x5=40", "4x10=40", "No", "Associative"}
                    att_scrivi_tab_ucase_t_3(sol_s, colonne_r, tt, True)
                End If

            Case Is > 1
                att_scrivi_tab_ucase_t_3(0, 0, 0, 0)
        End Select
    End Sub

    Private Sub esercizio04()
        If ne <> 1 Then Exit Sub
        Select Case sotto_es
            Case 1
                If memorizza(, , , , , , , , , , , True) = "inizio" Then
                    scarica_es()
                    Dim tx = "The multiplications in the column on the right have the same numbers as those on the left, but they are grouped in a different way; solve them and answer the final question."
                    Dim x_testo = spieg_scrivi_tab_t_3
                    p_cons8(tx, 120, 14, 12, 9, True, x_testo, 1)

                    Dim x_riga_txt = New Integer() {250}
                    Dim x_col_txt = New Integer() {40}
                    ' Six rows of two cells give twelve multiplications, with the grouping on the
                    ' left and on the right of each row.
                    Dim x_col_r = calc_posx(10, 300, 6, 2)
                    Dim x_righe_r = calc_posy(150, 60, 6, 2)
                    Dim x_colori = New Color() {Color.Yellow}
                    Dim sol = New String() {"(5x4)x4=", "5x(4x4)=",
                        "3x(4x5)=", "(3x4)x5=",
                        "(5x6)x3=", "5x(6x3)=",
                        "(3x3)x4=", "3x(3x4)=",
                        "(5x2)x8=", "5x(2x8)=",
                        "9x(5x2)=", "(9x5)x2="}
                    Dim x_ca = 16
                    p_t_7(x_col_txt, x_riga_txt, x_col_r, x_righe_r, sol, x_ca, x_colori)

                    x_riga_txt = New Integer() {530}
                    x_col_txt = New Integer() {60}
                    x_col_r = calc_posx(15, 180, 1, 1)
                    x_righe_r = calc_posy(530, 70, 1, 1)
                    x_colori = New Color() {Color.Yellow}
                    ' This single question card becomes cell 13, after the twelve multiplications.
                    sol = New String() {"Are the multiplications in the right column or in the left column easier? The ones in "}
                    x_ca = 14
                    p_t_7(x_col_txt, x_riga_txt, x_col_r, x_righe_r, sol, x_ca, x_colori)

                    ' Every one of the thirteen cells is checked. Each answer gives the grouped
                    ' product first, for example "(5x4)x4=" expects "20x4=80".
                    Dim colonne_r = New Integer() {1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 12, 13}
                    Dim sol_s = New String() {"20x4=80", "5x16=80", "3x20=60", "12x5=60",
                        "30x3=90", "5x18=90", "9x4=36", "3x12=36",
                        "10x8=80", "5x16=80", "9x10=90", "45x2=90", "left"}

                    att_scrivi_tab_ucase_t_3(sol_s, colonne_r, tt, True)
                End If

            Case Is > 1
                att_scrivi_tab_ucase_t_3(0, 0, 0, 0)
        End Select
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

    Public Sub inizio()
        ' While MainForm.rit is hidden, the screen is prepared with p_schermo. Otherwise
        ' n_intervento is reset, everything is cleared and the current exercise is rebuilt through
        ' ritorno.
        Select Case MainForm.rit.Visible
            Case False : p_schermo()
            Case True : n_intervento = 0 : scarica_tutto() : ritorno()
        End Select
    End Sub

    Public Sub prep_int()
        ' Each value matches how many ne values that exercise accepts: 4 for the first one, 1 for
        ' exercises 2 to 4 (which exit unless ne = 1), and 0 for the empty ones.
        eserc(1) = 4
        eserc(2) = 1
        eserc(3) = 1
        eserc(4) = 1
        eserc(5) = 0
        eserc(6) = 0
        eserc(7) = 0
        eserc(8) = 0
        eserc(9) = 0
        eserc(10) = 0
        eserc(11) = 0
        eserc(12) = 0

        ' The remaining count in ritorno is measured against this value, so it must equal the last
        ' exercise that has content.
        ult_eserc = 4

        esercx = 1
        ne = 1
        sotto_es = 1
        sotto_sotto_es = 1

        numi = 0

        ' prep_intervento is called only after all the counters above are set.
        prep_intervento()
    End Sub

    Public Sub ritorno_int()
        ritorno()
    End Sub

    Private Sub ritorno()
        ' The label shows exercises still ahead: with ult_eserc = 4, it shows 3 at exercise 1 and
        ' 0 at exercise 4.
        MainForm.conta_es.text = ult_eserc - esercx
        ' Values of esercx outside 1 to 12 match no case, so nothing is drawn.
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
