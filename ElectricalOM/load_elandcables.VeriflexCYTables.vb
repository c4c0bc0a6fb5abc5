' Fills a caller's Hashtable with lookup data under the names "VeriflexCY_A", "VeriflexCY_B" and
' "VeriflexCY_B_DC". For each of the keys "1/1/1" and "1/2/3" it stores a list of thirteen values
' in the A table. It then makes two runs of thirteen calls into load_data_tables17, one to AddIt
' and one to AddVdOther, and these receive both table names along with the key. Last, it adds a
' typed dictionary of thirteen pairs, so the tables are built in that order within a single call.
Partial Module load_elandcables
    ''' <summary>
    ''' TABLES is both input and output, and the Object result carries no data. Because
    ''' Hashtable.Item returns Object, the chained .add and .item calls below are late-bound and
    ''' resolve at run time.
    ''' </summary>
    Friend Function load_tablesEland_VeriflexCY(ByVal TABLES As Hashtable) As Object
        Dim TableA As String = "VeriflexCY_A"
        Dim TableB As String = "VeriflexCY_B"
        ' Hashtable.Add throws ArgumentException if the key is already present, so calling this
        ' function twice on the same TABLES fails here before anything else is written.
        TABLES.Add(TableA, New Hashtable)
        TABLES.Add(TableB, New Hashtable)
        Dim ID As Integer = 0
        Dim KEY As String = "1/1/1"
        ' The list for each key is created before the helper calls run, so the helpers can find it
        ' through TableA and KEY.
        TABLES.Item(TableA).add(KEY, New ArrayList)
        TABLES.Item(TableA).item(KEY).add(0.75)
        TABLES.Item(TableA).item(KEY).add(1)
        TABLES.Item(TableA).item(KEY).add(1.5)
        TABLES.Item(TableA).item(KEY).add(2.5)
        TABLES.Item(TableA).item(KEY).add(4)
        TABLES.Item(TableA).item(KEY).add(6)
        TABLES.Item(TableA).item(KEY).add(10)
        TABLES.Item(TableA).item(KEY).add(16)
        TABLES.Item(TableA).item(KEY).add(25)
        TABLES.Item(TableA).item(KEY).add(35)
        TABLES.Item(TableA).item(KEY).add(50)
        TABLES.Item(TableA).item(KEY).add(70)
        TABLES.Item(TableA).item(KEY).add(95)
        ' ID is reset to 0 before every run of calls, so each run of thirteen starts from the same
        ' value whatever the previous run left in it.
        ID = 0
        ' The thirteen AddIt values line up by position with the thirteen list values above, so 12
        ' pairs with 0.75 and 250 pairs with 95.
        Call load_data_tables17.AddIt(TABLES, TableA, TableB, KEY, ID, 12)
        Call load_data_tables17.AddIt(TABLES, TableA, TableB, KEY, ID, 15)
        Call load_data_tables17.AddIt(TABLES, TableA, TableB, KEY, ID, 18)
        Call load_data_tables17.AddIt(TABLES, TableA, TableB, KEY, ID, 26)
        Call load_data_tables17.AddIt(TABLES, TableA, TableB, KEY, ID, 34)
        Call load_data_tables17.AddIt(TABLES, TableA, TableB, KEY, ID, 44)
        Call load_data_tables17.AddIt(TABLES, TableA, TableB, KEY, ID, 61)
        Call load_data_tables17.AddIt(TABLES, TableA, TableB, KEY, ID, 82)
        Call load_data_tables17.AddIt(TABLES, TableA, TableB, KEY, ID, 108)
        Call load_data_tables17.AddIt(TABLES, TableA, TableB, KEY, ID, 135)
        Call load_data_tables17.AddIt(TABLES, TableA, TableB, KEY, ID, 168)
        Call load_data_tables17.AddIt(TABLES, TableA, TableB, KEY, ID, 207)
        Call load_data_tables17.AddIt(TABLES, TableA, TableB, KEY, ID, 250)
        ID = 0
        ' These calls pass 0 and 2 as the last two arguments. The second key's run passes
        ' Math.Sqrt(3) instead, and that is the only difference between the two runs.
        Call load_data_tables17.AddVdOther(TABLES, TableA, TableB, KEY, ID, 31.11, 0, 2)
        Call load_data_tables17.AddVdOther(TABLES, TableA, TableB, KEY, ID, 23.33, 0, 2)
        Call load_data_tables17.AddVdOther(TABLES, TableA, TableB, KEY, ID, 15.91, 0, 2)
        Call load_data_tables17.AddVdOther(TABLES, TableA, TableB, KEY, ID, 9.55, 0, 2)
        Call load_data_tables17.AddVdOther(TABLES, TableA, TableB, KEY, ID, 5.92, 0, 2)
        Call load_data_tables17.AddVdOther(TABLES, TableA, TableB, KEY, ID, 3.95, 0, 2)
        Call load_data_tables17.AddVdOther(TABLES, TableA, TableB, KEY, ID, 2.29, 0, 2)
        Call load_data_tables17.AddVdOther(TABLES, TableA, TableB, KEY, ID, 1.45, 0, 2)
        Call load_data_tables17.AddVdOther(TABLES, TableA, TableB, KEY, ID, 0.93, 0, 2)
        Call load_data_tables17.AddVdOther(TABLES, TableA, TableB, KEY, ID, 0.66, 0, 2)
        Call load_data_tables17.AddVdOther(TABLES, TableA, TableB, KEY, ID, 0.46, 0, 2)
        Call load_data_tables17.AddVdOther(TABLES, TableA, TableB, KEY, ID, 0.33, 0, 2)
        Call load_data_tables17.AddVdOther(TABLES, TableA, TableB, KEY, ID, 0.25, 0, 2)

        ' Same thirteen list values and the same AddIt figures as "1/1/1". Reusing KEY means the
        ' helper calls below act on this entry.
        KEY = "1/2/3"
        TABLES.Item(TableA).add(KEY, New ArrayList)
        TABLES.Item(TableA).item(KEY).add(0.75)
        TABLES.Item(TableA).item(KEY).add(1)
        TABLES.Item(TableA).item(KEY).add(1.5)
        TABLES.Item(TableA).item(KEY).add(2.5)
        TABLES.Item(TableA).item(KEY).add(4)
        TABLES.Item(TableA).item(KEY).add(6)
        TABLES.Item(TableA).item(KEY).add(10)
        TABLES.Item(TableA).item(KEY).add(16)
        TABLES.Item(TableA).item(KEY).add(25)
        TABLES.Item(TableA).item(KEY).add(35)
        TABLES.Item(TableA).item(KEY).add(50)
        TABLES.Item(TableA).item(KEY).add(70)
        TABLES.Item(TableA).item(KEY).add(95)
        ID = 0
        Call load_data_tables17.AddIt(TABLES, TableA, TableB, KEY, ID, 12)
        Call load_data_tables17.AddIt(TABLES, TableA, TableB, KEY, ID, 15)
        Call load_data_tables17.AddIt(TABLES, TableA, TableB, KEY, ID, 18)
        Call load_data_tables17.AddIt(TABLES, TableA, TableB, KEY, ID, 26)
        Call load_data_tables17.AddIt(TABLES, TableA, TableB, KEY, ID, 34)
        Call load_data_tables17.AddIt(TABLES, TableA, TableB, KEY, ID, 44)
        Call load_data_tables17.AddIt(TABLES, TableA, TableB, KEY, ID, 61)
        Call load_data_tables17.AddIt(TABLES, TableA, TableB, KEY, ID, 82)
        Call load_data_tables17.AddIt(TABLES, TableA, TableB, KEY, ID, 108)
        Call load_data_tables17.AddIt(TABLES, TableA, TableB, KEY, ID, 135)
        Call load_data_tables17.AddIt(TABLES, TableA, TableB, KEY, ID, 168)
        Call load_data_tables17.AddIt(TABLES, TableA, TableB, KEY, ID, 207)
        Call load_data_tables17.AddIt(TABLES, TableA, TableB, KEY, ID, 250)
        ID = 0
        ' Math.Sqrt(3) is about 1.732, in place of the 2 used for "1/1/1".
        Call load_data_tables17.AddVdOther(TABLES, TableA, TableB, KEY, ID, 31.11, 0, Math.Sqrt(3))
        Call load_data_tables17.AddVdOther(TABLES, TableA, TableB, KEY, ID, 23.33, 0, Math.Sqrt(3))
        Call load_data_tables17.AddVdOther(TABLES, TableA, TableB, KEY, ID, 15.91, 0, Math.Sqrt(3))
        Call load_data_tables17.AddVdOther(TABLES, TableA, TableB, KEY, ID, 9.55, 0, Math.Sqrt(3))
        Call load_data_tables17.AddVdOther(TABLES, TableA, TableB, KEY, ID, 5.92, 0, Math.Sqrt(3))
        Call load_data_tables17.AddVdOther(TABLES, TableA, TableB, KEY, ID, 3.95, 0, Math.Sqrt(3))
        Call load_data_tables17.AddVdOther(TABLES, TableA, TableB, KEY, ID, 2.29, 0, Math.Sqrt(3))
        Call load_data_tables17.AddVdOther(TABLES, TableA, TableB, KEY, ID, 1.45, 0, Math.Sqrt(3))
        Call load_data_tables17.AddVdOther(TABLES, TableA, TableB, KEY, ID, 0.93, 0, Math.Sqrt(3))
        Call load_data_tables17.AddVdOther(TABLES, TableA, TableB, KEY, ID, 0.66, 0, Math.Sqrt(3))
        Call load_data_tables17.AddVdOther(TABLES, TableA, TableB, KEY, ID, 0.46, 0, Math.Sqrt(3))
        Call load_data_tables17.AddVdOther(TABLES, TableA, TableB, KEY, ID, 0.33, 0, Math.Sqrt(3))
        Call load_data_tables17.AddVdOther(TABLES, TableA, TableB, KEY, ID, 0.25, 0, Math.Sqrt(3))

        ' Unlike the A and B Hashtables, this is a Dictionary(Of Double, Double) stored straight
        ' into TABLES. Its lookups need an exact Double match, for example 1.5 and not 1.50001.
        Dim TableDC As Generic.Dictionary(Of Double, Double) = New Generic.Dictionary(Of Double, Double)
        ' The dictionary is stored under TableB plus "_DC", which gives "VeriflexCY_B_DC". It
        ' would collide if that name were already in TABLES.
        TABLES.Add(TableB & "_DC", TableDC)
        ' Each value here is twice the matching first argument of the "1/1/1" AddVdOther run:
        ' 31.11 × 2 = 62.22, and further down 0.25 × 2 = 0.5.
        TableDC.Add(0.75, 62.22)
        TableDC.Add(1, 46.66)
        TableDC.Add(1.5, 31.82)
        TableDC.Add(2.5, 19.1)
        TableDC.Add(4, 11.84)
        TableDC.Add(6, 7.9)
        TableDC.Add(10, 4.58)
        TableDC.Add(16, 2.9)
        TableDC.Add(25, 1.86)
        TableDC.Add(35, 1.32)
        TableDC.Add(50, 0.92)
        TableDC.Add(70, 0.66)
        TableDC.Add(95, 0.5)
        ' Always 0, since every result is left in TABLES.
        Return 0
    End Function
End Module
