Public Class SpeedDrillTests
    ' Answers each box of the open drill with the product of its prompt ("40x3=" -> 120), as typed
    ' on the keyboard and confirmed with Enter.
    Private Sub fai_tabellina(f As MainForm)
        For n = 1 To 10
            Dim fattori = tt(n).Text.TrimEnd("="c).Split("x"c)
            scrivi(f, tt(n), tt(n).Text & CInt(fattori(0)) * CInt(fattori(1)))
        Next
    End Sub

    <Theory>
    <InlineData(8)>
    <InlineData(18)>
    <InlineData(28)>
    <InlineData(38)>
    <InlineData(48)>
    <InlineData(58)>
    Sub A_drill_lesson_runs_from_Start_to_End(lezione As Integer)
        Dim f = apri(lezione)
        Dim esercizi = 0
        Do
            f.inizio.PerformClick()
            Assert.Equal("0.0", l2_t(3).Text)
            fai_tabellina(f)
            esercizi += 1
        Loop While f.inizio.Visible
        Assert.Equal(ult_eserc, esercizi)
        Assert.Equal("End", f.inizio.Text)
        Assert.Equal("100", IO.File.ReadAllLines("voti.txt")(lezione - 1))
    End Sub

    <Fact>
    Sub A_wrong_answer_costs_a_point_and_the_keypad_writes_in_the_open_box()
        Dim f = apri(18)
        f.inizio.PerformClick()
        scrivi(f, tt(1), "40x1=4")
        Assert.Equal("99", f.punti.Text)
        Assert.Equal("40x1=", tt(1).Text)
        Assert.False(tt(1).ReadOnly)
        ' The on-screen keypad: ct(1) to ct(10) are the digits 0 to 9.
        clic_ct(f, 5)
        clic_ct(f, 1)
        Assert.Equal("40x1=40", tt(1).Text)
        f.ok.PerformClick()
        Assert.Equal(Color.LightGreen, tt(1).BackColor)
        Assert.False(tt(2).ReadOnly)
        Assert.Equal(2, sotto_es)
    End Sub

    <Fact>
    Sub At_the_time_limit_a_point_goes_and_the_table_starts_again()
        Dim f = apri(8)
        f.inizio.PerformClick()
        scrivi(f, tt(1), "10x1=10")
        ' Lesson 8's first table allows 20 seconds: 199 tenths pass, the 200th is the limit.
        For i = 1 To 199
            attiva.cronometro_Tick(Nothing, EventArgs.Empty)
        Next
        Assert.Equal("19.9", l2_t(3).Text)
        Assert.Equal("100", f.punti.Text)
        attiva.cronometro_Tick(Nothing, EventArgs.Empty)
        Assert.Equal("99", f.punti.Text)
        Assert.Equal("0.0", l2_t(3).Text)
        Assert.Equal("10x1=", tt(1).Text)
        Assert.False(tt(1).ReadOnly)
        Assert.True(tt(2).ReadOnly)
        attiva.cronometro.Stop()
    End Sub
End Class
