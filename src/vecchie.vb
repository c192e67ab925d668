Module vecchie
    ''' <summary>
    ''' The pupil fills the gap of an answer sentence in casella: the punti dots just before the
    ''' ending dopo (" euros." in "... spend ....... euros."). What is typed takes the dots' place and
    ''' must make up risposta, then "ok"; a wrong character is refused and costs a point (the etich
    ''' core of attiva_scrivi). messaggio is p_inizio's: True also shows its message in porta_cons.
    ''' </summary>
    Sub att_scrivi_etich_mezzo_t(risposta, casella, dopo, punti, messaggio)
        If sotto_es = 1 Then
            etich_arma(risposta, casella, Left(casella.Text, Len(casella.Text) - Len(dopo) - punti), dopo, False, messaggio)
        Else
            etich_azione()
        End If
    End Sub
End Module
