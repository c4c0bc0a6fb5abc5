' Fills a caller's Hashtable with two named sub-tables and, in the first one, six section entries,
' each holding an ArrayList of twelve ascending sizes from 35 to 630. After each size list come
' one run of twelve AddIt calls and one run of twelve AddVdOther calls. Every call gets both table
' keys, the current section key and a shared counter that is reset to zero before each run. The
' calls are written in the same order as the size list, one per size, so each value lines up with
' a size by position; for "1/2/3" the fourth AddIt value, 392, sits at the position of 95. The
' second sub-table gets no direct writes here and only reaches the helpers as an argument.
Partial Module load_elandcables
    ''' <summary>
    ''' TABLES is passed ByVal, but Hashtable is a reference type, so everything added here is seen
    ''' by the caller through the same object. A null TABLES throws NullReferenceException at the
    ''' first Add. Calling this twice on the same Hashtable throws ArgumentException, because
    ''' Hashtable.Add rejects a key that is already present.
    ''' </summary>
    Friend Function load_tablesElandFlexN2XH_Single(ByVal TABLES As Hashtable) As Object
        ' Key of the first sub-table, which receives the six section entries and their size lists.
        Dim tableName As String
        ' Key of the second sub-table, created empty here and handed to every helper call.
        Dim tableName_b As String

        ' Current section key, reassigned six times; each value must be new within the first
        ' sub-table, since adding a repeated key throws.
        Dim section As String
        ' Handed to every AddIt and AddVdOther call and reset to 0 before each run of twelve; this
        ' routine itself never changes it between calls.
        Dim counter As Integer

        tableName = "ElandFlexN2XHS_A"
        tableName_b = "ElandFlexN2XHS_B"

        ' Both sub-tables are created before any section is filled, so they already exist when the
        ' helpers receive their keys.
        TABLES.Add(tableName, New Hashtable)
        TABLES.Add(tableName_b, New Hashtable)

        counter = 0

        section = "1/1/1"
        ' TABLES(tableName) yields Object, so add and item here are late-bound calls resolved at
        ' run time, which requires Option Strict Off for this file to compile.
        TABLES(tableName).add(section, New ArrayList)

        ' Sizes go in ascending order, so index 0 holds 35 and index 11 holds 630; they are stored
        ' as boxed Integers.
        TABLES(tableName).item(section).add(35)
        TABLES(tableName).item(section).add(50)
        TABLES(tableName).item(section).add(70)
        TABLES(tableName).item(section).add(95)
        TABLES(tableName).item(section).add(120)
        TABLES(tableName).item(section).add(150)
        TABLES(tableName).item(section).add(185)
        TABLES(tableName).item(section).add(240)
        TABLES(tableName).item(section).add(300)
        TABLES(tableName).item(section).add(400)
        TABLES(tableName).item(section).add(500)
        TABLES(tableName).item(section).add(630)

        ' Reset so this run starts at the head of the size list; the first call pairs with 35.
        counter = 0
        ' Each call passes one integer, and the trailing comment names the size at the same
        ' position. In "1/1/1" these integers rise with size, from 206 at 35 to 1200 at 630.
        AddIt(TABLES, tableName, tableName_b, section, counter, 206) '35
        AddIt(TABLES, tableName, tableName_b, section, counter, 250) '50
        AddIt(TABLES, tableName, tableName_b, section, counter, 318) '70
        AddIt(TABLES, tableName, tableName_b, section, counter, 392) '95
        AddIt(TABLES, tableName, tableName_b, section, counter, 457) '120
        AddIt(TABLES, tableName, tableName_b, section, counter, 525) '150
        AddIt(TABLES, tableName, tableName_b, section, counter, 607) '185
        AddIt(TABLES, tableName, tableName_b, section, counter, 727) '240
        AddIt(TABLES, tableName, tableName_b, section, counter, 838) '300
        AddIt(TABLES, tableName, tableName_b, section, counter, 987) '400
        AddIt(TABLES, tableName, tableName_b, section, counter, 1138) '500
        AddIt(TABLES, tableName, tableName_b, section, counter, 1200) '630

        ' Reset again because the AddVdOther run also starts at the first size rather than
        ' continuing from the end of the AddIt run.
        counter = 0
        ' The first number falls as size grows, from 0.708 at 35 to 0.037 at 630. The second
        ' numeric argument is 0 in every call in this file. The last one is 2 for the two sections
        ' whose keys end in "/1/1".
        AddVdOther(TABLES, tableName, tableName_b, section, counter, 0.708, 0, 2) '35
        AddVdOther(TABLES, tableName, tableName_b, section, counter, 0.494, 0, 2) '50
        AddVdOther(TABLES, tableName, tableName_b, section, counter, 0.348, 0, 2) '70
        AddVdOther(TABLES, tableName, tableName_b, section, counter, 0.263, 0, 2) '95
        AddVdOther(TABLES, tableName, tableName_b, section, counter, 0.206, 0, 2) '120
        AddVdOther(TABLES, tableName, tableName_b, section, counter, 0.165, 0, 2) '150
        AddVdOther(TABLES, tableName, tableName_b, section, counter, 0.136, 0, 2) '185
        AddVdOther(TABLES, tableName, tableName_b, section, counter, 0.102, 0, 2) '240
        AddVdOther(TABLES, tableName, tableName_b, section, counter, 0.082, 0, 2) '300
        AddVdOther(TABLES, tableName, tableName_b, section, counter, 0.062, 0, 2) '400
        AddVdOther(TABLES, tableName, tableName_b, section, counter, 0.049, 0, 2) '500
        AddVdOther(TABLES, tableName, tableName_b, section, counter, 0.037, 0, 2) '630

        ' Second section; its key differs from "1/1/1" only in the last two parts.
        section = "1/2/3"
        TABLES(tableName).add(section, New ArrayList)

        ' Each section gets its own new ArrayList, so changing one section's sizes leaves the
        ' other lists as they are.
        TABLES(tableName).item(section).add(35)
        TABLES(tableName).item(section).add(50)
        TABLES(tableName).item(section).add(70)
        TABLES(tableName).item(section).add(95)
        TABLES(tableName).item(section).add(120)
        TABLES(tableName).item(section).add(150)
        TABLES(tableName).item(section).add(185)
        TABLES(tableName).item(section).add(240)
        TABLES(tableName).item(section).add(300)
        TABLES(tableName).item(section).add(400)
        TABLES(tableName).item(section).add(500)
        TABLES(tableName).item(section).add(630)

        ' Reset for this section's AddIt run, which again starts at size 35.
        counter = 0
        ' These twelve integers match the "1/1/1" run value for value, but they are separate
        ' literals; editing one run leaves the other unchanged.
        AddIt(TABLES, tableName, tableName_b, section, counter, 206) '35
        AddIt(TABLES, tableName, tableName_b, section, counter, 250) '50
        AddIt(TABLES, tableName, tableName_b, section, counter, 318) '70
        AddIt(TABLES, tableName, tableName_b, section, counter, 392) '95
        AddIt(TABLES, tableName, tableName_b, section, counter, 457) '120
        AddIt(TABLES, tableName, tableName_b, section, counter, 525) '150
        AddIt(TABLES, tableName, tableName_b, section, counter, 607) '185
        AddIt(TABLES, tableName, tableName_b, section, counter, 727) '240
        AddIt(TABLES, tableName, tableName_b, section, counter, 838) '300
        AddIt(TABLES, tableName, tableName_b, section, counter, 987) '400
        AddIt(TABLES, tableName, tableName_b, section, counter, 1138) '500
        AddIt(TABLES, tableName, tableName_b, section, counter, 1200) '630

        ' Reset so AddVdOther also starts at size 35 for this section.
        counter = 0
        ' Same first numbers as the "1/1/1" run; only the last argument differs, Math.Sqrt(3),
        ' about 1.732, instead of 2.
        AddVdOther(TABLES, tableName, tableName_b, section, counter, 0.708, 0, Math.Sqrt(3)) '35
        AddVdOther(TABLES, tableName, tableName_b, section, counter, 0.494, 0, Math.Sqrt(3)) '50
        AddVdOther(TABLES, tableName, tableName_b, section, counter, 0.348, 0, Math.Sqrt(3)) '70
        AddVdOther(TABLES, tableName, tableName_b, section, counter, 0.263, 0, Math.Sqrt(3)) '95
        AddVdOther(TABLES, tableName, tableName_b, section, counter, 0.206, 0, Math.Sqrt(3)) '120
        AddVdOther(TABLES, tableName, tableName_b, section, counter, 0.165, 0, Math.Sqrt(3)) '150
        AddVdOther(TABLES, tableName, tableName_b, section, counter, 0.136, 0, Math.Sqrt(3)) '185
        AddVdOther(TABLES, tableName, tableName_b, section, counter, 0.102, 0, Math.Sqrt(3)) '240
        AddVdOther(TABLES, tableName, tableName_b, section, counter, 0.082, 0, Math.Sqrt(3)) '300
        AddVdOther(TABLES, tableName, tableName_b, section, counter, 0.062, 0, Math.Sqrt(3)) '400
        AddVdOther(TABLES, tableName, tableName_b, section, counter, 0.049, 0, Math.Sqrt(3)) '500
        AddVdOther(TABLES, tableName, tableName_b, section, counter, 0.037, 0, Math.Sqrt(3)) '630

        ' Third section of the "1" group, ending in "/3/3".
        section = "1/3/3"
        TABLES(tableName).add(section, New ArrayList)

        ' Same twelve sizes in the same order, so position k here means the same size as in the
        ' other sections.
        TABLES(tableName).item(section).add(35)
        TABLES(tableName).item(section).add(50)
        TABLES(tableName).item(section).add(70)
        TABLES(tableName).item(section).add(95)
        TABLES(tableName).item(section).add(120)
        TABLES(tableName).item(section).add(150)
        TABLES(tableName).item(section).add(185)
        TABLES(tableName).item(section).add(240)
        TABLES(tableName).item(section).add(300)
        TABLES(tableName).item(section).add(400)
        TABLES(tableName).item(section).add(500)
        TABLES(tableName).item(section).add(630)

        ' Reset before the AddIt run of this section.
        counter = 0
        ' Lower at every size than the two sections above, for example 165 against 206 at 35 and
        ' 986 against 1200 at 630.
        AddIt(TABLES, tableName, tableName_b, section, counter, 165) '35
        AddIt(TABLES, tableName, tableName_b, section, counter, 202) '50
        AddIt(TABLES, tableName, tableName_b, section, counter, 257) '70
        AddIt(TABLES, tableName, tableName_b, section, counter, 319) '95
        AddIt(TABLES, tableName, tableName_b, section, counter, 370) '120
        AddIt(TABLES, tableName, tableName_b, section, counter, 425) '150
        AddIt(TABLES, tableName, tableName_b, section, counter, 492) '185
        AddIt(TABLES, tableName, tableName_b, section, counter, 588) '240
        AddIt(TABLES, tableName, tableName_b, section, counter, 676) '300
        AddIt(TABLES, tableName, tableName_b, section, counter, 792) '400
        AddIt(TABLES, tableName, tableName_b, section, counter, 905) '500
        AddIt(TABLES, tableName, tableName_b, section, counter, 986) '630

        ' Reset before the AddVdOther run of this section.
        counter = 0
        ' Identical to the "1/2/3" run, including the Math.Sqrt(3) last argument used for keys not
        ' ending in "/1/1".
        AddVdOther(TABLES, tableName, tableName_b, section, counter, 0.708, 0, Math.Sqrt(3)) '35
        AddVdOther(TABLES, tableName, tableName_b, section, counter, 0.494, 0, Math.Sqrt(3)) '50
        AddVdOther(TABLES, tableName, tableName_b, section, counter, 0.348, 0, Math.Sqrt(3)) '70
        AddVdOther(TABLES, tableName, tableName_b, section, counter, 0.263, 0, Math.Sqrt(3)) '95
        AddVdOther(TABLES, tableName, tableName_b, section, counter, 0.206, 0, Math.Sqrt(3)) '120
        AddVdOther(TABLES, tableName, tableName_b, section, counter, 0.165, 0, Math.Sqrt(3)) '150
        AddVdOther(TABLES, tableName, tableName_b, section, counter, 0.136, 0, Math.Sqrt(3)) '185
        AddVdOther(TABLES, tableName, tableName_b, section, counter, 0.102, 0, Math.Sqrt(3)) '240
        AddVdOther(TABLES, tableName, tableName_b, section, counter, 0.082, 0, Math.Sqrt(3)) '300
        AddVdOther(TABLES, tableName, tableName_b, section, counter, 0.062, 0, Math.Sqrt(3)) '400
        AddVdOther(TABLES, tableName, tableName_b, section, counter, 0.049, 0, Math.Sqrt(3)) '500
        AddVdOther(TABLES, tableName, tableName_b, section, counter, 0.037, 0, Math.Sqrt(3)) '630

        ' First of the "24" group, whose three keys repeat the middle and last parts of the "1"
        ' group.
        section = "24/1/1"
        TABLES(tableName).add(section, New ArrayList)

        ' Same size list again; the three "24" sections use the same twelve sizes as the "1"
        ' group.
        TABLES(tableName).item(section).add(35)
        TABLES(tableName).item(section).add(50)
        TABLES(tableName).item(section).add(70)
        TABLES(tableName).item(section).add(95)
        TABLES(tableName).item(section).add(120)
        TABLES(tableName).item(section).add(150)
        TABLES(tableName).item(section).add(185)
        TABLES(tableName).item(section).add(240)
        TABLES(tableName).item(section).add(300)
        TABLES(tableName).item(section).add(400)
        TABLES(tableName).item(section).add(500)
        TABLES(tableName).item(section).add(630)

        ' Reset before the AddIt run of this section.
        counter = 0
        ' These differ from "1/1/1": almost equal at the small end (207 against 206 at 35) but
        ' lower at the large end (961 against 1200 at 630).
        AddIt(TABLES, tableName, tableName_b, section, counter, 207) '35
        AddIt(TABLES, tableName, tableName_b, section, counter, 243) '50
        AddIt(TABLES, tableName, tableName_b, section, counter, 298) '70
        AddIt(TABLES, tableName, tableName_b, section, counter, 355) '95
        AddIt(TABLES, tableName, tableName_b, section, counter, 404) '120
        AddIt(TABLES, tableName, tableName_b, section, counter, 451) '150
        AddIt(TABLES, tableName, tableName_b, section, counter, 510) '185
        AddIt(TABLES, tableName, tableName_b, section, counter, 592) '240
        AddIt(TABLES, tableName, tableName_b, section, counter, 668) '300
        AddIt(TABLES, tableName, tableName_b, section, counter, 764) '400
        AddIt(TABLES, tableName, tableName_b, section, counter, 862) '500
        AddIt(TABLES, tableName, tableName_b, section, counter, 961) '630

        ' Reset before the AddVdOther run of this section.
        counter = 0
        ' Last argument 2, as in "1/1/1", matching the "/1/1" ending of the key.
        AddVdOther(TABLES, tableName, tableName_b, section, counter, 0.708, 0, 2) '35
        AddVdOther(TABLES, tableName, tableName_b, section, counter, 0.494, 0, 2) '50
        AddVdOther(TABLES, tableName, tableName_b, section, counter, 0.348, 0, 2) '70
        AddVdOther(TABLES, tableName, tableName_b, section, counter, 0.263, 0, 2) '95
        AddVdOther(TABLES, tableName, tableName_b, section, counter, 0.206, 0, 2) '120
        AddVdOther(TABLES, tableName, tableName_b, section, counter, 0.165, 0, 2) '150
        AddVdOther(TABLES, tableName, tableName_b, section, counter, 0.136, 0, 2) '185
        AddVdOther(TABLES, tableName, tableName_b, section, counter, 0.102, 0, 2) '240
        AddVdOther(TABLES, tableName, tableName_b, section, counter, 0.082, 0, 2) '300
        AddVdOther(TABLES, tableName, tableName_b, section, counter, 0.062, 0, 2) '400
        AddVdOther(TABLES, tableName, tableName_b, section, counter, 0.049, 0, 2) '500
        AddVdOther(TABLES, tableName, tableName_b, section, counter, 0.037, 0, 2) '630

        ' Second section of the "24" group.
        section = "24/2/3"
        TABLES(tableName).add(section, New ArrayList)

        ' Same sizes and order as every other section.
        TABLES(tableName).item(section).add(35)
        TABLES(tableName).item(section).add(50)
        TABLES(tableName).item(section).add(70)
        TABLES(tableName).item(section).add(95)
        TABLES(tableName).item(section).add(120)
        TABLES(tableName).item(section).add(150)
        TABLES(tableName).item(section).add(185)
        TABLES(tableName).item(section).add(240)
        TABLES(tableName).item(section).add(300)
        TABLES(tableName).item(section).add(400)
        TABLES(tableName).item(section).add(500)
        TABLES(tableName).item(section).add(630)

        ' Reset before the AddIt run of this section.
        counter = 0
        ' Same integers as the "24/1/1" run at every size.
        AddIt(TABLES, tableName, tableName_b, section, counter, 207) '35
        AddIt(TABLES, tableName, tableName_b, section, counter, 243) '50
        AddIt(TABLES, tableName, tableName_b, section, counter, 298) '70
        AddIt(TABLES, tableName, tableName_b, section, counter, 355) '95
        AddIt(TABLES, tableName, tableName_b, section, counter, 404) '120
        AddIt(TABLES, tableName, tableName_b, section, counter, 451) '150
        AddIt(TABLES, tableName, tableName_b, section, counter, 510) '185
        AddIt(TABLES, tableName, tableName_b, section, counter, 592) '240
        AddIt(TABLES, tableName, tableName_b, section, counter, 668) '300
        AddIt(TABLES, tableName, tableName_b, section, counter, 764) '400
        AddIt(TABLES, tableName, tableName_b, section, counter, 862) '500
        AddIt(TABLES, tableName, tableName_b, section, counter, 961) '630

        ' Reset before the AddVdOther run of this section.
        counter = 0
        ' Same first numbers as every other section; the last argument is Math.Sqrt(3), since the
        ' key does not end in "/1/1".
        AddVdOther(TABLES, tableName, tableName_b, section, counter, 0.708, 0, Math.Sqrt(3)) '35
        AddVdOther(TABLES, tableName, tableName_b, section, counter, 0.494, 0, Math.Sqrt(3)) '50
        AddVdOther(TABLES, tableName, tableName_b, section, counter, 0.348, 0, Math.Sqrt(3)) '70
        AddVdOther(TABLES, tableName, tableName_b, section, counter, 0.263, 0, Math.Sqrt(3)) '95
        AddVdOther(TABLES, tableName, tableName_b, section, counter, 0.206, 0, Math.Sqrt(3)) '120
        AddVdOther(TABLES, tableName, tableName_b, section, counter, 0.165, 0, Math.Sqrt(3)) '150
        AddVdOther(TABLES, tableName, tableName_b, section, counter, 0.136, 0, Math.Sqrt(3)) '185
        AddVdOther(TABLES, tableName, tableName_b, section, counter, 0.102, 0, Math.Sqrt(3)) '240
        AddVdOther(TABLES, tableName, tableName_b, section, counter, 0.082, 0, Math.Sqrt(3)) '300
        AddVdOther(TABLES, tableName, tableName_b, section, counter, 0.062, 0, Math.Sqrt(3)) '400
        AddVdOther(TABLES, tableName, tableName_b, section, counter, 0.049, 0, Math.Sqrt(3)) '500
        AddVdOther(TABLES, tableName, tableName_b, section, counter, 0.037, 0, Math.Sqrt(3)) '630

        ' Last section of the "24" group and of this file.
        section = "24/3/3"
        TABLES(tableName).add(section, New ArrayList)

        ' Twelfth and final size list built here, with the same sizes as the others.
        TABLES(tableName).item(section).add(35)
        TABLES(tableName).item(section).add(50)
        TABLES(tableName).item(section).add(70)
        TABLES(tableName).item(section).add(95)
        TABLES(tableName).item(section).add(120)
        TABLES(tableName).item(section).add(150)
        TABLES(tableName).item(section).add(185)
        TABLES(tableName).item(section).add(240)
        TABLES(tableName).item(section).add(300)
        TABLES(tableName).item(section).add(400)
        TABLES(tableName).item(section).add(500)
        TABLES(tableName).item(section).add(630)

        ' Reset before the AddIt run of this section.
        counter = 0
        ' Lower than "24/2/3" at every size, from 173 against 207 at 35 to 810 against 961 at 630.
        AddIt(TABLES, tableName, tableName_b, section, counter, 173) '35
        AddIt(TABLES, tableName, tableName_b, section, counter, 205) '50
        AddIt(TABLES, tableName, tableName_b, section, counter, 251) '70
        AddIt(TABLES, tableName, tableName_b, section, counter, 301) '95
        AddIt(TABLES, tableName, tableName_b, section, counter, 341) '120
        AddIt(TABLES, tableName, tableName_b, section, counter, 384) '150
        AddIt(TABLES, tableName, tableName_b, section, counter, 436) '185
        AddIt(TABLES, tableName, tableName_b, section, counter, 505) '240
        AddIt(TABLES, tableName, tableName_b, section, counter, 569) '300
        AddIt(TABLES, tableName, tableName_b, section, counter, 649) '400
        AddIt(TABLES, tableName, tableName_b, section, counter, 726) '500
        AddIt(TABLES, tableName, tableName_b, section, counter, 810) '630

        ' Reset before the final AddVdOther run.
        counter = 0
        ' All six AddVdOther runs share these twelve first numbers, so a change to one size's
        ' value must be made in each section where it should apply.
        AddVdOther(TABLES, tableName, tableName_b, section, counter, 0.708, 0, Math.Sqrt(3)) '35
        AddVdOther(TABLES, tableName, tableName_b, section, counter, 0.494, 0, Math.Sqrt(3)) '50
        AddVdOther(TABLES, tableName, tableName_b, section, counter, 0.348, 0, Math.Sqrt(3)) '70
        AddVdOther(TABLES, tableName, tableName_b, section, counter, 0.263, 0, Math.Sqrt(3)) '95
        AddVdOther(TABLES, tableName, tableName_b, section, counter, 0.206, 0, Math.Sqrt(3)) '120
        AddVdOther(TABLES, tableName, tableName_b, section, counter, 0.165, 0, Math.Sqrt(3)) '150
        AddVdOther(TABLES, tableName, tableName_b, section, counter, 0.136, 0, Math.Sqrt(3)) '185
        AddVdOther(TABLES, tableName, tableName_b, section, counter, 0.102, 0, Math.Sqrt(3)) '240
        AddVdOther(TABLES, tableName, tableName_b, section, counter, 0.082, 0, Math.Sqrt(3)) '300
        AddVdOther(TABLES, tableName, tableName_b, section, counter, 0.062, 0, Math.Sqrt(3)) '400
        AddVdOther(TABLES, tableName, tableName_b, section, counter, 0.049, 0, Math.Sqrt(3)) '500
        AddVdOther(TABLES, tableName, tableName_b, section, counter, 0.037, 0, Math.Sqrt(3)) '630
        ' Returns 0 on every path that reaches this line; the real output is the filled tables
        ' left in the caller's Hashtable.
        Return 0
    End Function
End Module
