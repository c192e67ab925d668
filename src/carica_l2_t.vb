Module carica_l2_t
    ''' <summary>
    ''' Fills l2_t(1) to l2_t(its last index) with labels on MainForm, joined to MainForm's handlers,
    ''' and hides them; index 0 is never written.
    ''' </summary>
    Sub carica_30label2()
        For a = 1 To UBound(l2_t)
            Dim c As New Label With {.Name = "l2_t" & a, .Visible = False}
            AddHandler c.MouseMove, AddressOf MainForm.f_MouseMove
            AddHandler c.DoubleClick, AddressOf MainForm.f_DoubleClick
            AddHandler c.MouseDown, AddressOf MainForm.l2_MouseDown
            AddHandler c.MouseMove, AddressOf MainForm.l2_MouseMove
            AddHandler c.MouseUp, AddressOf MainForm.l2_MouseUp
            MainForm.Controls.Add(c)
            l2_t(a) = c
        Next
    End Sub
End Module
