Imports ElectricalOMCommon
Imports Xunit

''' <summary>A switchboard given a second feed from a way of the distribution board beside it: its switch to that feed closed, and its two switches run in parallel.</summary>
Public Class HangJobTests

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
        Return Answering(Of Form)(Sub() menuItem.PerformClick(), Nothing)
    End Function

    ''' <summary>
    ''' The network with a switchboard and a second distribution board on the ways of the first
    ''' (its menu's Insert), the switchboard given a second feed picked in the supply selection
    ''' window ("Install supply from ..."): a way of the second board.
    ''' </summary>
    Friend Shared Function FedFromTheBoard(texts As List(Of String), ByRef board As db, ByRef second As db) As Network
        Dim net = BuildNetwork(texts)
        Dim project = net.Project
        Dim main = CType(net.ThreePhase.Parent, db)
        texts.AddRange(ClickOn(project, main, "SB3PhNToolStripMenuItem"))
        board = main.Nodes.OfType(Of db)().Single(Function(d) d.isSwitchboard)
        texts.AddRange(ClickOn(project, main, "TPNToolStripMenuItem"))
        Dim way = main.Nodes.OfType(Of db)().Single(Function(d) Not d.isSwitchboard)
        second = way
        project.TreeView1.SelectedNode = board
        Invoke(project, "prepare_menu", board, True, True)
        Dim functions = project.TreeView1.ContextMenuStrip.Items.OfType(Of ToolStripMenuItem)().Single(Function(i) i.Text = "Switchboard functions")
        Dim install = functions.DropDownItems.OfType(Of ToolStripMenuItem)().Single(Function(i) i.Text = "Install power supply")
        Dim chosen = install.DropDownItems.OfType(Of ToolStripMenuItem)().Single(Function(i) i.Text = "Install supply from ...")
        Assert.True(chosen.Enabled)
        texts.AddRange(Answering(Of Form)(Sub() chosen.PerformClick(), Nothing))
        Dim pick = Application.OpenForms.OfType(Of PelmeRa.SupplySelectionX)().Single()
        pick.DistributionBoards.SelectedItem = pick.DistributionBoards.Items.Cast(Of Object)().Single(Function(x) x.ToString() = main.Description & " -> " & way.Description)
        texts.AddRange(Answering(Of Form)(Sub() Ctl(Of Button)(pick, "SelectButton").PerformClick(), Nothing))
        Return net
    End Function

    ''' <summary>
    ''' The switch to the second feed closed, as its right click "Make closed" does (with undo and
    ''' recalculation). The board's supplies are sorted by where their feeds sit: the way of the
    ''' distribution board, left of the switchboard's own way, takes the first slot.
    ''' </summary>
    Friend Shared Sub CloseToTheSecondFeed(project As Global.ElectricalOM.main, sb As PelmeRa.Primitives.SwitchBoardOM, texts As List(Of String))
        Dim port = CInt(CType(sb, Object).Atoms.Length)
        texts.AddRange(Answering(Of Form)(Sub() project._schematics_control._ptr_root._close_switch_action(sb, port, True), Nothing))
    End Sub

    ''' <summary>The board's "Parallel operation" from the project's menu, the first switch listed ticked and OK; gives the switches listed.</summary>
    Private Shared Function RunInParallel(project As Global.ElectricalOM.main, fed As db, texts As List(Of String)) As List(Of String)
        project.TreeView1.SelectedNode = fed
        Invoke(project, "prepare_menu", fed, True, True)
        Dim item = Ctl(Of ToolStripMenuItem)(project, "ΠαράλληληΛειτουργίαΠηγώνToolStripMenuItem")
        Assert.True(item.Enabled)
        Dim listed As New List(Of String)
        texts.AddRange(Answering(Of Global.ElectricalOM.SelectParallelSources)(
            Sub() item.PerformClick(),
            Sub(f)
                Dim list = f.Controls.OfType(Of CheckedListBox)().Single()
                listed.AddRange(list.Items.Cast(Of Object)().Select(Function(x) x.ToString()))
                list.SetItemChecked(0, True)
                f.BeginInvoke(New Action(
                    Sub()
                        Try
                            f.Controls.OfType(Of FlowLayoutPanel)().Single().Controls.OfType(Of Button)().Single(Function(b) b.Text = "OK").PerformClick()
                        Catch ex As Exception
                            ' Left open, the dialog would hold the test.
                            texts.Add("EXC OK " & ex.ToString())
                            f.Close()
                        End Try
                    End Sub))
            End Sub))
        Return listed
    End Function

    ''' <summary>
    ''' Closing the switchboard's switch to its second feed: the board is fed from the distribution
    ''' board's way, open to its supply, and stands in the tree under the distribution board.
    ''' </summary>
    <Fact>
    Public Sub ClosingTheSwitchToTheSecondFeedFeedsTheBoardFromTheWay()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim board As db = Nothing, second As db = Nothing
                Dim net = FedFromTheBoard(texts, board, second)
                Dim sb = CType(board.ExtendedTag, PelmeRa.Primitives.SwitchBoardOM)
                CloseToTheSecondFeed(net.Project, sb, texts)
                NoErrors(texts)
                Assert.Equal(0, sb.ActiveSupplyIndex)
                Dim switches = CType(sb.Internal, PelmeRa.VDFTypes.MultiPowerSource)
                Assert.True(switches._find_switch_closed(0) AndAlso switches._find_switch_opened(3))
                Assert.Same(second, sb.ActiveSwitchboard.TreeNode.Parent)
            End Sub)
    End Sub

    ''' <summary>
    ''' Parallel operation of the board fed from the way: the dialog lists the board's section on
    ''' its supply; ticked and OK, the two run in parallel and the board's switches to both feeds
    ''' are closed. A setting then changed on one switch (its cable length shown, as the details
    ''' grid sets it) is matched on the other.
    ''' </summary>
    <Fact>
    Public Sub ParallelSwitchesOfABoardFedFromAWayCloseBothFeeds()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim board As db = Nothing, second As db = Nothing
                Dim net = FedFromTheBoard(texts, board, second)
                Dim sb = CType(board.ExtendedTag, PelmeRa.Primitives.SwitchBoardOM)
                CloseToTheSecondFeed(net.Project, sb, texts)
                Dim fed = CType(sb.ActiveSwitchboard.TreeNode, db)
                Dim listed = RunInParallel(net.Project, fed, texts)
                NoErrors(texts)
                Assert.Equal({board.Description}, listed)
                Assert.Equal({fed, board}, fed.ParallelSwitches)
                For Each d In fed.ParallelSwitches
                    Dim switches = CType(CType(d.ExtendedTag, PelmeRa.Primitives.SwitchBoardOM).Internal, PelmeRa.VDFTypes.MultiPowerSource)
                    Assert.True(switches._find_switch_closed(0) AndAlso switches._find_switch_closed(3), d.Text)
                Next

                fed.ShowLength = Not board.ShowLength
                fed.MatchDeviceAndCablePropertiesForParallel()
                Assert.Equal(fed.ShowLength, board.ShowLength)
            End Sub)
    End Sub

End Class
