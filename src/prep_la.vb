Module prep_la
    ''' <summary>
    ''' Sets up label l as item i: text, font, padding inside the border (spess), border (1 shows
    ''' it), background and text colours.
    ''' </summary>
    Private Sub etichetta(l, i, alt, larg, testi, posx, posy, fonts, spess, bordo, sfondo, colore)
        colloca(l, i, alt, larg, posx, posy)
        l.Text = elem(testi, i)
        l.Font = elem(fonts, i)
        l.Padding = New Padding(elem(spess, i))
        l.BorderStyle = If(elem(bordo, i) = 1, BorderStyle.FixedSingle, BorderStyle.None)
        l.BackColor = elem(sfondo, i)
        l.ForeColor = elem(colore, i)
    End Sub

    ''' <summary>
    ''' Labels of lt, one per text, after those the screen already shows.
    ''' </summary>
    Sub p_l_trasp(alt, larg, testi, posx, posy, fonts, spess, bordo, sfondo, colore)
        For i = 0 To UBound(testi)
            etichetta(lt(prossimo(lt)), i, alt, larg, testi, posx, posy, fonts, spess, bordo, sfondo, colore)
        Next
    End Sub

    ''' <summary>
    ''' Labels of l2_t, one per text, after those the screen already shows, lying under the controls
    ''' shown before them (as cards that the boxes and lines written on them stand on).
    ''' </summary>
    Sub p_l2(alt, larg, testi, posx, posy, fonts, riduz, bordo, sfondo, colore)
        For i = 0 To UBound(testi)
            Dim l As Label = l2_t(prossimo(l2_t))
            etichetta(l, i, alt, larg, testi, posx, posy, fonts, riduz, bordo, sfondo, colore)
            l.SendToBack()
        Next
    End Sub

    ''' <summary>
    ''' Labels of lt, one per text, after those the screen already shows: heights, widths, texts,
    ''' lefts, tops, text colours, fonts, alignment of the text (1 left, 2 centre, 3 right), border
    ''' (1 shows it) and backgrounds.
    ''' </summary>
    Sub p_l(alt, larg, testi, posx, posy, colore, fonts, allinea, bordo, sfondo)
        For i = 0 To UBound(testi)
            scritta(lt(prossimo(lt)), i, alt, larg, testi, posx, posy, fonts, allinea, bordo, colore, sfondo)
        Next
    End Sub

    ''' <summary>
    ''' Labels of l1_t, one per text, after those the screen already shows: heights, widths, texts,
    ''' lefts, tops, fonts, alignment of the text (1 left, 2 centre, 3 right), border (1 shows it),
    ''' text colours and backgrounds. The text stands at the top of its label: the lessons put what
    ''' goes with a label (the choice buttons under a question, a denominator under its numerator)
    ''' right under its first line.
    ''' </summary>
    Sub p_l1_11(alt, larg, testi, posx, posy, fonts, allinea, bordo, colore, sfondo)
        For i = 0 To UBound(testi)
            Dim l As Label = l1_t(prossimo(l1_t))
            scritta(l, i, alt, larg, testi, posx, posy, fonts, allinea, bordo, colore, sfondo)
            l.TextAlign = Choose(Math.Max(1, Math.Min(3, Val(elem(allinea, i)))), ContentAlignment.TopLeft, ContentAlignment.TopCenter, ContentAlignment.TopRight)
        Next
    End Sub

    ' Sets up label l as item i of p_l or p_l1_11.
    Private Sub scritta(l, i, alt, larg, testi, posx, posy, fonts, allinea, bordo, colore, sfondo)
        colloca(l, i, alt, larg, posx, posy)
        l.Text = elem(testi, i)
        l.Font = elem(fonts, i)
        l.TextAlign = Choose(Math.Max(1, Math.Min(3, Val(elem(allinea, i)))), ContentAlignment.MiddleLeft, ContentAlignment.MiddleCenter, ContentAlignment.MiddleRight)
        l.BorderStyle = If(elem(bordo, i) = 1, BorderStyle.FixedSingle, BorderStyle.None)
        l.ForeColor = elem(colore, i)
        l.BackColor = elem(sfondo, i)
    End Sub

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
