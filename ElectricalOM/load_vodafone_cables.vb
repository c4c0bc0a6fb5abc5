''' <summary>
''' Registers Vodafone DC power cables in two linked stores. The load_cables subs append one
''' property Hashtable per cable to a collection the caller owns. The load_tables functions add the
''' lookup tables that those descriptors point to by name. A descriptor's table_A, table_V and
''' table_DC strings must equal the keys its matching load_tables function adds to TABLES, so both
''' halves must be loaded before a descriptor's tables can be found. Each load_tables function can
''' run only once per TABLES, because a second run repeats Hashtable.Add keys and throws.
''' </summary>
Module load_vodafone_cables
    ''' <summary>
    ''' Appends three descriptors (jumper, 2 pair, 4 pair), using cables.Count as each new key so
    ''' the keys continue from the current size. With 5 entries already present, the new keys become
    ''' 5, 6 and 7. If an existing key already equals the count, Add throws ArgumentException.
    ''' </summary>
    Public Sub load_cables_VodafoneUK(ByRef cables As Hashtable)
        Dim cable As Hashtable = Nothing

        cable = New Hashtable
        ' The descriptor is stored before it is filled; the collection holds a reference to this
        ' same Hashtable, so the Add calls that follow still reach it.
        cables.Add(cables.Count, cable)
        cable.Add("Standard", "Vodafone")
        cable.Add("description", "Remote DC Power Jumper Cable")
        cable.Add("description_en", "Remote DC Power Jumper Cable")
        cable.Add("description_new", "Remote DC Power Jumper Cable")
        cable.Add("description_new_en", "Remote DC Power Jumper Cable")
        cable.Add("short_description", "Power Jumper")
        cable.Add("element", "Cu")
        cable.Add("core", "M")
        cable.Add("max_temperature1", 250)
        cable.Add("max_temperature2", 250)
        cable.Add("min_temperature", 20)
        cable.Add("normal_temperature", 80)
        cable.Add("k1_PhaseFault", 143)
        cable.Add("k2_PhaseFault", 143)
        ' table_A, table_V and table_DC are keys into TABLES created by load_tables_PJ_VOD;
        ' table_V names the _B table.
        cable.Add("table", "ICD")
        cable.Add("table_A", "PJ-VOD_A")
        cable.Add("table_V", "PJ-VOD_B")
        cable.Add("table_DC", "PJ-VOD_B_DC")
        cable.Add("code", "PJ-VODAFONE")
        cable.Add("cpc_default", False)
        ' armour carries the Greek-language value and armour_en the English one, the same pairing
        ' the _en suffix marks on the description keys.
        cable.Add("armour", "Όχι")
        cable.Add("armour_en", "No")
        cable.Add("DC_only", True)
        cable.Add("insulation", "XLPE")
        cable.Add("form_code", "O")
        cable.Add("categories", New Integer() {1, 6})
        ' methods, methods_table and methods_table1ph each hold nine entries. Every table entry is
        ' "1/1/1", which is the only key the matching load_tables function creates inside the _A
        ' table.
        cable.Add("methods", New String() {"A1_16", "A1_29", "A1_36", "K11_14", "K11_31", "K11_34", "K11_37", "K11_40", "M13_10"})
        cable.Add("methods_table", New String() {"1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1"})
        cable.Add("methods_table1ph", New String() {"1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1"})


        ' Same layout as the jumper above; only the description texts, short_description, the
        ' three table names and code differ.
        cable = New Hashtable
        cables.Add(cables.Count, cable)
        cable.Add("Standard", "Vodafone")
        cable.Add("description", "2 Pair Power Trunk Cable")
        cable.Add("description_en", "2 Pair Power Trunk Cable")
        cable.Add("description_new", "2 Pair Power Trunk Cable")
        cable.Add("description_new_en", "2 Pair Power Trunk Cable")
        cable.Add("short_description", "2-PairPowerTrunk")
        cable.Add("element", "Cu")
        cable.Add("core", "M")
        cable.Add("max_temperature1", 250)
        cable.Add("max_temperature2", 250)
        cable.Add("min_temperature", 20)
        cable.Add("normal_temperature", 80)
        cable.Add("k1_PhaseFault", 143)
        cable.Add("k2_PhaseFault", 143)
        cable.Add("table", "ICD")
        cable.Add("table_A", "2-PairPT-VOD_A")
        cable.Add("table_V", "2-PairPT-VOD_B")
        cable.Add("table_DC", "2-PairPT-VOD_B_DC")
        cable.Add("code", "2-PairPT-VODAFONE")
        cable.Add("cpc_default", False)
        cable.Add("armour", "Όχι")
        cable.Add("armour_en", "No")
        cable.Add("DC_only", True)
        cable.Add("insulation", "XLPE")
        cable.Add("form_code", "O")
        cable.Add("categories", New Integer() {1, 6})
        cable.Add("methods", New String() {"A1_16", "A1_29", "A1_36", "K11_14", "K11_31", "K11_34", "K11_37", "K11_40", "M13_10"})
        cable.Add("methods_table", New String() {"1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1"})
        cable.Add("methods_table1ph", New String() {"1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1"})
        ' The 4 pair cable is again identical apart from its names, and it points at the
        ' 4-PairPT-VOD tables.
        cable = New Hashtable
        cables.Add(cables.Count, cable)
        cable.Add("Standard", "Vodafone")
        cable.Add("description", "4 Pair Power Trunk Cable")
        cable.Add("description_en", "4 Pair Power Trunk Cable")
        cable.Add("description_new", "4 Pair Power Trunk Cable")
        cable.Add("description_new_en", "4 Pair Power Trunk Cable")
        cable.Add("short_description", "4-PairPowerTrunk")
        cable.Add("element", "Cu")
        cable.Add("core", "M")
        cable.Add("max_temperature1", 250)
        cable.Add("max_temperature2", 250)
        cable.Add("min_temperature", 20)
        cable.Add("normal_temperature", 80)
        cable.Add("k1_PhaseFault", 143)
        cable.Add("k2_PhaseFault", 143)
        cable.Add("table", "ICD")
        cable.Add("table_A", "4-PairPT-VOD_A")
        cable.Add("table_V", "4-PairPT-VOD_B")
        cable.Add("table_DC", "4-PairPT-VOD_B_DC")
        cable.Add("code", "4-PairPT-VODAFONE")
        cable.Add("cpc_default", False)
        cable.Add("armour", "Όχι")
        cable.Add("armour_en", "No")
        cable.Add("DC_only", True)
        cable.Add("insulation", "XLPE")
        cable.Add("form_code", "O")
        cable.Add("categories", New Integer() {1, 6})
        cable.Add("methods", New String() {"A1_16", "A1_29", "A1_36", "K11_14", "K11_31", "K11_34", "K11_37", "K11_40", "M13_10"})
        cable.Add("methods_table", New String() {"1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1"})
        cable.Add("methods_table1ph", New String() {"1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1"})

    End Sub

    ''' <summary>
    ''' Adds the 1 pair descriptor separately, so callers choose whether it joins the collection. It
    ''' follows the same Count-based key rule as load_cables_VodafoneUK and points at the tables
    ''' built by load_tables_1_PairPT_VOD.
    ''' </summary>
    Public Sub load_cables_VodafoneUK_1_Pair(ByRef cables As Hashtable)
        ' Declared As Object, so the Add calls below are late-bound at run time rather than
        ' checked at compile time.
        Dim cable As Object = New Hashtable
        cables.Add(cables.Count, cable)
        cable.Add("Standard", "Vodafone")
        cable.Add("description", "1 Pair Power Trunk Cable")
        cable.Add("description_en", "1 Pair Power Trunk Cable")
        cable.Add("description_new", "1 Pair Power Trunk Cable")
        cable.Add("description_new_en", "1 Pair Power Trunk Cable")
        cable.Add("short_description", "1-PairPowerTrunk")
        cable.Add("element", "Cu")
        cable.Add("core", "M")
        cable.Add("max_temperature1", 250)
        cable.Add("max_temperature2", 250)
        cable.Add("min_temperature", 20)
        cable.Add("normal_temperature", 80)
        cable.Add("k1_PhaseFault", 143)
        cable.Add("k2_PhaseFault", 143)
        cable.Add("table", "ICD")
        cable.Add("table_A", "1-PairPT-VOD_A")
        cable.Add("table_V", "1-PairPT-VOD_B")
        cable.Add("table_DC", "1-PairPT-VOD_B_DC")
        cable.Add("code", "1-PairPT-VODAFONE")
        cable.Add("cpc_default", False)
        cable.Add("armour", "Όχι")
        cable.Add("armour_en", "No")
        cable.Add("DC_only", True)
        cable.Add("insulation", "XLPE")
        cable.Add("form_code", "O")
        cable.Add("categories", New Integer() {1, 6})
        cable.Add("methods", New String() {"A1_16", "A1_29", "A1_36", "K11_14", "K11_31", "K11_34", "K11_37", "K11_40", "M13_10"})
        cable.Add("methods_table", New String() {"1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1"})
        cable.Add("methods_table1ph", New String() {"1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1"})
    End Sub

    ''' <summary>
    ''' Builds the three 1-PairPT-VOD tables named by the 1 pair descriptor. It declares no return
    ''' type, so it returns Object, and the result is always 0.
    ''' </summary>
    Friend Function load_tables_1_PairPT_VOD(TABLES As Hashtable)
        Dim table_name_A As String = "1-PairPT-VOD_A"
        Dim table_name_B As String = "1-PairPT-VOD_B"

        TABLES.Add(table_name_A, New Hashtable)
        TABLES.Add(table_name_B, New Hashtable)

        Dim i As Integer = 0
        Dim KEY As String = "1/1/1"
        ' TABLES(...) yields Object, so add and item here are late-bound. The ArrayList under
        ' "1/1/1" holds the entries 6 and 10, and the same values become the keys of the _B_DC
        ' dictionary below.
        TABLES(table_name_A).add(KEY, New ArrayList)
        TABLES(table_name_A).item(KEY).add(6) : TABLES(table_name_A).item(KEY).add(10)

        i = 0
        ' There is one AddIt call per list entry, in list order: 58, then 80. i is set back to 0
        ' before each group of calls.
        AddIt(TABLES, table_name_A, table_name_B, KEY, i, 58)
        AddIt(TABLES, table_name_A, table_name_B, KEY, i, 80)

        i = 0
        ' There is one AddVdOther call per list entry again, each with the same trailing 0 and 2.
        AddVdOther(TABLES, table_name_A, table_name_B, KEY, i, 4.08, 0, 2)
        AddVdOther(TABLES, table_name_A, table_name_B, KEY, i, 2.36, 0, 2)

        ' Each DC value is exactly twice the AddVdOther value at the same position: 6 maps to 8.16
        ' = 2 × 4.08 and 10 to 4.72 = 2 × 2.36. The Integer keys widen to Double, and a repeated
        ' key would throw.
        Dim Table_B_DC As New Dictionary(Of Double, Double)
        ' This literal must equal the descriptor's table_DC string.
        TABLES.Add("1-PairPT-VOD_B_DC", Table_B_DC)
        Table_B_DC.Add(6, 8.16)
        Table_B_DC.Add(10, 4.72)


        ' The result is always 0; failures surface only as exceptions from the Add calls.
        Return 0
    End Function

    ''' <summary>
    ''' Same structure for the 2 pair cable, with five list entries: 4, 6, 10, 16 and 25.
    ''' </summary>
    Friend Function load_tables_2_PairPT_VOD(TABLES As Hashtable)
        Dim table_name_A As String = "2-PairPT-VOD_A"
        Dim table_name_B As String = "2-PairPT-VOD_B"

        TABLES.Add(table_name_A, New Hashtable)
        TABLES.Add(table_name_B, New Hashtable)

        Dim i As Integer = 0
        Dim KEY As String = "1/1/1"
        TABLES(table_name_A).add(KEY, New ArrayList)
        TABLES(table_name_A).item(KEY).add(4) : TABLES(table_name_A).item(KEY).add(6) : TABLES(table_name_A).item(KEY).add(10) : TABLES(table_name_A).item(KEY).add(16)
        TABLES(table_name_A).item(KEY).add(25)

        i = 0
        ' Five AddIt calls follow the five list entries in order. These values are the only part
        ' that differs from the 4 pair tables: for the first entry, 32.8 here against 29.4 there.
        AddIt(TABLES, table_name_A, table_name_B, KEY, i, 32.8)
        AddIt(TABLES, table_name_A, table_name_B, KEY, i, 43.2)
        AddIt(TABLES, table_name_A, table_name_B, KEY, i, 59.2)
        AddIt(TABLES, table_name_A, table_name_B, KEY, i, 80)
        AddIt(TABLES, table_name_A, table_name_B, KEY, i, 106.4)

        i = 0
        ' These five values, and the DC table derived from them, are identical in
        ' load_tables_4_PairPT_VOD.
        AddVdOther(TABLES, table_name_A, table_name_B, KEY, i, 6.12, 0, 2)
        AddVdOther(TABLES, table_name_A, table_name_B, KEY, i, 4.08, 0, 2)
        AddVdOther(TABLES, table_name_A, table_name_B, KEY, i, 2.36, 0, 2)
        AddVdOther(TABLES, table_name_A, table_name_B, KEY, i, 1.5, 0, 2)
        AddVdOther(TABLES, table_name_A, table_name_B, KEY, i, 0.96, 0, 2)


        Dim Table_B_DC As New Dictionary(Of Double, Double)
        TABLES.Add("2-PairPT-VOD_B_DC", Table_B_DC)
        ' Twice each AddVdOther value again: 4 maps to 12.24 = 2 × 6.12, and 25 maps to 1.92 = 2 ×
        ' 0.96.
        Table_B_DC.Add(4, 12.24)
        Table_B_DC.Add(6, 8.16)
        Table_B_DC.Add(10, 4.72)
        Table_B_DC.Add(16, 3)
        Table_B_DC.Add(25, 1.92)


        Return 0
    End Function

    ''' <summary>
    ''' Builds the 4-PairPT-VOD tables. They share the list entries, AddVdOther values and DC table
    ''' with the 2 pair version but have their own AddIt values.
    ''' </summary>
    Friend Function load_tables_4_PairPT_VOD(TABLES As Hashtable)
        Dim table_name_A As String = "4-PairPT-VOD_A"
        Dim table_name_B As String = "4-PairPT-VOD_B"

        TABLES.Add(table_name_A, New Hashtable)
        TABLES.Add(table_name_B, New Hashtable)

        Dim i As Integer = 0
        Dim KEY As String = "1/1/1"
        TABLES(table_name_A).add(KEY, New ArrayList)
        TABLES(table_name_A).item(KEY).add(4) : TABLES(table_name_A).item(KEY).add(6) : TABLES(table_name_A).item(KEY).add(10) : TABLES(table_name_A).item(KEY).add(16)
        TABLES(table_name_A).item(KEY).add(25)

        i = 0
        AddIt(TABLES, table_name_A, table_name_B, KEY, i, 29.4)
        AddIt(TABLES, table_name_A, table_name_B, KEY, i, 37.8)
        AddIt(TABLES, table_name_A, table_name_B, KEY, i, 52.5)
        AddIt(TABLES, table_name_A, table_name_B, KEY, i, 70)
        AddIt(TABLES, table_name_A, table_name_B, KEY, i, 93.1)

        i = 0
        AddVdOther(TABLES, table_name_A, table_name_B, KEY, i, 6.12, 0, 2)
        AddVdOther(TABLES, table_name_A, table_name_B, KEY, i, 4.08, 0, 2)
        AddVdOther(TABLES, table_name_A, table_name_B, KEY, i, 2.36, 0, 2)
        AddVdOther(TABLES, table_name_A, table_name_B, KEY, i, 1.5, 0, 2)
        AddVdOther(TABLES, table_name_A, table_name_B, KEY, i, 0.96, 0, 2)

        Dim Table_B_DC As New Dictionary(Of Double, Double)
        ' The same five DC pairs as the 2 pair table, stored under the 4 pair name.
        TABLES.Add("4-PairPT-VOD_B_DC", Table_B_DC)
        Table_B_DC.Add(4, 12.24)
        Table_B_DC.Add(6, 8.16)
        Table_B_DC.Add(10, 4.72)
        Table_B_DC.Add(16, 3)
        Table_B_DC.Add(25, 1.92)


        Return 0
    End Function

    ''' <summary>
    ''' Builds the PJ-VOD tables for the jumper descriptor, with a single list entry, 6.
    ''' </summary>
    Friend Function load_tables_PJ_VOD(TABLES As Hashtable)
        Dim table_name_A As String = "PJ-VOD_A"
        Dim table_name_B As String = "PJ-VOD_B"

        TABLES.Add(table_name_A, New Hashtable)
        TABLES.Add(table_name_B, New Hashtable)

        Dim i As Integer = 0
        Dim KEY As String = "1/1/1"
        TABLES(table_name_A).add(KEY, New ArrayList)
        TABLES(table_name_A).item(KEY).add(6)

        i = 0
        ' Passes 53 for entry 6, whereas the 1 pair table passes 58 for the same entry.
        AddIt(TABLES, table_name_A, table_name_B, KEY, i, 53)

        i = 0
        ' Same AddVdOther value as entry 6 of the 1 pair table, so the DC value below is again 2 ×
        ' 4.08 = 8.16.
        AddVdOther(TABLES, table_name_A, table_name_B, KEY, i, 4.08, 0, 2)

        Dim Table_B_DC As New Dictionary(Of Double, Double)
        TABLES.Add("PJ-VOD_B_DC", Table_B_DC)
        Table_B_DC.Add(6, 8.16)

        ' Always 0, as in the other load_tables functions.
        Return 0
    End Function

End Module
