' Fills a caller-supplied Hashtable with two inner Hashtables, keyed "FlygtSUBCAB_A" and
' "FlygtSUBCAB_B", and loads four named tables plus one extra list into them. Each named table
' follows the same steps. The code sets current_table, then adds a twelve-entry ArrayList of sizes
' under that key in table A. It then passes the key to load_data_tables17.AddIt twelve times and
' to load_data_tables17.AddVdOther twelve times, resetting counter to 0 before each run of calls.
' Order matters because each key's list exists in table A before any helper call names that key.
Imports ElectricalOMCommon
Imports ElectricalOM.report_load.report_load_slots
Imports ElectricalOM.report_load.report_load
Imports System.Data.SqlTypes
Imports ElectricalOM.load_cables_work_Types
Imports ElectricalOM.load_cables_work_Command_Types
Imports ElectricalOM.load_raw_cables_SAP
Imports ElectricalOM.load_raw_cables_SAP.load_concatenate_SAP_CONST
Imports ElectricalOM.load_raw_cables_SAP.load_concatenate_SAP_functions
Imports ElectricalOM.load_raw_cables_SAP.load_concatenate_SAP_functions_v2_v3

Partial Module load_cables_other

    ''' <summary>
    ''' The caller's TABLES must not already hold either inner-table name, because Hashtable.Add
    ''' throws ArgumentException on a duplicate key. Calling this twice on the same Hashtable
    ''' therefore fails on the first Add. The function has no As clause, so it returns Object. Calls
    ''' such as .add and .item on the values from Item resolve by late binding, since Hashtable.Item
    ''' returns Object.
    ''' </summary>
    Friend Function load_tablesFlygtSUBCAB(ByVal TABLES As Hashtable)

        ' These two names are the keys of both inner Hashtables, and every helper call receives
        ' them. Changing either string moves all entries, both those added here and those the
        ' helpers reach through the names.
        Dim TABLE_A As String = "FlygtSUBCAB_A"
        Dim TABLE_B As String = "FlygtSUBCAB_B"

        TABLES.Add(TABLE_A, New Hashtable)
        TABLES.Add(TABLE_B, New Hashtable)

        ' counter is passed into every helper call. It is set back to 0 before each run of twelve
        ' calls, so every run starts from the same value.
        Dim counter As Integer = 0
        ' current_table names the inner key being filled. It is reassigned for each of the three
        ' later blocks, each time just before that key's ArrayList is created.
        Dim current_table As String = "1/1/1"


        ' The list for a key must be added exactly once. A repeated Add with the same key would
        ' throw rather than replace the list.
        TABLES.Item(TABLE_A).add(current_table, New ArrayList)


        ' There are twelve entries, the same count as the twelve AddIt and twelve AddVdOther calls
        ' below. Values mix boxed Double (1.5) and boxed Integer (4). ArrayList.IndexOf compares
        ' with Equals, which treats Integer 4 and Double 4.0 as unequal, so convert before
        ' comparing.
        TABLES.Item(TABLE_A).item(current_table).add(1.5)
        TABLES.Item(TABLE_A).item(current_table).add(2.5)
        TABLES.Item(TABLE_A).item(current_table).add(4)
        TABLES.Item(TABLE_A).item(current_table).add(6)
        TABLES.Item(TABLE_A).item(current_table).add(10)
        TABLES.Item(TABLE_A).item(current_table).add(16)
        TABLES.Item(TABLE_A).item(current_table).add(25)
        TABLES.Item(TABLE_A).item(current_table).add(35)
        TABLES.Item(TABLE_A).item(current_table).add(70)
        ' 70.000002 follows 70, so this list holds no two exactly equal values. IndexOf(70) finds
        ' index 8, and IndexOf(70.000002) finds index 9.
        TABLES.Item(TABLE_A).item(current_table).add(70.000002)
        TABLES.Item(TABLE_A).item(current_table).add(100)
        TABLES.Item(TABLE_A).item(current_table).add(140)

        ' "in_cpc" lives in table A beside the named tables, so enumerating table A's keys also
        ' yields it. It is filled only once. It matches the first list except that 70 appears
        ' twice and 4.0 and 6.0 are Doubles.
        TABLES(TABLE_A).add("in_cpc", New ArrayList)
        TABLES(TABLE_A).item("in_cpc").add(1.5)
        TABLES(TABLE_A).item("in_cpc").add(2.5)
        TABLES(TABLE_A).item("in_cpc").add(4.0)
        TABLES(TABLE_A).item("in_cpc").add(6.0)
        TABLES(TABLE_A).item("in_cpc").add(10)
        TABLES(TABLE_A).item("in_cpc").add(16)
        TABLES(TABLE_A).item("in_cpc").add(25)
        TABLES(TABLE_A).item("in_cpc").add(35)
        TABLES(TABLE_A).item("in_cpc").add(70)
        TABLES(TABLE_A).item("in_cpc").add(70)
        TABLES(TABLE_A).item("in_cpc").add(100)
        TABLES(TABLE_A).item("in_cpc").add(140)


        '' section 1
        counter = 0
        ' Section 1 for "1/1/1" passes twelve rising values, 23 up to 346, one per call.
        load_data_tables17.AddIt(TABLES, TABLE_A, TABLE_B, current_table, counter, 23)
        load_data_tables17.AddIt(TABLES, TABLE_A, TABLE_B, current_table, counter, 32)
        load_data_tables17.AddIt(TABLES, TABLE_A, TABLE_B, current_table, counter, 42)
        load_data_tables17.AddIt(TABLES, TABLE_A, TABLE_B, current_table, counter, 54)
        load_data_tables17.AddIt(TABLES, TABLE_A, TABLE_B, current_table, counter, 75)
        load_data_tables17.AddIt(TABLES, TABLE_A, TABLE_B, current_table, counter, 100)
        load_data_tables17.AddIt(TABLES, TABLE_A, TABLE_B, current_table, counter, 127)
        load_data_tables17.AddIt(TABLES, TABLE_A, TABLE_B, current_table, counter, 157)
        load_data_tables17.AddIt(TABLES, TABLE_A, TABLE_B, current_table, counter, 192)
        load_data_tables17.AddIt(TABLES, TABLE_A, TABLE_B, current_table, counter, 246)
        load_data_tables17.AddIt(TABLES, TABLE_A, TABLE_B, current_table, counter, 298)
        load_data_tables17.AddIt(TABLES, TABLE_A, TABLE_B, current_table, counter, 346)

        '' section 2
        counter = 0
        ' Section 2 passes a falling fifth argument from 17.517 to 0.197, and 0 as the sixth
        ' argument in every call. The last argument is 2 except in the ninth, eleventh and twelfth
        ' calls.
        load_data_tables17.AddVdOther(TABLES, TABLE_A, TABLE_B, current_table, counter, 17.517, 0, 2)
        load_data_tables17.AddVdOther(TABLES, TABLE_A, TABLE_B, current_table, counter, 9.666, 0, 2)
        load_data_tables17.AddVdOther(TABLES, TABLE_A, TABLE_B, current_table, counter, 6.009, 0, 2)
        load_data_tables17.AddVdOther(TABLES, TABLE_A, TABLE_B, current_table, counter, 3.976, 0, 2)
        load_data_tables17.AddVdOther(TABLES, TABLE_A, TABLE_B, current_table, counter, 2.353, 0, 2)
        load_data_tables17.AddVdOther(TABLES, TABLE_A, TABLE_B, current_table, counter, 1.483, 0, 2)
        load_data_tables17.AddVdOther(TABLES, TABLE_A, TABLE_B, current_table, counter, 0.938, 0, 2)
        load_data_tables17.AddVdOther(TABLES, TABLE_A, TABLE_B, current_table, counter, 0.676, 0, 2)
        ' VB's / yields a Double here, so 10 / 7 is about 1.428571. The integer operator \ would
        ' give 1.
        load_data_tables17.AddVdOther(TABLES, TABLE_A, TABLE_B, current_table, counter, 0.5, 0, 10 / 7)
        load_data_tables17.AddVdOther(TABLES, TABLE_A, TABLE_B, current_table, counter, 0.345, 0, 2)
        ' The eleventh call passes 1.9. The twelfth passes 12 / 7, about 1.714286.
        load_data_tables17.AddVdOther(TABLES, TABLE_A, TABLE_B, current_table, counter, 0.249, 0, 1.9)
        load_data_tables17.AddVdOther(TABLES, TABLE_A, TABLE_B, current_table, counter, 0.197, 0, 12 / 7)

        ' The second key reuses the same steps. Its size list matches the first up to 35, then
        ' continues 50, 70, 95, 120 with no near-duplicate entry.
        current_table = "1/2/3"


        TABLES.Item(TABLE_A).add(current_table, New ArrayList)


        TABLES.Item(TABLE_A).item(current_table).add(1.5)
        TABLES.Item(TABLE_A).item(current_table).add(2.5)
        TABLES.Item(TABLE_A).item(current_table).add(4.0)
        TABLES.Item(TABLE_A).item(current_table).add(6)
        TABLES.Item(TABLE_A).item(current_table).add(10)
        TABLES.Item(TABLE_A).item(current_table).add(16)
        TABLES.Item(TABLE_A).item(current_table).add(25)
        TABLES.Item(TABLE_A).item(current_table).add(35)
        TABLES.Item(TABLE_A).item(current_table).add(50)
        TABLES.Item(TABLE_A).item(current_table).add(70)
        TABLES.Item(TABLE_A).item(current_table).add(95)
        TABLES.Item(TABLE_A).item(current_table).add(120)

        '' section 1
        counter = 0
        ' Section 1 for "1/2/3" passes exactly the same twelve values as "1/1/1", 23 through 346.
        load_data_tables17.AddIt(TABLES, TABLE_A, TABLE_B, current_table, counter, 23)
        load_data_tables17.AddIt(TABLES, TABLE_A, TABLE_B, current_table, counter, 32)
        load_data_tables17.AddIt(TABLES, TABLE_A, TABLE_B, current_table, counter, 42)
        load_data_tables17.AddIt(TABLES, TABLE_A, TABLE_B, current_table, counter, 54)
        load_data_tables17.AddIt(TABLES, TABLE_A, TABLE_B, current_table, counter, 75)
        load_data_tables17.AddIt(TABLES, TABLE_A, TABLE_B, current_table, counter, 100)
        load_data_tables17.AddIt(TABLES, TABLE_A, TABLE_B, current_table, counter, 127)
        load_data_tables17.AddIt(TABLES, TABLE_A, TABLE_B, current_table, counter, 157)
        load_data_tables17.AddIt(TABLES, TABLE_A, TABLE_B, current_table, counter, 192)
        load_data_tables17.AddIt(TABLES, TABLE_A, TABLE_B, current_table, counter, 246)
        load_data_tables17.AddIt(TABLES, TABLE_A, TABLE_B, current_table, counter, 298)
        load_data_tables17.AddIt(TABLES, TABLE_A, TABLE_B, current_table, counter, 346)

        '' section 2
        counter = 0
        ' Every call for this key passes Math.Sqrt(3), about 1.7320508, as the last argument. The
        ' fifth arguments are identical to those of "1/1/1".
        load_data_tables17.AddVdOther(TABLES, TABLE_A, TABLE_B, current_table, counter, 17.517, 0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, TABLE_A, TABLE_B, current_table, counter, 9.666, 0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, TABLE_A, TABLE_B, current_table, counter, 6.009, 0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, TABLE_A, TABLE_B, current_table, counter, 3.976, 0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, TABLE_A, TABLE_B, current_table, counter, 2.353, 0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, TABLE_A, TABLE_B, current_table, counter, 1.483, 0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, TABLE_A, TABLE_B, current_table, counter, 0.938, 0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, TABLE_A, TABLE_B, current_table, counter, 0.676, 0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, TABLE_A, TABLE_B, current_table, counter, 0.5, 0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, TABLE_A, TABLE_B, current_table, counter, 0.345, 0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, TABLE_A, TABLE_B, current_table, counter, 0.249, 0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, TABLE_A, TABLE_B, current_table, counter, 0.197, 0, Math.Sqrt(3))

        ' "24/1/1" repeats the "1/1/1" size list and its section 2 arguments exactly. Only the
        ' section 1 values differ.
        current_table = "24/1/1"


        TABLES.Item(TABLE_A).add(current_table, New ArrayList)


        ' These twelve entries are identical to the "1/1/1" list, including the 70 and 70.000002
        ' pair.
        TABLES.Item(TABLE_A).item(current_table).add(1.5)
        TABLES.Item(TABLE_A).item(current_table).add(2.5)
        TABLES.Item(TABLE_A).item(current_table).add(4)
        TABLES.Item(TABLE_A).item(current_table).add(6)
        TABLES.Item(TABLE_A).item(current_table).add(10)
        TABLES.Item(TABLE_A).item(current_table).add(16)
        TABLES.Item(TABLE_A).item(current_table).add(25)
        TABLES.Item(TABLE_A).item(current_table).add(35)
        TABLES.Item(TABLE_A).item(current_table).add(70)
        TABLES.Item(TABLE_A).item(current_table).add(70.000002)
        TABLES.Item(TABLE_A).item(current_table).add(100)
        TABLES.Item(TABLE_A).item(current_table).add(140)

        '' section 1
        counter = 0
        ' Section 1 here runs from 25 to 271. The values start above those of "1/1/1" (25 vs 23)
        ' and fall below them from the fifth call on, for example 71 vs 75, ending at 271 vs 346.
        load_data_tables17.AddIt(TABLES, TABLE_A, TABLE_B, current_table, counter, 25)
        load_data_tables17.AddIt(TABLES, TABLE_A, TABLE_B, current_table, counter, 33)
        load_data_tables17.AddIt(TABLES, TABLE_A, TABLE_B, current_table, counter, 43)
        load_data_tables17.AddIt(TABLES, TABLE_A, TABLE_B, current_table, counter, 53)
        load_data_tables17.AddIt(TABLES, TABLE_A, TABLE_B, current_table, counter, 71)
        load_data_tables17.AddIt(TABLES, TABLE_A, TABLE_B, current_table, counter, 91)
        load_data_tables17.AddIt(TABLES, TABLE_A, TABLE_B, current_table, counter, 116)
        load_data_tables17.AddIt(TABLES, TABLE_A, TABLE_B, current_table, counter, 139)
        load_data_tables17.AddIt(TABLES, TABLE_A, TABLE_B, current_table, counter, 164)
        load_data_tables17.AddIt(TABLES, TABLE_A, TABLE_B, current_table, counter, 203)
        load_data_tables17.AddIt(TABLES, TABLE_A, TABLE_B, current_table, counter, 239)
        load_data_tables17.AddIt(TABLES, TABLE_A, TABLE_B, current_table, counter, 271)

        '' section 2
        counter = 0
        ' These are the same arguments as the "1/1/1" section 2 calls, including 10 / 7, 1.9 and
        ' 12 / 7 in the ninth, eleventh and twelfth positions.
        load_data_tables17.AddVdOther(TABLES, TABLE_A, TABLE_B, current_table, counter, 17.517, 0, 2)
        load_data_tables17.AddVdOther(TABLES, TABLE_A, TABLE_B, current_table, counter, 9.666, 0, 2)
        load_data_tables17.AddVdOther(TABLES, TABLE_A, TABLE_B, current_table, counter, 6.009, 0, 2)
        load_data_tables17.AddVdOther(TABLES, TABLE_A, TABLE_B, current_table, counter, 3.976, 0, 2)
        load_data_tables17.AddVdOther(TABLES, TABLE_A, TABLE_B, current_table, counter, 2.353, 0, 2)
        load_data_tables17.AddVdOther(TABLES, TABLE_A, TABLE_B, current_table, counter, 1.483, 0, 2)
        load_data_tables17.AddVdOther(TABLES, TABLE_A, TABLE_B, current_table, counter, 0.938, 0, 2)
        load_data_tables17.AddVdOther(TABLES, TABLE_A, TABLE_B, current_table, counter, 0.676, 0, 2)
        load_data_tables17.AddVdOther(TABLES, TABLE_A, TABLE_B, current_table, counter, 0.5, 0, 10 / 7)
        load_data_tables17.AddVdOther(TABLES, TABLE_A, TABLE_B, current_table, counter, 0.345, 0, 2)
        load_data_tables17.AddVdOther(TABLES, TABLE_A, TABLE_B, current_table, counter, 0.249, 0, 1.9)
        load_data_tables17.AddVdOther(TABLES, TABLE_A, TABLE_B, current_table, counter, 0.197, 0, 12 / 7)

        ' "24/2/3" mirrors "1/2/3": the same size list and Math.Sqrt(3) in section 2, with only
        ' the section 1 values changed.
        current_table = "24/2/3"


        TABLES.Item(TABLE_A).add(current_table, New ArrayList)


        TABLES.Item(TABLE_A).item(current_table).add(1.5)
        TABLES.Item(TABLE_A).item(current_table).add(2.5)
        TABLES.Item(TABLE_A).item(current_table).add(4.0)
        TABLES.Item(TABLE_A).item(current_table).add(6)
        TABLES.Item(TABLE_A).item(current_table).add(10)
        TABLES.Item(TABLE_A).item(current_table).add(16)
        TABLES.Item(TABLE_A).item(current_table).add(25)
        TABLES.Item(TABLE_A).item(current_table).add(35)
        TABLES.Item(TABLE_A).item(current_table).add(50)
        TABLES.Item(TABLE_A).item(current_table).add(70)
        TABLES.Item(TABLE_A).item(current_table).add(95)
        TABLES.Item(TABLE_A).item(current_table).add(120)

        '' section 1
        counter = 0
        ' Section 1 here runs from 21 to 223. Each value is below the matching "1/2/3" value, for
        ' example 58 vs 75 in the fifth call.
        load_data_tables17.AddIt(TABLES, TABLE_A, TABLE_B, current_table, counter, 21)
        load_data_tables17.AddIt(TABLES, TABLE_A, TABLE_B, current_table, counter, 28)
        load_data_tables17.AddIt(TABLES, TABLE_A, TABLE_B, current_table, counter, 36)
        load_data_tables17.AddIt(TABLES, TABLE_A, TABLE_B, current_table, counter, 44)
        load_data_tables17.AddIt(TABLES, TABLE_A, TABLE_B, current_table, counter, 58)
        load_data_tables17.AddIt(TABLES, TABLE_A, TABLE_B, current_table, counter, 75)
        load_data_tables17.AddIt(TABLES, TABLE_A, TABLE_B, current_table, counter, 96)
        load_data_tables17.AddIt(TABLES, TABLE_A, TABLE_B, current_table, counter, 115)
        load_data_tables17.AddIt(TABLES, TABLE_A, TABLE_B, current_table, counter, 135)
        load_data_tables17.AddIt(TABLES, TABLE_A, TABLE_B, current_table, counter, 167)
        load_data_tables17.AddIt(TABLES, TABLE_A, TABLE_B, current_table, counter, 197)
        load_data_tables17.AddIt(TABLES, TABLE_A, TABLE_B, current_table, counter, 223)

        '' section 2
        counter = 0
        ' Math.Sqrt(3) is passed in all twelve calls, as for "1/2/3". The fifth arguments again
        ' fall from 17.517 to 0.197.
        load_data_tables17.AddVdOther(TABLES, TABLE_A, TABLE_B, current_table, counter, 17.517, 0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, TABLE_A, TABLE_B, current_table, counter, 9.666, 0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, TABLE_A, TABLE_B, current_table, counter, 6.009, 0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, TABLE_A, TABLE_B, current_table, counter, 3.976, 0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, TABLE_A, TABLE_B, current_table, counter, 2.353, 0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, TABLE_A, TABLE_B, current_table, counter, 1.483, 0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, TABLE_A, TABLE_B, current_table, counter, 0.938, 0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, TABLE_A, TABLE_B, current_table, counter, 0.676, 0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, TABLE_A, TABLE_B, current_table, counter, 0.5, 0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, TABLE_A, TABLE_B, current_table, counter, 0.345, 0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, TABLE_A, TABLE_B, current_table, counter, 0.249, 0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, TABLE_A, TABLE_B, current_table, counter, 0.197, 0, Math.Sqrt(3))

        ' The return value is the constant 0 whenever no exception occurs. All results reach the
        ' caller only through the entries added to TABLES.
        Return 0
    End Function
End Module
