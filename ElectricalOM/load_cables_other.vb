' Builds copper cable-type records for several fire-resistant, single-core and flexible cable
' families. Each public Sub creates one Hashtable per cable variant, adds it to the caller's
' cables table under the integer key cables.Count, and then fills it with string-keyed values.
' Because the record is inserted before it is filled, the entry in cables is the same object the
' later Add calls populate, and an exception part-way through leaves a partly filled record in
' place. The Subs share no state and can run in any order, but each call raises cables.Count, so a
' record's key depends on what was loaded before it. Records do not all carry the same keys;
' Run70, ItLimitsMax, FP, Standard, cpc_default, flexible_cable, show_LSZH and methods_table, for
' example, appear only in some, and a Hashtable lookup of an absent key yields Nothing.
Partial Module load_cables_other
    ''' <summary>
    ''' Appends one multicore record. cables is ByRef but never reassigned here, so it behaves like
    ''' ByVal: either way the caller's own Hashtable object is changed in place.
    ''' </summary>
    Public Sub load_cable_EnhancedFireResistantCableBS7629_1(ByRef cables As Hashtable)
        Dim cable_data As Hashtable = Nothing


        cable_data = New Hashtable
        ' The key is the current entry count, so if cables holds entries keyed 0 to 4 this record
        ' goes under 5. If the caller's keys do not run from 0 without gaps and one already equals
        ' Count, Hashtable.Add throws ArgumentException.
        cables.Add(cables.Count, cable_data)
        ' The four description keys hold identical text in every record of this module. Each Add
        ' throws on a repeated key, so every key can be written only once per record.
        cable_data.Add("description", "Enhanced Fire Resistant Cable BS7629-1")
        cable_data.Add("description_en", "Enhanced Fire Resistant Cable BS7629-1")
        cable_data.Add("description_new", "Enhanced Fire Resistant Cable BS7629-1")
        cable_data.Add("description_new_en", "Enhanced Fire Resistant Cable BS7629-1")
        cable_data.Add("short_description", "Enhanced FR BS7629-1")
        cable_data.Add("element", "Cu")
        ' core is M on records whose description says multicore, or that have no single-core
        ' wording, and S on those that say single core. The same letter is the middle segment of
        ' code and of table_value_cable_code.
        cable_data.Add("core", "M")
        ' max_temperature1 and max_temperature2 are both 250 in every record except the two 60°C
        ' flexible ones. Those use 160 and 140 with a normal_temperature of 60.
        cable_data.Add("max_temperature1", 250)
        cable_data.Add("max_temperature2", 250)
        cable_data.Add("min_temperature", 20)
        cable_data.Add("normal_temperature", 90)
        ' k1_PhaseFault and k2_PhaseFault are always equal in this module: 143 on the records with
        ' normal_temperature 90 and 141 on those with 60.
        cable_data.Add("k1_PhaseFault", 143)
        cable_data.Add("k2_PhaseFault", 143)
        ' table_DC is always the table_V name plus _DC, for example 4E2B becomes 4E2B_DC. Here
        ' table shares the 4E2 stem with the three specific names, which the YMvK records do not.
        cable_data.Add("table", "4E2")
        cable_data.Add("table_A", "4E2A")
        cable_data.Add("table_V", "4E2B")
        cable_data.Add("table_DC", "4E2B_DC")
        ' Run70 is 4 on both multicore records that set it and 0 on every single-core record. The
        ' flexible records and HO7BN4-F set no Run70, so a lookup on them returns Nothing rather
        ' than 0.
        cable_data.Add("Run70", 4)
        ' code is built as name/core/element, ending here in /M/Cu to match the core and element
        ' values above. table_value_cable_code keeps the same last two segments.
        cable_data.Add("code", "Enhanced-FR-BS7629-1/M/Cu")
        ' armour holds the Greek word for no and armour_en the English one. The same localized
        ' value pair is repeated unchanged in every record.
        cable_data.Add("armour", "Όχι")
        cable_data.Add("armour_en", "No")
        ' ItLimitsMin and ItLimitsMax are stored as boxed Double literals here. The BS 6387 record
        ' stores ItLimitsMax as the Integer 6, so the boxed type of this key is not uniform across
        ' records.
        cable_data.Add("ItLimitsMin", 1.0)
        cable_data.Add("ItLimitsMax", 4.0)

        ''Add definitions
        cable_data.Add("insulation", "XLPE")
        ' hide_fr_lsf is True on every non-flexible record and absent from the flexible ones. FP
        ' is set only here and on the BS 6387 record.
        cable_data.Add("hide_fr_lsf", True)
        cable_data.Add("FP", True)
        cable_data.Add("form_code", "O")
        ' categories is an Integer array: 1 to 7 here and on both YMvK records, 1 to 8 on the
        ' 6491B, 6181B and BS 6387 records, and only 1 and 6 on the flexible ones. The 58-entry
        ' method list that follows is repeated literally on both YMvK records, so a change here is
        ' not reflected there.
        cable_data.Add("categories", {1, 2, 3, 4, 5, 6, 7})
        '4E2
        cable_data.Add("methods", {"A1_14", "A1_15",
                                   "A1_29", "A1_30",
                                   "A1_32", "A1_33",
                                   "A1_34", "A1_35",
                                   "E5_4", "E5_5",
                                   "A1_36", "A1_37",
                                   "C3_7", "C3_8",
                                   "C3_9", "C3_10",
                                   "C3_11", "C3_12",
                                   "C3_13", "C3_14",
                                   "C3_15", "C3_16",
                                   "C3_17", "C3_18",
                                   "C3_19", "C3_20",
                                   "C3_21", "C3_22",
                                   "F6_4", "F6_5",
                                   "D4_7", "D4_8",
                                   "D4_9", "D4_10",
                                   "G7_8", "G7_9",
                                   "H8_8", "H8_9",
                                   "H8_16", "H8_17",
                                   "H8_10", "H8_11",
                                   "I9_8", "I9_9",
                                   "K11_14", "K11_15",
                                   "K11_31", "K11_32",
                                   "K11_35", "K11_34",
                                   "K11_37", "K11_38",
                                   "K11_40", "K11_41",
                                   "M13_8", "M13_9",
                                   "T24_19", "T24_20"})

        ' Unlike code, this value is shared across cable types. The Enhanced FR record and the
        ' multicore YMvK record both store XLPE90NA/M/Cu.
        cable_data.Add("table_value_cable_code", "XLPE90NA/M/Cu")

    End Sub
    ''' <summary>
    ''' Appends two records, single-core first and multicore second. If cables held 3 entries, the
    ''' single-core record lands under key 3 and the multicore one under 4.
    ''' </summary>
    Public Sub load_cable_YMvKDca(ByRef cables As Hashtable)
        Dim cable_data As Hashtable = Nothing


        cable_data = New Hashtable
        cables.Add(cables.Count, cable_data)
        ' Standard is set to EN only on the two YMvK records and on HO7BN4-F; all other records
        ' leave it out.
        cable_data.Add("Standard", "EN")
        cable_data.Add("description", "YMvK Single-core Dca-s2,d2,a3 0.6/1 kV")
        cable_data.Add("description_en", "YMvK Single-core Dca-s2,d2,a3 0.6/1 kV")
        cable_data.Add("description_new", "YMvK Single-core Dca-s2,d2,a3 0.6/1 kV")
        cable_data.Add("description_new_en", "YMvK Single-core Dca-s2,d2,a3 0.6/1 kV")
        cable_data.Add("short_description", "YMvK Dca-s2,d2,a3")

        cable_data.Add("element", "Cu")
        cable_data.Add("core", "S")
        cable_data.Add("max_temperature1", 250)
        cable_data.Add("max_temperature2", 250)
        cable_data.Add("min_temperature", 20)
        cable_data.Add("normal_temperature", 90)
        cable_data.Add("k1_PhaseFault", 143)
        cable_data.Add("k2_PhaseFault", 143)

        ' table is IEC on both YMvK records. table_A, table_V and table_DC still name 4E1 tables
        ' for this single-core record and 4E2 tables for the multicore one.
        cable_data.Add("table", "IEC")
        cable_data.Add("table_A", "4E1A")
        cable_data.Add("table_V", "4E1B")
        cable_data.Add("table_DC", "4E1B_DC")
        ' Run70 is 0 for this single-core variant, against 4 on the multicore record added next.
        cable_data.Add("Run70", 0)
        cable_data.Add("code", "YMvK-Dca-ULTIMO/S/Cu")
        cable_data.Add("armour", "Όχι")
        cable_data.Add("armour_en", "No")
        cable_data.Add("ItLimitsMin", 2.5)
        cable_data.Add("ItLimitsMax", 10.0)


        ''Add definitions
        cable_data.Add("insulation", "XLPE")
        cable_data.Add("hide_fr_lsf", True)
        cable_data.Add("form_code", "O")
        cable_data.Add("categories", {1, 2, 3, 4, 5, 6, 7})
        '4E2
        cable_data.Add("methods", {"A1_14", "A1_15",
                                   "A1_29", "A1_30",
                                   "A1_32", "A1_33",
                                   "A1_34", "A1_35",
                                   "E5_4", "E5_5",
                                   "A1_36", "A1_37",
                                   "C3_7", "C3_8",
                                   "C3_9", "C3_10",
                                   "C3_11", "C3_12",
                                   "C3_13", "C3_14",
                                   "C3_15", "C3_16",
                                   "C3_17", "C3_18",
                                   "C3_19", "C3_20",
                                   "C3_21", "C3_22",
                                   "F6_4", "F6_5",
                                   "D4_7", "D4_8",
                                   "D4_9", "D4_10",
                                   "G7_8", "G7_9",
                                   "H8_8", "H8_9",
                                   "H8_16", "H8_17",
                                   "H8_10", "H8_11",
                                   "I9_8", "I9_9",
                                   "K11_14", "K11_15",
                                   "K11_31", "K11_32",
                                   "K11_35", "K11_34",
                                   "K11_37", "K11_38",
                                   "K11_40", "K11_41",
                                   "M13_8", "M13_9",
                                   "T24_19", "T24_20"})

        ' The two YMvK records differ only in the four descriptions, core, table_A, table_V,
        ' table_DC, Run70, code and this value. Every other key is copied literally.
        cable_data.Add("table_value_cable_code", "XLPE90NA/S/Cu")

        'Multicore
        cable_data = New Hashtable
        ' cable_data was pointed at a new Hashtable just above, so the single-core record already
        ' stored in cables is untouched by the Adds below. Reusing the old object would make the
        ' first repeated key throw.
        cables.Add(cables.Count, cable_data)
        cable_data.Add("Standard", "EN")
        cable_data.Add("description", "YMvK Multicore Dca-s2,d2,a3 0.6/1 kV")
        cable_data.Add("description_en", "YMvK Multicore Dca-s2,d2,a3 0.6/1 kV")
        cable_data.Add("description_new", "YMvK Multicore Dca-s2,d2,a3 0.6/1 kV")
        cable_data.Add("description_new_en", "YMvK Multicore Dca-s2,d2,a3 0.6/1 kV")
        cable_data.Add("short_description", "YMvK Dca-s2,d2,a3")

        cable_data.Add("element", "Cu")
        cable_data.Add("core", "M")
        cable_data.Add("max_temperature1", 250)
        cable_data.Add("max_temperature2", 250)
        cable_data.Add("min_temperature", 20)
        cable_data.Add("normal_temperature", 90)
        cable_data.Add("k1_PhaseFault", 143)
        cable_data.Add("k2_PhaseFault", 143)
        cable_data.Add("table", "IEC")
        cable_data.Add("table_A", "4E2A")
        cable_data.Add("table_V", "4E2B")
        cable_data.Add("table_DC", "4E2B_DC")
        cable_data.Add("Run70", 4)
        cable_data.Add("code", "YMvK-Dca-ULTIMO/M/Cu")
        cable_data.Add("armour", "Όχι")
        cable_data.Add("armour_en", "No")
        cable_data.Add("ItLimitsMin", 2.5)
        cable_data.Add("ItLimitsMax", 10.0)

        ''Add definitions
        cable_data.Add("insulation", "XLPE")
        cable_data.Add("hide_fr_lsf", True)
        cable_data.Add("form_code", "O")
        cable_data.Add("categories", {1, 2, 3, 4, 5, 6, 7})
        '4E2
        cable_data.Add("methods", {"A1_14", "A1_15",
                                   "A1_29", "A1_30",
                                   "A1_32", "A1_33",
                                   "A1_34", "A1_35",
                                   "E5_4", "E5_5",
                                   "A1_36", "A1_37",
                                   "C3_7", "C3_8",
                                   "C3_9", "C3_10",
                                   "C3_11", "C3_12",
                                   "C3_13", "C3_14",
                                   "C3_15", "C3_16",
                                   "C3_17", "C3_18",
                                   "C3_19", "C3_20",
                                   "C3_21", "C3_22",
                                   "F6_4", "F6_5",
                                   "D4_7", "D4_8",
                                   "D4_9", "D4_10",
                                   "G7_8", "G7_9",
                                   "H8_8", "H8_9",
                                   "H8_16", "H8_17",
                                   "H8_10", "H8_11",
                                   "I9_8", "I9_9",
                                   "K11_14", "K11_15",
                                   "K11_31", "K11_32",
                                   "K11_35", "K11_34",
                                   "K11_37", "K11_38",
                                   "K11_40", "K11_41",
                                   "M13_8", "M13_9",
                                   "T24_19", "T24_20"})

        cable_data.Add("table_value_cable_code", "XLPE90NA/M/Cu")

    End Sub
    ''' <summary>
    ''' Appends the 6491B single-core record and then the 6181B one. cables is ByVal here, which
    ''' copies only the reference, so the caller's table is still the one that grows.
    ''' </summary>
    Public Sub loadcable6491B_6181B(cables As Hashtable)
        Dim cable_data As Hashtable = Nothing

        cable_data = New Hashtable
        ' This record keeps 4E1 for table, unlike the IEC value on the single-core YMvK record
        ' that otherwise names the same 4E1A, 4E1B and 4E1B_DC tables.
        cables.Add(cables.Count, cable_data)
        cable_data.Add("description", "6491B / H07Z-R - EN 50525-3-41 Single core")
        cable_data.Add("description_en", "6491B / H07Z-R - EN 50525-3-41 Single core")
        cable_data.Add("description_new", "6491B / H07Z-R - EN 50525-3-41 Single core")
        cable_data.Add("description_new_en", "6491B / H07Z-R - EN 50525-3-41 Single core")
        cable_data.Add("short_description", "6491B Single core")
        cable_data.Add("element", "Cu")
        cable_data.Add("core", "S")
        cable_data.Add("max_temperature1", 250)
        cable_data.Add("max_temperature2", 250)
        cable_data.Add("min_temperature", 20)
        cable_data.Add("normal_temperature", 90)
        cable_data.Add("k1_PhaseFault", 143)
        cable_data.Add("k2_PhaseFault", 143)
        cable_data.Add("table", "4E1")
        cable_data.Add("table_A", "4E1A")
        cable_data.Add("table_V", "4E1B")
        cable_data.Add("table_DC", "4E1B_DC")
        cable_data.Add("Run70", 0)
        cable_data.Add("code", "6491B/S/Cu")
        ' cpc_default is False on every record that sets it. The YMvK and Enhanced FR records omit
        ' it, so a lookup there returns Nothing instead of False.
        cable_data.Add("cpc_default", False)
        cable_data.Add("hide_fr_lsf", True)
        cable_data.Add("armour", "Όχι")
        cable_data.Add("armour_en", "No")
        cable_data.Add("insulation", "XLPE")
        cable_data.Add("form_code", "O")
        ' 6491B, 6181B and BS 6387 all set ItLimitsMin to 1.5, but only BS 6387 adds an
        ' ItLimitsMax.
        cable_data.Add("ItLimitsMin", 1.5)
        cable_data.Add("categories", {1, 2, 3, 4, 5, 6, 7, 8})
        ' This 102-entry method list is repeated literally on 6491B, 6181B and BS 6387. It is
        ' longer than the 58-entry XLPE list and includes L-prefixed, V22 and T24_23/T24_24 codes
        ' that the XLPE list lacks.
        cable_data.Add("methods", {"D4_3", "D4_4", "D4_5", "D4_6", "D4_7", "D4_8", "D4_9", "D4_10",
                                   "C3_3", "C3_4",
                                   "G7_6", "G7_7",
                                   "H8_6", "H8_7", "H8_12", "H8_13", "H8_10", "H8_11",
                                   "I9_6", "I9_7",
                                   "A1_11", "A1_12", "A1_13", "A1_36", "A1_37", "A1_38", "A1_29", "A1_30", "A1_31",
                                   "K11_31", "K11_11", "K11_12", "K11_13", "K11_32", "K11_33", "K11_34", "K11_35",
                                   "K11_36", "K11_37", "K11_38", "K11_39", "K11_40", "K11_41", "K11_42",
                                   "L12_6", "L12_7", "L12_8", "L12_9", "L12_10", "L12_41", "L12_42", "L12_43", "L12_44", "L12_45", "L12_46", "L12_47", "L12_48", "L12_49", "L12_50", "L12_51", "L12_52",
                                   "C3_7", "C3_8", "C3_9", "C3_10", "C3_11", "C3_12", "C3_13", "C3_14", "C3_15", "C3_16",
                                   "H8_14", "H8_15",
                                   "C3_17", "C3_18", "C3_19", "C3_20", "C3_21", "C3_22", "A1_32", "A1_33", "A1_34", "A1_35",
                                   "V22_3", "V22_4",
                                   "T24_23", "T24_24",
                                   "L117_5", "L117_6", "L117_7", "L117_8",
                                   "L118_4", "L118_5", "L118_3",
                                   "L119_4", "L119_5", "L119_3",
                                   "L120_6", "L120_7", "L120_8", "L120_9", "L120_5"})

        ' 6491B, 6181B, BS 6387 and the single-core YMvK record all store this same XLPE90NA/S/Cu
        ' value, though their code values differ.
        cable_data.Add("table_value_cable_code", "XLPE90NA/S/Cu")


        'cable 6181B
        cable_data = New Hashtable
        ' 6181B repeats every 6491B value except the four descriptions, short_description and
        ' code. Each literal array is separate, so editing one record's methods does not change
        ' the other's.
        cables.Add(cables.Count, cable_data)
        cable_data.Add("description", "6181B LSZH Single core, Double Insulated")
        cable_data.Add("description_en", "6181B LSZH Single core, Double Insulated")
        cable_data.Add("description_new", "6181B LSZH Single core, Double Insulated")
        cable_data.Add("description_new_en", "6181B LSZH Single core, Double Insulated")
        cable_data.Add("short_description", "6181B Single core")
        cable_data.Add("element", "Cu")
        cable_data.Add("core", "S")
        cable_data.Add("max_temperature1", 250)
        cable_data.Add("max_temperature2", 250)
        cable_data.Add("min_temperature", 20)
        cable_data.Add("normal_temperature", 90)
        cable_data.Add("k1_PhaseFault", 143)
        cable_data.Add("k2_PhaseFault", 143)
        cable_data.Add("table", "4E1")
        cable_data.Add("table_A", "4E1A")
        cable_data.Add("table_V", "4E1B")
        cable_data.Add("table_DC", "4E1B_DC")
        cable_data.Add("Run70", 0)
        ' code is what tells this record apart from 6491B, since core, element, tables and
        ' table_value_cable_code are identical.
        cable_data.Add("code", "6181BLSZH/S/Cu")
        cable_data.Add("cpc_default", False)
        cable_data.Add("hide_fr_lsf", True)
        cable_data.Add("armour", "Όχι")
        cable_data.Add("armour_en", "No")
        cable_data.Add("insulation", "XLPE")
        cable_data.Add("form_code", "O")
        cable_data.Add("ItLimitsMin", 1.5)
        cable_data.Add("categories", {1, 2, 3, 4, 5, 6, 7, 8})
        cable_data.Add("methods", {"D4_3", "D4_4", "D4_5", "D4_6", "D4_7", "D4_8", "D4_9", "D4_10",
                                   "C3_3", "C3_4",
                                   "G7_6", "G7_7",
                                   "H8_6", "H8_7", "H8_12", "H8_13", "H8_10", "H8_11",
                                   "I9_6", "I9_7",
                                   "A1_11", "A1_12", "A1_13", "A1_36", "A1_37", "A1_38", "A1_29", "A1_30", "A1_31",
                                   "K11_31", "K11_11", "K11_12", "K11_13", "K11_32", "K11_33", "K11_34", "K11_35",
                                   "K11_36", "K11_37", "K11_38", "K11_39", "K11_40", "K11_41", "K11_42",
                                   "L12_6", "L12_7", "L12_8", "L12_9", "L12_10", "L12_41", "L12_42", "L12_43", "L12_44", "L12_45", "L12_46", "L12_47", "L12_48", "L12_49", "L12_50", "L12_51", "L12_52",
                                   "C3_7", "C3_8", "C3_9", "C3_10", "C3_11", "C3_12", "C3_13", "C3_14", "C3_15", "C3_16",
                                   "H8_14", "H8_15",
                                   "C3_17", "C3_18", "C3_19", "C3_20", "C3_21", "C3_22", "A1_32", "A1_33", "A1_34", "A1_35",
                                   "V22_3", "V22_4",
                                   "T24_23", "T24_24",
                                   "L117_5", "L117_6", "L117_7", "L117_8",
                                   "L118_4", "L118_5", "L118_3",
                                   "L119_4", "L119_5", "L119_3",
                                   "L120_6", "L120_7", "L120_8", "L120_9", "L120_5"})

        cable_data.Add("table_value_cable_code", "XLPE90NA/S/Cu")
    End Sub
    ''' <summary>
    ''' Appends one single-core record that matches 6491B in tables, categories and methods. It also
    ''' sets FP and an ItLimitsMax.
    ''' </summary>
    Public Sub loadcableFireResistantBS6387(cables As Hashtable)
        Dim cable_data As Hashtable = Nothing

        cable_data = New Hashtable
        cables.Add(cables.Count, cable_data)
        cable_data.Add("description", "Single core Fire resistant cable BS 6387")
        cable_data.Add("description_en", "Single core Fire resistant cable BS 6387")
        cable_data.Add("description_new", "Single core Fire resistant cable BS 6387")
        cable_data.Add("description_new_en", "Single core Fire resistant cable BS 6387")
        cable_data.Add("short_description", "Fire resistant BS6387")
        cable_data.Add("element", "Cu")
        cable_data.Add("core", "S")
        cable_data.Add("max_temperature1", 250)
        cable_data.Add("max_temperature2", 250)
        cable_data.Add("min_temperature", 20)
        cable_data.Add("normal_temperature", 90)
        cable_data.Add("k1_PhaseFault", 143)
        cable_data.Add("k2_PhaseFault", 143)
        cable_data.Add("table", "4E1")
        cable_data.Add("table_A", "4E1A")
        cable_data.Add("table_V", "4E1B")
        cable_data.Add("table_DC", "4E1B_DC")
        cable_data.Add("Run70", 0)
        cable_data.Add("code", "FireResistantBS6387/S/Cu")
        cable_data.Add("cpc_default", False)
        cable_data.Add("hide_fr_lsf", True)
        ' FP True appears only on this record and the Enhanced FR one, the two whose descriptions
        ' say fire resistant.
        cable_data.Add("FP", True)
        cable_data.Add("armour", "Όχι")
        cable_data.Add("armour_en", "No")
        cable_data.Add("insulation", "XLPE")
        cable_data.Add("form_code", "O")
        cable_data.Add("ItLimitsMin", 1.5)
        ' The literal 6 is boxed as Integer, whereas ItLimitsMax on the Enhanced FR and YMvK
        ' records is a boxed Double (4.0 and 10.0).
        cable_data.Add("ItLimitsMax", 6)
        cable_data.Add("categories", {1, 2, 3, 4, 5, 6, 7, 8})
        cable_data.Add("methods", {"D4_3", "D4_4", "D4_5", "D4_6", "D4_7", "D4_8", "D4_9", "D4_10",
                                   "C3_3", "C3_4",
                                   "G7_6", "G7_7",
                                   "H8_6", "H8_7", "H8_12", "H8_13", "H8_10", "H8_11",
                                   "I9_6", "I9_7",
                                   "A1_11", "A1_12", "A1_13", "A1_36", "A1_37", "A1_38", "A1_29", "A1_30", "A1_31",
                                   "K11_31", "K11_11", "K11_12", "K11_13", "K11_32", "K11_33", "K11_34", "K11_35",
                                   "K11_36", "K11_37", "K11_38", "K11_39", "K11_40", "K11_41", "K11_42",
                                   "L12_6", "L12_7", "L12_8", "L12_9", "L12_10", "L12_41", "L12_42", "L12_43", "L12_44", "L12_45", "L12_46", "L12_47", "L12_48", "L12_49", "L12_50", "L12_51", "L12_52",
                                   "C3_7", "C3_8", "C3_9", "C3_10", "C3_11", "C3_12", "C3_13", "C3_14", "C3_15", "C3_16",
                                   "H8_14", "H8_15",
                                   "C3_17", "C3_18", "C3_19", "C3_20", "C3_21", "C3_22", "A1_32", "A1_33", "A1_34", "A1_35",
                                   "V22_3", "V22_4",
                                   "T24_23", "T24_24",
                                   "L117_5", "L117_6", "L117_7", "L117_8",
                                   "L118_4", "L118_5", "L118_3",
                                   "L119_4", "L119_5", "L119_3",
                                   "L120_6", "L120_7", "L120_8", "L120_9", "L120_5"})

        cable_data.Add("table_value_cable_code", "XLPE90NA/S/Cu")
    End Sub
    ''' <summary>
    ''' Appends one flexible multicore record. It sets neither Run70, the ItLimits keys nor
    ''' table_value_cable_code, so lookups of those on it return Nothing.
    ''' </summary>
    Public Sub loadCableHO7BN4_F_General_Cavi(ByRef cables As Hashtable)

        Dim cable_data As Hashtable = Nothing
        cable_data = New Hashtable
        cables.Add(cables.Count, cable_data)
        cable_data.Add("Standard", "EN")
        cable_data.Add("description", "HO7BN4-F General Cavi Multicore Flexible Cable (Fixed Installation)")
        cable_data.Add("description_en", "HO7BN4-F General Cavi Multicore Flexible Cable (Fixed Installation)")
        cable_data.Add("description_new", "HO7BN4-F General Cavi Multicore Flexible Cable (Fixed Installation)")
        cable_data.Add("description_new_en", "HO7BN4-F General Cavi Multicore Flexible Cable (Fixed Installation)")
        cable_data.Add("short_description", "HO7BN4-F")

        cable_data.Add("element", "Cu")
        cable_data.Add("core", "M")
        cable_data.Add("max_temperature1", 250)
        cable_data.Add("max_temperature2", 250)
        cable_data.Add("min_temperature", 20)
        cable_data.Add("normal_temperature", 90)
        cable_data.Add("k1_PhaseFault", 143)
        cable_data.Add("k2_PhaseFault", 143)
        ' Its table names are specific to this cable rather than using the 4E or 4F stems found
        ' elsewhere. table_DC still follows table_V plus _DC.
        cable_data.Add("table", "gcHO7")
        cable_data.Add("table_A", "GeneralCavi_HO7BN4-F_A")
        cable_data.Add("table_V", "GeneralCavi_HO7BN4-F_B")
        cable_data.Add("table_DC", "GeneralCavi_HO7BN4-F_B_DC")

        cable_data.Add("code", "HO7BN4-F GeneralCavi/M/Cu")
        ' flexible_cable is True on this record and the three H07 flexible records and absent on
        ' all others. These four are also the only records carrying methods_table and
        ' methods_table1ph.
        cable_data.Add("flexible_cable", True)
        cable_data.Add("cpc_default", False)

        cable_data.Add("armour", "Όχι")
        cable_data.Add("armour_en", "No")
        cable_data.Add("insulation", "XLPE")
        cable_data.Add("form_code", "O")
        ' categories is limited to 1 and 6. The methods, methods_table and methods_table1ph arrays
        ' below each hold 18 strings. In methods_table, 1/1/1 and 1/2/3 alternate from index 0, so
        ' A1_16 sits opposite 1/1/1 and A1_17 opposite 1/2/3, while methods_table1ph is 1/1/1
        ' throughout. Keeping all three the same length and order preserves that line-up.
        cable_data.Add("categories", {1, 6})
        'Table 1 column
        '1 Phase and 3 Phase definitions
        cable_data.Add("methods", {"A1_16", "A1_17", "A1_29", "A1_30",
                                   "A1_36", "A1_37", "K11_14", "K11_15",
                                   "K11_31", "K11_32", "K11_34", "K11_35",
                                   "K11_37", "K11_38", "K11_40", "K11_41",
                                   "M13_10", "M13_11"})

        'Defintion for Table1,2,3,4 or D1,3
        cable_data.Add("methods_table", {"1/1/1", "1/2/3",
                                   "1/1/1", "1/2/3",
                                   "1/1/1", "1/2/3",
                                   "1/1/1", "1/2/3",
                                   "1/1/1", "1/2/3",
                                   "1/1/1", "1/2/3",
                                   "1/1/1", "1/2/3",
                                   "1/1/1", "1/2/3",
                                   "1/1/1", "1/2/3"})

        'Special table for one phase cable
        cable_data.Add("methods_table1ph", {"1/1/1", "1/1/1",
                                   "1/1/1", "1/1/1",
                                   "1/1/1", "1/1/1",
                                   "1/1/1", "1/1/1",
                                   "1/1/1", "1/1/1",
                                   "1/1/1", "1/1/1",
                                   "1/1/1", "1/1/1",
                                   "1/1/1", "1/1/1",
                                   "1/1/1", "1/1/1"})


    End Sub
    ''' <summary>
    ''' Appends a single-core then a multicore 60°C flexible record. Both set show_LSZH, which no
    ''' other record in this module sets.
    ''' </summary>
    Public Sub H07_FLEX_Generic(ByRef cables As Hashtable)
        Dim cable_data As Hashtable = Nothing
        'Generic flexible cables 60°C
        cable_data = New Hashtable
        cables.Add(cables.Count, cable_data)
        cable_data.Add("description", "H07 Single Core EN 50525-2-21 Rubber Flexible 60°C")
        cable_data.Add("description_en", "H07 Single Core EN 50525-2-21 Rubber Flexible 60°C")
        cable_data.Add("description_new", "H07 Single Core EN 50525-2-21 Rubber Flexible 60°C")
        cable_data.Add("description_new_en", "H07 Single Core EN 50525-2-21 Rubber Flexible 60°C")
        cable_data.Add("short_description", "H07-Flexible60")

        cable_data.Add("element", "Cu")
        cable_data.Add("core", "S")
        ' The 60°C records use 160, 140 and 60 for the three temperatures and 141 for both k
        ' values. The 90°C flexible record uses 250, 250, 90 and 143.
        cable_data.Add("max_temperature1", 160)
        cable_data.Add("max_temperature2", 140)
        cable_data.Add("min_temperature", 20)
        cable_data.Add("normal_temperature", 60)
        cable_data.Add("k1_PhaseFault", 141)
        cable_data.Add("k2_PhaseFault", 141)
        ' The single-core record uses the 4F1Single tables with table 4F1, while the multicore one
        ' below uses the 4F1Multi tables with table 4F1,3.
        cable_data.Add("table", "4F1")
        cable_data.Add("table_A", "4F1Single_A")
        cable_data.Add("table_V", "4F1Single_B")
        cable_data.Add("table_DC", "4F1Single_B_DC")
        cable_data.Add("code", "H07GenericFlexible/S/Cu")
        cable_data.Add("flexible_cable", True)
        cable_data.Add("cpc_default", False)

        cable_data.Add("armour", "Όχι")
        cable_data.Add("armour_en", "No")
        cable_data.Add("insulation", "XLPE")
        cable_data.Add("form_code", "O")
        cable_data.Add("show_LSZH", True)
        ' The three method arrays that follow are repeated literally from HO7BN4-F and reappear on
        ' the multicore and 90°C records, each 18 entries in the same order.
        cable_data.Add("categories", {1, 6})
        'Table 1 column
        '1 Phase and 3 Phase definitions
        cable_data.Add("methods", {"A1_16", "A1_17", "A1_29", "A1_30",
                                   "A1_36", "A1_37", "K11_14", "K11_15",
                                   "K11_31", "K11_32", "K11_34", "K11_35",
                                   "K11_37", "K11_38", "K11_40", "K11_41",
                                   "M13_10", "M13_11"})

        'Defintion for Table1,2,3,4 or D1,3
        cable_data.Add("methods_table", {"1/1/1", "1/2/3",
                                   "1/1/1", "1/2/3",
                                   "1/1/1", "1/2/3",
                                   "1/1/1", "1/2/3",
                                   "1/1/1", "1/2/3",
                                   "1/1/1", "1/2/3",
                                   "1/1/1", "1/2/3",
                                   "1/1/1", "1/2/3",
                                   "1/1/1", "1/2/3"})

        'Special table for one phase cable
        cable_data.Add("methods_table1ph", {"1/1/1", "1/1/1",
                                   "1/1/1", "1/1/1",
                                   "1/1/1", "1/1/1",
                                   "1/1/1", "1/1/1",
                                   "1/1/1", "1/1/1",
                                   "1/1/1", "1/1/1",
                                   "1/1/1", "1/1/1",
                                   "1/1/1", "1/1/1",
                                   "1/1/1", "1/1/1"})

        ' The flexible records use Flexible60 or Flexible90 stems here, not XLPE90NA, even though
        ' insulation is still stored as XLPE.
        cable_data.Add("table_value_cable_code", "Flexible60/S/Cu")

        ' A fresh Hashtable again keeps the single-core record above unchanged. The multicore
        ' record gets the next integer key.
        cable_data = New Hashtable
        cables.Add(cables.Count, cable_data)
        cable_data.Add("description", "H07 Multicore EN 50525-2-21 Rubber Flexible 60°C")
        cable_data.Add("description_en", "H07 Multicore EN 50525-2-21 Rubber Flexible 60°C")
        cable_data.Add("description_new", "H07 Multicore EN 50525-2-21 Rubber Flexible 60°C")
        cable_data.Add("description_new_en", "H07 Multicore EN 50525-2-21 Rubber Flexible 60°C")
        cable_data.Add("short_description", "H07-Flexible60")
        cable_data.Add("element", "Cu")
        cable_data.Add("core", "M")
        cable_data.Add("max_temperature1", 160)
        cable_data.Add("max_temperature2", 140)
        cable_data.Add("min_temperature", 20)
        cable_data.Add("normal_temperature", 60)
        cable_data.Add("k1_PhaseFault", 141)
        cable_data.Add("k2_PhaseFault", 141)
        ' The comma belongs to the stored string, so 4F1,3 is one table value, not two entries.
        cable_data.Add("table", "4F1,3")
        cable_data.Add("table_A", "4F1Multi_A")
        cable_data.Add("table_V", "4F1Multi_B")
        cable_data.Add("table_DC", "4F1Multi_B_DC")
        cable_data.Add("code", "H07GenericFlexible/M/Cu")
        cable_data.Add("flexible_cable", True)
        cable_data.Add("cpc_default", False)

        cable_data.Add("armour", "Όχι")
        cable_data.Add("armour_en", "No")
        cable_data.Add("insulation", "XLPE")
        cable_data.Add("form_code", "O")
        cable_data.Add("show_LSZH", True)
        cable_data.Add("categories", {1, 6})
        'Table 1 column
        '1 Phase and 3 Phase definitions
        cable_data.Add("methods", {"A1_16", "A1_17", "A1_29", "A1_30",
                                   "A1_36", "A1_37", "K11_14", "K11_15",
                                   "K11_31", "K11_32", "K11_34", "K11_35",
                                   "K11_37", "K11_38", "K11_40", "K11_41",
                                   "M13_10", "M13_11"})

        'Defintion for Table1,2,3,4 or D1,3
        cable_data.Add("methods_table", {"1/1/1", "1/2/3",
                                   "1/1/1", "1/2/3",
                                   "1/1/1", "1/2/3",
                                   "1/1/1", "1/2/3",
                                   "1/1/1", "1/2/3",
                                   "1/1/1", "1/2/3",
                                   "1/1/1", "1/2/3",
                                   "1/1/1", "1/2/3",
                                   "1/1/1", "1/2/3"})

        'Special table for one phase cable
        cable_data.Add("methods_table1ph", {"1/1/1", "1/1/1",
                                   "1/1/1", "1/1/1",
                                   "1/1/1", "1/1/1",
                                   "1/1/1", "1/1/1",
                                   "1/1/1", "1/1/1",
                                   "1/1/1", "1/1/1",
                                   "1/1/1", "1/1/1",
                                   "1/1/1", "1/1/1",
                                   "1/1/1", "1/1/1"})
        ' The multicore 60°C record differs from the single-core one only in descriptions, core,
        ' table, the three table names, code and this value. short_description H07-Flexible60 is
        ' shared by both.
        cable_data.Add("table_value_cable_code", "Flexible60/M/Cu")
    End Sub
    ''' <summary>
    ''' Appends one multicore 90°C flexible record. It takes the temperature and k values of the
    ''' fixed XLPE records and sets no show_LSZH.
    ''' </summary>
    Public Sub H07_FLEX_Generic_90(ByRef cables As Hashtable)
        Dim cable_data As Hashtable = Nothing
        'Generic flexible cables 90°C
        cable_data = New Hashtable
        cables.Add(cables.Count, cable_data)
        cable_data.Add("description", "H07 Multicore EN 50525-2-21 Rubber Flexible 90°C (Fixed Installation)")
        cable_data.Add("description_en", "H07 Multicore EN 50525-2-21 Rubber Flexible 90°C (Fixed Installation)")
        cable_data.Add("description_new", "H07 Multicore EN 50525-2-21 Rubber Flexible 90°C (Fixed Installation)")
        cable_data.Add("description_new_en", "H07 Multicore EN 50525-2-21 Rubber Flexible 90°C (Fixed Installation)")
        cable_data.Add("short_description", "H07-Flexible90")

        cable_data.Add("element", "Cu")
        cable_data.Add("core", "M")
        ' 250, 250, 90 and 143 match the non-flexible records rather than the 60°C flexible ones,
        ' while the three method arrays below stay identical to those records.
        cable_data.Add("max_temperature1", 250)
        cable_data.Add("max_temperature2", 250)
        cable_data.Add("min_temperature", 20)
        cable_data.Add("normal_temperature", 90)
        cable_data.Add("k1_PhaseFault", 143)
        cable_data.Add("k2_PhaseFault", 143)
        cable_data.Add("table", "4F2")
        cable_data.Add("table_A", "4F2Multi90_A")
        cable_data.Add("table_V", "4F2Multi90_B")
        cable_data.Add("table_DC", "4F2Multi90_B_DC")
        cable_data.Add("code", "H07GenericFlexible90/M/Cu")
        cable_data.Add("flexible_cable", True)
        cable_data.Add("cpc_default", False)

        cable_data.Add("armour", "Όχι")
        cable_data.Add("armour_en", "No")
        cable_data.Add("insulation", "XLPE")
        cable_data.Add("form_code", "O")
        cable_data.Add("categories", {1, 6})
        'Table 1 column
        '1 Phase and 3 Phase definitions
        cable_data.Add("methods", {"A1_16", "A1_17", "A1_29", "A1_30",
                                   "A1_36", "A1_37", "K11_14", "K11_15",
                                   "K11_31", "K11_32", "K11_34", "K11_35",
                                   "K11_37", "K11_38", "K11_40", "K11_41",
                                   "M13_10", "M13_11"})

        'Defintion for Table1,2,3,4 or D1,3
        cable_data.Add("methods_table", {"1/1/1", "1/2/3",
                                   "1/1/1", "1/2/3",
                                   "1/1/1", "1/2/3",
                                   "1/1/1", "1/2/3",
                                   "1/1/1", "1/2/3",
                                   "1/1/1", "1/2/3",
                                   "1/1/1", "1/2/3",
                                   "1/1/1", "1/2/3",
                                   "1/1/1", "1/2/3"})

        'Special table for one phase cable
        cable_data.Add("methods_table1ph", {"1/1/1", "1/1/1",
                                   "1/1/1", "1/1/1",
                                   "1/1/1", "1/1/1",
                                   "1/1/1", "1/1/1",
                                   "1/1/1", "1/1/1",
                                   "1/1/1", "1/1/1",
                                   "1/1/1", "1/1/1",
                                   "1/1/1", "1/1/1",
                                   "1/1/1", "1/1/1"})
        ' Flexible90/M/Cu keeps the name/core/element pattern, with core M and element Cu as set
        ' above.
        cable_data.Add("table_value_cable_code", "Flexible90/M/Cu")

    End Sub


End Module
