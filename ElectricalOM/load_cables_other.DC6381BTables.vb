' Builds the DC6381B cable tables inside a shared Hashtable passed in by the caller, under the
' keys "DC6381B_A", "DC6381B_B" and "DC6381B_B_DC". Under the A table, each cable arrangement key
' ("1/1/1" and "22/1/1") gets an ArrayList of fifteen conductor sizes from 1.5 to 240. Each
' arrangement then gets fifteen AddIt calls and fifteen AddVdOther calls, written in the same
' order as that size list. Last comes a plain size-to-value dictionary that repeats the AddVdOther
' figures.
Partial Module load_cables_other
    ''' <summary>
    ''' Hashtable.Add throws on a key that already exists, so this can run only once per TABLES
    ''' instance. The return type is not declared, so the function returns Object, and the value is
    ''' always 0.
    ''' </summary>
    Friend Function load_tablesDC6381B(ByVal TABLES As Hashtable)
        Dim key As String = "DC6381B_A"
        Dim keyB As String = "DC6381B_B"

        ' Both inner tables are created before any AddIt or AddVdOther call, because those calls
        ' receive both keys.
        TABLES.Add(key, New Hashtable)
        TABLES.Add(keyB, New Hashtable)

        ' The running position is handed to AddIt and AddVdOther. It is set back to 0 before each
        ' group of calls so that every group starts at the head of its sequence.
        Dim currIndex As Integer = 0

        Dim cables As String = "1/1/1"
        ' The inner calls are late bound, which depends on the Hashtable items being Hashtable and
        ' ArrayList at run time. The sizes must stay ascending and fifteen long, to line up with
        ' the fifteen calls in each group below.
        TABLES(key).add(cables, New ArrayList)
        TABLES(key).item(cables).add(1.5)
        TABLES(key).item(cables).add(2.5)
        TABLES(key).item(cables).add(4)
        TABLES(key).item(cables).add(6)
        TABLES(key).item(cables).add(10)
        TABLES(key).item(cables).add(16)
        TABLES(key).item(cables).add(25)
        TABLES(key).item(cables).add(35)
        TABLES(key).item(cables).add(50)
        TABLES(key).item(cables).add(70)
        TABLES(key).item(cables).add(95)
        TABLES(key).item(cables).add(120)
        TABLES(key).item(cables).add(150)
        TABLES(key).item(cables).add(185)
        TABLES(key).item(cables).add(240)

        currIndex = 0
        'ΜΟΝΟΚΟΡΟ
        AddIt(TABLES, key, keyB, cables, currIndex, 27)
        AddIt(TABLES, key, keyB, cables, currIndex, 35)
        AddIt(TABLES, key, keyB, cables, currIndex, 47)
        AddIt(TABLES, key, keyB, cables, currIndex, 59)
        AddIt(TABLES, key, keyB, cables, currIndex, 81)
        AddIt(TABLES, key, keyB, cables, currIndex, 107)
        AddIt(TABLES, key, keyB, cables, currIndex, 144)
        AddIt(TABLES, key, keyB, cables, currIndex, 176)
        AddIt(TABLES, key, keyB, cables, currIndex, 214)
        AddIt(TABLES, key, keyB, cables, currIndex, 270)
        AddIt(TABLES, key, keyB, cables, currIndex, 334)
        AddIt(TABLES, key, keyB, cables, currIndex, 389)
        AddIt(TABLES, key, keyB, cables, currIndex, 446)
        AddIt(TABLES, key, keyB, cables, currIndex, 516)
        AddIt(TABLES, key, keyB, cables, currIndex, 618)

        'ΑΚΤΙΝΕΣ
        currIndex = 0
        ' These fifteen values fall as the size rises, from 26.6 for the first size down to 0.1602
        ' for the last, and they follow the same order as the size list.
        AddVdOther(TABLES, key, keyB, cables, currIndex, 26.6, 0, 1)
        AddVdOther(TABLES, key, keyB, cables, currIndex, 15.96, 0, 1)
        AddVdOther(TABLES, key, keyB, cables, currIndex, 9.9, 0, 1)
        AddVdOther(TABLES, key, keyB, cables, currIndex, 6.6, 0, 1)
        AddVdOther(TABLES, key, keyB, cables, currIndex, 3.82, 0, 1)
        AddVdOther(TABLES, key, keyB, cables, currIndex, 2.42, 0, 1)
        AddVdOther(TABLES, key, keyB, cables, currIndex, 1.56, 0, 1)
        AddVdOther(TABLES, key, keyB, cables, currIndex, 1.108, 0, 1)
        AddVdOther(TABLES, key, keyB, cables, currIndex, 0.772, 0, 1)
        AddVdOther(TABLES, key, keyB, cables, currIndex, 0.544, 0, 1)
        AddVdOther(TABLES, key, keyB, cables, currIndex, 0.412, 0, 1)
        AddVdOther(TABLES, key, keyB, cables, currIndex, 0.322, 0, 1)
        AddVdOther(TABLES, key, keyB, cables, currIndex, 0.258, 0, 1)
        AddVdOther(TABLES, key, keyB, cables, currIndex, 0.212, 0, 1)
        AddVdOther(TABLES, key, keyB, cables, currIndex, 0.1602, 0, 1)


        'ΔΙΠΛΟΣ
        currIndex = 0
        ' A second arrangement key inside the same A table. Reusing "1/1/1" here would make
        ' Hashtable.Add throw.
        cables = "22/1/1"
        TABLES(key).add(cables, New ArrayList)
        TABLES(key).item(cables).add(1.5)
        TABLES(key).item(cables).add(2.5)
        TABLES(key).item(cables).add(4)
        TABLES(key).item(cables).add(6)
        TABLES(key).item(cables).add(10)
        TABLES(key).item(cables).add(16)
        TABLES(key).item(cables).add(25)
        TABLES(key).item(cables).add(35)
        TABLES(key).item(cables).add(50)
        TABLES(key).item(cables).add(70)
        TABLES(key).item(cables).add(95)
        TABLES(key).item(cables).add(120)
        TABLES(key).item(cables).add(150)
        TABLES(key).item(cables).add(185)
        TABLES(key).item(cables).add(240)

        'ΜΟΝΟΚΟΡΟ
        currIndex = 0
        ' These values differ from the "1/1/1" run. For example, the first entry is 41 here
        ' against 27 there, and the last is 716 against 618.
        AddIt(TABLES, key, keyB, cables, currIndex, 41)
        AddIt(TABLES, key, keyB, cables, currIndex, 55)
        AddIt(TABLES, key, keyB, cables, currIndex, 71)
        AddIt(TABLES, key, keyB, cables, currIndex, 90)
        AddIt(TABLES, key, keyB, cables, currIndex, 124)
        AddIt(TABLES, key, keyB, cables, currIndex, 160)
        AddIt(TABLES, key, keyB, cables, currIndex, 208)

        AddIt(TABLES, key, keyB, cables, currIndex, 250)
        AddIt(TABLES, key, keyB, cables, currIndex, 296)
        AddIt(TABLES, key, keyB, cables, currIndex, 365)
        AddIt(TABLES, key, keyB, cables, currIndex, 438)
        AddIt(TABLES, key, keyB, cables, currIndex, 501)
        AddIt(TABLES, key, keyB, cables, currIndex, 563)
        AddIt(TABLES, key, keyB, cables, currIndex, 639)
        AddIt(TABLES, key, keyB, cables, currIndex, 716)
        'ΑΚΤΙΝΕΣ
        currIndex = 0
        ' This sequence is identical to the "1/1/1" run, so a change to one set of figures should
        ' be matched in the other and in the dictionary below.
        AddVdOther(TABLES, key, keyB, cables, currIndex, 26.6, 0, 1)
        AddVdOther(TABLES, key, keyB, cables, currIndex, 15.96, 0, 1)
        AddVdOther(TABLES, key, keyB, cables, currIndex, 9.9, 0, 1)
        AddVdOther(TABLES, key, keyB, cables, currIndex, 6.6, 0, 1)
        AddVdOther(TABLES, key, keyB, cables, currIndex, 3.82, 0, 1)
        AddVdOther(TABLES, key, keyB, cables, currIndex, 2.42, 0, 1)
        AddVdOther(TABLES, key, keyB, cables, currIndex, 1.56, 0, 1)
        AddVdOther(TABLES, key, keyB, cables, currIndex, 1.108, 0, 1)
        AddVdOther(TABLES, key, keyB, cables, currIndex, 0.772, 0, 1)
        AddVdOther(TABLES, key, keyB, cables, currIndex, 0.544, 0, 1)
        AddVdOther(TABLES, key, keyB, cables, currIndex, 0.412, 0, 1)
        AddVdOther(TABLES, key, keyB, cables, currIndex, 0.322, 0, 1)
        AddVdOther(TABLES, key, keyB, cables, currIndex, 0.258, 0, 1)
        AddVdOther(TABLES, key, keyB, cables, currIndex, 0.212, 0, 1)
        AddVdOther(TABLES, key, keyB, cables, currIndex, 0.1602, 0, 1)

        ' Stored as "DC6381B_B_DC" and created once only, not per arrangement, because both
        ' arrangements use the same figures.
        Dim table As Dictionary(Of Double, Double)
        table = New Dictionary(Of Double, Double)
        TABLES.Add(keyB & "_DC", table)
        ' Lookups need the exact Double key. For example, 1.5 returns 26.6, while a size missing
        ' from this list, such as 300, raises KeyNotFoundException through the indexer.
        table.Add(1.5, 26.6)
        table.Add(2.5, 15.96)
        table.Add(4, 9.9)
        table.Add(6, 6.6)
        table.Add(10, 3.82)
        table.Add(16, 2.42)
        table.Add(25, 1.56)
        table.Add(35, 1.108)
        table.Add(50, 0.772)
        table.Add(70, 0.544)
        table.Add(95, 0.412)
        table.Add(120, 0.322)
        table.Add(150, 0.258)
        table.Add(185, 0.212)
        table.Add(240, 0.1602)

        ' The constant 0 carries no status, since failures surface only as exceptions from the Add
        ' calls.
        Return 0
    End Function

End Module
