' Fills a shared Hashtable of cable tables with the data for one cable type. Two named sub-tables,
' A and B, are added. In table A, each index key ("1/1/1", then "1/2/3") gets a list of 17
' conductor sizes from 1 to 300 mm². For each index, a series of AddIt calls supplies one current
' per size, and a series of AddVdOther calls supplies one per-size value; both series get both
' table names and a shared sectionIndex that is reset to 0 before every series. Last, a separate
' dictionary from size to a per-size value is stored under its own key.
Partial Module load_cables_other
    Friend Function load_tablesH07RN_F_M_85_Mobile(ByVal TABLES As Hashtable) As Object

        'H07RN-F-M-85-M

        Dim table_nameA, table_nameB As String
        ' These literal names are the keys of the sub-tables inside TABLES, so lookups elsewhere
        ' must use exactly these strings.
        table_nameA = "H07RN-F-M-M-85_A"
        table_nameB = "H07RN-F-M-M-85_B"

        ' Hashtable.Add throws if the key is already present, so calling this function twice with
        ' the same TABLES fails here before anything else is added.
        TABLES.Add(table_nameA, New Hashtable) 'Δομή: Καλώδια κατονομαστικής τάσης Uo/U=300/500(750) Volt
        ' Table B is created empty, and this function adds nothing to it directly; it only passes
        ' B's name to AddIt and AddVdOther.
        TABLES.Add(table_nameB, New Hashtable) 'Δομή: Καλώδια κατονομαστικής τάσης Uo/U=450/750(1000) και 300/500(750) Volt

        'Xαρακτηριστικά καλωδίου:
        'Ονομαστική διατομή αγωγού [mm²]
        'Ονομαστικό ρεύμα (1/1/1) [Α]
        'Ονομαστικό ρεύμα (1/2/3) [Α]

        '===Ένας αγωγός===


        Dim sectionIndex As Integer
        ' sectionIndex is passed to every helper call but never advanced in this function. It is
        ' only reset to 0 before each series, so every series starts lined up with the first size.
        sectionIndex = 0

        Dim index As String
        ' The index string is both the key of a size list in table A and an argument to every
        ' helper. Because it is reassigned to "1/2/3" later, every call for this block must run
        ' before that reassignment.
        index = "1/1/1"


        ' Indexing TABLES returns Object, so .add and .item here are resolved at run time by late
        ' binding against the Hashtable and ArrayList.
        TABLES(table_nameA).add(index, New ArrayList)


        ' The sizes are added in ascending order, and each later series of 17 values follows this
        ' order by position. Adding or removing a size therefore means adding or removing one call
        ' in every series below.
        TABLES(table_nameA).item(index).add(1)
        TABLES(table_nameA).item(index).add(1.5)
        TABLES(table_nameA).item(index).add(2.5)
        TABLES(table_nameA).item(index).add(4)
        TABLES(table_nameA).item(index).add(6)
        TABLES(table_nameA).item(index).add(10)
        TABLES(table_nameA).item(index).add(16)
        TABLES(table_nameA).item(index).add(25)
        TABLES(table_nameA).item(index).add(35)
        TABLES(table_nameA).item(index).add(50)
        TABLES(table_nameA).item(index).add(70)
        TABLES(table_nameA).item(index).add(95)
        TABLES(table_nameA).item(index).add(120)
        TABLES(table_nameA).item(index).add(150)
        TABLES(table_nameA).item(index).add(185)
        TABLES(table_nameA).item(index).add(240)
        TABLES(table_nameA).item(index).add(300)

        '---------------------------

        sectionIndex = 0


        ' One current per size, in the same order as the size list. sectionIndex starts at 0, so the first
        ' value pairs with 1 mm².
        AddIt(TABLES, table_nameA, table_nameB, index, sectionIndex, 18)
        AddIt(TABLES, table_nameA, table_nameB, index, sectionIndex, 23)
        AddIt(TABLES, table_nameA, table_nameB, index, sectionIndex, 32)
        AddIt(TABLES, table_nameA, table_nameB, index, sectionIndex, 43)
        AddIt(TABLES, table_nameA, table_nameB, index, sectionIndex, 56)
        AddIt(TABLES, table_nameA, table_nameB, index, sectionIndex, 77)
        AddIt(TABLES, table_nameA, table_nameB, index, sectionIndex, 102)
        AddIt(TABLES, table_nameA, table_nameB, index, sectionIndex, 136)
        AddIt(TABLES, table_nameA, table_nameB, index, sectionIndex, 168)
        AddIt(TABLES, table_nameA, table_nameB, index, sectionIndex, 203)
        AddIt(TABLES, table_nameA, table_nameB, index, sectionIndex, 254)
        AddIt(TABLES, table_nameA, table_nameB, index, sectionIndex, 299)
        AddIt(TABLES, table_nameA, table_nameB, index, sectionIndex, 363)
        AddIt(TABLES, table_nameA, table_nameB, index, sectionIndex, 416)
        AddIt(TABLES, table_nameA, table_nameB, index, sectionIndex, 475)
        AddIt(TABLES, table_nameA, table_nameB, index, sectionIndex, 559)
        ' This is the 17th value, so it pairs with 300 mm², the last entry of the size list.
        AddIt(TABLES, table_nameA, table_nameB, index, sectionIndex, 637)

        '==========================
        sectionIndex = 0

        ' In this block every call ends with the factor 2, while the second block passes the same
        ' per-size values with Math.Sqrt(3). For example, 1 mm² uses 24.545 with 2 here and 24.545
        ' with about 1.732 there.
        AddVdOther(TABLES, table_nameA, table_nameB, index, sectionIndex, 24.545, 0, 2) '1 mm²
        AddVdOther(TABLES, table_nameA, table_nameB, index, sectionIndex, 16.741, 0, 2) '1.5 mm²
        AddVdOther(TABLES, table_nameA, table_nameB, index, sectionIndex, 10.044, 0, 2) '2.5 mm²
        AddVdOther(TABLES, table_nameA, table_nameB, index, sectionIndex, 6.231, 0, 2) '4 mm²
        AddVdOther(TABLES, table_nameA, table_nameB, index, sectionIndex, 4.154, 0, 2) '6 mm²
        AddVdOther(TABLES, table_nameA, table_nameB, index, sectionIndex, 2.404, 0, 2) '10 mm²
        AddVdOther(TABLES, table_nameA, table_nameB, index, sectionIndex, 1.523, 0, 2) '16 mm²
        AddVdOther(TABLES, table_nameA, table_nameB, index, sectionIndex, 0.982, 0, 2) '25 mm²
        AddVdOther(TABLES, table_nameA, table_nameB, index, sectionIndex, 0.697, 0, 2) '35 mm²
        AddVdOther(TABLES, table_nameA, table_nameB, index, sectionIndex, 0.486, 0, 2) '50 mm²
        AddVdOther(TABLES, table_nameA, table_nameB, index, sectionIndex, 0.342, 0, 2) '70 mm²
        AddVdOther(TABLES, table_nameA, table_nameB, index, sectionIndex, 0.259, 0, 2) '95 mm²
        AddVdOther(TABLES, table_nameA, table_nameB, index, sectionIndex, 0.203, 0, 2) '120 mm²
        AddVdOther(TABLES, table_nameA, table_nameB, index, sectionIndex, 0.162, 0, 2) '150 mm²
        AddVdOther(TABLES, table_nameA, table_nameB, index, sectionIndex, 0.133, 0, 2) '185 mm²
        AddVdOther(TABLES, table_nameA, table_nameB, index, sectionIndex, 0.101, 0, 2) '240 mm²
        AddVdOther(TABLES, table_nameA, table_nameB, index, sectionIndex, 0.081, 0, 2) '300 mm²

        '===Δύο αγωγοί===

        index = "1/2/3"

        ' The second index gets its own copy of the size list rather than sharing the first one,
        ' so both lists must stay identical for their series to line up.
        TABLES(table_nameA).add(index, New ArrayList)

        TABLES(table_nameA).item(index).add(1)
        TABLES(table_nameA).item(index).add(1.5)
        TABLES(table_nameA).item(index).add(2.5)
        TABLES(table_nameA).item(index).add(4)
        TABLES(table_nameA).item(index).add(6)
        TABLES(table_nameA).item(index).add(10)
        TABLES(table_nameA).item(index).add(16)
        TABLES(table_nameA).item(index).add(25)
        TABLES(table_nameA).item(index).add(35)
        TABLES(table_nameA).item(index).add(50)
        TABLES(table_nameA).item(index).add(70)
        TABLES(table_nameA).item(index).add(95)
        TABLES(table_nameA).item(index).add(120)
        TABLES(table_nameA).item(index).add(150)
        TABLES(table_nameA).item(index).add(185)
        TABLES(table_nameA).item(index).add(240)
        TABLES(table_nameA).item(index).add(300)

        '------------------------------------------------------

        sectionIndex = 0

        ' At each size these currents are lower than in the first block, for example 16 against 18
        ' at 1 mm² and 588 against 637 at 300 mm².
        AddIt(TABLES, table_nameA, table_nameB, index, sectionIndex, 16)
        AddIt(TABLES, table_nameA, table_nameB, index, sectionIndex, 21)
        AddIt(TABLES, table_nameA, table_nameB, index, sectionIndex, 29)
        AddIt(TABLES, table_nameA, table_nameB, index, sectionIndex, 38)
        AddIt(TABLES, table_nameA, table_nameB, index, sectionIndex, 50)
        AddIt(TABLES, table_nameA, table_nameB, index, sectionIndex, 68)
        AddIt(TABLES, table_nameA, table_nameB, index, sectionIndex, 92)
        AddIt(TABLES, table_nameA, table_nameB, index, sectionIndex, 122)
        AddIt(TABLES, table_nameA, table_nameB, index, sectionIndex, 150)
        AddIt(TABLES, table_nameA, table_nameB, index, sectionIndex, 182)
        AddIt(TABLES, table_nameA, table_nameB, index, sectionIndex, 232)
        AddIt(TABLES, table_nameA, table_nameB, index, sectionIndex, 281)
        AddIt(TABLES, table_nameA, table_nameB, index, sectionIndex, 325)
        AddIt(TABLES, table_nameA, table_nameB, index, sectionIndex, 373)
        AddIt(TABLES, table_nameA, table_nameB, index, sectionIndex, 425)
        AddIt(TABLES, table_nameA, table_nameB, index, sectionIndex, 500)
        AddIt(TABLES, table_nameA, table_nameB, index, sectionIndex, 588)

        ' sectionIndex is set back to 0 so the voltage-drop series again starts at 1 mm².
        sectionIndex = 0

        AddVdOther(TABLES, table_nameA, table_nameB, index, sectionIndex, 24.545, 0, Math.Sqrt(3)) '1 mm²
        AddVdOther(TABLES, table_nameA, table_nameB, index, sectionIndex, 16.741, 0, Math.Sqrt(3)) '1.5 mm²
        AddVdOther(TABLES, table_nameA, table_nameB, index, sectionIndex, 10.044, 0, Math.Sqrt(3)) '2.5 mm²
        AddVdOther(TABLES, table_nameA, table_nameB, index, sectionIndex, 6.231, 0, Math.Sqrt(3)) '4 mm²
        AddVdOther(TABLES, table_nameA, table_nameB, index, sectionIndex, 4.154, 0, Math.Sqrt(3)) '6 mm²
        AddVdOther(TABLES, table_nameA, table_nameB, index, sectionIndex, 2.404, 0, Math.Sqrt(3)) '10 mm²
        AddVdOther(TABLES, table_nameA, table_nameB, index, sectionIndex, 1.523, 0, Math.Sqrt(3)) '16 mm²
        AddVdOther(TABLES, table_nameA, table_nameB, index, sectionIndex, 0.982, 0, Math.Sqrt(3)) '25 mm²
        AddVdOther(TABLES, table_nameA, table_nameB, index, sectionIndex, 0.697, 0, Math.Sqrt(3)) '35 mm²
        AddVdOther(TABLES, table_nameA, table_nameB, index, sectionIndex, 0.486, 0, Math.Sqrt(3)) '50 mm²
        AddVdOther(TABLES, table_nameA, table_nameB, index, sectionIndex, 0.342, 0, Math.Sqrt(3)) '70 mm²
        AddVdOther(TABLES, table_nameA, table_nameB, index, sectionIndex, 0.259, 0, Math.Sqrt(3)) '95 mm²
        AddVdOther(TABLES, table_nameA, table_nameB, index, sectionIndex, 0.203, 0, Math.Sqrt(3)) '120 mm²
        AddVdOther(TABLES, table_nameA, table_nameB, index, sectionIndex, 0.162, 0, Math.Sqrt(3)) '150 mm²
        AddVdOther(TABLES, table_nameA, table_nameB, index, sectionIndex, 0.133, 0, Math.Sqrt(3)) '185 mm²
        AddVdOther(TABLES, table_nameA, table_nameB, index, sectionIndex, 0.101, 0, Math.Sqrt(3)) '240 mm²
        AddVdOther(TABLES, table_nameA, table_nameB, index, sectionIndex, 0.081, 0, Math.Sqrt(3)) '300 mm²

        ' The dictionary is stored in TABLES before it is filled, which works because TABLES holds
        ' a reference to the same object: the entries added below are visible through this key.
        Dim CalcF As New Dictionary(Of Double, Double)
        TABLES.Add("H07RN-F-M-M-85_B_DC", CalcF)
#Region "Conductor"
        ' Keys are Double sizes, so a lookup must use the exact numeric value, and Dictionary.Add
        ' throws on a repeated size. Each value here is exactly twice the per-size value passed to
        ' AddVdOther for the same size, for example 24.545 × 2 = 49.09 at 1 mm² and 0.081 × 2 =
        ' 0.162 at 300 mm².
        CalcF.Add(1, 49.09)
        CalcF.Add(1.5, 33.482)
        CalcF.Add(2.5, 20.088)
        CalcF.Add(4, 12.462)
        CalcF.Add(6, 8.308)
        CalcF.Add(10, 4.808)
        CalcF.Add(16, 3.046)
        CalcF.Add(25, 1.964)
        CalcF.Add(35, 1.394)
        CalcF.Add(50, 0.972)
        CalcF.Add(70, 0.684)
        CalcF.Add(95, 0.518)
        CalcF.Add(120, 0.406)
        CalcF.Add(150, 0.324)
        CalcF.Add(185, 0.266)
        CalcF.Add(240, 0.202)
        CalcF.Add(300, 0.162)
#End Region

        ' The return value is always 0 boxed as Object; the real output is the entries added to
        ' TABLES.
        Return 0

    End Function

End Module
