' Registers lookup tables for one cable family in a shared Hashtable: two nested Hashtables under
' the names built below, plus a Double-to-Double dictionary under a third key. For each of the two
' row keys ("1/1/1" and "1/2/3"), nineteen ascending values from 1.5 to 630 are written into the
' first nested table. AddIt and AddVdOther are then each called once per value, in the same order,
' with the shared ind set back to 0 before each series. The function can run only once per TABLES
' instance, because every Add on a key that already exists throws.
Imports MiviTro.Geometry


Partial Module load_cables_other




    ''' <summary>
    ''' Fills TABLES in place and always returns 0. With no declared return type the result is an
    ''' Object, so callers receive a boxed Integer.
    ''' </summary>
    Function load_tablesH07RN_F_S_60(ByVal TABLES As Hashtable)
        Dim gama_a As String
        Dim gama_b As String
        gama_a = "H07RN-F-S-60_A"
        gama_b = "H07RN-F-S-60_B"
        Dim ind As Integer = 0
        ' Both nested tables are created before any row is written, because every AddIt and
        ' AddVdOther call below receives both keys. A second call with the same TABLES fails here
        ' with an ArgumentException from Hashtable.Add.
        TABLES.Add(gama_a, New Hashtable)
        TABLES.Add(gama_b, New Hashtable)

        Dim S As String
        S = "1/1/1"
        ' TABLES(gama_a) is typed Object, so .add and .Item are resolved by late binding. The
        ' nineteen values below must stay ascending and in step with the nineteen AddIt and
        ' AddVdOther calls that follow, one call per value in the same order.
        TABLES(gama_a).add(S, New ArrayList)
        TABLES(gama_a).Item(S).add(1.5)
        TABLES(gama_a).Item(S).add(2.5)
        TABLES(gama_a).Item(S).add(4)
        TABLES(gama_a).Item(S).add(6)
        TABLES(gama_a).Item(S).add(10)
        TABLES(gama_a).Item(S).add(16)
        TABLES(gama_a).Item(S).add(25)
        TABLES(gama_a).Item(S).add(35)
        TABLES(gama_a).Item(S).add(50)
        TABLES(gama_a).Item(S).add(70)
        TABLES(gama_a).Item(S).add(95)
        TABLES(gama_a).Item(S).add(120)
        TABLES(gama_a).Item(S).add(150)
        TABLES(gama_a).Item(S).add(185)
        TABLES(gama_a).Item(S).add(240)
        TABLES(gama_a).Item(S).add(300)
        TABLES(gama_a).Item(S).add(400)
        TABLES(gama_a).Item(S).add(500)
        TABLES(gama_a).Item(S).add(630)

        ' ind is passed to every AddIt call and is set to 0 before the series. The numbers rise
        ' with the list, from 19 at the first position to 784 at the last.
        ind = 0
        AddIt(TABLES, gama_a, gama_b, S, ind, 19)
        AddIt(TABLES, gama_a, gama_b, S, ind, 26)
        AddIt(TABLES, gama_a, gama_b, S, ind, 34)
        AddIt(TABLES, gama_a, gama_b, S, ind, 43)
        AddIt(TABLES, gama_a, gama_b, S, ind, 60)
        AddIt(TABLES, gama_a, gama_b, S, ind, 79)
        AddIt(TABLES, gama_a, gama_b, S, ind, 104)
        AddIt(TABLES, gama_a, gama_b, S, ind, 129)
        AddIt(TABLES, gama_a, gama_b, S, ind, 162)
        AddIt(TABLES, gama_a, gama_b, S, ind, 202)
        AddIt(TABLES, gama_a, gama_b, S, ind, 240)
        AddIt(TABLES, gama_a, gama_b, S, ind, 280)
        AddIt(TABLES, gama_a, gama_b, S, ind, 321)
        AddIt(TABLES, gama_a, gama_b, S, ind, 363)
        AddIt(TABLES, gama_a, gama_b, S, ind, 433)
        AddIt(TABLES, gama_a, gama_b, S, ind, 497)
        AddIt(TABLES, gama_a, gama_b, S, ind, 586)
        AddIt(TABLES, gama_a, gama_b, S, ind, 670)
        AddIt(TABLES, gama_a, gama_b, S, ind, 784)

        ' Every call here passes 0 as the second number and 2 as the last. The first numbers fall
        ' as the list rises, from 15.417 to 0.033, and each is exactly half the DC entry at the
        ' same position (15.417 × 2 = 30.834).
        ind = 0
        AddVdOther(TABLES, gama_a, gama_b, S, ind, 15.417, 0, 2)
        AddVdOther(TABLES, gama_a, gama_b, S, ind, 9.25, 0, 2)
        AddVdOther(TABLES, gama_a, gama_b, S, ind, 5.738, 0, 2)
        AddVdOther(TABLES, gama_a, gama_b, S, ind, 3.825, 0, 2)
        AddVdOther(TABLES, gama_a, gama_b, S, ind, 2.214, 0, 2)
        AddVdOther(TABLES, gama_a, gama_b, S, ind, 1.403, 0, 2)
        AddVdOther(TABLES, gama_a, gama_b, S, ind, 0.904, 0, 2)
        AddVdOther(TABLES, gama_a, gama_b, S, ind, 0.642, 0, 2)
        AddVdOther(TABLES, gama_a, gama_b, S, ind, 0.447, 0, 2)
        AddVdOther(TABLES, gama_a, gama_b, S, ind, 0.315, 0, 2)
        AddVdOther(TABLES, gama_a, gama_b, S, ind, 0.239, 0, 2)
        AddVdOther(TABLES, gama_a, gama_b, S, ind, 0.187, 0, 2)
        AddVdOther(TABLES, gama_a, gama_b, S, ind, 0.15, 0, 2)
        AddVdOther(TABLES, gama_a, gama_b, S, ind, 0.123, 0, 2)
        AddVdOther(TABLES, gama_a, gama_b, S, ind, 0.093, 0, 2)
        AddVdOther(TABLES, gama_a, gama_b, S, ind, 0.074, 0, 2)
        AddVdOther(TABLES, gama_a, gama_b, S, ind, 0.056, 0, 2)
        AddVdOther(TABLES, gama_a, gama_b, S, ind, 0.045, 0, 2)
        AddVdOther(TABLES, gama_a, gama_b, S, ind, 0.033, 0, 2)


        ' The same nineteen values are stored again under a new row key in gama_a. Because S now
        ' holds this key, every call below writes under "1/2/3" instead of "1/1/1".
        S = "1/2/3"
        TABLES(gama_a).add(S, New ArrayList)
        TABLES(gama_a).Item(S).add(1.5)
        TABLES(gama_a).Item(S).add(2.5)
        TABLES(gama_a).Item(S).add(4)
        TABLES(gama_a).Item(S).add(6)
        TABLES(gama_a).Item(S).add(10)
        TABLES(gama_a).Item(S).add(16)
        TABLES(gama_a).Item(S).add(25)
        TABLES(gama_a).Item(S).add(35)
        TABLES(gama_a).Item(S).add(50)
        TABLES(gama_a).Item(S).add(70)
        TABLES(gama_a).Item(S).add(95)
        TABLES(gama_a).Item(S).add(120)
        TABLES(gama_a).Item(S).add(150)
        TABLES(gama_a).Item(S).add(185)
        TABLES(gama_a).Item(S).add(240)
        TABLES(gama_a).Item(S).add(300)
        TABLES(gama_a).Item(S).add(400)
        TABLES(gama_a).Item(S).add(500)
        TABLES(gama_a).Item(S).add(630)

        ' Each number here is lower than its "1/1/1" counterpart at the same position, for example
        ' 16.5 against 19 at the first position and 742 against 784 at the last.
        ind = 0
        AddIt(TABLES, gama_a, gama_b, S, ind, 16.5)
        AddIt(TABLES, gama_a, gama_b, S, ind, 22)
        AddIt(TABLES, gama_a, gama_b, S, ind, 30)
        AddIt(TABLES, gama_a, gama_b, S, ind, 38)
        AddIt(TABLES, gama_a, gama_b, S, ind, 53)
        AddIt(TABLES, gama_a, gama_b, S, ind, 71)
        AddIt(TABLES, gama_a, gama_b, S, ind, 94)
        AddIt(TABLES, gama_a, gama_b, S, ind, 117)
        AddIt(TABLES, gama_a, gama_b, S, ind, 148)
        AddIt(TABLES, gama_a, gama_b, S, ind, 185)
        AddIt(TABLES, gama_a, gama_b, S, ind, 222)
        AddIt(TABLES, gama_a, gama_b, S, ind, 260)
        AddIt(TABLES, gama_a, gama_b, S, ind, 300)
        AddIt(TABLES, gama_a, gama_b, S, ind, 341)
        AddIt(TABLES, gama_a, gama_b, S, ind, 407)
        AddIt(TABLES, gama_a, gama_b, S, ind, 468)
        AddIt(TABLES, gama_a, gama_b, S, ind, 553)
        AddIt(TABLES, gama_a, gama_b, S, ind, 634)
        AddIt(TABLES, gama_a, gama_b, S, ind, 742)

        ind = 0
        ' These use the same first numbers as the "1/1/1" series. Only the last argument changes,
        ' from 2 to Math.Sqrt(3), which is about 1.732.
        AddVdOther(TABLES, gama_a, gama_b, S, ind, 15.417, 0, Math.Sqrt(3))
        AddVdOther(TABLES, gama_a, gama_b, S, ind, 9.25, 0, Math.Sqrt(3))
        AddVdOther(TABLES, gama_a, gama_b, S, ind, 5.738, 0, Math.Sqrt(3))
        AddVdOther(TABLES, gama_a, gama_b, S, ind, 3.825, 0, Math.Sqrt(3))
        AddVdOther(TABLES, gama_a, gama_b, S, ind, 2.214, 0, Math.Sqrt(3))
        AddVdOther(TABLES, gama_a, gama_b, S, ind, 1.403, 0, Math.Sqrt(3))
        AddVdOther(TABLES, gama_a, gama_b, S, ind, 0.904, 0, Math.Sqrt(3))
        AddVdOther(TABLES, gama_a, gama_b, S, ind, 0.642, 0, Math.Sqrt(3))
        AddVdOther(TABLES, gama_a, gama_b, S, ind, 0.447, 0, Math.Sqrt(3))
        AddVdOther(TABLES, gama_a, gama_b, S, ind, 0.315, 0, Math.Sqrt(3))
        AddVdOther(TABLES, gama_a, gama_b, S, ind, 0.239, 0, Math.Sqrt(3))
        AddVdOther(TABLES, gama_a, gama_b, S, ind, 0.187, 0, Math.Sqrt(3))
        AddVdOther(TABLES, gama_a, gama_b, S, ind, 0.15, 0, Math.Sqrt(3))
        AddVdOther(TABLES, gama_a, gama_b, S, ind, 0.123, 0, Math.Sqrt(3))
        AddVdOther(TABLES, gama_a, gama_b, S, ind, 0.093, 0, Math.Sqrt(3))
        AddVdOther(TABLES, gama_a, gama_b, S, ind, 0.074, 0, Math.Sqrt(3))
        AddVdOther(TABLES, gama_a, gama_b, S, ind, 0.056, 0, Math.Sqrt(3))
        AddVdOther(TABLES, gama_a, gama_b, S, ind, 0.045, 0, Math.Sqrt(3))
        AddVdOther(TABLES, gama_a, gama_b, S, ind, 0.033, 0, Math.Sqrt(3))

        ' This table is stored under its own top-level key, not inside gama_b, and is a
        ' Dictionary(Of Double, Double) rather than a Hashtable. Readers must cast it to that type
        ' and look up with a Double key such as 2.5.
        Dim TABLES_DC As New Generic.Dictionary(Of Double, Double)
        TABLES.Add("H07RN-F-S-60_B_DC", TABLES_DC)


        ' Each value is twice the first AddVdOther argument at the same position: 1.5 maps to
        ' 30.834 = 2 × 15.417, and 630 maps to 0.066 = 2 × 0.033. Dictionary.Add throws on a
        ' repeated key.
        TABLES_DC.Add(1.5, 30.834)
        TABLES_DC.Add(2.5, 18.5)
        TABLES_DC.Add(4, 11.476)
        TABLES_DC.Add(6, 7.65)
        TABLES_DC.Add(10, 4.428)
        TABLES_DC.Add(16, 2.806)
        TABLES_DC.Add(25, 1.808)
        TABLES_DC.Add(35, 1.284)
        TABLES_DC.Add(50, 0.894)
        TABLES_DC.Add(70, 0.63)
        TABLES_DC.Add(95, 0.478)
        TABLES_DC.Add(120, 0.374)
        TABLES_DC.Add(150, 0.3)
        TABLES_DC.Add(185, 0.246)
        TABLES_DC.Add(240, 0.186)
        TABLES_DC.Add(300, 0.148)
        TABLES_DC.Add(400, 0.112)
        TABLES_DC.Add(500, 0.09)
        TABLES_DC.Add(630, 0.066)
        ' The return value is the same in every case, so a failure shows only as an exception from
        ' one of the Add calls above.
        Return 0
    End Function


End Module
