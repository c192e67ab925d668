Module carica_l1_t
    ''' <summary>
    ''' Fills l1_t(1) to l1_t(its last index) with labels on MainForm, joined to MainForm's pointer
    ''' handlers, and hides them; index 0 is never written.
    ''' </summary>
    Sub carica_label1()
        For a = 1 To UBound(l1_t)
            Dim c As New Label With {.Name = "l1_t" & a, .Visible = False}
            AddHandler c.MouseDown, AddressOf MainForm.l1_MouseDown
            AddHandler c.MouseMove, AddressOf MainForm.l1_MouseMove
            AddHandler c.MouseUp, AddressOf MainForm.l1_MouseUp
            MainForm.Controls.Add(c)
            l1_t(a) = c
        Next
    End Sub
End Module
