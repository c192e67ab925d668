Module prep_blocch_abaco
    ' The bead picture of each place value, from the units up: blue units, red tens, green
    ' hundreds (the lessons' texts name the colours; their exchanges add units as picture 26 and
    ' tens as 27, and 28 is taken for the hundreds).
    Private ReadOnly perle() As Integer = {26, 27, 28}

    ''' <summary>
    ''' An abacus with two compartments, tens and units, showing numero: see p_abaco.
    ''' </summary>
    Sub p_abaco_or2(posx, posy, alt, larg, colore, numero, scala)
        p_abaco(2, posx, posy, alt, larg, colore, numero, scala)
    End Sub

    ''' <summary>
    ''' An abacus with three compartments, hundreds, tens and units, showing numero: see p_abaco.
    ''' </summary>
    Sub p_abaco_or3(posx, posy, alt, larg, colore, numero, scala)
        p_abaco(3, posx, posy, alt, larg, colore, numero, scala)
    End Sub

    ''' <summary>
    ''' Draws an abacus at posx, posy (base units): one label of lt per compartment, alt high and
    ''' larg wide, side by side from the highest place value on the left, in colore; then, compartment
    ''' by compartment in the same order, 9 beads of pt stacked on its rod from the bottom, scala
    ''' giving their share of the room. As many beads show as the digit of numero; the others stay
    ''' hidden in their places. So an abacus takes the next ordini labels and 9 * ordini pictures,
    ''' e.g. the first abacus of a screen has tens 1-9 and units 10-18 (hundreds 1-9, tens 10-18,
    ''' units 19-27 with three compartments), and an empty abacus takes as many as a full one.
    ''' </summary>
    Private Sub p_abaco(ordini, posx, posy, alt, larg, colore, numero, scala)
        For k = 0 To ordini - 1
            Dim l As Label = lt(prossimo(lt))
            colloca(l, 0, alt, larg, posx + k * larg, posy)
            l.Text = ""
            l.BackColor = colore
            l.BorderStyle = BorderStyle.FixedSingle
            ' Behind every bead, so that a bead moved here from another abacus shows.
            l.SendToBack()
        Next
        Dim passo = alt / 10
        Dim alt_p = passo * scala
        Dim larg_p = larg / 3 * scala
        For k = 0 To ordini - 1
            Dim ordine = ordini - 1 - k
            Dim cifra = (CInt(numero) \ CInt(10 ^ ordine)) Mod 10
            Dim n_imm = perle(ordine)
            For j = 0 To 8
                Dim p As PictureBox = pt(prossimo(pt))
                colloca(p, 0, alt_p, larg_p, posx + k * larg + (larg - larg_p) / 2, posy + (9 - j) * passo + (passo - alt_p) / 2)
                p.Image = mag_imm_picturebox(n_imm).Image
                p.SizeMode = PictureBoxSizeMode.StretchImage
                p.BackColor = colore_perla(n_imm)
                p.Visible = j < cifra
            Next
        Next
    End Sub

    ''' <summary>
    ''' The colour of a bead picture (26 blue units, 27 red tens, 28 green hundreds), which the
    ''' bead shows while the picture's art is missing; any other picture stays transparent.
    ''' </summary>
    Function colore_perla(n_imm) As Color
        Select Case n_imm
            Case 26 : Return Color.Blue
            Case 27 : Return Color.Red
            Case 28 : Return Color.Green
        End Select
        Return Color.Transparent
    End Function

    ''' <summary>
    ''' How many of the controls contr(da) to contr(fino) have their centre inside the container
    ''' conten (a compartment of lt). The place is all that counts, shown or hidden: the hidden
    ''' places of an abacus's missing beads count too, so an empty compartment counts 9 and holds
    ''' 15 once 6 beads are moved into it.
    ''' </summary>
    Function calc_quante_contr_in_conten(contr, conten, da, fino) As Integer
        Dim quante = 0
        For i = da To fino
            Dim c As Control = contr(i)
            If c Is Nothing Then Continue For
            If conten.Bounds.Contains(c.Left + c.Width \ 2, c.Top + c.Height \ 2) Then quante += 1
        Next
        Return quante
    End Function
End Module
