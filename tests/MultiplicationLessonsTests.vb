' Two multiplication lessons: lesson 1 (multiplication as arrays) and lesson 13 (the
' distributive property), from Start to End as a pupil answers them: each answer typed where the
' open tag has the cursor (over its dots, if it has any) and Enter pressed.
Public Class MultiplicationLessonsTests
    <Theory>
    <InlineData(1, "!4|3|4|3x4=12|2|6|2x6=12|4|5|4x5=20|b|C")>
    <InlineData(13, "!46|40|24|64|60|9|69|60|10|70|60 + 8 = 68|50 + 35 = 85|120 + 9 = 129|80 + 24 = 104")>
    Sub A_multiplication_lesson_runs_from_Start_to_End(lezione As Integer, elenco As String)
        Dim f = apri(lezione)
        Dim risposte = elenco.Split("|"c)
        Dim k = 0
        Do
            f.inizio.PerformClick()
            Do While f.inizio.Text = ""
                Dim casella As TextBox = f.ActiveControl
                casella.SelectedText = risposte(k).TrimStart("!"c)
                f.ok.PerformClick()
                If risposte(k).StartsWith("!") Then
                    ' A wrong answer: a point less, and the tag shows its words again.
                    Assert.Equal("Wrong", f.esatt.Text)
                    Assert.Equal("99", f.punti.Text)
                    Assert.DoesNotContain(risposte(k).TrimStart("!"c), casella.Text)
                Else
                    Assert.Equal(Color.LightGreen, casella.BackColor)
                End If
                k += 1
            Loop
        Loop While f.inizio.Visible
        Assert.Equal(risposte.Length, k)
        Assert.Equal("End", f.inizio.Text)
        Assert.Equal("99", IO.File.ReadAllLines("voti.txt")(lezione - 1))
    End Sub
End Class
