Partial Class MainForm
    ' A press on the form itself (the lessons' disabled cells pass theirs to it) leaves the focus
    ' where it was, as on Windows: Mono would move it to the form's first control that can take it
    ' (Return, while Start is disabled), and the Enter that ends a colouring would press Return.
    Private Sub MainForm_fuoco(sender As Object, e As EventArgs) Handles MyBase.Load
        SetStyle(ControlStyles.Selectable, False)
    End Sub
End Class
