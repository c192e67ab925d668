Module carica_t6_t
    ''' <summary>
    ''' Fills t6_t(1) to t6_t(its last index) with text boxes on MainForm
    ''' and hides them; index 0 is never written.
    ''' </summary>
    Sub carica_textbox6()
        For a = 1 To UBound(t6_t)
            Dim c As New TextBox With {.Name = "t6_t" & a, .Visible = False}
            MainForm.Controls.Add(c)
            t6_t(a) = c
        Next
    End Sub
End Module
