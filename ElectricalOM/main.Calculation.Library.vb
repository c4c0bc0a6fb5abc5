Partial Public Class main
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The values of a board that come from the data folder's libraries, which the reports read
    ''' after the calculation: the breaking capacity the devices upstream reinforce for its incomer
    ''' (the cascading report's incomer row), and a busbar trunking section's peak current against
    ''' its busbar's peak withstand (the busbar trunking schedule's peak columns).
    ''' </summary>
    Private Sub _set_library_values(element As element)
        element.BTS_PEAK_KA_REPORT = "" : element.BTS_PEAK_CALC_KA_REPORT = ""
        Dim board As db = TryCast(element, db)
        If board Is Nothing Then Exit Sub
        board.IncomerReinforced_KA = 0
        ' As a circuit's reinforced_KA, walked up from the board itself: forIncomer skips the
        ' incomer's own device and takes the board's feeding device above it.
        If board.useIncomerSC AndAlso board.DeviceInIncomerSC IsNot Nothing Then
            board.IncomerReinforced_KA = Math.Max(0, Cascading.GetReinforcedCapacityMultiLevel(board, board.DeviceInIncomerSC, True))
        End If
        If Not board.IsBusbar OrElse Not GlobalData.Busbars.ContainsKey(board.BusbarId) OrElse board.DeviceInSC Is Nothing Then Exit Sub
        ' The busbar's "Short-circuit Peak Withstand (kA)" against the peak at the fault where the
        ' section starts, worked out as the cascading report works out a device's peak: limited by
        ' a device with a limiting curve, else the prospective current's peak.
        Dim maxIsc As Double = board.NonLimitedIscMaxStartingPoint
        Dim x As Double = board.Xe_circuit * board._FreqXMultiplier
        Dim limited As Boolean
        Dim peak As Double
        If board.useCPD AndAlso board.DeviceInSC.HasCurrentLimitingCurve Then
            peak = getLimitCurrent(board.DeviceInSC, maxIsc, board.VoltageStepForFaultLevel, False, board.Re_circuit, x, board.DC, board.Icu_from_device, limited)
        Else
            peak = RMStoPeak(maxIsc, board.Re_circuit, x, board.DC)
        End If
        board.BTS_PEAK_CALC_KA_REPORT = CStr(Math.Round(peak / 1000, 2))
        board.BTS_PEAK_KA_REPORT = CStr(GlobalData.Busbars(board.BusbarId).PeakkA)
    End Sub

End Class
