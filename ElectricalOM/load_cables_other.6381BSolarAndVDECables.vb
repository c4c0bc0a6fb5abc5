' Builds cable catalogue entries and supplies two temperature-to-factor lookups for solar cables.
' Each load_ sub creates one or two definitions, each a Hashtable from string keys to strings,
' integers, booleans and arrays, and stores it in the caller's table under the integer key equal
' to that table's Count at the moment of insertion. Calls made in sequence on one table from 0
' therefore yield keys 0, 1, 2 and so on, so the order of calls decides each definition's key. The
' getCa functions share no state with the loaders and simply map a temperature to a stepped
' factor.
Partial Module load_cables_other

    ''' <summary>
    ''' Adds one single-core copper definition flagged as DC only; after the call cables.Count has
    ''' grown by exactly one.
    ''' </summary>
    Public Sub load_cable_6381B_BS_7211(ByRef cables As Collections.Hashtable)
        Dim cable_code As Collections.Hashtable = Nothing

        cable_code = New Collections.Hashtable
        ' The empty inner table is stored before its keys are filled. This works because Hashtable
        ' holds a reference, so the later Add calls are visible through cables. If cables already
        ' holds an integer key equal to its Count, for example keys 0 and 2 with Count 2, Add
        ' throws ArgumentException.
        cables.Add(cables.Count, cable_code)
        cable_code.Add("description", "6381B BS 7211 / BS/EN IEC 60502-1 LSZH DC Cable")
        cable_code.Add("description_en", "6381B BS 7211 / BS/EN IEC 60502-1 LSZH DC Cable")
        cable_code.Add("description_new", "6381B BS 7211 / BS/EN IEC 60502-1 LSZH DC Cable")
        cable_code.Add("description_new_en", "6381B BS 7211 / BS/EN IEC 60502-1 LSZH DC Cable")
        cable_code.Add("short_description", "DC6381B/S/Cu")
        cable_code.Add("element", "Cu")
        cable_code.Add("core", "S")
        ' max_temperature1 and max_temperature2 are equal here, as they are for the other XLPE
        ' entries. The PVC entries further down use two different values, 160 and 140.
        cable_code.Add("max_temperature1", 250)
        cable_code.Add("max_temperature2", 250)
        cable_code.Add("min_temperature", 20)
        cable_code.Add("normal_temperature", 90)
        ' Both k values are 143, the same as the other XLPE copper entries in this file. Every Add
        ' on cable_code throws if the key was already added, so each key may appear only once per
        ' definition.
        cable_code.Add("k1_PhaseFault", 143)
        cable_code.Add("k2_PhaseFault", 143)
        cable_code.Add("table", "6381B")
        cable_code.Add("table_A", "DC6381B_A")
        ' table_A, table_V and table_DC hold table names for this cable. The DC name is the V name
        ' with a _DC suffix, and that pattern holds for every entry in this file that has a
        ' table_DC key.
        cable_code.Add("table_V", "DC6381B_B")
        cable_code.Add("table_DC", "DC6381B_B_DC") 'Added for DC Capacity Tables
        cable_code.Add("code", "DC6381B/S/Cu")
        cable_code.Add("cpc_default", False)
        ' DC_only is set to True here and in the solar entry; no other entry in this file adds the
        ' key.
        cable_code.Add("DC_only", True)
        ' armour and armour_en always travel as a pair: the first holds the localized text and the
        ' second the English "No".
        cable_code.Add("armour", "Όχι")
        cable_code.Add("armour_en", "No")
        cable_code.Add("insulation", "XLPE")
        cable_code.Add("form_code", "O")
        ' categories is an Integer array stored by reference inside the definition, so anything
        ' that mutates it later changes the catalogue entry itself.
        cable_code.Add("categories", New Integer() {1, 4, 6})
        ' methods, methods_table and methods_table1ph are parallel arrays indexed together. Here
        ' each has 20 entries, so index 18 pairs T24_1 with "22/1/1" in both tables.
        cable_code.Add("methods", New String() {"A1_16", "A1_17", "A1_29", "A1_30", "A1_36", "A1_37", "K11_14", "K11_15", "K11_31", "K11_32", "K11_34", "K11_35", "K11_37", "K11_38", "K11_40", "K11_41", "M13_10", "M13_11", "T24_1", "T24_2"})
        ' Entries alternate between the x/1/1 and x/2/3 forms, with the first number shared by
        ' each pair. methods_table1ph below repeats the same first numbers but always ends in
        ' /1/1.
        cable_code.Add("methods_table", New String() {"1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "22/1/1", "22/2/3"})
        cable_code.Add("methods_table1ph", New String() {"1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "22/1/1", "22/1/1"})
    End Sub

    ''' <summary>
    ''' Returns a factor that falls in steps as the temperature rises: 1.0 up to 60, then 0.92,
    ''' 0.84, 0.75 and 0.58 for each further band of 10, and 0.41 above 100.
    ''' </summary>
    Public Function getCaForSolarCable(ByVal temp As Double) As Double
        Dim ca As Double

        ' Each upper bound is inclusive. A temperature of exactly 70 gives 0.92 and 70.01 gives
        ' 0.84. Any value at or below 60, including a negative one, gives 1.0.
        If temp <= 60 Then
            ca = 1.0
        ElseIf temp <= 70 Then
            ca = 0.92
        ElseIf temp <= 80 Then
            ca = 0.84
        ElseIf temp <= 90 Then
            ca = 0.75
        ElseIf temp <= 100 Then
            ca = 0.58
        Else
            ' Reached for any temperature above 100. It is also reached for NaN, because every
            ' comparison with NaN is False, so NaN yields 0.41.
            ca = 0.41
        End If

        ' The result is returned by assigning to the function name rather than through a Return
        ' statement.
        getCaForSolarCable = ca
    End Function

    ''' <summary>
    ''' Follows the same inclusive stepped scheme as getCaForSolarCable but uses only four bands.
    ''' For example, 75 gives 0.82 and anything above 80 gives 0.71, where getCaForSolarCable would
    ''' give 0.75 or less.
    ''' </summary>
    Public Function getCaForSolarPVUltraCable(ByVal temp As Double) As Double
        Dim ca As Double

        If temp <= 60 Then
            ca = 1.0
        ElseIf temp <= 70 Then
            ca = 0.91
        ElseIf temp <= 80 Then
            ca = 0.82
        Else
            ' This catch-all covers every temperature above 80 as well as NaN; there is no lower
            ' step for very high temperatures.
            ca = 0.71
        End If

        getCaForSolarPVUltraCable = ca
    End Function

    ''' <summary>
    ''' Adds one single-core copper solar definition flagged both DC_only and Solar; after the call
    ''' cables.Count has grown by one.
    ''' </summary>
    Public Sub load_cable_Solar_BSEN50618(ByRef cables As Collections.Hashtable)
        Dim cable_code As Collections.Hashtable = Nothing

        cable_code = New Collections.Hashtable
        ' Inserted before it is populated, like every other definition here, so the key is the
        ' Count taken before any keys are added.
        cables.Add(cables.Count, cable_code)
        cable_code.Add("description", "Solar Energy Cable BS EN 50618")
        cable_code.Add("description_en", "Solar Energy Cable BS EN 50618")
        cable_code.Add("description_new", "Solar Energy Cable BS EN 50618")
        cable_code.Add("description_new_en", "Solar Energy Cable BS EN 50618")
        cable_code.Add("short_description", "Solar/S/Cu")
        cable_code.Add("element", "Cu")
        cable_code.Add("core", "S")
        cable_code.Add("max_temperature1", 250)
        cable_code.Add("max_temperature2", 250)
        cable_code.Add("min_temperature", 20)
        cable_code.Add("normal_temperature", 90)
        cable_code.Add("k1_PhaseFault", 143)
        cable_code.Add("k2_PhaseFault", 143)
        cable_code.Add("table", "Solar")
        cable_code.Add("table_A", "SolarCleveland_A")
        cable_code.Add("table_V", "SolarCleveland_B")
        cable_code.Add("table_DC", "SolarCleveland_B_DC")
        cable_code.Add("code", "SolarCleveland/S/Cu")
        cable_code.Add("cpc_default", False)
        cable_code.Add("DC_only", True)
        cable_code.Add("armour", "Όχι")
        ' Solar is added only to this definition; the other entries carry no Solar key at all.
        cable_code.Add("Solar", True)
        cable_code.Add("armour_en", "No")
        cable_code.Add("insulation", "XLPE")
        cable_code.Add("form_code", "O")
        ' Unlike the 6381B entry, category 3 is included here, matching the C3, H8 and I9 methods
        ' listed below.
        cable_code.Add("categories", New Integer() {1, 3, 4, 6})
        ' This array has 33 entries, an odd count: T24_1 has no T24_2 partner. The index-parallel
        ' tables below must keep exactly 33 entries in the same order.
        cable_code.Add("methods", New String() {"A1_16", "A1_17", "A1_29", "A1_30", "A1_36", "A1_37", "C3_1", "C3_2", "C3_21", "C3_22", "H8_6", "H8_7", "H8_12", "H8_13", "H8_10", "H8_11", "H8_14", "H8_15", "I9_6", "I9_7", "K11_14", "K11_15", "K11_31", "K11_32", "K11_34", "K11_35", "K11_37", "K11_38", "K11_40", "K11_41", "M13_10", "M13_11", "T24_1"})
        ' The last element, "24/1/1", pairs with T24_1, and the K11 methods at indices 20 to 29
        ' map to table 11.
        cable_code.Add("methods_table", New String() {"1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "3/1/1", "3/2/3", "3/1/1", "3/2/3", "3/1/1", "3/2/3", "3/1/1", "3/2/3", "3/1/1", "3/2/3", "3/1/1", "3/2/3", "3/1/1", "3/2/3", "11/1/1", "11/2/3", "11/1/1", "11/2/3", "11/1/1", "11/2/3", "11/1/1", "11/2/3", "11/1/1", "11/2/3", "1/1/1", "1/2/3", "24/1/1"})
        ' Same first numbers as methods_table, with every /2/3 form replaced by /1/1.
        cable_code.Add("methods_table1ph", New String() {"1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1", "1/1/1", "1/1/1", "24/1/1"})
    End Sub

    ''' <summary>
    ''' Flexible N2XH class 5 Copper Cables
    ''' </summary>
    Public Sub load_cable_N2XHFlexible(ByRef cables As Collections.Hashtable)
        ' Adds one multicore copper definition. Its max_temperature values are 220 rather than
        ' 250, and it has no table_DC or DC_only key.
        Dim cable_code As Collections.Hashtable = Nothing

        cable_code = New Collections.Hashtable
        cables.Add(cables.Count, cable_code)
        ' Standard "EN" appears in this entry and in every entry after it, but not in the two
        ' definitions above.
        cable_code.Add("Standard", "EN")
        cable_code.Add("description", "Cleveland N2XH Class 5 LSZH LV Flexible - KEMA Approved")
        cable_code.Add("description_en", "Cleveland N2XH Class 5 LSZH LV Flexible - KEMA Approved")
        cable_code.Add("description_new", "Cleveland N2XH Class 5 LSZH LV Flexible - KEMA Approved")
        cable_code.Add("description_new_en", "Cleveland N2XH Class 5 LSZH LV Flexible - KEMA Approved")
        cable_code.Add("short_description", "N2XHFlexible/M/Cu")
        cable_code.Add("element", "Cu")
        cable_code.Add("core", "M")
        cable_code.Add("max_temperature1", 220)
        cable_code.Add("max_temperature2", 220)
        cable_code.Add("min_temperature", 20)
        cable_code.Add("normal_temperature", 90)
        cable_code.Add("k1_PhaseFault", 143)
        cable_code.Add("k2_PhaseFault", 143)
        cable_code.Add("table", "N2XH")
        cable_code.Add("table_A", "N2XHFlexible_A")
        cable_code.Add("table_V", "N2XHFlexible_B")
        cable_code.Add("code", "N2XHFlexible/M/Cu")
        cable_code.Add("cpc_default", False)
        cable_code.Add("armour", "Όχι")
        cable_code.Add("armour_en", "No")
        cable_code.Add("insulation", "XLPE")
        cable_code.Add("form_code", "O")
        ' Categories match the solar entry, but the methods list below adds T24_2, so all three
        ' parallel arrays have 34 entries.
        cable_code.Add("categories", New Integer() {1, 3, 4, 6})
        cable_code.Add("methods", New String() {"A1_16", "A1_17", "A1_29", "A1_30", "A1_36", "A1_37", "C3_1", "C3_2", "C3_21", "C3_22", "H8_6", "H8_7", "H8_12", "H8_13", "H8_10", "H8_11", "H8_14", "H8_15", "I9_6", "I9_7", "K11_14", "K11_15", "K11_31", "K11_32", "K11_34", "K11_35", "K11_37", "K11_38", "K11_40", "K11_41", "M13_10", "M13_11", "T24_1", "T24_2"})
        ' Here the K11 methods map to table 1 rather than 11, and T24_1 and T24_2 map to 24/1/1
        ' and 24/2/3.
        cable_code.Add("methods_table", New String() {"1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "3/1/1", "3/2/3", "3/1/1", "3/2/3", "3/1/1", "3/2/3", "3/1/1", "3/2/3", "3/1/1", "3/2/3", "3/1/1", "3/2/3", "3/1/1", "3/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "24/1/1", "24/2/3"})
        cable_code.Add("methods_table1ph", New String() {"1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "24/1/1", "24/1/1"})
    End Sub

    ''' <summary>
    ''' Single and Multicore RV-K PVC Cables
    ''' </summary>
    Public Sub load_cable_RV_K(ByRef cables As Collections.Hashtable)
        ' Adds two definitions, single core then multicore, so Count grows by two. The single-core
        ' entry takes the key Count and the multicore entry takes Count + 1.
        Dim cable_code As Collections.Hashtable = Nothing

        'Single core cable

        cable_code = New Collections.Hashtable
        ' The first of two insertions; the second reuses the local variable for a new table, while
        ' this one remains reachable through cables.
        cables.Add(cables.Count, cable_code)
        cable_code.Add("Standard", "EN")
        cable_code.Add("description", "RV-K Single core IEC 60502-1 XLPE PVC Cable")
        cable_code.Add("description_en", "RV-K Single core IEC 60502-1 XLPE PVC Cable")
        cable_code.Add("description_new", "RV-K Single core IEC 60502-1 XLPE PVC Cable")
        cable_code.Add("description_new_en", "RV-K Single core IEC 60502-1 XLPE PVC Cable")
        cable_code.Add("short_description", "RV-K/S/Cu")
        cable_code.Add("element", "Cu")
        cable_code.Add("core", "S")
        cable_code.Add("max_temperature1", 250)
        cable_code.Add("max_temperature2", 250)
        cable_code.Add("min_temperature", 20)
        cable_code.Add("normal_temperature", 90)
        cable_code.Add("k1_PhaseFault", 143)
        cable_code.Add("k2_PhaseFault", 143)
        ' table "IEC" is shared by both RV-K entries, which are told apart by core and by the 4E1
        ' and 4E2 table names.
        cable_code.Add("table", "IEC")
        cable_code.Add("code", "RV-K/S/Cu")
        cable_code.Add("cpc_default", False)
        cable_code.Add("armour", "Όχι")
        cable_code.Add("armour_en", "No")
        cable_code.Add("insulation", "XLPE")
        cable_code.Add("form_code", "O")
        cable_code.Add("table_A", "4E1A")
        cable_code.Add("table_V", "4E1B")
        cable_code.Add("table_DC", "4E1B_DC")
        ' code_tables is present only on this single-core entry. The multicore entry below uses
        ' the table_value_cable_code key with an analogous value instead.
        cable_code.Add("code_tables", "XLPE90NA/S/Cu")
        ' categories 1 to 7 make these the widest-category entries in the file.
        cable_code.Add("categories", New Integer() {1, 2, 3, 4, 5, 6, 7})
        ' Unlike the other entries in this file, neither RV-K definition adds methods_table or
        ' methods_table1ph, so only the methods list is stored for them.
        cable_code.Add("methods", New String() {"D4_3", "D4_4", "D4_5", "D4_6", "D4_7", "D4_8", "D4_9", "D4_10", "C3_3", "C3_4", "G7_6", "G7_7", "H8_6", "H8_7", "H8_12", "H8_13", "H8_10", "H8_11", "I9_6", "I9_7", "A1_11", "A1_12", "A1_13", "A1_36", "A1_37", "A1_38", "A1_29", "A1_30", "A1_31", "K11_31", "K11_11", "K11_12", "K11_13", "K11_32", "K11_33", "K11_34", "K11_35", "K11_36", "K11_37", "K11_38", "K11_39", "K11_40", "K11_41", "K11_42", "L12_6", "L12_7", "L12_8", "L12_9", "L12_10", "L12_41", "L12_42", "L12_43", "L12_44", "L12_45", "L12_46", "L12_47", "L12_48", "L12_49", "L12_50", "L12_51", "L12_52", "C3_7", "C3_8", "C3_9", "C3_10", "C3_11", "C3_12", "C3_13", "C3_14", "C3_15", "C3_16", "H8_14", "H8_15", "C3_17", "C3_18", "C3_19", "C3_20", "C3_21", "C3_22", "A1_32", "A1_33", "A1_34", "A1_35", "T24_23", "T24_24"})

        'Muticore Cables
        cable_code = New Collections.Hashtable
        ' The second insertion, keyed one above the single-core entry as long as no other thread
        ' or caller adds to cables in between.
        cables.Add(cables.Count, cable_code)
        cable_code.Add("Standard", "EN")
        cable_code.Add("description", "RV-K Muticore IEC 60502-1 XLPE PVC Cable")
        cable_code.Add("description_en", "RV-K Muticore IEC 60502-1 XLPE PVC Cable")
        cable_code.Add("description_new", "RV-K Muticore IEC 60502-1 XLPE PVC Cable")
        cable_code.Add("description_new_en", "RV-K Muticore IEC 60502-1 XLPE PVC Cable")
        cable_code.Add("short_description", "RV-K/M/Cu")
        cable_code.Add("element", "Cu")
        cable_code.Add("core", "M")
        cable_code.Add("max_temperature1", 250)
        cable_code.Add("max_temperature2", 250)
        cable_code.Add("min_temperature", 20)
        cable_code.Add("normal_temperature", 90)
        cable_code.Add("k1_PhaseFault", 143)
        cable_code.Add("k2_PhaseFault", 143)
        cable_code.Add("table", "IEC")
        cable_code.Add("code", "RV-K/M/Cu")
        cable_code.Add("cpc_default", False)
        cable_code.Add("armour", "Όχι")
        cable_code.Add("armour_en", "No")
        cable_code.Add("insulation", "XLPE")
        cable_code.Add("form_code", "O")
        cable_code.Add("table_A", "4E2A")
        cable_code.Add("table_V", "4E2B")
        cable_code.Add("table_DC", "4E2B_DC")
        cable_code.Add("categories", New Integer() {1, 2, 3, 4, 5, 6, 7})
        ' There are 58 method codes, with no parallel table arrays to keep aligned.
        cable_code.Add("methods", New String() {"A1_14", "A1_15", "A1_29", "A1_30", "A1_32", "A1_33", "A1_34", "A1_35", "E5_4", "E5_5", "A1_36", "A1_37", "C3_7", "C3_8", "C3_9", "C3_10", "C3_11", "C3_12", "C3_13", "C3_14", "C3_15", "C3_16", "C3_17", "C3_18", "C3_19", "C3_20", "C3_21", "C3_22", "F6_4", "F6_5", "D4_7", "D4_8", "D4_9", "D4_10", "G7_8", "G7_9", "H8_8", "H8_9", "H8_16", "H8_17", "H8_10", "H8_11", "I9_8", "I9_9", "K11_14", "K11_15", "K11_31", "K11_32", "K11_35", "K11_34", "K11_37", "K11_38", "K11_40", "K11_41", "M13_8", "M13_9", "T24_19", "T24_20"})
        ' Added last, after categories and methods. The position is irrelevant to a Hashtable,
        ' since key order carries no meaning.
        cable_code.Add("table_value_cable_code", "XLPE90NA/M/Cu")

    End Sub

    ''' <summary>
    ''' NAYY and YY Solid Aluminium Helukabel
    ''' </summary>
    Public Sub load_cable_NAYY(ByRef cables As Collections.Hashtable)
        ' Adds single-core and multicore aluminium PVC definitions, so Count grows by two. Apart
        ' from core, short_description, code and the _S_ or _M_ table names, the two entries hold
        ' identical values.
        Dim cable_code As Collections.Hashtable = Nothing

        'Single core cable

        cable_code = New Collections.Hashtable
        cables.Add(cables.Count, cable_code)
        cable_code.Add("Standard", "EN")
        cable_code.Add("description", "HELUKABEL NAYY-J PVC Single core Power Cable (VDE 0276-603)")
        cable_code.Add("description_en", "HELUKABEL NAYY-J PVC Single core Power Cable (VDE 0276-603)")
        cable_code.Add("description_new", "HELUKABEL NAYY-J PVC Single core Power Cable (VDE 0276-603)")
        cable_code.Add("description_new_en", "HELUKABEL NAYY-J PVC Single core Power Cable (VDE 0276-603)")
        cable_code.Add("short_description", "NAYY-J/S/Al")
        cable_code.Add("element", "Al")
        cable_code.Add("core", "S")
        ' max_temperature1 and max_temperature2 differ (160 and 140) for these PVC entries, as do
        ' the k values below (76 and 68). The NYY copper entries follow the same temperatures with
        ' k values of 115 and 103.
        cable_code.Add("max_temperature1", 160)
        cable_code.Add("max_temperature2", 140)
        cable_code.Add("min_temperature", 20)
        cable_code.Add("normal_temperature", 70)
        cable_code.Add("k1_PhaseFault", 76)
        cable_code.Add("k2_PhaseFault", 68)
        cable_code.Add("table", "NAYY")
        cable_code.Add("table_A", "NAYY_S_A")
        cable_code.Add("table_V", "NAYY_S_B")
        cable_code.Add("table_DC", "NAYY_S_B_DC")
        cable_code.Add("code", "NAYY-J/S/Al")
        cable_code.Add("cpc_default", False)
        cable_code.Add("armour", "Όχι")
        cable_code.Add("armour_en", "No")
        cable_code.Add("insulation", "PVC")
        cable_code.Add("form_code", "O")
        ' hide_soil_factor is a display string and not a number; it is added to the NAYY, NYY and
        ' N2XH-J entries only.
        cable_code.Add("hide_soil_factor", "Loading factor: 0.7, Soil thermal resistivity: 1 K.m/W")
        ' Categories are listed as {6, 4}, not sorted, in the NAYY, NYY and N2XH-J entries alike.
        cable_code.Add("categories", New Integer() {6, 4})
        ' Four methods with parallel four-element tables: M13 maps to table 1 and S23 maps to
        ' table 22.
        cable_code.Add("methods", New String() {"M13_10", "M13_11", "S23_15", "S23_16"})
        cable_code.Add("methods_table", New String() {"1/1/1", "1/2/3", "22/1/1", "22/2/3"})
        cable_code.Add("methods_table1ph", New String() {"1/1/1", "1/1/1", "22/1/1", "22/1/1"})

        'Muticore Cables
        cable_code = New Collections.Hashtable
        ' The multicore entry mirrors the single-core entry above key for key.
        cables.Add(cables.Count, cable_code)
        cable_code.Add("Standard", "EN")
        cable_code.Add("description", "HELUKABEL NAYY-J PVC Multicore Power Cable (VDE 0276-603)")
        cable_code.Add("description_en", "HELUKABEL NAYY-J PVC Multicore Power Cable (VDE 0276-603)")
        cable_code.Add("description_new", "HELUKABEL NAYY-J PVC Multicore Power Cable (VDE 0276-603)")
        cable_code.Add("description_new_en", "HELUKABEL NAYY-J PVC Multicore Power Cable (VDE 0276-603)")
        cable_code.Add("short_description", "NAYY-J/M/Al")
        cable_code.Add("element", "Al")
        cable_code.Add("core", "M")
        cable_code.Add("max_temperature1", 160)
        cable_code.Add("max_temperature2", 140)
        cable_code.Add("min_temperature", 20)
        cable_code.Add("normal_temperature", 70)
        cable_code.Add("k1_PhaseFault", 76)
        cable_code.Add("k2_PhaseFault", 68)
        cable_code.Add("table", "NAYY")
        cable_code.Add("table_A", "NAYY_M_A")
        cable_code.Add("table_V", "NAYY_M_B")
        cable_code.Add("table_DC", "NAYY_M_B_DC")
        cable_code.Add("code", "NAYY-J/M/Al")
        cable_code.Add("cpc_default", False)
        cable_code.Add("armour", "Όχι")
        cable_code.Add("armour_en", "No")
        cable_code.Add("insulation", "PVC")
        cable_code.Add("form_code", "O")
        cable_code.Add("hide_soil_factor", "Loading factor: 0.7, Soil thermal resistivity: 1 K.m/W")
        cable_code.Add("categories", New Integer() {6, 4})
        cable_code.Add("methods", New String() {"M13_10", "M13_11", "S23_15", "S23_16"})
        cable_code.Add("methods_table", New String() {"1/1/1", "1/2/3", "22/1/1", "22/2/3"})
        cable_code.Add("methods_table1ph", New String() {"1/1/1", "1/1/1", "22/1/1", "22/1/1"})

    End Sub

    ''' <summary>
    ''' NYY and YY Solid Helukabel NYY
    ''' </summary>
    Public Sub load_cable_NYY(ByRef cables As Collections.Hashtable)
        ' Adds single-core and multicore copper PVC definitions, so Count grows by two. Their
        ' layout matches the NAYY entries apart from element, k values, table names and form_code.
        Dim cable_code As Collections.Hashtable = Nothing

        'Single core cable

        cable_code = New Collections.Hashtable
        cables.Add(cables.Count, cable_code)
        cable_code.Add("Standard", "EN")
        cable_code.Add("description", "HELUKABEL NYY-J PVC Single core Power Cable (VDE 0276-603)")
        cable_code.Add("description_en", "HELUKABEL NYY-J PVC Single core Power Cable (VDE 0276-603)")
        cable_code.Add("description_new", "HELUKABEL NYY-J PVC Single core Power Cable (VDE 0276-603)")
        cable_code.Add("description_new_en", "HELUKABEL NYY-J PVC Single core Power Cable (VDE 0276-603)")
        ' Here short_description ("NYY-J/S(VDE)") differs from code ("NYY-J/S/Cu"), whereas most
        ' other entries use the same string for both.
        cable_code.Add("short_description", "NYY-J/S(VDE)")
        cable_code.Add("element", "Cu")
        cable_code.Add("core", "S")
        cable_code.Add("max_temperature1", 160)
        cable_code.Add("max_temperature2", 140)
        cable_code.Add("min_temperature", 20)
        cable_code.Add("normal_temperature", 70)
        cable_code.Add("k1_PhaseFault", 115)
        cable_code.Add("k2_PhaseFault", 103)
        cable_code.Add("table", "NYY(VDE)")
        cable_code.Add("table_A", "NYY_S_A")
        cable_code.Add("table_V", "NYY_S_B")
        cable_code.Add("table_DC", "NYY_S_B_DC")
        cable_code.Add("code", "NYY-J/S/Cu")
        cable_code.Add("cpc_default", False)
        cable_code.Add("armour", "Όχι")
        cable_code.Add("armour_en", "No")
        cable_code.Add("insulation", "PVC")
        ' form_code is "A" only in the two NYY entries; every other entry in this file uses "O".
        cable_code.Add("form_code", "A")
        cable_code.Add("hide_soil_factor", "Loading factor: 0.7, Soil thermal resistivity: 1 K.m/W")
        cable_code.Add("categories", New Integer() {6, 4})
        cable_code.Add("methods", New String() {"M13_10", "M13_11", "S23_15", "S23_16"})
        cable_code.Add("methods_table", New String() {"1/1/1", "1/2/3", "22/1/1", "22/2/3"})
        cable_code.Add("methods_table1ph", New String() {"1/1/1", "1/1/1", "22/1/1", "22/1/1"})

        'Muticore Cables
        cable_code = New Collections.Hashtable
        cables.Add(cables.Count, cable_code)
        cable_code.Add("Standard", "EN")
        cable_code.Add("description", "HELUKABEL NYY-J PVC Multicore Power Cable (VDE 0276-603)")
        cable_code.Add("description_en", "HELUKABEL NYY-J PVC Multicore Power Cable (VDE 0276-603)")
        cable_code.Add("description_new", "HELUKABEL NYY-J PVC Multicore Power Cable (VDE 0276-603)")
        cable_code.Add("description_new_en", "HELUKABEL NYY-J PVC Multicore Power Cable (VDE 0276-603)")
        cable_code.Add("short_description", "NYY-J/M(VDE)")
        cable_code.Add("element", "Cu")
        cable_code.Add("core", "M")
        cable_code.Add("max_temperature1", 160)
        cable_code.Add("max_temperature2", 140)
        cable_code.Add("min_temperature", 20)
        cable_code.Add("normal_temperature", 70)
        cable_code.Add("k1_PhaseFault", 115)
        cable_code.Add("k2_PhaseFault", 103)
        cable_code.Add("table", "NYY(VDE)")
        cable_code.Add("table_A", "NYY_M_A")
        cable_code.Add("table_V", "NYY_M_B")
        cable_code.Add("table_DC", "NYY_M_B_DC")
        cable_code.Add("code", "NYY-J/M/Cu")
        cable_code.Add("cpc_default", False)
        cable_code.Add("armour", "Όχι")
        cable_code.Add("armour_en", "No")
        cable_code.Add("insulation", "PVC")
        cable_code.Add("form_code", "A")
        cable_code.Add("hide_soil_factor", "Loading factor: 0.7, Soil thermal resistivity: 1 K.m/W")
        cable_code.Add("categories", New Integer() {6, 4})
        cable_code.Add("methods", New String() {"M13_10", "M13_11", "S23_15", "S23_16"})
        cable_code.Add("methods_table", New String() {"1/1/1", "1/2/3", "22/1/1", "22/2/3"})
        cable_code.Add("methods_table1ph", New String() {"1/1/1", "1/1/1", "22/1/1", "22/1/1"})

    End Sub

    ''' <summary>
    ''' N2XH-J Cu cables
    ''' </summary>
    Public Sub load_cable_VDE_N2XH_J(ByRef cables As Collections.Hashtable)
        ' Adds a single multicore copper XLPE definition, so Count grows by one. It is the only
        ' entry carrying the reducedneutral and CaVDEGround flags.
        Dim cable_code As Collections.Hashtable = Nothing

        'Muticore cables
        cable_code = New Collections.Hashtable
        cables.Add(cables.Count, cable_code)
        cable_code.Add("Standard", "EN")
        cable_code.Add("description", "EUPEN N2XH-J Multicore Power Cable (VDE 0276-604/ VDE 0276-627)")
        cable_code.Add("description_en", "EUPEN N2XH-J Multicore Power Cable (VDE 0276-604/ VDE 0276-627)")
        cable_code.Add("description_new", "EUPEN N2XH-J Multicore Power Cable (VDE 0276-604/ VDE 0276-627)")
        cable_code.Add("description_new_en", "EUPEN N2XH-J Multicore Power Cable (VDE 0276-604/ VDE 0276-627)")
        cable_code.Add("short_description", "N2XH-J/M/(VDE)")
        cable_code.Add("element", "Cu")
        cable_code.Add("core", "M")
        cable_code.Add("max_temperature1", 250)
        cable_code.Add("max_temperature2", 250)
        cable_code.Add("min_temperature", 20)
        cable_code.Add("normal_temperature", 90)
        cable_code.Add("k1_PhaseFault", 143)
        cable_code.Add("k2_PhaseFault", 143)
        cable_code.Add("table", "N2XH-VDE")
        cable_code.Add("table_A", "N2XH-J-VDE_M_A")
        cable_code.Add("table_V", "N2XH-J-VDE_M_B")
        cable_code.Add("table_DC", "N2XH-J-VDE_M_B_DC") 'Added for DC Capacity Tables
        cable_code.Add("code", "N2XH-J-VDE/M/Cu")
        cable_code.Add("cpc_default", False)
        cable_code.Add("armour", "Όχι")
        cable_code.Add("armour_en", "No")
        cable_code.Add("insulation", "XLPE")
        cable_code.Add("form_code", "O")
        cable_code.Add("hide_soil_factor", "Loading factor: 0.7, Soil thermal resistivity: 1 K.m/W")
        ' reducedneutral and CaVDEGround are both True here and appear nowhere else in this file.
        cable_code.Add("reducedneutral", True)
        cable_code.Add("CaVDEGround", True)
        cable_code.Add("categories", New Integer() {6, 4})
        ' There are 14 methods: ten K11 codes, M13_10 and M13_11, then S23_15 and S23_16. The
        ' parallel tables below must stay at 14 entries in the same order.
        cable_code.Add("methods", New String() {"K11_14", "K11_15", "K11_31", "K11_32", "K11_34", "K11_35", "K11_37", "K11_38", "K11_40", "K11_41", "M13_10", "M13_11", "S23_15", "S23_16"})
        ' The S23 methods map to table 23 here, whereas the NAYY and NYY entries send the same S23
        ' codes to table 22.
        cable_code.Add("methods_table", New String() {"1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "23/1/1", "23/2/3"})
        cable_code.Add("methods_table1ph", New String() {"1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "23/1/1", "23/1/1"})
    End Sub

End Module
