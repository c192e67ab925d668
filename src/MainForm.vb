''' <summary>
''' The program's one window. It holds the standard screen's controls; the carica_* loaders add the
''' shared control arrays at Load. Every action is stored through registra, which memorizza reads
''' back, and then entrata.ritorno lets the open screen answer it.
''' </summary>
Public Class MainForm
    Inherits Form

    Friend WithEvents inizio, rit, ok As New Button
    Friend Button2 As New Button
    Friend punti, val, esercit, conta_es, spieg, porta_cons As New Label
    Friend WithEvents esatt As New Label
    Friend t_spieg As New TextBox With {.Multiline = True, .ReadOnly = True, .ScrollBars = ScrollBars.Vertical}
    Friend rtb As New RichTextBox With {.ReadOnly = True}
    Friend rtbm As New RichTextBox
    Friend curs As New PictureBox With {.BackColor = Color.Red, .Size = New Size(4, 30)}
    Friend p As New PictureBox
    Friend WithEvents temporizz2 As New Timer With {.Interval = 1500}

    Public Sub New()
        Text = "Math exercises"
        BackColor = Color.LightSteelBlue
        ' No border or title bar: maximized by the screens, the client area is the whole screen the layout scales to.
        FormBorderStyle = FormBorderStyle.None
        KeyPreview = True
        For Each c As Control In {inizio, rit, ok, Button2, punti, esatt, val, esercit, conta_es, spieg, porta_cons, t_spieg, rtb, rtbm, curs, p}
            c.Visible = False
            Controls.Add(c)
        Next
        AcceptButton = ok
    End Sub

    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        entrata.partenza()
    End Sub

    ''' <summary>
    ''' Stores one action in the positions memorizza reads, then hands it to the open screen.
    ''' </summary>
    Friend Sub registra(tipo As Object, Optional ogg As Object = Nothing, Optional evento As Object = Nothing,
                        Optional tasto As Object = Nothing, Optional chiave As Object = Nothing, Optional punto As Object = Nothing)
        Array.Clear(azione, 0, azione.Length)
        azione(12) = tipo
        azione(9) = ogg
        azione(14) = evento
        azione(8) = tasto
        azione(16) = chiave
        If punto IsNot Nothing Then
            azione(10) = punto.X
            azione(11) = punto.Y
        End If
        entrata.ritorno()
    End Sub

    Private Sub inizio_Click(sender As Object, e As EventArgs) Handles inizio.Click
        registra("inizio")
    End Sub

    Private Sub ok_Click(sender As Object, e As EventArgs) Handles ok.Click
        registra("ok", indice(ActiveControl))
    End Sub

    ' The index of a text box in its array (tt, t1_t ... t8_t), or 0.
    Private Function indice(c As Control) As Integer
        For Each arr As Array In {tt, t1_t, t2_t, t3_t, t4_t, t5_t, t6_t, t7_t, t8_t}
            Dim i As Integer = Array.IndexOf(arr, c)
            If i > 0 Then Return i
        Next
        Return 0
    End Function

    ' Return: from a lesson to the lesson menu, from the other screens to the start screen.
    Private Sub rit_Click(sender As Object, e As EventArgs) Handles rit.Click
        n_intervento = If(n_intervento > 0, 0, -1)
        scarica_tutto()
        entrata.comincia()
    End Sub

    ' The colour of esatt follows its word: green for "Exact", salmon for "Wrong", the form's own when empty.
    Private Sub esatt_TextChanged(sender As Object, e As EventArgs) Handles esatt.TextChanged
        esatt.BackColor = If(esatt.Text = "Exact", Color.LightGreen, If(esatt.Text = "Wrong", Color.Salmon, BackColor))
    End Sub

    Private Sub temporizz2_Tick(sender As Object, e As EventArgs) Handles temporizz2.Tick
        esatt.Visible = False
        temporizz2.Enabled = False
    End Sub

    ' A key typed anywhere: the control that has the focus, and the character. Enter belongs to ok.
    Private Sub MainForm_KeyPress(sender As Object, e As KeyPressEventArgs) Handles MyBase.KeyPress
        If e.KeyChar = vbCr Then Exit Sub
        registra("t", indice(ActiveControl), "keypress", Nothing, CStr(e.KeyChar))
    End Sub

    ' Enter as on Windows, where it never gets this far: it presses the focused button ("Press 'Enter'
    ' or the 'Continue' button"), and from a text box it presses ok. Mono hands it to the button or
    ' to the multiline box, which drop it.
    Private Sub MainForm_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode <> Keys.Enter Then Exit Sub
        If TypeOf ActiveControl Is Button Then
            CType(ActiveControl, Button).PerformClick()
        ElseIf TypeOf ActiveControl Is TextBox AndAlso Not CType(ActiveControl, TextBox).AcceptsReturn Then
            ok.PerformClick()
        Else
            Exit Sub
        End If
        e.SuppressKeyPress = True
    End Sub

    ' The loaders join these to the buttons of ct and the pictures of pt.
    Friend Sub ct_MouseDown(sender As Object, e As MouseEventArgs)
        registra("c", Array.IndexOf(ct, sender), "mousedown", e.Button)
    End Sub

    ' Where the last press on a picture was, and whether the pointer has left the drag rectangle
    ' around it since. A picture's pointer moves and release are stored only in a drag: the pointer
    ' passing over pictures, or a click (its release where it was pressed), is no action beyond the
    ' press (lessons 44 and 51 refuse every other action while they wait for a click on a bead).
    Private pt_premuto As Point
    Private pt_trascina As Boolean

    Friend Sub pt_MouseDown(sender As Object, e As MouseEventArgs)
        pt_premuto = PointToClient(Cursor.Position)
        pt_trascina = False
        registra("im", Array.IndexOf(pt, sender), "mousedown", e.Button, Nothing, pt_premuto)
    End Sub

    Friend Sub pt_MouseMove(sender As Object, e As MouseEventArgs)
        If e.Button = MouseButtons.None OrElse Not trascinamento() Then Exit Sub
        registra("im", Array.IndexOf(pt, sender), "mousemove", e.Button, Nothing, PointToClient(Cursor.Position))
    End Sub

    Friend Sub pt_MouseUp(sender As Object, e As MouseEventArgs)
        If Not trascinamento() Then Exit Sub
        registra("im", Array.IndexOf(pt, sender), "mouseup", e.Button, Nothing, PointToClient(Cursor.Position))
    End Sub

    ' Whether the press on a picture has become a drag: the pointer is, or has been, out of the
    ' system's drag rectangle around the press.
    Private Function trascinamento() As Boolean
        Dim d = SystemInformation.DragSize
        If Not pt_trascina Then pt_trascina = Not New Rectangle(pt_premuto.X - d.Width \ 2, pt_premuto.Y - d.Height \ 2, d.Width, d.Height).Contains(PointToClient(Cursor.Position))
        Return pt_trascina
    End Function

    Friend Sub pt_DoubleClick(sender As Object, e As EventArgs)
        registra("im", Array.IndexOf(pt, sender), "dblclick", MouseButtons.Left, Nothing, PointToClient(Cursor.Position))
    End Sub

    ' Labels that lessons tag "marcato" (strips and boards): the pointer moving over them, a
    ' button held or not, and a double click. The label stored is the one under the pointer, since the
    ' one first pressed keeps the mouse while a button is held; and the lessons disable these labels,
    ' so that over them the moves and double clicks reach the form itself, which hands them on here.
    Friend Sub f_MouseMove(sender As Object, e As MouseEventArgs)
        Dim sotto As Control = marcato_sotto(sender, e)
        If sotto IsNot Nothing Then registra("f", Controls.GetChildIndex(sotto), "mousemove", e.Button)
    End Sub

    Friend Sub f_DoubleClick(sender As Object, e As EventArgs)
        Dim sotto As Control = marcato_sotto(sender, e)
        If sotto IsNot Nothing Then registra("f", Controls.GetChildIndex(sotto), "dblclick", MouseButtons.Left)
    End Sub

    Private Sub MainForm_MouseMove(sender As Object, e As MouseEventArgs) Handles MyBase.MouseMove
        f_MouseMove(sender, e)
    End Sub

    Private Sub MainForm_DoubleClick(sender As Object, e As EventArgs) Handles MyBase.DoubleClick
        f_DoubleClick(sender, e)
    End Sub

    ' The label tagged "marcato" at the event's point (or, with no point, the cursor's), or Nothing.
    Private Function marcato_sotto(sender As Control, e As EventArgs) As Control
        Dim punto As Point = PointToClient(Cursor.Position)
        If TypeOf e Is MouseEventArgs Then punto = PointToClient(sender.PointToScreen(CType(e, MouseEventArgs).Location))
        Dim sotto As Control = GetChildAtPoint(punto, GetChildAtPointSkip.Invisible)
        If sotto IsNot Nothing AndAlso sotto.Tag = "marcato" Then Return sotto
        If sender IsNot Me AndAlso sender.Tag = "marcato" AndAlso sender.Bounds.Contains(punto) Then Return sender
        Return Nothing
    End Function

    ' Labels of l2_t: a press reaches the screen as kind "l2", 9th = index in l2_t, 14th "mousedown",
    ' 8th the button, 10th/11th the pointer in form client coordinates. Labels that the join builders
    ' tag "ass" also report the pointer moving with the left button held and its release, so that a
    ' card can be dragged next to its partner.
    Friend Sub l2_MouseDown(sender As Object, e As MouseEventArgs)
        registra("l2", Array.IndexOf(l2_t, sender), "mousedown", e.Button, Nothing, punto_l2(sender, e))
    End Sub

    Friend Sub l2_MouseMove(sender As Object, e As MouseEventArgs)
        If sender.Tag = "ass" AndAlso e.Button = MouseButtons.Left Then
            registra("l2", Array.IndexOf(l2_t, sender), "mousemove", e.Button, Nothing, punto_l2(sender, e))
        End If
    End Sub

    Friend Sub l2_MouseUp(sender As Object, e As MouseEventArgs)
        If sender.Tag = "ass" Then registra("l2", Array.IndexOf(l2_t, sender), "mouseup", e.Button, Nothing, punto_l2(sender, e))
    End Sub

    ' The pointer of a label's mouse event in the form's client coordinates.
    Private Function punto_l2(sender As Control, e As MouseEventArgs) As Point
        Return PointToClient(sender.PointToScreen(e.Location))
    End Function

    ' A press on the form itself (the lessons' disabled cells pass theirs to it) leaves the focus
    ' where it was, as on Windows: Mono would move it to the form's first control that can take it
    ' (Return, while Start is disabled), and the Enter that ends a colouring would press Return.
    Private Sub MainForm_fuoco(sender As Object, e As EventArgs) Handles MyBase.Load
        SetStyle(ControlStyles.Selectable, False)
    End Sub

    ' The labels of l1_t (sentences moved into a flowchart, blocks clicked): kind "l1", 9th = index in
    ' l1_t, 14th "mousedown"/"mousemove"/"mouseup", 8th button, 10th/11th pointer X/Y in form client
    ' coordinates, as for the pictures of pt. carica_l1_t joins them. Only the items whose checker
    ' takes the labels (attiva.att_spost_l1, att_risp.att_risposte_l1) read them; on any other item
    ' a label is only writing, and a press on it goes to the picture of pt under the pointer, if
    ' any (a child's name written over the first box of its row): the label's moves and release
    ' then follow that picture too.
    Private l1_sotto As Control

    Friend Sub l1_MouseDown(sender As Object, e As MouseEventArgs)
        l1_sotto = Nothing
        If attiva.voce_l1 <> attiva.voce_attuale() Then l1_sotto = pt_sotto()
        If l1_sotto IsNot Nothing Then
            pt_MouseDown(l1_sotto, e)
        Else
            registra("l1", Array.IndexOf(l1_t, sender), "mousedown", e.Button, Nothing, PointToClient(Cursor.Position))
        End If
    End Sub

    Friend Sub l1_MouseMove(sender As Object, e As MouseEventArgs)
        If l1_sotto IsNot Nothing Then
            pt_MouseMove(l1_sotto, e)
        Else
            registra("l1", Array.IndexOf(l1_t, sender), "mousemove", e.Button, Nothing, PointToClient(Cursor.Position))
        End If
    End Sub

    Friend Sub l1_MouseUp(sender As Object, e As MouseEventArgs)
        If l1_sotto IsNot Nothing Then
            pt_MouseUp(l1_sotto, e)
            l1_sotto = Nothing
        Else
            registra("l1", Array.IndexOf(l1_t, sender), "mouseup", e.Button, Nothing, PointToClient(Cursor.Position))
        End If
    End Sub

    ' A press on a disabled picture (a card's cover, which the lesson disables once it shows it)
    ' reaches the form: it goes to the enabled picture of pt under the pointer, the card beneath,
    ' as if pressed on it.
    Private Sub coperta_MouseDown(sender As Object, e As MouseEventArgs) Handles MyBase.MouseDown
        Dim c As Control = pt_sotto()
        If c IsNot Nothing Then pt_MouseDown(c, e)
    End Sub

    ' The shown, enabled picture of pt under the pointer, the one on top; or Nothing.
    Private Function pt_sotto() As Control
        Dim punto = PointToClient(Cursor.Position)
        For Each c As Control In Controls
            If c.Visible AndAlso c.Enabled AndAlso c.Bounds.Contains(punto) AndAlso Array.IndexOf(pt, c) > 0 Then Return c
        Next
        Return Nothing
    End Function
End Class
