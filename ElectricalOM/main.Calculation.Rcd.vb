Partial Public Class main

    ''' <summary>
    ''' The residual-current values of the element that the reports and the UK test schedules read:
    ''' maForUKForms, the IΔn (mA) of the RCD that protects the element (its own RCD or RCBO, else
    ''' the first one upstream that getIDnForTT finds), which gives the TT and Table 41.5 limit
    ''' 1000 × touchVolts / mA; mAForReport, the "mA" column beside the element's own RCD text;
    ''' IaForTT and IaOrIDnLablel, the current and its name in "Touch Voltage=RA x Ia" of the TT
    ''' form: IΔn in amperes where an RCD protects, else Ia, the current that operates the device
    ''' within the disconnection time (the Uo/Ia of "Max Zs=Uo/Ia").
    ''' </summary>
    Private Sub _set_rcd_values(ByVal element As element)
        ' Own RCD first, as RCD_mAForUKForms takes it; for a circuit without one it returns this value.
        If element.IsRCDCircuit() Then
            element.maForUKForms = element.RCD_mAForUKForms()
        Else
            element.maForUKForms = CDbl(getIDnForTT(element, element.Ief)("idn"))
        End If
        ' The same own-device mA the Revit export writes, empty without an RCD.
        element.mAForReport = element.RVT_RCDmA()

        element.IaForTT = 0
        If element.maForUKForms > 0 Then
            element.IaForTT = element.maForUKForms / 1000
            element.IaOrIDnLablel = "IΔn"
        Else
            element.IaOrIDnLablel = "Ia"
            If element.useCPD AndAlso element.DeviceInSC IsNot Nothing Then
                ' getMaxZsofDeviceByCurve gives (volts / step) / Ia.
                Dim voltStep As Double = If(element.VoltageStepForFaultLevel > 0, element.VoltageStepForFaultLevel, 1)
                Dim zs As Double = Electrical2OMeditionPDFunctions.getMaxZsofDeviceByCurve(element.t, element.VoltsEarth, voltStep, element.TimeAmperesCurve, element.DeviceInSC, element.DeviceSettings)
                If zs > 0 Then element.IaForTT = element.VoltsEarth / voltStep / zs
            End If
        End If
    End Sub

End Class
