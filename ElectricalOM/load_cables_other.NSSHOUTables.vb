' Builds two nested Hashtables named "NSSHOU_A" and "NSSHOU_B" inside a caller-supplied Hashtable
' and fills them for four string keys. Each section stores a 13-entry ArrayList under its key in
' the first table. It then makes one run of 13 load_data_tables17.AddIt calls and one run of 13
' load_data_tables17.AddVdOther calls, passing both table names, the key, the counter i and one
' number per call. Each section sets s before touching the tables, so the order (list first, then
' the AddIt run, then the AddVdOther run) keeps every call tied to the key just added. The only
' other key is "in_cpc", added once in the "1/1/1" section.
Partial Module load_cables_other
    ''' <summary>
    ''' Both table names are added with Hashtable.Add, so a TABLES that already holds either name
    ''' makes the call throw ArgumentException; load once per TABLES. No return type is declared, so
    ''' the result is Object and is always 0. Calls such as TABLES(T_A).add rely on late binding,
    ''' because the Hashtable's values are typed Object.
    ''' </summary>
    Friend Function load_tablesNSSHOU(ByVal TABLES As Hashtable)
        Dim T_A As String = "NSSHOU_A"
        Dim T_B As String = "NSSHOU_B"

        ' The inner tables start empty and must exist before the keyed adds below, which reach
        ' them only through TABLES(T_A) and TABLES(T_B).
        TABLES.Add(T_A, New Hashtable)
        TABLES.Add(T_B, New Hashtable)
        '*****************************************************************
        '1
        Dim s As String = "1/1/1"

        ' Every key's list holds 13 ascending values, the same count as the calls in each run
        ' below. For "1/1/1", entries 6 and 7 are 51 and 54, and entry 12 is 213.
        TABLES(T_A).add(s, New ArrayList)
        TABLES(T_A).item(s).add(7.5)
        TABLES(T_A).item(s).add(12)
        TABLES(T_A).item(s).add(18)
        TABLES(T_A).item(s).add(30)
        TABLES(T_A).item(s).add(48)
        TABLES(T_A).item(s).add(51)
        TABLES(T_A).item(s).add(54)
        TABLES(T_A).item(s).add(75)
        TABLES(T_A).item(s).add(105)
        TABLES(T_A).item(s).add(150)
        TABLES(T_A).item(s).add(210)
        TABLES(T_A).item(s).add(213)
        TABLES(T_A).item(s).add(285)

        ' "in_cpc" is one fixed key in T_A, not tied to s. It is added only here. It repeats the
        ' "1/1/1" list except that entries 6 and 7 become 48 and entry 12 becomes 210. Its
        ' repeated values therefore sit exactly where the AddVdOther numbers below repeat: 1.483
        ' at entries 5 to 7 and 0.345 at entries 11 and 12.
        TABLES(T_A).add("in_cpc", New ArrayList)
        TABLES(T_A).item("in_cpc").add(7.5)
        TABLES(T_A).item("in_cpc").add(12)
        TABLES(T_A).item("in_cpc").add(18)
        TABLES(T_A).item("in_cpc").add(30)
        TABLES(T_A).item("in_cpc").add(48)
        TABLES(T_A).item("in_cpc").add(48)
        TABLES(T_A).item("in_cpc").add(48)
        TABLES(T_A).item("in_cpc").add(75)
        TABLES(T_A).item("in_cpc").add(105)
        TABLES(T_A).item("in_cpc").add(150)
        TABLES(T_A).item("in_cpc").add(210)
        TABLES(T_A).item("in_cpc").add(210)
        TABLES(T_A).item("in_cpc").add(285)

        ' i is declared once and set back to 0 before every run, so each run starts from 0
        ' whatever value the run before left in i.
        Dim i As Integer = 0
        ' The calls in a run differ only in their last number; for "1/1/1" it rises from 30 to
        ' 461.
        load_data_tables17.AddIt(TABLES, T_A, T_B, s, i, 30)
        load_data_tables17.AddIt(TABLES, T_A, T_B, s, i, 41)
        load_data_tables17.AddIt(TABLES, T_A, T_B, s, i, 53)
        load_data_tables17.AddIt(TABLES, T_A, T_B, s, i, 74)
        load_data_tables17.AddIt(TABLES, T_A, T_B, s, i, 99)
        load_data_tables17.AddIt(TABLES, T_A, T_B, s, i, 131)
        load_data_tables17.AddIt(TABLES, T_A, T_B, s, i, 162)
        load_data_tables17.AddIt(TABLES, T_A, T_B, s, i, 202)
        load_data_tables17.AddIt(TABLES, T_A, T_B, s, i, 250)
        load_data_tables17.AddIt(TABLES, T_A, T_B, s, i, 301)
        load_data_tables17.AddIt(TABLES, T_A, T_B, s, i, 352)
        load_data_tables17.AddIt(TABLES, T_A, T_B, s, i, 404)
        load_data_tables17.AddIt(TABLES, T_A, T_B, s, i, 461)

        i = 0
        ' Every AddVdOther call passes 0 as its second-to-last argument. The last argument is 2 /
        ' 3 for the keys ending "/1/1" and Math.Sqrt(3) for those ending "/2/3". In VB, 2 / 3 is
        ' Double division and gives about 0.6667, not the integer 0.
        load_data_tables17.AddVdOther(TABLES, T_A, T_B, s, i, 9.666, 0, 2 / 3)
        load_data_tables17.AddVdOther(TABLES, T_A, T_B, s, i, 6.009, 0, 2 / 3)
        load_data_tables17.AddVdOther(TABLES, T_A, T_B, s, i, 3.976, 0, 2 / 3)
        load_data_tables17.AddVdOther(TABLES, T_A, T_B, s, i, 2.353, 0, 2 / 3)
        load_data_tables17.AddVdOther(TABLES, T_A, T_B, s, i, 1.483, 0, 2 / 3)
        load_data_tables17.AddVdOther(TABLES, T_A, T_B, s, i, 1.483, 0, 2 / 3)
        load_data_tables17.AddVdOther(TABLES, T_A, T_B, s, i, 1.483, 0, 2 / 3)
        load_data_tables17.AddVdOther(TABLES, T_A, T_B, s, i, 0.938, 0, 2 / 3)
        load_data_tables17.AddVdOther(TABLES, T_A, T_B, s, i, 0.676, 0, 2 / 3)
        load_data_tables17.AddVdOther(TABLES, T_A, T_B, s, i, 0.5, 0, 2 / 3)
        load_data_tables17.AddVdOther(TABLES, T_A, T_B, s, i, 0.345, 0, 2 / 3)
        load_data_tables17.AddVdOther(TABLES, T_A, T_B, s, i, 0.345, 0, 2 / 3)
        load_data_tables17.AddVdOther(TABLES, T_A, T_B, s, i, 0.249, 0, 2 / 3)

        '*****************************************************************
        '2 & 3
        s = "1/2/3"
        ' This list runs from 2.5 to 185, and this key gets no "in_cpc"-style companion list.
        TABLES(T_A).add(s, New ArrayList)
        TABLES(T_A).item(s).add(2.5)
        TABLES(T_A).item(s).add(4)
        TABLES(T_A).item(s).add(6)
        TABLES(T_A).item(s).add(10)
        TABLES(T_A).item(s).add(16)
        TABLES(T_A).item(s).add(25)
        TABLES(T_A).item(s).add(35)
        TABLES(T_A).item(s).add(50)
        TABLES(T_A).item(s).add(70)
        TABLES(T_A).item(s).add(95)
        TABLES(T_A).item(s).add(120)
        TABLES(T_A).item(s).add(150)
        TABLES(T_A).item(s).add(185)

        i = 0
        load_data_tables17.AddIt(TABLES, T_A, T_B, s, i, 30)
        load_data_tables17.AddIt(TABLES, T_A, T_B, s, i, 41)
        load_data_tables17.AddIt(TABLES, T_A, T_B, s, i, 53)
        load_data_tables17.AddIt(TABLES, T_A, T_B, s, i, 74)
        load_data_tables17.AddIt(TABLES, T_A, T_B, s, i, 99)
        load_data_tables17.AddIt(TABLES, T_A, T_B, s, i, 131)
        load_data_tables17.AddIt(TABLES, T_A, T_B, s, i, 162)
        load_data_tables17.AddIt(TABLES, T_A, T_B, s, i, 202)
        load_data_tables17.AddIt(TABLES, T_A, T_B, s, i, 250)
        load_data_tables17.AddIt(TABLES, T_A, T_B, s, i, 301)
        load_data_tables17.AddIt(TABLES, T_A, T_B, s, i, 352)
        load_data_tables17.AddIt(TABLES, T_A, T_B, s, i, 404)
        load_data_tables17.AddIt(TABLES, T_A, T_B, s, i, 461)

        i = 0
        ' Unlike the "1/1/1" run, these numbers fall strictly from 9.666 to 0.128 with no repeats.
        ' Math.Sqrt(3) is about 1.732, which is about 2.6 times the factor used for the "/1/1"
        ' keys (1.732 / 0.6667 ≈ 2.598).
        load_data_tables17.AddVdOther(TABLES, T_A, T_B, s, i, 9.666, 0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, T_A, T_B, s, i, 6.009, 0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, T_A, T_B, s, i, 3.976, 0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, T_A, T_B, s, i, 2.353, 0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, T_A, T_B, s, i, 1.483, 0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, T_A, T_B, s, i, 0.938, 0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, T_A, T_B, s, i, 0.676, 0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, T_A, T_B, s, i, 0.5, 0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, T_A, T_B, s, i, 0.345, 0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, T_A, T_B, s, i, 0.249, 0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, T_A, T_B, s, i, 0.197, 0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, T_A, T_B, s, i, 0.161, 0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, T_A, T_B, s, i, 0.128, 0, Math.Sqrt(3))

        '*****************************************************************
        '4 & 5
        s = "12/1/1"

        ' This list matches the "1/1/1" list entry for entry.
        TABLES(T_A).add(s, New ArrayList)
        TABLES(T_A).item(s).add(7.5)
        TABLES(T_A).item(s).add(12)
        TABLES(T_A).item(s).add(18)
        TABLES(T_A).item(s).add(30)
        TABLES(T_A).item(s).add(48)
        TABLES(T_A).item(s).add(51)
        TABLES(T_A).item(s).add(54)
        TABLES(T_A).item(s).add(75)
        TABLES(T_A).item(s).add(105)
        TABLES(T_A).item(s).add(150)
        TABLES(T_A).item(s).add(210)
        TABLES(T_A).item(s).add(213)
        TABLES(T_A).item(s).add(285)

        ' Each AddIt number for the "12/..." keys is slightly larger than the one at the same
        ' position for the "1/..." keys, for example 32 against 30 first and 484 against 461 last.
        i = 0
        load_data_tables17.AddIt(TABLES, T_A, T_B, s, i, 32)
        load_data_tables17.AddIt(TABLES, T_A, T_B, s, i, 43)
        load_data_tables17.AddIt(TABLES, T_A, T_B, s, i, 56)
        load_data_tables17.AddIt(TABLES, T_A, T_B, s, i, 78)
        load_data_tables17.AddIt(TABLES, T_A, T_B, s, i, 104)
        load_data_tables17.AddIt(TABLES, T_A, T_B, s, i, 138)
        load_data_tables17.AddIt(TABLES, T_A, T_B, s, i, 170)
        load_data_tables17.AddIt(TABLES, T_A, T_B, s, i, 212)
        load_data_tables17.AddIt(TABLES, T_A, T_B, s, i, 263)
        load_data_tables17.AddIt(TABLES, T_A, T_B, s, i, 316)
        load_data_tables17.AddIt(TABLES, T_A, T_B, s, i, 370)
        load_data_tables17.AddIt(TABLES, T_A, T_B, s, i, 424)
        load_data_tables17.AddIt(TABLES, T_A, T_B, s, i, 484)

        ' These are the same 13 numbers and the same 2 / 3 factor as the "1/1/1" run, so that
        ' section and this one differ only in the key and the AddIt numbers.
        i = 0
        load_data_tables17.AddVdOther(TABLES, T_A, T_B, s, i, 9.666, 0, 2 / 3)
        load_data_tables17.AddVdOther(TABLES, T_A, T_B, s, i, 6.009, 0, 2 / 3)
        load_data_tables17.AddVdOther(TABLES, T_A, T_B, s, i, 3.976, 0, 2 / 3)
        load_data_tables17.AddVdOther(TABLES, T_A, T_B, s, i, 2.353, 0, 2 / 3)
        load_data_tables17.AddVdOther(TABLES, T_A, T_B, s, i, 1.483, 0, 2 / 3)
        load_data_tables17.AddVdOther(TABLES, T_A, T_B, s, i, 1.483, 0, 2 / 3)
        load_data_tables17.AddVdOther(TABLES, T_A, T_B, s, i, 1.483, 0, 2 / 3)
        load_data_tables17.AddVdOther(TABLES, T_A, T_B, s, i, 0.938, 0, 2 / 3)
        load_data_tables17.AddVdOther(TABLES, T_A, T_B, s, i, 0.676, 0, 2 / 3)
        load_data_tables17.AddVdOther(TABLES, T_A, T_B, s, i, 0.5, 0, 2 / 3)
        load_data_tables17.AddVdOther(TABLES, T_A, T_B, s, i, 0.345, 0, 2 / 3)
        load_data_tables17.AddVdOther(TABLES, T_A, T_B, s, i, 0.345, 0, 2 / 3)
        load_data_tables17.AddVdOther(TABLES, T_A, T_B, s, i, 0.249, 0, 2 / 3)

        '*****************************************************************
        '6 & 7
        s = "12/2/3"
        ' This section repeats the "1/2/3" list and AddVdOther run, and uses the "12/1/1" AddIt
        ' numbers.
        TABLES(T_A).add(s, New ArrayList)
        TABLES(T_A).item(s).add(2.5)
        TABLES(T_A).item(s).add(4)
        TABLES(T_A).item(s).add(6)
        TABLES(T_A).item(s).add(10)
        TABLES(T_A).item(s).add(16)
        TABLES(T_A).item(s).add(25)
        TABLES(T_A).item(s).add(35)
        TABLES(T_A).item(s).add(50)
        TABLES(T_A).item(s).add(70)
        TABLES(T_A).item(s).add(95)
        TABLES(T_A).item(s).add(120)
        TABLES(T_A).item(s).add(150)
        TABLES(T_A).item(s).add(185)

        i = 0
        load_data_tables17.AddIt(TABLES, T_A, T_B, s, i, 32)
        load_data_tables17.AddIt(TABLES, T_A, T_B, s, i, 43)
        load_data_tables17.AddIt(TABLES, T_A, T_B, s, i, 56)
        load_data_tables17.AddIt(TABLES, T_A, T_B, s, i, 78)
        load_data_tables17.AddIt(TABLES, T_A, T_B, s, i, 104)
        load_data_tables17.AddIt(TABLES, T_A, T_B, s, i, 138)
        load_data_tables17.AddIt(TABLES, T_A, T_B, s, i, 170)
        load_data_tables17.AddIt(TABLES, T_A, T_B, s, i, 212)
        load_data_tables17.AddIt(TABLES, T_A, T_B, s, i, 263)
        load_data_tables17.AddIt(TABLES, T_A, T_B, s, i, 316)
        load_data_tables17.AddIt(TABLES, T_A, T_B, s, i, 370)
        load_data_tables17.AddIt(TABLES, T_A, T_B, s, i, 424)
        load_data_tables17.AddIt(TABLES, T_A, T_B, s, i, 484)

        i = 0
        load_data_tables17.AddVdOther(TABLES, T_A, T_B, s, i, 9.666, 0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, T_A, T_B, s, i, 6.009, 0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, T_A, T_B, s, i, 3.976, 0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, T_A, T_B, s, i, 2.353, 0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, T_A, T_B, s, i, 1.483, 0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, T_A, T_B, s, i, 0.938, 0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, T_A, T_B, s, i, 0.676, 0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, T_A, T_B, s, i, 0.5, 0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, T_A, T_B, s, i, 0.345, 0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, T_A, T_B, s, i, 0.249, 0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, T_A, T_B, s, i, 0.197, 0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, T_A, T_B, s, i, 0.161, 0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, T_A, T_B, s, i, 0.128, 0, Math.Sqrt(3))


        ' The result is a constant, so callers learn nothing from it about which entries were
        ' added.
        Return 0
    End Function
End Module
