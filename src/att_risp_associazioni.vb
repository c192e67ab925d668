Partial Module att_risp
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
End Module
