Module carica_lt
    ''' <summary>
    ''' Fills lt(1) to lt(its last index) with labels on MainForm
    ''' and hides them; index 0 is never written.
    ''' </summary>
    Sub carica_70label()
        For a = 1 To UBound(lt)
            Dim c As New Label With {.Name = "lt" & a, .Visible = False}
            MainForm.Controls.Add(c)
            lt(a) = c
        Next
    End Sub
End Module
