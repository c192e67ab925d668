''' <summary>
''' Checks the start screen and the access-code gate. The start screen sets n_intervento to -1 and
''' shows seven menu buttons; the access-code screen sets it to -5. A wrong code typed into t1_t(1)
''' is refused and writes no codice.dll, and the lessons stay locked even when codice.dll holds
''' another machine's code.
''' </summary>
Public Class AccessCodeTests
    <Fact>
    Sub The_start_opens_the_start_screen()
        Dim f = avvia()
        Assert.Equal(-1, n_intervento)
        Assert.True(f.Visible)
        ' No border or title bar: the client area is the whole window, which opens maximized.
        Assert.Equal(f.Size, f.ClientSize)
        Assert.Equal({"Lessons", "Objectives", "Marks", "Access code", "Instructions", "Worksheets", "Close"},
                     Enumerable.Range(1, 7).Select(Function(i) ct(i).Text).ToArray())
        Assert.True(ct(7).Visible)
        Assert.False(ct(8).Visible)
    End Sub

    <Fact>
    Sub A_wrong_code_is_refused_and_writes_no_codice_dll()
        Dim f = avvia()
        clic_ct(f, 4)
        Assert.Equal(-5, n_intervento)
        Dim id As String = lt(3).Text
        Assert.Equal(CStr(n_identificativo_vero), id)
        Assert.InRange(CInt(Strings.Right(id, 2)), 10, 99)
        Dim giusto As Integer = int_codice.trova_codice(Strings.Right(id, 2))
        ' The wrong code giusto Mod 90 + 10 can never equal giusto, because their difference would
        ' be a multiple of 90, never 10.
        For Each sbagliato In {"", CStr(giusto Mod 90 + 10)}
            scrivi(f, t1_t(1), sbagliato)
            Assert.Contains("not the one for this computer", f.rtb.Text)
            Assert.False(IO.File.Exists("codice.dll"))
            Assert.True(t1_t(1).Enabled)
        Next
        clic_ct(f, 1)
        Assert.Equal(-1, n_intervento)
        Assert.Equal("Lessons", ct(1).Text)
    End Sub

    <Fact>
    Sub The_lessons_stay_locked_without_the_code_for_this_machine()
        Dim f = avvia()
        clic_ct(f, 1)
        Assert.Equal(-5, n_intervento)
        Assert.Contains("needs its access code", f.rtb.Text)
        ' A codice.dll that holds another machine's code does not open them either.
        clic_ct(f, 1)
        Dim giusto As Integer = int_codice.trova_codice(Strings.Right(n_identificativo_vero, 2))
        ' The code is written as the four bytes of an Integer. Here too, giusto Mod 90 + 100 never
        ' equals giusto.
        IO.File.WriteAllBytes("codice.dll", BitConverter.GetBytes(giusto Mod 90 + 100))
        clic_ct(f, 1)
        Assert.Equal(-5, n_intervento)
    End Sub
End Class
