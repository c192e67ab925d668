Module prep_rtbox
    ''' <summary>
    ''' Shows a problem's text in rtb, as int_codice shows its texts: the part of spieg.rtf between the
    ''' marker and the end tag, with its formatting, in a box of the given height, width, left and top
    ''' (base units) and background colour. A problem opens a new screen, so the previous problem's
    ''' controls (cards, sentences, grid, pictures) are cleared first and its builders start again
    ''' from index 1.
    ''' </summary>
    Sub p_rtb(alt, larg, posx, posy, colore, segno_inizio, segno_fine)
        scarica_es()
        With MainForm.rtbm
            .LoadFile("spieg.rtf")
            Dim da As Integer = .Find(segno_inizio) + Len(segno_inizio)
            .SelectionStart = da
            .SelectionLength = .Find(segno_fine) - da
        End With
        ' Shown before it takes the text: Mono drops the text's font sizes when a hidden box takes it.
        With MainForm.rtb
            .Height = alt * rsh
            .Width = larg * rs
            .Left = posx * rs
            .Top = posy * rsh
            .BackColor = colore
            .Visible = True
            .Enabled = True
            .BringToFront()
            .Rtf = MainForm.rtbm.SelectedRtf
            .SelectionLength = 0
        End With
    End Sub

    ''' <summary>
    ''' The same as p_rtb, under the name some lessons use.
    ''' </summary>
    Sub p_rtb2(alt, larg, posx, posy, colore, segno_inizio, segno_fine)
        p_rtb(alt, larg, posx, posy, colore, segno_inizio, segno_fine)
    End Sub

    ''' <summary>
    ''' The same as p_rtb, under the name some lessons use.
    ''' </summary>
    Sub p_rtb_2(alt, larg, posx, posy, colore, segno_inizio, segno_fine)
        p_rtb(alt, larg, posx, posy, colore, segno_inizio, segno_fine)
    End Sub
End Module
