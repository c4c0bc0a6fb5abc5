' Builds cable-type records for a shared catalogue and appends each one to the caller's cables
' Hashtable. Each record is a Hashtable of fixed properties, stored under the integer key
' cables.Count, so records get consecutive keys in the order the subs run. load_cable_H07RN_F adds
' four records and the other two subs add one each. Every record holds three parallel string
' arrays: methods lists installation method codes, and methods_table and methods_table1ph give one
' reference string for each code at the same index. If the next integer key is already taken,
' Hashtable.Add throws, so the order of calls and any other writers to cables decide whether
' loading succeeds.
Imports CustomVDFObjects
Partial Module load_cables_other

    ''' <summary>
    ''' Appends one copper single-core record whose table, table_A, table_V and table_DC point at
    ''' the EN60228 set rather than at a cable-specific set. Unlike the other records in this file,
    ''' it sets no Standard key, so reading Standard from it through the Hashtable indexer gives
    ''' Nothing.
    ''' </summary>
    Public Sub load_cable_coil_end_lead_BS6195(ByRef cables As System.Collections.Hashtable)
        Dim cable As System.Collections.Hashtable = Nothing

        Dim RTable() As String

        cable = New System.Collections.Hashtable
        ' The empty record is stored before it is filled. Because the catalogue holds a reference
        ' to the same Hashtable, the Add calls below still fill the stored record. With keys taken
        ' from Count, a catalogue holding 3 records gets this one at key 3. If key 3 already
        ' exists, Add throws ArgumentException and the sub stops with the catalogue unchanged.
        cables.Add(cables.Count, cable)
        ' The four description keys carry identical text in every record of this file. Edit them
        ' together, or different readers of the record will show different labels.
        cable.Add("description", "Coil End Lead BS 6195 Type 4, IEC 60332-1")
        cable.Add("description_en", "Coil End Lead BS 6195 Type 4, IEC 60332-1")
        cable.Add("description_new", "Coil End Lead BS 6195 Type 4, IEC 60332-1")
        cable.Add("description_new_en", "Coil End Lead BS 6195 Type 4, IEC 60332-1")
        cable.Add("short_description", "CoilEndLead/S/Cu")
        cable.Add("element", "Cu")
        cable.Add("core", "S")
        ' Each record sets both maximum temperatures to one value and both k factors to one value,
        ' and min_temperature is 20 throughout. Any value of a pair that is changed should be
        ' checked against its twin.
        cable.Add("max_temperature1", 250)
        cable.Add("max_temperature2", 250)
        cable.Add("min_temperature", 20)
        cable.Add("normal_temperature", 90)
        cable.Add("k1_PhaseFault", 143)
        cable.Add("k2_PhaseFault", 143)
        ' These are the names of other tables, not data. A misspelt name is only a string here, so
        ' nothing in this sub catches it.
        cable.Add("table", "EN60228")
        cable.Add("table_A", "EN60228_A")
        cable.Add("table_V", "EN60228_B")
        cable.Add("table_DC", "EN60228_B_DC")
        cable.Add("code", "CoilEndLead90/S/Cu")
        cable.Add("cpc_default", False)
        ' armour holds the localized word and armour_en the English one; every record here sets
        ' both to the negative value.
        cable.Add("armour", "Όχι")
        cable.Add("armour_en", "No")
        cable.Add("insulation", "XLPE")
        cable.Add("form_code", "O")

        ' An Integer array of category numbers. The H07RN-F records use longer lists, and the 85
        ' degree ones add category 4.
        cable.Add("categories", {1, 6})

        ' Example of the parallel arrays: A1_17 sits at index 1, so methods_table(1) is "1/2/3"
        ' and methods_table1ph(1) is "1/1/1". Inserting or removing a code means doing the same at
        ' the same index in both reference arrays.
        RTable = {"A1_16", "A1_17", "A1_29", "A1_30", "A1_31", "A1_36", "A1_37", "K11_1", "K11_2", "K11_3", "K11_31", "K11_32", "K11_33", "K11_34", "K11_35", "K11_36", "K11_37", "K11_38", "K11_39", "K11_40", "K11_41", "M13_10", "M13_11"}

        ' The array is stored by reference. RTable is later given a new array literal, not
        ' modified, so records already stored keep their own lists.
        cable.Add("methods", RTable)
        ' Must have exactly as many entries as methods, here 23. A shorter array leaves the last
        ' codes with no reference string at their index.
        cable.Add("methods_table", {"1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/2/3", "1/1/1", "1/2/3", "1/2/3", "1/1/1", "1/2/3", "1/2/3", "1/1/1", "1/2/3", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3"})
        ' Every single-phase reference in this record is "1/1/1", while methods_table alternates
        ' between "1/1/1" and "1/2/3" in places.
        cable.Add("methods_table1ph", {"1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1"})

    End Sub

    ''' <summary>
    ''' Appends one single-core copper record with the same temperatures (85 normal, 220 maximum)
    ''' and k factor (134) as the 85 degree H07RN-F records. It points to its own CLEVELAND tables
    ''' and uses a shorter method list of 18 codes.
    ''' </summary>
    Public Sub load_cleveland_h07rn_f_85(ByRef cables As System.Collections.Hashtable)
        Dim cable As System.Collections.Hashtable = Nothing

        Dim RTable() As String

        cable = New System.Collections.Hashtable
        cables.Add(cables.Count, cable)
        ' The other subs' records also set Standard to "EN", except the coil end lead record,
        ' which has no such key.
        cable.Add("Standard", "EN")
        cable.Add("description", "CLEVELAND Flexible EPR 85°C Single-core, H07RN-F EN 50525-2-21")
        cable.Add("description_en", "CLEVELAND Flexible EPR 85°C Single-core, H07RN-F EN 50525-2-21")
        cable.Add("description_new", "CLEVELAND Flexible EPR 85°C Single-core, H07RN-F EN 50525-2-21")
        cable.Add("description_new_en", "CLEVELAND Flexible EPR 85°C Single-core, H07RN-F EN 50525-2-21")
        cable.Add("short_description", "CLEVELAND-H07RN-F85")
        cable.Add("element", "Cu")
        cable.Add("core", "S")
        cable.Add("max_temperature1", 220)
        cable.Add("max_temperature2", 220)
        cable.Add("min_temperature", 20)
        cable.Add("normal_temperature", 85)
        cable.Add("k1_PhaseFault", 134)
        cable.Add("k2_PhaseFault", 134)
        ' The table_A, table_V and table_DC names follow the pattern family-core-temperature plus
        ' suffix: S for single-core, 85 for the rating, then _A, _B and _B_DC. The H07RN-F records
        ' below use the same scheme, so a new rating needs matching names in all three.
        cable.Add("table", "CLEVELAND")
        cable.Add("table_A", "CLEVELAND-H07RN-F-S-85_A")
        cable.Add("table_V", "CLEVELAND-H07RN-F-S-85_B")
        cable.Add("table_DC", "CLEVELAND-H07RN-F-S-85_B_DC")
        cable.Add("code", "CLEVELAND-H07RN-F85/S/Cu")
        cable.Add("cpc_default", False)
        cable.Add("armour", "Όχι")
        cable.Add("armour_en", "No")
        cable.Add("insulation", "XLPE")
        cable.Add("form_code", "O")

        cable.Add("categories", {1, 6})

        ' The 18 codes here pair with 18 strings in each reference array. The alternating "1/1/1",
        ' "1/2/3" pattern in methods_table assumes the codes stay in these pairs.
        RTable = {"A1_16", "A1_17", "A1_29", "A1_30", "A1_36", "A1_37", "K11_14", "K11_15", "K11_31", "K11_32", "K11_34", "K11_35", "K11_37", "K11_38", "K11_40", "K11_41", "M13_10", "M13_11"}

        cable.Add("methods", RTable)
        cable.Add("methods_table", {"1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3"})
        cable.Add("methods_table1ph", {"1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1"})


    End Sub

    ''' <summary>
    ''' Appends four records in a fixed order: 60 degree single-core, 85 degree single-core, 60
    ''' degree multi-core, 85 degree multi-core. With 5 records already present, they land at keys
    ''' 5, 6, 7 and 8.
    ''' </summary>
    Public Sub load_cable_H07RN_F(ByRef cables As System.Collections.Hashtable)

        Dim cable As System.Collections.Hashtable = Nothing

        Dim RTable() As String


        ' The cable variable is reused for each of the four records. Each earlier record is
        ' already stored in cables, so pointing the variable at a new Hashtable does not lose it.
        cable = New System.Collections.Hashtable
        cables.Add(cables.Count, cable)
        cable.Add("Standard", "EN")
        cable.Add("description", "Flexible Rubber 60°C Single-core, H07RN-F EN 50525-2-21")
        cable.Add("description_en", "Flexible Rubber 60°C Single-core, H07RN-F EN 50525-2-21")
        cable.Add("description_new", "Flexible Rubber 60°C Single-core, H07RN-F EN 50525-2-21")
        cable.Add("description_new_en", "Flexible Rubber 60°C Single-core, H07RN-F EN 50525-2-21")
        cable.Add("short_description", "H07RN-F60/S/Cu")
        cable.Add("element", "Cu")
        cable.Add("core", "S")
        cable.Add("max_temperature1", 200)
        cable.Add("max_temperature2", 200)
        cable.Add("min_temperature", 20)
        cable.Add("normal_temperature", 60)
        cable.Add("k1_PhaseFault", 141)
        cable.Add("k2_PhaseFault", 141)
        cable.Add("table", "H07RN-F")
        cable.Add("table_A", "H07RN-F-S-60_A")
        cable.Add("table_V", "H07RN-F-S-60_B")
        cable.Add("table_DC", "H07RN-F-S-60_B_DC")
        cable.Add("code", "H07RN-F60/S/Cu")
        cable.Add("cpc_default", False)
        cable.Add("armour", "Όχι")
        cable.Add("armour_en", "No")
        cable.Add("insulation", "XLPE")
        cable.Add("form_code", "O")

        cable.Add("categories", {1, 2, 3, 6, 7, 8})

        ' The longest method list in this file. The 85 degree single-core record repeats it
        ' exactly and appends T24_1 and T24_2, so edits here usually belong there too.
        RTable = {"D4_1", "D4_2", "D4_5", "D4_6", "D4_7", "D4_8", "D4_9", "D4_10", "C3_1", "C3_2", "G7_1", "G7_2", "H8_1", "H8_2", "H8_12", "H8_13", "H8_10", "H8_11", "I9_1", "I9_2", "A1_16", "A1_17", "A1_3", "A1_36", "A1_37", "A1_38", "A1_29", "A1_30", "A1_31", "K11_11", "K11_15", "K11_3", "K11_31", "K11_32", "K11_33", "K11_34", "K11_35", "K11_36", "K11_37", "K11_38", "K11_39", "K11_40", "K11_41", "K11_42", "L12_1", "L12_2", "L12_3", "L12_4", "L12_5", "C3_7", "C3_8", "C3_9", "C3_10", "C3_11", "C3_12", "C3_13", "C3_14", "C3_15", "C3_16", "H8_14", "H8_15", "C3_17", "C3_18", "C3_19", "C3_20", "C3_21", "C3_22", "A1_32", "A1_33", "A1_34", "A1_35", "L117_1", "L117_2", "L117_3", "L117_4", "L118_1", "L118_2", "L118_3", "L119_1", "L119_2", "L119_3", "L120_1", "L120_2", "L120_3", "L120_4", "L120_5"}

        cable.Add("methods", RTable)
        ' Unlike the other records, this methods_table does not alternate strictly; some stretches
        ' run "1/2/3", "1/2/3". Each string must stay at the same index as its code in RTable.
        cable.Add("methods_table", {"1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/2/3", "1/1/1", "1/2/3", "1/2/3", "1/1/1", "1/2/3", "1/2/3", "1/1/1", "1/2/3", "1/2/3", "1/1/1", "1/2/3", "1/2/3", "1/1/1", "1/2/3", "1/2/3", "1/1/1", "1/2/3", "1/2/3", "1/1/1", "1/2/3", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/2/3", "1/1/1", "1/2/3", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/2/3"})
        cable.Add("methods_table1ph", {"1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1"})

        cable = New System.Collections.Hashtable
        cables.Add(cables.Count, cable)
        cable.Add("Standard", "EN")
        cable.Add("description", "Flexible Rubber 85°C Single-core, H07RN-F EN 50525-2-21 (Fixed Installation)")
        cable.Add("description_en", "Flexible Rubber 85°C Single-core, H07RN-F EN 50525-2-21 (Fixed Installation)")
        cable.Add("description_new", "Flexible Rubber 85°C Single-core, H07RN-F EN 50525-2-21 (Fixed Installation)")
        cable.Add("description_new_en", "Flexible Rubber 85°C Single-core, H07RN-F EN 50525-2-21 (Fixed Installation)")
        cable.Add("short_description", "H07RN-F85/S/Cu")
        cable.Add("element", "Cu")
        cable.Add("core", "S")
        cable.Add("max_temperature1", 220)
        cable.Add("max_temperature2", 220)
        cable.Add("min_temperature", 20)
        cable.Add("normal_temperature", 85)
        cable.Add("k1_PhaseFault", 134)
        cable.Add("k2_PhaseFault", 134)
        cable.Add("table", "H07RN-F")
        cable.Add("table_A", "H07RN-F-S-85_A")
        cable.Add("table_V", "H07RN-F-S-85_B")
        cable.Add("table_DC", "H07RN-F-S-85_B_DC")
        cable.Add("code", "H07RN-F85/S/Cu")
        cable.Add("cpc_default", False)
        cable.Add("armour", "Όχι")
        cable.Add("armour_en", "No")
        cable.Add("insulation", "XLPE")
        cable.Add("form_code", "O")
        ' Only the two 85 degree H07RN-F records set h07_ground. The 60 degree records have no
        ' such key, so the indexer returns Nothing for them rather than False.
        cable.Add("h07_ground", True)
        cable.Add("categories", {1, 2, 3, 4, 6, 7, 8})
        ' This list is the 60 degree single-core list with T24_1 and T24_2 appended at the end.
        RTable = {"D4_1", "D4_2", "D4_5", "D4_6", "D4_7", "D4_8", "D4_9", "D4_10", "C3_1", "C3_2", "G7_1", "G7_2", "H8_1", "H8_2", "H8_12", "H8_13", "H8_10", "H8_11", "I9_1", "I9_2", "A1_16", "A1_17", "A1_3", "A1_36", "A1_37", "A1_38", "A1_29", "A1_30", "A1_31", "K11_11", "K11_15", "K11_3", "K11_31", "K11_32", "K11_33", "K11_34", "K11_35", "K11_36", "K11_37", "K11_38", "K11_39", "K11_40", "K11_41", "K11_42", "L12_1", "L12_2", "L12_3", "L12_4", "L12_5", "C3_7", "C3_8", "C3_9", "C3_10", "C3_11", "C3_12", "C3_13", "C3_14", "C3_15", "C3_16", "H8_14", "H8_15", "C3_17", "C3_18", "C3_19", "C3_20", "C3_21", "C3_22", "A1_32", "A1_33", "A1_34", "A1_35", "L117_1", "L117_2", "L117_3", "L117_4", "L118_1", "L118_2", "L118_3", "L119_1", "L119_2", "L119_3", "L120_1", "L120_2", "L120_3", "L120_4", "L120_5", "T24_1", "T24_2"}

        cable.Add("methods", RTable)
        ' The appended codes take the last two places. T24_1 maps to "24/1/1" and T24_2 to
        ' "24/2/3", while every earlier code has a reference starting with "1".
        cable.Add("methods_table", {"1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/2/3", "1/1/1", "1/2/3", "1/2/3", "1/1/1", "1/2/3", "1/2/3", "1/1/1", "1/2/3", "1/2/3", "1/1/1", "1/2/3", "1/2/3", "1/1/1", "1/2/3", "1/2/3", "1/1/1", "1/2/3", "1/2/3", "1/1/1", "1/2/3", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/2/3", "1/1/1", "1/2/3", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/2/3", "24/1/1", "24/2/3"})

        ' For single-phase use, both T24 codes map to "24/1/1", which mirrors how the other codes
        ' all map to "1/1/1".
        cable.Add("methods_table1ph", {"1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "24/1/1", "24/1/1"})

        cable = New System.Collections.Hashtable
        cables.Add(cables.Count, cable)
        cable.Add("Standard", "EN")
        cable.Add("description", "Flexible Rubber 60°C Multi-core, H07RN-F EN 50525-2-21")
        cable.Add("description_en", "Flexible Rubber 60°C Multi-core, H07RN-F EN 50525-2-21")
        cable.Add("description_new", "Flexible Rubber 60°C Multi-core, H07RN-F EN 50525-2-21")
        cable.Add("description_new_en", "Flexible Rubber 60°C Multi-core, H07RN-F EN 50525-2-21")
        cable.Add("short_description", "H07RN-F60/M/Cu")
        cable.Add("element", "Cu")
        ' Core "M" is what selects the -M- table names below, so changing the core letter without
        ' the table names leaves a record pointing at single-core tables or the reverse.
        cable.Add("core", "M")
        cable.Add("max_temperature1", 200)
        cable.Add("max_temperature2", 200)
        cable.Add("min_temperature", 20)
        cable.Add("normal_temperature", 60)
        cable.Add("k1_PhaseFault", 141)
        cable.Add("k2_PhaseFault", 141)
        cable.Add("table", "H07RN-F")
        cable.Add("table_A", "H07RN-F-M-60_A")
        cable.Add("table_V", "H07RN-F-M-60_B")
        cable.Add("table_DC", "H07RN-F-M-60_B_DC")
        cable.Add("code", "H07RN-F60/M/Cu")
        cable.Add("cpc_default", False)
        cable.Add("armour", "Όχι")
        cable.Add("armour_en", "No")
        cable.Add("insulation", "XLPE")
        cable.Add("form_code", "O")
        ' This uses the same category list as the 60 degree single-core record. The multi-core
        ' method list is shorter, 64 codes against 86.
        cable.Add("categories", {1, 2, 3, 6, 7, 8})
        ' K11_34 comes before K11_35 here, as in the other entries. The reference arrays follow this order, so sorting the
        ' list means re-aligning both reference arrays.
        RTable = {"A1_14", "A1_15", "A1_29", "A1_30", "A1_32", "A1_33", "A1_34", "A1_35", "E5_4", "E5_5", "A1_36", "A1_37", "C3_7", "C3_8", "C3_9", "C3_10", "C3_11", "C3_12", "C3_13", "C3_14", "C3_15", "C3_16", "C3_17", "C3_18", "C3_19", "C3_20", "C3_21", "C3_22", "F6_4", "F6_5", "D4_7", "D4_8", "D4_9", "D4_10", "G7_8", "G7_9", "H8_8", "H8_9", "H8_16", "H8_17", "H8_10", "H8_11", "I9_8", "I9_9", "K11_14", "K11_15", "K11_31", "K11_32", "K11_34", "K11_35", "K11_37", "K11_38", "K11_40", "K11_41", "M13_8", "M13_9", "L117_1", "L117_2", "L118_1", "L118_2", "L119_1", "L119_2", "L120_1", "L120_2"}
        cable.Add("methods", RTable)
        ' This alternates strictly between "1/1/1" and "1/2/3", one pair per two codes in RTable,
        ' and it has 64 entries to match.
        cable.Add("methods_table", {"1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3"})
        cable.Add("methods_table1ph", {"1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1"})

        cable = New System.Collections.Hashtable
        cables.Add(cables.Count, cable)
        cable.Add("Standard", "EN")
        cable.Add("description", "Flexible Rubber 85°C Multi-core, H07RN-F EN 50525-2-21 (Fixed Installation)")
        cable.Add("description_en", "Flexible Rubber 85°C Multi-core, H07RN-F EN 50525-2-21 (Fixed Installation)")
        cable.Add("description_new", "Flexible Rubber 85°C Multi-core, H07RN-F EN 50525-2-21 (Fixed Installation)")
        cable.Add("description_new_en", "Flexible Rubber 85°C Multi-core, H07RN-F EN 50525-2-21 (Fixed Installation)")
        cable.Add("short_description", "H07RN-F85/M/Cu")
        cable.Add("element", "Cu")
        cable.Add("core", "M")
        cable.Add("max_temperature1", 220)
        cable.Add("max_temperature2", 220)
        cable.Add("min_temperature", 20)
        cable.Add("normal_temperature", 85)
        cable.Add("k1_PhaseFault", 134)
        cable.Add("k2_PhaseFault", 134)
        cable.Add("table", "H07RN-F")
        cable.Add("table_A", "H07RN-F-M-85_A")
        cable.Add("table_V", "H07RN-F-M-85_B")
        cable.Add("table_DC", "H07RN-F-M-85_B_DC")
        cable.Add("code", "H07RN-F85/M/Cu")
        cable.Add("cpc_default", False)
        cable.Add("armour", "Όχι")
        cable.Add("armour_en", "No")
        cable.Add("insulation", "XLPE")
        cable.Add("form_code", "O")
        ' As with the single-core 85 record, h07_ground goes only on the 85 degree variant,
        ' alongside the extra category 4.
        cable.Add("h07_ground", True)
        cable.Add("categories", {1, 2, 3, 4, 6, 7, 8})
        ' This list is the 60 degree multi-core list with T24_1 and T24_2 appended at the end,
        ' giving 66 codes.
        RTable = {"A1_14", "A1_15", "A1_29", "A1_30", "A1_32", "A1_33", "A1_34", "A1_35", "E5_4", "E5_5", "A1_36", "A1_37", "C3_7", "C3_8", "C3_9", "C3_10", "C3_11", "C3_12", "C3_13", "C3_14", "C3_15", "C3_16", "C3_17", "C3_18", "C3_19", "C3_20", "C3_21", "C3_22", "F6_4", "F6_5", "D4_7", "D4_8", "D4_9", "D4_10", "G7_8", "G7_9", "H8_8", "H8_9", "H8_16", "H8_17", "H8_10", "H8_11", "I9_8", "I9_9", "K11_14", "K11_15", "K11_31", "K11_32", "K11_34", "K11_35", "K11_37", "K11_38", "K11_40", "K11_41", "M13_8", "M13_9", "L117_1", "L117_2", "L118_1", "L118_2", "L119_1", "L119_2", "L120_1", "L120_2", "T24_1", "T24_2"}

        cable.Add("methods", RTable)
        ' The last two entries, "24/1/1" and "24/2/3", pair with T24_1 and T24_2. Everything
        ' before them matches the 60 degree multi-core methods_table.
        cable.Add("methods_table", {"1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "24/1/1", "24/2/3"})
        ' As in the single-core 85 record, both T24 codes use "24/1/1" here.
        cable.Add("methods_table1ph", {"1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "24/1/1", "24/1/1"})

    End Sub


End Module
