''' <summary>
''' Runs a fixed series of fraction exercises, one step per call, with the step chosen by shared
''' state. prep_int fills the eserc counts and resets esercx, ne and sotto_es. ritorno then
''' dispatches on esercx to one esercizio sub, which branches on sotto_es and on the event name read
''' from memorizza. In case 1, on "inizio", each exercise clears the screen with scarica_es, builds
''' its cards, strips and images, and hands the expected answers to an attiva or attiva_scrivi
''' checker. Exercises 4 and 5 handle colouring clicks and the "ok" check here, and move themselves
''' on by setting sotto_es to 2 and calling p_inizio(3, True) after a correct answer. Controls are
''' reached through the shared arrays lin_t, t7_t and l2_t, which are indexed from 1.
''' </summary>
Module Intervention32

    ''' <summary>
    ''' Builds a matching exercise with six yellow fraction cards and six green cards that hold the
    ''' readings. Each yellow card is a numerator from a6 over a denominator from a7, with an image
    ''' from p_sh placed between the two. Which branch runs depends only on ne and sotto_es.
    ''' </summary>
    Private Sub esercizio01()

        ' For any other ne this sub does nothing, because no Else branch exists.
        If ne = 1

            Select Case sotto_es

                Case 1

                    ' x1 is the value compared with "inizio" below. Every positional argument of
                    ' memorizza is left out except one True flag, and the flag's position differs
                    ' between the x1 and x2 calls.
                    Dim x1 As Object = memorizza(, , , , , , , , , , , True)
                    Dim x2 As Object = memorizza(, , , , , , , , , , , , , True)

                    ' Only the "inizio" event sets up the exercise. scarica_es runs first, so the
                    ' controls built below are created after it.
                    If x1 = "inizio" Then
                        scarica_es()

                        '*********** Parte di testo *************
                        Dim txt1 As String = "To indicate the parts of a whole, mathematicians use FRACTIONS, which are the numbers you see on the yellow cards. Find out how these fractions are read by dragging the correct green card next to each of them."
                        Dim w1 As Object = spieg_ass
                        ' The same p_cons8 call shape is used by every exercise here: text, four
                        ' numbers, True, a second text or object, and a trailing 1 or 2.
                        Call p_cons8(txt1, 120, 12, 12, 9, True, w1, 2)

                        '*********** Parte di assegnazione *************
                        Dim x1_1 As Object = 50
                        ' These six coordinates and two spacings go unchanged to p_ass_vert_l2_12.
                        ' No calculation here depends on them.
                        Dim y1_1 As Object = 150
                        Dim x2_1 As Object = 60
                        Dim y2_1 As Object = 170
                        Dim x3_1 As Object = 50
                        Dim y3_1 As Object = 300
                        Dim d_1 As Object = 70
                        Dim d2_1 As Object = 24
                        ' a_1 stays empty, so the yellow cards show only the fraction digits
                        ' placed below. The readings appear only on the green cards a1_1.
                        Dim a_1(5) As String
                        ' Both arrays run from index 0 to 5, six entries, matching the six
                        ' positions that calc_posx(…, 6, 1) returns for the cards below.
                        Dim a1_1(5) As String
                        a_1(0) = ""
                        a_1(1) = ""
                        a_1(2) = ""
                        a_1(3) = ""
                        a_1(4) = ""
                        a_1(5) = ""
                        ' The readings are not in card order. The att_ass_l2 list ties each one to
                        ' its card. For example, a1_1(3) is "6 eighths" and entry 4 of that list
                        ' is 4, which is card a6(3) over a7(3), 6 over 8.
                        a1_1(0) = "2 thirds"
                        a1_1(1) = "3 quarters"
                        a1_1(2) = "2 fifths"
                        a1_1(3) = "6 eighths"
                        a1_1(4) = "3 tenths"
                        a1_1(5) = "7 tenths"
                        Dim c_1(0) As Color
                        Dim c1_1(0) As Color
                        c_1(0) = Color.Yellow
                        c1_1(0) = Color.GreenYellow

                        ' One colour each is passed, Yellow for the empty cards and GreenYellow
                        ' for the readings, as one-element arrays.
                        Call p_ass_vert_l2_12(x1_1, y1_1, x2_1, y2_1, x3_1, y3_1, d_1, d2_1, a_1, a1_1, c_1, c1_1)

                        '*********** Parte di tabella ************* 

                        '*********** Campo destinazione *************

                        Dim x6 As Object = {25}
                        ' x6 and y6 are one-element arrays, so the single value 25 and the single
                        ' value 50 apply to all six numerator cards.
                        Dim y6 As Object = {50}

                        ' a6(k) pairs with a7(k) to form card k + 1. For example, a6(0) over a7(0)
                        ' is 7 over 10, which matches the reading "7 tenths" in a1_1(5).
                        Dim a6(5) As String

                        a6(0) = "7"
                        a6(1) = "3"
                        a6(2) = "2"
                        a6(3) = "6"
                        a6(4) = "3"
                        a6(5) = "2"

                        ' From here on, x1 holds positions, not the memorizza result. The "inizio"
                        ' test has already been made.
                        x1 = calc_posx(60, 70, 6, 1)
                        ' The numerators sit at y 151 and the denominators further down at y 174,
                        ' with the same six x positions, so each a6 entry lies directly above its
                        ' a7 entry.
                        y1 = calc_posy(151, 70, 6, 1)

                        Dim f6(0) As Font
                        Dim t6(0) As Integer
                        Dim lun1(0) As Integer
                        Dim c1(0) As Color
                        Dim c2(0) As Color

                        ' Every font in this module is sized as a base size times rsh, here 14 *
                        ' rsh.
                        f6(0) = New Font("arial", 14 * rsh, FontStyle.Bold)
                        t6(0) = 2

                        c1(0) = Color.Black
                        c2(0) = Color.Yellow

                        ' f6, t6, lun1, c1 and c2 are reused for the denominator row below. They
                        ' are set again to the same values before that call.
                        Call p_l1_11(x6, y6, a6, x1, y1, f6, t6, lun1, c1, c2)

                        '*********** Campo denominatore *************

                        Dim x7 As Object = {25}
                        Dim y7 As Object = {50}

                        Dim a7(5) As String

                        ' The denominators must stay index-aligned with a6. For example, a6(2)
                        ' over a7(2) is 2 over 3, card 3, which the att_ass_l2 list gives to "2
                        ' thirds".
                        a7(0) = "10"
                        a7(1) = "10"
                        a7(2) = "3"
                        a7(3) = "8"
                        a7(4) = "4"
                        a7(5) = "5"

                        ' Only the y start changes from the numerator row, 151 to 174.
                        x1 = calc_posx(60, 70, 6, 1)
                        y1 = calc_posy(174, 70, 6, 1)

                        f6(0) = New Font("arial", 14 * rsh, FontStyle.Bold)
                        t6(0) = 2

                        c1(0) = Color.Black
                        c2(0) = Color.Yellow

                        Call p_l1_11(x7, y7, a7, x1, y1, f6, t6, lun1, c1, c2)

                        '*********** Parte di attivazione ************* 
                        Dim intlun1(0) As Integer
                        Dim stile(0) As PictureBoxSizeMode
                        stile(0) = PictureBoxSizeMode.StretchImage
                        Dim dim6(0) As Integer
                        Dim numlin(0) As Integer
                        dim6(0) = 20
                        numlin(0) = 1
                        ' The images start at x 76 and y 172, to the right of the card x of 60 and
                        ' between the rows at y 151 and 174.
                        x1 = calc_posx(76, 70, 6, 1)
                        y1 = calc_posy(172, 70, 6, 1)
                        Dim im(0) As Object
                        ' Every image placed in this module comes from mag_imm_picturebox(88).
                        im(0) = mag_imm_picturebox(88).Image

                        ' numlin, dim6, stile and im are one-element arrays used for all six
                        ' positions in x1.
                        Call p_sh(numlin, dim6, x1, y1, im, stile, intlun1)

                        ' UBound + 1 is the number of positions in x1, so lin_t(1) to lin_t(6) are
                        ' brought to the front here. lin_t is read from index 1.
                        For a = 1 To UBound(x1) + 1

                            lin_t(a).BringToFront()

                        Next


                        ' Entry k is the 1-based position, among the yellow fractions a6 over a7,
                        ' of the reading in a1_1(k - 1). For example, a1_1(0) is "2 thirds" and
                        ' a6(2) over a7(2) is 2 over 3, so entry 1 is 3. Reordering any of the
                        ' three card lists means recomputing this list.
                        attiva.att_ass_l2({3, 5, 6, 4, 2, 1})

                    End If

                ' For any sotto_es above 1, this branch only repeats att_ass_l2 with the same
                ' list. The list literal therefore has to be kept identical in both places.
                Case Is > 1

                    attiva.att_ass_l2({3, 5, 6, 4, 2, 1})

            End Select

        End If

    End Sub

    ''' <summary>
    ''' Builds a writing exercise with twelve fractions in a 6 by 2 grid and a yellow card beside
    ''' each one for the pupil to type the reading. The numerators come from a6 and the denominators
    ''' from a7, index-aligned. The texts expected on cards 2 to 12 are passed to
    ''' att_scrivi_tab_ucase_t_3 at setup.
    ''' </summary>
    Private Sub esercizio02()

        ' Only ne = 1 does anything, as in esercizio01.
        If ne = 1

            Select Case sotto_es

                Case 1
                    Dim x1 As Object = memorizza(, , , , , , , , , , , True)
                    Dim x2 As Object = memorizza(, , , , , , , , , , , , , True)

                    ' Setup runs only on "inizio", the same as in esercizio01.
                    If x1 = "inizio" Then
                        scarica_es()

                        '*********** Parte di spiegazione ************* 
                        Dim x1_1 As Object = "Write on the yellow cards how the fraction is read; look at the example already completed."
                        Dim w1 As Object = spieg_scrivi_tab_t_3
                        Call p_cons8(x1_1, 100, 16, 12, 9, True, w1, 1)

                        '*********** Parte di tabella ************* 

                        Dim x6 As Object = {25}
                        Dim y6 As Object = {50}

                        ' a6(k) over a7(k) is card k + 1. For example, a6(4) over a7(4) is 1 over
                        ' 2, and ass(3) = "1 half" is checked on card x_att(3) = 5.
                        Dim a6(11) As String

                        a6(0) = "2"
                        a6(1) = "2"
                        a6(2) = "3"
                        a6(3) = "3"
                        a6(4) = "1"
                        a6(5) = "1"
                        a6(6) = "2"
                        a6(7) = "3"
                        a6(8) = "2"
                        a6(9) = "4"
                        a6(10) = "6"
                        a6(11) = "1"

                        ' As elsewhere in this module, the last two arguments multiply to the
                        ' number of entries, here 6 × 2 = 12. This matches the 12 entries of a6,
                        ' a7 and a1.
                        x1 = calc_posx(60, 280, 6, 2)
                        ' The numerator rows start at y 152 and the denominators at 174, on the
                        ' same x grid with a 280 step.
                        y1 = calc_posy(152, 70, 6, 2)

                        Dim f6(0) As Font
                        Dim t6(0) As Integer
                        Dim lun1(0) As Integer
                        Dim c1(0) As Color
                        Dim c2(0) As Color

                        f6(0) = New Font("arial", 14 * rsh, FontStyle.Bold)
                        t6(0) = 2

                        c1(0) = Color.Black
                        c2(0) = Color.Transparent

                        Call p_l1_11(x6, y6, a6, x1, y1, f6, t6, lun1, c1, c2)

                        '*********** Campo denominatore *************

                        Dim x7 As Object = {25}
                        Dim y7 As Object = {50}

                        Dim a7(11) As String

                        a7(0) = "3"
                        a7(1) = "5"
                        a7(2) = "4"
                        a7(3) = "7"
                        a7(4) = "2"
                        a7(5) = "6"
                        a7(6) = "7"
                        a7(7) = "10"
                        a7(8) = "9"
                        a7(9) = "9"
                        a7(10) = "10"
                        a7(11) = "9"

                        x1 = calc_posx(60, 280, 6, 2)
                        y1 = calc_posy(174, 70, 6, 2)

                        f6(0) = New Font("arial", 14 * rsh, FontStyle.Bold)
                        t6(0) = 2

                        c1(0) = Color.Black
                        c2(0) = Color.Transparent

                        Call p_l1_11(x7, y7, a7, x1, y1, f6, t6, lun1, c1, c2)

                        '*********** Parte di attivazione ************* 

                        Dim stile(0) As PictureBoxSizeMode
                        stile(0) = PictureBoxSizeMode.StretchImage
                        Dim dim6(0) As Integer
                        Dim numlin(0) As Integer
                        dim6(0) = 20
                        numlin(0) = 1
                        x1 = calc_posx(76, 280, 6, 2)
                        y1 = calc_posy(174, 70, 6, 2)
                        Dim im(0) As Object
                        im(0) = mag_imm_picturebox(88).Image
                        ' p_sh receives lun1 here, the same array already passed to both p_l1_11
                        ' calls.
                        Call p_sh(numlin, dim6, x1, y1, im, stile, lun1)

                        For a = 1 To UBound(x1) + 1

                            lin_t(a).BringToFront()

                        Next

                        ' x6 and y6 are reassigned and now carry the values 30 and 120 into
                        ' p_t_7_bis, not into p_l1_11.
                        y6 = {120}
                        x6 = {30}

                        ' The writing cards start at x 106, 46 to the right of the fractions at x
                        ' 60. They use the same 280 and 70 steps, so each card stays beside its
                        ' fraction.
                        x1 = calc_posx(106, 280, 6, 2)
                        y1 = calc_posy(158, 70, 6, 2)

                        Dim c6(0) As Color
                        ' a1 has twelve entries, one per grid position from calc_posx(…, 6, 2).
                        Dim a1(11) As String
                        Dim t1(0) As Integer

                        c6(0) = Color.Yellow
                        t1(0) = 14

                        ' Only the first card is filled, as the worked example for a6(0) over
                        ' a7(0), 2 over 3. The other eleven stay empty for the pupil to write in.
                        a1(0) = "2 thirds"
                        a1(1) = ""
                        a1(2) = ""
                        a1(3) = ""
                        a1(4) = ""
                        a1(5) = ""
                        a1(6) = ""
                        a1(7) = ""
                        a1(8) = ""
                        a1(9) = ""
                        a1(10) = ""
                        a1(11) = ""
                        ' t1 sets the size 14 and c6 the colour Yellow, each given once for all
                        ' twelve cards.
                        Call p_t_7_bis(x6, y6, x1, y1, a1, t1, c6)

                        ' x_att(k) is the 1-based card number whose fraction ass(k) reads. Card 1
                        ' is the worked example, so ass(0) = "2 fifths" belongs to card 2, where
                        ' a6(1) over a7(1) is 2 over 5. ass must follow the order of a6 and a7
                        ' from their second entry on.
                        Dim x_att(10) As Integer
                        ' ass and x_att both have eleven entries and must stay the same length and
                        ' order. For example, ass(9) = "6 tenths" is checked on card x_att(9) =
                        ' 11, which is a6(10) over a7(10), 6 over 10.
                        Dim ass(10) As String
                        x_att(0) = 2
                        x_att(1) = 3
                        x_att(2) = 4
                        x_att(3) = 5
                        x_att(4) = 6
                        x_att(5) = 7
                        x_att(6) = 8
                        x_att(7) = 9
                        x_att(8) = 10
                        x_att(9) = 11
                        x_att(10) = 12


                        ass(0) = "2 fifths"
                        ass(1) = "3 quarters"
                        ass(2) = "3 sevenths"
                        ass(3) = "1 half"
                        ass(4) = "1 sixth"
                        ass(5) = "2 sevenths"
                        ass(6) = "3 tenths"
                        ass(7) = "2 ninths"
                        ass(8) = "4 ninths"
                        ass(9) = "6 tenths"
                        ass(10) = "1 ninth"

                        ' The answers and their card numbers are handed over only here, at setup.
                        ' Later steps call the same routine with zeros.
                        attiva_scrivi.att_scrivi_tab_ucase_t_3(ass, x_att, tt, True)

                    End If

                ' Zeros stand in for every argument when sotto_es is above 1.
                Case Is > 1

                    attiva_scrivi.att_scrivi_tab_ucase_t_3(0, 0, 0, 0)

            End Select

        End If

    End Sub

    ''' <summary>
    ''' Shows eight strips drawn by p_strisce_fraz and, beside each strip, two stacked boxes where
    ''' the pupil types a fraction. Strip 1 is filled in as the example. The texts expected in the
    ''' remaining fourteen boxes are passed to att_scrivi_tab_mezzo_t_6, keyed by index into t7_t.
    ''' </summary>
    Private Sub esercizio03()

        ' Only ne = 1 does anything here.
        If ne = 1

            Select Case sotto_es

                Case 1
                    Dim x1 As Object = memorizza(, , , , , , , , , , , True)

                    If x1 = "inizio" Then
                        scarica_es()

                        '*********** Parte di spiegazione ************* 
                        Dim x1_1 As String = "Look at these strips and write on the labels next to them how much of the strip is colored (the first label has already been completed as an example)."
                        Dim w1 As String = "After each digit entered, press 'Enter'."
                        Call p_cons8(x1_1, 95, 14, 12, 9, True, w1, 1)

                        ' This local ne hides the module-level ne for the rest of this block.
                        ' p_strisce_fraz therefore always receives 1 here, as n_es does in
                        ' esercizio04 and esercizio05.
                        Dim ne As Object = 1
                        Dim y0 As Object = 110
                        Dim ns As Object = 8
                        Dim bordo As Object = 30
                        Dim lato As Object = 500
                        Dim fo As Object = 60
                        ' tes and den hold one value per strip, eight each, matching ns = 8. The
                        ' expected fraction for strip k is den(k - 1) over tes(k - 1). For
                        ' example, strip 1 gives 2 over 3, the prefilled example, and strip 8
                        ' gives 3 over 10, as aa5(12) and aa5(13) confirm.
                        Dim tes As Object = {3, 4, 2, 7, 10, 5, 6, 10}
                        Dim den As Object = {2, 3, 1, 2, 6, 2, 1, 3}
                        Dim c1 As Color = Color.White
                        Dim c2 As Color = Color.Magenta

                        Call p_strisce_fraz(ne, y0, ns, bordo, lato, fo, tes, den, c1, c2)

                        '*********** Parte di tabella ************* 

                        Dim x6 As Object = {32}
                        Dim x7 As Object = {24}
                        ' There are eight positions in one column at x 515, starting at y 104. The
                        ' second p_t7 call below uses y 129, 25 lower, for the denominator boxes.
                        Dim x1_2 As Object = calc_posx(515, 68, 8, 1)
                        Dim y1_2 As Object = calc_posy(104, 60, 8, 1)

                        Dim aa(7) As String
                        ' Only the first top box is prefilled. With the "3" set in the next call,
                        ' this gives the worked example 2 over 3 for strip 1.
                        aa(0) = "2"
                        aa(1) = ""
                        aa(2) = ""
                        aa(3) = ""
                        aa(4) = ""
                        aa(5) = ""
                        aa(6) = ""
                        aa(7) = ""
                        Dim ff(0) As Font
                        ff(0) = New Font("arial", 12 * rsh, FontStyle.Bold)

                        Dim c_1(0) As Color
                        Dim c1_1(0) As Color

                        c_1(0) = Color.Yellow
                        c1_1(0) = Color.Black

                        ' x7 is passed before x6 in p_t7, the reverse of the order used for
                        ' p_l1_11. The ess list below treats the boxes from this call as t7_t 1 to
                        ' 8 and those from the next call as 9 to 16.
                        Call p_t7(x7, x6, aa, x1_2, y1_2, c_1, c1_1, ff)

                        '*********** Parte di tabella ************* 

                        x6 = {32}
                        x7 = {22}
                        x1_2 = calc_posx(515, 68, 8, 1)
                        y1_2 = calc_posy(129, 60, 8, 1)

                        aa(0) = "3"
                        aa(1) = ""
                        aa(2) = ""
                        aa(3) = ""
                        aa(4) = ""
                        aa(5) = ""
                        aa(6) = ""
                        aa(7) = ""

                        ' ReDim rebuilds the one-element font array before the font is assigned
                        ' again.
                        ReDim ff(0)

                        ff(0) = New Font("arial", 12 * rsh, FontStyle.Bold)

                        c_1(0) = Color.Yellow
                        c1_1(0) = Color.Black

                        Call p_t7(x7, x6, aa, x1_2, y1_2, c_1, c1_1, ff)

                        '*********** Parte di attivazione ************* 

                        Dim lun1(0) As Integer
                        Dim stile(0) As PictureBoxSizeMode
                        stile(0) = PictureBoxSizeMode.StretchImage
                        x6 = {28}
                        ' x7 = 2 and x6 = 28 fill the first two slots of p_sh, the slots that take
                        ' numlin = 1 and dim6 = 20 in esercizio01.
                        x7 = {2}
                        ' The images start at x 516 and y 127, between the top boxes at y 104 and
                        ' the bottom boxes at 129.
                        x1_2 = calc_posx(516, 70, 8, 1)
                        y1_2 = calc_posy(127, 60, 8, 1)
                        Dim ii(0) As Object
                        ii(0) = mag_imm_picturebox(88).Image

                        Call p_sh(x7, x6, x1_2, y1_2, ii, stile, lun1)

                        For a = 1 To UBound(x1_2) + 1

                            lin_t(a).BringToFront()

                        Next

                        ' There are 16 boxes, the 8 positions times two p_t7 calls, so the count
                        ' is doubled. The next loop uses the same count to remove their borders.
                        For a = 1 To (UBound(x1_2) + 1) * 2

                            t7_t(a).BringToFront()

                        Next

                        For a = 1 To (UBound(x1_2) + 1) * 2

                            t7_t(a).BorderStyle = BorderStyle.None

                        Next

                        x6 = {54}
                        x7 = {40}
                        ' The p_l2 row starts at x 511 and y 100, just left of and above the
                        ' boxes. It gets eight empty texts, with ll6 = 2 and ll7 = 1, the same
                        ' settings used in esercizio04 and esercizio05.
                        x1_2 = calc_posx(511, 70, 8, 1)
                        y1_2 = calc_posy(100, 60, 8, 1)

                        Dim aa1(7) As String
                        aa1(0) = ""
                        aa1(1) = ""
                        aa1(2) = ""
                        aa1(3) = ""
                        aa1(4) = ""
                        aa1(5) = ""
                        aa1(6) = ""
                        aa1(7) = ""
                        Dim ff1(0) As Font
                        Dim ll6(0) As Integer
                        Dim ll7(0) As Integer

                        ff1(0) = New Font("arial", 12 * rsh, FontStyle.Bold)

                        ll6(0) = 2
                        ll7(0) = 1

                        c_1(0) = Color.Yellow
                        c1_1(0) = Color.Black

                        Call p_l2(x6, x7, aa1, x1_2, y1_2, ff1, ll6, ll7, c_1, c1_1)

                        ' aa5(k) is the text expected in box t7_t(ess(k)). The fourteen pairs
                        ' cover strips 2 to 8, with the numerator in the top box and the
                        ' denominator in the box below.
                        Dim aa5(13) As String
                        Dim ess(13) As Integer

                        aa5(0) = "3"
                        aa5(1) = "4"
                        aa5(2) = "1"
                        aa5(3) = "2"
                        aa5(4) = "2"
                        aa5(5) = "7"
                        aa5(6) = "6"
                        aa5(7) = "10"
                        aa5(8) = "2"
                        aa5(9) = "5"
                        aa5(10) = "1"
                        aa5(11) = "6"
                        aa5(12) = "3"
                        aa5(13) = "10"

                        ' Each even entry is a top box from 2 to 8, and the next entry is that
                        ' number plus 8, the box directly under it. For example, aa5(0) "3" goes
                        ' to box 2 and aa5(1) "4" to box 10, giving 3 over 4 for strip 2, den(1)
                        ' over tes(1). Boxes 1 and 9 are left out because they hold the example.
                        ess = {2, 10, 3, 11, 4, 12, 5, 13, 6, 14, 7, 15, 8, 16}

                        ' tab refers to the t7_t array itself. This lets the checker reach the
                        ' same boxes that ess indexes.
                        Dim tab As Object = t7_t
                        ' b1 and c5 have fourteen entries, one for each entry in aa5 and ess.
                        Dim b1(13) As String
                        Dim c5(13) As Integer

                        b1(0) = ""
                        b1(1) = ""
                        b1(2) = ""
                        b1(3) = ""
                        b1(4) = ""
                        b1(5) = ""
                        b1(6) = ""
                        b1(7) = ""
                        b1(8) = ""
                        b1(9) = ""
                        b1(10) = ""
                        b1(11) = ""
                        b1(12) = ""
                        b1(13) = ""

                        ' The answer data reaches the checker only on this call. Later steps pass
                        ' zeros.
                        Call attiva_scrivi.att_scrivi_tab_mezzo_t_6(aa5, ess, tab, b1, c5, True)

                    End If

                ' Zeros stand in for every argument when sotto_es is above 1.
                Case Is > 1

                    Call attiva_scrivi.att_scrivi_tab_mezzo_t_6(0, 0, 0, 0, 0, 0)

            End Select

        End If

    End Sub

    ''' <summary>
    ''' Runs one colouring task for each ne from 1 to 6 on the same six blank strips, with a
    ''' fraction shown in two stacked boxes. Setup in case 1 moves the exercise to case 2. In case
    ''' 2, mouse events colour l2_t cells, and "ok" counts the yellow cells against the fraction. A
    ''' correct answer reaches esatto and p_inizio(3, True). Case 3 ends the exercise with fine.
    ''' </summary>
    Private Sub esercizio04()

        ' Only ne 1 to 6 are handled here. This also keeps every Choose(ne, …) below within its
        ' six choices, since Choose returns Nothing for an index outside them.
        If ne = 1 OrElse ne = 2 OrElse ne = 3 OrElse ne = 4 OrElse ne = 5 OrElse ne = 6

            Select Case sotto_es

                Case 1
                    Dim x1 As Object = memorizza(, , , , , , , , , , , True)

                    If x1 = "inizio" Then
                        scarica_es()

                        Dim t1 As Object
                        ' Only the first repetition gets the longer instruction. Any ne above 1
                        ' gets the short one.
                        If ne = 1 Then t1 = "Choose the appropriate strip and color the part of the strip indicated by the fraction written on the yellow card. For coloring the strips, see the explanations beside."
                        If ne > 1 Then t1 = "Color the part of the strip indicated by the fraction."
                        '*********** Parte di spiegazione ************* 
                        Dim x1_1 As String = t1
                        Dim w1 As String = "To color the parts of a strip, click with the left mouse button; to remove the color, click it with the right mouse button. When you have finished coloring, press 'Enter'."
                        Call p_cons8(x1_1, 95, 14, 12, 9, True, w1, 1)

                        ' None of the strip arguments depend on ne, so all six repetitions show
                        ' the same strips. Only the fraction and the check change.
                        Dim n_es As Object = 1
                        Dim y0 As Object = 115
                        Dim ns As Object = 6
                        Dim bordo As Object = 30
                        Dim lato As Object = 400
                        Dim fo As Object = 80
                        ' tes sets the strip that each fraction refers to. For every ne, the
                        ' denominator shown equals tes(x2 - 1), where x2 is the strip number
                        ' chosen at "ok".
                        Dim tes As Object = {3, 4, 2, 7, 10, 5}
                        Dim den As Object = {2, 3, 1, 2, 6, 2}
                        Dim c1 As Color = Color.White
                        ' Both colours are White, so no strip starts coloured and the pupil
                        ' colours from a blank strip. esercizio03 uses Magenta to show the
                        ' coloured part instead.
                        Dim c2 As Color = Color.White

                        Call p_strisce_fraz(n_es, y0, ns, bordo, lato, fo, tes, den, c1, c2)

                        '*********** Parte di tabella ************* 

                        Dim x6 As Object = {32}
                        Dim x7 As Object = {22}
                        ' The count arguments 1, 1 give a single position, so there is one
                        ' numerator box, one denominator box and one image.
                        Dim x1_2 As Object = calc_posx(465, 68, 1, 1)
                        Dim y1_2 As Object = calc_posy(304, 60, 1, 1)

                        Dim aa(0) As Object
                        ' This is the numerator for each ne. For example, ne = 2 gives 4, and with
                        ' the denominator 7 chosen below the fraction is 4 over 7. The list must
                        ' match x3 in case 2.
                        aa(0) = Choose(ne, 2, 4, 3, 3, 1, 2)

                        Dim ff(0) As Font
                        ff(0) = New Font("arial", 12 * rsh, FontStyle.Bold)

                        Dim c_1(0) As Color
                        Dim c1_1(0) As Color

                        c_1(0) = Color.Yellow
                        c1_1(0) = Color.Black

                        Call p_t7(x7, x6, aa, x1_2, y1_2, c_1, c1_1, ff)

                        '*********** Parte di tabella ************* 

                        x6 = {32}
                        x7 = {22}
                        x1_2 = calc_posx(465, 68, 1, 1)
                        y1_2 = calc_posy(330, 60, 1, 1)

                        ' This is the denominator for each ne. For example, ne = 3 gives 5, and x2
                        ' = 6 at "ok" selects strip 6, where tes(5) = 5.
                        aa(0) = Choose(ne, 10, 7, 5, 4, 2, 3)

                        ReDim ff(0)

                        ff(0) = New Font("arial", 12 * rsh, FontStyle.Bold)

                        c_1(0) = Color.Yellow
                        c1_1(0) = Color.Black

                        Call p_t7(x7, x6, aa, x1_2, y1_2, c_1, c1_1, ff)

                        '*********** Parte di attivazione ************* 

                        Dim lun1(0) As Integer
                        Dim stile(0) As PictureBoxSizeMode
                        stile(0) = PictureBoxSizeMode.StretchImage
                        x6 = {28}
                        x7 = {2}
                        ' The image sits at y 327, between the numerator box at 304 and the
                        ' denominator box at 330.
                        x1_2 = calc_posx(466, 70, 1, 1)
                        y1_2 = calc_posy(327, 60, 1, 1)
                        Dim ii(0) As Object
                        ii(0) = mag_imm_picturebox(88).Image

                        ' lun1 is an empty one-element array that is passed only to p_sh here.
                        Call p_sh(x7, x6, x1_2, y1_2, ii, stile, lun1)

                        x6 = {54}
                        x7 = {40}
                        x1_2 = calc_posx(461, 70, 1, 1)
                        y1_2 = calc_posy(300, 60, 1, 1)

                        Dim aa1(0) As String
                        aa1(0) = ""
                        ReDim ff(0)
                        Dim ll6(0) As Integer
                        Dim ll7(0) As Integer

                        ff(0) = New Font("arial", 12 * rsh, FontStyle.Bold)

                        ll6(0) = 2
                        ll7(0) = 1

                        c_1(0) = Color.Yellow
                        c1_1(0) = Color.Black

                        Call p_l2(x6, x7, aa1, x1_2, y1_2, ff, ll6, ll7, c_1, c1_1)

                        ' x1_2 holds one position, so only lin_t(1) is brought to the front.
                        For a = 1 To UBound(x1_2) + 1

                            lin_t(a).BringToFront()

                        Next

                        ' inizio is blanked and disabled while ok is shown and focused, so
                        ' pressing Enter, as the explanation asks, activates ok. The same steps
                        ' are repeated in esercizio05.
                        MainForm.inizio.Text = ""
                        MainForm.inizio.Enabled = False
                        MainForm.ok.Visible = True
                        MainForm.ok.Enabled = True
                        MainForm.ok.Focus()

                        ' This sends later events, clicks on l2 cells and "ok", to Case 2. Case 1
                        ' reacts only to "inizio", so without this step the strips could not be
                        ' coloured or checked.
                        sotto_es = 2

                    End If

                ' One call handles one event. x1 decides whether it is a cell click ("l2") or the
                ' check ("ok"). Any other event leaves the cells as they are.
                Case 2

                    ' Four values are read with different memorizza flags. x1 is the event name,
                    ' x6 is compared with "mousedown", x7 is used as an l2_t index and x8 is
                    ' compared with MouseButtons.
                    Dim x1 As Object = memorizza(, , , , , , , , , , , True)
                    Dim x6 As Object = memorizza(, , , , , , , , , , , , , True)
                    Dim x7 As Object = memorizza(, , , , , , , , True)
                    Dim x8 As Object = memorizza(, , , , , , , True)

                    If x1 = "l2" Then
                        If x6 = "mousedown" Then
                            ' Only indices 1 to 100 reach l2_t; any other value from memorizza is
                            ' ignored.
                            If x7 > 0 Then
                                If x7 < 101 Then
                                    ' Left sets Yellow and right sets White. The check on "ok"
                                    ' counts only Yellow, so a White cell counts as uncoloured.
                                    If x8 = MouseButtons.Left Then
                                        l2_t(x7).BackColor = Color.Yellow
                                    End If

                                    If x8 = MouseButtons.Right Then
                                        l2_t(x7).BackColor = Color.White
                                    End If
                                End If
                            End If
                        End If
                    End If

                    ' Pressing "ok" does not change any cell colours. It only counts them and
                    ' reports a result.
                    If x1 = "ok" Then

                        Dim col1 As Color = Color.Yellow
                        ' x2 is the strip checked for each ne, chosen so that tes(x2 - 1) equals
                        ' the denominator shown. For example, ne = 1 gives x2 = 5, and tes(4) = 10
                        ' matches 2 over 10. x3 repeats the numerator list from setup.
                        Dim x2 As Object = Choose(ne, 5, 4, 6, 2, 3, 1)
                        Dim x3 As Object = Choose(ne, 2, 4, 3, 3, 1, 2)

                        Dim x4 As Boolean = False
                        ' x5 and x9 are new locals that start at 0 every time "ok" is handled, so
                        ' counts never carry over between presses.
                        Dim x5 As Integer
                        Dim x9 As Integer

                        ' This counts yellow cells in all six strips, reading l2_t in blocks of 10
                        ' cells per strip starting at index 1, so cells after x2 * 10 are read
                        ' too.
                        For a = 1 To 6 * 10

                            If l2_t(a).BackColor = col1 Then x5 += 1

                        Next

                        ' This counts yellow cells in strip x2 alone, cells (x2 - 1) * 10 + 1 to
                        ' x2 * 10. For x2 = 5 that is cells 41 to 50.
                        For a = 1 To 10

                            ' For ne = 4, x2 = 2, so this reads cells 11 to 20 and needs exactly
                            ' x3 = 3 of them yellow.
                            If l2_t(((x2 - 1) * 10) + a).BackColor = col1 Then x9 += 1

                        Next

                        ' Both counts must equal x3. x9 makes the chosen strip hold exactly x3
                        ' yellow cells, and x5 makes every other strip hold none. For example,
                        ' with x2 = 5 and x3 = 2, yellow cells 43, 47 and 3 give x9 = 2 and x5 =
                        ' 3, so the answer is wrong.
                        If x9 = x3 And x5 = x3 Then x4 = True

                        ' errore does not change sotto_es in this sub. The next click or "ok"
                        ' therefore comes back to case 2, and the pupil can recolour and check
                        ' again.
                        If x4 = False Then

                            Call errore()

                        End If

                        If x4 = True Then

                            Call esatto()
                            ' A correct answer calls p_inizio(3, True). Case 3 then ends the
                            ' exercise with fine on the next "inizio".
                            Call p_inizio(3, True)

                        End If

                    End If

                ' This case reacts only to "inizio". Any other event is ignored.
                Case 3
                    Dim x1 As Object = memorizza(, , , , , , , , , , , True)

                    If x1 = "inizio" Then
                        Call fine()
                    End If

            End Select

        End If

    End Sub

    ''' <summary>
    ''' Repeats the esercizio04 flow with other strips and fractions. Setup leads to case 2 for
    ''' clicks and the "ok" check, and case 3 calls fine on "inizio".
    ''' </summary>
    Private Sub esercizio05()

        ' Six values of ne are handled, matching eserc(5) = 6 and the six choices in each Choose
        ' list.
        If ne = 1 OrElse ne = 2 OrElse ne = 3 OrElse ne = 4 OrElse ne = 5 OrElse ne = 6

            Select Case sotto_es

                Case 1
                    Dim x1 As Object = memorizza(, , , , , , , , , , , True)

                    If x1 = "inizio" Then
                        scarica_es()

                        Dim t1 As Object
                        If ne = 1 Then t1 = "Choose the appropriate strip and color the part of the strip indicated by the fraction written on the yellow card. For coloring the strips, see the explanations beside."
                        If ne > 1 Then t1 = "Color the part of the strip indicated by the fraction."
                        '*********** Parte di spiegazione ************* 
                        Dim x1_1 As String = t1
                        Dim w1 As String = "To color the parts of a strip, click with the left mouse button; to remove the color, click it with the right mouse button. When you have finished coloring, press 'Enter'."
                        Call p_cons8(x1_1, 95, 14, 12, 9, True, w1, 1)

                        Dim n_es As Object = 1
                        Dim y0 As Object = 110
                        Dim ns As Object = 6
                        Dim bordo As Object = 30
                        Dim lato As Object = 400
                        Dim fo As Object = 80
                        ' For each ne, the denominator shown equals tes(x2 - 1). For example, ne =
                        ' 3 shows 2 over 9, and x2 = 3 selects strip 3, where tes(2) = 9.
                        Dim tes As Object = {4, 5, 9, 6, 7, 8}
                        Dim den As Object = {3, 5, 2, 5, 7, 3}
                        Dim c1 As Color = Color.White
                        Dim c2 As Color = Color.White

                        Call p_strisce_fraz(n_es, y0, ns, bordo, lato, fo, tes, den, c1, c2)

                        '*********** Parte di tabella ************* 

                        Dim x6 As Object = {32}
                        Dim x7 As Object = {22}
                        Dim x1_2 As Object = calc_posx(465, 68, 1, 1)
                        Dim y1_2 As Object = calc_posy(304, 60, 1, 1)

                        Dim aa(0) As Object
                        ' This numerator list must equal x3 at "ok". For ne = 1 the fraction is 5
                        ' over 5, so exactly five cells of strip 2 must be yellow and none
                        ' elsewhere.
                        aa(0) = Choose(ne, 5, 5, 2, 7, 3, 3)

                        Dim ff(0) As Font
                        ff(0) = New Font("arial", 12 * rsh, FontStyle.Bold)

                        Dim c_1(0) As Color
                        Dim c1_1(0) As Color

                        c_1(0) = Color.Yellow
                        c1_1(0) = Color.Black

                        Call p_t7(x7, x6, aa, x1_2, y1_2, c_1, c1_1, ff)

                        '*********** Parte di tabella ************* 

                        x6 = {32}
                        x7 = {22}
                        x1_2 = calc_posx(465, 68, 1, 1)
                        y1_2 = calc_posy(330, 60, 1, 1)

                        ' This is the denominator for each ne. For example, ne = 4 gives 7, and x2
                        ' = 5 selects strip 5, where tes(4) = 7.
                        aa(0) = Choose(ne, 5, 6, 9, 7, 4, 8)

                        ReDim ff(0)

                        ff(0) = New Font("arial", 12 * rsh, FontStyle.Bold)

                        c_1(0) = Color.Yellow
                        c1_1(0) = Color.Black

                        Call p_t7(x7, x6, aa, x1_2, y1_2, c_1, c1_1, ff)

                        '*********** Parte di attivazione ************* 

                        Dim lun1(0) As Integer
                        Dim stile(0) As PictureBoxSizeMode
                        stile(0) = PictureBoxSizeMode.StretchImage
                        x6 = {28}
                        x7 = {2}
                        x1_2 = calc_posx(466, 70, 1, 1)
                        y1_2 = calc_posy(327, 60, 1, 1)
                        Dim ii(0) As Object
                        ii(0) = mag_imm_picturebox(88).Image

                        Call p_sh(x7, x6, x1_2, y1_2, ii, stile, lun1)

                        x6 = {54}
                        x7 = {40}
                        x1_2 = calc_posx(461, 70, 1, 1)
                        y1_2 = calc_posy(300, 60, 1, 1)

                        Dim aa1(0) As String
                        aa1(0) = ""
                        ReDim ff(0)
                        Dim ll6(0) As Integer
                        Dim ll7(0) As Integer

                        ff(0) = New Font("arial", 12 * rsh, FontStyle.Bold)

                        ll6(0) = 2
                        ll7(0) = 1

                        c_1(0) = Color.Yellow
                        c1_1(0) = Color.Black

                        Call p_l2(x6, x7, aa1, x1_2, y1_2, ff, ll6, ll7, c_1, c1_1)

                        ' x1_2 holds one position, so only lin_t(1) is raised.
                        For a = 1 To UBound(x1_2) + 1

                            lin_t(a).BringToFront()

                        Next

                        MainForm.inizio.Text = ""
                        MainForm.inizio.Enabled = False
                        MainForm.ok.Visible = True
                        MainForm.ok.Enabled = True
                        MainForm.ok.Focus()

                        ' Later events go to case 2, as in esercizio04.
                        sotto_es = 2

                    End If

                Case 2

                    Dim x1 As Object = memorizza(, , , , , , , , , , , True)
                    Dim x6 As Object = memorizza(, , , , , , , , , , , , , True)
                    Dim x7 As Object = memorizza(, , , , , , , , True)
                    Dim x8 As Object = memorizza(, , , , , , , True)

                    If x1 = "l2" Then
                        If x6 = "mousedown" Then
                            ' The guard and colours match esercizio04: indices 1 to 100 only,
                            ' Yellow for left, White for right.
                            If x7 > 0 Then
                                If x7 < 101 Then
                                    If x8 = MouseButtons.Left Then
                                        l2_t(x7).BackColor = Color.Yellow
                                    End If

                                    If x8 = MouseButtons.Right Then
                                        l2_t(x7).BackColor = Color.White
                                    End If
                                End If
                            End If
                        End If
                    End If

                    If x1 = "ok" Then

                        Dim col1 As Color = Color.Yellow
                        ' x2 is the strip checked for each ne, chosen so that tes(x2 - 1) equals
                        ' the denominator shown. For example, ne = 5 gives x2 = 1, and tes(0) = 4
                        ' matches 3 over 4.
                        Dim x2 As Object = Choose(ne, 2, 4, 3, 5, 1, 6)
                        Dim x3 As Object = Choose(ne, 5, 5, 2, 7, 3, 3)

                        Dim x4 As Boolean = False
                        Dim x5 As Integer
                        Dim x9 As Integer

                        For a = 1 To 6 * 10

                            If l2_t(a).BackColor = col1 Then x5 += 1

                        Next

                        For a = 1 To 10

                            ' For ne = 6, x2 = 6, so this reads cells 51 to 60, the last block of
                            ' the 1 to 60 range counted above.
                            If l2_t(((x2 - 1) * 10) + a).BackColor = col1 Then x9 += 1

                        Next

                        If x9 = x3 And x5 = x3 Then x4 = True

                        If x4 = False Then

                            Call errore()

                        End If

                        If x4 = True Then

                            Call esatto()
                            ' A correct answer calls p_inizio(3, True), as in esercizio04.
                            Call p_inizio(3, True)

                        End If

                    End If

                ' This case reacts only to "inizio", and then calls fine.
                Case 3
                    Dim x1 As Object = memorizza(, , , , , , , , , , , True)

                    If x1 = "inizio" Then
                        Call fine()
                    End If

            End Select

        End If

    End Sub

    ''' <summary>
    ''' ritorno dispatches to this sub and the six after it for esercx 6 to 12. Each one returns
    ''' without doing anything.
    ''' </summary>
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
    ''' This is the public entry for the start event. The visibility of rit decides between showing
    ''' the screen through ExercisePresenter and re-running the current exercise.
    ''' </summary>
    Public Sub inizio()

        ' While rit is hidden, control goes to ExercisePresenter.p_schermo, and no exercise sub is
        ' called from here.
        If MainForm.rit.Visible = False Then

            ExercisePresenter.p_schermo()

        Else

            ' When rit is visible, n_intervento is cleared and everything is unloaded before
            ' ritorno dispatches the current exercise again.
            If MainForm.rit.Visible = True Then

                n_intervento = 0

                Call scarica_tutto()

                Call ritorno()

            End If

        End If

    End Sub

    ''' <summary>
    ''' Sets how many times each exercise runs and resets the position to the first step of exercise
    ''' 1. It then hands over to ExercisePresenter.prep_intervento.
    ''' </summary>
    Public Sub prep_int()

        eserc(1) = 1
        eserc(2) = 1
        eserc(3) = 1
        ' Exercises 4 and 5 run six times, once for each ne from 1 to 6, which is the range their
        ' guard and Choose lists cover. Exercises 1 to 3 act only for ne = 1.
        eserc(4) = 6
        eserc(5) = 6
        ' Exercises 6 to 12 get 0, and their subs have empty bodies.
        eserc(6) = 0
        eserc(7) = 0
        eserc(8) = 0
        eserc(9) = 0
        eserc(10) = 0
        eserc(11) = 0
        eserc(12) = 0

        ' ult_eserc is 5, the highest exercise with a non-zero count. ritorno uses it to work out
        ' the remaining count.
        ult_eserc = 5

        ' esercx = 1, ne = 1 and sotto_es = 1 make the next ritorno reach the setup branch of
        ' esercizio01, which acts only for that ne and sotto_es.
        esercx = 1
        ne = 1
        sotto_es = 1
        sotto_sotto_es = 1
        numi = 0

        ExercisePresenter.prep_intervento()

    End Sub


    ''' <summary>
    ''' This gives other modules access to the private ritorno.
    ''' </summary>
    Public Sub ritorno_int()

        Call ritorno()

    End Sub

    ''' <summary>
    ''' Shows the remaining count, then calls the exercise sub selected by esercx. That sub reads ne
    ''' and sotto_es itself.
    ''' </summary>
    Private Sub ritorno()

        ' This shows how many exercises follow the current one: 5 − 1 = 4 at the first and 0 at
        ' the last.
        MainForm.conta_es.text = ult_eserc - esercx

        ' An esercx outside 1 to 12 matches no Case, so only conta_es is updated.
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

            Case 10

                Call esercizio10()

            Case 11

                Call esercizio11()

            Case 12

                Call esercizio12()

        End Select

    End Sub

End Module
