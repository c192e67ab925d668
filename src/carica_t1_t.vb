Module carica_t1_t
    ''' <summary>
    ''' Fills t1_t(1) to t1_t(its last index) with text boxes on MainForm
    ''' and hides them; index 0 is never written.
    ''' </summary>
    Sub carica_10textbox1()
        For a = 1 To UBound(t1_t)
            Dim c As New TextBox With {.Name = "t1_t" & a, .Visible = False}
            MainForm.Controls.Add(c)
            t1_t(a) = c
        Next
    End Sub
End Module
