Partial Class MainForm
    ' Labels of l2_t: a press reaches the screen as kind "l2", 9th = index in l2_t, 14th "mousedown",
    ' 8th the button, 10th/11th the pointer in form client coordinates. Labels that the join builders
    ' tag "ass" also report the pointer moving with the left button held and its release, so that a
    ' card can be dragged next to its partner.
    Friend Sub l2_MouseDown(sender As Object, e As MouseEventArgs)
        registra("l2", Array.IndexOf(l2_t, sender), "mousedown", e.Button, Nothing, punto_l2(sender, e))
    End Sub

    Friend Sub l2_MouseMove(sender As Object, e As MouseEventArgs)
        If sender.Tag = "ass" AndAlso e.Button = MouseButtons.Left Then
            registra("l2", Array.IndexOf(l2_t, sender), "mousemove", e.Button, Nothing, punto_l2(sender, e))
        End If
    End Sub

    Friend Sub l2_MouseUp(sender As Object, e As MouseEventArgs)
        If sender.Tag = "ass" Then registra("l2", Array.IndexOf(l2_t, sender), "mouseup", e.Button, Nothing, punto_l2(sender, e))
    End Sub

    ' The pointer of a label's mouse event in the form's client coordinates.
    Private Function punto_l2(sender As Control, e As MouseEventArgs) As Point
        Return PointToClient(sender.PointToScreen(e.Location))
    End Function
End Class
