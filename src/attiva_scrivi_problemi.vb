Partial Module attiva_scrivi
    ' The item of the "etich" checkers: the box the pupil writes in, the text kept before and after
    ' what is written, the accepted answers, whether spaces may be typed, whether p_inizio shows its
    ' message, and what the pupil has written so far.
    Private etich_casella As TextBox
    Private etich_prima, etich_dopo, etich_scritto As String
    Private etich_risposte As New List(Of String)
    Private etich_spazi, etich_messaggio As Boolean

    ''' <summary>
    ''' The core the etich checkers share. Their first pass (sotto_es = 1, on "inizio") arms the item:
    ''' the accepted answers, the box (read-only: only accepted characters get in), the text kept
    ''' before and after the writing; the box takes the focus, the button goes blank until the item
    ''' ends (as on the grid and in the tags) and sotto_es becomes 2. Later passes read the stored
    ''' action, whatever arguments the lesson repeats: a key ("t") is written if it
    ''' continues one of the answers, otherwise it is refused where it was typed and costs a point
    ''' (errore); spaces are free when etich_spazi; keys typed in another editable box are left to it.
    ''' "ok" with a whole answer written ends the item (the box turns green, esatto shows Exact in
    ''' green, p_inizio(3, messaggio) Continue/Proceed/End), with anything else it costs a point. The next
    ''' "inizio" goes on to the next item (fine).
    ''' </summary>
    Sub etich_arma(risposte, casella, prima, dopo, spazi, messaggio)
        etich_risposte.Clear()
        For Each r In If(TypeOf risposte Is Array, risposte, {risposte})
            etich_risposte.Add(CStr(r))
        Next
        etich_casella = casella
        etich_prima = prima
        etich_dopo = dopo
        etich_scritto = ""
        etich_spazi = spazi
        etich_messaggio = messaggio
        casella.ReadOnly = True
        MainForm.inizio.Text = ""
        MainForm.inizio.Enabled = False
        casella.Focus()
        casella.SelectionStart = Len(prima)
        sotto_es = 2
    End Sub

    ''' <summary>
    ''' The later passes of the etich checkers: the stored action against the armed item (see
    ''' etich_arma).
    ''' </summary>
    Sub etich_azione()
        Select Case memorizza()
            Case "t"
                Dim c As String = memorizza(, , , , , , , , , , , , , , , True)
                Dim altra = TryCast(MainForm.ActiveControl, TextBox)
                If sotto_es <> 2 OrElse c < " " OrElse (altra IsNot Nothing AndAlso altra IsNot etich_casella AndAlso Not altra.ReadOnly) Then Exit Sub
                If (c = " " And etich_spazi) OrElse etich_risposte.Exists(Function(r) r.StartsWith(etich_senza_spazi(etich_scritto & c), StringComparison.Ordinal)) Then
                    etich_scritto &= c
                    etich_casella.Text = etich_prima & etich_scritto & etich_dopo
                    etich_casella.SelectionStart = Len(etich_prima & etich_scritto)
                Else
                    errore()
                End If
                etich_casella.Focus()
            Case "ok"
                If sotto_es <> 2 Then Exit Sub
                If etich_risposte.Contains(etich_senza_spazi(etich_scritto)) Then
                    etich_casella.BackColor = Color.LightGreen
                    esatto()
                    p_inizio(3, etich_messaggio)
                Else
                    errore()
                    etich_casella.Focus()
                End If
            Case "inizio"
                If sotto_es = 3 Then fine()
        End Select
    End Sub

    ' What the pupil wrote, as it is compared with the answers: spaces left out where they are free.
    Private Function etich_senza_spazi(s As String) As String
        Return If(etich_spazi, s.Replace(" ", ""), s)
    End Function

    ''' <summary>
    ''' The pupil writes an operation (or an equivalence) in card t2_t(n); risposte lists the accepted
    ''' forms (both orders, with or without "="). Each typed character must continue one of them;
    ''' "ok" accepts a whole one. messaggio is p_inizio's: True also shows its message in porta_cons.
    ''' </summary>
    Sub att_scrivi_etich_mult_t2_3(risposte, n, messaggio)
        If sotto_es = 1 Then etich_arma(risposte, t2_t(n), "", "", False, messaggio) Else etich_azione()
    End Sub

    ''' <summary>
    ''' As att_scrivi_etich_mult_t2_3, but spaces may be typed anywhere (as in "600 cm = 6 m"): they
    ''' are written in the card and left out when it is compared with the answers.
    ''' </summary>
    Sub att_scrivi_etich_mult_spazio_t2_3(risposte, n, messaggio)
        If sotto_es = 1 Then etich_arma(risposte, t2_t(n), "", "", True, messaggio) Else etich_azione()
    End Sub

    ''' <summary>
    ''' As att_scrivi_etich_mult_t2_3, for the lessons that keep their instruction in porta_cons when
    ''' the operation is right (p_inizio without its message).
    ''' </summary>
    Sub att_scrivi_etich_mult_t2_2(risposte, n)
        If sotto_es = 1 Then etich_arma(risposte, t2_t(n), "", "", False, False) Else etich_azione()
    End Sub

    ''' <summary>
    ''' The pupil goes on writing an expression in tt(n), after what it already shows (as
    ''' "4+3-2=" then "7", "-2", "=5"): the characters must make up risposta, then "ok".
    ''' </summary>
    Sub att_scrivi_etich_t_3b(risposta, n, messaggio)
        If sotto_es = 1 Then etich_arma(risposta, tt(n), tt(n).Text, "", False, messaggio) Else etich_azione()
    End Sub
End Module
