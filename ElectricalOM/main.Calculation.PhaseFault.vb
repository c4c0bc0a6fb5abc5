Partial Public Class main
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The phase fault values of a circuit or board against its protective device, which the
    ''' reports, the schedules and the selectivity checks read after the calculation: the device's
    ''' trip time and let-through energy at the maximum phase fault at the cable's origin (where
    ''' the energy selectivity reads them), the cable's withstand against them, and the breaking
    ''' capacity the devices upstream reinforce (back-up/cascading).
    ''' </summary>
    Private Sub _set_phase_fault_values(element As element)
        element.timeAtPhaseFault = 0 : element.PDLetThrough = 0 : element.reinforced_KA = 0
        element.BriefCalcs_I2t_K2S2 = ""
        element.PhaseFaultCPD_LetThroughOrDisconnectionTime = "" : element.PhaseFaultCPD_LetThroughOrDisconnectionTxt = ""
        element.PhaseFaultCable_WithstandEnergyOrWithstandDuration = "" : element.PhaseFaultCable_WithstandEnergyOrWithstandDurationTxt = ""
        Dim sup As supply = element.ActiveSupply
        If Not element.useCPD OrElse element.DeviceInSC Is Nothing OrElse sup Is Nothing Then Exit Sub
        Dim parent As ElectricalOMCommon.Tree.TreeNode = CType(element, ElectricalOMCommon.Tree.TreeNode).Parent
        ' The reinforced breaking capacity (Icr) the devices upstream give this device by the
        ' cascading tables, printed with the device and compared with the fault by the reports.
        element.reinforced_KA = Math.Max(0, Cascading.GetReinforcedCapacityMultiLevel(parent, element.DeviceInSC, False))

        Dim isc As Double = If(element.HideConductor OrElse element.IsSpareLocal, 0, element.NonLimitedIscMaxStartingPoint)
        If Not isc > 0 Then Exit Sub
        Dim device As DeviceIn = element.DeviceInSC
        ' The device's time at the fault on the curve the options' "Cable withstand" basis takes,
        ' and its I²t there: from its let-through table, else time × I² (getLetThrough).
        element.timeAtPhaseFault = Electrical2OMeditionPDFunctions.getTimeAtFaultByCurve(device, isc, element.VoltageStepForFaultLevel, element.TimeAmperesCurve, element.DeviceSettings, False, True, sup.GetHVtoLVVoltageMultipier, Electrical2OMeditionPDFunctions.TimeAtFaultByCurveStudyType.Calc, GlobalData.EnumCurvePurpose.Withstand)
        ' Voltage step 1 as the energy selectivity takes it: the fault is already the one at the device.
        Dim i2t As Double = pdFunctions.getLetThrough(device, isc, 1, element.timeAtPhaseFault, element._ParallelProtection, False, False)
        ' In 10³ A²s, as the selectivity checks compare it.
        element.PDLetThrough = myRound(i2t / 1000, 2)
        Dim k2s2 As Double = (element.k_PhaseFault * element.s1 * element.ParallelCables) ^ 2
        ' The brief calculations' "I²t ≤ k²S²", both in 10⁶ A²s as the k²S² result gives it.
        element.BriefCalcs_I2t_K2S2 = myRound(i2t / 1000000.0, 2) & " ≤ " & element.getK2S2Result10e6()
        ' A device with a let-through table shows its energy against the cable's k²S² (as the
        ' energy selectivity reads a table where one exists), any other its trip time against
        ' the cable's withstand duration k²S²/I², with the cable schedule's labels.
        If pdFunctions.getExistLetThrough(device) Then
            element.PhaseFaultCPD_LetThroughOrDisconnectionTime = CStr(element.PDLetThrough)
            element.PhaseFaultCPD_LetThroughOrDisconnectionTxt = "Let Through energy" & vbCrLf & "(x 10³ A²s)"
            element.PhaseFaultCable_WithstandEnergyOrWithstandDuration = CStr(myRound(k2s2 / 1000, 2))
            element.PhaseFaultCable_WithstandEnergyOrWithstandDurationTxt = "Cable withstand" & vbCrLf & "k²S² (x 10³ A²s)"
        Else
            element.PhaseFaultCPD_LetThroughOrDisconnectionTime = CStr(myRound(element.timeAtPhaseFault, 4))
            element.PhaseFaultCPD_LetThroughOrDisconnectionTxt = "Device trip time (s)"
            element.PhaseFaultCable_WithstandEnergyOrWithstandDuration = CStr(myRound(k2s2 / isc / isc, 4))
            element.PhaseFaultCable_WithstandEnergyOrWithstandDurationTxt = "Cable withstand duration (s)"
        End If
    End Sub

End Class
