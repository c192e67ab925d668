Module carica_t3_t
    ''' <summary>
    ''' Fills t3_t(1) to t3_t(its last index) with text boxes on MainForm
    ''' and hides them; index 0 is never written.
    ''' </summary>
    Sub carica_textbox3()
        For a = 1 To UBound(t3_t)
            Dim c As New TextBox With {.Name = "t3_t" & a, .Visible = False}
            MainForm.Controls.Add(c)
            t3_t(a) = c
        Next
    End Sub
End Module
