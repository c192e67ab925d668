' Fractions and decimals: lessons 31 to 34 from Start to End, as a pupil plays them:
' strips and boards of prep_fraz coloured through the "f" actions that MainForm stores (and the
' "l2" presses of lesson 32), fractions read and written in tags, each with a wrong answer refused.
Public Class FractionsTests
    ' The pointer at the middle of a control, in the form's coordinates.
    Private Shared Function mezzo(c As Control, tasto As MouseButtons, Optional clic As Integer = 0) As MouseEventArgs
        Return New MouseEventArgs(tasto, clic, c.Left + c.Width \ 2, c.Top + c.Height \ 2, 0)
    End Function

    ' Enter pressed as the keyboard does, through the form's KeyDown handler.
    Private Shared Sub invio(f As MainForm)
        GetType(Control).GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {New KeyEventArgs(Keys.Enter)})
    End Sub

    ' The name of a part: 2 "half", 3 "third" ... 10 "tenth"; of more than one part, "halves", "thirds"...
    Private Shared Function parte(quante As Integer, di As Integer) As String
        Dim nome = {"", "", "half", "third", "quarter", "fifth", "sixth", "seventh", "eighth", "ninth", "tenth"}(di)
        If quante = 1 Then Return nome
        Return If(di = 2, "halves", nome & "s")
    End Function

    ' Strip k (from 1) of p_strisce_fraz: its coloured parts and all its parts, as the pupil sees them.
    Private Shared Function striscia(k As Integer, colore As Color) As Integer()
        Dim celle = Enumerable.Range((k - 1) * 10 + 1, 10).Select(Function(a) l2_t(a)).Where(Function(c) c.Visible)
        Return {celle.Count(Function(c) c.BackColor = colore), celle.Count()}
    End Function

    ' Writes an answer in a tag in place of its dots (or after its text) and presses Enter.
    Private Shared Sub rispondi(f As MainForm, t As TextBox, risposta As String)
        t.Focus()
        t.Text = t.Text.TrimEnd("."c) & risposta
        invio(f)
    End Sub

    <Fact>
    Sub Lesson31_names_the_coloured_parts_of_strips_from_Start_to_End()
        Dim f = apri(31)
        For es = 1 To 6
            f.inizio.PerformClick()
            For k = 1 To 6
                Dim s = striscia(k, Color.Magenta)
                Dim nome = parte(s(0), s(1))
                Select Case es
                    Case 1, 3
                        If k > 3 Then rispondi(f, t6_t(k), nome)
                    Case 2, 4
                        Dim giusto = If(es = 2, "one ", s(0) & " ") & nome
                        If es = 2 AndAlso k = 1 Then
                            clic_ct(f, 2)
                            Assert.Equal("99", f.punti.Text)
                        End If
                        clic_ct(f, Enumerable.Range(3 * k - 2, 3).First(Function(b) ct(b).Text = giusto))
                    Case Else
                        If k > 1 Then rispondi(f, t5_t(k), s(0) & " " & nome)
                End Select
            Next
            Assert.Equal("Exact", f.esatt.Text)
        Next
        Assert.Equal("End", f.inizio.Text)
        Assert.Equal("99", IO.File.ReadAllLines("voti.txt")(30))
    End Sub

    ' A press on a label of l2_t, as the pupil's mouse makes it.
    Private Shared Sub premi_l2(f As MainForm, i As Integer, Optional tasto As MouseButtons = MouseButtons.Left)
        f.l2_MouseDown(l2_t(i), New MouseEventArgs(tasto, 1, 3, 3, 0))
    End Sub

    ' How a fraction is read: "2 fifths", "1 half".
    Private Shared Function lettura(num As String, den As String) As String
        Return num & " " & parte(num, den)
    End Function

    <Fact>
    Sub Lesson32_reads_writes_and_colours_fractions_from_Start_to_End()
        Dim f = apri(32)
        f.inizio.PerformClick()
        ' Exercise 1: each green card (l2_t 7-12) goes beside the yellow card (l2_t 1-6) whose
        ' fraction (numerators l1_t 1-6, denominators l1_t 7-12) it reads.
        For g = 7 To 12
            Dim v = Enumerable.Range(1, 6).First(Function(k) lettura(l1_t(k).Text, l1_t(k + 6).Text) = l2_t(g).Text)
            premi_l2(f, g)
            premi_l2(f, v)
        Next
        f.inizio.PerformClick()
        ' Exercise 2: tag k (tt 2-12) reads the fraction l1_t(k) over l1_t(k + 12).
        For k = 2 To 12
            rispondi(f, tt(k), UCase(lettura(l1_t(k).Text, l1_t(k + 12).Text)))
        Next
        f.inizio.PerformClick()
        ' Exercise 3: strip k's coloured parts in t7_t(k), all its parts in t7_t(k + 8).
        For k = 2 To 8
            Dim s = striscia(k, Color.Magenta)
            rispondi(f, t7_t(k), s(0))
            rispondi(f, t7_t(k + 8), s(1))
        Next
        ' Exercises 4 and 5: the fraction of the card (t7_t 1 over 2) coloured on the strip of as
        ' many parts as its denominator.
        For n = 1 To 12
            f.inizio.PerformClick()
            Dim k = Enumerable.Range(1, 6).First(Function(j) striscia(j, Color.White)(1) = Val(t7_t(2).Text))
            If n = 1 Then
                ' As many parts coloured on the strip beside it are refused, at a point's cost.
                Dim altra = If(k = 1, 2, k - 1)
                For a = 1 To Val(t7_t(1).Text) : premi_l2(f, (altra - 1) * 10 + a) : Next
                invio(f)
                Assert.Equal("99", f.punti.Text)
                For a = 1 To Val(t7_t(1).Text) : premi_l2(f, (altra - 1) * 10 + a, MouseButtons.Right) : Next
            End If
            For a = 1 To Val(t7_t(1).Text) : premi_l2(f, (k - 1) * 10 + a) : Next
            If n = 1 Then
                ' So are the right parts with one more coloured on the next strip.
                premi_l2(f, k * 10 + 1)
                invio(f)
                Assert.Equal("98", f.punti.Text)
                premi_l2(f, k * 10 + 1, MouseButtons.Right)
            End If
            invio(f)
            Assert.Equal("Exact", f.esatt.Text)
        Next
        Assert.Equal("End", f.inizio.Text)
        Assert.Equal("98", IO.File.ReadAllLines("voti.txt")(31))
    End Sub

    ' Moves the pointer, the left button held, over cells primo to primo + quante - 1.
    Private Shared Sub colora(f As MainForm, celle As Label(), primo As Integer, quante As Integer)
        For a = primo To primo + quante - 1 : f.f_MouseMove(f, mezzo(celle(a), MouseButtons.Left)) : Next
    End Sub

    <Fact>
    Sub Lesson33_colours_decimal_fractions_and_compares_them_from_Start_to_End()
        Dim f = apri(33)
        ' Exercises 1-3, 6, 7: n boards (strips) of a cells each, board k under the fraction
        ' l1_t(k) over l1_t(n + k); exercises 4 and 5: a board of tenths and one of hundredths.
        Dim tavole = {(l2_t, 8, 10), (l2_t, 6, 10), (l3_t, 6, 100), (Nothing, 2, 0), (Nothing, 2, 0), (l3_t, 3, 100), (l2_t, 3, 10)}
        Dim risposte = {"", "", "", "10 100 greater left", "equal equal greater equal", "10 30 70", "1 4 6"}
        For es = 0 To 6
            f.inizio.PerformClick()
            If es = 2 Then Assert.StartsWith("These boards are divided into 100 parts", f.porta_cons.Text)
            Dim t = tavole(es)
            For k = 1 To t.Item2
                Dim celle = If(t.Item1, If(k = 1, l2_t, l3_t))
                Dim a = If(t.Item1 Is Nothing, Choose(k, 10, 100), t.Item3)
                colora(f, celle, If(t.Item1 Is Nothing, 1, (k - 1) * a + 1), l1_t(k).Text * a / l1_t(t.Item2 + k).Text)
            Next
            If es = 0 Then
                ' One square short on the third strip is refused and costs a point.
                f.f_MouseMove(f, mezzo(l2_t(27), MouseButtons.Right))
                invio(f)
                Assert.Equal("99", f.punti.Text)
                colora(f, l2_t, 27, 1)
            End If
            invio(f)
            Assert.Equal("Exact", f.esatt.Text)
            If risposte(es) = "" Then Continue For
            f.inizio.PerformClick()
            ' The questions lie under the boards coloured in the item before.
            Assert.Equal(Color.Magenta, l3_t(1).BackColor)
            For Each r In Split(risposte(es))
                rispondi(f, CType(f.ActiveControl, TextBox), r)
            Next
        Next
        ' Exercise 8: tenths l1_t(k) / l1_t(24 + k) against hundredths l1_t(12 + k) / l1_t(36 + k).
        f.inizio.PerformClick()
        For k = 4 To 12
            Dim d = Math.Sign(Val(l1_t(k).Text) * 10 - Val(l1_t(12 + k).Text))
            rispondi(f, t7_t(k), Choose(d + 2, "<", "=", ">"))
        Next
        Assert.Equal("End", f.inizio.Text)
        Assert.Equal("99", IO.File.ReadAllLines("voti.txt")(32))
    End Sub

    ' A press and release of the left button over control c, as X hands them to the form itself.
    Private Shared Sub premi_form(f As MainForm, c As Control)
        Dim wndproc = GetType(Form).GetMethod("WndProc", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Dim punto As New IntPtr((c.Top + 3) * 65536 + c.Left + 3)
        wndproc.Invoke(f, {Message.Create(f.Handle, &H201, New IntPtr(1), punto)})
        wndproc.Invoke(f, {Message.Create(f.Handle, &H202, IntPtr.Zero, punto)})
    End Sub

    <Fact>
    Sub Lesson34_colours_tenths_and_hundredths_from_Start_to_End()
        Dim f = apri(34)
        f.inizio.PerformClick()
        Dim quanti = {{34, 21, 6, 30}, {341, 230, 31, 200}, {29, 31, 7, 6}, {203, 306, 8, 112}, {130, 103, 280, 208}, {1, 10, 4, 40}}
        For es = 0 To 5
            Dim celle As Label() = If(es = 0 OrElse es = 2, l2_t, l3_t)
            For n = 0 To 3
                colora(f, celle, 1, quanti(es, n))
                If es = 0 AndAlso n = 0 Then
                    ' One strip too many is refused and costs a point; the right button takes it away.
                    ' The press over the disabled strips reaches the form and leaves Enter to ok.
                    premi_form(f, celle(35))
                    f.f_MouseMove(f, mezzo(celle(35), MouseButtons.Left))
                    invio(f)
                    Assert.Equal("99", f.punti.Text)
                    Assert.Equal(2, sotto_es)
                    f.f_MouseMove(f, mezzo(celle(35), MouseButtons.Right))
                End If
                If es = 1 AndAlso n = 3 Then
                    ' A double click fills a whole board, another empties it.
                    f.f_DoubleClick(f, mezzo(l3_t(350), MouseButtons.Left, 2))
                    Assert.Equal(Color.Yellow, l3_t(301).BackColor)
                    f.f_DoubleClick(f, mezzo(l3_t(350), MouseButtons.Left, 2))
                    Assert.Equal(Color.White, l3_t(400).BackColor)
                End If
                invio(f)
                Assert.Equal("Exact", f.esatt.Text)
                If es < 5 OrElse n < 3 Then f.inizio.PerformClick()
            Next
        Next
        Assert.Equal("End", f.inizio.Text)
        Assert.Equal("99", IO.File.ReadAllLines("voti.txt")(33))
    End Sub
End Class
