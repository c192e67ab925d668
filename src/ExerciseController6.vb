''' <summary>
''' Runs a card-drawing probability lesson made of exercise routines, each a state machine driven by
''' the shared globals ne and sotto_es and by the event values read back from memorizza. prep_int
''' sets the starting state. inizio then either builds the screen or restarts. ritorno shows how
''' many exercises remain and calls the routine for the current esercx. In the first two routines
''' the learner shuffles, turns a card and records it, repeating this for 24 trials. Each recorded
''' king or jester colours a box, and mv/mw/mx or m_y/mz/na hold the turn and trial state between
''' events. In the ne = 2 stage, those same routines count the coloured boxes to get the expected
''' answers, while the third and fourth routines are multiple-choice quizzes checked against fixed
''' answer indexes.
''' </summary>
Module ExerciseController6

    ''' <summary>
    ''' mv and mw are cleared after every Record and Shuffle. mx counts recorded trials and ends the
    ''' stage at 24.
    ''' </summary>
    Private mv, mw, mx As Integer 'v = numero prima trovato; w = numero di carte girate e visualizzate in una sessione di scoperta; x = numero di prove
    ''' <summary>
    ''' m_y, mz and na are used only by esercizio02, so the two trial exercises keep separate counts.
    ''' </summary>
    Private m_y, mz, na As Integer 'a ripetizione di quanto sopra

    ''' <summary>
    ''' Two-card trial exercise: ne = 1 runs the shuffle/turn/record loop over three sotto_es
    ''' stages, and ne = 2 asks how often each card came up, using the boxes coloured during ne = 1
    ''' as the expected answers.
    ''' </summary>
    Private Sub esercizio01()
        If ne = 1 Then
            If sotto_es = 1 Then
                ' The setup below runs only when the value read from memorizza equals "inizio";
                ' any other event on this pass leaves sotto_es at 1 and builds nothing.
                Dim ch0 = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True)
                If ch0 = "inizio" Then
                    ' PREP
                    ' testo--------------------------------
                    Dim ccc1 = "These cards represent characters from the castle: the king and " &
                               "the jester. Now turn and shuffle the two cards by clicking the 'Shuffle' button."
                    Dim ccc2 = ""
                    p_cons8(ccc1, 120, 12, 12, 9, True, ccc2, 0)
                    'carte+++++++++++++++++++++++++++++++++++++++
                    Dim pos_ini_x As Object = 70
                    Dim pos_ini_y As Object = 310
                    Dim rapp_schema = 1.5
                    Dim col = 2
                    Dim riga = 1
                    Dim grand_x = 170
                    Dim grand_y = 400
                    ' Picture 1 gets card 292 and picture 2 gets card 291; the Record handler
                    ' below sends a first turn of picture 2 to the red boxes 1–20 and of picture 1
                    ' to the magenta boxes 21–40.
                    Dim nomi_carte() As Integer = {292, 291}
                    p_carte(pos_ini_x, pos_ini_y, rapp_schema, col, riga, grand_x, grand_y, nomi_carte)
                    'pulsanti++++++++++++++++++++++++++++++++++++
                    Dim fnt() As Font = {New Font("arial", 12 * rsh, FontStyle.Bold)} 'solo 1 font
                    Dim largh() As Integer = {120}
                    Dim alt() As Integer = {25}
                    pos_ini_x = calc_posx(380, 70, 2, 1)
                    pos_ini_y = calc_posy(160, 40, 2, 1)
                    Dim col_fondo() As Color = {Color.DarkGray}
                    ' The handlers below tell the buttons apart by index, treating ct(1) and event
                    ' index 1 as Shuffle and ct(2) and index 2 as Record, which matches this label
                    ' order.
                    Dim ccc() As String = {"Shuffle", "Record"}
                    p_c(alt, largh, ccc, pos_ini_x, pos_ini_y, col_fondo, fnt)
                    'labels++++++++++++++++box carte grigi+++++++
                    alt = {25}
                    largh = {25}
                    ' Forty empty boxes form the tally: 1–20 are filled red one at a time and
                    ' 21–40 magenta, and ne = 2 later counts them by colour.
                    ccc = {"", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", ""}
                    pos_ini_x = calc_posx(70, 24, 2, 20)
                    pos_ini_y = calc_posy(330, 24, 2, 20)
                    fnt = {New Font("arial", 12 * rsh, FontStyle.Bold)} 'solo 1 font
                    Dim spess_bordo() As Integer = {1}
                    Dim lat_dx() As Integer = {1}
                    Dim col_ld() As Color = {Color.Yellow}
                    Dim col_fondo1() As Color = {Color.Transparent}
                    p_l1_11(alt, largh, ccc, pos_ini_x, pos_ini_y, fnt, spess_bordo, lat_dx, col_ld, col_fondo1)

                    alt = {25}
                    largh = {70, 70, 70, 40}
                    ' The last label starts at "0"; the trial count is later written through
                    ' l1_t(44), and every prompt in stage 2 is shown only while that text is still
                    ' 0, that is, before the first Record.
                    ccc = {"King ", "Jester ", "Test N°", "0"}
                    pos_ini_x = {1, 1, 380, 450}
                    pos_ini_y = {330, 354, 260, 260}
                    fnt = {New Font("arial", 10 * rsh, FontStyle.Bold)} 'solo 1 font
                    spess_bordo = {1, 1, 1, 2}
                    lat_dx = {1}
                    col_ld = {Color.Black}
                    col_fondo1 = {Color.Transparent}
                    p_l1_11(alt, largh, ccc, pos_ini_x, pos_ini_y, fnt, spess_bordo, lat_dx, col_ld, col_fondo1)

                    'reset
                    mv = 0 'v = numero prima trovato; w = numero di carte girate e visualizzate in una sessione di scoperta
                    mw = 0
                    mx = 0
                    ' Record starts disabled, so a card must be turned after a shuffle before a
                    ' trial can be recorded.
                    ct(2).Enabled = False
                    MainForm.inizio.Text = ""
                    MainForm.inizio.Enabled = False

                    ' Moving to stage 2 makes later passes handle button and card events instead
                    ' of rebuilding the screen.
                    sotto_es = 2
                End If

            ElseIf sotto_es = 2 Then
                Dim ch0 = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True)
                Dim ch1 = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True)
                ' ch0 tells a button ("c") from a picture ("im"), ch1 is the event name and ch2
                ' the index of the clicked item; only "mousedown" events are acted on.
                Dim ch2 = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                If ch0 = "c" Then
                    If ch1 = "mousedown" Then
                        ' Shuffle pressed.
                        If ch2 = 1 Then
                            Dim ccc5 = "These cards you see are the same ones as before, " &
                               "shuffled and dealt face down again. Turn one card of your choice by clicking on it."
                            If l1_t(44).text = 0 Then p_cons1(ccc5)
                            Dim lista() As Integer = {1, 2} 'carte con callback
                            For a = LBound(lista) To UBound(lista)
                                ' With lista = {1, 2}, UBound is 1, so a = 0 and a = 1 give pt(3)
                                ' and pt(4): the pictures after the two card pictures are shown,
                                ' made unclickable and raised over the cards.
                                pt(UBound(lista) + 1 + a + 1).Visible = True
                            Next a
                            For a = LBound(lista) To UBound(lista)
                                pt(UBound(lista) + 1 + a + 1).Enabled = False
                            Next a
                            For a = LBound(lista) To UBound(lista)
                                pt(UBound(lista) + 1 + a + 1).BringToFront()
                            Next a
                            mescola_carte(lista)
                            mv = 0
                            mw = 0
                            ' Shuffle stays disabled until Record is pressed, so each shuffle
                            ' yields exactly one recordable trial.
                            ct(1).Enabled = False
                        End If
                    End If
                End If
                If ch0 = "im" Then
                    If ch1 = "mousedown" Then
                        ' A click on either card picture; pt(ch2).BringToFront lifts the clicked
                        ' card above the pictures raised by Shuffle.
                        If ch2 >= 1 AndAlso ch2 <= 2 Then
                            Dim ccc5 = "Now record the card you turned by clicking the 'Record' button. If you " &
                                       "found the jester, a box corresponding to the jester will be colored; if " &
                                       "instead you found the king, a box corresponding to the king will be colored."
                            ' The prompt is shown only on the first turn of the first trial,
                            ' because mw is 0 only before the first click after a shuffle.
                            If l1_t(44).text = 0 And mw = 0 Then p_cons1(ccc5)
                            pt(ch2).BringToFront()
                            mw = mw + 1
                            ' Only the first card turned after a shuffle is kept in mv, so extra
                            ' clicks before Record do not change which card is recorded.
                            If mw = 1 Then mv = ch2 ' memorizzazione prima carta scoperta
                            ' A click made before any shuffle still counts in mw but cannot enable
                            ' Record, because Shuffle is still enabled then.
                            If ct(1).Enabled = False Then ct(2).Enabled = True

                        End If
                    End If
                End If
                If ch0 = "c" Then
                    If ch1 = "mousedown" Then
                        ' Record pressed; it is enabled only after a turn following a shuffle, so
                        ' mv is 1 or 2 here.
                        If ch2 = 2 Then
                            Dim ccc5 = "Now shuffle the cards again, choose a card of your choice and record the " &
                                "result. Continue this for 24 times to see which card appears more frequently (below the two grey buttons " &
                                "there is a message indicating the number of trials performed at any given moment; " &
                                "when you reach 24 the program will notify you)."
                            If l1_t(44).text = 0 Then p_cons1(ccc5)

                            'identifica quale delle 2 carte è stata girata prima e poi il riporta nel programma sotto
                            Dim ini, fin As Integer
                            Dim col As Color
                            ' mv picks the tally row: picture 2 goes to boxes 1–20 in red, picture
                            ' 1 to boxes 21–40 in magenta.
                            If mv = 2 Then
                                ini = 1
                                fin = 20
                                col = Color.Red 'box sotto la carta
                            End If
                            If mv = 1 Then
                                ini = 21
                                fin = 40
                                col = Color.Magenta 'box sotto la carta
                            End If

                            ' vv is untyped and starts as Nothing, which counts as zero in the
                            ' additions, so it ends as the number of boxes in the row already
                            ' coloured.
                            Dim vv
                            For a = ini To fin
                                If l1_t(a).BackColor = col Then vv = vv + 1
                            Next a
                            ' Boxes fill left to right: with ini = 1 and three red boxes already
                            ' set, vv = 3 and l1_t(4) is coloured next.
                            l1_t(ini + vv).BackColor = col

                            ' fine dell'identificazione+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
                            ct(2).Enabled = False
                            ct(1).Enabled = True


                            ' Every Record counts as one trial, and the new count is shown in the
                            ' counter label.
                            mx = mx + 1
                            l1_t(44).text = mx ' variabile personalizzata
                            mv = 0 'v = numero prima trovato; w = numero di carte girate e visualizzate in una sessione di scoperta
                            mw = 0

                            ' On the 24th trial control passes to ExercisePresenter.p_inizio;
                            ' stage 3 then closes the exercise when the next "inizio" arrives.
                            If mx = 24 Then
                                ExercisePresenter.p_inizio(3, True)
                            End If
                        End If
                    End If
                End If

            ElseIf sotto_es = 3 Then
                Dim ch0 = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True)
                If ch0 = "inizio" Then
                    ' fine runs only on the "inizio" value, so other events in stage 3 are
                    ' ignored.
                    fine()

                End If

            End If


        ElseIf ne = 2 Then
            ' Answer stage; it reads the box colours left by ne = 1, so those labels must still be
            ' in l1_t when this runs.
            If sotto_es = 1 Then
                Dim ch0 = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True)
                If ch0 = "inizio" Then

                    'TESTO+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
                    Dim ccc1 = "Answer the questions on the cards."
                    Dim ccc2 = spieg_scrivi_tab_mezzo_t_6
                    p_cons8(ccc1, 110, 12, 12, 9, True, ccc2, 2)
                    ' n1 and n2 are strings, so each + 1 converts to a number and back, leaving
                    ' the tally as digits. With no coloured box the tally stays "0".
                    Dim n1 As String = "0", n2 As String = "0" ' riempimento tabella
                    ' Example: if seven boxes in 1–20 are red, n1 goes "0" → "1" … → "7", and "7"
                    ' becomes the expected answer to the king question.
                    For a = 1 To 20 ' calcolo n. carte rosse in alto
                        If l1_t(a).BackColor = Color.Red Then n1 = n1 + 1
                    Next a
                    For a = 21 To 40 ' calcolo n. carte magenta in basso
                        If l1_t(a).BackColor = Color.Magenta Then n2 = n2 + 1
                    Next a
                    Dim ccc3(0) As Integer
                    ccc3 = {500}
                    Dim ccc4(0) As Integer
                    ccc4 = {30}
                    Dim ccc5 As Object
                    ccc5 = calc_posx(50, 68, 2, 1)
                    Dim ccc6 As Object
                    ccc6 = calc_posy(450, 38, 2, 1)
                    Dim ccc7() As Color = {Color.Yellow}
                    Dim ccc() As String = {"How many times did the king appear?  ..",
                           "How many times did the jester appear?  .."}
                    Dim ccc10() As Integer = {13}
                    ' Builds the two-question answer table the learner writes into.
                    p_t_7_bis(ccc4, ccc3, ccc5, ccc6, ccc, ccc10, ccc7)
                    ' The expected answers reuse ccc in the same order as the questions: the red
                    ' count (n1) answers the king question and the magenta count (n2) the jester
                    ' question.
                    ccc = {n1, n2}
                    Dim lista_testi() As Integer = {1, 2} ' quanti testi ci sono
                    ch0 = tt
                    Dim nomi() As String = {"", ""} 'callback
                    Dim sopras() As Integer = {2, 2} 'numero di celle sopra in cui cercare l'unico numero significativo, cioè quello del tipo 0,5 oppure 0.5
                    Dim pressapoco1 = True ' permette di trovare numeri poco significativi
                    ' ch0 is overwritten with tt before the call and passed as its third argument.
                    attiva_scrivi.att_scrivi_tab_mezzo_t_6(ccc, lista_testi, ch0, nomi, sopras, pressapoco1)
                End If
            ElseIf sotto_es > 1 Then
                ' Every later pass in this stage calls the same routine with no arguments.
                attiva_scrivi.att_scrivi_tab_mezzo_t_6()
            End If


        End If
    End Sub

    ''' <summary>
    ''' Six-card version of esercizio01. Only pictures 1 and 4 colour a box, and every Record still
    ''' counts a trial toward 24; these trials use m_y, mz and na.
    ''' </summary>
    Private Sub esercizio02()
        If ne = 1 Then
            If sotto_es = 1 Then
                Dim ch0 = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True)
                If ch0 = "inizio" Then
                    ' PREP
                    ' testo--------------------------------
                    Dim ccc1 = "These cards represent characters from the castle: the king, the queen, " &
                               "the soldier, the jester, the monk, and the bagpiper. Now turn and shuffle the six " &
                               "cards by clicking the 'Shuffle' button."
                    Dim ccc2 = ""
                    p_cons8(ccc1, 120, 12, 12, 9, True, ccc2, 0)
                    'carte+++++++++++++++++++++++++++++++++++++++
                    Dim pos_ini_x As Object = 5
                    Dim pos_ini_y As Object = 270
                    Dim rapp_schema = 1.2
                    Dim col = 3
                    Dim riga = 2
                    Dim grand_x = 110
                    Dim grand_y = 150
                    ' Card 291 is picture 1 and card 292 is picture 4; the Record handler colours
                    ' red only for a first turn of picture 1 and magenta only for picture 4.
                    Dim nomi_carte() As Integer = {291, 293, 294, 292, 295, 296}
                    p_carte(pos_ini_x, pos_ini_y, rapp_schema, col, riga, grand_x, grand_y, nomi_carte)
                    'pulsanti++++++++++++++++++++++++++++++++++++
                    Dim fnt() As Font = {New Font("arial", 12 * rsh, FontStyle.Bold)} 'solo 1 font
                    Dim largh() As Integer = {120}
                    Dim alt() As Integer = {25}
                    pos_ini_x = calc_posx(380, 70, 2, 1)
                    pos_ini_y = calc_posy(160, 40, 2, 1)
                    Dim col_fondo() As Color = {Color.DarkGray}
                    Dim ccc() As String = {"Shuffle", "Record"}
                    p_c(alt, largh, ccc, pos_ini_x, pos_ini_y, col_fondo, fnt)
                    'labels++++++++++++++++box carte grigi+++++++
                    alt = {25}
                    largh = {25}
                    ccc = {"", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", ""}
                    pos_ini_x = calc_posx(70, 24, 2, 20)
                    ' The tally boxes and their King/Jester labels sit lower (430/454) than in
                    ' esercizio01 to make room for the second row of cards.
                    pos_ini_y = calc_posy(430, 24, 2, 20)
                    fnt = {New Font("arial", 12 * rsh, FontStyle.Bold)} 'solo 1 font
                    Dim spess_bordo() As Integer = {1}
                    Dim lat_dx() As Integer = {1}
                    Dim col_ld() As Color = {Color.Black}
                    Dim col_fondo1() As Color = {Color.Transparent}
                    p_l1_11(alt, largh, ccc, pos_ini_x, pos_ini_y, fnt, spess_bordo, lat_dx, col_ld, col_fondo1)

                    alt = {25}
                    largh = {70, 70, 70, 40}
                    ccc = {"King ", "Jester ", "Test N°", "0"}
                    pos_ini_x = {1, 1, 380, 450}
                    pos_ini_y = {430, 454, 260, 260}
                    fnt = {New Font("arial", 10 * rsh, FontStyle.Bold)} 'solo 1 font
                    spess_bordo = {1, 1, 1, 2}
                    lat_dx = {1}
                    col_ld = {Color.Black}
                    col_fondo1 = {Color.Transparent}
                    p_l1_11(alt, largh, ccc, pos_ini_x, pos_ini_y, fnt, spess_bordo, lat_dx, col_ld, col_fondo1)

                    'reset
                    m_y = 0 'v = numero prima trovato; w = numero di carte girate e visualizzate in una sessione di scoperta
                    mz = 0
                    na = 0
                    ct(2).Enabled = False
                    MainForm.inizio.Text = ""
                    MainForm.inizio.Enabled = False

                    ' From here on, passes go to the shuffle/turn/record handling.
                    sotto_es = 2
                End If

            ElseIf sotto_es = 2 Then
                Dim ch0 = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True)
                Dim ch1 = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True)
                Dim ch2 = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                If ch0 = "c" Then
                    If ch1 = "mousedown" Then
                        If ch2 = 1 Then
                            Dim ccc5 = "These cards you see are the same ones as before, " &
                               "shuffled and dealt face down again. Turn a card of your choice by clicking on it."
                            If l1_t(44).text = 0 Then p_cons1(ccc5)
                            Dim lista() As Integer = {1, 2, 3, 4, 5, 6} 'carte con callback
                            For a = LBound(lista) To UBound(lista)
                                ' With six cards UBound is 5, so a = 0…5 gives pt(7) to pt(12),
                                ' the pictures after the six card pictures.
                                pt(UBound(lista) + 1 + a + 1).Visible = True
                            Next a
                            For a = LBound(lista) To UBound(lista)
                                pt(UBound(lista) + 1 + a + 1).Enabled = False
                            Next a
                            For a = LBound(lista) To UBound(lista)
                                pt(UBound(lista) + 1 + a + 1).BringToFront()
                            Next a
                            mescola_carte(lista)
                            m_y = 0
                            mz = 0
                            ct(1).Enabled = False
                        End If
                    End If
                End If
                If ch0 = "im" Then
                    If ch1 = "mousedown" Then
                        ' Any of the six card pictures; as in esercizio01, only the first turn
                        ' after a shuffle is stored in m_y.
                        If ch2 >= 1 AndAlso ch2 <= 6 Then
                            Dim ccc5 = "Now record the card you turned by clicking the 'Record' button. If you " &
                                       "found the jester or the king, the corresponding box will be colored; if instead " &
                                       "you found other characters, nothing will be colored, but you must still press the button."
                            ' Shown once, on the first turn of the first trial.
                            If l1_t(44).text = 0 And mz = 0 Then p_cons1(ccc5)
                            pt(ch2).BringToFront()
                            mz = mz + 1
                            If mz = 1 Then m_y = ch2 ' memorizzazione prima carta scoperta
                            ' Record is enabled only after a shuffle has disabled Shuffle.
                            If ct(1).Enabled = False Then ct(2).Enabled = True

                        End If
                    End If
                End If
                If ch0 = "c" Then
                    If ch1 = "mousedown" Then
                        If ch2 = 2 Then
                            Dim ccc5 = "Now shuffle the cards again, choose a card of your choice and record the " &
                                "result. Continue this for 24 times to see which card appears more frequently (below the two grey buttons " &
                                "there is a message indicating the number of trials performed at any given moment; " &
                                "when you reach 24 the program will notify you)."
                            If l1_t(44).text = 0 Then p_cons1(ccc5)

                            'identifica quale delle 2 carte è stata girata prima e poi le riporta nel programma sotto
                            Dim ini, fin As Integer
                            Dim col As Color
                            ' Only pictures 1 and 4 set a tally row; for the other four pictures
                            ' ini stays 0 and col stays empty.
                            If m_y = 1 Then
                                ini = 1
                                fin = 20
                                col = Color.Red 'box sotto la carta
                            End If
                            If m_y = 4 Then
                                ini = 21
                                fin = 40
                                col = Color.Magenta 'box sotto la carta
                            End If
                            Dim vv
                            ' The ini > 0 guard skips the count for cards that have no tally row.
                            ' Without it, the loop would run for index 0.
                            If ini > 0 Then
                                For a = ini To fin
                                    If l1_t(a).BackColor = col Then vv = vv + 1
                                Next a
                            End If
                            ' Example: m_y = 3 colours nothing, yet na below still rises, so every
                            ' turned card counts toward the 24 trials.
                            If m_y = 1 Or m_y = 4 Then l1_t(ini + vv).BackColor = col

                            ' fine dell'identificazione+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
                            ct(2).Enabled = False
                            ct(1).Enabled = True

                            ' na is used only by this routine, so its trial count starts from 0
                            ' even after esercizio01 reached 24.
                            na = na + 1
                            l1_t(44).text = na ' variabile personalizzata
                            m_y = 0 'v = numero prima trovato; w = numero di carte girate e visualizzate in una sessione di scoperta
                            mz = 0

                            ' As in esercizio01, the 24th trial hands over to
                            ' ExercisePresenter.p_inizio.
                            If na = 24 Then
                                ExercisePresenter.p_inizio(3, True)
                            End If
                        End If
                    End If
                End If

            ElseIf sotto_es = 3 Then
                Dim ch0 = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True)
                If ch0 = "inizio" Then
                    ' Closes the exercise on the next "inizio" signal.
                    fine()

                End If

            End If


        ElseIf ne = 2 Then
            If sotto_es = 1 Then
                Dim ch0 = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True)
                If ch0 = "inizio" Then

                    'TESTO+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
                    Dim ccc1 = "Answer the questions on the cards."
                    Dim ccc2 = spieg_scrivi_tab_mezzo_t_6
                    p_cons8(ccc1, 110, 12, 12, 9, True, ccc2, 2)
                    ' Same counting as esercizio01: red boxes give the king answer and magenta
                    ' boxes the jester answer, both as digit strings.
                    Dim n1 As String = "0", n2 As String = "0" ' riempimento tabella
                    For a = 1 To 20 ' calcolo n. carte rosse in alto
                        If l1_t(a).BackColor = Color.Red Then n1 = n1 + 1
                    Next a
                    For a = 21 To 40 ' calcolo n. carte magenta in basso
                        If l1_t(a).BackColor = Color.Magenta Then n2 = n2 + 1
                    Next a
                    Dim ccc3(0) As Integer
                    ccc3 = {500}
                    Dim ccc4(0) As Integer
                    ccc4 = {30}
                    Dim ccc5 As Object
                    ccc5 = calc_posx(50, 68, 2, 1)
                    Dim ccc6 As Object
                    ' The answer table is placed lower (500) than in esercizio01, below this
                    ' exercise's lower tally boxes.
                    ccc6 = calc_posy(500, 38, 2, 1)
                    Dim ccc7() As Color = {Color.Yellow}
                    Dim ccc() As String = {"How many times did the king appear?  ..",
                           "How many times did the jester appear?  .."}
                    Dim ccc10() As Integer = {13}
                    p_t_7_bis(ccc4, ccc3, ccc5, ccc6, ccc, ccc10, ccc7)
                    ccc = {n1, n2}
                    Dim lista_testi() As Integer = {1, 2} ' quanti testi ci sono
                    ch0 = tt
                    Dim nomi() As String = {"", ""} 'callback
                    Dim sopras() As Integer = {2, 2} 'numero di celle sopra in cui cercare l'unico numero significativo, cioè quello del tipo 0,5 oppure 0.5
                    Dim pressapoco1 = True ' permette di trovare numeri poco significativi
                    attiva_scrivi.att_scrivi_tab_mezzo_t_6(ccc, lista_testi, ch0, nomi, sopras, pressapoco1)
                End If
            ElseIf sotto_es > 1 Then
                ' Every later pass calls the answer routine with no arguments.
                attiva_scrivi.att_scrivi_tab_mezzo_t_6()
            End If

        End If
    End Sub

    ''' <summary>
    ''' Six multiple-choice questions about the two trial exercises. The question labels and answer
    ''' buttons are built once, when sotto_es is 1 and "inizio" arrives, and the answers are checked
    ''' through att_risposte_c on that pass and on every later one.
    ''' </summary>
    Private Sub esercizio03()
        If ne = 1 Then
            If sotto_es = 1 Then
                Dim ch0 = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True)
                If ch0 = "inizio" Then

                    'TESTO+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
                    Dim ccc1 = "For each of these questions, related to the two previous exercises, choose the correct answer."
                    Dim ccc2 = ""
                    p_cons8(ccc1, 90, 14, 12, 2, True, ccc2, 1)


                    Dim ccc3(0) As Integer
                    ccc3 = {30}
                    Dim ccc4(0) As Integer
                    ccc4 = {558}
                    Dim ccc5 As Object
                    ' The six questions appear in the same order as the six rows of answer buttons
                    ' below.
                    Dim ccc As Object() = {"In the 1st exercise, how many cards were face down?",
                                           "In the 1st exercise, how many cards represented the jester?",
                                           "In the 2nd exercise, how many cards were face down?",
                                           "In the 2nd exercise, how many cards represented the jester?",
                                           "Is it easier to draw the jester in the 1st exercise or in the 2nd?",
                                           "In the 1st exercise there is 1 chance out of two to turn the jester; " &
                                           "and in the 2nd?"}
                    ccc5 = ccc
                    Dim ccc6 As Object
                    ccc6 = calc_posx(1, 200, 6, 1)
                    Dim ccc7 As Object
                    ccc7 = calc_posy(100, 80, 6, 1)
                    Dim ccc8() As Font = {New Font("arial", 12 * rsh, FontStyle.Bold)}
                    Dim ccc9(0) As Integer
                    ccc9 = {2}
                    Dim ccc10(0) As Integer
                    ccc10 = {1}
                    Dim ccc11() As Color = {Color.Black}
                    Dim ccc12() As Color = {Color.Transparent}

                    p_l1_11(ccc3, ccc4, ccc5, ccc6, ccc7, ccc8, ccc9, ccc10, ccc11, ccc12)

                    ccc4 = {180}
                    ccc3 = {30}
                    ccc6 = calc_posx(5, 180, 6, 3)
                    ccc7 = calc_posy(130, 80, 6, 3)
                    ' Eighteen choices read as six rows of three: question q uses buttons 3q-2 to
                    ' 3q.
                    ccc5 = {"1", "2", "6", "1", "2", "6", "1", "2", "6",
                    "1", "2", "6", "Nel primo", "Nel secondo", "In nessuno dei due",
                    "1 su 2", "1 su 6", "6 su 6"}
                    Dim ccc14 = 12
                    p_c_6(ccc3, ccc4, ccc6, ccc7, ccc14, ccc5)
                    ' ++++++++ controllo correzione ++++++++++++++++++++++++++
                    Dim corr() As Integer = {2, 4, 9, 10, 13, 17}
                    Dim pressapoco = False ' vuol dire che il num riscr. da utente deve coincidere con quello immesso 
                    att_risposte_c(corr, pressapoco)

                End If

            ElseIf sotto_es > 1 Then
                ' Later passes check answers with this same list, so it must be kept equal to the
                ' one used at setup.
                Dim corr() As Integer = {2, 4, 9, 10, 13, 17}
                Dim pressapoco = False ' vuol dire che il num riscr. da utente deve coincidere con quello immesso 
                att_risposte_c(corr, pressapoco)
            End If
        End If

    End Sub
    ''' <summary>
    ''' Second six-question quiz, built and checked the same way as esercizio03 but with a smaller
    ''' font (10) for questions and buttons.
    ''' </summary>
    Private Sub esercizio04()
        If ne = 1 Then
            If sotto_es = 1 Then
                Dim ch0 = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True)
                If ch0 = "inizio" Then

                    'TESTO+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
                    Dim ccc1 = "More questions about probability — choose the correct answer."
                    Dim ccc2 = ""
                    p_cons8(ccc1, 90, 14, 12, 2, True, ccc2, 1)


                    Dim ccc3(0) As Integer
                    ccc3 = {30}
                    Dim ccc4(0) As Integer
                    ccc4 = {558}
                    Dim ccc5 As Object
                    Dim ccc As Object() = {"Is it more likely (easier) to draw the jester in the 1st or in the 2nd exercise?",
                                           "In the 1st exercise there is 1 chance out of 2 to draw the jester. And in the 2nd?",
                                           "Are the probabilities of drawing a card greater when they are 1 out of 2 or 1 out of 6?",
                                           "If the face‑down cards are 10 and only one is the jester, what is the probability?",
                                           "Are the probabilities greater when they are one out of 5 or one out of 10?",
                                           "If the face‑down cards are 6 and the jesters are 2, what would the probability be?"}

                    ccc5 = ccc
                    Dim ccc6 As Object
                    ccc6 = calc_posx(2, 200, 6, 1)
                    Dim ccc7 As Object
                    ccc7 = calc_posy(100, 80, 6, 1)
                    Dim ccc8() As Font = {New Font("arial", 10 * rsh, FontStyle.Bold)}
                    Dim ccc9(0) As Integer
                    ccc9 = {2}
                    Dim ccc10(0) As Integer
                    ccc10 = {1}
                    Dim ccc11() As Color = {Color.Black}
                    Dim ccc12() As Color = {Color.Transparent}

                    p_l1_11(ccc3, ccc4, ccc5, ccc6, ccc7, ccc8, ccc9, ccc10, ccc11, ccc12)

                    ccc4 = {180}
                    ccc3 = {30}
                    ccc6 = calc_posx(5, 180, 6, 3)
                    ccc7 = calc_posy(130, 80, 6, 3)
                    ' As in esercizio03, question q's choices are buttons 3q-2 to 3q.
                    ccc5 = {"In the 1st exercise", "In the 2nd exercise", "In neither of the two",
                           "6 out of 1", "6 out of 6", "1 out of 6",
                           "1 out of 2", "1 out of 6", "Equal",
                           "1 out of 10", "10 out of 1", "10",
                           "1 out of 10", "1 out of 5", "Equal",
                           "2 out of 6", "6 out of 2", "6 out of 6"}
                    Dim ccc14 = 10
                    p_c_6(ccc3, ccc4, ccc6, ccc7, ccc14, ccc5)
                    ' ++++++++ controllo correzione ++++++++++++++++++++++++++
                    Dim corr() As Integer = {1, 6, 7, 10, 14, 16}
                    Dim pressapoco = False ' vuol dire che il num riscr. da utente deve coincidere con quello immesso 
                    att_risposte_c(corr, pressapoco)

                End If

            ElseIf sotto_es > 1 Then
                ' This must match the setup list above, because later passes check against this
                ' copy.
                Dim corr() As Integer = {1, 6, 7, 10, 14, 16}
                Dim pressapoco = False ' vuol dire che il num riscr. da utente deve coincidere con quello immesso 
                att_risposte_c(corr, pressapoco)
            End If
        End If

    End Sub

    Private Sub esercizio05()


    End Sub

    Private Sub esercizio06()


    End Sub

    Private Sub esercizio07()


    End Sub

    Private Sub esercizio08()


    End Sub
    Private Sub esercizio09()


    End Sub
    Private Sub esercizio10()


    End Sub

    Private Sub esercizio11()

    End Sub


    Private Sub esercizio12()


    End Sub

    ''' <summary>
    ''' MainForm.rit.Visible decides the path: when it is hidden the screen is prepared by
    ''' ExercisePresenter, and when it is visible the intervention restarts from the current
    ''' exercise.
    ''' </summary>
    Public Sub inizio()
        Dim ch0 As Boolean = MainForm.rit.Visible
        If ch0 = False Then
            ExercisePresenter.p_schermo()

        ElseIf ch0 = True Then ' siamo in una schermata iniziale di un int.
            ' n_intervento is cleared and scarica_tutto is called before ritorno redraws the
            ' current exercise.
            n_intervento = 0
            scarica_tutto()
            ritorno()
        End If
    End Sub

    ''' <summary>
    ''' Must run before the first ritorno, because it sets esercx, ne and sotto_es so that the
    ''' dispatch enters esercizio01's setup stage.
    ''' </summary>
    Public Sub prep_int() ' prep dell'intervento pronto per il click della casella inizio 
        ' These values match the ne stages each routine handles: esercizio01 and 02 use ne 1 and
        ' 2, 03 and 04 only ne 1, and 05–12 have no body.
        eserc(1) = 2
        eserc(2) = 2
        eserc(3) = 1
        eserc(4) = 1
        eserc(5) = 0
        eserc(6) = 0
        eserc(7) = 0
        eserc(8) = 0
        eserc(9) = 0
        eserc(10) = 0
        eserc(11) = 0
        eserc(12) = 0
        ' ult_eserc is the last exercise and feeds the remaining-count display in ritorno.
        ult_eserc = 4
        esercx = 1 ' vuol dire che il 1°esercizio è ancora da fare
        ne = 1
        sotto_es = 1
        sotto_sotto_es = 1
        numi = 0
        ' Called last, after every counter above is set.
        ExercisePresenter.prep_intervento()

    End Sub

    ''' <summary>
    ''' Public entry to the private dispatcher.
    ''' </summary>
    Public Sub ritorno_int()
        ritorno()
    End Sub
    Private Sub ritorno()
        ' The display shows the exercises remaining after the current one: esercx = 1 gives 3 and
        ' esercx = 4 gives 0.
        MainForm.conta_es.text = ult_eserc - esercx

        ' An esercx outside 1–12 matches no case and runs nothing.
        Select Case esercx
            Case 1
                esercizio01()
            Case 2
                esercizio02()
            Case 3
                esercizio03()
            Case 4
                esercizio04()
            Case 5
                esercizio05()
            Case 6
                esercizio06()
            Case 7
                esercizio07()
            Case 8
                esercizio08()
            Case 9
                esercizio09()
            Case 10
                esercizio10()
            Case 11
                esercizio11()
            Case 12
                esercizio12()

        End Select

    End Sub

End Module
