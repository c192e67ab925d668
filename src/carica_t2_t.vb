Module carica_t2_t
    ''' <summary>
    ''' Fills t2_t(1) to t2_t(its last index) with text boxes on MainForm
    ''' and hides them; index 0 is never written.
    ''' </summary>
    Sub carica_textbox2()
        For a = 1 To UBound(t2_t)
            Dim c As New TextBox With {.Name = "t2_t" & a, .Visible = False}
            MainForm.Controls.Add(c)
            t2_t(a) = c
        Next
    End Sub
End Module
