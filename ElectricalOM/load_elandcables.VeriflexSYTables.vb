' Fills the caller's TABLES hashtable with one cable family's data under three new keys. Two keys
' hold hashtables in which each configuration string maps to an ArrayList of conductor sizes.
' After each size list, AddIt and then AddVdOther are called once per size, in the same ascending
' order, each with one value for that size. The third key holds a Dictionary from size to a DC
' value. The function can run only once per TABLES, because Hashtable.Add throws on a key that is
' already present.
Partial Module load_elandcables


    Friend Function load_tablesEland_VeriflexSY(ByVal TABLES As Hashtable)


        Dim tableName1Pname = "VeriflexSY_A"
        Dim tableName1Sname = "VeriflexSY_B"
        ' Both tables are created before any configuration is written, because the later calls
        ' reach them through TABLES.Item, which returns Object and is late-bound, so Option Strict
        ' Off is needed.
        TABLES.Add(tableName1Pname, New Hashtable)
        TABLES.Add(tableName1Sname, New Hashtable)
        Dim sectionIndex As Integer = 0
        ' This is the first configuration key; a second Add of the same key into the same table
        ' would throw.
        Dim str = "1/1/1"

        '0.6/1KV 1 cable
        TABLES.Item(tableName1Pname).add(str, New ArrayList)
        ' Whole-number sizes such as 1 and 4 are boxed as Integer and fractional ones such as 0.75
        ' as Double, so code reading this list sees mixed element types.
        TABLES.Item(tableName1Pname).item(str).add(0.75)
        TABLES.Item(tableName1Pname).item(str).add(1)
        TABLES.Item(tableName1Pname).item(str).add(1.5)
        TABLES.Item(tableName1Pname).item(str).add(2.5)
        TABLES.Item(tableName1Pname).item(str).add(4)
        TABLES.Item(tableName1Pname).item(str).add(6)
        TABLES.Item(tableName1Pname).item(str).add(10)
        TABLES.Item(tableName1Pname).item(str).add(16)
        TABLES.Item(tableName1Pname).item(str).add(25)
        TABLES.Item(tableName1Pname).item(str).add(35)
        ' sectionIndex is set back to 0 before each series, so every series is passed the same
        ' starting index whatever the previous series left in it.
        sectionIndex = 0
        ' There are ten calls, one per size above and in the same order, so 0.75 lines up with
        ' 12.0 and 35 with 135.0.
        AddIt(TABLES, tableName1Pname, tableName1Sname, str, sectionIndex, 12.0)
        AddIt(TABLES, tableName1Pname, tableName1Sname, str, sectionIndex, 15.0)
        AddIt(TABLES, tableName1Pname, tableName1Sname, str, sectionIndex, 18.0)
        AddIt(TABLES, tableName1Pname, tableName1Sname, str, sectionIndex, 26.0)
        AddIt(TABLES, tableName1Pname, tableName1Sname, str, sectionIndex, 34.0)
        AddIt(TABLES, tableName1Pname, tableName1Sname, str, sectionIndex, 44.0)
        AddIt(TABLES, tableName1Pname, tableName1Sname, str, sectionIndex, 61.0)
        AddIt(TABLES, tableName1Pname, tableName1Sname, str, sectionIndex, 82.0)
        AddIt(TABLES, tableName1Pname, tableName1Sname, str, sectionIndex, 108.0)
        AddIt(TABLES, tableName1Pname, tableName1Sname, str, sectionIndex, 135.0)
        sectionIndex = 0
        ' The same ten sizes are covered again, and this series passes 2 as the last argument
        ' where the second configuration passes Math.Sqrt(3), about 1.732.
        AddVdOther(TABLES, tableName1Pname, tableName1Sname, str, sectionIndex, 31.11, 0.0, 2)
        AddVdOther(TABLES, tableName1Pname, tableName1Sname, str, sectionIndex, 23.33, 0.0, 2)
        AddVdOther(TABLES, tableName1Pname, tableName1Sname, str, sectionIndex, 15.91, 0.0, 2)
        AddVdOther(TABLES, tableName1Pname, tableName1Sname, str, sectionIndex, 9.55, 0.0, 2)
        AddVdOther(TABLES, tableName1Pname, tableName1Sname, str, sectionIndex, 5.92, 0.0, 2)
        AddVdOther(TABLES, tableName1Pname, tableName1Sname, str, sectionIndex, 3.95, 0.0, 2)
        AddVdOther(TABLES, tableName1Pname, tableName1Sname, str, sectionIndex, 2.29, 0.0, 2)
        AddVdOther(TABLES, tableName1Pname, tableName1Sname, str, sectionIndex, 1.45, 0.0, 2)
        AddVdOther(TABLES, tableName1Pname, tableName1Sname, str, sectionIndex, 0.93, 0.0, 2)
        AddVdOther(TABLES, tableName1Pname, tableName1Sname, str, sectionIndex, 0.66, 0.0, 2)

        ' The second configuration has thirteen sizes up to 95 and goes into the same two tables
        ' under its own key.
        str = "1/2/3"
        '0.6/1KV 1 cable with neutral
        TABLES.Item(tableName1Pname).add(str, New ArrayList)
        TABLES.Item(tableName1Pname).item(str).add(0.75)
        TABLES.Item(tableName1Pname).item(str).add(1)
        TABLES.Item(tableName1Pname).item(str).add(1.5)
        TABLES.Item(tableName1Pname).item(str).add(2.5)
        TABLES.Item(tableName1Pname).item(str).add(4)
        TABLES.Item(tableName1Pname).item(str).add(6)
        TABLES.Item(tableName1Pname).item(str).add(10)
        TABLES.Item(tableName1Pname).item(str).add(16)
        TABLES.Item(tableName1Pname).item(str).add(25)
        TABLES.Item(tableName1Pname).item(str).add(35)
        TABLES.Item(tableName1Pname).item(str).add(50)
        TABLES.Item(tableName1Pname).item(str).add(70)
        TABLES.Item(tableName1Pname).item(str).add(95)
        sectionIndex = 0
        ' Thirteen calls match the thirteen sizes, so 95 lines up with 223.0.
        AddIt(TABLES, tableName1Pname, tableName1Sname, str, sectionIndex, 12.0)
        AddIt(TABLES, tableName1Pname, tableName1Sname, str, sectionIndex, 15.0)
        AddIt(TABLES, tableName1Pname, tableName1Sname, str, sectionIndex, 18.0)
        AddIt(TABLES, tableName1Pname, tableName1Sname, str, sectionIndex, 26.0)
        AddIt(TABLES, tableName1Pname, tableName1Sname, str, sectionIndex, 34.0)
        AddIt(TABLES, tableName1Pname, tableName1Sname, str, sectionIndex, 44.0)
        AddIt(TABLES, tableName1Pname, tableName1Sname, str, sectionIndex, 61.0)
        AddIt(TABLES, tableName1Pname, tableName1Sname, str, sectionIndex, 82.0)
        AddIt(TABLES, tableName1Pname, tableName1Sname, str, sectionIndex, 108.0)
        AddIt(TABLES, tableName1Pname, tableName1Sname, str, sectionIndex, 135.0)
        AddIt(TABLES, tableName1Pname, tableName1Sname, str, sectionIndex, 168.0)
        AddIt(TABLES, tableName1Pname, tableName1Sname, str, sectionIndex, 207.0)
        AddIt(TABLES, tableName1Pname, tableName1Sname, str, sectionIndex, 223.0)
        sectionIndex = 0
        ' The first ten values repeat the first configuration's, followed by 0.46, 0.33 and 0.25
        ' for sizes 50, 70 and 95.
        AddVdOther(TABLES, tableName1Pname, tableName1Sname, str, sectionIndex, 31.11, 0.0, Math.Sqrt(3))
        AddVdOther(TABLES, tableName1Pname, tableName1Sname, str, sectionIndex, 23.33, 0.0, Math.Sqrt(3))
        AddVdOther(TABLES, tableName1Pname, tableName1Sname, str, sectionIndex, 15.91, 0.0, Math.Sqrt(3))
        AddVdOther(TABLES, tableName1Pname, tableName1Sname, str, sectionIndex, 9.55, 0.0, Math.Sqrt(3))
        AddVdOther(TABLES, tableName1Pname, tableName1Sname, str, sectionIndex, 5.92, 0.0, Math.Sqrt(3))
        AddVdOther(TABLES, tableName1Pname, tableName1Sname, str, sectionIndex, 3.95, 0.0, Math.Sqrt(3))
        AddVdOther(TABLES, tableName1Pname, tableName1Sname, str, sectionIndex, 2.29, 0.0, Math.Sqrt(3))
        AddVdOther(TABLES, tableName1Pname, tableName1Sname, str, sectionIndex, 1.45, 0.0, Math.Sqrt(3))
        AddVdOther(TABLES, tableName1Pname, tableName1Sname, str, sectionIndex, 0.93, 0.0, Math.Sqrt(3))
        AddVdOther(TABLES, tableName1Pname, tableName1Sname, str, sectionIndex, 0.66, 0.0, Math.Sqrt(3))
        AddVdOther(TABLES, tableName1Pname, tableName1Sname, str, sectionIndex, 0.46, 0.0, Math.Sqrt(3))
        AddVdOther(TABLES, tableName1Pname, tableName1Sname, str, sectionIndex, 0.33, 0.0, Math.Sqrt(3))
        AddVdOther(TABLES, tableName1Pname, tableName1Sname, str, sectionIndex, 0.25, 0.0, Math.Sqrt(3))

        ' This table is a typed Dictionary rather than a Hashtable of ArrayLists, so readers must
        ' cast it differently.
        Dim tableNameDC = "VeriflexSY_B_DC"
        Dim data As New Dictionary(Of Double, Double)
        ' The dictionary is stored before it is filled, and because it is a reference, the entries
        ' added below are seen through TABLES.
        TABLES.Add(tableNameDC, data)
        ' Each value is twice the matching figure passed to AddVdOther for the first
        ' configuration: 31.11 times 2 gives 62.22, and 0.66 times 2 gives 1.32. Integer keys
        ' widen to Double, so 1 is stored as 1.0, and only the ten sizes up to 35 are present.
        data.Add(0.75, (62.22))
        data.Add(1, (46.66))
        data.Add(1.5, (31.82))
        data.Add(2.5, (19.1))
        data.Add(4, (11.84))
        data.Add(6, (7.9))
        data.Add(10, (4.58))
        data.Add(16, (2.9))
        data.Add(25, (1.86))
        data.Add(35, (1.32))

        ' With no declared return type the function returns an Object holding 0, while the filled
        ' tables are the useful result.
        Return 0
    End Function

End Module
