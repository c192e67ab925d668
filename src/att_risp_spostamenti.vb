Partial Module att_risp
    ' The labels of l1_t that answer the open question, and those the pupil has already picked.
    Private risp_l1 As New List(Of Integer)
    Private risp_l1_prese As New List(Of Integer)

    ''' <summary>
    ''' A question answered by clicking labels of l1_t (the blocks of a flowchart). At sotto_es 1 the
    ''' lesson gives the right labels' indices, which later calls keep whatever they pass. A left
    ''' mousedown on a right label highlights it (yellow); once all are highlighted the item is right
    ''' (p_inizio, step 3), and the next "inizio" ends it. A click on any other label costs a point.
    ''' The second argument is the flag att_risposte_c takes too; the labels are checked the same way
    ''' whatever it holds.
    ''' </summary>
    Sub att_risposte_l1(risposte, segno)
        attiva.voce_l1 = attiva.voce_attuale()
        Select Case sotto_es
            Case 1
                risp_l1.Clear()
                For Each r In risposte
                    risp_l1.Add(r)
                Next
                risp_l1_prese.Clear()
                sotto_es = 2
            Case 2
                If memorizza() <> "l1" OrElse memorizza(uno_due:=True) <> "mousedown" OrElse memorizza(p8:=True) <> MouseButtons.Left Then Exit Sub
                Dim n As Integer = memorizza(uno_tre:=True)
                If Not risp_l1.Contains(n) Then
                    errore()
                ElseIf Not risp_l1_prese.Contains(n) Then
                    risp_l1_prese.Add(n)
                    l1_t(n).BackColor = Color.Yellow
                    If risp_l1_prese.Count = risp_l1.Count Then p_inizio(3, True)
                End If
            Case 3
                If memorizza() = "inizio" Then fine()
        End Select
    End Sub
End Module
