' Fills a shared Hashtable with lookup data for one cable type. Two sheets are created, and for
' each of two arrangement keys a list of cross sections is built, followed by two numeric series.
' Each series is passed row by row to AddIt or AddVd, together with both sheet names. A separate
' dictionary maps each section directly to a value. The caller owns TABLES and must pass it
' without these entries, because every Add throws on a key already present. The series values are
' given in the same ascending order as the sections, so the n-th value belongs to the n-th
' section.
Partial Module load_cables_other


    ''' <summary>
    ''' Returns 0 in every case, and with no As clause the result is typed Object. Member calls on
    ''' TABLES(...) are late bound because Hashtable items are Object.
    ''' </summary>
    Friend Function load_tablesGCH07ZZ_S(ByVal TABLES As Hashtable)


        Dim SheetA = "GCH07ZZ_S_A"
        Dim SheetB = "GCH07ZZ_S_B"

        ' Both sheets start empty. In this function SheetB is reached only through AddIt and
        ' AddVd, which receive its name.
        TABLES.Add(SheetA, New Hashtable())
        TABLES.Add(SheetB, New Hashtable())

        ' rw is passed to every AddIt and AddVd call and is set back to zero before each series of
        ' seventeen values, so each series starts at the first row.
        Dim rw As Integer = 0
        Dim key As String = ""

        'Cross section 
        'for frowside B

        key = "1/1/1"
        ' Seventeen ascending sections, 4 to 630, stored as boxed Integers. Each series below has
        ' seventeen values in the same order; for example, the fifth AddIt value, 136, goes with
        ' section 25.
        TABLES(SheetA).add(key, New ArrayList())
        TABLES(SheetA).item(key).add(4)
        TABLES(SheetA).item(key).add(6)
        TABLES(SheetA).item(key).add(10)
        TABLES(SheetA).item(key).add(16)
        TABLES(SheetA).item(key).add(25)
        TABLES(SheetA).item(key).add(35)
        TABLES(SheetA).item(key).add(50)
        TABLES(SheetA).item(key).add(70)
        TABLES(SheetA).item(key).add(95)
        TABLES(SheetA).item(key).add(120)
        TABLES(SheetA).item(key).add(150)
        TABLES(SheetA).item(key).add(185)
        TABLES(SheetA).item(key).add(240)
        TABLES(SheetA).item(key).add(300)
        TABLES(SheetA).item(key).add(400)
        TABLES(SheetA).item(key).add(500)
        TABLES(SheetA).item(key).add(630)

        rw = 0
        AddIt(TABLES, SheetA, SheetB, key, rw, 42)
        AddIt(TABLES, SheetA, SheetB, key, rw, 55)
        AddIt(TABLES, SheetA, SheetB, key, rw, 76)
        AddIt(TABLES, SheetA, SheetB, key, rw, 103)
        AddIt(TABLES, SheetA, SheetB, key, rw, 136)

        AddIt(TABLES, SheetA, SheetB, key, rw, 200)
        AddIt(TABLES, SheetA, SheetB, key, rw, 250)
        AddIt(TABLES, SheetA, SheetB, key, rw, 310)
        AddIt(TABLES, SheetA, SheetB, key, rw, 369)
        AddIt(TABLES, SheetA, SheetB, key, rw, 432)

        AddIt(TABLES, SheetA, SheetB, key, rw, 497)
        AddIt(TABLES, SheetA, SheetB, key, rw, 564)
        AddIt(TABLES, SheetA, SheetB, key, rw, 673)
        AddIt(TABLES, SheetA, SheetB, key, rw, 773)
        AddIt(TABLES, SheetA, SheetB, key, rw, 924)

        AddIt(TABLES, SheetA, SheetB, key, rw, 1062)
        AddIt(TABLES, SheetA, SheetB, key, rw, 1242)

        rw = 0
        ' AddVd takes two numbers per row. The second is 0 for the first four sections (4 to 16)
        ' and nonzero from 25 upward; for example, section 25 gets 2.03 with 0.175.
        AddVd(TABLES, SheetA, SheetB, key, rw, 13.2, 0)
        AddVd(TABLES, SheetA, SheetB, key, rw, 8.5, 0)

        AddVd(TABLES, SheetA, SheetB, key, rw, 5.1, 0)
        AddVd(TABLES, SheetA, SheetB, key, rw, 3.2, 0)
        AddVd(TABLES, SheetA, SheetB, key, rw, 2.03, 0.175)

        AddVd(TABLES, SheetA, SheetB, key, rw, 1.44, 0.21)
        AddVd(TABLES, SheetA, SheetB, key, rw, 1, 0.21)
        AddVd(TABLES, SheetA, SheetB, key, rw, 0.71, 0.2)
        AddVd(TABLES, SheetA, SheetB, key, rw, 0.54, 0.195)
        AddVd(TABLES, SheetA, SheetB, key, rw, 0.42, 0.19)

        AddVd(TABLES, SheetA, SheetB, key, rw, 0.34, 0.19)
        AddVd(TABLES, SheetA, SheetB, key, rw, 0.27, 0.19)
        AddVd(TABLES, SheetA, SheetB, key, rw, 0.21, 0.185)
        AddVd(TABLES, SheetA, SheetB, key, rw, 0.173, 0.18)
        AddVd(TABLES, SheetA, SheetB, key, rw, 0.132, 0.175)

        AddVd(TABLES, SheetA, SheetB, key, rw, 0.107, 0.17)
        AddVd(TABLES, SheetA, SheetB, key, rw, 0.085, 0.17)

        'for frowside D
        key = "1/2/3"
        ' The second arrangement key has the same seventeen sections, but its series are separate
        ' from those of the first key. For example, section 4 gets 45 here against 42 above.
        TABLES(SheetA).add(key, New ArrayList())
        TABLES(SheetA).item(key).add(4)
        TABLES(SheetA).item(key).add(6)
        TABLES(SheetA).item(key).add(10)
        TABLES(SheetA).item(key).add(16)
        TABLES(SheetA).item(key).add(25)
        TABLES(SheetA).item(key).add(35)
        TABLES(SheetA).item(key).add(50)
        TABLES(SheetA).item(key).add(70)
        TABLES(SheetA).item(key).add(95)
        TABLES(SheetA).item(key).add(120)
        TABLES(SheetA).item(key).add(150)
        TABLES(SheetA).item(key).add(185)
        TABLES(SheetA).item(key).add(240)
        TABLES(SheetA).item(key).add(300)
        TABLES(SheetA).item(key).add(400)
        TABLES(SheetA).item(key).add(500)
        TABLES(SheetA).item(key).add(630)

        rw = 0
        AddIt(TABLES, SheetA, SheetB, key, rw, 45)
        AddIt(TABLES, SheetA, SheetB, key, rw, 58)
        AddIt(TABLES, SheetA, SheetB, key, rw, 80)
        AddIt(TABLES, SheetA, SheetB, key, rw, 107)
        AddIt(TABLES, SheetA, SheetB, key, rw, 135)

        AddIt(TABLES, SheetA, SheetB, key, rw, 169)
        AddIt(TABLES, SheetA, SheetB, key, rw, 207)
        AddIt(TABLES, SheetA, SheetB, key, rw, 268)
        AddIt(TABLES, SheetA, SheetB, key, rw, 328)
        AddIt(TABLES, SheetA, SheetB, key, rw, 383)

        AddIt(TABLES, SheetA, SheetB, key, rw, 444)
        AddIt(TABLES, SheetA, SheetB, key, rw, 510)
        AddIt(TABLES, SheetA, SheetB, key, rw, 607)
        AddIt(TABLES, SheetA, SheetB, key, rw, 703)
        AddIt(TABLES, SheetA, SheetB, key, rw, 823)

        AddIt(TABLES, SheetA, SheetB, key, rw, 946)
        AddIt(TABLES, SheetA, SheetB, key, rw, 1088)

        rw = 0
        ' The first values fall as the section grows, from 10 at section 4 down to 0.074 at
        ' section 630, with 0 second values again for sections 4 to 16.
        AddVd(TABLES, SheetA, SheetB, key, rw, 10, 0)
        AddVd(TABLES, SheetA, SheetB, key, rw, 6.8, 0)

        AddVd(TABLES, SheetA, SheetB, key, rw, 4, 0)
        AddVd(TABLES, SheetA, SheetB, key, rw, 2.5, 0)
        AddVd(TABLES, SheetA, SheetB, key, rw, 1.6, 0.165)

        AddVd(TABLES, SheetA, SheetB, key, rw, 1.15, 0.155)
        AddVd(TABLES, SheetA, SheetB, key, rw, 0.86, 0.155)
        AddVd(TABLES, SheetA, SheetB, key, rw, 0.59, 0.15)
        AddVd(TABLES, SheetA, SheetB, key, rw, 0.43, 0.145)
        AddVd(TABLES, SheetA, SheetB, key, rw, 0.34, 0.14)

        AddVd(TABLES, SheetA, SheetB, key, rw, 0.28, 0.14)
        AddVd(TABLES, SheetA, SheetB, key, rw, 0.22, 0.14)
        AddVd(TABLES, SheetA, SheetB, key, rw, 0.17, 0.14)
        AddVd(TABLES, SheetA, SheetB, key, rw, 0.14, 0.14)
        AddVd(TABLES, SheetA, SheetB, key, rw, 0.11, 0.135)

        AddVd(TABLES, SheetA, SheetB, key, rw, 0.09, 0.135)
        AddVd(TABLES, SheetA, SheetB, key, rw, 0.074, 0.135)


        ' This table is stored under its own top-level key, outside SheetA and SheetB, and is
        ' keyed by section rather than by row. A lookup therefore needs the exact section as a
        ' Double; the Integer literals below widen to Double keys.
        Dim Table As New Dictionary(Of Double, Double)

        TABLES.Add("GCH07ZZ_S_B_DC", Table)

        'CABLE CUR-CAP FOR DC cases
        Table.Add(4, 13.2)
        Table.Add(6, 8.5)
        Table.Add(10, 5.1)
        Table.Add(16, 3.2)
        Table.Add(25, 2.03)

        Table.Add(35, 1.42)
        Table.Add(50, 1)
        Table.Add(70, 0.71)
        Table.Add(95, 0.54)
        Table.Add(120, 0.42)

        Table.Add(150, 0.34)
        Table.Add(185, 0.27)
        Table.Add(240, 0.21)
        Table.Add(300, 0.167)
        Table.Add(400, 0.127)

        Table.Add(500, 0.1)
        Table.Add(630, 0.074)

        ' The constant 0 carries no status. Failures surface as exceptions instead, such as a
        ' duplicate key on any Add.
        Return 0
    End Function


End Module
