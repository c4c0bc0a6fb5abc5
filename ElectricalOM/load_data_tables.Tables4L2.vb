' Builds two lookup tables inside a caller-supplied Hashtable. One goes under "4L2A" and maps each
' slash-separated key string to an ArrayList of ascending integers. The other goes under "4L2B"
' and is never indexed here; its name is only passed, with the first table's name and the key, to
' the AddIt and AddVd helpers. For each key the function first fills the integer list completely,
' then makes one AddIt call and one AddVd call per list entry, in list order, setting the shared
' counter i back to 0 before each run of calls. Keys ending in "/1" get six entries (16 to 95) and
' keys ending in "/3" get eleven (16 to 300), which holds for all twenty keys.
Imports ElectricalOMCommon.Functions

Partial Module load_data_tables
    ''' <summary>
    ''' TABLES is passed ByVal, but Hashtable is a reference type, so every Add below changes the
    ''' caller's own collection. Because the two inner tables are added with Hashtable.Add, a second
    ''' call on the same Hashtable throws ArgumentException at the first Add. With no As clause the
    ''' function's return type is Object.
    ''' </summary>
    Friend Function load_tables4L2(ByVal TABLES As Hashtable)
        ' Runs once, before any table is created or any helper is called, so whatever it sets is
        ' already in effect for every AddIt and AddVd call that follows.
        SetCulture(True)

        ' Name of the inner table whose entries are key string to ArrayList; every list built here
        ' is in ascending order (16, 25, 35, … 300).
        Dim PRESSURES As String = "4L2A"
        ' Name of the second inner table; this function only creates it empty and passes its name
        ' along, so anything it ends up holding comes from AddIt or AddVd.
        Dim TCU As String = "4L2B"

        ' i is passed to every AddIt and AddVd call and reset to 0 before each run of calls, so no
        ' run starts from the value the previous run left behind.
        Dim i As Integer
        Dim key As String

        ' Hashtable.Add throws if "4L2A" or "4L2B" is already a key, so the caller must hand in a
        ' collection that has not yet received these two tables. Both are created before any key
        ' is added.
        TABLES.Add(PRESSURES, New Hashtable)
        TABLES.Add(TCU, New Hashtable)
        i = 0

        ' Each key has three slash-separated parts. Here the last part is 1 for every six-entry
        ' table and 3 for every eleven-entry table. All twenty key strings in this function are
        ' distinct; repeating one would make the Add on the next line throw ArgumentException and
        ' stop loading partway.
        key = "1/9/1"
        ' TABLES(PRESSURES) comes back from the Hashtable typed as Object, so .add here and .item
        ' below are late-bound calls resolved at run time against the Hashtable and the ArrayList;
        ' this style needs Option Strict Off.
        TABLES(PRESSURES).add(key, New ArrayList)
        ' These Integer literals are boxed as Integer in the ArrayList, while the AddIt values
        ' below are mostly Double literals, so code reading this list gets Integer objects back.
        TABLES(PRESSURES).item(key).add(16)
        TABLES(PRESSURES).item(key).add(25)
        TABLES(PRESSURES).item(key).add(35)
        TABLES(PRESSURES).item(key).add(50)
        TABLES(PRESSURES).item(key).add(70)
        TABLES(PRESSURES).item(key).add(95)
        ' Six AddIt calls follow, one per list entry and in list order, so by position 16 lines up
        ' with 84.0, 35 with 126.0 and 95 with 241.
        i = 0
        ''84,101,126,154,198,241
        AddIt(TABLES, PRESSURES, TCU, key, i, 84.0)
        AddIt(TABLES, PRESSURES, TCU, key, i, 101.0)
        AddIt(TABLES, PRESSURES, TCU, key, i, 126.0)
        AddIt(TABLES, PRESSURES, TCU, key, i, 154.0)
        AddIt(TABLES, PRESSURES, TCU, key, i, 198.0)
        AddIt(TABLES, PRESSURES, TCU, key, i, 241)

        ' Resetting i before the AddVd run means whatever the AddIt run did to the counter does
        ' not carry into this run, which walks the same six positions from the first.
        i = 0
        ' 4.8,3.1,2.2,1.65,1.1,0.82
        AddVd(TABLES, PRESSURES, TCU, key, i, 4.8, 0)
        AddVd(TABLES, PRESSURES, TCU, key, i, 3.1, 0.165)
        AddVd(TABLES, PRESSURES, TCU, key, i, 2.2, 0.16)
        AddVd(TABLES, PRESSURES, TCU, key, i, 1.65, 0.16)
        AddVd(TABLES, PRESSURES, TCU, key, i, 1.1, 0.155)
        AddVd(TABLES, PRESSURES, TCU, key, i, 0.82, 0.15)

        ' First eleven-entry key. Its list repeats the six-entry values and adds 120, 150, 185,
        ' 240 and 300; every key ending in "/3" uses exactly this eleven-value list.
        key = "1/10/3"
        TABLES(PRESSURES).add(key, New ArrayList)
        TABLES(PRESSURES).item(key).add(16)
        TABLES(PRESSURES).item(key).add(25)
        TABLES(PRESSURES).item(key).add(35)
        TABLES(PRESSURES).item(key).add(50)
        TABLES(PRESSURES).item(key).add(70)
        TABLES(PRESSURES).item(key).add(95)
        TABLES(PRESSURES).item(key).add(120)
        TABLES(PRESSURES).item(key).add(150)
        TABLES(PRESSURES).item(key).add(185)
        TABLES(PRESSURES).item(key).add(240)
        TABLES(PRESSURES).item(key).add(300)

        ' Eleven AddIt values, one per list entry. The call count equals the list length, 11. An
        ' entry added to the list without a matching AddIt and AddVd call would leave that
        ' position without helper calls.
        i = 0
        AddIt(TABLES, PRESSURES, TCU, key, i, 76.0)
        AddIt(TABLES, PRESSURES, TCU, key, i, 90.0)
        AddIt(TABLES, PRESSURES, TCU, key, i, 112.0)
        AddIt(TABLES, PRESSURES, TCU, key, i, 136.0)
        AddIt(TABLES, PRESSURES, TCU, key, i, 174.0)
        AddIt(TABLES, PRESSURES, TCU, key, i, 211.0)
        AddIt(TABLES, PRESSURES, TCU, key, i, 245.0)
        AddIt(TABLES, PRESSURES, TCU, key, i, 283.0)
        AddIt(TABLES, PRESSURES, TCU, key, i, 323.0)
        AddIt(TABLES, PRESSURES, TCU, key, i, 382.0)
        AddIt(TABLES, PRESSURES, TCU, key, i, 440.0)

        ' Every key ending in "/3" gets this same eleven-position AddVd run: first values 4.2 down
        ' to 0.23, second value 0 at the first position, 0.14 at the next two, then stepping down
        ' through 0.135 and 0.13 to 0.125.
        i = 0
        ' 4.2, 2.7, 1.9, 1.4, 0.96, 0.71, 0.56, 0.45, 0.37, 0.28, 0.23
        AddVd(TABLES, PRESSURES, TCU, key, i, 4.2, 0)
        AddVd(TABLES, PRESSURES, TCU, key, i, 2.7, 0.14)
        AddVd(TABLES, PRESSURES, TCU, key, i, 1.9, 0.14)
        AddVd(TABLES, PRESSURES, TCU, key, i, 1.4, 0.135)
        AddVd(TABLES, PRESSURES, TCU, key, i, 0.96, 0.135)
        AddVd(TABLES, PRESSURES, TCU, key, i, 0.71, 0.13)
        AddVd(TABLES, PRESSURES, TCU, key, i, 0.56, 0.13)
        AddVd(TABLES, PRESSURES, TCU, key, i, 0.45, 0.13)
        AddVd(TABLES, PRESSURES, TCU, key, i, 0.37, 0.13)
        AddVd(TABLES, PRESSURES, TCU, key, i, 0.28, 0.125)
        AddVd(TABLES, PRESSURES, TCU, key, i, 0.23, 0.125)

        ' Starts a group of six keys, 2/5/1, 5/1/1, 7/3/1, 8/3/1, 9/3/1 and 10/3/1, that all
        ' receive the identical AddIt run 72.0 to 210.0 and the common six-entry AddVd run. Each
        ' is written as separate literals, so editing one key's numbers leaves the others
        ' unchanged.
        key = "2/5/1"
        TABLES(PRESSURES).add(key, New ArrayList)
        TABLES(PRESSURES).item(key).add(16)
        TABLES(PRESSURES).item(key).add(25)
        TABLES(PRESSURES).item(key).add(35)
        TABLES(PRESSURES).item(key).add(50)
        TABLES(PRESSURES).item(key).add(70)
        TABLES(PRESSURES).item(key).add(95)

        ' At every position these values sit below those of "1/9/1": 72.0 against 84.0 at entry
        ' 16, and 210.0 against 241 at entry 95.
        i = 0
        AddIt(TABLES, PRESSURES, TCU, key, i, 72.0)
        AddIt(TABLES, PRESSURES, TCU, key, i, 94.0)
        AddIt(TABLES, PRESSURES, TCU, key, i, 115.0)
        AddIt(TABLES, PRESSURES, TCU, key, i, 138.0)
        AddIt(TABLES, PRESSURES, TCU, key, i, 175.0)
        AddIt(TABLES, PRESSURES, TCU, key, i, 210.0)

        ' Same AddVd pairs as "1/9/1", position by position; only the key string the helpers
        ' receive differs.
        i = 0
        ''4.8,3.1,2.2,1.65,1.1,0.82
        AddVd(TABLES, PRESSURES, TCU, key, i, 4.8, 0)
        AddVd(TABLES, PRESSURES, TCU, key, i, 3.1, 0.165)
        AddVd(TABLES, PRESSURES, TCU, key, i, 2.2, 0.16)
        AddVd(TABLES, PRESSURES, TCU, key, i, 1.65, 0.16)
        AddVd(TABLES, PRESSURES, TCU, key, i, 1.1, 0.155)
        AddVd(TABLES, PRESSURES, TCU, key, i, 0.82, 0.15)

        ' Starts the matching eleven-entry group. 2/6/3, 5/2/3, 7/4/3, 8/4/3, 9/4/3 and 10/4/3 all
        ' receive the AddIt run 64.0 to 364.0, which is lower at every position than the 76.0 to
        ' 440.0 run of "1/10/3".
        key = "2/6/3"
        TABLES(PRESSURES).add(key, New ArrayList)
        TABLES(PRESSURES).item(key).add(16)
        TABLES(PRESSURES).item(key).add(25)
        TABLES(PRESSURES).item(key).add(35)
        TABLES(PRESSURES).item(key).add(50)
        TABLES(PRESSURES).item(key).add(70)
        TABLES(PRESSURES).item(key).add(95)
        TABLES(PRESSURES).item(key).add(120)
        TABLES(PRESSURES).item(key).add(150)
        TABLES(PRESSURES).item(key).add(185)
        TABLES(PRESSURES).item(key).add(240)
        TABLES(PRESSURES).item(key).add(300)

        ' By position, the sixth entry, 95, lines up with 188.0, and the last, 300, lines up with
        ' 364.0.
        i = 0
        AddIt(TABLES, PRESSURES, TCU, key, i, 64.0)
        AddIt(TABLES, PRESSURES, TCU, key, i, 84.0)
        AddIt(TABLES, PRESSURES, TCU, key, i, 103.0)
        AddIt(TABLES, PRESSURES, TCU, key, i, 124.0)
        AddIt(TABLES, PRESSURES, TCU, key, i, 156.0)
        AddIt(TABLES, PRESSURES, TCU, key, i, 188.0)
        AddIt(TABLES, PRESSURES, TCU, key, i, 216.0)
        AddIt(TABLES, PRESSURES, TCU, key, i, 240.0)
        AddIt(TABLES, PRESSURES, TCU, key, i, 272.0)
        AddIt(TABLES, PRESSURES, TCU, key, i, 318.0)
        AddIt(TABLES, PRESSURES, TCU, key, i, 364.0)

        ' The AddVd run starts again at position zero with the shared eleven-entry pairs, so it
        ' does not depend on what the AddIt calls above left in i.
        i = 0
        ' 4.2, 2.7, 1.9, 1.4, 0.96, 0.71, 0.56, 0.45, 0.37, 0.28, 0.23
        AddVd(TABLES, PRESSURES, TCU, key, i, 4.2, 0)
        AddVd(TABLES, PRESSURES, TCU, key, i, 2.7, 0.14)
        AddVd(TABLES, PRESSURES, TCU, key, i, 1.9, 0.14)
        AddVd(TABLES, PRESSURES, TCU, key, i, 1.4, 0.135)
        AddVd(TABLES, PRESSURES, TCU, key, i, 0.96, 0.135)
        AddVd(TABLES, PRESSURES, TCU, key, i, 0.71, 0.13)
        AddVd(TABLES, PRESSURES, TCU, key, i, 0.56, 0.13)
        AddVd(TABLES, PRESSURES, TCU, key, i, 0.45, 0.13)
        AddVd(TABLES, PRESSURES, TCU, key, i, 0.37, 0.13)
        AddVd(TABLES, PRESSURES, TCU, key, i, 0.28, 0.125)
        AddVd(TABLES, PRESSURES, TCU, key, i, 0.23, 0.125)

        ' Same numbers as "2/5/1" in every call; only the key differs, so lookups by either key
        ' see the same list.
        key = "5/1/1"
        TABLES(PRESSURES).add(key, New ArrayList)
        TABLES(PRESSURES).item(key).add(16)
        TABLES(PRESSURES).item(key).add(25)
        TABLES(PRESSURES).item(key).add(35)
        TABLES(PRESSURES).item(key).add(50)
        TABLES(PRESSURES).item(key).add(70)
        TABLES(PRESSURES).item(key).add(95)

        ' Counter set back to 0 so this key's AddIt run starts at the list's first entry, 16.
        i = 0
        AddIt(TABLES, PRESSURES, TCU, key, i, 72.0)
        AddIt(TABLES, PRESSURES, TCU, key, i, 94.0)
        AddIt(TABLES, PRESSURES, TCU, key, i, 115.0)
        AddIt(TABLES, PRESSURES, TCU, key, i, 138.0)
        AddIt(TABLES, PRESSURES, TCU, key, i, 175.0)
        AddIt(TABLES, PRESSURES, TCU, key, i, 210.0)

        i = 0
        '4.8,3.1,2.2,1.65,1.1,0.82
        AddVd(TABLES, PRESSURES, TCU, key, i, 4.8, 0)
        AddVd(TABLES, PRESSURES, TCU, key, i, 3.1, 0.165)
        AddVd(TABLES, PRESSURES, TCU, key, i, 2.2, 0.16)
        AddVd(TABLES, PRESSURES, TCU, key, i, 1.65, 0.16)
        AddVd(TABLES, PRESSURES, TCU, key, i, 1.1, 0.155)
        AddVd(TABLES, PRESSURES, TCU, key, i, 0.82, 0.15)

        ' Same numbers as "2/6/3" in every call, including the eleven-value list and both helper
        ' runs.
        key = "5/2/3"
        TABLES(PRESSURES).add(key, New ArrayList)
        TABLES(PRESSURES).item(key).add(16)
        TABLES(PRESSURES).item(key).add(25)
        TABLES(PRESSURES).item(key).add(35)
        TABLES(PRESSURES).item(key).add(50)
        TABLES(PRESSURES).item(key).add(70)
        TABLES(PRESSURES).item(key).add(95)
        TABLES(PRESSURES).item(key).add(120)
        TABLES(PRESSURES).item(key).add(150)
        TABLES(PRESSURES).item(key).add(185)
        TABLES(PRESSURES).item(key).add(240)
        TABLES(PRESSURES).item(key).add(300)

        i = 0
        AddIt(TABLES, PRESSURES, TCU, key, i, 64.0)
        AddIt(TABLES, PRESSURES, TCU, key, i, 84.0)
        AddIt(TABLES, PRESSURES, TCU, key, i, 103.0)
        AddIt(TABLES, PRESSURES, TCU, key, i, 124.0)
        AddIt(TABLES, PRESSURES, TCU, key, i, 156.0)
        AddIt(TABLES, PRESSURES, TCU, key, i, 188.0)
        AddIt(TABLES, PRESSURES, TCU, key, i, 216.0)
        AddIt(TABLES, PRESSURES, TCU, key, i, 240.0)
        AddIt(TABLES, PRESSURES, TCU, key, i, 272.0)
        AddIt(TABLES, PRESSURES, TCU, key, i, 318.0)
        AddIt(TABLES, PRESSURES, TCU, key, i, 364.0)

        ' The AddVd run for this key restarts at position zero with the same pairs as every other
        ' "/3" key.
        i = 0
        ' 4.2, 2.7, 1.9, 1.4, 0.96, 0.71, 0.56, 0.45, 0.37, 0.28, 0.23
        AddVd(TABLES, PRESSURES, TCU, key, i, 4.2, 0)
        AddVd(TABLES, PRESSURES, TCU, key, i, 2.7, 0.14)
        AddVd(TABLES, PRESSURES, TCU, key, i, 1.9, 0.14)
        AddVd(TABLES, PRESSURES, TCU, key, i, 1.4, 0.135)
        AddVd(TABLES, PRESSURES, TCU, key, i, 0.96, 0.135)
        AddVd(TABLES, PRESSURES, TCU, key, i, 0.71, 0.13)
        AddVd(TABLES, PRESSURES, TCU, key, i, 0.56, 0.13)
        AddVd(TABLES, PRESSURES, TCU, key, i, 0.45, 0.13)
        AddVd(TABLES, PRESSURES, TCU, key, i, 0.37, 0.13)
        AddVd(TABLES, PRESSURES, TCU, key, i, 0.28, 0.125)
        AddVd(TABLES, PRESSURES, TCU, key, i, 0.23, 0.125)

        ' Another member of the 72.0 to 210.0 group; its list still has to be added before its
        ' helper calls, like every key here.
        key = "7/3/1"
        TABLES(PRESSURES).add(key, New ArrayList)
        TABLES(PRESSURES).item(key).add(16)
        TABLES(PRESSURES).item(key).add(25)
        TABLES(PRESSURES).item(key).add(35)
        TABLES(PRESSURES).item(key).add(50)
        TABLES(PRESSURES).item(key).add(70)
        TABLES(PRESSURES).item(key).add(95)

        i = 0
        AddIt(TABLES, PRESSURES, TCU, key, i, 72.0)
        AddIt(TABLES, PRESSURES, TCU, key, i, 94.0)
        AddIt(TABLES, PRESSURES, TCU, key, i, 115.0)
        AddIt(TABLES, PRESSURES, TCU, key, i, 138.0)
        AddIt(TABLES, PRESSURES, TCU, key, i, 175.0)
        AddIt(TABLES, PRESSURES, TCU, key, i, 210.0)

        i = 0
        '4.8,3.1,2.2,1.65,1.1,0.82
        AddVd(TABLES, PRESSURES, TCU, key, i, 4.8, 0)
        AddVd(TABLES, PRESSURES, TCU, key, i, 3.1, 0.165)
        AddVd(TABLES, PRESSURES, TCU, key, i, 2.2, 0.16)
        AddVd(TABLES, PRESSURES, TCU, key, i, 1.65, 0.16)
        AddVd(TABLES, PRESSURES, TCU, key, i, 1.1, 0.155)
        AddVd(TABLES, PRESSURES, TCU, key, i, 0.82, 0.15)

        ' Another member of the 64.0 to 364.0 group, with the full eleven-value list.
        key = "7/4/3"
        TABLES(PRESSURES).add(key, New ArrayList)
        TABLES(PRESSURES).item(key).add(16)
        TABLES(PRESSURES).item(key).add(25)
        TABLES(PRESSURES).item(key).add(35)
        TABLES(PRESSURES).item(key).add(50)
        TABLES(PRESSURES).item(key).add(70)
        TABLES(PRESSURES).item(key).add(95)
        TABLES(PRESSURES).item(key).add(120)
        TABLES(PRESSURES).item(key).add(150)
        TABLES(PRESSURES).item(key).add(185)
        TABLES(PRESSURES).item(key).add(240)
        TABLES(PRESSURES).item(key).add(300)

        i = 0
        AddIt(TABLES, PRESSURES, TCU, key, i, 64.0)
        AddIt(TABLES, PRESSURES, TCU, key, i, 84.0)
        AddIt(TABLES, PRESSURES, TCU, key, i, 103.0)
        AddIt(TABLES, PRESSURES, TCU, key, i, 124.0)
        AddIt(TABLES, PRESSURES, TCU, key, i, 156.0)
        AddIt(TABLES, PRESSURES, TCU, key, i, 188.0)
        AddIt(TABLES, PRESSURES, TCU, key, i, 216.0)
        AddIt(TABLES, PRESSURES, TCU, key, i, 240.0)
        AddIt(TABLES, PRESSURES, TCU, key, i, 272.0)
        AddIt(TABLES, PRESSURES, TCU, key, i, 318.0)
        AddIt(TABLES, PRESSURES, TCU, key, i, 364.0)

        i = 0
        ' 4.2, 2.7, 1.9, 1.4, 0.96, 0.71, 0.56, 0.45, 0.37, 0.28, 0.23
        AddVd(TABLES, PRESSURES, TCU, key, i, 4.2, 0)
        AddVd(TABLES, PRESSURES, TCU, key, i, 2.7, 0.14)
        AddVd(TABLES, PRESSURES, TCU, key, i, 1.9, 0.14)
        AddVd(TABLES, PRESSURES, TCU, key, i, 1.4, 0.135)
        AddVd(TABLES, PRESSURES, TCU, key, i, 0.96, 0.135)
        AddVd(TABLES, PRESSURES, TCU, key, i, 0.71, 0.13)
        AddVd(TABLES, PRESSURES, TCU, key, i, 0.56, 0.13)
        AddVd(TABLES, PRESSURES, TCU, key, i, 0.45, 0.13)
        AddVd(TABLES, PRESSURES, TCU, key, i, 0.37, 0.13)
        AddVd(TABLES, PRESSURES, TCU, key, i, 0.28, 0.125)
        AddVd(TABLES, PRESSURES, TCU, key, i, 0.23, 0.125)

        ' Another member of the 72.0 to 210.0 group.
        key = "8/3/1"
        TABLES(PRESSURES).add(key, New ArrayList)
        TABLES(PRESSURES).item(key).add(16)
        TABLES(PRESSURES).item(key).add(25)
        TABLES(PRESSURES).item(key).add(35)
        TABLES(PRESSURES).item(key).add(50)
        TABLES(PRESSURES).item(key).add(70)
        TABLES(PRESSURES).item(key).add(95)

        i = 0
        AddIt(TABLES, PRESSURES, TCU, key, i, 72.0)
        AddIt(TABLES, PRESSURES, TCU, key, i, 94.0)
        AddIt(TABLES, PRESSURES, TCU, key, i, 115.0)
        AddIt(TABLES, PRESSURES, TCU, key, i, 138.0)
        AddIt(TABLES, PRESSURES, TCU, key, i, 175.0)
        AddIt(TABLES, PRESSURES, TCU, key, i, 210.0)

        i = 0
        ' 4.8, 3.1, 2.2, 1.65, 1.1, 0.82
        AddVd(TABLES, PRESSURES, TCU, key, i, 4.8, 0)
        AddVd(TABLES, PRESSURES, TCU, key, i, 3.1, 0.165)
        AddVd(TABLES, PRESSURES, TCU, key, i, 2.2, 0.16)
        AddVd(TABLES, PRESSURES, TCU, key, i, 1.65, 0.16)
        AddVd(TABLES, PRESSURES, TCU, key, i, 1.1, 0.155)
        AddVd(TABLES, PRESSURES, TCU, key, i, 0.82, 0.15)

        ' Another member of the 64.0 to 364.0 group.
        key = "8/4/3"
        TABLES(PRESSURES).add(key, New ArrayList)
        TABLES(PRESSURES).item(key).add(16)
        TABLES(PRESSURES).item(key).add(25)
        TABLES(PRESSURES).item(key).add(35)
        TABLES(PRESSURES).item(key).add(50)
        TABLES(PRESSURES).item(key).add(70)
        TABLES(PRESSURES).item(key).add(95)
        TABLES(PRESSURES).item(key).add(120)
        TABLES(PRESSURES).item(key).add(150)
        TABLES(PRESSURES).item(key).add(185)
        TABLES(PRESSURES).item(key).add(240)
        TABLES(PRESSURES).item(key).add(300)

        i = 0
        AddIt(TABLES, PRESSURES, TCU, key, i, 64.0)
        AddIt(TABLES, PRESSURES, TCU, key, i, 84.0)
        AddIt(TABLES, PRESSURES, TCU, key, i, 103.0)
        AddIt(TABLES, PRESSURES, TCU, key, i, 124.0)
        AddIt(TABLES, PRESSURES, TCU, key, i, 156.0)
        AddIt(TABLES, PRESSURES, TCU, key, i, 188.0)
        AddIt(TABLES, PRESSURES, TCU, key, i, 216.0)
        AddIt(TABLES, PRESSURES, TCU, key, i, 240.0)
        AddIt(TABLES, PRESSURES, TCU, key, i, 272.0)
        AddIt(TABLES, PRESSURES, TCU, key, i, 318.0)
        AddIt(TABLES, PRESSURES, TCU, key, i, 364.0)

        i = 0
        '4.2, 2.7, 1.9, 1.4, 0.96, 0.71, 0.56, 0.45, 0.37, 0.28, 0.23
        AddVd(TABLES, PRESSURES, TCU, key, i, 4.2, 0)
        AddVd(TABLES, PRESSURES, TCU, key, i, 2.7, 0.14)
        AddVd(TABLES, PRESSURES, TCU, key, i, 1.9, 0.14)
        AddVd(TABLES, PRESSURES, TCU, key, i, 1.4, 0.135)
        AddVd(TABLES, PRESSURES, TCU, key, i, 0.96, 0.135)
        AddVd(TABLES, PRESSURES, TCU, key, i, 0.71, 0.13)
        AddVd(TABLES, PRESSURES, TCU, key, i, 0.56, 0.13)
        AddVd(TABLES, PRESSURES, TCU, key, i, 0.45, 0.13)
        AddVd(TABLES, PRESSURES, TCU, key, i, 0.37, 0.13)
        AddVd(TABLES, PRESSURES, TCU, key, i, 0.28, 0.125)
        AddVd(TABLES, PRESSURES, TCU, key, i, 0.23, 0.125)

        ' Another member of the 72.0 to 210.0 group.
        key = "9/3/1"
        TABLES(PRESSURES).add(key, New ArrayList)
        TABLES(PRESSURES).item(key).add(16)
        TABLES(PRESSURES).item(key).add(25)
        TABLES(PRESSURES).item(key).add(35)
        TABLES(PRESSURES).item(key).add(50)
        TABLES(PRESSURES).item(key).add(70)
        TABLES(PRESSURES).item(key).add(95)

        i = 0
        AddIt(TABLES, PRESSURES, TCU, key, i, 72.0)
        AddIt(TABLES, PRESSURES, TCU, key, i, 94.0)
        AddIt(TABLES, PRESSURES, TCU, key, i, 115.0)
        AddIt(TABLES, PRESSURES, TCU, key, i, 138.0)
        AddIt(TABLES, PRESSURES, TCU, key, i, 175.0)
        AddIt(TABLES, PRESSURES, TCU, key, i, 210.0)

        i = 0
        '4.8,3.1,2.2,1.65,1.1,0.82
        AddVd(TABLES, PRESSURES, TCU, key, i, 4.8, 0)
        AddVd(TABLES, PRESSURES, TCU, key, i, 3.1, 0.165)
        AddVd(TABLES, PRESSURES, TCU, key, i, 2.2, 0.16)
        AddVd(TABLES, PRESSURES, TCU, key, i, 1.65, 0.16)
        AddVd(TABLES, PRESSURES, TCU, key, i, 1.1, 0.155)
        AddVd(TABLES, PRESSURES, TCU, key, i, 0.82, 0.15)

        ' Another member of the 64.0 to 364.0 group.
        key = "9/4/3"
        TABLES(PRESSURES).add(key, New ArrayList)
        TABLES(PRESSURES).item(key).add(16)
        TABLES(PRESSURES).item(key).add(25)
        TABLES(PRESSURES).item(key).add(35)
        TABLES(PRESSURES).item(key).add(50)
        TABLES(PRESSURES).item(key).add(70)
        TABLES(PRESSURES).item(key).add(95)
        TABLES(PRESSURES).item(key).add(120)
        TABLES(PRESSURES).item(key).add(150)
        TABLES(PRESSURES).item(key).add(185)
        TABLES(PRESSURES).item(key).add(240)
        TABLES(PRESSURES).item(key).add(300)

        i = 0
        AddIt(TABLES, PRESSURES, TCU, key, i, 64.0)
        AddIt(TABLES, PRESSURES, TCU, key, i, 84.0)
        AddIt(TABLES, PRESSURES, TCU, key, i, 103.0)
        AddIt(TABLES, PRESSURES, TCU, key, i, 124.0)
        AddIt(TABLES, PRESSURES, TCU, key, i, 156.0)
        AddIt(TABLES, PRESSURES, TCU, key, i, 188.0)
        AddIt(TABLES, PRESSURES, TCU, key, i, 216.0)
        AddIt(TABLES, PRESSURES, TCU, key, i, 240.0)
        AddIt(TABLES, PRESSURES, TCU, key, i, 272.0)
        AddIt(TABLES, PRESSURES, TCU, key, i, 318.0)
        AddIt(TABLES, PRESSURES, TCU, key, i, 364.0)

        i = 0
        '4.2, 2.7, 1.9, 1.4, 0.96, 0.71, 0.56, 0.45, 0.37, 0.28, 0.23
        AddVd(TABLES, PRESSURES, TCU, key, i, 4.2, 0)
        AddVd(TABLES, PRESSURES, TCU, key, i, 2.7, 0.14)
        AddVd(TABLES, PRESSURES, TCU, key, i, 1.9, 0.14)
        AddVd(TABLES, PRESSURES, TCU, key, i, 1.4, 0.135)
        AddVd(TABLES, PRESSURES, TCU, key, i, 0.96, 0.135)
        AddVd(TABLES, PRESSURES, TCU, key, i, 0.71, 0.13)
        AddVd(TABLES, PRESSURES, TCU, key, i, 0.56, 0.13)
        AddVd(TABLES, PRESSURES, TCU, key, i, 0.45, 0.13)
        AddVd(TABLES, PRESSURES, TCU, key, i, 0.37, 0.13)
        AddVd(TABLES, PRESSURES, TCU, key, i, 0.28, 0.125)
        AddVd(TABLES, PRESSURES, TCU, key, i, 0.23, 0.125)

        ' Last member of the 72.0 to 210.0 group.
        key = "10/3/1"
        TABLES(PRESSURES).add(key, New ArrayList)
        TABLES(PRESSURES).item(key).add(16)
        TABLES(PRESSURES).item(key).add(25)
        TABLES(PRESSURES).item(key).add(35)
        TABLES(PRESSURES).item(key).add(50)
        TABLES(PRESSURES).item(key).add(70)
        TABLES(PRESSURES).item(key).add(95)

        i = 0
        AddIt(TABLES, PRESSURES, TCU, key, i, 72.0)
        AddIt(TABLES, PRESSURES, TCU, key, i, 94.0)
        AddIt(TABLES, PRESSURES, TCU, key, i, 115.0)
        AddIt(TABLES, PRESSURES, TCU, key, i, 138.0)
        AddIt(TABLES, PRESSURES, TCU, key, i, 175.0)
        AddIt(TABLES, PRESSURES, TCU, key, i, 210.0)

        i = 0
        'AddVd
        '4.8,3.1,2.2,1.65,1.1,0.82
        AddVd(TABLES, PRESSURES, TCU, key, i, 4.8, 0)
        AddVd(TABLES, PRESSURES, TCU, key, i, 3.1, 0.165)
        AddVd(TABLES, PRESSURES, TCU, key, i, 2.2, 0.16)
        AddVd(TABLES, PRESSURES, TCU, key, i, 1.65, 0.16)
        AddVd(TABLES, PRESSURES, TCU, key, i, 1.1, 0.155)
        AddVd(TABLES, PRESSURES, TCU, key, i, 0.82, 0.15)

        ' Last member of the 64.0 to 364.0 group.
        key = "10/4/3"
        TABLES(PRESSURES).add(key, New ArrayList)
        TABLES(PRESSURES).item(key).add(16)
        TABLES(PRESSURES).item(key).add(25)
        TABLES(PRESSURES).item(key).add(35)
        TABLES(PRESSURES).item(key).add(50)
        TABLES(PRESSURES).item(key).add(70)
        TABLES(PRESSURES).item(key).add(95)
        TABLES(PRESSURES).item(key).add(120)
        TABLES(PRESSURES).item(key).add(150)
        TABLES(PRESSURES).item(key).add(185)
        TABLES(PRESSURES).item(key).add(240)
        TABLES(PRESSURES).item(key).add(300)

        i = 0
        AddIt(TABLES, PRESSURES, TCU, key, i, 64.0)
        AddIt(TABLES, PRESSURES, TCU, key, i, 84.0)
        AddIt(TABLES, PRESSURES, TCU, key, i, 103.0)
        AddIt(TABLES, PRESSURES, TCU, key, i, 124.0)
        AddIt(TABLES, PRESSURES, TCU, key, i, 156.0)
        AddIt(TABLES, PRESSURES, TCU, key, i, 188.0)
        AddIt(TABLES, PRESSURES, TCU, key, i, 216.0)
        AddIt(TABLES, PRESSURES, TCU, key, i, 240.0)
        AddIt(TABLES, PRESSURES, TCU, key, i, 272.0)
        AddIt(TABLES, PRESSURES, TCU, key, i, 318.0)
        AddIt(TABLES, PRESSURES, TCU, key, i, 364.0)

        i = 0
        'AddVd
        '4.2, 2.7, 1.9, 1.4, 0.96, 0.71, 0.56, 0.45, 0.37, 0.28, 0.23
        AddVd(TABLES, PRESSURES, TCU, key, i, 4.2, 0)
        AddVd(TABLES, PRESSURES, TCU, key, i, 2.7, 0.14)
        AddVd(TABLES, PRESSURES, TCU, key, i, 1.9, 0.14)
        AddVd(TABLES, PRESSURES, TCU, key, i, 1.4, 0.135)
        AddVd(TABLES, PRESSURES, TCU, key, i, 0.96, 0.135)
        AddVd(TABLES, PRESSURES, TCU, key, i, 0.71, 0.13)
        AddVd(TABLES, PRESSURES, TCU, key, i, 0.56, 0.13)
        AddVd(TABLES, PRESSURES, TCU, key, i, 0.45, 0.13)
        AddVd(TABLES, PRESSURES, TCU, key, i, 0.37, 0.13)
        AddVd(TABLES, PRESSURES, TCU, key, i, 0.28, 0.125)
        AddVd(TABLES, PRESSURES, TCU, key, i, 0.23, 0.125)

        ' This key gets the lowest six-entry AddIt run in the function, 60.0 to 175.0, below every
        ' other "/1" key at each position (60.0 against 72.0, 84.0 and 91.0 at entry 16).
        key = "6/2/1"
        TABLES(PRESSURES).add(key, New ArrayList)
        TABLES(PRESSURES).item(key).add(16)
        TABLES(PRESSURES).item(key).add(25)
        TABLES(PRESSURES).item(key).add(35)
        TABLES(PRESSURES).item(key).add(50)
        TABLES(PRESSURES).item(key).add(70)
        TABLES(PRESSURES).item(key).add(95)

        ' By position, 16 lines up with 60.0 and 95 with 175.0. The AddVd run below is the common
        ' six-entry one.
        i = 0
        ''60,78,96,115,145,175
        AddIt(TABLES, PRESSURES, TCU, key, i, 60.0)
        AddIt(TABLES, PRESSURES, TCU, key, i, 78.0)
        AddIt(TABLES, PRESSURES, TCU, key, i, 96.0)
        AddIt(TABLES, PRESSURES, TCU, key, i, 115.0)
        AddIt(TABLES, PRESSURES, TCU, key, i, 145.0)
        AddIt(TABLES, PRESSURES, TCU, key, i, 175.0)

        i = 0
        ''4.8,3.1,2.2,1.65,1.1,0.82
        AddVd(TABLES, PRESSURES, TCU, key, i, 4.8, 0)
        AddVd(TABLES, PRESSURES, TCU, key, i, 3.1, 0.165)
        AddVd(TABLES, PRESSURES, TCU, key, i, 2.2, 0.16)
        AddVd(TABLES, PRESSURES, TCU, key, i, 1.65, 0.16)
        AddVd(TABLES, PRESSURES, TCU, key, i, 1.1, 0.155)
        AddVd(TABLES, PRESSURES, TCU, key, i, 0.82, 0.15)

        ' This key gets the lowest eleven-entry AddIt run, 55.0 to 313.0, below every other "/3"
        ' key at each position, for example 131.0 against 156.0 at entry 70.
        key = "6/3/3"
        TABLES(PRESSURES).add(key, New ArrayList)
        TABLES(PRESSURES).item(key).add(16)
        TABLES(PRESSURES).item(key).add(25)
        TABLES(PRESSURES).item(key).add(35)
        TABLES(PRESSURES).item(key).add(50)
        TABLES(PRESSURES).item(key).add(70)
        TABLES(PRESSURES).item(key).add(95)
        TABLES(PRESSURES).item(key).add(120)
        TABLES(PRESSURES).item(key).add(150)
        TABLES(PRESSURES).item(key).add(185)
        TABLES(PRESSURES).item(key).add(240)
        TABLES(PRESSURES).item(key).add(300)

        ' Each of the eleven values must stay in the same order as the list above, since only call
        ' order lines them up with list entries.
        i = 0
        ''55,71,87,104,131,157,180,206,233,273,313
        AddIt(TABLES, PRESSURES, TCU, key, i, 55.0)
        AddIt(TABLES, PRESSURES, TCU, key, i, 71.0)
        AddIt(TABLES, PRESSURES, TCU, key, i, 87.0)
        AddIt(TABLES, PRESSURES, TCU, key, i, 104.0)
        AddIt(TABLES, PRESSURES, TCU, key, i, 131.0)
        AddIt(TABLES, PRESSURES, TCU, key, i, 157.0)
        AddIt(TABLES, PRESSURES, TCU, key, i, 180.0)
        AddIt(TABLES, PRESSURES, TCU, key, i, 206.0)
        AddIt(TABLES, PRESSURES, TCU, key, i, 233.0)
        AddIt(TABLES, PRESSURES, TCU, key, i, 273.0)
        AddIt(TABLES, PRESSURES, TCU, key, i, 313.0)

        i = 0
        ' 4.2, 2.7, 1.9, 1.4, 0.96, 0.71, 0.56, 0.45, 0.37, 0.28, 0.23
        AddVd(TABLES, PRESSURES, TCU, key, i, 4.2, 0)
        AddVd(TABLES, PRESSURES, TCU, key, i, 2.7, 0.14)
        AddVd(TABLES, PRESSURES, TCU, key, i, 1.9, 0.14)
        AddVd(TABLES, PRESSURES, TCU, key, i, 1.4, 0.135)
        AddVd(TABLES, PRESSURES, TCU, key, i, 0.96, 0.135)
        AddVd(TABLES, PRESSURES, TCU, key, i, 0.71, 0.13)
        AddVd(TABLES, PRESSURES, TCU, key, i, 0.56, 0.13)
        AddVd(TABLES, PRESSURES, TCU, key, i, 0.45, 0.13)
        AddVd(TABLES, PRESSURES, TCU, key, i, 0.37, 0.13)
        AddVd(TABLES, PRESSURES, TCU, key, i, 0.28, 0.125)
        AddVd(TABLES, PRESSURES, TCU, key, i, 0.23, 0.125)

        ' Starts the pair "11/8/1" and "13/3/1", which share the highest six-entry AddIt run, 91.0
        ' to 257.0, above "1/9/1" at each position (257.0 against 241 at entry 95).
        key = "11/8/1"
        TABLES(PRESSURES).add(key, New ArrayList)
        TABLES(PRESSURES).item(key).add(16)
        TABLES(PRESSURES).item(key).add(25)
        TABLES(PRESSURES).item(key).add(35)
        TABLES(PRESSURES).item(key).add(50)
        TABLES(PRESSURES).item(key).add(70)
        TABLES(PRESSURES).item(key).add(95)

        ' By position, 16 lines up with 91.0, 50 with 164.0 and 95 with 257.0.
        i = 0
        ' 91,108,135,164,211,257
        AddIt(TABLES, PRESSURES, TCU, key, i, 91.0)
        AddIt(TABLES, PRESSURES, TCU, key, i, 108.0)
        AddIt(TABLES, PRESSURES, TCU, key, i, 135.0)
        AddIt(TABLES, PRESSURES, TCU, key, i, 164.0)
        AddIt(TABLES, PRESSURES, TCU, key, i, 211.0)
        AddIt(TABLES, PRESSURES, TCU, key, i, 257.0)

        i = 0
        ' 4.8,3.1,2.2,1.65,1.1,0.82
        AddVd(TABLES, PRESSURES, TCU, key, i, 4.8, 0)
        AddVd(TABLES, PRESSURES, TCU, key, i, 3.1, 0.165)
        AddVd(TABLES, PRESSURES, TCU, key, i, 2.2, 0.16)
        AddVd(TABLES, PRESSURES, TCU, key, i, 1.65, 0.16)
        AddVd(TABLES, PRESSURES, TCU, key, i, 1.1, 0.155)
        AddVd(TABLES, PRESSURES, TCU, key, i, 0.82, 0.15)

        ' Starts the pair "11/9/3" and "13/4/3", which share the highest eleven-entry run, 77.0 to
        ' 471.0, above "1/10/3" at each position (471.0 against 440.0 at entry 300).
        key = "11/9/3"
        TABLES(PRESSURES).add(key, New ArrayList)
        TABLES(PRESSURES).item(key).add(16)
        TABLES(PRESSURES).item(key).add(25)
        TABLES(PRESSURES).item(key).add(35)
        TABLES(PRESSURES).item(key).add(50)
        TABLES(PRESSURES).item(key).add(70)
        TABLES(PRESSURES).item(key).add(95)
        TABLES(PRESSURES).item(key).add(120)
        TABLES(PRESSURES).item(key).add(150)
        TABLES(PRESSURES).item(key).add(185)
        TABLES(PRESSURES).item(key).add(240)
        TABLES(PRESSURES).item(key).add(300)

        ' By position, entry 120 lines up with 263.0 and entry 240 with 409.0.
        i = 0
        ' 77,97,120,146,187,227,263,304,347,409,471
        AddIt(TABLES, PRESSURES, TCU, key, i, 77.0)
        AddIt(TABLES, PRESSURES, TCU, key, i, 97.0)
        AddIt(TABLES, PRESSURES, TCU, key, i, 120.0)
        AddIt(TABLES, PRESSURES, TCU, key, i, 146.0)
        AddIt(TABLES, PRESSURES, TCU, key, i, 187.0)
        AddIt(TABLES, PRESSURES, TCU, key, i, 227.0)
        AddIt(TABLES, PRESSURES, TCU, key, i, 263.0)
        AddIt(TABLES, PRESSURES, TCU, key, i, 304.0)
        AddIt(TABLES, PRESSURES, TCU, key, i, 347.0)
        AddIt(TABLES, PRESSURES, TCU, key, i, 409.0)
        AddIt(TABLES, PRESSURES, TCU, key, i, 471.0)

        i = 0
        ' 4.2, 2.7, 1.9, 1.4, 0.96, 0.71, 0.56, 0.45, 0.37, 0.28, 0.23
        AddVd(TABLES, PRESSURES, TCU, key, i, 4.2, 0)
        AddVd(TABLES, PRESSURES, TCU, key, i, 2.7, 0.14)
        AddVd(TABLES, PRESSURES, TCU, key, i, 1.9, 0.14)
        AddVd(TABLES, PRESSURES, TCU, key, i, 1.4, 0.135)
        AddVd(TABLES, PRESSURES, TCU, key, i, 0.96, 0.135)
        AddVd(TABLES, PRESSURES, TCU, key, i, 0.71, 0.13)
        AddVd(TABLES, PRESSURES, TCU, key, i, 0.56, 0.13)
        AddVd(TABLES, PRESSURES, TCU, key, i, 0.45, 0.13)
        AddVd(TABLES, PRESSURES, TCU, key, i, 0.37, 0.13)
        AddVd(TABLES, PRESSURES, TCU, key, i, 0.28, 0.125)
        AddVd(TABLES, PRESSURES, TCU, key, i, 0.23, 0.125)

        ' Same numbers as "11/8/1" in every call; only the key string differs.
        key = "13/3/1"
        TABLES(PRESSURES).add(key, New ArrayList)
        TABLES(PRESSURES).item(key).add(16)
        TABLES(PRESSURES).item(key).add(25)
        TABLES(PRESSURES).item(key).add(35)
        TABLES(PRESSURES).item(key).add(50)
        TABLES(PRESSURES).item(key).add(70)
        TABLES(PRESSURES).item(key).add(95)

        ' Counter back to 0 so this run starts at entry 16.
        i = 0
        ''91,108,135,164,211,257
        AddIt(TABLES, PRESSURES, TCU, key, i, 91.0)
        AddIt(TABLES, PRESSURES, TCU, key, i, 108.0)
        AddIt(TABLES, PRESSURES, TCU, key, i, 135.0)
        AddIt(TABLES, PRESSURES, TCU, key, i, 164.0)
        AddIt(TABLES, PRESSURES, TCU, key, i, 211.0)
        AddIt(TABLES, PRESSURES, TCU, key, i, 257.0)

        i = 0
        ''4.8,3.1,2.2,1.65,1.1,0.82
        AddVd(TABLES, PRESSURES, TCU, key, i, 4.8, 0)
        AddVd(TABLES, PRESSURES, TCU, key, i, 3.1, 0.165)
        AddVd(TABLES, PRESSURES, TCU, key, i, 2.2, 0.16)
        AddVd(TABLES, PRESSURES, TCU, key, i, 1.65, 0.16)
        AddVd(TABLES, PRESSURES, TCU, key, i, 1.1, 0.155)
        AddVd(TABLES, PRESSURES, TCU, key, i, 0.82, 0.15)

        ' Same numbers as "11/9/3" in every call; this is the last key loaded.
        key = "13/4/3"
        TABLES(PRESSURES).add(key, New ArrayList)
        TABLES(PRESSURES).item(key).add(16)
        TABLES(PRESSURES).item(key).add(25)
        TABLES(PRESSURES).item(key).add(35)
        TABLES(PRESSURES).item(key).add(50)
        TABLES(PRESSURES).item(key).add(70)
        TABLES(PRESSURES).item(key).add(95)
        TABLES(PRESSURES).item(key).add(120)
        TABLES(PRESSURES).item(key).add(150)
        TABLES(PRESSURES).item(key).add(185)
        TABLES(PRESSURES).item(key).add(240)
        TABLES(PRESSURES).item(key).add(300)

        ' Eleven values, one for each entry from 16 through 300.
        i = 0
        '77,97,120,146,187,227,263,304,347,409,471
        AddIt(TABLES, PRESSURES, TCU, key, i, 77.0)
        AddIt(TABLES, PRESSURES, TCU, key, i, 97.0)
        AddIt(TABLES, PRESSURES, TCU, key, i, 120.0)
        AddIt(TABLES, PRESSURES, TCU, key, i, 146.0)
        AddIt(TABLES, PRESSURES, TCU, key, i, 187.0)
        AddIt(TABLES, PRESSURES, TCU, key, i, 227.0)
        AddIt(TABLES, PRESSURES, TCU, key, i, 263.0)
        AddIt(TABLES, PRESSURES, TCU, key, i, 304.0)
        AddIt(TABLES, PRESSURES, TCU, key, i, 347.0)
        AddIt(TABLES, PRESSURES, TCU, key, i, 409.0)
        AddIt(TABLES, PRESSURES, TCU, key, i, 471.0)

        i = 0
        ' 4.2, 2.7, 1.9, 1.4, 0.96, 0.71, 0.56, 0.45, 0.37, 0.28, 0.23
        AddVd(TABLES, PRESSURES, TCU, key, i, 4.2, 0)
        AddVd(TABLES, PRESSURES, TCU, key, i, 2.7, 0.14)
        AddVd(TABLES, PRESSURES, TCU, key, i, 1.9, 0.14)
        AddVd(TABLES, PRESSURES, TCU, key, i, 1.4, 0.135)
        AddVd(TABLES, PRESSURES, TCU, key, i, 0.96, 0.135)
        AddVd(TABLES, PRESSURES, TCU, key, i, 0.71, 0.13)
        AddVd(TABLES, PRESSURES, TCU, key, i, 0.56, 0.13)
        AddVd(TABLES, PRESSURES, TCU, key, i, 0.45, 0.13)
        AddVd(TABLES, PRESSURES, TCU, key, i, 0.37, 0.13)
        AddVd(TABLES, PRESSURES, TCU, key, i, 0.28, 0.125)
        AddVd(TABLES, PRESSURES, TCU, key, i, 0.23, 0.125)

        ' A constant 0 is boxed into the Object return on every call, so callers learn nothing
        ' from it; the output is the two tables left in TABLES. If any Add above throws, the
        ' entries added before it stay in TABLES, because nothing here removes them.
        Return 0

    End Function
End Module
