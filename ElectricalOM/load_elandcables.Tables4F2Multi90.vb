' Loads lookup data for one cable family into a Hashtable supplied by the caller. It creates two
' empty Hashtables under fixed names. For each of two string keys it stores a 17-entry size list
' in the first table and sends two more 17-value series through AddIt and AddVd, which receive
' both table names, the key and a shared counter. A Dictionary of Double to Double is then stored
' under the second name with "_DC" appended. The function can run only once per TABLES instance,
' because every Add here throws on an existing key.
Partial Module load_elandcables


#Region "Καλώδια Eland 4F2 Multi90"
    ''' <summary>
    ''' Returns 0 when it completes. It has no As clause, and the member calls on TABLES.Item
    ''' results are late-bound, so a wrong key or a misspelled member shows up only at run time.
    ''' </summary>
    Friend Function load_tablesEland4F2Multi90(ByVal TABLES As Hashtable)
        ' These names become keys in TABLES and are passed to every AddIt and AddVd call, so
        ' renaming them moves where the data is stored.
        Dim table_name_A As String = "Eland4F2Multi90_A"
        Dim table_name_B As String = "Eland4F2Multi90_B"
        Dim d As String
        Dim i As Integer

        ' Hashtable.Add throws ArgumentException if either name is already present, for example
        ' when this function is called twice with the same TABLES.
        TABLES.Add(table_name_A, New Hashtable)
        TABLES.Add(table_name_B, New Hashtable)

        '----------------------ΠΙΝΑΚΕΣ Α----------------------------
        d = "1/1/1"
        ' The size list for key d holds 17 ascending values, from 1 to 300. Each run of AddIt or
        ' AddVd calls below makes exactly 17 calls, one per list entry.
        TABLES.Item(table_name_A).add(d, New ArrayList)
        TABLES.Item(table_name_A).item(d).add(1)
        TABLES.Item(table_name_A).item(d).add(1.5)
        TABLES.Item(table_name_A).item(d).add(2.5)
        TABLES.Item(table_name_A).item(d).add(4)
        TABLES.Item(table_name_A).item(d).add(6)
        TABLES.Item(table_name_A).item(d).add(10)
        TABLES.Item(table_name_A).item(d).add(16)
        TABLES.Item(table_name_A).item(d).add(25)
        TABLES.Item(table_name_A).item(d).add(35)
        TABLES.Item(table_name_A).item(d).add(50)
        TABLES.Item(table_name_A).item(d).add(70)
        TABLES.Item(table_name_A).item(d).add(95)
        TABLES.Item(table_name_A).item(d).add(120)
        TABLES.Item(table_name_A).item(d).add(150)
        TABLES.Item(table_name_A).item(d).add(185)
        TABLES.Item(table_name_A).item(d).add(240)
        TABLES.Item(table_name_A).item(d).add(300)
        ' The counter is set to 0 before every run of calls, so each run begins from the same
        ' value.
        i = 0
        ' Seventeen AddIt calls for key d, written two per line and joined by colons. Their last
        ' argument rises from 10 to 560 alongside the size list.
        AddIt(TABLES, table_name_A, table_name_B, d, i, 10) : AddIt(TABLES, table_name_A, table_name_B, d, i, 16)
        AddIt(TABLES, table_name_A, table_name_B, d, i, 25) : AddIt(TABLES, table_name_A, table_name_B, d, i, 42)
        AddIt(TABLES, table_name_A, table_name_B, d, i, 55) : AddIt(TABLES, table_name_A, table_name_B, d, i, 76)
        AddIt(TABLES, table_name_A, table_name_B, d, i, 103) : AddIt(TABLES, table_name_A, table_name_B, d, i, 136)
        AddIt(TABLES, table_name_A, table_name_B, d, i, 146) : AddIt(TABLES, table_name_A, table_name_B, d, i, 177)
        AddIt(TABLES, table_name_A, table_name_B, d, i, 225) : AddIt(TABLES, table_name_A, table_name_B, d, i, 273)
        AddIt(TABLES, table_name_A, table_name_B, d, i, 316) : AddIt(TABLES, table_name_A, table_name_B, d, i, 363)
        AddIt(TABLES, table_name_A, table_name_B, d, i, 414) : AddIt(TABLES, table_name_A, table_name_B, d, i, 487)
        AddIt(TABLES, table_name_A, table_name_B, d, i, 560)

        i = 0
        ' The first argument falls from 50.14 to 0.169615362 as the sizes grow. The second
        ' argument is 0 for the first seven entries (sizes 1 to 16) and non-zero from the eighth
        ' entry (size 25) onward.
        AddVd(TABLES, table_name_A, table_name_B, d, i, 50.14, 0)
        AddVd(TABLES, table_name_A, table_name_B, d, i, 34.88, 0)
        AddVd(TABLES, table_name_A, table_name_B, d, i, 20.71, 0)
        AddVd(TABLES, table_name_A, table_name_B, d, i, 13.2, 0)
        AddVd(TABLES, table_name_A, table_name_B, d, i, 8.5, 0)
        AddVd(TABLES, table_name_A, table_name_B, d, i, 5.1, 0)
        AddVd(TABLES, table_name_A, table_name_B, d, i, 3.2, 0)
        AddVd(TABLES, table_name_A, table_name_B, d, i, 2.03, 0.175)
        ' Long decimals like this are passed as written, whereas the values for key "1/2/3" are
        ' rounded to two or three places.
        AddVd(TABLES, table_name_A, table_name_B, d, i, 1.4076921199999999, 0.17307689999999998)
        AddVd(TABLES, table_name_A, table_name_B, d, i, 1.04999986, 0.16730767)
        AddVd(TABLES, table_name_A, table_name_B, d, i, 0.71538452, 0.16153844)
        AddVd(TABLES, table_name_A, table_name_B, d, i, 0.54230762, 0.15576921)
        AddVd(TABLES, table_name_A, table_name_B, d, i, 0.42692302, 0.15576921)
        AddVd(TABLES, table_name_A, table_name_B, d, i, 0.33461534, 0.14999998)
        AddVd(TABLES, table_name_A, table_name_B, d, i, 0.27692303999999995, 0.14999998)
        AddVd(TABLES, table_name_A, table_name_B, d, i, 0.21692304799999998, 0.14999998)
        AddVd(TABLES, table_name_A, table_name_B, d, i, 0.169615362, 0.14423075)

        ' The second key is built the same way with an identical size list. Only the third to
        ' eighth AddIt values differ: 20 to 119 here against 25 to 136 above.
        d = "1/2/3"
        TABLES.Item(table_name_A).add(d, New ArrayList)
        TABLES.Item(table_name_A).item(d).add(1)
        TABLES.Item(table_name_A).item(d).add(1.5)
        TABLES.Item(table_name_A).item(d).add(2.5)
        TABLES.Item(table_name_A).item(d).add(4)
        TABLES.Item(table_name_A).item(d).add(6)
        TABLES.Item(table_name_A).item(d).add(10)
        TABLES.Item(table_name_A).item(d).add(16)
        TABLES.Item(table_name_A).item(d).add(25)
        TABLES.Item(table_name_A).item(d).add(35)
        TABLES.Item(table_name_A).item(d).add(50)
        TABLES.Item(table_name_A).item(d).add(70)
        TABLES.Item(table_name_A).item(d).add(95)
        TABLES.Item(table_name_A).item(d).add(120)
        TABLES.Item(table_name_A).item(d).add(150)
        TABLES.Item(table_name_A).item(d).add(185)
        TABLES.Item(table_name_A).item(d).add(240)
        TABLES.Item(table_name_A).item(d).add(300)
        i = 0
        AddIt(TABLES, table_name_A, table_name_B, d, i, 10) : AddIt(TABLES, table_name_A, table_name_B, d, i, 16)
        AddIt(TABLES, table_name_A, table_name_B, d, i, 20) : AddIt(TABLES, table_name_A, table_name_B, d, i, 37)
        AddIt(TABLES, table_name_A, table_name_B, d, i, 49) : AddIt(TABLES, table_name_A, table_name_B, d, i, 66)
        AddIt(TABLES, table_name_A, table_name_B, d, i, 89) : AddIt(TABLES, table_name_A, table_name_B, d, i, 119)
        AddIt(TABLES, table_name_A, table_name_B, d, i, 146) : AddIt(TABLES, table_name_A, table_name_B, d, i, 177)
        AddIt(TABLES, table_name_A, table_name_B, d, i, 225) : AddIt(TABLES, table_name_A, table_name_B, d, i, 273)
        AddIt(TABLES, table_name_A, table_name_B, d, i, 316) : AddIt(TABLES, table_name_A, table_name_B, d, i, 363)
        AddIt(TABLES, table_name_A, table_name_B, d, i, 414) : AddIt(TABLES, table_name_A, table_name_B, d, i, 487)
        AddIt(TABLES, table_name_A, table_name_B, d, i, 560)

        i = 0
        ' For this key, every first argument is lower than for "1/1/1" at the same size (43.6
        ' against 50.14). Every non-zero second argument is also lower (0.125 against 0.14423075
        ' at size 300).
        AddVd(TABLES, table_name_A, table_name_B, d, i, 43.6, 0)
        AddVd(TABLES, table_name_A, table_name_B, d, i, 29.430000000000003, 0)
        AddVd(TABLES, table_name_A, table_name_B, d, i, 17.44, 0)
        AddVd(TABLES, table_name_A, table_name_B, d, i, 11.1, 0)
        AddVd(TABLES, table_name_A, table_name_B, d, i, 7.4, 0)
        AddVd(TABLES, table_name_A, table_name_B, d, i, 4.4, 0)
        AddVd(TABLES, table_name_A, table_name_B, d, i, 2.7, 0)
        AddVd(TABLES, table_name_A, table_name_B, d, i, 1.73, 0.15)
        AddVd(TABLES, table_name_A, table_name_B, d, i, 1.22, 0.15)
        AddVd(TABLES, table_name_A, table_name_B, d, i, 0.91, 0.145)
        AddVd(TABLES, table_name_A, table_name_B, d, i, 0.62, 0.14)
        AddVd(TABLES, table_name_A, table_name_B, d, i, 0.47, 0.135)
        AddVd(TABLES, table_name_A, table_name_B, d, i, 0.37, 0.135)
        AddVd(TABLES, table_name_A, table_name_B, d, i, 0.29, 0.13)
        AddVd(TABLES, table_name_A, table_name_B, d, i, 0.24, 0.13)
        AddVd(TABLES, table_name_A, table_name_B, d, i, 0.188, 0.13)
        AddVd(TABLES, table_name_A, table_name_B, d, i, 0.147, 0.125)

        '------------------------ΠΙΝΑΚΕΣ Β----------------------------

        Dim DC_Resistance As New Dictionary(Of Double, Double)
        ' The dictionary is stored before it is filled. Because it is a reference type, the Adds
        ' below are visible through TABLES. It is not keyed by d, so both keys share one series.
        TABLES.Add(table_name_B & "_DC", DC_Resistance)

        ' Keys are the 17 sizes and must stay distinct, since Dictionary.Add throws on duplicates.
        ' Values match the "1/1/1" AddVd first arguments up to size 25. From size 35 they are
        ' rounded, for example 1.42 against 1.4076921199999999.
        DC_Resistance.Add(1, 50.14)
        DC_Resistance.Add(1.5, 34.88)
        DC_Resistance.Add(2.5, 20.71)
        DC_Resistance.Add(4, 13.2)
        DC_Resistance.Add(6, 8.5)
        DC_Resistance.Add(10, 5.1)
        DC_Resistance.Add(16, 3.2)
        DC_Resistance.Add(25, 2.03)
        DC_Resistance.Add(35, 1.42)
        DC_Resistance.Add(50, 1)
        DC_Resistance.Add(70, 0.71)
        DC_Resistance.Add(95, 0.54)
        DC_Resistance.Add(120, 0.42)
        DC_Resistance.Add(150, 0.34)
        DC_Resistance.Add(185, 0.27)
        DC_Resistance.Add(240, 0.21)
        DC_Resistance.Add(300, 0.167)

        ' The result is always 0, so any failure reaches the caller only as an exception.
        Return 0
    End Function
#End Region


End Module
