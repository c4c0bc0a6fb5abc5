' Registers two empty Hashtables in TABLES under "4F360_A" and "4F360_B", then fills the first
' with one ArrayList of sizes for each of the keys "1/1/1" and "1/2/3". For each key, it passes a
' list of values to AddIt and then AddVdOther, together with both table names, the key and the
' counter i. It also stores a Dictionary under "4F360_B_DC" that maps each "1/1/1" size to a
' number.
Imports ElectricalOM.load_data_tables17

Partial Module load_cables_flexible_4F
    ''' <summary>
    ''' Every key is added with Add, so calling this twice on the same TABLES throws on the repeated
    ''' "4F360_A" key. The result is always 0.
    ''' </summary>
    Function load_tables4F360(ByVal TABLES As Hashtable)
        Dim table1 As String = "4F360_A"
        Dim table2 As String = "4F360_B"
        Dim field2 As String

        TABLES.Add(table1, New Hashtable)
        TABLES.Add(table2, New Hashtable)
        Dim i As Integer = 0
        field2 = "1/1/1"
        ' "1/1/1" lists seven sizes, and seven AddIt calls and seven AddVdOther calls follow, so
        ' that the counts match.
        TABLES(table1).add(field2, New ArrayList)
        TABLES(table1).item(field2).add(0.5)
        TABLES(table1).item(field2).add(0.75)
        TABLES(table1).item(field2).add(1)
        TABLES(table1).item(field2).add(1.25)
        TABLES(table1).item(field2).add(1.5)
        TABLES(table1).item(field2).add(2.5)
        TABLES(table1).item(field2).add(4)
        ' i goes back to 0 before each run of calls, so each run starts from the same counter
        ' value.
        i = 0
        AddIt(TABLES, table1, table2, field2, i, 3)
        AddIt(TABLES, table1, table2, field2, i, 6)
        AddIt(TABLES, table1, table2, field2, i, 10)
        AddIt(TABLES, table1, table2, field2, i, 13)
        AddIt(TABLES, table1, table2, field2, i, 16)
        AddIt(TABLES, table1, table2, field2, i, 25)
        AddIt(TABLES, table1, table2, field2, i, 32)
        i = 0
        AddVdOther(TABLES, table1, table2, field2, i, 93, 0, 1)
        AddVdOther(TABLES, table1, table2, field2, i, 62, 0, 1)
        AddVdOther(TABLES, table1, table2, field2, i, 46, 0, 1)
        AddVdOther(TABLES, table1, table2, field2, i, 37, 0, 1)
        AddVdOther(TABLES, table1, table2, field2, i, 32, 0, 1)
        AddVdOther(TABLES, table1, table2, field2, i, 19, 0, 1)
        AddVdOther(TABLES, table1, table2, field2, i, 12, 0, 1)

        ' "1/2/3" leaves out 1.25, so it has six sizes paired with six calls of each kind.
        field2 = "1/2/3"
        TABLES(table1).add(field2, New ArrayList)
        TABLES(table1).item(field2).add(0.5)
        TABLES(table1).item(field2).add(0.75)
        TABLES(table1).item(field2).add(1)
        TABLES(table1).item(field2).add(1.5)
        TABLES(table1).item(field2).add(2.5)
        TABLES(table1).item(field2).add(4)
        i = 0
        AddIt(TABLES, table1, table2, field2, i, 3)
        AddIt(TABLES, table1, table2, field2, i, 6)
        AddIt(TABLES, table1, table2, field2, i, 10)
        AddIt(TABLES, table1, table2, field2, i, 16)
        AddIt(TABLES, table1, table2, field2, i, 20)
        AddIt(TABLES, table1, table2, field2, i, 25)
        i = 0
        AddVdOther(TABLES, table1, table2, field2, i, 80, 0, 1)
        AddVdOther(TABLES, table1, table2, field2, i, 54, 0, 1)
        AddVdOther(TABLES, table1, table2, field2, i, 40, 0, 1)
        ' From the 1.5 size onward, the second argument changes from 0 to 0.175.
        AddVdOther(TABLES, table1, table2, field2, i, 27, 0.175, 1)
        AddVdOther(TABLES, table1, table2, field2, i, 16, 0.175, 1)
        AddVdOther(TABLES, table1, table2, field2, i, 10, 0.175, 1)


        ' Each size maps to the first number given to AddVdOther for the same position under
        ' "1/1/1". For example, 1.5 is the fifth size, so it maps to 32.
        Dim hashtab2 As Dictionary(Of Double, Double) = New Dictionary(Of Double, Double)
        TABLES.Add(table2 & "_DC", hashtab2)
        hashtab2.Add(0.5, 93)
        hashtab2.Add(0.75, 62)
        hashtab2.Add(1, 46)
        hashtab2.Add(1.25, 37)
        hashtab2.Add(1.5, 32)
        hashtab2.Add(2.5, 19)
        hashtab2.Add(4, 12)

        Return 0
    End Function


End Module
