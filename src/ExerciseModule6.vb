''' <summary>
''' Builds two capacity-conversion exercises over millilitres, centilitres, decilitres, litres,
''' decalitres and hectolitres, and sends the program to them. prep_int fills the per-exercise
''' flags, sets the last exercise number and the starting counters, then calls
''' ExercisePresenter.prep_intervento. inizio either calls ExercisePresenter.p_schermo or, when
''' MainForm.rit is visible, resets n_intervento, calls GameHelpers.scarica_tutto and then ritorno.
''' ritorno shows how many exercises remain and picks an exercise by esercx. On its first sub-step
''' each exercise writes the instruction text, draws a coloured row of six unit labels and lays out
''' 24 prompts. It then passes the expected answers to att_scrivi_tab_mezzo_t_6.
''' </summary>
Module ExerciseModule6
    ''' <summary>
    ''' The exercise is built only when ne is 1, sotto_es is 1 and memorizza returns "inizio". Any
    ''' other memorizza result in that path does nothing here. A sotto_es above 1 goes to the short
    ''' call at the end.
    ''' </summary>
    Private Sub esercizio01()
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        Select Case GameHelpers.memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                GameHelpers.scarica_es()
                                Dim testo As Object = "Carry out the following equivalences (to help you, all the units of measurement have been written in order of size from the smallest to the largest)."
                                Dim tabella As Object = prep_testo.spieg_scrivi_tab_mezzo_t_6
                                prep_cons.p_cons8(testo, 100, 14, 10, 1, True, tabella, 1)

                                ' The three colours group the six unit labels: c1 for ml, cl and
                                ' dl, c2 for l alone, and c3 for dal and hl, so the litre is set
                                ' apart from both the smaller and the larger units.
                                Dim c1, c2, c3 As Color
                                c1 = Color.Green : c2 = Color.Magenta : c3 = Color.GreenYellow
                                Dim colonne(0), righe(0) As Integer
                                Dim colori(0) As Color
                                Dim f(0) As Font

                                ' Each of these arrays has one element and is passed to p_l
                                ' alongside the six-entry label and colour arrays.
                                colonne(0) = 2
                                righe(0) = 1
                                colori(0) = Color.Black
                                ' The label font is 18 multiplied by rsh, so its size follows that
                                ' factor.
                                f(0) = New Font("arial", 18 * rsh, FontStyle.Bold)

                                Dim lar(0), alt(0) As Integer
                                lar(0) = 60 : alt(0) = 40

                                Dim x, y As Object
                                Dim c(5) As Object
                                Dim l(5) As String
                                ' calc_posx and calc_posy both get 6 as their last argument, the
                                ' same as the number of entries in l and c.
                                x = GameHelpers.calc_posx(30, 80, 1, 6) : y = GameHelpers.calc_posy(120, 38, 1, 6)
                                c(0) = c1 : c(1) = c1 : c(2) = c1 : c(3) = c2 : c(4) = c3 : c(5) = c3
                                ' The labels run from the smallest to the largest unit, the order
                                ' the instruction text announces, and each neighbouring pair
                                ' differs by a factor of 10.
                                l(0) = "ml" : l(1) = "cl" : l(2) = "dl" : l(3) = "l" : l(4) = "dal" : l(5) = "hl"
                                prep_la.p_l(alt, lar, l, x, y, c, f, colonne, righe, colori)

                                ' Each prompt gives a quantity, its unit and a target unit; prompt
                                ' esN pairs with valori(N-1) in the table data below.
                                Dim es1, es2, es3, es4, es5, es6, es7, es8, es9, es10, es11, es12, es13, es14, es15, es16, es17, es18, es19 As String
                                Dim es20, es21, es22, es23, es24 As String
                                es1 = "4 l = .. dl" : es2 = "23 l = .. dl" : es3 = "65 l = .. dl"
                                es4 = "5 l = .. cl" : es5 = "43 l = .. cl" : es6 = "25 l = .. cl"
                                es7 = "7 l = .. ml" : es8 = "25 l = .. ml" : es9 = "74 l = .. ml"
                                es10 = "6 dl = .. cl" : es11 = "33 dl = .. cl" : es12 = "10 dl = .. cl"
                                es13 = "9 dl = .. ml" : es14 = "45 dl = .. ml" : es15 = "64 dl = .. ml"
                                es16 = "2 cl = .. ml" : es17 = "63 cl = .. ml" : es18 = "37 cl = .. ml"
                                es19 = "6 hl = .. l" : es20 = "13 hl = .. l" : es21 = "22 hl = .. l"
                                es22 = "4 hl = .. dal" : es23 = "23 hl = .. dal" : es24 = "65 hl = .. dal"

                                Dim testo8() As Object = {es1, es2, es3, es4, es5, es6, es7, es8, es9, es10, es11, es12, es13, es14, es15, es16, es17, es18, es19, es20, es21, es22, es23, es24}
                                ' lar and alt are reused for the prompt boxes. They are set to 180
                                ' by 35 only after p_l has already been called with the 60 by 40
                                ' label size.
                                lar(0) = 180 : alt(0) = 35
                                ' The 8 and 3 arguments multiply to 24, the number of prompts in
                                ' testo8.
                                x = GameHelpers.calc_posx(1, 185, 8, 3) : y = GameHelpers.calc_posy(180, 50, 8, 3)
                                Dim colori8(0) As Color
                                colori8(0) = Color.Yellow
                                Dim dim_font(0) As Integer
                                dim_font(0) = 14

                                prep_tx.p_t_7_bis(alt, lar, x, y, testo8, dim_font, colori8)

                                ' scrivi tab
                                Dim valori(23) As String
                                Dim rs_riga(23), lato(23) As Integer
                                Dim col_bnd(23) As String
                                ' Each valori entry holds the expected answer as text, in prompt
                                ' order. For example, es1 "4 l = .. dl" gives 4 × 10 = "40", es7
                                ' "7 l = .. ml" gives 7 × 1000 = "7000", and es22 "4 hl = .. dal"
                                ' gives "40".
                                valori(0) = "40" : valori(1) = "230" : valori(2) = "650" : valori(3) = "500" : valori(4) = "4300" : valori(5) = "2500"
                                valori(6) = "7000" : valori(7) = "25000" : valori(8) = "74000" : valori(9) = "60" : valori(10) = "330" : valori(11) = "100"
                                valori(12) = "900" : valori(13) = "4500" : valori(14) = "6400" : valori(15) = "20" : valori(16) = "630" : valori(17) = "370"
                                valori(18) = "600" : valori(19) = "1300" : valori(20) = "2200" : valori(21) = "40" : valori(22) = "230" : valori(23) = "650"

                                ' rs_riga is each index plus one, so the 24 rows are numbered 1 to
                                ' 24.
                                rs_riga(0) = 1 : rs_riga(1) = 2 : rs_riga(2) = 3 : rs_riga(3) = 4 : rs_riga(4) = 5 : rs_riga(5) = 6 : rs_riga(6) = 7 : rs_riga(7) = 8 : rs_riga(8) = 9 : rs_riga(9) = 10 : rs_riga(10) = 11 : rs_riga(11) = 12 : rs_riga(12) = 13
                                rs_riga(13) = 14 : rs_riga(14) = 15 : rs_riga(15) = 16 : rs_riga(16) = 17 : rs_riga(17) = 18 : rs_riga(18) = 19 : rs_riga(19) = 20 : rs_riga(20) = 21 : rs_riga(21) = 22 : rs_riga(22) = 23 : rs_riga(23) = 24

                                ' col_bnd splits the rows into three groups: indexes 0 to 17 share
                                ' "aaa", 18 to 20 (hl to l) share "bb", and 21 to 23 (hl to dal)
                                ' share "cccc".
                                col_bnd(0) = "aaa" : col_bnd(1) = "aaa" : col_bnd(2) = "aaa" : col_bnd(3) = "aaa" : col_bnd(4) = "aaa" : col_bnd(5) = "aaa" : col_bnd(6) = "aaa" : col_bnd(7) = "aaa" : col_bnd(8) = "aaa" : col_bnd(9) = "aaa" : col_bnd(10) = "aaa" : col_bnd(11) = "aaa" : col_bnd(12) = "aaa"
                                col_bnd(13) = "aaa" : col_bnd(14) = "aaa" : col_bnd(15) = "aaa" : col_bnd(16) = "aaa" : col_bnd(17) = "aaa" : col_bnd(18) = "bb" : col_bnd(19) = "bb" : col_bnd(20) = "bb" : col_bnd(21) = "cccc" : col_bnd(22) = "cccc" : col_bnd(23) = "cccc"

                                ' Every lato entry is 2.
                                lato(0) = 2 : lato(1) = 2 : lato(2) = 2 : lato(3) = 2 : lato(4) = 2 : lato(5) = 2 : lato(6) = 2 : lato(7) = 2 : lato(8) = 2 : lato(9) = 2 : lato(10) = 2 : lato(11) = 2 : lato(12) = 2
                                lato(13) = 2 : lato(14) = 2 : lato(15) = 2 : lato(16) = 2 : lato(17) = 2 : lato(18) = 2 : lato(19) = 2 : lato(20) = 2 : lato(21) = 2 : lato(22) = 2 : lato(23) = 2

                                ' valori, rs_riga, col_bnd and lato each have 24 entries, one per
                                ' prompt, so index i describes the same row in all four.
                                attiva_scrivi.att_scrivi_tab_mezzo_t_6(valori, rs_riga, tt, col_bnd, lato, True)
                        End Select
                    Case Is > 1
                        ' For any sotto_es above 1, the same routine gets six zeros in place of
                        ' arrays. A sotto_es of 1 with a memorizza result other than "inizio"
                        ' reaches neither call.
                        attiva_scrivi.att_scrivi_tab_mezzo_t_6(0, 0, 0, 0, 0, 0)
                End Select
        End Select

    End Sub
    ''' <summary>
    ''' Follows the same steps and layout as esercizio01; only the 24 prompts, their answers in
    ''' valori and the col_bnd grouping differ.
    ''' </summary>
    Private Sub esercizio02()
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        Select Case GameHelpers.memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                GameHelpers.scarica_es()
                                Dim testo As Object = "Carry out the following equivalences (to help you, all the units of measurement have been written in order of size from the smallest to the largest)."
                                Dim tabella As Object = prep_testo.spieg_scrivi_tab_mezzo_t_6
                                prep_cons.p_cons8(testo, 100, 14, 10, 1, True, tabella, 1)

                                Dim c1, c2, c3 As Color
                                c1 = Color.Green : c2 = Color.Magenta : c3 = Color.GreenYellow
                                Dim colonne(0), righe(0) As Integer
                                Dim colori(0) As Color
                                Dim f(0) As Font

                                colonne(0) = 2
                                righe(0) = 1
                                colori(0) = Color.Black
                                f(0) = New Font("arial", 18 * rsh, FontStyle.Bold)

                                Dim lar(0), alt(0) As Integer
                                lar(0) = 60 : alt(0) = 40

                                Dim x, y As Object
                                Dim c(5) As Object
                                Dim l(5) As String
                                x = GameHelpers.calc_posx(30, 80, 1, 6) : y = GameHelpers.calc_posy(120, 38, 1, 6)
                                c(0) = c1 : c(1) = c1 : c(2) = c1 : c(3) = c2 : c(4) = c3 : c(5) = c3
                                l(0) = "ml" : l(1) = "cl" : l(2) = "dl" : l(3) = "l" : l(4) = "dal" : l(5) = "hl"
                                prep_la.p_l(alt, lar, l, x, y, c, f, colonne, righe, colori)

                                Dim es1, es2, es3, es4, es5, es6, es7, es8, es9, es10, es11, es12, es13, es14, es15, es16, es17, es18, es19 As String
                                Dim es20, es21, es22, es23, es24 As String
                                ' The prompts start from dal, converting down to l, dl and cl.
                                ' Rows starting from hl, l, dal again, dl and cl follow.
                                es1 = "3 dal = .. l" : es2 = "31 dal = .. l" : es3 = "78 dal = .. l"
                                es4 = "4 dal = .. dl" : es5 = "73 dal = .. dl" : es6 = "65 dal = .. dl"
                                es7 = "7 dal = .. cl" : es8 = "10 dal = .. cl" : es9 = "54 dal = .. cl"
                                es10 = "2 hl = .. l" : es11 = "34 hl = .. l" : es12 = "14 hl = .. l"
                                es13 = "9 l = .. dl" : es14 = "45 l = .. dl" : es15 = "64 l = .. dl"
                                es16 = "6 dal = .. l" : es17 = "61 dal = .. l" : es18 = "30 dal = .. l"
                                es19 = "8 dl = .. cl" : es20 = "14 dl = .. cl" : es21 = "25 dl = .. cl"
                                es22 = "5 cl = .. ml" : es23 = "16 cl = .. ml" : es24 = "65 cl = .. ml"

                                Dim testo8() As Object = {es1, es2, es3, es4, es5, es6, es7, es8, es9, es10, es11, es12, es13, es14, es15, es16, es17, es18, es19, es20, es21, es22, es23, es24}
                                lar(0) = 180 : alt(0) = 35
                                x = GameHelpers.calc_posx(1, 185, 8, 3) : y = GameHelpers.calc_posy(180, 50, 8, 3)
                                Dim colori8(0) As Color
                                colori8(0) = Color.Yellow
                                Dim dim_font(0) As Integer
                                dim_font(0) = 14

                                prep_tx.p_t_7_bis(alt, lar, x, y, testo8, dim_font, colori8)

                                ' scrivi tab
                                Dim valori(23) As String
                                Dim rs_riga(23), lato(23) As Integer
                                Dim col_bnd(23) As String
                                ' The answers again follow prompt order. For example, es1 "3 dal =
                                ' .. l" gives 3 × 10 = "30", es4 "4 dal = .. dl" gives 4 × 100 =
                                ' "400", and es22 "5 cl = .. ml" gives "50".
                                valori(0) = "30" : valori(1) = "310" : valori(2) = "780" : valori(3) = "400" : valori(4) = "7300" : valori(5) = "6500"
                                valori(6) = "7000" : valori(7) = "10000" : valori(8) = "54000" : valori(9) = "200" : valori(10) = "3400" : valori(11) = "1400"
                                valori(12) = "90" : valori(13) = "450" : valori(14) = "640" : valori(15) = "60" : valori(16) = "610" : valori(17) = "300"
                                valori(18) = "80" : valori(19) = "140" : valori(20) = "250" : valori(21) = "50" : valori(22) = "160" : valori(23) = "650"

                                rs_riga(0) = 1 : rs_riga(1) = 2 : rs_riga(2) = 3 : rs_riga(3) = 4 : rs_riga(4) = 5 : rs_riga(5) = 6 : rs_riga(6) = 7 : rs_riga(7) = 8 : rs_riga(8) = 9 : rs_riga(9) = 10 : rs_riga(10) = 11 : rs_riga(11) = 12 : rs_riga(12) = 13
                                rs_riga(13) = 14 : rs_riga(14) = 15 : rs_riga(15) = 16 : rs_riga(16) = 17 : rs_riga(17) = 18 : rs_riga(18) = 19 : rs_riga(19) = 20 : rs_riga(20) = 21 : rs_riga(21) = 22 : rs_riga(22) = 23 : rs_riga(23) = 24

                                ' The grouping differs from esercizio01: "aa" for indexes 0 to 2,
                                ' 9 to 11 and 15 to 17; "aaa" for 3 to 8 and 12 to 14; "bbb" for
                                ' 18 to 20; and "ccc" for 21 to 23.
                                col_bnd(0) = "aa" : col_bnd(1) = "aa" : col_bnd(2) = "aa" : col_bnd(3) = "aaa" : col_bnd(4) = "aaa" : col_bnd(5) = "aaa" : col_bnd(6) = "aaa" : col_bnd(7) = "aaa" : col_bnd(8) = "aaa" : col_bnd(9) = "aa" : col_bnd(10) = "aa" : col_bnd(11) = "aa" : col_bnd(12) = "aaa"
                                col_bnd(13) = "aaa" : col_bnd(14) = "aaa" : col_bnd(15) = "aa" : col_bnd(16) = "aa" : col_bnd(17) = "aa" : col_bnd(18) = "bbb" : col_bnd(19) = "bbb" : col_bnd(20) = "bbb" : col_bnd(21) = "ccc" : col_bnd(22) = "ccc" : col_bnd(23) = "ccc"

                                lato(0) = 2 : lato(1) = 2 : lato(2) = 2 : lato(3) = 2 : lato(4) = 2 : lato(5) = 2 : lato(6) = 2 : lato(7) = 2 : lato(8) = 2 : lato(9) = 2 : lato(10) = 2 : lato(11) = 2 : lato(12) = 2
                                lato(13) = 2 : lato(14) = 2 : lato(15) = 2 : lato(16) = 2 : lato(17) = 2 : lato(18) = 2 : lato(19) = 2 : lato(20) = 2 : lato(21) = 2 : lato(22) = 2 : lato(23) = 2

                                attiva_scrivi.att_scrivi_tab_mezzo_t_6(valori, rs_riga, tt, col_bnd, lato, True)
                        End Select
                    Case Is > 1
                        attiva_scrivi.att_scrivi_tab_mezzo_t_6(0, 0, 0, 0, 0, 0)
                End Select
        End Select

    End Sub
    ''' <summary>
    ''' esercizio03 to esercizio12 have empty bodies, so when ritorno selects one of them nothing is
    ''' drawn.
    ''' </summary>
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
    ''' When MainForm.rit is hidden, this only calls p_schermo. When it is visible, it resets
    ''' n_intervento and calls scarica_tutto before ritorno, so that state is cleared before an
    ''' exercise is dispatched.
    ''' </summary>
    Public Sub inizio()
        If My.Forms.MainForm.rit.Visible = False Then
            ExercisePresenter.p_schermo()
        Else
            If My.Forms.MainForm.rit.Visible = True Then
                n_intervento = 0		'in caso si voglia continuare
                GameHelpers.scarica_tutto()
                ritorno()
            End If
        End If
    End Sub
#Region "prep_int"
    ''' <summary>
    ''' Sets esercx, ne and sotto_es to 1, the values the exercise bodies test for their first step.
    ''' prep_intervento is called only after all of these are set.
    ''' </summary>
    Public Sub prep_int()
        eserc(1) = 1		' metti qui il numero degli esercizi di cui prevedi l' utilizzazione
        eserc(2) = 1
        ' Entries 3 to 12 stay 0, matching the empty esercizio03 to esercizio12; only entries 1
        ' and 2, the exercises with bodies, are 1.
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

        ult_eserc = 2		' ultimo esercizio disponibile

        esercx = 1		' esercizio da attivare per primo
        ne = 1	     ' numero dell' esercizio da risolvere
        sotto_es = 1	' diverso per esercizi a diverse fasi
        sotto_sotto_es = 1
        numi = 0

        ExercisePresenter.prep_intervento()

    End Sub
#End Region
    ''' <summary>
    ''' Public entry point that lets other code reach the private ritorno dispatcher.
    ''' </summary>
    Public Sub ritorno_int()
        ritorno()
    End Sub
#Region "ritorno"
    ''' <summary>
    ''' conta_es shows ult_eserc minus esercx. With ult_eserc at 2, esercx 1 shows 1 and esercx 2
    ''' shows 0. An esercx outside 1 to 12 matches no Case, so nothing runs.
    ''' </summary>
    Private Sub ritorno()
        My.Forms.MainForm.conta_es.text = ult_eserc - esercx
        Select Case esercx					' la variabile esercx viene cambiata automaticamente dal programma principale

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
#End Region
End Module
