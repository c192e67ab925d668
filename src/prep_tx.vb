Module prep_tx
    ''' <summary>
    ''' Sets up text box t as item i: text, background and text colours, font.
    ''' </summary>
    Private Sub casella(t, i, alt, larg, testi, posx, posy, sfondo, colore, fonts)
        t.Multiline = True
        colloca(t, i, alt, larg, posx, posy)
        t.Text = elem(testi, i)
        t.BackColor = elem(sfondo, i)
        t.ForeColor = elem(colore, i)
        t.Font = elem(fonts, i)
        t.ReadOnly = False
    End Sub

    ''' <summary>
    ''' Text boxes of tt, one per text, after those the screen already shows.
    ''' </summary>
    Sub p_t(alt, larg, testi, posx, posy, sfondo, colore, fonts)
        For i = 0 To UBound(testi)
            casella(tt(prossimo(tt)), i, alt, larg, testi, posx, posy, sfondo, colore, fonts)
        Next
    End Sub

    ''' <summary>
    ''' Text boxes of t1_t, one per text, after those the screen already shows.
    ''' </summary>
    Sub p_t1_10(alt, larg, testi, posx, posy, sfondo, colore, fonts)
        For i = 0 To UBound(testi)
            casella(t1_t(prossimo(t1_t)), i, alt, larg, testi, posx, posy, sfondo, colore, fonts)
        Next
    End Sub
End Module
