' Builds lookup tables for flexible cables inside the shared TABLES Hashtable. It creates one
' Hashtable each under "4F1Multi_A" and "4F1Multi_B". For each of two keys it stores a list of
' conductor sizes in the A table, then passes matching figures, one per size, to AddIt, AddVdOther
' and AddVd. Last, it stores a Double-to-Double dictionary under "4F1Multi_B_DC". The helpers
' receive the table names, the current key in temp and z, so each batch of helper calls runs while
' temp still names that key.
Partial Module load_cables_flexible_4F

    ''' <summary>
    ''' Hashtable.Add throws ArgumentException when the key already exists, so a second call on the
    ''' same TABLES fails at the first Add; the result is 0 on every path that returns.
    ''' </summary>
    Friend Function load_tables4F1Multi(ByVal TABLES As Hashtable) As Object

        ' ************************************************************************************************
        ' CABLES FLEXIBLES 4F
        ' ************************************************************************************************
        Const TABLE_NAME_A = "4F1Multi_A"
        Const TABLE_NAME_B = "4F1Multi_B"

        Dim temp As String
        Dim z As Integer

        TABLES.Add(TABLE_NAME_A, New Hashtable)
        TABLES.Add(TABLE_NAME_B, New Hashtable)

        z = 0
        temp = "1/1/1"
        ' TABLES.Item returns Object, so add and item here are late-bound calls. Whole-number
        ' literals go into the list as boxed Integer and fractional ones as Double, so the list
        ' holds mixed numeric types.
        TABLES.Item(TABLE_NAME_A).add(temp, New ArrayList())

        TABLES.Item(TABLE_NAME_A).item(temp).add(1)

        TABLES.Item(TABLE_NAME_A).item(temp).add(1.5)

        TABLES.Item(TABLE_NAME_A).item(temp).add(2.5)

        TABLES.Item(TABLE_NAME_A).item(temp).add(4)

        TABLES.Item(TABLE_NAME_A).item(temp).add(6)

        TABLES.Item(TABLE_NAME_A).item(temp).add(10)

        TABLES.Item(TABLE_NAME_A).item(temp).add(16)

        TABLES.Item(TABLE_NAME_A).item(temp).add(25)

        ' z is set to 0 before every batch of helper calls, so each batch is handed 0 at its start
        ' whether or not the helpers change it.
        z = 0
        ' Eight AddIt calls, one for each of the eight sizes above and in the same order, so 10
        ' sits beside size 1 and 97 beside size 25.
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, temp, z, 10)
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, temp, z, 16)
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, temp, z, 25)
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, temp, z, 30)
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, temp, z, 39)
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, temp, z, 51)
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, temp, z, 73)
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, temp, z, 97)
        z = 0
        ' Three AddVdOther plus five AddVd calls again make eight, one per size. The second figure
        ' is 0 everywhere except 0.175 on the last call, which lines up with size 25.
        AddVdOther(TABLES, TABLE_NAME_A, TABLE_NAME_B, temp, z, 46, 0, 1)
        AddVdOther(TABLES, TABLE_NAME_A, TABLE_NAME_B, temp, z, 32, 0, 1)
        AddVdOther(TABLES, TABLE_NAME_A, TABLE_NAME_B, temp, z, 19, 0, 1)

        AddVd(TABLES, TABLE_NAME_A, TABLE_NAME_B, temp, z, 12, 0)
        AddVd(TABLES, TABLE_NAME_A, TABLE_NAME_B, temp, z, 7.8, 0)
        AddVd(TABLES, TABLE_NAME_A, TABLE_NAME_B, temp, z, 4.6, 0)
        AddVd(TABLES, TABLE_NAME_A, TABLE_NAME_B, temp, z, 2.9, 0)
        AddVd(TABLES, TABLE_NAME_A, TABLE_NAME_B, temp, z, 1.8, 0.175)

        ' The second key is built the same way, with 17 sizes running from 1 to 300.
        temp = "1/2/3"
        TABLES.Item(TABLE_NAME_A).add(temp, New ArrayList())

        TABLES.Item(TABLE_NAME_A).item(temp).add(1)

        TABLES.Item(TABLE_NAME_A).item(temp).add(1.5)

        TABLES.Item(TABLE_NAME_A).item(temp).add(2.5)

        TABLES.Item(TABLE_NAME_A).item(temp).add(4)

        TABLES.Item(TABLE_NAME_A).item(temp).add(6)

        TABLES.Item(TABLE_NAME_A).item(temp).add(10)

        TABLES.Item(TABLE_NAME_A).item(temp).add(16)

        TABLES.Item(TABLE_NAME_A).item(temp).add(25)

        TABLES.Item(TABLE_NAME_A).item(temp).add(35)

        TABLES.Item(TABLE_NAME_A).item(temp).add(50)

        TABLES.Item(TABLE_NAME_A).item(temp).add(70)

        TABLES.Item(TABLE_NAME_A).item(temp).add(95)

        TABLES.Item(TABLE_NAME_A).item(temp).add(120)

        TABLES.Item(TABLE_NAME_A).item(temp).add(150)

        TABLES.Item(TABLE_NAME_A).item(temp).add(185)

        TABLES.Item(TABLE_NAME_A).item(temp).add(240)

        TABLES.Item(TABLE_NAME_A).item(temp).add(300)

        z = 0
        ' Seventeen AddIt calls match the 17 sizes in order, ending with 394 beside size 300.
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, temp, z, 10)
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, temp, z, 16)
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, temp, z, 20)
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, temp, z, 26)
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, temp, z, 34)
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, temp, z, 47)
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, temp, z, 63)
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, temp, z, 83)
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, temp, z, 102)
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, temp, z, 124)
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, temp, z, 158)
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, temp, z, 192)
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, temp, z, 222)
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, temp, z, 255)
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, temp, z, 291)
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, temp, z, 343)
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, temp, z, 394)

        z = 0
        ' Three AddVdOther plus fourteen AddVd calls make 17, one per size, ending with 0.135 and
        ' 0.125 beside size 300.
        AddVdOther(TABLES, TABLE_NAME_A, TABLE_NAME_B, temp, z, 40, 0, 1)
        AddVdOther(TABLES, TABLE_NAME_A, TABLE_NAME_B, temp, z, 27, 0.175, 1)
        AddVdOther(TABLES, TABLE_NAME_A, TABLE_NAME_B, temp, z, 16, 0.175, 1)

        AddVd(TABLES, TABLE_NAME_A, TABLE_NAME_B, temp, z, 10, 0)
        AddVd(TABLES, TABLE_NAME_A, TABLE_NAME_B, temp, z, 6.7, 0)
        AddVd(TABLES, TABLE_NAME_A, TABLE_NAME_B, temp, z, 4.0, 0)
        AddVd(TABLES, TABLE_NAME_A, TABLE_NAME_B, temp, z, 2.5, 0)
        AddVd(TABLES, TABLE_NAME_A, TABLE_NAME_B, temp, z, 1.55, 0.15)
        AddVd(TABLES, TABLE_NAME_A, TABLE_NAME_B, temp, z, 1.1, 0.15)
        AddVd(TABLES, TABLE_NAME_A, TABLE_NAME_B, temp, z, 0.83, 0.145)
        AddVd(TABLES, TABLE_NAME_A, TABLE_NAME_B, temp, z, 0.57, 0.14)
        AddVd(TABLES, TABLE_NAME_A, TABLE_NAME_B, temp, z, 0.42, 0.135)
        AddVd(TABLES, TABLE_NAME_A, TABLE_NAME_B, temp, z, 0.33, 0.135)
        AddVd(TABLES, TABLE_NAME_A, TABLE_NAME_B, temp, z, 0.27, 0.13)
        AddVd(TABLES, TABLE_NAME_A, TABLE_NAME_B, temp, z, 0.22, 0.13)
        AddVd(TABLES, TABLE_NAME_A, TABLE_NAME_B, temp, z, 0.17, 0.13)
        AddVd(TABLES, TABLE_NAME_A, TABLE_NAME_B, temp, z, 0.135, 0.125)

        ' Keys are Double, so literals such as 1 are stored as 1.0. The values repeat the first
        ' figures given to AddVdOther and AddVd for "1/1/1": size 1 gives 46 and size 25 gives
        ' 1.8. A duplicate key would throw.
        Dim B_DC = New Dictionary(Of Double, Double)
        TABLES.Add("4F1Multi_B_DC", B_DC)

        '     LM      3L
        ' ************************************************************************************************
        B_DC.Add(1, 46)
        B_DC.Add(1.5, 32)
        B_DC.Add(2.5, 19)
        B_DC.Add(4, 12)
        B_DC.Add(6, 7.8)
        B_DC.Add(10, 4.6)
        B_DC.Add(16, 2.9)
        B_DC.Add(25, 1.8)

        Return 0
    End Function

End Module
