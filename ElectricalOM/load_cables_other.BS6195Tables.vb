' Fills the Hashtable it is given with cable data for the two keys "1/1/1" and "1/2/3". For each
' key, it first stores an ordered list of 19 cross-section sizes under table "EN60228_A". It then
' makes one AddIt call and one AddVdOther call per size, in the same order, passing both table
' names, the key and a counter. Last, it adds a size-to-value Dictionary under "EN60228_B_DC". The
' caller owns the Hashtable, and all tables are added to that shared instance.
Partial Module load_cables_other
    ''' <summary>
    ''' Has no declared return type, so it returns Object, and the only value it ever returns is 0.
    ''' The lookups such as TABLES(tablename).add are late-bound calls on Object, so this compiles
    ''' only with Option Strict Off. Hashtable.Add throws ArgumentException when a key already
    ''' exists, so a second call on the same TABLES fails at the first Add below.
    ''' </summary>
    Friend Function load_tablesBS6195(ByVal TABLES As Hashtable)
        Dim tablename As String = "EN60228_A"
        Dim tablename2 As String = "EN60228_B"
        ' Both tables are created before any helper call, because AddIt and AddVdOther receive
        ' both names and the key.
        TABLES.Add(tablename, New Hashtable)
        TABLES.Add(tablename2, New Hashtable)

        Dim i As Integer = 0
        ' The key is reused for table A's list and for every helper call below until it is
        ' reassigned to "1/2/3".
        Dim key As String = "1/1/1"
        ' The sizes are added in ascending order from 1.5 to 630. That gives 19 entries, and each
        ' later run of helper calls has one call per entry, in the same order.
        TABLES(tablename).add(key, New ArrayList)
        TABLES(tablename).item(key).add(1.5)
        TABLES(tablename).item(key).add(2.5)
        TABLES(tablename).item(key).add(4)
        TABLES(tablename).item(key).add(6)
        TABLES(tablename).item(key).add(10)
        TABLES(tablename).item(key).add(16)
        TABLES(tablename).item(key).add(25)
        TABLES(tablename).item(key).add(35)
        TABLES(tablename).item(key).add(50)
        TABLES(tablename).item(key).add(70)
        TABLES(tablename).item(key).add(95)
        TABLES(tablename).item(key).add(120)
        TABLES(tablename).item(key).add(150)
        TABLES(tablename).item(key).add(185)
        TABLES(tablename).item(key).add(240)
        TABLES(tablename).item(key).add(300)
        TABLES(tablename).item(key).add(400)
        TABLES(tablename).item(key).add(500)
        TABLES(tablename).item(key).add(630)

        ' The counter is set back to 0 before each run of helper calls, so every run starts from
        ' the same index value. The trailing comment on each call names the size that row belongs
        ' to, and the passed values rise with size, from 25 up to 1141.
        i = 0
        AddIt(TABLES, tablename, tablename2, key, i, 25) '1.5
        AddIt(TABLES, tablename, tablename2, key, i, 34) '2.5
        AddIt(TABLES, tablename, tablename2, key, i, 46) '4
        AddIt(TABLES, tablename, tablename2, key, i, 58) '6
        AddIt(TABLES, tablename, tablename2, key, i, 80) '10
        AddIt(TABLES, tablename, tablename2, key, i, 108) '16
        AddIt(TABLES, tablename, tablename2, key, i, 147) '25
        AddIt(TABLES, tablename, tablename2, key, i, 182) '35
        AddIt(TABLES, tablename, tablename2, key, i, 220) '50
        AddIt(TABLES, tablename, tablename2, key, i, 282) '70
        AddIt(TABLES, tablename, tablename2, key, i, 343) '95
        AddIt(TABLES, tablename, tablename2, key, i, 398) '120
        AddIt(TABLES, tablename, tablename2, key, i, 459) '150
        AddIt(TABLES, tablename, tablename2, key, i, 523) '185
        AddIt(TABLES, tablename, tablename2, key, i, 618) '240
        AddIt(TABLES, tablename, tablename2, key, i, 713) '300
        AddIt(TABLES, tablename, tablename2, key, i, 855) '400
        AddIt(TABLES, tablename, tablename2, key, i, 986) '500
        AddIt(TABLES, tablename, tablename2, key, i, 1141) '630

        ' The fourth argument after the counter varies per size, and the last two stay fixed at 0
        ' and 2 for key "1/1/1". Each value here is half of the matching "_DC" entry further down.
        ' For example, 17.024 for size 1.5 doubles to 34.048.
        i = 0
        AddVdOther(TABLES, tablename, tablename2, key, i, 17.024, 0, 2) '1.5
        AddVdOther(TABLES, tablename, tablename2, key, i, 10.2144, 0, 2) '2.5
        AddVdOther(TABLES, tablename, tablename2, key, i, 6.336, 0, 2) '4
        AddVdOther(TABLES, tablename, tablename2, key, i, 4.224, 0, 2) '6
        AddVdOther(TABLES, tablename, tablename2, key, i, 2.4448, 0, 2) '10
        AddVdOther(TABLES, tablename, tablename2, key, i, 1.5488, 0, 2) '16
        AddVdOther(TABLES, tablename, tablename2, key, i, 0.9984, 0, 2) '25
        AddVdOther(TABLES, tablename, tablename2, key, i, 0.70912, 0, 2) '35
        AddVdOther(TABLES, tablename, tablename2, key, i, 0.49408, 0, 2) '50
        AddVdOther(TABLES, tablename, tablename2, key, i, 0.34816, 0, 2) '70
        AddVdOther(TABLES, tablename, tablename2, key, i, 0.26368, 0, 2) '95
        AddVdOther(TABLES, tablename, tablename2, key, i, 0.20608, 0, 2) '120
        AddVdOther(TABLES, tablename, tablename2, key, i, 0.16512, 0, 2) '150
        AddVdOther(TABLES, tablename, tablename2, key, i, 0.13568, 0, 2) '185
        AddVdOther(TABLES, tablename, tablename2, key, i, 0.102528, 0, 2) '240
        AddVdOther(TABLES, tablename, tablename2, key, i, 0.082048, 0, 2) '300
        AddVdOther(TABLES, tablename, tablename2, key, i, 0.062208, 0, 2) '400
        AddVdOther(TABLES, tablename, tablename2, key, i, 0.049152, 0, 2) '500
        AddVdOther(TABLES, tablename, tablename2, key, i, 0.036736, 0, 2) '630

        ' The second key gets its own list in table A, holding the same 19 sizes as "1/1/1". Table
        ' A must not already contain "1/2/3", or this Add throws.
        key = "1/2/3"
        TABLES(tablename).add(key, New ArrayList)
        TABLES(tablename).item(key).add(1.5)
        TABLES(tablename).item(key).add(2.5)
        TABLES(tablename).item(key).add(4)
        TABLES(tablename).item(key).add(6)
        TABLES(tablename).item(key).add(10)
        TABLES(tablename).item(key).add(16)
        TABLES(tablename).item(key).add(25)
        TABLES(tablename).item(key).add(35)
        TABLES(tablename).item(key).add(50)
        TABLES(tablename).item(key).add(70)
        TABLES(tablename).item(key).add(95)
        TABLES(tablename).item(key).add(120)
        TABLES(tablename).item(key).add(150)
        TABLES(tablename).item(key).add(185)
        TABLES(tablename).item(key).add(240)
        TABLES(tablename).item(key).add(300)
        TABLES(tablename).item(key).add(400)
        TABLES(tablename).item(key).add(500)
        TABLES(tablename).item(key).add(630)

        ' Each value in this run for "1/2/3" is lower than the one for the same size under
        ' "1/1/1". For example, size 1.5 gets 22 instead of 25, and size 630 gets 1047 instead of
        ' 1141.
        i = 0
        AddIt(TABLES, tablename, tablename2, key, i, 22) '1.5
        AddIt(TABLES, tablename, tablename2, key, i, 30) '2.5
        AddIt(TABLES, tablename, tablename2, key, i, 41) '4
        AddIt(TABLES, tablename, tablename2, key, i, 53) '6
        AddIt(TABLES, tablename, tablename2, key, i, 73) '10
        AddIt(TABLES, tablename, tablename2, key, i, 97) '16
        AddIt(TABLES, tablename, tablename2, key, i, 128) '25
        AddIt(TABLES, tablename, tablename2, key, i, 160) '35
        AddIt(TABLES, tablename, tablename2, key, i, 197) '50
        AddIt(TABLES, tablename, tablename2, key, i, 254) '70
        AddIt(TABLES, tablename, tablename2, key, i, 311) '95
        AddIt(TABLES, tablename, tablename2, key, i, 364) '120
        AddIt(TABLES, tablename, tablename2, key, i, 422) '150
        AddIt(TABLES, tablename, tablename2, key, i, 485) '185
        AddIt(TABLES, tablename, tablename2, key, i, 577) '240
        AddIt(TABLES, tablename, tablename2, key, i, 670) '300
        AddIt(TABLES, tablename, tablename2, key, i, 790) '400
        AddIt(TABLES, tablename, tablename2, key, i, 908) '500
        AddIt(TABLES, tablename, tablename2, key, i, 1047) '630

        i = 0
        ' The per-size values are the same as in the "1/1/1" run, but the last argument is
        ' Sqrt(3), about 1.732, instead of 2. That last argument is the only thing that differs
        ' between the two keys' AddVdOther calls.
        AddVdOther(TABLES, tablename, tablename2, key, i, 17.024, 0, (System.Math.Sqrt(3))) '1.5
        AddVdOther(TABLES, tablename, tablename2, key, i, 10.2144, 0, (System.Math.Sqrt(3))) '2.5
        AddVdOther(TABLES, tablename, tablename2, key, i, 6.336, 0, (System.Math.Sqrt(3))) '4
        AddVdOther(TABLES, tablename, tablename2, key, i, 4.224, 0, (System.Math.Sqrt(3))) '6
        AddVdOther(TABLES, tablename, tablename2, key, i, 2.4448, 0, (System.Math.Sqrt(3))) '10
        AddVdOther(TABLES, tablename, tablename2, key, i, 1.5488, 0, (System.Math.Sqrt(3))) '16
        AddVdOther(TABLES, tablename, tablename2, key, i, 0.9984, 0, (System.Math.Sqrt(3))) '25
        AddVdOther(TABLES, tablename, tablename2, key, i, 0.70912, 0, (System.Math.Sqrt(3))) '35
        AddVdOther(TABLES, tablename, tablename2, key, i, 0.49408, 0, (System.Math.Sqrt(3))) '50
        AddVdOther(TABLES, tablename, tablename2, key, i, 0.34816, 0, (System.Math.Sqrt(3))) '70
        AddVdOther(TABLES, tablename, tablename2, key, i, 0.26368, 0, (System.Math.Sqrt(3))) '95
        AddVdOther(TABLES, tablename, tablename2, key, i, 0.20608, 0, (System.Math.Sqrt(3))) '120
        AddVdOther(TABLES, tablename, tablename2, key, i, 0.16512, 0, (System.Math.Sqrt(3))) '150
        AddVdOther(TABLES, tablename, tablename2, key, i, 0.13568, 0, (System.Math.Sqrt(3))) '185
        AddVdOther(TABLES, tablename, tablename2, key, i, 0.102528, 0, (System.Math.Sqrt(3))) '240
        AddVdOther(TABLES, tablename, tablename2, key, i, 0.082048, 0, (System.Math.Sqrt(3))) '300
        AddVdOther(TABLES, tablename, tablename2, key, i, 0.062208, 0, (System.Math.Sqrt(3))) '400
        AddVdOther(TABLES, tablename, tablename2, key, i, 0.049152, 0, (System.Math.Sqrt(3))) '500
        AddVdOther(TABLES, tablename, tablename2, key, i, 0.036736, 0, (System.Math.Sqrt(3))) '630

        ' A typed Dictionary is used here, unlike the ArrayLists above, and it is keyed by size.
        Dim values As New Generic.Dictionary(Of Double, Double)
        ' The Dictionary is stored in TABLES before it is filled. Because the stored object is the
        ' same reference, the entries added below are visible under "EN60228_B_DC".
        TABLES.Add(tablename2 & "_DC", values)

        ' Each value is twice the matching first value passed to AddVdOther, and the sizes are the
        ' same 19 used for both keys. For example, 1.5 maps to 34.048, which is 2 × 17.024, and
        ' 630 maps to 0.073472, which is 2 × 0.036736. The keys are Doubles, so a lookup must use
        ' the exact size value, such as 2.5, to match.
        values.Add(1.5, 34.048)
        values.Add(2.5, 20.4288)
        values.Add(4, 12.672)
        values.Add(6, 8.448)
        values.Add(10, 4.8896)
        values.Add(16, 3.0976)
        values.Add(25, 1.9968)
        values.Add(35, 1.41824)
        values.Add(50, 0.98816)
        values.Add(70, 0.69632)
        values.Add(95, 0.52736)
        values.Add(120, 0.41216)
        values.Add(150, 0.33024)
        values.Add(185, 0.27136)
        values.Add(240, 0.205056)
        values.Add(300, 0.164096)
        values.Add(400, 0.124416)
        values.Add(500, 0.098304)
        values.Add(630, 0.073472)

        ' The constant 0 carries no status, since every failure above surfaces as an exception
        ' instead.
        Return 0
    End Function

End Module
