Module carica_ct
    ''' <summary>
    ''' Fills ct(1) to ct(its last index) with buttons on MainForm, joined to MainForm's handlers,
    ''' and hides them; index 0 is never written.
    ''' </summary>
    Sub carica_80button()
        For a = 1 To UBound(ct)
            Dim c As New Button With {.Name = "ct" & a, .Visible = False}
            AddHandler c.MouseDown, AddressOf MainForm.ct_MouseDown
            MainForm.Controls.Add(c)
            ct(a) = c
        Next
    End Sub
End Module
