' Builds two named lookup tables inside a caller-supplied Hashtable and fills the first with fixed
' numeric data for eight catalog numbers, plus one extra in_cpc list. Each catalog block follows
' the same order: an ArrayList of fifteen sizes goes into table A under the catalog key, then
' fifteen AddIt calls and fifteen AddVdOther calls run for that key. Both helpers get both table
' names, the current key and a counter i that is set back to 0 before each run. Catalog keys come
' in pairs sharing a first segment and identical AddIt values. The .../1/1 keys share one size
' list and one AddVdOther sequence, and the .../2/3 keys share another. Because Hashtable.Add
' rejects existing keys, the function can only fill a given TABLES once.
Partial Module load_elandcables
    ''' <summary>
    ''' The function has no As clause, so its result is typed Object and comes back as a boxed
    ''' Integer 0. A null TABLES fails with NullReferenceException on the first Add, before any
    ''' inner table exists.
    ''' </summary>
    Friend Function load_tablesEland_VFD_2XSLCYRY(ByVal TABLES As Hashtable)
        ' Callers must look the inner tables up with these exact strings, hyphen and case
        ' included. A Hashtable with String keys matches them by ordinal, case-sensitive equality
        ' unless it was built with a different comparer.
        Dim table_name_A As String = "Eland_VFD-2XSLCYRY_A"
        Dim table_name_B As String = "Eland_VFD-2XSLCYRY_B"
        ' Hashtable.Add throws ArgumentException if the key is already present. A second call on
        ' the same TABLES, or any earlier table with this name, stops here before anything else is
        ' added.
        Call TABLES.Add(table_name_A, New Hashtable())
        ' Table B starts empty. This function never writes to it directly and only passes its name
        ' to AddIt and AddVdOther.
        Call TABLES.Add(table_name_B, New Hashtable())

        ' i is the counter handed to every AddIt and AddVdOther call. It is set back to 0 before
        ' each run of fifteen calls, so every run starts from the same value whatever the previous
        ' run left in it.
        Dim i As Integer = 0
        '### catalog number A/B
        Dim cat_num_A As String = "1/1/1"
        ' TABLES(table_name_A) returns Object, so add and item on it are late-bound calls resolved
        ' at run time against Hashtable and ArrayList. A misspelled member still compiles and
        ' fails only when the line executes.
        Call TABLES(table_name_A).add(cat_num_A, New ArrayList())
        ' Literals with a decimal point, such as 0.75, are stored as boxed Double, while whole
        ' numbers such as 3 or 12 are stored as boxed Integer. Code reading these lists therefore
        ' gets Object values of either type.
        Call TABLES(table_name_A).item(cat_num_A).add(0.75)
        Call TABLES(table_name_A).item(cat_num_A).add(1.5)
        Call TABLES(table_name_A).item(cat_num_A).add(2.25)
        Call TABLES(table_name_A).item(cat_num_A).add(3)
        Call TABLES(table_name_A).item(cat_num_A).add(4.5)
        Call TABLES(table_name_A).item(cat_num_A).add(7.5)
        Call TABLES(table_name_A).item(cat_num_A).add(12)
        Call TABLES(table_name_A).item(cat_num_A).add(18)
        Call TABLES(table_name_A).item(cat_num_A).add(30)
        ' 30.003 and, two lines down, 48.003 sit beside 30 and 48, so this list has no repeated
        ' entries. The in_cpc list below holds plain 30 and 48 at the same two positions.
        Call TABLES(table_name_A).item(cat_num_A).add(30.003)
        Call TABLES(table_name_A).item(cat_num_A).add(48)
        Call TABLES(table_name_A).item(cat_num_A).add(48.003)
        Call TABLES(table_name_A).item(cat_num_A).add(75)
        Call TABLES(table_name_A).item(cat_num_A).add(105)
        ' The list ends with 15 entries, the same count as the AddIt and AddVdOther runs that
        ' follow for this key. Keeping the three sequences of equal length keeps them aligned by
        ' position.
        Call TABLES(table_name_A).item(cat_num_A).add(150)

        ' in_cpc is stored in table A beside the catalog keys and is created only once, not per
        ' catalog. A catalog number spelled in_cpc would collide with it on Add.
        Call TABLES(table_name_A).add("in_cpc", New ArrayList())
        Call TABLES(table_name_A).item("in_cpc").add(0.75)
        Call TABLES(table_name_A).item("in_cpc").add(1.5)
        Call TABLES(table_name_A).item("in_cpc").add(2.25)
        Call TABLES(table_name_A).item("in_cpc").add(3)
        Call TABLES(table_name_A).item("in_cpc").add(4.5)
        Call TABLES(table_name_A).item("in_cpc").add(7.5)
        Call TABLES(table_name_A).item("in_cpc").add(12)
        Call TABLES(table_name_A).item("in_cpc").add(18)
        Call TABLES(table_name_A).item("in_cpc").add(30)
        ' This second 30, like the second 48 two lines down, stands where the catalog lists have
        ' 30.003 and 48.003. Those are the only positions where in_cpc differs from the 1/1/1
        ' list.
        Call TABLES(table_name_A).item("in_cpc").add(30)
        Call TABLES(table_name_A).item("in_cpc").add(48)
        Call TABLES(table_name_A).item("in_cpc").add(48)
        Call TABLES(table_name_A).item("in_cpc").add(75)
        Call TABLES(table_name_A).item("in_cpc").add(105)
        Call TABLES(table_name_A).item("in_cpc").add(150)


        '#######cmin
        i = 0
        ' Each AddIt call passes one value for the current catalog key. Here the fifteen values
        ' rise steadily from 22 to 500, and the paired 1/2/3 block reuses exactly the same
        ' fifteen.
        Call AddIt(TABLES, table_name_A, table_name_B, cat_num_A, i, 22)
        Call AddIt(TABLES, table_name_A, table_name_B, cat_num_A, i, 30)
        Call AddIt(TABLES, table_name_A, table_name_B, cat_num_A, i, 40)
        Call AddIt(TABLES, table_name_A, table_name_B, cat_num_A, i, 52)
        Call AddIt(TABLES, table_name_A, table_name_B, cat_num_A, i, 71)
        Call AddIt(TABLES, table_name_A, table_name_B, cat_num_A, i, 96)
        Call AddIt(TABLES, table_name_A, table_name_B, cat_num_A, i, 119)
        Call AddIt(TABLES, table_name_A, table_name_B, cat_num_A, i, 147)
        Call AddIt(TABLES, table_name_A, table_name_B, cat_num_A, i, 179)
        Call AddIt(TABLES, table_name_A, table_name_B, cat_num_A, i, 229)
        Call AddIt(TABLES, table_name_A, table_name_B, cat_num_A, i, 278)
        Call AddIt(TABLES, table_name_A, table_name_B, cat_num_A, i, 322)
        Call AddIt(TABLES, table_name_A, table_name_B, cat_num_A, i, 371)
        Call AddIt(TABLES, table_name_A, table_name_B, cat_num_A, i, 424)
        ' Last of fifteen values. Adding or removing a row here keeps the three sequences equal in
        ' length only if the size list and the AddVdOther run change the same way.
        Call AddIt(TABLES, table_name_A, table_name_B, cat_num_A, i, 500)

        ' i is zeroed again so the AddVdOther run starts from the same counter the AddIt run
        ' started from.
        i = 0
        ' In the .../1/1 blocks, the second number after the counter is 0.00 on every row and the
        ' third ranges from 3.2 to 5. The trailing comment names the AddIt value at the same
        ' position in the previous run.
        Call AddVdOther(TABLES, table_name_A, table_name_B, cat_num_A, i, 15.91, 0.00, 4) '22
        ' VB's / operator always divides in floating point, so 10 / 3 passes about 3.3333 rather
        ' than 3. The constant expression is folded at compile time, so the call sees only the
        ' resulting Double.
        Call AddVdOther(TABLES, table_name_A, table_name_B, cat_num_A, i, 9.55, 0.00, 10 / 3) '30
        ' 16 / 4.5 evaluates to about 3.5556. Quotients like this and decimal literals like
        ' 4.266666666666667 both arrive as plain Double values.
        Call AddVdOther(TABLES, table_name_A, table_name_B, cat_num_A, i, 5.92, 0.00, 16 / 4.5) '40
        Call AddVdOther(TABLES, table_name_A, table_name_B, cat_num_A, i, 3.95, 0.00, 4) '52
        Call AddVdOther(TABLES, table_name_A, table_name_B, cat_num_A, i, 2.29, 0.00, 20 / 4.5) '71
        ' 4.266666666666667 is the Double nearest 64 / 15, and 4.166666666666667 on the next row
        ' is nearest 25 / 6. Writing either as a quotient would pass the same value.
        Call AddVdOther(TABLES, table_name_A, table_name_B, cat_num_A, i, 1.45, 0.00, 4.266666666666667) '96
        Call AddVdOther(TABLES, table_name_A, table_name_B, cat_num_A, i, 0.93, 0.00, 4.166666666666667) '119
        Call AddVdOther(TABLES, table_name_A, table_name_B, cat_num_A, i, 0.66, 0.00, 3.888888888888889) '147
        Call AddVdOther(TABLES, table_name_A, table_name_B, cat_num_A, i, 0.46, 0.00, 10 / 3) '179
        ' 21 / 4.5 is about 4.6667, the largest third value in this run after the 5 that 15 / 3
        ' yields two rows later.
        Call AddVdOther(TABLES, table_name_A, table_name_B, cat_num_A, i, 0.33, 0.00, 21 / 4.5) '229
        Call AddVdOther(TABLES, table_name_A, table_name_B, cat_num_A, i, 0.25, 0.00, 3.9583333333333335) '278
        Call AddVdOther(TABLES, table_name_A, table_name_B, cat_num_A, i, 0.19, 0.00, 15 / 3) '322
        Call AddVdOther(TABLES, table_name_A, table_name_B, cat_num_A, i, 0.15, 0.00, 4) '371
        ' 37 / 10.5 is about 3.5238.
        Call AddVdOther(TABLES, table_name_A, table_name_B, cat_num_A, i, 0.13, 0.00, 37 / 10.5) '424
        ' Across the run the first argument falls from 15.91 to 0.1, the opposite direction to the
        ' rising AddIt values it is paired with by position.
        Call AddVdOther(TABLES, table_name_A, table_name_B, cat_num_A, i, 0.1, 0.00, 3.2) '500

        '### catalog number A/B
        Dim cat_num_B As String = "1/2/3"
        ' The .../2/3 keys get a different fifteen-entry list, 1.5 to 240, with no near-duplicate
        ' entries. No separate in_cpc list is created for them.
        Call TABLES(table_name_A).add(cat_num_B, New ArrayList())
        Call TABLES(table_name_A).item(cat_num_B).add(1.5)
        Call TABLES(table_name_A).item(cat_num_B).add(2.5)
        Call TABLES(table_name_A).item(cat_num_B).add(4)
        Call TABLES(table_name_A).item(cat_num_B).add(6)
        Call TABLES(table_name_A).item(cat_num_B).add(10)
        Call TABLES(table_name_A).item(cat_num_B).add(16)
        Call TABLES(table_name_A).item(cat_num_B).add(25)
        Call TABLES(table_name_A).item(cat_num_B).add(35)
        Call TABLES(table_name_A).item(cat_num_B).add(50)
        Call TABLES(table_name_A).item(cat_num_B).add(70)
        Call TABLES(table_name_A).item(cat_num_B).add(95)
        Call TABLES(table_name_A).item(cat_num_B).add(120)
        Call TABLES(table_name_A).item(cat_num_B).add(150)
        Call TABLES(table_name_A).item(cat_num_B).add(185)
        Call TABLES(table_name_A).item(cat_num_B).add(240)

        '#######cmin
        i = 0
        ' This run repeats the 22 to 500 values of the 1/1/1 block exactly. The two keys sharing
        ' the leading 1 get identical AddIt input and differ only in their size lists and
        ' AddVdOther rows.
        Call AddIt(TABLES, table_name_A, table_name_B, cat_num_B, i, 22)
        Call AddIt(TABLES, table_name_A, table_name_B, cat_num_B, i, 30)
        Call AddIt(TABLES, table_name_A, table_name_B, cat_num_B, i, 40)
        Call AddIt(TABLES, table_name_A, table_name_B, cat_num_B, i, 52)
        Call AddIt(TABLES, table_name_A, table_name_B, cat_num_B, i, 71)
        Call AddIt(TABLES, table_name_A, table_name_B, cat_num_B, i, 96)
        Call AddIt(TABLES, table_name_A, table_name_B, cat_num_B, i, 119)
        Call AddIt(TABLES, table_name_A, table_name_B, cat_num_B, i, 147)
        Call AddIt(TABLES, table_name_A, table_name_B, cat_num_B, i, 179)
        Call AddIt(TABLES, table_name_A, table_name_B, cat_num_B, i, 229)
        Call AddIt(TABLES, table_name_A, table_name_B, cat_num_B, i, 278)
        Call AddIt(TABLES, table_name_A, table_name_B, cat_num_B, i, 322)
        Call AddIt(TABLES, table_name_A, table_name_B, cat_num_B, i, 371)
        Call AddIt(TABLES, table_name_A, table_name_B, cat_num_B, i, 424)
        ' Fifteen calls again, matching the fifteen-entry size list just added for this key.
        Call AddIt(TABLES, table_name_A, table_name_B, cat_num_B, i, 500)

        ' Reset so this AddVdOther run starts from the same counter value as the AddIt run above.
        i = 0
        ' In the .../2/3 blocks the third argument is 1 on every row. The second argument is 0.00
        ' for the first six rows, then between 0.125 and 0.14 from the seventh row on.
        Call AddVdOther(TABLES, table_name_A, table_name_B, cat_num_B, i, 27, 0.00, 1) '22
        Call AddVdOther(TABLES, table_name_A, table_name_B, cat_num_B, i, 16, 0.00, 1) '30
        Call AddVdOther(TABLES, table_name_A, table_name_B, cat_num_B, i, 10, 0.00, 1) '40
        Call AddVdOther(TABLES, table_name_A, table_name_B, cat_num_B, i, 6.8, 0.00, 1) '52
        Call AddVdOther(TABLES, table_name_A, table_name_B, cat_num_B, i, 4.0, 0.00, 1) '71
        Call AddVdOther(TABLES, table_name_A, table_name_B, cat_num_B, i, 2.5, 0.00, 1) '96
        ' First row with a nonzero second argument. Rows one to six of every .../2/3 block pass
        ' 0.00 there.
        Call AddVdOther(TABLES, table_name_A, table_name_B, cat_num_B, i, 1.6, 0.14, 1) '119
        Call AddVdOther(TABLES, table_name_A, table_name_B, cat_num_B, i, 1.15, 0.135, 1) '147
        ' 0.1351 differs from its neighbours 0.135 and 0.13 only in the fourth decimal. Every
        ' .../2/3 block repeats it unchanged at this position.
        Call AddVdOther(TABLES, table_name_A, table_name_B, cat_num_B, i, 0.86, 0.1351, 1) '179
        Call AddVdOther(TABLES, table_name_A, table_name_B, cat_num_B, i, 0.59, 0.13, 1) '229
        Call AddVdOther(TABLES, table_name_A, table_name_B, cat_num_B, i, 0.43, 0.13, 1) '278
        Call AddVdOther(TABLES, table_name_A, table_name_B, cat_num_B, i, 0.34, 0.13, 1) '322
        Call AddVdOther(TABLES, table_name_A, table_name_B, cat_num_B, i, 0.28, 0.125, 1) '371
        Call AddVdOther(TABLES, table_name_A, table_name_B, cat_num_B, i, 0.22, 0.125, 1) '424
        ' 0.175 is the smallest first argument in these blocks and lines up with the last AddIt
        ' value, here 500.
        Call AddVdOther(TABLES, table_name_A, table_name_B, cat_num_B, i, 0.175, 0.125, 1) '500

        '### catalog number A/B
        cat_num_A = "3/1/1"
        ' cat_num_A is reused for the next key. The entry already stored under 1/1/1 keeps its own
        ' key string, because reassigning the variable does not touch keys already in the table.
        Call TABLES(table_name_A).add(cat_num_A, New ArrayList())
        Call TABLES(table_name_A).item(cat_num_A).add(0.75)
        Call TABLES(table_name_A).item(cat_num_A).add(1.5)
        Call TABLES(table_name_A).item(cat_num_A).add(2.25)
        Call TABLES(table_name_A).item(cat_num_A).add(3)
        Call TABLES(table_name_A).item(cat_num_A).add(4.5)
        Call TABLES(table_name_A).item(cat_num_A).add(7.5)
        Call TABLES(table_name_A).item(cat_num_A).add(12)
        Call TABLES(table_name_A).item(cat_num_A).add(18)
        Call TABLES(table_name_A).item(cat_num_A).add(30)
        ' Same 30.003 and 48.003 entries as in 1/1/1. No second in_cpc list is created for this
        ' key.
        Call TABLES(table_name_A).item(cat_num_A).add(30.003)
        Call TABLES(table_name_A).item(cat_num_A).add(48)
        Call TABLES(table_name_A).item(cat_num_A).add(48.003)
        Call TABLES(table_name_A).item(cat_num_A).add(75)
        Call TABLES(table_name_A).item(cat_num_A).add(105)
        Call TABLES(table_name_A).item(cat_num_A).add(150)

        '#######cmin
        i = 0
        ' The 3/... pair uses lower AddIt values than the 1/... pair: 19.5 to 398 instead of 22 to
        ' 500. 19.5 is the only non-integer AddIt value in the function, so it is passed as a
        ' Double literal while all the others are Integer literals.
        Call AddIt(TABLES, table_name_A, table_name_B, cat_num_A, i, 19.5)
        Call AddIt(TABLES, table_name_A, table_name_B, cat_num_A, i, 26)
        Call AddIt(TABLES, table_name_A, table_name_B, cat_num_A, i, 35)
        Call AddIt(TABLES, table_name_A, table_name_B, cat_num_A, i, 44)
        Call AddIt(TABLES, table_name_A, table_name_B, cat_num_A, i, 60)
        Call AddIt(TABLES, table_name_A, table_name_B, cat_num_A, i, 80)
        Call AddIt(TABLES, table_name_A, table_name_B, cat_num_A, i, 105)
        Call AddIt(TABLES, table_name_A, table_name_B, cat_num_A, i, 128)
        Call AddIt(TABLES, table_name_A, table_name_B, cat_num_A, i, 154)
        Call AddIt(TABLES, table_name_A, table_name_B, cat_num_A, i, 194)
        Call AddIt(TABLES, table_name_A, table_name_B, cat_num_A, i, 233)
        Call AddIt(TABLES, table_name_A, table_name_B, cat_num_A, i, 268)
        Call AddIt(TABLES, table_name_A, table_name_B, cat_num_A, i, 300)
        Call AddIt(TABLES, table_name_A, table_name_B, cat_num_A, i, 340)
        ' Last of fifteen. Each AddIt value in this run is below the value at the same position in
        ' the 1/... runs.
        Call AddIt(TABLES, table_name_A, table_name_B, cat_num_A, i, 398)

        ' Reset before the AddVdOther run, as in every block.
        i = 0
        ' This AddVdOther run has the same arguments as the 1/1/1 run. Only the trailing comments
        ' change, to name this block's AddIt values.
        Call AddVdOther(TABLES, table_name_A, table_name_B, cat_num_A, i, 15.91, 0.00, 4) '19.5
        Call AddVdOther(TABLES, table_name_A, table_name_B, cat_num_A, i, 9.55, 0.00, 10 / 3) '26
        Call AddVdOther(TABLES, table_name_A, table_name_B, cat_num_A, i, 5.92, 0.00, 16 / 4.5) '35
        Call AddVdOther(TABLES, table_name_A, table_name_B, cat_num_A, i, 3.95, 0.00, 4) '44
        Call AddVdOther(TABLES, table_name_A, table_name_B, cat_num_A, i, 2.29, 0.00, 20 / 4.5) '60
        Call AddVdOther(TABLES, table_name_A, table_name_B, cat_num_A, i, 1.45, 0.00, 4.266666666666667) '80
        Call AddVdOther(TABLES, table_name_A, table_name_B, cat_num_A, i, 0.93, 0.00, 4.166666666666667) '105
        Call AddVdOther(TABLES, table_name_A, table_name_B, cat_num_A, i, 0.66, 0.00, 3.888888888888889) '128
        Call AddVdOther(TABLES, table_name_A, table_name_B, cat_num_A, i, 0.46, 0.00, 10 / 3) '154
        Call AddVdOther(TABLES, table_name_A, table_name_B, cat_num_A, i, 0.33, 0.00, 21 / 4.5) '194
        Call AddVdOther(TABLES, table_name_A, table_name_B, cat_num_A, i, 0.25, 0.00, 3.9583333333333335) '233
        Call AddVdOther(TABLES, table_name_A, table_name_B, cat_num_A, i, 0.19, 0.00, 15 / 3) '268
        Call AddVdOther(TABLES, table_name_A, table_name_B, cat_num_A, i, 0.15, 0.00, 4) '300
        Call AddVdOther(TABLES, table_name_A, table_name_B, cat_num_A, i, 0.13, 0.00, 37 / 10.5) '340
        Call AddVdOther(TABLES, table_name_A, table_name_B, cat_num_A, i, 0.1, 0.00, 3.2) '398


        '### catalog number A/B
        cat_num_B = "3/2/3"
        ' cat_num_B is reassigned the same way. The 1/2/3 entry stays under its original key.
        Call TABLES(table_name_A).add(cat_num_B, New ArrayList())
        Call TABLES(table_name_A).item(cat_num_B).add(1.5)
        Call TABLES(table_name_A).item(cat_num_B).add(2.5)
        Call TABLES(table_name_A).item(cat_num_B).add(4)
        Call TABLES(table_name_A).item(cat_num_B).add(6)
        Call TABLES(table_name_A).item(cat_num_B).add(10)
        Call TABLES(table_name_A).item(cat_num_B).add(16)
        Call TABLES(table_name_A).item(cat_num_B).add(25)
        Call TABLES(table_name_A).item(cat_num_B).add(35)
        Call TABLES(table_name_A).item(cat_num_B).add(50)
        Call TABLES(table_name_A).item(cat_num_B).add(70)
        Call TABLES(table_name_A).item(cat_num_B).add(95)
        Call TABLES(table_name_A).item(cat_num_B).add(120)
        Call TABLES(table_name_A).item(cat_num_B).add(150)
        Call TABLES(table_name_A).item(cat_num_B).add(185)
        Call TABLES(table_name_A).item(cat_num_B).add(240)

        '#######cmin
        i = 0
        ' Same AddIt values as the 3/1/1 run, continuing the pattern that both keys of a pair
        ' share one AddIt sequence.
        Call AddIt(TABLES, table_name_A, table_name_B, cat_num_B, i, 19.5)
        Call AddIt(TABLES, table_name_A, table_name_B, cat_num_B, i, 26)
        Call AddIt(TABLES, table_name_A, table_name_B, cat_num_B, i, 35)
        Call AddIt(TABLES, table_name_A, table_name_B, cat_num_B, i, 44)
        Call AddIt(TABLES, table_name_A, table_name_B, cat_num_B, i, 60)
        Call AddIt(TABLES, table_name_A, table_name_B, cat_num_B, i, 80)
        Call AddIt(TABLES, table_name_A, table_name_B, cat_num_B, i, 105)
        Call AddIt(TABLES, table_name_A, table_name_B, cat_num_B, i, 128)
        Call AddIt(TABLES, table_name_A, table_name_B, cat_num_B, i, 154)
        Call AddIt(TABLES, table_name_A, table_name_B, cat_num_B, i, 194)
        Call AddIt(TABLES, table_name_A, table_name_B, cat_num_B, i, 233)
        Call AddIt(TABLES, table_name_A, table_name_B, cat_num_B, i, 268)
        Call AddIt(TABLES, table_name_A, table_name_B, cat_num_B, i, 300)
        Call AddIt(TABLES, table_name_A, table_name_B, cat_num_B, i, 340)
        Call AddIt(TABLES, table_name_A, table_name_B, cat_num_B, i, 398)

        i = 0
        ' These rows copy the 1/2/3 AddVdOther arguments position by position.
        Call AddVdOther(TABLES, table_name_A, table_name_B, cat_num_B, i, 27, 0.00, 1) '19.5
        Call AddVdOther(TABLES, table_name_A, table_name_B, cat_num_B, i, 16, 0.00, 1) '26
        Call AddVdOther(TABLES, table_name_A, table_name_B, cat_num_B, i, 10, 0.00, 1) '35
        Call AddVdOther(TABLES, table_name_A, table_name_B, cat_num_B, i, 6.8, 0.00, 1) '44
        ' Here 4 is an Integer literal, while the 1/2/3 block wrote 4.0, a Double literal, at the
        ' same position.
        Call AddVdOther(TABLES, table_name_A, table_name_B, cat_num_B, i, 4, 0.00, 1) '60
        Call AddVdOther(TABLES, table_name_A, table_name_B, cat_num_B, i, 2.5, 0.00, 1) '80
        Call AddVdOther(TABLES, table_name_A, table_name_B, cat_num_B, i, 1.6, 0.14, 1) '105
        Call AddVdOther(TABLES, table_name_A, table_name_B, cat_num_B, i, 1.15, 0.135, 1) '128
        Call AddVdOther(TABLES, table_name_A, table_name_B, cat_num_B, i, 0.86, 0.1351, 1) '154
        Call AddVdOther(TABLES, table_name_A, table_name_B, cat_num_B, i, 0.59, 0.13, 1) '194
        Call AddVdOther(TABLES, table_name_A, table_name_B, cat_num_B, i, 0.43, 0.13, 1) '233
        Call AddVdOther(TABLES, table_name_A, table_name_B, cat_num_B, i, 0.34, 0.13, 1) '268
        Call AddVdOther(TABLES, table_name_A, table_name_B, cat_num_B, i, 0.28, 0.125, 1) '300
        Call AddVdOther(TABLES, table_name_A, table_name_B, cat_num_B, i, 0.22, 0.125, 1) '340
        ' Closes the 3/... pair with the same 0.175 and 0.125 that end the 1/2/3 block.
        Call AddVdOther(TABLES, table_name_A, table_name_B, cat_num_B, i, 0.175, 0.125, 1) '398

        '### catalog number A/B
        cat_num_A = "11/1/1"
        ' Next key, with the same size list as the other .../1/1 keys.
        Call TABLES(table_name_A).add(cat_num_A, New ArrayList())
        Call TABLES(table_name_A).item(cat_num_A).add(0.75)
        Call TABLES(table_name_A).item(cat_num_A).add(1.5)
        Call TABLES(table_name_A).item(cat_num_A).add(2.25)
        Call TABLES(table_name_A).item(cat_num_A).add(3)
        Call TABLES(table_name_A).item(cat_num_A).add(4.5)
        Call TABLES(table_name_A).item(cat_num_A).add(7.5)
        Call TABLES(table_name_A).item(cat_num_A).add(12)
        Call TABLES(table_name_A).item(cat_num_A).add(18)
        Call TABLES(table_name_A).item(cat_num_A).add(30)
        Call TABLES(table_name_A).item(cat_num_A).add(30.003)
        Call TABLES(table_name_A).item(cat_num_A).add(48)
        Call TABLES(table_name_A).item(cat_num_A).add(48.003)
        Call TABLES(table_name_A).item(cat_num_A).add(75)
        Call TABLES(table_name_A).item(cat_num_A).add(105)
        Call TABLES(table_name_A).item(cat_num_A).add(150)

        '#######cmin
        i = 0
        ' The 11/... pair has the highest AddIt values of the four pairs, 23 to 538. Each one is
        ' above the value at the same position for the 1/... pair.
        Call AddIt(TABLES, table_name_A, table_name_B, cat_num_A, i, 23)
        Call AddIt(TABLES, table_name_A, table_name_B, cat_num_A, i, 32)
        Call AddIt(TABLES, table_name_A, table_name_B, cat_num_A, i, 42)
        Call AddIt(TABLES, table_name_A, table_name_B, cat_num_A, i, 54)
        Call AddIt(TABLES, table_name_A, table_name_B, cat_num_A, i, 75)
        Call AddIt(TABLES, table_name_A, table_name_B, cat_num_A, i, 100)
        Call AddIt(TABLES, table_name_A, table_name_B, cat_num_A, i, 127)
        Call AddIt(TABLES, table_name_A, table_name_B, cat_num_A, i, 158)
        Call AddIt(TABLES, table_name_A, table_name_B, cat_num_A, i, 192)
        Call AddIt(TABLES, table_name_A, table_name_B, cat_num_A, i, 246)
        Call AddIt(TABLES, table_name_A, table_name_B, cat_num_A, i, 298)
        Call AddIt(TABLES, table_name_A, table_name_B, cat_num_A, i, 346)
        Call AddIt(TABLES, table_name_A, table_name_B, cat_num_A, i, 399)
        Call AddIt(TABLES, table_name_A, table_name_B, cat_num_A, i, 456)
        ' 538 is the largest AddIt value in the function.
        Call AddIt(TABLES, table_name_A, table_name_B, cat_num_A, i, 538)

        i = 0
        ' Same AddVdOther arguments as the other .../1/1 blocks, with only the trailing comments
        ' changed.
        Call AddVdOther(TABLES, table_name_A, table_name_B, cat_num_A, i, 15.91, 0.00, 4) '23
        Call AddVdOther(TABLES, table_name_A, table_name_B, cat_num_A, i, 9.55, 0.00, 10 / 3) '32
        Call AddVdOther(TABLES, table_name_A, table_name_B, cat_num_A, i, 5.92, 0.00, 16 / 4.5) '42
        Call AddVdOther(TABLES, table_name_A, table_name_B, cat_num_A, i, 3.95, 0.00, 4) '54
        Call AddVdOther(TABLES, table_name_A, table_name_B, cat_num_A, i, 2.29, 0.00, 20 / 4.5) '75
        Call AddVdOther(TABLES, table_name_A, table_name_B, cat_num_A, i, 1.45, 0.00, 4.266666666666667) '100
        Call AddVdOther(TABLES, table_name_A, table_name_B, cat_num_A, i, 0.93, 0.00, 4.166666666666667) '127
        Call AddVdOther(TABLES, table_name_A, table_name_B, cat_num_A, i, 0.66, 0.00, 3.888888888888889) '158
        Call AddVdOther(TABLES, table_name_A, table_name_B, cat_num_A, i, 0.46, 0.00, 10 / 3) '192
        Call AddVdOther(TABLES, table_name_A, table_name_B, cat_num_A, i, 0.33, 0.00, 21 / 4.5) '246
        Call AddVdOther(TABLES, table_name_A, table_name_B, cat_num_A, i, 0.25, 0.00, 3.9583333333333335) '298
        Call AddVdOther(TABLES, table_name_A, table_name_B, cat_num_A, i, 0.19, 0.00, 15 / 3) '346
        Call AddVdOther(TABLES, table_name_A, table_name_B, cat_num_A, i, 0.15, 0.00, 4) '399
        Call AddVdOther(TABLES, table_name_A, table_name_B, cat_num_A, i, 0.13, 0.00, 37 / 10.5) '456
        Call AddVdOther(TABLES, table_name_A, table_name_B, cat_num_A, i, 0.1, 0.00, 3.2) '538

        '### catalog number B
        cat_num_B = "11/2/3"
        ' Despite its shorter header text, this block follows the same order as the other .../2/3
        ' blocks: size list, then an AddIt run, then an AddVdOther run.
        Call TABLES(table_name_A).add(cat_num_B, New ArrayList())
        Call TABLES(table_name_A).item(cat_num_B).add(1.5)
        Call TABLES(table_name_A).item(cat_num_B).add(2.5)
        Call TABLES(table_name_A).item(cat_num_B).add(4)
        Call TABLES(table_name_A).item(cat_num_B).add(6)
        Call TABLES(table_name_A).item(cat_num_B).add(10)
        Call TABLES(table_name_A).item(cat_num_B).add(16)
        Call TABLES(table_name_A).item(cat_num_B).add(25)
        Call TABLES(table_name_A).item(cat_num_B).add(35)
        Call TABLES(table_name_A).item(cat_num_B).add(50)
        Call TABLES(table_name_A).item(cat_num_B).add(70)
        Call TABLES(table_name_A).item(cat_num_B).add(95)
        Call TABLES(table_name_A).item(cat_num_B).add(120)
        Call TABLES(table_name_A).item(cat_num_B).add(150)
        Call TABLES(table_name_A).item(cat_num_B).add(185)
        Call TABLES(table_name_A).item(cat_num_B).add(240)

        '#######cmin
        i = 0
        ' Repeats the 23 to 538 values of the 11/1/1 block.
        Call AddIt(TABLES, table_name_A, table_name_B, cat_num_B, i, 23)
        Call AddIt(TABLES, table_name_A, table_name_B, cat_num_B, i, 32)
        Call AddIt(TABLES, table_name_A, table_name_B, cat_num_B, i, 42)
        Call AddIt(TABLES, table_name_A, table_name_B, cat_num_B, i, 54)
        Call AddIt(TABLES, table_name_A, table_name_B, cat_num_B, i, 75)
        Call AddIt(TABLES, table_name_A, table_name_B, cat_num_B, i, 100)
        Call AddIt(TABLES, table_name_A, table_name_B, cat_num_B, i, 127)
        Call AddIt(TABLES, table_name_A, table_name_B, cat_num_B, i, 158)
        Call AddIt(TABLES, table_name_A, table_name_B, cat_num_B, i, 192)
        Call AddIt(TABLES, table_name_A, table_name_B, cat_num_B, i, 246)
        Call AddIt(TABLES, table_name_A, table_name_B, cat_num_B, i, 298)
        Call AddIt(TABLES, table_name_A, table_name_B, cat_num_B, i, 346)
        Call AddIt(TABLES, table_name_A, table_name_B, cat_num_B, i, 399)
        Call AddIt(TABLES, table_name_A, table_name_B, cat_num_B, i, 456)
        Call AddIt(TABLES, table_name_A, table_name_B, cat_num_B, i, 538)

        i = 0
        ' The AddVdOther rows are again identical to the 1/2/3 block.
        Call AddVdOther(TABLES, table_name_A, table_name_B, cat_num_B, i, 27, 0.00, 1) '23
        Call AddVdOther(TABLES, table_name_A, table_name_B, cat_num_B, i, 16, 0.00, 1) '32
        Call AddVdOther(TABLES, table_name_A, table_name_B, cat_num_B, i, 10, 0.00, 1) '42
        Call AddVdOther(TABLES, table_name_A, table_name_B, cat_num_B, i, 6.8, 0.00, 1) '54
        Call AddVdOther(TABLES, table_name_A, table_name_B, cat_num_B, i, 4, 0.00, 1) '75
        Call AddVdOther(TABLES, table_name_A, table_name_B, cat_num_B, i, 2.5, 0.00, 1) '100
        Call AddVdOther(TABLES, table_name_A, table_name_B, cat_num_B, i, 1.6, 0.14, 1) '127
        Call AddVdOther(TABLES, table_name_A, table_name_B, cat_num_B, i, 1.15, 0.135, 1) '158
        Call AddVdOther(TABLES, table_name_A, table_name_B, cat_num_B, i, 0.86, 0.1351, 1) '192
        Call AddVdOther(TABLES, table_name_A, table_name_B, cat_num_B, i, 0.59, 0.13, 1) '246
        Call AddVdOther(TABLES, table_name_A, table_name_B, cat_num_B, i, 0.43, 0.13, 1) '298
        Call AddVdOther(TABLES, table_name_A, table_name_B, cat_num_B, i, 0.34, 0.13, 1) '346
        Call AddVdOther(TABLES, table_name_A, table_name_B, cat_num_B, i, 0.28, 0.125, 1) '399
        Call AddVdOther(TABLES, table_name_A, table_name_B, cat_num_B, i, 0.22, 0.125, 1) '456
        ' Last row of the 11/... pair.
        Call AddVdOther(TABLES, table_name_A, table_name_B, cat_num_B, i, 0.175, 0.125, 1) '538

        '### catalog number A/B
        cat_num_A = "24/1/1"
        ' The final pair, 24/..., follows the same layout.
        Call TABLES(table_name_A).add(cat_num_A, New ArrayList())
        Call TABLES(table_name_A).item(cat_num_A).add(0.75)
        Call TABLES(table_name_A).item(cat_num_A).add(1.5)
        Call TABLES(table_name_A).item(cat_num_A).add(2.25)
        Call TABLES(table_name_A).item(cat_num_A).add(3)
        Call TABLES(table_name_A).item(cat_num_A).add(4.5)
        Call TABLES(table_name_A).item(cat_num_A).add(7.5)
        Call TABLES(table_name_A).item(cat_num_A).add(12)
        Call TABLES(table_name_A).item(cat_num_A).add(18)
        Call TABLES(table_name_A).item(cat_num_A).add(30)
        Call TABLES(table_name_A).item(cat_num_A).add(30.003)
        Call TABLES(table_name_A).item(cat_num_A).add(48)
        Call TABLES(table_name_A).item(cat_num_A).add(48.003)
        Call TABLES(table_name_A).item(cat_num_A).add(75)
        Call TABLES(table_name_A).item(cat_num_A).add(105)
        Call TABLES(table_name_A).item(cat_num_A).add(150)

        '#######cmin
        i = 0
        ' The 24/... pair has the lowest AddIt values of the four pairs, 18 to 280.
        Call AddIt(TABLES, table_name_A, table_name_B, cat_num_A, i, 18)
        Call AddIt(TABLES, table_name_A, table_name_B, cat_num_A, i, 24)
        Call AddIt(TABLES, table_name_A, table_name_B, cat_num_A, i, 30)
        Call AddIt(TABLES, table_name_A, table_name_B, cat_num_A, i, 38)
        Call AddIt(TABLES, table_name_A, table_name_B, cat_num_A, i, 50)
        Call AddIt(TABLES, table_name_A, table_name_B, cat_num_A, i, 64)
        Call AddIt(TABLES, table_name_A, table_name_B, cat_num_A, i, 82)
        Call AddIt(TABLES, table_name_A, table_name_B, cat_num_A, i, 98)
        Call AddIt(TABLES, table_name_A, table_name_B, cat_num_A, i, 116)
        Call AddIt(TABLES, table_name_A, table_name_B, cat_num_A, i, 143)
        Call AddIt(TABLES, table_name_A, table_name_B, cat_num_A, i, 169)
        Call AddIt(TABLES, table_name_A, table_name_B, cat_num_A, i, 192)
        Call AddIt(TABLES, table_name_A, table_name_B, cat_num_A, i, 217)
        Call AddIt(TABLES, table_name_A, table_name_B, cat_num_A, i, 243)
        ' 280 is the smallest closing value of any AddIt run.
        Call AddIt(TABLES, table_name_A, table_name_B, cat_num_A, i, 280)

        i = 0
        ' Same AddVdOther arguments as the other .../1/1 blocks.
        Call AddVdOther(TABLES, table_name_A, table_name_B, cat_num_A, i, 15.91, 0.00, 4) '18
        Call AddVdOther(TABLES, table_name_A, table_name_B, cat_num_A, i, 9.55, 0.00, 10 / 3) '24
        Call AddVdOther(TABLES, table_name_A, table_name_B, cat_num_A, i, 5.92, 0.00, 16 / 4.5) '30
        Call AddVdOther(TABLES, table_name_A, table_name_B, cat_num_A, i, 3.95, 0.00, 4) '38
        Call AddVdOther(TABLES, table_name_A, table_name_B, cat_num_A, i, 2.29, 0.00, 20 / 4.5) '50
        Call AddVdOther(TABLES, table_name_A, table_name_B, cat_num_A, i, 1.45, 0.00, 4.266666666666667) '64
        Call AddVdOther(TABLES, table_name_A, table_name_B, cat_num_A, i, 0.93, 0.00, 4.166666666666667) '82
        Call AddVdOther(TABLES, table_name_A, table_name_B, cat_num_A, i, 0.66, 0.00, 3.888888888888889) '98
        Call AddVdOther(TABLES, table_name_A, table_name_B, cat_num_A, i, 0.46, 0.00, 10 / 3) '116
        Call AddVdOther(TABLES, table_name_A, table_name_B, cat_num_A, i, 0.33, 0.00, 21 / 4.5) '143
        Call AddVdOther(TABLES, table_name_A, table_name_B, cat_num_A, i, 0.25, 0.00, 3.9583333333333335) '169
        Call AddVdOther(TABLES, table_name_A, table_name_B, cat_num_A, i, 0.19, 0.00, 15 / 3) '192
        Call AddVdOther(TABLES, table_name_A, table_name_B, cat_num_A, i, 0.15, 0.00, 4) '217
        Call AddVdOther(TABLES, table_name_A, table_name_B, cat_num_A, i, 0.13, 0.00, 37 / 10.5) '243
        Call AddVdOther(TABLES, table_name_A, table_name_B, cat_num_A, i, 0.1, 0.00, 3.2) '280

        '### catalog number B
        cat_num_B = "24/2/3"
        ' Last .../2/3 key, again with the 1.5 to 240 size list.
        Call TABLES(table_name_A).add(cat_num_B, New ArrayList())
        Call TABLES(table_name_A).item(cat_num_B).add(1.5)
        Call TABLES(table_name_A).item(cat_num_B).add(2.5)
        Call TABLES(table_name_A).item(cat_num_B).add(4)
        Call TABLES(table_name_A).item(cat_num_B).add(6)
        Call TABLES(table_name_A).item(cat_num_B).add(10)
        Call TABLES(table_name_A).item(cat_num_B).add(16)
        Call TABLES(table_name_A).item(cat_num_B).add(25)
        Call TABLES(table_name_A).item(cat_num_B).add(35)
        Call TABLES(table_name_A).item(cat_num_B).add(50)
        Call TABLES(table_name_A).item(cat_num_B).add(70)
        Call TABLES(table_name_A).item(cat_num_B).add(95)
        Call TABLES(table_name_A).item(cat_num_B).add(120)
        Call TABLES(table_name_A).item(cat_num_B).add(150)
        Call TABLES(table_name_A).item(cat_num_B).add(185)
        Call TABLES(table_name_A).item(cat_num_B).add(240)

        '#######cmin
        i = 0
        ' Repeats the 18 to 280 values of 24/1/1.
        Call AddIt(TABLES, table_name_A, table_name_B, cat_num_B, i, 18)
        Call AddIt(TABLES, table_name_A, table_name_B, cat_num_B, i, 24)
        Call AddIt(TABLES, table_name_A, table_name_B, cat_num_B, i, 30)
        Call AddIt(TABLES, table_name_A, table_name_B, cat_num_B, i, 38)
        Call AddIt(TABLES, table_name_A, table_name_B, cat_num_B, i, 50)
        Call AddIt(TABLES, table_name_A, table_name_B, cat_num_B, i, 64)
        Call AddIt(TABLES, table_name_A, table_name_B, cat_num_B, i, 82)
        Call AddIt(TABLES, table_name_A, table_name_B, cat_num_B, i, 98)
        Call AddIt(TABLES, table_name_A, table_name_B, cat_num_B, i, 116)
        Call AddIt(TABLES, table_name_A, table_name_B, cat_num_B, i, 143)
        Call AddIt(TABLES, table_name_A, table_name_B, cat_num_B, i, 169)
        Call AddIt(TABLES, table_name_A, table_name_B, cat_num_B, i, 192)
        Call AddIt(TABLES, table_name_A, table_name_B, cat_num_B, i, 217)
        Call AddIt(TABLES, table_name_A, table_name_B, cat_num_B, i, 243)
        ' Fifteenth and last AddIt call of the function.
        Call AddIt(TABLES, table_name_A, table_name_B, cat_num_B, i, 280)

        i = 0
        ' Same AddVdOther rows as every other .../2/3 block.
        Call AddVdOther(TABLES, table_name_A, table_name_B, cat_num_B, i, 27, 0.00, 1) '18
        Call AddVdOther(TABLES, table_name_A, table_name_B, cat_num_B, i, 16, 0.00, 1) '24
        Call AddVdOther(TABLES, table_name_A, table_name_B, cat_num_B, i, 10, 0.00, 1) '30
        Call AddVdOther(TABLES, table_name_A, table_name_B, cat_num_B, i, 6.8, 0.00, 1) '38
        Call AddVdOther(TABLES, table_name_A, table_name_B, cat_num_B, i, 4, 0.00, 1) '50
        Call AddVdOther(TABLES, table_name_A, table_name_B, cat_num_B, i, 2.5, 0.00, 1) '64
        Call AddVdOther(TABLES, table_name_A, table_name_B, cat_num_B, i, 1.6, 0.14, 1) '82
        Call AddVdOther(TABLES, table_name_A, table_name_B, cat_num_B, i, 1.15, 0.135, 1) '98
        Call AddVdOther(TABLES, table_name_A, table_name_B, cat_num_B, i, 0.86, 0.1351, 1) '116
        Call AddVdOther(TABLES, table_name_A, table_name_B, cat_num_B, i, 0.59, 0.13, 1) '143
        Call AddVdOther(TABLES, table_name_A, table_name_B, cat_num_B, i, 0.43, 0.13, 1) '169
        Call AddVdOther(TABLES, table_name_A, table_name_B, cat_num_B, i, 0.34, 0.13, 1) '192
        Call AddVdOther(TABLES, table_name_A, table_name_B, cat_num_B, i, 0.28, 0.125, 1) '217
        Call AddVdOther(TABLES, table_name_A, table_name_B, cat_num_B, i, 0.22, 0.125, 1) '243
        ' After this row, the function itself has put nine entries into table A: eight catalog
        ' keys plus in_cpc. Anything in table B came through AddIt or AddVdOther.
        Call AddVdOther(TABLES, table_name_A, table_name_B, cat_num_B, i, 0.175, 0.125, 1) '280

        ' The result is always 0 when this line is reached. A failed Add throws before it, so the
        ' 0 carries no status.
        Return 0
    End Function

End Module
