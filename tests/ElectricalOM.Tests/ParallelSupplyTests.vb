Imports ElectricalOMCommon
Imports Xunit

''' <summary>A switchboard fed by a second supply, from the project window's menus: both sources, parallel operation, switch arrangements.</summary>
Public Class ParallelSupplyTests

    Public Sub New()
        ProgramData.Prepare()
        ProgramData.PrepareCable()
    End Sub

    Private Shared Sub NoErrors(texts As List(Of String))
        Assert.False(texts.Any(Function(t) t.StartsWith("Unhandled") OrElse t.StartsWith("EXC") OrElse t.StartsWith("Error")), String.Join(vbLf, texts))
    End Sub

    ''' <summary>
    ''' A supply with a main switchboard (from the supply's menu item) and a three-phase circuit on
    ''' it; multi sources ticked in the Operations menu, so each supply stands in the tree.
    ''' </summary>
    Private Shared Function Switchboard(texts As List(Of String)) As Network
        Dim net As New Network
        texts.AddRange(Answering(Of Form)(Sub() net.Project = OpenProject(), Nothing))
        texts.AddRange(Answering(Of Form)(Sub() net.Supply = InsertSupply(net.Project), Nothing))
        Dim project = net.Project
        project.TreeView1.SelectedNode = net.Supply
        Click(project, "SB3PhNToolStripMenuItem_Click", "SB3PhNToolStripMenuItem", texts)
        Dim board = CType(net.Supply.Nodes(0), db)
        project.TreeView1.SelectedNode = board
        Click(project, "ΤριφασικούΣτοιχείουToolStripMenuItem_Click", "ThreePhElementToolStripMenuItem", texts)
        net.ThreePhase = CType(board.Nodes(0), element)
        texts.AddRange(Answering(Of Form)(Sub() Ctl(Of ToolStripMenuItem)(project, "AllowMultisourcesToolStripMenuItem").PerformClick(), Nothing))
        Return net
    End Function

    ''' <summary>
    ''' The board's tree menu, as a right click on it prepares the menu: "Switchboard functions",
    ''' "Install power supply", then the item named.
    ''' </summary>
    Private Shared Function InstallSupply(project As Global.ElectricalOM.main, board As db, item As String) As List(Of String)
        project.TreeView1.SelectedNode = board
        Invoke(project, "prepare_menu", board, True, True)
        Dim functions = project.TreeView1.ContextMenuStrip.Items.OfType(Of ToolStripMenuItem)().Single(Function(i) i.Text = "Switchboard functions")
        Dim install = functions.DropDownItems.OfType(Of ToolStripMenuItem)().Single(Function(i) i.Text = "Install power supply")
        Dim chosen = install.DropDownItems.OfType(Of ToolStripMenuItem)().Single(Function(i) i.Text = item)
        Assert.True(chosen.Enabled, item)
        Return Answering(Of Form)(Sub() chosen.PerformClick(), Nothing)
    End Function

    ''' <summary>The switchboard given an immediate second supply, a generator.</summary>
    Private Shared Function TwoSupplies(texts As List(Of String)) As Network
        Dim net = Switchboard(texts)
        texts.AddRange(InstallSupply(net.Project, CType(net.ThreePhase.Parent, db), "Install immediate power supply"))
        Return net
    End Function

    ''' <summary>
    ''' A switchboard given an immediate second supply from its menu: the tree holds both supplies,
    ''' the generator with the board under it, and on the schematic the board is fed from both,
    ''' closed to its supply and open to the generator.
    ''' </summary>
    <Fact>
    Public Sub BoardWithASecondSupplyShowsBothSources()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = TwoSupplies(texts)
                Dim project = net.Project
                Dim board = CType(net.ThreePhase.Parent, db)
                NoErrors(texts)

                Assert.Equal(2, project.TreeView1.Nodes.Count)
                Dim generator = CType(project.TreeView1.Nodes(1), supply)
                Assert.Equal("Generator", generator.Text)
                Assert.Equal({board.Text}, generator.Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text).ToArray())

                Dim sb = CType(board.ExtendedTag, PelmeRa.Primitives.SwitchBoardOM)
                Dim source = CType(generator.ExtendedTag, PelmeRa.Primitives.CircuitOM)
                Assert.Equal(2, sb.Supplies.Modules.Length)
                Assert.Equal(3, sb.Supplies.IndexOf(source))
                Assert.Same(CType(sb, PelmeRa.Primitives.CircuitOM).Document, source.Document)
                Assert.False(CType(source.Internal, MiviTro.Professional.vdPrimaries.vdFigure).Deleted)
                Dim switches = CType(sb.Internal, PelmeRa.VDFTypes.MultiPowerSource)
                Assert.True(switches._find_switch_closed(0))
                Assert.True(switches._find_switch_opened(3))
            End Sub)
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
                Dim net = TwoSupplies(texts)
                Dim project = net.Project
                Dim board = CType(net.ThreePhase.Parent, db)
                Dim generator = CType(project.TreeView1.Nodes(1), supply)
                texts.AddRange(Answering(Of Form)(Sub() project.updatecalcs(False), Nothing))
                NoErrors(texts)
                Dim alone = board.maxIsc
                Assert.True(alone > 0)

                project.TreeView1.SelectedNode = net.Supply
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
                Assert.Equal({net.Supply, generator}, net.Supply.ParallelNonIndenticalSources)
                Dim switches = CType(CType(board.ExtendedTag, PelmeRa.Primitives.SwitchBoardOM).Internal, PelmeRa.VDFTypes.MultiPowerSource)
                Assert.True(switches._find_switch_closed(0) AndAlso switches._find_switch_closed(3))
                Assert.True(board.maxIsc > alone, board.maxIsc & " " & alone)
                Assert.Equal(board.maxIsc, net.ThreePhase.NonLimitedIscMaxStartingPoint)
            End Sub)
    End Sub

    ''' <summary>
    ''' Switch arrangements for a board with two sources: the arrangement with the board closed to
    ''' its supply is saved from the switches configuration window; the generator put into
    ''' operation from its menu closes the board to it; the saved arrangement applied closes the
    ''' board back to its supply.
    ''' </summary>
    <Fact>
    Public Sub SavedSwitchArrangementClosesTheBoardBackToItsSupply()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = TwoSupplies(texts)
                Dim project = net.Project
                Dim board = CType(net.ThreePhase.Parent, db)
                Dim generator = CType(project.TreeView1.Nodes(1), supply)
                Dim sb = CType(board.ExtendedTag, PelmeRa.Primitives.SwitchBoardOM)
                NoErrors(texts)
                Assert.Equal(0, sb.ActiveSupplyIndex)

                Click(project, "OnSwitchesConfigurationClicked", "SwitchesConfigurationToolStripMenuItem", texts)
                Dim window = Application.OpenForms.OfType(Of PelmeRa.SwitchesConfigurationForm)().Single()
                Try
                    texts.AddRange(Answering(Of PelmeRa.NewSwitchesConfiguration)(
                        Sub() Ctl(Of Button)(window, "NewConfigurationButton").PerformClick(),
                        Sub(f)
                            Ctl(Of TextBox)(f, "DescriptionTextBox").Text = "Normal"
                            f.BeginInvoke(New Action(Sub() Ctl(Of Button)(f, "OkButton").PerformClick()))
                        End Sub))
                    NoErrors(texts)
                    Assert.Equal({"Normal"}, window.ConfigurationsComboBox.Items.Cast(Of Object)().Select(Function(x) x.ToString()).ToArray())
                    Assert.Equal({board.Description & ", Supply 1"}, window.ConfigurationDataGridView.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells(0).Value)).ToArray())

                    ' The generator's tree menu, as a right click on it prepares it: "Put into operation".
                    project.TreeView1.SelectedNode = generator
                    Invoke(project, "prepare_menu", generator, True, True)
                    texts.AddRange(Answering(Of Form)(Sub() Ctl(Of ToolStripMenuItem)(project, "ActivateSupplyToolStripMenuItem").PerformClick(), Nothing))
                    NoErrors(texts)
                    ' The board's figure, with its switches, stands with the board's section that is fed.
                    Dim switches = Function() CType(sb.ActiveSwitchboard.Internal, PelmeRa.VDFTypes.MultiPowerSource)
                    Assert.Equal(3, sb.ActiveSupplyIndex)
                    Assert.True(switches()._find_switch_opened(0) AndAlso switches()._find_switch_closed(3))

                    texts.AddRange(Answering(Of Form)(Sub() Ctl(Of Button)(window, "ApplyConfigurationButton").PerformClick(), Nothing))
                    NoErrors(texts)
                    Assert.Equal(0, sb.ActiveSupplyIndex)
                    Assert.True(switches()._find_switch_closed(0) AndAlso switches()._find_switch_opened(3))
                Finally
                    window.Close()
                End Try
            End Sub)
    End Sub

    ''' <summary>
    ''' A switchboard on the main board's ways given a second feed picked in the supply selection
    ''' window ("Install supply from ..."): a way of the distribution board beside it; the board is
    ''' then fed from both.
    ''' </summary>
    <Fact>
    Public Sub BoardFedFromAPickedSecondSupply()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim board As db = Nothing, source As db = Nothing
                HangJobTests.FedFromTheBoard(texts, board, source)
                NoErrors(texts)

                Dim sb = CType(board.ExtendedTag, PelmeRa.Primitives.SwitchBoardOM)
                Assert.Equal(2, sb.Supplies.Modules.Length)
                ' The picked feed, left of the board's own way, is sorted first.
                Assert.Same(source.ExtendedTag, sb.Supplies.Modules(0))
                ' The board's way: three spare ways of the distribution board, one a line, now feed it.
                Assert.Equal(3, source.Nodes.Cast(Of TreeNode)().Count(Function(n) n.Text.EndsWith("==> " & board.Description)))
            End Sub)
    End Sub

End Class
