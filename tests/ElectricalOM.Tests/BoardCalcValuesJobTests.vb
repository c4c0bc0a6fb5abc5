Imports ElectricalOMCommon
Imports Xunit

''' <summary>
''' Values the calculation leaves on boards and circuits for their schedules: a board's harmonic
''' currents (harmonic assessment report), a board's incomer selectivity (selectivity report) and a
''' cable's withstand duration (cable schedule on drawings).
''' </summary>
Public Class BoardCalcValuesJobTests

    Public Sub New()
        ProgramData.Prepare()
        ProgramData.PrepareCable()
    End Sub

    ''' <summary>
    ''' Both circuits of the board with a 10 % third harmonic, recalculated: the harmonic assessment
    ''' report's row of the board shows 10 % on each line and 30 % for the neutral, and each line's
    ''' harmonic current a tenth of the line's current, the neutral's their sum.
    ''' </summary>
    <Fact>
    Public Sub HarmonicReportShowsTheBoardsHarmonicCurrents()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = BuildNetwork(texts)
                Dim project = net.Project
                Dim board = CType(net.SinglePhase.Parent, db)
                net.ThreePhase.Harmonic = 10
                net.SinglePhase.Harmonic = 10
                texts.AddRange(Answering(Of Form)(Sub() project.updatecalcs(False), Nothing))
                Assert.False(texts.Any(Function(t) t.StartsWith("Unhandled") OrElse t.StartsWith("EXC")), String.Join(vbLf, texts))

                Dim data = CType(Invoke(ProgramType("ReportDataSetFunctions"), "GetHarmonicsReportDataSet", project, board, False), DataSet)
                Dim row = data.Tables("Board").Rows.Cast(Of DataRow)().Single(Function(r) CStr(r("Description")) = board.Description)
                Dim ib = {board.IB_L1, board.IB_L2, board.IB_L3}
                Assert.True(ib.All(Function(i) i > 0), String.Join(" ", ib))
                For n = 1 To 3
                    Assert.Equal("10", CStr(row("H" & n & "_per")))
                    Assert.Equal(CStr(Math.Round(ib(n - 1) / 10, 2)), CStr(row("H" & n)))
                Next
                Assert.Equal("30", CStr(row("HN_per")))
                Assert.Equal(CStr(Math.Round(ib.Sum() / 10, 2)), CStr(row("HN")))
            End Sub)
    End Sub

    ''' <summary>
    ''' A board with its 63 A device and an incomer: the selectivity report's row of the board's
    ''' circuit protection against its incomer gives the incomer's verdicts, selective with a 6 A
    ''' incomer (tick), not selective once the incomer is the same 63 A device (cross).
    ''' </summary>
    <Fact>
    Public Sub SelectivityReportShowsTheIncomersVerdicts()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = BuildNetwork(texts)
                Dim project = net.Project
                Dim board = CType(net.SinglePhase.Parent, db)
                board.PDSCID = "1064A95020BEB1DF6B2928EE"
                board.Inn = board.DeviceInSC.Rating
                board.ResetTimeAmperesCurve()
                board.useIncomerSC = True
                Dim verdict =
                    Function(id As String) As DataRow
                        board.PDSCIncomerId = id
                        board.IncomerInn = board.DeviceInIncomerSC.Rating
                        board.ResetIncomersTimeAmperesCurve()
                        texts.AddRange(Answering(Of Form)(Sub() project.updatecalcs(False), Nothing))
                        Dim data = CType(Invoke(ProgramType("ReportDataSetFunctions"), "GetDiscriminationReportDataSet",
                                                project, net.Supply, board, board, False, False, False, True, Nothing, True, False, False, Nothing), DataSet)
                        Return data.Tables("Discrimination").Rows.Cast(Of DataRow)().Single()
                    End Function

                Dim selective = verdict("D974045FD52292B4A1FDA04")
                Assert.False(texts.Any(Function(t) t.StartsWith("Unhandled") OrElse t.StartsWith("EXC")), String.Join(vbLf, texts))
                Assert.Equal("Incomer Device OK", CStr(selective("ResultTextOvercurrent")))
                Assert.Equal("Incomer Device OK", CStr(selective("ResultTextEarthFault")))
                Assert.Equal(Functions.TickSymbol(), CStr(selective("OvercurrentSimple")))

                Dim notSelective = verdict("1064A95020BEB1DF6B2928EE")
                Assert.Equal("Incomer Device Fail", CStr(notSelective("ResultTextOvercurrent")))
                Assert.Equal("Incomer Device Fail", CStr(notSelective("ResultTextEarthFault")))
                Assert.Equal(Functions.XSymbol(), CStr(notSelective("OvercurrentSimple")))
            End Sub)
    End Sub

    ''' <summary>
    ''' The cable schedule on drawings, its "Cable withstand duration (s)" column: k²S²/I² of the
    ''' three-phase circuit's cable at the maximum fault where it starts.
    ''' </summary>
    <Fact>
    Public Sub CableScheduleShowsTheCablesWithstandDuration()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = BuildNetwork(texts)
                Dim project = net.Project
                Dim circuit = net.ThreePhase
                Dim board = CType(circuit.Parent, db)
                project.TreeView1.SelectedNode = board
                Dim shown As String = Nothing
                texts.AddRange(Answering(Of Global.ElectricalOM.CablesScheduleDwg)(
                    Sub() Invoke(project, "CableSchedulesToolStripMenuItem_Click", Member(project, "CableSchedulesToolStripMenuItem"), EventArgs.Empty),
                    Sub(f)
                        shown = f.Txt(circuit, "Cable withstand duration (s)")
                        f.Close()
                    End Sub))
                Assert.False(texts.Any(Function(t) t.StartsWith("Unhandled") OrElse t.StartsWith("EXC")), String.Join(vbLf, texts))
                Dim isc = circuit.NonLimitedIscMaxStartingPoint
                Assert.True(isc > 0)
                Dim k2s2 = (circuit.k_PhaseFault * circuit.s1 * circuit.ParallelCables) ^ 2
                Assert.Equal(CStr(Math.Round(k2s2 / isc / isc, 2)), shown)
                Assert.True(CDbl(shown) > 0, shown & " " & isc & " " & circuit.s1)
            End Sub)
    End Sub

End Class
