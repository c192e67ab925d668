Module prep_cons
    ''' <summary>
    ''' Shows a message in porta_cons in place of the instruction; colore picks its background
    ''' (2 green, any other value the usual grey).
    ''' </summary>
    Sub p_cons2(testo, colore)
        MainForm.porta_cons.Text = testo
        MainForm.porta_cons.BackColor = If(colore = 2, Color.PaleGreen, Color.DarkGray)
        MainForm.porta_cons.Visible = True
    End Sub
End Module
