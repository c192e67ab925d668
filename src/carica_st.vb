Module carica_st
    ''' <summary>
    ''' Fills st(1) to st(its last index) with labels on MainForm
    ''' and hides them; index 0 is never written.
    ''' </summary>
    Sub carica_20s()
        For a = 1 To UBound(st)
            Dim c As New Label With {.Name = "st" & a, .Visible = False}
            MainForm.Controls.Add(c)
            st(a) = c
        Next
    End Sub
End Module
