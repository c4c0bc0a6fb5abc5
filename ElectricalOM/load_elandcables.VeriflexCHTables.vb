' Builds lookup tables for one cable family and registers them in a Hashtable supplied by the
' caller, under three keys. For each of four slash-separated keys, it first stores a list of 15
' cross sections in the "_A" table. It then passes two 15-value numeric series through AddIt and
' AddVdOther. Each of those calls receives the shared TABLES, both table names, the current key
' and the added counter. Finally, a Double-to-Double dictionary keyed by the same cross sections
' is stored under "VeriflexCH_B_DC". Every access to the inner tables works through late binding
' on the Object values held in the Hashtable.
Partial Module load_elandcables

    ''' <summary>
    ''' Fills TABLES in place and always returns 0, and with no As clause the return type is Object.
    ''' Hashtable.Add throws ArgumentException for a key that already exists, so running this twice
    ''' on the same TABLES fails at the first Add.
    ''' </summary>
    Friend Function load_tablesEland_VeriflexCH(TABLES As Hashtable)

        ' Name of the inner table that holds the list of cross sections for each key.
        Dim base1 As String = "VeriflexCH_A"
        ' Name of the second inner table, which is passed to every AddIt and AddVdOther call. The
        ' literal key used in the DC section extends this name with "_DC".
        Dim basemore As String = "VeriflexCH_B"

        ' Both inner tables start empty. Their values come back as Object, so the later .add and
        ' .item calls are resolved at run time.
        TABLES.Add(base1, New Hashtable)
        TABLES.Add(basemore, New Hashtable)

        ' Assigned only in the DC section near the end.
        Dim s As Dictionary(Of Double, Double)

        ' Counter handed to each AddIt and AddVdOther call. It is set back to 0 before every
        ' 15-call series, so each series starts from the same value.
        Dim added As Integer = 0
        ' Current key. It is later reassigned to "1/2/3", "3/1/1" and "3/2/3", which gives four
        ' blocks of identical shape.
        Dim str As String = "1/1/1"

        'cross sections
        TABLES(base1).add(str, New ArrayList)
        ' The literals go into an ArrayList, so 1.5 and 2.5 are boxed as Double while whole
        ' numbers such as 4 are boxed as Integer. The list therefore holds a mix of both types, in
        ' ascending order, 15 entries in all.
        TABLES(base1).item(str).add(1.5)
        TABLES(base1).item(str).add(2.5)
        TABLES(base1).item(str).add(4)
        TABLES(base1).item(str).add(6)
        TABLES(base1).item(str).add(10)
        TABLES(base1).item(str).add(16)
        TABLES(base1).item(str).add(25)
        TABLES(base1).item(str).add(35)
        TABLES(base1).item(str).add(50)
        TABLES(base1).item(str).add(70)
        TABLES(base1).item(str).add(95)
        TABLES(base1).item(str).add(120)
        TABLES(base1).item(str).add(150)
        TABLES(base1).item(str).add(185)
        TABLES(base1).item(str).add(240)

        '---------------------------------------------------------------------------------
        added = 0
        ' Fifteen values, matching the 15 entries of the cross-section list above in count, rising
        ' from 18 to 453. The "1/2/3" block repeats this exact series.
        AddIt(TABLES, base1, basemore, str, added, 18)
        AddIt(TABLES, base1, basemore, str, added, 26)
        AddIt(TABLES, base1, basemore, str, added, 34)
        AddIt(TABLES, base1, basemore, str, added, 44)
        AddIt(TABLES, base1, basemore, str, added, 61)
        AddIt(TABLES, base1, basemore, str, added, 82)
        AddIt(TABLES, base1, basemore, str, added, 108)
        AddIt(TABLES, base1, basemore, str, added, 135)
        AddIt(TABLES, base1, basemore, str, added, 168)
        AddIt(TABLES, base1, basemore, str, added, 207)
        AddIt(TABLES, base1, basemore, str, added, 250)
        AddIt(TABLES, base1, basemore, str, added, 292)
        AddIt(TABLES, base1, basemore, str, added, 335)
        AddIt(TABLES, base1, basemore, str, added, 382)
        AddIt(TABLES, base1, basemore, str, added, 453)

        ' Reset so the second series does not continue from whatever count the first series left.
        added = 0
        ' The first argument falls from 16.436 to 0.099 over 15 calls, and this sequence is the
        ' same in all four blocks. The second argument is always 0, and the third is 2 for keys
        ' ending in "/1/1". Each first argument is exactly half the value stored for the same
        ' section in the DC dictionary, e.g. 16.436 × 2 = 32.872 for section 1.5.
        AddVdOther(TABLES, base1, basemore, str, added, 16.436, 0, 2)
        AddVdOther(TABLES, base1, basemore, str, added, 9.8617, 0, 2)
        AddVdOther(TABLES, base1, basemore, str, added, 6.1172, 0, 2)
        AddVdOther(TABLES, base1, basemore, str, added, 4.0781, 0, 2)
        AddVdOther(TABLES, base1, basemore, str, added, 2.3604, 0, 2)
        AddVdOther(TABLES, base1, basemore, str, added, 1.4953, 0, 2)
        AddVdOther(TABLES, base1, basemore, str, added, 0.9639, 0, 2)
        AddVdOther(TABLES, base1, basemore, str, added, 0.6846, 0, 2)
        AddVdOther(TABLES, base1, basemore, str, added, 0.477, 0, 2)
        AddVdOther(TABLES, base1, basemore, str, added, 0.3361, 0, 2)
        AddVdOther(TABLES, base1, basemore, str, added, 0.2546, 0, 2)
        AddVdOther(TABLES, base1, basemore, str, added, 0.199, 0, 2)
        AddVdOther(TABLES, base1, basemore, str, added, 0.1594, 0, 2)
        AddVdOther(TABLES, base1, basemore, str, added, 0.131, 0, 2)
        AddVdOther(TABLES, base1, basemore, str, added, 0.099, 0, 2)

        ' Second block. Its cross sections and AddIt series match the "1/1/1" block.
        str = "1/2/3"
        'cross sections
        TABLES(base1).add(str, New ArrayList)
        TABLES(base1).item(str).add(1.5)
        TABLES(base1).item(str).add(2.5)
        TABLES(base1).item(str).add(4)
        TABLES(base1).item(str).add(6)
        TABLES(base1).item(str).add(10)
        TABLES(base1).item(str).add(16)
        TABLES(base1).item(str).add(25)
        TABLES(base1).item(str).add(35)
        TABLES(base1).item(str).add(50)
        TABLES(base1).item(str).add(70)
        TABLES(base1).item(str).add(95)
        TABLES(base1).item(str).add(120)
        TABLES(base1).item(str).add(150)
        TABLES(base1).item(str).add(185)
        TABLES(base1).item(str).add(240)

        '---------------------------------------------------------------------------------

        added = 0
        AddIt(TABLES, base1, basemore, str, added, 18)
        AddIt(TABLES, base1, basemore, str, added, 26)
        AddIt(TABLES, base1, basemore, str, added, 34)
        AddIt(TABLES, base1, basemore, str, added, 44)
        AddIt(TABLES, base1, basemore, str, added, 61)
        AddIt(TABLES, base1, basemore, str, added, 82)
        AddIt(TABLES, base1, basemore, str, added, 108)
        AddIt(TABLES, base1, basemore, str, added, 135)
        AddIt(TABLES, base1, basemore, str, added, 168)
        AddIt(TABLES, base1, basemore, str, added, 207)
        AddIt(TABLES, base1, basemore, str, added, 250)
        AddIt(TABLES, base1, basemore, str, added, 292)
        AddIt(TABLES, base1, basemore, str, added, 335)
        AddIt(TABLES, base1, basemore, str, added, 382)
        AddIt(TABLES, base1, basemore, str, added, 453)

        added = 0
        ' Same first arguments as the "1/1/1" block, but the last argument is Math.Sqrt(3), about
        ' 1.732, instead of 2. This is the only difference between the "1/1/1" and "1/2/3" blocks.
        AddVdOther(TABLES, base1, basemore, str, added, 16.436, 0, Math.Sqrt(3))
        AddVdOther(TABLES, base1, basemore, str, added, 9.8617, 0, Math.Sqrt(3))
        AddVdOther(TABLES, base1, basemore, str, added, 6.1172, 0, Math.Sqrt(3))
        AddVdOther(TABLES, base1, basemore, str, added, 4.0781, 0, Math.Sqrt(3))
        AddVdOther(TABLES, base1, basemore, str, added, 2.3604, 0, Math.Sqrt(3))
        AddVdOther(TABLES, base1, basemore, str, added, 1.4953, 0, Math.Sqrt(3))
        AddVdOther(TABLES, base1, basemore, str, added, 0.9639, 0, Math.Sqrt(3))
        AddVdOther(TABLES, base1, basemore, str, added, 0.6846, 0, Math.Sqrt(3))
        AddVdOther(TABLES, base1, basemore, str, added, 0.477, 0, Math.Sqrt(3))
        AddVdOther(TABLES, base1, basemore, str, added, 0.3361, 0, Math.Sqrt(3))
        AddVdOther(TABLES, base1, basemore, str, added, 0.2546, 0, Math.Sqrt(3))
        AddVdOther(TABLES, base1, basemore, str, added, 0.199, 0, Math.Sqrt(3))
        AddVdOther(TABLES, base1, basemore, str, added, 0.1594, 0, Math.Sqrt(3))
        AddVdOther(TABLES, base1, basemore, str, added, 0.131, 0, Math.Sqrt(3))
        AddVdOther(TABLES, base1, basemore, str, added, 0.099, 0, Math.Sqrt(3))


        ' Third block. It has the same cross sections and AddVdOther series as "1/1/1", with last
        ' argument 2 again, but a different AddIt series.
        str = "3/1/1"
        'cross sections
        TABLES(base1).add(str, New ArrayList)
        TABLES(base1).item(str).add(1.5)
        TABLES(base1).item(str).add(2.5)
        TABLES(base1).item(str).add(4)
        TABLES(base1).item(str).add(6)
        TABLES(base1).item(str).add(10)
        TABLES(base1).item(str).add(16)
        TABLES(base1).item(str).add(25)
        TABLES(base1).item(str).add(35)
        TABLES(base1).item(str).add(50)
        TABLES(base1).item(str).add(70)
        TABLES(base1).item(str).add(95)
        TABLES(base1).item(str).add(120)
        TABLES(base1).item(str).add(150)
        TABLES(base1).item(str).add(185)
        TABLES(base1).item(str).add(240)

        '---------------------------------------------------------------------------------

        added = 0
        ' Rises from 16 to 338, lower at every position than the 18 to 453 series used for the
        ' keys starting with "1/". The "3/2/3" block repeats this series.
        AddIt(TABLES, base1, basemore, str, added, 16)
        AddIt(TABLES, base1, basemore, str, added, 21)
        AddIt(TABLES, base1, basemore, str, added, 28)
        AddIt(TABLES, base1, basemore, str, added, 35)
        AddIt(TABLES, base1, basemore, str, added, 48)
        AddIt(TABLES, base1, basemore, str, added, 64)
        AddIt(TABLES, base1, basemore, str, added, 89)
        AddIt(TABLES, base1, basemore, str, added, 109)
        AddIt(TABLES, base1, basemore, str, added, 131)
        AddIt(TABLES, base1, basemore, str, added, 165)
        AddIt(TABLES, base1, basemore, str, added, 198)
        AddIt(TABLES, base1, basemore, str, added, 228)
        AddIt(TABLES, base1, basemore, str, added, 255)
        AddIt(TABLES, base1, basemore, str, added, 289)
        AddIt(TABLES, base1, basemore, str, added, 338)

        ' Reset again so this block's AddVdOther series starts from 0, like the first two blocks.
        added = 0
        AddVdOther(TABLES, base1, basemore, str, added, 16.436, 0, 2)
        AddVdOther(TABLES, base1, basemore, str, added, 9.8617, 0, 2)
        AddVdOther(TABLES, base1, basemore, str, added, 6.1172, 0, 2)
        AddVdOther(TABLES, base1, basemore, str, added, 4.0781, 0, 2)
        AddVdOther(TABLES, base1, basemore, str, added, 2.3604, 0, 2)
        AddVdOther(TABLES, base1, basemore, str, added, 1.4953, 0, 2)
        AddVdOther(TABLES, base1, basemore, str, added, 0.9639, 0, 2)
        AddVdOther(TABLES, base1, basemore, str, added, 0.6846, 0, 2)
        AddVdOther(TABLES, base1, basemore, str, added, 0.477, 0, 2)
        AddVdOther(TABLES, base1, basemore, str, added, 0.3361, 0, 2)
        AddVdOther(TABLES, base1, basemore, str, added, 0.2546, 0, 2)
        AddVdOther(TABLES, base1, basemore, str, added, 0.199, 0, 2)
        AddVdOther(TABLES, base1, basemore, str, added, 0.1594, 0, 2)
        AddVdOther(TABLES, base1, basemore, str, added, 0.131, 0, 2)
        AddVdOther(TABLES, base1, basemore, str, added, 0.099, 0, 2)

        ' Fourth block. It pairs the AddIt series of "3/1/1" with the Math.Sqrt(3) argument used
        ' by "1/2/3".
        str = "3/2/3"
        'cross sections
        TABLES(base1).add(str, New ArrayList)
        TABLES(base1).item(str).add(1.5)
        TABLES(base1).item(str).add(2.5)
        TABLES(base1).item(str).add(4)
        TABLES(base1).item(str).add(6)
        TABLES(base1).item(str).add(10)
        TABLES(base1).item(str).add(16)
        TABLES(base1).item(str).add(25)
        TABLES(base1).item(str).add(35)
        TABLES(base1).item(str).add(50)
        TABLES(base1).item(str).add(70)
        TABLES(base1).item(str).add(95)
        TABLES(base1).item(str).add(120)
        TABLES(base1).item(str).add(150)
        TABLES(base1).item(str).add(185)
        TABLES(base1).item(str).add(240)

        '---------------------------------------------------------------------------------

        added = 0
        AddIt(TABLES, base1, basemore, str, added, 16)
        AddIt(TABLES, base1, basemore, str, added, 21)
        AddIt(TABLES, base1, basemore, str, added, 28)
        AddIt(TABLES, base1, basemore, str, added, 35)
        AddIt(TABLES, base1, basemore, str, added, 48)
        AddIt(TABLES, base1, basemore, str, added, 64)
        AddIt(TABLES, base1, basemore, str, added, 89)
        AddIt(TABLES, base1, basemore, str, added, 109)
        AddIt(TABLES, base1, basemore, str, added, 131)
        AddIt(TABLES, base1, basemore, str, added, 165)
        AddIt(TABLES, base1, basemore, str, added, 198)
        AddIt(TABLES, base1, basemore, str, added, 228)
        AddIt(TABLES, base1, basemore, str, added, 255)
        AddIt(TABLES, base1, basemore, str, added, 289)
        AddIt(TABLES, base1, basemore, str, added, 338)

        added = 0
        AddVdOther(TABLES, base1, basemore, str, added, 16.436, 0, Math.Sqrt(3))
        AddVdOther(TABLES, base1, basemore, str, added, 9.8617, 0, Math.Sqrt(3))
        AddVdOther(TABLES, base1, basemore, str, added, 6.1172, 0, Math.Sqrt(3))
        AddVdOther(TABLES, base1, basemore, str, added, 4.0781, 0, Math.Sqrt(3))
        AddVdOther(TABLES, base1, basemore, str, added, 2.3604, 0, Math.Sqrt(3))
        AddVdOther(TABLES, base1, basemore, str, added, 1.4953, 0, Math.Sqrt(3))
        AddVdOther(TABLES, base1, basemore, str, added, 0.9639, 0, Math.Sqrt(3))
        AddVdOther(TABLES, base1, basemore, str, added, 0.6846, 0, Math.Sqrt(3))
        AddVdOther(TABLES, base1, basemore, str, added, 0.477, 0, Math.Sqrt(3))
        AddVdOther(TABLES, base1, basemore, str, added, 0.3361, 0, Math.Sqrt(3))
        AddVdOther(TABLES, base1, basemore, str, added, 0.2546, 0, Math.Sqrt(3))
        AddVdOther(TABLES, base1, basemore, str, added, 0.199, 0, Math.Sqrt(3))
        AddVdOther(TABLES, base1, basemore, str, added, 0.1594, 0, Math.Sqrt(3))
        AddVdOther(TABLES, base1, basemore, str, added, 0.131, 0, Math.Sqrt(3))
        AddVdOther(TABLES, base1, basemore, str, added, 0.099, 0, Math.Sqrt(3))

        '------------------------------------------------------------------------------
        'DC
        s = New Dictionary(Of Double, Double)

        ' The dictionary is stored before it is filled. TABLES keeps a reference to this same
        ' object, so the adds below still show up through it. The key sits directly in TABLES
        ' beside the two named tables, not inside either of them.
        TABLES.Add("VeriflexCH_B_DC", s)

        ' Keys are the 15 cross sections, with whole-number literals widened to Double, so a
        ' lookup such as s(4) matches the key 4.0. A repeated key would throw ArgumentException.
        ' Each value is twice the AddVdOther first argument for that section, e.g. 0.099 × 2 =
        ' 0.198 at section 240.
        s.Add(1.5, 32.872)
        s.Add(2.5, 19.7234)
        s.Add(4, 12.2344)
        s.Add(6, 8.1562)
        s.Add(10, 4.7208)
        s.Add(16, 2.9906)
        s.Add(25, 1.9278)
        s.Add(35, 1.3692)
        s.Add(50, 0.954)
        s.Add(70, 0.6722)
        s.Add(95, 0.5092)
        s.Add(120, 0.398)
        s.Add(150, 0.3188)
        s.Add(185, 0.262)
        ' Last entry, after which the dictionary holds 15 keys, the same sections as each
        ' cross-section list.
        s.Add(240, 0.198)
        '------------------------------------------------------------------------------

        Return 0
    End Function

End Module
