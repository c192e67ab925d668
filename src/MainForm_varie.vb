Partial Class MainForm
    ' A press on a disabled picture (a card's cover, which the lesson disables once it shows it)
    ' reaches the form: it goes to the enabled picture of pt under the pointer, the card beneath,
    ' as if pressed on it.
    Private Sub coperta_MouseDown(sender As Object, e As MouseEventArgs) Handles MyBase.MouseDown
        Dim punto = PointToClient(Cursor.Position)
        For Each c As Control In Controls
            If c.Visible AndAlso c.Enabled AndAlso c.Bounds.Contains(punto) AndAlso Array.IndexOf(pt, c) > 0 Then
                pt_MouseDown(c, e)
                Exit For
            End If
        Next
    End Sub
End Class
