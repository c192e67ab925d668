Module carica_l1_t
    ''' <summary>
    ''' Fills l1_t(1) to l1_t(its last index) with labels on MainForm
    ''' and hides them; index 0 is never written.
    ''' </summary>
    Sub carica_label1()
        For a = 1 To UBound(l1_t)
            Dim c As New Label With {.Name = "l1_t" & a, .Visible = False}
            MainForm.Controls.Add(c)
            l1_t(a) = c
        Next
    End Sub
End Module
