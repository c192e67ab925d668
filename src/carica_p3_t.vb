''' <summary>
''' Creates fifty PictureBox controls on MainForm at run time and makes them reachable by number
''' through the shared array p3_t, in slots 1 to 50. Each box is created, attached to the form's
''' Controls collection and stored in its slot, and a final loop then hides them all. Slot 0 of p3_t
''' is not filled here, so code that reads the array should start at 1. The array must already allow
''' index 50 before this runs, or the assignment raises IndexOutOfRangeException.
''' </summary>
Module carica_p3_t
    ''' <summary>
    ''' A second call creates another fifty boxes and adds them to the form too; the array then
    ''' points to the new boxes, while the earlier ones stay in MainForm.Controls.
    ''' </summary>
    Sub carica_picturebox3()
        ' The local variable only hands the box to both the form and the array. Adding it to
        ' Controls makes the form its parent, so the box is disposed along with the form.
        Dim pt1 As New PictureBox()
        MainForm.Controls.Add(pt1)
        ' Slot numbers follow the variable suffix: pt1 goes to p3_t(1), and so on up to pt50 in
        ' p3_t(50).
        p3_t(1) = pt1
        Dim pt2 As New PictureBox()
        MainForm.Controls.Add(pt2)
        p3_t(2) = pt2
        Dim pt3 As New PictureBox()
        MainForm.Controls.Add(pt3)
        p3_t(3) = pt3
        Dim pt4 As New PictureBox()
        MainForm.Controls.Add(pt4)
        p3_t(4) = pt4
        Dim pt5 As New PictureBox()
        MainForm.Controls.Add(pt5)
        p3_t(5) = pt5
        Dim pt6 As New PictureBox()
        MainForm.Controls.Add(pt6)
        p3_t(6) = pt6
        Dim pt7 As New PictureBox()
        MainForm.Controls.Add(pt7)
        p3_t(7) = pt7
        Dim pt8 As New PictureBox()
        MainForm.Controls.Add(pt8)
        p3_t(8) = pt8
        Dim pt9 As New PictureBox()
        MainForm.Controls.Add(pt9)
        p3_t(9) = pt9
        Dim pt10 As New PictureBox()
        MainForm.Controls.Add(pt10)
        p3_t(10) = pt10
        Dim pt11 As New PictureBox()
        MainForm.Controls.Add(pt11)
        p3_t(11) = pt11
        Dim pt12 As New PictureBox()
        MainForm.Controls.Add(pt12)
        p3_t(12) = pt12
        Dim pt13 As New PictureBox()
        MainForm.Controls.Add(pt13)
        p3_t(13) = pt13
        Dim pt14 As New PictureBox()
        MainForm.Controls.Add(pt14)
        p3_t(14) = pt14
        Dim pt15 As New PictureBox()
        MainForm.Controls.Add(pt15)
        p3_t(15) = pt15
        Dim pt16 As New PictureBox()
        MainForm.Controls.Add(pt16)
        p3_t(16) = pt16
        Dim pt17 As New PictureBox()
        MainForm.Controls.Add(pt17)
        p3_t(17) = pt17
        Dim pt18 As New PictureBox()
        MainForm.Controls.Add(pt18)
        p3_t(18) = pt18
        Dim pt19 As New PictureBox()
        MainForm.Controls.Add(pt19)
        p3_t(19) = pt19
        Dim pt20 As New PictureBox()
        MainForm.Controls.Add(pt20)
        p3_t(20) = pt20
        Dim pt21 As New PictureBox()
        MainForm.Controls.Add(pt21)
        p3_t(21) = pt21
        Dim pt22 As New PictureBox()
        MainForm.Controls.Add(pt22)
        p3_t(22) = pt22
        Dim pt23 As New PictureBox()
        MainForm.Controls.Add(pt23)
        p3_t(23) = pt23
        Dim pt24 As New PictureBox()
        MainForm.Controls.Add(pt24)
        p3_t(24) = pt24
        Dim pt25 As New PictureBox()
        MainForm.Controls.Add(pt25)
        p3_t(25) = pt25
        Dim pt26 As New PictureBox()
        MainForm.Controls.Add(pt26)
        p3_t(26) = pt26
        Dim pt27 As New PictureBox()
        MainForm.Controls.Add(pt27)
        p3_t(27) = pt27
        Dim pt28 As New PictureBox()
        MainForm.Controls.Add(pt28)
        p3_t(28) = pt28
        Dim pt29 As New PictureBox()
        MainForm.Controls.Add(pt29)
        p3_t(29) = pt29
        Dim pt30 As New PictureBox()
        MainForm.Controls.Add(pt30)
        p3_t(30) = pt30
        Dim pt31 As New PictureBox()
        MainForm.Controls.Add(pt31)
        p3_t(31) = pt31
        Dim pt32 As New PictureBox()
        MainForm.Controls.Add(pt32)
        p3_t(32) = pt32
        Dim pt33 As New PictureBox()
        MainForm.Controls.Add(pt33)
        p3_t(33) = pt33
        Dim pt34 As New PictureBox()
        MainForm.Controls.Add(pt34)
        p3_t(34) = pt34
        Dim pt35 As New PictureBox()
        MainForm.Controls.Add(pt35)
        p3_t(35) = pt35
        Dim pt36 As New PictureBox()
        MainForm.Controls.Add(pt36)
        p3_t(36) = pt36
        Dim pt37 As New PictureBox()
        MainForm.Controls.Add(pt37)
        p3_t(37) = pt37
        Dim pt38 As New PictureBox()
        MainForm.Controls.Add(pt38)
        p3_t(38) = pt38
        Dim pt39 As New PictureBox()
        MainForm.Controls.Add(pt39)
        p3_t(39) = pt39
        Dim pt40 As New PictureBox()
        MainForm.Controls.Add(pt40)
        p3_t(40) = pt40
        Dim pt41 As New PictureBox()
        MainForm.Controls.Add(pt41)
        p3_t(41) = pt41
        Dim pt42 As New PictureBox()
        MainForm.Controls.Add(pt42)
        p3_t(42) = pt42
        Dim pt43 As New PictureBox()
        MainForm.Controls.Add(pt43)
        p3_t(43) = pt43
        Dim pt44 As New PictureBox()
        MainForm.Controls.Add(pt44)
        p3_t(44) = pt44
        Dim pt45 As New PictureBox()
        MainForm.Controls.Add(pt45)
        p3_t(45) = pt45
        Dim pt46 As New PictureBox()
        MainForm.Controls.Add(pt46)
        p3_t(46) = pt46
        Dim pt47 As New PictureBox()
        MainForm.Controls.Add(pt47)
        p3_t(47) = pt47
        Dim pt48 As New PictureBox()
        MainForm.Controls.Add(pt48)
        p3_t(48) = pt48
        Dim pt49 As New PictureBox()
        MainForm.Controls.Add(pt49)
        p3_t(49) = pt49
        Dim pt50 As New PictureBox()
        MainForm.Controls.Add(pt50)
        p3_t(50) = pt50

        ' The bound 50 must match the number of boxes created above. A higher bound would reach
        ' slots that were never filled, and a lower one would leave some boxes visible. New
        ' controls start visible at the form's top-left corner with default size, so hiding them
        ' keeps these unplaced boxes out of sight.
        For a = 1 To 50
            ' Visual Basic ignores case in member names, so lower-case visible sets the Visible
            ' property.
            p3_t(a).visible = False
        Next
    End Sub
End Module
