' Fills a caller-owned Hashtable of lookup tables with two named sub-tables, then loads two keys
' into the first one, each with a list of twelve conductor sizes converted by AWGtomm2. For each
' key, two further twelve-value runs go to AddIt and AddVdOther. The second sub-table is created
' empty here and is otherwise only passed by name to those helpers. The two keys share the same
' sizes and numbers and differ only in the last argument of AddVdOther. A final AddDCtoTables call
' follows once both keys are complete.
Imports ElectricalOMCommon.USA_Functions
Partial Public Module load_data_nec_cables
    ''' <summary>
    ''' Hashtable.Add throws ArgumentException when the key is already present, so TABLES must not
    ''' yet hold either table name, and this sub can run only once per TABLES instance.
    ''' </summary>
    Public Sub load_tablesNEC_NNC_S_Y(ByVal TABLES As Hashtable)
        Dim tableAname As String = "NEC-NNC-S-TW_A"
        Dim tableAname_copy As String = "NEC-NNC-S-TW_B"
        ' VB names are case-insensitive, so tableAName here is the same variable as tableAname
        ' declared above.
        TABLES.Add(tableAName, New Hashtable)
        TABLES.Add(tableAname_copy, New Hashtable)
        Dim index As Integer = 0
        Dim key As String = "1/1/1"
        ' TABLES.Item returns Object, so the .add and .item calls on it are late-bound and
        ' resolved only at run time, which needs Option Strict Off.
        TABLES.Item(tableAName).add(key, New ArrayList)
        ' Sizes run from 8 up to 500 in twelve entries, mixing integer arguments with strings for
        ' 1/0 through 4/0; both value runs below also have twelve entries each, written in this
        ' same size order.
        TABLES.Item(tableAName).item(key).add(AWGtomm2(8))
        TABLES.Item(tableAName).item(key).add(AWGtomm2(6))
        TABLES.Item(tableAName).item(key).add(AWGtomm2(4))
        TABLES.Item(tableAName).item(key).add(AWGtomm2(2))
        TABLES.Item(tableAName).item(key).add(AWGtomm2(1))
        TABLES.Item(tableAName).item(key).add(AWGtomm2("1/0"))
        TABLES.Item(tableAName).item(key).add(AWGtomm2("2/0"))
        TABLES.Item(tableAName).item(key).add(AWGtomm2("3/0"))
        TABLES.Item(tableAName).item(key).add(AWGtomm2("4/0"))
        TABLES.Item(tableAName).item(key).add(AWGtomm2(250))
        TABLES.Item(tableAName).item(key).add(AWGtomm2(350))
        TABLES.Item(tableAName).item(key).add(AWGtomm2(500))
        ' index is reset before each run, so the first call of every run receives 0; the same
        ' variable is reused across both runs and both keys.
        index = 0
        ' The fifth value, 223, sits in the same position as the fifth size, AWGtomm2(1).
        AddIt(TABLES, tableAName, tableAname_copy, key, index, 83)
        AddIt(TABLES, tableAName, tableAname_copy, key, index, 109)
        AddIt(TABLES, tableAName, tableAname_copy, key, index, 145)
        AddIt(TABLES, tableAName, tableAname_copy, key, index, 192)
        AddIt(TABLES, tableAName, tableAname_copy, key, index, 223)
        AddIt(TABLES, tableAName, tableAname_copy, key, index, 258)
        AddIt(TABLES, tableAName, tableAname_copy, key, index, 298)
        AddIt(TABLES, tableAName, tableAname_copy, key, index, 345)
        AddIt(TABLES, tableAName, tableAname_copy, key, index, 400)
        AddIt(TABLES, tableAName, tableAname_copy, key, index, 445)
        AddIt(TABLES, tableAName, tableAname_copy, key, index, 552)
        AddIt(TABLES, tableAName, tableAname_copy, key, index, 695)
        index = 0
        ' Each call passes two numbers and a last argument of 2; the first number falls steadily
        ' from 2.684032 for size 8 to 0.09331205 for size 500, while the second stays between
        ' about 0.107 and 0.143.
        AddVdOther(TABLES, tableAName, tableAname_copy, key, index, 2.684032, 0.14250000000000002, 2)
        AddVdOther(TABLES, tableAName, tableAname_copy, key, index, 1.6880045000000004, 0.13916666666666666, 2)
        AddVdOther(TABLES, tableAName, tableAname_copy, key, index, 1.0694190000000001, 0.13083333333333333, 2)
        AddVdOther(TABLES, tableAName, tableAname_copy, key, index, 0.650039, 0.12333333333333332, 2)
        AddVdOther(TABLES, tableAName, tableAname_copy, key, index, 0.5137405, 0.12583333333333332, 2)
        AddVdOther(TABLES, tableAName, tableAname_copy, key, index, 0.4088955000000001, 0.11999999999999998, 2)
        AddVdOther(TABLES, tableAName, tableAname_copy, key, index, 0.34598850000000003, 0.11749999999999998, 2)
        AddVdOther(TABLES, tableAName, tableAname_copy, key, index, 0.26525785, 0.115, 2)
        AddVdOther(TABLES, tableAName, tableAname_copy, key, index, 0.21283535000000003, 0.1125, 2)
        AddVdOther(TABLES, tableAName, tableAname_copy, key, index, 0.17928495000000003, 0.1125, 2)
        AddVdOther(TABLES, tableAName, tableAname_copy, key, index, 0.13105625, 0.10916666666666668, 2)
        AddVdOther(TABLES, tableAName, tableAname_copy, key, index, 0.09331205000000001, 0.10666666666666667, 2)

        ' The second key repeats the size list and the AddIt values of "1/1/1" line for line, so
        ' the two keys stay alike only if both blocks are edited together.
        key = "1/2/3"
        TABLES.Item(tableAName).add(key, New ArrayList)
        TABLES.Item(tableAName).item(key).add(AWGtomm2(8))
        TABLES.Item(tableAName).item(key).add(AWGtomm2(6))
        TABLES.Item(tableAName).item(key).add(AWGtomm2(4))
        TABLES.Item(tableAName).item(key).add(AWGtomm2(2))
        TABLES.Item(tableAName).item(key).add(AWGtomm2(1))
        TABLES.Item(tableAName).item(key).add(AWGtomm2("1/0"))
        TABLES.Item(tableAName).item(key).add(AWGtomm2("2/0"))
        TABLES.Item(tableAName).item(key).add(AWGtomm2("3/0"))
        TABLES.Item(tableAName).item(key).add(AWGtomm2("4/0"))
        TABLES.Item(tableAName).item(key).add(AWGtomm2(250))
        TABLES.Item(tableAName).item(key).add(AWGtomm2(350))
        TABLES.Item(tableAName).item(key).add(AWGtomm2(500))
        index = 0
        AddIt(TABLES, tableAName, tableAname_copy, key, index, 83)
        AddIt(TABLES, tableAName, tableAname_copy, key, index, 109)
        AddIt(TABLES, tableAName, tableAname_copy, key, index, 145)
        AddIt(TABLES, tableAName, tableAname_copy, key, index, 192)
        AddIt(TABLES, tableAName, tableAname_copy, key, index, 223)
        AddIt(TABLES, tableAName, tableAname_copy, key, index, 258)
        AddIt(TABLES, tableAName, tableAname_copy, key, index, 298)
        AddIt(TABLES, tableAName, tableAname_copy, key, index, 345)
        AddIt(TABLES, tableAName, tableAname_copy, key, index, 400)
        AddIt(TABLES, tableAName, tableAname_copy, key, index, 445)
        AddIt(TABLES, tableAName, tableAname_copy, key, index, 552)
        AddIt(TABLES, tableAName, tableAname_copy, key, index, 695)
        index = 0
        ' Same two numbers as under "1/1/1", but the last argument is Math.Sqrt(3), about 1.732,
        ' instead of 2; this is the only difference between the two keys.
        AddVdOther(TABLES, tableAName, tableAname_copy, key, index, 2.684032, 0.14250000000000002, Math.Sqrt(3))
        AddVdOther(TABLES, tableAName, tableAname_copy, key, index, 1.6880045000000004, 0.13916666666666666, Math.Sqrt(3))
        AddVdOther(TABLES, tableAName, tableAname_copy, key, index, 1.0694190000000001, 0.13083333333333333, Math.Sqrt(3))
        AddVdOther(TABLES, tableAName, tableAname_copy, key, index, 0.650039, 0.12333333333333332, Math.Sqrt(3))
        AddVdOther(TABLES, tableAName, tableAname_copy, key, index, 0.5137405, 0.12583333333333332, Math.Sqrt(3))
        AddVdOther(TABLES, tableAName, tableAname_copy, key, index, 0.4088955000000001, 0.11999999999999998, Math.Sqrt(3))
        AddVdOther(TABLES, tableAName, tableAname_copy, key, index, 0.34598850000000003, 0.11749999999999998, Math.Sqrt(3))
        AddVdOther(TABLES, tableAName, tableAname_copy, key, index, 0.26525785, 0.115, Math.Sqrt(3))
        AddVdOther(TABLES, tableAName, tableAname_copy, key, index, 0.21283535000000003, 0.1125, Math.Sqrt(3))
        AddVdOther(TABLES, tableAName, tableAname_copy, key, index, 0.17928495000000003, 0.1125, Math.Sqrt(3))
        AddVdOther(TABLES, tableAName, tableAname_copy, key, index, 0.13105625, 0.10916666666666668, Math.Sqrt(3))
        AddVdOther(TABLES, tableAName, tableAname_copy, key, index, 0.09331205000000001, 0.10666666666666667, Math.Sqrt(3))

        ' Runs last, after both keys are filled, and passes the name "NEC-NNC-S-TW_B_DC", built
        ' from the second table's name; this sub adds no table under that name itself.
        AddDCtoTables(TABLES, tableAname_copy & "_DC", True, False)
    End Sub
End Module
