' Registers one family of numeric lookup rows in a caller-supplied Hashtable of tables.
' load_17_tables4G1Hx9 adds two empty inner Hashtables named "4G1AHx0.9" and "4G1BH ", then
' handles seventeen row keys with the same pattern. For each key it stores an ArrayList of
' ascending numbers in the first table, then makes one run of AddIt calls and one run of AddVd
' calls, each as long as the list. Both helpers receive the outer table, both table names, the
' current key and the counter i, which is reset to 0 before each run. Because Hashtable.Add
' rejects an existing key, the method can succeed only once per TABLES instance.
Partial Module load_data_tables17
    ''' <summary>
    ''' TABLES must not be Nothing and must not yet hold either table name. The function has no As
    ''' clause, so its result is typed Object, and its only exit returns 0. Hashtable items come
    ''' back as Object, so every .add and .item call on TABLES(...) below is resolved by late
    ''' binding at run time. A misspelled member name therefore fails only when its line executes,
    ''' not when the code is compiled.
    ''' </summary>
    Friend Function load_17_tables4G1Hx9(ByVal TABLES As Hashtable)

        ' Key of the inner table that receives one ArrayList per row key. It is also the first
        ' table name passed to every AddIt and AddVd call.
        Dim TABLENAME_16 As String = "4G1AHx0.9"
        ' The name ends in a space, so a lookup must use "4G1BH " exactly; "4G1BH" without the
        ' space is a different Hashtable key. This method never writes to this table itself. It
        ' only creates the table and passes its name to AddIt and AddVd.
        Dim TABLENAME_16H As String = "4G1BH "

        ' Hashtable.Add throws ArgumentException when the key is already present, for example on a
        ' second call with the same TABLES. That stops the method before any row is written.
        TABLES.Add(TABLENAME_16, New Hashtable)
        ' If this Add throws after the previous one succeeded, "4G1AHx0.9" stays registered with
        ' an empty table, since nothing here removes it.
        TABLES.Add(TABLENAME_16H, New Hashtable)

        ' Counter handed to every AddIt and AddVd call. It is set back to 0 before each run of
        ' calls, so each run is handed 0 on its first call, whatever value the previous run left
        ' in it.
        Dim i As Integer = 0
        ' Row keys are three integers joined by slashes, and the inner table finds them only by
        ' their exact string. Across this method, keys whose last segment is 1 get AddVd first
        ' values starting 42.0, 28.0, 17.0. Keys ending in 3 get first values starting 36.0, 24.0,
        ' 14.0.
        Dim key_row As String = "1/1/1"
        TABLES(TABLENAME_16).add(key_row, New ArrayList)
        ' Integer literals such as 1, 4 and 240 are boxed as Integer, while 1.5 and 2.5 are boxed
        ' as Double, so the list holds mixed types. Reading an entry with CDbl handles both kinds.
        ' DirectCast(..., Double) on an Integer entry throws InvalidCastException.
        TABLES(TABLENAME_16).item(key_row).add(1)
        TABLES(TABLENAME_16).item(key_row).add(1.5)
        TABLES(TABLENAME_16).item(key_row).add(2.5)
        TABLES(TABLENAME_16).item(key_row).add(4)
        TABLES(TABLENAME_16).item(key_row).add(6)
        TABLES(TABLENAME_16).item(key_row).add(10)
        TABLES(TABLENAME_16).item(key_row).add(16)
        TABLES(TABLENAME_16).item(key_row).add(25)
        TABLES(TABLENAME_16).item(key_row).add(35)
        TABLES(TABLENAME_16).item(key_row).add(50)
        TABLES(TABLENAME_16).item(key_row).add(70)
        TABLES(TABLENAME_16).item(key_row).add(95)
        TABLES(TABLENAME_16).item(key_row).add(120)
        TABLES(TABLENAME_16).item(key_row).add(150)
        TABLES(TABLENAME_16).item(key_row).add(185)
        ' The list has sixteen entries, ascending from 1 to 240, and every long row in this method
        ' uses this same sequence. Each row gets its own ArrayList, so editing one row's list
        ' leaves the others unchanged.
        TABLES(TABLENAME_16).item(key_row).add(240)

        ' Reset so the AddIt run below is handed i = 0 on its first call.
        i = 0
        ' Sixteen AddIt calls, made in the same order as the list entries above, with values
        ' rising from 17.55 to 462.6. Every long row here keeps three counts equal: 16 list
        ' entries, 16 AddIt calls and 16 AddVd calls. Adding a value to one run without the others
        ' breaks that match.
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 17.55)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 22.5)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 30.6)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 40.5)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 51.3)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 69.3)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 91.8)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 119.7)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 146.7)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 181.8)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 222.3)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 266.4)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 306)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 349.2)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 396)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 462.6)

        ' Reset again so the AddVd run also starts from i = 0, independent of any value the AddIt
        ' run left in it.
        i = 0
        ' Each AddVd call carries two values. The first values fall steadily over the sixteen
        ' calls, from 42.0 down to 0.19. The second value is 0.0 for the first seven calls and
        ' nonzero from the eighth call on, a split that holds in every row of this method.
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 42.0, 0.0)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 28.0, 0.0)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 17.0, 0.0)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 10.0, 0.0)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 7.0, 0.0)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 4.2, 0.0)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 2.6, 0.0)
        ' First call in this row with a nonzero second value. Counting by order, it is the eighth
        ' call, beside the eighth list entry (25) and the eighth AddIt value (119.7). From here
        ' the second values never rise: 0.2, 0.195, 0.185 down to 0.16.
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 1.65, 0.2)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 1.2, 0.195)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 0.89, 0.185)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 0.62, 0.18)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 0.46, 0.175)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 0.37, 0.17)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 0.3, 0.17)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 0.25, 0.165)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 0.19, 0.16)

        ' The same variables are reused for a new block. The list for "1/2/3" is a fresh
        ' ArrayList, not shared with "1/1/1".
        key_row = "1/2/3"
        ' Adding an existing key_row to this inner table again would throw ArgumentException, so
        ' each block needs a key not used before. The seventeen keys here are all distinct.
        TABLES(TABLENAME_16).add(key_row, New ArrayList)
        TABLES(TABLENAME_16).item(key_row).add(1)
        TABLES(TABLENAME_16).item(key_row).add(1.5)
        TABLES(TABLENAME_16).item(key_row).add(2.5)
        TABLES(TABLENAME_16).item(key_row).add(4)
        TABLES(TABLENAME_16).item(key_row).add(6)
        TABLES(TABLENAME_16).item(key_row).add(10)
        TABLES(TABLENAME_16).item(key_row).add(16)
        TABLES(TABLENAME_16).item(key_row).add(25)
        TABLES(TABLENAME_16).item(key_row).add(35)
        TABLES(TABLENAME_16).item(key_row).add(50)
        TABLES(TABLENAME_16).item(key_row).add(70)
        TABLES(TABLENAME_16).item(key_row).add(95)
        TABLES(TABLENAME_16).item(key_row).add(120)
        TABLES(TABLENAME_16).item(key_row).add(150)
        TABLES(TABLENAME_16).item(key_row).add(185)
        TABLES(TABLENAME_16).item(key_row).add(240)

        i = 0
        ' Each of these sixteen values is below the one at the same position in "1/1/1". For
        ' example, the first is 16.2 against 17.55 and the last is 411.3 against 462.6.
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 16.2)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 20.7)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 27.9)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 36.9)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 46.8)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 63.0)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 82.8)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 108.0)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 132.3)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 162.9)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 198.9)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 237.6)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 272.7)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 311.4)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 352.8)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 411.3)

        i = 0
        ' Like every row whose key ends in 3, the first values start 36.0, 24.0, 14.0, 9.1. Once
        ' they turn nonzero at the eighth call, the second values run from 0.25 down to 0.2.
        ' "11/2/3" repeats this whole run pair for pair.
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 36.0, 0.0)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 24.0, 0.0)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 14.0, 0.0)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 9.1, 0.0)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 6.0, 0.0)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 3.6, 0.0)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 2.3, 0.0)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 1.45, 0.25)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 1.05, 0.24)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 0.79, 0.24)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 0.55, 0.23)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 0.41, 0.22)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 0.33, 0.22)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 0.29, 0.21)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 0.25, 0.21)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 0.21, 0.2)

        ' The leading segments used in this method are 1, 11, 12 and 13. Within each leading
        ' segment the middle segments do not repeat, for example 1, 2, 3, 9 and 10 under 1.
        key_row = "1/3/3"
        TABLES(TABLENAME_16).add(key_row, New ArrayList)
        TABLES(TABLENAME_16).item(key_row).add(1)
        TABLES(TABLENAME_16).item(key_row).add(1.5)
        TABLES(TABLENAME_16).item(key_row).add(2.5)
        TABLES(TABLENAME_16).item(key_row).add(4)
        TABLES(TABLENAME_16).item(key_row).add(6)
        TABLES(TABLENAME_16).item(key_row).add(10)
        TABLES(TABLENAME_16).item(key_row).add(16)
        TABLES(TABLENAME_16).item(key_row).add(25)
        TABLES(TABLENAME_16).item(key_row).add(35)
        TABLES(TABLENAME_16).item(key_row).add(50)
        TABLES(TABLENAME_16).item(key_row).add(70)
        TABLES(TABLENAME_16).item(key_row).add(95)
        TABLES(TABLENAME_16).item(key_row).add(120)
        TABLES(TABLENAME_16).item(key_row).add(150)
        TABLES(TABLENAME_16).item(key_row).add(185)
        TABLES(TABLENAME_16).item(key_row).add(240)

        i = 0
        ' At every position these are the lowest AddIt values among the sixteen-entry rows in this
        ' method, from 14.4 at the first call to 390.6 at the sixteenth.
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 14.4)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 18.9)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 25.2)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 33.3)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 43.2)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 58.5)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 77.4)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 100.8)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 123.3)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 152.1)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 186.3)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 224.1)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 257.4)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 294.3)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 333.9)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 390.6)

        i = 0
        ' The first nine first values match "1/2/3" (36.0 through 1.05). From the tenth call they
        ' differ slightly: 0.78 here against 0.79 there. The second values here, 0.17 falling to
        ' 0.14, are lower than in "1/2/3". "11/3/3" and "12/5/3" repeat this run exactly.
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 36.0, 0.0)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 24.0, 0.0)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 14.0, 0.0)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 9.1, 0.0)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 6.0, 0.0)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 3.6, 0.0)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 2.3, 0.0)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 1.45, 0.17)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 1.05, 0.165)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 0.78, 0.16)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 0.54, 0.155)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 0.4, 0.15)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 0.32, 0.15)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 0.26, 0.145)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 0.21, 0.14)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 0.165, 0.14)

        ' First key with a two-digit leading segment. Its list, AddIt run and AddVd run match
        ' "12/1/1" and "12/2/1" value for value. Each block writes its own literals, though, so a
        ' change to one of these rows does not reach the others.
        key_row = "11/1/1"
        TABLES(TABLENAME_16).add(key_row, New ArrayList)
        TABLES(TABLENAME_16).item(key_row).add(1)
        TABLES(TABLENAME_16).item(key_row).add(1.5)
        TABLES(TABLENAME_16).item(key_row).add(2.5)
        TABLES(TABLENAME_16).item(key_row).add(4)
        TABLES(TABLENAME_16).item(key_row).add(6)
        TABLES(TABLENAME_16).item(key_row).add(10)
        TABLES(TABLENAME_16).item(key_row).add(16)
        TABLES(TABLENAME_16).item(key_row).add(25)
        TABLES(TABLENAME_16).item(key_row).add(35)
        TABLES(TABLENAME_16).item(key_row).add(50)
        TABLES(TABLENAME_16).item(key_row).add(70)
        TABLES(TABLENAME_16).item(key_row).add(95)
        TABLES(TABLENAME_16).item(key_row).add(120)
        TABLES(TABLENAME_16).item(key_row).add(150)
        TABLES(TABLENAME_16).item(key_row).add(185)
        TABLES(TABLENAME_16).item(key_row).add(240)

        i = 0
        ' Sixteen values from 18.9 to 496.8. The same run appears in "12/1/1" and "12/2/1", and
        ' its first eight values reappear in "11/8/1" and "13/3/1".
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 18.9)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 23.4)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 32.4)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 42.3)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 54.0)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 73.8)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 98.1)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 127.8)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 156.6)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 193.5)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 237.6)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 285.3)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 327.6)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 374.4)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 424.8)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 496.8)

        i = 0
        ' Identical to the AddVd run of "1/1/1", including the change of the second value from 0.0
        ' to 0.2 at the eighth call.
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 42.0, 0.0)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 28.0, 0.0)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 17.0, 0.0)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 10.0, 0.0)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 7.0, 0.0)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 4.2, 0.0)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 2.6, 0.0)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 1.65, 0.2)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 1.2, 0.195)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 0.89, 0.185)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 0.62, 0.18)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 0.46, 0.175)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 0.37, 0.17)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 0.3, 0.17)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 0.25, 0.165)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 0.19, 0.16)

        ' Shares its AddVd run with "1/2/3", since both keys end in 3, while the two AddIt runs
        ' differ.
        key_row = "11/2/3"
        TABLES(TABLENAME_16).add(key_row, New ArrayList)
        TABLES(TABLENAME_16).item(key_row).add(1)
        TABLES(TABLENAME_16).item(key_row).add(1.5)
        TABLES(TABLENAME_16).item(key_row).add(2.5)
        TABLES(TABLENAME_16).item(key_row).add(4)
        TABLES(TABLENAME_16).item(key_row).add(6)
        TABLES(TABLENAME_16).item(key_row).add(10)
        TABLES(TABLENAME_16).item(key_row).add(16)
        TABLES(TABLENAME_16).item(key_row).add(25)
        TABLES(TABLENAME_16).item(key_row).add(35)
        TABLES(TABLENAME_16).item(key_row).add(50)
        TABLES(TABLENAME_16).item(key_row).add(70)
        TABLES(TABLENAME_16).item(key_row).add(95)
        TABLES(TABLENAME_16).item(key_row).add(120)
        TABLES(TABLENAME_16).item(key_row).add(150)
        TABLES(TABLENAME_16).item(key_row).add(185)
        TABLES(TABLENAME_16).item(key_row).add(240)

        i = 0
        ' Starts at 18.0, above the 16.2 of "1/2/3". The third to seventh values (30.6, 40.5,
        ' 51.3, 69.3, 91.8) equal those at the same positions in "1/1/1".
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 18.0)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 23.4)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 30.6)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 40.5)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 51.3)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 69.3)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 91.8)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 118.8)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 144.9)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 178.2)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 216.9)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 260.1)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 297.9)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 339.3)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 383.4)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 446.4)

        i = 0
        ' Same sixteen pairs as the AddVd run of "1/2/3", with second values from 0.25 to 0.2
        ' starting at the eighth call.
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 36.0, 0.0)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 24.0, 0.0)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 14.0, 0.0)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 9.1, 0.0)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 6.0, 0.0)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 3.6, 0.0)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 2.3, 0.0)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 1.45, 0.25)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 1.05, 0.24)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 0.79, 0.24)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 0.55, 0.23)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 0.41, 0.22)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 0.33, 0.22)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 0.29, 0.21)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 0.25, 0.21)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 0.21, 0.2)

        ' Matches "12/5/3" in every value. Its first eight AddIt values and first eight AddVd
        ' pairs also open "11/9/3" and "13/4/3", except for the eighth second value.
        key_row = "11/3/3"
        TABLES(TABLENAME_16).add(key_row, New ArrayList)
        TABLES(TABLENAME_16).item(key_row).add(1)
        TABLES(TABLENAME_16).item(key_row).add(1.5)
        TABLES(TABLENAME_16).item(key_row).add(2.5)
        TABLES(TABLENAME_16).item(key_row).add(4)
        TABLES(TABLENAME_16).item(key_row).add(6)
        TABLES(TABLENAME_16).item(key_row).add(10)
        TABLES(TABLENAME_16).item(key_row).add(16)
        TABLES(TABLENAME_16).item(key_row).add(25)
        TABLES(TABLENAME_16).item(key_row).add(35)
        TABLES(TABLENAME_16).item(key_row).add(50)
        TABLES(TABLENAME_16).item(key_row).add(70)
        TABLES(TABLENAME_16).item(key_row).add(95)
        TABLES(TABLENAME_16).item(key_row).add(120)
        TABLES(TABLENAME_16).item(key_row).add(150)
        TABLES(TABLENAME_16).item(key_row).add(185)
        TABLES(TABLENAME_16).item(key_row).add(240)

        i = 0
        ' Values run from 15.75 to 419.4. By order, the first call sits beside list entry 1 and
        ' the last beside 240.
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 15.75)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 19.8)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 27.0)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 36.0)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 45.9)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 62.1)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 82.8)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 108.0)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 132.3)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 163.8)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 200.7)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 240.3)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 277.2)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 316.8)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 359.1)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 419.4)

        i = 0
        ' Same pairs as "1/3/3": the second value is 0.0 for seven calls, then 0.17 falling to
        ' 0.14.
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 36.0, 0.0)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 24.0, 0.0)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 14.0, 0.0)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 9.1, 0.0)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 6.0, 0.0)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 3.6, 0.0)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 2.3, 0.0)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 1.45, 0.17)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 1.05, 0.165)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 0.78, 0.16)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 0.54, 0.155)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 0.4, 0.15)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 0.32, 0.15)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 0.26, 0.145)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 0.21, 0.14)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 0.165, 0.14)

        ' Contents identical to "11/1/1". The two keys are still separate Hashtable entries, each
        ' found only by its own exact string.
        key_row = "12/1/1"
        TABLES(TABLENAME_16).add(key_row, New ArrayList)
        TABLES(TABLENAME_16).item(key_row).add(1)
        TABLES(TABLENAME_16).item(key_row).add(1.5)
        TABLES(TABLENAME_16).item(key_row).add(2.5)
        TABLES(TABLENAME_16).item(key_row).add(4)
        TABLES(TABLENAME_16).item(key_row).add(6)
        TABLES(TABLENAME_16).item(key_row).add(10)
        TABLES(TABLENAME_16).item(key_row).add(16)
        TABLES(TABLENAME_16).item(key_row).add(25)
        TABLES(TABLENAME_16).item(key_row).add(35)
        TABLES(TABLENAME_16).item(key_row).add(50)
        TABLES(TABLENAME_16).item(key_row).add(70)
        TABLES(TABLENAME_16).item(key_row).add(95)
        TABLES(TABLENAME_16).item(key_row).add(120)
        TABLES(TABLENAME_16).item(key_row).add(150)
        TABLES(TABLENAME_16).item(key_row).add(185)
        TABLES(TABLENAME_16).item(key_row).add(240)

        i = 0
        ' Same sixteen values as "11/1/1", from 18.9 to 496.8.
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 18.9)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 23.4)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 32.4)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 42.3)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 54.0)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 73.8)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 98.1)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 127.8)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 156.6)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 193.5)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 237.6)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 285.3)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 327.6)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 374.4)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 424.8)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 496.8)

        i = 0
        ' Same pairs as "1/1/1" and "11/1/1", with first values falling from 42.0 to 0.19.
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 42.0, 0.0)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 28.0, 0.0)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 17.0, 0.0)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 10.0, 0.0)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 7.0, 0.0)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 4.2, 0.0)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 2.6, 0.0)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 1.65, 0.2)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 1.2, 0.195)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 0.89, 0.185)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 0.62, 0.18)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 0.46, 0.175)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 0.37, 0.17)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 0.3, 0.17)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 0.25, 0.165)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 0.19, 0.16)

        ' The third row with exactly the contents of "11/1/1". Its middle segment 2 changes no
        ' value compared with "12/1/1".
        key_row = "12/2/1"
        TABLES(TABLENAME_16).add(key_row, New ArrayList)
        TABLES(TABLENAME_16).item(key_row).add(1)
        TABLES(TABLENAME_16).item(key_row).add(1.5)
        TABLES(TABLENAME_16).item(key_row).add(2.5)
        TABLES(TABLENAME_16).item(key_row).add(4)
        TABLES(TABLENAME_16).item(key_row).add(6)
        TABLES(TABLENAME_16).item(key_row).add(10)
        TABLES(TABLENAME_16).item(key_row).add(16)
        TABLES(TABLENAME_16).item(key_row).add(25)
        TABLES(TABLENAME_16).item(key_row).add(35)
        TABLES(TABLENAME_16).item(key_row).add(50)
        TABLES(TABLENAME_16).item(key_row).add(70)
        TABLES(TABLENAME_16).item(key_row).add(95)
        TABLES(TABLENAME_16).item(key_row).add(120)
        TABLES(TABLENAME_16).item(key_row).add(150)
        TABLES(TABLENAME_16).item(key_row).add(185)
        TABLES(TABLENAME_16).item(key_row).add(240)

        i = 0
        ' AddIt run unchanged from "12/1/1".
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 18.9)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 23.4)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 32.4)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 42.3)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 54.0)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 73.8)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 98.1)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 127.8)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 156.6)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 193.5)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 237.6)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 285.3)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 327.6)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 374.4)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 424.8)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 496.8)

        i = 0
        ' AddVd run unchanged from "12/1/1". The eighth pair, (1.65, 0.2), is again the first with
        ' a nonzero second value.
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 42.0, 0.0)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 28.0, 0.0)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 17.0, 0.0)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 10.0, 0.0)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 7.0, 0.0)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 4.2, 0.0)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 2.6, 0.0)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 1.65, 0.2)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 1.2, 0.195)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 0.89, 0.185)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 0.62, 0.18)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 0.46, 0.175)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 0.37, 0.17)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 0.3, 0.17)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 0.25, 0.165)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 0.19, 0.16)

        ' This row has the largest AddIt values of all the long rows here and the largest nonzero
        ' second values in its AddVd run.
        key_row = "12/3/3"
        TABLES(TABLENAME_16).add(key_row, New ArrayList)
        TABLES(TABLENAME_16).item(key_row).add(1)
        TABLES(TABLENAME_16).item(key_row).add(1.5)
        TABLES(TABLENAME_16).item(key_row).add(2.5)
        TABLES(TABLENAME_16).item(key_row).add(4)
        TABLES(TABLENAME_16).item(key_row).add(6)
        TABLES(TABLENAME_16).item(key_row).add(10)
        TABLES(TABLENAME_16).item(key_row).add(16)
        TABLES(TABLENAME_16).item(key_row).add(25)
        TABLES(TABLENAME_16).item(key_row).add(35)
        TABLES(TABLENAME_16).item(key_row).add(50)
        TABLES(TABLENAME_16).item(key_row).add(70)
        TABLES(TABLENAME_16).item(key_row).add(95)
        TABLES(TABLENAME_16).item(key_row).add(120)
        TABLES(TABLENAME_16).item(key_row).add(150)
        TABLES(TABLENAME_16).item(key_row).add(185)
        TABLES(TABLENAME_16).item(key_row).add(240)

        i = 0
        ' Each value is the highest at its position among the sixteen-entry rows, rising from 22.5
        ' to 508.5. For example, its eighth value is 145.8, where "11/1/1" has 127.8.
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 22.5)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 28.8)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 38.7)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 50.4)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 63.9)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 85.5)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 112.5)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 145.8)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 177.3)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 217.8)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 264.6)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 315.9)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 361.8)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 408.6)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 456.3)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 508.5)

        i = 0
        ' The first seven pairs match every other row ending in 3. From the eighth call the second
        ' values run from 0.32 down to 0.25. The first values (1.45, 1.05, 0.82, 0.58, ...) differ
        ' from "1/2/3" and "1/3/3" from the tenth call on. "12/4/3" reuses this run.
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 36.0, 0.0)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 24.0, 0.0)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 14.0, 0.0)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 9.1, 0.0)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 6.0, 0.0)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 3.6, 0.0)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 2.3, 0.0)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 1.45, 0.32)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 1.05, 0.31)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 0.82, 0.31)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 0.58, 0.3)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 0.44, 0.29)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 0.36, 0.28)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 0.32, 0.27)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 0.28, 0.26)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 0.26, 0.25)

        ' Shares its AddVd run with "12/3/3" but has lower AddIt values.
        key_row = "12/4/3"
        TABLES(TABLENAME_16).add(key_row, New ArrayList)
        TABLES(TABLENAME_16).item(key_row).add(1)
        TABLES(TABLENAME_16).item(key_row).add(1.5)
        TABLES(TABLENAME_16).item(key_row).add(2.5)
        TABLES(TABLENAME_16).item(key_row).add(4)
        TABLES(TABLENAME_16).item(key_row).add(6)
        TABLES(TABLENAME_16).item(key_row).add(10)
        TABLES(TABLENAME_16).item(key_row).add(16)
        TABLES(TABLENAME_16).item(key_row).add(25)
        TABLES(TABLENAME_16).item(key_row).add(35)
        TABLES(TABLENAME_16).item(key_row).add(50)
        TABLES(TABLENAME_16).item(key_row).add(70)
        TABLES(TABLENAME_16).item(key_row).add(95)
        TABLES(TABLENAME_16).item(key_row).add(120)
        TABLES(TABLENAME_16).item(key_row).add(150)
        TABLES(TABLENAME_16).item(key_row).add(185)
        TABLES(TABLENAME_16).item(key_row).add(240)

        i = 0
        ' Below "12/3/3" at every position: the first value is 19.8 against 22.5, and the last is
        ' 447.3 against 508.5.
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 19.8)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 25.2)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 33.3)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 44.1)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 55.8)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 75.6)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 99.0)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 127.8)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 155.7)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 191.7)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 233.1)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 278.1)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 317.7)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 360.0)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 401.4)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 447.3)

        i = 0
        ' Copy of the AddVd run of "12/3/3", pair for pair.
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 36.0, 0.0)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 24.0, 0.0)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 14.0, 0.0)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 9.1, 0.0)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 6.0, 0.0)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 3.6, 0.0)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 2.3, 0.0)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 1.45, 0.32)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 1.05, 0.31)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 0.82, 0.31)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 0.58, 0.3)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 0.44, 0.29)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 0.36, 0.28)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 0.32, 0.27)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 0.28, 0.26)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 0.26, 0.25)

        ' Last sixteen-entry row. Its contents equal those of "11/3/3".
        key_row = "12/5/3"
        TABLES(TABLENAME_16).add(key_row, New ArrayList)
        TABLES(TABLENAME_16).item(key_row).add(1)
        TABLES(TABLENAME_16).item(key_row).add(1.5)
        TABLES(TABLENAME_16).item(key_row).add(2.5)
        TABLES(TABLENAME_16).item(key_row).add(4)
        TABLES(TABLENAME_16).item(key_row).add(6)
        TABLES(TABLENAME_16).item(key_row).add(10)
        TABLES(TABLENAME_16).item(key_row).add(16)
        TABLES(TABLENAME_16).item(key_row).add(25)
        TABLES(TABLENAME_16).item(key_row).add(35)
        TABLES(TABLENAME_16).item(key_row).add(50)
        TABLES(TABLENAME_16).item(key_row).add(70)
        TABLES(TABLENAME_16).item(key_row).add(95)
        TABLES(TABLENAME_16).item(key_row).add(120)
        TABLES(TABLENAME_16).item(key_row).add(150)
        TABLES(TABLENAME_16).item(key_row).add(185)
        TABLES(TABLENAME_16).item(key_row).add(240)

        i = 0
        ' Same as "11/3/3", from 15.75 to 419.4.
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 15.75)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 19.8)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 27.0)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 36.0)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 45.9)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 62.1)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 82.8)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 108.0)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 132.3)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 163.8)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 200.7)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 240.3)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 277.2)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 316.8)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 359.1)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 419.4)

        i = 0
        ' Same pairs as "1/3/3" and "11/3/3".
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 36.0, 0.0)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 24.0, 0.0)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 14.0, 0.0)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 9.1, 0.0)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 6.0, 0.0)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 3.6, 0.0)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 2.3, 0.0)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 1.45, 0.17)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 1.05, 0.165)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 0.78, 0.16)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 0.54, 0.155)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 0.4, 0.15)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 0.32, 0.15)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 0.26, 0.145)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 0.21, 0.14)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 0.165, 0.14)

        ' First of the eight-entry rows. The list stops at 25, so only indexes 0 to 7 exist, and
        ' reading index 8 or more from this ArrayList raises ArgumentOutOfRangeException.
        key_row = "1/9/1"
        TABLES(TABLENAME_16).add(key_row, New ArrayList)
        TABLES(TABLENAME_16).item(key_row).add(1)
        TABLES(TABLENAME_16).item(key_row).add(1.5)
        TABLES(TABLENAME_16).item(key_row).add(2.5)
        TABLES(TABLENAME_16).item(key_row).add(4)
        TABLES(TABLENAME_16).item(key_row).add(6)
        TABLES(TABLENAME_16).item(key_row).add(10)
        TABLES(TABLENAME_16).item(key_row).add(16)
        TABLES(TABLENAME_16).item(key_row).add(25)

        i = 0
        ' Eight AddIt calls, one per list entry. They equal the first eight AddIt values of
        ' "1/1/1", from 17.55 to 119.7.
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 17.55)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 22.5)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 30.6)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 40.5)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 51.3)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 69.3)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 91.8)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 119.7)

        i = 0
        ' The first seven pairs and the eighth first value (1.65) match "1/1/1". Only the eighth
        ' second value differs: 0.145 here against 0.2 there. Every short row whose key ends in 1
        ' uses 0.145 at this spot.
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 42.0, 0.0)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 28.0, 0.0)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 17.0, 0.0)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 10.0, 0.0)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 7.0, 0.0)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 4.2, 0.0)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 2.6, 0.0)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 1.65, 0.145)

        ' Short counterpart of "1/3/3", with the same eight list entries as "1/9/1".
        key_row = "1/10/3"
        TABLES(TABLENAME_16).add(key_row, New ArrayList)
        TABLES(TABLENAME_16).item(key_row).add(1)
        TABLES(TABLENAME_16).item(key_row).add(1.5)
        TABLES(TABLENAME_16).item(key_row).add(2.5)
        TABLES(TABLENAME_16).item(key_row).add(4)
        TABLES(TABLENAME_16).item(key_row).add(6)
        TABLES(TABLENAME_16).item(key_row).add(10)
        TABLES(TABLENAME_16).item(key_row).add(16)
        TABLES(TABLENAME_16).item(key_row).add(25)

        i = 0
        ' The first eight AddIt values of "1/3/3", from 14.4 to 100.8.
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 14.4)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 18.9)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 25.2)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 33.3)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 43.2)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 58.5)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 77.4)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 100.8)

        i = 0
        ' Matches "1/3/3" for seven pairs and for the eighth first value, 1.45. The eighth second
        ' value is 0.125, against 0.17 in "1/3/3"; every short row ending in 3 uses 0.125 here.
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 36.0, 0.0)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 24.0, 0.0)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 14.0, 0.0)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 9.1, 0.0)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 6.0, 0.0)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 3.6, 0.0)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 2.3, 0.0)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 1.45, 0.125)

        ' Short row whose contents "13/3/1" repeats exactly.
        key_row = "11/8/1"
        TABLES(TABLENAME_16).add(key_row, New ArrayList)
        TABLES(TABLENAME_16).item(key_row).add(1)
        TABLES(TABLENAME_16).item(key_row).add(1.5)
        TABLES(TABLENAME_16).item(key_row).add(2.5)
        TABLES(TABLENAME_16).item(key_row).add(4)
        TABLES(TABLENAME_16).item(key_row).add(6)
        TABLES(TABLENAME_16).item(key_row).add(10)
        TABLES(TABLENAME_16).item(key_row).add(16)
        TABLES(TABLENAME_16).item(key_row).add(25)

        i = 0
        ' The first eight AddIt values of "11/1/1", from 18.9 to 127.8.
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 18.9)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 23.4)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 32.4)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 42.3)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 54.0)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 73.8)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 98.1)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 127.8)

        i = 0
        ' Same eight pairs as "1/9/1", ending with (1.65, 0.145).
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 42.0, 0.0)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 28.0, 0.0)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 17.0, 0.0)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 10.0, 0.0)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 7.0, 0.0)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 4.2, 0.0)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 2.6, 0.0)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 1.65, 0.145)

        ' Short row whose contents "13/4/3" repeats exactly.
        key_row = "11/9/3"
        TABLES(TABLENAME_16).add(key_row, New ArrayList)
        TABLES(TABLENAME_16).item(key_row).add(1)
        TABLES(TABLENAME_16).item(key_row).add(1.5)
        TABLES(TABLENAME_16).item(key_row).add(2.5)
        TABLES(TABLENAME_16).item(key_row).add(4)
        TABLES(TABLENAME_16).item(key_row).add(6)
        TABLES(TABLENAME_16).item(key_row).add(10)
        TABLES(TABLENAME_16).item(key_row).add(16)
        TABLES(TABLENAME_16).item(key_row).add(25)

        i = 0
        ' The first eight AddIt values of "11/3/3", from 15.75 to 108.0.
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 15.75)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 19.8)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 27.0)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 36.0)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 45.9)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 62.1)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 82.8)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 108.0)

        i = 0
        ' Same eight pairs as "1/10/3", ending with (1.45, 0.125).
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 36.0, 0.0)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 24.0, 0.0)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 14.0, 0.0)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 9.1, 0.0)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 6.0, 0.0)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 3.6, 0.0)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 2.3, 0.0)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 1.45, 0.125)

        ' Leading segment 13 appears only in this row and the next. Their contents equal "11/8/1"
        ' and "11/9/3" respectively.
        key_row = "13/3/1"
        TABLES(TABLENAME_16).add(key_row, New ArrayList)
        TABLES(TABLENAME_16).item(key_row).add(1)
        TABLES(TABLENAME_16).item(key_row).add(1.5)
        TABLES(TABLENAME_16).item(key_row).add(2.5)
        TABLES(TABLENAME_16).item(key_row).add(4)
        TABLES(TABLENAME_16).item(key_row).add(6)
        TABLES(TABLENAME_16).item(key_row).add(10)
        TABLES(TABLENAME_16).item(key_row).add(16)
        TABLES(TABLENAME_16).item(key_row).add(25)

        i = 0
        ' Identical to the AddIt run of "11/8/1".
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 18.9)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 23.4)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 32.4)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 42.3)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 54.0)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 73.8)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 98.1)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 127.8)

        i = 0
        ' Identical to the AddVd run of "11/8/1".
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 42.0, 0.0)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 28.0, 0.0)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 17.0, 0.0)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 10.0, 0.0)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 7.0, 0.0)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 4.2, 0.0)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 2.6, 0.0)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 1.65, 0.145)

        ' Last block. After it, the inner table holds seventeen row keys: eleven with sixteen list
        ' entries and six with eight.
        key_row = "13/4/3"
        TABLES(TABLENAME_16).add(key_row, New ArrayList)
        TABLES(TABLENAME_16).item(key_row).add(1)
        TABLES(TABLENAME_16).item(key_row).add(1.5)
        TABLES(TABLENAME_16).item(key_row).add(2.5)
        TABLES(TABLENAME_16).item(key_row).add(4)
        TABLES(TABLENAME_16).item(key_row).add(6)
        TABLES(TABLENAME_16).item(key_row).add(10)
        TABLES(TABLENAME_16).item(key_row).add(16)
        TABLES(TABLENAME_16).item(key_row).add(25)

        i = 0
        ' Same eight values as the AddIt run of "11/9/3".
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 15.75)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 19.8)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 27.0)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 36.0)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 45.9)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 62.1)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 82.8)
        AddIt(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 108.0)

        i = 0
        ' Same eight pairs as the AddVd run of "11/9/3".
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 36.0, 0.0)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 24.0, 0.0)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 14.0, 0.0)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 9.1, 0.0)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 6.0, 0.0)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 3.6, 0.0)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 2.3, 0.0)
        AddVd(TABLES, TABLENAME_16, TABLENAME_16H, key_row, i, 1.45, 0.125)

        ' Reached only if every call above returned normally. An exception from any Add, AddIt or
        ' AddVd call leaves the tables partly filled, since this method neither catches nor undoes
        ' anything.
        Return 0

    End Function

End Module
