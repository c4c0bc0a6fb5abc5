' Builds the lookup data for two cable types, a three-conductor and a four-conductor SOOW cable,
' inside a caller-supplied Hashtable of tables. Each loader adds an "_A" and a "_B" table under
' fixed names, and fills the "_A" table under two keys, "1/1/1" and "1/2/3". Under each key it
' stores an ArrayList of six conductor sizes converted from AWG 12, 10, 8, 6, 4 and 2 into mm². It
' then hands each size's figures to load_data_tables17.AddIt and AddVdOther, and finally calls
' AddDCtoTables on a name built from the "_B" table.
Imports ElectricalOMCommon
Imports JalnoRix

Partial Public Module load_data_nec_cables

    ''' <summary>
    ''' Fills the tables for the three-conductor cable. The six values in each series follow the
    ''' same order as the six sizes in the key's list, so the first value goes with AWG 12 and the
    ''' last with AWG 2. Both keys hold the same sizes and the same AddIt values.
    ''' </summary>
    Public Sub load_tablesNEC_NNC_3C_SOOW(ByVal TABLES As Hashtable)
        Dim strTable As String = "NEC-NNC-3C-SOOW_A"
        Dim strTableB As String = "NEC-NNC-3C-SOOW_B"

        ' Hashtable.Add throws ArgumentException when the key is already present, so running this
        ' loader twice on the same TABLES fails here before anything is overwritten.
        TABLES.Add(strTable, New Hashtable)
        TABLES.Add(strTableB, New Hashtable)
        Dim intDataStartIndex As Integer = 0
        ' The size list for this key is created and filled before any AddIt or AddVdOther call
        ' receives the same key.
        Dim INSKey As String = "1/1/1"
        TABLES(strTable).add(INSKey, New ArrayList)
        ' TABLES(strTable) comes back as Object, so these .add and .item calls are late-bound and
        ' need Option Strict Off.
        TABLES(strTable).item(INSKey).add(USA_Functions.AWGtomm2(12))
        TABLES(strTable).item(INSKey).add(USA_Functions.AWGtomm2(10))
        TABLES(strTable).item(INSKey).add(USA_Functions.AWGtomm2(8))
        TABLES(strTable).item(INSKey).add(USA_Functions.AWGtomm2(6))
        TABLES(strTable).item(INSKey).add(USA_Functions.AWGtomm2(4))
        TABLES(strTable).item(INSKey).add(USA_Functions.AWGtomm2(2))

        ' The start index goes back to 0 before each series of calls, so every series is passed
        ' the same starting value.
        intDataStartIndex = 0
        ' There are six calls, one per size in list order, so AWG 12 is paired with 25 and AWG 2
        ' with 95.
        load_data_tables17.AddIt(TABLES, strTable, strTableB, INSKey, intDataStartIndex, 25)
        load_data_tables17.AddIt(TABLES, strTable, strTableB, INSKey, intDataStartIndex, 30)
        load_data_tables17.AddIt(TABLES, strTable, strTableB, INSKey, intDataStartIndex, 40)
        load_data_tables17.AddIt(TABLES, strTable, strTableB, INSKey, intDataStartIndex, 55)
        load_data_tables17.AddIt(TABLES, strTable, strTableB, INSKey, intDataStartIndex, 70)
        load_data_tables17.AddIt(TABLES, strTable, strTableB, INSKey, intDataStartIndex, 95)
        intDataStartIndex = 0
        ' Each call passes two per-size figures and a trailing factor. Under "1/1/1" that factor
        ' is 2 in all six calls.
        load_data_tables17.AddVdOther(TABLES, strTable, strTableB, INSKey, intDataStartIndex, 6.919770000000001, 0.1475, 2)
        load_data_tables17.AddVdOther(TABLES, strTable, strTableB, INSKey, intDataStartIndex, 4.088955, 0.1366666666666667, 2)
        load_data_tables17.AddVdOther(TABLES, strTable, strTableB, INSKey, intDataStartIndex, 2.684032, 0.14250000000000002, 2)
        load_data_tables17.AddVdOther(TABLES, strTable, strTableB, INSKey, intDataStartIndex, 1.6880045000000004, 0.13916666666666666, 2)
        load_data_tables17.AddVdOther(TABLES, strTable, strTableB, INSKey, intDataStartIndex, 1.0694190000000001, 0.13083333333333333, 2)
        load_data_tables17.AddVdOther(TABLES, strTable, strTableB, INSKey, intDataStartIndex, 0.650039, 0.12333333333333332, 2)
        ' The second key repeats the first key's sizes, AddIt values and first two AddVdOther
        ' figures.
        INSKey = "1/2/3"
        TABLES(strTable).add(INSKey, New ArrayList)
        TABLES(strTable).item(INSKey).add(USA_Functions.AWGtomm2(12))
        TABLES(strTable).item(INSKey).add(USA_Functions.AWGtomm2(10))
        TABLES(strTable).item(INSKey).add(USA_Functions.AWGtomm2(8))
        TABLES(strTable).item(INSKey).add(USA_Functions.AWGtomm2(6))
        TABLES(strTable).item(INSKey).add(USA_Functions.AWGtomm2(4))
        TABLES(strTable).item(INSKey).add(USA_Functions.AWGtomm2(2))

        intDataStartIndex = 0
        load_data_tables17.AddIt(TABLES, strTable, strTableB, INSKey, intDataStartIndex, 25)
        load_data_tables17.AddIt(TABLES, strTable, strTableB, INSKey, intDataStartIndex, 30)
        load_data_tables17.AddIt(TABLES, strTable, strTableB, INSKey, intDataStartIndex, 40)
        load_data_tables17.AddIt(TABLES, strTable, strTableB, INSKey, intDataStartIndex, 55)
        load_data_tables17.AddIt(TABLES, strTable, strTableB, INSKey, intDataStartIndex, 70)
        load_data_tables17.AddIt(TABLES, strTable, strTableB, INSKey, intDataStartIndex, 95)
        intDataStartIndex = 0
        ' This is the only difference from the "1/1/1" block: the trailing factor is Math.Sqrt(3),
        ' about 1.732, instead of 2.
        load_data_tables17.AddVdOther(TABLES, strTable, strTableB, INSKey, intDataStartIndex, 6.919770000000001, 0.1475, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, strTable, strTableB, INSKey, intDataStartIndex, 4.088955, 0.1366666666666667, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, strTable, strTableB, INSKey, intDataStartIndex, 2.684032, 0.14250000000000002, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, strTable, strTableB, INSKey, intDataStartIndex, 1.6880045000000004, 0.13916666666666666, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, strTable, strTableB, INSKey, intDataStartIndex, 1.0694190000000001, 0.13083333333333333, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, strTable, strTableB, INSKey, intDataStartIndex, 0.650039, 0.12333333333333332, Math.Sqrt(3))

        ' The name passed here is the "_B" table name with "_DC" appended, for example
        ' "NEC-NNC-3C-SOOW_B_DC", together with the flags True and False.
        AddDCtoTables(TABLES, strTableB & "_DC", True, False)

    End Sub

    ''' <summary>
    ''' Works the same way as the three-conductor loader, using "4C" table names.
    ''' </summary>
    Public Sub load_tablesNEC_NNC_4C_SOOW(ByVal TABLES As Hashtable)
        Dim strTable As String = "NEC-NNC-4C-SOOW_A"
        Dim strTableB As String = "NEC-NNC-4C-SOOW_B"

        TABLES.Add(strTable, New Hashtable)
        TABLES.Add(strTableB, New Hashtable)
        Dim intDataStartIndex As Integer = 0
        Dim INSKey As String = "1/1/1"
        TABLES(strTable).add(INSKey, New ArrayList)
        TABLES(strTable).item(INSKey).add(USA_Functions.AWGtomm2(12))
        TABLES(strTable).item(INSKey).add(USA_Functions.AWGtomm2(10))
        TABLES(strTable).item(INSKey).add(USA_Functions.AWGtomm2(8))
        TABLES(strTable).item(INSKey).add(USA_Functions.AWGtomm2(6))
        TABLES(strTable).item(INSKey).add(USA_Functions.AWGtomm2(4))
        TABLES(strTable).item(INSKey).add(USA_Functions.AWGtomm2(2))

        intDataStartIndex = 0
        ' The AddIt series is the only data that differs from the three-conductor cable. Here it
        ' runs 20, 25, 35, 45, 60, 80, against 25, 30, 40, 55, 70, 95 for the three-conductor
        ' cable. So for AWG 10 the value is 25 rather than 30.
        load_data_tables17.AddIt(TABLES, strTable, strTableB, INSKey, intDataStartIndex, 20)
        load_data_tables17.AddIt(TABLES, strTable, strTableB, INSKey, intDataStartIndex, 25)
        load_data_tables17.AddIt(TABLES, strTable, strTableB, INSKey, intDataStartIndex, 35)
        load_data_tables17.AddIt(TABLES, strTable, strTableB, INSKey, intDataStartIndex, 45)
        load_data_tables17.AddIt(TABLES, strTable, strTableB, INSKey, intDataStartIndex, 60)
        load_data_tables17.AddIt(TABLES, strTable, strTableB, INSKey, intDataStartIndex, 80)
        intDataStartIndex = 0
        ' These AddVdOther figures match the three-conductor cable call for call, and the factor
        ' is again 2 under "1/1/1".
        load_data_tables17.AddVdOther(TABLES, strTable, strTableB, INSKey, intDataStartIndex, 6.919770000000001, 0.1475, 2)
        load_data_tables17.AddVdOther(TABLES, strTable, strTableB, INSKey, intDataStartIndex, 4.088955, 0.1366666666666667, 2)
        load_data_tables17.AddVdOther(TABLES, strTable, strTableB, INSKey, intDataStartIndex, 2.684032, 0.14250000000000002, 2)
        load_data_tables17.AddVdOther(TABLES, strTable, strTableB, INSKey, intDataStartIndex, 1.6880045000000004, 0.13916666666666666, 2)
        load_data_tables17.AddVdOther(TABLES, strTable, strTableB, INSKey, intDataStartIndex, 1.0694190000000001, 0.13083333333333333, 2)
        load_data_tables17.AddVdOther(TABLES, strTable, strTableB, INSKey, intDataStartIndex, 0.650039, 0.12333333333333332, 2)
        INSKey = "1/2/3"
        TABLES(strTable).add(INSKey, New ArrayList)
        TABLES(strTable).item(INSKey).add(USA_Functions.AWGtomm2(12))
        TABLES(strTable).item(INSKey).add(USA_Functions.AWGtomm2(10))
        TABLES(strTable).item(INSKey).add(USA_Functions.AWGtomm2(8))
        TABLES(strTable).item(INSKey).add(USA_Functions.AWGtomm2(6))
        TABLES(strTable).item(INSKey).add(USA_Functions.AWGtomm2(4))
        TABLES(strTable).item(INSKey).add(USA_Functions.AWGtomm2(2))

        intDataStartIndex = 0
        load_data_tables17.AddIt(TABLES, strTable, strTableB, INSKey, intDataStartIndex, 20)
        load_data_tables17.AddIt(TABLES, strTable, strTableB, INSKey, intDataStartIndex, 25)
        load_data_tables17.AddIt(TABLES, strTable, strTableB, INSKey, intDataStartIndex, 35)
        load_data_tables17.AddIt(TABLES, strTable, strTableB, INSKey, intDataStartIndex, 45)
        load_data_tables17.AddIt(TABLES, strTable, strTableB, INSKey, intDataStartIndex, 60)
        load_data_tables17.AddIt(TABLES, strTable, strTableB, INSKey, intDataStartIndex, 80)
        intDataStartIndex = 0
        ' The factor switches to Math.Sqrt(3) for the "1/2/3" key, just as it does in the
        ' three-conductor loader.
        load_data_tables17.AddVdOther(TABLES, strTable, strTableB, INSKey, intDataStartIndex, 6.919770000000001, 0.1475, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, strTable, strTableB, INSKey, intDataStartIndex, 4.088955, 0.1366666666666667, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, strTable, strTableB, INSKey, intDataStartIndex, 2.684032, 0.14250000000000002, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, strTable, strTableB, INSKey, intDataStartIndex, 1.6880045000000004, 0.13916666666666666, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, strTable, strTableB, INSKey, intDataStartIndex, 1.0694190000000001, 0.13083333333333333, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, strTable, strTableB, INSKey, intDataStartIndex, 0.650039, 0.12333333333333332, Math.Sqrt(3))

        ' Produces "NEC-NNC-4C-SOOW_B_DC" with the same flags as the three-conductor call.
        AddDCtoTables(TABLES, strTableB & "_DC", True, False)

    End Sub

End Module
