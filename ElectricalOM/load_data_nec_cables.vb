' Builds NEC cable data: getCaForNEC returns an ambient-temperature correction factor, and the two
' loader Subs append cable definitions to a shared Hashtable. Each definition is its own Hashtable
' of property names to values. It is stored in the caller's table under the key cables.Count, so
' entries get consecutive integer keys in the order they are added. Some keys in load_cables_NEC
' depend on GlobalData.CoreRegulation at the moment the Sub runs, so set the regulation before
' loading. The 90°C entries also store the key of the entry added just before them, which makes
' the add order part of the data.
Imports ElectricalOMCommon

Partial Public Module load_data_nec_cables

    ''' <summary>
    ''' Chooses one lookup table from the install type, the underground detail code or the conductor
    ''' rating, then returns the value of the first row whose threshold is at or above ambientTemp.
    ''' Each values array has one more element than its thresholds array; that last element covers
    ''' temperatures above the highest threshold. Under the air method the factor is 1.0 at 40; the
    ''' underground rating tables give 1.0 at 30, and the two detail tables give 1.0 at 20.
    ''' </summary>
    Public Function getCaForNEC(ByVal ambientTemp As Double, ByVal conductorRating As Double, ByVal IsAirMethodNEC_40deg As Boolean, ByVal Underground20degDetail As String) As Double
        ' Stays 1 when no table matches. That happens when conductorRating is not exactly 60, 75
        ' or 90, or when Underground20degDetail is non-empty but is neither of the two codes
        ' below.
        Dim returnCa As Double = 1
        ' The air tables are only used when this flag is set. Underground20degDetail is ignored in
        ' this branch.
        If IsAirMethodNEC_40deg Then
            If conductorRating = 60 Then
                ' Thresholds are inclusive upper bounds checked in ascending order. A reading of
                ' 35 uses the 35 row, while 35.1 falls to the 40 row. Inputs at or below 10 all
                ' get the first value, with no extrapolation.
                Dim ambientTemps = {10, 15, 20, 25, 30, 35, 40, 45, 50}
                Dim values = {1.58, 1.5, 1.41, 1.32, 1.22, 1.12, 1.0, 0.87, 0.71, 0.5}
                ' Worked example for a 60 rating in air at 32: 32 is above 10, 15, 20, 25 and 30
                ' but not above 35, so the branch for index 5 is taken and the result is 1.12.
                If ambientTemp <= ambientTemps(0) Then
                    returnCa = values(0)
                ElseIf ambientTemp <= ambientTemps(1) Then
                    returnCa = values(1)
                ElseIf ambientTemp <= ambientTemps(2) Then
                    returnCa = values(2)
                ElseIf ambientTemp <= ambientTemps(3) Then
                    returnCa = values(3)
                ElseIf ambientTemp <= ambientTemps(4) Then
                    returnCa = values(4)
                ElseIf ambientTemp <= ambientTemps(5) Then
                    returnCa = values(5)
                ElseIf ambientTemp <= ambientTemps(6) Then
                    returnCa = values(6)
                ElseIf ambientTemp <= ambientTemps(7) Then
                    returnCa = values(7)
                ElseIf ambientTemp <= ambientTemps(8) Then
                    returnCa = values(8)
                Else
                    ' Any temperature above 50 gives 0.5, however high it is; no value marks the
                    ' conductor as unusable.
                    returnCa = values(9)
                End If
            ElseIf conductorRating = 75 Then
                ' Twelve thresholds here and thirteen values; the row for 40 (index 6) is 1.0, so
                ' readings from 35 up to 40 are not adjusted.
                Dim ambientTemps = {10, 15, 20, 25, 30, 35, 40, 45, 50, 55, 60, 65}
                Dim values = {1.36, 1.31, 1.25, 1.2, 1.13, 1.07, 1.0, 0.93, 0.85, 0.76, 0.65, 0.53, 0.38}
                If ambientTemp <= ambientTemps(0) Then
                    returnCa = values(0)
                ElseIf ambientTemp <= ambientTemps(1) Then
                    returnCa = values(1)
                ElseIf ambientTemp <= ambientTemps(2) Then
                    returnCa = values(2)
                ElseIf ambientTemp <= ambientTemps(3) Then
                    returnCa = values(3)
                ElseIf ambientTemp <= ambientTemps(4) Then
                    returnCa = values(4)
                ElseIf ambientTemp <= ambientTemps(5) Then
                    returnCa = values(5)
                ElseIf ambientTemp <= ambientTemps(6) Then
                    returnCa = values(6)
                ElseIf ambientTemp <= ambientTemps(7) Then
                    returnCa = values(7)
                ElseIf ambientTemp <= ambientTemps(8) Then
                    returnCa = values(8)
                ElseIf ambientTemp <= ambientTemps(9) Then
                    returnCa = values(9)
                ElseIf ambientTemp <= ambientTemps(10) Then
                    returnCa = values(10)
                ElseIf ambientTemp <= ambientTemps(11) Then
                    returnCa = values(11)
                Else
                    ' Anything above 65 gets the last value, 0.38.
                    returnCa = values(12)
                End If
            ElseIf conductorRating = 90 Then
                ' An ambient temperature between 75 and 80 returns 0.45, and one above 80 returns
                ' values(15) = 0.32.
                Dim ambientTemps = {10, 15, 20, 25, 30, 35, 40, 45, 50, 55, 60, 65, 70, 75, 80}
                ' Index 6 (threshold 40) is again 1.0. Values fall more slowly than in the 60 and
                ' 75 tables because this conductor rating is higher, so the same ambient derates
                ' less.
                Dim values = {1.26, 1.22, 1.18, 1.14, 1.1, 1.05, 1.0, 0.95, 0.89, 0.84, 0.77, 0.71, 0.63, 0.55, 0.45, 0.32}
                ' Example: 62 with a 90 rating passes 60 and stops at 65, index 11, giving 0.71.
                If ambientTemp <= ambientTemps(0) Then
                    returnCa = values(0)
                ElseIf ambientTemp <= ambientTemps(1) Then
                    returnCa = values(1)
                ElseIf ambientTemp <= ambientTemps(2) Then
                    returnCa = values(2)
                ElseIf ambientTemp <= ambientTemps(3) Then
                    returnCa = values(3)
                ElseIf ambientTemp <= ambientTemps(4) Then
                    returnCa = values(4)
                ElseIf ambientTemp <= ambientTemps(5) Then
                    returnCa = values(5)
                ElseIf ambientTemp <= ambientTemps(6) Then
                    returnCa = values(6)
                ElseIf ambientTemp <= ambientTemps(7) Then
                    returnCa = values(7)
                ElseIf ambientTemp <= ambientTemps(8) Then
                    returnCa = values(8)
                ElseIf ambientTemp <= ambientTemps(9) Then
                    returnCa = values(9)
                ElseIf ambientTemp <= ambientTemps(10) Then
                    returnCa = values(10)
                ElseIf ambientTemp <= ambientTemps(11) Then
                    returnCa = values(11)
                ElseIf ambientTemp <= ambientTemps(12) Then
                    returnCa = values(12)
                ElseIf ambientTemp <= ambientTemps(13) Then
                    returnCa = values(13)
                ElseIf ambientTemp <= ambientTemps(14) Then
                    returnCa = values(14)
                Else
                    returnCa = values(15)
                End If
            End If
        Else
            ' A non-empty detail code takes priority over conductorRating in the non-air branch,
            ' and the rating is then ignored. A Nothing or empty string falls through to the
            ' rating tables below.
            If Underground20degDetail IsNot Nothing AndAlso Underground20degDetail.Length > 0 Then
                ' Only these two exact codes select a table. Any other non-empty string matches
                ' neither branch, and the function returns the default of 1.
                If Underground20degDetail = "B2_6_D1" Then
                    Dim ambientTemps = {10, 15, 20, 25}
                    ' Four thresholds and five values. The 20 row is 1.0, so a reading of 18
                    ' passes 10 and 15, stops at 20 and gives 1.0. A reading above 25 gives 0.9.
                    Dim values = {1.09, 1.04, 1.0, 0.95, 0.9}
                    If ambientTemp <= ambientTemps(0) Then
                        returnCa = values(0)
                    ElseIf ambientTemp <= ambientTemps(1) Then
                        returnCa = values(1)
                    ElseIf ambientTemp <= ambientTemps(2) Then
                        returnCa = values(2)
                    ElseIf ambientTemp <= ambientTemps(3) Then
                        returnCa = values(3)
                    Else
                        returnCa = values(4)
                    End If
                ElseIf Underground20degDetail = "B2_8_D5" Then
                    Dim ambientTemps = {10, 15, 20, 25}
                    ' Same thresholds as the other detail table with a steeper slope. Example: 22
                    ' passes 20 and stops at 25, giving 0.94; anything above 25 gives 0.87.
                    Dim values = {1.12, 1.06, 1.0, 0.94, 0.87}
                    If ambientTemp <= ambientTemps(0) Then
                        returnCa = values(0)
                    ElseIf ambientTemp <= ambientTemps(1) Then
                        returnCa = values(1)
                    ElseIf ambientTemp <= ambientTemps(2) Then
                        returnCa = values(2)
                    ElseIf ambientTemp <= ambientTemps(3) Then
                        returnCa = values(3)
                    Else
                        returnCa = values(4)
                    End If
                End If
            ElseIf conductorRating = 60 Then
                Dim ambientTemps = {10, 15, 20, 25, 30, 35, 40, 45, 50}
                ' These underground tables are the 1.0 at 30 set. Example: 42 with a 60 rating
                ' passes 40 and stops at 45, index 7, giving 0.71.
                Dim values = {1.29, 1.22, 1.15, 1.08, 1.0, 0.91, 0.82, 0.71, 0.58, 0.41}
                If ambientTemp <= ambientTemps(0) Then
                    returnCa = values(0)
                ElseIf ambientTemp <= ambientTemps(1) Then
                    returnCa = values(1)
                ElseIf ambientTemp <= ambientTemps(2) Then
                    returnCa = values(2)
                ElseIf ambientTemp <= ambientTemps(3) Then
                    returnCa = values(3)
                ElseIf ambientTemp <= ambientTemps(4) Then
                    returnCa = values(4)
                ElseIf ambientTemp <= ambientTemps(5) Then
                    returnCa = values(5)
                ElseIf ambientTemp <= ambientTemps(6) Then
                    returnCa = values(6)
                ElseIf ambientTemp <= ambientTemps(7) Then
                    returnCa = values(7)
                ElseIf ambientTemp <= ambientTemps(8) Then
                    returnCa = values(8)
                Else
                    returnCa = values(9)
                End If
            ElseIf conductorRating = 75 Then
                Dim ambientTemps = {10, 15, 20, 25, 30, 35, 40, 45, 50, 55, 60, 65}
                ' Thirteen values for twelve thresholds. Index 4 (threshold 30) is 1.0; anything
                ' above 65 gives 0.33.
                Dim values = {1.2, 1.15, 1.11, 1.05, 1.0, 0.94, 0.88, 0.82, 0.75, 0.67, 0.58, 0.47, 0.33}
                If ambientTemp <= ambientTemps(0) Then
                    returnCa = values(0)
                ElseIf ambientTemp <= ambientTemps(1) Then
                    returnCa = values(1)
                ElseIf ambientTemp <= ambientTemps(2) Then
                    returnCa = values(2)
                ElseIf ambientTemp <= ambientTemps(3) Then
                    returnCa = values(3)
                ElseIf ambientTemp <= ambientTemps(4) Then
                    returnCa = values(4)
                ElseIf ambientTemp <= ambientTemps(5) Then
                    returnCa = values(5)
                ElseIf ambientTemp <= ambientTemps(6) Then
                    returnCa = values(6)
                ElseIf ambientTemp <= ambientTemps(7) Then
                    returnCa = values(7)
                ElseIf ambientTemp <= ambientTemps(8) Then
                    returnCa = values(8)
                ElseIf ambientTemp <= ambientTemps(9) Then
                    returnCa = values(9)
                ElseIf ambientTemp <= ambientTemps(10) Then
                    returnCa = values(10)
                ElseIf ambientTemp <= ambientTemps(11) Then
                    returnCa = values(11)
                Else
                    returnCa = values(12)
                End If
            ElseIf conductorRating = 90 Then
                Dim ambientTemps = {10, 15, 20, 25, 30, 35, 40, 45, 50, 55, 60, 65, 70, 75, 80}
                ' Sixteen values for fifteen thresholds. Index 4 is 1.0, and anything above 80
                ' gives 0.29.
                Dim values = {1.15, 1.12, 1.08, 1.04, 1.0, 0.96, 0.91, 0.87, 0.82, 0.76, 0.71, 0.65, 0.58, 0.5, 0.41, 0.29}
                If ambientTemp <= ambientTemps(0) Then
                    returnCa = values(0)
                ElseIf ambientTemp <= ambientTemps(1) Then
                    returnCa = values(1)
                ElseIf ambientTemp <= ambientTemps(2) Then
                    returnCa = values(2)
                ElseIf ambientTemp <= ambientTemps(3) Then
                    returnCa = values(3)
                ElseIf ambientTemp <= ambientTemps(4) Then
                    returnCa = values(4)
                ElseIf ambientTemp <= ambientTemps(5) Then
                    returnCa = values(5)
                ElseIf ambientTemp <= ambientTemps(6) Then
                    returnCa = values(6)
                ElseIf ambientTemp <= ambientTemps(7) Then
                    returnCa = values(7)
                ElseIf ambientTemp <= ambientTemps(8) Then
                    returnCa = values(8)
                ElseIf ambientTemp <= ambientTemps(9) Then
                    returnCa = values(9)
                ElseIf ambientTemp <= ambientTemps(10) Then
                    returnCa = values(10)
                ElseIf ambientTemp <= ambientTemps(11) Then
                    returnCa = values(11)
                ElseIf ambientTemp <= ambientTemps(12) Then
                    returnCa = values(12)
                ElseIf ambientTemp <= ambientTemps(13) Then
                    returnCa = values(13)
                ElseIf ambientTemp <= ambientTemps(14) Then
                    returnCa = values(14)
                Else
                    returnCa = values(15)
                End If
            End If
        End If
        ' Each branch assigns returnCa at most once, so the value returned is either that single
        ' table value or the initial 1.
        Return returnCa
    End Function

    ''' <summary>
    ''' Appends five copper cable definitions: one single-core Type W entry followed by 2C to 5C
    ''' SOOW entries. Apart from their names and codes, the SOOW entries share the same properties.
    ''' The Hashtable itself is changed in place; ByRef is not needed for that.
    ''' </summary>
    Friend Sub load_cables_NEC_NNC_OLYMPICS(ByRef cables As Hashtable)
        Dim cbl_code_els As Hashtable = Nothing
        ' A new Hashtable is needed for each entry. Reusing one instance would make every key in
        ' cables point to the same object, and the second round of Adds would throw on the
        ' duplicate property names.
        cbl_code_els = New Hashtable()
        ' The entry is added before it is filled. That works because cables keeps a reference to
        ' this object, so later Adds show up through it. The key is the count before insertion, so
        ' it collides and throws if the caller's table already uses that integer as a key.
        cables.Add(cables.Count, cbl_code_els)
        cbl_code_els.Add("Standard", "NEC US")
        cbl_code_els.Add("description", "NNC Single Conductor Type W Power Cable 600/2000V")
        cbl_code_els.Add("description_en", "NNC Single Conductor Type W Power Cable 600/2000V")
        cbl_code_els.Add("description_new", "NNC Single Conductor Type W Power Cable 600/2000V")
        cbl_code_els.Add("description_new_en", "NNC Single Conductor Type W Power Cable 600/2000V")
        cbl_code_els.Add("short_description", "NNC Single Type W")
        cbl_code_els.Add("element", "Cu")
        cbl_code_els.Add("core", "S")
        ' Both max temperatures are 250 and the normal temperature is 90 for every NNC entry. They
        ' differ from the 75°C entries in load_cables_NEC, which use 160/140 and 75.
        cbl_code_els.Add("max_temperature1", 250)
        cbl_code_els.Add("max_temperature2", 250)
        cbl_code_els.Add("min_temperature", 20)
        cbl_code_els.Add("normal_temperature", 90)
        cbl_code_els.Add("k1_PhaseFault", 143)
        cbl_code_els.Add("k2_PhaseFault", 143)
        ' For every entry in this file, table_A is code plus "_A", table_V is code plus "_B", and
        ' table_DC is code plus "_B_DC". Keep that naming when adding a cable so its table names
        ' stay consistent with its code.
        cbl_code_els.Add("table", "NNC")
        cbl_code_els.Add("table_A", "NEC-NNC-S-TW_A")
        cbl_code_els.Add("table_V", "NEC-NNC-S-TW_B")
        cbl_code_els.Add("table_DC", "NEC-NNC-S-TW_B_DC")
        cbl_code_els.Add("code", "NEC-NNC-S-TW")
        ' armour and armour_en hold the same setting as two display strings, one localized and one
        ' English, so change them together.
        cbl_code_els.Add("armour", "Όχι")
        cbl_code_els.Add("armour_en", "No")
        cbl_code_els.Add("insulation", "XLPE")
        ' Every entry in this file uses form_code "O".
        cbl_code_els.Add("form_code", "O")
        'categories  1=55, 2=75, 3=90, 4=110, 5=130, 6=150
        cbl_code_els.Add("categories", New Integer() {6})
        ' Each index in methods corresponds to the same index in methods_table and
        ' methods_table1ph. The three arrays have equal length in every entry here, so add or
        ' remove items in all three together.
        cbl_code_els.Add("methods", New String() {"NEC500_15", "NEC500_16"})
        ' Methods come in pairs: the first of a pair ends in "/1/1" and the second in "/2/3".
        cbl_code_els.Add("methods_table", New String() {"1/1/1", "1/2/3"})
        ' In the single-phase array, each "/2/3" string from methods_table is replaced by the
        ' matching "/1/1" string. The first field stays the same, so both items of a pair read
        ' "1/1/1" here.
        cbl_code_els.Add("methods_table1ph", New String() {"1/1/1", "1/1/1"})

        ' Reassigning the local variable does not affect the previous entry, because cables still
        ' holds that object.
        cbl_code_els = New Hashtable()
        cables.Add(cables.Count, cbl_code_els)
        cbl_code_els.Add("Standard", "NEC US")
        cbl_code_els.Add("description", "NNC 2C SOOW PORTABLE POWER CABLE 600V BLACK UL/CSA")
        cbl_code_els.Add("description_en", "NNC 2C SOOW PORTABLE POWER CABLE 600V BLACK UL/CSA")
        cbl_code_els.Add("description_new", "NNC 2C SOOW PORTABLE POWER CABLE 600V BLACK UL/CSA")
        cbl_code_els.Add("description_new_en", "NNC 2C SOOW PORTABLE POWER CABLE 600V BLACK UL/CSA")
        cbl_code_els.Add("short_description", "NNC 2C SOOW")
        cbl_code_els.Add("element", "Cu")
        ' "M" marks the multi-core SOOW entries, while the Type W entry above uses "S".
        cbl_code_els.Add("core", "M")
        cbl_code_els.Add("max_temperature1", 250)
        cbl_code_els.Add("max_temperature2", 250)
        cbl_code_els.Add("min_temperature", 20)
        cbl_code_els.Add("normal_temperature", 90)
        cbl_code_els.Add("k1_PhaseFault", 143)
        cbl_code_els.Add("k2_PhaseFault", 143)
        cbl_code_els.Add("table", "NNC")
        cbl_code_els.Add("table_A", "NEC-NNC-2C-SOOW_A")
        cbl_code_els.Add("table_V", "NEC-NNC-2C-SOOW_B")
        cbl_code_els.Add("table_DC", "NEC-NNC-2C-SOOW_B_DC")
        cbl_code_els.Add("code", "NEC-NNC-2C-SOOW")
        cbl_code_els.Add("armour", "Όχι")
        cbl_code_els.Add("armour_en", "No")
        cbl_code_els.Add("insulation", "XLPE")
        cbl_code_els.Add("form_code", "O")
        ' Only1ph appears on the 2C SOOW entry alone in this file. Code that reads it has to
        ' handle the key being absent on every other entry.
        cbl_code_els.Add("Only1ph", True)
        'categories  1=55, 2=75, 3=90, 4=110, 5=130, 6=150
        cbl_code_els.Add("categories", New Integer() {6})
        cbl_code_els.Add("methods", New String() {"NEC500_15", "NEC500_16"})
        cbl_code_els.Add("methods_table", New String() {"1/1/1", "1/2/3"})
        cbl_code_els.Add("methods_table1ph", New String() {"1/1/1", "1/1/1"})

        ' Identical to the 2C entry except for its names and table codes, and it has no Only1ph
        ' key.
        cbl_code_els = New Hashtable()
        cables.Add(cables.Count, cbl_code_els)
        cbl_code_els.Add("Standard", "NEC US")
        cbl_code_els.Add("description", "NNC 3C SOOW PORTABLE POWER CABLE 600V BLACK UL/CSA")
        cbl_code_els.Add("description_en", "NNC 3C SOOW PORTABLE POWER CABLE 600V BLACK UL/CSA")
        cbl_code_els.Add("description_new", "NNC 3C SOOW PORTABLE POWER CABLE 600V BLACK UL/CSA")
        cbl_code_els.Add("description_new_en", "NNC 3C SOOW PORTABLE POWER CABLE 600V BLACK UL/CSA")
        cbl_code_els.Add("short_description", "NNC 3C SOOW")
        cbl_code_els.Add("element", "Cu")
        cbl_code_els.Add("core", "M")
        cbl_code_els.Add("max_temperature1", 250)
        cbl_code_els.Add("max_temperature2", 250)
        cbl_code_els.Add("min_temperature", 20)
        cbl_code_els.Add("normal_temperature", 90)
        cbl_code_els.Add("k1_PhaseFault", 143)
        cbl_code_els.Add("k2_PhaseFault", 143)
        cbl_code_els.Add("table", "NNC")
        cbl_code_els.Add("table_A", "NEC-NNC-3C-SOOW_A")
        cbl_code_els.Add("table_V", "NEC-NNC-3C-SOOW_B")
        cbl_code_els.Add("table_DC", "NEC-NNC-3C-SOOW_B_DC")
        cbl_code_els.Add("code", "NEC-NNC-3C-SOOW")
        cbl_code_els.Add("armour", "Όχι")
        cbl_code_els.Add("armour_en", "No")
        cbl_code_els.Add("insulation", "XLPE")
        cbl_code_els.Add("form_code", "O")
        'categories  1=55, 2=75, 3=90, 4=110, 5=130, 6=150
        cbl_code_els.Add("categories", New Integer() {6})
        cbl_code_els.Add("methods", New String() {"NEC500_15", "NEC500_16"})
        cbl_code_els.Add("methods_table", New String() {"1/1/1", "1/2/3"})
        cbl_code_els.Add("methods_table1ph", New String() {"1/1/1", "1/1/1"})

        ' Same pattern as the 3C entry, with 4C names and codes.
        cbl_code_els = New Hashtable()
        cables.Add(cables.Count, cbl_code_els)
        cbl_code_els.Add("Standard", "NEC US")
        cbl_code_els.Add("description", "NNC 4C SOOW PORTABLE POWER CABLE 600V BLACK UL/CSA")
        cbl_code_els.Add("description_en", "NNC 4C SOOW PORTABLE POWER CABLE 600V BLACK UL/CSA")
        cbl_code_els.Add("description_new", "NNC 4C SOOW PORTABLE POWER CABLE 600V BLACK UL/CSA")
        cbl_code_els.Add("description_new_en", "NNC 4C SOOW PORTABLE POWER CABLE 600V BLACK UL/CSA")
        cbl_code_els.Add("short_description", "NNC 4C SOOW")
        cbl_code_els.Add("element", "Cu")
        cbl_code_els.Add("core", "M")
        cbl_code_els.Add("max_temperature1", 250)
        cbl_code_els.Add("max_temperature2", 250)
        cbl_code_els.Add("min_temperature", 20)
        cbl_code_els.Add("normal_temperature", 90)
        cbl_code_els.Add("k1_PhaseFault", 143)
        cbl_code_els.Add("k2_PhaseFault", 143)
        cbl_code_els.Add("table", "NNC")
        cbl_code_els.Add("table_A", "NEC-NNC-4C-SOOW_A")
        cbl_code_els.Add("table_V", "NEC-NNC-4C-SOOW_B")
        cbl_code_els.Add("table_DC", "NEC-NNC-4C-SOOW_B_DC")
        cbl_code_els.Add("code", "NEC-NNC-4C-SOOW")
        cbl_code_els.Add("armour", "Όχι")
        cbl_code_els.Add("armour_en", "No")
        cbl_code_els.Add("insulation", "XLPE")
        cbl_code_els.Add("form_code", "O")
        'categories  1=55, 2=75, 3=90, 4=110, 5=130, 6=150
        cbl_code_els.Add("categories", New Integer() {6})
        cbl_code_els.Add("methods", New String() {"NEC500_15", "NEC500_16"})
        cbl_code_els.Add("methods_table", New String() {"1/1/1", "1/2/3"})
        cbl_code_els.Add("methods_table1ph", New String() {"1/1/1", "1/1/1"})

        ' Last NNC entry. After this Sub, cables has grown by exactly five items.
        cbl_code_els = New Hashtable()
        cables.Add(cables.Count, cbl_code_els)
        cbl_code_els.Add("Standard", "NEC US")
        cbl_code_els.Add("description", "NNC 5C SOOW PORTABLE POWER CABLE 600V BLACK UL/CSA")
        cbl_code_els.Add("description_en", "NNC 5C SOOW PORTABLE POWER CABLE 600V BLACK UL/CSA")
        cbl_code_els.Add("description_new", "NNC 5C SOOW PORTABLE POWER CABLE 600V BLACK UL/CSA")
        cbl_code_els.Add("description_new_en", "NNC 5C SOOW PORTABLE POWER CABLE 600V BLACK UL/CSA")
        cbl_code_els.Add("short_description", "NNC 5C SOOW")
        cbl_code_els.Add("element", "Cu")
        cbl_code_els.Add("core", "M")
        cbl_code_els.Add("max_temperature1", 250)
        cbl_code_els.Add("max_temperature2", 250)
        cbl_code_els.Add("min_temperature", 20)
        cbl_code_els.Add("normal_temperature", 90)
        cbl_code_els.Add("k1_PhaseFault", 143)
        cbl_code_els.Add("k2_PhaseFault", 143)
        cbl_code_els.Add("table", "NNC")
        cbl_code_els.Add("table_A", "NEC-NNC-5C-SOOW_A")
        cbl_code_els.Add("table_V", "NEC-NNC-5C-SOOW_B")
        cbl_code_els.Add("table_DC", "NEC-NNC-5C-SOOW_B_DC")
        cbl_code_els.Add("code", "NEC-NNC-5C-SOOW")
        cbl_code_els.Add("armour", "Όχι")
        cbl_code_els.Add("armour_en", "No")
        cbl_code_els.Add("insulation", "XLPE")
        cbl_code_els.Add("form_code", "O")
        'categories  1=55, 2=75, 3=90, 4=110, 5=130, 6=150
        cbl_code_els.Add("categories", New Integer() {6})
        cbl_code_els.Add("methods", New String() {"NEC500_15", "NEC500_16"})
        cbl_code_els.Add("methods_table", New String() {"1/1/1", "1/2/3"})
        cbl_code_els.Add("methods_table1ph", New String() {"1/1/1", "1/1/1"})
    End Sub

    ''' <summary>
    ''' Appends four copper definitions in a fixed order: 75°C single-core, 90°C single-core, 75°C
    ''' multi-core, 90°C multi-core. The order matters because each 90°C entry computes Run70 from
    ''' cables.Count, which assumes the matching 75°C entry was added immediately before it.
    ''' </summary>
    Friend Sub load_cables_NEC(ByRef cables As Hashtable)
        Dim cbl_code_els As Hashtable = Nothing
        cbl_code_els = New Hashtable()
        cables.Add(cables.Count, cbl_code_els)
        cbl_code_els.Add("Standard", "NEC US")
        cbl_code_els.Add("description", "NEC USA Single conductor cable 75°C")
        cbl_code_els.Add("description_en", "NEC USA Single conductor cable 75°C")
        cbl_code_els.Add("description_new", "NEC USA Single conductor cable 75°C")
        cbl_code_els.Add("description_new_en", "NEC USA Single conductor cable 75°C")
        cbl_code_els.Add("short_description", "NEC USA 75 Single")
        cbl_code_els.Add("element", "Cu")
        cbl_code_els.Add("core", "S")
        ' The 75°C entries use max temperatures 160/140, fault constants 105 and normal
        ' temperature 75. The 90°C entries use 250/250, 143 and 90.
        cbl_code_els.Add("max_temperature1", 160)
        cbl_code_els.Add("max_temperature2", 140)
        cbl_code_els.Add("min_temperature", 20)
        cbl_code_els.Add("normal_temperature", 75)
        cbl_code_els.Add("k1_PhaseFault", 105)
        cbl_code_els.Add("k2_PhaseFault", 105)
        cbl_code_els.Add("table", "310.,B.2.")
        cbl_code_els.Add("table_A", "NEC-USA-75-S_A")
        cbl_code_els.Add("table_V", "NEC-USA-75-S_B")
        cbl_code_els.Add("table_DC", "NEC-USA-75-S_B_DC")
        cbl_code_els.Add("code", "NEC-USA-75-S")
        ' GlobalData.CoreRegulation is read when this Sub runs. If the regulation changes
        ' afterwards, the entries already loaded keep the keys chosen at load time.
        If (GlobalData.CoreRegulation = GlobalData.EnumCoreRegulation.NEC) Then
            ' The terminal ratings allowed for a 75°C cable stop at "75"; the 90°C entries add
            ' "90".
            cbl_code_els.Add("Terminal", New String() {"60", "75"})
            cbl_code_els.Add("NEC_Insulation", New String() {"THWN", "XHHW", "USE", "THW", "RHW"})
        End If
        ' The 75°C entries set insulation to "PVC" and the 90°C entries set it to "XLPE".
        cbl_code_els.Add("armour", "Όχι")
        cbl_code_els.Add("armour_en", "No")
        cbl_code_els.Add("insulation", "PVC")
        cbl_code_els.Add("form_code", "O")
        'categories  1=55, 2=75, 3=90, 4=110, 5=130, 6=150
        cbl_code_els.Add("categories", New Integer() {3, 4, 6})
        ' Eighteen methods in pairs. The pair "NEC500_25/26" and "NEC500_27/28" share one line but
        ' are still two separate pairs of consecutive items.
        cbl_code_els.Add("methods", New String() {"NEC500_5", "NEC500_6", _
                                                  "NEC500_3", "NEC500_4", _
                                                  "NEC500_7", "NEC500_8", _
                                                  "NEC500_25", "NEC500_26", "NEC500_27", "NEC500_28", _
                                                  "NEC500_9", "NEC500_10", _
                                                  "NEC500_1", "NEC500_2", _
                                                  "NEC500_11", "NEC500_12", _
                                                  "NEC500_21", "NEC500_22"})
        ' The first field follows the method group and can repeat across groups. For example, the
        ' groups starting "NEC500_3" and "NEC500_7" both use 2, so the table strings alone do not
        ' identify a method.
        cbl_code_els.Add("methods_table", New String() {"1/1/1", "1/2/3", _
                                                        "2/1/1", "2/2/3", _
                                                        "2/1/1", "2/2/3", _
                                                        "9/1/1", "9/2/3", "9/1/1", "9/2/3", _
                                                        "4/1/1", "4/2/3", _
                                                        "3/1/1", "3/2/3", _
                                                        "3/1/1", "3/2/3", _
                                                        "8/1/1", "8/2/3"})
        ' Same single-phase rule as the NNC entries: the first field is kept and every second item
        ' of a pair becomes "x/1/1".
        cbl_code_els.Add("methods_table1ph", New String() {"1/1/1", "1/1/1", _
                                                           "2/1/1", "2/1/1", _
                                                           "2/1/1", "2/1/1", _
                                                           "9/1/1", "9/1/1", "9/1/1", "9/1/1", _
                                                           "4/1/1", "4/1/1", _
                                                           "3/1/1", "3/1/1", _
                                                           "3/1/1", "3/1/1", _
                                                           "8/1/1", "8/1/1"})

        ' The 90°C single-core entry must come straight after the 75°C single-core entry for Run70
        ' to be right.
        cbl_code_els = New Hashtable()
        cables.Add(cables.Count, cbl_code_els)
        cbl_code_els.Add("Standard", "NEC US")
        cbl_code_els.Add("description", "NEC USA Single conductor cable 90°C")
        cbl_code_els.Add("description_en", "NEC USA Single conductor cable 90°C")
        cbl_code_els.Add("description_new", "NEC USA Single conductor cable 90°C")
        cbl_code_els.Add("description_new_en", "NEC USA Single conductor cable 90°C")
        cbl_code_els.Add("short_description", "NEC USA 90 Single")
        cbl_code_els.Add("element", "Cu")
        cbl_code_els.Add("core", "S")
        cbl_code_els.Add("max_temperature1", 250)
        cbl_code_els.Add("max_temperature2", 250)
        cbl_code_els.Add("min_temperature", 20)
        cbl_code_els.Add("normal_temperature", 90)
        cbl_code_els.Add("k1_PhaseFault", 143)
        cbl_code_els.Add("k2_PhaseFault", 143)
        cbl_code_els.Add("table", "310.")
        cbl_code_els.Add("table_A", "NEC-USA-90-S_A")
        cbl_code_els.Add("table_V", "NEC-USA-90-S_B")
        cbl_code_els.Add("table_DC", "NEC-USA-90-S_B_DC")
        cbl_code_els.Add("code", "NEC-USA-90-S")
        ' Worked example for Run70 when cables starts empty: 75 S is added with key 0, and this
        ' entry is added with key 1. cables.Count is then 2, so Run70 = 0, the key of the 75 S
        ' entry. Because of the Add above, Count already includes this entry, hence the
        ' subtraction of 2 rather than 1.
        If (GlobalData.CoreRegulation <> GlobalData.EnumCoreRegulation.NEC) Then
            cbl_code_els.Add("Run70", cables.Count - 2)
        Else
            ' Under NEC this entry gets Terminal and NEC_Insulation instead of Run70, so the two
            ' key sets never appear together on one entry.
            cbl_code_els.Add("Terminal", New String() {"60", "75", "90"})
            cbl_code_els.Add("NEC_Insulation", New String() {"THHN", "THWN-2", _
                                            "XHHW-2", "USE-2", "RHH", "RHW-2", "PV Wire"})
        End If
        cbl_code_els.Add("armour", "Όχι")
        cbl_code_els.Add("armour_en", "No")
        cbl_code_els.Add("insulation", "XLPE")
        cbl_code_els.Add("form_code", "O")
        'categories  1=55, 2=75, 3=90, 4=110, 5=130, 6=150
        cbl_code_els.Add("categories", New Integer() {3, 4, 6})
        ' Sixteen methods, matching the 75°C single-core list without its final "NEC500_21",
        ' "NEC500_22" pair. The two tables below are cut to the same sixteen items.
        cbl_code_els.Add("methods", New String() {"NEC500_5", "NEC500_6", _
                                                  "NEC500_3", "NEC500_4", _
                                                  "NEC500_7", "NEC500_8", _
                                                  "NEC500_25", "NEC500_26", "NEC500_27", "NEC500_28", _
                                                  "NEC500_9", "NEC500_10", _
                                                  "NEC500_1", "NEC500_2", _
                                                  "NEC500_11", "NEC500_12"})
        cbl_code_els.Add("methods_table", New String() {"1/1/1", "1/2/3", _
                                                        "2/1/1", "2/2/3", _
                                                        "2/1/1", "2/2/3", _
                                                        "9/1/1", "9/2/3", "9/1/1", "9/2/3", _
                                                        "4/1/1", "4/2/3", _
                                                        "3/1/1", "3/2/3", _
                                                        "3/1/1", "3/2/3"})
        cbl_code_els.Add("methods_table1ph", New String() {"1/1/1", "1/1/1", _
                                                           "2/1/1", "2/1/1", _
                                                           "2/1/1", "2/1/1", _
                                                           "9/1/1", "9/1/1", "9/1/1", "9/1/1", _
                                                           "4/1/1", "4/1/1", _
                                                           "3/1/1", "3/1/1", _
                                                           "3/1/1", "3/1/1"})

        ' Starts the multi-core pair. Its key becomes the Run70 target of the next entry.
        cbl_code_els = New Hashtable()
        cables.Add(cables.Count, cbl_code_els)
        cbl_code_els.Add("Standard", "NEC US")
        cbl_code_els.Add("description", "NEC USA Multiconductor cable 75°C")
        cbl_code_els.Add("description_en", "NEC USA Multiconductor cable 75°C")
        cbl_code_els.Add("description_new", "NEC USA Multiconductor cable 75°C")
        cbl_code_els.Add("description_new_en", "NEC USA Multiconductor cable 75°C")
        cbl_code_els.Add("short_description", "NEC USA 75")
        cbl_code_els.Add("element", "Cu")
        cbl_code_els.Add("core", "M")
        cbl_code_els.Add("max_temperature1", 160)
        cbl_code_els.Add("max_temperature2", 140)
        cbl_code_els.Add("min_temperature", 20)
        cbl_code_els.Add("normal_temperature", 75)
        cbl_code_els.Add("k1_PhaseFault", 105)
        cbl_code_els.Add("k2_PhaseFault", 105)
        cbl_code_els.Add("table", "310.,B.2.")
        cbl_code_els.Add("table_A", "NEC-USA-75-M_A")
        cbl_code_els.Add("table_V", "NEC-USA-75-M_B")
        cbl_code_els.Add("table_DC", "NEC-USA-75-M_B_DC")
        cbl_code_els.Add("code", "NEC-USA-75-M")
        If (GlobalData.CoreRegulation = GlobalData.EnumCoreRegulation.NEC) Then
            cbl_code_els.Add("Terminal", New String() {"60", "75"})
            ' Only two insulation names are listed for this cable, and only under NEC.
            cbl_code_els.Add("NEC_Insulation", New String() {"SEU", "USE URD"})
        End If
        cbl_code_els.Add("armour", "Όχι")
        cbl_code_els.Add("armour_en", "No")
        cbl_code_els.Add("insulation", "PVC")
        cbl_code_els.Add("form_code", "O")
        'categories  1=55, 2=75, 3=90, 4=110, 5=130, 6=150
        cbl_code_els.Add("categories", New Integer() {3, 4, 6})
        ' The multi-core method set differs from the single-core one: eight methods in four pairs,
        ' with first fields 5, 1, 8 and 6.
        cbl_code_els.Add("methods", New String() {"NEC500_5", "NEC500_6", _
                                                 "NEC500_19", "NEC500_20", _
                                                 "NEC500_21", "NEC500_22", _
                                                 "NEC500_23", "NEC500_24"})
        cbl_code_els.Add("methods_table", New String() {"5/1/1", "5/2/3", _
                                                        "1/1/1", "1/2/3", _
                                                        "8/1/1", "8/2/3", _
                                                        "6/1/1", "6/2/3"})
        cbl_code_els.Add("methods_table1ph", New String() {"5/1/1", "5/1/1", _
                                                           "1/1/1", "1/1/1", _
                                                           "8/1/1", "8/1/1", _
                                                           "6/1/1", "6/1/1"})

        ' Must stay directly after the 75°C multi-core entry.
        cbl_code_els = New Hashtable()
        cables.Add(cables.Count, cbl_code_els)
        cbl_code_els.Add("Standard", "NEC US")
        cbl_code_els.Add("description", "NEC USA Multiconductor cable 90°C")
        cbl_code_els.Add("description_en", "NEC USA Multiconductor cable 90°C")
        cbl_code_els.Add("description_new", "NEC USA Multiconductor cable 90°C")
        cbl_code_els.Add("description_new_en", "NEC USA Multiconductor cable 90°C")
        cbl_code_els.Add("short_description", "NEC USA 90")
        cbl_code_els.Add("element", "Cu")
        cbl_code_els.Add("core", "M")
        cbl_code_els.Add("max_temperature1", 250)
        cbl_code_els.Add("max_temperature2", 250)
        cbl_code_els.Add("min_temperature", 20)
        cbl_code_els.Add("normal_temperature", 90)
        cbl_code_els.Add("k1_PhaseFault", 143)
        cbl_code_els.Add("k2_PhaseFault", 143)
        cbl_code_els.Add("table", "310.,B.2.")
        cbl_code_els.Add("table_A", "NEC-USA-90-M_A")
        cbl_code_els.Add("table_V", "NEC-USA-90-M_B")
        cbl_code_els.Add("table_DC", "NEC-USA-90-M_B_DC")
        cbl_code_els.Add("code", "NEC-USA-90-M")
        If (GlobalData.CoreRegulation <> GlobalData.EnumCoreRegulation.NEC) Then
            ' Continuing the example from an empty table: 75 M has key 2 and this entry has key 3.
            ' Count is 4, so Run70 = 2, the 75 M entry.
            cbl_code_els.Add("Run70", cables.Count - 2)
        Else
            cbl_code_els.Add("Terminal", New String() {"60", "75", "90"})
            ' Eight insulation names, split over continuation lines. The leading comma on the last
            ' line still separates items in one array literal.
            cbl_code_els.Add("NEC_Insulation", New String() {"MC - Standard", "MC - PVC Jacketed", _
                "TC", "TC-ER", "UF-B" _
                , "NM-B", "SER", "USE-2 URD"})
        End If
        cbl_code_els.Add("armour", "Όχι")
        cbl_code_els.Add("armour_en", "No")
        cbl_code_els.Add("insulation", "XLPE")
        cbl_code_els.Add("form_code", "O")
        'categories  1=55, 2=75, 3=90, 4=110, 5=130, 6=150
        cbl_code_els.Add("categories", New Integer() {3, 4, 6})
        ' Twelve methods. The groups "NEC500_5", "NEC500_3", "NEC500_7" and "NEC500_11" all map to
        ' first field 5 below, so one table serves several methods.
        cbl_code_els.Add("methods", New String() {"NEC500_5", "NEC500_6", "NEC500_3", "NEC500_4", _
          "NEC500_7", "NEC500_8", _
                  "NEC500_19", "NEC500_20", _
                  "NEC500_11", "NEC500_12", _
                  "NEC500_23", "NEC500_24"})
        ' Lengths must stay equal to methods: twelve items here and in the single-phase array.
        cbl_code_els.Add("methods_table", New String() {"5/1/1", "5/2/3", "5/1/1", "5/2/3", _
                                                        "5/1/1", "5/2/3", _
                                                        "1/1/1", "1/2/3", _
                                                        "5/1/1", "5/2/3", _
                                                        "6/1/1", "6/2/3"})
        ' Every second item of a pair becomes "x/1/1", as in the other entries.
        cbl_code_els.Add("methods_table1ph", New String() {"5/1/1", "5/1/1", "5/1/1", "5/1/1", _
                                                           "5/1/1", "5/1/1", _
                                                           "1/1/1", "1/1/1", _
                                                           "5/1/1", "5/1/1", _
                                                           "6/1/1", "6/1/1"})
    End Sub

End Module
