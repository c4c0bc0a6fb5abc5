' Fills the shared TABLES hashtable with three lookup tables for one cable family: two nested
' hashtables named by strTable15 and strTable15B, and a dictionary from cross-section to a
' per-size figure. Each key string, such as "1/1/1", first gets an ArrayList of nine
' cross-sections in the first table. It is then followed by two nine-call series through
' load_data_tables17.AddIt and AddVdOther, which share that key and an index variable that is set
' to 0 before each series. The single-phase and three-phase keys receive identical figures and
' differ only in the last AddVdOther argument, 2 versus Math.Sqrt(3).
Partial Module load_cables_other
    ''' <summary>
    ''' Tables are registered with Hashtable.Add, so a second call on the same TABLES throws
    ''' ArgumentException on the duplicate table names; otherwise the result is always 0.
    ''' </summary>
    Friend Function load_table_OLFLEX_ROBUST_200_215C(ByVal TABLES As Hashtable) As Object
        Dim strTable15 As String = "VDE0298_11_15_C_A"
        Dim strTable15B As String = "VDE0298_11_15_C_B"
        Dim key As String
        TABLES.Add(strTable15, New Hashtable)
        TABLES.Add(strTable15B, New Hashtable)

        Dim index As Integer = 0

        key = "1/1/1"
        ' TABLES(strTable15) comes back as Object, so these Add and Item calls are late-bound; the
        ' nine sizes added here line up by position with the nine values in each following series.
        TABLES(strTable15).add(key, New ArrayList)
        TABLES(strTable15).item(key).add(1)
        TABLES(strTable15).item(key).add(1.5)
        TABLES(strTable15).item(key).add(2.5)
        TABLES(strTable15).item(key).add(4)
        TABLES(strTable15).item(key).add(6)
        TABLES(strTable15).item(key).add(10)
        TABLES(strTable15).item(key).add(16)
        TABLES(strTable15).item(key).add(25)
        TABLES(strTable15).item(key).add(35)

        index = 0

        ' Nine calls, one per size above and in the same order, all passing the same key and
        ' index.
        load_data_tables17.AddIt(TABLES, strTable15, strTable15B, key, index, 15)
        load_data_tables17.AddIt(TABLES, strTable15, strTable15B, key, index, 18)
        load_data_tables17.AddIt(TABLES, strTable15, strTable15B, key, index, 26)
        load_data_tables17.AddIt(TABLES, strTable15, strTable15B, key, index, 34)
        load_data_tables17.AddIt(TABLES, strTable15, strTable15B, key, index, 44)
        load_data_tables17.AddIt(TABLES, strTable15, strTable15B, key, index, 61)
        load_data_tables17.AddIt(TABLES, strTable15, strTable15B, key, index, 82)
        load_data_tables17.AddIt(TABLES, strTable15, strTable15B, key, index, 108)
        load_data_tables17.AddIt(TABLES, strTable15, strTable15B, key, index, 135)

        '15A
        index = 0
        ' These figures match the three-phase series below value for value; only the final
        ' argument differs, 2 here for key "1/1/1".
        load_data_tables17.AddVdOther(TABLES, strTable15, strTable15B, key, index, 25.572, 0.0, 2)
        load_data_tables17.AddVdOther(TABLES, strTable15, strTable15B, key, index, 17.517, 0.0, 2)
        load_data_tables17.AddVdOther(TABLES, strTable15, strTable15B, key, index, 10.497, 0.0, 2)
        load_data_tables17.AddVdOther(TABLES, strTable15, strTable15B, key, index, 6.508, 0.0, 2)
        load_data_tables17.AddVdOther(TABLES, strTable15, strTable15B, key, index, 4.334, 0.0, 2)
        load_data_tables17.AddVdOther(TABLES, strTable15, strTable15B, key, index, 2.493, 0.0, 2)
        load_data_tables17.AddVdOther(TABLES, strTable15, strTable15B, key, index, 1.585, 0.0, 2)
        load_data_tables17.AddVdOther(TABLES, strTable15, strTable15B, key, index, 1.016, 0.0, 2)
        load_data_tables17.AddVdOther(TABLES, strTable15, strTable15B, key, index, 0.722, 0.0, 2)

        '15A 3 PHASE
        key = "1/2/3"
        ' Hashtable.Add throws on an existing key, so each phase arrangement needs its own key
        ' string.
        TABLES(strTable15).add(key, New ArrayList)
        TABLES(strTable15).item(key).add(1)
        TABLES(strTable15).item(key).add(1.5)
        TABLES(strTable15).item(key).add(2.5)
        TABLES(strTable15).item(key).add(4)
        TABLES(strTable15).item(key).add(6)
        TABLES(strTable15).item(key).add(10)
        TABLES(strTable15).item(key).add(16)
        TABLES(strTable15).item(key).add(25)
        TABLES(strTable15).item(key).add(35)


        index = 0

        load_data_tables17.AddIt(TABLES, strTable15, strTable15B, key, index, 15)
        load_data_tables17.AddIt(TABLES, strTable15, strTable15B, key, index, 18)
        load_data_tables17.AddIt(TABLES, strTable15, strTable15B, key, index, 26)
        load_data_tables17.AddIt(TABLES, strTable15, strTable15B, key, index, 34)
        load_data_tables17.AddIt(TABLES, strTable15, strTable15B, key, index, 44)
        load_data_tables17.AddIt(TABLES, strTable15, strTable15B, key, index, 61)
        load_data_tables17.AddIt(TABLES, strTable15, strTable15B, key, index, 82)
        load_data_tables17.AddIt(TABLES, strTable15, strTable15B, key, index, 108)
        load_data_tables17.AddIt(TABLES, strTable15, strTable15B, key, index, 135)

        index = 0
        ' Math.Sqrt(3), about 1.732, takes the place of the 2 passed for the single-phase key.
        load_data_tables17.AddVdOther(TABLES, strTable15, strTable15B, key, index, 25.572, 0.0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, strTable15, strTable15B, key, index, 17.517, 0.0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, strTable15, strTable15B, key, index, 10.497, 0.0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, strTable15, strTable15B, key, index, 6.508, 0.0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, strTable15, strTable15B, key, index, 4.334, 0.0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, strTable15, strTable15B, key, index, 2.493, 0.0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, strTable15, strTable15B, key, index, 1.585, 0.0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, strTable15, strTable15B, key, index, 1.016, 0.0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, strTable15, strTable15B, key, index, 0.722, 0.0, Math.Sqrt(3))

        '15_C_B dc
        Dim table15B_dc As New Dictionary(Of Double, Double)
        ' The dictionary is stored by reference before it is filled, so the Adds below are still
        ' visible through TABLES.
        TABLES.Add("VDE0298_11_15_C_B_DC", table15B_dc)

        ' Keyed by cross-section as Double, each value is twice the matching AddVdOther figure:
        ' 1.0 maps to 51.144 = 2 × 25.572, and 35.0 maps to 1.444 = 2 × 0.722.
        table15B_dc.Add(1.0, 51.144)
        table15B_dc.Add(1.5, 35.034)
        table15B_dc.Add(2.5, 20.994)
        table15B_dc.Add(4.0, 13.016)
        table15B_dc.Add(6.0, 8.668)
        table15B_dc.Add(10.0, 4.986)
        table15B_dc.Add(16.0, 3.17)
        table15B_dc.Add(25.0, 2.032)
        table15B_dc.Add(35.0, 1.444)

        Return 0
    End Function

End Module
