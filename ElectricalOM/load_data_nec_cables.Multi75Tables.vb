' Builds the 75 °C multi-conductor cable data inside a caller-supplied Hashtable through one
' routine that runs straight through, with no branches or loops. After the two named sub-tables
' are created, eight sections are handled one after another. Each section gets an ArrayList of
' conductor sizes from AWGtomm2, then a block of AddIt calls, then a block of AddIt_Terminal calls
' in the sections keyed 1, 5 and 6 only, and finally a block of AddVdOther calls. In the calls
' themselves, the only link between a row and its size is position: the nth call of a block pairs
' with the nth size of the same section. The variables currentSectionName and tabCount carry state
' from call to call, and the DC table is added once at the end.
Imports ElectricalOMCommon

Partial Public Module load_data_nec_cables

    ''' <summary>
    ''' Loads the 75 °C multi-conductor reference data into TABLES under two new keys,
    ''' "NEC-USA-75-M_A" and "NEC-USA-75-M_B", then adds the DC table at the end. Eight sections
    ''' come in pairs: 1/1/1 with 1/2/3, 5/1/1 with 5/2/3, 6/1/1 with 6/2/3 and 8/1/1 with 8/2/3.
    ''' The two sections of a pair share every size, ampacity and terminal value and differ only in
    ''' the last AddVdOther argument: 2 for the "/1/1" key, Math.Sqrt(3) for the "/2/3" key.
    ''' Hashtable.Add throws ArgumentException on a key that is already present, so a second call on
    ''' the same TABLES fails at the first table Add, before anything has been written.
    ''' </summary>
    Public Sub load_tablesNEC_75_MULTI_USA(ByVal TABLES As Hashtable)
        ' Both table names are fixed keys. The DC table name at the end is derived from the second
        ' one.
        Dim currentTableName As String = "NEC-USA-75-M_A"
        ' The two names must differ. If they were equal, the second TABLES.Add below would throw
        ' ArgumentException after the first had already stored an empty table under that name.
        ' Lookups elsewhere must spell both strings exactly, since a Hashtable built without a
        ' custom comparer matches string keys case-sensitively.
        Dim currentTableName2 As String = "NEC-USA-75-M_B"
        ' Both tables are created up front, and every helper call below is handed both names. Only
        ' the A table receives section keys directly from this routine.
        TABLES.Add(currentTableName, New Hashtable)
        ' If TABLES already holds this B name but not the A name, the line above stores the A
        ' table before this line throws, so the call stops with TABLES already changed. This
        ' routine keeps no other handle to either new Hashtable; it reaches each one by looking
        ' its name up in TABLES again on every line.
        TABLES.Add(currentTableName2, New Hashtable)
        ' tabCount is passed to every helper call and set back to 0 before each block; this
        ' routine never advances it.
        Dim tabCount As Integer = 0
        ' The section name is the only argument that tells a helper which section a row is for,
        ' and it is reassigned seven more times below. Every call of a section, from creating its
        ' ArrayList to its last AddVdOther, must come after its assignment and before the next
        ' one. Otherwise the call receives the neighbouring section's name.
        Dim currentSectionName As String = "1/1/1"
        ' TABLES(name) returns Object, so .add and .item on it are late-bound and resolved at run
        ' time; a misspelled member or a wrong argument type still compiles and fails only when
        ' the line runs. The section's ArrayList must be added before the sizes below, because the
        ' Hashtable indexer returns Nothing for a missing key and the following .add would then
        ' throw NullReferenceException.
        TABLES(currentTableName).add(currentSectionName, New ArrayList)

        ' Sizes run from the smallest conductor to the largest, 14 gauge up to 1000. Each block
        ' below holds exactly one call per size, in this same order. With 24 sizes here, each of
        ' the three blocks that follow has 24 calls. Inserting or dropping a size means doing the
        ' same in all three blocks of the section.
        TABLES(currentTableName).item(currentSectionName).add(AWGtomm2(14))
        ' ArrayList.Add appends, so in this fresh list 14 gauge takes index 0, this 12 gauge entry
        ' index 1, and the 24 sizes end at index 23. The second AddIt, second AddIt_Terminal and
        ' second AddVdOther call of this section are the ones that line up with this entry.
        TABLES(currentTableName).item(currentSectionName).add(AWGtomm2(12))
        TABLES(currentTableName).item(currentSectionName).add(AWGtomm2(10))
        TABLES(currentTableName).item(currentSectionName).add(AWGtomm2(8))
        TABLES(currentTableName).item(currentSectionName).add(AWGtomm2(6))
        ' Up to 6 gauge the list skips the odd gauges (14, 12, 10, 8, 6), then 4, 3, 2 and 1
        ' follow without gaps. Removing 3 gauge from this list would move 2 gauge from index 7 to
        ' index 6, and every later row of all three blocks would then have to move with it.
        TABLES(currentTableName).item(currentSectionName).add(AWGtomm2(4))
        TABLES(currentTableName).item(currentSectionName).add(AWGtomm2(3))
        TABLES(currentTableName).item(currentSectionName).add(AWGtomm2(2))
        ' AWGtomm2 is given Integer arguments for the numbered sizes and String arguments for the
        ' aught sizes below, so it accepts both. What it returns goes into the list through the
        ' late-bound add, so AWGtomm2 alone decides the element type of the list.
        TABLES(currentTableName).item(currentSectionName).add(AWGtomm2(1))
        ' The aught sizes go in as strings on purpose. Written bare, 1/0 would be Visual Basic's
        ' floating-point division and evaluate to Double.PositiveInfinity, and 2/0 to 4/0 would do
        ' the same, so all four would reach AWGtomm2 as one identical, meaningless value.
        TABLES(currentTableName).item(currentSectionName).add(AWGtomm2("1/0"))
        ' The aught strings are ordinary literals. The compiler cannot tell a misspelled size
        ' string from a valid one, so such a mistake shows up only when this line runs.
        TABLES(currentTableName).item(currentSectionName).add(AWGtomm2("2/0"))
        TABLES(currentTableName).item(currentSectionName).add(AWGtomm2("3/0"))
        ' 4/0 is index 12 of 24, the thirteenth entry and the last aught size. In every block of
        ' this section the thirteenth call is the 4/0 row, for example 223 in the ampacity block
        ' and 187 in the terminal block.
        TABLES(currentTableName).item(currentSectionName).add(AWGtomm2("4/0"))
        ' From here on the numbers continue the standard size series past 4/0 in kcmil, so 250 is
        ' larger than 4/0 and is not a gauge number.
        TABLES(currentTableName).item(currentSectionName).add(AWGtomm2(250))
        ' After 250 the size step is not constant: 50 up to 400, 100 up to 700, 50 to 750 and to
        ' 800, then 100 to 900 and 1000. Because the spacing is irregular, a loop with a fixed
        ' increment could not produce this list without dropping or adding sizes.
        TABLES(currentTableName).item(currentSectionName).add(AWGtomm2(300))
        TABLES(currentTableName).item(currentSectionName).add(AWGtomm2(350))
        TABLES(currentTableName).item(currentSectionName).add(AWGtomm2(400))
        TABLES(currentTableName).item(currentSectionName).add(AWGtomm2(500))
        TABLES(currentTableName).item(currentSectionName).add(AWGtomm2(600))
        ' 700 and 750 are only 50 apart. Their voltage-drop rows differ only in the first
        ' argument, 0.0622 against 0.062, so a swapped pair or a dropped digit between these two
        ' rows is easy to miss.
        TABLES(currentTableName).item(currentSectionName).add(AWGtomm2(700))
        TABLES(currentTableName).item(currentSectionName).add(AWGtomm2(750))
        TABLES(currentTableName).item(currentSectionName).add(AWGtomm2(800))
        TABLES(currentTableName).item(currentSectionName).add(AWGtomm2(900))
        ' Index 23 is the last entry. The 24th call of each of the three blocks below belongs to
        ' this size: 542, 448 and the row that starts with 0.049.
        TABLES(currentTableName).item(currentSectionName).add(AWGtomm2(1000))

        ' Each block starts from a reset tabCount, even the first one, where tabCount is already
        ' 0. This way no block depends on what the previous block left behind, and blocks can be
        ' reordered or copied on their own.
        tabCount = 0
        ' Ampacities rise with size, from 18 for 14 gauge to 542 for 1000. Adding or removing a
        ' single call moves every later value onto a different size.
        AddIt(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 18)
        ' Worked alignment: this second call, 24, pairs with index 1 of the size list, which is 12
        ' gauge. The first call, 18, pairs with 14 gauge at index 0.
        AddIt(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 24)
        AddIt(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 33)
        AddIt(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 43)
        AddIt(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 58)
        ' The sixth call, 79, belongs to the sixth size, 4 gauge. Removing only the 3 gauge call
        ' (90) would move 105 onto 3 gauge and every later value down one size, ending with 542 on
        ' 900 and no ampacity row at all for 1000.
        AddIt(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 79)
        AddIt(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 90)
        AddIt(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 105)
        AddIt(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 121)
        ' The four aught sizes take 145, 166, 189 and 223, rising by 21, 23 and 34. The 121 on the
        ' line before belongs to 1 gauge. 121 also appears in the terminal block, but there it is
        ' the 1/0 value, so values must be matched between blocks by position, not by number.
        AddIt(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 145)
        AddIt(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 166)
        AddIt(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 189)
        AddIt(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 223)
        ' 245 is the 250 kcmil value, the fourteenth call and index 13. From 4/0 to 250 the
        ' ampacity rises by only 22, from 223 to 245.
        AddIt(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 245)
        AddIt(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 281)
        AddIt(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 305)
        AddIt(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 328)
        ' 378 pairs with 500 kcmil: the size jumps 100 from 400 and the ampacity 50, from 328. The
        ' steps after it are 35, 39, 14, 13, 21 and 42, so no simple rule fits the tail, and each
        ' value has to be entered exactly as shown.
        AddIt(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 378)
        AddIt(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 413)
        AddIt(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 452)
        AddIt(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 466)
        AddIt(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 479)
        AddIt(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 500)
        ' 542 closes the block as its 24th call. Counting the calls since the reset above is the
        ' quickest check that the block still matches the 24 sizes.
        AddIt(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 542)

        ' This reset separates the ampacity rows from the terminal rows of the same section. The
        ' terminal block must start again at the 14 gauge row.
        tabCount = 0
        ' Terminal values, again one per size. Each one is below the ampacity of the same size in
        ' the block above, for example 16 against 18 for 14 gauge and 448 against 542 for 1000.
        ' The "60" argument is the same string on every terminal call in this routine.
        AddIt_Terminal(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 16, "60")
        ' Each terminal value is typed in, not computed from the ampacity of the same size. Across
        ' this block the ratio stays between about 0.82 and 0.89: 20/24 ≈ 0.83 here, 16/18 ≈ 0.89
        ' for 14 gauge and 27/33 ≈ 0.82 for 10 gauge. Changing an ampacity therefore leaves its
        ' terminal value as it was.
        AddIt_Terminal(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 20, "60")
        AddIt_Terminal(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 27, "60")
        AddIt_Terminal(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 36, "60")
        AddIt_Terminal(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 48, "60")
        AddIt_Terminal(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 66, "60")
        ' 76 is the 3 gauge terminal value, index 6. This is one of the rows that the 14-entry
        ' size lists of sections 6 and 8 leave out.
        AddIt_Terminal(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 76, "60")
        AddIt_Terminal(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 88, "60")
        AddIt_Terminal(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 102, "60")
        ' 121 here is the 1/0 terminal value. The same number in the ampacity block is the 1 gauge
        ' value, one position earlier.
        AddIt_Terminal(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 121, "60")
        AddIt_Terminal(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 138, "60")
        AddIt_Terminal(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 158, "60")
        AddIt_Terminal(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 187, "60")
        ' 205 is the 250 kcmil value, about 0.84 of the 245 ampacity for the same size.
        AddIt_Terminal(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 205, "60")
        AddIt_Terminal(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 234, "60")
        AddIt_Terminal(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 255, "60")
        AddIt_Terminal(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 274, "60")
        ' 315 pairs with 500 kcmil and with 378 in the ampacity block, a ratio of about 0.83.
        AddIt_Terminal(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 315, "60")
        AddIt_Terminal(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 343, "60")
        AddIt_Terminal(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 376, "60")
        AddIt_Terminal(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 387, "60")
        AddIt_Terminal(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 397, "60")
        AddIt_Terminal(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 415, "60")
        ' 448 is the 24th and last terminal call, for 1000. The "60" on each call is a literal,
        ' not a variable, so changing it for a whole section means editing all of that section's
        ' terminal calls.
        AddIt_Terminal(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 448, "60")

        tabCount = 0
        ' One voltage-drop row per size, in size order. The first argument falls from 10.2 for 14
        ' gauge to about 0.05 for the largest sizes, and the second stays between about 0.10 and
        ' 0.16. The second values keep floating-point tails such as 0.14250000000000002 and
        ' 0.11999999999999998; copying them with every digit keeps new sections bit-for-bit equal
        ' to these. The last argument, 2, counts both conductors of a single-phase loop, as
        ' opposed to √3 in the "/2/3" sections.
        AddVdOther(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 10.2, 0.15833333333333333, 2)
        ' This is the 12 gauge row. Between the listed gauges the first argument falls by about
        ' 1.5 to 1.7 per row: 10.2/6.6 ≈ 1.55, 6.6/3.9 ≈ 1.69 and 3.9/2.56 ≈ 1.52. After an edit,
        ' a ratio far outside that range points to a row placed on the wrong size.
        AddVdOther(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 6.6, 0.1475, 2)
        AddVdOther(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 3.9, 0.1366666666666667, 2)
        AddVdOther(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 2.56, 0.14250000000000002, 2)
        AddVdOther(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 1.61, 0.13916666666666666, 2)
        ' This is the 4 gauge row. From here the sizes step one gauge at a time, so the first
        ' argument falls less per row: 1.02/0.82 ≈ 1.24 from 4 to 3 gauge and 0.82/0.62 ≈ 1.32
        ' from 3 to 2 gauge.
        AddVdOther(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 1.02, 0.13083333333333333, 2)
        ' 0.82 is the 3 gauge row. It is one of the ten 1/1/1 rows that the 14-size sections leave
        ' out; the others are 14, 12 and 10 gauge and 300, 400, 600, 700, 800 and 900.
        AddVdOther(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 0.82, 0.12833333333333333, 2)
        AddVdOther(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 0.62, 0.12333333333333332, 2)
        ' 0.49 is the 1 gauge row, index 8, the last numbered gauge before the aught sizes.
        AddVdOther(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 0.49, 0.12583333333333332, 2)
        AddVdOther(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 0.39, 0.11999999999999998, 2)
        AddVdOther(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 0.33, 0.11749999999999998, 2)
        AddVdOther(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 0.253, 0.115, 2)
        ' From 4/0 on, the second argument repeats: 0.1125 on the 4/0, 250 and 300 rows,
        ' 0.10916666666666668 on 350 and 400, 0.10666666666666667 on 500 and 600, and
        ' 0.10416666666666667 on 700 through 900. The second value alone therefore cannot identify
        ' a row, but the first one can, since all 24 first values differ.
        AddVdOther(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 0.203, 0.1125, 2)
        AddVdOther(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 0.171, 0.1125, 2)
        ' 0.144 is the 300 kcmil row, index 14, one of the sizes absent from the 14-size sections.
        AddVdOther(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 0.144, 0.1125, 2)
        AddVdOther(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 0.125, 0.10916666666666668, 2)
        AddVdOther(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 0.108, 0.10916666666666668, 2)
        AddVdOther(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 0.089, 0.10666666666666667, 2)
        AddVdOther(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 0.075, 0.10666666666666667, 2)
        ' 0.0622 belongs to 700 and the 0.062 on the next line to 750; the two differ by only
        ' 0.0002.
        AddVdOther(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 0.0622, 0.10416666666666667, 2)
        AddVdOther(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 0.062, 0.10416666666666667, 2)
        AddVdOther(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 0.0544, 0.10416666666666667, 2)
        AddVdOther(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 0.0481, 0.10416666666666667, 2)
        ' The row with 0.049 and 0.10083333333333333 is for 1000. It is the 24th call and the last
        ' of this section.
        AddVdOther(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 0.049, 0.10083333333333333, 2)

        'space
        currentSectionName = "1/2/3"
        ' Every section key must differ from all the others, because Hashtable.Add rejects a
        ' duplicate with ArgumentException.
        TABLES(currentTableName).add(currentSectionName, New ArrayList)

        ' The sizes, ampacities and terminal values of this section repeat 1/1/1 row for row. The
        ' pair stays consistent only if an edit to one section is also made in the other.
        TABLES(currentTableName).item(currentSectionName).add(AWGtomm2(14))
        ' This section's ArrayList is a new object, separate from the 1/1/1 list. Adding to or
        ' removing from one list later does not change the other, even though their entries come
        ' from identical AWGtomm2 calls.
        TABLES(currentTableName).item(currentSectionName).add(AWGtomm2(12))
        TABLES(currentTableName).item(currentSectionName).add(AWGtomm2(10))
        TABLES(currentTableName).item(currentSectionName).add(AWGtomm2(8))
        TABLES(currentTableName).item(currentSectionName).add(AWGtomm2(6))
        TABLES(currentTableName).item(currentSectionName).add(AWGtomm2(4))
        TABLES(currentTableName).item(currentSectionName).add(AWGtomm2(3))
        TABLES(currentTableName).item(currentSectionName).add(AWGtomm2(2))
        TABLES(currentTableName).item(currentSectionName).add(AWGtomm2(1))
        TABLES(currentTableName).item(currentSectionName).add(AWGtomm2("1/0"))
        TABLES(currentTableName).item(currentSectionName).add(AWGtomm2("2/0"))
        TABLES(currentTableName).item(currentSectionName).add(AWGtomm2("3/0"))
        TABLES(currentTableName).item(currentSectionName).add(AWGtomm2("4/0"))
        TABLES(currentTableName).item(currentSectionName).add(AWGtomm2(250))
        TABLES(currentTableName).item(currentSectionName).add(AWGtomm2(300))
        TABLES(currentTableName).item(currentSectionName).add(AWGtomm2(350))
        TABLES(currentTableName).item(currentSectionName).add(AWGtomm2(400))
        TABLES(currentTableName).item(currentSectionName).add(AWGtomm2(500))
        TABLES(currentTableName).item(currentSectionName).add(AWGtomm2(600))
        TABLES(currentTableName).item(currentSectionName).add(AWGtomm2(700))
        TABLES(currentTableName).item(currentSectionName).add(AWGtomm2(750))
        TABLES(currentTableName).item(currentSectionName).add(AWGtomm2(800))
        TABLES(currentTableName).item(currentSectionName).add(AWGtomm2(900))
        TABLES(currentTableName).item(currentSectionName).add(AWGtomm2(1000))

        ' The 1/2/3 ampacity block starts again at 14 gauge. Its 24 values equal the 1/1/1 block
        ' call for call, from 18 first to 542 last.
        tabCount = 0
        AddIt(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 18)
        AddIt(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 24)
        AddIt(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 33)
        AddIt(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 43)
        AddIt(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 58)
        AddIt(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 79)
        AddIt(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 90)
        AddIt(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 105)
        AddIt(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 121)
        AddIt(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 145)
        ' 166 is the 2/0 value, index 10, the same as in 1/1/1.
        AddIt(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 166)
        AddIt(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 189)
        AddIt(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 223)
        AddIt(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 245)
        AddIt(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 281)
        AddIt(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 305)
        AddIt(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 328)
        AddIt(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 378)
        AddIt(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 413)
        AddIt(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 452)
        AddIt(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 466)
        AddIt(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 479)
        AddIt(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 500)
        ' This is the last call, 542 for 1000. The 24 calls match the 24 sizes above.
        AddIt(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 542)

        tabCount = 0
        ' 16 for 14 gauge, the first of 24 terminal values that equal 1/1/1 call for call.
        AddIt_Terminal(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 16, "60")
        AddIt_Terminal(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 20, "60")
        AddIt_Terminal(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 27, "60")
        AddIt_Terminal(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 36, "60")
        AddIt_Terminal(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 48, "60")
        AddIt_Terminal(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 66, "60")
        AddIt_Terminal(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 76, "60")
        AddIt_Terminal(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 88, "60")
        AddIt_Terminal(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 102, "60")
        AddIt_Terminal(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 121, "60")
        AddIt_Terminal(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 138, "60")
        AddIt_Terminal(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 158, "60")
        AddIt_Terminal(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 187, "60")
        AddIt_Terminal(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 205, "60")
        AddIt_Terminal(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 234, "60")
        AddIt_Terminal(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 255, "60")
        AddIt_Terminal(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 274, "60")
        AddIt_Terminal(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 315, "60")
        AddIt_Terminal(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 343, "60")
        AddIt_Terminal(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 376, "60")
        AddIt_Terminal(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 387, "60")
        AddIt_Terminal(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 397, "60")
        AddIt_Terminal(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 415, "60")
        ' 448 for 1000 ends the block at 24 calls.
        AddIt_Terminal(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 448, "60")

        tabCount = 0
        ' Math.Sqrt(3) ≈ 1.7320508 replaces the 2 used in 1/1/1, which is the usual three-phase
        ' factor. It is evaluated again on each of the 24 calls and gives the same value every
        ' time. The first two arguments on every row match 1/1/1 exactly.
        AddVdOther(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 10.2, 0.15833333333333333, Math.Sqrt(3))
        ' Only the multiplier differs from the 1/1/1 row for 12 gauge. Compared with the 2 used
        ' there, the ratio is √3/2 ≈ 0.866, so any result proportional to this argument comes out
        ' about 13 % lower in this section for the same size.
        AddVdOther(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 6.6, 0.1475, Math.Sqrt(3))
        AddVdOther(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 3.9, 0.1366666666666667, Math.Sqrt(3))
        AddVdOther(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 2.56, 0.14250000000000002, Math.Sqrt(3))
        AddVdOther(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 1.61, 0.13916666666666666, Math.Sqrt(3))
        AddVdOther(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 1.02, 0.13083333333333333, Math.Sqrt(3))
        AddVdOther(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 0.82, 0.12833333333333333, Math.Sqrt(3))
        AddVdOther(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 0.62, 0.12333333333333332, Math.Sqrt(3))
        AddVdOther(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 0.49, 0.12583333333333332, Math.Sqrt(3))
        AddVdOther(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 0.39, 0.11999999999999998, Math.Sqrt(3))
        ' This is the 2/0 row, with 0.33 and 0.11749999999999998 as in 1/1/1.
        AddVdOther(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 0.33, 0.11749999999999998, Math.Sqrt(3))
        AddVdOther(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 0.253, 0.115, Math.Sqrt(3))
        AddVdOther(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 0.203, 0.1125, Math.Sqrt(3))
        AddVdOther(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 0.171, 0.1125, Math.Sqrt(3))
        AddVdOther(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 0.144, 0.1125, Math.Sqrt(3))
        AddVdOther(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 0.125, 0.10916666666666668, Math.Sqrt(3))
        AddVdOther(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 0.108, 0.10916666666666668, Math.Sqrt(3))
        AddVdOther(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 0.089, 0.10666666666666667, Math.Sqrt(3))
        AddVdOther(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 0.075, 0.10666666666666667, Math.Sqrt(3))
        AddVdOther(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 0.0622, 0.10416666666666667, Math.Sqrt(3))
        AddVdOther(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 0.062, 0.10416666666666667, Math.Sqrt(3))
        AddVdOther(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 0.0544, 0.10416666666666667, Math.Sqrt(3))
        AddVdOther(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 0.0481, 0.10416666666666667, Math.Sqrt(3))
        ' The 1000 row closes the section as the 24th call.
        AddVdOther(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 0.049, 0.10083333333333333, Math.Sqrt(3))


        '5
        currentSectionName = "5/1/1"
        ' Same 24 sizes, in the same order, as the section 1 pair.
        TABLES(currentTableName).add(currentSectionName, New ArrayList)

        ' The entries from 14 gauge to 1000 are the same as in the section 1 lists. 12 gauge sits
        ' at index 1 here too, so in sections 1 and 5 each index means the same size.
        TABLES(currentTableName).item(currentSectionName).add(AWGtomm2(14))
        TABLES(currentTableName).item(currentSectionName).add(AWGtomm2(12))
        TABLES(currentTableName).item(currentSectionName).add(AWGtomm2(10))
        TABLES(currentTableName).item(currentSectionName).add(AWGtomm2(8))
        TABLES(currentTableName).item(currentSectionName).add(AWGtomm2(6))
        TABLES(currentTableName).item(currentSectionName).add(AWGtomm2(4))
        TABLES(currentTableName).item(currentSectionName).add(AWGtomm2(3))
        TABLES(currentTableName).item(currentSectionName).add(AWGtomm2(2))
        TABLES(currentTableName).item(currentSectionName).add(AWGtomm2(1))
        TABLES(currentTableName).item(currentSectionName).add(AWGtomm2("1/0"))
        TABLES(currentTableName).item(currentSectionName).add(AWGtomm2("2/0"))
        TABLES(currentTableName).item(currentSectionName).add(AWGtomm2("3/0"))
        TABLES(currentTableName).item(currentSectionName).add(AWGtomm2("4/0"))
        TABLES(currentTableName).item(currentSectionName).add(AWGtomm2(250))
        TABLES(currentTableName).item(currentSectionName).add(AWGtomm2(300))
        TABLES(currentTableName).item(currentSectionName).add(AWGtomm2(350))
        TABLES(currentTableName).item(currentSectionName).add(AWGtomm2(400))
        TABLES(currentTableName).item(currentSectionName).add(AWGtomm2(500))
        TABLES(currentTableName).item(currentSectionName).add(AWGtomm2(600))
        TABLES(currentTableName).item(currentSectionName).add(AWGtomm2(700))
        TABLES(currentTableName).item(currentSectionName).add(AWGtomm2(750))
        TABLES(currentTableName).item(currentSectionName).add(AWGtomm2(800))
        TABLES(currentTableName).item(currentSectionName).add(AWGtomm2(900))
        TABLES(currentTableName).item(currentSectionName).add(AWGtomm2(1000))

        tabCount = 0
        ' These ampacities are higher than those of 1/1/1 at every size, from 20 against 18 for 14
        ' gauge up to 545 against 542 for 1000.
        AddIt(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 20)
        ' 25 is the 12 gauge ampacity of this section. Every ampacity here is a multiple of 5,
        ' unlike section 1, which has values such as 18, 33 and 79.
        AddIt(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 25)
        AddIt(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 35)
        ' 50 is the 8 gauge value, index 3. 8 gauge is the size at which the lists of sections 6
        ' and 8 start.
        AddIt(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 50)
        AddIt(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 65)
        AddIt(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 85)
        AddIt(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 100)
        AddIt(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 115)
        AddIt(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 130)
        ' 150 is the 1/0 value, index 9.
        AddIt(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 150)
        AddIt(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 175)
        AddIt(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 200)
        AddIt(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 230)
        AddIt(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 255)
        AddIt(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 285)
        AddIt(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 310)
        AddIt(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 335)
        ' 380 pairs with 500 kcmil, index 17.
        AddIt(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 380)
        AddIt(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 420)
        AddIt(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 460)
        AddIt(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 475)
        AddIt(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 490)
        ' The gap to 1/1/1 varies from 1 at 12 gauge (25 against 24) to 20 at 900 (520 against
        ' 500), so no single offset turns one block into the other.
        AddIt(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 520)
        AddIt(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 545)

        tabCount = 0
        ' Every terminal value here is a multiple of 5 and stays below the ampacity of the same
        ' size, from 15 against 20 for 14 gauge up to 455 against 545 for 1000.
        AddIt_Terminal(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 15, "60")
        AddIt_Terminal(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 20, "60")
        ' The ratio of terminal value to ampacity varies more here than in section 1: 15/20 = 0.75
        ' for 14 gauge, 30/35 ≈ 0.86 for 10 gauge on this line, and 455/545 ≈ 0.83 for 1000.
        AddIt_Terminal(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 30, "60")
        AddIt_Terminal(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 40, "60")
        AddIt_Terminal(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 55, "60")
        AddIt_Terminal(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 70, "60")
        ' 85 is the 3 gauge terminal value, and the same number is the 4 gauge ampacity of this
        ' section. As elsewhere, equal numbers in different blocks are matched by position, not by
        ' value.
        AddIt_Terminal(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 85, "60")
        AddIt_Terminal(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 95, "60")
        AddIt_Terminal(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 110, "60")
        AddIt_Terminal(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 125, "60")
        AddIt_Terminal(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 145, "60")
        AddIt_Terminal(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 165, "60")
        AddIt_Terminal(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 195, "60")
        ' 215 is the 250 kcmil value, 40 below that size's ampacity of 255.
        AddIt_Terminal(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 215, "60")
        AddIt_Terminal(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 240, "60")
        AddIt_Terminal(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 260, "60")
        AddIt_Terminal(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 280, "60")
        AddIt_Terminal(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 320, "60")
        AddIt_Terminal(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 350, "60")
        AddIt_Terminal(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 385, "60")
        AddIt_Terminal(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 400, "60")
        AddIt_Terminal(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 410, "60")
        AddIt_Terminal(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 435, "60")
        ' 455 for 1000 is the 24th call; this block and the ampacity block above both have 24
        ' calls.
        AddIt_Terminal(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 455, "60")

        tabCount = 0
        ' These voltage-drop rows are identical to those of 1/1/1. The rows depend only on size
        ' and multiplier, not on the section they are loaded into.
        AddVdOther(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 10.2, 0.15833333333333333, 2)
        ' 6.6 again for 12 gauge. Sections 1 and 5 use the same first and second values on every
        ' row, so a change to a row here also has to be made in the three other sections with the
        ' 24-size list.
        AddVdOther(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 6.6, 0.1475, 2)
        AddVdOther(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 3.9, 0.1366666666666667, 2)
        AddVdOther(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 2.56, 0.14250000000000002, 2)
        AddVdOther(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 1.61, 0.13916666666666666, 2)
        AddVdOther(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 1.02, 0.13083333333333333, 2)
        AddVdOther(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 0.82, 0.12833333333333333, 2)
        AddVdOther(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 0.62, 0.12333333333333332, 2)
        AddVdOther(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 0.49, 0.12583333333333332, 2)
        AddVdOther(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 0.39, 0.11999999999999998, 2)
        AddVdOther(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 0.33, 0.11749999999999998, 2)
        AddVdOther(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 0.253, 0.115, 2)
        AddVdOther(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 0.203, 0.1125, 2)
        AddVdOther(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 0.171, 0.1125, 2)
        AddVdOther(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 0.144, 0.1125, 2)
        AddVdOther(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 0.125, 0.10916666666666668, 2)
        AddVdOther(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 0.108, 0.10916666666666668, 2)
        AddVdOther(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 0.089, 0.10666666666666667, 2)
        AddVdOther(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 0.075, 0.10666666666666667, 2)
        AddVdOther(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 0.0622, 0.10416666666666667, 2)
        AddVdOther(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 0.062, 0.10416666666666667, 2)
        AddVdOther(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 0.0544, 0.10416666666666667, 2)
        AddVdOther(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 0.0481, 0.10416666666666667, 2)
        ' This is the last 5/1/1 row, for 1000.
        AddVdOther(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 0.049, 0.10083333333333333, 2)

        'SPACE
        currentSectionName = "5/2/3"
        ' Repeats 5/1/1 row for row except for the voltage-drop multiplier.
        TABLES(currentTableName).add(currentSectionName, New ArrayList)

        ' 5/2/3 starts its own list. Each of its 24 entries comes from its own AWGtomm2 call, in
        ' the same order as 5/1/1.
        TABLES(currentTableName).item(currentSectionName).add(AWGtomm2(14))
        TABLES(currentTableName).item(currentSectionName).add(AWGtomm2(12))
        TABLES(currentTableName).item(currentSectionName).add(AWGtomm2(10))
        TABLES(currentTableName).item(currentSectionName).add(AWGtomm2(8))
        TABLES(currentTableName).item(currentSectionName).add(AWGtomm2(6))
        TABLES(currentTableName).item(currentSectionName).add(AWGtomm2(4))
        TABLES(currentTableName).item(currentSectionName).add(AWGtomm2(3))
        TABLES(currentTableName).item(currentSectionName).add(AWGtomm2(2))
        TABLES(currentTableName).item(currentSectionName).add(AWGtomm2(1))
        TABLES(currentTableName).item(currentSectionName).add(AWGtomm2("1/0"))
        TABLES(currentTableName).item(currentSectionName).add(AWGtomm2("2/0"))
        TABLES(currentTableName).item(currentSectionName).add(AWGtomm2("3/0"))
        TABLES(currentTableName).item(currentSectionName).add(AWGtomm2("4/0"))
        TABLES(currentTableName).item(currentSectionName).add(AWGtomm2(250))
        TABLES(currentTableName).item(currentSectionName).add(AWGtomm2(300))
        TABLES(currentTableName).item(currentSectionName).add(AWGtomm2(350))
        TABLES(currentTableName).item(currentSectionName).add(AWGtomm2(400))
        TABLES(currentTableName).item(currentSectionName).add(AWGtomm2(500))
        TABLES(currentTableName).item(currentSectionName).add(AWGtomm2(600))
        TABLES(currentTableName).item(currentSectionName).add(AWGtomm2(700))
        TABLES(currentTableName).item(currentSectionName).add(AWGtomm2(750))
        TABLES(currentTableName).item(currentSectionName).add(AWGtomm2(800))
        TABLES(currentTableName).item(currentSectionName).add(AWGtomm2(900))
        TABLES(currentTableName).item(currentSectionName).add(AWGtomm2(1000))

        tabCount = 0
        ' 20 for 14 gauge, the first of 24 ampacities that equal 5/1/1 call for call.
        AddIt(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 20)
        AddIt(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 25)
        AddIt(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 35)
        AddIt(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 50)
        AddIt(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 65)
        AddIt(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 85)
        AddIt(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 100)
        AddIt(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 115)
        AddIt(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 130)
        AddIt(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 150)
        AddIt(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 175)
        AddIt(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 200)
        AddIt(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 230)
        AddIt(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 255)
        AddIt(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 285)
        AddIt(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 310)
        AddIt(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 335)
        AddIt(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 380)
        AddIt(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 420)
        AddIt(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 460)
        AddIt(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 475)
        AddIt(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 490)
        AddIt(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 520)
        AddIt(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 545)

        tabCount = 0
        ' 15 for 14 gauge; all 24 terminal values equal those of 5/1/1.
        AddIt_Terminal(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 15, "60")
        AddIt_Terminal(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 20, "60")
        AddIt_Terminal(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 30, "60")
        AddIt_Terminal(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 40, "60")
        AddIt_Terminal(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 55, "60")
        AddIt_Terminal(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 70, "60")
        AddIt_Terminal(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 85, "60")
        AddIt_Terminal(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 95, "60")
        AddIt_Terminal(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 110, "60")
        AddIt_Terminal(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 125, "60")
        AddIt_Terminal(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 145, "60")
        AddIt_Terminal(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 165, "60")
        AddIt_Terminal(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 195, "60")
        AddIt_Terminal(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 215, "60")
        AddIt_Terminal(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 240, "60")
        AddIt_Terminal(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 260, "60")
        AddIt_Terminal(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 280, "60")
        AddIt_Terminal(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 320, "60")
        AddIt_Terminal(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 350, "60")
        AddIt_Terminal(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 385, "60")
        AddIt_Terminal(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 400, "60")
        AddIt_Terminal(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 410, "60")
        AddIt_Terminal(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 435, "60")
        AddIt_Terminal(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 455, "60")

        tabCount = 0
        ' This is the first 5/2/3 voltage-drop row, 10.2 for 14 gauge, with √3 in place of 2. The
        ' first two arguments of every row here match 5/1/1, and so also 1/1/1 and 1/2/3.
        AddVdOther(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 10.2, 0.15833333333333333, Math.Sqrt(3))
        AddVdOther(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 6.6, 0.1475, Math.Sqrt(3))
        AddVdOther(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 3.9, 0.1366666666666667, Math.Sqrt(3))
        AddVdOther(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 2.56, 0.14250000000000002, Math.Sqrt(3))
        AddVdOther(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 1.61, 0.13916666666666666, Math.Sqrt(3))
        AddVdOther(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 1.02, 0.13083333333333333, Math.Sqrt(3))
        AddVdOther(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 0.82, 0.12833333333333333, Math.Sqrt(3))
        AddVdOther(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 0.62, 0.12333333333333332, Math.Sqrt(3))
        AddVdOther(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 0.49, 0.12583333333333332, Math.Sqrt(3))
        AddVdOther(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 0.39, 0.11999999999999998, Math.Sqrt(3))
        AddVdOther(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 0.33, 0.11749999999999998, Math.Sqrt(3))
        AddVdOther(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 0.253, 0.115, Math.Sqrt(3))
        AddVdOther(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 0.203, 0.1125, Math.Sqrt(3))
        AddVdOther(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 0.171, 0.1125, Math.Sqrt(3))
        AddVdOther(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 0.144, 0.1125, Math.Sqrt(3))
        AddVdOther(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 0.125, 0.10916666666666668, Math.Sqrt(3))
        AddVdOther(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 0.108, 0.10916666666666668, Math.Sqrt(3))
        AddVdOther(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 0.089, 0.10666666666666667, Math.Sqrt(3))
        AddVdOther(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 0.075, 0.10666666666666667, Math.Sqrt(3))
        AddVdOther(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 0.0622, 0.10416666666666667, Math.Sqrt(3))
        AddVdOther(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 0.062, 0.10416666666666667, Math.Sqrt(3))
        AddVdOther(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 0.0544, 0.10416666666666667, Math.Sqrt(3))
        AddVdOther(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 0.0481, 0.10416666666666667, Math.Sqrt(3))
        ' This is the last row of the 24-size sections. The sections after it use the shorter
        ' list.
        AddVdOther(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 0.049, 0.10083333333333333, Math.Sqrt(3))
        '6
        currentSectionName = "6/1/1"
        ' This list has 14 sizes and starts at 8 gauge. 3 gauge and 300, 400, 600, 700, 800 and
        ' 900 are absent, so each block of this section has 14 calls, not 24.
        TABLES(currentTableName).add(currentSectionName, New ArrayList)

        ' 8 gauge is index 0 here, not index 3 as in sections 1 and 5. A value copied from those
        ' blocks must therefore be placed by its size, not by its position.
        TABLES(currentTableName).item(currentSectionName).add(AWGtomm2(8))
        TABLES(currentTableName).item(currentSectionName).add(AWGtomm2(6))
        TABLES(currentTableName).item(currentSectionName).add(AWGtomm2(4))
        ' 2 gauge follows 4 gauge directly. With no 3 gauge entry, 2 gauge is index 3 here,
        ' against index 7 in section 1.
        TABLES(currentTableName).item(currentSectionName).add(AWGtomm2(2))
        TABLES(currentTableName).item(currentSectionName).add(AWGtomm2(1))
        TABLES(currentTableName).item(currentSectionName).add(AWGtomm2("1/0"))
        TABLES(currentTableName).item(currentSectionName).add(AWGtomm2("2/0"))
        TABLES(currentTableName).item(currentSectionName).add(AWGtomm2("3/0"))
        TABLES(currentTableName).item(currentSectionName).add(AWGtomm2("4/0"))
        ' 250 is index 9, the first of the five sizes whose terminal entry in this section is -1.
        TABLES(currentTableName).item(currentSectionName).add(AWGtomm2(250))
        ' 350 follows 250 directly, and only 500, 750 and 1000 come above it, so the kcmil steps
        ' in this list are 100, 150, 250 and 250.
        TABLES(currentTableName).item(currentSectionName).add(AWGtomm2(350))
        TABLES(currentTableName).item(currentSectionName).add(AWGtomm2(500))
        TABLES(currentTableName).item(currentSectionName).add(AWGtomm2(750))
        ' 1000 is index 13, the 14th and last entry. Each block of this section must end with its
        ' 14th call on this size.
        TABLES(currentTableName).item(currentSectionName).add(AWGtomm2(1000))

        tabCount = 0
        ' Ampacities for the 14 sizes, from 75 for 8 gauge to 657 for 1000.
        AddIt(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 75)
        ' 100 for 6 gauge. These ampacities are higher than both 24-size sections at every shared
        ' size, for example 75 for 8 gauge against 43 in 1/1/1 and 50 in 5/1/1.
        AddIt(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 100)
        AddIt(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 125)
        AddIt(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 161)
        AddIt(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 182)
        AddIt(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 208)
        AddIt(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 236)
        AddIt(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 269)
        AddIt(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 304)
        ' 333 is the 250 kcmil ampacity, index 9. Its terminal counterpart in this section is the
        ' first -1.
        AddIt(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 333)
        AddIt(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 401)
        AddIt(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 481)
        AddIt(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 585)
        ' 657 for 1000 is the 14th call.
        AddIt(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 657)

        tabCount = 0
        ' Each positive terminal value in this section equals 0.85 times the ampacity of the same
        ' size, rounded up: 0.85 × 75 = 63.75 gives 64, 0.85 × 125 = 106.25 gives 107, and 0.85 ×
        ' 304 = 258.4 gives 259. The code does not compute this. If an ampacity changes, its
        ' terminal value has to be recomputed and typed in by hand.
        AddIt_Terminal(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 64, "60")
        AddIt_Terminal(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 85, "60")
        AddIt_Terminal(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 107, "60")
        AddIt_Terminal(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 137, "60")
        AddIt_Terminal(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 155, "60")
        AddIt_Terminal(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 177, "60")
        AddIt_Terminal(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 201, "60")
        AddIt_Terminal(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 229, "60")
        ' 259 for 4/0 is the ninth and last positive terminal value. The five calls that follow
        ' cover the remaining five sizes, so the block still has 14 calls.
        AddIt_Terminal(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 259, "60")
        ' The five largest sizes, 250 through 1000, get -1 where every other terminal entry in
        ' this routine is a positive current. If the size list of this section changes, -1 has to
        ' stay on exactly those five sizes.
        AddIt_Terminal(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, -1, "60")
        ' This is the second -1, for 350. Putting a real value in place of a -1 keeps the count at
        ' 14, so only the number on that line changes.
        AddIt_Terminal(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, -1, "60")
        AddIt_Terminal(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, -1, "60")
        AddIt_Terminal(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, -1, "60")
        ' This is the fifth -1, for 1000, and the 14th terminal call.
        AddIt_Terminal(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, -1, "60")



        tabCount = 0
        ' These 14 rows are the 1/1/1 rows for the same sizes, with the rows for 3 gauge and for
        ' 300, 400, 600, 700, 800 and 900 left out. For example, 2.56 is the 8 gauge row, 0.171 is
        ' the 250 row and 0.125 is the 350 row. Nothing links the copies, so a value corrected in
        ' 1/1/1 has to be corrected here, in 6/2/3 and in both section 8 blocks as well.
        AddVdOther(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 2.56, 0.14250000000000002, 2)
        ' 1.61 is the 6 gauge row: index 1 in this section but index 4 in section 1.
        AddVdOther(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 1.61, 0.13916666666666666, 2)
        AddVdOther(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 1.02, 0.13083333333333333, 2)
        AddVdOther(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 0.62, 0.12333333333333332, 2)
        AddVdOther(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 0.49, 0.12583333333333332, 2)
        ' 0.39 is the 1/0 row: index 5 here against 9 in the 24-size list.
        AddVdOther(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 0.39, 0.11999999999999998, 2)
        AddVdOther(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 0.33, 0.11749999999999998, 2)
        AddVdOther(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 0.253, 0.115, 2)
        AddVdOther(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 0.203, 0.1125, 2)
        ' The row with 0.171 and 0.1125 is for 250. 0.1125 is also the second argument on the 4/0
        ' row just above, so only the first argument tells these two rows apart.
        AddVdOther(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 0.171, 0.1125, 2)
        AddVdOther(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 0.125, 0.10916666666666668, 2)
        AddVdOther(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 0.089, 0.10666666666666667, 2)
        AddVdOther(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 0.062, 0.10416666666666667, 2)
        ' 0.049 is the 1000 row, the 14th call.
        AddVdOther(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 0.049, 0.10083333333333333, 2)

        'SPACE
        currentSectionName = "6/2/3"
        ' Repeats 6/1/1 row for row except for the voltage-drop multiplier, including the five -1
        ' terminal entries.
        TABLES(currentTableName).add(currentSectionName, New ArrayList)

        ' 6/2/3 builds its own 14-entry list, in the same order as 6/1/1, starting at 8 gauge.
        TABLES(currentTableName).item(currentSectionName).add(AWGtomm2(8))
        TABLES(currentTableName).item(currentSectionName).add(AWGtomm2(6))
        TABLES(currentTableName).item(currentSectionName).add(AWGtomm2(4))
        TABLES(currentTableName).item(currentSectionName).add(AWGtomm2(2))
        TABLES(currentTableName).item(currentSectionName).add(AWGtomm2(1))
        TABLES(currentTableName).item(currentSectionName).add(AWGtomm2("1/0"))
        TABLES(currentTableName).item(currentSectionName).add(AWGtomm2("2/0"))
        TABLES(currentTableName).item(currentSectionName).add(AWGtomm2("3/0"))
        TABLES(currentTableName).item(currentSectionName).add(AWGtomm2("4/0"))
        TABLES(currentTableName).item(currentSectionName).add(AWGtomm2(250))
        TABLES(currentTableName).item(currentSectionName).add(AWGtomm2(350))
        TABLES(currentTableName).item(currentSectionName).add(AWGtomm2(500))
        TABLES(currentTableName).item(currentSectionName).add(AWGtomm2(750))
        TABLES(currentTableName).item(currentSectionName).add(AWGtomm2(1000))

        tabCount = 0
        ' 75 for 8 gauge starts the 14 ampacities, which equal those of 6/1/1 call for call.
        AddIt(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 75)
        AddIt(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 100)
        AddIt(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 125)
        AddIt(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 161)
        AddIt(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 182)
        AddIt(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 208)
        AddIt(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 236)
        AddIt(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 269)
        AddIt(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 304)
        AddIt(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 333)
        AddIt(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 401)
        AddIt(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 481)
        AddIt(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 585)
        AddIt(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 657)

        tabCount = 0
        ' 64 for 8 gauge. The nine positive values and the five -1 entries follow 6/1/1 in the
        ' same order, and the rounded-up 0.85 × ampacity relation holds here as well.
        AddIt_Terminal(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 64, "60")
        AddIt_Terminal(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 85, "60")
        AddIt_Terminal(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 107, "60")
        AddIt_Terminal(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 137, "60")
        AddIt_Terminal(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 155, "60")
        AddIt_Terminal(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 177, "60")
        AddIt_Terminal(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 201, "60")
        AddIt_Terminal(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 229, "60")
        AddIt_Terminal(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 259, "60")
        ' -1 again on 250 through 1000, matching 6/1/1.
        AddIt_Terminal(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, -1, "60")
        AddIt_Terminal(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, -1, "60")
        AddIt_Terminal(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, -1, "60")
        AddIt_Terminal(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, -1, "60")
        AddIt_Terminal(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, -1, "60")

        tabCount = 0
        ' 2.56 for 8 gauge, with √3. The 14 rows are those of 6/1/1 with only the multiplier
        ' changed.
        AddVdOther(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 2.56, 0.14250000000000002, Math.Sqrt(3))
        AddVdOther(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 1.61, 0.13916666666666666, Math.Sqrt(3))
        AddVdOther(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 1.02, 0.13083333333333333, Math.Sqrt(3))
        AddVdOther(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 0.62, 0.12333333333333332, Math.Sqrt(3))
        AddVdOther(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 0.49, 0.12583333333333332, Math.Sqrt(3))
        AddVdOther(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 0.39, 0.11999999999999998, Math.Sqrt(3))
        AddVdOther(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 0.33, 0.11749999999999998, Math.Sqrt(3))
        AddVdOther(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 0.253, 0.115, Math.Sqrt(3))
        AddVdOther(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 0.203, 0.1125, Math.Sqrt(3))
        AddVdOther(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 0.171, 0.1125, Math.Sqrt(3))
        AddVdOther(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 0.125, 0.10916666666666668, Math.Sqrt(3))
        AddVdOther(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 0.089, 0.10666666666666667, Math.Sqrt(3))
        AddVdOther(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 0.062, 0.10416666666666667, Math.Sqrt(3))
        ' This is the last 6/2/3 row, for 1000.
        AddVdOther(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 0.049, 0.10083333333333333, Math.Sqrt(3))
        '8
        currentSectionName = "8/1/1"
        ' The same 14 sizes as section 6.
        TABLES(currentTableName).add(currentSectionName, New ArrayList)

        ' 8 gauge opens the section 8 list at index 0, as in section 6; the 14 sizes are the same
        ' in both sections.
        TABLES(currentTableName).item(currentSectionName).add(AWGtomm2(8))
        TABLES(currentTableName).item(currentSectionName).add(AWGtomm2(6))
        TABLES(currentTableName).item(currentSectionName).add(AWGtomm2(4))
        TABLES(currentTableName).item(currentSectionName).add(AWGtomm2(2))
        TABLES(currentTableName).item(currentSectionName).add(AWGtomm2(1))
        TABLES(currentTableName).item(currentSectionName).add(AWGtomm2("1/0"))
        TABLES(currentTableName).item(currentSectionName).add(AWGtomm2("2/0"))
        TABLES(currentTableName).item(currentSectionName).add(AWGtomm2("3/0"))
        TABLES(currentTableName).item(currentSectionName).add(AWGtomm2("4/0"))
        TABLES(currentTableName).item(currentSectionName).add(AWGtomm2(250))
        TABLES(currentTableName).item(currentSectionName).add(AWGtomm2(350))
        TABLES(currentTableName).item(currentSectionName).add(AWGtomm2(500))
        TABLES(currentTableName).item(currentSectionName).add(AWGtomm2(750))
        TABLES(currentTableName).item(currentSectionName).add(AWGtomm2(1000))

        ' Unlike sections 1, 5 and 6, section 8 has no AddIt_Terminal block. After this ampacity
        ' block, the next reset leads straight into the voltage-drop rows.
        tabCount = 0
        ' Lower than the section 6 ampacities at every size, from 54 against 75 for 8 gauge to 539
        ' against 657 for 1000.
        AddIt(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 54)
        ' The ratio to section 6 grows with size: 54/75 = 0.72 for 8 gauge, 71/100 = 0.71 for 6
        ' gauge, 240/304 ≈ 0.79 for 4/0 and 539/657 ≈ 0.82 for 1000. Because it is not a constant
        ' factor, these values cannot be derived from section 6 by a single multiplication.
        AddIt(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 71)
        AddIt(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 93)
        ' 121 for 2 gauge. The same number is the 1 gauge ampacity in 1/1/1, another case where
        ' equal values in different blocks belong to different sizes.
        AddIt(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 121)
        AddIt(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 140)
        AddIt(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 160)
        AddIt(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 183)
        AddIt(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 210)
        AddIt(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 240)
        ' 265 is the 250 kcmil value, index 9.
        AddIt(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 265)
        AddIt(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 321)
        AddIt(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 389)
        AddIt(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 478)
        ' 539 for 1000 is the 14th and last ampacity of 8/1/1.
        AddIt(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 539)

        tabCount = 0
        ' The same 14 rows as 6/1/1, in the same order.
        AddVdOther(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 2.56, 0.14250000000000002, 2)
        ' 1.61 for 6 gauge. The first row, 2.56 for 8 gauge, is on the line before.
        AddVdOther(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 1.61, 0.13916666666666666, 2)
        AddVdOther(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 1.02, 0.13083333333333333, 2)
        AddVdOther(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 0.62, 0.12333333333333332, 2)
        AddVdOther(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 0.49, 0.12583333333333332, 2)
        AddVdOther(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 0.39, 0.11999999999999998, 2)
        AddVdOther(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 0.33, 0.11749999999999998, 2)
        AddVdOther(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 0.253, 0.115, 2)
        AddVdOther(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 0.203, 0.1125, 2)
        AddVdOther(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 0.171, 0.1125, 2)
        AddVdOther(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 0.125, 0.10916666666666668, 2)
        AddVdOther(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 0.089, 0.10666666666666667, 2)
        AddVdOther(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 0.062, 0.10416666666666667, 2)
        ' This is the last 8/1/1 row, for 1000, the 14th call.
        AddVdOther(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 0.049, 0.10083333333333333, 2)


        'SPACE
        currentSectionName = "8/2/3"
        ' Repeats 8/1/1 row for row except for the voltage-drop multiplier.
        TABLES(currentTableName).add(currentSectionName, New ArrayList)

        ' The 8/2/3 list again has 14 entries, from 8 gauge to 1000.
        TABLES(currentTableName).item(currentSectionName).add(AWGtomm2(8))
        TABLES(currentTableName).item(currentSectionName).add(AWGtomm2(6))
        TABLES(currentTableName).item(currentSectionName).add(AWGtomm2(4))
        TABLES(currentTableName).item(currentSectionName).add(AWGtomm2(2))
        TABLES(currentTableName).item(currentSectionName).add(AWGtomm2(1))
        TABLES(currentTableName).item(currentSectionName).add(AWGtomm2("1/0"))
        TABLES(currentTableName).item(currentSectionName).add(AWGtomm2("2/0"))
        TABLES(currentTableName).item(currentSectionName).add(AWGtomm2("3/0"))
        TABLES(currentTableName).item(currentSectionName).add(AWGtomm2("4/0"))
        TABLES(currentTableName).item(currentSectionName).add(AWGtomm2(250))
        TABLES(currentTableName).item(currentSectionName).add(AWGtomm2(350))
        TABLES(currentTableName).item(currentSectionName).add(AWGtomm2(500))
        TABLES(currentTableName).item(currentSectionName).add(AWGtomm2(750))
        TABLES(currentTableName).item(currentSectionName).add(AWGtomm2(1000))

        ' The ampacities of 8/2/3 equal those of 8/1/1 call for call, 54 first and 539 last. As in
        ' 8/1/1, no terminal block follows.
        tabCount = 0
        AddIt(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 54)
        AddIt(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 71)
        AddIt(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 93)
        AddIt(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 121)
        AddIt(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 140)
        AddIt(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 160)
        AddIt(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 183)
        AddIt(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 210)
        AddIt(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 240)
        AddIt(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 265)
        AddIt(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 321)
        AddIt(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 389)
        AddIt(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 478)
        AddIt(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 539)

        tabCount = 0
        ' 2.56 for 8 gauge, with √3. This is the last voltage-drop block before the DC table is
        ' added.
        AddVdOther(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 2.56, 0.14250000000000002, Math.Sqrt(3))
        AddVdOther(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 1.61, 0.13916666666666666, Math.Sqrt(3))
        AddVdOther(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 1.02, 0.13083333333333333, Math.Sqrt(3))
        AddVdOther(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 0.62, 0.12333333333333332, Math.Sqrt(3))
        AddVdOther(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 0.49, 0.12583333333333332, Math.Sqrt(3))
        AddVdOther(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 0.39, 0.11999999999999998, Math.Sqrt(3))
        AddVdOther(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 0.33, 0.11749999999999998, Math.Sqrt(3))
        AddVdOther(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 0.253, 0.115, Math.Sqrt(3))
        AddVdOther(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 0.203, 0.1125, Math.Sqrt(3))
        AddVdOther(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 0.171, 0.1125, Math.Sqrt(3))
        AddVdOther(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 0.125, 0.10916666666666668, Math.Sqrt(3))
        AddVdOther(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 0.089, 0.10666666666666667, Math.Sqrt(3))
        AddVdOther(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 0.062, 0.10416666666666667, Math.Sqrt(3))
        ' This is the final section row. Across the eight sections the routine adds 4 × 24 + 4 ×
        ' 14 = 152 size entries, calls AddIt and AddVdOther 152 times each, and calls
        ' AddIt_Terminal 4 × 24 + 2 × 14 = 124 times. The difference comes from the two section 8
        ' blocks, which have no terminal calls.
        AddVdOther(TABLES, currentTableName, currentTableName2, currentSectionName, tabCount, 0.049, 0.10083333333333333, Math.Sqrt(3))

        ' Runs once, as the last step, after all eight sections are in place. The name is built
        ' from the second table: "NEC-USA-75-M_B" & "_DC" gives "NEC-USA-75-M_B_DC". Renaming
        ' currentTableName2 therefore renames the DC table as well, while renaming
        ' currentTableName does not.
        AddDCtoTables(TABLES, currentTableName2 & "_DC", False, False)

    End Sub


End Module
