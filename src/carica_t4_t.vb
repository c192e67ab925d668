Module carica_t4_t
    ''' <summary>
    ''' Fills t4_t(1) to t4_t(its last index) with text boxes on MainForm
    ''' and hides them; index 0 is never written.
    ''' </summary>
    Sub carica_textbox4()
        For a = 1 To UBound(t4_t)
            Dim c As New TextBox With {.Name = "t4_t" & a, .Visible = False}
            MainForm.Controls.Add(c)
            t4_t(a) = c
        Next
    End Sub
End Module
