' Fills a shared Hashtable with lookup data for one cable family. "BFOU2_A" holds rows keyed by a
' header string, each with the same 17 conductor sizes. "BFOU2_B" is created empty and is only
' passed by name to AddIt and AddVdOther. "BFOU2_B_DC" maps each size to one value. For each row,
' the sizes come first, then one AddIt call per size in the same ascending order, then one
' AddVdOther call per size, so each call lines up with the size at the same position in the row.
Partial Module load_cables_other
    ''' <summary>
    ''' Hashtable.Add throws ArgumentException on a duplicate key, so calling this twice on the same
    ''' TABLES, or on one that already holds any of the three names, fails. TABLES(...) returns
    ''' Object, so the nested add and item calls below are late-bound and need Option Strict Off.
    ''' </summary>
    Friend Function load_tablesBFOU_Class2(ByVal TABLES As Hashtable)
        Dim table_name_A = "BFOU2_A"
        Dim table_name_B = "BFOU2_B"
        TABLES.Add(table_name_A, New Hashtable)
        TABLES.Add(table_name_B, New Hashtable)
        ' C is passed to every AddIt and AddVdOther call and is set back to 0 before each batch.
        Dim C As Integer = 0
        Dim row_header = "1/1/1"
        ' Each row is an ArrayList of 17 sizes, from 1 to 300 in ascending order. The AddIt and
        ' AddVdOther batches follow the same order, so adding or removing a size here needs a
        ' matching call at the same position in both batches.
        TABLES(table_name_A).add(row_header, New ArrayList)
        TABLES(table_name_A).item(row_header).add(1)
        TABLES(table_name_A).item(row_header).add(1.5)
        TABLES(table_name_A).item(row_header).add(2.5)
        TABLES(table_name_A).item(row_header).add(4)
        TABLES(table_name_A).item(row_header).add(6)
        TABLES(table_name_A).item(row_header).add(10)
        TABLES(table_name_A).item(row_header).add(16)
        TABLES(table_name_A).item(row_header).add(25)
        TABLES(table_name_A).item(row_header).add(35)
        TABLES(table_name_A).item(row_header).add(50)
        TABLES(table_name_A).item(row_header).add(70)
        TABLES(table_name_A).item(row_header).add(95)
        TABLES(table_name_A).item(row_header).add(120)
        TABLES(table_name_A).item(row_header).add(150)
        TABLES(table_name_A).item(row_header).add(185)
        TABLES(table_name_A).item(row_header).add(240)
        TABLES(table_name_A).item(row_header).add(300)
        C = 0
        ' Seventeen values that rise with size, one per entry in the row: 15 pairs with size 1 and
        ' 511 with size 300.
        AddIt(TABLES, table_name_A, table_name_B, row_header, C, 15)
        AddIt(TABLES, table_name_A, table_name_B, row_header, C, 20)
        AddIt(TABLES, table_name_A, table_name_B, row_header, C, 26)
        AddIt(TABLES, table_name_A, table_name_B, row_header, C, 34)
        AddIt(TABLES, table_name_A, table_name_B, row_header, C, 44)
        AddIt(TABLES, table_name_A, table_name_B, row_header, C, 61)
        AddIt(TABLES, table_name_A, table_name_B, row_header, C, 82)
        AddIt(TABLES, table_name_A, table_name_B, row_header, C, 108)
        AddIt(TABLES, table_name_A, table_name_B, row_header, C, 133)
        AddIt(TABLES, table_name_A, table_name_B, row_header, C, 167)
        AddIt(TABLES, table_name_A, table_name_B, row_header, C, 206)
        AddIt(TABLES, table_name_A, table_name_B, row_header, C, 249)
        AddIt(TABLES, table_name_A, table_name_B, row_header, C, 288)
        AddIt(TABLES, table_name_A, table_name_B, row_header, C, 331)
        AddIt(TABLES, table_name_A, table_name_B, row_header, C, 377)
        AddIt(TABLES, table_name_A, table_name_B, row_header, C, 444)
        AddIt(TABLES, table_name_A, table_name_B, row_header, C, 511)
        C = 0
        ' Seventeen values that fall as size rises, each passed with 0 and a last argument of 2
        ' for this row. Each is exactly half the DC figure for the same size: 23.271 against
        ' 46.542 for size 1, and 0.5 against 1 for size 50.
        AddVdOther(TABLES, table_name_A, table_name_B, row_header, C, 23.271, 0, 2)
        AddVdOther(TABLES, table_name_A, table_name_B, row_header, C, 15.599, 0, 2)
        AddVdOther(TABLES, table_name_A, table_name_B, row_header, C, 9.666, 0, 2)
        AddVdOther(TABLES, table_name_A, table_name_B, row_header, C, 6.009, 0, 2)
        AddVdOther(TABLES, table_name_A, table_name_B, row_header, C, 3.976, 0, 2)
        AddVdOther(TABLES, table_name_A, table_name_B, row_header, C, 2.353, 0, 2)
        AddVdOther(TABLES, table_name_A, table_name_B, row_header, C, 1.483, 0, 2)
        AddVdOther(TABLES, table_name_A, table_name_B, row_header, C, 0.938, 0, 2)
        AddVdOther(TABLES, table_name_A, table_name_B, row_header, C, 0.676, 0, 2)
        AddVdOther(TABLES, table_name_A, table_name_B, row_header, C, 0.5, 0, 2)
        AddVdOther(TABLES, table_name_A, table_name_B, row_header, C, 0.345, 0, 2)
        AddVdOther(TABLES, table_name_A, table_name_B, row_header, C, 0.249, 0, 2)
        AddVdOther(TABLES, table_name_A, table_name_B, row_header, C, 0.197, 0, 2)
        AddVdOther(TABLES, table_name_A, table_name_B, row_header, C, 0.161, 0, 2)
        AddVdOther(TABLES, table_name_A, table_name_B, row_header, C, 0.128, 0, 2)
        AddVdOther(TABLES, table_name_A, table_name_B, row_header, C, 0.097, 0, 2)
        AddVdOther(TABLES, table_name_A, table_name_B, row_header, C, 0.078, 0, 2)
        ' The second row uses the same 17 sizes. Its AddIt values are lower at every size, for
        ' example 13 against 15 at size 1 and 420 against 511 at size 300.
        row_header = "1/2/3"
        TABLES(table_name_A).add(row_header, New ArrayList)
        TABLES(table_name_A).item(row_header).add(1)
        TABLES(table_name_A).item(row_header).add(1.5)
        TABLES(table_name_A).item(row_header).add(2.5)
        TABLES(table_name_A).item(row_header).add(4)
        TABLES(table_name_A).item(row_header).add(6)
        TABLES(table_name_A).item(row_header).add(10)
        TABLES(table_name_A).item(row_header).add(16)
        TABLES(table_name_A).item(row_header).add(25)
        TABLES(table_name_A).item(row_header).add(35)
        TABLES(table_name_A).item(row_header).add(50)
        TABLES(table_name_A).item(row_header).add(70)
        TABLES(table_name_A).item(row_header).add(95)
        TABLES(table_name_A).item(row_header).add(120)
        TABLES(table_name_A).item(row_header).add(150)
        TABLES(table_name_A).item(row_header).add(185)
        TABLES(table_name_A).item(row_header).add(240)
        TABLES(table_name_A).item(row_header).add(300)
        C = 0
        AddIt(TABLES, table_name_A, table_name_B, row_header, C, 13)
        AddIt(TABLES, table_name_A, table_name_B, row_header, C, 16)
        AddIt(TABLES, table_name_A, table_name_B, row_header, C, 21)
        AddIt(TABLES, table_name_A, table_name_B, row_header, C, 28)
        AddIt(TABLES, table_name_A, table_name_B, row_header, C, 36)
        AddIt(TABLES, table_name_A, table_name_B, row_header, C, 50)
        AddIt(TABLES, table_name_A, table_name_B, row_header, C, 67)
        AddIt(TABLES, table_name_A, table_name_B, row_header, C, 89)
        AddIt(TABLES, table_name_A, table_name_B, row_header, C, 110)
        AddIt(TABLES, table_name_A, table_name_B, row_header, C, 137)
        AddIt(TABLES, table_name_A, table_name_B, row_header, C, 169)
        AddIt(TABLES, table_name_A, table_name_B, row_header, C, 205)
        AddIt(TABLES, table_name_A, table_name_B, row_header, C, 237)
        AddIt(TABLES, table_name_A, table_name_B, row_header, C, 273)
        AddIt(TABLES, table_name_A, table_name_B, row_header, C, 311)
        AddIt(TABLES, table_name_A, table_name_B, row_header, C, 366)
        AddIt(TABLES, table_name_A, table_name_B, row_header, C, 420)
        C = 0
        ' Repeats the first row's AddVdOther figures unchanged; only the last argument changes,
        ' from 2 to Math.Sqrt(3), about 1.732.
        AddVdOther(TABLES, table_name_A, table_name_B, row_header, C, 23.271, 0, Math.Sqrt(3))
        AddVdOther(TABLES, table_name_A, table_name_B, row_header, C, 15.599, 0, Math.Sqrt(3))
        AddVdOther(TABLES, table_name_A, table_name_B, row_header, C, 9.666, 0, Math.Sqrt(3))
        AddVdOther(TABLES, table_name_A, table_name_B, row_header, C, 6.009, 0, Math.Sqrt(3))
        AddVdOther(TABLES, table_name_A, table_name_B, row_header, C, 3.976, 0, Math.Sqrt(3))
        AddVdOther(TABLES, table_name_A, table_name_B, row_header, C, 2.353, 0, Math.Sqrt(3))
        AddVdOther(TABLES, table_name_A, table_name_B, row_header, C, 1.483, 0, Math.Sqrt(3))
        AddVdOther(TABLES, table_name_A, table_name_B, row_header, C, 0.938, 0, Math.Sqrt(3))
        AddVdOther(TABLES, table_name_A, table_name_B, row_header, C, 0.676, 0, Math.Sqrt(3))
        AddVdOther(TABLES, table_name_A, table_name_B, row_header, C, 0.5, 0, Math.Sqrt(3))
        AddVdOther(TABLES, table_name_A, table_name_B, row_header, C, 0.345, 0, Math.Sqrt(3))
        AddVdOther(TABLES, table_name_A, table_name_B, row_header, C, 0.249, 0, Math.Sqrt(3))
        AddVdOther(TABLES, table_name_A, table_name_B, row_header, C, 0.197, 0, Math.Sqrt(3))
        AddVdOther(TABLES, table_name_A, table_name_B, row_header, C, 0.161, 0, Math.Sqrt(3))
        AddVdOther(TABLES, table_name_A, table_name_B, row_header, C, 0.128, 0, Math.Sqrt(3))
        AddVdOther(TABLES, table_name_A, table_name_B, row_header, C, 0.097, 0, Math.Sqrt(3))
        AddVdOther(TABLES, table_name_A, table_name_B, row_header, C, 0.078, 0, Math.Sqrt(3))
        ' This table is a Dictionary(Of Double, Double) keyed directly by size, unlike BFOU2_A,
        ' which is read through a row header.
        Dim table_name_B_DC = "BFOU2_B_DC"
        'build dc
        Dim TABLE As New Dictionary(Of Double, Double)
        ' The dictionary is stored before it is filled; TABLES holds a reference to the same
        ' object, so the entries added below are visible through TABLES.
        TABLES.Add(table_name_B_DC, TABLE)
        ' The keys are the same 17 sizes as the rows, and each value is twice that size's
        ' AddVdOther figure, for example 46.542 = 2 × 23.271 for size 1. Integer keys widen to
        ' Double, so a lookup with 2.5 or 50 matches.
        TABLE.Add(1, 46.542)
        TABLE.Add(1.5, 31.198)
        TABLE.Add(2.5, 19.332)
        TABLE.Add(4, 12.018)
        TABLE.Add(6, 7.952)
        TABLE.Add(10, 4.706)
        TABLE.Add(16, 2.966)
        TABLE.Add(25, 1.876)
        TABLE.Add(35, 1.352)
        ' 1# is the Double literal 1, so size 50 maps to exactly 1.
        TABLE.Add(50, 1#)
        TABLE.Add(70, 0.69)
        TABLE.Add(95, 0.498)
        TABLE.Add(120, 0.394)
        TABLE.Add(150, 0.322)
        TABLE.Add(185, 0.256)
        TABLE.Add(240, 0.194)
        TABLE.Add(300, 0.156)
        ' The function has no declared return type, so it returns Object and always returns 0.
        ' Callers get the tables through the TABLES argument, not through the return value.
        Return 0
    End Function
End Module
