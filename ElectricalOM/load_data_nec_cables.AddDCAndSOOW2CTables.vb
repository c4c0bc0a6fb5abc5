' Builds two-conductor SOOW cable lookup tables and one DC table, storing each in a shared
' Hashtable keyed by table code. load_tablesNEC_NNC_2C_SOOW registers two inner Hashtables and
' fills a size list under each key in the first. It then passes values through AddIt and
' AddVdOther together with a counter N, and finally calls AddDCtoTables to add a separate DC
' dictionary. AddDCtoTables maps the conductor area in mm² returned by USA_Functions.AWGtomm2 to a
' doubled, optionally scaled per-size value. Each table is added with Hashtable.Add, so running
' either routine twice on the same Hashtable throws on the duplicate code.
Imports ElectricalOMCommon

Partial Public Module load_data_nec_cables
    ''' <summary>
    ''' ByRef does not change the outcome: the caller's Hashtable receives the new dictionary either
    ''' way.
    ''' </summary>
    Public Sub AddDCtoTables(ByRef TABLES As Hashtable, ByVal code As String, ByVal _is90 As Boolean, Optional ByVal DLO As Boolean = False)
        Dim ct As New Dictionary(Of Double, Double)
        ' The dictionary is registered before it is filled; the Hashtable holds the same object,
        ' so the entries added below are visible through TABLES.
        TABLES.Add(code, ct)
        ' A single scale applies to every value: 1.04845 when _is90 is True, otherwise 1.
        Dim _k As Double = 1.04845
        If Not _is90 Then _k = 1
        ' Each value is base × _k × 2, keyed by area in mm². For example, 12 AWG gives 6.5 ×
        ' 1.04845 × 2 ≈ 13.63 with _is90, or 13 without.
        ct.Add(USA_Functions.AWGtomm2(18), 26.1 * _k * 2)
        ct.Add(USA_Functions.AWGtomm2(16), 16.4 * _k * 2)
        ct.Add(USA_Functions.AWGtomm2(14), 10.3 * _k * 2)
        ct.Add(USA_Functions.AWGtomm2(12), 6.5 * _k * 2)
        ct.Add(USA_Functions.AWGtomm2(10), 4.07 * _k * 2)
        ct.Add(USA_Functions.AWGtomm2(8), 2.55 * _k * 2)
        ct.Add(USA_Functions.AWGtomm2(6), 1.61 * _k * 2)
        ct.Add(USA_Functions.AWGtomm2(4), 1.01 * _k * 2)
        ct.Add(USA_Functions.AWGtomm2(3), 0.802 * _k * 2)
        ct.Add(USA_Functions.AWGtomm2(2), 0.634 * _k * 2)
        ct.Add(USA_Functions.AWGtomm2(1), 0.505 * _k * 2)
        ct.Add(USA_Functions.AWGtomm2("1/0"), 0.399 * _k * 2)
        ct.Add(USA_Functions.AWGtomm2("2/0"), 0.317 * _k * 2)
        ct.Add(USA_Functions.AWGtomm2("3/0"), 0.2512 * _k * 2)
        ct.Add(USA_Functions.AWGtomm2("4/0"), 0.1996 * _k * 2)
        ct.Add(USA_Functions.AWGtomm2(250), 0.1687 * _k * 2)
        ct.Add(USA_Functions.AWGtomm2(300), 0.1409 * _k * 2)
        ct.Add(USA_Functions.AWGtomm2(350), 0.1205 * _k * 2)
        ct.Add(USA_Functions.AWGtomm2(400), 0.1053 * _k * 2)
        ct.Add(USA_Functions.AWGtomm2(500), 0.0845 * _k * 2)
        ct.Add(USA_Functions.AWGtomm2(600), 0.0704 * _k * 2)
        ct.Add(USA_Functions.AWGtomm2(700), 0.0603 * _k * 2)
        ct.Add(USA_Functions.AWGtomm2(750), 0.0563 * _k * 2)
        ct.Add(USA_Functions.AWGtomm2(800), 0.0528 * _k * 2)
        ct.Add(USA_Functions.AWGtomm2(900), 0.047 * _k * 2)
        ct.Add(USA_Functions.AWGtomm2(1000), 0.0423 * _k * 2)
        ct.Add(USA_Functions.AWGtomm2(1250), 0.0338 * _k * 2)
        ct.Add(USA_Functions.AWGtomm2(1500), 0.02814 * _k * 2)
        ct.Add(USA_Functions.AWGtomm2(1750), 0.0241 * _k * 2)
        ct.Add(USA_Functions.AWGtomm2(2000), 0.02109 * _k * 2)
        ' These extra sizes are added only when DLO is True, using the same base × _k × 2 formula.
        If DLO Then
            ct.Add(USA_Functions.AWGtomm2(262), 0.161 * _k * 2)
            ct.Add(USA_Functions.AWGtomm2(313), 0.135 * _k * 2)
            ct.Add(USA_Functions.AWGtomm2(444), 0.095 * _k * 2)
            ct.Add(USA_Functions.AWGtomm2(535), 0.079 * _k * 2)
            ct.Add(USA_Functions.AWGtomm2(646), 0.065 * _k * 2)
            ct.Add(USA_Functions.AWGtomm2(777), 0.054 * _k * 2)
            ct.Add(USA_Functions.AWGtomm2(929), 0.046 * _k * 2)
            ct.Add(USA_Functions.AWGtomm2(1111), 0.038 * _k * 2)
        End If

    End Sub
    Public Sub load_tablesNEC_NNC_2C_SOOW(ByVal TABLES As Hashtable)
        Dim code1 As String = "NEC-NNC-2C-SOOW_A"
        Dim code2 As String = "NEC-NNC-2C-SOOW_B"
        ' TABLES values are typed Object, so the .add and .item calls below are late-bound and
        ' depend on these entries being a Hashtable and an ArrayList.
        TABLES.Add(code1, New Hashtable)
        TABLES.Add(code2, New Hashtable)

        Dim N As Integer = 0
        Dim key As String = "1/1/1"

        ' Size list for key "1/1/1": six areas from 12 AWG to 2 AWG. Only code1 gets a list here;
        ' code2 is written only through the helper calls.
        TABLES(code1).add(key, New ArrayList())
        TABLES(code1).item(key).add(USA_Functions.AWGtomm2(12))
        TABLES(code1).item(key).add(USA_Functions.AWGtomm2(10))
        TABLES(code1).item(key).add(USA_Functions.AWGtomm2(8))
        TABLES(code1).item(key).add(USA_Functions.AWGtomm2(6))
        TABLES(code1).item(key).add(USA_Functions.AWGtomm2(4))
        TABLES(code1).item(key).add(USA_Functions.AWGtomm2(2))

        ' N restarts at 0 before each run of helper calls. The six AddIt values line up in count
        ' and order with the six sizes above, 25 for 12 AWG through 95 for 2 AWG.
        N = 0
        AddIt(TABLES, code1, code2, key, N, 25)
        AddIt(TABLES, code1, code2, key, N, 30)
        AddIt(TABLES, code1, code2, key, N, 40)
        AddIt(TABLES, code1, code2, key, N, 55)
        AddIt(TABLES, code1, code2, key, N, 70)
        AddIt(TABLES, code1, code2, key, N, 95)

        N = 0
        ' Both keys use the same six value pairs; here the last argument is 2.
        AddVdOther(TABLES, code1, code2, key, N, 6.919770000000001, 0.1475, 2)
        AddVdOther(TABLES, code1, code2, key, N, 4.088955, 0.1366666666666667, 2)
        AddVdOther(TABLES, code1, code2, key, N, 2.684032, 0.14250000000000002, 2)
        AddVdOther(TABLES, code1, code2, key, N, 1.6880045000000004, 0.13916666666666666, 2)
        AddVdOther(TABLES, code1, code2, key, N, 1.0694190000000001, 0.13083333333333333, 2)
        AddVdOther(TABLES, code1, code2, key, N, 0.650039, 0.12333333333333332, 2)


        ' The second key repeats the size list and the AddIt values unchanged.
        key = "1/2/3"

        TABLES(code1).add(key, New ArrayList())

        TABLES(code1).item(key).add(USA_Functions.AWGtomm2(12))
        TABLES(code1).item(key).add(USA_Functions.AWGtomm2(10))
        TABLES(code1).item(key).add(USA_Functions.AWGtomm2(8))
        TABLES(code1).item(key).add(USA_Functions.AWGtomm2(6))
        TABLES(code1).item(key).add(USA_Functions.AWGtomm2(4))
        TABLES(code1).item(key).add(USA_Functions.AWGtomm2(2))

        N = 0
        AddIt(TABLES, code1, code2, key, N, 25)
        AddIt(TABLES, code1, code2, key, N, 30)
        AddIt(TABLES, code1, code2, key, N, 40)
        AddIt(TABLES, code1, code2, key, N, 55)
        AddIt(TABLES, code1, code2, key, N, 70)
        AddIt(TABLES, code1, code2, key, N, 95)

        N = 0
        ' Only this final argument differs from the "1/1/1" block: √3 ≈ 1.732 instead of 2.
        AddVdOther(TABLES, code1, code2, key, N, 6.919770000000001, 0.1475, Math.Sqrt(3))
        AddVdOther(TABLES, code1, code2, key, N, 4.088955, 0.1366666666666667, Math.Sqrt(3))
        AddVdOther(TABLES, code1, code2, key, N, 2.684032, 0.14250000000000002, Math.Sqrt(3))
        AddVdOther(TABLES, code1, code2, key, N, 1.6880045000000004, 0.13916666666666666, Math.Sqrt(3))
        AddVdOther(TABLES, code1, code2, key, N, 1.0694190000000001, 0.13083333333333333, Math.Sqrt(3))
        AddVdOther(TABLES, code1, code2, key, N, 0.650039, 0.12333333333333332, Math.Sqrt(3))

        ' Registered at the top level of TABLES as "NEC-NNC-2C-SOOW_B_DC", not inside code2's
        ' Hashtable. It uses the 1.04845 scale and no DLO sizes.
        AddDCtoTables(TABLES, code2 & "_DC", True)

    End Sub


End Module
