' Fills the caller's Hashtable with cable data under three keys: an inner Hashtable under TABLEA,
' another under TABLEB, and a Dictionary(Of Double, Double) under TABLEB with "_DC" appended. For
' each reference string, the TABLEA table gets an ArrayList of conductor sizes in ascending order.
' After each list, two series follow: values passed to AddIt, then pairs passed to AddVd, one call
' per size in the same order, with iii set back to 0 before each series. Everything works by
' changing TABLES in place, and the function always returns 0. Hashtable.Add rejects keys that
' already exist, so the function can run only once against a given TABLES.
Partial Module load_cables_flexible_4F
    ''' <summary>
    ''' Every access below goes through late binding. TABLES(key) returns Object, so each .add and
    ''' .item call is resolved at run time, which needs Option Strict Off. A misspelled member name
    ''' therefore fails at run time with MissingMemberException instead of at compile time.
    ''' </summary>
    Friend Function load_tablesRubber85Single(ByVal TABLES As  _
    System.Collections.Hashtable) As Object
        ' Key of the table that maps each reference string to its ArrayList of sizes. The same
        ' string is passed as the second argument of every AddIt and AddVd call.
        Dim TABLEA As String = "4F1.16A"
        ' Key of the second table. In this file it is only created empty, passed as the third
        ' argument to AddIt and AddVd, and used as the prefix of the "_DC" key at the end.
        Dim TABLEB As String = "4F1.16B"

        ' Hashtable.Add throws ArgumentException when the key is already present. A second call
        ' with the same TABLES therefore fails here, before anything else is changed.
        TABLES.Add(TABLEA, New System.Collections.Hashtable)
        ' If only the TABLEB key already exists, this throws after TABLEA has been added. TABLES
        ' is then left holding an empty TABLEA table.
        TABLES.Add(TABLEB, New System.Collections.Hashtable)

        ' (R)D+N(B)+P(X)+PE(N) ou D+PE
        Dim iii As Integer = 0
        ' Holds the current reference key. It is reassigned at the start of each block, and every
        ' call in that block passes the value set there.
        Dim ref As String

        ' Reference strings are Hashtable keys compared as exact strings with the default
        ' comparer. Lookups must use this spelling character for character; for example, "3/1/1 "
        ' with a trailing space would not match.
        ref = "3/1/1"
        ' Creates an empty ArrayList for this reference. Each following .item(ref) call fetches
        ' this same object and appends to it, so the list grows in the order the lines appear.
        TABLES(TABLEA).add(ref, New ArrayList)
        ' Integer literals such as 1, 4 and 6 are boxed as Integer, while 1.5 and 2.5 are boxed as
        ' Double, so the list mixes both types. Code that compares entries with Equals must allow
        ' for this: boxed Integer 4 does not Equals boxed Double 4.0.
        TABLES(TABLEA).item(ref).add(1)      'polos fase
        TABLES(TABLEA).item(ref).add(1.5)      'polos fase
        TABLES(TABLEA).item(ref).add(2.5)      'polos fase
        ' Fourth entry. By position, it lines up with the fourth AddIt value (40.0) and the fourth
        ' AddVd pair (12.0, 0).
        TABLES(TABLEA).item(ref).add(4)      'polos fase
        TABLES(TABLEA).item(ref).add(6)      'polos fase
        TABLES(TABLEA).item(ref).add(10)      'polos fase
        TABLES(TABLEA).item(ref).add(16)      'polos fase
        TABLES(TABLEA).item(ref).add(25)      'polos fase
        TABLES(TABLEA).item(ref).add(35)      'polos fase
        TABLES(TABLEA).item(ref).add(50)      'polos fase
        TABLES(TABLEA).item(ref).add(70)      'polos fase
        TABLES(TABLEA).item(ref).add(95)      'polos fase
        TABLES(TABLEA).item(ref).add(120)      'polos fase
        TABLES(TABLEA).item(ref).add(150)      'polos fase
        TABLES(TABLEA).item(ref).add(185)      'polos fase
        TABLES(TABLEA).item(ref).add(240)      'polos fase
        TABLES(TABLEA).item(ref).add(300)      'polos fase
        TABLES(TABLEA).item(ref).add(400)      'polos fase
        TABLES(TABLEA).item(ref).add(500)      'polos fase
        ' 630 closes the list at 20 sizes in ascending order. Each of the two series below has
        ' exactly 20 calls to match.
        TABLES(TABLEA).item(ref).add(630)      'polos fase

        ' Set back before the first series so that it starts at 0, like every later series.
        iii = 0
        ' First of 20 AddIt values, given in size order: 17.0 is first and lines up with size 1,
        ' and 975.0 is twentieth and lines up with 630. No call names its size, so order alone
        ' ties a value to a size.
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 17.0)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 22.0)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 30.0)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 40.0)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 52.0)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 72.0)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 96.0)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 127.0)
        ' Ninth call, so it lines up with the ninth size, 35. Moving a size in the list above
        ' without moving this value would shift every later pairing by one.
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 157.0)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 190.0)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 242.0)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 293.0)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 339.0)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 372.0)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 428.0)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 510.0)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 593.0)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 719.0)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 835.0)
        ' Twentieth and last value. Adding or removing a size above needs a matching change both
        ' here and in the AddVd series, because both are linked to the sizes purely by position.
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 975.0)

        ' Set back so that the AddVd series starts again from 0 and is not carried on from the
        ' AddIt run.
        iii = 0
        ' AddVd takes two values per size. In this block the second value is 0 for the seven sizes
        ' from 1 to 16 and nonzero from the 25 entry on.
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 46.0, 0)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 31.0, 0)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 18.0, 0)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 12.0, 0)
        ' Fifth pair, so it lines up with size 6 and the fifth AddIt value, 52.0.
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 7.7, 0)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 4.6, 0)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 2.9, 0)
        ' Eighth pair, lining up with size 25. It is the first pair in this block with a nonzero
        ' second value.
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 1.85, 0.32)
        ' Ninth pair, so size 35. Together with the ninth AddIt value of 157.0, this is the full
        ' set of numbers this block gives for 35.
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 1.35, 0.31)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 1.0, 0.3)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 0.68, 0.29)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 0.51, 0.28)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 0.4, 0.27)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 0.33, 0.27)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 0.27, 0.27)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 0.21, 0.26)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 0.17, 0.26)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 0.14, 0.26)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 0.115, 0.26)
        ' Twentieth pair, lining up with 630.
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 0.1, 0.25)

        ' (R)D+N(B)+P(X)+PE(N) ou D+PE
        ref = "3/2/3"
        ' Starts the 3/2/3 block, with the same layout as 3/1/1: 20 sizes, then 20 AddIt values,
        ' then 20 AddVd pairs.
        TABLES(TABLEA).add(ref, New ArrayList)

        ' The same 20 sizes as 3/1/1, but in a separate ArrayList. Editing one reference's list
        ' leaves the others unchanged.
        TABLES(TABLEA).item(ref).add(1)      'polos fase
        TABLES(TABLEA).item(ref).add(1.5)      'polos fase
        TABLES(TABLEA).item(ref).add(2.5)      'polos fase
        TABLES(TABLEA).item(ref).add(4)      'polos fase
        TABLES(TABLEA).item(ref).add(6)      'polos fase
        TABLES(TABLEA).item(ref).add(10)      'polos fase
        TABLES(TABLEA).item(ref).add(16)      'polos fase
        TABLES(TABLEA).item(ref).add(25)      'polos fase
        TABLES(TABLEA).item(ref).add(35)      'polos fase
        TABLES(TABLEA).item(ref).add(50)      'polos fase
        TABLES(TABLEA).item(ref).add(70)      'polos fase
        TABLES(TABLEA).item(ref).add(95)      'polos fase
        TABLES(TABLEA).item(ref).add(120)      'polos fase
        TABLES(TABLEA).item(ref).add(150)      'polos fase
        TABLES(TABLEA).item(ref).add(185)      'polos fase
        TABLES(TABLEA).item(ref).add(240)      'polos fase
        TABLES(TABLEA).item(ref).add(300)      'polos fase
        TABLES(TABLEA).item(ref).add(400)      'polos fase
        TABLES(TABLEA).item(ref).add(500)      'polos fase
        TABLES(TABLEA).item(ref).add(630)      'polos fase

        ' Set back to 0 before this block's AddIt series.
        iii = 0
        ' Size for size, these values are lower than the 3/1/1 series. For size 1 the value is
        ' 15.0 here against 17.0 there.
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 15.0)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 19.5)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 27.0)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 36.0)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 46.0)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 63.0)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 85.0)
        ' Eighth value, so size 25, giving 112.0 against 127.0 in 3/1/1.
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 112.0)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 138.0)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 167.0)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 213.0)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 258.0)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 298.0)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 334.0)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 379.0)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 443.0)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 506.0)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 602.0)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 689.0)
        ' Twentieth value, lining up with 630.
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 791.0)

        ' Set back to 0 before this block's AddVd pairs.
        iii = 0
        ' As in 3/1/1, the second value stays 0 through size 16.
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 40.0, 0)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 26.0, 0)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 16.0, 0)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 10.0, 0)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 6.7, 0)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 4.0, 0)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 2.5, 0)
        ' Eighth pair, lining up with 25, where the second value first becomes nonzero (0.28).
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 1.6, 0.28)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 1.15, 0.27)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 0.87, 0.26)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 0.6, 0.25)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 0.44, 0.25)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 0.35, 0.24)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 0.29, 0.24)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 0.23, 0.23)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 0.18, 0.23)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 0.15, 0.23)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 0.13, 0.22)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 0.105, 0.22)
        ' Last of 20 pairs, for 630.
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 0.085, 0.22)

        ' TRIFASICA
        ' (R)D+N(B)+P(X)+PE(N) ou D+PE
        ref = "1/1/1"
        ' Starts the 1/1/1 block, again with 20 sizes from 1 to 630.
        TABLES(TABLEA).add(ref, New ArrayList)
        ' Same mixed Integer and Double boxing as the earlier lists. For example, 1 is stored as
        ' Integer and 1.5 as Double.
        TABLES(TABLEA).item(ref).add(1)      'polos 3 fase
        TABLES(TABLEA).item(ref).add(1.5)      'polos 3 fase
        TABLES(TABLEA).item(ref).add(2.5)      'polos 3 fase
        TABLES(TABLEA).item(ref).add(4)      'polos 3 fase
        TABLES(TABLEA).item(ref).add(6)      'polos 3 fase
        TABLES(TABLEA).item(ref).add(10)      'polos 3 fase
        TABLES(TABLEA).item(ref).add(16)      'polos 3 fase
        TABLES(TABLEA).item(ref).add(25)      'polos 3 fase
        TABLES(TABLEA).item(ref).add(35)      'polos 3 fase
        TABLES(TABLEA).item(ref).add(50)      'polos 3 fase
        TABLES(TABLEA).item(ref).add(70)      'polos 3 fase
        TABLES(TABLEA).item(ref).add(95)      'polos 3 fase
        TABLES(TABLEA).item(ref).add(120)      'polos 3 fase
        TABLES(TABLEA).item(ref).add(150)      'polos 3 fase
        TABLES(TABLEA).item(ref).add(185)      'polos 3 fase
        TABLES(TABLEA).item(ref).add(240)      'polos 3 fase
        TABLES(TABLEA).item(ref).add(300)      'polos 3 fase
        TABLES(TABLEA).item(ref).add(400)      'polos 3 fase
        TABLES(TABLEA).item(ref).add(500)      'polos 3 fase
        TABLES(TABLEA).item(ref).add(630)      'polos 3 fase

        ' Set back to 0 before the 1/1/1 AddIt series.
        iii = 0
        ' These values are written as Integer literals (19, 25, ...), not as Double literals like
        ' 17.0. VB widens them if the AddIt parameter is Double.
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 19)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 25)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 34)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 45)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 59)
        ' Sixth value, lining up with size 10.
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 81)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 108)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 143)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 177)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 215)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 274)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 332)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 384)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 442)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 519)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 607)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 695)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 827)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 946)
        ' 1088 lines up with 630. It is the largest AddIt value among the 20-size blocks.
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 1088)

        ' Set back to 0 before the AddVd pairs.
        iii = 0
        ' The first eight first values match those of 3/1/1, from 46.0 for size 1 to 1.85 for size
        ' 25. They differ from the 35 entry on (1.3 here against 1.35).
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 46.0, 0)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 31.0, 0)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 18.0, 0)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 12.0, 0)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 7.7, 0)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 4.6, 0)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 2.9, 0)
        ' Eighth pair, for 25. Its second value, 0.2, is lower than the 0.32 that 3/1/1 has for
        ' the same size.
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 1.85, 0.2)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 1.3, 0.195)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 0.97, 0.19)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 0.66, 0.185)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 0.49, 0.18)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 0.39, 0.175)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 0.31, 0.175)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 0.25, 0.17)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 0.195, 0.165)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 0.155, 0.165)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 0.125, 0.16)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 0.1, 0.155)
        ' Twentieth pair, for 630.
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 0.082, 0.155)

        ref = "1/2/3"
        ' Starts the 1/2/3 block, with 20 sizes.
        TABLES(TABLEA).add(ref, New ArrayList)

        TABLES(TABLEA).item(ref).add(1)      'polos 3 fase
        TABLES(TABLEA).item(ref).add(1.5)      'polos 3 fase
        TABLES(TABLEA).item(ref).add(2.5)      'polos 3 fase
        TABLES(TABLEA).item(ref).add(4)      'polos 3 fase
        TABLES(TABLEA).item(ref).add(6)      'polos 3 fase
        TABLES(TABLEA).item(ref).add(10)      'polos 3 fase
        TABLES(TABLEA).item(ref).add(16)      'polos 3 fase
        ' Eighth size, 25. It lines up with the AddIt value 133.0 and the AddVd pair (1.6, 0.25).
        TABLES(TABLEA).item(ref).add(25)      'polos 3 fase
        TABLES(TABLEA).item(ref).add(35)      'polos 3 fase
        TABLES(TABLEA).item(ref).add(50)      'polos 3 fase
        TABLES(TABLEA).item(ref).add(70)      'polos 3 fase
        TABLES(TABLEA).item(ref).add(95)      'polos 3 fase
        TABLES(TABLEA).item(ref).add(120)      'polos 3 fase
        TABLES(TABLEA).item(ref).add(150)      'polos 3 fase
        TABLES(TABLEA).item(ref).add(185)      'polos 3 fase
        TABLES(TABLEA).item(ref).add(240)      'polos 3 fase
        TABLES(TABLEA).item(ref).add(300)      'polos 3 fase
        TABLES(TABLEA).item(ref).add(400)      'polos 3 fase
        TABLES(TABLEA).item(ref).add(500)      'polos 3 fase
        TABLES(TABLEA).item(ref).add(630)      'polos 3 fase

        ' Set back to 0 before the AddIt series.
        iii = 0
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 17.5)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 23.0)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 31.0)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 42.0)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 54.0)
        ' Sixth value, so size 10.
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 75.0)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 100.0)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 133.0)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 164.0)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 199.0)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 254.0)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 308.0)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 357.0)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 411.0)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 469.0)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 553.0)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 636.0)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 755.0)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 865.0)
        ' Twentieth value, for 630.
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 996.0)

        ' Set back to 0 before the AddVd series.
        iii = 0
        ' The first values of this series are the same as in 3/2/3. From size 25 on, the second
        ' values differ (0.25 here against 0.28 there).
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 40.0, 0)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 26.0, 0)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 16.0, 0)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 10.0, 0)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 6.7, 0)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 4.0, 0)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 2.5, 0)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 1.6, 0.25)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 1.15, 0.24)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 0.84, 0.24)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 0.57, 0.24)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 0.43, 0.23)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 0.34, 0.23)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 0.27, 0.23)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 0.22, 0.22)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 0.17, 0.22)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 0.135, 0.22)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 0.11, 0.21)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 0.089, 0.21)
        ' Last pair, for 630.
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 0.073, 0.21)

        ref = "1/3/3"
        ' Starts the 1/3/3 block, with 20 sizes.
        TABLES(TABLEA).add(ref, New ArrayList)

        TABLES(TABLEA).item(ref).add(1)      'polos 3 fase
        TABLES(TABLEA).item(ref).add(1.5)      'polos 3 fase
        TABLES(TABLEA).item(ref).add(2.5)      'polos 3 fase
        TABLES(TABLEA).item(ref).add(4)      'polos 3 fase
        TABLES(TABLEA).item(ref).add(6)      'polos 3 fase
        TABLES(TABLEA).item(ref).add(10)      'polos 3 fase
        TABLES(TABLEA).item(ref).add(16)      'polos 3 fase
        TABLES(TABLEA).item(ref).add(25)      'polos 3 fase
        TABLES(TABLEA).item(ref).add(35)      'polos 3 fase
        ' Tenth size, 50.
        TABLES(TABLEA).item(ref).add(50)      'polos 3 fase
        TABLES(TABLEA).item(ref).add(70)      'polos 3 fase
        TABLES(TABLEA).item(ref).add(95)      'polos 3 fase
        TABLES(TABLEA).item(ref).add(120)      'polos 3 fase
        TABLES(TABLEA).item(ref).add(150)      'polos 3 fase
        TABLES(TABLEA).item(ref).add(185)      'polos 3 fase
        TABLES(TABLEA).item(ref).add(240)      'polos 3 fase
        TABLES(TABLEA).item(ref).add(300)      'polos 3 fase
        TABLES(TABLEA).item(ref).add(400)      'polos 3 fase
        TABLES(TABLEA).item(ref).add(500)      'polos 3 fase
        TABLES(TABLEA).item(ref).add(630)      'polos 3 fase

        ' Set back to 0 before the AddIt series.
        iii = 0
        ' These AddIt values are identical to the 1/2/3 series, but each block passes its own ref.
        ' Changing one series leaves the other as it is.
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 17.5)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 23.0)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 31.0)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 42.0)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 54.0)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 75.0)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 100.0)
        ' Eighth value, for size 25, the same 133.0 as in 1/2/3.
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 133.0)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 164.0)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 199.0)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 254.0)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 308.0)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 357.0)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 411.0)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 469.0)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 553.0)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 636.0)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 755.0)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 865.0)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 996.0)

        ' Set back to 0 before the AddVd series.
        iii = 0
        ' The first values match 1/2/3 pair for pair. Only the second values tell these two blocks
        ' apart.
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 40.0, 0)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 26.0, 0)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 16.0, 0)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 10.0, 0)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 6.7, 0)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 4.0, 0)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 2.5, 0)
        ' Size 25 gets a second value of 0.175 here, against 0.25 in 1/2/3.
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 1.6, 0.175)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 1.15, 0.17)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 0.84, 0.165)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 0.57, 0.16)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 0.43, 0.155)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 0.34, 0.155)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 0.27, 0.15)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 0.22, 0.15)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 0.17, 0.145)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 0.135, 0.14)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 0.11, 0.14)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 0.089, 0.135)
        ' Twentieth pair, for 630.
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 0.073, 0.135)

        ref = "11/1/1"
        ' Starts the 11/1/1 block, the first with only 13 sizes. Its list begins at 25, so the
        ' first AddIt value, 153, lines up with 25 rather than with 1.
        TABLES(TABLEA).add(ref, New ArrayList)

        ' The first size is 25, and there are no entries from 1 to 16 in this block.
        TABLES(TABLEA).item(ref).add(25)      'polos 3 fase
        TABLES(TABLEA).item(ref).add(35)      'polos 3 fase
        TABLES(TABLEA).item(ref).add(50)      'polos 3 fase
        TABLES(TABLEA).item(ref).add(70)      'polos 3 fase
        TABLES(TABLEA).item(ref).add(95)      'polos 3 fase
        TABLES(TABLEA).item(ref).add(120)      'polos 3 fase
        TABLES(TABLEA).item(ref).add(150)      'polos 3 fase
        TABLES(TABLEA).item(ref).add(185)      'polos 3 fase
        TABLES(TABLEA).item(ref).add(240)      'polos 3 fase
        TABLES(TABLEA).item(ref).add(300)      'polos 3 fase
        TABLES(TABLEA).item(ref).add(400)      'polos 3 fase
        TABLES(TABLEA).item(ref).add(500)      'polos 3 fase
        ' 630 closes the list at 13 sizes. Each series below has 13 calls.
        TABLES(TABLEA).item(ref).add(630)      'polos 3 fase

        ' Set back to 0 before the AddIt series.
        iii = 0
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 153)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 189)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 229)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 293)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 356)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 412)
        ' Seventh value, lining up with 150.
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 475)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 542)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 639)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 735)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 860)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 989)
        ' Thirteenth value, for 630.
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 1143)

        ' Set back to 0 before the AddVd series.
        iii = 0
        ' These 13 pairs equal the last 13 pairs of 1/1/1, which cover 25 to 630. No second value
        ' here is 0, since no size below 25 is listed.
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 1.85, 0.2)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 1.3, 0.195)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 0.97, 0.19)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 0.66, 0.185)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 0.49, 0.18)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 0.39, 0.175)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 0.31, 0.175)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 0.25, 0.17)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 0.195, 0.165)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 0.155, 0.165)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 0.125, 0.16)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 0.1, 0.155)
        ' Thirteenth pair, for 630.
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 0.082, 0.155)

        ' (R)D+N(B)+P(X)+PE(N) ou D+PE
        ref = "11/2/3"
        ' Starts the 11/2/3 block, with 13 sizes from 25.
        TABLES(TABLEA).add(ref, New ArrayList)

        TABLES(TABLEA).item(ref).add(25)      'polos fase
        TABLES(TABLEA).item(ref).add(35)      'polos fase
        TABLES(TABLEA).item(ref).add(50)      'polos fase
        TABLES(TABLEA).item(ref).add(70)      'polos fase
        TABLES(TABLEA).item(ref).add(95)      'polos fase
        ' Sixth size, 120.
        TABLES(TABLEA).item(ref).add(120)      'polos fase
        TABLES(TABLEA).item(ref).add(150)      'polos fase
        TABLES(TABLEA).item(ref).add(185)      'polos fase
        TABLES(TABLEA).item(ref).add(240)      'polos fase
        TABLES(TABLEA).item(ref).add(300)      'polos fase
        TABLES(TABLEA).item(ref).add(400)      'polos fase
        TABLES(TABLEA).item(ref).add(500)      'polos fase
        TABLES(TABLEA).item(ref).add(630)      'polos fase

        ' Set back to 0 before the AddIt series.
        iii = 0
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 140)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 174)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 211)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 269)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 327)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 379)
        ' Seventh value, for 150.
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 437)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 499)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 589)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 679)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 798)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 918)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 1062)

        ' Set back to 0 before the AddVd series.
        iii = 0
        ' These pairs equal the 25-to-630 pairs of 1/2/3.
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 1.6, 0.25)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 1.15, 0.24)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 0.84, 0.24)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 0.57, 0.24)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 0.43, 0.23)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 0.34, 0.23)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 0.27, 0.23)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 0.22, 0.22)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 0.17, 0.22)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 0.135, 0.22)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 0.11, 0.21)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 0.089, 0.21)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 0.073, 0.21)

        ref = "11/3/3"
        ' Starts the 11/3/3 block, with 13 sizes from 25.
        TABLES(TABLEA).add(ref, New ArrayList)

        TABLES(TABLEA).item(ref).add(25)      'polos 3 fase
        TABLES(TABLEA).item(ref).add(35)      'polos 3 fase
        TABLES(TABLEA).item(ref).add(50)      'polos 3 fase
        TABLES(TABLEA).item(ref).add(70)      'polos 3 fase
        TABLES(TABLEA).item(ref).add(95)      'polos 3 fase
        TABLES(TABLEA).item(ref).add(120)      'polos 3 fase
        ' Seventh size, 150.
        TABLES(TABLEA).item(ref).add(150)      'polos 3 fase
        TABLES(TABLEA).item(ref).add(185)      'polos 3 fase
        TABLES(TABLEA).item(ref).add(240)      'polos 3 fase
        TABLES(TABLEA).item(ref).add(300)      'polos 3 fase
        TABLES(TABLEA).item(ref).add(400)      'polos 3 fase
        TABLES(TABLEA).item(ref).add(500)      'polos 3 fase
        TABLES(TABLEA).item(ref).add(630)      'polos 3 fase

        ' Set back to 0 before the AddIt series.
        iii = 0
        ' The same 13 values as the 11/2/3 series.
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 140)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 174)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 211)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 269)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 327)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 379)
        ' Seventh value, 437, for size 150, as in 11/2/3.
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 437)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 499)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 589)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 679)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 798)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 918)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 1062)

        ' Set back to 0 before the AddVd series.
        iii = 0
        ' These pairs equal the 25-to-630 pairs of 1/3/3.
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 1.6, 0.175)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 1.15, 0.17)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 0.84, 0.165)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 0.57, 0.16)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 0.43, 0.155)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 0.34, 0.155)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 0.27, 0.15)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 0.22, 0.15)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 0.17, 0.145)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 0.135, 0.14)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 0.11, 0.14)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 0.089, 0.135)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 0.073, 0.135)

        ' TRIFASICA
        ' (R)D+N(B)+P(X)+PE(N) ou D+PE
        ref = "12/1/1"
        ' Starts the 12/1/1 block, with 13 sizes from 25.
        TABLES(TABLEA).add(ref, New ArrayList)
        TABLES(TABLEA).item(ref).add(25)      'polos 3 fase
        TABLES(TABLEA).item(ref).add(35)      'polos 3 fase
        TABLES(TABLEA).item(ref).add(50)      'polos 3 fase
        TABLES(TABLEA).item(ref).add(70)      'polos 3 fase
        TABLES(TABLEA).item(ref).add(95)      'polos 3 fase
        TABLES(TABLEA).item(ref).add(120)      'polos 3 fase
        ' Seventh size, 150.
        TABLES(TABLEA).item(ref).add(150)      'polos 3 fase
        TABLES(TABLEA).item(ref).add(185)      'polos 3 fase
        TABLES(TABLEA).item(ref).add(240)      'polos 3 fase
        TABLES(TABLEA).item(ref).add(300)      'polos 3 fase
        TABLES(TABLEA).item(ref).add(400)      'polos 3 fase
        TABLES(TABLEA).item(ref).add(500)      'polos 3 fase
        TABLES(TABLEA).item(ref).add(630)      'polos 3 fase

        ' Set back to 0 before the AddIt series.
        iii = 0
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 154)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 192)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 235)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 303)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 370)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 431)
        ' Seventh value, for 150.
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 499)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 573)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 679)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 786)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 929)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 1081)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 1263)

        ' Set back to 0 before the AddVd series.
        iii = 0
        ' Unlike 11/1/1, the second values here run from 0.29 down to 0.24.
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 1.85, 0.29)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 1.3, 0.28)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 0.97, 0.28)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 0.66, 0.27)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 0.49, 0.27)
        ' Sixth pair, for 120.
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 0.39, 0.26)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 0.31, 0.26)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 0.25, 0.26)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 0.195, 0.25)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 0.155, 0.25)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 0.12, 0.25)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 0.097, 0.24)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 0.077, 0.24)

        ' (R)D+N(B)+P(X)+PE(N) ou D+PE
        ref = "12/2/3"
        ' Starts the 12/2/3 block, with 13 sizes from 25.
        TABLES(TABLEA).add(ref, New ArrayList)

        TABLES(TABLEA).item(ref).add(25)      'polos fase
        TABLES(TABLEA).item(ref).add(35)      'polos fase
        TABLES(TABLEA).item(ref).add(50)      'polos fase
        TABLES(TABLEA).item(ref).add(70)      'polos fase
        TABLES(TABLEA).item(ref).add(95)      'polos fase
        TABLES(TABLEA).item(ref).add(120)      'polos fase
        ' Seventh size, 150.
        TABLES(TABLEA).item(ref).add(150)      'polos fase
        TABLES(TABLEA).item(ref).add(185)      'polos fase
        TABLES(TABLEA).item(ref).add(240)      'polos fase
        TABLES(TABLEA).item(ref).add(300)      'polos fase
        TABLES(TABLEA).item(ref).add(400)      'polos fase
        TABLES(TABLEA).item(ref).add(500)      'polos fase
        TABLES(TABLEA).item(ref).add(630)      'polos fase

        ' Set back to 0 before the AddIt series.
        iii = 0
        ' The same 13 values as the 12/1/1 series.
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 154)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 192)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 235)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 303)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 370)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 431)
        ' Seventh value, for 150.
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 499)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 573)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 679)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 786)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 929)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 1081)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 1263)

        ' Set back to 0 before the AddVd series.
        iii = 0
        ' The second values here run from 0.32 down to 0.28.
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 1.6, 0.32)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 1.15, 0.32)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 0.84, 0.32)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 0.57, 0.31)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 0.42, 0.31)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 0.34, 0.3)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 0.27, 0.3)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 0.22, 0.3)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 0.17, 0.3)
        ' Tenth pair, for 300.
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 0.135, 0.29)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 0.105, 0.29)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 0.085, 0.29)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 0.067, 0.28)

        ref = "12/3/3"
        ' Starts the 12/3/3 block, with 13 sizes from 25.
        TABLES(TABLEA).add(ref, New ArrayList)

        TABLES(TABLEA).item(ref).add(25)      'polos 3 fase
        TABLES(TABLEA).item(ref).add(35)      'polos 3 fase
        TABLES(TABLEA).item(ref).add(50)      'polos 3 fase
        TABLES(TABLEA).item(ref).add(70)      'polos 3 fase
        TABLES(TABLEA).item(ref).add(95)      'polos 3 fase
        TABLES(TABLEA).item(ref).add(120)      'polos 3 fase
        ' Seventh size, 150.
        TABLES(TABLEA).item(ref).add(150)      'polos 3 fase
        TABLES(TABLEA).item(ref).add(185)      'polos 3 fase
        TABLES(TABLEA).item(ref).add(240)      'polos 3 fase
        TABLES(TABLEA).item(ref).add(300)      'polos 3 fase
        TABLES(TABLEA).item(ref).add(400)      'polos 3 fase
        TABLES(TABLEA).item(ref).add(500)      'polos 3 fase
        TABLES(TABLEA).item(ref).add(630)      'polos 3 fase

        ' Set back to 0 before the AddIt series.
        iii = 0
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 134)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 167)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 204)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 262)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 320)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 373)
        ' Seventh value, for 150.
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 432)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 495)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 587)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 680)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 799)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 919)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 1060)

        ' Set back to 0 before the AddVd series.
        iii = 0
        ' These pairs equal the 11/3/3 pairs, and so also the 25-to-630 pairs of 1/3/3.
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 1.6, 0.175)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 1.15, 0.17)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 0.84, 0.165)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 0.57, 0.16)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 0.43, 0.155)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 0.34, 0.155)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 0.27, 0.15)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 0.22, 0.15)
        ' Ninth pair, for 240.
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 0.17, 0.145)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 0.135, 0.14)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 0.11, 0.14)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 0.089, 0.135)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 0.073, 0.135)

        ' Starts the 24/1/1 block, with 19 sizes starting at 1.5. There is no entry for 1, so
        ' every position is shifted by one compared with the 20-size blocks.
        ref = "24/1/1"
        ' (R)D+N(B)+P(X)+PE(N) ou D+PE
        TABLES(TABLEA).add(ref, New ArrayList)
        TABLES(TABLEA).item(ref).add(1.5)      'polos 3 fase
        TABLES(TABLEA).item(ref).add(2.5)      'polos 3 fase
        TABLES(TABLEA).item(ref).add(4)      'polos 3 fase
        TABLES(TABLEA).item(ref).add(6)      'polos 3 fase
        TABLES(TABLEA).item(ref).add(10)      'polos 3 fase
        TABLES(TABLEA).item(ref).add(16)      'polos 3 fase
        ' Seventh size, 25. In the 20-size lists, 25 is eighth.
        TABLES(TABLEA).item(ref).add(25)      'polos 3 fase
        TABLES(TABLEA).item(ref).add(35)      'polos 3 fase
        TABLES(TABLEA).item(ref).add(50)      'polos 3 fase
        TABLES(TABLEA).item(ref).add(70)      'polos 3 fase
        TABLES(TABLEA).item(ref).add(95)      'polos 3 fase
        TABLES(TABLEA).item(ref).add(120)      'polos 3 fase
        TABLES(TABLEA).item(ref).add(150)      'polos 3 fase
        TABLES(TABLEA).item(ref).add(185)      'polos 3 fase
        TABLES(TABLEA).item(ref).add(240)      'polos 3 fase
        TABLES(TABLEA).item(ref).add(300)      'polos 3 fase
        TABLES(TABLEA).item(ref).add(400)      'polos 3 fase
        TABLES(TABLEA).item(ref).add(500)      'polos 3 fase
        TABLES(TABLEA).item(ref).add(630)      'polos 3 fase

        ' Set back to 0 before the AddIt series.
        iii = 0
        ' The first value, 25, lines up with 1.5, and the series has 19 calls to match the 19
        ' sizes.
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 25)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 33)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 43)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 53)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 71)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 91)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 116)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 139)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 164)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 203)
        ' Eleventh value, 239, for size 95.
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 239)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 271)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 306)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 343)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 395)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 446)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 541)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 599)
        ' Nineteenth value, for 630.
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 683)

        ' Set back to 0 before the AddVd series.
        iii = 0
        ' 32.0 lines up with 1.5. The second value is 0 for the six sizes from 1.5 to 16.
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 32.0, 0)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 19.0, 0)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 12.0, 0)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 7.8, 0)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 4.6, 0)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 2.9, 0)
        ' Seventh pair, for 25, and the first one with a nonzero second value.
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 1.85, 0.32)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 1.35, 0.31)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 1.0, 0.3)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 0.68, 0.29)
        ' Eleventh pair, for 95.
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 0.51, 0.28)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 0.4, 0.27)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 0.33, 0.27)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 0.27, 0.27)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 0.21, 0.26)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 0.155, 0.18)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 0.12, 0.175)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 0.099, 0.17)
        ' Nineteenth pair, for 630.
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 0.079, 0.17)

        ' (R)D+N(B)+P(X)+PE(N) ou D+PE
        ref = "24/2/3"
        ' Starts the 24/2/3 block, with 19 sizes from 1.5.
        TABLES(TABLEA).add(ref, New ArrayList)

        TABLES(TABLEA).item(ref).add(1.5)      'polos fase
        TABLES(TABLEA).item(ref).add(2.5)      'polos fase
        TABLES(TABLEA).item(ref).add(4)      'polos fase
        TABLES(TABLEA).item(ref).add(6)      'polos fase
        TABLES(TABLEA).item(ref).add(10)      'polos fase
        TABLES(TABLEA).item(ref).add(16)      'polos fase
        TABLES(TABLEA).item(ref).add(25)      'polos fase
        TABLES(TABLEA).item(ref).add(35)      'polos fase
        TABLES(TABLEA).item(ref).add(50)      'polos fase
        TABLES(TABLEA).item(ref).add(70)      'polos fase
        ' Eleventh size, 95.
        TABLES(TABLEA).item(ref).add(95)      'polos fase
        TABLES(TABLEA).item(ref).add(120)      'polos fase
        TABLES(TABLEA).item(ref).add(150)      'polos fase
        TABLES(TABLEA).item(ref).add(185)      'polos fase
        TABLES(TABLEA).item(ref).add(240)      'polos fase
        TABLES(TABLEA).item(ref).add(300)      'polos fase
        TABLES(TABLEA).item(ref).add(400)      'polos fase
        TABLES(TABLEA).item(ref).add(500)      'polos fase
        TABLES(TABLEA).item(ref).add(630)      'polos fase

        ' Set back to 0 before the AddIt series.
        iii = 0
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 21)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 28)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 36)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 44)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 58)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 75)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 96)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 115)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 135)
        ' Tenth value, for 70.
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 167)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 197)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 223)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 251)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 281)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 324)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 365)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 426)
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 481)
        ' Nineteenth value, for 630.
        AddIt(TABLES, TABLEA, TABLEB, ref, iii, 545)

        ' Set back to 0 before the AddVd series.
        iii = 0
        ' This run gives 15 pairs, covering 1.5 to 240. The series goes on after the blank line
        ' below.
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 27.0, 0)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 16.0, 0)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 10.0, 0)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 6.77, 0)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 4.0, 0)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 2.5, 0)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 1.6, 0.28)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 1.15, 0.27)
        ' Ninth pair, for 50.
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 0.87, 0.26)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 0.6, 0.25)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 0.44, 0.25)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 0.35, 0.24)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 0.29, 0.24)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 0.23, 0.23)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 0.18, 0.23)

        ' iii is not set back here, so these four calls continue the same series as pairs 16 to
        ' 19. They line up with 300, 400, 500 and 630, bringing the total to 19 pairs.
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 0.13423, 0.15588)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 0.10392, 0.15155)
        ' The second value is written with every digit shown. A test for exact equality against a
        ' rounded 0.14722 is not reliable.
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 0.085734, 0.14722000000000002)
        AddVd(TABLES, TABLEA, TABLEB, ref, iii, 0.068414, 0.14722000000000002)

        'set to dc
        Dim tperc As New System.Collections.Generic.Dictionary(Of Double, Double)
        ' Stored under TABLEB & "_DC", which is "4F1.16B_DC", before any entry is added. TABLES
        ' holds a reference to this same Dictionary, so the Adds below are visible through TABLES.
        ' Hashtable.Add throws if that key already exists.
        TABLES.Add(TABLEB & "_DC", tperc)
        ' Integer keys such as 1 widen to Double 1.0. A lookup must give the exact size as a
        ' Double, for example 1.5 rather than 1.49, because Dictionary does no nearest-key search.
        ' Adding a key twice throws ArgumentException.
        tperc.Add(1, 46)
        tperc.Add(1.5, 31)
        tperc.Add(2.5, 18)
        tperc.Add(4, 12)
        tperc.Add(6, 7.8)
        tperc.Add(10, 4.6)
        tperc.Add(16, 2.9)
        tperc.Add(25, 1.8)
        tperc.Add(35, 1.31)
        ' Size 50 maps to 0.91.
        tperc.Add(50, 0.91)
        tperc.Add(70, 0.64)
        tperc.Add(95, 0.49)
        tperc.Add(120, 0.38)
        tperc.Add(150, 0.3)
        tperc.Add(185, 0.25)
        tperc.Add(240, 0.19)
        tperc.Add(300, 0.15)
        tperc.Add(400, 0.115)
        tperc.Add(500, 0.09)
        ' 630 closes the table at 20 entries, the same sizes as the 20-size lists above.
        tperc.Add(630, 0.068)

        ' TABLES now holds both tables and the "_DC" Dictionary.
        Return 0
    End Function

End Module
