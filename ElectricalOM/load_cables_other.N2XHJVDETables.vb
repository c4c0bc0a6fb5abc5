' Fills a caller-supplied Hashtable with lookup data for one cable type. It adds two nested
' Hashtables under the names built at the top of the function, plus a Double-to-Double Dictionary
' under a third name. For each of four text keys it stores a list of fifteen cross-section values
' in the first nested table. It then makes fifteen AddIt calls and fifteen AddVdOther calls, each
' passed the same key, both table names and a per-row number, in the same order as that list. A
' mapping named "reducedneutral" is added to the first nested table last. The function works only
' through side effects on TABLES and returns 0, and because Hashtable.Add rejects duplicate keys,
' running it twice on one TABLES throws.
Partial Module load_cables_other
    ''' <summary>
    ''' TABLES is changed in place, and callers read the results from the keys added here. Every
    ''' access to the nested tables is late bound, since Hashtable items are typed Object, so a
    ''' misspelled member such as add or item still compiles and only fails when that line runs.
    ''' </summary>
    Friend Function load_tablesN2XH_J_VDE(ByVal TABLES As Hashtable) As Object
        Dim TableNameMA As String = "N2XH-J-VDE_M_A"
        Dim TableNameMB As String = "N2XH-J-VDE_M_B"
        ' Both nested tables exist before any helper call below, and each of those calls is passed
        ' both names. If TABLES already holds either name, Hashtable.Add throws ArgumentException
        ' and nothing after this line runs.
        TABLES.Add(TableNameMA, New Hashtable)
        TABLES.Add(TableNameMB, New Hashtable)

        ' phasenum is set to 0 before each group of calls, so every call in this function receives
        ' 0.
        Dim phasenum As Integer
        Dim sectffact As String
        'SECTION -----------------------------------------
        phasenum = 0
        ' Each SECTION block below repeats one pattern: pick a key, store the section list under
        ' it, then call AddIt and AddVdOther once per list entry. Keys are stored exactly as
        ' written, so a lookup must use the same text.
        sectffact = "1/1/1"

        ' The list must exist before the item(sectffact) lookups below. Reusing a key already in
        ' this table would make Hashtable.Add throw.
        TABLES(TableNameMA).add(sectffact, New ArrayList)

        ' Literals keep their own types when boxed into the ArrayList, so this list mixes Double
        ' entries such as 1.5 with Integer entries such as 4. Code reading it gets Object values
        ' of either type.
        TABLES(TableNameMA).item(sectffact).add(1.5)
        TABLES(TableNameMA).item(sectffact).add(2.5)
        TABLES(TableNameMA).item(sectffact).add(4)
        TABLES(TableNameMA).item(sectffact).add(6)
        TABLES(TableNameMA).item(sectffact).add(10)
        TABLES(TableNameMA).item(sectffact).add(16)
        TABLES(TableNameMA).item(sectffact).add(25)
        TABLES(TableNameMA).item(sectffact).add(35)
        TABLES(TableNameMA).item(sectffact).add(50)
        TABLES(TableNameMA).item(sectffact).add(70)
        TABLES(TableNameMA).item(sectffact).add(95)
        TABLES(TableNameMA).item(sectffact).add(150)
        TABLES(TableNameMA).item(sectffact).add(185)
        TABLES(TableNameMA).item(sectffact).add(240)
        TABLES(TableNameMA).item(sectffact).add(300)

        phasenum = 0
        ' There are fifteen calls, matching the list above in count and order, so 24 lines up with
        ' 1.5 and 649 with 300. Adding or removing a section means editing both runs together to
        ' keep their lengths equal.
        AddIt(TABLES, TableNameMA, TableNameMB, sectffact, phasenum, 24)
        AddIt(TABLES, TableNameMA, TableNameMB, sectffact, phasenum, 32)
        AddIt(TABLES, TableNameMA, TableNameMB, sectffact, phasenum, 42)
        AddIt(TABLES, TableNameMA, TableNameMB, sectffact, phasenum, 53)
        AddIt(TABLES, TableNameMA, TableNameMB, sectffact, phasenum, 74)
        AddIt(TABLES, TableNameMA, TableNameMB, sectffact, phasenum, 98)
        AddIt(TABLES, TableNameMA, TableNameMB, sectffact, phasenum, 133)
        AddIt(TABLES, TableNameMA, TableNameMB, sectffact, phasenum, 162)
        AddIt(TABLES, TableNameMA, TableNameMB, sectffact, phasenum, 197)
        AddIt(TABLES, TableNameMA, TableNameMB, sectffact, phasenum, 250)
        AddIt(TABLES, TableNameMA, TableNameMB, sectffact, phasenum, 308)
        AddIt(TABLES, TableNameMA, TableNameMB, sectffact, phasenum, 412)
        AddIt(TABLES, TableNameMA, TableNameMB, sectffact, phasenum, 475)
        AddIt(TABLES, TableNameMA, TableNameMB, sectffact, phasenum, 564)
        AddIt(TABLES, TableNameMA, TableNameMB, sectffact, phasenum, 649)

        phasenum = 0
        ' Each call passes a per-section number, then 0.000, then a final factor. Blocks whose key
        ' has 1 in the middle field pass 2 here, while those with 2 there pass Math.Sqrt(3), about
        ' 1.732. The first number falls as the section grows, from 15.471 for 1.5 to 0.077 for
        ' 300.
        AddVdOther(TABLES, TableNameMA, TableNameMB, sectffact, phasenum, 15.471, 0.000, 2)
        AddVdOther(TABLES, TableNameMA, TableNameMB, sectffact, phasenum, 9.474, 0.000, 2)
        AddVdOther(TABLES, TableNameMA, TableNameMB, sectffact, phasenum, 5.894, 0.000, 2)
        AddVdOther(TABLES, TableNameMA, TableNameMB, sectffact, phasenum, 3.938, 0.000, 2)
        AddVdOther(TABLES, TableNameMA, TableNameMB, sectffact, phasenum, 2.344, 0.000, 2)
        AddVdOther(TABLES, TableNameMA, TableNameMB, sectffact, phasenum, 1.470, 0.000, 2)
        AddVdOther(TABLES, TableNameMA, TableNameMB, sectffact, phasenum, 0.930, 0.000, 2)
        AddVdOther(TABLES, TableNameMA, TableNameMB, sectffact, phasenum, 0.670, 0.000, 2)
        AddVdOther(TABLES, TableNameMA, TableNameMB, sectffact, phasenum, 0.495, 0.000, 2)
        AddVdOther(TABLES, TableNameMA, TableNameMB, sectffact, phasenum, 0.343, 0.000, 2)
        AddVdOther(TABLES, TableNameMA, TableNameMB, sectffact, phasenum, 0.247, 0.000, 2)
        AddVdOther(TABLES, TableNameMA, TableNameMB, sectffact, phasenum, 0.159, 0.000, 2)
        AddVdOther(TABLES, TableNameMA, TableNameMB, sectffact, phasenum, 0.127, 0.000, 2)
        AddVdOther(TABLES, TableNameMA, TableNameMB, sectffact, phasenum, 0.096, 0.000, 2)
        AddVdOther(TABLES, TableNameMA, TableNameMB, sectffact, phasenum, 0.077, 0.000, 2)
        'SECTION -----------------------------------------
        sectffact = "1/2/3"
        ' This block has the same fifteen sections and the same AddIt values as the previous one;
        ' only the key and the final AddVdOther factor differ.
        TABLES(TableNameMA).add(sectffact, New ArrayList)

        TABLES(TableNameMA).item(sectffact).add(1.5)
        TABLES(TableNameMA).item(sectffact).add(2.5)
        TABLES(TableNameMA).item(sectffact).add(4)
        TABLES(TableNameMA).item(sectffact).add(6)
        TABLES(TableNameMA).item(sectffact).add(10)
        TABLES(TableNameMA).item(sectffact).add(16)
        TABLES(TableNameMA).item(sectffact).add(25)
        TABLES(TableNameMA).item(sectffact).add(35)
        TABLES(TableNameMA).item(sectffact).add(50)
        TABLES(TableNameMA).item(sectffact).add(70)
        TABLES(TableNameMA).item(sectffact).add(95)
        TABLES(TableNameMA).item(sectffact).add(150)
        TABLES(TableNameMA).item(sectffact).add(185)
        TABLES(TableNameMA).item(sectffact).add(240)
        TABLES(TableNameMA).item(sectffact).add(300)

        phasenum = 0
        AddIt(TABLES, TableNameMA, TableNameMB, sectffact, phasenum, 24)
        AddIt(TABLES, TableNameMA, TableNameMB, sectffact, phasenum, 32)
        AddIt(TABLES, TableNameMA, TableNameMB, sectffact, phasenum, 42)
        AddIt(TABLES, TableNameMA, TableNameMB, sectffact, phasenum, 53)
        AddIt(TABLES, TableNameMA, TableNameMB, sectffact, phasenum, 74)
        AddIt(TABLES, TableNameMA, TableNameMB, sectffact, phasenum, 98)
        AddIt(TABLES, TableNameMA, TableNameMB, sectffact, phasenum, 133)
        AddIt(TABLES, TableNameMA, TableNameMB, sectffact, phasenum, 162)
        AddIt(TABLES, TableNameMA, TableNameMB, sectffact, phasenum, 197)
        AddIt(TABLES, TableNameMA, TableNameMB, sectffact, phasenum, 250)
        AddIt(TABLES, TableNameMA, TableNameMB, sectffact, phasenum, 308)
        AddIt(TABLES, TableNameMA, TableNameMB, sectffact, phasenum, 412)
        AddIt(TABLES, TableNameMA, TableNameMB, sectffact, phasenum, 475)
        AddIt(TABLES, TableNameMA, TableNameMB, sectffact, phasenum, 564)
        AddIt(TABLES, TableNameMA, TableNameMB, sectffact, phasenum, 649)

        phasenum = 0
        ' Math.Sqrt(3) is evaluated on every call, and the first two numeric arguments of each row
        ' repeat those of the 1/1/1 block exactly.
        AddVdOther(TABLES, TableNameMA, TableNameMB, sectffact, phasenum, 15.471, 0.000, Math.Sqrt(3))
        AddVdOther(TABLES, TableNameMA, TableNameMB, sectffact, phasenum, 9.474, 0.000, Math.Sqrt(3))
        AddVdOther(TABLES, TableNameMA, TableNameMB, sectffact, phasenum, 5.894, 0.000, Math.Sqrt(3))
        AddVdOther(TABLES, TableNameMA, TableNameMB, sectffact, phasenum, 3.938, 0.000, Math.Sqrt(3))
        AddVdOther(TABLES, TableNameMA, TableNameMB, sectffact, phasenum, 2.344, 0.000, Math.Sqrt(3))
        AddVdOther(TABLES, TableNameMA, TableNameMB, sectffact, phasenum, 1.470, 0.000, Math.Sqrt(3))
        AddVdOther(TABLES, TableNameMA, TableNameMB, sectffact, phasenum, 0.930, 0.000, Math.Sqrt(3))
        AddVdOther(TABLES, TableNameMA, TableNameMB, sectffact, phasenum, 0.670, 0.000, Math.Sqrt(3))
        AddVdOther(TABLES, TableNameMA, TableNameMB, sectffact, phasenum, 0.495, 0.000, Math.Sqrt(3))
        AddVdOther(TABLES, TableNameMA, TableNameMB, sectffact, phasenum, 0.343, 0.000, Math.Sqrt(3))
        AddVdOther(TABLES, TableNameMA, TableNameMB, sectffact, phasenum, 0.247, 0.000, Math.Sqrt(3))
        AddVdOther(TABLES, TableNameMA, TableNameMB, sectffact, phasenum, 0.159, 0.000, Math.Sqrt(3))
        AddVdOther(TABLES, TableNameMA, TableNameMB, sectffact, phasenum, 0.127, 0.000, Math.Sqrt(3))
        AddVdOther(TABLES, TableNameMA, TableNameMB, sectffact, phasenum, 0.096, 0.000, Math.Sqrt(3))
        AddVdOther(TABLES, TableNameMA, TableNameMB, sectffact, phasenum, 0.077, 0.000, Math.Sqrt(3))

        'SECTION -----------------------------------------
        sectffact = "23/1/1"
        ' The keys starting with 23 reuse the section list and the AddVdOther rows but carry their
        ' own AddIt values.
        TABLES(TableNameMA).add(sectffact, New ArrayList)

        TABLES(TableNameMA).item(sectffact).add(1.5)
        TABLES(TableNameMA).item(sectffact).add(2.5)
        TABLES(TableNameMA).item(sectffact).add(4)
        TABLES(TableNameMA).item(sectffact).add(6)
        TABLES(TableNameMA).item(sectffact).add(10)
        TABLES(TableNameMA).item(sectffact).add(16)
        TABLES(TableNameMA).item(sectffact).add(25)
        TABLES(TableNameMA).item(sectffact).add(35)
        TABLES(TableNameMA).item(sectffact).add(50)
        TABLES(TableNameMA).item(sectffact).add(70)
        TABLES(TableNameMA).item(sectffact).add(95)
        TABLES(TableNameMA).item(sectffact).add(150)
        TABLES(TableNameMA).item(sectffact).add(185)
        TABLES(TableNameMA).item(sectffact).add(240)
        TABLES(TableNameMA).item(sectffact).add(300)

        phasenum = 0
        ' These values start higher than the 1/1/1 run (31 against 24 for 1.5) but end lower (585
        ' against 649 for 300). The two runs are therefore not a fixed ratio apart, and each must
        ' be edited on its own.
        AddIt(TABLES, TableNameMA, TableNameMB, sectffact, phasenum, 31)
        AddIt(TABLES, TableNameMA, TableNameMB, sectffact, phasenum, 40)
        AddIt(TABLES, TableNameMA, TableNameMB, sectffact, phasenum, 52)
        AddIt(TABLES, TableNameMA, TableNameMB, sectffact, phasenum, 64)
        AddIt(TABLES, TableNameMA, TableNameMB, sectffact, phasenum, 86)
        AddIt(TABLES, TableNameMA, TableNameMB, sectffact, phasenum, 112)
        AddIt(TABLES, TableNameMA, TableNameMB, sectffact, phasenum, 145)
        AddIt(TABLES, TableNameMA, TableNameMB, sectffact, phasenum, 174)
        AddIt(TABLES, TableNameMA, TableNameMB, sectffact, phasenum, 206)
        AddIt(TABLES, TableNameMA, TableNameMB, sectffact, phasenum, 254)
        AddIt(TABLES, TableNameMA, TableNameMB, sectffact, phasenum, 305)
        AddIt(TABLES, TableNameMA, TableNameMB, sectffact, phasenum, 392)
        AddIt(TABLES, TableNameMA, TableNameMB, sectffact, phasenum, 444)
        AddIt(TABLES, TableNameMA, TableNameMB, sectffact, phasenum, 517)
        AddIt(TABLES, TableNameMA, TableNameMB, sectffact, phasenum, 585)

        phasenum = 0
        AddVdOther(TABLES, TableNameMA, TableNameMB, sectffact, phasenum, 15.471, 0.000, 2)
        AddVdOther(TABLES, TableNameMA, TableNameMB, sectffact, phasenum, 9.474, 0.000, 2)
        AddVdOther(TABLES, TableNameMA, TableNameMB, sectffact, phasenum, 5.894, 0.000, 2)
        AddVdOther(TABLES, TableNameMA, TableNameMB, sectffact, phasenum, 3.938, 0.000, 2)
        AddVdOther(TABLES, TableNameMA, TableNameMB, sectffact, phasenum, 2.344, 0.000, 2)
        AddVdOther(TABLES, TableNameMA, TableNameMB, sectffact, phasenum, 1.470, 0.000, 2)
        AddVdOther(TABLES, TableNameMA, TableNameMB, sectffact, phasenum, 0.930, 0.000, 2)
        AddVdOther(TABLES, TableNameMA, TableNameMB, sectffact, phasenum, 0.670, 0.000, 2)
        AddVdOther(TABLES, TableNameMA, TableNameMB, sectffact, phasenum, 0.495, 0.000, 2)
        AddVdOther(TABLES, TableNameMA, TableNameMB, sectffact, phasenum, 0.343, 0.000, 2)
        AddVdOther(TABLES, TableNameMA, TableNameMB, sectffact, phasenum, 0.247, 0.000, 2)
        AddVdOther(TABLES, TableNameMA, TableNameMB, sectffact, phasenum, 0.159, 0.000, 2)
        AddVdOther(TABLES, TableNameMA, TableNameMB, sectffact, phasenum, 0.127, 0.000, 2)
        AddVdOther(TABLES, TableNameMA, TableNameMB, sectffact, phasenum, 0.096, 0.000, 2)
        AddVdOther(TABLES, TableNameMA, TableNameMB, sectffact, phasenum, 0.077, 0.000, 2)
        'SECTION -----------------------------------------
        sectffact = "23/2/3"
        ' This block pairs the 23/1/1 AddIt values with the Math.Sqrt(3) factor used by 1/2/3.
        TABLES(TableNameMA).add(sectffact, New ArrayList)

        TABLES(TableNameMA).item(sectffact).add(1.5)
        TABLES(TableNameMA).item(sectffact).add(2.5)
        TABLES(TableNameMA).item(sectffact).add(4)
        TABLES(TableNameMA).item(sectffact).add(6)
        TABLES(TableNameMA).item(sectffact).add(10)
        TABLES(TableNameMA).item(sectffact).add(16)
        TABLES(TableNameMA).item(sectffact).add(25)
        TABLES(TableNameMA).item(sectffact).add(35)
        TABLES(TableNameMA).item(sectffact).add(50)
        TABLES(TableNameMA).item(sectffact).add(70)
        TABLES(TableNameMA).item(sectffact).add(95)
        TABLES(TableNameMA).item(sectffact).add(150)
        TABLES(TableNameMA).item(sectffact).add(185)
        TABLES(TableNameMA).item(sectffact).add(240)
        TABLES(TableNameMA).item(sectffact).add(300)

        phasenum = 0
        AddIt(TABLES, TableNameMA, TableNameMB, sectffact, phasenum, 31)
        AddIt(TABLES, TableNameMA, TableNameMB, sectffact, phasenum, 40)
        AddIt(TABLES, TableNameMA, TableNameMB, sectffact, phasenum, 52)
        AddIt(TABLES, TableNameMA, TableNameMB, sectffact, phasenum, 64)
        AddIt(TABLES, TableNameMA, TableNameMB, sectffact, phasenum, 86)
        AddIt(TABLES, TableNameMA, TableNameMB, sectffact, phasenum, 112)
        AddIt(TABLES, TableNameMA, TableNameMB, sectffact, phasenum, 145)
        AddIt(TABLES, TableNameMA, TableNameMB, sectffact, phasenum, 174)
        AddIt(TABLES, TableNameMA, TableNameMB, sectffact, phasenum, 206)
        AddIt(TABLES, TableNameMA, TableNameMB, sectffact, phasenum, 254)
        AddIt(TABLES, TableNameMA, TableNameMB, sectffact, phasenum, 305)
        AddIt(TABLES, TableNameMA, TableNameMB, sectffact, phasenum, 392)
        AddIt(TABLES, TableNameMA, TableNameMB, sectffact, phasenum, 444)
        AddIt(TABLES, TableNameMA, TableNameMB, sectffact, phasenum, 517)
        AddIt(TABLES, TableNameMA, TableNameMB, sectffact, phasenum, 585)

        phasenum = 0
        AddVdOther(TABLES, TableNameMA, TableNameMB, sectffact, phasenum, 15.471, 0.000, Math.Sqrt(3))
        AddVdOther(TABLES, TableNameMA, TableNameMB, sectffact, phasenum, 9.474, 0.000, Math.Sqrt(3))
        AddVdOther(TABLES, TableNameMA, TableNameMB, sectffact, phasenum, 5.894, 0.000, Math.Sqrt(3))
        AddVdOther(TABLES, TableNameMA, TableNameMB, sectffact, phasenum, 3.938, 0.000, Math.Sqrt(3))
        AddVdOther(TABLES, TableNameMA, TableNameMB, sectffact, phasenum, 2.344, 0.000, Math.Sqrt(3))
        AddVdOther(TABLES, TableNameMA, TableNameMB, sectffact, phasenum, 1.470, 0.000, Math.Sqrt(3))
        AddVdOther(TABLES, TableNameMA, TableNameMB, sectffact, phasenum, 0.930, 0.000, Math.Sqrt(3))
        AddVdOther(TABLES, TableNameMA, TableNameMB, sectffact, phasenum, 0.670, 0.000, Math.Sqrt(3))
        AddVdOther(TABLES, TableNameMA, TableNameMB, sectffact, phasenum, 0.495, 0.000, Math.Sqrt(3))
        AddVdOther(TABLES, TableNameMA, TableNameMB, sectffact, phasenum, 0.343, 0.000, Math.Sqrt(3))
        AddVdOther(TABLES, TableNameMA, TableNameMB, sectffact, phasenum, 0.247, 0.000, Math.Sqrt(3))
        AddVdOther(TABLES, TableNameMA, TableNameMB, sectffact, phasenum, 0.159, 0.000, Math.Sqrt(3))
        AddVdOther(TABLES, TableNameMA, TableNameMB, sectffact, phasenum, 0.127, 0.000, Math.Sqrt(3))
        AddVdOther(TABLES, TableNameMA, TableNameMB, sectffact, phasenum, 0.096, 0.000, Math.Sqrt(3))
        AddVdOther(TABLES, TableNameMA, TableNameMB, sectffact, phasenum, 0.077, 0.000, Math.Sqrt(3))

        ' Unlike the tables above, this is a typed Dictionary stored directly in TABLES rather
        ' than nested, keyed by the same fifteen sections. Each value is exactly twice the first
        ' AddVdOther number for that section: for 1.5, 2 × 15.471 = 30.942, and for 300, 2 × 0.077
        ' = 0.154. Editing an AddVdOther row does not update this table, so the two must be
        ' changed together.
        Dim TablemDC As New Dictionary(Of Double, Double)
        TABLES.Add("N2XH-J-VDE_M_B_DC", TablemDC)
        ' Integer literals such as 4 widen to Double keys, so a lookup with 4 or 4.0 finds the
        ' same row. Dictionary.Add throws if a key repeats.
        TablemDC.Add(1.5, 30.942)
        TablemDC.Add(2.5, 18.948)
        TablemDC.Add(4, 11.788)
        TablemDC.Add(6, 7.876)
        TablemDC.Add(10, 4.688)
        TablemDC.Add(16, 2.94)
        TablemDC.Add(25, 1.86)
        TablemDC.Add(35, 1.34)
        TablemDC.Add(50, 0.99)
        TablemDC.Add(70, 0.686)
        TablemDC.Add(95, 0.494)
        TablemDC.Add(150, 0.318)
        TablemDC.Add(185, 0.254)
        TablemDC.Add(240, 0.192)
        TablemDC.Add(300, 0.154)

        ' This mapping is stored inside the first nested table beside the section keys, but it is
        ' a Dictionary, not an ArrayList like the entries it sits with. It has sixteen rows,
        ' including 120, which appears in none of the section lists. Rows 1.5 to 16 map to 0, and
        ' from 25 on each section maps to a smaller one, for example 95 to 50 and 300 to 150.
        TABLES(TableNameMA).Add("reducedneutral", New Dictionary(Of Double, Double) From {
            {1.5, 0},
            {2.5, 0},
            {4, 0},
            {6, 0},
            {10, 0},
            {16, 0},
            {25, 16},
            {35, 16},
            {50, 25},
            {70, 35},
            {95, 50},
            {120, 70},
            {150, 70},
            {185, 95},
            {240, 120},
            {300, 150}
            })

        ' The result is always 0, because all output goes into TABLES.
        Return 0
    End Function

End Module
