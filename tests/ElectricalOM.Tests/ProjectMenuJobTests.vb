Imports ElectricalOMCommon
Imports Xunit

''' <summary>The project window's layout items for all boards, and the main window's project tabs menu.</summary>
Public Class ProjectMenuJobTests

    Public Sub New()
        ProgramData.Prepare()
        ProgramData.PrepareCable()
    End Sub

    Private Shared Sub NoErrors(texts As List(Of String))
        Assert.False(texts.Any(Function(t) t.StartsWith("Unhandled") OrElse t.StartsWith("EXC")), String.Join(vbLf, texts))
    End Sub

    ''' <summary>The network of BuildNetwork with a sub-board inserted on the board; the board's and the sub-board's layouts.</summary>
    Private Shared Function BoardAndSubBoard(texts As List(Of String), ByRef net As Network) As PelmeRa.Primitives.CircuitOM()
        net = BuildNetwork(texts)
        Dim board = CType(net.ThreePhase.Parent, db)
        net.Project.TreeView1.SelectedNode = net.Supply
        net.Project.TreeView1.SelectedNode = board
        Click(net.Project, "TPNToolStripMenuItem_Click", "TPNToolStripMenuItem", texts)
        Dim subBoard = board.Nodes.OfType(Of db)().Single()
        Return {CType(board.Tag, PelmeRa.Primitives.CircuitOM), CType(subBoard.Tag, PelmeRa.Primitives.CircuitOM)}
    End Function

    ''' <summary>
    ''' Schematics, Make all manual mode layout: every board of the active supply and the boards below them go to
    ''' manual layout. Global refresh layout then lays out each board again behind its progress window, which
    ''' closes: the boards below a board are taken out of manual layout, a board on the supply keeps its mode.
    ''' </summary>
    <Fact>
    Public Sub MakeAllManualThenGlobalRefreshLayout()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net As Network = Nothing
                Dim layouts = BoardAndSubBoard(texts, net)
                Dim project = net.Project
                Assert.All(layouts, Sub(l) Assert.False(l.IsManualMode))

                Click(project, "MakeAllManualModeLayoutToolStripMenuItem_Click", "MakeAllManualModeLayoutToolStripMenuItem", texts)
                NoErrors(texts)
                Assert.All(layouts, Sub(l) Assert.True(l.IsManualMode))

                Click(project, "MakeAllAutoModeLayoutToolStripMenuItem_Click", "MakeAllAutoModeLayoutToolStripMenuItem", texts)
                NoErrors(texts)
                Assert.True(layouts(0).IsManualMode)
                Assert.False(layouts(1).IsManualMode)
                Assert.Empty(Application.OpenForms.OfType(Of Global.ElectricalOM.Electrical2OMeditionImportProgress)())
            End Sub)
    End Sub

    ''' <summary>
    ''' The project tabs' menu, Cascade, Side by side and Stacked: the two projects overlap shifted, stand side
    ''' by side at half the width, and one above the other at half the height.
    ''' </summary>
    <Fact>
    Public Sub TabMenuLaysOutTheProjects()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim first As Global.ElectricalOM.main = Nothing
                texts.AddRange(Answering(Of Form)(Sub() first = Registered.OpenProject(), Nothing))
                Dim window = CType(first.MdiParent, Global.ElectricalOM.mainform)
                texts.AddRange(Answering(Of Form)(Sub() Ctl(Of ToolStripMenuItem)(window, "NewToolStripMenuItem").PerformClick(), Nothing))
                Dim projects = window.MdiChildren.OfType(Of Global.ElectricalOM.main)().ToList()
                Assert.Equal(2, projects.Count)
                window.Size = New Size(1200, 900)
                Application.DoEvents()
                Dim area = window.Controls.OfType(Of MdiClient)().Single().ClientSize
                Dim item = Function(name As String) Ctl(Of ToolStripMenuItem)(window, name)
                Assert.Contains(item("ΕπικάλυψηToolStripMenuItem"), Ctl(Of ContextMenuStrip)(window, "ContextMenuStripTabs").Items.Cast(Of ToolStripItem)())

                texts.AddRange(Answering(Of Form)(Sub() item("ΕπικάλυψηToolStripMenuItem").PerformClick(), Nothing))
                NoErrors(texts)
                Dim shift = New Size(Math.Abs(projects(0).Left - projects(1).Left), Math.Abs(projects(0).Top - projects(1).Top))
                Assert.True(shift.Width > 0 AndAlso shift.Width = shift.Height, shift.ToString())

                texts.AddRange(Answering(Of Form)(Sub() item("ΕμφάνισηΣεΠαράθεσηToolStripMenuItem").PerformClick(), Nothing))
                NoErrors(texts)
                Assert.Equal(projects(0).Top, projects(1).Top)
                Assert.All(projects, Sub(p) Assert.InRange(p.Width, area.Width \ 2 - 4, area.Width \ 2 + 4))

                texts.AddRange(Answering(Of Form)(Sub() item("ΕμφάνισηΣεΣτοίβαToolStripMenuItem").PerformClick(), Nothing))
                NoErrors(texts)
                Assert.Equal(projects(0).Left, projects(1).Left)
                Assert.All(projects, Sub(p) Assert.InRange(p.Height, area.Height \ 2 - 4, area.Height \ 2 + 4))
            End Sub)
    End Sub

    ''' <summary>
    ''' The calculations menu's switches and the schematics' auto layout mode set in a project (each from its item) come back as they were
    ''' when the saved project is opened again from its recent-files item.
    ''' </summary>
    <Fact>
    Public Sub CalculationSwitchesComeBackWithTheSavedProject()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim project = BuildNetwork(texts).Project
                Dim items = {"ΥπολογισμόςΤελικώνΚυκλωμάτωνToolStripMenuItem", "ΔιάκρυσηΛειτουργίαςToolStripMenuItem", "ToolStripMenuItemCalcsUseCurrentLimiting",
                             "UpstreamDFToolStripMenuItem", "ΠτώσηΤάσηςΣταΚυκλώματαΔιανομηςΜεΒάσηΤοΕπίπεδοΥπερφόρτωσηςΤουΜέσουΠροστασίαςToolStripMenuItem", "AFDDsNotRequiredToolStripMenuItem", "ActiveAutoLayoutModeToolStripMenuItem"}
                Dim states = Function(m As Global.ElectricalOM.main) items.Select(Function(i) Ctl(Of ToolStripMenuItem)(m, i).Checked).ToList()
                Dim before = states(project)
                For Each i In items
                    texts.AddRange(Answering(Of Form)(Sub() Ctl(Of ToolStripMenuItem)(project, i).PerformClick(), Nothing))
                Next
                NoErrors(texts)
                Dim saved = states(project)
                Assert.Equal(before.Select(Function(c) Not c), saved)

                Dim window = CType(project.MdiParent, Global.ElectricalOM.mainform)
                Dim path = IO.Path.Combine(IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "eom-switches-" & Guid.NewGuid().ToString("N"))).FullName, "Switches.eom")
                project.FILENAME_PATH = path
                texts.AddRange(Answering(Of Form)(Sub() Invoke(window, "SaveToolStripMenuItem_Click", Member(window, "SaveFileToolStripMenuItem"), EventArgs.Empty), Nothing))
                texts.AddRange(Answering(Of Form)(Sub() project.Close(), Nothing))
                ' The calculation's own licence check ran again meanwhile: the state a passed check leaves.
                Functions.stateVars("IsReg") = True
                Dim recent = CType(Member(window, "FileMenu"), ToolStripMenuItem).DropDownItems("Shortcut1")
                texts.AddRange(Answering(Of Form)(Sub() recent.PerformClick(), Nothing))
                NoErrors(texts)
                Dim reopened = window.MdiChildren.OfType(Of Global.ElectricalOM.main)().Single(Function(m) m.FILENAME_PATH = path)
                Assert.Equal(saved, states(reopened))
            End Sub)
    End Sub

End Class
