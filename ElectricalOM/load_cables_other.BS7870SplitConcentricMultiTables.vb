' Fills a caller-supplied Hashtable with two new sub-tables, named by nb_columns and
' nb_conductors, for ten three-part keys such as "1/1/1" and "3/2/3". For each key, an ArrayList
' holding the sizes 25 and 35 goes into the nb_columns table. AddIt is then called once per size,
' followed by AddVdOther once per size. Every call gets the same TABLES, both table names, the key
' and col. The values in each pair follow the order of the sizes, so the first goes with 25 and
' the second with 35.
Partial Module load_cables_other

    ''' <summary>
    ''' TABLES must not be null, and this can run only once per TABLES. Hashtable.Add throws
    ''' ArgumentException if either table name already exists, or if a key repeats within the
    ''' nb_columns table.
    ''' </summary>
    Friend Function load_tablesSplitConscentricMultiCoreBS7870(ByVal TABLES As Hashtable)

        Dim nb_columns As String = "BS7870SM_A"
        Dim nb_conductors As String = "BS7870SM_B"

        TABLES.Add(nb_columns, New Hashtable)
        TABLES.Add(nb_conductors, New Hashtable)

        Dim col As Integer = 0
        Dim idx As String = "1/1/1"
        ' The item(idx) calls on the next line return the ArrayList created here, so every key
        ' block must add its key before filling it.
        TABLES(nb_columns).add(idx, New ArrayList)
        TABLES(nb_columns).item(idx).add(25) : TABLES(nb_columns).item(idx).add(35)
        col = 0
        ' For "1/1/1" this gives 90.0 for size 25 and 112.0 for size 35. col is reset to 0 before
        ' each pair, so each pair starts from the same col value.
        AddIt(TABLES, nb_columns, nb_conductors, idx, col, 90.0) : AddIt(TABLES, nb_columns, nb_conductors, idx, col, 112.0)
        col = 0 :
        ' The last argument is 2 for every key ending in "/1/1" and Math.Sqrt(3), about 1.732, for
        ' every key ending in "/2/3". The 1.54, 1.1 and 0 arguments are the same for all keys.
        AddVdOther(TABLES, nb_columns, nb_conductors, idx, col, 1.54, 0, 2) : AddVdOther(TABLES, nb_columns, nb_conductors, idx, col, 1.1, 0, 2)

        idx = "3/1/1"
        TABLES(nb_columns).add(idx, New ArrayList)
        TABLES(nb_columns).item(idx).add(25) : TABLES(nb_columns).item(idx).add(35)
        col = 0 :
        AddIt(TABLES, nb_columns, nb_conductors, idx, col, 84.0) : AddIt(TABLES, nb_columns, nb_conductors, idx, col, 103.0)
        col = 0
        AddVdOther(TABLES, nb_columns, nb_conductors, idx, col, 1.54, 0, 2) : AddVdOther(TABLES, nb_columns, nb_conductors, idx, col, 1.1, 0, 2)

        idx = "13/1/1"
        TABLES(nb_columns).add(idx, New ArrayList)
        TABLES(nb_columns).item(idx).add(25) : TABLES(nb_columns).item(idx).add(35)
        col = 0 :
        AddIt(TABLES, nb_columns, nb_conductors, idx, col, 98.0) : AddIt(TABLES, nb_columns, nb_conductors, idx, col, 121.0)
        col = 0
        AddVdOther(TABLES, nb_columns, nb_conductors, idx, col, 1.54, 0, 2) : AddVdOther(TABLES, nb_columns, nb_conductors, idx, col, 1.1, 0, 2)

        idx = "1/2/3"
        TABLES(nb_columns).add(idx, New ArrayList)
        TABLES(nb_columns).item(idx).add(25) : TABLES(nb_columns).item(idx).add(35)
        col = 0
        ' "1/2/3" repeats the AddIt values of "1/1/1" (90.0 and 112.0) and differs only in the
        ' last AddVdOther argument. "3/2/3" likewise repeats the values of "3/1/1".
        AddIt(TABLES, nb_columns, nb_conductors, idx, col, 90.0) : AddIt(TABLES, nb_columns, nb_conductors, idx, col, 112.0)
        col = 0
        AddVdOther(TABLES, nb_columns, nb_conductors, idx, col, 1.54, 0, Math.Sqrt(3)) : AddVdOther(TABLES, nb_columns, nb_conductors, idx, col, 1.1, 0, Math.Sqrt(3))

        idx = "3/2/3"
        TABLES(nb_columns).add(idx, New ArrayList)
        TABLES(nb_columns).item(idx).add(25) : TABLES(nb_columns).item(idx).add(35)
        col = 0
        AddIt(TABLES, nb_columns, nb_conductors, idx, col, 84.0) : AddIt(TABLES, nb_columns, nb_conductors, idx, col, 103.0)
        col = 0
        AddVdOther(TABLES, nb_columns, nb_conductors, idx, col, 1.54, 0, Math.Sqrt(3)) : AddVdOther(TABLES, nb_columns, nb_conductors, idx, col, 1.1, 0, Math.Sqrt(3))

        idx = "13/2/3"
        TABLES(nb_columns).add(idx, New ArrayList)
        TABLES(nb_columns).item(idx).add(25) : TABLES(nb_columns).item(idx).add(35)
        col = 0
        ' The keys starting with "13", "23" and "24" use different AddIt values in their "/2/3"
        ' block than in their "/1/1" block. For example, "13" uses 98.0/121.0 versus 104.0/127.0.
        AddIt(TABLES, nb_columns, nb_conductors, idx, col, 104.0) : AddIt(TABLES, nb_columns, nb_conductors, idx, col, 127.0)
        col = 0
        AddVdOther(TABLES, nb_columns, nb_conductors, idx, col, 1.54, 0, Math.Sqrt(3)) : AddVdOther(TABLES, nb_columns, nb_conductors, idx, col, 1.1, 0, Math.Sqrt(3))

        idx = "23/1/1"
        TABLES(nb_columns).add(idx, New ArrayList)
        TABLES(nb_columns).item(idx).add(25) : TABLES(nb_columns).item(idx).add(35)
        col = 0
        AddIt(TABLES, nb_columns, nb_conductors, idx, col, 130.0) : AddIt(TABLES, nb_columns, nb_conductors, idx, col, 157.0)
        col = 0
        AddVdOther(TABLES, nb_columns, nb_conductors, idx, col, 1.54, 0, 2) : AddVdOther(TABLES, nb_columns, nb_conductors, idx, col, 1.1, 0, 2)

        idx = "23/2/3"
        TABLES(nb_columns).add(idx, New ArrayList)
        TABLES(nb_columns).item(idx).add(25) : TABLES(nb_columns).item(idx).add(35)
        col = 0
        AddIt(TABLES, nb_columns, nb_conductors, idx, col, 115.0) : AddIt(TABLES, nb_columns, nb_conductors, idx, col, 139.0)
        col = 0
        AddVdOther(TABLES, nb_columns, nb_conductors, idx, col, 1.54, 0, Math.Sqrt(3)) : AddVdOther(TABLES, nb_columns, nb_conductors, idx, col, 1.1, 0, Math.Sqrt(3))

        idx = "24/1/1"
        TABLES(nb_columns).add(idx, New ArrayList)
        TABLES(nb_columns).item(idx).add(25) : TABLES(nb_columns).item(idx).add(35)
        col = 0
        AddIt(TABLES, nb_columns, nb_conductors, idx, col, 90.0) : AddIt(TABLES, nb_columns, nb_conductors, idx, col, 109.0)
        col = 0
        AddVdOther(TABLES, nb_columns, nb_conductors, idx, col, 1.54, 0, 2) : AddVdOther(TABLES, nb_columns, nb_conductors, idx, col, 1.1, 0, 2)

        idx = "24/2/3"
        TABLES(nb_columns).add(idx, New ArrayList)
        TABLES(nb_columns).item(idx).add(25) : TABLES(nb_columns).item(idx).add(35)
        col = 0
        AddIt(TABLES, nb_columns, nb_conductors, idx, col, 84.0) : AddIt(TABLES, nb_columns, nb_conductors, idx, col, 101.0)
        col = 0
        AddVdOther(TABLES, nb_columns, nb_conductors, idx, col, 1.54, 0, Math.Sqrt(3)) : AddVdOther(TABLES, nb_columns, nb_conductors, idx, col, 1.1, 0, Math.Sqrt(3))

        ' Always returns 0, because the results are written into the TABLES argument itself.
        Return 0
    End Function

End Module
