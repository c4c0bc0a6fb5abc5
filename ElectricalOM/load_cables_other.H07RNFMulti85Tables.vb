' Fills a caller-supplied Hashtable with lookup data for one cable type. The data has two named
' sub-tables, four keyed rows of conductor sizes, and a dictionary of DC resistance per size. For
' each row key, the function first stores an ArrayList of sizes in the first sub-table. It then
' calls AddIt once per size, and then AddVd or AddVdOther once per size, in the same order as the
' sizes. Each call receives both sub-table names, the row key and the counter I. The DC dictionary
' is stored at the top level of TABLES under its own key.
Partial Module load_cables_other


    ''' <summary>
    ''' TABLES must be non-null and must not already hold these keys. Hashtable.Add throws
    ''' ArgumentException on a duplicate key, so a second run on the same TABLES fails at the first
    ''' Add.
    ''' </summary>
    Friend Function load_tablesH07RN_F_M_85(ByVal TABLES As Hashtable) As Object '85 °C, free air
        ' list0 and list1 hold the two sub-table names. list holds the current row key and is
        ' reused for every row.
        Dim list0 As String
        Dim list1 As String
        Dim list As String

        Dim DC_Resistance As Dictionary(Of Double, Double)

        'definiskan nama table
        list0 = "H07RN-F-M-85_A" '1 core
        list1 = "H07RN-F-M-85_B" '3 cores and more
        ' Both sub-tables are created before any row is added, because every helper call below
        ' receives both names.
        TABLES.Add(list0, New Hashtable)
        TABLES.Add(list1, New Hashtable)
        '>>1
        Dim I As Integer = 0
        ' Each row key gets its own ArrayList of sizes in the first sub-table, and the same key is
        ' then passed to that row's helper calls.
        list = "1/1/1"
        ' The Hashtable indexer returns Object, so add and item are resolved by late binding at
        ' run time, and a wrong member name fails only when this line runs.
        TABLES(list0).add(list, New ArrayList)
        TABLES(list0).item(list).add(1)
        ' Whole numbers are boxed as Integer and 1.5 as Double, so this list mixes both types, and
        ' code reading it must convert rather than cast to a single type.
        TABLES(list0).item(list).add(1.5)
        TABLES(list0).item(list).add(2.5)
        TABLES(list0).item(list).add(4)
        TABLES(list0).item(list).add(6)
        TABLES(list0).item(list).add(10)
        TABLES(list0).item(list).add(16)
        TABLES(list0).item(list).add(25)
        TABLES(list0).item(list).add(35)
        TABLES(list0).item(list).add(50)
        TABLES(list0).item(list).add(70)
        TABLES(list0).item(list).add(95)
        TABLES(list0).item(list).add(120)
        TABLES(list0).item(list).add(150)
        TABLES(list0).item(list).add(185)
        TABLES(list0).item(list).add(240)
        TABLES(list0).item(list).add(300)
        'Flat Formation
        I = 0
        ' There is one AddIt call per size, in list order: 17 sizes above and 17 values here. The
        ' nth value therefore pairs with the nth size, e.g. 18.0 with 1 and 637.0 with 300, so
        ' adding or removing a size means changing this series at the same position.
        AddIt(TABLES, list0, list1, list, I, 18.0)
        AddIt(TABLES, list0, list1, list, I, 23.0)
        AddIt(TABLES, list0, list1, list, I, 32.0)
        AddIt(TABLES, list0, list1, list, I, 43.0)
        AddIt(TABLES, list0, list1, list, I, 56.0)
        AddIt(TABLES, list0, list1, list, I, 77.0)
        AddIt(TABLES, list0, list1, list, I, 102.0)
        AddIt(TABLES, list0, list1, list, I, 136.0)
        AddIt(TABLES, list0, list1, list, I, 168.0)
        AddIt(TABLES, list0, list1, list, I, 203.0)
        AddIt(TABLES, list0, list1, list, I, 254.0)
        AddIt(TABLES, list0, list1, list, I, 299.0)
        AddIt(TABLES, list0, list1, list, I, 363.0)
        AddIt(TABLES, list0, list1, list, I, 416.0)
        AddIt(TABLES, list0, list1, list, I, 475.0)
        AddIt(TABLES, list0, list1, list, I, 559.0)
        AddIt(TABLES, list0, list1, list, I, 637.0)

        I = 0
        ' Each first value is half the DC_Resistance entry for the same size below, e.g. 24.545 ×
        ' 2 = 49.09 for size 1 and 0.081 × 2 = 0.162 for size 300. The second argument is 0 in
        ' every call, and the third is 2.
        AddVdOther(TABLES, list0, list1, list, I, 24.545, 0, 2)
        AddVdOther(TABLES, list0, list1, list, I, 16.741, 0, 2)
        AddVdOther(TABLES, list0, list1, list, I, 10.044, 0, 2)
        AddVdOther(TABLES, list0, list1, list, I, 6.231, 0, 2)
        AddVdOther(TABLES, list0, list1, list, I, 4.154, 0, 2)
        AddVdOther(TABLES, list0, list1, list, I, 2.404, 0, 2)
        AddVdOther(TABLES, list0, list1, list, I, 1.523, 0, 2)
        AddVdOther(TABLES, list0, list1, list, I, 0.982, 0, 2)
        AddVdOther(TABLES, list0, list1, list, I, 0.697, 0, 2)
        AddVdOther(TABLES, list0, list1, list, I, 0.486, 0, 2)
        AddVdOther(TABLES, list0, list1, list, I, 0.342, 0, 2)
        AddVdOther(TABLES, list0, list1, list, I, 0.259, 0, 2)
        AddVdOther(TABLES, list0, list1, list, I, 0.203, 0, 2)
        AddVdOther(TABLES, list0, list1, list, I, 0.162, 0, 2)
        AddVdOther(TABLES, list0, list1, list, I, 0.133, 0, 2)
        AddVdOther(TABLES, list0, list1, list, I, 0.101, 0, 2)
        AddVdOther(TABLES, list0, list1, list, I, 0.081, 0, 2)
        '>>3, 2
        list = "1/2/3"
        ' This row has the same 17 sizes as the first row, stored under a second key in the same
        ' first sub-table.
        TABLES(list0).add(list, New ArrayList)
        TABLES(list0).item(list).add(1)
        TABLES(list0).item(list).add(1.5)
        TABLES(list0).item(list).add(2.5)
        TABLES(list0).item(list).add(4)
        TABLES(list0).item(list).add(6)
        TABLES(list0).item(list).add(10)
        TABLES(list0).item(list).add(16)
        TABLES(list0).item(list).add(25)
        TABLES(list0).item(list).add(35)
        TABLES(list0).item(list).add(50)
        TABLES(list0).item(list).add(70)
        TABLES(list0).item(list).add(95)
        TABLES(list0).item(list).add(120)
        TABLES(list0).item(list).add(150)
        TABLES(list0).item(list).add(185)
        TABLES(list0).item(list).add(240)
        TABLES(list0).item(list).add(300)
        'Flat Formation
        I = 0
        ' These values are lower than the first row's at every size, e.g. 16.0 against 18.0 for
        ' size 1 and 588.0 against 637.0 for size 300.
        AddIt(TABLES, list0, list1, list, I, 16.0)
        AddIt(TABLES, list0, list1, list, I, 21.0)
        AddIt(TABLES, list0, list1, list, I, 29.0)
        AddIt(TABLES, list0, list1, list, I, 38.0)
        AddIt(TABLES, list0, list1, list, I, 50.0)
        AddIt(TABLES, list0, list1, list, I, 68.0)
        AddIt(TABLES, list0, list1, list, I, 92.0)
        AddIt(TABLES, list0, list1, list, I, 122.0)
        AddIt(TABLES, list0, list1, list, I, 150.0)
        AddIt(TABLES, list0, list1, list, I, 182.0)
        AddIt(TABLES, list0, list1, list, I, 232.0)
        AddIt(TABLES, list0, list1, list, I, 281.0)
        AddIt(TABLES, list0, list1, list, I, 325.0)
        AddIt(TABLES, list0, list1, list, I, 373.0)
        AddIt(TABLES, list0, list1, list, I, 425.0)
        AddIt(TABLES, list0, list1, list, I, 500.0)
        AddIt(TABLES, list0, list1, list, I, 588.0)

        I = 0
        ' The resistance values match the first row's series; only the last argument changes, to
        ' Math.Sqrt(3) (about 1.732) in place of 2.
        AddVdOther(TABLES, list0, list1, list, I, 24.545, 0, Math.Sqrt(3))
        AddVdOther(TABLES, list0, list1, list, I, 16.741, 0, Math.Sqrt(3))
        AddVdOther(TABLES, list0, list1, list, I, 10.044, 0, Math.Sqrt(3))
        AddVdOther(TABLES, list0, list1, list, I, 6.231, 0, Math.Sqrt(3))
        AddVdOther(TABLES, list0, list1, list, I, 4.154, 0, Math.Sqrt(3))
        AddVdOther(TABLES, list0, list1, list, I, 2.404, 0, Math.Sqrt(3))
        AddVdOther(TABLES, list0, list1, list, I, 1.523, 0, Math.Sqrt(3))
        AddVdOther(TABLES, list0, list1, list, I, 0.982, 0, Math.Sqrt(3))
        AddVdOther(TABLES, list0, list1, list, I, 0.697, 0, Math.Sqrt(3))
        AddVdOther(TABLES, list0, list1, list, I, 0.486, 0, Math.Sqrt(3))
        AddVdOther(TABLES, list0, list1, list, I, 0.342, 0, Math.Sqrt(3))
        AddVdOther(TABLES, list0, list1, list, I, 0.259, 0, Math.Sqrt(3))
        AddVdOther(TABLES, list0, list1, list, I, 0.203, 0, Math.Sqrt(3))
        AddVdOther(TABLES, list0, list1, list, I, 0.162, 0, Math.Sqrt(3))
        AddVdOther(TABLES, list0, list1, list, I, 0.133, 0, Math.Sqrt(3))
        AddVdOther(TABLES, list0, list1, list, I, 0.101, 0, Math.Sqrt(3))
        AddVdOther(TABLES, list0, list1, list, I, 0.081, 0, Math.Sqrt(3))

        '>>24, 2
        list = "24/1/1"
        ' This row starts at size 4, so it has 13 sizes, and its AddIt and AddVd series each have
        ' 13 values to match.
        TABLES(list0).add(list, New ArrayList)
        TABLES(list0).item(list).add(4)
        TABLES(list0).item(list).add(6)
        TABLES(list0).item(list).add(10)
        TABLES(list0).item(list).add(16)
        TABLES(list0).item(list).add(25)
        TABLES(list0).item(list).add(35)
        TABLES(list0).item(list).add(50)
        TABLES(list0).item(list).add(70)
        TABLES(list0).item(list).add(95)
        TABLES(list0).item(list).add(120)
        TABLES(list0).item(list).add(150)
        TABLES(list0).item(list).add(185)
        TABLES(list0).item(list).add(240)
        'Flat Formation
        I = 0
        ' As in the earlier rows, values pair with sizes by position, e.g. 43.0 with size 4 and
        ' 395.0 with size 240.
        AddIt(TABLES, list0, list1, list, I, 43.0)
        AddIt(TABLES, list0, list1, list, I, 53.0)
        AddIt(TABLES, list0, list1, list, I, 71.0)
        AddIt(TABLES, list0, list1, list, I, 91.0)
        AddIt(TABLES, list0, list1, list, I, 116.0)
        AddIt(TABLES, list0, list1, list, I, 139.0)
        AddIt(TABLES, list0, list1, list, I, 164.0)
        AddIt(TABLES, list0, list1, list, I, 203.0)
        AddIt(TABLES, list0, list1, list, I, 239.0)
        AddIt(TABLES, list0, list1, list, I, 271.0)
        AddIt(TABLES, list0, list1, list, I, 306.0)
        AddIt(TABLES, list0, list1, list, I, 343.0)
        AddIt(TABLES, list0, list1, list, I, 395.0)
        I = 0
        ' AddVd takes two values per size. The second is 0 for sizes 4 through 16 and nonzero from
        ' size 25 upward, e.g. 1.85 with 0.175 for size 25.
        AddVd(TABLES, list0, list1, list, I, 12.0, 0)
        AddVd(TABLES, list0, list1, list, I, 7.7, 0)
        AddVd(TABLES, list0, list1, list, I, 4.6, 0)
        AddVd(TABLES, list0, list1, list, I, 2.9, 0)
        AddVd(TABLES, list0, list1, list, I, 1.85, 0.175)
        AddVd(TABLES, list0, list1, list, I, 1.3, 0.17)
        AddVd(TABLES, list0, list1, list, I, 0.97, 0.17)
        AddVd(TABLES, list0, list1, list, I, 0.66, 0.165)
        AddVd(TABLES, list0, list1, list, I, 0.49, 0.16)
        AddVd(TABLES, list0, list1, list, I, 0.39, 0.16)
        AddVd(TABLES, list0, list1, list, I, 0.31, 0.155)
        AddVd(TABLES, list0, list1, list, I, 0.25, 0.155)
        AddVd(TABLES, list0, list1, list, I, 0.195, 0.15)
        '>>24, 3
        list = "24/2/3"
        ' This row has the same 13 sizes as the previous row, stored under its own key in the
        ' first sub-table.
        TABLES(list0).add(list, New ArrayList)
        TABLES(list0).item(list).add(4)
        TABLES(list0).item(list).add(6)
        TABLES(list0).item(list).add(10)
        TABLES(list0).item(list).add(16)
        TABLES(list0).item(list).add(25)
        TABLES(list0).item(list).add(35)
        TABLES(list0).item(list).add(50)
        TABLES(list0).item(list).add(70)
        TABLES(list0).item(list).add(95)
        TABLES(list0).item(list).add(120)
        TABLES(list0).item(list).add(150)
        TABLES(list0).item(list).add(185)
        TABLES(list0).item(list).add(240)
        'Flat Formation
        I = 0
        ' Each value is lower than the previous row's at the same size, e.g. 36.0 against 43.0 for
        ' size 4.
        AddIt(TABLES, list0, list1, list, I, 36.0)
        AddIt(TABLES, list0, list1, list, I, 44.0)
        AddIt(TABLES, list0, list1, list, I, 58.0)
        AddIt(TABLES, list0, list1, list, I, 75.0)
        AddIt(TABLES, list0, list1, list, I, 96.0)
        AddIt(TABLES, list0, list1, list, I, 115.0)
        AddIt(TABLES, list0, list1, list, I, 135.0)
        AddIt(TABLES, list0, list1, list, I, 167.0)
        AddIt(TABLES, list0, list1, list, I, 197.0)
        AddIt(TABLES, list0, list1, list, I, 223.0)
        AddIt(TABLES, list0, list1, list, I, 251.0)
        AddIt(TABLES, list0, list1, list, I, 281.0)
        AddIt(TABLES, list0, list1, list, I, 324.0)

        I = 0
        ' The pairs follow the previous row's pattern: the second value is 0 up to size 16, then
        ' falls from 0.15 at size 25 to 0.13 at size 240.
        AddVd(TABLES, list0, list1, list, I, 10.0, 0)
        AddVd(TABLES, list0, list1, list, I, 6.7, 0)
        AddVd(TABLES, list0, list1, list, I, 4.0, 0)
        AddVd(TABLES, list0, list1, list, I, 2.5, 0)
        AddVd(TABLES, list0, list1, list, I, 1.6, 0.15)
        AddVd(TABLES, list0, list1, list, I, 1.15, 0.15)
        AddVd(TABLES, list0, list1, list, I, 0.84, 0.145)
        AddVd(TABLES, list0, list1, list, I, 0.58, 0.14)
        AddVd(TABLES, list0, list1, list, I, 0.43, 0.14)
        AddVd(TABLES, list0, list1, list, I, 0.34, 0.135)
        AddVd(TABLES, list0, list1, list, I, 0.27, 0.135)
        AddVd(TABLES, list0, list1, list, I, 0.22, 0.13)
        AddVd(TABLES, list0, list1, list, I, 0.17, 0.13)

        'DC Resistance
        DC_Resistance = New Dictionary(Of Double, Double)
        ' The dictionary is stored in TABLES before it is filled. Because it is a reference type,
        ' the entries added below are also visible through TABLES.
        TABLES.Add("H07RN-F-M-85_B_DC", DC_Resistance)
        ' There are 17 Double keys from 1.0 to 300.0, the same sizes as the first two rows.
        ' Dictionary.Add throws on a repeated size, so each size may appear only once.
        DC_Resistance.Add(1.0, 49.09)
        DC_Resistance.Add(1.5, 33.482)
        DC_Resistance.Add(2.5, 20.088)
        DC_Resistance.Add(4.0, 12.462)
        DC_Resistance.Add(6.0, 8.308)
        DC_Resistance.Add(10.0, 4.808)
        DC_Resistance.Add(16.0, 3.046)
        DC_Resistance.Add(25.0, 1.964)
        DC_Resistance.Add(35.0, 1.394)
        DC_Resistance.Add(50.0, 0.972)
        DC_Resistance.Add(70.0, 0.684)
        DC_Resistance.Add(95.0, 0.518)
        DC_Resistance.Add(120.0, 0.406)
        DC_Resistance.Add(150.0, 0.324)
        DC_Resistance.Add(185.0, 0.266)
        DC_Resistance.Add(240.0, 0.202)
        DC_Resistance.Add(300.0, 0.162)

        ' The return value is always 0, so callers learn nothing from it beyond completion. The
        ' data is delivered only through TABLES.
        Return 0
    End Function

End Module
