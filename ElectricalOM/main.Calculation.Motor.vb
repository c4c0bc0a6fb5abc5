Partial Public Class main
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' A motor's voltage drop and its protective device at starting, and a generating source's
    ''' voltage rise along its circuit, from the values calcElement left on the element: the figures
    ''' the motor starting analysis report (voltage drop at starting, device tripping during
    ''' starting) and the BESS schedule (voltage rise) read, and the checks of the circuit's
    ''' "Starting VD Check" and of the supply's renewables rise limit.
    ''' </summary>
    Private Sub _calc_motor_and_source(element As element, Warnings As Hashtable)
        element._MotorStartingVoltageDropPerCalced_L1 = 0 : element._MotorStartingVoltageDropPerCalced_L2 = 0 : element._MotorStartingVoltageDropPerCalced_L3 = 0
        element._MotorStartError = False
        element.ExportVoltageRisePer = 0
        If TypeOf element Is db OrElse element.IsSpareLocal Then Exit Sub
        Dim en As Boolean = (lang = "_en")
        Dim check As Boolean = Not element.ExcludeFromChecks AndAlso element.IsActive

        If element.TypeElement IsNot Nothing AndAlso element.TypeElement.IsMotor Then
            ' The starting current the report shows (multiplier × design current) at the starting
            ' power factor, through the circuit's cable as its running drop is worked out, on the
            ' drop the board already has and the source's regulation the supply's "Voltage
            ' Regulation" setting takes into the motors' starting voltage drop.
            Dim startAmps As Double = element.MotorStartingCurrentM * element.IbNoContinuous()
            Dim shares() As Double = _line_shares(element)
            Dim parentDb As db = TryCast(CType(element, ElectricalOMCommon.Tree.TreeNode).Parent, db)
            Dim regulation As Double = If(element.ActiveSupply IsNot Nothing, element.ActiveSupply.TxRequlationPerc, 0)
            Dim vd(2) As Double
            For n As Integer = 0 To 2
                Dim supplyVD As Double = If(parentDb Is Nothing, 0, If(n = 0, parentDb.vd_L1_per, If(n = 1, parentDb.vd_L2_per, parentDb.vd_L3_per)))
                vd(n) = regulation + supplyVD + _cable_vd_per(element, If(shares(n) > 0, startAmps, 0), element._MotorStartingPF)
            Next
            element._MotorStartingVoltageDropPerCalced_L1 = vd(0) : element._MotorStartingVoltageDropPerCalced_L2 = vd(1) : element._MotorStartingVoltageDropPerCalced_L3 = vd(2)

            ' Device tripping during starting: the device acts at the starting current within the
            ' starting duration, as the transformer inrush check (CheckInrush) reads the device.
            If element.DeviceInSC IsNot Nothing AndAlso element.TimeAmperesCurve IsNot Nothing AndAlso startAmps > 0 Then
                Dim t As Double = Electrical2OMeditionPDFunctions.getTimeAtFaultByCurve(element.DeviceInSC, startAmps, element.VoltageStepForFaultLevel, element.TimeAmperesCurve, element.DeviceSettings, False, True, 1, Electrical2OMeditionPDFunctions.TimeAtFaultByCurveStudyType.Inrush, GlobalData.EnumCurvePurpose.CPD_RELAY)
                element._MotorStartError = t > 0 AndAlso t <= element.MotorStartingCurentDuration
            End If

            ' The circuit's "Starting VD Check" against its "Starting VD Limit".
            Dim worst As Double = Enumerable.Range(0, 3).Where(Function(n) shares(n) > 0).Select(Function(n) vd(n)).DefaultIfEmpty(0).Max()
            If check AndAlso element._useMotorStartingVoltageDrop AndAlso worst > element._MotorStartingVoltageDrop Then
                _add_warning(Warnings, element,
                             If(en, "Motor starting voltage drop", "Πτώση τάσης κατά την εκκίνηση κινητήρα"),
                             If(en, "The voltage drop at the motor's starting is " & Math.Round(worst, 2) & "%, above the starting limit of " & element._MotorStartingVoltageDrop & "%.",
                                    "Η πτώση τάσης κατά την εκκίνηση του κινητήρα είναι " & Math.Round(worst, 2) & "%, πάνω από το όριο εκκίνησης " & element._MotorStartingVoltageDrop & "%."),
                             ImportantErrorTxt, EnumWarningCategories.VoltageDrop)
            End If
        End If

        ' A source's export current (a BESS its rating, a renewable its generation) raises the
        ' voltage along its circuit as a load's current drops it; the supply's "Renewables Voltage
        ' Drop/ Rise Limit" is its limit.
        Dim exportAmps As Double = element.ExportAmps()
        If exportAmps > 0 Then
            element.ExportVoltageRisePer = _cable_vd_per(element, exportAmps, element.pf)
            Dim limit As Double = If(element.ActiveSupply IsNot Nothing, element.ActiveSupply.VRiseLimit, 0)
            If check AndAlso limit > 0 AndAlso element.ExportVoltageRisePer > limit Then
                _add_warning(Warnings, element,
                             If(en, "Voltage rise", "Ανύψωση τάσης"),
                             If(en, "The voltage rise of the source along its circuit is " & Math.Round(element.ExportVoltageRisePer, 2) & "%, above the rise limit of " & limit & "%.",
                                    "Η ανύψωση τάσης της πηγής στο κύκλωμά της είναι " & Math.Round(element.ExportVoltageRisePer, 2) & "%, πάνω από το όριο ανύψωσης " & limit & "%."),
                             ImportantErrorTxt, EnumWarningCategories.VoltageDrop)
            End If
        End If
    End Sub

End Class
