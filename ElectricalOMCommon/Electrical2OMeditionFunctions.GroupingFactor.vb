' Works out the grouping factor Cg for a set of circuits laid together, from the installation
' method, the number of circuits, a core code, the spacing and several flags. The single function
' getCg first tries early exits that return 1 or pass the whole job to the ASNZS_Functions
' helpers. It then picks one of two sets of hard-coded tables according to ElectricalCalc, and in
' between it hands IS, Oblatra and SANS cases to their own helpers. Within each set, a chain of
' ElseIf tests on method, cores, spacing and count selects one figure, and a few figures are
' interpolated from spacing. GlobalData.CoreRegulation and ElectricalCalc are read on every call
' to choose the route, and any result that comes from the tables is rounded to two decimals.
Partial Public Module Electrical2OMeditionFunctions


    ''' <summary>
    ''' Spacing is compared with exact Double literals throughout (0, 0.15, 0.3, 0.45, 0.6, 0.125,
    ''' 0.25, 0.5, 1 and the -1 code). A caller must pass those very values, or the factor stays at
    ''' 1. The only exception is the method 22 multicore range, which is interpolated. CableCore is
    ''' tested as 0 or 1 and GroundFlatOrTrifoil as -1, 0 or 1. Standard and cableCode are read only
    ''' when ElectricalCalc is True. embedded_enclosed and Installation_Method_17 are read only in
    ''' the final Else group of tables.
    ''' </summary>
    Public Function getCg(ByVal InstallMethod As Integer, ByVal Installation_Method_17 As String, ByVal Groups As Integer, ByVal CableCore As Integer, ByVal Spacing As Double, ByVal Setting_CheckBox2 As Boolean, ByVal Setting_CheckBox3 As Boolean, ByVal Standard As String, ByVal GroundFlatOrTrifoil As Integer, ByVal spaced2xDe As Boolean, ByVal embedded_enclosed As Boolean, cableCode As String) As Double

        ' added special case for NEC USA never grouping rule
        If (GlobalData.CoreRegulation = GlobalData.EnumCoreRegulation.NEC_USA) Then
            ' GlobalData.CoreRegulation is checked before any argument, so under NEC_USA every
            ' input gives exactly 1, even a Groups of 0 or below, and the final rounding is
            ' skipped.
            Return 1
        End If

        ' The ground test runs before the general ASNZS test, so a method that both helpers accept
        ' is handled as ground. Both helper results are returned as given, without the two-decimal
        ' rounding at the end. Both calls also come before the Groups = 1 check, so the helpers
        ' see single-circuit cases too.
        If (ASNZS_Functions.IsASNZSGroundMethod(InstallMethod)) Then
            ' The helper receives Booleans built here. The second argument is True only when
            ' CableCore is 1. The third is True for any GroundFlatOrTrifoil other than 1, so 0 and
            ' -1 both give True. Spacing is raised to at least 0, so the -1 code used in the
            ' tables below arrives as 0.
            Return ASNZS_Functions.getCgForASNZSGround(InstallMethod, CableCore = 1, GroundFlatOrTrifoil <> 1, System.Math.Max(Spacing, 0), Groups, False)
        ElseIf (ASNZS_Functions.IsASNZSMethod(InstallMethod)) Then
            ' Reached only when the ground test failed. Groups is passed through unchanged and the
            ' result is not rounded here.
            Return ASNZS_Functions.getCgForASNZS(InstallMethod, Groups, False)
        ElseIf (spaced2xDe AndAlso InstallMethod <> 21 AndAlso InstallMethod <> 22 AndAlso InstallMethod <> 23 AndAlso InstallMethod <> 24) Then ' Grouping factor deemed equal to one in case of 2xDe spaced
            Return 1
        End If

        ' Any branch below that finds no row for its inputs, such as an unlisted spacing or an
        ' unhandled method and core pair, leaves this 1 in place. The final rounding then returns
        ' it as 1.
        Dim Cg As Double = 1.0 ' First, the factor is set to 1 by default

        ' One circuit has nothing to group with, so 1 comes back unrounded. Counts of 0 or below
        ' are not caught here. They go into the tables, where each chain's Else or <= test decides
        ' what they get.
        If (Groups = 1) Then
            Return Cg
        End If

        ' When ElectricalCalc is False, this branch is used whatever Standard, cableCode,
        ' embedded_enclosed or Installation_Method_17 hold. The tests run in order and the first
        ' match wins. Methods 1 and 11 are steered by the two checkbox flags, methods 21, 22 and
        ' 24 by CableCore, and method 23 ignores CableCore. A method with no branch here keeps Cg
        ' at 1; examples are methods 2, 5, 12 and 14, method 11 with both flags cleared, and
        ' method 21 with CableCore 2.
        If Not ElectricalCalc Then ' MUST USE IEC 60364-5-52 TABLE A.52-17 DATA

            ' The code up to Groups = 10 is already written for IEC, now we're adding for values more than 10 till 20

            '**** CONDUIT INSTALLATIONS
            ' Added 1 As well
            If InstallMethod = 3 OrElse InstallMethod = 4 OrElse InstallMethod = 6 OrElse InstallMethod = 7 OrElse InstallMethod = 8 OrElse InstallMethod = 9 OrElse InstallMethod = 10 OrElse InstallMethod = 15 _
                OrElse (InstallMethod = 1 AndAlso Not Setting_CheckBox2 AndAlso Not Setting_CheckBox3) Then
                ' Method 1 takes this table only when both checkboxes are cleared. With either
                ' checkbox set it goes to one of the two method 1 tables further down. Up to 10
                ' circuits every count has an entry; above 10 a count takes the value of the next
                ' listed even count from 12 to 20, and above 20 the 20-circuit value.
                If Groups = 2 Then
                    Cg = 0.8
                ElseIf Groups = 3 Then
                    Cg = 0.7
                ElseIf Groups = 4 Then
                    Cg = 0.65
                ElseIf Groups = 5 Then
                    Cg = 0.6
                ElseIf Groups = 6 Then
                    Cg = 0.57
                ElseIf Groups = 7 Then
                    Cg = 0.54
                ElseIf Groups = 8 Then
                    Cg = 0.52
                ElseIf Groups = 9 Then
                    Cg = 0.5
                ElseIf Groups = 10 Then
                    Cg = 0.48
                ElseIf Groups <= 12 Then
                    Cg = 0.45
                ElseIf Groups <= 14 Then
                    Cg = 0.43
                ElseIf Groups <= 16 Then
                    Cg = 0.41
                ElseIf Groups <= 18 Then
                    Cg = 0.39
                ElseIf Groups <= 20 Then
                    Cg = 0.38
                Else
                    Cg = 0.38

                End If

                '**** METALLIC CONDUIT INSULATED CABLES
            ElseIf InstallMethod = 13 Then
                ' Counts 2 to 9 are listed. A count of 10 or more, and also a count of 0 or below,
                ' falls to the Else and gets 0.77. The figures flatten from six circuits on, with
                ' 6 to 8 all giving 0.78.
                If Groups = 2 Then
                    Cg = 0.86
                ElseIf Groups = 3 Then
                    Cg = 0.82
                ElseIf Groups = 4 Then
                    Cg = 0.8
                ElseIf Groups = 5 Then
                    Cg = 0.79
                ElseIf Groups = 6 Then
                    Cg = 0.78
                ElseIf Groups = 7 Then
                    Cg = 0.78
                ElseIf Groups = 8 Then
                    Cg = 0.78
                ElseIf Groups = 9 Then
                    Cg = 0.77
                Else
                    Cg = 0.77

                End If
                '***** IN THERMALLY INSULATED WALL
            ElseIf InstallMethod = 1 AndAlso Setting_CheckBox2 Then
                ' A method 1 cable with both checkboxes set lands here, because this test comes
                ' before the CheckBox3 one. Counts 2 to 8 are listed, and 9 or more share 0.7.
                If Groups = 2 Then
                    Cg = 0.85
                ElseIf Groups = 3 Then
                    Cg = 0.79
                ElseIf Groups = 4 Then
                    Cg = 0.75
                ElseIf Groups = 5 Then
                    Cg = 0.73
                ElseIf Groups = 6 Then
                    Cg = 0.72
                ElseIf Groups = 7 Then
                    Cg = 0.71
                ElseIf Groups = 8 Then
                    Cg = 0.7
                Else
                    Cg = 0.7

                End If
                '**** ON WALL - TROUGH - LADDER AND MULTICORE CABLES (EG, SWA)
            ElseIf InstallMethod = 1 AndAlso Setting_CheckBox3 Then
                ' Reached only with CheckBox2 cleared. There are just two figures: 0.94 for two
                ' circuits and 0.9 for every other count, however large.
                If Groups = 2 Then
                    Cg = 0.94
                Else
                    Cg = 0.9

                End If

                '*** STRAY CAPACITANCE
                ' Issue in 3.87
            ElseIf InstallMethod = 11 AndAlso Setting_CheckBox2 Then
                ' For method 11 the CheckBox2 test comes before the CheckBox3 one. With both flags
                ' set this table is used; with neither set, no method 11 branch matches and Cg
                ' stays 1. In the single-core list, Groups = 11 has no entry of its own. It falls
                ' to the Else and takes 0.7, the same as 12 and above.
                If CableCore = 1 Then
                    If Groups = 2 Then
                        Cg = 0.86
                    ElseIf Groups = 3 Then
                        Cg = 0.81
                    ElseIf Groups = 4 Then
                        Cg = 0.77
                    ElseIf Groups = 5 Then
                        Cg = 0.75
                    ElseIf Groups = 6 Then
                        Cg = 0.74
                    ElseIf Groups = 7 Then
                        Cg = 0.73
                    ElseIf Groups = 8 Then
                        Cg = 0.73
                    ElseIf Groups = 9 Then
                        Cg = 0.72
                    ElseIf Groups = 10 Then
                        Cg = 0.71
                    ElseIf Groups = 12 Then
                        Cg = 0.7
                    Else
                        Cg = 0.7
                    End If
                Else
                    ' Any CableCore other than 1, not only 0, takes this short list: 0.9 for two
                    ' circuits and 0.85 for all the rest.
                    If Groups = 2 Then
                        Cg = 0.9
                    ElseIf Groups = 3 Then
                        Cg = 0.85
                    Else
                        Cg = 0.85
                    End If
                End If
            ElseIf InstallMethod = 11 AndAlso Setting_CheckBox3 Then
                ' Single-core counts from 5 up all get 0.87, because the 5, 6 and Else arms hold
                ' the same figure.
                If CableCore = 1 Then
                    If Groups = 2 Then
                        Cg = 0.91
                    ElseIf Groups = 3 Then
                        Cg = 0.89
                    ElseIf Groups = 4 Then
                        Cg = 0.88
                    ElseIf Groups = 5 Then
                        Cg = 0.87
                    ElseIf Groups = 6 Then
                        Cg = 0.87
                    Else
                        Cg = 0.87
                    End If
                Else
                    ' Both arms give 0.85, so for cores other than 1 the count makes no difference
                    ' in this case.
                    If Groups = 2 Then
                        Cg = 0.85
                    Else
                        Cg = 0.85
                    End If
                End If

                '**** LADDER TYPE - CLEATS - ETC - SINGLE CORE CABLES LAID HORIZONTALLY
            ElseIf InstallMethod = 21 AndAlso CableCore = 1 Then
                ' Only CableCore 1 is taken here. Method 21 with CableCore 0 has its own branch
                ' further down, and any other core value matches nothing. Spacing is matched
                ' exactly against 0, 0.15, 0.3, 0.45 and 0.6, so a spacing of 0.2 or the -1 code
                ' leaves Cg at 1. Within a spacing, counts above 12 take the 12 figure. Example:
                ' spacing 0.3 with five circuits gives 0.78.
                If Spacing = 0 Then
                    ' change the code base
                    If Groups = 2 Then
                        Cg = 0.81
                    ElseIf Groups = 3 Then
                        Cg = 0.7
                    ElseIf Groups = 4 Then
                        Cg = 0.63
                    ElseIf Groups = 5 Then
                        Cg = 0.59
                    ElseIf Groups = 6 Then
                        Cg = 0.55
                    ElseIf Groups = 7 Then
                        Cg = 0.52
                    ElseIf Groups = 8 Then
                        Cg = 0.5
                    ElseIf Groups = 9 Then
                        Cg = 0.48
                    ElseIf Groups = 10 Then
                        Cg = 0.47
                    ElseIf Groups = 11 Then
                        Cg = 0.45
                    ElseIf Groups = 12 Then
                        Cg = 0.44
                    Else
                        Cg = 0.44
                    End If
                ElseIf Spacing = 0.15 Then
                    ' In this method 21 single-core table, spacing 0.15 is a listed row. In the
                    ' method 22 single-core table below, the same spacing is calculated instead.
                    If Groups = 2 Then
                        Cg = 0.87
                    ElseIf Groups = 3 Then
                        Cg = 0.78
                    ElseIf Groups = 4 Then
                        Cg = 0.74
                    ElseIf Groups = 5 Then
                        Cg = 0.7
                    ElseIf Groups = 6 Then
                        Cg = 0.68
                    ElseIf Groups = 7 Then
                        Cg = 0.66
                    ElseIf Groups = 8 Then
                        Cg = 0.64
                    ElseIf Groups = 9 Then
                        Cg = 0.63
                    ElseIf Groups = 10 Then
                        Cg = 0.62
                    ElseIf Groups = 11 Then
                        Cg = 0.61
                    ElseIf Groups = 12 Then
                        Cg = 0.6
                    Else
                        Cg = 0.6
                    End If
                ElseIf Spacing = 0.3 Then
                    If Groups = 2 Then
                        Cg = 0.91
                    ElseIf Groups = 3 Then
                        Cg = 0.84
                    ElseIf Groups = 4 Then
                        Cg = 0.81
                    ElseIf Groups = 5 Then
                        Cg = 0.78
                    ElseIf Groups = 6 Then
                        Cg = 0.77
                    ElseIf Groups = 7 Then
                        Cg = 0.75
                    ElseIf Groups = 8 Then
                        Cg = 0.75
                    ElseIf Groups = 9 Then
                        Cg = 0.74
                    ElseIf Groups = 10 Then
                        Cg = 0.73
                    ElseIf Groups = 11 Then
                        Cg = 0.73
                    ElseIf Groups = 12 Then
                        Cg = 0.72
                    Else
                        Cg = 0.72
                    End If
                ElseIf Spacing = 0.45 Then
                    If Groups = 2 Then
                        Cg = 0.93
                    ElseIf Groups = 3 Then
                        Cg = 0.88
                    ElseIf Groups = 4 Then
                        Cg = 0.86
                    ElseIf Groups = 5 Then
                        Cg = 0.84
                    ElseIf Groups = 6 Then
                        Cg = 0.83
                    ElseIf Groups = 7 Then
                        Cg = 0.82
                    ElseIf Groups = 8 Then
                        Cg = 0.81
                    ElseIf Groups = 9 Then
                        Cg = 0.81
                    ElseIf Groups = 10 Then
                        Cg = 0.8
                    ElseIf Groups = 11 Then
                        Cg = 0.8
                    ElseIf Groups = 12 Then
                        Cg = 0.8
                    Else
                        Cg = 0.8
                    End If
                ElseIf Spacing = 0.6 Then
                    ' 0.6 is the widest spacing listed for this method. A larger gap such as 1
                    ' finds no row and keeps Cg at 1.
                    If Groups = 2 Then
                        Cg = 0.95
                    ElseIf Groups = 3 Then
                        Cg = 0.9
                    ElseIf Groups = 4 Then
                        Cg = 0.89
                    ElseIf Groups = 5 Then
                        Cg = 0.87
                    ElseIf Groups = 6 Then
                        Cg = 0.87
                    ElseIf Groups = 7 Then
                        Cg = 0.86
                    ElseIf Groups = 8 Then
                        Cg = 0.86
                    ElseIf Groups = 9 Then
                        Cg = 0.85
                    ElseIf Groups = 10 Then
                        Cg = 0.85
                    ElseIf Groups = 11 Then
                        Cg = 0.85
                    ElseIf Groups = 12 Then
                        Cg = 0.84
                    Else
                        Cg = 0.84
                    End If
                End If


                '***** CABLE TRAY SINGLE CORES (TREFOIL)  -  (MULTI-CORE CABLES)
            ElseIf InstallMethod = 22 AndAlso CableCore = 1 Then
                ' This uses the same exact spacing keys as the method 21 single-core table. Here,
                ' though, the 0.15 row is calculated rather than listed. Counts above 12 again
                ' reuse the 12 figure.
                If Spacing = 0 Then
                    If Groups = 2 Then
                        Cg = 0.9
                    ElseIf Groups = 3 Then
                        Cg = 0.83
                    ElseIf Groups = 4 Then
                        Cg = 0.79
                    ElseIf Groups = 5 Then
                        Cg = 0.75
                    ElseIf Groups = 6 Then
                        Cg = 0.73
                    ElseIf Groups = 7 Then
                        Cg = 0.71
                    ElseIf Groups = 8 Then
                        Cg = 0.7
                    ElseIf Groups = 9 Then
                        Cg = 0.68
                    ElseIf Groups = 10 Then
                        Cg = 0.67
                    ElseIf Groups = 11 Then
                        Cg = 0.66
                    ElseIf Groups = 12 Then
                        Cg = 0.66
                    Else
                        Cg = 0.66
                    End If
                ElseIf Spacing = 0.15 Then
                    If Groups = 2 Then
                        ' This arm runs only when Spacing is 0.15, so Spacing / (0.45 - 0.15) is
                        ' one half, up to floating-point error. Each result therefore lies halfway
                        ' between its first figure (the spacing-0 value) and its second figure.
                        ' Example for four circuits: 0.79 + 0.15 x 0.06 / 0.3 = 0.79 + 0.03 =
                        ' 0.82. Results with more than two decimals are rounded at the end of the
                        ' function.
                        Cg = 0.9 + Spacing * (0.93 - 0.9) / (0.45 - 0.15)
                    ElseIf Groups = 3 Then
                        Cg = 0.83 + Spacing * (0.88 - 0.83) / (0.45 - 0.15)
                    ElseIf Groups = 4 Then
                        Cg = 0.79 + Spacing * (0.85 - 0.79) / (0.45 - 0.15)
                    ElseIf Groups = 5 Then
                        Cg = 0.75 + Spacing * (0.83 - 0.75) / (0.45 - 0.15)
                    ElseIf Groups = 6 Then
                        Cg = 0.73 + Spacing * (0.82 - 0.73) / (0.45 - 0.15)
                    ElseIf Groups = 7 Then
                        Cg = 0.71 + Spacing * (0.81 - 0.71) / (0.45 - 0.15)
                    ElseIf Groups = 8 Then
                        Cg = 0.7 + Spacing * (0.8 - 0.7) / (0.45 - 0.15)
                    ElseIf Groups = 9 Then
                        Cg = 0.68 + Spacing * (0.79 - 0.68) / (0.45 - 0.15)
                    ElseIf Groups = 10 Then
                        Cg = 0.67 + Spacing * (0.79 - 0.67) / (0.45 - 0.15)
                    ElseIf Groups = 11 Then
                        Cg = 0.66 + Spacing * (0.78 - 0.66) / (0.45 - 0.15)
                    ElseIf Groups = 12 Then
                        Cg = 0.66 + Spacing * (0.79 - 0.66) / (0.45 - 0.15)
                    Else
                        Cg = 0.66 + Spacing * (0.79 - 0.66) / (0.45 - 0.15)
                    End If
                ElseIf Spacing = 0.3 Then
                    If Groups = 2 Then
                        Cg = 0.93
                    ElseIf Groups = 3 Then
                        Cg = 0.88
                    ElseIf Groups = 4 Then
                        Cg = 0.85
                    ElseIf Groups = 5 Then
                        Cg = 0.83
                    ElseIf Groups = 6 Then
                        Cg = 0.82
                    ElseIf Groups = 7 Then
                        Cg = 0.81
                    ElseIf Groups = 8 Then
                        Cg = 0.8
                    ElseIf Groups = 9 Then
                        Cg = 0.79
                    ElseIf Groups = 10 Then
                        Cg = 0.79
                    ElseIf Groups = 11 Then
                        Cg = 0.78
                    ElseIf Groups = 12 Then
                        Cg = 0.78
                    Else
                        Cg = 0.78
                    End If
                ElseIf Spacing = 0.45 Then
                    If Groups = 2 Then
                        Cg = 0.95
                    ElseIf Groups = 3 Then
                        Cg = 0.91
                    ElseIf Groups = 4 Then
                        Cg = 0.89
                    ElseIf Groups = 5 Then
                        Cg = 0.88
                    ElseIf Groups = 6 Then
                        Cg = 0.87
                    ElseIf Groups = 7 Then
                        Cg = 0.86
                    ElseIf Groups = 8 Then
                        Cg = 0.85
                    ElseIf Groups = 9 Then
                        Cg = 0.85
                    ElseIf Groups = 10 Then
                        Cg = 0.85
                    ElseIf Groups = 11 Then
                        Cg = 0.84
                    ElseIf Groups = 12 Then
                        Cg = 0.84
                    Else
                        Cg = 0.84
                    End If
                ElseIf Spacing = 0.6 Then
                    If Groups = 2 Then
                        Cg = 0.96
                    ElseIf Groups = 3 Then
                        Cg = 0.93
                    ElseIf Groups = 4 Then
                        Cg = 0.92
                    ElseIf Groups = 5 Then
                        Cg = 0.91
                    ElseIf Groups = 6 Then
                        Cg = 0.9
                    ElseIf Groups = 7 Then
                        Cg = 0.89
                    ElseIf Groups = 8 Then
                        Cg = 0.89
                    ElseIf Groups = 9 Then
                        Cg = 0.89
                    ElseIf Groups = 10 Then
                        Cg = 0.89
                    ElseIf Groups = 11 Then
                        Cg = 0.88
                    ElseIf Groups = 12 Then
                        Cg = 0.88
                    Else
                        Cg = 0.88
                    End If

                End If

                '**** LADDER,SUPPORT,CLEAT, ETC MULTI CORE CABLES
            ElseIf InstallMethod = 21 AndAlso CableCore = 0 Then
                ' This branch takes CableCore 0 only. At spacing 0 the figure also depends on
                ' GroundFlatOrTrifoil: 0 takes the first list, and any other value (1 or -1 alike)
                ' takes the second, lower list. For example, four circuits give 0.64 against 0.61.
                ' At the other spacings GroundFlatOrTrifoil is not read, and unlisted spacings
                ' keep Cg at 1.
                If Spacing = 0 Then
                    If GroundFlatOrTrifoil = 0 Then
                        If Groups = 2 Then
                            Cg = 0.81
                        ElseIf Groups = 3 Then
                            Cg = 0.7
                        ElseIf Groups = 4 Then
                            Cg = 0.64
                        ElseIf Groups = 5 Then
                            Cg = 0.6
                        ElseIf Groups = 6 Then
                            Cg = 0.57
                        ElseIf Groups = 7 Then
                            Cg = 0.54
                        ElseIf Groups = 8 Then
                            Cg = 0.53
                        ElseIf Groups = 9 Then
                            Cg = 0.51
                        ElseIf Groups = 10 Then
                            Cg = 0.5
                        ElseIf Groups = 11 Then
                            Cg = 0.49
                        ElseIf Groups = 12 Then
                            Cg = 0.48
                        Else
                            Cg = 0.48
                        End If

                    Else
                        ' This is reached by GroundFlatOrTrifoil values other than 0. In this
                        ' branch, -1 is not separated from 1 as it is in the ElectricalCalc True
                        ' tables.
                        If Groups = 2 Then
                            Cg = 0.78
                        ElseIf Groups = 3 Then
                            Cg = 0.66
                        ElseIf Groups = 4 Then
                            Cg = 0.61
                        ElseIf Groups = 5 Then
                            Cg = 0.56
                        ElseIf Groups = 6 Then
                            Cg = 0.53
                        ElseIf Groups = 7 Then
                            Cg = 0.5
                        ElseIf Groups = 8 Then
                            Cg = 0.49
                        ElseIf Groups = 9 Then
                            Cg = 0.47
                        ElseIf Groups = 10 Then
                            Cg = 0.46
                        ElseIf Groups = 11 Then
                            Cg = 0.44
                        ElseIf Groups = 12 Then
                            Cg = 0.43
                        Else
                            Cg = 0.43
                        End If
                    End If

                ElseIf Spacing = 0.15 Then
                    If Groups = 2 Then
                        Cg = 0.83
                    ElseIf Groups = 3 Then
                        Cg = 0.73
                    ElseIf Groups = 4 Then
                        Cg = 0.68
                    ElseIf Groups = 5 Then
                        Cg = 0.64
                    ElseIf Groups = 6 Then
                        Cg = 0.61
                    ElseIf Groups = 7 Then
                        Cg = 0.59
                    ElseIf Groups = 8 Then
                        Cg = 0.57
                    ElseIf Groups = 9 Then
                        Cg = 0.56
                    ElseIf Groups = 10 Then
                        Cg = 0.55
                    ElseIf Groups = 11 Then
                        Cg = 0.54
                    ElseIf Groups = 12 Then
                        Cg = 0.53
                    Else
                        Cg = 0.53
                    End If
                ElseIf Spacing = 0.3 Then
                    If Groups = 2 Then
                        Cg = 0.88
                    ElseIf Groups = 3 Then
                        Cg = 0.79
                    ElseIf Groups = 4 Then
                        Cg = 0.73
                    ElseIf Groups = 5 Then
                        Cg = 0.73
                    ElseIf Groups = 6 Then
                        Cg = 0.71
                    ElseIf Groups = 7 Then
                        Cg = 0.69
                    ElseIf Groups = 8 Then
                        Cg = 0.68
                    ElseIf Groups = 9 Then
                        Cg = 0.67
                    ElseIf Groups = 10 Then
                        Cg = 0.67
                    ElseIf Groups = 11 Then
                        Cg = 0.66
                    ElseIf Groups = 12 Then
                        Cg = 0.66
                    Else
                        Cg = 0.66
                    End If
                ElseIf Spacing = 0.45 Then
                    If Groups = 2 Then
                        Cg = 0.91
                    ElseIf Groups = 3 Then
                        Cg = 0.84
                    ElseIf Groups = 4 Then
                        Cg = 0.81
                    ElseIf Groups = 5 Then
                        Cg = 0.79
                    ElseIf Groups = 6 Then
                        Cg = 0.78
                    ElseIf Groups = 7 Then
                        Cg = 0.76
                    ElseIf Groups = 8 Then
                        Cg = 0.76
                    ElseIf Groups = 9 Then
                        Cg = 0.75
                    ElseIf Groups = 10 Then
                        Cg = 0.75
                    ElseIf Groups = 11 Then
                        Cg = 0.74
                    ElseIf Groups = 12 Then
                        Cg = 0.74
                    Else
                        Cg = 0.74
                    End If
                ElseIf Spacing = 0.6 Then
                    If Groups = 2 Then
                        Cg = 0.93
                    ElseIf Groups = 3 Then
                        Cg = 0.87
                    ElseIf Groups = 4 Then
                        Cg = 0.85
                    ElseIf Groups = 5 Then
                        Cg = 0.83
                    ElseIf Groups = 6 Then
                        Cg = 0.82
                    ElseIf Groups = 7 Then
                        Cg = 0.82
                    ElseIf Groups = 8 Then
                        Cg = 0.81
                    ElseIf Groups = 9 Then
                        Cg = 0.81
                    ElseIf Groups = 10 Then
                        Cg = 0.8
                    ElseIf Groups = 11 Then
                        Cg = 0.8
                    ElseIf Groups = 12 Then
                        Cg = 0.8
                    Else
                        Cg = 0.8
                    End If
                End If

                '**** CABLE TRAY MULTICORE CABLES
            ElseIf InstallMethod = 22 AndAlso CableCore = 0 Then
                ' Spacings from 0 up to, but not including, 0.45 are interpolated linearly, with
                ' Spacing / 0.45 as the fraction. The line runs from the spacing-0 figure to the
                ' 0.45 figure, so any value in that range works, not only the listed keys. A
                ' negative spacing matches no arm and keeps Cg at 1. So does a value strictly
                ' between 0.45 and 0.6, or any value above 0.6.
                If Spacing >= 0 AndAlso Spacing < 0.45 Then
                    If Groups = 2 Then
                        ' Example: two circuits at spacing 0.15 give 0.87 + 0.15 x 0.04 / 0.45 =
                        ' 0.87 + 0.0133 = 0.8833. The final rounding turns this into 0.88. At
                        ' spacing 0 the result is exactly the first figure.
                        Cg = 0.87 + Spacing * (0.91 - 0.87) / (0.45 - 0)
                    ElseIf Groups = 3 Then
                        Cg = 0.78 + Spacing * (0.84 - 0.78) / (0.45 - 0)
                    ElseIf Groups = 4 Then
                        Cg = 0.74 + Spacing * (0.81 - 0.74) / (0.45 - 0)
                    ElseIf Groups = 5 Then
                        Cg = 0.7 + Spacing * (0.79 - 0.7) / (0.45 - 0)
                    ElseIf Groups = 6 Then
                        Cg = 0.69 + Spacing * (0.78 - 0.69) / (0.45 - 0)
                    ElseIf Groups = 7 Then
                        Cg = 0.67 + Spacing * (0.76 - 0.67) / (0.45 - 0)
                    ElseIf Groups = 8 Then
                        Cg = 0.66 + Spacing * (0.76 - 0.66) / (0.45 - 0)
                    ElseIf Groups = 9 Then
                        Cg = 0.65 + Spacing * (0.75 - 0.65) / (0.45 - 0)
                    ElseIf Groups = 10 Then
                        Cg = 0.64 + Spacing * (0.75 - 0.64) / (0.45 - 0)
                    ElseIf Groups = 11 Then
                        Cg = 0.63 + Spacing * (0.74 - 0.63) / (0.45 - 0)
                    ElseIf Groups = 12 Then
                        Cg = 0.63 + Spacing * (0.74 - 0.63) / (0.45 - 0)
                    Else
                        Cg = 0.63 + Spacing * (0.74 - 0.63) / (0.45 - 0)
                    End If
                ElseIf Spacing = 0.45 Then
                    ' For each count, these figures are the end points used in the formulas above.
                    ' The interpolated result therefore climbs toward them as spacing nears 0.45,
                    ' then takes them exactly at 0.45.
                    If Groups = 2 Then
                        Cg = 0.91
                    ElseIf Groups = 3 Then
                        Cg = 0.84
                    ElseIf Groups = 4 Then
                        Cg = 0.81
                    ElseIf Groups = 5 Then
                        Cg = 0.79
                    ElseIf Groups = 6 Then
                        Cg = 0.78
                    ElseIf Groups = 7 Then
                        Cg = 0.76
                    ElseIf Groups = 8 Then
                        Cg = 0.76
                    ElseIf Groups = 9 Then
                        Cg = 0.75
                    ElseIf Groups = 10 Then
                        Cg = 0.75
                    ElseIf Groups = 11 Then
                        Cg = 0.74
                    ElseIf Groups = 12 Then
                        Cg = 0.74
                    Else
                        Cg = 0.74
                    End If
                ElseIf Spacing = 0.6 Then
                    If Groups = 2 Then
                        Cg = 0.93
                    ElseIf Groups = 3 Then
                        Cg = 0.87
                    ElseIf Groups = 4 Then
                        Cg = 0.85
                    ElseIf Groups = 5 Then
                        Cg = 0.83
                    ElseIf Groups = 6 Then
                        Cg = 0.82
                    ElseIf Groups = 7 Then
                        Cg = 0.82
                    ElseIf Groups = 8 Then
                        Cg = 0.81
                    ElseIf Groups = 9 Then
                        Cg = 0.81
                    ElseIf Groups = 10 Then
                        Cg = 0.8
                    ElseIf Groups = 11 Then
                        Cg = 0.8
                    ElseIf Groups = 12 Then
                        Cg = 0.8
                    Else
                        Cg = 0.8
                    End If
                End If

                '**** IN AIR
            ElseIf InstallMethod = 23 Then
                ' Method 23 does not test CableCore. The spacing keys are 0, -1, 0.125, 0.25 and
                ' 0.5. Here -1 is a key of its own, not clamped to 0: for two circuits it gives
                ' 0.8, where 0 gives 0.75. Any other spacing leaves Cg at 1 for that count.
                If Groups = 2 Then
                    If Spacing = 0 Then
                        Cg = 0.75
                    ElseIf Spacing = -1 Then
                        Cg = 0.8
                    ElseIf Spacing = 0.125 Then
                        Cg = 0.85
                    ElseIf Spacing = 0.25 Then
                        Cg = 0.9
                    ElseIf Spacing = 0.5 Then
                        Cg = 0.9
                    End If
                ElseIf Groups = 3 Then
                    If Spacing = 0 Then
                        Cg = 0.65
                    ElseIf Spacing = -1 Then
                        Cg = 0.7
                    ElseIf Spacing = 0.125 Then
                        Cg = 0.75
                    ElseIf Spacing = 0.25 Then
                        Cg = 0.8
                    ElseIf Spacing = 0.5 Then
                        Cg = 0.85
                    End If
                ElseIf Groups = 4 Then
                    If Spacing = 0 Then
                        Cg = 0.6
                    ElseIf Spacing = -1 Then
                        Cg = 0.6
                    ElseIf Spacing = 0.125 Then
                        Cg = 0.7
                    ElseIf Spacing = 0.25 Then
                        Cg = 0.75
                    ElseIf Spacing = 0.5 Then
                        Cg = 0.8
                    End If
                ElseIf Groups = 5 Then
                    If Spacing = 0 Then
                        Cg = 0.55
                    ElseIf Spacing = -1 Then
                        Cg = 0.55
                    ElseIf Spacing = 0.125 Then
                        Cg = 0.65
                    ElseIf Spacing = 0.25 Then
                        Cg = 0.7
                    ElseIf Spacing = 0.5 Then
                        Cg = 0.8
                    End If

                ElseIf Groups = 6 Then
                    If Spacing = 0 Then
                        Cg = 0.5
                    ElseIf Spacing = -1 Then
                        Cg = 0.55
                    ElseIf Spacing = 0.125 Then
                        Cg = 0.6
                    ElseIf Spacing = 0.25 Then
                        Cg = 0.7
                    ElseIf Spacing = 0.5 Then
                        Cg = 0.8
                    End If
                Else
                    ' Seven or more circuits reuse the six-circuit figures here, and so do counts
                    ' of 0 or below. The method 23 table in the final Else carries on to larger
                    ' counts instead.
                    If Spacing = 0 Then
                        Cg = 0.5
                    ElseIf Spacing = -1 Then
                        Cg = 0.55
                    ElseIf Spacing = 0.125 Then
                        Cg = 0.6
                    ElseIf Spacing = 0.25 Then
                        Cg = 0.7
                    ElseIf Spacing = 0.5 Then
                        Cg = 0.8
                    End If
                End If

                '**** IN AIR SINGLE CORE
            ElseIf InstallMethod = 24 AndAlso CableCore = 0 Then
                ' This branch takes CableCore 0 only, with spacing keys 0, 0.25, 0.5 and 1. From
                ' five circuits on, every count gets the same figures, so the Else for seven and
                ' above repeats the 5 and 6 rows.
                If Groups = 2 Then
                    If Spacing = 0 Then
                        Cg = 0.8
                    ElseIf Spacing = 0.25 Then
                        Cg = 0.9
                    ElseIf Spacing = 0.5 Then
                        Cg = 0.9
                    ElseIf Spacing = 1 Then
                        Cg = 0.95
                    End If
                ElseIf Groups = 3 Then
                    If Spacing = 0 Then
                        Cg = 0.7
                    ElseIf Spacing = 0.25 Then
                        Cg = 0.8
                    ElseIf Spacing = 0.5 Then
                        Cg = 0.85
                    ElseIf Spacing = 1 Then
                        Cg = 0.9
                    End If
                ElseIf Groups = 4 Then
                    If Spacing = 0 Then
                        Cg = 0.65
                    ElseIf Spacing = 0.25 Then
                        Cg = 0.75
                    ElseIf Spacing = 0.5 Then
                        Cg = 0.8
                    ElseIf Spacing = 1 Then
                        Cg = 0.9
                    End If
                ElseIf Groups = 5 Then
                    If Spacing = 0 Then
                        Cg = 0.6
                    ElseIf Spacing = 0.25 Then
                        Cg = 0.7
                    ElseIf Spacing = 0.5 Then
                        Cg = 0.8
                    ElseIf Spacing = 1 Then
                        Cg = 0.9
                    End If
                ElseIf Groups = 6 Then
                    If Spacing = 0 Then
                        Cg = 0.6
                    ElseIf Spacing = 0.25 Then
                        Cg = 0.7
                    ElseIf Spacing = 0.5 Then
                        Cg = 0.8
                    ElseIf Spacing = 1 Then
                        Cg = 0.9
                    End If
                Else
                    If Spacing = 0 Then
                        Cg = 0.6
                    ElseIf Spacing = 0.25 Then
                        Cg = 0.7
                    ElseIf Spacing = 0.5 Then
                        Cg = 0.8
                    ElseIf Spacing = 1 Then
                        Cg = 0.9
                    End If
                End If


                '**** IN AIR SINGLE CORE in Trefoil
            ElseIf InstallMethod = 24 AndAlso CableCore = 1 Then
                ' This is the CableCore 1 counterpart, with the same spacing keys. Six or more
                ' circuits share 0.6, 0.8, 0.8 and 0.9, so widening from 0.25 to 0.5 changes
                ' nothing at those counts.
                If Groups = 2 Then
                    If Spacing = 0 Then
                        Cg = 0.85
                    ElseIf Spacing = 0.25 Then
                        Cg = 0.9
                    ElseIf Spacing = 0.5 Then
                        Cg = 0.95
                    ElseIf Spacing = 1 Then
                        Cg = 0.95
                    End If
                ElseIf Groups = 3 Then
                    If Spacing = 0 Then
                        Cg = 0.75
                    ElseIf Spacing = 0.25 Then
                        Cg = 0.85
                    ElseIf Spacing = 0.5 Then
                        Cg = 0.9
                    ElseIf Spacing = 1 Then
                        Cg = 0.95
                    End If
                ElseIf Groups = 4 Then
                    If Spacing = 0 Then
                        Cg = 0.7
                    ElseIf Spacing = 0.25 Then
                        Cg = 0.8
                    ElseIf Spacing = 0.5 Then
                        Cg = 0.85
                    ElseIf Spacing = 1 Then
                        Cg = 0.9
                    End If
                ElseIf Groups = 5 Then
                    If Spacing = 0 Then
                        Cg = 0.65
                    ElseIf Spacing = 0.25 Then
                        Cg = 0.8
                    ElseIf Spacing = 0.5 Then
                        Cg = 0.85
                    ElseIf Spacing = 1 Then
                        Cg = 0.9
                    End If
                ElseIf Groups = 6 Then
                    If Spacing = 0 Then
                        Cg = 0.6
                    ElseIf Spacing = 0.25 Then
                        Cg = 0.8
                    ElseIf Spacing = 0.5 Then
                        Cg = 0.8
                    ElseIf Spacing = 1 Then
                        Cg = 0.9
                    End If
                Else
                    If Spacing = 0 Then
                        Cg = 0.6
                    ElseIf Spacing = 0.25 Then
                        Cg = 0.8
                    ElseIf Spacing = 0.5 Then
                        Cg = 0.8
                    ElseIf Spacing = 1 Then
                        Cg = 0.9
                    End If
                End If

            End If

            '**** Standard IS
        ElseIf Standard = "IS" AndAlso Not cableCode.Contains("694") OrElse Standard = "Oblatra" AndAlso Not cableCode.Contains("HFFR") Then
            ' AndAlso binds tighter than OrElse, so this reads as (Standard is IS and the cable
            ' code lacks 694) or (Standard is Oblatra and the code lacks HFFR). cableCode is read
            ' only when Standard is IS or Oblatra, and it must not be Nothing then, because
            ' Contains is called on it. String.Contains is an ordinal, case-sensitive match, so a
            ' code holding hffr in lower case does not count as HFFR. An IS or Oblatra cable whose
            ' code does hold the marker is not sent to the IS helper. It fails the SANS test as
            ' well and is sized from the general tables in the final Else. The helper's result
            ' still passes through the rounding at the end.
            Cg = getCgForIS(InstallMethod, Groups, CableCore, Spacing, Setting_CheckBox2, Setting_CheckBox3)


            ' IF NOTHING GOT FOUND ABOVE, RATHER THAN RETURNING 1) FOR SANS STANDARD
        ElseIf Standard = "SANS" AndAlso (InstallMethod = 23 OrElse InstallMethod = 24) Then
            ' This is reached only with ElectricalCalc True and the IS/Oblatra test failed. SANS
            ' uses its own helper just for methods 23 and 24. SANS with any other method goes on
            ' to the general tables in the Else below. The helper's result is rounded at the end
            ' like any table value.
            Cg = getCgForSANS(InstallMethod, Groups, CableCore, Spacing, Setting_CheckBox2, Setting_CheckBox3)

        Else

            ' The first two tests in this Else look at embedded_enclosed and
            ' Installation_Method_17 before cores or the numeric method, so they can catch any
            ' method. For example, a method 22 cable that is not embedded and has
            ' Installation_Method_17 set to C gets this wall list. Counts 2 to 8 are listed, and 9
            ' or more give 0.7.
            If Not embedded_enclosed AndAlso (InstallMethod = 1 OrElse Installation_Method_17 = "C") Then '' If Installation Method is Wall Or is on Wall 
                If Groups = 2 Then
                    Cg = 0.85
                ElseIf Groups = 3 Then
                    Cg = 0.79
                ElseIf Groups = 4 Then
                    Cg = 0.75
                ElseIf Groups = 5 Then
                    Cg = 0.73
                ElseIf Groups = 6 Then
                    Cg = 0.72
                ElseIf Groups = 7 Then
                    Cg = 0.72
                ElseIf Groups = 8 Then
                    Cg = 0.71
                Else
                    Cg = 0.7
                End If
            ElseIf embedded_enclosed _
              OrElse (CableCore = 0 AndAlso InstallMethod <> 1 AndAlso InstallMethod < 21) _
              OrElse (Installation_Method_17 = "A" OrElse Installation_Method_17 = "B" OrElse Installation_Method_17 = "F" OrElse Installation_Method_17 = "100" OrElse Installation_Method_17 = "101" OrElse Installation_Method_17 = "102" OrElse Installation_Method_17 = "103") Then
                ' This list is taken in three cases. The first is whenever embedded_enclosed is
                ' True, since the wall test above requires it False. The second is CableCore 0 on
                ' any method below 21 other than 1. The third is any of the listed
                ' Installation_Method_17 codes, whatever the numeric method. Counts above 10 are
                ' matched exactly against 12, 14, 16, 18 and 20. So 11, 13, 15, 17 and 19 fall to
                ' the Else and get 0.38, whereas the conduit list near the top gives 11 circuits
                ' 0.45.
                If Groups = 2 Then
                    Cg = 0.8
                ElseIf Groups = 3 Then
                    Cg = 0.7
                ElseIf Groups = 4 Then
                    Cg = 0.65
                ElseIf Groups = 5 Then
                    Cg = 0.6
                ElseIf Groups = 6 Then
                    Cg = 0.57
                ElseIf Groups = 7 Then
                    Cg = 0.54
                ElseIf Groups = 8 Then
                    Cg = 0.52
                ElseIf Groups = 9 Then
                    Cg = 0.5
                ElseIf Groups = 10 Then
                    Cg = 0.48
                ElseIf Groups = 12 Then
                    Cg = 0.45
                ElseIf Groups = 14 Then
                    Cg = 0.43
                ElseIf Groups = 16 Then
                    Cg = 0.41
                ElseIf Groups = 18 Then
                    Cg = 0.39
                ElseIf Groups = 20 Then
                    Cg = 0.38
                Else
                    Cg = 0.38
                End If
            ElseIf CableCore = 1 AndAlso InstallMethod = 11 Then
                ' This is for single-core method 11 only, reached when neither of the first two
                ' tests matched. Eight or more circuits give 0.72.
                If Groups = 2 Then
                    Cg = 0.88
                ElseIf Groups = 3 Then
                    Cg = 0.82
                ElseIf Groups = 4 Then
                    Cg = 0.77
                ElseIf Groups = 5 Then
                    Cg = 0.75
                ElseIf Groups = 6 Then
                    Cg = 0.73
                ElseIf Groups = 7 Then
                    Cg = 0.73
                Else
                    Cg = 0.72
                End If
            ElseIf CableCore = 1 AndAlso InstallMethod <> 11 AndAlso InstallMethod < 21 Then
                ' This is for single-core cables on any method below 21 except 11. Method 1 never
                ' arrives here, because both embedded_enclosed values send it to one of the first
                ' two lists. Eight or more circuits give 0.78. Multicore cables below 21 were
                ' already taken by the second test. A core value other than 0 or 1 below 21,
                ' unless caught by the first two tests, finds no list and keeps 1.
                If Groups = 2 Then
                    Cg = 0.87
                ElseIf Groups = 3 Then
                    Cg = 0.82
                ElseIf Groups = 4 Then
                    Cg = 0.8
                ElseIf Groups = 5 Then
                    Cg = 0.8
                ElseIf Groups = 6 Then
                    Cg = 0.79
                ElseIf Groups = 7 Then
                    Cg = 0.79
                Else
                    Cg = 0.78
                End If


                ' INSTALLATION METHOD =21 - EVALUATES CABLECORE = 0 and CABLECORE = 1 - should not create the issue in IS if condition is same as this.

            ElseIf InstallMethod = 21 AndAlso CableCore = 1 Then

                ' These are the same keys and figures as the method 21 single-core table in the
                ' ElectricalCalc False branch. The two are separate copies, so a change to one
                ' does not reach the other.
                If Spacing = 0 Then
                    ' change the code base
                    If Groups = 2 Then
                        Cg = 0.81
                    ElseIf Groups = 3 Then
                        Cg = 0.7
                    ElseIf Groups = 4 Then
                        Cg = 0.63
                    ElseIf Groups = 5 Then
                        Cg = 0.59
                    ElseIf Groups = 6 Then
                        Cg = 0.55
                    ElseIf Groups = 7 Then
                        Cg = 0.52
                    ElseIf Groups = 8 Then
                        Cg = 0.5
                    ElseIf Groups = 9 Then
                        Cg = 0.48
                    ElseIf Groups = 10 Then
                        Cg = 0.47
                    ElseIf Groups = 11 Then
                        Cg = 0.45
                    ElseIf Groups = 12 Then
                        Cg = 0.44
                    Else
                        Cg = 0.44
                    End If
                ElseIf Spacing = 0.15 Then
                    If Groups = 2 Then
                        Cg = 0.87
                    ElseIf Groups = 3 Then
                        Cg = 0.78
                    ElseIf Groups = 4 Then
                        Cg = 0.74
                    ElseIf Groups = 5 Then
                        Cg = 0.7
                    ElseIf Groups = 6 Then
                        Cg = 0.68
                    ElseIf Groups = 7 Then
                        Cg = 0.66
                    ElseIf Groups = 8 Then
                        Cg = 0.64
                    ElseIf Groups = 9 Then
                        Cg = 0.63
                    ElseIf Groups = 10 Then
                        Cg = 0.62
                    ElseIf Groups = 11 Then
                        Cg = 0.61
                    ElseIf Groups = 12 Then
                        Cg = 0.6
                    Else
                        Cg = 0.6
                    End If
                ElseIf Spacing = 0.3 Then
                    If Groups = 2 Then
                        Cg = 0.91
                    ElseIf Groups = 3 Then
                        Cg = 0.84
                    ElseIf Groups = 4 Then
                        Cg = 0.81
                    ElseIf Groups = 5 Then
                        Cg = 0.78
                    ElseIf Groups = 6 Then
                        Cg = 0.77
                    ElseIf Groups = 7 Then
                        Cg = 0.75
                    ElseIf Groups = 8 Then
                        Cg = 0.75
                    ElseIf Groups = 9 Then
                        Cg = 0.74
                    ElseIf Groups = 10 Then
                        Cg = 0.73
                    ElseIf Groups = 11 Then
                        Cg = 0.73
                    ElseIf Groups = 12 Then
                        Cg = 0.72
                    Else
                        Cg = 0.72
                    End If
                ElseIf Spacing = 0.45 Then
                    If Groups = 2 Then
                        Cg = 0.93
                    ElseIf Groups = 3 Then
                        Cg = 0.88
                    ElseIf Groups = 4 Then
                        Cg = 0.86
                    ElseIf Groups = 5 Then
                        Cg = 0.84
                    ElseIf Groups = 6 Then
                        Cg = 0.83
                    ElseIf Groups = 7 Then
                        Cg = 0.82
                    ElseIf Groups = 8 Then
                        Cg = 0.81
                    ElseIf Groups = 9 Then
                        Cg = 0.81
                    ElseIf Groups = 10 Then
                        Cg = 0.8
                    ElseIf Groups = 11 Then
                        Cg = 0.8
                    ElseIf Groups = 12 Then
                        Cg = 0.8
                    Else
                        Cg = 0.8
                    End If
                ElseIf Spacing = 0.6 Then
                    If Groups = 2 Then
                        Cg = 0.95
                    ElseIf Groups = 3 Then
                        Cg = 0.9
                    ElseIf Groups = 4 Then
                        Cg = 0.89
                    ElseIf Groups = 5 Then
                        Cg = 0.87
                    ElseIf Groups = 6 Then
                        Cg = 0.87
                    ElseIf Groups = 7 Then
                        Cg = 0.86
                    ElseIf Groups = 8 Then
                        Cg = 0.86
                    ElseIf Groups = 9 Then
                        Cg = 0.85
                    ElseIf Groups = 10 Then
                        Cg = 0.85
                    ElseIf Groups = 11 Then
                        Cg = 0.85
                    ElseIf Groups = 12 Then
                        Cg = 0.84
                    Else
                        Cg = 0.84
                    End If
                End If
            ElseIf InstallMethod = 22 AndAlso CableCore = 1 Then
                ' This is a copy of the method 22 single-core table from the ElectricalCalc False
                ' branch. It includes the halfway calculation at spacing 0.15, so four circuits
                ' there again give 0.82.
                If Spacing = 0 Then
                    If Groups = 2 Then
                        Cg = 0.9
                    ElseIf Groups = 3 Then
                        Cg = 0.83
                    ElseIf Groups = 4 Then
                        Cg = 0.79
                    ElseIf Groups = 5 Then
                        Cg = 0.75
                    ElseIf Groups = 6 Then
                        Cg = 0.73
                    ElseIf Groups = 7 Then
                        Cg = 0.71
                    ElseIf Groups = 8 Then
                        Cg = 0.7
                    ElseIf Groups = 9 Then
                        Cg = 0.68
                    ElseIf Groups = 10 Then
                        Cg = 0.67
                    ElseIf Groups = 11 Then
                        Cg = 0.66
                    ElseIf Groups = 12 Then
                        Cg = 0.66
                    Else
                        Cg = 0.66
                    End If
                ElseIf Spacing = 0.15 Then
                    If Groups = 2 Then
                        Cg = 0.9 + Spacing * (0.93 - 0.9) / (0.45 - 0.15)
                    ElseIf Groups = 3 Then
                        Cg = 0.83 + Spacing * (0.88 - 0.83) / (0.45 - 0.15)
                    ElseIf Groups = 4 Then
                        Cg = 0.79 + Spacing * (0.85 - 0.79) / (0.45 - 0.15)
                    ElseIf Groups = 5 Then
                        Cg = 0.75 + Spacing * (0.83 - 0.75) / (0.45 - 0.15)
                    ElseIf Groups = 6 Then
                        Cg = 0.73 + Spacing * (0.82 - 0.73) / (0.45 - 0.15)
                    ElseIf Groups = 7 Then
                        Cg = 0.71 + Spacing * (0.81 - 0.71) / (0.45 - 0.15)
                    ElseIf Groups = 8 Then
                        Cg = 0.7 + Spacing * (0.8 - 0.7) / (0.45 - 0.15)
                    ElseIf Groups = 9 Then
                        Cg = 0.68 + Spacing * (0.79 - 0.68) / (0.45 - 0.15)
                    ElseIf Groups = 10 Then
                        Cg = 0.67 + Spacing * (0.79 - 0.67) / (0.45 - 0.15)
                    ElseIf Groups = 11 Then
                        Cg = 0.66 + Spacing * (0.78 - 0.66) / (0.45 - 0.15)
                    ElseIf Groups = 12 Then
                        Cg = 0.66 + Spacing * (0.79 - 0.66) / (0.45 - 0.15)
                    Else
                        Cg = 0.66 + Spacing * (0.79 - 0.66) / (0.45 - 0.15)
                    End If
                ElseIf Spacing = 0.3 Then
                    If Groups = 2 Then
                        Cg = 0.93
                    ElseIf Groups = 3 Then
                        Cg = 0.88
                    ElseIf Groups = 4 Then
                        Cg = 0.85
                    ElseIf Groups = 5 Then
                        Cg = 0.83
                    ElseIf Groups = 6 Then
                        Cg = 0.82
                    ElseIf Groups = 7 Then
                        Cg = 0.81
                    ElseIf Groups = 8 Then
                        Cg = 0.8
                    ElseIf Groups = 9 Then
                        Cg = 0.79
                    ElseIf Groups = 10 Then
                        Cg = 0.79
                    ElseIf Groups = 11 Then
                        Cg = 0.78
                    ElseIf Groups = 12 Then
                        Cg = 0.78
                    Else
                        Cg = 0.78
                    End If
                ElseIf Spacing = 0.45 Then
                    If Groups = 2 Then
                        Cg = 0.95
                    ElseIf Groups = 3 Then
                        Cg = 0.91
                    ElseIf Groups = 4 Then
                        Cg = 0.89
                    ElseIf Groups = 5 Then
                        Cg = 0.88
                    ElseIf Groups = 6 Then
                        Cg = 0.87
                    ElseIf Groups = 7 Then
                        Cg = 0.86
                    ElseIf Groups = 8 Then
                        Cg = 0.85
                    ElseIf Groups = 9 Then
                        Cg = 0.85
                    ElseIf Groups = 10 Then
                        Cg = 0.85
                    ElseIf Groups = 11 Then
                        Cg = 0.84
                    ElseIf Groups = 12 Then
                        Cg = 0.84
                    Else
                        Cg = 0.84
                    End If
                ElseIf Spacing = 0.6 Then
                    If Groups = 2 Then
                        Cg = 0.96
                    ElseIf Groups = 3 Then
                        Cg = 0.93
                    ElseIf Groups = 4 Then
                        Cg = 0.92
                    ElseIf Groups = 5 Then
                        Cg = 0.91
                    ElseIf Groups = 6 Then
                        Cg = 0.9
                    ElseIf Groups = 7 Then
                        Cg = 0.89
                    ElseIf Groups = 8 Then
                        Cg = 0.89
                    ElseIf Groups = 9 Then
                        Cg = 0.89
                    ElseIf Groups = 10 Then
                        Cg = 0.89
                    ElseIf Groups = 11 Then
                        Cg = 0.88
                    ElseIf Groups = 12 Then
                        Cg = 0.88
                    Else
                        Cg = 0.88
                    End If
                End If
            ElseIf InstallMethod = 21 AndAlso CableCore = 0 Then
                ' Here GroundFlatOrTrifoil = -1 picks a separate set of lists for every spacing,
                ' not only spacing 0. Its spacing-0 list matches the lower list further down, but
                ' the other spacings differ in places. Three circuits at 0.15 give 0.72 here
                ' against 0.73 below, and four circuits at 0.3 give 0.76 against 0.73.
                If GroundFlatOrTrifoil = -1 Then
                    If Spacing = 0 Then
                        If Groups = 2 Then
                            Cg = 0.78
                        ElseIf Groups = 3 Then
                            Cg = 0.66
                        ElseIf Groups = 4 Then
                            Cg = 0.61
                        ElseIf Groups = 5 Then
                            Cg = 0.56
                        ElseIf Groups = 6 Then
                            Cg = 0.53
                        ElseIf Groups = 7 Then
                            Cg = 0.5
                        ElseIf Groups = 8 Then
                            Cg = 0.49
                        ElseIf Groups = 9 Then
                            Cg = 0.47
                        ElseIf Groups = 10 Then
                            Cg = 0.46
                        ElseIf Groups = 11 Then
                            Cg = 0.44
                        ElseIf Groups = 12 Then
                            Cg = 0.43
                        Else
                            Cg = 0.43
                        End If

                    ElseIf Spacing = 0.15 Then
                        If Groups = 2 Then
                            Cg = 0.83
                        ElseIf Groups = 3 Then
                            Cg = 0.72
                        ElseIf Groups = 4 Then
                            Cg = 0.67
                        ElseIf Groups = 5 Then
                            Cg = 0.63
                        ElseIf Groups = 6 Then
                            Cg = 0.61
                        ElseIf Groups = 7 Then
                            Cg = 0.59
                        ElseIf Groups = 8 Then
                            Cg = 0.57
                        ElseIf Groups = 9 Then
                            Cg = 0.56
                        ElseIf Groups = 10 Then
                            Cg = 0.55
                        ElseIf Groups = 11 Then
                            Cg = 0.54
                        ElseIf Groups = 12 Then
                            Cg = 0.53
                        Else
                            Cg = 0.53
                        End If
                    ElseIf Spacing = 0.3 Then
                        If Groups = 2 Then
                            Cg = 0.88
                        ElseIf Groups = 3 Then
                            Cg = 0.79
                        ElseIf Groups = 4 Then
                            Cg = 0.76
                        ElseIf Groups = 5 Then
                            Cg = 0.72
                        ElseIf Groups = 6 Then
                            Cg = 0.71
                        ElseIf Groups = 7 Then
                            Cg = 0.69
                        ElseIf Groups = 8 Then
                            Cg = 0.68
                        ElseIf Groups = 9 Then
                            Cg = 0.67
                        ElseIf Groups = 10 Then
                            Cg = 0.67
                        ElseIf Groups = 11 Then
                            Cg = 0.66
                        ElseIf Groups = 12 Then
                            Cg = 0.65
                        Else
                            Cg = 0.65
                        End If
                    ElseIf Spacing = 0.45 Then
                        If Groups = 2 Then
                            Cg = 0.91
                        ElseIf Groups = 3 Then
                            Cg = 0.84
                        ElseIf Groups = 4 Then
                            Cg = 0.81
                        ElseIf Groups = 5 Then
                            Cg = 0.79
                        ElseIf Groups = 6 Then
                            Cg = 0.77
                        ElseIf Groups = 7 Then
                            Cg = 0.76
                        ElseIf Groups = 8 Then
                            Cg = 0.76
                        ElseIf Groups = 9 Then
                            Cg = 0.75
                        ElseIf Groups = 10 Then
                            Cg = 0.74
                        ElseIf Groups = 11 Then
                            Cg = 0.74
                        ElseIf Groups = 12 Then
                            Cg = 0.74
                        Else
                            Cg = 0.74
                        End If
                    ElseIf Spacing = 0.6 Then
                        If Groups = 2 Then
                            Cg = 0.93
                        ElseIf Groups = 3 Then
                            Cg = 0.87
                        ElseIf Groups = 4 Then
                            Cg = 0.85
                        ElseIf Groups = 5 Then
                            Cg = 0.83
                        ElseIf Groups = 6 Then
                            Cg = 0.82
                        ElseIf Groups = 7 Then
                            Cg = 0.81
                        ElseIf Groups = 8 Then
                            Cg = 0.81
                        ElseIf Groups = 9 Then
                            Cg = 0.8
                        ElseIf Groups = 10 Then
                            Cg = 0.8
                        ElseIf Groups = 11 Then
                            Cg = 0.8
                        ElseIf Groups = 12 Then
                            Cg = 0.8
                        Else
                            Cg = 0.8
                        End If

                    End If
                Else
                    ' Every GroundFlatOrTrifoil other than -1 comes here. This part repeats the
                    ' method 21 multicore table of the ElectricalCalc False branch, figure for
                    ' figure.
                    If Spacing = 0 Then
                        ' At spacing 0, a value of 0 takes the first list. A value of 1, or any
                        ' value other than 0 and -1, takes the second list.
                        If GroundFlatOrTrifoil = 0 Then
                            If Groups = 2 Then
                                Cg = 0.81
                            ElseIf Groups = 3 Then
                                Cg = 0.7
                            ElseIf Groups = 4 Then
                                Cg = 0.64
                            ElseIf Groups = 5 Then
                                Cg = 0.6
                            ElseIf Groups = 6 Then
                                Cg = 0.57
                            ElseIf Groups = 7 Then
                                Cg = 0.54
                            ElseIf Groups = 8 Then
                                Cg = 0.53
                            ElseIf Groups = 9 Then
                                Cg = 0.51
                            ElseIf Groups = 10 Then
                                Cg = 0.5
                            ElseIf Groups = 11 Then
                                Cg = 0.49
                            ElseIf Groups = 12 Then
                                Cg = 0.48
                            Else
                                Cg = 0.48
                            End If
                        Else
                            ' These figures equal the spacing-0 list of the -1 set above, so 1 and
                            ' -1 agree at spacing 0 and differ only at wider spacings.
                            If Groups = 2 Then
                                Cg = 0.78
                            ElseIf Groups = 3 Then
                                Cg = 0.66
                            ElseIf Groups = 4 Then
                                Cg = 0.61
                            ElseIf Groups = 5 Then
                                Cg = 0.56
                            ElseIf Groups = 6 Then
                                Cg = 0.53
                            ElseIf Groups = 7 Then
                                Cg = 0.5
                            ElseIf Groups = 8 Then
                                Cg = 0.49
                            ElseIf Groups = 9 Then
                                Cg = 0.47
                            ElseIf Groups = 10 Then
                                Cg = 0.46
                            ElseIf Groups = 11 Then
                                Cg = 0.44
                            ElseIf Groups = 12 Then
                                Cg = 0.43
                            Else
                                Cg = 0.43
                            End If
                        End If

                    ElseIf Spacing = 0.15 Then
                        If Groups = 2 Then
                            Cg = 0.83
                        ElseIf Groups = 3 Then
                            Cg = 0.73
                        ElseIf Groups = 4 Then
                            Cg = 0.68
                        ElseIf Groups = 5 Then
                            Cg = 0.64
                        ElseIf Groups = 6 Then
                            Cg = 0.61
                        ElseIf Groups = 7 Then
                            Cg = 0.59
                        ElseIf Groups = 8 Then
                            Cg = 0.57
                        ElseIf Groups = 9 Then
                            Cg = 0.56
                        ElseIf Groups = 10 Then
                            Cg = 0.55
                        ElseIf Groups = 11 Then
                            Cg = 0.54
                        ElseIf Groups = 12 Then
                            Cg = 0.53
                        Else
                            Cg = 0.53
                        End If
                    ElseIf Spacing = 0.3 Then
                        If Groups = 2 Then
                            Cg = 0.88
                        ElseIf Groups = 3 Then
                            Cg = 0.79
                        ElseIf Groups = 4 Then
                            Cg = 0.73
                        ElseIf Groups = 5 Then
                            Cg = 0.73
                        ElseIf Groups = 6 Then
                            Cg = 0.71
                        ElseIf Groups = 7 Then
                            Cg = 0.69
                        ElseIf Groups = 8 Then
                            Cg = 0.68
                        ElseIf Groups = 9 Then
                            Cg = 0.67
                        ElseIf Groups = 10 Then
                            Cg = 0.67
                        ElseIf Groups = 11 Then
                            Cg = 0.66
                        ElseIf Groups = 12 Then
                            Cg = 0.66
                        Else
                            Cg = 0.66
                        End If
                    ElseIf Spacing = 0.45 Then
                        If Groups = 2 Then
                            Cg = 0.91
                        ElseIf Groups = 3 Then
                            Cg = 0.84
                        ElseIf Groups = 4 Then
                            Cg = 0.81
                        ElseIf Groups = 5 Then
                            Cg = 0.79
                        ElseIf Groups = 6 Then
                            Cg = 0.78
                        ElseIf Groups = 7 Then
                            Cg = 0.76
                        ElseIf Groups = 8 Then
                            Cg = 0.76
                        ElseIf Groups = 9 Then
                            Cg = 0.75
                        ElseIf Groups = 10 Then
                            Cg = 0.75
                        ElseIf Groups = 11 Then
                            Cg = 0.74
                        ElseIf Groups = 12 Then
                            Cg = 0.74
                        Else
                            Cg = 0.74
                        End If
                    ElseIf Spacing = 0.6 Then
                        If Groups = 2 Then
                            Cg = 0.93
                        ElseIf Groups = 3 Then
                            Cg = 0.87
                        ElseIf Groups = 4 Then
                            Cg = 0.85
                        ElseIf Groups = 5 Then
                            Cg = 0.83
                        ElseIf Groups = 6 Then
                            Cg = 0.82
                        ElseIf Groups = 7 Then
                            Cg = 0.82
                        ElseIf Groups = 8 Then
                            Cg = 0.81
                        ElseIf Groups = 9 Then
                            Cg = 0.81
                        ElseIf Groups = 10 Then
                            Cg = 0.8
                        ElseIf Groups = 11 Then
                            Cg = 0.8
                        ElseIf Groups = 12 Then
                            Cg = 0.8
                        Else
                            Cg = 0.8
                        End If

                    End If
                End If

            ElseIf InstallMethod = 22 AndAlso CableCore = 0 Then
                ' This uses the same interpolation and exact keys as the method 22 multicore table
                ' in the ElectricalCalc False branch. Spacings from 0 up to below 0.45 follow a
                ' straight line to the 0.45 figures, and other unlisted spacings keep 1.
                If Spacing >= 0 AndAlso Spacing < 0.45 Then
                    If Groups = 2 Then
                        Cg = 0.87 + Spacing * (0.91 - 0.87) / (0.45 - 0)
                    ElseIf Groups = 3 Then
                        Cg = 0.78 + Spacing * (0.84 - 0.78) / (0.45 - 0)
                    ElseIf Groups = 4 Then
                        Cg = 0.74 + Spacing * (0.81 - 0.74) / (0.45 - 0)
                    ElseIf Groups = 5 Then
                        Cg = 0.7 + Spacing * (0.79 - 0.7) / (0.45 - 0)
                    ElseIf Groups = 6 Then
                        Cg = 0.69 + Spacing * (0.78 - 0.69) / (0.45 - 0)
                    ElseIf Groups = 7 Then
                        Cg = 0.67 + Spacing * (0.76 - 0.67) / (0.45 - 0)
                    ElseIf Groups = 8 Then
                        Cg = 0.66 + Spacing * (0.76 - 0.66) / (0.45 - 0)
                    ElseIf Groups = 9 Then
                        Cg = 0.65 + Spacing * (0.75 - 0.65) / (0.45 - 0)
                    ElseIf Groups = 10 Then
                        Cg = 0.64 + Spacing * (0.75 - 0.64) / (0.45 - 0)
                    ElseIf Groups = 11 Then
                        Cg = 0.63 + Spacing * (0.74 - 0.63) / (0.45 - 0)
                    ElseIf Groups = 12 Then
                        Cg = 0.63 + Spacing * (0.74 - 0.63) / (0.45 - 0)
                    Else
                        Cg = 0.63 + Spacing * (0.74 - 0.63) / (0.45 - 0)
                    End If
                ElseIf Spacing = 0.45 Then
                    If Groups = 2 Then
                        Cg = 0.91
                    ElseIf Groups = 3 Then
                        Cg = 0.84
                    ElseIf Groups = 4 Then
                        Cg = 0.81
                    ElseIf Groups = 5 Then
                        Cg = 0.79
                    ElseIf Groups = 6 Then
                        Cg = 0.78
                    ElseIf Groups = 7 Then
                        Cg = 0.76
                    ElseIf Groups = 8 Then
                        Cg = 0.76
                    ElseIf Groups = 9 Then
                        Cg = 0.75
                    ElseIf Groups = 10 Then
                        Cg = 0.75
                    ElseIf Groups = 11 Then
                        Cg = 0.74
                    ElseIf Groups = 12 Then
                        Cg = 0.74
                    Else
                        Cg = 0.74
                    End If
                ElseIf Spacing = 0.6 Then
                    If Groups = 2 Then
                        Cg = 0.93
                    ElseIf Groups = 3 Then
                        Cg = 0.87
                    ElseIf Groups = 4 Then
                        Cg = 0.85
                    ElseIf Groups = 5 Then
                        Cg = 0.83
                    ElseIf Groups = 6 Then
                        Cg = 0.82
                    ElseIf Groups = 7 Then
                        Cg = 0.82
                    ElseIf Groups = 8 Then
                        Cg = 0.81
                    ElseIf Groups = 9 Then
                        Cg = 0.81
                    ElseIf Groups = 10 Then
                        Cg = 0.8
                    ElseIf Groups = 11 Then
                        Cg = 0.8
                    ElseIf Groups = 12 Then
                        Cg = 0.8
                    Else
                        Cg = 0.8
                    End If

                End If
            ElseIf InstallMethod = 23 Then
                ' Method 23 here runs past six circuits. Counts 7, 8 and 9 are exact; then 10 to
                ' 12 share one row, 13 to 16 the next, and 17 or more the last. CableCore is not
                ' read. Example: 14 circuits touching (spacing 0) fail the <= 12 test, pass <= 16
                ' and give 0.32. A count of 0 or below fails the equalities, passes <= 12 and
                ' takes the 10 to 12 row.
                If Groups = 2 Then
                    If Spacing = 0 Then
                        Cg = 0.75
                    ElseIf Spacing = -1 Then
                        Cg = 0.8
                    ElseIf Spacing = 0.125 Then
                        Cg = 0.85
                    ElseIf Spacing = 0.25 Then
                        Cg = 0.9
                    ElseIf Spacing = 0.5 Then
                        Cg = 0.9
                    End If
                ElseIf Groups = 3 Then
                    If Spacing = 0 Then
                        Cg = 0.65
                    ElseIf Spacing = -1 Then
                        Cg = 0.7
                    ElseIf Spacing = 0.125 Then
                        Cg = 0.75
                    ElseIf Spacing = 0.25 Then
                        Cg = 0.8
                    ElseIf Spacing = 0.5 Then
                        Cg = 0.85
                    End If
                ElseIf Groups = 4 Then
                    If Spacing = 0 Then
                        Cg = 0.6
                    ElseIf Spacing = -1 Then
                        Cg = 0.6
                    ElseIf Spacing = 0.125 Then
                        Cg = 0.7
                    ElseIf Spacing = 0.25 Then
                        Cg = 0.75
                    ElseIf Spacing = 0.5 Then
                        Cg = 0.8
                    End If
                ElseIf Groups = 5 Then
                    If Spacing = 0 Then
                        Cg = 0.55
                    ElseIf Spacing = -1 Then
                        Cg = 0.55
                    ElseIf Spacing = 0.125 Then
                        Cg = 0.65
                    ElseIf Spacing = 0.25 Then
                        Cg = 0.7
                    ElseIf Spacing = 0.5 Then
                        Cg = 0.8
                    End If
                ElseIf Groups = 6 Then
                    If Spacing = 0 Then
                        Cg = 0.5
                    ElseIf Spacing = -1 Then
                        Cg = 0.55
                    ElseIf Spacing = 0.125 Then
                        Cg = 0.6
                    ElseIf Spacing = 0.25 Then
                        Cg = 0.7
                    ElseIf Spacing = 0.5 Then
                        Cg = 0.8
                    End If
                ElseIf Groups = 7 Then
                    If Spacing = 0 Then
                        ' From seven circuits on, each spacing has its own figure per count. In
                        ' the ElectricalCalc False branch, seven and more reuse the six-circuit
                        ' row, so seven circuits at spacing 0.25 give 0.67 here and 0.7 there.
                        Cg = 0.45
                    ElseIf Spacing = -1 Then
                        Cg = 0.51
                    ElseIf Spacing = 0.125 Then
                        Cg = 0.59
                    ElseIf Spacing = 0.25 Then
                        Cg = 0.67
                    ElseIf Spacing = 0.5 Then
                        Cg = 0.76
                    End If
                ElseIf Groups = 8 Then
                    If Spacing = 0 Then
                        Cg = 0.43
                    ElseIf Spacing = -1 Then
                        Cg = 0.48
                    ElseIf Spacing = 0.125 Then
                        Cg = 0.57
                    ElseIf Spacing = 0.25 Then
                        Cg = 0.65
                    ElseIf Spacing = 0.5 Then
                        Cg = 0.75
                    End If
                ElseIf Groups = 9 Then
                    If Spacing = 0 Then
                        Cg = 0.41
                    ElseIf Spacing = -1 Then
                        Cg = 0.46
                    ElseIf Spacing = 0.125 Then
                        Cg = 0.55
                    ElseIf Spacing = 0.25 Then
                        Cg = 0.63
                    ElseIf Spacing = 0.5 Then
                        Cg = 0.74
                    End If
                ElseIf Groups <= 12 Then
                    If Spacing = 0 Then
                        Cg = 0.36
                    ElseIf Spacing = -1 Then
                        Cg = 0.42
                    ElseIf Spacing = 0.125 Then
                        Cg = 0.51
                    ElseIf Spacing = 0.25 Then
                        Cg = 0.59
                    ElseIf Spacing = 0.5 Then
                        Cg = 0.71
                    End If
                ElseIf Groups <= 16 Then
                    If Spacing = 0 Then
                        Cg = 0.32
                    ElseIf Spacing = -1 Then
                        Cg = 0.38
                    ElseIf Spacing = 0.125 Then
                        Cg = 0.47
                    ElseIf Spacing = 0.25 Then
                        Cg = 0.56
                    ElseIf Spacing = 0.5 Then
                        Cg = 0.68
                    End If
                Else
                    If Spacing = 0 Then
                        Cg = 0.29
                    ElseIf Spacing = -1 Then
                        Cg = 0.35
                    ElseIf Spacing = 0.125 Then
                        Cg = 0.44
                    ElseIf Spacing = 0.25 Then
                        Cg = 0.53
                    ElseIf Spacing = 0.5 Then
                        Cg = 0.66
                    End If
                End If
            ElseIf InstallMethod = 24 AndAlso CableCore = 0 Then
                ' After the exact tests for 2 to 6, each <= test catches just one count from 7 to
                ' 19, because smaller counts were taken earlier. A count of 20 or more falls to
                ' the Else. A count of 0 or below also passes Groups <= 7 and gets the
                ' seven-circuit row. Example: 15 circuits at spacing 0.5 give 0.67.
                If Groups = 2 Then
                    If Spacing = 0 Then
                        Cg = 0.8
                    ElseIf Spacing = 0.25 Then
                        Cg = 0.9
                    ElseIf Spacing = 0.5 Then
                        Cg = 0.9
                    ElseIf Spacing = 1 Then
                        Cg = 0.95
                    End If
                ElseIf Groups = 3 Then
                    If Spacing = 0 Then
                        Cg = 0.7
                    ElseIf Spacing = 0.25 Then
                        Cg = 0.8
                    ElseIf Spacing = 0.5 Then
                        Cg = 0.85
                    ElseIf Spacing = 1 Then
                        Cg = 0.9
                    End If
                ElseIf Groups = 4 Then
                    If Spacing = 0 Then
                        Cg = 0.65
                    ElseIf Spacing = 0.25 Then
                        Cg = 0.75
                    ElseIf Spacing = 0.5 Then
                        Cg = 0.8
                    ElseIf Spacing = 1 Then
                        Cg = 0.9
                    End If
                ElseIf Groups = 5 Then
                    If Spacing = 0 Then
                        Cg = 0.6
                    ElseIf Spacing = 0.25 Then
                        Cg = 0.7
                    ElseIf Spacing = 0.5 Then
                        Cg = 0.8
                    ElseIf Spacing = 1 Then
                        Cg = 0.9
                    End If
                ElseIf Groups = 6 Then
                    If Spacing = 0 Then
                        Cg = 0.6
                    ElseIf Spacing = 0.25 Then
                        Cg = 0.7
                    ElseIf Spacing = 0.5 Then
                        Cg = 0.8
                    ElseIf Spacing = 1 Then
                        Cg = 0.9
                    End If
                ElseIf Groups <= 7 Then
                    If Spacing = 0 Then
                        Cg = 0.53
                    ElseIf Spacing = 0.25 Then
                        Cg = 0.66
                    ElseIf Spacing = 0.5 Then
                        Cg = 0.76
                    ElseIf Spacing = 1 Then
                        Cg = 0.87
                    End If
                ElseIf Groups <= 8 Then
                    If Spacing = 0 Then
                        Cg = 0.5
                    ElseIf Spacing = 0.25 Then
                        Cg = 0.63
                    ElseIf Spacing = 0.5 Then
                        Cg = 0.74
                    ElseIf Spacing = 1 Then
                        Cg = 0.87
                    End If
                ElseIf Groups <= 9 Then
                    If Spacing = 0 Then
                        Cg = 0.47
                    ElseIf Spacing = 0.25 Then
                        Cg = 0.61
                    ElseIf Spacing = 0.5 Then
                        Cg = 0.73
                    ElseIf Spacing = 1 Then
                        Cg = 0.86
                    End If
                ElseIf Groups <= 10 Then
                    If Spacing = 0 Then
                        Cg = 0.45
                    ElseIf Spacing = 0.25 Then
                        Cg = 0.59
                    ElseIf Spacing = 0.5 Then
                        Cg = 0.72
                    ElseIf Spacing = 1 Then
                        Cg = 0.85
                    End If
                ElseIf Groups <= 11 Then
                    If Spacing = 0 Then
                        Cg = 0.43
                    ElseIf Spacing = 0.25 Then
                        Cg = 0.57
                    ElseIf Spacing = 0.5 Then
                        Cg = 0.7
                    ElseIf Spacing = 1 Then
                        Cg = 0.85
                    End If
                ElseIf Groups <= 12 Then
                    If Spacing = 0 Then
                        Cg = 0.41
                    ElseIf Spacing = 0.25 Then
                        Cg = 0.56
                    ElseIf Spacing = 0.5 Then
                        Cg = 0.69
                    ElseIf Spacing = 1 Then
                        Cg = 0.84
                    End If
                ElseIf Groups <= 13 Then
                    If Spacing = 0 Then
                        Cg = 0.39
                    ElseIf Spacing = 0.25 Then
                        Cg = 0.54
                    ElseIf Spacing = 0.5 Then
                        Cg = 0.68
                    ElseIf Spacing = 1 Then
                        Cg = 0.84
                    End If
                ElseIf Groups <= 14 Then
                    If Spacing = 0 Then
                        Cg = 0.37
                    ElseIf Spacing = 0.25 Then
                        Cg = 0.53
                    ElseIf Spacing = 0.5 Then
                        Cg = 0.68
                    ElseIf Spacing = 1 Then
                        Cg = 0.83
                    End If
                ElseIf Groups <= 15 Then
                    If Spacing = 0 Then
                        Cg = 0.35
                    ElseIf Spacing = 0.25 Then
                        Cg = 0.52
                    ElseIf Spacing = 0.5 Then
                        Cg = 0.67
                    ElseIf Spacing = 1 Then
                        Cg = 0.83
                    End If
                ElseIf Groups <= 16 Then
                    If Spacing = 0 Then
                        Cg = 0.34
                    ElseIf Spacing = 0.25 Then
                        Cg = 0.51
                    ElseIf Spacing = 0.5 Then
                        Cg = 0.66
                    ElseIf Spacing = 1 Then
                        Cg = 0.83
                    End If
                ElseIf Groups <= 17 Then
                    If Spacing = 0 Then
                        Cg = 0.33
                    ElseIf Spacing = 0.25 Then
                        Cg = 0.5
                    ElseIf Spacing = 0.5 Then
                        Cg = 0.65
                    ElseIf Spacing = 1 Then
                        Cg = 0.82
                    End If
                ElseIf Groups <= 18 Then
                    If Spacing = 0 Then
                        Cg = 0.31
                    ElseIf Spacing = 0.25 Then
                        Cg = 0.49
                    ElseIf Spacing = 0.5 Then
                        Cg = 0.65
                    ElseIf Spacing = 1 Then
                        Cg = 0.82
                    End If
                ElseIf Groups <= 19 Then
                    If Spacing = 0 Then
                        Cg = 0.3
                    ElseIf Spacing = 0.25 Then
                        Cg = 0.48
                    ElseIf Spacing = 0.5 Then
                        Cg = 0.64
                    ElseIf Spacing = 1 Then
                        Cg = 0.82
                    End If
                Else
                    ' Twenty or more circuits share this row. No separate figures exist beyond 20,
                    ' so 40 circuits at spacing 1 still give 0.81.
                    If Spacing = 0 Then
                        Cg = 0.29
                    ElseIf Spacing = 0.25 Then
                        Cg = 0.47
                    ElseIf Spacing = 0.5 Then
                        Cg = 0.63
                    ElseIf Spacing = 1 Then
                        Cg = 0.81
                    End If
                End If

                '**** IN AIR SINGLE CORE in Trefoil
            ElseIf InstallMethod = 24 AndAlso CableCore = 1 Then
                ' This is the single-core counterpart, with the same count ladder and spacing
                ' keys. Example: 10 circuits at spacing 0.25 give 0.72, against 0.59 for CableCore
                ' 0.
                If Groups = 2 Then
                    If Spacing = 0 Then
                        Cg = 0.85
                    ElseIf Spacing = 0.25 Then
                        Cg = 0.9
                    ElseIf Spacing = 0.5 Then
                        Cg = 0.95
                    ElseIf Spacing = 1 Then
                        Cg = 0.95
                    End If
                ElseIf Groups = 3 Then
                    If Spacing = 0 Then
                        Cg = 0.75
                    ElseIf Spacing = 0.25 Then
                        Cg = 0.85
                    ElseIf Spacing = 0.5 Then
                        Cg = 0.9
                    ElseIf Spacing = 1 Then
                        Cg = 0.95
                    End If
                ElseIf Groups = 4 Then
                    If Spacing = 0 Then
                        Cg = 0.7
                    ElseIf Spacing = 0.25 Then
                        Cg = 0.8
                    ElseIf Spacing = 0.5 Then
                        Cg = 0.85
                    ElseIf Spacing = 1 Then
                        Cg = 0.9
                    End If
                ElseIf Groups = 5 Then
                    If Spacing = 0 Then
                        Cg = 0.65
                    ElseIf Spacing = 0.25 Then
                        Cg = 0.8
                    ElseIf Spacing = 0.5 Then
                        Cg = 0.85
                    ElseIf Spacing = 1 Then
                        Cg = 0.9
                    End If
                ElseIf Groups = 6 Then
                    If Spacing = 0 Then
                        Cg = 0.6
                    ElseIf Spacing = 0.25 Then
                        Cg = 0.8
                    ElseIf Spacing = 0.5 Then
                        Cg = 0.8
                    ElseIf Spacing = 1 Then
                        Cg = 0.9
                    End If
                ElseIf Groups <= 7 Then
                    If Spacing = 0 Then
                        Cg = 0.57
                    ElseIf Spacing = 0.25 Then
                        Cg = 0.76
                    ElseIf Spacing = 0.5 Then
                        Cg = 0.8
                    ElseIf Spacing = 1 Then
                        Cg = 0.88
                    End If
                ElseIf Groups <= 8 Then
                    If Spacing = 0 Then
                        Cg = 0.54
                    ElseIf Spacing = 0.25 Then
                        Cg = 0.74
                    ElseIf Spacing = 0.5 Then
                        Cg = 0.78
                    ElseIf Spacing = 1 Then
                        Cg = 0.88
                    End If
                ElseIf Groups <= 9 Then
                    If Spacing = 0 Then
                        Cg = 0.52
                    ElseIf Spacing = 0.25 Then
                        Cg = 0.73
                    ElseIf Spacing = 0.5 Then
                        Cg = 0.77
                    ElseIf Spacing = 1 Then
                        Cg = 0.87
                    End If
                ElseIf Groups <= 10 Then
                    If Spacing = 0 Then
                        Cg = 0.49
                    ElseIf Spacing = 0.25 Then
                        Cg = 0.72
                    ElseIf Spacing = 0.5 Then
                        Cg = 0.76
                    ElseIf Spacing = 1 Then
                        Cg = 0.86
                    End If
                ElseIf Groups <= 11 Then
                    If Spacing = 0 Then
                        Cg = 0.47
                    ElseIf Spacing = 0.25 Then
                        Cg = 0.7
                    ElseIf Spacing = 0.5 Then
                        Cg = 0.75
                    ElseIf Spacing = 1 Then
                        Cg = 0.86
                    End If
                ElseIf Groups <= 12 Then
                    If Spacing = 0 Then
                        Cg = 0.45
                    ElseIf Spacing = 0.25 Then
                        Cg = 0.69
                    ElseIf Spacing = 0.5 Then
                        Cg = 0.74
                    ElseIf Spacing = 1 Then
                        Cg = 0.85
                    End If
                ElseIf Groups <= 13 Then
                    If Spacing = 0 Then
                        Cg = 0.44
                    ElseIf Spacing = 0.25 Then
                        Cg = 0.68
                    ElseIf Spacing = 0.5 Then
                        Cg = 0.73
                    ElseIf Spacing = 1 Then
                        Cg = 0.85
                    End If
                ElseIf Groups <= 14 Then
                    If Spacing = 0 Then
                        Cg = 0.42
                    ElseIf Spacing = 0.25 Then
                        Cg = 0.68
                    ElseIf Spacing = 0.5 Then
                        Cg = 0.72
                    ElseIf Spacing = 1 Then
                        Cg = 0.84
                    End If
                ElseIf Groups <= 15 Then
                    If Spacing = 0 Then
                        Cg = 0.41
                    ElseIf Spacing = 0.25 Then
                        Cg = 0.67
                    ElseIf Spacing = 0.5 Then
                        Cg = 0.72
                    ElseIf Spacing = 1 Then
                        Cg = 0.84
                    End If
                ElseIf Groups <= 16 Then
                    If Spacing = 0 Then
                        Cg = 0.39
                    ElseIf Spacing = 0.25 Then
                        Cg = 0.66
                    ElseIf Spacing = 0.5 Then
                        Cg = 0.71
                    ElseIf Spacing = 1 Then
                        Cg = 0.83
                    End If
                ElseIf Groups <= 17 Then
                    If Spacing = 0 Then
                        Cg = 0.38
                    ElseIf Spacing = 0.25 Then
                        Cg = 0.65
                    ElseIf Spacing = 0.5 Then
                        Cg = 0.7
                    ElseIf Spacing = 1 Then
                        Cg = 0.83
                    End If
                ElseIf Groups <= 18 Then
                    If Spacing = 0 Then
                        Cg = 0.37
                    ElseIf Spacing = 0.25 Then
                        Cg = 0.65
                    ElseIf Spacing = 0.5 Then
                        Cg = 0.7
                    ElseIf Spacing = 1 Then
                        Cg = 0.83
                    End If
                ElseIf Groups <= 19 Then
                    If Spacing = 0 Then
                        Cg = 0.35
                    ElseIf Spacing = 0.25 Then
                        Cg = 0.64
                    ElseIf Spacing = 0.5 Then
                        Cg = 0.69
                    ElseIf Spacing = 1 Then
                        Cg = 0.82
                    End If
                Else
                    If Spacing = 0 Then
                        Cg = 0.34
                    ElseIf Spacing = 0.25 Then
                        Cg = 0.63
                    ElseIf Spacing = 0.5 Then
                        Cg = 0.68
                    ElseIf Spacing = 1 Then
                        Cg = 0.82
                    End If
                End If
            End If
        End If

        ' Table values already have two decimals and pass through unchanged. Interpolated values
        ' are rounded; for example, 0.8833 becomes 0.88. Math.Round with a digit count rounds
        ' halfway cases to even by default. The early returns before the tables skip this step.
        Return Math.Round(Cg, 2)
    End Function




End Module
