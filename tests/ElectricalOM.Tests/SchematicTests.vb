Imports ElectricalOMCommon
Imports Xunit

''' <summary>The project window's schematic items: pages, colouring, and the cable schedule drawn on a page.</summary>
Public Class SchematicTests

    Public Sub New()
        ProgramData.Prepare()
        ProgramData.PrepareCable()
    End Sub

    ''' <summary>A drafting page from the page bar's insert button, then renamed from its rename button.</summary>
    <Fact>
    Public Sub DraftingPageIsAddedAndRenamed()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = BuildNetwork(texts)
                Dim project = net.Project
                Dim root = project._schematics_control._ptr_root
                Dim before = project.LayersComboBox.Items.Count

                Click(project, "ToolStripButtonInsertDraftingPage_Click", "ToolStripButtonInsertDraftingPage", texts)
                Assert.False(texts.Any(Function(t) t.StartsWith("Unhandled") OrElse t.StartsWith("EXC")), String.Join(vbLf, texts))
                Assert.Equal(before + 1, project.LayersComboBox.Items.Count)
                Dim page = project.LayersComboBox.Items.Cast(Of PelmeRa.LayersItem)().Single(Function(i) root._is_drafting_page(CType(i.Tag, MiviTro.Professional.vdPrimaries.vdLayer)))

                project.LayersComboBox.SelectedItem = page
                texts.AddRange(Answering(Of Global.ElectricalOM.PageRenameForm)(
                    Sub() Invoke(project, "ToolStripButtonRenamePage_Click", Member(project, "ToolStripButtonRenamePage"), EventArgs.Empty),
                    Sub(f)
                        CType(Member(f, "TextBox1"), TextBox).Text = "Riser diagram"
                        CType(Member(f, "TextBox2"), TextBox).Text = "E-101"
                        CType(Member(f, "OK_Button"), Button).PerformClick()
                    End Sub))
                Assert.False(texts.Any(Function(t) t.StartsWith("Unhandled") OrElse t.StartsWith("EXC")), String.Join(vbLf, texts))
                ' The renamed page stands in the page list in place of the old entry.
                Dim renamed = project.LayersComboBox.Items.Cast(Of PelmeRa.LayersItem)().Single(Function(i) i.Tag Is page.Tag)
                Assert.Equal("Riser diagram", renamed._label)
                Assert.Equal("E-101", renamed._drawingNo)
                Assert.StartsWith("Riser diagram#@@#E-101#@@#", CType(page.Tag, MiviTro.Professional.vdPrimaries.vdLayer).Label)
                Assert.Equal(before + 1, project.LayersComboBox.Items.Count)
            End Sub)
    End Sub

    ''' <summary>
    ''' The rename dialog's default frame: its preview's project info stays off the frame kept for the
    ''' page, and once confirmed the page's frame reads the project's own info.
    ''' </summary>
    <Fact>
    Public Sub DefaultFrameFromTheRenameDialogTakesThePagesProjectInfo()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = BuildNetwork(texts)
                Dim project = net.Project
                Dim root = project._schematics_control._ptr_root
                project.ToolStripButtonShowFrame.PerformClick()
                Dim page = CType(project.LayersComboBox.SelectedItem, PelmeRa.LayersItem)
                Dim projectName = Function(b As MiviTro.Professional.vdPrimaries.vdBlock) b.Entities.OfType(Of MiviTro.Professional.vdFigures.vdMText)().Single(Function(t) CStr(t.XProperties.FindName("Name").PropValue) = "PROJECT_NAME").TextString
                Dim kept As String = Nothing
                texts.AddRange(Answering(Of Global.ElectricalOM.PageRenameForm)(
                    Sub() Invoke(project, "ToolStripButtonRenamePage_Click", Member(project, "ToolStripButtonRenamePage"), EventArgs.Empty),
                    Sub(f)
                        CType(Member(f, "Button1"), Button).PerformClick()
                        kept = projectName(CType(Member(f, "_block"), MiviTro.Professional.vdPrimaries.vdBlock))
                        CType(Member(f, "OK_Button"), Button).PerformClick()
                    End Sub))
                Assert.False(texts.Any(Function(t) t.StartsWith("Unhandled") OrElse t.StartsWith("EXC")), String.Join(vbLf, texts))
                Assert.Equal("PROJECT_NAME", kept)
                Dim frame = root._layers_frames_dictionary(CType(page.Tag, MiviTro.Professional.vdPrimaries.vdLayer))._frame_figure.Block
                Assert.Equal(project.ProjectData.ProjectInfo.ProjectDescription, projectName(frame))
            End Sub)
    End Sub

    ''' <summary>Colouring by equipment tag from its menu item: the circuit's figure takes its tag colour; Normal clears it.</summary>
    <Fact>
    Public Sub ColouringItemsSwitchTheSchematicsColouring()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = BuildNetwork(texts)
                Dim project = net.Project
                Dim sc = project._schematics_control
                net.SinglePhase.EqTag = "K1"
                net.SinglePhase.EqTagColor = Color.Red.ToArgb()
                Assert.Equal(PelmeRa.SchematicsControl.EnumColoringMethod.Normal, sc.ColoringMethod)

                Dim tagItem = CType(Member(project, "EquipmentTagToolStripMenuItem"), ToolStripMenuItem)
                tagItem.PerformClick()
                Assert.False(texts.Any(Function(t) t.StartsWith("Unhandled") OrElse t.StartsWith("EXC")), String.Join(vbLf, texts))
                Assert.Equal(PelmeRa.SchematicsControl.EnumColoringMethod.EquipmentTag, sc.ColoringMethod)
                Assert.False(CType(Member(project, "NormalToolStripMenuItem"), ToolStripMenuItem).Checked)
                Assert.Equal(Color.Red.ToArgb(), sc.ColoringMethodColor(net.SinglePhase).ToArgb())
                Assert.True(sc.ColoringMethodColor(net.ThreePhase).IsEmpty)

                ' Clicking the checked item again unchecks it: the colouring falls back to Normal.
                tagItem.PerformClick()
                Assert.Equal(PelmeRa.SchematicsControl.EnumColoringMethod.Normal, sc.ColoringMethod)
                Assert.True(CType(Member(project, "NormalToolStripMenuItem"), ToolStripMenuItem).Checked)
                Assert.True(sc.ColoringMethodColor(net.SinglePhase).IsEmpty)
            End Sub)
    End Sub

    ''' <summary>The cable schedule of the board, inserted on the schematic's last page and placed there.</summary>
    <Fact>
    Public Sub CableScheduleIsPlacedOnThePage()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = BuildNetwork(texts)
                Dim project = net.Project
                Dim doc = project._schematics_control.ActiveDoc
                Dim board = CType(net.SinglePhase.Parent, db)
                project.TreeView1.SelectedNode = board
                Dim before = doc.Model.Entities.Cast(Of Object)().OfType(Of CustomVDFObjects.Schematic.SchematicContentFigure)().Count()

                ' The dialog's insert button, then the placement's point as the user types "@10,0" at the prompt.
                Dim place As New Timer With {.Interval = 100}
                AddHandler place.Tick,
                    Sub(s, e)
                        Dim a = doc.ActiveLayOut.ActiveAction
                        If a IsNot Nothing AndAlso a.IsStarted AndAlso a.UserWaiting Then a.Parse("@10,0", doc.User2WorldMatrix, doc.lunits, doc.aunits)
                    End Sub
                place.Start()
                Try
                    texts.AddRange(Answering(Of Global.ElectricalOM.CablesScheduleDwg)(
                        Sub() Invoke(project, "CableSchedulesToolStripMenuItem_Click", Member(project, "CableSchedulesToolStripMenuItem"), EventArgs.Empty),
                        Sub(f) CType(Member(f, "ToolStripButton1"), ToolStripButton).PerformClick()))
                Finally
                    place.Dispose()
                End Try
                Assert.False(texts.Any(Function(t) t.StartsWith("Unhandled") OrElse t.StartsWith("EXC")), String.Join(vbLf, texts))
                Dim placed = doc.Model.Entities.Cast(Of Object)().OfType(Of CustomVDFObjects.Schematic.SchematicContentFigure)().ToList()
                Assert.True(placed.Count = before + 1, String.Join(vbLf, texts))
                Dim schedule = placed.Last()
                Assert.Equal("Schedule", schedule.Kind)
                Dim pages = CType(Invoke(project, "GetSchematicPageLayers"), IEnumerable(Of MiviTro.Professional.vdPrimaries.vdLayer))
                Assert.Same(pages.Last(), schedule.Layer)

                ' The schedule's columns, each a header and a row per board and way: the board
                ' from the supply, its two circuits, and its eight spare ways (empty).
                Dim columns As New Dictionary(Of String, List(Of String))
                Dim column As List(Of String) = Nothing
                For Each fig In schedule.Content.Cast(Of Object)()
                    Dim mt = TryCast(fig, MiviTro.Professional.vdFigures.vdMText)
                    If mt Is Nothing Then
                        column = Nothing
                    ElseIf column Is Nothing Then
                        column = New List(Of String)
                        columns(mt.TextString) = column
                    Else
                        column.Add(mt.TextString)
                    End If
                Next
                Dim names = {board.DescriptionForSchedules, net.ThreePhase.DescriptionForSchedules, net.SinglePhase.DescriptionForSchedules}
                Assert.Equal(names.Concat(Enumerable.Repeat("empty", 8)), columns("To"))
                Assert.Equal({net.Supply.Text}.Concat(Enumerable.Repeat(board.DescriptionForSchedules, 10)), columns("From"))
                Assert.Equal({"400V AC", "400V AC", "230V AC"}, columns("Working Voltage").Take(3))
                ' A cable id for the board's and each circuit's cable; the spares' blank ones are not shown.
                Assert.Equal(3, columns("Cable ID").Count)
            End Sub)
    End Sub

End Class
