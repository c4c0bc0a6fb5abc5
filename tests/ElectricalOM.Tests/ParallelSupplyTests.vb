Imports ElectricalOMCommon
Imports Xunit

''' <summary>A switchboard fed by a second supply, from the project window's menus: both sources, parallel operation, switch arrangements.</summary>
Public Class ParallelSupplyTests

    Public Sub New()
        ProgramData.Prepare()
        ProgramData.PrepareFrames()
        PublishDeviceLibrary()
        WriteCircuitTypes()
    End Sub

    Private Shared Sub NoErrors(texts As List(Of String))
        Assert.False(texts.Any(Function(t) t.StartsWith("Unhandled") OrElse t.StartsWith("EXC")), String.Join(vbLf, texts))
    End Sub

    ''' <summary>
    ''' Parallel operation of a switchboard's two supplies: the supply's dialog lists the generator;
    ''' ticked and OK, the two run in parallel (the board's switches to both closed) and the fault
    ''' level at the board, which its circuits start from, rises.
    ''' </summary>
    <Fact>
    Public Sub ParallelSuppliesRaiseTheFaultLevelAtTheBoard()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim project As Global.ElectricalOM.main = Nothing
                Dim supply As supply = Nothing
                texts.AddRange(Answering(Of Form)(Sub() project = OpenProject(), Nothing))
                texts.AddRange(Answering(Of Form)(Sub() supply = InsertSupply(project), Nothing))
                AddSwitchSymbols(project._schematics_control.ActiveDoc)
                project.TreeView1.SelectedNode = supply
                Click(project, "SB3PhNToolStripMenuItem_Click", "SB3PhNToolStripMenuItem", texts)
                Dim board = CType(supply.Nodes(0), db)
                project.TreeView1.SelectedNode = board
                Click(project, "ΤριφασικούΣτοιχείουToolStripMenuItem_Click", "ThreePhElementToolStripMenuItem", texts)
                Dim circuit = CType(board.Nodes(0), element)
                texts.AddRange(Answering(Of Form)(Sub() Ctl(Of ToolStripMenuItem)(project, "AllowMultisourcesToolStripMenuItem").PerformClick(), Nothing))
                texts.AddRange(InstallImmediateSupply(project, board))
                Dim generator = CType(project.TreeView1.Nodes(1), supply)
                texts.AddRange(Answering(Of Form)(Sub() project.updatecalcs(False), Nothing))
                NoErrors(texts)
                Dim alone = board.maxIsc
                Assert.True(alone > 0)

                project.TreeView1.SelectedNode = supply
                Dim listed As New List(Of String)
                texts.AddRange(Answering(Of Global.ElectricalOM.SelectParallelSources)(
                    Sub() Invoke(project, "ΠαράλληληΛειτουργίαΠηγώνToolStripMenuItem_Click", Member(project, "ΠαράλληληΛειτουργίαΠηγώνToolStripMenuItem"), EventArgs.Empty),
                    Sub(f)
                        Dim list = f.Controls.OfType(Of CheckedListBox)().Single()
                        listed.AddRange(list.Items.Cast(Of Object)().Select(Function(x) x.ToString()))
                        list.SetItemChecked(0, True)
                        f.BeginInvoke(New Action(Sub() f.Controls.OfType(Of FlowLayoutPanel)().Single().Controls.OfType(Of Button)().Single(Function(b) b.Text = "OK").PerformClick()))
                    End Sub))
                texts.AddRange(Answering(Of Form)(Sub() project.updatecalcs(False), Nothing))
                NoErrors(texts)
                Assert.Equal({"Generator"}, listed)
                Assert.Equal({supply, generator}, supply.ParallelNonIndenticalSources)
                Dim switches = CType(CType(board.ExtendedTag, PelmeRa.Primitives.SwitchBoardOM).Internal, PelmeRa.VDFTypes.MultiPowerSource)
                Assert.True(switches._find_switch_closed(0) AndAlso switches._find_switch_closed(1))
                Assert.True(board.maxIsc > alone, board.maxIsc & " " & alone)
                Assert.Equal(board.maxIsc, circuit.NonLimitedIscMaxStartingPoint)
            End Sub)
    End Sub

    ''' <summary>Plain blocks for the switch symbols a board's supply switches insert (the program's symbol file, which the installer ships, has them).</summary>
    Private Shared Sub AddSwitchSymbols(doc As MiviTro.Professional.vdObjects.vdDocument)
        For Each n In {"switch_open_", "switch_close_"}
            If doc.Blocks.FindName(n) IsNot Nothing Then Continue For
            Dim b As New MiviTro.Professional.vdPrimaries.vdBlock(doc, n)
            b.Entities.AddItem(New MiviTro.Professional.vdFigures.vdRect(doc, New MiviTro.Geometry.gPoint(-2, -4, 0), 4, 8, 0))
            doc.Blocks.AddItem(b)
            b.Update()
        Next
    End Sub

    ''' <summary>A network with a switchboard under its supply (from the supply's menu item).</summary>
    Private Shared Function Switchboard(texts As List(Of String)) As Network
        Dim net = BuildNetwork(texts)
        AddSwitchSymbols(net.Project._schematics_control.ActiveDoc)
        net.Project.TreeView1.SelectedNode = net.Supply
        Click(net.Project, "SB3PhNToolStripMenuItem_Click", "SB3PhNToolStripMenuItem", texts)
        Return net
    End Function

    ''' <summary>
    ''' The board's tree menu, as a right click on the board prepares it: "Switchboard functions",
    ''' "Install power supply", then "Install immediate power supply".
    ''' </summary>
    Private Shared Function InstallImmediateSupply(project As Global.ElectricalOM.main, board As db) As List(Of String)
        project.TreeView1.SelectedNode = board
        Invoke(project, "prepare_menu", board, True, True)
        Dim functions = project.TreeView1.ContextMenuStrip.Items.OfType(Of ToolStripMenuItem)().Single(Function(i) i.Text = "Switchboard functions")
        Dim install = functions.DropDownItems.OfType(Of ToolStripMenuItem)().Single(Function(i) i.Text = "Install power supply")
        Dim immediate = install.DropDownItems.OfType(Of ToolStripMenuItem)().Single(Function(i) i.Text = "Install immediate power supply")
        Return Answering(Of Form)(Sub() immediate.PerformClick(), Nothing)
    End Function

    ''' <summary>
    ''' A switchboard given an immediate second supply from its menu: the tree holds both supplies,
    ''' each with the board under it, and the board's schematic shows both sources.
    ''' </summary>
    <Fact>
    Public Sub BoardWithASecondSupplyShowsBothSources()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = Switchboard(texts)
                Dim project = net.Project
                Dim board = CType(net.Supply.Nodes(1), db)
                texts.AddRange(Answering(Of Form)(Sub() Ctl(Of ToolStripMenuItem)(project, "AllowMultisourcesToolStripMenuItem").PerformClick(), Nothing))
                texts.AddRange(InstallImmediateSupply(project, board))
                NoErrors(texts)

                ' The tree: the generator stands beside the supply, with the board's copy under it.
                Assert.Equal(2, project.TreeView1.Nodes.Count)
                Dim generator = CType(project.TreeView1.Nodes(1), supply)
                Assert.Equal("Generator", generator.Text)
                Assert.Equal({board.Text}, generator.Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text).ToArray())

                ' The schematic: the board is fed from both, closed to the supply and open to the generator.
                Dim sb = CType(board.ExtendedTag, PelmeRa.Primitives.SwitchBoardOM)
                Dim source = CType(generator.ExtendedTag, PelmeRa.Primitives.CircuitOM)
                Assert.Equal(2, sb.Supplies.Modules.Length)
                Assert.Equal(1, sb.Supplies.IndexOf(source))
                Assert.Same(CType(sb, PelmeRa.Primitives.CircuitOM).Document, source.Document)
                Assert.False(CType(source.Internal, MiviTro.Professional.vdPrimaries.vdFigure).Deleted)
                Dim switches = CType(sb.Internal, PelmeRa.VDFTypes.MultiPowerSource)
                Assert.True(switches._find_switch_closed(0))
                Assert.True(switches._find_switch_opened(1))
            End Sub)
    End Sub

End Class
