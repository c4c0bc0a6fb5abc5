' Builds lookup tables for two keyed series, "1/1/1" and "1/2/3", inside a caller-supplied
' Hashtable, and adds a third table keyed directly by size. Both series are stored in the nested
' Hashtables "PROTOMONT_M_A" and "PROTOMONT_M_B". For each series key, a list of 15 sizes goes
' into table A. Then 15 AddIt calls and 15 AddVdOther calls receive both table names, the key, a
' running row and one value each, with row reset to 0 before every series. The "PROTOMONT_M_B_DC"
' dictionary maps the same 15 sizes straight to values, and the function returns 0 when it
' finishes.
Partial Module load_cables_other

    Friend Function load_tablesPROTOMONT_M(ByVal TABLES As Hashtable)

        Dim tablename_A = "PROTOMONT_M_A"
        Dim tablename_B = "PROTOMONT_M_B"
        ' Hashtable.Add throws ArgumentException on a key already present, so a second call with
        ' the same TABLES fails here before anything else is added.
        TABLES.Add(tablename_A, New Hashtable)
        TABLES.Add(tablename_B, New Hashtable)
        Dim row As Integer = 0
        Dim line As String
        ' Every table access below goes through Object, because Hashtable values are typed Object,
        ' so the .add and .item calls are late-bound.
        line = "1/1/1"

        ' The list holds boxed Double values for 1.5 and 2.5 but boxed Integer values for 4
        ' through 240. Code that reads entries back as one fixed type must convert them.
        TABLES(tablename_A).add(line, New ArrayList)
        TABLES(tablename_A).item(line).add(1.5)
        TABLES(tablename_A).item(line).add(2.5)
        TABLES(tablename_A).item(line).add(4)
        TABLES(tablename_A).item(line).add(6)
        TABLES(tablename_A).item(line).add(10)
        TABLES(tablename_A).item(line).add(16)
        TABLES(tablename_A).item(line).add(25)
        TABLES(tablename_A).item(line).add(35)
        TABLES(tablename_A).item(line).add(50)
        TABLES(tablename_A).item(line).add(70)
        TABLES(tablename_A).item(line).add(95)
        TABLES(tablename_A).item(line).add(120)
        TABLES(tablename_A).item(line).add(150)
        TABLES(tablename_A).item(line).add(185)
        TABLES(tablename_A).item(line).add(240)


        ' Row is set back to 0 before each series of calls, so every run of 15 calls starts with
        ' row at 0.
        row = 0

        ' There are 15 AddIt calls, the same count as the 15 sizes just listed for this key, and
        ' each receives both table names.
        AddIt(TABLES, tablename_A, tablename_B, line, row, 23.0)
        AddIt(TABLES, tablename_A, tablename_B, line, row, 30.0)
        AddIt(TABLES, tablename_A, tablename_B, line, row, 41.0)
        AddIt(TABLES, tablename_A, tablename_B, line, row, 53.0)
        AddIt(TABLES, tablename_A, tablename_B, line, row, 74.0)
        AddIt(TABLES, tablename_A, tablename_B, line, row, 99.0)
        AddIt(TABLES, tablename_A, tablename_B, line, row, 131.0)
        AddIt(TABLES, tablename_A, tablename_B, line, row, 162.0)
        AddIt(TABLES, tablename_A, tablename_B, line, row, 202.0)
        AddIt(TABLES, tablename_A, tablename_B, line, row, 250.0)
        AddIt(TABLES, tablename_A, tablename_B, line, row, 301.0)
        AddIt(TABLES, tablename_A, tablename_B, line, row, 352.0)
        AddIt(TABLES, tablename_A, tablename_B, line, row, 404.0)
        AddIt(TABLES, tablename_A, tablename_B, line, row, 461.0)
        AddIt(TABLES, tablename_A, tablename_B, line, row, 547.0)


        ' Row is reset again here so the AddVdOther series also starts at 0, separately from the
        ' AddIt series above.
        row = 0

        ' Each call passes a value, then 0, then 2. The "1/2/3" series below passes the same 15
        ' values and the 0 but gives Math.Sqrt(3) in place of the 2.
        AddVdOther(TABLES, tablename_A, tablename_B, line, row, 16.96, 0, 2)
        AddVdOther(TABLES, tablename_A, tablename_B, line, row, 10.18, 0, 2)
        AddVdOther(TABLES, tablename_A, tablename_B, line, row, 6.31, 0, 2)
        AddVdOther(TABLES, tablename_A, tablename_B, line, row, 4.21, 0, 2)
        AddVdOther(TABLES, tablename_A, tablename_B, line, row, 2.44, 0, 2)
        AddVdOther(TABLES, tablename_A, tablename_B, line, row, 1.54, 0, 2)
        AddVdOther(TABLES, tablename_A, tablename_B, line, row, 0.99, 0, 2)
        AddVdOther(TABLES, tablename_A, tablename_B, line, row, 0.71, 0, 2)
        AddVdOther(TABLES, tablename_A, tablename_B, line, row, 0.49, 0, 2)
        AddVdOther(TABLES, tablename_A, tablename_B, line, row, 0.35, 0, 2)
        AddVdOther(TABLES, tablename_A, tablename_B, line, row, 0.26, 0, 2)
        AddVdOther(TABLES, tablename_A, tablename_B, line, row, 0.21, 0, 2)
        AddVdOther(TABLES, tablename_A, tablename_B, line, row, 0.16, 0, 2)
        AddVdOther(TABLES, tablename_A, tablename_B, line, row, 0.14, 0, 2)
        AddVdOther(TABLES, tablename_A, tablename_B, line, row, 0.1, 0, 2)


        ' The second key repeats the same 15 sizes and the same AddIt values as "1/1/1". Only the
        ' last AddVdOther argument differs between the two series.
        line = "1/2/3"

        TABLES(tablename_A).add(line, New ArrayList)
        TABLES(tablename_A).item(line).add(1.5)
        TABLES(tablename_A).item(line).add(2.5)
        TABLES(tablename_A).item(line).add(4)
        TABLES(tablename_A).item(line).add(6)
        TABLES(tablename_A).item(line).add(10)
        TABLES(tablename_A).item(line).add(16)
        TABLES(tablename_A).item(line).add(25)
        TABLES(tablename_A).item(line).add(35)
        TABLES(tablename_A).item(line).add(50)
        TABLES(tablename_A).item(line).add(70)
        TABLES(tablename_A).item(line).add(95)
        TABLES(tablename_A).item(line).add(120)
        TABLES(tablename_A).item(line).add(150)
        TABLES(tablename_A).item(line).add(185)
        TABLES(tablename_A).item(line).add(240)


        row = 0

        AddIt(TABLES, tablename_A, tablename_B, line, row, 23.0)
        AddIt(TABLES, tablename_A, tablename_B, line, row, 30.0)
        AddIt(TABLES, tablename_A, tablename_B, line, row, 41.0)
        AddIt(TABLES, tablename_A, tablename_B, line, row, 53.0)
        AddIt(TABLES, tablename_A, tablename_B, line, row, 74.0)
        AddIt(TABLES, tablename_A, tablename_B, line, row, 99.0)
        AddIt(TABLES, tablename_A, tablename_B, line, row, 131.0)
        AddIt(TABLES, tablename_A, tablename_B, line, row, 162.0)
        AddIt(TABLES, tablename_A, tablename_B, line, row, 202.0)
        AddIt(TABLES, tablename_A, tablename_B, line, row, 250.0)
        AddIt(TABLES, tablename_A, tablename_B, line, row, 301.0)
        AddIt(TABLES, tablename_A, tablename_B, line, row, 352.0)
        AddIt(TABLES, tablename_A, tablename_B, line, row, 404.0)
        AddIt(TABLES, tablename_A, tablename_B, line, row, 461.0)
        AddIt(TABLES, tablename_A, tablename_B, line, row, 547.0)

        row = 0

        ' Math.Sqrt(3) is evaluated again on every call and comes out the same each time.
        AddVdOther(TABLES, tablename_A, tablename_B, line, row, 16.96, 0, Math.Sqrt(3))
        AddVdOther(TABLES, tablename_A, tablename_B, line, row, 10.18, 0, Math.Sqrt(3))
        AddVdOther(TABLES, tablename_A, tablename_B, line, row, 6.31, 0, Math.Sqrt(3))
        AddVdOther(TABLES, tablename_A, tablename_B, line, row, 4.21, 0, Math.Sqrt(3))
        AddVdOther(TABLES, tablename_A, tablename_B, line, row, 2.44, 0, Math.Sqrt(3))
        AddVdOther(TABLES, tablename_A, tablename_B, line, row, 1.54, 0, Math.Sqrt(3))
        AddVdOther(TABLES, tablename_A, tablename_B, line, row, 0.99, 0, Math.Sqrt(3))
        AddVdOther(TABLES, tablename_A, tablename_B, line, row, 0.71, 0, Math.Sqrt(3))
        AddVdOther(TABLES, tablename_A, tablename_B, line, row, 0.49, 0, Math.Sqrt(3))
        AddVdOther(TABLES, tablename_A, tablename_B, line, row, 0.35, 0, Math.Sqrt(3))
        AddVdOther(TABLES, tablename_A, tablename_B, line, row, 0.26, 0, Math.Sqrt(3))
        AddVdOther(TABLES, tablename_A, tablename_B, line, row, 0.21, 0, Math.Sqrt(3))
        AddVdOther(TABLES, tablename_A, tablename_B, line, row, 0.16, 0, Math.Sqrt(3))
        AddVdOther(TABLES, tablename_A, tablename_B, line, row, 0.14, 0, Math.Sqrt(3))
        AddVdOther(TABLES, tablename_A, tablename_B, line, row, 0.1, 0, Math.Sqrt(3))

        ' Unlike A and B, this table is a typed Dictionary keyed by Double size, so a lookup must
        ' supply an exactly equal Double key.
        Dim htable As Dictionary(Of Double, Double)

        htable = New Dictionary(Of Double, Double)
        ' The dictionary is stored before it is filled, and TABLES keeps the same object, so the
        ' Adds below are visible through TABLES.
        TABLES.Add("PROTOMONT_M_B_DC", htable)

        ' Each value here is twice the matching AddVdOther value in the series above. For example,
        ' size 1.5 maps to 33.92, which is 2 × 16.96, and size 240 maps to 0.2, which is 2 × 0.1.
        htable.Add(1.5, 33.92)
        htable.Add(2.5, 20.36)
        htable.Add(4.0, 12.62)
        htable.Add(6.0, 8.42)
        htable.Add(10.0, 4.88)
        htable.Add(16.0, 3.08)
        htable.Add(25.0, 1.98)
        htable.Add(35.0, 1.42)
        htable.Add(50.0, 0.98)
        htable.Add(70.0, 0.7)
        htable.Add(95.0, 0.52)
        htable.Add(120.0, 0.42)
        htable.Add(150.0, 0.32)
        htable.Add(185.0, 0.28)
        htable.Add(240.0, 0.2)

        ' The result is 0 on every path that completes. Duplicate keys surface as exceptions from
        ' Add rather than as a different return value.
        Return 0

    End Function

End Module
