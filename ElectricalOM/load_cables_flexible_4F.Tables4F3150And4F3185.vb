' Fills a shared Hashtable with lookup data for two cable tables, 4F3150 and 4F3185, each stored
' as a pair of inner Hashtables whose names end in _A and _B. For each table the code creates both
' inner Hashtables. Then, for the keys "1/1/1" and "1/2/3", it stores an ArrayList of numbers in
' the _A table and passes the same key, with a run of values, first to AddIt and then to
' AddVdOther. The two functions are identical apart from their table names and the value used as
' CABLE_DE_ACERO. Each function can run only once per Hashtable, because Hashtable.Add throws
' ArgumentException on a duplicate key.
Partial Module load_cables_flexible_4F

    ''' <summary>
    ''' Builds 4F3150_A and 4F3150_B inside TABLES. The caller must pass a non-null Hashtable that
    ''' holds neither name yet, and any failure surfaces only as an exception.
    ''' </summary>
    Friend Function load_tables4F3150(ByVal TABLES As Hashtable) As Object

        Dim TABLE_NAME As String = "4F3150_A"
        Dim TABLE_NAME_B As String = "4F3150_B"
        ' Passed unchanged to every AddVdOther call in this function.
        Dim CABLE_DE_ACERO As Double = 1.31

        ' Both inner tables must exist before the helper calls below, which receive both names.
        ' TABLES(...) returns Object, so the .add and .item calls below are late bound and need
        ' Option Strict Off.
        TABLES.Add(TABLE_NAME, New Hashtable)
        TABLES.Add(TABLE_NAME_B, New Hashtable)

        Dim sectionIndex As Integer
        Dim KEY As String

        sectionIndex = 0
        KEY = "1/1/1"
        ' This key's list gets seven values, and seven AddIt calls and seven AddVdOther calls
        ' follow. Whole numbers such as 1 and 4 are stored as boxed Integer and fractions as
        ' Double, so the list mixes the two types.
        TABLES(TABLE_NAME).add(KEY, New ArrayList)
        TABLES(TABLE_NAME).item(KEY).add(0.5)
        TABLES(TABLE_NAME).item(KEY).add(0.75)
        TABLES(TABLE_NAME).item(KEY).add(1)
        TABLES(TABLE_NAME).item(KEY).add(1.25)
        TABLES(TABLE_NAME).item(KEY).add(1.5)
        TABLES(TABLE_NAME).item(KEY).add(2.5)
        TABLES(TABLE_NAME).item(KEY).add(4)

        ' sectionIndex goes back to 0 before each run of calls, so every run for a key starts from
        ' the same index.
        sectionIndex = 0

        AddIt(TABLES, TABLE_NAME, TABLE_NAME_B, KEY, sectionIndex, 3)
        AddIt(TABLES, TABLE_NAME, TABLE_NAME_B, KEY, sectionIndex, 6)
        AddIt(TABLES, TABLE_NAME, TABLE_NAME_B, KEY, sectionIndex, 10)
        AddIt(TABLES, TABLE_NAME, TABLE_NAME_B, KEY, sectionIndex, 13)
        AddIt(TABLES, TABLE_NAME, TABLE_NAME_B, KEY, sectionIndex, 16)
        AddIt(TABLES, TABLE_NAME, TABLE_NAME_B, KEY, sectionIndex, 25)
        AddIt(TABLES, TABLE_NAME, TABLE_NAME_B, KEY, sectionIndex, 32)

        sectionIndex = 0
        ' The sixth argument is 0 for every entry of "1/1/1"; under "1/2/3" it becomes 0.175 for
        ' the last three calls.
        AddVdOther(TABLES, TABLE_NAME, TABLE_NAME_B, KEY, sectionIndex, 93, 0, CABLE_DE_ACERO)
        AddVdOther(TABLES, TABLE_NAME, TABLE_NAME_B, KEY, sectionIndex, 62, 0, CABLE_DE_ACERO)
        AddVdOther(TABLES, TABLE_NAME, TABLE_NAME_B, KEY, sectionIndex, 46, 0, CABLE_DE_ACERO)
        AddVdOther(TABLES, TABLE_NAME, TABLE_NAME_B, KEY, sectionIndex, 37, 0, CABLE_DE_ACERO)
        AddVdOther(TABLES, TABLE_NAME, TABLE_NAME_B, KEY, sectionIndex, 32, 0, CABLE_DE_ACERO)
        AddVdOther(TABLES, TABLE_NAME, TABLE_NAME_B, KEY, sectionIndex, 19, 0, CABLE_DE_ACERO)
        AddVdOther(TABLES, TABLE_NAME, TABLE_NAME_B, KEY, sectionIndex, 12, 0, CABLE_DE_ACERO)

        ' The second key follows the same pattern with six values. Because 1.25 is absent,
        ' positions shift: the fourth value here is 1.5, where "1/1/1" has 1.25.
        KEY = "1/2/3"
        TABLES(TABLE_NAME).add(KEY, New ArrayList)
        TABLES(TABLE_NAME).item(KEY).add(0.5)
        TABLES(TABLE_NAME).item(KEY).add(0.75)
        TABLES(TABLE_NAME).item(KEY).add(1)
        TABLES(TABLE_NAME).item(KEY).add(1.5)
        TABLES(TABLE_NAME).item(KEY).add(2.5)
        TABLES(TABLE_NAME).item(KEY).add(4)

        sectionIndex = 0
        AddIt(TABLES, TABLE_NAME, TABLE_NAME_B, KEY, sectionIndex, 3)
        AddIt(TABLES, TABLE_NAME, TABLE_NAME_B, KEY, sectionIndex, 6)
        AddIt(TABLES, TABLE_NAME, TABLE_NAME_B, KEY, sectionIndex, 10)
        AddIt(TABLES, TABLE_NAME, TABLE_NAME_B, KEY, sectionIndex, 16)
        AddIt(TABLES, TABLE_NAME, TABLE_NAME_B, KEY, sectionIndex, 20)
        AddIt(TABLES, TABLE_NAME, TABLE_NAME_B, KEY, sectionIndex, 25)

        sectionIndex = 0
        AddVdOther(TABLES, TABLE_NAME, TABLE_NAME_B, KEY, sectionIndex, 80, 0, CABLE_DE_ACERO)
        AddVdOther(TABLES, TABLE_NAME, TABLE_NAME_B, KEY, sectionIndex, 54, 0, CABLE_DE_ACERO)
        AddVdOther(TABLES, TABLE_NAME, TABLE_NAME_B, KEY, sectionIndex, 40, 0, CABLE_DE_ACERO)
        ' From here to the end of this key, the sixth argument is 0.175 instead of 0.
        AddVdOther(TABLES, TABLE_NAME, TABLE_NAME_B, KEY, sectionIndex, 27, 0.175, CABLE_DE_ACERO)
        AddVdOther(TABLES, TABLE_NAME, TABLE_NAME_B, KEY, sectionIndex, 16, 0.175, CABLE_DE_ACERO)
        AddVdOther(TABLES, TABLE_NAME, TABLE_NAME_B, KEY, sectionIndex, 10, 0.175, CABLE_DE_ACERO)


        ' The return value is always 0 and carries no status.
        load_tables4F3150 = 0

    End Function

    ''' <summary>
    ''' Same construction as load_tables4F3150 under the 4F3185 names, with keys, lists and helper
    ''' arguments repeated value for value. A data change made in one function does not reach the
    ''' other.
    ''' </summary>
    Friend Function load_tables4F3185(ByVal TABLES As Hashtable) As Object

        Dim TABLE_NAME As String = "4F3185_A"
        Dim TABLE_NAME_B As String = "4F3185_B"
        ' 1.43 here against 1.31 in load_tables4F3150 is the only numeric difference between the
        ' two functions.
        Dim CABLE_DE_ACERO As Double = 1.43

        ' Throws ArgumentException if either name is already in TABLES, for example when this
        ' loader runs twice on the same Hashtable.
        TABLES.Add(TABLE_NAME, New Hashtable)
        TABLES.Add(TABLE_NAME_B, New Hashtable)

        Dim sectionIndex As Integer
        Dim KEY As String

        sectionIndex = 0
        KEY = "1/1/1"
        TABLES(TABLE_NAME).add(KEY, New ArrayList)
        TABLES(TABLE_NAME).item(KEY).add(0.5)
        TABLES(TABLE_NAME).item(KEY).add(0.75)
        TABLES(TABLE_NAME).item(KEY).add(1)
        TABLES(TABLE_NAME).item(KEY).add(1.25)
        TABLES(TABLE_NAME).item(KEY).add(1.5)
        TABLES(TABLE_NAME).item(KEY).add(2.5)
        TABLES(TABLE_NAME).item(KEY).add(4)

        sectionIndex = 0
        AddIt(TABLES, TABLE_NAME, TABLE_NAME_B, KEY, sectionIndex, 3)
        AddIt(TABLES, TABLE_NAME, TABLE_NAME_B, KEY, sectionIndex, 6)
        AddIt(TABLES, TABLE_NAME, TABLE_NAME_B, KEY, sectionIndex, 10)
        AddIt(TABLES, TABLE_NAME, TABLE_NAME_B, KEY, sectionIndex, 13)
        AddIt(TABLES, TABLE_NAME, TABLE_NAME_B, KEY, sectionIndex, 16)
        AddIt(TABLES, TABLE_NAME, TABLE_NAME_B, KEY, sectionIndex, 25)
        AddIt(TABLES, TABLE_NAME, TABLE_NAME_B, KEY, sectionIndex, 32)

        sectionIndex = 0
        AddVdOther(TABLES, TABLE_NAME, TABLE_NAME_B, KEY, sectionIndex, 93, 0, CABLE_DE_ACERO)
        AddVdOther(TABLES, TABLE_NAME, TABLE_NAME_B, KEY, sectionIndex, 62, 0, CABLE_DE_ACERO)
        AddVdOther(TABLES, TABLE_NAME, TABLE_NAME_B, KEY, sectionIndex, 46, 0, CABLE_DE_ACERO)
        AddVdOther(TABLES, TABLE_NAME, TABLE_NAME_B, KEY, sectionIndex, 37, 0, CABLE_DE_ACERO)
        AddVdOther(TABLES, TABLE_NAME, TABLE_NAME_B, KEY, sectionIndex, 32, 0, CABLE_DE_ACERO)
        AddVdOther(TABLES, TABLE_NAME, TABLE_NAME_B, KEY, sectionIndex, 19, 0, CABLE_DE_ACERO)
        AddVdOther(TABLES, TABLE_NAME, TABLE_NAME_B, KEY, sectionIndex, 12, 0, CABLE_DE_ACERO)


        ' This key again gets a six-value list, matching the six AddIt and six AddVdOther calls
        ' below.
        KEY = "1/2/3"
        TABLES(TABLE_NAME).add(KEY, New ArrayList)
        TABLES(TABLE_NAME).item(KEY).add(0.5)
        TABLES(TABLE_NAME).item(KEY).add(0.75)
        TABLES(TABLE_NAME).item(KEY).add(1)
        TABLES(TABLE_NAME).item(KEY).add(1.5)
        TABLES(TABLE_NAME).item(KEY).add(2.5)
        TABLES(TABLE_NAME).item(KEY).add(4)

        sectionIndex = 0
        AddIt(TABLES, TABLE_NAME, TABLE_NAME_B, KEY, sectionIndex, 3)
        AddIt(TABLES, TABLE_NAME, TABLE_NAME_B, KEY, sectionIndex, 6)
        AddIt(TABLES, TABLE_NAME, TABLE_NAME_B, KEY, sectionIndex, 10)
        AddIt(TABLES, TABLE_NAME, TABLE_NAME_B, KEY, sectionIndex, 16)
        AddIt(TABLES, TABLE_NAME, TABLE_NAME_B, KEY, sectionIndex, 20)
        AddIt(TABLES, TABLE_NAME, TABLE_NAME_B, KEY, sectionIndex, 25)

        sectionIndex = 0
        AddVdOther(TABLES, TABLE_NAME, TABLE_NAME_B, KEY, sectionIndex, 80, 0, CABLE_DE_ACERO)
        AddVdOther(TABLES, TABLE_NAME, TABLE_NAME_B, KEY, sectionIndex, 54, 0, CABLE_DE_ACERO)
        AddVdOther(TABLES, TABLE_NAME, TABLE_NAME_B, KEY, sectionIndex, 40, 0, CABLE_DE_ACERO)
        ' As in load_tables4F3150, 0.175 applies only to the last three entries of "1/2/3".
        AddVdOther(TABLES, TABLE_NAME, TABLE_NAME_B, KEY, sectionIndex, 27, 0.175, CABLE_DE_ACERO)
        AddVdOther(TABLES, TABLE_NAME, TABLE_NAME_B, KEY, sectionIndex, 16, 0.175, CABLE_DE_ACERO)
        AddVdOther(TABLES, TABLE_NAME, TABLE_NAME_B, KEY, sectionIndex, 10, 0.175, CABLE_DE_ACERO)

        ' Always returns 0.
        load_tables4F3185 = 0

    End Function

End Module
