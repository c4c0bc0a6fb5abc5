Imports ElectricalOMCommon
Imports Xunit

''' <summary>The fault level of a switchboard whose feeds run in parallel: one from its supply and one from a way of the board beside it, or from two supplies.</summary>
Public Class ParallelIscTests

    Public Sub New()
        ProgramData.Prepare()
        ProgramData.PrepareCable()
    End Sub

    Private Shared Sub NoErrors(texts As List(Of String))
        Assert.False(texts.Any(Function(t) t.StartsWith("Unhandled") OrElse t.StartsWith("EXC") OrElse t.StartsWith("Error")), String.Join(vbLf, texts))
    End Sub

    ''' <summary>The selected board's or supply's "Parallel operation" from the project's menu, the first entry ticked and OK.</summary>
    Private Shared Function RunInParallel(project As Global.ElectricalOM.main, node As TreeNode) As List(Of String)
        project.TreeView1.SelectedNode = node
        Invoke(project, "prepare_menu", node, True, True)
        Dim item = Ctl(Of ToolStripMenuItem)(project, "ΠαράλληληΛειτουργίαΠηγώνToolStripMenuItem")
        Assert.True(item.Enabled)
        Dim failed As New List(Of String)
        Dim texts = Answering(Of Global.ElectricalOM.SelectParallelSources)(
            Sub() item.PerformClick(),
            Sub(f)
                f.Controls.OfType(Of CheckedListBox)().Single().SetItemChecked(0, True)
                f.BeginInvoke(New Action(
                    Sub()
                        Try
                            f.Controls.OfType(Of FlowLayoutPanel)().Single().Controls.OfType(Of Button)().Single(Function(b) b.Text = "OK").PerformClick()
                        Catch ex As Exception
                            ' Left open, the dialog would hold the test.
                            failed.Add("EXC OK " & ex.ToString())
                            f.Close()
                        End Try
                    End Sub))
            End Sub)
        Return texts.Concat(failed).ToList()
    End Function

    ''' <summary>
    ''' A switchboard on the main board's ways given a second feed from a way of the distribution
    ''' board beside it ("Install supply from ..."), its switch to that feed closed ("Make closed"), then both
    ''' run in parallel ("Parallel operation"): recalculated, the board's fault level is no lower
    ''' than from the way alone and no higher than at the main board both its feeds come from.
    ''' </summary>
    <Fact>
    Public Sub BoardFedInParallelFromItsSupplyAndAWayHasAFiniteFaultLevel()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim board As db = Nothing, second As db = Nothing
                Dim net = HangJobTests.FedFromTheBoard(texts, board, second)
                Dim project = net.Project
                Dim sb = CType(board.ExtendedTag, PelmeRa.Primitives.SwitchBoardOM)
                HangJobTests.CloseToTheSecondFeed(project, sb, texts)
                Dim fed = CType(sb.ActiveSwitchboard.TreeNode, db)
                texts.AddRange(Answering(Of Form)(Sub() project.updatecalcs(False), Nothing))
                Dim fromTheWay = fed.maxIsc

                texts.AddRange(RunInParallel(project, fed))
                texts.AddRange(Answering(Of Form)(Sub() project.updatecalcs(False), Nothing))
                NoErrors(texts)
                Assert.Equal(2, fed.ParallelSwitchesCount)
                Assert.True(fromTheWay > 0)
                Dim upstream = CType(net.ThreePhase.Parent, db)
                Assert.True(fed.maxIsc >= fromTheWay AndAlso fed.maxIsc <= upstream.maxIsc, fed.maxIsc & " " & fromTheWay & " " & upstream.maxIsc)
            End Sub)
    End Sub

    ''' <summary>
    ''' A switchboard given an immediate second supply, a generator, the two run in parallel from
    ''' the supply's "Parallel operation": the board's fault level rises, but by no more than the
    ''' generator gives at its own terminals, as each source is counted once.
    ''' </summary>
    <Fact>
    Public Sub ParallelSuppliesCountEachSourceOnceAtTheBoard()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net As New Network
                texts.AddRange(Answering(Of Form)(Sub() net.Project = OpenProject(), Nothing))
                texts.AddRange(Answering(Of Form)(Sub() net.Supply = InsertSupply(net.Project), Nothing))
                Dim project = net.Project
                project.TreeView1.SelectedNode = net.Supply
                Click(project, "SB3PhNToolStripMenuItem_Click", "SB3PhNToolStripMenuItem", texts)
                Dim board = CType(net.Supply.Nodes(0), db)
                project.TreeView1.SelectedNode = board
                Click(project, "ΤριφασικούΣτοιχείουToolStripMenuItem_Click", "ThreePhElementToolStripMenuItem", texts)
                texts.AddRange(Answering(Of Form)(Sub() Ctl(Of ToolStripMenuItem)(project, "AllowMultisourcesToolStripMenuItem").PerformClick(), Nothing))
                project.TreeView1.SelectedNode = board
                Invoke(project, "prepare_menu", board, True, True)
                Dim functions = project.TreeView1.ContextMenuStrip.Items.OfType(Of ToolStripMenuItem)().Single(Function(i) i.Text = "Switchboard functions")
                Dim install = functions.DropDownItems.OfType(Of ToolStripMenuItem)().Single(Function(i) i.Text = "Install power supply")
                texts.AddRange(Answering(Of Form)(Sub() install.DropDownItems.OfType(Of ToolStripMenuItem)().Single(Function(i) i.Text = "Install immediate power supply").PerformClick(), Nothing))
                Dim generator = CType(project.TreeView1.Nodes(1), supply)
                texts.AddRange(Answering(Of Form)(Sub() project.updatecalcs(False), Nothing))
                Dim alone = board.maxIsc

                texts.AddRange(RunInParallel(project, net.Supply))
                texts.AddRange(Answering(Of Form)(Sub() project.updatecalcs(False), Nothing))
                NoErrors(texts)
                Assert.Equal({net.Supply, generator}, net.Supply.ParallelNonIndenticalSources)
                Dim u0 = board.VoltsThreePhase / Math.Sqrt(3)
                Dim atGenerator = board.Cmax * u0 / Math.Sqrt(generator.Re_circuit ^ 2 + (generator.Xe_circuit * generator.FreqXMultiplier) ^ 2)
                Assert.True(board.maxIsc > alone AndAlso board.maxIsc < alone + atGenerator, board.maxIsc & " " & alone & " " & atGenerator)
            End Sub)
    End Sub

End Class
