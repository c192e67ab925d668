Partial Module prep_tx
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
