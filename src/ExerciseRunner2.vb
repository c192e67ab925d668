''' <summary>
''' Runs a series of bar-chart exercises, step by step. ritorno picks one of twelve esercizio
''' routines from esercx, and each routine branches on ne (the step) and sotto_es (the sub-step). A
''' step's screen is built only when memorizza returns "inizio"; when sotto_es is above 1, the
''' step's att_ routine is called with zeros instead. prep_int loads eserc with 1, 6, 6 and then
''' zeros, which matches the ne cases that esercizio01 to esercizio03 handle, and resets the
''' counters before prep_intervento. inizio either calls p_schermo or re-enters the current exercise
''' through ritorno.
''' </summary>
Module ExerciseRunner2

    ''' <summary>
    ''' Single-step exercise: shows a finished chart of five team columns and four questions, then
    ''' hands the expected answers to att_scrivi_tab_ucase_t_3.
    ''' </summary>
    Private Sub esercizio01()
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        Dim uno1, uno2 As Object
                        ' The page is built only when memorizza, called with its twelfth argument
                        ' True, returns "inizio"; any other result leaves the step's screen
                        ' untouched.
                        uno1 = memorizza(, , , , , , , , , , , True)
                        uno2 = memorizza(, , , , , , , , , , , , , True)
                        If uno1 = "inizio" Then
                            ' spiegazione
                            p_cons8("In class 3A a survey was carried out to find out which football teams are the pupils" & ChrW(8217) & " favourites. The results have been represented with this bar chart. Look carefully at the chart and answer the questions.", 100, 12, 12, 9, True, spieg_scrivi_tab_t_3, 3)
                            ' scrivi nomi e valori del grafico
                            Dim p6, p7, p8, p9, p10, p_graf_8, p_graf_9, p_graf_10, p_graf_11, p_graf_12, p_graf_13, p_graf_18, p_graf_19, p_graf_20, p_graf_21, p_graf_22 As Object
                            ' The five colours are passed to p_graf in this order, so Juventus is
                            ' LawnGreen and Chievo is Red; exercise 2's prompt relies on Juventus
                            ' being the green column.
                            p6 = Color.LawnGreen
                            p7 = Color.Magenta
                            p8 = Color.Cyan
                            p9 = Color.Yellow
                            p10 = Color.Red

                            p_graf_8 = 90
                            p_graf_9 = 50
                            ' Column heights in the same order as the team names: Juventus 7,
                            ' Milan 6, Roma 3, Lazio 2, Chievo 5. The expected answers below are
                            ' read from these figures.
                            p_graf_10 = New Integer() {7, 6, 3, 2, 5}
                            p_graf_11 = 50
                            p_graf_12 = 400
                            p_graf_13 = 7
                            p_graf_18 = 40
                            p_graf_19 = 0
                            p_graf_20 = 1
                            p_graf_21 = 12
                            p_graf_22 = 12
                            ' The arguments are not in numeric order: p_graf_10 goes second and
                            ' p_graf_9 third, and p_graf_22, 21 and 20 are passed in reverse.
                            p_graf(p_graf_8, p_graf_10, p_graf_9, p_graf_11, p_graf_12, New Object() {p6, p7, p8, p9, p10}, New String() {"Juventus", "Milan", "Roma", "Lazio", "Chievo"}, p_graf_13, p_graf_18, p_graf_19, p_graf_22, p_graf_21, p_graf_20)
                            ' inserisci domande
                            Dim lg, lh As Object
                            ' The count 4 given to calc_posx and calc_posy matches the four
                            ' question strings passed to p_t_7_bis.
                            lg = calc_posx(2, 68, 4, 1)
                            lh = calc_posy(450, 35, 4, 1)
                            p_t_7_bis(New Integer() {30}, New Integer() {550}, lg, lh, New String() {"How many pupils prefer Juventus?   ", "How many pupils prefer Chievo?   ", "How many pupils prefer Roma?   ", "The team with the fewest preferences is "}, New Integer() {12}, New Color() {Color.Yellow})

                            ' Answers pair with the questions through the index array 1 to 4:
                            ' Juventus 7, Chievo 5, Roma 3, and Lazio, the lowest column at 2.
                            att_scrivi_tab_ucase_t_3(New String() {"7", "5", "3", "Lazio"}, New Integer() {1, 2, 3, 4}, tt, True)
                        End If
                    ' Every later sub-step calls the same routine with all zeros.
                    Case > 1
                        att_scrivi_tab_ucase_t_3(0, 0, 0, 0)
                End Select

        End Select
    End Sub
    ''' <summary>
    ''' Step 1 draws the chart with every column at 0.5 and lists the data beside it. Steps 2 to 6
    ''' each ask for one column, left to right, to be raised to its value.
    ''' </summary>
    Private Sub esercizio02()
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        Dim uno1 As Object
                        uno1 = memorizza(, , , , , , , , , , , True)
                        If uno1 = "inizio" Then
                            ' disegna grafico e inserisci tabella
                            ' spiegazione
                            p_cons8("In class 3B a survey was carried out to find out which football teams are the pupils" & ChrW(8217) & " favourites. The preferences are those you can see written below the chart. To represent the data with the chart, press 'Enter' and follow the instructions that will appear." _
                                , 100, 12, 10, 0, True, "", 3)
                            ' scrivi nomi e valori del grafico
                            Dim p6, p7, p8, p9, p10, p_graf_8, p_graf_9, p_graf_10, p_graf_11, p_graf_12, p_graf_13, p_graf_18, p_graf_19, p_graf_20, p_graf_21, p_graf_22 As Object
                            p6 = Color.LawnGreen
                            p7 = Color.Magenta
                            p8 = Color.Cyan
                            p9 = Color.Yellow
                            p10 = Color.Red

                            p_graf_8 = 90
                            p_graf_9 = 50
                            ' Columns start at 0.5 rather than at their values, so the pupil
                            ' builds the chart; the targets are in the list below and in the
                            ' att_graf_ok calls.
                            p_graf_10 = New Double() {0.5, 0.5, 0.5, 0.5, 0.5}
                            p_graf_11 = 50
                            p_graf_12 = 400
                            p_graf_13 = 7
                            p_graf_18 = 40
                            p_graf_19 = 0
                            p_graf_20 = 1
                            p_graf_21 = 12
                            p_graf_22 = 12
                            p_graf(p_graf_8, p_graf_10, p_graf_9, p_graf_11, p_graf_12, New Object() {p6, p7, p8, p9, p10}, New String() {"Juventus", "Milan", "Roma", "Lazio", "Chievo"}, p_graf_13, p_graf_18, p_graf_19, p_graf_22, p_graf_21, p_graf_20)
                            ' p_graf_12 and p_graf_8 are reused as one-element Integer arrays once
                            ' p_graf has consumed their scalar values. The list shows Juventus 4,
                            ' Milan 6, Roma 4, Lazio 3, Chievo 7.
                            p_graf_12 = New Integer() {25}
                            p_graf_8 = New Integer() {150}
                            p_l1_11(p_graf_12, p_graf_8, New String() {"Juventus = 4", "Milan         = 6", "Roma        = 4", "Lazio        = 3", "Chievo     = 7"}, calc_posx(100, 200, 5, 1),
                                calc_posy(430, 28, 5, 1), New Font() {New Font("arial", 14 * rsh, FontStyle.Bold)}, New Integer() {1}, New Integer(0) {}, New Color() {Color.Black}, New Color() {Color.Transparent})
                            att_niente()
                        End If
                    Case > 1
                        att_niente()
                End Select

            Case 2 ' la prima colonna
                Select Case sotto_es
                    Case 1
                        Dim uno1 As Object
                        uno1 = memorizza(, , , , , , , , , , , True)
                        If uno1 = "inizio" Then
                            p_cons3("Represent on the chart the first data, that is the one related to Juventus, by raising the green column until it reaches 4, which is the number of preferences expressed for this team (to raise the columns, read the explanations beside).", spieg_graf_ok, 2)
                            ' ne + 12 maps steps 2 to 6 onto l1_t(14) to l1_t(18).
                            l1_t(ne + 12).ForeColor = Color.Cyan
                            ' 50, 400, 7, 40 and 90 repeat p_graf_11, p_graf_12, p_graf_13,
                            ' p_graf_18 and p_graf_8 from step 1. The third argument is column 1,
                            ' 5 is the column count, and 4 is Juventus's target. The eighth
                            ' argument is True only for this first column.
                            att_graf_ok(50, 400, 1, 5, 7, 4, 40, True, 90)
                        End If
                    Case > 1
                        att_graf_ok(0, 0, 0, 0, 0, 0, 0, 0, 0)
                End Select
            Case 3, 4, 5, 6 ' dalla seconda in poi
                Select Case sotto_es
                    Case 1
                        Dim uno1 As Object
                        uno1 = memorizza(, , , , , , , , , , , True)
                        If uno1 = "inizio" Then
                            ' The general instruction is shown once, on the first of these steps.
                            If ne = 3 Then p_cons2("Now represent all the other data in the same way. You must proceed in order, adjusting all the columns from left to right and pressing 'Enter' after each column.", True)
                            l1_t(ne + 12).ForeColor = Color.Cyan
                            ' ne - 1 gives columns 2 to 5. Choose(ne - 2, ...) gives the target:
                            ' ne = 3 gives 6 (Milan), 4 gives 4 (Roma), 5 gives 3 (Lazio), and 6
                            ' gives 7 (Chievo).
                            att_graf_ok(50, 400, ne - 1, 5, 7, Choose(ne - 2, 6, 4, 3, 7), 40, False, 90)
                        End If
                    Case > 1
                        att_graf_ok(0, 0, 0, 0, 0, 0, 0, 0, 0)
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Like exercise 2, but the data come from a two-column table, and the chart is drawn with
    ''' p_graf_13 = 13 and p_graf_20 = 2, where exercise 2 used 7 and 1.
    ''' </summary>
    Private Sub esercizio03()
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        Dim uno1 As Object
                        uno1 = memorizza(, , , , , , , , , , , True)
                        If uno1 = "inizio" Then
                            ' disegna grafico
                            ' spiegazione
                            p_cons8("Class 3B carried out a survey on the favourite sport among all the children in the school, and after visiting all the classes they collected the data in the table you see below. Now represent the data with the bar chart. Press 'Enter' to begin.", 100, 12, 10, 0, True, "", 3)
                            ' All are Object, so several are later reassigned with values of
                            ' another type after p_graf has used them.
                            Dim p6, p7, p8, p9, p10, p_graf_8, p_graf_9, p_graf_12, p_graf_13, p_graf_18, p_graf_19, p_graf_20, p_graf_21, p_graf_22, p_l1_7, p_l1_5, p_l1_6, p_l1_1, p_l1_3, p_l1_9, p_graf_10, p_graf_11 As Object
                            p6 = Color.LawnGreen
                            p7 = Color.Magenta
                            p8 = Color.Cyan
                            p9 = Color.Yellow
                            p10 = Color.Red

                            p_graf_8 = 100
                            p_graf_9 = 50
                            p_graf_10 = New Double() {0.5, 0.5, 0.5, 0.5, 0.5}
                            p_graf_11 = 30
                            p_graf_12 = 400
                            p_graf_13 = 13
                            p_graf_18 = 20
                            p_graf_19 = 0
                            p_graf_20 = 2
                            p_graf_21 = 10
                            p_graf_22 = 10
                            p_graf(p_graf_8, p_graf_10, p_graf_9, p_graf_11, p_graf_12, New Object() {p6, p7, p8, p9, p10}, New String() {"Soccer", "Volleyball", "Basketball", "Swimming", "Athletics"}, p_graf_13, p_graf_18, p_graf_19, p_graf_22, p_graf_21, p_graf_20)
                            ' After the chart is drawn, p6 and p7 are reused as table colours. The
                            ' first two cells, the headers, get p7 and the other ten get p6.
                            p6 = Color.Orange
                            p7 = Color.Cyan

                            p_l1_3 = New Integer() {2}
                            p_l1_5 = New Integer() {1}
                            p_l1_6 = New Color() {Color.Black}
                            p_l1_7 = New Font() {New Font("arial", 12 * rsh, FontStyle.Bold)}
                            ' Twelve widths alternating 150 and 80, one pair per two-cell row of
                            ' p_l1_9.
                            p_graf_8 = New Integer() {150, 80, 150, 80, 150, 80, 150, 80, 150, 80, 150, 80}
                            p_graf_12 = New Integer() {25}

                            ' The counts 6 and 2 match the table's six rows and two columns.
                            p_graf_10 = calc_posx(100, 150, 6, 2)
                            p_graf_11 = calc_posy(440, 25, 6, 2)
                            p_l1_1 = New Object() {p7, p7, p6, p6, p6, p6, p6, p6, p6, p6, p6, p6}
                            ' Read as six rows of two: the header row, then each sport with its
                            ' count. The counts 24, 12, 16, 20 and 10 reappear as targets below.
                            p_l1_9 = New String() {"Sport", "Preferences", "Soccer", "24", "Volleyball", "12", "Basketball", "16", "Swimming", "20", "Athletics", "10"}
                            p_l(p_graf_12, p_graf_8, p_l1_9, p_graf_10, p_graf_11, p_l1_1, p_l1_7, p_l1_3, p_l1_5, p_l1_6)
                            att_niente()
                        End If
                    Case > 1
                        att_niente()
                End Select
            Case 2, 3, 4, 5, 6
                Select Case sotto_es
                    Case 1
                        Dim uno1 As Object
                        uno1 = memorizza(, , , , , , , , , , , True)
                        If uno1 = "inizio" Then
                            ' spiegazione
                            If ne = 2 Then p_cons3("Represent all the data in the table. You must proceed in order, adjusting all the columns from left to right and pressing 'Enter' after each column.", spieg_graf_ok, 2)
                            ' ne 2 to 6 picks 3, 5, 7, 9 and 11. p_l fills lt from 1, so these are
                            ' the labels "Soccer", "Volleyball", "Basketball", "Swimming" and
                            ' "Athletics": the name of the sport whose column is raised is highlighted.
                            lt(Choose(ne - 1, 3, 5, 7, 9, 11)).ForeColor = Color.Cyan

                            ' Targets are the table counts halved, for example ne = 2 gives 24 / 2
                            ' = 12 and ne = 6 gives 10 / 2 = 5. Every count is even, so each
                            ' target is a whole number even though / yields a Double.
                            att_graf_ok(30, 400, ne - 1, 5, 13, Choose(ne - 1, 24, 12, 16, 20, 10) / 2, 20, False, 100)
                        End If
                    Case > 1
                        att_graf_ok(0, 0, 0, 0, 0, 0, 0, 0, 0)
                End Select

        End Select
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
    ''' When MainForm.rit is hidden, only p_schermo runs. When it is visible, n_intervento is zeroed
    ''' and scarica_tutto runs before ritorno rebuilds the current step.
    ''' </summary>
    Public Sub inizio()
        If MainForm.rit.Visible = False Then
            p_schermo()
        ElseIf MainForm.rit.Visible = True Then
            n_intervento = 0 ' prepara intervento
            scarica_tutto()
            ritorno()
        End If
    End Sub
    Public Sub prep_int() ' condizione per l'esercizio corrente e il suo stato
        ' Entry i is the number of steps (ne values) that exercise i handles: one for exercise 1
        ' and six for exercises 2 and 3.
        eserc(1) = 1
        eserc(2) = 6
        eserc(3) = 6
        eserc(4) = 0
        eserc(5) = 0
        eserc(6) = 0
        eserc(7) = 0
        eserc(8) = 0
        eserc(9) = 0
        eserc(10) = 0
        eserc(11) = 0
        eserc(12) = 0
        ' With ult_eserc = 3, the counter set in ritorno shows 2 on exercise 1 and 0 on exercise
        ' 3.
        ult_eserc = 3 ' ultimo eserccizio
        esercx = 1 ' eserccizio corrente
        ne = 1
        sotto_es = 1
        sotto_sotto_es = 1
        numi = 0
        ' prep_intervento is called last, once every counter above has its starting value.
        prep_intervento()
    End Sub
    ''' <summary>
    ''' Public entry point to the private ritorno.
    ''' </summary>
    Public Sub ritorno_int()
        ritorno()
    End Sub
    Private Sub ritorno()
        ' ripristina la condizione all'eserccizio non completato
        MainForm.conta_es.text = ult_eserc - esercx
        ' An esercx outside 1 to 12 matches no case, so nothing is shown.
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
