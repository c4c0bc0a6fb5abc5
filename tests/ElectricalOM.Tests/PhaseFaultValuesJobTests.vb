Imports ElectricalOMCommon
Imports Xunit

''' <summary>
''' The phase fault values the calculation leaves on circuits and boards: the device's trip time
''' and let-through energy at the fault where the cable starts, against the cable's withstand
''' (analytical and brief calculations reports, cable schedule on drawings), and the breaking
''' capacity the boards upstream reinforce.
''' </summary>
Public Class PhaseFaultValuesJobTests

    Public Sub New()
        ProgramData.Prepare()
        ProgramData.PrepareCable()
    End Sub

    Private Shared Sub Recalculate(net As Network, texts As List(Of String))
        texts.AddRange(Answering(Of Form)(Sub() net.Project.updatecalcs(False), Nothing))
        Assert.False(texts.Any(Function(t) t.StartsWith("Unhandled") OrElse t.StartsWith("EXC")), String.Join(vbLf, texts))
    End Sub

    ''' <summary>The analytical calculations report's row of the circuit and its labels.</summary>
    Private Shared Function Analytical(net As Network, circuit As element) As DataRow()
        Dim data = CType(Invoke(ProgramType("ReportDataSetFunctions"), "getAnalyticalCalculationsReportDataSet", net.Project, CType(circuit.Parent, db), Nothing), DataSet)
        Return {data.Tables("ELEMENT").Rows.Cast(Of DataRow)().Single(Function(r) CStr(r("description")) = circuit.Description),
                data.Tables("Labels").Rows.Cast(Of DataRow)().Single(Function(r) CStr(r("element_key")) = circuit.Name)}
    End Function

    ''' <summary>
    ''' The analytical calculations report of the three-phase circuit, recalculated: its 6 A type C
    ''' breaker, which has no let-through table, shows its trip time at the fault where the cable
    ''' starts (0.01 s, instantaneous), and the cable its withstand duration k²S²/I² there.
    ''' </summary>
    <Fact>
    Public Sub AnalyticalReportShowsTheDevicesTripTimeAgainstTheCablesWithstand()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = BuildNetwork(texts)
                Dim circuit = net.ThreePhase
                Recalculate(net, texts)
                Dim shown = Analytical(net, circuit)
                Dim isc = circuit.NonLimitedIscMaxStartingPoint
                Assert.True(isc > 60, CStr(isc))
                Assert.Equal("0.01", CStr(shown(0)("ShortFault_LetThrough")))
                Assert.Equal("Device trip time (s)", CStr(shown(1)("CPDLetThroughOrTime")))
                Assert.Equal(CStr(Electrical2OMeditionFunctions.myRound((115 * circuit.s1) ^ 2 / isc / isc, 4)), CStr(shown(0)("ShortFault_K2S2")))
                Assert.Equal("Cable withstand duration (s)", CStr(shown(1)("CableWithStandOrDuration")))
            End Sub)
    End Sub

    ''' <summary>
    ''' A breaker with a let-through table (a flat 5000 A²s) shows its let-through energy in
    ''' 10³ A²s on the same columns, and the cable its k²S² in the same unit.
    ''' </summary>
    <Fact>
    Public Sub DeviceWithALetThroughTableShowsEnergies()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = BuildNetwork(texts)
                Dim circuit = net.ThreePhase
                Dim points = circuit.DeviceInSC.LetThroughPoints
                points.Add(New CurvePoint(50, 5000))
                points.Add(New CurvePoint(100000, 5000))
                Try
                    Recalculate(net, texts)
                Finally
                    points.Clear()
                End Try
                Dim shown = Analytical(net, circuit)
                Assert.Equal("5", CStr(shown(0)("ShortFault_LetThrough")))
                Assert.Equal("Let Through energy (x 10³ A²s)", CStr(shown(1)("CPDLetThroughOrTime")))
                Assert.Equal(CStr(Electrical2OMeditionFunctions.myRound((115 * circuit.s1) ^ 2 / 1000, 2)), CStr(shown(0)("ShortFault_K2S2")))
                Assert.Equal("Cable withstand k²S² (x 10³ A²s)", CStr(shown(1)("CableWithStandOrDuration")))
                Assert.Equal(5, circuit.PDLetThrough)
            End Sub)
    End Sub

    ''' <summary>
    ''' The brief calculations report: the circuit's "I²t ≤ k²S²" in 10⁶ A²s, its I²t the trip time
    ''' × I² at the fault where it starts; and, with the board's way rules giving its ways a
    ''' breaking capacity of 25 kA (the cascading walk's way-rules Icu), its "Isc ≤ Icu" against
    ''' that reinforced capacity.
    ''' </summary>
    <Fact>
    Public Sub BriefCalculationsShowTheWithstandAndTheReinforcedCapacity()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = BuildNetwork(texts)
                Dim circuit = net.ThreePhase
                Dim board = CType(circuit.Parent, db)
                ' The board's way rules as a project holding them brings them.
                board.PredefWays = New db.PredefinedWays With {._enable_way_rules = True, ._Icu = 25}
                Recalculate(net, texts)
                Dim data = CType(Invoke(ProgramType("ReportDataSetFunctions"), "GetBriefCalculationReportDataSet", net.Project, board), DataSet)
                Dim row = data.Tables("ELEMENT").Rows.Cast(Of DataRow)().Single(Function(r) CStr(r("key")) = circuit.Key)
                Dim isc = circuit.NonLimitedIscMaxStartingPoint
                Dim k2s2 = Electrical2OMeditionFunctions.myRound((115 * circuit.s1) ^ 2 / 1000000.0, 2)
                Assert.Equal(Electrical2OMeditionFunctions.myRound(0.01 * isc * isc / 1000000.0, 2) & " ≤ " & k2s2, CStr(row("I2tVsk2s2")))
                Assert.EndsWith(" ≤ 25", CStr(row("maxIscVsIcu")))
                Assert.Equal(25, circuit.reinforced_KA)
            End Sub)
    End Sub

    ''' <summary>
    ''' The cable schedule on drawings, its "Device trip time (s)" column: the single-phase
    ''' circuit's breaker trips at the fault where its cable starts in 0.01 s.
    ''' </summary>
    <Fact>
    Public Sub CableScheduleShowsTheDeviceTripTime()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = BuildNetwork(texts)
                Dim circuit = net.SinglePhase
                Recalculate(net, texts)
                net.Project.TreeView1.SelectedNode = circuit.Parent
                Dim shown As String = Nothing
                texts.AddRange(Answering(Of Global.ElectricalOM.CablesScheduleDwg)(
                    Sub() Invoke(net.Project, "CableSchedulesToolStripMenuItem_Click", Member(net.Project, "CableSchedulesToolStripMenuItem"), EventArgs.Empty),
                    Sub(f)
                        shown = f.Txt(circuit, "Device trip time (s)")
                        f.Close()
                    End Sub))
                Assert.False(texts.Any(Function(t) t.StartsWith("Unhandled") OrElse t.StartsWith("EXC")), String.Join(vbLf, texts))
                Assert.Equal("0.01", shown)
            End Sub)
    End Sub

    ''' <summary>
    ''' A three-phase board under a board: its loop reactance where its cable starts takes the
    ''' upper board's cable out and back, as its loop resistance does.
    ''' </summary>
    <Fact>
    Public Sub ThreePhaseBoardsLoopReactanceTakesTheUpperCableTwice()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = BuildNetwork(texts)
                Dim board = CType(net.ThreePhase.Parent, db)
                board.s1 = 95
                net.Project.TreeView1.SelectedNode = board
                Click(net.Project, "TPNToolStripMenuItem_Click", "TPNToolStripMenuItem", texts)
                Dim child = board.Nodes.OfType(Of db)().Single()
                Recalculate(net, texts)
                Assert.True(board.eff_X1 > 0, CStr(board.eff_X1))
                Assert.Equal(board.Xe_circuit + 2 * board.eff_X1, child.Xe_circuit, 9)
            End Sub)
    End Sub

End Class
