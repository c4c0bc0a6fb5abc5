' Registers two named Hashtables and one Dictionary in the caller's TABLES collection and fills
' them with fixed reference values for four keys: "1/1/1", "1/2/3", "24/1/1" and "24/2/3". For
' each key it stores a 15-entry ArrayList under N2XCH_A, then passes 15 values through AddIt and
' 15 through AddVdOther. Both helpers receive the two table names, the current key and the counter
' i, which is reset to 0 before every run of calls. A separate Dictionary stored under
' "N2XCH_B_DC" pairs each of the 15 list values with the matching first argument given to
' AddVdOther. Every insert uses Add, so the function can run only once per TABLES instance.
Partial Module load_cables_other

    ''' <summary>
    ''' Changes TABLES in place and returns a boxed 0 that carries no information. TABLES must not
    ''' already hold N2XCH_A, N2XCH_B or N2XCH_B_DC. Hashtable.Add throws ArgumentException on a
    ''' duplicate key, which would stop the function with only some of the tables filled.
    ''' </summary>
    Friend Function load_tablesN2XCH(ByVal TABLES As Hashtable) As Object

        ' N2XCH_A gets one ArrayList per key. N2XCH_B is created empty below, and only its name
        ' reaches AddIt and AddVdOther, which receive both names on every call.
        Dim table As String = "N2XCH_A"
        Dim tablei As String = "N2XCH_B"

        TABLES.Add(table, New Hashtable)
        TABLES.Add(tablei, New Hashtable)

        Dim i As Integer = 0
        Dim k As String = "1/1/1"

        ' TABLES(table) is typed Object, so add and item are bound at run time (late binding). The
        ' list is created under k before any helper call that receives the same k.
        TABLES(table).add(k, New ArrayList)

        ' The 15 values rise from 1.5 to 240 and are identical for all four keys. 1.5 and 2.5 are
        ' stored as boxed Double and the rest as boxed Integer, so code reading these items should
        ' convert them rather than assume one element type.
        TABLES(table).item(k).add(1.5)
        TABLES(table).item(k).add(2.5)
        TABLES(table).item(k).add(4)
        TABLES(table).item(k).add(6)
        TABLES(table).item(k).add(10)
        TABLES(table).item(k).add(16)
        TABLES(table).item(k).add(25)
        TABLES(table).item(k).add(35)
        TABLES(table).item(k).add(50)
        TABLES(table).item(k).add(70)
        TABLES(table).item(k).add(95)
        TABLES(table).item(k).add(120)
        TABLES(table).item(k).add(150)
        TABLES(table).item(k).add(185)
        TABLES(table).item(k).add(240)

        ' i is reset to 0 before each run of helper calls. Each AddIt run passes exactly 15
        ' values, the same count as the list built just above.
        i = 0
        AddIt(TABLES, table, tablei, k, i, 25)
        AddIt(TABLES, table, tablei, k, i, 33)
        AddIt(TABLES, table, tablei, k, i, 43)
        AddIt(TABLES, table, tablei, k, i, 54)
        AddIt(TABLES, table, tablei, k, i, 75)
        AddIt(TABLES, table, tablei, k, i, 100)
        AddIt(TABLES, table, tablei, k, i, 136)
        AddIt(TABLES, table, tablei, k, i, 165)
        AddIt(TABLES, table, tablei, k, i, 201)
        AddIt(TABLES, table, tablei, k, i, 255)
        AddIt(TABLES, table, tablei, k, i, 314)
        AddIt(TABLES, table, tablei, k, i, 364)
        AddIt(TABLES, table, tablei, k, i, 416)
        AddIt(TABLES, table, tablei, k, i, 480)
        AddIt(TABLES, table, tablei, k, i, 565)

        ' Each AddVdOther call passes a value, then 0, then a factor, and keys ending in /1 use 2
        ' as the factor. The first values fall from 15.43 to 0.1 and are repeated unchanged for
        ' all four keys and in the DC dictionary below.
        i = 0
        AddVdOther(TABLES, table, tablei, k, i, 15.43, 0, 2)
        AddVdOther(TABLES, table, tablei, k, i, 9.45, 0, 2)
        AddVdOther(TABLES, table, tablei, k, i, 5.88, 0, 2)
        AddVdOther(TABLES, table, tablei, k, i, 3.93, 0, 2)
        AddVdOther(TABLES, table, tablei, k, i, 2.33, 0, 2)
        AddVdOther(TABLES, table, tablei, k, i, 1.47, 0, 2)
        AddVdOther(TABLES, table, tablei, k, i, 0.93, 0, 2)
        AddVdOther(TABLES, table, tablei, k, i, 0.67, 0, 2)
        AddVdOther(TABLES, table, tablei, k, i, 0.49, 0, 2)
        AddVdOther(TABLES, table, tablei, k, i, 0.34, 0, 2)
        AddVdOther(TABLES, table, tablei, k, i, 0.25, 0, 2)
        AddVdOther(TABLES, table, tablei, k, i, 0.2, 0, 2)
        AddVdOther(TABLES, table, tablei, k, i, 0.16, 0, 2)
        AddVdOther(TABLES, table, tablei, k, i, 0.13, 0, 2)
        AddVdOther(TABLES, table, tablei, k, i, 0.1, 0, 2)

        ' Uses the same list and the same AddIt values as 1/1/1. Only the AddVdOther factor
        ' differs: Math.Sqrt(3), about 1.732, instead of 2.
        k = "1/2/3"

        TABLES(table).add(k, New ArrayList)

        TABLES(table).item(k).add(1.5)
        TABLES(table).item(k).add(2.5)
        TABLES(table).item(k).add(4)
        TABLES(table).item(k).add(6)
        TABLES(table).item(k).add(10)
        TABLES(table).item(k).add(16)
        TABLES(table).item(k).add(25)
        TABLES(table).item(k).add(35)
        TABLES(table).item(k).add(50)
        TABLES(table).item(k).add(70)
        TABLES(table).item(k).add(95)
        TABLES(table).item(k).add(120)
        TABLES(table).item(k).add(150)
        TABLES(table).item(k).add(185)
        TABLES(table).item(k).add(240)

        i = 0
        AddIt(TABLES, table, tablei, k, i, 25)
        AddIt(TABLES, table, tablei, k, i, 33)
        AddIt(TABLES, table, tablei, k, i, 43)
        AddIt(TABLES, table, tablei, k, i, 54)
        AddIt(TABLES, table, tablei, k, i, 75)
        AddIt(TABLES, table, tablei, k, i, 100)
        AddIt(TABLES, table, tablei, k, i, 136)
        AddIt(TABLES, table, tablei, k, i, 165)
        AddIt(TABLES, table, tablei, k, i, 201)
        AddIt(TABLES, table, tablei, k, i, 255)
        AddIt(TABLES, table, tablei, k, i, 314)
        AddIt(TABLES, table, tablei, k, i, 364)
        AddIt(TABLES, table, tablei, k, i, 416)
        AddIt(TABLES, table, tablei, k, i, 480)
        AddIt(TABLES, table, tablei, k, i, 565)

        i = 0
        AddVdOther(TABLES, table, tablei, k, i, 15.43, 0, Math.Sqrt(3))
        AddVdOther(TABLES, table, tablei, k, i, 9.45, 0, Math.Sqrt(3))
        AddVdOther(TABLES, table, tablei, k, i, 5.88, 0, Math.Sqrt(3))
        AddVdOther(TABLES, table, tablei, k, i, 3.93, 0, Math.Sqrt(3))
        AddVdOther(TABLES, table, tablei, k, i, 2.33, 0, Math.Sqrt(3))
        AddVdOther(TABLES, table, tablei, k, i, 1.47, 0, Math.Sqrt(3))
        AddVdOther(TABLES, table, tablei, k, i, 0.93, 0, Math.Sqrt(3))
        AddVdOther(TABLES, table, tablei, k, i, 0.67, 0, Math.Sqrt(3))
        AddVdOther(TABLES, table, tablei, k, i, 0.49, 0, Math.Sqrt(3))
        AddVdOther(TABLES, table, tablei, k, i, 0.34, 0, Math.Sqrt(3))
        AddVdOther(TABLES, table, tablei, k, i, 0.25, 0, Math.Sqrt(3))
        AddVdOther(TABLES, table, tablei, k, i, 0.2, 0, Math.Sqrt(3))
        AddVdOther(TABLES, table, tablei, k, i, 0.16, 0, Math.Sqrt(3))
        AddVdOther(TABLES, table, tablei, k, i, 0.13, 0, Math.Sqrt(3))
        AddVdOther(TABLES, table, tablei, k, i, 0.1, 0, Math.Sqrt(3))

        ' Matches 1/1/1 except for the AddIt values. The first three (25, 33, 43) agree, and from
        ' the fourth position on this key's values are lower, for example 53 against 54 and 395
        ' against 565 at the last position.
        k = "24/1/1"

        TABLES(table).add(k, New ArrayList)

        TABLES(table).item(k).add(1.5)
        TABLES(table).item(k).add(2.5)
        TABLES(table).item(k).add(4)
        TABLES(table).item(k).add(6)
        TABLES(table).item(k).add(10)
        TABLES(table).item(k).add(16)
        TABLES(table).item(k).add(25)
        TABLES(table).item(k).add(35)
        TABLES(table).item(k).add(50)
        TABLES(table).item(k).add(70)
        TABLES(table).item(k).add(95)
        TABLES(table).item(k).add(120)
        TABLES(table).item(k).add(150)
        TABLES(table).item(k).add(185)
        TABLES(table).item(k).add(240)

        i = 0
        AddIt(TABLES, table, tablei, k, i, 25)
        AddIt(TABLES, table, tablei, k, i, 33)
        AddIt(TABLES, table, tablei, k, i, 43)
        AddIt(TABLES, table, tablei, k, i, 53)
        AddIt(TABLES, table, tablei, k, i, 71)
        AddIt(TABLES, table, tablei, k, i, 91)
        AddIt(TABLES, table, tablei, k, i, 116)
        AddIt(TABLES, table, tablei, k, i, 139)
        AddIt(TABLES, table, tablei, k, i, 164)
        AddIt(TABLES, table, tablei, k, i, 203)
        AddIt(TABLES, table, tablei, k, i, 239)
        AddIt(TABLES, table, tablei, k, i, 271)
        AddIt(TABLES, table, tablei, k, i, 306)
        AddIt(TABLES, table, tablei, k, i, 343)
        AddIt(TABLES, table, tablei, k, i, 395)

        i = 0
        AddVdOther(TABLES, table, tablei, k, i, 15.43, 0, 2)
        AddVdOther(TABLES, table, tablei, k, i, 9.45, 0, 2)
        AddVdOther(TABLES, table, tablei, k, i, 5.88, 0, 2)
        AddVdOther(TABLES, table, tablei, k, i, 3.93, 0, 2)
        AddVdOther(TABLES, table, tablei, k, i, 2.33, 0, 2)
        AddVdOther(TABLES, table, tablei, k, i, 1.47, 0, 2)
        AddVdOther(TABLES, table, tablei, k, i, 0.93, 0, 2)
        AddVdOther(TABLES, table, tablei, k, i, 0.67, 0, 2)
        AddVdOther(TABLES, table, tablei, k, i, 0.49, 0, 2)
        AddVdOther(TABLES, table, tablei, k, i, 0.34, 0, 2)
        AddVdOther(TABLES, table, tablei, k, i, 0.25, 0, 2)
        AddVdOther(TABLES, table, tablei, k, i, 0.2, 0, 2)
        AddVdOther(TABLES, table, tablei, k, i, 0.16, 0, 2)
        AddVdOther(TABLES, table, tablei, k, i, 0.13, 0, 2)
        AddVdOther(TABLES, table, tablei, k, i, 0.1, 0, 2)

        ' Relates to 24/1/1 as 1/2/3 relates to 1/1/1. The list is the same, the AddIt values are
        ' this key's own lower set (21 up to 324), and Math.Sqrt(3) is the AddVdOther factor.
        k = "24/2/3"

        TABLES(table).add(k, New ArrayList)

        TABLES(table).item(k).add(1.5)
        TABLES(table).item(k).add(2.5)
        TABLES(table).item(k).add(4)
        TABLES(table).item(k).add(6)
        TABLES(table).item(k).add(10)
        TABLES(table).item(k).add(16)
        TABLES(table).item(k).add(25)
        TABLES(table).item(k).add(35)
        TABLES(table).item(k).add(50)
        TABLES(table).item(k).add(70)
        TABLES(table).item(k).add(95)
        TABLES(table).item(k).add(120)
        TABLES(table).item(k).add(150)
        TABLES(table).item(k).add(185)
        TABLES(table).item(k).add(240)

        i = 0
        AddIt(TABLES, table, tablei, k, i, 21)
        AddIt(TABLES, table, tablei, k, i, 28)
        AddIt(TABLES, table, tablei, k, i, 36)
        AddIt(TABLES, table, tablei, k, i, 44)
        AddIt(TABLES, table, tablei, k, i, 58)
        AddIt(TABLES, table, tablei, k, i, 75)
        AddIt(TABLES, table, tablei, k, i, 96)
        AddIt(TABLES, table, tablei, k, i, 115)
        AddIt(TABLES, table, tablei, k, i, 135)
        AddIt(TABLES, table, tablei, k, i, 167)
        AddIt(TABLES, table, tablei, k, i, 197)
        AddIt(TABLES, table, tablei, k, i, 223)
        AddIt(TABLES, table, tablei, k, i, 251)
        AddIt(TABLES, table, tablei, k, i, 281)
        AddIt(TABLES, table, tablei, k, i, 324)

        i = 0
        AddVdOther(TABLES, table, tablei, k, i, 15.43, 0, Math.Sqrt(3))
        AddVdOther(TABLES, table, tablei, k, i, 9.45, 0, Math.Sqrt(3))
        AddVdOther(TABLES, table, tablei, k, i, 5.88, 0, Math.Sqrt(3))
        AddVdOther(TABLES, table, tablei, k, i, 3.93, 0, Math.Sqrt(3))
        AddVdOther(TABLES, table, tablei, k, i, 2.33, 0, Math.Sqrt(3))
        AddVdOther(TABLES, table, tablei, k, i, 1.47, 0, Math.Sqrt(3))
        AddVdOther(TABLES, table, tablei, k, i, 0.93, 0, Math.Sqrt(3))
        AddVdOther(TABLES, table, tablei, k, i, 0.67, 0, Math.Sqrt(3))
        AddVdOther(TABLES, table, tablei, k, i, 0.49, 0, Math.Sqrt(3))
        AddVdOther(TABLES, table, tablei, k, i, 0.34, 0, Math.Sqrt(3))
        AddVdOther(TABLES, table, tablei, k, i, 0.25, 0, Math.Sqrt(3))
        AddVdOther(TABLES, table, tablei, k, i, 0.2, 0, Math.Sqrt(3))
        AddVdOther(TABLES, table, tablei, k, i, 0.16, 0, Math.Sqrt(3))
        AddVdOther(TABLES, table, tablei, k, i, 0.13, 0, Math.Sqrt(3))
        AddVdOther(TABLES, table, tablei, k, i, 0.1, 0, Math.Sqrt(3))

        ' Unlike the other two tables, this one is a typed Dictionary(Of Double, Double). It is
        ' registered in TABLES first and then filled through the local variable, which works
        ' because the Hashtable stores a reference to the same object.
        Dim TABLES_DC As New Dictionary(Of Double, Double)
        TABLES.Add("N2XCH_B_DC", TABLES_DC)

        ' Integer literals such as 4 widen to Double keys, so lookups must use Double values. Each
        ' key is one of the 15 list values and each value is the AddVdOther first argument at the
        ' same position. For example, 25 is the seventh list value and maps to 0.93, the seventh
        ' AddVdOther value.
        TABLES_DC.Add(1.5, 15.43)
        TABLES_DC.Add(2.5, 9.45)
        TABLES_DC.Add(4, 5.88)
        TABLES_DC.Add(6, 3.93)
        TABLES_DC.Add(10, 2.33)
        TABLES_DC.Add(16, 1.47)
        TABLES_DC.Add(25, 0.93)
        TABLES_DC.Add(35, 0.67)
        TABLES_DC.Add(50, 0.49)
        TABLES_DC.Add(70, 0.34)
        TABLES_DC.Add(95, 0.25)
        TABLES_DC.Add(120, 0.2)
        TABLES_DC.Add(150, 0.16)
        TABLES_DC.Add(185, 0.13)
        TABLES_DC.Add(240, 0.1)

        ' Always 0, so callers cannot detect failure from the return value. Any problem surfaces
        ' as an exception from one of the Add calls.
        Return 0

    End Function

End Module
