' The division word problems of lessons 26 (sharing) and 46 (grouping), opened as the lesson menu
' opens them and solved as a pupil solves them: the operation typed in its card, the division
' worked on the grid, the answer typed in the gap of its sentence, each character through the form's
' KeyPress handler, Enter through ok.
Public Class DivisionProblemsTests
    Private Shared ReadOnly tasto As Reflection.MethodInfo =
        GetType(Control).GetMethod("OnKeyPress", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)

    ' Goes on from item to item ("Start", "Continue", "Proceed", "End") writing what each item waits
    ' for (its button blank meanwhile), the next of scritte: on the grid the keys alone, in a card or
    ' a sentence the keys and Enter. Gives back the problem texts shown, in their order.
    Private Function percorri(f As MainForm, scritte As String) As List(Of String)
        Dim attese As New Queue(Of String)(scritte.Split(" "c))
        Dim problemi As New List(Of String)
        Do While f.inizio.Visible AndAlso f.inizio.Enabled
            f.inizio.PerformClick()
            If f.rtb.Visible AndAlso Not problemi.Contains(f.rtb.Text) Then problemi.Add(f.rtb.Text)
            If f.inizio.Enabled OrElse attese.Count = 0 Then Continue Do
            Dim griglia = f.curs.Visible
            For Each c As Char In attese.Dequeue()
                tasto.Invoke(f, {New KeyPressEventArgs(c)})
            Next
            If Not griglia Then f.ok.PerformClick()
        Loop
        Return problemi
    End Function

    ' Each lesson with what the pupil writes, problem by problem: the operation in its card, the
    ' grid's entries in the order of the division (the whole operation where the grid starts empty;
    ' then each quotient digit, the remainder and the digit brought down), the answer. One character
    ' is wrong (26: a 7 on the grid of 48 : 4; 46: a 4 in the answer 13), which costs the point.
    ' Worked out from the problems, not read from the lesson.
    <Theory>
    <InlineData(26, "48:4 1872 12 72:3 72:3=2124 24 85:5 1357 17 128:4 382 32 156:6 2366 26")>
    <InlineData(46, "96:6 96:6=1366 16 91:7 91:7=1213 13 52:4 52:4=1123 143 135:5 135:5=2357 27 168:8 168:8=281 21")>
    Sub A_division_problems_lesson_runs_from_Start_to_End(lezione As Integer, scritte As String)
        Dim f = apri(lezione)
        Dim problemi = percorri(f, scritte)
        Assert.Equal("End", f.inizio.Text)
        Assert.Equal("99", f.punti.Text)
        Assert.Equal("99", IO.File.ReadAllLines("voti.txt")(lezione - 1))
        ' Each problem shows its own text, with the numbers of the division its pupil writes.
        Dim divisioni = scritte.Split(" "c).Where(Function(s) s Like "*#:#" AndAlso Not s.Contains("=")).ToList()
        Assert.Equal(5, divisioni.Count)
        Assert.Equal(5, problemi.Count)
        For i = 0 To 4
            For Each numero In divisioni(i).Split(":"c)
                Assert.Matches("\b" & numero & "\b", problemi(i))
            Next
        Next
    End Sub
End Class
