''' <summary>
''' Builds cable catalogue records. Each Sub appends one Hashtable per cable type to the caller's
''' table, keyed by the table's count at the moment of insertion, so records are numbered in the
''' order they are added. Every record maps fixed string keys to constant values: descriptions,
''' conductor element, temperature limits, fault factors, sizing-table names, limits, categories and
''' installation method codes. load_NR_HeatingPointCables adds two heating-point records, 4-core
''' then 8-core. load_ZENDETIA adds four signalling records: PVC and LSOH sheath, each in copper and
''' aluminium. The Subs share no state, and calling either again appends duplicate records under new
''' keys.
''' </summary>
Module load_cables_ZENDETIA

    ''' <summary>
    ''' Appends two records, so an empty table gets keys 0 and 1, and a table already keyed 0 to 2
    ''' gets 3 and 4. If the caller's keys are not the contiguous run 0..Count-1, Count can equal an
    ''' existing key and Hashtable.Add throws ArgumentException. The parameter is only mutated,
    ''' never reassigned.
    ''' </summary>
    Friend Sub load_NR_HeatingPointCables(ByRef cables As Hashtable)

        Dim h As Hashtable = Nothing

        ' The record is registered in cables before it is filled. Hashtable stores the reference,
        ' so every later h.Add still lands in the stored record. A repeated key inside one record
        ' would make h.Add throw, leaving a partly filled record already in cables.
        h = New Hashtable
        cables.Add(cables.Count, h)
        h.Add("Standard", "NR")
        ' All four description variants carry the same text, so whichever variant a reader picks
        ' returns the same label; keep them in step when editing.
        h.Add("description", "NR/SP/ELP/40045 Points Heating 4-Core")
        h.Add("description_en", "NR/SP/ELP/40045 Points Heating 4-Core")
        h.Add("description_new", "NR/SP/ELP/40045 Points Heating 4-Core")
        h.Add("description_new_en", "NR/SP/ELP/40045 Points Heating 4-Core")
        h.Add("short_description", "NR/SP/ELP/40045-4C")
        h.Add("element", "Cu")
        h.Add("core", "M")
        h.Add("max_temperature1", 160)
        h.Add("max_temperature2", 140)
        h.Add("min_temperature", 20)
        h.Add("normal_temperature", 60)
        ' k1 and k2 are equal (141), so either factor gives the same phase-fault value.
        h.Add("k1_PhaseFault", 141)
        h.Add("k2_PhaseFault", 141)
        h.Add("table", "BS/4F1")
        h.Add("table_A", "4F1Multi_A")
        h.Add("table_V", "4F1Multi_B")
        ' The DC table name is table_V's name plus a suffix: 4F1Multi_B + _DC.
        h.Add("table_DC", "4F1Multi_B_DC")
        ' code joins short_description, core and element with slashes: NR/SP/ELP/40045-4C + /M +
        ' /Cu.
        h.Add("code", "NR/SP/ELP/40045-4C/M/Cu")
        h.Add("flexible_cable", True)
        h.Add("cpc_default", False)
        ' armour holds the Greek word for No and armour_en its English counterpart, so the two
        ' change together.
        h.Add("armour", "Όχι")
        h.Add("armour_en", "No")
        h.Add("insulation", "XLPE")
        h.Add("form_code", "O")
        ' Only the two heating records set Only1ph. The signalling records omit the key, and a
        ' Hashtable lookup of a missing key returns Nothing, so readers must handle its absence.
        h.Add("Only1ph", True)
        ' Cg is 0.8 here against 0.65 for the 8-core record. Apart from the naming fields, Cg and
        ' ItLimitsMax are the only values that differ between the two heating records.
        h.Add("Cg", 0.8)
        ' These limits are boxed Double (1.5 and 10.0), but the load_ZENDETIA records box Integer.
        ' Readers must convert the value rather than cast it to one fixed type.
        h.Add("ItLimitsMin", 1.5)
        h.Add("ItLimitsMax", 10.0)
        ' The heating records allow categories 1, 6 and 8. Copper signalling records allow 1 to 8,
        ' and aluminium ones allow all of those except 4.
        h.Add("categories", New Integer() {1, 6, 8})
        ' Thirty method codes in seven prefix groups (6, 10, 2, 4, 2, 2, 4). These records use
        ' M13_10 and M13_11, where the signalling records use M13_8 and M13_9.
        h.Add("methods", New String() {"A1_16", "A1_17", "A1_29", "A1_30", "A1_36", "A1_37",
                                       "K11_14", "K11_15", "K11_31", "K11_32", "K11_34", "K11_35", "K11_37", "K11_38", "K11_40", "K11_41",
                                       "M13_10", "M13_11",
                                       "L117_1", "L117_2", "L117_3", "L117_4",
                                       "L118_1", "L118_2",
                                       "L119_1", "L119_2",
                                       "L120_1", "L120_2", "L120_3", "L120_4"})
        ' Same 30 entries in the same grouping as methods, so position i pairs with method i. The
        ' first code of each pair maps to 1/1/1 and the second to 1/2/3; for example, A1_16 maps
        ' to 1/1/1 and A1_17 to 1/2/3. Adding or removing a method needs the same edit at the same
        ' position here and in methods_table1ph.
        h.Add("methods_table", New String() {"1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3",
                                             "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3",
                                             "1/1/1", "1/2/3",
                                             "1/1/1", "1/2/3", "1/1/1", "1/2/3",
                                             "1/1/1", "1/2/3",
                                             "1/1/1", "1/2/3",
                                             "1/1/1", "1/2/3", "1/1/1", "1/2/3"})
        ' The single-phase array holds 1/1/1 at all 30 positions, so both methods of a pair give
        ' the same value.
        h.Add("methods_table1ph", New String() {"1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1",
                                                "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1",
                                                "1/1/1", "1/1/1",
                                                "1/1/1", "1/1/1", "1/1/1", "1/1/1",
                                                "1/1/1", "1/1/1",
                                                "1/1/1", "1/1/1",
                                                "1/1/1", "1/1/1", "1/1/1", "1/1/1"})

        ' The second record is identical to the first except for the 8-core naming fields, Cg and
        ' ItLimitsMax; it takes the next Count as key.
        h = New Hashtable
        cables.Add(cables.Count, h)
        h.Add("Standard", "NR")
        h.Add("description", "NR/SP/ELP/40045 Points Heating 8-Core")
        h.Add("description_en", "NR/SP/ELP/40045 Points Heating 8-Core")
        h.Add("description_new", "NR/SP/ELP/40045 Points Heating 8-Core")
        h.Add("description_new_en", "NR/SP/ELP/40045 Points Heating 8-Core")
        h.Add("short_description", "NR/SP/ELP/40045-8C")
        h.Add("element", "Cu")
        h.Add("core", "M")
        h.Add("max_temperature1", 160)
        h.Add("max_temperature2", 140)
        h.Add("min_temperature", 20)
        h.Add("normal_temperature", 60)
        h.Add("k1_PhaseFault", 141)
        h.Add("k2_PhaseFault", 141)
        h.Add("table", "BS/4F1")
        h.Add("table_A", "4F1Multi_A")
        h.Add("table_V", "4F1Multi_B")
        h.Add("table_DC", "4F1Multi_B_DC")
        h.Add("code", "NR/SP/ELP/40045-8C/M/Cu")
        h.Add("flexible_cable", True)
        h.Add("cpc_default", False)
        h.Add("armour", "Όχι")
        h.Add("armour_en", "No")
        h.Add("insulation", "XLPE")
        h.Add("form_code", "O")
        h.Add("Only1ph", True)
        h.Add("Cg", 0.65)
        h.Add("ItLimitsMin", 1.5)
        ' The upper limit is 16.0 rather than the 4-core record's 10.0, while the lower limit
        ' stays at 1.5.
        h.Add("ItLimitsMax", 16.0)
        h.Add("categories", New Integer() {1, 6, 8})
        h.Add("methods", New String() {"A1_16", "A1_17", "A1_29", "A1_30", "A1_36", "A1_37",
                                       "K11_14", "K11_15", "K11_31", "K11_32", "K11_34", "K11_35", "K11_37", "K11_38", "K11_40", "K11_41",
                                       "M13_10", "M13_11",
                                       "L117_1", "L117_2", "L117_3", "L117_4",
                                       "L118_1", "L118_2",
                                       "L119_1", "L119_2",
                                       "L120_1", "L120_2", "L120_3", "L120_4"})
        ' Same 30 positions as the 4-core arrays; a change to the method list must be applied to
        ' all six arrays of both records.
        h.Add("methods_table", New String() {"1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3",
                                             "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3",
                                             "1/1/1", "1/2/3",
                                             "1/1/1", "1/2/3", "1/1/1", "1/2/3",
                                             "1/1/1", "1/2/3",
                                             "1/1/1", "1/2/3",
                                             "1/1/1", "1/2/3", "1/1/1", "1/2/3"})
        h.Add("methods_table1ph", New String() {"1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1",
                                                "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1",
                                                "1/1/1", "1/1/1",
                                                "1/1/1", "1/1/1", "1/1/1", "1/1/1",
                                                "1/1/1", "1/1/1",
                                                "1/1/1", "1/1/1",
                                                "1/1/1", "1/1/1", "1/1/1", "1/1/1"})

    End Sub

    ''' <summary>
    ''' Appends four records in the order PVC/Cu, LSOH/Cu, PVC/Al, LSOH/Al. Run after the heating
    ''' loader on an empty table, they get keys 2 to 5. Records with the same conductor differ only
    ''' in their description, short_description and code text.
    ''' </summary>
    Friend Sub load_ZENDETIA(ByRef cables As Hashtable)

        Dim h As Hashtable = Nothing

        'NR/L2/SIGELP/27408/PVC/Cu
        h = New Hashtable
        ' Unlike the heating records, these set no flexible_cable, Only1ph or Cg, and have no
        ' methods_table arrays paired with their method list.
        cables.Add(cables.Count, h)
        h.Add("Standard", "NR")
        h.Add("description", "Signalling Power Distribution Cable XLPE/WB/FGT/PVC")
        h.Add("description_en", "Signalling Power Distribution Cable XLPE/WB/FGT/PVC")
        h.Add("description_new", "Signalling Power Distribution Cable XLPE/WB/FGT/PVC")
        h.Add("description_new_en", "Signalling Power Distribution Cable XLPE/WB/FGT/PVC")
        h.Add("short_description", "NR/L2/SIGELP/27408/PVC/Cu")
        h.Add("element", "Cu")
        h.Add("core", "M")
        ' Both maximum temperatures are 250 and the normal temperature is 90, against 160/140 and
        ' 60 for the heating cables.
        h.Add("max_temperature1", 250)
        h.Add("max_temperature2", 250)
        h.Add("min_temperature", 20)
        h.Add("normal_temperature", 90)
        h.Add("k1_PhaseFault", 143)
        h.Add("k2_PhaseFault", 143)
        ' Copper sets Run70 4, s_limit 120 and ItLimits 10 to 120; aluminium sets 25, 185 and 16
        ' to 185. In each signalling record, s_limit equals ItLimitsMax.
        h.Add("Run70", 4)
        h.Add("table", "BS/4E2")
        h.Add("table_A", "4E2A")
        h.Add("table_V", "4E2B")
        ' Only the copper signalling records define table_DC.
        h.Add("table_DC", "4E2B_DC")
        h.Add("code", "NR/L2/SIGELP/27408/PVC/Cu")
        h.Add("cpc_default", False)
        h.Add("armour", "Όχι")
        h.Add("armour_en", "No")
        h.Add("s_limit", 120)
        h.Add("ItLimitsMin", 10)
        h.Add("ItLimitsMax", 120)
        h.Add("insulation", "XLPE")
        ' form_code and hide_fr_lsf are set on the copper records but not on the aluminium ones.
        h.Add("form_code", "O")
        h.Add("hide_fr_lsf", True) 'hide fr and lsf regle.
        h.Add("categories", New Integer() {1, 2, 3, 4, 5, 6, 7, 8})
        ' Seventy-two method codes. The aluminium records drop the eight U21, V22, S23 and T24
        ' codes and keep the other 64 in the same order.
        h.Add("methods", New String() {"A1_14", "A1_15", "A1_29", "A1_30", "A1_32", "A1_33",
                                        "A1_34", "A1_35", "E5_4", "E5_5", "A1_36", "A1_37", "C3_7",
                                        "C3_8", "C3_9", "C3_10", "C3_11",
                                        "C3_12", "C3_13", "C3_14", "C3_15", "C3_16", "C3_17", "C3_18", "C3_19", "C3_20", "C3_21", "C3_22", "F6_4",
                                        "F6_5", "D4_7", "D4_8", "D4_9", "D4_10", "G7_8", "G7_9", "H8_8", "H8_9", "H8_16", "H8_17", "H8_10",
                                        "H8_11", "I9_8", "I9_9", "K11_14", "K11_15", "K11_31", "K11_32", "K11_35", "K11_34", "K11_37", "K11_38",
                                        "K11_40", "K11_41", "M13_8", "M13_9", "U21_3", "U21_4", "V22_5", "V22_6", "S23_15", "S23_16", "T24_19", "T24_20",
                                        "L117_1", "L117_2", "L118_1", "L118_2", "L119_1", "L119_2", "L120_1", "L120_2"})
        ' The PVC and LSOH copper variants share this value, which ends in /M/Cu like their code
        ' suffix.
        h.Add("table_value_cable_code", "XLPE90NA/M/Cu")

        'NR/L2/SIGELP/27408/LSOH/Cu
        h = New Hashtable
        cables.Add(cables.Count, h)
        h.Add("Standard", "NR")
        h.Add("description", "Signalling Power Distribution Cable XLPE/WB/FGT/LSOH")
        h.Add("description_en", "Signalling Power Distribution Cable XLPE/WB/FGT/LSOH")
        h.Add("description_new", "Signalling Power Distribution Cable XLPE/WB/FGT/LSOH")
        h.Add("description_new_en", "Signalling Power Distribution Cable XLPE/WB/FGT/LSOH")
        h.Add("short_description", "NR/L2/SIGELP/27408/LSOH/Cu")
        h.Add("element", "Cu")
        h.Add("core", "M")
        h.Add("max_temperature1", 250)
        h.Add("max_temperature2", 250)
        h.Add("min_temperature", 20)
        h.Add("normal_temperature", 90)
        h.Add("k1_PhaseFault", 143)
        h.Add("k2_PhaseFault", 143)
        h.Add("Run70", 4)
        h.Add("table", "BS/4E2")
        h.Add("table_A", "4E2A")
        h.Add("table_V", "4E2B")
        h.Add("table_DC", "4E2B_DC")
        h.Add("code", "NR/L2/SIGELP/27408/LSOH/Cu")
        h.Add("cpc_default", False)
        h.Add("armour", "Όχι")
        h.Add("armour_en", "No")
        h.Add("s_limit", 120)
        h.Add("ItLimitsMin", 10)
        h.Add("ItLimitsMax", 120)
        h.Add("insulation", "XLPE")
        h.Add("form_code", "O")
        h.Add("hide_fr_lsf", True) 'hide fr and lsf regle.
        h.Add("categories", New Integer() {1, 2, 3, 4, 5, 6, 7, 8})
        h.Add("methods", New String() {"A1_14", "A1_15", "A1_29", "A1_30", "A1_32", "A1_33",
                                        "A1_34", "A1_35", "E5_4", "E5_5", "A1_36", "A1_37", "C3_7",
                                        "C3_8", "C3_9", "C3_10", "C3_11",
                                        "C3_12", "C3_13", "C3_14", "C3_15", "C3_16", "C3_17", "C3_18", "C3_19", "C3_20", "C3_21", "C3_22", "F6_4",
                                        "F6_5", "D4_7", "D4_8", "D4_9", "D4_10", "G7_8", "G7_9", "H8_8", "H8_9", "H8_16", "H8_17", "H8_10",
                                        "H8_11", "I9_8", "I9_9", "K11_14", "K11_15", "K11_31", "K11_32", "K11_35", "K11_34", "K11_37", "K11_38",
                                        "K11_40", "K11_41", "M13_8", "M13_9", "U21_3", "U21_4", "V22_5", "V22_6", "S23_15", "S23_16", "T24_19", "T24_20",
                                        "L117_1", "L117_2", "L118_1", "L118_2", "L119_1", "L119_2", "L120_1", "L120_2"})
        h.Add("table_value_cable_code", "XLPE90NA/M/Cu")

        'NR/L2/SIGELP/27408/PVC/Al
        h = New Hashtable
        ' Aluminium switches element to Al, lowers the fault factor from 143 to 94 and uses its
        ' own table names.
        cables.Add(cables.Count, h)
        h.Add("Standard", "NR")
        h.Add("description", "Signalling Power Distribution Cable XLPE/WB/FGT/PVC")
        h.Add("description_en", "Signalling Power Distribution Cable XLPE/WB/FGT/PVC")
        h.Add("description_new", "Signalling Power Distribution Cable XLPE/WB/FGT/PVC")
        h.Add("description_new_en", "Signalling Power Distribution Cable XLPE/WB/FGT/PVC")
        h.Add("short_description", "NR/L2/SIGELP/27408/PVC/Al")
        h.Add("element", "Al")
        h.Add("core", "M")
        h.Add("max_temperature1", 250)
        h.Add("max_temperature2", 250)
        h.Add("min_temperature", 20)
        h.Add("normal_temperature", 90)
        h.Add("k1_PhaseFault", 94)
        h.Add("k2_PhaseFault", 94)
        ' table is BS/4J2, table_A and table_V are 4L2A and 4L2B, and no table_DC key is added.
        h.Add("table", "BS/4J2")
        h.Add("table_A", "4L2A")
        h.Add("table_V", "4L2B")
        ' Keys here are added in a different order from the copper records. Hashtable lookups
        ' ignore insertion order, so only the set of keys matters.
        h.Add("Run70", 25)
        h.Add("s_limit", 185)
        h.Add("ItLimitsMin", 16)
        h.Add("ItLimitsMax", 185)
        h.Add("code", "NR/L2/SIGELP/27408/PVC/Al")
        h.Add("cpc_default", False)
        h.Add("insulation", "XLPE")
        h.Add("armour", "Όχι")
        h.Add("armour_en", "No")
        h.Add("table_value_cable_code", "XLPE90NA/M/Al")
        ' Category 4 is omitted for aluminium, leaving seven categories.
        h.Add("categories", New Integer() {1, 2, 3, 5, 6, 7, 8})
        'NOTE disabled ABC wiring.
        h.Add("methods", New String() {"A1_14", "A1_15", "A1_29", "A1_30", "A1_32", "A1_33",
                                        "A1_34", "A1_35", "E5_4", "E5_5", "A1_36", "A1_37", "C3_7",
                                        "C3_8", "C3_9", "C3_10", "C3_11",
                                        "C3_12", "C3_13", "C3_14", "C3_15", "C3_16", "C3_17", "C3_18", "C3_19", "C3_20", "C3_21", "C3_22", "F6_4",
                                        "F6_5", "D4_7", "D4_8", "D4_9", "D4_10", "G7_8", "G7_9", "H8_8", "H8_9", "H8_16", "H8_17", "H8_10",
                                        "H8_11", "I9_8", "I9_9", "K11_14", "K11_15", "K11_31", "K11_32", "K11_35", "K11_34", "K11_37", "K11_38",
                                        "K11_40", "K11_41", "M13_8", "M13_9",
                                        "L117_1", "L117_2", "L118_1", "L118_2", "L119_1", "L119_2", "L120_1", "L120_2"})

        'NR/L2/SIGELP/27408/LSOH/Al
        h = New Hashtable
        ' The last record takes the next Count as key. Apart from the sheath text in its naming
        ' fields, it matches the PVC aluminium record.
        cables.Add(cables.Count, h)
        h.Add("Standard", "NR")
        h.Add("description", "Signalling Power Distribution Cable XLPE/WB/FGT/LSOH")
        h.Add("description_en", "Signalling Power Distribution Cable XLPE/WB/FGT/LSOH")
        h.Add("description_new", "Signalling Power Distribution Cable XLPE/WB/FGT/LSOH")
        h.Add("description_new_en", "Signalling Power Distribution Cable XLPE/WB/FGT/LSOH")
        h.Add("short_description", "NR/L2/SIGELP/27408/LSOH/Al")
        h.Add("element", "Al")
        h.Add("core", "M")
        h.Add("max_temperature1", 250)
        h.Add("max_temperature2", 250)
        h.Add("min_temperature", 20)
        h.Add("normal_temperature", 90)
        h.Add("k1_PhaseFault", 94)
        h.Add("k2_PhaseFault", 94)
        h.Add("table", "BS/4J2")
        h.Add("table_A", "4L2A")
        h.Add("table_V", "4L2B")
        h.Add("Run70", 25)
        h.Add("s_limit", 185)
        h.Add("ItLimitsMin", 16)
        h.Add("ItLimitsMax", 185)
        h.Add("code", "NR/L2/SIGELP/27408/LSOH/Al")
        h.Add("cpc_default", False)
        h.Add("insulation", "XLPE")
        h.Add("armour", "Όχι")
        h.Add("armour_en", "No")
        h.Add("table_value_cable_code", "XLPE90NA/M/Al")
        ' Same seven categories and 64 methods as the PVC aluminium record, so both aluminium
        ' variants must be edited together.
        h.Add("categories", New Integer() {1, 2, 3, 5, 6, 7, 8})
        'NOTE disabled ABC wiring.
        h.Add("methods", New String() {"A1_14", "A1_15", "A1_29", "A1_30", "A1_32", "A1_33",
                                        "A1_34", "A1_35", "E5_4", "E5_5", "A1_36", "A1_37", "C3_7",
                                        "C3_8", "C3_9", "C3_10", "C3_11",
                                        "C3_12", "C3_13", "C3_14", "C3_15", "C3_16", "C3_17", "C3_18", "C3_19", "C3_20", "C3_21", "C3_22", "F6_4",
                                        "F6_5", "D4_7", "D4_8", "D4_9", "D4_10", "G7_8", "G7_9", "H8_8", "H8_9", "H8_16", "H8_17", "H8_10",
                                        "H8_11", "I9_8", "I9_9", "K11_14", "K11_15", "K11_31", "K11_32", "K11_35", "K11_34", "K11_37", "K11_38",
                                        "K11_40", "K11_41", "M13_8", "M13_9",
                                        "L117_1", "L117_2", "L118_1", "L118_2", "L119_1", "L119_2", "L120_1", "L120_2"})

    End Sub

End Module
