Module carica_p2_t
    ''' <summary>
    ''' Fills p2_t(1) to p2_t(its last index) with picture boxes on MainForm
    ''' and hides them; index 0 is never written.
    ''' </summary>
    Sub carica_10picturebox2()
        For a = 1 To UBound(p2_t)
            Dim c As New PictureBox With {.Name = "p2_t" & a, .Visible = False}
            MainForm.Controls.Add(c)
            p2_t(a) = c
        Next
    End Sub
End Module
