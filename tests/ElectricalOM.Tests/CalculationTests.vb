Imports ElectricalOMCommon
Imports Xunit

''' <summary>The project window's calculations: the calculations menu's switches, selectivity verdicts, the selectivity study tab and the manual selectivity study.</summary>
Public Class CalculationTests

    Public Sub New()
        ProgramData.Prepare()
        ProgramData.PrepareCable()
    End Sub

    ''' <summary>
    ''' The calculations menu: voltage drop of a distribution circuit by its device's rating,
    ''' automatic calculation of the circuits, and automatic selectivity, each toggled from its item.
    ''' </summary>
    <Fact>
    Public Sub CalculationSwitchesRecalculateWhenToggled()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = BuildNetwork(texts)
                Dim project = net.Project
                Dim board = CType(net.SinglePhase.Parent, db)
                Dim toggle = Sub(item As String) texts.AddRange(Answering(Of Form)(Sub() Ctl(Of ToolStripMenuItem)(project, item).PerformClick(), Nothing))

                ' Voltage drop by the overload level: the board's cable carries its device's rating instead of its load.
                Dim vdByLoad = board.VD_L1_CIRCUIT_REPORT
                Assert.True(vdByLoad > 0 AndAlso board.IB_L1 < board.Inn)
                toggle("ΠτώσηΤάσηςΣταΚυκλώματαΔιανομηςΜεΒάσηΤοΕπίπεδοΥπερφόρτωσηςΤουΜέσουΠροστασίαςToolStripMenuItem")
                Assert.True(project.ProjectData.Main_UseInForDBVDCalcs)
                Assert.Equal(vdByLoad * board.Inn / board.IB_L1, board.VD_L1_CIRCUIT_REPORT, 6)

                ' Automatic calculation off: a changed load is not recalculated until the item is checked again.
                toggle("ΥπολογισμόςΤελικώνΚυκλωμάτωνToolStripMenuItem")
                Dim ib = net.SinglePhase.Ib
                net.SinglePhase.watt *= 2
                texts.AddRange(Answering(Of Form)(Sub() project.updatecalcs(False), Nothing))
                Assert.Equal(ib, net.SinglePhase.Ib, 9)
                toggle("ΥπολογισμόςΤελικώνΚυκλωμάτωνToolStripMenuItem")
                Assert.Equal(net.SinglePhase.watt / net.SinglePhase.VoltsPhase, net.SinglePhase.Ib, 6)
                Assert.Equal(2 * ib, net.SinglePhase.Ib, 6)

                ' Automatic selectivity off: the 6 A circuits under the board's own 6 A device are no longer
                ' listed as not selective; checked again, they are at once.
                Dim listed = Function() CType(net.Supply.DiscriminationWarnings("element"), IList).Cast(Of Object)().ToList()
                Assert.Contains(net.SinglePhase, listed())
                toggle("ΔιάκρυσηΛειτουργίαςToolStripMenuItem")
                texts.AddRange(Answering(Of Form)(Sub() project.updatecalcs(False), Nothing))
                Assert.Empty(listed())
                toggle("ΔιάκρυσηΛειτουργίαςToolStripMenuItem")
                Assert.Contains(net.SinglePhase, listed())
                Assert.Contains(net.ThreePhase, listed())
                Assert.False(texts.Any(Function(t) t.StartsWith("Unhandled") OrElse t.StartsWith("EXC")), String.Join(vbLf, texts))
            End Sub)
    End Sub

    ''' <summary>
    ''' Selectivity with the upstream device: a circuit whose device is the board's own (63 A
    ''' under 63 A) is not selective, gets the verdict and a selectivity warning in the list; a
    ''' 6 A circuit under the 63 A board is selective and gets neither.
    ''' </summary>
    <Fact>
    Public Sub CircuitNotSelectiveWithItsBoardGetsTheVerdictAndWarning()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = BuildNetwork(texts)
                Dim project = net.Project
                Dim board = CType(net.SinglePhase.Parent, db)
                SetDevice(board, "1064A95020BEB1DF6B2928EE")
                SetDevice(net.ThreePhase, "1064A95020BEB1DF6B2928EE")
                texts.AddRange(Answering(Of Form)(Sub() project.updatecalcs(False), Nothing))
                Assert.False(texts.Any(Function(t) t.StartsWith("Unhandled") OrElse t.StartsWith("EXC")), String.Join(vbLf, texts))

                Assert.False(net.ThreePhase.SCDiscriminationIsOk)
                Assert.True(net.ThreePhase.DiscriminationWarning)
                Assert.True(net.SinglePhase.SCDiscriminationIsOk)
                Assert.Equal(1, net.SinglePhase.EarthDiscriminationIsOk)
                Assert.False(net.SinglePhase.DiscriminationWarning)

                Dim listed = CType(net.Supply.DiscriminationWarnings("element"), IList).Cast(Of Object)().ToList()
                Assert.Equal({CObj(net.ThreePhase)}, listed)
                Dim rows = Ctl(Of DataGridView)(project, "DataGridViewErrors").Rows.Cast(Of DataGridViewRow)()
                ' Only the overcurrent verdict fails: the earth fault check runs where an earth fault device is upstream or the options ask for it.
                Assert.Equal(1, net.ThreePhase.EarthDiscriminationIsOk)
                Dim selectivity = Function(el As element) rows.Where(Function(r) r.Cells(4).Value Is el AndAlso CStr(r.Cells(3).Value).StartsWith("Selectivity warning")).Select(Function(r) CStr(r.Cells(3).Value)).ToList()
                Assert.Contains("during overcurrent", Assert.Single(selectivity(net.ThreePhase)))
                Assert.Empty(selectivity(net.SinglePhase))
                ' The selectivity tab's icon shows the warning for the circuit that has it.
                project.TreeView1.SelectedNode = net.ThreePhase
                Assert.Equal(6, Ctl(Of TabPage)(project, "TabPageDiscriminationStudy").ImageIndex)
            End Sub)
    End Sub

    ''' <summary>The selectivity study tab, opened and a board chosen: the viewer holds the board's device curve, then the circuit's under it.</summary>
    <Fact>
    Public Sub SelectivityStudyOpensWithTheDevicesCurves()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = BuildNetwork(texts)
                Dim project = net.Project
                Dim board = CType(net.SinglePhase.Parent, db)
                Dim viewer = project.DiscriminationStudyControl1.PdViewer1.CurveViewer1
                texts.AddRange(Answering(Of Form)(Sub() Ctl(Of TabControl)(project, "TabControl2").SelectedTab = Ctl(Of TabPage)(project, "TabPageDiscriminationStudy"), Nothing))
                texts.AddRange(Answering(Of Form)(Sub() project.TreeView1.SelectedNode = board, Nothing))
                Assert.DoesNotContain(texts, Function(t) t.Contains("Curve not available"))

                Dim curve = Function(inst As CurveViewer.CurveInstance) inst.FigureMax IsNot Nothing AndAlso inst.FigureMax.VertexList.Count > 0 AndAlso inst.FigureMax.visibility = MiviTro.Professional.vdPrimaries.vdFigure.VisibilityEnum.Visible
                Dim own = Assert.Single(viewer.CurveInstances)
                Assert.Same(board, own.Element)
                Assert.Equal(board.DeviceInSC.Id, own.DeviceIn.Id)
                Assert.True(curve(own))

                texts.AddRange(Answering(Of Form)(Sub() project.TreeView1.SelectedNode = net.SinglePhase, Nothing))
                Assert.Equal({CObj(board), net.SinglePhase}, viewer.CurveInstances.Select(Function(i) i.Element).ToList())
                Assert.True(viewer.CurveInstances.All(curve))
                Assert.False(texts.Any(Function(t) t.StartsWith("Unhandled") OrElse t.StartsWith("EXC") OrElse t.Contains("Curve not available")), String.Join(vbLf, texts))
            End Sub)
    End Sub

    ''' <summary>
    ''' The manual selectivity study from its menu item: a new LV supply study, filled from the
    ''' selected circuit (confirmed), lists the grid, the board's and the circuit's devices and
    ''' the load, and shows the two devices' curves.
    ''' </summary>
    <Fact>
    Public Sub ManualStudyFromTheSelectedCircuitShowsItsDevices()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = BuildNetwork(texts)
                Dim project = net.Project
                project.TreeView1.SelectedNode = net.SinglePhase
                Dim items As New List(Of Object)
                Dim shown As New List(Of Object)
                Dim asked As New List(Of String)
                Dim answered As Boolean
                ' Confirms the question boxes with OK; on the study window, the user's clicks.
                Dim idle As EventHandler =
                    Sub(s, e)
                        For Each f As Form In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Visible).ToList()
                            If f.GetType().Name = "MessageBoxForm" Then
                                asked.Add(f.Text)
                                f.Controls.OfType(Of Button)().First(Function(b) b.Text.Replace("&", "") = "OK").PerformClick()
                            ElseIf TypeOf f Is Global.ElectricalOM.ManualSelectivityStudy AndAlso Not answered Then
                                answered = True
                                Ctl(Of ToolStripMenuItem)(f, "LVSupplyToolStripMenuItem").PerformClick()
                                Ctl(Of ToolStripButton)(f, "ToolStripButtonAddFromProject").PerformClick()
                                items.AddRange(CType(Member(Member(f, "ListBoxControl1"), "Items"), IList).Cast(Of Object)())
                                shown.AddRange(CType(Member(f, "PdViewer1"), PDViewer).CurveViewer1.CurveInstances.Where(Function(i) i.FigureMax IsNot Nothing AndAlso i.FigureMax.VertexList.Count > 0).Select(Function(i) i.Element))
                                f.Close()
                            End If
                        Next
                    End Sub
                AddHandler Application.Idle, idle
                Try
                    Click(project, "ManualSelectivityStudyToolStripMenuItem_Click", "ManualSelectivityStudyToolStripMenuItem", texts)
                Finally
                    RemoveHandler Application.Idle, idle
                End Try
                Assert.False(texts.Any(Function(t) t.StartsWith("EXC")), String.Join(vbLf, texts))
                Assert.Equal({"Message"}, asked)

                Assert.Equal({"SelectivityItemGrid", "SelectivityItemDevice", "SelectivityItemDevice", "SelectivityItemInrushCurve"}, items.Select(Function(i) i.GetType().Name).ToArray())
                Assert.Equal(net.SinglePhase.Description, CType(items(3), SelectivityItemInrushCurve).Description)
                Assert.Equal(net.SinglePhase.Ib, CType(items(3), SelectivityItemInrushCurve).InputAmps, 6)
                Assert.Equal({items(1), items(2)}, shown)
                Assert.Equal(CType(net.SinglePhase.Parent, db).DeviceInSC.Id, CType(items(1), SelectivityItemDevice).DeviceId)
                Assert.Same(items(3), project.ProjectData.SelectivityStudies.Single().SelectivityItems(3))
            End Sub)
    End Sub

    ''' <summary>
    ''' Fault levels after the recalculation: each circuit starts from its board's fault level at
    ''' the end of the board's cable (the single-phase circuit from the board's single-phase one)
    ''' and ends below it after its own cable; the board's is below the supply's at its origin.
    ''' </summary>
    <Fact>
    Public Sub CircuitFaultLevelIsPositiveAndBelowItsBoards()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = BuildNetwork(texts)
                Dim board = CType(net.SinglePhase.Parent, db)
                texts.AddRange(Answering(Of Form)(Sub() net.Project.updatecalcs(False), Nothing))
                Assert.False(texts.Any(Function(t) t.StartsWith("Unhandled") OrElse t.StartsWith("EXC")), String.Join(vbLf, texts))

                Assert.True(board.maxIsc > 0 AndAlso board.maxIsc < board.NonLimitedIscMaxStartingPoint)
                Assert.Equal(board.maxIsc, net.ThreePhase.NonLimitedIscMaxStartingPoint)
                Assert.Equal(board.MaxIsc1Ph, net.SinglePhase.NonLimitedIscMaxStartingPoint)
                For Each circuit In {net.ThreePhase, net.SinglePhase}
                    Assert.True(circuit.maxIsc > 0 AndAlso circuit.maxIsc < circuit.NonLimitedIscMaxStartingPoint)
                    Assert.True(circuit.maxIsc < board.maxIsc)
                    Assert.True(circuit.minIsc > 0 AndAlso circuit.minIsc < circuit.maxIsc)
                    Assert.True(circuit.Ief > 0)
                    Assert.Equal(Math.Round(circuit.maxIsc / 1000, 2) & " kA", circuit.MaxPhaseFaultProperty)
                Next
            End Sub)
    End Sub

    ''' <summary>Another device of the library on the element, as the program sets one (its rating, then its curve).</summary>
    Private Shared Sub SetDevice(el As element, id As String)
        el.PDSCID = id
        el.Inn = el.DeviceInSC.Rating
        el.ResetTimeAmperesCurve()
    End Sub

End Class
