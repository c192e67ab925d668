' Placeholders for the screens and lessons that are not in the build yet (shared/GUIDE.md,
' "Until every module compiles"): entrata still calls their prep_int and ritorno_int, which do
' nothing here. Each issue that brings a module into the build deletes its placeholder.

Module ExerciseRunner8
    Sub prep_int()
    End Sub
    Sub ritorno_int()
    End Sub
End Module

Module ExerciseForm
    Sub prep_int()
    End Sub
    Sub ritorno_int()
    End Sub
End Module
