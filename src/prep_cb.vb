Module prep_cb
    ''' <summary>
    ''' Buttons of ct, one per text, after those the screen already shows: heights, widths, texts,
    ''' lefts, tops, background colours and fonts, each an array by item (a shorter one repeats its
    ''' last entry). A click reaches the screen as kind "c" with the button's index.
    ''' </summary>
    Sub p_c(alt, larg, testi, posx, posy, colori, fonts)
        For i = 0 To UBound(testi)
            Dim b As Button = ct(prossimo(ct))
            colloca(b, i, alt, larg, posx, posy)
            b.Text = elem(testi, i)
            b.BackColor = elem(colori, i)
            b.Font = elem(fonts, i)
        Next
    End Sub
End Module
