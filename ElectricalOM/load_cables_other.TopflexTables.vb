' Fills a caller-supplied Hashtable with two new nested Hashtables, named with _A and _B suffixes,
' for one cable family. Four keys of the form n/n/n each get an ArrayList of fifteen ascending
' sizes in table A. Table A also gets one in_cpc list. Each key then gets fifteen AddIt calls and
' fifteen AddVdOther calls, and each call receives both table names, the current key s1 and the
' location counter. The order within each block matters: the list under s1 is created before the
' helpers are called with that s1. TABLES is changed in place and the function returns 0.
Partial Module load_cables_other


    ''' <summary>
    ''' TABLES must be non-null. Members on the nested tables are reached through the Hashtable
    ''' indexer, which yields Object, so .add and .item are late bound and need Option Strict Off.
    ''' With no As clause the function returns Object, here a boxed Integer 0. The function adds
    ''' nothing directly to table_name2; it only passes that name to the helpers.
    ''' </summary>
    Function load_tablesTOPFLEX_3_PLUS_2XSLCH_J(ByVal TABLES As Hashtable)
        ' Both names are built from the same family stem, so every helper call below can reach
        ' either table through TABLES and the two name strings.
        Dim table_name1 As String = "TOPFLEX-3-PLUS-2XSLCH-J_A"
        Dim table_name2 As String = "TOPFLEX-3-PLUS-2XSLCH-J_B"
        ' Hashtable.Add throws ArgumentException when the key is already present, so calling this
        ' function twice on the same TABLES fails here before anything else is written.
        TABLES.Add(table_name1, New Hashtable)
        TABLES.Add(table_name2, New Hashtable)
        ' A single counter is shared by all four key blocks, which is why it is set back to 0
        ' before every group of helper calls further down.
        Dim location As Integer = 0
        '___________________________________________________________________
        Dim s1 As String = "1/1/1"
        ' The key's ArrayList must exist before the .item(s1).add calls below, otherwise .item(s1)
        ' returns Nothing and the late-bound add fails.
        TABLES(table_name1).add(s1, New ArrayList)
        '___________________________________________________________________
        TABLES(table_name1).item(s1).add(0.75)
        TABLES(table_name1).item(s1).add(1.5)
        TABLES(table_name1).item(s1).add(2.25)
        TABLES(table_name1).item(s1).add(3)
        TABLES(table_name1).item(s1).add(4.5)
        TABLES(table_name1).item(s1).add(7.5)
        TABLES(table_name1).item(s1).add(12)
        TABLES(table_name1).item(s1).add(18)
        TABLES(table_name1).item(s1).add(30)
        ' 30.003 and 48.003 sit just above 30 and 48, so positions 9 and 10, and positions 11 and
        ' 12, hold distinct values here, while the in_cpc list repeats 30 and 48 exactly.
        TABLES(table_name1).item(s1).add(30.003)
        TABLES(table_name1).item(s1).add(48)
        TABLES(table_name1).item(s1).add(48.003)
        TABLES(table_name1).item(s1).add(75)
        TABLES(table_name1).item(s1).add(105)
        TABLES(table_name1).item(s1).add(127.5)


        '___________________________________________________________________
        TABLES(table_name1).add("in_cpc", New ArrayList)
        ' in_cpc is a sibling key of the n/n/n keys inside table A, added once only. The later
        ' keys 1/2/3, 24/1/1 and 24/2/3 get no list of their own under that name. Its fifteen
        ' entries follow the 1/1/1 list position by position.
        TABLES(table_name1).item("in_cpc").add(0.75)
        TABLES(table_name1).item("in_cpc").add(1.5)
        TABLES(table_name1).item("in_cpc").add(2.25)
        TABLES(table_name1).item("in_cpc").add(3)
        TABLES(table_name1).item("in_cpc").add(4.5)
        TABLES(table_name1).item("in_cpc").add(7.5)
        TABLES(table_name1).item("in_cpc").add(12)
        TABLES(table_name1).item("in_cpc").add(18)
        TABLES(table_name1).item("in_cpc").add(30)
        ' The value repeats 30 exactly where the 1/1/1 list has 30.003.
        TABLES(table_name1).item("in_cpc").add(30)

        TABLES(table_name1).item("in_cpc").add(48)
        TABLES(table_name1).item("in_cpc").add(48)
        TABLES(table_name1).item("in_cpc").add(75)
        TABLES(table_name1).item("in_cpc").add(105)
        TABLES(table_name1).item("in_cpc").add(127.5)
        '________________________________________________________________________________
        location = 0
        ' There are fifteen AddIt calls, the same count as the sizes listed under s1, with
        ' ascending values from 23 to 538. Each call gets the same table names, key and location
        ' variable.
        AddIt(TABLES, table_name1, table_name2, s1, location, 23)
        AddIt(TABLES, table_name1, table_name2, s1, location, 32)
        AddIt(TABLES, table_name1, table_name2, s1, location, 42)
        AddIt(TABLES, table_name1, table_name2, s1, location, 54)
        AddIt(TABLES, table_name1, table_name2, s1, location, 75)
        AddIt(TABLES, table_name1, table_name2, s1, location, 100)
        AddIt(TABLES, table_name1, table_name2, s1, location, 127)
        AddIt(TABLES, table_name1, table_name2, s1, location, 158)
        AddIt(TABLES, table_name1, table_name2, s1, location, 192)
        AddIt(TABLES, table_name1, table_name2, s1, location, 246)
        AddIt(TABLES, table_name1, table_name2, s1, location, 298)
        AddIt(TABLES, table_name1, table_name2, s1, location, 346)
        AddIt(TABLES, table_name1, table_name2, s1, location, 399)
        AddIt(TABLES, table_name1, table_name2, s1, location, 456)
        AddIt(TABLES, table_name1, table_name2, s1, location, 538)

        ' location is reset so the AddVdOther group starts from 0, just as the AddIt group did.
        location = 0
        ' Each call's second argument descends from 17.517 to 0.097 and the third is always 0. The
        ' fourth is twice the 1/2/3 size at the same position divided by the 1/1/1 size. For
        ' example, 2 × 1.5 / 0.75 = 4.0, 2 × 2.5 / 1.5 ≈ 3.333 and 2 × 4 / 2.25 ≈ 3.556.
        AddVdOther(TABLES, table_name1, table_name2, s1, location, 17.517, 0, 4.0)
        AddVdOther(TABLES, table_name1, table_name2, s1, location, 9.666, 0, 3.3333333333333335)
        AddVdOther(TABLES, table_name1, table_name2, s1, location, 6.009, 0, 3.5555555555555554)
        AddVdOther(TABLES, table_name1, table_name2, s1, location, 3.976, 0, 4.0)
        AddVdOther(TABLES, table_name1, table_name2, s1, location, 2.353, 0, 4.444444444444445)
        AddVdOther(TABLES, table_name1, table_name2, s1, location, 1.483, 0, 4.266666666666667)
        AddVdOther(TABLES, table_name1, table_name2, s1, location, 0.938, 0, 4.166666666666667)
        AddVdOther(TABLES, table_name1, table_name2, s1, location, 0.676, 0, 3.888888888888889)
        AddVdOther(TABLES, table_name1, table_name2, s1, location, 0.5, 0, 3.3333333333333335)
        AddVdOther(TABLES, table_name1, table_name2, s1, location, 0.345, 0, 4.666666666666667)
        AddVdOther(TABLES, table_name1, table_name2, s1, location, 0.249, 0, 3.9583333333333335)
        ' Traced example: 2 × 120 / 48 = 5.0, using the twelfth 1/2/3 size and the eleventh and
        ' twelfth 1/1/1 sizes taken as 48.
        AddVdOther(TABLES, table_name1, table_name2, s1, location, 0.197, 0, 5.0)
        AddVdOther(TABLES, table_name1, table_name2, s1, location, 0.161, 0, 4.0)
        AddVdOther(TABLES, table_name1, table_name2, s1, location, 0.128, 0, 3.5238095238095237)
        AddVdOther(TABLES, table_name1, table_name2, s1, location, 0.097, 0, 3.2)
        '_________________________________________________________________________________________________
        s1 = "1/2/3"
        ' 1/2/3 has its own fifteen ascending sizes, from 1.5 to 240, created before its helper
        ' calls just like 1/1/1.
        TABLES(table_name1).add(s1, New ArrayList)
        '_________________________________________________________________________________________________
        TABLES(table_name1).item(s1).add(1.5)
        TABLES(table_name1).item(s1).add(2.5)
        TABLES(table_name1).item(s1).add(4)
        TABLES(table_name1).item(s1).add(6)
        TABLES(table_name1).item(s1).add(10)
        TABLES(table_name1).item(s1).add(16)
        TABLES(table_name1).item(s1).add(25)
        TABLES(table_name1).item(s1).add(35)
        TABLES(table_name1).item(s1).add(50)
        TABLES(table_name1).item(s1).add(70)
        TABLES(table_name1).item(s1).add(95)
        TABLES(table_name1).item(s1).add(120)
        TABLES(table_name1).item(s1).add(150)
        TABLES(table_name1).item(s1).add(185)
        TABLES(table_name1).item(s1).add(240)

        location = 0
        ' These AddIt values are the same fifteen as in the 1/1/1 block, so 1/1/1 and 1/2/3 differ
        ' only in their size lists and AddVdOther fourth arguments.
        AddIt(TABLES, table_name1, table_name2, s1, location, 23)
        AddIt(TABLES, table_name1, table_name2, s1, location, 32)
        AddIt(TABLES, table_name1, table_name2, s1, location, 42)
        AddIt(TABLES, table_name1, table_name2, s1, location, 54)
        AddIt(TABLES, table_name1, table_name2, s1, location, 75)
        AddIt(TABLES, table_name1, table_name2, s1, location, 100)
        AddIt(TABLES, table_name1, table_name2, s1, location, 127)
        AddIt(TABLES, table_name1, table_name2, s1, location, 158)
        AddIt(TABLES, table_name1, table_name2, s1, location, 192)
        AddIt(TABLES, table_name1, table_name2, s1, location, 246)
        AddIt(TABLES, table_name1, table_name2, s1, location, 298)
        AddIt(TABLES, table_name1, table_name2, s1, location, 346)
        AddIt(TABLES, table_name1, table_name2, s1, location, 399)
        AddIt(TABLES, table_name1, table_name2, s1, location, 456)
        AddIt(TABLES, table_name1, table_name2, s1, location, 538)

        location = 0
        ' The same fifteen second arguments as in the 1/1/1 block are used, but every fourth
        ' argument is Math.Sqrt(3), about 1.732, instead of a per-row ratio.
        AddVdOther(TABLES, table_name1, table_name2, s1, location, 17.517, 0, Math.Sqrt(3))
        AddVdOther(TABLES, table_name1, table_name2, s1, location, 9.666, 0, Math.Sqrt(3))
        AddVdOther(TABLES, table_name1, table_name2, s1, location, 6.009, 0, Math.Sqrt(3))
        AddVdOther(TABLES, table_name1, table_name2, s1, location, 3.976, 0, Math.Sqrt(3))
        AddVdOther(TABLES, table_name1, table_name2, s1, location, 2.353, 0, Math.Sqrt(3))
        AddVdOther(TABLES, table_name1, table_name2, s1, location, 1.483, 0, Math.Sqrt(3))
        AddVdOther(TABLES, table_name1, table_name2, s1, location, 0.938, 0, Math.Sqrt(3))
        AddVdOther(TABLES, table_name1, table_name2, s1, location, 0.676, 0, Math.Sqrt(3))
        AddVdOther(TABLES, table_name1, table_name2, s1, location, 0.5, 0, Math.Sqrt(3))
        AddVdOther(TABLES, table_name1, table_name2, s1, location, 0.345, 0, Math.Sqrt(3))
        AddVdOther(TABLES, table_name1, table_name2, s1, location, 0.249, 0, Math.Sqrt(3))
        AddVdOther(TABLES, table_name1, table_name2, s1, location, 0.197, 0, Math.Sqrt(3))
        AddVdOther(TABLES, table_name1, table_name2, s1, location, 0.161, 0, Math.Sqrt(3))
        AddVdOther(TABLES, table_name1, table_name2, s1, location, 0.128, 0, Math.Sqrt(3))
        AddVdOther(TABLES, table_name1, table_name2, s1, location, 0.097, 0, Math.Sqrt(3))

        ' 24/1/1 reuses exactly the 1/1/1 size list, including 30.003 and 48.003, but gets no
        ' in_cpc list of its own.
        s1 = "24/1/1"
        TABLES(table_name1).add(s1, New ArrayList)
        '________________________________________________________________________________
        TABLES(table_name1).item(s1).add(0.75)
        TABLES(table_name1).item(s1).add(1.5)
        TABLES(table_name1).item(s1).add(2.25)
        TABLES(table_name1).item(s1).add(3)
        TABLES(table_name1).item(s1).add(4.5)
        TABLES(table_name1).item(s1).add(7.5)
        TABLES(table_name1).item(s1).add(12)
        TABLES(table_name1).item(s1).add(18)
        TABLES(table_name1).item(s1).add(30)
        TABLES(table_name1).item(s1).add(30.003)

        TABLES(table_name1).item(s1).add(48)
        TABLES(table_name1).item(s1).add(48.003)
        TABLES(table_name1).item(s1).add(75)
        TABLES(table_name1).item(s1).add(105)
        TABLES(table_name1).item(s1).add(127.5)
        '________________________________________________________________________________
        location = 0
        ' These AddIt values, 25 to 395, differ from the 1/1/1 group. They rise faster at the
        ' small end (25 against 23 first) and more slowly at the large end (395 against 538 last).
        AddIt(TABLES, table_name1, table_name2, s1, location, 25)
        AddIt(TABLES, table_name1, table_name2, s1, location, 33)
        AddIt(TABLES, table_name1, table_name2, s1, location, 43)
        AddIt(TABLES, table_name1, table_name2, s1, location, 53)
        AddIt(TABLES, table_name1, table_name2, s1, location, 71)
        AddIt(TABLES, table_name1, table_name2, s1, location, 91)
        AddIt(TABLES, table_name1, table_name2, s1, location, 116)
        AddIt(TABLES, table_name1, table_name2, s1, location, 139)
        AddIt(TABLES, table_name1, table_name2, s1, location, 164)
        AddIt(TABLES, table_name1, table_name2, s1, location, 203)
        AddIt(TABLES, table_name1, table_name2, s1, location, 239)
        AddIt(TABLES, table_name1, table_name2, s1, location, 271)
        AddIt(TABLES, table_name1, table_name2, s1, location, 306)
        AddIt(TABLES, table_name1, table_name2, s1, location, 343)
        AddIt(TABLES, table_name1, table_name2, s1, location, 395)

        location = 0
        ' The arguments are identical, call by call, to the 1/1/1 AddVdOther group, including the
        ' per-row ratios such as 4.0 and 3.2.
        AddVdOther(TABLES, table_name1, table_name2, s1, location, 17.517, 0, 4.0)
        AddVdOther(TABLES, table_name1, table_name2, s1, location, 9.666, 0, 3.3333333333333335)
        AddVdOther(TABLES, table_name1, table_name2, s1, location, 6.009, 0, 3.5555555555555554)
        AddVdOther(TABLES, table_name1, table_name2, s1, location, 3.976, 0, 4.0)
        AddVdOther(TABLES, table_name1, table_name2, s1, location, 2.353, 0, 4.444444444444445)
        AddVdOther(TABLES, table_name1, table_name2, s1, location, 1.483, 0, 4.266666666666667)
        AddVdOther(TABLES, table_name1, table_name2, s1, location, 0.938, 0, 4.166666666666667)
        AddVdOther(TABLES, table_name1, table_name2, s1, location, 0.676, 0, 3.888888888888889)
        AddVdOther(TABLES, table_name1, table_name2, s1, location, 0.5, 0, 3.3333333333333335)
        AddVdOther(TABLES, table_name1, table_name2, s1, location, 0.345, 0, 4.666666666666667)
        AddVdOther(TABLES, table_name1, table_name2, s1, location, 0.249, 0, 3.9583333333333335)
        AddVdOther(TABLES, table_name1, table_name2, s1, location, 0.197, 0, 5.0)
        AddVdOther(TABLES, table_name1, table_name2, s1, location, 0.161, 0, 4.0)
        AddVdOther(TABLES, table_name1, table_name2, s1, location, 0.128, 0, 3.5238095238095237)
        AddVdOther(TABLES, table_name1, table_name2, s1, location, 0.097, 0, 3.2)
        '_________________________________________________________________________________________________
        s1 = "24/2/3"
        ' 24/2/3 reuses exactly the 1/2/3 size list, from 1.5 to 240.
        TABLES(table_name1).add(s1, New ArrayList)
        '_________________________________________________________________________________________________
        TABLES(table_name1).item(s1).add(1.5)
        TABLES(table_name1).item(s1).add(2.5)
        TABLES(table_name1).item(s1).add(4)
        TABLES(table_name1).item(s1).add(6)
        TABLES(table_name1).item(s1).add(10)
        TABLES(table_name1).item(s1).add(16)
        TABLES(table_name1).item(s1).add(25)
        TABLES(table_name1).item(s1).add(35)
        TABLES(table_name1).item(s1).add(50)
        TABLES(table_name1).item(s1).add(70)
        TABLES(table_name1).item(s1).add(95)
        TABLES(table_name1).item(s1).add(120)
        TABLES(table_name1).item(s1).add(150)
        TABLES(table_name1).item(s1).add(185)
        TABLES(table_name1).item(s1).add(240)

        location = 0
        ' The fifteen ascending values run from 21 to 324, each lower than the 24/1/1 value at the
        ' same position, for example 21 against 25 and 324 against 395.
        AddIt(TABLES, table_name1, table_name2, s1, location, 21)
        AddIt(TABLES, table_name1, table_name2, s1, location, 28)
        AddIt(TABLES, table_name1, table_name2, s1, location, 36)
        AddIt(TABLES, table_name1, table_name2, s1, location, 44)
        AddIt(TABLES, table_name1, table_name2, s1, location, 58)
        AddIt(TABLES, table_name1, table_name2, s1, location, 75)
        AddIt(TABLES, table_name1, table_name2, s1, location, 96)
        AddIt(TABLES, table_name1, table_name2, s1, location, 115)
        AddIt(TABLES, table_name1, table_name2, s1, location, 135)
        AddIt(TABLES, table_name1, table_name2, s1, location, 167)
        AddIt(TABLES, table_name1, table_name2, s1, location, 197)
        AddIt(TABLES, table_name1, table_name2, s1, location, 223)
        AddIt(TABLES, table_name1, table_name2, s1, location, 251)
        AddIt(TABLES, table_name1, table_name2, s1, location, 281)
        AddIt(TABLES, table_name1, table_name2, s1, location, 324)

        location = 0
        ' As in the 1/2/3 block, each fourth argument is Math.Sqrt(3), with the shared descending
        ' second arguments and 0 as the third.
        AddVdOther(TABLES, table_name1, table_name2, s1, location, 17.517, 0, Math.Sqrt(3))
        AddVdOther(TABLES, table_name1, table_name2, s1, location, 9.666, 0, Math.Sqrt(3))
        AddVdOther(TABLES, table_name1, table_name2, s1, location, 6.009, 0, Math.Sqrt(3))
        AddVdOther(TABLES, table_name1, table_name2, s1, location, 3.976, 0, Math.Sqrt(3))
        AddVdOther(TABLES, table_name1, table_name2, s1, location, 2.353, 0, Math.Sqrt(3))
        AddVdOther(TABLES, table_name1, table_name2, s1, location, 1.483, 0, Math.Sqrt(3))
        AddVdOther(TABLES, table_name1, table_name2, s1, location, 0.938, 0, Math.Sqrt(3))
        AddVdOther(TABLES, table_name1, table_name2, s1, location, 0.676, 0, Math.Sqrt(3))
        AddVdOther(TABLES, table_name1, table_name2, s1, location, 0.5, 0, Math.Sqrt(3))
        AddVdOther(TABLES, table_name1, table_name2, s1, location, 0.345, 0, Math.Sqrt(3))
        AddVdOther(TABLES, table_name1, table_name2, s1, location, 0.249, 0, Math.Sqrt(3))
        AddVdOther(TABLES, table_name1, table_name2, s1, location, 0.197, 0, Math.Sqrt(3))
        AddVdOther(TABLES, table_name1, table_name2, s1, location, 0.161, 0, Math.Sqrt(3))
        AddVdOther(TABLES, table_name1, table_name2, s1, location, 0.128, 0, Math.Sqrt(3))
        AddVdOther(TABLES, table_name1, table_name2, s1, location, 0.097, 0, Math.Sqrt(3))
        ' The 0 is a constant and reports nothing about the helper calls. A failure surfaces only
        ' as an exception from Add or from a late-bound call.
        Return 0
    End Function


End Module
