Module prep_schier
    ''' <summary>
    ''' An arrangement of pictures drawn on a picture of sch_ar: a board of n_righe x n_col cells
    ''' of larg x alt whose bottom-left corner is (x, y), lined in colore; in its first righe rows and
    ''' colonne columns the picture (a picture box, or else mag_imm_picturebox(n_imm)) at its own size
    ''' times scala, centred in each cell; the rows and columns of the arrangement numbered with
    ''' pennello in a font of car points, in a margin of margine to the left of and above the board.
    ''' </summary>
    Sub p_schier(x, y, larg, alt, n_righe, n_col, righe, colonne, immagine, scala, colore, pennello, n_imm, margine, car)
        Dim img As Image = If(TypeOf immagine Is PictureBox, immagine.Image, TryCast(immagine, Image))
        If img Is Nothing Then img = mag_imm_picturebox(n_imm).Image
        Dim cw As Single = larg * rs, ch As Single = alt * rsh
        Dim mx As Single = margine * rs, my As Single = margine * rsh
        Dim bmp As New Bitmap(CInt(mx + n_col * cw) + 1, CInt(my + n_righe * ch) + 1)
        Using g = Graphics.FromImage(bmp), penna As New Pen(CType(colore, Color)), fnt As New Font("arial", car * rsh, FontStyle.Bold)
            g.FillRectangle(Brushes.White, mx, my, n_col * cw, n_righe * ch)
            For r = 0 To n_righe
                g.DrawLine(penna, mx, my + r * ch, mx + n_col * cw, my + r * ch)
            Next
            For c = 0 To n_col
                g.DrawLine(penna, mx + c * cw, my, mx + c * cw, my + n_righe * ch)
            Next
            Dim w As Single = img.Width * scala * rs, h As Single = img.Height * scala * rsh
            For r = 0 To righe - 1
                For c = 0 To colonne - 1
                    g.DrawImage(img, mx + c * cw + (cw - w) / 2, my + r * ch + (ch - h) / 2, w, h)
                Next
            Next
            Dim centro As New StringFormat(StringFormatFlags.NoClip) With {.Alignment = StringAlignment.Center, .LineAlignment = StringAlignment.Center}
            For r = 1 To righe
                g.DrawString(r, fnt, pennello, New RectangleF(0, my + (r - 1) * ch, mx, ch), centro)
            Next
            For c = 1 To colonne
                g.DrawString(c, fnt, pennello, New RectangleF(mx + (c - 1) * cw, 0, cw, my), centro)
            Next
        End Using
        Dim p As PictureBox = sch_ar(prossimo(sch_ar))
        colloca(p, 0, margine + n_righe * alt, margine + n_col * larg, x - margine, y - n_righe * alt - margine)
        p.Size = bmp.Size
        p.SizeMode = PictureBoxSizeMode.Normal
        p.Image = bmp
    End Sub
End Module
