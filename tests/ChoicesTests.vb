' Choices and joins: lesson 29 from Start to End, and the rules att_risp.att_risposte_c and
' attiva.att_ass_im rest on, played on a screen that no module answers (n_intervento -4), where
' the test calls the builder and the checker as a lesson does.
Public Class ChoicesTests
    Private Shared Sub premi_l2(f As MainForm, i As Integer, Optional evento As String = "down", Optional x As Integer = 5, Optional y As Integer = 5)
        Dim e As New MouseEventArgs(MouseButtons.Left, 1, x, y, 0)
        Select Case evento
            Case "down" : f.l2_MouseDown(l2_t(i), e)
            Case "move" : f.l2_MouseMove(l2_t(i), e)
            Case "up" : f.l2_MouseUp(l2_t(i), e)
        End Select
    End Sub

    ' Joins right-hand label d to left-hand label s with two clicks.
    Private Shared Sub unisci(f As MainForm, d As Integer, s As Integer)
        premi_l2(f, d)
        premi_l2(f, s)
    End Sub

    Private Shared Function scena() As MainForm
        Dim f = apri(-4)
        eserc(1) = 1 : eserc(2) = 1
        ult_eserc = 2 : esercx = 1 : ne = 1 : sotto_es = 1 : sotto_sotto_es = 1
        ExercisePresenter.prep_intervento()
        Return f
    End Function

    <Fact>
    Sub Lesson_29_joins_and_choices_run_from_Start_to_End()
        Dim f = apri(29)
        f.inizio.PerformClick()
        ' Exercise 1: six ranks on the left (l2_t 1-6), six units on the right (l2_t 7-12).
        Assert.Equal("centilitre", l2_t(7).Text)
        unisci(f, 7, 1)
        Assert.Equal("99", f.punti.Text)
        ' Centilitre dragged beside rank 2 and let go there.
        Dim dx = l2_t(2).Left + 10 - l2_t(7).Left, dy = l2_t(2).Top + 10 - l2_t(7).Top
        premi_l2(f, 7, "down")
        premi_l2(f, 7, "move", 5 + dx, 5 + dy)
        premi_l2(f, 7, "up", 5 + dx, 5 + dy)
        Assert.Equal(l2_t(2).Top, l2_t(7).Top)
        Assert.True(lin_t(1).Visible)
        Assert.Equal(l2_t(2).Right, lin_t(1).Left)
        For Each j In {(8, 4), (9, 3), (10, 1), (11, 6), (12, 5)}
            unisci(f, j.Item1, j.Item2)
        Next
        Assert.Equal("Proceed", f.inizio.Text)
        f.inizio.PerformClick()
        Assert.Equal("dl", l2_t(7).Text)
        Assert.False(lin_t(1).Visible)
        For Each j In {(7, 3), (8, 1), (9, 4), (10, 6), (11, 2), (12, 5)}
            unisci(f, j.Item1, j.Item2)
        Next
        f.inizio.PerformClick()
        For Each j In {(7, 5), (8, 2), (9, 3), (10, 4), (11, 6), (12, 1)}
            unisci(f, j.Item1, j.Item2)
        Next
        f.inizio.PerformClick()
        ' Exercise 4: the largest measurement of each line of three buttons.
        Assert.Equal("9 ml", ct(1).Text)
        For Each b In {3, 5, 7, 12, 14, 18}
            clic_ct(f, b)
        Next
        Assert.Equal("End", f.inizio.Text)
        Assert.Equal("99", IO.File.ReadAllLines("voti.txt")(28))
    End Sub

    <Fact>
    Sub A_later_call_with_a_key_of_0_keeps_the_key_given_first()
        ' As ExerciseScreens calls att_risposte_c: the key at first, then (0, 0) with every click.
        Dim f = scena()
        p_c_6({30}, {250}, calc_posx(5, 270, 2, 2), calc_posy(365, 65, 2, 2), 12, {"One gram", "One decagram", "10", "100"})
        att_risp.att_risposte_c({2, 3}, True)
        For Each b In {2, 3}
            clic_ct(f, b)
            att_risp.att_risposte_c(0, 0)
        Next
        Assert.Equal("Proceed", f.inizio.Text)
        Assert.Equal("100", f.punti.Text)
    End Sub

    <Fact>
    Sub A_wrong_join_costs_a_point_and_a_right_one_is_drawn()
        Dim f = scena()
        p_ass_vert_im_11(10, 75, 150, 200, 160, 390, 160, 0.6, 15, {vbLf + vbLf + "Kilogram", vbLf + vbLf + "Quintal", vbLf + vbLf + "Ton"}, {288, 289, 290}, {Color.Yellow})
        attiva.att_ass_im({3, 2, 1}, True)
        Dim dove = pt(1).Location
        ' Picture 1 (pt 1) on card 1: wrong; then on card 3 (l2_t 3): right.
        For Each passo In {Sub() f.pt_MouseDown(pt(1), New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)),
                           Sub() f.pt_MouseUp(pt(1), New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)),
                           Sub() premi_l2(f, 1),
                           Sub() f.pt_MouseDown(pt(1), New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)),
                           Sub() premi_l2(f, 3)}
            passo()
            attiva.att_ass_im({3, 2, 1}, True)
        Next
        Assert.Equal("99", f.punti.Text)
        Assert.Equal(dove.X, pt(1).Left)
        Assert.Equal(l2_t(3).Top + (l2_t(3).Height - pt(1).Height) \ 2, pt(1).Top)
        Assert.Equal(dove.Y, pt(3).Top)
        Assert.True(lin_t(1).Visible)
        Assert.Equal(l2_t(3).Right, lin_t(1).Left)
        Assert.Equal(pt(1).Left, lin_t(1).Right)
        For Each passo In {Sub() premi_l2(f, 2), Sub() f.pt_MouseDown(pt(2), New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)),
                           Sub() f.pt_MouseDown(pt(3), New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)), Sub() premi_l2(f, 1)}
            passo()
            attiva.att_ass_im({3, 2, 1}, True)
        Next
        Assert.Equal("Exact", f.esatt.Text)
        Assert.Equal("Proceed", f.inizio.Text)
        Assert.Equal("99", f.punti.Text)
    End Sub
End Class
