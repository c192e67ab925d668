Partial Module prep_cons
    ''' <summary>
    ''' Shows a step's instruction in porta_cons, at the height and font the item's p_cons8 gave the
    ''' panel, in the light blue of an instruction (QBColor 1 in its light shade, as p_cons8 draws it).
    ''' </summary>
    Sub p_cons1(testo)
        p_cons3(testo, MainForm.t_spieg.Text, 1)
    End Sub

    ''' <summary>
    ''' Shows a step's instruction in porta_cons, at the height and font the item's p_cons8 gave the
    ''' panel, with its colour (a QBColor number drawn in its light shade, as p_cons8 does), and the
    ''' step's explanation in t_spieg.
    ''' </summary>
    Sub p_cons3(testo, spieg, colore)
        With MainForm.porta_cons
            .Text = testo
            .BackColor = ColorTranslator.FromOle(QBColor(colore Mod 8 + 8))
            .Visible = True
            .BringToFront()
        End With
        MainForm.t_spieg.Text = spieg
        MainForm.t_spieg.Visible = True
    End Sub
End Module
