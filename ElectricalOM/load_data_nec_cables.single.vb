Imports ElectricalOMCommon

Partial Public Module load_data_nec_cables

    'USA/NORTH AMERICA ONLY - single insulated copper conductors

    ' The sizes of Tables 310.16 and 310.17, 14 AWG to 1000 kcmil, as the multicore tables list them.
    Private ReadOnly NEC_S_Sizes As String() = {"14", "12", "10", "8", "6", "4", "3", "2", "1", "1/0", "2/0", "3/0", "4/0",
        "250", "300", "350", "400", "500", "600", "700", "750", "800", "900", "1000"}
    ' Table 310.20 (on a messenger) starts at 8 AWG; the trays' derating of 392.80(A)(2) at 1/0.
    Private ReadOnly NEC_S_SizesMessenger As String() = NEC_S_Sizes.Skip(3).ToArray()
    Private ReadOnly NEC_S_SizesTray As String() = NEC_S_Sizes.Skip(9).ToArray()

    ' The voltage-drop rows of the multicore 75 °C tables for the same sizes (resistance and reactance,
    ' Ω/km, after Chapter 9 Table 9); the 90 °C tables take the resistance × 1.04845, as theirs.
    Private ReadOnly NEC_S_R As Double() = {10.2, 6.6, 3.9, 2.56, 1.61, 1.02, 0.82, 0.62, 0.49, 0.39, 0.33, 0.253, 0.203,
        0.171, 0.144, 0.125, 0.108, 0.089, 0.075, 0.0622, 0.062, 0.0544, 0.0481, 0.049}
    Private ReadOnly NEC_S_X As Double() = {0.15833333333333333, 0.1475, 0.1366666666666667, 0.14250000000000002,
        0.13916666666666666, 0.13083333333333333, 0.12833333333333333, 0.12333333333333332, 0.12583333333333332,
        0.11999999999999998, 0.11749999999999998, 0.115, 0.1125, 0.1125, 0.1125, 0.10916666666666668,
        0.10916666666666668, 0.10666666666666667, 0.10666666666666667, 0.10416666666666667, 0.10416666666666667,
        0.10416666666666667, 0.10416666666666667, 0.10083333333333333}

    ' Table 310.16, copper, 60 / 75 / 90 °C: not more than three current-carrying conductors in
    ' raceway, cable or earth (directly buried), 30 °C ambient.
    Private ReadOnly NEC_310_16_60 As Double() = {15, 20, 30, 40, 55, 70, 85, 95, 110, 125, 145, 165, 195, 215, 240, 260, 280, 320, 350, 385, 400, 410, 435, 455}
    Private ReadOnly NEC_310_16_75 As Double() = {20, 25, 35, 50, 65, 85, 100, 115, 130, 150, 175, 200, 230, 255, 285, 310, 335, 380, 420, 460, 475, 490, 520, 545}
    Private ReadOnly NEC_310_16_90 As Double() = {25, 30, 40, 55, 75, 95, 115, 130, 145, 170, 195, 225, 260, 290, 320, 350, 380, 430, 475, 520, 535, 555, 585, 615}
    ' Table 310.17, copper, 60 / 75 / 90 °C: single insulated conductors in free air, 30 °C ambient.
    Private ReadOnly NEC_310_17_60 As Double() = {25, 30, 40, 60, 80, 105, 120, 140, 165, 195, 225, 260, 300, 340, 375, 420, 455, 515, 575, 630, 655, 680, 730, 780}
    Private ReadOnly NEC_310_17_75 As Double() = {30, 35, 50, 70, 95, 125, 145, 170, 195, 230, 265, 310, 360, 405, 445, 505, 545, 620, 690, 755, 785, 815, 870, 935}
    Private ReadOnly NEC_310_17_90 As Double() = {35, 40, 55, 80, 105, 140, 165, 190, 220, 260, 300, 350, 405, 455, 500, 570, 615, 700, 780, 850, 885, 920, 980, 1055}
    ' Table 310.20, copper, 75 / 90 °C: not more than three single insulated conductors supported on a
    ' messenger, 40 °C ambient; 8 AWG to 1000 kcmil, no 60 °C column.
    Private ReadOnly NEC_310_20_75 As Double() = {57, 76, 101, 118, 135, 158, 183, 212, 245, 287, 320, 359, 397, 430, 496, 553, 610, 638, 660, 704, 748}
    Private ReadOnly NEC_310_20_90 As Double() = {66, 89, 117, 138, 158, 185, 214, 247, 287, 335, 374, 419, 464, 503, 580, 647, 714, 747, 773, 826, 879}

    ''' <summary>
    ''' Table 310.17 for single conductors flat touching in uncovered cable trays, 1/0 AWG and larger,
    ''' derated as per 392.80(A)(2): 65 % up to 500 kcmil, 75 % from 600 kcmil.
    ''' </summary>
    Private Function NEC_S_TrayTouching(freeAir As Double()) As Double()
        Return freeAir.Skip(9).Select(Function(a, i) a * If(i < 9, 0.65, 0.75)).ToArray()
    End Function

    ''' <summary>
    ''' Adds a section's pair of keys, "n/1/1" and "n/2/3", to the copper table: the sizes through
    ''' AWGtomm2, the ampacities, each terminal column and the voltage-drop rows, the last multiplied by 2
    ''' for the single-phase key and by √3 for the three-phase one, as the multicore tables' pairs.
    ''' </summary>
    Private Sub AddNEC_S_Section(ByVal TABLES As Hashtable, ByVal table_name As String, ByVal table_name2 As String, ByVal section As String,
                                 ByVal sizes As String(), ByVal ampacities As Double(), ByVal terminals As String(), ByVal terminalAmpacities As Double()(), ByVal _is90 As Boolean)
        For Each k In {section & "/1/1", section & "/2/3"}
            TABLES(table_name).add(k, New ArrayList())
            For Each size In sizes
                TABLES(table_name).item(k).add(USA_Functions.AWGtomm2(size))
            Next
            Dim t As Integer = 0
            For Each a In ampacities
                AddIt(TABLES, table_name, table_name2, k, t, a)
            Next
            For c As Integer = 0 To terminals.Length - 1
                t = 0
                For Each a In terminalAmpacities(c)
                    AddIt_Terminal(TABLES, table_name, table_name2, k, t, a, terminals(c))
                Next
            Next
            t = 0
            For Each size In sizes
                Dim row = Array.IndexOf(NEC_S_Sizes, size)
                AddVdOther(TABLES, table_name, table_name2, k, t, NEC_S_R(row) * If(_is90, 1.04845, 1), NEC_S_X(row), If(k.EndsWith("/1/1"), 2, Math.Sqrt(3)))
            Next
        Next
    End Sub

    ''' <summary>
    ''' The 75 °C single-conductor tables "NEC-USA-75-S_A" / "_B" and the DC table, one pair of keys for
    ''' each section the cable's methods name: 1 in free air (NEC_3) and 2 spaced one diameter on tray or
    ''' ladder (NEC_2, NEC_4, 392.80(A)(2)(c)) from Table 310.17; 3 in raceway and directly buried (NEC_1,
    ''' NEC_6) from Table 310.16; 4 on a messenger (NEC_5) from Table 310.20; 9 flat touching on tray or
    ''' ladder (NEC_2T, NEC_4T) from Table 310.17 derated. The ampacities are the 75 °C column; as in the
    ''' multicore 75 °C tables, the "60" terminal column is the same table's 60 °C column. Section 8 (in
    ''' underground ducts, NEC_11, Annex B Table B.310.15(B)(2)(7)) is not given: its figures could not
    ''' be checked here, so those two methods find no rating.
    ''' </summary>
    Public Sub load_tablesNEC_75_SINGLE_USA(ByVal TABLES As Hashtable)
        Dim table_name = "NEC-USA-75-S_A"            ' copper conductor
        Dim table_name2 = "NEC-USA-75-S_B"
        TABLES.Add(table_name, New Hashtable)
        TABLES.Add(table_name2, New Hashtable)
        Dim t60 = {"60"}
        AddNEC_S_Section(TABLES, table_name, table_name2, "1", NEC_S_Sizes, NEC_310_17_75, t60, {NEC_310_17_60}, False)
        AddNEC_S_Section(TABLES, table_name, table_name2, "2", NEC_S_Sizes, NEC_310_17_75, t60, {NEC_310_17_60}, False)
        AddNEC_S_Section(TABLES, table_name, table_name2, "3", NEC_S_Sizes, NEC_310_16_75, t60, {NEC_310_16_60}, False)
        AddNEC_S_Section(TABLES, table_name, table_name2, "4", NEC_S_SizesMessenger, NEC_310_20_75, {}, {}, False)
        AddNEC_S_Section(TABLES, table_name, table_name2, "9", NEC_S_SizesTray, NEC_S_TrayTouching(NEC_310_17_75), t60, {NEC_S_TrayTouching(NEC_310_17_60)}, False)
        AddDCtoTables(TABLES, table_name2 & "_DC", False, False)
    End Sub

    ''' <summary>
    ''' The 90 °C single-conductor tables "NEC-USA-90-S_A" / "_B" and the DC table: the sections of the
    ''' 75 °C tables at the 90 °C column, with the "60" and "75" terminal columns, as the multicore 90 °C
    ''' tables (Table 310.20 has no 60 °C column, so its section has the "75" one only).
    ''' </summary>
    Public Sub load_tablesNEC_90_SINGLE_USA(ByVal TABLES As Hashtable)
        Dim table_name = "NEC-USA-90-S_A"            ' copper conductor
        Dim table_name2 = "NEC-USA-90-S_B"
        TABLES.Add(table_name, New Hashtable)
        TABLES.Add(table_name2, New Hashtable)
        Dim t6075 = {"60", "75"}
        AddNEC_S_Section(TABLES, table_name, table_name2, "1", NEC_S_Sizes, NEC_310_17_90, t6075, {NEC_310_17_60, NEC_310_17_75}, True)
        AddNEC_S_Section(TABLES, table_name, table_name2, "2", NEC_S_Sizes, NEC_310_17_90, t6075, {NEC_310_17_60, NEC_310_17_75}, True)
        AddNEC_S_Section(TABLES, table_name, table_name2, "3", NEC_S_Sizes, NEC_310_16_90, t6075, {NEC_310_16_60, NEC_310_16_75}, True)
        AddNEC_S_Section(TABLES, table_name, table_name2, "4", NEC_S_SizesMessenger, NEC_310_20_90, {"75"}, {NEC_310_20_75}, True)
        AddNEC_S_Section(TABLES, table_name, table_name2, "9", NEC_S_SizesTray, NEC_S_TrayTouching(NEC_310_17_90), t6075,
                         {NEC_S_TrayTouching(NEC_310_17_60), NEC_S_TrayTouching(NEC_310_17_75)}, True)
        AddDCtoTables(TABLES, table_name2 & "_DC", True, False)
    End Sub

End Module
