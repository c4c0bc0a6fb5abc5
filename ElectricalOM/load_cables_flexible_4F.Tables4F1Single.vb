' Builds the lookup data for one cable family inside the shared TABLES hashtable. For each
' arrangement key, sheet A gets an ordered list of cross-sections, then a run of AddIt calls and a
' run of AddVd calls that supply one value or pair per cross-section in list order. Every call
' gets both sheet names and the counter I. The counter is set back to 0 before each run. A
' separate DC dictionary, keyed by cross-section alone, is stored under its own key.
Partial Module load_cables_flexible_4F
    ''' <summary>
    ''' Adds "4F1Single_A", "4F1Single_B" and "4F1Single_B_DC" to TABLES and always returns 0.
    ''' Hashtable.Add throws on a key that already exists, so calling this twice with the same
    ''' TABLES fails at the first Add.
    ''' </summary>
    Friend Function load_tables4F1Single(ByVal TABLES As Hashtable)
        Dim TABLE_NAME_A = "4F1Single_A"
        Dim TABLE_NAME_B = "4F1Single_B"
        ' Both sheet tables are added before any AddIt or AddVd call, since every one of those
        ' calls is handed both names.
        TABLES.Add(TABLE_NAME_A, New Hashtable)
        TABLES.Add(TABLE_NAME_B, New Hashtable)

        ' One counter is shared by all four runs, which is why each run begins by setting it back
        ' to 0.
        Dim I = 0
        Dim s = "1/1/1"
        ' TABLES returns its items as Object, so these add and item calls are late-bound and need
        ' Option Strict Off.
        TABLES(TABLE_NAME_A).add(s, new ArrayList)
        ' The order of this list sets the order of both series below. Each AddIt and AddVd call
        ' goes with the cross-section at the same position, 12 entries for "1/1/1".
        TABLES(TABLE_NAME_A).item(s).add(35)
        TABLES(TABLE_NAME_A).item(s).add(50)
        TABLES(TABLE_NAME_A).item(s).add(70)
        TABLES(TABLE_NAME_A).item(s).add(95)
        TABLES(TABLE_NAME_A).item(s).add(120)
        TABLES(TABLE_NAME_A).item(s).add(150)
        TABLES(TABLE_NAME_A).item(s).add(185)
        TABLES(TABLE_NAME_A).item(s).add(240)
        TABLES(TABLE_NAME_A).item(s).add(300)
        TABLES(TABLE_NAME_A).item(s).add(400)
        TABLES(TABLE_NAME_A).item(s).add(500)
        TABLES(TABLE_NAME_A).item(s).add(630)
        I = 0
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, s, I, 140)
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, s, I, 175)
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, s, I, 216)
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, s, I, 258)
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, s, I, 302)
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, s, I, 347)
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, s, I, 394)
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, s, I, 471)
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, s, I, 541)
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, s, I, 644)
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, s, I, 738)
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, s, I, 861)
        ' Each AddVd passes two figures for the cross-section at the same position, so 35 gets
        ' 1.31 and 0.21, and 630 gets 0.079 and 0.17.
        I = 0
        AddVd(TABLES, TABLE_NAME_A, TABLE_NAME_B, s, I, 1.31, 0.21)
        AddVd(TABLES, TABLE_NAME_A, TABLE_NAME_B, s, I, 0.91, 0.21)
        AddVd(TABLES, TABLE_NAME_A, TABLE_NAME_B, s, I, 0.64, 0.2)
        AddVd(TABLES, TABLE_NAME_A, TABLE_NAME_B, s, I, 0.49, 0.195)
        AddVd(TABLES, TABLE_NAME_A, TABLE_NAME_B, s, I, 0.38, 0.19)
        AddVd(TABLES, TABLE_NAME_A, TABLE_NAME_B, s, I, 0.31, 0.19)
        AddVd(TABLES, TABLE_NAME_A, TABLE_NAME_B, s, I, 0.25, 0.19)
        AddVd(TABLES, TABLE_NAME_A, TABLE_NAME_B, s, I, 0.195, 0.185)
        AddVd(TABLES, TABLE_NAME_A, TABLE_NAME_B, s, I, 0.155, 0.18)
        AddVd(TABLES, TABLE_NAME_A, TABLE_NAME_B, s, I, 0.12, 0.175)
        AddVd(TABLES, TABLE_NAME_A, TABLE_NAME_B, s, I, 0.099, 0.17)
        AddVd(TABLES, TABLE_NAME_A, TABLE_NAME_B, s, I, 0.079, 0.17)

        ' This arrangement lists 14 cross-sections, 4 to 300, so each of its two series has 14
        ' calls.
        s = "1/2/3"
        ' Adding "1/2/3" a second time to sheet A would throw, because Hashtable.Add rejects an
        ' existing key.
        TABLES(TABLE_NAME_A).add(s, new ArrayList)
        TABLES(TABLE_NAME_A).item(s).add(4)
        TABLES(TABLE_NAME_A).item(s).add(6)
        TABLES(TABLE_NAME_A).item(s).add(10)
        TABLES(TABLE_NAME_A).item(s).add(16)
        TABLES(TABLE_NAME_A).item(s).add(25)
        TABLES(TABLE_NAME_A).item(s).add(35)
        TABLES(TABLE_NAME_A).item(s).add(50)
        TABLES(TABLE_NAME_A).item(s).add(70)
        TABLES(TABLE_NAME_A).item(s).add(95)
        TABLES(TABLE_NAME_A).item(s).add(120)
        TABLES(TABLE_NAME_A).item(s).add(150)
        TABLES(TABLE_NAME_A).item(s).add(185)
        TABLES(TABLE_NAME_A).item(s).add(240)
        TABLES(TABLE_NAME_A).item(s).add(300)
        ' Traced by position, 4 goes with 26, 25 goes with 83 and 300 goes with 394.
        I = 0
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, s, I, 26)
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, s, I, 34)
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, s, I, 47)
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, s, I, 63)
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, s, I, 83)
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, s, I, 102)
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, s, I, 124)
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, s, I, 158)
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, s, I, 192)
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, s, I, 222)
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, s, I, 255)
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, s, I, 291)
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, s, I, 343)
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, s, I, 394)
        I = 0
        ' The second figure is 0 for sizes 4 to 16 and is non-zero from 25 upward, starting at
        ' 0.15.
        AddVd(TABLES, TABLE_NAME_A, TABLE_NAME_B, s, I, 10, 0)
        AddVd(TABLES, TABLE_NAME_A, TABLE_NAME_B, s, I, 6.7, 0)
        AddVd(TABLES, TABLE_NAME_A, TABLE_NAME_B, s, I, 4, 0)
        AddVd(TABLES, TABLE_NAME_A, TABLE_NAME_B, s, I, 2.5, 0)
        AddVd(TABLES, TABLE_NAME_A, TABLE_NAME_B, s, I, 1.55, 0.15)
        AddVd(TABLES, TABLE_NAME_A, TABLE_NAME_B, s, I, 1.1, 0.15)
        AddVd(TABLES, TABLE_NAME_A, TABLE_NAME_B, s, I, 0.83, 0.145)
        AddVd(TABLES, TABLE_NAME_A, TABLE_NAME_B, s, I, 0.57, 0.14)
        AddVd(TABLES, TABLE_NAME_A, TABLE_NAME_B, s, I, 0.42, 0.135)
        AddVd(TABLES, TABLE_NAME_A, TABLE_NAME_B, s, I, 0.33, 0.135)
        AddVd(TABLES, TABLE_NAME_A, TABLE_NAME_B, s, I, 0.27, 0.13)
        AddVd(TABLES, TABLE_NAME_A, TABLE_NAME_B, s, I, 0.22, 0.13)
        AddVd(TABLES, TABLE_NAME_A, TABLE_NAME_B, s, I, 0.17, 0.13)
        AddVd(TABLES, TABLE_NAME_A, TABLE_NAME_B, s, I, 0.135, 0.125)

        ' The DC table is keyed only by cross-section, not by arrangement, and covers the "1/1/1"
        ' sizes 35 to 630. Dictionary.Add throws on a repeated size.
        Dim temp As New Dictionary(Of Double, double)
        ' This value is a Dictionary(Of Double, Double), not a Hashtable of per-arrangement lists
        ' like sheets A and B, so it does not have the same shape.
        TABLES.add("4F1Single_B_DC", temp)
        temp.Add(35, 1.31)
        temp.Add(50, 0.91)
        temp.Add(70, 0.64)
        temp.Add(95, 0.49)
        temp.Add(120, 0.38)
        temp.Add(150, 0.31)
        temp.Add(185, 0.25)
        ' For sizes 35 to 185 these figures equal the first AddVd figure of "1/1/1". From 240 on
        ' they differ, for example 0.19 here against 0.195 there. The two are filled separately,
        ' so editing one leaves the other unchanged.
        temp.Add(240, 0.19)
        temp.Add(300, 0.15)
        temp.Add(400, 0.115)
        temp.Add(500, 0.09)
        temp.Add(630, 0.068)

        ' The function has no As clause, so this 0 comes back as Object. All the real results are
        ' left in TABLES.
        Return 0
    End Function
End Module
