Imports ElectricalOMCommon
Imports Xunit

''' <summary>Cables in fire conditions: the fire schedule of the reports tab, the circuit details' fire column and the earth fault under fire conditions.</summary>
Public Class CablesInFireJobTests

    Public Sub New()
        ProgramData.Prepare()
        ProgramData.PrepareCable()
    End Sub

    ''' <summary>
    ''' The network of the fixtures with the single-phase circuit on 90 m of a 2.5 mm² cable of the
    ''' catalogue with its tables, at power factor 1, and fire metres of it in fire, recalculated.
    ''' </summary>
    Private Shared Function InFire(texts As List(Of String), fire As Double) As Network
        Dim net = BuildNetwork(texts)
        Dim circuit = net.SinglePhase
        circuit.cable_code = "FG7R/S/Cu"
        circuit._MethodCode = "A1_16"
        circuit.s1 = 2.5
        circuit.length = 90
        circuit.pf = 1
        circuit.Lfire = fire
        texts.AddRange(Answering(Of Form)(Sub() net.Project.updatecalcs(False), Nothing))
        Return net
    End Function

    ''' <summary>
    ''' The cables in fire conditions schedule (reports tab): only the circuit with a length in fire
    ''' has a row, with its voltage drop in fire (half of its cable's resistance taken 1.5 times, the
    ''' drop up to the board as it is) and a cross, as that is above the 4 % limit.
    ''' </summary>
    <Fact>
    Public Sub FireScheduleShowsTheVoltageDropInFireOfTheCableInFire()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = InFire(texts, 45)
                Dim project = net.Project
                Dim c = net.SinglePhase
                Assert.True(c.VD_L1_CIRCUIT_REPORT > 0)
                ' The boards the reports tab lists, as its report generation takes them.
                Dim boards = project._schematics_control._ptr_root.getAllBoards(project.MultiThreadDbs, PelmeRa.RootContainer.BoardInfo.EnumSortingTypeForBoards.Name, Nothing, project.ProjectData.ExcludeInactive)
                Dim data = CType(Invoke(ProgramType("ReportDataSetFunctions"), "GetCableScheduleReportDataSet", project, boards, True, False, False), DataSet)
                Dim row = Assert.Single(data.Tables("Cable").Rows.Cast(Of DataRow)())
                Assert.Equal(c.DescriptionForSchedules, row("To"))
                Dim expected = Math.Round(c.VD_L1_SUPPLY_REPORT + c.VD_L1_CIRCUIT_REPORT * (c.Ct * 0.5 + 1.5 * 0.5) / c.Ct, 2)
                Assert.Equal(expected, CDbl(row("VDFire")), 6)
                Assert.True(expected > 4 AndAlso c.VD_TOTAL_Calcs < expected, expected & " " & c.VD_TOTAL_Calcs)
                Assert.Equal(Functions.XSymbol, row("Status"))
                Assert.Equal("4", row("VDFireLimit"))
                Assert.False(texts.Any(Function(t) t.StartsWith("Unhandled") OrElse t.StartsWith("EXC")), String.Join(vbLf, texts))
            End Sub)
    End Sub

    ''' <summary>
    ''' The circuit details' voltage drop grid: the circuit in fire shows its length in fire and its
    ''' voltage drop in fire, red as it is above its limit.
    ''' </summary>
    <Fact>
    Public Sub CircuitDetailsFireColumnShowsTheDropInFireRedAboveTheLimit()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = InFire(texts, 45)
                Dim project = net.Project
                Dim c = net.SinglePhase
                Dim board = CType(c.Parent, db)
                project.TreeView1.SelectedNode = board
                texts.AddRange(Answering(Of Form)(Sub() Ctl(Of TabControl)(project, "TabControl2").SelectedTab = Ctl(Of TabPage)(project, "TabPageCircuitsDetails"), Nothing))
                Dim grid = Ctl(Of DataGridView)(Member(project.CircuitsDetailsEditor, "_spn"), "DataGridViewVD")
                Dim row = Function() grid.Rows.Cast(Of DataGridViewRow)().Single(Function(r) CStr(r.Cells(0).Value) = c.Name)
                Assert.True(c.VDFirePer > 4, CStr(c.VDFirePer))
                Assert.Equal(CStr(c.VDFirePer), row().Cells(8).Value)
                Assert.Equal("45/90", row().Cells(7).Value)
                Assert.Equal(Color.Red, row().Cells(8).Style.ForeColor)
                Assert.Equal("4", row().Cells(9).Value)
                Assert.False(texts.Any(Function(t) t.StartsWith("Unhandled") OrElse t.StartsWith("EXC")), String.Join(vbLf, texts))
            End Sub)
    End Sub

    ''' <summary>
    ''' The options' "Apply the fire conditions when calculating the earth fault": off, the Zs
    ''' report shows the circuit's loop as calculated; on, the loop of the circuit wholly in fire
    ''' takes its conductors' resistance 1.5 times, its earth fault current falls by as much, and the
    ''' report marks the value "(fire)"; the board, with no length in fire, keeps its loop.
    ''' </summary>
    <Fact>
    Public Sub FireOptionTakesTheEarthFaultLoopOfTheCableInFire()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = InFire(texts, 90)
                Dim project = net.Project
                Dim c = net.SinglePhase
                Dim board = CType(c.Parent, db)
                Dim zsRow = Function() CStr(CType(Invoke(ProgramType("ReportDataSetFunctions"), "GetZsReportDataSet", project, board, False), DataSet).
                                Tables("ELEMENT").Rows.Cast(Of DataRow)().Single(Function(r) CStr(r("Description")) = c.Description)("PF_DF_Harmonics_L1"))
                Dim zs = c.ZsOnEarthFault, ief = c.Ief, boardZs = board.ZsOnEarthFault
                Assert.True(zs > 0 AndAlso ief > 0)
                Assert.Equal(1.5, c.Cfire)
                Assert.Equal(1, board.Cfire)
                Assert.Equal(CStr(Electrical2OMeditionFunctions.myRound(zs, 4)), zsRow())

                Dim box = project.Options.CheckBoxUseFireForEarthFaults
                box.Checked = True
                Try
                    texts.AddRange(Answering(Of Form)(Sub() project.updatecalcs(False), Nothing))
                    Dim lf = c.LengthFactor
                    Dim r = c.Re_earth + (c.R1 + c.R2) * lf * 1.5
                    Dim x = (c.Xe_earth + (c.X1 + c.EffectiveX2(project.Options.CheckBoxSWACPCEffect.Checked)) * lf) * c._FreqXMultiplier
                    Assert.Equal(Math.Sqrt(r * r + x * x), c.ZsOnEarthFault, 9)
                    Assert.True(c.ZsOnEarthFault > zs)
                    Assert.Equal(ief * zs, c.Ief * c.ZsOnEarthFault, 6)
                    Assert.Equal(Electrical2OMeditionFunctions.myRound(c.ZsOnEarthFault, 4) & vbNewLine & "(fire)", zsRow())
                    Assert.Equal(boardZs, board.ZsOnEarthFault, 9)
                Finally
                    box.Checked = False
                End Try
                Assert.False(texts.Any(Function(t) t.StartsWith("Unhandled") OrElse t.StartsWith("EXC")), String.Join(vbLf, texts))
            End Sub)
    End Sub

End Class
