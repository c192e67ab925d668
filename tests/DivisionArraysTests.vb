' The division lessons shown with arrays: lesson 22 (ExerciseRunner8, sharing among the children's
' rows) and lesson 42 (ExerciseForm, so many to each child, rows from the bottom), played from Start to
' End through the form's pointer handlers, as MovesTests plays lessons 21 and 41.
Public Class DivisionArraysTests
    ' The pupil presses the left button on picture c, carries it until its centre is on the centre of
    ' picture s, and releases it.
    Private Sub trascina(f As MainForm, c As Control, s As Control)
        Dim da As New Point(c.Left + c.Width \ 2, c.Top + c.Height \ 2), a As New Point(s.Left + s.Width \ 2, s.Top + s.Height \ 2)
        Dim passi = {(da, CType(AddressOf f.pt_MouseDown, Action(Of Object, MouseEventArgs))), (New Point((da.X + a.X) \ 2, (da.Y + a.Y) \ 2), AddressOf f.pt_MouseMove), (a, AddressOf f.pt_MouseMove), (a, AddressOf f.pt_MouseUp)}
        For Each p In passi
            Cursor.Position = f.PointToScreen(p.Item1)
            p.Item2(c, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
        Next
    End Sub

    ' A left press in the middle of box s, on the picture the pupil finds there.
    Private Sub premi(f As MainForm, s As Control)
        Dim p As New Point(s.Left + s.Width \ 2, s.Top + s.Height \ 2)
        Cursor.Position = f.PointToScreen(p)
        f.pt_MouseDown(f.GetChildAtPoint(p, GetChildAtPointSkip.Invisible), New MouseEventArgs(MouseButtons.Left, 1, p.X, p.Y, 0))
    End Sub

    ' Each lesson's three divisions n : k (eggs and children in 22, eggs and eggs for a child in 42)
    ' and the buttons that read the last one. Exercise 1 drags the eggs pt(25), pt(26)... into the
    ' boxes (the last one first dropped a box too far: a point less), exercise 2 and 3 draw them with
    ' presses; then the cards are answered (n, k, n : k and the division), or the buttons clicked.
    <Theory>
    <InlineData(22, "12:3 20:4 28:4", "3 4 8")>
    <InlineData(42, "12:3 20:4 10:2", "3 5 7")>
    Sub A_division_array_lesson_runs_from_Start_to_End(lezione As Integer, divisioni As String, scelte As String)
        Dim f = apri(lezione)
        f.Location = Point.Empty
        For es = 0 To 2
            Dim n = CInt(divisioni.Split(" "c)(es).Split(":"c)(0)), k = CInt(divisioni.Split(" "c)(es).Split(":"c)(1)), q = n \ k
            ' Lesson 22: the first q boxes of each child's row of 8; lesson 42: the first n boxes, k
            ' to each child's row.
            Dim scatole = Enumerable.Range(0, n).Select(Function(i) If(lezione = 22, (i \ q) * 8 + i Mod q + 1, i + 1)).ToArray()
            f.inizio.PerformClick()
            If es = 0 Then
                For i = 0 To n - 1
                    trascina(f, pt(25 + i), pt(scatole(i) + If(i = n - 1, 1, 0)))
                Next
                f.ok.PerformClick()
                Assert.Equal("Wrong", f.esatt.Text)
                Assert.Equal("99", f.punti.Text)
                trascina(f, pt(24 + n), pt(scatole(n - 1)))
            Else
                For Each s In scatole
                    premi(f, pt(s))
                Next
            End If
            f.ok.PerformClick()
            Assert.Equal("Continue", f.inizio.Text)
            f.inizio.PerformClick()
            If es < 2 Then
                Dim risposte = {n.ToString(), k.ToString(), q.ToString(), n & " : " & k & " = " & q}
                For j = 0 To 3
                    scrivi(f, tt(j + 1), tt(j + 1).Text & risposte(j))
                    Assert.Equal(Color.LightGreen, tt(j + 1).BackColor)
                Next
                Assert.Equal("Proceed", f.inizio.Text)
            Else
                For Each c In scelte.Split(" "c)
                    clic_ct(f, CInt(c))
                Next
            End If
        Next
        Assert.Equal("End", f.inizio.Text)
        Assert.Equal("99", IO.File.ReadAllLines("voti.txt")(lezione - 1))
    End Sub
End Class
