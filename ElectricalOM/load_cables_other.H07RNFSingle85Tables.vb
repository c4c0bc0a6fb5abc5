' Builds the H07RN-F-S-85 lookup data inside the caller's TABLES Hashtable. One call adds an A
' table and a B table, then works through four string keys. For each key it stores a
' nineteen-entry size list in A, followed by a run of AddIt calls and a run of AddVdOther or AddVd
' calls, and each run starts with i set back to 0. Both table keys and the current key go into
' every helper call, so anything the helpers write lands in the TABLES object the caller passed
' in. A separate Double-to-Double dictionary is added last under its own key, and because every
' insert uses Add, a second call on the same TABLES throws ArgumentException at the first Add.
Partial Module load_cables_other
    ''' <summary>
    ''' The function has no As clause, so it returns Object, and it hands back a boxed 0 whenever it
    ''' runs to the end. TABLES must already exist and must not yet hold "H07RN-F-S-85_A",
    ''' "H07RN-F-S-85_B" or "H07RN-F-S-85_B_DC".
    ''' </summary>
    Friend Function load_tablesH07RN_F_S_85(ByVal TABLES As Hashtable)


        ' These two keys name the outer tables, and they are passed unchanged to every AddIt,
        ' AddVd and AddVdOther call below.
        Dim new_keyA As String = "H07RN-F-S-85_A"
        Dim new_keyB As String = "H07RN-F-S-85_B"
        ' Hashtable.Add throws if either key is already present. The B table starts empty, and
        ' nothing in this function writes to it directly; it is only handed to the helper calls.
        TABLES.Add(new_keyA, New Hashtable)
        TABLES.Add(new_keyB, New Hashtable)

        ' i is passed to every helper call and reset to 0 before each run of calls. Keep that
        ' reset when adding a new run.
        Dim i As Integer = 0
        Dim key As String = "1/1/1"
        ' TABLES(new_keyA) comes back as Object, so the add and item calls here are late-bound.
        ' item(key) returns the ArrayList created on this line.
        TABLES(new_keyA).add(key, New ArrayList)

        ' The nineteen sizes go in ascending order. Literals 1.5 and 2.5 are boxed as Double while
        ' the whole numbers are boxed as Integer, so code reading this list should convert each
        ' value before comparing.
        TABLES(new_keyA).item(key).add(1.5)
        TABLES(new_keyA).item(key).add(2.5)
        TABLES(new_keyA).item(key).add(4)
        TABLES(new_keyA).item(key).add(6)
        TABLES(new_keyA).item(key).add(10)
        TABLES(new_keyA).item(key).add(16)
        TABLES(new_keyA).item(key).add(25)
        TABLES(new_keyA).item(key).add(35)
        TABLES(new_keyA).item(key).add(50)
        TABLES(new_keyA).item(key).add(70)
        TABLES(new_keyA).item(key).add(95)
        TABLES(new_keyA).item(key).add(120)
        TABLES(new_keyA).item(key).add(150)
        TABLES(new_keyA).item(key).add(185)
        TABLES(new_keyA).item(key).add(240)
        TABLES(new_keyA).item(key).add(300)
        TABLES(new_keyA).item(key).add(400)
        TABLES(new_keyA).item(key).add(500)
        TABLES(new_keyA).item(key).add(630)


        ' Nineteen values follow, the same count as the size list above and written in the same
        ' ascending-size order. Adding or removing a size means editing the size list and every
        ' run for that key together.
        i = 0
        AddIt(TABLES, new_keyA, new_keyB, key, i, 23)
        AddIt(TABLES, new_keyA, new_keyB, key, i, 32)
        AddIt(TABLES, new_keyA, new_keyB, key, i, 43)
        AddIt(TABLES, new_keyA, new_keyB, key, i, 56)
        AddIt(TABLES, new_keyA, new_keyB, key, i, 77)
        AddIt(TABLES, new_keyA, new_keyB, key, i, 102)
        AddIt(TABLES, new_keyA, new_keyB, key, i, 136)
        AddIt(TABLES, new_keyA, new_keyB, key, i, 168)
        AddIt(TABLES, new_keyA, new_keyB, key, i, 203)
        AddIt(TABLES, new_keyA, new_keyB, key, i, 254)
        AddIt(TABLES, new_keyA, new_keyB, key, i, 299)
        AddIt(TABLES, new_keyA, new_keyB, key, i, 363)
        AddIt(TABLES, new_keyA, new_keyB, key, i, 416)
        AddIt(TABLES, new_keyA, new_keyB, key, i, 475)
        AddIt(TABLES, new_keyA, new_keyB, key, i, 559)
        AddIt(TABLES, new_keyA, new_keyB, key, i, 637)
        AddIt(TABLES, new_keyA, new_keyB, key, i, 722)
        AddIt(TABLES, new_keyA, new_keyB, key, i, 833)
        AddIt(TABLES, new_keyA, new_keyB, key, i, 888)

        i = 0
        ' The same nineteen first arguments appear again for key "1/2/3", and only the last
        ' argument changes: 2 here, Math.Sqrt(3) there. Each first argument is exactly half the DC
        ' table entry for the matching size, for example 16.741 here against 33.482 for 1.5 at the
        ' end of the function.
        AddVdOther(TABLES, new_keyA, new_keyB, key, i, 16.741, 0, 2)
        AddVdOther(TABLES, new_keyA, new_keyB, key, i, 10.044, 0, 2)
        AddVdOther(TABLES, new_keyA, new_keyB, key, i, 6.231, 0, 2)
        AddVdOther(TABLES, new_keyA, new_keyB, key, i, 4.154, 0, 2)
        AddVdOther(TABLES, new_keyA, new_keyB, key, i, 2.404, 0, 2)
        AddVdOther(TABLES, new_keyA, new_keyB, key, i, 1.523, 0, 2)
        AddVdOther(TABLES, new_keyA, new_keyB, key, i, 0.982, 0, 2)
        AddVdOther(TABLES, new_keyA, new_keyB, key, i, 0.697, 0, 2)
        AddVdOther(TABLES, new_keyA, new_keyB, key, i, 0.486, 0, 2)
        AddVdOther(TABLES, new_keyA, new_keyB, key, i, 0.342, 0, 2)
        AddVdOther(TABLES, new_keyA, new_keyB, key, i, 0.259, 0, 2)
        AddVdOther(TABLES, new_keyA, new_keyB, key, i, 0.203, 0, 2)
        AddVdOther(TABLES, new_keyA, new_keyB, key, i, 0.162, 0, 2)
        AddVdOther(TABLES, new_keyA, new_keyB, key, i, 0.133, 0, 2)
        AddVdOther(TABLES, new_keyA, new_keyB, key, i, 0.101, 0, 2)
        AddVdOther(TABLES, new_keyA, new_keyB, key, i, 0.081, 0, 2)
        AddVdOther(TABLES, new_keyA, new_keyB, key, i, 0.061, 0, 2)
        AddVdOther(TABLES, new_keyA, new_keyB, key, i, 0.048, 0, 2)
        AddVdOther(TABLES, new_keyA, new_keyB, key, i, 0.036, 0, 2)


        ' The size list is repeated verbatim for each key. If the list changes, all four copies
        ' must stay identical in length and order.
        key = "1/2/3"
        TABLES(new_keyA).add(key, New ArrayList)

        TABLES(new_keyA).item(key).add(1.5)
        TABLES(new_keyA).item(key).add(2.5)
        TABLES(new_keyA).item(key).add(4)
        TABLES(new_keyA).item(key).add(6)
        TABLES(new_keyA).item(key).add(10)
        TABLES(new_keyA).item(key).add(16)
        TABLES(new_keyA).item(key).add(25)
        TABLES(new_keyA).item(key).add(35)
        TABLES(new_keyA).item(key).add(50)
        TABLES(new_keyA).item(key).add(70)
        TABLES(new_keyA).item(key).add(95)
        TABLES(new_keyA).item(key).add(120)
        TABLES(new_keyA).item(key).add(150)
        TABLES(new_keyA).item(key).add(185)
        TABLES(new_keyA).item(key).add(240)
        TABLES(new_keyA).item(key).add(300)
        TABLES(new_keyA).item(key).add(400)
        TABLES(new_keyA).item(key).add(500)
        TABLES(new_keyA).item(key).add(630)


        i = 0
        AddIt(TABLES, new_keyA, new_keyB, key, i, 21)
        AddIt(TABLES, new_keyA, new_keyB, key, i, 29)
        AddIt(TABLES, new_keyA, new_keyB, key, i, 38)
        AddIt(TABLES, new_keyA, new_keyB, key, i, 50)
        AddIt(TABLES, new_keyA, new_keyB, key, i, 68)
        AddIt(TABLES, new_keyA, new_keyB, key, i, 92)
        AddIt(TABLES, new_keyA, new_keyB, key, i, 122)
        AddIt(TABLES, new_keyA, new_keyB, key, i, 150)
        AddIt(TABLES, new_keyA, new_keyB, key, i, 182)
        AddIt(TABLES, new_keyA, new_keyB, key, i, 232)
        AddIt(TABLES, new_keyA, new_keyB, key, i, 281)
        AddIt(TABLES, new_keyA, new_keyB, key, i, 325)
        AddIt(TABLES, new_keyA, new_keyB, key, i, 373)
        AddIt(TABLES, new_keyA, new_keyB, key, i, 425)
        AddIt(TABLES, new_keyA, new_keyB, key, i, 500)
        AddIt(TABLES, new_keyA, new_keyB, key, i, 588)
        ' Math.Round returns a Double rounded to the nearest whole number: 718.9 gives 719, 824.2
        ' gives 824 and 964.6 gives 965. The other values in this run are plain integer literals.
        AddIt(TABLES, new_keyA, new_keyB, key, i, Math.Round(718.9))
        AddIt(TABLES, new_keyA, new_keyB, key, i, Math.Round(824.2))
        AddIt(TABLES, new_keyA, new_keyB, key, i, Math.Round(964.6))

        i = 0
        ' Math.Sqrt(3), about 1.732, is recomputed on every call. Apart from this last argument,
        ' each call matches the "1/1/1" run above line for line.
        AddVdOther(TABLES, new_keyA, new_keyB, key, i, 16.741, 0, Math.Sqrt(3))
        AddVdOther(TABLES, new_keyA, new_keyB, key, i, 10.044, 0, Math.Sqrt(3))
        AddVdOther(TABLES, new_keyA, new_keyB, key, i, 6.231, 0, Math.Sqrt(3))
        AddVdOther(TABLES, new_keyA, new_keyB, key, i, 4.154, 0, Math.Sqrt(3))
        AddVdOther(TABLES, new_keyA, new_keyB, key, i, 2.404, 0, Math.Sqrt(3))
        AddVdOther(TABLES, new_keyA, new_keyB, key, i, 1.523, 0, Math.Sqrt(3))
        AddVdOther(TABLES, new_keyA, new_keyB, key, i, 0.982, 0, Math.Sqrt(3))
        AddVdOther(TABLES, new_keyA, new_keyB, key, i, 0.697, 0, Math.Sqrt(3))
        AddVdOther(TABLES, new_keyA, new_keyB, key, i, 0.486, 0, Math.Sqrt(3))
        AddVdOther(TABLES, new_keyA, new_keyB, key, i, 0.342, 0, Math.Sqrt(3))
        AddVdOther(TABLES, new_keyA, new_keyB, key, i, 0.259, 0, Math.Sqrt(3))
        AddVdOther(TABLES, new_keyA, new_keyB, key, i, 0.203, 0, Math.Sqrt(3))
        AddVdOther(TABLES, new_keyA, new_keyB, key, i, 0.162, 0, Math.Sqrt(3))
        AddVdOther(TABLES, new_keyA, new_keyB, key, i, 0.133, 0, Math.Sqrt(3))
        AddVdOther(TABLES, new_keyA, new_keyB, key, i, 0.101, 0, Math.Sqrt(3))
        AddVdOther(TABLES, new_keyA, new_keyB, key, i, 0.081, 0, Math.Sqrt(3))
        AddVdOther(TABLES, new_keyA, new_keyB, key, i, 0.061, 0, Math.Sqrt(3))
        AddVdOther(TABLES, new_keyA, new_keyB, key, i, 0.048, 0, Math.Sqrt(3))
        AddVdOther(TABLES, new_keyA, new_keyB, key, i, 0.036, 0, Math.Sqrt(3))

        ' The "24/..." keys use AddVd, which takes two numbers per size, instead of AddVdOther
        ' with its extra trailing argument.
        key = "24/1/1"
        TABLES(new_keyA).add(key, New ArrayList)

        TABLES(new_keyA).item(key).add(1.5)
        TABLES(new_keyA).item(key).add(2.5)
        TABLES(new_keyA).item(key).add(4)
        TABLES(new_keyA).item(key).add(6)
        TABLES(new_keyA).item(key).add(10)
        TABLES(new_keyA).item(key).add(16)
        TABLES(new_keyA).item(key).add(25)
        TABLES(new_keyA).item(key).add(35)
        TABLES(new_keyA).item(key).add(50)
        TABLES(new_keyA).item(key).add(70)
        TABLES(new_keyA).item(key).add(95)
        TABLES(new_keyA).item(key).add(120)
        TABLES(new_keyA).item(key).add(150)
        TABLES(new_keyA).item(key).add(185)
        TABLES(new_keyA).item(key).add(240)
        TABLES(new_keyA).item(key).add(300)
        TABLES(new_keyA).item(key).add(400)
        TABLES(new_keyA).item(key).add(500)
        TABLES(new_keyA).item(key).add(630)


        i = 0
        AddIt(TABLES, new_keyA, new_keyB, key, i, 25)
        AddIt(TABLES, new_keyA, new_keyB, key, i, 33)
        AddIt(TABLES, new_keyA, new_keyB, key, i, 43)
        AddIt(TABLES, new_keyA, new_keyB, key, i, 53)
        AddIt(TABLES, new_keyA, new_keyB, key, i, 71)
        AddIt(TABLES, new_keyA, new_keyB, key, i, 91)
        AddIt(TABLES, new_keyA, new_keyB, key, i, 116)
        AddIt(TABLES, new_keyA, new_keyB, key, i, 139)
        AddIt(TABLES, new_keyA, new_keyB, key, i, 164)
        AddIt(TABLES, new_keyA, new_keyB, key, i, 203)
        AddIt(TABLES, new_keyA, new_keyB, key, i, 239)
        AddIt(TABLES, new_keyA, new_keyB, key, i, 271)
        AddIt(TABLES, new_keyA, new_keyB, key, i, 306)
        AddIt(TABLES, new_keyA, new_keyB, key, i, 343)
        AddIt(TABLES, new_keyA, new_keyB, key, i, 395)
        AddIt(TABLES, new_keyA, new_keyB, key, i, 446)
        AddIt(TABLES, new_keyA, new_keyB, key, i, 541)
        AddIt(TABLES, new_keyA, new_keyB, key, i, 599)
        AddIt(TABLES, new_keyA, new_keyB, key, i, 683)

        i = 0

        ' The second argument is 0 for the six smallest sizes, 1.5 through 16. From 25 upward it
        ' is non-zero, for example 1.85 with 0.32 for size 25 and 0.079 with 0.17 for size 630.
        AddVd(TABLES, new_keyA, new_keyB, key, i, 32, 0)
        AddVd(TABLES, new_keyA, new_keyB, key, i, 19, 0)
        AddVd(TABLES, new_keyA, new_keyB, key, i, 12, 0)
        AddVd(TABLES, new_keyA, new_keyB, key, i, 7.8, 0)
        AddVd(TABLES, new_keyA, new_keyB, key, i, 4.6, 0)
        AddVd(TABLES, new_keyA, new_keyB, key, i, 2.9, 0)
        AddVd(TABLES, new_keyA, new_keyB, key, i, 1.85, 0.32)
        AddVd(TABLES, new_keyA, new_keyB, key, i, 1.35, 0.31)
        AddVd(TABLES, new_keyA, new_keyB, key, i, 1, 0.3)
        AddVd(TABLES, new_keyA, new_keyB, key, i, 0.68, 0.29)
        AddVd(TABLES, new_keyA, new_keyB, key, i, 0.51, 0.28)
        AddVd(TABLES, new_keyA, new_keyB, key, i, 0.4, 0.27)
        AddVd(TABLES, new_keyA, new_keyB, key, i, 0.33, 0.27)
        AddVd(TABLES, new_keyA, new_keyB, key, i, 0.27, 0.27)
        AddVd(TABLES, new_keyA, new_keyB, key, i, 0.21, 0.26)
        AddVd(TABLES, new_keyA, new_keyB, key, i, 0.155, 0.18)
        AddVd(TABLES, new_keyA, new_keyB, key, i, 0.12, 0.175)
        AddVd(TABLES, new_keyA, new_keyB, key, i, 0.099, 0.17)
        AddVd(TABLES, new_keyA, new_keyB, key, i, 0.079, 0.17)

        ' This is the last key stored in the A table, and it follows the same layout: size list,
        ' AddIt run, then AddVd run.
        key = "24/2/3"
        TABLES(new_keyA).add(key, New ArrayList)

        TABLES(new_keyA).item(key).add(1.5)
        TABLES(new_keyA).item(key).add(2.5)
        TABLES(new_keyA).item(key).add(4)
        TABLES(new_keyA).item(key).add(6)
        TABLES(new_keyA).item(key).add(10)
        TABLES(new_keyA).item(key).add(16)
        TABLES(new_keyA).item(key).add(25)
        TABLES(new_keyA).item(key).add(35)
        TABLES(new_keyA).item(key).add(50)
        TABLES(new_keyA).item(key).add(70)
        TABLES(new_keyA).item(key).add(95)
        TABLES(new_keyA).item(key).add(120)
        TABLES(new_keyA).item(key).add(150)
        TABLES(new_keyA).item(key).add(185)
        TABLES(new_keyA).item(key).add(240)
        TABLES(new_keyA).item(key).add(300)
        TABLES(new_keyA).item(key).add(400)
        TABLES(new_keyA).item(key).add(500)
        TABLES(new_keyA).item(key).add(630)


        i = 0
        ' These values are lower than the "24/1/1" run at every size, for example 545 against 683
        ' at size 630.
        AddIt(TABLES, new_keyA, new_keyB, key, i, 21)
        AddIt(TABLES, new_keyA, new_keyB, key, i, 28)
        AddIt(TABLES, new_keyA, new_keyB, key, i, 36)
        AddIt(TABLES, new_keyA, new_keyB, key, i, 44)
        AddIt(TABLES, new_keyA, new_keyB, key, i, 58)
        AddIt(TABLES, new_keyA, new_keyB, key, i, 75)
        AddIt(TABLES, new_keyA, new_keyB, key, i, 96)
        AddIt(TABLES, new_keyA, new_keyB, key, i, 115)
        AddIt(TABLES, new_keyA, new_keyB, key, i, 135)
        AddIt(TABLES, new_keyA, new_keyB, key, i, 167)
        AddIt(TABLES, new_keyA, new_keyB, key, i, 197)
        AddIt(TABLES, new_keyA, new_keyB, key, i, 223)
        AddIt(TABLES, new_keyA, new_keyB, key, i, 251)
        AddIt(TABLES, new_keyA, new_keyB, key, i, 281)
        AddIt(TABLES, new_keyA, new_keyB, key, i, 324)
        AddIt(TABLES, new_keyA, new_keyB, key, i, 365)
        AddIt(TABLES, new_keyA, new_keyB, key, i, 426)
        AddIt(TABLES, new_keyA, new_keyB, key, i, 481)
        AddIt(TABLES, new_keyA, new_keyB, key, i, 545)


        i = 0

        ' As with "24/1/1", the second argument is 0 through size 16 and non-zero from 25 on. The
        ' last four rows carry more decimal places than the rest.
        AddVd(TABLES, new_keyA, new_keyB, key, i, 27, 0)
        AddVd(TABLES, new_keyA, new_keyB, key, i, 16, 0)
        AddVd(TABLES, new_keyA, new_keyB, key, i, 10, 0)
        AddVd(TABLES, new_keyA, new_keyB, key, i, 6.77, 0)
        AddVd(TABLES, new_keyA, new_keyB, key, i, 4.0, 0)
        AddVd(TABLES, new_keyA, new_keyB, key, i, 2.5, 0)
        AddVd(TABLES, new_keyA, new_keyB, key, i, 1.6, 0.28)
        AddVd(TABLES, new_keyA, new_keyB, key, i, 1.15, 0.27)
        AddVd(TABLES, new_keyA, new_keyB, key, i, 0.87, 0.26)
        AddVd(TABLES, new_keyA, new_keyB, key, i, 0.6, 0.25)
        AddVd(TABLES, new_keyA, new_keyB, key, i, 0.44, 0.25)
        AddVd(TABLES, new_keyA, new_keyB, key, i, 0.35, 0.24)
        AddVd(TABLES, new_keyA, new_keyB, key, i, 0.29, 0.24)
        AddVd(TABLES, new_keyA, new_keyB, key, i, 0.23, 0.23)
        AddVd(TABLES, new_keyA, new_keyB, key, i, 0.18, 0.23)
        AddVd(TABLES, new_keyA, new_keyB, key, i, 0.13423, 0.15588)
        AddVd(TABLES, new_keyA, new_keyB, key, i, 0.10392, 0.15155)
        AddVd(TABLES, new_keyA, new_keyB, key, i, 0.085734, 0.14722000000000002)
        AddVd(TABLES, new_keyA, new_keyB, key, i, 0.068414, 0.14722000000000002)


        ' TABLEDC is a generic Dictionary rather than a Hashtable, and it is stored directly in
        ' TABLES instead of inside the A or B table. Readers must cast the entry to Dictionary(Of
        ' Double, Double).
        Dim TABLEDC As New Dictionary(Of Double, Double)
        TABLES.Add("H07RN-F-S-85_B_DC", TABLEDC)

        ' Keys are Doubles, so a lookup must use the exact numeric size; Integer literals such as
        ' 4 widen to 4.0 on Add. Dictionary.Add throws on a repeated size. Every value here is
        ' twice the matching AddVdOther first argument, for example 0.072 against 0.036 for size
        ' 630.
        TABLEDC.Add(1.5, 33.482)
        TABLEDC.Add(2.5, 20.088)
        TABLEDC.Add(4, 12.462)
        TABLEDC.Add(6, 8.308)
        TABLEDC.Add(10, 4.808)
        TABLEDC.Add(16, 3.046)
        TABLEDC.Add(25, 1.964)
        TABLEDC.Add(35, 1.394)
        TABLEDC.Add(50, 0.972)
        TABLEDC.Add(70, 0.684)
        TABLEDC.Add(95, 0.518)
        TABLEDC.Add(120, 0.406)
        TABLEDC.Add(150, 0.324)
        TABLEDC.Add(185, 0.266)
        TABLEDC.Add(240, 0.202)
        TABLEDC.Add(300, 0.162)
        TABLEDC.Add(400, 0.122)
        TABLEDC.Add(500, 0.096)
        TABLEDC.Add(630, 0.072)

        ' The 0 is returned whenever the function completes, so it carries no result of its own.
        ' Callers see any failure as an exception thrown by one of the Add calls.
        Return 0
    End Function

End Module
