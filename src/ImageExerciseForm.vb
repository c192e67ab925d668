''' <summary>
''' The second form: it keeps the two flowchart pictures that lesson 25 shows (PictureBox58, Luca's
''' morning; PictureBox59, the phone call). It is never shown. The art is missing: each picture is a
''' blank placeholder.
''' </summary>
Public Class ImageExerciseForm
    Inherits Form

    Friend PictureBox58 As New PictureBox With {.Name = "PictureBox58", .Visible = False, .Image = New Bitmap(40, 40)}
    Friend PictureBox59 As New PictureBox With {.Name = "PictureBox59", .Visible = False, .Image = New Bitmap(40, 40)}

    Public Sub New()
        Controls.Add(PictureBox58)
        Controls.Add(PictureBox59)
    End Sub
End Class
