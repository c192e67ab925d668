' Fractions and decimals (issue 11): the strips and boards of prep_fraz, coloured by the lessons
' through the "f" actions that MainForm stores.
Public Class FractionsTests
    ' A screen as ExerciseRunner11 exercise 1 builds it: 2 x 2 boards of tenths, disabled and tagged
    ' "marcato" by the lesson. Screen -4 opens nothing, so every action stays as MainForm stored it.
    Private Shared Function tavolette() As MainForm
        Dim f = apri(-4)
        eserc(1) = 4 : eserc(2) = 4 : ult_eserc = 2 : esercx = 1 : ne = 1 : sotto_es = 2
        ExercisePresenter.prep_intervento()
        prep_fraz.p_tavolette_dec(20, 130, 2, 2, 150, 15, 180, 180, 0, Color.Red)
        For a = 1 To 40
            l2_t(a).Enabled = False
            l2_t(a).Tag = "marcato"
        Next
        Return f
    End Function

    ' The pointer at the middle of a control, in the form's coordinates.
    Private Shared Function mezzo(c As Control, tasto As MouseButtons, Optional clic As Integer = 0) As MouseEventArgs
        Return New MouseEventArgs(tasto, clic, c.Left + c.Width \ 2, c.Top + c.Height \ 2, 0)
    End Function

    <Fact>
    Sub Dragging_over_disabled_cells_stores_each_cell_under_the_pointer()
        Dim f = tavolette()
        ' Over a disabled cell the form gets the moves (with the button held it keeps the mouse):
        ' each stores the cell under the pointer, its index in Controls, as the lessons read it.
        For Each a In {1, 2, 3, 13, 34}
            f.f_MouseMove(f, mezzo(l2_t(a), MouseButtons.Left))
            Assert.Equal("f", memorizza(, , , , , , , , , , , True))
            Assert.Equal("mousemove", memorizza(, , , , , , , , , , , , , True))
            Assert.Same(l2_t(a), f.Controls.Item(memorizza(, , , , , , , , True)))
            Assert.Equal(MouseButtons.Left, memorizza(, , , , , , , True))
        Next
        f.f_MouseMove(f, mezzo(l2_t(35), MouseButtons.Right))
        Assert.Same(l2_t(35), f.Controls.Item(memorizza(, , , , , , , , True)))
        Assert.Equal(MouseButtons.Right, memorizza(, , , , , , , True))
        ' Off the boards (between two of them) nothing is stored.
        f.f_MouseMove(f, New MouseEventArgs(MouseButtons.Left, 0, CInt(175 * rs), CInt(150 * rsh), 0))
        Assert.Equal("f", memorizza())
        Assert.Same(l2_t(35), f.Controls.Item(memorizza(, , , , , , , , True)))
        f.f_DoubleClick(f, mezzo(l2_t(27), MouseButtons.Left, 2))
        Assert.Equal("dblclick", memorizza(, , , , , , , , , , , , , True))
        Assert.Same(l2_t(27), f.Controls.Item(memorizza(, , , , , , , , True)))
        ' Untagged cells (strips clicked in Intervention32) store "l2" with their index in l2_t.
        prep_fraz.p_strisce_fraz(1, 400, 2, 30, 400, 40, {4, 3}, {1, 1}, Color.White, Color.White)
        f.l2_MouseDown(l2_t(53), New MouseEventArgs(MouseButtons.Right, 1, 2, 2, 0))
        Assert.Equal({"l2", 53, "mousedown", MouseButtons.Right},
                     {memorizza(, , , , , , , , , , , True), memorizza(, , , , , , , , True), memorizza(, , , , , , , , , , , , , True), memorizza(, , , , , , , True)})
        Assert.False(l2_t(54).Visible)
    End Sub

    <Fact>
    Sub A_new_exercise_starts_on_a_cleared_screen_while_the_next_item_keeps_it()
        Dim f = tavolette()
        fine()
        Assert.Equal(2, ne)
        Assert.True(l2_t(40).Visible)
        For a = 1 To 3 : fine() : Next
        Assert.Equal(2, esercx)
        Assert.False(l2_t(1).Visible)
        ' The next boards take l2_t from 1 again, as FractionExercises reads them.
        prep_fraz.p_tavolette_dec(20, 130, 3, 2, 150, 15, 180, 250, 0, Color.Red)
        Assert.True(l2_t(60).Visible)
        Assert.False(l2_t(61).Visible)
    End Sub

    <Fact(Skip:="Lesson 34 comes into the build once p_l1_11 (operaz) is merged")>
    Sub Lesson34_colours_tenths_and_hundredths_from_Start_to_End()
        Dim f = apri(34)
        f.inizio.PerformClick()
        Dim quanti = {{34, 21, 6, 30}, {341, 230, 31, 200}, {29, 31, 7, 6}, {203, 306, 8, 112}, {130, 103, 280, 208}, {1, 10, 4, 40}}
        For es = 0 To 5
            Dim celle As Label() = If(es = 0 OrElse es = 2, l2_t, l3_t)
            For n = 0 To 3
                For a = 1 To quanti(es, n) : f.f_MouseMove(f, mezzo(celle(a), MouseButtons.Left)) : Next
                If es = 0 AndAlso n = 0 Then
                    ' One strip too many is refused and costs a point; the right button takes it away.
                    f.f_MouseMove(f, mezzo(celle(35), MouseButtons.Left))
                    f.ok.PerformClick()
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
                f.ok.PerformClick()
                Assert.Equal("Exact", f.esatt.Text)
                If es < 5 OrElse n < 3 Then f.inizio.PerformClick()
            Next
        Next
        Assert.Equal("End", f.inizio.Text)
        Assert.Equal("99", IO.File.ReadAllLines("voti.txt")(33))
    End Sub
End Class
