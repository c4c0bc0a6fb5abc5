' Fills a caller-supplied Hashtable with cable-type records, one nested Hashtable per cable, for
' Draka HULTFLEX Cca, Draka HULT Cca, Draka Railsure, General Cavi H07ZZ-F, heavy-duty H07ZZ-F and
' SUBCAB cables. Each Sub appends its entries under the integer key cables.Count, so the order in
' which the Subs are called sets the keys every entry receives. Records are keyed by string;
' values are mixed boxed types (strings, Integers, Doubles, Booleans, Integer() and String()
' arrays), and readers must cast them. Entries do not all carry the same keys, and a Hashtable
' lookup of an absent key returns Nothing, so readers must handle missing fields.
Partial Module load_cables_other

    ''' <summary>
    ''' Appends two records to cables, single-core first and then multicore. If cables already held
    ''' keys 0 to 9, the single-core entry gets key 10 and the multicore entry gets key 11.
    ''' </summary>
    Public Sub load_cable_Draka_HULTFLEX_Cca(ByRef cables As Hashtable)


        ' One variable is reused for both records; reassigning it with New Hashtable does not
        ' affect the record already stored, because cables keeps its own reference to that record.
        Dim cable As Hashtable = Nothing

        '   Draka HULTFLEX Cca/S/Cu
        cable = New Hashtable
        ' The record is stored before its fields are filled. This works because Hashtable holds a
        ' reference, so the later Adds are visible through cables. The key cables.Count only stays
        ' unique while the existing keys run 0 to Count-1; if a caller left a gap, Add throws
        ' ArgumentException on the colliding key.
        cables.Add(cables.Count, cable)
        cable.Add("Standard", "EN")
        cable.Add("description", "Draka HULTFLEX Cca-s1d1a1 Single core Halogen free")
        cable.Add("description_en", "Draka HULTFLEX Cca-s1d1a1 Single core Halogen free")
        cable.Add("description_new", "Draka HULTFLEX Cca-s1d1a1 Single core Halogen free")
        cable.Add("description_new_en", "Draka HULTFLEX Cca-s1d1a1 Single core Halogen free")
        cable.Add("short_description", "HULTFLEX Cca")
        cable.Add("element", "Cu")
        cable.Add("core", "S")
        ' These temperatures and the phase-fault values of 143 are the same in all four Draka
        ' records in this file. They are stored as boxed Integers, so a reader that casts them to
        ' Double must convert rather than unbox directly.
        cable.Add("max_temperature1", 250)
        cable.Add("max_temperature2", 250)
        cable.Add("min_temperature", 20)
        cable.Add("normal_temperature", 90)
        cable.Add("k1_PhaseFault", 143)
        cable.Add("k2_PhaseFault", 143)
        cable.Add("table", "Draka")
        cable.Add("table_A", "4E1A")
        cable.Add("table_V", "4E1B")
        cable.Add("table_DC", "4E1B_DC")
        cable.Add("code", "HULTFLEXCca/S/Cu")
        ' Only the single-core records in this file store their table-lookup code under
        ' code_tables. The multicore ones use table_value_cable_code instead, so a reader must
        ' check the key that matches the record's core value.
        cable.Add("code_tables", "XLPE90NA/S/Cu")
        cable.Add("cpc_default", False)
        cable.Add("armour", "Όχι")
        cable.Add("armour_en", "No")
        cable.Add("insulation", "XLPE")
        cable.Add("form_code", "O")
        cable.Add("hide_fr_lsf", True)


        ' These limits are boxed Integers here, but the HULT and Railsure records store
        ' ItLimitsMin as the Double 1.5. Code that reads them should convert with CDbl or Convert
        ' rather than cast to one fixed type.
        cable.Add("ItLimitsMin", 16)
        cable.Add("ItLimitsMax", 500)
        cable.Add("FP", True)


        ' categories is stored as an Integer() and methods as a String(). Both come back as Object
        ' from the Hashtable and need a cast before indexing. Every method code appears once in
        ' this list.
        cable.Add("categories", {1, 2, 3, 5, 6, 7, 8})
        cable.Add("methods", {"D4_3", "D4_4", "D4_5", "D4_6", "D4_7", "D4_8", "D4_9", "D4_10",
                                    "C3_3", "C3_4",
                                    "G7_6", "G7_7",
                                    "H8_6", "H8_7", "H8_12", "H8_13", "H8_10", "H8_11",
                                    "I9_6", "I9_7",
                                    "A1_11", "A1_12", "A1_13", "A1_36", "A1_37", "A1_38",
                                    "A1_29", "A1_30", "A1_31",
                                    "K11_31", "K11_11", "K11_12", "K11_13",
                                    "K11_32", "K11_33", "K11_34", "K11_35", "K11_36", "K11_37", "K11_38", "K11_39", "K11_40", "K11_41", "K11_42",
                                    "L12_6", "L12_7", "L12_8", "L12_9", "L12_10", "L12_41", "L12_42", "L12_43", "L12_44", "L12_45", "L12_46", "L12_47", "L12_48", "L12_49", "L12_50", "L12_51", "L12_52",
                                    "C3_7", "C3_8", "C3_9", "C3_10", "C3_11", "C3_12", "C3_13", "C3_14", "C3_15", "C3_16",
                                    "H8_14", "H8_15",
                                    "C3_17", "C3_18", "C3_19", "C3_20", "C3_21", "C3_22",
                                    "A1_32", "A1_33", "A1_34", "A1_35",
                                    "V22_3", "V22_4",
                                    "L117_5", "L117_6", "L117_7", "L117_8",
                                    "L118_4", "L118_5", "L118_3", "L119_4", "L119_5", "L119_3", "L120_6", "L120_7", "L120_8", "L120_9", "L120_5"})

        'Draka HULTFLEX Cca/M/Cu
        cable = New Hashtable
        ' This is the second Add in this Sub, so its key is one higher than the single-core
        ' record's key. With keys 0 to 9 already present, it gets 11.
        cables.Add(cables.Count, cable)
        cable.Add("Standard", "EN")
        cable.Add("description", "Draka HULTFLEX Cca-s1d1a1 Multicore Halogen free")
        cable.Add("description_en", "Draka HULTFLEX Cca-s1d1a1 Multicore Halogen free")
        cable.Add("description_new", "Draka HULTFLEX Cca-s1d1a1 Multicore Halogen free")
        cable.Add("description_new_en", "Draka HULTFLEX Cca-s1d1a1 Multicore Halogen free")
        cable.Add("short_description", "HULTFLEXCca/M/Cu")
        cable.Add("element", "Cu")
        cable.Add("core", "M")
        cable.Add("max_temperature1", 250)
        cable.Add("max_temperature2", 250)
        cable.Add("min_temperature", 20)
        cable.Add("normal_temperature", 90)
        cable.Add("k1_PhaseFault", 143)
        cable.Add("k2_PhaseFault", 143)
        cable.Add("table", "Draka")
        cable.Add("table_A", "4E2A")
        cable.Add("table_V", "4E2B")
        cable.Add("table_DC", "4E2B_DC")
        cable.Add("code", "HULTFLEXCca/M/Cu")
        cable.Add("armour", "Όχι")
        cable.Add("armour_en", "No")
        ' s_limit is set only on this record in the file. Any other entry returns Nothing for it.
        cable.Add("s_limit", 240)

        cable.Add("ItLimitsMin", 16)
        cable.Add("ItLimitsMax", 240)
        cable.Add("insulation", "XLPE")
        cable.Add("hide_fr_lsf", True)
        cable.Add("FP", True)
        cable.Add("form_code", "O")
        cable.Add("categories", {1, 2, 3, 5, 6, 7})
        cable.Add("methods", {"A1_14", "A1_15",
                                    "A1_29", "A1_30",
                                    "A1_32", "A1_33", "A1_34", "A1_35",
                                    "E5_4", "E5_5",
                                    "A1_36", "A1_37",
                                    "C3_7", "C3_8", "C3_9", "C3_10", "C3_11", "C3_12", "C3_13", "C3_14", "C3_15", "C3_16",
                                    "C3_17", "C3_18", "C3_19", "C3_20", "C3_21", "C3_22",
                                    "F6_4", "F6_5",
                                    "D4_7", "D4_8", "D4_9", "D4_10",
                                    "G7_8", "G7_9",
                                    "H8_8", "H8_9", "H8_16", "H8_17", "H8_10", "H8_11",
                                    "I9_8", "I9_9",
                                    "K11_14", "K11_15",
                                    "K11_31", "K11_32", "K11_35", "K11_34", "K11_37", "K11_38", "K11_40", "K11_41",
                                    "M13_8", "M13_9"})

        ' This is added after methods, but the order of Adds inside a record does not matter to a
        ' Hashtable. Only the key name must be new: adding table_value_cable_code a second time to
        ' the same record would throw.
        cable.Add("table_value_cable_code", "XLPE90NA/M/Cu")

    End Sub

    ''' <summary>
    ''' Appends the single-core and multicore HULT Cca records. Their tables, temperatures and
    ''' method lists are identical to the HULTFLEX ones; they differ in descriptions, codes and the
    ''' ItLimits range.
    ''' </summary>
    Public Sub load_cable_Draka_HULT_Cca(ByRef cables As Hashtable)


        Dim cable As Hashtable = Nothing

        '   Draka HULT Cca/S/Cu
        cable = New Hashtable
        cables.Add(cables.Count, cable)
        cable.Add("Standard", "EN")
        cable.Add("description", "Draka HULT Cca-s1d1a1 YMz1K Single core Halogen free")
        cable.Add("description_en", "Draka HULT Cca-s1d1a1 YMz1K Single core Halogen free")
        cable.Add("description_new", "Draka HULT Cca-s1d1a1 YMz1K Single core Halogen free")
        cable.Add("description_new_en", "Draka HULT Cca-s1d1a1 YMz1K Single core Halogen free")
        cable.Add("short_description", "DrakaHULTCca/S/Cu")
        cable.Add("element", "Cu")
        cable.Add("core", "S")
        cable.Add("max_temperature1", 250)
        cable.Add("max_temperature2", 250)
        cable.Add("min_temperature", 20)
        cable.Add("normal_temperature", 90)
        cable.Add("k1_PhaseFault", 143)
        cable.Add("k2_PhaseFault", 143)
        cable.Add("table", "Draka")
        cable.Add("table_A", "4E1A")
        cable.Add("table_V", "4E1B")
        cable.Add("table_DC", "4E1B_DC")
        cable.Add("code", "HULTCca/S/Cu")
        cable.Add("code_tables", "XLPE90NA/S/Cu")
        cable.Add("cpc_default", False)
        cable.Add("armour", "Όχι")
        cable.Add("armour_en", "No")
        cable.Add("insulation", "XLPE")
        cable.Add("form_code", "O")
        cable.Add("hide_fr_lsf", True)

        ' 1.5 is a Double literal, so this ItLimitsMin is boxed as Double, while the HULTFLEX
        ' records hold the Integer 16.
        cable.Add("ItLimitsMin", 1.5)
        cable.Add("ItLimitsMax", 630)
        cable.Add("FP", True)

        cable.Add("categories", {1, 2, 3, 5, 6, 7, 8})
        cable.Add("methods", {"D4_3", "D4_4", "D4_5", "D4_6", "D4_7", "D4_8", "D4_9", "D4_10",
                                    "C3_3", "C3_4",
                                    "G7_6", "G7_7",
                                    "H8_6", "H8_7", "H8_12", "H8_13", "H8_10", "H8_11",
                                    "I9_6", "I9_7",
                                    "A1_11", "A1_12", "A1_13", "A1_36", "A1_37", "A1_38",
                                    "A1_29", "A1_30", "A1_31",
                                    "K11_31", "K11_11", "K11_12", "K11_13",
                                    "K11_32", "K11_33", "K11_34", "K11_35", "K11_36", "K11_37", "K11_38", "K11_39", "K11_40", "K11_41", "K11_42",
                                    "L12_6", "L12_7", "L12_8", "L12_9", "L12_10", "L12_41", "L12_42", "L12_43", "L12_44", "L12_45", "L12_46", "L12_47", "L12_48", "L12_49", "L12_50", "L12_51", "L12_52",
                                    "C3_7", "C3_8", "C3_9", "C3_10", "C3_11", "C3_12", "C3_13", "C3_14", "C3_15", "C3_16",
                                    "H8_14", "H8_15",
                                    "C3_17", "C3_18", "C3_19", "C3_20", "C3_21", "C3_22",
                                    "A1_32", "A1_33", "A1_34", "A1_35",
                                    "V22_3", "V22_4",
                                    "L117_5", "L117_6", "L117_7", "L117_8",
                                    "L118_4", "L118_5", "L118_3", "L119_4", "L119_5", "L119_3", "L120_6", "L120_7", "L120_8", "L120_9", "L120_5"})

        'Draka HULT Cca/M/Cu
        cable = New Hashtable
        cables.Add(cables.Count, cable)
        cable.Add("Standard", "EN")
        cable.Add("description", "Draka HULT Cca-s1d1a1 YMz1K Multicore Halogen free")
        cable.Add("description_en", "Draka HULT Cca-s1d1a1 YMz1K Multicore Halogen free")
        cable.Add("description_new", "Draka HULT Cca-s1d1a1 YMz1K Multicore Halogen free")
        cable.Add("description_new_en", "Draka HULT Cca-s1d1a1 YMz1K Multicore Halogen free")
        cable.Add("short_description", "DrakaHULTCca/M/Cu")
        cable.Add("element", "Cu")
        cable.Add("core", "M")
        cable.Add("max_temperature1", 250)
        cable.Add("max_temperature2", 250)
        cable.Add("min_temperature", 20)
        cable.Add("normal_temperature", 90)
        cable.Add("k1_PhaseFault", 143)
        cable.Add("k2_PhaseFault", 143)
        cable.Add("table", "Draka")
        cable.Add("table_A", "4E2A")
        cable.Add("table_V", "4E2B")
        cable.Add("table_DC", "4E2B_DC")
        cable.Add("code", "HULTCca/M/Cu")
        cable.Add("armour", "Όχι")
        cable.Add("armour_en", "No")

        cable.Add("ItLimitsMin", 1.5)
        ' The multicore limit of 25 is far below the single-core 630. Any range check driven by
        ' ItLimitsMax narrows much more for this record.
        cable.Add("ItLimitsMax", 25)
        cable.Add("insulation", "XLPE")
        cable.Add("hide_fr_lsf", True)
        cable.Add("FP", True)
        cable.Add("form_code", "O")
        cable.Add("categories", {1, 2, 3, 5, 6, 7})
        cable.Add("methods", {"A1_14", "A1_15",
                                    "A1_29", "A1_30",
                                    "A1_32", "A1_33", "A1_34", "A1_35",
                                    "E5_4", "E5_5",
                                    "A1_36", "A1_37",
                                    "C3_7", "C3_8", "C3_9", "C3_10", "C3_11", "C3_12", "C3_13", "C3_14", "C3_15", "C3_16",
                                    "C3_17", "C3_18", "C3_19", "C3_20", "C3_21", "C3_22",
                                    "F6_4", "F6_5",
                                    "D4_7", "D4_8", "D4_9", "D4_10",
                                    "G7_8", "G7_9",
                                    "H8_8", "H8_9", "H8_16", "H8_17", "H8_10", "H8_11",
                                    "I9_8", "I9_9",
                                    "K11_14", "K11_15",
                                    "K11_31", "K11_32", "K11_35", "K11_34", "K11_37", "K11_38", "K11_40", "K11_41",
                                    "M13_8", "M13_9"})

        cable.Add("table_value_cable_code", "XLPE90NA/M/Cu")

    End Sub

    ''' <summary>
    ''' Appends exactly one record, single-core only. Calling this Sub advances cables.Count by one.
    ''' </summary>
    Public Sub load_cable_Draka_Railsure(ByRef cables As Hashtable)


        Dim cable As Hashtable = Nothing

        ' Draka Railsure
        cable = New Hashtable
        ' Unlike the HULT records, this one has no Standard, FP or hide_fr_lsf keys. Reads of them
        ' yield Nothing rather than a value.
        cables.Add(cables.Count, cable)

        cable.Add("description", "Draka Railsure Single Core Zero Halogen, Low Smoke")
        cable.Add("description_en", "Draka Railsure Single Core Zero Halogen, Low Smoke")
        cable.Add("description_new", "Draka Railsure Single Core Zero Halogen, Low Smoke")
        cable.Add("description_new_en", "Draka Railsure Single Core Zero Halogen, Low Smoke")
        cable.Add("short_description", "Draka Railsure")
        cable.Add("element", "Cu")
        cable.Add("core", "S")
        cable.Add("max_temperature1", 250)
        cable.Add("max_temperature2", 250)
        cable.Add("min_temperature", 20)
        cable.Add("normal_temperature", 90)
        cable.Add("k1_PhaseFault", 143)
        cable.Add("k2_PhaseFault", 143)
        cable.Add("table", "Draka")
        cable.Add("table_A", "4E1A")
        cable.Add("table_V", "4E1B")
        cable.Add("table_DC", "4E1B_DC")
        ' Run70 is added only to this record in the file, with the Integer 0.
        cable.Add("Run70", 0)

        cable.Add("code", "DrakaRailsure/S/Cu")
        cable.Add("code_tables", "XLPE90NA/S/Cu")
        cable.Add("cpc_default", False)
        cable.Add("armour", "Όχι")
        cable.Add("armour_en", "No")
        cable.Add("insulation", "XLPE")
        cable.Add("form_code", "O")
        cable.Add("ItLimitsMin", 1.5)
        cable.Add("ItLimitsMax", 630)
        ' categories here includes 4, which the two HULT single-core records leave out. The
        ' methods list is the same as theirs.
        cable.Add("categories", {1, 2, 3, 4, 5, 6, 7, 8})
        cable.Add("methods", {"D4_3", "D4_4", "D4_5", "D4_6", "D4_7", "D4_8", "D4_9", "D4_10",
                                    "C3_3", "C3_4",
                                    "G7_6", "G7_7",
                                    "H8_6", "H8_7", "H8_12", "H8_13", "H8_10", "H8_11",
                                    "I9_6", "I9_7",
                                    "A1_11", "A1_12", "A1_13", "A1_36", "A1_37", "A1_38",
                                    "A1_29", "A1_30", "A1_31",
                                    "K11_31", "K11_11", "K11_12", "K11_13",
                                    "K11_32", "K11_33", "K11_34", "K11_35", "K11_36", "K11_37", "K11_38", "K11_39", "K11_40", "K11_41", "K11_42",
                                    "L12_6", "L12_7", "L12_8", "L12_9", "L12_10", "L12_41", "L12_42", "L12_43", "L12_44", "L12_45", "L12_46", "L12_47", "L12_48", "L12_49", "L12_50", "L12_51", "L12_52",
                                    "C3_7", "C3_8", "C3_9", "C3_10", "C3_11", "C3_12", "C3_13", "C3_14", "C3_15", "C3_16",
                                    "H8_14", "H8_15",
                                    "C3_17", "C3_18", "C3_19", "C3_20", "C3_21", "C3_22",
                                    "A1_32", "A1_33", "A1_34", "A1_35",
                                    "V22_3", "V22_4",
                                    "L117_5", "L117_6", "L117_7", "L117_8",
                                    "L118_4", "L118_5", "L118_3", "L119_4", "L119_5", "L119_3", "L120_6", "L120_7", "L120_8", "L120_9", "L120_5"})

    End Sub

    ''' <summary>
    ''' Appends the General Cavi single-core and multicore records. Each carries methods plus two
    ''' lists, methods_table and methods_table1ph, that pair with methods one-for-one by position.
    ''' When editing, keep all three arrays the same length and in the same order.
    ''' </summary>
    Friend Sub load_cables_General_Cavi_H07ZZ_F(ByRef cables As Hashtable)

        Dim cable As Hashtable = Nothing

        cable = New Hashtable
        cables.Add(cables.Count, cable)
        cable.Add("Standard", "EN")
        cable.Add("description", "General cavi single-core H07ZZ-F Flexible (Fixed Installation)")
        cable.Add("description_en", "General cavi single-core H07ZZ-F Flexible (Fixed Installation)")
        cable.Add("description_new", "General cavi single-core H07ZZ-F Flexible (Fixed Installation)")
        cable.Add("description_new_en", "General cavi single-core H07ZZ-F Flexible (Fixed Installation)")
        cable.Add("short_description", "H07ZZ-F/S/Cu")
        cable.Add("element", "Cu")
        cable.Add("core", "S")
        cable.Add("max_temperature1", 250)
        cable.Add("max_temperature2", 250)
        cable.Add("min_temperature", 20)
        cable.Add("normal_temperature", 90)
        ' The phase-fault values here are 134, not the 143 used by the Draka records above.
        cable.Add("k1_PhaseFault", 134)
        cable.Add("k2_PhaseFault", 134)
        cable.Add("table", "GCH07")
        cable.Add("table_A", "GCH07ZZ_S_A")
        cable.Add("table_V", "GCH07ZZ_S_B")
        cable.Add("table_DC", "GCH07ZZ_S_B_DC")
        cable.Add("code", "General_Cavi_H07ZZ-F/S/Cu")
        ' flexible_cable is set True here and on both H07ZZ-F records. The Draka and SUBCAB
        ' records lack the key, so a lookup returns Nothing for them.
        cable.Add("flexible_cable", True)
        cable.Add("cpc_default", False)
        cable.Add("armour", "Όχι")
        cable.Add("armour_en", "No")
        cable.Add("insulation", "XLPE")
        cable.Add("form_code", "O")
        ' Only category 6 is listed, and every method code in this record starts with K11.
        cable.Add("categories", {6})
        ' There are 14 codes: K11_1, K11_2 and K11_3, then K11_31 through K11_41 (11 codes).
        cable.Add("methods", {"K11_1", "K11_2", "K11_3",
                        "K11_31", "K11_32", "K11_33", "K11_34", "K11_35", "K11_36", "K11_37", "K11_38", "K11_39", "K11_40", "K11_41"})

        ' There are 14 entries, matched position by position to methods. K11_1 pairs with "1/1/1",
        ' and K11_2 and K11_3 each pair with "1/2/3". Inserting a method without a matching entry
        ' here would shift every later pairing.
        cable.Add("methods_table", {"1/1/1", "1/2/3", "1/2/3",
                                    "1/1/1", "1/2/3", "1/2/3", "1/1/1", "1/2/3", "1/2/3", "1/1/1", "1/2/3", "1/2/3", "1/1/1", "1/2/3"})

        ' This list also has 14 entries, all "1/1/1", in step with methods.
        cable.Add("methods_table1ph", {"1/1/1", "1/1/1", "1/1/1",
                                        "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1"})

        'General_Cavi_H07ZZ-F/M/Cu 
        cable = New Hashtable
        cables.Add(cables.Count, cable)
        cable.Add("Standard", "EN")
        cable.Add("description", "General cavi multicore H07ZZ-F Flexible (Fixed Installation)")
        cable.Add("description_en", "General cavi multicore H07ZZ-F Flexible (Fixed Installation)")
        cable.Add("description_new", "General cavi multicore H07ZZ-F Flexible (Fixed Installation)")
        cable.Add("description_new_en", "General cavi multicore H07ZZ-F Flexible (Fixed Installation)")
        cable.Add("short_description", "H07ZZ-F/M/Cu")
        cable.Add("element", "Cu")
        cable.Add("core", "M")
        cable.Add("max_temperature1", 250)
        cable.Add("max_temperature2", 250)
        cable.Add("min_temperature", 20)
        cable.Add("normal_temperature", 90)
        cable.Add("k1_PhaseFault", 134)
        cable.Add("k2_PhaseFault", 134)
        cable.Add("table", "GCH07")
        cable.Add("table_A", "GCH07ZZ_M_A")
        cable.Add("table_V", "GCH07ZZ_M_B")
        cable.Add("table_DC", "GCH07ZZ_M_B_DC")
        cable.Add("code", "General_Cavi_H07ZZ-F/M/Cu")
        cable.Add("flexible_cable", True)

        cable.Add("cpc_default", False)
        cable.Add("armour", "Όχι")
        cable.Add("armour_en", "No")
        cable.Add("insulation", "XLPE")
        cable.Add("form_code", "O")
        cable.Add("categories", {6})
        ' There are 10 codes: K11_14 and K11_15, plus eight of K11_31 to K11_41. The two following
        ' lists each hold 10 entries to match.
        cable.Add("methods", {"K11_14", "K11_15",
                              "K11_31", "K11_32", "K11_34", "K11_35", "K11_37", "K11_38", "K11_40", "K11_41"})
        ' The pattern alternates, so each odd-numbered position (K11_14, K11_31 and so on) gets
        ' "1/1/1" and the next one gets "1/2/3".
        cable.Add("methods_table", {"1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3"})
        cable.Add("methods_table1ph", {"1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1"})

    End Sub

    ''' <summary>
    ''' Appends the single-core and multicore heavy-duty H07ZZ-F records. Neither sets Standard, and
    ''' both add flag keys (show_LSZH, force_flexible_ratings_3Ph/1Ph, h07_ground) that the other
    ''' Subs in this file never set.
    ''' </summary>
    Friend Sub load_cables_H07ZZ_F(ByRef cables As Hashtable)

        Dim cable As Hashtable = Nothing


        cable = New Hashtable
        cables.Add(cables.Count, cable)

        cable.Add("description", "H07 Heavy Duty Single-core EPR Flexible Cable (Fixed Installation)")
        cable.Add("description_en", "H07 Heavy Duty Single-core EPR Flexible Cable (Fixed Installation)")
        cable.Add("description_new", "H07 Heavy Duty Single-core EPR Flexible Cable (Fixed Installation)")
        cable.Add("description_new_en", "H07 Heavy Duty Single-core EPR Flexible Cable (Fixed Installation)")
        cable.Add("short_description", "H07HeavyDuty/S/Cu")
        cable.Add("element", "Cu")
        cable.Add("core", "S")
        cable.Add("max_temperature1", 250)
        cable.Add("max_temperature2", 250)
        cable.Add("min_temperature", 20)
        cable.Add("normal_temperature", 90)
        cable.Add("k1_PhaseFault", 134)
        cable.Add("k2_PhaseFault", 134)
        ' The code here is H07ZZ-F/S/Cu, distinct from General_Cavi_H07ZZ-F/S/Cu, so the two
        ' families stay apart if records are matched by code.
        cable.Add("code", "H07ZZ-F/S/Cu")
        cable.Add("flexible_cable", True)
        cable.Add("cpc_default", False)
        cable.Add("armour", "Όχι")
        cable.Add("armour_en", "No")
        cable.Add("insulation", "XLPE")
        cable.Add("form_code", "O")
        cable.Add("show_LSZH", True)
        ' table is "4E1.Flex", but table_A, table_V and table_DC reuse the same names as the Draka
        ' single-core records.
        cable.Add("table", "4E1.Flex")
        cable.Add("table_A", "4E1A")
        cable.Add("table_V", "4E1B")
        cable.Add("table_DC", "4E1B_DC")
        cable.Add("code_tables", "XLPE90NA/S/Cu")
        cable.Add("categories", {1, 2, 3, 4, 5, 6, 7})
        cable.Add("methods", {"D4_3", "D4_4", "D4_5", "D4_6", "D4_7", "D4_8", "D4_9", "D4_10",
                                "C3_3", "C3_4",
                                "G7_6", "G7_7",
                                "H8_6", "H8_7", "H8_12", "H8_13", "H8_10", "H8_11",
                                "I9_6", "I9_7",
                                "A1_11", "A1_12", "A1_13", "A1_36", "A1_37", "A1_38",
                                "A1_29", "A1_30", "A1_31",
                                "K11_31", "K11_11", "K11_12", "K11_13",
                                "K11_32", "K11_33", "K11_34", "K11_35", "K11_36", "K11_37", "K11_38", "K11_39", "K11_40", "K11_41", "K11_42",
                                "L12_6", "L12_7", "L12_8", "L12_9", "L12_10", "L12_41", "L12_42", "L12_43", "L12_44", "L12_45", "L12_46", "L12_47", "L12_48", "L12_49", "L12_50", "L12_51", "L12_52",
                                "C3_7", "C3_8", "C3_9", "C3_10", "C3_11", "C3_12", "C3_13", "C3_14", "C3_15", "C3_16",
                                "H8_14", "H8_15",
                                "C3_17", "C3_18", "C3_19", "C3_20", "C3_21", "C3_22",
                                "A1_32", "A1_33", "A1_34", "A1_35",
                                "V22_3", "V22_4",
                                "T24_23", "T24_24"})
        ' Both force flags are set True on both records of this Sub and appear nowhere else in the
        ' file.
        cable.Add("force_flexible_ratings_3Ph", True)
        cable.Add("force_flexible_ratings_1Ph", True)
        ' h07_ground is set here after methods, and on the multicore record before categories. Its
        ' position among the Adds has no effect.
        cable.Add("h07_ground", True)

        'H07ZZ-F/M/Cu
        cable = New Hashtable
        cables.Add(cables.Count, cable)
        cable.Add("description", "H07 Heavy Duty Multicore EPR Flexible Cable (Fixed Installation)")
        cable.Add("description_en", "H07 Heavy Duty Multicore EPR Flexible Cable (Fixed Installation)")
        cable.Add("description_new", "H07 Heavy Duty Multicore EPR Flexible Cable (Fixed Installation)")
        cable.Add("description_new_en", "H07 Heavy Duty Multicore EPR Flexible Cable (Fixed Installation)")
        cable.Add("short_description", "H07HeavyDuty/M/Cu")
        cable.Add("element", "Cu")
        cable.Add("core", "M")
        cable.Add("max_temperature1", 250)
        cable.Add("max_temperature2", 250)
        cable.Add("min_temperature", 20)
        cable.Add("normal_temperature", 90)
        cable.Add("k1_PhaseFault", 134)
        cable.Add("k2_PhaseFault", 134)
        ' The multicore record uses "4E2.Flex" with the 4E2 table names, mirroring the single-core
        ' 4E1 pairing.
        cable.Add("table", "4E2.Flex")
        cable.Add("table_A", "4E2A")
        cable.Add("table_V", "4E2B")
        cable.Add("table_DC", "4E2B_DC")
        cable.Add("code", "H07ZZ-F/M/Cu")
        cable.Add("flexible_cable", True)
        cable.Add("cpc_default", False)
        cable.Add("armour", "Όχι")
        cable.Add("armour_en", "No")
        cable.Add("insulation", "XLPE")
        cable.Add("form_code", "O")
        cable.Add("show_LSZH", True)
        cable.Add("h07_ground", True)

        cable.Add("categories", {1, 2, 3, 4, 5, 6, 7})
        ' This list matches the HULT multicore methods and adds four codes at the end: V22_5,
        ' V22_6, T24_19 and T24_20.
        cable.Add("methods", {"A1_14", "A1_15",
                                    "A1_29", "A1_30",
                                    "A1_32", "A1_33", "A1_34", "A1_35",
                                    "E5_4", "E5_5",
                                    "A1_36", "A1_37",
                                    "C3_7", "C3_8", "C3_9", "C3_10", "C3_11", "C3_12", "C3_13", "C3_14", "C3_15", "C3_16",
                                    "C3_17", "C3_18", "C3_19", "C3_20", "C3_21", "C3_22",
                                    "F6_4", "F6_5",
                                    "D4_7", "D4_8", "D4_9", "D4_10",
                                    "G7_8", "G7_9",
                                    "H8_8", "H8_9", "H8_16", "H8_17", "H8_10", "H8_11",
                                    "I9_8", "I9_9",
                                    "K11_14", "K11_15",
                                    "K11_31", "K11_32", "K11_35", "K11_34", "K11_37", "K11_38", "K11_40", "K11_41",
                                    "M13_8", "M13_9",
                                    "V22_5", "V22_6", "T24_19", "T24_20"})
        ' As with the Draka multicore records, the lookup code sits under table_value_cable_code,
        ' not code_tables.
        cable.Add("table_value_cable_code", "XLPE90NA/M/Cu")
        cable.Add("force_flexible_ratings_3Ph", True)
        cable.Add("force_flexible_ratings_1Ph", True)

    End Sub

    ''' <summary>
    ''' Appends a single multicore SUBCAB record. It sets table_A and table_V but no table_DC key,
    ''' so a DC table lookup on it yields Nothing.
    ''' </summary>
    Friend Sub load_cables_SUBCAB(ByRef cables As Hashtable)

        Dim cable As Hashtable = Nothing

        cable = New Hashtable
        cables.Add(cables.Count, cable)
        cable.Add("Standard", "EN")
        cable.Add("description", "SUBCAB Multicore Silicon Cable")
        cable.Add("description_en", "SUBCAB Multicore Silicon Cable")
        cable.Add("description_new", "SUBCAB Multicore Silicon Cable")
        cable.Add("description_new_en", "SUBCAB Multicore Silicon Cable")
        cable.Add("short_description", "SUBCABSilicon/M/Cu")
        cable.Add("element", "Cu")
        cable.Add("core", "M")
        cable.Add("max_temperature1", 250)
        cable.Add("max_temperature2", 250)
        cable.Add("min_temperature", 20)
        cable.Add("normal_temperature", 90)
        cable.Add("k1_PhaseFault", 134)
        cable.Add("k2_PhaseFault", 134)
        cable.Add("table", "SUBCAB")
        cable.Add("table_A", "SUBCAB_A")
        cable.Add("table_V", "SUBCAB_B")
        cable.Add("code", "SUBCAB/M/Cu")
        cable.Add("cpc_default", False)
        cable.Add("armour", "Όχι")
        cable.Add("armour_en", "No")
        cable.Add("insulation", "XLPE")
        cable.Add("form_code", "O")
        ' Only categories 1, 4 and 6 are listed. The methods cover A1, K11, M13 and T24 codes.
        cable.Add("categories", {1, 4, 6})
        ' There are 20 codes. methods_table and methods_table1ph below each hold 20 entries,
        ' aligned by position.
        cable.Add("methods", {"A1_16", "A1_17", "A1_29", "A1_30", "A1_36", "A1_37", "K11_14", "K11_15", "K11_31", "K11_32", "K11_34", "K11_35", "K11_37", "K11_38", "K11_40", "K11_41", "M13_10", "M13_11", "T24_1", "T24_2"})

        ' The first 18 entries alternate "1/1/1" and "1/2/3". Positions 19 and 20 pair T24_1 with
        ' "24/1/1" and T24_2 with "24/2/3", which is why these two values sit at the end.
        cable.Add("methods_table", {"1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "24/1/1", "24/2/3"})

        ' Positions 1 to 18 are "1/1/1", and both T24 methods get "24/1/1". Here the second T24
        ' entry matches the first, unlike in methods_table.
        cable.Add("methods_table1ph", {"1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "24/1/1", "24/1/1"})

    End Sub

End Module
