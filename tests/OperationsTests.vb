Public Class OperationsTests
    ' Types text on the keyboard: each character goes through the form's KeyPress handler.
    Private Sub digita(f As MainForm, testo As String)
        Dim tasto = GetType(Control).GetMethod("OnKeyPress", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        For Each c As Char In testo
            tasto.Invoke(f, {New KeyPressEventArgs(c)})
        Next
    End Sub

    ' Presses a key as the keyboard does: through the form's KeyDown handler.
    Private Sub premi(f As MainForm, tasto As Keys)
        GetType(Control).GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {New KeyEventArgs(tasto)})
    End Sub

    ' Does the open item as a pupil who gets everything right: the expected entries on the grid,
    ' the answers in the tags, nothing where there is nothing to answer.
    Private Sub risolvi(f As MainForm)
        If f.inizio.Enabled Then Exit Sub
        If f.curs.Visible Then
            For n = attiva.op_scritte To UBound(attiva.op_attese)
                digita(f, attiva.op_attese(n))
            Next
        Else
            For i = 0 To UBound(attiva_scrivi.tab_caselle)
                scrivi(f, attiva_scrivi.tab_caselle(i), attiva_scrivi.tab_prima(i) & attiva_scrivi.tab_risposte(i) & attiva_scrivi.tab_dopo(i))
            Next
        End If
    End Sub

    <Theory>
    <InlineData(2)>
    <InlineData(3)>
    <InlineData(4)>
    <InlineData(52)>
    <InlineData(53)>
    <InlineData(54)>
    Sub A_column_operations_lesson_runs_from_Start_to_End(lezione As Integer)
        Dim f = apri(lezione)
        Dim voci = 0
        Do
            f.inizio.PerformClick()
            risolvi(f)
            voci += 1
        Loop While f.inizio.Visible
        Assert.Equal(Enumerable.Range(1, ult_eserc).Sum(Function(e) eserc(e)), voci)
        Assert.Equal("End", f.inizio.Text)
        Assert.Equal("100", IO.File.ReadAllLines("voti.txt")(lezione - 1))
    End Sub

    <Fact>
    Sub A_carry_is_written_above_the_tens_and_added_to_them()
        ' Lesson 3: 14 x 3 on a 5 x 5 grid; the square in column c, row r is op_t((r - 1) * 5 + c).
        Dim f = apri(3)
        f.inizio.PerformClick()
        Assert.Equal("Continue", f.inizio.Text)
        f.inizio.PerformClick()
        digita(f, "2")
        Assert.Equal("2", op_t(18).Text)
        Assert.StartsWith("2. The ten", f.porta_cons.Text)
        Assert.Equal(op_t(2).Left + 2, f.curs.Left)
        digita(f, "1")
        Assert.Equal("1", op_t(2).Text)
        Assert.StartsWith("3. Now multiply the tens", f.porta_cons.Text)
        digita(f, "4")
        Assert.Equal("42", op_t(17).Text & op_t(18).Text)
        Assert.False(f.curs.Visible)
        Assert.Equal("Proceed", f.inizio.Text)
        Assert.Equal("100", f.punti.Text)
    End Sub

    <Fact>
    Sub A_wrong_digit_is_refused_where_it_is_typed_and_costs_a_point()
        ' Lesson 4: 143 x 3; the units 3 x 3 = 9 go in column 4, row 4 of a 6 x 5 grid.
        Dim f = apri(4)
        f.inizio.PerformClick()
        f.inizio.PerformClick()
        digita(f, "8")
        Assert.Equal("99", f.punti.Text)
        Assert.Equal("Wrong", f.esatt.Text)
        Assert.Equal("", op_t(22).Text)
        Assert.Equal(op_t(22).Left + 2, f.curs.Left)
        digita(f, "9")
        Assert.Equal("9", op_t(22).Text)
        Assert.StartsWith("2. Multiply the tens", f.porta_cons.Text)
        Assert.Equal("99", f.punti.Text)
    End Sub

    <Fact>
    Sub A_hidden_line_shows_once_the_rows_above_it_are_written()
        ' Lesson 54, exercise 3: 236 x 25; the line over the sum shows after the two partial products.
        Dim f = apri(54)
        Do
            f.inizio.PerformClick()
            If esercx < 3 Then risolvi(f)
        Loop Until esercx = 3 AndAlso ne = 2
        Assert.True(lin_t(1).Visible)
        Assert.False(lin_t(2).Visible)
        digita(f, "0811-27")
        Assert.False(lin_t(2).Visible)
        digita(f, "4")
        Assert.True(lin_t(2).Visible)
        Assert.Equal("Perform the addition.", f.porta_cons.Text)
    End Sub

    <Fact>
    Sub An_answer_tag_refuses_a_wrong_answer_and_takes_the_right_one()
        ' Lesson 2: the answer goes after the question the tag shows.
        Dim f = apri(2)
        f.inizio.PerformClick()
        Dim domanda = tt(1).Text
        scrivi(f, tt(1), domanda & "13")
        Assert.Equal("99", f.punti.Text)
        Assert.Equal(domanda, tt(1).Text)
        Assert.False(tt(1).ReadOnly)
        scrivi(f, tt(1), domanda & "12")
        Assert.Equal(Color.LightGreen, tt(1).BackColor)
        Assert.True(tt(1).ReadOnly)
        Assert.Same(tt(2), f.ActiveControl)
        Assert.Equal(2, sotto_es)
    End Sub

    <Fact>
    Sub An_answer_in_the_middle_of_a_tag_takes_the_place_of_its_dots()
        ' Lesson 53, exercise 2, item 2: "(38x40)+(..)=" needs 38x2 in place of the dots.
        Dim f = apri(53)
        Do
            f.inizio.PerformClick()
            If esercx < 2 OrElse ne < 2 Then risolvi(f)
        Loop Until esercx = 2 AndAlso ne = 2
        Assert.Equal("(38x40)+(..)=", tt(10).Text)
        Assert.Equal(9, tt(10).SelectionStart)
        Assert.Equal(2, tt(10).SelectionLength)
        scrivi(f, tt(10), "(38x40)+(38x2")
        Assert.Equal("99", f.punti.Text)
        Assert.Equal("(38x40)+(..)=", tt(10).Text)
        scrivi(f, tt(10), "(38x40)+(38x2)=")
        Assert.True(tt(10).ReadOnly)
        Assert.Equal("99", f.punti.Text)
    End Sub

    <Fact>
    Sub Enter_moves_on_from_an_item_with_nothing_to_answer()
        ' Lesson 3 shows 14 x 3 first: "Press 'Enter' or the 'Continue' button to begin."
        Dim f = apri(3)
        f.inizio.PerformClick()
        Assert.Same(f.inizio, f.ActiveControl)
        premi(f, Keys.Enter)
        Assert.Equal(2, ne)
        Assert.True(f.curs.Visible)
    End Sub
End Class
