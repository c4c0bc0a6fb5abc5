' Fills a shared Hashtable with lookup data for two cable families. Each loader adds a pair of
' inner Hashtables named by a prefix plus "_A" and "_B". For each string key it stores an
' ArrayList of two sizes (25 and 35) in the "_A" table, then hands values to AddIt and AddVdOther
' together with both table names. The two AddIt calls and the two AddVdOther calls for a key come
' in the same order as its two sizes. Keys ending /1/1 pass 2 as the last AddVdOther argument, and
' keys ending /2/3 pass Math.Sqrt(3).
Partial Module load_cables_other

    ''' <summary>
    ''' Loads the "BS7870SS" pair for eight keys: the leading numbers 1, 3, 13 and 24, each with a
    ''' /1/1 and a /2/3 variant.
    ''' </summary>
    Friend Function load_tablesSplitConscentricSingleCoreBS7870(ByVal TABLES As Hashtable)
        Dim CableTable As String = "BS7870SS" & "_A"
        Dim CableTableSize As String = "BS7870SS" & "_B"
        ' Hashtable.Add throws ArgumentException when a name is already present, so a second call
        ' on the same TABLES fails here before any key is written.
        TABLES.Add(CableTable, New Hashtable)
        TABLES.Add(CableTableSize, New Hashtable)
        Dim i As Integer = 0
        Dim key As String
        key = "1/1/1"
        ' TABLES(CableTable) is typed Object, so add and item are resolved by late binding on the
        ' inner Hashtable, and adding the same key twice would throw.
        TABLES(CableTable).add(key, New ArrayList)
        TABLES(CableTable).item(key).add(25)
        TABLES(CableTable).item(key).add(35)
        i = 0
        ' i is set back to 0 before each run of calls and passed along with both table names, so
        ' every run for every key starts from the same i.
        AddIt(TABLES, CableTable, CableTableSize, key, i, 119)
        AddIt(TABLES, CableTable, CableTableSize, key, i, 147)

        i = 0
        ' The skipped argument takes AddVdOther's default. The last argument is 2 for /1/1 keys
        ' and Math.Sqrt(3), about 1.732, for /2/3 keys.
        AddVdOther(TABLES, CableTable, CableTableSize, key, i, 1.54,, 2)
        AddVdOther(TABLES, CableTable, CableTableSize, key, i, 1.1,, 2)

        key = "1/2/3"
        TABLES(CableTable).add(key, New ArrayList)
        TABLES(CableTable).item(key).add(25)
        TABLES(CableTable).item(key).add(35)
        i = 0
        AddIt(TABLES, CableTable, CableTableSize, key, i, 90)
        AddIt(TABLES, CableTable, CableTableSize, key, i, 112)

        i = 0
        AddVdOther(TABLES, CableTable, CableTableSize, key, i, 1.54,, Math.Sqrt(3))
        AddVdOther(TABLES, CableTable, CableTableSize, key, i, 1.1,, Math.Sqrt(3))

        key = "3/1/1"
        TABLES(CableTable).add(key, New ArrayList)
        TABLES(CableTable).item(key).add(25)
        TABLES(CableTable).item(key).add(35)

        i = 0
        AddIt(TABLES, CableTable, CableTableSize, key, i, 105)
        AddIt(TABLES, CableTable, CableTableSize, key, i, 128)

        i = 0
        AddVdOther(TABLES, CableTable, CableTableSize, key, i, 1.54,, 2)
        AddVdOther(TABLES, CableTable, CableTableSize, key, i, 1.1,, 2)

        key = "3/2/3"
        TABLES(CableTable).add(key, New ArrayList)
        TABLES(CableTable).item(key).add(25)
        TABLES(CableTable).item(key).add(35)

        i = 0
        AddIt(TABLES, CableTable, CableTableSize, key, i, 84)
        AddIt(TABLES, CableTable, CableTableSize, key, i, 103)

        i = 0
        AddVdOther(TABLES, CableTable, CableTableSize, key, i, 1.54,, Math.Sqrt(3))
        AddVdOther(TABLES, CableTable, CableTableSize, key, i, 1.1,, Math.Sqrt(3))

        key = "13/1/1"
        TABLES(CableTable).add(key, New ArrayList)
        TABLES(CableTable).item(key).add(25)
        TABLES(CableTable).item(key).add(35)

        i = 0
        AddIt(TABLES, CableTable, CableTableSize, key, i, 127)
        AddIt(TABLES, CableTable, CableTableSize, key, i, 158)

        i = 0
        AddVdOther(TABLES, CableTable, CableTableSize, key, i, 1.54,, 2)
        AddVdOther(TABLES, CableTable, CableTableSize, key, i, 1.1,, 2)

        key = "13/2/3"
        TABLES(CableTable).add(key, New ArrayList)
        TABLES(CableTable).item(key).add(25)
        TABLES(CableTable).item(key).add(35)

        i = 0
        AddIt(TABLES, CableTable, CableTableSize, key, i, 97)
        AddIt(TABLES, CableTable, CableTableSize, key, i, 120)

        i = 0
        AddVdOther(TABLES, CableTable, CableTableSize, key, i, 1.54,, Math.Sqrt(3))
        AddVdOther(TABLES, CableTable, CableTableSize, key, i, 1.1,, Math.Sqrt(3))

        key = "24/1/1"
        TABLES(CableTable).add(key, New ArrayList)
        TABLES(CableTable).item(key).add(25)
        TABLES(CableTable).item(key).add(35)

        i = 0
        ' For the 24 keys both sizes get the same value 90, whereas every other key passes a
        ' larger second value than its first.
        AddIt(TABLES, CableTable, CableTableSize, key, i, 90)
        AddIt(TABLES, CableTable, CableTableSize, key, i, 90)

        i = 0
        AddVdOther(TABLES, CableTable, CableTableSize, key, i, 1.54,, 2)
        AddVdOther(TABLES, CableTable, CableTableSize, key, i, 1.1,, 2)

        key = "24/2/3"
        TABLES(CableTable).add(key, New ArrayList)
        TABLES(CableTable).item(key).add(25)
        TABLES(CableTable).item(key).add(35)

        i = 0
        AddIt(TABLES, CableTable, CableTableSize, key, i, 90)
        AddIt(TABLES, CableTable, CableTableSize, key, i, 90)

        i = 0
        AddVdOther(TABLES, CableTable, CableTableSize, key, i, 1.54,, Math.Sqrt(3))
        AddVdOther(TABLES, CableTable, CableTableSize, key, i, 1.1,, Math.Sqrt(3))

        ' With no As clause the function returns Object, so callers get a boxed 0 whatever was
        ' loaded.
        Return (0)
    End Function
    ''' <summary>
    ''' Same steps under the "BS7870LSZHM" names, with only the three /2/3 keys, and with 1.439 and
    ''' 1.041 passed to AddVdOther in place of 1.54 and 1.1.
    ''' </summary>
    Friend Function load_tablesConscentricLSZHMultiCoreBS7870(ByVal TABLES As Hashtable)
        Dim CableTable As String = "BS7870LSZHM" & "_A"
        Dim CableTableSize As String = "BS7870LSZHM" & "_B"
        TABLES.Add(CableTable, New Hashtable)
        TABLES.Add(CableTableSize, New Hashtable)


        Dim i As Integer = 0

        Dim key As String
        key = "1/2/3"
        TABLES(CableTable).add(key, New ArrayList)
        TABLES(CableTable).item(key).add(25)
        TABLES(CableTable).item(key).add(35)
        i = 0
        ' The AddIt values for these keys equal those of the same keys in the single-core loader
        ' (90/112, 84/103, 97/120).
        AddIt(TABLES, CableTable, CableTableSize, key, i, 90)
        AddIt(TABLES, CableTable, CableTableSize, key, i, 112)

        i = 0
        AddVdOther(TABLES, CableTable, CableTableSize, key, i, 1.439,, Math.Sqrt(3))
        AddVdOther(TABLES, CableTable, CableTableSize, key, i, 1.041,, Math.Sqrt(3))

        key = "3/2/3"
        TABLES(CableTable).add(key, New ArrayList)
        TABLES(CableTable).item(key).add(25)
        TABLES(CableTable).item(key).add(35)
        i = 0
        AddIt(TABLES, CableTable, CableTableSize, key, i, 84)
        AddIt(TABLES, CableTable, CableTableSize, key, i, 103)

        i = 0
        AddVdOther(TABLES, CableTable, CableTableSize, key, i, 1.439,, Math.Sqrt(3))
        AddVdOther(TABLES, CableTable, CableTableSize, key, i, 1.041,, Math.Sqrt(3))

        key = "13/2/3"
        TABLES(CableTable).add(key, New ArrayList)
        TABLES(CableTable).item(key).add(25)
        TABLES(CableTable).item(key).add(35)
        i = 0
        AddIt(TABLES, CableTable, CableTableSize, key, i, 97)
        AddIt(TABLES, CableTable, CableTableSize, key, i, 120)

        i = 0
        AddVdOther(TABLES, CableTable, CableTableSize, key, i, 1.439,, Math.Sqrt(3))
        AddVdOther(TABLES, CableTable, CableTableSize, key, i, 1.041,, Math.Sqrt(3))

        ' Returns 0 here as well, whatever was loaded.
        Return (0)
    End Function

End Module
