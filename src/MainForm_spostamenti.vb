Partial Class MainForm
    ' The labels of l1_t (sentences moved into a flowchart, blocks clicked): kind "l1", 9th = index in
    ' l1_t, 14th "mousedown"/"mousemove"/"mouseup", 8th button, 10th/11th pointer X/Y in form client
    ' coordinates, as for the pictures of pt. carica_l1_t joins them.
    Friend Sub l1_MouseDown(sender As Object, e As MouseEventArgs)
        registra("l1", Array.IndexOf(l1_t, sender), "mousedown", e.Button, Nothing, PointToClient(Cursor.Position))
    End Sub

    Friend Sub l1_MouseMove(sender As Object, e As MouseEventArgs)
        registra("l1", Array.IndexOf(l1_t, sender), "mousemove", e.Button, Nothing, PointToClient(Cursor.Position))
    End Sub

    Friend Sub l1_MouseUp(sender As Object, e As MouseEventArgs)
        registra("l1", Array.IndexOf(l1_t, sender), "mouseup", e.Button, Nothing, PointToClient(Cursor.Position))
    End Sub
End Class
