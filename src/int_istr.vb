Module int_istr

    ''' <summary>
    ''' The instructions screen's one button, ct(1) 'Close', leads back to the start screen.
    ''' </summary>
    Private Sub esercizio01()
        Dim np_b = memorizza(, , , , , , , , , , , True)
        Dim np_c = memorizza(, , , , , , , , True)
        If np_b = "c" And np_c = 1 Then
            n_intervento = -1
            scarica_tutto()
            entrata.comincia()
        End If
    End Sub

    Public Sub prep_int()

        eserc(1) = 1
        For a = 2 To 12
            eserc(a) = 0
        Next

        ult_eserc = 1
        esercx = 1

        ne = 1
        sotto_es = 1
        sotto_sotto_es = 1
        numi = 0

        prep_intervento()

    End Sub

    ''' <summary>
    ''' Shows in rtb, which scrolls, the section of spieg.rtf between "s_istruzioni" and "f.i.n.e.istr":
    ''' how a lesson is worked.
    ''' </summary>
    Private Sub prep_intervento()

        MainForm.Show()
        MainForm.WindowState = FormWindowState.Maximized

        prep_rtbox.p_rtb(490, 760, 20, 50, Color.LightYellow, "s_istruzioni", "f.i.n.e.istr")

        Dim lf = {New Font("arial", 18 * rsh, FontStyle.Bold)}
        prep_la.p_l_trasp({40}, {700}, {"Instructions"}, {20}, {5}, lf, {2}, {0}, {Color.Transparent}, {Color.Navy})

        lf = {New Font("arial", 12 * rsh, FontStyle.Bold)}
        prep_cb.p_c({35}, {100}, {"Close"}, {680}, {545}, {Color.LightGray}, lf)

    End Sub

    Public Sub ritorno_int()
        esercizio01()
    End Sub

End Module
