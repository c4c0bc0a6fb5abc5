' Fills a shared Hashtable with lookup tables for two cable types, one function per type, each
' following the same steps. A function registers two nested Hashtables under names ending in _A
' and _B. It then stores an ArrayList of values under the keys "1/1/1" and "1/2/3" in the _A
' table, and passes each key to AddIt and AddVdOther with one value per list entry. It ends with a
' Dictionary(Of Double, Double) under a name ending in _B_DC. Calling either function twice on the
' same TABLES throws, because Hashtable.Add rejects an existing key.
Partial Module load_cables_other

    ''' <summary>
    ''' The member calls on TABLES.Item(...) are late-bound because Hashtable.Item returns Object,
    ''' so a misspelt member name fails only at run time.
    ''' </summary>
    Friend Function load_tablesFG18OH2M16(ByVal TABLES As Hashtable) As Object


        Dim tableAc As String = ("FG18OH2M16_A")
        Dim tableDc As String = ("FG18OH2M16_B")

        ' Add throws ArgumentException if either name already exists, so this can run once per
        ' TABLES.
        TABLES.Add(tableAc, New Hashtable)
        TABLES.Add(tableDc, New Hashtable)
        Dim c As Integer = 0
        Dim key As String = "1/1/1"

        'ONE CORE
        TABLES.Item(tableAc).add(key, New ArrayList)
        ' The twelve list values match, in count and order, the twelve values passed in each run
        ' below; keep all three in step when adding or removing an entry.
        TABLES.Item(tableAc).item(key).add(1.5)
        TABLES.Item(tableAc).item(key).add(2.5)
        TABLES.Item(tableAc).item(key).add(4)
        TABLES.Item(tableAc).item(key).add(6)
        TABLES.Item(tableAc).item(key).add(10)
        TABLES.Item(tableAc).item(key).add(16)
        TABLES.Item(tableAc).item(key).add(25)
        TABLES.Item(tableAc).item(key).add(35)
        TABLES.Item(tableAc).item(key).add(50)
        TABLES.Item(tableAc).item(key).add(70)
        TABLES.Item(tableAc).item(key).add(95)
        TABLES.Item(tableAc).item(key).add(120)

        ' c is set to 0 before each run of calls, so every run starts from 0 whatever AddIt or
        ' AddVdOther did with it before.
        c = 0
        AddIt(TABLES, tableAc, tableDc, key, c, 22)
        AddIt(TABLES, tableAc, tableDc, key, c, 30)
        AddIt(TABLES, tableAc, tableDc, key, c, 40)
        AddIt(TABLES, tableAc, tableDc, key, c, 51)
        AddIt(TABLES, tableAc, tableDc, key, c, 69)
        AddIt(TABLES, tableAc, tableDc, key, c, 91)
        AddIt(TABLES, tableAc, tableDc, key, c, 119)
        AddIt(TABLES, tableAc, tableDc, key, c, 146)
        AddIt(TABLES, tableAc, tableDc, key, c, 175)
        AddIt(TABLES, tableAc, tableDc, key, c, 221)
        AddIt(TABLES, tableAc, tableDc, key, c, 265)
        AddIt(TABLES, tableAc, tableDc, key, c, 305)
        c = 0
        ' Each value here is exactly half the value at the same position in FG18OH2M16_B_DC, e.g.
        ' 13.561 × 2 = 27.122 for 1.5. The last argument is 2 for this key and Math.Sqrt(3) for
        ' "1/2/3", and the middle one is 0 throughout.
        AddVdOther(TABLES, tableAc, tableDc, key, c, 13.561, 0, 2)
        AddVdOther(TABLES, tableAc, tableDc, key, c, 7.775, 0, 2)
        AddVdOther(TABLES, tableAc, tableDc, key, c, 4.709, 0, 2)
        AddVdOther(TABLES, tableAc, tableDc, key, c, 3.099, 0, 2)
        AddVdOther(TABLES, tableAc, tableDc, key, c, 1.782, 0, 2)
        AddVdOther(TABLES, tableAc, tableDc, key, c, 1.122, 0, 2)
        AddVdOther(TABLES, tableAc, tableDc, key, c, 0.721, 0, 2)
        AddVdOther(TABLES, tableAc, tableDc, key, c, 0.511, 0, 2)
        AddVdOther(TABLES, tableAc, tableDc, key, c, 0.356, 0, 2)
        AddVdOther(TABLES, tableAc, tableDc, key, c, 0.251, 0, 2)
        AddVdOther(TABLES, tableAc, tableDc, key, c, 0.19, 0, 2)
        AddVdOther(TABLES, tableAc, tableDc, key, c, 0.148, 0, 2)

        'Two cOre
        key = "1/2/3"
        ' A fresh ArrayList with the same values, so each key owns its own list.
        TABLES.Item(tableAc).add(key, New ArrayList)
        TABLES.Item(tableAc).item(key).add(1.5)
        TABLES.Item(tableAc).item(key).add(2.5)
        TABLES.Item(tableAc).item(key).add(4)
        TABLES.Item(tableAc).item(key).add(6)
        TABLES.Item(tableAc).item(key).add(10)
        TABLES.Item(tableAc).item(key).add(16)
        TABLES.Item(tableAc).item(key).add(25)
        TABLES.Item(tableAc).item(key).add(35)
        TABLES.Item(tableAc).item(key).add(50)
        TABLES.Item(tableAc).item(key).add(70)
        TABLES.Item(tableAc).item(key).add(95)
        TABLES.Item(tableAc).item(key).add(120)

        c = 0
        ' These values differ from the first key's, while the AddVdOther values below repeat the
        ' first key's and only the last argument changes.
        AddIt(TABLES, tableAc, tableDc, key, c, 19.5)
        AddIt(TABLES, tableAc, tableDc, key, c, 26)
        AddIt(TABLES, tableAc, tableDc, key, c, 35)
        AddIt(TABLES, tableAc, tableDc, key, c, 44)
        AddIt(TABLES, tableAc, tableDc, key, c, 60)
        AddIt(TABLES, tableAc, tableDc, key, c, 80)
        AddIt(TABLES, tableAc, tableDc, key, c, 105)
        AddIt(TABLES, tableAc, tableDc, key, c, 128)
        AddIt(TABLES, tableAc, tableDc, key, c, 154)
        AddIt(TABLES, tableAc, tableDc, key, c, 194)
        AddIt(TABLES, tableAc, tableDc, key, c, 223)
        AddIt(TABLES, tableAc, tableDc, key, c, 268)
        c = 0
        AddVdOther(TABLES, tableAc, tableDc, key, c, 13.561, 0, Math.Sqrt(3))
        AddVdOther(TABLES, tableAc, tableDc, key, c, 7.775, 0, Math.Sqrt(3))
        AddVdOther(TABLES, tableAc, tableDc, key, c, 4.709, 0, Math.Sqrt(3))
        AddVdOther(TABLES, tableAc, tableDc, key, c, 3.099, 0, Math.Sqrt(3))
        AddVdOther(TABLES, tableAc, tableDc, key, c, 1.782, 0, Math.Sqrt(3))
        AddVdOther(TABLES, tableAc, tableDc, key, c, 1.122, 0, Math.Sqrt(3))
        AddVdOther(TABLES, tableAc, tableDc, key, c, 0.721, 0, Math.Sqrt(3))
        AddVdOther(TABLES, tableAc, tableDc, key, c, 0.511, 0, Math.Sqrt(3))
        AddVdOther(TABLES, tableAc, tableDc, key, c, 0.356, 0, Math.Sqrt(3))
        AddVdOther(TABLES, tableAc, tableDc, key, c, 0.251, 0, Math.Sqrt(3))
        AddVdOther(TABLES, tableAc, tableDc, key, c, 0.19, 0, Math.Sqrt(3))
        AddVdOther(TABLES, tableAc, tableDc, key, c, 0.148, 0, Math.Sqrt(3))


        ' Stored at the top level of TABLES beside the _A and _B tables. Filling it through the
        ' local variable after adding it works because TABLES holds the same Dictionary object.
        Dim table_dc As Dictionary(Of Double, Double) = New Dictionary(Of Double, Double)
        TABLES.Add("FG18OH2M16_B_DC", table_dc)

        ' The keys are the same twelve list values as above. Dictionary.Add throws on a repeated
        ' key.
        table_dc.Add(1.5, (27.12200))
        table_dc.Add(2.5, (15.55000))
        table_dc.Add(4, (9.418))
        table_dc.Add(6, (6.198))
        table_dc.Add(10, (3.564))
        table_dc.Add(16, (2.244))
        table_dc.Add(25, (1.442))
        table_dc.Add(35, (1.022))
        table_dc.Add(50, (0.712))
        table_dc.Add(70, (0.502))
        table_dc.Add(95, (0.380))
        table_dc.Add(120, (0.296))



        ' Every path that does not throw returns 0.
        Return 0
    End Function
    ''' <summary>
    ''' Same layout as load_tablesFG18OH2M16, with one entry per key instead of twelve.
    ''' </summary>
    Friend Function load_tablesEUPEN_MSR_2X_C_HV(ByVal TABLES As Hashtable) As Object


        Dim tableAc As String = ("EUPEN_MSR-2X(C)HV_A")
        Dim tableDc As String = ("EUPEN_MSR-2X(C)HV_B")

        TABLES.Add(tableAc, New Hashtable)
        TABLES.Add(tableDc, New Hashtable)
        Dim c As Integer = 0
        Dim key As String = "1/1/1"

        'ONE CORE
        TABLES.Item(tableAc).add(key, New ArrayList)
        TABLES.Item(tableAc).item(key).add(1.5)

        c = 0
        AddIt(TABLES, tableAc, tableDc, key, c, 14)

        c = 0
        ' Again half the _B_DC value: 16.32 × 2 = 32.64.
        AddVdOther(TABLES, tableAc, tableDc, key, c, 16.32, 0, 2)

        'Two cOre
        key = "1/2/3"
        TABLES.Item(tableAc).add(key, New ArrayList)
        TABLES.Item(tableAc).item(key).add(1.5)

        c = 0
        AddIt(TABLES, tableAc, tableDc, key, c, 14)

        c = 0
        AddVdOther(TABLES, tableAc, tableDc, key, c, 16.32, 0, Math.Sqrt(3))


        Dim table_dc As Dictionary(Of Double, Double) = New Dictionary(Of Double, Double)
        ' The name is written out in full rather than derived from tableDc, so renaming tableDc
        ' does not rename this entry.
        TABLES.Add("EUPEN_MSR-2X(C)HV_B_DC", table_dc)

        table_dc.Add(1.5, (32.64))

        Return 0
    End Function


End Module
