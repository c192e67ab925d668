''' <summary>
''' Builds the screens of a series of exercises on units of weight (gram, decagram, hectogram,
''' kilogram), with one private routine per exercise, and picks one of them in ritorno by the shared
''' index esercx. prep_int sets the eserc flags, esercx, ne, sotto_es and the other counters to
''' their starting values, then hands over to ExercisePresenter.prep_intervento. inizio either calls
''' p_schermo or, when MainForm.rit is showing, sets n_intervento to 0, calls scarica_tutto and then
''' ritorno. Each exercise routine acts only when ne is 1. On sub-step 1 it asks memorizza for a
''' state string and draws the prompt, picture and answer controls only when that string is
''' "inizio", ending with an activation call that carries the expected answers. On later sub-steps
''' it makes only the activation call, and routines 10 to 13 have empty bodies.
''' </summary>
Module ExerciseScreens
    ''' <summary>
    ''' Scale exercise with balanced plates, where each of the four questions in Domande gets two
    ''' candidate strings in r.
    ''' </summary>
    Private Sub esercizio01()
        If ne = 1 Then
            Dim n_sotto_es = sotto_es
            If n_sotto_es = 1 Then
                'mette il testo nella matrice della memoria
                Dim m_testo = memorizza(, , , , , , , , , , , True)
                ' Nothing is drawn unless memorizza returns exactly "inizio"; any other value
                ' leaves this routine without effect on sub-step 1.
                If m_testo = "inizio" Then
                    Dim vv = "On the plates of this scale there are wooden cylinders. Look at the symbols written on the cylinders that indicate the weight and choose the correct answer for each question (the pencil has been drawn to show the proportions)."
                    Dim bb = ""
                    ' bb is empty here, while the written-answer exercises pass
                    ' spieg_scrivi_tab_t_3 and the matching exercises pass spieg_ass_im together
                    ' with a last argument of 3 instead of 1.
                    p_cons8(vv, 100, 12, 10, 9, True, bb, 1)
                    '1) quanto pesano i cilindri
                    Dim nim(0) As Integer
                    Dim x1 = {140}
                    Dim y1 = {320}
                    Dim sc() As Double = {0.6}
                    Dim p_im(0) As Integer
                    ' Each exercise passes its own number here: 280 and 281 in the next two, 282
                    ' in exercise 04 and 283 to 286 in exercise 05.
                    p_im(0) = 279
                    Dim mg() As Boolean = {True}
                    p_im3_6_bis(x1, y1, p_im, sc, nim, mg)

                    Dim y2 = {30}
                    Dim x2 = {558}
                    Dim Domande As String() = {
                        "Is there the same weight on the two plates of the scale?",
                        "How much does the cylinder on the left plate weigh?",
                        "How much does each cylinder on the right plate weigh?",
                        "How many grams are needed to make one decagram?"
                        }
                    ' The 4 given to calc_posx and calc_posy equals the number of entries in
                    ' Domande; the cbox positions below use the same 4 with a last argument of 2.
                    x1 = calc_posx(1, 200, 4, 1)
                    y1 = calc_posy(340, 65, 4, 1)
                    ' The font size is 14 multiplied by rsh, so it follows whatever rsh holds
                    ' rather than staying at 14.
                    Dim carat = {New Font("arial", 14 * rsh, FontStyle.Bold)}
                    Dim sequenza As Integer() = {1}
                    ' Gives nim a fresh single zero element before reuse, so p_l1_11 gets a zeroed
                    ' array whatever the picture call did with the old one.
                    ReDim nim(0)
                    Dim cf() As Color = {Color.Yellow}
                    Dim cs() As Color = {Color.Transparent}
                    p_l1_11(y2, x2, Domande, x1, y1, carat, sequenza, nim, cf, cs)
                    'cbox
                    x2 = {250}
                    y2 = {30}
                    x1 = calc_posx(5, 270, 4, 2)
                    y1 = calc_posy(365, 65, 4, 2)
                    ' Two choices per question in question order: positions 1-2 for the first
                    ' question, 3-4 for the second, 5-6 for the third, 7-8 for the fourth.
                    Dim r As String() = {"Yes, because they are balanced", "No", "One gram", "One decagram", "One gram", "One decagram", "10", "100"}
                    Dim car As Integer = 12
                    p_c_6(y2, x2, x1, y1, car, r)

                    ' Counted from 1 in r, {1, 4, 5, 7} picks "Yes, because they are balanced",
                    ' "One decagram", "One gram" and "10", one from each pair.
                    att_risposte_c({1, 4, 5, 7}, True)
                End If
            Else
                ' Only sub-step values above 1 reach the activation call; 0 or a negative value
                ' does nothing.
                If n_sotto_es > 1 Then
                    att_risposte_c(0, 0)
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same layout as esercizio01, with picture 280 and a decagram-to-hectogram question.
    ''' </summary>
    Private Sub esercizio02()
        If ne = 1 Then
            Dim n_sotto_es = sotto_es
            If n_sotto_es = 1 Then
                'mette il testo nella matrice della memoria
                Dim m_testo = memorizza(, , , , , , , , , , , True)
                If m_testo = "inizio" Then
                    Dim vv = "On the left arm of the scale there is a steel cylinder, and on the other arm there are wooden cylinders. Look at the symbols written on the cylinders that indicate the weight and choose the correct answer for each question."
                    Dim bb = ""
                    p_cons8(vv, 100, 12, 10, 9, True, bb, 1)
                    '1) quanto pesano i cilindri
                    Dim nim(0) As Integer
                    Dim x1 = {140}
                    Dim y1 = {280}
                    Dim sc() As Double = {0.6}
                    Dim p_im(0) As Integer
                    p_im(0) = 280
                    Dim mg() As Boolean = {True}
                    p_im3_6_bis(x1, y1, p_im, sc, nim, mg)

                    Dim y2 = {30}
                    Dim x2 = {558}
                    Dim Domande As String() = {
                        "Is there the same weight on the two plates of the scale?",
                        "How much does the cylinder on the left plate weigh?",
                        "How much does each cylinder on the right plate weigh?",
                        "How many decagrams are needed to make one hectogram?"
                        }
                    x1 = calc_posx(1, 200, 4, 1)
                    y1 = calc_posy(340, 65, 4, 1)
                    Dim carat = {New Font("arial", 14 * rsh, FontStyle.Bold)}
                    Dim sequenza As Integer() = {1}
                    ReDim nim(0)
                    Dim cf() As Color = {Color.Yellow}
                    Dim cs() As Color = {Color.Transparent}
                    p_l1_11(y2, x2, Domande, x1, y1, carat, sequenza, nim, cf, cs)
                    'cbox
                    x2 = {250}
                    y2 = {30}
                    x1 = calc_posx(5, 270, 4, 2)
                    y1 = calc_posy(365, 65, 4, 2)
                    Dim r As String() = {"Yes, because they are balanced", "No", "One hectogram", "One decagram", "One hectogram", "One decagram", "10", "100"}
                    Dim car As Integer = 12
                    p_c_6(y2, x2, x1, y1, car, r)

                    ' Counted from 1 in r, {1, 3, 6, 7} picks "Yes, because they are balanced",
                    ' "One hectogram", "One decagram" and "10".
                    att_risposte_c({1, 3, 6, 7}, True)
                End If
            Else
                If n_sotto_es > 1 Then
                    ' Repeats the sub-step 1 answer list, so a change to the answers has to be
                    ' made in both calls.
                    att_risposte_c({1, 3, 6, 7}, True)
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same layout again, with picture 281 at the larger scale 0.8 and a hectogram-to-kilogram
    ''' question.
    ''' </summary>
    Private Sub esercizio03()
        If ne = 1 Then
            Dim n_sotto_es = sotto_es
            If n_sotto_es = 1 Then
                'mette il testo nella matrice della memoria
                Dim m_testo = memorizza(, , , , , , , , , , , True)
                If m_testo = "inizio" Then
                    Dim vv = "On the two arms of the scale there are cylinders of different sizes. Look at the symbols written on them that indicate the weight and choose the correct answer for each question."
                    Dim bb = ""
                    p_cons8(vv, 100, 12, 10, 9, True, bb, 1)
                    '1) quanto pesano i cilindri
                    Dim nim(0) As Integer
                    Dim x1 = {140}
                    Dim y1 = {280}
                    Dim sc() As Double = {0.8}
                    Dim p_im(0) As Integer
                    p_im(0) = 281
                    Dim mg() As Boolean = {True}
                    p_im3_6_bis(x1, y1, p_im, sc, nim, mg)

                    Dim y2 = {30}
                    Dim x2 = {558}
                    Dim Domande As String() = {
                        "Is there the same weight on the two plates of the scale?",
                        "How much does the cylinder on the left plate weigh?",
                        "How much does each cylinder on the right plate weigh?",
                        "How many hectograms are needed to make one kilogram?"
                        }
                    x1 = calc_posx(1, 200, 4, 1)
                    y1 = calc_posy(340, 65, 4, 1)
                    Dim carat = {New Font("arial", 14 * rsh, FontStyle.Bold)}
                    Dim sequenza As Integer() = {1}
                    ReDim nim(0)
                    Dim cf() As Color = {Color.Yellow}
                    Dim cs() As Color = {Color.Transparent}
                    p_l1_11(y2, x2, Domande, x1, y1, carat, sequenza, nim, cf, cs)
                    'cbox
                    x2 = {250}
                    y2 = {30}
                    x1 = calc_posx(5, 270, 4, 2)
                    y1 = calc_posy(365, 65, 4, 2)
                    Dim r As String() = {"Yes, because they are balanced", "No", "One kilogram", "One hectogram", "One kilogram", "One hectogram", "10", "100"}
                    Dim car As Integer = 12
                    p_c_6(y2, x2, x1, y1, car, r)

                    ' Counted from 1 in r, {1, 3, 6, 7} picks "Yes, because they are balanced",
                    ' "One kilogram", "One hectogram" and "10"; the later sub-step call repeats
                    ' it.
                    att_risposte_c({1, 3, 6, 7}, True)
                End If
            Else
                If n_sotto_es > 1 Then
                    att_risposte_c({1, 3, 6, 7}, True)
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Reading exercise: a text box, one picture and three written questions whose expected answers
    ''' are the grams in a decagram, a hectogram and a kilogram.
    ''' </summary>
    Private Sub esercizio04()
        If ne = 1 Then
            Dim n_sotto_es = sotto_es
            If n_sotto_es = 1 Then
                'mette il testo nella matrice della memoria
                Dim m_testo = memorizza(, , , , , , , , , , , True)
                If m_testo = "inizio" Then
                    Dim vv = "Read the following text and then answer the questions."
                    Dim bb = spieg_scrivi_tab_t_3
                    p_cons8(vv, 80, 14, 10, 9, True, bb, 1)
                    p_rtb2(160, 560, 0, 80, Color.GreenYellow, "probl_43", "f.i.n.e.43")
                    '1) quanto pesano i cilindri
                    Dim nim(0) As Integer
                    Dim y1 = {10}
                    Dim x1 = {480}
                    ' p_im3_6 takes y1 before x1, the reverse of the p_im3_6_bis calls in the
                    ' earlier exercises, so the arrays here are declared in that order.
                    Dim sc = {0.9}
                    Dim p_im = {282}
                    Dim mg = {True}
                    p_im3_6(y1, x1, p_im, sc, nim, mg)
                    ' Declared without a type, x2 and y2 are Object and only later hold arrays;
                    ' Domande and dim1 below are declared the same way.
                    Dim x2, y2
                    x2 = {550}
                    y2 = {30}
                    x1 = calc_posx(5, 68, 3, 1)
                    y1 = calc_posy(490, 35, 3, 1)
                    Dim cf(0) As Color
                    cf(0) = System.Drawing.Color.Yellow
                    Dim Domande, dim1
                    Domande = {"How many grams are needed to make one decagram?", "How many grams are needed to make one hectogram?", "How many grams are needed to make one kilogram?"}
                    ' dim1 is a one-element array here for p_t_7_bis, whereas exercise 09 passes
                    ' the plain number 24 to p_t_7.
                    dim1 = {12}
                    p_t_7_bis(y2, x2, x1, y1, Domande, dim1, cf)
                    ' dime numbers the questions 1 to 3, so "10", "100" and "1000" line up with
                    ' the decagram, hectogram and kilogram questions in Domande order.
                    Dim dime As Integer() = {1, 2, 3}
                    Dim rispe() As String = {"10", "100", "1000"}
                    ' This exercise uses the ucase variant; exercise 09 uses att_scrivi_tab_t_3
                    ' for its word answers.
                    att_scrivi_tab_ucase_t_3(rispe, dime, tt, True)

                End If
            Else
                If n_sotto_es > 1 Then
                    att_scrivi_tab_ucase_t_3(0, 0, 0, 0)
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Matching exercise pairing four pictures, numbered 283 to 286, with the labels Gram,
    ''' Decagram, Hectogram and Kilogram.
    ''' </summary>
    Private Sub esercizio05()
        If ne = 1 Then
            Dim n_sotto_es = sotto_es
            If n_sotto_es = 1 Then
                'mette il testo nella matrice della memoria
                Dim m_testo = memorizza(, , , , , , , , , , , True)
                If m_testo = "inizio" Then
                    Dim vv
                    vv = "Place these cylinders next to the corresponding label that indicates their weight."
                    Dim bb
                    bb = spieg_ass_im
                    p_cons8(vv, 70, 14, 10, 9, True, bb, 3)
                    Dim px, py, pdx, pdy, pcx, pcy, rs, nforme, carx, nim
                    ' Two line feeds placed before each label, so every label text begins with two
                    ' empty lines.
                    Dim vett1 = vbLf + vbLf
                    px = 10
                    py = 75
                    pdx = 200
                    pdy = 100
                    pcx = 130
                    pcy = 350
                    rs = 130
                    carx = 16
                    nforme = {vett1 + "Gram", vett1 + "Decagram", vett1 + "Hectogram", vett1 + "Kilogram"}
                    nim = {283, 284, 285, 286}                    'posizioni immagini
                    Dim cambiax As Color() = {Color.Yellow}
                    Dim s As Double = 0.7
                    p_ass_vert_im_11(px, py, pdx, pdy, pcx, pcy, rs, s, carx, nforme, nim, cambiax)
                    ' The same {4, 3, 2, 1} list is passed on later sub-steps; the two lists must
                    ' stay equal.
                    attiva.att_ass_im({4, 3, 2, 1}, True)
                End If
            Else
                If n_sotto_es > 1 Then
                    attiva.att_ass_im({4, 3, 2, 1}, True)
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Ordering exercise: four unit names are placed into slots numbered 1 to 4 from the smallest
    ''' to the largest.
    ''' </summary>
    Private Sub esercizio06()
        If ne = 1 Then
            Dim n_sotto_es = sotto_es
            If n_sotto_es = 1 Then
                'mette il testo nella matrice della memoria
                Dim m_testo = memorizza(, , , , , , , , , , , True)
                If m_testo = "inizio" Then
                    Dim vv
                    vv = "Put these units of measurement in order from the smallest to the largest."
                    Dim bb
                    bb = spieg_ass_im
                    p_cons8(vv, 70, 14, 10, 9, True, bb, 3)
                    Dim px, py, pdx, pdy, pcx, pcy, rs, nforme, carx
                    px = 50
                    py = 130
                    pdx = 50
                    pdy = 200
                    pcx = 35
                    pcy = 300
                    rs = 100
                    carx = 18
                    nforme = {"1", "2", "3", "4"}
                    Dim pari = {"decagram", "hectogram", "gram", "kilogram"}
                    Dim cambiax As Color() = {Color.Yellow}
                    ' The single Magenta entry sits at the index of "gram", the item whose
                    ' expected answer below is 1; exercises 07 and 08 follow the same pattern.
                    Dim cambiaxq As Color() = {Color.Green, Color.Green, Color.Magenta, Color.Green}
                    p_ass_vert_l2_12(px, py, pdx, pdy, pcx, pcy, rs, carx, nforme, pari, cambiax, cambiaxq)
                    ' Read by position in pari, {2, 3, 1, 4} gives each unit its rank from
                    ' smallest: decagram 2, hectogram 3, gram 1, kilogram 4.
                    attiva.att_ass_l2({2, 3, 1, 4})
                End If
            Else
                If n_sotto_es > 1 Then
                    attiva.att_ass_l2({2, 3, 1, 4})
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Matching exercise linking each symbol in pari to a unit name in nforme.
    ''' </summary>
    Private Sub esercizio07()
        If ne = 1 Then
            Dim n_sotto_es = sotto_es
            If n_sotto_es = 1 Then
                'mette il testo nella matrice della memoria
                Dim m_testo = memorizza(, , , , , , , , , , , True)
                If m_testo = "inizio" Then
                    Dim vv
                    vv = "For each unit of measurement there is a symbol, which is shorter to write. Identify the symbol and place it next to the corresponding unit of measurement."
                    Dim bb
                    bb = spieg_ass_im
                    p_cons8(vv, 90, 14, 10, 9, True, bb, 3)
                    Dim px, py, pdx, pdy, pcx, pcy, rs, nforme, carx
                    px = 50
                    py = 130
                    pdx = 200
                    pdy = 70
                    pcx = 35
                    pcy = 300
                    rs = 100
                    carx = 18
                    nforme = {"gram", "decagram", "hectogram", "kilogram"}
                    Dim pari = {"dag", "g", "kg", "hg"}
                    Dim cambiax As Color() = {Color.Yellow}
                    ' Magenta is at index 2, the "g" symbol, which is the item whose answer below
                    ' is 1.
                    Dim cambiaxq As Color() = {Color.Green, Color.Magenta, Color.Green, Color.Green}
                    p_ass_vert_l2_12(px, py, pdx, pdy, pcx, pcy, rs, carx, nforme, pari, cambiax, cambiaxq)
                    ' {2, 1, 4, 3} links each symbol to a unit name: dag to 2 (decagram), g to 1
                    ' (gram), kg to 4 (kilogram), hg to 3 (hectogram).
                    attiva.att_ass_l2({2, 1, 4, 3})
                End If
            Else
                If n_sotto_es > 1 Then
                    attiva.att_ass_l2({2, 1, 4, 3})
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Ordering exercise like esercizio06, but using symbols instead of unit names.
    ''' </summary>
    Private Sub esercizio08()
        If ne = 1 Then
            Dim n_sotto_es = sotto_es
            If n_sotto_es = 1 Then
                'mette il testo nella matrice della memoria
                Dim m_testo = memorizza(, , , , , , , , , , , True)
                If m_testo = "inizio" Then
                    Dim vv
                    vv = "Put these symbols in order from the smallest to the largest."
                    Dim bb
                    bb = spieg_ass_im
                    p_cons8(vv, 90, 14, 10, 9, True, bb, 3)
                    Dim px, py, pdx, pdy, pcx, pcy, rs, nforme, carx
                    px = 150
                    py = 130
                    pdx = 70
                    pdy = 70
                    pcx = 35
                    pcy = 200
                    rs = 100
                    carx = 18
                    nforme = {"1", "2", "3", "4"}
                    Dim pari = {"g", "hg", "dag", "kg"}
                    Dim cambiax As Color() = {Color.Yellow}
                    Dim cambiaxq As Color() = {Color.Magenta, Color.Green, Color.Green, Color.Green}
                    p_ass_vert_l2_12(px, py, pdx, pdy, pcx, pcy, rs, carx, nforme, pari, cambiax, cambiaxq)
                    ' {1, 3, 2, 4} ranks the symbols in pari: g 1, hg 3, dag 2, kg 4; Magenta
                    ' again marks g, the item ranked 1.
                    attiva.att_ass_l2({1, 3, 2, 4})
                End If
            Else
                If n_sotto_es > 1 Then
                    attiva.att_ass_l2({1, 3, 2, 4})
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Written-answer exercise: the full unit name has to be typed next to each of the four
    ''' symbols.
    ''' </summary>
    Private Sub esercizio09()
        If ne = 1 Then
            Dim n_sotto_es = sotto_es
            If n_sotto_es = 1 Then
                'mette il testo nella matrice della memoria
                Dim m_testo = memorizza(, , , , , , , , , , , True)
                If m_testo = "inizio" Then
                    Dim vv = "Write next to each symbol the name of the unit of measurement it represents."
                    Dim bb = spieg_scrivi_tab_t_3
                    p_cons8(vv, 80, 14, 10, 9, True, bb, 1)
                    Dim x2, y2
                    x2 = {340}
                    y2 = {50}
                    Dim x1 = calc_posx(110, 68, 4, 1)
                    Dim y1 = calc_posy(150, 100, 4, 1)
                    Dim cf(0) As Color
                    cf(0) = System.Drawing.Color.Yellow
                    Dim Domande, dim1
                    ' The spaces around each symbol and the " = " are part of the text passed to
                    ' p_t_7.
                    Domande = {"  g = ", " dag = ", " hg = ", " kg = "}
                    dim1 = 24
                    p_t_7(y2, x2, x1, y1, Domande, dim1, cf)
                    Dim rispe = {"gram", "decagram", "hectogram", "kilogram"}
                    ' dime 1 to 4 ties "gram" to " g = ", "decagram" to " dag = ", "hectogram" to
                    ' " hg = " and "kilogram" to " kg = ", in Domande order.
                    Dim dime As Integer() = {1, 2, 3, 4}
                    att_scrivi_tab_t_3(rispe, dime, tt, True)

                End If
            Else
                If n_sotto_es > 1 Then
                    att_scrivi_tab_t_3(0, 0, 0, 0)
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' esercizio10 to esercizio13 are empty; prep_int leaves their eserc flags at 0 and sets
    ''' ult_eserc to 9, one below them.
    ''' </summary>
    Private Sub esercizio10()

    End Sub
    Private Sub esercizio11()

    End Sub
    Private Sub esercizio12()

    End Sub
    Private Sub esercizio13()

    End Sub

    ''' <summary>
    ''' When MainForm.rit is hidden it calls p_schermo; when it is shown it resets n_intervento,
    ''' calls scarica_tutto, and then calls ritorno for the current esercx.
    ''' </summary>
    Sub inizio()
        If MainForm.rit.Visible = False Then
            p_schermo()
        Else
            ' Inside this Else the Boolean Visible can only be True, so this branch runs every
            ' time rit is showing.
            If MainForm.rit.Visible = True Then
                n_intervento = 0
                scarica_tutto()
                ritorno()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Must run before ritorno can show the first exercise, because it sets esercx, ne and sotto_es
    ''' to 1, and those are the values the exercise routines test.
    ''' </summary>
    Sub prep_int()
        eserc(1) = 1
        eserc(2) = 1
        eserc(3) = 1
        eserc(4) = 1
        eserc(5) = 1
        eserc(6) = 1
        eserc(7) = 1
        eserc(8) = 1
        eserc(9) = 1
        eserc(10) = 0
        eserc(11) = 0
        eserc(12) = 0
        eserc(13) = 0
        ' With ult_eserc at 9, ritorno shows 0 when esercx reaches 9, the last exercise whose
        ' eserc flag is 1.
        ult_eserc = 9
        esercx = 1
        ne = 1
        sotto_es = 1
        sotto_sotto_es = 1
        numi = 0
        ExercisePresenter.prep_intervento()
    End Sub
    ''' <summary>
    ''' Public entry point to the private ritorno, so other modules can start the dispatch.
    ''' </summary>
    Sub ritorno_int()
        ritorno()
    End Sub
    Private Sub ritorno()
        'modalità di ritorno
        'indica quale esercizio eseguire
        MainForm.conta_es.text = ult_eserc - esercx
        ' An esercx outside 1 to 13 matches no Case, and values 10 to 13 reach empty routines, so
        ' no exercise is drawn in those cases.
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
            Case 13 : esercizio13()
        End Select
    End Sub
End Module
