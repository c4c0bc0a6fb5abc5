' Registers two named tables, an A table and a B table, in the shared TABLES hashtable and fills
' them for two keys, "1/1/1" and "1/2/3". For each key, a list of six sizes is stored in table A.
' Six AddIt calls and six AddVdOther calls follow, each given the same TABLES, names, key and
' counter i, so each run lines up with the six sizes in order. The two keys are built the same way
' except for the last AddVdOther argument. AddDCtoTables runs last, on the B name with a "_DC"
' suffix.
Imports ElectricalOMCommon

Partial Public Module load_data_nec_cables

    Public Sub load_tablesNEC_NNC_5C_SOOW(ByVal TABLES As Hashtable)
        Dim TABLE_NAME_A = "NEC-NNC-5C-SOOW_A"
        Dim TABLE_NAME_B = "NEC-NNC-5C-SOOW_B"

        ' Hashtable.Add throws if a key is already present, so calling this routine twice on the
        ' same TABLES fails here.
        TABLES.Add(TABLE_NAME_A, New Hashtable)
        TABLES.Add(TABLE_NAME_B, New Hashtable)
        Dim i As Integer = 0
        Dim index As String = "1/1/1"

        TABLES(TABLE_NAME_A).add(index, New ArrayList)
        ' Sizes are listed from 12 AWG down to 2 AWG and converted by USA_Functions.AWGtomm2.
        ' Calls through TABLES(...) bind late because the hashtable values are typed Object.
        TABLES(TABLE_NAME_A).item(index).add(USA_Functions.AWGtomm2(12))
        TABLES(TABLE_NAME_A).item(index).add(USA_Functions.AWGtomm2(10))
        TABLES(TABLE_NAME_A).item(index).add(USA_Functions.AWGtomm2(8))
        TABLES(TABLE_NAME_A).item(index).add(USA_Functions.AWGtomm2(6))
        TABLES(TABLE_NAME_A).item(index).add(USA_Functions.AWGtomm2(4))
        TABLES(TABLE_NAME_A).item(index).add(USA_Functions.AWGtomm2(2))

        ' i is reset before each run of six calls so that every run starts from zero.
        i = 0
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, index, i, 16)
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, index, i, 20)
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, index, i, 28)
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, index, i, 36)
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, index, i, 48)
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, index, i, 64)

        i = 0
        AddVdOther(TABLES, TABLE_NAME_A, TABLE_NAME_B, index, i, 6.919770000000001, 0.1475, 2)
        AddVdOther(TABLES, TABLE_NAME_A, TABLE_NAME_B, index, i, 4.088955, 0.1366666666666667, 2)
        AddVdOther(TABLES, TABLE_NAME_A, TABLE_NAME_B, index, i, 2.684032, 0.14250000000000002, 2)
        AddVdOther(TABLES, TABLE_NAME_A, TABLE_NAME_B, index, i, 1.6880045000000004, 0.13916666666666666, 2)
        AddVdOther(TABLES, TABLE_NAME_A, TABLE_NAME_B, index, i, 1.0694190000000001, 0.13083333333333333, 2)
        AddVdOther(TABLES, TABLE_NAME_A, TABLE_NAME_B, index, i, 0.650039, 0.12333333333333332, 2)

        index = "1/2/3"

        TABLES(TABLE_NAME_A).add(index, New ArrayList)
        TABLES(TABLE_NAME_A).item(index).add(USA_Functions.AWGtomm2(12))
        TABLES(TABLE_NAME_A).item(index).add(USA_Functions.AWGtomm2(10))
        TABLES(TABLE_NAME_A).item(index).add(USA_Functions.AWGtomm2(8))
        TABLES(TABLE_NAME_A).item(index).add(USA_Functions.AWGtomm2(6))
        TABLES(TABLE_NAME_A).item(index).add(USA_Functions.AWGtomm2(4))
        TABLES(TABLE_NAME_A).item(index).add(USA_Functions.AWGtomm2(2))

        i = 0
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, index, i, 16)
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, index, i, 20)
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, index, i, 28)
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, index, i, 36)
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, index, i, 48)
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, index, i, 64)

        i = 0
        ' These are the same six value pairs as for "1/1/1"; only the last argument changes, from
        ' 2 to Math.Sqrt(3).
        AddVdOther(TABLES, TABLE_NAME_A, TABLE_NAME_B, index, i, 6.919770000000001, 0.1475, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_NAME_A, TABLE_NAME_B, index, i, 4.088955, 0.1366666666666667, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_NAME_A, TABLE_NAME_B, index, i, 2.684032, 0.14250000000000002, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_NAME_A, TABLE_NAME_B, index, i, 1.6880045000000004, 0.13916666666666666, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_NAME_A, TABLE_NAME_B, index, i, 1.0694190000000001, 0.13083333333333333, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_NAME_A, TABLE_NAME_B, index, i, 0.650039, 0.12333333333333332, Math.Sqrt(3))

        ' This runs only after both keys are filled in tables A and B.
        AddDCtoTables(TABLES, TABLE_NAME_B & "_DC", True, False)
    End Sub
End Module
