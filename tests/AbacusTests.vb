' The abacus rules the lessons 43, 44 and 51 rest on: which pictures are whose beads, and how many
' beads a compartment holds once the pupil has moved them.
Public Class AbacusTests
    ' A lesson's screen as its prep_int leaves it, cleared for the item's builders.
    Private Function lezione(n As Integer, ParamArray voci() As Integer) As MainForm
        Dim f = avvia()
        n_intervento = n
        For i = 1 To 12
            eserc(i) = If(i <= voci.Length, voci(i - 1), 0)
        Next
        ult_eserc = voci.Length : esercx = 1 : ne = 1 : sotto_es = 1
        ExercisePresenter.prep_intervento()
        scarica_es()
        Return f
    End Function

    ' Drops bead i into compartment l, as a drag leaves it (k shifts it a little).
    Private Sub metti(i As Integer, l As Label, k As Integer)
        pt(i).Location = New Point(l.Left + (l.Width - pt(i).Width) \ 2 + k, l.Top + (l.Height - pt(i).Height) \ 2 + k)
    End Sub

    Private Function mostrate(da As Integer) As Integer
        Return Enumerable.Range(da, 9).Count(Function(i) pt(i).Visible)
    End Function

    <Fact>
    Sub Lesson_51_132_by_2_counts_15_red_places_in_each_lower_tens_only_when_split_6_and_6()
        lezione(51, 6, 9, 2, 2, 6)
        p_abaco_or3(150, 120, 100, 100, Color.Transparent, 132, 0.8)
        p_abaco_or3(5, 270, 80, 80, Color.Transparent, 0, 0.8)
        p_abaco_or3(280, 270, 80, 80, Color.Transparent, 0, 0.8)
        Assert.Equal({1, 3, 2, 0, 0, 0}, {1, 10, 19, 28, 37, 46}.Select(AddressOf mostrate).ToArray())
        Assert.Equal(Color.Red, pt(10).BackColor)
        ' The hundred is clicked above the lower abacuses and exchanged for 10 tens, placed as step 2 does.
        Assert.True(pt(1).Top < lt(4).Top)
        pt(1).Visible = False
        Dim x = 100 / 6, y = 100 / 10
        p_im2_6_bis_tag(calc_posx(250 + x - 7, x * 4, 5, 2), calc_posy(120 + y + 8, y * 2, 5, 2), {27}, {0.8}, {0}, {True})
        Assert.True(Enumerable.Range(82, 10).All(Function(i) pt(i).Visible AndAlso pt(i).BackColor = Color.Red))
        Assert.False(pt(92).Visible)
        ' 13 red beads: 6 to each lower abacus's tens, 1 left above.
        Dim rosse = {10, 11, 12, 82, 83, 84, 85, 86, 87, 88, 89, 90}
        For k = 0 To 11
            metti(rosse(k), If(k < 6, lt(5), lt(8)), k Mod 6)
        Next
        Assert.Equal(15, calc_quante_contr_in_conten(pt, lt(5), 10, 91))
        Assert.Equal(15, calc_quante_contr_in_conten(pt, lt(8), 10, 91))
        Assert.True(pt(91).Top < lt(4).Top)
        Assert.False(pt(90).Top < lt(4).Top)
        ' One bead too many on the left: the counts the lesson refuses.
        metti(90, lt(5), 6)
        Assert.Equal(16, calc_quante_contr_in_conten(pt, lt(5), 10, 91))
        Assert.Equal(14, calc_quante_contr_in_conten(pt, lt(8), 10, 91))
    End Sub

    <Fact>
    Sub Lesson_44_53_by_2_gets_its_exchanged_units_as_pictures_55_to_64()
        lezione(44, 5, 8, 2, 2, 8)
        p_abaco_or2(150, 120, 110, 100, Color.Transparent, 53, 0.8)
        p_abaco_or2(30, 270, 100, 100, Color.Transparent, 0, 0.8)
        p_abaco_or2(270, 270, 100, 100, Color.Transparent, 0, 0.8)
        Assert.Equal({5, 3}, {1, 10}.Select(AddressOf mostrate).ToArray())
        metti(1, lt(3), 0) : metti(2, lt(3), 1) : metti(3, lt(5), 0) : metti(4, lt(5), 1)
        Assert.Equal(2, calc_quante_contr_in_conten(pt, lt(3), 1, 9))
        Assert.Equal(2, calc_quante_contr_in_conten(pt, lt(5), 1, 9))
        ' The ten left above is exchanged for 10 units, placed as step 3 does.
        Assert.True(pt(5).Top < lt(3).Top)
        pt(5).Visible = False
        Dim x = 100 / 6, y = 100 / 10
        p_im2_6_bis_tag(calc_posx(250 + x - 8, x * 4, 5, 2), calc_posy(120 + y + 14, y * 2, 5, 2), {26}, {0.8}, {0}, {True})
        Assert.True(Enumerable.Range(55, 10).All(Function(i) pt(i).Visible AndAlso pt(i).BackColor = Color.Blue))
        Dim blu = {10, 11, 12, 55, 56, 57, 58, 59, 60, 61, 62, 63}
        For k = 0 To 11
            metti(blu(k), If(k < 6, lt(4), lt(6)), k Mod 6)
        Next
        Assert.Equal(15, calc_quante_contr_in_conten(pt, lt(4), 10, 64))
        Assert.Equal(15, calc_quante_contr_in_conten(pt, lt(6), 10, 64))
    End Sub

    <Fact>
    Sub Lesson_43_six_three_place_abacuses_each_show_their_number()
        lezione(43, 1, 1, 4, 5, 10, 2, 8)
        Dim p = calc_posx(10, 290, 3, 2), r = calc_posy(120, 160, 3, 2)
        Dim cc = {242, 224, 432, 204, 326, 108}
        For c = 0 To 5
            p_abaco_or3(p(c), r(c), 84, 84, Color.Transparent, cc(c), 0.8)
        Next
        ' Abacus c has lt(3c+1) to lt(3c+3) and the 9 places of each in pt(27c+1) on.
        For c = 0 To 5
            Assert.Equal(CStr(cc(c)), String.Concat({0, 9, 18}.Select(Function(d) mostrate(27 * c + d + 1))))
            For d = 0 To 2
                Assert.Equal(9, calc_quante_contr_in_conten(pt, lt(3 * c + d + 1), 27 * c + 9 * d + 1, 27 * c + 9 * d + 9))
            Next
        Next
    End Sub
End Class
