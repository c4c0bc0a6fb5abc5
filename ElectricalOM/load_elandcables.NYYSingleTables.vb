' Builds three lookup tables inside the caller's Hashtable. Two new Hashtables go under
' "NYY-ELAND_S_A" and "NYY-ELAND_S_B", and a Dictionary(Of Double, Double) goes under
' "NYY-ELAND_S_B_DC". Each of four keys ("1/1/1", "1/2/3", "22/1/1", "22/2/3") gets the same
' ascending list of fifteen values in table A. After the list, idx is reset to 0 before a run of
' fifteen AddIt calls and again before a run of fifteen AddVdOther calls. The run of AddVdOther
' calls passes 2 or Math.Sqrt(3) as its last argument, depending on the key.
Imports DevExpress.Spreadsheet
Imports DevExpress.XtraSpreadsheet
Imports DevExpress.XtraSpreadsheet.Model
Imports DevExpress.XtraEditors

Partial Module load_elandcables
    ''' <summary>
    ''' Adds to TABLES in place and must run once per Hashtable. Hashtable.Add throws
    ''' ArgumentException for a key that is already present, so a second call fails at the first
    ''' table name. The function has no As clause, so it returns Object, and it returns 0 on every
    ''' path. Every member call on TABLES(...) is late-bound because the indexer yields Object,
    ''' which requires Option Strict Off.
    ''' </summary>
    Friend Function load_tablesNYY_Eland_S_J_O(ByVal TABLES As Hashtable)

        ' Keys of the two inner Hashtables inside TABLES; both names are passed unchanged to every
        ' AddIt and AddVdOther call below.
        Dim NYY_Table_A As String = "NYY-ELAND_S_A"
        Dim NYY_Table_B As String = "NYY-ELAND_S_B"
        ' Declared here but created and filled only at the end of the function.
        Dim NYY_a0_A_DC As Dictionary(Of Double, Double)
        ' Both inner tables must exist before any key is added, because every later line indexes
        ' TABLES(NYY_Table_A) directly and would fail on a missing entry.
        TABLES.Add(NYY_Table_A, New Hashtable)
        TABLES.Add(NYY_Table_B, New Hashtable)

        Dim idx As Integer = 0
        ' Reassigned before each of the four blocks; every call in a block uses the key current at
        ' that point.
        Dim key As String = "1/1/1"
        ' Each key gets its own new ArrayList, so the four keys never share one list instance even
        ' though they hold equal values.
        TABLES(NYY_Table_A).add(key, New ArrayList)


        ' Fifteen ascending values, 2.5 up to 300; the same sequence appears under all four keys
        ' and as the Dictionary keys at the end.
        TABLES(NYY_Table_A).item(key).add(2.5)
        TABLES(NYY_Table_A).item(key).add(4)
        TABLES(NYY_Table_A).item(key).add(6)
        TABLES(NYY_Table_A).item(key).add(10)
        TABLES(NYY_Table_A).item(key).add(16)

        TABLES(NYY_Table_A).item(key).add(25)
        TABLES(NYY_Table_A).item(key).add(35)
        TABLES(NYY_Table_A).item(key).add(50)
        TABLES(NYY_Table_A).item(key).add(70)
        TABLES(NYY_Table_A).item(key).add(95)

        TABLES(NYY_Table_A).item(key).add(120)
        TABLES(NYY_Table_A).item(key).add(150)
        TABLES(NYY_Table_A).item(key).add(185)
        TABLES(NYY_Table_A).item(key).add(240)
        TABLES(NYY_Table_A).item(key).add(300)

        ' idx goes back to 0 so the run of fifteen AddIt calls starts from it again; the count of
        ' calls matches the fifteen list entries.
        idx = 0
        AddIt(TABLES, NYY_Table_A, NYY_Table_B, key, idx, 26)
        AddIt(TABLES, NYY_Table_A, NYY_Table_B, key, idx, 47)
        AddIt(TABLES, NYY_Table_A, NYY_Table_B, key, idx, 57)
        AddIt(TABLES, NYY_Table_A, NYY_Table_B, key, idx, 78)
        AddIt(TABLES, NYY_Table_A, NYY_Table_B, key, idx, 103)

        AddIt(TABLES, NYY_Table_A, NYY_Table_B, key, idx, 137)
        AddIt(TABLES, NYY_Table_A, NYY_Table_B, key, idx, 169)
        AddIt(TABLES, NYY_Table_A, NYY_Table_B, key, idx, 206)
        AddIt(TABLES, NYY_Table_A, NYY_Table_B, key, idx, 261)
        AddIt(TABLES, NYY_Table_A, NYY_Table_B, key, idx, 321)

        AddIt(TABLES, NYY_Table_A, NYY_Table_B, key, idx, 374)
        AddIt(TABLES, NYY_Table_A, NYY_Table_B, key, idx, 414)
        AddIt(TABLES, NYY_Table_A, NYY_Table_B, key, idx, 428)
        AddIt(TABLES, NYY_Table_A, NYY_Table_B, key, idx, 590)
        AddIt(TABLES, NYY_Table_A, NYY_Table_B, key, idx, 678)
        'j from d 8.866 and 2

        idx = 0
        ' Factor 2 on this key; the Dictionary built at the end holds each of these first
        ' arguments doubled, e.g. 8.866 × 2 = 17.732.
        AddVdOther(TABLES, NYY_Table_A, NYY_Table_B, key, idx, 8.866, 0, 2)
        AddVdOther(TABLES, NYY_Table_A, NYY_Table_B, key, idx, 5.516, 0, 2)
        AddVdOther(TABLES, NYY_Table_A, NYY_Table_B, key, idx, 3.685, 0, 2)

        AddVdOther(TABLES, NYY_Table_A, NYY_Table_B, key, idx, 2.19, 0, 2)
        AddVdOther(TABLES, NYY_Table_A, NYY_Table_B, key, idx, 1.376, 0, 2)
        AddVdOther(TABLES, NYY_Table_A, NYY_Table_B, key, idx, 0.87, 0, 2)
        AddVdOther(TABLES, NYY_Table_A, NYY_Table_B, key, idx, 0.627, 0, 2)

        AddVdOther(TABLES, NYY_Table_A, NYY_Table_B, key, idx, 0.464, 0, 2)
        AddVdOther(TABLES, NYY_Table_A, NYY_Table_B, key, idx, 0.321, 0, 2)

        AddVdOther(TABLES, NYY_Table_A, NYY_Table_B, key, idx, 0.232, 0, 2)
        AddVdOther(TABLES, NYY_Table_A, NYY_Table_B, key, idx, 0.184, 0, 2)
        AddVdOther(TABLES, NYY_Table_A, NYY_Table_B, key, idx, 0.15, 0, 2)
        AddVdOther(TABLES, NYY_Table_A, NYY_Table_B, key, idx, 0.121, 0, 2)
        AddVdOther(TABLES, NYY_Table_A, NYY_Table_B, key, idx, 0.093, 0, 2)
        AddVdOther(TABLES, NYY_Table_A, NYY_Table_B, key, idx, 0.075, 0, 2)

        ' Same list and same AddIt values as "1/1/1"; the only difference in this block is the
        ' last AddVdOther argument.
        key = "1/2/3"
        TABLES(NYY_Table_A).add(key, New ArrayList)
        TABLES(NYY_Table_A).item(key).add(2.5)
        TABLES(NYY_Table_A).item(key).add(4)
        TABLES(NYY_Table_A).item(key).add(6)
        TABLES(NYY_Table_A).item(key).add(10)
        TABLES(NYY_Table_A).item(key).add(16)

        TABLES(NYY_Table_A).item(key).add(25)
        TABLES(NYY_Table_A).item(key).add(35)
        TABLES(NYY_Table_A).item(key).add(50)
        TABLES(NYY_Table_A).item(key).add(70)
        TABLES(NYY_Table_A).item(key).add(95)

        TABLES(NYY_Table_A).item(key).add(120)
        TABLES(NYY_Table_A).item(key).add(150)
        TABLES(NYY_Table_A).item(key).add(185)
        TABLES(NYY_Table_A).item(key).add(240)
        TABLES(NYY_Table_A).item(key).add(300)

        ' Reset again because the previous key's runs already started from this variable.
        idx = 0
        AddIt(TABLES, NYY_Table_A, NYY_Table_B, key, idx, 26)
        AddIt(TABLES, NYY_Table_A, NYY_Table_B, key, idx, 47)
        AddIt(TABLES, NYY_Table_A, NYY_Table_B, key, idx, 57)
        AddIt(TABLES, NYY_Table_A, NYY_Table_B, key, idx, 78)
        AddIt(TABLES, NYY_Table_A, NYY_Table_B, key, idx, 103)

        AddIt(TABLES, NYY_Table_A, NYY_Table_B, key, idx, 137)
        AddIt(TABLES, NYY_Table_A, NYY_Table_B, key, idx, 169)
        AddIt(TABLES, NYY_Table_A, NYY_Table_B, key, idx, 206)
        AddIt(TABLES, NYY_Table_A, NYY_Table_B, key, idx, 261)
        AddIt(TABLES, NYY_Table_A, NYY_Table_B, key, idx, 321)

        AddIt(TABLES, NYY_Table_A, NYY_Table_B, key, idx, 374)
        AddIt(TABLES, NYY_Table_A, NYY_Table_B, key, idx, 414)
        AddIt(TABLES, NYY_Table_A, NYY_Table_B, key, idx, 428)
        AddIt(TABLES, NYY_Table_A, NYY_Table_B, key, idx, 590)
        AddIt(TABLES, NYY_Table_A, NYY_Table_B, key, idx, 678)

        idx = 0
        ' Math.Sqrt(3), about 1.732, replaces the 2 used for "1/1/1"; the first arguments are
        ' identical, so 8.866 here pairs with about 15.36 instead of 17.732.
        AddVdOther(TABLES, NYY_Table_A, NYY_Table_B, key, idx, 8.866, 0, Math.Sqrt(3))
        AddVdOther(TABLES, NYY_Table_A, NYY_Table_B, key, idx, 5.516, 0, Math.Sqrt(3))
        AddVdOther(TABLES, NYY_Table_A, NYY_Table_B, key, idx, 3.685, 0, Math.Sqrt(3))

        AddVdOther(TABLES, NYY_Table_A, NYY_Table_B, key, idx, 2.19, 0, Math.Sqrt(3))
        AddVdOther(TABLES, NYY_Table_A, NYY_Table_B, key, idx, 1.376, 0, Math.Sqrt(3))
        AddVdOther(TABLES, NYY_Table_A, NYY_Table_B, key, idx, 0.87, 0, Math.Sqrt(3))
        AddVdOther(TABLES, NYY_Table_A, NYY_Table_B, key, idx, 0.627, 0, Math.Sqrt(3))

        AddVdOther(TABLES, NYY_Table_A, NYY_Table_B, key, idx, 0.464, 0, Math.Sqrt(3))
        AddVdOther(TABLES, NYY_Table_A, NYY_Table_B, key, idx, 0.321, 0, Math.Sqrt(3))

        AddVdOther(TABLES, NYY_Table_A, NYY_Table_B, key, idx, 0.232, 0, Math.Sqrt(3))
        AddVdOther(TABLES, NYY_Table_A, NYY_Table_B, key, idx, 0.184, 0, Math.Sqrt(3))
        AddVdOther(TABLES, NYY_Table_A, NYY_Table_B, key, idx, 0.15, 0, Math.Sqrt(3))
        AddVdOther(TABLES, NYY_Table_A, NYY_Table_B, key, idx, 0.121, 0, Math.Sqrt(3))
        AddVdOther(TABLES, NYY_Table_A, NYY_Table_B, key, idx, 0.093, 0, Math.Sqrt(3))
        AddVdOther(TABLES, NYY_Table_A, NYY_Table_B, key, idx, 0.075, 0, Math.Sqrt(3))

        ' Reset before the third key so nothing from the "1/2/3" runs carries over.
        idx = 0
        ' Same fifteen-value list as the "1/" keys. Its AddIt values agree for the first four
        ' calls (26, 47, 57, 78) and differ from the fifth on, e.g. 127 versus 103, and 632 versus
        ' 678 for the last.
        key = "22/1/1"
        TABLES(NYY_Table_A).add(key, New ArrayList)
        TABLES(NYY_Table_A).item(key).add(2.5)
        TABLES(NYY_Table_A).item(key).add(4)
        TABLES(NYY_Table_A).item(key).add(6)
        TABLES(NYY_Table_A).item(key).add(10)
        TABLES(NYY_Table_A).item(key).add(16)
        TABLES(NYY_Table_A).item(key).add(25)
        TABLES(NYY_Table_A).item(key).add(35)
        TABLES(NYY_Table_A).item(key).add(50)
        TABLES(NYY_Table_A).item(key).add(70)
        TABLES(NYY_Table_A).item(key).add(95)
        TABLES(NYY_Table_A).item(key).add(120)
        TABLES(NYY_Table_A).item(key).add(150)
        TABLES(NYY_Table_A).item(key).add(185)
        TABLES(NYY_Table_A).item(key).add(240)
        TABLES(NYY_Table_A).item(key).add(300)

        idx = 0
        ' This run differs from the "1/1/1" run, so a change to one block's AddIt values does not
        ' carry over to the other key.
        AddIt(TABLES, NYY_Table_A, NYY_Table_B, key, idx, 26)
        AddIt(TABLES, NYY_Table_A, NYY_Table_B, key, idx, 47)
        AddIt(TABLES, NYY_Table_A, NYY_Table_B, key, idx, 57)
        AddIt(TABLES, NYY_Table_A, NYY_Table_B, key, idx, 78)
        AddIt(TABLES, NYY_Table_A, NYY_Table_B, key, idx, 127)

        AddIt(TABLES, NYY_Table_A, NYY_Table_B, key, idx, 163)
        AddIt(TABLES, NYY_Table_A, NYY_Table_B, key, idx, 195)
        AddIt(TABLES, NYY_Table_A, NYY_Table_B, key, idx, 230)
        AddIt(TABLES, NYY_Table_A, NYY_Table_B, key, idx, 282)
        AddIt(TABLES, NYY_Table_A, NYY_Table_B, key, idx, 336)

        AddIt(TABLES, NYY_Table_A, NYY_Table_B, key, idx, 382)
        AddIt(TABLES, NYY_Table_A, NYY_Table_B, key, idx, 428)
        AddIt(TABLES, NYY_Table_A, NYY_Table_B, key, idx, 483)
        AddIt(TABLES, NYY_Table_A, NYY_Table_B, key, idx, 561)
        AddIt(TABLES, NYY_Table_A, NYY_Table_B, key, idx, 632)

        'j from d 8.866 and 2

        idx = 0
        ' Identical AddVdOther arguments to "1/1/1", factor 2 included, so only the AddIt values
        ' distinguish these two keys.
        AddVdOther(TABLES, NYY_Table_A, NYY_Table_B, key, idx, 8.866, 0, 2)
        AddVdOther(TABLES, NYY_Table_A, NYY_Table_B, key, idx, 5.516, 0, 2)
        AddVdOther(TABLES, NYY_Table_A, NYY_Table_B, key, idx, 3.685, 0, 2)

        AddVdOther(TABLES, NYY_Table_A, NYY_Table_B, key, idx, 2.19, 0, 2)
        AddVdOther(TABLES, NYY_Table_A, NYY_Table_B, key, idx, 1.376, 0, 2)
        AddVdOther(TABLES, NYY_Table_A, NYY_Table_B, key, idx, 0.87, 0, 2)
        AddVdOther(TABLES, NYY_Table_A, NYY_Table_B, key, idx, 0.627, 0, 2)

        AddVdOther(TABLES, NYY_Table_A, NYY_Table_B, key, idx, 0.464, 0, 2)
        AddVdOther(TABLES, NYY_Table_A, NYY_Table_B, key, idx, 0.321, 0, 2)

        AddVdOther(TABLES, NYY_Table_A, NYY_Table_B, key, idx, 0.232, 0, 2)
        AddVdOther(TABLES, NYY_Table_A, NYY_Table_B, key, idx, 0.184, 0, 2)
        AddVdOther(TABLES, NYY_Table_A, NYY_Table_B, key, idx, 0.15, 0, 2)
        AddVdOther(TABLES, NYY_Table_A, NYY_Table_B, key, idx, 0.121, 0, 2)
        AddVdOther(TABLES, NYY_Table_A, NYY_Table_B, key, idx, 0.093, 0, 2)
        AddVdOther(TABLES, NYY_Table_A, NYY_Table_B, key, idx, 0.075, 0, 2)

        ' Mirrors "22/1/1" in list and AddIt values, with Math.Sqrt(3) in place of 2 as the last
        ' AddVdOther argument, as "1/2/3" does for "1/1/1".
        key = "22/2/3"
        TABLES(NYY_Table_A).add(key, New ArrayList)
        TABLES(NYY_Table_A).item(key).add(2.5)
        TABLES(NYY_Table_A).item(key).add(4)
        TABLES(NYY_Table_A).item(key).add(6)
        TABLES(NYY_Table_A).item(key).add(10)
        TABLES(NYY_Table_A).item(key).add(16)
        TABLES(NYY_Table_A).item(key).add(25)
        TABLES(NYY_Table_A).item(key).add(35)
        TABLES(NYY_Table_A).item(key).add(50)
        TABLES(NYY_Table_A).item(key).add(70)
        TABLES(NYY_Table_A).item(key).add(95)
        TABLES(NYY_Table_A).item(key).add(120)
        TABLES(NYY_Table_A).item(key).add(150)
        TABLES(NYY_Table_A).item(key).add(185)
        TABLES(NYY_Table_A).item(key).add(240)
        TABLES(NYY_Table_A).item(key).add(300)

        idx = 0
        ' Same values as the "22/1/1" run; keep the two in step when editing either.
        AddIt(TABLES, NYY_Table_A, NYY_Table_B, key, idx, 26)
        AddIt(TABLES, NYY_Table_A, NYY_Table_B, key, idx, 47)
        AddIt(TABLES, NYY_Table_A, NYY_Table_B, key, idx, 57)
        AddIt(TABLES, NYY_Table_A, NYY_Table_B, key, idx, 78)
        AddIt(TABLES, NYY_Table_A, NYY_Table_B, key, idx, 127)

        AddIt(TABLES, NYY_Table_A, NYY_Table_B, key, idx, 163)
        AddIt(TABLES, NYY_Table_A, NYY_Table_B, key, idx, 195)
        AddIt(TABLES, NYY_Table_A, NYY_Table_B, key, idx, 230)
        AddIt(TABLES, NYY_Table_A, NYY_Table_B, key, idx, 282)
        AddIt(TABLES, NYY_Table_A, NYY_Table_B, key, idx, 336)

        AddIt(TABLES, NYY_Table_A, NYY_Table_B, key, idx, 382)
        AddIt(TABLES, NYY_Table_A, NYY_Table_B, key, idx, 428)
        AddIt(TABLES, NYY_Table_A, NYY_Table_B, key, idx, 483)
        AddIt(TABLES, NYY_Table_A, NYY_Table_B, key, idx, 561)
        AddIt(TABLES, NYY_Table_A, NYY_Table_B, key, idx, 632)

        idx = 0
        ' Same first arguments as every other AddVdOther run, paired here with Math.Sqrt(3).
        AddVdOther(TABLES, NYY_Table_A, NYY_Table_B, key, idx, 8.866, 0, Math.Sqrt(3))
        AddVdOther(TABLES, NYY_Table_A, NYY_Table_B, key, idx, 5.516, 0, Math.Sqrt(3))
        AddVdOther(TABLES, NYY_Table_A, NYY_Table_B, key, idx, 3.685, 0, Math.Sqrt(3))

        AddVdOther(TABLES, NYY_Table_A, NYY_Table_B, key, idx, 2.19, 0, Math.Sqrt(3))
        AddVdOther(TABLES, NYY_Table_A, NYY_Table_B, key, idx, 1.376, 0, Math.Sqrt(3))
        AddVdOther(TABLES, NYY_Table_A, NYY_Table_B, key, idx, 0.87, 0, Math.Sqrt(3))
        AddVdOther(TABLES, NYY_Table_A, NYY_Table_B, key, idx, 0.627, 0, Math.Sqrt(3))

        AddVdOther(TABLES, NYY_Table_A, NYY_Table_B, key, idx, 0.464, 0, Math.Sqrt(3))
        AddVdOther(TABLES, NYY_Table_A, NYY_Table_B, key, idx, 0.321, 0, Math.Sqrt(3))

        AddVdOther(TABLES, NYY_Table_A, NYY_Table_B, key, idx, 0.232, 0, Math.Sqrt(3))
        AddVdOther(TABLES, NYY_Table_A, NYY_Table_B, key, idx, 0.184, 0, Math.Sqrt(3))
        AddVdOther(TABLES, NYY_Table_A, NYY_Table_B, key, idx, 0.15, 0, Math.Sqrt(3))
        AddVdOther(TABLES, NYY_Table_A, NYY_Table_B, key, idx, 0.121, 0, Math.Sqrt(3))
        AddVdOther(TABLES, NYY_Table_A, NYY_Table_B, key, idx, 0.093, 0, Math.Sqrt(3))
        AddVdOther(TABLES, NYY_Table_A, NYY_Table_B, key, idx, 0.075, 0, Math.Sqrt(3))


        ' Created and registered in TABLES before it is filled; TABLES holds the same instance, so
        ' the Adds below are visible through TABLES. A second run would throw at TABLES.Add before
        ' filling.
        NYY_a0_A_DC = New Dictionary(Of Double, Double)
        TABLES.Add("NYY-ELAND_S_B_DC", NYY_a0_A_DC)
        ' Every value is exactly twice the matching AddVdOther first argument: 2.5 → 17.732 = 2 ×
        ' 8.866, 10 → 4.38 = 2 × 2.19, and 300 → 0.15 = 2 × 0.075.
        NYY_a0_A_DC.Add(2.5, 17.732)
        NYY_a0_A_DC.Add(4.0, 11.032)
        NYY_a0_A_DC.Add(6.0, 7.37)
        ' Integer literals such as 10 widen to Double keys, so a lookup with 10.0 finds this
        ' entry; a duplicate key here would throw ArgumentException.
        NYY_a0_A_DC.Add(10, 4.38)
        NYY_a0_A_DC.Add(16, 2.752)
        NYY_a0_A_DC.Add(25, 1.74)
        NYY_a0_A_DC.Add(35, 1.254)
        NYY_a0_A_DC.Add(50, 0.928)
        NYY_a0_A_DC.Add(70, 0.642)
        NYY_a0_A_DC.Add(95, 0.464)
        NYY_a0_A_DC.Add(120, 0.368)
        NYY_a0_A_DC.Add(150, 0.3)
        NYY_a0_A_DC.Add(185, 0.242)
        NYY_a0_A_DC.Add(240, 0.186)
        NYY_a0_A_DC.Add(300, 0.15)


        ' Constant result; callers cannot tell from it whether any table was built.
        Return 0
    End Function


End Module
