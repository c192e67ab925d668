Module prep_testo
    ' The explanations shown in t_spieg beside the exercises.
    Public spieg_iniz As String
    Public spieg_ass As String

    ''' <summary>
    ''' Fills the explanation texts; entrata.inizializza calls it each time a screen opens.
    ''' </summary>
    Sub prep_testi()
        spieg_iniz = "Press 'Start' to see the first exercise. Each exercise tells you in the panel above what to do; " &
                     "these explanations tell you how. When an answer is right, 'Exact' appears and the button shows " &
                     "'Continue' (next item), 'Proceed' (next exercise) or 'End'. Each mistake costs a point: you start " &
                     "with 100. 'Return' takes you back to the list of lessons."
        spieg_ass = "To match the cards, press the left mouse button on a green card, keep it down while you move " &
                    "the card next to the yellow card it goes with, then let the button go. Do the same with every green card."
    End Sub
End Module
