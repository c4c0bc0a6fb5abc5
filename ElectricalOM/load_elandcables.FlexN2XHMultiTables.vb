' Fills a caller-supplied Hashtable of named tables with the size, current-rating and voltage-drop
' data for one flexible multicore cable range. Two empty Hashtables are registered under fixed
' names, and four circuit keys are then added to the A table, each holding an ArrayList of eight
' conductor sizes. For each key, eight current values and then eight voltage-drop rows go through
' the AddIt and AddVdOther helpers, which receive both tables, the key and a shared counter that
' is reset to zero before every block. Hashtable.Add rejects keys that already exist, so this can
' run only once against a given TABLES collection, and the four key strings must stay distinct.
Partial Module load_elandcables

    ''' <summary>
    ''' Always returns the boxed Integer 0, so the result says nothing about success; a failure
    ''' shows up as an exception, typically ArgumentException from a duplicate key in Hashtable.Add.
    ''' TABLES must not be Nothing and must not already hold either table name.
    ''' </summary>
    Friend Function load_tablesElandFlexN2XH_Multicore(ByVal TABLES As Hashtable) As Object

        ' These two names are both the keys registered in TABLES and the arguments handed to every
        ' helper call, so renaming one here renames the table its callers must look up.
        Dim table_name_ElandFlexN2XHM_A As String = "ElandFlexN2XHM_A"
        Dim table_name_ElandFlexN2XHM_B As String = "ElandFlexN2XHM_B"
        '
        TABLES.Add(table_name_ElandFlexN2XHM_A, New Hashtable)
        TABLES.Add(table_name_ElandFlexN2XHM_B, New Hashtable)


        ' Counter passed to every helper call; it is set back to 0 before each block of eight
        ' calls so that every column starts from the same value.
        Dim inc As Integer

        ' Reused for all four sections; each new value must differ from the earlier ones,
        ' otherwise the Add on the A table throws and the remaining sections are never loaded.
        Dim key_id As String


        '####################################################################################
        '############   ELAND FLEX N2XH    0.6/1kV   400V   #################################
        '####################################################################################

        key_id = "1/1/1"  '============================     1 Phase System ==================================================================
        ' TABLES returns Object, so this Add and the later .item(...).add calls are late-bound,
        ' which relies on Option Strict being Off; the key has to exist in the A table before its
        ' sizes are appended below.
        TABLES(table_name_ElandFlexN2XHM_A).add(key_id, New ArrayList)


        'Flexible  PVC insulated, halogen free low smoke, Cu 

        TABLES(table_name_ElandFlexN2XHM_A).item(key_id).add(35)      'mm2
        ' Sizes go in ascending order, 35 up to 240 mm2, eight entries stored as boxed Integers;
        ' every later block for this key also has exactly eight calls in the same smallest-first
        ' order.
        TABLES(table_name_ElandFlexN2XHM_A).item(key_id).add(50)      'mm2
        TABLES(table_name_ElandFlexN2XHM_A).item(key_id).add(70)      'mm2
        TABLES(table_name_ElandFlexN2XHM_A).item(key_id).add(95)      'mm2
        TABLES(table_name_ElandFlexN2XHM_A).item(key_id).add(120)     'mm2
        TABLES(table_name_ElandFlexN2XHM_A).item(key_id).add(150)     'mm2
        TABLES(table_name_ElandFlexN2XHM_A).item(key_id).add(185)     'mm2
        TABLES(table_name_ElandFlexN2XHM_A).item(key_id).add(240)     'mm2


        '=======================================================
        'Column   3
        '=======================================================
        inc = 0
        ' Eight ratings, one per size in the list above: for this key 35 mm2 pairs with 135 A and
        ' 240 mm2 with 465 A.
        AddIt(TABLES, table_name_ElandFlexN2XHM_A, table_name_ElandFlexN2XHM_B, key_id, inc, 135)    'amps
        AddIt(TABLES, table_name_ElandFlexN2XHM_A, table_name_ElandFlexN2XHM_B, key_id, inc, 164)    'amps
        AddIt(TABLES, table_name_ElandFlexN2XHM_A, table_name_ElandFlexN2XHM_B, key_id, inc, 209)    'amps
        AddIt(TABLES, table_name_ElandFlexN2XHM_A, table_name_ElandFlexN2XHM_B, key_id, inc, 258)    'amps
        AddIt(TABLES, table_name_ElandFlexN2XHM_A, table_name_ElandFlexN2XHM_B, key_id, inc, 299)    'amps
        AddIt(TABLES, table_name_ElandFlexN2XHM_A, table_name_ElandFlexN2XHM_B, key_id, inc, 344)    'amps
        AddIt(TABLES, table_name_ElandFlexN2XHM_A, table_name_ElandFlexN2XHM_B, key_id, inc, 396)    'amps
        AddIt(TABLES, table_name_ElandFlexN2XHM_A, table_name_ElandFlexN2XHM_B, key_id, inc, 465)    'amps

        '=======================================================
        'Column   5
        '=======================================================
        inc = 0
        ' The first argument runs from 0.708 for 35 mm2 down to 0.102 for 240 mm2, the second is
        ' 0.000 throughout, and the third is 2.000 on this single-phase key.
        AddVdOther(TABLES, table_name_ElandFlexN2XHM_A, table_name_ElandFlexN2XHM_B, key_id, inc, 0.708, 0.000, 2.000)
        AddVdOther(TABLES, table_name_ElandFlexN2XHM_A, table_name_ElandFlexN2XHM_B, key_id, inc, 0.494, 0.000, 2.000)
        AddVdOther(TABLES, table_name_ElandFlexN2XHM_A, table_name_ElandFlexN2XHM_B, key_id, inc, 0.348, 0.000, 2.000)
        AddVdOther(TABLES, table_name_ElandFlexN2XHM_A, table_name_ElandFlexN2XHM_B, key_id, inc, 0.263, 0.000, 2.000)
        AddVdOther(TABLES, table_name_ElandFlexN2XHM_A, table_name_ElandFlexN2XHM_B, key_id, inc, 0.206, 0.000, 2.000)
        AddVdOther(TABLES, table_name_ElandFlexN2XHM_A, table_name_ElandFlexN2XHM_B, key_id, inc, 0.165, 0.000, 2.000)
        AddVdOther(TABLES, table_name_ElandFlexN2XHM_A, table_name_ElandFlexN2XHM_B, key_id, inc, 0.136, 0.000, 2.000)
        AddVdOther(TABLES, table_name_ElandFlexN2XHM_A, table_name_ElandFlexN2XHM_B, key_id, inc, 0.102, 0.000, 2.000)

        ' Second key in the A table; its size list and current ratings repeat those of the
        ' single-phase key, and only the last voltage-drop argument differs.
        key_id = "1/2/3"   '============================ 3 Phase - 3 conductor     SWA cable   =============================================
        TABLES(table_name_ElandFlexN2XHM_A).add(key_id, New ArrayList)


        'Flexible  PVC insulated, halogen free low smoke, Cu 

        TABLES(table_name_ElandFlexN2XHM_A).item(key_id).add(35)      'mm2
        TABLES(table_name_ElandFlexN2XHM_A).item(key_id).add(50)      'mm2
        TABLES(table_name_ElandFlexN2XHM_A).item(key_id).add(70)      'mm2
        TABLES(table_name_ElandFlexN2XHM_A).item(key_id).add(95)      'mm2
        TABLES(table_name_ElandFlexN2XHM_A).item(key_id).add(120)     'mm2
        TABLES(table_name_ElandFlexN2XHM_A).item(key_id).add(150)     'mm2
        TABLES(table_name_ElandFlexN2XHM_A).item(key_id).add(185)     'mm2
        TABLES(table_name_ElandFlexN2XHM_A).item(key_id).add(240)     'mm2


        '=======================================================
        'Column   3
        '=======================================================
        inc = 0
        AddIt(TABLES, table_name_ElandFlexN2XHM_A, table_name_ElandFlexN2XHM_B, key_id, inc, 135)    'amps
        AddIt(TABLES, table_name_ElandFlexN2XHM_A, table_name_ElandFlexN2XHM_B, key_id, inc, 164)    'amps
        AddIt(TABLES, table_name_ElandFlexN2XHM_A, table_name_ElandFlexN2XHM_B, key_id, inc, 209)    'amps
        AddIt(TABLES, table_name_ElandFlexN2XHM_A, table_name_ElandFlexN2XHM_B, key_id, inc, 258)    'amps
        AddIt(TABLES, table_name_ElandFlexN2XHM_A, table_name_ElandFlexN2XHM_B, key_id, inc, 299)    'amps
        AddIt(TABLES, table_name_ElandFlexN2XHM_A, table_name_ElandFlexN2XHM_B, key_id, inc, 344)    'amps
        AddIt(TABLES, table_name_ElandFlexN2XHM_A, table_name_ElandFlexN2XHM_B, key_id, inc, 396)    'amps
        AddIt(TABLES, table_name_ElandFlexN2XHM_A, table_name_ElandFlexN2XHM_B, key_id, inc, 465)    'amps

        '=======================================================
        'Column   5
        '=======================================================
        inc = 0
        ' The third argument here is Math.Sqrt(3), about 1.732, instead of the 2.000 used on the
        ' single-phase keys. These are the usual multipliers for a balanced three-phase circuit
        ' and a two-conductor single-phase loop respectively. The other two arguments match the
        ' single-phase rows size for size.
        AddVdOther(TABLES, table_name_ElandFlexN2XHM_A, table_name_ElandFlexN2XHM_B, key_id, inc, 0.708, 0.000, Math.Sqrt(3))
        AddVdOther(TABLES, table_name_ElandFlexN2XHM_A, table_name_ElandFlexN2XHM_B, key_id, inc, 0.494, 0.000, Math.Sqrt(3))
        AddVdOther(TABLES, table_name_ElandFlexN2XHM_A, table_name_ElandFlexN2XHM_B, key_id, inc, 0.348, 0.000, Math.Sqrt(3))
        AddVdOther(TABLES, table_name_ElandFlexN2XHM_A, table_name_ElandFlexN2XHM_B, key_id, inc, 0.263, 0.000, Math.Sqrt(3))
        AddVdOther(TABLES, table_name_ElandFlexN2XHM_A, table_name_ElandFlexN2XHM_B, key_id, inc, 0.206, 0.000, Math.Sqrt(3))
        AddVdOther(TABLES, table_name_ElandFlexN2XHM_A, table_name_ElandFlexN2XHM_B, key_id, inc, 0.165, 0.000, Math.Sqrt(3))
        AddVdOther(TABLES, table_name_ElandFlexN2XHM_A, table_name_ElandFlexN2XHM_B, key_id, inc, 0.136, 0.000, Math.Sqrt(3))
        AddVdOther(TABLES, table_name_ElandFlexN2XHM_A, table_name_ElandFlexN2XHM_B, key_id, inc, 0.102, 0.000, Math.Sqrt(3))


        '=========================================================================================================================
        key_id = "24/1/1"  '============================     1 Phase System ==================================================================
        ' Third key; its eight sizes are the same as before, but its current ratings are lower
        ' than those under the first two keys.
        TABLES(table_name_ElandFlexN2XHM_A).add(key_id, New ArrayList)


        'Flexible  PVC insulated, halogen free low smoke, Cu 

        TABLES(table_name_ElandFlexN2XHM_A).item(key_id).add(35)      'mm2
        TABLES(table_name_ElandFlexN2XHM_A).item(key_id).add(50)      'mm2
        TABLES(table_name_ElandFlexN2XHM_A).item(key_id).add(70)      'mm2
        TABLES(table_name_ElandFlexN2XHM_A).item(key_id).add(95)      'mm2
        TABLES(table_name_ElandFlexN2XHM_A).item(key_id).add(120)     'mm2
        TABLES(table_name_ElandFlexN2XHM_A).item(key_id).add(150)     'mm2
        TABLES(table_name_ElandFlexN2XHM_A).item(key_id).add(185)     'mm2
        TABLES(table_name_ElandFlexN2XHM_A).item(key_id).add(240)     'mm2


        '=======================================================
        'Column   3
        '=======================================================
        inc = 0
        ' Every value in this block is below its counterpart under the first key: 128 A against
        ' 135 A at 35 mm2, and 441 A against 465 A at 240 mm2.
        AddIt(TABLES, table_name_ElandFlexN2XHM_A, table_name_ElandFlexN2XHM_B, key_id, inc, 128)    'amps
        AddIt(TABLES, table_name_ElandFlexN2XHM_A, table_name_ElandFlexN2XHM_B, key_id, inc, 156)    'amps
        AddIt(TABLES, table_name_ElandFlexN2XHM_A, table_name_ElandFlexN2XHM_B, key_id, inc, 198)    'amps
        AddIt(TABLES, table_name_ElandFlexN2XHM_A, table_name_ElandFlexN2XHM_B, key_id, inc, 245)    'amps
        AddIt(TABLES, table_name_ElandFlexN2XHM_A, table_name_ElandFlexN2XHM_B, key_id, inc, 284)    'amps
        AddIt(TABLES, table_name_ElandFlexN2XHM_A, table_name_ElandFlexN2XHM_B, key_id, inc, 326)    'amps
        AddIt(TABLES, table_name_ElandFlexN2XHM_A, table_name_ElandFlexN2XHM_B, key_id, inc, 376)    'amps
        AddIt(TABLES, table_name_ElandFlexN2XHM_A, table_name_ElandFlexN2XHM_B, key_id, inc, 441)    'amps

        '=======================================================
        'Column   5
        '=======================================================
        inc = 0
        ' These voltage-drop rows are identical to those of the first single-phase key, including
        ' the factor 2.000; only the current ratings above set the two keys apart.
        AddVdOther(TABLES, table_name_ElandFlexN2XHM_A, table_name_ElandFlexN2XHM_B, key_id, inc, 0.708, 0.000, 2.000)
        AddVdOther(TABLES, table_name_ElandFlexN2XHM_A, table_name_ElandFlexN2XHM_B, key_id, inc, 0.494, 0.000, 2.000)
        AddVdOther(TABLES, table_name_ElandFlexN2XHM_A, table_name_ElandFlexN2XHM_B, key_id, inc, 0.348, 0.000, 2.000)
        AddVdOther(TABLES, table_name_ElandFlexN2XHM_A, table_name_ElandFlexN2XHM_B, key_id, inc, 0.263, 0.000, 2.000)
        AddVdOther(TABLES, table_name_ElandFlexN2XHM_A, table_name_ElandFlexN2XHM_B, key_id, inc, 0.206, 0.000, 2.000)
        AddVdOther(TABLES, table_name_ElandFlexN2XHM_A, table_name_ElandFlexN2XHM_B, key_id, inc, 0.165, 0.000, 2.000)
        AddVdOther(TABLES, table_name_ElandFlexN2XHM_A, table_name_ElandFlexN2XHM_B, key_id, inc, 0.136, 0.000, 2.000)
        AddVdOther(TABLES, table_name_ElandFlexN2XHM_A, table_name_ElandFlexN2XHM_B, key_id, inc, 0.102, 0.000, 2.000)

        key_id = "24/2/3"   '============================ 3 Phase - 3 conductor     SWA cable   =============================================
        ' Fourth and last key; like the second key, it differs from its single-phase partner only
        ' in the last voltage-drop argument.
        TABLES(table_name_ElandFlexN2XHM_A).add(key_id, New ArrayList)


        'Flexible  PVC insulated, halogen free low smoke, Cu 

        TABLES(table_name_ElandFlexN2XHM_A).item(key_id).add(35)      'mm2
        TABLES(table_name_ElandFlexN2XHM_A).item(key_id).add(50)      'mm2
        TABLES(table_name_ElandFlexN2XHM_A).item(key_id).add(70)      'mm2
        TABLES(table_name_ElandFlexN2XHM_A).item(key_id).add(95)      'mm2
        TABLES(table_name_ElandFlexN2XHM_A).item(key_id).add(120)     'mm2
        TABLES(table_name_ElandFlexN2XHM_A).item(key_id).add(150)     'mm2
        TABLES(table_name_ElandFlexN2XHM_A).item(key_id).add(185)     'mm2
        TABLES(table_name_ElandFlexN2XHM_A).item(key_id).add(240)     'mm2


        '=======================================================
        'Column   3   Links
        '=======================================================
        inc = 0
        ' Same eight ratings as the third key, 128 A at 35 mm2 up to 441 A at 240 mm2, in the same
        ' order as the size list.
        AddIt(TABLES, table_name_ElandFlexN2XHM_A, table_name_ElandFlexN2XHM_B, key_id, inc, 128)    'amps
        AddIt(TABLES, table_name_ElandFlexN2XHM_A, table_name_ElandFlexN2XHM_B, key_id, inc, 156)    'amps
        AddIt(TABLES, table_name_ElandFlexN2XHM_A, table_name_ElandFlexN2XHM_B, key_id, inc, 198)    'amps
        AddIt(TABLES, table_name_ElandFlexN2XHM_A, table_name_ElandFlexN2XHM_B, key_id, inc, 245)    'amps
        AddIt(TABLES, table_name_ElandFlexN2XHM_A, table_name_ElandFlexN2XHM_B, key_id, inc, 284)    'amps
        AddIt(TABLES, table_name_ElandFlexN2XHM_A, table_name_ElandFlexN2XHM_B, key_id, inc, 326)    'amps
        AddIt(TABLES, table_name_ElandFlexN2XHM_A, table_name_ElandFlexN2XHM_B, key_id, inc, 376)    'amps
        AddIt(TABLES, table_name_ElandFlexN2XHM_A, table_name_ElandFlexN2XHM_B, key_id, inc, 441)    'amps

        '=======================================================
        'Column   5    Links
        '=======================================================
        inc = 0
        ' Same rows as the third key except for the Math.Sqrt(3) factor, matching how the second
        ' key differs from the first.
        AddVdOther(TABLES, table_name_ElandFlexN2XHM_A, table_name_ElandFlexN2XHM_B, key_id, inc, 0.708, 0.000, Math.Sqrt(3))
        AddVdOther(TABLES, table_name_ElandFlexN2XHM_A, table_name_ElandFlexN2XHM_B, key_id, inc, 0.494, 0.000, Math.Sqrt(3))
        AddVdOther(TABLES, table_name_ElandFlexN2XHM_A, table_name_ElandFlexN2XHM_B, key_id, inc, 0.348, 0.000, Math.Sqrt(3))
        AddVdOther(TABLES, table_name_ElandFlexN2XHM_A, table_name_ElandFlexN2XHM_B, key_id, inc, 0.263, 0.000, Math.Sqrt(3))
        AddVdOther(TABLES, table_name_ElandFlexN2XHM_A, table_name_ElandFlexN2XHM_B, key_id, inc, 0.206, 0.000, Math.Sqrt(3))
        AddVdOther(TABLES, table_name_ElandFlexN2XHM_A, table_name_ElandFlexN2XHM_B, key_id, inc, 0.165, 0.000, Math.Sqrt(3))
        AddVdOther(TABLES, table_name_ElandFlexN2XHM_A, table_name_ElandFlexN2XHM_B, key_id, inc, 0.136, 0.000, Math.Sqrt(3))
        AddVdOther(TABLES, table_name_ElandFlexN2XHM_A, table_name_ElandFlexN2XHM_B, key_id, inc, 0.102, 0.000, Math.Sqrt(3))


        ' The 0 is returned whatever was loaded; a caller that needs to confirm the data is
        ' present has to look up the table names and keys in TABLES.
        Return 0

    End Function

End Module
