Module attiva_scrivi
    ' The tags att_scrivi_tab_* check: the answers, the tags and their positions in their array, the
    ' text each showed, the part before the answer (prima) and after it (dopo), whether case counts,
    ' whether a right answer opens the next tag, and the open tag.
    Friend tab_risposte As Object
    Friend tab_caselle() As TextBox
    Friend tab_prima(), tab_dopo() As String
    Private tab_testo() As String
    Private tab_pos() As Integer
    Private tab_maiuscole, tab_avanza As Boolean
    Private tab_aperta As Integer

    ''' <summary>
    ''' Answers typed in tags (text boxes). The call at sotto_es 1 gives the answers, the positions
    ''' of their tags in the array caselle (tt, t7_t...) and avanza (True: a right answer opens the
    ''' next tag); each answer is typed after the text its tag shows. Later calls (zeros or no
    ''' arguments) take the next action: "ok" (Enter) checks the tag that has the focus, or else the
    ''' open one. A right answer turns the tag green and locks it; a wrong one costs a point and the
    ''' tag goes back to its text. All tags right end the item (p_inizio(3)); then "inizio" or Enter
    ''' ("ok") moves on with fine().
    ''' </summary>
    Sub att_scrivi_tab_t_3(Optional risposte As Object = Nothing, Optional posizioni As Object = Nothing,
                           Optional caselle As Object = Nothing, Optional avanza As Object = Nothing)
        scrivi_tab(risposte, posizioni, caselle, Nothing, Nothing, avanza, False)
    End Sub

    ''' <summary>
    ''' The same as att_scrivi_tab_t_3, but an answer is right whatever the case of its letters.
    ''' </summary>
    Sub att_scrivi_tab_ucase_t_3(Optional risposte As Object = Nothing, Optional posizioni As Object = Nothing,
                                 Optional caselle As Object = Nothing, Optional avanza As Object = Nothing)
        scrivi_tab(risposte, posizioni, caselle, Nothing, Nothing, avanza, True)
    End Sub

    ''' <summary>
    ''' As att_scrivi_tab_t_3, for tags whose answer goes in the middle of their text, in place of a
    ''' gap of dots: coda(i) is as long as the text after the gap (its characters do not matter) and
    ''' vuoto(i) is the gap's length (".." is 2; 0 means there is nothing to replace). The gap comes
    ''' selected, so typing replaces it.
    ''' </summary>
    Sub att_scrivi_tab_mezzo_t_6(Optional risposte As Object = Nothing, Optional posizioni As Object = Nothing,
                                 Optional caselle As Object = Nothing, Optional coda As Object = Nothing,
                                 Optional vuoto As Object = Nothing, Optional avanza As Object = Nothing)
        scrivi_tab(risposte, posizioni, caselle, coda, vuoto, avanza, False)
    End Sub

    Private Sub scrivi_tab(risposte, posizioni, caselle, coda, vuoto, avanza, maiuscole)
        If sotto_es = 1 Then
            Dim n As Integer = UBound(risposte)
            tab_risposte = risposte
            tab_maiuscole = maiuscole
            tab_avanza = avanza
            ReDim tab_caselle(n), tab_pos(n), tab_testo(n), tab_prima(n), tab_dopo(n)
            For k = 0 To n
                tab_pos(k) = elem(posizioni, k)
                tab_caselle(k) = caselle(tab_pos(k))
                tab_testo(k) = tab_caselle(k).Text
                Dim lung_dopo As Integer = If(coda Is Nothing, 0, Math.Min(Len(elem(coda, k)), Len(tab_testo(k))))
                Dim lung_vuoto As Integer = If(vuoto Is Nothing, 0, Math.Min(Val(elem(vuoto, k)), Len(tab_testo(k)) - lung_dopo))
                tab_dopo(k) = Strings.Right(tab_testo(k), lung_dopo)
                tab_prima(k) = Strings.Left(tab_testo(k), Len(tab_testo(k)) - lung_dopo - lung_vuoto)
                tab_caselle(k).ReadOnly = False
            Next
            MainForm.inizio.Text = ""
            MainForm.inizio.Enabled = False
            apri_tab(0)
            sotto_es = 2
            Exit Sub
        End If

        Dim tipo = memorizza()
        If sotto_es = 3 Then
            If (tipo = "inizio" OrElse tipo = "ok") AndAlso MainForm.inizio.Visible Then fine()
            Exit Sub
        End If
        If tipo <> "ok" Then Exit Sub

        Dim i As Integer = tab_aperta
        Dim fuoco As Integer = memorizza(, , , , , , , , True)
        For j = 0 To UBound(tab_pos)
            If tab_pos(j) = fuoco AndAlso Not tab_caselle(j).ReadOnly Then i = j
        Next
        If Not risposta_giusta(i) Then
            errore()
            tab_caselle(i).Text = tab_testo(i)
            apri_tab(i)
            Exit Sub
        End If

        tab_caselle(i).BackColor = Color.LightGreen
        tab_caselle(i).ReadOnly = True
        esatto()
        For j = 1 To UBound(tab_caselle)
            Dim k As Integer = (i + j) Mod (UBound(tab_caselle) + 1)
            If Not tab_caselle(k).ReadOnly Then
                If tab_avanza Then apri_tab(k) Else tab_aperta = k
                Exit Sub
            End If
        Next
        p_inizio(3, True)
    End Sub

    ' Whether tag i holds its answer between the text before the gap and the text after it. Spaces
    ' do not count: "30+9=39" answers "30 + 9 = 39".
    Private Function risposta_giusta(i As Integer) As Boolean
        Dim testo As String = tab_caselle(i).Text
        If Len(testo) < Len(tab_prima(i)) + Len(tab_dopo(i)) Then Return False
        If Not testo.StartsWith(tab_prima(i)) OrElse Not testo.EndsWith(tab_dopo(i)) Then Return False
        Dim scritta As String = Mid(testo, Len(tab_prima(i)) + 1, Len(testo) - Len(tab_prima(i)) - Len(tab_dopo(i))).Replace(" ", "")
        Dim attesa As String = CStr(elem(tab_risposte, i)).Replace(" ", "")
        If tab_maiuscole Then Return UCase(scritta) = UCase(attesa)
        Return scritta = attesa
    End Function

    ' Opens tag i for its answer: the focus in it and its gap selected (or the cursor at its end).
    Private Sub apri_tab(i As Integer)
        tab_aperta = i
        Dim t As TextBox = tab_caselle(i)
        t.Focus()
        t.SelectionStart = Len(tab_prima(i))
        t.SelectionLength = Len(t.Text) - Len(tab_prima(i)) - Len(tab_dopo(i))
    End Sub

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
