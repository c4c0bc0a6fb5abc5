' Builds the two lookup tables for the ElandProEV cable families and registers them in TABLES
' under fixed names. For each of four voltage keys, it adds a list seeded with 6 to the first
' table and then calls AddIt and AddVdOther for that key. A separate DC dictionary is stored last.
' Every name and key is added with Add, so the function can run only once per TABLES.
Imports ElectricalOM.load_data_tables17

Partial Module load_elandcables

    Friend Function load_tablesElandEVProinstall(ByVal TABLES As Hashtable)
        '=========================================================================================================
        ' NEW for 2024
        '==========================================================================================================
        Dim TableLvB As String = "ElandProEV_A" '3 Phase (or 2 phase)
        Dim TableLvS As String = "ElandProEV_B" '1 phase
        ' Hashtable.Add throws if either name is already in TABLES.
        TABLES.Add(TableLvB, New Hashtable)
        TABLES.Add(TableLvS, New Hashtable)
        Dim ind As Integer = 0
        Dim key_voltage As String = "1/1/1"

        ' Only the first table gets a list directly here. The second table is passed unchanged to
        ' the helpers.
        TABLES(TableLvB).add(key_voltage, New ArrayList)
        TABLES(TableLvB).item(key_voltage).add(6)

        ind = 0  '22kv

        Call AddIt(TABLES, TableLvB, TableLvS, key_voltage, ind, 44)
        ind = 0  'Vd table
        ' The last argument is 2 for keys ending /1/1 and Math.Sqrt(3) (about 1.732) for keys
        ' ending /2/3. The other values are the same for all four keys.
        Call AddVdOther(TABLES, TableLvB, TableLvS, key_voltage, ind, 4.2, 0, 2)

        'changes to Sqrt(3)
        key_voltage = "1/2/3"

        TABLES(TableLvB).add(key_voltage, New ArrayList)
        TABLES(TableLvB).item(key_voltage).add(6)

        ind = 0  '22kv

        Call AddIt(TABLES, TableLvB, TableLvS, key_voltage, ind, 44)
        ind = 0  'Vd table
        Call AddVdOther(TABLES, TableLvB, TableLvS, key_voltage, ind, 4.2, 0, Math.Sqrt(3))


        '11kv
        key_voltage = "11/1/1"

        TABLES(TableLvB).add(key_voltage, New ArrayList)
        TABLES(TableLvB).item(key_voltage).add(6)

        ind = 0  '11
        ' These are the same steps as for the keys starting with 1, except that AddIt receives 54
        ' instead of 44.
        Call AddIt(TABLES, TableLvB, TableLvS, key_voltage, ind, 54)
        ind = 0  'Vd table
        Call AddVdOther(TABLES, TableLvB, TableLvS, key_voltage, ind, 4.2, 0, 2)

        '11kv
        key_voltage = "11/2/3"

        TABLES(TableLvB).add(key_voltage, New ArrayList)
        TABLES(TableLvB).item(key_voltage).add(6)

        ind = 0  '11
        Call AddIt(TABLES, TableLvB, TableLvS, key_voltage, ind, 54)
        ind = 0  'Vd table
        Call AddVdOther(TABLES, TableLvB, TableLvS, key_voltage, ind, 4.2, 0, Math.Sqrt(3))


        'DC Table
        Dim dDC As New Dictionary(Of Double, Double)
        TABLES.Add("ElandProEV_B_DC", dDC)
        ' The DC entry pairs 6 with 8.4 directly instead of going through the helpers.
        dDC.Add(6, 8.4)
        Return 0
    End Function


End Module
