' Stand-in for user32's GetSystemMetrics, which Mono does not have: a managed replacement that
' answers the two indices the program asks for, 0 (the primary screen's width in pixels) and 1
' (its height).
Module metriche_schermo
    Function GetSystemMetrics(nIndex As Integer) As Integer
        If nIndex = 0 Then Return Screen.PrimaryScreen.Bounds.Width
        If nIndex = 1 Then Return Screen.PrimaryScreen.Bounds.Height
        Return 0
    End Function
End Module
