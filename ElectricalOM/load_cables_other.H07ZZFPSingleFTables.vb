' Fills a shared Hashtable with lookup tables for one cable type under four keys: "1/1/1",
' "1/2/3", "24/1/1" and "24/2/3". For each key, the function first stores seventeen cross-sections
' in the table named by tbn. It then makes seventeen AddIt calls and seventeen AddVdOther calls,
' each passing both table names, the key and the counter r, so the size list is in place before
' those calls run. Each "24" key repeats the AddVdOther values of its matching "1" key and differs
' only in its AddIt values. A separate Dictionary keyed by cross-section is added at the end under
' its own name.
Partial Module load_cables_other
    ''' <summary>
    ''' Adds three new entries to TABLES, and Hashtable.Add throws ArgumentException for a name
    ''' already present, so this can run only once per TABLES instance; callers must pass a non-null
    ''' table.
    ''' </summary>
    Friend Function load_tablesH07ZZ_F_P_S_F(ByVal TABLES As Hashtable) As Object

        Dim tbn As String = "H07ZZ_F_P_S_F_A"
        Dim tb2n As String = "H07ZZ_F_P_S_F_B"
        ' Both inner tables are created here, but every key and size list below is written
        ' straight into the tbn table; the tb2n table is only handed on to AddIt and AddVdOther.
        TABLES.Add(tbn, New Hashtable)
        TABLES.Add(tb2n, New Hashtable)
        ' The same r is passed to every AddIt and AddVdOther call and is set back to 0 before each
        ' run of seventeen calls.
        Dim r As Integer = 0
        Dim b As String = "1/1/1"
        ' TABLES(tbn) is typed Object, so add and item are late-bound and resolve at run time;
        ' adding a key that already exists throws.
        TABLES(tbn).add(b, New ArrayList)
        ' The seventeen sizes run in ascending order from 1.5 to 400; 1.5 and 2.5 are boxed as
        ' Double and the whole numbers as Integer.
        TABLES(tbn).item(b).add(1.5)
        TABLES(tbn).item(b).add(2.5)
        TABLES(tbn).item(b).add(4)
        TABLES(tbn).item(b).add(6)
        TABLES(tbn).item(b).add(10)
        TABLES(tbn).item(b).add(16)
        TABLES(tbn).item(b).add(25)
        TABLES(tbn).item(b).add(35)
        TABLES(tbn).item(b).add(50)
        TABLES(tbn).item(b).add(70)
        TABLES(tbn).item(b).add(95)
        TABLES(tbn).item(b).add(120)
        TABLES(tbn).item(b).add(150)
        TABLES(tbn).item(b).add(185)
        TABLES(tbn).item(b).add(240)
        TABLES(tbn).item(b).add(300)
        TABLES(tbn).item(b).add(400)
        ' The AddIt values rise in the same order as the seventeen sizes, so adding or removing a
        ' size needs a matching change in every run below.
        r = 0
        AddIt(TABLES, tbn, tb2n, b, r, 24)
        AddIt(TABLES, tbn, tb2n, b, r, 33)
        AddIt(TABLES, tbn, tb2n, b, r, 45)
        AddIt(TABLES, tbn, tb2n, b, r, 58)
        AddIt(TABLES, tbn, tb2n, b, r, 80)
        AddIt(TABLES, tbn, tb2n, b, r, 107)
        AddIt(TABLES, tbn, tb2n, b, r, 135)
        AddIt(TABLES, tbn, tb2n, b, r, 169)
        AddIt(TABLES, tbn, tb2n, b, r, 207)
        AddIt(TABLES, tbn, tb2n, b, r, 268)
        AddIt(TABLES, tbn, tb2n, b, r, 328)
        AddIt(TABLES, tbn, tb2n, b, r, 383)
        AddIt(TABLES, tbn, tb2n, b, r, 444)
        AddIt(TABLES, tbn, tb2n, b, r, 510)
        AddIt(TABLES, tbn, tb2n, b, r, 607)
        AddIt(TABLES, tbn, tb2n, b, r, 703)
        AddIt(TABLES, tbn, tb2n, b, r, 823)
        r = 0
        ' The AddVdOther values fall as the size rises; the first argument differs on each line,
        ' while the last two are always 0 and 1.
        AddVdOther(TABLES, tbn, tb2n, b, r, 31, 0, 1)
        AddVdOther(TABLES, tbn, tb2n, b, r, 19, 0, 1)
        AddVdOther(TABLES, tbn, tb2n, b, r, 12, 0, 1)
        AddVdOther(TABLES, tbn, tb2n, b, r, 7.66, 0, 1)
        AddVdOther(TABLES, tbn, tb2n, b, r, 4.43, 0, 1)
        AddVdOther(TABLES, tbn, tb2n, b, r, 2.81, 0, 1)
        AddVdOther(TABLES, tbn, tb2n, b, r, 1.81, 0, 1)
        AddVdOther(TABLES, tbn, tb2n, b, r, 1.29, 0, 1)
        AddVdOther(TABLES, tbn, tb2n, b, r, 0.896, 0, 1)
        AddVdOther(TABLES, tbn, tb2n, b, r, 0.631, 0, 1)
        ' From this line on, values are written as a quotient, e.g. 0.828 / √3 ≈ 0.478.
        AddVdOther(TABLES, tbn, tb2n, b, r, 0.828 / Math.Sqrt(3), 0, 1)
        AddVdOther(TABLES, tbn, tb2n, b, r, 0.64 / Math.Sqrt(3), 0, 1)
        AddVdOther(TABLES, tbn, tb2n, b, r, 0.518 / Math.Sqrt(3), 0, 1)
        AddVdOther(TABLES, tbn, tb2n, b, r, 0.426 / Math.Sqrt(3), 0, 1)
        AddVdOther(TABLES, tbn, tb2n, b, r, 0.322 / Math.Sqrt(3), 0, 1)
        AddVdOther(TABLES, tbn, tb2n, b, r, 0.258 / Math.Sqrt(3), 0, 1)
        AddVdOther(TABLES, tbn, tb2n, b, r, 0.114 / Math.Sqrt(3), 0, 1)

        ' Same seventeen sizes as "1/1/1", in the same order.
        b = "1/2/3"
        TABLES(tbn).add(b, New ArrayList)
        TABLES(tbn).item(b).add(1.5)
        TABLES(tbn).item(b).add(2.5)
        TABLES(tbn).item(b).add(4)
        TABLES(tbn).item(b).add(6)
        TABLES(tbn).item(b).add(10)
        TABLES(tbn).item(b).add(16)
        TABLES(tbn).item(b).add(25)
        TABLES(tbn).item(b).add(35)
        TABLES(tbn).item(b).add(50)
        TABLES(tbn).item(b).add(70)
        TABLES(tbn).item(b).add(95)
        TABLES(tbn).item(b).add(120)
        TABLES(tbn).item(b).add(150)
        TABLES(tbn).item(b).add(185)
        TABLES(tbn).item(b).add(240)
        TABLES(tbn).item(b).add(300)
        TABLES(tbn).item(b).add(400)
        r = 0
        AddIt(TABLES, tbn, tb2n, b, r, 24)
        AddIt(TABLES, tbn, tb2n, b, r, 33)
        AddIt(TABLES, tbn, tb2n, b, r, 45)
        AddIt(TABLES, tbn, tb2n, b, r, 58)
        AddIt(TABLES, tbn, tb2n, b, r, 80)
        AddIt(TABLES, tbn, tb2n, b, r, 107)
        AddIt(TABLES, tbn, tb2n, b, r, 135)
        AddIt(TABLES, tbn, tb2n, b, r, 169)
        AddIt(TABLES, tbn, tb2n, b, r, 207)
        AddIt(TABLES, tbn, tb2n, b, r, 268)
        AddIt(TABLES, tbn, tb2n, b, r, 328)
        AddIt(TABLES, tbn, tb2n, b, r, 383)
        AddIt(TABLES, tbn, tb2n, b, r, 444)
        AddIt(TABLES, tbn, tb2n, b, r, 510)
        AddIt(TABLES, tbn, tb2n, b, r, 607)
        AddIt(TABLES, tbn, tb2n, b, r, 703)
        AddIt(TABLES, tbn, tb2n, b, r, 823)
        r = 0


        ' Each value here is the matching "1/1/1" value times √3/2: 0.828 / √3 × √3/2 = 0.414 on
        ' the eleventh line, and 31 × 0.866 ≈ 26.8 appears rounded as 27.
        AddVdOther(TABLES, tbn, tb2n, b, r, 27, 0, 1)
        AddVdOther(TABLES, tbn, tb2n, b, r, 16, 0, 1)
        AddVdOther(TABLES, tbn, tb2n, b, r, 10, 0, 1)
        AddVdOther(TABLES, tbn, tb2n, b, r, 6.63, 0, 1)
        AddVdOther(TABLES, tbn, tb2n, b, r, 3.84, 0, 1)
        AddVdOther(TABLES, tbn, tb2n, b, r, 2.43, 0, 1)
        AddVdOther(TABLES, tbn, tb2n, b, r, 1.57, 0, 1)
        AddVdOther(TABLES, tbn, tb2n, b, r, 1.11, 0, 1)
        AddVdOther(TABLES, tbn, tb2n, b, r, 0.776, 0, 1)
        AddVdOther(TABLES, tbn, tb2n, b, r, 0.546, 0, 1)
        AddVdOther(TABLES, tbn, tb2n, b, r, 0.414, 0, 1)
        AddVdOther(TABLES, tbn, tb2n, b, r, 0.32, 0, 1)
        AddVdOther(TABLES, tbn, tb2n, b, r, 0.259, 0, 1)
        AddVdOther(TABLES, tbn, tb2n, b, r, 0.213, 0, 1)
        AddVdOther(TABLES, tbn, tb2n, b, r, 0.161, 0, 1)
        AddVdOther(TABLES, tbn, tb2n, b, r, 0.129, 0, 1)
        AddVdOther(TABLES, tbn, tb2n, b, r, 0.057, 0, 1)

        ' Same seventeen sizes again; only the AddIt values below differ from "1/1/1".
        b = "24/1/1"
        TABLES(tbn).add(b, New ArrayList)
        TABLES(tbn).item(b).add(1.5)
        TABLES(tbn).item(b).add(2.5)
        TABLES(tbn).item(b).add(4)
        TABLES(tbn).item(b).add(6)
        TABLES(tbn).item(b).add(10)
        TABLES(tbn).item(b).add(16)
        TABLES(tbn).item(b).add(25)
        TABLES(tbn).item(b).add(35)
        TABLES(tbn).item(b).add(50)
        TABLES(tbn).item(b).add(70)
        TABLES(tbn).item(b).add(95)
        TABLES(tbn).item(b).add(120)
        TABLES(tbn).item(b).add(150)
        TABLES(tbn).item(b).add(185)
        TABLES(tbn).item(b).add(240)
        TABLES(tbn).item(b).add(300)
        TABLES(tbn).item(b).add(400)
        r = 0
        ' Each argument is the matching "1/1/1" AddIt value times 5/6, e.g. 24 × 5/6 = 20 and 33 ×
        ' 5/6 = 27.5, which is carried in floating point as 27.499999999999996.
        AddIt(TABLES, tbn, tb2n, b, r, Math.Round(20.0))
        ' Math.Round without a mode rounds half to even and returns a Double: 27.499999999999996
        ' gives 27 because it is just below half, 37.5 gives 38 and 172.5 gives 172.
        AddIt(TABLES, tbn, tb2n, b, r, Math.Round(27.499999999999996))
        AddIt(TABLES, tbn, tb2n, b, r, Math.Round(37.5))
        AddIt(TABLES, tbn, tb2n, b, r, Math.Round(48.333333333333336))
        AddIt(TABLES, tbn, tb2n, b, r, Math.Round(66.66666666666666))
        AddIt(TABLES, tbn, tb2n, b, r, Math.Round(89.16666666666666))
        AddIt(TABLES, tbn, tb2n, b, r, Math.Round(112.49999999999999))
        AddIt(TABLES, tbn, tb2n, b, r, Math.Round(140.83333333333331))
        AddIt(TABLES, tbn, tb2n, b, r, Math.Round(172.5))
        AddIt(TABLES, tbn, tb2n, b, r, Math.Round(223.33333333333334))
        AddIt(TABLES, tbn, tb2n, b, r, Math.Round(273.3333333333333))
        AddIt(TABLES, tbn, tb2n, b, r, Math.Round(319.16666666666663))
        AddIt(TABLES, tbn, tb2n, b, r, Math.Round(370.0))
        AddIt(TABLES, tbn, tb2n, b, r, Math.Round(425.0))
        AddIt(TABLES, tbn, tb2n, b, r, Math.Round(505.83333333333337))
        AddIt(TABLES, tbn, tb2n, b, r, Math.Round(585.8333333333334))
        AddIt(TABLES, tbn, tb2n, b, r, Math.Round(685.8333333333334))
        r = 0

        ' These values are identical to the "1/1/1" AddVdOther run.
        AddVdOther(TABLES, tbn, tb2n, b, r, 31, 0, 1)
        AddVdOther(TABLES, tbn, tb2n, b, r, 19, 0, 1)
        AddVdOther(TABLES, tbn, tb2n, b, r, 12, 0, 1)
        AddVdOther(TABLES, tbn, tb2n, b, r, 7.66, 0, 1)
        AddVdOther(TABLES, tbn, tb2n, b, r, 4.43, 0, 1)
        AddVdOther(TABLES, tbn, tb2n, b, r, 2.81, 0, 1)
        AddVdOther(TABLES, tbn, tb2n, b, r, 1.81, 0, 1)
        AddVdOther(TABLES, tbn, tb2n, b, r, 1.29, 0, 1)
        AddVdOther(TABLES, tbn, tb2n, b, r, 0.896, 0, 1)
        AddVdOther(TABLES, tbn, tb2n, b, r, 0.631, 0, 1)
        AddVdOther(TABLES, tbn, tb2n, b, r, 0.828 / Math.Sqrt(3), 0, 1)
        AddVdOther(TABLES, tbn, tb2n, b, r, 0.64 / Math.Sqrt(3), 0, 1)
        AddVdOther(TABLES, tbn, tb2n, b, r, 0.518 / Math.Sqrt(3), 0, 1)
        AddVdOther(TABLES, tbn, tb2n, b, r, 0.426 / Math.Sqrt(3), 0, 1)
        AddVdOther(TABLES, tbn, tb2n, b, r, 0.322 / Math.Sqrt(3), 0, 1)
        AddVdOther(TABLES, tbn, tb2n, b, r, 0.258 / Math.Sqrt(3), 0, 1)
        AddVdOther(TABLES, tbn, tb2n, b, r, 0.114 / Math.Sqrt(3), 0, 1)

        ' Same seventeen sizes as the other keys.
        b = "24/2/3"
        TABLES(tbn).add(b, New ArrayList)
        TABLES(tbn).item(b).add(1.5)
        TABLES(tbn).item(b).add(2.5)
        TABLES(tbn).item(b).add(4)
        TABLES(tbn).item(b).add(6)
        TABLES(tbn).item(b).add(10)
        TABLES(tbn).item(b).add(16)
        TABLES(tbn).item(b).add(25)
        TABLES(tbn).item(b).add(35)
        TABLES(tbn).item(b).add(50)
        TABLES(tbn).item(b).add(70)
        TABLES(tbn).item(b).add(95)
        TABLES(tbn).item(b).add(120)
        TABLES(tbn).item(b).add(150)
        TABLES(tbn).item(b).add(185)
        TABLES(tbn).item(b).add(240)
        TABLES(tbn).item(b).add(300)
        TABLES(tbn).item(b).add(400)
        r = 0
        ' Same rounded 5/6 values as "24/1/1".
        AddIt(TABLES, tbn, tb2n, b, r, Math.Round(20.0))
        AddIt(TABLES, tbn, tb2n, b, r, Math.Round(27.499999999999996))
        AddIt(TABLES, tbn, tb2n, b, r, Math.Round(37.5))
        AddIt(TABLES, tbn, tb2n, b, r, Math.Round(48.333333333333336))
        AddIt(TABLES, tbn, tb2n, b, r, Math.Round(66.66666666666666))
        AddIt(TABLES, tbn, tb2n, b, r, Math.Round(89.16666666666666))
        AddIt(TABLES, tbn, tb2n, b, r, Math.Round(112.49999999999999))
        AddIt(TABLES, tbn, tb2n, b, r, Math.Round(140.83333333333331))
        AddIt(TABLES, tbn, tb2n, b, r, Math.Round(172.5))
        AddIt(TABLES, tbn, tb2n, b, r, Math.Round(223.33333333333334))
        AddIt(TABLES, tbn, tb2n, b, r, Math.Round(273.3333333333333))
        AddIt(TABLES, tbn, tb2n, b, r, Math.Round(319.16666666666663))
        AddIt(TABLES, tbn, tb2n, b, r, Math.Round(370.0))
        AddIt(TABLES, tbn, tb2n, b, r, Math.Round(425.0))
        AddIt(TABLES, tbn, tb2n, b, r, Math.Round(505.83333333333337))
        AddIt(TABLES, tbn, tb2n, b, r, Math.Round(585.8333333333334))
        AddIt(TABLES, tbn, tb2n, b, r, Math.Round(685.8333333333334))
        r = 0
        ' These values are identical to the "1/2/3" AddVdOther run.
        AddVdOther(TABLES, tbn, tb2n, b, r, 27, 0, 1)
        AddVdOther(TABLES, tbn, tb2n, b, r, 16, 0, 1)
        AddVdOther(TABLES, tbn, tb2n, b, r, 10, 0, 1)
        AddVdOther(TABLES, tbn, tb2n, b, r, 6.63, 0, 1)
        AddVdOther(TABLES, tbn, tb2n, b, r, 3.84, 0, 1)
        AddVdOther(TABLES, tbn, tb2n, b, r, 2.43, 0, 1)
        AddVdOther(TABLES, tbn, tb2n, b, r, 1.57, 0, 1)
        AddVdOther(TABLES, tbn, tb2n, b, r, 1.11, 0, 1)
        AddVdOther(TABLES, tbn, tb2n, b, r, 0.776, 0, 1)
        AddVdOther(TABLES, tbn, tb2n, b, r, 0.546, 0, 1)
        AddVdOther(TABLES, tbn, tb2n, b, r, 0.414, 0, 1)
        AddVdOther(TABLES, tbn, tb2n, b, r, 0.32, 0, 1)
        AddVdOther(TABLES, tbn, tb2n, b, r, 0.259, 0, 1)
        AddVdOther(TABLES, tbn, tb2n, b, r, 0.213, 0, 1)
        AddVdOther(TABLES, tbn, tb2n, b, r, 0.161, 0, 1)
        AddVdOther(TABLES, tbn, tb2n, b, r, 0.129, 0, 1)
        AddVdOther(TABLES, tbn, tb2n, b, r, 0.057, 0, 1)

        ' Keys are Double cross-sections, so a lookup must match the Double exactly; integer
        ' literals such as 4 widen to 4.0 when added.
        Dim DC_table As New Dictionary(Of Double, Double)

        ' The Dictionary is stored by reference before it is filled, so the entries added below
        ' are visible through TABLES.
        TABLES.Add("H07ZZ_F_P_S_F_B_DC", DC_table)

        ' The first three values equal the "1/1/1" ones; from size 6 on they are written as
        ' quotients close to the rounded "1/1/1" literals, e.g. 13.26 / √3 ≈ 7.656 against 7.66.
        ' From 95 up they are the same expressions.
        DC_table.Add(1.5, 31)
        DC_table.Add(2.5, 19)
        DC_table.Add(4, 12)
        DC_table.Add(6, 13.26 / Math.Sqrt(3))
        DC_table.Add(10, 7.68 / Math.Sqrt(3))
        DC_table.Add(16, 4.86 / Math.Sqrt(3))
        DC_table.Add(25, 3.14 / Math.Sqrt(3))
        DC_table.Add(35, 2.22 / Math.Sqrt(3))
        DC_table.Add(50, 1.552 / Math.Sqrt(3))
        DC_table.Add(70, 1.092 / Math.Sqrt(3))
        DC_table.Add(95, 0.828 / Math.Sqrt(3))
        DC_table.Add(120, 0.64 / Math.Sqrt(3))
        DC_table.Add(150, 0.518 / Math.Sqrt(3))
        DC_table.Add(185, 0.426 / Math.Sqrt(3))
        DC_table.Add(240, 0.322 / Math.Sqrt(3))
        DC_table.Add(300, 0.258 / Math.Sqrt(3))
        DC_table.Add(400, 0.114 / Math.Sqrt(3))

        ' The result is always 0; all output goes into TABLES.
        Return 0
    End Function

End Module
