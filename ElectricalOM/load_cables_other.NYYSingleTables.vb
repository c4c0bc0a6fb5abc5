' Loads fixed cable data from literals into the Hashtable the caller passes in; it takes no other
' input. For each case, the code first writes the ordered list of cross-sections under the case
' key. It then passes TABLES, both table names, the key and the counter s to
' load_data_tables17.AddIt once per size, and then to load_data_tables17.AddVdOther once per size,
' so the helpers see the size list before any value for that case. The resistance dictionary is
' filled last and directly, without the helpers, and is keyed by size rather than by position. The
' only state that outlives the call is TABLES itself; s and key are locals reused from one case to
' the next.
Imports System.Math


Partial Module load_cables_other


    ''' <summary>
    ''' Fills "NYY_S_A" with four cases ("1/1/1", "1/2/3", "22/1/1", "22/2/3"), each listing the
    ''' same 20 cross-sections from 1.5 to 800. It also creates "NYY_S_B", which the helpers
    ''' receive, and the resistance dictionary "NYY_S_B_DC". TABLES must not already hold any of
    ''' these three names.
    ''' </summary>
    Friend Function load_tablesNYY_S_J_O(ByVal TABLES As Hashtable)
        ' Holds "NYY_S_A" for the whole function. All four cases go under this one name, each as
        ' its own entry in the inner Hashtable.
        Dim table_name As String
        ' Holds "NYY_S_B". Besides the Add at the start, the function only passes this name on to
        ' the helpers and never writes to that table itself. The resistance dictionary's name is a
        ' separate literal, so changing this variable leaves "NYY_S_B_DC" as it is.
        Dim table_name_DC As String
        ' Counter handed to every helper call. The function sets it to 0 before each series of
        ' twenty and otherwise never reads or changes it.
        Dim s As Integer
        ' The current case string. It keys the case's ArrayList in the inner Hashtable and is
        ' passed unchanged to every helper call for that case, so it must be set before the list
        ' is created.
        Dim key As String
        ' Single is a type keyword, so the brackets are needed to use it as a variable name.
        Dim [Single] As Dictionary(Of Double, Double)

        'Single phase cables with two cores
        table_name = "NYY_S_A"
        table_name_DC = "NYY_S_B"
        ' Hashtable.Add throws ArgumentException on an existing key, so a second call on the same
        ' TABLES fails here. Other loaders must not add these names either.
        TABLES.Add(table_name, New Hashtable)
        ' After this line both inner tables are in TABLES, before the first helper call, so a
        ' lookup of either name made from a helper finds an entry. If this Add throws, "NYY_S_A"
        ' has already been added and stays in TABLES.
        TABLES.Add(table_name_DC, New Hashtable)
        s = 0

        ' Case keys are plain strings compared exactly, so a caller must use this spelling,
        ' slashes included. "1/1/1" and "1/1/01" are different entries.
        key = "1/1/1"
        ' Hashtable items are Object, so .add and .item are bound late. A misspelt member still
        ' compiles and fails only when this line runs.
        TABLES(table_name).add(key, New ArrayList)
        ' The list holds boxed values of mixed types: 1.5 and 2.5 are Double, while 4 and above
        ' are Integer literals. Object-based matching such as ArrayList.IndexOf(4.0) does not find
        ' the Integer 4.
        TABLES(table_name).item(key).add(1.5)
        TABLES(table_name).item(key).add(2.5)
        TABLES(table_name).item(key).add(4)
        TABLES(table_name).item(key).add(6)
        TABLES(table_name).item(key).add(10)
        TABLES(table_name).item(key).add(16)
        TABLES(table_name).item(key).add(25)
        TABLES(table_name).item(key).add(35)
        TABLES(table_name).item(key).add(50)
        ' The sizes step unevenly (50, 70, 95, 120), so no formula gives the n-th size; the list
        ' itself is the only source of them.
        TABLES(table_name).item(key).add(70)
        TABLES(table_name).item(key).add(95)
        TABLES(table_name).item(key).add(120)
        TABLES(table_name).item(key).add(150)
        TABLES(table_name).item(key).add(185)
        TABLES(table_name).item(key).add(240)
        TABLES(table_name).item(key).add(300)
        TABLES(table_name).item(key).add(400)
        TABLES(table_name).item(key).add(500)
        TABLES(table_name).item(key).add(630)
        ' The twenty sizes are strictly ascending with no repeats. The same list, in the same
        ' order, is repeated for each case and matches the keys of the resistance dictionary at
        ' the end.
        TABLES(table_name).item(key).add(800)
        s = 0
        ' Twenty values, one per cross-section above and in the same ascending order. AddIt gets
        ' no size argument, so position alone ties a value to its size. Adding or removing a size
        ' means editing the list and every series of the key together.
        load_data_tables17.AddIt(TABLES, table_name, table_name_DC, key, s, 27)
        load_data_tables17.AddIt(TABLES, table_name, table_name_DC, key, s, 35)
        load_data_tables17.AddIt(TABLES, table_name, table_name_DC, key, s, 47)
        load_data_tables17.AddIt(TABLES, table_name, table_name_DC, key, s, 59)
        load_data_tables17.AddIt(TABLES, table_name, table_name_DC, key, s, 81)
        load_data_tables17.AddIt(TABLES, table_name, table_name_DC, key, s, 107)
        ' The seventh call lines up with the seventh size, so 144 goes with 25. Capacities in this
        ' series grow with size, from 27 at 1.5 to 1396 at 800.
        load_data_tables17.AddIt(TABLES, table_name, table_name_DC, key, s, 144)
        load_data_tables17.AddIt(TABLES, table_name, table_name_DC, key, s, 176)
        load_data_tables17.AddIt(TABLES, table_name, table_name_DC, key, s, 214)
        load_data_tables17.AddIt(TABLES, table_name, table_name_DC, key, s, 270)
        load_data_tables17.AddIt(TABLES, table_name, table_name_DC, key, s, 334)
        load_data_tables17.AddIt(TABLES, table_name, table_name_DC, key, s, 389)
        load_data_tables17.AddIt(TABLES, table_name, table_name_DC, key, s, 446)
        load_data_tables17.AddIt(TABLES, table_name, table_name_DC, key, s, 518)
        load_data_tables17.AddIt(TABLES, table_name, table_name_DC, key, s, 618)
        load_data_tables17.AddIt(TABLES, table_name, table_name_DC, key, s, 717)
        load_data_tables17.AddIt(TABLES, table_name, table_name_DC, key, s, 843)
        load_data_tables17.AddIt(TABLES, table_name, table_name_DC, key, s, 994)
        load_data_tables17.AddIt(TABLES, table_name, table_name_DC, key, s, 1180)
        ' 1396 is the largest capacity of "1/1/1" and belongs to 800, the last size.
        load_data_tables17.AddIt(TABLES, table_name, table_name_DC, key, s, 1396)
        ' Every series in this function starts with s at 0. Keep the reset when adding a series.
        s = 0
        ' The first argument is exactly half the DC resistance stored for the same size in
        ' "NYY_S_B_DC". For example, 1.5 gives 14.478 here and 28.956 there. Change both tables
        ' together.
        load_data_tables17.AddVdOther(TABLES, table_name, table_name_DC, key, s, 14.478, 0, 2)
        ' 8.866 belongs to 2.5 and is half of 17.732, the dictionary value for 2.5.
        load_data_tables17.AddVdOther(TABLES, table_name, table_name_DC, key, s, 8.866, 0, 2)
        load_data_tables17.AddVdOther(TABLES, table_name, table_name_DC, key, s, 5.516, 0, 2)
        load_data_tables17.AddVdOther(TABLES, table_name, table_name_DC, key, s, 3.685, 0, 2)
        ' The middle numeric argument is 0 in all 80 voltage-drop calls of the function. The first
        ' argument changes with size and the last one with the case.
        load_data_tables17.AddVdOther(TABLES, table_name, table_name_DC, key, s, 2.19, 0, 2)
        load_data_tables17.AddVdOther(TABLES, table_name, table_name_DC, key, s, 1.376, 0, 2)
        ' The first argument falls strictly as size grows, from 14.478 at 1.5 to 0.035 at 800.
        ' Here 0.87 belongs to 25, the seventh size.
        load_data_tables17.AddVdOther(TABLES, table_name, table_name_DC, key, s, 0.87, 0, 2)
        load_data_tables17.AddVdOther(TABLES, table_name, table_name_DC, key, s, 0.627, 0, 2)
        load_data_tables17.AddVdOther(TABLES, table_name, table_name_DC, key, s, 0.464, 0, 2)
        load_data_tables17.AddVdOther(TABLES, table_name, table_name_DC, key, s, 0.321, 0, 2)
        load_data_tables17.AddVdOther(TABLES, table_name, table_name_DC, key, s, 0.232, 0, 2)
        load_data_tables17.AddVdOther(TABLES, table_name, table_name_DC, key, s, 0.184, 0, 2)
        ' 0.15 belongs to 150, the thirteenth size, and the dictionary stores 0.3 for it.
        load_data_tables17.AddVdOther(TABLES, table_name, table_name_DC, key, s, 0.15, 0, 2)
        load_data_tables17.AddVdOther(TABLES, table_name, table_name_DC, key, s, 0.121, 0, 2)
        load_data_tables17.AddVdOther(TABLES, table_name, table_name_DC, key, s, 0.093, 0, 2)
        load_data_tables17.AddVdOther(TABLES, table_name, table_name_DC, key, s, 0.075, 0, 2)
        load_data_tables17.AddVdOther(TABLES, table_name, table_name_DC, key, s, 0.061, 0, 2)
        load_data_tables17.AddVdOther(TABLES, table_name, table_name_DC, key, s, 0.049, 0, 2)
        load_data_tables17.AddVdOther(TABLES, table_name, table_name_DC, key, s, 0.041, 0, 2)
        load_data_tables17.AddVdOther(TABLES, table_name, table_name_DC, key, s, 0.035, 0, 2)

        ' This case uses the same sizes and the same resistance column as "1/1/1". Only the
        ' capacities and the final factor differ.
        key = "1/2/3"
        ' All four case keys differ. Adding one a second time to the inner Hashtable would throw
        ' ArgumentException here, after the earlier cases are already stored.
        TABLES(table_name).add(key, New ArrayList)
        TABLES(table_name).item(key).add(1.5)
        TABLES(table_name).item(key).add(2.5)
        TABLES(table_name).item(key).add(4)
        TABLES(table_name).item(key).add(6)
        TABLES(table_name).item(key).add(10)
        TABLES(table_name).item(key).add(16)
        TABLES(table_name).item(key).add(25)
        TABLES(table_name).item(key).add(35)
        TABLES(table_name).item(key).add(50)
        TABLES(table_name).item(key).add(70)
        TABLES(table_name).item(key).add(95)
        TABLES(table_name).item(key).add(120)
        TABLES(table_name).item(key).add(150)
        TABLES(table_name).item(key).add(185)
        TABLES(table_name).item(key).add(240)
        TABLES(table_name).item(key).add(300)
        TABLES(table_name).item(key).add(400)
        TABLES(table_name).item(key).add(500)
        TABLES(table_name).item(key).add(630)
        ' The list is identical to the "1/1/1" list but is a separate ArrayList. A size added or
        ' removed must be changed in all four lists and in the dictionary.
        TABLES(table_name).item(key).add(800)
        s = 0
        ' Capacities here are lower than in "1/1/1" for every size, e.g. 21 against 27 at 1.5 and
        ' 971 against 1396 at 800.
        load_data_tables17.AddIt(TABLES, table_name, table_name_DC, key, s, 21)
        load_data_tables17.AddIt(TABLES, table_name, table_name_DC, key, s, 28)
        load_data_tables17.AddIt(TABLES, table_name, table_name_DC, key, s, 37)
        load_data_tables17.AddIt(TABLES, table_name, table_name_DC, key, s, 47)
        load_data_tables17.AddIt(TABLES, table_name, table_name_DC, key, s, 64)
        ' 84 lines up with 16, the sixth size, against 107 in "1/1/1".
        load_data_tables17.AddIt(TABLES, table_name, table_name_DC, key, s, 84)
        load_data_tables17.AddIt(TABLES, table_name, table_name_DC, key, s, 114)
        load_data_tables17.AddIt(TABLES, table_name, table_name_DC, key, s, 139)
        load_data_tables17.AddIt(TABLES, table_name, table_name_DC, key, s, 169)
        load_data_tables17.AddIt(TABLES, table_name, table_name_DC, key, s, 213)
        load_data_tables17.AddIt(TABLES, table_name, table_name_DC, key, s, 264)
        load_data_tables17.AddIt(TABLES, table_name, table_name_DC, key, s, 307)
        load_data_tables17.AddIt(TABLES, table_name, table_name_DC, key, s, 352)
        load_data_tables17.AddIt(TABLES, table_name, table_name_DC, key, s, 406)
        load_data_tables17.AddIt(TABLES, table_name, table_name_DC, key, s, 483)
        load_data_tables17.AddIt(TABLES, table_name, table_name_DC, key, s, 557)
        load_data_tables17.AddIt(TABLES, table_name, table_name_DC, key, s, 646)
        load_data_tables17.AddIt(TABLES, table_name, table_name_DC, key, s, 747)
        load_data_tables17.AddIt(TABLES, table_name, table_name_DC, key, s, 858)
        load_data_tables17.AddIt(TABLES, table_name, table_name_DC, key, s, 971)
        s = 0
        ' Sqrt comes from the System.Math import at the top and is about 1.732. It is the only
        ' argument that differs from the "1/1/1" voltage-drop rows.
        load_data_tables17.AddVdOther(TABLES, table_name, table_name_DC, key, s, 14.478, 0, Sqrt(3))
        ' Sqrt(3) is evaluated in each call and yields the same Double every time. It is 0.866 of
        ' the factor 2 used by "1/1/1" and "22/1/1".
        load_data_tables17.AddVdOther(TABLES, table_name, table_name_DC, key, s, 8.866, 0, Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, table_name, table_name_DC, key, s, 5.516, 0, Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, table_name, table_name_DC, key, s, 3.685, 0, Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, table_name, table_name_DC, key, s, 2.19, 0, Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, table_name, table_name_DC, key, s, 1.376, 0, Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, table_name, table_name_DC, key, s, 0.87, 0, Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, table_name, table_name_DC, key, s, 0.627, 0, Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, table_name, table_name_DC, key, s, 0.464, 0, Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, table_name, table_name_DC, key, s, 0.321, 0, Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, table_name, table_name_DC, key, s, 0.232, 0, Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, table_name, table_name_DC, key, s, 0.184, 0, Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, table_name, table_name_DC, key, s, 0.15, 0, Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, table_name, table_name_DC, key, s, 0.121, 0, Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, table_name, table_name_DC, key, s, 0.093, 0, Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, table_name, table_name_DC, key, s, 0.075, 0, Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, table_name, table_name_DC, key, s, 0.061, 0, Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, table_name, table_name_DC, key, s, 0.049, 0, Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, table_name, table_name_DC, key, s, 0.041, 0, Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, table_name, table_name_DC, key, s, 0.035, 0, Sqrt(3))

        s = 0
        ' The capacities of this case are higher than those of "1/1/1", e.g. 41 against 27 at 1.5.
        ' Its voltage-drop rows match "1/1/1" exactly, final factor 2 included.
        key = "22/1/1"
        ' Same 20 sizes, in the same order, as the two earlier cases.
        TABLES(table_name).add(key, New ArrayList)
        TABLES(table_name).item(key).add(1.5)
        TABLES(table_name).item(key).add(2.5)
        TABLES(table_name).item(key).add(4)
        TABLES(table_name).item(key).add(6)
        TABLES(table_name).item(key).add(10)
        TABLES(table_name).item(key).add(16)
        TABLES(table_name).item(key).add(25)
        TABLES(table_name).item(key).add(35)
        TABLES(table_name).item(key).add(50)
        TABLES(table_name).item(key).add(70)
        TABLES(table_name).item(key).add(95)
        TABLES(table_name).item(key).add(120)
        TABLES(table_name).item(key).add(150)
        TABLES(table_name).item(key).add(185)
        TABLES(table_name).item(key).add(240)
        TABLES(table_name).item(key).add(300)
        TABLES(table_name).item(key).add(400)
        TABLES(table_name).item(key).add(500)
        TABLES(table_name).item(key).add(630)
        TABLES(table_name).item(key).add(800)
        s = 0
        ' The gap to "1/1/1" shrinks as size grows: 41 is about 1.52 times 27 at 1.5, while 1507
        ' is only about 1.08 times 1396 at 800.
        load_data_tables17.AddIt(TABLES, table_name, table_name_DC, key, s, 41)
        load_data_tables17.AddIt(TABLES, table_name, table_name_DC, key, s, 55)
        load_data_tables17.AddIt(TABLES, table_name, table_name_DC, key, s, 71)
        load_data_tables17.AddIt(TABLES, table_name, table_name_DC, key, s, 90)
        load_data_tables17.AddIt(TABLES, table_name, table_name_DC, key, s, 124)
        load_data_tables17.AddIt(TABLES, table_name, table_name_DC, key, s, 160)
        load_data_tables17.AddIt(TABLES, table_name, table_name_DC, key, s, 208)
        load_data_tables17.AddIt(TABLES, table_name, table_name_DC, key, s, 250)
        load_data_tables17.AddIt(TABLES, table_name, table_name_DC, key, s, 296)
        load_data_tables17.AddIt(TABLES, table_name, table_name_DC, key, s, 365)
        load_data_tables17.AddIt(TABLES, table_name, table_name_DC, key, s, 438)
        ' 501 goes with 120, the twelfth size, against 389 in "1/1/1".
        load_data_tables17.AddIt(TABLES, table_name, table_name_DC, key, s, 501)
        load_data_tables17.AddIt(TABLES, table_name, table_name_DC, key, s, 563)
        load_data_tables17.AddIt(TABLES, table_name, table_name_DC, key, s, 639)
        load_data_tables17.AddIt(TABLES, table_name, table_name_DC, key, s, 746)
        load_data_tables17.AddIt(TABLES, table_name, table_name_DC, key, s, 848)
        load_data_tables17.AddIt(TABLES, table_name, table_name_DC, key, s, 975)
        load_data_tables17.AddIt(TABLES, table_name, table_name_DC, key, s, 1125)
        load_data_tables17.AddIt(TABLES, table_name, table_name_DC, key, s, 1304)
        ' 1507 is the highest capacity stored in this function.
        load_data_tables17.AddIt(TABLES, table_name, table_name_DC, key, s, 1507)
        s = 0
        ' These rows are identical to those of "1/1/1". Each resistance value therefore appears in
        ' all four voltage-drop series and, doubled, once in the dictionary, so a change to one
        ' size touches five places.
        load_data_tables17.AddVdOther(TABLES, table_name, table_name_DC, key, s, 14.478, 0, 2)
        load_data_tables17.AddVdOther(TABLES, table_name, table_name_DC, key, s, 8.866, 0, 2)
        load_data_tables17.AddVdOther(TABLES, table_name, table_name_DC, key, s, 5.516, 0, 2)
        load_data_tables17.AddVdOther(TABLES, table_name, table_name_DC, key, s, 3.685, 0, 2)
        load_data_tables17.AddVdOther(TABLES, table_name, table_name_DC, key, s, 2.19, 0, 2)
        load_data_tables17.AddVdOther(TABLES, table_name, table_name_DC, key, s, 1.376, 0, 2)
        load_data_tables17.AddVdOther(TABLES, table_name, table_name_DC, key, s, 0.87, 0, 2)
        load_data_tables17.AddVdOther(TABLES, table_name, table_name_DC, key, s, 0.627, 0, 2)
        load_data_tables17.AddVdOther(TABLES, table_name, table_name_DC, key, s, 0.464, 0, 2)
        load_data_tables17.AddVdOther(TABLES, table_name, table_name_DC, key, s, 0.321, 0, 2)
        load_data_tables17.AddVdOther(TABLES, table_name, table_name_DC, key, s, 0.232, 0, 2)
        load_data_tables17.AddVdOther(TABLES, table_name, table_name_DC, key, s, 0.184, 0, 2)
        load_data_tables17.AddVdOther(TABLES, table_name, table_name_DC, key, s, 0.15, 0, 2)
        load_data_tables17.AddVdOther(TABLES, table_name, table_name_DC, key, s, 0.121, 0, 2)
        load_data_tables17.AddVdOther(TABLES, table_name, table_name_DC, key, s, 0.093, 0, 2)
        load_data_tables17.AddVdOther(TABLES, table_name, table_name_DC, key, s, 0.075, 0, 2)
        load_data_tables17.AddVdOther(TABLES, table_name, table_name_DC, key, s, 0.061, 0, 2)
        load_data_tables17.AddVdOther(TABLES, table_name, table_name_DC, key, s, 0.049, 0, 2)
        load_data_tables17.AddVdOther(TABLES, table_name, table_name_DC, key, s, 0.041, 0, 2)
        load_data_tables17.AddVdOther(TABLES, table_name, table_name_DC, key, s, 0.035, 0, 2)

        ' This case pairs with "22/1/1" the way "1/2/3" pairs with "1/1/1": lower capacities (30
        ' against 41 at 1.5) and Sqrt(3) as the final factor.
        key = "22/2/3"
        TABLES(table_name).add(key, New ArrayList)
        TABLES(table_name).item(key).add(1.5)
        TABLES(table_name).item(key).add(2.5)
        TABLES(table_name).item(key).add(4)
        TABLES(table_name).item(key).add(6)
        TABLES(table_name).item(key).add(10)
        TABLES(table_name).item(key).add(16)
        TABLES(table_name).item(key).add(25)
        TABLES(table_name).item(key).add(35)
        TABLES(table_name).item(key).add(50)
        TABLES(table_name).item(key).add(70)
        TABLES(table_name).item(key).add(95)
        TABLES(table_name).item(key).add(120)
        TABLES(table_name).item(key).add(150)
        TABLES(table_name).item(key).add(185)
        TABLES(table_name).item(key).add(240)
        TABLES(table_name).item(key).add(300)
        TABLES(table_name).item(key).add(400)
        TABLES(table_name).item(key).add(500)
        TABLES(table_name).item(key).add(630)
        TABLES(table_name).item(key).add(800)
        s = 0
        ' Unlike "22/1/1" over "1/1/1", this series is not higher than its partner at every size.
        ' It exceeds "1/2/3" up to 185 (413 against 406) but falls below it from 240 on (479
        ' against 483, and 859 against 971 at 800).
        load_data_tables17.AddIt(TABLES, table_name, table_name_DC, key, s, 30)
        load_data_tables17.AddIt(TABLES, table_name, table_name_DC, key, s, 39)
        load_data_tables17.AddIt(TABLES, table_name, table_name_DC, key, s, 50)
        load_data_tables17.AddIt(TABLES, table_name, table_name_DC, key, s, 62)
        load_data_tables17.AddIt(TABLES, table_name, table_name_DC, key, s, 83)
        load_data_tables17.AddIt(TABLES, table_name, table_name_DC, key, s, 107)
        load_data_tables17.AddIt(TABLES, table_name, table_name_DC, key, s, 138)
        load_data_tables17.AddIt(TABLES, table_name, table_name_DC, key, s, 164)
        load_data_tables17.AddIt(TABLES, table_name, table_name_DC, key, s, 195)
        load_data_tables17.AddIt(TABLES, table_name, table_name_DC, key, s, 238)
        load_data_tables17.AddIt(TABLES, table_name, table_name_DC, key, s, 286)
        load_data_tables17.AddIt(TABLES, table_name, table_name_DC, key, s, 325)
        load_data_tables17.AddIt(TABLES, table_name, table_name_DC, key, s, 365)
        load_data_tables17.AddIt(TABLES, table_name, table_name_DC, key, s, 413)
        load_data_tables17.AddIt(TABLES, table_name, table_name_DC, key, s, 479)
        ' 541 goes with 300, the sixteenth size, against 557 in "1/2/3".
        load_data_tables17.AddIt(TABLES, table_name, table_name_DC, key, s, 541)
        load_data_tables17.AddIt(TABLES, table_name, table_name_DC, key, s, 614)
        load_data_tables17.AddIt(TABLES, table_name, table_name_DC, key, s, 693)
        load_data_tables17.AddIt(TABLES, table_name, table_name_DC, key, s, 777)
        ' 859 belongs to 800 and is the last capacity of the last case.
        load_data_tables17.AddIt(TABLES, table_name, table_name_DC, key, s, 859)
        s = 0
        ' The first and middle arguments are the same as in every earlier voltage-drop series.
        ' With Sqrt(3) as the last argument, these rows equal those of "1/2/3" call for call.
        load_data_tables17.AddVdOther(TABLES, table_name, table_name_DC, key, s, 14.478, 0, Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, table_name, table_name_DC, key, s, 8.866, 0, Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, table_name, table_name_DC, key, s, 5.516, 0, Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, table_name, table_name_DC, key, s, 3.685, 0, Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, table_name, table_name_DC, key, s, 2.19, 0, Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, table_name, table_name_DC, key, s, 1.376, 0, Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, table_name, table_name_DC, key, s, 0.87, 0, Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, table_name, table_name_DC, key, s, 0.627, 0, Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, table_name, table_name_DC, key, s, 0.464, 0, Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, table_name, table_name_DC, key, s, 0.321, 0, Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, table_name, table_name_DC, key, s, 0.232, 0, Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, table_name, table_name_DC, key, s, 0.184, 0, Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, table_name, table_name_DC, key, s, 0.15, 0, Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, table_name, table_name_DC, key, s, 0.121, 0, Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, table_name, table_name_DC, key, s, 0.093, 0, Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, table_name, table_name_DC, key, s, 0.075, 0, Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, table_name, table_name_DC, key, s, 0.061, 0, Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, table_name, table_name_DC, key, s, 0.049, 0, Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, table_name, table_name_DC, key, s, 0.041, 0, Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, table_name, table_name_DC, key, s, 0.035, 0, Sqrt(3))

        ' Unlike the positional lists above, this table is keyed directly by cross-section.
        ' Integer literals such as 4 widen to Double keys, so 4 and 4.0 are the same entry. A
        ' repeated size makes Add throw ArgumentException.
        [Single] = New Dictionary(Of Double, Double)
        ' The dictionary is stored by reference before it is filled. The entries added below are
        ' therefore visible through TABLES("NYY_S_B_DC").
        TABLES.Add("NYY_S_B_DC", [Single])
        ' Each value is twice the first AddVdOther argument for the same size, e.g. 28.956 = 2 ×
        ' 14.478 and 0.07 = 2 × 0.035. The sizes match the 20 listed for every case.
        [Single].Add(1.5, 28.956) 'Resistance
        ' 17.732 is 2 × 8.866, the value passed for 2.5 in every voltage-drop series. Lookup uses
        ' exact Double equality: Item with an unlisted size such as 3 throws KeyNotFoundException,
        ' while TryGetValue returns False.
        [Single].Add(2.5, 17.732)
        [Single].Add(4, 11.032)
        [Single].Add(6, 7.37)
        ' 4.38 for 10 is 2 × 2.19.
        [Single].Add(10, 4.38)
        [Single].Add(16, 2.752)
        [Single].Add(25, 1.74)
        [Single].Add(35, 1.254)
        [Single].Add(50, 0.928)
        [Single].Add(70, 0.642)
        [Single].Add(95, 0.464)
        [Single].Add(120, 0.368)
        ' 0.3 for 150 is 2 × 0.15. The keys are inserted in ascending order, but a Dictionary does
        ' not promise that enumeration follows insertion order.
        [Single].Add(150, 0.3)
        [Single].Add(185, 0.242)
        [Single].Add(240, 0.186)
        [Single].Add(300, 0.15)
        [Single].Add(400, 0.122)
        [Single].Add(500, 0.098)
        [Single].Add(630, 0.082)
        ' 800 is the last key. After this Add the dictionary holds 20 entries, one for each size
        ' listed in every case.
        [Single].Add(800, 0.07)

        ' Declared without an As clause, the function returns Object, and this is its only Return,
        ' so callers always get the boxed Integer 0. Failures surface as exceptions from the Add
        ' calls, not as a different return value.
        Return (0)
    End Function

End Module
