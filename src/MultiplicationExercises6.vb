''' <summary>
''' Runs a series of six multiplication lessons that teach splitting the second factor into tens
''' plus units and then applying the distributive property. prep_int loads the per-exercise step
''' counts into eserc, sets ult_eserc and resets the shared position variables esercx, ne and
''' sotto_es before calling prep_intervento. ritorno then dispatches on esercx to one esercizio
''' routine, which branches on the step ne. Each step builds its screen only when sotto_es is 1 and
''' memorizza returns "inizio": an instruction through p_cons8, then cards through p_t or a grid
''' through p_operaz, and the expected answers through an att_ routine. When sotto_es is above 1,
''' the same att_ routine is called with zeros instead.
''' </summary>
Module MultiplicationExercises6

    ''' <summary>
    ''' Entry point whose path depends on whether MainForm.rit is visible. If it is hidden,
    ''' p_schermo runs. If it is visible, n_intervento is cleared, scarica_tutto runs and the
    ''' current exercise is redrawn through ritorno. Exactly one branch runs for a Boolean.
    ''' </summary>
    Sub inizio()
        Dim a As Boolean = MainForm.rit.Visible
        If a = False Then
            p_schermo()
        ElseIf a = True Then
            ' The reset comes before scarica_tutto and ritorno, so both of them run with
            ' n_intervento at 0.
            n_intervento = 0
            scarica_tutto()
            ritorno()
        End If
    End Sub


    ''' <summary>
    ''' Each eserc entry equals the number of ne steps the matching esercizio handles: 2 for
    ''' exercises 1 and 2 (ne 1–2), 1 for exercises 3 and 4, 5 for exercises 5 and 6 (ne 1–5), and 0
    ''' for exercises 7–14, whose routines are empty.
    ''' </summary>
    Sub prep_int()
        eserc(1) = 2
        eserc(2) = 2
        eserc(3) = 1
        eserc(4) = 1
        eserc(5) = 5
        eserc(6) = 5
        eserc(7) = 0
        eserc(8) = 0
        eserc(9) = 0
        eserc(10) = 0
        eserc(11) = 0
        eserc(12) = 0
        eserc(13) = 0
        eserc(14) = 0

        ' ult_eserc is the last exercise with content; ritorno subtracts esercx from it for the
        ' on-screen counter.
        ult_eserc = 6

        ' Position starts at exercise 1, step 1, sub-step 1, and is set before prep_intervento is
        ' called. The first ritorno therefore lands on esercizio01's ne = 1 screen.
        esercx = 1
        ne = 1
        sotto_es = 1
        sotto_sotto_es = 1
        numi = 0

        prep_intervento()
    End Sub

    ''' <summary>
    ''' Public wrapper that gives other code access to the private ritorno.
    ''' </summary>
    Sub ritorno_int()

        ritorno()
    End Sub


    ''' <summary>
    ''' Redraws whatever esercx, ne and sotto_es point at. It first shows in conta_es how many
    ''' exercises follow the current one (ult_eserc 6 with esercx 2 gives 4). It then calls the
    ''' esercizio routine for esercx. A value outside 1–14 matches no Case and draws nothing.
    ''' </summary>
    Private Sub ritorno()
        ''''--------------------
        ''' ritorno
        '''--------------------

        MainForm.conta_es.text = ult_eserc - esercx

        ' Cases 7 to 14 reach routines with empty bodies.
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
            Case 13
                esercizio13()
            Case 14
                esercizio14()
        End Select

    End Sub

    ''' <summary>
    ''' Exercise 1 has two steps. In ne = 1 the pupil folds the parenthesis back into one factor; in
    ''' ne = 2 the pupil splits the second factor into tens plus units. Both steps build the screen
    ''' once at sub-step 1; later sub-steps only call the answer routine again with zeros.
    ''' </summary>
    Private Sub esercizio01()
        '-- scomposizione del secondo fattore


        If ne = 1 Then
            If sotto_es = 1 Then

                ' The screen is built only when memorizza, called with its last argument True,
                ' returns "inizio". Any other result leaves this step's cards and answers
                ' unchanged.
                If memorizza(, , , , , , , , , , , True) = "inizio" Then

                    ' The instruction panel gets spieg_scrivi_tab_t_3, the same argument every
                    ' card-answer step in the module passes; the grid steps pass spieg_operaz
                    ' instead.
                    p_cons8("Partially carry out these expressions by performing the operation inside the parentheses as in the example, and without writing the result.", 100, 16, 12, 1, True, spieg_scrivi_tab_t_3, 1)



                    ' Eight cards in a 4-row by 2-column layout; the last two arguments of
                    ' calc_posx and calc_posy multiply to the card count. Row 1 is the worked
                    ' example, and each later row pairs a question with an empty card.
                    p_t({40}, {170}, {
                         "23x(20+4)=",
                         "23x24=",
                          "32x(20+5)=",
                          "",
                          "51x(40+2)=",
                          "",
                          "43x(20+1)=",
                          ""},
                         calc_posx(80, 200, 4, 2),
                         calc_posy(110, 50, 4, 2),
                         {Color.Yellow},
                         {Color.Black}, {New Font("curier New", 16 * rsh, FontStyle.Bold)})


                    ' Answers are tied to cards by their 1-based position in the p_t list. The
                    ' blank strings sit at positions 4, 6 and 8, so the card after 32x(20+5)=
                    ' expects "32x25=". The answer array and the index array must keep the same
                    ' length and order.
                    att_scrivi_tab_t_3({
                                   "32x25=",
                                    "51x42=",
                                     "43x21="},
                                   {4, 6, 8},
                                                    tt, True)


                End If


            ElseIf sotto_es > 1 Then
                ' Later sub-steps pass zeros instead of answer data; the answers given at sub-step
                ' 1 are not sent again.
                att_scrivi_tab_t_3(0, 0, 0, 0)
            End If

        ElseIf ne = 2 Then

            If sotto_es = 1 Then

                If memorizza(, , , , , , , , , , , True) = "inizio" Then

                    p_cons8("Now let’s do the opposite: break down the second number into two addends (that’s what the terms of an addition are called) so that the first contains the tens and the second the units. Look at the example.", 100, 14, 12, 1, True, spieg_scrivi_tab_t_3, 1)



                    ' This second set of eight cards starts lower (y origin 380 rather than 110),
                    ' so it sits under step 1's cards.
                    p_t({40},
                         {170},
                         {
                        "31x22=",
                        "31x(20+2)=",
                        "45x33=",
                         "",
                         "28x26=",
                          "",
                          "53x42=",
                          ""
                 },
                      calc_posx(80, 200, 4, 2),
                      calc_posy(380, 50, 4, 2),
                      {Color.Yellow},
                      {Color.Black}, {New Font("curier New", 16 * rsh, FontStyle.Bold)})
                    ' Indices continue after step 1's eight cards: this list occupies positions
                    ' 9–16, with its blanks at 12, 14 and 16. The numbering only lines up if the
                    ' step 1 cards still count in tt. For example, card 11 is 45x33= and card 12
                    ' expects 45x(30+3)=.
                    att_scrivi_tab_t_3({
                                "45x(30+3)=",
                                "28x(20+6)=",
                                 "53x(40+2)="},
                                {12, 14, 16},
                                    tt, True)


                End If


            ElseIf sotto_es > 1 Then
                att_scrivi_tab_t_3(0, 0, 0, 0)
            End If

        End If

    End Sub

    ''' <summary>
    ''' Exercise 2 has two steps. ne = 1 repeats the tens-plus-units split; ne = 2 expands it with
    ''' the distributive property, with hint labels pointing at the gap to fill.
    ''' </summary>
    Private Sub esercizio02()
        '-- scomposizione del secondo fattore ed applicazione della proprietà distributiva


        If ne = 1 Then
            If sotto_es = 1 Then

                If memorizza(, , , , , , , , , , , True) = "inizio" Then

                    p_cons8("Break down the second number into two addends as in the example.", 100, 16, 12, 1, True, spieg_scrivi_tab_t_3, 1)


                    ' Same 8-card, 4×2 arrangement with blanks at 4, 6 and 8, but with taller row
                    ' spacing (120) than exercise 1.
                    p_t({40}, {150},
                      {
                        "23x25=",
                         "23x(20+5)=",
                          "38x42=",
                          "",
                          "63x34=",
                          "",
                          "51x62=",
                          ""
                },
                      calc_posx(1, 170, 4, 2),
                      calc_posy(120, 120, 4, 2),
                      {Color.Yellow},
                      {Color.Black}, {New Font("curier New", 16 * rsh, FontStyle.Bold)})
                    ' Each answer writes the split of the card to its left, e.g. 38x42 becomes
                    ' 38x(40+2)=.
                    att_scrivi_tab_t_3({
                                "38x(40+2)=",
                                "63x(30+4)=",
                                 "51x(60+2)="},
                                {4, 6, 8},
                                    tt, True)


                End If


            ElseIf sotto_es > 1 Then
                att_scrivi_tab_t_3(0, 0, 0, 0)
            End If


        ElseIf ne = 2 Then

            If sotto_es = 1 Then

                If memorizza(, , , , , , , , , , , True) = "inizio" Then

                    p_cons8("Now apply the distributive property by multiplying the first term by each of the addends inside the parentheses. Look at the example and complete the expressions by reading the hints.", 100, 12, 12, 1, True, spieg_scrivi_tab_t_3, 1)

                    ' Three hint labels in a 3×1 layout, listed in the same order as the three
                    ' incomplete cards below. The third label gives no product, leaving the pupil
                    ' to work out 51x2.
                    p_l1_11({60},
                            {200},
                            {"In the second parenthesis you must insert 38x2",
                             "In the first parenthesis you must insert 63x30",
                             "In the second parenthesis you must figure out what to insert."},
                            calc_posx(341, 200, 3, 1),
                            calc_posy(280, 120, 3, 1),
                            {New Font("arial", 12 * rsh, FontStyle.Bold)},
                            {1},
                            New Integer(0) {},
                            {Color.Yellow},
                            {Color.Transparent})

                    ' Four cards in one column. The first is the worked example; each of the
                    ' others has a ".." gap where one product is missing.
                    p_t({40},
                         {200},
                         {
                        "(23x20)+(23x5)=",
                        "(38x40)+(..)=",
                        "(..)+(63x4)=",
                        "(51x60)+(..)="},
                         calc_posx(341, 200, 4, 1),
                         calc_posy(120, 120, 4, 1),
                         {Color.Yellow},
                         {Color.Black},
                         {New Font("curier New", 16 * rsh, FontStyle.Bold)})

                    ' Fills the gaps of cards 10–12; numbering continues from step 1's eight
                    ' cards, so the first card here is number 9. Each answer is the missing
                    ' product: card 10, (38x40)+(..), expects 38x2, completing the expansion of
                    ' 38x42. The answer strings, the indices, the asterisk strings and the 2s are
                    ' parallel and must keep the same length and order.
                    att_scrivi_tab_mezzo_t_6({"38x2", "63x30", "51x2"},
                                                        {10, 11, 12},
                                                        tt,
                                                        {"**", "*********", "**"},
                                                        {2, 2, 2},
                                                                        True)


                End If


            ElseIf sotto_es > 1 Then
                ' Continuation call with six zeros, matching this routine's six arguments.
                att_scrivi_tab_mezzo_t_6(0, 0, 0, 0, 0, 0)
            End If


        End If

    End Sub


    ''' <summary>
    ''' Exercise 3 has a single step in which the pupil does both moves without help: the split goes
    ''' in column 2 and the distribution in column 3.
    ''' </summary>
    Private Sub esercizio03()
        '-- applicazione della proprietà distributiva


        If ne = 1 Then
            If sotto_es = 1 Then

                If memorizza(, , , , , , , , , , , True) = "inizio" Then


                    p_cons8("Now try on your own without help: in the second column break down the second number of the multiplication, and in the third column apply the distributive property. Look at the example.", 100, 14, 12, 1, True, spieg_scrivi_tab_t_3, 1)


                    ' Twelve cards in 4 rows by 3 columns. Row 1 shows 28x15 → 28x(10+5) →
                    ' (28x10)+(28x5); each later row leaves its second and third cards blank.
                    p_t({35},
                         {180},
                         {
                        "28x15=",
                        "28x(10+5)=",
                        "(28x10)+(28x5)=",
                        "32x23=",
                        "",
                        "",
                        "35x32=",
                        "",
                        "",
                         "46x24=",
                         "",
                         ""
                 },
                      calc_posx(1, 185, 4, 3),
                      calc_posy(120, 120, 4, 3),
                      {Color.Yellow},
                      {Color.Black}, {New Font("arial", 14 * rsh, FontStyle.Bold)})

                    ' The answers fill blank positions 5, 6, 8, 9, 11 and 12 in pairs by row. For
                    ' example, 32x23 expects 32x(20+3)= at card 5 and (32x20)+(32x3)= at card 6.
                    att_scrivi_tab_t_3({
                                "32x(20+3)=",
                                "(32x20)+(32x3)=",
                                 "35x(30+2)=",
                                "(35x30)+(35x2)=",
                                "46x(20+4)=",
                                "(46x20)+(46x4)="},
                                {5, 6, 8, 9, 11, 12},
                                    tt, True)


                End If


            ElseIf sotto_es > 1 Then
                att_scrivi_tab_t_3(0, 0, 0, 0)
            End If


        End If

    End Sub

    ''' <summary>
    ''' Exercise 4 is one step that combines the split and the distribution, with part of each
    ''' expansion already printed on the cards.
    ''' </summary>
    Private Sub esercizio04()
        '-- applicazione della proprietà distributiva


        If ne = 1 Then
            If sotto_es = 1 Then

                If memorizza(, , , , , , , , , , , True) = "inizio" Then


                    p_cons8("Now try to break down and apply the distributive property in a single step as in the example. To help you, some data has already been entered in the cards.", 100, 14, 12, 1, True, spieg_scrivi_tab_t_3, 1)

                    ' Cards 4, 6 and 8 are not blank: they are pre-filled with part of the
                    ' expansion, and card 8 stops partway through the expression at "(53x..".
                    p_t({35},
                         {200},
                         {
                        "28x17=",
                        "(28x10)+(28x7)=",
                        "26x21=",
                        "(26x20)+(..)=",
                        "34x32=",
                        "(..)+(34x2)=",
                        "53x28=",
                        "(53x.."
                        },
                      calc_posx(50, 250, 4, 2),
                      calc_posy(120, 120, 4, 2),
                      {Color.Yellow},
                      {Color.Black}, {New Font("arial", 14 * rsh, FontStyle.Bold)})


                    ' Each answer completes the text of its card. Card 4, (26x20)+(..), takes
                    ' 26x1, and card 6, (..)+(34x2), takes 34x30. Card 8's answer supplies the
                    ' rest after "(53x", so the whole reads (53x20)+(53x8)=. That third answer
                    ' pairs with an empty string in the fourth argument, where the other two have
                    ' asterisks.
                    att_scrivi_tab_mezzo_t_6({"26x1", "34x30", "20)+(53x8)="},
                                                 {4, 6, 8},
                                                 tt,
                                                 {"**", "*********", ""},
                                                {2, 2, 2},
                                                                 True)

                End If


            ElseIf sotto_es > 1 Then
                att_scrivi_tab_mezzo_t_6(0, 0, 0, 0, 0, 0)
            End If


        End If

    End Sub

    ''' <summary>
    ''' Exercise 5 solves 35x26 in five steps: expand it on the cards, compute 35x20 and then 35x6
    ''' on the grid, add the two results, and write the total back on a card. The results 700, 210
    ''' and 910 are written into the code, so changing the factors means changing every step.
    ''' </summary>
    Private Sub esercizio05()
        '-- applicazione della proprietà distributiva


        If ne = 1 Then
            If sotto_es = 1 Then

                If memorizza(, , , , , , , , , , , True) = "inizio" Then

                    p_cons8("Break down and apply the distributive property as in the example in the first row. With this operation, a difficult multiplication is transformed into two simpler multiplications that you can perform on the grid.", 100, 12, 12, 1, True, spieg_scrivi_tab_t_3, 1)

                    ' Four cards in a 2×2 layout. The first row is cyan as the example, the second
                    ' row is yellow as the exercise, and the blank is card 4.
                    p_t({35},
                         {230},
                         {
                        "24x23=",
                        "(24x20)+(24x3)=",
                        "35x26=",
                        ""
                        },
                      calc_posx(20, 250, 2, 2),
                      calc_posy(120, 80, 2, 2),
                      {Color.Cyan, Color.Cyan, Color.Yellow, Color.Yellow},
                      {Color.Black}, {New Font("arial", 14 * rsh, FontStyle.Bold)})


                    ' Card 4 expects the expansion of 35x26.
                    att_scrivi_tab_t_3({
                                "(35x20)+(35x6)="
                                    }, {4},
                                    tt, True)

                End If


            ElseIf sotto_es > 1 Then
                att_scrivi_tab_t_3(0, 0, 0, 0)
            End If

        ElseIf ne = 2 Then

            If sotto_es = 1 Then

                If memorizza(, , , , , , , , , , , True) = "inizio" Then

                    p_cons8("To solve the expression you must do 3 operations: the two multiplications inside the parentheses and then add the results. Start by solving the first operation, which you can already see written on the grid.", 100, 12, 12, 1, True, spieg_operaz, 1)


                    ' Grid entries are parallel arrays: a holds the symbols, b their columns and c
                    ' their rows. So 3, 5 and x land in row 2 at columns 3–5, and 2, 0 and = land
                    ' in row 3 at the same columns, giving a column layout of 35x20.
                    Dim a() As String = {"3", "5", "x", "2", "0", "="}
                    Dim b() As Integer = {3, 4, 5, 3, 4, 5}
                    Dim c() As Integer = {2, 2, 2, 3, 3, 3}
                    Dim d() As Integer = {2, 8, 14}
                    Dim e() As Integer = {4, 4, 4}
                    Dim f() As Integer = {4, 4, 4}
                    Dim g = 3
                    Dim x
                    Dim y
                    Dim z = 18
                    x = 18
                    y = 5
                    ' p_operaz draws the starting grid for this operation; the same x = 18 and y =
                    ' 5 are passed to att_operaz below.
                    p_operaz(5, 350, 30,
                                           30, x, y,
                                             a, b, c, d, e, f, z, g)

                    Dim uu = "Write the result"
                    ' Expected digits for 35x20, placed in row 4: "7" at column 2 and "0" at
                    ' columns 3 and 4, so the row reads 700 under the operands. Arrays a, b and c
                    ' are reused from the drawing step and are reassigned in full.
                    a = {"0", "7", "0"}
                    b = {3, 2, 4}
                    c = {4, 4, 4}
                    ' z_1 holds a single 0 because every entry of a here is a digit to type. The
                    ' later steps pass 5 and 8, which are the counts of leading entries in a that
                    ' are operands already shown on the grid.
                    Dim z_1(0) As Integer
                    Dim v_r() As Object = {uu}
                    Dim x_1(0) As Integer
                    x = 18
                    y = 5
                    g = 0
                    att_operaz(a,
                                           b,
                                             c, z_1,
                                                              v_r, x_1, x, y, g)


                End If


            ElseIf sotto_es > 1 Then
                ' Continuation call with nine zeros, matching the nine arguments of att_operaz.
                att_operaz(0, 0, 0, 0, 0, 0, 0, 0, 0)
            End If


        ElseIf ne = 3 Then

            If sotto_es = 1 Then

                If memorizza(, , , , , , , , , , , True) = "inizio" Then

                    p_cons8("Now carry out the second operation, the one inside the second parenthesis.", 100, 14, 12, 1, True, spieg_operaz, 1)

                    Dim uu = "Write the result"
                    ' The second operation, 35x6, is drawn to the right of the first. Entries 0–4
                    ' show 3 5 x over 6 =. Entries 5–7 are the answer in row 4 at columns 10, 9
                    ' and 8, so the row reads 2 1 0 from left to right, i.e. 210.
                    Dim a() As String = {"3", "5", "x", "6", "=", "0", "1", "2"}
                    Dim b() As Integer = {3, 4, 5, 4, 5, 4, 3, 2}
                    ' Adding 6 moves the base columns (2–5) to 8–11. The loop counter is the
                    ' shared variabili_public.a, which is left at 8 (UBound + 1) afterwards.
                    For variabili_public.a = 0 To UBound(b, 1)
                        b(variabili_public.a) = b(variabili_public.a) + 6
                    Next

                    Dim c() As Integer = {2, 2, 2, 3, 3, 4, 4, 4}
                    ' The value 5 is the number of leading operand entries in a before the typed
                    ' digits.
                    Dim d() As Integer = {5}
                    Dim v_r() As Object = {uu}
                    Dim x_1(0) As Integer
                    Dim x = 18
                    Dim y = 5
                    Dim g = 0
                    att_operaz(a,
                                           b,
                                             c, d,
                                                              v_r, x_1, x, y, g)


                End If


            ElseIf sotto_es > 1 Then
                att_operaz(0, 0, 0, 0, 0, 0, 0, 0, 0)
            End If


        ElseIf ne = 4 Then
            If sotto_es = 1 Then

                If memorizza(, , , , , , , , , , , True) = "inizio" Then

                    p_cons8("Now perform the addition of the two previous results by writing 700+210.", 100, 14, 12, 1, True, spieg_operaz, 1)

                    Dim uu = "Write the result"
                    ' The addition 700+210 is placed further right; the loop adds 12 and moves
                    ' columns 2–5 to 14–17. Rows 2 and 3 hold 7 0 0 + and 2 1 0 =. The last three
                    ' entries are the result in row 4 at columns 16, 15 and 14, which reads 910.
                    Dim a() As String = {"7", "0", "0", "+", "2", "1", "0", "=", "0", "1", "9"}
                    Dim b() As Integer = {2, 3, 4, 5, 2, 3, 4, 5, 4, 3, 2}
                    For variabili_public.a = 0 To UBound(b, 1)
                        b(variabili_public.a) = b(variabili_public.a) + 12
                    Next

                    Dim c() As Integer = {2, 2, 2, 2, 3, 3, 3, 3, 4, 4, 4}
                    ' The value 8 is the number of operand entries before the three answer digits.
                    Dim d() As Integer = {8}
                    Dim v_r() As Object = {uu}
                    Dim x_1(0) As Integer
                    Dim x = 18
                    Dim y = 5
                    Dim g = 0
                    att_operaz(a,
                                           b,
                                             c, d,
                                                              v_r, x_1, x, y, g)
                End If


            ElseIf sotto_es > 1 Then
                att_operaz(0, 0, 0, 0, 0, 0, 0, 0, 0)
            End If


        ElseIf ne = 5 Then
            If sotto_es = 1 Then

                If memorizza(, , , , , , , , , , , True) = "inizio" Then

                    p_cons8("Now put the final result in the yellow card.", 100, 12, 12, 1, True, spieg_scrivi_tab_t_3, 1)

                    ' Card 4 is coloured yellow to match the "yellow card" in the instruction; it
                    ' is the card that received (35x20)+(35x6)= in step 1.
                    tt(4).BackColor = Color.Yellow

                    ' Card 4 is reused as the answer target: 910 = 700 + 210 = 35x26.
                    att_scrivi_tab_t_3({
                                "910"
                                    }, {4},
                                    tt, True)


                End If


            ElseIf sotto_es > 1 Then
                att_scrivi_tab_t_3(0, 0, 0, 0)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Exercise 6 repeats the five steps and grid layout of exercise 5 with 28x24: 28x20 = 560,
    ''' 28x4 = 112 and the total is 672. Only the factors, the digits and the expected results
    ''' differ.
    ''' </summary>
    Private Sub esercizio06()


        If ne = 1 Then
            If sotto_es = 1 Then

                If memorizza(, , , , , , , , , , , True) = "inizio" Then

                    p_cons8("Break down and apply the distributive property as in the example in the first row. With this operation, a difficult multiplication is transformed into two simpler multiplications that you can perform on the grid.", 100, 12, 12, 1, True, spieg_scrivi_tab_t_3, 1)

                    p_t({35},
                         {230},
                         {
                        "24x23=",
                        "(24x20)+(24x3)=",
                        "28x24=",
                        ""
                        },
                      calc_posx(20, 250, 2, 2),
                      calc_posy(120, 80, 2, 2),
                      {Color.Cyan, Color.Cyan, Color.Yellow, Color.Yellow},
                      {Color.Black}, {New Font("arial", 14 * rsh, FontStyle.Bold)})

                    att_scrivi_tab_t_3({
                                "(28x20)+(28x4)="
                                    }, {4},
                                    tt, True)

                End If


            ElseIf sotto_es > 1 Then
                att_scrivi_tab_t_3(0, 0, 0, 0)
            End If

        ElseIf ne = 2 Then

            If sotto_es = 1 Then

                If memorizza(, , , , , , , , , , , True) = "inizio" Then

                    p_cons8("To solve the expression you must do 3 operations: the two multiplications inside the parentheses and then add the results. Start by solving the first operation, which you can already see written on the grid.", 100, 12, 12, 1, True, spieg_operaz, 1)


                    ' Same grid positions as exercise 5's first operation, here showing 28 over
                    ' 20.
                    Dim a() As String = {"2", "8", "x", "2", "0", "="}
                    Dim b() As Integer = {3, 4, 5, 3, 4, 5}
                    Dim c() As Integer = {2, 2, 2, 3, 3, 3}
                    Dim d() As Integer = {2, 8, 14}
                    Dim e() As Integer = {4, 4, 4}
                    Dim f() As Integer = {4, 4, 4}
                    Dim g = 3
                    Dim x
                    Dim y
                    Dim z = 18
                    x = 18
                    y = 5
                    p_operaz(5, 350, 30,
                                           30, x, y,
                                             a, b, c, d, e, f, z, g)

                    Dim uu = "Write the result"
                    ' Result digits for 28x20 in row 4: "6" at column 3, "5" at column 2 and "0"
                    ' at column 4, so the row reads 560.
                    a = {"6", "5", "0"}
                    b = {3, 2, 4}
                    c = {4, 4, 4}
                    Dim z_1(0) As Integer
                    Dim v_r() As Object = {uu}
                    Dim x_1(0) As Integer
                    x = 18
                    y = 5
                    g = 0
                    att_operaz(a,
                                           b,
                                             c, z_1,
                                                              v_r, x_1, x, y, g)


                End If


            ElseIf sotto_es > 1 Then
                att_operaz(0, 0, 0, 0, 0, 0, 0, 0, 0)
            End If


        ElseIf ne = 3 Then

            If sotto_es = 1 Then

                If memorizza(, , , , , , , , , , , True) = "inizio" Then

                    p_cons8("Now carry out the second operation, the one inside the second parenthesis.", 100, 14, 12, 1, True, spieg_operaz, 1)

                    Dim uu = "Write the result"
                    ' 28x4 is shifted 6 columns to the right. The answer entries go to columns 10,
                    ' 9 and 8 as 2, 1 and 1, so the row reads 112.
                    Dim a() As String = {"2", "8", "x", "4", "=", "2", "1", "1"}
                    Dim b() As Integer = {3, 4, 5, 4, 5, 4, 3, 2}
                    For variabili_public.a = 0 To UBound(b, 1)
                        b(variabili_public.a) = b(variabili_public.a) + 6
                    Next

                    Dim c() As Integer = {2, 2, 2, 3, 3, 4, 4, 4}
                    Dim d() As Integer = {5}
                    Dim v_r() As Object = {uu}
                    Dim x_1(0) As Integer
                    Dim x = 18
                    Dim y = 5
                    Dim g = 0
                    att_operaz(a,
                                           b,
                                             c, d,
                                                              v_r, x_1, x, y, g)


                End If


            ElseIf sotto_es > 1 Then
                att_operaz(0, 0, 0, 0, 0, 0, 0, 0, 0)
            End If


        ElseIf ne = 4 Then
            If sotto_es = 1 Then

                If memorizza(, , , , , , , , , , , True) = "inizio" Then

                    p_cons8("Now perform the addition of the two previous results by writing 560+112.", 100, 14, 12, 1, True, spieg_operaz, 1)

                    Dim uu = "Write the result"
                    ' 560+112 sits at columns 14–17 after the shift of 12. The answers 2, 7 and 6
                    ' go to columns 16, 15 and 14, so the row reads 672.
                    Dim a() As String = {"5", "6", "0", "+", "1", "1", "2", "=", "2", "7", "6"}
                    Dim b() As Integer = {2, 3, 4, 5, 2, 3, 4, 5, 4, 3, 2}
                    For variabili_public.a = 0 To UBound(b, 1)
                        b(variabili_public.a) = b(variabili_public.a) + 12
                    Next

                    Dim c() As Integer = {2, 2, 2, 2, 3, 3, 3, 3, 4, 4, 4}
                    Dim d() As Integer = {8}
                    Dim v_r() As Object = {uu}
                    Dim x_1(0) As Integer
                    Dim x = 18
                    Dim y = 5
                    Dim g = 0
                    att_operaz(a,
                                           b,
                                             c, d,
                                                              v_r, x_1, x, y, g)
                End If


            ElseIf sotto_es > 1 Then
                att_operaz(0, 0, 0, 0, 0, 0, 0, 0, 0)
            End If


        ElseIf ne = 5 Then
            If sotto_es = 1 Then

                If memorizza(, , , , , , , , , , , True) = "inizio" Then

                    p_cons8("Now put the final result in the yellow card.", 100, 12, 12, 1, True, spieg_scrivi_tab_t_3, 1)

                    ' Card 4 is marked yellow in the same way as in exercise 5.
                    tt(4).BackColor = Color.Yellow

                    ' 672 = 560 + 112 = 28x24.
                    att_scrivi_tab_t_3({
                                "672"
                                    }, {4},
                                    tt, True)


                End If


            ElseIf sotto_es > 1 Then
                att_scrivi_tab_t_3(0, 0, 0, 0)
            End If
        End If

    End Sub
    ''' <summary>
    ''' Exercises 7 to 14 have empty bodies, and prep_int gives each of them 0 in eserc; if ritorno
    ''' dispatches to one of them, nothing is drawn.
    ''' </summary>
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
    Private Sub esercizio13()

    End Sub
    Private Sub esercizio14()

    End Sub
End Module
