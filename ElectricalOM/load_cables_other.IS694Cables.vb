' Appends four cable-type records to a caller-supplied Hashtable, each record being its own
' Hashtable of string-keyed properties. The records cover copper and aluminium conductors, each in
' single-core and multicore form. They share temperatures, insulation, armour and categories. They
' differ in element, core letter, k values and table names, and the multicore records list two
' extra installation methods. Outer keys come from the table's count at each insert, so the
' caller's existing keys must run 0 to Count-1 for all four inserts to succeed.
Partial Module load_cables_other
    ''' <summary>
    ''' Each insert takes the outer table's current Count as its integer key, so an empty table ends
    ''' up with keys 0 to 3, and a table holding keys 0 to 9 gains keys 10 to 13. If the table
    ''' already holds a key equal to Count, for example keys 0 and 2 with Count 2, Hashtable.Add
    ''' throws ArgumentException and the remaining records are not added.
    ''' </summary>
    Friend Sub load_cables_IS694(ByRef cables As Hashtable)
        Dim cable As Hashtable = Nothing

        '1
        cable = New Hashtable
        ' The record is stored before its fields are set; because the outer table holds the same
        ' Hashtable object, the fields added below are visible through it. If a later field Add
        ' throws, a partly filled record stays in the table.
        cables.Add(cables.Count, cable)
        ' Readers must use these exact key strings. A default Hashtable compares keys
        ' case-sensitively, so "Standard" with a capital S is a different key from "standard".
        cable.Add("Standard", "IS")
        cable.Add("description", "Flexible single-core 70°C PVC insulated")
        cable.Add("description_en", "Flexible single-core 70°C PVC insulated")
        cable.Add("description_new", "Flexible single-core 70°C PVC insulated")
        cable.Add("description_new_en", "Flexible single-core 70°C PVC insulated")
        ' short_description and code hold the same string, built as insulation and temperature,
        ' then the table label, core letter and element, separated by slashes.
        cable.Add("short_description", "Pvc70-IS694/S/Cu")
        cable.Add("element", "Cu")
        cable.Add("core", "S")
        ' Stored as boxed Integers. A reader using DirectCast to Double or Short would fail on
        ' these values.
        cable.Add("max_temperature1", 160)
        cable.Add("max_temperature2", 140)
        cable.Add("min_temperature", 20)
        cable.Add("normal_temperature", 70)
        ' Copper records use 115 and 103 for the two k values, while the aluminium records below
        ' use 76 and 68 with the same temperature fields.
        cable.Add("k1_PhaseFault", 115)
        cable.Add("k2_PhaseFault", 103)
        cable.Add("table", "694")
        ' Table names are "IS694", then the element, then the core letter, then a suffix. Copper
        ' single-core gives IS694CuS_A for table_A, and table_V uses the _B suffix, giving
        ' IS694CuS_B.
        cable.Add("table_A", "IS694CuS_A")
        cable.Add("table_V", "IS694CuS_B")
        cable.Add("code", "Pvc70-IS694/S/Cu")
        cable.Add("cpc_default", False)
        ' armour holds the Greek word for no, and armour_en holds its English counterpart. Both
        ' description fields hold the same English text.
        cable.Add("armour", "Όχι")
        cable.Add("armour_en", "No")
        cable.Add("insulation", "PVC")
        cable.Add("form_code", "O")
        ' Every record in this sub lists the same categories, and 4 is not among them.
        cable.Add("categories", New Integer() {1, 2, 3, 5, 6})
        ' Methods come in consecutive pairs such as A1_16 and A1_17, and methods_table alternates
        ' "1/1/1" and "1/2/3". Matched by index, the first method of each pair gets "1/1/1" and
        ' the second gets "1/2/3", so index 0 (A1_16) gives "1/1/1" and index 1 (A1_17) gives
        ' "1/2/3". Reordering one array without the others breaks this pairing.
        cable.Add("methods", New String() {"A1_16", "A1_17", "A1_29", "A1_30", "A1_36", "A1_37", "C3_7", "C3_8", "C3_9", "C3_10", "C3_11", "C3_12", "C3_13", "C3_14", "C3_15", "C3_16", "C3_17", "C3_18", "C3_19", "C3_20", "C3_21", "C3_22", "F6_4", "F6_5", "G7_8", "G7_9", "H8_8", "H8_9", "H8_10", "H8_11", "I9_8", "I9_9", "K11_16", "K11_17", "K11_31", "K11_32", "K11_34", "K11_35", "K11_37", "K11_38", "K11_40", "K11_41", "M13_10", "M13_11"})
        cable.Add("methods_table", New String() {"1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3"})
        ' Every single-phase entry is "1/1/1", so both methods of a pair get the same value here.
        cable.Add("methods_table1ph", New String() {"1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1"})

        '2
        cable = New Hashtable
        cables.Add(cables.Count, cable)
        cable.Add("Standard", "IS")
        cable.Add("description", "Flexible Multicore 70°C PVC insulated")
        cable.Add("description_en", "Flexible Multicore 70°C PVC insulated")
        cable.Add("description_new", "Flexible Multicore 70°C PVC insulated")
        cable.Add("description_new_en", "Flexible Multicore 70°C PVC insulated")
        cable.Add("short_description", "Pvc70-IS694/M/Cu")
        cable.Add("element", "Cu")
        cable.Add("core", "M")
        cable.Add("max_temperature1", 160)
        cable.Add("max_temperature2", 140)
        cable.Add("min_temperature", 20)
        cable.Add("normal_temperature", 70)
        cable.Add("k1_PhaseFault", 115)
        cable.Add("k2_PhaseFault", 103)
        cable.Add("table", "694")
        cable.Add("table_A", "IS694CuM_A")
        cable.Add("table_V", "IS694CuM_B")
        cable.Add("code", "Pvc70-IS694/M/Cu")
        cable.Add("cpc_default", False)
        cable.Add("armour", "Όχι")
        cable.Add("armour_en", "No")
        cable.Add("insulation", "PVC")
        cable.Add("form_code", "O")
        cable.Add("categories", New Integer() {1, 2, 3, 5, 6})
        ' The multicore list inserts H8_16 and H8_17 between H8_9 and H8_10, so H8_10 moves from
        ' index 28 in the single-core list to index 30 here. Because H8_16 lands on even index 28,
        ' it still lines up with "1/1/1", and H8_17 lines up with "1/2/3".
        cable.Add("methods", New String() {"A1_16", "A1_17", "A1_29", "A1_30", "A1_36", "A1_37", "C3_7", "C3_8", "C3_9", "C3_10", "C3_11", "C3_12", "C3_13", "C3_14", "C3_15", "C3_16", "C3_17", "C3_18", "C3_19", "C3_20", "C3_21", "C3_22", "F6_4", "F6_5", "G7_8", "G7_9", "H8_8", "H8_9", "H8_16", "H8_17", "H8_10", "H8_11", "I9_8", "I9_9", "K11_16", "K11_17", "K11_31", "K11_32", "K11_34", "K11_35", "K11_37", "K11_38", "K11_40", "K11_41", "M13_10", "M13_11"})
        cable.Add("methods_table", New String() {"1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3"})
        cable.Add("methods_table1ph", New String() {"1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1"})

        '3
        cable = New Hashtable
        cables.Add(cables.Count, cable)
        cable.Add("Standard", "IS")
        cable.Add("description", "Flexible single-core 70°C PVC insulated")
        cable.Add("description_en", "Flexible single-core 70°C PVC insulated")
        cable.Add("description_new", "Flexible single-core 70°C PVC insulated")
        cable.Add("description_new_en", "Flexible single-core 70°C PVC insulated")
        cable.Add("short_description", "Pvc70-IS694/S/Al")
        cable.Add("element", "Al")
        cable.Add("core", "S")
        cable.Add("max_temperature1", 160)
        cable.Add("max_temperature2", 140)
        cable.Add("min_temperature", 20)
        cable.Add("normal_temperature", 70)
        ' Apart from the element letters in names and codes, these aluminium records differ from
        ' the copper ones only in the two k values.
        cable.Add("k1_PhaseFault", 76)
        cable.Add("k2_PhaseFault", 68)
        cable.Add("table", "694")
        cable.Add("table_A", "IS694AlS_A")
        cable.Add("table_V", "IS694AlS_B")
        cable.Add("code", "Pvc70-IS694/S/Al")
        cable.Add("cpc_default", False)
        cable.Add("armour", "Όχι")
        cable.Add("armour_en", "No")
        cable.Add("insulation", "PVC")
        cable.Add("form_code", "O")
        cable.Add("categories", New Integer() {1, 2, 3, 5, 6})
        cable.Add("methods", New String() {"A1_16", "A1_17", "A1_29", "A1_30", "A1_36", "A1_37", "C3_7", "C3_8", "C3_9", "C3_10", "C3_11", "C3_12", "C3_13", "C3_14", "C3_15", "C3_16", "C3_17", "C3_18", "C3_19", "C3_20", "C3_21", "C3_22", "F6_4", "F6_5", "G7_8", "G7_9", "H8_8", "H8_9", "H8_10", "H8_11", "I9_8", "I9_9", "K11_16", "K11_17", "K11_31", "K11_32", "K11_34", "K11_35", "K11_37", "K11_38", "K11_40", "K11_41", "M13_10", "M13_11"})
        cable.Add("methods_table", New String() {"1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3"})
        cable.Add("methods_table1ph", New String() {"1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1"})
        '4
        cable = New Hashtable
        cables.Add(cables.Count, cable)
        cable.Add("Standard", "IS")
        cable.Add("description", "Flexible Multicore 70°C PVC insulated")
        cable.Add("description_en", "Flexible Multicore 70°C PVC insulated")
        cable.Add("description_new", "Flexible Multicore 70°C PVC insulated")
        cable.Add("description_new_en", "Flexible Multicore 70°C PVC insulated")
        cable.Add("short_description", "Pvc70-IS694/M/Al")
        cable.Add("element", "Al")
        cable.Add("core", "M")
        cable.Add("max_temperature1", 160)
        cable.Add("max_temperature2", 140)
        cable.Add("min_temperature", 20)
        cable.Add("normal_temperature", 70)
        cable.Add("k1_PhaseFault", 76)
        cable.Add("k2_PhaseFault", 68)
        cable.Add("table", "694")
        cable.Add("table_A", "IS694AlM_A")
        cable.Add("table_V", "IS694AlM_B")
        cable.Add("code", "Pvc70-IS694/M/Al")
        cable.Add("cpc_default", False)
        cable.Add("armour", "Όχι")
        cable.Add("armour_en", "No")
        cable.Add("insulation", "PVC")
        cable.Add("form_code", "O")
        cable.Add("categories", New Integer() {1, 2, 3, 5, 6})
        ' Aluminium multicore uses the same method list as copper multicore, including H8_16 and
        ' H8_17, so the same shifted indices apply.
        cable.Add("methods", New String() {"A1_16", "A1_17", "A1_29", "A1_30", "A1_36", "A1_37", "C3_7", "C3_8", "C3_9", "C3_10", "C3_11", "C3_12", "C3_13", "C3_14", "C3_15", "C3_16", "C3_17", "C3_18", "C3_19", "C3_20", "C3_21", "C3_22", "F6_4", "F6_5", "G7_8", "G7_9", "H8_8", "H8_9", "H8_16", "H8_17", "H8_10", "H8_11", "I9_8", "I9_9", "K11_16", "K11_17", "K11_31", "K11_32", "K11_34", "K11_35", "K11_37", "K11_38", "K11_40", "K11_41", "M13_10", "M13_11"})
        cable.Add("methods_table", New String() {"1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3"})
        cable.Add("methods_table1ph", New String() {"1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1"})
    End Sub

End Module
