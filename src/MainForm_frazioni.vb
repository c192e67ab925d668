Partial Class MainForm
    ''' <summary>
    ''' A button pressed on a label of l2_t (a part of a strip): kind "l2", 9th = index in l2_t,
    ''' 14th "mousedown", 8th the button. carica_l2_t joins it.
    ''' </summary>
    Friend Sub l2_MouseDown(sender As Object, e As MouseEventArgs)
        registra("l2", Array.IndexOf(l2_t, sender), "mousedown", e.Button, Nothing, PointToClient(Cursor.Position))
    End Sub
End Class
