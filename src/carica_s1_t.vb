Module carica_s1_t
    ''' <summary>
    ''' Fills s1_t(1) to s1_t(its last index) with labels on MainForm
    ''' and hides them; index 0 is never written.
    ''' </summary>
    Sub carica_20s1()
        For a = 1 To UBound(s1_t)
            Dim c As New Label With {.Name = "s1_t" & a, .Visible = False}
            MainForm.Controls.Add(c)
            s1_t(a) = c
        Next
    End Sub
End Module
