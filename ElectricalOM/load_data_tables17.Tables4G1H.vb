' Fills a caller's Hashtable with two nested tables stored under the keys "4G1AH" and "4G1BH",
' then loads seventeen slash-separated keys of fixed numbers into them. For each key, its size
' list goes into table A as an ArrayList first. A run of AddIt calls follows, then a run of AddVd
' calls, each call receiving both table names, the key, a counter set back to 0 and one or two
' numbers in the same order as the size list. Eleven keys carry 16 entries per list and per run,
' and the last six carry 8. The work is a single straight-line pass with no branches: it throws on
' the first duplicate key and otherwise returns 0.
Partial Module load_data_tables17
    ''' <summary>
    ''' Works on the caller's Hashtable in place, so every table added here stays visible to the
    ''' caller afterwards. The function has no As clause, so it returns Object, and the add and item
    ''' calls on the nested tables are bound at run time, which needs Option Strict Off. A Nothing
    ''' argument raises NullReferenceException on the first Add. Hashtable.Add throws
    ''' ArgumentException for a key already present, so a second call on the same Hashtable fails
    ''' before anything new is written.
    ''' </summary>
    Friend Function load_17_tables4G1H(ByVal TABLES As Hashtable)
        ' Outer key for table A, which maps each slash-separated key to an ArrayList of sizes. The
        ' same string is handed to every AddIt and AddVd call, so it must match the key under
        ' which the table was stored here.
        Dim iTableNameA As String = "4G1AH"
        ' Outer key for table B. This function never writes into table B directly; it only passes
        ' the name to AddIt and AddVd together with the name of table A.
        Dim iTableNameB As String = "4G1BH"

        ' Table A is added before table B. If "4G1BH" already exists but "4G1AH" does not, this
        ' Add succeeds and the next one throws, which leaves an empty table A behind in TABLES.
        TABLES.Add(iTableNameA, New Hashtable())
        ' Both inner tables start empty. Every later write reaches them by looking up their names
        ' in TABLES rather than through a held reference, and the default Hashtable comparison of
        ' string keys is exact and case-sensitive, so the names must match character for
        ' character.
        TABLES.Add(iTableNameB, New Hashtable())

        'G.1 - A
        Dim ctr As Integer = 0
        ' keysizeA serves only this first key and is never reassigned; every later key goes
        ' through keysizeB. The Hashtable keeps the string value it was given, so reassigning a
        ' variable afterwards never alters a key that is already stored.
        Dim keysizeA As String = "1/1/1"
        ' Each key gets its own new ArrayList. TABLES(iTableNameA) returns Object, so add and item
        ' are resolved at run time, and a misspelt member name would fail only when the line runs
        ' rather than when the file is compiled.
        TABLES(iTableNameA).add(keysizeA, New ArrayList())
        ' Each literal keeps its own type, so the list holds boxed Integer values such as 1, 4 and
        ' 6 next to boxed Double values such as 1.5 and 2.5. DirectCast to Double on an Integer
        ' entry throws InvalidCastException, whereas CDbl accepts both types.
        TABLES(iTableNameA).item(keysizeA).add(1)
        TABLES(iTableNameA).item(keysizeA).add(1.5)
        TABLES(iTableNameA).item(keysizeA).add(2.5)
        TABLES(iTableNameA).item(keysizeA).add(4)
        TABLES(iTableNameA).item(keysizeA).add(6)
        TABLES(iTableNameA).item(keysizeA).add(10)
        TABLES(iTableNameA).item(keysizeA).add(16)
        TABLES(iTableNameA).item(keysizeA).add(25)
        TABLES(iTableNameA).item(keysizeA).add(35)
        TABLES(iTableNameA).item(keysizeA).add(50)
        TABLES(iTableNameA).item(keysizeA).add(70)
        TABLES(iTableNameA).item(keysizeA).add(95)
        TABLES(iTableNameA).item(keysizeA).add(120)
        TABLES(iTableNameA).item(keysizeA).add(150)
        TABLES(iTableNameA).item(keysizeA).add(185)
        ' The list ends at 240, so this key holds 16 entries, the same count as the AddIt run and
        ' the AddVd run that follow it.
        TABLES(iTableNameA).item(keysizeA).add(240)

        'G.1 - B
        ctr = 0
        ' This run passes 16 values, one for each entry of the size list and in the same order.
        ' Value N therefore sits beside list entry N: 19.5 beside 1, 77 beside 10 and 514 beside
        ' 240. ctr is 0 at the start of the run, and the values only rise along it.
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeA, ctr, 19.5)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeA, ctr, 25)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeA, ctr, 34)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeA, ctr, 45)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeA, ctr, 57)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeA, ctr, 77)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeA, ctr, 102)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeA, ctr, 133)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeA, ctr, 163)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeA, ctr, 202)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeA, ctr, 247)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeA, ctr, 296)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeA, ctr, 340)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeA, ctr, 388)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeA, ctr, 440)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeA, ctr, 514)

        'G.1 - Vd
        ctr = 0
        ' Each AddVd call carries two numbers. Along this run the first number falls from 42 to
        ' 0.19. The second number is 0 for the first seven calls, which line up with sizes 1 to
        ' 16, and becomes non-zero from the eighth call, which lines up with size 25.
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeA, ctr, 42, 0)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeA, ctr, 28, 0)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeA, ctr, 17, 0)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeA, ctr, 10, 0)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeA, ctr, 7, 0)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeA, ctr, 4.2, 0)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeA, ctr, 2.6, 0)
        ' First non-zero second value, 0.2 beside 1.65. From here the second value falls slowly to
        ' 0.16 at the sixteenth call.
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeA, ctr, 1.65, 0.2)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeA, ctr, 1.2, 0.195)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeA, ctr, 0.89, 0.185)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeA, ctr, 0.62, 0.18)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeA, ctr, 0.46, 0.175)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeA, ctr, 0.37, 0.17)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeA, ctr, 0.3, 0.17)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeA, ctr, 0.25, 0.165)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeA, ctr, 0.19, 0.16)

        'G.1 - A
        Dim keysizeB As String = "1/2/3"
        ' keysizeB is reassigned for each following key, and each new key is added to table A
        ' before its runs start. The AddIt and AddVd calls for a key therefore always find that
        ' key's size list already stored. The size list here has the same 16 sizes as the first
        ' key.
        TABLES(iTableNameA).add(keysizeB, New ArrayList())
        TABLES(iTableNameA).item(keysizeB).add(1)
        TABLES(iTableNameA).item(keysizeB).add(1.5)
        TABLES(iTableNameA).item(keysizeB).add(2.5)
        TABLES(iTableNameA).item(keysizeB).add(4)
        TABLES(iTableNameA).item(keysizeB).add(6)
        TABLES(iTableNameA).item(keysizeB).add(10)
        TABLES(iTableNameA).item(keysizeB).add(16)
        TABLES(iTableNameA).item(keysizeB).add(25)
        TABLES(iTableNameA).item(keysizeB).add(35)
        TABLES(iTableNameA).item(keysizeB).add(50)
        TABLES(iTableNameA).item(keysizeB).add(70)
        TABLES(iTableNameA).item(keysizeB).add(95)
        TABLES(iTableNameA).item(keysizeB).add(120)
        TABLES(iTableNameA).item(keysizeB).add(150)
        TABLES(iTableNameA).item(keysizeB).add(185)
        TABLES(iTableNameA).item(keysizeB).add(240)

        'G.1 - B
        ctr = 0
        ' Values run from 18 to 457. Each one is below the "1/1/1" value at the same position, for
        ' example 18 against 19.5 at size 1 and 457 against 514 at size 240.
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 18)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 23)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 31)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 41)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 52)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 70)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 92)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 120)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 147)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 181)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 221)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 264)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 303)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 346)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 392)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 457)

        'G.1 - Vd
        ctr = 0
        ' The first number opens at 36 rather than 42. Across all seventeen keys, every key ending
        ' in "/1" opens its AddVd run with 42, 28, 17, 10, 7, 4.2 and 2.6, and every key ending in
        ' "/3" opens with 36, 24, 14, 9.1, 6, 3.6 and 2.3.
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 36, 0)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 24, 0)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 14, 0)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 9.1, 0)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 6, 0)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 3.6, 0)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 2.3, 0)
        ' As in every run here, the second value turns non-zero at the eighth call. It starts at
        ' 0.25 and falls to 0.2 by the sixteenth call, against 0.2 down to 0.16 for "1/1/1".
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 1.45, 0.25)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 1.05, 0.24)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 0.79, 0.24)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 0.55, 0.23)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 0.41, 0.22)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 0.33, 0.22)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 0.29, 0.21)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 0.25, 0.21)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 0.21, 0.2)

        'G.1 - A
        keysizeB = "1/3/3"
        ' Same 16-entry size list again. Among the sixteen-entry keys, the size lists are
        ' identical and only the two runs differ.
        TABLES(iTableNameA).add(keysizeB, New ArrayList())
        TABLES(iTableNameA).item(keysizeB).add(1)
        TABLES(iTableNameA).item(keysizeB).add(1.5)
        TABLES(iTableNameA).item(keysizeB).add(2.5)
        TABLES(iTableNameA).item(keysizeB).add(4)
        TABLES(iTableNameA).item(keysizeB).add(6)
        TABLES(iTableNameA).item(keysizeB).add(10)
        TABLES(iTableNameA).item(keysizeB).add(16)
        TABLES(iTableNameA).item(keysizeB).add(25)
        TABLES(iTableNameA).item(keysizeB).add(35)
        TABLES(iTableNameA).item(keysizeB).add(50)
        TABLES(iTableNameA).item(keysizeB).add(70)
        TABLES(iTableNameA).item(keysizeB).add(95)
        TABLES(iTableNameA).item(keysizeB).add(120)
        TABLES(iTableNameA).item(keysizeB).add(150)
        TABLES(iTableNameA).item(keysizeB).add(185)
        TABLES(iTableNameA).item(keysizeB).add(240)

        'G.1 - B
        ctr = 0
        ' This is the lowest run of the 16-entry keys at every position, from 16 at size 1 up to
        ' 434 at size 240. Its first eight values, 16 through 112, reappear unchanged for
        ' "1/10/3".
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 16)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 21)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 28)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 37)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 48)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 65)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 86)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 112)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 137)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 169)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 207)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 249)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 286)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 327)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 371)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 434)

        'G.1 - Vd
        ctr = 0
        ' The first seven calls equal those of "1/2/3". From the eighth call the second values
        ' differ, 0.17 here against 0.25 there. The first numbers part from "1/2/3" at the tenth
        ' call, 0.78 against 0.79.
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 36, 0)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 24, 0)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 14, 0)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 9.1, 0)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 6, 0)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 3.6, 0)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 2.3, 0)
        ' From 0.17 the second value drops by 0.005 per step to 0.14, with 0.15 and 0.14 each
        ' appearing on two neighbouring calls.
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 1.45, 0.17)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 1.05, 0.165)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 0.78, 0.16)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 0.54, 0.155)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 0.4, 0.15)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 0.32, 0.15)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 0.26, 0.145)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 0.21, 0.14)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 0.165, 0.14)

        'G.1 - A
        keysizeB = "11/1/1"
        ' Fourth key. It shares table A with all the others, so its list is stored beside the
        ' earlier lists under its own string.
        TABLES(iTableNameA).add(keysizeB, New ArrayList())
        TABLES(iTableNameA).item(keysizeB).add(1)
        TABLES(iTableNameA).item(keysizeB).add(1.5)
        TABLES(iTableNameA).item(keysizeB).add(2.5)
        TABLES(iTableNameA).item(keysizeB).add(4)
        TABLES(iTableNameA).item(keysizeB).add(6)
        TABLES(iTableNameA).item(keysizeB).add(10)
        TABLES(iTableNameA).item(keysizeB).add(16)
        TABLES(iTableNameA).item(keysizeB).add(25)
        TABLES(iTableNameA).item(keysizeB).add(35)
        TABLES(iTableNameA).item(keysizeB).add(50)
        TABLES(iTableNameA).item(keysizeB).add(70)
        TABLES(iTableNameA).item(keysizeB).add(95)
        TABLES(iTableNameA).item(keysizeB).add(120)
        TABLES(iTableNameA).item(keysizeB).add(150)
        TABLES(iTableNameA).item(keysizeB).add(185)
        TABLES(iTableNameA).item(keysizeB).add(240)

        'G.1 - B
        ctr = 0
        ' These 16 values, 21 to 552, are repeated exactly for "12/1/1" and "12/2/1", and the
        ' first eight, 21 to 142, repeat for "11/8/1" and "13/3/1". Each copy is a separate set of
        ' calls, so changing one leaves the others as they were.
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 21)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 26)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 36)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 47)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 60)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 82)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 109)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 142)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 174)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 215)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 264)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 317)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 364)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 416)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 472)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 552)

        'G.1 - Vd
        ctr = 0
        ' Both numbers of every call match the "1/1/1" run. The two keys therefore differ only in
        ' their AddIt values, such as 21 here against 19.5 at size 1 and 552 against 514 at size
        ' 240.
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 42, 0)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 28, 0)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 17, 0)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 10, 0)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 7, 0)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 4.2, 0)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 2.6, 0)
        ' Second value 0.2 at the eighth call, as for "1/1/1", "12/1/1" and "12/2/1"; the 8-entry
        ' "/1" keys use 0.145 at this position instead.
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 1.65, 0.2)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 1.2, 0.195)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 0.89, 0.185)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 0.62, 0.18)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 0.46, 0.175)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 0.37, 0.17)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 0.3, 0.17)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 0.25, 0.165)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 0.19, 0.16)

        ''G.1 - A
        keysizeB = "11/2/3"
        ' Fifth key, again with the full 16-entry size list ending at 240.
        TABLES(iTableNameA).add(keysizeB, New ArrayList())
        TABLES(iTableNameA).item(keysizeB).add(1)
        TABLES(iTableNameA).item(keysizeB).add(1.5)
        TABLES(iTableNameA).item(keysizeB).add(2.5)
        TABLES(iTableNameA).item(keysizeB).add(4)
        TABLES(iTableNameA).item(keysizeB).add(6)
        TABLES(iTableNameA).item(keysizeB).add(10)
        TABLES(iTableNameA).item(keysizeB).add(16)
        TABLES(iTableNameA).item(keysizeB).add(25)
        TABLES(iTableNameA).item(keysizeB).add(35)
        TABLES(iTableNameA).item(keysizeB).add(50)
        TABLES(iTableNameA).item(keysizeB).add(70)
        TABLES(iTableNameA).item(keysizeB).add(95)
        TABLES(iTableNameA).item(keysizeB).add(120)
        TABLES(iTableNameA).item(keysizeB).add(150)
        TABLES(iTableNameA).item(keysizeB).add(185)
        TABLES(iTableNameA).item(keysizeB).add(240)

        'G.1 - B
        ctr = 0
        ' Values run from 20 to 496. Positions three to seven, 34, 45, 57, 77 and 102, equal the
        ' "1/1/1" run, while every other position differs, for example 20 against 19.5 at size 1
        ' and 132 against 133 at size 25.
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 20)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 26)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 34)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 45)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 57)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 77)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 102)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 132)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 161)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 198)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 241)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 289)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 331)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 377)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 426)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 496)

        'G.1 - Vd
        ctr = 0
        ' Identical, call for call and in both numbers, to the "1/2/3" run, so those two keys
        ' differ only in their AddIt values.
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 36, 0)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 24, 0)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 14, 0)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 9.1, 0)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 6, 0)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 3.6, 0)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 2.3, 0)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 1.45, 0.25)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 1.05, 0.24)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 0.79, 0.24)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 0.55, 0.23)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 0.41, 0.22)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 0.33, 0.22)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 0.29, 0.21)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 0.25, 0.21)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 0.21, 0.2)

        ''G.1 - A
        keysizeB = "11/3/3"
        ' Sixth key, with the same 16 sizes as every key up to "12/5/3".
        TABLES(iTableNameA).add(keysizeB, New ArrayList())
        TABLES(iTableNameA).item(keysizeB).add(1)
        TABLES(iTableNameA).item(keysizeB).add(1.5)
        TABLES(iTableNameA).item(keysizeB).add(2.5)
        TABLES(iTableNameA).item(keysizeB).add(4)
        TABLES(iTableNameA).item(keysizeB).add(6)
        TABLES(iTableNameA).item(keysizeB).add(10)
        TABLES(iTableNameA).item(keysizeB).add(16)
        TABLES(iTableNameA).item(keysizeB).add(25)
        TABLES(iTableNameA).item(keysizeB).add(35)
        TABLES(iTableNameA).item(keysizeB).add(50)
        TABLES(iTableNameA).item(keysizeB).add(70)
        TABLES(iTableNameA).item(keysizeB).add(95)
        TABLES(iTableNameA).item(keysizeB).add(120)
        TABLES(iTableNameA).item(keysizeB).add(150)
        TABLES(iTableNameA).item(keysizeB).add(185)
        TABLES(iTableNameA).item(keysizeB).add(240)

        'G.1 - B
        ctr = 0
        ' Values run from 17.5 to 466. This whole run, together with the AddVd run that follows,
        ' recurs unchanged for "12/5/3". The first eight values, 17.5 to 120, recur for "11/9/3"
        ' and "13/4/3".
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 17.5)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 22)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 30)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 40)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 51)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 69)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 92)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 120)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 147)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 182)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 223)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 267)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 308)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 352)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 399)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 466)

        'G.1 - Vd
        ctr = 0
        ' Same two numbers at every call as the "1/3/3" run, including the second values falling
        ' from 0.17 to 0.14.
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 36, 0)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 24, 0)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 14, 0)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 9.1, 0)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 6, 0)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 3.6, 0)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 2.3, 0)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 1.45, 0.17)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 1.05, 0.165)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 0.78, 0.16)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 0.54, 0.155)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 0.4, 0.15)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 0.32, 0.15)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 0.26, 0.145)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 0.21, 0.14)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 0.165, 0.14)

        'G.1 - A
        keysizeB = "12/1/1"
        ' Seventh key, with the same 16-entry size list.
        TABLES(iTableNameA).add(keysizeB, New ArrayList())
        TABLES(iTableNameA).item(keysizeB).add(1)
        TABLES(iTableNameA).item(keysizeB).add(1.5)
        TABLES(iTableNameA).item(keysizeB).add(2.5)
        TABLES(iTableNameA).item(keysizeB).add(4)
        TABLES(iTableNameA).item(keysizeB).add(6)
        TABLES(iTableNameA).item(keysizeB).add(10)
        TABLES(iTableNameA).item(keysizeB).add(16)
        TABLES(iTableNameA).item(keysizeB).add(25)
        TABLES(iTableNameA).item(keysizeB).add(35)
        TABLES(iTableNameA).item(keysizeB).add(50)
        TABLES(iTableNameA).item(keysizeB).add(70)
        TABLES(iTableNameA).item(keysizeB).add(95)
        TABLES(iTableNameA).item(keysizeB).add(120)
        TABLES(iTableNameA).item(keysizeB).add(150)
        TABLES(iTableNameA).item(keysizeB).add(185)
        TABLES(iTableNameA).item(keysizeB).add(240)

        'G.1 - B
        ctr = 0
        ' Identical to the "11/1/1" run, 21 to 552. Because each key is stored separately, editing
        ' either run does not change the other.
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 21)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 26)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 36)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 47)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 60)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 82)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 109)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 142)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 174)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 215)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 264)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 317)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 364)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 416)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 472)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 552)

        'G.1 - Vd
        ctr = 0
        ' Same numbers at every call as the "1/1/1" and "11/1/1" runs.
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 42, 0)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 28, 0)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 17, 0)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 10, 0)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 7, 0)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 4.2, 0)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 2.6, 0)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 1.65, 0.2)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 1.2, 0.195)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 0.89, 0.185)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 0.62, 0.18)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 0.46, 0.175)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 0.37, 0.17)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 0.3, 0.17)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 0.25, 0.165)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 0.19, 0.16)

        ''G.1 - A
        keysizeB = "12/2/1"
        ' Eighth key. Its key string differs from "12/1/1" in the middle part only, but its three
        ' data sets are the same.
        TABLES(iTableNameA).add(keysizeB, New ArrayList())
        TABLES(iTableNameA).item(keysizeB).add(1)
        TABLES(iTableNameA).item(keysizeB).add(1.5)
        TABLES(iTableNameA).item(keysizeB).add(2.5)
        TABLES(iTableNameA).item(keysizeB).add(4)
        TABLES(iTableNameA).item(keysizeB).add(6)
        TABLES(iTableNameA).item(keysizeB).add(10)
        TABLES(iTableNameA).item(keysizeB).add(16)
        TABLES(iTableNameA).item(keysizeB).add(25)
        TABLES(iTableNameA).item(keysizeB).add(35)
        TABLES(iTableNameA).item(keysizeB).add(50)
        TABLES(iTableNameA).item(keysizeB).add(70)
        TABLES(iTableNameA).item(keysizeB).add(95)
        TABLES(iTableNameA).item(keysizeB).add(120)
        TABLES(iTableNameA).item(keysizeB).add(150)
        TABLES(iTableNameA).item(keysizeB).add(185)
        TABLES(iTableNameA).item(keysizeB).add(240)

        'G.1 - B
        ctr = 0
        ' Same 16 values as "11/1/1" and "12/1/1", 21 to 552.
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 21)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 26)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 36)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 47)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 60)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 82)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 109)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 142)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 174)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 215)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 264)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 317)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 364)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 416)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 472)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 552)

        'G.1 - Vd
        ctr = 0
        ' Same as the "1/1/1" run call for call, so this key's data equals "12/1/1" entirely.
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 42, 0)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 28, 0)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 17, 0)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 10, 0)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 7, 0)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 4.2, 0)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 2.6, 0)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 1.65, 0.2)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 1.2, 0.195)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 0.89, 0.185)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 0.62, 0.18)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 0.46, 0.175)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 0.37, 0.17)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 0.3, 0.17)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 0.25, 0.165)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 0.19, 0.16)

        ''G.1 - A
        keysizeB = "12/3/3"
        ' Ninth key, with the full 16-entry size list.
        TABLES(iTableNameA).add(keysizeB, New ArrayList())
        TABLES(iTableNameA).item(keysizeB).add(1)
        TABLES(iTableNameA).item(keysizeB).add(1.5)
        TABLES(iTableNameA).item(keysizeB).add(2.5)
        TABLES(iTableNameA).item(keysizeB).add(4)
        TABLES(iTableNameA).item(keysizeB).add(6)
        TABLES(iTableNameA).item(keysizeB).add(10)
        TABLES(iTableNameA).item(keysizeB).add(16)
        TABLES(iTableNameA).item(keysizeB).add(25)
        TABLES(iTableNameA).item(keysizeB).add(35)
        TABLES(iTableNameA).item(keysizeB).add(50)
        TABLES(iTableNameA).item(keysizeB).add(70)
        TABLES(iTableNameA).item(keysizeB).add(95)
        TABLES(iTableNameA).item(keysizeB).add(120)
        TABLES(iTableNameA).item(keysizeB).add(150)
        TABLES(iTableNameA).item(keysizeB).add(185)
        TABLES(iTableNameA).item(keysizeB).add(240)

        'G.1 - B
        ctr = 0
        ' This is the highest run of the 16-entry keys at every position, from 25 at size 1 to 565
        ' at size 240, against 21 and 552 for "11/1/1".
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 25)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 32)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 43)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 56)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 71)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 95)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 125)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 162)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 197)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 242)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 294)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 351)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 402)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 454)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 507)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 565)

        'G.1 - Vd
        ctr = 0
        ' The first seven calls match the other "/3" keys. The second values start at 0.32 on the
        ' eighth call, and from the tenth call the first numbers, 0.82 down to 0.26, differ from
        ' both "1/2/3" and "1/3/3".
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 36, 0)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 24, 0)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 14, 0)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 9.1, 0)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 6, 0)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 3.6, 0)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 2.3, 0)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 1.45, 0.32)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 1.05, 0.31)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 0.82, 0.31)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 0.58, 0.3)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 0.44, 0.29)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 0.36, 0.28)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 0.32, 0.27)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 0.28, 0.26)
        ' The gap between the two numbers shrinks along this run from 1.45 − 0.32 = 1.13 at the
        ' eighth call to 0.26 − 0.25 = 0.01 at the last call.
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 0.26, 0.25)

        ''G.1 - A
        keysizeB = "12/4/3"
        ' Tenth key, again with 16 sizes.
        TABLES(iTableNameA).add(keysizeB, New ArrayList())
        TABLES(iTableNameA).item(keysizeB).add(1)
        TABLES(iTableNameA).item(keysizeB).add(1.5)
        TABLES(iTableNameA).item(keysizeB).add(2.5)
        TABLES(iTableNameA).item(keysizeB).add(4)
        TABLES(iTableNameA).item(keysizeB).add(6)
        TABLES(iTableNameA).item(keysizeB).add(10)
        TABLES(iTableNameA).item(keysizeB).add(16)
        TABLES(iTableNameA).item(keysizeB).add(25)
        TABLES(iTableNameA).item(keysizeB).add(35)
        TABLES(iTableNameA).item(keysizeB).add(50)
        TABLES(iTableNameA).item(keysizeB).add(70)
        TABLES(iTableNameA).item(keysizeB).add(95)
        TABLES(iTableNameA).item(keysizeB).add(120)
        TABLES(iTableNameA).item(keysizeB).add(150)
        TABLES(iTableNameA).item(keysizeB).add(185)
        TABLES(iTableNameA).item(keysizeB).add(240)

        'G.1 - B
        ctr = 0
        ' Values run from 22 to 497. The AddVd run below copies "12/3/3" exactly, so these two
        ' keys differ only here: 22 against 25 at size 1 and 497 against 565 at size 240.
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 22)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 28)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 37)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 49)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 62)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 84)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 110)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 142)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 173)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 213)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 259)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 309)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 353)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 400)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 446)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 497)

        'G.1 - Vd
        ctr = 0
        ' Identical, call for call, to the "12/3/3" AddVd run, with second values from 0.32 down
        ' to 0.25.
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 36, 0)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 24, 0)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 14, 0)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 9.1, 0)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 6, 0)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 3.6, 0)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 2.3, 0)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 1.45, 0.32)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 1.05, 0.31)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 0.82, 0.31)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 0.58, 0.3)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 0.44, 0.29)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 0.36, 0.28)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 0.32, 0.27)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 0.28, 0.26)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 0.26, 0.25)

        ''G.1 - A
        keysizeB = "12/5/3"
        ' Eleventh key and the last one with 16 entries; every key after it has a shorter list.
        TABLES(iTableNameA).add(keysizeB, New ArrayList())
        TABLES(iTableNameA).item(keysizeB).add(1)
        TABLES(iTableNameA).item(keysizeB).add(1.5)
        TABLES(iTableNameA).item(keysizeB).add(2.5)
        TABLES(iTableNameA).item(keysizeB).add(4)
        TABLES(iTableNameA).item(keysizeB).add(6)
        TABLES(iTableNameA).item(keysizeB).add(10)
        TABLES(iTableNameA).item(keysizeB).add(16)
        TABLES(iTableNameA).item(keysizeB).add(25)
        TABLES(iTableNameA).item(keysizeB).add(35)
        TABLES(iTableNameA).item(keysizeB).add(50)
        TABLES(iTableNameA).item(keysizeB).add(70)
        TABLES(iTableNameA).item(keysizeB).add(95)
        TABLES(iTableNameA).item(keysizeB).add(120)
        TABLES(iTableNameA).item(keysizeB).add(150)
        TABLES(iTableNameA).item(keysizeB).add(185)
        TABLES(iTableNameA).item(keysizeB).add(240)

        'G.1 - B
        ctr = 0
        ' Same sixteen values as "11/3/3", 17.5 to 466.
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 17.5)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 22)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 30)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 40)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 51)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 69)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 92)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 120)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 147)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 182)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 223)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 267)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 308)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 352)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 399)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 466)

        'G.1 - Vd
        ctr = 0
        ' Same as the "1/3/3" and "11/3/3" runs call for call, so "12/5/3" and "11/3/3" carry
        ' identical data throughout.
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 36, 0)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 24, 0)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 14, 0)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 9.1, 0)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 6, 0)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 3.6, 0)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 2.3, 0)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 1.45, 0.17)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 1.05, 0.165)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 0.78, 0.16)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 0.54, 0.155)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 0.4, 0.15)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 0.32, 0.15)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 0.26, 0.145)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 0.21, 0.14)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 0.165, 0.14)

        ''G.1 - A
        keysizeB = "1/9/1"
        ' From this key on, each size list stops at 25 and holds 8 entries, and both runs below
        ' have 8 calls each. Reading index 8 or above from these lists raises
        ' ArgumentOutOfRangeException.
        TABLES(iTableNameA).add(keysizeB, New ArrayList())
        TABLES(iTableNameA).item(keysizeB).add(1)
        TABLES(iTableNameA).item(keysizeB).add(1.5)
        TABLES(iTableNameA).item(keysizeB).add(2.5)
        TABLES(iTableNameA).item(keysizeB).add(4)
        TABLES(iTableNameA).item(keysizeB).add(6)
        TABLES(iTableNameA).item(keysizeB).add(10)
        TABLES(iTableNameA).item(keysizeB).add(16)
        ' Last entry for this key. The runs below stop after 8 calls to match.
        TABLES(iTableNameA).item(keysizeB).add(25)

        'G.1 - B
        ctr = 0
        ' These eight values equal the first eight of "1/1/1", from 19.5 at size 1 to 133 at size
        ' 25.
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 19.5)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 25)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 34)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 45)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 57)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 77)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 102)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 133)

        'G.1 - Vd
        ctr = 0
        ' The first seven calls repeat "1/1/1". Only the eighth call differs, pairing 1.65 with
        ' 0.145 where "1/1/1" pairs 1.65 with 0.2.
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 42, 0)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 28, 0)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 17, 0)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 10, 0)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 7, 0)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 4.2, 0)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 2.6, 0)
        ' Only call in this run with a non-zero second value. Every 8-entry key ending in "/1"
        ' ends its AddVd run with 1.65 and 0.145.
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 1.65, 0.145)

        ''G.1 - A
        keysizeB = "1/10/3"
        ' Second 8-entry key; its size list again ends at 25.
        TABLES(iTableNameA).add(keysizeB, New ArrayList())
        TABLES(iTableNameA).item(keysizeB).add(1)
        TABLES(iTableNameA).item(keysizeB).add(1.5)
        TABLES(iTableNameA).item(keysizeB).add(2.5)
        TABLES(iTableNameA).item(keysizeB).add(4)
        TABLES(iTableNameA).item(keysizeB).add(6)
        TABLES(iTableNameA).item(keysizeB).add(10)
        TABLES(iTableNameA).item(keysizeB).add(16)
        TABLES(iTableNameA).item(keysizeB).add(25)

        'G.1 - B
        ctr = 0
        ' The first eight values of "1/3/3", from 16 at size 1 to 112 at size 25.
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 16)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 21)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 28)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 37)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 48)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 65)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 86)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 112)

        'G.1 - Vd
        ctr = 0
        ' Opens with the shared "/3" sequence 36 down to 2.3 with zero second values. The eighth
        ' call pairs 1.45 with 0.125, against 0.17 for "1/3/3".
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 36, 0)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 24, 0)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 14, 0)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 9.1, 0)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 6, 0)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 3.6, 0)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 2.3, 0)
        ' Every 8-entry key ending in "/3" ends with 1.45 and 0.125.
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 1.45, 0.125)

        ''G.1 - A
        keysizeB = "11/8/1"
        ' Third 8-entry key, holding sizes 1 to 25.
        TABLES(iTableNameA).add(keysizeB, New ArrayList())
        TABLES(iTableNameA).item(keysizeB).add(1)
        TABLES(iTableNameA).item(keysizeB).add(1.5)
        TABLES(iTableNameA).item(keysizeB).add(2.5)
        TABLES(iTableNameA).item(keysizeB).add(4)
        TABLES(iTableNameA).item(keysizeB).add(6)
        TABLES(iTableNameA).item(keysizeB).add(10)
        TABLES(iTableNameA).item(keysizeB).add(16)
        TABLES(iTableNameA).item(keysizeB).add(25)

        'G.1 - B
        ctr = 0
        ' The first eight values of "11/1/1", 21 to 142. The "13/3/1" run repeats them exactly.
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 21)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 26)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 36)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 47)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 60)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 82)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 109)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 142)

        'G.1 - Vd
        ctr = 0
        ' Same numbers as the "1/9/1" run, including the closing 1.65 and 0.145.
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 42, 0)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 28, 0)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 17, 0)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 10, 0)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 7, 0)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 4.2, 0)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 2.6, 0)
        ' With this call the key's AddVd run has 8 calls, matching its 8 sizes and 8 AddIt values.
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 1.65, 0.145)

        ''G.1 - A
        keysizeB = "11/9/3"
        ' Fourth 8-entry key, holding sizes 1 to 25.
        TABLES(iTableNameA).add(keysizeB, New ArrayList())
        TABLES(iTableNameA).item(keysizeB).add(1)
        TABLES(iTableNameA).item(keysizeB).add(1.5)
        TABLES(iTableNameA).item(keysizeB).add(2.5)
        TABLES(iTableNameA).item(keysizeB).add(4)
        TABLES(iTableNameA).item(keysizeB).add(6)
        TABLES(iTableNameA).item(keysizeB).add(10)
        TABLES(iTableNameA).item(keysizeB).add(16)
        TABLES(iTableNameA).item(keysizeB).add(25)

        'G.1 - B
        ctr = 0
        ' The first eight values of "11/3/3", from 17.5 at size 1 to 120 at size 25, also used by
        ' "13/4/3".
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 17.5)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 22)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 30)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 40)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 51)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 69)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 92)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 120)

        'G.1 - Vd
        ctr = 0
        ' Same as the "1/10/3" run: the "/3" opening followed by 1.45 and 0.125.
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 36, 0)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 24, 0)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 14, 0)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 9.1, 0)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 6, 0)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 3.6, 0)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 2.3, 0)
        ' Eighth and last call for this key.
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 1.45, 0.125)

        ''G.1 - A
        keysizeB = "13/3/1"
        ' Fifth 8-entry key. Its data matches "11/8/1" in every run.
        TABLES(iTableNameA).add(keysizeB, New ArrayList())
        TABLES(iTableNameA).item(keysizeB).add(1)
        TABLES(iTableNameA).item(keysizeB).add(1.5)
        TABLES(iTableNameA).item(keysizeB).add(2.5)
        TABLES(iTableNameA).item(keysizeB).add(4)
        TABLES(iTableNameA).item(keysizeB).add(6)
        TABLES(iTableNameA).item(keysizeB).add(10)
        TABLES(iTableNameA).item(keysizeB).add(16)
        TABLES(iTableNameA).item(keysizeB).add(25)

        'G.1 - B
        ctr = 0
        ' Same eight values as "11/8/1", 21 to 142.
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 21)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 26)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 36)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 47)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 60)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 82)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 109)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 142)

        'G.1 - Vd
        ctr = 0
        ' Same eight calls as "1/9/1" and "11/8/1", ending with 1.65 and 0.145.
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 42, 0)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 28, 0)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 17, 0)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 10, 0)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 7, 0)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 4.2, 0)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 2.6, 0)
        ' Closes the run for this key.
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 1.65, 0.145)

        ''G.1 - A
        keysizeB = "13/4/3"
        ' Last key added. Its data matches "11/9/3" in every run.
        TABLES(iTableNameA).add(keysizeB, New ArrayList())
        TABLES(iTableNameA).item(keysizeB).add(1)
        TABLES(iTableNameA).item(keysizeB).add(1.5)
        TABLES(iTableNameA).item(keysizeB).add(2.5)
        TABLES(iTableNameA).item(keysizeB).add(4)
        TABLES(iTableNameA).item(keysizeB).add(6)
        TABLES(iTableNameA).item(keysizeB).add(10)
        TABLES(iTableNameA).item(keysizeB).add(16)
        TABLES(iTableNameA).item(keysizeB).add(25)

        'G.1 - B
        ctr = 0
        ' Same eight values as "11/9/3", 17.5 to 120.
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 17.5)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 22)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 30)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 40)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 51)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 69)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 92)
        AddIt(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 120)

        'G.1 - Vd
        ctr = 0
        ' Same eight calls as "1/10/3" and "11/9/3".
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 36, 0)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 24, 0)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 14, 0)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 9.1, 0)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 6, 0)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 3.6, 0)
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 2.3, 0)
        ' Final AddVd call. After it, table A holds 17 keys: eleven lists of 16 sizes and six
        ' lists of 8.
        AddVd(TABLES, iTableNameA, iTableNameB, keysizeB, ctr, 1.45, 0.125)


        ' This is the only exit that returns a value, so every call that finishes returns a boxed
        ' Integer 0. Any failure, such as a duplicate key, surfaces as an exception rather than
        ' through this value.
        Return 0
    End Function


End Module
