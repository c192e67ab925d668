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

    ' The buttons of the choices drawn since the last att_risp.att_risposte_c took them, in order.
    Public bottoni_c_6 As New List(Of Button)

    ''' <summary>
    ''' Choice buttons of ct, one per text, after those the screen already shows: heights, widths,
    ''' lefts, tops, the font size and the texts, grey as in ExercisePresenter.p_risposta_c_6. A
    ''' click reaches the screen as kind "c"; att_risp.att_risposte_c counts them from 1 in this order.
    ''' </summary>
    Sub p_c_6(alt, larg, posx, posy, car, testi)
        For i = 0 To UBound(testi)
            Dim b As Button = ct(prossimo(ct))
            colloca(b, i, alt, larg, posx, posy)
            b.Text = elem(testi, i)
            b.BackColor = Color.DarkGray
            b.Font = New Font("arial", car * rsh, FontStyle.Bold)
            bottoni_c_6.Add(b)
        Next
    End Sub
End Module
