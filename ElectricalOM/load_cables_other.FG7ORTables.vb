' Fills a caller-supplied Hashtable with lookup data for one cable family: conductor-section
' lists, current-capacity and resistance runs, a reduced-neutral map and a DC resistance map. Each
' of the four configuration keys gets an ArrayList of sections, then a run of AddIt calls and a
' run of AddVdOther calls. Each run has exactly one value per listed section, in the same order.
' The two named sub-tables are created first and handed by name to both helpers, so they must
' exist before any run starts. Everything is added with Add, so it is meant to run once on a table
' that has none of these keys yet.
Partial Module load_cables_other
    ''' <summary>
    ''' Needs a non-null TABLES that has no "FG7OR_A", "FG7OR_B" or "FG7OR_B_DC" key, because
    ''' Hashtable.Add and Dictionary.Add throw on a duplicate key, so a second call on the same
    ''' table fails at the first Add. There is no As clause, so the result is an Object holding 0.
    ''' </summary>
    Friend Function load_tablesFG7OR(TABLES As Hashtable)
        Dim aa, bb, cc As String
        Dim i As Integer

        aa = "FG7OR_A"
        bb = "FG7OR_B"
        ' Both sub-tables are created before the helper runs below, because every helper call
        ' receives their keys and not the tables themselves.
        TABLES.Add(aa, New Hashtable)
        TABLES.Add(bb, New Hashtable)

        'for single phase or two phase
        i = 0
        ' One key per configuration inside FG7OR_A; a second Add with the same cc would throw.
        cc = "1/1/1"
        'as intensita de corrente capacidade conducao 
        TABLES(aa).add(cc, New ArrayList)
        TABLES(aa).item(cc).add(1.5)
        TABLES(aa).item(cc).add(2.5)
        TABLES(aa).item(cc).add(4)
        TABLES(aa).item(cc).add(6)
        TABLES(aa).item(cc).add(10)
        TABLES(aa).item(cc).add(16)
        TABLES(aa).item(cc).add(25)
        TABLES(aa).item(cc).add(35)
        TABLES(aa).item(cc).add(50)
        TABLES(aa).item(cc).add(70)
        TABLES(aa).item(cc).add(95)
        TABLES(aa).item(cc).add(120)
        TABLES(aa).item(cc).add(150)
        TABLES(aa).item(cc).add(185)
        TABLES(aa).item(cc).add(240)
        ' i is zeroed before each run. The 15 values here match the 15 sections above one to one:
        ' 26 goes with 1.5 and 538 with 240.
        i = 0
        AddIt(TABLES, aa, bb, cc, i, 26)
        AddIt(TABLES, aa, bb, cc, i, 36)
        AddIt(TABLES, aa, bb, cc, i, 49)
        AddIt(TABLES, aa, bb, cc, i, 63)
        AddIt(TABLES, aa, bb, cc, i, 86)
        AddIt(TABLES, aa, bb, cc, i, 115)
        AddIt(TABLES, aa, bb, cc, i, 149)
        AddIt(TABLES, aa, bb, cc, i, 185)
        AddIt(TABLES, aa, bb, cc, i, 225)
        AddIt(TABLES, aa, bb, cc, i, 246)
        AddIt(TABLES, aa, bb, cc, i, 298)
        AddIt(TABLES, aa, bb, cc, i, 346)
        AddIt(TABLES, aa, bb, cc, i, 399)
        AddIt(TABLES, aa, bb, cc, i, 456)
        AddIt(TABLES, aa, bb, cc, i, 538)
        'as tabelas de resistencias 
        'L = Ω/km
        i = 0
        ' Per-km resistances in the same section order, 16.96 for 1.5 down to 0.1 for 240. The
        ' middle argument is 0 throughout, and the last argument is 2 in the single- and two-phase
        ' sections.
        AddVdOther(TABLES, aa, bb, cc, i, 16.96, 0, 2)
        AddVdOther(TABLES, aa, bb, cc, i, 10.18, 0, 2)
        AddVdOther(TABLES, aa, bb, cc, i, 6.31, 0, 2)
        AddVdOther(TABLES, aa, bb, cc, i, 4.21, 0, 2)
        AddVdOther(TABLES, aa, bb, cc, i, 2.44, 0, 2)
        AddVdOther(TABLES, aa, bb, cc, i, 1.54, 0, 2)
        AddVdOther(TABLES, aa, bb, cc, i, 0.99, 0, 2)
        AddVdOther(TABLES, aa, bb, cc, i, 0.71, 0, 2)
        AddVdOther(TABLES, aa, bb, cc, i, 0.49, 0, 2)
        AddVdOther(TABLES, aa, bb, cc, i, 0.35, 0, 2)
        AddVdOther(TABLES, aa, bb, cc, i, 0.26, 0, 2)
        AddVdOther(TABLES, aa, bb, cc, i, 0.21, 0, 2)
        AddVdOther(TABLES, aa, bb, cc, i, 0.16, 0, 2)
        AddVdOther(TABLES, aa, bb, cc, i, 0.14, 0, 2)
        AddVdOther(TABLES, aa, bb, cc, i, 0.1, 0, 2)

        'for three phase, with neutral
        cc = "1/2/3"
        'as intensita de corrente capacidade conducao 
        TABLES(aa).add(cc, New ArrayList)
        TABLES(aa).item(cc).add(1.5)
        TABLES(aa).item(cc).add(2.5)
        TABLES(aa).item(cc).add(4)
        TABLES(aa).item(cc).add(6)
        TABLES(aa).item(cc).add(10)
        TABLES(aa).item(cc).add(16)
        TABLES(aa).item(cc).add(25)
        TABLES(aa).item(cc).add(35)
        TABLES(aa).item(cc).add(50)
        TABLES(aa).item(cc).add(70)
        TABLES(aa).item(cc).add(95)
        TABLES(aa).item(cc).add(120)
        TABLES(aa).item(cc).add(150)
        TABLES(aa).item(cc).add(185)
        TABLES(aa).item(cc).add(240)
        i = 0
        AddIt(TABLES, aa, bb, cc, i, 23)
        AddIt(TABLES, aa, bb, cc, i, 32)
        AddIt(TABLES, aa, bb, cc, i, 42)
        AddIt(TABLES, aa, bb, cc, i, 54)
        AddIt(TABLES, aa, bb, cc, i, 75)
        AddIt(TABLES, aa, bb, cc, i, 100)
        AddIt(TABLES, aa, bb, cc, i, 127)
        AddIt(TABLES, aa, bb, cc, i, 158)
        AddIt(TABLES, aa, bb, cc, i, 192)
        AddIt(TABLES, aa, bb, cc, i, 246)
        AddIt(TABLES, aa, bb, cc, i, 298)
        AddIt(TABLES, aa, bb, cc, i, 346)
        AddIt(TABLES, aa, bb, cc, i, 399)
        AddIt(TABLES, aa, bb, cc, i, 456)
        AddIt(TABLES, aa, bb, cc, i, 538)
        'as tabelas de resistencias 
        'L = Ω/km
        i = 0
        ' Same resistance values as above, but the last argument is Math.Sqrt(3), about 1.732, for
        ' this three-phase configuration.
        AddVdOther(TABLES, aa, bb, cc, i, 16.96, 0, Math.Sqrt(3))
        AddVdOther(TABLES, aa, bb, cc, i, 10.18, 0, Math.Sqrt(3))
        AddVdOther(TABLES, aa, bb, cc, i, 6.31, 0, Math.Sqrt(3))
        AddVdOther(TABLES, aa, bb, cc, i, 4.21, 0, Math.Sqrt(3))
        AddVdOther(TABLES, aa, bb, cc, i, 2.44, 0, Math.Sqrt(3))
        AddVdOther(TABLES, aa, bb, cc, i, 1.54, 0, Math.Sqrt(3))
        AddVdOther(TABLES, aa, bb, cc, i, 0.99, 0, Math.Sqrt(3))
        AddVdOther(TABLES, aa, bb, cc, i, 0.71, 0, Math.Sqrt(3))
        AddVdOther(TABLES, aa, bb, cc, i, 0.49, 0, Math.Sqrt(3))
        AddVdOther(TABLES, aa, bb, cc, i, 0.35, 0, Math.Sqrt(3))
        AddVdOther(TABLES, aa, bb, cc, i, 0.26, 0, Math.Sqrt(3))
        AddVdOther(TABLES, aa, bb, cc, i, 0.21, 0, Math.Sqrt(3))
        AddVdOther(TABLES, aa, bb, cc, i, 0.16, 0, Math.Sqrt(3))
        AddVdOther(TABLES, aa, bb, cc, i, 0.14, 0, Math.Sqrt(3))
        AddVdOther(TABLES, aa, bb, cc, i, 0.1, 0, Math.Sqrt(3))

        i = 0
        ' Shorter list: 9 sections, ending at 50, so both runs below have 9 values. A section
        ' above 50 has no entry under this key.
        cc = "22/1/1"
        'as intensita de corrente capacidade conducao 
        TABLES(aa).add(cc, New ArrayList)
        TABLES(aa).item(cc).add(1.5)
        TABLES(aa).item(cc).add(2.5)
        TABLES(aa).item(cc).add(4)
        TABLES(aa).item(cc).add(6)
        TABLES(aa).item(cc).add(10)
        TABLES(aa).item(cc).add(16)
        TABLES(aa).item(cc).add(25)
        TABLES(aa).item(cc).add(35)
        TABLES(aa).item(cc).add(50)
        i = 0
        AddIt(TABLES, aa, bb, cc, i, 23)
        AddIt(TABLES, aa, bb, cc, i, 30)
        AddIt(TABLES, aa, bb, cc, i, 39)
        AddIt(TABLES, aa, bb, cc, i, 49)
        AddIt(TABLES, aa, bb, cc, i, 66)
        AddIt(TABLES, aa, bb, cc, i, 86)
        AddIt(TABLES, aa, bb, cc, i, 111)
        AddIt(TABLES, aa, bb, cc, i, 136)
        AddIt(TABLES, aa, bb, cc, i, 168)
        'as tabelas de resistencias 
        'L = Ω/km
        i = 0
        AddVdOther(TABLES, aa, bb, cc, i, 16.96, 0, 2)
        AddVdOther(TABLES, aa, bb, cc, i, 10.18, 0, 2)
        AddVdOther(TABLES, aa, bb, cc, i, 6.31, 0, 2)
        AddVdOther(TABLES, aa, bb, cc, i, 4.21, 0, 2)
        AddVdOther(TABLES, aa, bb, cc, i, 2.44, 0, 2)
        AddVdOther(TABLES, aa, bb, cc, i, 1.54, 0, 2)
        AddVdOther(TABLES, aa, bb, cc, i, 0.99, 0, 2)
        AddVdOther(TABLES, aa, bb, cc, i, 0.71, 0, 2)
        AddVdOther(TABLES, aa, bb, cc, i, 0.49, 0, 2)

        ' 13 sections, ending at 150. The runs below stop at 272 A and 0.16 to match.
        cc = "22/2/3"
        'as intensita de corrente capacidade conducao 
        TABLES(aa).add(cc, New ArrayList)
        TABLES(aa).item(cc).add(1.5)
        TABLES(aa).item(cc).add(2.5)
        TABLES(aa).item(cc).add(4)
        TABLES(aa).item(cc).add(6)
        TABLES(aa).item(cc).add(10)
        TABLES(aa).item(cc).add(16)
        TABLES(aa).item(cc).add(25)
        TABLES(aa).item(cc).add(35)
        TABLES(aa).item(cc).add(50)
        TABLES(aa).item(cc).add(70)
        TABLES(aa).item(cc).add(95)
        TABLES(aa).item(cc).add(120)
        TABLES(aa).item(cc).add(150)
        i = 0
        AddIt(TABLES, aa, bb, cc, i, 19)
        AddIt(TABLES, aa, bb, cc, i, 25)
        AddIt(TABLES, aa, bb, cc, i, 32)
        AddIt(TABLES, aa, bb, cc, i, 41)
        AddIt(TABLES, aa, bb, cc, i, 55)
        AddIt(TABLES, aa, bb, cc, i, 72)
        AddIt(TABLES, aa, bb, cc, i, 93)
        AddIt(TABLES, aa, bb, cc, i, 114)
        AddIt(TABLES, aa, bb, cc, i, 141)
        AddIt(TABLES, aa, bb, cc, i, 174)
        AddIt(TABLES, aa, bb, cc, i, 206)
        AddIt(TABLES, aa, bb, cc, i, 238)
        AddIt(TABLES, aa, bb, cc, i, 272)
        'as tabelas de resistencias 
        'L = Ω/km
        i = 0
        AddVdOther(TABLES, aa, bb, cc, i, 16.96, 0, Math.Sqrt(3))
        AddVdOther(TABLES, aa, bb, cc, i, 10.18, 0, Math.Sqrt(3))
        AddVdOther(TABLES, aa, bb, cc, i, 6.31, 0, Math.Sqrt(3))
        AddVdOther(TABLES, aa, bb, cc, i, 4.21, 0, Math.Sqrt(3))
        AddVdOther(TABLES, aa, bb, cc, i, 2.44, 0, Math.Sqrt(3))
        AddVdOther(TABLES, aa, bb, cc, i, 1.54, 0, Math.Sqrt(3))
        AddVdOther(TABLES, aa, bb, cc, i, 0.99, 0, Math.Sqrt(3))
        AddVdOther(TABLES, aa, bb, cc, i, 0.71, 0, Math.Sqrt(3))
        AddVdOther(TABLES, aa, bb, cc, i, 0.49, 0, Math.Sqrt(3))
        AddVdOther(TABLES, aa, bb, cc, i, 0.35, 0, Math.Sqrt(3))
        AddVdOther(TABLES, aa, bb, cc, i, 0.26, 0, Math.Sqrt(3))
        AddVdOther(TABLES, aa, bb, cc, i, 0.21, 0, Math.Sqrt(3))
        AddVdOther(TABLES, aa, bb, cc, i, 0.16, 0, Math.Sqrt(3))

        ' Stored in FG7OR_A next to the configuration keys, so code that walks that table finds a
        ' Dictionary here instead of an ArrayList. It maps each section to a neutral section: 0 up
        ' to 10, then smaller values, for example 95 maps to 50 and 240 to 120.
        TABLES(aa).Add("reducedneutral", New Generic.Dictionary(Of Double, Double) From {
            {1.5, 0},
            {2.5, 0},
            {4, 0},
            {6, 0},
            {10, 0},
            {16, 10},
            {25, 16},
            {35, 16},
            {50, 25},
            {70, 35},
            {95, 50},
            {120, 70},
            {150, 70},
            {185, 95},
            {240, 120}
        })

        'fazer dc
        Dim aux As New Generic.Dictionary(Of Double, Double)
        ' Added to TABLES before it is filled. Because the Dictionary is a reference object, the
        ' entries added below show up in the stored one. It is a top-level key, not part of
        ' FG7OR_B.
        TABLES.Add("FG7OR_B_DC", aux)
        ' Each value is twice the per-km resistance used in the AC runs, for example 1.5 gives
        ' 16.96 × 2 = 33.92 and 240 gives 0.1 × 2 = 0.2. 300 has no AC counterpart in this file.
        aux.Add(1.5, 33.92)
        aux.Add(2.5, 20.36)
        aux.Add(4, 12.62)
        aux.Add(6, 8.42)
        aux.Add(10, 4.88)
        aux.Add(16, 3.08)
        aux.Add(25, 1.98)
        aux.Add(35, 1.42)
        aux.Add(50, 0.98)
        aux.Add(70, 0.7)
        aux.Add(95, 0.52)
        aux.Add(120, 0.42)
        aux.Add(150, 0.32)
        aux.Add(185, 0.28)
        aux.Add(240, 0.2)
        aux.Add(300, 0.16)

        ' Always 0, whatever was added; a failure shows up as an exception from Add, not as a
        ' return value.
        Return 0

    End Function
End Module
