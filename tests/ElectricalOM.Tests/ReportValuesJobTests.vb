Imports ElectricalOMCommon
Imports Xunit

''' <summary>
''' Circuit values the reports read after the calculation: a circuit's selectivity verdicts
''' (selectivity report), its cable's resistance and impedance (load schedule) and the neutral
''' current of boards and circuits (main supply and analytical calculations reports).
''' </summary>
Public Class ReportValuesJobTests

    Public Sub New()
        ProgramData.Prepare()
        ProgramData.PrepareCable()
    End Sub

    ''' <summary>
    ''' A board with a 63 A device, its three-phase circuit on the same 63 A device and its
    ''' single-phase one on 6 A, recalculated: the selectivity report's rows of the circuits give
    ''' "Fail" (cross) and "OK" (tick).
    ''' </summary>
    <Fact>
    Public Sub SelectivityReportShowsTheCircuitsVerdicts()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = BuildNetwork(texts)
                Dim project = net.Project
                Dim board = CType(net.SinglePhase.Parent, db)
                SetDevice(board, "1064A95020BEB1DF6B2928EE")
                SetDevice(net.ThreePhase, "1064A95020BEB1DF6B2928EE")
                texts.AddRange(Answering(Of Form)(Sub() project.updatecalcs(False), Nothing))
                Dim data As DataSet = Nothing
                texts.AddRange(Answering(Of Form)(Sub() data = CType(Invoke(ProgramType("ReportDataSetFunctions"), "GetDiscriminationReportDataSet",
                                        project, net.Supply, board, board, False, False, False, True, Nothing, False, False, False, Nothing), DataSet), Nothing))
                Assert.False(texts.Any(Function(t) t.StartsWith("Unhandled") OrElse t.StartsWith("EXC")), String.Join(vbLf, texts))
                Dim rows = data.Tables("Discrimination").Rows.Cast(Of DataRow)().ToList()
                Dim row = Function(el As element) rows.Single(Function(r) CStr(r("DownstreamCircuit")) = el.Description)

                Assert.Equal("Fail", CStr(row(net.ThreePhase)("ResultTextOvercurrent")))
                Assert.Equal(Functions.XSymbol(), CStr(row(net.ThreePhase)("OvercurrentSimple")))
                Assert.Equal("OK", CStr(row(net.SinglePhase)("ResultTextOvercurrent")))
                Assert.Equal(Functions.TickSymbol(), CStr(row(net.SinglePhase)("OvercurrentSimple")))
                Assert.Equal("OK", CStr(row(net.SinglePhase)("ResultTextEarthFault")))
                Assert.Equal(Functions.TickSymbol(), CStr(row(net.SinglePhase)("EarthSimple")))
            End Sub)
    End Sub

    ''' <summary>
    ''' The load schedule (voltage drop report) of the board: the three-phase circuit's row with a
    ''' 10 % length allowance shows R1 and Z1 of its phase conductor over the length with the
    ''' allowance.
    ''' </summary>
    <Fact>
    Public Sub LoadScheduleShowsTheCablesResistanceAndImpedance()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = BuildNetwork(texts)
                Dim project = net.Project
                Dim circuit = net.ThreePhase
                Dim board = CType(circuit.Parent, db)
                circuit.length = 100
                circuit._UseLengthAllowance = True
                circuit._LengthAllowance = 10
                texts.AddRange(Answering(Of Form)(Sub() project.updatecalcs(False), Nothing))
                Dim data As DataSet = Nothing
                texts.AddRange(Answering(Of Form)(Sub() data = CType(Invoke(ProgramType("ReportDataSetFunctions"), "GetVoltageDropReportDataSet", project, board), DataSet), Nothing))
                Assert.False(texts.Any(Function(t) t.StartsWith("Unhandled") OrElse t.StartsWith("EXC")), String.Join(vbLf, texts))
                Dim row = data.Tables("ELEMENT").Rows.Cast(Of DataRow)().Single(Function(r) CStr(r("Description")) = circuit.Description)

                Assert.Equal(1.1, circuit.LengthFactor, 9)
                Dim r1 = circuit.R1 * 1.1
                Dim x1 = circuit.X1 * 1.1
                Assert.True(r1 > 0.1, r1 & " " & x1)
                Assert.Equal(CStr(Math.Round(r1, 2)), CStr(row("R1")))
                Assert.Equal(CStr(Math.Round(Math.Sqrt(r1 * r1 + x1 * x1), 2)), CStr(row("Z1")))
            End Sub)
    End Sub

    ''' <summary>
    ''' The main supply report's design load of the main board: its neutral current with the
    ''' three-phase and the single-phase circuit at unity power factor is the single-phase line's
    ''' excess over the others (the balanced part cancels); with a 10 % third harmonic on both, the
    ''' lines' harmonic currents come in too.
    ''' </summary>
    <Fact>
    Public Sub MainSupplyReportShowsTheBoardsNeutralCurrent()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = BuildNetwork(texts)
                Dim project = net.Project
                Dim board = CType(net.SinglePhase.Parent, db)
                board.PhaseType = db.EnumPhaseType.ThreePhaseNeutral
                net.ThreePhase.pf = 1
                net.SinglePhase.pf = 1
                Dim neutral =
                    Function() As String
                        texts.AddRange(Answering(Of Form)(Sub() project.updatecalcs(False), Nothing))
                        Dim data As DataSet = Nothing
                        texts.AddRange(Answering(Of Form)(Sub() data = CType(Invoke(ProgramType("ReportDataSetFunctions"), "GetActiveSupplyReportDataSet", project, net.Supply, net.Supply.MainDb, False, False, Nothing), DataSet), Nothing))
                        Return CStr(data.Tables("supply").Rows(0)("ib_n_sp"))
                    End Function

                Dim plain = neutral()
                Assert.False(texts.Any(Function(t) t.StartsWith("Unhandled") OrElse t.StartsWith("EXC")), String.Join(vbLf, texts))
                Assert.Same(board, net.Supply.MainDb)
                Dim ib = {board.IB_L1, board.IB_L2, board.IB_L3}
                Dim high = ib.Max()
                Dim low = ib.Min()
                Assert.True(high > low AndAlso low > 0, String.Join(" ", ib))
                Assert.Equal(2, ib.Count(Function(i) Math.Abs(i - low) < 0.000001))
                Assert.Equal("N:" & CStr(Math.Round(high - low, 2)), plain)

                net.ThreePhase.Harmonic = 10
                net.SinglePhase.Harmonic = 10
                Dim withHarmonics = neutral()
                Dim h = (board.IB_L1 + board.IB_L2 + board.IB_L3) / 10
                Assert.Equal("N:" & CStr(Math.Round(Math.Sqrt((high - low) ^ 2 + h * h), 2)), withHarmonics)
            End Sub)
    End Sub

    ''' <summary>
    ''' A circuit's own neutral in the analytical calculations report: the single-phase circuit
    ''' carries its whole current; the three-phase circuit with a neutral only the third harmonics
    ''' of its three lines (none without harmonics), shown "-" once it has no neutral.
    ''' </summary>
    <Fact>
    Public Sub AnalyticalReportShowsTheCircuitsNeutralCurrent()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = BuildNetwork(texts)
                Dim project = net.Project
                Dim board = CType(net.SinglePhase.Parent, db)
                net.ThreePhase.Harmonic = 20
                texts.AddRange(Answering(Of Form)(Sub() project.updatecalcs(False), Nothing))
                Dim data As DataSet = Nothing
                texts.AddRange(Answering(Of Form)(Sub() data = CType(Invoke(ProgramType("ReportDataSetFunctions"), "getAnalyticalCalculationsReportDataSet", project, board, Nothing), DataSet), Nothing))
                Assert.False(texts.Any(Function(t) t.StartsWith("Unhandled") OrElse t.StartsWith("EXC")), String.Join(vbLf, texts))
                Dim rows = data.Tables("ELEMENT").Rows.Cast(Of DataRow)().ToList()
                Dim neutral = Function(el As element) CStr(rows.Single(Function(r) CStr(r("description")) = el.Description)("Ib_N"))

                Assert.True(net.SinglePhase.Ib > 0)
                Assert.Equal(CStr(Electrical2OMeditionFunctions.myRound(net.SinglePhase.Ib, 2)), neutral(net.SinglePhase))
                Assert.Equal(ElectricalOMCommon.Data.FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.TPN, net.ThreePhase.TypeElement.ThreePhaseSetting)
                Assert.Equal(CStr(Math.Round(3 * net.ThreePhase.Ib * 0.2, 2)), neutral(net.ThreePhase))
            End Sub)
    End Sub

    ''' <summary>Another device of the library on the element, as the program sets one (its rating, then its curve).</summary>
    Private Shared Sub SetDevice(el As element, id As String)
        el.PDSCID = id
        el.Inn = el.DeviceInSC.Rating
        el.ResetTimeAmperesCurve()
    End Sub

End Class
