Module ObjectivesIntervention

    Public Sub prep_int()

        StartupIntervention.prep_contatori()

        prep_intervento()

    End Sub

    ''' <summary>
    ''' Lists the objectives contenuto(1) to contenuto(100), one a line with its number, in rtb,
    ''' which scrolls; an index that definisci_contenuto leaves unset is left out.
    ''' </summary>
    Private Sub prep_intervento()

        MainForm.Show()
        MainForm.WindowState = FormWindowState.Maximized

        Dim lf = {New Font("arial", 18 * rsh, FontStyle.Bold)}
        prep_la.p_l_trasp({40}, {700}, {"Objectives"}, {20}, {5}, lf, {2}, {0}, {Color.Transparent}, {Color.Navy})

        Dim righe As New List(Of String)
        For n = 1 To 100
            If contenuto(n) <> "" Then righe.Add(n & ".  " & contenuto(n))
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
            .Lines = righe.ToArray()
        End With

        lf = {New Font("arial", 12 * rsh, FontStyle.Bold)}
        prep_cb.p_c({35}, {100}, {"Close"}, {680}, {545}, {Color.LightGray}, lf)

    End Sub

    Public Sub ritorno_int()
        StartupIntervention.chiudi()
    End Sub

End Module
