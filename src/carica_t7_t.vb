Module carica_t7_t
    ''' <summary>
    ''' Fills t7_t(1) to t7_t(its last index) with text boxes on MainForm
    ''' and hides them; index 0 is never written.
    ''' </summary>
    Sub carica_textbox7()
        For a = 1 To UBound(t7_t)
            Dim c As New TextBox With {.Name = "t7_t" & a, .Visible = False}
            MainForm.Controls.Add(c)
            t7_t(a) = c
        Next
    End Sub
End Module
