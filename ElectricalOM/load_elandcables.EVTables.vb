' Builds a set of lookup tables inside the caller's Hashtable. Six keyed groups are loaded, each
' with an ascending list of sizes, then two runs of values that are handed to AddIt and AddVd
' together with the group key and a shared counter n. A separate Double-to-Double Dictionary is
' added at the end under its own key. The order within each group matters: the size list must
' exist before the helper calls, and each run of values is written in the same order as the sizes,
' with one value per size.
Partial Module load_elandcables

    ''' <summary>
    ''' TABLES must be non-null and must not already hold either key, because Hashtable.Add throws
    ''' on a duplicate key. Calls such as TABLES(TABLen1).add are resolved at run time on Object, so
    ''' this relies on late binding (Option Strict Off). Any exception from an Add leaves TABLES
    ''' holding only the entries that were added before it.
    ''' </summary>
    Friend Function load_tablesElandEV(TABLES As Hashtable)

        ' Key of the table that receives one ArrayList of sizes per group key, such as "3/1/1".
        Dim TABLen1 As String = "ElandEV_A"
        ' This table is created empty here, and this function adds nothing to it directly. Its
        ' name is only passed to AddIt and AddVd.
        Dim TABLen1_DC As String = "ElandEV_B"
        ' A second call on the same TABLES throws at this line, before anything else is added.
        TABLES.Add(TABLen1, New Hashtable)
        TABLES.Add(TABLen1_DC, New Hashtable)
        ' Counter passed to every AddIt and AddVd call. It is set back to 0 before each run of
        ' values.
        Dim n As Integer = 0

        ' Holds the current group key. Each group overwrites it, and the helper calls that follow
        ' receive the group just created.
        Dim TABLEN As String

        ' The 3/ groups stop at size 240, so they have 13 sizes where later groups have 15.
        TABLEN = "3/1/1"
        ' The ArrayList must be added before the .item(TABLEN).add lines. For a missing key,
        ' Hashtable returns Nothing, and the late-bound add on Nothing would throw
        ' NullReferenceException.
        TABLES(TABLen1).add(TABLEN, New ArrayList)
        ' Sizes are stored as boxed Integer values in ascending order. Code reading them gets
        ' Object back.
        TABLES(TABLen1).item(TABLEN).add(4)
        TABLES(TABLen1).item(TABLEN).add(6)
        TABLES(TABLen1).item(TABLEN).add(10)
        TABLES(TABLen1).item(TABLEN).add(16)
        TABLES(TABLen1).item(TABLEN).add(25)
        TABLES(TABLen1).item(TABLEN).add(35)
        TABLES(TABLen1).item(TABLEN).add(50)
        TABLES(TABLen1).item(TABLEN).add(70)
        TABLES(TABLen1).item(TABLEN).add(95)
        TABLES(TABLen1).item(TABLEN).add(120)
        TABLES(TABLen1).item(TABLEN).add(150)
        TABLES(TABLen1).item(TABLEN).add(185)
        TABLES(TABLen1).item(TABLEN).add(240)

        ' There are thirteen values, one per size and in the same order as the list above: 37
        ' stands opposite 4, and 490 opposite 240. Adding or removing a size means changing this
        ' run and the AddVd run at the same position.
        n = 0
        Call AddIt(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 37)
        Call AddIt(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 48)
        Call AddIt(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 66)
        Call AddIt(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 88)
        Call AddIt(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 117)
        Call AddIt(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 144)
        Call AddIt(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 175)
        Call AddIt(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 222)
        Call AddIt(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 269)
        Call AddIt(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 312)
        Call AddIt(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 355)
        Call AddIt(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 417)
        Call AddIt(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 490)

        ' AddVd takes two numbers per size. The second is 0 for the first four sizes (4 to 16) in
        ' this group and in every group below.
        n = 0
        ' This is the first position, so 12 and 0 stand opposite size 4.
        Call AddVd(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 12, 0)
        Call AddVd(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 7.9, 0)
        Call AddVd(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 4.7, 0)
        Call AddVd(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 2.9, 0)
        ' At the fifth position, size 25, the second argument first becomes non-zero (0.31).
        Call AddVd(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 1.85, 0.31)
        Call AddVd(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 1.35, 0.29)
        Call AddVd(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 1.0, 0.29)
        Call AddVd(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 0.7, 0.28)
        Call AddVd(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 0.51, 0.27)
        Call AddVd(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 0.41, 0.26)
        Call AddVd(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 0.33, 0.26)
        Call AddVd(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 0.27, 0.26)
        Call AddVd(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 0.21, 0.26)

        ' This group uses the same thirteen sizes as "3/1/1".
        TABLEN = "3/2/3"
        TABLES(TABLen1).add(TABLEN, New ArrayList)
        TABLES(TABLen1).item(TABLEN).add(4)
        TABLES(TABLen1).item(TABLEN).add(6)
        TABLES(TABLen1).item(TABLEN).add(10)
        TABLES(TABLen1).item(TABLEN).add(16)
        TABLES(TABLen1).item(TABLEN).add(25)
        TABLES(TABLen1).item(TABLEN).add(35)
        TABLES(TABLen1).item(TABLEN).add(50)
        TABLES(TABLen1).item(TABLEN).add(70)
        TABLES(TABLen1).item(TABLEN).add(95)
        TABLES(TABLen1).item(TABLEN).add(120)
        TABLES(TABLen1).item(TABLEN).add(150)
        TABLES(TABLen1).item(TABLEN).add(185)
        TABLES(TABLen1).item(TABLEN).add(240)

        n = 0
        ' These AddIt values are identical to those of "3/1/1".
        Call AddIt(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 37)
        Call AddIt(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 48)
        Call AddIt(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 66)
        Call AddIt(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 88)
        Call AddIt(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 117)
        Call AddIt(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 144)
        Call AddIt(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 175)
        Call AddIt(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 222)
        Call AddIt(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 269)
        Call AddIt(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 312)
        Call AddIt(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 355)
        Call AddIt(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 417)
        Call AddIt(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 490)

        ' Each first argument here is lower than in "3/1/1" at the same size, for example 10
        ' against 12 at size 4. The second arguments are also lower from size 25 on.
        n = 0
        Call AddVd(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 10, 0)
        Call AddVd(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 6.8, 0)
        Call AddVd(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 4.0, 0)
        Call AddVd(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 2.5, 0)
        Call AddVd(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 1.6, 0.27)
        Call AddVd(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 1.15, 0.25)
        Call AddVd(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 0.87, 0.25)
        Call AddVd(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 0.6, 0.24)
        Call AddVd(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 0.44, 0.24)
        Call AddVd(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 0.35, 0.23)
        Call AddVd(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 0.29, 0.23)
        Call AddVd(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 0.23, 0.23)
        Call AddVd(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 0.185, 0.22)

        ' From this group on, the list runs to 400, so each run below needs fifteen values to keep
        ' its positions aligned with the sizes.
        TABLEN = "11/1/1"
        TABLES(TABLen1).add(TABLEN, New ArrayList)
        TABLES(TABLen1).item(TABLEN).add(4)
        TABLES(TABLen1).item(TABLEN).add(6)
        TABLES(TABLen1).item(TABLEN).add(10)
        TABLES(TABLen1).item(TABLEN).add(16)
        TABLES(TABLen1).item(TABLEN).add(25)
        TABLES(TABLen1).item(TABLEN).add(35)
        TABLES(TABLen1).item(TABLEN).add(50)
        TABLES(TABLen1).item(TABLEN).add(70)
        TABLES(TABLen1).item(TABLEN).add(95)
        TABLES(TABLen1).item(TABLEN).add(120)
        TABLES(TABLen1).item(TABLEN).add(150)
        TABLES(TABLen1).item(TABLEN).add(185)
        TABLES(TABLen1).item(TABLEN).add(240)
        TABLES(TABLen1).item(TABLEN).add(300)
        TABLES(TABLen1).item(TABLEN).add(400)

        ' Fifteen values are listed, running from 45 opposite size 4 to 823 opposite size 400.
        n = 0
        Call AddIt(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 45)
        Call AddIt(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 58)
        Call AddIt(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 80)
        Call AddIt(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 107)
        Call AddIt(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 135)
        Call AddIt(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 169)
        Call AddIt(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 207)
        Call AddIt(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 268)
        Call AddIt(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 328)
        Call AddIt(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 383)
        Call AddIt(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 444)
        Call AddIt(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 510)
        Call AddIt(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 607)
        Call AddIt(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 703)
        Call AddIt(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 823)

        ' The first six pairs match "3/1/1" exactly. From size 50 on, the first argument differs
        ' slightly, for example 0.99 against 1.0, and the second arguments are lower, 0.19 against
        ' 0.31 at size 25.
        n = 0
        Call AddVd(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 12, 0)
        Call AddVd(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 7.9, 0)
        Call AddVd(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 4.7, 0)
        Call AddVd(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 2.9, 0)
        Call AddVd(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 1.85, 0.19)
        Call AddVd(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 1.35, 0.18)
        Call AddVd(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 0.99, 0.18)
        Call AddVd(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 0.68, 0.175)
        Call AddVd(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 0.49, 0.17)
        Call AddVd(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 0.39, 0.165)
        Call AddVd(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 0.32, 0.165)
        Call AddVd(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 0.26, 0.165)
        Call AddVd(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 0.2, 0.16)
        Call AddVd(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 0.16, 0.16)
        Call AddVd(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 0.13, 0.155)

        ' This group has the same fifteen sizes as "11/1/1".
        TABLEN = "11/2/3"
        TABLES(TABLen1).add(TABLEN, New ArrayList)
        TABLES(TABLen1).item(TABLEN).add(4)
        TABLES(TABLen1).item(TABLEN).add(6)
        TABLES(TABLen1).item(TABLEN).add(10)
        TABLES(TABLen1).item(TABLEN).add(16)
        TABLES(TABLen1).item(TABLEN).add(25)
        TABLES(TABLen1).item(TABLEN).add(35)
        TABLES(TABLen1).item(TABLEN).add(50)
        TABLES(TABLen1).item(TABLEN).add(70)
        TABLES(TABLen1).item(TABLEN).add(95)
        TABLES(TABLen1).item(TABLEN).add(120)
        TABLES(TABLen1).item(TABLEN).add(150)
        TABLES(TABLen1).item(TABLEN).add(185)
        TABLES(TABLen1).item(TABLEN).add(240)
        TABLES(TABLen1).item(TABLEN).add(300)
        TABLES(TABLen1).item(TABLEN).add(400)

        n = 0
        ' These AddIt values are identical to those of "11/1/1".
        Call AddIt(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 45)
        Call AddIt(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 58)
        Call AddIt(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 80)
        Call AddIt(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 107)
        Call AddIt(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 135)
        Call AddIt(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 169)
        Call AddIt(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 207)
        Call AddIt(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 268)
        Call AddIt(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 328)
        Call AddIt(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 383)
        Call AddIt(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 444)
        Call AddIt(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 510)
        Call AddIt(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 607)
        Call AddIt(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 703)
        Call AddIt(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 823)

        n = 0
        ' The first arguments follow the "3/2/3" pattern for its thirteen sizes, and 0.135 and
        ' 0.11 are added for 300 and 400.
        Call AddVd(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 10, 0)
        Call AddVd(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 6.8, 0)
        Call AddVd(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 4.0, 0)
        Call AddVd(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 2.5, 0)
        Call AddVd(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 1.6, 0.19)
        Call AddVd(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 1.15, 0.18)
        Call AddVd(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 0.86, 0.18)
        Call AddVd(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 0.59, 0.175)
        Call AddVd(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 0.43, 0.17)
        Call AddVd(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 0.34, 0.165)
        Call AddVd(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 0.28, 0.165)
        Call AddVd(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 0.22, 0.165)
        Call AddVd(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 0.17, 0.16)
        Call AddVd(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 0.135, 0.16)
        Call AddVd(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 0.11, 0.16)

        ' This group has the same fifteen sizes as the "11/" groups.
        TABLEN = "1/2/3"
        TABLES(TABLen1).add(TABLEN, New ArrayList)
        TABLES(TABLen1).item(TABLEN).add(4)
        TABLES(TABLen1).item(TABLEN).add(6)
        TABLES(TABLen1).item(TABLEN).add(10)
        TABLES(TABLen1).item(TABLEN).add(16)
        TABLES(TABLen1).item(TABLEN).add(25)
        TABLES(TABLen1).item(TABLEN).add(35)
        TABLES(TABLen1).item(TABLEN).add(50)
        TABLES(TABLen1).item(TABLEN).add(70)
        TABLES(TABLen1).item(TABLEN).add(95)
        TABLES(TABLen1).item(TABLEN).add(120)
        TABLES(TABLen1).item(TABLEN).add(150)
        TABLES(TABLen1).item(TABLEN).add(185)
        TABLES(TABLen1).item(TABLEN).add(240)
        TABLES(TABLen1).item(TABLEN).add(300)
        TABLES(TABLen1).item(TABLEN).add(400)

        n = 0
        ' These AddIt values are identical to those of "11/1/1" and "11/2/3".
        Call AddIt(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 45)
        Call AddIt(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 58)
        Call AddIt(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 80)
        Call AddIt(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 107)
        Call AddIt(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 135)
        Call AddIt(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 169)
        Call AddIt(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 207)
        Call AddIt(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 268)
        Call AddIt(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 328)
        Call AddIt(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 383)
        Call AddIt(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 444)
        Call AddIt(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 510)
        Call AddIt(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 607)
        Call AddIt(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 703)
        Call AddIt(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 823)

        n = 0
        ' The first thirteen first arguments equal those of "11/2/3". At size 300 the first
        ' argument is 0.14 against 0.135, and the second arguments are lower from size 25 on, for
        ' example 0.165 against 0.19.
        Call AddVd(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 10, 0)
        Call AddVd(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 6.8, 0)
        Call AddVd(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 4.0, 0)
        Call AddVd(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 2.5, 0)
        Call AddVd(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 1.6, 0.165)
        Call AddVd(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 1.15, 0.155)
        Call AddVd(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 0.86, 0.155)
        Call AddVd(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 0.59, 0.15)
        Call AddVd(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 0.43, 0.145)
        Call AddVd(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 0.34, 0.14)
        Call AddVd(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 0.28, 0.14)
        Call AddVd(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 0.22, 0.14)
        Call AddVd(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 0.17, 0.14)
        Call AddVd(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 0.14, 0.14)
        Call AddVd(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 0.11, 0.135)

        ' This group has the same fifteen sizes as the groups above.
        TABLEN = "23/1/1"
        TABLES(TABLen1).add(TABLEN, New ArrayList)
        TABLES(TABLen1).item(TABLEN).add(4)
        TABLES(TABLen1).item(TABLEN).add(6)
        TABLES(TABLen1).item(TABLEN).add(10)
        TABLES(TABLen1).item(TABLEN).add(16)
        TABLES(TABLen1).item(TABLEN).add(25)
        TABLES(TABLen1).item(TABLEN).add(35)
        TABLES(TABLen1).item(TABLEN).add(50)
        TABLES(TABLen1).item(TABLEN).add(70)
        TABLES(TABLen1).item(TABLEN).add(95)
        TABLES(TABLen1).item(TABLEN).add(120)
        TABLES(TABLen1).item(TABLEN).add(150)
        TABLES(TABLen1).item(TABLEN).add(185)
        TABLES(TABLen1).item(TABLEN).add(240)
        TABLES(TABLen1).item(TABLEN).add(300)
        TABLES(TABLen1).item(TABLEN).add(400)

        n = 0
        ' Each value is below the "11/" groups at the same size, for example 35 against 45 at size
        ' 4 and 541 against 823 at size 400.
        Call AddIt(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 35)
        Call AddIt(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 44)
        Call AddIt(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 59)
        Call AddIt(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 77)
        Call AddIt(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 100)
        Call AddIt(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 121)
        Call AddIt(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 150)
        Call AddIt(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 184)
        Call AddIt(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 217)
        Call AddIt(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 259)
        Call AddIt(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 287)
        Call AddIt(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 323)
        Call AddIt(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 379)
        Call AddIt(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 429)
        Call AddIt(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 541)

        n = 0
        ' This run is identical, pair for pair, to the AddVd run of "11/1/1".
        Call AddVd(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 12, 0)
        Call AddVd(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 7.9, 0)
        Call AddVd(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 4.7, 0)
        Call AddVd(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 2.9, 0)
        Call AddVd(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 1.85, 0.19)
        Call AddVd(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 1.35, 0.18)
        Call AddVd(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 0.99, 0.18)
        Call AddVd(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 0.68, 0.175)
        Call AddVd(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 0.49, 0.17)
        Call AddVd(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 0.39, 0.165)
        Call AddVd(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 0.32, 0.165)
        Call AddVd(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 0.26, 0.165)
        Call AddVd(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 0.2, 0.16)
        Call AddVd(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 0.16, 0.16)
        Call AddVd(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 0.13, 0.155)

        ' This group has the same fifteen sizes as "23/1/1".
        TABLEN = "23/2/3"
        TABLES(TABLen1).add(TABLEN, New ArrayList)
        TABLES(TABLen1).item(TABLEN).add(4)
        TABLES(TABLen1).item(TABLEN).add(6)
        TABLES(TABLen1).item(TABLEN).add(10)
        TABLES(TABLen1).item(TABLEN).add(16)
        TABLES(TABLen1).item(TABLEN).add(25)
        TABLES(TABLen1).item(TABLEN).add(35)
        TABLES(TABLen1).item(TABLEN).add(50)
        TABLES(TABLen1).item(TABLEN).add(70)
        TABLES(TABLen1).item(TABLEN).add(95)
        TABLES(TABLen1).item(TABLEN).add(120)
        TABLES(TABLen1).item(TABLEN).add(150)
        TABLES(TABLen1).item(TABLEN).add(185)
        TABLES(TABLen1).item(TABLEN).add(240)
        TABLES(TABLen1).item(TABLEN).add(300)
        TABLES(TABLen1).item(TABLEN).add(400)

        n = 0
        ' These AddIt values are identical to those of "23/1/1".
        Call AddIt(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 35)
        Call AddIt(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 44)
        Call AddIt(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 59)
        Call AddIt(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 77)
        Call AddIt(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 100)
        Call AddIt(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 121)
        Call AddIt(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 150)
        Call AddIt(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 184)
        Call AddIt(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 217)
        Call AddIt(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 259)
        Call AddIt(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 287)
        Call AddIt(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 323)
        Call AddIt(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 379)
        Call AddIt(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 429)
        Call AddIt(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 541)

        n = 0
        ' This run is identical, pair for pair, to the AddVd run of "11/2/3".
        Call AddVd(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 10, 0)
        Call AddVd(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 6.8, 0)
        Call AddVd(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 4.0, 0)
        Call AddVd(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 2.5, 0)
        Call AddVd(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 1.6, 0.19)
        Call AddVd(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 1.15, 0.18)
        Call AddVd(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 0.86, 0.18)
        Call AddVd(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 0.59, 0.175)
        Call AddVd(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 0.43, 0.17)
        Call AddVd(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 0.34, 0.165)
        Call AddVd(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 0.28, 0.165)
        Call AddVd(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 0.22, 0.165)
        Call AddVd(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 0.17, 0.16)
        Call AddVd(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 0.135, 0.16)
        Call AddVd(TABLES, TABLen1, TABLen1_DC, TABLEN, n, 0.11, 0.16)

        ' Unlike the groups, this table is keyed directly by size and bypasses the ArrayList and
        ' the helpers. Its key string equals TABLen1_DC & "_DC", but it is written as a literal,
        ' so renaming TABLen1_DC does not change it.
        Dim dc As New Dictionary(Of Double, Double)
        ' dc is stored before it is filled. Because a Dictionary is a reference type, the entries
        ' added below are visible through TABLES. This Add also throws if the key already exists.
        TABLES.Add("ElandEV_B_DC", dc)
        ' The Integer keys widen to Double, so a lookup with 4.0 finds this entry. A size not
        ' listed, such as 5, makes the indexer throw KeyNotFoundException, and adding a key twice
        ' throws.
        dc.Add(4, 12)
        dc.Add(6, 7.9)
        dc.Add(10, 4.7)
        dc.Add(16, 2.9)
        ' For sizes 4 to 150, each value equals the first AddVd argument of "11/1/1" at the same
        ' size, for example 1.85 at 25.
        dc.Add(25, 1.85)
        dc.Add(35, 1.35)
        dc.Add(50, 0.99)
        dc.Add(70, 0.68)
        dc.Add(95, 0.49)
        dc.Add(120, 0.39)
        dc.Add(150, 0.32)
        ' From size 185 on, the values differ from the "11/1/1" run, for example 0.25 against 0.26
        ' here.
        dc.Add(185, 0.25)
        dc.Add(240, 0.19)
        ' Sizes 300 and 400 are included, matching the fifteen-size groups rather than the 3/
        ' groups.
        dc.Add(300, 0.155)
        dc.Add(400, 0.12)

        ' With no As clause, the function returns Object, and this is always the constant 0. A
        ' caller learns only that loading finished without throwing.
        Return 0
    End Function
End Module
