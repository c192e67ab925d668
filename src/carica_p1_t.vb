Module carica_p1_t
    ''' <summary>
    ''' Fills p1_t(1) to p1_t(its last index) with picture boxes on MainForm
    ''' and hides them; index 0 is never written.
    ''' </summary>
    Sub carica_10picturebox1()
        For a = 1 To UBound(p1_t)
            Dim c As New PictureBox With {.Name = "p1_t" & a, .Visible = False}
            MainForm.Controls.Add(c)
            p1_t(a) = c
        Next
    End Sub
End Module
