Module prep_testo
    ' The explanations shown in t_spieg beside the exercises.
    Public spieg_iniz As String
    Public spieg_cal_vel As String

    ''' <summary>
    ''' Fills the explanation texts; entrata.inizializza calls it each time a screen opens.
    ''' </summary>
    Sub prep_testi()
        spieg_iniz = "Press 'Start' to see the first exercise. Each exercise tells you in the panel above what to do; " &
                     "these explanations tell you how. When an answer is right, 'Exact' appears and the button shows " &
                     "'Continue' (next item), 'Proceed' (next exercise) or 'End'. Each mistake costs a point: you start " &
                     "with 100. 'Return' takes you back to the list of lessons."
        spieg_cal_vel = "Write the result after each '=' in the yellow boxes, in order, with the keyboard or by clicking " &
                        "the numbers of the on-screen keyboard, and press 'Enter': a right result turns green and the " &
                        "next box opens; a wrong one costs a point and is cleared. The timer shows the seconds gone: " &
                        "finish the table within the time given, or it starts again from the first box and costs a point."
    End Sub
End Module
