Partial Module prep_la
    ''' <summary>
    ''' Labels of l2_t, one per item, after those the screen already shows: heights, widths, lefts,
    ''' tops, texts, one font size (Arial bold) and background colours; bordered, black text. The
    ''' problems title their cards and sentences with them ("Operation", "Answer").
    ''' </summary>
    Sub p_l2_7(alt, larg, posx, posy, testi, car, sfondo)
        Dim f As New Font("arial", car * rsh, FontStyle.Bold)
        For i = 0 To prep_tx.quanti(testi, posx, posy) - 1
            etichetta(l2_t(prossimo(l2_t)), i, alt, larg, testi, posx, posy, f, 0, 1, sfondo, Color.Black)
        Next
    End Sub
End Module
