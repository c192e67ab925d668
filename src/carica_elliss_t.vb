Module carica_elliss_t
    ''' <summary>
    ''' Fills elliss_t(1) to elliss_t(its last index) with picture boxes on MainForm
    ''' and hides them; index 0 is never written.
    ''' </summary>
    Sub carica_10elliss()
        For a = 1 To UBound(elliss_t)
            Dim c As New PictureBox With {.Name = "elliss_t" & a, .Visible = False}
            MainForm.Controls.Add(c)
            elliss_t(a) = c
        Next
    End Sub
End Module
