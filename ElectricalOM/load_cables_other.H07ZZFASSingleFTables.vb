' Fills the shared TABLES hashtable with fixed lookup data for one cable type, and works only by
' adding entries to it. Two new hashtables go in under keys built from the type name, and the
' first gets two index keys, each with the same fourteen-entry list. For each key, one run of
' AddIt calls and one run of AddVdOther calls follow, both taking the same TABLES, t1, t2, index_a
' and cnt. A separate Double-to-Double dictionary, keyed by those fourteen list values, is added
' last. Each key is added with Add, so a second call on the same TABLES throws on the duplicate
' key.
Imports Microsoft.VisualBasic.FileIO
Imports System.Math
Imports ElectricalOM.General_Functions
Imports ElectricalOM.Grid_And_Docs
Imports ElectricalOM.load_cables

Partial Module load_cables_other

    Function load_tablesH07ZZ_F_AS_S_F(ByVal TABLES As Hashtable) As Object

        Dim t1 = "H07ZZ_F_AS_S_F_A"
        Dim t2 = "H07ZZ_F_AS_S_F_B"

        ' Both tables must exist before the index entries and the AddIt and AddVdOther calls that
        ' receive t1 and t2 by name.
        TABLES.Add(t1, New Hashtable) 'characteristics
        TABLES.Add(t2, New Hashtable) 'Fixed vaues

        Dim cnt As Integer = 0
        ' The fourteen-entry list under this key sets the order of the runs below: the nth AddIt
        ' and nth AddVdOther call in a run go with the nth list entry.
        Dim index_a As String = "1/1/1"
        TABLES(t1).add(index_a, New ArrayList)
        TABLES(t1).item(index_a).add(6)
        TABLES(t1).item(index_a).add(10)
        TABLES(t1).item(index_a).add(16)
        TABLES(t1).item(index_a).add(25)
        TABLES(t1).item(index_a).add(35)
        TABLES(t1).item(index_a).add(50)
        TABLES(t1).item(index_a).add(70)
        TABLES(t1).item(index_a).add(95)
        TABLES(t1).item(index_a).add(120)
        TABLES(t1).item(index_a).add(150)
        TABLES(t1).item(index_a).add(185)
        TABLES(t1).item(index_a).add(240)
        TABLES(t1).item(index_a).add(300)
        TABLES(t1).item(index_a).add(630)

        ' cnt is reset to 0 before each run of fourteen calls, so every run starts from the same
        ' count.
        cnt = 0
        AddIt(TABLES, t1, t2, index_a, cnt, 53)
        AddIt(TABLES, t1, t2, index_a, cnt, 74)
        AddIt(TABLES, t1, t2, index_a, cnt, 101)
        AddIt(TABLES, t1, t2, index_a, cnt, 135)
        AddIt(TABLES, t1, t2, index_a, cnt, 169)
        AddIt(TABLES, t1, t2, index_a, cnt, 207)
        AddIt(TABLES, t1, t2, index_a, cnt, 268)

        AddIt(TABLES, t1, t2, index_a, cnt, 328)
        AddIt(TABLES, t1, t2, index_a, cnt, 383)
        AddIt(TABLES, t1, t2, index_a, cnt, 444)
        AddIt(TABLES, t1, t2, index_a, cnt, 510)
        AddIt(TABLES, t1, t2, index_a, cnt, 607)
        AddIt(TABLES, t1, t2, index_a, cnt, 703)
        AddIt(TABLES, t1, t2, index_a, cnt, 1088)

        ' These figures equal the DC dictionary's values entry for entry, e.g. 13.26 / Sqrt(3) ≈
        ' 7.656, written here as 7.66.
        cnt = 0
        AddVdOther(TABLES, t1, t2, index_a, cnt, 7.66, 0, 1)
        AddVdOther(TABLES, t1, t2, index_a, cnt, 4.43, 0, 1)
        AddVdOther(TABLES, t1, t2, index_a, cnt, 2.81, 0, 1)
        AddVdOther(TABLES, t1, t2, index_a, cnt, 1.81, 0, 1)
        AddVdOther(TABLES, t1, t2, index_a, cnt, 1.29, 0, 1)
        AddVdOther(TABLES, t1, t2, index_a, cnt, 0.896, 0, 1)
        AddVdOther(TABLES, t1, t2, index_a, cnt, 0.631, 0, 1)
        ' From this entry on, the value is written as the division itself, e.g. 0.828 / Sqrt(3) ≈
        ' 0.478, the same as the dictionary's entry for key 95.
        AddVdOther(TABLES, t1, t2, index_a, cnt, 0.828 / Sqrt(3), 0, 1)
        AddVdOther(TABLES, t1, t2, index_a, cnt, 0.64 / Sqrt(3), 0, 1)
        AddVdOther(TABLES, t1, t2, index_a, cnt, 0.518 / Sqrt(3), 0, 1)
        AddVdOther(TABLES, t1, t2, index_a, cnt, 0.426 / Sqrt(3), 0, 1)
        AddVdOther(TABLES, t1, t2, index_a, cnt, 0.322 / Sqrt(3), 0, 1)
        AddVdOther(TABLES, t1, t2, index_a, cnt, 0.258 / Sqrt(3), 0, 1)
        AddVdOther(TABLES, t1, t2, index_a, cnt, 0.114 / Sqrt(3), 0, 1)

        ' The second key gets the same fourteen list values as "1/1/1"; only the AddVdOther
        ' figures differ.
        index_a = "1/2/3"
        TABLES(t1).add(index_a, New ArrayList)
        TABLES(t1).item(index_a).add(6)
        TABLES(t1).item(index_a).add(10)
        TABLES(t1).item(index_a).add(16)
        TABLES(t1).item(index_a).add(25)
        TABLES(t1).item(index_a).add(35)
        TABLES(t1).item(index_a).add(50)
        TABLES(t1).item(index_a).add(70)
        TABLES(t1).item(index_a).add(95)
        TABLES(t1).item(index_a).add(120)
        TABLES(t1).item(index_a).add(150)
        TABLES(t1).item(index_a).add(185)
        TABLES(t1).item(index_a).add(240)
        TABLES(t1).item(index_a).add(300)
        TABLES(t1).item(index_a).add(630)

        cnt = 0
        AddIt(TABLES, t1, t2, index_a, cnt, 53)
        AddIt(TABLES, t1, t2, index_a, cnt, 74)
        AddIt(TABLES, t1, t2, index_a, cnt, 101)
        AddIt(TABLES, t1, t2, index_a, cnt, 135)
        AddIt(TABLES, t1, t2, index_a, cnt, 169)
        AddIt(TABLES, t1, t2, index_a, cnt, 207)
        AddIt(TABLES, t1, t2, index_a, cnt, 268)

        AddIt(TABLES, t1, t2, index_a, cnt, 328)
        AddIt(TABLES, t1, t2, index_a, cnt, 383)
        AddIt(TABLES, t1, t2, index_a, cnt, 444)
        AddIt(TABLES, t1, t2, index_a, cnt, 510)
        AddIt(TABLES, t1, t2, index_a, cnt, 607)
        AddIt(TABLES, t1, t2, index_a, cnt, 703)
        AddIt(TABLES, t1, t2, index_a, cnt, 1088)

        cnt = 0
        ' Each figure here is half the matching undivided DC figure, e.g. 13.26 / 2 = 6.63 and
        ' 0.114 / 2 = 0.057.
        AddVdOther(TABLES, t1, t2, index_a, cnt, 6.63, 0, 1)
        AddVdOther(TABLES, t1, t2, index_a, cnt, 3.84, 0, 1)
        AddVdOther(TABLES, t1, t2, index_a, cnt, 2.43, 0, 1)
        AddVdOther(TABLES, t1, t2, index_a, cnt, 1.57, 0, 1)
        AddVdOther(TABLES, t1, t2, index_a, cnt, 1.11, 0, 1)
        AddVdOther(TABLES, t1, t2, index_a, cnt, 0.776, 0, 1)
        AddVdOther(TABLES, t1, t2, index_a, cnt, 0.546, 0, 1)
        AddVdOther(TABLES, t1, t2, index_a, cnt, 0.414, 0, 1)
        AddVdOther(TABLES, t1, t2, index_a, cnt, 0.32, 0, 1)
        AddVdOther(TABLES, t1, t2, index_a, cnt, 0.259, 0, 1)
        AddVdOther(TABLES, t1, t2, index_a, cnt, 0.213, 0, 1)
        AddVdOther(TABLES, t1, t2, index_a, cnt, 0.161, 0, 1)
        AddVdOther(TABLES, t1, t2, index_a, cnt, 0.129, 0, 1)
        AddVdOther(TABLES, t1, t2, index_a, cnt, 0.057, 0, 1)

        ' Held under its own top-level key rather than inside t1 or t2, so it is read directly by
        ' list value instead of by index key.
        Dim t7 As New Dictionary(Of Double, Double)
        TABLES.Add("H07ZZ_F_AS_S_F_B_DC", t7)
        ' The keys match the fourteen list values above, and each value is the figure divided by
        ' Sqrt(3), e.g. 7.68 / 1.732 ≈ 4.434.
        t7.Add(6, 13.26 / Sqrt(3))
        t7.Add(10, 7.68 / Sqrt(3))
        t7.Add(16, 4.86 / Sqrt(3))
        t7.Add(25, 3.14 / Sqrt(3))
        t7.Add(35, 2.22 / Sqrt(3))
        t7.Add(50, 1.552 / Sqrt(3))
        t7.Add(70, 1.092 / Sqrt(3))
        t7.Add(95, 0.828 / Sqrt(3))
        t7.Add(120, 0.64 / Sqrt(3))
        t7.Add(150, 0.518 / Sqrt(3))
        t7.Add(185, 0.426 / Sqrt(3))
        t7.Add(240, 0.322 / Sqrt(3))
        t7.Add(300, 0.258 / Sqrt(3))
        t7.Add(630, 0.114 / Sqrt(3))

        ' The result is always 0; callers get the data only through TABLES.
        Return 0

    End Function

End Module
