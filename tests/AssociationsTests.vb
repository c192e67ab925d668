' Associations: lessons 9, 10, 39, 49 and 59 (units of capacity and weight) from Start to End, as
' the lesson menu opens them, and a wrong choice and a wrong join refused at a point's cost.
Public Class AssociationsTests
    ' Each unit's name, symbol and worth in the smallest unit of its kind; a container of lesson 10
    ' stands for the unit that measures it.
    Private Shared ReadOnly unita As (nome As String, simbolo As String, valore As Double)() = {
        ("milliliter", "ml", 1), ("centiliter", "cl", 10), ("deciliter", "dl", 100), ("liter", "l", 1000),
        ("decaliter", "dal", 10000.0), ("hectoliter", "hl", 100000.0),
        ("milligram", "mg", 1), ("centigram", "cg", 10), ("decigram", "dg", 100), ("gram", "g", 1000),
        ("decagram", "dag", 10000.0), ("hectogram", "hg", 100000.0), ("kilogram", "kg", 1000000.0),
        ("quintal", "q", 100000000.0), ("ton", "t", 1000000000.0),
        ("toothpaste cap", "ml", 1), ("syringe", "cl", 10), ("glass", "dl", 100), ("bottle", "l", 1000),
        ("jerry can", "dal", 10000.0), ("demijohn", "hl", 100000.0)}

    ' The unit a text names: by its name (one or many, any case) or by its symbol.
    Private Shared Function unita_di(testo As String) As (nome As String, simbolo As String, valore As Double)
        Dim t = testo.Replace("=", "").Trim().ToLower()
        Return unita.First(Function(u) u.nome = t OrElse u.nome & "s" = t OrElse u.simbolo = t)
    End Function

    ' A left click on a card (l2_t) or a picture (pt).
    Private Shared Sub premi(f As MainForm, c As Control)
        Dim e As New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0)
        If TypeOf c Is PictureBox Then f.pt_MouseDown(c, e) Else f.l2_MouseDown(c, e)
    End Sub

    ' Drags picture p so that its centre comes to (x, y) on the form, and lets it go there.
    Private Shared Sub trascina(f As MainForm, p As PictureBox, x As Integer, y As Integer)
        Dim e As New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)
        Dim da As New Point(p.Left + p.Width \ 2, p.Top + p.Height \ 2)
        For Each passo In {(da, CType(AddressOf f.pt_MouseDown, Action(Of Object, MouseEventArgs))),
                           (New Point(x, y), AddressOf f.pt_MouseMove), (New Point(x, y), AddressOf f.pt_MouseUp)}
            Cursor.Position = f.PointToScreen(passo.Item1)
            passo.Item2(p, e)
        Next
    End Sub

    ' Answers the open item as a pupil who knows the units. Tags: "How many A ... one B?" takes
    ' B / A, a symbol takes its unit's name. Two columns of labels: a unit goes beside its rank from
    ' the smallest ("1", "2"...) or beside the name or container of the same worth. The scales and
    ' the containers' pictures can't be seen (blank placeholders): choices and pictures take the
    ' next key of chiavi (the places of the right buttons; the card of each picture).
    Private Shared Sub risolvi(f As MainForm, chiavi As Queue(Of String))
        Dim etichette = tt.Where(Function(t) t IsNot Nothing AndAlso t.Visible AndAlso Not t.ReadOnly).ToList()
        Dim bottoni = ct.Where(Function(b) b IsNot Nothing AndAlso b.Visible).ToList()
        Dim sin = prep_ass.ass_sinistra.ToList(), des = prep_ass.ass_destra.ToList()
        If etichette.Any() Then
            For Each t In etichette
                Dim d = Text.RegularExpressions.Regex.Match(t.Text, "How many (\w+) are needed to make one (\w+)")
                Dim risposta = If(d.Success, CStr(unita_di(d.Groups(2).Value).valore / unita_di(d.Groups(1).Value).valore), unita_di(t.Text).nome)
                scrivi(f, t, t.Text & risposta)
            Next
        ElseIf bottoni.Any() Then
            For Each k In chiavi.Dequeue().Split(" "c)
                clic_ct(f, Array.IndexOf(ct, bottoni(CInt(k) - 1)))
            Next
        ElseIf TypeOf des(0) Is PictureBox Then
            Dim k = chiavi.Dequeue().Split(" "c)
            For i = 0 To des.Count - 1
                premi(f, des(i)) : premi(f, sin(CInt(k(i)) - 1))
            Next
        Else
            Dim valori = des.Select(Function(d) unita_di(d.Text).valore).OrderBy(Function(v) v).ToList()
            For Each d In des
                Dim v = unita_di(d.Text).valore
                premi(f, d)
                premi(f, sin.First(Function(s) If(IsNumeric(s.Text), CInt(s.Text) = valori.IndexOf(v) + 1, unita_di(s.Text).valore = v)))
            Next
        End If
    End Sub

    <Theory>
    <InlineData(9, "2 1 3")>
    <InlineData(10)>
    <InlineData(39, "1 3 6 7", "1 4 5 7", "1 4 5 7", "2 3 1 4")>
    <InlineData(49, "1 4 5 7", "1 3 6 7", "1 3 6 7", "4 3 2 1")>
    <InlineData(59, "3 2 1")>
    Sub An_associations_lesson_runs_from_Start_to_End(lezione As Integer, ParamArray chiavi() As String)
        Dim f = apri(lezione)
        Dim resto As New Queue(Of String)(chiavi)
        Dim voci = 0
        Do
            f.inizio.PerformClick()
            risolvi(f, resto)
            Assert.Equal("Exact", f.esatt.Text)
            voci += 1
        Loop While f.inizio.Visible
        Assert.Equal(Enumerable.Range(1, ult_eserc).Sum(Function(e) eserc(e)), voci)
        Assert.Empty(resto)
        Assert.Equal("End", f.inizio.Text)
        Assert.Equal("100", IO.File.ReadAllLines("voti.txt")(lezione - 1))
    End Sub

    <Fact>
    Sub A_wrong_choice_and_a_wrong_join_cost_a_point_each()
        ' Lesson 39, exercise 1: "No" (button 2) is wrong; 1, 3, 6 and 7 are right.
        Dim f = apri(39)
        f.inizio.PerformClick()
        clic_ct(f, 2)
        Assert.Equal(Color.Salmon, ct(2).BackColor)
        Assert.Equal("99", f.punti.Text)
        For Each b In {1, 3, 6, 7}
            clic_ct(f, b)
        Next
        Assert.Equal(Color.LightGreen, ct(7).BackColor)
        Assert.Equal("Proceed", f.inizio.Text)
        Dim resto As New Queue(Of String)({"1 4 5 7", "1 4 5 7"})
        For i = 2 To 4
            f.inizio.PerformClick()
            risolvi(f, resto)
        Next
        ' Exercise 5, on a cleared screen (exercise 4's problem text gone too): four cards (Gram,
        ' Decigram, Centigram, Milligram) and four pictures, whose cards are 2, 3, 1, 4. Picture 1
        ' joined to card 1 and dragged beside card 4: both wrong.
        f.inizio.PerformClick()
        Assert.False(f.rtb.Visible)
        Dim sin = prep_ass.ass_sinistra.ToList(), des = prep_ass.ass_destra.Cast(Of PictureBox).ToList()
        Dim dove = des(0).Location
        premi(f, des(0)) : premi(f, sin(0))
        Assert.Equal("98", f.punti.Text)
        Assert.Equal("Wrong", f.esatt.Text)
        trascina(f, des(0), sin(3).Right + 20, sin(3).Top + sin(3).Height \ 2)
        Assert.Equal("97", f.punti.Text)
        Assert.Equal(dove, des(0).Location)
        Assert.False(lin_t(1).Visible)
        ' Dragged beside card 2: right, it moves into that row and a line joins them.
        trascina(f, des(0), sin(1).Right + 20, sin(1).Top + sin(1).Height \ 2)
        Assert.Equal(sin(1).Top + (sin(1).Height - des(0).Height) \ 2, des(0).Top)
        Assert.Equal(dove.X, des(0).Left)
        Assert.True(lin_t(1).Visible)
        Assert.Equal(sin(1).Right, lin_t(1).Left)
        Assert.Equal(des(0).Left, lin_t(1).Right)
        ' The card first, then its picture.
        For Each j In {(2, 1), (0, 2), (3, 3)}
            premi(f, sin(j.Item1)) : premi(f, des(j.Item2))
        Next
        Assert.Equal("Exact", f.esatt.Text)
        Assert.Equal("Proceed", f.inizio.Text)
        Assert.Equal("97", f.punti.Text)
    End Sub
End Class
