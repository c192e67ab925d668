Partial Module attiva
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
