Module att_risp
    ' The item's choice buttons (as prep_cb.p_c_6 drew them), the right ones (counted from 1) and
    ' those already found.
    Private risp_bottoni As Button() = {}
    Private risp_chiave As New List(Of Integer)
    Private risp_trovati As New List(Of Integer)

    ''' <summary>
    ''' The choice buttons of an item checked against the right ones, given by their places (from 1)
    ''' among the buttons p_c_6 drew for it. Called as the item is built (sotto_es 1), it takes those
    ''' buttons and the key and waits for clicks (sotto_es 2). On each later call a key given as an
    ''' array is the one the click is checked against (0 keeps the key given before); a click on a
    ''' right button turns it green, on another one turns it salmon and costs a point (errore). When
    ''' every right button is found the item is right (esatto, p_inizio(3)), and the next click of
    ''' inizio ends it (fine). The second argument (True, False or 0 in the callers) does not
    ''' change the check.
    ''' </summary>
    Sub att_risposte_c(chiave, Optional opzione = True)
        If TypeOf chiave Is Array Then
            risp_chiave.Clear()
            For Each k In chiave
                risp_chiave.Add(k)
            Next
        End If
        If sotto_es = 1 Then
            risp_bottoni = prep_cb.bottoni_c_6.ToArray()
            prep_cb.bottoni_c_6.Clear()
            risp_trovati.Clear()
            sotto_es = 2
            Exit Sub
        End If
        Dim tipo = memorizza()
        If sotto_es > 2 Then
            If tipo = "inizio" Then fine()
            Exit Sub
        End If
        If tipo <> "c" OrElse memorizza(uno_due:=True) <> "mousedown" OrElse memorizza(, , , , , , , True) <> MouseButtons.Left Then Exit Sub
        Dim i As Integer = memorizza(uno_tre:=True)
        If i < 1 Then Exit Sub
        Dim posto As Integer = Array.IndexOf(risp_bottoni, ct(i)) + 1
        If posto = 0 OrElse risp_trovati.Contains(posto) Then Exit Sub
        If risp_chiave.Contains(posto) Then
            risp_trovati.Add(posto)
            ct(i).BackColor = Color.LightGreen
            If risp_chiave.All(Function(k) risp_trovati.Contains(k)) Then
                esatto()
                p_inizio(3, True)
            End If
        Else
            ct(i).BackColor = Color.Salmon
            errore()
        End If
    End Sub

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
