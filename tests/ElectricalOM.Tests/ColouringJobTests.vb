Imports ElectricalOMCommon
Imports Xunit

''' <summary>The project window's colouring and status items: element statuses, status colouring, legend and lookup, statuses in the tree, the equipment tag lookup, load type colours and the colour groups editor.</summary>
Public Class ColouringJobTests

    Public Sub New()
        ProgramData.Prepare()
        ProgramData.PrepareCable()
    End Sub

    Private Shared Sub NoErrors(texts As List(Of String))
        Assert.False(texts.Any(Function(t) t.StartsWith("Unhandled") OrElse t.StartsWith("EXC")), String.Join(vbLf, texts))
    End Sub

    ''' <summary>Clicks a menu item or button as the user does; message boxes are answered and noted.</summary>
    Private Shared Sub Press(item As ToolStripItem, texts As List(Of String))
        texts.AddRange(Answering(Of Form)(
            Sub()
                Try
                    item.PerformClick()
                Catch ex As Exception
                    texts.Add("EXC " & item.Name & " " & ex.ToString())
                End Try
            End Sub, Nothing))
    End Sub

    ''' <summary>Runs the action while the drawing waits for a point, answering "@10,0" as the user types it at the prompt.</summary>
    Private Shared Sub Placing(doc As MiviTro.Professional.vdObjects.vdDocument, action As Action)
        Dim place As New Timer With {.Interval = 100}
        AddHandler place.Tick,
            Sub(s, e)
                Dim a = doc.ActiveLayOut.ActiveAction
                If a IsNot Nothing AndAlso a.IsStarted AndAlso a.UserWaiting Then a.Parse("@10,0", doc.User2WorldMatrix, doc.lunits, doc.aunits)
            End Sub
        place.Start()
        Try
            action()
        Finally
            place.Dispose()
        End Try
    End Sub

    ''' <summary>The Statuses... item: a status added in the editor, named and kept on OK.</summary>
    Private Shared Function AddStatus(project As Global.ElectricalOM.main, name As String, colour As Color, texts As List(Of String)) As ElementStatus
        texts.AddRange(Answering(Of Global.ElectricalOM.ElementStatusEditor)(
            Sub() Ctl(Of ToolStripMenuItem)(project, "ElementStatusesToolStripMenuItem").PerformClick(),
            Sub(f)
                Ctl(Of Button)(f, "AddButton").PerformClick()
                Dim grid = Ctl(Of DataGridView)(f, "Grid")
                grid.EditingControl.Text = name
                grid.EndEdit()
                CType(Member(f, "_list"), List(Of ElementStatus)).Last().StatusColor = colour
                f.BeginInvoke(New Action(Sub() Ctl(Of Button)(f, "OK_Button").PerformClick()))
            End Sub))
        Return project.ProjectData.GetElementStatuses().Single(Function(s) s.Name = name)
    End Function

    ''' <summary>The status of the selected tree node, chosen from the element's Status menu.</summary>
    Private Shared Sub ChooseStatus(project As Global.ElectricalOM.main, node As TreeNode, name As String, texts As List(Of String))
        project.TreeView1.SelectedNode = node
        Dim item = Ctl(Of ToolStripMenuItem)(project, "ElementStatusContextMenuItem")
        Invoke(project, "_fillStatusContextMenu", item, EventArgs.Empty)
        Press(item.DropDownItems.OfType(Of ToolStripMenuItem)().Single(Function(i) i.Text = name), texts)
    End Sub

    ''' <summary>
    ''' Status colouring: a status added in Statuses..., chosen for the single-phase circuit, and the
    ''' Status colouring item switched on: the circuit takes its status colour, the other none; off
    ''' again, the colouring is Normal.
    ''' </summary>
    <Fact>
    Public Sub StatusColouringColoursTheCircuitsByTheirStatus()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = BuildNetwork(texts)
                Dim project = net.Project
                Dim sc = project._schematics_control
                Dim status = AddStatus(project, "Surveyed", Color.Blue, texts)
                ChooseStatus(project, net.SinglePhase, "Surveyed", texts)
                NoErrors(texts)
                Assert.Equal(status.Id, net.SinglePhase.Status)

                Dim item = Ctl(Of ToolStripMenuItem)(project, "StatusColoringToolStripMenuItem")
                Press(item, texts)
                NoErrors(texts)
                Assert.Equal(PelmeRa.SchematicsControl.EnumColoringMethod.Status, sc.ColoringMethod)
                Assert.False(Ctl(Of ToolStripMenuItem)(project, "NormalToolStripMenuItem").Checked)
                Assert.Equal(Color.Blue.ToArgb(), sc.ColoringMethodColor(net.SinglePhase).ToArgb())
                Assert.True(sc.ColoringMethodColor(net.ThreePhase).IsEmpty)

                Press(item, texts)
                Assert.Equal(PelmeRa.SchematicsControl.EnumColoringMethod.Normal, sc.ColoringMethod)
                Assert.True(Ctl(Of ToolStripMenuItem)(project, "NormalToolStripMenuItem").Checked)
            End Sub)
    End Sub

    ''' <summary>Status legend: the item places the project's statuses as a "Status" figure on the last schematic page.</summary>
    <Fact>
    Public Sub StatusLegendIsPlacedOnThePage()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = BuildNetwork(texts)
                Dim project = net.Project
                Dim doc = project._schematics_control.ActiveDoc
                Placing(doc, Sub() Press(Ctl(Of ToolStripMenuItem)(project, "StatusLegendToolStripMenuItem"), texts))
                NoErrors(texts)
                Dim legend = doc.Model.Entities.Cast(Of Object)().OfType(Of CustomVDFObjects.Schematic.SchematicContentFigure)().Single()
                Assert.Equal("Status", legend.Kind)
                Dim words = legend.Content.Cast(Of Object)().OfType(Of MiviTro.Professional.vdFigures.vdMText)().Select(Function(t) t.TextString).ToList()
                Assert.True(words.Any(Function(w) w.Contains("Incomplete")), String.Join("|", words))
            End Sub)
    End Sub

    ''' <summary>
    ''' Status lookup: the window lists the elements of the status chosen on the left; Set gives the
    ''' selected ones the status of the box, and the lists follow.
    ''' </summary>
    <Fact>
    Public Sub StatusLookupListsAndSetsStatuses()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = BuildNetwork(texts)
                Dim project = net.Project
                Press(Ctl(Of ToolStripMenuItem)(project, "StatusLookupToolStripMenuItem"), texts)
                NoErrors(texts)
                Dim f = CType(Member(project, "StatusLookupForm"), Form)
                Assert.True(f.Visible)
                Dim statusGrid = Ctl(Of DataGridView)(f, "StatusGrid")
                Dim elementGrid = Ctl(Of DataGridView)(f, "ElementGrid")
                ' Row 0 is Undefined: every element of the network is there.
                Dim all = elementGrid.Rows.Count
                Assert.True(all >= 3, all.ToString())
                elementGrid.ClearSelection()
                Dim row = elementGrid.Rows.Cast(Of DataGridViewRow)().Single(Function(r) CStr(r.Cells(0).Value).Contains(net.SinglePhase.Description))
                row.Selected = True
                Ctl(Of ComboBox)(f, "StatusCombo").SelectedItem = "Estimated"
                Ctl(Of Button)(f, "SetButton").PerformClick()
                Assert.Equal(3, net.SinglePhase.Status)
                Assert.Equal(all - 1, elementGrid.Rows.Count)
                statusGrid.Rows(3).Selected = True
                Assert.Equal(1, elementGrid.Rows.Count)
                Assert.Equal("1", CStr(statusGrid.Rows(3).Cells(2).Value))
                texts.AddRange(Answering(Of Form)(Sub() f.Close(), Nothing))
                NoErrors(texts)
                Assert.Null(Member(project, "StatusLookupForm"))
            End Sub)
    End Sub

    ''' <summary>Show status: the tree texts of the elements carry their status names, a status added by the user too.</summary>
    <Fact>
    Public Sub ShowStatusPutsTheStatusInTheTreeTexts()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = BuildNetwork(texts)
                Dim project = net.Project
                AddStatus(project, "Surveyed", Color.Blue, texts)
                ChooseStatus(project, net.SinglePhase, "Surveyed", texts)
                ChooseStatus(project, net.ThreePhase, "Incomplete", texts)
                Dim item = Ctl(Of ToolStripMenuItem)(project, "ShowStatusToolStripMenuItem")
                ' The item starts as it was left at the last start (kept in the registry).
                If item.Checked Then Press(item, texts)
                Assert.False(net.SinglePhase.Text.Contains("Surveyed"), net.SinglePhase.Text)
                Press(item, texts)
                NoErrors(texts)
                Assert.StartsWith("[Surveyed] ", net.SinglePhase.Text)
                Assert.StartsWith("[Incomplete] ", net.ThreePhase.Text)
                Press(item, texts)
                Assert.False(item.Checked)
                Assert.False(net.SinglePhase.Text.Contains("Surveyed"), net.SinglePhase.Text)
            End Sub)
    End Sub

    ''' <summary>Equipment tag lookup: the tags of the project with the circuits that carry them; Select picks the circuit in the tree.</summary>
    <Fact>
    Public Sub EquipmentTagLookupFindsTheCircuitsOfATag()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = BuildNetwork(texts)
                Dim project = net.Project
                net.SinglePhase.EqTag = "K1"
                net.SinglePhase.EqTagColor = Color.Red.ToArgb()
                Press(Ctl(Of ToolStripMenuItem)(project, "LookupToolStripMenuItem"), texts)
                NoErrors(texts)
                Dim f = CType(Member(project, "EquiomentTagLookup"), Form)
                Dim tags = Ctl(Of DataGridView)(f, "DataGridView1")
                Assert.Equal({"K1"}, tags.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells(0).Value)))
                tags.Rows(0).Selected = True
                Dim circuits = Ctl(Of DataGridView)(f, "DataGridView2")
                Assert.Equal(1, circuits.Rows.Count)
                project.TreeView1.SelectedNode = net.Supply
                Invoke(f, "DataGridView2_CellContentClick", circuits, New DataGridViewCellEventArgs(1, 0))
                Assert.Same(net.SinglePhase, project.TreeView1.SelectedNode)
                ' Closed, and opened again.
                texts.AddRange(Answering(Of Form)(Sub() f.Close(), Nothing))
                Press(Ctl(Of ToolStripMenuItem)(project, "LookupToolStripMenuItem"), texts)
                NoErrors(texts)
                Assert.NotSame(f, project.EquiomentTagLookup)
                Assert.True(project.EquiomentTagLookup.Visible)
            End Sub)
    End Sub

    ''' <summary>
    ''' Load types: the item colours the boards by their load type; the Load type colours dialog
    ''' changes the sub-circuits colour, which the schematic then gives the board and keeps for the next start.
    ''' </summary>
    <Fact>
    Public Sub LoadTypeColoursColourTheBoards()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = BuildNetwork(texts)
                Dim project = net.Project
                Dim sc = project._schematics_control
                Dim board = CType(net.SinglePhase.Parent, db)
                Press(Ctl(Of ToolStripMenuItem)(project, "LoadTypesToolStripMenuItem"), texts)
                NoErrors(texts)
                Assert.Equal(PelmeRa.SchematicsControl.EnumColoringMethod.LoadTypes, sc.ColoringMethod)
                Assert.Equal(Color.DarkOrange.ToArgb(), sc.ColoringMethodColor(board).ToArgb())

                texts.AddRange(Answering(Of Global.ElectricalOM.LoadTypeColours)(
                    Sub() Ctl(Of ToolStripMenuItem)(project, "LoadTypeColoursToolStripMenuItem").PerformClick(),
                    Sub(f)
                        Ctl(Of Button)(f, "Button1").BackColor = Color.Teal
                        f.BeginInvoke(New Action(Sub() f.AcceptButton.PerformClick()))
                    End Sub))
                NoErrors(texts)
                Assert.Equal(Color.Teal.ToArgb(), sc.ColoringMethodColor(board).ToArgb())
                Assert.Equal(Color.Teal.ToArgb(), CInt(Functions.ValitadeRegistry().GetValue("LoadTypeColor1")))
            End Sub)
    End Sub

    ''' <summary>
    ''' Colour groups editor: a group added and assigned to the selected circuit colours its figure
    ''' and feeder; Uncolour takes the colour back off. The skip-feeder buttons leave the feeder as it is.
    ''' </summary>
    <Fact>
    Public Sub ColourGroupColoursTheSelectedCircuit()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = BuildNetwork(texts)
                Dim project = net.Project
                Press(Ctl(Of ToolStripMenuItem)(project, "EditColouringGroupsToolStripMenuItem"), texts)
                NoErrors(texts)
                Dim editor = project.ColorGroupsEditor
                Assert.True(editor.Visible)
                Press(Ctl(Of ToolStripButton)(editor, "ToolStripButtonAdd"), texts)
                Dim group = project.ProjectData.ColorGroups.Single()
                Assert.Equal(Color.Red, group.GroupColor)
                Dim grid = Ctl(Of DataGridView)(editor, "DataGridView1")
                grid.Rows(0).Selected = True

                ' The colours the schematic draws the circuit's symbol and its feeder with.
                Dim circuit = CType(net.SinglePhase.Tag, PelmeRa.Primitives.CircuitOM)
                Dim symbol = Function() CType(circuit.Internal, PelmeRa.VDFTypes.BaseShape)._pen_vdcolor.SystemColor.ToArgb()
                Dim feeder = Function() CType(circuit.Conductor(0).Internal, PelmeRa.VDFTypes.BaseShape)._pen_vdcolor.SystemColor.ToArgb()
                Dim red = Color.Red.ToArgb()
                project.TreeView1.SelectedNode = net.SinglePhase
                Press(Ctl(Of ToolStripButton)(editor, "ToolStripButtonAssign"), texts)
                NoErrors(texts)
                Assert.Same(group, net.SinglePhase.ColorGroup)
                Assert.Equal({red, red}, {symbol(), feeder()})

                Press(Ctl(Of ToolStripButton)(editor, "ToolStripButtonUnColor"), texts)
                NoErrors(texts)
                Assert.Null(net.SinglePhase.ColorGroup)
                Dim clear = New MiviTro.Professional.vdObjects.vdColor(Color.Transparent).SystemColor.ToArgb()
                Assert.Equal({clear, clear}, {symbol(), feeder()})

                Press(Ctl(Of ToolStripButton)(editor, "ToolStripButtonColorSkipFeederSide"), texts)
                NoErrors(texts)
                Assert.Same(group, net.SinglePhase.ColorGroup)
                Assert.Equal({red, clear}, {symbol(), feeder()})

                Press(Ctl(Of ToolStripButton)(editor, "ToolStripButtonAssign"), texts)
                Press(Ctl(Of ToolStripButton)(editor, "ToolStripButtonUnColorSkipFeeder"), texts)
                NoErrors(texts)
                Assert.Null(net.SinglePhase.ColorGroup)
                Assert.Equal({clear, red}, {symbol(), feeder()})
            End Sub)
    End Sub

    ''' <summary>The colour groups editor closed while a group's description is being typed keeps the typed description.</summary>
    <Fact>
    Public Sub ColourGroupDescriptionTypedWhenTheEditorClosesIsKept()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = BuildNetwork(texts)
                Dim project = net.Project
                Press(Ctl(Of ToolStripMenuItem)(project, "EditColouringGroupsToolStripMenuItem"), texts)
                Dim editor = project.ColorGroupsEditor
                Press(Ctl(Of ToolStripButton)(editor, "ToolStripButtonAdd"), texts)
                Dim grid = Ctl(Of DataGridView)(editor, "DataGridView1")
                grid.CurrentCell = grid.Rows(0).Cells(0)
                grid.BeginEdit(True)
                grid.EditingControl.Text = "Lighting"
                editor.Close()
                NoErrors(texts)
                Assert.Equal("Lighting", project.ProjectData.ColorGroups.Single().Description)
            End Sub)
    End Sub

    ''' <summary>The colour groups editor's legend button closes the editor and places the groups' legend on the page.</summary>
    <Fact>
    Public Sub ColourGroupsLegendIsPlacedOnThePage()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = BuildNetwork(texts)
                Dim project = net.Project
                Dim doc = project._schematics_control.ActiveDoc
                Press(Ctl(Of ToolStripMenuItem)(project, "EditColouringGroupsToolStripMenuItem"), texts)
                Dim editor = project.ColorGroupsEditor
                Press(Ctl(Of ToolStripButton)(editor, "ToolStripButtonAdd"), texts)
                Placing(doc, Sub() Press(Ctl(Of ToolStripButton)(editor, "ToolStripButtonColorsLegend"), texts))
                NoErrors(texts)
                Assert.Null(project.ColorGroupsEditor)
                Dim legend = doc.Model.Entities.Cast(Of Object)().OfType(Of CustomVDFObjects.Schematic.SchematicContentFigure)().Single()
                Dim words = legend.Content.Cast(Of Object)().OfType(Of MiviTro.Professional.vdFigures.vdMText)().Select(Function(t) t.TextString).ToList()
                Assert.True(words.Any(Function(w) w.Contains("Description")), String.Join("|", words))
            End Sub)
    End Sub

End Class
