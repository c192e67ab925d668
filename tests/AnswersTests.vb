' Answers in tags and on choice buttons: lessons 11, 12, 14, 23, 30, 40, 50 and 60 from
' Start to End, as a pupil answers them: an answer is typed where the open tag has the cursor (over
' its selected dots, if it has any) and Enter pressed; a written expression is typed key by key; a
' choice is a click on its button.
Public Class AnswersTests
    Private Shared ReadOnly tasto As Reflection.MethodInfo =
        GetType(Control).GetMethod("OnKeyPress", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)

    ' The power of ten of a unit of mass or capacity against the gram or the litre.
    Private Shared Function esponente(unita As String) As Integer
        If unita = "t" Then Return 6
        If unita = "q" Then Return 5
        Return Array.IndexOf({"m", "c", "d", "", "da", "h", "k"}, unita.Substring(0, unita.Length - 1)) - 3
    End Function

    ' The factor of an equivalence such as "3  g  = .. dg" (10), from the units its tag shows.
    Private Shared Function fattore(testo As String) As Long
        Dim p = testo.Split({" "c}, StringSplitOptions.RemoveEmptyEntries)
        Return 10 ^ (esponente(p(1)) - esponente(p(4)))
    End Function

    ' Answers the open item with one answer: "#n" clicks the n-th choice button, "#" the button
    ' that names the factor of the equivalences in the tags; other answers are written in the box
    ' with the cursor, an empty one is the equivalence the tag shows, worked out.
    Private Shared Sub rispondi(f As MainForm, r As String)
        If r.StartsWith("#") Then
            If r = "#" Then r = "#" & Array.FindIndex(ct, Function(b) b IsNot Nothing AndAlso b.Visible AndAlso b.Text = "I multiplied by " & fattore(tt(2).Text) & ".")
            clic_ct(f, CInt(r.Substring(1)))
            Exit Sub
        End If
        Dim casella As TextBox = f.ActiveControl
        If casella.ReadOnly Then
            For Each c In r
                tasto.Invoke(f, {New KeyPressEventArgs(c)})
            Next
        Else
            casella.SelectedText = If(r = "", CStr(CLng(Val(casella.Text)) * fattore(casella.Text)), r)
        End If
        f.ok.PerformClick()
    End Sub

    ' Runs a lesson from Start to End with these answers in order, then the equivalences and their
    ' buttons; an answer marked "!" must be refused at a point's cost, the item staying open.
    Private Shared Sub svolgi(f As MainForm, risposte As String())
        Dim k = 0, errori = 0
        Do
            f.inizio.PerformClick()
            Do While f.inizio.Text = "Start" OrElse f.inizio.Text = ""
                Dim r = If(k <= UBound(risposte), risposte(k), If(TypeOf f.ActiveControl Is TextBox, "", "#"))
                k += 1
                Dim punti = f.punti.Text
                rispondi(f, r.TrimStart("!"c))
                If r.StartsWith("!") Then
                    errori += 1
                    Assert.Equal(punti - 1, CInt(f.punti.Text))
                    Assert.Equal("Wrong", f.esatt.Text)
                End If
            Loop
        Loop While f.inizio.Visible
        Assert.True(k > UBound(risposte))
        Assert.Equal("End", f.inizio.Text)
        Assert.Equal(CStr(100 - errori), IO.File.ReadAllLines("voti.txt")(n_intervento - 1))
    End Sub

    <Theory>
    <InlineData(11, "7|-2|=5|12|+5|=17|!2+4=7|2+4=6|5+3=8|8x3=24|12:2=6|100-50=50|5x8=40|6x5=30|8+|6|=14|4x|5|=20|" &
                    "12:6=2|25:5=5|4x5=20|4x3=12|10+5=15|10-8=2|24:6=4|4|+6|=10|12|+6|=18|" &
                    "15+10=25|5x8=40|20+20=40|24:4=6|30+50=80|50-20=30|40+20=60|10+3=13|18+10=28|2x10=20|20+30=50|40:8=5|30+24=54|50-40=10|30+20=50")>
    <InlineData(12, "!40|30|6|36|60|3|63|120|6|126|60|12|72|30+9=39|80 + 8 = 88|100 + 5 = 105|40 + 12 = 52|" &
                    "30 + 9 = 39|39|60 + 4 = 64|64|120 + 6 = 126|126|80 + 16 = 96|96|" &
                    "60 + 4 = 64|120 + 8 = 128|120 + 6 = 126|50 + 20 = 70|150 + 10 = 160|180 + 18 = 198|160 + 20 = 180")>
    <InlineData(14, "!3x5=15|5x3=15|4x5=20|8x2=16|7x4=28|8x3=24|3x10=30|8x6=48|No|commutative|" &
                    "9x2=18|3x6=18|4x5=20|2x10=20|8x5=40|4x10=40|No|Associative|" &
                    "20x4=80|5x16=80|3x20=60|12x5=60|30x3=90|5x18=90|9x4=36|3x12=36|10x8=80|5x16=80|9x10=90|45x2=90|left")>
    <InlineData(23, "!2|3|4|6|2|4|5|2|3|2|3|4|6|2|3|3|5|12|4|20|5|21|7|32|8|!#1|#2|#3|#5|" &
                    "24|24:4=6|8|8:2=4|18|18:3=6|28|28:4=7|27|27:3=9|36|36:6=6|32|32:4=8")>
    <InlineData(30, "!4")>
    <InlineData(40, "!3")>
    <InlineData(50, "!3")>
    <InlineData(60, "!3")>
    Sub A_lesson_of_tags_and_choices_runs_from_Start_to_End(lezione As Integer, risposte As String)
        svolgi(apri(lezione), risposte.Split("|"c))
    End Sub

    <Fact>
    Sub A_wrong_choice_turns_salmon_and_costs_a_point_the_right_one_ends_the_item()
        ' Lesson 60, exercise 1: the equivalences of quintals, then the operation they took.
        Dim f = apri(60)
        f.inizio.PerformClick()
        Do While f.inizio.Text = ""
            rispondi(f, "")
        Loop
        f.inizio.PerformClick()
        Assert.Equal("I multiplied by 100.", ct(2).Text)
        clic_ct(f, 3)
        Assert.Equal(Color.Salmon, ct(3).BackColor)
        Assert.Equal("99", f.punti.Text)
        Assert.Equal("Start", f.inizio.Text)
        clic_ct(f, 2)
        Assert.Equal(Color.LightGreen, ct(2).BackColor)
        Assert.Equal("Exact", f.esatt.Text)
        Assert.Equal("Proceed", f.inizio.Text)
        Assert.Equal("99", f.punti.Text)
    End Sub

    <Fact>
    Sub An_answer_typed_in_another_case_is_accepted()
        ' Lesson 14, exercise 2 (the commutative property), after the four arrangements of exercise 1;
        ' spaces do not count either.
        Dim f = apri(14)
        For Each r In {"5x3=15", "4x5=20", "8x2=16", "7x4=28"}
            f.inizio.PerformClick()
            rispondi(f, r)
        Next
        f.inizio.PerformClick()
        For Each r In {"8 X 3 = 24", "3X10=30", "8x6=48", "NO", "COMMUTATIVE"}
            rispondi(f, r)
        Next
        Assert.Equal(Color.LightGreen, tt(10).BackColor)
        Assert.Equal("Proceed", f.inizio.Text)
        Assert.Equal("100", f.punti.Text)
    End Sub
End Class
