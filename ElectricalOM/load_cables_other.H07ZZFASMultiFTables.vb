' Fills a caller-supplied Hashtable with lookup data for one cable family, keyed by the table
' names built here. Two key strings, "1/1/1" and the three-phase "1/2/3", each get an ordered list
' of sizes in table A. Each list is followed by one AddIt call and one AddVdOther call per size,
' in the same order, passing both table names, the key and a counter that starts at 0. A separate
' Dictionary then maps each single-phase size straight to the value given to AddVdOther for that
' size.
Partial Module load_cables_other
    ''' <summary>
    ''' TABLES is filled in place and nothing is cleared first. Hashtable.Add throws if a key
    ''' already exists, so calling this twice on the same Hashtable fails at the first Add. The
    ''' calls on TABLES(...) are late-bound because the Hashtable returns Object.
    ''' </summary>
    Friend Function load_tablesH07ZZ_F_AS_M_F(ByVal TABLES As Collections.Hashtable)
        Dim TABLE_NAME_A As String, TABLE_NAME_B As String
        Dim TABLE_NAME_A_DC As String
        Dim dict_DC As Dictionary(Of Double, Double)
        TABLE_NAME_A = "H07ZZ_F_AS_M_F_A"
        TABLE_NAME_B = "H07ZZ_F_AS_M_F_B"

        ' Table B is created empty here and only the AddIt and AddVdOther helpers receive its
        ' name, so these lines must run before any helper call.
        TABLES.Add(TABLE_NAME_A, New Collections.Hashtable)
        TABLES.Add(TABLE_NAME_B, New Collections.Hashtable)
        Dim i As Integer = 0
        Dim key_mono As String = "1/1/1"

        ' The list must exist under the key before the sizes are appended and before any helper
        ' looks up this key.
        TABLES(TABLE_NAME_A).add(key_mono, New ArrayList)

        ' The order of these sizes matters: the Nth AddIt and the Nth AddVdOther call below belong
        ' to the Nth size, so 1 pairs with 21 and 45.2, and 70 pairs with 289 and 0.631.
        TABLES(TABLE_NAME_A).item(key_mono).add(1)
        TABLES(TABLE_NAME_A).item(key_mono).add(1.5)
        TABLES(TABLE_NAME_A).item(key_mono).add(2.5)
        TABLES(TABLE_NAME_A).item(key_mono).add(4)
        TABLES(TABLE_NAME_A).item(key_mono).add(6)
        TABLES(TABLE_NAME_A).item(key_mono).add(10)
        TABLES(TABLE_NAME_A).item(key_mono).add(16)
        TABLES(TABLE_NAME_A).item(key_mono).add(25)
        TABLES(TABLE_NAME_A).item(key_mono).add(35)
        TABLES(TABLE_NAME_A).item(key_mono).add(50)
        TABLES(TABLE_NAME_A).item(key_mono).add(70)
        ' The counter is reset so this run of AddIt calls starts at 0, the position of the first
        ' size.
        i = 0
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, key_mono, i, 21)
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, key_mono, i, 26)
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, key_mono, i, 36)
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, key_mono, i, 49)
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, key_mono, i, 63)
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, key_mono, i, 86)
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, key_mono, i, 115)
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, key_mono, i, 149)
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, key_mono, i, 185)
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, key_mono, i, 225)
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, key_mono, i, 289)

        ' The counter is reset again so the AddVdOther run also starts from the first size. Each
        ' call passes the same trailing 0 and 1.
        i = 0
        AddVdOther(TABLES, TABLE_NAME_A, TABLE_NAME_B, key_mono, i, 45.2, 0, 1)
        AddVdOther(TABLES, TABLE_NAME_A, TABLE_NAME_B, key_mono, i, 31.9, 0, 1)
        AddVdOther(TABLES, TABLE_NAME_A, TABLE_NAME_B, key_mono, i, 18.5, 0, 1)
        AddVdOther(TABLES, TABLE_NAME_A, TABLE_NAME_B, key_mono, i, 11.5, 0, 1)
        AddVdOther(TABLES, TABLE_NAME_A, TABLE_NAME_B, key_mono, i, 7.66, 0, 1)
        AddVdOther(TABLES, TABLE_NAME_A, TABLE_NAME_B, key_mono, i, 4.43, 0, 1)
        AddVdOther(TABLES, TABLE_NAME_A, TABLE_NAME_B, key_mono, i, 2.81, 0, 1)
        AddVdOther(TABLES, TABLE_NAME_A, TABLE_NAME_B, key_mono, i, 1.81, 0, 1)
        AddVdOther(TABLES, TABLE_NAME_A, TABLE_NAME_B, key_mono, i, 1.29, 0, 1)
        AddVdOther(TABLES, TABLE_NAME_A, TABLE_NAME_B, key_mono, i, 0.896, 0, 1)
        AddVdOther(TABLES, TABLE_NAME_A, TABLE_NAME_B, key_mono, i, 0.631, 0, 1)

        'Triphase
        key_mono = "1/2/3"

        ' The three-phase list has 12 sizes, one more than the single-phase list. It ends at 95
        ' and is matched by 12 AddIt and 12 AddVdOther calls.
        TABLES(TABLE_NAME_A).add(key_mono, New ArrayList)

        TABLES(TABLE_NAME_A).item(key_mono).add(1)
        TABLES(TABLE_NAME_A).item(key_mono).add(1.5)
        TABLES(TABLE_NAME_A).item(key_mono).add(2.5)
        TABLES(TABLE_NAME_A).item(key_mono).add(4)
        TABLES(TABLE_NAME_A).item(key_mono).add(6)
        TABLES(TABLE_NAME_A).item(key_mono).add(10)
        TABLES(TABLE_NAME_A).item(key_mono).add(16)
        TABLES(TABLE_NAME_A).item(key_mono).add(25)
        TABLES(TABLE_NAME_A).item(key_mono).add(35)
        TABLES(TABLE_NAME_A).item(key_mono).add(50)
        TABLES(TABLE_NAME_A).item(key_mono).add(70)
        TABLES(TABLE_NAME_A).item(key_mono).add(95)

        ' The counter is reset before this group, as for the single-phase key.
        i = 0
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, key_mono, i, 17)
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, key_mono, i, 23)
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, key_mono, i, 32)
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, key_mono, i, 42)
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, key_mono, i, 54)
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, key_mono, i, 75)
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, key_mono, i, 100)
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, key_mono, i, 127)
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, key_mono, i, 158)
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, key_mono, i, 192)
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, key_mono, i, 246)
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, key_mono, i, 298)

        ' The counter is reset before this group. Here 95 pairs with 0.414.
        i = 0
        AddVdOther(TABLES, TABLE_NAME_A, TABLE_NAME_B, key_mono, i, 39.2, 0, 1)
        AddVdOther(TABLES, TABLE_NAME_A, TABLE_NAME_B, key_mono, i, 26.7, 0, 1)
        AddVdOther(TABLES, TABLE_NAME_A, TABLE_NAME_B, key_mono, i, 16, 0, 1)
        AddVdOther(TABLES, TABLE_NAME_A, TABLE_NAME_B, key_mono, i, 9.95, 0, 1)
        AddVdOther(TABLES, TABLE_NAME_A, TABLE_NAME_B, key_mono, i, 6.63, 0, 1)
        AddVdOther(TABLES, TABLE_NAME_A, TABLE_NAME_B, key_mono, i, 3.84, 0, 1)
        AddVdOther(TABLES, TABLE_NAME_A, TABLE_NAME_B, key_mono, i, 2.43, 0, 1)
        AddVdOther(TABLES, TABLE_NAME_A, TABLE_NAME_B, key_mono, i, 1.57, 0, 1)
        AddVdOther(TABLES, TABLE_NAME_A, TABLE_NAME_B, key_mono, i, 1.11, 0, 1)
        AddVdOther(TABLES, TABLE_NAME_A, TABLE_NAME_B, key_mono, i, 0.776, 0, 1)
        AddVdOther(TABLES, TABLE_NAME_A, TABLE_NAME_B, key_mono, i, 0.546, 0, 1)
        AddVdOther(TABLES, TABLE_NAME_A, TABLE_NAME_B, key_mono, i, 0.414, 0, 1)

        ' The DC table is a Dictionary(Of Double, Double) stored directly in TABLES, not a
        ' Hashtable of ArrayLists like tables A and B, so readers must cast it differently.
        TABLE_NAME_A_DC = "H07ZZ_F_AS_M_F_B_DC"
        dict_DC = New Dictionary(Of Double, Double)
        TABLES.Add(TABLE_NAME_A_DC, dict_DC)

        ' Its keys are the 11 single-phase sizes and its values repeat the single-phase AddVdOther
        ' values one for one. For example, 4.0 maps to 11.5, matching the fourth call above.
        ' Dictionary.Add throws on a duplicate size.
        dict_DC.Add(1.0, 45.2)
        dict_DC.Add(1.5, 31.9)
        dict_DC.Add(2.5, 18.5)
        dict_DC.Add(4.0, 11.5)
        dict_DC.Add(6.0, 7.66)
        dict_DC.Add(10.0, 4.43)
        dict_DC.Add(16.0, 2.81)
        dict_DC.Add(25.0, 1.81)
        dict_DC.Add(35.0, 1.29)
        dict_DC.Add(50.0, 0.896)
        dict_DC.Add(70.0, 0.631)

        ' The function has no declared return type, so it returns an Object, and it returns 0 on
        ' every path that completes.
        Return (0)
    End Function
End Module
