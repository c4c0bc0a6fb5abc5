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
        ProgramData.PrepareFrames()
        PublishDeviceLibrary()
        WriteCircuitTypes()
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
    ''' The time the published 6 A type C curve (PublishDeviceLibrary's maximum curve) gives at a
    ''' current in its thermal range: a straight line in log-log between the points around it.
    ''' </summary>
    Private Shared Function CurveTime(amps As Double) As Double
        Dim pts = {New Double() {1.45 * 6, 3600}, New Double() {2 * 6, 300}, New Double() {3 * 6, 60}, New Double() {5 * 6, 20}, New Double() {9.99 * 6, 5}}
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

End Class
