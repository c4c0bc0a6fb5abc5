' Fills a shared Hashtable with two named sub-tables and loads fifteen-entry numeric series into
' them. Sub-table A maps each key ("1/1/1", "in_cpc", "1/2/3") to an ArrayList of numbers. For
' each of the two ID keys, the helpers AddIt and AddVdOther then receive fifteen values along with
' both table names, the current ID and a row counter that is reset to zero before each run. Order
' matters: each ID's list is built before the helper calls that name it, and ID is reassigned
' between the two blocks so the later calls target "1/2/3".
Partial Module load_cables_other
    ''' <summary>
    ''' TABLES must not already hold either table name, because Hashtable.Add throws
    ''' ArgumentException on an existing key, so a second call with the same TABLES fails at the
    ''' first Add. Returns 0 boxed as Object whenever it completes.
    ''' </summary>
    Friend Function load_tablesPROTOMONT_NSSHOEU(TABLES As Hashtable) As Object
        Dim Table_ID_A As String = "PROTOMONT_NSSHOEU_A"
        Dim Table_ID_B As String = "PROTOMONT_NSSHOEU_B"
        ' The inner tables are reached late-bound, since TABLES(...) yields Object, so the .add
        ' and .item calls below resolve at run time and a misspelt member only fails when that
        ' line runs.
        TABLES.Add(Table_ID_A, New Hashtable)
        TABLES.Add(Table_ID_B, New Hashtable)
        ' Passed to every helper call and set back to 0 before each series, so each series starts
        ' from the first position.
        Dim row As Integer = 0

        ' Hashtable string keys are case-sensitive by default. This value is reused by the helper
        ' calls below until ID is reassigned.
        Dim ID As String = "1/1/1"
        TABLES(Table_ID_A).add(ID, New ArrayList)
        TABLES(Table_ID_A).item(ID).add(4.5)
        TABLES(Table_ID_A).item(ID).add(7.5)
        TABLES(Table_ID_A).item(ID).add(12)
        TABLES(Table_ID_A).item(ID).add(18)
        TABLES(Table_ID_A).item(ID).add(30)
        TABLES(Table_ID_A).item(ID).add(48)
        TABLES(Table_ID_A).item(ID).add(51)
        TABLES(Table_ID_A).item(ID).add(54)
        TABLES(Table_ID_A).item(ID).add(75)
        TABLES(Table_ID_A).item(ID).add(105)
        TABLES(Table_ID_A).item(ID).add(150)
        TABLES(Table_ID_A).item(ID).add(210)
        TABLES(Table_ID_A).item(ID).add(213)
        TABLES(Table_ID_A).item(ID).add(285)
        TABLES(Table_ID_A).item(ID).add(360)

        ' Keyed by a fixed name rather than by ID, so it is stored once, beside "1/1/1". Its
        ' fifteen entries line up by position with that list: it repeats 48 where "1/1/1" has 48,
        ' 51 and 54, and repeats 210 where "1/1/1" has 210 and 213.
        TABLES(Table_ID_A).add("in_cpc", New ArrayList)
        TABLES(Table_ID_A).item("in_cpc").add(4.5)
        TABLES(Table_ID_A).item("in_cpc").add(7.5)
        TABLES(Table_ID_A).item("in_cpc").add(12)
        TABLES(Table_ID_A).item("in_cpc").add(18)
        TABLES(Table_ID_A).item("in_cpc").add(30)
        TABLES(Table_ID_A).item("in_cpc").add(48)
        TABLES(Table_ID_A).item("in_cpc").add(48)
        TABLES(Table_ID_A).item("in_cpc").add(48)
        TABLES(Table_ID_A).item("in_cpc").add(75)
        TABLES(Table_ID_A).item("in_cpc").add(105)
        TABLES(Table_ID_A).item("in_cpc").add(150)
        TABLES(Table_ID_A).item("in_cpc").add(210)
        TABLES(Table_ID_A).item("in_cpc").add(210)
        TABLES(Table_ID_A).item("in_cpc").add(285)
        TABLES(Table_ID_A).item("in_cpc").add(360)

        row = 0
        ' Fifteen calls, one per entry of the "1/1/1" list, with the last argument rising from 23
        ' to 540. The identical series is used again for "1/2/3".
        AddIt(TABLES, Table_ID_A, Table_ID_B, ID, row, 23)
        AddIt(TABLES, Table_ID_A, Table_ID_B, ID, row, 30)
        AddIt(TABLES, Table_ID_A, Table_ID_B, ID, row, 41)
        AddIt(TABLES, Table_ID_A, Table_ID_B, ID, row, 53)
        AddIt(TABLES, Table_ID_A, Table_ID_B, ID, row, 74)
        AddIt(TABLES, Table_ID_A, Table_ID_B, ID, row, 99)
        AddIt(TABLES, Table_ID_A, Table_ID_B, ID, row, 131)
        AddIt(TABLES, Table_ID_A, Table_ID_B, ID, row, 162)
        AddIt(TABLES, Table_ID_A, Table_ID_B, ID, row, 202)
        AddIt(TABLES, Table_ID_A, Table_ID_B, ID, row, 250)
        AddIt(TABLES, Table_ID_A, Table_ID_B, ID, row, 301)
        AddIt(TABLES, Table_ID_A, Table_ID_B, ID, row, 352)
        AddIt(TABLES, Table_ID_A, Table_ID_B, ID, row, 404)
        AddIt(TABLES, Table_ID_A, Table_ID_B, ID, row, 461)
        AddIt(TABLES, Table_ID_A, Table_ID_B, ID, row, 540)

        row = 0
        ' 2 / 3 uses VB's floating-point division, so each call gets about 0.6667 rather than 0.
        ' The first argument falls from 17.517 to 0.197. It repeats 1.483 at positions six to
        ' eight and 0.345 at positions eleven and twelve, matching the repeated positions in the
        ' "in_cpc" list.
        AddVdOther(TABLES, Table_ID_A, Table_ID_B, ID, row, 17.517, 0, 2 / 3)
        AddVdOther(TABLES, Table_ID_A, Table_ID_B, ID, row, 9.666, 0, 2 / 3)
        AddVdOther(TABLES, Table_ID_A, Table_ID_B, ID, row, 6.009, 0, 2 / 3)
        AddVdOther(TABLES, Table_ID_A, Table_ID_B, ID, row, 3.976, 0, 2 / 3)
        AddVdOther(TABLES, Table_ID_A, Table_ID_B, ID, row, 2.353, 0, 2 / 3)
        AddVdOther(TABLES, Table_ID_A, Table_ID_B, ID, row, 1.483, 0, 2 / 3)
        AddVdOther(TABLES, Table_ID_A, Table_ID_B, ID, row, 1.483, 0, 2 / 3)
        AddVdOther(TABLES, Table_ID_A, Table_ID_B, ID, row, 1.483, 0, 2 / 3)
        AddVdOther(TABLES, Table_ID_A, Table_ID_B, ID, row, 0.938, 0, 2 / 3)
        AddVdOther(TABLES, Table_ID_A, Table_ID_B, ID, row, 0.676, 0, 2 / 3)
        AddVdOther(TABLES, Table_ID_A, Table_ID_B, ID, row, 0.5, 0, 2 / 3)
        AddVdOther(TABLES, Table_ID_A, Table_ID_B, ID, row, 0.345, 0, 2 / 3)
        AddVdOther(TABLES, Table_ID_A, Table_ID_B, ID, row, 0.345, 0, 2 / 3)
        AddVdOther(TABLES, Table_ID_A, Table_ID_B, ID, row, 0.249, 0, 2 / 3)
        AddVdOther(TABLES, Table_ID_A, Table_ID_B, ID, row, 0.197, 0, 2 / 3)

        ' ID must change before the next block, or the Add just below would try to insert "1/1/1"
        ' again and throw.
        ID = "1/2/3"
        TABLES(Table_ID_A).add(ID, New ArrayList)
        TABLES(Table_ID_A).item(ID).add(1.5)
        TABLES(Table_ID_A).item(ID).add(2.5)
        TABLES(Table_ID_A).item(ID).add(4)
        TABLES(Table_ID_A).item(ID).add(6)
        TABLES(Table_ID_A).item(ID).add(10)
        TABLES(Table_ID_A).item(ID).add(16)
        TABLES(Table_ID_A).item(ID).add(25)
        TABLES(Table_ID_A).item(ID).add(35)
        TABLES(Table_ID_A).item(ID).add(50)
        TABLES(Table_ID_A).item(ID).add(70)
        TABLES(Table_ID_A).item(ID).add(95)
        TABLES(Table_ID_A).item(ID).add(120)
        TABLES(Table_ID_A).item(ID).add(150)
        TABLES(Table_ID_A).item(ID).add(185)
        TABLES(Table_ID_A).item(ID).add(240)
        row = 0
        AddIt(TABLES, Table_ID_A, Table_ID_B, ID, row, 23)
        AddIt(TABLES, Table_ID_A, Table_ID_B, ID, row, 30)
        AddIt(TABLES, Table_ID_A, Table_ID_B, ID, row, 41)
        AddIt(TABLES, Table_ID_A, Table_ID_B, ID, row, 53)
        AddIt(TABLES, Table_ID_A, Table_ID_B, ID, row, 74)
        AddIt(TABLES, Table_ID_A, Table_ID_B, ID, row, 99)
        AddIt(TABLES, Table_ID_A, Table_ID_B, ID, row, 131)
        AddIt(TABLES, Table_ID_A, Table_ID_B, ID, row, 162)
        AddIt(TABLES, Table_ID_A, Table_ID_B, ID, row, 202)
        AddIt(TABLES, Table_ID_A, Table_ID_B, ID, row, 250)
        AddIt(TABLES, Table_ID_A, Table_ID_B, ID, row, 301)
        AddIt(TABLES, Table_ID_A, Table_ID_B, ID, row, 352)
        AddIt(TABLES, Table_ID_A, Table_ID_B, ID, row, 404)
        AddIt(TABLES, Table_ID_A, Table_ID_B, ID, row, 461)
        AddIt(TABLES, Table_ID_A, Table_ID_B, ID, row, 540)

        row = 0
        ' Same helper, but the last argument is Math.Sqrt(3), about 1.732. The first argument runs
        ' through fifteen distinct values, from 17.517 down to 0.099, one per entry of the "1/2/3"
        ' list.
        AddVdOther(TABLES, Table_ID_A, Table_ID_B, ID, row, 17.517, 0, Math.Sqrt(3))
        AddVdOther(TABLES, Table_ID_A, Table_ID_B, ID, row, 9.666, 0, Math.Sqrt(3))
        AddVdOther(TABLES, Table_ID_A, Table_ID_B, ID, row, 6.009, 0, Math.Sqrt(3))
        AddVdOther(TABLES, Table_ID_A, Table_ID_B, ID, row, 3.976, 0, Math.Sqrt(3))
        AddVdOther(TABLES, Table_ID_A, Table_ID_B, ID, row, 2.353, 0, Math.Sqrt(3))
        AddVdOther(TABLES, Table_ID_A, Table_ID_B, ID, row, 1.483, 0, Math.Sqrt(3))
        AddVdOther(TABLES, Table_ID_A, Table_ID_B, ID, row, 0.938, 0, Math.Sqrt(3))
        AddVdOther(TABLES, Table_ID_A, Table_ID_B, ID, row, 0.676, 0, Math.Sqrt(3))
        AddVdOther(TABLES, Table_ID_A, Table_ID_B, ID, row, 0.5, 0, Math.Sqrt(3))
        AddVdOther(TABLES, Table_ID_A, Table_ID_B, ID, row, 0.345, 0, Math.Sqrt(3))
        AddVdOther(TABLES, Table_ID_A, Table_ID_B, ID, row, 0.249, 0, Math.Sqrt(3))
        AddVdOther(TABLES, Table_ID_A, Table_ID_B, ID, row, 0.197, 0, Math.Sqrt(3))
        AddVdOther(TABLES, Table_ID_A, Table_ID_B, ID, row, 0.161, 0, Math.Sqrt(3))
        AddVdOther(TABLES, Table_ID_A, Table_ID_B, ID, row, 0.128, 0, Math.Sqrt(3))
        AddVdOther(TABLES, Table_ID_A, Table_ID_B, ID, row, 0.099, 0, Math.Sqrt(3))

        ' All results live in TABLES, so callers get nothing from the return value beyond 0.
        Return 0
    End Function

End Module
