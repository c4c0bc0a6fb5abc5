' Fills a shared Hashtable with two lookup tables, one under the key "4F2Multi180_A" and one under
' "4F2Multi180_B", for two conductor groupings keyed "1/1/1" and "1/2/3". For each key the code
' first stores a list of fourteen sizes in TABLE_A. It then makes fourteen AddIt calls and
' fourteen AddVd calls, in the same order as that list, handing both table names, the key and the
' running counter cont to the helpers. The counter is reset to zero before every batch of calls.
' The tables reach the caller only through the TABLES argument, which the function changes in
' place.
Partial Module load_cables_flexible_4F

    ''' <summary>
    ''' TABLES must already exist, and calls on its entries are late-bound because the entries are
    ''' typed as Object, so this code needs Option Strict Off.
    ''' </summary>
    Friend Function load_tables4F2Multi180(ByVal TABLES As Hashtable) As Object

        'TABLOES 1÷20 FLEXIBLES 
        Dim TABLE_A As String = "4F2Multi180_A"
        Dim TABLE_B As String = "4F2Multi180_B"
        ' Hashtable.Add throws ArgumentException on a duplicate key, so this function fails if
        ' TABLES already holds either name, for example when it is called twice on the same
        ' Hashtable.
        TABLES.Add(TABLE_A, New Hashtable)
        TABLES.Add(TABLE_B, New Hashtable)
        Dim cont As Integer = 0
        ' The key names a conductor grouping, and every row added below is filed under it until it
        ' is changed for the next grouping.
        Dim CONDUCTORES As String = "1/1/1"
        '   '2-4   '6   '10  '16  '25  '35  '50  '70  '95  '120 '150  '185 '240 '300
        TABLES(TABLE_A).add(CONDUCTORES, New ArrayList)
        ' The sizes go in ascending order, 4 through 300, fourteen entries in all. Each later
        ' batch of fourteen calls follows this order position by position.
        TABLES(TABLE_A).item(CONDUCTORES).add(4)   '26-30
        TABLES(TABLE_A).item(CONDUCTORES).add(6)   '26-30
        TABLES(TABLE_A).item(CONDUCTORES).add(10)  '26-30
        TABLES(TABLE_A).item(CONDUCTORES).add(16)  '26-30
        TABLES(TABLE_A).item(CONDUCTORES).add(25)  '26-30
        TABLES(TABLE_A).item(CONDUCTORES).add(35)  '26-30
        TABLES(TABLE_A).item(CONDUCTORES).add(50)  '26-30
        TABLES(TABLE_A).item(CONDUCTORES).add(70)  '26-30
        TABLES(TABLE_A).item(CONDUCTORES).add(95)  '26-30
        TABLES(TABLE_A).item(CONDUCTORES).add(120)  '26-30
        TABLES(TABLE_A).item(CONDUCTORES).add(150)  '26-30
        TABLES(TABLE_A).item(CONDUCTORES).add(185)  '26-30
        TABLES(TABLE_A).item(CONDUCTORES).add(240)  '26-30
        TABLES(TABLE_A).item(CONDUCTORES).add(300)  '26-30
        ' cont is reset before each batch so the batch starts from the same value.
        cont = 0
        ' The n-th value lines up with the n-th size listed above, so 42 goes with size 4 and 136
        ' with size 25.
        AddIt(TABLES, TABLE_A, TABLE_B, CONDUCTORES, cont, 42)  '26
        AddIt(TABLES, TABLE_A, TABLE_B, CONDUCTORES, cont, 55)  '27
        AddIt(TABLES, TABLE_A, TABLE_B, CONDUCTORES, cont, 76)  '28
        AddIt(TABLES, TABLE_A, TABLE_B, CONDUCTORES, cont, 103)
        AddIt(TABLES, TABLE_A, TABLE_B, CONDUCTORES, cont, 136)
        AddIt(TABLES, TABLE_A, TABLE_B, CONDUCTORES, cont, 146)
        AddIt(TABLES, TABLE_A, TABLE_B, CONDUCTORES, cont, 177)
        AddIt(TABLES, TABLE_A, TABLE_B, CONDUCTORES, cont, 225)
        AddIt(TABLES, TABLE_A, TABLE_B, CONDUCTORES, cont, 273)
        AddIt(TABLES, TABLE_A, TABLE_B, CONDUCTORES, cont, 316)
        AddIt(TABLES, TABLE_A, TABLE_B, CONDUCTORES, cont, 363)
        AddIt(TABLES, TABLE_A, TABLE_B, CONDUCTORES, cont, 414)
        AddIt(TABLES, TABLE_A, TABLE_B, CONDUCTORES, cont, 487)
        AddIt(TABLES, TABLE_A, TABLE_B, CONDUCTORES, cont, 560)


        ' The reset is needed again because AddVd receives the same counter variable that the
        ' AddIt calls above were given.
        cont = 0

        ' The second argument is 0 for the first four sizes, 4 through 16, and becomes nonzero
        ' only from size 25 on.
        AddVd(TABLES, TABLE_A, TABLE_B, CONDUCTORES, cont, 15.839999999999998, 0)  '26-30
        AddVd(TABLES, TABLE_A, TABLE_B, CONDUCTORES, cont, 10.2, 0)  '26-30
        AddVd(TABLES, TABLE_A, TABLE_B, CONDUCTORES, cont, 6.119999999999999, 0)  '26-30
        AddVd(TABLES, TABLE_A, TABLE_B, CONDUCTORES, cont, 3.84, 0)  '26-30
        ' The fifth call goes with size 25 and passes the pair 2.436 and 0.175.
        AddVd(TABLES, TABLE_A, TABLE_B, CONDUCTORES, cont, 2.4359999999999995, 0.175)  '26-30
        AddVd(TABLES, TABLE_A, TABLE_B, CONDUCTORES, cont, 1.6892305439999997, 0.17307689999999998)
        AddVd(TABLES, TABLE_A, TABLE_B, CONDUCTORES, cont, 1.2599998319999999, 0.16730767)
        AddVd(TABLES, TABLE_A, TABLE_B, CONDUCTORES, cont, 0.8584614239999999, 0.16153844)
        AddVd(TABLES, TABLE_A, TABLE_B, CONDUCTORES, cont, 0.650769144, 0.15576921)
        AddVd(TABLES, TABLE_A, TABLE_B, CONDUCTORES, cont, 0.512307624, 0.15576921)
        AddVd(TABLES, TABLE_A, TABLE_B, CONDUCTORES, cont, 0.40153840799999996, 0.14999998)
        AddVd(TABLES, TABLE_A, TABLE_B, CONDUCTORES, cont, 0.33230764799999996, 0.14999998)
        AddVd(TABLES, TABLE_A, TABLE_B, CONDUCTORES, cont, 0.26030765759999996, 0.14999998)
        AddVd(TABLES, TABLE_A, TABLE_B, CONDUCTORES, cont, 0.2035384344, 0.14423075)

        '   '2-4   '6   '10  '16  '25  '35  '50  '70  '95  '120 '150  '185 '240 '300
        CONDUCTORES = "1/2/3"
        ' A second Add with the same key would throw, so each grouping needs its own distinct key
        ' string.
        TABLES(TABLE_A).add(CONDUCTORES, New ArrayList)
        TABLES(TABLE_A).item(CONDUCTORES).add(4)   '26-30
        TABLES(TABLE_A).item(CONDUCTORES).add(6)   '26-30
        TABLES(TABLE_A).item(CONDUCTORES).add(10)  '26-30
        TABLES(TABLE_A).item(CONDUCTORES).add(16)  '26-30
        TABLES(TABLE_A).item(CONDUCTORES).add(25)  '26-30
        TABLES(TABLE_A).item(CONDUCTORES).add(35)  '26-30
        TABLES(TABLE_A).item(CONDUCTORES).add(50)  '26-30
        TABLES(TABLE_A).item(CONDUCTORES).add(70)  '26-30
        TABLES(TABLE_A).item(CONDUCTORES).add(95)  '26-30
        TABLES(TABLE_A).item(CONDUCTORES).add(120)  '26-30
        TABLES(TABLE_A).item(CONDUCTORES).add(150)  '26-30
        TABLES(TABLE_A).item(CONDUCTORES).add(185)  '26-30
        TABLES(TABLE_A).item(CONDUCTORES).add(240)  '26-30
        TABLES(TABLE_A).item(CONDUCTORES).add(300)  '26-30
        cont = 0
        ' These values are smaller than those for "1/1/1" for the first five sizes, for example 37
        ' against 42 at size 4. From the sixth entry (146) onward the two lists are identical.
        AddIt(TABLES, TABLE_A, TABLE_B, CONDUCTORES, cont, 37)  '26
        AddIt(TABLES, TABLE_A, TABLE_B, CONDUCTORES, cont, 49)  '27
        AddIt(TABLES, TABLE_A, TABLE_B, CONDUCTORES, cont, 66)  '28
        AddIt(TABLES, TABLE_A, TABLE_B, CONDUCTORES, cont, 89)
        AddIt(TABLES, TABLE_A, TABLE_B, CONDUCTORES, cont, 119)
        AddIt(TABLES, TABLE_A, TABLE_B, CONDUCTORES, cont, 146)
        AddIt(TABLES, TABLE_A, TABLE_B, CONDUCTORES, cont, 177)
        AddIt(TABLES, TABLE_A, TABLE_B, CONDUCTORES, cont, 225)
        AddIt(TABLES, TABLE_A, TABLE_B, CONDUCTORES, cont, 273)
        AddIt(TABLES, TABLE_A, TABLE_B, CONDUCTORES, cont, 316)
        AddIt(TABLES, TABLE_A, TABLE_B, CONDUCTORES, cont, 363)
        AddIt(TABLES, TABLE_A, TABLE_B, CONDUCTORES, cont, 414)
        AddIt(TABLES, TABLE_A, TABLE_B, CONDUCTORES, cont, 487)
        AddIt(TABLES, TABLE_A, TABLE_B, CONDUCTORES, cont, 560)


        ' The reset is needed again because the AddVd batch below shares cont with the AddIt batch
        ' above.
        cont = 0

        ' As with "1/1/1", the second argument stays 0 for sizes 4 to 16. It is 0.15 from size 25
        ' and falls to 0.125 at size 300.
        AddVd(TABLES, TABLE_A, TABLE_B, CONDUCTORES, cont, 13.319999999999999, 0)  '26-30
        AddVd(TABLES, TABLE_A, TABLE_B, CONDUCTORES, cont, 8.88, 0)  '26-30
        AddVd(TABLES, TABLE_A, TABLE_B, CONDUCTORES, cont, 5.28, 0)  '26-30
        AddVd(TABLES, TABLE_A, TABLE_B, CONDUCTORES, cont, 3.24, 0)  '26-30
        AddVd(TABLES, TABLE_A, TABLE_B, CONDUCTORES, cont, 2.076, 0.15)  '26-30
        AddVd(TABLES, TABLE_A, TABLE_B, CONDUCTORES, cont, 1.464, 0.15)
        AddVd(TABLES, TABLE_A, TABLE_B, CONDUCTORES, cont, 1.092, 0.145)
        AddVd(TABLES, TABLE_A, TABLE_B, CONDUCTORES, cont, 0.744, 0.14)
        AddVd(TABLES, TABLE_A, TABLE_B, CONDUCTORES, cont, 0.564, 0.135)
        AddVd(TABLES, TABLE_A, TABLE_B, CONDUCTORES, cont, 0.444, 0.135)
        AddVd(TABLES, TABLE_A, TABLE_B, CONDUCTORES, cont, 0.348, 0.13)
        AddVd(TABLES, TABLE_A, TABLE_B, CONDUCTORES, cont, 0.288, 0.13)
        AddVd(TABLES, TABLE_A, TABLE_B, CONDUCTORES, cont, 0.2256, 0.13)
        AddVd(TABLES, TABLE_A, TABLE_B, CONDUCTORES, cont, 0.17639999999999997, 0.125)

        ' The return value is always 0 and carries no data, because the results are left in
        ' TABLES.
        Return 0

    End Function

End Module
