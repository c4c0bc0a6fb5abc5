' Registers the RV-K_M cable lookup data in a Hashtable passed in by the caller. It adds two inner
' tables under the keys RV-K_M_A and RV-K_M_B, plus a separate size-to-value dictionary under
' RV-K_M_B_DC. For each of four row keys, it writes sixteen sizes from 1.5 to 300 into an
' ArrayList in table A. It then passes sixteen whole-number values to AddIt and sixteen decimal
' values to AddVdOther, each with the outer table, both inner table names, the current row key and
' a shared Rowno counter. Every key goes in through Add, so a second call on the same outer table
' throws on the duplicate keys.
Partial Module load_cables_other
    ''' <summary>
    ''' Needs Option Strict Off, because TABLES(...) returns Object and the .add and .item calls
    ''' below are bound at run time. It returns 0, typed as Object, when it completes; a duplicate
    ''' key makes Hashtable.Add throw ArgumentException before that point.
    ''' </summary>
    Friend Function load_tablesRV_K_M(ByVal TABLES As Hashtable)


        Dim TABLE_A As String = "RV-K_M_A"
        Dim TABLE_B As String = "RV-K_M_B"
        ' Both inner tables are created before any row is written, and every later write reaches
        ' them through the outer table by these two key strings. Callers looking up the tables
        ' depend on the exact text of TABLE_A and TABLE_B.
        TABLES.Add(TABLE_A, New Hashtable)
        TABLES.Add(TABLE_B, New Hashtable)
        ' Rowno is handed to AddIt and AddVdOther on every call. It is set back to 0 before each
        ' run of sixteen calls, so every run starts from the same value whatever the previous run
        ' left in it.
        Dim Rowno As Integer = 0

        ' Each row key gets its own ArrayList in table A. Adding the same key twice would throw,
        ' so the four keys used in this function must stay distinct.
        Dim row_id As String = "1/1/1"
        TABLES(TABLE_A).add(row_id, New ArrayList)
        ' VB types 1.5 and 2.5 as Double but 4 through 300 as Integer, so the list holds a mix of
        ' boxed Double and boxed Integer values. Code comparing entries with Equals treats 4
        ' (Integer) and 4.0 (Double) as different.
        TABLES(TABLE_A).item(row_id).add(1.5)
        TABLES(TABLE_A).item(row_id).add(2.5)
        TABLES(TABLE_A).item(row_id).add(4)
        TABLES(TABLE_A).item(row_id).add(6)
        TABLES(TABLE_A).item(row_id).add(10)
        TABLES(TABLE_A).item(row_id).add(16)
        TABLES(TABLE_A).item(row_id).add(25)
        TABLES(TABLE_A).item(row_id).add(35)
        TABLES(TABLE_A).item(row_id).add(50)
        TABLES(TABLE_A).item(row_id).add(70)
        TABLES(TABLE_A).item(row_id).add(95)
        TABLES(TABLE_A).item(row_id).add(120)
        TABLES(TABLE_A).item(row_id).add(150)
        TABLES(TABLE_A).item(row_id).add(185)
        TABLES(TABLE_A).item(row_id).add(240)
        TABLES(TABLE_A).item(row_id).add(300)
        Rowno = 0
        ' Sixteen calls, as many as the sizes above, made in the same order with the shared Rowno.
        ' Keep both lists the same length and order: 23 takes the first slot like 1.5, and 741
        ' takes the last like 300.
        AddIt(TABLES, TABLE_A, TABLE_B, row_id, Rowno, 23)
        AddIt(TABLES, TABLE_A, TABLE_B, row_id, Rowno, 32)
        AddIt(TABLES, TABLE_A, TABLE_B, row_id, Rowno, 42)
        AddIt(TABLES, TABLE_A, TABLE_B, row_id, Rowno, 54)
        AddIt(TABLES, TABLE_A, TABLE_B, row_id, Rowno, 75)
        AddIt(TABLES, TABLE_A, TABLE_B, row_id, Rowno, 100)
        AddIt(TABLES, TABLE_A, TABLE_B, row_id, Rowno, 149)
        AddIt(TABLES, TABLE_A, TABLE_B, row_id, Rowno, 185)
        AddIt(TABLES, TABLE_A, TABLE_B, row_id, Rowno, 225)
        AddIt(TABLES, TABLE_A, TABLE_B, row_id, Rowno, 289)
        AddIt(TABLES, TABLE_A, TABLE_B, row_id, Rowno, 352)
        AddIt(TABLES, TABLE_A, TABLE_B, row_id, Rowno, 410)
        AddIt(TABLES, TABLE_A, TABLE_B, row_id, Rowno, 473)
        AddIt(TABLES, TABLE_A, TABLE_B, row_id, Rowno, 542)
        AddIt(TABLES, TABLE_A, TABLE_B, row_id, Rowno, 641)
        AddIt(TABLES, TABLE_A, TABLE_B, row_id, Rowno, 741)

        Rowno = 0
        ' Every AddVdOther call in this function passes 0 as its second number. The third number
        ' is 2.0 for the 1/1/1 and 22/1/1 rows and Math.Sqrt(3), about 1.732, for the 1/2/3 and
        ' 22/2/3 rows. The decimals run from 16.96 down to 0.08 and repeat unchanged in all four
        ' rows.
        AddVdOther(TABLES, TABLE_A, TABLE_B, row_id, Rowno, 16.96, 0, 2.0)
        AddVdOther(TABLES, TABLE_A, TABLE_B, row_id, Rowno, 10.18, 0, 2.0)
        AddVdOther(TABLES, TABLE_A, TABLE_B, row_id, Rowno, 6.31, 0, 2.0)
        AddVdOther(TABLES, TABLE_A, TABLE_B, row_id, Rowno, 4.21, 0, 2.0)
        AddVdOther(TABLES, TABLE_A, TABLE_B, row_id, Rowno, 2.44, 0, 2.0)
        AddVdOther(TABLES, TABLE_A, TABLE_B, row_id, Rowno, 1.54, 0, 2.0)
        AddVdOther(TABLES, TABLE_A, TABLE_B, row_id, Rowno, 0.99, 0, 2.0)
        AddVdOther(TABLES, TABLE_A, TABLE_B, row_id, Rowno, 0.71, 0, 2.0)
        AddVdOther(TABLES, TABLE_A, TABLE_B, row_id, Rowno, 0.49, 0, 2.0)
        AddVdOther(TABLES, TABLE_A, TABLE_B, row_id, Rowno, 0.35, 0, 2.0)
        AddVdOther(TABLES, TABLE_A, TABLE_B, row_id, Rowno, 0.26, 0, 2.0)
        AddVdOther(TABLES, TABLE_A, TABLE_B, row_id, Rowno, 0.21, 0, 2.0)
        AddVdOther(TABLES, TABLE_A, TABLE_B, row_id, Rowno, 0.16, 0, 2.0)
        AddVdOther(TABLES, TABLE_A, TABLE_B, row_id, Rowno, 0.14, 0, 2.0)
        AddVdOther(TABLES, TABLE_A, TABLE_B, row_id, Rowno, 0.1, 0, 2.0)
        AddVdOther(TABLES, TABLE_A, TABLE_B, row_id, Rowno, 0.08, 0, 2.0)

        ' Uses the same sixteen sizes as 1/1/1. Its AddIt values match the first row up to 100 and
        ' then fall below it, for example 127 here against 149 there in the seventh slot.
        row_id = "1/2/3"
        TABLES(TABLE_A).add(row_id, New ArrayList)
        TABLES(TABLE_A).item(row_id).add(1.5)
        TABLES(TABLE_A).item(row_id).add(2.5)
        TABLES(TABLE_A).item(row_id).add(4)
        TABLES(TABLE_A).item(row_id).add(6)
        TABLES(TABLE_A).item(row_id).add(10)
        TABLES(TABLE_A).item(row_id).add(16)
        TABLES(TABLE_A).item(row_id).add(25)
        TABLES(TABLE_A).item(row_id).add(35)
        TABLES(TABLE_A).item(row_id).add(50)
        TABLES(TABLE_A).item(row_id).add(70)
        TABLES(TABLE_A).item(row_id).add(95)
        TABLES(TABLE_A).item(row_id).add(120)
        TABLES(TABLE_A).item(row_id).add(150)
        TABLES(TABLE_A).item(row_id).add(185)
        TABLES(TABLE_A).item(row_id).add(240)
        TABLES(TABLE_A).item(row_id).add(300)
        Rowno = 0
        AddIt(TABLES, TABLE_A, TABLE_B, row_id, Rowno, 23)
        AddIt(TABLES, TABLE_A, TABLE_B, row_id, Rowno, 32)
        AddIt(TABLES, TABLE_A, TABLE_B, row_id, Rowno, 42)
        AddIt(TABLES, TABLE_A, TABLE_B, row_id, Rowno, 54)
        AddIt(TABLES, TABLE_A, TABLE_B, row_id, Rowno, 75)
        AddIt(TABLES, TABLE_A, TABLE_B, row_id, Rowno, 100)
        AddIt(TABLES, TABLE_A, TABLE_B, row_id, Rowno, 127)
        AddIt(TABLES, TABLE_A, TABLE_B, row_id, Rowno, 158)
        AddIt(TABLES, TABLE_A, TABLE_B, row_id, Rowno, 192)
        AddIt(TABLES, TABLE_A, TABLE_B, row_id, Rowno, 246)
        AddIt(TABLES, TABLE_A, TABLE_B, row_id, Rowno, 298)
        AddIt(TABLES, TABLE_A, TABLE_B, row_id, Rowno, 346)
        AddIt(TABLES, TABLE_A, TABLE_B, row_id, Rowno, 399)
        AddIt(TABLES, TABLE_A, TABLE_B, row_id, Rowno, 456)
        AddIt(TABLES, TABLE_A, TABLE_B, row_id, Rowno, 538)
        AddIt(TABLES, TABLE_A, TABLE_B, row_id, Rowno, 621)
        Rowno = 0
        ' The sixteen decimals are identical to the first row; only the last argument changes, to
        ' Math.Sqrt(3).
        AddVdOther(TABLES, TABLE_A, TABLE_B, row_id, Rowno, 16.96, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_A, TABLE_B, row_id, Rowno, 10.18, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_A, TABLE_B, row_id, Rowno, 6.31, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_A, TABLE_B, row_id, Rowno, 4.21, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_A, TABLE_B, row_id, Rowno, 2.44, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_A, TABLE_B, row_id, Rowno, 1.54, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_A, TABLE_B, row_id, Rowno, 0.99, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_A, TABLE_B, row_id, Rowno, 0.71, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_A, TABLE_B, row_id, Rowno, 0.49, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_A, TABLE_B, row_id, Rowno, 0.35, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_A, TABLE_B, row_id, Rowno, 0.26, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_A, TABLE_B, row_id, Rowno, 0.21, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_A, TABLE_B, row_id, Rowno, 0.16, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_A, TABLE_B, row_id, Rowno, 0.14, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_A, TABLE_B, row_id, Rowno, 0.1, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_A, TABLE_B, row_id, Rowno, 0.08, 0, Math.Sqrt(3))
        'VDTT
        Rowno = 0


        ' Declared here but only assigned in the DC section further down; the two rows in between
        ' do not use it.
        Dim VDTT As Dictionary(Of Double, Double)
        ' Third row key. Its AddIt values sit above the first row's in the first three slots (25
        ' against 23) and below from the fourth slot on (53 against 54), ending at 446 against
        ' 741.
        row_id = "22/1/1"
        TABLES(TABLE_A).add(row_id, New ArrayList)
        TABLES(TABLE_A).item(row_id).add(1.5)
        TABLES(TABLE_A).item(row_id).add(2.5)
        TABLES(TABLE_A).item(row_id).add(4)
        TABLES(TABLE_A).item(row_id).add(6)
        TABLES(TABLE_A).item(row_id).add(10)
        TABLES(TABLE_A).item(row_id).add(16)
        TABLES(TABLE_A).item(row_id).add(25)
        TABLES(TABLE_A).item(row_id).add(35)
        TABLES(TABLE_A).item(row_id).add(50)
        TABLES(TABLE_A).item(row_id).add(70)
        TABLES(TABLE_A).item(row_id).add(95)
        TABLES(TABLE_A).item(row_id).add(120)
        TABLES(TABLE_A).item(row_id).add(150)
        TABLES(TABLE_A).item(row_id).add(185)
        TABLES(TABLE_A).item(row_id).add(240)
        TABLES(TABLE_A).item(row_id).add(300)
        Rowno = 0
        AddIt(TABLES, TABLE_A, TABLE_B, row_id, Rowno, 25)
        AddIt(TABLES, TABLE_A, TABLE_B, row_id, Rowno, 33)
        AddIt(TABLES, TABLE_A, TABLE_B, row_id, Rowno, 43)
        AddIt(TABLES, TABLE_A, TABLE_B, row_id, Rowno, 53)
        AddIt(TABLES, TABLE_A, TABLE_B, row_id, Rowno, 71)
        AddIt(TABLES, TABLE_A, TABLE_B, row_id, Rowno, 91)
        AddIt(TABLES, TABLE_A, TABLE_B, row_id, Rowno, 116)
        AddIt(TABLES, TABLE_A, TABLE_B, row_id, Rowno, 139)
        AddIt(TABLES, TABLE_A, TABLE_B, row_id, Rowno, 164)
        AddIt(TABLES, TABLE_A, TABLE_B, row_id, Rowno, 203)
        AddIt(TABLES, TABLE_A, TABLE_B, row_id, Rowno, 239)
        AddIt(TABLES, TABLE_A, TABLE_B, row_id, Rowno, 271)
        AddIt(TABLES, TABLE_A, TABLE_B, row_id, Rowno, 306)
        AddIt(TABLES, TABLE_A, TABLE_B, row_id, Rowno, 343)
        AddIt(TABLES, TABLE_A, TABLE_B, row_id, Rowno, 395)
        AddIt(TABLES, TABLE_A, TABLE_B, row_id, Rowno, 446)
        Rowno = 0
        ' Same decimals and the same factor 2.0 as the 1/1/1 row.
        AddVdOther(TABLES, TABLE_A, TABLE_B, row_id, Rowno, 16.96, 0, 2.0)
        AddVdOther(TABLES, TABLE_A, TABLE_B, row_id, Rowno, 10.18, 0, 2.0)
        AddVdOther(TABLES, TABLE_A, TABLE_B, row_id, Rowno, 6.31, 0, 2.0)
        AddVdOther(TABLES, TABLE_A, TABLE_B, row_id, Rowno, 4.21, 0, 2.0)
        AddVdOther(TABLES, TABLE_A, TABLE_B, row_id, Rowno, 2.44, 0, 2.0)
        AddVdOther(TABLES, TABLE_A, TABLE_B, row_id, Rowno, 1.54, 0, 2.0)
        AddVdOther(TABLES, TABLE_A, TABLE_B, row_id, Rowno, 0.99, 0, 2.0)
        AddVdOther(TABLES, TABLE_A, TABLE_B, row_id, Rowno, 0.71, 0, 2.0)
        AddVdOther(TABLES, TABLE_A, TABLE_B, row_id, Rowno, 0.49, 0, 2.0)
        AddVdOther(TABLES, TABLE_A, TABLE_B, row_id, Rowno, 0.35, 0, 2.0)
        AddVdOther(TABLES, TABLE_A, TABLE_B, row_id, Rowno, 0.26, 0, 2.0)
        AddVdOther(TABLES, TABLE_A, TABLE_B, row_id, Rowno, 0.21, 0, 2.0)
        AddVdOther(TABLES, TABLE_A, TABLE_B, row_id, Rowno, 0.16, 0, 2.0)
        AddVdOther(TABLES, TABLE_A, TABLE_B, row_id, Rowno, 0.14, 0, 2.0)
        AddVdOther(TABLES, TABLE_A, TABLE_B, row_id, Rowno, 0.1, 0, 2.0)
        AddVdOther(TABLES, TABLE_A, TABLE_B, row_id, Rowno, 0.08, 0, 2.0)
        ' Fourth row key, paired with Math.Sqrt(3) below like 1/2/3. At every slot its AddIt
        ' values are below those of the other three rows, running from 21 up to 365 against 741,
        ' 621 and 446 in the last slot.
        row_id = "22/2/3"
        TABLES(TABLE_A).add(row_id, New ArrayList)
        TABLES(TABLE_A).item(row_id).add(1.5)
        TABLES(TABLE_A).item(row_id).add(2.5)
        TABLES(TABLE_A).item(row_id).add(4)
        TABLES(TABLE_A).item(row_id).add(6)
        TABLES(TABLE_A).item(row_id).add(10)
        TABLES(TABLE_A).item(row_id).add(16)
        TABLES(TABLE_A).item(row_id).add(25)
        TABLES(TABLE_A).item(row_id).add(35)
        TABLES(TABLE_A).item(row_id).add(50)
        TABLES(TABLE_A).item(row_id).add(70)
        TABLES(TABLE_A).item(row_id).add(95)
        TABLES(TABLE_A).item(row_id).add(120)
        TABLES(TABLE_A).item(row_id).add(150)
        TABLES(TABLE_A).item(row_id).add(185)
        TABLES(TABLE_A).item(row_id).add(240)
        TABLES(TABLE_A).item(row_id).add(300)
        Rowno = 0
        AddIt(TABLES, TABLE_A, TABLE_B, row_id, Rowno, 21)
        AddIt(TABLES, TABLE_A, TABLE_B, row_id, Rowno, 28)
        AddIt(TABLES, TABLE_A, TABLE_B, row_id, Rowno, 36)
        AddIt(TABLES, TABLE_A, TABLE_B, row_id, Rowno, 44)
        AddIt(TABLES, TABLE_A, TABLE_B, row_id, Rowno, 58)
        AddIt(TABLES, TABLE_A, TABLE_B, row_id, Rowno, 75)
        AddIt(TABLES, TABLE_A, TABLE_B, row_id, Rowno, 96)
        AddIt(TABLES, TABLE_A, TABLE_B, row_id, Rowno, 115)
        AddIt(TABLES, TABLE_A, TABLE_B, row_id, Rowno, 135)
        AddIt(TABLES, TABLE_A, TABLE_B, row_id, Rowno, 167)
        AddIt(TABLES, TABLE_A, TABLE_B, row_id, Rowno, 197)
        AddIt(TABLES, TABLE_A, TABLE_B, row_id, Rowno, 223)
        AddIt(TABLES, TABLE_A, TABLE_B, row_id, Rowno, 251)
        AddIt(TABLES, TABLE_A, TABLE_B, row_id, Rowno, 281)
        AddIt(TABLES, TABLE_A, TABLE_B, row_id, Rowno, 324)
        AddIt(TABLES, TABLE_A, TABLE_B, row_id, Rowno, 365)
        Rowno = 0
        ' Identical to the 1/2/3 run: the same sixteen decimals, 0 and Math.Sqrt(3).
        AddVdOther(TABLES, TABLE_A, TABLE_B, row_id, Rowno, 16.96, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_A, TABLE_B, row_id, Rowno, 10.18, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_A, TABLE_B, row_id, Rowno, 6.31, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_A, TABLE_B, row_id, Rowno, 4.21, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_A, TABLE_B, row_id, Rowno, 2.44, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_A, TABLE_B, row_id, Rowno, 1.54, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_A, TABLE_B, row_id, Rowno, 0.99, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_A, TABLE_B, row_id, Rowno, 0.71, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_A, TABLE_B, row_id, Rowno, 0.49, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_A, TABLE_B, row_id, Rowno, 0.35, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_A, TABLE_B, row_id, Rowno, 0.26, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_A, TABLE_B, row_id, Rowno, 0.21, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_A, TABLE_B, row_id, Rowno, 0.16, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_A, TABLE_B, row_id, Rowno, 0.14, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_A, TABLE_B, row_id, Rowno, 0.1, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_A, TABLE_B, row_id, Rowno, 0.08, 0, Math.Sqrt(3))


        '---------------DC
        VDTT = New Dictionary(Of Double, Double)
        ' Stored directly in the outer table under the key RV-K_M_B_DC, not inside table B. The
        ' dictionary is inserted before it is filled; the Add calls below still reach it because
        ' TABLES holds a reference to the same object.
        TABLES.Add(TABLE_B & "_DC", VDTT)
        ' Keyed by the same sixteen sizes as table A, written as Doubles. Each value is exactly
        ' twice the matching AddVdOther decimal: 1.5 maps to 33.92 = 2 × 16.96, and 300 maps to
        ' 0.16 = 2 × 0.08. Dictionary.Add throws on a repeated size, so each key here must stay
        ' unique.
        VDTT.Add(1.5, 33.92)
        VDTT.Add(2.5, 20.36)
        VDTT.Add(4.0, 12.62)
        VDTT.Add(6.0, 8.42)
        VDTT.Add(10.0, 4.88)
        VDTT.Add(16.0, 3.08)
        VDTT.Add(25.0, 1.98)
        VDTT.Add(35.0, 1.42)
        VDTT.Add(50.0, 0.98)
        VDTT.Add(70.0, 0.7)
        VDTT.Add(95.0, 0.52)
        VDTT.Add(120.0, 0.42)
        VDTT.Add(150.0, 0.32)
        VDTT.Add(185.0, 0.28)
        VDTT.Add(240.0, 0.2)
        ' Last entry, so the table ends at 300 like the row lists. A size above 300, or any value
        ' not among these sixteen, has no key here, and reading it through the indexer throws
        ' KeyNotFoundException.
        VDTT.Add(300.0, 0.16)
        '--------------------

        Return 0

    End Function

End Module
