' Builds the property table for a screened antenna cable and appends it to a shared cable
' catalogue, and supplies ambient-temperature correction factors as step lookups. The loader takes
' the caller's Hashtable and adds one entry under the next integer key, so the order in which
' loader routines run decides each cable's key. Each getCa function walks ascending inclusive
' upper bounds on the temperature and falls to its lowest factor above the last bound.
' getCaVDEGround also picks a table by soil thermal resistivity, and getCaKSA picks one by
' installation and cable temperature. The functions keep no state and can be called in any order.
Partial Module load_cables_other
    Public Sub load_cable_Antenna(ByRef cables As Hashtable)
        Dim a As Hashtable = Nothing

        a = New Hashtable
        ' The inner table is added to the catalogue before it is filled, and the catalogue keeps a
        ' reference to it, so the properties added below still show through it. The key is the
        ' current count, so with keys 0 to n-1 already present the new key is n. If that key
        ' already exists, Hashtable.Add throws ArgumentException and none of the lines below run.
        cables.Add(cables.Count, a)
        a.Add("Standard", "EN")
        a.Add("description", "Screened Antenna Cable")
        a.Add("description_en", "Screened Antenna Cable")
        a.Add("description_new", "Screened Antenna Cable")
        a.Add("description_new_en", "Screened Antenna Cable")
        a.Add("short_description", "Antenna/M/Cu")
        a.Add("element", "Cu")
        a.Add("core", "M")
        ' Temperatures and fault constants are stored as boxed Integer values, so readers must
        ' convert them rather than cast them straight to Double.
        a.Add("max_temperature1", 160)
        a.Add("max_temperature2", 140)
        a.Add("min_temperature", 20)
        a.Add("normal_temperature", 80)
        a.Add("k1_PhaseFault", 115)
        a.Add("k2_PhaseFault", 103)
        a.Add("table", "MCMK")
        a.Add("table_A", "MCMK_A")
        a.Add("table_V", "MCMK_B")
        a.Add("table_DC", "MCMK_B_DC")
        a.Add("code", "Antenna/M/Cu")
        a.Add("cpc_default", False)
        ' armour holds the localized text and armour_en holds its English counterpart, "No".
        a.Add("armour", "Όχι")
        a.Add("armour_en", "No")
        a.Add("insulation", "PVC")
        a.Add("DC_only", True)
        a.Add("form_code", "O")
        a.Add("categories", New Integer() {1, 6})
        ' methods, methods_table and methods_table1ph each hold 18 entries lined up by index, so
        ' A1_17 at index 1 pairs with "1/2/3" and "1/1/1". Adding or removing a method means
        ' editing all three arrays at the same position.
        a.Add("methods", New String() {"A1_16", "A1_17", "A1_29", "A1_30", "A1_36", "A1_37", "K11_14", "K11_15", "K11_31", "K11_32", "K11_34", "K11_35", "K11_37", "K11_38", "K11_40", "K11_41", "M13_10", "M13_11"})
        a.Add("methods_table", New String() {"1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3"})
        a.Add("methods_table1ph", New String() {"1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1"})
        a.Add("cpc_separate_extra", New Dictionary(Of Double, List(Of Double)))
        ' CType returns the same dictionary object just stored, so entries added to b land inside
        ' the cable's table.
        Dim b As Dictionary(Of Double, List(Of Double)) = CType(a("cpc_separate_extra"), Dictionary(Of Double, List(Of Double)))
        ' Key 25 maps to a two-element list holding 3.072 and then 0.
        b.Add(25, New List(Of Double))
        b(25).Add(3.072)
        b(25).Add(0)
    End Sub
    ''' <summary>
    ''' Upper bounds are inclusive: t = 35 gives 1.1, t = 35.5 gives 1.05, and anything above 75
    ''' gives 0.47. The starting 1.0 is always overwritten. A NaN input fails every comparison and
    ''' lands in the Else branch, giving 0.47.
    ''' </summary>
    Public Function getCaForBS6883_658TQ(t As Double) As Double
        Dim ca As Double = 1.0
        If t <= 35 Then
            ca = 1.1
        ElseIf t <= 40 Then
            ca = 1.05
        ElseIf t <= 45 Then
            ca = 1.0
        ElseIf t <= 50 Then
            ca = 0.94
        ElseIf t <= 55 Then
            ca = 0.88
        ElseIf t <= 60 Then
            ca = 0.82
        ElseIf t <= 65 Then
            ca = 0.74
        ElseIf t <= 70 Then
            ca = 0.67
        ElseIf t <= 75 Then
            ca = 0.58
        Else
            ca = 0.47
        End If
        Return ca
    End Function
    ''' <summary>
    ''' The factor stays at 1.0 up to 45 and drops to 0.52 above 70. For example, t = 52 passes the
    ''' 50 bound and stops at 55, giving 0.9.
    ''' </summary>
    Public Function getCaTriRatedBS6231(t As Double) As Double
        Dim ca As Double = 1.0
        If t <= 45 Then
            ca = 1.0
        ElseIf t <= 50 Then
            ca = 0.97
        ElseIf t <= 55 Then
            ca = 0.9
        ElseIf t <= 60 Then
            ca = 0.82
        ElseIf t <= 65 Then
            ca = 0.73
        ElseIf t <= 70 Then
            ca = 0.63
        Else
            ca = 0.52
        End If
        Return ca
    End Function
    ''' <summary>
    ''' Uses the same bounds and factors as getCaForBS6883_658TQ, so editing one table does not
    ''' carry over to the other.
    ''' </summary>
    Public Function getCaForAntenna(t As Double) As Double
        Dim ca As Double = 1.0
        If t <= 35 Then
            ca = 1.1
        ElseIf t <= 40 Then
            ca = 1.05
        ElseIf t <= 45 Then
            ca = 1.0
        ElseIf t <= 50 Then
            ca = 0.94
        ElseIf t <= 55 Then
            ca = 0.88
        ElseIf t <= 60 Then
            ca = 0.82
        ElseIf t <= 65 Then
            ca = 0.74
        ElseIf t <= 70 Then
            ca = 0.67
        ElseIf t <= 75 Then
            ca = 0.58
        Else
            ca = 0.47
        End If
        Return ca
    End Function
    ''' <summary>
    ''' Repeats the bounds and factors of getCaForBS6883_658TQ and getCaForAntenna, and is kept
    ''' separately from them.
    ''' </summary>
    Public Function getCaForBFOU(t As Double) As Double
        Dim ca As Double = 1.0
        If t <= 35 Then
            ca = 1.1
        ElseIf t <= 40 Then
            ca = 1.05
        ElseIf t <= 45 Then
            ca = 1.0
        ElseIf t <= 50 Then
            ca = 0.94
        ElseIf t <= 55 Then
            ca = 0.88
        ElseIf t <= 60 Then
            ca = 0.82
        ElseIf t <= 65 Then
            ca = 0.74
        ElseIf t <= 70 Then
            ca = 0.67
        ElseIf t <= 75 Then
            ca = 0.58
        Else
            ca = 0.47
        End If
        Return ca
    End Function
    ''' <summary>
    ''' The factor is 1.0 for 35 &lt; t ≤ 40, and t = 41 already drops to 0.95. Both bounds and
    ''' factors match getCa40.
    ''' </summary>
    Public Function getCaForCoilEndLead(t As Double) As Double
        Dim ca As Double = 1.0
        If t <= 25 Then
            ca = 1.15
        ElseIf t <= 30 Then
            ca = 1.09
        ElseIf t <= 35 Then
            ca = 1.05
        ElseIf t <= 40 Then
            ca = 1.0
        ElseIf t <= 45 Then
            ca = 0.95
        ElseIf t <= 50 Then
            ca = 0.9
        ElseIf t <= 55 Then
            ca = 0.84
        ElseIf t <= 60 Then
            ca = 0.77
        Else
            ca = 0.71
        End If
        Return ca
    End Function
    Public Function getCa40(t As Double) As Double
        Dim ca As Double = 1.0
        If t <= 25 Then
            ca = 1.15
        ElseIf t <= 30 Then
            ca = 1.09
        ElseIf t <= 35 Then
            ca = 1.05
        ElseIf t <= 40 Then
            ca = 1.0
        ElseIf t <= 45 Then
            ca = 0.95
        ElseIf t <= 50 Then
            ca = 0.9
        ElseIf t <= 55 Then
            ca = 0.84
        ElseIf t <= 60 Then
            ca = 0.77
        Else
            ca = 0.71
        End If
        Return ca
    End Function
    ''' <summary>
    ''' Uses the same factor sequence as getCa40 with every bound raised by 10, so 1.0 falls at 45
    ''' &lt; t ≤ 50 and t = 62 gives 0.84.
    ''' </summary>
    Public Function getCa50(t As Double) As Double
        Dim ca As Double = 1.0
        If t <= 35 Then
            ca = 1.15
        ElseIf t <= 40 Then
            ca = 1.09
        ElseIf t <= 45 Then
            ca = 1.05
        ElseIf t <= 50 Then
            ca = 1.0
        ElseIf t <= 55 Then
            ca = 0.95
        ElseIf t <= 60 Then
            ca = 0.9
        ElseIf t <= 65 Then
            ca = 0.84
        ElseIf t <= 70 Then
            ca = 0.77
        Else
            ca = 0.71
        End If
        Return ca
    End Function
    ''' <summary>
    ''' The factor is 1 for 30 &lt; t ≤ 35, and anything above 55 gives 0.71.
    ''' </summary>
    Public Function getCa35Ground(t As Double) As Double
        Dim ca As Double = 1.0
        If t <= 25 Then
            ca = 1.09
        ElseIf t <= 30 Then
            ca = 1.05
        ElseIf t <= 35 Then
            ca = 1
        ElseIf t <= 40 Then
            ca = 0.95
        ElseIf t <= 45 Then
            ca = 0.9
        ElseIf t <= 50 Then
            ca = 0.84
        ElseIf t <= 55 Then
            ca = 0.77
        Else
            ca = 0.71
        End If
        Return ca
    End Function
    Public Function getCaVDEGround(t As Double, Optional soil_therm_res As Double = 1) As Double
        Dim ca As Double = 1.0
        ' The default resistivity of 1 is matched by exact equality first. Because the checks run
        ' in order, 0.8 skips the ≤ 0.7 branch and uses the ≤ 1.5 table, where t = 12 gives 0.92.
        If soil_therm_res = 1 Then
            If t <= 5 Then
                ca = 1.07
            ElseIf t <= 10 Then
                ca = 1.05
            ElseIf t <= 15 Then
                ca = 1.02
            ElseIf t <= 20 Then
                ca = 1.0
            ElseIf t <= 25 Then
                ca = 0.98
            ElseIf t <= 30 Then
                ca = 0.95
            Else
                ' Above 30 the factor stays at 0.95, the same value as the 25–30 step.
                ca = 0.95
            End If
        ElseIf soil_therm_res <= 0.7 Then
            ' This branch covers resistivity up to 0.7, and every t above 20 keeps 1.12.
            If t <= 5 Then
                ca = 1.18
            ElseIf t <= 10 Then
                ca = 1.16
            ElseIf t <= 15 Then
                ca = 1.14
            ElseIf t <= 20 Then
                ca = 1.12
            Else
                ca = 1.12
            End If
        ElseIf soil_therm_res <= 1.5 Then
            ' Covers resistivity above 1 up to 1.5, plus values between 0.7 and 1. Every t above
            ' 35 keeps 0.82.
            If t <= 5 Then
                ca = 0.97
            ElseIf t <= 10 Then
                ca = 0.95
            ElseIf t <= 15 Then
                ca = 0.92
            ElseIf t <= 20 Then
                ca = 0.9
            ElseIf t <= 25 Then
                ca = 0.87
            ElseIf t <= 30 Then
                ca = 0.84
            ElseIf t <= 35 Then
                ca = 0.82
            Else
                ca = 0.82
            End If
        ElseIf soil_therm_res <= 2.5 Then
            ' Covers resistivity above 1.5 up to 2.5, and every t above 35 keeps 0.72.
            If t <= 5 Then
                ca = 0.89
            ElseIf t <= 10 Then
                ca = 0.86
            ElseIf t <= 15 Then
                ca = 0.84
            ElseIf t <= 20 Then
                ca = 0.81
            ElseIf t <= 25 Then
                ca = 0.78
            ElseIf t <= 30 Then
                ca = 0.75
            ElseIf t <= 35 Then
                ca = 0.72
            Else
                ca = 0.72
            End If
        End If
        ' Resistivity above 2.5 matches no branch, so the initial 1.0 is returned whatever t is.
        Return ca
    End Function
    ''' <summary>
    ''' Four tables are chosen by IsGround and by whether cable_temp is at most 70. In the ground
    ''' tables the factor is 1 for 30 &lt; t ≤ 35, and in the other tables for 35 &lt; t ≤ 40. For
    ''' example, IsGround False, cable_temp 90 and t = 42 give 0.96.
    ''' </summary>
    Public Function getCaKSA(t As Double, cable_temp As Double, IsGround As Boolean) As Double
        ' ca has no initializer, and every branch assigns it. A new branch that skips assignment
        ' would return the Double default of 0.
        Dim ca As Double
        If IsGround = True Then
            If cable_temp <= 70 Then
                If t <= 10 Then
                    ca = 1.31
                ElseIf t <= 15 Then
                    ca = 1.25
                ElseIf t <= 20 Then
                    ca = 1.19
                ElseIf t <= 25 Then
                    ca = 1.13
                ElseIf t <= 30 Then
                    ca = 1.06
                ElseIf t <= 35 Then
                    ca = 1
                ElseIf t <= 40 Then
                    ca = 0.92
                ElseIf t <= 45 Then
                    ca = 0.85
                ElseIf t <= 50 Then
                    ca = 0.75
                ElseIf t <= 55 Then
                    ca = 0.65
                Else
                    ca = 0.54
                End If
            ElseIf t <= 10 Then
                ca = 1.2
            ElseIf t <= 15 Then
                ca = 1.17
            ElseIf t <= 20 Then
                ca = 1.12
            ElseIf t <= 25 Then
                ca = 1.08
            ElseIf t <= 30 Then
                ca = 1.04
            ElseIf t <= 35 Then
                ca = 1
            ElseIf t <= 40 Then
                ca = 0.96
            ElseIf t <= 45 Then
                ca = 0.9
            ElseIf t <= 50 Then
                ca = 0.85
            ElseIf t <= 55 Then
                ca = 0.8
            Else
                ca = 0.73
            End If
        Else
            ' The non-ground ≤ 70 table has the widest spread, from 1.4 at t ≤ 10 down to 0.57
            ' above 55.
            If cable_temp <= 70 Then
                If t <= 10 Then
                    ca = 1.4
                ElseIf t <= 15 Then
                    ca = 1.34
                ElseIf t <= 20 Then
                    ca = 1.29
                ElseIf t <= 25 Then
                    ca = 1.22
                ElseIf t <= 30 Then
                    ca = 1.15
                ElseIf t <= 35 Then
                    ca = 1.08
                ElseIf t <= 40 Then
                    ca = 1
                ElseIf t <= 45 Then
                    ca = 0.91
                ElseIf t <= 50 Then
                    ca = 0.82
                ElseIf t <= 55 Then
                    ca = 0.7
                Else
                    ca = 0.57
                End If
            ElseIf t <= 10 Then
                ca = 1.26
            ElseIf t <= 15 Then
                ca = 1.23
            ElseIf t <= 20 Then
                ca = 1.19
            ElseIf t <= 25 Then
                ca = 1.14
            ElseIf t <= 30 Then
                ca = 1.1
            ElseIf t <= 35 Then
                ca = 1.05
            ElseIf t <= 40 Then
                ca = 1
            ElseIf t <= 45 Then
                ca = 0.96
            ElseIf t <= 50 Then
                ca = 0.9
            ElseIf t <= 55 Then
                ca = 0.84
            Else
                ca = 0.78
            End If
        End If
        Return ca
    End Function

End Module
