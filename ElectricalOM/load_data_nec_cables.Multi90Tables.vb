' Fills a Hashtable passed in by the caller with multi-conductor cable data. It first creates two
' empty sub-tables, one for copper and one for aluminium conductors. It then loads six
' insulation-combination keys into the copper sub-table, one after another. Each key gets an
' ArrayList of conductor sizes from USA_Functions.AWGtomm2, followed by series of AddIt,
' AddIt_Terminal and AddVdOther calls. Every call in a series passes both sub-table names, the
' current key k and the shared Integer t, and each series has one call per size in its key's list,
' in the same order. AddDCtoTables runs once at the end, after all six keys are in place.
Imports ElectricalOMCommon

Partial Public Module load_data_nec_cables

    'USA/NORTH AMERICA ONLY

    Public Sub load_tablesNEC_90_MULTI_USA(ByVal TABLES As Hashtable)

        ' The "_A" and "_B" names become keys in TABLES. Hashtable.Add throws ArgumentException if
        ' a key is already there, so this method can run only once per TABLES instance; a second
        ' call fails here before any row is added.
        Dim table_name = "NEC-USA-90-M_A"            ' copper conductor 
        ' The two names share the prefix "NEC-USA-90-M" and differ only in the "_A" or "_B"
        ' suffix. The DC table name at the end of the method is built by appending "_DC" to this
        ' name, so renaming it also renames that table.
        Dim table_name2 = "NEC-USA-90-M_B"           ' aluminium conductor
        ' Both tables are created here, but only the copper table gets size lists directly in this
        ' method. The aluminium table name is only passed on to the helper calls below.
        TABLES.Add(table_name, New Hashtable) ' copper conductor 
        ' If this Add throws because the aluminium name is already present, the copper entry from
        ' the line above stays in TABLES, and the caller is left with an empty copper sub-table.
        TABLES.Add(table_name2, New Hashtable) ' aluminium conductor

        '-----------------------------------------
        'FULL TABLES 
        '-----------------------------------------
        Dim t As Integer = 0
        ' k is reused as the key for every block. Each block must set a new k before its Add,
        ' because Hashtable.Add throws on a duplicate key. A block copied without changing k stops
        ' the whole load at that Add.
        Dim k As String
        '-----------------------------------------
        '###################################################################
        'Multi-conductor cables
        'some additional tables are added e.g. 8.1/8.2/4.3  - > 8.1 copper core insulation, 8.2 alu core insulation, 4.3 neutral insulation 
        'CU-CU CU
        'ALU-ALU ALU
        'Copper core insulation type/Alu core insulation type/neutral insulation type
        '###################################################################

        k = "1/1/1"
        ' As the header comment describes, a key is copper insulation / aluminium insulation /
        ' neutral insulation. "1/1/1" pairs with "1/2/3", and "5/1/1" with "5/2/3". The two keys
        ' in each pair share sizes, ampacities and terminal ratings. Their voltage-drop rows
        ' differ only in the last argument.
        TABLES(table_name).add(k, New ArrayList())

        ' TABLES(table_name) returns Object, so .item(k).add is bound at run time and needs Option
        ' Strict Off. A misspelt member or a wrong type compiles fine and fails only when this
        ' line runs.
        TABLES(table_name).item(k).add(USA_Functions.AWGtomm2(14))
        ' Counting from 0, a size's position in this list is the position of its value in every
        ' series of the block. For example, 250 sits at position 13, and the 14th AddIt call below
        ' passes 276 for it.
        TABLES(table_name).item(k).add(USA_Functions.AWGtomm2(12))
        TABLES(table_name).item(k).add(USA_Functions.AWGtomm2(10))
        TABLES(table_name).item(k).add(USA_Functions.AWGtomm2(8))
        TABLES(table_name).item(k).add(USA_Functions.AWGtomm2(6))
        TABLES(table_name).item(k).add(USA_Functions.AWGtomm2(4))
        TABLES(table_name).item(k).add(USA_Functions.AWGtomm2(3))
        TABLES(table_name).item(k).add(USA_Functions.AWGtomm2(2))
        TABLES(table_name).item(k).add(USA_Functions.AWGtomm2(1))
        ' The slash sizes are passed as String literals. Without the quotes, VB's / operator would
        ' divide 1 by 0 as Double and pass Infinity instead of the size name.
        TABLES(table_name).item(k).add(USA_Functions.AWGtomm2("1/0"))
        TABLES(table_name).item(k).add(USA_Functions.AWGtomm2("2/0"))
        TABLES(table_name).item(k).add(USA_Functions.AWGtomm2("3/0"))
        TABLES(table_name).item(k).add(USA_Functions.AWGtomm2("4/0"))
        ' From here the numeric arguments grow along the list, while from 14 to 1 they shrink.
        ' Sorting the entries by the number passed would scramble the order that every series
        ' below relies on.
        TABLES(table_name).item(k).add(USA_Functions.AWGtomm2(250))
        TABLES(table_name).item(k).add(USA_Functions.AWGtomm2(300))
        TABLES(table_name).item(k).add(USA_Functions.AWGtomm2(350))
        TABLES(table_name).item(k).add(USA_Functions.AWGtomm2(400))
        TABLES(table_name).item(k).add(USA_Functions.AWGtomm2(500))
        TABLES(table_name).item(k).add(USA_Functions.AWGtomm2(600))
        TABLES(table_name).item(k).add(USA_Functions.AWGtomm2(700))
        TABLES(table_name).item(k).add(USA_Functions.AWGtomm2(750))
        TABLES(table_name).item(k).add(USA_Functions.AWGtomm2(800))
        TABLES(table_name).item(k).add(USA_Functions.AWGtomm2(900))
        ' The list ends with 24 entries: 13 from 14 AWG through 4/0, and 11 from 250 through 1000.
        ' That count is the number of calls each series of this key needs.
        TABLES(table_name).item(k).add(USA_Functions.AWGtomm2(1000))

        ' The four helpers all receive the same variable t. Each series starts with t set back to
        ' 0. Keep this reset when adding, moving or dropping a series, so that no series begins
        ' where the previous one ended.
        t = 0
        ' Each series in this block has 24 calls, matching the 24 sizes above. Values rise with
        ' size, e.g. 21 for 14 AWG up to 617 for 1000. Adding or removing a size means changing
        ' every series of the block at the same position.
        AddIt(TABLES, table_name, table_name2, k, t, 21)
        ' No size is passed to AddIt, only the leading five arguments and one number. The size a
        ' value belongs to is known solely from where the call stands in the series, so 27 here
        ' belongs to 12 AWG.
        AddIt(TABLES, table_name, table_name2, k, t, 27)
        AddIt(TABLES, table_name, table_name2, k, t, 36)
        AddIt(TABLES, table_name, table_name2, k, t, 48)
        AddIt(TABLES, table_name, table_name2, k, t, 65)
        AddIt(TABLES, table_name, table_name2, k, t, 89)
        AddIt(TABLES, table_name, table_name2, k, t, 102)
        AddIt(TABLES, table_name, table_name2, k, t, 119)
        AddIt(TABLES, table_name, table_name2, k, t, 137)
        AddIt(TABLES, table_name, table_name2, k, t, 163)
        AddIt(TABLES, table_name, table_name2, k, t, 186)
        AddIt(TABLES, table_name, table_name2, k, t, 214)
        ' 4/0 gets 253 and 250 gets 276. These are positions 12 and 13 counting from 0, where the
        ' size list switches from slash names to plain numbers.
        AddIt(TABLES, table_name, table_name2, k, t, 253)
        AddIt(TABLES, table_name, table_name2, k, t, 276)
        AddIt(TABLES, table_name, table_name2, k, t, 317)
        AddIt(TABLES, table_name, table_name2, k, t, 345)
        AddIt(TABLES, table_name, table_name2, k, t, 371)
        AddIt(TABLES, table_name, table_name2, k, t, 427)
        AddIt(TABLES, table_name, table_name2, k, t, 468)
        AddIt(TABLES, table_name, table_name2, k, t, 514)
        AddIt(TABLES, table_name, table_name2, k, t, 529)
        AddIt(TABLES, table_name, table_name2, k, t, 543)
        AddIt(TABLES, table_name, table_name2, k, t, 570)
        ' The steps near the top are small: 529, 543 and 570 for 750, 800 and 900, then 617 for
        ' 1000 on this last call of the series.
        AddIt(TABLES, table_name, table_name2, k, t, 617)

        ' The 60 °C values sit below the 75 °C values and the plain ampacities for every size. For
        ' 14 AWG the three series give 16, 18 and 21.
        t = 0
        ' The rating is passed as the string "60" or "75", not as a number. A caller looking up a
        ' rating has to use the same text.
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 16, "60")
        ' 12 AWG gets 20 here, against 27 in the AddIt series above, which is about 74 %.
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 20, "60")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 27, "60")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 36, "60")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 48, "60")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 66, "60")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 76, "60")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 88, "60")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 102, "60")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 121, "60")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 138, "60")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 158, "60")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 187, "60")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 205, "60")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 234, "60")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 255, "60")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 274, "60")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 315, "60")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 343, "60")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 376, "60")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 387, "60")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 397, "60")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 415, "60")
        ' At 1000 the 60 value is 448, against 617 in the AddIt series, which is about 73 %.
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 448, "60")


        ' Reset before the 75 series. That series reuses the same key k and the same t as the 60
        ' series above it.
        t = 0
        ' The rating text "75" is the only argument that separates these calls from the 60 series.
        ' The number of calls and their size order are the same.
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 18, "75")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 24, "75")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 33, "75")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 43, "75")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 58, "75")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 79, "75")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 90, "75")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 105, "75")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 121, "75")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 145, "75")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 166, "75")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 189, "75")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 223, "75")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 245, "75")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 281, "75")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 305, "75")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 328, "75")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 378, "75")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 413, "75")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 452, "75")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 466, "75")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 479, "75")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 500, "75")
        ' 542 at 1000 closes this series. Both terminal series of this key have 24 calls, one per
        ' size.
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 542, "75")

        ' Reset before the voltage-drop rows. In each row, the first number falls from 10.69419 at
        ' 14 AWG to about 0.05 at 1000, while the second stays between about 0.10 and 0.16.
        t = 0
        ' The second argument is written as an expression in the first two rows: 0.475 / 3 ≈
        ' 0.15833 and 0.295 / 2 = 0.1475. From the third row on it is written as a decimal. The
        ' last argument is 2 for "1/1/1" and "5/1/1".
        AddVdOther(TABLES, table_name, table_name2, k, t, 10.69419, 0.475 / 3, 2)
        ' VB's / operator always yields a Double, so these expressions pass fractional values.
        ' Writing \ instead would do integer division and pass 0.
        AddVdOther(TABLES, table_name, table_name2, k, t, 6.919770000000001, 0.295 / 2, 2)
        ' Every second argument in this series gives a two-place value when multiplied by 12. For
        ' example, 0.1366666666666667 × 12 = 1.64, 0.1425 × 12 = 1.71 and 0.475 / 3 × 12 = 1.9. A
        ' new row can be written in the same form.
        AddVdOther(TABLES, table_name, table_name2, k, t, 4.088955, 0.1366666666666667, 2)
        AddVdOther(TABLES, table_name, table_name2, k, t, 2.684032, 0.14250000000000002, 2)
        AddVdOther(TABLES, table_name, table_name2, k, t, 1.6880045000000004, 0.13916666666666666, 2)
        AddVdOther(TABLES, table_name, table_name2, k, t, 1.0694190000000001, 0.13083333333333333, 2)
        AddVdOther(TABLES, table_name, table_name2, k, t, 0.8597290000000001, 0.12833333333333333, 2)
        AddVdOther(TABLES, table_name, table_name2, k, t, 0.650039, 0.12333333333333332, 2)
        AddVdOther(TABLES, table_name, table_name2, k, t, 0.5137405, 0.12583333333333332, 2)
        AddVdOther(TABLES, table_name, table_name2, k, t, 0.4088955000000001, 0.11999999999999998, 2)
        AddVdOther(TABLES, table_name, table_name2, k, t, 0.34598850000000003, 0.11749999999999998, 2)
        AddVdOther(TABLES, table_name, table_name2, k, t, 0.26525785, 0.115, 2)
        ' 0.1125 repeats for 4/0, 250 and 300 on this line and the next two. Further down,
        ' 0.10416666666666667 repeats for 700, 750, 800 and 900.
        AddVdOther(TABLES, table_name, table_name2, k, t, 0.21283535000000003, 0.1125, 2)
        AddVdOther(TABLES, table_name, table_name2, k, t, 0.17928495000000003, 0.1125, 2)
        AddVdOther(TABLES, table_name, table_name2, k, t, 0.1509768, 0.1125, 2)
        AddVdOther(TABLES, table_name, table_name2, k, t, 0.13105625, 0.10916666666666668, 2)
        AddVdOther(TABLES, table_name, table_name2, k, t, 0.11323260000000002, 0.10916666666666668, 2)
        AddVdOther(TABLES, table_name, table_name2, k, t, 0.09331205000000001, 0.10666666666666667, 2)
        AddVdOther(TABLES, table_name, table_name2, k, t, 0.07863375, 0.10666666666666667, 2)
        AddVdOther(TABLES, table_name, table_name2, k, t, 0.06521359, 0.10416666666666667, 2)
        AddVdOther(TABLES, table_name, table_name2, k, t, 0.0650039, 0.10416666666666667, 2)
        AddVdOther(TABLES, table_name, table_name2, k, t, 0.057035680000000005, 0.10416666666666667, 2)
        AddVdOther(TABLES, table_name, table_name2, k, t, 0.050430445000000004, 0.10416666666666667, 2)
        ' The 1000 row carries the smallest second argument of the series, 0.10083333333333333. It
        ' is the 24th call, matching the last entry of the size list.
        AddVdOther(TABLES, table_name, table_name2, k, t, 0.051374050000000004, 0.10083333333333333, 2)


        ' This block repeats "1/1/1" row for row: same sizes, ampacities and terminal values. Only
        ' the last voltage-drop argument changes.
        k = "1/2/3"
        ' Each key gets its own New ArrayList. The lists for "1/1/1" and "1/2/3" hold equal sizes
        ' but are separate objects, so a later change to one list leaves the other as it is.
        TABLES(table_name).add(k, New ArrayList())

        ' These are the same 24 sizes in the same order as "1/1/1". The two lists must stay
        ' identical for the copied series below to line up with the same sizes.
        TABLES(table_name).item(k).add(USA_Functions.AWGtomm2(14))
        TABLES(table_name).item(k).add(USA_Functions.AWGtomm2(12))
        TABLES(table_name).item(k).add(USA_Functions.AWGtomm2(10))
        TABLES(table_name).item(k).add(USA_Functions.AWGtomm2(8))
        TABLES(table_name).item(k).add(USA_Functions.AWGtomm2(6))
        TABLES(table_name).item(k).add(USA_Functions.AWGtomm2(4))
        TABLES(table_name).item(k).add(USA_Functions.AWGtomm2(3))
        TABLES(table_name).item(k).add(USA_Functions.AWGtomm2(2))
        TABLES(table_name).item(k).add(USA_Functions.AWGtomm2(1))
        TABLES(table_name).item(k).add(USA_Functions.AWGtomm2("1/0"))
        TABLES(table_name).item(k).add(USA_Functions.AWGtomm2("2/0"))
        TABLES(table_name).item(k).add(USA_Functions.AWGtomm2("3/0"))
        TABLES(table_name).item(k).add(USA_Functions.AWGtomm2("4/0"))
        TABLES(table_name).item(k).add(USA_Functions.AWGtomm2(250))
        TABLES(table_name).item(k).add(USA_Functions.AWGtomm2(300))
        TABLES(table_name).item(k).add(USA_Functions.AWGtomm2(350))
        TABLES(table_name).item(k).add(USA_Functions.AWGtomm2(400))
        TABLES(table_name).item(k).add(USA_Functions.AWGtomm2(500))
        TABLES(table_name).item(k).add(USA_Functions.AWGtomm2(600))
        TABLES(table_name).item(k).add(USA_Functions.AWGtomm2(700))
        TABLES(table_name).item(k).add(USA_Functions.AWGtomm2(750))
        TABLES(table_name).item(k).add(USA_Functions.AWGtomm2(800))
        TABLES(table_name).item(k).add(USA_Functions.AWGtomm2(900))
        ' The list ends at 24 entries here too, matching the 24 calls of each series that follows.
        TABLES(table_name).item(k).add(USA_Functions.AWGtomm2(1000))

        ' t is reset before each of this key's four series, exactly as in "1/1/1".
        t = 0
        ' This starts the copy of the "1/1/1" ampacities, with 21 for 14 AWG and 617 for 1000 on
        ' the last call.
        AddIt(TABLES, table_name, table_name2, k, t, 21)
        AddIt(TABLES, table_name, table_name2, k, t, 27)
        AddIt(TABLES, table_name, table_name2, k, t, 36)
        AddIt(TABLES, table_name, table_name2, k, t, 48)
        AddIt(TABLES, table_name, table_name2, k, t, 65)
        AddIt(TABLES, table_name, table_name2, k, t, 89)
        AddIt(TABLES, table_name, table_name2, k, t, 102)
        AddIt(TABLES, table_name, table_name2, k, t, 119)
        AddIt(TABLES, table_name, table_name2, k, t, 137)
        AddIt(TABLES, table_name, table_name2, k, t, 163)
        AddIt(TABLES, table_name, table_name2, k, t, 186)
        AddIt(TABLES, table_name, table_name2, k, t, 214)
        AddIt(TABLES, table_name, table_name2, k, t, 253)
        AddIt(TABLES, table_name, table_name2, k, t, 276)
        AddIt(TABLES, table_name, table_name2, k, t, 317)
        AddIt(TABLES, table_name, table_name2, k, t, 345)
        AddIt(TABLES, table_name, table_name2, k, t, 371)
        AddIt(TABLES, table_name, table_name2, k, t, 427)
        AddIt(TABLES, table_name, table_name2, k, t, 468)
        AddIt(TABLES, table_name, table_name2, k, t, 514)
        AddIt(TABLES, table_name, table_name2, k, t, 529)
        AddIt(TABLES, table_name, table_name2, k, t, 543)
        AddIt(TABLES, table_name, table_name2, k, t, 570)
        ' 617 for 1000 closes the copied ampacity series. An edit to one of these values in
        ' "1/1/1" has to be made here too.
        AddIt(TABLES, table_name, table_name2, k, t, 617)

        ' Both terminal series of this key equal those of "1/1/1". Only the voltage-drop calls
        ' carry the factor that sets the two keys apart.
        t = 0
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 16, "60")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 20, "60")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 27, "60")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 36, "60")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 48, "60")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 66, "60")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 76, "60")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 88, "60")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 102, "60")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 121, "60")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 138, "60")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 158, "60")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 187, "60")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 205, "60")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 234, "60")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 255, "60")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 274, "60")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 315, "60")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 343, "60")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 376, "60")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 387, "60")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 397, "60")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 415, "60")
        ' 448 at 1000, the same as the 60 series of "1/1/1".
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 448, "60")

        ' Reset before the copied 75 series, which runs from 18 up to 542.
        t = 0
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 18, "75")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 24, "75")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 33, "75")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 43, "75")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 58, "75")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 79, "75")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 90, "75")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 105, "75")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 121, "75")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 145, "75")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 166, "75")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 189, "75")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 223, "75")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 245, "75")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 281, "75")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 305, "75")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 328, "75")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 378, "75")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 413, "75")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 452, "75")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 466, "75")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 479, "75")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 500, "75")
        ' 542 at 1000 ends the 75 series of "1/2/3", matching "1/1/1".
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 542, "75")

        ' Reset before the voltage-drop rows. Their first two arguments equal those of "1/1/1" row
        ' for row.
        t = 0
        ' Math.Sqrt(3) ≈ 1.732 replaces the 2 used in "1/1/1". For the same resistance and
        ' reactance, these rows come out about 13 % lower (1.732 / 2 ≈ 0.866).
        AddVdOther(TABLES, table_name, table_name2, k, t, 10.69419, 0.475 / 3, Math.Sqrt(3))
        ' Math.Sqrt(3) is evaluated again on each call but always returns the same Double, so all
        ' 24 rows of this key carry one factor.
        AddVdOther(TABLES, table_name, table_name2, k, t, 6.919770000000001, 0.295 / 2, Math.Sqrt(3))
        AddVdOther(TABLES, table_name, table_name2, k, t, 4.088955, 0.1366666666666667, Math.Sqrt(3))
        AddVdOther(TABLES, table_name, table_name2, k, t, 2.684032, 0.14250000000000002, Math.Sqrt(3))
        AddVdOther(TABLES, table_name, table_name2, k, t, 1.6880045000000004, 0.13916666666666666, Math.Sqrt(3))
        AddVdOther(TABLES, table_name, table_name2, k, t, 1.0694190000000001, 0.13083333333333333, Math.Sqrt(3))
        AddVdOther(TABLES, table_name, table_name2, k, t, 0.8597290000000001, 0.12833333333333333, Math.Sqrt(3))
        AddVdOther(TABLES, table_name, table_name2, k, t, 0.650039, 0.12333333333333332, Math.Sqrt(3))
        AddVdOther(TABLES, table_name, table_name2, k, t, 0.5137405, 0.12583333333333332, Math.Sqrt(3))
        AddVdOther(TABLES, table_name, table_name2, k, t, 0.4088955000000001, 0.11999999999999998, Math.Sqrt(3))
        AddVdOther(TABLES, table_name, table_name2, k, t, 0.34598850000000003, 0.11749999999999998, Math.Sqrt(3))
        AddVdOther(TABLES, table_name, table_name2, k, t, 0.26525785, 0.115, Math.Sqrt(3))
        AddVdOther(TABLES, table_name, table_name2, k, t, 0.21283535000000003, 0.1125, Math.Sqrt(3))
        AddVdOther(TABLES, table_name, table_name2, k, t, 0.17928495000000003, 0.1125, Math.Sqrt(3))
        AddVdOther(TABLES, table_name, table_name2, k, t, 0.1509768, 0.1125, Math.Sqrt(3))
        AddVdOther(TABLES, table_name, table_name2, k, t, 0.13105625, 0.10916666666666668, Math.Sqrt(3))
        AddVdOther(TABLES, table_name, table_name2, k, t, 0.11323260000000002, 0.10916666666666668, Math.Sqrt(3))
        AddVdOther(TABLES, table_name, table_name2, k, t, 0.09331205000000001, 0.10666666666666667, Math.Sqrt(3))
        AddVdOther(TABLES, table_name, table_name2, k, t, 0.07863375, 0.10666666666666667, Math.Sqrt(3))
        AddVdOther(TABLES, table_name, table_name2, k, t, 0.06521359, 0.10416666666666667, Math.Sqrt(3))
        AddVdOther(TABLES, table_name, table_name2, k, t, 0.0650039, 0.10416666666666667, Math.Sqrt(3))
        AddVdOther(TABLES, table_name, table_name2, k, t, 0.057035680000000005, 0.10416666666666667, Math.Sqrt(3))
        AddVdOther(TABLES, table_name, table_name2, k, t, 0.050430445000000004, 0.10416666666666667, Math.Sqrt(3))
        ' The 1000 row ends this key. Its first two arguments equal the 1000 row of "1/1/1".
        AddVdOther(TABLES, table_name, table_name2, k, t, 0.051374050000000004, 0.10083333333333333, Math.Sqrt(3))


        ' The sizes and voltage-drop rows are the same as "1/1/1", but the ampacities and terminal
        ' ratings are higher. For 14 AWG the values are 25, 15 and 20 against 21, 16 and 18.
        k = "5/1/1"
        ' This Add brings the copper sub-table to three keys.
        TABLES(table_name).add(k, New ArrayList())

        ' These are the same 24 sizes as the two keys above. The series below follow this order.
        TABLES(table_name).item(k).add(USA_Functions.AWGtomm2(14))
        TABLES(table_name).item(k).add(USA_Functions.AWGtomm2(12))
        TABLES(table_name).item(k).add(USA_Functions.AWGtomm2(10))
        TABLES(table_name).item(k).add(USA_Functions.AWGtomm2(8))
        TABLES(table_name).item(k).add(USA_Functions.AWGtomm2(6))
        TABLES(table_name).item(k).add(USA_Functions.AWGtomm2(4))
        TABLES(table_name).item(k).add(USA_Functions.AWGtomm2(3))
        TABLES(table_name).item(k).add(USA_Functions.AWGtomm2(2))
        TABLES(table_name).item(k).add(USA_Functions.AWGtomm2(1))
        TABLES(table_name).item(k).add(USA_Functions.AWGtomm2("1/0"))
        TABLES(table_name).item(k).add(USA_Functions.AWGtomm2("2/0"))
        TABLES(table_name).item(k).add(USA_Functions.AWGtomm2("3/0"))
        TABLES(table_name).item(k).add(USA_Functions.AWGtomm2("4/0"))
        TABLES(table_name).item(k).add(USA_Functions.AWGtomm2(250))
        TABLES(table_name).item(k).add(USA_Functions.AWGtomm2(300))
        TABLES(table_name).item(k).add(USA_Functions.AWGtomm2(350))
        TABLES(table_name).item(k).add(USA_Functions.AWGtomm2(400))
        TABLES(table_name).item(k).add(USA_Functions.AWGtomm2(500))
        TABLES(table_name).item(k).add(USA_Functions.AWGtomm2(600))
        TABLES(table_name).item(k).add(USA_Functions.AWGtomm2(700))
        TABLES(table_name).item(k).add(USA_Functions.AWGtomm2(750))
        TABLES(table_name).item(k).add(USA_Functions.AWGtomm2(800))
        TABLES(table_name).item(k).add(USA_Functions.AWGtomm2(900))
        ' 1000 is again position 23 counting from 0, the last size.
        TABLES(table_name).item(k).add(USA_Functions.AWGtomm2(1000))

        ' Reset before the ampacity series of "5/1/1".
        t = 0
        ' The 24 values follow the same size order as the list above. The 60 °C value for 14 AWG
        ' (15) is lower than in "1/1/1", while the others are higher.
        AddIt(TABLES, table_name, table_name2, k, t, 25)
        ' 12 AWG gets 30 here, against 27 in "1/1/1". At 4 AWG, position 5, it is 95 against 89.
        AddIt(TABLES, table_name, table_name2, k, t, 30)
        AddIt(TABLES, table_name, table_name2, k, t, 40)
        AddIt(TABLES, table_name, table_name2, k, t, 55)
        AddIt(TABLES, table_name, table_name2, k, t, 75)
        AddIt(TABLES, table_name, table_name2, k, t, 95)
        AddIt(TABLES, table_name, table_name2, k, t, 115)
        AddIt(TABLES, table_name, table_name2, k, t, 130)
        AddIt(TABLES, table_name, table_name2, k, t, 145)
        AddIt(TABLES, table_name, table_name2, k, t, 170)
        AddIt(TABLES, table_name, table_name2, k, t, 195)
        AddIt(TABLES, table_name, table_name2, k, t, 225)
        AddIt(TABLES, table_name, table_name2, k, t, 260)
        AddIt(TABLES, table_name, table_name2, k, t, 290)
        AddIt(TABLES, table_name, table_name2, k, t, 320)
        AddIt(TABLES, table_name, table_name2, k, t, 350)
        AddIt(TABLES, table_name, table_name2, k, t, 380)
        AddIt(TABLES, table_name, table_name2, k, t, 430)
        AddIt(TABLES, table_name, table_name2, k, t, 475)
        AddIt(TABLES, table_name, table_name2, k, t, 520)
        AddIt(TABLES, table_name, table_name2, k, t, 535)
        AddIt(TABLES, table_name, table_name2, k, t, 555)
        AddIt(TABLES, table_name, table_name2, k, t, 585)
        ' At 1000 this series gives 615, two below the 617 of "1/1/1". At every other size it is
        ' higher, e.g. 585 against 570 for 900.
        AddIt(TABLES, table_name, table_name2, k, t, 615)

        ' Reset before the 60 series of this key.
        t = 0
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 15, "60")
        ' 12 AWG gets 20, the same value as the 60 series of "1/1/1".
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 20, "60")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 30, "60")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 40, "60")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 55, "60")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 70, "60")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 85, "60")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 95, "60")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 110, "60")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 125, "60")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 145, "60")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 165, "60")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 195, "60")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 215, "60")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 240, "60")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 260, "60")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 280, "60")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 320, "60")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 350, "60")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 385, "60")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 400, "60")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 410, "60")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 435, "60")
        ' 455 at 1000, against 448 in "1/1/1" and 615 in this key's ampacity series.
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 455, "60")

        ' Reset before the 75 series of "5/1/1".
        t = 0
        ' 14 AWG gets 20 here, against 18 in "1/1/1". At 900 it is 520 against 500.
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 20, "75")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 25, "75")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 35, "75")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 50, "75")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 65, "75")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 85, "75")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 100, "75")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 115, "75")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 130, "75")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 150, "75")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 175, "75")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 200, "75")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 230, "75")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 255, "75")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 285, "75")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 310, "75")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 335, "75")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 380, "75")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 420, "75")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 460, "75")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 475, "75")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 490, "75")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 520, "75")
        ' 545 at 1000 ends the series, against 542 in "1/1/1".
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 545, "75")

        ' Reset before the voltage-drop rows. The 24 rows below carry the factor 2 throughout.
        t = 0
        ' The voltage-drop rows are identical to "1/1/1", factor 2 included. A change to the
        ' voltage-drop data of one key has to be repeated in the other three keys that hold the
        ' same rows.
        AddVdOther(TABLES, table_name, table_name2, k, t, 10.69419, 0.475 / 3, 2)
        AddVdOther(TABLES, table_name, table_name2, k, t, 6.919770000000001, 0.295 / 2, 2)
        AddVdOther(TABLES, table_name, table_name2, k, t, 4.088955, 0.1366666666666667, 2)
        AddVdOther(TABLES, table_name, table_name2, k, t, 2.684032, 0.14250000000000002, 2)
        AddVdOther(TABLES, table_name, table_name2, k, t, 1.6880045000000004, 0.13916666666666666, 2)
        AddVdOther(TABLES, table_name, table_name2, k, t, 1.0694190000000001, 0.13083333333333333, 2)
        AddVdOther(TABLES, table_name, table_name2, k, t, 0.8597290000000001, 0.12833333333333333, 2)
        AddVdOther(TABLES, table_name, table_name2, k, t, 0.650039, 0.12333333333333332, 2)
        AddVdOther(TABLES, table_name, table_name2, k, t, 0.5137405, 0.12583333333333332, 2)
        AddVdOther(TABLES, table_name, table_name2, k, t, 0.4088955000000001, 0.11999999999999998, 2)
        AddVdOther(TABLES, table_name, table_name2, k, t, 0.34598850000000003, 0.11749999999999998, 2)
        AddVdOther(TABLES, table_name, table_name2, k, t, 0.26525785, 0.115, 2)
        AddVdOther(TABLES, table_name, table_name2, k, t, 0.21283535000000003, 0.1125, 2)
        AddVdOther(TABLES, table_name, table_name2, k, t, 0.17928495000000003, 0.1125, 2)
        AddVdOther(TABLES, table_name, table_name2, k, t, 0.1509768, 0.1125, 2)
        AddVdOther(TABLES, table_name, table_name2, k, t, 0.13105625, 0.10916666666666668, 2)
        AddVdOther(TABLES, table_name, table_name2, k, t, 0.11323260000000002, 0.10916666666666668, 2)
        AddVdOther(TABLES, table_name, table_name2, k, t, 0.09331205000000001, 0.10666666666666667, 2)
        AddVdOther(TABLES, table_name, table_name2, k, t, 0.07863375, 0.10666666666666667, 2)
        AddVdOther(TABLES, table_name, table_name2, k, t, 0.06521359, 0.10416666666666667, 2)
        AddVdOther(TABLES, table_name, table_name2, k, t, 0.0650039, 0.10416666666666667, 2)
        AddVdOther(TABLES, table_name, table_name2, k, t, 0.057035680000000005, 0.10416666666666667, 2)
        AddVdOther(TABLES, table_name, table_name2, k, t, 0.050430445000000004, 0.10416666666666667, 2)
        ' The 1000 row ends "5/1/1", with the same arguments as the 1000 row of "1/1/1".
        AddVdOther(TABLES, table_name, table_name2, k, t, 0.051374050000000004, 0.10083333333333333, 2)


        ' This block pairs with "5/1/1" the way "1/2/3" pairs with "1/1/1". It has the same
        ' ampacities and terminal ratings, with Math.Sqrt(3) in the voltage-drop rows.
        k = "5/2/3"
        ' This Add brings the copper sub-table to four keys.
        TABLES(table_name).add(k, New ArrayList())

        ' These are the same 24 sizes again, in the order that the four series below follow.
        TABLES(table_name).item(k).add(USA_Functions.AWGtomm2(14))
        TABLES(table_name).item(k).add(USA_Functions.AWGtomm2(12))
        TABLES(table_name).item(k).add(USA_Functions.AWGtomm2(10))
        TABLES(table_name).item(k).add(USA_Functions.AWGtomm2(8))
        TABLES(table_name).item(k).add(USA_Functions.AWGtomm2(6))
        TABLES(table_name).item(k).add(USA_Functions.AWGtomm2(4))
        TABLES(table_name).item(k).add(USA_Functions.AWGtomm2(3))
        TABLES(table_name).item(k).add(USA_Functions.AWGtomm2(2))
        TABLES(table_name).item(k).add(USA_Functions.AWGtomm2(1))
        TABLES(table_name).item(k).add(USA_Functions.AWGtomm2("1/0"))
        TABLES(table_name).item(k).add(USA_Functions.AWGtomm2("2/0"))
        TABLES(table_name).item(k).add(USA_Functions.AWGtomm2("3/0"))
        TABLES(table_name).item(k).add(USA_Functions.AWGtomm2("4/0"))
        TABLES(table_name).item(k).add(USA_Functions.AWGtomm2(250))
        TABLES(table_name).item(k).add(USA_Functions.AWGtomm2(300))
        TABLES(table_name).item(k).add(USA_Functions.AWGtomm2(350))
        TABLES(table_name).item(k).add(USA_Functions.AWGtomm2(400))
        TABLES(table_name).item(k).add(USA_Functions.AWGtomm2(500))
        TABLES(table_name).item(k).add(USA_Functions.AWGtomm2(600))
        TABLES(table_name).item(k).add(USA_Functions.AWGtomm2(700))
        TABLES(table_name).item(k).add(USA_Functions.AWGtomm2(750))
        TABLES(table_name).item(k).add(USA_Functions.AWGtomm2(800))
        TABLES(table_name).item(k).add(USA_Functions.AWGtomm2(900))
        ' This is the last of the 24 sizes of "5/2/3".
        TABLES(table_name).item(k).add(USA_Functions.AWGtomm2(1000))

        ' Reset before the copied ampacity series.
        t = 0
        ' This starts the copy of the "5/1/1" ampacities: 25 for 14 AWG up to 615 for 1000.
        AddIt(TABLES, table_name, table_name2, k, t, 25)
        AddIt(TABLES, table_name, table_name2, k, t, 30)
        AddIt(TABLES, table_name, table_name2, k, t, 40)
        AddIt(TABLES, table_name, table_name2, k, t, 55)
        AddIt(TABLES, table_name, table_name2, k, t, 75)
        AddIt(TABLES, table_name, table_name2, k, t, 95)
        AddIt(TABLES, table_name, table_name2, k, t, 115)
        AddIt(TABLES, table_name, table_name2, k, t, 130)
        AddIt(TABLES, table_name, table_name2, k, t, 145)
        AddIt(TABLES, table_name, table_name2, k, t, 170)
        AddIt(TABLES, table_name, table_name2, k, t, 195)
        AddIt(TABLES, table_name, table_name2, k, t, 225)
        AddIt(TABLES, table_name, table_name2, k, t, 260)
        AddIt(TABLES, table_name, table_name2, k, t, 290)
        AddIt(TABLES, table_name, table_name2, k, t, 320)
        AddIt(TABLES, table_name, table_name2, k, t, 350)
        AddIt(TABLES, table_name, table_name2, k, t, 380)
        AddIt(TABLES, table_name, table_name2, k, t, 430)
        AddIt(TABLES, table_name, table_name2, k, t, 475)
        AddIt(TABLES, table_name, table_name2, k, t, 520)
        AddIt(TABLES, table_name, table_name2, k, t, 535)
        AddIt(TABLES, table_name, table_name2, k, t, 555)
        AddIt(TABLES, table_name, table_name2, k, t, 585)
        ' 615 at 1000 matches "5/1/1". An edit there has to be repeated here.
        AddIt(TABLES, table_name, table_name2, k, t, 615)

        ' Reset before the copied 60 series.
        t = 0
        ' 15 for 14 AWG, the same first value as the 60 series of "5/1/1".
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 15, "60")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 20, "60")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 30, "60")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 40, "60")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 55, "60")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 70, "60")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 85, "60")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 95, "60")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 110, "60")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 125, "60")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 145, "60")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 165, "60")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 195, "60")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 215, "60")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 240, "60")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 260, "60")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 280, "60")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 320, "60")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 350, "60")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 385, "60")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 400, "60")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 410, "60")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 435, "60")
        ' 455 at 1000 closes the 60 series, matching "5/1/1".
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 455, "60")

        ' Reset before the copied 75 series, which runs from 20 up to 545.
        t = 0
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 20, "75")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 25, "75")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 35, "75")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 50, "75")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 65, "75")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 85, "75")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 100, "75")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 115, "75")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 130, "75")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 150, "75")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 175, "75")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 200, "75")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 230, "75")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 255, "75")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 285, "75")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 310, "75")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 335, "75")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 380, "75")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 420, "75")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 460, "75")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 475, "75")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 490, "75")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 520, "75")
        ' 545 at 1000 ends the 75 series of "5/2/3".
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 545, "75")

        ' Reset before the voltage-drop rows, which carry Math.Sqrt(3) as in "1/2/3".
        t = 0
        ' The first two arguments of each row equal those of "1/2/3", row for row.
        AddVdOther(TABLES, table_name, table_name2, k, t, 10.69419, 0.475 / 3, Math.Sqrt(3))
        AddVdOther(TABLES, table_name, table_name2, k, t, 6.919770000000001, 0.295 / 2, Math.Sqrt(3))
        AddVdOther(TABLES, table_name, table_name2, k, t, 4.088955, 0.1366666666666667, Math.Sqrt(3))
        AddVdOther(TABLES, table_name, table_name2, k, t, 2.684032, 0.14250000000000002, Math.Sqrt(3))
        AddVdOther(TABLES, table_name, table_name2, k, t, 1.6880045000000004, 0.13916666666666666, Math.Sqrt(3))
        AddVdOther(TABLES, table_name, table_name2, k, t, 1.0694190000000001, 0.13083333333333333, Math.Sqrt(3))
        AddVdOther(TABLES, table_name, table_name2, k, t, 0.8597290000000001, 0.12833333333333333, Math.Sqrt(3))
        AddVdOther(TABLES, table_name, table_name2, k, t, 0.650039, 0.12333333333333332, Math.Sqrt(3))
        AddVdOther(TABLES, table_name, table_name2, k, t, 0.5137405, 0.12583333333333332, Math.Sqrt(3))
        AddVdOther(TABLES, table_name, table_name2, k, t, 0.4088955000000001, 0.11999999999999998, Math.Sqrt(3))
        AddVdOther(TABLES, table_name, table_name2, k, t, 0.34598850000000003, 0.11749999999999998, Math.Sqrt(3))
        AddVdOther(TABLES, table_name, table_name2, k, t, 0.26525785, 0.115, Math.Sqrt(3))
        AddVdOther(TABLES, table_name, table_name2, k, t, 0.21283535000000003, 0.1125, Math.Sqrt(3))
        AddVdOther(TABLES, table_name, table_name2, k, t, 0.17928495000000003, 0.1125, Math.Sqrt(3))
        AddVdOther(TABLES, table_name, table_name2, k, t, 0.1509768, 0.1125, Math.Sqrt(3))
        AddVdOther(TABLES, table_name, table_name2, k, t, 0.13105625, 0.10916666666666668, Math.Sqrt(3))
        AddVdOther(TABLES, table_name, table_name2, k, t, 0.11323260000000002, 0.10916666666666668, Math.Sqrt(3))
        AddVdOther(TABLES, table_name, table_name2, k, t, 0.09331205000000001, 0.10666666666666667, Math.Sqrt(3))
        AddVdOther(TABLES, table_name, table_name2, k, t, 0.07863375, 0.10666666666666667, Math.Sqrt(3))
        AddVdOther(TABLES, table_name, table_name2, k, t, 0.06521359, 0.10416666666666667, Math.Sqrt(3))
        AddVdOther(TABLES, table_name, table_name2, k, t, 0.0650039, 0.10416666666666667, Math.Sqrt(3))
        AddVdOther(TABLES, table_name, table_name2, k, t, 0.057035680000000005, 0.10416666666666667, Math.Sqrt(3))
        AddVdOther(TABLES, table_name, table_name2, k, t, 0.050430445000000004, 0.10416666666666667, Math.Sqrt(3))
        ' The 1000 row ends "5/2/3", with arguments identical to the 1000 row of "1/2/3".
        AddVdOther(TABLES, table_name, table_name2, k, t, 0.051374050000000004, 0.10083333333333333, Math.Sqrt(3))


        ' This key has only 14 sizes and starts at 8 AWG. It skips 3 AWG and 300, 400, 600, 700,
        ' 800 and 900. Every series in this block must have 14 entries, in this order.
        k = "6/1/1"
        ' This Add brings the copper sub-table to five keys.
        TABLES(table_name).add(k, New ArrayList())

        ' 8 AWG is position 0 in this list but position 3 in the 24-size keys.
        TABLES(table_name).item(k).add(USA_Functions.AWGtomm2(8))
        TABLES(table_name).item(k).add(USA_Functions.AWGtomm2(6))
        TABLES(table_name).item(k).add(USA_Functions.AWGtomm2(4))
        ' 2 AWG follows 4 directly, so position 3 here is 2 AWG.
        TABLES(table_name).item(k).add(USA_Functions.AWGtomm2(2))
        TABLES(table_name).item(k).add(USA_Functions.AWGtomm2(1))
        TABLES(table_name).item(k).add(USA_Functions.AWGtomm2("1/0"))
        TABLES(table_name).item(k).add(USA_Functions.AWGtomm2("2/0"))
        TABLES(table_name).item(k).add(USA_Functions.AWGtomm2("3/0"))
        TABLES(table_name).item(k).add(USA_Functions.AWGtomm2("4/0"))
        TABLES(table_name).item(k).add(USA_Functions.AWGtomm2(250))
        ' 350 follows 250 directly, at position 10 counting from 0.
        TABLES(table_name).item(k).add(USA_Functions.AWGtomm2(350))
        TABLES(table_name).item(k).add(USA_Functions.AWGtomm2(500))
        TABLES(table_name).item(k).add(USA_Functions.AWGtomm2(750))
        ' 1000 is position 13, the last of the 14 entries.
        TABLES(table_name).item(k).add(USA_Functions.AWGtomm2(1000))

        ' Reset before the 14-call ampacity series.
        t = 0
        ' The ampacities start at 75 for 8 AWG and reach 657 for 1000. Position 10 is 250, not 300
        ' as in the 24-size keys, so values cannot be copied across by position.
        AddIt(TABLES, table_name, table_name2, k, t, 75)
        ' 6 AWG gets 100 here, against 65 in "1/1/1" and 75 in "5/1/1" for the same size.
        AddIt(TABLES, table_name, table_name2, k, t, 100)
        AddIt(TABLES, table_name, table_name2, k, t, 125)
        AddIt(TABLES, table_name, table_name2, k, t, 161)
        AddIt(TABLES, table_name, table_name2, k, t, 182)
        AddIt(TABLES, table_name, table_name2, k, t, 208)
        AddIt(TABLES, table_name, table_name2, k, t, 236)
        AddIt(TABLES, table_name, table_name2, k, t, 269)
        AddIt(TABLES, table_name, table_name2, k, t, 304)
        AddIt(TABLES, table_name, table_name2, k, t, 333)
        AddIt(TABLES, table_name, table_name2, k, t, 401)
        AddIt(TABLES, table_name, table_name2, k, t, 481)
        AddIt(TABLES, table_name, table_name2, k, t, 585)
        ' 1000 gets 657, above the 617 of "1/1/1" and the 615 of "5/1/1".
        AddIt(TABLES, table_name, table_name2, k, t, 657)

        ' There is no 75 °C series for "6/1/1" or "6/2/3". Only the 60 °C ratings are added for
        ' these keys.
        t = 0
        ' 8 AWG gets 64 here, against 75 in the ampacity series above, which is about 85 %.
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 64, "60")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 85, "60")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 107, "60")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 137, "60")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 155, "60")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 177, "60")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 201, "60")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 229, "60")
        ' 259 for 4/0, at position 8, is the last positive value in this series; 259 / 304 is
        ' about 85 %.
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 259, "60")
        ' The five -1 entries fall at the 250, 350, 500, 750 and 1000 positions. They keep this 60
        ' °C series at 14 entries, the same count as the size list.
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, -1, "60")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, -1, "60")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, -1, "60")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, -1, "60")
        ' The last -1 stands at 1000, position 13, which ends the 60 series at 14 calls.
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, -1, "60")

        ' Each 24-size resistance equals the matching value below times 1.04845. For example, 2.56
        ' × 1.04845 = 2.684032 and 0.49 × 1.04845 = 0.5137405.
        t = 0
        ' The resistances here are rounded values and differ from the 24-size keys: 2.56 against
        ' 2.684032 for 8 AWG. The reactances match, size for size, the ones used for the same
        ' sizes in "1/1/1", e.g. 0.1425 for 8 AWG and 0.10083 for 1000.
        AddVdOther(TABLES, table_name, table_name2, k, t, 2.56, 0.14250000000000002, 2)
        ' 1.61 × 1.04845 = 1.6880045, the first argument for 6 AWG in "1/1/1".
        AddVdOther(TABLES, table_name, table_name2, k, t, 1.61, 0.13916666666666666, 2)
        AddVdOther(TABLES, table_name, table_name2, k, t, 1.02, 0.13083333333333333, 2)
        AddVdOther(TABLES, table_name, table_name2, k, t, 0.62, 0.12333333333333332, 2)
        AddVdOther(TABLES, table_name, table_name2, k, t, 0.49, 0.12583333333333332, 2)
        AddVdOther(TABLES, table_name, table_name2, k, t, 0.39, 0.11999999999999998, 2)
        AddVdOther(TABLES, table_name, table_name2, k, t, 0.33, 0.11749999999999998, 2)
        AddVdOther(TABLES, table_name, table_name2, k, t, 0.253, 0.115, 2)
        AddVdOther(TABLES, table_name, table_name2, k, t, 0.203, 0.1125, 2)
        AddVdOther(TABLES, table_name, table_name2, k, t, 0.171, 0.1125, 2)
        AddVdOther(TABLES, table_name, table_name2, k, t, 0.125, 0.10916666666666668, 2)
        AddVdOther(TABLES, table_name, table_name2, k, t, 0.089, 0.10666666666666667, 2)
        AddVdOther(TABLES, table_name, table_name2, k, t, 0.062, 0.10416666666666667, 2)
        ' 0.049 × 1.04845 ≈ 0.0513741, the first argument of the 1000 row in the 24-size keys.
        AddVdOther(TABLES, table_name, table_name2, k, t, 0.049, 0.10083333333333333, 2)

        ' This block repeats "6/1/1" with the same 14 sizes, ampacities and 60 °C ratings,
        ' including the -1 entries. The voltage-drop factor here is Math.Sqrt(3).
        k = "6/2/3"
        ' This Add brings the copper sub-table to six keys, the last one loaded by this method.
        TABLES(table_name).add(k, New ArrayList())

        ' These are the same 14 sizes as "6/1/1", starting at 8 AWG.
        TABLES(table_name).item(k).add(USA_Functions.AWGtomm2(8))
        TABLES(table_name).item(k).add(USA_Functions.AWGtomm2(6))
        TABLES(table_name).item(k).add(USA_Functions.AWGtomm2(4))
        TABLES(table_name).item(k).add(USA_Functions.AWGtomm2(2))
        TABLES(table_name).item(k).add(USA_Functions.AWGtomm2(1))
        TABLES(table_name).item(k).add(USA_Functions.AWGtomm2("1/0"))
        TABLES(table_name).item(k).add(USA_Functions.AWGtomm2("2/0"))
        TABLES(table_name).item(k).add(USA_Functions.AWGtomm2("3/0"))
        TABLES(table_name).item(k).add(USA_Functions.AWGtomm2("4/0"))
        TABLES(table_name).item(k).add(USA_Functions.AWGtomm2(250))
        TABLES(table_name).item(k).add(USA_Functions.AWGtomm2(350))
        TABLES(table_name).item(k).add(USA_Functions.AWGtomm2(500))
        TABLES(table_name).item(k).add(USA_Functions.AWGtomm2(750))
        ' The list ends at 1000, so each series below needs 14 calls.
        TABLES(table_name).item(k).add(USA_Functions.AWGtomm2(1000))

        ' Reset before the ampacity series, which copies "6/1/1" from 75 up to 657.
        t = 0
        AddIt(TABLES, table_name, table_name2, k, t, 75)
        AddIt(TABLES, table_name, table_name2, k, t, 100)
        AddIt(TABLES, table_name, table_name2, k, t, 125)
        AddIt(TABLES, table_name, table_name2, k, t, 161)
        AddIt(TABLES, table_name, table_name2, k, t, 182)
        AddIt(TABLES, table_name, table_name2, k, t, 208)
        AddIt(TABLES, table_name, table_name2, k, t, 236)
        AddIt(TABLES, table_name, table_name2, k, t, 269)
        AddIt(TABLES, table_name, table_name2, k, t, 304)
        AddIt(TABLES, table_name, table_name2, k, t, 333)
        AddIt(TABLES, table_name, table_name2, k, t, 401)
        AddIt(TABLES, table_name, table_name2, k, t, 481)
        AddIt(TABLES, table_name, table_name2, k, t, 585)
        ' 657 at 1000 ends the copied ampacity series.
        AddIt(TABLES, table_name, table_name2, k, t, 657)

        ' Reset before the only terminal series of this key.
        t = 0
        ' 64 for 8 AWG, as in "6/1/1".
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 64, "60")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 85, "60")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 107, "60")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 137, "60")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 155, "60")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 177, "60")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 201, "60")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 229, "60")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, 259, "60")
        ' These -1 entries sit at the same five positions as in "6/1/1". Keep the two keys
        ' aligned.
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, -1, "60")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, -1, "60")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, -1, "60")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, -1, "60")
        AddIt_Terminal(TABLES, table_name, table_name2, k, t, -1, "60")

        ' Reset before the voltage-drop rows of "6/2/3".
        t = 0
        ' These are the same rounded resistances as "6/1/1". Only the last argument differs:
        ' Math.Sqrt(3) instead of 2.
        AddVdOther(TABLES, table_name, table_name2, k, t, 2.56, 0.14250000000000002, Math.Sqrt(3))
        ' 1.61 for 6 AWG, with the reactance 0.13916666666666666 that "1/1/1" also uses for 6 AWG.
        AddVdOther(TABLES, table_name, table_name2, k, t, 1.61, 0.13916666666666666, Math.Sqrt(3))
        AddVdOther(TABLES, table_name, table_name2, k, t, 1.02, 0.13083333333333333, Math.Sqrt(3))
        AddVdOther(TABLES, table_name, table_name2, k, t, 0.62, 0.12333333333333332, Math.Sqrt(3))
        AddVdOther(TABLES, table_name, table_name2, k, t, 0.49, 0.12583333333333332, Math.Sqrt(3))
        AddVdOther(TABLES, table_name, table_name2, k, t, 0.39, 0.11999999999999998, Math.Sqrt(3))
        AddVdOther(TABLES, table_name, table_name2, k, t, 0.33, 0.11749999999999998, Math.Sqrt(3))
        AddVdOther(TABLES, table_name, table_name2, k, t, 0.253, 0.115, Math.Sqrt(3))
        AddVdOther(TABLES, table_name, table_name2, k, t, 0.203, 0.1125, Math.Sqrt(3))
        AddVdOther(TABLES, table_name, table_name2, k, t, 0.171, 0.1125, Math.Sqrt(3))
        AddVdOther(TABLES, table_name, table_name2, k, t, 0.125, 0.10916666666666668, Math.Sqrt(3))
        AddVdOther(TABLES, table_name, table_name2, k, t, 0.089, 0.10666666666666667, Math.Sqrt(3))
        AddVdOther(TABLES, table_name, table_name2, k, t, 0.062, 0.10416666666666667, Math.Sqrt(3))
        ' The 1000 row is the last voltage-drop row loaded for any key before the DC table call.
        AddVdOther(TABLES, table_name, table_name2, k, t, 0.049, 0.10083333333333333, Math.Sqrt(3))
        ' This call runs once, after all six keys are loaded, with the name "NEC-USA-90-M_B_DC"
        ' built from the aluminium table name. The copper table name is not passed to it.
        AddDCtoTables(TABLES, table_name2 + "_DC", True, False)
    End Sub


End Module
