' Builds cable type records and adds them to a shared catalogue. Each routine creates one or two
' Hashtable records and stores each under the integer key cables.Count, so records get consecutive
' keys in the order they are added. Every record holds descriptions, conductor element and core
' type, temperature limits with paired fault k values, table names, a name/core/element code and
' an array of category numbers. All but the BS6004 records built with ElectricalCalc off also get
' an array of installation method codes. The only state the routines share is the cables
' collection and that flag, so call order only decides which key each record gets.
Partial Module load_cables_other

    ''' <summary>
    ''' Adds one multicore copper record. cables is untyped here, so Count and Add are resolved at
    ''' run time, and any collection passed in must offer both and accept an integer key.
    ''' </summary>
    Friend Sub AEI_FIRETEC_ENHANCED(ByRef cables)
        Dim cable As Hashtable = Nothing

        ' The record is stored before it is filled. A Hashtable is a reference type, so the Add
        ' calls that follow still change the record held in cables.
        cable = New Hashtable
        ' The new key is the current count: if cables holds keys 0, 1 and 2, this record gets key
        ' 3. If keys are not contiguous, for example 0 and 2 after a removal, Count is 2 and the
        ' key clashes with an existing entry.
        cables.Add(cables.Count, cable)

        ' All four description keys hold the same text here. Each key can be added only once per
        ' record, because Hashtable.Add throws on a repeated key.
        cable.Add("description", "AEI FIRETEC ENHANCED BS7629-1")
        cable.Add("description_en", "AEI FIRETEC ENHANCED BS7629-1")
        cable.Add("description_new", "AEI FIRETEC ENHANCED BS7629-1")
        cable.Add("description_new_en", "AEI FIRETEC ENHANCED BS7629-1")

        cable.Add("short_description", "AEI FIRETEC ENHANCED")
        cable.Add("element", "Cu")
        cable.Add("core", "M")
        ' Equal limits of 250 go with the equal k values of 143 below. The 70-degree records in
        ' this module pair limits of 160/140 with 115/103 instead.
        cable.Add("max_temperature1", 250)
        cable.Add("max_temperature2", 250)
        cable.Add("min_temperature", 20)
        cable.Add("normal_temperature", 90)
        cable.Add("k1_PhaseFault", 143)
        cable.Add("k2_PhaseFault", 143) 'Σφάλμα Αγωγού με τη Γη
        cable.Add("table", "4D2")
        cable.Add("table_A", "4D2A")
        cable.Add("table_V", "4D2B")
        cable.Add("table_DC", "4D2B_DC")
        ' code joins the cable name with the core and element fields as name/core/element, here M
        ' and Cu. Keep it in step if either field changes.
        cable.Add("code", "AEI_FIRETEC_ENHANCED/M/Cu")
        cable.Add("cpc_default", False)
        cable.Add("armour", "Όχι")
        cable.Add("armour_en", "No")
        ' FP, ItLimitsMin and ItLimitsMax are set only on the two BS7629 records in this module.
        ' Other records lack these keys, so looking them up in a Hashtable returns Nothing.
        cable.Add("FP", True)
        cable.Add("insulation", "XLPE")
        cable.Add("form_code", "O")
        cable.Add("ItLimitsMin", 1.5)
        cable.Add("ItLimitsMax", 4.0)
        ' This names another cable code, PVC70/M/Cu, in the same name/core/element form, rather
        ' than this record's own code.
        cable.Add("table_value_cable_code", "PVC70/M/Cu")
        ' Category 4 is left out here but is included in load_cable_FR_BS7629. The methods below
        ' also lack the H8_16/17, H8_10/11, T24 and S23 codes that routine adds.
        cable.Add("categories", New Integer() {1, 2, 3, 5, 6, 7})
        cable.Add("methods",
                      New String() {
                          "A1_9", "A1_10", "A1_29", "A1_30", "A1_32", "A1_33", "A1_34", "A1_35", "A1_36", "A1_37",
                          "E5_1", "E5_2",
            "C3_7", "C3_8", "C3_9", "C3_10", "C3_11", "C3_12", "C3_13", "C3_14", "C3_15", "C3_16", "C3_17", "C3_18", "C3_19", "C3_20", "C3_21", "C3_22",
                          "F6_2", "F6_3",
             "D4_7", "D4_8", "D4_9", "D4_10",
                          "G7_3", "G7_4",
                          "H8_3", "H8_4",
                          "I9_3", "I9_4",
                          "K11_8", "K11_9", "K11_31", "K11_32", "K11_35", "K11_34", "K11_37", "K11_38", "K11_40", "K11_41",
                          "M13_3", "M13_4"
                      })
    End Sub


    ''' <summary>
    ''' Adds one multicore copper record. It differs from the ENHANCED one in its 70-degree normal
    ''' temperature, 160/140 limits, 115/103 k values, the extra category 4 and a longer method
    ''' list.
    ''' </summary>
    Friend Sub load_cable_FR_BS7629(ByRef cables)
        Dim cable As Hashtable = Nothing

        cable = New Hashtable
        cables.Add(cables.Count, cable)

        cable.Add("description", "Fire Resistant Cable BS7629-1")
        cable.Add("description_en", "Fire Resistant Cable BS7629-1")
        cable.Add("description_new", "Fire Resistant Cable BS7629-1")
        cable.Add("description_new_en", "Fire Resistant Cable BS7629-1")

        cable.Add("short_description", "FR BS7629-1")
        cable.Add("element", "Cu")
        cable.Add("core", "M")
        cable.Add("max_temperature1", 160)
        cable.Add("max_temperature2", 140)
        cable.Add("min_temperature", 20)
        cable.Add("normal_temperature", 70)
        ' Here k2 is lower than k1, 103 against 115, in step with the second limit of 140 against
        ' the first of 160.
        cable.Add("k1_PhaseFault", 115)
        cable.Add("k2_PhaseFault", 103) 'Σφάλμα Αγωγού με τη Γη
        cable.Add("table", "4D2")
        cable.Add("table_A", "4D2A")
        cable.Add("table_V", "4D2B")
        cable.Add("table_DC", "4D2B_DC")
        cable.Add("code", "FR-BS7629-1/M/Cu")
        cable.Add("cpc_default", False)
        cable.Add("armour", "Όχι")
        cable.Add("armour_en", "No")
        cable.Add("FP", True)
        cable.Add("insulation", "XLPE")
        cable.Add("ItLimitsMin", 1.5)
        cable.Add("ItLimitsMax", 4.0)
        cable.Add("form_code", "O")
        cable.Add("table_value_cable_code", "PVC70/M/Cu")
        cable.Add("categories", New Integer() {1, 2, 3, 4, 5, 6, 7})
        cable.Add("methods",
                      New String() {
                          "A1_9", "A1_10", "A1_29", "A1_30", "A1_32", "A1_33", "A1_34", "A1_35", "A1_36", "A1_37",
                          "E5_1", "E5_2",
            "C3_7", "C3_8", "C3_9", "C3_10", "C3_11", "C3_12", "C3_13", "C3_14", "C3_15", "C3_16", "C3_17", "C3_18", "C3_19", "C3_20", "C3_21", "C3_22",
                          "F6_2", "F6_3",
             "D4_7", "D4_8", "D4_9", "D4_10",
                          "G7_3", "G7_4",
                          "H8_3", "H8_4",
                          "H8_16", "H8_17",
                          "H8_10", "H8_11",
                          "I9_3", "I9_4",
                          "K11_8", "K11_9", "K11_31", "K11_32", "K11_35", "K11_34", "K11_37", "K11_38", "K11_40", "K11_41",
                          "M13_3", "M13_4",
                          "T24_21", "T24_22",
                          "S23_17", "S23_18"
                      })
    End Sub

    ''' <summary>
    ''' Adds two single-core PVC records, 6381Y then 6181Y, which match in every field except the
    ''' descriptions, short_description and code. They get consecutive keys, for example 4 and 5 if
    ''' cables already held four records.
    ''' </summary>
    Friend Sub _6381Y_6181Y_BS6004_PVC_CABLE_DOUBLE_INSULATED(ByRef cables)
        Dim cable As Hashtable = Nothing

        cable = New Hashtable
        cables.Add(cables.Count, cable)

        cable.Add("description", "6381Y / BS 6004 PVC Cable")
        cable.Add("description_en", "6381Y / BS 6004 PVC Cable")
        cable.Add("description_new", "6381Y / BS 6004 PVC Cable")
        cable.Add("description_new_en", "6381Y / BS 6004 PVC Cable")

        cable.Add("short_description", "6381Y/S/Cu")
        cable.Add("element", "Cu")
        cable.Add("core", "S")
        cable.Add("max_temperature1", 160)
        cable.Add("max_temperature2", 140)
        cable.Add("min_temperature", 20)
        cable.Add("normal_temperature", 70)
        cable.Add("k1_PhaseFault", 115)
        cable.Add("k2_PhaseFault", 103) 'Σφάλμα Αγωγού με τη Γη
        ' The 4D1 table names use the same suffixes as the 4D2 ones: A for table_A, B for table_V
        ' and B_DC for table_DC.
        cable.Add("table", "4D1")
        cable.Add("table_A", "4D1A")
        cable.Add("table_V", "4D1B")
        cable.Add("table_DC", "4D1B_DC")
        cable.Add("code", "6381Y/S/Cu")
        cable.Add("cpc_default", False)
        cable.Add("armour", "Όχι")
        cable.Add("armour_en", "No")
        cable.Add("insulation", "PVC")
        cable.Add("form_code", "A")

        ' The flag chooses the category set. When it is on, categories 5 and 7 join {1, 2, 3, 6,
        ' 8}, giving seven entries.
        If ElectricalOMCommon.Electrical2OMeditionFunctions.ElectricalCalc Then
            cable.Add("categories", New Integer() {1, 2, 3, 5, 6, 7, 8})
        Else
            cable.Add("categories", New Integer() {1, 2, 3, 6, 8})
        End If

        ' When the flag is off no methods key is added, so looking up methods on this record
        ' yields Nothing rather than an empty array.
        If ElectricalOMCommon.Electrical2OMeditionFunctions.ElectricalCalc Then
            cable.Add("methods",
                          New String() {
                              "D4_1", "D4_2", "D4_5", "D4_6", "D4_7", "D4_8", "D4_9", "D4_10",
                              "C3_1", "C3_2",
                              "G7_1", "G7_2",
                              "H8_1", "H8_2",
                              "H8_12", "H8_13",
                              "H8_10", "H8_11",
                              "I9_1", "I9_2",
                              "A1_1", "A1_2", "A1_3", "A1_36", "A1_37", "A1_38", "A1_29", "A1_30", "A1_31",
                              "K11_31", "K11_1", "K11_2", "K11_3", "K11_32", "K11_33", "K11_34", "K11_35", "K11_36", "K11_37", "K11_38", "K11_39", "K11_40", "K11_41", "K11_42",
                              "L12_1", "L12_2", "L12_3", "L12_4", "L12_5", "L12_29", "L12_30", "L12_31", "L12_32", "L12_33", "L12_34", "L12_35", "L12_36", "L12_37", "L12_38", "L12_39", "L12_40",
                              "C3_7", "C3_8", "C3_9", "C3_10", "C3_11", "C3_12", "C3_13", "C3_14", "C3_15", "C3_16",
                              "H8_14", "H8_15",
                              "C3_17", "C3_18", "C3_19", "C3_20", "C3_21", "C3_22",
                              "A1_32", "A1_33", "A1_34", "A1_35",
                              "L117_1", "L117_2", "L117_3", "L117_4",
                              "L118_1", "L118_2", "L118_3",
                              "L119_1", "L119_2", "L119_3",
                              "L120_1", "L120_2", "L120_3", "L120_4", "L120_5"
                          })
        End If

        ' Pointing the local variable at a new Hashtable leaves the 6381Y record untouched in
        ' cables, because only the local reference changes.
        cable = New Hashtable
        cables.Add(cables.Count, cable)


        cable.Add("description", "6181Y / BS 6004 PVC Cable")
        cable.Add("description_en", "6181Y / BS 6004 PVC Cable")
        cable.Add("description_new", "6181Y / BS 6004 PVC Cable")
        cable.Add("description_new_en", "6181Y / BS 6004 PVC Cable")


        cable.Add("short_description", "6181Y/S/Cu")
        cable.Add("element", "Cu")
        cable.Add("core", "S")
        cable.Add("max_temperature1", 160)
        cable.Add("max_temperature2", 140)
        cable.Add("min_temperature", 20)
        cable.Add("normal_temperature", 70)
        cable.Add("k1_PhaseFault", 115)
        cable.Add("k2_PhaseFault", 103) 'Σφάλμα Αγωγού με τη Γη
        cable.Add("table", "4D1")
        cable.Add("table_A", "4D1A")
        cable.Add("table_V", "4D1B")
        cable.Add("table_DC", "4D1B_DC")
        cable.Add("code", "6181Y/S/Cu")
        cable.Add("cpc_default", False)
        cable.Add("armour", "Όχι")
        cable.Add("armour_en", "No")
        cable.Add("insulation", "PVC")
        cable.Add("form_code", "A")


        ' Same flag-driven choice as for the 6381Y record, giving seven categories when on and
        ' five when off.
        If ElectricalOMCommon.Electrical2OMeditionFunctions.ElectricalCalc Then
            cable.Add("categories", New Integer() {1, 2, 3, 5, 6, 7, 8})
        Else
            cable.Add("categories", New Integer() {1, 2, 3, 6, 8})
        End If

        ' Repeats the 6381Y method list entry for entry. Each record builds its own array, so
        ' editing one list does not change the other.
        If ElectricalOMCommon.Electrical2OMeditionFunctions.ElectricalCalc Then
            cable.Add("methods",
                          New String() {
                              "D4_1", "D4_2", "D4_5", "D4_6", "D4_7", "D4_8", "D4_9", "D4_10",
                              "C3_1", "C3_2",
                              "G7_1", "G7_2",
                              "H8_1", "H8_2",
                              "H8_12", "H8_13",
                              "H8_10", "H8_11",
                              "I9_1", "I9_2",
                              "A1_1", "A1_2", "A1_3", "A1_36", "A1_37", "A1_38", "A1_29", "A1_30", "A1_31",
                              "K11_31", "K11_1", "K11_2", "K11_3", "K11_32", "K11_33", "K11_34", "K11_35", "K11_36", "K11_37", "K11_38", "K11_39", "K11_40", "K11_41", "K11_42",
                              "L12_1", "L12_2", "L12_3", "L12_4", "L12_5", "L12_29", "L12_30", "L12_31", "L12_32", "L12_33", "L12_34", "L12_35", "L12_36", "L12_37", "L12_38", "L12_39", "L12_40",
                              "C3_7", "C3_8", "C3_9", "C3_10", "C3_11", "C3_12", "C3_13", "C3_14", "C3_15", "C3_16",
                              "H8_14", "H8_15",
                              "C3_17", "C3_18", "C3_19", "C3_20", "C3_21", "C3_22",
                              "A1_32", "A1_33", "A1_34", "A1_35",
                              "L117_1", "L117_2", "L117_3", "L117_4",
                              "L118_1", "L118_2", "L118_3",
                              "L119_1", "L119_2", "L119_3",
                              "L120_1", "L120_2", "L120_3", "L120_4", "L120_5"
                          })
        End If
    End Sub


    ''' <summary>
    ''' Adds a single-core and then a multicore tri-rated flexible copper record. Unlike the other
    ''' routines here, cables is typed as Hashtable, so Add is bound at compile time and throws
    ''' ArgumentException if the key cables.Count already exists.
    ''' </summary>
    Friend Sub Tri_rated_BS6231_Cable(ByRef cables As Hashtable)

        Dim cable As Hashtable = Nothing

        cable = New Hashtable
        cables.Add(cables.Count, cable)

        cable.Add("description", "Tri-rated Single Core 90°C BS 6231, BS EN 50525-2-31 Flexible Cable")
        cable.Add("description_en", "Tri-rated Single Core 90°C BS 6231, BS EN 50525-2-31 Flexible Cable")
        cable.Add("description_new", "Tri-rated Single Core 90°C BS 6231, BS EN 50525-2-31 Flexible Cable")
        cable.Add("description_new_en", "Tri-rated Single Core 90°C BS 6231, BS EN 50525-2-31 Flexible Cable")

        cable.Add("short_description", "Tri-rated/S/Cu")
        cable.Add("element", "Cu")
        cable.Add("core", "S")
        cable.Add("max_temperature1", 250)
        cable.Add("max_temperature2", 250)
        cable.Add("min_temperature", 20)
        cable.Add("normal_temperature", 90)
        cable.Add("k1_PhaseFault", 143)
        cable.Add("k2_PhaseFault", 143) 'Σφάλμα Αγωγού με τη Γη
        cable.Add("table", "BS6231")
        ' The -S_ infix marks the single-core table names. The multicore record uses -M_ under the
        ' same BS6231 table.
        cable.Add("table_A", "BS6231-S_A")
        cable.Add("table_V", "BS6231-S_B")
        cable.Add("table_DC", "BS6231-S_B_DC")
        cable.Add("code", "Tri-rated-BS6231/S/Cu")
        ' flexible_cable and the peak-rating note appear only on the two tri-rated records in this
        ' module. The note is stored as display text, not as a number.
        cable.Add("flexible_cable", True)
        cable.Add("tri-rated-peak-45", "Note: Listing peak current ratings at a nominal ambient air temperature of 45°C. Please consider specific manufacturer instructions for the enclosed installation methods")
        cable.Add("cpc_default", False)
        cable.Add("armour", "Όχι")
        cable.Add("armour_en", "No")
        cable.Add("insulation", "XLPE")
        cable.Add("form_code", "O")

        ' Only categories 1, 3 and 6, the smallest set in this module.
        cable.Add("categories", New Integer() {1, 3, 6})

        cable.Add("methods",
                      New String() {
                          "A1_16", "A1_17", "A1_29", "A1_30", "A1_31", "A1_36", "A1_37",
                          "C3_21", "C3_22",
                          "H8_6", "H8_7",
                          "H8_12", "H8_13",
                          "H8_10", "H8_11",
                          "H8_14", "H8_15",
                          "I9_6", "I9_7",
                          "K11_14", "K11_15", "K11_3", "K11_31", "K11_32", "K11_33", "K11_34", "K11_35", "K11_36", "K11_37", "K11_38", "K11_40", "K11_41",
                          "M13_10", "M13_11"
                      })

        ' Holds one entry per methods entry in the same order, 34 in each array, so A1_16 lines up
        ' with 1/1/1 and A1_17 with 1/2/3. Adding or removing a method needs a matching entry at
        ' the same position here and in methods_table1ph to keep the three lengths equal.
        cable.Add("methods_table",
                      New String() {
                          "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/2/3", "1/1/1", "1/2/3",
                          "1/1/1", "1/2/3",
                          "1/1/1", "1/2/3",
                          "1/1/1", "1/2/3",
                          "1/1/1", "1/2/3",
                          "1/1/1", "1/2/3",
                          "1/1/1", "1/2/3",
                          "1/1/1", "1/2/3", "1/2/3", "1/1/1", "1/2/3", "1/2/3", "1/1/1", "1/2/3", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3",
                          "1/1/1", "1/2/3"
                      })

        ' The single-phase table holds 1/1/1 at every one of its 34 positions, so it does not vary
        ' by method.
        cable.Add("methods_table1ph",
                      New String() {
                          "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1",
                          "1/1/1", "1/1/1",
                          "1/1/1", "1/1/1",
                          "1/1/1", "1/1/1",
                          "1/1/1", "1/1/1",
                          "1/1/1", "1/1/1",
                          "1/1/1", "1/1/1",
                          "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1",
                          "1/1/1", "1/1/1"
                      })

        ' The multicore record follows directly, so its key is one higher than the single-core
        ' record's key.
        cable = New Hashtable
        cables.Add(cables.Count, cable)

        cable.Add("description", "Tri-rated Multicore 90°C BS 6231, BS EN 50525-2-31 Flexible Cable")
        cable.Add("description_en", "Tri-rated Multicore 90°C BS 6231, BS EN 50525-2-31 Flexible Cable")
        cable.Add("description_new", "Tri-rated Multicore 90°C BS 6231, BS EN 50525-2-31 Flexible Cable")
        cable.Add("description_new_en", "Tri-rated Multicore 90°C BS 6231, BS EN 50525-2-31 Flexible Cable")

        cable.Add("short_description", "Tri-rated/M/Cu")
        cable.Add("element", "Cu")
        cable.Add("core", "M")
        cable.Add("max_temperature1", 250)
        cable.Add("max_temperature2", 250)
        cable.Add("min_temperature", 20)
        cable.Add("normal_temperature", 90)
        cable.Add("k1_PhaseFault", 143)
        cable.Add("k2_PhaseFault", 143) 'Σφάλμα Αγωγού με τη Γη
        cable.Add("table", "BS6231")
        cable.Add("table_A", "BS6231-M_A")
        cable.Add("table_V", "BS6231-M_B")
        cable.Add("table_DC", "BS6231-M_B_DC")
        cable.Add("code", "Tri-rated-BS6231/M/Cu")
        cable.Add("flexible_cable", True)
        cable.Add("tri-rated-peak-45", "Note: Listing peak current ratings at a nominal ambient air temperature of 45°C. Please consider specific manufacturer instructions for the enclosed installation methods")
        cable.Add("cpc_default", False)
        cable.Add("armour", "Όχι")
        cable.Add("armour_en", "No")
        cable.Add("insulation", "XLPE")
        cable.Add("form_code", "O")

        cable.Add("categories", New Integer() {1, 3, 6})

        ' 28 codes, fewer than the single-core list: A1_31, K11_3, K11_33 and K11_36 are left out,
        ' and the H8 and I9 codes differ (H8_8/9, H8_16/17, I9_8/9 here).
        cable.Add("methods",
                      New String() {
                          "A1_16", "A1_17", "A1_29", "A1_30",
                          "A1_36", "A1_37",
                          "C3_21", "C3_22",
                          "H8_8", "H8_9",
                          "H8_16", "H8_17",
                          "H8_10", "H8_11",
                          "I9_8", "I9_9",
                          "K11_14", "K11_15",
                          "K11_31", "K11_32",
                          "K11_34", "K11_35",
                          "K11_37", "K11_38",
                          "K11_40", "K11_41",
                          "M13_10", "M13_11"
                      })


        ' 28 entries to match the methods array. Each method pair gets 1/1/1 for its first code
        ' and 1/2/3 for its second.
        cable.Add("methods_table",
                      New String() {
                          "1/1/1", "1/2/3",
                          "1/1/1", "1/2/3",
                          "1/1/1", "1/2/3",
                          "1/1/1", "1/2/3",
                          "1/1/1", "1/2/3",
                          "1/1/1", "1/2/3",
                          "1/1/1", "1/2/3",
                          "1/1/1", "1/2/3",
                          "1/1/1", "1/2/3",
                          "1/1/1", "1/2/3",
                          "1/1/1", "1/2/3",
                          "1/1/1", "1/2/3",
                          "1/1/1", "1/2/3",
                          "1/1/1", "1/2/3"
                      })

        ' All 28 single-phase entries are 1/1/1, as in the single-core record, and the length must
        ' still track methods.
        cable.Add("methods_table1ph",
                      New String() {
                          "1/1/1", "1/1/1",
                          "1/1/1", "1/1/1",
                          "1/1/1", "1/1/1",
                          "1/1/1", "1/1/1",
                          "1/1/1", "1/1/1",
                          "1/1/1", "1/1/1",
                          "1/1/1", "1/1/1",
                          "1/1/1", "1/1/1",
                          "1/1/1", "1/1/1",
                          "1/1/1", "1/1/1",
                          "1/1/1", "1/1/1",
                          "1/1/1", "1/1/1",
                          "1/1/1", "1/1/1",
                          "1/1/1", "1/1/1"
                      })

    End Sub

End Module
