' Fills the shared TABLES hashtable with two named sub-tables, "NEC-USA-DLO-75-S_A" and
' "NEC-USA-DLO-75-S_B". For each of four slash-separated keys, it stores a list of 28 conductor
' sizes in the A table, converted through USA_Functions.AWGtomm2. It then makes one AddIt call and
' one AddVdOther call per size, passing both table names, the key and the shared position counter
' i. The two "1/..." keys share one set of AddIt values and the two "3/..." keys share a lower
' set; keys ending in 1 pass 2 to AddVdOther and keys ending in 3 pass Math.Sqrt(3). A single
' AddDCtoTables call on the B name plus "_DC" ends the routine.
Imports ElectricalOMCommon

Partial Public Module load_data_nec_cables
    ''' <summary>
    ''' Expects TABLES to hold neither of the two sub-table names yet. The body repeats the same
    ''' pattern four times: create the key's size list in the A table, reset i, run 28 AddIt calls,
    ''' reset i, then run 28 AddVdOther calls. Every run walks the same 28 positions, numbered '0 to
    ''' '27 in the trailing comments, so the lists stay aligned only if all runs keep the same
    ''' length and order. Adding or removing a size means changing all three runs of every key
    ''' together.
    ''' </summary>
    Public Sub load_tablesNEC_DLO_75_SINGLE_USA(TABLES As Hashtable)
        ' Name of the sub-table that receives the per-key size lists directly in this routine.
        Dim T_A As String = "NEC-USA-DLO-75-S_A"
        ' Name of the second sub-table. This routine never writes to it directly; it only passes
        ' the name to AddIt, AddVdOther and, with "_DC" appended, to AddDCtoTables.
        Dim T_B As String = "NEC-USA-DLO-75-S_B"
        ' Hashtable.Add throws ArgumentException when the key already exists. Running this routine
        ' twice on the same TABLES therefore fails here, or on the next line if only the B name
        ' was already present.
        TABLES.Add(T_A, New Hashtable)
        TABLES.Add(T_B, New Hashtable)

        ' Position counter handed to every AddIt and AddVdOther call. It is set back to 0 before
        ' each run of 28 calls so that each run starts again at position 0 of the size list.
        Dim i As Integer = 0
        ' Keys are three numbers joined by slashes. This routine uses "1/1/1", "1/2/3", "3/1/1"
        ' and "3/2/3". The first part selects which AddIt values are used (1 or 3), and the last
        ' part selects the final AddVdOther argument (2 for 1, Math.Sqrt(3) for 3).
        Dim key As String = "1/1/1"
        ' TABLES.Item returns Object, so the .add and .item calls on it are resolved at run time
        ' through late binding. A misspelled member or a wrong stored type would only fail when
        ' this line runs. Adding the same key twice to the A table throws, as with the outer Add.
        TABLES.Item(T_A).add(key, New ArrayList)
        ' Sizes are added smallest to largest. Each trailing number is the list position that the
        ' matching AddIt and AddVdOther calls below use.
        TABLES.Item(T_A).item(key).add(USA_Functions.AWGtomm2(14)) '0
        TABLES.Item(T_A).item(key).add(USA_Functions.AWGtomm2(12)) '1
        TABLES.Item(T_A).item(key).add(USA_Functions.AWGtomm2(10)) '2
        TABLES.Item(T_A).item(key).add(USA_Functions.AWGtomm2(8)) '3
        TABLES.Item(T_A).item(key).add(USA_Functions.AWGtomm2(6)) '4
        TABLES.Item(T_A).item(key).add(USA_Functions.AWGtomm2(4)) '5
        TABLES.Item(T_A).item(key).add(USA_Functions.AWGtomm2(3)) '6
        TABLES.Item(T_A).item(key).add(USA_Functions.AWGtomm2(2)) '7
        TABLES.Item(T_A).item(key).add(USA_Functions.AWGtomm2(1)) '8
        ' The four sizes "1/0" through "4/0" are passed as strings because they are not plain
        ' integers. AWGtomm2 therefore receives both Integer and String arguments in this list.
        TABLES.Item(T_A).item(key).add(USA_Functions.AWGtomm2("1/0")) '9
        TABLES.Item(T_A).item(key).add(USA_Functions.AWGtomm2("2/0")) '10
        TABLES.Item(T_A).item(key).add(USA_Functions.AWGtomm2("3/0")) '11
        TABLES.Item(T_A).item(key).add(USA_Functions.AWGtomm2("4/0")) '12
        ' From this position on, sizes are plain numbers from 250 up to 1111. These include
        ' irregular steps such as 262, 313, 444, 535 and 929, so the list is not a uniform series
        ' and must be copied exactly.
        TABLES.Item(T_A).item(key).add(USA_Functions.AWGtomm2(250)) '13
        TABLES.Item(T_A).item(key).add(USA_Functions.AWGtomm2(262)) '14
        TABLES.Item(T_A).item(key).add(USA_Functions.AWGtomm2(313)) '15
        TABLES.Item(T_A).item(key).add(USA_Functions.AWGtomm2(350)) '16
        TABLES.Item(T_A).item(key).add(USA_Functions.AWGtomm2(444)) '17
        TABLES.Item(T_A).item(key).add(USA_Functions.AWGtomm2(500)) '18
        TABLES.Item(T_A).item(key).add(USA_Functions.AWGtomm2(535)) '19
        TABLES.Item(T_A).item(key).add(USA_Functions.AWGtomm2(646)) '20
        TABLES.Item(T_A).item(key).add(USA_Functions.AWGtomm2(750)) '21
        TABLES.Item(T_A).item(key).add(USA_Functions.AWGtomm2(777)) '22
        TABLES.Item(T_A).item(key).add(USA_Functions.AWGtomm2(800)) '23
        TABLES.Item(T_A).item(key).add(USA_Functions.AWGtomm2(900)) '24
        TABLES.Item(T_A).item(key).add(USA_Functions.AWGtomm2(929)) '25
        TABLES.Item(T_A).item(key).add(USA_Functions.AWGtomm2(1000)) '26
        ' Position 27 is the last of 28 entries. Each AddIt and AddVdOther run below also has
        ' exactly 28 calls, one per entry.
        TABLES.Item(T_A).item(key).add(USA_Functions.AWGtomm2(1111)) '27

        ' Restarts the counter so the first AddIt call pairs with position 0, the AWG 14 entry.
        i = 0
        ' The AddIt values rise from 30 at position 0 to 1028 at position 27 and increase at every
        ' step. The "1/2/3" key uses this identical sequence.
        AddIt(TABLES, T_A, T_B, key, i, 30) '0
        AddIt(TABLES, T_A, T_B, key, i, 46) '1
        AddIt(TABLES, T_A, T_B, key, i, 60) '2
        AddIt(TABLES, T_A, T_B, key, i, 80) '3
        AddIt(TABLES, T_A, T_B, key, i, 106) '4
        AddIt(TABLES, T_A, T_B, key, i, 140) '5
        AddIt(TABLES, T_A, T_B, key, i, 161) '6
        AddIt(TABLES, T_A, T_B, key, i, 186) '7
        AddIt(TABLES, T_A, T_B, key, i, 216) '8
        AddIt(TABLES, T_A, T_B, key, i, 250) '9
        AddIt(TABLES, T_A, T_B, key, i, 288) '10
        AddIt(TABLES, T_A, T_B, key, i, 334) '11
        AddIt(TABLES, T_A, T_B, key, i, 387) '12
        AddIt(TABLES, T_A, T_B, key, i, 430) '13
        AddIt(TABLES, T_A, T_B, key, i, 439) '14
        AddIt(TABLES, T_A, T_B, key, i, 498) '15
        AddIt(TABLES, T_A, T_B, key, i, 532) '16
        AddIt(TABLES, T_A, T_B, key, i, 621) '17
        AddIt(TABLES, T_A, T_B, key, i, 663) '18
        AddIt(TABLES, T_A, T_B, key, i, 681) '19
        AddIt(TABLES, T_A, T_B, key, i, 766) '20
        AddIt(TABLES, T_A, T_B, key, i, 843) '21
        AddIt(TABLES, T_A, T_B, key, i, 853) '22
        AddIt(TABLES, T_A, T_B, key, i, 874) '23
        AddIt(TABLES, T_A, T_B, key, i, 933) '24
        AddIt(TABLES, T_A, T_B, key, i, 950) '25
        AddIt(TABLES, T_A, T_B, key, i, 986) '26
        AddIt(TABLES, T_A, T_B, key, i, 1028) '27

        ' Restarts the counter for the AddVdOther run. Each call passes a first number that falls
        ' from 10.2 to 0.045 as the size grows, a second number that falls from 0.158… to 0.1008…,
        ' and 2 as the last argument.
        i = 0
        AddVdOther(TABLES, T_A, T_B, key, i, 10.2, 0.15833333333333333, 2)
        AddVdOther(TABLES, T_A, T_B, key, i, 6.6, 0.1475, 2)
        AddVdOther(TABLES, T_A, T_B, key, i, 3.9, 0.1366666666666667, 2)
        AddVdOther(TABLES, T_A, T_B, key, i, 2.56, 0.14250000000000002, 2)
        AddVdOther(TABLES, T_A, T_B, key, i, 1.61, 0.13916666666666666, 2)
        AddVdOther(TABLES, T_A, T_B, key, i, 1.02, 0.13083333333333333, 2)
        AddVdOther(TABLES, T_A, T_B, key, i, 0.82, 0.12833333333333333, 2)
        AddVdOther(TABLES, T_A, T_B, key, i, 0.62, 0.12333333333333332, 2)
        AddVdOther(TABLES, T_A, T_B, key, i, 0.49, 0.12583333333333332, 2)
        AddVdOther(TABLES, T_A, T_B, key, i, 0.39, 0.11999999999999998, 2)
        AddVdOther(TABLES, T_A, T_B, key, i, 0.33, 0.11749999999999998, 2)
        AddVdOther(TABLES, T_A, T_B, key, i, 0.253, 0.115, 2)
        ' Positions 12 through 15 all pass the same second value, 0.1125, while the first value
        ' keeps falling. Several later groups also repeat a second value, so rows cannot be told
        ' apart by that argument.
        AddVdOther(TABLES, T_A, T_B, key, i, 0.203, 0.1125, 2)
        AddVdOther(TABLES, T_A, T_B, key, i, 0.171, 0.1125, 2)
        AddVdOther(TABLES, T_A, T_B, key, i, 0.165, 0.1125, 2)
        AddVdOther(TABLES, T_A, T_B, key, i, 0.139, 0.1125, 2)
        AddVdOther(TABLES, T_A, T_B, key, i, 0.125, 0.10916666666666668, 2)
        AddVdOther(TABLES, T_A, T_B, key, i, 0.1, 0.10916666666666668, 2)
        AddVdOther(TABLES, T_A, T_B, key, i, 0.089, 0.10666666666666667, 2)
        AddVdOther(TABLES, T_A, T_B, key, i, 0.084, 0.10666666666666667, 2)
        AddVdOther(TABLES, T_A, T_B, key, i, 0.071, 0.10666666666666667, 2)
        AddVdOther(TABLES, T_A, T_B, key, i, 0.062, 0.10416666666666667, 2)
        AddVdOther(TABLES, T_A, T_B, key, i, 0.061, 0.10416666666666667, 2)
        AddVdOther(TABLES, T_A, T_B, key, i, 0.059, 0.10416666666666667, 2)
        AddVdOther(TABLES, T_A, T_B, key, i, 0.054, 0.10416666666666667, 2)
        AddVdOther(TABLES, T_A, T_B, key, i, 0.053, 0.10416666666666667, 2)
        AddVdOther(TABLES, T_A, T_B, key, i, 0.049, 0.10083333333333333, 2)
        AddVdOther(TABLES, T_A, T_B, key, i, 0.045, 0.10083333333333333, 2)

        ' The second key gets the same 28 sizes and the same AddIt values as "1/1/1". Its rows
        ' differ only in the last AddVdOther argument.
        key = "1/2/3"
        TABLES.Item(T_A).add(key, New ArrayList)
        TABLES.Item(T_A).item(key).add(USA_Functions.AWGtomm2(14)) '0
        TABLES.Item(T_A).item(key).add(USA_Functions.AWGtomm2(12)) '1
        TABLES.Item(T_A).item(key).add(USA_Functions.AWGtomm2(10)) '2
        TABLES.Item(T_A).item(key).add(USA_Functions.AWGtomm2(8)) '3
        TABLES.Item(T_A).item(key).add(USA_Functions.AWGtomm2(6)) '4
        TABLES.Item(T_A).item(key).add(USA_Functions.AWGtomm2(4)) '5
        TABLES.Item(T_A).item(key).add(USA_Functions.AWGtomm2(3)) '6
        TABLES.Item(T_A).item(key).add(USA_Functions.AWGtomm2(2)) '7
        TABLES.Item(T_A).item(key).add(USA_Functions.AWGtomm2(1)) '8
        TABLES.Item(T_A).item(key).add(USA_Functions.AWGtomm2("1/0")) '9
        TABLES.Item(T_A).item(key).add(USA_Functions.AWGtomm2("2/0")) '10
        TABLES.Item(T_A).item(key).add(USA_Functions.AWGtomm2("3/0")) '11
        TABLES.Item(T_A).item(key).add(USA_Functions.AWGtomm2("4/0")) '12
        TABLES.Item(T_A).item(key).add(USA_Functions.AWGtomm2(250)) '13
        TABLES.Item(T_A).item(key).add(USA_Functions.AWGtomm2(262)) '14
        TABLES.Item(T_A).item(key).add(USA_Functions.AWGtomm2(313)) '15
        TABLES.Item(T_A).item(key).add(USA_Functions.AWGtomm2(350)) '16
        TABLES.Item(T_A).item(key).add(USA_Functions.AWGtomm2(444)) '17
        TABLES.Item(T_A).item(key).add(USA_Functions.AWGtomm2(500)) '18
        TABLES.Item(T_A).item(key).add(USA_Functions.AWGtomm2(535)) '19
        TABLES.Item(T_A).item(key).add(USA_Functions.AWGtomm2(646)) '20
        TABLES.Item(T_A).item(key).add(USA_Functions.AWGtomm2(750)) '21
        TABLES.Item(T_A).item(key).add(USA_Functions.AWGtomm2(777)) '22
        TABLES.Item(T_A).item(key).add(USA_Functions.AWGtomm2(800)) '23
        TABLES.Item(T_A).item(key).add(USA_Functions.AWGtomm2(900)) '24
        TABLES.Item(T_A).item(key).add(USA_Functions.AWGtomm2(929)) '25
        TABLES.Item(T_A).item(key).add(USA_Functions.AWGtomm2(1000)) '26
        TABLES.Item(T_A).item(key).add(USA_Functions.AWGtomm2(1111)) '27

        ' Same AddIt sequence as "1/1/1", from 30 to 1028.
        i = 0
        AddIt(TABLES, T_A, T_B, key, i, 30) '0
        AddIt(TABLES, T_A, T_B, key, i, 46) '1
        AddIt(TABLES, T_A, T_B, key, i, 60) '2
        AddIt(TABLES, T_A, T_B, key, i, 80) '3
        AddIt(TABLES, T_A, T_B, key, i, 106) '4
        AddIt(TABLES, T_A, T_B, key, i, 140) '5
        AddIt(TABLES, T_A, T_B, key, i, 161) '6
        AddIt(TABLES, T_A, T_B, key, i, 186) '7
        AddIt(TABLES, T_A, T_B, key, i, 216) '8
        AddIt(TABLES, T_A, T_B, key, i, 250) '9
        AddIt(TABLES, T_A, T_B, key, i, 288) '10
        AddIt(TABLES, T_A, T_B, key, i, 334) '11
        AddIt(TABLES, T_A, T_B, key, i, 387) '12
        AddIt(TABLES, T_A, T_B, key, i, 430) '13
        AddIt(TABLES, T_A, T_B, key, i, 439) '14
        AddIt(TABLES, T_A, T_B, key, i, 498) '15
        AddIt(TABLES, T_A, T_B, key, i, 532) '16
        AddIt(TABLES, T_A, T_B, key, i, 621) '17
        AddIt(TABLES, T_A, T_B, key, i, 663) '18
        AddIt(TABLES, T_A, T_B, key, i, 681) '19
        AddIt(TABLES, T_A, T_B, key, i, 766) '20
        AddIt(TABLES, T_A, T_B, key, i, 843) '21
        AddIt(TABLES, T_A, T_B, key, i, 853) '22
        AddIt(TABLES, T_A, T_B, key, i, 874) '23
        AddIt(TABLES, T_A, T_B, key, i, 933) '24
        AddIt(TABLES, T_A, T_B, key, i, 950) '25
        AddIt(TABLES, T_A, T_B, key, i, 986) '26
        AddIt(TABLES, T_A, T_B, key, i, 1028) '27

        ' Row for row, the first two numbers match the "1/1/1" run. Only the last argument
        ' changes: Math.Sqrt(3), about 1.732, replaces 2.
        i = 0
        AddVdOther(TABLES, T_A, T_B, key, i, 10.2, 0.15833333333333333, Math.Sqrt(3))
        AddVdOther(TABLES, T_A, T_B, key, i, 6.6, 0.1475, Math.Sqrt(3))
        AddVdOther(TABLES, T_A, T_B, key, i, 3.9, 0.1366666666666667, Math.Sqrt(3))
        AddVdOther(TABLES, T_A, T_B, key, i, 2.56, 0.14250000000000002, Math.Sqrt(3))
        AddVdOther(TABLES, T_A, T_B, key, i, 1.61, 0.13916666666666666, Math.Sqrt(3))
        AddVdOther(TABLES, T_A, T_B, key, i, 1.02, 0.13083333333333333, Math.Sqrt(3))
        AddVdOther(TABLES, T_A, T_B, key, i, 0.82, 0.12833333333333333, Math.Sqrt(3))
        AddVdOther(TABLES, T_A, T_B, key, i, 0.62, 0.12333333333333332, Math.Sqrt(3))
        AddVdOther(TABLES, T_A, T_B, key, i, 0.49, 0.12583333333333332, Math.Sqrt(3))
        AddVdOther(TABLES, T_A, T_B, key, i, 0.39, 0.11999999999999998, Math.Sqrt(3))
        AddVdOther(TABLES, T_A, T_B, key, i, 0.33, 0.11749999999999998, Math.Sqrt(3))
        AddVdOther(TABLES, T_A, T_B, key, i, 0.253, 0.115, Math.Sqrt(3))
        AddVdOther(TABLES, T_A, T_B, key, i, 0.203, 0.1125, Math.Sqrt(3))
        AddVdOther(TABLES, T_A, T_B, key, i, 0.171, 0.1125, Math.Sqrt(3))
        AddVdOther(TABLES, T_A, T_B, key, i, 0.165, 0.1125, Math.Sqrt(3))
        AddVdOther(TABLES, T_A, T_B, key, i, 0.139, 0.1125, Math.Sqrt(3))
        AddVdOther(TABLES, T_A, T_B, key, i, 0.125, 0.10916666666666668, Math.Sqrt(3))
        AddVdOther(TABLES, T_A, T_B, key, i, 0.1, 0.10916666666666668, Math.Sqrt(3))
        AddVdOther(TABLES, T_A, T_B, key, i, 0.089, 0.10666666666666667, Math.Sqrt(3))
        AddVdOther(TABLES, T_A, T_B, key, i, 0.084, 0.10666666666666667, Math.Sqrt(3))
        AddVdOther(TABLES, T_A, T_B, key, i, 0.071, 0.10666666666666667, Math.Sqrt(3))
        AddVdOther(TABLES, T_A, T_B, key, i, 0.062, 0.10416666666666667, Math.Sqrt(3))
        AddVdOther(TABLES, T_A, T_B, key, i, 0.061, 0.10416666666666667, Math.Sqrt(3))
        AddVdOther(TABLES, T_A, T_B, key, i, 0.059, 0.10416666666666667, Math.Sqrt(3))
        AddVdOther(TABLES, T_A, T_B, key, i, 0.054, 0.10416666666666667, Math.Sqrt(3))
        AddVdOther(TABLES, T_A, T_B, key, i, 0.053, 0.10416666666666667, Math.Sqrt(3))
        AddVdOther(TABLES, T_A, T_B, key, i, 0.049, 0.10083333333333333, Math.Sqrt(3))
        AddVdOther(TABLES, T_A, T_B, key, i, 0.045, 0.10083333333333333, Math.Sqrt(3))

        ' The third key starts the "3/..." pair. It uses the same 28 sizes but a lower set of
        ' AddIt values.
        key = "3/1/1"
        TABLES.Item(T_A).add(key, New ArrayList)
        TABLES.Item(T_A).item(key).add(USA_Functions.AWGtomm2(14)) '0
        TABLES.Item(T_A).item(key).add(USA_Functions.AWGtomm2(12)) '1
        TABLES.Item(T_A).item(key).add(USA_Functions.AWGtomm2(10)) '2
        TABLES.Item(T_A).item(key).add(USA_Functions.AWGtomm2(8)) '3
        TABLES.Item(T_A).item(key).add(USA_Functions.AWGtomm2(6)) '4
        TABLES.Item(T_A).item(key).add(USA_Functions.AWGtomm2(4)) '5
        TABLES.Item(T_A).item(key).add(USA_Functions.AWGtomm2(3)) '6
        TABLES.Item(T_A).item(key).add(USA_Functions.AWGtomm2(2)) '7
        TABLES.Item(T_A).item(key).add(USA_Functions.AWGtomm2(1)) '8
        TABLES.Item(T_A).item(key).add(USA_Functions.AWGtomm2("1/0")) '9
        TABLES.Item(T_A).item(key).add(USA_Functions.AWGtomm2("2/0")) '10
        TABLES.Item(T_A).item(key).add(USA_Functions.AWGtomm2("3/0")) '11
        TABLES.Item(T_A).item(key).add(USA_Functions.AWGtomm2("4/0")) '12
        TABLES.Item(T_A).item(key).add(USA_Functions.AWGtomm2(250)) '13
        TABLES.Item(T_A).item(key).add(USA_Functions.AWGtomm2(262)) '14
        TABLES.Item(T_A).item(key).add(USA_Functions.AWGtomm2(313)) '15
        TABLES.Item(T_A).item(key).add(USA_Functions.AWGtomm2(350)) '16
        TABLES.Item(T_A).item(key).add(USA_Functions.AWGtomm2(444)) '17
        TABLES.Item(T_A).item(key).add(USA_Functions.AWGtomm2(500)) '18
        TABLES.Item(T_A).item(key).add(USA_Functions.AWGtomm2(535)) '19
        TABLES.Item(T_A).item(key).add(USA_Functions.AWGtomm2(646)) '20
        TABLES.Item(T_A).item(key).add(USA_Functions.AWGtomm2(750)) '21
        TABLES.Item(T_A).item(key).add(USA_Functions.AWGtomm2(777)) '22
        TABLES.Item(T_A).item(key).add(USA_Functions.AWGtomm2(800)) '23
        TABLES.Item(T_A).item(key).add(USA_Functions.AWGtomm2(900)) '24
        TABLES.Item(T_A).item(key).add(USA_Functions.AWGtomm2(929)) '25
        TABLES.Item(T_A).item(key).add(USA_Functions.AWGtomm2(1000)) '26
        TABLES.Item(T_A).item(key).add(USA_Functions.AWGtomm2(1111)) '27

        ' These values rise from 18 to 641 and are lower at every position than the "1/..." keys.
        ' For example, position 0 passes 18 instead of 30, and position 27 passes 641 instead of
        ' 1028. The "3/2/3" key repeats this sequence.
        i = 0
        AddIt(TABLES, T_A, T_B, key, i, 18) '0
        AddIt(TABLES, T_A, T_B, key, i, 28) '1
        AddIt(TABLES, T_A, T_B, key, i, 37) '2
        AddIt(TABLES, T_A, T_B, key, i, 51) '3
        AddIt(TABLES, T_A, T_B, key, i, 67) '4
        AddIt(TABLES, T_A, T_B, key, i, 87) '5
        AddIt(TABLES, T_A, T_B, key, i, 101) '6
        AddIt(TABLES, T_A, T_B, key, i, 116) '7
        AddIt(TABLES, T_A, T_B, key, i, 134) '8
        AddIt(TABLES, T_A, T_B, key, i, 153) '9
        AddIt(TABLES, T_A, T_B, key, i, 176) '10
        AddIt(TABLES, T_A, T_B, key, i, 201) '11
        AddIt(TABLES, T_A, T_B, key, i, 232) '12
        AddIt(TABLES, T_A, T_B, key, i, 267) '13
        AddIt(TABLES, T_A, T_B, key, i, 274) '14
        AddIt(TABLES, T_A, T_B, key, i, 303) '15
        AddIt(TABLES, T_A, T_B, key, i, 325) '16
        AddIt(TABLES, T_A, T_B, key, i, 371) '17
        AddIt(TABLES, T_A, T_B, key, i, 396) '18
        AddIt(TABLES, T_A, T_B, key, i, 409) '19
        AddIt(TABLES, T_A, T_B, key, i, 469) '20
        AddIt(TABLES, T_A, T_B, key, i, 513) '21
        AddIt(TABLES, T_A, T_B, key, i, 517) '22
        AddIt(TABLES, T_A, T_B, key, i, 530) '23
        AddIt(TABLES, T_A, T_B, key, i, 562) '24
        AddIt(TABLES, T_A, T_B, key, i, 565) '25
        AddIt(TABLES, T_A, T_B, key, i, 605) '26
        AddIt(TABLES, T_A, T_B, key, i, 641) '27

        i = 0
        ' The numbers here are identical to the "1/1/1" run, including the last argument of 2, so
        ' the "1/1/1" and "3/1/1" keys differ only in their AddIt values.
        AddVdOther(TABLES, T_A, T_B, key, i, 10.2, 0.15833333333333333, 2)
        AddVdOther(TABLES, T_A, T_B, key, i, 6.6, 0.1475, 2)
        AddVdOther(TABLES, T_A, T_B, key, i, 3.9, 0.1366666666666667, 2)
        AddVdOther(TABLES, T_A, T_B, key, i, 2.56, 0.14250000000000002, 2)
        AddVdOther(TABLES, T_A, T_B, key, i, 1.61, 0.13916666666666666, 2)
        AddVdOther(TABLES, T_A, T_B, key, i, 1.02, 0.13083333333333333, 2)
        AddVdOther(TABLES, T_A, T_B, key, i, 0.82, 0.12833333333333333, 2)
        AddVdOther(TABLES, T_A, T_B, key, i, 0.62, 0.12333333333333332, 2)
        AddVdOther(TABLES, T_A, T_B, key, i, 0.49, 0.12583333333333332, 2)
        AddVdOther(TABLES, T_A, T_B, key, i, 0.39, 0.11999999999999998, 2)
        AddVdOther(TABLES, T_A, T_B, key, i, 0.33, 0.11749999999999998, 2)
        AddVdOther(TABLES, T_A, T_B, key, i, 0.253, 0.115, 2)
        AddVdOther(TABLES, T_A, T_B, key, i, 0.203, 0.1125, 2)
        AddVdOther(TABLES, T_A, T_B, key, i, 0.171, 0.1125, 2)
        AddVdOther(TABLES, T_A, T_B, key, i, 0.165, 0.1125, 2)
        AddVdOther(TABLES, T_A, T_B, key, i, 0.139, 0.1125, 2)
        AddVdOther(TABLES, T_A, T_B, key, i, 0.125, 0.10916666666666668, 2)
        AddVdOther(TABLES, T_A, T_B, key, i, 0.1, 0.10916666666666668, 2)
        AddVdOther(TABLES, T_A, T_B, key, i, 0.089, 0.10666666666666667, 2)
        AddVdOther(TABLES, T_A, T_B, key, i, 0.084, 0.10666666666666667, 2)
        AddVdOther(TABLES, T_A, T_B, key, i, 0.071, 0.10666666666666667, 2)
        AddVdOther(TABLES, T_A, T_B, key, i, 0.062, 0.10416666666666667, 2)
        AddVdOther(TABLES, T_A, T_B, key, i, 0.061, 0.10416666666666667, 2)
        AddVdOther(TABLES, T_A, T_B, key, i, 0.059, 0.10416666666666667, 2)
        AddVdOther(TABLES, T_A, T_B, key, i, 0.054, 0.10416666666666667, 2)
        AddVdOther(TABLES, T_A, T_B, key, i, 0.053, 0.10416666666666667, 2)
        AddVdOther(TABLES, T_A, T_B, key, i, 0.049, 0.10083333333333333, 2)
        AddVdOther(TABLES, T_A, T_B, key, i, 0.045, 0.10083333333333333, 2)

        ' The fourth key pairs the lower "3/..." AddIt values with the Math.Sqrt(3) factor used by
        ' "1/2/3".
        key = "3/2/3"
        TABLES.Item(T_A).add(key, New ArrayList)
        TABLES.Item(T_A).item(key).add(USA_Functions.AWGtomm2(14)) '0
        TABLES.Item(T_A).item(key).add(USA_Functions.AWGtomm2(12)) '1
        TABLES.Item(T_A).item(key).add(USA_Functions.AWGtomm2(10)) '2
        TABLES.Item(T_A).item(key).add(USA_Functions.AWGtomm2(8)) '3
        TABLES.Item(T_A).item(key).add(USA_Functions.AWGtomm2(6)) '4
        TABLES.Item(T_A).item(key).add(USA_Functions.AWGtomm2(4)) '5
        TABLES.Item(T_A).item(key).add(USA_Functions.AWGtomm2(3)) '6
        TABLES.Item(T_A).item(key).add(USA_Functions.AWGtomm2(2)) '7
        TABLES.Item(T_A).item(key).add(USA_Functions.AWGtomm2(1)) '8
        TABLES.Item(T_A).item(key).add(USA_Functions.AWGtomm2("1/0")) '9
        TABLES.Item(T_A).item(key).add(USA_Functions.AWGtomm2("2/0")) '10
        TABLES.Item(T_A).item(key).add(USA_Functions.AWGtomm2("3/0")) '11
        TABLES.Item(T_A).item(key).add(USA_Functions.AWGtomm2("4/0")) '12
        TABLES.Item(T_A).item(key).add(USA_Functions.AWGtomm2(250)) '13
        TABLES.Item(T_A).item(key).add(USA_Functions.AWGtomm2(262)) '14
        TABLES.Item(T_A).item(key).add(USA_Functions.AWGtomm2(313)) '15
        TABLES.Item(T_A).item(key).add(USA_Functions.AWGtomm2(350)) '16
        TABLES.Item(T_A).item(key).add(USA_Functions.AWGtomm2(444)) '17
        TABLES.Item(T_A).item(key).add(USA_Functions.AWGtomm2(500)) '18
        TABLES.Item(T_A).item(key).add(USA_Functions.AWGtomm2(535)) '19
        TABLES.Item(T_A).item(key).add(USA_Functions.AWGtomm2(646)) '20
        TABLES.Item(T_A).item(key).add(USA_Functions.AWGtomm2(750)) '21
        TABLES.Item(T_A).item(key).add(USA_Functions.AWGtomm2(777)) '22
        TABLES.Item(T_A).item(key).add(USA_Functions.AWGtomm2(800)) '23
        TABLES.Item(T_A).item(key).add(USA_Functions.AWGtomm2(900)) '24
        TABLES.Item(T_A).item(key).add(USA_Functions.AWGtomm2(929)) '25
        TABLES.Item(T_A).item(key).add(USA_Functions.AWGtomm2(1000)) '26
        TABLES.Item(T_A).item(key).add(USA_Functions.AWGtomm2(1111)) '27

        ' Same AddIt sequence as "3/1/1", from 18 to 641.
        i = 0
        AddIt(TABLES, T_A, T_B, key, i, 18) '0
        AddIt(TABLES, T_A, T_B, key, i, 28) '1
        AddIt(TABLES, T_A, T_B, key, i, 37) '2
        AddIt(TABLES, T_A, T_B, key, i, 51) '3
        AddIt(TABLES, T_A, T_B, key, i, 67) '4
        AddIt(TABLES, T_A, T_B, key, i, 87) '5
        AddIt(TABLES, T_A, T_B, key, i, 101) '6
        AddIt(TABLES, T_A, T_B, key, i, 116) '7
        AddIt(TABLES, T_A, T_B, key, i, 134) '8
        AddIt(TABLES, T_A, T_B, key, i, 153) '9
        AddIt(TABLES, T_A, T_B, key, i, 176) '10
        AddIt(TABLES, T_A, T_B, key, i, 201) '11
        AddIt(TABLES, T_A, T_B, key, i, 232) '12
        AddIt(TABLES, T_A, T_B, key, i, 267) '13
        AddIt(TABLES, T_A, T_B, key, i, 274) '14
        AddIt(TABLES, T_A, T_B, key, i, 303) '15
        AddIt(TABLES, T_A, T_B, key, i, 325) '16
        AddIt(TABLES, T_A, T_B, key, i, 371) '17
        AddIt(TABLES, T_A, T_B, key, i, 396) '18
        AddIt(TABLES, T_A, T_B, key, i, 409) '19
        AddIt(TABLES, T_A, T_B, key, i, 469) '20
        AddIt(TABLES, T_A, T_B, key, i, 513) '21
        AddIt(TABLES, T_A, T_B, key, i, 517) '22
        AddIt(TABLES, T_A, T_B, key, i, 530) '23
        AddIt(TABLES, T_A, T_B, key, i, 562) '24
        AddIt(TABLES, T_A, T_B, key, i, 565) '25
        AddIt(TABLES, T_A, T_B, key, i, 605) '26
        AddIt(TABLES, T_A, T_B, key, i, 641) '27

        i = 0
        ' The same rows as every other AddVdOther run, with Math.Sqrt(3) as the last argument,
        ' like the "1/2/3" key.
        AddVdOther(TABLES, T_A, T_B, key, i, 10.2, 0.15833333333333333, Math.Sqrt(3))
        AddVdOther(TABLES, T_A, T_B, key, i, 6.6, 0.1475, Math.Sqrt(3))
        AddVdOther(TABLES, T_A, T_B, key, i, 3.9, 0.1366666666666667, Math.Sqrt(3))
        AddVdOther(TABLES, T_A, T_B, key, i, 2.56, 0.14250000000000002, Math.Sqrt(3))
        AddVdOther(TABLES, T_A, T_B, key, i, 1.61, 0.13916666666666666, Math.Sqrt(3))
        AddVdOther(TABLES, T_A, T_B, key, i, 1.02, 0.13083333333333333, Math.Sqrt(3))
        AddVdOther(TABLES, T_A, T_B, key, i, 0.82, 0.12833333333333333, Math.Sqrt(3))
        AddVdOther(TABLES, T_A, T_B, key, i, 0.62, 0.12333333333333332, Math.Sqrt(3))
        AddVdOther(TABLES, T_A, T_B, key, i, 0.49, 0.12583333333333332, Math.Sqrt(3))
        AddVdOther(TABLES, T_A, T_B, key, i, 0.39, 0.11999999999999998, Math.Sqrt(3))
        AddVdOther(TABLES, T_A, T_B, key, i, 0.33, 0.11749999999999998, Math.Sqrt(3))
        AddVdOther(TABLES, T_A, T_B, key, i, 0.253, 0.115, Math.Sqrt(3))
        AddVdOther(TABLES, T_A, T_B, key, i, 0.203, 0.1125, Math.Sqrt(3))
        AddVdOther(TABLES, T_A, T_B, key, i, 0.171, 0.1125, Math.Sqrt(3))
        AddVdOther(TABLES, T_A, T_B, key, i, 0.165, 0.1125, Math.Sqrt(3))
        AddVdOther(TABLES, T_A, T_B, key, i, 0.139, 0.1125, Math.Sqrt(3))
        AddVdOther(TABLES, T_A, T_B, key, i, 0.125, 0.10916666666666668, Math.Sqrt(3))
        AddVdOther(TABLES, T_A, T_B, key, i, 0.1, 0.10916666666666668, Math.Sqrt(3))
        AddVdOther(TABLES, T_A, T_B, key, i, 0.089, 0.10666666666666667, Math.Sqrt(3))
        AddVdOther(TABLES, T_A, T_B, key, i, 0.084, 0.10666666666666667, Math.Sqrt(3))
        AddVdOther(TABLES, T_A, T_B, key, i, 0.071, 0.10666666666666667, Math.Sqrt(3))
        AddVdOther(TABLES, T_A, T_B, key, i, 0.062, 0.10416666666666667, Math.Sqrt(3))
        AddVdOther(TABLES, T_A, T_B, key, i, 0.061, 0.10416666666666667, Math.Sqrt(3))
        AddVdOther(TABLES, T_A, T_B, key, i, 0.059, 0.10416666666666667, Math.Sqrt(3))
        AddVdOther(TABLES, T_A, T_B, key, i, 0.054, 0.10416666666666667, Math.Sqrt(3))
        AddVdOther(TABLES, T_A, T_B, key, i, 0.053, 0.10416666666666667, Math.Sqrt(3))
        AddVdOther(TABLES, T_A, T_B, key, i, 0.049, 0.10083333333333333, Math.Sqrt(3))
        AddVdOther(TABLES, T_A, T_B, key, i, 0.045, 0.10083333333333333, Math.Sqrt(3))

        ' Runs once, after all four keys have their size lists and their AddIt and AddVdOther
        ' runs. It receives the derived name "NEC-USA-DLO-75-S_B_DC" and two Boolean flags, whose
        ' effect is decided inside AddDCtoTables.
        AddDCtoTables(TABLES, T_B & "_DC", False, True)
    End Sub

End Module
