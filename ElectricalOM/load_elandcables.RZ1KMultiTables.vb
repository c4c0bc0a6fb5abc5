' Builds the lookup tables for one multicore cable family and registers them in a Hashtable
' supplied by the caller. For each of four arrangement keys, it first stores an ascending list of
' 15 conductor sizes in table "RZ1-K-M_A". It then makes one AddIt call per size for current
' ratings and one AddVdOther call per size for voltage-drop figures, passing both table names to
' the helper module each time. A separate Dictionary of per-size resistance at 20 degrees is
' registered under "RZ1-K-M_B_DC". Every insertion uses Add, so the function can run only once
' against a given TABLES instance; a second run throws at the first duplicate table name.
Imports System.Runtime.Serialization.Formatters.Binary

Partial Module load_elandcables
    ''' <summary>
    ''' Fills TABLES in place: Hashtable is a reference type, so the caller sees every entry added
    ''' here even though it is passed ByVal. With no As clause the function returns Object, and the
    ''' only value it ever returns is 0.
    ''' </summary>
    Function load_table_RZ1_K_M(ByVal TABLES As Hashtable)
        ''''RZ1-K
        'From Multicore to DC (Directly Enterring)
        Dim TABLE_NAME As String = "RZ1-K-M_A"
        Dim TABLE_NAME_B As String = "RZ1-K-M_B"

        'RZ1-K
        TABLES.Add(TABLE_NAME, New Hashtable)
        TABLES.Add(TABLE_NAME_B, New Hashtable)

        ' Reset to 0 before each group of helper calls and passed to every call; nothing else in
        ' this file reads it.
        Dim a As Integer = 0

        '---------------------------AR2000V_Cu-PVC-----------------------------

        'AR2000V_Cu-PVC Multicable
        '1/1/1
        Dim Key As String = "1/1/1"
        ' The chain is late-bound: TABLES.Item returns Object, so .add and .item resolve at run
        ' time against the Hashtable and ArrayList, which needs Option Strict Off; a mistyped
        ' member compiles and fails only when run.
        TABLES.Item(TABLE_NAME).add(Key, New ArrayList)
        ' Sizes go in ascending order from 1.5 to 240, 15 entries per key; literals such as 4 are
        ' boxed as Integer while 1.5 and 2.5 are Double, so the list mixes element types.
        TABLES.Item(TABLE_NAME).item(Key).add(1.5)
        TABLES.Item(TABLE_NAME).item(Key).add(2.5)
        TABLES.Item(TABLE_NAME).item(Key).add(4)
        TABLES.Item(TABLE_NAME).item(Key).add(6)
        TABLES.Item(TABLE_NAME).item(Key).add(10)
        TABLES.Item(TABLE_NAME).item(Key).add(16)
        TABLES.Item(TABLE_NAME).item(Key).add(25)
        TABLES.Item(TABLE_NAME).item(Key).add(35)
        TABLES.Item(TABLE_NAME).item(Key).add(50)
        TABLES.Item(TABLE_NAME).item(Key).add(70)
        TABLES.Item(TABLE_NAME).item(Key).add(95)
        TABLES.Item(TABLE_NAME).item(Key).add(120)
        TABLES.Item(TABLE_NAME).item(Key).add(150)
        TABLES.Item(TABLE_NAME).item(Key).add(185)
        TABLES.Item(TABLE_NAME).item(Key).add(240)
        a = 0 'Current Rating Non-Enclosed

        ' Fifteen calls, one per size in the list above; no size is passed, so only call order and
        ' the trailing comment tie each figure to a size, and adding or removing a size means
        ' changing the list and both call groups together.
        load_data_tables17.AddIt(TABLES, TABLE_NAME, TABLE_NAME_B, Key, a, 24) '1.5mm2
        load_data_tables17.AddIt(TABLES, TABLE_NAME, TABLE_NAME_B, Key, a, 33) '2.5
        load_data_tables17.AddIt(TABLES, TABLE_NAME, TABLE_NAME_B, Key, a, 45) '4
        load_data_tables17.AddIt(TABLES, TABLE_NAME, TABLE_NAME_B, Key, a, 57) '6
        load_data_tables17.AddIt(TABLES, TABLE_NAME, TABLE_NAME_B, Key, a, 79) '10
        load_data_tables17.AddIt(TABLES, TABLE_NAME, TABLE_NAME_B, Key, a, 105) '16
        load_data_tables17.AddIt(TABLES, TABLE_NAME, TABLE_NAME_B, Key, a, 110) '25
        load_data_tables17.AddIt(TABLES, TABLE_NAME, TABLE_NAME_B, Key, a, 137) '35
        load_data_tables17.AddIt(TABLES, TABLE_NAME, TABLE_NAME_B, Key, a, 167) '50
        load_data_tables17.AddIt(TABLES, TABLE_NAME, TABLE_NAME_B, Key, a, 246) '70
        load_data_tables17.AddIt(TABLES, TABLE_NAME, TABLE_NAME_B, Key, a, 298) '95
        load_data_tables17.AddIt(TABLES, TABLE_NAME, TABLE_NAME_B, Key, a, 346) '120
        load_data_tables17.AddIt(TABLES, TABLE_NAME, TABLE_NAME_B, Key, a, 399) '150
        load_data_tables17.AddIt(TABLES, TABLE_NAME, TABLE_NAME_B, Key, a, 456) '185
        load_data_tables17.AddIt(TABLES, TABLE_NAME, TABLE_NAME_B, Key, a, 538) '240

        a = 0 'Voltage Drop
        ' Each figure is half the 20-degree resistance in the DC table for the same size, e.g. 15
        ' for 1.5 (30 / 2) and 0.102528 for 240 (0.205056 / 2). The last argument is 2 here and
        ' for 24/1/1, and Math.Sqrt(3), about 1.732, for 1/2/3 and 24/2/3; the other numeric
        ' arguments are the same in all four blocks.
        load_data_tables17.AddVdOther(TABLES, TABLE_NAME, TABLE_NAME_B, Key, a, 15, 0, 2) '1.5mm2
        load_data_tables17.AddVdOther(TABLES, TABLE_NAME, TABLE_NAME_B, Key, a, 10.2144, 0, 2) '2.5
        load_data_tables17.AddVdOther(TABLES, TABLE_NAME, TABLE_NAME_B, Key, a, 6.336, 0, 2) '4
        load_data_tables17.AddVdOther(TABLES, TABLE_NAME, TABLE_NAME_B, Key, a, 4.224, 0, 2) '6
        load_data_tables17.AddVdOther(TABLES, TABLE_NAME, TABLE_NAME_B, Key, a, 2.4448, 0, 2) '10
        load_data_tables17.AddVdOther(TABLES, TABLE_NAME, TABLE_NAME_B, Key, a, 1.5488, 0, 2) '16
        load_data_tables17.AddVdOther(TABLES, TABLE_NAME, TABLE_NAME_B, Key, a, 0.9984, 0, 2) '25
        load_data_tables17.AddVdOther(TABLES, TABLE_NAME, TABLE_NAME_B, Key, a, 0.70912, 0, 2) '35
        load_data_tables17.AddVdOther(TABLES, TABLE_NAME, TABLE_NAME_B, Key, a, 0.49408, 0, 2) '50
        load_data_tables17.AddVdOther(TABLES, TABLE_NAME, TABLE_NAME_B, Key, a, 0.34816, 0, 2) '70
        load_data_tables17.AddVdOther(TABLES, TABLE_NAME, TABLE_NAME_B, Key, a, 0.26368, 0, 2) '95
        load_data_tables17.AddVdOther(TABLES, TABLE_NAME, TABLE_NAME_B, Key, a, 0.20608, 0, 2) '120
        load_data_tables17.AddVdOther(TABLES, TABLE_NAME, TABLE_NAME_B, Key, a, 0.16512, 0, 2) '150
        load_data_tables17.AddVdOther(TABLES, TABLE_NAME, TABLE_NAME_B, Key, a, 0.13568, 0, 2) '185
        load_data_tables17.AddVdOther(TABLES, TABLE_NAME, TABLE_NAME_B, Key, a, 0.102528, 0, 2) '240


        '1/2/3
        Key = "1/2/3"
        ' Same 15 sizes as 1/1/1; only the current figures for the smaller sizes and the last
        ' voltage-drop argument differ.
        TABLES.Item(TABLE_NAME).add(Key, New ArrayList)
        TABLES.Item(TABLE_NAME).item(Key).add(1.5)
        TABLES.Item(TABLE_NAME).item(Key).add(2.5)
        TABLES.Item(TABLE_NAME).item(Key).add(4)
        TABLES.Item(TABLE_NAME).item(Key).add(6)
        TABLES.Item(TABLE_NAME).item(Key).add(10)
        TABLES.Item(TABLE_NAME).item(Key).add(16)
        TABLES.Item(TABLE_NAME).item(Key).add(25)
        TABLES.Item(TABLE_NAME).item(Key).add(35)
        TABLES.Item(TABLE_NAME).item(Key).add(50)
        TABLES.Item(TABLE_NAME).item(Key).add(70)
        TABLES.Item(TABLE_NAME).item(Key).add(95)
        TABLES.Item(TABLE_NAME).item(Key).add(120)
        TABLES.Item(TABLE_NAME).item(Key).add(150)
        TABLES.Item(TABLE_NAME).item(Key).add(185)
        TABLES.Item(TABLE_NAME).item(Key).add(240)
        a = 0 'Current Rating Non-Enclosed

        ' Against 1/1/1, ratings are lower up to 16 (20 against 24 at 1.5, 87 against 105 at 16)
        ' and identical from 25 upward (110 through 538).
        load_data_tables17.AddIt(TABLES, TABLE_NAME, TABLE_NAME_B, Key, a, 20) '1.5mm2
        load_data_tables17.AddIt(TABLES, TABLE_NAME, TABLE_NAME_B, Key, a, 26) '2.5
        load_data_tables17.AddIt(TABLES, TABLE_NAME, TABLE_NAME_B, Key, a, 36) '4
        load_data_tables17.AddIt(TABLES, TABLE_NAME, TABLE_NAME_B, Key, a, 46) '6
        load_data_tables17.AddIt(TABLES, TABLE_NAME, TABLE_NAME_B, Key, a, 65) '10
        load_data_tables17.AddIt(TABLES, TABLE_NAME, TABLE_NAME_B, Key, a, 87) '16
        load_data_tables17.AddIt(TABLES, TABLE_NAME, TABLE_NAME_B, Key, a, 110) '25
        load_data_tables17.AddIt(TABLES, TABLE_NAME, TABLE_NAME_B, Key, a, 137) '35
        load_data_tables17.AddIt(TABLES, TABLE_NAME, TABLE_NAME_B, Key, a, 167) '50
        load_data_tables17.AddIt(TABLES, TABLE_NAME, TABLE_NAME_B, Key, a, 246) '70
        load_data_tables17.AddIt(TABLES, TABLE_NAME, TABLE_NAME_B, Key, a, 298) '95
        load_data_tables17.AddIt(TABLES, TABLE_NAME, TABLE_NAME_B, Key, a, 346) '120
        load_data_tables17.AddIt(TABLES, TABLE_NAME, TABLE_NAME_B, Key, a, 399) '150
        load_data_tables17.AddIt(TABLES, TABLE_NAME, TABLE_NAME_B, Key, a, 456) '185
        load_data_tables17.AddIt(TABLES, TABLE_NAME, TABLE_NAME_B, Key, a, 538) '240

        a = 0 'Voltage Drop
        ' Math.Sqrt(3) is evaluated on every call; the figures repeat 1/1/1 unchanged, so a change
        ' to any resistance value has to be made in all four blocks and in the DC table alike.
        load_data_tables17.AddVdOther(TABLES, TABLE_NAME, TABLE_NAME_B, Key, a, 15, 0, Math.Sqrt(3)) '1.5mm2
        load_data_tables17.AddVdOther(TABLES, TABLE_NAME, TABLE_NAME_B, Key, a, 10.2144, 0, Math.Sqrt(3)) '2.5
        load_data_tables17.AddVdOther(TABLES, TABLE_NAME, TABLE_NAME_B, Key, a, 6.336, 0, Math.Sqrt(3)) '4
        load_data_tables17.AddVdOther(TABLES, TABLE_NAME, TABLE_NAME_B, Key, a, 4.224, 0, Math.Sqrt(3)) '6
        load_data_tables17.AddVdOther(TABLES, TABLE_NAME, TABLE_NAME_B, Key, a, 2.4448, 0, Math.Sqrt(3)) '10
        load_data_tables17.AddVdOther(TABLES, TABLE_NAME, TABLE_NAME_B, Key, a, 1.5488, 0, Math.Sqrt(3)) '16
        load_data_tables17.AddVdOther(TABLES, TABLE_NAME, TABLE_NAME_B, Key, a, 0.9984, 0, Math.Sqrt(3)) '25
        load_data_tables17.AddVdOther(TABLES, TABLE_NAME, TABLE_NAME_B, Key, a, 0.70912, 0, Math.Sqrt(3)) '35
        load_data_tables17.AddVdOther(TABLES, TABLE_NAME, TABLE_NAME_B, Key, a, 0.49408, 0, Math.Sqrt(3)) '50
        load_data_tables17.AddVdOther(TABLES, TABLE_NAME, TABLE_NAME_B, Key, a, 0.34816, 0, Math.Sqrt(3)) '70
        load_data_tables17.AddVdOther(TABLES, TABLE_NAME, TABLE_NAME_B, Key, a, 0.26368, 0, Math.Sqrt(3)) '95
        load_data_tables17.AddVdOther(TABLES, TABLE_NAME, TABLE_NAME_B, Key, a, 0.20608, 0, Math.Sqrt(3)) '120
        load_data_tables17.AddVdOther(TABLES, TABLE_NAME, TABLE_NAME_B, Key, a, 0.16512, 0, Math.Sqrt(3)) '150
        load_data_tables17.AddVdOther(TABLES, TABLE_NAME, TABLE_NAME_B, Key, a, 0.13568, 0, Math.Sqrt(3)) '185
        load_data_tables17.AddVdOther(TABLES, TABLE_NAME, TABLE_NAME_B, Key, a, 0.102528, 0, Math.Sqrt(3)) '240

        '24/1/1
        Key = "24/1/1"
        ' Third arrangement, again with the full 15-size list; its current figures differ from
        ' both earlier keys.
        TABLES.Item(TABLE_NAME).add(Key, New ArrayList)
        TABLES.Item(TABLE_NAME).item(Key).add(1.5)
        TABLES.Item(TABLE_NAME).item(Key).add(2.5)
        TABLES.Item(TABLE_NAME).item(Key).add(4)
        TABLES.Item(TABLE_NAME).item(Key).add(6)
        TABLES.Item(TABLE_NAME).item(Key).add(10)
        TABLES.Item(TABLE_NAME).item(Key).add(16)
        TABLES.Item(TABLE_NAME).item(Key).add(25)
        TABLES.Item(TABLE_NAME).item(Key).add(35)
        TABLES.Item(TABLE_NAME).item(Key).add(50)
        TABLES.Item(TABLE_NAME).item(Key).add(70)
        TABLES.Item(TABLE_NAME).item(Key).add(95)
        TABLES.Item(TABLE_NAME).item(Key).add(120)
        TABLES.Item(TABLE_NAME).item(Key).add(150)
        TABLES.Item(TABLE_NAME).item(Key).add(185)
        TABLES.Item(TABLE_NAME).item(Key).add(240)
        a = 0 'Current Rating Non-Enclosed

        ' Against 1/1/1, these ratings are higher from 1.5 to 6 (27 against 24 at 1.5) and lower
        ' from 10 upward, with the gap widening to 351 against 538 at 240.
        load_data_tables17.AddIt(TABLES, TABLE_NAME, TABLE_NAME_B, Key, a, 27) '1.5mm2
        load_data_tables17.AddIt(TABLES, TABLE_NAME, TABLE_NAME_B, Key, a, 36) '2.5
        load_data_tables17.AddIt(TABLES, TABLE_NAME, TABLE_NAME_B, Key, a, 46) '4
        load_data_tables17.AddIt(TABLES, TABLE_NAME, TABLE_NAME_B, Key, a, 58) '6
        load_data_tables17.AddIt(TABLES, TABLE_NAME, TABLE_NAME_B, Key, a, 77) '10
        load_data_tables17.AddIt(TABLES, TABLE_NAME, TABLE_NAME_B, Key, a, 100) '16
        load_data_tables17.AddIt(TABLES, TABLE_NAME, TABLE_NAME_B, Key, a, 106) '25
        load_data_tables17.AddIt(TABLES, TABLE_NAME, TABLE_NAME_B, Key, a, 129) '35
        load_data_tables17.AddIt(TABLES, TABLE_NAME, TABLE_NAME_B, Key, a, 152) '50
        load_data_tables17.AddIt(TABLES, TABLE_NAME, TABLE_NAME_B, Key, a, 178) '70
        load_data_tables17.AddIt(TABLES, TABLE_NAME, TABLE_NAME_B, Key, a, 211) '95
        load_data_tables17.AddIt(TABLES, TABLE_NAME, TABLE_NAME_B, Key, a, 240) '120
        load_data_tables17.AddIt(TABLES, TABLE_NAME, TABLE_NAME_B, Key, a, 271) '150
        load_data_tables17.AddIt(TABLES, TABLE_NAME, TABLE_NAME_B, Key, a, 304) '185
        load_data_tables17.AddIt(TABLES, TABLE_NAME, TABLE_NAME_B, Key, a, 351) '240

        a = 0 'Voltage Drop
        ' Identical to the 1/1/1 voltage-drop group, multiplier 2 included; only the current
        ' ratings distinguish these two keys.
        load_data_tables17.AddVdOther(TABLES, TABLE_NAME, TABLE_NAME_B, Key, a, 15, 0, 2) '1.5mm2
        load_data_tables17.AddVdOther(TABLES, TABLE_NAME, TABLE_NAME_B, Key, a, 10.2144, 0, 2) '2.5
        load_data_tables17.AddVdOther(TABLES, TABLE_NAME, TABLE_NAME_B, Key, a, 6.336, 0, 2) '4
        load_data_tables17.AddVdOther(TABLES, TABLE_NAME, TABLE_NAME_B, Key, a, 4.224, 0, 2) '6
        load_data_tables17.AddVdOther(TABLES, TABLE_NAME, TABLE_NAME_B, Key, a, 2.4448, 0, 2) '10
        load_data_tables17.AddVdOther(TABLES, TABLE_NAME, TABLE_NAME_B, Key, a, 1.5488, 0, 2) '16
        load_data_tables17.AddVdOther(TABLES, TABLE_NAME, TABLE_NAME_B, Key, a, 0.9984, 0, 2) '25
        load_data_tables17.AddVdOther(TABLES, TABLE_NAME, TABLE_NAME_B, Key, a, 0.70912, 0, 2) '35
        load_data_tables17.AddVdOther(TABLES, TABLE_NAME, TABLE_NAME_B, Key, a, 0.49408, 0, 2) '50
        load_data_tables17.AddVdOther(TABLES, TABLE_NAME, TABLE_NAME_B, Key, a, 0.34816, 0, 2) '70
        load_data_tables17.AddVdOther(TABLES, TABLE_NAME, TABLE_NAME_B, Key, a, 0.26368, 0, 2) '95
        load_data_tables17.AddVdOther(TABLES, TABLE_NAME, TABLE_NAME_B, Key, a, 0.20608, 0, 2) '120
        load_data_tables17.AddVdOther(TABLES, TABLE_NAME, TABLE_NAME_B, Key, a, 0.16512, 0, 2) '150
        load_data_tables17.AddVdOther(TABLES, TABLE_NAME, TABLE_NAME_B, Key, a, 0.13568, 0, 2) '185
        load_data_tables17.AddVdOther(TABLES, TABLE_NAME, TABLE_NAME_B, Key, a, 0.102528, 0, 2) '240


        '24/2/3
        Key = "24/2/3"
        ' Last arrangement key; after this block Key keeps the value "24/2/3" but is not used
        ' again.
        TABLES.Item(TABLE_NAME).add(Key, New ArrayList)
        TABLES.Item(TABLE_NAME).item(Key).add(1.5)
        TABLES.Item(TABLE_NAME).item(Key).add(2.5)
        TABLES.Item(TABLE_NAME).item(Key).add(4)
        TABLES.Item(TABLE_NAME).item(Key).add(6)
        TABLES.Item(TABLE_NAME).item(Key).add(10)
        TABLES.Item(TABLE_NAME).item(Key).add(16)
        TABLES.Item(TABLE_NAME).item(Key).add(25)
        TABLES.Item(TABLE_NAME).item(Key).add(35)
        TABLES.Item(TABLE_NAME).item(Key).add(50)
        TABLES.Item(TABLE_NAME).item(Key).add(70)
        TABLES.Item(TABLE_NAME).item(Key).add(95)
        TABLES.Item(TABLE_NAME).item(Key).add(120)
        TABLES.Item(TABLE_NAME).item(Key).add(150)
        TABLES.Item(TABLE_NAME).item(Key).add(185)
        TABLES.Item(TABLE_NAME).item(Key).add(240)
        a = 0 'Current Rating Non-Enclosed

        ' From 25 upward these equal the 24/1/1 ratings (106 through 351); below that they are
        ' lower, e.g. 23 against 27 at 1.5 and 82 against 100 at 16.
        load_data_tables17.AddIt(TABLES, TABLE_NAME, TABLE_NAME_B, Key, a, 23) '1.5mm2
        load_data_tables17.AddIt(TABLES, TABLE_NAME, TABLE_NAME_B, Key, a, 30) '2.5
        load_data_tables17.AddIt(TABLES, TABLE_NAME, TABLE_NAME_B, Key, a, 38) '4
        load_data_tables17.AddIt(TABLES, TABLE_NAME, TABLE_NAME_B, Key, a, 48) '6
        load_data_tables17.AddIt(TABLES, TABLE_NAME, TABLE_NAME_B, Key, a, 64) '10
        load_data_tables17.AddIt(TABLES, TABLE_NAME, TABLE_NAME_B, Key, a, 82) '16
        load_data_tables17.AddIt(TABLES, TABLE_NAME, TABLE_NAME_B, Key, a, 106) '25
        load_data_tables17.AddIt(TABLES, TABLE_NAME, TABLE_NAME_B, Key, a, 129) '35
        load_data_tables17.AddIt(TABLES, TABLE_NAME, TABLE_NAME_B, Key, a, 152) '50
        load_data_tables17.AddIt(TABLES, TABLE_NAME, TABLE_NAME_B, Key, a, 178) '70
        load_data_tables17.AddIt(TABLES, TABLE_NAME, TABLE_NAME_B, Key, a, 211) '95
        load_data_tables17.AddIt(TABLES, TABLE_NAME, TABLE_NAME_B, Key, a, 240) '120
        load_data_tables17.AddIt(TABLES, TABLE_NAME, TABLE_NAME_B, Key, a, 271) '150
        load_data_tables17.AddIt(TABLES, TABLE_NAME, TABLE_NAME_B, Key, a, 304) '185
        load_data_tables17.AddIt(TABLES, TABLE_NAME, TABLE_NAME_B, Key, a, 351) '240

        a = 0 'Voltage Drop
        ' Same figures as every other block, with the Math.Sqrt(3) multiplier shared with 1/2/3.
        load_data_tables17.AddVdOther(TABLES, TABLE_NAME, TABLE_NAME_B, Key, a, 15, 0, Math.Sqrt(3)) '1.5mm2
        load_data_tables17.AddVdOther(TABLES, TABLE_NAME, TABLE_NAME_B, Key, a, 10.2144, 0, Math.Sqrt(3)) '2.5
        load_data_tables17.AddVdOther(TABLES, TABLE_NAME, TABLE_NAME_B, Key, a, 6.336, 0, Math.Sqrt(3)) '4
        load_data_tables17.AddVdOther(TABLES, TABLE_NAME, TABLE_NAME_B, Key, a, 4.224, 0, Math.Sqrt(3)) '6
        load_data_tables17.AddVdOther(TABLES, TABLE_NAME, TABLE_NAME_B, Key, a, 2.4448, 0, Math.Sqrt(3)) '10
        load_data_tables17.AddVdOther(TABLES, TABLE_NAME, TABLE_NAME_B, Key, a, 1.5488, 0, Math.Sqrt(3)) '16
        load_data_tables17.AddVdOther(TABLES, TABLE_NAME, TABLE_NAME_B, Key, a, 0.9984, 0, Math.Sqrt(3)) '25
        load_data_tables17.AddVdOther(TABLES, TABLE_NAME, TABLE_NAME_B, Key, a, 0.70912, 0, Math.Sqrt(3)) '35
        load_data_tables17.AddVdOther(TABLES, TABLE_NAME, TABLE_NAME_B, Key, a, 0.49408, 0, Math.Sqrt(3)) '50
        load_data_tables17.AddVdOther(TABLES, TABLE_NAME, TABLE_NAME_B, Key, a, 0.34816, 0, Math.Sqrt(3)) '70
        load_data_tables17.AddVdOther(TABLES, TABLE_NAME, TABLE_NAME_B, Key, a, 0.26368, 0, Math.Sqrt(3)) '95
        load_data_tables17.AddVdOther(TABLES, TABLE_NAME, TABLE_NAME_B, Key, a, 0.20608, 0, Math.Sqrt(3)) '120
        load_data_tables17.AddVdOther(TABLES, TABLE_NAME, TABLE_NAME_B, Key, a, 0.16512, 0, Math.Sqrt(3)) '150
        load_data_tables17.AddVdOther(TABLES, TABLE_NAME, TABLE_NAME_B, Key, a, 0.13568, 0, Math.Sqrt(3)) '185
        load_data_tables17.AddVdOther(TABLES, TABLE_NAME, TABLE_NAME_B, Key, a, 0.102528, 0, Math.Sqrt(3)) '240


        '--------------------RZ1_Cu_Supper-100_Angel-Cables-----------------------
        'RZ1_Cu_Supper-100_Angel-Cables
        Dim DCTABLE As New Dictionary(Of Double, Double)
        ' The dictionary is registered before it is filled; TABLES holds a reference to this same
        ' object, so the entries added in the With block below are visible through TABLES
        ' afterwards. Add throws if this name already exists.
        TABLES.Add("RZ1-K-M_B_DC", DCTABLE)

        ' Keys are Double, so Integer literals such as 4 widen to 4.0; a lookup must pass a Double
        ' exactly equal to the key, which works for 1.5 and 2.5 because both are exactly
        ' representable. Dictionary.Add throws on a repeated size.
        With DCTABLE
            'CSA as numbers, Resistance at 20deg.
            .Add(1.5, 30)
            ' Each resistance is exactly twice the first voltage-drop figure for that size above,
            ' e.g. 20.4288 = 2 × 10.2144, so the two sets must be edited together.
            .Add(2.5, 20.4288)
            .Add(4, 12.672)
            .Add(6, 8.448)
            .Add(10, 4.8896)
            .Add(16, 3.0976)
            .Add(25, 1.9968)
            .Add(35, 1.41824)
            .Add(50, 0.98816)
            .Add(70, 0.69632)
            .Add(95, 0.52736)
            .Add(120, 0.41216)
            .Add(150, 0.33024)
            .Add(185, 0.27136)
            ' Largest size; the dictionary has the same 15 sizes as each per-key list, in the same
            ' ascending order.
            .Add(240, 0.205056)
        End With
        ' Reached only if every Add above succeeded; a duplicate key throws earlier and leaves
        ' TABLES holding whatever was added before the failure.
        Return 0
    End Function

End Module
