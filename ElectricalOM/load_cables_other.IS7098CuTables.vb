' Builds eight data rows in two new sub-tables of the caller's Hashtable, then adds a
' phase-to-neutral size map to the first sub-table. Each row is built in three steps, in fixed
' order. First an ArrayList of 17 sizes is stored under the row key in sub-table A. Then a run of
' AddIt calls passes one rating per size, and a run of AddVdOther calls passes a value pair and a
' multiplier per size; every call gets TABLES, both sub-table names, the row key and the shared
' local colNN. The eight rows form four pairs that differ only in that multiplier, and the four
' pairs use three rating sets between them.
Partial Module load_cables_other

    ''' <summary>
    ''' Fills the caller's TABLES in place with two new sub-tables, "IS7098Cu_A" and "IS7098Cu_B".
    ''' Hashtable.Add throws ArgumentException for a key already present, so calling this twice on
    ''' the same TABLES fails at the first Add instead of reloading.
    ''' </summary>
    Friend Function load_tablesIS7098Cu(ByVal TABLES As Collections.Hashtable) As Object
        ' Key of sub-table A in TABLES. The same string is passed to every helper call below, so
        ' renaming it here changes the key in the whole function, but any lookup that still uses
        ' the old literal would then miss.
        Dim tableNNa As String = "IS7098Cu_A"
        Dim tableNNb As String = "IS7098Cu_B"
        ' Both sub-tables are created before any row, because every AddIt and AddVdOther call
        ' below is handed both names. Nothing in this function writes to table B directly.
        TABLES.Add(tableNNa, New Collections.Hashtable)
        ' If the key in tableNNb is already in TABLES, this Add throws after sub-table A has been
        ' stored. The caller is then left with an empty A and no new B.
        TABLES.Add(tableNNb, New Collections.Hashtable)

        'A

        '##############################################################################################################################################################################
        'i(scu,scu
        '##############################################################################################################################################################################
        '#3
        Dim colNN As Integer = 0
        ' Every row in this function ends in "/1/1" or "/2/3", and that suffix alone decides the
        ' last argument of its AddVdOther calls. It is 2 in the "/1/1" rows and Math.Sqrt(3),
        ' about 1.732, in the "/2/3" rows, the usual multipliers for a single-phase two-wire loop
        ' and a balanced three-phase line.
        Dim rowNN As String = "13/1/1"
        ' TABLES(...) returns Object, so .add and .item here are bound late, and a misspelled
        ' member or a wrong argument only fails at run time. Each row key must be new in table A,
        ' or this Add throws. The sizes are square millimetres in ascending order, the same 17 in
        ' every row.
        TABLES(tableNNa).add(rowNN, New ArrayList)
        '3
        TABLES(tableNNa).item(rowNN).add(4)
        ' Each size is an Integer literal, so the ArrayList holds boxed Integers. Positions run
        ' from 0 for size 4 to 16 for size 630, and this 6 sits at position 1.
        TABLES(tableNNa).item(rowNN).add(6)
        TABLES(tableNNa).item(rowNN).add(10)
        TABLES(tableNNa).item(rowNN).add(16)
        TABLES(tableNNa).item(rowNN).add(25)
        TABLES(tableNNa).item(rowNN).add(35)
        TABLES(tableNNa).item(rowNN).add(50)
        TABLES(tableNNa).item(rowNN).add(70)
        ' Size 95 is at position 8, so its rating in the run below is the ninth AddIt argument,
        ' 290 in this row.
        TABLES(tableNNa).item(rowNN).add(95)
        TABLES(tableNNa).item(rowNN).add(120)
        TABLES(tableNNa).item(rowNN).add(150)
        ' Size 185 is at position 11. In this row its rating is 435 and its pair is 0.127 and
        ' 0.072.
        TABLES(tableNNa).item(rowNN).add(185)
        TABLES(tableNNa).item(rowNN).add(240)
        TABLES(tableNNa).item(rowNN).add(300)
        TABLES(tableNNa).item(rowNN).add(400)
        TABLES(tableNNa).item(rowNN).add(500)
        ' Size 630 closes the list at position 16. The reducedneutral map added at the end also
        ' has 630 as its last key, mapped to 300; there the keys are Double, while here the sizes
        ' are Integer.
        TABLES(tableNNa).item(rowNN).add(630)

        'VDROP(A,A).ADD ROW
        colNN = 0
        ' The 17 ratings pair with the 17 sizes by position: the first, 39, belongs to 4 and the
        ' last, 875, to 630. To add, remove or reorder a size, change the size list, this run and
        ' the AddVdOther run together, or every later pairing shifts by one. colNN is set back to
        ' 0 just before each run, so every run starts again from the first size.
        AddIt(TABLES, tableNNa, tableNNb, rowNN, colNN, 39) '1
        AddIt(TABLES, tableNNa, tableNNb, rowNN, colNN, 50) '2
        AddIt(TABLES, tableNNa, tableNNb, rowNN, colNN, 67) '3
        AddIt(TABLES, tableNNa, tableNNb, rowNN, colNN, 85) '4
        AddIt(TABLES, tableNNa, tableNNb, rowNN, colNN, 125) '5
        ' Ratings grow more slowly than sizes. For example, 39 for size 4 is about 9.75 per unit
        ' of size, 155 for 35 is about 4.4, and 875 for 630 is about 1.4, so a value that breaks
        ' this falling trend stands out.
        AddIt(TABLES, tableNNa, tableNNb, rowNN, colNN, 155)
        AddIt(TABLES, tableNNa, tableNNb, rowNN, colNN, 190)
        ' The trailing '1 to '6 marks do not count positions. This '6 is on the eighth call, the
        ' rating 235 for size 70, and several calls carry no mark at all.
        AddIt(TABLES, tableNNa, tableNNb, rowNN, colNN, 235) '6
        AddIt(TABLES, tableNNa, tableNNb, rowNN, colNN, 290)
        AddIt(TABLES, tableNNa, tableNNb, rowNN, colNN, 330)
        AddIt(TABLES, tableNNa, tableNNb, rowNN, colNN, 375)
        AddIt(TABLES, tableNNa, tableNNb, rowNN, colNN, 435)
        AddIt(TABLES, tableNNa, tableNNb, rowNN, colNN, 510)
        AddIt(TABLES, tableNNa, tableNNb, rowNN, colNN, 590)
        AddIt(TABLES, tableNNa, tableNNb, rowNN, colNN, 670)
        AddIt(TABLES, tableNNa, tableNNb, rowNN, colNN, 750)
        ' Every rating run in this function rises strictly from first to last, and 875 here is the
        ' largest rating of all.
        AddIt(TABLES, tableNNa, tableNNb, rowNN, colNN, 875)

        'VDROP(A,B).Add ROW
        colNN = 0
        ' Each call carries the pair for one size, in the same order as the sizes: 5.9 and 0.098
        ' for 4, down to 0.0391 and 0.069 for 630. These pairs are the same in all eight rows;
        ' only the last argument differs from row to row.
        AddVdOther(TABLES, tableNNa, tableNNb, rowNN, colNN, 5.9, 0.098, 2) '1
        ' The first number of each pair falls roughly as one over the size: 4 times 5.9 is 23.6, 6
        ' times 3.94 is 23.64, and 10 times 2.34 is 23.4. A product far outside about 23 to 25
        ' marks a mistyped value.
        AddVdOther(TABLES, tableNNa, tableNNb, rowNN, colNN, 3.94, 0.09, 2) '2
        AddVdOther(TABLES, tableNNa, tableNNb, rowNN, colNN, 2.34, 0.084, 2) '3
        ' The second number holds at 0.08 for sizes 16, 25 and 35, and later at 0.072 for 120
        ' through 240. Repeated values in that column are part of the data.
        AddVdOther(TABLES, tableNNa, tableNNb, rowNN, colNN, 1.47, 0.08, 2) '4
        AddVdOther(TABLES, tableNNa, tableNNb, rowNN, colNN, 0.931, 0.08, 2) '5
        AddVdOther(TABLES, tableNNa, tableNNb, rowNN, colNN, 0.671, 0.08, 2)
        ' 50 times 0.495 gives 24.75 and 630 times 0.0391 gives about 24.6, the top of that band.
        ' Meanwhile the second number only falls from 0.098 to 0.069.
        AddVdOther(TABLES, tableNNa, tableNNb, rowNN, colNN, 0.495, 0.078, 2) '6
        AddVdOther(TABLES, tableNNa, tableNNb, rowNN, colNN, 0.343, 0.077, 2)
        AddVdOther(TABLES, tableNNa, tableNNb, rowNN, colNN, 0.248, 0.074, 2)
        AddVdOther(TABLES, tableNNa, tableNNb, rowNN, colNN, 0.197, 0.072, 2)
        AddVdOther(TABLES, tableNNa, tableNNb, rowNN, colNN, 0.159, 0.072, 2)
        AddVdOther(TABLES, tableNNa, tableNNb, rowNN, colNN, 0.127, 0.072, 2)
        AddVdOther(TABLES, tableNNa, tableNNb, rowNN, colNN, 0.0976, 0.072, 2)
        AddVdOther(TABLES, tableNNa, tableNNb, rowNN, colNN, 0.0778, 0.071, 2)
        AddVdOther(TABLES, tableNNa, tableNNb, rowNN, colNN, 0.0618, 0.07, 2)
        AddVdOther(TABLES, tableNNa, tableNNb, rowNN, colNN, 0.0489, 0.07, 2)
        AddVdOther(TABLES, tableNNa, tableNNb, rowNN, colNN, 0.0391, 0.069, 2)


        '#3
        rowNN = "13/2/3"
        ' "13/2/3" repeats the sizes and ratings of "13/1/1" exactly, and only the AddVdOther
        ' multiplier changes. If a rating is changed in one row of the pair but not the other, the
        ' two phase cases disagree.
        TABLES(tableNNa).add(rowNN, New ArrayList)
        '3
        TABLES(tableNNa).item(rowNN).add(4)
        ' This is a fresh ArrayList under a new key, so it is a separate object from the "13/1/1"
        ' list even though the numbers match. Changing one list later leaves the other as it was.
        TABLES(tableNNa).item(rowNN).add(6)
        TABLES(tableNNa).item(rowNN).add(10)
        TABLES(tableNNa).item(rowNN).add(16)
        TABLES(tableNNa).item(rowNN).add(25)
        TABLES(tableNNa).item(rowNN).add(35)
        TABLES(tableNNa).item(rowNN).add(50)
        TABLES(tableNNa).item(rowNN).add(70)
        TABLES(tableNNa).item(rowNN).add(95)
        TABLES(tableNNa).item(rowNN).add(120)
        TABLES(tableNNa).item(rowNN).add(150)
        TABLES(tableNNa).item(rowNN).add(185)
        TABLES(tableNNa).item(rowNN).add(240)
        TABLES(tableNNa).item(rowNN).add(300)
        TABLES(tableNNa).item(rowNN).add(400)
        TABLES(tableNNa).item(rowNN).add(500)
        TABLES(tableNNa).item(rowNN).add(630)

        'VDROP(A,A).ADD ROW
        colNN = 0
        AddIt(TABLES, tableNNa, tableNNb, rowNN, colNN, 39) '1
        AddIt(TABLES, tableNNa, tableNNb, rowNN, colNN, 50) '2
        AddIt(TABLES, tableNNa, tableNNb, rowNN, colNN, 67) '3
        AddIt(TABLES, tableNNa, tableNNb, rowNN, colNN, 85) '4
        AddIt(TABLES, tableNNa, tableNNb, rowNN, colNN, 125) '5
        AddIt(TABLES, tableNNa, tableNNb, rowNN, colNN, 155)
        AddIt(TABLES, tableNNa, tableNNb, rowNN, colNN, 190)
        ' The eighth rating is 235 here as in "13/1/1". When editing, compare this run position by
        ' position with that one.
        AddIt(TABLES, tableNNa, tableNNb, rowNN, colNN, 235) '6
        AddIt(TABLES, tableNNa, tableNNb, rowNN, colNN, 290)
        AddIt(TABLES, tableNNa, tableNNb, rowNN, colNN, 330)
        AddIt(TABLES, tableNNa, tableNNb, rowNN, colNN, 375)
        AddIt(TABLES, tableNNa, tableNNb, rowNN, colNN, 435)
        AddIt(TABLES, tableNNa, tableNNb, rowNN, colNN, 510)
        AddIt(TABLES, tableNNa, tableNNb, rowNN, colNN, 590)
        AddIt(TABLES, tableNNa, tableNNb, rowNN, colNN, 670)
        AddIt(TABLES, tableNNa, tableNNb, rowNN, colNN, 750)
        AddIt(TABLES, tableNNa, tableNNb, rowNN, colNN, 875)

        'VDROP(A,B).Add ROW
        colNN = 0
        ' Math.Sqrt(3) is passed as a full Double, 1.7320508...; a rounded literal such as 1.73
        ' would not give the same value as the other "/2/3" rows.
        AddVdOther(TABLES, tableNNa, tableNNb, rowNN, colNN, 5.9, 0.098, Math.Sqrt(3)) '1
        ' All 17 calls in this run get the same Double, about 1.732. That is 0.268 below the 2
        ' used in the "/1/1" rows, about 13 percent lower.
        AddVdOther(TABLES, tableNNa, tableNNb, rowNN, colNN, 3.94, 0.09, Math.Sqrt(3)) '2
        AddVdOther(TABLES, tableNNa, tableNNb, rowNN, colNN, 2.34, 0.084, Math.Sqrt(3)) '3
        AddVdOther(TABLES, tableNNa, tableNNb, rowNN, colNN, 1.47, 0.08, Math.Sqrt(3)) '4
        AddVdOther(TABLES, tableNNa, tableNNb, rowNN, colNN, 0.931, 0.08, Math.Sqrt(3)) '5
        AddVdOther(TABLES, tableNNa, tableNNb, rowNN, colNN, 0.671, 0.08, Math.Sqrt(3))
        AddVdOther(TABLES, tableNNa, tableNNb, rowNN, colNN, 0.495, 0.078, Math.Sqrt(3)) '6
        AddVdOther(TABLES, tableNNa, tableNNb, rowNN, colNN, 0.343, 0.077, Math.Sqrt(3))
        AddVdOther(TABLES, tableNNa, tableNNb, rowNN, colNN, 0.248, 0.074, Math.Sqrt(3))
        AddVdOther(TABLES, tableNNa, tableNNb, rowNN, colNN, 0.197, 0.072, Math.Sqrt(3))
        ' Apart from the multiplier, each pair matches the "13/1/1" run at the same position. For
        ' example, this call carries 0.159 and 0.072 for size 150, as that run does.
        AddVdOther(TABLES, tableNNa, tableNNb, rowNN, colNN, 0.159, 0.072, Math.Sqrt(3))
        AddVdOther(TABLES, tableNNa, tableNNb, rowNN, colNN, 0.127, 0.072, Math.Sqrt(3))
        AddVdOther(TABLES, tableNNa, tableNNb, rowNN, colNN, 0.0976, 0.072, Math.Sqrt(3))
        AddVdOther(TABLES, tableNNa, tableNNb, rowNN, colNN, 0.0778, 0.071, Math.Sqrt(3))
        AddVdOther(TABLES, tableNNa, tableNNb, rowNN, colNN, 0.0618, 0.07, Math.Sqrt(3))
        AddVdOther(TABLES, tableNNa, tableNNb, rowNN, colNN, 0.0489, 0.07, Math.Sqrt(3))
        AddVdOther(TABLES, tableNNa, tableNNb, rowNN, colNN, 0.0391, 0.069, Math.Sqrt(3))

        '#3
        rowNN = "3/1/1"
        ' The "3/..." rows hold the lowest ratings in this function, 37 for 4 up to 575 for 630,
        ' against 39 to 875 in the "13/..." rows. The size list and the resistance and reactance
        ' pairs are unchanged.
        TABLES(tableNNa).add(rowNN, New ArrayList)
        '3
        TABLES(tableNNa).item(rowNN).add(4)
        ' Every key here ends in either 1/1 or 2/3. A key such as "3/1/3" therefore matches none
        ' of the eight rows in table A.
        TABLES(tableNNa).item(rowNN).add(6)
        TABLES(tableNNa).item(rowNN).add(10)
        TABLES(tableNNa).item(rowNN).add(16)
        TABLES(tableNNa).item(rowNN).add(25)
        TABLES(tableNNa).item(rowNN).add(35)
        TABLES(tableNNa).item(rowNN).add(50)
        TABLES(tableNNa).item(rowNN).add(70)
        ' In this row, size 95 at position 8 carries the rating 210.
        TABLES(tableNNa).item(rowNN).add(95)
        TABLES(tableNNa).item(rowNN).add(120)
        TABLES(tableNNa).item(rowNN).add(150)
        TABLES(tableNNa).item(rowNN).add(185)
        TABLES(tableNNa).item(rowNN).add(240)
        TABLES(tableNNa).item(rowNN).add(300)
        TABLES(tableNNa).item(rowNN).add(400)
        TABLES(tableNNa).item(rowNN).add(500)
        TABLES(tableNNa).item(rowNN).add(630)

        'VDROP(A,A).ADD ROW
        colNN = 0
        ' The first "3/..." rating, 37 for size 4, is 2 below the "13/..." value of 39 and 7 below
        ' the "23/..." value of 44.
        AddIt(TABLES, tableNNa, tableNNb, rowNN, colNN, 37) '1
        AddIt(TABLES, tableNNa, tableNNb, rowNN, colNN, 47) '2
        AddIt(TABLES, tableNNa, tableNNb, rowNN, colNN, 61) '3
        AddIt(TABLES, tableNNa, tableNNb, rowNN, colNN, 78) '4
        ' At size 25 the three rating sets read 100 here, 125 for "13/..." and 120 for "23/...".
        ' The "13/..." rows pass the "23/..." rows between sizes 16 (85 against 94) and 25, and
        ' stay above them up to 630.
        AddIt(TABLES, tableNNa, tableNNb, rowNN, colNN, 100) '5
        AddIt(TABLES, tableNNa, tableNNb, rowNN, colNN, 120)
        AddIt(TABLES, tableNNa, tableNNb, rowNN, colNN, 145)
        AddIt(TABLES, tableNNa, tableNNb, rowNN, colNN, 175) '6
        AddIt(TABLES, tableNNa, tableNNb, rowNN, colNN, 210)
        AddIt(TABLES, tableNNa, tableNNb, rowNN, colNN, 240)
        AddIt(TABLES, tableNNa, tableNNb, rowNN, colNN, 270)
        AddIt(TABLES, tableNNa, tableNNb, rowNN, colNN, 300)
        AddIt(TABLES, tableNNa, tableNNb, rowNN, colNN, 350)
        AddIt(TABLES, tableNNa, tableNNb, rowNN, colNN, 390)
        AddIt(TABLES, tableNNa, tableNNb, rowNN, colNN, 440)
        AddIt(TABLES, tableNNa, tableNNb, rowNN, colNN, 480)
        ' From size 120 upward, the steps in this run are 30 to 50 per size. The last step jumps
        ' by 95, from 480 for size 500 to 575 for 630.
        AddIt(TABLES, tableNNa, tableNNb, rowNN, colNN, 575)

        'VDROP(A,B).Add ROW
        colNN = 0
        AddVdOther(TABLES, tableNNa, tableNNb, rowNN, colNN, 5.9, 0.098, 2) '1
        AddVdOther(TABLES, tableNNa, tableNNb, rowNN, colNN, 3.94, 0.09, 2) '2
        AddVdOther(TABLES, tableNNa, tableNNb, rowNN, colNN, 2.34, 0.084, 2) '3
        AddVdOther(TABLES, tableNNa, tableNNb, rowNN, colNN, 1.47, 0.08, 2) '4
        AddVdOther(TABLES, tableNNa, tableNNb, rowNN, colNN, 0.931, 0.08, 2) '5
        AddVdOther(TABLES, tableNNa, tableNNb, rowNN, colNN, 0.671, 0.08, 2)
        AddVdOther(TABLES, tableNNa, tableNNb, rowNN, colNN, 0.495, 0.078, 2) '6
        AddVdOther(TABLES, tableNNa, tableNNb, rowNN, colNN, 0.343, 0.077, 2)
        AddVdOther(TABLES, tableNNa, tableNNb, rowNN, colNN, 0.248, 0.074, 2)
        AddVdOther(TABLES, tableNNa, tableNNb, rowNN, colNN, 0.197, 0.072, 2)
        AddVdOther(TABLES, tableNNa, tableNNb, rowNN, colNN, 0.159, 0.072, 2)
        AddVdOther(TABLES, tableNNa, tableNNb, rowNN, colNN, 0.127, 0.072, 2)
        AddVdOther(TABLES, tableNNa, tableNNb, rowNN, colNN, 0.0976, 0.072, 2)
        AddVdOther(TABLES, tableNNa, tableNNb, rowNN, colNN, 0.0778, 0.071, 2)
        AddVdOther(TABLES, tableNNa, tableNNb, rowNN, colNN, 0.0618, 0.07, 2)
        AddVdOther(TABLES, tableNNa, tableNNb, rowNN, colNN, 0.0489, 0.07, 2)
        AddVdOther(TABLES, tableNNa, tableNNb, rowNN, colNN, 0.0391, 0.069, 2)


        '#3
        rowNN = "3/2/3"
        ' Same sizes and ratings as "3/1/1"; only the multiplier in the AddVdOther calls below
        ' differs, so edit both rows together.
        TABLES(tableNNa).add(rowNN, New ArrayList)
        '3
        TABLES(tableNNa).item(rowNN).add(4)
        ' Each of the eight rows repeats all 17 sizes. Table A therefore ends with 136 size
        ' entries, and 136 AddIt calls and 136 AddVdOther calls are made in all.
        TABLES(tableNNa).item(rowNN).add(6)
        TABLES(tableNNa).item(rowNN).add(10)
        TABLES(tableNNa).item(rowNN).add(16)
        TABLES(tableNNa).item(rowNN).add(25)
        TABLES(tableNNa).item(rowNN).add(35)
        TABLES(tableNNa).item(rowNN).add(50)
        TABLES(tableNNa).item(rowNN).add(70)
        TABLES(tableNNa).item(rowNN).add(95)
        TABLES(tableNNa).item(rowNN).add(120)
        TABLES(tableNNa).item(rowNN).add(150)
        TABLES(tableNNa).item(rowNN).add(185)
        TABLES(tableNNa).item(rowNN).add(240)
        TABLES(tableNNa).item(rowNN).add(300)
        TABLES(tableNNa).item(rowNN).add(400)
        TABLES(tableNNa).item(rowNN).add(500)
        TABLES(tableNNa).item(rowNN).add(630)

        'VDROP(A,A).ADD ROW
        colNN = 0
        AddIt(TABLES, tableNNa, tableNNb, rowNN, colNN, 37) '1
        AddIt(TABLES, tableNNa, tableNNb, rowNN, colNN, 47) '2
        AddIt(TABLES, tableNNa, tableNNb, rowNN, colNN, 61) '3
        AddIt(TABLES, tableNNa, tableNNb, rowNN, colNN, 78) '4
        ' Size 25 carries the rating 100 in both "3/..." rows. Its pair below, 0.931 and 0.08,
        ' gets the Math.Sqrt(3) factor only in this row.
        AddIt(TABLES, tableNNa, tableNNb, rowNN, colNN, 100) '5
        AddIt(TABLES, tableNNa, tableNNb, rowNN, colNN, 120)
        AddIt(TABLES, tableNNa, tableNNb, rowNN, colNN, 145)
        AddIt(TABLES, tableNNa, tableNNb, rowNN, colNN, 175) '6
        AddIt(TABLES, tableNNa, tableNNb, rowNN, colNN, 210)
        AddIt(TABLES, tableNNa, tableNNb, rowNN, colNN, 240)
        AddIt(TABLES, tableNNa, tableNNb, rowNN, colNN, 270)
        AddIt(TABLES, tableNNa, tableNNb, rowNN, colNN, 300)
        AddIt(TABLES, tableNNa, tableNNb, rowNN, colNN, 350)
        AddIt(TABLES, tableNNa, tableNNb, rowNN, colNN, 390)
        AddIt(TABLES, tableNNa, tableNNb, rowNN, colNN, 440)
        AddIt(TABLES, tableNNa, tableNNb, rowNN, colNN, 480)
        AddIt(TABLES, tableNNa, tableNNb, rowNN, colNN, 575)

        'VDROP(A,B).Add ROW
        colNN = 0
        ' This run is the "3/1/1" run with 2 replaced by Math.Sqrt(3) in all 17 calls. The first
        ' two arguments of each call do not change with the multiplier.
        AddVdOther(TABLES, tableNNa, tableNNb, rowNN, colNN, 5.9, 0.098, Math.Sqrt(3)) '1
        AddVdOther(TABLES, tableNNa, tableNNb, rowNN, colNN, 3.94, 0.09, Math.Sqrt(3)) '2
        AddVdOther(TABLES, tableNNa, tableNNb, rowNN, colNN, 2.34, 0.084, Math.Sqrt(3)) '3
        AddVdOther(TABLES, tableNNa, tableNNb, rowNN, colNN, 1.47, 0.08, Math.Sqrt(3)) '4
        AddVdOther(TABLES, tableNNa, tableNNb, rowNN, colNN, 0.931, 0.08, Math.Sqrt(3)) '5
        AddVdOther(TABLES, tableNNa, tableNNb, rowNN, colNN, 0.671, 0.08, Math.Sqrt(3))
        AddVdOther(TABLES, tableNNa, tableNNb, rowNN, colNN, 0.495, 0.078, Math.Sqrt(3)) '6
        AddVdOther(TABLES, tableNNa, tableNNb, rowNN, colNN, 0.343, 0.077, Math.Sqrt(3))
        AddVdOther(TABLES, tableNNa, tableNNb, rowNN, colNN, 0.248, 0.074, Math.Sqrt(3))
        AddVdOther(TABLES, tableNNa, tableNNb, rowNN, colNN, 0.197, 0.072, Math.Sqrt(3))
        AddVdOther(TABLES, tableNNa, tableNNb, rowNN, colNN, 0.159, 0.072, Math.Sqrt(3))
        AddVdOther(TABLES, tableNNa, tableNNb, rowNN, colNN, 0.127, 0.072, Math.Sqrt(3))
        AddVdOther(TABLES, tableNNa, tableNNb, rowNN, colNN, 0.0976, 0.072, Math.Sqrt(3))
        AddVdOther(TABLES, tableNNa, tableNNb, rowNN, colNN, 0.0778, 0.071, Math.Sqrt(3))
        AddVdOther(TABLES, tableNNa, tableNNb, rowNN, colNN, 0.0618, 0.07, Math.Sqrt(3))
        AddVdOther(TABLES, tableNNa, tableNNb, rowNN, colNN, 0.0489, 0.07, Math.Sqrt(3))
        AddVdOther(TABLES, tableNNa, tableNNb, rowNN, colNN, 0.0391, 0.069, Math.Sqrt(3))


        '#3
        rowNN = "23/1/1"
        ' "23/1/1", "23/2/3", "24/1/1" and "24/2/3" all use the same ratings, 44 for 4 up to 680
        ' for 630. These four rows stay identical only if a change is made to all of them.
        TABLES(tableNNa).add(rowNN, New ArrayList)
        '3
        TABLES(tableNNa).item(rowNN).add(4)
        ' Four keys share one rating set here, so table A holds three distinct rating sets across
        ' its eight row keys.
        TABLES(tableNNa).item(rowNN).add(6)
        TABLES(tableNNa).item(rowNN).add(10)
        TABLES(tableNNa).item(rowNN).add(16)
        TABLES(tableNNa).item(rowNN).add(25)
        TABLES(tableNNa).item(rowNN).add(35)
        TABLES(tableNNa).item(rowNN).add(50)
        TABLES(tableNNa).item(rowNN).add(70)
        TABLES(tableNNa).item(rowNN).add(95)
        TABLES(tableNNa).item(rowNN).add(120)
        TABLES(tableNNa).item(rowNN).add(150)
        TABLES(tableNNa).item(rowNN).add(185)
        TABLES(tableNNa).item(rowNN).add(240)
        TABLES(tableNNa).item(rowNN).add(300)
        TABLES(tableNNa).item(rowNN).add(400)
        ' Size 500, at position 15, pairs with the rating 580 in the "23/..." and "24/..." runs
        ' and with 0.0489 and 0.07 in the pair runs.
        TABLES(tableNNa).item(rowNN).add(500)
        TABLES(tableNNa).item(rowNN).add(630)

        'VDROP(A,A).ADD ROW
        colNN = 0
        ' 44 for size 4 is the highest first rating of the three sets. Yet at 630 this set's 680
        ' lies between 575 and 875.
        AddIt(TABLES, tableNNa, tableNNb, rowNN, colNN, 44) '1
        AddIt(TABLES, tableNNa, tableNNb, rowNN, colNN, 55) '2
        AddIt(TABLES, tableNNa, tableNNb, rowNN, colNN, 74) '3
        AddIt(TABLES, tableNNa, tableNNb, rowNN, colNN, 94) '4
        AddIt(TABLES, tableNNa, tableNNb, rowNN, colNN, 120) '5
        AddIt(TABLES, tableNNa, tableNNb, rowNN, colNN, 145)
        AddIt(TABLES, tableNNa, tableNNb, rowNN, colNN, 170)
        AddIt(TABLES, tableNNa, tableNNb, rowNN, colNN, 210) '6
        ' Steps in this run grow from 11 (44 to 55) to 100 at the end (580 to 680), and no two
        ' adjacent ratings are equal.
        AddIt(TABLES, tableNNa, tableNNb, rowNN, colNN, 250)
        AddIt(TABLES, tableNNa, tableNNb, rowNN, colNN, 285)
        AddIt(TABLES, tableNNa, tableNNb, rowNN, colNN, 315)
        AddIt(TABLES, tableNNa, tableNNb, rowNN, colNN, 355)
        AddIt(TABLES, tableNNa, tableNNb, rowNN, colNN, 410)
        AddIt(TABLES, tableNNa, tableNNb, rowNN, colNN, 460)
        AddIt(TABLES, tableNNa, tableNNb, rowNN, colNN, 520)
        AddIt(TABLES, tableNNa, tableNNb, rowNN, colNN, 580)
        AddIt(TABLES, tableNNa, tableNNb, rowNN, colNN, 680)


        'VDROP(A,B).Add ROW
        colNN = 0
        AddVdOther(TABLES, tableNNa, tableNNb, rowNN, colNN, 5.9, 0.098, 2) '1
        AddVdOther(TABLES, tableNNa, tableNNb, rowNN, colNN, 3.94, 0.09, 2) '2
        AddVdOther(TABLES, tableNNa, tableNNb, rowNN, colNN, 2.34, 0.084, 2) '3
        AddVdOther(TABLES, tableNNa, tableNNb, rowNN, colNN, 1.47, 0.08, 2) '4
        AddVdOther(TABLES, tableNNa, tableNNb, rowNN, colNN, 0.931, 0.08, 2) '5
        AddVdOther(TABLES, tableNNa, tableNNb, rowNN, colNN, 0.671, 0.08, 2)
        AddVdOther(TABLES, tableNNa, tableNNb, rowNN, colNN, 0.495, 0.078, 2) '6
        AddVdOther(TABLES, tableNNa, tableNNb, rowNN, colNN, 0.343, 0.077, 2)
        AddVdOther(TABLES, tableNNa, tableNNb, rowNN, colNN, 0.248, 0.074, 2)
        AddVdOther(TABLES, tableNNa, tableNNb, rowNN, colNN, 0.197, 0.072, 2)
        AddVdOther(TABLES, tableNNa, tableNNb, rowNN, colNN, 0.159, 0.072, 2)
        AddVdOther(TABLES, tableNNa, tableNNb, rowNN, colNN, 0.127, 0.072, 2)
        AddVdOther(TABLES, tableNNa, tableNNb, rowNN, colNN, 0.0976, 0.072, 2)
        AddVdOther(TABLES, tableNNa, tableNNb, rowNN, colNN, 0.0778, 0.071, 2)
        AddVdOther(TABLES, tableNNa, tableNNb, rowNN, colNN, 0.0618, 0.07, 2)
        AddVdOther(TABLES, tableNNa, tableNNb, rowNN, colNN, 0.0489, 0.07, 2)
        AddVdOther(TABLES, tableNNa, tableNNb, rowNN, colNN, 0.0391, 0.069, 2)


        '#3
        rowNN = "23/2/3"
        ' Each of the eight keys appears in one Add only. Reusing a key for a new row makes this
        ' Add throw, which stops the function with the rows before it already stored.
        TABLES(tableNNa).add(rowNN, New ArrayList)
        '3
        TABLES(tableNNa).item(rowNN).add(4)
        TABLES(tableNNa).item(rowNN).add(6)
        TABLES(tableNNa).item(rowNN).add(10)
        TABLES(tableNNa).item(rowNN).add(16)
        TABLES(tableNNa).item(rowNN).add(25)
        TABLES(tableNNa).item(rowNN).add(35)
        TABLES(tableNNa).item(rowNN).add(50)
        TABLES(tableNNa).item(rowNN).add(70)
        TABLES(tableNNa).item(rowNN).add(95)
        TABLES(tableNNa).item(rowNN).add(120)
        TABLES(tableNNa).item(rowNN).add(150)
        TABLES(tableNNa).item(rowNN).add(185)
        TABLES(tableNNa).item(rowNN).add(240)
        TABLES(tableNNa).item(rowNN).add(300)
        TABLES(tableNNa).item(rowNN).add(400)
        TABLES(tableNNa).item(rowNN).add(500)
        TABLES(tableNNa).item(rowNN).add(630)

        'VDROP(A,A).ADD ROW
        colNN = 0
        AddIt(TABLES, tableNNa, tableNNb, rowNN, colNN, 44) '1
        AddIt(TABLES, tableNNa, tableNNb, rowNN, colNN, 55) '2
        AddIt(TABLES, tableNNa, tableNNb, rowNN, colNN, 74) '3
        AddIt(TABLES, tableNNa, tableNNb, rowNN, colNN, 94) '4
        AddIt(TABLES, tableNNa, tableNNb, rowNN, colNN, 120) '5
        AddIt(TABLES, tableNNa, tableNNb, rowNN, colNN, 145)
        AddIt(TABLES, tableNNa, tableNNb, rowNN, colNN, 170)
        AddIt(TABLES, tableNNa, tableNNb, rowNN, colNN, 210) '6
        AddIt(TABLES, tableNNa, tableNNb, rowNN, colNN, 250)
        AddIt(TABLES, tableNNa, tableNNb, rowNN, colNN, 285)
        AddIt(TABLES, tableNNa, tableNNb, rowNN, colNN, 315)
        AddIt(TABLES, tableNNa, tableNNb, rowNN, colNN, 355)
        AddIt(TABLES, tableNNa, tableNNb, rowNN, colNN, 410)
        AddIt(TABLES, tableNNa, tableNNb, rowNN, colNN, 460)
        AddIt(TABLES, tableNNa, tableNNb, rowNN, colNN, 520)
        AddIt(TABLES, tableNNa, tableNNb, rowNN, colNN, 580)
        AddIt(TABLES, tableNNa, tableNNb, rowNN, colNN, 680)


        'VDROP(A,B).Add ROW
        colNN = 0
        ' As in the other "/2/3" rows, Math.Sqrt(3) is the only difference from "23/1/1". Four
        ' rows in this function pass it.
        AddVdOther(TABLES, tableNNa, tableNNb, rowNN, colNN, 5.9, 0.098, Math.Sqrt(3)) '1
        AddVdOther(TABLES, tableNNa, tableNNb, rowNN, colNN, 3.94, 0.09, Math.Sqrt(3)) '2
        AddVdOther(TABLES, tableNNa, tableNNb, rowNN, colNN, 2.34, 0.084, Math.Sqrt(3)) '3
        AddVdOther(TABLES, tableNNa, tableNNb, rowNN, colNN, 1.47, 0.08, Math.Sqrt(3)) '4
        AddVdOther(TABLES, tableNNa, tableNNb, rowNN, colNN, 0.931, 0.08, Math.Sqrt(3)) '5
        AddVdOther(TABLES, tableNNa, tableNNb, rowNN, colNN, 0.671, 0.08, Math.Sqrt(3))
        AddVdOther(TABLES, tableNNa, tableNNb, rowNN, colNN, 0.495, 0.078, Math.Sqrt(3)) '6
        AddVdOther(TABLES, tableNNa, tableNNb, rowNN, colNN, 0.343, 0.077, Math.Sqrt(3))
        AddVdOther(TABLES, tableNNa, tableNNb, rowNN, colNN, 0.248, 0.074, Math.Sqrt(3))
        AddVdOther(TABLES, tableNNa, tableNNb, rowNN, colNN, 0.197, 0.072, Math.Sqrt(3))
        AddVdOther(TABLES, tableNNa, tableNNb, rowNN, colNN, 0.159, 0.072, Math.Sqrt(3))
        AddVdOther(TABLES, tableNNa, tableNNb, rowNN, colNN, 0.127, 0.072, Math.Sqrt(3))
        AddVdOther(TABLES, tableNNa, tableNNb, rowNN, colNN, 0.0976, 0.072, Math.Sqrt(3))
        AddVdOther(TABLES, tableNNa, tableNNb, rowNN, colNN, 0.0778, 0.071, Math.Sqrt(3))
        AddVdOther(TABLES, tableNNa, tableNNb, rowNN, colNN, 0.0618, 0.07, Math.Sqrt(3))
        AddVdOther(TABLES, tableNNa, tableNNb, rowNN, colNN, 0.0489, 0.07, Math.Sqrt(3))
        AddVdOther(TABLES, tableNNa, tableNNb, rowNN, colNN, 0.0391, 0.069, Math.Sqrt(3))

        '#3
        rowNN = "24/1/1"
        ' The "24/..." ratings are the same as the "23/..." ones, not a separate set; 4 still
        ' carries 44 and 630 carries 680.
        TABLES(tableNNa).add(rowNN, New ArrayList)
        '3
        TABLES(tableNNa).item(rowNN).add(4)
        ' Keys are plain strings, so "24/1/1" and "23/1/1" are unrelated for a Hashtable lookup
        ' even though their lists hold equal values. The data is stored twice, not shared.
        TABLES(tableNNa).item(rowNN).add(6)
        TABLES(tableNNa).item(rowNN).add(10)
        TABLES(tableNNa).item(rowNN).add(16)
        TABLES(tableNNa).item(rowNN).add(25)
        TABLES(tableNNa).item(rowNN).add(35)
        TABLES(tableNNa).item(rowNN).add(50)
        TABLES(tableNNa).item(rowNN).add(70)
        TABLES(tableNNa).item(rowNN).add(95)
        TABLES(tableNNa).item(rowNN).add(120)
        TABLES(tableNNa).item(rowNN).add(150)
        TABLES(tableNNa).item(rowNN).add(185)
        TABLES(tableNNa).item(rowNN).add(240)
        TABLES(tableNNa).item(rowNN).add(300)
        TABLES(tableNNa).item(rowNN).add(400)
        TABLES(tableNNa).item(rowNN).add(500)
        TABLES(tableNNa).item(rowNN).add(630)

        'VDROP(A,A).ADD ROW
        colNN = 0
        AddIt(TABLES, tableNNa, tableNNb, rowNN, colNN, 44) '1
        AddIt(TABLES, tableNNa, tableNNb, rowNN, colNN, 55) '2
        AddIt(TABLES, tableNNa, tableNNb, rowNN, colNN, 74) '3
        AddIt(TABLES, tableNNa, tableNNb, rowNN, colNN, 94) '4
        AddIt(TABLES, tableNNa, tableNNb, rowNN, colNN, 120) '5
        AddIt(TABLES, tableNNa, tableNNb, rowNN, colNN, 145)
        AddIt(TABLES, tableNNa, tableNNb, rowNN, colNN, 170)
        AddIt(TABLES, tableNNa, tableNNb, rowNN, colNN, 210) '6
        AddIt(TABLES, tableNNa, tableNNb, rowNN, colNN, 250)
        AddIt(TABLES, tableNNa, tableNNb, rowNN, colNN, 285)
        AddIt(TABLES, tableNNa, tableNNb, rowNN, colNN, 315)
        AddIt(TABLES, tableNNa, tableNNb, rowNN, colNN, 355)
        AddIt(TABLES, tableNNa, tableNNb, rowNN, colNN, 410)
        AddIt(TABLES, tableNNa, tableNNb, rowNN, colNN, 460)
        AddIt(TABLES, tableNNa, tableNNb, rowNN, colNN, 520)
        AddIt(TABLES, tableNNa, tableNNb, rowNN, colNN, 580)
        AddIt(TABLES, tableNNa, tableNNb, rowNN, colNN, 680)


        'VDROP(A,B).Add ROW
        colNN = 0
        AddVdOther(TABLES, tableNNa, tableNNb, rowNN, colNN, 5.9, 0.098, 2) '1
        AddVdOther(TABLES, tableNNa, tableNNb, rowNN, colNN, 3.94, 0.09, 2) '2
        AddVdOther(TABLES, tableNNa, tableNNb, rowNN, colNN, 2.34, 0.084, 2) '3
        AddVdOther(TABLES, tableNNa, tableNNb, rowNN, colNN, 1.47, 0.08, 2) '4
        AddVdOther(TABLES, tableNNa, tableNNb, rowNN, colNN, 0.931, 0.08, 2) '5
        AddVdOther(TABLES, tableNNa, tableNNb, rowNN, colNN, 0.671, 0.08, 2)
        AddVdOther(TABLES, tableNNa, tableNNb, rowNN, colNN, 0.495, 0.078, 2) '6
        AddVdOther(TABLES, tableNNa, tableNNb, rowNN, colNN, 0.343, 0.077, 2)
        AddVdOther(TABLES, tableNNa, tableNNb, rowNN, colNN, 0.248, 0.074, 2)
        AddVdOther(TABLES, tableNNa, tableNNb, rowNN, colNN, 0.197, 0.072, 2)
        AddVdOther(TABLES, tableNNa, tableNNb, rowNN, colNN, 0.159, 0.072, 2)
        AddVdOther(TABLES, tableNNa, tableNNb, rowNN, colNN, 0.127, 0.072, 2)
        AddVdOther(TABLES, tableNNa, tableNNb, rowNN, colNN, 0.0976, 0.072, 2)
        AddVdOther(TABLES, tableNNa, tableNNb, rowNN, colNN, 0.0778, 0.071, 2)
        AddVdOther(TABLES, tableNNa, tableNNb, rowNN, colNN, 0.0618, 0.07, 2)
        AddVdOther(TABLES, tableNNa, tableNNb, rowNN, colNN, 0.0489, 0.07, 2)
        AddVdOther(TABLES, tableNNa, tableNNb, rowNN, colNN, 0.0391, 0.069, 2)


        '#3
        rowNN = "24/2/3"
        ' This is the last row key. The next entry added to table A is "reducedneutral", which
        ' holds a Dictionary rather than an ArrayList, so code that walks all entries of table A
        ' meets two value types.
        TABLES(tableNNa).add(rowNN, New ArrayList)
        '3
        TABLES(tableNNa).item(rowNN).add(4)
        TABLES(tableNNa).item(rowNN).add(6)
        TABLES(tableNNa).item(rowNN).add(10)
        TABLES(tableNNa).item(rowNN).add(16)
        TABLES(tableNNa).item(rowNN).add(25)
        TABLES(tableNNa).item(rowNN).add(35)
        TABLES(tableNNa).item(rowNN).add(50)
        TABLES(tableNNa).item(rowNN).add(70)
        TABLES(tableNNa).item(rowNN).add(95)
        TABLES(tableNNa).item(rowNN).add(120)
        TABLES(tableNNa).item(rowNN).add(150)
        TABLES(tableNNa).item(rowNN).add(185)
        TABLES(tableNNa).item(rowNN).add(240)
        TABLES(tableNNa).item(rowNN).add(300)
        TABLES(tableNNa).item(rowNN).add(400)
        TABLES(tableNNa).item(rowNN).add(500)
        TABLES(tableNNa).item(rowNN).add(630)

        'VDROP(A,A).ADD ROW
        colNN = 0
        ' This is the last rating run in the function, again 44 for size 4 up to 680 for 630.
        AddIt(TABLES, tableNNa, tableNNb, rowNN, colNN, 44) '1
        AddIt(TABLES, tableNNa, tableNNb, rowNN, colNN, 55) '2
        AddIt(TABLES, tableNNa, tableNNb, rowNN, colNN, 74) '3
        AddIt(TABLES, tableNNa, tableNNb, rowNN, colNN, 94) '4
        AddIt(TABLES, tableNNa, tableNNb, rowNN, colNN, 120) '5
        AddIt(TABLES, tableNNa, tableNNb, rowNN, colNN, 145)
        AddIt(TABLES, tableNNa, tableNNb, rowNN, colNN, 170)
        AddIt(TABLES, tableNNa, tableNNb, rowNN, colNN, 210) '6
        AddIt(TABLES, tableNNa, tableNNb, rowNN, colNN, 250)
        AddIt(TABLES, tableNNa, tableNNb, rowNN, colNN, 285)
        AddIt(TABLES, tableNNa, tableNNb, rowNN, colNN, 315)
        AddIt(TABLES, tableNNa, tableNNb, rowNN, colNN, 355)
        AddIt(TABLES, tableNNa, tableNNb, rowNN, colNN, 410)
        AddIt(TABLES, tableNNa, tableNNb, rowNN, colNN, 460)
        AddIt(TABLES, tableNNa, tableNNb, rowNN, colNN, 520)
        AddIt(TABLES, tableNNa, tableNNb, rowNN, colNN, 580)
        AddIt(TABLES, tableNNa, tableNNb, rowNN, colNN, 680)


        'VDROP(A,B).Add ROW
        colNN = 0
        ' This is the last pair run. After its 17th call every row key has its sizes, ratings and
        ' pairs, and only the neutral map remains to be added.
        AddVdOther(TABLES, tableNNa, tableNNb, rowNN, colNN, 5.9, 0.098, Math.Sqrt(3)) '1
        AddVdOther(TABLES, tableNNa, tableNNb, rowNN, colNN, 3.94, 0.09, Math.Sqrt(3)) '2
        AddVdOther(TABLES, tableNNa, tableNNb, rowNN, colNN, 2.34, 0.084, Math.Sqrt(3)) '3
        AddVdOther(TABLES, tableNNa, tableNNb, rowNN, colNN, 1.47, 0.08, Math.Sqrt(3)) '4
        AddVdOther(TABLES, tableNNa, tableNNb, rowNN, colNN, 0.931, 0.08, Math.Sqrt(3)) '5
        AddVdOther(TABLES, tableNNa, tableNNb, rowNN, colNN, 0.671, 0.08, Math.Sqrt(3))
        AddVdOther(TABLES, tableNNa, tableNNb, rowNN, colNN, 0.495, 0.078, Math.Sqrt(3)) '6
        AddVdOther(TABLES, tableNNa, tableNNb, rowNN, colNN, 0.343, 0.077, Math.Sqrt(3))
        AddVdOther(TABLES, tableNNa, tableNNb, rowNN, colNN, 0.248, 0.074, Math.Sqrt(3))
        AddVdOther(TABLES, tableNNa, tableNNb, rowNN, colNN, 0.197, 0.072, Math.Sqrt(3))
        AddVdOther(TABLES, tableNNa, tableNNb, rowNN, colNN, 0.159, 0.072, Math.Sqrt(3))
        AddVdOther(TABLES, tableNNa, tableNNb, rowNN, colNN, 0.127, 0.072, Math.Sqrt(3))
        AddVdOther(TABLES, tableNNa, tableNNb, rowNN, colNN, 0.0976, 0.072, Math.Sqrt(3))
        AddVdOther(TABLES, tableNNa, tableNNb, rowNN, colNN, 0.0778, 0.071, Math.Sqrt(3))
        AddVdOther(TABLES, tableNNa, tableNNb, rowNN, colNN, 0.0618, 0.07, Math.Sqrt(3))
        AddVdOther(TABLES, tableNNa, tableNNb, rowNN, colNN, 0.0489, 0.07, Math.Sqrt(3))
        ' 0.0391 and 0.069, for size 630, are the smallest values in their columns among all the
        ' pairs.
        AddVdOther(TABLES, tableNNa, tableNNb, rowNN, colNN, 0.0391, 0.069, Math.Sqrt(3))

        'neutral(a)
        TABLES(tableNNa).Add("reducedneutral", _
        New Collections.Generic.Dictionary(Of Double, Double) From {{4, 0}, {6, 0}, {10, 0}, {16, 0}, {25, 16}, {35, 16}, {50, 25}, {70, 35}, {95, 50}, {120, 70}, {150, 70}, {185, 95}, {240, 120}, {300, 150}, {400, 185}, {500, 240}, {630, 300}})

        ' Just before this, table A gets a "reducedneutral" dictionary that maps each phase size
        ' to a neutral size. For example, 95 maps to 50, both 25 and 35 map to 16, and 4 through
        ' 16 map to 0. Its keys are the same 17 sizes as the rows, so a size added to the rows
        ' without a key there has no neutral entry. The From initializer calls Add, so a repeated
        ' key throws. The key sits among the row keys of table A, so no row may be named
        ' "reducedneutral". The result is always 0; the filled tables are the real output.
        Return 0
    End Function

End Module
