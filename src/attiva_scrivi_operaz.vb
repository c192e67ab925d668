Partial Module attiva_scrivi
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
End Module
