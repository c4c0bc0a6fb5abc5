Imports ElectricalOMCommon
Imports Xunit

''' <summary>
''' Energy-based selectivity: a circuit's breaker against the board's breaker above it, both with
''' let-through tables, as the selectivity report's "Energy based" column and the warnings list
''' show it after a recalculation.
''' </summary>
Public Class EnergySelectivityJobTests

    Public Sub New()
        ProgramData.Prepare()
        ProgramData.PrepareCable()
    End Sub

    Private Shared Sub SetDevice(el As element, id As String)
        el.PDSCID = id
        el.Inn = el.DeviceInSC.Rating
        el.ResetTimeAmperesCurve()
    End Sub

    ''' <summary>Ticks or clears the options' check box by its name in the options dialog, as the user does.</summary>
    Private Shared Sub SetOption(project As Global.ElectricalOM.main, name As String, value As Boolean, texts As List(Of String))
        texts.AddRange(Answering(Of Global.ElectricalOM.OptionsNew)(
            Sub() Invoke(project, "ΡυθμίσειςToolStripMenuItem_Click", Member(project, "ΡυθμίσειςToolStripMenuItem"), EventArgs.Empty),
            Sub(f)
                Ctl(Of CheckBox)(f, name).Checked = value
                Ctl(Of Button)(f, "OK_Button").PerformClick()
            End Sub))
    End Sub

    ''' <summary>
    ''' The board's 63 A breaker (taken as a manufacturer's, not a generic one) lets through a flat
    ''' upEnergy A²s, the single-phase circuit's 10 A breaker of the single-phase manufacturer 5000
    ''' A²s; with energy checks between breakers on, the network is recalculated and check runs;
    ''' the tables and the generic flag are put back after.
    ''' </summary>
    Private Shared Sub WithEnergies(upEnergy As Double, check As Action(Of Network, Func(Of DataRow), Func(Of List(Of String)), List(Of String)))
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = BuildNetwork(texts)
                Dim project = net.Project
                Dim board = CType(net.SinglePhase.Parent, db)
                SetDevice(board, "1064A95020BEB1DF6B2928EE")
                SetDevice(net.SinglePhase, "8B3EEF735B448BF07A7F48B4")
                Dim up = board.DeviceInSC
                Dim down = net.SinglePhase.DeviceInSC
                SetMember(up, "_IsGeneric", -1)
                up.LetThroughPoints.Add(New CurvePoint(50, upEnergy))
                up.LetThroughPoints.Add(New CurvePoint(100000, upEnergy))
                down.LetThroughPoints.Add(New CurvePoint(50, 5000))
                down.LetThroughPoints.Add(New CurvePoint(100000, 5000))
                Try
                    SetOption(project, "CheckBoxSelectivityLetThroughEnergy", True, texts)
                    texts.AddRange(Answering(Of Form)(Sub() project.updatecalcs(False), Nothing))
                    Dim report = Function()
                                     Dim data As DataSet = Nothing
                                     texts.AddRange(Answering(Of Form)(Sub() data = CType(Invoke(ProgramType("ReportDataSetFunctions"), "GetDiscriminationReportDataSet",
                                                             project, net.Supply, board, board, False, False, False, True, Nothing, False, False, False, Nothing), DataSet), Nothing))
                                     Return data.Tables("Discrimination").Rows.Cast(Of DataRow)().Single(Function(r) CStr(r("DownstreamCircuit")) = net.SinglePhase.Description)
                                 End Function
                    Dim warnings = Function() Ctl(Of DataGridView)(project, "DataGridViewErrors").Rows.Cast(Of DataGridViewRow)().
                        Select(Function(r) CStr(r.Cells(2).Value) & " | " & CStr(r.Cells(3).Value)).Where(Function(r) r.Contains("Let-through energy")).ToList()
                    check(net, report, warnings, texts)
                    SetOption(project, "CheckBoxSelectivityLetThroughEnergy", False, texts)
                    Assert.False(texts.Any(Function(t) t.StartsWith("Unhandled") OrElse t.StartsWith("EXC")), String.Join(vbLf, texts))
                Finally
                    up.LetThroughPoints.Clear()
                    down.LetThroughPoints.Clear()
                    SetMember(up, "_IsGeneric", 0)
                End Try
            End Sub)
    End Sub

    ''' <summary>
    ''' The circuit's 5 x 10³ A²s under the board's 20 x 10³ A²s: the selectivity report's energy
    ''' column gives the energies' OK (a tick, "Let-through") and the warnings list no energy
    ''' warning.
    ''' </summary>
    <Fact>
    Public Sub SelectivityReportShowsTheEnergyVerdict()
        WithEnergies(20000,
            Sub(net, report, warnings, texts)
                Dim row = report()
                Assert.Equal("OK - Downstream Let-through energy < Upstream Let-through energy (5 x 10³ A²s < 20 x 10³ A²s)", CStr(row("ResultTextEnergy")))
                Assert.Equal(Functions.TickSymbol() & vbNewLine & "Let-through", CStr(row("EnergySimple")))
                Assert.Empty(warnings())
            End Sub)
    End Sub

    ''' <summary>
    ''' The circuit's 5 x 10³ A²s above the board's 2 x 10³ A²s fails with an important selectivity
    ''' warning; with the options' energy-based selectivity disabled the column gives "N/A" and the
    ''' warning goes, as it does with the checks between breakers off.
    ''' </summary>
    <Fact>
    Public Sub DownstreamEnergyAboveTheUpstreamFailsUnlessTheChecksAreOff()
        WithEnergies(2000,
            Sub(net, report, warnings, texts)
                Dim project = net.Project
                Assert.Equal("Fail - Downstream Let-through energy > Upstream Let-through energy (5 x 10³ A²s > 2 x 10³ A²s)", CStr(report()("ResultTextEnergy")))
                Assert.Equal({"Important | Energy-based selectivity error: Downstream Let-through energy > Upstream Let-through energy" & vbNewLine & "( 5 x 10³ A²s > 2 x 10³ A²s )"}, warnings())

                SetOption(project, "CheckBoxNoEnergyBasedSelectivity", True, texts)
                texts.AddRange(Answering(Of Form)(Sub() project.updatecalcs(False), Nothing))
                Assert.Equal("N/A", CStr(report()("ResultTextEnergy")))
                Assert.Empty(warnings())

                SetOption(project, "CheckBoxNoEnergyBasedSelectivity", False, texts)
                SetOption(project, "CheckBoxSelectivityLetThroughEnergy", False, texts)
                texts.AddRange(Answering(Of Form)(Sub() project.updatecalcs(False), Nothing))
                Assert.Equal("N/A", CStr(report()("ResultTextEnergy")))
                Assert.Empty(warnings())
            End Sub)
    End Sub

End Class
