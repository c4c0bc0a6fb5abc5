Partial Public Class main
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' A board's third-harmonic figures from the harmonic load Part2 summed per line: the current
    ''' of each line, as its phase current is worked out from its load, and the share of the line's
    ''' load in percent, the same figure a circuit gives as its Harmonic on the same report columns.
    ''' The board schedules and the harmonic assessment report add the three for the neutral.
    ''' </summary>
    Private Sub _set_board_harmonics(DB As db)
        Dim loads() As Double = {DB.load_br, DB.load_bl, DB.load_gr}
        Dim ib() As Double = {DB.IB_L1, DB.IB_L2, DB.IB_L3}
        Dim h() As Double = {DB.Harmonics_L1_calc, DB.Harmonics_L2_calc, DB.Harmonics_L3_calc}
        Dim hIb(2), hPer(2) As Double
        For n As Integer = 0 To 2
            If loads(n) > 0 Then
                hIb(n) = ib(n) * h(n) / loads(n)
                hPer(n) = 100 * h(n) / loads(n)
            End If
        Next
        DB.Harmonics_IB_L1_calc = hIb(0) : DB.Harmonics_IB_L2_calc = hIb(1) : DB.Harmonics_IB_L3_calc = hIb(2)
        DB.Harmonics_L1_calc_per = hPer(0) : DB.Harmonics_L2_calc_per = hPer(1) : DB.Harmonics_L3_calc_per = hPer(2)
    End Sub

    ''' <summary>
    ''' Values of a circuit or board that its schedules read after the calculation:
    ''' the cable's withstand duration for the cable schedule on drawings ("Cable withstand duration
    ''' (s)"), and a board's incomer selectivity verdicts for the selectivity report's incomer rows.
    ''' </summary>
    Private Sub _set_board_values(element As element)
        ' t = k²S²/I² (the options' withstand note), k²S² of the phase conductors as the circuit's
        ' k²S² result takes it (all parallel cables), with the maximum phase fault at the cable's
        ' origin, where the device's time at a phase fault is read.
        Dim isc As Double = If(element.HideConductor OrElse element.IsSpareLocal, 0, element.NonLimitedIscMaxStartingPoint)
        Dim s As Double = element.s1 * element.ParallelCables
        element.CableWithStandDuration = If(isc > 0, (element.k_PhaseFault * s / isc) ^ 2, 0)

        ' The incomer of a board against the device upstream of it, while selectivity is
        ' calculated, as the circuits' verdicts are; in the forms the report's simple columns read.
        Dim board As db = TryCast(element, db)
        If board Is Nothing OrElse Not board._useIncomerSC OrElse board.ExcludeFromChecks OrElse Not board.IsActive Then Exit Sub
        If Not (ΔιάκρυσηΛειτουργίαςToolStripMenuItem.Checked OrElse ForceCalcDiscrimination) Then Exit Sub
        board.DiscriminationIncomerOvercurrentTxt = If(Functions.CheckDiscriminationSCMain(board, "incomer"), "Incomer Device OK", "Incomer Device Fail")
        board.DiscriminationIncomerEarthTxt = If(Functions.CheckDiscriminationSCMain(board, "incomer", True), "Incomer Device OK", "Incomer Device Fail")
    End Sub

End Class
