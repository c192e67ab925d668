' How the tests drive the program: the real MainForm, opened as the program opens it, and the
' actions a pupil makes, through the handlers the form itself uses.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Module Prova
    ''' <summary>
    ''' Starts the program in a new folder of its own that holds spieg.rtf (and so no codice.dll and
    ''' no voti.txt): a new MainForm, whose Load runs entrata.partenza and opens the start screen.
    ''' </summary>
    Function avvia() As MainForm
        Dim cartella = IO.Path.Combine(IO.Path.GetTempPath(), "mathex_" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(cartella)
        IO.File.Copy(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "spieg.rtf"), IO.Path.Combine(cartella, "spieg.rtf"))
        Environment.CurrentDirectory = cartella
        ' The previous test's screen is left as the program leaves a screen, then its form goes.
        If ct(1) IsNot Nothing Then scarica_tutto()
        Global.MathExercises.My.MyProject.Forms.MainForm = Nothing
        Dim f = Global.MathExercises.My.MyProject.Forms.MainForm
        f.Show()
        Return f
    End Function

    ''' <summary>
    ''' Opens a screen as the program does once the start screen has let the user through.
    ''' </summary>
    Function apri(n As Integer) As MainForm
        Dim f = avvia()
        n_intervento = n
        scarica_tutto()
        entrata.comincia()
        Return f
    End Function

    Sub clic_ct(f As MainForm, n As Integer)
        f.ct_MouseDown(ct(n), New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
    End Sub

    ' Types text into a box and presses Enter, which the form hands to ok.
    Sub scrivi(f As MainForm, t As TextBox, testo As String)
        t.Focus()
        t.Text = testo
        f.ok.PerformClick()
    End Sub
End Module
