Partial Module prep_cons
    ''' <summary>
    ''' Shows a step's instruction in porta_cons, at the height and font the item's p_cons8 gave the
    ''' panel, in the colour of an instruction (colori_cons 1, as p_cons8 draws it).
    ''' </summary>
    Sub p_cons1(testo)
        p_cons3(testo, MainForm.t_spieg.Text, 1)
    End Sub

    ''' <summary>
    ''' Shows a step's instruction in porta_cons, at the height and font the item's p_cons8 gave the
    ''' panel, with its colour (a number of colori_cons, as p_cons8 takes it), and the step's
    ''' explanation in t_spieg.
    ''' </summary>
    Sub p_cons3(testo, spieg, colore)
        With MainForm.porta_cons
            .Text = testo
            .BackColor = colori_cons(colore Mod 10)
            .Visible = True
            .BringToFront()
        End With
        MainForm.t_spieg.Text = spieg
        MainForm.t_spieg.Visible = True
    End Sub
End Module
