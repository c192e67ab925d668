' Moving pictures and labels (issue 9): att_spost_im, att_spost_l1 and att_risposte_l1 on the real
' MainForm, driven through its pointer handlers. The lessons that call them are not in the build
' yet, so each test opens the lesson's screen, draws its standard screen as its prep_int does, and
' runs the lesson's own step (built with its arguments, checked as its sotto_es 4 checks) after
' every action, as entrata.ritorno would.
Public Class MovesTests
    ' Lesson 41 (ExerciseRunner14), exercise 1, item 1: 16 boxes in rows from the bottom, 12 eggs to
    ' put in the first 12 boxes; p_im_ter takes the arguments the lesson gives p_im3_6.
    Private Sub uova_41()
        Dim uova = {17, 18, 19, 20, 21, 22, 23, 24, 25, 26, 27, 28}
        If sotto_es = 1 AndAlso memorizza() = "inizio" Then
            p_im_ter(calc3_posx(80, 50, 8, 2), calc3_posy(540, 51, 8, 2), {252}, {0.8}, {0}, {True})
            p_im_ter(calc_posx(250, 44, 2, 6), calc_posy(500, 50, 2, 6), {251}, {0.34}, {0}, {True})
            att_spost_im(uova)
        ElseIf sotto_es = 2 OrElse sotto_es = 3 Then
            att_spost_im(uova)
            ' "ok" hands the action to sotto_es 4 through entrata.ritorno: here, to the lines below.
        End If
        If sotto_es = 4 AndAlso memorizza() = "ok" Then
            Dim pieni = 0
            For a = 1 To 12
                Dim c = pt(a).Left + pt(a).Width / 2, d = pt(a).Top + pt(a).Height / 2
                If Not uova.Any(Function(u) Math.Abs(pt(u).Left + pt(u).Width / 2 - c) < 8 * rs AndAlso
                                            Math.Abs(pt(u).Top + pt(u).Height / 2 - d) < 8 * rs) Then Exit For
                pieni += 1
            Next
            If pieni <> 12 Then errore() : sotto_es = 2
            If pieni = 12 Then p_inizio(5, True)
        ElseIf sotto_es = 5 AndAlso memorizza() = "inizio" Then
            fine()
        End If
    End Sub

    ' Lesson 25 (FlowchartExercises), exercise 2: five empty blocks (l1_t 1 to 5, laid out as p_l1_11
    ' lays them) and the five sentences to move into them (l1_t 6 to 10), checked in order.
    Private Sub blocchi_25()
        Dim frasi = {6, 7, 8, 9, 10}
        If sotto_es = 1 AndAlso memorizza() = "inizio" Then
            Dim testi = {"", "", "", "", "", "He brushes his teeth", "Luca gets out of bed", "Start", "End", "He gets dressed"}
            For a = 1 To 10
                colloca(l1_t(a), (a - 1) Mod 5, 30, 200, If(a <= 5, 26, 300), calc_posy(130, 95, 5, 1))
                l1_t(a).Text = testi(a - 1)
            Next
            att_spost_l1(frasi)
        ElseIf sotto_es = 2 OrElse sotto_es = 3 Then
            att_spost_l1(frasi)
        End If
        If sotto_es = 4 AndAlso memorizza() = "ok" Then
            Dim ordine = {3, 2, 1, 5, 4}, passo = 0
            For a = 1 To 5
                If Math.Abs(l1_t(a).Top - l1_t(ordine(a - 1) + 5).Top) < 15 And Math.Abs(l1_t(a).Left - l1_t(ordine(a - 1) + 5).Left) < 50 Then passo += 1
            Next
            If passo <> 5 Then errore() : sotto_es = 2
            If passo = 5 Then p_inizio(5, True)
        End If
    End Sub

    ' The lesson's prep_int: its exercises, then the standard screen; and a click of Start.
    Private Function prepara(n As Integer, esercizi As Integer(), passo As Action) As MainForm
        Dim f = apri(n)
        f.Location = Point.Empty
        Array.Clear(eserc, 0, eserc.Length)
        esercizi.CopyTo(eserc, 1)
        ult_eserc = esercizi.Length
        esercx = 1 : ne = 1 : sotto_es = 1 : sotto_sotto_es = 1
        ExercisePresenter.prep_intervento()
        f.inizio.PerformClick()
        passo()
        Return f
    End Function

    ' The pupil presses the left button on control c, moves the pointer so that c's centre comes to
    ' (x, y) on the form, and releases it; the lesson's step runs after each action.
    Private Sub trascina(f As MainForm, c As Control, x As Integer, y As Integer, Optional passo As Action = Nothing)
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
            passo?.Invoke()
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

    <Fact>
    Sub Eggs_dropped_in_the_boxes_are_accepted_and_a_wrong_drop_costs_a_point()
        Dim f = prepara(41, {2, 2, 1, 1, 2, 2, 2, 2, 2, 2}, AddressOf uova_41)
        Assert.True(f.ok.Focused)
        Assert.Equal(2, sotto_es)
        ' The first egg dropped in box 2, box 1 left empty: refused.
        trascina(f, pt(17), pt(2).Left + pt(2).Width \ 2, pt(2).Top + pt(2).Height \ 2, AddressOf uova_41)
        Assert.Equal(pt(2).Left + pt(2).Width \ 2, pt(17).Left + pt(17).Width \ 2)
        f.ok.PerformClick() : uova_41()
        Assert.Equal("99", f.punti.Text)
        Assert.Equal("Wrong", f.esatt.Text)
        Assert.Equal(2, sotto_es)
        ' Dragging goes on: each egg into its box, 2 a row from the bottom.
        For a = 1 To 12
            trascina(f, pt(a + 16), pt(a).Left + pt(a).Width \ 2 + 3, pt(a).Top + pt(a).Height \ 2 - 3, AddressOf uova_41)
        Next
        Assert.True(pt(1).Top > pt(3).Top)
        f.ok.PerformClick() : uova_41()
        Assert.Equal("99", f.punti.Text)
        Assert.Equal("Continue", f.inizio.Text)
        Assert.Equal(5, sotto_es)
    End Sub

    <Fact>
    Sub Sentences_moved_into_the_flowchart_are_checked_in_order()
        Dim f = prepara(25, {5, 1, 5, 1}, AddressOf blocchi_25)
        f.esatt.Text = ""
        ' "Start" into block 1, "Luca gets out of bed" into 3 and "He brushes his teeth" into 2: wrong.
        For Each m In {(8, 1), (7, 3), (6, 2), (10, 4), (9, 5)}
            trascina(f, l1_t(m.Item1), l1_t(m.Item2).Left + 100, l1_t(m.Item2).Top + 15, AddressOf blocchi_25)
        Next
        Assert.Equal(l1_t(1).Left + 100, l1_t(8).Left + l1_t(8).Width \ 2)
        f.ok.PerformClick() : blocchi_25()
        Assert.Equal("99", f.punti.Text)
        ' Swapped back: the order is right.
        trascina(f, l1_t(7), l1_t(2).Left + 110, l1_t(2).Top + 20, AddressOf blocchi_25)
        trascina(f, l1_t(6), l1_t(3).Left + 100, l1_t(3).Top + 15, AddressOf blocchi_25)
        f.ok.PerformClick() : blocchi_25()
        Assert.Equal("99", f.punti.Text)
        Assert.Equal(5, sotto_es)
    End Sub

    ' Lesson 25, exercise 1, item 4: the oval blocks, "Start" and "End", are picked with a click.
    <Fact>
    Sub Blocks_picked_with_a_click_end_the_item_when_all_are_right()
        Dim f = prepara(25, {5, 1, 5, 1}, Sub() If sotto_es = 1 Then att_risposte_l1({1, 5}, False) Else att_risposte_l1(0, 0))
        ne = 4
        Dim testi = {"Start", "Luca gets out of bed", "He brushes his teeth", "He gets dressed", "End"}
        For a = 1 To 5
            colloca(l1_t(a), a - 1, 30, 200, 26, calc_posy(130, 95, 5, 1))
            l1_t(a).Text = testi(a - 1)
        Next
        For Each n In {2, 1, 5}
            f.l1_MouseDown(l1_t(n), New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
            att_risposte_l1(0, 0)
        Next
        Assert.Equal("99", f.punti.Text)
        Assert.Equal(Color.Yellow, l1_t(1).BackColor)
        Assert.NotEqual(Color.Yellow, l1_t(2).BackColor)
        Assert.Equal("Continue", f.inizio.Text)
        f.inizio.PerformClick() : att_risposte_l1(0, 0)
        Assert.Equal((1, 5, 1), (esercx, ne, sotto_es))
    End Sub
End Class
