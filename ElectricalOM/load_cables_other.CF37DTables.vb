' Builds the lookup tables for one cable family inside a shared Hashtable. It creates two
' sub-tables under fixed keys and fills them for two configuration keys. Each configuration gets
' an ordered list of eight sizes, then eight AddIt values and eight AddVdOther values, in the same
' order. The index i is reset to 0 before each series and passed to every call. A size-to-value
' Dictionary is then stored under a key derived from R_str.
Partial Module load_cables_other
    ''' <summary>
    ''' Hashtable.Add throws on a key that already exists, so this can run only once per TABLES
    ''' instance. It always returns 0.
    ''' </summary>
    Friend Function load_tables_CF37D(ByVal TABLES As Hashtable) As Object

        Dim N_str, R_str As String
        N_str = "CF37-D_A"
        R_str = "CF37-D_B"

        ' Both sub-tables must exist before the late-bound TABLES.Item(...).add calls below can
        ' reach them.
        TABLES.Add(N_str, New Hashtable)
        TABLES.Add(R_str, New Hashtable)

        Dim i As Integer = 0

        Dim field_str As String = "1/1/1"
        'id/laying_id/grouping_id

        TABLES.Item(N_str).add(field_str, New ArrayList)

        ' There are eight ascending sizes. Position k in this list pairs with the kth AddIt value
        ' and the kth AddVdOther value that follow.
        TABLES.Item(N_str).item(field_str).add(1.5)
        TABLES.Item(N_str).item(field_str).add(2.5)
        TABLES.Item(N_str).item(field_str).add(4)
        TABLES.Item(N_str).item(field_str).add(6)
        TABLES.Item(N_str).item(field_str).add(10)
        TABLES.Item(N_str).item(field_str).add(16)
        TABLES.Item(N_str).item(field_str).add(25)
        TABLES.Item(N_str).item(field_str).add(50)

        ' Resetting i to 0 starts the series at the first size position.
        i = 0

        AddIt(TABLES, N_str, R_str, field_str, i, 21)
        AddIt(TABLES, N_str, R_str, field_str, i, 30)
        AddIt(TABLES, N_str, R_str, field_str, i, 41)
        AddIt(TABLES, N_str, R_str, field_str, i, 53)
        AddIt(TABLES, N_str, R_str, field_str, i, 74)
        AddIt(TABLES, N_str, R_str, field_str, i, 99)
        AddIt(TABLES, N_str, R_str, field_str, i, 131)
        AddIt(TABLES, N_str, R_str, field_str, i, 202)

        i = 0

        ' Each value is half the matching entry in the _DC dictionary, for example 33.92 / 2 =
        ' 16.96 for size 1.5. Apart from the key, this block differs from the 1/2/3 block only in
        ' its last argument, 2.
        AddVdOther(TABLES, N_str, R_str, field_str, i, 16.96, 0, 2)
        AddVdOther(TABLES, N_str, R_str, field_str, i, 10.18, 0, 2)
        AddVdOther(TABLES, N_str, R_str, field_str, i, 6.31, 0, 2)
        AddVdOther(TABLES, N_str, R_str, field_str, i, 4.21, 0, 2)
        AddVdOther(TABLES, N_str, R_str, field_str, i, 2.44, 0, 2)
        AddVdOther(TABLES, N_str, R_str, field_str, i, 1.54, 0, 2)
        AddVdOther(TABLES, N_str, R_str, field_str, i, 0.99, 0, 2)
        AddVdOther(TABLES, N_str, R_str, field_str, i, 0.5, 0, 2)


        '------------------------------------------
        field_str = "1/2/3"
        'id/laying_id/grouping_id

        TABLES.Item(N_str).add(field_str, New ArrayList)

        TABLES.Item(N_str).item(field_str).add(1.5)
        TABLES.Item(N_str).item(field_str).add(2.5)
        TABLES.Item(N_str).item(field_str).add(4)
        TABLES.Item(N_str).item(field_str).add(6)
        TABLES.Item(N_str).item(field_str).add(10)
        TABLES.Item(N_str).item(field_str).add(16)
        TABLES.Item(N_str).item(field_str).add(25)
        TABLES.Item(N_str).item(field_str).add(50)

        i = 0

        AddIt(TABLES, N_str, R_str, field_str, i, 21)
        AddIt(TABLES, N_str, R_str, field_str, i, 30)
        AddIt(TABLES, N_str, R_str, field_str, i, 41)
        AddIt(TABLES, N_str, R_str, field_str, i, 53)
        AddIt(TABLES, N_str, R_str, field_str, i, 74)
        AddIt(TABLES, N_str, R_str, field_str, i, 99)
        AddIt(TABLES, N_str, R_str, field_str, i, 131)
        AddIt(TABLES, N_str, R_str, field_str, i, 202)

        i = 0

        ' This block passes Math.Sqrt(3), about 1.732, where the 1/1/1 block passed 2.
        AddVdOther(TABLES, N_str, R_str, field_str, i, 16.96, 0, Math.Sqrt(3))
        AddVdOther(TABLES, N_str, R_str, field_str, i, 10.18, 0, Math.Sqrt(3))
        AddVdOther(TABLES, N_str, R_str, field_str, i, 6.31, 0, Math.Sqrt(3))
        AddVdOther(TABLES, N_str, R_str, field_str, i, 4.21, 0, Math.Sqrt(3))
        AddVdOther(TABLES, N_str, R_str, field_str, i, 2.44, 0, Math.Sqrt(3))
        AddVdOther(TABLES, N_str, R_str, field_str, i, 1.54, 0, Math.Sqrt(3))
        AddVdOther(TABLES, N_str, R_str, field_str, i, 0.99, 0, Math.Sqrt(3))
        AddVdOther(TABLES, N_str, R_str, field_str, i, 0.5, 0, Math.Sqrt(3))

        '---------------------------------------------

        Dim DC_l As New Dictionary(Of Double, Double)
        ' The dictionary is stored under "CF37-D_B_DC" and keyed by size as Double, so a lookup
        ' must use the same numeric size, such as 4 or 1.5.
        TABLES.Add(R_str & "_DC", DC_l)
        DC_l.Add(1.5, 33.92)
        DC_l.Add(2.5, 20.36)
        DC_l.Add(4, 12.62)
        DC_l.Add(6, 8.42)
        DC_l.Add(10, 4.88)
        DC_l.Add(16, 3.08)
        DC_l.Add(25, 1.98)
        DC_l.Add(50, 1)


        Return 0
    End Function


End Module
