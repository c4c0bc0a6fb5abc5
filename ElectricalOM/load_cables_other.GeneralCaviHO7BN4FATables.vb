' Fills a shared Hashtable with cable data tables under two names, a and b, plus a third entry
' named b & "_DC". For each of the keys "1/1/1" and "1/2/3", table a gets an ArrayList of eight
' section values, and then AddIt and AddVdOther are called once per section in the same order,
' sharing the counter k. The helpers receive both table names and the current key. The two key
' blocks differ only in the last AddVdOther argument.
Partial Module load_cables_other

    ''' <summary>
    ''' TABLES must not already hold a, b or b &amp; "_DC", because Hashtable.Add throws
    ''' ArgumentException on a duplicate key, so a second call on the same table fails. Every run
    ''' that completes returns 0.
    ''' </summary>
    Friend Function load_tablesGeneralCavi_HO7BN4_F_A(ByVal TABLES As Hashtable) As Object
        Dim currentKey As String
        Dim a As String = "GeneralCavi_HO7BN4-F_A"
        Dim b As String = "GeneralCavi_HO7BN4-F_B"
        Dim k As Integer

        TABLES.Add(a, New Hashtable)
        TABLES.Add(b, New Hashtable)

        k = 0
        currentKey = "1/1/1"
        '----------------------------------------------------------
        TABLES(a).add(currentKey, New ArrayList)
        ' These eight values share their order with the eight AddIt and AddVdOther calls below and
        ' with the dictionary keys at the end. The i-th value here pairs with the i-th call of
        ' each series. Calls through TABLES(a) are late-bound because Hashtable items are typed
        ' Object.
        TABLES(a).item(currentKey).add(50)
        TABLES(a).item(currentKey).add(70)
        TABLES(a).item(currentKey).add(95)
        TABLES(a).item(currentKey).add(120)
        TABLES(a).item(currentKey).add(150)
        TABLES(a).item(currentKey).add(185)
        TABLES(a).item(currentKey).add(240)
        TABLES(a).item(currentKey).add(300)

        ' k is set to 0 before each run of eight helper calls and is passed to every call in that
        ' run.
        k = 0
        AddIt(TABLES, a, b, currentKey, k, 207)
        AddIt(TABLES, a, b, currentKey, k, 268)
        AddIt(TABLES, a, b, currentKey, k, 328)
        AddIt(TABLES, a, b, currentKey, k, 383)
        AddIt(TABLES, a, b, currentKey, k, 444)
        AddIt(TABLES, a, b, currentKey, k, 510)
        AddIt(TABLES, a, b, currentKey, k, 607)
        AddIt(TABLES, a, b, currentKey, k, 703)

        k = 0
        ' For "1/1/1" the last argument is 2, while for "1/2/3" it is Math.Sqrt(3), about 1.732.
        ' All other arguments match between the blocks.
        AddVdOther(TABLES, a, b, currentKey, k, 0.492, 0, 2)
        AddVdOther(TABLES, a, b, currentKey, k, 0.347, 0, 2)
        AddVdOther(TABLES, a, b, currentKey, k, 0.263, 0, 2)
        AddVdOther(TABLES, a, b, currentKey, k, 0.205, 0, 2)
        AddVdOther(TABLES, a, b, currentKey, k, 0.164, 0, 2)
        AddVdOther(TABLES, a, b, currentKey, k, 0.135, 0, 2)
        AddVdOther(TABLES, a, b, currentKey, k, 0.102, 0, 2)
        AddVdOther(TABLES, a, b, currentKey, k, 0.082, 0, 2)

        currentKey = "1/2/3"
        '----------------------------------------------------------
        TABLES(a).add(currentKey, New ArrayList)
        TABLES(a).item(currentKey).add(50)
        TABLES(a).item(currentKey).add(70)
        TABLES(a).item(currentKey).add(95)
        TABLES(a).item(currentKey).add(120)
        TABLES(a).item(currentKey).add(150)
        TABLES(a).item(currentKey).add(185)
        TABLES(a).item(currentKey).add(240)
        TABLES(a).item(currentKey).add(300)

        k = 0
        AddIt(TABLES, a, b, currentKey, k, 207)
        AddIt(TABLES, a, b, currentKey, k, 268)
        AddIt(TABLES, a, b, currentKey, k, 328)
        AddIt(TABLES, a, b, currentKey, k, 383)
        AddIt(TABLES, a, b, currentKey, k, 444)
        AddIt(TABLES, a, b, currentKey, k, 510)
        AddIt(TABLES, a, b, currentKey, k, 607)
        AddIt(TABLES, a, b, currentKey, k, 703)

        k = 0
        AddVdOther(TABLES, a, b, currentKey, k, 0.492, 0, Math.Sqrt(3))
        AddVdOther(TABLES, a, b, currentKey, k, 0.347, 0, Math.Sqrt(3))
        AddVdOther(TABLES, a, b, currentKey, k, 0.263, 0, Math.Sqrt(3))
        AddVdOther(TABLES, a, b, currentKey, k, 0.205, 0, Math.Sqrt(3))
        AddVdOther(TABLES, a, b, currentKey, k, 0.164, 0, Math.Sqrt(3))
        AddVdOther(TABLES, a, b, currentKey, k, 0.135, 0, Math.Sqrt(3))
        AddVdOther(TABLES, a, b, currentKey, k, 0.102, 0, Math.Sqrt(3))
        AddVdOther(TABLES, a, b, currentKey, k, 0.082, 0, Math.Sqrt(3))

        Dim SectionCosPhi As Dictionary(Of Double, Double)
        SectionCosPhi = New Dictionary(Of Double, Double)
        ' The dictionary is stored in TABLES before it is filled, so the entries added below are
        ' reached through the same reference.
        TABLES.Add(b & "_DC", SectionCosPhi)

        ' Keys are Double, so 50 is stored as 50.0. A lookup must use one of these eight sections,
        ' since the indexer throws KeyNotFoundException for any other value.
        SectionCosPhi.Add(50, 0.984)
        SectionCosPhi.Add(70, 0.694)
        SectionCosPhi.Add(95, 0.526)
        SectionCosPhi.Add(120, 0.41)
        SectionCosPhi.Add(150, 0.328)
        SectionCosPhi.Add(185, 0.27)
        SectionCosPhi.Add(240, 0.204)
        SectionCosPhi.Add(300, 0.164)

        Return 0   ' tutto bene
    End Function


End Module
