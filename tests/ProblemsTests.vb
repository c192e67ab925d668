' The word problems' builders and checkers (prep_rtbox, p_t2_7, p_t_7, the etich checkers), driven
' on the real MainForm with a lesson's own arguments. The screen number is one no module answers,
' so after each action the test makes the checker's later pass, as the lesson's Case > 1 does.
Public Class ProblemsTests
    ''' <summary>
    ''' Reflection handle on the protected Control.OnKeyPress, looked up once; invoking it on the
    ''' form raises the form's KeyPress as a typed key would.
    ''' </summary>
    Private Shared ReadOnly tasto As Reflection.MethodInfo =
        GetType(Control).GetMethod("OnKeyPress", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)

    ' An item at step 2 of a problem of eight steps, drawn as prep_int and prep_intervento draw it.
    Private Function apri_problema() As MainForm
        Dim f = avvia()
        n_intervento = 99
        ' Clears the start screen that avvia left, before the item is drawn on the empty form.
        scarica_tutto()
        ' eserc is shared state, so it is zeroed to keep counts from an earlier lesson out.
        Array.Clear(eserc, 0, eserc.Length)
        ' One exercise of eight items, positioned at item 2 with its sub-steps at their first.
        eserc(1) = 8 : ult_eserc = 1 : esercx = 1 : ne = 2 : sotto_es = 1 : sotto_sotto_es = 1
        ExercisePresenter.prep_intervento()
        Return f
    End Function

    ' Keys typed as the form receives them, each followed by the checker's later pass.
    Private Sub batti(f As MainForm, testo As String, passo As Action)
        For Each c In testo
            tasto.Invoke(f, {New KeyPressEventArgs(c)})
            passo()
        Next
    End Sub

    ''' <summary>
    ''' A click followed by the checker's later pass, so the checker sees what the click changed.
    ''' </summary>
    Private Sub premi(b As Button, passo As Action)
        b.PerformClick()
        passo()
    End Sub

    <Fact>
    Sub A_problem_text_is_cut_from_spieg_rtf_between_its_tags()
        Dim f = apri_problema()
        ' The fourth argument, 80, becomes the box's Top scaled by rsh; the text is what spieg.rtf
        ' holds between the two tags.
        prep_rtbox.p_rtb(130, 560, 0, 80, Color.Yellow, "probl_01", "f.i.n.e.01")
        Assert.True(f.rtb.Visible)
        Assert.Equal(Color.Yellow, f.rtb.BackColor)
        Assert.Equal(CInt(80 * rsh), f.rtb.Top)
        Assert.Equal("A school buys a computer that costs 1450 euros and 4 printers that cost 128 euros each. " &
                     "How many euros will they spend for the printers? How many euros will they spend in total?", f.rtb.Text.Trim())
        ' Every other problem, through p_rtb2, must give a text of more than 50 characters with
        ' neither tag left in it.
        For Each n In {"02", "03", "04", "05", "06", "07", "08", "09", "10", "11", "12", "13", "14", "15", "21", "22", "23",
                       "24", "25", "26", "27", "28", "34", "35", "36", "37", "38", "39", "40", "41", "42", "43", "44"}
            prep_rtbox.p_rtb2(120, 560, 0, 80, Color.Yellow, "probl_" & n, "f.i.n.e." & n)
            Assert.True(f.rtb.Text.Trim().Length > 50, n)
            Assert.DoesNotContain("probl_", f.rtb.Text)
            Assert.DoesNotContain("f.i.n.e", f.rtb.Text)
        Next
    End Sub

    <Fact>
    Sub A_wrong_character_of_the_operation_is_refused_and_costs_a_point()
        Dim f = apri_problema()
        prep_tx.p_t2_7({250}, {40}, {1, 1}, {400, 450}, {Color.White}, {"", ""}, 18)
        ' The first call sets the accepted forms: either factor order, with or without "=".
        attiva_scrivi.att_scrivi_etich_mult_t2_3({"128x4", "128x4=", "4x128", "4x128="}, 1, True)
        Dim passo As Action = Sub() attiva_scrivi.att_scrivi_etich_mult_t2_3(0, 0, 0)
        ' After "128" the "+" is refused, so the card keeps "128" and one point goes (100 to 99).
        batti(f, "128+", passo)
        Assert.Equal("128", t2_t(1).Text)
        Assert.Equal("99", f.punti.Text)
        Assert.Equal("Wrong", f.esatt.Text)
        ' Enter on the unfinished "128" costs a second point (99 to 98).
        premi(f.ok, passo)
        Assert.Equal("98", f.punti.Text)
        batti(f, "x4", passo)
        premi(f.ok, passo)
        Assert.Equal("128x4", t2_t(1).Text)
        Assert.Equal("Exact", f.esatt.Text)
        Assert.Equal("Continue", f.inizio.Text)
        Assert.Contains("'Continue'", f.porta_cons.Text)
        ' Continue moves from item 2 to item 3 at no cost.
        premi(f.inizio, passo)
        Assert.Equal(3, ne)
        Assert.Equal("98", f.punti.Text)
    End Sub

    <Fact>
    Sub A_right_answer_sentence_is_accepted_in_its_gap()
        Dim f = apri_problema()
        ' Two sentence tags tt(1) and tt(2), each with a gap of dots where the answer goes.
        prep_tx.p_t_7({34}, {558}, {1, 1}, {520, 560},
                      {" For the printers they will spend ....... euros.", " In total they will spend ....... euros."}, 14, {Color.Yellow})
        ' The checker expects "512" in tt(1)'s gap, before " euros.".
        vecchie.att_scrivi_etich_mezzo_t("512", tt(1), " euros.", 7, True)
        Dim passo As Action = Sub() vecchie.att_scrivi_etich_mezzo_t("512", tt(1), " euros.", 7, True)
        ' "5" fits the start of 512, "9" does not: the gap shows "5" and the refused key costs the
        ' one point seen later.
        batti(f, "59", passo)
        Assert.Equal(" For the printers they will spend 5 euros.", tt(1).Text)
        batti(f, "12", passo)
        premi(f.ok, passo)
        Assert.Equal(" For the printers they will spend 512 euros.", tt(1).Text)
        Assert.Equal(Color.LightGreen, tt(1).BackColor)
        Assert.Equal("Exact", f.esatt.Text)
        Assert.Equal("99", f.punti.Text)
        ' Working in tt(1) leaves tt(2)'s gap of dots as it was.
        Assert.Equal(" In total they will spend ....... euros.", tt(2).Text)
    End Sub

    <Fact>
    Sub Spaces_are_free_only_where_the_checker_allows_them()
        Dim f = apri_problema()
        prep_tx.p_t2_7({250}, {40}, {1, 1}, {400, 450}, {Color.White}, {"", ""}, 18)
        attiva_scrivi.att_scrivi_etich_mult_spazio_t2_3({"600cm=6m", "600cm=6m"}, 2, True)
        Dim passo As Action = Sub() attiva_scrivi.att_scrivi_etich_mult_spazio_t2_3({"600cm=6m", "600cm=6m"}, 2, True)
        ' With this checker the spaces are kept in the card and cost nothing: the answer is still
        ' Exact.
        batti(f, "600 cm = 6 m", passo)
        premi(f.ok, passo)
        Assert.Equal("600 cm = 6 m", t2_t(2).Text)
        Assert.Equal("Exact", f.esatt.Text)
        premi(f.inizio, passo)
        ' An expression goes on after what its box shows; a space is a wrong character there.
        prep_tx.p_t_7({80}, {350}, {50}, {250}, {"4+3-2="}, 36, {Color.Yellow})
        ' att_scrivi_etich_t_3b takes "7" after what tt(1) already shows.
        attiva_scrivi.att_scrivi_etich_t_3b("7", 1, True)
        passo = Sub() attiva_scrivi.att_scrivi_etich_t_3b("7", 1, True)
        ' The leading space is refused and costs a point (99), and it is not kept in the text.
        batti(f, " 7", passo)
        premi(f.ok, passo)
        Assert.Equal("4+3-2=7", tt(1).Text)
        Assert.Equal("99", f.punti.Text)
    End Sub
End Class
