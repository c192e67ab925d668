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
End Module
