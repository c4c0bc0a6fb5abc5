' Builds the descriptive data for two copper, rubber-insulated, 85°C flexible cable types, a
' single-core and a multicore, and adds them to a shared collection of cable definitions. Each
' cable is its own Hashtable of named properties, and it is stored in the caller's Hashtable under
' an integer key equal to the collection's count at that moment, so the two entries get
' consecutive keys. The values are plain strings, boxed Integers, Booleans and arrays, so any code
' that reads them back has to cast each one to the type it was stored as. Hashtable.Add throws on
' a repeated key, so the order in which this routine is called against the same collection
' matters.
Partial Module load_cables_flexible_4F

    ''' <summary>
    ''' Added:  22-01-2008
    ''' Modified:  20-10-2010
    ''' Description:  Φτιάχνει το HashTable με τα ειδικά καλώδια 
    ''' </summary>
    Friend Sub load_cables_rubber85(ByRef cables As Hashtable)
        ' The same variable is reused for both cables; pointing it at a fresh Hashtable before the
        ' second block keeps the first cable's entries from being changed.
        Dim cable As Hashtable = Nothing
        '#####################################################
        'Κυκλικής διατομής μονοπολικό
        cable = New Hashtable
        ' The cable is registered before it is filled, which works because the collection holds a
        ' reference to this same Hashtable, so the Adds below show through it. For example, if
        ' cables already holds keys 0 to 4, this cable gets key 5 and the multicore one gets key
        ' 6; if some key equal to Count is already taken, Add throws.
        cables.Add(cables.Count, cable)

        ' All four description keys carry the same English text, so callers get the same wording
        ' whichever key they read.
        cable.Add("description", "Single-core rubber insulated 85°C")
        cable.Add("description_en", "Single-core rubber insulated 85°C")
        cable.Add("description_new", "Single-core rubber insulated 85°C")
        cable.Add("description_new_en", "Single-core rubber insulated 85°C")
        cable.Add("short_description", "Rubber85/S/Cu")
        cable.Add("element", "Cu")
        cable.Add("core", "S") 'S- single core M- multicore
        ' The temperatures are stored as boxed Integers: 220 for both maxima, 85 for normal
        ' operation and 20 for ambient.
        cable.Add("max_temperature1", 220)
        cable.Add("max_temperature2", 220)
        cable.Add("min_temperature", 20) 'Ambient Temperature
        cable.Add("normal_temperature", 85)
        ' Both phase-fault constants are set to the same value, 134, so either key gives the same
        ' result.
        cable.Add("k1_PhaseFault", 134)
        cable.Add("k2_PhaseFault", 134)
        'Detailed calculations
        cable.Add("table", "4F1.16")
        cable.Add("table_A", "4F1.16A")
        cable.Add("table_V", "4F1.16B")
        cable.Add("table_DC", "4F1.16B_DC")
        cable.Add("code", "Rubber85/S/Cu")
        ' Both cables set flexible_cable to True and cpc_default to False, so the two differ only
        ' in their naming, core, table and method keys.
        cable.Add("flexible_cable", True)
        cable.Add("cpc_default", False)
        cable.Add("insulation", "XLPE")
        cable.Add("armour", "Όχι")
        cable.Add("armour_en", "No")
        ' Both cables use the identical category list, and 5 does not appear in it.
        cable.Add("categories", New Integer() {1, 2, 3, 4, 6, 7, 8})
        ' Method codes are grouped by their letter-and-number prefix, though the grouping is not
        ' strictly sorted; for example, the A1 and C3 codes appear in more than one run.
        cable.Add("methods", New String() {
             "D4_1", "D4_2", "D4_5", "D4_6", "D4_7", "D4_8", "D4_9", "D4_10", "C3_1", "C3_2", "G7_1", "G7_2", "H8_1", "H8_2", "H8_12", "H8_13", "H8_10", "H8_11", "I9_1", "I9_2",
                       "A1_1", "A1_2", "A1_3", "A1_36", "A1_37", "A1_38", "A1_29", "A1_30", "A1_31", "K11_1", "K11_2", "K11_3", "K11_31", "K11_32", "K11_33", "K11_34", "K11_35", "K11_36", "K11_37", "K11_38", "K11_39", "K11_40", "K11_41", "K11_42", "L12_1", "L12_2", "L12_3", "L12_4", "L12_5",
                       "C3_7", "C3_8", "C3_9", "C3_10", "C3_11", "C3_12", "C3_13", "C3_14", "C3_15", "C3_16", "H8_14", "H8_15", "C3_17", "C3_18", "C3_19", "C3_20", "C3_21", "C3_22", "A1_32", "A1_33", "A1_34", "A1_35", "L117_1", "L117_2", "L117_3", "L117_4",
                       "L118_1", "L118_2", "L118_3", "L119_1", "L119_2", "L119_3", "L120_1", "L120_2", "L120_3", "L120_4", "L120_5",
                       "T24_1", "T24_2"})
        ' Each entry has the form a/b/c, with the b/c part alternating mainly between 1/1 and 2/3,
        ' and a few entries use 3/3.
        cable.Add("methods_table", New String() {
            "3/1/1", "3/2/3", "3/1/1", "3/2/3", "3/1/1", "3/2/3", "3/1/1", "3/2/3", "3/1/1", "3/2/3",
            "3/1/1", "3/2/3", "3/1/1", "3/2/3", "3/1/1", "3/2/3", "3/1/1", "3/2/3", "3/1/1", "3/2/3",
            "1/1/1", "1/2/3", "1/3/3", "1/1/1", "1/2/3", "1/3/3", "1/1/1", "1/2/3", "1/3/3",
            "11/1/1", "11/2/3", "11/3/3", "11/1/1", "11/2/3", "11/3/3", "11/1/1", "11/2/3", "11/3/3", "11/1/1", "11/2/3", "11/3/3", "11/1/1", "11/2/3", "11/3/3",
            "12/1/1", "12/2/3", "12/1/1", "12/2/3", "12/3/3",
            "3/1/1", "3/2/3", "3/1/1", "3/2/3", "3/1/1", "3/2/3", "3/1/1", "3/2/3", "3/1/1", "3/2/3",
            "3/1/1", "3/2/3", "3/1/1", "3/2/3", "3/1/1", "3/2/3", "3/1/1", "3/2/3",
            "1/1/1", "1/2/3", "1/1/1", "1/2/3",
            "11/1/1", "11/2/3", "11/1/1", "11/2/3", "11/1/1", "11/2/3", "11/3/3", "11/1/1", "11/2/3", "11/3/3", "11/1/1", "11/2/3", "11/1/1", "11/2/3", "11/3/3",
            "24/1/1", "24/2/3"})
        ' This single-phase list keeps the leading number of each matching three-phase entry but
        ' uses 1/1 for the rest in every case.
        cable.Add("methods_table1ph", New String() {
             "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1",
             "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1",
             "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1",
             "11/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1",
             "12/1/1", "12/1/1", "12/1/1", "12/1/1", "12/1/1",
             "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1",
             "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1",
             "1/1/1", "1/1/1", "1/1/1", "1/1/1",
             "11/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1",
             "24/1/1", "24/1/1"})

        '#####################################################
        'Κυκλικής διατομής πολύπολικό
        cable = New Hashtable
        ' The second call to Add gets the next key, because Count has already risen by one from
        ' the single-core entry.
        cables.Add(cables.Count, cable)

        cable.Add("description", "Multicore rubber insulated 85°C")
        cable.Add("description_en", "Multicore rubber insulated 85°C")
        cable.Add("description_new", "Multicore rubber insulated 85°C")
        cable.Add("description_new_en", "Multicore rubber insulated 85°C")
        cable.Add("short_description", "Rubber85/M/Cu")
        cable.Add("element", "Cu")
        cable.Add("core", "M") 'S- single core M- multicore 
        cable.Add("max_temperature1", 220)
        cable.Add("max_temperature2", 220)
        cable.Add("min_temperature", 20) 'Ambient Temperature
        cable.Add("normal_temperature", 85)
        cable.Add("k1_PhaseFault", 134)
        cable.Add("k2_PhaseFault", 134)
        ' The multicore variant keeps every temperature and fault value of the single-core one and
        ' changes only the table family from 4F1 to 4F2.
        cable.Add("table", "4F2.16")
        cable.Add("table_A", "4F2.16A")
        cable.Add("table_V", "4F2.16B")
        cable.Add("table_DC", "4F2.16B_DC")
        cable.Add("code", "Rubber85/M/Cu")
        cable.Add("flexible_cable", True)
        cable.Add("cpc_default", False)
        cable.Add("insulation", "XLPE")
        cable.Add("armour", "Όχι")
        cable.Add("armour_en", "No")
        cable.Add("categories", New Integer() {1, 2, 3, 4, 6, 7, 8})
        ' This list holds 64 codes, which is the same length as both table lists below.
        cable.Add("methods", New String() {
                  "A1_9", "A1_10", "A1_29", "A1_30", "A1_32", "A1_33", "A1_34", "A1_35", "A1_36", "A1_37", "E5_1", "E5_2",
                  "C3_7", "C3_8", "C3_9", "C3_10", "C3_11", "C3_12", "C3_13", "C3_14", "C3_15", "C3_16", "C3_17", "C3_18", "C3_19", "C3_20", "C3_21", "C3_22", "F6_2", "F6_3",
                  "D4_7", "D4_8", "D4_9", "D4_10", "G7_3", "G7_4", "H8_3", "H8_4", "H8_16", "H8_17", "H8_10", "H8_11", "I9_3", "I9_4", "K11_8", "K11_9", "K11_34", "K11_35", "K11_37", "K11_38", "K11_40", "K11_41", "M13_3", "M13_4",
                  "L117_1", "L117_2", "L118_1", "L118_2", "L119_1", "L119_2", "L120_1", "L120_2", "T24_1", "T24_2"})
        ' Entries line up with the methods list by index. For example, indices 0 to 9 (the A1
        ' codes) map to "1/…", index 10 (E5_1) maps to "3/1/1", and the last two (T24_1, T24_2)
        ' map to "24/1/1" and "24/2/3".
        cable.Add("methods_table", New String() {
                  "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3",
                  "3/1/1", "3/2/3",
                  "3/1/1", "3/2/3", "3/1/1", "3/2/3", "3/1/1", "3/2/3", "3/1/1", "3/2/3",
                  "3/1/1", "3/2/3", "3/1/1", "3/2/3", "3/1/1", "3/2/3", "3/1/1", "3/2/3",
                  "3/1/1", "3/2/3",
                  "3/1/1", "3/2/3", "3/1/1", "3/2/3",
                  "3/1/1", "3/2/3", "3/1/1", "3/2/3", "3/1/1", "3/2/3", "3/1/1", "3/2/3",
                  "3/1/1", "3/2/3",
                  "11/1/1", "11/2/3", "11/1/1", "11/2/3", "11/1/1", "11/2/3", "11/1/1", "11/2/3", "11/1/1", "11/2/3",
                  "11/1/1", "11/2/3", "11/1/1", "11/2/3", "11/1/1", "11/2/3", "11/1/1", "11/2/3",
                  "24/1/1", "24/2/3"})
        ' This list is the same length as methods_table, and only the b/c part changes. For
        ' example, index 1 (A1_10) reads "1/2/3" in methods_table but "1/1/1" here.
        cable.Add("methods_table1ph", New String() {
                  "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1",
                  "3/1/1", "3/1/1",
                  "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1",
                  "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1",
                  "3/1/1", "3/1/1",
                  "3/1/1", "3/1/1", "3/1/1", "3/1/1",
                  "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1",
                  "3/1/1", "3/1/1",
                  "11/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1",
                  "11/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1",
                  "24/1/1", "24/1/1"})

    End Sub

End Module
