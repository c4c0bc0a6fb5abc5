' Fills a shared table dictionary with two new sub-tables keyed "4F2Single180_A" and
' "4F2Single180_B". It works one group at a time, first "1/1/1" and then "1/2/3". For each group
' it stores an ordered list of sizes in the A table, then makes two runs of helper calls. Each
' call passes both table keys, the group key, a position counter and one row of figures. The
' counter is zeroed before every run, and each run has exactly one call per listed size, so rows
' follow the order of the sizes.
Partial Module load_cables_flexible_4F

    ''' <summary>
    ''' The late-bound calls on the Hashtable items, such as TABLES(k1).add, need Option Strict Off.
    ''' The Object result is always 0 and carries no status.
    ''' </summary>
    Friend Function load_tables4F2Single180(ByVal TABLES As Hashtable) As Object
        Dim k1 As String = "4F2Single180_A"
        Dim k2 As String = "4F2Single180_B"

        ' Hashtable.Add throws ArgumentException on a duplicate key, so calling this twice with
        ' the same TABLES dictionary fails at these lines.
        TABLES.Add(k1, New Hashtable)
        TABLES.Add(k2, New Hashtable)

        Dim sectionIndex As Integer = 0

        Dim fex As String = "1/1/1"

        ' TABLES(k1) is typed Object, so add and item here are late-bound calls on the Hashtable
        ' and then on the ArrayList it holds. A repeated group key would throw.
        TABLES(k1).add(fex, New ArrayList)

        ' Twelve sizes are added in ascending order, from 35 to 630. Their order sets the
        ' positions that the twelve calls in each run below follow.
        TABLES(k1).item(fex).add(35)
        TABLES(k1).item(fex).add(50)
        TABLES(k1).item(fex).add(70)
        TABLES(k1).item(fex).add(95)
        TABLES(k1).item(fex).add(120)
        TABLES(k1).item(fex).add(150)
        TABLES(k1).item(fex).add(185)
        TABLES(k1).item(fex).add(240)
        TABLES(k1).item(fex).add(300)
        TABLES(k1).item(fex).add(400)
        TABLES(k1).item(fex).add(500)
        TABLES(k1).item(fex).add(630)

        ' sectionIndex is set back to 0 before each run of calls.
        sectionIndex = 0

        ' There is one call per listed size, in the same order, so the first value (200) sits at
        ' the position of size 35 and the last (1242) at the position of 630.
        AddIt(TABLES, k1, k2, fex, sectionIndex, 200)
        AddIt(TABLES, k1, k2, fex, sectionIndex, 250)
        AddIt(TABLES, k1, k2, fex, sectionIndex, 310)
        AddIt(TABLES, k1, k2, fex, sectionIndex, 369)
        AddIt(TABLES, k1, k2, fex, sectionIndex, 432)
        AddIt(TABLES, k1, k2, fex, sectionIndex, 497)
        AddIt(TABLES, k1, k2, fex, sectionIndex, 564)
        AddIt(TABLES, k1, k2, fex, sectionIndex, 673)
        AddIt(TABLES, k1, k2, fex, sectionIndex, 773)
        AddIt(TABLES, k1, k2, fex, sectionIndex, 924)
        AddIt(TABLES, k1, k2, fex, sectionIndex, 1062)
        AddIt(TABLES, k1, k2, fex, sectionIndex, 1242)

        sectionIndex = 0
        ' Each call passes three figures. The third is 1.2 in every row of this group, while the
        ' first falls from 1.44 to 0.085 as the sizes grow.
        AddVdOther(TABLES, k1, k2, fex, sectionIndex, 1.44, 0.21, 1.2)
        AddVdOther(TABLES, k1, k2, fex, sectionIndex, 1, 0.21, 1.2)
        AddVdOther(TABLES, k1, k2, fex, sectionIndex, 0.71, 0.2, 1.2)
        AddVdOther(TABLES, k1, k2, fex, sectionIndex, 0.54, 0.195, 1.2)
        AddVdOther(TABLES, k1, k2, fex, sectionIndex, 0.42, 0.19, 1.2)
        AddVdOther(TABLES, k1, k2, fex, sectionIndex, 0.34, 0.19, 1.2)
        AddVdOther(TABLES, k1, k2, fex, sectionIndex, 0.27, 0.19, 1.2)
        AddVdOther(TABLES, k1, k2, fex, sectionIndex, 0.21, 0.185, 1.2)
        AddVdOther(TABLES, k1, k2, fex, sectionIndex, 0.173, 0.18, 1.2)
        AddVdOther(TABLES, k1, k2, fex, sectionIndex, 0.132, 0.175, 1.2)
        AddVdOther(TABLES, k1, k2, fex, sectionIndex, 0.107, 0.17, 1.2)
        AddVdOther(TABLES, k1, k2, fex, sectionIndex, 0.085, 0.17, 1.2)

        ' The second group repeats the same pattern with a longer list of 17 sizes, from 4 to 630,
        ' so both of its runs have 17 calls.
        Dim s As String = "1/2/3"

        TABLES(k1).add(s, New ArrayList)

        TABLES(k1).item(s).add(4)
        TABLES(k1).item(s).add(6)
        TABLES(k1).item(s).add(10)
        TABLES(k1).item(s).add(16)
        TABLES(k1).item(s).add(25)
        TABLES(k1).item(s).add(35)
        TABLES(k1).item(s).add(50)
        TABLES(k1).item(s).add(70)
        TABLES(k1).item(s).add(95)
        TABLES(k1).item(s).add(120)
        TABLES(k1).item(s).add(150)
        TABLES(k1).item(s).add(185)
        TABLES(k1).item(s).add(240)
        TABLES(k1).item(s).add(300)
        TABLES(k1).item(s).add(400)
        TABLES(k1).item(s).add(500)
        TABLES(k1).item(s).add(630)

        sectionIndex = 0

        ' Entry 1 (37) matches size 4 and entry 17 (1088) matches size 630. Adding or removing a
        ' size means changing this run and the AddVd run by the same row.
        AddIt(TABLES, k1, k2, s, sectionIndex, 37)
        AddIt(TABLES, k1, k2, s, sectionIndex, 49)
        AddIt(TABLES, k1, k2, s, sectionIndex, 66)
        AddIt(TABLES, k1, k2, s, sectionIndex, 89)
        AddIt(TABLES, k1, k2, s, sectionIndex, 135)
        AddIt(TABLES, k1, k2, s, sectionIndex, 169)
        AddIt(TABLES, k1, k2, s, sectionIndex, 207)
        AddIt(TABLES, k1, k2, s, sectionIndex, 268)
        AddIt(TABLES, k1, k2, s, sectionIndex, 328)
        AddIt(TABLES, k1, k2, s, sectionIndex, 383)
        AddIt(TABLES, k1, k2, s, sectionIndex, 444)
        AddIt(TABLES, k1, k2, s, sectionIndex, 510)
        AddIt(TABLES, k1, k2, s, sectionIndex, 607)
        AddIt(TABLES, k1, k2, s, sectionIndex, 703)
        AddIt(TABLES, k1, k2, s, sectionIndex, 823)
        AddIt(TABLES, k1, k2, s, sectionIndex, 946)
        AddIt(TABLES, k1, k2, s, sectionIndex, 1088)

        sectionIndex = 0

        ' This group uses AddVd with two figures instead of AddVdOther with three. The second
        ' figure is 0 for the first four sizes (4 to 16) and nonzero from size 25 on.
        AddVd(TABLES, k1, k2, s, sectionIndex, 11.1, 0)
        AddVd(TABLES, k1, k2, s, sectionIndex, 7.4, 0)
        AddVd(TABLES, k1, k2, s, sectionIndex, 4.4, 0)
        AddVd(TABLES, k1, k2, s, sectionIndex, 2.7, 0)
        AddVd(TABLES, k1, k2, s, sectionIndex, 1.73, 0.15)
        AddVd(TABLES, k1, k2, s, sectionIndex, 1.22, 0.15)
        AddVd(TABLES, k1, k2, s, sectionIndex, 0.91, 0.145)
        AddVd(TABLES, k1, k2, s, sectionIndex, 0.62, 0.14)
        AddVd(TABLES, k1, k2, s, sectionIndex, 0.47, 0.135)
        AddVd(TABLES, k1, k2, s, sectionIndex, 0.37, 0.135)
        AddVd(TABLES, k1, k2, s, sectionIndex, 0.29, 0.13)
        AddVd(TABLES, k1, k2, s, sectionIndex, 0.24, 0.13)
        AddVd(TABLES, k1, k2, s, sectionIndex, 0.188, 0.13)
        AddVd(TABLES, k1, k2, s, sectionIndex, 0.147, 0.125)
        AddVd(TABLES, k1, k2, s, sectionIndex, 0.11, 0.135)
        AddVd(TABLES, k1, k2, s, sectionIndex, 0.09, 0.135)
        AddVd(TABLES, k1, k2, s, sectionIndex, 0.074, 0.135)

        ' Callers get 0 whatever was added, so failures show up as exceptions, not through this
        ' value.
        Return 0
    End Function

End Module
