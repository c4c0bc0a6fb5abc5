Partial Module load_cables_other
    ''' <summary>
    ''' Fills TABLES with two sub-tables, one per type key, and stores the lists for each cable
    ''' arrangement under its cable code. TABLES must not already hold "VFDPVC_A" or "VFDPVC_B".
    ''' Hashtable.Add throws ArgumentException on a duplicate key, so calling this twice on the same
    ''' Hashtable fails partway through.
    ''' </summary>
    Friend Function load_tables3PLUSPVFD(ByVal TABLES As Hashtable)

        ' The default Hashtable compares string keys case-sensitively, so a reader must use
        ' exactly "VFDPVC_A" and "VFDPVC_B". The different capitalisation of the two variable
        ' names has no effect on the keys themselves.
        Dim VFDPVC_TYPEA As String = "VFDPVC_A"
        Dim VFDPVC_typeB As String = "VFDPVC_B"

        ' The B table is never written to directly in this function. It is only passed on to AddIt
        ' and AddVdOther.
        TABLES.Add(VFDPVC_TYPEA, New Hashtable)
        ' Both inner tables are new objects made by this call, so every row added below lands in
        ' tables no other code held before. If TABLES is Nothing, the first Add above throws
        ' NullReferenceException before anything is stored.
        TABLES.Add(VFDPVC_typeB, New Hashtable)



        Dim I As Integer = 0
        ' CABLE_CODE is reused for all four arrangements, and each batch of calls reads whatever
        ' value it was last given. A batch moved above its CABLE_CODE assignment would therefore
        ' attach its rows to the previous code.
        Dim CABLE_CODE As String
        ' PV_FACTOR is set once and scales the first numeric argument of every AddVdOther call in
        ' all four arrangements, so changing it rescales every row at once.
        Dim PV_FACTOR As Double

        ' Each of "1/1/1", "1/2/3", "24/1/1" and "24/2/3" is added only once under the A table.
        ' Reusing one of them for a fifth block would make its Add throw and leave the earlier
        ' blocks loaded.
        CABLE_CODE = "1/1/1"
        ' In VB, / always divides in floating point, so 5 / 6 is about 0.8333, not 0. The
        ' voltage-drop figures below are multiplied by it, so 17.517 becomes 14.5975.
        PV_FACTOR = 5 / 6

        ' Hashtable items are Object, so access through TABLES(...) is late-bound and .add and
        ' .item are resolved at run time. A misspelt member fails only when this line runs. A
        ' cable code already present under the A table makes Add throw.
        TABLES(VFDPVC_TYPEA).add(CABLE_CODE, New ArrayList)
        TABLES(VFDPVC_TYPEA).item(CABLE_CODE).add(0.75)
        TABLES(VFDPVC_TYPEA).item(CABLE_CODE).add(1.5)
        TABLES(VFDPVC_TYPEA).item(CABLE_CODE).add(2.25)
        TABLES(VFDPVC_TYPEA).item(CABLE_CODE).add(3)
        TABLES(VFDPVC_TYPEA).item(CABLE_CODE).add(4.5)
        TABLES(VFDPVC_TYPEA).item(CABLE_CODE).add(7.5)
        TABLES(VFDPVC_TYPEA).item(CABLE_CODE).add(12)
        TABLES(VFDPVC_TYPEA).item(CABLE_CODE).add(18)
        TABLES(VFDPVC_TYPEA).item(CABLE_CODE).add(30)
        ' 30.003, 48.003 and 149.997 sit next to 30, 48 and 150, which keeps the list strictly
        ' increasing with 16 distinct values. There are 16 AddIt and 16 AddVdOther calls below for
        ' this code, so add or remove entries in all three places together.
        TABLES(VFDPVC_TYPEA).item(CABLE_CODE).add(30.003)
        ' Counting from 0, 30 sits at index 8, 30.003 at 9, 48 at 10, 48.003 at 11, 149.997 at 14
        ' and 150 at 15, so index 15 is the last of the 16.
        TABLES(VFDPVC_TYPEA).item(CABLE_CODE).add(48)
        TABLES(VFDPVC_TYPEA).item(CABLE_CODE).add(48.003)
        TABLES(VFDPVC_TYPEA).item(CABLE_CODE).add(75)
        TABLES(VFDPVC_TYPEA).item(CABLE_CODE).add(105)
        TABLES(VFDPVC_TYPEA).item(CABLE_CODE).add(149.997)
        TABLES(VFDPVC_TYPEA).item(CABLE_CODE).add(150)

        ' "in_cpc" is stored once, in the A table, alongside the cable codes, so no cable code may
        ' be named "in_cpc". It holds 16 entries in the same order as the "1/1/1" list.
        TABLES(VFDPVC_TYPEA).add("in_cpc", New ArrayList)
        ' The first nine values copy the "1/1/1" list exactly, so index 4 gives 4.5 in both lists.
        ' The lists differ only at indexes 9, 11 and 14, where this one gives 30, 48 and 150.
        TABLES(VFDPVC_TYPEA).item("in_cpc").add(0.75)
        TABLES(VFDPVC_TYPEA).item("in_cpc").add(1.5)
        TABLES(VFDPVC_TYPEA).item("in_cpc").add(2.25)
        TABLES(VFDPVC_TYPEA).item("in_cpc").add(3)
        TABLES(VFDPVC_TYPEA).item("in_cpc").add(4.5)
        TABLES(VFDPVC_TYPEA).item("in_cpc").add(7.5)
        TABLES(VFDPVC_TYPEA).item("in_cpc").add(12)
        TABLES(VFDPVC_TYPEA).item("in_cpc").add(18)
        TABLES(VFDPVC_TYPEA).item("in_cpc").add(30)
        ' The repeated 30, 48 and 150 line up with 30.003, 48.003 and 149.997 in the "1/1/1" list,
        ' so both lists keep the same length and positions.
        TABLES(VFDPVC_TYPEA).item("in_cpc").add(30)
        TABLES(VFDPVC_TYPEA).item("in_cpc").add(48)
        TABLES(VFDPVC_TYPEA).item("in_cpc").add(48)
        TABLES(VFDPVC_TYPEA).item("in_cpc").add(75)
        TABLES(VFDPVC_TYPEA).item("in_cpc").add(105)
        TABLES(VFDPVC_TYPEA).item("in_cpc").add(150)
        TABLES(VFDPVC_TYPEA).item("in_cpc").add(150)


        I = 0
        '2.3.4.5.6.7.8.9.10.11.12.13.14.15.16
        'D,
        load_data_tables17.AddIt(TABLES, VFDPVC_TYPEA, VFDPVC_typeB, CABLE_CODE, I, 23)  '1
        ' These calls are in ascending size order, following the trailing size comments. Nothing
        ' here sorts them, so a row inserted out of place stays out of place.
        load_data_tables17.AddIt(TABLES, VFDPVC_TYPEA, VFDPVC_typeB, CABLE_CODE, I, 32)  '1.5
        ' Across the 16 rows of this batch the values rise strictly, from 23 at the first row to
        ' 621 at the last.
        load_data_tables17.AddIt(TABLES, VFDPVC_TYPEA, VFDPVC_typeB, CABLE_CODE, I, 42)  '2.5
        load_data_tables17.AddIt(TABLES, VFDPVC_TYPEA, VFDPVC_typeB, CABLE_CODE, I, 54)  '4
        load_data_tables17.AddIt(TABLES, VFDPVC_TYPEA, VFDPVC_typeB, CABLE_CODE, I, 75)  '6
        load_data_tables17.AddIt(TABLES, VFDPVC_TYPEA, VFDPVC_typeB, CABLE_CODE, I, 100)   '10
        load_data_tables17.AddIt(TABLES, VFDPVC_TYPEA, VFDPVC_typeB, CABLE_CODE, I, 127)   '16
        load_data_tables17.AddIt(TABLES, VFDPVC_TYPEA, VFDPVC_typeB, CABLE_CODE, I, 158)   '25
        load_data_tables17.AddIt(TABLES, VFDPVC_TYPEA, VFDPVC_typeB, CABLE_CODE, I, 192)   '35
        load_data_tables17.AddIt(TABLES, VFDPVC_TYPEA, VFDPVC_typeB, CABLE_CODE, I, 246)   '50
        load_data_tables17.AddIt(TABLES, VFDPVC_TYPEA, VFDPVC_typeB, CABLE_CODE, I, 298)   '70
        load_data_tables17.AddIt(TABLES, VFDPVC_TYPEA, VFDPVC_typeB, CABLE_CODE, I, 346)   '95
        load_data_tables17.AddIt(TABLES, VFDPVC_TYPEA, VFDPVC_typeB, CABLE_CODE, I, 399)   '120
        load_data_tables17.AddIt(TABLES, VFDPVC_TYPEA, VFDPVC_typeB, CABLE_CODE, I, 456)   '150
        load_data_tables17.AddIt(TABLES, VFDPVC_TYPEA, VFDPVC_typeB, CABLE_CODE, I, 528)   '185
        load_data_tables17.AddIt(TABLES, VFDPVC_TYPEA, VFDPVC_typeB, CABLE_CODE, I, 621)   '240

        I = 0
        ' The second argument is 0 in every call. The third is written as a fraction and evaluated
        ' in floating point, so 10 / 3 gives about 3.333 and 25 / 5.625 about 4.444.
        load_data_tables17.AddVdOther(TABLES, VFDPVC_TYPEA, VFDPVC_typeB, CABLE_CODE, I, PV_FACTOR * 17.517, 0, 4)     '1
        ' Worked row: PV_FACTOR * 9.666 is 8.055, and 10 / 3 is about 3.3333, so both arguments
        ' arrive as Doubles.
        load_data_tables17.AddVdOther(TABLES, VFDPVC_TYPEA, VFDPVC_typeB, CABLE_CODE, I, PV_FACTOR * 9.666, 0, 10 / 3)     '1.5
        load_data_tables17.AddVdOther(TABLES, VFDPVC_TYPEA, VFDPVC_typeB, CABLE_CODE, I, PV_FACTOR * 6.009, 0, 16 / 4.5)     '2.5
        load_data_tables17.AddVdOther(TABLES, VFDPVC_TYPEA, VFDPVC_typeB, CABLE_CODE, I, PV_FACTOR * 3.976, 0, 16 / 4)     '4
        load_data_tables17.AddVdOther(TABLES, VFDPVC_TYPEA, VFDPVC_typeB, CABLE_CODE, I, PV_FACTOR * 2.353, 0, 25 / 5.625)    '6
        ' Worked row: PV_FACTOR * 1.483 is about 1.2358, and 64 / 15 is about 4.2667.
        load_data_tables17.AddVdOther(TABLES, VFDPVC_TYPEA, VFDPVC_typeB, CABLE_CODE, I, PV_FACTOR * 1.483, 0, 64 / 15)    '10
        load_data_tables17.AddVdOther(TABLES, VFDPVC_TYPEA, VFDPVC_typeB, CABLE_CODE, I, PV_FACTOR * 0.938, 0, 40 / 9.6)   '16
        load_data_tables17.AddVdOther(TABLES, VFDPVC_TYPEA, VFDPVC_typeB, CABLE_CODE, I, PV_FACTOR * 0.676, 0, 35 / 9)   '25
        ' Here PV_FACTOR * 0.5 is about 0.4167. Its third argument, 10 / 3, is the same as the row
        ' two entries down from the first.
        load_data_tables17.AddVdOther(TABLES, VFDPVC_TYPEA, VFDPVC_typeB, CABLE_CODE, I, PV_FACTOR * 0.5, 0, 10 / 3)    '35
        load_data_tables17.AddVdOther(TABLES, VFDPVC_TYPEA, VFDPVC_typeB, CABLE_CODE, I, PV_FACTOR * 0.345, 0, 70 / 15)    '50
        load_data_tables17.AddVdOther(TABLES, VFDPVC_TYPEA, VFDPVC_typeB, CABLE_CODE, I, PV_FACTOR * 0.249, 0, 95 / 24)   '70
        ' The literal 5 here, like 4 in the first row and the row below, is an Integer expression,
        ' while the quotient rows are Double. VB converts each one to the parameter's declared
        ' type at the call.
        load_data_tables17.AddVdOther(TABLES, VFDPVC_TYPEA, VFDPVC_typeB, CABLE_CODE, I, PV_FACTOR * 0.197, 0, 5)     '95
        load_data_tables17.AddVdOther(TABLES, VFDPVC_TYPEA, VFDPVC_typeB, CABLE_CODE, I, PV_FACTOR * 0.161, 0, 4)   '120
        load_data_tables17.AddVdOther(TABLES, VFDPVC_TYPEA, VFDPVC_typeB, CABLE_CODE, I, PV_FACTOR * 0.128, 0, 185 / 52.5)  '150
        load_data_tables17.AddVdOther(TABLES, VFDPVC_TYPEA, VFDPVC_typeB, CABLE_CODE, I, PV_FACTOR * 0.097, 0, 16 / 5)  '185
        ' In this last row PV_FACTOR * 0.078 is 0.065, and 120 / 30 is exactly 4.0.
        load_data_tables17.AddVdOther(TABLES, VFDPVC_TYPEA, VFDPVC_typeB, CABLE_CODE, I, PV_FACTOR * 0.078, 0, 120 / 30)   '240

        ' This arrangement lists the 15 sizes from 1.5 to 240 directly. The 15 AddIt and 15
        ' AddVdOther calls below match that count.
        CABLE_CODE = "1/2/3"
        ' Nothing here catches exceptions. If any Add throws, TABLES keeps every key and row
        ' stored before that point, including the complete "1/1/1" block.
        TABLES(VFDPVC_TYPEA).add(CABLE_CODE, New ArrayList)
        ' This list starts at 1.5 rather than 0.75. Only 1.5 and 2.5 are boxed as Double; the
        ' other 13 whole sizes are boxed as Integer.
        TABLES(VFDPVC_TYPEA).item(CABLE_CODE).add(1.5)
        TABLES(VFDPVC_TYPEA).item(CABLE_CODE).add(2.5)
        TABLES(VFDPVC_TYPEA).item(CABLE_CODE).add(4)
        TABLES(VFDPVC_TYPEA).item(CABLE_CODE).add(6)
        TABLES(VFDPVC_TYPEA).item(CABLE_CODE).add(10)
        TABLES(VFDPVC_TYPEA).item(CABLE_CODE).add(16)
        TABLES(VFDPVC_TYPEA).item(CABLE_CODE).add(25)
        TABLES(VFDPVC_TYPEA).item(CABLE_CODE).add(35)
        TABLES(VFDPVC_TYPEA).item(CABLE_CODE).add(50)
        TABLES(VFDPVC_TYPEA).item(CABLE_CODE).add(70)
        TABLES(VFDPVC_TYPEA).item(CABLE_CODE).add(95)
        TABLES(VFDPVC_TYPEA).item(CABLE_CODE).add(120)
        TABLES(VFDPVC_TYPEA).item(CABLE_CODE).add(150)
        TABLES(VFDPVC_TYPEA).item(CABLE_CODE).add(185)
        TABLES(VFDPVC_TYPEA).item(CABLE_CODE).add(240)

        I = 0
        '2.3.4.5.6.7.8.9.10.11.12.13.14.15.16
        'D,
        load_data_tables17.AddIt(TABLES, VFDPVC_TYPEA, VFDPVC_typeB, CABLE_CODE, I, 18)  '1.5
        ' The 15 rows of this batch rise strictly, from 18 at the first row to 453 at the last.
        load_data_tables17.AddIt(TABLES, VFDPVC_TYPEA, VFDPVC_typeB, CABLE_CODE, I, 26)  '2.5
        load_data_tables17.AddIt(TABLES, VFDPVC_TYPEA, VFDPVC_typeB, CABLE_CODE, I, 34)    '4
        load_data_tables17.AddIt(TABLES, VFDPVC_TYPEA, VFDPVC_typeB, CABLE_CODE, I, 44)  '6
        load_data_tables17.AddIt(TABLES, VFDPVC_TYPEA, VFDPVC_typeB, CABLE_CODE, I, 61)   '10
        load_data_tables17.AddIt(TABLES, VFDPVC_TYPEA, VFDPVC_typeB, CABLE_CODE, I, 82)   '16
        load_data_tables17.AddIt(TABLES, VFDPVC_TYPEA, VFDPVC_typeB, CABLE_CODE, I, 108)   '25
        load_data_tables17.AddIt(TABLES, VFDPVC_TYPEA, VFDPVC_typeB, CABLE_CODE, I, 135)   '35
        load_data_tables17.AddIt(TABLES, VFDPVC_TYPEA, VFDPVC_typeB, CABLE_CODE, I, 168)   '50
        load_data_tables17.AddIt(TABLES, VFDPVC_TYPEA, VFDPVC_typeB, CABLE_CODE, I, 207)   '70
        load_data_tables17.AddIt(TABLES, VFDPVC_TYPEA, VFDPVC_typeB, CABLE_CODE, I, 250)   '95
        load_data_tables17.AddIt(TABLES, VFDPVC_TYPEA, VFDPVC_typeB, CABLE_CODE, I, 292)   '120
        load_data_tables17.AddIt(TABLES, VFDPVC_TYPEA, VFDPVC_typeB, CABLE_CODE, I, 335)   '150
        load_data_tables17.AddIt(TABLES, VFDPVC_TYPEA, VFDPVC_typeB, CABLE_CODE, I, 382)   '185
        load_data_tables17.AddIt(TABLES, VFDPVC_TYPEA, VFDPVC_typeB, CABLE_CODE, I, 453)   '240

        ' Every row here uses Math.Sqrt(3), about 1.732, as the third argument instead of a
        ' per-row quotient.
        I = 0
        'D, amp_units/km
        load_data_tables17.AddVdOther(TABLES, VFDPVC_TYPEA, VFDPVC_typeB, CABLE_CODE, I, PV_FACTOR * 17.517, 0, Math.Sqrt(3))     '"vd³"
        ' Math.Sqrt(3) is evaluated on every call and yields the same Double each time, about
        ' 1.7320508. So this row passes 8.055 and 1.732, where the matching "1/1/1" row passes
        ' 8.055 and about 3.333.
        load_data_tables17.AddVdOther(TABLES, VFDPVC_TYPEA, VFDPVC_typeB, CABLE_CODE, I, PV_FACTOR * 9.666, 0, Math.Sqrt(3))     '"vd³"
        load_data_tables17.AddVdOther(TABLES, VFDPVC_TYPEA, VFDPVC_typeB, CABLE_CODE, I, PV_FACTOR * 6.009, 0, Math.Sqrt(3))     '"vd³"
        load_data_tables17.AddVdOther(TABLES, VFDPVC_TYPEA, VFDPVC_typeB, CABLE_CODE, I, PV_FACTOR * 3.976, 0, Math.Sqrt(3))     '"vd³"
        load_data_tables17.AddVdOther(TABLES, VFDPVC_TYPEA, VFDPVC_typeB, CABLE_CODE, I, PV_FACTOR * 2.353, 0, Math.Sqrt(3))     '"vd³"
        load_data_tables17.AddVdOther(TABLES, VFDPVC_TYPEA, VFDPVC_typeB, CABLE_CODE, I, PV_FACTOR * 1.483, 0, Math.Sqrt(3))     '"vd³"
        load_data_tables17.AddVdOther(TABLES, VFDPVC_TYPEA, VFDPVC_typeB, CABLE_CODE, I, PV_FACTOR * 0.938, 0, Math.Sqrt(3))     '"vd³"
        load_data_tables17.AddVdOther(TABLES, VFDPVC_TYPEA, VFDPVC_typeB, CABLE_CODE, I, PV_FACTOR * 0.676, 0, Math.Sqrt(3))     '"vd³"
        load_data_tables17.AddVdOther(TABLES, VFDPVC_TYPEA, VFDPVC_typeB, CABLE_CODE, I, PV_FACTOR * 0.5, 0, Math.Sqrt(3))     '"vd³"
        load_data_tables17.AddVdOther(TABLES, VFDPVC_TYPEA, VFDPVC_typeB, CABLE_CODE, I, PV_FACTOR * 0.345, 0, Math.Sqrt(3))     '"vd³"
        load_data_tables17.AddVdOther(TABLES, VFDPVC_TYPEA, VFDPVC_typeB, CABLE_CODE, I, PV_FACTOR * 0.249, 0, Math.Sqrt(3))     '"vd³"
        load_data_tables17.AddVdOther(TABLES, VFDPVC_TYPEA, VFDPVC_typeB, CABLE_CODE, I, PV_FACTOR * 0.197, 0, Math.Sqrt(3))     '"vd³"
        load_data_tables17.AddVdOther(TABLES, VFDPVC_TYPEA, VFDPVC_typeB, CABLE_CODE, I, PV_FACTOR * 0.161, 0, Math.Sqrt(3))     '"vd³"
        load_data_tables17.AddVdOther(TABLES, VFDPVC_TYPEA, VFDPVC_typeB, CABLE_CODE, I, PV_FACTOR * 0.128, 0, Math.Sqrt(3))     '"vd³"
        ' This last row passes PV_FACTOR * 0.097, about 0.0808. There is no 0.078 row here, so the
        ' batch ends after its 15th call.
        load_data_tables17.AddVdOther(TABLES, VFDPVC_TYPEA, VFDPVC_typeB, CABLE_CODE, I, PV_FACTOR * 0.097, 0, Math.Sqrt(3))     '"vd³"


        CABLE_CODE = "24/1/1"
        ' This arrangement gets its own new ArrayList, separate from the "1/1/1" list, even though
        ' both hold the same values.
        TABLES(VFDPVC_TYPEA).add(CABLE_CODE, New ArrayList)

        ' These 16 values match the "1/1/1" list value for value, including 30.003, 48.003 and
        ' 149.997. Editing one list does not change the other, so a shared correction has to be
        ' made in both places.
        TABLES(VFDPVC_TYPEA).item(CABLE_CODE).add(0.75)
        TABLES(VFDPVC_TYPEA).item(CABLE_CODE).add(1.5)
        TABLES(VFDPVC_TYPEA).item(CABLE_CODE).add(2.25)
        TABLES(VFDPVC_TYPEA).item(CABLE_CODE).add(3)
        TABLES(VFDPVC_TYPEA).item(CABLE_CODE).add(4.5)
        TABLES(VFDPVC_TYPEA).item(CABLE_CODE).add(7.5)
        TABLES(VFDPVC_TYPEA).item(CABLE_CODE).add(12)
        TABLES(VFDPVC_TYPEA).item(CABLE_CODE).add(18)
        TABLES(VFDPVC_TYPEA).item(CABLE_CODE).add(30)
        TABLES(VFDPVC_TYPEA).item(CABLE_CODE).add(30.003)
        TABLES(VFDPVC_TYPEA).item(CABLE_CODE).add(48)
        TABLES(VFDPVC_TYPEA).item(CABLE_CODE).add(48.003)
        TABLES(VFDPVC_TYPEA).item(CABLE_CODE).add(75)
        TABLES(VFDPVC_TYPEA).item(CABLE_CODE).add(105)
        TABLES(VFDPVC_TYPEA).item(CABLE_CODE).add(149.997)
        TABLES(VFDPVC_TYPEA).item(CABLE_CODE).add(150)


        I = 0
        '2.3.4.5.6.7.8.9.10.11.12.13.14.15.16
        'D,
        load_data_tables17.AddIt(TABLES, VFDPVC_TYPEA, VFDPVC_typeB, CABLE_CODE, I, 25)   '2.5
        load_data_tables17.AddIt(TABLES, VFDPVC_TYPEA, VFDPVC_typeB, CABLE_CODE, I, 33)   '4
        load_data_tables17.AddIt(TABLES, VFDPVC_TYPEA, VFDPVC_typeB, CABLE_CODE, I, 43)  ' 6
        load_data_tables17.AddIt(TABLES, VFDPVC_TYPEA, VFDPVC_typeB, CABLE_CODE, I, 53)   '10
        load_data_tables17.AddIt(TABLES, VFDPVC_TYPEA, VFDPVC_typeB, CABLE_CODE, I, 71)   '16
        load_data_tables17.AddIt(TABLES, VFDPVC_TYPEA, VFDPVC_typeB, CABLE_CODE, I, 91)   '25
        load_data_tables17.AddIt(TABLES, VFDPVC_TYPEA, VFDPVC_typeB, CABLE_CODE, I, 116)   '35
        load_data_tables17.AddIt(TABLES, VFDPVC_TYPEA, VFDPVC_typeB, CABLE_CODE, I, 139)   '50
        load_data_tables17.AddIt(TABLES, VFDPVC_TYPEA, VFDPVC_typeB, CABLE_CODE, I, 164)   '70
        load_data_tables17.AddIt(TABLES, VFDPVC_TYPEA, VFDPVC_typeB, CABLE_CODE, I, 203)   '95
        load_data_tables17.AddIt(TABLES, VFDPVC_TYPEA, VFDPVC_typeB, CABLE_CODE, I, 239)   '120
        load_data_tables17.AddIt(TABLES, VFDPVC_TYPEA, VFDPVC_typeB, CABLE_CODE, I, 271)   '150
        load_data_tables17.AddIt(TABLES, VFDPVC_TYPEA, VFDPVC_typeB, CABLE_CODE, I, 306)   '185
        load_data_tables17.AddIt(TABLES, VFDPVC_TYPEA, VFDPVC_typeB, CABLE_CODE, I, 343)   '240
        load_data_tables17.AddIt(TABLES, VFDPVC_TYPEA, VFDPVC_typeB, CABLE_CODE, I, 395)   '300

        I = 0
        ' These 16 rows repeat the "1/1/1" AddVdOther rows exactly, in both the scaled first
        ' numbers and the quotients. A change to one set of figures must be copied by hand to the
        ' other.
        load_data_tables17.AddVdOther(TABLES, VFDPVC_TYPEA, VFDPVC_typeB, CABLE_CODE, I, PV_FACTOR * 17.517, 0, 4)
        load_data_tables17.AddVdOther(TABLES, VFDPVC_TYPEA, VFDPVC_typeB, CABLE_CODE, I, PV_FACTOR * 9.666, 0, 10 / 3)
        load_data_tables17.AddVdOther(TABLES, VFDPVC_TYPEA, VFDPVC_typeB, CABLE_CODE, I, PV_FACTOR * 6.009, 0, 16 / 4.5)
        load_data_tables17.AddVdOther(TABLES, VFDPVC_TYPEA, VFDPVC_typeB, CABLE_CODE, I, PV_FACTOR * 3.976, 0, 16 / 4)
        load_data_tables17.AddVdOther(TABLES, VFDPVC_TYPEA, VFDPVC_typeB, CABLE_CODE, I, PV_FACTOR * 2.353, 0, 25 / 5.625)
        load_data_tables17.AddVdOther(TABLES, VFDPVC_TYPEA, VFDPVC_typeB, CABLE_CODE, I, PV_FACTOR * 1.483, 0, 64 / 15)
        load_data_tables17.AddVdOther(TABLES, VFDPVC_TYPEA, VFDPVC_typeB, CABLE_CODE, I, PV_FACTOR * 0.938, 0, 40 / 9.6)
        load_data_tables17.AddVdOther(TABLES, VFDPVC_TYPEA, VFDPVC_typeB, CABLE_CODE, I, PV_FACTOR * 0.676, 0, 35 / 9)
        load_data_tables17.AddVdOther(TABLES, VFDPVC_TYPEA, VFDPVC_typeB, CABLE_CODE, I, PV_FACTOR * 0.5, 0, 10 / 3)
        load_data_tables17.AddVdOther(TABLES, VFDPVC_TYPEA, VFDPVC_typeB, CABLE_CODE, I, PV_FACTOR * 0.345, 0, 70 / 15)
        load_data_tables17.AddVdOther(TABLES, VFDPVC_TYPEA, VFDPVC_typeB, CABLE_CODE, I, PV_FACTOR * 0.249, 0, 95 / 24)
        load_data_tables17.AddVdOther(TABLES, VFDPVC_TYPEA, VFDPVC_typeB, CABLE_CODE, I, PV_FACTOR * 0.197, 0, 5)
        load_data_tables17.AddVdOther(TABLES, VFDPVC_TYPEA, VFDPVC_typeB, CABLE_CODE, I, PV_FACTOR * 0.161, 0, 4)
        load_data_tables17.AddVdOther(TABLES, VFDPVC_TYPEA, VFDPVC_typeB, CABLE_CODE, I, PV_FACTOR * 0.128, 0, 185 / 52.5)
        load_data_tables17.AddVdOther(TABLES, VFDPVC_TYPEA, VFDPVC_typeB, CABLE_CODE, I, PV_FACTOR * 0.097, 0, 16 / 5)
        ' As in "1/1/1", this last row passes 0.065 and exactly 4.0.
        load_data_tables17.AddVdOther(TABLES, VFDPVC_TYPEA, VFDPVC_typeB, CABLE_CODE, I, PV_FACTOR * 0.078, 0, 120 / 30)


        ' This list has 16 sizes from 1.5 to 300, matched by the 16 AddIt and 16 AddVdOther calls
        ' below.
        CABLE_CODE = "24/2/3"
        ' The fourth and last code under the A table. After this Add, the A table holds five keys:
        ' four cable codes and "in_cpc".
        TABLES(VFDPVC_TYPEA).add(CABLE_CODE, New ArrayList)

        ' The list extends one size past "1/2/3" to 300, which is index 15. Only 1.5 and 2.5 are
        ' boxed as Double; the rest are Integer.
        TABLES(VFDPVC_TYPEA).item(CABLE_CODE).add(1.5)
        TABLES(VFDPVC_TYPEA).item(CABLE_CODE).add(2.5)
        TABLES(VFDPVC_TYPEA).item(CABLE_CODE).add(4)
        TABLES(VFDPVC_TYPEA).item(CABLE_CODE).add(6)
        TABLES(VFDPVC_TYPEA).item(CABLE_CODE).add(10)
        TABLES(VFDPVC_TYPEA).item(CABLE_CODE).add(16)
        TABLES(VFDPVC_TYPEA).item(CABLE_CODE).add(25)
        TABLES(VFDPVC_TYPEA).item(CABLE_CODE).add(35)
        TABLES(VFDPVC_TYPEA).item(CABLE_CODE).add(50)
        TABLES(VFDPVC_TYPEA).item(CABLE_CODE).add(70)
        TABLES(VFDPVC_TYPEA).item(CABLE_CODE).add(95)
        TABLES(VFDPVC_TYPEA).item(CABLE_CODE).add(120)
        TABLES(VFDPVC_TYPEA).item(CABLE_CODE).add(150)
        TABLES(VFDPVC_TYPEA).item(CABLE_CODE).add(185)
        TABLES(VFDPVC_TYPEA).item(CABLE_CODE).add(240)
        TABLES(VFDPVC_TYPEA).item(CABLE_CODE).add(300)

        I = 0
        '2.3.4.5.6.7.8.9.10.11.12.13.14.15.16
        'D,
        load_data_tables17.AddIt(TABLES, VFDPVC_TYPEA, VFDPVC_typeB, CABLE_CODE, I, 18)  '2.5
        ' The 16 rows of this batch rise strictly, from 18 at the first row to 316 at the last.
        load_data_tables17.AddIt(TABLES, VFDPVC_TYPEA, VFDPVC_typeB, CABLE_CODE, I, 24)   '4
        load_data_tables17.AddIt(TABLES, VFDPVC_TYPEA, VFDPVC_typeB, CABLE_CODE, I, 30)  '6
        load_data_tables17.AddIt(TABLES, VFDPVC_TYPEA, VFDPVC_typeB, CABLE_CODE, I, 38)   '10
        load_data_tables17.AddIt(TABLES, VFDPVC_TYPEA, VFDPVC_typeB, CABLE_CODE, I, 50)   '16
        load_data_tables17.AddIt(TABLES, VFDPVC_TYPEA, VFDPVC_typeB, CABLE_CODE, I, 64)   '25
        load_data_tables17.AddIt(TABLES, VFDPVC_TYPEA, VFDPVC_typeB, CABLE_CODE, I, 82)   '35
        load_data_tables17.AddIt(TABLES, VFDPVC_TYPEA, VFDPVC_typeB, CABLE_CODE, I, 98)   '50
        load_data_tables17.AddIt(TABLES, VFDPVC_TYPEA, VFDPVC_typeB, CABLE_CODE, I, 116)   '70
        load_data_tables17.AddIt(TABLES, VFDPVC_TYPEA, VFDPVC_typeB, CABLE_CODE, I, 143)   '95
        load_data_tables17.AddIt(TABLES, VFDPVC_TYPEA, VFDPVC_typeB, CABLE_CODE, I, 169)   '120
        load_data_tables17.AddIt(TABLES, VFDPVC_TYPEA, VFDPVC_typeB, CABLE_CODE, I, 192)   '150
        load_data_tables17.AddIt(TABLES, VFDPVC_TYPEA, VFDPVC_typeB, CABLE_CODE, I, 217)   '185
        load_data_tables17.AddIt(TABLES, VFDPVC_TYPEA, VFDPVC_typeB, CABLE_CODE, I, 243)   '240
        load_data_tables17.AddIt(TABLES, VFDPVC_TYPEA, VFDPVC_typeB, CABLE_CODE, I, 280)   '300
        load_data_tables17.AddIt(TABLES, VFDPVC_TYPEA, VFDPVC_typeB, CABLE_CODE, I, 316)   '400

        ' This uses the same Math.Sqrt(3) third argument as "1/2/3", with one extra row ending at
        ' 0.078.
        I = 0
        ' Every row of this batch passes the same second and third arguments, 0 and about 1.732.
        ' Only the first argument changes from row to row, starting at 14.5975.
        load_data_tables17.AddVdOther(TABLES, VFDPVC_TYPEA, VFDPVC_typeB, CABLE_CODE, I, PV_FACTOR * 17.517, 0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, VFDPVC_TYPEA, VFDPVC_typeB, CABLE_CODE, I, PV_FACTOR * 9.666, 0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, VFDPVC_TYPEA, VFDPVC_typeB, CABLE_CODE, I, PV_FACTOR * 6.009, 0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, VFDPVC_TYPEA, VFDPVC_typeB, CABLE_CODE, I, PV_FACTOR * 3.976, 0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, VFDPVC_TYPEA, VFDPVC_typeB, CABLE_CODE, I, PV_FACTOR * 2.353, 0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, VFDPVC_TYPEA, VFDPVC_typeB, CABLE_CODE, I, PV_FACTOR * 1.483, 0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, VFDPVC_TYPEA, VFDPVC_typeB, CABLE_CODE, I, PV_FACTOR * 0.938, 0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, VFDPVC_TYPEA, VFDPVC_typeB, CABLE_CODE, I, PV_FACTOR * 0.676, 0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, VFDPVC_TYPEA, VFDPVC_typeB, CABLE_CODE, I, PV_FACTOR * 0.5, 0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, VFDPVC_TYPEA, VFDPVC_typeB, CABLE_CODE, I, PV_FACTOR * 0.345, 0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, VFDPVC_TYPEA, VFDPVC_typeB, CABLE_CODE, I, PV_FACTOR * 0.249, 0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, VFDPVC_TYPEA, VFDPVC_typeB, CABLE_CODE, I, PV_FACTOR * 0.197, 0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, VFDPVC_TYPEA, VFDPVC_typeB, CABLE_CODE, I, PV_FACTOR * 0.161, 0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, VFDPVC_TYPEA, VFDPVC_typeB, CABLE_CODE, I, PV_FACTOR * 0.128, 0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, VFDPVC_TYPEA, VFDPVC_typeB, CABLE_CODE, I, PV_FACTOR * 0.097, 0, Math.Sqrt(3))
        ' This final row passes 0.065, the same first argument as the last "1/1/1" row, but with
        ' about 1.732 instead of 4.
        load_data_tables17.AddVdOther(TABLES, VFDPVC_TYPEA, VFDPVC_typeB, CABLE_CODE, I, PV_FACTOR * 0.078, 0, Math.Sqrt(3))


        ' This always returns 0, and the loaded data is carried in TABLES. The function has no As
        ' clause, so its return type is Object.
        Return 0
    End Function
End Module
