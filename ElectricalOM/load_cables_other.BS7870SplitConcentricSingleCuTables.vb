' Fills a shared Hashtable with two new nested tables, stored under the keys held in at and bt,
' for six string keys. For each key, the at table gets an ArrayList of the four sizes 4, 16, 25
' and 35. Then four AddIt calls and four AddVdOther calls each pass four values in the same order
' as that list, with the counter i reset to 0 before each run of four.
Partial Module load_cables_other

    Friend Function load_tablesSplitConscentricSingleCoreBS7870Cu(ByVal TABLES As Hashtable)
        Dim at As String = "BS7870CuS_A", bt As String = "BS7870CuS_B"
        ' Hashtable.Add throws an ArgumentException when the key already exists, so this runs only
        ' once for a given TABLES unless at and bt are removed first.
        TABLES.Add(at, New Hashtable) : TABLES.Add(bt, New Hashtable)
        Dim i As Integer = 0
        ' TABLES(at) is typed Object, so .add and .item are late-bound calls resolved at run time
        ' against the Hashtable and the ArrayList.
        Dim sc As String = "1/1/1" : TABLES(at).add(sc, New ArrayList) : TABLES(at).item(sc).add(4) : TABLES(at).item(sc).add(16) : TABLES(at).item(sc).add(25) : TABLES(at).item(sc).add(35)
        ' Resetting i to 0 makes each run of four calls start from the same counter value.
        i = 0
        AddIt(TABLES, at, bt, sc, i, 41) : AddIt(TABLES, at, bt, sc, i, 99) : AddIt(TABLES, at, bt, sc, i, 120) : AddIt(TABLES, at, bt, sc, i, 130)
        i = 0
        ' Every "/1/1" key passes 2 as the last argument, while every "/2/3" key passes
        ' Math.Sqrt(3), about 1.732. The other numbers are the same for all six keys.
        AddVdOther(TABLES, at, bt, sc, i, 5.9008, 0, 2) : AddVdOther(TABLES, at, bt, sc, i, 1.472000, 0, 2) : AddVdOther(TABLES, at, bt, sc, i, 0.930560, 0, 2) : AddVdOther(TABLES, at, bt, sc, i, 0.670720, 0, 2)

        sc = "1/2/3" : TABLES(at).add(sc, New ArrayList) : TABLES(at).item(sc).add(4) : TABLES(at).item(sc).add(16) : TABLES(at).item(sc).add(25) : TABLES(at).item(sc).add(35)
        i = 0
        ' Same AddIt values as 1/1/1, so the two keys that start with 1 differ only in the last
        ' AddVdOther argument.
        AddIt(TABLES, at, bt, sc, i, 41) : AddIt(TABLES, at, bt, sc, i, 99) : AddIt(TABLES, at, bt, sc, i, 120) : AddIt(TABLES, at, bt, sc, i, 130)
        i = 0
        AddVdOther(TABLES, at, bt, sc, i, 5.9008, 0, Math.Sqrt(3)) : AddVdOther(TABLES, at, bt, sc, i, 1.472000, 0, Math.Sqrt(3)) : AddVdOther(TABLES, at, bt, sc, i, 0.930560, 0, Math.Sqrt(3)) : AddVdOther(TABLES, at, bt, sc, i, 0.670720, 0, Math.Sqrt(3))

        sc = "3/1/1" : TABLES(at).add(sc, New ArrayList) : TABLES(at).item(sc).add(4) : TABLES(at).item(sc).add(16) : TABLES(at).item(sc).add(25) : TABLES(at).item(sc).add(35)
        i = 0
        ' Both keys that start with 3 use lower AddIt values (37, 88, 110, 117) than the keys that
        ' start with 1 (41, 99, 120, 130).
        AddIt(TABLES, at, bt, sc, i, 37) : AddIt(TABLES, at, bt, sc, i, 88) : AddIt(TABLES, at, bt, sc, i, 110) : AddIt(TABLES, at, bt, sc, i, 117)
        i = 0
        AddVdOther(TABLES, at, bt, sc, i, 5.9008, 0, 2) : AddVdOther(TABLES, at, bt, sc, i, 1.472000, 0, 2) : AddVdOther(TABLES, at, bt, sc, i, 0.930560, 0, 2) : AddVdOther(TABLES, at, bt, sc, i, 0.670720, 0, 2)

        sc = "3/2/3" : TABLES(at).add(sc, New ArrayList) : TABLES(at).item(sc).add(4) : TABLES(at).item(sc).add(16) : TABLES(at).item(sc).add(25) : TABLES(at).item(sc).add(35)
        i = 0
        AddIt(TABLES, at, bt, sc, i, 37) : AddIt(TABLES, at, bt, sc, i, 88) : AddIt(TABLES, at, bt, sc, i, 110) : AddIt(TABLES, at, bt, sc, i, 117)
        i = 0
        AddVdOther(TABLES, at, bt, sc, i, 5.9008, 0, Math.Sqrt(3)) : AddVdOther(TABLES, at, bt, sc, i, 1.472000, 0, Math.Sqrt(3)) : AddVdOther(TABLES, at, bt, sc, i, 0.930560, 0, Math.Sqrt(3)) : AddVdOther(TABLES, at, bt, sc, i, 0.670720, 0, Math.Sqrt(3))

        sc = "13/1/1" : TABLES(at).add(sc, New ArrayList) : TABLES(at).item(sc).add(4) : TABLES(at).item(sc).add(16) : TABLES(at).item(sc).add(25) : TABLES(at).item(sc).add(35)
        i = 0
        ' Both keys that start with 13 use the highest AddIt values of the six: 42, 100, 129, 135.
        AddIt(TABLES, at, bt, sc, i, 42) : AddIt(TABLES, at, bt, sc, i, 100) : AddIt(TABLES, at, bt, sc, i, 129) : AddIt(TABLES, at, bt, sc, i, 135)
        i = 0
        AddVdOther(TABLES, at, bt, sc, i, 5.9008, 0, 2) : AddVdOther(TABLES, at, bt, sc, i, 1.472000, 0, 2) : AddVdOther(TABLES, at, bt, sc, i, 0.930560, 0, 2) : AddVdOther(TABLES, at, bt, sc, i, 0.670720, 0, 2)

        sc = "13/2/3" : TABLES(at).add(sc, New ArrayList) : TABLES(at).item(sc).add(4) : TABLES(at).item(sc).add(16) : TABLES(at).item(sc).add(25) : TABLES(at).item(sc).add(35)
        i = 0
        AddIt(TABLES, at, bt, sc, i, 42) : AddIt(TABLES, at, bt, sc, i, 100) : AddIt(TABLES, at, bt, sc, i, 129) : AddIt(TABLES, at, bt, sc, i, 135)
        i = 0
        AddVdOther(TABLES, at, bt, sc, i, 5.9008, 0, Math.Sqrt(3)) : AddVdOther(TABLES, at, bt, sc, i, 1.472000, 0, Math.Sqrt(3)) : AddVdOther(TABLES, at, bt, sc, i, 0.930560, 0, Math.Sqrt(3)) : AddVdOther(TABLES, at, bt, sc, i, 0.670720, 0, Math.Sqrt(3))
        ' The function has no declared return type, so this 0 is returned as an Object. The tables
        ' reach the caller through TABLES itself.
        Return 0
    End Function

End Module
