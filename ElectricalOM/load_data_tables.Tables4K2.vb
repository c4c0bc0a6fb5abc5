' Loads a caller-supplied Hashtable with two inner tables under the keys 4K2A and 4K2B. For each
' of twenty string ids, the 4K2A table gets an ArrayList of ascending integer sizes. Each id then
' gets two runs of calls to AddIt and AddVd, one call per size and in the same order as the list.
' Every call gets TABLES, both keys, the id and the shared index variable i. Nothing here writes
' into 4K2B directly, so whatever it holds comes only from those helpers. Every insert uses
' Hashtable.Add, so a second load into the same TABLES fails at the first existing key.
Partial Module load_data_tables
    ''' <summary>
    ''' Declared without an As clause, so the return type is Object. The only exit is the final
    ''' Return, which gives back 0 after every group has been loaded, so callers get no count or
    ''' status from it. TABLES is a reference type, so the inner tables added here are visible to
    ''' the caller even though it is passed ByVal. A null TABLES fails at its first use. An
    ''' exception partway through leaves the ids already inserted in place, with later ids absent.
    ''' </summary>
    Friend Function load_tables4K2(ByVal TABLES As Hashtable)
        ' Runs before anything is stored, so whatever it sets is already in force when the first
        ' helper call below is made. What it changes is defined outside this file.
        Call ElectricalOMCommon.Functions.SetCulture(True)
        ' Key of the table that receives, per id, the ArrayList of sizes. It is also passed to
        ' every AddIt and AddVd call.
        Dim AresK As String = "4K2A"
        ' Key of the second table. This function only creates it empty and then hands the key to
        ' AddIt and AddVd.
        Dim BresK As String = "4K2B"
        ' Hashtable.Add throws ArgumentException when the key is already present. A TABLES that
        ' already holds 4K2A or 4K2B therefore stops the load here, before any id is written.
        TABLES.Add(AresK, New Hashtable)
        ' Both inner tables exist before the first helper call, so the helpers can be given either
        ' key from the first group onward.
        TABLES.Add(BresK, New Hashtable)
        ' Index variable handed to every helper call. It is set back to 0 before each run of AddIt
        ' calls and each run of AddVd calls, so a value left over from one run never carries into
        ' the next.
        Dim i As Integer = 0

        ' Ids have the form a/b/c and are matched as exact strings by the Hashtable, so "01/9/1"
        ' would be a different key. Every id ending in /1 gets six sizes, 16 to 95, and every id
        ' ending in /3 gets eleven, 16 to 300. Each /3 id shares its first part with the /1 id
        ' just before it and has a middle part one higher, as with 1/9/1 then 1/10/3.
        Dim id As String = "1/9/1"
        ' TABLES(AresK) comes back from the Hashtable indexer as Object, so .add and .item are
        ' late-bound and resolved to Hashtable.Add and Hashtable.Item at run time. That only
        ' compiles with Option Strict Off. The id key exists in the 4K2A table before AddIt and
        ' AddVd are first called with it.
        TABLES(AresK).add(id, New ArrayList)
        ' Sizes are appended in ascending order and stored as boxed Integers. Their positions are
        ' what the AddIt and AddVd runs line up with, so adding or dropping a size needs a
        ' matching call inserted or removed at the same position in both runs.
        TABLES(AresK).item(id).add(16)
        TABLES(AresK).item(id).add(25)
        TABLES(AresK).item(id).add(35)
        TABLES(AresK).item(id).add(50)
        TABLES(AresK).item(id).add(70)
        TABLES(AresK).item(id).add(95)

        ' The AddIt run has six calls for six sizes, and its values rise with the size.
        i = 0
        ' Position pairing example: 66 is passed first and lines up with the first size, 16. The
        ' sixth value, 195, lines up with the sixth size, 95.
        AddIt(TABLES, AresK, BresK, id, i, 66)
        AddIt(TABLES, AresK, BresK, id, i, 83)
        AddIt(TABLES, AresK, BresK, id, i, 103)
        AddIt(TABLES, AresK, BresK, id, i, 125)
        AddIt(TABLES, AresK, BresK, id, i, 160)
        AddIt(TABLES, AresK, BresK, id, i, 195)

        ' i is cleared again so the AddVd run starts from the same index value the AddIt run did.
        i = 0
        ' Each AddVd call carries two numbers. In every group the first pair has 0 as its second
        ' number. Here the first number falls from 4.5 at size 16 to 0.77 at size 95.
        AddVd(TABLES, AresK, BresK, id, i, 4.5, 0)
        ' This six-pair AddVd run is repeated unchanged for every id ending in /1, so a change
        ' meant for all of them has to be made in each of the ten groups.
        AddVd(TABLES, AresK, BresK, id, i, 2.9, 0.175)
        AddVd(TABLES, AresK, BresK, id, i, 2.1, 0.17)
        AddVd(TABLES, AresK, BresK, id, i, 1.55, 0.17)
        AddVd(TABLES, AresK, BresK, id, i, 1.05, 0.165)
        AddVd(TABLES, AresK, BresK, id, i, 0.77, 0.16)

        '============================================
        id = "1/10/3"
        ' An eleven-size group: the list runs 16 to 300, and each run below has eleven calls, so
        ' positions still match one to one.
        TABLES(AresK).add(id, New ArrayList)
        TABLES(AresK).item(id).add(16)
        TABLES(AresK).item(id).add(25)
        TABLES(AresK).item(id).add(35)
        TABLES(AresK).item(id).add(50)
        TABLES(AresK).item(id).add(70)
        TABLES(AresK).item(id).add(95)
        TABLES(AresK).item(id).add(120)
        TABLES(AresK).item(id).add(150)
        TABLES(AresK).item(id).add(185)
        TABLES(AresK).item(id).add(240)
        TABLES(AresK).item(id).add(300)

        ' This AddIt run climbs from 59 at size 16 to 351 at size 300. At shared sizes it differs
        ' from 1/9/1, for example 59 here against 66 there for size 16.
        i = 0
        AddIt(TABLES, AresK, BresK, id, i, 59)
        AddIt(TABLES, AresK, BresK, id, i, 73)
        AddIt(TABLES, AresK, BresK, id, i, 90)
        AddIt(TABLES, AresK, BresK, id, i, 110)
        AddIt(TABLES, AresK, BresK, id, i, 140)
        AddIt(TABLES, AresK, BresK, id, i, 170)
        AddIt(TABLES, AresK, BresK, id, i, 197)
        AddIt(TABLES, AresK, BresK, id, i, 227)
        AddIt(TABLES, AresK, BresK, id, i, 259)
        AddIt(TABLES, AresK, BresK, id, i, 305)
        AddIt(TABLES, AresK, BresK, id, i, 351)

        ' i goes back to 0 before the AddVd run, just as it did for the AddIt run.
        i = 0
        ' Every eleven-size group uses this same AddVd run, from 3.9 with 0 down to 0.21 with
        ' 0.13. Its first six pairs are not the six-size run: 3.9 here against 4.5 at size 16, and
        ' 2.5 against 2.9 at size 25.
        AddVd(TABLES, AresK, BresK, id, i, 3.9, 0)
        AddVd(TABLES, AresK, BresK, id, i, 2.5, 0.15)
        AddVd(TABLES, AresK, BresK, id, i, 1.8, 0.15)
        AddVd(TABLES, AresK, BresK, id, i, 1.35, 0.145)
        AddVd(TABLES, AresK, BresK, id, i, 0.9, 0.14)
        AddVd(TABLES, AresK, BresK, id, i, 0.67, 0.14)
        AddVd(TABLES, AresK, BresK, id, i, 0.53, 0.135)
        AddVd(TABLES, AresK, BresK, id, i, 0.42, 0.135)
        AddVd(TABLES, AresK, BresK, id, i, 0.34, 0.135)
        AddVd(TABLES, AresK, BresK, id, i, 0.26, 0.13)
        AddVd(TABLES, AresK, BresK, id, i, 0.21, 0.13)
        '============================================


        id = "2/5/1"
        ' 2/5/1 opens a set of six-size ids (2/5/1, 5/1/1, 7/3/1, 8/3/1, 9/3/1, 10/3/1) whose
        ' list, AddIt run and AddVd run are identical.
        TABLES(AresK).add(id, New ArrayList)
        TABLES(AresK).item(id).add(16)
        TABLES(AresK).item(id).add(25)
        TABLES(AresK).item(id).add(35)
        TABLES(AresK).item(id).add(50)
        TABLES(AresK).item(id).add(70)
        TABLES(AresK).item(id).add(95)

        i = 0
        ' The AddIt run of that set goes 54, 71, 86, 104, 131, 157. Each id still gets its own
        ' calls because every call is made with its own id.
        AddIt(TABLES, AresK, BresK, id, i, 54)
        AddIt(TABLES, AresK, BresK, id, i, 71)
        AddIt(TABLES, AresK, BresK, id, i, 86)
        AddIt(TABLES, AresK, BresK, id, i, 104)
        AddIt(TABLES, AresK, BresK, id, i, 131)
        AddIt(TABLES, AresK, BresK, id, i, 157)

        i = 0
        ' The common six-size AddVd run, unchanged from 1/9/1.
        AddVd(TABLES, AresK, BresK, id, i, 4.5, 0)
        AddVd(TABLES, AresK, BresK, id, i, 2.9, 0.175)
        AddVd(TABLES, AresK, BresK, id, i, 2.1, 0.17)
        AddVd(TABLES, AresK, BresK, id, i, 1.55, 0.17)
        AddVd(TABLES, AresK, BresK, id, i, 1.05, 0.165)
        AddVd(TABLES, AresK, BresK, id, i, 0.77, 0.16)

        '============================================
        id = "2/6/3"
        ' 2/6/3 opens the matching eleven-size set (2/6/3, 5/2/3, 7/4/3, 8/4/3, 9/4/3, 10/4/3),
        ' all sharing the AddIt run 48 to 265.
        TABLES(AresK).add(id, New ArrayList)
        TABLES(AresK).item(id).add(16)
        TABLES(AresK).item(id).add(25)
        TABLES(AresK).item(id).add(35)
        TABLES(AresK).item(id).add(50)
        TABLES(AresK).item(id).add(70)
        TABLES(AresK).item(id).add(95)
        TABLES(AresK).item(id).add(120)
        TABLES(AresK).item(id).add(150)
        TABLES(AresK).item(id).add(185)
        TABLES(AresK).item(id).add(240)
        TABLES(AresK).item(id).add(300)

        i = 0
        ' Worked position: the sixth call, 139, lines up with the sixth size, 95. The eleventh,
        ' 265, lines up with 300.
        AddIt(TABLES, AresK, BresK, id, i, 48)
        AddIt(TABLES, AresK, BresK, id, i, 62)
        AddIt(TABLES, AresK, BresK, id, i, 77)
        AddIt(TABLES, AresK, BresK, id, i, 92)
        AddIt(TABLES, AresK, BresK, id, i, 116)
        AddIt(TABLES, AresK, BresK, id, i, 139)
        AddIt(TABLES, AresK, BresK, id, i, 160)
        AddIt(TABLES, AresK, BresK, id, i, 176)
        AddIt(TABLES, AresK, BresK, id, i, 199)
        AddIt(TABLES, AresK, BresK, id, i, 232)
        AddIt(TABLES, AresK, BresK, id, i, 265)

        i = 0
        ' The common eleven-size AddVd run, unchanged from 1/10/3.
        AddVd(TABLES, AresK, BresK, id, i, 3.9, 0)
        AddVd(TABLES, AresK, BresK, id, i, 2.5, 0.15)
        AddVd(TABLES, AresK, BresK, id, i, 1.8, 0.15)
        AddVd(TABLES, AresK, BresK, id, i, 1.35, 0.145)
        AddVd(TABLES, AresK, BresK, id, i, 0.9, 0.14)
        AddVd(TABLES, AresK, BresK, id, i, 0.67, 0.14)
        AddVd(TABLES, AresK, BresK, id, i, 0.53, 0.135)
        AddVd(TABLES, AresK, BresK, id, i, 0.42, 0.135)
        AddVd(TABLES, AresK, BresK, id, i, 0.34, 0.135)
        AddVd(TABLES, AresK, BresK, id, i, 0.26, 0.13)
        AddVd(TABLES, AresK, BresK, id, i, 0.21, 0.13)
        '============================================


        id = "5/1/1"
        ' Same data as 2/5/1, position for position.
        TABLES(AresK).add(id, New ArrayList)
        TABLES(AresK).item(id).add(16)
        TABLES(AresK).item(id).add(25)
        TABLES(AresK).item(id).add(35)
        TABLES(AresK).item(id).add(50)
        TABLES(AresK).item(id).add(70)
        TABLES(AresK).item(id).add(95)

        i = 0
        ' AddIt run identical to 2/5/1.
        AddIt(TABLES, AresK, BresK, id, i, 54)
        AddIt(TABLES, AresK, BresK, id, i, 71)
        AddIt(TABLES, AresK, BresK, id, i, 86)
        AddIt(TABLES, AresK, BresK, id, i, 104)
        AddIt(TABLES, AresK, BresK, id, i, 131)
        AddIt(TABLES, AresK, BresK, id, i, 157)

        i = 0
        AddVd(TABLES, AresK, BresK, id, i, 4.5, 0)
        AddVd(TABLES, AresK, BresK, id, i, 2.9, 0.175)
        AddVd(TABLES, AresK, BresK, id, i, 2.1, 0.17)
        AddVd(TABLES, AresK, BresK, id, i, 1.55, 0.17)
        AddVd(TABLES, AresK, BresK, id, i, 1.05, 0.165)
        AddVd(TABLES, AresK, BresK, id, i, 0.77, 0.16)

        '============================================
        id = "5/2/3"
        ' Same data as 2/6/3, position for position.
        TABLES(AresK).add(id, New ArrayList)
        TABLES(AresK).item(id).add(16)
        TABLES(AresK).item(id).add(25)
        TABLES(AresK).item(id).add(35)
        TABLES(AresK).item(id).add(50)
        TABLES(AresK).item(id).add(70)
        TABLES(AresK).item(id).add(95)
        TABLES(AresK).item(id).add(120)
        TABLES(AresK).item(id).add(150)
        TABLES(AresK).item(id).add(185)
        TABLES(AresK).item(id).add(240)
        TABLES(AresK).item(id).add(300)

        i = 0
        ' AddIt run identical to 2/6/3.
        AddIt(TABLES, AresK, BresK, id, i, 48)
        AddIt(TABLES, AresK, BresK, id, i, 62)
        AddIt(TABLES, AresK, BresK, id, i, 77)
        AddIt(TABLES, AresK, BresK, id, i, 92)
        AddIt(TABLES, AresK, BresK, id, i, 116)
        AddIt(TABLES, AresK, BresK, id, i, 139)
        AddIt(TABLES, AresK, BresK, id, i, 160)
        AddIt(TABLES, AresK, BresK, id, i, 176)
        AddIt(TABLES, AresK, BresK, id, i, 199)
        AddIt(TABLES, AresK, BresK, id, i, 232)
        AddIt(TABLES, AresK, BresK, id, i, 265)

        i = 0
        AddVd(TABLES, AresK, BresK, id, i, 3.9, 0)
        AddVd(TABLES, AresK, BresK, id, i, 2.5, 0.15)
        AddVd(TABLES, AresK, BresK, id, i, 1.8, 0.15)
        AddVd(TABLES, AresK, BresK, id, i, 1.35, 0.145)
        AddVd(TABLES, AresK, BresK, id, i, 0.9, 0.14)
        AddVd(TABLES, AresK, BresK, id, i, 0.67, 0.14)
        AddVd(TABLES, AresK, BresK, id, i, 0.53, 0.135)
        AddVd(TABLES, AresK, BresK, id, i, 0.42, 0.135)
        AddVd(TABLES, AresK, BresK, id, i, 0.34, 0.135)
        AddVd(TABLES, AresK, BresK, id, i, 0.26, 0.13)
        AddVd(TABLES, AresK, BresK, id, i, 0.21, 0.13)
        '============================================


        id = "7/3/1"
        ' Another member of the 2/5/1 set with identical data.
        TABLES(AresK).add(id, New ArrayList)
        TABLES(AresK).item(id).add(16)
        TABLES(AresK).item(id).add(25)
        TABLES(AresK).item(id).add(35)
        TABLES(AresK).item(id).add(50)
        TABLES(AresK).item(id).add(70)
        TABLES(AresK).item(id).add(95)

        i = 0
        AddIt(TABLES, AresK, BresK, id, i, 54)
        AddIt(TABLES, AresK, BresK, id, i, 71)
        AddIt(TABLES, AresK, BresK, id, i, 86)
        AddIt(TABLES, AresK, BresK, id, i, 104)
        AddIt(TABLES, AresK, BresK, id, i, 131)
        AddIt(TABLES, AresK, BresK, id, i, 157)

        i = 0
        AddVd(TABLES, AresK, BresK, id, i, 4.5, 0)
        AddVd(TABLES, AresK, BresK, id, i, 2.9, 0.175)
        AddVd(TABLES, AresK, BresK, id, i, 2.1, 0.17)
        AddVd(TABLES, AresK, BresK, id, i, 1.55, 0.17)
        AddVd(TABLES, AresK, BresK, id, i, 1.05, 0.165)
        AddVd(TABLES, AresK, BresK, id, i, 0.77, 0.16)

        '============================================
        id = "7/4/3"
        ' Another member of the 2/6/3 set with identical data.
        TABLES(AresK).add(id, New ArrayList)
        TABLES(AresK).item(id).add(16)
        TABLES(AresK).item(id).add(25)
        TABLES(AresK).item(id).add(35)
        TABLES(AresK).item(id).add(50)
        TABLES(AresK).item(id).add(70)
        TABLES(AresK).item(id).add(95)
        TABLES(AresK).item(id).add(120)
        TABLES(AresK).item(id).add(150)
        TABLES(AresK).item(id).add(185)
        TABLES(AresK).item(id).add(240)
        TABLES(AresK).item(id).add(300)

        i = 0
        AddIt(TABLES, AresK, BresK, id, i, 48)
        AddIt(TABLES, AresK, BresK, id, i, 62)
        AddIt(TABLES, AresK, BresK, id, i, 77)
        AddIt(TABLES, AresK, BresK, id, i, 92)
        AddIt(TABLES, AresK, BresK, id, i, 116)
        AddIt(TABLES, AresK, BresK, id, i, 139)
        AddIt(TABLES, AresK, BresK, id, i, 160)
        AddIt(TABLES, AresK, BresK, id, i, 176)
        AddIt(TABLES, AresK, BresK, id, i, 199)
        AddIt(TABLES, AresK, BresK, id, i, 232)
        AddIt(TABLES, AresK, BresK, id, i, 265)

        i = 0
        AddVd(TABLES, AresK, BresK, id, i, 3.9, 0)
        AddVd(TABLES, AresK, BresK, id, i, 2.5, 0.15)
        AddVd(TABLES, AresK, BresK, id, i, 1.8, 0.15)
        AddVd(TABLES, AresK, BresK, id, i, 1.35, 0.145)
        AddVd(TABLES, AresK, BresK, id, i, 0.9, 0.14)
        AddVd(TABLES, AresK, BresK, id, i, 0.67, 0.14)
        AddVd(TABLES, AresK, BresK, id, i, 0.53, 0.135)
        AddVd(TABLES, AresK, BresK, id, i, 0.42, 0.135)
        AddVd(TABLES, AresK, BresK, id, i, 0.34, 0.135)
        AddVd(TABLES, AresK, BresK, id, i, 0.26, 0.13)
        AddVd(TABLES, AresK, BresK, id, i, 0.21, 0.13)
        '============================================


        id = "8/3/1"
        ' Identical data to 2/5/1; only the id differs.
        TABLES(AresK).add(id, New ArrayList)
        TABLES(AresK).item(id).add(16)
        TABLES(AresK).item(id).add(25)
        TABLES(AresK).item(id).add(35)
        TABLES(AresK).item(id).add(50)
        TABLES(AresK).item(id).add(70)
        TABLES(AresK).item(id).add(95)

        i = 0
        AddIt(TABLES, AresK, BresK, id, i, 54)
        AddIt(TABLES, AresK, BresK, id, i, 71)
        AddIt(TABLES, AresK, BresK, id, i, 86)
        AddIt(TABLES, AresK, BresK, id, i, 104)
        AddIt(TABLES, AresK, BresK, id, i, 131)
        AddIt(TABLES, AresK, BresK, id, i, 157)

        i = 0
        AddVd(TABLES, AresK, BresK, id, i, 4.5, 0)
        AddVd(TABLES, AresK, BresK, id, i, 2.9, 0.175)
        AddVd(TABLES, AresK, BresK, id, i, 2.1, 0.17)
        AddVd(TABLES, AresK, BresK, id, i, 1.55, 0.17)
        AddVd(TABLES, AresK, BresK, id, i, 1.05, 0.165)
        AddVd(TABLES, AresK, BresK, id, i, 0.77, 0.16)

        '============================================
        id = "8/4/3"
        ' Identical data to 2/6/3; only the id differs.
        TABLES(AresK).add(id, New ArrayList)
        TABLES(AresK).item(id).add(16)
        TABLES(AresK).item(id).add(25)
        TABLES(AresK).item(id).add(35)
        TABLES(AresK).item(id).add(50)
        TABLES(AresK).item(id).add(70)
        TABLES(AresK).item(id).add(95)
        TABLES(AresK).item(id).add(120)
        TABLES(AresK).item(id).add(150)
        TABLES(AresK).item(id).add(185)
        TABLES(AresK).item(id).add(240)
        TABLES(AresK).item(id).add(300)

        i = 0
        AddIt(TABLES, AresK, BresK, id, i, 48)
        AddIt(TABLES, AresK, BresK, id, i, 62)
        AddIt(TABLES, AresK, BresK, id, i, 77)
        AddIt(TABLES, AresK, BresK, id, i, 92)
        AddIt(TABLES, AresK, BresK, id, i, 116)
        AddIt(TABLES, AresK, BresK, id, i, 139)
        AddIt(TABLES, AresK, BresK, id, i, 160)
        AddIt(TABLES, AresK, BresK, id, i, 176)
        AddIt(TABLES, AresK, BresK, id, i, 199)
        AddIt(TABLES, AresK, BresK, id, i, 232)
        AddIt(TABLES, AresK, BresK, id, i, 265)

        i = 0
        AddVd(TABLES, AresK, BresK, id, i, 3.9, 0)
        AddVd(TABLES, AresK, BresK, id, i, 2.5, 0.15)
        AddVd(TABLES, AresK, BresK, id, i, 1.8, 0.15)
        AddVd(TABLES, AresK, BresK, id, i, 1.35, 0.145)
        AddVd(TABLES, AresK, BresK, id, i, 0.9, 0.14)
        AddVd(TABLES, AresK, BresK, id, i, 0.67, 0.14)
        AddVd(TABLES, AresK, BresK, id, i, 0.53, 0.135)
        AddVd(TABLES, AresK, BresK, id, i, 0.42, 0.135)
        AddVd(TABLES, AresK, BresK, id, i, 0.34, 0.135)
        AddVd(TABLES, AresK, BresK, id, i, 0.26, 0.13)
        AddVd(TABLES, AresK, BresK, id, i, 0.21, 0.13)
        '============================================


        id = "9/3/1"
        ' Identical data to 2/5/1.
        TABLES(AresK).add(id, New ArrayList)
        TABLES(AresK).item(id).add(16)
        TABLES(AresK).item(id).add(25)
        TABLES(AresK).item(id).add(35)
        TABLES(AresK).item(id).add(50)
        TABLES(AresK).item(id).add(70)
        TABLES(AresK).item(id).add(95)

        i = 0
        AddIt(TABLES, AresK, BresK, id, i, 54)
        AddIt(TABLES, AresK, BresK, id, i, 71)
        AddIt(TABLES, AresK, BresK, id, i, 86)
        AddIt(TABLES, AresK, BresK, id, i, 104)
        AddIt(TABLES, AresK, BresK, id, i, 131)
        AddIt(TABLES, AresK, BresK, id, i, 157)

        i = 0
        AddVd(TABLES, AresK, BresK, id, i, 4.5, 0)
        AddVd(TABLES, AresK, BresK, id, i, 2.9, 0.175)
        AddVd(TABLES, AresK, BresK, id, i, 2.1, 0.17)
        AddVd(TABLES, AresK, BresK, id, i, 1.55, 0.17)
        AddVd(TABLES, AresK, BresK, id, i, 1.05, 0.165)
        AddVd(TABLES, AresK, BresK, id, i, 0.77, 0.16)

        '============================================
        id = "9/4/3"
        ' Identical data to 2/6/3.
        TABLES(AresK).add(id, New ArrayList)
        TABLES(AresK).item(id).add(16)
        TABLES(AresK).item(id).add(25)
        TABLES(AresK).item(id).add(35)
        TABLES(AresK).item(id).add(50)
        TABLES(AresK).item(id).add(70)
        TABLES(AresK).item(id).add(95)
        TABLES(AresK).item(id).add(120)
        TABLES(AresK).item(id).add(150)
        TABLES(AresK).item(id).add(185)
        TABLES(AresK).item(id).add(240)
        TABLES(AresK).item(id).add(300)

        i = 0
        AddIt(TABLES, AresK, BresK, id, i, 48)
        AddIt(TABLES, AresK, BresK, id, i, 62)
        AddIt(TABLES, AresK, BresK, id, i, 77)
        AddIt(TABLES, AresK, BresK, id, i, 92)
        AddIt(TABLES, AresK, BresK, id, i, 116)
        AddIt(TABLES, AresK, BresK, id, i, 139)
        AddIt(TABLES, AresK, BresK, id, i, 160)
        AddIt(TABLES, AresK, BresK, id, i, 176)
        AddIt(TABLES, AresK, BresK, id, i, 199)
        AddIt(TABLES, AresK, BresK, id, i, 232)
        AddIt(TABLES, AresK, BresK, id, i, 265)

        i = 0
        AddVd(TABLES, AresK, BresK, id, i, 3.9, 0)
        AddVd(TABLES, AresK, BresK, id, i, 2.5, 0.15)
        AddVd(TABLES, AresK, BresK, id, i, 1.8, 0.15)
        AddVd(TABLES, AresK, BresK, id, i, 1.35, 0.145)
        AddVd(TABLES, AresK, BresK, id, i, 0.9, 0.14)
        AddVd(TABLES, AresK, BresK, id, i, 0.67, 0.14)
        AddVd(TABLES, AresK, BresK, id, i, 0.53, 0.135)
        AddVd(TABLES, AresK, BresK, id, i, 0.42, 0.135)
        AddVd(TABLES, AresK, BresK, id, i, 0.34, 0.135)
        AddVd(TABLES, AresK, BresK, id, i, 0.26, 0.13)
        AddVd(TABLES, AresK, BresK, id, i, 0.21, 0.13)
        '============================================


        id = "10/3/1"
        ' Last member of the 2/5/1 set.
        TABLES(AresK).add(id, New ArrayList)
        TABLES(AresK).item(id).add(16)
        TABLES(AresK).item(id).add(25)
        TABLES(AresK).item(id).add(35)
        TABLES(AresK).item(id).add(50)
        TABLES(AresK).item(id).add(70)
        TABLES(AresK).item(id).add(95)

        i = 0
        AddIt(TABLES, AresK, BresK, id, i, 54)
        AddIt(TABLES, AresK, BresK, id, i, 71)
        AddIt(TABLES, AresK, BresK, id, i, 86)
        AddIt(TABLES, AresK, BresK, id, i, 104)
        AddIt(TABLES, AresK, BresK, id, i, 131)
        AddIt(TABLES, AresK, BresK, id, i, 157)

        i = 0
        AddVd(TABLES, AresK, BresK, id, i, 4.5, 0)
        AddVd(TABLES, AresK, BresK, id, i, 2.9, 0.175)
        AddVd(TABLES, AresK, BresK, id, i, 2.1, 0.17)
        AddVd(TABLES, AresK, BresK, id, i, 1.55, 0.17)
        AddVd(TABLES, AresK, BresK, id, i, 1.05, 0.165)
        AddVd(TABLES, AresK, BresK, id, i, 0.77, 0.16)
        '============================================

        id = "10/4/3"
        ' Last member of the 2/6/3 set.
        TABLES(AresK).add(id, New ArrayList)
        TABLES(AresK).item(id).add(16)
        TABLES(AresK).item(id).add(25)
        TABLES(AresK).item(id).add(35)
        TABLES(AresK).item(id).add(50)
        TABLES(AresK).item(id).add(70)
        TABLES(AresK).item(id).add(95)
        TABLES(AresK).item(id).add(120)
        TABLES(AresK).item(id).add(150)
        TABLES(AresK).item(id).add(185)
        TABLES(AresK).item(id).add(240)
        TABLES(AresK).item(id).add(300)

        i = 0
        AddIt(TABLES, AresK, BresK, id, i, 48)
        AddIt(TABLES, AresK, BresK, id, i, 62)
        AddIt(TABLES, AresK, BresK, id, i, 77)
        AddIt(TABLES, AresK, BresK, id, i, 92)
        AddIt(TABLES, AresK, BresK, id, i, 116)
        AddIt(TABLES, AresK, BresK, id, i, 139)
        AddIt(TABLES, AresK, BresK, id, i, 160)
        AddIt(TABLES, AresK, BresK, id, i, 176)
        AddIt(TABLES, AresK, BresK, id, i, 199)
        AddIt(TABLES, AresK, BresK, id, i, 232)
        AddIt(TABLES, AresK, BresK, id, i, 265)

        i = 0
        AddVd(TABLES, AresK, BresK, id, i, 3.9, 0)
        AddVd(TABLES, AresK, BresK, id, i, 2.5, 0.15)
        AddVd(TABLES, AresK, BresK, id, i, 1.8, 0.15)
        AddVd(TABLES, AresK, BresK, id, i, 1.35, 0.145)
        AddVd(TABLES, AresK, BresK, id, i, 0.9, 0.14)
        AddVd(TABLES, AresK, BresK, id, i, 0.67, 0.14)
        AddVd(TABLES, AresK, BresK, id, i, 0.53, 0.135)
        AddVd(TABLES, AresK, BresK, id, i, 0.42, 0.135)
        AddVd(TABLES, AresK, BresK, id, i, 0.34, 0.135)
        AddVd(TABLES, AresK, BresK, id, i, 0.26, 0.13)
        AddVd(TABLES, AresK, BresK, id, i, 0.21, 0.13)
        '============================================

        id = "6/2/1"
        ' Hashtable keeps no insertion order, so 6/2/1 coming after 10/4/3 makes no difference to
        ' lookups. It has the usual six sizes and six-size AddVd run, but its own AddIt run.
        TABLES(AresK).add(id, New ArrayList)
        TABLES(AresK).item(id).add(16)
        TABLES(AresK).item(id).add(25)
        TABLES(AresK).item(id).add(35)
        TABLES(AresK).item(id).add(50)
        TABLES(AresK).item(id).add(70)
        TABLES(AresK).item(id).add(95)

        i = 0
        ' This is the lowest six-size AddIt run in the file, 44 to 130. For example, 44 here
        ' against 54 for 2/5/1 at size 16.
        AddIt(TABLES, AresK, BresK, id, i, 44)
        AddIt(TABLES, AresK, BresK, id, i, 58)
        AddIt(TABLES, AresK, BresK, id, i, 71)
        AddIt(TABLES, AresK, BresK, id, i, 86)
        AddIt(TABLES, AresK, BresK, id, i, 108)
        AddIt(TABLES, AresK, BresK, id, i, 130)

        i = 0
        ' The common six-size AddVd run.
        AddVd(TABLES, AresK, BresK, id, i, 4.5, 0)
        AddVd(TABLES, AresK, BresK, id, i, 2.9, 0.175)
        AddVd(TABLES, AresK, BresK, id, i, 2.1, 0.17)
        AddVd(TABLES, AresK, BresK, id, i, 1.55, 0.17)
        AddVd(TABLES, AresK, BresK, id, i, 1.05, 0.165)
        AddVd(TABLES, AresK, BresK, id, i, 0.77, 0.16)

        '============================================
        id = "6/3/3"
        ' Eleven-size partner of 6/2/1, with the same list and AddVd run as the other /3 ids.
        TABLES(AresK).add(id, New ArrayList)
        TABLES(AresK).item(id).add(16)
        TABLES(AresK).item(id).add(25)
        TABLES(AresK).item(id).add(35)
        TABLES(AresK).item(id).add(50)
        TABLES(AresK).item(id).add(70)
        TABLES(AresK).item(id).add(95)
        TABLES(AresK).item(id).add(120)
        TABLES(AresK).item(id).add(150)
        TABLES(AresK).item(id).add(185)
        TABLES(AresK).item(id).add(240)
        TABLES(AresK).item(id).add(300)

        i = 0
        ' The run 41 to 237 is below the 48 to 265 run of the 2/6/3 set at every one of the eleven
        ' positions, for example 207 against 232 at size 240.
        AddIt(TABLES, AresK, BresK, id, i, 41)
        AddIt(TABLES, AresK, BresK, id, i, 53)
        AddIt(TABLES, AresK, BresK, id, i, 65)
        AddIt(TABLES, AresK, BresK, id, i, 78)
        AddIt(TABLES, AresK, BresK, id, i, 98)
        AddIt(TABLES, AresK, BresK, id, i, 118)
        AddIt(TABLES, AresK, BresK, id, i, 135)
        AddIt(TABLES, AresK, BresK, id, i, 155)
        AddIt(TABLES, AresK, BresK, id, i, 176)
        AddIt(TABLES, AresK, BresK, id, i, 207)
        AddIt(TABLES, AresK, BresK, id, i, 237)

        i = 0
        ' The common eleven-size AddVd run.
        AddVd(TABLES, AresK, BresK, id, i, 3.9, 0)
        AddVd(TABLES, AresK, BresK, id, i, 2.5, 0.15)
        AddVd(TABLES, AresK, BresK, id, i, 1.8, 0.15)
        AddVd(TABLES, AresK, BresK, id, i, 1.35, 0.145)
        AddVd(TABLES, AresK, BresK, id, i, 0.9, 0.14)
        AddVd(TABLES, AresK, BresK, id, i, 0.67, 0.14)
        AddVd(TABLES, AresK, BresK, id, i, 0.53, 0.135)
        AddVd(TABLES, AresK, BresK, id, i, 0.42, 0.135)
        AddVd(TABLES, AresK, BresK, id, i, 0.34, 0.135)
        AddVd(TABLES, AresK, BresK, id, i, 0.26, 0.13)
        AddVd(TABLES, AresK, BresK, id, i, 0.21, 0.13)
        '============================================

        id = "11/8/1"
        ' 11/8/1 and 13/3/1 share the highest six-size AddIt run, 73 to 210.
        TABLES(AresK).add(id, New ArrayList)
        TABLES(AresK).item(id).add(16)
        TABLES(AresK).item(id).add(25)
        TABLES(AresK).item(id).add(35)
        TABLES(AresK).item(id).add(50)
        TABLES(AresK).item(id).add(70)
        TABLES(AresK).item(id).add(95)

        i = 0
        ' Compared at size 16: 73 here, 66 for 1/9/1, 54 for the 2/5/1 set and 44 for 6/2/1.
        AddIt(TABLES, AresK, BresK, id, i, 73)
        AddIt(TABLES, AresK, BresK, id, i, 89)
        AddIt(TABLES, AresK, BresK, id, i, 111)
        AddIt(TABLES, AresK, BresK, id, i, 135)
        AddIt(TABLES, AresK, BresK, id, i, 173)
        AddIt(TABLES, AresK, BresK, id, i, 210)

        i = 0
        AddVd(TABLES, AresK, BresK, id, i, 4.5, 0)
        AddVd(TABLES, AresK, BresK, id, i, 2.9, 0.175)
        AddVd(TABLES, AresK, BresK, id, i, 2.1, 0.17)
        AddVd(TABLES, AresK, BresK, id, i, 1.55, 0.17)
        AddVd(TABLES, AresK, BresK, id, i, 1.05, 0.165)
        AddVd(TABLES, AresK, BresK, id, i, 0.77, 0.16)

        '============================================
        id = "11/9/3"
        ' 11/9/3 and 13/4/3 share the eleven-size AddIt run 61 to 381.
        TABLES(AresK).add(id, New ArrayList)
        TABLES(AresK).item(id).add(16)
        TABLES(AresK).item(id).add(25)
        TABLES(AresK).item(id).add(35)
        TABLES(AresK).item(id).add(50)
        TABLES(AresK).item(id).add(70)
        TABLES(AresK).item(id).add(95)
        TABLES(AresK).item(id).add(120)
        TABLES(AresK).item(id).add(150)
        TABLES(AresK).item(id).add(185)
        TABLES(AresK).item(id).add(240)
        TABLES(AresK).item(id).add(300)

        i = 0
        ' Worked position: 330 is the tenth value and lines up with the tenth size, 240. The last
        ' value, 381, lines up with 300.
        AddIt(TABLES, AresK, BresK, id, i, 61)
        AddIt(TABLES, AresK, BresK, id, i, 78)
        AddIt(TABLES, AresK, BresK, id, i, 96)
        AddIt(TABLES, AresK, BresK, id, i, 117)
        AddIt(TABLES, AresK, BresK, id, i, 150)
        AddIt(TABLES, AresK, BresK, id, i, 183)
        AddIt(TABLES, AresK, BresK, id, i, 212)
        AddIt(TABLES, AresK, BresK, id, i, 245)
        AddIt(TABLES, AresK, BresK, id, i, 280)
        AddIt(TABLES, AresK, BresK, id, i, 330)
        AddIt(TABLES, AresK, BresK, id, i, 381)

        i = 0
        ' The common eleven-size AddVd run.
        AddVd(TABLES, AresK, BresK, id, i, 3.9, 0)
        AddVd(TABLES, AresK, BresK, id, i, 2.5, 0.15)
        AddVd(TABLES, AresK, BresK, id, i, 1.8, 0.15)
        AddVd(TABLES, AresK, BresK, id, i, 1.35, 0.145)
        AddVd(TABLES, AresK, BresK, id, i, 0.9, 0.14)
        AddVd(TABLES, AresK, BresK, id, i, 0.67, 0.14)
        AddVd(TABLES, AresK, BresK, id, i, 0.53, 0.135)
        AddVd(TABLES, AresK, BresK, id, i, 0.42, 0.135)
        AddVd(TABLES, AresK, BresK, id, i, 0.34, 0.135)
        AddVd(TABLES, AresK, BresK, id, i, 0.26, 0.13)
        AddVd(TABLES, AresK, BresK, id, i, 0.21, 0.13)
        '============================================

        id = "13/3/1"
        ' Same data as 11/8/1.
        TABLES(AresK).add(id, New ArrayList)
        TABLES(AresK).item(id).add(16)
        TABLES(AresK).item(id).add(25)
        TABLES(AresK).item(id).add(35)
        TABLES(AresK).item(id).add(50)
        TABLES(AresK).item(id).add(70)
        TABLES(AresK).item(id).add(95)

        i = 0
        ' AddIt run identical to 11/8/1.
        AddIt(TABLES, AresK, BresK, id, i, 73)
        AddIt(TABLES, AresK, BresK, id, i, 89)
        AddIt(TABLES, AresK, BresK, id, i, 111)
        AddIt(TABLES, AresK, BresK, id, i, 135)
        AddIt(TABLES, AresK, BresK, id, i, 173)
        AddIt(TABLES, AresK, BresK, id, i, 210)

        i = 0
        AddVd(TABLES, AresK, BresK, id, i, 4.5, 0)
        AddVd(TABLES, AresK, BresK, id, i, 2.9, 0.175)
        AddVd(TABLES, AresK, BresK, id, i, 2.1, 0.17)
        AddVd(TABLES, AresK, BresK, id, i, 1.55, 0.17)
        AddVd(TABLES, AresK, BresK, id, i, 1.05, 0.165)
        AddVd(TABLES, AresK, BresK, id, i, 0.77, 0.16)

        '============================================
        id = "13/4/3"
        ' Same data as 11/9/3, and the last id loaded.
        TABLES(AresK).add(id, New ArrayList)
        TABLES(AresK).item(id).add(16)
        TABLES(AresK).item(id).add(25)
        TABLES(AresK).item(id).add(35)
        TABLES(AresK).item(id).add(50)
        TABLES(AresK).item(id).add(70)
        TABLES(AresK).item(id).add(95)
        TABLES(AresK).item(id).add(120)
        TABLES(AresK).item(id).add(150)
        TABLES(AresK).item(id).add(185)
        TABLES(AresK).item(id).add(240)
        TABLES(AresK).item(id).add(300)

        ' AddIt run identical to 11/9/3.
        i = 0
        AddIt(TABLES, AresK, BresK, id, i, 61)
        AddIt(TABLES, AresK, BresK, id, i, 78)
        AddIt(TABLES, AresK, BresK, id, i, 96)
        AddIt(TABLES, AresK, BresK, id, i, 117)
        AddIt(TABLES, AresK, BresK, id, i, 150)
        AddIt(TABLES, AresK, BresK, id, i, 183)
        AddIt(TABLES, AresK, BresK, id, i, 212)
        AddIt(TABLES, AresK, BresK, id, i, 245)
        AddIt(TABLES, AresK, BresK, id, i, 280)
        AddIt(TABLES, AresK, BresK, id, i, 330)
        AddIt(TABLES, AresK, BresK, id, i, 381)

        ' i is reset once more for the last AddVd run.
        i = 0
        AddVd(TABLES, AresK, BresK, id, i, 3.9, 0)
        AddVd(TABLES, AresK, BresK, id, i, 2.5, 0.15)
        AddVd(TABLES, AresK, BresK, id, i, 1.8, 0.15)
        AddVd(TABLES, AresK, BresK, id, i, 1.35, 0.145)
        AddVd(TABLES, AresK, BresK, id, i, 0.9, 0.14)
        AddVd(TABLES, AresK, BresK, id, i, 0.67, 0.14)
        AddVd(TABLES, AresK, BresK, id, i, 0.53, 0.135)
        AddVd(TABLES, AresK, BresK, id, i, 0.42, 0.135)
        AddVd(TABLES, AresK, BresK, id, i, 0.34, 0.135)
        AddVd(TABLES, AresK, BresK, id, i, 0.26, 0.13)
        ' Last helper call. After it, 4K2A holds twenty ids, ten with six sizes and ten with
        ' eleven. The function then returns 0 without checking what the helpers stored.
        AddVd(TABLES, AresK, BresK, id, i, 0.21, 0.13)

        '============================================

        Return 0
    End Function
End Module
