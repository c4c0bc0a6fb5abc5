' Registers cable types and their lookup tables in shared Hashtables. Each cable loader appends
' one Hashtable of properties to the cables collection under the next integer key. Its "table_A"
' and "table_V" strings name entries in a separate TABLES Hashtable. load_tablesElandArcticGrade
' builds the two tables named by the Arctic Grade cable, keyed by the method codes used in that
' cable's "methods_table" and "methods_table1ph" arrays. The strings must match exactly, or a
' cable points to no data.
Imports ElectricalOM
Namespace Global.MidaTra
Partial Module load_elandcables
    Friend Sub load_ElandArcticGradeCable(ByVal cables As Hashtable)
        '-------------START LOAD--------------------
        Dim cable As Object = New Hashtable
        ' The key is cables.Count, so with keys 0 to n-1 already present the new cable gets n, and
        ' an existing key equal to Count makes Hashtable.Add throw. The cable is stored before it
        ' is filled, which works because the Hashtable is a reference and the later Adds change
        ' the stored object.
        cables.Add(cables.Count, cable)
        cable.Add("Standard", "Eland")
        cable.Add("description", "BS 6004 Arctic Grade Cable")
        cable.Add("description_en", "BS 6004 Arctic Grade Cable")
        cable.Add("description_new", "BS 6004 Arctic Grade Cable")
        cable.Add("description_new_en", "BS 6004 Arctic Grade Cable")
        cable.Add("short_description", "BS6004 Arctic Grade")
        cable.Add("element", "Cu")
        cable.Add("core", "M")
        ' Stored as sums: 60 + 100 gives 160 and 60 + 80 gives 140, both starting from 60, the
        ' same value as normal_temperature.
        cable.Add("max_temperature1", 60 + 100)
        cable.Add("max_temperature2", 60 + 80)
        cable.Add("min_temperature", 20)
        cable.Add("normal_temperature", 60)
        cable.Add("k1_PhaseFault", 141)
        cable.Add("k2_PhaseFault", 141)
        cable.Add("table", "Eland")
        ' These names must equal the keys that load_tablesElandArcticGrade adds to TABLES.
        cable.Add("table_A", "ElandArcticGrade_A")
        cable.Add("table_V", "ElandArcticGrade_B")
        cable.Add("code", "ElandArcticGrade60/M/Cu")
        cable.Add("flexible_cable", True)
        cable.Add("cpc_default", False)
        ' armour holds the localized text and armour_en the English one, as with the other *_en
        ' fields.
        cable.Add("armour", "Όχι")
        cable.Add("armour_en", "No")
        cable.Add("insulation", "PVC")
        cable.Add("form_code", "O")
        cable.Add("categories", {1, 6})

        ' The three method arrays are parallel: entry i of methods goes with entry i of
        ' methods_table and of methods_table1ph. Here methods_table alternates 1/1/1 and 1/2/3
        ' across the 18 codes, while methods_table1ph maps all 18 to 1/1/1. Adding or removing a
        ' code means editing all three arrays at the same position.
        cable.Add("methods", {"A1_16", "A1_17", "A1_29", "A1_30", "A1_36", "A1_37", "K11_14", "K11_15", "K11_31", "K11_32", "K11_34", "K11_35", "K11_37", "K11_38", "K11_40", "K11_41", "M13_10", "M13_11"})
        cable.Add("methods_table", {"1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3"})
        cable.Add("methods_table1ph", {"1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1"})
        cable.Add("link", "http://docs.example/cables/eland/318a-bs-6004-artic-grade-cable-1.pdf")
        cable.Add("manuf", True)
    End Sub
    ''' <summary>
    ''' No return type is declared, so it returns Object, and the value is always 0. Hashtable.Add
    ''' throws if either table name is already in TABLES, so this can run only once per TABLES.
    ''' </summary>
    Friend Function load_tablesElandArcticGrade(ByVal TABLES As Hashtable)
        Dim tablename As String = "ElandArcticGrade_A"
        Dim tablename_V As String = "ElandArcticGrade_B"

        TABLES.Add(tablename, New Hashtable)
        TABLES.Add(tablename_V, New Hashtable)


        Dim ID = 0
        Dim methods As String = "1/1/1"

        ' Table A holds an ArrayList of size values for each method key, here seven values from
        ' 0.75 to 6.
        TABLES(tablename).add(methods, New ArrayList)
        TABLES(tablename).item(methods).add(0.75)
        TABLES(tablename).item(methods).add(1)
        TABLES(tablename).item(methods).add(1.25)
        TABLES(tablename).item(methods).add(1.5)
        TABLES(tablename).item(methods).add(2.5)
        TABLES(tablename).item(methods).add(4)
        TABLES(tablename).item(methods).add(6)

        ' ID is reset to 0 before each series of calls, so every series starts from the same ID.
        ' The seven AddIt values below match the seven sizes above in count.
        ID = 0

        load_data_tables17.AddIt(TABLES, tablename, tablename_V, methods, ID, 6)
        load_data_tables17.AddIt(TABLES, tablename, tablename_V, methods, ID, 10)
        load_data_tables17.AddIt(TABLES, tablename, tablename_V, methods, ID, 13)
        load_data_tables17.AddIt(TABLES, tablename, tablename_V, methods, ID, 16)
        load_data_tables17.AddIt(TABLES, tablename, tablename_V, methods, ID, 25)
        load_data_tables17.AddIt(TABLES, tablename, tablename_V, methods, ID, 32)
        load_data_tables17.AddIt(TABLES, tablename, tablename_V, methods, ID, 48)


        ' Six AddVdOther calls plus the closing AddVd again give seven values, equal to the size
        ' count.
        ID = 0
        load_data_tables17.AddVdOther(TABLES, tablename, tablename_V, methods, ID, 62)
        load_data_tables17.AddVdOther(TABLES, tablename, tablename_V, methods, ID, 46)
        load_data_tables17.AddVdOther(TABLES, tablename, tablename_V, methods, ID, 37)
        load_data_tables17.AddVdOther(TABLES, tablename, tablename_V, methods, ID, 32)
        load_data_tables17.AddVdOther(TABLES, tablename, tablename_V, methods, ID, 19)
        load_data_tables17.AddVdOther(TABLES, tablename, tablename_V, methods, ID, 12)

        load_data_tables17.AddVd(TABLES, tablename, tablename_V, methods, ID, 7.8)

        '---------method 2------------

        methods = "1/2/3"

        ' The second method key lists six sizes and leaves out 1.25, so its AddIt series below
        ' also has six values.
        TABLES(tablename).add(methods, New ArrayList)
        TABLES(tablename).item(methods).add(0.75)
        TABLES(tablename).item(methods).add(1)
        TABLES(tablename).item(methods).add(1.5)
        TABLES(tablename).item(methods).add(2.5)
        TABLES(tablename).item(methods).add(4)
        TABLES(tablename).item(methods).add(6)

        ID = 0

        load_data_tables17.AddIt(TABLES, tablename, tablename_V, methods, ID, 6)
        load_data_tables17.AddIt(TABLES, tablename, tablename_V, methods, ID, 10)
        load_data_tables17.AddIt(TABLES, tablename, tablename_V, methods, ID, 16)
        load_data_tables17.AddIt(TABLES, tablename, tablename_V, methods, ID, 20)
        load_data_tables17.AddIt(TABLES, tablename, tablename_V, methods, ID, 25)
        load_data_tables17.AddIt(TABLES, tablename, tablename_V, methods, ID, 40)

        ' Five AddVdOther calls and one AddVd give six values. The last three AddVdOther calls
        ' pass an extra 0.175 argument that the first two omit.
        ID = 0
        load_data_tables17.AddVdOther(TABLES, tablename, tablename_V, methods, ID, 54)
        load_data_tables17.AddVdOther(TABLES, tablename, tablename_V, methods, ID, 40)
        load_data_tables17.AddVdOther(TABLES, tablename, tablename_V, methods, ID, 27, 0.175)
        load_data_tables17.AddVdOther(TABLES, tablename, tablename_V, methods, ID, 16, 0.175)
        load_data_tables17.AddVdOther(TABLES, tablename, tablename_V, methods, ID, 10, 0.175)
        load_data_tables17.AddVd(TABLES, tablename, tablename_V, methods, ID, 6.7)


        Return 0
    End Function
    Friend Sub load_ElandNSHXAFO_1kV(ByVal cables As Hashtable)
        '-------------START LOAD--------------------
        Dim cable As Object = New Hashtable
        ' Uses the same append pattern as the Arctic Grade loader: the entry is keyed by
        ' cables.Count and filled after it is stored.
        cables.Add(cables.Count, cable)
        cable.Add("Standard", "Eland")
        cable.Add("description", "Eland NSHXAFÖ 0.6/1kV Rubber Cable")
        cable.Add("description_en", "Eland NSHXAFÖ 0.6/1kV Rubber Cable")
        cable.Add("description_new", "Eland NSHXAFÖ 0.6/1kV Rubber Cable")
        cable.Add("description_new_en", "Eland NSHXAFÖ 0.6/1kV Rubber Cable")
        cable.Add("short_description", "ElandNSHXAFÖ/S/Cu")
        cable.Add("element", "Cu")
        cable.Add("core", "S")
        ' Unlike the Arctic Grade entry, both maximum temperatures are the same literal, 220.
        cable.Add("max_temperature1", 220)
        cable.Add("max_temperature2", 220)
        cable.Add("min_temperature", 20)
        cable.Add("normal_temperature", 90)
        cable.Add("k1_PhaseFault", 134)
        cable.Add("k2_PhaseFault", 134)
        cable.Add("table", "Eland")
        ' These table names contain a non-ASCII Ö, so lookups must use the identical string.
        cable.Add("table_A", "ElandNSHXAFÖ/S/Cu_A")
        cable.Add("table_V", "ElandNSHXAFÖ/S/Cu_B")
        cable.Add("code", "ElandNSHXAFÖ/S/Cu")
        cable.Add("cpc_default", False)
        cable.Add("flexible_cable", True)
        cable.Add("armour", "Όχι")
        cable.Add("armour_en", "No")
        cable.Add("insulation", "XLPE")
        cable.Add("form_code", "O")
        cable.Add("categories", {6})
        ' Six method codes, each paired by position with methods_table (alternating 1/1/1 and
        ' 1/2/3) and methods_table1ph (all 1/1/1).
        cable.Add("methods", {"L12_29", "L12_30", "L12_33", "L12_34", "L12_37", "L12_38"})
        cable.Add("methods_table", {"1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3"})
        cable.Add("methods_table1ph", {"1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1"})

        cable.Add("link", "http://docs.example/cables/eland/nshxafö-0-6-1kv-cable.pdf")
        cable.Add("manuf", True)
    End Sub

End Module
End Namespace
