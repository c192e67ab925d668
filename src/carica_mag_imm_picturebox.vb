Module carica_mag_imm_picturebox
    ''' <summary>
    ''' Fills mag_imm_picturebox(1) to its last index, the store of the lessons' pictures, hidden on
    ''' MainForm. The art is missing: each picture is a blank placeholder of its own.
    ''' </summary>
    Sub carica_mag_imm()
        For a = 1 To UBound(mag_imm_picturebox)
            Dim c As New PictureBox With {.Name = "mag_imm" & a, .Visible = False, .Image = New Bitmap(40, 40)}
            MainForm.Controls.Add(c)
            mag_imm_picturebox(a) = c
        Next
    End Sub
End Module
