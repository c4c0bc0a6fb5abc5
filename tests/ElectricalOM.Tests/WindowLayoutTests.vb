Imports ElectricalOMCommon
Imports Xunit

''' <summary>The main window's Window menu: the projects' layouts.</summary>
Public Class WindowLayoutTests

    Public Sub New()
        ProgramData.Prepare()
        ProgramData.PrepareCable()
    End Sub

    ''' <summary>The main window, 1200 x 900, with two unchanged projects, the second one active.</summary>
    Private Shared Function TwoProjects(texts As List(Of String)) As Global.ElectricalOM.main()
        Dim first As Global.ElectricalOM.main = Nothing
        texts.AddRange(Answering(Of Form)(Sub() first = Registered.OpenProject(), Nothing))
        Dim window = CType(first.MdiParent, Global.ElectricalOM.mainform)
        texts.AddRange(Answering(Of Form)(Sub() Invoke(window, "ShowNewForm", Member(window, "NewFileToolStripMenuItem"), EventArgs.Empty), Nothing))
        Dim second = window.MdiChildren.OfType(Of Global.ElectricalOM.main)().Single(Function(m) m IsNot first)
        window.Size = New Size(1200, 900)
        Application.DoEvents()
        Return {first, second}
    End Function

    ''' <summary>The main window's menu item clicked: its handler called as the click reaches it; the boxes' texts.</summary>
    Private Shared Function Layout(window As Global.ElectricalOM.mainform, item As String) As List(Of String)
        Return Answering(Of Form)(Sub() Invoke(window, item & "_Click", Member(window, item), EventArgs.Empty), Nothing)
    End Function

    ''' <summary>The project area's and the projects' bounds, for a failure's message.</summary>
    Private Shared Function Describe(window As Form, projects As IEnumerable(Of Form)) As String
        Return "area " & window.Controls.OfType(Of MdiClient)().Single().Bounds.ToString() & ", projects " & String.Join(", ", projects.Select(Function(p) p.WindowState.ToString() & " " & p.Bounds.ToString()))
    End Function

    ' Window, Tile horizontal: the projects one above the other, each the full width of the window's
    ' project area and half its height.
    <Fact>
    Public Sub TileHorizontalStacksTheProjects()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim projects = TwoProjects(texts)
                Dim window = CType(projects(0).MdiParent, Global.ElectricalOM.mainform)
                texts.AddRange(Layout(window, "TileHorizontalToolStripMenuItem"))
                Assert.False(texts.Any(Function(t) t.StartsWith("Unhandled")), String.Join(vbLf, texts))
                Dim area = window.Controls.OfType(Of MdiClient)().Single().ClientSize
                Dim what = Describe(window, projects)
                Assert.True(area.Height > 400, what)
                Assert.True(projects(0).Left = projects(1).Left, what)
                Assert.True(Math.Abs(Math.Abs(projects(0).Top - projects(1).Top) - area.Height \ 2) <= 4, what)
                Assert.All(projects, Sub(p) Assert.True(Math.Abs(p.Height - area.Height \ 2) <= 4 AndAlso Math.Abs(p.Width - area.Width) <= 4, what))
            End Sub)
    End Sub

    ' Window, Cascade: the projects overlap, each shifted down and right from the one before.
    <Fact>
    Public Sub CascadeOverlapsTheProjectsShifted()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim projects = TwoProjects(texts)
                Dim window = CType(projects(0).MdiParent, Global.ElectricalOM.mainform)
                texts.AddRange(Layout(window, "CascadeToolStripMenuItem"))
                Assert.False(texts.Any(Function(t) t.StartsWith("Unhandled")), String.Join(vbLf, texts))
                Dim area = window.Controls.OfType(Of MdiClient)().Single().ClientSize
                Dim what = Describe(window, projects)
                Assert.True(area.Height > 400, what)
                Assert.All(projects, Sub(p) Assert.True(p.WindowState = FormWindowState.Normal AndAlso p.Height > area.Height \ 2 AndAlso p.Width > area.Width \ 2, what))
                Dim shift = New Size(Math.Abs(projects(0).Left - projects(1).Left), Math.Abs(projects(0).Top - projects(1).Top))
                Assert.True(shift.Width > 0 AndAlso shift.Width = shift.Height, what)
            End Sub)
    End Sub

    ' The main window as it opens: its placeholder resources give it 1280 x 800, the menu and the
    ' toolbars on top, the projects' area the rest between the two vertical toolbars; the CAD plan tab's
    ' drawing area takes the tab's height beside the plan's panels.
    <Fact>
    Public Sub MainWindowOpensWithTheProjectsAreaFillingIt()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim project As Global.ElectricalOM.main = Nothing
                texts.AddRange(Answering(Of Form)(Sub() project = Registered.OpenProject(), Nothing))
                Dim window = CType(project.MdiParent, Global.ElectricalOM.mainform)
                Dim area = window.Controls.OfType(Of MdiClient)().Single().Bounds
                Dim menu = CType(Member(window, "MenuStrip"), MenuStrip).Bounds
                Dim what = "window " & window.ClientSize.ToString() & ", menu " & menu.ToString() & ", " & Describe(window, {project})
                Assert.Equal(New Size(1280, 800), window.ClientSize)
                Assert.True(menu.Bottom <= area.Top AndAlso menu.Top < 100, what)
                Assert.True(area.Bottom = window.ClientSize.Height AndAlso area.Width > 1000 AndAlso area.Height > 600, what)

                Dim tab As New TabPage With {.Text = "CAD Plan Design"}
                SetMember(project, "TabPlan", tab)
                project.TabControl2.TabPages.Add(tab)
                Invoke(project, "_plan_licensed", False)
                texts.AddRange(Answering(Of Form)(Sub() project.TabControl2.SelectedTab = tab, Nothing))
                Application.DoEvents()
                Assert.False(texts.Any(Function(t) t.StartsWith("Unhandled")), String.Join(vbLf, texts))
                Dim drawing = Ctl(Of Control)(tab.Controls(0), "VdFramedControl1")
                Assert.True(drawing.Height > tab.Height \ 2 AndAlso drawing.Width > tab.Width \ 3, "tab " & tab.Size.ToString() & ", drawing " & drawing.Size.ToString())
            End Sub)
    End Sub

End Class
