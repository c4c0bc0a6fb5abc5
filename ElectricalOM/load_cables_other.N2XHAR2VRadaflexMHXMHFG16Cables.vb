' Builds catalogue entries for several cable families and appends them to a caller-supplied
' Hashtable keyed by a running index. Each routine creates a fresh Hashtable per cable type, adds
' it to the outer table under the current Count, and then fills it with string-keyed properties:
' display texts, conductor and core codes, temperatures, fault constants, lookup table names,
' flags, and the allowed method codes with their categories. The entry is added before it is
' filled, and Hashtable keeps the object reference, so the later Add calls still appear in the
' catalogue. The routines share no state. Their only link is the index sequence, so the order in
' which they run decides which cable sits at which key.
Partial Module load_cables_other

    ''' <summary>
    ''' Appends two entries, single core then multi core, so a caller starting from an empty table
    ''' gets keys 0 and 1. The parameter is only read and added to and is never reassigned.
    ''' </summary>
    Friend Sub load_N2XH(ByRef cables As Hashtable)
        ' One local variable is reused for both entries. Rebinding it to a new Hashtable leaves
        ' the first entry untouched in the outer table.
        Dim cable As Hashtable = Nothing

        '---------------------------------------------------------------------------------------------------
        '---------------------------------------------------------------------------------------------------
        'N2XH/S/Cu
        '---------------------------------------------------------------------------------------------------
        '---------------------------------------------------------------------------------------------------
        'N2XH Single Core Enhanced LSZH-FRNC KEMA IEC 60502-1
        '---------------------------------------------------------------------------------------------------
        cable = New Hashtable
        ' The key is the entry count before the add, so keys stay 0, 1, 2… only while the table
        ' holds consecutive integer keys from 0. If another key already equals the count,
        ' Hashtable.Add throws ArgumentException and nothing is appended.
        cables.Add(cables.Count, cable)

        ' Every key in this entry is a fresh string literal. Adding the same key twice to one
        ' entry would throw, so a property that is edited must be changed in place and not added
        ' again.
        cable.Add("Standard", "EN")

        '---------------------------------------------------------------------------------------------------
        cable.Add("description", "N2XH Single Core Enhanced LSZH-FRNC KEMA IEC 60502-1")
        ' The four description keys hold identical text here. Each one must still be set
        ' separately, because a reader looking up one of them does not fall back to another.
        cable.Add("description_en", "N2XH Single Core Enhanced LSZH-FRNC KEMA IEC 60502-1")
        cable.Add("description_new", "N2XH Single Core Enhanced LSZH-FRNC KEMA IEC 60502-1")
        cable.Add("description_new_en", "N2XH Single Core Enhanced LSZH-FRNC KEMA IEC 60502-1")

        ' Material and core are repeated inside the slash-separated short text. If "element" or
        ' "core" changes, update this string too, since nothing derives it.
        cable.Add("short_description", "N2XH/S/Cu")
        cable.Add("element", "Cu")
        cable.Add("core", "S")
        ' Values are stored as boxed Integer. A consumer must convert them rather than cast them
        ' directly to Double.
        cable.Add("max_temperature1", 220)
        cable.Add("max_temperature2", 220)
        cable.Add("min_temperature", 20)
        cable.Add("normal_temperature", 90)
        ' Both fault keys use 143 for the copper entries in this module. The aluminium entries
        ' further down use 94.
        cable.Add("k1_PhaseFault", 143)
        cable.Add("k2_PhaseFault", 143)
        cable.Add("table", "N2XH")
        ' Table names are plain strings used for later lookup. A misspelling here fails only where
        ' the name is resolved, not at load time.
        cable.Add("table_A", "4E1A")
        cable.Add("table_V", "4E1B")
        cable.Add("table_DC", "4E1B_DC")
        cable.Add("code", "N2XH/S/Cu")
        ' The single-core entry keeps its table code under "code_tables", while the other XLPE90NA
        ' entries in this module use "table_value_cable_code". A reader needs the matching key for
        ' each.
        cable.Add("code_tables", "XLPE90NA/S/Cu")

        '---------------------------------------------------------------------------------------------------
        cable.Add("cpc_default", False)
        ' Holds the Greek-language counterpart of "armour_en", so the two must be kept in step
        ' when either one changes.
        cable.Add("armour", "Όχι")
        cable.Add("armour_en", "No")
        cable.Add("insulation", "XLPE")
        cable.Add("form_code", "O")
        cable.Add("hide_fr_lsf", True)
        ' This is the only entry in this module that sets "FP". A reader looking it up on the
        ' others gets Nothing.
        cable.Add("FP", True)

        '---------------------------------------------------------------------------------------------------
        Dim methods4 As String() = {
            "D4_3", "D4_4", "D4_5", "D4_6", "D4_7", "D4_8", "D4_9", "D4_10",
            "C3_3", "C3_4",
            "G7_6", "G7_7",
            "H8_6", "H8_7", "H8_12", "H8_13",
            "H8_10", "H8_11",
            "I9_6", "I9_7",
            "A1_11", "A1_12", "A1_13", "A1_36", "A1_37", "A1_38",
            "A1_29", "A1_30", "A1_31",
            "K11_31", "K11_11", "K11_12", "K11_13", "K11_32", "K11_33", "K11_34", "K11_35", "K11_36", "K11_37", "K11_38", "K11_39", "K11_40", "K11_41", "K11_42",
            "L12_6", "L12_7", "L12_8", "L12_9", "L12_10",
            "L12_41", "L12_42", "L12_43", "L12_44", "L12_45", "L12_46", "L12_47", "L12_48", "L12_49", "L12_50", "L12_51", "L12_52",
            "C3_7", "C3_8", "C3_9", "C3_10", "C3_11", "C3_12", "C3_13", "C3_14", "C3_15", "C3_16",
            "H8_14", "H8_15",
            "C3_17", "C3_18", "C3_19", "C3_20", "C3_21", "C3_22",
            "A1_32", "A1_33", "A1_34", "A1_35", "T24_23", "T24_24"
        }
        ' A new array is built on each call. No other entry shares it, so editing one cable's
        ' categories does not affect another's.
        Dim cat4 As Integer() = {1, 2, 3, 4, 5, 6, 7}

        ' The categories and methods arrays are stored by reference. A consumer that changes them
        ' changes this catalogue entry.
        cable.Add("categories", cat4)
        cable.Add("methods", methods4)

        '---------------------------------------------------------------------------------------------------
        cable = New Hashtable
        ' The same pattern repeats: append first under the next Count, then fill. Starting from an
        ' empty table this entry receives key 1.
        cables.Add(cables.Count, cable)

        cable.Add("Standard", "EN")

        cable.Add("description", "N2XH Multi Core Enhanced LSZH-FRNC KEMA IEC 60502-1")
        cable.Add("description_en", "N2XH Multi Core Enhanced LSZH-FRNC KEMA IEC 60502-1")
        cable.Add("description_new", "N2XH Multi Core Enhanced LSZH-FRNC KEMA IEC 60502-1")
        cable.Add("description_new_en", "N2XH Multi Core Enhanced LSZH-FRNC KEMA IEC 60502-1")
        cable.Add("short_description", "N2XH/M/Cu")
        cable.Add("element", "Cu")
        cable.Add("core", "M")
        cable.Add("max_temperature1", 220)
        cable.Add("max_temperature2", 220)
        cable.Add("min_temperature", 20)
        cable.Add("normal_temperature", 90)
        cable.Add("k1_PhaseFault", 143)
        cable.Add("k2_PhaseFault", 143)
        cable.Add("table", "N2XH")
        cable.Add("table_A", "4E2A")
        cable.Add("table_V", "4E2B")
        cable.Add("table_DC", "4E2B_DC")
        ' This entry has no "code_tables" key. Its table code is added under
        ' "table_value_cable_code" after the methods.
        cable.Add("code", "N2XH/M/Cu")

        cable.Add("cpc_default", False)
        cable.Add("armour", "Όχι")
        cable.Add("armour_en", "No")
        cable.Add("insulation", "XLPE")
        cable.Add("hide_fr_lsf", True)
        cable.Add("form_code", "O")

        '---------------------------------------------------------------------------------------------------
        Dim methods As String() = {
            "A1_14", "A1_15", "A1_29", "A1_30", "A1_32", "A1_33", "A1_34", "A1_35", "E5_4", "E5_5",
            "A1_36", "A1_37",
            "C3_7", "C3_8", "C3_9", "C3_10", "C3_11", "C3_12", "C3_13", "C3_14", "C3_15", "C3_16",
            "C3_17", "C3_18", "C3_19", "C3_20", "C3_21", "C3_22",
            "F6_4", "F6_5",
            "D4_7", "D4_8", "D4_9", "D4_10",
            "G7_8", "G7_9",
            "H8_8", "H8_9", "H8_16", "H8_17",
            "H8_10", "H8_11",
            "I9_8", "I9_9",
            "K11_14", "K11_15", "K11_31", "K11_32", "K11_35", "K11_34", "K11_37", "K11_38", "K11_40", "K11_41",
            "M13_8", "M13_9",
            "T24_19", "T24_20"
        }

        ' The method list above matches, item for item, the one in load_MHXMH_J_LSZH. The two are
        ' separate literals, so an edit must be made in both places to keep them alike.
        Dim categories As Integer() = {1, 2, 3, 4, 5, 6, 7}

        cable.Add("categories", categories)
        cable.Add("methods", methods)
        ' Added last. The order of Add calls does not matter for Hashtable lookup, only the key
        ' itself.
        cable.Add("table_value_cable_code", "XLPE90NA/M/Cu")

    End Sub

    ''' <summary>
    ''' Appends a single-core and a multi-core aluminium entry. Unlike the other routines here, each
    ''' entry also carries two method-table arrays that line up with "methods" by position.
    ''' </summary>
    Friend Sub load_U_1000_AR2V(ByRef cables As Hashtable)
        Dim cable As Hashtable = Nothing
        '---------------------------------------------------------------------------------------------------
        '---------------------------------------------------------------------------------------------------
        '---------------------------------------------------------------------------------------------------
        'Table NFC32
        '---------------------------------------------------------------------------------------------------
        '---------------------------------------------------------------------------------------------------
        '---------------------------------------------------------------------------------------------------
        'Single Core
        '---------------------------------------------------------------------------------------------------
        cable = New Hashtable
        ' The blank lines between the add and the fill have no effect. The entry is already in the
        ' catalogue and is filled through the shared reference.
        cables.Add(cables.Count, cable)


        cable.Add("Standard", "EN")

        '---------------------------------------------------------------------------------------------------
        cable.Add("description", "U-1000 AR2V Single Core")
        cable.Add("description_en", "U-1000 AR2V Single Core")
        cable.Add("description_new", "U-1000 AR2V Single Core")
        cable.Add("description_new_en", "U-1000 AR2V Single Core")

        ' The short text carries "Al", matching "element".
        cable.Add("short_description", "U-1000-AR2V/S/Al")
        cable.Add("element", "Al")
        cable.Add("core", "S")
        ' These entries use 250 for both maximum temperatures, against 220 in the N2XH entries
        ' above.
        cable.Add("max_temperature1", 250)
        cable.Add("max_temperature2", 250)
        cable.Add("min_temperature", 20)
        cable.Add("normal_temperature", 90)
        ' The aluminium entries use 94 for both fault constants, against 143 on the copper entries
        ' in this module.
        cable.Add("k1_PhaseFault", 94)
        cable.Add("k2_PhaseFault", 94)
        ' This entry has no "table_DC" key. A consumer must cope with that key being absent.
        cable.Add("table", "NFC32")
        cable.Add("table_A", "NFC32S_A")
        cable.Add("table_V", "NFC32S_B")
        cable.Add("code", "U-1000-AR2V/S/Cu")

        '---------------------------------------------------------------------------------------------------
        cable.Add("cpc_default", False)
        cable.Add("armour", "Όχι")
        cable.Add("armour_en", "No")
        cable.Add("insulation", "XLPE")
        cable.Add("form_code", "O")
        '---------------------------------------------------------------------------------------------------
        cable.Add("categories", {4, 6})
        ' This list has 16 codes: 3 K11 codes, 11 more K11 codes and 2 T24 codes. The two arrays
        ' below have the same length.
        cable.Add("methods", {
                 "K11_1", "K11_2", "K11_3",
                 "K11_31", "K11_32", "K11_33", "K11_34", "K11_35", "K11_36", "K11_37", "K11_38", "K11_39", "K11_40", "K11_41",
                 "T24_1", "T24_2"
                 })
        ' Each entry sits at the same index as its code in "methods". For example, index 1 pairs
        ' "K11_2" with "1/2/3", and index 14 pairs "T24_1" with "24/1/1". Inserting a method
        ' without inserting here at the same position would shift every later pairing.
        cable.Add("methods_table", {
                 "1/1/1", "1/2/3", "1/2/3",
                 "1/1/1", "1/2/3", "1/2/3", "1/1/1", "1/2/3", "1/2/3", "1/1/1", "1/2/3", "1/2/3", "1/1/1", "1/2/3",
                 "24/1/1", "24/2/3"
                 })
        ' This is the parallel single-phase variant, again 16 entries long. Every K11 position
        ' maps to "1/1/1" and both T24 positions map to "24/1/1", so it differs from
        ' "methods_table" wherever that array has "/2/3".
        cable.Add("methods_table1ph", {
                 "1/1/1", "1/1/1", "1/1/1",
                 "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1",
                 "24/1/1", "24/1/1"
                 })
        '---------------------------------------------------------------------------------------------------
        'Multi Core
        '---------------------------------------------------------------------------------------------------

        cable = New Hashtable
        ' This is the multi-core aluminium entry. From an empty table it lands at the next index
        ' after the single-core one.
        cables.Add(cables.Count, cable)

        cable.Add("Standard", "EN")

        '---------------------------------------------------------------------------------------------------
        cable.Add("description", "U-1000 AR2V Multi Core")
        cable.Add("description_en", "U-1000 AR2V Multi Core")
        cable.Add("description_new", "U-1000 AR2V Multi Core")
        cable.Add("description_new_en", "U-1000 AR2V Multi Core")
        cable.Add("short_description", "U-1000-AR2V/M/Al")
        cable.Add("element", "Al")
        cable.Add("core", "M")
        cable.Add("max_temperature1", 250)
        cable.Add("max_temperature2", 250)
        cable.Add("min_temperature", 20)
        cable.Add("normal_temperature", 90)
        cable.Add("k1_PhaseFault", 94)
        cable.Add("k2_PhaseFault", 94)
        cable.Add("table", "NFC32")
        ' The multi-core entry switches to the "M" variants of the table names, mirroring the S/M
        ' split used for "core".
        cable.Add("table_A", "NFC32M_A")
        cable.Add("table_V", "NFC32M_B")
        cable.Add("code", "U-1000-AR2V/M/Cu")

        '---------------------------------------------------------------------------------------------------
        cable.Add("cpc_default", False)
        cable.Add("armour", "Όχι")
        cable.Add("armour_en", "No")
        cable.Add("insulation", "XLPE")
        cable.Add("form_code", "O")
        '---------------------------------------------------------------------------------------------------
        cable.Add("categories", {4, 6})
        ' There are 12 codes here, and both arrays below also have 12, keeping the pairing by
        ' index. For example, index 10 pairs "T24_1" with "24/1/1" in both tables.
        cable.Add("methods", {
                 "K11_14", "K11_15",
                 "K11_31", "K11_32", "K11_34", "K11_35", "K11_37", "K11_38", "K11_40", "K11_41",
                 "T24_1", "T24_2"
                  })
        ' Positions alternate "1/1/1" and "1/2/3" through the K11 codes, then the T24 pair
        ' follows. Keep this order in step with "methods".
        cable.Add("methods_table", {
                 "1/1/1", "1/2/3",
                 "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3",
                 "24/1/1", "24/2/3"
                 })
        ' This is the single-phase counterpart. All positions collapse to the "/1/1" forms, just
        ' as in the single-core entry.
        cable.Add("methods_table1ph", {
                 "1/1/1", "1/1/1",
                 "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1",
                 "24/1/1", "24/1/1"
                 })
    End Sub

    ''' <summary>
    ''' Appends one single-core copper entry. Its method list is the N2XH single-core list without
    ''' the two T24 codes, extended with V22 and L117 to L120 codes, and its categories run up to 8.
    ''' </summary>
    Friend Sub load_RADAFLEX(ByRef cables As Hashtable)
        Dim cable As Hashtable = Nothing
        '---------------------------------------------------------------------------------------------------
        '---------------------------------------------------------------------------------------------------
        '---------------------------------------------------------------------------------------------------
        'Table 4E1A
        '---------------------------------------------------------------------------------------------------
        '---------------------------------------------------------------------------------------------------
        '---------------------------------------------------------------------------------------------------
        'Single Core
        '---------------------------------------------------------------------------------------------------
        cable = New Hashtable
        ' This entry sets no "Standard" key, so a consumer reading it gets Nothing for that
        ' property.
        cables.Add(cables.Count, cable)
        '---------------------------------------------------------------------------------------------------
        cable.Add("description", "RADAFLEX A Power Cable")
        cable.Add("description_en", "RADAFLEX A Power Cable")
        cable.Add("description_new", "RADAFLEX A Power Cable")
        cable.Add("description_new_en", "RADAFLEX A Power Cable")
        cable.Add("short_description", "RADAFLEX A")
        cable.Add("element", "Cu")
        cable.Add("core", "S")
        cable.Add("max_temperature1", 250)
        cable.Add("max_temperature2", 250)
        cable.Add("min_temperature", 20)
        cable.Add("normal_temperature", 90)
        cable.Add("k1_PhaseFault", 143)
        cable.Add("k2_PhaseFault", 143)
        cable.Add("table", "4E1")
        cable.Add("table_A", "4E1A")
        cable.Add("table_V", "4E1B")
        cable.Add("table_DC", "4E1B_DC")
        ' "Run70" appears in only two entries in this module: 0 here and 4 in the NHXMH-J entry.
        ' Other entries lack the key altogether.
        cable.Add("Run70", 0)
        cable.Add("code", "RADAFLEX A/M/Cu")
        cable.Add("cpc_default", False)
        cable.Add("hide_fr_lsf", True)
        cable.Add("armour", "Όχι")
        cable.Add("armour_en", "No")
        cable.Add("insulation", "XLPE")
        cable.Add("form_code", "O")

        '---------------------------------------------------------------------------------------------------
        Dim methods As String() =
            {
             "D4_3", "D4_4", "D4_5", "D4_6", "D4_7", "D4_8", "D4_9", "D4_10",
             "C3_3", "C3_4",
             "G7_6", "G7_7",
             "H8_6", "H8_7", "H8_12", "H8_13",
             "H8_10", "H8_11",
             "I9_6", "I9_7",
             "A1_11", "A1_12", "A1_13", "A1_36", "A1_37", "A1_38",
             "A1_29", "A1_30", "A1_31",
             "K11_31", "K11_11", "K11_12", "K11_13", "K11_32", "K11_33", "K11_34", "K11_35", "K11_36", "K11_37", "K11_38", "K11_39", "K11_40", "K11_41", "K11_42",
             "L12_6", "L12_7", "L12_8", "L12_9", "L12_10",
             "L12_41", "L12_42", "L12_43", "L12_44", "L12_45", "L12_46", "L12_47", "L12_48", "L12_49", "L12_50", "L12_51", "L12_52",
             "C3_7", "C3_8", "C3_9", "C3_10", "C3_11", "C3_12", "C3_13", "C3_14", "C3_15", "C3_16",
             "H8_14", "H8_15",
             "C3_17", "C3_18", "C3_19", "C3_20", "C3_21", "C3_22",
             "A1_32", "A1_33", "A1_34", "A1_35",
                  "V22_3", "V22_4", "L117_5", "L117_6", "L117_7", "L117_8",
                  "L118_4", "L118_5", "L118_3", "L119_4", "L119_5", "L119_3",
                  "L120_6", "L120_7", "L120_8", "L120_9", "L120_5"
            }

        ' This is one of two entries in this module whose categories include 8. The other is the
        ' FG16OM16 entry.
        Dim categories As Integer() = {1, 2, 3, 4, 5, 6, 7, 8}
        cable.Add("categories", categories)
        cable.Add("methods", methods)
        ' Although "core" is "S" here, this entry uses "table_value_cable_code" rather than the
        ' "code_tables" key of the N2XH single-core entry.
        cable.Add("table_value_cable_code", "XLPE90NA/S/Cu")
    End Sub

    ''' <summary>
    ''' Appends one multi-core copper entry. The two identical banner comments above it frame a
    ''' single entry.
    ''' </summary>
    Friend Sub load_MHXMH_J_LSZH(ByRef cables As Hashtable)
        Dim cable As Hashtable = Nothing

        '---------------------------------------------------------------------------------------------------
        '---------------------------------------------------------------------------------------------------
        '---------------------------------------------------------------------------------------------------
        'NHXMH-J Cable LSZH 300/500V
        '---------------------------------------------------------------------------------------------------
        '---------------------------------------------------------------------------------------------------
        '---------------------------------------------------------------------------------------------------
        'NHXMH-J Cable LSZH 300/500V
        '---------------------------------------------------------------------------------------------------
        cable = New Hashtable
        cables.Add(cables.Count, cable)

        cable.Add("Standard", "EN")

        '---------------------------------------------------------------------------------------------------
        cable.Add("description", "NHXMH-J Cable LSZH 300/500V")
        cable.Add("description_en", "NHXMH-J Cable LSZH 300/500V")
        cable.Add("description_new", "NHXMH-J Cable LSZH 300/500V")
        cable.Add("description_new_en", "NHXMH-J Cable LSZH 300/500V")
        cable.Add("short_description", "NHXMH-J(LSZH)/M/Cu")
        cable.Add("element", "Cu")
        cable.Add("core", "M")
        cable.Add("max_temperature1", 250)
        cable.Add("max_temperature2", 250)
        cable.Add("min_temperature", 20)
        cable.Add("normal_temperature", 90)
        cable.Add("k1_PhaseFault", 143)
        cable.Add("k2_PhaseFault", 143)
        cable.Add("table", "NHXMH")
        cable.Add("table_A", "4E2A")
        cable.Add("table_V", "4E2B")
        cable.Add("table_DC", "4E2B_DC")
        ' This is the non-zero "Run70" value in this module. The other entry with the key sets it
        ' to 0.
        cable.Add("Run70", 4)
        cable.Add("code", "NHXMH-J(LSZH)/M/Cu")
        cable.Add("armour", "Όχι")
        cable.Add("armour_en", "No")
        ' "s_limit", "ItLimitsMin" and "ItLimitsMax" are set only on this entry in this module.
        cable.Add("s_limit", 25)
        ' 1.5 is boxed as Double while the maximum of 25 is boxed as Integer. A reader comparing
        ' the two must convert both to a common type rather than cast them.
        cable.Add("ItLimitsMin", 1.5)
        cable.Add("ItLimitsMax", 25)
        cable.Add("insulation", "XLPE")
        cable.Add("hide_fr_lsf", True)
        cable.Add("form_code", "O")
        '---------------------------------------------------------------------------------------------------
        Dim method4mh As String() = {
                 "A1_14", "A1_15", "A1_29", "A1_30", "A1_32", "A1_33", "A1_34", "A1_35", "E5_4", "E5_5",
                 "A1_36", "A1_37",
                 "C3_7", "C3_8", "C3_9", "C3_10", "C3_11", "C3_12", "C3_13", "C3_14", "C3_15", "C3_16",
                 "C3_17", "C3_18", "C3_19", "C3_20", "C3_21", "C3_22",
                 "F6_4", "F6_5",
                 "D4_7", "D4_8", "D4_9", "D4_10",
                 "G7_8", "G7_9",
                 "H8_8", "H8_9", "H8_16", "H8_17",
                 "H8_10", "H8_11",
                 "I9_8", "I9_9",
                 "K11_14", "K11_15", "K11_31", "K11_32", "K11_35", "K11_34", "K11_37", "K11_38", "K11_40", "K11_41",
            "M13_8", "M13_9",
                 "T24_19", "T24_20"
                  }
        ' These categories run from 1 to 7, the same set as both N2XH entries.
        Dim cat4mh As Integer() = {1, 2, 3, 4, 5, 6, 7}

        cable.Add("categories", cat4mh)
        cable.Add("methods", method4mh)
        ' The table code is the same string as in the N2XH multi-core entry, matching the shared
        ' method list.
        cable.Add("table_value_cable_code", "XLPE90NA/M/Cu")
    End Sub

    ''' <summary>
    ''' Appends one multi-core copper entry. The local uses an underscore name but follows the same
    ''' append-then-fill pattern as the other routines.
    ''' </summary>
    Friend Sub load_FG16OM16(ByRef cables As Hashtable)
        Dim _cable As Hashtable = Nothing

        '---------------------------------------------------------------------------------------------------
        '---------------------------------------------------------------------------------------------------
        '---------------------------------------------------------------------------------------------------
        'FG16OM16 0,6/1 kV Repero® Plus
        '---------------------------------------------------------------------------------------------------
        '---------------------------------------------------------------------------------------------------
        '---------------------------------------------------------------------------------------------------
        'Multi Core
        '---------------------------------------------------------------------------------------------------
        _cable = New Hashtable
        ' The entry enters the catalogue before any properties are set. If an Add below throws, a
        ' partly filled entry remains at this key.
        cables.Add(cables.Count, _cable)
        _cable.Add("Standard", "EN")
        '---------------------------------------------------------------------------------------------------
        _cable.Add("description", "FG16OM16 0,6/1 kV Repero® Plus")
        _cable.Add("description_en", "FG16OM16 0,6/1 kV Repero® Plus")
        _cable.Add("description_new", "FG16OM16 0,6/1 kV Repero® Plus")
        _cable.Add("description_new_en", "FG16OM16 0,6/1 kV Repero® Plus")
        _cable.Add("short_description", "FG16OM16/M/Cu")
        _cable.Add("element", "Cu")
        _cable.Add("core", "M")
        _cable.Add("max_temperature1", 250)
        _cable.Add("max_temperature2", 250)
        _cable.Add("min_temperature", 20)
        _cable.Add("normal_temperature", 90)
        _cable.Add("k1_PhaseFault", 143)
        _cable.Add("k2_PhaseFault", 143)
        _cable.Add("table", "FG16OM16")
        _cable.Add("table_A", "4E2A")
        _cable.Add("table_V", "4E2B")
        _cable.Add("table_DC", "4E2B_DC")
        _cable.Add("code", "FG16OM16/M/Cu")
        _cable.Add("armour", "Όχι")
        _cable.Add("armour_en", "No")
        _cable.Add("insulation", "XLPE")
        _cable.Add("hide_fr_lsf", True)
        _cable.Add("form_code", "O")
        ' This list starts with the same codes as the NHXMH-J list. It then adds two S23 codes and
        ' eight L117 to L120 codes, which go with category 8 being allowed below.
        Dim methods As String() = {
                 "A1_14", "A1_15", "A1_29", "A1_30", "A1_32", "A1_33", "A1_34", "A1_35", "E5_4", "E5_5",
                 "A1_36", "A1_37",
                 "C3_7", "C3_8", "C3_9", "C3_10", "C3_11", "C3_12", "C3_13", "C3_14", "C3_15", "C3_16",
                 "C3_17", "C3_18", "C3_19", "C3_20", "C3_21", "C3_22",
                 "F6_4", "F6_5",
                 "D4_7", "D4_8", "D4_9", "D4_10",
                 "G7_8", "G7_9",
                 "H8_8", "H8_9", "H8_16", "H8_17",
                 "H8_10", "H8_11",
                 "I9_8", "I9_9",
                 "K11_14", "K11_15", "K11_31", "K11_32", "K11_35", "K11_34", "K11_37", "K11_38", "K11_40", "K11_41",
                 "M13_8", "M13_9",
                 "T24_19", "T24_20",
                 "S23_15", "S23_16",
                 "L117_1", "L117_2", "L118_1", "L118_2", "L119_1", "L119_2", "L120_1", "L120_2"
                  }
        ' This range is wider by one than in the NHXMH-J entry, whose method list this one
        ' extends.
        Dim categories As Integer() = {1, 2, 3, 4, 5, 6, 7, 8}

        _cable.Add("categories", categories)
        _cable.Add("methods", methods)
        ' Like the other multi-core copper entries, it points to the "XLPE90NA/M/Cu" table code.
        _cable.Add("table_value_cable_code", "XLPE90NA/M/Cu")
    End Sub

End Module
