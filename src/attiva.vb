Module attiva
    ' The speed drill att_calc_vel runs: the seconds allowed, the answers, the tenths gone, and the
    ' item it belongs to.
    Private vel_limite, vel_decimi, vel_intervento, vel_esercx, vel_ne As Integer
    Private vel_risposte As Object
    Private vel_sfondo As Color
    Friend WithEvents cronometro As New Timer With {.Interval = 100}

    ''' <summary>
    ''' The speed drill that ExercisePresenter.p_calc_vel lays out: the first call gives the seconds
    ''' allowed and the answers to the prompts in tt(1), tt(2)...; later calls pass (0, 0) with each
    ''' action. The boxes are answered in order: a digit of the keypad (ct) or of the keyboard goes
    ''' after the prompt of the open box, Enter checks it. A right answer turns the box green and opens
    ''' the next; a wrong one costs a point and is cleared. The timer in l2_t(3) counts the time; at the
    ''' limit a point goes and the table starts again. The whole table in time ends the item: the next
    ''' "Continue" moves on.
    ''' </summary>
    Sub att_calc_vel(limite, risposte)
        If TypeOf risposte Is Array Then
            vel_limite = limite
            vel_risposte = risposte
            vel_intervento = n_intervento
            vel_esercx = esercx
            vel_ne = ne
            vel_sfondo = tt(1).BackColor
            ricomincia_vel()
            MainForm.inizio.Enabled = False
            sotto_es = 2
            Exit Sub
        End If

        Dim tipo = memorizza()
        If sotto_es = 3 Then
            If tipo = "inizio" Then fine()
            Exit Sub
        End If

        Dim n As Integer = casella_aperta()
        If n = 0 Then Exit Sub
        If tipo = "c" Then
            tt(n).Text &= ct(memorizza(, , , , , , , , True)).Text
            apri_casella(n)
        End If
        If tipo = "ok" Then
            If Trim(Mid(tt(n).Text, InStr(tt(n).Text, "=") + 1)) = vel_risposte(n - 1) Then
                tt(n).BackColor = Color.LightGreen
                tt(n).ReadOnly = True
                If n = UBound(vel_risposte) + 1 Then
                    cronometro.Stop()
                    esatto()
                    p_inizio(3, True)
                Else
                    apri_casella(n + 1)
                End If
            Else
                errore()
                tt(n).Text = Strings.Left(tt(n).Text, InStr(tt(n).Text, "="))
                apri_casella(n)
            End If
        End If
    End Sub

    ' The first box of the drill not yet answered right, or 0.
    Private Function casella_aperta() As Integer
        For n = 1 To UBound(vel_risposte) + 1
            If Not tt(n).ReadOnly Then Return n
        Next
        Return 0
    End Function

    ' Opens box n for the answer, with the cursor after its prompt.
    Private Sub apri_casella(n As Integer)
        tt(n).ReadOnly = False
        tt(n).Focus()
        tt(n).SelectionStart = Len(tt(n).Text)
        tt(n).SelectionLength = 0
    End Sub

    ' Empties the answers, opens the first box and starts the time from 0.
    Private Sub ricomincia_vel()
        For n = 1 To UBound(vel_risposte) + 1
            tt(n).Text = Strings.Left(tt(n).Text, InStr(tt(n).Text, "="))
            tt(n).BackColor = vel_sfondo
            tt(n).ReadOnly = True
        Next
        apri_casella(1)
        vel_decimi = 0
        l2_t(3).Text = "0.0"
        cronometro.Start()
    End Sub

    ''' <summary>
    ''' A tenth of a second of the drill: shown in l2_t(3); at the limit, a point goes and the table
    ''' starts again. The timer stops once the drill's item is left.
    ''' </summary>
    Friend Sub cronometro_Tick(sender As Object, e As EventArgs) Handles cronometro.Tick
        If n_intervento <> vel_intervento OrElse esercx <> vel_esercx OrElse ne <> vel_ne OrElse sotto_es <> 2 Then
            cronometro.Stop()
            Exit Sub
        End If
        vel_decimi += 1
        l2_t(3).Text = Format(vel_decimi / 10, "0.0")
        If vel_decimi >= vel_limite * 10 Then
            errore()
            ricomincia_vel()
        End If
    End Sub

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

    ' The control being dragged (Nothing when none), and where the pointer holds it: the pointer's
    ' offset from the control's top-left corner when it was pressed.
    Private spost_preso As Control
    Private spost_dx, spost_dy As Integer

    ' The item whose checker takes presses on the labels of l1_t (att_spost_l1, att_risposte_l1); on
    ' the others, MainForm hands a press on a label to the picture under it.
    Friend voce_l1 As String

    ''' <summary>
    ''' The open item, as lesson/exercise/item.
    ''' </summary>
    Friend Function voce_attuale() As String
        Return n_intervento & "/" & esercx & "/" & ne
    End Function

    ''' <summary>
    ''' Lets the pupil drag the pictures of pt whose indices are listed, with the left button, and
    ''' drop them anywhere; the lesson checks where they lie when "ok" (Enter) comes. The lesson calls
    ''' it at sotto_es 1 (the item just built), 2 and 3; "ok" sends the item on to sotto_es 4.
    ''' </summary>
    Sub att_spost_im(elenco)
        spost(pt, "im", elenco)
    End Sub

    ''' <summary>
    ''' The same for the labels of l1_t whose indices are listed (sentences moved into the blocks of a
    ''' flowchart).
    ''' </summary>
    Sub att_spost_l1(elenco)
        voce_l1 = voce_attuale()
        spost(l1_t, "l1", elenco)
    End Sub

    ' sotto_es 1: Start is blanked and ok takes the focus, so Enter reaches ok; dragging is open
    ' (sotto_es 2). A mousedown of the left button on a listed control of the kind picks it up
    ' (sotto_es 3), raised above the others; mousemove carries it with the pointer; mouseup drops it
    ' there (sotto_es 2). "ok" moves the item to sotto_es 4 and hands the same action back to the
    ' lesson, which checks the places: a wrong arrangement costs a point there and sets sotto_es 2,
    ' where dragging goes on; a right one ends the item with p_inizio.
    Private Sub spost(arr As Array, tipo As String, elenco As Object)
        If sotto_es = 1 Then
            MainForm.inizio.Text = ""
            MainForm.inizio.Enabled = False
            MainForm.ok.Visible = True
            MainForm.ok.Enabled = True
            MainForm.ok.Focus()
            spost_preso = Nothing
            sotto_es = 2
            Exit Sub
        End If
        If memorizza() = "ok" Then
            spost_preso = Nothing
            sotto_es = 4
            entrata.ritorno()
            Exit Sub
        End If
        If memorizza() <> tipo Then Exit Sub
        Dim evento = memorizza(uno_due:=True)
        Dim x As Integer = memorizza(p10:=True)
        Dim y As Integer = memorizza(p11:=True)
        If evento = "mousedown" Then
            Dim n = memorizza(uno_tre:=True)
            If memorizza(p8:=True) <> MouseButtons.Left OrElse Array.IndexOf(elenco, n) < 0 Then Exit Sub
            spost_preso = arr(n)
            spost_dx = x - spost_preso.Left
            spost_dy = y - spost_preso.Top
            spost_preso.BringToFront()
            sotto_es = 3
        ElseIf spost_preso IsNot Nothing AndAlso (evento = "mousemove" OrElse evento = "mouseup") Then
            spost_preso.Left = x - spost_dx
            spost_preso.Top = y - spost_dy
            If evento = "mouseup" Then
                spost_preso = Nothing
                sotto_es = 2
            End If
        End If
    End Sub

    ' The column att_graf_ok checks: its place in the chart, the value it must reach, the chart's
    ' base line, step and top (in steps), whether it is being dragged, and the scroll given to p_inizio.
    Private graf_col, graf_max As Integer
    Private graf_valore, graf_base, graf_unita As Double
    Private graf_tira, graf_scroll As Boolean

    ''' <summary>
    ''' A column of the chart drawn by p_graf raised to its value and checked. The first call (sotto_es
    ''' 1) takes the column (col, from the left), the value it must reach in steps of the scale, the
    ''' chart's base line, step and number of steps, and whether p_inizio scrolls its message; then
    ''' sotto_es 2 reads the pupil's actions: the left button pressed on that column and the pointer
    ''' moved sets its top to the nearest step (0 to n_unita), and Enter ("ok", given the focus at
    ''' the start so that Enter does not press "Start") checks it. Right: Exact and p_inizio(3,
    ''' scroll); the next "inizio" calls fine(). Wrong: a point lost, the column stays to be mended.
    ''' The chart's other measures (passo, n_col, x0) are the ones given to p_graf, whose columns it uses.
    ''' </summary>
    Sub att_graf_ok(passo, base, col, n_col, n_unita, valore, alt_unita, scroll, x0)
        If sotto_es = 1 Then
            graf_col = col
            graf_valore = valore
            graf_base = base * rsh
            graf_unita = alt_unita * rsh
            graf_max = n_unita
            graf_scroll = scroll
            graf_tira = False
            MainForm.ok.Focus()
            sotto_es = 2
            Exit Sub
        End If
        Dim tipo = memorizza()
        If sotto_es > 2 Then
            If tipo = "inizio" Then fine()
            Exit Sub
        End If
        Dim c As PictureBox = prep_graf.colonne(graf_col - 1)
        If tipo = "im" AndAlso pt(memorizza(uno_tre:=True)) Is c Then
            Dim evento = memorizza(uno_due:=True)
            If evento = "mousedown" Then graf_tira = (memorizza(p8:=True) = MouseButtons.Left)
            If evento = "mouseup" Then graf_tira = False
            If evento = "mousemove" AndAlso graf_tira Then
                Dim passi = Math.Max(0, Math.Min(graf_max, Math.Round((graf_base - memorizza(p11:=True)) / graf_unita)))
                c.Height = Math.Max(passi * graf_unita, 3)
                c.Top = graf_base - c.Height
                c.Tag = passi
            End If
        ElseIf tipo = "ok" Then
            If c.Tag = graf_valore Then
                esatto()
                p_inizio(3, graf_scroll)
            Else
                errore()
            End If
        End If
    End Sub

    ' The picture att_spost_im_ins1_ins2_ok is dragging (0: none), where the pointer holds it, the
    ' two sets' members and the scroll given to p_inizio.
    Private ins_n, ins_dx, ins_dy As Integer
    Private ins_1, ins_2 As Object
    Private ins_scroll As Boolean

    ''' <summary>
    ''' Pictures of pt dragged into the two boundaries drawn by p_2elliss and checked. The first call
    ''' (sotto_es 1) takes the pictures of the first set, those of the second (a picture in both
    ''' belongs to the intersection) and whether p_inizio scrolls its message; then sotto_es 2 reads
    ''' the pupil's actions: the left button pressed on a picture takes it, the pointer moved carries
    ''' it, released leaves it there; Enter ("ok", given the focus at the start) checks every picture
    ''' shown: its centre must be inside each boundary whose set holds it and outside the other.
    ''' Right: Exact and p_inizio(3, scroll); the next "inizio" calls fine(). Wrong: a point lost, the
    ''' pictures stay where they are.
    ''' </summary>
    Sub att_spost_im_ins1_ins2_ok(insieme1, insieme2, scroll)
        If sotto_es = 1 Then
            ins_1 = insieme1
            ins_2 = insieme2
            ins_scroll = scroll
            ins_n = 0
            MainForm.ok.Focus()
            sotto_es = 2
            Exit Sub
        End If
        Dim tipo = memorizza()
        If sotto_es > 2 Then
            If tipo = "inizio" Then fine()
            Exit Sub
        End If
        If tipo = "im" Then
            Dim n = memorizza(uno_tre:=True)
            Dim x = memorizza(p10:=True), y = memorizza(p11:=True)
            Select Case memorizza(uno_due:=True)
                Case "mousedown"
                    If memorizza(p8:=True) <> MouseButtons.Left Then Exit Sub
                    ins_n = n
                    ins_dx = x - pt(n).Left
                    ins_dy = y - pt(n).Top
                    pt(n).BringToFront()
                Case "mousemove", "mouseup"
                    If ins_n <> n Then Exit Sub
                    If memorizza(p8:=True) <> MouseButtons.Left Then
                        ins_n = 0
                        Exit Sub
                    End If
                    pt(n).Location = New Point(x - ins_dx, y - ins_dy)
                    If memorizza(uno_due:=True) = "mouseup" Then ins_n = 0
            End Select
        ElseIf tipo = "ok" Then
            For i = 1 To UBound(pt)
                If Not pt(i).Visible Then Continue For
                Dim centro = New Point(pt(i).Left + pt(i).Width \ 2, pt(i).Top + pt(i).Height \ 2)
                If prep_ins.dentro(0, centro) <> ins_contiene(ins_1, i) OrElse prep_ins.dentro(1, centro) <> ins_contiene(ins_2, i) Then
                    errore()
                    Exit Sub
                End If
            Next
            esatto()
            p_inizio(3, ins_scroll)
        End If
    End Sub

    ' Whether a list of indices holds n.
    Private Function ins_contiene(lista, n) As Boolean
        For Each v In lista
            If v = n Then Return True
        Next
        Return False
    End Function
End Module
