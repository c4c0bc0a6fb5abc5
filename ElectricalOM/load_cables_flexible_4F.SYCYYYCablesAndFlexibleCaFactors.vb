' Builds catalogue entries for three flexible control cable types (SY, CY and YY) and looks up the
' ambient-temperature correction factor Ca for flexible cables. Each load routine appends one new
' property Hashtable to the caller's shared cables table, keyed by the table's count at that
' moment, so the order of calls fixes each entry's key. getCaForFlexible picks a step table by
' conductor temperature (and, near 90, by cable code), and that table maps the ambient temperature
' to a factor through thresholds tested in ascending order.
Partial Module load_cables_flexible_4F


#Region "SY"
    ''' <summary>
    ''' Φόρτωση SY/M/Cu
    ''' </summary>
    Friend Sub load_cables_flexible_SY(ByRef cables As Hashtable)
        Dim single_cable As Hashtable = Nothing
        single_cable = New Hashtable
        ' The key is the count before insertion, so entries get keys 0, 1, 2 and so on only while
        ' every insert uses this pattern; if a key is already taken, Hashtable.Add throws. The
        ' entry is registered before it is filled, which works because the outer table holds a
        ' reference to the same inner Hashtable.
        cables.Add(cables.Count, single_cable)
        ' Keys are plain strings read elsewhere by name, so spelling and case must stay exactly as
        ' written; Add also throws if a key repeats within one entry.
        single_cable.Add("Standard", "EN")
        single_cable.Add("description", "SY Steel Wire Braid Flexible PVC Control Cable")
        single_cable.Add("description_en", "SY Steel Wire Braid Flexible PVC Control Cable")
        single_cable.Add("description_new", "SY Steel Wire Braid Flexible PVC Control Cable")
        single_cable.Add("description_new_en", "SY Steel Wire Braid Flexible PVC Control Cable")
        single_cable.Add("short_description", "SY/M/Cu")
        single_cable.Add("element", "Cu")
        single_cable.Add("core", "M")
        single_cable.Add("max_temperature1", 160) 'Temperature for phase fault 
        single_cable.Add("max_temperature2", 140) 'Temperature for 3 phases
        single_cable.Add("min_temperature", 20)
        single_cable.Add("normal_temperature", 70)
        single_cable.Add("k1_PhaseFault", 115) 'Data for short circuit from ΠΙΝΑΚΑΣ Α.ΙΙ
        single_cable.Add("k2_PhaseFault", 103)
        ' These four keys hold only names built from the cable's table prefix (here SY plus _A, _B
        ' and _B_DC), not the tables themselves.
        single_cable.Add("table", "SY")
        single_cable.Add("table_A", "SY_A")
        single_cable.Add("table_V", "SY_B")
        single_cable.Add("table_DC", "SY_B_DC")
        single_cable.Add("code", "SY/M/Cu")
        single_cable.Add("flexible_cable", True)
        single_cable.Add("cpc_default", False)
        single_cable.Add("armour", "Όχι")
        single_cable.Add("armour_en", "No")
        single_cable.Add("insulation", "PVC")
        single_cable.Add("form_code", "O")
        ' Two application categories are stored as an array, so one cable can appear under more
        ' than one category.
        single_cable.Add("categories", {ELECTRICAL_APPLICATION_declaration.ELECTRIC_INSTALATION, ELECTRICAL_APPLICATION_declaration.OTHER})
        ' The three arrays line up by position: here 18 method codes pair with 18 entries in
        ' methods_table, which alternate 1/1/1 and 1/2/3 so each consecutive pair of methods gets
        ' both values. Adding or removing a method means editing all three arrays at the same
        ' index.
        single_cable.Add("methods", {"A1_16", "A1_17", "A1_29", "A1_30", "A1_36", "A1_37", "K11_14", "K11_15", "K11_31", "K11_32", "K11_34", "K11_35", "K11_37", "K11_38", "K11_40", "K11_41", "M13_10", "M13_11"})
        single_cable.Add("methods_table", {"1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3"})
        single_cable.Add("methods_table1ph", {"1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1"})
    End Sub
#End Region


#Region "CY"
    ''' <summary>
    ''' Φόρτωση CY/M/Cu
    ''' </summary>
    Friend Sub load_cables_flexible_CY(ByRef cables As Hashtable)
        Dim single_cable As Hashtable = Nothing
        single_cable = New Hashtable
        ' Same registration pattern as the SY entry; the two entries differ only in their name
        ' strings and table prefix.
        cables.Add(cables.Count, single_cable)
        single_cable.Add("Standard", "EN")
        single_cable.Add("description", "CY PVC Control Flexible Cable")
        single_cable.Add("description_en", "CY PVC Control Flexible Cable")
        single_cable.Add("description_new", "CY PVC Control Flexible Cable")
        single_cable.Add("description_new_en", "CY PVC Control Flexible Cable")
        single_cable.Add("short_description", "CY/M/Cu")
        single_cable.Add("element", "Cu")
        single_cable.Add("core", "M")
        single_cable.Add("max_temperature1", 160) 'Temperature for phase fault 
        single_cable.Add("max_temperature2", 140) 'Temperature for 3 phases
        single_cable.Add("min_temperature", 20)
        single_cable.Add("normal_temperature", 70)
        single_cable.Add("k1_PhaseFault", 115) 'Data for short circuit from ΠΙΝΑΚΑΣ Α.ΙΙ
        single_cable.Add("k2_PhaseFault", 103)
        single_cable.Add("table", "CY")
        single_cable.Add("table_A", "CY_A")
        single_cable.Add("table_V", "CY_B")
        single_cable.Add("table_DC", "CY_B_DC")
        single_cable.Add("code", "CY/M/Cu")
        single_cable.Add("flexible_cable", True)
        single_cable.Add("cpc_default", False)
        single_cable.Add("armour", "Όχι")
        single_cable.Add("armour_en", "No")
        single_cable.Add("insulation", "PVC")
        single_cable.Add("form_code", "O")
        single_cable.Add("categories", {ELECTRICAL_APPLICATION_declaration.ELECTRIC_INSTALATION, ELECTRICAL_APPLICATION_declaration.OTHER})
        single_cable.Add("methods", {"A1_16", "A1_17", "A1_29", "A1_30", "A1_36", "A1_37", "K11_14", "K11_15", "K11_31", "K11_32", "K11_34", "K11_35", "K11_37", "K11_38", "K11_40", "K11_41", "M13_10", "M13_11"})
        single_cable.Add("methods_table", {"1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3"})
        single_cable.Add("methods_table1ph", {"1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1"})
    End Sub
#End Region


#Region "YY"
    ''' <summary>
    ''' Φόρτωση YY/M/Cu
    ''' </summary>
    Friend Sub load_cables_YY(ByRef cables As Hashtable)
        Dim single_cable As Hashtable = Nothing
        single_cable = New Hashtable
        ' Unlike SY and CY, description, short_description and code carry the YY-LSZH label while
        ' the table names use the bare YY prefix, so anything matching on code must use
        ' YY-LSZH/M/Cu.
        cables.Add(cables.Count, single_cable)
        single_cable.Add("Standard", "EN")
        single_cable.Add("description", "YY-LSZH Control Cable")
        single_cable.Add("description_en", "YY-LSZH Control Cable")
        single_cable.Add("description_new", "YY-LSZH Control Cable")
        single_cable.Add("description_new_en", "YY-LSZH Control Cable")
        single_cable.Add("short_description", "YY-LSZH/M/Cu")
        single_cable.Add("element", "Cu")
        single_cable.Add("core", "M")
        single_cable.Add("max_temperature1", 160) 'Temperature for phase fault 
        single_cable.Add("max_temperature2", 140) 'Temperature for 3 phases
        single_cable.Add("min_temperature", 20)
        single_cable.Add("normal_temperature", 70)
        single_cable.Add("k1_PhaseFault", 115) 'Data for short circuit from ΠΙΝΑΚΑΣ Α.ΙΙ
        single_cable.Add("k2_PhaseFault", 103)
        single_cable.Add("table", "YY")
        single_cable.Add("table_A", "YY_A")
        single_cable.Add("table_V", "YY_B")
        single_cable.Add("table_DC", "YY_B_DC")
        single_cable.Add("code", "YY-LSZH/M/Cu")
        single_cable.Add("flexible_cable", True)
        single_cable.Add("cpc_default", False)
        single_cable.Add("armour", "Όχι")
        single_cable.Add("armour_en", "No")
        single_cable.Add("insulation", "PVC")
        single_cable.Add("form_code", "O")
        single_cable.Add("categories", {ELECTRICAL_APPLICATION_declaration.ELECTRIC_INSTALATION, ELECTRICAL_APPLICATION_declaration.OTHER})
        ' The method list and both method tables repeat the SY entry exactly and must stay aligned
        ' by position in the same way.
        single_cable.Add("methods", {"A1_16", "A1_17", "A1_29", "A1_30", "A1_36", "A1_37", "K11_14", "K11_15", "K11_31", "K11_32", "K11_34", "K11_35", "K11_37", "K11_38", "K11_40", "K11_41", "M13_10", "M13_11"})
        single_cable.Add("methods_table", {"1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3"})
        single_cable.Add("methods_table1ph", {"1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1"})
    End Sub
#End Region


    ''' <summary>
    ''' Επιστρέφει το Ca για τα FLEXIBLE καλώδια
    ''' </summary>
    Function getCaForFlexible(ambient_temp As Double, conductor_temp As Double, cable_code As String)
        ' 60 and 70 share one table. Every other branch below compares conductor_temp for exact
        ' equality, except the test for values under 110.
        If conductor_temp = 60 OrElse conductor_temp = 70 Then
            Return getCaForFlexible60(ambient_temp)
        Else
            ' Every value under 110 other than 60 and 70 lands here, for example 65, 80 or 90.
            ' Only the exact code FlexibleCord90/M/Cu switches to the cord table. Example:
            ' conductor 90, ambient 42, code SY/M/Cu calls getCaForFlexible90(42), which returns
            ' 0.86.
            If conductor_temp < 110 Then
                If cable_code <> "FlexibleCord90/M/Cu" Then
                    Return getCaForFlexible90(ambient_temp)
                Else
                    Return getCaForFlexibleCord90(ambient_temp)
                End If
            ElseIf conductor_temp = 110 Then
                Return getCaForFlexible110(ambient_temp)
            ElseIf conductor_temp = 150 Then
                Return getCaForFlexible150(ambient_temp)
            ElseIf conductor_temp = 180 Then
                Return getCaForFlexible180(ambient_temp)
            ElseIf conductor_temp = 185 Then
                Return getCaForFlexible185(ambient_temp)
            End If
        End If
        ' Reached for conductor temperatures of 110 or more that match none of the listed values,
        ' for example 120 or 200. The function has no declared return type, so callers receive
        ' Nothing as an Object and must handle it.
        Return Nothing
    End Function

    ''' <summary>
    ''' Επιστρέφει το Ca για θερμοκρασία αγωγού 60
    ''' </summary>
    Function getCaForFlexible60(ambient_temp As Double)
        ' Each test is an inclusive upper bound checked in order, so the first band that fits
        ' wins. Example: ambient 33 fails 25 and 30, passes 35, and returns 0.91. Ambients below
        ' 25 share the 1.04 of exactly 25.
        If ambient_temp < 25 Then
            Return 1.04
        ElseIf ambient_temp = 25 Then
            Return 1.04
        ElseIf ambient_temp <= 30 Then
            Return 1
        ElseIf ambient_temp <= 35 Then
            Return 0.91
        ElseIf ambient_temp <= 40 Then
            Return 0.82
        ElseIf ambient_temp <= 45 Then
            Return 0.71
        ElseIf ambient_temp <= 50 Then
            Return 0.58
        Else
            ' Every ambient above 50 returns 0.41, with no upper limit, even at or beyond the
            ' conductor temperature.
            Return 0.41
        End If
    End Function


    ''' <summary>
    ''' Επιστρέφει το Ca για θερμοκρασία αγωγού 90
    ''' </summary>
    Function getCaForFlexible90(ambient_temp As Double)
        ' Returns 1 at or below 30 and falls in 5-degree steps after that. Example: ambient 52
        ' passes only the 55 test and returns 0.76.
        If ambient_temp < 30 Then
            Return 1
        ElseIf ambient_temp = 30 Then
            Return 1
        ElseIf ambient_temp <= 35 Then
            Return 0.95
        ElseIf ambient_temp <= 40 Then
            Return 0.91
        ElseIf ambient_temp <= 45 Then
            Return 0.86
        ElseIf ambient_temp <= 50 Then
            Return 0.82
        ElseIf ambient_temp <= 55 Then
            Return 0.76
        ElseIf ambient_temp <= 60 Then
            Return 0.7
        ElseIf ambient_temp <= 65 Then
            Return 0.64
        ElseIf ambient_temp <= 70 Then
            Return 0.57
        ElseIf ambient_temp <= 75 Then
            Return 0.5
        ElseIf ambient_temp <= 80 Then
            Return 0.4
        Else
            ' Every ambient above 80 gets 0.28, however high it is.
            Return 0.28
        End If
    End Function

    ''' <summary>
    ''' Επιστρέφει το Ca για θερμοκρασία αγωγού 90 forFlexibleCord
    ''' </summary>
    Function getCaForFlexibleCord90(ambient_temp As Double)
        ' The cord table stays at 1 all the way to 50 and only then falls. Example: ambient 58
        ' fails 55, passes 60, and returns 0.83.
        If ambient_temp < 30 Then
            Return 1
        ElseIf ambient_temp <= 50 Then
            Return 1
        ElseIf ambient_temp <= 55 Then
            Return 0.96
        ElseIf ambient_temp <= 60 Then
            Return 0.83
        ElseIf ambient_temp <= 65 Then
            Return 0.67
        Else
            ' Every ambient above 65 returns 0.47.
            Return 0.47
        End If
    End Function

    ''' <summary>
    ''' Επιστρέφει το Ca για θερμοκρασία αγωγού 180
    ''' </summary>
    Function getCaForFlexible180(ambient_temp As Double)
        ' Flat at 1 up to 90, then 5-degree steps to 140. Example: ambient 103 passes the 105 test
        ' and returns 0.86.
        If ambient_temp < 30 Then
            Return 1
        ElseIf ambient_temp <= 90 Then
            Return 1
        ElseIf ambient_temp <= 95 Then
            Return 0.96
        ElseIf ambient_temp <= 100 Then
            Return 0.91
        ElseIf ambient_temp <= 105 Then
            Return 0.86
        ElseIf ambient_temp <= 110 Then
            Return 0.81
        ElseIf ambient_temp <= 115 Then
            Return 0.76
        ElseIf ambient_temp <= 120 Then
            Return 0.7
        ElseIf ambient_temp <= 125 Then
            Return 0.64
        ElseIf ambient_temp <= 130 Then
            Return 0.57
        ElseIf ambient_temp <= 135 Then
            Return 0.5
        ElseIf ambient_temp <= 140 Then
            Return 0.4
        Else
            ' Every ambient above 140 returns 0.28.
            Return 0.28
        End If
    End Function

    ''' <summary>
    ''' Επιστρέφει το Ca για θερμοκρασία αγωγού 110
    ''' </summary>
    Function getCaForFlexible110(ambient_temp As Double)
        ' Flat at 1 up to 80, then steeper 5-degree steps. Example: ambient 88 passes the 90 test
        ' and returns 0.85.
        If ambient_temp < 30 Then
            Return 1
        ElseIf ambient_temp <= 80 Then
            Return 1
        ElseIf ambient_temp <= 85 Then
            Return 0.96
        ElseIf ambient_temp <= 90 Then
            Return 0.85
        ElseIf ambient_temp <= 95 Then
            Return 0.74
        ElseIf ambient_temp <= 100 Then
            Return 0.6
        Else
            ' Every ambient above 100 returns 0.42.
            Return 0.42
        End If
    End Function

    ''' <summary>
    ''' Επιστρέφει το Ca για θερμοκρασία αγωγού 150
    ''' </summary>
    Function getCaForFlexible150(ambient_temp As Double)
        ' Uses the same factors as the 110 table with every threshold 40 degrees higher. Example:
        ' ambient 128 returns 0.85, as 88 does for 110.
        If ambient_temp < 30 Then
            Return 1
        ElseIf ambient_temp <= 120 Then
            Return 1
        ElseIf ambient_temp <= 125 Then
            Return 0.96
        ElseIf ambient_temp <= 130 Then
            Return 0.85
        ElseIf ambient_temp <= 135 Then
            Return 0.74
        ElseIf ambient_temp <= 140 Then
            Return 0.6
        Else
            ' Every ambient above 140 returns 0.42.
            Return 0.42
        End If
    End Function

    ''' <summary>
    ''' Επιστρέφει το Ca για θερμοκρασία αγωγού 185
    ''' </summary>
    Function getCaForFlexible185(ambient_temp As Double)
        ' Flat at 1 up to 150, then five steps of 5 degrees. Example: ambient 162 fails 160,
        ' passes 165, and returns 0.71.
        If ambient_temp < 30 Then
            Return 1
        ElseIf ambient_temp <= 150 Then
            Return 1
        ElseIf ambient_temp <= 155 Then
            Return 0.92
        ElseIf ambient_temp <= 160 Then
            Return 0.82
        ElseIf ambient_temp <= 165 Then
            Return 0.71
        ElseIf ambient_temp <= 170 Then
            Return 0.57
        Else
            ' Every ambient above 170 returns 0.4, the last step of this table.
            Return 0.4
        End If
    End Function

End Module
