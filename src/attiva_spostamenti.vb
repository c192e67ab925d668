Partial Module attiva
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
End Module
