''' <summary>
''' Holds, in public module fields, the help text for each kind of exercise, and prep_testi assigns
''' every one of them a fixed English text. Until it runs each field is Nothing. Each call writes
''' the same literals again, so calling it more than once leaves the same texts.
''' </summary>
Module prep_testo
    ' The explanations shown in t_spieg beside the exercises.
    Public spieg_iniz As String
    ''' <summary>
    ''' Help for the timed table of calculations, whose boxes open one after another.
    ''' </summary>
    Public spieg_cal_vel As String
    ''' <summary>
    ''' Help for writing an operation digit by digit on the grid, and for answering in a table of
    ''' tags.
    ''' </summary>
    Public spieg_operaz, spieg_scrivi_tab_t_3 As String
    ''' <summary>
    ''' Declared as Object, unlike its neighbours; after prep_testi it holds a String like them.
    ''' </summary>
    Public spieg_scrivi_tab_mezzo_t_6 As Object
    ''' <summary>
    ''' Help for raising graph columns to a value on the scale, and for sorting pictures into the
    ''' two set boundaries drawn as ellipses.
    ''' </summary>
    Public spieg_graf_ok, spieg_spost_im_ins1_ok As String
    ''' <summary>
    ''' Help for dragging pictures or sentences freely, with the check left until 'Enter'.
    ''' </summary>
    Public spieg_spost_im As String
    ''' <summary>
    ''' Help for joining items by clicks or by dragging, with a line drawn for each right join.
    ''' </summary>
    Public spieg_ass_im As String
    ''' <summary>
    ''' Help for matching green cards to yellow ones by dragging.
    ''' </summary>
    Public spieg_ass As String

    ''' <summary>
    ''' Fills the explanation texts; entrata.inizializza calls it each time a screen opens.
    ''' </summary>
    Sub prep_testi()
        ' Each text is one literal joined with & over several lines, so the text itself has no
        ' line breaks. This one states the scoring the other texts rely on: 100 points at the
        ' start, one lost per mistake.
        spieg_iniz = "Press 'Start' to see the first exercise. Each exercise tells you in the panel above what to do; " &
                     "these explanations tell you how. When an answer is right, 'Exact' appears and the button shows " &
                     "'Continue' (next item), 'Proceed' (next exercise) or 'End'. Each mistake costs a point: you start " &
                     "with 100. 'Return' takes you back to the list of lessons."
        spieg_cal_vel = "Write the result after each '=' in the yellow boxes, in order, with the keyboard or by clicking " &
                        "the numbers of the on-screen keyboard, and press 'Enter': a right result turns green and the " &
                        "next box opens; a wrong one costs a point and is cleared. The timer shows the seconds gone: " &
                        "finish the table within the time given, or it starts again from the first box and costs a point."
        ' The digits go in the square where the red cursor stands, so this text fits screens that
        ' show that cursor.
        spieg_operaz = "To write on the grid, type the digits (or the signs) on the keyboard, one at a time: each goes " &
                       "in the square where the red cursor stands, and the cursor then moves to the next square to " &
                       "fill. Follow the steps written in the panel above. A wrong digit is not written and costs a " &
                       "point: think again and type the right one. When the last digit is written, press 'Enter' or " &
                       "the 'Continue' button."
        spieg_scrivi_tab_t_3 = "Write each answer with the keyboard in its yellow tag, after the words it shows, and " &
                               "press 'Enter': a right answer turns the tag green and the next tag opens; a wrong one " &
                               "costs a point and is cleared, so write it again. To change tag, click on it."
        ' Rests on the dots coming already selected, so that typing replaces them.
        spieg_scrivi_tab_mezzo_t_6 = "In each yellow tag the dots mark the place of the answer: they come already " &
                                     "selected, so just type the answer and it takes their place, then press 'Enter'. " &
                                     "A right answer turns the tag green and the next tag opens; a wrong one costs a " &
                                     "point and the dots come back."
        spieg_graf_ok = "To raise a column, put the pointer on it, press the left mouse button and, keeping it pressed, " &
                        "move the mouse up (or down): the top of the column follows the pointer from one line of the scale " &
                        "to the next. Let go of the button when the top is level with the number you want on the scale at " &
                        "the left, then press 'Enter'. If the column is not right you lose a point: move it again and press 'Enter'."
        ' A picture that belongs to both sets goes in the overlap of the two boundaries, and one
        ' that belongs to neither stays outside both.
        spieg_spost_im_ins1_ok = "To move a picture, put the pointer on it, press the left mouse button and, keeping it pressed, " &
                                 "drag the picture where you want it; let go of the button to leave it there. Put each picture " &
                                 "inside the boundary of its set: a picture that belongs to both sets goes where the two " &
                                 "boundaries overlap (the intersection), one that belongs to neither stays outside. When every " &
                                 "picture is in its place press 'Enter'. If one is in the wrong place you lose a point: move it and press 'Enter' again."
        spieg_spost_im = "To move a picture or a sentence, point at it with the mouse, press the left button and keep it " &
                         "pressed while you move the mouse: it follows the pointer. Release the button when it is in the " &
                         "right place. You can move each one again as often as you like. When everything is in its place, " &
                         "press 'Enter': if something is in the wrong place you lose a point and can move it again."
        spieg_ass_im = "To join two items, click an item of the right-hand column (a card or a picture) and then the " &
                       "card of the left-hand column that goes with it, or the other way round; you can also drag the " &
                       "right-hand item next to its card and let it go. If the join is right, the item moves beside its " &
                       "card and a line joins them; if it is wrong, you lose a point and can try again. When every item " &
                       "is joined, 'Exact' appears."
        ' Unlike spieg_ass_im, joining here is only by dragging, and a wrong card goes back to its
        ' place.
        spieg_ass = "To match the cards, press the left mouse button on a green card, keep it down while you move " &
                    "the card next to the yellow card it goes with, then let the button go: a line joins them. If the card " &
                    "does not go with that one, it goes back to its place and you lose a point. Do the same with every green card."
    End Sub
End Module
