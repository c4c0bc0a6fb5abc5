' Builds two named lookup tables inside the shared TABLES hashtable and fills them for the keys
' "1/1/1" and "1/2/3". For each key it puts a list of twelve sizes into table A. It then makes two
' runs of twelve calls: one to AddIt and one to AddVd. Each run passes both table names, the key
' and the counter i. So the sizes list, the AddIt values and the AddVd values are three parallel
' sequences of twelve.
Imports System.Collections

Partial Module load_cables_other

    ''' <summary>
    ''' Changes only the hashtable it is given and always returns 0. Calling it twice on the same
    ''' hashtable fails, because Hashtable.Add throws when one of the two table names is already
    ''' present.
    ''' </summary>
    Friend Function load_tablesBS6708TYPE21MININGCABLE(ByVal TABLES As Hashtable) As Object
        Dim table_A_NAME As String = "BS6708_TYPE21_MINING_A"
        Dim table_B_NAME As String = "BS6708_TYPE21_MINING_B"

        ' Both inner tables must exist before the AddIt and AddVd calls, since every call receives
        ' both names.
        TABLES.Add(table_A_NAME, New Hashtable)
        TABLES.Add(table_B_NAME, New Hashtable)
        Dim i As Integer = 0
        ' Each key gets its own block below: a sizes list, twelve AddIt calls and twelve AddVd
        ' calls. A new key needs the same block in the same order.
        Dim key As String = "1/1/1"
        ' TABLES returns Object, so these Add and Item calls bind at run time. A missing inner
        ' table or key only shows up as a run-time error.
        TABLES(table_A_NAME).add(key, New ArrayList)
        TABLES(table_A_NAME).item(key).add(2.5)
        TABLES(table_A_NAME).item(key).add(4)
        TABLES(table_A_NAME).item(key).add(6)
        TABLES(table_A_NAME).item(key).add(10)
        TABLES(table_A_NAME).item(key).add(16)
        TABLES(table_A_NAME).item(key).add(25)
        TABLES(table_A_NAME).item(key).add(35)
        TABLES(table_A_NAME).item(key).add(50)
        TABLES(table_A_NAME).item(key).add(70)
        TABLES(table_A_NAME).item(key).add(95)
        TABLES(table_A_NAME).item(key).add(120)
        TABLES(table_A_NAME).item(key).add(150)
        ' i is set to 0 before each run of twelve calls, so every run is handed the same starting
        ' counter.
        i = 0
        AddIt(TABLES, table_A_NAME, table_B_NAME, key, i, 28)
        AddIt(TABLES, table_A_NAME, table_B_NAME, key, i, 37)
        AddIt(TABLES, table_A_NAME, table_B_NAME, key, i, 46)
        AddIt(TABLES, table_A_NAME, table_B_NAME, key, i, 63)
        AddIt(TABLES, table_A_NAME, table_B_NAME, key, i, 85)
        AddIt(TABLES, table_A_NAME, table_B_NAME, key, i, 110)
        AddIt(TABLES, table_A_NAME, table_B_NAME, key, i, 135)
        AddIt(TABLES, table_A_NAME, table_B_NAME, key, i, 170)
        AddIt(TABLES, table_A_NAME, table_B_NAME, key, i, 205)
        AddIt(TABLES, table_A_NAME, table_B_NAME, key, i, 250)
        AddIt(TABLES, table_A_NAME, table_B_NAME, key, i, 295)
        AddIt(TABLES, table_A_NAME, table_B_NAME, key, i, 320)
        i = 0
        ' These twelve values are the matching "1/2/3" values below times 1.1547. For example,
        ' 13.5 × 1.1547 = 15.58845 and 0.3 × 1.1547 = 0.34641. Changing one set without the other
        ' breaks this ratio.
        AddVd(TABLES, table_A_NAME, table_B_NAME, key, i, 15.588450000000002, 0)
        AddVd(TABLES, table_A_NAME, table_B_NAME, key, i, 11.547, 0)
        AddVd(TABLES, table_A_NAME, table_B_NAME, key, i, 7.85196, 0)
        AddVd(TABLES, table_A_NAME, table_B_NAME, key, i, 4.6188, 0)
        AddVd(TABLES, table_A_NAME, table_B_NAME, key, i, 2.88675, 0)
        AddVd(TABLES, table_A_NAME, table_B_NAME, key, i, 1.905255, 0)
        AddVd(TABLES, table_A_NAME, table_B_NAME, key, i, 1.38564, 0)
        AddVd(TABLES, table_A_NAME, table_B_NAME, key, i, 0.969948, 0)
        AddVd(TABLES, table_A_NAME, table_B_NAME, key, i, 0.7043670000000001, 0)
        AddVd(TABLES, table_A_NAME, table_B_NAME, key, i, 0.542709, 0)
        AddVd(TABLES, table_A_NAME, table_B_NAME, key, i, 0.438786, 0)
        AddVd(TABLES, table_A_NAME, table_B_NAME, key, i, 0.34641, 0)
        ' "1/2/3" reuses the same twelve sizes and the same AddIt values as "1/1/1". Only its
        ' AddVd values differ.
        key = "1/2/3"
        TABLES(table_A_NAME).add(key, New ArrayList)
        TABLES(table_A_NAME).item(key).add(2.5)
        TABLES(table_A_NAME).item(key).add(4)
        TABLES(table_A_NAME).item(key).add(6)
        TABLES(table_A_NAME).item(key).add(10)
        TABLES(table_A_NAME).item(key).add(16)
        TABLES(table_A_NAME).item(key).add(25)
        TABLES(table_A_NAME).item(key).add(35)
        TABLES(table_A_NAME).item(key).add(50)
        TABLES(table_A_NAME).item(key).add(70)
        TABLES(table_A_NAME).item(key).add(95)
        TABLES(table_A_NAME).item(key).add(120)
        TABLES(table_A_NAME).item(key).add(150)
        i = 0
        AddIt(TABLES, table_A_NAME, table_B_NAME, key, i, 28)
        AddIt(TABLES, table_A_NAME, table_B_NAME, key, i, 37)
        AddIt(TABLES, table_A_NAME, table_B_NAME, key, i, 46)
        AddIt(TABLES, table_A_NAME, table_B_NAME, key, i, 63)
        AddIt(TABLES, table_A_NAME, table_B_NAME, key, i, 85)
        AddIt(TABLES, table_A_NAME, table_B_NAME, key, i, 110)
        AddIt(TABLES, table_A_NAME, table_B_NAME, key, i, 135)
        AddIt(TABLES, table_A_NAME, table_B_NAME, key, i, 170)
        AddIt(TABLES, table_A_NAME, table_B_NAME, key, i, 205)
        AddIt(TABLES, table_A_NAME, table_B_NAME, key, i, 250)
        AddIt(TABLES, table_A_NAME, table_B_NAME, key, i, 295)
        AddIt(TABLES, table_A_NAME, table_B_NAME, key, i, 320)
        i = 0
        ' The AddVd values fall as the list goes on, from 13.5 down to 0.3, in the same order as
        ' the sizes list from 2.5 to 150.
        AddVd(TABLES, table_A_NAME, table_B_NAME, key, i, 13.5, 0)
        AddVd(TABLES, table_A_NAME, table_B_NAME, key, i, 10, 0)
        AddVd(TABLES, table_A_NAME, table_B_NAME, key, i, 6.8, 0)
        AddVd(TABLES, table_A_NAME, table_B_NAME, key, i, 4, 0)
        AddVd(TABLES, table_A_NAME, table_B_NAME, key, i, 2.5, 0)
        AddVd(TABLES, table_A_NAME, table_B_NAME, key, i, 1.65, 0)
        AddVd(TABLES, table_A_NAME, table_B_NAME, key, i, 1.2, 0)
        AddVd(TABLES, table_A_NAME, table_B_NAME, key, i, 0.84, 0)
        AddVd(TABLES, table_A_NAME, table_B_NAME, key, i, 0.61, 0)
        AddVd(TABLES, table_A_NAME, table_B_NAME, key, i, 0.47, 0)
        AddVd(TABLES, table_A_NAME, table_B_NAME, key, i, 0.38, 0)
        AddVd(TABLES, table_A_NAME, table_B_NAME, key, i, 0.3, 0)
        Return 0
    End Function

End Module
