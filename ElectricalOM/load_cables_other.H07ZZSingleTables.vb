''' <summary>
''' Fills a shared Hashtable of lookup tables for one cable family under three keys: H07ZZ_S_A,
''' H07ZZ_S_B and H07ZZ_S_B_DC. For each of two configuration keys, it stores an ArrayList of twenty
''' conductor sizes under H07ZZ_S_A. It then passes that key to the load_data_tables17 helpers in
''' three series of twenty calls, one call per size, in the same order. Each series restarts
''' rowIndex at 0, so the position of each call matches a position in the size list. Last, it stores
''' a Dictionary of twenty size-to-value pairs under its own key.
''' </summary>
Module load_cables_other
    ''' <summary>
    ''' TABLES must not already hold any of the three keys, because Hashtable.Add and Dictionary.Add
    ''' throw ArgumentException on a duplicate key. A second call with the same table therefore
    ''' throws at the first Add. The function has no As clause, so its result is Object.
    ''' </summary>
    Friend Function load_tablesH07ZZ_S(ByVal TABLES As Hashtable)
        Dim typeVal As String = "H07ZZ_S_A"
        Dim typeValDC As String = "H07ZZ_S_B"
        ' Both inner tables are created before any data. This function never writes to H07ZZ_S_B
        ' directly; it only passes that key to every helper call as typeValDC.
        TABLES.Add(typeVal, New Hashtable)
        TABLES.Add(typeValDC, New Hashtable)
        Dim rowIndex As Integer = 0
        Dim typeCond As String = "1/1/1"
        ' Hashtable.Item returns Object, so the Item(...).add chains are late-bound and need
        ' Option Strict off. The order of this list sets the row order that every later series
        ' follows: size 1 is row 0 and size 630 is row 19.
        TABLES.Item(typeVal).add(typeCond, New ArrayList)
        ' Whole-number literals are boxed as Integer and fractional ones as Double, so code that
        ' reads this list sees both types mixed.
        TABLES.Item(typeVal).item(typeCond).add(1) '1
        TABLES.Item(typeVal).item(typeCond).add(1.5) '1.5
        TABLES.Item(typeVal).item(typeCond).add(2.5) '2.5
        TABLES.Item(typeVal).item(typeCond).add(4) '4
        TABLES.Item(typeVal).item(typeCond).add(6) '6
        TABLES.Item(typeVal).item(typeCond).add(10) '10
        TABLES.Item(typeVal).item(typeCond).add(16) '16
        TABLES.Item(typeVal).item(typeCond).add(25) '25
        TABLES.Item(typeVal).item(typeCond).add(35) '35
        TABLES.Item(typeVal).item(typeCond).add(50) '50
        TABLES.Item(typeVal).item(typeCond).add(70) '70
        TABLES.Item(typeVal).item(typeCond).add(95)
        TABLES.Item(typeVal).item(typeCond).add(120)
        TABLES.Item(typeVal).item(typeCond).add(150)
        TABLES.Item(typeVal).item(typeCond).add(185)
        TABLES.Item(typeVal).item(typeCond).add(240)
        TABLES.Item(typeVal).item(typeCond).add(300)
        TABLES.Item(typeVal).item(typeCond).add(400)
        TABLES.Item(typeVal).item(typeCond).add(500)
        TABLES.Item(typeVal).item(typeCond).add(630)
        ' Reset before each series so that its first call starts from row 0, whatever the previous
        ' series left in rowIndex. The twenty AddIt calls below follow the size order; for
        ' example, the fourth call (42) lines up with size 4.
        rowIndex = 0
        load_data_tables17.AddIt(TABLES, typeVal, typeValDC, typeCond, rowIndex, 10)
        load_data_tables17.AddIt(TABLES, typeVal, typeValDC, typeCond, rowIndex, 16)
        load_data_tables17.AddIt(TABLES, typeVal, typeValDC, typeCond, rowIndex, 25)
        load_data_tables17.AddIt(TABLES, typeVal, typeValDC, typeCond, rowIndex, 42)
        load_data_tables17.AddIt(TABLES, typeVal, typeValDC, typeCond, rowIndex, 55)
        load_data_tables17.AddIt(TABLES, typeVal, typeValDC, typeCond, rowIndex, 76)
        load_data_tables17.AddIt(TABLES, typeVal, typeValDC, typeCond, rowIndex, 103)
        load_data_tables17.AddIt(TABLES, typeVal, typeValDC, typeCond, rowIndex, 136)
        load_data_tables17.AddIt(TABLES, typeVal, typeValDC, typeCond, rowIndex, 200)
        load_data_tables17.AddIt(TABLES, typeVal, typeValDC, typeCond, rowIndex, 250)
        load_data_tables17.AddIt(TABLES, typeVal, typeValDC, typeCond, rowIndex, 310)
        load_data_tables17.AddIt(TABLES, typeVal, typeValDC, typeCond, rowIndex, 369)
        load_data_tables17.AddIt(TABLES, typeVal, typeValDC, typeCond, rowIndex, 432)
        load_data_tables17.AddIt(TABLES, typeVal, typeValDC, typeCond, rowIndex, 497)
        load_data_tables17.AddIt(TABLES, typeVal, typeValDC, typeCond, rowIndex, 564)
        load_data_tables17.AddIt(TABLES, typeVal, typeValDC, typeCond, rowIndex, 673)
        load_data_tables17.AddIt(TABLES, typeVal, typeValDC, typeCond, rowIndex, 773)
        load_data_tables17.AddIt(TABLES, typeVal, typeValDC, typeCond, rowIndex, 924)
        load_data_tables17.AddIt(TABLES, typeVal, typeValDC, typeCond, rowIndex, 1062)
        load_data_tables17.AddIt(TABLES, typeVal, typeValDC, typeCond, rowIndex, 1242)
        rowIndex = 0
        ' Each AddVd call passes two numbers per row. In this series the second number is 0 for
        ' sizes up to 16 and nonzero from size 25 upward, for example 0.175 at row 7.
        load_data_tables17.AddVd(TABLES, typeVal, typeValDC, typeCond, rowIndex, 50.14, 0)
        load_data_tables17.AddVd(TABLES, typeVal, typeValDC, typeCond, rowIndex, 34.88, 0)
        load_data_tables17.AddVd(TABLES, typeVal, typeValDC, typeCond, rowIndex, 20.71, 0)
        load_data_tables17.AddVd(TABLES, typeVal, typeValDC, typeCond, rowIndex, 13.2, 0)
        load_data_tables17.AddVd(TABLES, typeVal, typeValDC, typeCond, rowIndex, 8.5, 0)
        load_data_tables17.AddVd(TABLES, typeVal, typeValDC, typeCond, rowIndex, 5.1, 0)
        load_data_tables17.AddVd(TABLES, typeVal, typeValDC, typeCond, rowIndex, 3.2, 0)
        load_data_tables17.AddVd(TABLES, typeVal, typeValDC, typeCond, rowIndex, 2.03, 0.175)
        load_data_tables17.AddVd(TABLES, typeVal, typeValDC, typeCond, rowIndex, 1.44, 0.21)
        load_data_tables17.AddVd(TABLES, typeVal, typeValDC, typeCond, rowIndex, 1, 0.21)
        load_data_tables17.AddVd(TABLES, typeVal, typeValDC, typeCond, rowIndex, 0.71, 0.2)
        load_data_tables17.AddVd(TABLES, typeVal, typeValDC, typeCond, rowIndex, 0.54, 0.195)
        load_data_tables17.AddVd(TABLES, typeVal, typeValDC, typeCond, rowIndex, 0.42, 0.19)
        load_data_tables17.AddVd(TABLES, typeVal, typeValDC, typeCond, rowIndex, 0.34, 0.19)
        load_data_tables17.AddVd(TABLES, typeVal, typeValDC, typeCond, rowIndex, 0.27, 0.19)
        load_data_tables17.AddVd(TABLES, typeVal, typeValDC, typeCond, rowIndex, 0.21, 0.185)
        load_data_tables17.AddVd(TABLES, typeVal, typeValDC, typeCond, rowIndex, 0.173, 0.18)
        load_data_tables17.AddVd(TABLES, typeVal, typeValDC, typeCond, rowIndex, 0.132, 0.175)
        load_data_tables17.AddVd(TABLES, typeVal, typeValDC, typeCond, rowIndex, 0.107, 0.17)
        load_data_tables17.AddVd(TABLES, typeVal, typeValDC, typeCond, rowIndex, 0.085, 0.17)
        ' The second configuration uses the same H07ZZ_S_A table and the same twenty sizes, so its
        ' rows line up exactly as they do for 1/1/1. Adding 1/2/3 a second time would throw.
        typeCond = "1/2/3"
        TABLES.Item(typeVal).add(typeCond, New ArrayList)
        TABLES.Item(typeVal).item(typeCond).add(1)
        TABLES.Item(typeVal).item(typeCond).add(1.5) '1.5
        TABLES.Item(typeVal).item(typeCond).add(2.5) '2.5
        TABLES.Item(typeVal).item(typeCond).add(4) '4
        TABLES.Item(typeVal).item(typeCond).add(6) '6
        TABLES.Item(typeVal).item(typeCond).add(10) '10
        TABLES.Item(typeVal).item(typeCond).add(16) '16
        TABLES.Item(typeVal).item(typeCond).add(25) '25
        TABLES.Item(typeVal).item(typeCond).add(35) '35
        TABLES.Item(typeVal).item(typeCond).add(50) '50
        TABLES.Item(typeVal).item(typeCond).add(70) '70
        TABLES.Item(typeVal).item(typeCond).add(95)
        TABLES.Item(typeVal).item(typeCond).add(120)
        TABLES.Item(typeVal).item(typeCond).add(150)
        TABLES.Item(typeVal).item(typeCond).add(185)
        TABLES.Item(typeVal).item(typeCond).add(240)
        TABLES.Item(typeVal).item(typeCond).add(300)
        TABLES.Item(typeVal).item(typeCond).add(400)
        TABLES.Item(typeVal).item(typeCond).add(500)
        TABLES.Item(typeVal).item(typeCond).add(630)
        rowIndex = 0
        ' These values match the 1/1/1 series for the first two sizes and differ from the third
        ' size on, for example 20 here against 25 for size 2.5.
        load_data_tables17.AddIt(TABLES, typeVal, typeValDC, typeCond, rowIndex, 10)
        load_data_tables17.AddIt(TABLES, typeVal, typeValDC, typeCond, rowIndex, 16)
        load_data_tables17.AddIt(TABLES, typeVal, typeValDC, typeCond, rowIndex, 20)
        load_data_tables17.AddIt(TABLES, typeVal, typeValDC, typeCond, rowIndex, 37)
        load_data_tables17.AddIt(TABLES, typeVal, typeValDC, typeCond, rowIndex, 49)
        load_data_tables17.AddIt(TABLES, typeVal, typeValDC, typeCond, rowIndex, 66)
        load_data_tables17.AddIt(TABLES, typeVal, typeValDC, typeCond, rowIndex, 89)
        load_data_tables17.AddIt(TABLES, typeVal, typeValDC, typeCond, rowIndex, 135)
        load_data_tables17.AddIt(TABLES, typeVal, typeValDC, typeCond, rowIndex, 169)
        load_data_tables17.AddIt(TABLES, typeVal, typeValDC, typeCond, rowIndex, 207)
        load_data_tables17.AddIt(TABLES, typeVal, typeValDC, typeCond, rowIndex, 268)
        load_data_tables17.AddIt(TABLES, typeVal, typeValDC, typeCond, rowIndex, 328)
        load_data_tables17.AddIt(TABLES, typeVal, typeValDC, typeCond, rowIndex, 383)
        load_data_tables17.AddIt(TABLES, typeVal, typeValDC, typeCond, rowIndex, 444)
        load_data_tables17.AddIt(TABLES, typeVal, typeValDC, typeCond, rowIndex, 510)
        load_data_tables17.AddIt(TABLES, typeVal, typeValDC, typeCond, rowIndex, 607)
        load_data_tables17.AddIt(TABLES, typeVal, typeValDC, typeCond, rowIndex, 703)
        load_data_tables17.AddIt(TABLES, typeVal, typeValDC, typeCond, rowIndex, 823)
        load_data_tables17.AddIt(TABLES, typeVal, typeValDC, typeCond, rowIndex, 946)
        load_data_tables17.AddIt(TABLES, typeVal, typeValDC, typeCond, rowIndex, 1088)
        ' fct goes only to the three AddVdOther calls, which cover the first three rows (sizes 1,
        ' 1.5 and 2.5). The other seventeen rows go through AddVd without it.
        Dim fct As Double
        fct = 1.09
        rowIndex = 0
        load_data_tables17.AddVdOther(TABLES, typeVal, typeValDC, typeCond, rowIndex, 40, 0, fct)
        ' In these AddVdOther rows the second number is already nonzero at sizes 1.5 and 2.5. In
        ' the 1/1/1 series it stays 0 until size 25.
        load_data_tables17.AddVdOther(TABLES, typeVal, typeValDC, typeCond, rowIndex, 27, 0.175, fct)
        load_data_tables17.AddVdOther(TABLES, typeVal, typeValDC, typeCond, rowIndex, 16, 0.175, fct)
        ' From row 3 onward this series uses plain AddVd, so the row count stays at twenty, one
        ' per size, like the other series.
        load_data_tables17.AddVd(TABLES, typeVal, typeValDC, typeCond, rowIndex, 10, 0)
        load_data_tables17.AddVd(TABLES, typeVal, typeValDC, typeCond, rowIndex, 6.8, 0)
        load_data_tables17.AddVd(TABLES, typeVal, typeValDC, typeCond, rowIndex, 4, 0)
        load_data_tables17.AddVd(TABLES, typeVal, typeValDC, typeCond, rowIndex, 2.5, 0)
        load_data_tables17.AddVd(TABLES, typeVal, typeValDC, typeCond, rowIndex, 1.6, 0.165)
        load_data_tables17.AddVd(TABLES, typeVal, typeValDC, typeCond, rowIndex, 1.15, 0.155)
        load_data_tables17.AddVd(TABLES, typeVal, typeValDC, typeCond, rowIndex, 0.86, 0.155)
        load_data_tables17.AddVd(TABLES, typeVal, typeValDC, typeCond, rowIndex, 0.59, 0.15)
        load_data_tables17.AddVd(TABLES, typeVal, typeValDC, typeCond, rowIndex, 0.43, 0.145)
        load_data_tables17.AddVd(TABLES, typeVal, typeValDC, typeCond, rowIndex, 0.34, 0.14)
        load_data_tables17.AddVd(TABLES, typeVal, typeValDC, typeCond, rowIndex, 0.28, 0.14)
        load_data_tables17.AddVd(TABLES, typeVal, typeValDC, typeCond, rowIndex, 0.22, 0.14)
        load_data_tables17.AddVd(TABLES, typeVal, typeValDC, typeCond, rowIndex, 0.17, 0.14)
        load_data_tables17.AddVd(TABLES, typeVal, typeValDC, typeCond, rowIndex, 0.14, 0.14)
        load_data_tables17.AddVd(TABLES, typeVal, typeValDC, typeCond, rowIndex, 0.11, 0.135)
        load_data_tables17.AddVd(TABLES, typeVal, typeValDC, typeCond, rowIndex, 0.09, 0.135)
        load_data_tables17.AddVd(TABLES, typeVal, typeValDC, typeCond, rowIndex, 0.074, 0.135)
        'add dc
        Dim DataDC As New Dictionary(Of Double, Double)
        ' The dictionary is stored in TABLES before it is filled. TABLES holds a reference to the
        ' same object, so the entries added below are reachable through the H07ZZ_S_B_DC key.
        TABLES.Add("H07ZZ_S_B_DC", DataDC)
        ' Keys are the twenty sizes widened to Double, so a lookup must use the Double value, for
        ' example 1.0 for size 1. Values repeat the first AddVd number of the 1/1/1 series except
        ' at size 35 (1.42 against 1.44) and from size 300 up (for example 0.167 against 0.173).
        DataDC.Add(1, 50.14)
        DataDC.Add(1.5, 34.88)
        DataDC.Add(2.5, 20.71)
        DataDC.Add(4, 13.2)
        DataDC.Add(6, 8.5)
        DataDC.Add(10, 5.1)
        DataDC.Add(16, 3.2)
        DataDC.Add(25, 2.03)
        DataDC.Add(35, 1.42)
        DataDC.Add(50, 1)
        DataDC.Add(70, 0.71)
        DataDC.Add(95, 0.54)
        DataDC.Add(120, 0.42)
        DataDC.Add(150, 0.34)
        DataDC.Add(185, 0.27)
        DataDC.Add(240, 0.21)
        DataDC.Add(300, 0.167)
        DataDC.Add(400, 0.127)
        DataDC.Add(500, 0.1)
        DataDC.Add(630, 0.074)
        ' Every normal return gives 0. Failures such as duplicate keys surface as exceptions
        ' rather than as a different return value.
        Return 0
    End Function
End Module
