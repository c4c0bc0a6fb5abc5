' Fills a shared Hashtable with two named sub-tables and loads four fixed data sets into them,
' keyed by strings such as "1/1/1" and "24/2/3". For each key the function first stores an
' ascending list of sixteen values in the first sub-table. It then makes sixteen AddIt calls and
' sixteen AddVdOther calls whose values line up by position with that list. Both helpers receive
' the outer table, both sub-table names, the key and a running index, so the list for a key is
' always stored before its helper calls run.
Partial Module load_cables_other

    ''' <summary>
    ''' Returns 0 in every case, typed Object because there is no As clause. Hashtable.Add throws
    ''' ArgumentException on an existing key, so the first Add fails if this is called twice on the
    ''' same TABLES, or if another loader already used the names NFC32S_A or NFC32S_B. TABLES must
    ''' not be Nothing.
    ''' </summary>
    Friend Function load_tablesNFC32_Single(TABLES As Hashtable)
        Dim tableA As String = "NFC32S_A"
        Dim tableB As String = "NFC32S_B"
        ' Each sub-table is its own Hashtable stored as a value of TABLES. The second one gets no
        ' entries from this function directly; it is only handed on to every helper call below.
        TABLES.Add(tableA, New Hashtable)
        TABLES.Add(tableB, New Hashtable)
        ' index is shared by all eight helper series. It is set back to 0 before each one, so
        ' every series starts from the same value whatever the helpers do with it.
        Dim index As Integer
        Dim key1 = "1/1/1"
        ' Hashtable items are typed Object, so .add and .item here resolve by late binding at run
        ' time. A misspelt member name is only caught when the line runs, not at compile time.
        TABLES(tableA).add(key1, New ArrayList)
        ' The sixteen values run from 16 to 1000 in ascending order and are the same for all four
        ' keys. The nth call in each helper series below sits against the nth value here, so a
        ' value added or removed here must be matched at the same position in both series.
        TABLES(tableA).item(key1).add(16)
        TABLES(tableA).item(key1).add(25)
        TABLES(tableA).item(key1).add(35)
        TABLES(tableA).item(key1).add(50)
        TABLES(tableA).item(key1).add(70)
        TABLES(tableA).item(key1).add(95)
        TABLES(tableA).item(key1).add(120)
        TABLES(tableA).item(key1).add(150)
        TABLES(tableA).item(key1).add(185)
        TABLES(tableA).item(key1).add(240)
        TABLES(tableA).item(key1).add(300)
        TABLES(tableA).item(key1).add(400)
        TABLES(tableA).item(key1).add(500)
        TABLES(tableA).item(key1).add(630)
        TABLES(tableA).item(key1).add(800)
        TABLES(tableA).item(key1).add(1000)
        ' Reset before the AddIt series so it starts from 0 for this key.
        index = 0
        ' Sixteen AddIt calls, one per list entry above, with values rising from 83 to 1157. The
        ' other key starting with 1 uses exactly the same numbers.
        AddIt(TABLES, tableA, tableB, key1, index, 83)
        AddIt(TABLES, tableA, tableB, key1, index, 106)
        AddIt(TABLES, tableA, tableB, key1, index, 130)
        AddIt(TABLES, tableA, tableB, key1, index, 161)
        AddIt(TABLES, tableA, tableB, key1, index, 204)
        AddIt(TABLES, tableA, tableB, key1, index, 252)
        AddIt(TABLES, tableA, tableB, key1, index, 295)
        AddIt(TABLES, tableA, tableB, key1, index, 339)
        AddIt(TABLES, tableA, tableB, key1, index, 395)
        AddIt(TABLES, tableA, tableB, key1, index, 472)
        AddIt(TABLES, tableA, tableB, key1, index, 547)
        AddIt(TABLES, tableA, tableB, key1, index, 643)
        AddIt(TABLES, tableA, tableB, key1, index, 754)
        AddIt(TABLES, tableA, tableB, key1, index, 882)
        AddIt(TABLES, tableA, tableB, key1, index, 1019)
        AddIt(TABLES, tableA, tableB, key1, index, 1157)
        ' Reset again, because the AddIt series above has just used the same variable.
        index = 0
        ' AddVdOther values fall as the list values rise, from 2.48 against 16 down to 0.04
        ' against 1000. The fifth argument is 0 in every call in this function, and the last is 2
        ' for the keys ending in /1/1.
        AddVdOther(TABLES, tableA, tableB, key1, index, 2.48, 0, 2)
        AddVdOther(TABLES, tableA, tableB, key1, index, 1.551, 0, 2)
        AddVdOther(TABLES, tableA, tableB, key1, index, 1.113, 0, 2)
        AddVdOther(TABLES, tableA, tableB, key1, index, 0.822, 0, 2)
        AddVdOther(TABLES, tableA, tableB, key1, index, 0.568, 0, 2)
        AddVdOther(TABLES, tableA, tableB, key1, index, 0.41, 0, 2)
        AddVdOther(TABLES, tableA, tableB, key1, index, 0.324, 0, 2)
        AddVdOther(TABLES, tableA, tableB, key1, index, 0.264, 0, 2)
        AddVdOther(TABLES, tableA, tableB, key1, index, 0.21, 0, 2)
        AddVdOther(TABLES, tableA, tableB, key1, index, 0.16, 0, 2)
        AddVdOther(TABLES, tableA, tableB, key1, index, 0.128, 0, 2)
        AddVdOther(TABLES, tableA, tableB, key1, index, 0.099, 0, 2)
        AddVdOther(TABLES, tableA, tableB, key1, index, 0.078, 0, 2)
        AddVdOther(TABLES, tableA, tableB, key1, index, 0.06, 0, 2)
        AddVdOther(TABLES, tableA, tableB, key1, index, 0.05, 0, 2)
        AddVdOther(TABLES, tableA, tableB, key1, index, 0.04, 0, 2)


        ' Same list and same helper values as key1. Only the key string and the last AddVdOther
        ' argument differ.
        Dim key3 = "1/2/3"
        TABLES(tableA).add(key3, New ArrayList)
        TABLES(tableA).item(key3).add(16)
        TABLES(tableA).item(key3).add(25)
        TABLES(tableA).item(key3).add(35)
        TABLES(tableA).item(key3).add(50)
        TABLES(tableA).item(key3).add(70)
        TABLES(tableA).item(key3).add(95)
        TABLES(tableA).item(key3).add(120)
        TABLES(tableA).item(key3).add(150)
        TABLES(tableA).item(key3).add(185)
        TABLES(tableA).item(key3).add(240)
        TABLES(tableA).item(key3).add(300)
        TABLES(tableA).item(key3).add(400)
        TABLES(tableA).item(key3).add(500)
        TABLES(tableA).item(key3).add(630)
        TABLES(tableA).item(key3).add(800)
        TABLES(tableA).item(key3).add(1000)
        ' Fresh start for this key's AddIt series, independent of where the key1 series left the
        ' variable.
        index = 0
        AddIt(TABLES, tableA, tableB, key3, index, 83)
        AddIt(TABLES, tableA, tableB, key3, index, 106)
        AddIt(TABLES, tableA, tableB, key3, index, 130)
        AddIt(TABLES, tableA, tableB, key3, index, 161)
        AddIt(TABLES, tableA, tableB, key3, index, 204)
        AddIt(TABLES, tableA, tableB, key3, index, 252)
        AddIt(TABLES, tableA, tableB, key3, index, 295)
        AddIt(TABLES, tableA, tableB, key3, index, 339)
        AddIt(TABLES, tableA, tableB, key3, index, 395)
        AddIt(TABLES, tableA, tableB, key3, index, 472)
        AddIt(TABLES, tableA, tableB, key3, index, 547)
        AddIt(TABLES, tableA, tableB, key3, index, 643)
        AddIt(TABLES, tableA, tableB, key3, index, 754)
        AddIt(TABLES, tableA, tableB, key3, index, 882)
        AddIt(TABLES, tableA, tableB, key3, index, 1019)
        AddIt(TABLES, tableA, tableB, key3, index, 1157)
        index = 0
        ' Math.Sqrt(3), about 1.732, replaces the 2 used for the /1/1 keys. It is evaluated anew
        ' in each call and gives the same value every time.
        AddVdOther(TABLES, tableA, tableB, key3, index, 2.48, 0, Math.Sqrt(3))
        AddVdOther(TABLES, tableA, tableB, key3, index, 1.551, 0, Math.Sqrt(3))
        AddVdOther(TABLES, tableA, tableB, key3, index, 1.113, 0, Math.Sqrt(3))
        AddVdOther(TABLES, tableA, tableB, key3, index, 0.822, 0, Math.Sqrt(3))
        AddVdOther(TABLES, tableA, tableB, key3, index, 0.568, 0, Math.Sqrt(3))
        AddVdOther(TABLES, tableA, tableB, key3, index, 0.41, 0, Math.Sqrt(3))
        AddVdOther(TABLES, tableA, tableB, key3, index, 0.324, 0, Math.Sqrt(3))
        AddVdOther(TABLES, tableA, tableB, key3, index, 0.264, 0, Math.Sqrt(3))
        AddVdOther(TABLES, tableA, tableB, key3, index, 0.21, 0, Math.Sqrt(3))
        AddVdOther(TABLES, tableA, tableB, key3, index, 0.16, 0, Math.Sqrt(3))
        AddVdOther(TABLES, tableA, tableB, key3, index, 0.128, 0, Math.Sqrt(3))
        AddVdOther(TABLES, tableA, tableB, key3, index, 0.099, 0, Math.Sqrt(3))
        AddVdOther(TABLES, tableA, tableB, key3, index, 0.078, 0, Math.Sqrt(3))
        AddVdOther(TABLES, tableA, tableB, key3, index, 0.06, 0, Math.Sqrt(3))
        AddVdOther(TABLES, tableA, tableB, key3, index, 0.05, 0, Math.Sqrt(3))
        AddVdOther(TABLES, tableA, tableB, key3, index, 0.04, 0, Math.Sqrt(3))

        ' Keys starting with 24 keep the same list and the same AddVdOther values as the keys
        ' starting with 1, but use different AddIt values.
        Dim key5 = "24/1/1"
        TABLES(tableA).add(key5, New ArrayList)
        TABLES(tableA).item(key5).add(16)
        TABLES(tableA).item(key5).add(25)
        TABLES(tableA).item(key5).add(35)
        TABLES(tableA).item(key5).add(50)
        TABLES(tableA).item(key5).add(70)
        TABLES(tableA).item(key5).add(95)
        TABLES(tableA).item(key5).add(120)
        TABLES(tableA).item(key5).add(150)
        TABLES(tableA).item(key5).add(185)
        TABLES(tableA).item(key5).add(240)
        TABLES(tableA).item(key5).add(300)
        TABLES(tableA).item(key5).add(400)
        TABLES(tableA).item(key5).add(500)
        TABLES(tableA).item(key5).add(630)
        TABLES(tableA).item(key5).add(800)
        TABLES(tableA).item(key5).add(1000)
        index = 0
        ' Compared with key1, these values start higher (91 against 83 for the first entry) and
        ' end lower (865 against 1157 for the last). The two series cross between the fourth entry
        ' (162 against 161) and the fifth (199 against 204).
        AddIt(TABLES, tableA, tableB, key5, index, 91)
        AddIt(TABLES, tableA, tableB, key5, index, 114)
        AddIt(TABLES, tableA, tableB, key5, index, 136)
        AddIt(TABLES, tableA, tableB, key5, index, 162)
        AddIt(TABLES, tableA, tableB, key5, index, 199)
        AddIt(TABLES, tableA, tableB, key5, index, 238)
        AddIt(TABLES, tableA, tableB, key5, index, 272)
        AddIt(TABLES, tableA, tableB, key5, index, 305)
        AddIt(TABLES, tableA, tableB, key5, index, 347)
        AddIt(TABLES, tableA, tableB, key5, index, 404)
        AddIt(TABLES, tableA, tableB, key5, index, 457)
        AddIt(TABLES, tableA, tableB, key5, index, 525)
        AddIt(TABLES, tableA, tableB, key5, index, 601)
        AddIt(TABLES, tableA, tableB, key5, index, 687)
        AddIt(TABLES, tableA, tableB, key5, index, 776)
        AddIt(TABLES, tableA, tableB, key5, index, 865)
        index = 0
        ' Identical to the key1 AddVdOther series, including the last argument 2.
        AddVdOther(TABLES, tableA, tableB, key5, index, 2.48, 0, 2)
        AddVdOther(TABLES, tableA, tableB, key5, index, 1.551, 0, 2)
        AddVdOther(TABLES, tableA, tableB, key5, index, 1.113, 0, 2)
        AddVdOther(TABLES, tableA, tableB, key5, index, 0.822, 0, 2)
        AddVdOther(TABLES, tableA, tableB, key5, index, 0.568, 0, 2)
        AddVdOther(TABLES, tableA, tableB, key5, index, 0.41, 0, 2)
        AddVdOther(TABLES, tableA, tableB, key5, index, 0.324, 0, 2)
        AddVdOther(TABLES, tableA, tableB, key5, index, 0.264, 0, 2)
        AddVdOther(TABLES, tableA, tableB, key5, index, 0.21, 0, 2)
        AddVdOther(TABLES, tableA, tableB, key5, index, 0.16, 0, 2)
        AddVdOther(TABLES, tableA, tableB, key5, index, 0.128, 0, 2)
        AddVdOther(TABLES, tableA, tableB, key5, index, 0.099, 0, 2)
        AddVdOther(TABLES, tableA, tableB, key5, index, 0.078, 0, 2)
        AddVdOther(TABLES, tableA, tableB, key5, index, 0.06, 0, 2)
        AddVdOther(TABLES, tableA, tableB, key5, index, 0.05, 0, 2)
        AddVdOther(TABLES, tableA, tableB, key5, index, 0.04, 0, 2)


        ' Combines the AddIt values of key5 with the Math.Sqrt(3) factor used for key3.
        Dim key7 = "24/2/3"
        TABLES(tableA).add(key7, New ArrayList)
        TABLES(tableA).item(key7).add(16)
        TABLES(tableA).item(key7).add(25)
        TABLES(tableA).item(key7).add(35)
        TABLES(tableA).item(key7).add(50)
        TABLES(tableA).item(key7).add(70)
        TABLES(tableA).item(key7).add(95)
        TABLES(tableA).item(key7).add(120)
        TABLES(tableA).item(key7).add(150)
        TABLES(tableA).item(key7).add(185)
        TABLES(tableA).item(key7).add(240)
        TABLES(tableA).item(key7).add(300)
        TABLES(tableA).item(key7).add(400)
        TABLES(tableA).item(key7).add(500)
        TABLES(tableA).item(key7).add(630)
        TABLES(tableA).item(key7).add(800)
        TABLES(tableA).item(key7).add(1000)
        index = 0
        ' Same sixteen values as the key5 AddIt series, in the same order.
        AddIt(TABLES, tableA, tableB, key7, index, 91)
        AddIt(TABLES, tableA, tableB, key7, index, 114)
        AddIt(TABLES, tableA, tableB, key7, index, 136)
        AddIt(TABLES, tableA, tableB, key7, index, 162)
        AddIt(TABLES, tableA, tableB, key7, index, 199)
        AddIt(TABLES, tableA, tableB, key7, index, 238)
        AddIt(TABLES, tableA, tableB, key7, index, 272)
        AddIt(TABLES, tableA, tableB, key7, index, 305)
        AddIt(TABLES, tableA, tableB, key7, index, 347)
        AddIt(TABLES, tableA, tableB, key7, index, 404)
        AddIt(TABLES, tableA, tableB, key7, index, 457)
        AddIt(TABLES, tableA, tableB, key7, index, 525)
        AddIt(TABLES, tableA, tableB, key7, index, 601)
        AddIt(TABLES, tableA, tableB, key7, index, 687)
        AddIt(TABLES, tableA, tableB, key7, index, 776)
        AddIt(TABLES, tableA, tableB, key7, index, 865)
        index = 0
        ' Same values and factor as the key3 series. Only the key passed to the helpers differs.
        AddVdOther(TABLES, tableA, tableB, key7, index, 2.48, 0, Math.Sqrt(3))
        AddVdOther(TABLES, tableA, tableB, key7, index, 1.551, 0, Math.Sqrt(3))
        AddVdOther(TABLES, tableA, tableB, key7, index, 1.113, 0, Math.Sqrt(3))
        AddVdOther(TABLES, tableA, tableB, key7, index, 0.822, 0, Math.Sqrt(3))
        AddVdOther(TABLES, tableA, tableB, key7, index, 0.568, 0, Math.Sqrt(3))
        AddVdOther(TABLES, tableA, tableB, key7, index, 0.41, 0, Math.Sqrt(3))
        AddVdOther(TABLES, tableA, tableB, key7, index, 0.324, 0, Math.Sqrt(3))
        AddVdOther(TABLES, tableA, tableB, key7, index, 0.264, 0, Math.Sqrt(3))
        AddVdOther(TABLES, tableA, tableB, key7, index, 0.21, 0, Math.Sqrt(3))
        AddVdOther(TABLES, tableA, tableB, key7, index, 0.16, 0, Math.Sqrt(3))
        AddVdOther(TABLES, tableA, tableB, key7, index, 0.128, 0, Math.Sqrt(3))
        AddVdOther(TABLES, tableA, tableB, key7, index, 0.099, 0, Math.Sqrt(3))
        AddVdOther(TABLES, tableA, tableB, key7, index, 0.078, 0, Math.Sqrt(3))
        AddVdOther(TABLES, tableA, tableB, key7, index, 0.06, 0, Math.Sqrt(3))
        AddVdOther(TABLES, tableA, tableB, key7, index, 0.05, 0, Math.Sqrt(3))
        AddVdOther(TABLES, tableA, tableB, key7, index, 0.04, 0, Math.Sqrt(3))

        ' The 0 carries no status because no path here returns anything else. Failures surface
        ' instead as exceptions from Hashtable.Add or from the helpers.
        Return 0
    End Function

End Module
