' Loads cable data into the shared TABLES hashtable: two string-keyed Hashtables, each with two
' entries, plus one Dictionary mapping sizes to a value. Each entry is an ArrayList that starts
' with the same 17 ascending sizes. Two runs of 17 helper calls follow, one run through AddIt and
' one through AddVdOther, and both receive both table names and the current key. The Dictionary
' repeats those 17 sizes as its keys. Hashtable.Add throws ArgumentException if a name is already
' present, so this can run only once against a given TABLES.
Partial Module load_cables_other
    ''' <summary>
    ''' TABLES.Item returns Object, so every .add and .item below is resolved at run time. This
    ''' requires Option Strict Off, and a misspelled member fails only when the line executes.
    ''' </summary>
    Friend Function load_tablesTriRatedBS6231_M(ByVal TABLES As Hashtable) As Object

        Dim tableNameMs = "BS6231-M_A"
        Dim tableNameMc = "BS6231-M_B"
        ' Both inner Hashtables must exist before any helper call, because each helper call is
        ' given both names.
        TABLES.Add(tableNameMs, New Hashtable)
        TABLES.Add(tableNameMc, New Hashtable)
        ' Shared by every helper run and set back to 0 before each run, so each run starts at the
        ' first position.
        Dim index As Integer = 0
        Dim key As String = "1/1/1"
        TABLES.Item(tableNameMs).add(key, New ArrayList())
        ' Whole numbers such as 1, 4 and 300 are boxed as Integer, while 1.5 and 2.5 are boxed as
        ' Double. ArrayList.IndexOf and Contains compare with Object.Equals, so a Double 4.0 will
        ' not match the Integer 4 stored here.
        TABLES.Item(tableNameMs).item(key).add(1)
        TABLES.Item(tableNameMs).item(key).add(1.5)
        TABLES.Item(tableNameMs).item(key).add(2.5)
        TABLES.Item(tableNameMs).item(key).add(4)
        TABLES.Item(tableNameMs).item(key).add(6)
        TABLES.Item(tableNameMs).item(key).add(10)
        TABLES.Item(tableNameMs).item(key).add(16)
        TABLES.Item(tableNameMs).item(key).add(25)
        TABLES.Item(tableNameMs).item(key).add(35)
        TABLES.Item(tableNameMs).item(key).add(50)
        TABLES.Item(tableNameMs).item(key).add(70)
        TABLES.Item(tableNameMs).item(key).add(95)
        TABLES.Item(tableNameMs).item(key).add(120)
        TABLES.Item(tableNameMs).item(key).add(150)
        TABLES.Item(tableNameMs).item(key).add(185)
        TABLES.Item(tableNameMs).item(key).add(240)
        TABLES.Item(tableNameMs).item(key).add(300)

        index = 0
        ' Seventeen calls, one for each size above and in the same ascending order. Inserting or
        ' removing a value in only one of these lists would misalign every later pair.
        AddIt(TABLES, tableNameMs, tableNameMc, key, index, 17)
        AddIt(TABLES, tableNameMs, tableNameMc, key, index, 21)
        AddIt(TABLES, tableNameMs, tableNameMc, key, index, 30)
        AddIt(TABLES, tableNameMs, tableNameMc, key, index, 41)
        AddIt(TABLES, tableNameMs, tableNameMc, key, index, 53)
        AddIt(TABLES, tableNameMs, tableNameMc, key, index, 75)
        AddIt(TABLES, tableNameMs, tableNameMc, key, index, 100)
        AddIt(TABLES, tableNameMs, tableNameMc, key, index, 136)
        AddIt(TABLES, tableNameMs, tableNameMc, key, index, 167)
        AddIt(TABLES, tableNameMs, tableNameMc, key, index, 204)
        AddIt(TABLES, tableNameMs, tableNameMc, key, index, 259)
        AddIt(TABLES, tableNameMs, tableNameMc, key, index, 321)
        AddIt(TABLES, tableNameMs, tableNameMc, key, index, 374)
        AddIt(TABLES, tableNameMs, tableNameMc, key, index, 429)
        AddIt(TABLES, tableNameMs, tableNameMc, key, index, 496)
        AddIt(TABLES, tableNameMs, tableNameMc, key, index, 595)
        AddIt(TABLES, tableNameMs, tableNameMc, key, index, 675)

        index = 0
        ' Seventeen calls that follow the size order. Every call in both runs passes 0.0 as the
        ' third argument. The first arguments are identical to those of the second run; only the
        ' last argument differs, 2 here and Math.Sqrt(3) (about 1.732) there.
        AddVdOther(TABLES, tableNameMs, tableNameMc, key, index, 22.0, 0.0, 2)
        AddVdOther(TABLES, tableNameMs, tableNameMc, key, index, 15.0, 0.0, 2)
        AddVdOther(TABLES, tableNameMs, tableNameMc, key, index, 9.1, 0.0, 2)
        AddVdOther(TABLES, tableNameMs, tableNameMc, key, index, 5.7, 0.0, 2)
        AddVdOther(TABLES, tableNameMs, tableNameMc, key, index, 3.8, 0.0, 2)
        AddVdOther(TABLES, tableNameMs, tableNameMc, key, index, 2.2, 0.0, 2)
        AddVdOther(TABLES, tableNameMs, tableNameMc, key, index, 1.4, 0.0, 2)
        AddVdOther(TABLES, tableNameMs, tableNameMc, key, index, 0.89, 0.0, 2)
        AddVdOther(TABLES, tableNameMs, tableNameMc, key, index, 0.64, 0.0, 2)
        AddVdOther(TABLES, tableNameMs, tableNameMc, key, index, 0.45, 0.0, 2)
        AddVdOther(TABLES, tableNameMs, tableNameMc, key, index, 0.32, 0.0, 2)
        AddVdOther(TABLES, tableNameMs, tableNameMc, key, index, 0.24, 0.0, 2)
        AddVdOther(TABLES, tableNameMs, tableNameMc, key, index, 0.19, 0.0, 2)
        AddVdOther(TABLES, tableNameMs, tableNameMc, key, index, 0.16, 0.0, 2)
        AddVdOther(TABLES, tableNameMs, tableNameMc, key, index, 0.13, 0.0, 2)
        AddVdOther(TABLES, tableNameMs, tableNameMc, key, index, 0.1, 0.0, 2)
        AddVdOther(TABLES, tableNameMs, tableNameMc, key, index, 0.078, 0.0, 2)




        ' table2
        key = "1/2/3"
        ' Same inner table as the first entry under a second key. Adding "1/1/1" again would
        ' throw, because Hashtable keys must be unique.
        TABLES.Item(tableNameMs).add(key, New ArrayList())
        TABLES.Item(tableNameMs).item(key).add(1)
        TABLES.Item(tableNameMs).item(key).add(1.5)
        TABLES.Item(tableNameMs).item(key).add(2.5)
        TABLES.Item(tableNameMs).item(key).add(4)
        TABLES.Item(tableNameMs).item(key).add(6)
        TABLES.Item(tableNameMs).item(key).add(10)
        TABLES.Item(tableNameMs).item(key).add(16)
        TABLES.Item(tableNameMs).item(key).add(25)
        TABLES.Item(tableNameMs).item(key).add(35)
        TABLES.Item(tableNameMs).item(key).add(50)
        TABLES.Item(tableNameMs).item(key).add(70)
        TABLES.Item(tableNameMs).item(key).add(95)
        TABLES.Item(tableNameMs).item(key).add(120)
        TABLES.Item(tableNameMs).item(key).add(150)
        TABLES.Item(tableNameMs).item(key).add(185)
        TABLES.Item(tableNameMs).item(key).add(240)
        TABLES.Item(tableNameMs).item(key).add(300)


        ' Same pattern as the first AddIt run, but with its own 17 values; index is reset again
        ' for the new key.
        index = 0
        AddIt(TABLES, tableNameMs, tableNameMc, key, index, 18)
        AddIt(TABLES, tableNameMs, tableNameMc, key, index, 23)
        AddIt(TABLES, tableNameMs, tableNameMc, key, index, 30)
        AddIt(TABLES, tableNameMs, tableNameMc, key, index, 40)
        AddIt(TABLES, tableNameMs, tableNameMc, key, index, 52)
        AddIt(TABLES, tableNameMs, tableNameMc, key, index, 72)
        AddIt(TABLES, tableNameMs, tableNameMc, key, index, 96)
        AddIt(TABLES, tableNameMs, tableNameMc, key, index, 127)
        AddIt(TABLES, tableNameMs, tableNameMc, key, index, 157)
        AddIt(TABLES, tableNameMs, tableNameMc, key, index, 196)
        AddIt(TABLES, tableNameMs, tableNameMc, key, index, 242)
        AddIt(TABLES, tableNameMs, tableNameMc, key, index, 293)
        AddIt(TABLES, tableNameMs, tableNameMc, key, index, 339)
        AddIt(TABLES, tableNameMs, tableNameMc, key, index, 389)
        AddIt(TABLES, tableNameMs, tableNameMc, key, index, 444)
        AddIt(TABLES, tableNameMs, tableNameMc, key, index, 522)
        AddIt(TABLES, tableNameMs, tableNameMc, key, index, 601)

        index = 0
        ' System.Math.Sqrt(3) is evaluated again on each of the 17 calls and gives the same Double
        ' every time.
        AddVdOther(TABLES, tableNameMs, tableNameMc, key, index, 22.0, 0.0, System.Math.Sqrt(3))
        AddVdOther(TABLES, tableNameMs, tableNameMc, key, index, 15.0, 0.0, System.Math.Sqrt(3))
        AddVdOther(TABLES, tableNameMs, tableNameMc, key, index, 9.1, 0.0, System.Math.Sqrt(3))
        AddVdOther(TABLES, tableNameMs, tableNameMc, key, index, 5.7, 0.0, System.Math.Sqrt(3))
        AddVdOther(TABLES, tableNameMs, tableNameMc, key, index, 3.8, 0.0, System.Math.Sqrt(3))
        AddVdOther(TABLES, tableNameMs, tableNameMc, key, index, 2.2, 0.0, System.Math.Sqrt(3))
        AddVdOther(TABLES, tableNameMs, tableNameMc, key, index, 1.4, 0.0, System.Math.Sqrt(3))
        AddVdOther(TABLES, tableNameMs, tableNameMc, key, index, 0.89, 0.0, System.Math.Sqrt(3))
        AddVdOther(TABLES, tableNameMs, tableNameMc, key, index, 0.64, 0.0, System.Math.Sqrt(3))
        AddVdOther(TABLES, tableNameMs, tableNameMc, key, index, 0.45, 0.0, System.Math.Sqrt(3))
        AddVdOther(TABLES, tableNameMs, tableNameMc, key, index, 0.32, 0.0, System.Math.Sqrt(3))
        AddVdOther(TABLES, tableNameMs, tableNameMc, key, index, 0.24, 0.0, System.Math.Sqrt(3))
        AddVdOther(TABLES, tableNameMs, tableNameMc, key, index, 0.19, 0.0, System.Math.Sqrt(3))
        AddVdOther(TABLES, tableNameMs, tableNameMc, key, index, 0.16, 0.0, System.Math.Sqrt(3))
        AddVdOther(TABLES, tableNameMs, tableNameMc, key, index, 0.13, 0.0, System.Math.Sqrt(3))
        AddVdOther(TABLES, tableNameMs, tableNameMc, key, index, 0.1, 0.0, System.Math.Sqrt(3))
        AddVdOther(TABLES, tableNameMs, tableNameMc, key, index, 0.078, 0.0, System.Math.Sqrt(3))


        Dim tableNameDc = "BS6231-M_B_DC"
        ' This is a typed Dictionary rather than a Hashtable of ArrayLists, so readers must cast
        ' it to Dictionary(Of Double, Double) instead of using the late-bound style above.
        Dim table As New Dictionary(Of Double, Double)
        TABLES.Add(tableNameDc, table)
        ' Integer keys such as 1 are widened to Double. Each value is exactly twice the first
        ' argument of the matching AddVdOther call, for example 1 → 44 = 2 × 22.0 and 300 → 0.156
        ' = 2 × 0.078. Lookups need exact Double keys, so 2.5 is found but a computed 2.4999 is
        ' not.
        table.Add(1, 44)
        table.Add(1.5, 30)
        table.Add(2.5, 18.2)
        table.Add(4, 11.4)
        table.Add(6, 7.6)
        table.Add(10, 4.4)
        table.Add(16, 2.8)
        table.Add(25, 1.78)
        table.Add(35, 1.28)
        table.Add(50, 0.9)
        table.Add(70, 0.64)
        table.Add(95, 0.48)
        table.Add(120, 0.38)
        table.Add(150, 0.32)
        table.Add(185, 0.26)
        table.Add(240, 0.2)
        table.Add(300, 0.156)


        ' Always returns 0 boxed as Object, so a caller learns nothing from the result; a failure
        ' surfaces only as an exception from one of the Add calls.
        Return 0

    End Function


End Module
