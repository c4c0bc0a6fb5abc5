' Looks up fixed values used in cable calculations. These are an integer per trunking size string,
' grouping factors chosen from conductor or group counts and a size s1, and depth factors chosen
' from installation method, depth and standard. Each function is a stateless chain of If/ElseIf
' bands keyed only on its arguments, so the functions can be called in any order. getCc1 is the
' entry point for depth factors: it hands some cases to functions in other modules, sends "SANS"
' and "KSA" to the two helpers here, and handles methods 21 to 24 itself for any other standard.
' Input that matches nothing falls through to a fixed default: 0 from the trunking lookup, 0 from
' getCg118119120 when m is not 118, 119 or 120, and 1 from the depth functions.
Imports ElectricalOMCommon

Partial Module Functions
#Region "Tools"

    ''' <summary>
    ''' Maps a size string written as width, "x", height to a fixed integer by exact, case-sensitive
    ''' string comparison, with no parsing, trimming or interpolation. So "38x25" yields 62, while
    ''' "38X25", " 38x25", "25x38" or an unlisted size such as "60x40" all yield 0. Callers must
    ''' treat 0 as "size not found" rather than as a real value.
    ''' </summary>
    Friend Function getTrunkingCSA(ByVal dimensions As String) As Integer

        ' The starting 0 is what any string that matches none of the branches returns.
        Dim CSA As Integer = 0
        If dimensions = "16x16" Then
            CSA = 17
        ElseIf dimensions = "25x16" Then
            CSA = 26
        ElseIf dimensions = "25x25" Then
            CSA = 41
        ElseIf dimensions = "38x16" Then
            CSA = 40
        ElseIf dimensions = "38x25" Then
            CSA = 62
        ElseIf dimensions = "38x38" Then
            CSA = 103
        ElseIf dimensions = "50x25" Then
            CSA = 81
        ElseIf dimensions = "50x38" Then
            CSA = 113
        ElseIf dimensions = "50x50" Then
            CSA = 135
        ElseIf dimensions = "75x25" Then
            CSA = 122
        ElseIf dimensions = "75x38" Then
            CSA = 185
        ElseIf dimensions = "75x50" Then
            CSA = 189
        ElseIf dimensions = "75x75" Then
            CSA = 243
        ElseIf dimensions = "100x25" Then
            CSA = 125
        ElseIf dimensions = "100x38" Then
            CSA = 190
        ElseIf dimensions = "100x50" Then
            CSA = 216
        ElseIf dimensions = "100x75" Then
            CSA = 270
        ElseIf dimensions = "100x100" Then
            CSA = 324
        ElseIf dimensions = "150x38" Then
            CSA = 285
        ElseIf dimensions = "150x50" Then
            CSA = 270
        ElseIf dimensions = "150x75" Then
            CSA = 324
        ElseIf dimensions = "150x100" Then
            CSA = 378
        ElseIf dimensions = "150x150" Then
            CSA = 567
        ElseIf dimensions = "200x38" Then
            CSA = 380
        ElseIf dimensions = "200x50" Then
            CSA = 500
        ElseIf dimensions = "200x75" Then
            CSA = 750
        ElseIf dimensions = "200x100" Then
            CSA = 1000
        ElseIf dimensions = "200x150" Then
            CSA = 1500
        ElseIf dimensions = "200x200" Then
            CSA = 2000
        ElseIf dimensions = "225x50" Then
            CSA = 562
        ElseIf dimensions = "225x75" Then
            CSA = 844
        ElseIf dimensions = "225x100" Then
            CSA = 1125
        ElseIf dimensions = "225x150" Then
            CSA = 1688
        ElseIf dimensions = "225x200" Then
            CSA = 2250
        ElseIf dimensions = "225x225" Then
            CSA = 2531
        ElseIf dimensions = "250x100" Then
            CSA = 1250
        ElseIf dimensions = "250x150" Then
            CSA = 1875
        ElseIf dimensions = "250x200" Then
            CSA = 2500
        ElseIf dimensions = "250x225" Then
            CSA = 2812
        ElseIf dimensions = "300x38" Then
            CSA = 570
        ElseIf dimensions = "300x50" Then
            CSA = 750
        ElseIf dimensions = "300x75" Then
            CSA = 1125
        ElseIf dimensions = "300x100" Then
            CSA = 1500
        ElseIf dimensions = "300x150" Then
            CSA = 2250
        ElseIf dimensions = "300x200" Then
            CSA = 3000
        ElseIf dimensions = "300x225" Then
            CSA = 3375
        ElseIf dimensions = "300x250" Then
            CSA = 3750
        ElseIf dimensions = "300x300" Then
            CSA = 4500
        End If
        Return CSA
    End Function
    ''' <summary>
    ''' Picks a factor from conductor-count bands whose upper limits are inclusive. For example, 7
    ''' conductors fails the &lt;=3 and &lt;=6 tests and gets 0.7, and 41 or more drops to the Else
    ''' and gets 0.35. Zero or negative counts land in the first band and get 1.
    ''' </summary>
    Public Function getCgNEC(ByVal conductors As Integer, ByVal current_cg As Double) As Double
        Dim cg As Double
        If conductors <= 3 Then
            cg = 1
        ElseIf conductors <= 6 Then
            cg = 0.8
        ElseIf conductors <= 9 Then
            cg = 0.7
        ElseIf conductors <= 20 Then
            cg = 0.5
        ElseIf conductors <= 30 Then
            cg = 0.45
        ElseIf conductors <= 40 Then
            cg = 0.4
        Else
            cg = 0.35
        End If
        Return cg
    End Function
    ''' <summary>
    ''' Selects a factor in two stages. First it settles three group counts: b_groups is used when
    ''' core is 0, c_groups when core is set and the circuit is dc or single-phase, and a_groups for
    ''' the remaining core-set case. Each count starts at a floor fixed by m and can only be raised
    ''' to the caller's figure, never lowered. Then m chooses a list of tiers, the first tier whose
    ''' count condition holds picks one of three or four tables, and s1 picks a band in that table.
    ''' </summary>
    Public Function getCg118119120(ByVal s1 As Double, ByVal m As Integer, ByVal phase As Integer, ByVal core As Integer, ByVal groups As Integer, ByVal dc As Boolean) As Double
        Dim cg As Double
        Dim c_groups, b_groups As Integer
        Dim a_groups As Integer

        ' These floors apply for m = 118 and for any m that is not 119 or 120. The If below raises
        ' them to b 6, c 4, a 3 for m = 119 and to b 12, c 8, a 6 for m = 120. Because counts
        ' never fall below their floor, small installations always reach the first tier of their
        ' m.
        b_groups = 2
        c_groups = 1
        a_groups = 1
        If m = 119 Then
            b_groups = 2 * 3
            c_groups = 2 * 2
            a_groups = 1 * 3
        ElseIf m = 120 Then
            b_groups = 2 * 6
            c_groups = 2 * 4
            a_groups = 2 * 3
        End If

        ' With core = 0, groups is multiplied before it can raise b_groups: by 2 for dc or phase
        ' 1, by 3 for any other phase. With any other core value, groups raises c_groups or
        ' a_groups unscaled. Example: m = 118, core 0, phase 3, groups 1 gives b_groups = max(2,
        ' 3) = 3.
        If core = 0 Then
            If dc = True Or phase = 1 Then
                If 2 * groups > b_groups Then
                    b_groups = 2 * groups
                End If
            Else
                If 3 * groups > b_groups Then
                    b_groups = 3 * groups
                End If
            End If

        Else
            If dc = True Or phase = 1 Then
                If groups > c_groups Then
                    c_groups = groups
                End If
            Else
                If groups > a_groups Then
                    a_groups = groups
                End If
            End If

        End If

        ' Every tier condition tests core = 1 rather than core <> 0, so a core value other than 0
        ' or 1 passes no condition and reaches the last table of its m. If m is none of 118, 119
        ' or 120, no branch assigns cg and the Double default 0 is returned.
        If m = 118 Then
            ' This first tier needs b_groups still at its floor of 2, which means core 0 with at
            ' most one dc or single-phase group. Alternatively it needs core 1 with a_groups
            ' (three-phase) or c_groups (phase 1) still at 1. Example: core 0, phase 1, groups 1
            ' keeps b at 2, and s1 = 16 then gives 0.91.
            If (b_groups <= 2 And core = 0) Or (a_groups = 1 And phase = 3 And core = 1) Or (c_groups = 1 And phase = 1 And core = 1) Then
                ' Every s1 table uses inclusive upper bounds, so a size between listed rows takes
                ' the next larger row: s1 = 20 takes the <=25 row. Any s1 above 500 takes the Else
                ' row.
                If s1 <= 4 Then
                    cg = 0.93
                ElseIf s1 <= 6 Then
                    cg = 0.92
                ElseIf s1 <= 10 Then
                    cg = 0.91
                ElseIf s1 <= 16 Then
                    cg = 0.91
                ElseIf s1 <= 25 Then
                    cg = 0.9
                ElseIf s1 <= 35 Then
                    cg = 0.89
                ElseIf s1 <= 50 Then
                    cg = 0.88
                ElseIf s1 <= 70 Then
                    cg = 0.87
                ElseIf s1 <= 95 Then
                    cg = 0.86
                ElseIf s1 <= 120 Then
                    cg = 0.85
                ElseIf s1 <= 150 Then
                    cg = 0.84
                ElseIf s1 <= 185 Then
                    cg = 0.83
                ElseIf s1 <= 240 Then
                    cg = 0.82
                ElseIf s1 <= 300 Then
                    cg = 0.81
                ElseIf s1 <= 400 Then
                    cg = 0.8
                ElseIf s1 <= 500 Then
                    cg = 0.78
                Else
                    cg = 0.77
                End If
            ElseIf (b_groups <= 3 And core = 0) Or (c_groups <= 2 And phase = 1 And core = 1) Then
                If s1 <= 4 Then
                    cg = 0.9
                ElseIf s1 <= 6 Then
                    cg = 0.89
                ElseIf s1 <= 10 Then
                    cg = 0.88
                ElseIf s1 <= 16 Then
                    cg = 0.87
                ElseIf s1 <= 25 Then
                    cg = 0.86
                ElseIf s1 <= 35 Then
                    cg = 0.85
                ElseIf s1 <= 50 Then
                    cg = 0.84
                ElseIf s1 <= 70 Then
                    cg = 0.82
                ElseIf s1 <= 95 Then
                    cg = 0.81
                ElseIf s1 <= 120 Then
                    cg = 0.8
                ElseIf s1 <= 150 Then
                    cg = 0.78
                ElseIf s1 <= 185 Then
                    cg = 0.77
                ElseIf s1 <= 240 Then
                    cg = 0.76
                ElseIf s1 <= 300 Then
                    cg = 0.74
                ElseIf s1 <= 400 Then
                    cg = 0.73
                ElseIf s1 <= 500 Then
                    cg = 0.72
                Else
                    cg = 0.71
                End If
            ElseIf (b_groups <= 4 And core = 0) Or (a_groups <= 2 And phase = 3 And core = 1) Or (c_groups <= 3 And phase = 1 And core = 1) Then
                If s1 <= 4 Then
                    cg = 0.87
                ElseIf s1 <= 6 Then
                    cg = 0.86
                ElseIf s1 <= 10 Then
                    cg = 0.85
                ElseIf s1 <= 16 Then
                    cg = 0.84
                ElseIf s1 <= 25 Then
                    cg = 0.82
                ElseIf s1 <= 35 Then
                    cg = 0.81
                ElseIf s1 <= 50 Then
                    cg = 0.79
                ElseIf s1 <= 70 Then
                    cg = 0.78
                ElseIf s1 <= 95 Then
                    cg = 0.76
                ElseIf s1 <= 120 Then
                    cg = 0.75
                ElseIf s1 <= 150 Then
                    cg = 0.74
                ElseIf s1 <= 185 Then
                    cg = 0.73
                ElseIf s1 <= 240 Then
                    cg = 0.71
                ElseIf s1 <= 300 Then
                    cg = 0.69
                ElseIf s1 <= 400 Then
                    cg = 0.67
                ElseIf s1 <= 500 Then
                    cg = 0.66
                Else
                    cg = 0.65
                End If

            Else
                ' This table catches larger counts and core values other than 0 or 1. Example:
                ' core 0, phase 3, groups 2 gives b 6, which fails every tier above, and s1 = 95
                ' gives 0.7.
                If s1 <= 4 Then
                    cg = 0.82
                ElseIf s1 <= 6 Then
                    cg = 0.81
                ElseIf s1 <= 10 Then
                    cg = 0.8
                ElseIf s1 <= 16 Then
                    cg = 0.78
                ElseIf s1 <= 25 Then
                    cg = 0.76
                ElseIf s1 <= 35 Then
                    cg = 0.75
                ElseIf s1 <= 50 Then
                    cg = 0.74
                ElseIf s1 <= 70 Then
                    cg = 0.72
                ElseIf s1 <= 95 Then
                    cg = 0.7
                ElseIf s1 <= 120 Then
                    cg = 0.69
                ElseIf s1 <= 150 Then
                    cg = 0.67
                ElseIf s1 <= 185 Then
                    cg = 0.65
                ElseIf s1 <= 240 Then
                    cg = 0.63
                ElseIf s1 <= 300 Then
                    cg = 0.62
                ElseIf s1 <= 400 Then
                    cg = 0.59
                ElseIf s1 <= 500 Then
                    cg = 0.58
                Else
                    cg = 0.56
                End If
            End If
        ElseIf m = 119 Then
            ' With the m = 119 floors, core 0 stays in this first tier for up to 3 dc or
            ' single-phase groups (2 × 3 = 6) or up to 2 three-phase groups (3 × 2 = 6). Example:
            ' core 1, phase 1, groups 4 leaves c at its floor of 4, and s1 = 10 gives 0.85.
            If (b_groups <= 6 And core = 0) Or (c_groups <= 4 And phase = 1 And core = 1) Or (a_groups <= 3 And core = 1 And phase = 3) Then
                If s1 <= 4 Then
                    cg = 0.86
                ElseIf s1 <= 6 Then
                    cg = 0.86
                ElseIf s1 <= 10 Then
                    cg = 0.85
                ElseIf s1 <= 16 Then
                    cg = 0.83
                ElseIf s1 <= 25 Then
                    cg = 0.81
                ElseIf s1 <= 35 Then
                    cg = 0.8
                ElseIf s1 <= 50 Then
                    cg = 0.78
                ElseIf s1 <= 70 Then
                    cg = 0.77
                ElseIf s1 <= 95 Then
                    cg = 0.75
                ElseIf s1 <= 120 Then
                    cg = 0.73
                ElseIf s1 <= 150 Then
                    cg = 0.72
                ElseIf s1 <= 185 Then
                    cg = 0.7
                ElseIf s1 <= 240 Then
                    cg = 0.69
                ElseIf s1 <= 300 Then
                    cg = 0.68
                ElseIf s1 <= 400 Then
                    cg = 0.66
                ElseIf s1 <= 500 Then
                    cg = 0.64
                Else
                    cg = 0.63
                End If
            ElseIf (b_groups <= 8 And core = 0) Or (c_groups <= 7 And phase = 1 And core = 1) Or (a_groups <= 4 And phase = 3 And core = 1) Then
                If s1 <= 4 Then
                    cg = 0.83
                ElseIf s1 <= 6 Then
                    cg = 0.82
                ElseIf s1 <= 10 Then
                    cg = 0.8
                ElseIf s1 <= 16 Then
                    cg = 0.78
                ElseIf s1 <= 25 Then
                    cg = 0.76
                ElseIf s1 <= 35 Then
                    cg = 0.74
                ElseIf s1 <= 50 Then
                    cg = 0.73
                ElseIf s1 <= 70 Then
                    cg = 0.72
                ElseIf s1 <= 95 Then
                    cg = 0.7
                ElseIf s1 <= 120 Then
                    cg = 0.68
                ElseIf s1 <= 150 Then
                    cg = 0.67
                ElseIf s1 <= 185 Then
                    cg = 0.65
                ElseIf s1 <= 240 Then
                    cg = 0.63
                ElseIf s1 <= 300 Then
                    cg = 0.62
                ElseIf s1 <= 400 Then
                    cg = 0.6
                ElseIf s1 <= 500 Then
                    cg = 0.58
                Else
                    cg = 0.57
                End If
            Else
                ' Example for this table: core 0, phase 3, groups 3 raises b to 9, above the
                ' second-tier limit of 8, and s1 = 50 gives 0.66.
                If s1 <= 4 Then
                    cg = 0.76
                ElseIf s1 <= 6 Then
                    cg = 0.75
                ElseIf s1 <= 10 Then
                    cg = 0.74
                ElseIf s1 <= 16 Then
                    cg = 0.71
                ElseIf s1 <= 25 Then
                    cg = 0.69
                ElseIf s1 <= 35 Then
                    cg = 0.68
                ElseIf s1 <= 50 Then
                    cg = 0.66
                ElseIf s1 <= 70 Then
                    cg = 0.64
                ElseIf s1 <= 95 Then
                    cg = 0.63
                ElseIf s1 <= 120 Then
                    cg = 0.61
                ElseIf s1 <= 150 Then
                    cg = 0.59
                ElseIf s1 <= 185 Then
                    cg = 0.58
                ElseIf s1 <= 240 Then
                    cg = 0.56
                ElseIf s1 <= 300 Then
                    cg = 0.54
                ElseIf s1 <= 400 Then
                    cg = 0.52
                ElseIf s1 <= 500 Then
                    cg = 0.51
                Else
                    cg = 0.49
                End If

            End If

        ElseIf m = 120 Then
            ' Under the m = 120 floors, b up to 12 covers core 0 with up to 6 dc or single-phase
            ' groups or up to 4 three-phase groups. Example: core 0, phase 3, groups 4 gives b 12,
            ' and s1 = 240 gives 0.61.
            If (b_groups <= 12 And core = 0) Or (c_groups <= 8 And phase = 1 And core = 1) Or (a_groups <= 6 And phase = 3 And core = 1) Then
                If s1 <= 4 Then
                    cg = 0.81
                ElseIf s1 <= 6 Then
                    cg = 0.8
                ElseIf s1 <= 10 Then
                    cg = 0.78
                ElseIf s1 <= 16 Then
                    cg = 0.76
                ElseIf s1 <= 25 Then
                    cg = 0.74
                ElseIf s1 <= 35 Then
                    cg = 0.72
                ElseIf s1 <= 50 Then
                    cg = 0.71
                ElseIf s1 <= 70 Then
                    cg = 0.7
                ElseIf s1 <= 95 Then
                    cg = 0.68
                ElseIf s1 <= 120 Then
                    cg = 0.66
                ElseIf s1 <= 150 Then
                    cg = 0.64
                ElseIf s1 <= 185 Then
                    cg = 0.63
                ElseIf s1 <= 240 Then
                    cg = 0.61
                ElseIf s1 <= 300 Then
                    cg = 0.59
                ElseIf s1 <= 400 Then
                    cg = 0.57
                ElseIf s1 <= 500 Then
                    cg = 0.56
                Else
                    cg = 0.54
                End If
            ElseIf (b_groups <= 18 And core = 0) Or (c_groups <= 12 And phase = 1 And core = 1) Or (a_groups <= 9 And phase = 3 And core = 1) Then
                If s1 <= 4 Then
                    cg = 0.74
                ElseIf s1 <= 6 Then
                    cg = 0.73
                ElseIf s1 <= 10 Then
                    cg = 0.72
                ElseIf s1 <= 16 Then
                    cg = 0.7
                ElseIf s1 <= 25 Then
                    cg = 0.67
                ElseIf s1 <= 35 Then
                    cg = 0.66
                ElseIf s1 <= 50 Then
                    cg = 0.64
                ElseIf s1 <= 70 Then
                    cg = 0.62
                ElseIf s1 <= 95 Then
                    cg = 0.6
                ElseIf s1 <= 120 Then
                    cg = 0.58
                ElseIf s1 <= 150 Then
                    cg = 0.57
                ElseIf s1 <= 185 Then
                    cg = 0.55
                ElseIf s1 <= 240 Then
                    cg = 0.53
                ElseIf s1 <= 300 Then
                    cg = 0.52
                ElseIf s1 <= 400 Then
                    cg = 0.5
                ElseIf s1 <= 500 Then
                    cg = 0.48
                Else
                    cg = 0.47
                End If
            Else
                ' Example for this table: core 0, phase 3, groups 7 gives b 21, beyond both
                ' limits, and s1 = 600 falls to the Else row, giving 0.41.
                If s1 <= 4 Then
                    cg = 0.69
                ElseIf s1 <= 6 Then
                    cg = 0.68
                ElseIf s1 <= 10 Then
                    cg = 0.66
                ElseIf s1 <= 16 Then
                    cg = 0.64
                ElseIf s1 <= 25 Then
                    cg = 0.62
                ElseIf s1 <= 35 Then
                    cg = 0.6
                ElseIf s1 <= 50 Then
                    cg = 0.59
                ElseIf s1 <= 70 Then
                    cg = 0.57
                ElseIf s1 <= 95 Then
                    cg = 0.55
                ElseIf s1 <= 120 Then
                    cg = 0.53
                ElseIf s1 <= 150 Then
                    cg = 0.51
                ElseIf s1 <= 185 Then
                    cg = 0.49
                ElseIf s1 <= 240 Then
                    cg = 0.48
                ElseIf s1 <= 300 Then
                    cg = 0.46
                ElseIf s1 <= 400 Then
                    cg = 0.44
                ElseIf s1 <= 500 Then
                    cg = 0.43
                Else
                    cg = 0.41
                End If

            End If

        End If

        Return cg

    End Function
    ''' <summary>
    ''' With no declared return type and an untyped cg, this function returns an Object holding
    ''' either an Integer 1 or a Double, which getCc1 converts with CDbl. Depths are matched against
    ''' inclusive bands, unlike the exact comparisons in getCc1. So method 23 at depth 0.7 misses
    ''' &lt;=0.6, lands in &lt;=0.8 and gives 0.96. Any depth above 1.25 gives 0.9 for method 23 or
    ''' 0.94 for method 24, and every other method gives 1 whatever the depth.
    ''' </summary>
    Public Function getCc1ForSANS(ByVal InstallationMethod As Integer, ByVal Depth As Double)
        Dim cg

        If InstallationMethod = 23 Then
            ' Any depth at or below 0.5, including zero or a negative value, gives 1.
            If Depth <= 0.5 Then
                cg = 1
            ElseIf Depth <= 0.6 Then
                cg = 0.98
            ElseIf Depth <= 0.8 Then
                cg = 0.96
            ElseIf Depth <= 1.0 Then
                cg = 0.94
            ElseIf Depth <= 1.25 Then
                cg = 0.92
            Else
                cg = 0.9
            End If
        ElseIf InstallationMethod = 24 Then
            If Depth <= 0.5 Then
                cg = 1
            ElseIf Depth <= 0.6 Then
                cg = 0.99
            ElseIf Depth <= 0.8 Then
                cg = 0.98
            ElseIf Depth <= 1.0 Then
                cg = 0.96
            ElseIf Depth <= 1.25 Then
                cg = 0.95
            Else
                cg = 0.94
            End If
        Else
            cg = 1
        End If
        Return cg
    End Function

    ''' <summary>
    ''' Chooses one of three depth tables by s1 (up to 70, up to 240, above 240), then a depth band
    ''' with an inclusive upper bound. Like the SANS helper, it returns an Object that getCc1
    ''' converts with CDbl. The first table stops at 1.5, so any deeper cable with s1 &lt;= 70 gets
    ''' 0.92, while larger s1 values continue to a 1.75 band. Example: s1 = 95 at depth 1.1 uses the
    ''' second table, misses &lt;=1.0 and gets 0.92.
    ''' </summary>
    Public Function getCc1ForKSA(ByVal InstallationMethod As Integer, ByVal Depth As Double, ByVal s1 As Double)
        Dim cg

        If s1 <= 70 Then
            If Depth <= 0.5 Then
                cg = 1
            ElseIf Depth <= 0.6 Then
                cg = 0.99
            ElseIf Depth <= 0.8 Then
                cg = 0.97
            ElseIf Depth <= 1.0 Then
                cg = 0.95
            ElseIf Depth <= 1.25 Then
                cg = 0.94
            ElseIf Depth <= 1.5 Then
                cg = 0.93
            Else
                cg = 0.92
            End If
        ElseIf s1 <= 240 Then
            If Depth <= 0.5 Then
                cg = 1
            ElseIf Depth <= 0.6 Then
                cg = 0.98
            ElseIf Depth <= 0.8 Then
                cg = 0.96
            ElseIf Depth <= 1.0 Then
                cg = 0.93
            ElseIf Depth <= 1.25 Then
                cg = 0.92
            ElseIf Depth <= 1.5 Then
                cg = 0.9
            ElseIf Depth <= 1.75 Then
                cg = 0.89
            Else
                cg = 0.88
            End If

        Else
            If Depth <= 0.5 Then
                cg = 1
            ElseIf Depth <= 0.6 Then
                cg = 0.97
            ElseIf Depth <= 0.8 Then
                cg = 0.94
            ElseIf Depth <= 1.0 Then
                cg = 0.92
            ElseIf Depth <= 1.25 Then
                cg = 0.89
            ElseIf Depth <= 1.5 Then
                cg = 0.87
            ElseIf Depth <= 1.75 Then
                cg = 0.86
            Else
                cg = 0.85
            End If
        End If
        Return cg
    End Function

    ''' <summary>
    ''' The order of tests decides the result. The ASNZS ground-method test runs before any standard
    ''' test, so it applies whatever standard is passed; the Indian-standard test comes next. After
    ''' that, the exact, case-sensitive strings "SANS", "KSA" and "FleXbus" are checked. Only when
    ''' none of these applies are methods 21 to 24 handled by the tables below. For example, "SANS"
    ''' with method 21 gets 1 from its helper rather than a value from this function's method 21
    ''' table. CableCore = 1 is passed to the ASNZS function as a Boolean expression.
    ''' </summary>
    Public Function getCc1(ByVal InstallationMethod As Integer, ByVal Depth As Double, ByVal CableCore As Integer, ByVal s1 As Double, ByVal standard As String) As Double
        ' The starting 1 is returned by every path that assigns nothing: "FleXbus", methods
        ' outside 21 to 24, and depths that match no line.
        Dim cg As Double = 1
        If ASNZS_Functions.IsASNZSGroundMethod(InstallationMethod) Then
            cg = ASNZS_Functions.getCdForASNZS(InstallationMethod, Depth, CableCore = 1, s1, standard)
        ElseIf load_data_oblatra.IsIndianStandard(standard) Then
            cg = load_cables_other.getCc1ForIS(InstallationMethod, Depth, CableCore, s1)
        ElseIf standard = "SANS" Then
            cg = CDbl(getCc1ForSANS(InstallationMethod, Depth))
        ElseIf standard = "KSA" Then
            cg = CDbl(getCc1ForKSA(InstallationMethod, Depth, s1))
        ElseIf standard = "FleXbus" Then
            cg = 1
        ElseIf InstallationMethod = 23 Then
            ' Below 3, only exact Double matches count here. A depth of 0.9, or 0.7 produced by
            ' arithmetic that does not land on the literal, matches no line and keeps the starting
            ' factor of 1. The tests are separate Ifs, but the depths are distinct, so at most one
            ' assigns.
            If Depth = 0.5 Then cg = 1.03
            If Depth = 0.7 Then cg = 1
            If Depth = 1 Then cg = 0.97
            If Depth = 1.25 Then cg = 0.95
            If Depth = 1.5 Then cg = 0.94
            If Depth = 1.75 Then cg = 0.93
            If Depth = 2 Then cg = 0.92
            If Depth = 2.5 Then cg = 0.9
            If Depth >= 3 Then cg = 0.89
        ElseIf InstallationMethod = 24 Then
            ' Method 24 uses the same matching as method 23 with its own values. For example,
            ' depth 1.25 gives 0.96, depth 3.2 gives 0.91, and depth 0.9 matches nothing and stays
            ' at 1.
            If Depth = 0.5 Then cg = 1.02
            If Depth = 0.7 Then cg = 1
            If Depth = 1 Then cg = 0.98
            If Depth = 1.25 Then cg = 0.96
            If Depth = 1.5 Then cg = 0.95
            If Depth = 1.75 Then cg = 0.94
            If Depth = 2 Then cg = 0.93
            If Depth = 2.5 Then cg = 0.92
            If Depth >= 3 Then cg = 0.91
        ElseIf InstallationMethod = 21 Then
            ' Method 21 first finds an exact depth match, then splits on s1 into bands of up to
            ' 50, up to 300, and above. Depth 0.5 gives 1 in every s1 band. Example: depth 1.5
            ' with s1 = 185 gives 0.9. Depths such as 0.7 or 2.2 match no branch and keep 1, while
            ' any depth from 3 upward uses the last row.
            If Depth = 0.5 Then
                If s1 <= 50 Then
                    cg = 1
                ElseIf s1 <= 300 Then
                    cg = 1
                Else
                    cg = 1
                End If
            ElseIf Depth = 0.6 Then
                If s1 <= 50 Then
                    cg = 0.99
                ElseIf s1 <= 300 Then
                    cg = 0.98
                Else
                    cg = 0.97
                End If
            ElseIf Depth = 0.8 Then
                If s1 <= 50 Then
                    cg = 0.97
                ElseIf s1 <= 300 Then
                    cg = 0.96
                Else
                    cg = 0.94
                End If
            ElseIf Depth = 1 Then
                If s1 <= 50 Then
                    cg = 0.95
                ElseIf s1 <= 300 Then
                    cg = 0.93
                Else
                    cg = 0.92
                End If
            ElseIf Depth = 1.25 Then
                If s1 <= 50 Then
                    cg = 0.94
                ElseIf s1 <= 300 Then
                    cg = 0.92
                Else
                    cg = 0.89
                End If
            ElseIf Depth = 1.5 Then
                If s1 <= 50 Then
                    cg = 0.93
                ElseIf s1 <= 300 Then
                    cg = 0.9
                Else
                    cg = 0.87
                End If
            ElseIf Depth = 1.75 Then
                If s1 <= 50 Then
                    cg = 0.92
                ElseIf s1 <= 300 Then
                    cg = 0.89
                Else
                    cg = 0.86
                End If
            ElseIf Depth = 2 Then
                If s1 <= 50 Then
                    cg = 0.91
                ElseIf s1 <= 300 Then
                    cg = 0.88
                Else
                    cg = 0.85
                End If
            ElseIf Depth = 2.5 Then
                If s1 <= 50 Then
                    cg = 0.9
                ElseIf s1 <= 300 Then
                    cg = 0.87
                Else
                    cg = 0.84
                End If
            ElseIf Depth >= 3 Then
                If s1 <= 50 Then
                    cg = 0.89
                ElseIf s1 <= 300 Then
                    cg = 0.85
                Else
                    cg = 0.82
                End If
            End If
        ElseIf InstallationMethod = 22 Then
            ' Method 22 splits on CableCore = 1 versus any other value, including 0, and then
            ' matches exact depths as method 21 does. The CableCore = 1 rows fall more slowly:
            ' depth 2 gives 0.93 there but 0.87 in the other table.
            If CableCore = 1 Then
                If Depth = 0.5 Then
                    cg = 1
                ElseIf Depth = 0.6 Then
                    cg = 0.99
                ElseIf Depth = 0.8 Then
                    cg = 0.98
                ElseIf Depth = 1 Then
                    cg = 0.96
                ElseIf Depth = 1.25 Then
                    cg = 0.95
                ElseIf Depth = 1.5 Then
                    cg = 0.94
                ElseIf Depth = 1.75 Then
                    cg = 0.94
                ElseIf Depth = 2 Then
                    cg = 0.93
                ElseIf Depth = 2.5 Then
                    cg = 0.92
                ElseIf Depth >= 3 Then
                    cg = 0.91
                End If
            Else
                If Depth = 0.5 Then
                    cg = 1
                ElseIf Depth = 0.6 Then
                    cg = 0.98
                ElseIf Depth = 0.8 Then
                    cg = 0.95
                ElseIf Depth = 1 Then
                    cg = 0.93
                ElseIf Depth = 1.25 Then
                    cg = 0.91
                ElseIf Depth = 1.5 Then
                    cg = 0.89
                ElseIf Depth = 1.75 Then
                    cg = 0.88
                ElseIf Depth = 2 Then
                    cg = 0.87
                ElseIf Depth = 2.5 Then
                    cg = 0.86
                ElseIf Depth >= 3 Then
                    cg = 0.85
                End If
            End If
        End If

        Return cg

    End Function


#End Region

End Module
