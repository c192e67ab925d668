Module carica_lin_t
    ''' <summary>
    ''' Fills lin_t(1) to lin_t(its last index) with labels drawn as lines on MainForm
    ''' and hides them; index 0 is never written.
    ''' </summary>
    Sub carica_10lin()
        For a = 1 To UBound(lin_t)
            Dim c As New Label With {.Name = "lin_t" & a, .Visible = False}
            MainForm.Controls.Add(c)
            lin_t(a) = c
        Next
    End Sub
End Module
