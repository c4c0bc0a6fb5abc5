' Loads fixed lookup tables for two cable kinds into one shared Hashtable, with one function per
' kind. Each function adds an A and a B table and puts the cross-section list in A under the key
' "1/1/1". It then passes two ordered series of values to AddIt and AddVdOther. Last, it stores a
' Dictionary keyed by the same cross-sections under the B name plus "_DC".
Partial Module load_cables_other
    Friend Function load_tablesMLEH12(ByVal TABLES As Hashtable)


        'για ΑΓΩΓΟΥΣ
        Dim tname_A = "MLEH-12A"
        Dim tname_B = "MLEH-12B"
        ' Hashtable.Add throws if the name is already present, so each function can run only once
        ' per TABLES instance.
        TABLES.Add(tname_A, New Hashtable)
        TABLES.Add(tname_B, New Hashtable)
        Dim aRow = 0
        Dim key As String
        key = "1/1/1"
        ' This list has four entries, the same count and order as the AddIt, AddVdOther and DC
        ' series below.
        TABLES(tname_A).add(key, New ArrayList)


        TABLES(tname_A).item(key).add(4)
        TABLES(tname_A).item(key).add(6)
        TABLES(tname_A).item(key).add(10)
        TABLES(tname_A).item(key).add(16)

        ' aRow goes back to 0 before each series so that the next series starts again from the
        ' first row index.
        aRow = 0
        AddIt(TABLES, tname_A, tname_B, key, aRow, 17) 'ΤΙΜΕΣ ΑΝΑ Α
        AddIt(TABLES, tname_A, tname_B, key, aRow, 23) 'ΤΙΜΕΣ ΑΝΑ Α
        AddIt(TABLES, tname_A, tname_B, key, aRow, 32) 'ΤΙΜΕΣ ΑΝΑ Α
        AddIt(TABLES, tname_A, tname_B, key, aRow, 41) 'ΤΙΜΕΣ ΑΝΑ Α

        aRow = 0
        AddVdOther(TABLES, tname_A, tname_B, key, aRow, 5.9, 0, 2)
        AddVdOther(TABLES, tname_A, tname_B, key, aRow, 3.9, 0, 2)
        AddVdOther(TABLES, tname_A, tname_B, key, aRow, 2.34, 0, 2)
        AddVdOther(TABLES, tname_A, tname_B, key, aRow, 1.55, 0, 2)

        Dim DC As New System.Collections.Generic.Dictionary(Of Double, Double)
        ' The Dictionary is filled after it is stored, and TABLES keeps a reference to it, so the
        ' later Add calls still reach the table.
        TABLES.Add("MLEH-12B_DC", DC)

        DC.Add(4, 11.8)
        DC.Add(6, 7.8)
        DC.Add(10, 4.68)
        DC.Add(16, 3.1)

        Return 0
    End Function
    Friend Function load_tablesRSNBR(ByVal TABLES As Hashtable)
        'για ΑΓΩΓΟΥΣ


        Dim tname_A = "RSNBRA"
        Dim tname_B = "RSNBRB"
        TABLES.Add(tname_A, New Hashtable)
        TABLES.Add(tname_B, New Hashtable)
        Dim aRow = 0
        Dim key As String
        key = "1/1/1"
        TABLES(tname_A).add(key, New ArrayList)


        TABLES(tname_A).item(key).add(6)
        TABLES(tname_A).item(key).add(10)
        TABLES(tname_A).item(key).add(16)
        TABLES(tname_A).item(key).add(25)
        TABLES(tname_A).item(key).add(35)

        aRow = 0
        AddIt(TABLES, tname_A, tname_B, key, aRow, 55) 'ΤΙΜΕΣ ΑΝΑ Α
        AddIt(TABLES, tname_A, tname_B, key, aRow, 76) 'ΤΙΜΕΣ ΑΝΑ Α
        AddIt(TABLES, tname_A, tname_B, key, aRow, 103) 'ΤΙΜΕΣ ΑΝΑ Α
        AddIt(TABLES, tname_A, tname_B, key, aRow, 136) 'ΤΙΜΕΣ ΑΝΑ Α
        AddIt(TABLES, tname_A, tname_B, key, aRow, 200) 'ΤΙΜΕΣ ΑΝΑ Α


        aRow = 0
        AddVdOther(TABLES, tname_A, tname_B, key, aRow, 3.3, 0, 2)
        AddVdOther(TABLES, tname_A, tname_B, key, aRow, 1.91, 0, 2)
        AddVdOther(TABLES, tname_A, tname_B, key, aRow, 1.21, 0, 2)
        ' Only sections 25 and 35 pass a nonzero second value; the smaller sections pass 0.
        AddVdOther(TABLES, tname_A, tname_B, key, aRow, 0.78, 0.08845, 2)
        AddVdOther(TABLES, tname_A, tname_B, key, aRow, 0.55, 0.10535, 2)

        Dim DC As New System.Collections.Generic.Dictionary(Of Double, Double)
        TABLES.Add("RSNBRB_DC", DC)

        DC.Add(6, 6.6)
        DC.Add(10, 3.82)
        DC.Add(16, 2.42)
        DC.Add(25, 1.56)
        DC.Add(35, 1.1)

        Return 0
    End Function

End Module
