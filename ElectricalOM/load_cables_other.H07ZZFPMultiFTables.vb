' Fills a caller-supplied Hashtable with lookup data under the H07ZZ_F_P_M_F keys: a table A that
' maps four row keys to ascending ArrayLists of values, an empty table B, and a Double-to-Double
' Dictionary under the _B_DC key. Each row key is handled the same way. Its list is built first,
' then one AddIt call is made per list entry, then one AddVdOther call per entry, in the same
' order. Each run starts with row_index at 0, and both inner table keys are passed to every call.
' The function can run only once per Hashtable, because Hashtable.Add and Dictionary.Add throw on
' a key that is already present, and it always returns 0.
Partial Module load_cables_other

    ''' <summary>
    ''' The function has no declared return type, so it returns Object, and its only result is the
    ''' constant 0; everything it produces goes into TABLES. TABLES must be non-null and must not
    ''' already hold the A, B or _B_DC keys, or the Add calls below throw.
    ''' </summary>
    Friend Function load_tablesH07ZZ_F_P_M_F(TABLES As Hashtable)
        ' The _B_DC key near the end is a separate literal, not built from these variables, so
        ' renaming these keys means renaming that string by hand too.
        Dim key_H07ZZ_F_P_M_F_A = "H07ZZ_F_P_M_F_A"
        Dim key_H07ZZ_F_P_M_F_B = "H07ZZ_F_P_M_F_B"
        ' Both inner tables are created before any row is added, because every AddIt and
        ' AddVdOther call below is given both keys. A second call of this function on the same
        ' TABLES throws ArgumentException here.
        TABLES.Add(key_H07ZZ_F_P_M_F_A, New Hashtable)
        TABLES.Add(key_H07ZZ_F_P_M_F_B, New Hashtable)


        Dim row_index = 0
        Dim row_key = "1/1/1"
        ' TABLES(key) returns Object, so add and item are late-bound calls that need Option Strict
        ' Off. Repeating a row key within table A would make Hashtable.Add throw.
        TABLES(key_H07ZZ_F_P_M_F_A).add(row_key, New ArrayList())
        ' Values go in ascending order. 1.5 and 2.5 are boxed as Double, while 4, 6 and the other
        ' whole numbers are boxed as Integer, so code that compares entries by type or with Equals
        ' finds Integer 4 rather than Double 4.0.
        TABLES(key_H07ZZ_F_P_M_F_A).item(row_key).add(1.5)
        TABLES(key_H07ZZ_F_P_M_F_A).item(row_key).add(2.5)
        TABLES(key_H07ZZ_F_P_M_F_A).item(row_key).add(4)
        TABLES(key_H07ZZ_F_P_M_F_A).item(row_key).add(6)
        TABLES(key_H07ZZ_F_P_M_F_A).item(row_key).add(10)
        TABLES(key_H07ZZ_F_P_M_F_A).item(row_key).add(16)
        TABLES(key_H07ZZ_F_P_M_F_A).item(row_key).add(25)
        TABLES(key_H07ZZ_F_P_M_F_A).item(row_key).add(35)
        TABLES(key_H07ZZ_F_P_M_F_A).item(row_key).add(50)
        TABLES(key_H07ZZ_F_P_M_F_A).item(row_key).add(70)
        TABLES(key_H07ZZ_F_P_M_F_A).item(row_key).add(95)
        ' Eleven AddIt calls follow, one per entry just added and in the same order, so they pair
        ' by position: the first, 26, with 1.5 and the last, 352, with 95. Adding or removing a
        ' list value means adding or removing the call at the same position. row_index is set to 0
        ' before each run, so every run receives 0 as its starting value.
        row_index = 0
        AddIt(TABLES, key_H07ZZ_F_P_M_F_A, key_H07ZZ_F_P_M_F_B, row_key, row_index, 26)
        AddIt(TABLES, key_H07ZZ_F_P_M_F_A, key_H07ZZ_F_P_M_F_B, row_key, row_index, 36)
        AddIt(TABLES, key_H07ZZ_F_P_M_F_A, key_H07ZZ_F_P_M_F_B, row_key, row_index, 49)
        AddIt(TABLES, key_H07ZZ_F_P_M_F_A, key_H07ZZ_F_P_M_F_B, row_key, row_index, 63)
        AddIt(TABLES, key_H07ZZ_F_P_M_F_A, key_H07ZZ_F_P_M_F_B, row_key, row_index, 86)
        AddIt(TABLES, key_H07ZZ_F_P_M_F_A, key_H07ZZ_F_P_M_F_B, row_key, row_index, 115)
        AddIt(TABLES, key_H07ZZ_F_P_M_F_A, key_H07ZZ_F_P_M_F_B, row_key, row_index, 149)
        AddIt(TABLES, key_H07ZZ_F_P_M_F_A, key_H07ZZ_F_P_M_F_B, row_key, row_index, 185)
        AddIt(TABLES, key_H07ZZ_F_P_M_F_A, key_H07ZZ_F_P_M_F_B, row_key, row_index, 225)
        AddIt(TABLES, key_H07ZZ_F_P_M_F_A, key_H07ZZ_F_P_M_F_B, row_key, row_index, 289)
        AddIt(TABLES, key_H07ZZ_F_P_M_F_A, key_H07ZZ_F_P_M_F_B, row_key, row_index, 352)
        ' Eleven AddVdOther calls follow in list order. The second number is 0.0 for the first six
        ' entries (1.5 to 16) and non-zero from the seventh (25) onward. The third argument is 1
        ' in every call of this function.
        row_index = 0
        AddVdOther(TABLES, key_H07ZZ_F_P_M_F_A, key_H07ZZ_F_P_M_F_B, row_key, row_index, 31.0, 0.0, 1)
        AddVdOther(TABLES, key_H07ZZ_F_P_M_F_A, key_H07ZZ_F_P_M_F_B, row_key, row_index, 19.0, 0.0, 1)
        AddVdOther(TABLES, key_H07ZZ_F_P_M_F_A, key_H07ZZ_F_P_M_F_B, row_key, row_index, 12.0, 0.0, 1)
        AddVdOther(TABLES, key_H07ZZ_F_P_M_F_A, key_H07ZZ_F_P_M_F_B, row_key, row_index, 7.9, 0.0, 1)
        AddVdOther(TABLES, key_H07ZZ_F_P_M_F_A, key_H07ZZ_F_P_M_F_B, row_key, row_index, 4.7, 0.0, 1)
        AddVdOther(TABLES, key_H07ZZ_F_P_M_F_A, key_H07ZZ_F_P_M_F_B, row_key, row_index, 2.9, 0.0, 1)
        AddVdOther(TABLES, key_H07ZZ_F_P_M_F_A, key_H07ZZ_F_P_M_F_B, row_key, row_index, 1.85, 0.16, 1)
        AddVdOther(TABLES, key_H07ZZ_F_P_M_F_A, key_H07ZZ_F_P_M_F_B, row_key, row_index, 1.35, 0.155, 1)
        AddVdOther(TABLES, key_H07ZZ_F_P_M_F_A, key_H07ZZ_F_P_M_F_B, row_key, row_index, 0.99, 0.155, 1)
        AddVdOther(TABLES, key_H07ZZ_F_P_M_F_A, key_H07ZZ_F_P_M_F_B, row_key, row_index, 0.67, 0.15, 1)
        AddVdOther(TABLES, key_H07ZZ_F_P_M_F_A, key_H07ZZ_F_P_M_F_B, row_key, row_index, 0.5, 0.15, 1)

        ' This row key has thirteen entries, the eleven of "1/1/1" plus 120 and 150, so its AddIt
        ' and AddVdOther runs each have thirteen calls.
        row_key = "1/2/3"
        TABLES(key_H07ZZ_F_P_M_F_A).add(row_key, New ArrayList())
        TABLES(key_H07ZZ_F_P_M_F_A).item(row_key).add(1.5)
        TABLES(key_H07ZZ_F_P_M_F_A).item(row_key).add(2.5)
        TABLES(key_H07ZZ_F_P_M_F_A).item(row_key).add(4)
        TABLES(key_H07ZZ_F_P_M_F_A).item(row_key).add(6)
        TABLES(key_H07ZZ_F_P_M_F_A).item(row_key).add(10)
        TABLES(key_H07ZZ_F_P_M_F_A).item(row_key).add(16)
        TABLES(key_H07ZZ_F_P_M_F_A).item(row_key).add(25)
        TABLES(key_H07ZZ_F_P_M_F_A).item(row_key).add(35)
        TABLES(key_H07ZZ_F_P_M_F_A).item(row_key).add(50)
        TABLES(key_H07ZZ_F_P_M_F_A).item(row_key).add(70)
        TABLES(key_H07ZZ_F_P_M_F_A).item(row_key).add(95)
        TABLES(key_H07ZZ_F_P_M_F_A).item(row_key).add(120)
        TABLES(key_H07ZZ_F_P_M_F_A).item(row_key).add(150)
        row_index = 0
        ' Position pairing as above: 23 goes with 1.5 and the thirteenth call, 399, with 150.
        AddIt(TABLES, key_H07ZZ_F_P_M_F_A, key_H07ZZ_F_P_M_F_B, row_key, row_index, 23)
        AddIt(TABLES, key_H07ZZ_F_P_M_F_A, key_H07ZZ_F_P_M_F_B, row_key, row_index, 32)
        AddIt(TABLES, key_H07ZZ_F_P_M_F_A, key_H07ZZ_F_P_M_F_B, row_key, row_index, 42)
        AddIt(TABLES, key_H07ZZ_F_P_M_F_A, key_H07ZZ_F_P_M_F_B, row_key, row_index, 54)
        AddIt(TABLES, key_H07ZZ_F_P_M_F_A, key_H07ZZ_F_P_M_F_B, row_key, row_index, 75)
        AddIt(TABLES, key_H07ZZ_F_P_M_F_A, key_H07ZZ_F_P_M_F_B, row_key, row_index, 100)
        AddIt(TABLES, key_H07ZZ_F_P_M_F_A, key_H07ZZ_F_P_M_F_B, row_key, row_index, 127)
        AddIt(TABLES, key_H07ZZ_F_P_M_F_A, key_H07ZZ_F_P_M_F_B, row_key, row_index, 158)
        AddIt(TABLES, key_H07ZZ_F_P_M_F_A, key_H07ZZ_F_P_M_F_B, row_key, row_index, 192)
        AddIt(TABLES, key_H07ZZ_F_P_M_F_A, key_H07ZZ_F_P_M_F_B, row_key, row_index, 246)
        AddIt(TABLES, key_H07ZZ_F_P_M_F_A, key_H07ZZ_F_P_M_F_B, row_key, row_index, 298)
        AddIt(TABLES, key_H07ZZ_F_P_M_F_A, key_H07ZZ_F_P_M_F_B, row_key, row_index, 346)
        AddIt(TABLES, key_H07ZZ_F_P_M_F_A, key_H07ZZ_F_P_M_F_B, row_key, row_index, 399)
        row_index = 0
        ' These numbers differ from the "1/1/1" run at the same positions, for example 27.0
        ' against 31.0 for 1.5 and 1.6 against 1.85 for 25.
        AddVdOther(TABLES, key_H07ZZ_F_P_M_F_A, key_H07ZZ_F_P_M_F_B, row_key, row_index, 27.0, 0.0, 1)
        AddVdOther(TABLES, key_H07ZZ_F_P_M_F_A, key_H07ZZ_F_P_M_F_B, row_key, row_index, 16.0, 0.0, 1)
        AddVdOther(TABLES, key_H07ZZ_F_P_M_F_A, key_H07ZZ_F_P_M_F_B, row_key, row_index, 10.0, 0.0, 1)
        AddVdOther(TABLES, key_H07ZZ_F_P_M_F_A, key_H07ZZ_F_P_M_F_B, row_key, row_index, 6.8, 0.0, 1)
        AddVdOther(TABLES, key_H07ZZ_F_P_M_F_A, key_H07ZZ_F_P_M_F_B, row_key, row_index, 4.0, 0.0, 1)
        AddVdOther(TABLES, key_H07ZZ_F_P_M_F_A, key_H07ZZ_F_P_M_F_B, row_key, row_index, 2.5, 0.0, 1)
        AddVdOther(TABLES, key_H07ZZ_F_P_M_F_A, key_H07ZZ_F_P_M_F_B, row_key, row_index, 1.6, 0.14, 1)
        AddVdOther(TABLES, key_H07ZZ_F_P_M_F_A, key_H07ZZ_F_P_M_F_B, row_key, row_index, 1.15, 0.135, 1)
        AddVdOther(TABLES, key_H07ZZ_F_P_M_F_A, key_H07ZZ_F_P_M_F_B, row_key, row_index, 0.86, 0.135, 1)
        AddVdOther(TABLES, key_H07ZZ_F_P_M_F_A, key_H07ZZ_F_P_M_F_B, row_key, row_index, 0.59, 0.13, 1)
        AddVdOther(TABLES, key_H07ZZ_F_P_M_F_A, key_H07ZZ_F_P_M_F_B, row_key, row_index, 0.43, 0.13, 1)
        AddVdOther(TABLES, key_H07ZZ_F_P_M_F_A, key_H07ZZ_F_P_M_F_B, row_key, row_index, 0.34, 0.13, 1)
        AddVdOther(TABLES, key_H07ZZ_F_P_M_F_A, key_H07ZZ_F_P_M_F_B, row_key, row_index, 0.28, 0.125, 1)

        ' This row key repeats the eleven values and the eleven AddVdOther numbers of "1/1/1". Its
        ' AddIt numbers are lower at each position, for example 21 against 26 for 1.5 and 197
        ' against 352 for 95.
        row_key = "24/1/1"
        TABLES(key_H07ZZ_F_P_M_F_A).add(row_key, New ArrayList())
        TABLES(key_H07ZZ_F_P_M_F_A).item(row_key).add(1.5)
        TABLES(key_H07ZZ_F_P_M_F_A).item(row_key).add(2.5)
        TABLES(key_H07ZZ_F_P_M_F_A).item(row_key).add(4)
        TABLES(key_H07ZZ_F_P_M_F_A).item(row_key).add(6)
        TABLES(key_H07ZZ_F_P_M_F_A).item(row_key).add(10)
        TABLES(key_H07ZZ_F_P_M_F_A).item(row_key).add(16)
        TABLES(key_H07ZZ_F_P_M_F_A).item(row_key).add(25)
        TABLES(key_H07ZZ_F_P_M_F_A).item(row_key).add(35)
        TABLES(key_H07ZZ_F_P_M_F_A).item(row_key).add(50)
        TABLES(key_H07ZZ_F_P_M_F_A).item(row_key).add(70)
        TABLES(key_H07ZZ_F_P_M_F_A).item(row_key).add(95)
        row_index = 0
        AddIt(TABLES, key_H07ZZ_F_P_M_F_A, key_H07ZZ_F_P_M_F_B, row_key, row_index, 21)
        AddIt(TABLES, key_H07ZZ_F_P_M_F_A, key_H07ZZ_F_P_M_F_B, row_key, row_index, 28)
        AddIt(TABLES, key_H07ZZ_F_P_M_F_A, key_H07ZZ_F_P_M_F_B, row_key, row_index, 36)
        AddIt(TABLES, key_H07ZZ_F_P_M_F_A, key_H07ZZ_F_P_M_F_B, row_key, row_index, 44)
        AddIt(TABLES, key_H07ZZ_F_P_M_F_A, key_H07ZZ_F_P_M_F_B, row_key, row_index, 58)
        AddIt(TABLES, key_H07ZZ_F_P_M_F_A, key_H07ZZ_F_P_M_F_B, row_key, row_index, 75)
        AddIt(TABLES, key_H07ZZ_F_P_M_F_A, key_H07ZZ_F_P_M_F_B, row_key, row_index, 96)
        AddIt(TABLES, key_H07ZZ_F_P_M_F_A, key_H07ZZ_F_P_M_F_B, row_key, row_index, 115)
        AddIt(TABLES, key_H07ZZ_F_P_M_F_A, key_H07ZZ_F_P_M_F_B, row_key, row_index, 135)
        AddIt(TABLES, key_H07ZZ_F_P_M_F_A, key_H07ZZ_F_P_M_F_B, row_key, row_index, 167)
        AddIt(TABLES, key_H07ZZ_F_P_M_F_A, key_H07ZZ_F_P_M_F_B, row_key, row_index, 197)
        row_index = 0
        ' Identical, call for call, to the AddVdOther run of "1/1/1".
        AddVdOther(TABLES, key_H07ZZ_F_P_M_F_A, key_H07ZZ_F_P_M_F_B, row_key, row_index, 31.0, 0.0, 1)
        AddVdOther(TABLES, key_H07ZZ_F_P_M_F_A, key_H07ZZ_F_P_M_F_B, row_key, row_index, 19.0, 0.0, 1)
        AddVdOther(TABLES, key_H07ZZ_F_P_M_F_A, key_H07ZZ_F_P_M_F_B, row_key, row_index, 12.0, 0.0, 1)
        AddVdOther(TABLES, key_H07ZZ_F_P_M_F_A, key_H07ZZ_F_P_M_F_B, row_key, row_index, 7.9, 0.0, 1)
        AddVdOther(TABLES, key_H07ZZ_F_P_M_F_A, key_H07ZZ_F_P_M_F_B, row_key, row_index, 4.7, 0.0, 1)
        AddVdOther(TABLES, key_H07ZZ_F_P_M_F_A, key_H07ZZ_F_P_M_F_B, row_key, row_index, 2.9, 0.0, 1)
        AddVdOther(TABLES, key_H07ZZ_F_P_M_F_A, key_H07ZZ_F_P_M_F_B, row_key, row_index, 1.85, 0.16, 1)
        AddVdOther(TABLES, key_H07ZZ_F_P_M_F_A, key_H07ZZ_F_P_M_F_B, row_key, row_index, 1.35, 0.155, 1)
        AddVdOther(TABLES, key_H07ZZ_F_P_M_F_A, key_H07ZZ_F_P_M_F_B, row_key, row_index, 0.99, 0.155, 1)
        AddVdOther(TABLES, key_H07ZZ_F_P_M_F_A, key_H07ZZ_F_P_M_F_B, row_key, row_index, 0.67, 0.15, 1)
        AddVdOther(TABLES, key_H07ZZ_F_P_M_F_A, key_H07ZZ_F_P_M_F_B, row_key, row_index, 0.5, 0.15, 1)

        ' This row key repeats the thirteen values of "1/2/3" and its AddVdOther numbers. Its
        ' first eleven AddIt numbers equal those of "24/1/1", with 223 and 251 added for 120 and
        ' 150.
        row_key = "24/2/3"
        TABLES(key_H07ZZ_F_P_M_F_A).add(row_key, New ArrayList())
        TABLES(key_H07ZZ_F_P_M_F_A).item(row_key).add(1.5)
        TABLES(key_H07ZZ_F_P_M_F_A).item(row_key).add(2.5)
        TABLES(key_H07ZZ_F_P_M_F_A).item(row_key).add(4)
        TABLES(key_H07ZZ_F_P_M_F_A).item(row_key).add(6)
        TABLES(key_H07ZZ_F_P_M_F_A).item(row_key).add(10)
        TABLES(key_H07ZZ_F_P_M_F_A).item(row_key).add(16)
        TABLES(key_H07ZZ_F_P_M_F_A).item(row_key).add(25)
        TABLES(key_H07ZZ_F_P_M_F_A).item(row_key).add(35)
        TABLES(key_H07ZZ_F_P_M_F_A).item(row_key).add(50)
        TABLES(key_H07ZZ_F_P_M_F_A).item(row_key).add(70)
        TABLES(key_H07ZZ_F_P_M_F_A).item(row_key).add(95)
        TABLES(key_H07ZZ_F_P_M_F_A).item(row_key).add(120)
        TABLES(key_H07ZZ_F_P_M_F_A).item(row_key).add(150)
        row_index = 0
        ' Thirteen calls, matching the thirteen list entries by position.
        AddIt(TABLES, key_H07ZZ_F_P_M_F_A, key_H07ZZ_F_P_M_F_B, row_key, row_index, 21)
        AddIt(TABLES, key_H07ZZ_F_P_M_F_A, key_H07ZZ_F_P_M_F_B, row_key, row_index, 28)
        AddIt(TABLES, key_H07ZZ_F_P_M_F_A, key_H07ZZ_F_P_M_F_B, row_key, row_index, 36)
        AddIt(TABLES, key_H07ZZ_F_P_M_F_A, key_H07ZZ_F_P_M_F_B, row_key, row_index, 44)
        AddIt(TABLES, key_H07ZZ_F_P_M_F_A, key_H07ZZ_F_P_M_F_B, row_key, row_index, 58)
        AddIt(TABLES, key_H07ZZ_F_P_M_F_A, key_H07ZZ_F_P_M_F_B, row_key, row_index, 75)
        AddIt(TABLES, key_H07ZZ_F_P_M_F_A, key_H07ZZ_F_P_M_F_B, row_key, row_index, 96)
        AddIt(TABLES, key_H07ZZ_F_P_M_F_A, key_H07ZZ_F_P_M_F_B, row_key, row_index, 115)
        AddIt(TABLES, key_H07ZZ_F_P_M_F_A, key_H07ZZ_F_P_M_F_B, row_key, row_index, 135)
        AddIt(TABLES, key_H07ZZ_F_P_M_F_A, key_H07ZZ_F_P_M_F_B, row_key, row_index, 167)
        AddIt(TABLES, key_H07ZZ_F_P_M_F_A, key_H07ZZ_F_P_M_F_B, row_key, row_index, 197)
        AddIt(TABLES, key_H07ZZ_F_P_M_F_A, key_H07ZZ_F_P_M_F_B, row_key, row_index, 223)
        AddIt(TABLES, key_H07ZZ_F_P_M_F_A, key_H07ZZ_F_P_M_F_B, row_key, row_index, 251)
        row_index = 0
        ' Identical, call for call, to the AddVdOther run of "1/2/3".
        AddVdOther(TABLES, key_H07ZZ_F_P_M_F_A, key_H07ZZ_F_P_M_F_B, row_key, row_index, 27.0, 0.0, 1)
        AddVdOther(TABLES, key_H07ZZ_F_P_M_F_A, key_H07ZZ_F_P_M_F_B, row_key, row_index, 16.0, 0.0, 1)
        AddVdOther(TABLES, key_H07ZZ_F_P_M_F_A, key_H07ZZ_F_P_M_F_B, row_key, row_index, 10.0, 0.0, 1)
        AddVdOther(TABLES, key_H07ZZ_F_P_M_F_A, key_H07ZZ_F_P_M_F_B, row_key, row_index, 6.8, 0.0, 1)
        AddVdOther(TABLES, key_H07ZZ_F_P_M_F_A, key_H07ZZ_F_P_M_F_B, row_key, row_index, 4.0, 0.0, 1)
        AddVdOther(TABLES, key_H07ZZ_F_P_M_F_A, key_H07ZZ_F_P_M_F_B, row_key, row_index, 2.5, 0.0, 1)
        AddVdOther(TABLES, key_H07ZZ_F_P_M_F_A, key_H07ZZ_F_P_M_F_B, row_key, row_index, 1.6, 0.14, 1)
        AddVdOther(TABLES, key_H07ZZ_F_P_M_F_A, key_H07ZZ_F_P_M_F_B, row_key, row_index, 1.15, 0.135, 1)
        AddVdOther(TABLES, key_H07ZZ_F_P_M_F_A, key_H07ZZ_F_P_M_F_B, row_key, row_index, 0.86, 0.135, 1)
        AddVdOther(TABLES, key_H07ZZ_F_P_M_F_A, key_H07ZZ_F_P_M_F_B, row_key, row_index, 0.59, 0.13, 1)
        AddVdOther(TABLES, key_H07ZZ_F_P_M_F_A, key_H07ZZ_F_P_M_F_B, row_key, row_index, 0.43, 0.13, 1)
        AddVdOther(TABLES, key_H07ZZ_F_P_M_F_A, key_H07ZZ_F_P_M_F_B, row_key, row_index, 0.34, 0.13, 1)
        AddVdOther(TABLES, key_H07ZZ_F_P_M_F_A, key_H07ZZ_F_P_M_F_B, row_key, row_index, 0.28, 0.125, 1)

        ' DC is stored in TABLES before it is filled. Because Dictionary is a reference type, the
        ' entries added afterwards are also visible through TABLES. Keys are Double, so a lookup
        ' needs the exact key value; an Integer 4 converts to the same key as 4.0.
        Dim DC As New Dictionary(Of Double, Double)
        TABLES.Add("H07ZZ_F_P_M_F_B_DC", DC)
        ' There are eleven entries, 1.5 to 95. 120 and 150 from the "1/2/3" and "24/2/3" lists
        ' have no entry, and the Dictionary indexer throws KeyNotFoundException for a missing key
        ' unless ContainsKey or TryGetValue is used first. A repeated key here would make
        ' Dictionary.Add throw ArgumentException.
        DC.Add(1.5, 31.0)
        DC.Add(2.5, 19.0)
        DC.Add(4.0, 12.0)
        DC.Add(6.0, 7.9)
        DC.Add(10.0, 4.7)
        DC.Add(16.0, 2.9)
        DC.Add(25.0, 1.85)
        DC.Add(35.0, 1.35)
        DC.Add(50.0, 0.98)
        DC.Add(70.0, 0.67)
        DC.Add(95.0, 0.49)

        ' The result is 0 whatever was loaded; callers learn nothing else from the return value,
        ' and failures show up only as exceptions from the Add calls.
        Return 0
    End Function

End Module
