' Fills a caller-supplied Hashtable with two copper cable records, one single-core and one
' multicore, and supplies a temperature-to-factor step function. Each record is its own Hashtable
' of string keys to strings, numbers, Booleans or arrays, stored in the outer table under an
' integer key. The two records repeat the same scalar fields and differ in core letter,
' descriptive text, table names and method lists. The factor function holds no state and does not
' touch the cable tables.
Partial Module load_elandcables

    ''' <summary>
    ''' Records are appended to whatever cables already holds, so calling this twice adds four
    ''' records rather than replacing two.
    ''' </summary>
    Friend Sub load_cables_RZ1_K_ELAND(ByRef cables As Hashtable)

        Dim currentCable As Hashtable = Nothing


        currentCable = New Hashtable
        ' The key is the current count, so a table holding keys 0..n-1 receives n here and n+1 for
        ' the next record. If some existing key already equals the count, Add throws
        ' ArgumentException. The record is stored before it is filled, and later Adds still show
        ' through the outer table because the Hashtable is held by reference.
        cables.Add(cables.Count, currentCable)
        ' Each key may be added only once per record, since Hashtable.Add throws on a duplicate
        ' key.
        currentCable.Add("Standard", "Eland")
        currentCable.Add("description", "RZ1-K Single-core XLPE LSZH Flexible Cable")
        currentCable.Add("description_en", "RZ1-K Single-core XLPE LSZH Flexible Cable")
        currentCable.Add("description_new", "RZ1-K Single-core XLPE LSZH Flexible Cable")
        currentCable.Add("description_new_en", "RZ1-K Single-core XLPE LSZH Flexible Cable")
        currentCable.Add("short_description", "RZ1-K-ELAND/S/Cu")
        currentCable.Add("element", "Cu")
        currentCable.Add("core", "S")
        ' Both maximum temperatures, the minimum, the normal temperature and both k values are
        ' identical in the two records. A change meant for both has to be made twice.
        currentCable.Add("max_temperature1", 250)
        currentCable.Add("max_temperature2", 250)
        currentCable.Add("min_temperature", 20)
        currentCable.Add("normal_temperature", 90)
        currentCable.Add("k1_PhaseFault", 143)
        currentCable.Add("k2_PhaseFault", 143)
        currentCable.Add("table", "RZ1-K")
        ' The table names end in S here and M in the second record, and the code and
        ' short_description strings carry the same letter, so these fields must agree with "core".
        currentCable.Add("table_A", "RZ1-K-S_A")
        currentCable.Add("table_V", "RZ1-K-S_B")
        currentCable.Add("table_DC", "RZ1-K-S_B_DC")
        currentCable.Add("code", "RZ1-K-ELAND/S/Cu")
        currentCable.Add("flexible_cable", True)
        currentCable.Add("cpc_default", False)
        currentCable.Add("insulation", "XLPE")
        ' armour holds the Greek text and armour_en the English one, the same pairing the
        ' description and description_en keys use.
        currentCable.Add("armour", "Όχι")
        currentCable.Add("armour_en", "No")
        currentCable.Add("link", "https://www.cabledocs.example/cables/eland/rz1-k-en-50267-xlpe-lszh-flexible-cable.pdf")
        currentCable.Add("manuf", True)
        currentCable.Add("Ca40", True)
        currentCable.Add("Ca35Ground", True)
        ' categories is an Integer array while methods and both table arrays are String arrays, so
        ' readers must cast each key to the right element type.
        currentCable.Add("categories", {1, 2, 3, 4, 6, 7, 8})
        ' methods_table and methods_table1ph are read alongside this list by position, so adding,
        ' removing or reordering a method means editing the same position in both of them.
        currentCable.Add("methods", {"D4_1", "D4_2", "D4_5", "D4_6", "D4_7", "D4_8", "D4_9", "D4_10", "C3_1", "C3_2", "G7_1", "G7_2", "H8_1", "H8_2", "H8_12", "H8_13", "H8_10", "H8_11", "I9_1", "I9_2", "A1_1", "A1_2", "A1_3", "A1_36", "A1_37", "A1_38", "A1_29", "A1_30", "A1_31", "K11_1", "K11_2", "K11_3", "K11_31", "K11_32", "K11_33", "K11_34", "K11_35", "K11_36", "K11_37", "K11_38", "K11_39", "K11_40", "K11_41", "K11_42", "L12_1", "L12_2", "L12_3", "L12_4", "L12_5", "C3_7", "C3_8", "C3_9", "C3_10", "C3_11", "C3_12", "C3_13", "C3_14", "C3_15", "C3_16", "H8_14", "H8_15", "C3_17", "C3_18", "C3_19", "C3_20", "C3_21", "C3_22", "A1_32", "A1_33", "A1_34", "A1_35", "L117_1", "L117_2", "L117_3", "L117_4", "L118_1", "L118_2", "L118_3", "L119_1", "L119_2", "L119_3", "L120_1", "L120_2", "L120_3", "L120_4", "L120_5", "T24_1", "T24_2"})
        ' This three-phase list mixes "1/1/1" and "1/2/3" entries, while the single-phase list on
        ' the next line uses "1/1/1" for all but its final two entries. Both lists end with two
        ' entries starting "21/", placed to line up with T24_1 and T24_2.
        currentCable.Add("methods_table", {"1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/2/3", "1/1/1", "1/2/3", "1/2/3", "1/1/1", "1/2/3", "1/2/3", "1/1/1", "1/2/3", "1/2/3", "1/1/1", "1/2/3", "1/2/3", "1/1/1", "1/2/3", "1/2/3", "1/1/1", "1/2/3", "1/2/3", "1/1/1", "1/2/3", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/2/3", "1/1/1", "1/2/3", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/2/3", "21/1/1", "21/2/3"})
        currentCable.Add("methods_table1ph", {"1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "21/1/1", "21/1/1"})

        ' Second record, reusing currentCable. After the first Add the count has grown by one, so
        ' this record gets the next integer key.
        currentCable = New Hashtable
        cables.Add(cables.Count, currentCable)
        currentCable.Add("Standard", "Eland")
        currentCable.Add("description", "RZ1-K Multicore XLPE LSZH Flexible Cable")
        currentCable.Add("description_en", "RZ1-K Multicore XLPE LSZH Flexible Cable")
        currentCable.Add("description_new", "RZ1-K Multicore XLPE LSZH Flexible Cable")
        currentCable.Add("description_new_en", "RZ1-K Multicore XLPE LSZH Flexible Cable")
        currentCable.Add("short_description", "RZ1-K-ELAND/M/Cu")
        currentCable.Add("element", "Cu")
        currentCable.Add("core", "M")
        currentCable.Add("max_temperature1", 250)
        currentCable.Add("max_temperature2", 250)
        currentCable.Add("min_temperature", 20)
        currentCable.Add("normal_temperature", 90)
        currentCable.Add("k1_PhaseFault", 143)
        currentCable.Add("k2_PhaseFault", 143)
        currentCable.Add("table", "RZ1-K")
        currentCable.Add("table_A", "RZ1-K-M_A")
        currentCable.Add("table_V", "RZ1-K-M_B")
        currentCable.Add("table_DC", "RZ1-K-M_B_DC")
        currentCable.Add("code", "RZ1-K-ELAND/M/Cu")
        currentCable.Add("flexible_cable", True)
        currentCable.Add("cpc_default", False)
        currentCable.Add("insulation", "XLPE")
        currentCable.Add("armour", "Όχι")
        currentCable.Add("armour_en", "No")
        currentCable.Add("link", "https://www.cabledocs.example/cables/eland/rz1-k-en-50267-xlpe-lszh-flexible-cable.pdf")
        currentCable.Add("manuf", True)
        currentCable.Add("Ca40", True)
        currentCable.Add("Ca35Ground", True)
        currentCable.Add("categories", {1, 2, 3, 4, 6, 7, 8})
        ' Position matters only for pairing with the two table arrays below, which have 66 entries
        ' each.
        currentCable.Add("methods", {"A1_14", "A1_15", "A1_29", "A1_30", "A1_32", "A1_33", "A1_34", "A1_35", "E5_4", "E5_5", "A1_36", "A1_37", "C3_7", "C3_8", "C3_9", "C3_10", "C3_11", "C3_12", "C3_13", "C3_14", "C3_15", "C3_16", "C3_17", "C3_18", "C3_19", "C3_20", "C3_21", "C3_22", "F6_4", "F6_5", "D4_7", "D4_8", "D4_9", "D4_10", "G7_8", "G7_9", "H8_8", "H8_9", "H8_16", "H8_17", "H8_10", "H8_11", "I9_8", "I9_9", "K11_14", "K11_15", "K11_34", "K11_35", "K11_37", "K11_38", "K11_40", "K11_41", "M13_8", "M13_9", "L117_1", "L117_2", "L118_1", "L118_2", "L119_1", "L119_2", "L120_1", "L120_2", "S23_15", "S23_16", "T24_1", "T24_2"})
        ' The last four entries begin with "24/" and pair by position with S23_15, S23_16, T24_1
        ' and T24_2. The single-phase list below does the same with "24/1/1" throughout.
        currentCable.Add("methods_table", {"1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "24/1/1", "24/2/3", "24/1/1", "24/2/3"})
        currentCable.Add("methods_table1ph", {"1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "24/1/1", "24/1/1", "24/1/1", "24/1/1"})

    End Sub

    ''' <summary>
    ''' Step function on temp. Each bound is inclusive on its upper side, so 70 returns 0.91 while
    ''' 70.5 returns 0.82.
    ''' </summary>
    Public Function getCaForElandPV_H1Z2Z2_K(ByVal temp As Double) As Double

        ' Any value at or below 60 returns 1, including zero and negative inputs.
        If temp <= 60 Then
            Return 1
        ElseIf temp <= 70 Then
            Return 0.91
        ElseIf temp <= 80 Then
            Return 0.82
        ElseIf temp <= 90 Then
            Return 0.71
        ElseIf temp <= 100 Then
            Return 0.58
        Else
            ' Reached for anything above 100, and also for NaN, because every comparison with NaN
            ' is False.
            Return 0.41
        End If

    End Function

End Module
