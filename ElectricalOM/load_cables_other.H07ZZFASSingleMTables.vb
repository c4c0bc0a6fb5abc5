Partial Module load_cables_other
    Friend Function load_tablesH07ZZ_F_AS_S_M(ByVal TABLES As Hashtable) As Object

        '-------H07ZZ_F_AS_S_M_A'B
        Dim NAME1 As String = "H07ZZ_F_AS_S_M_A"
        Dim NAME2 As String = "H07ZZ_F_AS_S_M_B"
        ' Hashtable.Add throws ArgumentException when the name is already present, so calling this
        ' function twice on the same TABLES fails here.
        TABLES.Add(NAME1, New Hashtable)
        TABLES.Add(NAME2, New Hashtable)

        Dim I As Integer = 0
        ' Each KEY gets its own size list, and reusing a KEY would make the add on TABLES(NAME1)
        ' throw.
        Dim KEY As String = "1/1/1"

        ' TABLES(NAME1) comes back typed as Object, so these add and item calls are resolved by
        ' late binding at run time.
        TABLES(NAME1).add(KEY, New ArrayList)
        TABLES(NAME1).item(KEY).add(6)
        TABLES(NAME1).item(KEY).add(10)
        TABLES(NAME1).item(KEY).add(16)
        TABLES(NAME1).item(KEY).add(25)
        TABLES(NAME1).item(KEY).add(35)
        TABLES(NAME1).item(KEY).add(50)
        TABLES(NAME1).item(KEY).add(70)
        TABLES(NAME1).item(KEY).add(95)
        TABLES(NAME1).item(KEY).add(120)
        TABLES(NAME1).item(KEY).add(150)
        TABLES(NAME1).item(KEY).add(185)
        TABLES(NAME1).item(KEY).add(240)
        TABLES(NAME1).item(KEY).add(300)
        TABLES(NAME1).item(KEY).add(630)

        I = 0
        ' There are fourteen values, matching the fourteen sizes above by position, so 38.0 lines
        ' up with 6 and 742.0 with 630; changing the size list means editing this run to match.
        AddIt(TABLES, NAME1, NAME2, KEY, I, 38.0)
        AddIt(TABLES, NAME1, NAME2, KEY, I, 53.0)
        AddIt(TABLES, NAME1, NAME2, KEY, I, 71.0)
        AddIt(TABLES, NAME1, NAME2, KEY, I, 94.0)
        AddIt(TABLES, NAME1, NAME2, KEY, I, 117.0)
        AddIt(TABLES, NAME1, NAME2, KEY, I, 148.0)
        AddIt(TABLES, NAME1, NAME2, KEY, I, 185.0)
        AddIt(TABLES, NAME1, NAME2, KEY, I, 222.0)
        AddIt(TABLES, NAME1, NAME2, KEY, I, 260.0)
        AddIt(TABLES, NAME1, NAME2, KEY, I, 300.0)
        AddIt(TABLES, NAME1, NAME2, KEY, I, 341.0)
        AddIt(TABLES, NAME1, NAME2, KEY, I, 407.0)
        AddIt(TABLES, NAME1, NAME2, KEY, I, 468.0)
        AddIt(TABLES, NAME1, NAME2, KEY, I, 742.0)


        I = 0
        ' The first seven values equal the DC entries further down, rounded: 13.26 / √3 ≈ 7.656
        ' gives 7.66, and 7.68 / √3 ≈ 4.434 gives 4.43.
        AddVdOther(TABLES, NAME1, NAME2, KEY, I, 7.66, 0.0, 1)
        AddVdOther(TABLES, NAME1, NAME2, KEY, I, 4.43, 0.0, 1)
        AddVdOther(TABLES, NAME1, NAME2, KEY, I, 2.81, 0.0, 1)
        AddVdOther(TABLES, NAME1, NAME2, KEY, I, 1.81, 0.0, 1)
        AddVdOther(TABLES, NAME1, NAME2, KEY, I, 1.290, 0.0, 1)
        AddVdOther(TABLES, NAME1, NAME2, KEY, I, 0.896, 0.0, 1)
        AddVdOther(TABLES, NAME1, NAME2, KEY, I, 0.631, 0.0, 1)
        ' Computed at run time, this is about 0.4780, the same value stored below for size 95 in
        ' the DC dictionary.
        AddVdOther(TABLES, NAME1, NAME2, KEY, I, 0.828 / Math.Sqrt(3), 0.0, 1)
        AddVdOther(TABLES, NAME1, NAME2, KEY, I, 0.64 / Math.Sqrt(3), 0.0, 1)
        AddVdOther(TABLES, NAME1, NAME2, KEY, I, 0.518 / Math.Sqrt(3), 0.0, 1)
        AddVdOther(TABLES, NAME1, NAME2, KEY, I, 0.426 / Math.Sqrt(3), 0.0, 1)
        AddVdOther(TABLES, NAME1, NAME2, KEY, I, 0.322 / Math.Sqrt(3), 0.0, 1)
        AddVdOther(TABLES, NAME1, NAME2, KEY, I, 0.258 / Math.Sqrt(3), 0.0, 1)
        AddVdOther(TABLES, NAME1, NAME2, KEY, I, 0.114 / Math.Sqrt(3), 0.0, 1)
        '---------------------------------------------------------------------------------------------------------------
        KEY = "1/2/3"

        TABLES(NAME1).add(KEY, New ArrayList)
        TABLES(NAME1).item(KEY).add(6)
        TABLES(NAME1).item(KEY).add(10)
        TABLES(NAME1).item(KEY).add(16)
        TABLES(NAME1).item(KEY).add(25)
        TABLES(NAME1).item(KEY).add(35)
        TABLES(NAME1).item(KEY).add(50)
        TABLES(NAME1).item(KEY).add(70)
        TABLES(NAME1).item(KEY).add(95)
        TABLES(NAME1).item(KEY).add(120)
        TABLES(NAME1).item(KEY).add(150)
        TABLES(NAME1).item(KEY).add(185)
        TABLES(NAME1).item(KEY).add(240)
        TABLES(NAME1).item(KEY).add(300)
        TABLES(NAME1).item(KEY).add(630)

        I = 0
        ' These AddIt values repeat those of "1/1/1" exactly; only the AddVdOther runs differ
        ' between the two keys.
        AddIt(TABLES, NAME1, NAME2, KEY, I, 38.0)
        AddIt(TABLES, NAME1, NAME2, KEY, I, 53.0)
        AddIt(TABLES, NAME1, NAME2, KEY, I, 71.0)
        AddIt(TABLES, NAME1, NAME2, KEY, I, 94.0)
        AddIt(TABLES, NAME1, NAME2, KEY, I, 117.0)
        AddIt(TABLES, NAME1, NAME2, KEY, I, 148.0)
        AddIt(TABLES, NAME1, NAME2, KEY, I, 185.0)
        AddIt(TABLES, NAME1, NAME2, KEY, I, 222.0)
        AddIt(TABLES, NAME1, NAME2, KEY, I, 260.0)
        AddIt(TABLES, NAME1, NAME2, KEY, I, 300.0)
        AddIt(TABLES, NAME1, NAME2, KEY, I, 341.0)
        AddIt(TABLES, NAME1, NAME2, KEY, I, 407.0)
        AddIt(TABLES, NAME1, NAME2, KEY, I, 468.0)
        AddIt(TABLES, NAME1, NAME2, KEY, I, 742.0)

        I = 0
        ' Every value in this run is half of the matching DC numerator below, for example 13.26 /
        ' 2 = 6.63 and 0.114 / 2 = 0.057.
        AddVdOther(TABLES, NAME1, NAME2, KEY, I, 6.63, 0.0, 1)
        AddVdOther(TABLES, NAME1, NAME2, KEY, I, 3.84, 0.0, 1)
        AddVdOther(TABLES, NAME1, NAME2, KEY, I, 2.43, 0.0, 1)
        AddVdOther(TABLES, NAME1, NAME2, KEY, I, 1.57, 0.0, 1)
        AddVdOther(TABLES, NAME1, NAME2, KEY, I, 1.11, 0.0, 1)
        AddVdOther(TABLES, NAME1, NAME2, KEY, I, 0.776, 0.0, 1)
        AddVdOther(TABLES, NAME1, NAME2, KEY, I, 0.546, 0.0, 1)
        AddVdOther(TABLES, NAME1, NAME2, KEY, I, 0.414, 0.0, 1)
        AddVdOther(TABLES, NAME1, NAME2, KEY, I, 0.32, 0.0, 1)
        AddVdOther(TABLES, NAME1, NAME2, KEY, I, 0.259, 0.0, 1)
        AddVdOther(TABLES, NAME1, NAME2, KEY, I, 0.213, 0.0, 1)
        AddVdOther(TABLES, NAME1, NAME2, KEY, I, 0.161, 0.0, 1)
        AddVdOther(TABLES, NAME1, NAME2, KEY, I, 0.129, 0.0, 1)
        AddVdOther(TABLES, NAME1, NAME2, KEY, I, 0.057, 0.0, 1)

        ' Created once, after both keys, and keyed by section size alone, so it is not split by
        ' KEY.
        Dim DC As New Dictionary(Of Double, Double)
        TABLES.Add(NAME2 & "_DC", DC)

        ' The integer sizes widen to Double keys; Dictionary.Add throws on a repeated size.
        DC.Add(6, 13.26 / Math.Sqrt(3))
        DC.Add(10, 7.68 / Math.Sqrt(3))
        DC.Add(16, 4.86 / Math.Sqrt(3))
        DC.Add(25, 3.14 / Math.Sqrt(3))
        DC.Add(35, 2.22 / Math.Sqrt(3))
        DC.Add(50, 1.552 / Math.Sqrt(3))
        DC.Add(70, 1.092 / Math.Sqrt(3))
        DC.Add(95, 0.828 / Math.Sqrt(3))
        DC.Add(120, 0.64 / Math.Sqrt(3))
        DC.Add(150, 0.518 / Math.Sqrt(3))
        DC.Add(185, 0.426 / Math.Sqrt(3))
        DC.Add(240, 0.322 / Math.Sqrt(3))
        DC.Add(300, 0.258 / Math.Sqrt(3))
        DC.Add(630, 0.114 / Math.Sqrt(3))

        '******************************************************************************************
        Return 0
        '******************************************************************************************

    End Function


End Module
