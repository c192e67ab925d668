Partial Module attiva
    ' The writing on the grid that att_operaz checks: the entries expected in order with their
    ' columns and rows, the grid's columns, the lines already shown, the counts that show the next
    ' lines and the step messages, and how many entries are written.
    Friend op_attese As Object
    Friend op_col, op_rig As Object
    Private op_linee, op_messaggi, op_passi As Object
    Private op_ncol, op_vis As Integer
    Friend op_scritte As Integer

    ''' <summary>
    ''' The pupil writes on the grid of p_operaz, one character at a time, typed on the keyboard
    ''' where the red cursor (MainForm.curs) stands. The call at sotto_es 1 sets the item up: attese
    ''' the characters expected in writing order (digits, carries, "-", signs...), col and rig the
    ''' column and row of each, ncol and nrig the grid's size, vis how many of its lines already show
    ''' (p_operaz's last argument), linee(k) the count of entries after which line lin_t(vis + k + 1)
    ''' shows, messaggi(k) a step message and passi(k) the count of entries after which it replaces
    ''' the instruction in the panel (0: never). Later calls (the lesson passes zeros or the same
    ''' lists, which are not read again) take the next action: a key typed ("t", the character in
    ''' position 16) that is the one expected is written and the cursor moves on; any other costs a
    ''' point and is not written. The last entry ends the item (p_inizio(3)); then "inizio" or Enter
    ''' ("ok") moves on with fine().
    ''' </summary>
    Sub att_operaz(attese, col, rig, linee, messaggi, passi, ncol, nrig, vis)
        scrivi_griglia(attese, col, rig, linee, messaggi, passi, ncol, nrig, vis)
    End Sub

    ''' <summary>
    ''' The same writing on the grid as att_operaz, with the same arguments; the lessons that have the
    ''' pupil write the whole operation (the terms, the signs and the result) call it by this name.
    ''' </summary>
    Sub att_operaz_2(attese, col, rig, linee, messaggi, passi, ncol, nrig, vis)
        scrivi_griglia(attese, col, rig, linee, messaggi, passi, ncol, nrig, vis)
    End Sub

    ''' <summary>
    ''' An item with nothing to answer (a drawing or an operation to look at): at sotto_es 1 the
    ''' button shows "Continue" at once (p_inizio(2), keeping the instruction in the panel); the next
    ''' "inizio" or Enter ("ok") moves on with fine().
    ''' </summary>
    Sub att_niente()
        If sotto_es = 1 Then
            p_inizio(2, False)
            MainForm.esatt.Visible = False
        Else
            avanti()
        End If
    End Sub

    ' On a finished item, "Continue" (inizio) or Enter (ok) moves on, unless the lesson is over.
    Private Sub avanti()
        Dim tipo = memorizza()
        If (tipo = "inizio" OrElse tipo = "ok") AndAlso MainForm.inizio.Visible Then fine()
    End Sub

    Private Sub scrivi_griglia(attese, col, rig, linee, messaggi, passi, ncol, nrig, vis)
        If sotto_es = 1 Then
            op_attese = attese
            op_col = col
            op_rig = rig
            op_linee = linee
            op_messaggi = messaggi
            op_passi = passi
            op_ncol = ncol
            op_vis = Val(elem(vis, 0))
            op_scritte = 0
            MainForm.inizio.Text = ""
            MainForm.inizio.Enabled = False
            MainForm.ok.Focus()
            metti_cursore()
            sotto_es = 2
            Exit Sub
        End If

        If sotto_es = 3 Then
            avanti()
            Exit Sub
        End If
        If memorizza() <> "t" Then Exit Sub
        Dim tasto As String = memorizza(, , , , , , , , , , , , , , , True)
        If tasto = "" OrElse Char.IsControl(tasto, 0) Then Exit Sub
        If tasto <> op_attese(op_scritte) Then
            errore()
            Exit Sub
        End If

        op_t(casella(op_scritte)).Text = tasto
        op_scritte += 1
        For k = 0 To UBound(op_linee)
            If op_linee(k) > 0 AndAlso op_linee(k) = op_scritte AndAlso op_vis + k + 1 <= UBound(lin_t) Then lin_t(op_vis + k + 1).Visible = True
        Next
        For k = 0 To UBound(op_passi)
            If op_passi(k) > 0 AndAlso op_passi(k) = op_scritte AndAlso k <= UBound(op_messaggi) Then MainForm.porta_cons.Text = op_messaggi(k)
        Next
        If op_scritte > UBound(op_attese) Then
            MainForm.curs.Visible = False
            esatto()
            p_inizio(3, True)
        Else
            metti_cursore()
        End If
    End Sub

    ' The square of op_t where entry n goes.
    Private Function casella(n As Integer) As Integer
        Return (op_rig(n) - 1) * op_ncol + op_col(n)
    End Function

    ' The red cursor at the left edge of the square where the next entry goes.
    Private Sub metti_cursore()
        Dim q As Label = op_t(casella(op_scritte))
        With MainForm.curs
            .Width = 4
            .Height = q.Height - 4
            .Left = q.Left + 2
            .Top = q.Top + 2
            .Visible = True
            .BringToFront()
        End With
    End Sub
End Module
