''' <summary>
''' Builds two fire-resistant NHXH copper cable records and appends them to a caller-supplied
''' Hashtable, first the single-core one, then the multicore one. Each record is a Hashtable of
''' string keys and is keyed in the collection by the collection's count when it is inserted. The
''' two records differ in core type, table identifiers, code strings, categories and methods, and
''' only the multicore record has one extra key.
''' </summary>
Module load_cables_vde

    ''' <summary>
    ''' Each record goes into cables before its fields are filled, and the later Add calls still
    ''' show up because cables holds a reference to that same Hashtable. A key repeated within a
    ''' record, or an integer key already in use in cables, makes Hashtable.Add throw
    ''' ArgumentException and stops the loading.
    ''' </summary>
    Sub load_cable_NHXH_FE180(ByRef cables As Hashtable)
        Dim cable As Hashtable = Nothing
        cable = New Hashtable
        ' The key is the current count: if cables already holds keys 0 to 2, this record gets 3
        ' and the multicore one gets 4.
        cables.Add(cables.Count, cable)
        cable.Add("Standard", "EN") ' Προέλευση προτύπου Ευρωπαϊκό.
        cable.Add("description", "NHXH Single-core FE180/PH120/E90 MICA")
        cable.Add("description_en", "NHXH Single-core FE180/PH120/E90 MICA")
        cable.Add("description_new", "NHXH Single-core FE180/PH120/E90 MICA")
        cable.Add("description_new_en", "NHXH Single-core FE180/PH120/E90 MICA")
        cable.Add("short_description", "NHXH-FE180/E90")
        cable.Add("element", "Cu")
        ' "S" here and "M" below are repeated inside code and code_tables, so those strings must
        ' change together with this value.
        cable.Add("core", "S")
        cable.Add("max_temperature1", 250)
        cable.Add("max_temperature2", 250)
        cable.Add("min_temperature", 20)
        cable.Add("normal_temperature", 90)
        cable.Add("k1_PhaseFault", 143)
        cable.Add("k2_PhaseFault", 143)
        cable.Add("table", "NHXH")
        ' Single-core records use the 4E1 tables and multicore records use 4E2, each with the
        ' suffixes A, B and B_DC.
        cable.Add("table_A", "4E1A")
        cable.Add("table_V", "4E1B")
        cable.Add("table_DC", "4E1B_DC")
        cable.Add("code", "NHXH-FE180/E90/S/Cu")
        cable.Add("code_tables", "XLPE90NA/S/Cu")
        cable.Add("cpc_default", False)
        cable.Add("armour", "Όχι")
        cable.Add("armour_en", "No")

        cable.Add("insulation", "XLPE")

        cable.Add("form_code", "O")
        cable.Add("hide_fr_lsf", True)
        cable.Add("FP", True)
        cable.Add("categories", New Integer() {1, 2, 3, 5, 6, 7, 8})
        ' Entries are not grouped by prefix, with C3_3 and C3_4 early and C3_7 to C3_22 later, so
        ' search the whole array before adding a method.
        cable.Add("methods", New String() {"D4_3", "D4_4", "D4_5", "D4_6", "D4_7", "D4_8", "D4_9", "D4_10", "C3_3", "C3_4", "G7_6", "G7_7", "H8_6", "H8_7", "H8_12", "H8_13", "H8_10", "H8_11", "I9_6", "I9_7", "A1_11", "A1_12", "A1_13", "A1_36", "A1_37", "A1_38", "A1_29", "A1_30", "A1_31", "K11_31", "K11_11", "K11_12", "K11_13", "K11_32", "K11_33", "K11_34", "K11_35", "K11_36", "K11_37", "K11_38", "K11_39", "K11_40", "K11_41", "K11_42", "L12_6", "L12_7", "L12_8", "L12_9", "L12_10", "L12_41", "L12_42", "L12_43", "L12_44", "L12_45", "L12_46", "L12_47", "L12_48", "L12_49", "L12_50", "L12_51", "L12_52", "C3_7", "C3_8", "C3_9", "C3_10", "C3_11", "C3_12", "C3_13", "C3_14", "C3_15", "C3_16", "H8_14", "H8_15", "C3_17", "C3_18", "C3_19", "C3_20", "C3_21", "C3_22", "A1_32", "A1_33", "A1_34", "A1_35", "V22_3", "V22_4", "L117_5", "L117_6", "L117_7", "L117_8", "L118_4", "L118_5", "L118_3", "L119_4", "L119_5", "L119_3", "L120_6", "L120_7", "L120_8", "L120_9", "L120_5"}) ' methods for 4E1A and 4E1B C=1.
        '***********************************  Multicore 4E2***********************
        cable = New Hashtable
        ' This count is taken after the first record was added, so the key is one greater than the
        ' single-core record's key.
        cables.Add(cables.Count, cable)
        cable.Add("Standard", "EN") ' Προέλευση προτύπου Ευρωπαϊκό.
        cable.Add("description", "NHXH Multicore FE180/PH120/E90 MICA")
        cable.Add("description_en", "NHXH Multicore FE180/PH120/E90 MICA")
        cable.Add("description_new", "NHXH Multicore FE180/PH120/E90 MICA")
        cable.Add("description_new_en", "NHXH Multicore FE180/PH120/E90 MICA")
        cable.Add("short_description", "NHXH-FE180/E90")
        cable.Add("element", "Cu")
        cable.Add("core", "M")
        cable.Add("max_temperature1", 250)
        cable.Add("max_temperature2", 250)
        cable.Add("min_temperature", 20)
        cable.Add("normal_temperature", 90)
        cable.Add("k1_PhaseFault", 143)
        cable.Add("k2_PhaseFault", 143)
        cable.Add("table", "NHXH")

        cable.Add("table_A", "4E2A")
        cable.Add("table_V", "4E2B")
        cable.Add("table_DC", "4E2B_DC")
        cable.Add("code", "NHXH-FE180/E90/M/Cu")
        cable.Add("code_tables", "XLPE90NA/M/Cu")
        cable.Add("cpc_default", False)
        cable.Add("armour", "Όχι")
        cable.Add("armour_en", "No")

        cable.Add("insulation", "XLPE")

        cable.Add("form_code", "O")
        cable.Add("hide_fr_lsf", True)
        cable.Add("FP", True)
        cable.Add("categories", New Integer() {1, 2, 3, 4, 5, 6, 7})
        cable.Add("methods", New String() {"A1_14", "A1_15", "A1_29", "A1_30", "A1_32", "A1_33", "A1_34", "A1_35", "E5_4", "E5_5", "A1_36", "A1_37", "C3_7", "C3_8", "C3_9", "C3_10", "C3_11", "C3_12", "C3_13", "C3_14", "C3_15", "C3_16", "C3_17", "C3_18", "C3_19", "C3_20", "C3_21", "C3_22", "F6_4", "F6_5", "D4_7", "D4_8", "D4_9", "D4_10", "G7_8", "G7_9", "H8_8", "H8_9", "H8_16", "H8_17", "H8_10", "H8_11", "I9_8", "I9_9", "K11_14", "K11_15", "K11_31", "K11_32", "K11_35", "K11_34", "K11_37", "K11_38", "K11_40", "K11_41", "M13_8", "M13_9", "T24_19", "T24_20"}) ' methods for 4E2A and 4E2B C = 1;
        ' Only this record has this key, and reading it from the single-core record through the
        ' indexer returns Nothing.
        cable.Add("table_value_cable_code", "XLPE90NA/M/Cu")
    End Sub

End Module
