' Placeholders for the screens and lessons that are not in the build yet (shared/GUIDE.md,
' "Until every module compiles"): entrata still calls their prep_int and ritorno_int, which do
' nothing here. Each issue that brings a module into the build deletes its placeholder.

Module ExerciseRunner
    Sub prep_int()
    End Sub
    Sub ritorno_int()
    End Sub
End Module

Module ExerciseRunner2
    Sub prep_int()
    End Sub
    Sub ritorno_int()
    End Sub
End Module

Module ExerciseRunner3
    Sub prep_int()
    End Sub
    Sub ritorno_int()
    End Sub
End Module

Module ExerciseController
    Sub prep_int()
    End Sub
    Sub ritorno_int()
    End Sub
End Module

Module ExerciseRunner4
    Sub prep_int()
    End Sub
    Sub ritorno_int()
    End Sub
End Module

Module UnitExercises
    Sub prep_int()
    End Sub
    Sub ritorno_int()
    End Sub
End Module

Module ArithmeticExercises
    Sub prep_int()
    End Sub
    Sub ritorno_int()
    End Sub
End Module

Module MultiplicationExercises4
    Sub prep_int()
    End Sub
    Sub ritorno_int()
    End Sub
End Module

Module ExerciseController2
    Sub prep_int()
    End Sub
    Sub ritorno_int()
    End Sub
End Module

Module ArrayExercises
    Sub prep_int()
    End Sub
    Sub ritorno_int()
    End Sub
End Module

Module ExerciseModule3
    Sub prep_int()
    End Sub
    Sub ritorno_int()
    End Sub
End Module

Module ExerciseRunner5
    Sub prep_int()
    End Sub
    Sub ritorno_int()
    End Sub
End Module

Module ExerciseRunner6
    Sub prep_int()
    End Sub
    Sub ritorno_int()
    End Sub
End Module

Module ExerciseFlow
    Sub prep_int()
    End Sub
    Sub ritorno_int()
    End Sub
End Module

Module ExerciseRunner8
    Sub prep_int()
    End Sub
    Sub ritorno_int()
    End Sub
End Module

Module ExerciseModule4
    Sub prep_int()
    End Sub
    Sub ritorno_int()
    End Sub
End Module

Module ExerciseRunner9
    Sub prep_int()
    End Sub
    Sub ritorno_int()
    End Sub
End Module

Module ExerciseScreen
    Sub prep_int()
    End Sub
    Sub ritorno_int()
    End Sub
End Module

Module ExerciseModule6
    Sub prep_int()
    End Sub
    Sub ritorno_int()
    End Sub
End Module

Module ExerciseModule7
    Sub prep_int()
    End Sub
    Sub ritorno_int()
    End Sub
End Module

Module Intervention32
    Sub prep_int()
    End Sub
    Sub ritorno_int()
    End Sub
End Module

Module FractionExercises
    Sub prep_int()
    End Sub
    Sub ritorno_int()
    End Sub
End Module

Module ExerciseRunner11
    Sub prep_int()
    End Sub
    Sub ritorno_int()
    End Sub
End Module

Module ExerciseModule8
    Sub prep_int()
    End Sub
    Sub ritorno_int()
    End Sub
End Module

Module ExerciseRunner12
    Sub prep_int()
    End Sub
    Sub ritorno_int()
    End Sub
End Module

Module ExerciseController4
    Sub prep_int()
    End Sub
    Sub ritorno_int()
    End Sub
End Module

Module ExerciseRunner13
    Sub prep_int()
    End Sub
    Sub ritorno_int()
    End Sub
End Module

Module ExerciseController5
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

Module ExerciseModule9
    Sub prep_int()
    End Sub
    Sub ritorno_int()
    End Sub
End Module

Module AbacusExercises
    Sub prep_int()
    End Sub
    Sub ritorno_int()
    End Sub
End Module

Module ExerciseController6
    Sub prep_int()
    End Sub
    Sub ritorno_int()
    End Sub
End Module

Module ExerciseRunner15
    Sub prep_int()
    End Sub
    Sub ritorno_int()
    End Sub
End Module

Module ExerciseController7
    Sub prep_int()
    End Sub
    Sub ritorno_int()
    End Sub
End Module

Module ExerciseScreens
    Sub prep_int()
    End Sub
    Sub ritorno_int()
    End Sub
End Module

Module ExerciseController9
    Sub prep_int()
    End Sub
    Sub ritorno_int()
    End Sub
End Module

Module AbacusLessonModule
    Sub prep_int()
    End Sub
    Sub ritorno_int()
    End Sub
End Module

Module ExerciseController10
    Sub prep_int()
    End Sub
    Sub ritorno_int()
    End Sub
End Module

Module ExerciseRunner17
    Sub prep_int()
    End Sub
    Sub ritorno_int()
    End Sub
End Module

Module ExerciseRunner18
    Sub prep_int()
    End Sub
    Sub ritorno_int()
    End Sub
End Module

Module MathExercises2
    Sub prep_int()
    End Sub
    Sub ritorno_int()
    End Sub
End Module
