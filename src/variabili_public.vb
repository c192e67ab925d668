Module variabili_public
    ' Screen scale factors against the 800 x 600 layout (entrata.inizializza), and pi.
    Public rs, rsh, rst As Single
    Public pigreco As Double

    ' The open screen (entrata.comincia), and this machine's identifier (StartupIntervention).
    Public n_intervento As Integer
    Public n_identificativo_vero As Object

    ' The exercise loop: items per exercise, the last exercise, the current exercise, item and
    ' step, and the ranges that ExercisePresenter.prep_intervento counts.
    Public eserc(14), iniz(12), fin(12) As Integer
    Public ult_eserc, esercx, ne, sotto_es, sotto_sotto_es, numi As Integer
    Public num As Object

    ' Loop counter and coordinate that lessons use without declaring them.
    Public a, y1 As Object

    ' The lessons' topics, and the marks kept in voti.txt (line n-1 for lesson n).
    Public contenuto(100) As String
    Public pagella2(59) As String
    Public modo_reg As Boolean

    ' The shared controls, created by the carica_* loaders; index 0 is never used.
    Public ct(80) As Button
    Public lt(70), l1_t(60), l2_t(100), l3_t(600), op_t(100), lin_t(30) As Label
    Public tt(30), t1_t(10), t2_t(10), t3_t(10), t4_t(10), t5_t(10), t6_t(10), t7_t(20), t8_t(10) As TextBox
    Public pt(120), p1_t(10), p2_t(10), p3_t(50), mag_imm_picturebox(298), sch_ar(10), elliss_t(10) As PictureBox
    Public pat(10) As Panel
    Public st(20), s1_t(20) As Label
End Module
