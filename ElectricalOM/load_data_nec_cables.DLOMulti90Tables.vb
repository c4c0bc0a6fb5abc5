' Fills a shared Hashtable of lookup tables with two named sub-tables, then loads cable data under
' two keys, "1/1/1" and "1/2/3". Each key goes through the same steps. First an ArrayList of 28
' conductor areas is stored under the key. Then three series of 28 calls to AddIt, AddIt_Terminal
' and AddVdOther pass further values, with the shared TableRow counter reset to zero before each
' series. Both keys receive identical numbers except the last argument of AddVdOther, which is 2
' for the first key and Math.Sqrt(3) for the second, and AddDCtoTables runs once when both keys
' are finished.
Imports ElectricalOM.load_data_tables17
Imports ElectricalOMCommon.USA_Functions

Partial Public Module load_data_nec_cables
    

    ''' <summary>
    ''' Changes the caller's Hashtable in place and returns nothing. Hashtable.Add throws
    ''' ArgumentException when the key already exists, so calling this routine twice on the same
    ''' Hashtable fails at the first Add, before any key or row is added.
    ''' </summary>
    Public Sub load_tablesNEC_DLO_90_MULTI_USA(ByVal TABLES As Hashtable)
        ' Only this "_A" table receives keys directly in this routine. The "_B" table is only
        ' created here and handed to the helper calls and, with a suffix, to AddDCtoTables.
        Dim TABLENAME_M As String = "NEC-USA-DLO-90-M_A"
        ' At the end, "_DC" is appended to this name, and the resulting "NEC-USA-DLO-90-M_B_DC" is
        ' passed to AddDCtoTables.
        Dim TABLENAME_S As String = "NEC-USA-DLO-90-M_B"
        ' Both sub-tables must exist before any key is added. A Hashtable returns Nothing for a
        ' missing key, so the .add on TABLES(TABLENAME_M) below would then throw
        ' NullReferenceException.
        TABLES.Add(TABLENAME_M, New Hashtable)
        TABLES.Add(TABLENAME_S, New Hashtable)

        ' Both initial values are overwritten before first use: TableKey is set just below, and
        ' TableRow is reset to 0 at the start of every series.
        Dim TableRow As Integer = 0
        Dim TableKey As String = ""

        ' The key strings are stored exactly as written, so callers must look rows up with these
        ' exact strings. The same 28 areas and the same AddIt and AddIt_Terminal values go under
        ' both keys.
        TableKey = "1/1/1"
        ' TABLES(...) returns Object, so this .add and every .item(...).add below are late-bound.
        ' They compile only with Option Strict Off, and a wrong member or a wrong entry type shows
        ' up as a run-time exception. The new ArrayList gets the next 28 areas appended in order,
        ' so index 0 holds the smallest and index 27 the largest.
        TABLES(TABLENAME_M).add(TableKey, New ArrayList)

        ' Sizes run from smallest to largest area. AWGtomm2 is called with plain whole numbers and
        ' with the "n/0" strings alike. Each of the three call series below also has exactly 28
        ' calls, so adding or removing a size here means changing every series to keep the counts
        ' equal.
        TABLES(TABLENAME_M).item(TableKey).add(AWGtomm2(14)) 'Add Cross Sectional area 2.082
        TABLES(TABLENAME_M).item(TableKey).add(AWGtomm2(12)) 'Add Cross Sectional area 3.308
        TABLES(TABLENAME_M).item(TableKey).add(AWGtomm2(10)) 'Add Cross Sectional area 5.261
        TABLES(TABLENAME_M).item(TableKey).add(AWGtomm2(8)) 'Add Cross Sectional area 8.367
        TABLES(TABLENAME_M).item(TableKey).add(AWGtomm2(6)) 'Add Cross Sectional area 13.3
        TABLES(TABLENAME_M).item(TableKey).add(AWGtomm2(4)) 'Add Cross Sectional area 21.15
        TABLES(TABLENAME_M).item(TableKey).add(AWGtomm2(3)) 'Add Cross Sectional area 26.67
        TABLES(TABLENAME_M).item(TableKey).add(AWGtomm2(2)) 'Add Cross Sectional area 33.62
        TABLES(TABLENAME_M).item(TableKey).add(AWGtomm2(1)) 'Add Cross Sectional area 42.41
        TABLES(TABLENAME_M).item(TableKey).add(AWGtomm2("1/0")) 'Add Cross Sectional area 53.49 
        TABLES(TABLENAME_M).item(TableKey).add(AWGtomm2("2/0")) 'Add Cross Sectional area 67.43 
        TABLES(TABLENAME_M).item(TableKey).add(AWGtomm2("3/0")) 'Add Cross Sectional area 85.01 
        TABLES(TABLENAME_M).item(TableKey).add(AWGtomm2("4/0")) 'Add Cross Sectional area 107.2 
        TABLES(TABLENAME_M).item(TableKey).add(AWGtomm2(250)) 'Add Cross Sectional area 126.7  
        TABLES(TABLENAME_M).item(TableKey).add(AWGtomm2(262)) 'Add Cross Sectional area 132.9  
        TABLES(TABLENAME_M).item(TableKey).add(AWGtomm2(313)) 'Add Cross Sectional area 158.9 
        TABLES(TABLENAME_M).item(TableKey).add(AWGtomm2(350)) 'Add Cross Sectional area 177.6 
        TABLES(TABLENAME_M).item(TableKey).add(AWGtomm2(444)) 'Add Cross Sectional area 225.4 
        TABLES(TABLENAME_M).item(TableKey).add(AWGtomm2(500)) 'Add Cross Sectional area 253.3  
        TABLES(TABLENAME_M).item(TableKey).add(AWGtomm2(535)) 'Add Cross Sectional area 271.4  
        TABLES(TABLENAME_M).item(TableKey).add(AWGtomm2(646)) 'Add Cross Sectional area 327.5  
        TABLES(TABLENAME_M).item(TableKey).add(AWGtomm2(750)) 'Add Cross Sectional area 380.3 
        TABLES(TABLENAME_M).item(TableKey).add(AWGtomm2(777)) 'Add Cross Sectional area 393.7 
        TABLES(TABLENAME_M).item(TableKey).add(AWGtomm2(800)) 'Add Cross Sectional area 405.4 
        TABLES(TABLENAME_M).item(TableKey).add(AWGtomm2(900)) 'Add Cross Sectional area 456.1 
        TABLES(TABLENAME_M).item(TableKey).add(AWGtomm2(929)) 'Add Cross Sectional area 471.1 
        TABLES(TABLENAME_M).item(TableKey).add(AWGtomm2(1000)) 'Add Cross Sectional area 506.7 
        ' Last of the 28 areas. Its list position, index 27, matches the 28th call in each series
        ' below.
        TABLES(TABLENAME_M).item(TableKey).add(AWGtomm2(1111)) 'Add Cross Sectional area 564.8 

        ' TableRow is passed into every helper call. This routine itself changes it only through
        ' these resets to 0, so any step from one row to the next happens inside the helpers.
        TableRow = 0
        ' The 28 values rise steadily from 21 to 728. Positions line up with the area list: the
        ' fourth call here, 57, is fourth in its series, just as AWGtomm2(8), listed at 8.367, is
        ' fourth among the areas.
        AddIt(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 21)
        AddIt(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 32)
        AddIt(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 42)
        AddIt(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 57)
        AddIt(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 76)
        AddIt(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 99)
        AddIt(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 115)
        AddIt(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 131)
        AddIt(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 151)
        AddIt(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 173)
        AddIt(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 198)
        AddIt(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 227)
        AddIt(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 261)
        AddIt(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 301)
        AddIt(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 309)
        AddIt(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 342)
        AddIt(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 366)
        AddIt(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 419)
        AddIt(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 448)
        AddIt(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 463)
        AddIt(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 530)
        AddIt(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 581)
        AddIt(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 585)
        AddIt(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 606)
        AddIt(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 637)
        AddIt(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 641)
        AddIt(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 686)
        ' Largest value, 728, in 28th place, the same position as AWGtomm2(1111) in the area list.
        AddIt(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 728)

        ' Reset again so this series starts from the same row as the previous one.
        TableRow = 0
        ' Every value in this series is below the AddIt value in the same position, for example 18
        ' against 21 in first place and 641 against 728 in last place. The string "75" is
        ' identical in all 28 calls.
        AddIt_Terminal(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 18, "75")
        AddIt_Terminal(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 28, "75")
        AddIt_Terminal(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 37, "75")
        AddIt_Terminal(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 51, "75")
        AddIt_Terminal(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 67, "75")
        AddIt_Terminal(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 87, "75")
        AddIt_Terminal(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 101, "75")
        AddIt_Terminal(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 116, "75")
        AddIt_Terminal(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 134, "75")
        AddIt_Terminal(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 153, "75")
        AddIt_Terminal(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 176, "75")
        AddIt_Terminal(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 201, "75")
        AddIt_Terminal(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 232, "75")
        AddIt_Terminal(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 267, "75")
        AddIt_Terminal(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 274, "75")
        AddIt_Terminal(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 303, "75")
        AddIt_Terminal(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 325, "75")
        AddIt_Terminal(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 371, "75")
        AddIt_Terminal(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 396, "75")
        AddIt_Terminal(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 409, "75")
        AddIt_Terminal(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 469, "75")
        AddIt_Terminal(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 513, "75")
        AddIt_Terminal(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 517, "75")
        AddIt_Terminal(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 530, "75")
        AddIt_Terminal(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 562, "75")
        AddIt_Terminal(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 565, "75")
        AddIt_Terminal(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 605, "75")
        ' 28th and last call of this series, matching the count of areas and AddIt calls.
        AddIt_Terminal(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 641, "75")

        ' Reset for the third series of this key.
        TableRow = 0
        ' Each call passes two numbers and a multiplier. The first number falls from row to row,
        ' from 10.69419 here to 0.04718025 in the last call. The second stays between about 0.10
        ' and 0.16 but does not fall steadily: 0.1366... in third place is followed by 0.1425 in
        ' fourth. The multiplier is 2 in all 28 calls for "1/1/1".
        AddVdOther(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 10.69419, 0.15833333333333333, 2)
        AddVdOther(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 6.919770000000001, 0.1475, 2)
        AddVdOther(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 4.088955, 0.1366666666666667, 2)
        AddVdOther(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 2.684032, 0.14250000000000002, 2)
        AddVdOther(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 1.6880045000000004, 0.13916666666666666, 2)
        AddVdOther(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 1.0694190000000001, 0.13083333333333333, 2)
        AddVdOther(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 0.8597290000000001, 0.12833333333333333, 2)
        AddVdOther(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 0.650039, 0.12333333333333332, 2)
        AddVdOther(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 0.5137405, 0.12583333333333332, 2)
        AddVdOther(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 0.4088955000000001, 0.11999999999999998, 2)
        AddVdOther(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 0.34598850000000003, 0.11749999999999998, 2)
        AddVdOther(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 0.26525785, 0.115, 2)
        AddVdOther(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 0.21283535000000003, 0.1125, 2)
        AddVdOther(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 0.17928495000000003, 0.1125, 2)
        AddVdOther(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 0.17299425000000002, 0.1125, 2)
        AddVdOther(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 0.14573455000000002, 0.1125, 2)
        AddVdOther(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 0.13105625, 0.10916666666666668, 2)
        AddVdOther(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 0.10484500000000002, 0.10916666666666668, 2)
        AddVdOther(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 0.09331205000000001, 0.10666666666666667, 2)
        AddVdOther(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 0.08806980000000002, 0.10666666666666667, 2)
        AddVdOther(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 0.07443995, 0.10666666666666667, 2)
        AddVdOther(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 0.0650039, 0.10416666666666667, 2)
        AddVdOther(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 0.06395545000000001, 0.10416666666666667, 2)
        AddVdOther(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 0.061858550000000005, 0.10416666666666667, 2)
        AddVdOther(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 0.05661630000000001, 0.10416666666666667, 2)
        AddVdOther(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 0.05556785, 0.10416666666666667, 2)
        AddVdOther(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 0.051374050000000004, 0.10083333333333333, 2)
        ' Last call for "1/1/1"; the smallest first number, 0.04718025, sits at the same position
        ' as the largest area.
        AddVdOther(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 0.04718025, 0.10083333333333333, 2)

        ' Second key, built by exactly the same steps as "1/1/1". It must differ from the first
        ' key, because the late-bound Hashtable.Add throws on a duplicate.
        TableKey = "1/2/3"
        ' A new ArrayList, separate from the one stored under "1/1/1", so changing either list
        ' later leaves the other as it is.
        TABLES(TABLENAME_M).add(TableKey, New ArrayList)

        ' Same 28 sizes in the same order as under "1/1/1", so index positions mean the same thing
        ' under both keys.
        TABLES(TABLENAME_M).item(TableKey).add(AWGtomm2(14)) 'Add Cross Sectional area 2.082
        TABLES(TABLENAME_M).item(TableKey).add(AWGtomm2(12)) 'Add Cross Sectional area 3.308
        TABLES(TABLENAME_M).item(TableKey).add(AWGtomm2(10)) 'Add Cross Sectional area 5.261
        TABLES(TABLENAME_M).item(TableKey).add(AWGtomm2(8)) 'Add Cross Sectional area 8.367
        TABLES(TABLENAME_M).item(TableKey).add(AWGtomm2(6)) 'Add Cross Sectional area 13.3
        TABLES(TABLENAME_M).item(TableKey).add(AWGtomm2(4)) 'Add Cross Sectional area 21.15
        TABLES(TABLENAME_M).item(TableKey).add(AWGtomm2(3)) 'Add Cross Sectional area 26.67
        TABLES(TABLENAME_M).item(TableKey).add(AWGtomm2(2)) 'Add Cross Sectional area 33.62
        TABLES(TABLENAME_M).item(TableKey).add(AWGtomm2(1)) 'Add Cross Sectional area 42.41
        TABLES(TABLENAME_M).item(TableKey).add(AWGtomm2("1/0")) 'Add Cross Sectional area 53.49 
        TABLES(TABLENAME_M).item(TableKey).add(AWGtomm2("2/0")) 'Add Cross Sectional area 67.43 
        TABLES(TABLENAME_M).item(TableKey).add(AWGtomm2("3/0")) 'Add Cross Sectional area 85.01 
        TABLES(TABLENAME_M).item(TableKey).add(AWGtomm2("4/0")) 'Add Cross Sectional area 107.2 
        TABLES(TABLENAME_M).item(TableKey).add(AWGtomm2(250)) 'Add Cross Sectional area 126.7  
        TABLES(TABLENAME_M).item(TableKey).add(AWGtomm2(262)) 'Add Cross Sectional area 132.9  
        TABLES(TABLENAME_M).item(TableKey).add(AWGtomm2(313)) 'Add Cross Sectional area 158.9 
        TABLES(TABLENAME_M).item(TableKey).add(AWGtomm2(350)) 'Add Cross Sectional area 177.6 
        TABLES(TABLENAME_M).item(TableKey).add(AWGtomm2(444)) 'Add Cross Sectional area 225.4 
        TABLES(TABLENAME_M).item(TableKey).add(AWGtomm2(500)) 'Add Cross Sectional area 253.3  
        TABLES(TABLENAME_M).item(TableKey).add(AWGtomm2(535)) 'Add Cross Sectional area 271.4  
        TABLES(TABLENAME_M).item(TableKey).add(AWGtomm2(646)) 'Add Cross Sectional area 327.5  
        TABLES(TABLENAME_M).item(TableKey).add(AWGtomm2(750)) 'Add Cross Sectional area 380.3 
        TABLES(TABLENAME_M).item(TableKey).add(AWGtomm2(777)) 'Add Cross Sectional area 393.7 
        TABLES(TABLENAME_M).item(TableKey).add(AWGtomm2(800)) 'Add Cross Sectional area 405.4 
        TABLES(TABLENAME_M).item(TableKey).add(AWGtomm2(900)) 'Add Cross Sectional area 456.1 
        TABLES(TABLENAME_M).item(TableKey).add(AWGtomm2(929)) 'Add Cross Sectional area 471.1 
        TABLES(TABLENAME_M).item(TableKey).add(AWGtomm2(1000)) 'Add Cross Sectional area 506.7 
        TABLES(TABLENAME_M).item(TableKey).add(AWGtomm2(1111)) 'Add Cross Sectional area 564.8 

        ' Same reset and the same 28 AddIt values as for "1/1/1".
        TableRow = 0
        AddIt(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 21)
        AddIt(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 32)
        AddIt(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 42)
        AddIt(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 57)
        AddIt(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 76)
        AddIt(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 99)
        AddIt(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 115)
        AddIt(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 131)
        AddIt(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 151)
        AddIt(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 173)
        AddIt(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 198)
        AddIt(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 227)
        AddIt(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 261)
        AddIt(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 301)
        AddIt(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 309)
        AddIt(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 342)
        AddIt(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 366)
        AddIt(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 419)
        AddIt(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 448)
        AddIt(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 463)
        AddIt(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 530)
        AddIt(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 581)
        AddIt(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 585)
        AddIt(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 606)
        AddIt(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 637)
        AddIt(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 641)
        AddIt(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 686)
        AddIt(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 728)

        ' Same reset, the same 28 values and the same "75" as the first key's AddIt_Terminal
        ' series.
        TableRow = 0
        AddIt_Terminal(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 18, "75")
        AddIt_Terminal(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 28, "75")
        AddIt_Terminal(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 37, "75")
        AddIt_Terminal(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 51, "75")
        AddIt_Terminal(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 67, "75")
        AddIt_Terminal(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 87, "75")
        AddIt_Terminal(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 101, "75")
        AddIt_Terminal(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 116, "75")
        AddIt_Terminal(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 134, "75")
        AddIt_Terminal(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 153, "75")
        AddIt_Terminal(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 176, "75")
        AddIt_Terminal(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 201, "75")
        AddIt_Terminal(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 232, "75")
        AddIt_Terminal(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 267, "75")
        AddIt_Terminal(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 274, "75")
        AddIt_Terminal(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 303, "75")
        AddIt_Terminal(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 325, "75")
        AddIt_Terminal(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 371, "75")
        AddIt_Terminal(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 396, "75")
        AddIt_Terminal(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 409, "75")
        AddIt_Terminal(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 469, "75")
        AddIt_Terminal(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 513, "75")
        AddIt_Terminal(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 517, "75")
        AddIt_Terminal(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 530, "75")
        AddIt_Terminal(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 562, "75")
        AddIt_Terminal(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 565, "75")
        AddIt_Terminal(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 605, "75")
        AddIt_Terminal(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 641, "75")

        ' In every call of this series, the first two numbers match the "1/1/1" series entry for
        ' entry. Only the last argument changes, from 2 to Math.Sqrt(3).
        TableRow = 0
        ' Math.Sqrt(3) is recomputed in each of the 28 calls and gives the same Double every time,
        ' about 1.7320508. Against the multiplier of 2 under the first key, the ratio is about
        ' 0.866.
        AddVdOther(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 10.69419, 0.15833333333333333, Math.Sqrt(3))
        AddVdOther(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 6.919770000000001, 0.1475, Math.Sqrt(3))
        AddVdOther(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 4.088955, 0.1366666666666667, Math.Sqrt(3))
        AddVdOther(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 2.684032, 0.14250000000000002, Math.Sqrt(3))
        AddVdOther(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 1.6880045000000004, 0.13916666666666666, Math.Sqrt(3))
        AddVdOther(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 1.0694190000000001, 0.13083333333333333, Math.Sqrt(3))
        AddVdOther(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 0.8597290000000001, 0.12833333333333333, Math.Sqrt(3))
        AddVdOther(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 0.650039, 0.12333333333333332, Math.Sqrt(3))
        AddVdOther(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 0.5137405, 0.12583333333333332, Math.Sqrt(3))
        AddVdOther(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 0.4088955000000001, 0.11999999999999998, Math.Sqrt(3))
        AddVdOther(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 0.34598850000000003, 0.11749999999999998, Math.Sqrt(3))
        AddVdOther(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 0.26525785, 0.115, Math.Sqrt(3))
        AddVdOther(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 0.21283535000000003, 0.1125, Math.Sqrt(3))
        AddVdOther(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 0.17928495000000003, 0.1125, Math.Sqrt(3))
        AddVdOther(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 0.17299425000000002, 0.1125, Math.Sqrt(3))
        AddVdOther(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 0.14573455000000002, 0.1125, Math.Sqrt(3))
        AddVdOther(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 0.13105625, 0.10916666666666668, Math.Sqrt(3))
        AddVdOther(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 0.10484500000000002, 0.10916666666666668, Math.Sqrt(3))
        AddVdOther(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 0.09331205000000001, 0.10666666666666667, Math.Sqrt(3))
        AddVdOther(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 0.08806980000000002, 0.10666666666666667, Math.Sqrt(3))
        AddVdOther(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 0.07443995, 0.10666666666666667, Math.Sqrt(3))
        AddVdOther(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 0.0650039, 0.10416666666666667, Math.Sqrt(3))
        AddVdOther(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 0.06395545000000001, 0.10416666666666667, Math.Sqrt(3))
        AddVdOther(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 0.061858550000000005, 0.10416666666666667, Math.Sqrt(3))
        AddVdOther(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 0.05661630000000001, 0.10416666666666667, Math.Sqrt(3))
        AddVdOther(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 0.05556785, 0.10416666666666667, Math.Sqrt(3))
        AddVdOther(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 0.051374050000000004, 0.10083333333333333, Math.Sqrt(3))
        ' 28th and last call, closing the third series for "1/2/3" with the same two numbers as
        ' the last "1/1/1" call.
        AddVdOther(TABLES, TABLENAME_M, TABLENAME_S, TableKey, TableRow, 0.04718025, 0.10083333333333333, Math.Sqrt(3))
        ' Runs once, after both keys have all three series, so anything it reads from TABLES sees
        ' both keys complete. The name it receives is TABLENAME_S plus "_DC", and both flags are
        ' passed as the literal True.
        AddDCtoTables(TABLES, TABLENAME_S & "_DC", True, True)
    End Sub

End Module
