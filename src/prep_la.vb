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
End Module
