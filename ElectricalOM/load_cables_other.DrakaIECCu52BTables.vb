' Registers two named sub-tables in a caller-supplied Hashtable and fills them with eight rows of
' fixed numeric data. The single function first adds both tables as empty Hashtables. For each of
' eight string keys it then stores a fifteen-entry ArrayList of sizes from 1.5 to 240 under that
' key in the first table. It follows this with fifteen AddIt calls carrying one integer per size
' and fifteen AddVdOther calls carrying one decimal per size. Every helper call receives both
' table names, the current key and the shared counter i, which is set back to zero before each
' series. Because the helpers pair values with sizes only by call order, the order of calls in
' each block matters.
Partial Module load_cables_other

    ''' <summary>
    ''' Takes the shared Hashtable of tables and returns 0 in every case. With no As clause the
    ''' return type is Object. Members reached through TABLES(...) are late-bound, so .add and .item
    ''' are resolved at run time against the inner Hashtable and ArrayList objects, and a misspelled
    ''' member fails only when it runs.
    ''' </summary>
    Friend Function load_tablesDrakaIEC_CU_52B(ByVal TABLES As Hashtable)
        ' These two strings are the keys under which the sub-tables are stored in TABLES. Code
        ' that reads the data back must use the same strings, and changing either one changes
        ' where every row in this function lands.
        Dim TABLE1 As String = "DrakaIEC_52B_CU_A"
        Dim TABLE2 As String = "DrakaIEC_52B_CU_B"

        ' Hashtable.Add throws ArgumentException when the key already exists, so this function can
        ' run only once per TABLES instance. A second call on the same Hashtable fails here,
        ' before any row is written.
        TABLES.Add(TABLE1, New Hashtable)
        ' TABLE2 starts empty and this function never writes to it directly. It is only handed to
        ' AddIt and AddVdOther, so whatever it ends up holding is written by those helpers.
        TABLES.Add(TABLE2, New Hashtable)

        ' Counter passed to every helper call. It is reset to 0 before each series of fifteen
        ' AddIt or AddVdOther calls, so each series starts from zero no matter what value the
        ' previous series left behind.
        Dim i As Integer = 0
        ' Reused for all eight row keys. Each helper call receives whatever key was assigned most
        ' recently, so a block's calls must stay after its own key assignment and before the next
        ' one.
        Dim key As String

        ' Keys here have three slash-separated parts. The first part takes the values 1, 11, 23
        ' and 24, and each of these appears once with "/1/1" and once with "/2/3", giving eight
        ' rows in all.
        key = "1/1/1"
        ' Each key's row in TABLE1 is an ArrayList of fifteen sizes in rising order. The same list
        ' is repeated for all eight keys. Adding an existing key would throw, so every key string
        ' in this function must stay unique.
        TABLES(TABLE1).add(key, New ArrayList)
        ' The list mixes Double literals (1.5, 2.5) with Integer literals (4 onward), so code
        ' reading it gets boxed values of two numeric types.
        TABLES(TABLE1).item(key).add(1.5) 's1
        TABLES(TABLE1).item(key).add(2.5) 's2
        TABLES(TABLE1).item(key).add(4) 's3
        TABLES(TABLE1).item(key).add(6) 's4
        TABLES(TABLE1).item(key).add(10) 's5
        TABLES(TABLE1).item(key).add(16) 's6
        TABLES(TABLE1).item(key).add(25) 's7
        TABLES(TABLE1).item(key).add(35) 's8
        TABLES(TABLE1).item(key).add(50) 's9
        TABLES(TABLE1).item(key).add(70) 's10
        TABLES(TABLE1).item(key).add(95) 's11
        TABLES(TABLE1).item(key).add(120) 's12
        TABLES(TABLE1).item(key).add(150) 's13
        TABLES(TABLE1).item(key).add(185) 's14
        TABLES(TABLE1).item(key).add(240) 's15 

        ' Reset so this series starts with i at zero. The fifteen calls follow the order of the
        ' size list above, as their trailing labels show.
        i = 0
        ' One integer per size, rising from 24 at 1.5 to 599 at 240 for this key. Each call passes
        ' both table names and the key, so AddIt alone decides where each value is stored.
        AddIt(TABLES, TABLE1, TABLE2, key, i, 24) '1.5
        AddIt(TABLES, TABLE1, TABLE2, key, i, 33) '2.5
        AddIt(TABLES, TABLE1, TABLE2, key, i, 45) '4
        AddIt(TABLES, TABLE1, TABLE2, key, i, 58) '6
        AddIt(TABLES, TABLE1, TABLE2, key, i, 80) '10
        AddIt(TABLES, TABLE1, TABLE2, key, i, 107) '16
        AddIt(TABLES, TABLE1, TABLE2, key, i, 138) '25
        AddIt(TABLES, TABLE1, TABLE2, key, i, 171) '35
        AddIt(TABLES, TABLE1, TABLE2, key, i, 209) '50
        AddIt(TABLES, TABLE1, TABLE2, key, i, 269) '70
        AddIt(TABLES, TABLE1, TABLE2, key, i, 328) '95
        AddIt(TABLES, TABLE1, TABLE2, key, i, 382) '120
        AddIt(TABLES, TABLE1, TABLE2, key, i, 441) '150
        AddIt(TABLES, TABLE1, TABLE2, key, i, 506) '185
        AddIt(TABLES, TABLE1, TABLE2, key, i, 599) '240

        ' Reset again because the AddIt series above may have changed i, and this series needs the
        ' same zero start.
        i = 0
        ' Fifteen decimals, one per size, falling as size grows. Each value times its size stays
        ' near 22 to 23: 15.417 × 1.5 ≈ 23.1 and 0.093 × 240 ≈ 22.3. The third argument is 0 in
        ' every call, and the last argument is 2 for every key ending "/1/1".
        AddVdOther(TABLES, TABLE1, TABLE2, key, i, 15.417, 0, 2) '1.5
        AddVdOther(TABLES, TABLE1, TABLE2, key, i, 9.25, 0, 2) '2.5
        AddVdOther(TABLES, TABLE1, TABLE2, key, i, 5.738, 0, 2) '4
        AddVdOther(TABLES, TABLE1, TABLE2, key, i, 3.825, 0, 2) '6
        AddVdOther(TABLES, TABLE1, TABLE2, key, i, 2.214, 0, 2) '10
        AddVdOther(TABLES, TABLE1, TABLE2, key, i, 1.403, 0, 2) '16
        AddVdOther(TABLES, TABLE1, TABLE2, key, i, 0.904, 0, 2) '25
        AddVdOther(TABLES, TABLE1, TABLE2, key, i, 0.642, 0, 2) '35
        AddVdOther(TABLES, TABLE1, TABLE2, key, i, 0.447, 0, 2) '50
        AddVdOther(TABLES, TABLE1, TABLE2, key, i, 0.315, 0, 2) '70
        AddVdOther(TABLES, TABLE1, TABLE2, key, i, 0.239, 0, 2) '95
        AddVdOther(TABLES, TABLE1, TABLE2, key, i, 0.187, 0, 2) '120
        AddVdOther(TABLES, TABLE1, TABLE2, key, i, 0.15, 0, 2) '150
        AddVdOther(TABLES, TABLE1, TABLE2, key, i, 0.123, 0, 2) '185
        ' The series ends at the fifteenth size, matching the list length. A size added to or
        ' removed from the list needs a matching call here and in the AddIt series, or later
        ' values shift onto the wrong size.
        AddVdOther(TABLES, TABLE1, TABLE2, key, i, 0.093, 0, 2) '240

        i = 0
        ' Same first part as the previous row, but ending "/2/3". The size list and the AddVdOther
        ' decimals are identical to those of "1/1/1"; only the AddIt integers and AddVdOther's
        ' last argument differ.
        key = "1/2/3"
        TABLES(TABLE1).add(key, New ArrayList)
        TABLES(TABLE1).item(key).add(1.5) 's1
        TABLES(TABLE1).item(key).add(2.5) 's2
        TABLES(TABLE1).item(key).add(4) 's3
        TABLES(TABLE1).item(key).add(6) 's4
        TABLES(TABLE1).item(key).add(10) 's5
        TABLES(TABLE1).item(key).add(16) 's6
        TABLES(TABLE1).item(key).add(25) 's7
        TABLES(TABLE1).item(key).add(35) 's8
        TABLES(TABLE1).item(key).add(50) 's9
        TABLES(TABLE1).item(key).add(70) 's10
        TABLES(TABLE1).item(key).add(95) 's11
        TABLES(TABLE1).item(key).add(120) 's12
        TABLES(TABLE1).item(key).add(150) 's13
        TABLES(TABLE1).item(key).add(185) 's14
        TABLES(TABLE1).item(key).add(240) 's15 

        i = 0
        ' At every size these integers are lower than the "1/1/1" ones, for example 22 against 24
        ' at 1.5 and 500 against 599 at 240.
        AddIt(TABLES, TABLE1, TABLE2, key, i, 22) '1.5
        AddIt(TABLES, TABLE1, TABLE2, key, i, 30) '2.5
        AddIt(TABLES, TABLE1, TABLE2, key, i, 40) '4
        AddIt(TABLES, TABLE1, TABLE2, key, i, 52) '6
        AddIt(TABLES, TABLE1, TABLE2, key, i, 71) '10
        AddIt(TABLES, TABLE1, TABLE2, key, i, 96) '16
        AddIt(TABLES, TABLE1, TABLE2, key, i, 119) '25
        AddIt(TABLES, TABLE1, TABLE2, key, i, 147) '35
        AddIt(TABLES, TABLE1, TABLE2, key, i, 179) '50
        AddIt(TABLES, TABLE1, TABLE2, key, i, 229) '70
        AddIt(TABLES, TABLE1, TABLE2, key, i, 278) '95
        AddIt(TABLES, TABLE1, TABLE2, key, i, 322) '120
        AddIt(TABLES, TABLE1, TABLE2, key, i, 371) '150
        AddIt(TABLES, TABLE1, TABLE2, key, i, 424) '185
        AddIt(TABLES, TABLE1, TABLE2, key, i, 500) '240

        i = 0
        ' Math.Sqrt(3), about 1.732, takes the place of 2 as the last argument for every key
        ' ending "/2/3". The fifteen decimals before it are the same ones every other row uses.
        AddVdOther(TABLES, TABLE1, TABLE2, key, i, 15.417, 0, Math.Sqrt(3)) '1.5
        AddVdOther(TABLES, TABLE1, TABLE2, key, i, 9.25, 0, Math.Sqrt(3)) '2.5
        AddVdOther(TABLES, TABLE1, TABLE2, key, i, 5.738, 0, Math.Sqrt(3)) '4
        AddVdOther(TABLES, TABLE1, TABLE2, key, i, 3.825, 0, Math.Sqrt(3)) '6
        AddVdOther(TABLES, TABLE1, TABLE2, key, i, 2.214, 0, Math.Sqrt(3)) '10
        AddVdOther(TABLES, TABLE1, TABLE2, key, i, 1.403, 0, Math.Sqrt(3)) '16
        AddVdOther(TABLES, TABLE1, TABLE2, key, i, 0.904, 0, Math.Sqrt(3)) '25
        AddVdOther(TABLES, TABLE1, TABLE2, key, i, 0.642, 0, Math.Sqrt(3)) '35
        AddVdOther(TABLES, TABLE1, TABLE2, key, i, 0.447, 0, Math.Sqrt(3)) '50
        AddVdOther(TABLES, TABLE1, TABLE2, key, i, 0.315, 0, Math.Sqrt(3)) '70
        AddVdOther(TABLES, TABLE1, TABLE2, key, i, 0.239, 0, Math.Sqrt(3)) '95
        AddVdOther(TABLES, TABLE1, TABLE2, key, i, 0.187, 0, Math.Sqrt(3)) '120
        AddVdOther(TABLES, TABLE1, TABLE2, key, i, 0.15, 0, Math.Sqrt(3)) '150
        AddVdOther(TABLES, TABLE1, TABLE2, key, i, 0.123, 0, Math.Sqrt(3)) '185
        AddVdOther(TABLES, TABLE1, TABLE2, key, i, 0.093, 0, Math.Sqrt(3)) '240


        ' i is not reset before this key. Filling the size list does not use i, and the reset
        ' before the AddIt series covers it.
        key = "11/1/1"
        TABLES(TABLE1).add(key, New ArrayList)
        TABLES(TABLE1).item(key).add(1.5) 's1
        TABLES(TABLE1).item(key).add(2.5) 's2
        TABLES(TABLE1).item(key).add(4) 's3
        TABLES(TABLE1).item(key).add(6) 's4
        TABLES(TABLE1).item(key).add(10) 's5
        TABLES(TABLE1).item(key).add(16) 's6
        TABLES(TABLE1).item(key).add(25) 's7
        TABLES(TABLE1).item(key).add(35) 's8
        TABLES(TABLE1).item(key).add(50) 's9
        TABLES(TABLE1).item(key).add(70) 's10
        TABLES(TABLE1).item(key).add(95) 's11
        TABLES(TABLE1).item(key).add(120) 's12
        TABLES(TABLE1).item(key).add(150) 's13
        TABLES(TABLE1).item(key).add(185) 's14
        TABLES(TABLE1).item(key).add(240) 's15

        i = 0
        ' For first part 11, each value is above the first-part-1 value at the same size, for
        ' example 26 against 24 at 1.5 and 641 against 599 at 240.
        AddIt(TABLES, TABLE1, TABLE2, key, i, 26) '1.5
        AddIt(TABLES, TABLE1, TABLE2, key, i, 36) '2.5
        AddIt(TABLES, TABLE1, TABLE2, key, i, 49) '4
        AddIt(TABLES, TABLE1, TABLE2, key, i, 63) '6
        AddIt(TABLES, TABLE1, TABLE2, key, i, 86) '10
        AddIt(TABLES, TABLE1, TABLE2, key, i, 115) '16
        AddIt(TABLES, TABLE1, TABLE2, key, i, 149) '25
        AddIt(TABLES, TABLE1, TABLE2, key, i, 185) '35
        AddIt(TABLES, TABLE1, TABLE2, key, i, 225) '50
        AddIt(TABLES, TABLE1, TABLE2, key, i, 289) '70
        AddIt(TABLES, TABLE1, TABLE2, key, i, 352) '95
        AddIt(TABLES, TABLE1, TABLE2, key, i, 410) '120
        AddIt(TABLES, TABLE1, TABLE2, key, i, 473) '150
        AddIt(TABLES, TABLE1, TABLE2, key, i, 542) '185
        AddIt(TABLES, TABLE1, TABLE2, key, i, 641) '240

        i = 0
        ' Identical to the "1/1/1" series, including the factor 2; only the key they are stored
        ' against differs.
        AddVdOther(TABLES, TABLE1, TABLE2, key, i, 15.417, 0, 2) '1.5
        AddVdOther(TABLES, TABLE1, TABLE2, key, i, 9.25, 0, 2) '2.5
        AddVdOther(TABLES, TABLE1, TABLE2, key, i, 5.738, 0, 2) '4
        AddVdOther(TABLES, TABLE1, TABLE2, key, i, 3.825, 0, 2) '6
        AddVdOther(TABLES, TABLE1, TABLE2, key, i, 2.214, 0, 2) '10
        AddVdOther(TABLES, TABLE1, TABLE2, key, i, 1.403, 0, 2) '16
        AddVdOther(TABLES, TABLE1, TABLE2, key, i, 0.904, 0, 2) '25
        AddVdOther(TABLES, TABLE1, TABLE2, key, i, 0.642, 0, 2) '35
        AddVdOther(TABLES, TABLE1, TABLE2, key, i, 0.447, 0, 2) '50
        AddVdOther(TABLES, TABLE1, TABLE2, key, i, 0.315, 0, 2) '70
        AddVdOther(TABLES, TABLE1, TABLE2, key, i, 0.239, 0, 2) '95
        AddVdOther(TABLES, TABLE1, TABLE2, key, i, 0.187, 0, 2) '120
        AddVdOther(TABLES, TABLE1, TABLE2, key, i, 0.15, 0, 2) '150
        AddVdOther(TABLES, TABLE1, TABLE2, key, i, 0.123, 0, 2) '185
        AddVdOther(TABLES, TABLE1, TABLE2, key, i, 0.093, 0, 2) '240

        i = 0
        ' The "/2/3" companion of "11/1/1", built the same way with its own key.
        key = "11/2/3"
        TABLES(TABLE1).add(key, New ArrayList)
        TABLES(TABLE1).item(key).add(1.5) 's1
        TABLES(TABLE1).item(key).add(2.5) 's2
        TABLES(TABLE1).item(key).add(4) 's3
        TABLES(TABLE1).item(key).add(6) 's4
        TABLES(TABLE1).item(key).add(10) 's5
        TABLES(TABLE1).item(key).add(16) 's6
        TABLES(TABLE1).item(key).add(25) 's7
        TABLES(TABLE1).item(key).add(35) 's8
        TABLES(TABLE1).item(key).add(50) 's9
        TABLES(TABLE1).item(key).add(70) 's10
        TABLES(TABLE1).item(key).add(95) 's11
        TABLES(TABLE1).item(key).add(120) 's12
        TABLES(TABLE1).item(key).add(150) 's13
        TABLES(TABLE1).item(key).add(185) 's14
        TABLES(TABLE1).item(key).add(240) 's15

        i = 0
        ' Each value is below its "11/1/1" counterpart, for example 23 against 26 at 1.5 and 538
        ' against 641 at 240.
        AddIt(TABLES, TABLE1, TABLE2, key, i, 23) '1.5
        AddIt(TABLES, TABLE1, TABLE2, key, i, 32) '2.5
        AddIt(TABLES, TABLE1, TABLE2, key, i, 42) '4
        AddIt(TABLES, TABLE1, TABLE2, key, i, 54) '6
        AddIt(TABLES, TABLE1, TABLE2, key, i, 75) '10
        AddIt(TABLES, TABLE1, TABLE2, key, i, 100) '16
        AddIt(TABLES, TABLE1, TABLE2, key, i, 127) '25
        AddIt(TABLES, TABLE1, TABLE2, key, i, 158) '35
        AddIt(TABLES, TABLE1, TABLE2, key, i, 192) '50
        AddIt(TABLES, TABLE1, TABLE2, key, i, 246) '70
        AddIt(TABLES, TABLE1, TABLE2, key, i, 298) '95
        AddIt(TABLES, TABLE1, TABLE2, key, i, 346) '120
        AddIt(TABLES, TABLE1, TABLE2, key, i, 399) '150
        AddIt(TABLES, TABLE1, TABLE2, key, i, 456) '185
        AddIt(TABLES, TABLE1, TABLE2, key, i, 538) '240

        i = 0
        ' Same decimals as every row, here with Math.Sqrt(3) as the last argument because the key
        ' ends "/2/3".
        AddVdOther(TABLES, TABLE1, TABLE2, key, i, 15.417, 0, Math.Sqrt(3)) '1.5
        AddVdOther(TABLES, TABLE1, TABLE2, key, i, 9.25, 0, Math.Sqrt(3)) '2.5
        AddVdOther(TABLES, TABLE1, TABLE2, key, i, 5.738, 0, Math.Sqrt(3)) '4
        AddVdOther(TABLES, TABLE1, TABLE2, key, i, 3.825, 0, Math.Sqrt(3)) '6
        AddVdOther(TABLES, TABLE1, TABLE2, key, i, 2.214, 0, Math.Sqrt(3)) '10
        AddVdOther(TABLES, TABLE1, TABLE2, key, i, 1.403, 0, Math.Sqrt(3)) '16
        AddVdOther(TABLES, TABLE1, TABLE2, key, i, 0.904, 0, Math.Sqrt(3)) '25
        AddVdOther(TABLES, TABLE1, TABLE2, key, i, 0.642, 0, Math.Sqrt(3)) '35
        AddVdOther(TABLES, TABLE1, TABLE2, key, i, 0.447, 0, Math.Sqrt(3)) '50
        AddVdOther(TABLES, TABLE1, TABLE2, key, i, 0.315, 0, Math.Sqrt(3)) '70
        AddVdOther(TABLES, TABLE1, TABLE2, key, i, 0.239, 0, Math.Sqrt(3)) '95
        AddVdOther(TABLES, TABLE1, TABLE2, key, i, 0.187, 0, Math.Sqrt(3)) '120
        AddVdOther(TABLES, TABLE1, TABLE2, key, i, 0.15, 0, Math.Sqrt(3)) '150
        AddVdOther(TABLES, TABLE1, TABLE2, key, i, 0.123, 0, Math.Sqrt(3)) '185
        AddVdOther(TABLES, TABLE1, TABLE2, key, i, 0.093, 0, Math.Sqrt(3)) '240


        ' First part 23, again with the unchanged fifteen-size list.
        key = "23/1/1"
        TABLES(TABLE1).add(key, New ArrayList)
        TABLES(TABLE1).item(key).add(1.5) 's1
        TABLES(TABLE1).item(key).add(2.5) 's2
        TABLES(TABLE1).item(key).add(4) 's3
        TABLES(TABLE1).item(key).add(6) 's4
        TABLES(TABLE1).item(key).add(10) 's5
        TABLES(TABLE1).item(key).add(16) 's6
        TABLES(TABLE1).item(key).add(25) 's7
        TABLES(TABLE1).item(key).add(35) 's8
        TABLES(TABLE1).item(key).add(50) 's9
        TABLES(TABLE1).item(key).add(70) 's10
        TABLES(TABLE1).item(key).add(95) 's11
        TABLES(TABLE1).item(key).add(120) 's12
        TABLES(TABLE1).item(key).add(150) 's13
        TABLES(TABLE1).item(key).add(185) 's14
        TABLES(TABLE1).item(key).add(240) 's15

        i = 0
        ' Compared with first part 11, these values start slightly higher at the smallest size (27
        ' against 26) but end far lower (448 against 641 at 240). No single factor turns one row
        ' into another, so each series has to be entered in full.
        AddIt(TABLES, TABLE1, TABLE2, key, i, 27) '1.5
        AddIt(TABLES, TABLE1, TABLE2, key, i, 35) '2.5
        AddIt(TABLES, TABLE1, TABLE2, key, i, 46) '4
        AddIt(TABLES, TABLE1, TABLE2, key, i, 58) '6
        AddIt(TABLES, TABLE1, TABLE2, key, i, 77) '10
        AddIt(TABLES, TABLE1, TABLE2, key, i, 100) '16
        AddIt(TABLES, TABLE1, TABLE2, key, i, 129) '25
        AddIt(TABLES, TABLE1, TABLE2, key, i, 155) '35
        AddIt(TABLES, TABLE1, TABLE2, key, i, 183) '50
        AddIt(TABLES, TABLE1, TABLE2, key, i, 225) '70
        AddIt(TABLES, TABLE1, TABLE2, key, i, 270) '95
        AddIt(TABLES, TABLE1, TABLE2, key, i, 306) '120
        AddIt(TABLES, TABLE1, TABLE2, key, i, 343) '150
        AddIt(TABLES, TABLE1, TABLE2, key, i, 387) '185
        AddIt(TABLES, TABLE1, TABLE2, key, i, 448) '240

        i = 0
        ' Same fifteen decimals and factor 2 as the other "/1/1" rows.
        AddVdOther(TABLES, TABLE1, TABLE2, key, i, 15.417, 0, 2) '1.5
        AddVdOther(TABLES, TABLE1, TABLE2, key, i, 9.25, 0, 2) '2.5
        AddVdOther(TABLES, TABLE1, TABLE2, key, i, 5.738, 0, 2) '4
        AddVdOther(TABLES, TABLE1, TABLE2, key, i, 3.825, 0, 2) '6
        AddVdOther(TABLES, TABLE1, TABLE2, key, i, 2.214, 0, 2) '10
        AddVdOther(TABLES, TABLE1, TABLE2, key, i, 1.403, 0, 2) '16
        AddVdOther(TABLES, TABLE1, TABLE2, key, i, 0.904, 0, 2) '25
        AddVdOther(TABLES, TABLE1, TABLE2, key, i, 0.642, 0, 2) '35
        AddVdOther(TABLES, TABLE1, TABLE2, key, i, 0.447, 0, 2) '50
        AddVdOther(TABLES, TABLE1, TABLE2, key, i, 0.315, 0, 2) '70
        AddVdOther(TABLES, TABLE1, TABLE2, key, i, 0.239, 0, 2) '95
        AddVdOther(TABLES, TABLE1, TABLE2, key, i, 0.187, 0, 2) '120
        AddVdOther(TABLES, TABLE1, TABLE2, key, i, 0.15, 0, 2) '150
        AddVdOther(TABLES, TABLE1, TABLE2, key, i, 0.123, 0, 2) '185
        AddVdOther(TABLES, TABLE1, TABLE2, key, i, 0.093, 0, 2) '240

        i = 0
        ' The "/2/3" row for first part 23.
        key = "23/2/3"
        TABLES(TABLE1).add(key, New ArrayList)
        TABLES(TABLE1).item(key).add(1.5) 's1
        TABLES(TABLE1).item(key).add(2.5) 's2
        TABLES(TABLE1).item(key).add(4) 's3
        TABLES(TABLE1).item(key).add(6) 's4
        TABLES(TABLE1).item(key).add(10) 's5
        TABLES(TABLE1).item(key).add(16) 's6
        TABLES(TABLE1).item(key).add(25) 's7
        TABLES(TABLE1).item(key).add(35) 's8
        TABLES(TABLE1).item(key).add(50) 's9
        TABLES(TABLE1).item(key).add(70) 's10
        TABLES(TABLE1).item(key).add(95) 's11
        TABLES(TABLE1).item(key).add(120) 's12
        TABLES(TABLE1).item(key).add(150) 's13
        TABLES(TABLE1).item(key).add(185) 's14
        TABLES(TABLE1).item(key).add(240) 's15

        i = 0
        ' Each value is below its "23/1/1" counterpart, from 23 against 27 at 1.5 to 375 against
        ' 448 at 240.
        AddIt(TABLES, TABLE1, TABLE2, key, i, 23) '1.5
        AddIt(TABLES, TABLE1, TABLE2, key, i, 30) '2.5
        AddIt(TABLES, TABLE1, TABLE2, key, i, 39) '4
        AddIt(TABLES, TABLE1, TABLE2, key, i, 49) '6
        AddIt(TABLES, TABLE1, TABLE2, key, i, 65) '10
        AddIt(TABLES, TABLE1, TABLE2, key, i, 84) '16
        AddIt(TABLES, TABLE1, TABLE2, key, i, 107) '25
        AddIt(TABLES, TABLE1, TABLE2, key, i, 129) '35
        AddIt(TABLES, TABLE1, TABLE2, key, i, 153) '50
        AddIt(TABLES, TABLE1, TABLE2, key, i, 188) '70
        AddIt(TABLES, TABLE1, TABLE2, key, i, 226) '95
        AddIt(TABLES, TABLE1, TABLE2, key, i, 257) '120
        AddIt(TABLES, TABLE1, TABLE2, key, i, 287) '150
        AddIt(TABLES, TABLE1, TABLE2, key, i, 324) '185
        AddIt(TABLES, TABLE1, TABLE2, key, i, 375) '240

        i = 0
        ' Same decimals, with Math.Sqrt(3) because the key ends "/2/3".
        AddVdOther(TABLES, TABLE1, TABLE2, key, i, 15.417, 0, Math.Sqrt(3)) '1.5
        AddVdOther(TABLES, TABLE1, TABLE2, key, i, 9.25, 0, Math.Sqrt(3)) '2.5
        AddVdOther(TABLES, TABLE1, TABLE2, key, i, 5.738, 0, Math.Sqrt(3)) '4
        AddVdOther(TABLES, TABLE1, TABLE2, key, i, 3.825, 0, Math.Sqrt(3)) '6
        AddVdOther(TABLES, TABLE1, TABLE2, key, i, 2.214, 0, Math.Sqrt(3)) '10
        AddVdOther(TABLES, TABLE1, TABLE2, key, i, 1.403, 0, Math.Sqrt(3)) '16
        AddVdOther(TABLES, TABLE1, TABLE2, key, i, 0.904, 0, Math.Sqrt(3)) '25
        AddVdOther(TABLES, TABLE1, TABLE2, key, i, 0.642, 0, Math.Sqrt(3)) '35
        AddVdOther(TABLES, TABLE1, TABLE2, key, i, 0.447, 0, Math.Sqrt(3)) '50
        AddVdOther(TABLES, TABLE1, TABLE2, key, i, 0.315, 0, Math.Sqrt(3)) '70
        AddVdOther(TABLES, TABLE1, TABLE2, key, i, 0.239, 0, Math.Sqrt(3)) '95
        AddVdOther(TABLES, TABLE1, TABLE2, key, i, 0.187, 0, Math.Sqrt(3)) '120
        AddVdOther(TABLES, TABLE1, TABLE2, key, i, 0.15, 0, Math.Sqrt(3)) '150
        AddVdOther(TABLES, TABLE1, TABLE2, key, i, 0.123, 0, Math.Sqrt(3)) '185
        AddVdOther(TABLES, TABLE1, TABLE2, key, i, 0.093, 0, Math.Sqrt(3)) '240


        ' First part 24, the last pair of rows.
        key = "24/1/1"
        TABLES(TABLE1).add(key, New ArrayList)
        TABLES(TABLE1).item(key).add(1.5) 's1
        TABLES(TABLE1).item(key).add(2.5) 's2
        TABLES(TABLE1).item(key).add(4) 's3
        TABLES(TABLE1).item(key).add(6) 's4
        TABLES(TABLE1).item(key).add(10) 's5
        TABLES(TABLE1).item(key).add(16) 's6
        TABLES(TABLE1).item(key).add(25) 's7
        TABLES(TABLE1).item(key).add(35) 's8
        TABLES(TABLE1).item(key).add(50) 's9
        TABLES(TABLE1).item(key).add(70) 's10
        TABLES(TABLE1).item(key).add(95) 's11
        TABLES(TABLE1).item(key).add(120) 's12
        TABLES(TABLE1).item(key).add(150) 's13
        TABLES(TABLE1).item(key).add(185) 's14
        TABLES(TABLE1).item(key).add(240) 's15

        i = 0
        ' Each value is below the "23/1/1" value at the same size, from 25 against 27 at 1.5 to
        ' 395 against 448 at 240.
        AddIt(TABLES, TABLE1, TABLE2, key, i, 25) '1.5
        AddIt(TABLES, TABLE1, TABLE2, key, i, 33) '2.5
        AddIt(TABLES, TABLE1, TABLE2, key, i, 43) '4
        AddIt(TABLES, TABLE1, TABLE2, key, i, 53) '6
        AddIt(TABLES, TABLE1, TABLE2, key, i, 71) '10
        AddIt(TABLES, TABLE1, TABLE2, key, i, 91) '16
        AddIt(TABLES, TABLE1, TABLE2, key, i, 116) '25
        AddIt(TABLES, TABLE1, TABLE2, key, i, 139) '35
        AddIt(TABLES, TABLE1, TABLE2, key, i, 164) '50
        AddIt(TABLES, TABLE1, TABLE2, key, i, 203) '70
        AddIt(TABLES, TABLE1, TABLE2, key, i, 239) '95
        AddIt(TABLES, TABLE1, TABLE2, key, i, 271) '120
        AddIt(TABLES, TABLE1, TABLE2, key, i, 306) '150
        AddIt(TABLES, TABLE1, TABLE2, key, i, 343) '185
        AddIt(TABLES, TABLE1, TABLE2, key, i, 395) '240

        i = 0
        ' Same decimals and factor 2, which completes the four "/1/1" rows.
        AddVdOther(TABLES, TABLE1, TABLE2, key, i, 15.417, 0, 2) '1.5
        AddVdOther(TABLES, TABLE1, TABLE2, key, i, 9.25, 0, 2) '2.5
        AddVdOther(TABLES, TABLE1, TABLE2, key, i, 5.738, 0, 2) '4
        AddVdOther(TABLES, TABLE1, TABLE2, key, i, 3.825, 0, 2) '6
        AddVdOther(TABLES, TABLE1, TABLE2, key, i, 2.214, 0, 2) '10
        AddVdOther(TABLES, TABLE1, TABLE2, key, i, 1.403, 0, 2) '16
        AddVdOther(TABLES, TABLE1, TABLE2, key, i, 0.904, 0, 2) '25
        AddVdOther(TABLES, TABLE1, TABLE2, key, i, 0.642, 0, 2) '35
        AddVdOther(TABLES, TABLE1, TABLE2, key, i, 0.447, 0, 2) '50
        AddVdOther(TABLES, TABLE1, TABLE2, key, i, 0.315, 0, 2) '70
        AddVdOther(TABLES, TABLE1, TABLE2, key, i, 0.239, 0, 2) '95
        AddVdOther(TABLES, TABLE1, TABLE2, key, i, 0.187, 0, 2) '120
        AddVdOther(TABLES, TABLE1, TABLE2, key, i, 0.15, 0, 2) '150
        AddVdOther(TABLES, TABLE1, TABLE2, key, i, 0.123, 0, 2) '185
        AddVdOther(TABLES, TABLE1, TABLE2, key, i, 0.093, 0, 2) '240

        i = 0
        ' The last key. After this block TABLE1 holds eight ArrayLists of fifteen sizes each.
        key = "24/2/3"
        TABLES(TABLE1).add(key, New ArrayList)
        TABLES(TABLE1).item(key).add(1.5) 's1
        TABLES(TABLE1).item(key).add(2.5) 's2
        TABLES(TABLE1).item(key).add(4) 's3
        TABLES(TABLE1).item(key).add(6) 's4
        TABLES(TABLE1).item(key).add(10) 's5
        TABLES(TABLE1).item(key).add(16) 's6
        TABLES(TABLE1).item(key).add(25) 's7
        TABLES(TABLE1).item(key).add(35) 's8
        TABLES(TABLE1).item(key).add(50) 's9
        TABLES(TABLE1).item(key).add(70) 's10
        TABLES(TABLE1).item(key).add(95) 's11
        TABLES(TABLE1).item(key).add(120) 's12
        TABLES(TABLE1).item(key).add(150) 's13
        TABLES(TABLE1).item(key).add(185) 's14
        TABLES(TABLE1).item(key).add(240) 's15

        i = 0
        ' This series starts and ends lower than any other row in the function: 21 at 1.5 and 324
        ' at 240.
        AddIt(TABLES, TABLE1, TABLE2, key, i, 21) '1.5
        AddIt(TABLES, TABLE1, TABLE2, key, i, 28) '2.5
        AddIt(TABLES, TABLE1, TABLE2, key, i, 36) '4
        AddIt(TABLES, TABLE1, TABLE2, key, i, 44) '6
        AddIt(TABLES, TABLE1, TABLE2, key, i, 58) '10
        AddIt(TABLES, TABLE1, TABLE2, key, i, 75) '16
        AddIt(TABLES, TABLE1, TABLE2, key, i, 96) '25
        AddIt(TABLES, TABLE1, TABLE2, key, i, 115) '35
        AddIt(TABLES, TABLE1, TABLE2, key, i, 135) '50
        AddIt(TABLES, TABLE1, TABLE2, key, i, 167) '70
        AddIt(TABLES, TABLE1, TABLE2, key, i, 197) '95
        AddIt(TABLES, TABLE1, TABLE2, key, i, 223) '120
        AddIt(TABLES, TABLE1, TABLE2, key, i, 251) '150
        AddIt(TABLES, TABLE1, TABLE2, key, i, 281) '185
        AddIt(TABLES, TABLE1, TABLE2, key, i, 324) '240

        i = 0
        ' The final AddVdOther series, with Math.Sqrt(3) because the key ends "/2/3".
        AddVdOther(TABLES, TABLE1, TABLE2, key, i, 15.417, 0, Math.Sqrt(3)) '1.5
        AddVdOther(TABLES, TABLE1, TABLE2, key, i, 9.25, 0, Math.Sqrt(3)) '2.5
        AddVdOther(TABLES, TABLE1, TABLE2, key, i, 5.738, 0, Math.Sqrt(3)) '4
        AddVdOther(TABLES, TABLE1, TABLE2, key, i, 3.825, 0, Math.Sqrt(3)) '6
        AddVdOther(TABLES, TABLE1, TABLE2, key, i, 2.214, 0, Math.Sqrt(3)) '10
        AddVdOther(TABLES, TABLE1, TABLE2, key, i, 1.403, 0, Math.Sqrt(3)) '16
        AddVdOther(TABLES, TABLE1, TABLE2, key, i, 0.904, 0, Math.Sqrt(3)) '25
        AddVdOther(TABLES, TABLE1, TABLE2, key, i, 0.642, 0, Math.Sqrt(3)) '35
        AddVdOther(TABLES, TABLE1, TABLE2, key, i, 0.447, 0, Math.Sqrt(3)) '50
        AddVdOther(TABLES, TABLE1, TABLE2, key, i, 0.315, 0, Math.Sqrt(3)) '70
        AddVdOther(TABLES, TABLE1, TABLE2, key, i, 0.239, 0, Math.Sqrt(3)) '95
        AddVdOther(TABLES, TABLE1, TABLE2, key, i, 0.187, 0, Math.Sqrt(3)) '120
        AddVdOther(TABLES, TABLE1, TABLE2, key, i, 0.15, 0, Math.Sqrt(3)) '150
        AddVdOther(TABLES, TABLE1, TABLE2, key, i, 0.123, 0, Math.Sqrt(3)) '185
        AddVdOther(TABLES, TABLE1, TABLE2, key, i, 0.093, 0, Math.Sqrt(3)) '240

        ' The result is the constant 0 whatever was loaded. A failure reaches the caller only as
        ' an exception from Hashtable.Add or from the helpers, never through this value.
        Return 0
    End Function

End Module
