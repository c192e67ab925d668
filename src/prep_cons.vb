Module prep_cons
    ' The light backgrounds p_cons8's colour numbers pick, readable under dark text.
    Private ReadOnly colori_cons() As Color = {Color.Gainsboro, Color.LightYellow, Color.PaleGreen, Color.LightCyan, Color.MistyRose,
                                               Color.Lavender, Color.Moccasin, Color.White, Color.LightGray, Color.LightBlue}
    ''' <summary>
    ''' Shows a message in porta_cons in place of the instruction; colore picks its background
    ''' (2 green, any other value the usual grey).
    ''' </summary>
    Sub p_cons2(testo, colore)
        MainForm.porta_cons.Text = testo
        MainForm.porta_cons.BackColor = If(colore = 2, Color.PaleGreen, Color.DarkGray)
        MainForm.porta_cons.Visible = True
    End Sub

    ''' <summary>
    ''' The item's instruction in porta_cons and its explanation in t_spieg: the panel's height and
    ''' font size, the explanation's font size, the background of each (a number 0 to 9 of
    ''' colori_cons) and whether they show.
    ''' </summary>
    Sub p_cons8(testo, alt, car, car_spieg, colore, vis, spieg, Optional colore_spieg = 7)
        With MainForm.porta_cons
            .Text = testo
            .Height = alt * rsh
            .Font = New Font("arial", car * rsh, FontStyle.Bold)
            .BackColor = colori_cons(colore Mod 10)
            .Visible = vis
            .BringToFront()
        End With
        With MainForm.t_spieg
            .Text = spieg
            .Font = New Font("arial", car_spieg * rsh, FontStyle.Bold)
            .BackColor = colori_cons(colore_spieg Mod 10)
            .Visible = vis
        End With
    End Sub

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
