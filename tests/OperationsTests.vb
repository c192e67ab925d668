Public Class OperationsTests
    ' Types text on the keyboard: each character goes through the form's KeyPress handler.
    Private Sub digita(f As MainForm, testo As String)
        Dim tasto = GetType(Control).GetMethod("OnKeyPress", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        For Each c As Char In testo
            tasto.Invoke(f, {New KeyPressEventArgs(c)})
        Next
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
End Class
