' Runs the screen flow of a practice session on MainForm. prep_intervento works out each
' exercise's index range and calls p_schermo, which places the controls and resets them. p_inizio
' updates the main button and prompt after each step and saves the score once the last exercise
' ends. The last two routines build answer buttons and a keypad panel through the prep_cb, prep_tx
' and prep_la helpers. Every size and position is scaled by the shared factors rs (horizontal) and
' rsh (vertical), and progress lives in module-level globals such as eserc, esercx, ne and
' n_intervento.
Imports System.IO

Module ExercisePresenter

    ''' <summary>
    ''' Picks the button caption from progress: Continue while ne is below the count eserc(esercx),
    ''' Proceed when it matches, and End, with the button hidden, when that happens on exercise
    ''' ult_eserc. For example, with eserc(esercx)=5 the caption stays Continue until ne reaches 5.
    ''' </summary>
    Sub p_inizio(es, scroll)

        MainForm.esatt.Text = "Exact"
        MainForm.esatt.Visible = True

        MainForm.temporizz2.Enabled = True
        MainForm.inizio.Enabled = True

        MainForm.inizio.Text = "Continue"

        If ne = eserc(esercx) Then
            MainForm.inizio.Text = "Proceed"
            If esercx = ult_eserc Then
                MainForm.inizio.Text = "End"
                MainForm.inizio.Visible = False

            End If
        End If

        Dim msg As String = ""

        If MainForm.inizio.Text = "Continue" Then msg = vbLf + "       Press the 'Continue' button."
        If MainForm.inizio.Text = "Proceed" Then msg = vbLf + "The exercise is finished, press the 'Proceed' button."

        If MainForm.inizio.Text = "End" Then
            msg = "The practice session is finished, press the 'Return' button."
            modo_reg = False
            MainForm.t_spieg.Text = ""

            Dim fileName As String = "voti.txt"
            If File.Exists(fileName) Then
                Dim linee() As String
                linee = File.ReadAllLines(fileName)
                ' The existing file must hold at least 60 lines for this copy to fill pagella2.
                For a = 0 To 59
                    pagella2(a) = linee(a)
                Next

            End If
            pagella2(n_intervento - 1) = MainForm.punti.Text
            File.WriteAllLines(fileName, pagella2)

        End If

        ' The prompt is scrolled into the console only when asked, but the block below always
        ' sends the end message to p_cons2 whatever scroll is.
        If scroll = True Then p_cons2(msg, 2)

        ' Focus goes to the button only while it is still shown.
        If MainForm.inizio.Text <> "End" Then MainForm.inizio.Focus()

        If MainForm.inizio.Text = "End" Then
            p_cons2(msg, 2)
            MainForm.spieg.Text = ""

        End If

        sotto_es = es

    End Sub

    ''' <summary>
    ''' Lays exercises out back to back, starting from exercise 12. For each exercise, iniz(b) is 1
    ''' plus the counts of all higher-numbered exercises, and fin(b) is iniz(b) plus its count minus
    ''' 1. With eserc(12)=3, eserc(11)=2 and the rest 0, exercise 12 gets 1..3 and exercise 11 gets
    ''' 4..5. An exercise with count 0 gets fin = iniz - 1, an empty range.
    ''' </summary>
    Sub prep_intervento()

        numi = 0
        For b = 1 To 12
            iniz(b) = 1
            For a = b + 1 To 12
                iniz(b) = iniz(b) + eserc(a)
            Next a
            fin(b) = iniz(b) + eserc(b) - 1
            ' numi ends as the total number of items across all 12 exercises.
            numi = numi + eserc(b)
        Next b

        num = numi

        Call p_schermo()

        MainForm.conta_es.Text = ult_eserc
        ' Every session starts with a score of 100.
        MainForm.punti.Text = 100
        MainForm.esercit.Text = n_intervento

    End Sub


    ''' <summary>
    ''' Places and resets the session controls. The buttons and counters sit in a right-hand column
    ''' from x 560 to 800 at heights 540 and 570, with the explanation panel above them and the
    ''' console strip at the top left. Resetting inizio to Start is what lets p_inizio's caption
    ''' logic start again.
    ''' </summary>
    Public Sub p_schermo()

        With MainForm.rit
            .Height = 30 * rsh
            .Width = 80 * rs
            .Left = 720 * rs
            .Top = 570 * rsh

            .Font = New Font("arial", 12 * rsh, FontStyle.Bold)
            .Text = "Return"
            .Visible = True
            .Enabled = True
        End With

        With MainForm.punti
            .Height = 30 * rsh
            .Width = 50 * rs
            .Left = 670 * rs
            .Top = 570 * rsh

            .Font = New Font("arial", 14 * rsh, FontStyle.Bold)
            .Text = 100
            .Visible = True
            .Enabled = True
        End With

        With MainForm.inizio
            .Height = 30 * rsh
            .Width = 110 * rs
            .Left = 560 * rs
            .Top = 570 * rsh

            .Font = New Font("arial", 9 * rsh, FontStyle.Bold)
            .Text = "Start"
            .Visible = True
            .Enabled = True
        End With


        With MainForm.esatt
            .Height = 30 * rsh
            .Width = 110 * rs
            .Left = 560 * rs
            .Top = 540 * rsh

            .Font = New Font("arial", 12 * rsh, FontStyle.Bold)

            .Visible = True
            .Enabled = True
        End With

        With MainForm.val
            .Height = 30 * rsh
            .Width = 50 * rs
            .Left = 670 * rs
            .Top = 540 * rsh

            .Font = New Font("arial", 12 * rsh, FontStyle.Bold)
            .Text = ""
            .Visible = True
            .Enabled = True
        End With
        With MainForm.esercit
            .Height = 30 * rsh
            .Width = 40 * rs
            .Left = 720 * rs
            .Top = 540 * rsh

            .Font = New Font("arial", 14 * rsh, FontStyle.Bold)
            .Text = n_intervento
            .Visible = True
            .Enabled = True
        End With
        With MainForm.conta_es
            .Height = 30 * rsh
            .Width = 40 * rs
            .Left = 760 * rs
            .Top = 540 * rsh

            .Font = New Font("arial", 14 * rsh, FontStyle.Bold)
            .Text = ult_eserc
            .Visible = True
            .Enabled = True
        End With

        With MainForm.spieg
            .Height = 30 * rsh
            .Width = 240 * rs
            .Left = 560 * rs
            .Top = 0 * rsh

            .Font = New Font("arial", 18 * rsh, FontStyle.Bold)
            .Text = "Explanations"
            .Visible = True
            .Enabled = True
        End With

        With MainForm.t_spieg
            .Height = 510 * rsh
            .Width = 240 * rs
            .Left = 560 * rs
            .Top = 30 * rsh

            .Font = New Font("arial", 8 * rsh, FontStyle.Bold)
            .Text = spieg_iniz

            .Visible = True
            .Enabled = True
        End With

        With MainForm.porta_cons
            .Height = 50 * rsh
            .Width = 560 * rs
            .Left = 0 * rs
            .Top = 0 * rsh

            .Font = New Font("arial", 18 * rsh, FontStyle.Bold)
            .Text = "Press the 'Start' button to begin"
            .BackColor = Color.DarkGray

            .BorderStyle = BorderStyle.FixedSingle

            .Visible = True
            .Enabled = True
        End With

        With MainForm.ok
            .Height = 40 * rsh
            .Width = 40 * rs
            .Left = 540 * rs
            .Top = 660 * rsh

            .Font = New Font("arial", 16 * rsh, FontStyle.Bold)
            .Text = "ok"
            .Enabled = True
            .Visible = True

        End With

    End Sub

    Sub p_risposta_c_6(x, y, larg, alt, car, dati)


        Dim fonts = {New Font("arial", car * rsh, FontStyle.Bold)}

        ' The parameters are ByVal Object, so wrapping the scalars as one-element arrays changes
        ' only the local copies that p_c receives.
        larg = {larg}
        alt = {alt}

        Dim posx, posy

        ' The item count is UBound(dati)+1, so every entry in dati gets its own position.
        posx = calc_posx(x, 0, UBound(dati) + 1, 1)
        posy = calc_posy(y, alt(0), UBound(dati) + 1, 1)

        Dim col_sfondo = {Color.DarkGray}


        prep_cb.p_c(alt, larg, dati, posx, posy, col_sfondo, fonts)
    End Sub
    ''' <summary>
    ''' Builds the panel in three passes. First come ten text fields from dati, then three labels,
    ''' and last a row of ten digit buttons 0 to 9.
    ''' </summary>
    Public Sub p_calc_vel(dati, larg)

        Dim colore = {Color.Black}
        Dim fonts As Object = {New Font("Arial", 18 * rsh, FontStyle.Bold)}


        larg = {larg}

        Dim dimx = {34}

        Dim posx = calc_posx(300, 68, 10, 1)
        Dim posy = calc_posy(100, 45, 10, 1)
        Dim col_testo = {Color.Yellow}

        prep_tx.p_t(dimx, larg, dati, posx, posy, col_testo, colore, fonts)


        ' The three labels use fixed coordinates and per-label fonts and border colours instead of
        ' calc_posx/calc_posy. Only the third label, the 0.0 timer readout, has a white border.
        dimx = {20, 20, 40}
        larg = {100, 100, 100}
        Dim posxl = {180, 70, 70}
        Dim posyl = {100, 150, 170}

        dati = {"On‑screen keyboard", "Timer", "0.0"}


        fonts = {New Font("arial", 8 * rsh, FontStyle.Bold),
                New Font("arial", 10 * rsh, FontStyle.Bold),
                New Font("arial", 24 * rsh, FontStyle.Bold)}

        Dim riduz, bordo
        riduz = {2}
        bordo = {1}

        Dim col_bordo = {Color.DarkGray, Color.DarkGray, Color.White}
        colore = {Color.Black}

        prep_la.p_l2(dimx, larg, dati, posxl, posyl, fonts, riduz, bordo, col_bordo, colore)

        fonts = {New Font("arial", 18 * rsh, FontStyle.Bold)}

        larg = {100}
        dimx = {42}

        posx = calc_posx(180, 42, 10, 1)
        posy = calc_posy(120, 42, 10, 1)

        Dim col_sfondo = {Color.DarkGray}

        ' Reassigning dati here does not touch the caller's array, since it is passed ByVal.
        dati = {"0", "1", "2", "3", "4", "5", "6", "7", "8", "9"}

        prep_cb.p_c(dimx, larg, dati, posx, posy, col_sfondo, fonts)

    End Sub


End Module
