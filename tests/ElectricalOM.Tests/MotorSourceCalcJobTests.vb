Imports ElectricalOMCommon
Imports Xunit

''' <summary>
''' The recalculation's motor starting figures (the motor starting analysis report's voltage drop
''' at starting and device tripping during starting, the circuit's starting voltage drop check)
''' and a battery storage's voltage rise along its circuit against the supply's rise limit.
''' </summary>
Public Class MotorSourceCalcJobTests
    Public Sub New()
        ProgramData.Prepare()
        ProgramData.PrepareCable()
    End Sub

    ''' <summary>
    ''' The fixtures' network with its three-phase circuit made the given kind, on 60 m of a 1.5 mm²
    ''' cable of the catalogue with its tables, and protected by the library's device of the rating.
    ''' </summary>
    Private Shared Function Network(kind As String, rating As Double, texts As List(Of String)) As Network
        Dim net = BuildNetwork(texts)
        Dim project = net.Project
        Dim circuit = net.ThreePhase
        circuit.kind = kind
        circuit.PDSCID = If(rating = 6, "D974045FD52292B4A1FDA04", If(rating = 63, "1064A95020BEB1DF6B2928EE", "GENMCBC" & rating))
        circuit.Inn = circuit.DeviceInSC.Rating
        circuit.ResetTimeAmperesCurve()
        circuit.cable_code = "FG7R/S/Cu"
        circuit._MethodCode = "A1_16"
        circuit.s1 = 1.5
        circuit.length = 60
        ' The warning rows show the tree's image of the element; blank ones of the list's size stand in.
        Dim images = Ctl(Of ImageList)(project, "ImageList2")
        While images.Images.Count <= 200
            images.Images.Add(New Bitmap(images.ImageSize.Width, images.ImageSize.Height))
        End While
        Return net
    End Function

    Private Shared Sub Recalculate(net As Network, texts As List(Of String))
        texts.AddRange(Answering(Of Form)(Sub() net.Project.updatecalcs(False), Nothing))
    End Sub

    ''' <summary>The motor starting analysis report's row of the motor.</summary>
    Private Shared Function MotorRow(net As Network) As DataRow
        Dim data = CType(Invoke(ProgramType("ReportDataSetFunctions"), "GetMotorStartingAnalysisReport", net.Project), DataSet)
        Return Assert.Single(data.Tables("Motor").Rows.Cast(Of DataRow)())
    End Function

    ''' <summary>The warnings list's texts that hold the words given.</summary>
    Private Shared Function Warnings(net As Network, words As String) As List(Of String)
        Return Ctl(Of DataGridView)(net.Project, "DataGridViewErrors").Rows.Cast(Of DataGridViewRow)().
            Select(Function(r) CStr(r.Cells(3).Value)).Where(Function(t) t IsNot Nothing AndAlso t.Contains(words)).ToList()
    End Function

    Private Shared Function Failed(texts As List(Of String)) As Boolean
        Return texts.Any(Function(t) t.StartsWith("Unhandled") OrElse t.StartsWith("EXC"))
    End Function

    ''' <summary>
    ''' A 10 kW motor starting at 6 × its design current, at its running power factor, on a 16 A
    ''' type C MCB: the motor starting report's voltage drop at starting is the board's drop plus
    ''' six times the cable's running drop, and the device trips during the start (above 5 × In,
    ''' in its instantaneous zone, within the 3.9 s start).
    ''' </summary>
    <Fact>
    Public Sub MotorStartingReportShowsTheStartingVoltageDropAndTheTrip()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = Network("0", 16, texts)
                Dim motor = net.ThreePhase
                motor.watt = 10000
                motor.MotorStartingCurrentM = 6
                motor._MotorStartingPF = motor.pf
                Recalculate(net, texts)
                Assert.False(Failed(texts), String.Join(vbLf, texts))
                Assert.True(motor.TypeElement.IsMotor)
                Dim board = CType(motor.Parent, db)
                Assert.True(motor.VD_L1_CIRCUIT_REPORT > 0, motor.VD_L1_CIRCUIT_REPORT.ToString())

                Dim row = MotorRow(net)
                Assert.Equal(motor.Description, CStr(row("Motor")))
                Assert.Equal(Math.Round(6 * motor.Ib, 2), CDbl(row("StartingCurrent")), 6)
                Dim expected = Math.Max(board.vd_L1_per, Math.Max(board.vd_L2_per, board.vd_L3_per)) + 6 * motor.VD_L1_CIRCUIT_REPORT
                Assert.Equal(expected, CDbl(row("VoltageDropStarting")), 6)
                Assert.Equal("Yes", CStr(row("trips_device_at_starting")))
            End Sub)
    End Sub

    ''' <summary>
    ''' The circuit's starting voltage drop check: on, with the drop at starting above its limit, a
    ''' voltage drop warning names the drop and the limit; a limit above the drop, or the check off,
    ''' gives none. A 63 A device does not act on the start (under 1.5 × In), so the report says it
    ''' does not trip. The supply's voltage regulation, set to its full load, adds to the drop.
    ''' </summary>
    <Fact>
    Public Sub StartingVoltageDropCheckAndTripFollowTheLimitAndTheDevice()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = Network("0", 63, texts)
                Dim motor = net.ThreePhase
                motor.watt = 10000
                motor.MotorStartingCurrentM = 6
                motor._useMotorStartingVoltageDrop = True
                motor._MotorStartingVoltageDrop = 1
                Recalculate(net, texts)
                Assert.False(Failed(texts), String.Join(vbLf, texts))
                Dim drop = CDbl(MotorRow(net)("VoltageDropStarting"))
                Assert.True(drop > 1, drop.ToString())
                Assert.Equal("No", CStr(MotorRow(net)("trips_device_at_starting")))
                Dim warning = Assert.Single(Warnings(net, "at the motor's starting"))
                Assert.Contains(Math.Round(drop, 2) & "%, above the starting limit of 1%", warning)

                motor._MotorStartingVoltageDrop = Math.Ceiling(drop) + 1
                Recalculate(net, texts)
                Assert.Empty(Warnings(net, "at the motor's starting"))

                motor._MotorStartingVoltageDrop = 1
                motor._useMotorStartingVoltageDrop = False
                Recalculate(net, texts)
                Assert.Empty(Warnings(net, "at the motor's starting"))

                ' The supply's voltage regulation taken into the motors' starting voltage drop.
                net.Supply.VoltageRegulationSetting = supply.EnumVoltageRegulationSetting.FullLoad
                Recalculate(net, texts)
                Assert.True(net.Supply.TxRequlationPerc > 0, net.Supply.TxRequlationPerc.ToString())
                Assert.Equal(drop + net.Supply.TxRequlationPerc, CDbl(MotorRow(net)("VoltageDropStarting")), 6)
                Assert.False(Failed(texts), String.Join(vbLf, texts))
            End Sub)
    End Sub

    ''' <summary>
    ''' A 20 kVA battery storage at unity power factor on its 60 m of 1.5 mm²: its voltage rise along
    ''' the circuit is its cable's drop at its rated (export) current, above the supply's default 2%
    ''' rise limit, so a voltage rise warning names both; with the supply's limit raised above it, none.
    ''' </summary>
    <Fact>
    Public Sub BatteryVoltageRiseIsCheckedAgainstTheSupplysRiseLimit()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = Network("2F10E9758D5DCF174C62A9CE", 63, texts)
                Dim bess = net.ThreePhase
                bess.BESSRatingKVA = 20
                bess.pf = 1
                Recalculate(net, texts)
                Assert.False(Failed(texts), String.Join(vbLf, texts))
                Assert.True(bess.IsBESS)
                Assert.True(bess.Ib > 0 AndAlso bess.VD_L1_CIRCUIT_REPORT > 0, bess.Ib & " " & bess.VD_L1_CIRCUIT_REPORT)
                Dim rise = bess.ExportVoltageRisePer
                Assert.Equal(bess.VD_L1_CIRCUIT_REPORT * bess.BESSRatingAmps() / bess.Ib, rise, 6)
                Assert.Equal(2.0, net.Supply.VRiseLimit)
                Assert.True(rise > 2, rise.ToString())
                Dim warning = Assert.Single(Warnings(net, "voltage rise of the source"))
                Assert.Contains(Math.Round(rise, 2) & "%, above the rise limit of 2%", warning)

                net.Supply.VRiseLimit = Math.Ceiling(rise) + 1
                Recalculate(net, texts)
                Assert.Empty(Warnings(net, "voltage rise of the source"))
                Assert.False(Failed(texts), String.Join(vbLf, texts))
            End Sub)
    End Sub

End Class
