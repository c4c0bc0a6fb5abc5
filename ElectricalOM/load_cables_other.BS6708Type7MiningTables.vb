' Fills a shared Hashtable with two new sub-tables under fixed names and loads data for two keys,
' "1/1/1" and "1/2/3". For each key, it stores an ordered list of eight numbers in the first
' sub-table. It then makes eight AddIt calls and eight AddVdOther calls, each passed both table
' names, the key and index1. Within a key, values are added strictly in sequence, so the nth value
' of each run corresponds by position to the nth entry listed under that key.
Partial Module load_cables_other
    Friend Function load_tablesBS6708TYPE7MININGCABLE(ByVal TABLES As Collections.Hashtable)
        Dim TABLENAME1 = "BS6708_TYPE7_MINING_A"
        Dim TABLENAME2 = "BS6708_TYPE7_MINING_B"

        ' Hashtable.Add throws ArgumentException when a name already exists, so TABLES must not
        ' already hold these names and this function cannot be run twice on the same collection.
        TABLES.Add(TABLENAME1, New Collections.Hashtable)
        TABLES.Add(TABLENAME2, New Collections.Hashtable)

        Dim index1 = 0

        Dim key = "1/1/1"

        ' TABLES(TABLENAME1) returns Object, so add and item are bound late at runtime, which only
        ' compiles with Option Strict Off.
        TABLES(TABLENAME1).add(key, New ArrayList)

        TABLES(TABLENAME1).item(key).add(16)

        ' At 16.001, this entry sits just above the previous 16, and 50.001 later does the same
        ' after 50, keeping the list ascending with eight entries.
        TABLES(TABLENAME1).item(key).add(16.001)

        TABLES(TABLENAME1).item(key).add(18)

        TABLES(TABLENAME1).item(key).add(25)

        TABLES(TABLENAME1).item(key).add(35)

        TABLES(TABLENAME1).item(key).add(50)

        TABLES(TABLENAME1).item(key).add(50.001)

        TABLES(TABLENAME1).item(key).add(70)

        ' "in_cpc" is one key in the first sub-table and is added only for "1/1/1". It repeats 16
        ' and 50 where that key's list has 16.001 and 50.001, so both lists have eight entries.
        TABLES(TABLENAME1).add("in_cpc", New arraylist)

        TABLES(TABLENAME1).item("in_cpc").add(16)
        TABLES(TABLENAME1).item("in_cpc").add(16)
        TABLES(TABLENAME1).item("in_cpc").add(18)
        TABLES(TABLENAME1).item("in_cpc").add(25)
        TABLES(TABLENAME1).item("in_cpc").add(35)
        TABLES(TABLENAME1).item("in_cpc").add(50)
        TABLES(TABLENAME1).item("in_cpc").add(50)
        TABLES(TABLENAME1).item("in_cpc").add(70)

        ' Before each run of calls, index1 is reset to 0 so every run starts from the same value.
        index1 = 0
        AddIt(TABLES, TABLENAME1, TABLENAME2, key, index1, 85)
        AddIt(TABLES, TABLENAME1, TABLENAME2, key, index1, 110)
        AddIt(TABLES, TABLENAME1, TABLENAME2, key, index1, 135)
        AddIt(TABLES, TABLENAME1, TABLENAME2, key, index1, 170)
        AddIt(TABLES, TABLENAME1, TABLENAME2, key, index1, 205)
        AddIt(TABLES, TABLENAME1, TABLENAME2, key, index1, 250)
        AddIt(TABLES, TABLENAME1, TABLENAME2, key, index1, 295)
        AddIt(TABLES, TABLENAME1, TABLENAME2, key, index1, 320)


        index1 = 0

        ' Here the last two arguments are 0 and 2, while the runs for "1/2/3" pass 0 and 1.
        AddVdOther(TABLES, TABLENAME1, TABLENAME2, key, index1, 0.66, 0, 2)
        AddVdOther(TABLES, TABLENAME1, TABLENAME2, key, index1, 0.56, 0, 2)
        AddVdOther(TABLES, TABLENAME1, TABLENAME2, key, index1, 0.54, 0, 2)
        AddVdOther(TABLES, TABLENAME1, TABLENAME2, key, index1, 0.44, 0, 2)
        AddVdOther(TABLES, TABLENAME1, TABLENAME2, key, index1, 0.3, 0, 2)
        AddVdOther(TABLES, TABLENAME1, TABLENAME2, key, index1, 0.26, 0, 2)
        AddVdOther(TABLES, TABLENAME1, TABLENAME2, key, index1, 0.24, 0, 2)
        AddVdOther(TABLES, TABLENAME1, TABLENAME2, key, index1, 0.176, 0, 2)

        key = "1/2/3"

        ' This key's list has eight strictly ascending entries from 16 to 150, with no
        ' near-duplicate values.
        TABLES(TABLENAME1).add(key, New ArrayList)

        TABLES(TABLENAME1).item(key).add(16)

        TABLES(TABLENAME1).item(key).add(25)

        TABLES(TABLENAME1).item(key).add(35)

        TABLES(TABLENAME1).item(key).add(50)

        TABLES(TABLENAME1).item(key).add(70)

        TABLES(TABLENAME1).item(key).add(95)

        TABLES(TABLENAME1).item(key).add(120)

        TABLES(TABLENAME1).item(key).add(150)

        index1 = 0
        AddIt(TABLES, TABLENAME1, TABLENAME2, key, index1, 85)
        AddIt(TABLES, TABLENAME1, TABLENAME2, key, index1, 110)
        AddIt(TABLES, TABLENAME1, TABLENAME2, key, index1, 135)
        AddIt(TABLES, TABLENAME1, TABLENAME2, key, index1, 170)
        AddIt(TABLES, TABLENAME1, TABLENAME2, key, index1, 205)
        AddIt(TABLES, TABLENAME1, TABLENAME2, key, index1, 250)
        AddIt(TABLES, TABLENAME1, TABLENAME2, key, index1, 295)
        AddIt(TABLES, TABLENAME1, TABLENAME2, key, index1, 320)

        index1 = 0
        AddVdOther(TABLES, TABLENAME1, TABLENAME2, key, index1, 2.62, 0, 1)
        AddVdOther(TABLES, TABLENAME1, TABLENAME2, key, index1, 1.68, 0, 1)
        AddVdOther(TABLES, TABLENAME1, TABLENAME2, key, index1, 1.2, 0, 1)
        AddVdOther(TABLES, TABLENAME1, TABLENAME2, key, index1, 0.84, 0, 1)
        AddVdOther(TABLES, TABLENAME1, TABLENAME2, key, index1, 0.61, 0, 1)
        AddVdOther(TABLES, TABLENAME1, TABLENAME2, key, index1, 0.47, 0, 1)
        AddVdOther(TABLES, TABLENAME1, TABLENAME2, key, index1, 0.38, 0, 1)
        AddVdOther(TABLES, TABLENAME1, TABLENAME2, key, index1, 0.32, 0, 1)

        ' The function has no As clause, so it returns 0 as Object.
        Return 0
    End Function
End Module
