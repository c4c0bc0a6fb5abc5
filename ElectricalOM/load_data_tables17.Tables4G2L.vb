''' <summary>
''' Builds two lookup tables inside a caller-supplied Hashtable and fills one of them with seventeen
''' fixed entries. Each entry is keyed by a slash-separated string in the table named "4G2AL" and
''' holds a list of four numbers. After each list is added, the entry's key, both table names and a
''' running INDEX go to AddIt four times and then to AddVd four times. The "4G2BL" table is only
''' created empty here; it is reached only by passing its name to those two helpers.
''' </summary>
Module load_data_tables17
    ''' <summary>
    ''' The caller owns TABLES, and the function adds to it without clearing it. It has no As
    ''' clause, so it returns Object, and the only exit returns 0. Calling it twice on the same
    ''' Hashtable makes the first TABLES.Add throw ArgumentException, because Hashtable rejects a
    ''' key it already holds.
    ''' </summary>
    Friend Function load_17_tables4G2L(ByVal TABLES As Hashtable)

        ' The two names are the outer keys under which the inner tables are stored. Every later
        ' call looks a table up by one of these strings, so changing one here moves where all
        ' seventeen entries and the helper calls point.
        Dim TABLE24 As String = "4G2AL"
        Dim TABLE25 As String = "4G2BL"
        ' Both inner tables must exist before any KEY is added. TABLES(TABLE24) on a missing key
        ' returns Nothing, and the late-bound .add on it would then fail.
        TABLES.Add(TABLE24, New Hashtable)
        TABLES.Add(TABLE25, New Hashtable)
        ' INDEX is declared once and reused by every group, so each group sets it back to 0 before
        ' its own calls.
        Dim INDEX As Integer = 0

        ' The keys are unique across the file (1/1/1, 1/2/3, up to 13/4/3). A repeated KEY would
        ' make the Hashtable.Add on the following line throw and stop the load partway, leaving
        ' earlier entries in place.
        Dim KEY As String = "1/1/1"
        ' TABLES(TABLE24) returns Object, so .add and .item here are resolved by late binding at
        ' run time rather than checked at compile time.
        TABLES(TABLE24).add(KEY, New ArrayList)
        ' Every group stores the same four values in this order: 1, 1.5, 2.5, 4. The 1 and 4 are
        ' boxed as Integer and the 1.5 and 2.5 as Double, so code that reads the list back meets
        ' mixed numeric types.
        TABLES(TABLE24).item(KEY).add(1)
        TABLES(TABLE24).item(KEY).add(1.5)
        TABLES(TABLE24).item(KEY).add(2.5)
        TABLES(TABLE24).item(KEY).add(4)
        ' INDEX is reset before the AddIt run. Whatever value an earlier group or the previous
        ' helper call left in the variable, this run starts from 0.
        INDEX = 0
        ' Within each group the four AddIt values rise, here 22, 28, 38, 51, one call for each of
        ' the four numbers stored above. Several keys share the same run. For example, 11/1/1,
        ' 12/1/1, 12/2/1, 11/8/1 and 13/3/1 all pass 24, 31, 41, 54.
        AddIt(TABLES, TABLE24, TABLE25, KEY, INDEX, 22)
        AddIt(TABLES, TABLE24, TABLE25, KEY, INDEX, 28)
        AddIt(TABLES, TABLE24, TABLE25, KEY, INDEX, 38)
        AddIt(TABLES, TABLE24, TABLE25, KEY, INDEX, 51)
        ' INDEX is reset again, so the AddVd run also starts from 0 rather than from where the
        ' AddIt run finished.
        INDEX = 0
        ' The AddVd values fall within each group, and the last argument is 0 in every call in the
        ' file. The run depends only on the key's last segment. Keys ending in /1 pass 47, 31, 19,
        ' 12, and keys ending in /3 pass 40, 27, 16, 10.
        AddVd(TABLES, TABLE24, TABLE25, KEY, INDEX, 47, 0)
        AddVd(TABLES, TABLE24, TABLE25, KEY, INDEX, 31, 0)
        AddVd(TABLES, TABLE24, TABLE25, KEY, INDEX, 19, 0)
        AddVd(TABLES, TABLE24, TABLE25, KEY, INDEX, 12, 0)
        ' This key ends in /3, so its AddVd run below uses 40, 27, 16, 10. Its AddIt run of 21,
        ' 27, 36, 47 belongs to this key alone.
        KEY = "1/2/3"
        TABLES(TABLE24).add(KEY, New ArrayList)
        TABLES(TABLE24).item(KEY).add(1)
        TABLES(TABLE24).item(KEY).add(1.5)
        TABLES(TABLE24).item(KEY).add(2.5)
        TABLES(TABLE24).item(KEY).add(4)
        INDEX = 0
        AddIt(TABLES, TABLE24, TABLE25, KEY, INDEX, 21)
        AddIt(TABLES, TABLE24, TABLE25, KEY, INDEX, 27)
        AddIt(TABLES, TABLE24, TABLE25, KEY, INDEX, 36)
        AddIt(TABLES, TABLE24, TABLE25, KEY, INDEX, 47)
        INDEX = 0
        AddVd(TABLES, TABLE24, TABLE25, KEY, INDEX, 40, 0)
        AddVd(TABLES, TABLE24, TABLE25, KEY, INDEX, 27, 0)
        AddVd(TABLES, TABLE24, TABLE25, KEY, INDEX, 16, 0)
        AddVd(TABLES, TABLE24, TABLE25, KEY, INDEX, 10, 0)
        KEY = "1/3/3"
        TABLES(TABLE24).add(KEY, New ArrayList)
        TABLES(TABLE24).item(KEY).add(1)
        TABLES(TABLE24).item(KEY).add(1.5)
        TABLES(TABLE24).item(KEY).add(2.5)
        TABLES(TABLE24).item(KEY).add(4)
        INDEX = 0
        AddIt(TABLES, TABLE24, TABLE25, KEY, INDEX, 19)
        AddIt(TABLES, TABLE24, TABLE25, KEY, INDEX, 24)
        AddIt(TABLES, TABLE24, TABLE25, KEY, INDEX, 33)
        AddIt(TABLES, TABLE24, TABLE25, KEY, INDEX, 44)
        INDEX = 0
        AddVd(TABLES, TABLE24, TABLE25, KEY, INDEX, 40, 0)
        AddVd(TABLES, TABLE24, TABLE25, KEY, INDEX, 27, 0)
        AddVd(TABLES, TABLE24, TABLE25, KEY, INDEX, 16, 0)
        AddVd(TABLES, TABLE24, TABLE25, KEY, INDEX, 10, 0)
        ' This is the first of five keys ending in /1 that carry the AddIt run 24, 31, 41, 54. A
        ' change meant for all of them has to be repeated in each group.
        KEY = "11/1/1"
        TABLES(TABLE24).add(KEY, New ArrayList)
        TABLES(TABLE24).item(KEY).add(1)
        TABLES(TABLE24).item(KEY).add(1.5)
        TABLES(TABLE24).item(KEY).add(2.5)
        TABLES(TABLE24).item(KEY).add(4)
        INDEX = 0
        AddIt(TABLES, TABLE24, TABLE25, KEY, INDEX, 24)
        AddIt(TABLES, TABLE24, TABLE25, KEY, INDEX, 31)
        AddIt(TABLES, TABLE24, TABLE25, KEY, INDEX, 41)
        AddIt(TABLES, TABLE24, TABLE25, KEY, INDEX, 54)
        INDEX = 0
        AddVd(TABLES, TABLE24, TABLE25, KEY, INDEX, 47, 0)
        AddVd(TABLES, TABLE24, TABLE25, KEY, INDEX, 31, 0)
        AddVd(TABLES, TABLE24, TABLE25, KEY, INDEX, 19, 0)
        AddVd(TABLES, TABLE24, TABLE25, KEY, INDEX, 12, 0)
        KEY = "11/2/3"
        TABLES(TABLE24).add(KEY, New ArrayList)
        TABLES(TABLE24).item(KEY).add(1)
        TABLES(TABLE24).item(KEY).add(1.5)
        TABLES(TABLE24).item(KEY).add(2.5)
        TABLES(TABLE24).item(KEY).add(4)
        INDEX = 0
        AddIt(TABLES, TABLE24, TABLE25, KEY, INDEX, 23)
        AddIt(TABLES, TABLE24, TABLE25, KEY, INDEX, 29)
        AddIt(TABLES, TABLE24, TABLE25, KEY, INDEX, 39)
        AddIt(TABLES, TABLE24, TABLE25, KEY, INDEX, 51)
        INDEX = 0
        AddVd(TABLES, TABLE24, TABLE25, KEY, INDEX, 40, 0)
        AddVd(TABLES, TABLE24, TABLE25, KEY, INDEX, 27, 0)
        AddVd(TABLES, TABLE24, TABLE25, KEY, INDEX, 16, 0)
        AddVd(TABLES, TABLE24, TABLE25, KEY, INDEX, 10, 0)
        ' 11/3/3, 12/5/3, 11/9/3 and 13/4/3 all pass the AddIt run 21, 26, 35, 46 with the /3
        ' AddVd run, so these four entries are loaded the same way.
        KEY = "11/3/3"
        TABLES(TABLE24).add(KEY, New ArrayList)
        TABLES(TABLE24).item(KEY).add(1)
        TABLES(TABLE24).item(KEY).add(1.5)
        TABLES(TABLE24).item(KEY).add(2.5)
        TABLES(TABLE24).item(KEY).add(4)
        INDEX = 0
        AddIt(TABLES, TABLE24, TABLE25, KEY, INDEX, 21)
        AddIt(TABLES, TABLE24, TABLE25, KEY, INDEX, 26)
        AddIt(TABLES, TABLE24, TABLE25, KEY, INDEX, 35)
        AddIt(TABLES, TABLE24, TABLE25, KEY, INDEX, 46)
        INDEX = 0
        AddVd(TABLES, TABLE24, TABLE25, KEY, INDEX, 40, 0)
        AddVd(TABLES, TABLE24, TABLE25, KEY, INDEX, 27, 0)
        AddVd(TABLES, TABLE24, TABLE25, KEY, INDEX, 16, 0)
        AddVd(TABLES, TABLE24, TABLE25, KEY, INDEX, 10, 0)
        KEY = "12/1/1"
        TABLES(TABLE24).add(KEY, New ArrayList)
        TABLES(TABLE24).item(KEY).add(1)
        TABLES(TABLE24).item(KEY).add(1.5)
        TABLES(TABLE24).item(KEY).add(2.5)
        TABLES(TABLE24).item(KEY).add(4)
        INDEX = 0
        AddIt(TABLES, TABLE24, TABLE25, KEY, INDEX, 24)
        AddIt(TABLES, TABLE24, TABLE25, KEY, INDEX, 31)
        AddIt(TABLES, TABLE24, TABLE25, KEY, INDEX, 41)
        AddIt(TABLES, TABLE24, TABLE25, KEY, INDEX, 54)
        INDEX = 0
        AddVd(TABLES, TABLE24, TABLE25, KEY, INDEX, 47, 0)
        AddVd(TABLES, TABLE24, TABLE25, KEY, INDEX, 31, 0)
        AddVd(TABLES, TABLE24, TABLE25, KEY, INDEX, 19, 0)
        AddVd(TABLES, TABLE24, TABLE25, KEY, INDEX, 12, 0)
        ' A middle segment of 2 does not pick the AddVd run. This key ends in /1 and gets 47, 31,
        ' 19, 12, while 1/2/3 and 11/2/3 end in /3 and get 40, 27, 16, 10.
        KEY = "12/2/1"
        TABLES(TABLE24).add(KEY, New ArrayList)
        TABLES(TABLE24).item(KEY).add(1)
        TABLES(TABLE24).item(KEY).add(1.5)
        TABLES(TABLE24).item(KEY).add(2.5)
        TABLES(TABLE24).item(KEY).add(4)
        INDEX = 0
        AddIt(TABLES, TABLE24, TABLE25, KEY, INDEX, 24)
        AddIt(TABLES, TABLE24, TABLE25, KEY, INDEX, 31)
        AddIt(TABLES, TABLE24, TABLE25, KEY, INDEX, 41)
        AddIt(TABLES, TABLE24, TABLE25, KEY, INDEX, 54)
        INDEX = 0
        AddVd(TABLES, TABLE24, TABLE25, KEY, INDEX, 47, 0)
        AddVd(TABLES, TABLE24, TABLE25, KEY, INDEX, 31, 0)
        AddVd(TABLES, TABLE24, TABLE25, KEY, INDEX, 19, 0)
        AddVd(TABLES, TABLE24, TABLE25, KEY, INDEX, 12, 0)
        KEY = "12/3/3"
        TABLES(TABLE24).add(KEY, New ArrayList)
        TABLES(TABLE24).item(KEY).add(1)
        TABLES(TABLE24).item(KEY).add(1.5)
        TABLES(TABLE24).item(KEY).add(2.5)
        TABLES(TABLE24).item(KEY).add(4)
        INDEX = 0
        ' 29, 37, 49, 64 is the highest AddIt run in the file. Its first value, 29, is above every
        ' other group's first value.
        AddIt(TABLES, TABLE24, TABLE25, KEY, INDEX, 29)
        AddIt(TABLES, TABLE24, TABLE25, KEY, INDEX, 37)
        AddIt(TABLES, TABLE24, TABLE25, KEY, INDEX, 49)
        AddIt(TABLES, TABLE24, TABLE25, KEY, INDEX, 64)
        INDEX = 0
        AddVd(TABLES, TABLE24, TABLE25, KEY, INDEX, 40, 0)
        AddVd(TABLES, TABLE24, TABLE25, KEY, INDEX, 27, 0)
        AddVd(TABLES, TABLE24, TABLE25, KEY, INDEX, 16, 0)
        AddVd(TABLES, TABLE24, TABLE25, KEY, INDEX, 10, 0)
        KEY = "12/4/3"
        TABLES(TABLE24).add(KEY, New ArrayList)
        TABLES(TABLE24).item(KEY).add(1)
        TABLES(TABLE24).item(KEY).add(1.5)
        TABLES(TABLE24).item(KEY).add(2.5)
        TABLES(TABLE24).item(KEY).add(4)
        INDEX = 0
        AddIt(TABLES, TABLE24, TABLE25, KEY, INDEX, 26)
        AddIt(TABLES, TABLE24, TABLE25, KEY, INDEX, 33)
        AddIt(TABLES, TABLE24, TABLE25, KEY, INDEX, 43)
        AddIt(TABLES, TABLE24, TABLE25, KEY, INDEX, 56)
        INDEX = 0
        AddVd(TABLES, TABLE24, TABLE25, KEY, INDEX, 40, 0)
        AddVd(TABLES, TABLE24, TABLE25, KEY, INDEX, 27, 0)
        AddVd(TABLES, TABLE24, TABLE25, KEY, INDEX, 16, 0)
        AddVd(TABLES, TABLE24, TABLE25, KEY, INDEX, 10, 0)
        KEY = "12/5/3"
        TABLES(TABLE24).add(KEY, New ArrayList)
        TABLES(TABLE24).item(KEY).add(1)
        TABLES(TABLE24).item(KEY).add(1.5)
        TABLES(TABLE24).item(KEY).add(2.5)
        TABLES(TABLE24).item(KEY).add(4)
        INDEX = 0
        AddIt(TABLES, TABLE24, TABLE25, KEY, INDEX, 21)
        AddIt(TABLES, TABLE24, TABLE25, KEY, INDEX, 26)
        AddIt(TABLES, TABLE24, TABLE25, KEY, INDEX, 35)
        AddIt(TABLES, TABLE24, TABLE25, KEY, INDEX, 46)
        INDEX = 0
        AddVd(TABLES, TABLE24, TABLE25, KEY, INDEX, 40, 0)
        AddVd(TABLES, TABLE24, TABLE25, KEY, INDEX, 27, 0)
        AddVd(TABLES, TABLE24, TABLE25, KEY, INDEX, 16, 0)
        AddVd(TABLES, TABLE24, TABLE25, KEY, INDEX, 10, 0)
        ' Keys are compared as whole strings, so 1/9/1 and 1/10/3 are separate entries from 1/1/1
        ' and 11/9/3 even though they share some digits. 1/9/1 repeats the data of 1/1/1.
        KEY = "1/9/1"
        TABLES(TABLE24).add(KEY, New ArrayList)
        TABLES(TABLE24).item(KEY).add(1)
        TABLES(TABLE24).item(KEY).add(1.5)
        TABLES(TABLE24).item(KEY).add(2.5)
        TABLES(TABLE24).item(KEY).add(4)
        INDEX = 0
        AddIt(TABLES, TABLE24, TABLE25, KEY, INDEX, 22)
        AddIt(TABLES, TABLE24, TABLE25, KEY, INDEX, 28)
        AddIt(TABLES, TABLE24, TABLE25, KEY, INDEX, 38)
        AddIt(TABLES, TABLE24, TABLE25, KEY, INDEX, 51)
        INDEX = 0
        AddVd(TABLES, TABLE24, TABLE25, KEY, INDEX, 47, 0)
        AddVd(TABLES, TABLE24, TABLE25, KEY, INDEX, 31, 0)
        AddVd(TABLES, TABLE24, TABLE25, KEY, INDEX, 19, 0)
        AddVd(TABLES, TABLE24, TABLE25, KEY, INDEX, 12, 0)
        ' 1/10/3 repeats the AddIt run of 1/3/3 (19, 24, 33, 44), which is the lowest run loaded
        ' here.
        KEY = "1/10/3"
        TABLES(TABLE24).add(KEY, New ArrayList)
        TABLES(TABLE24).item(KEY).add(1)
        TABLES(TABLE24).item(KEY).add(1.5)
        TABLES(TABLE24).item(KEY).add(2.5)
        TABLES(TABLE24).item(KEY).add(4)
        INDEX = 0
        AddIt(TABLES, TABLE24, TABLE25, KEY, INDEX, 19)
        AddIt(TABLES, TABLE24, TABLE25, KEY, INDEX, 24)
        AddIt(TABLES, TABLE24, TABLE25, KEY, INDEX, 33)
        AddIt(TABLES, TABLE24, TABLE25, KEY, INDEX, 44)
        INDEX = 0
        AddVd(TABLES, TABLE24, TABLE25, KEY, INDEX, 40, 0)
        AddVd(TABLES, TABLE24, TABLE25, KEY, INDEX, 27, 0)
        AddVd(TABLES, TABLE24, TABLE25, KEY, INDEX, 16, 0)
        AddVd(TABLES, TABLE24, TABLE25, KEY, INDEX, 10, 0)
        KEY = "11/8/1"
        TABLES(TABLE24).add(KEY, New ArrayList)
        TABLES(TABLE24).item(KEY).add(1)
        TABLES(TABLE24).item(KEY).add(1.5)
        TABLES(TABLE24).item(KEY).add(2.5)
        TABLES(TABLE24).item(KEY).add(4)
        INDEX = 0
        AddIt(TABLES, TABLE24, TABLE25, KEY, INDEX, 24)
        AddIt(TABLES, TABLE24, TABLE25, KEY, INDEX, 31)
        AddIt(TABLES, TABLE24, TABLE25, KEY, INDEX, 41)
        AddIt(TABLES, TABLE24, TABLE25, KEY, INDEX, 54)
        INDEX = 0
        AddVd(TABLES, TABLE24, TABLE25, KEY, INDEX, 47, 0)
        AddVd(TABLES, TABLE24, TABLE25, KEY, INDEX, 31, 0)
        AddVd(TABLES, TABLE24, TABLE25, KEY, INDEX, 19, 0)
        AddVd(TABLES, TABLE24, TABLE25, KEY, INDEX, 12, 0)
        KEY = "11/9/3"
        TABLES(TABLE24).add(KEY, New ArrayList)
        TABLES(TABLE24).item(KEY).add(1)
        TABLES(TABLE24).item(KEY).add(1.5)
        TABLES(TABLE24).item(KEY).add(2.5)
        TABLES(TABLE24).item(KEY).add(4)
        INDEX = 0
        AddIt(TABLES, TABLE24, TABLE25, KEY, INDEX, 21)
        AddIt(TABLES, TABLE24, TABLE25, KEY, INDEX, 26)
        AddIt(TABLES, TABLE24, TABLE25, KEY, INDEX, 35)
        AddIt(TABLES, TABLE24, TABLE25, KEY, INDEX, 46)
        INDEX = 0
        AddVd(TABLES, TABLE24, TABLE25, KEY, INDEX, 40, 0)
        AddVd(TABLES, TABLE24, TABLE25, KEY, INDEX, 27, 0)
        AddVd(TABLES, TABLE24, TABLE25, KEY, INDEX, 16, 0)
        AddVd(TABLES, TABLE24, TABLE25, KEY, INDEX, 10, 0)
        ' The 13/ keys are added last. Hashtable does not keep insertion order, so code that
        ' enumerates the table cannot rely on seeing them after the others.
        KEY = "13/3/1"
        TABLES(TABLE24).add(KEY, New ArrayList)
        TABLES(TABLE24).item(KEY).add(1)
        TABLES(TABLE24).item(KEY).add(1.5)
        TABLES(TABLE24).item(KEY).add(2.5)
        TABLES(TABLE24).item(KEY).add(4)
        INDEX = 0
        AddIt(TABLES, TABLE24, TABLE25, KEY, INDEX, 24)
        AddIt(TABLES, TABLE24, TABLE25, KEY, INDEX, 31)
        AddIt(TABLES, TABLE24, TABLE25, KEY, INDEX, 41)
        AddIt(TABLES, TABLE24, TABLE25, KEY, INDEX, 54)
        INDEX = 0
        AddVd(TABLES, TABLE24, TABLE25, KEY, INDEX, 47, 0)
        AddVd(TABLES, TABLE24, TABLE25, KEY, INDEX, 31, 0)
        AddVd(TABLES, TABLE24, TABLE25, KEY, INDEX, 19, 0)
        AddVd(TABLES, TABLE24, TABLE25, KEY, INDEX, 12, 0)
        KEY = "13/4/3"
        TABLES(TABLE24).add(KEY, New ArrayList)
        TABLES(TABLE24).item(KEY).add(1)
        TABLES(TABLE24).item(KEY).add(1.5)
        TABLES(TABLE24).item(KEY).add(2.5)
        TABLES(TABLE24).item(KEY).add(4)
        INDEX = 0
        AddIt(TABLES, TABLE24, TABLE25, KEY, INDEX, 21)
        AddIt(TABLES, TABLE24, TABLE25, KEY, INDEX, 26)
        AddIt(TABLES, TABLE24, TABLE25, KEY, INDEX, 35)
        AddIt(TABLES, TABLE24, TABLE25, KEY, INDEX, 46)
        INDEX = 0
        AddVd(TABLES, TABLE24, TABLE25, KEY, INDEX, 40, 0)
        AddVd(TABLES, TABLE24, TABLE25, KEY, INDEX, 27, 0)
        AddVd(TABLES, TABLE24, TABLE25, KEY, INDEX, 16, 0)
        ' After this call, TABLE24 holds exactly seventeen keys, and each key's list holds four
        ' values. Each helper has been called sixty-eight times.
        AddVd(TABLES, TABLE24, TABLE25, KEY, INDEX, 10, 0)


        ' Assigning to the function name sets the return value. 0 is returned whatever the helpers
        ' did, so the result gives no sign of how the load went.
        load_17_tables4G2L = 0
    End Function

End Module
