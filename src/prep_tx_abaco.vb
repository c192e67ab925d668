Partial Module prep_tx
    ''' <summary>
    ''' Text boxes of t8_t (the cards under the abacuses), one per text, after those the screen
    ''' already shows: heights, widths, texts, lefts, tops, background and text colours, fonts.
    ''' </summary>
    Sub p_t8(alt, larg, testi, posx, posy, sfondo, colore, fonts)
        For i = 0 To UBound(testi)
            casella(t8_t(prossimo(t8_t)), i, alt, larg, testi, posx, posy, sfondo, colore, fonts)
        Next
    End Sub
End Module
