Module prep_ins
    ' The two boundaries p_2elliss drew last (pixels), for the checks of the pictures put in them.
    Private bordi(1) As Rectangle

    ''' <summary>
    ''' Two sets drawn as overlapping ellipses: their lefts (x1, x2), tops (y1, y2), heights and
    ''' widths, the first boundary in colore1 and the second in black, spess thick, their inside
    ''' filled with colore2. Both are drawn on one picture of elliss_t, behind what comes after.
    ''' </summary>
    Sub p_2elliss(x1, x2, y1, y2, alt1, alt2, larg1, larg2, colore1, colore2, spess)
        bordi(0) = New Rectangle(x1 * rs, y1 * rsh, larg1 * rs, alt1 * rsh)
        bordi(1) = New Rectangle(x2 * rs, y2 * rsh, larg2 * rs, alt2 * rsh)
        Dim tutto = Rectangle.Union(bordi(0), bordi(1))
        tutto.Inflate(spess, spess)
        Dim b As New Bitmap(tutto.Width, tutto.Height)
        Using g = Graphics.FromImage(b), penna1 As New Pen(CType(colore1, Color), spess), penna2 As New Pen(Color.Black, spess), pennello As New SolidBrush(colore2)
            g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
            g.TranslateTransform(-tutto.X, -tutto.Y)
            g.FillEllipse(pennello, bordi(0))
            g.FillEllipse(pennello, bordi(1))
            g.DrawEllipse(penna1, bordi(0))
            g.DrawEllipse(penna2, bordi(1))
        End Using
        Dim p As PictureBox = elliss_t(prossimo(elliss_t))
        p.Bounds = tutto
        p.SizeMode = PictureBoxSizeMode.Normal
        p.BackColor = Color.Transparent
        p.Image = b
        p.Enabled = True
        p.Visible = True
        p.BringToFront()
    End Sub

    ''' <summary>
    ''' Whether point p (form pixels) is inside boundary k (0 the first, 1 the second) of p_2elliss.
    ''' </summary>
    Function dentro(k As Integer, p As Point) As Boolean
        Dim r = bordi(k)
        Dim dx = (p.X - (r.X + r.Width / 2)) / (r.Width / 2), dy = (p.Y - (r.Y + r.Height / 2)) / (r.Height / 2)
        Return dx * dx + dy * dy <= 1
    End Function

    ''' <summary>
    ''' The names of the two sets of p_2elliss, "A" and "B", on labels of lt at (x1, y1) and (x2, y2),
    ''' on a colore background.
    ''' </summary>
    Sub p_nome_ins(x1, y1, x2, y2, colore)
        nome("A", x1, y1, colore)
        nome("B", x2, y2, colore)
    End Sub

    Private Sub nome(testo, x, y, colore)
        Dim l As Label = lt(prossimo(lt))
        colloca(l, 0, 30, 40, x, y)
        l.AutoSize = False
        l.Text = testo
        l.Font = New Font("arial", 16 * rsh, FontStyle.Bold)
        l.TextAlign = ContentAlignment.MiddleCenter
        l.BorderStyle = BorderStyle.FixedSingle
        l.BackColor = colore
        l.ForeColor = Color.Black
    End Sub
End Module
