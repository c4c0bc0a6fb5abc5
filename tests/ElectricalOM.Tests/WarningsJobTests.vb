Imports ElectricalOMCommon
Imports Xunit

''' <summary>
''' The project window's warnings panel (its kind filters, critical only, the selected element's
''' warnings, the extracted window), the circuit details' elements with warnings, and the report
''' selection's check-only items, on a network with a warning of each kind.
''' </summary>
Public Class WarningsJobTests

    Public Sub New()
        ProgramData.Prepare()
        ProgramData.PrepareCable()
    End Sub

    ''' <summary>Each kind's button, unchecked, hides the rows of its kind and leaves the others; checked again, they are back.</summary>
    <Fact>
    Public Sub KindButtonsHideAndShowTheirRows()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = Warned(texts)
                Dim all = Rows(net.Project)
                For Each kind In {"Calculations|Zs = ", "Load|The design current", "VoltageDrop|The voltage drop", "Discrimination|Selectivity warning", "Other|is not active"}
                    Dim parts = kind.Split("|"c)
                    Dim button = Ctl(Of ToolStripButton)(net.Project, "ToolStripButtonWarnings" & parts(0))
                    Assert.Contains(all, Function(r) r.Contains(parts(1)))
                    button.PerformClick()
                    Assert.False(button.Checked)
                    Assert.Equal(all.Where(Function(r) Not r.Contains(parts(1))), Rows(net.Project))
                    button.PerformClick()
                    Assert.Equal(all, Rows(net.Project))
                Next
                Assert.False(texts.Any(Function(t) t.StartsWith("Unhandled") OrElse t.StartsWith("EXC")), String.Join(vbLf, texts))
            End Sub)
    End Sub

    ''' <summary>Selected element only: the rows follow the tree's selection (the circuit with none shows none); unchecked, all are back.</summary>
    <Fact>
    Public Sub SelectedElementOnlyFollowsTheTree()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = Warned(texts)
                Dim project = net.Project
                Dim all = Rows(project)
                Dim button = Ctl(Of ToolStripButton)(project, "ToolStripButtonOnlySelectedElementWarning")
                project.TreeView1.SelectedNode = net.SinglePhase
                button.PerformClick()
                Dim mine = Rows(project)
                Assert.Equal(4, mine.Count)
                Assert.All(mine, Function(r) r.StartsWith("DB1 -> FC2 |"))
                project.TreeView1.SelectedNode = net.ThreePhase
                Assert.Empty(Rows(project))
                button.PerformClick()
                Assert.Equal(all, Rows(project))
            End Sub)
    End Sub

    ''' <summary>The critical count's button shows the count and, clicked, lists the critical warnings only.</summary>
    <Fact>
    Public Sub CriticalButtonListsTheCriticalWarnings()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = Warned(texts)
                Dim project = net.Project
                Dim all = Rows(project)
                Dim critical = all.Where(Function(r) r.Contains("| Critical |")).ToList()
                Dim button = Ctl(Of ToolStripButton)(project, "ToolStripButtonShowCritical")
                Assert.True(button.Visible)
                Assert.Equal("Critical: " & critical.Count, button.Text)
                button.PerformClick()
                Assert.Equal("Critical", CStr(Ctl(Of ToolStripComboBox)(project, "ToolStripComboBoxWarningsType").SelectedItem))
                Assert.Equal(critical, Rows(project))
                Assert.True(critical.Count > 0 AndAlso critical.Count < all.Count)
            End Sub)
    End Sub

    ''' <summary>Extract window: the warnings list moves to a window of its own; closing it puts the list back.</summary>
    <Fact>
    Public Sub ExtractedWarningsWindowGivesTheListBack()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = Warned(texts)
                Dim project = net.Project
                Dim grid = Ctl(Of DataGridView)(project, "DataGridViewErrors")
                Dim split = Ctl(Of SplitContainer)(project, "SplitContainer5")
                Dim button = Ctl(Of ToolStripButton)(project, "ToolStripButtonExtractWarnings")
                Dim count = grid.Rows.Count
                button.PerformClick()
                Dim window = Assert.Single(Ctl(Of IEnumerable(Of Global.ElectricalOM.FormTabPage))(project, "FormTabPages"))
                Assert.True(window.Visible)
                Assert.Same(window, grid.FindForm())
                Assert.True(split.Panel2Collapsed)
                Assert.False(button.Visible)
                Assert.Equal(count, grid.Rows.Count)
                window.Close()
                Assert.True(split.Panel2.Contains(grid))
                Assert.False(split.Panel2Collapsed)
                Assert.True(button.Visible)
                Assert.Empty(Ctl(Of IEnumerable(Of Global.ElectricalOM.FormTabPage))(project, "FormTabPages"))
            End Sub)
    End Sub

    ''' <summary>Circuit details, elements with warnings only: the board's circuit without warnings leaves its grid, the one with them stays.</summary>
    <Fact>
    Public Sub CircuitDetailsShowOnlyElementsWithWarnings()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = Warned(texts)
                Dim project = net.Project
                Dim board = CType(net.SinglePhase.Parent, db)
                project.TreeView1.SelectedNode = board
                texts.AddRange(Answering(Of Form)(Sub() Ctl(Of TabControl)(project, "TabControl2").SelectedTab = Ctl(Of TabPage)(project, "TabPageCircuitsDetails"), Nothing))
                Dim editor = project.CircuitsDetailsEditor
                Dim names = Function(phase As String) Ctl(Of DataGridView)(Member(editor, phase), "DataGridViewLoad").Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells(0).Value)).ToList()
                Assert.Contains(net.ThreePhase.Name, names("_tpn"))
                Dim button = Ctl(Of ToolStripButton)(editor, "ToolStripButtonShowElementsWithWarnings")
                Try
                    button.Checked = True
                    Assert.DoesNotContain(net.ThreePhase.Name, names("_tpn"))
                    Assert.Equal({net.SinglePhase.Name}, names("_spn"))
                Finally
                    button.Checked = False
                End Try
                Assert.Contains(net.ThreePhase.Name, names("_tpn"))
            End Sub)
    End Sub

    ''' <summary>
    ''' The report's circuit selection (reports tab): check only the circuits with a critical warning,
    ''' with a selectivity warning, or the one selected in the model.
    ''' </summary>
    <Fact>
    Public Sub ReportSelectionChecksCircuitsByTheirWarnings()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = Warned(texts)
                Dim project = net.Project
                Dim board = CType(net.SinglePhase.Parent, db)
                project.TreeView1.SelectedNode = net.ThreePhase
                Dim critical, selectivity, selected As List(Of String)
                texts.AddRange(Answering(Of Global.ElectricalOM.DB_SelectionForReport)(
                    Sub() Invoke(project.Reportview1, "ToolStripButton2_Click", Member(project.Reportview1, "ToolStripButton2"), EventArgs.Empty),
                    Sub(f)
                        ' The circuits tab, whose grid's right-click menu holds the items.
                        Ctl(Of TabControl)(f, "TabControl1").SelectedTab = Ctl(Of TabPage)(f, "TabPageCircuits")
                        Dim grid = Ctl(Of DataGridView)(f, "DataGridViewCircuits")
                        Dim checkedNames = Function() grid.Rows.Cast(Of DataGridViewRow)().Where(Function(r) CBool(r.Cells(1).Value)).Select(Function(r) Ctl(Of Dictionary(Of String, element))(f, "CircuitsDic")(CStr(r.Cells(0).Value)).Name).ToList()
                        Ctl(Of ToolStripMenuItem)(f, "CheckOnlyCircuitsWithCriticalWarningToolStripMenuItem").PerformClick()
                        critical = checkedNames()
                        Ctl(Of ToolStripMenuItem)(f, "CheckOnlyCircuitsWithSelectivityWarningsToolStripMenuItem").PerformClick()
                        selectivity = checkedNames()
                        Ctl(Of ToolStripMenuItem)(f, "CheckOnlyTheCircuitSelectedInTheModelToolStripMenuItem").PerformClick()
                        selected = checkedNames()
                        f.DialogResult = DialogResult.Cancel
                    End Sub))
                Assert.False(texts.Any(Function(t) t.StartsWith("Unhandled") OrElse t.StartsWith("EXC")), String.Join(vbLf, texts))
                Assert.Equal({board.Name, net.SinglePhase.Name}, critical)
                Assert.Equal({net.SinglePhase.Name}, selectivity)
                Assert.Equal({net.ThreePhase.Name}, selected)
            End Sub)
    End Sub

    ''' <summary>The cable schedule dialog's Excel button: a workbook is written with the schedule's rows, the board and both circuits.</summary>
    <Fact>
    Public Sub CableScheduleExportsToExcel()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = BuildNetwork(texts)
                Dim project = net.Project
                Dim board = CType(net.SinglePhase.Parent, db)
                project.TreeView1.SelectedNode = board
                Dim folder = Functions.TempDirectory().TrimEnd("\"c, "/"c)
                Dim before = IO.Directory.GetFiles(folder, "*.xlsx")
                texts.AddRange(Answering(Of Global.ElectricalOM.CablesScheduleDwg)(
                    Sub() Invoke(project, "CableSchedulesToolStripMenuItem_Click", Member(project, "CableSchedulesToolStripMenuItem"), EventArgs.Empty),
                    Sub(f)
                        Ctl(Of ToolStripButton)(f, "ToolStripButtonExcel").PerformClick()
                        f.Close()
                    End Sub))
                Assert.False(texts.Any(Function(t) t.StartsWith("Unhandled") OrElse t.StartsWith("EXC")), String.Join(vbLf, texts))
                Dim file = Assert.Single(IO.Directory.GetFiles(folder, "*.xlsx").Except(before))
                Dim sheet = XlsxText(file)
                For Each el In {board, net.ThreePhase, net.SinglePhase}
                    Assert.Contains(el.DescriptionForSchedules, sheet)
                Next
                Assert.Contains(net.Supply.Text, sheet)
            End Sub)
    End Sub

    ''' <summary>
    ''' After the calculation, with the warnings panel closed to its toolbar and open again, clicking the
    ''' tree's circuits selects each one's warning row, without an error.
    ''' </summary>
    <Fact>
    Public Sub TreeClicksSelectTheirWarningRows()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = Warned(texts)
                Dim project = net.Project
                Dim grid = Ctl(Of DataGridView)(project, "DataGridViewErrors")
                For Each shown In {False, True}
                    Ctl(Of ToolStripButton)(project, "ToolStripButtonShowWarnings").Checked = shown
                    Application.DoEvents()
                    For Each node In {net.SinglePhase, net.ThreePhase, CType(net.SinglePhase.Parent, TreeNode), net.SinglePhase}
                        texts.AddRange(Answering(Of Form)(Sub() project.TreeView1.SelectedNode = node, Nothing))
                    Next
                    Assert.False(texts.Any(Function(t) t.StartsWith("Unhandled") OrElse t.StartsWith("EXC")), String.Join(vbLf, texts))
                    Assert.Contains(grid.SelectedRows.Cast(Of DataGridViewRow)(), Function(r) r.Cells(4).Value Is net.SinglePhase)
                Next
                Assert.Same(net.SinglePhase, grid.CurrentRow.Cells(4).Value)
            End Sub)
    End Sub

    ''' <summary>
    ''' The network of the fixtures with a warning of each kind. The main board takes the library's
    ''' 63 A device; the single-phase circuit the same device (not selective with the board's), a
    ''' 20 kW load (its design current over its device, critical) and 300 m of a 1.5 mm² cable of the
    ''' catalogue with its tables (voltage drop over the limit, and its earth loop over the device's
    ''' maximum, critical); a sub-board on the board is switched off. The three-phase circuit gives none.
    ''' </summary>
    Private Shared Function Warned(texts As List(Of String)) As Network
        Dim net = BuildNetwork(texts)
        Dim project = net.Project
        Dim board = CType(net.SinglePhase.Parent, db)
        Dim circuit = net.SinglePhase
        For Each el In {board, circuit}
            el.PDSCID = "1064A95020BEB1DF6B2928EE"
            el.Inn = el.DeviceInSC.Rating
            el.ResetTimeAmperesCurve()
        Next
        project.TreeView1.SelectedNode = board
        Click(project, "TPNToolStripMenuItem_Click", "TPNToolStripMenuItem", texts)
        board.Nodes.OfType(Of db)().Single().IsActiveSaved = False
        circuit.watt = 20000
        ' The board's feeder a 50 mm² cable of the same kind, so its voltage drop stays under the limit.
        board.cable_code = "FG7R/S/Cu"
        board._MethodCode = "A1_16"
        board.s1 = 50
        ' Its device rated 16 kA for the supply's 12 kA, and its feeder 60 m long, so the
        ' fault at its end stays within its own Ics and its ways' 10 kA devices.
        board.protection_KA = 16
        board.length = 60
        circuit.cable_code = "FG7R/S/Cu"
        circuit._MethodCode = "A1_16"
        circuit.s1 = 1.5
        circuit.length = 300
        ' The warning rows show the tree's image of the element; the images come from resources
        ' that are not in the sources: blank ones of the list's size stand in.
        Dim images = Ctl(Of ImageList)(project, "ImageList2")
        While images.Images.Count <= 200
            images.Images.Add(New Bitmap(images.ImageSize.Width, images.ImageSize.Height))
        End While
        texts.AddRange(Answering(Of Form)(Sub() project.updatecalcs(False), Nothing))
        Return net
    End Function

    ''' <summary>The warnings list's rows: element, type and text.</summary>
    Private Shared Function Rows(project As Global.ElectricalOM.main) As List(Of String)
        Return Ctl(Of DataGridView)(project, "DataGridViewErrors").Rows.Cast(Of DataGridViewRow)().
            Select(Function(r) CStr(r.Cells(1).Value) & " | " & CStr(r.Cells(2).Value) & " | " & CStr(r.Cells(3).Value)).ToList()
    End Function

    ''' <summary>The texts of a workbook's sheets and shared strings.</summary>
    Private Shared Function XlsxText(file As String) As String
        Using archive = IO.Compression.ZipFile.OpenRead(file)
            Return String.Join(vbLf, archive.Entries.Where(Function(e) e.FullName.StartsWith("xl/") AndAlso e.FullName.EndsWith(".xml")).
                Select(Function(e)
                           Using s = e.Open()
                               Return String.Join(" ", XDocument.Load(s).Descendants().Where(Function(x) x.Name.LocalName = "t").Select(Function(x) x.Value))
                           End Using
                       End Function))
        End Using
    End Function

End Class
