Partial Module attiva
    ' The join being played: the two columns (as prep_ass drew them), for each right-hand item the
    ' left row it belongs to (from 1) and the row it stands in now (from 0), which are joined, the
    ' item chosen and waiting for its partner, and the press that may start a drag.
    Private ass_sin As Control() = {}
    Private ass_des As Control() = {}
    Private ass_chiave As Integer() = {}
    Private ass_riga As Integer() = {}
    Private ass_x As Integer() = {}
    Private ass_unito As Boolean() = {}
    Private ass_scelto As Control
    Private ass_premuto As Boolean
    Private ass_presa, ass_da As Point
    Private ass_linea As Boolean

    ''' <summary>
    ''' A join of two columns of labels (prep_ass.p_ass_vert_l2_12) checked against the expected
    ''' pairs: entry i of the key is the row of the left column (from 1) that the i-th right-hand
    ''' label belongs to. See att_ass_im for how the pupil joins and how the item ends.
    ''' </summary>
    Sub att_ass_l2(chiave)
        att_ass(chiave, True)
    End Sub

    ''' <summary>
    ''' A join of cards and pictures (prep_ass.p_ass_vert_im_11) checked against the expected pairs:
    ''' entry i of the key is the card (from 1) that the i-th picture belongs to. Called as the item
    ''' is built (sotto_es 1), it takes the two columns and the key, which later calls do not change,
    ''' and waits for joins (sotto_es 2). The pupil clicks an item of one column and then one of the
    ''' other (kinds "l2" and "im"), or drags a right-hand item next to a left one and lets it go.
    ''' A right join puts the item in its partner's row (the item standing there takes its old
    ''' place) and, with linea True, draws a lin_t line between them; a wrong one costs a point
    ''' (errore) and a dragged item goes back. When every item is joined the item is right (esatto,
    ''' p_inizio(3)), and the next click of inizio ends it (fine).
    ''' </summary>
    Sub att_ass_im(chiave, linea)
        att_ass(chiave, linea)
    End Sub

    Private Sub att_ass(chiave, linea)
        If sotto_es = 1 Then
            ass_sin = prep_ass.ass_sinistra.ToArray()
            ass_des = prep_ass.ass_destra.ToArray()
            ass_chiave = New Integer(UBound(chiave)) {}
            For k = 0 To UBound(chiave)
                ass_chiave(k) = chiave(k)
            Next
            ass_riga = Enumerable.Range(0, ass_des.Length).ToArray()
            ass_x = ass_des.Select(Function(d) d.Left).ToArray()
            ReDim ass_unito(ass_des.Length - 1)
            ass_scelto = Nothing
            ass_premuto = False
            ass_linea = linea
            sotto_es = 2
            Exit Sub
        End If
        Dim tipo = memorizza()
        If sotto_es > 2 Then
            If tipo = "inizio" Then fine()
            Exit Sub
        End If
        If tipo <> "l2" And tipo <> "im" Then Exit Sub
        Dim i As Integer = memorizza(uno_tre:=True)
        If i < 1 Then Exit Sub
        Dim c As Control = If(tipo = "l2", CType(l2_t(i), Control), pt(i))
        Dim punto As New Point(azione(10), azione(11))
        Select Case memorizza(uno_due:=True)
            Case "mousedown"
                If memorizza(, , , , , , , True) <> MouseButtons.Left Then Exit Sub
                If Not libero_ass(c) Then Exit Sub
                If ass_scelto IsNot Nothing AndAlso destro_ass(ass_scelto) <> destro_ass(c) Then
                    unisci_ass(ass_scelto, c)
                    Exit Sub
                End If
                scegli_ass(c)
                ass_premuto = destro_ass(c)
                ass_presa = punto
                ass_da = c.Location
            Case "mousemove"
                If ass_premuto AndAlso c Is ass_scelto Then
                    c.Location = New Point(ass_da.X + punto.X - ass_presa.X, ass_da.Y + punto.Y - ass_presa.Y)
                    c.BringToFront()
                End If
            Case "mouseup"
                If Not ass_premuto OrElse c IsNot ass_scelto Then Exit Sub
                ass_premuto = False
                ' A press let go where it began is a click: the item stays chosen.
                If Math.Abs(punto.X - ass_presa.X) < 4 And Math.Abs(punto.Y - ass_presa.Y) < 4 Then Exit Sub
                Dim fila = riga_ass(c)
                If fila Is Nothing Then
                    in_riga_ass(Array.IndexOf(ass_des, c))
                    scegli_ass(Nothing)
                Else
                    unisci_ass(c, fila)
                End If
        End Select
    End Sub

    ' Whether c is a right-hand item; whether it belongs to the join and is not joined yet.
    Private Function destro_ass(c As Control) As Boolean
        Return Array.IndexOf(ass_des, c) >= 0
    End Function

    Private Function libero_ass(c As Control) As Boolean
        Dim d = Array.IndexOf(ass_des, c)
        If d >= 0 Then Return Not ass_unito(d)
        ' A left card is taken once the item standing in its row is joined.
        Dim s = Array.IndexOf(ass_sin, c)
        Return s >= 0 AndAlso Not ass_unito(Array.IndexOf(ass_riga, s))
    End Function

    ' Marks the chosen item (a label's text turns red, a picture's ground gold) and unmarks the one
    ' chosen before. Colours, not borders: a new border would make the label let go of the pointer.
    Private Sub scegli_ass(c As Control)
        If ass_scelto IsNot Nothing Then
            If TypeOf ass_scelto Is Label Then ass_scelto.ForeColor = Color.Black Else ass_scelto.BackColor = Color.Transparent
        End If
        ass_scelto = c
        If c IsNot Nothing Then
            If TypeOf c Is Label Then c.ForeColor = Color.Red Else c.BackColor = Color.Gold
        End If
    End Sub

    ' The left card beside which a dragged item was let go: the item's centre is left of where it
    ' stood and within half a step of the card's row.
    Private Function riga_ass(c As Control) As Control
        If c.Left + c.Width / 2 >= ass_da.X Then Return Nothing
        Dim passo As Single = If(ass_sin.Length > 1, ass_sin(1).Top - ass_sin(0).Top, ass_sin(0).Height)
        Dim cy As Single = c.Top + c.Height / 2
        For Each s In ass_sin
            If Math.Abs(cy - (s.Top + s.Height / 2)) <= passo / 2 Then Return s
        Next
        Return Nothing
    End Function

    ' Joins a and b, one from each column: right when the right-hand one belongs to the other's row.
    Private Sub unisci_ass(a As Control, b As Control)
        Dim d As Control = If(destro_ass(a), a, b)
        Dim s As Control = If(destro_ass(a), b, a)
        Dim i = Array.IndexOf(ass_des, d)
        Dim k = Array.IndexOf(ass_sin, s)
        scegli_ass(Nothing)
        ass_premuto = False
        If i >= ass_chiave.Length OrElse ass_chiave(i) <> k + 1 Then
            in_riga_ass(i)
            errore()
            Exit Sub
        End If
        ' The item standing in row k takes the joined item's old row.
        Dim altro = Array.IndexOf(ass_riga, k)
        If altro >= 0 AndAlso altro <> i Then
            ass_riga(altro) = ass_riga(i)
            in_riga_ass(altro)
        End If
        ass_riga(i) = k
        ass_unito(i) = True
        in_riga_ass(i)
        If ass_linea Then
            Dim l As Label = lin_t(prossimo(lin_t))
            Do While l.Visible
                l = lin_t(prossimo(lin_t))
            Loop
            Dim y As Integer = s.Top + s.Height \ 2
            l.SetBounds(s.Right, y - 1, Math.Max(d.Left - s.Right, 0), 3)
            l.BackColor = Color.Black
            l.Visible = True
            l.BringToFront()
        End If
        If ass_unito.All(Function(u) u) Then
            esatto()
            p_inizio(3, True)
        End If
    End Sub

    ' Puts right-hand item i in its row, centred on the row's left card, at its own left.
    Private Sub in_riga_ass(i As Integer)
        Dim d = ass_des(i)
        Dim s = ass_sin(ass_riga(i))
        d.Location = New Point(ass_x(i), s.Top + (s.Height - d.Height) \ 2)
        d.BringToFront()
    End Sub
End Module
