' Builds two new sub-tables inside the caller's Hashtable under the keys "N2XHS_A" and "N2XHS_B",
' then fills them for five row keys: "1/1/1", "1/2/3", "1/3/3", "24/1/1" and "24/2/3". For each
' row key, the function first stores an ArrayList of ascending sizes straight into the "N2XHS_A"
' table. It then makes one run of AddIt calls and one run of AddVdOther calls, with one call per
' size and in the same order as the sizes. Every call receives both sub-table names, the current
' row key and a counter that is set to 0 before each run. System.Math is imported so that Sqrt can
' be written unqualified in the AddVdOther arguments.
Imports System.Math

Partial Module load_cables_other
    ''' <summary>
    ''' Works only by side effect on TABLES. A null TABLES fails with NullReferenceException at the
    ''' first Add, and a second call on the same TABLES throws ArgumentException, because
    ''' Hashtable.Add rejects a key that is already present. With no As clause the function returns
    ''' Object, and it returns 0 whenever it completes.
    ''' </summary>
    Friend Function load_tablesN2XH_Single(ByVal TABLES As Hashtable)
        Dim index As String = "N2XHS_A"
        ' Only index has lists added to it directly in this function; index_Trije is created empty
        ' here and is only handed on to AddIt and AddVdOther.
        Dim index_Trije As String = "N2XHS_B"

        ' Holds the current row key; each block reassigns it before creating that key's ArrayList,
        ' so every following call refers to the block's own key.
        Dim r As String

        ' Both sub-tables must exist before any TABLES(index) lookup below, otherwise the
        ' late-bound .add would be called on Nothing.
        TABLES.Add(index, New Hashtable)
        TABLES.Add(index_Trije, New Hashtable)

        ' counter is set to 0 before every run of AddIt or AddVdOther calls, so each run starts
        ' from 0 whatever value the previous run left in it.
        Dim counter As Integer = 0
        r = "1/1/1"
        ' TABLES(index) is typed Object, so .add and .item are late-bound and resolved at run time
        ' against Hashtable and ArrayList; a misspelt member fails only when executed. Adding the
        ' same r twice would throw ArgumentException.
        TABLES(index).add(r, New ArrayList)
        ' Sizes go in ascending order from 4 to 630: 17 entries for the three "1/…" keys, and 14
        ' entries (4 to 300) for the two "24/…" keys.
        TABLES(index).item(r).add(4)
        TABLES(index).item(r).add(6)
        TABLES(index).item(r).add(10)
        TABLES(index).item(r).add(16)
        TABLES(index).item(r).add(25)
        TABLES(index).item(r).add(35)
        TABLES(index).item(r).add(50)
        TABLES(index).item(r).add(70)
        TABLES(index).item(r).add(95)
        TABLES(index).item(r).add(120)
        TABLES(index).item(r).add(150)
        TABLES(index).item(r).add(185)
        TABLES(index).item(r).add(240)
        TABLES(index).item(r).add(300)
        TABLES(index).item(r).add(400)
        TABLES(index).item(r).add(500)
        TABLES(index).item(r).add(630)

        counter = 0
        ' The 17 values from 56 to 1486 line up by position with the 17 sizes, so 56 pairs with 4,
        ' 404 with 95 and 1486 with 630; the trailing comments only count the calls.
        AddIt(TABLES, index, index_Trije, r, counter, 56) '1
        AddIt(TABLES, index, index_Trije, r, counter, 71) '2
        AddIt(TABLES, index, index_Trije, r, counter, 96) '3
        AddIt(TABLES, index, index_Trije, r, counter, 128) '4
        AddIt(TABLES, index, index_Trije, r, counter, 173) '5
        AddIt(TABLES, index, index_Trije, r, counter, 212) '6
        AddIt(TABLES, index, index_Trije, r, counter, 258) '7
        AddIt(TABLES, index, index_Trije, r, counter, 328) '8
        AddIt(TABLES, index, index_Trije, r, counter, 404) '9
        AddIt(TABLES, index, index_Trije, r, counter, 471) '10
        AddIt(TABLES, index, index_Trije, r, counter, 541) '11
        AddIt(TABLES, index, index_Trije, r, counter, 626) '12
        AddIt(TABLES, index, index_Trije, r, counter, 749) '13
        AddIt(TABLES, index, index_Trije, r, counter, 864) '14
        AddIt(TABLES, index, index_Trije, r, counter, 1018) '15
        AddIt(TABLES, index, index_Trije, r, counter, 1173) '16
        AddIt(TABLES, index, index_Trije, r, counter, 1486) '17


        ' Set to 0 again so that the AddVdOther run also starts from 0 rather than from the value
        ' the AddIt run ended with.
        counter = 0
        ' Each call passes one falling value per size, from 5.894 for size 4 down to 0.036 for
        ' size 630, with 0 as the next argument. The last argument is 2 here and for "24/1/1"; the
        ' keys whose middle part is 2 or 3 pass Sqrt(3) instead.
        AddVdOther(TABLES, index, index_Trije, r, counter, 5.894, 0, 2) 'x-p
        AddVdOther(TABLES, index, index_Trije, r, counter, 3.938, 0, 2) 'x-p
        AddVdOther(TABLES, index, index_Trije, r, counter, 2.344, 0, 2) 'x-p
        AddVdOther(TABLES, index, index_Trije, r, counter, 1.47, 0, 2) 'x-p
        AddVdOther(TABLES, index, index_Trije, r, counter, 0.93, 0, 2) 'x-p
        AddVdOther(TABLES, index, index_Trije, r, counter, 0.670, 0, 2) 'x-p
        AddVdOther(TABLES, index, index_Trije, r, counter, 0.495, 0, 2) 'x-p
        AddVdOther(TABLES, index, index_Trije, r, counter, 0.343, 0, 2) 'x-p
        AddVdOther(TABLES, index, index_Trije, r, counter, 0.247, 0, 2) 'x-p
        AddVdOther(TABLES, index, index_Trije, r, counter, 0.196, 0, 2) 'x-p
        AddVdOther(TABLES, index, index_Trije, r, counter, 0.159, 0, 2) 'x-p
        AddVdOther(TABLES, index, index_Trije, r, counter, 0.127, 0, 2) 'x-p
        AddVdOther(TABLES, index, index_Trije, r, counter, 0.096, 0, 2) 'x-p
        AddVdOther(TABLES, index, index_Trije, r, counter, 0.077, 0, 2) 'x-p
        AddVdOther(TABLES, index, index_Trije, r, counter, 0.060, 0, 2) 'x-p
        AddVdOther(TABLES, index, index_Trije, r, counter, 0.047, 0, 2) 'x-p
        AddVdOther(TABLES, index, index_Trije, r, counter, 0.036, 0, 2) 'x-p
        '-------------------------------------------------------
        r = "1/2/3"
        ' "1/2/3" reuses the same 17 sizes and the same AddIt values as "1/1/1"; the only
        ' difference is the last AddVdOther argument.
        TABLES(index).add(r, New ArrayList)
        TABLES(index).item(r).add(4)
        TABLES(index).item(r).add(6)
        TABLES(index).item(r).add(10)
        TABLES(index).item(r).add(16)
        TABLES(index).item(r).add(25)
        TABLES(index).item(r).add(35)
        TABLES(index).item(r).add(50)
        TABLES(index).item(r).add(70)
        TABLES(index).item(r).add(95)
        TABLES(index).item(r).add(120)
        TABLES(index).item(r).add(150)
        TABLES(index).item(r).add(185)
        TABLES(index).item(r).add(240)
        TABLES(index).item(r).add(300)
        TABLES(index).item(r).add(400)
        TABLES(index).item(r).add(500)
        TABLES(index).item(r).add(630)

        counter = 0
        ' Identical to the "1/1/1" run, from 56 for size 4 through 1486 for size 630.
        AddIt(TABLES, index, index_Trije, r, counter, 56) '1
        AddIt(TABLES, index, index_Trije, r, counter, 71) '2
        AddIt(TABLES, index, index_Trije, r, counter, 96) '3
        AddIt(TABLES, index, index_Trije, r, counter, 128) '4
        AddIt(TABLES, index, index_Trije, r, counter, 173) '5
        AddIt(TABLES, index, index_Trije, r, counter, 212) '6
        AddIt(TABLES, index, index_Trije, r, counter, 258) '7
        AddIt(TABLES, index, index_Trije, r, counter, 328) '8
        AddIt(TABLES, index, index_Trije, r, counter, 404) '9
        AddIt(TABLES, index, index_Trije, r, counter, 471) '10
        AddIt(TABLES, index, index_Trije, r, counter, 541) '11
        AddIt(TABLES, index, index_Trije, r, counter, 626) '12
        AddIt(TABLES, index, index_Trije, r, counter, 749) '13
        AddIt(TABLES, index, index_Trije, r, counter, 864) '14
        AddIt(TABLES, index, index_Trije, r, counter, 1018) '15
        AddIt(TABLES, index, index_Trije, r, counter, 1173) '16
        AddIt(TABLES, index, index_Trije, r, counter, 1486) '17

        counter = 0
        ' Sqrt(3) is evaluated on every call and gives about 1.7320508, compared with the 2 used
        ' for "1/1/1"; the first values match the "1/1/1" run one for one.
        AddVdOther(TABLES, index, index_Trije, r, counter, 5.894, 0, Sqrt(3)) 'x-p
        AddVdOther(TABLES, index, index_Trije, r, counter, 3.938, 0, Sqrt(3)) 'x-p
        AddVdOther(TABLES, index, index_Trije, r, counter, 2.344, 0, Sqrt(3)) 'x-p
        AddVdOther(TABLES, index, index_Trije, r, counter, 1.47, 0, Sqrt(3)) 'x-p
        AddVdOther(TABLES, index, index_Trije, r, counter, 0.93, 0, Sqrt(3)) 'x-p
        AddVdOther(TABLES, index, index_Trije, r, counter, 0.670, 0, Sqrt(3)) 'x-p
        AddVdOther(TABLES, index, index_Trije, r, counter, 0.495, 0, Sqrt(3)) 'x-p
        AddVdOther(TABLES, index, index_Trije, r, counter, 0.343, 0, Sqrt(3)) 'x-p
        AddVdOther(TABLES, index, index_Trije, r, counter, 0.247, 0, Sqrt(3)) 'x-p
        AddVdOther(TABLES, index, index_Trije, r, counter, 0.196, 0, Sqrt(3)) 'x-p
        AddVdOther(TABLES, index, index_Trije, r, counter, 0.159, 0, Sqrt(3)) 'x-p
        AddVdOther(TABLES, index, index_Trije, r, counter, 0.127, 0, Sqrt(3)) 'x-p
        AddVdOther(TABLES, index, index_Trije, r, counter, 0.096, 0, Sqrt(3)) 'x-p
        AddVdOther(TABLES, index, index_Trije, r, counter, 0.077, 0, Sqrt(3)) 'x-p
        AddVdOther(TABLES, index, index_Trije, r, counter, 0.060, 0, Sqrt(3)) 'x-p
        AddVdOther(TABLES, index, index_Trije, r, counter, 0.047, 0, Sqrt(3)) 'x-p
        AddVdOther(TABLES, index, index_Trije, r, counter, 0.036, 0, Sqrt(3)) 'x-p
        '---------------------------------------------------------------
        r = "1/3/3"
        ' "1/3/3" has the same 17 sizes as the two keys before it, but the AddIt values below are
        ' lower.
        TABLES(index).add(r, New ArrayList)
        TABLES(index).item(r).add(4)
        TABLES(index).item(r).add(6)
        TABLES(index).item(r).add(10)
        TABLES(index).item(r).add(16)
        TABLES(index).item(r).add(25)
        TABLES(index).item(r).add(35)
        TABLES(index).item(r).add(50)
        TABLES(index).item(r).add(70)
        TABLES(index).item(r).add(95)
        TABLES(index).item(r).add(120)
        TABLES(index).item(r).add(150)
        TABLES(index).item(r).add(185)
        TABLES(index).item(r).add(240)
        TABLES(index).item(r).add(300)
        TABLES(index).item(r).add(400)
        TABLES(index).item(r).add(500)
        TABLES(index).item(r).add(630)

        counter = 0
        ' Runs from 44 to 1083, for example 44 against 56 for size 4 and 1083 against 1486 for
        ' size 630 in "1/1/1".
        AddIt(TABLES, index, index_Trije, r, counter, 44) '1
        AddIt(TABLES, index, index_Trije, r, counter, 57) '2
        AddIt(TABLES, index, index_Trije, r, counter, 77) '3
        AddIt(TABLES, index, index_Trije, r, counter, 102) '4
        AddIt(TABLES, index, index_Trije, r, counter, 139) '5
        AddIt(TABLES, index, index_Trije, r, counter, 170) '6
        AddIt(TABLES, index, index_Trije, r, counter, 208) '7
        AddIt(TABLES, index, index_Trije, r, counter, 265) '8
        AddIt(TABLES, index, index_Trije, r, counter, 329) '9
        AddIt(TABLES, index, index_Trije, r, counter, 381) '10
        AddIt(TABLES, index, index_Trije, r, counter, 438) '11
        AddIt(TABLES, index, index_Trije, r, counter, 507) '12
        AddIt(TABLES, index, index_Trije, r, counter, 606) '13
        AddIt(TABLES, index, index_Trije, r, counter, 697) '14
        AddIt(TABLES, index, index_Trije, r, counter, 816) '15
        AddIt(TABLES, index, index_Trije, r, counter, 993) '16
        AddIt(TABLES, index, index_Trije, r, counter, 1083) '17

        counter = 0
        ' Same first values and the same Sqrt(3) last argument as "1/2/3", so the two keys differ
        ' only in their AddIt values.
        AddVdOther(TABLES, index, index_Trije, r, counter, 5.894, 0, Sqrt(3)) 'x-p
        AddVdOther(TABLES, index, index_Trije, r, counter, 3.938, 0, Sqrt(3)) 'x-p
        AddVdOther(TABLES, index, index_Trije, r, counter, 2.344, 0, Sqrt(3)) 'x-p
        AddVdOther(TABLES, index, index_Trije, r, counter, 1.47, 0, Sqrt(3)) 'x-p
        AddVdOther(TABLES, index, index_Trije, r, counter, 0.93, 0, Sqrt(3)) 'x-p
        AddVdOther(TABLES, index, index_Trije, r, counter, 0.670, 0, Sqrt(3)) 'x-p
        AddVdOther(TABLES, index, index_Trije, r, counter, 0.495, 0, Sqrt(3)) 'x-p
        AddVdOther(TABLES, index, index_Trije, r, counter, 0.343, 0, Sqrt(3)) 'x-p
        AddVdOther(TABLES, index, index_Trije, r, counter, 0.247, 0, Sqrt(3)) 'x-p
        AddVdOther(TABLES, index, index_Trije, r, counter, 0.196, 0, Sqrt(3)) 'x-p
        AddVdOther(TABLES, index, index_Trije, r, counter, 0.159, 0, Sqrt(3)) 'x-p
        AddVdOther(TABLES, index, index_Trije, r, counter, 0.127, 0, Sqrt(3)) 'x-p
        AddVdOther(TABLES, index, index_Trije, r, counter, 0.096, 0, Sqrt(3)) 'x-p
        AddVdOther(TABLES, index, index_Trije, r, counter, 0.077, 0, Sqrt(3)) 'x-p
        ' 0.06 is the same Double as the 0.060 written in the other blocks.
        AddVdOther(TABLES, index, index_Trije, r, counter, 0.06, 0, Sqrt(3)) 'x-p
        AddVdOther(TABLES, index, index_Trije, r, counter, 0.047, 0, Sqrt(3)) 'x-p
        AddVdOther(TABLES, index, index_Trije, r, counter, 0.036, 0, Sqrt(3)) 'x-p
        '----------------------------------------------------------------------
        r = "24/1/1"
        ' The "24/…" lists stop at 300, so the AddIt and AddVdOther runs for this key have 14
        ' calls each instead of 17.
        TABLES(index).add(r, New ArrayList)
        TABLES(index).item(r).add(4)
        TABLES(index).item(r).add(6)
        TABLES(index).item(r).add(10)
        TABLES(index).item(r).add(16)
        TABLES(index).item(r).add(25)
        TABLES(index).item(r).add(35)
        TABLES(index).item(r).add(50)
        TABLES(index).item(r).add(70)
        TABLES(index).item(r).add(95)
        TABLES(index).item(r).add(120)
        TABLES(index).item(r).add(150)
        TABLES(index).item(r).add(185)
        TABLES(index).item(r).add(240)
        TABLES(index).item(r).add(300)

        counter = 0
        ' The 14 values from 43 to 446 pair with sizes 4 to 300, for example 43 with 4 and 446
        ' with 300.
        AddIt(TABLES, index, index_Trije, r, counter, 43) '1
        AddIt(TABLES, index, index_Trije, r, counter, 53) '2
        AddIt(TABLES, index, index_Trije, r, counter, 71) '3
        AddIt(TABLES, index, index_Trije, r, counter, 91) '4
        AddIt(TABLES, index, index_Trije, r, counter, 116) '5
        AddIt(TABLES, index, index_Trije, r, counter, 139) '6
        AddIt(TABLES, index, index_Trije, r, counter, 164) '7
        AddIt(TABLES, index, index_Trije, r, counter, 203) '8
        AddIt(TABLES, index, index_Trije, r, counter, 239) '9
        AddIt(TABLES, index, index_Trije, r, counter, 271) '10
        AddIt(TABLES, index, index_Trije, r, counter, 306) '11
        AddIt(TABLES, index, index_Trije, r, counter, 343) '12
        AddIt(TABLES, index, index_Trije, r, counter, 395) '13
        AddIt(TABLES, index, index_Trije, r, counter, 446) '14


        counter = 0
        ' Uses the first 14 of the same falling values, 5.894 down to 0.077, with 2 as the last
        ' argument as in "1/1/1".
        AddVdOther(TABLES, index, index_Trije, r, counter, 5.894, 0, 2) 'x-p
        AddVdOther(TABLES, index, index_Trije, r, counter, 3.938, 0, 2) 'x-p
        AddVdOther(TABLES, index, index_Trije, r, counter, 2.344, 0, 2) 'x-p
        AddVdOther(TABLES, index, index_Trije, r, counter, 1.47, 0, 2) 'x-p
        AddVdOther(TABLES, index, index_Trije, r, counter, 0.93, 0, 2) 'x-p
        AddVdOther(TABLES, index, index_Trije, r, counter, 0.670, 0, 2) 'x-p
        AddVdOther(TABLES, index, index_Trije, r, counter, 0.495, 0, 2) 'x-p
        AddVdOther(TABLES, index, index_Trije, r, counter, 0.343, 0, 2) 'x-p
        AddVdOther(TABLES, index, index_Trije, r, counter, 0.247, 0, 2) 'x-p
        AddVdOther(TABLES, index, index_Trije, r, counter, 0.196, 0, 2) 'x-p
        AddVdOther(TABLES, index, index_Trije, r, counter, 0.159, 0, 2) 'x-p
        AddVdOther(TABLES, index, index_Trije, r, counter, 0.127, 0, 2) 'x-p
        AddVdOther(TABLES, index, index_Trije, r, counter, 0.096, 0, 2) 'x-p
        AddVdOther(TABLES, index, index_Trije, r, counter, 0.077, 0, 2) 'x-p
        '-------------------------------------------------------
        r = "24/2/3"
        ' "24/2/3" has the same 14 sizes as "24/1/1".
        TABLES(index).add(r, New ArrayList)
        TABLES(index).item(r).add(4)
        TABLES(index).item(r).add(6)
        TABLES(index).item(r).add(10)
        TABLES(index).item(r).add(16)
        TABLES(index).item(r).add(25)
        TABLES(index).item(r).add(35)
        TABLES(index).item(r).add(50)
        TABLES(index).item(r).add(70)
        TABLES(index).item(r).add(95)
        TABLES(index).item(r).add(120)
        TABLES(index).item(r).add(150)
        TABLES(index).item(r).add(185)
        TABLES(index).item(r).add(240)
        TABLES(index).item(r).add(300)

        counter = 0
        ' Runs from 36 to 365, lower than "24/1/1" at every position, for example 36 against 43
        ' for size 4.
        AddIt(TABLES, index, index_Trije, r, counter, 36) '1
        AddIt(TABLES, index, index_Trije, r, counter, 44) '2
        AddIt(TABLES, index, index_Trije, r, counter, 58) '3
        AddIt(TABLES, index, index_Trije, r, counter, 75) '4
        AddIt(TABLES, index, index_Trije, r, counter, 96) '5
        AddIt(TABLES, index, index_Trije, r, counter, 115) '6
        AddIt(TABLES, index, index_Trije, r, counter, 135) '7
        AddIt(TABLES, index, index_Trije, r, counter, 167) '8
        AddIt(TABLES, index, index_Trije, r, counter, 197) '9
        AddIt(TABLES, index, index_Trije, r, counter, 223) '10
        AddIt(TABLES, index, index_Trije, r, counter, 251) '11
        AddIt(TABLES, index, index_Trije, r, counter, 281) '12
        AddIt(TABLES, index, index_Trije, r, counter, 324) '13
        AddIt(TABLES, index, index_Trije, r, counter, 365) '14


        counter = 0
        ' The same 14 first values as "24/1/1", but with Sqrt(3) as the last argument, matching
        ' the other keys whose middle part is not 1.
        AddVdOther(TABLES, index, index_Trije, r, counter, 5.894, 0, Sqrt(3)) 'x-p
        AddVdOther(TABLES, index, index_Trije, r, counter, 3.938, 0, Sqrt(3)) 'x-p
        AddVdOther(TABLES, index, index_Trije, r, counter, 2.344, 0, Sqrt(3)) 'x-p
        AddVdOther(TABLES, index, index_Trije, r, counter, 1.47, 0, Sqrt(3)) 'x-p
        AddVdOther(TABLES, index, index_Trije, r, counter, 0.93, 0, Sqrt(3)) 'x-p
        AddVdOther(TABLES, index, index_Trije, r, counter, 0.670, 0, Sqrt(3)) 'x-p
        AddVdOther(TABLES, index, index_Trije, r, counter, 0.495, 0, Sqrt(3)) 'x-p
        AddVdOther(TABLES, index, index_Trije, r, counter, 0.343, 0, Sqrt(3)) 'x-p
        AddVdOther(TABLES, index, index_Trije, r, counter, 0.247, 0, Sqrt(3)) 'x-p
        AddVdOther(TABLES, index, index_Trije, r, counter, 0.196, 0, Sqrt(3)) 'x-p
        AddVdOther(TABLES, index, index_Trije, r, counter, 0.159, 0, Sqrt(3)) 'x-p
        AddVdOther(TABLES, index, index_Trije, r, counter, 0.127, 0, Sqrt(3)) 'x-p
        AddVdOther(TABLES, index, index_Trije, r, counter, 0.096, 0, Sqrt(3)) 'x-p
        AddVdOther(TABLES, index, index_Trije, r, counter, 0.077, 0, Sqrt(3)) 'x-p

        ' The constant 0 is the only return value; callers learn nothing from it beyond the call
        ' having finished without an exception.
        Return 0
    End Function


End Module
