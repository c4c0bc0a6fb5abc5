' Fills a shared table collection with two lookup tables, each stored under one of two fixed keys,
' with entries grouped under a slash-separated index string. For each index, a list of values is
' built first, then a run of AddIt calls, then a run of AddVdOther calls, and each run starts with
' ind at 0. The second index reuses most of the first index's figures: its list and its AddVdOther
' values match the first index's with their first entry dropped. The two AddVdOther runs differ in
' their last argument, 2 for the first index and Math.Sqrt(3) for the second.
Partial Module load_cables_other

    ''' <summary>
    ''' TABLES must not already hold either key, because Hashtable.Add throws ArgumentException on a
    ''' duplicate key, so calling this twice on the same collection fails at the first Add. The
    ''' function has no As clause, so it returns Object, and its only exit returns 0.
    ''' </summary>
    Friend Function load_tablesIS694Cu_Multi(ByVal TABLES As Hashtable)
        Dim mainKey As String = "IS694CuM_A"
        Dim subKey As String = "IS694CuM_B"
        TABLES.Add(mainKey, New Hashtable)
        TABLES.Add(subKey, New Hashtable)
        Dim ind As Integer = 0

        Dim current_voltage_index = "1/1/1"

        ' Hashtable items are typed Object, so these .add and .item calls are late bound and
        ' resolved at run time. The ArrayList keeps the values in the order they are added, here
        ' 13 values from 1.0 to 120.
        TABLES.Item(mainKey).add(current_voltage_index, (New ArrayList))
        TABLES.Item(mainKey).item(current_voltage_index).add(1.0)
        TABLES.Item(mainKey).item(current_voltage_index).add(1.5)
        TABLES.Item(mainKey).item(current_voltage_index).add(2.5)
        TABLES.Item(mainKey).item(current_voltage_index).add(4)
        TABLES.Item(mainKey).item(current_voltage_index).add(6)
        TABLES.Item(mainKey).item(current_voltage_index).add(10)
        TABLES.Item(mainKey).item(current_voltage_index).add(16)
        TABLES.Item(mainKey).item(current_voltage_index).add(25)
        TABLES.Item(mainKey).item(current_voltage_index).add(35)
        TABLES.Item(mainKey).item(current_voltage_index).add(50)
        TABLES.Item(mainKey).item(current_voltage_index).add(70)
        TABLES.Item(mainKey).item(current_voltage_index).add(95)
        TABLES.Item(mainKey).item(current_voltage_index).add(120)
        ' ind is set back to 0 before each run. This run has 13 AddIt calls, the same count as the
        ' 13 list values above, and the counts should stay equal when entries are added or
        ' removed.
        ind = 0
        Call AddIt(TABLES, mainKey, subKey, current_voltage_index, ind, 12)
        Call AddIt(TABLES, mainKey, subKey, current_voltage_index, ind, 15)
        Call AddIt(TABLES, mainKey, subKey, current_voltage_index, ind, 20)
        Call AddIt(TABLES, mainKey, subKey, current_voltage_index, ind, 27)
        Call AddIt(TABLES, mainKey, subKey, current_voltage_index, ind, 35)
        Call AddIt(TABLES, mainKey, subKey, current_voltage_index, ind, 48)
        Call AddIt(TABLES, mainKey, subKey, current_voltage_index, ind, 64)
        Call AddIt(TABLES, mainKey, subKey, current_voltage_index, ind, 81)
        Call AddIt(TABLES, mainKey, subKey, current_voltage_index, ind, 105)
        Call AddIt(TABLES, mainKey, subKey, current_voltage_index, ind, 137)
        Call AddIt(TABLES, mainKey, subKey, current_voltage_index, ind, 190)
        Call AddIt(TABLES, mainKey, subKey, current_voltage_index, ind, 223)
        Call AddIt(TABLES, mainKey, subKey, current_voltage_index, ind, 256)
        ' There are again 13 calls, matching the list. The second-to-last argument is 0 in every
        ' AddVdOther call in this function, and the last argument is 2 for this index.
        ind = 0
        AddVdOther(TABLES, mainKey, subKey, current_voltage_index, ind, 23.33, 0, 2)
        AddVdOther(TABLES, mainKey, subKey, current_voltage_index, ind, 17.024, 0, 2)
        AddVdOther(TABLES, mainKey, subKey, current_voltage_index, ind, 10.2144, 0, 2)
        AddVdOther(TABLES, mainKey, subKey, current_voltage_index, ind, 6.336, 0, 2)
        AddVdOther(TABLES, mainKey, subKey, current_voltage_index, ind, 4.224, 0, 2)
        AddVdOther(TABLES, mainKey, subKey, current_voltage_index, ind, 2.4448, 0, 2)
        AddVdOther(TABLES, mainKey, subKey, current_voltage_index, ind, 1.5488, 0, 2)
        AddVdOther(TABLES, mainKey, subKey, current_voltage_index, ind, 0.9984, 0, 2)
        AddVdOther(TABLES, mainKey, subKey, current_voltage_index, ind, 0.70912, 0, 2)
        AddVdOther(TABLES, mainKey, subKey, current_voltage_index, ind, 0.49408, 0, 2)
        AddVdOther(TABLES, mainKey, subKey, current_voltage_index, ind, 0.34816, 0, 2)
        AddVdOther(TABLES, mainKey, subKey, current_voltage_index, ind, 0.26368, 0, 2)
        AddVdOther(TABLES, mainKey, subKey, current_voltage_index, ind, 0.20608, 0, 2)

        ' Adding this key to the inner table throws if it already exists. Its list has 12 values
        ' and starts at 1.5, so it is the first index's list without 1.0.
        current_voltage_index = "1/2/3"

        TABLES.Item(mainKey).add(current_voltage_index, (New ArrayList))
        TABLES.Item(mainKey).item(current_voltage_index).add(1.5)
        TABLES.Item(mainKey).item(current_voltage_index).add(2.5)
        TABLES.Item(mainKey).item(current_voltage_index).add(4)
        TABLES.Item(mainKey).item(current_voltage_index).add(6)
        TABLES.Item(mainKey).item(current_voltage_index).add(10)
        TABLES.Item(mainKey).item(current_voltage_index).add(16)
        TABLES.Item(mainKey).item(current_voltage_index).add(25)
        TABLES.Item(mainKey).item(current_voltage_index).add(35)
        TABLES.Item(mainKey).item(current_voltage_index).add(50)
        TABLES.Item(mainKey).item(current_voltage_index).add(70)
        TABLES.Item(mainKey).item(current_voltage_index).add(95)
        TABLES.Item(mainKey).item(current_voltage_index).add(120)
        ' There are 12 AddIt calls here, matching the 12 list values, and their figures differ
        ' from the first index's run.
        ind = 0
        Call AddIt(TABLES, mainKey, subKey, current_voltage_index, ind, 14)
        Call AddIt(TABLES, mainKey, subKey, current_voltage_index, ind, 19)
        Call AddIt(TABLES, mainKey, subKey, current_voltage_index, ind, 26)
        Call AddIt(TABLES, mainKey, subKey, current_voltage_index, ind, 33)
        Call AddIt(TABLES, mainKey, subKey, current_voltage_index, ind, 46)
        Call AddIt(TABLES, mainKey, subKey, current_voltage_index, ind, 61)
        Call AddIt(TABLES, mainKey, subKey, current_voltage_index, ind, 77)
        Call AddIt(TABLES, mainKey, subKey, current_voltage_index, ind, 99)
        Call AddIt(TABLES, mainKey, subKey, current_voltage_index, ind, 130)
        Call AddIt(TABLES, mainKey, subKey, current_voltage_index, ind, 180)
        Call AddIt(TABLES, mainKey, subKey, current_voltage_index, ind, 211)
        Call AddIt(TABLES, mainKey, subKey, current_voltage_index, ind, 243)
        ind = 0
        ' These 12 values are the first index's AddVdOther values without 23.33. Only the last
        ' argument changes, from 2 to Math.Sqrt(3), which is about 1.732.
        AddVdOther(TABLES, mainKey, subKey, current_voltage_index, ind, 17.024, 0, Math.Sqrt(3))
        AddVdOther(TABLES, mainKey, subKey, current_voltage_index, ind, 10.2144, 0, Math.Sqrt(3))
        AddVdOther(TABLES, mainKey, subKey, current_voltage_index, ind, 6.336, 0, Math.Sqrt(3))
        AddVdOther(TABLES, mainKey, subKey, current_voltage_index, ind, 4.224, 0, Math.Sqrt(3))
        AddVdOther(TABLES, mainKey, subKey, current_voltage_index, ind, 2.4448, 0, Math.Sqrt(3))
        AddVdOther(TABLES, mainKey, subKey, current_voltage_index, ind, 1.5488, 0, Math.Sqrt(3))
        AddVdOther(TABLES, mainKey, subKey, current_voltage_index, ind, 0.9984, 0, Math.Sqrt(3))
        AddVdOther(TABLES, mainKey, subKey, current_voltage_index, ind, 0.70912, 0, Math.Sqrt(3))
        AddVdOther(TABLES, mainKey, subKey, current_voltage_index, ind, 0.49408, 0, Math.Sqrt(3))
        AddVdOther(TABLES, mainKey, subKey, current_voltage_index, ind, 0.34816, 0, Math.Sqrt(3))
        AddVdOther(TABLES, mainKey, subKey, current_voltage_index, ind, 0.26368, 0, Math.Sqrt(3))
        AddVdOther(TABLES, mainKey, subKey, current_voltage_index, ind, 0.20608, 0, Math.Sqrt(3))

        Return 0
    End Function
End Module
