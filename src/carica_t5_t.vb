Module carica_t5_t
    ''' <summary>
    ''' Fills t5_t(1) to t5_t(its last index) with text boxes on MainForm
    ''' and hides them; index 0 is never written.
    ''' </summary>
    Sub carica_textbox5()
        For a = 1 To UBound(t5_t)
            Dim c As New TextBox With {.Name = "t5_t" & a, .Visible = False}
            MainForm.Controls.Add(c)
            t5_t(a) = c
        Next
    End Sub
End Module
