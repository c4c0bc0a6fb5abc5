' Builds the lookup data for one mobile H07RN-F/S cable family inside the Hashtable the caller
' passes in. It first registers two empty Hashtables under the names in cn1 and cn2. For each of
' two keys, it puts an ArrayList of 19 conductor sizes into the cn1 table. It then runs a 19-call
' series through load_data_tables17.AddIt and another through load_data_tables17.AddVdOther,
' setting counter back to 0 before each series. Last, it stores a Dictionary that maps the same 19
' sizes to a value under cn2 plus "_DC", and since every insert uses Add, it can run only once per
' TABLES instance.
Partial Module load_cables_other


    ''' <summary>
    ''' TABLES is passed by value, but a Hashtable is a reference type, so the caller's table
    ''' receives every entry. No return type is declared, so the function returns Object.
    ''' </summary>
    Function load_tablesH07RN_F_S_85_Mobile(TABLES As Hashtable)
        'MOBILE
        'XPREL CABLES DATA TABLES
        'H07RN-F/S 
        Dim cn1 As String = "H07RN-F-S-M-85_A"
        Dim cn2 As String = "H07RN-F-S-M-85_B"

        ' Hashtable.Add throws ArgumentException if either name is already a key, so a second call
        ' on the same TABLES fails here before anything else is written.
        TABLES.Add(cn1, New Hashtable)
        TABLES.Add(cn2, New Hashtable)

        ' counter goes to every AddIt and AddVdOther call and is set back to 0 before each series,
        ' so each series starts again from the first size position.
        Dim counter As Integer = 0
        ' The key names a row set inside the cn1 table, and the same key is passed to every helper
        ' call until it is reassigned further down.
        Dim key As String = "1/1/1"

        ' TABLES(cn1) comes back as Object, so add and item are late-bound calls that need Option
        ' Strict Off. The list holds 19 sizes in ascending order, and each series below is written
        ' in that same order.
        TABLES(cn1).add(key, New ArrayList)
        TABLES(cn1).item(key).add(1.5)
        TABLES(cn1).item(key).add(2.5)
        TABLES(cn1).item(key).add(4)
        TABLES(cn1).item(key).add(6)
        TABLES(cn1).item(key).add(10)
        TABLES(cn1).item(key).add(16)
        TABLES(cn1).item(key).add(25)
        TABLES(cn1).item(key).add(35)
        TABLES(cn1).item(key).add(50)
        TABLES(cn1).item(key).add(70)
        TABLES(cn1).item(key).add(95)
        TABLES(cn1).item(key).add(120)
        TABLES(cn1).item(key).add(150)
        TABLES(cn1).item(key).add(185)
        TABLES(cn1).item(key).add(240)
        TABLES(cn1).item(key).add(300)
        TABLES(cn1).item(key).add(400)
        TABLES(cn1).item(key).add(500)
        TABLES(cn1).item(key).add(630)


        counter = 0
        ' There are 19 calls, one per size in list order, so 23 goes with 1.5 and 888 with 630.
        ' Adding or removing a size means changing this series and every series below in step.
        load_data_tables17.AddIt(TABLES, cn1, cn2, key, counter, 23)
        load_data_tables17.AddIt(TABLES, cn1, cn2, key, counter, 32)
        load_data_tables17.AddIt(TABLES, cn1, cn2, key, counter, 43)
        load_data_tables17.AddIt(TABLES, cn1, cn2, key, counter, 56)
        load_data_tables17.AddIt(TABLES, cn1, cn2, key, counter, 77)
        load_data_tables17.AddIt(TABLES, cn1, cn2, key, counter, 102)
        load_data_tables17.AddIt(TABLES, cn1, cn2, key, counter, 136)
        load_data_tables17.AddIt(TABLES, cn1, cn2, key, counter, 168)
        load_data_tables17.AddIt(TABLES, cn1, cn2, key, counter, 203)
        load_data_tables17.AddIt(TABLES, cn1, cn2, key, counter, 254)
        load_data_tables17.AddIt(TABLES, cn1, cn2, key, counter, 299)
        load_data_tables17.AddIt(TABLES, cn1, cn2, key, counter, 363)
        load_data_tables17.AddIt(TABLES, cn1, cn2, key, counter, 416)
        load_data_tables17.AddIt(TABLES, cn1, cn2, key, counter, 475)
        load_data_tables17.AddIt(TABLES, cn1, cn2, key, counter, 559)
        load_data_tables17.AddIt(TABLES, cn1, cn2, key, counter, 637)
        load_data_tables17.AddIt(TABLES, cn1, cn2, key, counter, 722)
        load_data_tables17.AddIt(TABLES, cn1, cn2, key, counter, 833)
        load_data_tables17.AddIt(TABLES, cn1, cn2, key, counter, 888)


        counter = 0
        ' Every call in this series passes 0 and 2 as its last two arguments. Each first value is
        ' exactly half of the RStab entry for the same size, e.g. 16.741 × 2 = 33.482 for 1.5.
        load_data_tables17.AddVdOther(TABLES, cn1, cn2, key, counter, 16.741, 0, 2)
        load_data_tables17.AddVdOther(TABLES, cn1, cn2, key, counter, 10.044, 0, 2)
        load_data_tables17.AddVdOther(TABLES, cn1, cn2, key, counter, 6.231, 0, 2)
        load_data_tables17.AddVdOther(TABLES, cn1, cn2, key, counter, 4.154, 0, 2)
        load_data_tables17.AddVdOther(TABLES, cn1, cn2, key, counter, 2.404, 0, 2)
        load_data_tables17.AddVdOther(TABLES, cn1, cn2, key, counter, 1.523, 0, 2)
        load_data_tables17.AddVdOther(TABLES, cn1, cn2, key, counter, 0.982, 0, 2)
        load_data_tables17.AddVdOther(TABLES, cn1, cn2, key, counter, 0.697, 0, 2)
        load_data_tables17.AddVdOther(TABLES, cn1, cn2, key, counter, 0.486, 0, 2)
        load_data_tables17.AddVdOther(TABLES, cn1, cn2, key, counter, 0.342, 0, 2)
        load_data_tables17.AddVdOther(TABLES, cn1, cn2, key, counter, 0.259, 0, 2)
        load_data_tables17.AddVdOther(TABLES, cn1, cn2, key, counter, 0.203, 0, 2)
        load_data_tables17.AddVdOther(TABLES, cn1, cn2, key, counter, 0.162, 0, 2)
        load_data_tables17.AddVdOther(TABLES, cn1, cn2, key, counter, 0.133, 0, 2)
        load_data_tables17.AddVdOther(TABLES, cn1, cn2, key, counter, 0.101, 0, 2)
        load_data_tables17.AddVdOther(TABLES, cn1, cn2, key, counter, 0.081, 0, 2)
        load_data_tables17.AddVdOther(TABLES, cn1, cn2, key, counter, 0.061, 0, 2)
        load_data_tables17.AddVdOther(TABLES, cn1, cn2, key, counter, 0.048, 0, 2)
        load_data_tables17.AddVdOther(TABLES, cn1, cn2, key, counter, 0.036, 0, 2)


        ' The same variable is reused for the second row set, and the size list that follows
        ' repeats the first one entry for entry.
        key = "1/2/3"

        TABLES(cn1).add(key, New ArrayList)
        TABLES(cn1).item(key).add(1.5)
        TABLES(cn1).item(key).add(2.5)
        TABLES(cn1).item(key).add(4)
        TABLES(cn1).item(key).add(6)
        TABLES(cn1).item(key).add(10)
        TABLES(cn1).item(key).add(16)
        TABLES(cn1).item(key).add(25)
        TABLES(cn1).item(key).add(35)
        TABLES(cn1).item(key).add(50)
        TABLES(cn1).item(key).add(70)
        TABLES(cn1).item(key).add(95)
        TABLES(cn1).item(key).add(120)
        TABLES(cn1).item(key).add(150)
        TABLES(cn1).item(key).add(185)
        TABLES(cn1).item(key).add(240)
        TABLES(cn1).item(key).add(300)
        TABLES(cn1).item(key).add(400)
        TABLES(cn1).item(key).add(500)
        TABLES(cn1).item(key).add(630)


        counter = 0
        ' This key's values run lower than the first set, size by size, e.g. 21 against 23 at 1.5
        ' and 29 against 32 at 2.5.
        load_data_tables17.AddIt(TABLES, cn1, cn2, key, counter, 21)
        load_data_tables17.AddIt(TABLES, cn1, cn2, key, counter, 29)
        load_data_tables17.AddIt(TABLES, cn1, cn2, key, counter, 38)
        load_data_tables17.AddIt(TABLES, cn1, cn2, key, counter, 50)
        load_data_tables17.AddIt(TABLES, cn1, cn2, key, counter, 68)
        load_data_tables17.AddIt(TABLES, cn1, cn2, key, counter, 92)
        load_data_tables17.AddIt(TABLES, cn1, cn2, key, counter, 122)
        load_data_tables17.AddIt(TABLES, cn1, cn2, key, counter, 150)
        load_data_tables17.AddIt(TABLES, cn1, cn2, key, counter, 182)
        load_data_tables17.AddIt(TABLES, cn1, cn2, key, counter, 232)
        load_data_tables17.AddIt(TABLES, cn1, cn2, key, counter, 281)
        load_data_tables17.AddIt(TABLES, cn1, cn2, key, counter, 325)
        load_data_tables17.AddIt(TABLES, cn1, cn2, key, counter, 373)
        load_data_tables17.AddIt(TABLES, cn1, cn2, key, counter, 425)
        load_data_tables17.AddIt(TABLES, cn1, cn2, key, counter, 500)
        load_data_tables17.AddIt(TABLES, cn1, cn2, key, counter, 588)
        ' Math.Round turns 718.9, 824.2 and 964.6 into the Doubles 719, 824 and 965. None of them
        ' sits on .5, so the banker's rounding default makes no difference here.
        load_data_tables17.AddIt(TABLES, cn1, cn2, key, counter, Math.Round(718.9))
        load_data_tables17.AddIt(TABLES, cn1, cn2, key, counter, Math.Round(824.2))
        load_data_tables17.AddIt(TABLES, cn1, cn2, key, counter, Math.Round(964.6))


        counter = 0
        ' These are the same first values as the "1/1/1" series; only the last argument changes,
        ' from 2 to Math.Sqrt(3), about 1.732.
        load_data_tables17.AddVdOther(TABLES, cn1, cn2, key, counter, 16.741, 0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, cn1, cn2, key, counter, 10.044, 0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, cn1, cn2, key, counter, 6.231, 0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, cn1, cn2, key, counter, 4.154, 0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, cn1, cn2, key, counter, 2.404, 0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, cn1, cn2, key, counter, 1.523, 0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, cn1, cn2, key, counter, 0.982, 0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, cn1, cn2, key, counter, 0.697, 0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, cn1, cn2, key, counter, 0.486, 0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, cn1, cn2, key, counter, 0.342, 0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, cn1, cn2, key, counter, 0.259, 0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, cn1, cn2, key, counter, 0.203, 0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, cn1, cn2, key, counter, 0.162, 0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, cn1, cn2, key, counter, 0.133, 0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, cn1, cn2, key, counter, 0.101, 0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, cn1, cn2, key, counter, 0.081, 0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, cn1, cn2, key, counter, 0.061, 0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, cn1, cn2, key, counter, 0.048, 0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, cn1, cn2, key, counter, 0.036, 0, Math.Sqrt(3))

        ' RStab is added to TABLES before it is filled, and because TABLES holds the reference,
        ' the later Adds show up under "H07RN-F-S-M-85_B_DC". Keys are Double, so a lookup must
        ' use the numeric size, e.g. 4.0 for 4.
        Dim RStab As New Dictionary(Of Double, Double)
        TABLES.Add(cn2 & "_DC", RStab)
        RStab.Add(1.5, 33.482)
        RStab.Add(2.5, 20.088)
        RStab.Add(4, 12.462)
        RStab.Add(6, 8.308)
        RStab.Add(10, 4.808)
        RStab.Add(16, 3.046)
        RStab.Add(25, 1.964)
        RStab.Add(35, 1.394)
        RStab.Add(50, 0.972)
        RStab.Add(70, 0.684)
        RStab.Add(95, 0.518)
        RStab.Add(120, 0.406)
        RStab.Add(150, 0.324)
        RStab.Add(185, 0.266)
        RStab.Add(240, 0.202)
        RStab.Add(300, 0.162)
        RStab.Add(400, 0.122)
        RStab.Add(500, 0.096)
        ' The entry 630 → 0.072 is twice the last AddVdOther value of 0.036 and closes the same
        ' 19-size range as the lists above.
        RStab.Add(630, 0.072)

        ' The 0 is constant, so callers learn only that the function finished without an
        ' exception.
        Return 0
    End Function



End Module
