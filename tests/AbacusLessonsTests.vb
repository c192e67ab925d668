' The abacus lessons: 43, 44 and 51 done as a pupil does them, reading the screen: the
' beads the instruction names dragged in equal shares into the lower abacuses, the bead it names
' clicked, the digits of the division typed where the cursor stands, the cards answered.
Public Class AbacusLessonsTests
    ' The digits still to type in the division on the grid.
    Private cifre As New Queue(Of String)

    ' The pointer at p on the form, then a pointer action on picture c (the left button held).
    Private Sub mouse(f As MainForm, c As Control, p As Point, azione As Action(Of Object, MouseEventArgs), Optional tasto As MouseButtons = MouseButtons.Left)
        Cursor.Position = f.PointToScreen(p)
        azione(c, New MouseEventArgs(tasto, 1, 0, 0, 0))
    End Sub

    Private Function centro(c As Control) As Point
        Return New Point(c.Left + c.Width \ 2, c.Top + c.Height \ 2)
    End Function

    ' Bead b pressed, dragged and released with its centre at p.
    Private Sub trascina(f As MainForm, b As Control, p As Point)
        Dim da = centro(b)
        mouse(f, b, da, AddressOf f.pt_MouseDown)
        mouse(f, b, New Point((da.X + p.X) \ 2, (da.Y + p.Y) \ 2), AddressOf f.pt_MouseMove)
        mouse(f, b, p, AddressOf f.pt_MouseMove)
        mouse(f, b, p, AddressOf f.pt_MouseUp)
    End Sub

    Private Sub clic(f As MainForm, b As Control)
        mouse(f, b, centro(b), AddressOf f.pt_MouseDown)
        mouse(f, b, centro(b), AddressOf f.pt_MouseUp)
    End Sub

    ' The compartments of the abacuses (the empty labels of lt) and the beads shown in compartment l.
    Private Function scomparti() As Label()
        Return lt.Skip(1).Where(Function(l) l.Visible AndAlso l.Text = "").ToArray()
    End Function

    Private Function perle(l As Label) As PictureBox()
        Return pt.Skip(1).Where(Function(b) b.Visible AndAlso l.Bounds.Contains(centro(b))).ToArray()
    End Function

    ' The number the abacus whose compartments start at scomparti()(da) shows, n compartments.
    Private Function numero(da As Integer, n As Integer) As String
        Return String.Concat(scomparti().Skip(da).Take(n).Select(Function(l) perle(l).Length))
    End Function

    ' The entries of a written division in the order the lessons take them: each quotient digit,
    ' its remainder when there is one, then the next digit brought down.
    Private Sub dividi(dividendo As String, divisore As Integer)
        Dim resto = 0, i = 0
        Do
            resto = resto * 10 + Val(dividendo(i)) : i += 1
        Loop While resto < divisore AndAlso i < dividendo.Length
        Do
            cifre.Enqueue(resto \ divisore) : resto = resto Mod divisore
            If resto > 0 Then cifre.Enqueue(resto)
            If i = dividendo.Length Then Exit Sub
            cifre.Enqueue(dividendo(i)) : resto = resto * 10 + Val(dividendo(i)) : i += 1
        Loop
    End Sub

    ' Types a key through the form's KeyPress handler.
    Private Sub digita(f As MainForm, c As String)
        GetType(Control).GetMethod("OnKeyPress", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {New KeyPressEventArgs(c)})
    End Sub

    ' Does the open item right, from what the screen shows.
    Private Sub risolvi(f As MainForm)
        If f.inizio.Enabled Then Exit Sub
        Dim istr = f.porta_cons.Text, sopra = scomparti().Where(Function(l) l.Top = scomparti()(0).Top).ToArray()
        Dim sotto = scomparti().Where(Function(l) l.Top > sopra(0).Bottom).OrderBy(Function(l) l.Left).ToArray()
        ' The beads on the top abacus, and the compartment each is in (by its place across).
        Dim in_alto = pt.Skip(1).Where(Function(b) b.Visible AndAlso sotto.Length > 0 AndAlso centro(b).Y < sotto(0).Top).OrderBy(Function(b) b.Left).ToArray()
        Dim scomparto = Function(b As PictureBox) Array.FindIndex(sopra, Function(l) l.Left <= centro(b).X AndAlso centro(b).X < l.Right)
        If f.curs.Visible Then
            If cifre.Count = 0 Then
                ' The division on the grid: the row with ":", read from the left.
                Dim segno = op_t.Skip(1).First(Function(q) q.Visible AndAlso q.Text = ":")
                Dim riga = op_t.Skip(1).Where(Function(q) q.Visible AndAlso q.Top = segno.Top).OrderBy(Function(q) q.Left).Select(Function(q) q.Text)
                Dim termini = String.Concat(riga).Replace(" ", "").Split(":"c, "="c)
                dividi(termini(0), termini(1))
            End If
            Do While f.curs.Visible
                digita(f, cifre.Dequeue())
            Loop
        ElseIf istr.Contains("clicking") Then
            ' The bead to exchange: the highest place left on the top abacus.
            clic(f, in_alto(0))
        ElseIf Array.IndexOf(t8_t, f.ActiveControl) > 0 Then
            ' A card under each abacus: the number its beads show.
            Dim carte = t8_t.Skip(1).Where(Function(t) t.Visible).ToArray()
            Dim n = scomparti().Length \ carte.Length
            For k = 0 To carte.Length - 1
                If carte(k).Text = "" Then scrivi(f, carte(k), numero(k * n, n))
            Next
        ElseIf Array.IndexOf(tt, f.ActiveControl) > 0 Then
            ' "What number was in the abacus at the top?", "... in each of the abacuses below?",
            ' "So we can say that N : d = ..", or "... = q with a remainder of ..".
            Dim m = Text.RegularExpressions.Regex.Match(tt(3).Text, "(\d+) : (\d+)")
            Dim a As Integer = m.Groups(1).Value, d As Integer = m.Groups(2).Value
            Dim risposte = {a, a \ d, If(tt(3).Text.Contains("remainder"), a Mod d, a \ d)}
            For k = 1 To 3
                scrivi(f, tt(k), Strings.Left(tt(k).Text, Len(tt(k).Text) - 2) & risposte(k - 1))
            Next
        Else
            ' The beads of the colour the instruction names, shared out equally among the lower
            ' abacuses, each into the compartment of its place; what is left stays on top.
            Dim colore = {Color.Green, Color.Red, Color.Blue}.First(Function(c) istr.Contains(c.Name.ToLower()))
            Dim da = in_alto.Where(Function(b) b.BackColor = colore).ToArray()
            Dim j = scomparto(da(0)), n = sotto.Length \ sopra.Length, quote = da.Length \ n
            For k = 0 To n * quote - 1
                Dim l = sotto((k \ quote) * sopra.Length + j)
                trascina(f, da(k), New Point(l.Left + l.Width \ 2, l.Top + l.Height * (k Mod quote + 1) \ (quote + 1)))
            Next
            f.ok.PerformClick()
        End If
    End Sub

    <Theory>
    <InlineData(43)>
    <InlineData(44)>
    <InlineData(51)>
    Sub An_abacus_lesson_runs_from_Start_to_End(lezione As Integer)
        Dim f = apri(lezione)
        f.Location = Point.Empty
        Do
            f.inizio.PerformClick()
            risolvi(f)
        Loop While f.inizio.Visible
        Assert.Equal("End", f.inizio.Text)
        Assert.Equal("100", IO.File.ReadAllLines("voti.txt")(lezione - 1))
    End Sub

    <Fact>
    Sub A_wrong_bead_count_is_refused_and_while_the_ten_waits_only_a_click_counts()
        ' Lesson 44, 53 : 2: the tens are pt(1..5) above, the lower abacuses' tens lt(3) and lt(5).
        Dim f = apri(44)
        f.Location = Point.Empty
        f.inizio.PerformClick()
        f.inizio.PerformClick()
        Dim posto = Function(l As Label, k As Integer) New Point(l.Left + l.Width \ 2, l.Top + l.Height * k \ 5)
        For k = 1 To 4
            trascina(f, pt(k), posto(If(k < 4, lt(3), lt(5)), k))
        Next
        f.ok.PerformClick()
        Assert.Equal(("Wrong", "99", 2), (f.esatt.Text, f.punti.Text, sotto_es))
        trascina(f, pt(3), posto(lt(5), 3))
        f.ok.PerformClick()
        Assert.Equal(("Exact", "99", "Continue"), (f.esatt.Text, f.punti.Text, f.inizio.Text))
        ' "Change the remaining ten into ten units by clicking on it": the pointer passing over the
        ' beads costs nothing, a click on a bead below costs one point, the ten above is exchanged.
        f.inizio.PerformClick()
        For Each b In {pt(1), pt(5)}
            mouse(f, b, centro(b), AddressOf f.pt_MouseMove, MouseButtons.None)
        Next
        Assert.Equal("99", f.punti.Text)
        clic(f, pt(1))
        Assert.Equal(("Wrong", "98"), (f.esatt.Text, f.punti.Text))
        clic(f, pt(5))
        Assert.False(pt(5).Visible)
        Assert.Equal(("Exact", "98", "Continue"), (f.esatt.Text, f.punti.Text, f.inizio.Text))
    End Sub
End Class
