' The chart, the containers, the sets and the cards: lessons 5, 19, 20, 35 and 45 opened
' as the lesson menu opens them and played from Start to End through the form's handlers, with one
' wrong answer each (a wrong column height, a wrong pour, a picture left out of its set, a wrong count).
Public Class ChartsTests
    ' A pointer action of the left button on picture c, the pointer at (x, y) in form pixels.
    Private Shared Sub mouse(f As MainForm, evento As String, c As Control, x As Integer, y As Integer)
        Cursor.Position = f.PointToScreen(New Point(x, y))
        Dim e As New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)
        Select Case evento
            Case "down" : f.pt_MouseDown(c, e)
            Case "move" : f.pt_MouseMove(c, e)
            Case "up" : f.pt_MouseUp(c, e)
        End Select
    End Sub

    ' Picture n taken by its centre, carried to (x, y) in form pixels and let go there.
    Private Shared Sub tira(f As MainForm, n As Integer, x As Integer, y As Integer)
        mouse(f, "down", pt(n), pt(n).Left + pt(n).Width \ 2, pt(n).Top + pt(n).Height \ 2)
        mouse(f, "move", pt(n), x, y)
        mouse(f, "up", pt(n), x, y)
    End Sub

    ' The answers typed in tags tt(da), tt(da + 1)...: in place of the dots, or after the text.
    Private Shared Sub rispondi(f As MainForm, da As Integer, ParamArray risposte() As Object)
        For i = 0 To UBound(risposte)
            Dim t = tt(da + i)
            scrivi(f, t, If(t.Text.Contains(".."), t.Text.Replace("..", CStr(risposte(i))), t.Text & risposte(i)))
        Next
    End Sub

    ' The chart as the pupil reads it on its scale (l1_t 1 and 2, the labels of 0 and of one step):
    ' the base line and the height of a step in pixels, the value of a step, and a column's value.
    Private Shared Function base() As Single
        Return l1_t(1).Top + l1_t(1).Height / 2
    End Function

    Private Shared Function gradino() As Single
        Return l1_t(1).Top - l1_t(2).Top
    End Function

    Private Shared Function valore(n As Integer) As Integer
        Return Math.Round((base() - pt(n).Top) / gradino()) * (Val(l1_t(2).Text) - Val(l1_t(1).Text))
    End Function

    ' Column n raised to v, then Enter.
    Private Shared Sub alza(f As MainForm, n As Integer, v As Integer)
        tira(f, n, pt(n).Left + pt(n).Width \ 2, base() - v / (Val(l1_t(2).Text) - Val(l1_t(1).Text)) * gradino())
        f.ok.PerformClick()
    End Sub

    <Fact>
    Sub Lesson_5_the_bar_charts_run_from_Start_to_End_and_a_wrong_column_height_costs_a_point()
        Dim f = apri(5)
        f.inizio.PerformClick()
        ' Exercise 1: the chart read column by column (names under them in l1_t 9-13).
        Dim v = Enumerable.Range(1, 5).Select(Function(n) valore(n)).ToArray()
        Assert.Equal({"Juventus", "Chievo", "Roma"}, {l1_t(9).Text, l1_t(13).Text, l1_t(11).Text})
        rispondi(f, 1, v(0), v(4), v(2), l1_t(9 + Array.IndexOf(v, v.Min())).Text.ToUpper())
        Assert.Equal("Proceed", f.inizio.Text)
        f.inizio.PerformClick()
        f.inizio.PerformClick()
        ' Exercise 2: each column raised to the number in the list under the chart (l1_t 14-18);
        ' Juventus's first raised to 3 instead of 4.
        Assert.Equal("Juventus = 4", l1_t(14).Text)
        alza(f, 1, 3)
        Assert.Equal("99", f.punti.Text)
        Assert.Equal("Wrong", f.esatt.Text)
        Assert.Equal(3, valore(1))
        For n = 1 To 5
            Assert.Equal(Color.Cyan, l1_t(13 + n).ForeColor)
            alza(f, n, Val(l1_t(13 + n).Text.Split("="c)(1)))
            Assert.Equal("Exact", f.esatt.Text)
            f.inizio.PerformClick()
        Next
        ' Exercise 3: the table (lt 1-12, names and numbers row by row), the scale in steps of 2.
        f.inizio.PerformClick()
        For n = 1 To 5
            Assert.Equal(Color.Cyan, lt(2 * n + 1).ForeColor)
            alza(f, n, Val(lt(2 * n + 2).Text))
            Assert.Equal(CInt(lt(2 * n + 2).Text), valore(n))
            If n < 5 Then f.inizio.PerformClick()
        Next
        Assert.Equal("End", f.inizio.Text)
        Assert.Equal("99", IO.File.ReadAllLines("voti.txt")(4))
    End Sub

    ' Lessons 19 and 20: in each pair of exercises, containers poured into a larger one (ten in the
    ' first exercise, then one poured again and again while lt(1) counts), questions on the units
    ' (a unit is 10, 100 or 1000 of the next), equivalences and the rule; one bottle poured twice.
    <Theory>
    <InlineData(19, "decaliter hectoliter")>
    <InlineData(20, "deciliter centiliter milliliter")>
    Sub A_capacity_lesson_runs_from_Start_to_End_and_a_second_pour_costs_a_point(lezione As Integer, unita As String)
        Dim f = apri(lezione)
        f.inizio.PerformClick()
        Dim versa = Sub(n As Integer) mouse(f, "down", pt(n), 0, 0)
        versa(1)
        Dim liquido = lin_t.First(Function(l) l IsNot Nothing AndAlso l.Visible AndAlso l.BackColor = Color.DeepSkyBlue)
        Dim livello = liquido.Top
        versa(1)
        Assert.Equal("99", f.punti.Text)
        Assert.Equal("Wrong", f.esatt.Text)
        Assert.Equal(livello, liquido.Top)
        For n = 2 To 10
            Assert.NotEqual("Continue", f.inizio.Text)
            versa(n)
        Next
        Dim parole = unita.Split(" "c)
        For k = 0 To UBound(parole)
            Dim fattore = CInt(10 ^ (k + 1))
            If k > 0 Then
                versa(1)
                Assert.Equal(CStr(fattore), lt(1).Text)
            End If
            Assert.Equal("Continue", f.inizio.Text)
            f.inizio.PerformClick()
            rispondi(f, 1, parole(k), fattore, 2 * fattore, 4 * fattore)
            f.inizio.PerformClick()
            For n = 2 To 8
                rispondi(f, n, Val(tt(n).Text) * fattore)
            Next
            f.inizio.PerformClick()
            clic_ct(f, If(k = 0, 1, 2))
            If k < UBound(parole) Then f.inizio.PerformClick()
        Next
        Assert.Equal("End", f.inizio.Text)
        Assert.Equal("99", IO.File.ReadAllLines("voti.txt")(lezione - 1))
    End Sub

    <Fact>
    Sub Lesson_35_the_sets_run_from_Start_to_End_and_a_picture_left_out_costs_a_point()
        Dim f = apri(35)
        ' The pictures (pt 1-8) of the red set and of the black one, as the instructions describe
        ' them (red apples and apples with a leaf; green candles and lit ones), and the last answer.
        For Each es In {({1, 2, 5, 6}, {2, 3, 4, 6, 7, 8}, "leaf"), ({1, 2, 3, 4, 5, 6}, {2, 4, 6, 7, 8}, "lit")}
            f.inizio.PerformClick()
            Dim rosso = es.Item1, nero = es.Item2
            Dim j(2) As Integer
            For n = 1 To 8
                ' Only in the red boundary (x < 190), in both (x near 280), only in the black one.
                Dim zona = If(Not nero.Contains(n), 0, If(rosso.Contains(n), 1, 2))
                tira(f, n, (70 + zona * 180 + 30 * (j(zona) Mod 4)) * rs, (200 + 40 * (j(zona) \ 4)) * rsh)
                j(zona) += 1
                If n = 7 And es.Item3 = "leaf" Then
                    ' Enter with picture 8 still out of the black set.
                    f.ok.PerformClick()
                    Assert.Equal("99", f.punti.Text)
                    Assert.Equal("Wrong", f.esatt.Text)
                End If
            Next
            f.ok.PerformClick()
            Assert.Equal("Continue", f.inizio.Text)
            f.inizio.PerformClick()
            rispondi(f, 1, rosso.Length, nero.Length, rosso.Intersect(nero).Count(), es.Item3)
        Next
        Assert.Equal("End", f.inizio.Text)
        Assert.Equal("99", IO.File.ReadAllLines("voti.txt")(34))
    End Sub

    ' The press of a pupil on card cover c: it reaches the form, which hands it to the card under it.
    Private Shared Sub gira(f As MainForm, c As Integer)
        Cursor.Position = f.PointToScreen(New Point(pt(c).Left + 5, pt(c).Top + 5))
        GetType(Control).GetMethod("OnMouseDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).
            Invoke(f, {New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0)})
    End Sub

    <Fact>
    Sub Lesson_45_the_cards_run_from_Start_to_End_and_a_wrong_count_costs_a_point()
        Dim f = apri(45)
        For Each carte In {2, 6}
            f.inizio.PerformClick()
            ' 24 trials: shuffle, turn a card (a different cover each time), record it; the pupil
            ' counts the king (picture 291) and the jester (292) as they come.
            Dim re = 0, giullare = 0, vista = 0
            For prova = 1 To 24
                ' In the second trial the card turned in the first is clicked again before the
                ' shuffle; only the other card, turned after it, is recorded.
                If prova = 2 Then gira(f, vista)
                clic_ct(f, 1)
                Dim c = carte + 1 + prova Mod carte
                If prova = 2 Then c = Enumerable.Range(carte + 1, carte).First(Function(n) pt(n).Location <> pt(vista).Location)
                gira(f, c)
                Dim carta = Enumerable.Range(1, carte).Single(Function(n) pt(n).Location = pt(c).Location)
                vista = carta
                If pt(carta).Image Is mag_imm_picturebox(291).Image Then re += 1
                If pt(carta).Image Is mag_imm_picturebox(292).Image Then giullare += 1
                clic_ct(f, 2)
                Assert.Equal(CStr(prova), l1_t(44).Text)
            Next
            f.inizio.PerformClick()
            If carte = 2 Then
                rispondi(f, 1, re + 1)
                Assert.Equal("99", f.punti.Text)
            End If
            rispondi(f, 1, re, giullare)
            Assert.Equal("Exact", f.esatt.Text)
        Next
        ' Exercises 3 and 4: the right button of each question's three, by its text.
        For Each risposte In {({"2", "1", "6", "1", "Nel primo", "1 su 6"}),
                              ({"In the 1st exercise", "1 out of 6", "1 out of 2", "1 out of 10", "1 out of 5", "2 out of 6"})}
            f.inizio.PerformClick()
            For q = 0 To 5
                clic_ct(f, Enumerable.Range(3 * q + 1, 3).First(Function(n) ct(n).Text = risposte(q)))
            Next
        Next
        Assert.Equal("End", f.inizio.Text)
        Assert.Equal("99", IO.File.ReadAllLines("voti.txt")(44))
    End Sub
End Class
