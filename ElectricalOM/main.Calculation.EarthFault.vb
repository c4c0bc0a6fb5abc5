Partial Public Class main
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Earth-fault values of a circuit or board that its reports, the curve viewer and the circuit
    ''' details read after the calculation: the protective device's time at the earth fault current
    ''' Ief (the reports' "time ≤ t" and device time columns, the viewer's earth-fault line), the time
    ''' the protective conductor's withstand takes (the separate and armour CPC minimum sizes), the
    ''' touch voltage of the TT form, the voltage drop allowance over 100 m and a split board's
    ''' voltage drop flag.
    ''' </summary>
    Private Sub _set_earth_fault_values(element As element)
        ' The device's curve read at Ief, as getMaxZsofDeviceByCurve reads it at the disconnection
        ' time: for the disconnection time and, under AS/NZS 3000, each on the curve basis its own
        ' purpose chooses. The circuit's own RCD, where it counts (TT or not a back-up device, as
        ' for the main earthing conductor's adiabatic check), takes the shorter time.
        Dim actual, withstand As Double
        If element.AllowEarthFaults(Options.Regulation) AndAlso element.Ief > 0 Then
            If element.useCPD AndAlso element.DeviceInSC IsNot Nothing AndAlso element.TimeAmperesCurve IsNot Nothing Then
                actual = Electrical2OMeditionPDFunctions.getTimeAtFaultByCurve(element.DeviceInSC, element.Ief, element.VoltageStepForFaultLevel, element.TimeAmperesCurve, element.DeviceSettings, True, True, 0, Electrical2OMeditionPDFunctions.TimeAtFaultByCurveStudyType.Calc, GlobalData.EnumCurvePurpose.Disconnection)
                withstand = Electrical2OMeditionPDFunctions.getTimeAtFaultByCurve(element.DeviceInSC, element.Ief, element.VoltageStepForFaultLevel, element.TimeAmperesCurve, element.DeviceSettings, True, True, 0, Electrical2OMeditionPDFunctions.TimeAtFaultByCurveStudyType.Calc, GlobalData.EnumCurvePurpose.Withstand)
            End If
            If element.use_rcd AndAlso element.DeviceInRCD IsNot Nothing AndAlso (element.IsTT OrElse Not element.RCD_Backup) Then
                ' Below its IΔn (mA) the RCD does not trip: 10000 s, shown as "inf".
                Dim rcd As Double = If(element.Ief * 1000 < element.IDn_RCD, 10000, If(element.DeviceInRCD.RCD_Adjustable, element.RCDAdjustableSec, getRCDTime(element.DeviceInRCD, element.Ief, Nothing)))
                If rcd > 0 Then
                    actual = If(actual > 0, Math.Min(actual, rcd), rcd)
                    withstand = If(withstand > 0, Math.Min(withstand, rcd), rcd)
                End If
            End If
        End If
        element.pdActualTimeAtEarthFault = actual
        element.pdTimeAtEarthFaultWithstand = withstand

        ' "Touch Voltage=RA x Ia" of the TT form: RA = Re + R2 at the end of the cable, as the
        ' boards' TT touch voltage column reads it; "-" keeps the Zs form everywhere else.
        element.TouchV = "-"
        If element.IsTT AndAlso element.AllowEarthFaultsITThouchVolts(Options.Regulation) Then
            element.TouchV = CStr(element.ITsystem2ndFaultTouchVoltage(element._FreqXMultiplier, Options.Regulation))
        End If

        ' The voltage drop limit's allowance for a cable over 100 m, 0.005 % a metre up to 0.5 %,
        ' as the circuit's report data adds it to its limit text.
        element.extra_vd_report = 0
        If element.ActiveSupply IsNot Nothing AndAlso element.ActiveSupply.UsesVDLengthAllowance AndAlso element.length > 100 Then
            element.extra_vd_report = Math.Round(Math.Min(0.5, (element.length - 100) / 200), 3)
        End If

        ' A board whose voltage drop is split with its final circuits has its own share as limit in
        ' the circuit details: marked red when its drop is above it.
        Dim board As db = TryCast(element, db)
        If board IsNot Nothing Then
            board.VD_ERROR_Split = If(board.VoltDropSetting = 0 AndAlso Math.Abs(board.VD_TOTAL_Calcs) > board.vold_drop_percentage, 1, 0)
        End If
    End Sub

End Class
