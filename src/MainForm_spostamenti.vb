Partial Class MainForm
    ' The labels of l1_t (sentences moved into a flowchart, blocks clicked): kind "l1", 9th = index in
    ' l1_t, 14th "mousedown"/"mousemove"/"mouseup", 8th button, 10th/11th pointer X/Y in form client
    ' coordinates, as for the pictures of pt. carica_l1_t joins them. Only the items whose checker
    ' takes the labels (attiva.att_spost_l1, att_risp.att_risposte_l1) read them; on any other item
    ' a label is only writing, and a press on it goes to the picture of pt under the pointer, if
    ' any (a child's name written over the first box of its row): the label's moves and release
    ' then follow that picture too.
    Private l1_sotto As Control

    Friend Sub l1_MouseDown(sender As Object, e As MouseEventArgs)
        l1_sotto = Nothing
        If attiva.voce_l1 <> attiva.voce_attuale() Then
            Dim punto = PointToClient(Cursor.Position)
            For Each c As Control In Controls
                If c.Visible AndAlso c.Enabled AndAlso c.Bounds.Contains(punto) AndAlso Array.IndexOf(pt, c) > 0 Then
                    l1_sotto = c
                    Exit For
                End If
            Next
        End If
        If l1_sotto IsNot Nothing Then
            pt_MouseDown(l1_sotto, e)
        Else
            registra("l1", Array.IndexOf(l1_t, sender), "mousedown", e.Button, Nothing, PointToClient(Cursor.Position))
        End If
    End Sub

    Friend Sub l1_MouseMove(sender As Object, e As MouseEventArgs)
        If l1_sotto IsNot Nothing Then
            pt_MouseMove(l1_sotto, e)
        Else
            registra("l1", Array.IndexOf(l1_t, sender), "mousemove", e.Button, Nothing, PointToClient(Cursor.Position))
        End If
    End Sub

    Friend Sub l1_MouseUp(sender As Object, e As MouseEventArgs)
        If l1_sotto IsNot Nothing Then
            pt_MouseUp(l1_sotto, e)
            l1_sotto = Nothing
        Else
            registra("l1", Array.IndexOf(l1_t, sender), "mouseup", e.Button, Nothing, PointToClient(Cursor.Position))
        End If
    End Sub
End Class
