Imports ElectricalOMCommon
Imports Xunit

''' <summary>
''' Earth-fault values the calculation leaves on circuits and boards for their reports: the device's
''' time at the earth fault current, the time of the protective conductor's withstand, the TT form's
''' touch voltage, the voltage drop allowance over 100 m and a split board's voltage drop mark.
''' </summary>
Public Class EarthFaultValuesJobTests

    Public Sub New()
        ProgramData.Prepare()
        ProgramData.PrepareCable()
    End Sub

    ''' <summary>The calculations report's row of the circuit and its labels row.</summary>
    Private Shared Function ReportRow(net As Network, circuit As element, ByRef labels As DataRow) As DataRow
        Dim board = CType(circuit.Parent, db)
        Dim data = CType(Invoke(ProgramType("ReportDataSetFunctions"), "getAnalyticalCalculationsReportDataSet", net.Project, board, Nothing), DataSet)
        labels = data.Tables("Labels").Rows.Cast(Of DataRow)().Single(Function(r) CStr(r("element_key")) = circuit.Name)
        Return data.Tables("ELEMENT").Rows.Cast(Of DataRow)().Single(Function(r) CStr(r("element_name")) = circuit.Name)
    End Function

    ''' <summary>
    ''' The single-phase circuit on 200 m of 1.5 mm² cable, so that its earth fault current falls in
    ''' its 6 A MCB's thermal range, recalculated.
    ''' </summary>
    Private Shared Function LongCircuit(texts As List(Of String)) As Network
        Dim net = BuildNetwork(texts)
        Dim circuit = net.SinglePhase
        circuit.cable_code = "FG7R/S/Cu"
        circuit._MethodCode = "A1_16"
        circuit.s1 = 1.5
        circuit.length = 200
        texts.AddRange(Answering(Of Form)(Sub() net.Project.updatecalcs(False), Nothing))
        Return net
    End Function

    ''' <summary>
    ''' The time the shipped 6 A type C MCB's maximum curve gives at a
    ''' current in its thermal range: a straight line in log-log between the points around it.
    ''' </summary>
    Private Shared Function CurveTime(amps As Double) As Double
        Dim pts = {New Double() {8.7, 3600}, New Double() {15.3, 60}, New Double() {21.0, 31.849}, New Double() {59.94, 3.9093}}
        Dim i = Enumerable.Range(0, pts.Length - 1).Single(Function(n) pts(n)(0) <= amps AndAlso amps < pts(n + 1)(0))
        Dim a = Math.Log10(pts(i + 1)(1) / pts(i)(1)) / Math.Log10(pts(i + 1)(0) / pts(i)(0))
        Return pts(i)(1) * (amps / pts(i)(0)) ^ a
    End Function

    ''' <summary>
    ''' The calculations report's "device time" at the earth fault: the 6 A MCB's time at the circuit's
    ''' earth fault current on its curve, and the board schedule's time in the same place.
    ''' </summary>
    <Fact>
    Public Sub ReportShowsTheDevicesTimeAtTheEarthFaultCurrent()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = LongCircuit(texts)
                Dim circuit = net.SinglePhase
                Assert.False(texts.Any(Function(t) t.StartsWith("Unhandled") OrElse t.StartsWith("EXC")), String.Join(vbLf, texts))
                Assert.InRange(circuit.Ief, 9, 59)
                Dim expected = CurveTime(circuit.Ief)
                Dim labels As DataRow = Nothing
                Dim row = ReportRow(net, circuit, labels)
                Assert.Equal(Math.Round(expected, 4), CDbl(row("ShortFault_DeviceTime")), 3)
                Assert.True(expected > circuit.t, expected & " " & circuit.t)
            End Sub)
    End Sub

    ''' <summary>
    ''' The circuit's own RCD, not a back-up device, disconnects it at the earth fault: its time
    ''' (here the 30 mA RCCB's 40 ms above 150 mA) stands for both times; marked as a back-up device
    ''' on TN it leaves the MCB's time.
    ''' </summary>
    <Fact>
    Public Sub CircuitsOwnRcdTakesTheShorterTimeUnlessItIsABackUpDevice()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = LongCircuit(texts)
                Dim circuit = net.SinglePhase
                circuit.RCDId = "ECAD3FECE84C455621CB6AC7"
                circuit.use_rcd = True
                Dim rcdCurve = circuit.DeviceInRCD.CurveRCDMaxPoints
                rcdCurve.AddRange({New CurvePoint(0.03, 0.3), New CurvePoint(0.15, 0.04)})
                Try
                    texts.AddRange(Answering(Of Form)(Sub() net.Project.updatecalcs(False), Nothing))
                    Assert.Equal(0.04, circuit.pdActualTimeAtEarthFault, 6)
                    Assert.Equal(0.04, circuit.pdTimeAtEarthFaultWithstand, 6)

                    circuit.RCD_Backup = True
                    texts.AddRange(Answering(Of Form)(Sub() net.Project.updatecalcs(False), Nothing))
                    Assert.Equal(CurveTime(circuit.Ief), circuit.pdActualTimeAtEarthFault, 3)
                    Assert.Equal(CurveTime(circuit.Ief), circuit.pdTimeAtEarthFaultWithstand, 3)
                Finally
                    rcdCurve.Clear()
                End Try
                Assert.False(texts.Any(Function(t) t.StartsWith("Unhandled") OrElse t.StartsWith("EXC")), String.Join(vbLf, texts))
            End Sub)
    End Sub

    ''' <summary>
    ''' With the options' steel wire armour effect on, a single-core cable whose protective conductor
    ''' is its armour and a separate conductor: the calculations report gives the separate
    ''' conductor's minimum size √(I²t)/k for its share of the earth fault current over the device's
    ''' time at that fault.
    ''' </summary>
    <Fact>
    Public Sub ReportsSeparateCpcMinimumTakesTheDevicesTimeAtTheEarthFault()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = BuildNetwork(texts)
                Dim circuit = net.SinglePhase
                net.Project.Options.CheckBoxSWACPCEffect.Checked = True
                circuit.cable_core = 1
                circuit.CPC_Installation = "Cable armour and separate conductor"
                circuit.ExtrCPCProp = New element.ExtraCPCCalc With {.R_Armour = 0.5, .R_Sep_CPC = 0.55, .k_Armour = 51, .k_sep = 115}
                circuit.cable_code = "FG7R/S/Cu"
                circuit._MethodCode = "A1_16"
                circuit.s1 = 1.5
                circuit.length = 200
                texts.AddRange(Answering(Of Form)(Sub() net.Project.updatecalcs(False), Nothing))
                Assert.False(texts.Any(Function(t) t.StartsWith("Unhandled") OrElse t.StartsWith("EXC")), String.Join(vbLf, texts))
                Dim labels As DataRow = Nothing
                Dim row = ReportRow(net, circuit, labels)
                ' The armour takes 1.1 × its resistance against the separate conductor's.
                Dim icpc = circuit.Ief * 1.1 * 0.5 / (1.1 * 0.5 + 0.55)
                Assert.EndsWith(" (min:" & Math.Round(icpc * Math.Sqrt(CurveTime(circuit.Ief)) / 115, 2) & ")", CStr(row("CPC_conductor")))
            End Sub)
    End Sub

    ''' <summary>
    ''' A circuit with a 30 mA RCD on a TT supply (50 Ω electrode): the calculations report takes the
    ''' TT form, "Touch Voltage=RA x IΔn", and shows RA = Re + R2 at the end of the cable times IΔn;
    ''' on the TN supply it keeps the Zs form and the loop impedance.
    ''' </summary>
    <Fact>
    Public Sub TTReportShowsTheTouchVoltageInsteadOfZs()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = BuildNetwork(texts)
                Dim circuit = net.SinglePhase
                circuit.RCDId = "ECAD3FECE84C455621CB6AC7"
                circuit.use_rcd = True
                texts.AddRange(Answering(Of Form)(Sub() net.Project.updatecalcs(False), Nothing))
                Dim labels As DataRow = Nothing
                Dim row = ReportRow(net, circuit, labels)
                Assert.Equal("-", circuit.TouchV)
                Assert.StartsWith("Zs (Ω)", CStr(labels("zs_or_za")))
                Assert.Equal(Math.Round(circuit.ZsOnEarthFault, 4), CDbl(row("EarthFault_Zs")), 6)

                net.Supply.systima_paroxis_index = 1
                net.Supply.Ra = 50
                texts.AddRange(Answering(Of Form)(Sub() net.Project.updatecalcs(False), Nothing))
                Assert.False(texts.Any(Function(t) t.StartsWith("Unhandled") OrElse t.StartsWith("EXC")), String.Join(vbLf, texts))
                row = ReportRow(net, circuit, labels)
                Assert.StartsWith("Touch Voltage=RA x ", CStr(labels("zs_or_za")))
                Assert.True(circuit.Ra_tt_e >= 50, CStr(circuit.Ra_tt_e))
                Dim ra = Math.Sqrt((circuit.Ra_tt_e + circuit.R2 * circuit.LengthFactor) ^ 2 + ((circuit.Xa_tt_e + circuit.X2 * circuit.LengthFactor) * circuit._FreqXMultiplier) ^ 2)
                Assert.Equal(CStr(Math.Round(0.03 * ra, 2)), CStr(row("EarthFault_Zs")))
                Assert.Equal(CStr(row("EarthFault_Zs")), CStr(row("TouchV")))
            End Sub)
    End Sub

    ''' <summary>
    ''' A 150 m circuit under the preset voltage drop limits: the calculations report's limit text
    ''' adds the allowance of 0.005 % a metre over 100 m.
    ''' </summary>
    <Fact>
    Public Sub ReportsVoltageDropLimitAddsTheAllowanceOver100m()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = BuildNetwork(texts)
                Dim circuit = net.SinglePhase
                circuit.length = 150
                texts.AddRange(Answering(Of Form)(Sub() net.Project.updatecalcs(False), Nothing))
                Assert.False(texts.Any(Function(t) t.StartsWith("Unhandled") OrElse t.StartsWith("EXC")), String.Join(vbLf, texts))
                Dim labels As DataRow = Nothing
                Assert.EndsWith(" (extra limit >100m = 0.25%)", CStr(ReportRow(net, circuit, labels)("max_voltdrop")))
            End Sub)
    End Sub

    ''' <summary>
    ''' The allowance stops at 0.5 % (from 200 m), there is none up to 100 m, and none where the
    ''' supply's limits are the user's own.
    ''' </summary>
    <Fact>
    Public Sub VoltageDropAllowanceIsCappedAndOnlyUnderThePresetLimits()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = BuildNetwork(texts)
                Dim circuit = net.SinglePhase
                Dim limitText = Function(length As Double) As String
                                    circuit.length = length
                                    texts.AddRange(Answering(Of Form)(Sub() net.Project.updatecalcs(False), Nothing))
                                    Dim labels As DataRow = Nothing
                                    Return CStr(ReportRow(net, circuit, labels)("max_voltdrop"))
                                End Function
                Assert.EndsWith(" (extra limit >100m = 0.5%)", limitText(400))
                Assert.DoesNotContain("extra limit", limitText(100))
                net.Supply.VoltDropSetting = 2
                Assert.DoesNotContain("extra limit", limitText(400))
                Assert.Equal(0, circuit.extra_vd_report)
                Assert.False(texts.Any(Function(t) t.StartsWith("Unhandled") OrElse t.StartsWith("EXC")), String.Join(vbLf, texts))
            End Sub)
    End Sub

    ''' <summary>
    ''' The circuit details' voltage drop grid: a board that splits the voltage drop with its final
    ''' circuits shows its own share as its limit, and its drop turns red once the share is set
    ''' below it.
    ''' </summary>
    <Fact>
    Public Sub CircuitDetailsMarkASplitBoardsDropAboveItsShare()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = BuildNetwork(texts)
                Dim project = net.Project
                Dim board = CType(net.SinglePhase.Parent, db)
                Dim boardRow = Function() As DataGridViewRow
                                   texts.AddRange(Answering(Of Form)(Sub() project.updatecalcs(False), Nothing))
                                   project.TreeView1.SelectedNode = board
                                   Dim tabs = CType(Member(project, "TabControl2"), TabControl)
                                   tabs.SelectedIndex = 0
                                   texts.AddRange(Answering(Of Form)(Sub() tabs.SelectedTab = CType(Member(project, "TabPageCircuitsDetails"), TabPage), Nothing))
                                   Dim grid = CType(Member(Member(project.CircuitsDetailsEditor, "_tpn"), "DataGridViewVD"), DataGridView)
                                   Return grid.Rows.Cast(Of DataGridViewRow)().Single(Function(r) CStr(r.Cells(0).Value) = board.Name)
                               End Function
                Assert.Equal(0, board.VoltDropSetting)
                Dim row = boardRow()
                Assert.Equal("2 %", CStr(row.Cells(5).Value))
                Assert.NotEqual(Color.Red, row.Cells(4).Style.ForeColor)

                Assert.InRange(board.VD_TOTAL_Calcs, 0.6, 2)
                board.vold_drop_percentage = 0.5
                row = boardRow()
                Assert.Equal("0.5 %", CStr(row.Cells(5).Value))
                Assert.Equal(Color.Red, row.Cells(4).Style.ForeColor)
                Assert.False(texts.Any(Function(t) t.StartsWith("Unhandled") OrElse t.StartsWith("EXC")), String.Join(vbLf, texts))
            End Sub)
    End Sub

    ''' <summary>
    ''' A hollow square holds 4(n−1) rods: twelve rods give a resistance, ten give none (0, which the
    ''' earth resistance dialog refuses to add) rather than the twelve rods' resistance.
    ''' </summary>
    <Fact>
    Public Sub HollowSquareOfTenRodsGivesNoResistance()
        Dim er As New EarthResistance(EarthResistance.EarthResistanceMethod.Rods) With {
            .SoilResistivity = 100, .RodLength = 3, .RodDiameter = 0.016, .RodsSpacing = 3, .RodsNumber = 12,
            .RodsArrangement = EarthResistance.RodClusterArrangement.FourRodsSquare}
        Assert.InRange(CDbl(Invoke(ProgramType("RaCalculationFunctions"), "CalculateRtRods2", er)), 0.1, 100)
        er.RodsNumber = 10
        Assert.Equal(0.0, CDbl(Invoke(ProgramType("RaCalculationFunctions"), "CalculateRtRods2", er)))
    End Sub

    ''' <summary>A saved strips record loaded into the strips editor keeps its depth and width.</summary>
    <Fact>
    Public Sub StripsEditorLoadKeepsTheRecordsValues()
        Ui.Run(
            Sub()
                Dim er As New EarthResistance(EarthResistance.EarthResistanceMethod.StripsRoundConductor) With {
                    .StripConductorType = EarthResistance.ConductorType.Strip, .StripsArrangement = EarthResistance.StripsArrangementType.StraightSingle,
                    .StripsRunsNumber = 1, .StripLength = 42, .StripsDepth = 0.8, .StripWidth = 0.03, .StripsRunsSpacing = 1}
                Dim editor = Activator.CreateInstance(ProgramType("RaStripsControl"), New EarthResistance(EarthResistance.EarthResistanceMethod.StripsRoundConductor))
                Invoke(editor, "LoadData", er)
                Assert.Equal({42.0, 0.8, 0.03}, {er.StripLength, er.StripsDepth, er.StripWidth})
            End Sub)
    End Sub

End Class
