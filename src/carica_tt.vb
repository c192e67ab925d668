Module carica_tt
    ''' <summary>
    ''' Fills tt(1) to tt(its last index) with text boxes on MainForm
    ''' and hides them; index 0 is never written.
    ''' </summary>
    Sub carica_30textbox()
        For a = 1 To UBound(tt)
            Dim c As New TextBox With {.Name = "tt" & a, .Visible = False}
            MainForm.Controls.Add(c)
            tt(a) = c
        Next
    End Sub
End Module
