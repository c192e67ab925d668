Module int_istr

    Public Sub prep_int()
        StartupIntervention.prep_contatori()
        mostra_sezione("Instructions", "s_istruzioni", "f.i.n.e.istr")
    End Sub

    ''' <summary>
    ''' Shows under its title, in rtb, which scrolls, the section of spieg.rtf between the marker and
    ''' the end tag, with ct(1) 'Close': here the instructions, how a lesson is worked; int_schede
    ''' shows the worksheets the same way.
    ''' </summary>
    Sub mostra_sezione(titolo, segno_inizio, segno_fine)

        MainForm.Show()
        MainForm.WindowState = FormWindowState.Maximized

        prep_rtbox.p_rtb(490, 760, 20, 50, Color.LightYellow, segno_inizio, segno_fine)

        Dim lf = {New Font("arial", 18 * rsh, FontStyle.Bold)}
        prep_la.p_l_trasp({40}, {700}, {titolo}, {20}, {5}, lf, {2}, {0}, {Color.Transparent}, {Color.Navy})

        lf = {New Font("arial", 12 * rsh, FontStyle.Bold)}
        prep_cb.p_c({35}, {100}, {"Close"}, {680}, {545}, {Color.LightGray}, lf)

    End Sub

    Public Sub ritorno_int()
        StartupIntervention.chiudi()
    End Sub

End Module
