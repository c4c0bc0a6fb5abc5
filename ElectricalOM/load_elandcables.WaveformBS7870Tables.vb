Partial Module load_elandcables


    ''' <summary>
    ''' TABLES must not already hold either sub-table name, because Hashtable.Add throws
    ''' ArgumentException on a duplicate key. Calling this twice on the same Hashtable therefore
    ''' fails at the first Add. Members of the sub-tables are resolved at run time, which relies on
    ''' late binding.
    ''' </summary>
    Friend Function load_tablesElandWaveformBS7870(ByVal TABLES As Hashtable)

        Dim table_nameSP = "ElandBS7870W_A"
        Dim table_nameTP = "ElandBS7870W_B"
        ' Only table_nameSP gets entries written here directly; table_nameTP is reached only
        ' through the AddIt and AddVdOther calls.
        TABLES.Add(table_nameSP, New Hashtable)
        TABLES.Add(table_nameTP, New Hashtable)

        Dim I As Integer = 0
        Dim kkey = "13/1/1"

        ' The six sizes come in the same count and order as the six AddIt calls and six AddVdOther
        ' calls below. For example, the first of each is 16, 82 and (4.8, 0, 1).
        TABLES(table_nameSP).add(kkey, New ArrayList)
        TABLES(table_nameSP).item(kkey).add(16)
        TABLES(table_nameSP).item(kkey).add(25)
        TABLES(table_nameSP).item(kkey).add(35)
        TABLES(table_nameSP).item(kkey).add(50)
        TABLES(table_nameSP).item(kkey).add(70)
        TABLES(table_nameSP).item(kkey).add(95)

        I = 0

        AddIt(TABLES, table_nameSP, table_nameTP, kkey, I, 82)
        AddIt(TABLES, table_nameSP, table_nameTP, kkey, I, 108)
        AddIt(TABLES, table_nameSP, table_nameTP, kkey, I, 132)
        AddIt(TABLES, table_nameSP, table_nameTP, kkey, I, 159)
        AddIt(TABLES, table_nameSP, table_nameTP, kkey, I, 201)
        AddIt(TABLES, table_nameSP, table_nameTP, kkey, I, 242)


        I = 0
        ' The last argument is 1 for every /1/1 key and Math.Sqrt(3), about 1.732, for every /2/3
        ' key. Within these runs, the second argument is 0 only in the first call.
        AddVdOther(TABLES, table_nameSP, table_nameTP, kkey, I, 4.8, 0, 1)
        AddVdOther(TABLES, table_nameSP, table_nameTP, kkey, I, 3.1, 0.165, 1)
        AddVdOther(TABLES, table_nameSP, table_nameTP, kkey, I, 2.2, 0.16, 1)
        AddVdOther(TABLES, table_nameSP, table_nameTP, kkey, I, 1.165, 0.16, 1)
        AddVdOther(TABLES, table_nameSP, table_nameTP, kkey, I, 1.1, 0.155, 1)
        AddVdOther(TABLES, table_nameSP, table_nameTP, kkey, I, 0.82, 0.15, 1)


        ' A /2/3 key holds three sizes instead of six, so each helper run for it has exactly three
        ' calls.
        kkey = "13/2/3"

        TABLES(table_nameSP).add(kkey, New ArrayList)
        TABLES(table_nameSP).item(kkey).add(95)
        TABLES(table_nameSP).item(kkey).add(185)
        TABLES(table_nameSP).item(kkey).add(300)

        I = 0
        AddIt(TABLES, table_nameSP, table_nameTP, kkey, I, 232)
        AddIt(TABLES, table_nameSP, table_nameTP, kkey, I, 364)
        AddIt(TABLES, table_nameSP, table_nameTP, kkey, I, 508)
        I = 0

        ' The same three AddVdOther argument sets are used for all three /2/3 keys.
        AddVdOther(TABLES, table_nameSP, table_nameTP, kkey, I, 0.398, 0.0735, Math.Sqrt(3))
        AddVdOther(TABLES, table_nameSP, table_nameTP, kkey, I, 0.205, 0.074, Math.Sqrt(3))
        AddVdOther(TABLES, table_nameSP, table_nameTP, kkey, I, 0.126, 0.0725, Math.Sqrt(3))

        ' The data for 23/1/1 repeats 13/1/1 value for value; only the key differs.
        kkey = "23/1/1"

        TABLES(table_nameSP).add(kkey, New ArrayList)
        TABLES(table_nameSP).item(kkey).add(16)
        TABLES(table_nameSP).item(kkey).add(25)
        TABLES(table_nameSP).item(kkey).add(35)
        TABLES(table_nameSP).item(kkey).add(50)
        TABLES(table_nameSP).item(kkey).add(70)
        TABLES(table_nameSP).item(kkey).add(95)

        I = 0

        AddIt(TABLES, table_nameSP, table_nameTP, kkey, I, 82)
        AddIt(TABLES, table_nameSP, table_nameTP, kkey, I, 108)
        AddIt(TABLES, table_nameSP, table_nameTP, kkey, I, 132)
        AddIt(TABLES, table_nameSP, table_nameTP, kkey, I, 159)
        AddIt(TABLES, table_nameSP, table_nameTP, kkey, I, 201)
        AddIt(TABLES, table_nameSP, table_nameTP, kkey, I, 242)


        I = 0
        AddVdOther(TABLES, table_nameSP, table_nameTP, kkey, I, 4.8, 0, 1)
        AddVdOther(TABLES, table_nameSP, table_nameTP, kkey, I, 3.1, 0.165, 1)
        AddVdOther(TABLES, table_nameSP, table_nameTP, kkey, I, 2.2, 0.16, 1)
        AddVdOther(TABLES, table_nameSP, table_nameTP, kkey, I, 1.165, 0.16, 1)
        AddVdOther(TABLES, table_nameSP, table_nameTP, kkey, I, 1.1, 0.155, 1)
        AddVdOther(TABLES, table_nameSP, table_nameTP, kkey, I, 0.82, 0.15, 1)


        ' Unlike the /1/1 keys, the /2/3 keys differ in their AddIt values: 232/364/508 for
        ' 13/2/3, 244/353/461 here and 227/328/429 for 24/2/3.
        kkey = "23/2/3"

        TABLES(table_nameSP).add(kkey, New ArrayList)
        TABLES(table_nameSP).item(kkey).add(95)
        TABLES(table_nameSP).item(kkey).add(185)
        TABLES(table_nameSP).item(kkey).add(300)

        I = 0
        AddIt(TABLES, table_nameSP, table_nameTP, kkey, I, 244)
        AddIt(TABLES, table_nameSP, table_nameTP, kkey, I, 353)
        AddIt(TABLES, table_nameSP, table_nameTP, kkey, I, 461)

        I = 0

        AddVdOther(TABLES, table_nameSP, table_nameTP, kkey, I, 0.398, 0.0735, Math.Sqrt(3))
        AddVdOther(TABLES, table_nameSP, table_nameTP, kkey, I, 0.205, 0.074, Math.Sqrt(3))
        AddVdOther(TABLES, table_nameSP, table_nameTP, kkey, I, 0.126, 0.0725, Math.Sqrt(3))

        ' 24/1/1 again repeats the sizes, AddIt values and AddVdOther arguments of 13/1/1.
        kkey = "24/1/1"

        TABLES(table_nameSP).add(kkey, New ArrayList)
        TABLES(table_nameSP).item(kkey).add(16)
        TABLES(table_nameSP).item(kkey).add(25)
        TABLES(table_nameSP).item(kkey).add(35)
        TABLES(table_nameSP).item(kkey).add(50)
        TABLES(table_nameSP).item(kkey).add(70)
        TABLES(table_nameSP).item(kkey).add(95)


        I = 0
        AddIt(TABLES, table_nameSP, table_nameTP, kkey, I, 82)
        AddIt(TABLES, table_nameSP, table_nameTP, kkey, I, 108)
        AddIt(TABLES, table_nameSP, table_nameTP, kkey, I, 132)
        AddIt(TABLES, table_nameSP, table_nameTP, kkey, I, 159)
        AddIt(TABLES, table_nameSP, table_nameTP, kkey, I, 201)
        AddIt(TABLES, table_nameSP, table_nameTP, kkey, I, 242)

        I = 0

        AddVdOther(TABLES, table_nameSP, table_nameTP, kkey, I, 4.8, 0, 1)
        AddVdOther(TABLES, table_nameSP, table_nameTP, kkey, I, 3.1, 0.165, 1)
        AddVdOther(TABLES, table_nameSP, table_nameTP, kkey, I, 2.2, 0.16, 1)
        AddVdOther(TABLES, table_nameSP, table_nameTP, kkey, I, 1.165, 0.16, 1)
        AddVdOther(TABLES, table_nameSP, table_nameTP, kkey, I, 1.1, 0.155, 1)
        AddVdOther(TABLES, table_nameSP, table_nameTP, kkey, I, 0.82, 0.15, 1)

        kkey = "24/2/3"

        TABLES(table_nameSP).add(kkey, New ArrayList)
        TABLES(table_nameSP).item(kkey).add(95)
        TABLES(table_nameSP).item(kkey).add(185)
        TABLES(table_nameSP).item(kkey).add(300)


        I = 0
        AddIt(TABLES, table_nameSP, table_nameTP, kkey, I, 227)
        AddIt(TABLES, table_nameSP, table_nameTP, kkey, I, 328)
        AddIt(TABLES, table_nameSP, table_nameTP, kkey, I, 429)

        I = 0

        AddVdOther(TABLES, table_nameSP, table_nameTP, kkey, I, 0.398, 0.0735, Math.Sqrt(3))
        AddVdOther(TABLES, table_nameSP, table_nameTP, kkey, I, 0.205, 0.074, Math.Sqrt(3))
        AddVdOther(TABLES, table_nameSP, table_nameTP, kkey, I, 0.126, 0.0725, Math.Sqrt(3))


        ' With no declared return type the function returns Object. This 0 comes back whenever no
        ' exception occurs and carries no other information.
        Return 0
    End Function


End Module
