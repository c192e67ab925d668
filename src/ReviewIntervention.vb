Module ReviewIntervention

    Public Sub prep_int()

        StartupIntervention.prep_contatori()

        prep_intervento()

    End Sub

    ''' <summary>
    ''' Lists lessons 1 to 60 in rtb, which scrolls, one a line: the number, the mark kept on line
    ''' n-1 of voti.txt (ExercisePresenter.p_inizio writes it at 'End') and the topic. Without
    ''' voti.txt, or for a lesson not finished yet, no mark is shown.
    ''' </summary>
    Private Sub prep_intervento()

        MainForm.Show()
        MainForm.WindowState = FormWindowState.Maximized

        Dim lf = {New Font("arial", 18 * rsh, FontStyle.Bold)}
        prep_la.p_l_trasp({40}, {700}, {"Marks"}, {20}, {5}, lf, {2}, {0}, {Color.Transparent}, {Color.Navy})

        Dim voti() As String = {}
        If IO.File.Exists("voti.txt") Then voti = IO.File.ReadAllLines("voti.txt")

        Dim righe(59) As String
        For n = 1 To 60
            Dim voto = If(n <= voti.Length, voti(n - 1), "")
            righe(n - 1) = n & ".  " & If(voto <> "", "Mark: " & voto & "    ", "") & contenuto(n)
        Next

        ' rtb is shown before it takes the text: Mono's RichTextBox fails laying out a long text
        ' when its window is made afterwards.
        With MainForm.rtb
            .Visible = True
            .Enabled = True
            .Clear()
            .Width = 760 * rs
            .Height = 490 * rsh
            .Top = 50 * rsh
            .Left = 20 * rs
            .BackColor = Color.White
            .Font = New Font("arial", 11 * rsh)
            .Lines = righe
        End With

        lf = {New Font("arial", 12 * rsh, FontStyle.Bold)}
        prep_cb.p_c({35}, {100}, {"Close"}, {680}, {545}, {Color.LightGray}, lf)

    End Sub

    Public Sub ritorno_int()
        StartupIntervention.chiudi()
    End Sub

End Module
