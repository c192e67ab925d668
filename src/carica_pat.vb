''' <summary>
''' Creates ten Panel controls on MainForm, stores them in slots 1 to 10 of the shared array pat,
''' then hides them all, following the same pattern used for the picture boxes.
''' </summary>
Module carica_pat
    Sub carica_10panel()
        Dim p1 As New Panel()
        MainForm.Controls.Add(p1)
        pat(1) = p1
        Dim p2 As New Panel()
        MainForm.Controls.Add(p2)
        pat(2) = p2
        Dim p3 As New Panel()
        MainForm.Controls.Add(p3)
        pat(3) = p3
        Dim p4 As New Panel()
        MainForm.Controls.Add(p4)
        pat(4) = p4
        Dim p5 As New Panel()
        MainForm.Controls.Add(p5)
        pat(5) = p5
        Dim p6 As New Panel()
        MainForm.Controls.Add(p6)
        pat(6) = p6
        Dim p7 As New Panel()
        MainForm.Controls.Add(p7)
        pat(7) = p7
        Dim p8 As New Panel()
        MainForm.Controls.Add(p8)
        pat(8) = p8
        Dim p9 As New Panel()
        MainForm.Controls.Add(p9)
        pat(9) = p9
        Dim p10 As New Panel()
        MainForm.Controls.Add(p10)
        pat(10) = p10

        ' The bound must match the ten panels created above; slot 0 of pat is not set here.
        For a = 1 To 10
            pat(a).visible = False
        Next
    End Sub
End Module
