' Fills a caller-supplied Hashtable with two inner tables, stored under the keys "PILC/SWA/PVC_A"
' and "PILC/SWA/PVC_B", for one family of cable entries. There are six string keys. For each one
' the routine stores a fifteen-entry size list directly in the A table. It then makes fifteen
' AddIt calls and fifteen AddVdOther calls, and each call receives both table names, the current
' key td and the counter eta. td and eta are the state shared across these calls, so td must be
' set and eta reset before each run of calls. The routine can run only once per TABLES object,
' because Hashtable.Add rejects a key that is already present.
Partial Module load_cables_other
    ''' <summary>
    ''' TABLES is changed in place. TABLES(tableA) yields an Object, so .add and .item are resolved
    ''' by late binding at run time, which needs Option Strict Off. A misspelled member or a wrong
    ''' type therefore fails only when that line executes, not at compile time.
    ''' </summary>
    Friend Function load_tablesPILC_M(TABLES As Hashtable)
        ' The same two names are passed to every helper call, so both inner tables are always
        ' addressed together. Any lookup elsewhere must use exactly these strings, because a
        ' default Hashtable compares string keys case-sensitively.
        Dim tableA = "PILC/SWA/PVC_A"
        Dim tableB = "PILC/SWA/PVC_B"
        ' td holds the current key. It is set before the size list and the helper runs for that
        ' key, and each later call reads the value current at that moment.
        Dim td As String
        ' Hashtable.Add throws ArgumentException if a name is already present, so calling this
        ' routine twice on the same TABLES fails at one of these two lines.
        TABLES.Add(tableA, New Hashtable)
        TABLES.Add(tableB, New Hashtable)
        ' eta is handed to every AddIt and AddVdOther call. It is set to 0 before each run of
        ' fifteen calls, so every run begins from the same starting value whatever the previous
        ' run left in it.
        Dim eta As Integer
        ' Keys are three slash-separated numbers. The six keys come in pairs that share a first
        ' number (11, 22, 21), with one key ending 1/1 and the other ending 2/3.
        td = "11/1/1"
        ' The size list goes only into the A table; this routine never writes to the B table
        ' directly. A repeated td would make this Add throw, so each of the six keys must be
        ' unique.
        TABLES(tableA).add(td, New ArrayList)
        ' There are fifteen ascending sizes, 4 through 400. All six keys get the same list,
        ' written out separately each time, so editing one copy leaves the other five unchanged.
        TABLES(tableA).item(td).add(4)
        TABLES(tableA).item(td).add(6)
        TABLES(tableA).item(td).add(10)
        TABLES(tableA).item(td).add(16)
        TABLES(tableA).item(td).add(25)
        TABLES(tableA).item(td).add(35)
        TABLES(tableA).item(td).add(50)
        TABLES(tableA).item(td).add(70)
        TABLES(tableA).item(td).add(95)
        TABLES(tableA).item(td).add(120)
        TABLES(tableA).item(td).add(150)
        TABLES(tableA).item(td).add(185)
        TABLES(tableA).item(td).add(240)
        TABLES(tableA).item(td).add(300)
        TABLES(tableA).item(td).add(400)
        ' Reset so that the AddIt run for this key starts from zero.
        eta = 0
        ' Fifteen AddIt calls follow, one value each, matching the size list above in count.
        ' Within a run the values rise steadily, here from 47 to 780. Adding or removing a call
        ' here without doing the same to the size list leaves the two sequences at different
        ' lengths.
        AddIt(TABLES, tableA, tableB, td, eta, 47)
        AddIt(TABLES, tableA, tableB, td, eta, 59)
        AddIt(TABLES, tableA, tableB, td, eta, 80)
        AddIt(TABLES, tableA, tableB, td, eta, 105)
        AddIt(TABLES, tableA, tableB, td, eta, 145)
        AddIt(TABLES, tableA, tableB, td, eta, 175)
        AddIt(TABLES, tableA, tableB, td, eta, 210)
        AddIt(TABLES, tableA, tableB, td, eta, 265)
        AddIt(TABLES, tableA, tableB, td, eta, 325)
        AddIt(TABLES, tableA, tableB, td, eta, 380)
        AddIt(TABLES, tableA, tableB, td, eta, 430)
        AddIt(TABLES, tableA, tableB, td, eta, 495)
        AddIt(TABLES, tableA, tableB, td, eta, 590)
        AddIt(TABLES, tableA, tableB, td, eta, 670)
        AddIt(TABLES, tableA, tableB, td, eta, 780)
        ' Reset again because the AddVdOther run shares the counter that the AddIt run just
        ' advanced through.
        eta = 0
        ' Each AddVdOther call passes three numbers. The first falls from 11 to 0.115. The third
        ' is 1 for every key ending 1/1 and 0.866 for every key ending 2/3. These fifteen triples
        ' are identical for all three 1/1 keys, and the 2/3 keys differ from them only in that
        ' third number.
        AddVdOther(TABLES, tableA, tableB, td, eta, 11, 0.0, 1)
        AddVdOther(TABLES, tableA, tableB, td, eta, 7.3, 0.0, 1)
        AddVdOther(TABLES, tableA, tableB, td, eta, 4.4, 0.0, 1)
        AddVdOther(TABLES, tableA, tableB, td, eta, 2.8, 0.0, 1)
        ' From this fifth row on, the second number is non-zero, falling from 0.17 to 0.145; the
        ' first four rows pass 0.0.
        AddVdOther(TABLES, tableA, tableB, td, eta, 1.75, 0.17, 1)
        AddVdOther(TABLES, tableA, tableB, td, eta, 1.25, 0.165, 1)
        AddVdOther(TABLES, tableA, tableB, td, eta, 0.93, 0.165, 1)
        AddVdOther(TABLES, tableA, tableB, td, eta, 0.63, 0.16, 1)
        AddVdOther(TABLES, tableA, tableB, td, eta, 0.47, 0.155, 1)
        AddVdOther(TABLES, tableA, tableB, td, eta, 0.38, 0.155, 1)
        AddVdOther(TABLES, tableA, tableB, td, eta, 0.3, 0.155, 1)
        AddVdOther(TABLES, tableA, tableB, td, eta, 0.25, 0.15, 1)
        AddVdOther(TABLES, tableA, tableB, td, eta, 0.19, 0.15, 1)
        AddVdOther(TABLES, tableA, tableB, td, eta, 0.155, 0.145, 1)
        AddVdOther(TABLES, tableA, tableB, td, eta, 0.115, 0.145, 1)
        ' This key pairs with 11/1/1 and has the same sizes. Its AddIt values are lower at every
        ' row, for example 40 against 47 for the first size and 680 against 780 for the last.
        td = "11/2/3"
        TABLES(tableA).add(td, New ArrayList)
        TABLES(tableA).item(td).add(4)
        TABLES(tableA).item(td).add(6)
        TABLES(tableA).item(td).add(10)
        TABLES(tableA).item(td).add(16)
        TABLES(tableA).item(td).add(25)
        TABLES(tableA).item(td).add(35)
        TABLES(tableA).item(td).add(50)
        TABLES(tableA).item(td).add(70)
        TABLES(tableA).item(td).add(95)
        TABLES(tableA).item(td).add(120)
        TABLES(tableA).item(td).add(150)
        TABLES(tableA).item(td).add(185)
        TABLES(tableA).item(td).add(240)
        TABLES(tableA).item(td).add(300)
        TABLES(tableA).item(td).add(400)
        eta = 0
        AddIt(TABLES, tableA, tableB, td, eta, 40)
        AddIt(TABLES, tableA, tableB, td, eta, 51)
        AddIt(TABLES, tableA, tableB, td, eta, 69)
        AddIt(TABLES, tableA, tableB, td, eta, 91)
        AddIt(TABLES, tableA, tableB, td, eta, 120)
        AddIt(TABLES, tableA, tableB, td, eta, 150)
        AddIt(TABLES, tableA, tableB, td, eta, 180)
        AddIt(TABLES, tableA, tableB, td, eta, 230)
        AddIt(TABLES, tableA, tableB, td, eta, 280)
        AddIt(TABLES, tableA, tableB, td, eta, 325)
        AddIt(TABLES, tableA, tableB, td, eta, 375)
        AddIt(TABLES, tableA, tableB, td, eta, 430)
        AddIt(TABLES, tableA, tableB, td, eta, 510)
        AddIt(TABLES, tableA, tableB, td, eta, 590)
        AddIt(TABLES, tableA, tableB, td, eta, 680)
        eta = 0
        ' These are the same fifteen rows as for 11/1/1, with 0.866 in place of 1 as the last
        ' argument.
        AddVdOther(TABLES, tableA, tableB, td, eta, 11, 0.0, 0.866)
        AddVdOther(TABLES, tableA, tableB, td, eta, 7.3, 0.0, 0.866)
        AddVdOther(TABLES, tableA, tableB, td, eta, 4.4, 0.0, 0.866)
        AddVdOther(TABLES, tableA, tableB, td, eta, 2.8, 0.0, 0.866)
        AddVdOther(TABLES, tableA, tableB, td, eta, 1.75, 0.17, 0.866)
        AddVdOther(TABLES, tableA, tableB, td, eta, 1.25, 0.165, 0.866)
        AddVdOther(TABLES, tableA, tableB, td, eta, 0.93, 0.165, 0.866)
        AddVdOther(TABLES, tableA, tableB, td, eta, 0.63, 0.16, 0.866)
        AddVdOther(TABLES, tableA, tableB, td, eta, 0.47, 0.155, 0.866)
        AddVdOther(TABLES, tableA, tableB, td, eta, 0.38, 0.155, 0.866)
        AddVdOther(TABLES, tableA, tableB, td, eta, 0.3, 0.155, 0.866)
        AddVdOther(TABLES, tableA, tableB, td, eta, 0.25, 0.15, 0.866)
        AddVdOther(TABLES, tableA, tableB, td, eta, 0.19, 0.15, 0.866)
        AddVdOther(TABLES, tableA, tableB, td, eta, 0.155, 0.145, 0.866)
        AddVdOther(TABLES, tableA, tableB, td, eta, 0.115, 0.145, 0.866)
        eta = 0


        ' This key repeats the 11/1/1 sizes and AddVdOther rows exactly; only the AddIt values
        ' differ. They match for the first two rows (47, 59), then fall below from the third row
        ' on (79 against 80, and 620 against 780 at the end).
        td = "22/1/1"
        TABLES(tableA).add(td, New ArrayList)
        TABLES(tableA).item(td).add(4)
        TABLES(tableA).item(td).add(6)
        TABLES(tableA).item(td).add(10)
        TABLES(tableA).item(td).add(16)
        TABLES(tableA).item(td).add(25)
        TABLES(tableA).item(td).add(35)
        TABLES(tableA).item(td).add(50)
        TABLES(tableA).item(td).add(70)
        TABLES(tableA).item(td).add(95)
        TABLES(tableA).item(td).add(120)
        TABLES(tableA).item(td).add(150)
        TABLES(tableA).item(td).add(185)
        TABLES(tableA).item(td).add(240)
        TABLES(tableA).item(td).add(300)
        TABLES(tableA).item(td).add(400)
        eta = 0
        AddIt(TABLES, tableA, tableB, td, eta, 47)
        AddIt(TABLES, tableA, tableB, td, eta, 59)
        AddIt(TABLES, tableA, tableB, td, eta, 79)
        AddIt(TABLES, tableA, tableB, td, eta, 100)
        AddIt(TABLES, tableA, tableB, td, eta, 135)
        AddIt(TABLES, tableA, tableB, td, eta, 160)
        AddIt(TABLES, tableA, tableB, td, eta, 195)
        AddIt(TABLES, tableA, tableB, td, eta, 240)
        AddIt(TABLES, tableA, tableB, td, eta, 290)
        AddIt(TABLES, tableA, tableB, td, eta, 330)
        AddIt(TABLES, tableA, tableB, td, eta, 370)
        AddIt(TABLES, tableA, tableB, td, eta, 420)
        AddIt(TABLES, tableA, tableB, td, eta, 485)
        AddIt(TABLES, tableA, tableB, td, eta, 550)
        AddIt(TABLES, tableA, tableB, td, eta, 620)
        eta = 0
        ' These AddVdOther rows are identical to those of 11/1/1 and use 1 as the last argument.
        AddVdOther(TABLES, tableA, tableB, td, eta, 11, 0.0, 1)
        AddVdOther(TABLES, tableA, tableB, td, eta, 7.3, 0.0, 1)
        AddVdOther(TABLES, tableA, tableB, td, eta, 4.4, 0.0, 1)
        AddVdOther(TABLES, tableA, tableB, td, eta, 2.8, 0.0, 1)
        AddVdOther(TABLES, tableA, tableB, td, eta, 1.75, 0.17, 1)
        AddVdOther(TABLES, tableA, tableB, td, eta, 1.25, 0.165, 1)
        AddVdOther(TABLES, tableA, tableB, td, eta, 0.93, 0.165, 1)
        AddVdOther(TABLES, tableA, tableB, td, eta, 0.63, 0.16, 1)
        AddVdOther(TABLES, tableA, tableB, td, eta, 0.47, 0.155, 1)
        AddVdOther(TABLES, tableA, tableB, td, eta, 0.38, 0.155, 1)
        AddVdOther(TABLES, tableA, tableB, td, eta, 0.3, 0.155, 1)
        AddVdOther(TABLES, tableA, tableB, td, eta, 0.25, 0.15, 1)
        AddVdOther(TABLES, tableA, tableB, td, eta, 0.19, 0.15, 1)
        AddVdOther(TABLES, tableA, tableB, td, eta, 0.155, 0.145, 1)
        AddVdOther(TABLES, tableA, tableB, td, eta, 0.115, 0.145, 1)

        ' This key relates to 22/1/1 as 11/2/3 does to 11/1/1. Its AddIt values run from 40 to 530
        ' and are below those of 22/1/1 at every row, for example 135 against 160 in the sixth
        ' row.
        td = "22/2/3"
        TABLES(tableA).add(td, New ArrayList)
        TABLES(tableA).item(td).add(4)
        TABLES(tableA).item(td).add(6)
        TABLES(tableA).item(td).add(10)
        TABLES(tableA).item(td).add(16)
        TABLES(tableA).item(td).add(25)
        TABLES(tableA).item(td).add(35)
        TABLES(tableA).item(td).add(50)
        TABLES(tableA).item(td).add(70)
        TABLES(tableA).item(td).add(95)
        TABLES(tableA).item(td).add(120)
        TABLES(tableA).item(td).add(150)
        TABLES(tableA).item(td).add(185)
        TABLES(tableA).item(td).add(240)
        TABLES(tableA).item(td).add(300)
        TABLES(tableA).item(td).add(400)
        eta = 0
        AddIt(TABLES, tableA, tableB, td, eta, 40)
        AddIt(TABLES, tableA, tableB, td, eta, 50)
        AddIt(TABLES, tableA, tableB, td, eta, 66)
        AddIt(TABLES, tableA, tableB, td, eta, 86)
        AddIt(TABLES, tableA, tableB, td, eta, 115)
        AddIt(TABLES, tableA, tableB, td, eta, 135)
        AddIt(TABLES, tableA, tableB, td, eta, 160)
        AddIt(TABLES, tableA, tableB, td, eta, 200)
        AddIt(TABLES, tableA, tableB, td, eta, 240)
        AddIt(TABLES, tableA, tableB, td, eta, 275)
        AddIt(TABLES, tableA, tableB, td, eta, 315)
        AddIt(TABLES, tableA, tableB, td, eta, 355)
        AddIt(TABLES, tableA, tableB, td, eta, 410)
        AddIt(TABLES, tableA, tableB, td, eta, 460)
        AddIt(TABLES, tableA, tableB, td, eta, 530)
        eta = 0
        ' These rows carry 0.866 as the last argument, as for the other keys ending 2/3.
        AddVdOther(TABLES, tableA, tableB, td, eta, 11, 0.0, 0.866)
        AddVdOther(TABLES, tableA, tableB, td, eta, 7.3, 0.0, 0.866)
        AddVdOther(TABLES, tableA, tableB, td, eta, 4.4, 0.0, 0.866)
        AddVdOther(TABLES, tableA, tableB, td, eta, 2.8, 0.0, 0.866)
        AddVdOther(TABLES, tableA, tableB, td, eta, 1.75, 0.17, 0.866)
        AddVdOther(TABLES, tableA, tableB, td, eta, 1.25, 0.165, 0.866)
        AddVdOther(TABLES, tableA, tableB, td, eta, 0.93, 0.165, 0.866)
        AddVdOther(TABLES, tableA, tableB, td, eta, 0.63, 0.16, 0.866)
        AddVdOther(TABLES, tableA, tableB, td, eta, 0.47, 0.155, 0.866)
        AddVdOther(TABLES, tableA, tableB, td, eta, 0.38, 0.155, 0.866)
        AddVdOther(TABLES, tableA, tableB, td, eta, 0.3, 0.155, 0.866)
        AddVdOther(TABLES, tableA, tableB, td, eta, 0.25, 0.15, 0.866)
        AddVdOther(TABLES, tableA, tableB, td, eta, 0.19, 0.15, 0.866)
        AddVdOther(TABLES, tableA, tableB, td, eta, 0.155, 0.145, 0.866)
        AddVdOther(TABLES, tableA, tableB, td, eta, 0.115, 0.145, 0.866)



        eta = 0
        ' The AddIt values for this key start above those of 11/1/1 (55 against 47) and stay above
        ' through the twelfth row (500 against 495). From the thirteenth row on they fall below
        ' (580 against 590), so no single key has the highest value at every row.
        td = "21/1/1"
        TABLES(tableA).add(td, New ArrayList)
        TABLES(tableA).item(td).add(4)
        TABLES(tableA).item(td).add(6)
        TABLES(tableA).item(td).add(10)
        TABLES(tableA).item(td).add(16)
        TABLES(tableA).item(td).add(25)
        TABLES(tableA).item(td).add(35)
        TABLES(tableA).item(td).add(50)
        TABLES(tableA).item(td).add(70)
        TABLES(tableA).item(td).add(95)
        TABLES(tableA).item(td).add(120)
        TABLES(tableA).item(td).add(150)
        TABLES(tableA).item(td).add(185)
        TABLES(tableA).item(td).add(240)
        TABLES(tableA).item(td).add(300)
        TABLES(tableA).item(td).add(400)
        eta = 0
        ' Fifteen values, 55 up to 740, entered in the same order as the sizes.
        AddIt(TABLES, tableA, tableB, td, eta, 55)
        AddIt(TABLES, tableA, tableB, td, eta, 69)
        AddIt(TABLES, tableA, tableB, td, eta, 92)
        AddIt(TABLES, tableA, tableB, td, eta, 120)
        AddIt(TABLES, tableA, tableB, td, eta, 160)
        AddIt(TABLES, tableA, tableB, td, eta, 195)
        AddIt(TABLES, tableA, tableB, td, eta, 230)
        AddIt(TABLES, tableA, tableB, td, eta, 285)
        AddIt(TABLES, tableA, tableB, td, eta, 345)
        AddIt(TABLES, tableA, tableB, td, eta, 395)
        AddIt(TABLES, tableA, tableB, td, eta, 445)
        AddIt(TABLES, tableA, tableB, td, eta, 500)
        AddIt(TABLES, tableA, tableB, td, eta, 580)
        AddIt(TABLES, tableA, tableB, td, eta, 650)
        AddIt(TABLES, tableA, tableB, td, eta, 740)
        eta = 0
        ' These AddVdOther rows are identical to those of the other two 1/1 keys.
        AddVdOther(TABLES, tableA, tableB, td, eta, 11, 0.0, 1)
        AddVdOther(TABLES, tableA, tableB, td, eta, 7.3, 0.0, 1)
        AddVdOther(TABLES, tableA, tableB, td, eta, 4.4, 0.0, 1)
        AddVdOther(TABLES, tableA, tableB, td, eta, 2.8, 0.0, 1)
        AddVdOther(TABLES, tableA, tableB, td, eta, 1.75, 0.17, 1)
        AddVdOther(TABLES, tableA, tableB, td, eta, 1.25, 0.165, 1)
        AddVdOther(TABLES, tableA, tableB, td, eta, 0.93, 0.165, 1)
        AddVdOther(TABLES, tableA, tableB, td, eta, 0.63, 0.16, 1)
        AddVdOther(TABLES, tableA, tableB, td, eta, 0.47, 0.155, 1)
        AddVdOther(TABLES, tableA, tableB, td, eta, 0.38, 0.155, 1)
        AddVdOther(TABLES, tableA, tableB, td, eta, 0.3, 0.155, 1)
        AddVdOther(TABLES, tableA, tableB, td, eta, 0.25, 0.15, 1)
        AddVdOther(TABLES, tableA, tableB, td, eta, 0.19, 0.15, 1)
        AddVdOther(TABLES, tableA, tableB, td, eta, 0.155, 0.145, 1)
        AddVdOther(TABLES, tableA, tableB, td, eta, 0.115, 0.145, 1)

        ' This key follows the same pairing pattern. Its AddIt values run from 47 to 620 and are
        ' lower than those of 21/1/1 at every row, for example 490 against 580 in the thirteenth
        ' row.
        td = "21/2/3"
        TABLES(tableA).add(td, New ArrayList)
        TABLES(tableA).item(td).add(4)
        TABLES(tableA).item(td).add(6)
        TABLES(tableA).item(td).add(10)
        TABLES(tableA).item(td).add(16)
        TABLES(tableA).item(td).add(25)
        TABLES(tableA).item(td).add(35)
        TABLES(tableA).item(td).add(50)
        TABLES(tableA).item(td).add(70)
        TABLES(tableA).item(td).add(95)
        TABLES(tableA).item(td).add(120)
        TABLES(tableA).item(td).add(150)
        TABLES(tableA).item(td).add(185)
        TABLES(tableA).item(td).add(240)
        TABLES(tableA).item(td).add(300)
        TABLES(tableA).item(td).add(400)
        eta = 0
        AddIt(TABLES, tableA, tableB, td, eta, 47)
        AddIt(TABLES, tableA, tableB, td, eta, 59)
        AddIt(TABLES, tableA, tableB, td, eta, 78)
        AddIt(TABLES, tableA, tableB, td, eta, 105)
        AddIt(TABLES, tableA, tableB, td, eta, 135)
        AddIt(TABLES, tableA, tableB, td, eta, 165)
        AddIt(TABLES, tableA, tableB, td, eta, 195)
        AddIt(TABLES, tableA, tableB, td, eta, 240)
        AddIt(TABLES, tableA, tableB, td, eta, 290)
        AddIt(TABLES, tableA, tableB, td, eta, 335)
        AddIt(TABLES, tableA, tableB, td, eta, 375)
        AddIt(TABLES, tableA, tableB, td, eta, 425)
        AddIt(TABLES, tableA, tableB, td, eta, 490)
        AddIt(TABLES, tableA, tableB, td, eta, 550)
        AddIt(TABLES, tableA, tableB, td, eta, 620)
        eta = 0
        ' This last AddVdOther run again uses 0.866 as the final argument, matching 11/2/3 and
        ' 22/2/3 row for row.
        AddVdOther(TABLES, tableA, tableB, td, eta, 11, 0.0, 0.866)
        AddVdOther(TABLES, tableA, tableB, td, eta, 7.3, 0.0, 0.866)
        AddVdOther(TABLES, tableA, tableB, td, eta, 4.4, 0.0, 0.866)
        AddVdOther(TABLES, tableA, tableB, td, eta, 2.8, 0.0, 0.866)
        AddVdOther(TABLES, tableA, tableB, td, eta, 1.75, 0.17, 0.866)
        AddVdOther(TABLES, tableA, tableB, td, eta, 1.25, 0.165, 0.866)
        AddVdOther(TABLES, tableA, tableB, td, eta, 0.93, 0.165, 0.866)
        AddVdOther(TABLES, tableA, tableB, td, eta, 0.63, 0.16, 0.866)
        AddVdOther(TABLES, tableA, tableB, td, eta, 0.47, 0.155, 0.866)
        AddVdOther(TABLES, tableA, tableB, td, eta, 0.38, 0.155, 0.866)
        AddVdOther(TABLES, tableA, tableB, td, eta, 0.3, 0.155, 0.866)
        AddVdOther(TABLES, tableA, tableB, td, eta, 0.25, 0.15, 0.866)
        AddVdOther(TABLES, tableA, tableB, td, eta, 0.19, 0.15, 0.866)
        AddVdOther(TABLES, tableA, tableB, td, eta, 0.155, 0.145, 0.866)
        AddVdOther(TABLES, tableA, tableB, td, eta, 0.115, 0.145, 0.866)

        ' The result is always the constant 0, so it says nothing about what was loaded. Problems
        ' reach the caller only as exceptions raised during the calls above.
        Return 0
    End Function
End Module
