Module prep_testo
    ' The explanations shown in t_spieg beside the exercises.
    Public spieg_iniz As String

    ''' <summary>
    ''' Fills the explanation texts; entrata.inizializza calls it each time a screen opens.
    ''' </summary>
    Sub prep_testi()
        spieg_iniz = "Press 'Start' to see the first exercise. Each exercise tells you in the panel above what to do; " &
                     "these explanations tell you how. When an answer is right, 'Exact' appears and the button shows " &
                     "'Continue' (next item), 'Proceed' (next exercise) or 'End'. Each mistake costs a point: you start " &
                     "with 100. 'Return' takes you back to the list of lessons."
    End Sub
End Module
