Module prep_operaz
    ' The look of the grid's squares.
    Private ReadOnly sfondo_griglia As Color = Color.LightSkyBlue

    ''' <summary>
    ''' Draws an operation on squared paper: a grid of ncol x nrig squares of op_t, larg x alt each,
    ''' from (x, y), numbered row by row from op_t(1), so the square in column c and row r is
    ''' op_t((r - 1) * ncol + c). testi(i) is written in column col(i), row rig(i), in an Arial font of
    ''' size dim_font. The lines under the terms are lin_t(1), lin_t(2)...: line k lies on the top edge
    ''' of row lin_rig(k), from column lin_col(k) for lin_lung(k) squares. Only the first lin_vis lines
    ''' show at once (0: none); att_operaz shows the others when the pupil gets to them.
    ''' </summary>
    Sub p_operaz(x, y, larg, alt, ncol, nrig, testi, col, rig, lin_col, lin_rig, lin_lung, dim_font, lin_vis)
        For r = 1 To nrig
            For c = 1 To ncol
                Dim q As Label = op_t((r - 1) * ncol + c)
                colloca(q, 0, alt, larg, x + (c - 1) * larg, y + (r - 1) * alt)
                q.Text = ""
                q.Tag = Nothing
                q.AutoSize = False
                q.TextAlign = ContentAlignment.MiddleCenter
                q.BorderStyle = BorderStyle.FixedSingle
                q.BackColor = sfondo_griglia
                q.ForeColor = Color.Black
                q.Font = New Font("arial", dim_font * rsh, FontStyle.Bold)
            Next
        Next
        For i = 0 To UBound(testi)
            op_t((elem(rig, i) - 1) * ncol + elem(col, i)).Text = elem(testi, i)
        Next
        For k = 0 To UBound(lin_col)
            Dim l As Label = lin_t(k + 1)
            colloca(l, 0, 3, elem(lin_lung, k) * larg, x + (elem(lin_col, k) - 1) * larg, y + (elem(lin_rig, k) - 1) * alt - 1)
            l.Text = ""
            l.Tag = Nothing
            l.BorderStyle = BorderStyle.None
            l.BackColor = Color.Black
            l.Visible = k < lin_vis
        Next
        MainForm.curs.Visible = False
    End Sub
End Module
