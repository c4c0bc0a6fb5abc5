' Builds two lookup tables inside the shared TABLES Hashtable and fills them for two cable keys,
' "1/1/1" and "1/2/3". For each key, a list of twelve sizes is stored under the key in the A
' table. Two series of twelve calls follow, first to AddIt and then to AddVdOther, and each call
' is passed both table names, the key and a row counter that is reset to 0 before the series. Both
' keys get the same sizes and the same first two AddVdOther arguments. They differ only in the
' AddIt values and in the last AddVdOther argument.
Partial Module load_cables_other

    ''' <summary>
    ''' TABLES is a reference type, so the tables added here stay in the caller's Hashtable. The
    ''' return value is always 0.
    ''' </summary>
    Friend Function load_tablesIS694Al_Multi(ByVal TABLES As Hashtable) As Object

        Dim tableNameA As String = "IS694AlM_A"
        Dim tableNameB As String = "IS694AlM_B"

        ' Hashtable.Add throws ArgumentException when the key already exists, so running this
        ' function twice on the same TABLES fails here.
        TABLES.Add(tableNameA, New Hashtable)
        TABLES.Add(tableNameB, New Hashtable)

        Dim rowIndex As Integer = 0
        Dim cableKey As String = "1/1/1"

        ' TABLES(...) returns Object, so add and item are bound at run time, and this relies on
        ' Option Strict being off.
        TABLES(tableNameA).add(cableKey, New ArrayList)
        ' The twelve sizes are added in ascending order. Literals without a decimal point box as
        ' Integer and the rest as Double, so the list holds both types.
        TABLES(tableNameA).item(cableKey).add(1.5)
        TABLES(tableNameA).item(cableKey).add(2.5)
        TABLES(tableNameA).item(cableKey).add(4)
        TABLES(tableNameA).item(cableKey).add(6)
        TABLES(tableNameA).item(cableKey).add(10)

        TABLES(tableNameA).item(cableKey).add(16)
        TABLES(tableNameA).item(cableKey).add(25)
        TABLES(tableNameA).item(cableKey).add(35)
        TABLES(tableNameA).item(cableKey).add(50)
        TABLES(tableNameA).item(cableKey).add(70)
        TABLES(tableNameA).item(cableKey).add(95)
        TABLES(tableNameA).item(cableKey).add(120)

        ' This series has twelve calls, one for each of the twelve sizes just added, and rowIndex
        ' starts at 0 for it.
        rowIndex = 0
        AddIt(TABLES, tableNameA, tableNameB, cableKey, rowIndex, 15.0)
        AddIt(TABLES, tableNameA, tableNameB, cableKey, rowIndex, 18.0)
        AddIt(TABLES, tableNameA, tableNameB, cableKey, rowIndex, 25.0)
        AddIt(TABLES, tableNameA, tableNameB, cableKey, rowIndex, 33.0)
        AddIt(TABLES, tableNameA, tableNameB, cableKey, rowIndex, 45.0)
        AddIt(TABLES, tableNameA, tableNameB, cableKey, rowIndex, 61.0)
        AddIt(TABLES, tableNameA, tableNameB, cableKey, rowIndex, 79.0)
        AddIt(TABLES, tableNameA, tableNameB, cableKey, rowIndex, 99.0)
        AddIt(TABLES, tableNameA, tableNameB, cableKey, rowIndex, 118.0)
        AddIt(TABLES, tableNameA, tableNameB, cableKey, rowIndex, 142.0)
        AddIt(TABLES, tableNameA, tableNameB, cableKey, rowIndex, 175.0)
        AddIt(TABLES, tableNameA, tableNameB, cableKey, rowIndex, 199.0)

        rowIndex = 0
        ' The last argument is 2 for this key, while "1/2/3" uses Math.Sqrt(3), about 1.732. The
        ' first two arguments are the same for both keys, for example 17.024 and 0 in this first
        ' row.
        AddVdOther(TABLES, tableNameA, tableNameB, cableKey, rowIndex, 17.024, 0, 2)
        AddVdOther(TABLES, tableNameA, tableNameB, cableKey, rowIndex, 10.2144, 0, 2)
        AddVdOther(TABLES, tableNameA, tableNameB, cableKey, rowIndex, 9.48, 0.098, 2)
        AddVdOther(TABLES, tableNameA, tableNameB, cableKey, rowIndex, 5.9, 0.09, 2)
        AddVdOther(TABLES, tableNameA, tableNameB, cableKey, rowIndex, 3.94, 0.084, 2)
        AddVdOther(TABLES, tableNameA, tableNameB, cableKey, rowIndex, 2.44, 0.08, 2)
        AddVdOther(TABLES, tableNameA, tableNameB, cableKey, rowIndex, 1.54, 0.08, 2)
        AddVdOther(TABLES, tableNameA, tableNameB, cableKey, rowIndex, 1.11, 0.08, 2)
        AddVdOther(TABLES, tableNameA, tableNameB, cableKey, rowIndex, 0.82, 0.078, 2)
        AddVdOther(TABLES, tableNameA, tableNameB, cableKey, rowIndex, 0.567, 0.077, 2)
        AddVdOther(TABLES, tableNameA, tableNameB, cableKey, rowIndex, 0.411, 0.074, 2)
        AddVdOther(TABLES, tableNameA, tableNameB, cableKey, rowIndex, 0.325, 0.072, 2)

        ' The size list for this key is an exact copy of the "1/1/1" list, so both keys have
        ' twelve rows in the same order.
        cableKey = "1/2/3"
        TABLES(tableNameA).add(cableKey, New ArrayList)
        TABLES(tableNameA).item(cableKey).add(1.5)
        TABLES(tableNameA).item(cableKey).add(2.5)
        TABLES(tableNameA).item(cableKey).add(4)
        TABLES(tableNameA).item(cableKey).add(6)
        TABLES(tableNameA).item(cableKey).add(10)

        TABLES(tableNameA).item(cableKey).add(16)
        TABLES(tableNameA).item(cableKey).add(25)
        TABLES(tableNameA).item(cableKey).add(35)
        TABLES(tableNameA).item(cableKey).add(50)
        TABLES(tableNameA).item(cableKey).add(70)
        TABLES(tableNameA).item(cableKey).add(95)
        TABLES(tableNameA).item(cableKey).add(120)

        ' Each value here is at or below the matching "1/1/1" value, for example 15 there and 14
        ' here, or 199 there and 189 here.
        rowIndex = 0
        AddIt(TABLES, tableNameA, tableNameB, cableKey, rowIndex, 14.0)
        AddIt(TABLES, tableNameA, tableNameB, cableKey, rowIndex, 18.0)
        AddIt(TABLES, tableNameA, tableNameB, cableKey, rowIndex, 24.0)
        AddIt(TABLES, tableNameA, tableNameB, cableKey, rowIndex, 31.0)
        AddIt(TABLES, tableNameA, tableNameB, cableKey, rowIndex, 43.0)
        AddIt(TABLES, tableNameA, tableNameB, cableKey, rowIndex, 58.0)
        AddIt(TABLES, tableNameA, tableNameB, cableKey, rowIndex, 75.0)
        AddIt(TABLES, tableNameA, tableNameB, cableKey, rowIndex, 94.0)
        AddIt(TABLES, tableNameA, tableNameB, cableKey, rowIndex, 112.0)
        AddIt(TABLES, tableNameA, tableNameB, cableKey, rowIndex, 135.0)
        AddIt(TABLES, tableNameA, tableNameB, cableKey, rowIndex, 166.0)
        AddIt(TABLES, tableNameA, tableNameB, cableKey, rowIndex, 189.0)

        rowIndex = 0
        ' Math.Sqrt(3) is computed again on each call, but it gives the same value every time.
        AddVdOther(TABLES, tableNameA, tableNameB, cableKey, rowIndex, 17.024, 0, Math.Sqrt(3))
        AddVdOther(TABLES, tableNameA, tableNameB, cableKey, rowIndex, 10.2144, 0, Math.Sqrt(3))
        AddVdOther(TABLES, tableNameA, tableNameB, cableKey, rowIndex, 9.48, 0.098, Math.Sqrt(3))
        AddVdOther(TABLES, tableNameA, tableNameB, cableKey, rowIndex, 5.9, 0.09, Math.Sqrt(3))
        AddVdOther(TABLES, tableNameA, tableNameB, cableKey, rowIndex, 3.94, 0.084, Math.Sqrt(3))
        AddVdOther(TABLES, tableNameA, tableNameB, cableKey, rowIndex, 2.44, 0.08, Math.Sqrt(3))
        AddVdOther(TABLES, tableNameA, tableNameB, cableKey, rowIndex, 1.54, 0.08, Math.Sqrt(3))
        AddVdOther(TABLES, tableNameA, tableNameB, cableKey, rowIndex, 1.11, 0.08, Math.Sqrt(3))
        AddVdOther(TABLES, tableNameA, tableNameB, cableKey, rowIndex, 0.82, 0.078, Math.Sqrt(3))
        AddVdOther(TABLES, tableNameA, tableNameB, cableKey, rowIndex, 0.567, 0.077, Math.Sqrt(3))
        AddVdOther(TABLES, tableNameA, tableNameB, cableKey, rowIndex, 0.411, 0.074, Math.Sqrt(3))
        AddVdOther(TABLES, tableNameA, tableNameB, cableKey, rowIndex, 0.325, 0.072, Math.Sqrt(3))

        ' Returns 0 on every path, so callers learn nothing from the result.
        Return 0
    End Function


End Module
