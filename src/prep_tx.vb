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

    ''' <summary>
    ''' Text boxes of t8_t (the cards under the abacuses), one per text, after those the screen
    ''' already shows: heights, widths, texts, lefts, tops, background and text colours, fonts.
    ''' </summary>
    Sub p_t8(alt, larg, testi, posx, posy, sfondo, colore, fonts)
        For i = 0 To UBound(testi)
            casella(t8_t(prossimo(t8_t)), i, alt, larg, testi, posx, posy, sfondo, colore, fonts)
        Next
    End Sub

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

    ''' <summary>
    ''' How many items a builder draws: as many as the longest of its texts, lefts and tops (a lesson
    ''' may give two places and a single text that stands for both).
    ''' </summary>
    Function quanti(testi, posx, posy) As Integer
        Return Math.Max(UBound(testi), Math.Max(UBound(posx), UBound(posy))) + 1
    End Function

    ''' <summary>
    ''' Text boxes of tt, one per item, after those the screen already shows: heights, widths, lefts,
    ''' tops, texts, one font size (Arial bold) and background colours. Problems show their answer
    ''' sentences in them; other lessons their questions and tables.
    ''' </summary>
    Sub p_t_7(alt, larg, posx, posy, testi, car, sfondo)
        Dim f As New Font("arial", car * rsh, FontStyle.Bold)
        For i = 0 To quanti(testi, posx, posy) - 1
            casella(tt(prossimo(tt)), i, alt, larg, testi, posx, posy, sfondo, Color.Black, f)
        Next
    End Sub

    ''' <summary>
    ''' The cards of t2_t, one per item, after those the screen already shows: widths, heights, lefts,
    ''' tops, background colours, texts and one font size (Arial bold). The pupil writes an operation
    ''' in a card through the att_scrivi_etich checkers, which place each accepted character, so the
    ''' cards take no typing of their own.
    ''' </summary>
    Sub p_t2_7(larg, alt, posx, posy, sfondo, testi, car)
        Dim f As New Font("arial", car * rsh, FontStyle.Bold)
        For i = 0 To quanti(testi, posx, posy) - 1
            Dim t As TextBox = t2_t(prossimo(t2_t))
            casella(t, i, alt, larg, testi, posx, posy, sfondo, Color.Black, f)
            t.ReadOnly = True
        Next
    End Sub
End Module
