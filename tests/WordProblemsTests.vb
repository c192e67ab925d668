' The word-problem lessons opened as the lesson menu opens them and solved as a pupil solves them:
' the operation typed in its card, the operation worked on the grid, the answer typed in the gap
' of its sentence, each character through the form's KeyPress handler, Enter through ok.
Public Class WordProblemsTests
    Private Shared ReadOnly tasto As Reflection.MethodInfo =
        GetType(Control).GetMethod("OnKeyPress", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)

    Private Sub digita(f As MainForm, testo As String)
        For Each c As Char In testo
            tasto.Invoke(f, {New KeyPressEventArgs(c)})
        Next
    End Sub

    ' Goes on from item to item ("Start", "Continue", "Proceed") writing what each item waits for
    ' (its button blank meanwhile), the next of scritte: on the grid the keys alone, in a card or a
    ' sentence the keys and Enter. Stops once scritte are all written. Gives back the problem texts
    ' shown.
    Private Function percorri(f As MainForm, scritte As String) As HashSet(Of String)
        Dim attese As New Queue(Of String)(scritte.Split(" "c))
        Dim problemi As New HashSet(Of String)
        Do While attese.Count > 0 AndAlso f.inizio.Visible AndAlso f.inizio.Enabled
            f.inizio.PerformClick()
            problemi.Add(f.rtb.Text)
            If f.inizio.Enabled Then Continue Do
            Dim griglia = f.curs.Visible
            digita(f, attese.Dequeue())
            If Not griglia Then f.ok.PerformClick()
        Loop
        Return problemi
    End Function

    ' Each lesson with what the pupil writes, item by item: a card's operation, the grid's entries
    ' in the order the lesson has them written (a result from its units up; "-" for a missing
    ' place), an answer's number. Worked out from the problems, not read from the lesson.
    <Theory>
    <InlineData(6, "128x4 215 1450+512 2691 512 1962 36x6 612 500-216 500-216=482 216 284")>
    <InlineData(7, "75x8 006 600cm=6m 600 6 375x8 0003 3000m=3km 3000 3 27x5 531 135x4 045 135 540")>
    <InlineData(16, "24x8 291 192 84+68 251 152 124-68 124-68=65- 56 54x7 873 378")>
    <InlineData(17, "154x8 2321 1232 100-72 100-72=82- 28 276+145 124 421 64x4 652 256")>
    <InlineData(27, "6x4=24 24:3=8 24 8 12+16=28 28:4=7 28 7 52-25 52-25=72 27:3=9 27 9")>
    <InlineData(36, "125x4 005 500l=5hl 500 5 60hl=6000l 6000-1350 6000-1350=0564 6000 4650")>
    <InlineData(37, "85x4 043 340dl=34l 340 34 25x8 002 200l=2hl 200 2")>
    <InlineData(47, "69:3 69:3=293 23 84:4 84:4=241 21 124-38 124-38=68 86:2 86:2=463 86 43")>
    <InlineData(56, "14+10=24 24:4=6 6 11+10=21 21:7=3 3 28-4=24 24:4=6 6 27:3=9 9-4=5 5")>
    <InlineData(57, "16x12 27-21291 192:8 192:8=2324 24 120+54 471 174:3 174:3=5248 58")>
    Sub A_word_problems_lesson_runs_from_Start_to_End(lezione As Integer, scritte As String)
        Dim f = apri(lezione)
        Dim problemi = percorri(f, scritte)
        Do While f.inizio.Visible AndAlso f.inizio.Enabled
            f.inizio.PerformClick()
        Loop
        Assert.Equal(ult_eserc, problemi.Count)
        Assert.Equal("End", f.inizio.Text)
        Assert.Equal("100", f.punti.Text)
        Assert.Equal("100", IO.File.ReadAllLines("voti.txt")(lezione - 1))
    End Sub

    <Fact>
    Sub A_subtraction_written_the_wrong_way_round_is_refused()
        ' Lesson 6, problem 2: the change from 500 euros for chairs of 216 euros is 500 - 216.
        Dim f = apri(6)
        percorri(f, "128x4 215 1450+512 2691 512 1962 36x6 612")
        f.inizio.PerformClick()
        digita(f, "216")
        Assert.Equal("", t2_t(2).Text)
        Assert.Equal("97", f.punti.Text)
        Assert.Equal("Wrong", f.esatt.Text)
        digita(f, "500-21")
        f.ok.PerformClick()
        Assert.Equal("96", f.punti.Text)
        digita(f, "6")
        f.ok.PerformClick()
        Assert.Equal("500-216", t2_t(2).Text)
        Assert.Equal("Exact", f.esatt.Text)
        Assert.Equal("Continue", f.inizio.Text)
    End Sub

    <Fact>
    Sub A_wrong_character_of_an_answer_is_refused_where_it_is_typed()
        ' Lesson 7, problem 1: 600 cm of ribbon are 6 m; the pupil starts writing the centimeters.
        Dim f = apri(7)
        percorri(f, "75x8 006 600cm=6m 600")
        f.inizio.PerformClick()
        digita(f, "60")
        Assert.Equal(" The seamstress will need a total of 6 m of ribbon.", tt(2).Text)
        Assert.Equal("99", f.punti.Text)
        Assert.Equal("Wrong", f.esatt.Text)
        f.ok.PerformClick()
        Assert.Equal(Color.LightGreen, tt(2).BackColor)
        Assert.Equal(Color.LightGreen, f.esatt.BackColor)
        Assert.Equal("Continue", f.inizio.Text)
        Assert.Equal("99", f.punti.Text)
    End Sub
End Class
