Module carica_pt
    ''' <summary>
    ''' Fills pt(1) to pt(its last index) with picture boxes on MainForm, joined to MainForm's handlers,
    ''' and hides them; index 0 is never written.
    ''' </summary>
    Sub carica_50picturebox()
        For a = 1 To UBound(pt)
            Dim c As New PictureBox With {.Name = "pt" & a, .Visible = False}
            AddHandler c.MouseDown, AddressOf MainForm.pt_MouseDown
            AddHandler c.MouseMove, AddressOf MainForm.pt_MouseMove
            AddHandler c.MouseUp, AddressOf MainForm.pt_MouseUp
            AddHandler c.DoubleClick, AddressOf MainForm.pt_DoubleClick
            MainForm.Controls.Add(c)
            pt(a) = c
        Next
    End Sub
End Module
