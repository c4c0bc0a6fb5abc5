' Loads cable data into a shared Hashtable, with one loader per cable kind, and each loader takes
' the same TABLES object. Each loader adds a "_A" Hashtable that maps a fuse key string to an
' ArrayList of sizes. It then fills the matching "_B" Hashtable through load_data_tables17.AddIt
' and AddVdOther, and adds a "_B_DC" Dictionary from size to a per-size value. For each fuse key,
' the "_A" list is filled first, and the AddIt and AddVdOther calls follow in the same order as
' that list. Hashtable.Add and Dictionary.Add throw on a duplicate key, so each loader can run
' only once against a given TABLES.
Partial Module load_cables_other

    ''' <summary>
    ''' Fills the three tables for five sizes, 4, 6, 10, 16 and 25, under the single fuse key
    ''' "1/1/1".
    ''' </summary>
    Friend Function load_tables_6_PairPowerTrunk(ByVal TABLES As Hashtable) As Object

        Dim sTableAdd_A As String = "6-PairPowerTrunk_A"
        Dim sTableAdd_B As String = "6-PairPowerTrunk_B"
        ' Both tables are created before AddIt and AddVdOther run, because those calls are given
        ' TABLES and the key names rather than the tables themselves.
        TABLES.Add(sTableAdd_A, New Hashtable)
        TABLES.Add(sTableAdd_B, New Hashtable)

        Dim k As Integer = 0
        Dim fuse As String = "1/1/1"

        ' TABLES.Item returns Object, so .add and .item here are late-bound calls resolved at run
        ' time on the inner Hashtable and ArrayList.
        TABLES.Item(sTableAdd_A).add(fuse, New Collections.ArrayList) 'vd table A
        TABLES.Item(sTableAdd_A).item(fuse).add(4)
        TABLES.Item(sTableAdd_A).item(fuse).add(6)
        TABLES.Item(sTableAdd_A).item(fuse).add(10)
        TABLES.Item(sTableAdd_A).item(fuse).add(16)
        TABLES.Item(sTableAdd_A).item(fuse).add(25)

        k = 0
        ' There are five AddIt values, one for each size in list order: size 4 gets 29.4 and size
        ' 25 gets 93.1.
        Call load_data_tables17.AddIt(TABLES, sTableAdd_A, sTableAdd_B, fuse, k, 29.4)
        Call load_data_tables17.AddIt(TABLES, sTableAdd_A, sTableAdd_B, fuse, k, 37.8)
        Call load_data_tables17.AddIt(TABLES, sTableAdd_A, sTableAdd_B, fuse, k, 52.5)
        Call load_data_tables17.AddIt(TABLES, sTableAdd_A, sTableAdd_B, fuse, k, 70.0)
        Call load_data_tables17.AddIt(TABLES, sTableAdd_A, sTableAdd_B, fuse, k, 93.1)

        ' k is set back to 0 before each series of calls, both the AddIt series above and the
        ' AddVdOther series here.
        k = 0
        ' With 2 as the last argument, each DC entry below is twice the value passed here: 6.12
        ' for size 4 becomes 12.24, and 0.96 for size 25 becomes 1.92.
        Call load_data_tables17.AddVdOther(TABLES, sTableAdd_A, sTableAdd_B, fuse, k, 6.12, 0, 2)
        Call load_data_tables17.AddVdOther(TABLES, sTableAdd_A, sTableAdd_B, fuse, k, 4.08, 0, 2)
        Call load_data_tables17.AddVdOther(TABLES, sTableAdd_A, sTableAdd_B, fuse, k, 2.36, 0, 2)
        Call load_data_tables17.AddVdOther(TABLES, sTableAdd_A, sTableAdd_B, fuse, k, 1.50, 0, 2)
        Call load_data_tables17.AddVdOther(TABLES, sTableAdd_A, sTableAdd_B, fuse, k, 0.96, 0, 2)

        Dim DCTable As New Generic.Dictionary(Of Double, Double)
        ' Stored under the "_B" name plus "_DC", so a lookup uses "6-PairPowerTrunk_B_DC", not a
        ' name built from "_A".
        TABLES.Add(sTableAdd_B & "_DC", DCTable)
        DCTable.Add(4, 12.24)
        DCTable.Add(6, 8.16)
        DCTable.Add(10, 4.72)
        DCTable.Add(16, 3.0)
        DCTable.Add(25, 1.92)

        ' Returns 0 in every case, so the return value tells the caller nothing.
        Return 0
    End Function

    ''' <summary>
    ''' Same layout as the six-pair loader but with one size, 6: AddIt gets 43.2, and the DC value
    ''' 8.16 is twice the 4.08 passed to AddVdOther.
    ''' </summary>
    Friend Function load_tables_2_PairPowerTrunk(ByVal TABLES As Hashtable) As Object

        Dim sTableAdd_A As String = "2-PairPowerTrunk_A"
        Dim sTableAdd_B As String = "2-PairPowerTrunk_B"
        TABLES.Add(sTableAdd_A, New Hashtable)
        TABLES.Add(sTableAdd_B, New Hashtable)

        Dim k As Integer = 0
        Dim fuse As String = "1/1/1"

        TABLES.Item(sTableAdd_A).add(fuse, New Collections.ArrayList) 'vd table A
        TABLES.Item(sTableAdd_A).item(fuse).add(6)

        k = 0
        Call load_data_tables17.AddIt(TABLES, sTableAdd_A, sTableAdd_B, fuse, k, 43.2)

        k = 0
        Call load_data_tables17.AddVdOther(TABLES, sTableAdd_A, sTableAdd_B, fuse, k, 4.08, 0, 2)

        Dim DCTable As New Generic.Dictionary(Of Double, Double)
        TABLES.Add(sTableAdd_B & "_DC", DCTable)
        DCTable.Add(6, 8.16)

        Return 0
    End Function

    ''' <summary>
    ''' Two sizes, 6 and 10, under "1/1/1". The AddVdOther and DC figures repeat the six-pair ones
    ''' for those sizes (4.08 to 8.16, 2.36 to 4.72), while the AddIt values are 36 and 49.
    ''' </summary>
    Friend Function load_tables_Outdoor_8_core_Shielded_DC(ByVal TABLES As Hashtable) As Object

        Dim sTableAdd_A As String = "21-DC-8x10mm-S-LSZH_A"
        Dim sTableAdd_B As String = "21-DC-8x10mm-S-LSZH_B"
        TABLES.Add(sTableAdd_A, New Hashtable)
        TABLES.Add(sTableAdd_B, New Hashtable)

        Dim k As Integer = 0
        Dim fuse As String = "1/1/1"

        TABLES.Item(sTableAdd_A).add(fuse, New Collections.ArrayList) 'vd table A
        TABLES.Item(sTableAdd_A).item(fuse).add(6)
        TABLES.Item(sTableAdd_A).item(fuse).add(10)

        k = 0
        Call load_data_tables17.AddIt(TABLES, sTableAdd_A, sTableAdd_B, fuse, k, 36)
        Call load_data_tables17.AddIt(TABLES, sTableAdd_A, sTableAdd_B, fuse, k, 49)

        k = 0
        Call load_data_tables17.AddVdOther(TABLES, sTableAdd_A, sTableAdd_B, fuse, k, 4.08, 0, 2)
        Call load_data_tables17.AddVdOther(TABLES, sTableAdd_A, sTableAdd_B, fuse, k, 2.36, 0, 2)

        Dim DCTable As New Generic.Dictionary(Of Double, Double)
        TABLES.Add(sTableAdd_B & "_DC", DCTable)
        DCTable.Add(6, 8.16)
        DCTable.Add(10, 4.72)

        Return 0
    End Function
    ''' <summary>
    ''' Two sizes, 6 and 10. The DC values again double the AddVdOther values passed with last
    ''' argument 2: 3.3 becomes 6.6 and 1.91 becomes 3.82.
    ''' </summary>
    Friend Function load_tables_RFS_PW_S_10S4_D(ByVal TABLES As Hashtable) As Object

        Dim sTableAdd_A As String = "RFS-PW-S-10S4-D_A"
        Dim sTableAdd_B As String = "RFS-PW-S-10S4-D_B"
        TABLES.Add(sTableAdd_A, New Hashtable)
        TABLES.Add(sTableAdd_B, New Hashtable)

        Dim k As Integer = 0
        Dim fuse As String = "1/1/1"

        TABLES.Item(sTableAdd_A).add(fuse, New Collections.ArrayList) 'vd table A
        TABLES.Item(sTableAdd_A).item(fuse).add(6)
        TABLES.Item(sTableAdd_A).item(fuse).add(10)

        k = 0
        Call load_data_tables17.AddIt(TABLES, sTableAdd_A, sTableAdd_B, fuse, k, 33)
        Call load_data_tables17.AddIt(TABLES, sTableAdd_A, sTableAdd_B, fuse, k, 45)

        k = 0
        Call load_data_tables17.AddVdOther(TABLES, sTableAdd_A, sTableAdd_B, fuse, k, 3.3, 0, 2)
        Call load_data_tables17.AddVdOther(TABLES, sTableAdd_A, sTableAdd_B, fuse, k, 1.91, 0, 2)

        Dim DCTable As New Generic.Dictionary(Of Double, Double)
        TABLES.Add(sTableAdd_B & "_DC", DCTable)
        DCTable.Add(6, 6.6)
        DCTable.Add(10, 3.82)

        Return 0
    End Function
    ''' <summary>
    ''' Four fuse keys each get the sizes 5.62, 6 and 10 and the same AddVdOther values; only the
    ''' AddIt values differ. For example, size 10 gets 80, 69, 57 and 77 under "1/1/1", "3/1/1",
    ''' "4/1/1" and "22/1/1".
    ''' </summary>
    Friend Function load_tables_HELIAX(ByVal TABLES As Hashtable) As Object

        Dim sTableAdd_A As String = "HELIAX_A"
        Dim sTableAdd_B As String = "HELIAX_B"
        TABLES.Add(sTableAdd_A, New Hashtable)
        TABLES.Add(sTableAdd_B, New Hashtable)

        Dim k As Integer = 0
        Dim fuse As String = "1/1/1"

        TABLES.Item(sTableAdd_A).add(fuse, New Collections.ArrayList) 'vd table A
        ' The list holds a Double, 5.62, alongside the Integer literals 6 and 10, and each is
        ' boxed as its own type.
        TABLES.Item(sTableAdd_A).item(fuse).add(5.62)
        TABLES.Item(sTableAdd_A).item(fuse).add(6)
        TABLES.Item(sTableAdd_A).item(fuse).add(10)

        k = 0
        Call load_data_tables17.AddIt(TABLES, sTableAdd_A, sTableAdd_B, fuse, k, 51)
        Call load_data_tables17.AddIt(TABLES, sTableAdd_A, sTableAdd_B, fuse, k, 58)
        Call load_data_tables17.AddIt(TABLES, sTableAdd_A, sTableAdd_B, fuse, k, 80)

        k = 0
        ' The last argument here is 1, and the DC table below holds the same numbers as passed
        ' here (7.5, 6.6, 3.82), not doubled ones.
        Call load_data_tables17.AddVdOther(TABLES, sTableAdd_A, sTableAdd_B, fuse, k, 7.5, 0, 1)
        Call load_data_tables17.AddVdOther(TABLES, sTableAdd_A, sTableAdd_B, fuse, k, 6.6, 0, 1)
        Call load_data_tables17.AddVdOther(TABLES, sTableAdd_A, sTableAdd_B, fuse, k, 3.82, 0, 1)


        ' The same fuse variable is reused for each new key. The calls below read its current
        ' value, so the "_A" list for this key is added before them.
        fuse = "3/1/1" 'vd table C
        TABLES.Item(sTableAdd_A).add(fuse, New Collections.ArrayList) 'vd table A
        TABLES.Item(sTableAdd_A).item(fuse).add(5.62)
        TABLES.Item(sTableAdd_A).item(fuse).add(6)
        TABLES.Item(sTableAdd_A).item(fuse).add(10)

        k = 0
        Call load_data_tables17.AddIt(TABLES, sTableAdd_A, sTableAdd_B, fuse, k, 44)
        Call load_data_tables17.AddIt(TABLES, sTableAdd_A, sTableAdd_B, fuse, k, 51)
        Call load_data_tables17.AddIt(TABLES, sTableAdd_A, sTableAdd_B, fuse, k, 69)

        k = 0
        Call load_data_tables17.AddVdOther(TABLES, sTableAdd_A, sTableAdd_B, fuse, k, 7.5, 0, 1)
        Call load_data_tables17.AddVdOther(TABLES, sTableAdd_A, sTableAdd_B, fuse, k, 6.6, 0, 1)
        Call load_data_tables17.AddVdOther(TABLES, sTableAdd_A, sTableAdd_B, fuse, k, 3.82, 0, 1)

        fuse = "4/1/1" 'vd table C

        TABLES.Item(sTableAdd_A).add(fuse, New Collections.ArrayList) 'vd table A
        TABLES.Item(sTableAdd_A).item(fuse).add(5.62)
        TABLES.Item(sTableAdd_A).item(fuse).add(6)
        TABLES.Item(sTableAdd_A).item(fuse).add(10)

        k = 0
        Call load_data_tables17.AddIt(TABLES, sTableAdd_A, sTableAdd_B, fuse, k, 36)
        Call load_data_tables17.AddIt(TABLES, sTableAdd_A, sTableAdd_B, fuse, k, 42)
        Call load_data_tables17.AddIt(TABLES, sTableAdd_A, sTableAdd_B, fuse, k, 57)

        k = 0
        Call load_data_tables17.AddVdOther(TABLES, sTableAdd_A, sTableAdd_B, fuse, k, 7.5, 0, 1)
        Call load_data_tables17.AddVdOther(TABLES, sTableAdd_A, sTableAdd_B, fuse, k, 6.6, 0, 1)
        Call load_data_tables17.AddVdOther(TABLES, sTableAdd_A, sTableAdd_B, fuse, k, 3.82, 0, 1)

        ' The AddIt values for this key (51, 58, 77) match "1/1/1" for the first two sizes and
        ' differ only at size 10.
        fuse = "22/1/1" 'vd table C

        TABLES.Item(sTableAdd_A).add(fuse, New Collections.ArrayList) 'vd table A
        TABLES.Item(sTableAdd_A).item(fuse).add(5.62)
        TABLES.Item(sTableAdd_A).item(fuse).add(6)
        TABLES.Item(sTableAdd_A).item(fuse).add(10)

        k = 0
        Call load_data_tables17.AddIt(TABLES, sTableAdd_A, sTableAdd_B, fuse, k, 51)
        Call load_data_tables17.AddIt(TABLES, sTableAdd_A, sTableAdd_B, fuse, k, 58)
        Call load_data_tables17.AddIt(TABLES, sTableAdd_A, sTableAdd_B, fuse, k, 77)

        k = 0
        Call load_data_tables17.AddVdOther(TABLES, sTableAdd_A, sTableAdd_B, fuse, k, 7.5, 0, 1)
        Call load_data_tables17.AddVdOther(TABLES, sTableAdd_A, sTableAdd_B, fuse, k, 6.6, 0, 1)
        Call load_data_tables17.AddVdOther(TABLES, sTableAdd_A, sTableAdd_B, fuse, k, 3.82, 0, 1)


        ' A single DC table is added after all four fuse keys, because it is keyed by size alone.
        Dim DCTable As New Generic.Dictionary(Of Double, Double)
        TABLES.Add(sTableAdd_B & "_DC", DCTable)
        ' The Dictionary(Of Double, Double) converts the Integer arguments 6 and 10 to Double
        ' keys, so all three keys are Doubles.
        DCTable.Add(5.62, 7.5)
        DCTable.Add(6, 6.6)
        DCTable.Add(10, 3.82)

        Return 0
    End Function


End Module
