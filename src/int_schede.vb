Module int_schede

    ''' <summary>
    ''' The worksheets: what each lesson's exercises ask, lesson by lesson (the section of spieg.rtf
    ''' between "s_schede" and "f.i.n.e.schede").
    ''' </summary>
    Public Sub prep_int()
        StartupIntervention.prep_contatori()
        int_istr.mostra_sezione("Worksheets", "s_schede", "f.i.n.e.schede")
    End Sub

    Public Sub ritorno_int()
        StartupIntervention.chiudi()
    End Sub

End Module
