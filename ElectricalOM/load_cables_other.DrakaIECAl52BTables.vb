' Builds two named lookup tables inside the shared TABLES hashtable and fills them for eight
' slash-separated keys. For each key it puts a five-entry ArrayList straight into the in-air
' table. It then passes both table names, the key and a counter to load_data_tables17.AddIt five
' times and to load_data_tables17.AddVdOther five times, so the table named by table_name_tr gets
' data, if at all, only through those helpers. Each key's list is always added before the helper
' calls for that key, and the counter i is set to 0 before each run of five calls. All values are
' literals, so changing a row means editing the matching five-line runs by hand.
Partial Module load_cables_other
    Friend Function load_tablesDrakaIEC_AL_52B(ByVal TABLES As Hashtable)

        ' Both names are the keys under which the two tables sit in TABLES. Only the _A table
        ' receives the per-key lists directly; the _B name reaches the data only as a helper
        ' argument.
        Dim table_name_in_air As String = "DrakaIEC_52B_AL_A"
        Dim table_name_tr As String = "DrakaIEC_52B_AL_B"

        ' Hashtable.Add throws ArgumentException when the key is already present. Running this
        ' function twice on the same TABLES therefore fails here, before any data is written, so
        ' callers must pass a TABLES that holds neither name.
        TABLES.Add(table_name_in_air, New Hashtable)
        TABLES.Add(table_name_tr, New Hashtable)


        ' Shared counter handed to every helper call. It is reset to 0 at the start of each run of
        ' five calls, so each run starts from the same value whatever the helpers did with it
        ' before.
        Dim i As Integer = 0

        i = 0

        ' Keys have three slash-separated parts. The first part is 1, 11, 23 or 24 and the other
        ' two are either 1/1 or 2/3, giving eight keys in all. Each key is added only once, since
        ' a repeat would make Hashtable.Add throw.
        Dim arr_key As String = "1/1/1"
        ' TABLES(name) returns Object, so this .add and the .item calls below are late-bound and
        ' rely on Option Strict being off. A misspelled member name would fail only at run time,
        ' not at compile time.
        TABLES(table_name_in_air).add(arr_key, New ArrayList)
        ' Every key gets the same five integers in the same ascending order, 25, 50, 95, 150, 240.
        ' Each key's helper runs below are also made of five calls, matching this count.
        TABLES(table_name_in_air).item(arr_key).add(25)
        TABLES(table_name_in_air).item(arr_key).add(50)
        TABLES(table_name_in_air).item(arr_key).add(95)
        TABLES(table_name_in_air).item(arr_key).add(150)
        TABLES(table_name_in_air).item(arr_key).add(240)


        ' Reset before the AddIt run so it starts from 0 regardless of earlier helper calls.
        i = 0
        ' Five integer values per key, one call for each list entry above. Within every key the
        ' values rise from first to last, here from 101 up to 439.
        load_data_tables17.AddIt(TABLES, table_name_in_air, table_name_tr, arr_key, i, 101)
        load_data_tables17.AddIt(TABLES, table_name_in_air, table_name_tr, arr_key, i, 154)
        load_data_tables17.AddIt(TABLES, table_name_in_air, table_name_tr, arr_key, i, 241)
        load_data_tables17.AddIt(TABLES, table_name_in_air, table_name_tr, arr_key, i, 324)
        load_data_tables17.AddIt(TABLES, table_name_in_air, table_name_tr, arr_key, i, 439)


        ' Reset again between the AddIt and AddVdOther runs, so both runs for one key start from
        ' 0.
        i = 0
        ' The first argument steps down 1.54, 0.82, 0.41, 0.26, 0.16 and is identical for all
        ' eight keys. The second argument is always 0.0, and the third is 2 for every key ending
        ' in 1/1.
        load_data_tables17.AddVdOther(TABLES, table_name_in_air, table_name_tr, arr_key, i, 1.54, 0.0, 2)
        load_data_tables17.AddVdOther(TABLES, table_name_in_air, table_name_tr, arr_key, i, 0.82, 0.0, 2)
        load_data_tables17.AddVdOther(TABLES, table_name_in_air, table_name_tr, arr_key, i, 0.41, 0.0, 2)
        load_data_tables17.AddVdOther(TABLES, table_name_in_air, table_name_tr, arr_key, i, 0.26, 0.0, 2)
        load_data_tables17.AddVdOther(TABLES, table_name_in_air, table_name_tr, arr_key, i, 0.16, 0.0, 2)


        i = 0


        ' Each 2/3 key repeats the list and the first two AddVdOther arguments of its 1/1 partner.
        ' It differs only in the AddIt values and the last AddVdOther argument.
        arr_key = "1/2/3"
        TABLES(table_name_in_air).add(arr_key, New ArrayList)
        TABLES(table_name_in_air).item(arr_key).add(25)
        TABLES(table_name_in_air).item(arr_key).add(50)
        TABLES(table_name_in_air).item(arr_key).add(95)
        TABLES(table_name_in_air).item(arr_key).add(150)
        TABLES(table_name_in_air).item(arr_key).add(240)


        i = 0
        load_data_tables17.AddIt(TABLES, table_name_in_air, table_name_tr, arr_key, i, 90)
        load_data_tables17.AddIt(TABLES, table_name_in_air, table_name_tr, arr_key, i, 136)
        load_data_tables17.AddIt(TABLES, table_name_in_air, table_name_tr, arr_key, i, 211)
        load_data_tables17.AddIt(TABLES, table_name_in_air, table_name_tr, arr_key, i, 283)
        load_data_tables17.AddIt(TABLES, table_name_in_air, table_name_tr, arr_key, i, 382)


        i = 0
        ' Math.Sqrt(3), about 1.732, takes the place of the 2 used by the 1/1 keys. It is
        ' evaluated on each call and gives the same Double every time.
        load_data_tables17.AddVdOther(TABLES, table_name_in_air, table_name_tr, arr_key, i, 1.54, 0.0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, table_name_in_air, table_name_tr, arr_key, i, 0.82, 0.0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, table_name_in_air, table_name_tr, arr_key, i, 0.41, 0.0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, table_name_in_air, table_name_tr, arr_key, i, 0.26, 0.0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, table_name_in_air, table_name_tr, arr_key, i, 0.16, 0.0, Math.Sqrt(3))


        ' Same layout as the key 1 blocks; only the AddIt values change, here rising from 108 to
        ' 470.
        arr_key = "11/1/1"
        TABLES(table_name_in_air).add(arr_key, New ArrayList)
        TABLES(table_name_in_air).item(arr_key).add(25)
        TABLES(table_name_in_air).item(arr_key).add(50)
        TABLES(table_name_in_air).item(arr_key).add(95)
        TABLES(table_name_in_air).item(arr_key).add(150)
        TABLES(table_name_in_air).item(arr_key).add(240)


        i = 0
        load_data_tables17.AddIt(TABLES, table_name_in_air, table_name_tr, arr_key, i, 108)
        load_data_tables17.AddIt(TABLES, table_name_in_air, table_name_tr, arr_key, i, 164)
        load_data_tables17.AddIt(TABLES, table_name_in_air, table_name_tr, arr_key, i, 257)
        load_data_tables17.AddIt(TABLES, table_name_in_air, table_name_tr, arr_key, i, 346)
        load_data_tables17.AddIt(TABLES, table_name_in_air, table_name_tr, arr_key, i, 470)


        i = 0
        load_data_tables17.AddVdOther(TABLES, table_name_in_air, table_name_tr, arr_key, i, 1.54, 0.0, 2)
        load_data_tables17.AddVdOther(TABLES, table_name_in_air, table_name_tr, arr_key, i, 0.82, 0.0, 2)
        load_data_tables17.AddVdOther(TABLES, table_name_in_air, table_name_tr, arr_key, i, 0.41, 0.0, 2)
        load_data_tables17.AddVdOther(TABLES, table_name_in_air, table_name_tr, arr_key, i, 0.26, 0.0, 2)
        load_data_tables17.AddVdOther(TABLES, table_name_in_air, table_name_tr, arr_key, i, 0.16, 0.0, 2)


        i = 0


        arr_key = "11/2/3"
        TABLES(table_name_in_air).add(arr_key, New ArrayList)
        TABLES(table_name_in_air).item(arr_key).add(25)
        TABLES(table_name_in_air).item(arr_key).add(50)
        TABLES(table_name_in_air).item(arr_key).add(95)
        TABLES(table_name_in_air).item(arr_key).add(150)
        TABLES(table_name_in_air).item(arr_key).add(240)


        i = 0
        load_data_tables17.AddIt(TABLES, table_name_in_air, table_name_tr, arr_key, i, 97)
        load_data_tables17.AddIt(TABLES, table_name_in_air, table_name_tr, arr_key, i, 146)
        load_data_tables17.AddIt(TABLES, table_name_in_air, table_name_tr, arr_key, i, 227)
        load_data_tables17.AddIt(TABLES, table_name_in_air, table_name_tr, arr_key, i, 304)
        load_data_tables17.AddIt(TABLES, table_name_in_air, table_name_tr, arr_key, i, 409)


        i = 0
        load_data_tables17.AddVdOther(TABLES, table_name_in_air, table_name_tr, arr_key, i, 1.54, 0.0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, table_name_in_air, table_name_tr, arr_key, i, 0.82, 0.0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, table_name_in_air, table_name_tr, arr_key, i, 0.41, 0.0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, table_name_in_air, table_name_tr, arr_key, i, 0.26, 0.0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, table_name_in_air, table_name_tr, arr_key, i, 0.16, 0.0, Math.Sqrt(3))


        ' The key 23 pair keeps the same pattern. At every position its AddIt values are below
        ' those of the matching key 1 and key 11 rows, for example 98 against 101 and 108 in the
        ' first slot.
        arr_key = "23/1/1"
        TABLES(table_name_in_air).add(arr_key, New ArrayList)
        TABLES(table_name_in_air).item(arr_key).add(25)
        TABLES(table_name_in_air).item(arr_key).add(50)
        TABLES(table_name_in_air).item(arr_key).add(95)
        TABLES(table_name_in_air).item(arr_key).add(150)
        TABLES(table_name_in_air).item(arr_key).add(240)


        i = 0
        load_data_tables17.AddIt(TABLES, table_name_in_air, table_name_tr, arr_key, i, 98)
        load_data_tables17.AddIt(TABLES, table_name_in_air, table_name_tr, arr_key, i, 139)
        load_data_tables17.AddIt(TABLES, table_name_in_air, table_name_tr, arr_key, i, 186)
        load_data_tables17.AddIt(TABLES, table_name_in_air, table_name_tr, arr_key, i, 204)
        load_data_tables17.AddIt(TABLES, table_name_in_air, table_name_tr, arr_key, i, 343)


        i = 0
        load_data_tables17.AddVdOther(TABLES, table_name_in_air, table_name_tr, arr_key, i, 1.54, 0.0, 2)
        load_data_tables17.AddVdOther(TABLES, table_name_in_air, table_name_tr, arr_key, i, 0.82, 0.0, 2)
        load_data_tables17.AddVdOther(TABLES, table_name_in_air, table_name_tr, arr_key, i, 0.41, 0.0, 2)
        load_data_tables17.AddVdOther(TABLES, table_name_in_air, table_name_tr, arr_key, i, 0.26, 0.0, 2)
        load_data_tables17.AddVdOther(TABLES, table_name_in_air, table_name_tr, arr_key, i, 0.16, 0.0, 2)


        i = 0


        arr_key = "23/2/3"
        TABLES(table_name_in_air).add(arr_key, New ArrayList)
        TABLES(table_name_in_air).item(arr_key).add(25)
        TABLES(table_name_in_air).item(arr_key).add(50)
        TABLES(table_name_in_air).item(arr_key).add(95)
        TABLES(table_name_in_air).item(arr_key).add(150)
        TABLES(table_name_in_air).item(arr_key).add(240)


        i = 0
        load_data_tables17.AddIt(TABLES, table_name_in_air, table_name_tr, arr_key, i, 82)
        load_data_tables17.AddIt(TABLES, table_name_in_air, table_name_tr, arr_key, i, 117)
        load_data_tables17.AddIt(TABLES, table_name_in_air, table_name_tr, arr_key, i, 172)
        load_data_tables17.AddIt(TABLES, table_name_in_air, table_name_tr, arr_key, i, 220)
        load_data_tables17.AddIt(TABLES, table_name_in_air, table_name_tr, arr_key, i, 290)


        i = 0
        load_data_tables17.AddVdOther(TABLES, table_name_in_air, table_name_tr, arr_key, i, 1.54, 0.0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, table_name_in_air, table_name_tr, arr_key, i, 0.82, 0.0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, table_name_in_air, table_name_tr, arr_key, i, 0.41, 0.0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, table_name_in_air, table_name_tr, arr_key, i, 0.26, 0.0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, table_name_in_air, table_name_tr, arr_key, i, 0.16, 0.0, Math.Sqrt(3))


        ' Last pair of keys. Once 24/2/3 is written, all eight keys in the in-air table hold
        ' identical lists and differ only through the helper calls.
        arr_key = "24/1/1"
        TABLES(table_name_in_air).add(arr_key, New ArrayList)
        TABLES(table_name_in_air).item(arr_key).add(25)
        TABLES(table_name_in_air).item(arr_key).add(50)
        TABLES(table_name_in_air).item(arr_key).add(95)
        TABLES(table_name_in_air).item(arr_key).add(150)
        TABLES(table_name_in_air).item(arr_key).add(240)


        i = 0
        load_data_tables17.AddIt(TABLES, table_name_in_air, table_name_tr, arr_key, i, 90)
        load_data_tables17.AddIt(TABLES, table_name_in_air, table_name_tr, arr_key, i, 128)
        load_data_tables17.AddIt(TABLES, table_name_in_air, table_name_tr, arr_key, i, 186)
        load_data_tables17.AddIt(TABLES, table_name_in_air, table_name_tr, arr_key, i, 238)
        load_data_tables17.AddIt(TABLES, table_name_in_air, table_name_tr, arr_key, i, 307)


        i = 0
        load_data_tables17.AddVdOther(TABLES, table_name_in_air, table_name_tr, arr_key, i, 1.54, 0.0, 2)
        load_data_tables17.AddVdOther(TABLES, table_name_in_air, table_name_tr, arr_key, i, 0.82, 0.0, 2)
        load_data_tables17.AddVdOther(TABLES, table_name_in_air, table_name_tr, arr_key, i, 0.41, 0.0, 2)
        load_data_tables17.AddVdOther(TABLES, table_name_in_air, table_name_tr, arr_key, i, 0.26, 0.0, 2)
        load_data_tables17.AddVdOther(TABLES, table_name_in_air, table_name_tr, arr_key, i, 0.16, 0.0, 2)


        i = 0


        arr_key = "24/2/3"
        TABLES(table_name_in_air).add(arr_key, New ArrayList)
        TABLES(table_name_in_air).item(arr_key).add(25)
        TABLES(table_name_in_air).item(arr_key).add(50)
        TABLES(table_name_in_air).item(arr_key).add(95)
        TABLES(table_name_in_air).item(arr_key).add(150)
        TABLES(table_name_in_air).item(arr_key).add(240)


        i = 0
        load_data_tables17.AddIt(TABLES, table_name_in_air, table_name_tr, arr_key, i, 75)
        load_data_tables17.AddIt(TABLES, table_name_in_air, table_name_tr, arr_key, i, 106)
        load_data_tables17.AddIt(TABLES, table_name_in_air, table_name_tr, arr_key, i, 154)
        load_data_tables17.AddIt(TABLES, table_name_in_air, table_name_tr, arr_key, i, 197)
        load_data_tables17.AddIt(TABLES, table_name_in_air, table_name_tr, arr_key, i, 253)


        i = 0
        load_data_tables17.AddVdOther(TABLES, table_name_in_air, table_name_tr, arr_key, i, 1.54, 0.0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, table_name_in_air, table_name_tr, arr_key, i, 0.82, 0.0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, table_name_in_air, table_name_tr, arr_key, i, 0.41, 0.0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, table_name_in_air, table_name_tr, arr_key, i, 0.26, 0.0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, table_name_in_air, table_name_tr, arr_key, i, 0.16, 0.0, Math.Sqrt(3))


        ' The function has no As clause, so it returns Object. It always returns 0, and only when
        ' every Add above succeeded, since a duplicate key throws before this line.
        Return 0

    End Function

End Module
