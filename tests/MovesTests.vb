' Moving pictures and labels: the lessons that have the pupil drag eggs into boxes,
' draw them in boxes with clicks, or move sentences into a flowchart, each opened as the lesson menu
' opens it and played from Start to End through the form's own handlers.
Public Class MovesTests
    ' The pupil presses the left button on control c, moves the pointer so that c's centre comes to
    ' (x, y) on the form, and releases it.
    Private Sub trascina(f As MainForm, c As Control, x As Integer, y As Integer)
        Dim giu, muovi, su As Action(Of Object, MouseEventArgs)
        If TypeOf c Is PictureBox Then
            giu = AddressOf f.pt_MouseDown : muovi = AddressOf f.pt_MouseMove : su = AddressOf f.pt_MouseUp
        Else
            giu = AddressOf f.l1_MouseDown : muovi = AddressOf f.l1_MouseMove : su = AddressOf f.l1_MouseUp
        End If
        Dim da As New Point(c.Left + c.Width \ 2, c.Top + c.Height \ 2)
        Dim passi = {(da, giu), (New Point((da.X + x) \ 2, (da.Y + y) \ 2), muovi), (New Point(x, y), muovi), (New Point(x, y), su)}
        For Each p In passi
            Cursor.Position = f.PointToScreen(p.Item1)
            p.Item2(c, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
        Next
    End Sub

    ' Lesson 15 (ExerciseModule2): on each of the nf figures pt(1..nf) the pupil puts a piece of the
    ' first group at (x1, y1) from its corner and one of the second group (k2 kinds) at (x2, y2), so that
    ' every pair of kinds is dressed once; then answers the cards.
    Private Sub combinazioni(f As MainForm, nf As Integer, k2 As Integer, x1 As Double, y1 As Double, x2 As Double, y2 As Double)
        For i = 0 To nf - 1
            Dim figura = pt(i + 1), b = (i Mod k2) * (nf \ k2) + i \ k2 + 1
            For Each m In {(pt(nf + i + 1), x1, y1), (pt(2 * nf + b), x2, y2)}
                trascina(f, m.Item1, figura.Left + CInt(m.Item2) + m.Item1.Width \ 2, figura.Top + CInt(m.Item3) + m.Item1.Height \ 2)
            Next
        Next
        f.ok.PerformClick()
        Assert.Equal("Exact", f.esatt.Text)
        f.inizio.PerformClick()
    End Sub

    <Fact>
    Sub Lesson_15_dresses_every_combination_from_Start_to_End()
        Dim f = apri(15)
        f.Location = Point.Empty
        f.inizio.PerformClick()
        f.ok.PerformClick()
        Assert.Equal("99", f.punti.Text)
        Dim risposte = {New String() {"3", "2", "6"}, New String() {"3", "3", "2", "2", "6", "multiplication", "2=6"}, New String() {"4", "2", "8", "x2=8"}, New String() {"4", "3", "12", "x3=12"}}
        Dim figure = {(6, 2, 30 * rs, 72 * rsh, 20 * rs, 22 * rsh), (6, 2, 33 * rs, 63 * rsh, 22 * rs, 19 * rsh), (8, 2, 8 * rs, 32 * rs, 0, 0), (12, 3, 0, 22 * rs, 5 * rs, 0)}
        For es = 0 To 3
            Assert.Equal(es + 1, esercx)
            With figure(es)
                combinazioni(f, .Item1, .Item2, .Item3, .Item4, .Item5, .Item6)
            End With
            For k = 0 To UBound(risposte(es))
                scrivi(f, tt(k + 1), tt(k + 1).Text & risposte(es)(k))
            Next
            If es < 3 Then f.inizio.PerformClick()
        Next
        Assert.Equal("End", f.inizio.Text)
        Assert.Equal("99", IO.File.ReadAllLines("voti.txt")(14))
    End Sub

    ' The numbers of a step: "3" or a range "1-6".
    Private Function numeri(parti As IEnumerable(Of String)) As Integer()
        Return parti.SelectMany(Function(p) If(p.Contains("-"), Enumerable.Range(CInt(p.Split("-"c)(0)), CInt(p.Split("-"c)(1)) - CInt(p.Split("-"c)(0)) + 1), {CInt(p)})).ToArray()
    End Function

    ' Plays a lesson's items in order, one step each: Start (or Continue, Proceed) and then what the
    ' pupil does: "-" nothing (a screen to look at), "m" the eggs pt(17), pt(18)... dragged into the
    ' boxes listed and Enter, "d" a left click on the middle of each box listed (an egg drawn in it)
    ' and Enter, "e" a right click there (the egg rubbed out) and Enter, "s" the answers typed in the
    ' tags tt(1), tt(2)..., "c" the buttons listed clicked, "g" keys typed on the grid, "f" the labels
    ' of l1_t listed clicked, "t" the labels listed moved into the blocks l1_t(1), l1_t(2)... and
    ' Enter. A step ending in "!" is a mistake: it must cost a point, and the item goes on with the
    ' next step.
    Private Sub gioca(f As MainForm, ParamArray passi() As String)
        Dim sbaglio = False
        f.Location = Point.Empty
        For Each passo In passi
            If Not sbaglio Then f.inizio.PerformClick()
            Dim dopo_sbaglio = sbaglio
            sbaglio = passo.EndsWith("!")
            Dim parti = passo.TrimEnd("!"c, " "c).Split(" "c), punti = CInt(f.punti.Text), n = If("mtdecf".Contains(parti(0)), numeri(parti.Skip(1)), {})
            Select Case parti(0)
                Case "m", "t"
                    Dim arr As Control() = If(parti(0) = "m", pt, l1_t)
                    For k = 0 To UBound(n)
                        Dim c = arr(If(parti(0) = "m", 17 + k, n(k))), s = arr(If(parti(0) = "m", n(k), k + 1))
                        trascina(f, c, s.Left + s.Width \ 2, s.Top + s.Height \ 2)
                    Next
                    f.ok.PerformClick()
                Case "d", "e"
                    For Each k In n
                        premi(f, pt(k), If(parti(0) = "d", MouseButtons.Left, MouseButtons.Right))
                    Next
                    f.ok.PerformClick()
                Case "s"
                    For k = 1 To UBound(parti)
                        scrivi(f, tt(k), tt(k).Text & parti(k))
                    Next
                Case "c"
                    For Each k In n
                        clic_ct(f, k)
                    Next
                Case "g"
                    For Each c In parti(1)
                        tasto.Invoke(f, {New KeyPressEventArgs(c)})
                    Next
                Case "f"
                    For Each k In n
                        premi(f, l1_t(k), MouseButtons.Left)
                    Next
            End Select
            If sbaglio Then
                Assert.Equal((punti - 1).ToString(), f.punti.Text)
                Assert.Equal("Wrong", f.esatt.Text)
            Else
                Assert.Contains(f.inizio.Text, {"Continue", "Proceed", "End"})
                ' Right after "Wrong", "Exact" shows on green, not on the salmon of "Wrong".
                If dopo_sbaglio Then Assert.Equal(Color.LightGreen, f.esatt.BackColor)
            End If
        Next
        Assert.Equal("End", f.inizio.Text)
    End Sub

    Private Shared ReadOnly tasto As Reflection.MethodInfo =
        GetType(Control).GetMethod("OnKeyPress", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)

    ' A press of the mouse button at the middle of control m, on what the pupil finds there: the
    ' topmost control under the pointer takes it (a disabled one leaves it to the form).
    Private Sub premi(f As MainForm, m As Control, bottone As MouseButtons)
        Dim p As New Point(m.Left + m.Width \ 2, m.Top + m.Height \ 2), e As New MouseEventArgs(bottone, 1, p.X, p.Y, 0)
        Cursor.Position = f.PointToScreen(p)
        Dim c = f.GetChildAtPoint(p, GetChildAtPointSkip.Invisible)
        If Not c.Enabled Then
            GetType(Control).GetMethod("OnMouseDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {e})
        ElseIf TypeOf c Is PictureBox Then
            f.pt_MouseDown(c, e)
        Else
            f.l1_MouseDown(c, e)
        End If
    End Sub

    ' Lessons 25 (FlowchartExercises) and 55 (ExerciseRunner16): a flowchart to read, its blocks
    ' picked with clicks, then its sentences moved back into the empty blocks; the same for a second
    ' flowchart. A wrong block picked, and a sentence moved into the wrong block, cost a point each.
    <Theory>
    <InlineData(25, "3", "4", "1 5", "2-4", "8 7 6 10 9", "3", "5", "1 6", "2-5", "10 9 7 12 11 8")>
    <InlineData(55, "6", "4", "2-4 6", "5", "11 9 8 13 12 14 10", "6", "5", "2 3 5 6", "4", "11 9 8 13 12 14 10")>
    Sub A_flowchart_lesson_runs_from_Start_to_End(lezione As Integer, ParamArray p() As String)
        Dim f = apri(lezione)
        gioca(f, "-", "f 2 !", "f " & p(0), "f " & p(1), "f " & p(2), "f " & p(3),
              "t " & String.Join(" ", p(4).Split(" "c).Reverse()) & " !", "t " & p(4),
              "-", "f " & p(5), "f " & p(6), "f " & p(7), "f " & p(8), "t " & p(9))
        Assert.Equal("98", IO.File.ReadAllLines("voti.txt")(lezione - 1))
    End Sub

    <Fact>
    Sub Lesson_21_shares_eggs_in_rows_from_Start_to_End()
        Dim f = apri(21)
        gioca(f, "m 2 !", "m 1-6 9-14", "s 12 2 2 6 6", "m 1-7 9-15", "s 14 2 2 7 7", "s 10 2 2 5 5", "s 8 2 2 4 4",
              "d 1-3 9-12 !", "e 12", "s 6 2 3", "d 1-7 9-15", "s 14 2 7", "d 1-5 9-13 17-21", "s 15 3 5", "d 1-7 9-15 17-23", "s 21 3 7",
              "d 1-3 9-11", "c 1 5 9", "d 1-6 9-14 17-22", "c 1 5 9")
        Assert.Equal("98", IO.File.ReadAllLines("voti.txt")(20))
    End Sub

    <Fact>
    Sub Lesson_24_shares_with_a_remainder_from_Start_to_End()
        Dim f = apri(24)
        Dim divisioni = {(7, 3), (13, 2), (13, 3), (14, 3), (17, 3), (15, 4), (28, 5), (34, 5), (34, 6), (47, 6), (40, 7), (48, 7)}
        ' The 13th egg in a spare box (box 7) is refused: the remainder stays out of the rows.
        gioca(f, {"m 7 1-6 9-14 !", "m 1-6 9-14", "s 13 2 6 1", "s 11 2 5 1", "d 1-5 9-13 17-20 !", "d 21", "s 17 3 5 2", "d 1-3 9-11", "c 1 4",
                  "d 1-6 9-14 17-22", "c 1 4"}.Concat(divisioni.Select(Function(d) "g " & d.Item1 \ d.Item2 & d.Item1 Mod d.Item2 & "r")).ToArray())
        Assert.Equal("98", IO.File.ReadAllLines("voti.txt")(23))
    End Sub

    <Fact>
    Sub Lesson_41_gives_two_eggs_a_child_from_Start_to_End()
        Dim f = apri(41)
        gioca(f, "m 2-12 !", "m 1-12", "s 12 2 2 6 6", "m 1-14", "s 14 2 2 7 7", "s 10 2 2 5 5", "s 8 2 2 4 4",
              "d 1-6", "s 6 2 3", "d 1-14", "s 14 2 7", "d 1-15", "s 15 3 5", "d 1-21", "s 21 3 7",
              "d 1-6", "c 1 6 8", "d 1-18", "c 1 6 8")
        Assert.Equal("99", IO.File.ReadAllLines("voti.txt")(40))
    End Sub
End Class
