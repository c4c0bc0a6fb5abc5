' Fills a shared Hashtable with cable data for two cable types. Each function adds an A table, a B
' table and a DC dictionary under keys built from the type name. Within each type, a key string
' such as "1/1/1" gets an ArrayList of sections in the A table. Two series of calls into
' load_data_tables17 (AddIt, then AddVdOther) then supply one value per section, in the same order
' as the list. Every table name goes in with Hashtable.Add, so loading the same type twice into
' one Hashtable throws ArgumentException.
Partial Module load_cables_other

    ''' <summary>
    ''' Builds the H07ZZ_F_P_M_M tables. The A and B Hashtables are created first because every
    ''' AddIt and AddVdOther call receives both table names. The calls on TABLES(TABLE_ID) are
    ''' late-bound on Object, so add and item reach the inner Hashtable only at run time.
    ''' </summary>
    Friend Function load_tablesH07ZZ_F_P_M_M(ByVal TABLES As Hashtable)
        Dim TABLE_ID As String = "H07ZZ_F_P_M_M_A"
        Dim TABLE_B As String = "H07ZZ_F_P_M_M_B"
        TABLES.Add(TABLE_ID, New Hashtable)
        TABLES.Add(TABLE_B, New Hashtable)

        Dim sectionIndex As Integer = 0

        Dim it As String
        it = "1/1/1"
        ' Each key gets its own ArrayList, and adding the same key twice to the A table would
        ' throw. Keys within one function must therefore differ.
        TABLES(TABLE_ID).add(it, New ArrayList)

        ' Sections are listed in ascending order, and this order decides which value in each later
        ' series belongs to which section.
        TABLES(TABLE_ID).item(it).add(1.5)
        TABLES(TABLE_ID).item(it).add(2.5)
        TABLES(TABLE_ID).item(it).add(4)
        TABLES(TABLE_ID).item(it).add(6)
        TABLES(TABLE_ID).item(it).add(10)
        TABLES(TABLE_ID).item(it).add(16)
        TABLES(TABLE_ID).item(it).add(25)
        TABLES(TABLE_ID).item(it).add(35)
        TABLES(TABLE_ID).item(it).add(50)
        TABLES(TABLE_ID).item(it).add(70)
        TABLES(TABLE_ID).item(it).add(95)

        sectionIndex = 0
        ' Count and order match the section list above, eleven values for eleven sections. sectionIndex is
        ' set back to 0 before each series.
        load_data_tables17.AddIt(TABLES, TABLE_ID, TABLE_B, it, sectionIndex, 22)
        load_data_tables17.AddIt(TABLES, TABLE_ID, TABLE_B, it, sectionIndex, 30)
        load_data_tables17.AddIt(TABLES, TABLE_ID, TABLE_B, it, sectionIndex, 40)
        load_data_tables17.AddIt(TABLES, TABLE_ID, TABLE_B, it, sectionIndex, 51)
        load_data_tables17.AddIt(TABLES, TABLE_ID, TABLE_B, it, sectionIndex, 70)
        load_data_tables17.AddIt(TABLES, TABLE_ID, TABLE_B, it, sectionIndex, 94)
        load_data_tables17.AddIt(TABLES, TABLE_ID, TABLE_B, it, sectionIndex, 119)
        load_data_tables17.AddIt(TABLES, TABLE_ID, TABLE_B, it, sectionIndex, 148)
        load_data_tables17.AddIt(TABLES, TABLE_ID, TABLE_B, it, sectionIndex, 180)
        load_data_tables17.AddIt(TABLES, TABLE_ID, TABLE_B, it, sectionIndex, 232)
        load_data_tables17.AddIt(TABLES, TABLE_ID, TABLE_B, it, sectionIndex, 282)

        sectionIndex = 0
        ' The second series again has one call per section. For example, section 25 is the seventh
        ' entry, so it takes 1.85 and 0.16 here and 119 in the AddIt series. The third argument is
        ' 0 for the six smallest sections and nonzero from 25 upward. The last argument is 1 for
        ' every row of this type.
        load_data_tables17.AddVdOther(TABLES, TABLE_ID, TABLE_B, it, sectionIndex, 31, 0, 1)
        load_data_tables17.AddVdOther(TABLES, TABLE_ID, TABLE_B, it, sectionIndex, 19, 0, 1)
        load_data_tables17.AddVdOther(TABLES, TABLE_ID, TABLE_B, it, sectionIndex, 12, 0, 1)
        load_data_tables17.AddVdOther(TABLES, TABLE_ID, TABLE_B, it, sectionIndex, 7.9, 0, 1)
        load_data_tables17.AddVdOther(TABLES, TABLE_ID, TABLE_B, it, sectionIndex, 4.7, 0, 1)
        load_data_tables17.AddVdOther(TABLES, TABLE_ID, TABLE_B, it, sectionIndex, 2.9, 0, 1)
        load_data_tables17.AddVdOther(TABLES, TABLE_ID, TABLE_B, it, sectionIndex, 1.85, 0.16, 1)
        load_data_tables17.AddVdOther(TABLES, TABLE_ID, TABLE_B, it, sectionIndex, 1.35, 0.155, 1)
        load_data_tables17.AddVdOther(TABLES, TABLE_ID, TABLE_B, it, sectionIndex, 0.99, 0.155, 1)
        load_data_tables17.AddVdOther(TABLES, TABLE_ID, TABLE_B, it, sectionIndex, 0.67, 0.15, 1)
        load_data_tables17.AddVdOther(TABLES, TABLE_ID, TABLE_B, it, sectionIndex, 0.5, 0.15, 1)

        ' The second key lists thirteen sections: the same eleven plus 120 and 150. Both of its
        ' series below therefore need thirteen calls each, in this order.
        it = "1/2/3"
        TABLES(TABLE_ID).add(it, New ArrayList)

        TABLES(TABLE_ID).item(it).add(1.5)
        TABLES(TABLE_ID).item(it).add(2.5)
        TABLES(TABLE_ID).item(it).add(4)
        TABLES(TABLE_ID).item(it).add(6)
        TABLES(TABLE_ID).item(it).add(10)
        TABLES(TABLE_ID).item(it).add(16)
        TABLES(TABLE_ID).item(it).add(25)
        TABLES(TABLE_ID).item(it).add(35)
        TABLES(TABLE_ID).item(it).add(50)
        TABLES(TABLE_ID).item(it).add(70)
        TABLES(TABLE_ID).item(it).add(95)
        TABLES(TABLE_ID).item(it).add(120)
        TABLES(TABLE_ID).item(it).add(150)

        sectionIndex = 0
        load_data_tables17.AddIt(TABLES, TABLE_ID, TABLE_B, it, sectionIndex, 18.5)
        load_data_tables17.AddIt(TABLES, TABLE_ID, TABLE_B, it, sectionIndex, 25)
        load_data_tables17.AddIt(TABLES, TABLE_ID, TABLE_B, it, sectionIndex, 34)
        load_data_tables17.AddIt(TABLES, TABLE_ID, TABLE_B, it, sectionIndex, 43)
        load_data_tables17.AddIt(TABLES, TABLE_ID, TABLE_B, it, sectionIndex, 60)
        load_data_tables17.AddIt(TABLES, TABLE_ID, TABLE_B, it, sectionIndex, 80)
        load_data_tables17.AddIt(TABLES, TABLE_ID, TABLE_B, it, sectionIndex, 101)
        load_data_tables17.AddIt(TABLES, TABLE_ID, TABLE_B, it, sectionIndex, 126)
        load_data_tables17.AddIt(TABLES, TABLE_ID, TABLE_B, it, sectionIndex, 153)
        load_data_tables17.AddIt(TABLES, TABLE_ID, TABLE_B, it, sectionIndex, 196)
        load_data_tables17.AddIt(TABLES, TABLE_ID, TABLE_B, it, sectionIndex, 238)
        load_data_tables17.AddIt(TABLES, TABLE_ID, TABLE_B, it, sectionIndex, 276)
        load_data_tables17.AddIt(TABLES, TABLE_ID, TABLE_B, it, sectionIndex, 319)

        sectionIndex = 0
        ' There are thirteen rows, matching the thirteen sections of this key. The last row, with
        ' 0.28 and 0.125, belongs to section 150.
        load_data_tables17.AddVdOther(TABLES, TABLE_ID, TABLE_B, it, sectionIndex, 27, 0, 1)
        load_data_tables17.AddVdOther(TABLES, TABLE_ID, TABLE_B, it, sectionIndex, 16, 0, 1)
        load_data_tables17.AddVdOther(TABLES, TABLE_ID, TABLE_B, it, sectionIndex, 10, 0, 1)
        load_data_tables17.AddVdOther(TABLES, TABLE_ID, TABLE_B, it, sectionIndex, 6.8, 0, 1)
        load_data_tables17.AddVdOther(TABLES, TABLE_ID, TABLE_B, it, sectionIndex, 4, 0, 1)
        load_data_tables17.AddVdOther(TABLES, TABLE_ID, TABLE_B, it, sectionIndex, 2.5, 0, 1)
        load_data_tables17.AddVdOther(TABLES, TABLE_ID, TABLE_B, it, sectionIndex, 1.6, 0.14, 1)
        load_data_tables17.AddVdOther(TABLES, TABLE_ID, TABLE_B, it, sectionIndex, 1.15, 0.135, 1)
        load_data_tables17.AddVdOther(TABLES, TABLE_ID, TABLE_B, it, sectionIndex, 0.86, 0.135, 1)
        load_data_tables17.AddVdOther(TABLES, TABLE_ID, TABLE_B, it, sectionIndex, 0.59, 0.13, 1)
        load_data_tables17.AddVdOther(TABLES, TABLE_ID, TABLE_B, it, sectionIndex, 0.43, 0.13, 1)
        load_data_tables17.AddVdOther(TABLES, TABLE_ID, TABLE_B, it, sectionIndex, 0.34, 0.13, 1)
        load_data_tables17.AddVdOther(TABLES, TABLE_ID, TABLE_B, it, sectionIndex, 0.28, 0.125, 1)

        Dim DATA_TABLE_DC As Dictionary(Of Double, Double)

        DATA_TABLE_DC = New Dictionary(Of Double, Double)
        ' The name joins to H07ZZ_F_P_M_M_B_DC, which is the B table name plus _DC. The dictionary
        ' is registered before it is filled. Because it is a reference type, entries added below
        ' are also seen through TABLES.
        TABLES.Add("H07ZZ_F_P_M_M" & "_B" & "_DC", DATA_TABLE_DC)

        ' Keys are the eleven sections of the first key only, with no entries for 120 or 150.
        ' Dictionary.Add throws on a repeated section, so each section may appear once.
        DATA_TABLE_DC.Add(1.5, 31)
        DATA_TABLE_DC.Add(2.5, 19)
        DATA_TABLE_DC.Add(4, 12)
        DATA_TABLE_DC.Add(6, 7.9)
        DATA_TABLE_DC.Add(10, 4.7)
        DATA_TABLE_DC.Add(16, 2.9)
        DATA_TABLE_DC.Add(25, 1.85)
        DATA_TABLE_DC.Add(35, 1.35)
        DATA_TABLE_DC.Add(50, 0.98)
        DATA_TABLE_DC.Add(70, 0.67)
        DATA_TABLE_DC.Add(95, 0.49)

        ' Always returns 0. The function has no As clause, so the result is an Object.
        Return 0
    End Function

    ''' <summary>
    ''' Follows the same pattern for 3183AG with a single section, 4, under each key. Each series is
    ''' therefore a single call.
    ''' </summary>
    Friend Function load_tables3183AG(ByVal TABLES As Hashtable)
        Dim TABLE_ID As String = "3183AG_A"
        Dim TABLE_B As String = "3183AG_B"
        TABLES.Add(TABLE_ID, New Hashtable)
        TABLES.Add(TABLE_B, New Hashtable)

        Dim sectionIndex As Integer = 0

        Dim it As String
        it = "1/1/1"
        TABLES(TABLE_ID).add(it, New ArrayList)

        TABLES(TABLE_ID).item(it).add(4)

        sectionIndex = 0
        load_data_tables17.AddIt(TABLES, TABLE_ID, TABLE_B, it, sectionIndex, 34)

        sectionIndex = 0
        ' The last argument is 2 here, where the H07ZZ rows pass 1.
        load_data_tables17.AddVdOther(TABLES, TABLE_ID, TABLE_B, it, sectionIndex, 4.95, 0, 2)

        ' The 1/2/3 key repeats the 1/1/1 data exactly: section 4, then 34, then 4.95 with 0.
        it = "1/2/3"
        TABLES(TABLE_ID).add(it, New ArrayList)

        TABLES(TABLE_ID).item(it).add(4)

        sectionIndex = 0
        load_data_tables17.AddIt(TABLES, TABLE_ID, TABLE_B, it, sectionIndex, 34)

        sectionIndex = 0
        load_data_tables17.AddVdOther(TABLES, TABLE_ID, TABLE_B, it, sectionIndex, 4.95, 0, 2)

        Dim DATA_TABLE_DC As Dictionary(Of Double, Double)

        DATA_TABLE_DC = New Dictionary(Of Double, Double)
        ' Named 3183AG_B_DC, this dictionary holds one entry, keyed by section 4.
        TABLES.Add("3183AG" & "_B" & "_DC", DATA_TABLE_DC)

        DATA_TABLE_DC.Add(4, 9.9)

        Return 0
    End Function

End Module
