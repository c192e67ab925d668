Partial Module prep_tx
    ''' <summary>
    ''' Tags (text boxes of tt), one per text, after those the screen already shows: heights, widths,
    ''' lefts, tops, texts, font sizes (Arial bold, black) and backgrounds.
    ''' </summary>
    Sub p_t_7_bis(alt, larg, posx, posy, testi, dim_font, sfondo)
        For i = 0 To UBound(testi)
            Dim carattere As New Font("arial", elem(dim_font, i) * rsh, FontStyle.Bold)
            casella(tt(prossimo(tt)), i, alt, larg, testi, posx, posy, sfondo, Color.Black, carattere)
        Next
    End Sub
End Module
