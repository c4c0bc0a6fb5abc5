' Builds two lookup tables per function inside a caller-supplied Hashtable, one pair for the 4F390
' names and one for the 4F3110 names. Each function adds a "_A" and a "_B" Hashtable under TABLES
' and fills "_A" under the keys "1/1/1" and "1/2/3" with a fixed ArrayList of numbers. For each
' key it then makes a run of AddIt calls and a run of AddVdOther calls, passing both table names,
' the key and the counter i. The two functions pass the same row values and differ only in table
' names and in the K handed to AddVdOther.
Partial Module load_cables_flexible_4F

    ''' <summary>
    ''' TABLES.Add throws ArgumentException when a name is already a key, so calling this twice on
    ''' the same TABLES fails at the first Add and adds nothing further.
    ''' </summary>
    Function load_tables4F390(ByVal TABLES As Hashtable)
        Dim TABLE_NAME As String = "4F390_A"
        Dim TABLE_NAME2 As String = "4F390_B"
        ' Passed unchanged as the last argument of every AddVdOther call in this function;
        ' load_tables4F3110 uses 1.17 here.
        Dim K As Double = 1.09
        TABLES.Add(TABLE_NAME, New Hashtable)
        TABLES.Add(TABLE_NAME2, New Hashtable)
        Dim i As Integer = 0
        ' "1/1/1" gets seven list entries, and exactly seven AddIt calls and seven AddVdOther
        ' calls follow, so the three groups have equal counts; keep them equal when editing rows.
        Dim KEY As String = "1/1/1"
        ' TABLES(TABLE_NAME) comes back as Object, so the add and item calls here are late bound
        ' and need Option Strict Off to compile.
        TABLES(TABLE_NAME).add(KEY, New ArrayList)
        TABLES(TABLE_NAME).item(KEY).add(0.5)
        TABLES(TABLE_NAME).item(KEY).add(0.75)
        TABLES(TABLE_NAME).item(KEY).add(1)
        TABLES(TABLE_NAME).item(KEY).add(1.25)
        TABLES(TABLE_NAME).item(KEY).add(1.5)
        TABLES(TABLE_NAME).item(KEY).add(2.5)
        TABLES(TABLE_NAME).item(KEY).add(4)
        ' Reset before each run of calls so the run starts from i = 0 whatever value i held
        ' before.
        i = 0
        AddIt(TABLES, TABLE_NAME, TABLE_NAME2, KEY, i, 3)
        AddIt(TABLES, TABLE_NAME, TABLE_NAME2, KEY, i, 6)
        AddIt(TABLES, TABLE_NAME, TABLE_NAME2, KEY, i, 10)
        AddIt(TABLES, TABLE_NAME, TABLE_NAME2, KEY, i, 13)
        AddIt(TABLES, TABLE_NAME, TABLE_NAME2, KEY, i, 16)
        AddIt(TABLES, TABLE_NAME, TABLE_NAME2, KEY, i, 25)
        AddIt(TABLES, TABLE_NAME, TABLE_NAME2, KEY, i, 32)
        i = 0
        ' The seventh argument is 0 for all seven rows of "1/1/1".
        AddVdOther(TABLES, TABLE_NAME, TABLE_NAME2, KEY, i, 93, 0, K)
        AddVdOther(TABLES, TABLE_NAME, TABLE_NAME2, KEY, i, 62, 0, K)
        AddVdOther(TABLES, TABLE_NAME, TABLE_NAME2, KEY, i, 46, 0, K)
        AddVdOther(TABLES, TABLE_NAME, TABLE_NAME2, KEY, i, 37, 0, K)
        AddVdOther(TABLES, TABLE_NAME, TABLE_NAME2, KEY, i, 32, 0, K)
        AddVdOther(TABLES, TABLE_NAME, TABLE_NAME2, KEY, i, 19, 0, K)
        AddVdOther(TABLES, TABLE_NAME, TABLE_NAME2, KEY, i, 12, 0, K)
        ' "1/2/3" has six entries, without the 1.25 of "1/1/1", and is matched by six AddIt and
        ' six AddVdOther calls.
        KEY = "1/2/3"
        TABLES(TABLE_NAME).add(KEY, New ArrayList)
        TABLES(TABLE_NAME).item(KEY).add(0.5)
        TABLES(TABLE_NAME).item(KEY).add(0.75)
        TABLES(TABLE_NAME).item(KEY).add(1)
        TABLES(TABLE_NAME).item(KEY).add(1.5)
        TABLES(TABLE_NAME).item(KEY).add(2.5)
        TABLES(TABLE_NAME).item(KEY).add(4)
        i = 0
        AddIt(TABLES, TABLE_NAME, TABLE_NAME2, KEY, i, 3)
        AddIt(TABLES, TABLE_NAME, TABLE_NAME2, KEY, i, 6)
        AddIt(TABLES, TABLE_NAME, TABLE_NAME2, KEY, i, 10)
        AddIt(TABLES, TABLE_NAME, TABLE_NAME2, KEY, i, 16)
        ' Unlike "1/1/1", this run passes 20 and has no 13 or 32.
        AddIt(TABLES, TABLE_NAME, TABLE_NAME2, KEY, i, 20)
        AddIt(TABLES, TABLE_NAME, TABLE_NAME2, KEY, i, 25)
        i = 0
        AddVdOther(TABLES, TABLE_NAME, TABLE_NAME2, KEY, i, 80, 0, K)
        AddVdOther(TABLES, TABLE_NAME, TABLE_NAME2, KEY, i, 54, 0, K)
        AddVdOther(TABLES, TABLE_NAME, TABLE_NAME2, KEY, i, 40, 0, K)
        ' From this row on, the seventh argument is 0.175 instead of 0, for the last three "1/2/3"
        ' rows only.
        AddVdOther(TABLES, TABLE_NAME, TABLE_NAME2, KEY, i, 27, 0.175, K)
        AddVdOther(TABLES, TABLE_NAME, TABLE_NAME2, KEY, i, 16, 0.175, K)
        AddVdOther(TABLES, TABLE_NAME, TABLE_NAME2, KEY, i, 10, 0.175, K)
        ' The result is always 0, so it carries no status; failures surface only as exceptions.
        Return 0
    End Function

    ''' <summary>
    ''' Same keys, list entries and AddIt and AddVdOther arguments as load_tables4F390, but with the
    ''' names 4F3110_A and 4F3110_B and a different K; the same duplicate-name exception applies.
    ''' </summary>
    Function load_tables4F3110(ByVal TABLES As Hashtable)
        Dim TABLE_NAME As String = "4F3110_A"
        Dim TABLE_NAME2 As String = "4F3110_B"
        ' Only this K and the table names separate the results from load_tables4F390.
        Dim K As Double = 1.17
        TABLES.Add(TABLE_NAME, New Hashtable)
        TABLES.Add(TABLE_NAME2, New Hashtable)
        Dim i As Integer = 0
        Dim KEY As String = "1/1/1"
        TABLES(TABLE_NAME).add(KEY, New ArrayList)
        TABLES(TABLE_NAME).item(KEY).add(0.5)
        TABLES(TABLE_NAME).item(KEY).add(0.75)
        TABLES(TABLE_NAME).item(KEY).add(1)
        TABLES(TABLE_NAME).item(KEY).add(1.25)
        TABLES(TABLE_NAME).item(KEY).add(1.5)
        TABLES(TABLE_NAME).item(KEY).add(2.5)
        TABLES(TABLE_NAME).item(KEY).add(4)
        i = 0
        AddIt(TABLES, TABLE_NAME, TABLE_NAME2, KEY, i, 3)
        AddIt(TABLES, TABLE_NAME, TABLE_NAME2, KEY, i, 6)
        AddIt(TABLES, TABLE_NAME, TABLE_NAME2, KEY, i, 10)
        AddIt(TABLES, TABLE_NAME, TABLE_NAME2, KEY, i, 13)
        AddIt(TABLES, TABLE_NAME, TABLE_NAME2, KEY, i, 16)
        AddIt(TABLES, TABLE_NAME, TABLE_NAME2, KEY, i, 25)
        AddIt(TABLES, TABLE_NAME, TABLE_NAME2, KEY, i, 32)
        i = 0
        AddVdOther(TABLES, TABLE_NAME, TABLE_NAME2, KEY, i, 93, 0, K)
        AddVdOther(TABLES, TABLE_NAME, TABLE_NAME2, KEY, i, 62, 0, K)
        AddVdOther(TABLES, TABLE_NAME, TABLE_NAME2, KEY, i, 46, 0, K)
        AddVdOther(TABLES, TABLE_NAME, TABLE_NAME2, KEY, i, 37, 0, K)
        AddVdOther(TABLES, TABLE_NAME, TABLE_NAME2, KEY, i, 32, 0, K)
        AddVdOther(TABLES, TABLE_NAME, TABLE_NAME2, KEY, i, 19, 0, K)
        AddVdOther(TABLES, TABLE_NAME, TABLE_NAME2, KEY, i, 12, 0, K)
        ' As in load_tables4F390, six entries here against seven for "1/1/1".
        KEY = "1/2/3"
        TABLES(TABLE_NAME).add(KEY, New ArrayList)
        TABLES(TABLE_NAME).item(KEY).add(0.5)
        TABLES(TABLE_NAME).item(KEY).add(0.75)
        TABLES(TABLE_NAME).item(KEY).add(1)
        TABLES(TABLE_NAME).item(KEY).add(1.5)
        TABLES(TABLE_NAME).item(KEY).add(2.5)
        TABLES(TABLE_NAME).item(KEY).add(4)
        i = 0
        AddIt(TABLES, TABLE_NAME, TABLE_NAME2, KEY, i, 3)
        AddIt(TABLES, TABLE_NAME, TABLE_NAME2, KEY, i, 6)
        AddIt(TABLES, TABLE_NAME, TABLE_NAME2, KEY, i, 10)
        AddIt(TABLES, TABLE_NAME, TABLE_NAME2, KEY, i, 16)
        AddIt(TABLES, TABLE_NAME, TABLE_NAME2, KEY, i, 20)
        AddIt(TABLES, TABLE_NAME, TABLE_NAME2, KEY, i, 25)
        i = 0
        AddVdOther(TABLES, TABLE_NAME, TABLE_NAME2, KEY, i, 80, 0, K)
        AddVdOther(TABLES, TABLE_NAME, TABLE_NAME2, KEY, i, 54, 0, K)
        AddVdOther(TABLES, TABLE_NAME, TABLE_NAME2, KEY, i, 40, 0, K)
        ' The 0.175 value again starts at this fourth "1/2/3" row.
        AddVdOther(TABLES, TABLE_NAME, TABLE_NAME2, KEY, i, 27, 0.175, K)
        AddVdOther(TABLES, TABLE_NAME, TABLE_NAME2, KEY, i, 16, 0.175, K)
        AddVdOther(TABLES, TABLE_NAME, TABLE_NAME2, KEY, i, 10, 0.175, K)
        ' Constant 0, as in load_tables4F390.
        Return 0
    End Function


End Module
