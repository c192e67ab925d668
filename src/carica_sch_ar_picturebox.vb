Module carica_sch_ar_picturebox
    ''' <summary>
    ''' Fills sch_ar(1) to sch_ar(its last index) with picture boxes on MainForm
    ''' and hides them; index 0 is never written.
    ''' </summary>
    Sub carica_sch_ar()
        For a = 1 To UBound(sch_ar)
            Dim c As New PictureBox With {.Name = "sch_ar" & a, .Visible = False}
            MainForm.Controls.Add(c)
            sch_ar(a) = c
        Next
    End Sub
End Module
