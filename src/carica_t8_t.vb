Module carica_t8_t
    ''' <summary>
    ''' Fills t8_t(1) to t8_t(its last index) with text boxes on MainForm
    ''' and hides them; index 0 is never written.
    ''' </summary>
    Sub carica_textbox8()
        For a = 1 To UBound(t8_t)
            Dim c As New TextBox With {.Name = "t8_t" & a, .Visible = False}
            MainForm.Controls.Add(c)
            t8_t(a) = c
        Next
    End Sub
End Module
