' Fills a shared Hashtable with one fixed group of lookup data: two nested Hashtables stored under
' names ending in _A and _B, and a Double-to-Double Dictionary stored under a name ending in
' _B_DC. For each of two row keys, an ArrayList of 17 sizes is created in table A, and then the
' same row is passed to 17 AddIt calls and 17 AddVdOther calls. Each sequence gives its values in
' the same order as the sizes, so the nth value of a sequence sits beside the nth size. The DC
' dictionary keys repeat those 17 sizes directly.
Partial Module load_cables_other
    ''' <summary>
    ''' TABLES must not already hold any of the three names used here. Hashtable.Add and
    ''' Dictionary.Add throw ArgumentException on a duplicate key, so a second call with the same
    ''' Hashtable fails at its first Add. The calls of the form TABLES(name).add are late bound
    ''' because Hashtable items are typed as Object.
    ''' </summary>
    Function load_tablesBS6883_658TQ_M(TABLES As Hashtable)

        Dim TABLE_NAME_A As String = "BS6883-658TQ_M_A"
        Dim TABLE_NAME_B As String = "BS6883-658TQ_M_B"
        ' Both inner tables are registered before any rows are written, because every AddIt and
        ' AddVdOther call receives both names.
        TABLES.Add(TABLE_NAME_A, New Hashtable)
        TABLES.Add(TABLE_NAME_B, New Hashtable)

        ' col is shared by all AddIt and AddVdOther calls. It is set back to 0 before each
        ' sequence, so each sequence starts from 0 whatever value col held after the previous one.
        Dim col As Integer = 0
        Dim row As String = "1/1/1"
        ' The row's ArrayList is created in table A before any AddIt or AddVdOther call for that
        ' row. It holds the 17 sizes in ascending order, from 1 to 300.
        TABLES(TABLE_NAME_A).add(row, New ArrayList)
        TABLES(TABLE_NAME_A).item(row).add(1)
        TABLES(TABLE_NAME_A).item(row).add(1.5)
        TABLES(TABLE_NAME_A).item(row).add(2.5)
        TABLES(TABLE_NAME_A).item(row).add(4)
        TABLES(TABLE_NAME_A).item(row).add(6)
        TABLES(TABLE_NAME_A).item(row).add(10)
        TABLES(TABLE_NAME_A).item(row).add(16)
        TABLES(TABLE_NAME_A).item(row).add(25)
        TABLES(TABLE_NAME_A).item(row).add(35)
        TABLES(TABLE_NAME_A).item(row).add(50)
        TABLES(TABLE_NAME_A).item(row).add(70)
        TABLES(TABLE_NAME_A).item(row).add(95)
        TABLES(TABLE_NAME_A).item(row).add(120)
        TABLES(TABLE_NAME_A).item(row).add(150)
        TABLES(TABLE_NAME_A).item(row).add(185)
        TABLES(TABLE_NAME_A).item(row).add(240)
        TABLES(TABLE_NAME_A).item(row).add(300)

        col = 0
        ' Seventeen calls, one for each size in order: 15 belongs with size 1 and 511 with size
        ' 300.
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, row, col, 15)
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, row, col, 20)
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, row, col, 26)
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, row, col, 34)
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, row, col, 44)
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, row, col, 61)
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, row, col, 82)
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, row, col, 108)
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, row, col, 133)
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, row, col, 167)
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, row, col, 206)
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, row, col, 249)
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, row, col, 288)
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, row, col, 331)
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, row, col, 377)
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, row, col, 444)
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, row, col, 511)

        col = 0
        ' In this row every call passes 0 and 2 as its last two arguments. Only the first value
        ' changes, and it falls as the size rises.
        AddVdOther(TABLES, TABLE_NAME_A, TABLE_NAME_B, row, col, 25.572, 0, 2)
        AddVdOther(TABLES, TABLE_NAME_A, TABLE_NAME_B, row, col, 17.517, 0, 2)
        AddVdOther(TABLES, TABLE_NAME_A, TABLE_NAME_B, row, col, 9.666, 0, 2)
        AddVdOther(TABLES, TABLE_NAME_A, TABLE_NAME_B, row, col, 6.009, 0, 2)
        AddVdOther(TABLES, TABLE_NAME_A, TABLE_NAME_B, row, col, 3.976, 0, 2)
        AddVdOther(TABLES, TABLE_NAME_A, TABLE_NAME_B, row, col, 2.353, 0, 2)
        AddVdOther(TABLES, TABLE_NAME_A, TABLE_NAME_B, row, col, 1.483, 0, 2)
        AddVdOther(TABLES, TABLE_NAME_A, TABLE_NAME_B, row, col, 0.938, 0, 2)
        AddVdOther(TABLES, TABLE_NAME_A, TABLE_NAME_B, row, col, 0.676, 0, 2)
        AddVdOther(TABLES, TABLE_NAME_A, TABLE_NAME_B, row, col, 0.5, 0, 2)
        AddVdOther(TABLES, TABLE_NAME_A, TABLE_NAME_B, row, col, 0.345, 0, 2)
        AddVdOther(TABLES, TABLE_NAME_A, TABLE_NAME_B, row, col, 0.249, 0, 2)
        AddVdOther(TABLES, TABLE_NAME_A, TABLE_NAME_B, row, col, 0.197, 0, 2)
        AddVdOther(TABLES, TABLE_NAME_A, TABLE_NAME_B, row, col, 0.161, 0, 2)
        AddVdOther(TABLES, TABLE_NAME_A, TABLE_NAME_B, row, col, 0.128, 0, 2)
        AddVdOther(TABLES, TABLE_NAME_A, TABLE_NAME_B, row, col, 0.097, 0, 2)
        AddVdOther(TABLES, TABLE_NAME_A, TABLE_NAME_B, row, col, 0.078, 0, 2)

        ' The second row uses the same 17 sizes as row 1/1/1. Row.Add would throw if this key were
        ' already present in table A.
        row = "1/2/3"
        TABLES(TABLE_NAME_A).add(row, New ArrayList)
        TABLES(TABLE_NAME_A).item(row).add(1)
        TABLES(TABLE_NAME_A).item(row).add(1.5)
        TABLES(TABLE_NAME_A).item(row).add(2.5)
        TABLES(TABLE_NAME_A).item(row).add(4)
        TABLES(TABLE_NAME_A).item(row).add(6)
        TABLES(TABLE_NAME_A).item(row).add(10)
        TABLES(TABLE_NAME_A).item(row).add(16)
        TABLES(TABLE_NAME_A).item(row).add(25)
        TABLES(TABLE_NAME_A).item(row).add(35)
        TABLES(TABLE_NAME_A).item(row).add(50)
        TABLES(TABLE_NAME_A).item(row).add(70)
        TABLES(TABLE_NAME_A).item(row).add(95)
        TABLES(TABLE_NAME_A).item(row).add(120)
        TABLES(TABLE_NAME_A).item(row).add(150)
        TABLES(TABLE_NAME_A).item(row).add(185)
        TABLES(TABLE_NAME_A).item(row).add(240)
        TABLES(TABLE_NAME_A).item(row).add(300)

        col = 0
        ' These values differ from row 1/1/1 at every size: for example, 13 against 15 for size 1,
        ' and 421 against 511 for size 300.
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, row, col, 13)
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, row, col, 16)
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, row, col, 21)
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, row, col, 28)
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, row, col, 36)
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, row, col, 50)
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, row, col, 67)
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, row, col, 89)
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, row, col, 110)
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, row, col, 137)
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, row, col, 169)
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, row, col, 205)
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, row, col, 237)
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, row, col, 272)
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, row, col, 311)
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, row, col, 365)
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, row, col, 421)

        col = 0
        ' The first values match row 1/1/1 exactly. Only the last argument changes, from 2 to
        ' Math.Sqrt(3), which is about 1.732.
        AddVdOther(TABLES, TABLE_NAME_A, TABLE_NAME_B, row, col, 25.572, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_NAME_A, TABLE_NAME_B, row, col, 17.517, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_NAME_A, TABLE_NAME_B, row, col, 9.666, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_NAME_A, TABLE_NAME_B, row, col, 6.009, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_NAME_A, TABLE_NAME_B, row, col, 3.976, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_NAME_A, TABLE_NAME_B, row, col, 2.353, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_NAME_A, TABLE_NAME_B, row, col, 1.483, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_NAME_A, TABLE_NAME_B, row, col, 0.938, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_NAME_A, TABLE_NAME_B, row, col, 0.676, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_NAME_A, TABLE_NAME_B, row, col, 0.5, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_NAME_A, TABLE_NAME_B, row, col, 0.345, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_NAME_A, TABLE_NAME_B, row, col, 0.249, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_NAME_A, TABLE_NAME_B, row, col, 0.197, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_NAME_A, TABLE_NAME_B, row, col, 0.161, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_NAME_A, TABLE_NAME_B, row, col, 0.128, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_NAME_A, TABLE_NAME_B, row, col, 0.097, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_NAME_A, TABLE_NAME_B, row, col, 0.078, 0, Math.Sqrt(3))

        ' Each value equals twice the first AddVdOther argument for the same size. For size 1,
        ' 25.572 × 2 = 51.144, and for size 50, 0.5 × 2 = 1.
        Dim DCTable As New Dictionary(Of Double, Double)

        ' The dictionary goes into TABLES before it is filled. TABLES holds a reference to it, so
        ' the entries added below are seen through TABLES as well.
        TABLES.Add("BS6883-658TQ_M_B_DC", DCTable)
        ' The keys must stay unique and match the sizes in the row lists, so that a size taken
        ' from table A can be looked up here.
        DCTable.Add(1, 51.144)
        DCTable.Add(1.5, 35.034)
        DCTable.Add(2.5, 19.332)
        DCTable.Add(4, 12.018)
        DCTable.Add(6, 7.952)
        DCTable.Add(10, 4.706)
        DCTable.Add(16, 2.966)
        DCTable.Add(25, 1.876)
        DCTable.Add(35, 1.352)
        DCTable.Add(50, 1)
        DCTable.Add(70, 0.69)
        DCTable.Add(95, 0.498)
        DCTable.Add(120, 0.394)
        DCTable.Add(150, 0.322)
        DCTable.Add(185, 0.256)
        DCTable.Add(240, 0.194)
        DCTable.Add(300, 0.156)

        ' Every path returns 0. The function declares no return type, so callers receive an Object
        ' that holds this Integer.
        Return 0
    End Function
End Module
