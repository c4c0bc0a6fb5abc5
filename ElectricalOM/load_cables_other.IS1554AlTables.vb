' Builds aluminium cable lookup data in the shared TABLES Hashtable for eight keys, one block at a
' time, and then attaches a reduced-neutral size map to the NF table. Every block follows the same
' order: key is assigned, an ArrayList of sizes is created under that key in the NF table, then
' one run of seventeen AddIt calls and one run of seventeen AddVdOther calls, each run beginning
' with k at 0. The keys come in pairs, a "/1/1" key passing factor 2 and a "/2/3" key passing √3,
' under the prefixes 13, 3, 23 and 24. The helpers receive TABLES, both table names, the current
' key and k on every call, so they write to whichever key the variable holds when they run.
' Callers see the loaded data through the TABLES object they passed in.
Imports System.Windows
Partial Module load_cables_other
    ''' <summary>
    ''' Loads the aluminium cable data into TABLES under two new names. Each key gets 17 conductor
    ''' sizes, a current rating per size and voltage-drop figures per size. It also adds a
    ''' "reducedneutral" map. TABLES must not already hold either table name, and neither table name
    ''' may be added again later.
    ''' </summary>
    Function load_tablesIS1554Al(ByVal TABLES As Hashtable)
        ' Both names are passed to every helper call below, so the NF and F tables are always
        ' filled together.
        Dim table_name_NF As String = "IS1554Al_A"
        ' The F name must differ from the NF name, because both are added to TABLES as separate
        ' entries. With equal names the second TABLES.Add below would throw, and only one table
        ' would exist.
        Dim table_name_F As String = "IS1554Al_B"
        ' Hashtable.Add throws ArgumentException if the name already exists. A second call with
        ' the same TABLES therefore fails here, before any data is written.
        TABLES.Add(table_name_NF, New Hashtable)
        ' This function never adds a size list or key to the F table directly. Anything in it
        ' comes only through the helper calls.
        TABLES.Add(table_name_F, New Hashtable)


        ' k is passed to every helper call and set back to 0 before each run of calls. Leaving the
        ' reset out would start a run where the previous one ended.
        Dim k As Integer = 0
        ' Every key holds the same 17 sizes, 4 to 630, in ascending order. The ratings and
        ' voltage-drop calls that follow give one value per size in that same order.
        Dim key As String = "13/1/1"
        ' TABLES.Item returns Object, so .add and .item are late-bound calls. This file only
        ' compiles with Option Strict Off. A typo in a member name fails at run time, not at
        ' compile time.
        TABLES.Item(table_name_NF).add(key, New ArrayList)
        ' For a missing key the Hashtable indexer returns Nothing. If the NF .add just above were
        ' removed or used another key, this late-bound .add would throw NullReferenceException at
        ' run time. The list must therefore exist before any size is appended to it.
        TABLES.Item(table_name_NF).item(key).add(4)
        TABLES.Item(table_name_NF).item(key).add(6)
        TABLES.Item(table_name_NF).item(key).add(10)
        TABLES.Item(table_name_NF).item(key).add(16)
        TABLES.Item(table_name_NF).item(key).add(25)
        ' The sizes run 4, 6, 10, 16, 25, 35 and so on in strictly rising order. Nothing in this
        ' function sorts the list, so an entry inserted out of place keeps that place, and every
        ' size after it moves one position later.
        TABLES.Item(table_name_NF).item(key).add(35)
        TABLES.Item(table_name_NF).item(key).add(50)
        TABLES.Item(table_name_NF).item(key).add(70)
        TABLES.Item(table_name_NF).item(key).add(95)
        TABLES.Item(table_name_NF).item(key).add(120)
        TABLES.Item(table_name_NF).item(key).add(150)
        TABLES.Item(table_name_NF).item(key).add(185)
        TABLES.Item(table_name_NF).item(key).add(240)
        TABLES.Item(table_name_NF).item(key).add(300)
        TABLES.Item(table_name_NF).item(key).add(400)
        TABLES.Item(table_name_NF).item(key).add(500)
        ' 630 closes the list at seventeen entries. For this key the AddIt run and the AddVdOther
        ' run below must each have exactly one call per size. A size added here without a matching
        ' call in both runs leaves the later figures paired with the wrong size.
        TABLES.Item(table_name_NF).item(key).add(630)

        ' These 17 ratings pair with the 17 sizes above by position, so 4 gets 27 and 630 gets
        ' 540. Adding or removing a size means adding or removing a rating at the same place, or
        ' every later pair shifts.
        k = 0
        ' First call, first size, so this 27 belongs to size 4. The ratings are Integer literals,
        ' while the voltage-drop figures further down are Double literals.
        load_data_tables17.AddIt(TABLES, table_name_NF, table_name_F, key, k, 27)
        load_data_tables17.AddIt(TABLES, table_name_NF, table_name_F, key, k, 35)
        load_data_tables17.AddIt(TABLES, table_name_NF, table_name_F, key, k, 47)
        load_data_tables17.AddIt(TABLES, table_name_NF, table_name_F, key, k, 59)
        load_data_tables17.AddIt(TABLES, table_name_NF, table_name_F, key, k, 78)
        load_data_tables17.AddIt(TABLES, table_name_NF, table_name_F, key, k, 99)
        load_data_tables17.AddIt(TABLES, table_name_NF, table_name_F, key, k, 125)
        ' Eighth call, eighth size: under this key 70 takes 150, one step above the 125 for size
        ' 50.
        load_data_tables17.AddIt(TABLES, table_name_NF, table_name_F, key, k, 150)
        load_data_tables17.AddIt(TABLES, table_name_NF, table_name_F, key, k, 185)
        load_data_tables17.AddIt(TABLES, table_name_NF, table_name_F, key, k, 210)
        load_data_tables17.AddIt(TABLES, table_name_NF, table_name_F, key, k, 240)
        ' Every ratings list in this function rises with size. A value smaller than the one before
        ' it is therefore out of place and shifts the pairing for every size after it.
        load_data_tables17.AddIt(TABLES, table_name_NF, table_name_F, key, k, 275)
        load_data_tables17.AddIt(TABLES, table_name_NF, table_name_F, key, k, 325)
        load_data_tables17.AddIt(TABLES, table_name_NF, table_name_F, key, k, 365)
        load_data_tables17.AddIt(TABLES, table_name_NF, table_name_F, key, k, 420)
        load_data_tables17.AddIt(TABLES, table_name_NF, table_name_F, key, k, 475)
        load_data_tables17.AddIt(TABLES, table_name_NF, table_name_F, key, k, 540)

        ' Each voltage-drop call passes two figures per size, in the same order as the sizes, then
        ' a factor. The two figures are identical for every key in this function; only the factor
        ' changes between keys.
        k = 0
        ' Keys ending "/1/1" use a factor of 2, the usual multiplier for a two-wire single-phase
        ' circuit.
        load_data_tables17.AddVdOther(TABLES, table_name_NF, table_name_F, key, k, 8.89, 0.098, 2)
        ' This is the second size, 6. A quick check on the first figure: multiplied by its size it
        ' stays between about 33 and 39 across the whole list. For example, 5.53 × 6 ≈ 33.2 and
        ' 8.89 × 4 ≈ 35.6, so a mistyped value stands out.
        load_data_tables17.AddVdOther(TABLES, table_name_NF, table_name_F, key, k, 5.53, 0.096, 2)
        load_data_tables17.AddVdOther(TABLES, table_name_NF, table_name_F, key, k, 3.7, 0.091, 2)
        load_data_tables17.AddVdOther(TABLES, table_name_NF, table_name_F, key, k, 2.29, 0.085, 2)
        load_data_tables17.AddVdOther(TABLES, table_name_NF, table_name_F, key, k, 1.44, 0.083, 2)
        load_data_tables17.AddVdOther(TABLES, table_name_NF, table_name_F, key, k, 1.04, 0.082, 2)
        load_data_tables17.AddVdOther(TABLES, table_name_NF, table_name_F, key, k, 0.769, 0.082, 2)
        load_data_tables17.AddVdOther(TABLES, table_name_NF, table_name_F, key, k, 0.532, 0.076, 2)
        ' The second figure never rises from one size to the next. It starts at 0.098 for size 4
        ' and holds at 0.072 from size 400 on. Here, at size 95, it equals the 0.076 given for
        ' size 70.
        load_data_tables17.AddVdOther(TABLES, table_name_NF, table_name_F, key, k, 0.384, 0.076, 2)
        load_data_tables17.AddVdOther(TABLES, table_name_NF, table_name_F, key, k, 0.304, 0.075, 2)
        load_data_tables17.AddVdOther(TABLES, table_name_NF, table_name_F, key, k, 0.247, 0.074, 2)
        load_data_tables17.AddVdOther(TABLES, table_name_NF, table_name_F, key, k, 0.197, 0.074, 2)
        load_data_tables17.AddVdOther(TABLES, table_name_NF, table_name_F, key, k, 0.151, 0.073, 2)
        load_data_tables17.AddVdOther(TABLES, table_name_NF, table_name_F, key, k, 0.122, 0.073, 2)
        load_data_tables17.AddVdOther(TABLES, table_name_NF, table_name_F, key, k, 0.0961, 0.072, 2)
        load_data_tables17.AddVdOther(TABLES, table_name_NF, table_name_F, key, k, 0.0759, 0.072, 2)
        ' This last call is for size 630. Its first figure, 0.061, is the smallest in the list,
        ' about 146 times smaller than the 8.89 at size 4.
        load_data_tables17.AddVdOther(TABLES, table_name_NF, table_name_F, key, k, 0.061, 0.072, 2)

        ' Keys ending "/2/3" use the same sizes and voltage-drop figures as the "/1/1" key before
        ' them, with their own ratings and a factor of √3.
        key = "13/2/3"
        ' Hashtable.Add throws ArgumentException for a key that is already present. A copied block
        ' whose key line was left unchanged therefore fails here instead of replacing the earlier
        ' key's list.
        TABLES.Item(table_name_NF).add(key, New ArrayList)
        TABLES.Item(table_name_NF).item(key).add(4)
        TABLES.Item(table_name_NF).item(key).add(6)
        TABLES.Item(table_name_NF).item(key).add(10)
        TABLES.Item(table_name_NF).item(key).add(16)
        TABLES.Item(table_name_NF).item(key).add(25)
        TABLES.Item(table_name_NF).item(key).add(35)
        TABLES.Item(table_name_NF).item(key).add(50)
        TABLES.Item(table_name_NF).item(key).add(70)
        TABLES.Item(table_name_NF).item(key).add(95)
        ' Each size goes in through its own late-bound call, and no line here checks the value. A
        ' mistyped size would still be stored and then paired with whatever rating and figures sit
        ' at its position.
        TABLES.Item(table_name_NF).item(key).add(120)
        TABLES.Item(table_name_NF).item(key).add(150)
        TABLES.Item(table_name_NF).item(key).add(185)
        TABLES.Item(table_name_NF).item(key).add(240)
        TABLES.Item(table_name_NF).item(key).add(300)
        TABLES.Item(table_name_NF).item(key).add(400)
        TABLES.Item(table_name_NF).item(key).add(500)
        TABLES.Item(table_name_NF).item(key).add(630)


        ' Ratings for this key are lower than for "13/1/1" at every size, for example 480 against
        ' 540 at 630. A size that passes under one key can fail under another.
        k = 0
        ' Size 4 gets 23 here against 27 under "13/1/1". The same size carries a different rating
        ' depending on which of the two keys a caller looks up.
        load_data_tables17.AddIt(TABLES, table_name_NF, table_name_F, key, k, 23)
        load_data_tables17.AddIt(TABLES, table_name_NF, table_name_F, key, k, 30)
        load_data_tables17.AddIt(TABLES, table_name_NF, table_name_F, key, k, 40)
        load_data_tables17.AddIt(TABLES, table_name_NF, table_name_F, key, k, 51)
        load_data_tables17.AddIt(TABLES, table_name_NF, table_name_F, key, k, 79)
        load_data_tables17.AddIt(TABLES, table_name_NF, table_name_F, key, k, 86)
        load_data_tables17.AddIt(TABLES, table_name_NF, table_name_F, key, k, 105)
        load_data_tables17.AddIt(TABLES, table_name_NF, table_name_F, key, k, 130)
        load_data_tables17.AddIt(TABLES, table_name_NF, table_name_F, key, k, 155)
        load_data_tables17.AddIt(TABLES, table_name_NF, table_name_F, key, k, 180)
        ' This is the eleventh call, so 205 belongs to size 150. "13/1/1" gives that size 240, a
        ' gap of 35.
        load_data_tables17.AddIt(TABLES, table_name_NF, table_name_F, key, k, 205)
        load_data_tables17.AddIt(TABLES, table_name_NF, table_name_F, key, k, 240)
        load_data_tables17.AddIt(TABLES, table_name_NF, table_name_F, key, k, 280)
        load_data_tables17.AddIt(TABLES, table_name_NF, table_name_F, key, k, 315)
        load_data_tables17.AddIt(TABLES, table_name_NF, table_name_F, key, k, 375)
        load_data_tables17.AddIt(TABLES, table_name_NF, table_name_F, key, k, 425)
        load_data_tables17.AddIt(TABLES, table_name_NF, table_name_F, key, k, 480)


        ' The figures here repeat those of "13/1/1" line for line. Only the last argument differs.
        k = 0
        ' √3 is the usual multiplier for a balanced three-phase circuit. √3 ≈ 1.732 against 2
        ' means the same per-size figures carry a factor about 13% smaller than in the "/1/1"
        ' keys.
        load_data_tables17.AddVdOther(TABLES, table_name_NF, table_name_F, key, k, 8.89, 0.098, Math.Sqrt(3))
        ' Math.Sqrt(3) is evaluated again on each of these seventeen calls and returns the same
        ' Double, about 1.7320508, every time.
        load_data_tables17.AddVdOther(TABLES, table_name_NF, table_name_F, key, k, 5.53, 0.096, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, table_name_NF, table_name_F, key, k, 3.7, 0.091, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, table_name_NF, table_name_F, key, k, 2.29, 0.085, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, table_name_NF, table_name_F, key, k, 1.44, 0.083, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, table_name_NF, table_name_F, key, k, 1.04, 0.082, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, table_name_NF, table_name_F, key, k, 0.769, 0.082, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, table_name_NF, table_name_F, key, k, 0.532, 0.076, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, table_name_NF, table_name_F, key, k, 0.384, 0.076, Math.Sqrt(3))
        ' At size 120 the pair 0.304 and 0.075 is the one every key uses for that size. Only the
        ' √3 factor sets this row apart from the "13/1/1" row.
        load_data_tables17.AddVdOther(TABLES, table_name_NF, table_name_F, key, k, 0.304, 0.075, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, table_name_NF, table_name_F, key, k, 0.247, 0.074, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, table_name_NF, table_name_F, key, k, 0.197, 0.074, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, table_name_NF, table_name_F, key, k, 0.151, 0.073, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, table_name_NF, table_name_F, key, k, 0.122, 0.073, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, table_name_NF, table_name_F, key, k, 0.0961, 0.072, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, table_name_NF, table_name_F, key, k, 0.0759, 0.072, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, table_name_NF, table_name_F, key, k, 0.061, 0.072, Math.Sqrt(3))


        ' This key keeps the same sizes and voltage-drop figures as "13/1/1" but has its own
        ' ratings. For example, 630 rates 415 here against 540 there.
        key = "3/1/1"
        ' key was set to "3/1/1" just above, so this .add creates a third list. Each New ArrayList
        ' is its own object, so appending sizes here leaves the lists already stored under earlier
        ' keys unchanged.
        TABLES.Item(table_name_NF).add(key, New ArrayList)
        TABLES.Item(table_name_NF).item(key).add(4)
        TABLES.Item(table_name_NF).item(key).add(6)
        TABLES.Item(table_name_NF).item(key).add(10)
        TABLES.Item(table_name_NF).item(key).add(16)
        TABLES.Item(table_name_NF).item(key).add(25)
        TABLES.Item(table_name_NF).item(key).add(35)
        TABLES.Item(table_name_NF).item(key).add(50)
        TABLES.Item(table_name_NF).item(key).add(70)
        TABLES.Item(table_name_NF).item(key).add(95)
        TABLES.Item(table_name_NF).item(key).add(120)
        TABLES.Item(table_name_NF).item(key).add(150)
        TABLES.Item(table_name_NF).item(key).add(185)
        TABLES.Item(table_name_NF).item(key).add(240)
        TABLES.Item(table_name_NF).item(key).add(300)
        TABLES.Item(table_name_NF).item(key).add(400)
        TABLES.Item(table_name_NF).item(key).add(500)
        TABLES.Item(table_name_NF).item(key).add(630)

        ' The ratings again pair with the sizes by position, 4 → 27 through 630 → 415.
        k = 0
        ' Size 4 rates 27 here, the same as under "13/1/1". The two keys first differ at size 6,
        ' with 34 here against 35 there.
        load_data_tables17.AddIt(TABLES, table_name_NF, table_name_F, key, k, 27)
        load_data_tables17.AddIt(TABLES, table_name_NF, table_name_F, key, k, 34)
        load_data_tables17.AddIt(TABLES, table_name_NF, table_name_F, key, k, 45)
        load_data_tables17.AddIt(TABLES, table_name_NF, table_name_F, key, k, 58)
        load_data_tables17.AddIt(TABLES, table_name_NF, table_name_F, key, k, 76)
        load_data_tables17.AddIt(TABLES, table_name_NF, table_name_F, key, k, 92)
        load_data_tables17.AddIt(TABLES, table_name_NF, table_name_F, key, k, 115)
        load_data_tables17.AddIt(TABLES, table_name_NF, table_name_F, key, k, 140)
        load_data_tables17.AddIt(TABLES, table_name_NF, table_name_F, key, k, 170)
        ' Size 120 gets 190 here against 210 under "13/1/1". From size 6 upward this key's rating
        ' is below that key's at every size.
        load_data_tables17.AddIt(TABLES, table_name_NF, table_name_F, key, k, 190)
        load_data_tables17.AddIt(TABLES, table_name_NF, table_name_F, key, k, 210)
        load_data_tables17.AddIt(TABLES, table_name_NF, table_name_F, key, k, 240)
        load_data_tables17.AddIt(TABLES, table_name_NF, table_name_F, key, k, 275)
        load_data_tables17.AddIt(TABLES, table_name_NF, table_name_F, key, k, 305)
        load_data_tables17.AddIt(TABLES, table_name_NF, table_name_F, key, k, 345)
        load_data_tables17.AddIt(TABLES, table_name_NF, table_name_F, key, k, 380)
        load_data_tables17.AddIt(TABLES, table_name_NF, table_name_F, key, k, 415)

        ' This run matches the "13/1/1" run call for call, factor included. If both keys are meant
        ' to stay equal, a figure changed there has to be changed here too.
        k = 0
        load_data_tables17.AddVdOther(TABLES, table_name_NF, table_name_F, key, k, 8.89, 0.098, 2)
        load_data_tables17.AddVdOther(TABLES, table_name_NF, table_name_F, key, k, 5.53, 0.096, 2)
        load_data_tables17.AddVdOther(TABLES, table_name_NF, table_name_F, key, k, 3.7, 0.091, 2)
        load_data_tables17.AddVdOther(TABLES, table_name_NF, table_name_F, key, k, 2.29, 0.085, 2)
        load_data_tables17.AddVdOther(TABLES, table_name_NF, table_name_F, key, k, 1.44, 0.083, 2)
        load_data_tables17.AddVdOther(TABLES, table_name_NF, table_name_F, key, k, 1.04, 0.082, 2)
        load_data_tables17.AddVdOther(TABLES, table_name_NF, table_name_F, key, k, 0.769, 0.082, 2)
        load_data_tables17.AddVdOther(TABLES, table_name_NF, table_name_F, key, k, 0.532, 0.076, 2)
        load_data_tables17.AddVdOther(TABLES, table_name_NF, table_name_F, key, k, 0.384, 0.076, 2)
        load_data_tables17.AddVdOther(TABLES, table_name_NF, table_name_F, key, k, 0.304, 0.075, 2)
        load_data_tables17.AddVdOther(TABLES, table_name_NF, table_name_F, key, k, 0.247, 0.074, 2)
        load_data_tables17.AddVdOther(TABLES, table_name_NF, table_name_F, key, k, 0.197, 0.074, 2)
        load_data_tables17.AddVdOther(TABLES, table_name_NF, table_name_F, key, k, 0.151, 0.073, 2)
        load_data_tables17.AddVdOther(TABLES, table_name_NF, table_name_F, key, k, 0.122, 0.073, 2)
        load_data_tables17.AddVdOther(TABLES, table_name_NF, table_name_F, key, k, 0.0961, 0.072, 2)
        load_data_tables17.AddVdOther(TABLES, table_name_NF, table_name_F, key, k, 0.0759, 0.072, 2)
        load_data_tables17.AddVdOther(TABLES, table_name_NF, table_name_F, key, k, 0.061, 0.072, 2)

        ' Same pattern as "13/2/3": "/2/3" ending, factor √3, with ratings lower than "3/1/1".
        key = "3/2/3"
        ' key now holds "3/2/3". Every AddIt and AddVdOther call from here until the next key
        ' assignment goes to this key, so moving a call past that assignment would attach it to
        ' the wrong key.
        TABLES.Item(table_name_NF).add(key, New ArrayList)
        TABLES.Item(table_name_NF).item(key).add(4)
        TABLES.Item(table_name_NF).item(key).add(6)
        TABLES.Item(table_name_NF).item(key).add(10)
        TABLES.Item(table_name_NF).item(key).add(16)
        TABLES.Item(table_name_NF).item(key).add(25)
        TABLES.Item(table_name_NF).item(key).add(35)
        TABLES.Item(table_name_NF).item(key).add(50)
        TABLES.Item(table_name_NF).item(key).add(70)
        TABLES.Item(table_name_NF).item(key).add(95)
        TABLES.Item(table_name_NF).item(key).add(120)
        TABLES.Item(table_name_NF).item(key).add(150)
        TABLES.Item(table_name_NF).item(key).add(185)
        TABLES.Item(table_name_NF).item(key).add(240)
        TABLES.Item(table_name_NF).item(key).add(300)
        TABLES.Item(table_name_NF).item(key).add(400)
        TABLES.Item(table_name_NF).item(key).add(500)
        TABLES.Item(table_name_NF).item(key).add(630)


        k = 0
        ' Size 4 gets 23, the same as under "13/2/3", and size 6 matches too at 30. The two "/2/3"
        ' keys split at size 10, with 39 here against 40.
        load_data_tables17.AddIt(TABLES, table_name_NF, table_name_F, key, k, 23)
        load_data_tables17.AddIt(TABLES, table_name_NF, table_name_F, key, k, 30)
        load_data_tables17.AddIt(TABLES, table_name_NF, table_name_F, key, k, 39)
        load_data_tables17.AddIt(TABLES, table_name_NF, table_name_F, key, k, 50)
        load_data_tables17.AddIt(TABLES, table_name_NF, table_name_F, key, k, 63)
        load_data_tables17.AddIt(TABLES, table_name_NF, table_name_F, key, k, 77)
        load_data_tables17.AddIt(TABLES, table_name_NF, table_name_F, key, k, 95)
        load_data_tables17.AddIt(TABLES, table_name_NF, table_name_F, key, k, 115)
        ' Ninth call, ninth size: 95 gets 140 here, 30 below the 170 that "3/1/1" gives the same
        ' size.
        load_data_tables17.AddIt(TABLES, table_name_NF, table_name_F, key, k, 140)
        load_data_tables17.AddIt(TABLES, table_name_NF, table_name_F, key, k, 155)
        load_data_tables17.AddIt(TABLES, table_name_NF, table_name_F, key, k, 175)
        load_data_tables17.AddIt(TABLES, table_name_NF, table_name_F, key, k, 200)
        load_data_tables17.AddIt(TABLES, table_name_NF, table_name_F, key, k, 235)
        load_data_tables17.AddIt(TABLES, table_name_NF, table_name_F, key, k, 260)
        load_data_tables17.AddIt(TABLES, table_name_NF, table_name_F, key, k, 290)
        load_data_tables17.AddIt(TABLES, table_name_NF, table_name_F, key, k, 320)
        ' 630 ends at 350 under this key. That is the lowest top rating of the eight keys, against
        ' 540 for "13/1/1".
        load_data_tables17.AddIt(TABLES, table_name_NF, table_name_F, key, k, 350)

        ' Call for call this run is the same as the "13/2/3" run, including the √3 factor.
        k = 0
        load_data_tables17.AddVdOther(TABLES, table_name_NF, table_name_F, key, k, 8.89, 0.098, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, table_name_NF, table_name_F, key, k, 5.53, 0.096, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, table_name_NF, table_name_F, key, k, 3.7, 0.091, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, table_name_NF, table_name_F, key, k, 2.29, 0.085, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, table_name_NF, table_name_F, key, k, 1.44, 0.083, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, table_name_NF, table_name_F, key, k, 1.04, 0.082, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, table_name_NF, table_name_F, key, k, 0.769, 0.082, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, table_name_NF, table_name_F, key, k, 0.532, 0.076, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, table_name_NF, table_name_F, key, k, 0.384, 0.076, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, table_name_NF, table_name_F, key, k, 0.304, 0.075, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, table_name_NF, table_name_F, key, k, 0.247, 0.074, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, table_name_NF, table_name_F, key, k, 0.197, 0.074, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, table_name_NF, table_name_F, key, k, 0.151, 0.073, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, table_name_NF, table_name_F, key, k, 0.122, 0.073, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, table_name_NF, table_name_F, key, k, 0.0961, 0.072, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, table_name_NF, table_name_F, key, k, 0.0759, 0.072, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, table_name_NF, table_name_F, key, k, 0.061, 0.072, Math.Sqrt(3))


        ' The "23" keys have the highest ratings in this function at small and mid sizes, for
        ' example 32 at size 4.
        key = "23/1/1"
        TABLES.Item(table_name_NF).add(key, New ArrayList)
        TABLES.Item(table_name_NF).item(key).add(4)
        TABLES.Item(table_name_NF).item(key).add(6)
        TABLES.Item(table_name_NF).item(key).add(10)
        TABLES.Item(table_name_NF).item(key).add(16)
        TABLES.Item(table_name_NF).item(key).add(25)
        TABLES.Item(table_name_NF).item(key).add(35)
        TABLES.Item(table_name_NF).item(key).add(50)
        TABLES.Item(table_name_NF).item(key).add(70)
        TABLES.Item(table_name_NF).item(key).add(95)
        TABLES.Item(table_name_NF).item(key).add(120)
        TABLES.Item(table_name_NF).item(key).add(150)
        TABLES.Item(table_name_NF).item(key).add(185)
        TABLES.Item(table_name_NF).item(key).add(240)
        TABLES.Item(table_name_NF).item(key).add(300)
        TABLES.Item(table_name_NF).item(key).add(400)
        TABLES.Item(table_name_NF).item(key).add(500)
        ' This is the same seventeen-size list as every other key. The "23" keys differ from the
        ' rest only in their ratings.
        TABLES.Item(table_name_NF).item(key).add(630)

        ' These ratings are repeated exactly under "24/1/1". Changing one key's list does not
        ' change the other.
        k = 0
        ' Size 4 gets 32 here, 5 above the 27 that both "13/1/1" and "3/1/1" give it.
        load_data_tables17.AddIt(TABLES, table_name_NF, table_name_F, key, k, 32)
        load_data_tables17.AddIt(TABLES, table_name_NF, table_name_F, key, k, 40)
        load_data_tables17.AddIt(TABLES, table_name_NF, table_name_F, key, k, 55)
        load_data_tables17.AddIt(TABLES, table_name_NF, table_name_F, key, k, 70)
        load_data_tables17.AddIt(TABLES, table_name_NF, table_name_F, key, k, 90)
        load_data_tables17.AddIt(TABLES, table_name_NF, table_name_F, key, k, 110)
        load_data_tables17.AddIt(TABLES, table_name_NF, table_name_F, key, k, 135)
        load_data_tables17.AddIt(TABLES, table_name_NF, table_name_F, key, k, 160)
        load_data_tables17.AddIt(TABLES, table_name_NF, table_name_F, key, k, 190)
        ' Size 120 gets 210, the same as under "13/1/1", and the two keys also agree at 150 and
        ' 185. Below 120 this key is higher, and from 240 up it is lower, for example 320 against
        ' 325 at size 240.
        load_data_tables17.AddIt(TABLES, table_name_NF, table_name_F, key, k, 210)
        load_data_tables17.AddIt(TABLES, table_name_NF, table_name_F, key, k, 240)
        load_data_tables17.AddIt(TABLES, table_name_NF, table_name_F, key, k, 275)
        load_data_tables17.AddIt(TABLES, table_name_NF, table_name_F, key, k, 320)
        load_data_tables17.AddIt(TABLES, table_name_NF, table_name_F, key, k, 355)
        load_data_tables17.AddIt(TABLES, table_name_NF, table_name_F, key, k, 385)
        load_data_tables17.AddIt(TABLES, table_name_NF, table_name_F, key, k, 425)
        load_data_tables17.AddIt(TABLES, table_name_NF, table_name_F, key, k, 465)

        ' These figures match the other "/1/1" runs, so every "/1/1" key gets the same
        ' voltage-drop inputs whatever its ratings.
        k = 0
        load_data_tables17.AddVdOther(TABLES, table_name_NF, table_name_F, key, k, 8.89, 0.098, 2)
        load_data_tables17.AddVdOther(TABLES, table_name_NF, table_name_F, key, k, 5.53, 0.096, 2)
        load_data_tables17.AddVdOther(TABLES, table_name_NF, table_name_F, key, k, 3.7, 0.091, 2)
        load_data_tables17.AddVdOther(TABLES, table_name_NF, table_name_F, key, k, 2.29, 0.085, 2)
        load_data_tables17.AddVdOther(TABLES, table_name_NF, table_name_F, key, k, 1.44, 0.083, 2)
        load_data_tables17.AddVdOther(TABLES, table_name_NF, table_name_F, key, k, 1.04, 0.082, 2)
        load_data_tables17.AddVdOther(TABLES, table_name_NF, table_name_F, key, k, 0.769, 0.082, 2)
        load_data_tables17.AddVdOther(TABLES, table_name_NF, table_name_F, key, k, 0.532, 0.076, 2)
        load_data_tables17.AddVdOther(TABLES, table_name_NF, table_name_F, key, k, 0.384, 0.076, 2)
        load_data_tables17.AddVdOther(TABLES, table_name_NF, table_name_F, key, k, 0.304, 0.075, 2)
        load_data_tables17.AddVdOther(TABLES, table_name_NF, table_name_F, key, k, 0.247, 0.074, 2)
        load_data_tables17.AddVdOther(TABLES, table_name_NF, table_name_F, key, k, 0.197, 0.074, 2)
        load_data_tables17.AddVdOther(TABLES, table_name_NF, table_name_F, key, k, 0.151, 0.073, 2)
        load_data_tables17.AddVdOther(TABLES, table_name_NF, table_name_F, key, k, 0.122, 0.073, 2)
        load_data_tables17.AddVdOther(TABLES, table_name_NF, table_name_F, key, k, 0.0961, 0.072, 2)
        load_data_tables17.AddVdOther(TABLES, table_name_NF, table_name_F, key, k, 0.0759, 0.072, 2)
        load_data_tables17.AddVdOther(TABLES, table_name_NF, table_name_F, key, k, 0.061, 0.072, 2)


        ' The ratings here are repeated exactly under "24/2/3".
        key = "23/2/3"
        ' From this line to the next key assignment, every list and run belongs to "23/2/3", the
        ' second of the two "23" keys.
        TABLES.Item(table_name_NF).add(key, New ArrayList)
        TABLES.Item(table_name_NF).item(key).add(4)
        TABLES.Item(table_name_NF).item(key).add(6)
        TABLES.Item(table_name_NF).item(key).add(10)
        TABLES.Item(table_name_NF).item(key).add(16)
        TABLES.Item(table_name_NF).item(key).add(25)
        TABLES.Item(table_name_NF).item(key).add(35)
        TABLES.Item(table_name_NF).item(key).add(50)
        TABLES.Item(table_name_NF).item(key).add(70)
        TABLES.Item(table_name_NF).item(key).add(95)
        TABLES.Item(table_name_NF).item(key).add(120)
        TABLES.Item(table_name_NF).item(key).add(150)
        TABLES.Item(table_name_NF).item(key).add(185)
        TABLES.Item(table_name_NF).item(key).add(240)
        TABLES.Item(table_name_NF).item(key).add(300)
        TABLES.Item(table_name_NF).item(key).add(400)
        TABLES.Item(table_name_NF).item(key).add(500)
        TABLES.Item(table_name_NF).item(key).add(630)

        k = 0
        ' Size 4 gets 28 against 32 under "23/1/1". That gap of 4 is the smallest between the two
        ' "23" keys; it never shrinks as size grows and reaches 60 at size 630, 405 against 465.
        load_data_tables17.AddIt(TABLES, table_name_NF, table_name_F, key, k, 28)
        load_data_tables17.AddIt(TABLES, table_name_NF, table_name_F, key, k, 35)
        load_data_tables17.AddIt(TABLES, table_name_NF, table_name_F, key, k, 46)
        load_data_tables17.AddIt(TABLES, table_name_NF, table_name_F, key, k, 60)
        load_data_tables17.AddIt(TABLES, table_name_NF, table_name_F, key, k, 76)
        load_data_tables17.AddIt(TABLES, table_name_NF, table_name_F, key, k, 92)
        load_data_tables17.AddIt(TABLES, table_name_NF, table_name_F, key, k, 110)
        load_data_tables17.AddIt(TABLES, table_name_NF, table_name_F, key, k, 135)
        load_data_tables17.AddIt(TABLES, table_name_NF, table_name_F, key, k, 165)
        load_data_tables17.AddIt(TABLES, table_name_NF, table_name_F, key, k, 185)
        load_data_tables17.AddIt(TABLES, table_name_NF, table_name_F, key, k, 210)
        load_data_tables17.AddIt(TABLES, table_name_NF, table_name_F, key, k, 235)
        load_data_tables17.AddIt(TABLES, table_name_NF, table_name_F, key, k, 275)
        load_data_tables17.AddIt(TABLES, table_name_NF, table_name_F, key, k, 305)
        load_data_tables17.AddIt(TABLES, table_name_NF, table_name_F, key, k, 335)
        load_data_tables17.AddIt(TABLES, table_name_NF, table_name_F, key, k, 370)
        load_data_tables17.AddIt(TABLES, table_name_NF, table_name_F, key, k, 405)

        ' All four "/2/3" keys in this function pass √3, and their figure pairs are identical
        ' position by position.
        k = 0
        load_data_tables17.AddVdOther(TABLES, table_name_NF, table_name_F, key, k, 8.89, 0.098, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, table_name_NF, table_name_F, key, k, 5.53, 0.096, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, table_name_NF, table_name_F, key, k, 3.7, 0.091, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, table_name_NF, table_name_F, key, k, 2.29, 0.085, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, table_name_NF, table_name_F, key, k, 1.44, 0.083, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, table_name_NF, table_name_F, key, k, 1.04, 0.082, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, table_name_NF, table_name_F, key, k, 0.769, 0.082, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, table_name_NF, table_name_F, key, k, 0.532, 0.076, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, table_name_NF, table_name_F, key, k, 0.384, 0.076, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, table_name_NF, table_name_F, key, k, 0.304, 0.075, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, table_name_NF, table_name_F, key, k, 0.247, 0.074, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, table_name_NF, table_name_F, key, k, 0.197, 0.074, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, table_name_NF, table_name_F, key, k, 0.151, 0.073, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, table_name_NF, table_name_F, key, k, 0.122, 0.073, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, table_name_NF, table_name_F, key, k, 0.0961, 0.072, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, table_name_NF, table_name_F, key, k, 0.0759, 0.072, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, table_name_NF, table_name_F, key, k, 0.061, 0.072, Math.Sqrt(3))

        '24/1/1
        key = "24/1/1"
        ' Same sizes, ratings and voltage-drop figures as "23/1/1", value for value.
        TABLES.Item(table_name_NF).add(key, New ArrayList)
        ' A second Hashtable.Add with "23/1/1" would throw, so the repeated data is stored under
        ' this separate key. It gets its own list object and is not a reference to the earlier
        ' one.
        TABLES.Item(table_name_NF).item(key).add(4)
        TABLES.Item(table_name_NF).item(key).add(6)
        TABLES.Item(table_name_NF).item(key).add(10)
        TABLES.Item(table_name_NF).item(key).add(16)
        TABLES.Item(table_name_NF).item(key).add(25)
        TABLES.Item(table_name_NF).item(key).add(35)
        TABLES.Item(table_name_NF).item(key).add(50)
        TABLES.Item(table_name_NF).item(key).add(70)
        TABLES.Item(table_name_NF).item(key).add(95)
        TABLES.Item(table_name_NF).item(key).add(120)
        TABLES.Item(table_name_NF).item(key).add(150)
        TABLES.Item(table_name_NF).item(key).add(185)
        TABLES.Item(table_name_NF).item(key).add(240)
        TABLES.Item(table_name_NF).item(key).add(300)
        TABLES.Item(table_name_NF).item(key).add(400)
        TABLES.Item(table_name_NF).item(key).add(500)
        TABLES.Item(table_name_NF).item(key).add(630)

        k = 0
        ' Size 4 again gets 32. Each of the seventeen values in this run equals the value at the
        ' same position in the "23/1/1" run.
        load_data_tables17.AddIt(TABLES, table_name_NF, table_name_F, key, k, 32)
        load_data_tables17.AddIt(TABLES, table_name_NF, table_name_F, key, k, 40)
        load_data_tables17.AddIt(TABLES, table_name_NF, table_name_F, key, k, 55)
        load_data_tables17.AddIt(TABLES, table_name_NF, table_name_F, key, k, 70)
        load_data_tables17.AddIt(TABLES, table_name_NF, table_name_F, key, k, 90)
        load_data_tables17.AddIt(TABLES, table_name_NF, table_name_F, key, k, 110)
        load_data_tables17.AddIt(TABLES, table_name_NF, table_name_F, key, k, 135)
        load_data_tables17.AddIt(TABLES, table_name_NF, table_name_F, key, k, 160)
        load_data_tables17.AddIt(TABLES, table_name_NF, table_name_F, key, k, 190)
        load_data_tables17.AddIt(TABLES, table_name_NF, table_name_F, key, k, 210)
        load_data_tables17.AddIt(TABLES, table_name_NF, table_name_F, key, k, 240)
        load_data_tables17.AddIt(TABLES, table_name_NF, table_name_F, key, k, 275)
        load_data_tables17.AddIt(TABLES, table_name_NF, table_name_F, key, k, 320)
        load_data_tables17.AddIt(TABLES, table_name_NF, table_name_F, key, k, 355)
        load_data_tables17.AddIt(TABLES, table_name_NF, table_name_F, key, k, 385)
        load_data_tables17.AddIt(TABLES, table_name_NF, table_name_F, key, k, 425)
        load_data_tables17.AddIt(TABLES, table_name_NF, table_name_F, key, k, 465)

        ' Factor 2 once more. All four "/1/1" blocks in the function, this one included, pass 2 as
        ' the last argument.
        k = 0
        load_data_tables17.AddVdOther(TABLES, table_name_NF, table_name_F, key, k, 8.89, 0.098, 2)
        load_data_tables17.AddVdOther(TABLES, table_name_NF, table_name_F, key, k, 5.53, 0.096, 2)
        load_data_tables17.AddVdOther(TABLES, table_name_NF, table_name_F, key, k, 3.7, 0.091, 2)
        load_data_tables17.AddVdOther(TABLES, table_name_NF, table_name_F, key, k, 2.29, 0.085, 2)
        load_data_tables17.AddVdOther(TABLES, table_name_NF, table_name_F, key, k, 1.44, 0.083, 2)
        load_data_tables17.AddVdOther(TABLES, table_name_NF, table_name_F, key, k, 1.04, 0.082, 2)
        load_data_tables17.AddVdOther(TABLES, table_name_NF, table_name_F, key, k, 0.769, 0.082, 2)
        load_data_tables17.AddVdOther(TABLES, table_name_NF, table_name_F, key, k, 0.532, 0.076, 2)
        load_data_tables17.AddVdOther(TABLES, table_name_NF, table_name_F, key, k, 0.384, 0.076, 2)
        load_data_tables17.AddVdOther(TABLES, table_name_NF, table_name_F, key, k, 0.304, 0.075, 2)
        load_data_tables17.AddVdOther(TABLES, table_name_NF, table_name_F, key, k, 0.247, 0.074, 2)
        load_data_tables17.AddVdOther(TABLES, table_name_NF, table_name_F, key, k, 0.197, 0.074, 2)
        load_data_tables17.AddVdOther(TABLES, table_name_NF, table_name_F, key, k, 0.151, 0.073, 2)
        load_data_tables17.AddVdOther(TABLES, table_name_NF, table_name_F, key, k, 0.122, 0.073, 2)
        load_data_tables17.AddVdOther(TABLES, table_name_NF, table_name_F, key, k, 0.0961, 0.072, 2)
        load_data_tables17.AddVdOther(TABLES, table_name_NF, table_name_F, key, k, 0.0759, 0.072, 2)
        load_data_tables17.AddVdOther(TABLES, table_name_NF, table_name_F, key, k, 0.061, 0.072, 2)

        '24/2/3
        key = "24/2/3"
        ' Same sizes, ratings and voltage-drop figures as "23/2/3", value for value.
        TABLES.Item(table_name_NF).add(key, New ArrayList)
        ' This is the last cable key. Once its runs finish, the NF table holds eight cable keys,
        ' and the statement after them adds a ninth entry, "reducedneutral".
        TABLES.Item(table_name_NF).item(key).add(4)
        TABLES.Item(table_name_NF).item(key).add(6)
        TABLES.Item(table_name_NF).item(key).add(10)
        TABLES.Item(table_name_NF).item(key).add(16)
        TABLES.Item(table_name_NF).item(key).add(25)
        TABLES.Item(table_name_NF).item(key).add(35)
        TABLES.Item(table_name_NF).item(key).add(50)
        TABLES.Item(table_name_NF).item(key).add(70)
        TABLES.Item(table_name_NF).item(key).add(95)
        TABLES.Item(table_name_NF).item(key).add(120)
        TABLES.Item(table_name_NF).item(key).add(150)
        TABLES.Item(table_name_NF).item(key).add(185)
        TABLES.Item(table_name_NF).item(key).add(240)
        TABLES.Item(table_name_NF).item(key).add(300)
        TABLES.Item(table_name_NF).item(key).add(400)
        TABLES.Item(table_name_NF).item(key).add(500)
        TABLES.Item(table_name_NF).item(key).add(630)

        ' If these ratings are edited, "23/2/3" keeps its own copy. The two keys only match while
        ' both lists are kept in step by hand.
        k = 0
        ' Size 4 gets 28, the same as "23/2/3" and 4 below the 32 that "24/1/1" gives.
        load_data_tables17.AddIt(TABLES, table_name_NF, table_name_F, key, k, 28)
        load_data_tables17.AddIt(TABLES, table_name_NF, table_name_F, key, k, 35)
        load_data_tables17.AddIt(TABLES, table_name_NF, table_name_F, key, k, 46)
        load_data_tables17.AddIt(TABLES, table_name_NF, table_name_F, key, k, 60)
        load_data_tables17.AddIt(TABLES, table_name_NF, table_name_F, key, k, 76)
        load_data_tables17.AddIt(TABLES, table_name_NF, table_name_F, key, k, 92)
        load_data_tables17.AddIt(TABLES, table_name_NF, table_name_F, key, k, 110)
        load_data_tables17.AddIt(TABLES, table_name_NF, table_name_F, key, k, 135)
        ' Ninth call, ninth size: 95 gets 165 here, 25 less than the 190 under "24/1/1".
        load_data_tables17.AddIt(TABLES, table_name_NF, table_name_F, key, k, 165)
        load_data_tables17.AddIt(TABLES, table_name_NF, table_name_F, key, k, 185)
        load_data_tables17.AddIt(TABLES, table_name_NF, table_name_F, key, k, 210)
        load_data_tables17.AddIt(TABLES, table_name_NF, table_name_F, key, k, 235)
        load_data_tables17.AddIt(TABLES, table_name_NF, table_name_F, key, k, 275)
        load_data_tables17.AddIt(TABLES, table_name_NF, table_name_F, key, k, 305)
        load_data_tables17.AddIt(TABLES, table_name_NF, table_name_F, key, k, 335)
        load_data_tables17.AddIt(TABLES, table_name_NF, table_name_F, key, k, 370)
        load_data_tables17.AddIt(TABLES, table_name_NF, table_name_F, key, k, 405)

        ' This is the last reset of k in the function, and it starts the final run of voltage-drop
        ' calls.
        k = 0
        load_data_tables17.AddVdOther(TABLES, table_name_NF, table_name_F, key, k, 8.89, 0.098, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, table_name_NF, table_name_F, key, k, 5.53, 0.096, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, table_name_NF, table_name_F, key, k, 3.7, 0.091, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, table_name_NF, table_name_F, key, k, 2.29, 0.085, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, table_name_NF, table_name_F, key, k, 1.44, 0.083, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, table_name_NF, table_name_F, key, k, 1.04, 0.082, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, table_name_NF, table_name_F, key, k, 0.769, 0.082, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, table_name_NF, table_name_F, key, k, 0.532, 0.076, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, table_name_NF, table_name_F, key, k, 0.384, 0.076, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, table_name_NF, table_name_F, key, k, 0.304, 0.075, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, table_name_NF, table_name_F, key, k, 0.247, 0.074, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, table_name_NF, table_name_F, key, k, 0.197, 0.074, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, table_name_NF, table_name_F, key, k, 0.151, 0.073, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, table_name_NF, table_name_F, key, k, 0.122, 0.073, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, table_name_NF, table_name_F, key, k, 0.0961, 0.072, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, table_name_NF, table_name_F, key, k, 0.0759, 0.072, Math.Sqrt(3))
        ' After this call, each of the eight keys has had seventeen sizes, seventeen AddIt calls
        ' and seventeen AddVdOther calls, one of each per listed size.
        load_data_tables17.AddVdOther(TABLES, table_name_NF, table_name_F, key, k, 0.061, 0.072, Math.Sqrt(3))

        ' This entry sits in the NF table next to the cable keys, but its value is a Dictionary,
        ' not an ArrayList. Code that loops over every NF key must skip it or handle both types.
        ' Its keys are Double, while the size lists hold boxed Integer, so a size read from a list
        ' must be converted to Double before lookup. Sizes 4 to 16 map to 0, which is not in the
        ' size list, so readers must treat 0 as a value of its own. From 25 up, each size maps to
        ' a smaller size from the same list, for example 25 → 16 and 630 → 300. A size added to
        ' the lists above needs an entry here too, or a lookup for it throws KeyNotFoundException.
        TABLES(table_name_NF).Add("reducedneutral", New Dictionary(Of Double, Double) From {{4, 0}, {6, 0}, {10, 0}, {16, 0}, {25, 16}, {35, 16}, {50, 25}, {70, 35}, {95, 50}, {120, 70}, {150, 70}, {185, 95}, {240, 120}, {300, 150}, {400, 185}, {500, 240}, {630, 300}})

        ' The function has no As clause, so it returns Object. It always returns 0 when it
        ' finishes, and failures surface as exceptions rather than through the return value.
        Return 0
    End Function

End Module
