' Builds the lookup tables for one cable family inside a shared Hashtable: two nested hashtables
' stored under "CY_A" and "CY_B", and a Dictionary stored under "CY_B_DC". For each arrangement
' key, the cross-sections are first listed in ascending order in CY_A. A run of AddIt calls and
' then a run of AddVd/AddVdOther calls follow, each passing one value per listed cross-section in
' the same order, with index set back to 0 before each run. The Dictionary repeats the "1/1/1"
' voltage-drop values, keyed directly by cross-section.
Partial Module load_cables_flexible_4F

    ''' <summary>
    ''' The tables are added to the caller's Hashtable with Add, which throws ArgumentException if a
    ''' key already exists, so a second call on the same TABLES fails at the first Add. With no As
    ''' clause the function returns Object, and it always returns 0.
    ''' </summary>
    Friend Function load_tablesCY( _
                                          ByVal TABLES As Hashtable _
                                          )

        Dim Tablename = "CY_A"
        Dim TablenameB = "CY_B"

        TABLES.Add(Tablename, New Hashtable)
        TABLES.Add(TablenameB, New Hashtable)

        Dim index As Integer = 0
        Dim Arrangement = "1/1/1"
        ' Items read from a Hashtable are typed Object, so .add and .item here are late bound and
        ' need Option Strict Off. The ArrayList keeps insertion order, so the nth size lines up
        ' with the nth call in each run below.
        TABLES(Tablename).add(Arrangement, New System.Collections.ArrayList)
        TABLES(Tablename).item(Arrangement).add(0.75)
        TABLES(Tablename).item(Arrangement).add(1)
        TABLES(Tablename).item(Arrangement).add(1.5)
        TABLES(Tablename).item(Arrangement).add(2.5)
        TABLES(Tablename).item(Arrangement).add(4)
        TABLES(Tablename).item(Arrangement).add(6)
        TABLES(Tablename).item(Arrangement).add(10)
        TABLES(Tablename).item(Arrangement).add(16)
        TABLES(Tablename).item(Arrangement).add(25)
        index = 0
        ' There are nine calls, one for each of the nine sizes above. For example, 0.75 pairs with
        ' 16 and 25 pairs with 108.
        AddIt(TABLES, Tablename, TablenameB, Arrangement, index, 16)
        AddIt(TABLES, Tablename, TablenameB, Arrangement, index, 20)
        AddIt(TABLES, Tablename, TablenameB, Arrangement, index, 24)
        AddIt(TABLES, Tablename, TablenameB, Arrangement, index, 32)
        AddIt(TABLES, Tablename, TablenameB, Arrangement, index, 42)
        AddIt(TABLES, Tablename, TablenameB, Arrangement, index, 54)
        AddIt(TABLES, Tablename, TablenameB, Arrangement, index, 73)
        AddIt(TABLES, Tablename, TablenameB, Arrangement, index, 98)
        AddIt(TABLES, Tablename, TablenameB, Arrangement, index, 108)

        index = 0
        ' The values fall as the cross-section grows. The first six sizes go through AddVdOther
        ' with trailing 0, 1, and the last three go through AddVd, where only 25 gets a nonzero
        ' final argument (0.175).
        AddVdOther(TABLES, Tablename, TablenameB, Arrangement, index, 62, 0, 1)
        AddVdOther(TABLES, Tablename, TablenameB, Arrangement, index, 44, 0, 1)
        AddVdOther(TABLES, Tablename, TablenameB, Arrangement, index, 29, 0, 1)
        AddVdOther(TABLES, Tablename, TablenameB, Arrangement, index, 18, 0, 1)
        AddVdOther(TABLES, Tablename, TablenameB, Arrangement, index, 11, 0, 1)
        AddVdOther(TABLES, Tablename, TablenameB, Arrangement, index, 7.3, 0, 1)
        AddVd(TABLES, Tablename, TablenameB, Arrangement, index, 4.4, 0)
        AddVd(TABLES, Tablename, TablenameB, Arrangement, index, 2.8, 0)
        AddVd(TABLES, Tablename, TablenameB, Arrangement, index, 1.8, 0.175)

        ' This arrangement adds a 35 size, so each run below has ten calls instead of nine.
        Arrangement = "1/2/3"
        TABLES(Tablename).add(Arrangement, New System.Collections.ArrayList)
        TABLES(Tablename).item(Arrangement).add(0.75)
        TABLES(Tablename).item(Arrangement).add(1)
        TABLES(Tablename).item(Arrangement).add(1.5)
        TABLES(Tablename).item(Arrangement).add(2.5)
        TABLES(Tablename).item(Arrangement).add(4)
        TABLES(Tablename).item(Arrangement).add(6)
        TABLES(Tablename).item(Arrangement).add(10)
        TABLES(Tablename).item(Arrangement).add(16)
        TABLES(Tablename).item(Arrangement).add(25)
        TABLES(Tablename).item(Arrangement).add(35)
        index = 0
        AddIt(TABLES, Tablename, TablenameB, Arrangement, index, 9)
        AddIt(TABLES, Tablename, TablenameB, Arrangement, index, 12)
        AddIt(TABLES, Tablename, TablenameB, Arrangement, index, 15)
        AddIt(TABLES, Tablename, TablenameB, Arrangement, index, 18)
        AddIt(TABLES, Tablename, TablenameB, Arrangement, index, 20)
        AddIt(TABLES, Tablename, TablenameB, Arrangement, index, 34)
        AddIt(TABLES, Tablename, TablenameB, Arrangement, index, 44)
        AddIt(TABLES, Tablename, TablenameB, Arrangement, index, 61)
        AddIt(TABLES, Tablename, TablenameB, Arrangement, index, 82)
        AddIt(TABLES, Tablename, TablenameB, Arrangement, index, 108)


        index = 0
        AddVdOther(TABLES, Tablename, TablenameB, Arrangement, index, 62, 0, 1)
        AddVdOther(TABLES, Tablename, TablenameB, Arrangement, index, 38, 0, 1)
        AddVdOther(TABLES, Tablename, TablenameB, Arrangement, index, 25, 0, 1)
        AddVdOther(TABLES, Tablename, TablenameB, Arrangement, index, 15, 0, 1)
        AddVdOther(TABLES, Tablename, TablenameB, Arrangement, index, 9.5, 0, 1)
        AddVdOther(TABLES, Tablename, TablenameB, Arrangement, index, 6.4, 0, 1)
        AddVdOther(TABLES, Tablename, TablenameB, Arrangement, index, 3.8, 0, 1)
        AddVd(TABLES, Tablename, TablenameB, Arrangement, index, 2.4, 0)
        AddVd(TABLES, Tablename, TablenameB, Arrangement, index, 1.55, 0.15)
        AddVd(TABLES, Tablename, TablenameB, Arrangement, index, 1.1, 0.15)

        ' The Dictionary is registered in TABLES before it is filled, which works because TABLES
        ' holds a reference to the same object. It has no 35 key, so indexing it with the extra
        ' "1/2/3" size would throw KeyNotFoundException.
        Dim vd_FromDB As New Dictionary(Of Double, Double)
        TABLES.Add("CY_B_DC", vd_FromDB)
        vd_FromDB.Add(0.75, 62)
        vd_FromDB.Add(1, 44)
        vd_FromDB.Add(1.5, 29)
        vd_FromDB.Add(2.5, 18)
        vd_FromDB.Add(4, 11)
        vd_FromDB.Add(6, 7.3)
        vd_FromDB.Add(10, 4.4)
        vd_FromDB.Add(16, 2.8)
        vd_FromDB.Add(25, 1.8)

        Return 0

    End Function

End Module
