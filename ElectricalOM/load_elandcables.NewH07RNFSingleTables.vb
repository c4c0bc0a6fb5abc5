' Fills the shared TABLES hashtable with lookup data for one cable family: two nested hashtables
' stored under the two table-name strings, plus a size-to-value dictionary stored under a third
' key. For each of four group keys ("1/1/1", "1/2/3", "24/1/1", "24/2/3"), it first stores an
' ArrayList of cross-section sizes in the first nested table. It then makes one run of AddIt calls
' and one run of AddVd calls, and each run has exactly as many calls as that group's size list has
' entries. When editing, keep the size list and both runs the same length and in the same order.
' Hashtable.Add and Dictionary.Add throw on an existing key, so this can only be run once against
' a given TABLES.
Imports ElectricalOM.ModCurveDatas
Imports ElectricalOMCommon

Partial Module load_elandcables
    ''' <summary>
    ''' The function has no As clause, so under the project's late-bound style it returns Object. It
    ''' always returns 0, so the return value carries no status and any failure reaches the caller
    ''' only as an exception.
    ''' </summary>
    Friend Function load_tablesEland_New_H07RNF_Single(ByVal TABLES As Hashtable)
        ' Both names are used as keys into TABLES and are passed unchanged to every AddIt and
        ' AddVd call in the function.
        Dim CableTableName As String = "Eland_New_H07-4F2A-S"
        Dim CableTableNameDC As String = "Eland_New_H07-4F2B-S"
        ' Hashtable.Add throws ArgumentException if the key is already present, so a second load
        ' into the same TABLES fails at this point.
        TABLES.Add(CableTableName, New System.Collections.Hashtable)
        ' Nothing is added to this second hashtable directly in this function; it is only handed
        ' to the AddIt and AddVd calls.
        TABLES.Add(CableTableNameDC, New System.Collections.Hashtable)
        ' scount is passed to every AddIt and AddVd call and is set back to 0 before each run, so
        ' each run starts from the same value.
        Dim scount = 0
        ' m is the group key and is reassigned for each group; the calls that follow always use
        ' whichever group key was set most recently.
        Dim m = "1/1/1"
        ' TABLES.Item returns Object, so .add and .item are resolved at run time, and a misspelt
        ' member name fails only when this line executes.
        TABLES.Item(CableTableName).add(m, New ArrayList)
        ' This group has 12 sizes, from 35 to 630; these are Integer literals, so they are stored
        ' as boxed Integer values.
        TABLES.Item(CableTableName).item(m).add(35)
        TABLES.Item(CableTableName).item(m).add(50)
        TABLES.Item(CableTableName).item(m).add(70)
        TABLES.Item(CableTableName).item(m).add(95)
        TABLES.Item(CableTableName).item(m).add(120)
        TABLES.Item(CableTableName).item(m).add(150)
        TABLES.Item(CableTableName).item(m).add(185)
        TABLES.Item(CableTableName).item(m).add(240)
        TABLES.Item(CableTableName).item(m).add(300)
        TABLES.Item(CableTableName).item(m).add(400)
        TABLES.Item(CableTableName).item(m).add(500)
        TABLES.Item(CableTableName).item(m).add(630)
        scount = 0
        ' There are 12 AddIt calls, one for each of the 12 sizes above, so by position the first
        ' value, 200, sits beside size 35 and the last, 1242, beside 630.
        AddIt(TABLES, CableTableName, CableTableNameDC, m, scount, 200)
        AddIt(TABLES, CableTableName, CableTableNameDC, m, scount, 250)
        AddIt(TABLES, CableTableName, CableTableNameDC, m, scount, 310)
        AddIt(TABLES, CableTableName, CableTableNameDC, m, scount, 369)
        AddIt(TABLES, CableTableName, CableTableNameDC, m, scount, 432)
        AddIt(TABLES, CableTableName, CableTableNameDC, m, scount, 497)
        AddIt(TABLES, CableTableName, CableTableNameDC, m, scount, 564)
        AddIt(TABLES, CableTableName, CableTableNameDC, m, scount, 673)
        AddIt(TABLES, CableTableName, CableTableNameDC, m, scount, 773)
        AddIt(TABLES, CableTableName, CableTableNameDC, m, scount, 924)
        AddIt(TABLES, CableTableName, CableTableNameDC, m, scount, 1062)
        AddIt(TABLES, CableTableName, CableTableNameDC, m, scount, 1242)
        scount = 0
        ' There are 12 AddVd calls with two numbers each; by position the pair 1.44 and 0.21
        ' matches size 35, and 0.085 and 0.17 matches size 630.
        AddVd(TABLES, CableTableName, CableTableNameDC, m, scount, 1.44, 0.21)
        AddVd(TABLES, CableTableName, CableTableNameDC, m, scount, 1, 0.21)
        AddVd(TABLES, CableTableName, CableTableNameDC, m, scount, 0.71, 0.2)
        AddVd(TABLES, CableTableName, CableTableNameDC, m, scount, 0.54, 0.195)
        AddVd(TABLES, CableTableName, CableTableNameDC, m, scount, 0.42, 0.19)
        AddVd(TABLES, CableTableName, CableTableNameDC, m, scount, 0.34, 0.19)
        AddVd(TABLES, CableTableName, CableTableNameDC, m, scount, 0.27, 0.19)
        AddVd(TABLES, CableTableName, CableTableNameDC, m, scount, 0.21, 0.185)
        AddVd(TABLES, CableTableName, CableTableNameDC, m, scount, 0.173, 0.18)
        AddVd(TABLES, CableTableName, CableTableNameDC, m, scount, 0.132, 0.175)
        AddVd(TABLES, CableTableName, CableTableNameDC, m, scount, 0.107, 0.17)
        AddVd(TABLES, CableTableName, CableTableNameDC, m, scount, 0.085, 0.17)
        'with this cable the max allowable size for Ik'' is 90 KA
        m = "1/2/3"
        ' This group has 14 sizes, from 4 to 300, and is registered under the key "1/2/3" in the
        ' same nested table.
        TABLES.Item(CableTableName).add(m, New ArrayList)
        TABLES.Item(CableTableName).item(m).add(4)
        TABLES.Item(CableTableName).item(m).add(6)
        TABLES.Item(CableTableName).item(m).add(10)
        TABLES.Item(CableTableName).item(m).add(16)
        TABLES.Item(CableTableName).item(m).add(25)
        TABLES.Item(CableTableName).item(m).add(35)
        TABLES.Item(CableTableName).item(m).add(50)
        TABLES.Item(CableTableName).item(m).add(70)
        TABLES.Item(CableTableName).item(m).add(95)
        TABLES.Item(CableTableName).item(m).add(120)
        TABLES.Item(CableTableName).item(m).add(150)
        TABLES.Item(CableTableName).item(m).add(185)
        TABLES.Item(CableTableName).item(m).add(240)
        TABLES.Item(CableTableName).item(m).add(300)
        scount = 0
        ' There are 14 AddIt calls for the 14 sizes, running from 37 for size 4 to 560 for size
        ' 300.
        AddIt(TABLES, CableTableName, CableTableNameDC, m, scount, 37)
        AddIt(TABLES, CableTableName, CableTableNameDC, m, scount, 49)
        AddIt(TABLES, CableTableName, CableTableNameDC, m, scount, 66)
        AddIt(TABLES, CableTableName, CableTableNameDC, m, scount, 89)
        AddIt(TABLES, CableTableName, CableTableNameDC, m, scount, 119)
        AddIt(TABLES, CableTableName, CableTableNameDC, m, scount, 146)
        AddIt(TABLES, CableTableName, CableTableNameDC, m, scount, 177)
        AddIt(TABLES, CableTableName, CableTableNameDC, m, scount, 225)
        AddIt(TABLES, CableTableName, CableTableNameDC, m, scount, 273)
        AddIt(TABLES, CableTableName, CableTableNameDC, m, scount, 316)
        AddIt(TABLES, CableTableName, CableTableNameDC, m, scount, 363)
        AddIt(TABLES, CableTableName, CableTableNameDC, m, scount, 414)
        AddIt(TABLES, CableTableName, CableTableNameDC, m, scount, 487)
        AddIt(TABLES, CableTableName, CableTableNameDC, m, scount, 560)
        scount = 0
        ' The second argument is 0 for the first four pairs, which by position are sizes 4, 6, 10
        ' and 16; from size 25 onward it is non-zero.
        AddVd(TABLES, CableTableName, CableTableNameDC, m, scount, 11.1, 0)
        AddVd(TABLES, CableTableName, CableTableNameDC, m, scount, 7.4, 0)
        AddVd(TABLES, CableTableName, CableTableNameDC, m, scount, 4.4, 0)
        AddVd(TABLES, CableTableName, CableTableNameDC, m, scount, 2.7, 0)
        AddVd(TABLES, CableTableName, CableTableNameDC, m, scount, 1.73, 0.15)
        AddVd(TABLES, CableTableName, CableTableNameDC, m, scount, 1.22, 0.15)
        AddVd(TABLES, CableTableName, CableTableNameDC, m, scount, 0.91, 0.145)
        AddVd(TABLES, CableTableName, CableTableNameDC, m, scount, 0.62, 0.14)
        AddVd(TABLES, CableTableName, CableTableNameDC, m, scount, 0.47, 0.135)
        AddVd(TABLES, CableTableName, CableTableNameDC, m, scount, 0.37, 0.135)
        AddVd(TABLES, CableTableName, CableTableNameDC, m, scount, 0.29, 0.13)
        AddVd(TABLES, CableTableName, CableTableNameDC, m, scount, 0.24, 0.13)
        AddVd(TABLES, CableTableName, CableTableNameDC, m, scount, 0.188, 0.13)
        AddVd(TABLES, CableTableName, CableTableNameDC, m, scount, 0.147, 0.125)

        'here 4 f1 is without cooling
        m = "24/1/1"
        ' This list has 19 sizes. 1.5 and 2.5 are Double literals and the rest are Integer, so the
        ' ArrayList holds both boxed types. For example, ArrayList.Contains(4.0) would not find
        ' the boxed Integer 4, because Integer.Equals returns false for a Double argument.
        TABLES.Item(CableTableName).add(m, New ArrayList)
        TABLES.Item(CableTableName).item(m).add(1.5)
        TABLES.Item(CableTableName).item(m).add(2.5)
        TABLES.Item(CableTableName).item(m).add(4)
        TABLES.Item(CableTableName).item(m).add(6)
        TABLES.Item(CableTableName).item(m).add(10)
        TABLES.Item(CableTableName).item(m).add(16)
        TABLES.Item(CableTableName).item(m).add(25)
        TABLES.Item(CableTableName).item(m).add(35)
        TABLES.Item(CableTableName).item(m).add(50)
        TABLES.Item(CableTableName).item(m).add(70)
        TABLES.Item(CableTableName).item(m).add(95)
        TABLES.Item(CableTableName).item(m).add(120)
        TABLES.Item(CableTableName).item(m).add(150)
        TABLES.Item(CableTableName).item(m).add(185)
        TABLES.Item(CableTableName).item(m).add(240)
        TABLES.Item(CableTableName).item(m).add(300)
        TABLES.Item(CableTableName).item(m).add(400)
        TABLES.Item(CableTableName).item(m).add(500)
        TABLES.Item(CableTableName).item(m).add(630)
        scount = 0
        ' There are 19 AddIt calls for the 19 sizes, from 23 for size 1.5 to 683 for size 630.
        AddIt(TABLES, CableTableName, CableTableNameDC, m, scount, 23)
        AddIt(TABLES, CableTableName, CableTableNameDC, m, scount, 32)
        AddIt(TABLES, CableTableName, CableTableNameDC, m, scount, 35)
        AddIt(TABLES, CableTableName, CableTableNameDC, m, scount, 44)
        AddIt(TABLES, CableTableName, CableTableNameDC, m, scount, 59)
        AddIt(TABLES, CableTableName, CableTableNameDC, m, scount, 77)
        AddIt(TABLES, CableTableName, CableTableNameDC, m, scount, 100)
        AddIt(TABLES, CableTableName, CableTableNameDC, m, scount, 121)
        AddIt(TABLES, CableTableName, CableTableNameDC, m, scount, 150)
        AddIt(TABLES, CableTableName, CableTableNameDC, m, scount, 184)
        AddIt(TABLES, CableTableName, CableTableNameDC, m, scount, 217)
        AddIt(TABLES, CableTableName, CableTableNameDC, m, scount, 259)
        AddIt(TABLES, CableTableName, CableTableNameDC, m, scount, 287)
        AddIt(TABLES, CableTableName, CableTableNameDC, m, scount, 323)
        AddIt(TABLES, CableTableName, CableTableNameDC, m, scount, 379)
        AddIt(TABLES, CableTableName, CableTableNameDC, m, scount, 429)
        AddIt(TABLES, CableTableName, CableTableNameDC, m, scount, 541)
        AddIt(TABLES, CableTableName, CableTableNameDC, m, scount, 599)
        AddIt(TABLES, CableTableName, CableTableNameDC, m, scount, 683)
        scount = 0
        ' The second argument is 0 for the first six pairs, which by position are sizes 1.5
        ' through 16; it first becomes non-zero at size 25 with the pair 1.85 and 0.32.
        AddVd(TABLES, CableTableName, CableTableNameDC, m, scount, 32, 0)
        AddVd(TABLES, CableTableName, CableTableNameDC, m, scount, 19, 0)
        AddVd(TABLES, CableTableName, CableTableNameDC, m, scount, 12, 0)
        AddVd(TABLES, CableTableName, CableTableNameDC, m, scount, 7.8, 0)
        AddVd(TABLES, CableTableName, CableTableNameDC, m, scount, 4.6, 0)
        AddVd(TABLES, CableTableName, CableTableNameDC, m, scount, 2.9, 0)
        AddVd(TABLES, CableTableName, CableTableNameDC, m, scount, 1.85, 0.32)
        AddVd(TABLES, CableTableName, CableTableNameDC, m, scount, 1.35, 0.31)
        AddVd(TABLES, CableTableName, CableTableNameDC, m, scount, 1, 0.3)
        AddVd(TABLES, CableTableName, CableTableNameDC, m, scount, 0.68, 0.29)
        AddVd(TABLES, CableTableName, CableTableNameDC, m, scount, 0.51, 0.28)
        AddVd(TABLES, CableTableName, CableTableNameDC, m, scount, 0.4, 0.27)
        AddVd(TABLES, CableTableName, CableTableNameDC, m, scount, 0.33, 0.27)
        AddVd(TABLES, CableTableName, CableTableNameDC, m, scount, 0.27, 0.27)
        AddVd(TABLES, CableTableName, CableTableNameDC, m, scount, 0.21, 0.26)
        AddVd(TABLES, CableTableName, CableTableNameDC, m, scount, 0.155, 0.18)
        AddVd(TABLES, CableTableName, CableTableNameDC, m, scount, 0.12, 0.175)
        AddVd(TABLES, CableTableName, CableTableNameDC, m, scount, 0.099, 0.17)
        AddVd(TABLES, CableTableName, CableTableNameDC, m, scount, 0.079, 0.17)
        ' The size list is identical to the one under "24/1/1": the same 19 entries with the same
        ' mix of Double and Integer values.
        m = "24/2/3"
        TABLES.Item(CableTableName).add(m, New ArrayList)
        TABLES.Item(CableTableName).item(m).add(1.5)
        TABLES.Item(CableTableName).item(m).add(2.5)
        TABLES.Item(CableTableName).item(m).add(4)
        TABLES.Item(CableTableName).item(m).add(6)
        TABLES.Item(CableTableName).item(m).add(10)
        TABLES.Item(CableTableName).item(m).add(16)
        TABLES.Item(CableTableName).item(m).add(25)
        TABLES.Item(CableTableName).item(m).add(35)
        TABLES.Item(CableTableName).item(m).add(50)
        TABLES.Item(CableTableName).item(m).add(70)
        TABLES.Item(CableTableName).item(m).add(95)
        TABLES.Item(CableTableName).item(m).add(120)
        TABLES.Item(CableTableName).item(m).add(150)
        TABLES.Item(CableTableName).item(m).add(185)
        TABLES.Item(CableTableName).item(m).add(240)
        TABLES.Item(CableTableName).item(m).add(300)
        TABLES.Item(CableTableName).item(m).add(400)
        TABLES.Item(CableTableName).item(m).add(500)
        TABLES.Item(CableTableName).item(m).add(630)
        scount = 0
        ' This run of AddIt values is identical, call for call, to the run under "24/1/1"; the two
        ' groups differ only in their AddVd values.
        AddIt(TABLES, CableTableName, CableTableNameDC, m, scount, 23)
        AddIt(TABLES, CableTableName, CableTableNameDC, m, scount, 32)
        AddIt(TABLES, CableTableName, CableTableNameDC, m, scount, 35)
        AddIt(TABLES, CableTableName, CableTableNameDC, m, scount, 44)
        AddIt(TABLES, CableTableName, CableTableNameDC, m, scount, 59)
        AddIt(TABLES, CableTableName, CableTableNameDC, m, scount, 77)
        AddIt(TABLES, CableTableName, CableTableNameDC, m, scount, 100)
        AddIt(TABLES, CableTableName, CableTableNameDC, m, scount, 121)
        AddIt(TABLES, CableTableName, CableTableNameDC, m, scount, 150)
        AddIt(TABLES, CableTableName, CableTableNameDC, m, scount, 184)
        AddIt(TABLES, CableTableName, CableTableNameDC, m, scount, 217)
        AddIt(TABLES, CableTableName, CableTableNameDC, m, scount, 259)
        AddIt(TABLES, CableTableName, CableTableNameDC, m, scount, 287)
        AddIt(TABLES, CableTableName, CableTableNameDC, m, scount, 323)
        AddIt(TABLES, CableTableName, CableTableNameDC, m, scount, 379)
        AddIt(TABLES, CableTableName, CableTableNameDC, m, scount, 429)
        AddIt(TABLES, CableTableName, CableTableNameDC, m, scount, 541)
        AddIt(TABLES, CableTableName, CableTableNameDC, m, scount, 599)
        AddIt(TABLES, CableTableName, CableTableNameDC, m, scount, 683)
        scount = 0
        ' There are 19 AddVd calls, with 0 as the second argument for the first six sizes, as in
        ' "24/1/1". The last four pairs carry more decimal places than the other rows.
        AddVd(TABLES, CableTableName, CableTableNameDC, m, scount, 27, 0)
        AddVd(TABLES, CableTableName, CableTableNameDC, m, scount, 16, 0)
        AddVd(TABLES, CableTableName, CableTableNameDC, m, scount, 10, 0)
        AddVd(TABLES, CableTableName, CableTableNameDC, m, scount, 6.77, 0)
        AddVd(TABLES, CableTableName, CableTableNameDC, m, scount, 4, 0)
        AddVd(TABLES, CableTableName, CableTableNameDC, m, scount, 2.5, 0)
        AddVd(TABLES, CableTableName, CableTableNameDC, m, scount, 1.6, 0.28)
        AddVd(TABLES, CableTableName, CableTableNameDC, m, scount, 1.15, 0.27)
        AddVd(TABLES, CableTableName, CableTableNameDC, m, scount, 0.87, 0.26)
        AddVd(TABLES, CableTableName, CableTableNameDC, m, scount, 0.6, 0.25)
        AddVd(TABLES, CableTableName, CableTableNameDC, m, scount, 0.44, 0.25)
        AddVd(TABLES, CableTableName, CableTableNameDC, m, scount, 0.35, 0.24)
        AddVd(TABLES, CableTableName, CableTableNameDC, m, scount, 0.29, 0.24)
        AddVd(TABLES, CableTableName, CableTableNameDC, m, scount, 0.23, 0.23)
        AddVd(TABLES, CableTableName, CableTableNameDC, m, scount, 0.18, 0.23)
        AddVd(TABLES, CableTableName, CableTableNameDC, m, scount, 0.13423, 0.15588)
        AddVd(TABLES, CableTableName, CableTableNameDC, m, scount, 0.10392, 0.15155)
        AddVd(TABLES, CableTableName, CableTableNameDC, m, scount, 0.085734, 0.14722000000000002)
        AddVd(TABLES, CableTableName, CableTableNameDC, m, scount, 0.068414, 0.14722000000000002)


        ' The dictionary is typed Of Double, Double, but once stored in the Hashtable it comes
        ' back as Object, so a reader must convert it before using typed lookups.
        Dim KatoDC_1_4F As New System.Collections.Generic.Dictionary(Of Double, Double)
        ' The key text equals the value of CableTableNameDC followed by "_DC", but it is written
        ' out as a literal, so changing CableTableNameDC does not change this key.
        TABLES.Add("Eland_New_H07-4F2B-S_DC", KatoDC_1_4F)
        ' The dictionary gets 20 entries, keyed from 1 to 630. Key 1 appears in none of the group
        ' size lists above, and each Integer key is widened to Double, so 1 is stored as 1.0.
        ' Dictionary.Add throws on a duplicate key, so every size here must be distinct.
        KatoDC_1_4F.Add(1, 46)
        KatoDC_1_4F.Add(1.5, 31)
        KatoDC_1_4F.Add(2.5, 18)
        KatoDC_1_4F.Add(4, 12)
        KatoDC_1_4F.Add(6, 7.8)
        KatoDC_1_4F.Add(10, 4.6)
        KatoDC_1_4F.Add(16, 2.9)
        KatoDC_1_4F.Add(25, 1.8)
        KatoDC_1_4F.Add(35, 1.42)
        KatoDC_1_4F.Add(50, 1)
        KatoDC_1_4F.Add(70, 0.71)
        KatoDC_1_4F.Add(95, 0.54)
        KatoDC_1_4F.Add(120, 0.42)
        KatoDC_1_4F.Add(150, 0.34)
        KatoDC_1_4F.Add(185, 0.27)
        KatoDC_1_4F.Add(240, 0.21)
        KatoDC_1_4F.Add(300, 0.167)
        KatoDC_1_4F.Add(400, 0.127)
        KatoDC_1_4F.Add(500, 0.1)
        KatoDC_1_4F.Add(630, 0.074)


        ' The value is the constant 0 whatever happened above, so callers cannot tell from it how
        ' much data was loaded.
        Return 0
    End Function

End Module
