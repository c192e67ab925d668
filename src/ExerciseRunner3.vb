''' <summary>
''' Runs two two-step arithmetic word problems as a series of guided steps. prep_int fills the
''' per-problem step table and resets the shared position (esercx, ne, sotto_es) to the start, then
''' hands over to ExercisePresenter.prep_intervento. inizio and ritorno_int come back in through
''' ritorno, which picks the problem routine from esercx. Each problem routine picks its step from
''' ne. Within a step, sotto_es = 1 is the first entry, where setup runs only when
''' GameHelpers.memorizza returns "inizio", and sotto_es &gt; 1 is a re-entry that only calls the
''' step's handler again. Apart from prep_int's reset, nothing here changes ne or sotto_es; the
''' routines only read them.
''' </summary>
Module ExerciseRunner3
    ''' <summary>
    ''' Printer problem in eight steps: layout, type 128x4, work it on the grid, type 1450+512, work
    ''' that on the grid, then fill in the two answer sentences (512 and 1962 euros), then finish.
    ''' </summary>
    Private Sub esercizio01()
        Dim codice As Object
        ' A value of ne outside 1 to 8 matches no case, so the call does nothing.
        Select Case ne
            Case 1
                ' A sotto_es of 0 or less matches neither branch and leaves the screen untouched.
                Select Case sotto_es
                    Case 1
                        ' Only the twelfth argument is given. Any result other than "inizio" skips
                        ' the setup, so the step's controls are not built a second time.
                        codice = GameHelpers.memorizza(, , , , , , , , , , , True)
                        If codice = "inizio" Then
                            prep_cons.p_cons8("Solve this two‑step problem. Press 'Continue' to begin.",
                                                                      80, 14, 12, 1, True, "", 3)
                            prep_rtbox.p_rtb(130, 560, 0, 80, Color.Yellow, "probl_01", "f.i.n.e.01")
                            ' The arrays run in parallel, with two entries each, one per image.
                            ' The last array has a single entry.
                            prep_imm.p_im2(New Integer() {50, 200}, New Integer() {370, 370}, New Integer() {209, 210},
                                                New Double() {0.4, 1.2}, New Integer() {0})
                            prep_tx.p_t2_7(New Integer() {250}, New Integer() {40}, New Integer() {1, 1}, New Integer() {400, 450},
                                                New Color() {Color.White}, New String() {"", ""}, 18)
                            ' The dotted gaps in these two sentences are what steps 6 and 7 ask
                            ' the pupil to fill in.
                            prep_tx.p_t_7(New Integer() {34}, New Integer() {558}, New Integer() {1, 1},
                                                  New Integer() {520, 560}, New Object() {" For the printers they will spend ....... euros.", " In total they will spend ....... euros."}, 14, New Color() {Color.Yellow})
                            prep_la.p_l2_7(New Integer() {20}, New Integer() {100}, New Integer() {1, 1},
                                                New Integer() {380, 500}, New String() {"Operation", "Answer"}, 10, New Color() {Color.LightCyan})
                            ' Step 1 only presents the problem, so no input handler is armed.
                            attiva.att_niente()
                        End If
                    Case > 1
                        attiva.att_niente()
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        codice = GameHelpers.memorizza(, , , , , , , , , , , True)
                        If codice = "inizio" Then
                            prep_cons.p_cons1("Write the first operation in the first white card without the result and then press 'Enter'.")
                            ' Both operand orders are accepted, each with and without a trailing
                            ' "=". The 1 here and the 2 in step 4 match the first and second card
                            ' named in the prompts.
                            attiva_scrivi.att_scrivi_etich_mult_t2_3(New String() {"128x4", "128x4=", "4x128", "4x128="}, 1, True)
                        End If
                    Case > 1
                        ' On re-entry the handler gets three zeros instead of a new answer list.
                        attiva_scrivi.att_scrivi_etich_mult_t2_3(0, 0, 0)
                End Select
            Case 3
                Select Case sotto_es
                    Case 1
                        codice = GameHelpers.memorizza(, , , , , , , , , , , True)
                        If codice = "inizio" Then
                            Dim m As String = "Carry out the operation on the squared grid (read the explanations beside)."
                            Dim s As Object = prep_testo.spieg_operaz
                            prep_cons.p_cons3(m, s, 1)
                            ' lab_1, r and c are parallel, with six entries each, and label i goes
                            ' with r(i) and c(i). "1", "2" and "8" share c = 2 with r = 2, 3, 4,
                            ' while "4" and "=" share c = 3.
                            Dim lab_1 As String() = New String() {"1", "2", "8", "x", "4", "="}
                            Dim r As Integer() = New Integer() {2, 3, 4, 5, 4, 5}
                            Dim c As Integer() = New Integer() {2, 2, 2, 2, 3, 3}
                            Dim ri As Integer() = New Integer() {2}
                            Dim ris_2 As Integer() = New Integer() {4}
                            Dim pos_cur_ris_2 As Integer() = New Integer() {4}
                            Dim u As Integer = 1
                            Dim s1 As Integer = 18
                            Dim sr As Integer = 6
                            Dim sc As Integer = 5
                            ' sr and sc are passed here and again to att_operaz, so both calls use
                            ' the same 6 by 5 values.
                            prep_operaz.p_operaz(300, 380, 30, 30, sr, sc, lab_1,
                                                  r, c, ri, ris_2, pos_cur_ris_2, s1, u)
                            Dim m1 As String = "Write the result"
                            ' These labels pair with r = 4, 3, 2. Taken by rising r they read 5,
                            ' 1, 2, the digits of 128 × 4 = 512.
                            lab_1 = New String() {"2", "1", "5"}
                            r = New Integer() {4, 3, 2}
                            c = New Integer() {4, 4, 4}
                            ' New Integer(0) {} makes a one-element array holding 0, not an empty
                            ' array. Step 5 passes {8} in the same place.
                            Dim nv As Integer() = New Integer(0) {}
                            Dim m2 As Object() = New Object() {m1}
                            Dim dove_scrivi As Integer() = New Integer(0) {}
                            attiva.att_operaz(lab_1, r, c, nv, m2, dove_scrivi, sr, sc, u)
                        End If
                    Case > 1
                        ' Re-entry passes nine zeros in place of the label and position arrays.
                        attiva.att_operaz(0, 0, 0, 0, 0, 0, 0, 0, 0)
                End Select


            Case 4
                Select Case sotto_es
                    Case 1
                        codice = GameHelpers.memorizza(, , , , , , , , , , , True)
                        If codice = "inizio" Then
                            ' a is not declared in this routine. The loops reuse it as a counter,
                            ' leaving it at 41 and then at 11, so op_t needs indices up to 40 and
                            ' lin_t up to 10.
                            a = 1
                            While a <= 40
                                op_t(a).visible = False
                                a = a + 1
                            End While
                            a = 1
                            While a <= 10
                                lin_t(a).visible = False
                                a = a + 1
                            End While
                            MainForm.curs.Visible = False
                            ' The finished first operation goes into the first card before the
                            ' grid is reused for the second one.
                            t2_t(1).Text = "128 x 4 = 512"
                            prep_cons.p_cons1("Write the second operation in the second white card without the result and then press 'Enter'.")
                            ' Addition is commutative, so both operand orders are accepted, with
                            ' or without "=".
                            attiva_scrivi.att_scrivi_etich_mult_t2_3(New String() {"1450+512", "1450+512=", "512+1450", "512+1450="}, 2, True)
                        End If
                    Case > 1
                        attiva_scrivi.att_scrivi_etich_mult_t2_3(0, 0, 0)
                End Select


            Case 5
                Select Case sotto_es
                    Case 1
                        codice = GameHelpers.memorizza(, , , , , , , , , , , True)
                        If codice = "inizio" Then
                            Dim m As String = "Carry out the operation on the squared grid (read the explanations beside)."
                            Dim s As Object = prep_testo.spieg_operaz
                            prep_cons.p_cons3(m, s, 1)
                            ' The addend 5, 1, 2 takes r = 3 to 5, the same r values as 4, 5, 0 in
                            ' 1450, so digits of the same place share an r value. These are
                            ' declared As Object, unlike step 3's typed arrays, so the calls bind
                            ' late.
                            Dim lab_1 As Object() = New String() {"1", "4", "5", "0", "+", "5", "1", "2", "="}
                            Dim r As Object = New Integer() {2, 3, 4, 5, 6, 3, 4, 5, 6}
                            Dim c As Object = New Integer() {2, 2, 2, 2, 2, 3, 3, 3, 3}
                            Dim ri As Object = New Integer() {2}
                            Dim ris_2 As Object = New Integer() {4}
                            Dim pos_cur_ris_2 As Object = New Integer() {5}
                            Dim u As Object = 1
                            Dim s1 As Object = 18
                            Dim sr As Object = 6
                            Dim sc As Object = 5
                            prep_operaz.p_operaz(300, 380, 30, 30, sr, sc, lab_1,
                                                  r, c, ri, ris_2, pos_cur_ris_2, s1, u)
                            Dim m1 As Object = "Write the result"
                            ' Paired with r = 5, 4, 3, 2 and taken by rising r, these read 1, 9,
                            ' 6, 2, the digits of 1450 + 512 = 1962.
                            lab_1 = New String() {"2", "6", "9", "1"}
                            r = New Integer() {5, 4, 3, 2}
                            c = New Integer() {4, 4, 4, 4}
                            Dim nv As Object = New Integer() {8}
                            Dim m2 As Object = New Object() {m1}
                            Dim dove_scrivi As Object = New Integer(0) {}
                            attiva.att_operaz(lab_1, r, c, nv, m2, dove_scrivi, sr, sc, u)
                        End If
                    Case > 1
                        attiva.att_operaz(0, 0, 0, 0, 0, 0, 0, 0, 0)
                End Select

            Case 6
                Select Case sotto_es
                    Case 1


                        codice = GameHelpers.memorizza(, , , , , , , , , , , True)
                        If codice = "inizio" Then

                            a = 1
                            While a <= 40
                                op_t(a).visible = False
                                a = a + 1
                            End While
                            a = 1
                            While a <= 10
                                lin_t(a).visible = False
                                a = a + 1
                            End While
                            MainForm.curs.Visible = False
                            ' The second card now holds the finished sum. Step 7 expects that
                            ' total as its answer.
                            t2_t(2).Text = "1450 + 512 = 1962"
                            prep_cons.p_cons3("Complete the card with the first answer.", "Complete the answer by typing the appropriate characters. Every typing error is recorded. At the end press 'Enter'.", 1)
                            ' The expected text is "512", typed into tt(1), with " euros."
                            ' following it.
                            vecchie.att_scrivi_etich_mezzo_t("512", tt(1), " euros.", 7, True)

                        End If
                    Case > 1
                        ' Unlike the other steps, re-entry repeats the exact call from the first
                        ' entry.
                        vecchie.att_scrivi_etich_mezzo_t("512", tt(1), " euros.", 7, True)
                End Select
            Case 7
                Select Case sotto_es
                    Case 1


                        codice = GameHelpers.memorizza(, , , , , , , , , , , True)
                        If codice = "inizio" Then


                            prep_cons.p_cons3("Complete the card with the second answer.", "Complete the answer by typing the appropriate characters. Every typing error is recorded. At the end press 'Enter'.", 1)
                            ' The expected text is the total "1962", which goes into the second
                            ' answer label.
                            vecchie.att_scrivi_etich_mezzo_t("1962", tt(2), " euros.", 7, True)

                        End If
                    Case > 1
                        vecchie.att_scrivi_etich_mezzo_t("1962", tt(2), " euros.", 7, True)
                End Select
            Case 8
                Select Case sotto_es
                    Case 1
                        codice = GameHelpers.memorizza(, , , , , , , , , , , True)
                        If codice = "inizio" Then

                            prep_cons.p_cons1("The problem is finished, you may proceed.")
                            ' The last step arms no input.
                            attiva.att_niente()

                        End If
                    Case > 1
                        attiva.att_niente()
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Chair problem with the same eight-step shape as esercizio01: 36 × 6 = 216 euros of cost,
    ''' then 500 − 216 = 284 euros of change.
    ''' </summary>
    Private Sub esercizio02()
        Dim codice As Object
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        codice = GameHelpers.memorizza(, , , , , , , , , , , True)
                        If codice = "inizio" Then
                            prep_cons.p_cons8("Solve this two‑step problem. Press 'Continue' to begin.",
                                                                      80, 14, 12, 1, True, "", 3)
                            prep_rtbox.p_rtb(130, 560, 0, 80, Color.Yellow, "probl_02", "f.i.n.e.02")
                            ' One image, so each parallel array has a single entry.
                            prep_imm.p_im2(New Integer() {250}, New Integer() {370},
                                           New Integer() {211},
                                                New Double() {0.8}, New Integer() {0})
                            prep_tx.p_t2_7(New Integer() {250}, New Integer() {40}, New Integer() {1, 1}, New Integer() {350, 400},
                                                New Color() {Color.White}, New String() {"", ""}, 18)
                            prep_tx.p_t_7(New Integer() {34}, New Integer() {558}, New Integer() {1, 1},
                                                  New Integer() {520, 560}, New Object() {" The chairs will cost Mr. Rossi ....... euros.", " Mr. Rossi will receive ....... euros in change."}, 14, New Color() {Color.Yellow})
                            prep_la.p_l2_7(New Integer() {20}, New Integer() {100}, New Integer() {1, 1},
                                                New Integer() {330, 500}, New String() {"Operations ", "Answers"}, 10, New Color() {Color.LightCyan})
                            attiva.att_niente()
                        End If
                    Case > 1
                        attiva.att_niente()
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        codice = GameHelpers.memorizza(, , , , , , , , , , , True)
                        If codice = "inizio" Then
                            prep_cons.p_cons1("Write the first operation in the first white card without the result and then press 'Enter'.")
                            attiva_scrivi.att_scrivi_etich_mult_t2_3(New String() {"36x6", "36x6=", "6x36", "6x36="}, 1, True)
                        End If
                    Case > 1
                        attiva_scrivi.att_scrivi_etich_mult_t2_3(0, 0, 0)
                End Select
            Case 3
                Select Case sotto_es
                    Case 1
                        codice = GameHelpers.memorizza(, , , , , , , , , , , True)
                        If codice = "inizio" Then
                            Dim m As String = "Carry out the operation on the squared grid (read the explanations beside)."
                            Dim s As Object = prep_testo.spieg_operaz
                            prep_cons.p_cons3(m, s, 1)
                            ' 36 takes r = 3 and 4, so its units digit sits at r = 4, where 8 sat
                            ' in 128 × 4.
                            Dim lab_1 As String() = New String() {"3", "6", "x", "6", "="}
                            Dim r As Integer() = New Integer() {3, 4, 5, 4, 5}
                            Dim c As Integer() = New Integer() {2, 2, 2, 3, 3}
                            Dim ri As Integer() = New Integer() {2}
                            Dim ris_2 As Integer() = New Integer() {4}
                            Dim pos_cur_ris_2 As Integer() = New Integer() {4}
                            Dim u As Integer = 1
                            Dim s1 As Integer = 18
                            Dim sr As Integer = 6
                            Dim sc As Integer = 5
                            prep_operaz.p_operaz(300, 380, 30, 30, sr, sc, lab_1,
                                                  r, c, ri, ris_2, pos_cur_ris_2, s1, u)
                            Dim m1 As String = "Write the result"
                            ' Paired with r = 4, 3, 2 and taken by rising r, these read 2, 1, 6,
                            ' the digits of 36 × 6 = 216.
                            lab_1 = New String() {"6", "1", "2"}
                            r = New Integer() {4, 3, 2}
                            c = New Integer() {4, 4, 4}
                            Dim nv As Integer() = New Integer(0) {}
                            Dim m2 As Object() = New Object() {m1}
                            Dim dove_scrivi As Integer() = New Integer(0) {}
                            attiva.att_operaz(lab_1, r, c, nv, m2, dove_scrivi, sr, sc, u)
                        End If
                    Case > 1
                        attiva.att_operaz(0, 0, 0, 0, 0, 0, 0, 0, 0)
                End Select


            Case 4
                Select Case sotto_es
                    Case 1
                        codice = GameHelpers.memorizza(, , , , , , , , , , , True)
                        If codice = "inizio" Then
                            a = 1
                            While a <= 40
                                op_t(a).visible = False
                                a = a + 1
                            End While
                            a = 1
                            While a <= 10
                                lin_t(a).visible = False
                                a = a + 1
                            End While
                            MainForm.curs.Visible = False
                            t2_t(1).Text = "36 x 6 = 216"
                            prep_cons.p_cons1("Write the second operation in the second white card without the result and then press 'Enter'.")
                            ' Only the 500-216 order is listed, since 216-500 would not give the
                            ' change.
                            attiva_scrivi.att_scrivi_etich_mult_t2_3(New String() {"500-216", "500-216="}, 2, True)
                        End If
                    Case > 1
                        attiva_scrivi.att_scrivi_etich_mult_t2_3(0, 0, 0)
                End Select


            Case 5
                Select Case sotto_es
                    Case 1
                        codice = GameHelpers.memorizza(, , , , , , , , , , , True)
                        If codice = "inizio" Then
                            Dim m As String = "Carry out the operation on the squared grid (read the explanations beside)."
                            Dim s As Object = prep_testo.spieg_operaz
                            prep_cons.p_cons3(m, s, 1)
                            ' p_operaz gets nine empty labels with u = 0. Unlike the other grid
                            ' steps, the operation's own digits are passed to att_operaz instead.
                            Dim lab_1 As Object() = New String() {"", "", "", "", "", "", "", "", ""}
                            Dim r As Object = New Integer() {2, 3, 4, 5, 6, 3, 4, 5, 6}
                            Dim c As Object = New Integer() {2, 2, 2, 2, 2, 3, 3, 3, 3}
                            Dim ri As Object = New Integer() {2}
                            Dim ris_2 As Object = New Integer() {4}
                            Dim pos_cur_ris_2 As Object = New Integer() {5}
                            Dim u As Object = 0
                            Dim s1 As Object = 18
                            Dim sr As Object = 6
                            Dim sc As Object = 5
                            prep_operaz.p_operaz(300, 380, 30, 30, sr, sc, lab_1,
                                                  r, c, ri, ris_2, pos_cur_ris_2, s1, u)
                            Dim m1 As Object = "Write the result"
                            ' There are eleven labels matching eleven r and c entries. The last
                            ' three pair with r = 4, 3, 2 and read 2, 8, 4 by rising r, so 500 −
                            ' 216 = 284.
                            lab_1 = New String() {"5", "0", "0", "-", "2", "1", "6", "=", "4", "8", "2"}
                            r = New Integer() {2, 3, 4, 5, 2, 3, 4, 5, 4, 3, 2}
                            c = New Integer() {2, 2, 2, 2, 3, 3, 3, 3, 4, 4, 4}
                            Dim nv As Object = New Integer() {8}
                            Dim m2 As Object = New Object() {m1}
                            Dim dove_scrivi As Object = New Integer(0) {}
                            attiva.att_operaz(lab_1, r, c, nv, m2, dove_scrivi, sr, sc, u)
                        End If
                    Case > 1
                        attiva.att_operaz(0, 0, 0, 0, 0, 0, 0, 0, 0)
                End Select

            Case 6
                Select Case sotto_es
                    Case 1


                        codice = GameHelpers.memorizza(, , , , , , , , , , , True)
                        If codice = "inizio" Then

                            a = 1
                            While a <= 40
                                op_t(a).visible = False
                                a = a + 1
                            End While
                            a = 1
                            While a <= 10
                                lin_t(a).visible = False
                                a = a + 1
                            End While
                            MainForm.curs.Visible = False
                            ' The second card shows the finished subtraction before the answer
                            ' steps start.
                            t2_t(2).Text = "500 - 216 = 284"
                            prep_cons.p_cons3("Complete the card with the first answer.", "Complete the answer by typing the appropriate characters. Every typing error is recorded. At the end press 'Enter'.", 1)
                            vecchie.att_scrivi_etich_mezzo_t("216", tt(1), " euros.", 7, True)

                        End If
                    Case > 1
                        vecchie.att_scrivi_etich_mezzo_t("216", tt(1), " euros.", 7, True)
                End Select
            Case 7
                Select Case sotto_es
                    Case 1


                        codice = GameHelpers.memorizza(, , , , , , , , , , , True)
                        If codice = "inizio" Then


                            prep_cons.p_cons3("Complete the card with the second answer.", "Complete the answer by typing the appropriate characters. Every typing error is recorded. At the end press 'Enter'.", 1)
                            ' The suffix " euros in change." matches the wording of the second
                            ' sentence set up in step 1.
                            vecchie.att_scrivi_etich_mezzo_t("284", tt(2), " euros in change.", 7, True)

                        End If
                    Case > 1
                        vecchie.att_scrivi_etich_mezzo_t("284", tt(2), " euros in change.", 7, True)
                End Select
            Case 8
                Select Case sotto_es
                    Case 1
                        codice = GameHelpers.memorizza(, , , , , , , , , , , True)
                        If codice = "inizio" Then

                            prep_cons.p_cons1("The problem is finished, you may proceed.")
                            attiva.att_niente()

                        End If
                    Case > 1
                        attiva.att_niente()
                End Select
        End Select
    End Sub
    'FINE PROBLEMA 02*
    Private Sub esercizio03()
    End Sub
    ''' <summary>
    ''' This body is empty, as are esercizio03 and the rest up to esercizio12. ritorno still
    ''' dispatches to them, and prep_int gives each of them 0 in eserc.
    ''' </summary>
    Private Sub esercizio04()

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
    ''' If MainForm.rit is hidden, the screen is prepared and the routine returns. Otherwise the
    ''' shared state is cleared and the current step is shown again through ritorno.
    ''' </summary>
    Public Sub inizio()
        If Not MainForm.rit.Visible Then
            ExercisePresenter.p_schermo()
            Exit Sub
        End If
        If MainForm.rit.Visible Then
            ' n_intervento is reset before scarica_tutto and the dispatch, so the replayed step
            ' starts from zero.
            n_intervento = 0
            GameHelpers.scarica_tutto()
            ritorno()
        End If
    End Sub
    ''' <summary>
    ''' Sets up the module for a new session. eserc(1) and eserc(2) are 8, the same as the ne cases
    ''' in esercizio01 and esercizio02. The empty routines get 0.
    ''' </summary>
    Public Sub prep_int()
        'numeri: massimi operazioni sui numeri disponibili---------------------------
        eserc(1) = 8
        eserc(2) = 8
        eserc(3) = 0
        eserc(4) = 0
        eserc(5) = 0
        eserc(6) = 0
        eserc(7) = 0
        eserc(8) = 0
        eserc(9) = 0
        eserc(10) = 0
        eserc(11) = 0
        eserc(12) = 0
        ' 2 is the number of problem routines with a body. ritorno subtracts esercx from it for
        ' the counter display.
        ult_eserc = 2
        'esercx: esercizio obiettivo
        esercx = 1
        'ne, esercizio entro cui ci deve riportare
        ne = 1
        ' Starting at sub-step 1 means the first dispatch runs the setup branch instead of a
        ' re-entry.
        sotto_es = 1
        sotto_sotto_es = 1


        numi = 0
        ' Runs only after every counter above has been set, so the presenter sees the reset
        ' position.
        ExercisePresenter.prep_intervento()
    End Sub
    ''' <summary>
    ''' Public entry that replays the current step without the visibility check and clearing done in
    ''' inizio.
    ''' </summary>
    Public Sub ritorno_int()
        ritorno()
    End Sub
    'ritorno_int_fine**********************
    Private Sub ritorno()
        ' The Integer difference is converted to text. With ult_eserc = 2 it shows "1" during
        ' problem 1 and "0" during problem 2.
        MainForm.conta_es.text = ult_eserc - esercx
        ' An esercx outside 1 to 12 matches no case. The counter above is still updated, but no
        ' step runs.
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
    End Sub 'ritorno_fine**********************
End Module
