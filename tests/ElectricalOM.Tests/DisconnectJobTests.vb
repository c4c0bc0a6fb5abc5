Imports ElectricalOMCommon
Imports Xunit

''' <summary>Disconnect and reconnect of a switchboard that sits on a distribution board's ways, from the tree's right-click menu.</summary>
Public Class DisconnectJobTests

    Public Sub New()
        ProgramData.Prepare()
        ProgramData.PrepareCable()
    End Sub

    ''' <summary>The named item of the tree's right-click menu as a right click on the node prepares it; it must be enabled.</summary>
    Private Shared Function RightClickItem(project As Global.ElectricalOM.main, node As Tree.TreeNode, item As String) As ToolStripMenuItem
        project.TreeView1.SelectedNode = node
        Invoke(project, "prepare_menu", node, True, True)
        Dim found = Ctl(Of ToolStripMenuItem)(project, item)
        Assert.True(found.Enabled, item & " " & found.Text)
        Return found
    End Function

    ''' <summary>
    ''' A switchboard inserted on DB1's ways: "Disconnect" (confirmed) takes it off DB1 under a
    ''' disconnected supply of its own; "Reconnect", DB1 chosen, puts it back on DB1's ways.
    ''' </summary>
    <Fact>
    Public Sub SwitchboardOnABoardsWaysDisconnectsAndReconnects()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = BuildNetwork(texts)
                Functions.stateVars("IsReg") = True
                Dim project = net.Project
                Dim board = CType(net.SinglePhase.Parent, db)
                project.TreeView1.SelectedNode = board
                Click(project, "SB3PhNToolStripMenuItem_Click", "SB3PhNToolStripMenuItem", texts)
                Dim sb = board.Nodes.OfType(Of db)().Single()
                Assert.True(sb.isSwitchboard)

                Dim disconnect = RightClickItem(project, sb, "FloatingToolStripMenuItem")
                Assert.Equal("Disconnect", disconnect.Text)
                texts.AddRange(CableListJobTests.Confirming(Sub() disconnect.PerformClick()))
                Assert.Equal({"Message: Please confirm Disconnect"}, texts)
                texts.Clear()
                ' The board stands on its own section now, under the disconnected supply.
                Dim orphan = CType(CType(sb.ExtendedTag, PelmeRa.Primitives.SwitchBoardOM).ActiveSwitchboard.TreeNode, db)
                Assert.True(CType(orphan.ExtendedTag, PelmeRa.Primitives.GroupOM).Orphaned)
                Assert.StartsWith("Disconnected supply", CType(orphan.Parent, supply).Description)
                Assert.DoesNotContain(board.Nodes.Cast(Of Tree.TreeNode)(), Function(n) TypeOf n Is db)

                Dim reconnect = RightClickItem(project, orphan, "ToolStripMenuItemRecconectOrph")
                texts.AddRange(CableListJobTests.Confirming(Sub() reconnect.PerformClick()))
                Assert.True(texts.Count = 0, String.Join(vbLf, texts))
                Dim chooser = Application.OpenForms.OfType(Of PelmeRa.SupplySelectionX)().Single()
                Dim boards = Ctl(Of ListBox)(chooser, "DistributionBoards")
                boards.SelectedIndex = boards.Items.Cast(Of Object)().ToList().FindIndex(Function(i) CType(i, PelmeRa.SupplySelectionX.DistributionBoardItem)._distribution_board Is board.ExtendedTag)
                texts.AddRange(CableListJobTests.Confirming(Sub() Ctl(Of Button)(chooser, "SelectButton").PerformClick()))
                Assert.True(texts.Count = 0, String.Join(vbLf, texts))
                Assert.False(CType(orphan.ExtendedTag, PelmeRa.Primitives.GroupOM).Orphaned)
                Assert.Same(board, orphan.Parent)
            End Sub)
    End Sub

End Class
