' The start screen's other screens and the lesson menu, opened as comincia opens them.
Public Class ScreensTests
    ' Close (or Return) leads back to the start screen.
    Private Sub chiudi_verso_inizio(f As MainForm, n As Integer)
        ' n_intervento -1 is the start screen, whose first control reads "Lessons".
        clic_ct(f, n)
        Assert.Equal(-1, n_intervento)
        Assert.Equal("Lessons", ct(1).Text)
    End Sub

    <Fact>
    Sub The_lesson_menu_shows_the_lessons_page_by_page_and_returns_to_the_start()
        ' Screen 0 is the lesson menu: twenty lessons a page in ct(1) to ct(20), ct(21) disabled
        ' on the first page, ct(22) the next page, ct(23) Close.
        Dim f = apri(0)
        Assert.Equal("1.  " & contenuto(1), ct(1).Text)
        Assert.Equal("20.  " & contenuto(20), ct(20).Text)
        Assert.False(ct(21).Enabled)
        clic_ct(f, 22)
        Assert.Equal("21.  " & contenuto(21), ct(1).Text)
        ' A second page turn shows lessons 41 to 60, and ct(22) is then disabled at the last page.
        clic_ct(f, 22)
        Assert.Equal("60.  " & contenuto(60), ct(20).Text)
        Assert.False(ct(22).Enabled)
        chiudi_verso_inizio(f, 23)
    End Sub

    <Fact>
    Sub A_lesson_chosen_in_the_menu_reaches_comincia()
        Dim f = apri(0)
        clic_ct(f, 22)
        ' On the second page ct(5) is lesson 20 + 5 = 25.
        clic_ct(f, 5)
        Assert.Equal(25, n_intervento)
        Assert.False(ct(1).Visible)
        ' A lesson's screen (p_schermo) has 'Return', which leads back to the menu.
        p_schermo()
        f.rit.PerformClick()
        ' Return sets n_intervento back to 0 and shows the menu from its first page.
        Assert.Equal(0, n_intervento)
        Assert.Equal("1.  " & contenuto(1), ct(1).Text)
    End Sub

    <Fact>
    Sub The_objectives_list_every_topic_that_is_set()
        ' Screen -2 lists the objectives; 100 topics less the seven unset ones gives 93 lines.
        Dim f = apri(-2)
        Dim righe = f.rtb.Lines
        Assert.Equal("1.  " & contenuto(1), righe(0))
        Assert.Equal("100.  " & contenuto(100), righe.Last())
        ' 91 to 97 are never set.
        Assert.Equal(93, righe.Length)
        chiudi_verso_inizio(f, 1)
    End Sub

    <Fact>
    Sub The_marks_come_from_voti_txt()
        ' The new folder has no voti.txt, so no line carries a mark.
        Dim f = apri(-3)
        Assert.Equal("5.  " & contenuto(5), f.rtb.Lines(4))
        Assert.DoesNotContain("Mark", f.rtb.Text)
        chiudi_verso_inizio(f, 1)
        ' Sixty lines, one per lesson; only lesson 5's line (index 4) holds a mark.
        Dim voti(59) As String
        voti(4) = "87"
        IO.File.WriteAllLines("voti.txt", voti)
        ' ct(3) reopens the marks screen, which reads the new voti.txt; lesson 6's empty line
        ' shows no mark.
        clic_ct(f, 3)
        Assert.Equal("5.  Mark: 87    " & contenuto(5), f.rtb.Lines(4))
        Assert.Equal("6.  " & contenuto(6), f.rtb.Lines(5))
        chiudi_verso_inizio(f, 1)
    End Sub

    <Fact>
    Sub The_instructions_say_how_a_lesson_is_worked()
        ' Screen -6 is the instructions, cut from spieg.rtf with no tag left in them.
        Dim f = apri(-6)
        Assert.StartsWith("The start screen", f.rtb.Text)
        Assert.Contains("'Proceed'", f.rtb.Text)
        Assert.Contains("100 points", f.rtb.Text)
        Assert.DoesNotContain("f.i.n.e", f.rtb.Text)
        chiudi_verso_inizio(f, 1)
    End Sub

    <Fact>
    Sub The_worksheets_go_lesson_by_lesson()
        ' Screen -7 is the worksheets, covering lessons 1 through 60.
        Dim f = apri(-7)
        Assert.Contains("Lesson 1 ", f.rtb.Text)
        Assert.Contains("Lesson 60 ", f.rtb.Text)
        Assert.DoesNotContain("f.i.n.e", f.rtb.Text)
        Assert.DoesNotContain("not in this version", f.rtb.Text)
        chiudi_verso_inizio(f, 1)
    End Sub
End Class
