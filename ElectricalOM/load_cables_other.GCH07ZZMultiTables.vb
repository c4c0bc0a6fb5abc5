' Builds lookup data for one cable type by adding three entries to a caller-supplied Hashtable:
' two nested Hashtables named with the suffixes _A and _B, and a Double-to-Double dictionary under
' the _B_DC name. For each of two string keys, the _A table gets a 17-element ArrayList of sizes.
' Two series of 17 helper calls follow (AddIt, then AddVd or AddVdOther), each passing both table
' names and the same key, so each series supplies one value per size. The index variable is reset
' to zero before every series and passed to the helpers. Because Hashtable.Add and Dictionary.Add
' reject existing keys, running this twice against the same TABLES raises an ArgumentException.
Partial Module load_cables_other
    Friend Function load_tablesGCH07ZZ_M(ByVal TABLES As Collections.Hashtable)
        Dim table1 As String = "GCH07ZZ_M_A"
        Dim table2 As String = "GCH07ZZ_M_B"
        ' Both inner tables are created before any key is used. The later TABLES(table1) lookups
        ' return Object, so the .add and .item calls below are late-bound and need Option Strict
        ' to be off.
        TABLES.Add(table1, New Hashtable)
        TABLES.Add(table2, New Hashtable)
        Dim key As String
        Dim index As Integer = 0
        key = "1/1/1"
        TABLES(table1).add(key, New ArrayList)
        ' Whole numbers such as 1 and 4 are boxed as Integer while 1.5 and 2.5 are boxed as
        ' Double, so readers of this list see mixed element types. The 17 sizes run in ascending
        ' order from 1 to 300, and each series below has exactly 17 calls in the same order.
        TABLES(table1).item(key).add(1)
        TABLES(table1).item(key).add(1.5)
        TABLES(table1).item(key).add(2.5)
        TABLES(table1).item(key).add(4)
        TABLES(table1).item(key).add(6)
        TABLES(table1).item(key).add(10)
        TABLES(table1).item(key).add(16)
        TABLES(table1).item(key).add(25)
        TABLES(table1).item(key).add(35)
        TABLES(table1).item(key).add(50)
        TABLES(table1).item(key).add(70)
        TABLES(table1).item(key).add(95)
        TABLES(table1).item(key).add(120)
        TABLES(table1).item(key).add(150)
        TABLES(table1).item(key).add(185)
        TABLES(table1).item(key).add(240)
        TABLES(table1).item(key).add(300)

        index = 0
        ' Because index restarts at zero before this series, the first value, 19, is passed while
        ' index is at its starting position, in step with the first size, 1.
        AddIt(TABLES, table1, table2, key, index, 19)
        AddIt(TABLES, table1, table2, key, index, 27)
        AddIt(TABLES, table1, table2, key, index, 37)
        AddIt(TABLES, table1, table2, key, index, 50)
        AddIt(TABLES, table1, table2, key, index, 64)
        AddIt(TABLES, table1, table2, key, index, 88)
        AddIt(TABLES, table1, table2, key, index, 119)
        AddIt(TABLES, table1, table2, key, index, 161)
        AddIt(TABLES, table1, table2, key, index, 176)
        AddIt(TABLES, table1, table2, key, index, 216)
        AddIt(TABLES, table1, table2, key, index, 279)
        AddIt(TABLES, table1, table2, key, index, 342)
        AddIt(TABLES, table1, table2, key, index, 400)
        AddIt(TABLES, table1, table2, key, index, 464)
        AddIt(TABLES, table1, table2, key, index, 533)
        AddIt(TABLES, table1, table2, key, index, 634)
        AddIt(TABLES, table1, table2, key, index, 736)

        index = 0
        ' kappa scales only the three smallest sizes, both here through AddVdOther and in the DC
        ' table below; for example, 46 * 1.09 gives 50.14.
        Dim kappa As Double = 1.09
        AddVdOther(TABLES, table1, table2, key, index, 46, 0, kappa)
        AddVdOther(TABLES, table1, table2, key, index, 32, 0, kappa)
        AddVdOther(TABLES, table1, table2, key, index, 19, 0, kappa)
        AddVd(TABLES, table1, table2, key, index, 13.2, 0)
        AddVd(TABLES, table1, table2, key, index, 8.5, 0)
        AddVd(TABLES, table1, table2, key, index, 5.1, 0)
        AddVd(TABLES, table1, table2, key, index, 3.2, 0)

        ' From size 25 onward a nonzero second argument is passed, e.g. 0.175 for 25, whereas the
        ' three AddVdOther and four AddVd calls before this pass 0.
        AddVd(TABLES, table1, table2, key, index, 2.03, 0.175)
        AddVd(TABLES, table1, table2, key, index, 1.4076921199999999, 0.17307689999999998)
        AddVd(TABLES, table1, table2, key, index, 1.04999986, 0.16730767)
        AddVd(TABLES, table1, table2, key, index, 0.71538452, 0.16153844)
        AddVd(TABLES, table1, table2, key, index, 0.54230762, 0.15576921)

        AddVd(TABLES, table1, table2, key, index, 0.42692302, 0.15576921)
        AddVd(TABLES, table1, table2, key, index, 0.33461534, 0.14999998)
        AddVd(TABLES, table1, table2, key, index, 0.27692303999999995, 0.14999998)
        AddVd(TABLES, table1, table2, key, index, 0.21692304799999998, 0.14999998)
        AddVd(TABLES, table1, table2, key, index, 0.169615362, 0.14423075)

        ' The second key reuses the same two inner tables and the same kappa; only the numbers
        ' differ, e.g. 18 instead of 19 for the first size.
        key = "1/2/3"
        TABLES(table1).add(key, New ArrayList)
        TABLES(table1).item(key).add(1)
        TABLES(table1).item(key).add(1.5)
        TABLES(table1).item(key).add(2.5)
        TABLES(table1).item(key).add(4)
        TABLES(table1).item(key).add(6)
        TABLES(table1).item(key).add(10)
        TABLES(table1).item(key).add(16)
        TABLES(table1).item(key).add(25)
        TABLES(table1).item(key).add(35)
        TABLES(table1).item(key).add(50)
        TABLES(table1).item(key).add(70)
        TABLES(table1).item(key).add(95)
        TABLES(table1).item(key).add(120)
        TABLES(table1).item(key).add(150)
        TABLES(table1).item(key).add(185)
        TABLES(table1).item(key).add(240)
        TABLES(table1).item(key).add(300)

        index = 0
        AddIt(TABLES, table1, table2, key, index, 18)
        AddIt(TABLES, table1, table2, key, index, 24)
        AddIt(TABLES, table1, table2, key, index, 33)
        AddIt(TABLES, table1, table2, key, index, 45)
        AddIt(TABLES, table1, table2, key, index, 58)
        AddIt(TABLES, table1, table2, key, index, 80)
        AddIt(TABLES, table1, table2, key, index, 107)
        AddIt(TABLES, table1, table2, key, index, 141)
        AddIt(TABLES, table1, table2, key, index, 176)
        AddIt(TABLES, table1, table2, key, index, 216)
        AddIt(TABLES, table1, table2, key, index, 279)
        AddIt(TABLES, table1, table2, key, index, 342)
        AddIt(TABLES, table1, table2, key, index, 400)
        AddIt(TABLES, table1, table2, key, index, 464)
        AddIt(TABLES, table1, table2, key, index, 533)
        AddIt(TABLES, table1, table2, key, index, 634)
        AddIt(TABLES, table1, table2, key, index, 736)

        index = 0
        AddVdOther(TABLES, table1, table2, key, index, 46, 0, kappa)
        AddVdOther(TABLES, table1, table2, key, index, 32, 0, kappa)
        AddVdOther(TABLES, table1, table2, key, index, 19, 0, kappa)

        AddVd(TABLES, table1, table2, key, index, 11.1, 0)
        AddVd(TABLES, table1, table2, key, index, 7.4, 0)
        AddVd(TABLES, table1, table2, key, index, 4.4, 0)
        AddVd(TABLES, table1, table2, key, index, 2.7, 0)
        AddVd(TABLES, table1, table2, key, index, 1.73, 0.15)
        AddVd(TABLES, table1, table2, key, index, 1.22, 0.15)
        AddVd(TABLES, table1, table2, key, index, 0.91, 0.145)
        AddVd(TABLES, table1, table2, key, index, 0.62, 0.14)
        AddVd(TABLES, table1, table2, key, index, 0.47, 0.135)
        AddVd(TABLES, table1, table2, key, index, 0.37, 0.135)
        AddVd(TABLES, table1, table2, key, index, 0.29, 0.13)
        AddVd(TABLES, table1, table2, key, index, 0.24, 0.13)
        AddVd(TABLES, table1, table2, key, index, 0.188, 0.13)
        AddVd(TABLES, table1, table2, key, index, 0.147, 0.125)

        'now do DC 
        Dim table1dc As Dictionary(Of Double, Double) = New Dictionary(Of Double, Double)
        ' The dictionary is registered before it is filled, and since TABLES holds the same
        ' object, entries added afterwards are visible through it.
        TABLES.Add("GCH07ZZ_M_B_DC", table1dc)
        ' The keys are the same 17 sizes as Doubles, so a lookup must use an exactly matching
        ' Double such as 95.0. The first three values work out to 50.14, 34.88 and 20.71.
        table1dc.Add(1.0, 46 * kappa)
        table1dc.Add(1.5, 32 * kappa)
        table1dc.Add(2.5, 19 * kappa)
        table1dc.Add(4.0, 13.2)
        table1dc.Add(6.0, 8.5)
        table1dc.Add(10.0, 5.1)
        table1dc.Add(16.0, 3.2)
        table1dc.Add(25.0, 2.03)
        table1dc.Add(35.0, 1.42)
        table1dc.Add(50.0, 1.0)
        table1dc.Add(70.0, 0.71)
        ' The integer literal 95 widens to the Double key 95.0, matching the form of the other
        ' entries.
        table1dc.Add(95, 0.54)
        table1dc.Add(120.0, 0.42)
        table1dc.Add(150.0, 0.34)
        table1dc.Add(185.0, 0.27)
        table1dc.Add(240.0, 0.21)
        table1dc.Add(300.0, 0.167)

        ' With no As clause the function returns Object, here a boxed Integer 0.
        Return 0
    End Function
End Module
