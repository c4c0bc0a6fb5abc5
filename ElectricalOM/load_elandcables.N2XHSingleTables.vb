' Fills a shared Hashtable with two named sub-tables of data for five string keys, using
' hard-coded values. For each key, table A gets an ArrayList of the same seventeen ascending
' sizes, 4 to 630. Then seventeen AddIt calls and seventeen AddVdOther calls pass key-specific
' numbers, one per list entry, together with both table names and a running counter. The caller
' owns TABLES and must pass it without either sub-table name already present. Within each key the
' order matters: list first, then the AddIt run, then the AddVdOther run, with cnt reset to 0
' before each run.
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Collections
Partial Module load_elandcables


    ''' <summary>
    ''' Takes a Hashtable that other loaders may also fill, and adds this function's two entries to
    ''' it. It has no As clause, so it returns Object, and it always returns 0 after every key is
    ''' loaded. A failure stops it partway, for example a duplicate key at the first Add; TABLES
    ''' then keeps whatever was already added.
    ''' </summary>
    Function load_tablesElandN2XH_Single(ByVal TABLES As Hashtable)
        ' These two names are the keys under which the sub-tables sit in TABLES. Both are passed
        ' to every AddIt and AddVdOther call, so the names must stay the same across those calls.
        Dim TABLE_A As String = "ElandN2XHS_A"
        Dim TABLE_B As String = "ElandN2XHS_B"
        ' Hashtable.Add throws ArgumentException on an existing key. Calling this twice with the
        ' same TABLES, or after another loader used these names, fails here before any data is
        ' written.
        TABLES.Add(TABLE_A, New Hashtable)
        TABLES.Add(TABLE_B, New Hashtable)
        ' cnt is a shared counter handed to AddIt and AddVdOther. It is set back to 0 before each
        ' run of seventeen calls.
        Dim cnt As Integer = 0

        ' Keys are plain strings made of three slash-separated numbers. They must be unique within
        ' table A, because each is added with Hashtable.Add.
        Dim key As String = "1/1/1"
        ' TABLES(TABLE_A) is typed Object, so .add and .item are bound late at run time. A
        ' misspelled member or a missing sub-table shows up only when this line runs, not at
        ' compile time.
        TABLES(TABLE_A).add(key, New ArrayList)
        ' Integer literals are boxed into the ArrayList. The seventeen sizes run in ascending
        ' order, and the same list is repeated unchanged for all five keys.
        TABLES(TABLE_A).item(key).add(4)
        TABLES(TABLE_A).item(key).add(6)
        TABLES(TABLE_A).item(key).add(10)
        TABLES(TABLE_A).item(key).add(16)
        TABLES(TABLE_A).item(key).add(25)
        TABLES(TABLE_A).item(key).add(35)
        TABLES(TABLE_A).item(key).add(50)
        TABLES(TABLE_A).item(key).add(70)
        TABLES(TABLE_A).item(key).add(95)
        TABLES(TABLE_A).item(key).add(120)
        TABLES(TABLE_A).item(key).add(150)
        TABLES(TABLE_A).item(key).add(185)
        TABLES(TABLE_A).item(key).add(240)
        TABLES(TABLE_A).item(key).add(300)
        TABLES(TABLE_A).item(key).add(400)
        TABLES(TABLE_A).item(key).add(500)
        TABLES(TABLE_A).item(key).add(630)
        ' Resetting to 0 means the AddIt run below starts from the counter's initial value,
        ' whatever the previous run left in cnt.
        cnt = 0
        ' Seventeen AddIt values follow, rising from 56 to 1486. They match the size list in count
        ' and order, so the nth call here pairs with the nth size, for example 16 with 128.
        AddIt(TABLES, TABLE_A, TABLE_B, key, cnt, 56)
        AddIt(TABLES, TABLE_A, TABLE_B, key, cnt, 71)
        AddIt(TABLES, TABLE_A, TABLE_B, key, cnt, 96)
        AddIt(TABLES, TABLE_A, TABLE_B, key, cnt, 128)
        AddIt(TABLES, TABLE_A, TABLE_B, key, cnt, 173)
        AddIt(TABLES, TABLE_A, TABLE_B, key, cnt, 212)
        AddIt(TABLES, TABLE_A, TABLE_B, key, cnt, 258)
        AddIt(TABLES, TABLE_A, TABLE_B, key, cnt, 328)
        AddIt(TABLES, TABLE_A, TABLE_B, key, cnt, 404)
        AddIt(TABLES, TABLE_A, TABLE_B, key, cnt, 471)
        AddIt(TABLES, TABLE_A, TABLE_B, key, cnt, 541)
        AddIt(TABLES, TABLE_A, TABLE_B, key, cnt, 626)
        AddIt(TABLES, TABLE_A, TABLE_B, key, cnt, 749)
        AddIt(TABLES, TABLE_A, TABLE_B, key, cnt, 864)
        AddIt(TABLES, TABLE_A, TABLE_B, key, cnt, 1018)
        AddIt(TABLES, TABLE_A, TABLE_B, key, cnt, 1173)
        AddIt(TABLES, TABLE_A, TABLE_B, key, cnt, 1486)
        ' cnt is reset again so the AddVdOther run starts from zero on its own, separate from the
        ' AddIt run.
        cnt = 0

        ' Seventeen AddVdOther calls follow, each with a falling value, a 0, and a last argument
        ' of 2 for this key. The falling values start at 5.894 for size 4 and end at 0.036 for
        ' size 630.
        AddVdOther(TABLES, TABLE_A, TABLE_B, key, cnt, 5.894, 0, 2)
        AddVdOther(TABLES, TABLE_A, TABLE_B, key, cnt, 3.938, 0, 2)
        AddVdOther(TABLES, TABLE_A, TABLE_B, key, cnt, 2.344, 0, 2)
        AddVdOther(TABLES, TABLE_A, TABLE_B, key, cnt, 1.47, 0, 2)
        AddVdOther(TABLES, TABLE_A, TABLE_B, key, cnt, 0.93, 0, 2)
        AddVdOther(TABLES, TABLE_A, TABLE_B, key, cnt, 0.67, 0, 2)
        AddVdOther(TABLES, TABLE_A, TABLE_B, key, cnt, 0.495, 0, 2)
        AddVdOther(TABLES, TABLE_A, TABLE_B, key, cnt, 0.343, 0, 2)
        AddVdOther(TABLES, TABLE_A, TABLE_B, key, cnt, 0.247, 0, 2)
        AddVdOther(TABLES, TABLE_A, TABLE_B, key, cnt, 0.196, 0, 2)
        AddVdOther(TABLES, TABLE_A, TABLE_B, key, cnt, 0.159, 0, 2)
        AddVdOther(TABLES, TABLE_A, TABLE_B, key, cnt, 0.127, 0, 2)
        AddVdOther(TABLES, TABLE_A, TABLE_B, key, cnt, 0.096, 0, 2)
        AddVdOther(TABLES, TABLE_A, TABLE_B, key, cnt, 0.077, 0, 2)
        AddVdOther(TABLES, TABLE_A, TABLE_B, key, cnt, 0.06, 0, 2)
        AddVdOther(TABLES, TABLE_A, TABLE_B, key, cnt, 0.047, 0, 2)
        AddVdOther(TABLES, TABLE_A, TABLE_B, key, cnt, 0.036, 0, 2)

        ' Table A now holds "1/1/1", and any later Add of that key would throw. The second key
        ' repeats the same three-step pattern.
        key = "1/2/3"
        TABLES(TABLE_A).add(key, New ArrayList)
        TABLES(TABLE_A).item(key).add(4)
        TABLES(TABLE_A).item(key).add(6)
        TABLES(TABLE_A).item(key).add(10)
        TABLES(TABLE_A).item(key).add(16)
        TABLES(TABLE_A).item(key).add(25)
        TABLES(TABLE_A).item(key).add(35)
        TABLES(TABLE_A).item(key).add(50)
        TABLES(TABLE_A).item(key).add(70)
        TABLES(TABLE_A).item(key).add(95)
        TABLES(TABLE_A).item(key).add(120)
        TABLES(TABLE_A).item(key).add(150)
        TABLES(TABLE_A).item(key).add(185)
        TABLES(TABLE_A).item(key).add(240)
        TABLES(TABLE_A).item(key).add(300)
        TABLES(TABLE_A).item(key).add(400)
        TABLES(TABLE_A).item(key).add(500)
        TABLES(TABLE_A).item(key).add(630)
        ' This AddIt series is the same, value for value, as the one for "1/1/1".
        cnt = 0
        ' Paired in order with the size list, the first value 56 goes with size 4 and the last,
        ' 1486, goes with size 630.
        AddIt(TABLES, TABLE_A, TABLE_B, key, cnt, 56)
        AddIt(TABLES, TABLE_A, TABLE_B, key, cnt, 71)
        AddIt(TABLES, TABLE_A, TABLE_B, key, cnt, 96)
        AddIt(TABLES, TABLE_A, TABLE_B, key, cnt, 128)
        AddIt(TABLES, TABLE_A, TABLE_B, key, cnt, 173)
        AddIt(TABLES, TABLE_A, TABLE_B, key, cnt, 212)
        AddIt(TABLES, TABLE_A, TABLE_B, key, cnt, 258)
        AddIt(TABLES, TABLE_A, TABLE_B, key, cnt, 328)
        AddIt(TABLES, TABLE_A, TABLE_B, key, cnt, 404)
        AddIt(TABLES, TABLE_A, TABLE_B, key, cnt, 471)
        AddIt(TABLES, TABLE_A, TABLE_B, key, cnt, 541)
        AddIt(TABLES, TABLE_A, TABLE_B, key, cnt, 626)
        AddIt(TABLES, TABLE_A, TABLE_B, key, cnt, 749)
        AddIt(TABLES, TABLE_A, TABLE_B, key, cnt, 864)
        AddIt(TABLES, TABLE_A, TABLE_B, key, cnt, 1018)
        AddIt(TABLES, TABLE_A, TABLE_B, key, cnt, 1173)
        AddIt(TABLES, TABLE_A, TABLE_B, key, cnt, 1486)
        cnt = 0

        ' Same seventeen falling values as for "1/1/1". The only change is the last argument,
        ' Math.Sqrt(3), about 1.732 instead of 2. This is worked out anew on each call.
        AddVdOther(TABLES, TABLE_A, TABLE_B, key, cnt, 5.894, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_A, TABLE_B, key, cnt, 3.938, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_A, TABLE_B, key, cnt, 2.344, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_A, TABLE_B, key, cnt, 1.47, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_A, TABLE_B, key, cnt, 0.93, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_A, TABLE_B, key, cnt, 0.67, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_A, TABLE_B, key, cnt, 0.495, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_A, TABLE_B, key, cnt, 0.343, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_A, TABLE_B, key, cnt, 0.247, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_A, TABLE_B, key, cnt, 0.196, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_A, TABLE_B, key, cnt, 0.159, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_A, TABLE_B, key, cnt, 0.127, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_A, TABLE_B, key, cnt, 0.096, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_A, TABLE_B, key, cnt, 0.077, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_A, TABLE_B, key, cnt, 0.06, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_A, TABLE_B, key, cnt, 0.047, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_A, TABLE_B, key, cnt, 0.036, 0, Math.Sqrt(3))

        ' Third key. Its size list and AddVdOther values repeat the ones above, but its AddIt
        ' values are lower across the board.
        key = "1/3/3"
        TABLES(TABLE_A).add(key, New ArrayList)
        TABLES(TABLE_A).item(key).add(4)
        TABLES(TABLE_A).item(key).add(6)
        TABLES(TABLE_A).item(key).add(10)
        TABLES(TABLE_A).item(key).add(16)
        TABLES(TABLE_A).item(key).add(25)
        TABLES(TABLE_A).item(key).add(35)
        TABLES(TABLE_A).item(key).add(50)
        TABLES(TABLE_A).item(key).add(70)
        TABLES(TABLE_A).item(key).add(95)
        TABLES(TABLE_A).item(key).add(120)
        TABLES(TABLE_A).item(key).add(150)
        TABLES(TABLE_A).item(key).add(185)
        TABLES(TABLE_A).item(key).add(240)
        TABLES(TABLE_A).item(key).add(300)
        TABLES(TABLE_A).item(key).add(400)
        TABLES(TABLE_A).item(key).add(500)
        TABLES(TABLE_A).item(key).add(630)
        cnt = 0
        ' Rises from 44 to 1083. Compared with "1/2/3" at the same position, size 16 gives 102
        ' here instead of 128.
        AddIt(TABLES, TABLE_A, TABLE_B, key, cnt, 44)
        AddIt(TABLES, TABLE_A, TABLE_B, key, cnt, 57)
        AddIt(TABLES, TABLE_A, TABLE_B, key, cnt, 77)
        AddIt(TABLES, TABLE_A, TABLE_B, key, cnt, 102)
        AddIt(TABLES, TABLE_A, TABLE_B, key, cnt, 139)
        AddIt(TABLES, TABLE_A, TABLE_B, key, cnt, 170)
        AddIt(TABLES, TABLE_A, TABLE_B, key, cnt, 208)
        AddIt(TABLES, TABLE_A, TABLE_B, key, cnt, 265)
        AddIt(TABLES, TABLE_A, TABLE_B, key, cnt, 329)
        AddIt(TABLES, TABLE_A, TABLE_B, key, cnt, 381)
        AddIt(TABLES, TABLE_A, TABLE_B, key, cnt, 438)
        AddIt(TABLES, TABLE_A, TABLE_B, key, cnt, 507)
        AddIt(TABLES, TABLE_A, TABLE_B, key, cnt, 606)
        AddIt(TABLES, TABLE_A, TABLE_B, key, cnt, 697)
        AddIt(TABLES, TABLE_A, TABLE_B, key, cnt, 816)
        AddIt(TABLES, TABLE_A, TABLE_B, key, cnt, 993)
        AddIt(TABLES, TABLE_A, TABLE_B, key, cnt, 1083)
        cnt = 0

        ' Same falling values and same Math.Sqrt(3) last argument as for "1/2/3". Only the key,
        ' and so the entry the calls write to, is different.
        AddVdOther(TABLES, TABLE_A, TABLE_B, key, cnt, 5.894, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_A, TABLE_B, key, cnt, 3.938, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_A, TABLE_B, key, cnt, 2.344, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_A, TABLE_B, key, cnt, 1.47, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_A, TABLE_B, key, cnt, 0.93, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_A, TABLE_B, key, cnt, 0.67, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_A, TABLE_B, key, cnt, 0.495, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_A, TABLE_B, key, cnt, 0.343, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_A, TABLE_B, key, cnt, 0.247, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_A, TABLE_B, key, cnt, 0.196, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_A, TABLE_B, key, cnt, 0.159, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_A, TABLE_B, key, cnt, 0.127, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_A, TABLE_B, key, cnt, 0.096, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_A, TABLE_B, key, cnt, 0.077, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_A, TABLE_B, key, cnt, 0.06, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_A, TABLE_B, key, cnt, 0.047, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_A, TABLE_B, key, cnt, 0.036, 0, Math.Sqrt(3))

        ' Fourth key. Its AddIt values differ from those of all three keys above, while its
        ' AddVdOther run again uses 2 as the last argument.
        key = "24/1/1"
        TABLES(TABLE_A).add(key, New ArrayList)
        TABLES(TABLE_A).item(key).add(4)
        TABLES(TABLE_A).item(key).add(6)
        TABLES(TABLE_A).item(key).add(10)
        TABLES(TABLE_A).item(key).add(16)
        TABLES(TABLE_A).item(key).add(25)
        TABLES(TABLE_A).item(key).add(35)
        TABLES(TABLE_A).item(key).add(50)
        TABLES(TABLE_A).item(key).add(70)
        TABLES(TABLE_A).item(key).add(95)
        TABLES(TABLE_A).item(key).add(120)
        TABLES(TABLE_A).item(key).add(150)
        TABLES(TABLE_A).item(key).add(185)
        TABLES(TABLE_A).item(key).add(240)
        TABLES(TABLE_A).item(key).add(300)
        TABLES(TABLE_A).item(key).add(400)
        TABLES(TABLE_A).item(key).add(500)
        TABLES(TABLE_A).item(key).add(630)
        cnt = 0
        ' Rises from 66 to 1421. The step from 889 to 1421 at the last two positions is the
        ' largest in any series.
        AddIt(TABLES, TABLE_A, TABLE_B, key, cnt, 66)
        AddIt(TABLES, TABLE_A, TABLE_B, key, cnt, 82)
        AddIt(TABLES, TABLE_A, TABLE_B, key, cnt, 109)
        AddIt(TABLES, TABLE_A, TABLE_B, key, cnt, 139)
        AddIt(TABLES, TABLE_A, TABLE_B, key, cnt, 179)
        AddIt(TABLES, TABLE_A, TABLE_B, key, cnt, 213)
        AddIt(TABLES, TABLE_A, TABLE_B, key, cnt, 251)
        AddIt(TABLES, TABLE_A, TABLE_B, key, cnt, 307)
        AddIt(TABLES, TABLE_A, TABLE_B, key, cnt, 366)
        AddIt(TABLES, TABLE_A, TABLE_B, key, cnt, 416)
        AddIt(TABLES, TABLE_A, TABLE_B, key, cnt, 465)
        AddIt(TABLES, TABLE_A, TABLE_B, key, cnt, 526)
        AddIt(TABLES, TABLE_A, TABLE_B, key, cnt, 610)
        AddIt(TABLES, TABLE_A, TABLE_B, key, cnt, 689)
        AddIt(TABLES, TABLE_A, TABLE_B, key, cnt, 788)
        AddIt(TABLES, TABLE_A, TABLE_B, key, cnt, 889)
        AddIt(TABLES, TABLE_A, TABLE_B, key, cnt, 1421)
        ' Reset before the AddVdOther run, matching the order used for every key above.
        cnt = 0

        ' The same seventeen values as the other keys, with last argument 2, as for "1/1/1".
        AddVdOther(TABLES, TABLE_A, TABLE_B, key, cnt, 5.894, 0, 2)
        AddVdOther(TABLES, TABLE_A, TABLE_B, key, cnt, 3.938, 0, 2)
        AddVdOther(TABLES, TABLE_A, TABLE_B, key, cnt, 2.344, 0, 2)
        AddVdOther(TABLES, TABLE_A, TABLE_B, key, cnt, 1.47, 0, 2)
        AddVdOther(TABLES, TABLE_A, TABLE_B, key, cnt, 0.93, 0, 2)
        AddVdOther(TABLES, TABLE_A, TABLE_B, key, cnt, 0.67, 0, 2)
        AddVdOther(TABLES, TABLE_A, TABLE_B, key, cnt, 0.495, 0, 2)
        AddVdOther(TABLES, TABLE_A, TABLE_B, key, cnt, 0.343, 0, 2)
        AddVdOther(TABLES, TABLE_A, TABLE_B, key, cnt, 0.247, 0, 2)
        AddVdOther(TABLES, TABLE_A, TABLE_B, key, cnt, 0.196, 0, 2)
        AddVdOther(TABLES, TABLE_A, TABLE_B, key, cnt, 0.159, 0, 2)
        AddVdOther(TABLES, TABLE_A, TABLE_B, key, cnt, 0.127, 0, 2)
        AddVdOther(TABLES, TABLE_A, TABLE_B, key, cnt, 0.096, 0, 2)
        AddVdOther(TABLES, TABLE_A, TABLE_B, key, cnt, 0.077, 0, 2)
        AddVdOther(TABLES, TABLE_A, TABLE_B, key, cnt, 0.06, 0, 2)
        AddVdOther(TABLES, TABLE_A, TABLE_B, key, cnt, 0.047, 0, 2)
        AddVdOther(TABLES, TABLE_A, TABLE_B, key, cnt, 0.036, 0, 2)

        ' Fifth and last key. It repeats the same pattern, and its AddVdOther run again uses
        ' Math.Sqrt(3).
        key = "24/2/3"
        TABLES(TABLE_A).add(key, New ArrayList)
        TABLES(TABLE_A).item(key).add(4)
        TABLES(TABLE_A).item(key).add(6)
        TABLES(TABLE_A).item(key).add(10)
        TABLES(TABLE_A).item(key).add(16)
        TABLES(TABLE_A).item(key).add(25)
        TABLES(TABLE_A).item(key).add(35)
        TABLES(TABLE_A).item(key).add(50)
        TABLES(TABLE_A).item(key).add(70)
        TABLES(TABLE_A).item(key).add(95)
        TABLES(TABLE_A).item(key).add(120)
        TABLES(TABLE_A).item(key).add(150)
        TABLES(TABLE_A).item(key).add(185)
        TABLES(TABLE_A).item(key).add(240)
        TABLES(TABLE_A).item(key).add(300)
        TABLES(TABLE_A).item(key).add(400)
        TABLES(TABLE_A).item(key).add(500)
        TABLES(TABLE_A).item(key).add(630)
        cnt = 0
        ' Rises from 55 to 935. Each value lies below the value at the same position for "24/1/1",
        ' for example 115 against 139 at size 16.
        AddIt(TABLES, TABLE_A, TABLE_B, key, cnt, 55)
        AddIt(TABLES, TABLE_A, TABLE_B, key, cnt, 68)
        AddIt(TABLES, TABLE_A, TABLE_B, key, cnt, 90)
        AddIt(TABLES, TABLE_A, TABLE_B, key, cnt, 115)
        AddIt(TABLES, TABLE_A, TABLE_B, key, cnt, 149)
        AddIt(TABLES, TABLE_A, TABLE_B, key, cnt, 178)
        AddIt(TABLES, TABLE_A, TABLE_B, key, cnt, 211)
        AddIt(TABLES, TABLE_A, TABLE_B, key, cnt, 259)
        AddIt(TABLES, TABLE_A, TABLE_B, key, cnt, 310)
        AddIt(TABLES, TABLE_A, TABLE_B, key, cnt, 352)
        AddIt(TABLES, TABLE_A, TABLE_B, key, cnt, 396)
        AddIt(TABLES, TABLE_A, TABLE_B, key, cnt, 449)
        AddIt(TABLES, TABLE_A, TABLE_B, key, cnt, 521)
        AddIt(TABLES, TABLE_A, TABLE_B, key, cnt, 587)
        AddIt(TABLES, TABLE_A, TABLE_B, key, cnt, 669)
        AddIt(TABLES, TABLE_A, TABLE_B, key, cnt, 748)
        AddIt(TABLES, TABLE_A, TABLE_B, key, cnt, 935)
        cnt = 0

        ' Same falling values with a Math.Sqrt(3) last argument, so three keys use about 1.732 and
        ' two use 2.
        AddVdOther(TABLES, TABLE_A, TABLE_B, key, cnt, 5.894, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_A, TABLE_B, key, cnt, 3.938, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_A, TABLE_B, key, cnt, 2.344, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_A, TABLE_B, key, cnt, 1.47, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_A, TABLE_B, key, cnt, 0.93, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_A, TABLE_B, key, cnt, 0.67, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_A, TABLE_B, key, cnt, 0.495, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_A, TABLE_B, key, cnt, 0.343, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_A, TABLE_B, key, cnt, 0.247, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_A, TABLE_B, key, cnt, 0.196, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_A, TABLE_B, key, cnt, 0.159, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_A, TABLE_B, key, cnt, 0.127, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_A, TABLE_B, key, cnt, 0.096, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_A, TABLE_B, key, cnt, 0.077, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_A, TABLE_B, key, cnt, 0.06, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_A, TABLE_B, key, cnt, 0.047, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_A, TABLE_B, key, cnt, 0.036, 0, Math.Sqrt(3))

        ' Reached only if all five keys and both sub-tables were added without an exception. The
        ' value returned does not depend on the data loaded.
        Return 0
    End Function

End Module
