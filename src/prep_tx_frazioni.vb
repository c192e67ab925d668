Partial Module prep_tx
    ''' <summary>
    ''' Text boxes of t5_t, one per text, after those the screen already shows.
    ''' </summary>
    Sub p_t5_10(alt, larg, testi, posx, posy, sfondo, colore, fonts)
        For i = 0 To UBound(testi)
            casella(t5_t(prossimo(t5_t)), i, alt, larg, testi, posx, posy, sfondo, colore, fonts)
        Next
    End Sub

    ''' <summary>
    ''' Text boxes of t6_t, one per text, after those the screen already shows.
    ''' </summary>
    Sub p_t6(alt, larg, testi, posx, posy, sfondo, colore, fonts)
        For i = 0 To UBound(testi)
            casella(t6_t(prossimo(t6_t)), i, alt, larg, testi, posx, posy, sfondo, colore, fonts)
        Next
    End Sub
End Module
