Module prep_testo
    ' The explanations shown in t_spieg beside the exercises.
    Public spieg_iniz As String
    Public spieg_ass_im As String

    ''' <summary>
    ''' Fills the explanation texts; entrata.inizializza calls it each time a screen opens.
    ''' </summary>
    Sub prep_testi()
        spieg_iniz = "Press 'Start' to see the first exercise. Each exercise tells you in the panel above what to do; " &
                     "these explanations tell you how. When an answer is right, 'Exact' appears and the button shows " &
                     "'Continue' (next item), 'Proceed' (next exercise) or 'End'. Each mistake costs a point: you start " &
                     "with 100. 'Return' takes you back to the list of lessons."
        spieg_ass_im = "To join two items, click an item of the right-hand column (a card or a picture) and then the " &
                       "card of the left-hand column that goes with it, or the other way round; you can also drag the " &
                       "right-hand item next to its card and let it go. If the join is right, the item moves beside its " &
                       "card and a line joins them; if it is wrong, you lose a point and can try again. When every item " &
                       "is joined, 'Exact' appears."
    End Sub
End Module
