Module GameHelpers
    ' The last action, as MainForm's handlers store it (MainForm.registra): 12 the kind ("inizio",
    ' "ok", "c", "im", "f", "t"), 14 the pointer action, 9 the control (an index into its array, or
    ' its index in MainForm.Controls), 8 the mouse button, 10 and 11 the pointer on the form,
    ' 16 the key typed.
    Public azione(19) As Object

    ' How many controls of each array the builders have handed out since the last scarica_es: a
    ' builder appends after the controls that the screen's earlier builders took.
    Private usati As New Dictionary(Of Object, Integer)

    ''' <summary>
    ''' Gives back what the last action stored in the position flagged True; with no flag, its kind.
    ''' </summary>
    Function memorizza(Optional p1 As Object = Nothing, Optional p2 As Object = Nothing, Optional p3 As Object = Nothing,
                       Optional p4 As Object = Nothing, Optional p5 As Object = Nothing, Optional p6 As Object = Nothing,
                       Optional p7 As Object = Nothing, Optional p8 As Object = Nothing, Optional uno_tre As Object = Nothing,
                       Optional p10 As Object = Nothing, Optional p11 As Object = Nothing, Optional uno_uno As Object = Nothing,
                       Optional p13 As Object = Nothing, Optional uno_due As Object = Nothing, Optional p15 As Object = Nothing,
                       Optional p16 As Object = Nothing, Optional p17 As Object = Nothing, Optional p18 As Object = Nothing,
                       Optional p19 As Object = Nothing) As Object
        Dim flag() As Object = {p1, p2, p3, p4, p5, p6, p7, p8, uno_tre, p10, p11, uno_uno, p13, uno_due, p15, p16, p17, p18, p19}
        For i = 0 To 18
            If flag(i) IsNot Nothing AndAlso flag(i) = True Then Return azione(i + 1)
        Next
        Return azione(12)
    End Function

    ''' <summary>
    ''' The next free control of a shared array for a builder, counting from 1.
    ''' </summary>
    Function prossimo(arr As Object) As Integer
        Dim n As Integer
        usati.TryGetValue(arr, n)
        usati(arr) = n + 1
        Return n + 1
    End Function

    ''' <summary>
    ''' Element i of a builder's argument: an array gives its i-th entry, or its last when it is
    ''' shorter; a single value stands for every item.
    ''' </summary>
    Function elem(v As Object, i As Integer) As Object
        If TypeOf v Is Array Then
            If UBound(v) < 0 Then Return Nothing
            Return v(Math.Min(i, UBound(v)))
        End If
        Return v
    End Function

    ''' <summary>
    ''' Places control c as item i of a builder: heights and tops scale by rsh, widths and lefts by rs;
    ''' the control is shown above the ones placed before it.
    ''' </summary>
    Sub colloca(c As Control, i As Integer, alt As Object, larg As Object, posx As Object, posy As Object)
        c.Height = elem(alt, i) * rsh
        c.Width = elem(larg, i) * rs
        c.Left = elem(posx, i) * rs
        c.Top = elem(posy, i) * rsh
        c.Enabled = True
        c.Visible = True
        c.BringToFront()
    End Sub

    ''' <summary>
    ''' Positions of nrows x ncols items laid out row by row from x, one step apart (base units).
    ''' </summary>
    Function calc_posx(x As Object, passo As Object, nrighe As Integer, Optional ncol As Integer = 1) As Object
        Dim p(nrighe * ncol - 1) As Integer
        For i = 0 To UBound(p)
            p(i) = x + passo * (i Mod ncol)
        Next
        Return p
    End Function

    Function calc_posy(y As Object, passo As Object, nrighe As Integer, Optional ncol As Integer = 1) As Object
        Dim p(nrighe * ncol - 1) As Integer
        For i = 0 To UBound(p)
            p(i) = y + passo * (i \ ncol)
        Next
        Return p
    End Function

    ''' <summary>
    ''' Clears the item's controls before the next is drawn: every shared control is hidden and
    ''' emptied, and the builders start again from index 1.
    ''' </summary>
    Sub scarica_es()
        For Each arr As Array In {ct, lt, l1_t, l2_t, l3_t, op_t, lin_t, tt, t1_t, t2_t, t3_t, t4_t, t5_t, t6_t, t7_t, t8_t,
                                  pt, p1_t, p2_t, p3_t, sch_ar, elliss_t, pat, st, s1_t}
            For Each c As Control In arr
                If c Is Nothing Then Continue For
                c.Visible = False
                c.Enabled = True
                c.Tag = Nothing
                c.Text = ""
                If TypeOf c Is PictureBox Then CType(c, PictureBox).Image = Nothing
            Next
        Next
        usati.Clear()
        MainForm.curs.Visible = False
        MainForm.p.Visible = False
    End Sub

    ''' <summary>
    ''' Clears everything when a screen is left: the item's controls and the standard screen.
    ''' </summary>
    Sub scarica_tutto()
        scarica_es()
        For Each c As Control In {MainForm.inizio, MainForm.rit, MainForm.ok, MainForm.Button2, MainForm.punti, MainForm.esatt,
                                  MainForm.val, MainForm.esercit, MainForm.conta_es, MainForm.spieg, MainForm.t_spieg,
                                  MainForm.porta_cons, MainForm.rtb}
            c.Visible = False
            c.Text = ""
        Next
        MainForm.temporizz2.Enabled = False
        Array.Clear(azione, 0, azione.Length)
    End Sub

    ''' <summary>
    ''' A right answer: "Exact" is shown until temporizz2 clears it.
    ''' </summary>
    Sub esatto()
        MainForm.esatt.Text = "Exact"
        MainForm.esatt.Visible = True
        MainForm.temporizz2.Enabled = True
    End Sub

    ''' <summary>
    ''' A wrong answer costs a point and shows "Wrong" until temporizz2 clears it.
    ''' </summary>
    Sub errore()
        If MainForm.punti.Text > 0 Then MainForm.punti.Text = MainForm.punti.Text - 1
        MainForm.esatt.Text = "Wrong"
        MainForm.esatt.Visible = True
        MainForm.temporizz2.Enabled = True
    End Sub

    ''' <summary>
    ''' Ends the item: on to the next item of the exercise (its screen stays, for the next item to build
    ''' on), or to the next exercise, on a cleared screen, its problem text (rtb) hidden too; the lesson
    ''' builds it at once, as on a click of "Start" (whether the item was ended by "Continue" or Enter).
    ''' </summary>
    Sub fine()
        ne += 1
        If ne > eserc(esercx) Then
            esercx += 1
            ne = 1
            scarica_es()
            MainForm.rtb.Visible = False
        End If
        sotto_es = 1
        sotto_sotto_es = 1
        MainForm.inizio.Text = "Start"
        If esercx > ult_eserc Then Exit Sub
        Array.Clear(azione, 0, azione.Length)
        azione(12) = "inizio"
        entrata.ritorno()
    End Sub

    ''' <summary>
    ''' Positions of nrows x ncols items laid out column by column from x, one step apart (base
    ''' units): each column holds nrows items, so with step 0 down the column the pieces of one kind
    ''' lie in a pile.
    ''' </summary>
    Function calc2_posx(x As Object, passo As Object, nrighe As Integer, Optional ncol As Integer = 1) As Object
        Dim p(nrighe * ncol - 1) As Integer
        For i = 0 To UBound(p)
            p(i) = x + passo * (i \ nrighe)
        Next
        Return p
    End Function

    Function calc2_posy(y As Object, passo As Object, nrighe As Integer, Optional ncol As Integer = 1) As Object
        Dim p(nrighe * ncol - 1) As Integer
        For i = 0 To UBound(p)
            p(i) = y + passo * (i Mod nrighe)
        Next
        Return p
    End Function

    ''' <summary>
    ''' Positions of nrows x ncols items laid out row by row from the bottom: the first row at y, each
    ''' next one a step higher, and across each row from x, one step apart (base units).
    ''' </summary>
    Function calc3_posx(x As Object, passo As Object, nrighe As Integer, Optional ncol As Integer = 1) As Object
        Dim p(nrighe * ncol - 1) As Integer
        For i = 0 To UBound(p)
            p(i) = x + passo * (i Mod ncol)
        Next
        Return p
    End Function

    Function calc3_posy(y As Object, passo As Object, nrighe As Integer, Optional ncol As Integer = 1) As Object
        Dim p(nrighe * ncol - 1) As Integer
        For i = 0 To UBound(p)
            p(i) = y - passo * (i \ ncol)
        Next
        Return p
    End Function
End Module
