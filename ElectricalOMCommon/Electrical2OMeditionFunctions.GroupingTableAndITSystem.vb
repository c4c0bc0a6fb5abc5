' Two cable-sizing calculations live here: a grouping (derating) factor for cables laid on trays,
' and the leakage current and largest earth resistance for an IT earthing system. getCgTable4C4_5
' returns 1.0 straight away for spaced cables or empty trays. It hands the IS standard, and the
' second standard for non-HFFR codes, to getCgTable4C4_5ForIS. Otherwise it walks nested tables
' keyed by installation code, core type, arrangement, tray count and circuits per tray, and some
' single-tray cases go to getCg. calcITSystemIffandRAmax collects the element, its boards up to
' the transformer source and the source's other branches, using _addAllNodesDownITSys for the
' subtrees. It then sums capacitive leakage per node through calcITSysytemIfc_mA, which reads
' µF/km from getCcForITRaMax and the shared cables table, and resistive leakage through
' calcITSysytemIfr_mA, and combines the two totals.
Partial Public Module Electrical2OMeditionFunctions
    ''' <summary>
    ''' Each member has an explicit number, so a colour scheme stored or compared as an integer
    ''' keeps its meaning if the members are reordered.
    ''' </summary>
    Public Enum EnumColorScheme
        BrownBlackGray = 0
        RedYellowBlue = 1
    End Enum

    ''' <summary>
    ''' Returns the grouping factor for cables on trays. It is selected by installation code ic,
    ''' core type, ArangementIndex, number of trays numTL and circuits per tray.
    ''' </summary>
    Public Function getCgTable4C4_5(ByVal ic As String, ByVal cable_core As Integer, ByVal ArangementIndex As Integer, ByVal numTL As Integer, ByVal numCirPerTray As Integer, standard As String, spaced2de As Boolean, CableActualCode As String) As Double
        ' Any combination without a row below keeps this value and returns 1.0, meaning no
        ' derating.
        Dim cg As Double = 1.0
        ' These checks run before the standard is examined, so spaced cables and empty trays
        ' return 1.0 under every standard.
        If (spaced2de = True) Then
            Return cg
        ElseIf numCirPerTray = 0 Then
            ' Only zero is caught here. A negative count passes on, and in the ladders below it
            ' matches the first "<= 1" test, so it gets the one-circuit factor.
            Return cg
        End If

        ' The string tests are exact and case-sensitive. CableActualCode is read only when
        ' standard equals the second value. Codes containing "HFFR" then fall through to the ic
        ' tables below.
        If standard = "IS" OrElse (standard = "Oblatra" AndAlso (Not CableActualCode.Contains("HFFR"))) Then
            ' Neither ic nor spaced2de is passed on, so under IS the installation code cannot
            ' change the result. spaced2de is already known to be False at this point.
            cg = getCgTable4C4_5ForIS(cable_core, ArangementIndex, numTL, numCirPerTray)
            Return cg
        ElseIf (ic = "1_4") Then
            If cable_core = 1 AndAlso ArangementIndex = 0 Then
                If numTL = 1 Then
                    ' Each ElseIf is an upper bound, so a count takes the first bound it does not
                    ' exceed. Example: one tray with 5 circuits is above 4 and within 6, giving
                    ' 0.71. Nine circuits reach the Else and give 0.68.
                    If numCirPerTray <= 1 Then
                        cg = 0.97
                    ElseIf numCirPerTray <= 2 Then
                        cg = 0.84
                    ElseIf numCirPerTray <= 3 Then
                        cg = 0.78
                    ElseIf numCirPerTray <= 4 Then
                        cg = 0.75
                    ElseIf numCirPerTray <= 6 Then
                        cg = 0.71
                    Else
                        cg = 0.68
                    End If
                ElseIf numTL = 2 Then
                    If numCirPerTray <= 1 Then
                        cg = 0.97
                    ElseIf numCirPerTray <= 2 Then
                        cg = 0.83
                    ElseIf numCirPerTray <= 3 Then
                        cg = 0.76
                    ElseIf numCirPerTray <= 4 Then
                        cg = 0.72
                    ElseIf numCirPerTray <= 6 Then
                        cg = 0.68
                    Else
                        cg = 0.63
                    End If
                ElseIf numTL = 3 Then
                    If numCirPerTray <= 1 Then
                        cg = 0.97
                    ElseIf numCirPerTray <= 2 Then
                        cg = 0.82
                    ElseIf numCirPerTray <= 3 Then
                        cg = 0.75
                    ElseIf numCirPerTray <= 4 Then
                        cg = 0.71
                    ElseIf numCirPerTray <= 6 Then
                        cg = 0.66
                    Else
                        cg = 0.61
                    End If
                ElseIf numTL = 6 Then
                    If numCirPerTray <= 1 Then
                        cg = 0.97
                    ElseIf numCirPerTray <= 2 Then
                        cg = 0.81
                    ElseIf numCirPerTray <= 3 Then
                        cg = 0.73
                    ElseIf numCirPerTray <= 4 Then
                        cg = 0.69
                    ElseIf numCirPerTray <= 6 Then
                        cg = 0.63
                    Else
                        cg = 0.58
                    End If
                End If
            End If
        ElseIf ic = "11_1" OrElse ic = "11_3" OrElse ic = "12_4" OrElse ic = "12_5" Then
            ' Single-core cables are split by arrangement 0 to 3. Any other arrangement index
            ' keeps 1.0.
            If cable_core = 1 Then
                If ArangementIndex = 0 Then
                    If numTL = 1 Then
                        ' The single-tray case is handed to getCg with installation 11 and "E".
                        ' The multi-tray rows are kept inline.
                        cg = getCg(11, "E", numCirPerTray, 1, 0.0, False, False, standard, 0, spaced2de, False, CableActualCode)
                    ElseIf numTL = 2 Then
                        ' Example: two trays with 3 circuits gives 0.8. With one circuit per tray
                        ' the factor is 1.0, unlike the "1_4" rows, which start at 0.97.
                        If numCirPerTray <= 1 Then
                            cg = 1.0
                        ElseIf numCirPerTray <= 2 Then
                            cg = 0.87
                        ElseIf numCirPerTray <= 3 Then
                            cg = 0.8
                        ElseIf numCirPerTray <= 4 Then
                            cg = 0.77
                        ElseIf numCirPerTray <= 6 Then
                            cg = 0.73
                        Else
                            cg = 0.68
                        End If
                    ElseIf numTL = 3 Then
                        If numCirPerTray <= 1 Then
                            cg = 1.0
                        ElseIf numCirPerTray <= 2 Then
                            cg = 0.86
                        ElseIf numCirPerTray <= 3 Then
                            cg = 0.79
                        ElseIf numCirPerTray <= 4 Then
                            cg = 0.76
                        ElseIf numCirPerTray <= 6 Then
                            cg = 0.71
                        Else
                            cg = 0.66
                        End If
                    ElseIf numTL = 6 Then
                        If numCirPerTray <= 1 Then
                            cg = 1.0
                        ElseIf numCirPerTray <= 2 Then
                            cg = 0.84
                        ElseIf numCirPerTray <= 3 Then
                            cg = 0.77
                        ElseIf numCirPerTray <= 4 Then
                            cg = 0.73
                        ElseIf numCirPerTray <= 6 Then
                            cg = 0.68
                        Else
                            cg = 0.64
                        End If
                    End If
                ElseIf ArangementIndex = 1 Then
                    ' In arrangement 1 the last two steps carry the same value, so any count above
                    ' 4 gives 0.91, 0.87 or 0.85 depending on the tray count. There is no row for
                    ' 6 trays, which keeps 1.0.
                    If numTL = 1 Then
                        If numCirPerTray <= 1 Then
                            cg = 1.0
                        ElseIf numCirPerTray <= 2 Then
                            cg = 1.0
                        ElseIf numCirPerTray <= 3 Then
                            cg = 0.98
                        ElseIf numCirPerTray <= 4 Then
                            cg = 0.95
                        ElseIf numCirPerTray <= 6 Then
                            cg = 0.91
                        Else
                            cg = 0.91
                        End If
                    ElseIf numTL = 2 Then
                        If numCirPerTray <= 1 Then
                            cg = 1.0
                        ElseIf numCirPerTray <= 2 Then
                            cg = 0.99
                        ElseIf numCirPerTray <= 3 Then
                            cg = 0.96
                        ElseIf numCirPerTray <= 4 Then
                            cg = 0.92
                        ElseIf numCirPerTray <= 6 Then
                            cg = 0.87
                        Else
                            cg = 0.87
                        End If
                    ElseIf numTL = 3 Then
                        If numCirPerTray <= 1 Then
                            cg = 1.0
                        ElseIf numCirPerTray <= 2 Then
                            cg = 0.98
                        ElseIf numCirPerTray <= 3 Then
                            cg = 0.95
                        ElseIf numCirPerTray <= 4 Then
                            cg = 0.91
                        ElseIf numCirPerTray <= 6 Then
                            cg = 0.85
                        Else
                            cg = 0.85
                        End If
                    End If
                ElseIf ArangementIndex = 2 Then
                    ' The single-tray case goes to getCg with the same arguments as arrangement 0.
                    ' Since spaced cables returned earlier, getCg always receives False for
                    ' spaced2de and a circuit count of at least 1. Three or more trays keep 1.0.
                    If numTL = 1 Then
                        cg = getCg(11, "E", numCirPerTray, 1, 0.0, False, False, standard, 0, spaced2de, False, CableActualCode)
                    ElseIf numTL = 2 Then
                        If numCirPerTray <= 1 Then
                            cg = 1.0
                        ElseIf numCirPerTray <= 2 Then
                            cg = 0.88
                        ElseIf numCirPerTray <= 3 Then
                            cg = 0.81
                        ElseIf numCirPerTray <= 4 Then
                            cg = 0.76
                        ElseIf numCirPerTray <= 6 Then
                            cg = 0.71
                        Else
                            cg = 0.7
                        End If
                    End If
                ElseIf ArangementIndex = 3 Then
                    ' Arrangement 3 has no step at 6. Every count above 4 gives 0.87 on one tray
                    ' or 0.85 on two. Other tray counts keep 1.0.
                    If numTL = 1 Then
                        If numCirPerTray <= 1 Then
                            cg = 1.0
                        ElseIf numCirPerTray <= 2 Then
                            cg = 0.91
                        ElseIf numCirPerTray <= 3 Then
                            cg = 0.89
                        ElseIf numCirPerTray <= 4 Then
                            cg = 0.88
                        Else
                            cg = 0.87
                        End If
                    ElseIf numTL = 2 Then
                        If numCirPerTray <= 1 Then
                            cg = 1.0
                        ElseIf numCirPerTray <= 2 Then
                            cg = 0.91
                        ElseIf numCirPerTray <= 3 Then
                            cg = 0.88
                        ElseIf numCirPerTray <= 4 Then
                            cg = 0.87
                        Else
                            cg = 0.85
                        End If
                    End If
                End If
            ElseIf ic = "12_4" Then
                ' This branch is reached only when cable_core is not 1. It does not test
                ' ArangementIndex, so every arrangement gets the same rows. Example: two trays
                ' with 5 circuits gives 0.81.
                If numTL = 1 Then
                    If numCirPerTray <= 1 Then
                        cg = 0.98
                    ElseIf numCirPerTray <= 2 Then
                        cg = 0.91
                    Else
                        cg = 0.87
                    End If
                ElseIf numTL = 2 Then
                    If numCirPerTray <= 1 Then
                        cg = 0.96
                    ElseIf numCirPerTray <= 2 Then
                        cg = 0.87
                    Else
                        cg = 0.81
                    End If
                ElseIf numTL = 3 Then
                    If numCirPerTray <= 1 Then
                        cg = 0.95
                    ElseIf numCirPerTray <= 2 Then
                        cg = 0.85
                    Else
                        cg = 0.78
                    End If
                End If
            ElseIf ic = "12_5" Then
                ' Only two steps exist. Any count above 1 gives 0.86 on one tray or 0.84 on two,
                ' and three or more trays keep 1.0.
                If numTL = 1 Then
                    If numCirPerTray <= 1 Then
                        cg = 0.96
                    Else
                        cg = 0.86
                    End If
                ElseIf numTL = 2 Then
                    If numCirPerTray <= 1 Then
                        cg = 0.95
                    Else
                        cg = 0.84
                    End If
                End If
            Else
                ' This branch serves "11_1" and "11_3" when cable_core is not 1. Its arrangement-0
                ' rows match the "12_4" rows and its arrangement-1 rows match the "12_5" rows, but
                ' they are separate copies, so an edit to one is not carried into the other.
                If ArangementIndex = 0 Then
                    If numTL = 1 Then
                        If numCirPerTray <= 1 Then
                            cg = 0.98
                        ElseIf numCirPerTray <= 2 Then
                            cg = 0.91
                        Else
                            cg = 0.87
                        End If
                    ElseIf numTL = 2 Then
                        If numCirPerTray <= 1 Then
                            cg = 0.96
                        ElseIf numCirPerTray <= 2 Then
                            cg = 0.87
                        Else
                            cg = 0.81
                        End If
                    ElseIf numTL = 3 Then
                        If numCirPerTray <= 1 Then
                            cg = 0.95
                        ElseIf numCirPerTray <= 2 Then
                            cg = 0.85
                        Else
                            cg = 0.78
                        End If
                    End If
                ElseIf ArangementIndex = 1 Then
                    If numTL = 1 Then
                        If numCirPerTray <= 1 Then
                            cg = 0.96
                        Else
                            cg = 0.86
                        End If
                    ElseIf numTL = 2 Then
                        If numCirPerTray <= 1 Then
                            cg = 0.95
                        Else
                            cg = 0.84
                        End If
                    End If
                End If
            End If
        ElseIf ic = "11_2" Then
            ' For 11_2 only cable_core 0 has rows; every other core type keeps 1.0.
            If cable_core = 0 Then
                ' For "11_2", arrangement 0 has three steps per tray count. Anything above 2
                ' circuits takes the last value, for example 0.86 on three trays.
                If ArangementIndex = 0 Then
                    If numTL = 1 Then
                        If numCirPerTray <= 1 Then
                            cg = 1.0
                        ElseIf numCirPerTray <= 2 Then
                            cg = 0.98
                        Else
                            cg = 0.96
                        End If
                    ElseIf numTL = 2 Then
                        If numCirPerTray <= 1 Then
                            cg = 0.97
                        ElseIf numCirPerTray <= 2 Then
                            cg = 0.93
                        Else
                            cg = 0.89
                        End If
                    ElseIf numTL = 3 Then
                        If numCirPerTray <= 1 Then
                            cg = 0.96
                        ElseIf numCirPerTray <= 2 Then
                            cg = 0.92
                        Else
                            cg = 0.86
                        End If
                    End If
                ElseIf ArangementIndex = 1 Then
                    ' Arrangement 1 covers only one or two trays. Above 2 circuits the factor is
                    ' 0.89 or 0.86.
                    If numTL = 1 Then
                        If numCirPerTray <= 1 Then
                            cg = 1.0
                        ElseIf numCirPerTray <= 2 Then
                            cg = 0.91
                        Else
                            cg = 0.89
                        End If
                    ElseIf numTL = 2 Then
                        If numCirPerTray <= 1 Then
                            cg = 1.0
                        ElseIf numCirPerTray <= 2 Then
                            cg = 0.9
                        Else
                            cg = 0.86
                        End If
                    End If
                ElseIf ArangementIndex = 2 Then
                    If numTL = 1 Then
                        ' The getCg call is the same as in the "11_1" group. The rows for 2, 3 and
                        ' 6 trays that follow repeat the "11_1" single-core arrangement-0 rows
                        ' value for value.
                        cg = getCg(11, "E", numCirPerTray, 1, 0.0, False, False, standard, 0, spaced2de, False, CableActualCode)
                    ElseIf numTL = 2 Then
                        If numCirPerTray <= 1 Then
                            cg = 1.0
                        ElseIf numCirPerTray <= 2 Then
                            cg = 0.87
                        ElseIf numCirPerTray <= 3 Then
                            cg = 0.8
                        ElseIf numCirPerTray <= 4 Then
                            cg = 0.77
                        ElseIf numCirPerTray <= 6 Then
                            cg = 0.73
                        Else
                            cg = 0.68
                        End If
                    ElseIf numTL = 3 Then
                        If numCirPerTray <= 1 Then
                            cg = 1.0
                        ElseIf numCirPerTray <= 2 Then
                            cg = 0.86
                        ElseIf numCirPerTray <= 3 Then
                            cg = 0.79
                        ElseIf numCirPerTray <= 4 Then
                            cg = 0.76
                        ElseIf numCirPerTray <= 6 Then
                            cg = 0.71
                        Else
                            cg = 0.66
                        End If
                    ElseIf numTL = 6 Then
                        If numCirPerTray <= 1 Then
                            cg = 1.0
                        ElseIf numCirPerTray <= 2 Then
                            cg = 0.84
                        ElseIf numCirPerTray <= 3 Then
                            cg = 0.77
                        ElseIf numCirPerTray <= 4 Then
                            cg = 0.73
                        ElseIf numCirPerTray <= 6 Then
                            cg = 0.68
                        Else
                            cg = 0.64
                        End If
                    End If
                ElseIf ArangementIndex = 3 Then
                    If numTL = 1 Then
                        ' The single tray again goes to getCg. The two-tray rows below repeat the
                        ' "11_1" single-core arrangement-2 rows: 1.0, 0.88, 0.81, 0.76, 0.71 and
                        ' 0.7.
                        cg = getCg(11, "E", numCirPerTray, 1, 0.0, False, False, standard, 0, spaced2de, False, CableActualCode)
                    ElseIf numTL = 2 Then
                        If numCirPerTray <= 1 Then
                            cg = 1.0
                        ElseIf numCirPerTray <= 2 Then
                            cg = 0.88
                        ElseIf numCirPerTray <= 3 Then
                            cg = 0.81
                        ElseIf numCirPerTray <= 4 Then
                            cg = 0.76
                        ElseIf numCirPerTray <= 6 Then
                            cg = 0.71
                        Else
                            cg = 0.7
                        End If
                    End If
                End If
            End If
        ElseIf ic = "11_4" OrElse ic = "11_6" OrElse ic = "11_8" OrElse ic = "12_6" OrElse ic = "12_8" OrElse ic = "12_9" Then
            ' Only the one-tray row splits at 5 and 7 circuits. Two or more trays use the shorter
            ' scale that ends at 6.
            If cable_core = 1 Then
                ' Example: one tray with 5 circuits passes 4 and stops at "<= 5", giving 0.8. The
                ' same 5 circuits on two trays fall in "<= 6" and give 0.76.
                If ArangementIndex = 0 Then
                    If numTL = 1 Then
                        If numCirPerTray <= 1 Then
                            cg = 1.0
                        ElseIf numCirPerTray <= 2 Then
                            cg = 0.87
                        ElseIf numCirPerTray <= 3 Then
                            cg = 0.82
                        ElseIf numCirPerTray <= 4 Then
                            cg = 0.8
                        ElseIf numCirPerTray <= 5 Then
                            cg = 0.8
                        ElseIf numCirPerTray <= 6 Then
                            cg = 0.79
                        ElseIf numCirPerTray <= 7 Then
                            cg = 0.79
                        Else
                            cg = 0.78
                        End If
                    ElseIf numTL = 2 Then
                        If numCirPerTray <= 1 Then
                            cg = 1.0
                        ElseIf numCirPerTray <= 2 Then
                            cg = 0.86
                        ElseIf numCirPerTray <= 3 Then
                            cg = 0.8
                        ElseIf numCirPerTray <= 4 Then
                            cg = 0.78
                        ElseIf numCirPerTray <= 6 Then
                            cg = 0.76
                        Else
                            cg = 0.73
                        End If
                    ElseIf numTL = 3 Then
                        If numCirPerTray <= 1 Then
                            cg = 1.0
                        ElseIf numCirPerTray <= 2 Then
                            cg = 0.85
                        ElseIf numCirPerTray <= 3 Then
                            cg = 0.79
                        ElseIf numCirPerTray <= 4 Then
                            cg = 0.76
                        ElseIf numCirPerTray <= 6 Then
                            cg = 0.73
                        Else
                            cg = 0.7
                        End If
                    ElseIf numTL = 6 Then
                        If numCirPerTray <= 1 Then
                            cg = 1.0
                        ElseIf numCirPerTray <= 2 Then
                            cg = 0.84
                        ElseIf numCirPerTray <= 3 Then
                            cg = 0.77
                        ElseIf numCirPerTray <= 4 Then
                            cg = 0.73
                        ElseIf numCirPerTray <= 6 Then
                            cg = 0.68
                        Else
                            cg = 0.64
                        End If
                    End If
                ElseIf ArangementIndex = 1 Then
                    If numTL = 1 Then
                        ' A single tray in this arrangement returns 1.0 for any circuit count.
                        cg = 1.0
                    ElseIf numTL = 2 Then
                        ' Spaced arrangement 1 derates only slightly. Two trays with 5 or more
                        ' circuits give 0.96, and three trays give 0.93. A 6-tray count keeps 1.0.
                        If numCirPerTray <= 1 Then
                            cg = 1.0
                        ElseIf numCirPerTray <= 2 Then
                            cg = 0.99
                        ElseIf numCirPerTray <= 3 Then
                            cg = 0.98
                        ElseIf numCirPerTray <= 4 Then
                            cg = 0.97
                        Else
                            cg = 0.96
                        End If
                    ElseIf numTL = 3 Then
                        If numCirPerTray <= 1 Then
                            cg = 1.0
                        ElseIf numCirPerTray <= 2 Then
                            cg = 0.98
                        ElseIf numCirPerTray <= 3 Then
                            cg = 0.97
                        ElseIf numCirPerTray <= 4 Then
                            cg = 0.96
                        Else
                            cg = 0.93
                        End If
                    End If
                End If
            ElseIf numTL = 1 Then
                If numCirPerTray <= 1 Then
                    cg = 1.0
                ElseIf numCirPerTray <= 2 Then
                    cg = 0.97
                Else
                    cg = 0.96
                End If
            ElseIf numTL = 2 Then
                If numCirPerTray <= 1 Then
                    cg = 0.98
                ElseIf numCirPerTray <= 2 Then
                    cg = 0.93
                Else
                    cg = 0.89
                End If
            ElseIf numTL = 3 Then
                If numCirPerTray <= 1 Then
                    cg = 0.97
                ElseIf numCirPerTray <= 2 Then
                    cg = 0.93
                Else
                    cg = 0.86
                End If
            End If
        ElseIf ic = "11_5" OrElse ic = "11_7" OrElse ic = "11_9" Then
            ' Only core type 0 has rows in this group. Any other cable_core returns 1.0.
            If cable_core = 0 Then
                ' These rows match the single-core arrangement-0 rows of the 11_4 group. An edit
                ' to one set is not reflected in the other.
                If ArangementIndex = 1 Then
                    ' Here arrangement 1, not 0, selects the long scale. Example: three trays with
                    ' 8 circuits exceed 6 and give 0.7.
                    If numTL = 1 Then
                        If numCirPerTray <= 1 Then
                            cg = 1.0
                        ElseIf numCirPerTray <= 2 Then
                            cg = 0.87
                        ElseIf numCirPerTray <= 3 Then
                            cg = 0.82
                        ElseIf numCirPerTray <= 4 Then
                            cg = 0.8
                        ElseIf numCirPerTray <= 5 Then
                            cg = 0.8
                        ElseIf numCirPerTray <= 6 Then
                            cg = 0.79
                        ElseIf numCirPerTray <= 7 Then
                            cg = 0.79
                        Else
                            cg = 0.78
                        End If
                    ElseIf numTL = 2 Then
                        If numCirPerTray <= 1 Then
                            cg = 1.0
                        ElseIf numCirPerTray <= 2 Then
                            cg = 0.86
                        ElseIf numCirPerTray <= 3 Then
                            cg = 0.8
                        ElseIf numCirPerTray <= 4 Then
                            cg = 0.78
                        ElseIf numCirPerTray <= 6 Then
                            cg = 0.76
                        Else
                            cg = 0.73
                        End If
                    ElseIf numTL = 3 Then
                        If numCirPerTray <= 1 Then
                            cg = 1.0
                        ElseIf numCirPerTray <= 2 Then
                            cg = 0.85
                        ElseIf numCirPerTray <= 3 Then
                            cg = 0.79
                        ElseIf numCirPerTray <= 4 Then
                            cg = 0.76
                        ElseIf numCirPerTray <= 6 Then
                            cg = 0.73
                        Else
                            cg = 0.7
                        End If
                    ElseIf numTL = 6 Then
                        If numCirPerTray <= 1 Then
                            cg = 1.0
                        ElseIf numCirPerTray <= 2 Then
                            cg = 0.84
                        ElseIf numCirPerTray <= 3 Then
                            cg = 0.77
                        ElseIf numCirPerTray <= 4 Then
                            cg = 0.73
                        ElseIf numCirPerTray <= 6 Then
                            cg = 0.68
                        Else
                            cg = 0.64
                        End If
                    End If
                Else
                    ' The Else covers every arrangement index other than 1, including 0 and any
                    ' out-of-range value. A single tray gives 1.0 whatever the circuit count.
                    If numTL = 1 Then
                        cg = 1.0
                    ElseIf numTL = 2 Then
                        If numCirPerTray <= 1 Then
                            cg = 0.97
                        ElseIf numCirPerTray <= 2 Then
                            cg = 0.95
                        Else
                            cg = 0.93
                        End If
                    ElseIf numTL = 3 Then
                        If numCirPerTray <= 1 Then
                            cg = 0.96
                        ElseIf numCirPerTray <= 2 Then
                            cg = 0.94
                        Else
                            cg = 0.9
                        End If
                    End If
                End If
            End If
        End If
        ' Every path that does not return earlier ends here. An ic outside the listed groups, a
        ' core type or arrangement without rows, or a tray count such as 4 or 5 leaves cg at 1.0.
        Return cg
    End Function

End Module

''' <summary>
''' Module members are shared and can be called without an instance. The IT calculation below relies
''' on that, calling the three helper functions unqualified.
''' </summary>
Public Module NR_ITSignaling

    ''' <summary>
    ''' Depth-first walk that adds every child but descends only into boards that are not
    ''' transformers. A transformer board is counted, but nothing below it is. Each node is added
    ''' before its descendants.
    ''' </summary>
    Sub _addAllNodesDownITSys(p As db, ByRef list As List(Of element))
        ' Children are visited in their stored order, so the list is extended in pre-order. The
        ' recursion depth equals the nesting depth of ordinary boards.
        For Each el As element In p.Nodes
            ' AndAlso makes the cast to db run only after the node type has been confirmed as DB,
            ' so other node types are never cast.
            If el.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.DB AndAlso (Not CType(el, db).IsTransformer) Then
                list.Add(el)
                ' The recursive call appends into the same list, so the whole subtree lands
                ' directly after its board.
                _addAllNodesDownITSys(el, list)
            Else
                ' Transformer boards and non-board nodes such as loads are added here as leaves.
                ' Their own children are never visited.
                list.Add(el)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Returns {total fault current, largest earth resistance}. The total covers el, the boards
    ''' above it up to the source, and the source's other children with the subtrees walked below.
    ''' </summary>
    Public Function calcITSystemIffandRAmax(el As element, local_length As Double, local_s1 As Double, local_cable As Integer, local_phase As Integer, local_voltage As Double, local_freq As Double, local_touch_voltage As Double) As Double()
        ' el goes in first. The summing loop later finds it by reference identity to substitute
        ' the local_* values.
        Dim listSocN As List(Of element) = New List(Of element)
        listSocN.Add(el)

        ' el must have a parent, because the TRAFO test below reads p.TreeNodeType without
        ' checking for Nothing and throws if p is Nothing.
        Dim p As ElectricalOMCommon.Tree.TreeNode = el.Parent
        ' A TRAFO node would also end the loop on its first test. The jump leaves listSocN holding
        ' only el.
        If p.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.TRAFO Then
            GoTo SOCN
        End If
        ' Climbs through distribution boards that are not transformers. It stops at the first
        ' transformer board, TRAFO node, node of another type, or at the root, and leaves p on
        ' that node.
        While p IsNot Nothing AndAlso (p.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.DB AndAlso (Not CType(p, db).IsTransformer))
            ' Each ordinary board between el and the source joins the list. The source check
            ' further down can then skip the branch already covered.
            listSocN.Add(CType(p, db))
            p = p.Parent
        End While
SOCN:

        Dim TreeStart As ElectricalOMCommon.Tree.TreeNode = Nothing
        Dim TreeChildSOC As List(Of db) = New List(Of db)

        ' Only a transformer board or TRAFO node above the chain counts as the source. In every
        ' other case, including a climb that ran past the root, the result is {0, 0}.
        If p IsNot Nothing AndAlso ((p.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.DB AndAlso CType(p, db).IsTransformer) OrElse p.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.TRAFO) Then
            ' The source node is never added to listSocN, so it contributes no leakage of its own.
            ' Only the nodes below it are summed.
            TreeStart = p
            For Each child As element In TreeStart.Nodes
                ' The child heading el's own chain is already in the list, so it is skipped here
                ' and counted once.
                If Not listSocN.Contains(child) Then
                    ' The rule matches _addAllNodesDownITSys. An ordinary board is added and then
                    ' walked. A transformer board or any other node is added without descending,
                    ' so a second transformer stops the walk.
                    If child.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.DB AndAlso (Not CType(child, db).IsTransformer) Then
                        listSocN.Add(child)
                        _addAllNodesDownITSys(child, listSocN)
                    Else
                        listSocN.Add(child)
                    End If

                End If
            Next

            ' Both totals are in mA. The capacitive and resistive parts are kept separate until
            ' the end because they are combined in quadrature, not added.
            Dim iffc_mA_tot As Double = 0.0
            Dim ifr_mA_tot As Double = 0.0

            ' The list holds el, its chain of boards below the source, and everything gathered
            ' from the source's other children. Each node contributes one capacitive and one
            ' resistive term.
            For Each item As element In listSocN
                ' The element being calculated uses the local_* arguments rather than its stored
                ' fields, so values still being edited count in the total. Every other node uses
                ' its own length, s1, cable, VoltsPhase and Frequency, and its type field is
                ' passed as the phase argument.
                If item Is el Then
                    iffc_mA_tot += calcITSysytemIfc_mA(local_length, local_s1, local_cable, local_phase, local_voltage, local_freq)
                    ' The resistive term depends only on voltage, so el's local length, section
                    ' and cable change only the capacitive total.
                    ifr_mA_tot += calcITSysytemIfr_mA(local_voltage)
                Else
                    iffc_mA_tot += calcITSysytemIfc_mA(item.length, item.s1, item.cable, item.type, item.VoltsPhase, item.Frequency)
                    ifr_mA_tot += calcITSysytemIfr_mA(item.VoltsPhase)
                End If
            Next

            ' Capacitive and resistive leakage are added in quadrature, not summed, because they
            ' are 90° apart. Example: 3 and 4 give 5.
            Dim iffr_mA_tot As Double = Math.Sqrt(iffc_mA_tot * iffc_mA_tot + ifr_mA_tot * ifr_mA_tot)
            ' The largest earth resistance is the touch voltage divided by the total fault
            ' current. The factor 1000 turns the mA total into amperes. Example: 50 V over 5 mA
            ' gives 10000 Ω. A zero total gives Infinity, or NaN if the touch voltage is also
            ' zero, because this is Double division and does not throw.
            Dim local_ra_max As Double = 1000.0 * local_touch_voltage / iffr_mA_tot
            ' Index 0 is the combined leakage in mA and index 1 the resistance limit in ohms,
            ' since 1000 × V / mA gives Ω.
            Return {iffr_mA_tot, local_ra_max}
        End If
        ' Both entries are zero when no transformer source is found. When a source is found, a
        ' zero leakage total gives Infinity or NaN at index 1 instead, so {0, 0} is distinct from
        ' that case.
        Return {0, 0}
    End Function

    ''' <summary>
    ''' Calculates and returns IFC0 [mA]
    ''' </summary>
    ''' <param name="length">[m]</param>
    ''' <param name="s1">Section [mm²]</param>
    ''' <param name="cable_id">Cable ID</param>
    ''' <param name="phase">1 or 2 [int]</param>
    ''' <param name="volts">[V]</param>
    ''' <param name="Freq">[Hz]</param>
    ''' <returns></returns>
    Public Function calcITSysytemIfc_mA(length As Double, s1 As Double, cable_id As Integer, phase As Integer, volts As Double, Freq As Double) As Double
        ' Length arrives in metres but the capacitance table is per km, so it is scaled to km
        ' before use.
        Dim local_l As Double = length / 1000.0
        ' The capacitance depends on the cable's armour and insulation in the shared cables table
        ' and on the section. phase matters only for armoured cables, where any value other than 1
        ' doubles the figure.
        Dim c As Double = getCcForITRaMax(cable_id, s1, phase)
        ' This is I = 2πf·C·U, where C is the µF/km figure times the length in km. The 1e-6 from
        ' µF and the ×1000 to mA combine into the single /1000. Example: 100 m, 0.3296 µF/km, 50
        ' Hz and 230 V give 0.1 × 23815.6 / 1000 ≈ 2.38 mA.
        Return local_l * (2 * Math.PI * c * Freq * volts) / 1000.0
    End Function

    ''' <summary>
    ''' Calculates and returns IFR [mA]
    ''' </summary>
    ''' <param name="volts"></param>
    ''' <returns></returns>
    Public Function calcITSysytemIfr_mA(volts As Double) As Double
        ' This divisor is fixed and does not depend on cable length or section. The result is
        ' volts / 1000, e.g. 230 V gives 0.23.
        Dim local_ra_med As Double = 1000.0
        ' Each node adds volts / 1000 mA whatever its cable. Example: ten 230 V nodes add 2.3 mA
        ' to the resistive total in calcITSystemIffandRAmax.
        Return volts / local_ra_med
    End Function


    ''' <summary>
    ''' Returns capacitance in µF/km, chosen from the cable's armour_en and insulation fields and
    ''' the section s1 in mm².
    ''' </summary>
    Public Function getCcForITRaMax(cable As Integer, s1 As Double, phase As Integer) As Double
        ' NoArmour is True only when armour_en is exactly "No". The last branch below therefore
        ' serves every other value.
        Dim NoArmour As Boolean = (cables(cable)("armour_en") = "No")
        ' The comparison is exact, so any insulation value other than "PVC", including a different
        ' spelling or case, selects the non-PVC list.
        Dim PVC As Boolean = cables(cable)("insulation") = "PVC"
        ' This branch ignores the phase argument. Each PVC value is 3.2 times the non-PVC value
        ' for the same section, e.g. 0.103 × 3.2 = 0.3296. An edit to one list is not carried into
        ' the other.
        If NoArmour Then
            ' Non-armoured, non-PVC cables have the lowest values. Example: 4 mm² is within 6 and
            ' gives 0.103 µF/km, which over 100 m at 230 V and 50 Hz is about 0.74 mA.
            If PVC = False Then
                ' A section between breakpoints uses the next larger row, e.g. 20 mm² takes the 25
                ' mm² value. Above 120 mm² this branch has a single value, while the last branch
                ' also splits at 150.
                If s1 <= 6 Then
                    Return 0.103 'uF/Km
                ElseIf s1 <= 10 Then
                    Return 0.11
                ElseIf s1 <= 16 Then
                    Return 0.121
                ElseIf s1 <= 25 Then
                    Return 0.14
                ElseIf s1 <= 35 Then
                    Return 0.141
                ElseIf s1 <= 50 Then
                    Return 0.147
                ElseIf s1 <= 70 Then
                    Return 0.153
                ElseIf s1 <= 95 Then
                    Return 0.156
                ElseIf s1 <= 120 Then
                    Return 0.16
                Else
                    Return 0.161
                End If
            Else
                'in uF/Km
                If s1 <= 6 Then
                    ' Example: 8 mm² exceeds 6 and falls in the 10 mm² row, giving 0.352 µF/km.
                    Return 0.3296
                ElseIf s1 <= 10 Then
                    Return 0.352
                ElseIf s1 <= 16 Then
                    Return 0.3872
                ElseIf s1 <= 25 Then
                    Return 0.448
                ElseIf s1 <= 35 Then
                    Return 0.4512
                ElseIf s1 <= 50 Then
                    Return 0.4704
                ElseIf s1 <= 70 Then
                    Return 0.4896
                ElseIf s1 <= 95 Then
                    Return 0.4992
                ElseIf s1 <= 120 Then
                    Return 0.512
                Else
                    Return 0.5152
                End If
            End If
        Else
            ' 2 safer side
            If s1 <= 6 Then
                ' Every row in this branch has the same form: phase 1 returns the base figure and
                ' any other value, including 0 or 3, returns exactly twice it. Example: 0.27
                ' becomes 0.54.
                If phase = 1 Then
                    Return 0.27
                Else
                    Return 0.54
                End If
            ElseIf s1 <= 10 Then
                If phase = 1 Then
                    Return 0.288
                Else
                    Return 0.576
                End If
            ElseIf s1 <= 16 Then
                If phase = 1 Then
                    Return 0.319
                Else
                    Return 0.638
                End If
            ElseIf s1 <= 25 Then
                If phase = 1 Then
                    Return 0.346
                Else
                    Return 0.692
                End If
            ElseIf s1 <= 35 Then
                If phase = 1 Then
                    Return 0.36
                Else
                    Return 0.72
                End If
            ElseIf s1 <= 50 Then
                If phase = 1 Then
                    Return 0.38
                Else
                    Return 0.76
                End If
            ElseIf s1 <= 70 Then
                If phase = 1 Then
                    Return 0.399
                Else
                    Return 0.798
                End If
            ElseIf s1 <= 95 Then
                If phase = 1 Then
                    Return 0.423
                Else
                    Return 0.846
                End If
            ElseIf s1 <= 120 Then
                If phase = 1 Then
                    Return 0.435
                Else
                    Return 0.87
                End If
            ElseIf s1 <= 150 Then
                ' This branch alone splits at 150 mm². A 150 mm² cable gives 0.449 and a 185 mm²
                ' cable gives 0.464 for phase 1, while the non-armoured lists give one value for
                ' everything above 120.
                If phase = 1 Then
                    Return 0.449
                Else
                    Return 0.898
                End If
            Else
                ' Any section above 150 mm², however large, takes this last row. An s1 of zero or
                ' below takes the first row.
                If phase = 1 Then
                    Return 0.464
                Else
                    Return 0.928
                End If
            End If
        End If
    End Function

End Module
