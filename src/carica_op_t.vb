Module carica_op_t
    ''' <summary>
    ''' Fills op_t(1) to op_t(its last index) with the labels of the operations' grid on MainForm
    ''' and hides them; index 0 is never written.
    ''' </summary>
    Sub carica_40_label_op()
        For a = 1 To UBound(op_t)
            Dim c As New Label With {.Name = "op_t" & a, .Visible = False}
            MainForm.Controls.Add(c)
            op_t(a) = c
        Next
    End Sub
End Module
