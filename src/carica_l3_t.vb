Module carica_l3_t
    ''' <summary>
    ''' Fills l3_t(1) to l3_t(its last index) with labels on MainForm, joined to MainForm's handlers,
    ''' and hides them; index 0 is never written.
    ''' </summary>
    Sub carica_label3()
        For a = 1 To UBound(l3_t)
            Dim c As New Label With {.Name = "l3_t" & a, .Visible = False}
            AddHandler c.MouseMove, AddressOf MainForm.f_MouseMove
            AddHandler c.DoubleClick, AddressOf MainForm.f_DoubleClick
            MainForm.Controls.Add(c)
            l3_t(a) = c
        Next
    End Sub
End Module
