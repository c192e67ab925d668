' The chart, the containers and the sets (issue 12): their checks driven on the real MainForm as a
' lesson drives them, through the form's handlers.
Public Class ChartsTests
    ' A screen with the standard controls, set as a lesson's prep_int sets it, on item 1 of 2; no
    ' lesson answers the handlers (n_intervento -4 opens nothing), so each test calls the checker
    ' after every action, as the lesson's sotto_es > 1 branch does.
    Private Function schermo() As MainForm
        Dim f = avvia()
        n_intervento = -4
        scarica_tutto()
        entrata.inizializza()
        Array.Clear(eserc, 0, eserc.Length)
        eserc(1) = 2
        ult_eserc = 1
        esercx = 1
        ne = 1
        sotto_es = 1
        sotto_sotto_es = 1
        ExercisePresenter.prep_intervento()
        Return f
    End Function

    ' A pointer action on picture c with the pointer at (x, y) in base units, then the checker.
    Private Sub mouse(f As MainForm, evento As String, c As Control, x As Single, y As Single, controllo As Action)
        Cursor.Position = f.PointToScreen(New Point(x * rs, y * rsh))
        Dim e As New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)
        Select Case evento
            Case "down" : f.pt_MouseDown(c, e)
            Case "move" : f.pt_MouseMove(c, e)
            Case "up" : f.pt_MouseUp(c, e)
        End Select
        controllo()
    End Sub

    <Fact>
    Sub A_column_raised_to_a_wrong_height_is_refused_and_costs_a_point()
        Dim f = schermo()
        Dim att As Action = Sub() att_graf_ok(0, 0, 0, 0, 0, 0, 0, 0, 0)
        ' Lesson 5, exercise 2: the chart of class 3B, then Juventus's column raised to 4.
        p_graf(90, {0.5, 0.5, 0.5, 0.5, 0.5}, 50, 50, 400, {Color.LawnGreen, Color.Magenta, Color.Cyan, Color.Yellow, Color.Red},
               {"Juventus", "Milan", "Roma", "Lazio", "Chievo"}, 7, 40, 0, 12, 12, 1)
        Assert.Equal({"0", "7", "Juventus", "Chievo"}, {l1_t(1).Text, l1_t(8).Text, l1_t(9).Text, l1_t(13).Text})
        Assert.False(l1_t(14).Visible)
        att_graf_ok(50, 400, 1, 5, 7, 4, 40, True, 90)
        For Each h In {3, 4}
            mouse(f, "down", pt(1), 110, 398, att)
            mouse(f, "move", pt(1), 110, 400 - h * 40 - 8, att)
            mouse(f, "up", pt(1), 110, 400 - h * 40 - 8, att)
            Assert.InRange(pt(1).Top, (400 - h * 40) * rsh - 1, (400 - h * 40) * rsh + 1)
            f.ok.PerformClick()
            att()
        Next
        Assert.Equal("99", f.punti.Text)
        Assert.Equal("Exact", f.esatt.Text)
        Assert.Equal("Continue", f.inizio.Text)
        ' Another column does not move while this one is checked.
        Assert.InRange(pt(2).Top, 380 * rsh - 1, 380 * rsh + 1)
        f.inizio.PerformClick()
        att()
        Assert.Equal(2, ne)
        Assert.Equal(1, sotto_es)
    End Sub

    <Fact>
    Sub A_bottle_poured_twice_is_refused_and_the_last_pour_fills_the_container()
        Dim f = schermo()
        Dim att As Action = Sub() prep_recip.att_travaso({1, 2, 3, 4, 5, 6, 7, 8, 9, 10}, True)
        ' Lesson 19, exercise 1: ten one-litre bottles and the decalitre container.
        prep_recip.p_recip1(90, 360, 80, 200, 3, Color.Black)
        prep_recip.p_recip2(200, 240, 5, 2, 0.5, {245}, {246}, 70, 150)
        att()
        Dim liquido = lin_t(4)
        mouse(f, "down", pt(1), 0, 0, att)
        Assert.Same(mag_imm_picturebox(246).Image, pt(1).Image)
        Assert.InRange(liquido.Height, 19.7 * rsh - 1, 19.7 * rsh + 1)
        mouse(f, "down", pt(1), 0, 0, att)
        Assert.Equal("99", f.punti.Text)
        Assert.Equal("Wrong", f.esatt.Text)
        Assert.InRange(liquido.Height, 19.7 * rsh - 1, 19.7 * rsh + 1)
        For i = 2 To 10
            mouse(f, "down", pt(i), 0, 0, att)
        Next
        Assert.Equal("Exact", f.esatt.Text)
        Assert.InRange(liquido.Top, 160 * rsh - 1, 160 * rsh + 1)
        Assert.InRange(liquido.Bottom, 357 * rsh - 1, 357 * rsh + 1)
        Assert.Equal(3, sotto_es)
    End Sub

    <Fact>
    Sub One_click_on_the_test_tube_fills_the_bottle_and_counts_it()
        Dim f = schermo()
        Dim att As Action = Sub() att_travaso_bott2({1}, True, 1000)
        ' Lesson 20, exercise 5: the bottle, the one-millilitre test tube and the count beside it.
        p_recip1_bott(90, 330, 50, 3, Color.Black)
        p_recip2(170, 350, 1, 1, 0.4, {249}, {250}, 70, 150)
        p_l_trasp({40}, {70, 120}, {"", "milliliters"}, {200, 270}, {310}, {New Font("arial", 18)}, {0}, {1}, {Color.White}, {Color.Black})
        att()
        mouse(f, "down", pt(1), 0, 0, att)
        Assert.Equal("1000", lt(1).Text)
        Assert.Equal("Exact", f.esatt.Text)
        Assert.Equal("100", f.punti.Text)
    End Sub

    <Fact>
    Sub Pictures_are_checked_against_the_two_sets_and_a_wrong_place_costs_a_point()
        Dim f = schermo()
        Dim att As Action = Sub() att_spost_im_ins1_ins2_ok({1, 2}, {2, 3}, True)
        ' Lesson 35's two sets; three pictures in a row below them, as p_im2 leaves them.
        p_2elliss(10, 190, 100, 100, 260, 260, 360, 360, Color.Red, Color.DeepSkyBlue, 4)
        For i = 1 To 3
            colloca(pt(i), 0, 32, 32, 10 + 65 * i, 470)
        Next
        att()
        ' Picture 1 only in the red set, 2 in both, 3 only in the black one; 3 first left in the red one.
        For Each m In {(1, 90, 230), (2, 280, 230), (3, 150, 300)}
            mouse(f, "down", pt(m.Item1), 26 + 65 * m.Item1, 486, att)
            mouse(f, "move", pt(m.Item1), m.Item2, m.Item3, att)
            mouse(f, "up", pt(m.Item1), m.Item2, m.Item3, att)
        Next
        Assert.InRange(pt(2).Left + pt(2).Width / 2, 280 * rs - 2, 280 * rs + 2)
        f.ok.PerformClick()
        att()
        Assert.Equal("99", f.punti.Text)
        mouse(f, "down", pt(3), 150, 300, att)
        mouse(f, "up", pt(3), 460, 230, att)
        f.ok.PerformClick()
        att()
        Assert.Equal("Exact", f.esatt.Text)
        Assert.Equal("99", f.punti.Text)
    End Sub
End Class
