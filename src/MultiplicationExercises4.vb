' Builds exercise screens that teach a two-digit-by-one-digit multiplication as an addition of
' tens and loose units, such as 24 × 3 = 60 + 12. prep_int fills the per-exercise counts and the
' starting indices, then calls prep_intervento. inizio either shows the presenter screen or resets
' state and calls ritorno, which picks an exerciseNN routine from esercx. Each filled routine
' reads ne and sotto_es from variabili_public. On sub-step 1 it lays out the instruction text,
' optional images, the cards and the answer fields. On any later sub-step it only calls
' att_scrivi_tab_mezzo_t_6 with zeros.
Imports System.Drawing.Color
Imports MathExercises.attiva_scrivi
Module MultiplicationExercises4
    Private Sub esercizio01()
        Dim ne = variabili_public.ne
        ' Only items 1 to 4 draw anything, which matches the count of 4 that prep_int stores in
        ' eserc(1); any other ne leaves the screen untouched.
        If ne <> 1 AndAlso ne <> 2 AndAlso ne <> 3 AndAlso ne <> 4 Then Exit Sub
        Dim sotto_es = variabili_public.sotto_es
        Select Case sotto_es
            Case 1
                Dim stato1 = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True)
                Dim stato2 = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True)
                ' The screen is rebuilt only when the first memorizza call returns "inizio";
                ' otherwise the routine leaves before scarica_es, so whatever is shown stays.
                If stato1 <> "inizio" Then Exit Sub
                scarica_es()
                '-------------------------------------------------testo
                Dim x5
                ' Item 1 gets the full explanation; items 2 to 4 get a short reminder of the same
                ' task.
                If ne = 1 Then x5 = "Look at this multiplication; I want to turn it into an addition that has the same result. Follow the reasoning by answering the questions written on the cards you see below."
                If ne > 1 Then x5 = "Same work as before. Answer the questions."
                Dim spieg = spieg_scrivi_tab_t_3
                p_cons8(x5, 110, 14, 12, 1, True, spieg, 1)
                '-------------------------------------------------IMMAGINI
                Dim t4
                If ne = 1 Then t4 = {204}
                If ne = 2 Then t4 = {206}
                If ne = 3 Then t4 = {219}
                If ne = 4 Then t4 = {220}
                ' Because ne is already limited to 1 to 4, Choose always hits one of its four
                ' values here, so x6 is 3 and never Nothing.
                Dim x6 = Choose(ne, 3, 3, 3, 3)
                Dim tg1 = {1}
                Dim cx = calc_posx(5, 68, x6, 1)
                Dim cy = calc_posy(270, 150, x6, 1)
                Dim t6 = {1}
                p_im2(cx, cy, t4, t6, tg1)
                '-------------------------------------------------schede caselle
                Dim t5
                ' Each set holds four card strings: the product, then the prompts for tens and for
                ' loose units. For ne = 4 the split is 24 × 3 = 20 × 3 + 4 × 3 = 60 + 12 = 72.
                If ne = 1 Then t5 = {"12 × 3 = 36     ", "How many are all the units packed in these rectangles? That is, those grouped by 10?     ..", "How many are all the loose units?   ..   So I can write: ", "30+6=.."}
                If ne = 2 Then t5 = {"21 × 3 = 63     ", "How many are all the units packed in these rectangles? That is, those grouped by 10?     ..", "How many are all the loose units?   ..   So I can write: ", "60+3=.."}
                If ne = 3 Then t5 = {"42 × 3 = 126     ", "How many are all the units packed in these rectangles? That is, those grouped by 10?     ..", "How many are all the loose units?   ..   So I can write: ", "120+6=.."}
                If ne = 4 Then t5 = {"24 × 3 = 72     ", "How many are all the units packed in these rectangles? That is, those grouped by 10?     ..", "How many are all the loose units?   ..   So I can write: ", "60+12=.."}
                '----------------------------------------------------
                Dim tf3() = {300}  'TESTO
                ' tf4 has one entry per string in t5, four in all, while tf3 has a single entry.
                Dim tf4() = {40, 90, 50, 40}  'TESTO
                ' cx and cy are recomputed with a count of 4, one position for each card.
                cx = calc_posx(220, 68, 4, 1)
                cy = calc_posy(140, 120, 4, 1)
                Dim t3() = {Yellow}
                Dim t2 = t5
                Dim tf1() = {18, 12, 12, 18}
                p_t_7_bis(tf4, tf3, cx, cy, t2, tf1, t3)
                '-------------------------------------------------SCHEDA SCRIVI
                tt(1).BackColor = Cyan
                Dim t7
                ' t7, t8, testo and tf are parallel arrays of three entries each, so an entry
                ' added to one needs a matching entry in the other three. The expected answers
                ' follow the tens-then-units split, e.g. 42 × 3 gives 120 and 6, total 126.
                If ne = 1 Then t7 = {"30", "6", "36"}
                If ne = 2 Then t7 = {"60", "3", "63"}
                If ne = 3 Then t7 = {"120", "6", "126"}
                If ne = 4 Then t7 = {"60", "12", "72"}
                Dim t8() = {2, 3, 4}
                Dim testo() = {"", "   So I can write: ", ""}
                Dim tf() = {2, 2, 2}
                att_scrivi_tab_mezzo_t_6(t7, t8, tt, testo, tf, True)
            ' Sub-steps after the first call att_scrivi_tab_mezzo_t_6 with six zeros instead of
            ' building anything; a sotto_es of 0 or less matches no case and does nothing.
            Case Is > 1
                att_scrivi_tab_mezzo_t_6(0, 0, 0, 0, 0, 0)
        End Select
    End Sub
    Private Sub esercizio02()
        Dim ne = variabili_public.ne
        If ne <> 1 AndAlso ne <> 2 AndAlso ne <> 3 AndAlso ne <> 4 Then Exit Sub
        Dim sotto_es = variabili_public.sotto_es
        Select Case sotto_es
            Case 1
                Dim stato1 = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True)
                Dim stato2 = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True)
                If stato1 <> "inizio" Then Exit Sub
                scarica_es()
                '-------------------------------------------------testo
                Dim x5
                If ne = 1 Then x5 = "Remembering the previous reasoning, transform this multiplication into the corresponding addition."
                If ne > 1 Then x5 = "Transform the multiplication into an addition."
                Dim spieg = spieg_scrivi_tab_t_3
                p_cons8(x5, 90, 14, 12, 1, True, spieg, 1)
                '-------------------------------------------------IMMAGINI
                Dim t4
                If ne = 1 Then t4 = {205}
                If ne = 2 Then t4 = {207}
                If ne = 3 Then t4 = {206}
                If ne = 4 Then t4 = {205}
                ' For ne = 2 the value passed to both position helpers is 4; for ne = 3 it is 5.
                Dim x6 = Choose(ne, 3, 4, 5, 4)
                Dim tg1 = {1}
                Dim cx = calc_posx(5, 68, x6, 1)
                ' cy is not recomputed before the cards are drawn, so the cards below reuse these
                ' vertical positions, which were derived from x6.
                Dim cy = calc_posy(180, 100, x6, 1)
                ' The image scale is 0.8 here, against 1 in the first exercise.
                Dim t6 = {0.8}
                p_im2(cx, cy, t4, t6, tg1)
                '-------------------------------------------------schede caselle
                Dim t5
                ' Each set pairs the product with an empty second card. For 13 x 3 the expected
                ' addition is 10 × 3 + 3 × 3 = 30 + 9 = 39.
                If ne = 1 Then t5 = {"13 x 3 = 39     ", ""}
                If ne = 2 Then t5 = {"22 x 4 = 88     ", ""}
                If ne = 3 Then t5 = {"21 x 5 = 105     ", ""}
                If ne = 4 Then t5 = {"13 x 4 = 52     ", ""}
                '----------------------------------------------------
                Dim tf3() = {200}  'TESTO
                Dim tf4() = {40, 40}  'TESTO
                cx = calc_posx(220, 68, 2, 1)
                Dim t3() = {Yellow}
                Dim t2 = t5
                Dim tf1() = {18, 18}
                p_t_7_bis(tf4, tf3, cx, cy, t2, tf1, t3)
                '-------------------------------------------------SCHEDA SCRIVI
                tt(1).BackColor = Cyan
                Dim t7
                If ne = 1 Then t7 = {"30 + 9 = 39"}
                If ne = 2 Then t7 = {"80 + 8 = 88"}
                If ne = 3 Then t7 = {"100 + 5 = 105"}
                If ne = 4 Then t7 = {"40 + 12 = 52"}
                Dim t8() = {2}
                Dim testo() = {""}
                ' Dim tf(0) gives a one-element array of zeros, matching the single answer in t7.
                Dim tf(0) As Integer
                att_scrivi_tab_mezzo_t_6(t7, t8, tt, testo, tf, True)
            Case Is > 1
                att_scrivi_tab_mezzo_t_6(0, 0, 0, 0, 0, 0)
        End Select
    End Sub

    Private Sub esercizio03()
        Dim ne = variabili_public.ne
        If ne <> 1 AndAlso ne <> 2 AndAlso ne <> 3 AndAlso ne <> 4 Then Exit Sub
        Dim sotto_es = variabili_public.sotto_es
        Select Case sotto_es
            Case 1
                Dim stato1 = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True)
                Dim stato2 = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True)
                If stato1 <> "inizio" Then Exit Sub
                scarica_es()
                '-------------------------------------------------testo
                Dim x5
                If ne = 1 Then x5 = "Without the help of the blocks, transform this multiplication into the corresponding addition. Remember that the first term of the addition represents the packed units (the tens) and the second term represents the loose units. Finally, also write the result for the multiplication."
                If ne > 1 Then x5 = "Transform the multiplication into an addition."
                Dim spieg = spieg_scrivi_tab_t_3
                p_cons8(x5, 130, 14, 12, 1, True, spieg, 1)
                Dim t1
                ' No images are drawn here; the learner works only from the printed product.
                If ne = 1 Then t1 = {"13 x 3 = ", ""}
                If ne = 2 Then t1 = {"32 x 2 = ", ""}
                If ne = 3 Then t1 = {"21 x 6 = ", ""}
                If ne = 4 Then t1 = {"24 x 4 = ", ""}
                Dim tf4() = {250}
                Dim tf3() = {50, 50}
                Dim cx = calc_posx(180, 68, 2, 1)
                Dim cy = calc_posy(180, 120, 2, 1)
                Dim t3() = {Yellow}
                Dim t2 = t1
                Dim tf1() = {24, 24}
                ' The arrays are passed in the opposite order to their names: tf3, with one entry
                ' per card, goes first and tf4 goes second, which keeps the same argument layout
                ' as the other exercises.
                p_t_7_bis(tf3, tf4, cx, cy, t2, tf1, t3)
                '-------------------------------------------------schede caselle
                tt(1).BackColor = Cyan
                Dim t5
                ' Each item expects two answers: the full addition and the product on its own. For
                ' 24 x 4 that gives 80 + 16 = 96, then 96.
                If ne = 1 Then t5 = {"30 + 9 = 39", "39"}
                If ne = 2 Then t5 = {"60 + 4 = 64", "64"}
                If ne = 3 Then t5 = {"120 + 6 = 126", "126"}
                If ne = 4 Then t5 = {"80 + 16 = 96", "96"}
                Dim t4() = {2, 1}
                Dim testo() = {"", ""}
                ' tf(1) yields two zeros, one for each expected answer.
                Dim tf(1) As Integer
                att_scrivi_tab_mezzo_t_6(t5, t4, tt, testo, tf, True)
            Case Is > 1
                att_scrivi_tab_mezzo_t_6(0, 0, 0, 0, 0, 0)
        End Select
    End Sub
    Private Sub esercizio04()
        Dim ne = variabili_public.ne
        If ne <> 1 AndAlso ne <> 2 AndAlso ne <> 3 AndAlso ne <> 4 Then Exit Sub
        Dim sotto_es = variabili_public.sotto_es
        Select Case sotto_es
            Case 1
                ' Only one memorizza call is made here, unlike the other three exercises.
                Dim stato1 = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True)
                If stato1 <> "inizio" Then Exit Sub
                scarica_es()
                '-------------------------------------------------testo
                Dim testo = "Look at the operation in the first card; I have transformed the multiplication into an addition by placing everything on the same line. Try doing it yourself in the same way by completing the other cards."
                Dim spieg = spieg_scrivi_tab_t_3
                p_cons8(testo, 130, 14, 12, 1, True, spieg, 1)
                Dim tf3() = {300}  'TESTO
                Dim tf4() = {40}  'TESTO
                ' Positions are computed for 8 cards, matching the eight strings in t2.
                Dim tf2 = calc_posx(120, 68, 8, 1)
                Dim tf1 = calc_posy(150, 45, 8, 1)
                Dim t3() = {Yellow}  'SFONDO
                ' The first card is a solved example; the other seven are left for the learner.
                Dim t2() As String = {"22 x 3 = 60 + 6 = 66", "32 x 2 = ", "32 x 4 = ", "42 x 3 = ", "14 x 5 = ", "32 x 5 = ", "33 x 6 = ", "45 x 4 = "}
                Dim t1() = {18}
                p_t_7_bis(tf4, tf3, tf2, tf1, t2, t1, t3)
                ' The seven answers line up with cards 2 to 8 through t4. For example, 45 x 4
                ' splits as 40 × 4 + 5 × 4 = 160 + 20 = 180.
                Dim t5() As String = {"60 + 4 = 64", "120 + 8 = 128", "120 + 6 = 126", "50 + 20 = 70", "150 + 10 = 160", "180 + 18 = 198", "160 + 20= 180"}
                Dim t4() = {2, 3, 4, 5, 6, 7, 8}
                Dim t() = {"", "", "", "", "", "", ""}
                ' tf(6) gives seven zeros, one for each answer.
                Dim tf(6) As Integer
                att_scrivi_tab_mezzo_t_6(t5, t4, tt, t, tf, True)
            Case Is > 1
                att_scrivi_tab_mezzo_t_6(0, 0, 0, 0, 0, 0)
        End Select
    End Sub
    ''' <summary>
    ''' Exercises 5 to 12 have empty bodies, so reaching them through ritorno draws nothing;
    ''' prep_int gives each a count of 0.
    ''' </summary>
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
        ' When rit is hidden, control passes to ExercisePresenter.p_schermo. When it is visible,
        ' the intervention counter is reset and everything is cleared before the current exercise
        ' is redrawn.
        Select Case MainForm.rit.Visible
            Case False
                ExercisePresenter.p_schermo()
            Case True
                n_intervento = 0

                scarica_tutto()
                ritorno()
        End Select
    End Sub
    Public Sub prep_int()
        ' Items per exercise: 4 for exercises 1 to 3 and 1 for exercise 4, matching the ne
        ' branches those routines handle.
        eserc(1) = 4
        eserc(2) = 4
        eserc(3) = 4
        eserc(4) = 1
        eserc(5) = 0
        eserc(6) = 0
        eserc(7) = 0
        eserc(8) = 0
        eserc(9) = 0
        eserc(10) = 0
        eserc(11) = 0
        eserc(12) = 0
        ' ult_eserc marks the last exercise with content; the remaining count shown on screen is
        ' derived from it in ritorno.
        ult_eserc = 4
        esercx = 1
        ne = 1
        sotto_es = 1
        sotto_sotto_es = 1
        numi = 0
        ' prep_intervento runs only after every index and count above has been set.
        prep_intervento()
    End Sub
    Private Sub ritorno()
        ' The counter shows the exercises left after the current one, e.g. 4 - 1 = 3 on the first
        ' exercise and 0 on the fourth.
        MainForm.conta_es.text = ult_eserc - esercx
        ' An esercx outside 1 to 12 matches no case, so only the counter is updated.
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
    ''' <summary>
    ''' Public entry so other modules can redraw the current exercise through the private
    ''' dispatcher.
    ''' </summary>
    Public Sub ritorno_int()
        ritorno()
    End Sub
End Module
