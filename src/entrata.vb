''' <summary>
''' Starts the program and moves between its activities using one shared code, n_intervento.
''' partenza sets that code to -1, creates the shared controls in a fixed order and then calls
''' comincia. comincia reruns inizializza, which recomputes the screen scale factors and pigreco,
''' reloads the texts and rebuilds the topic list through definisci_contenuto, and then calls
''' prep_int on the activity mapped to the code. ritorno uses the same code to call that activity's
''' ritorno_int, without rerunning inizializza. To open another activity, callers set n_intervento
''' first and then call comincia, as partenza does.
''' </summary>
Module entrata
    ''' <summary>
    ''' Fills the topic texts by index. Indices 1 to 90 and 98 to 100 are set, and 91 to 97 are not
    ''' assigned here. Identical texts at neighbouring indices (3 and 4, 12 and 13, 16 and 17, and
    ''' others) are separate entries, so removing one leaves its index unset rather than merging the
    ''' two.
    ''' </summary>
    Sub definisci_contenuto()
        ' Entries start at index 1, and contenuto(0) is never written here. Each text has the form
        ' "area – goal", with an en dash between the area label and the learning goal, so an edit
        ' that uses a plain hyphen there produces a string that is no longer identical to the
        ' other entries.
        contenuto(1) = "Multiplications – Represent multiplication graphically through arrays."
        contenuto(2) = "Multiplications – Perform multiplications with two or three digits in the first factor."
        contenuto(3) = "Multiplications – Perform multiplications with carrying."
        contenuto(4) = "Multiplications – Perform multiplications with carrying."
        contenuto(5) = "Statistics – Represent data from statistical surveys using a histogram."
        ' Within each block of ten, positions 6 and 7 hold word problems: 6 and 7, 16 and 17, and
        ' so on up to 86 and 87. An entry added or moved inside a block follows this layout only
        ' if it keeps that position.
        contenuto(6) = "Word problems – Solve problems with two operations and an intermediate question (addition, subtraction, multiplication)."
        contenuto(7) = "Word problems – Solve problems related to units of length measurement."
        ' Position 8 of each block holds a counting or multiplication-table drill. Indices 8, 18
        ' and 28 count by tens, 38 to 78 are table drills, and 88 and 98 share the same
        ' calculation text.
        contenuto(8) = "Calculation – Count by 10, 20, 30."
        contenuto(9) = "Measurement – Know the submultiples of the liter."
        ' Index 19 repeats this goal under the area label "Capacity measurement" instead of
        ' "Measurement". The two strings therefore differ and do not compare as equal.
        contenuto(10) = "Measurement – Know the multiples of the liter."
        contenuto(11) = "Expressions – Solve simple expressions."
        contenuto(12) = "Properties of operations – Understand the distributive property of multiplication over addition."
        contenuto(13) = "Properties of operations – Understand the distributive property of multiplication over addition."
        contenuto(14) = "Properties of operations – Understand the commutative and associative properties of multiplication."
        contenuto(15) = "Cartesian product – Represent all possible ordered pairs of a relation between two sets."
        ' The hyphen in "one‑operation" here and at 17, 26, 27, 36 and 37 is not the ASCII
        ' hyphen-minus. A search or comparison typed with a normal hyphen will not match these
        ' texts.
        contenuto(16) = "Word problems – Solve one‑operation problems (addition, subtraction, multiplication)."
        contenuto(17) = "Word problems – Solve one‑operation problems (addition, subtraction, multiplication)."
        contenuto(18) = "Calculation – Count by 40, 50, 60."
        contenuto(19) = "Capacity measurement – Know the multiples of the liter."
        ' Index 20 names the units dl, cl and ml in brackets. Indices 40 and 50 do the same for
        ' the gram, and 60 does it for the kilogram, so these four entries read as a set.
        contenuto(20) = "Measurement – Know the submultiples of the liter (dl, cl, ml) and perform conversions."
        contenuto(21) = "Division – Represent division (sharing) graphically through arrays."
        ' The area label here is "Division‑2", so its area part is not equal to the plain
        ' "Division" used at 21, 23 and 24.
        contenuto(22) = "Division‑2 – Represent division graphically through arrays."
        contenuto(23) = "Division – Perform simple divisions and recognize division as the inverse of multiplication."
        contenuto(24) = "Division – Understand the meaning of the remainder in a division."
        ' Index 55 holds exactly this flowchart text again. A wording change must be repeated
        ' there to keep the two identical.
        contenuto(25) = "Flowcharts – Know important graphic conventions for drawing flowcharts."
        contenuto(26) = "Word problems – Solve one‑operation problems related to division (sharing)."
        contenuto(27) = "Word problems – Solve two‑operation problems related to division (sharing)."
        contenuto(28) = "Calculation – Count by 70, 80, 90."
        contenuto(29) = "Capacity measurement – Compare and order capacity measurements."
        contenuto(30) = "Capacity measurement – Perform conversions between capacity measurements."
        contenuto(31) = "Fractions – Represent parts of a geometric figure using a fraction."
        contenuto(32) = "Fractions – Represent a fraction by subdividing geometric figures."
        contenuto(33) = "Fractions – Represent and compare decimal fractions."
        contenuto(34) = "Decimal numbers – Represent decimal numbers using boards divided into 10 and 100 parts."
        contenuto(35) = "Sets – Define and represent the intersection set."
        contenuto(36) = "Word problems – Solve two‑operation problems related to capacity measurements."
        contenuto(37) = "Word problems – Solve two‑operation problems related to capacity measurements."
        contenuto(38) = "Tables – Memorize the 6 and 7 multiplication tables in sequence and skipping."
        contenuto(39) = "Weight measurement – Know the gram and its submultiples."
        contenuto(40) = "Measurement – Know the submultiples of the gram (dg, cg, mg) and perform conversions."
        contenuto(41) = "Division – Represent division (quotitive) graphically through arrays."
        contenuto(42) = "Division – Represent division (quotitive) graphically through arrays."
        ' The same divisions text appears at 43, 44 and 51, and a shared two-digit-multiplier text
        ' appears at 52, 53 and 54. Changing the wording at one index leaves the others as they
        ' were.
        contenuto(43) = "Operations – Perform divisions with multiple digits in the dividend."
        contenuto(44) = "Operations – Perform divisions with multiple digits in the dividend."
        contenuto(45) = "Probability – Compare probabilities of simple events in game situations."
        contenuto(46) = "Word problems – Solve one‑operation problems related to division (quotitive)."
        contenuto(47) = "Word problems – Solve problems with one or two operations."
        contenuto(48) = "Tables – Memorize the 8 and 9 multiplication tables in sequence and skipping."
        contenuto(49) = "Weight measurement – Know the multiples of the gram."
        contenuto(50) = "Measurement – Know the multiples of the gram (dag, hg, kg) and perform conversions."
        contenuto(51) = "Operations – Perform divisions with multiple digits in the dividend."
        contenuto(52) = "Operations – Perform multiplications with two digits in the multiplier."
        contenuto(53) = "Operations – Perform multiplications with two digits in the multiplier."
        contenuto(54) = "Operations – Perform multiplications with two digits in the multiplier."
        contenuto(55) = "Flowcharts – Know important graphic conventions for drawing flowcharts."
        contenuto(56) = "Word problems – Solve two‑operation problems related to multiplication and division."
        contenuto(57) = "Word problems – Solve two‑operation problems related to multiplication and division."
        contenuto(58) = "Tables – Memorize the 6 – 7 – 8 – 9 multiplication tables skipping."
        contenuto(59) = "Weight measurement – Know the multiples of the kilogram (q, t)."
        contenuto(60) = "Measurement – Know the multiples of the kilogram (q, t) and perform conversions."
        contenuto(61) = "Fractions and decimal numbers – Represent decimal fractions and decimal numbers."
        contenuto(62) = "Fractions and decimal numbers – Convert decimal fractions into decimal numbers and vice versa."
        contenuto(63) = "Division – Understand the concept of division."
        contenuto(64) = "Division – Recognize division as the inverse of multiplication."
        ' The area part uses straight single quotes and the goal part uses curly ones, so the two
        ' halves are not character-for-character alike. Single quotes need no escaping inside a VB
        ' string literal, but a double quote would have to be written twice.
        contenuto(65) = "Logical connectives 'and' 'or' – Use the logical connectives ‘and’ and ‘or’ correctly."
        contenuto(66) = "Word problems – Solve problems related to expense, revenue, and profit."
        contenuto(67) = "Word problems – Solve problems related to expense, revenue, and profit."
        contenuto(68) = "Tables – Memorize the 8 and 9 multiplication tables."
        contenuto(69) = "Weight measurement – Perform conversions between weight measurements."
        ' Index 79 holds exactly this triangle text again, under the same area label.
        contenuto(70) = "Triangles – Classify triangles based on sides and angles."
        contenuto(71) = "Division – Perform division by 10 of an integer or decimal number."
        contenuto(72) = "Division – Know the distributive property of division."
        contenuto(73) = "Division – Know the invariant property of division; divide an integer or decimal number by 100."
        contenuto(74) = "Numbers – Represent numbers up to the millions using an abacus."
        contenuto(75) = "Cartesian graph – Interpret and draw a Cartesian graph."
        contenuto(76) = "Word problems – Solve problems related to perimeter calculation."
        contenuto(77) = "Word problems – Solve problems related to perimeter calculation."
        contenuto(78) = "Tables – Memorize the 6 – 7 – 8 – 9 multiplication tables."
        contenuto(79) = "Triangles – Classify triangles based on sides and angles."
        contenuto(80) = "Surfaces – Understand the meaning of extension, equal extension, area."
        contenuto(81) = "Numbers – Read, write, and decompose integers up to one million."
        contenuto(82) = "Addition/subtraction – Recognize addition and subtraction as inverse operations."
        contenuto(83) = "Addition – Recognize zero as the neutral element of addition."
        contenuto(84) = "Calculation – Apply the distributive property of multiplication in mental calculation."
        contenuto(85) = "Sets – Represent disjoint and connected sets using Venn diagrams."
        contenuto(86) = "Word problems – Solve three‑operation problems related to net weight, gross weight, and tare."
        contenuto(87) = "Word problems – Solve three‑operation problems related to net weight, gross weight, and tare."
        ' Index 98 repeats this exact text. Both entries fall at position 8 of their block of ten.
        contenuto(88) = "Calculation – Perform multiplications with two digits in the multiplicand."
        contenuto(89) = "Surfaces – Understand the concept of surface measurement units and equivalence/congruence."
        contenuto(90) = "Regular polygons – Understand the relationship between regular polygons and axes of symmetry."
        ' The numbering jumps from 90 to 98, so slots 91 to 97 keep whatever contenuto held before
        ' this call.
        contenuto(98) = "Calculation – Perform multiplications with two digits in the multiplicand."
        contenuto(99) = "Cartesian plane – Identify points on a grid with positive integer coordinates and create enlargements and reductions to scale."
        ' Index 100 is the highest index written, so contenuto must accept indices up to 100.
        ' Otherwise this assignment fails at run time, after every earlier entry has already been
        ' set.
        contenuto(100) = "Translations and rotations – Perform translations and rotations of geometric figures on a plane."
    End Sub
    ''' <summary>
    ''' Opens the activity selected by n_intervento. Scale factors, texts and topic list are rebuilt
    ''' on every call, because inizializza runs first.
    ''' </summary>
    Sub comincia()
        ' This must come before the dispatch, so that each prep_int already sees the scale factors
        ' in rs, rsh and rst and the loaded texts.
        inizializza()
        ' Valid codes are -7, -6, -5, -3 to 60. Any other value, including -4, matches no case, so
        ' nothing is opened and no error is raised.
        Select Case n_intervento
            ' "Case Is = -7" is an exact comparison, the same as "Case -7". Select Case reads
            ' n_intervento once, so only the first matching branch runs. A prep_int that changes
            ' n_intervento does not cause a second branch to run in the same call.
            Case Is = -7
                int_schede.prep_int()
            Case Is = -6
                int_istr.prep_int()
            Case Is = -5
                int_codice.prep_int()
            ' Code -4 has no branch. A call with n_intervento = -4 still reruns inizializza, so
            ' the scale factors, texts and topic list are refreshed even though no activity opens.
            Case Is = -3
                ReviewIntervention.prep_int()
            Case Is = -2
                ObjectivesIntervention.prep_int()
            Case Is = -1
                ' -1 is the code that partenza sets, so this branch opens the first activity the
                ' user sees.
                StartupIntervention.prep_int()
            Case Is = 0
                Intervention00.prep_int()
            Case Is = 1
                ' Each code from 1 to 60 maps to its own module, and the names do not follow the
                ' numbers. For example, 3, 4, 8, 12, 52 and 53 all go to MultiplicationExercises
                ' variants with unrelated suffixes, so the mapping has to be read from these
                ' cases.
                ExerciseRunner.prep_int()
            Case Is = 2
                ExerciseModule.prep_int()
            Case Is = 3
                MultiplicationExercises.prep_int()
            Case Is = 4
                MultiplicationExercises2.prep_int()
            Case Is = 5
                ExerciseRunner2.prep_int()
            Case Is = 6
                ExerciseRunner3.prep_int()
            Case Is = 7
                ExerciseController.prep_int()
            Case Is = 8
                MultiplicationExercises3.prep_int()
            Case Is = 9
                ExerciseRunner4.prep_int()
            Case Is = 10
                UnitExercises.prep_int()
            Case Is = 11
                ArithmeticExercises.prep_int()
            Case Is = 12
                MultiplicationExercises4.prep_int()
            Case Is = 13
                ExerciseController2.prep_int()
            Case Is = 14
                ArrayExercises.prep_int()
            Case Is = 15
                ExerciseModule2.prep_int()
            Case Is = 16
                ExerciseModule3.prep_int()
            Case Is = 17
                ExerciseRunner5.prep_int()
            Case Is = 18
                TimesTableExercises.prep_int()
            Case Is = 19
                ExerciseRunner6.prep_int()
            Case Is = 20
                ExerciseFlow.prep_int()
            Case Is = 21
                ExerciseRunner7.prep_int()
            Case Is = 22
                ExerciseRunner8.prep_int()
            Case Is = 23
                ExerciseModule4.prep_int()
            Case Is = 24
                ExerciseModule5.prep_int()
            Case Is = 25
                FlowchartExercises.prep_int()
            Case Is = 26
                ExerciseRunner9.prep_int()
            Case Is = 27
                ExerciseScreen.prep_int()
            Case Is = 28
                ExerciseRunner10.prep_int()
            Case Is = 29
                ExerciseController3.prep_int()
            Case Is = 30
                ExerciseModule6.prep_int()
            Case Is = 31
                ExerciseModule7.prep_int()
            Case Is = 32
                ' Codes 0 and 32 are the only ones whose module name carries the code, as
                ' Intervention00 and Intervention32.
                Intervention32.prep_int()
            Case Is = 33
                FractionExercises.prep_int()
            Case Is = 34
                ExerciseRunner11.prep_int()
            Case Is = 35
                ExerciseModule8.prep_int()
            Case Is = 36
                ExerciseRunner12.prep_int()
            Case Is = 37
                ExerciseController4.prep_int()
            Case Is = 38
                TimesTableExercises2.prep_int()
            Case Is = 39
                ExerciseRunner13.prep_int()
            Case Is = 40
                ExerciseController5.prep_int()
            Case Is = 41
                ExerciseRunner14.prep_int()
            Case Is = 42
                ExerciseForm.prep_int()
            Case Is = 43
                ExerciseModule9.prep_int()
            Case Is = 44
                AbacusExercises.prep_int()
            Case Is = 45
                ExerciseController6.prep_int()
            Case Is = 46
                ExerciseRunner15.prep_int()
            Case Is = 47
                ExerciseController7.prep_int()
            Case Is = 48
                ExerciseController8.prep_int()
            Case Is = 49
                ExerciseScreens.prep_int()
            Case Is = 50
                ExerciseController9.prep_int()
            Case Is = 51
                AbacusLessonModule.prep_int()
            Case Is = 52
                MultiplicationExercises5.prep_int()
            Case Is = 53
                MultiplicationExercises6.prep_int()
            Case Is = 54
                ExerciseModule10.prep_int()
            Case Is = 55
                ExerciseRunner16.prep_int()
            Case Is = 56
                ExerciseController10.prep_int()
            Case Is = 57
                ExerciseRunner17.prep_int()
            Case Is = 58
                ExerciseModule11.prep_int()
            Case Is = 59
                ExerciseRunner18.prep_int()
            Case Is = 60
                ' 60 is the highest code handled. A larger value matches nothing, as does any
                ' value below -7, so the call ends after inizializza.
                MathExercises2.prep_int()
        End Select
    End Sub
    ''' <summary>
    ''' Computes screen scale factors against an 800 x 600 layout, sets pigreco, then loads the
    ''' texts and the topic list.
    ''' </summary>
    Sub inizializza()
        ' GetSystemMetrics(0) is the primary screen width in pixels, and index 1 below is the
        ' height. The "/" operator gives a Double, so fractional factors are kept. For example,
        ' 1920 / 800 = 2.4 and 1080 / 600 = 1.8.
        rs = GetSystemMetrics(0) / 800
        ' A 1280 x 1024 screen gives rs = 1280 / 800 = 1.6 and rsh = 1024 / 600 ≈ 1.7067, so rst ≈
        ' 1.6533. A screen smaller than 800 x 600 gives factors below 1. The metrics are read
        ' again on every call of comincia, so a resolution change is picked up when the next
        ' activity opens.
        rsh = GetSystemMetrics(1) / 600
        ' Averages the horizontal and vertical factors for sizes that must not stretch unevenly.
        ' With the numbers above, (2.4 + 1.8) / 2 = 2.1. On an 800 x 600 screen, all three factors
        ' are 1.
        rst = (rs + rsh) / 2
        ' Pi to 14 decimal places, assigned here rather than declared as a constant. Anything that
        ' reads pigreco before inizializza has run sees the value it held before.
        pigreco = 3.14159265358979
        ' Runs after the scale factors and pigreco are set and before definisci_contenuto. This
        ' order is repeated on every call of comincia.
        prep_testo.prep_testi()
        ' Rewrites indices 1 to 90 and 98 to 100 on every call of comincia. Any change made to
        ' those entries while an activity runs is overwritten when the next activity opens.
        definisci_contenuto()
    End Sub
    ''' <summary>
    ''' Entry point. It selects the startup activity, creates the shared controls, and then opens
    ''' that activity through comincia.
    ''' </summary>
    Public Sub partenza()
        ' Code -1 routes comincia to StartupIntervention. Setting it here, before comincia,
        ' decides which activity appears first.
        n_intervento = -1
        ' The shared controls are all loaded before any activity is prepared, because comincia is
        ' called only at the end of this sequence.
        carica_ct.carica_80button()
        ' The loaders run one after another with no condition or error handling around them. An
        ' exception in any of them ends partenza before comincia, so no activity opens.
        carica_lt.carica_70label()
        carica_l1_t.carica_label1()
        carica_l2_t.carica_30label2()
        carica_l3_t.carica_label3()
        carica_tt.carica_30textbox()
        carica_t1_t.carica_10textbox1()
        carica_pt.carica_50picturebox()
        carica_p1_t.carica_10picturebox1()
        carica_p2_t.carica_10picturebox2()
        carica_p3_t.carica_picturebox3()
        carica_pat.carica_10panel()
        carica_mag_imm_picturebox.carica_mag_imm()
        carica_sch_ar_picturebox.carica_sch_ar()
        carica_op_t.carica_40_label_op()
        carica_lin_t.carica_10lin()
        carica_elliss_t.carica_10elliss()
        carica_st.carica_20s()
        carica_s1_t.carica_20s1()
        carica_t1_t.carica_10textbox1()
        ' The textbox loaders numbered 2 to 8 run once each, in ascending order, after the line,
        ' ellipse and s loaders.
        carica_t2_t.carica_textbox2()
        carica_t3_t.carica_textbox3()
        carica_t4_t.carica_textbox4()
        carica_t5_t.carica_textbox5()
        carica_t6_t.carica_textbox6()
        carica_t7_t.carica_textbox7()
        carica_t8_t.carica_textbox8()
        ' Runs last, so the first activity starts with every shared control already created.
        comincia()
    End Sub
    ''' <summary>
    ''' Forwards the "back" action to the activity that is currently open, chosen by the same
    ''' n_intervento codes that comincia uses.
    ''' </summary>
    Public Sub ritorno()
        ' The code-to-activity mapping here must match the one in comincia entry for entry. A code
        ' present in only one of the two would open an activity whose back action does nothing, or
        ' the reverse. A value with no case is ignored.
        Select Case n_intervento
            ' Unlike comincia, ritorno does not call inizializza. The ritorno_int called here
            ' therefore sees the scale factors, texts and topic list left by the most recent
            ' comincia call. n_intervento is read once, so changing it inside ritorno_int does not
            ' redirect this call.
            Case Is = -7
                int_schede.ritorno_int()
            Case Is = -6
                int_istr.ritorno_int()
            Case Is = -5
                int_codice.ritorno_int()
            Case Is = -3
                ReviewIntervention.ritorno_int()
            Case Is = -2
                ObjectivesIntervention.ritorno_int()
            Case Is = -1
                ' -1 routes the back action to StartupIntervention, the same activity partenza
                ' opens at start.
                StartupIntervention.ritorno_int()
            Case Is = 0
                Intervention00.ritorno_int()
            Case Is = 1
                ExerciseRunner.ritorno_int()
            Case Is = 2
                ExerciseModule.ritorno_int()
            Case Is = 3
                MultiplicationExercises.ritorno_int()
            Case Is = 4
                MultiplicationExercises2.ritorno_int()
            Case Is = 5
                ExerciseRunner2.ritorno_int()
            Case Is = 6
                ExerciseRunner3.ritorno_int()
            Case Is = 7
                ExerciseController.ritorno_int()
            Case Is = 8
                MultiplicationExercises3.ritorno_int()
            Case Is = 9
                ExerciseRunner4.ritorno_int()
            Case Is = 10
                UnitExercises.ritorno_int()
            Case Is = 11
                ArithmeticExercises.ritorno_int()
            Case Is = 12
                MultiplicationExercises4.ritorno_int()
            Case Is = 13
                ExerciseController2.ritorno_int()
            Case Is = 14
                ArrayExercises.ritorno_int()
            Case Is = 15
                ExerciseModule2.ritorno_int()
            Case Is = 16
                ExerciseModule3.ritorno_int()
            Case Is = 17
                ExerciseRunner5.ritorno_int()
            Case Is = 18
                TimesTableExercises.ritorno_int()
            Case Is = 19
                ExerciseRunner6.ritorno_int()
            Case Is = 20
                ExerciseFlow.ritorno_int()
            Case Is = 21
                ExerciseRunner7.ritorno_int()
            Case Is = 22
                ExerciseRunner8.ritorno_int()
            Case Is = 23
                ExerciseModule4.ritorno_int()
            Case Is = 24
                ExerciseModule5.ritorno_int()
            Case Is = 25
                FlowchartExercises.ritorno_int()
            Case Is = 26
                ExerciseRunner9.ritorno_int()
            Case Is = 27
                ExerciseScreen.ritorno_int()
            Case Is = 28
                ExerciseRunner10.ritorno_int()
            Case Is = 29
                ExerciseController3.ritorno_int()
            Case Is = 30
                ExerciseModule6.ritorno_int()
            Case Is = 31
                ExerciseModule7.ritorno_int()
            Case Is = 32
                Intervention32.ritorno_int()
            Case Is = 33
                FractionExercises.ritorno_int()
            Case Is = 34
                ExerciseRunner11.ritorno_int()
            Case Is = 35
                ExerciseModule8.ritorno_int()
            Case Is = 36
                ExerciseRunner12.ritorno_int()
            Case Is = 37
                ExerciseController4.ritorno_int()
            Case Is = 38
                TimesTableExercises2.ritorno_int()
            Case Is = 39
                ExerciseRunner13.ritorno_int()
            Case Is = 40
                ExerciseController5.ritorno_int()
            Case Is = 41
                ExerciseRunner14.ritorno_int()
            Case Is = 42
                ExerciseForm.ritorno_int()
            Case Is = 43
                ExerciseModule9.ritorno_int()
            Case Is = 44
                AbacusExercises.ritorno_int()
            Case Is = 45
                ExerciseController6.ritorno_int()
            Case Is = 46
                ExerciseRunner15.ritorno_int()
            Case Is = 47
                ExerciseController7.ritorno_int()
            Case Is = 48
                ExerciseController8.ritorno_int()
            Case Is = 49
                ExerciseScreens.ritorno_int()
            Case Is = 50
                ExerciseController9.ritorno_int()
            Case Is = 51
                AbacusLessonModule.ritorno_int()
            Case Is = 52
                MultiplicationExercises5.ritorno_int()
            Case Is = 53
                MultiplicationExercises6.ritorno_int()
            Case Is = 54
                ExerciseModule10.ritorno_int()
            Case Is = 55
                ExerciseRunner16.ritorno_int()
            Case Is = 56
                ExerciseController10.ritorno_int()
            Case Is = 57
                ExerciseRunner17.ritorno_int()
            Case Is = 58
                ExerciseModule11.ritorno_int()
            Case Is = 59
                ExerciseRunner18.ritorno_int()
            Case Is = 60
                ' As in comincia, 60 is the highest code handled. For -4 and for any value outside
                ' -7 to 60, ritorno does nothing, and because inizializza is not called here,
                ' nothing is refreshed either.
                MathExercises2.ritorno_int()
        End Select
    End Sub
End Module
