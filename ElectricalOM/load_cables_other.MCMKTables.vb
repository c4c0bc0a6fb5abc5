' Registers two Hashtables and a Dictionary under fixed keys in the caller's TABLES, lists sizes
' 6, 10 and 16 under key 1/1/1 of MCMK_A, then passes both tables to AddIt and AddVdOther.
Partial Module load_cables_other
    Friend Function load_tablesMCMK(ByVal TABLES As Hashtable)
        Dim tableA As String = "MCMK_A"
        Dim tableB As String = "MCMK_B"
        ' Hashtable.Add throws on an existing key, so this runs once per TABLES instance.
        TABLES.Add(tableA, New Hashtable)
        TABLES.Add(tableB, New Hashtable)
        Dim j As Integer = 0
        Dim k As String = "1/1/1"
        Call TABLES(tableA).Add(k, New ArrayList)
        Call TABLES(tableA).item(k).add(6)
        Call TABLES(tableA).item(k).add(10)
        Call TABLES(tableA).item(k).add(16)
        j = 0
        Call AddIt(TABLES, tableA, tableB, k, j, 53)
        Call AddIt(TABLES, tableA, tableB, k, j, 75)
        Call AddIt(TABLES, tableA, tableB, k, j, 100)
        ' Each group of three calls starts with j at 0, whatever the earlier calls left in it.
        j = 0
        Call AddVdOther(TABLES, tableA, tableB, k, j, 6.2, 0, 2)
        Call AddVdOther(TABLES, tableA, tableB, k, j, 3.7, 0, 2)
        Call AddVdOther(TABLES, tableA, tableB, k, j, 2.4, 0, 2)

        Dim tableDC As New Dictionary(Of Double, Double)
        TABLES.Add("MCMK_B_DC", tableDC)
        ' The keys are the same three sizes listed in MCMK_A.
        tableDC.Add(6, 12.4)
        tableDC.Add(10, 7.4)
        tableDC.Add(16, 4.8)

        Return 0

    End Function

End Module
