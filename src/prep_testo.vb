Module prep_testo
    ' The explanations shown in t_spieg beside the exercises.
    Public spieg_iniz As String
    Public spieg_graf_ok, spieg_spost_im_ins1_ok As String

    ''' <summary>
    ''' Fills the explanation texts; entrata.inizializza calls it each time a screen opens.
    ''' </summary>
    Sub prep_testi()
        spieg_iniz = "Press 'Start' to see the first exercise. Each exercise tells you in the panel above what to do; " &
                     "these explanations tell you how. When an answer is right, 'Exact' appears and the button shows " &
                     "'Continue' (next item), 'Proceed' (next exercise) or 'End'. Each mistake costs a point: you start " &
                     "with 100. 'Return' takes you back to the list of lessons."
        spieg_graf_ok = "To raise a column, put the pointer on it, press the left mouse button and, keeping it pressed, " &
                        "move the mouse up (or down): the top of the column follows the pointer from one line of the scale " &
                        "to the next. Let go of the button when the top is level with the number you want on the scale at " &
                        "the left, then press 'Enter'. If the column is not right you lose a point: move it again and press 'Enter'."
        spieg_spost_im_ins1_ok = "To move a picture, put the pointer on it, press the left mouse button and, keeping it pressed, " &
                                 "drag the picture where you want it; let go of the button to leave it there. Put each picture " &
                                 "inside the boundary of its set: a picture that belongs to both sets goes where the two " &
                                 "boundaries overlap (the intersection), one that belongs to neither stays outside. When every " &
                                 "picture is in its place press 'Enter'. If one is in the wrong place you lose a point: move it and press 'Enter' again."
    End Sub
End Module
