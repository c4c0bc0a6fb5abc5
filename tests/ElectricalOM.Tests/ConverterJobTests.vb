Imports ElectricalOMCommon
Imports Xunit

''' <summary>The project window's converters: an AC/DC rectifier with DC circuits, a solar PV inverter with its strings, a DC/DC converter and a DC/AC inverter, each inserted from its menu item.</summary>
Public Class ConverterJobTests

    Public Sub New()
        ProgramData.Prepare()
        ProgramData.PrepareCable()
    End Sub

    Private Shared Sub NoErrors(texts As List(Of String))
        Assert.False(texts.Any(Function(t) t.StartsWith("Unhandled") OrElse t.StartsWith("EXC") OrElse t.StartsWith("Error")), String.Join(vbLf, texts))
    End Sub

    ''' <summary>The project's menu item for the node, the menu prepared as a right click on it prepares it: the item enabled, clicked.</summary>
    Private Shared Function ClickOn(project As Global.ElectricalOM.main, node As TreeNode, item As String) As List(Of String)
        project.TreeView1.SelectedNode = node
        Invoke(project, "prepare_menu", node, True, True)
        Dim menuItem = Ctl(Of ToolStripMenuItem)(project, item)
        Assert.True(menuItem.Enabled, item & " on " & node.Text)
        Dim texts = Answering(Of Form)(Sub() menuItem.PerformClick(), Nothing)
        ' The calculation after the insert takes the registration away without a stored serial (see EditingTests).
        Functions.stateVars("IsReg") = True
        Return texts
    End Function

    Private Shared Function Enabled(project As Global.ElectricalOM.main, node As TreeNode, item As String) As Boolean
        project.TreeView1.SelectedNode = node
        Invoke(project, "prepare_menu", node, True, True)
        Return Ctl(Of ToolStripMenuItem)(project, item).Enabled
    End Function

    Private Shared Function Connected(d As db) As Double
        Return d.LOAD_L1 + d.LOAD_L2 + d.LOAD_L3
    End Function

    Private Shared Sub Calculate(project As Global.ElectricalOM.main, texts As List(Of String))
        texts.AddRange(Answering(Of Form)(Sub() project.updatecalcs(False), Nothing))
        Functions.stateVars("IsReg") = True
    End Sub

    ''' <summary>
    ''' The three-phase AC/DC rectifier on the distribution board: a rectifier board with its figure
    ''' and a 48 V DC output that offers DC circuits only; a circuit hung on it is DC at 48 V, and
    ''' after the calculation its load is the rectifier's, drawn equally from its three lines, which
    ''' the board feeding it carries.
    ''' </summary>
    <Fact>
    Public Sub RectifierFeedsADcCircuit()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = BuildNetwork(texts)
                Functions.stateVars("IsReg") = True
                Dim project = net.Project
                Dim board = CType(net.SinglePhase.Parent, db)
                texts.AddRange(ClickOn(project, board, "ACToDC3PHToolStripMenuItem"))
                NoErrors(texts)
                Dim rect = board.Nodes.OfType(Of db)().Single()
                Assert.True(rect.IsRectifierACtoDC)
                Assert.Equal("Rectifier", rect.kind_description)
                Assert.Equal(3, rect.type)
                Assert.Equal(48.0, rect.TransformerVoltsPhase)
                Assert.NotNull(rect.ExtendedTag)
                Assert.False(Enabled(project, rect, "ThreePhElementToolStripMenuItem"))

                Calculate(project, texts)
                Dim before = Connected(board)
                texts.AddRange(ClickOn(project, rect, "SinglePhElementToolStripMenuItem"))
                Calculate(project, texts)
                NoErrors(texts)
                Dim dc = CType(rect.Nodes(0), element)
                Assert.True(dc.DC)
                Assert.Equal(48.0, dc.VoltsPhase)
                Assert.Equal(dc.watt / 48, dc.Ib, 6)
                Assert.Equal(dc.watt / 1000, Connected(rect), 6)
                Assert.Equal(dc.watt / 3 / rect.VoltsPhase, rect.IB_L1, 6)
                Assert.Equal(rect.IB_L1, rect.IB_L2, 6)
                Assert.Equal(rect.IB_L1, rect.IB_L3, 6)
                Assert.Equal(rect.IB_L1, rect.Ib, 6)
                Assert.Equal(before + Connected(rect), Connected(board), 6)
            End Sub)
    End Sub

    ''' <summary>
    ''' The single-phase AC/DC rectifier on a spare way the user selected: it takes that way, with
    ''' a DC output for its circuits.
    ''' </summary>
    <Fact>
    Public Sub SinglePhaseRectifierOnASelectedWay()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = BuildNetwork(texts)
                Functions.stateVars("IsReg") = True
                Dim project = net.Project
                Dim board = CType(net.SinglePhase.Parent, db)
                Dim way = Assert.IsType(Of spare)(board.Nodes(3))
                texts.AddRange(ClickOn(project, way, "PhACToDC1PhToolStripMenuItem"))
                NoErrors(texts)
                Dim rect = Assert.IsType(Of db)(board.Nodes(3))
                Assert.True(rect.IsRectifierACtoDC)
                Assert.Equal(1, rect.type)
                Assert.Equal(way.Color, rect.Color)
                texts.AddRange(ClickOn(project, rect, "SinglePhElementToolStripMenuItem"))
                NoErrors(texts)
                Assert.True(CType(rect.Nodes(0), element).DC)
            End Sub)
    End Sub

    ''' <summary>
    ''' The three-phase solar PV inverter on the board and the single-phase one on its free way:
    ''' bidirectional inverter boards whose circuits are solar PV strings (DC); after the
    ''' calculation the three-phase inverter books its string's power as generation, a third on
    ''' each line, and both inverters carry a current.
    ''' </summary>
    <Fact>
    Public Sub SolarInvertersTakePvStrings()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = BuildNetwork(texts)
                Functions.stateVars("IsReg") = True
                Dim project = net.Project
                Dim board = CType(net.SinglePhase.Parent, db)
                texts.AddRange(ClickOn(project, board, "ToolStripMenuItemACDCInverterTP"))
                texts.AddRange(ClickOn(project, board, "ToolStripMenuItemACDCInverterSP"))
                NoErrors(texts)
                Dim three = board.Nodes.OfType(Of db)().Single(Function(d) d.type = 3)
                Dim one = Assert.IsType(Of db)(board.Nodes(2))
                For Each inverter In {three, one}
                    Assert.True(inverter.IsRectifierInverter)
                    Assert.Equal("Solar PV Inverter", inverter.kind_description)
                    Assert.True(inverter.BiDir)
                    Assert.NotNull(inverter.InvProperties)
                    Assert.Equal(net.Supply.VoltsPhase, inverter.TransformerVoltsPhase)
                    Assert.NotNull(inverter.ExtendedTag)
                    texts.AddRange(ClickOn(project, inverter, "SinglePhElementToolStripMenuItem"))
                    NoErrors(texts)
                    Dim pv = CType(inverter.Nodes(0), element)
                    Assert.Equal("888", pv.kind)
                    Assert.True(pv.DC)
                    Assert.True(pv.InverterLoad)
                Next
                Calculate(project, texts)
                NoErrors(texts)
                Assert.All({three, one}, Sub(inverter) Assert.True(inverter.Ib > 0, inverter.Text))
                Dim watts = CType(three.Nodes(0), element).getWatts()
                Assert.Equal({watts / 3, watts / 3, watts / 3}, {three.RENEW_L1_W, three.RENEW_L2_W, three.RENEW_L3_W})
                Assert.Equal(0.0, three.LOAD_L1_W + three.LOAD_L2_W + three.LOAD_L3_W)
            End Sub)
    End Sub

    ''' <summary>
    ''' The DC/DC converter on a rectifier's DC output: a converter board, DC on both sides; its
    ''' DC circuit's current is the converter's and the rectifier carries both.
    ''' </summary>
    <Fact>
    Public Sub DcDcConverterOnARectifier()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = BuildNetwork(texts)
                Functions.stateVars("IsReg") = True
                Dim project = net.Project
                Dim board = CType(net.SinglePhase.Parent, db)
                texts.AddRange(ClickOn(project, board, "ACToDC3PHToolStripMenuItem"))
                Dim rect = board.Nodes.OfType(Of db)().Single()
                texts.AddRange(ClickOn(project, rect, "DCtoDCToolStripMenuItem"))
                NoErrors(texts)
                Dim conv = rect.Nodes.OfType(Of db)().Single()
                Assert.True(conv.IsRectifierDCtoDC)
                Assert.Equal("Converter", conv.kind_description)
                Assert.True(conv.DC)
                Assert.NotNull(conv.ExtendedTag)
                texts.AddRange(ClickOn(project, conv, "SinglePhElementToolStripMenuItem"))
                Calculate(project, texts)
                NoErrors(texts)
                Dim dc = CType(conv.Nodes(0), element)
                Assert.True(dc.DC)
                Assert.Equal(dc.Ib, conv.Ib, 6)
                Assert.Equal(Connected(conv), Connected(rect), 6)
            End Sub)
    End Sub

    ''' <summary>
    ''' The DC/AC inverter on a rectifier's DC output: an inverter board (DC input) whose output
    ''' is AC at 230 V; it takes switchboards, not circuits; a circuit on a switchboard under it
    ''' is AC, and the inverter draws its load as a DC current at its 48 V input.
    ''' </summary>
    <Fact>
    Public Sub DcAcInverterFeedsAnAcBoard()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = BuildNetwork(texts)
                Functions.stateVars("IsReg") = True
                Dim project = net.Project
                Dim board = CType(net.SinglePhase.Parent, db)
                texts.AddRange(ClickOn(project, board, "ACToDC3PHToolStripMenuItem"))
                Dim rect = board.Nodes.OfType(Of db)().Single()
                texts.AddRange(ClickOn(project, rect, "Inverter1PhToolStripMenuItem"))
                NoErrors(texts)
                Dim inverter = rect.Nodes.OfType(Of db)().Single()
                Assert.True(inverter.IsInverter)
                Assert.True(inverter.DC)
                Assert.NotNull(inverter.ExtendedTag)
                Assert.Equal(230.0, inverter.TransformerVoltsPhase)
                Assert.False(Enabled(project, inverter, "SinglePhElementToolStripMenuItem"))
                texts.AddRange(ClickOn(project, inverter, "SB1PhNToolStripMenuItem1"))
                Dim sb = inverter.Nodes.OfType(Of db)().Single()
                Assert.False(sb.DC)
                texts.AddRange(ClickOn(project, sb, "SinglePhElementToolStripMenuItem"))
                Calculate(project, texts)
                NoErrors(texts)
                Dim ac = CType(sb.Nodes(0), element)
                Assert.False(ac.DC)
                Assert.Equal(230.0, ac.VoltsPhase)
                Assert.True(ac.Ib > 0)
                Assert.Equal(Connected(inverter) * 1000 / 48, inverter.Ib, 6)
            End Sub)
    End Sub

    ''' <summary>
    ''' The DC/AC inverter straight under a DC source: an inverter board on the source's DC whose
    ''' switchboard and circuit are AC; the inverter draws its output's load from the source.
    ''' </summary>
    <Fact>
    Public Sub DcAcInverterUnderADcSource()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim project As Global.ElectricalOM.main = Nothing
                texts.AddRange(Answering(Of Form)(Sub() project = Registered.OpenProject(), Nothing))
                Click(project, "SPNToolStripMenuItem1_Click", "DCSourceToolStripMenuItem", texts)
                Functions.stateVars("IsReg") = True
                Dim source = CType(project.TreeView1.Nodes(0), supply)
                texts.AddRange(ClickOn(project, source, "Inverter1PhToolStripMenuItem"))
                NoErrors(texts)
                Dim inverter = source.Nodes.OfType(Of db)().Single()
                Assert.True(inverter.IsInverter)
                Assert.True(inverter.DC)
                texts.AddRange(ClickOn(project, inverter, "SB1PhNToolStripMenuItem1"))
                Dim sb = inverter.Nodes.OfType(Of db)().Single()
                texts.AddRange(ClickOn(project, sb, "SinglePhElementToolStripMenuItem"))
                Calculate(project, texts)
                NoErrors(texts)
                Assert.False(sb.DC)
                Assert.False(CType(sb.Nodes(0), element).DC)
                Assert.True(sb.Ib > 0)
                Assert.Equal(Connected(sb), Connected(inverter), 6)
                Assert.Equal(Connected(inverter) * 1000 / inverter.VoltsPhase, inverter.Ib, 6)
            End Sub)
    End Sub

    ''' <summary>
    ''' A project with a rectifier (a DC circuit and a DC/AC inverter on it) and a solar PV inverter
    ''' with its string, saved and opened again: the converters come back as they were and the
    ''' reopened project calculates them to the same currents.
    ''' </summary>
    <Fact>
    Public Sub ConvertersComeBackFromTheSavedProject()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = BuildNetwork(texts)
                Functions.stateVars("IsReg") = True
                Dim project = net.Project
                Dim board = CType(net.SinglePhase.Parent, db)
                texts.AddRange(ClickOn(project, board, "ACToDC3PHToolStripMenuItem"))
                Dim rect = board.Nodes.OfType(Of db)().Single()
                texts.AddRange(ClickOn(project, rect, "SinglePhElementToolStripMenuItem"))
                texts.AddRange(ClickOn(project, rect, "Inverter1PhToolStripMenuItem"))
                texts.AddRange(ClickOn(project, board, "ToolStripMenuItemACDCInverterTP"))
                Dim pv = board.Nodes.OfType(Of db)().Single(Function(d) d.IsRectifierInverter)
                texts.AddRange(ClickOn(project, pv, "SinglePhElementToolStripMenuItem"))
                Calculate(project, texts)
                NoErrors(texts)
                Dim converters = Function(b As db) b.Nodes.OfType(Of db)().SelectMany(Function(d) {d}.Concat(d.Nodes.OfType(Of db)())).
                                     Select(Function(d) String.Join(" ", d.kind_description, d.RectifierType, d._TransformerDC, d._TransformerInverter, d.DC, d.type, Math.Round(d.Ib, 6))).ToList()
                Dim before = converters(board)

                Dim window = CType(project.MdiParent, Global.ElectricalOM.mainform)
                Dim folder = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "eom-converters-" & Guid.NewGuid().ToString("N"))).FullName
                project.FILENAME_PATH = IO.Path.Combine(folder, "Project.eom")
                texts.AddRange(Answering(Of Form)(Sub() window.save(False, Nothing), Nothing))
                Dim copy = IO.Path.Combine(folder, "Copy.eom")
                IO.File.Copy(project.FILENAME_PATH, copy)
                Dim flags = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic
                window.openfromout = 1
                GetType(Global.ElectricalOM.mainform).GetField("outopenfilename", flags).SetValue(window, copy)
                texts.AddRange(Answering(Of Form)(Sub() GetType(Global.ElectricalOM.mainform).GetMethod("OpenFile", flags).Invoke(window, {Nothing, EventArgs.Empty}), Nothing))
                Dim reopened = window.MdiChildren.OfType(Of Global.ElectricalOM.main)().Single(Function(m) m.FILENAME_PATH = copy)
                Functions.stateVars("IsReg") = True
                Calculate(reopened, texts)
                NoErrors(texts)
                Dim board2 = CType(reopened.TreeView1.Nodes(0).Nodes(0), db)
                Assert.Equal(before, converters(board2))
                Assert.Equal("888", CType(board2.Nodes.OfType(Of db)().Single(Function(d) d.IsRectifierInverter).Nodes(0), element).kind)
            End Sub)
    End Sub

    ''' <summary>
    ''' The optimiser of a PV string with two modules in series: the modules' open-circuit
    ''' voltages add, so 40 V modules on a 60 V optimiser input (30 V each) mark the limit red.
    ''' </summary>
    <Fact>
    Public Sub OptimiserMarksTheVoltageOfModulesInSeries()
        Ui.Run(
            Sub()
                Dim pv As New Global.ElectricalOM.PVStringEditor
                SetMember(pv, "underInit", True)
                Ctl(Of TextBox)(pv, "TextBoxVoc_STC").Text = "40"
                Dim editor As New Global.ElectricalOM.OptimiserEditor
                Dim opt As New db.InverterProperties.Optimiser With {.OptVocIn = 60, .NoModSeries = 2, .NoModParallel = 1}
                editor.SetValues(opt, False, pv, 2)
                Assert.Equal(System.Drawing.Color.Red, Ctl(Of TextBox)(editor, "TextBoxOptVocIn").BackColor)
            End Sub)
    End Sub

End Class
