' Fills a shared Hashtable with lookup data for one cable family under two keys, each holding its
' own nested Hashtable. Six blocks then follow one pattern. Each block adds an ArrayList of eight
' conductor sizes under a key string in the first nested table. It then makes eight AddIt calls
' with one integer each, and eight AddVdOther calls with three numbers each, all for that key.
' Each series is in the same order as the size list. Nothing here writes to the second nested
' table directly; AddIt and AddVdOther are the only code handed its key.
Partial Module load_cables_other

    ''' <summary>
    ''' TABLES is passed by value, but Hashtable is a reference type, so every Add lands in the
    ''' caller's object. Hashtable.Add throws ArgumentException on an existing key, so calling this
    ''' twice on the same table fails at the very first Add. There is no As clause, so the return
    ''' type is Object.
    ''' </summary>
    Friend Function load_tables_Nordic_AXQJ(ByVal TABLES As Hashtable)
        ' Both keys must be absent from TABLES beforehand. Both are passed to every helper call
        ' below, so those calls can reach either nested table.
        Dim cableCodeKey_A As String = "Nordic_AXQJ_A"
        Dim cableCodeKey_B As String = "Nordic_AXQJ_B"
        'adding collections of tables
        TABLES.Add(cableCodeKey_A, New Hashtable)
        ' Both nested tables start empty; the six key strings below are added only to the first
        ' one here.
        TABLES.Add(cableCodeKey_B, New Hashtable)
        ' i goes into every AddIt and AddVdOther call and is set back to zero before each series
        ' of eight, so each series starts from the same position as the size list.
        Dim i As Integer = 0
        'Nordic_AXQJ
        i = 0
        ' cs is reassigned for each of the six blocks, and each block adds its key before any
        ' helper call uses it.
        Dim cs As String = "1/1/1"
        ' Item returns Object, so the add and item calls on it are late-bound and resolved at run
        ' time. This needs Option Strict Off, and a misspelt member name would fail only when the
        ' line runs.
        TABLES.Item(cableCodeKey_A).add(cs, New ArrayList)
        ' Sizes go in ascending order from 50 to 300. Inserting a size means inserting a value at
        ' the same position in the AddIt and AddVdOther series too.
        TABLES.Item(cableCodeKey_A).item(cs).add(50) 'σε mm²
        TABLES.Item(cableCodeKey_A).item(cs).add(70) 'σε mm²
        TABLES.Item(cableCodeKey_A).item(cs).add(95) 'σε mm²
        TABLES.Item(cableCodeKey_A).item(cs).add(120) 'σε mm²
        TABLES.Item(cableCodeKey_A).item(cs).add(150) 'σε mm²
        TABLES.Item(cableCodeKey_A).item(cs).add(185) 'σε mm²
        TABLES.Item(cableCodeKey_A).item(cs).add(240) 'σε mm²
        TABLES.Item(cableCodeKey_A).item(cs).add(300) 'σε mm²
        i = 0
        ' One rating per size, rising with it: 158 goes with 50 mm² and 506 with 300 mm².
        AddIt(TABLES, cableCodeKey_A, cableCodeKey_B, cs, i, 158)
        AddIt(TABLES, cableCodeKey_A, cableCodeKey_B, cs, i, 196)
        AddIt(TABLES, cableCodeKey_A, cableCodeKey_B, cs, i, 234)
        AddIt(TABLES, cableCodeKey_A, cableCodeKey_B, cs, i, 269)
        AddIt(TABLES, cableCodeKey_A, cableCodeKey_B, cs, i, 300)
        AddIt(TABLES, cableCodeKey_A, cableCodeKey_B, cs, i, 325)
        AddIt(TABLES, cableCodeKey_A, cableCodeKey_B, cs, i, 398)
        AddIt(TABLES, cableCodeKey_A, cableCodeKey_B, cs, i, 506)
        ' Reset again so the AddVdOther series starts at the same position the ratings did.
        i = 0
        ' The first two arguments fall as size grows, from 1.65 and 0.16 at 50 mm² down to 0.23
        ' and 0.125 at 300 mm². The third argument is 1 for the three smallest sizes.
        AddVdOther(TABLES, cableCodeKey_A, cableCodeKey_B, cs, i, 1.65, 0.16, 1)
        AddVdOther(TABLES, cableCodeKey_A, cableCodeKey_B, cs, i, 1.1, 0.155, 1)
        AddVdOther(TABLES, cableCodeKey_A, cableCodeKey_B, cs, i, 0.82, 0.15, 1)
        ' From 120 mm² on, the third argument becomes 2 * Sqrt(3), about 3.4641. The same switch
        ' appears in 23/1/1 and 24/1/1, while every x/2/3 block keeps 1 throughout.
        AddVdOther(TABLES, cableCodeKey_A, cableCodeKey_B, cs, i, 0.56, 0.13, 2 * System.Math.Sqrt(3))
        AddVdOther(TABLES, cableCodeKey_A, cableCodeKey_B, cs, i, 0.45, 0.13, 2 * System.Math.Sqrt(3))
        AddVdOther(TABLES, cableCodeKey_A, cableCodeKey_B, cs, i, 0.37, 0.13, 2 * System.Math.Sqrt(3))
        AddVdOther(TABLES, cableCodeKey_A, cableCodeKey_B, cs, i, 0.28, 0.125, 2 * System.Math.Sqrt(3))
        AddVdOther(TABLES, cableCodeKey_A, cableCodeKey_B, cs, i, 0.23, 0.125, 2 * System.Math.Sqrt(3))
        'Nordic_AXQJ
        i = 0
        ' Same sizes and ratings as 1/1/1; only the AddVdOther values differ.
        cs = "1/2/3"
        TABLES.Item(cableCodeKey_A).add(cs, New ArrayList)
        TABLES.Item(cableCodeKey_A).item(cs).add(50) 'σε mm²
        TABLES.Item(cableCodeKey_A).item(cs).add(70) 'σε mm²
        TABLES.Item(cableCodeKey_A).item(cs).add(95) 'σε mm²
        TABLES.Item(cableCodeKey_A).item(cs).add(120) 'σε mm²
        TABLES.Item(cableCodeKey_A).item(cs).add(150) 'σε mm²
        TABLES.Item(cableCodeKey_A).item(cs).add(185) 'σε mm²
        TABLES.Item(cableCodeKey_A).item(cs).add(240) 'σε mm²
        TABLES.Item(cableCodeKey_A).item(cs).add(300) 'σε mm²
        i = 0
        AddIt(TABLES, cableCodeKey_A, cableCodeKey_B, cs, i, 158)
        AddIt(TABLES, cableCodeKey_A, cableCodeKey_B, cs, i, 196)
        AddIt(TABLES, cableCodeKey_A, cableCodeKey_B, cs, i, 234)
        AddIt(TABLES, cableCodeKey_A, cableCodeKey_B, cs, i, 269)
        AddIt(TABLES, cableCodeKey_A, cableCodeKey_B, cs, i, 300)
        AddIt(TABLES, cableCodeKey_A, cableCodeKey_B, cs, i, 325)
        AddIt(TABLES, cableCodeKey_A, cableCodeKey_B, cs, i, 398)
        AddIt(TABLES, cableCodeKey_A, cableCodeKey_B, cs, i, 506)
        i = 0
        ' Against 1/1/1, the first two arguments are lower for the three smallest sizes, for
        ' example 1.4 and 0.135 against 1.65 and 0.16 at 50 mm². From 120 mm² they match, and the
        ' third argument stays 1 throughout.
        AddVdOther(TABLES, cableCodeKey_A, cableCodeKey_B, cs, i, 1.4, 0.135, 1)
        AddVdOther(TABLES, cableCodeKey_A, cableCodeKey_B, cs, i, 0.96, 0.135, 1)
        AddVdOther(TABLES, cableCodeKey_A, cableCodeKey_B, cs, i, 0.71, 0.13, 1)
        AddVdOther(TABLES, cableCodeKey_A, cableCodeKey_B, cs, i, 0.56, 0.13, 1)
        AddVdOther(TABLES, cableCodeKey_A, cableCodeKey_B, cs, i, 0.45, 0.13, 1)
        AddVdOther(TABLES, cableCodeKey_A, cableCodeKey_B, cs, i, 0.37, 0.13, 1)
        AddVdOther(TABLES, cableCodeKey_A, cableCodeKey_B, cs, i, 0.28, 0.125, 1)
        AddVdOther(TABLES, cableCodeKey_A, cableCodeKey_B, cs, i, 0.23, 0.125, 1)
        'Nordic_AXQJ
        i = 0
        ' Ratings here are lower than in the 1/x blocks at every size, for example 117 against 158
        ' at 50 mm². The AddVdOther series repeats that of 1/1/1.
        cs = "23/1/1"
        TABLES.Item(cableCodeKey_A).add(cs, New ArrayList)
        TABLES.Item(cableCodeKey_A).item(cs).add(50) 'σε mm²
        TABLES.Item(cableCodeKey_A).item(cs).add(70) 'σε mm²
        TABLES.Item(cableCodeKey_A).item(cs).add(95) 'σε mm²
        TABLES.Item(cableCodeKey_A).item(cs).add(120) 'σε mm²
        TABLES.Item(cableCodeKey_A).item(cs).add(150) 'σε mm²
        TABLES.Item(cableCodeKey_A).item(cs).add(185) 'σε mm²
        TABLES.Item(cableCodeKey_A).item(cs).add(240) 'σε mm²
        TABLES.Item(cableCodeKey_A).item(cs).add(300) 'σε mm²
        i = 0
        AddIt(TABLES, cableCodeKey_A, cableCodeKey_B, cs, i, 117)
        AddIt(TABLES, cableCodeKey_A, cableCodeKey_B, cs, i, 144)
        AddIt(TABLES, cableCodeKey_A, cableCodeKey_B, cs, i, 172)
        AddIt(TABLES, cableCodeKey_A, cableCodeKey_B, cs, i, 197)
        AddIt(TABLES, cableCodeKey_A, cableCodeKey_B, cs, i, 220)
        AddIt(TABLES, cableCodeKey_A, cableCodeKey_B, cs, i, 250)
        AddIt(TABLES, cableCodeKey_A, cableCodeKey_B, cs, i, 290)
        AddIt(TABLES, cableCodeKey_A, cableCodeKey_B, cs, i, 326)
        i = 0
        AddVdOther(TABLES, cableCodeKey_A, cableCodeKey_B, cs, i, 1.65, 0.16, 1)
        AddVdOther(TABLES, cableCodeKey_A, cableCodeKey_B, cs, i, 1.1, 0.155, 1)
        AddVdOther(TABLES, cableCodeKey_A, cableCodeKey_B, cs, i, 0.82, 0.15, 1)
        AddVdOther(TABLES, cableCodeKey_A, cableCodeKey_B, cs, i, 0.56, 0.13, 2 * System.Math.Sqrt(3))
        AddVdOther(TABLES, cableCodeKey_A, cableCodeKey_B, cs, i, 0.45, 0.13, 2 * System.Math.Sqrt(3))
        AddVdOther(TABLES, cableCodeKey_A, cableCodeKey_B, cs, i, 0.37, 0.13, 2 * System.Math.Sqrt(3))
        AddVdOther(TABLES, cableCodeKey_A, cableCodeKey_B, cs, i, 0.28, 0.125, 2 * System.Math.Sqrt(3))
        AddVdOther(TABLES, cableCodeKey_A, cableCodeKey_B, cs, i, 0.23, 0.125, 2 * System.Math.Sqrt(3))
        'Nordic_AXQJ
        i = 0
        ' Same ratings as 23/1/1 and the same AddVdOther series as 1/2/3.
        cs = "23/2/3"
        TABLES.Item(cableCodeKey_A).add(cs, New ArrayList)
        TABLES.Item(cableCodeKey_A).item(cs).add(50) 'σε mm²
        TABLES.Item(cableCodeKey_A).item(cs).add(70) 'σε mm²
        TABLES.Item(cableCodeKey_A).item(cs).add(95) 'σε mm²
        TABLES.Item(cableCodeKey_A).item(cs).add(120) 'σε mm²
        TABLES.Item(cableCodeKey_A).item(cs).add(150) 'σε mm²
        TABLES.Item(cableCodeKey_A).item(cs).add(185) 'σε mm²
        TABLES.Item(cableCodeKey_A).item(cs).add(240) 'σε mm²
        TABLES.Item(cableCodeKey_A).item(cs).add(300) 'σε mm²
        i = 0
        AddIt(TABLES, cableCodeKey_A, cableCodeKey_B, cs, i, 117)
        AddIt(TABLES, cableCodeKey_A, cableCodeKey_B, cs, i, 144)
        AddIt(TABLES, cableCodeKey_A, cableCodeKey_B, cs, i, 172)
        AddIt(TABLES, cableCodeKey_A, cableCodeKey_B, cs, i, 197)
        AddIt(TABLES, cableCodeKey_A, cableCodeKey_B, cs, i, 220)
        AddIt(TABLES, cableCodeKey_A, cableCodeKey_B, cs, i, 250)
        AddIt(TABLES, cableCodeKey_A, cableCodeKey_B, cs, i, 290)
        AddIt(TABLES, cableCodeKey_A, cableCodeKey_B, cs, i, 326)
        i = 0
        AddVdOther(TABLES, cableCodeKey_A, cableCodeKey_B, cs, i, 1.4, 0.135, 1)
        AddVdOther(TABLES, cableCodeKey_A, cableCodeKey_B, cs, i, 0.96, 0.135, 1)
        AddVdOther(TABLES, cableCodeKey_A, cableCodeKey_B, cs, i, 0.71, 0.13, 1)
        AddVdOther(TABLES, cableCodeKey_A, cableCodeKey_B, cs, i, 0.56, 0.13, 1)
        AddVdOther(TABLES, cableCodeKey_A, cableCodeKey_B, cs, i, 0.45, 0.13, 1)
        AddVdOther(TABLES, cableCodeKey_A, cableCodeKey_B, cs, i, 0.37, 0.13, 1)
        AddVdOther(TABLES, cableCodeKey_A, cableCodeKey_B, cs, i, 0.28, 0.125, 1)
        AddVdOther(TABLES, cableCodeKey_A, cableCodeKey_B, cs, i, 0.23, 0.125, 1)
        'Nordic_AXQJ
        i = 0
        ' The lowest ratings of the six blocks, running from 106 at 50 mm² to 286 at 300 mm². The
        ' AddVdOther series repeats that of 1/1/1 and 23/1/1.
        cs = "24/1/1"
        TABLES.Item(cableCodeKey_A).add(cs, New ArrayList)
        TABLES.Item(cableCodeKey_A).item(cs).add(50) 'σε mm²
        TABLES.Item(cableCodeKey_A).item(cs).add(70) 'σε mm²
        TABLES.Item(cableCodeKey_A).item(cs).add(95) 'σε mm²
        TABLES.Item(cableCodeKey_A).item(cs).add(120) 'σε mm²
        TABLES.Item(cableCodeKey_A).item(cs).add(150) 'σε mm²
        TABLES.Item(cableCodeKey_A).item(cs).add(185) 'σε mm²
        TABLES.Item(cableCodeKey_A).item(cs).add(240) 'σε mm²
        TABLES.Item(cableCodeKey_A).item(cs).add(300) 'σε mm²
        i = 0
        ' Each value here is below its counterpart in 23/1/1, for example 286 against 326 at 300
        ' mm².
        AddIt(TABLES, cableCodeKey_A, cableCodeKey_B, cs, i, 106)
        AddIt(TABLES, cableCodeKey_A, cableCodeKey_B, cs, i, 130)
        AddIt(TABLES, cableCodeKey_A, cableCodeKey_B, cs, i, 154)
        AddIt(TABLES, cableCodeKey_A, cableCodeKey_B, cs, i, 174)
        AddIt(TABLES, cableCodeKey_A, cableCodeKey_B, cs, i, 197)
        AddIt(TABLES, cableCodeKey_A, cableCodeKey_B, cs, i, 220)
        AddIt(TABLES, cableCodeKey_A, cableCodeKey_B, cs, i, 253)
        AddIt(TABLES, cableCodeKey_A, cableCodeKey_B, cs, i, 286)
        i = 0
        AddVdOther(TABLES, cableCodeKey_A, cableCodeKey_B, cs, i, 1.65, 0.16, 1)
        AddVdOther(TABLES, cableCodeKey_A, cableCodeKey_B, cs, i, 1.1, 0.155, 1)
        AddVdOther(TABLES, cableCodeKey_A, cableCodeKey_B, cs, i, 0.82, 0.15, 1)
        AddVdOther(TABLES, cableCodeKey_A, cableCodeKey_B, cs, i, 0.56, 0.13, 2 * System.Math.Sqrt(3))
        AddVdOther(TABLES, cableCodeKey_A, cableCodeKey_B, cs, i, 0.45, 0.13, 2 * System.Math.Sqrt(3))
        AddVdOther(TABLES, cableCodeKey_A, cableCodeKey_B, cs, i, 0.37, 0.13, 2 * System.Math.Sqrt(3))
        AddVdOther(TABLES, cableCodeKey_A, cableCodeKey_B, cs, i, 0.28, 0.125, 2 * System.Math.Sqrt(3))
        AddVdOther(TABLES, cableCodeKey_A, cableCodeKey_B, cs, i, 0.23, 0.125, 2 * System.Math.Sqrt(3))
        'Nordic_AXQJ
        i = 0
        cs = "24/2/3"
        TABLES.Item(cableCodeKey_A).add(cs, New ArrayList)
        TABLES.Item(cableCodeKey_A).item(cs).add(50) 'σε mm²
        TABLES.Item(cableCodeKey_A).item(cs).add(70) 'σε mm²
        TABLES.Item(cableCodeKey_A).item(cs).add(95) 'σε mm²
        TABLES.Item(cableCodeKey_A).item(cs).add(120) 'σε mm²
        TABLES.Item(cableCodeKey_A).item(cs).add(150) 'σε mm²
        TABLES.Item(cableCodeKey_A).item(cs).add(185) 'σε mm²
        TABLES.Item(cableCodeKey_A).item(cs).add(240) 'σε mm²
        TABLES.Item(cableCodeKey_A).item(cs).add(300) 'σε mm²
        i = 0
        ' These ratings repeat those of 24/1/1, not those of 1/1/1 or 1/2/3. For
        ' example, 106 here at 50 mm² against 158 in 1/1/1.
        AddIt(TABLES, cableCodeKey_A, cableCodeKey_B, cs, i, 106)
        AddIt(TABLES, cableCodeKey_A, cableCodeKey_B, cs, i, 130)
        AddIt(TABLES, cableCodeKey_A, cableCodeKey_B, cs, i, 154)
        AddIt(TABLES, cableCodeKey_A, cableCodeKey_B, cs, i, 174)
        AddIt(TABLES, cableCodeKey_A, cableCodeKey_B, cs, i, 197)
        AddIt(TABLES, cableCodeKey_A, cableCodeKey_B, cs, i, 220)
        AddIt(TABLES, cableCodeKey_A, cableCodeKey_B, cs, i, 253)
        AddIt(TABLES, cableCodeKey_A, cableCodeKey_B, cs, i, 286)
        i = 0
        ' This series repeats that of 1/2/3 and 23/2/3.
        AddVdOther(TABLES, cableCodeKey_A, cableCodeKey_B, cs, i, 1.4, 0.135, 1)
        AddVdOther(TABLES, cableCodeKey_A, cableCodeKey_B, cs, i, 0.96, 0.135, 1)
        AddVdOther(TABLES, cableCodeKey_A, cableCodeKey_B, cs, i, 0.71, 0.13, 1)
        AddVdOther(TABLES, cableCodeKey_A, cableCodeKey_B, cs, i, 0.56, 0.13, 1)
        AddVdOther(TABLES, cableCodeKey_A, cableCodeKey_B, cs, i, 0.45, 0.13, 1)
        AddVdOther(TABLES, cableCodeKey_A, cableCodeKey_B, cs, i, 0.37, 0.13, 1)
        AddVdOther(TABLES, cableCodeKey_A, cableCodeKey_B, cs, i, 0.28, 0.125, 1)
        AddVdOther(TABLES, cableCodeKey_A, cableCodeKey_B, cs, i, 0.23, 0.125, 1)


        ' Reached only if every Add succeeded. A duplicate-key exception earlier leaves TABLES
        ' holding whatever entries were added before it.
        Return 0
    End Function

End Module
