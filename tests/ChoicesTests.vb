' Choices and joins: lesson 29 from Start to End (labels joined by clicks and by a drag, then
' choice buttons). AssociationsTests has a wrong choice, a wrong join, and lesson 49, whose later
' calls of att_risposte_c pass a key of 0.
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
End Class
