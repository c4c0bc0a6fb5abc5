' Handles the PlanDesign control's context-menu and toolbar events. These copy the grip-selected
' figures to a chosen layer, forward menu commands to the drawing-command toolbar, relink
' external-reference blocks to a chosen folder, filter object snaps by their distance from the
' cursor, and open editors on double-click. The label buttons either push symbol labels from the
' plan into circuit elements as plan prefixes, or pull prefixes and the way and feeder values back
' onto groups and symbols. Many handlers check OnActionGeneral before acting, and edits sit
' between paired UnderSaveUndoAction calls (True before, False after) and between setting and
' clearing DisableRedraw, followed by one final Redraw. Shared state includes _LayersToMove,
' indexed like the copy-to-layer combo box, the circuit map in scir, and the re-entry flags
' _UnderMoveToLayerPopulate and underExpNavGroup.
Imports CustomVDFObjects.Plan
Imports DevExpress.XtraNavBar
Imports ElectricalOMCommon
Imports System.IO
Imports MiviTro.Geometry
Imports MiviTro.Professional.Control
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdPrimaries

Partial Public Class PlanDesign
    Inherits System.Windows.Forms.UserControl

#Region "Layers"

#End Region

#Region "CopyMove Menues"

    ''' <summary>
    ''' The target layer is found by position: combo index i maps to item i of _LayersToMove, so
    ''' both lists must be filled in the same order.
    ''' </summary>
    Private Sub ToolStripComboBoxCopyToLayer_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ToolStripComboBoxCopyToLayer.SelectedIndexChanged
        ' Ignores the change events raised while the combo box is being populated, so filling it
        ' does not start a copy.
        If _UnderMoveToLayerPopulate = True Then Exit Sub

        If ToolStripComboBoxCopyToLayer.SelectedIndex >= 0 Then
            Dim selectedlayer As vdLayer = _LayersToMove.Item(ToolStripComboBoxCopyToLayer.SelectedIndex)

            If selectedlayer Is Nothing = True Then Exit Sub

            Dim Fig As List(Of vdFigure) = New List(Of vdFigure)
            ' Fig receives the grip-selected figures before pending actions and selections are
            ' cleared below, and the clones are made from this list afterwards.
            _DrawingCommands.GetGripSelection(False, Fig)
            ActiveDoc.ActionRemoveAll(True)
            _DrawingCommands.ClearSelections()
            ' With nothing selected there is nothing to copy; the selection has already been
            ' cleared by this point.
            If Fig.Count = 0 Then Exit Sub

            ' Collects the block behind each GeneralSymbol's insert and passes the list to
            ' FixBlockLayer before any cloning.
            Dim sym_blocks = New List(Of vdBlock)()
            For Each ff In Fig
                If TypeOf ff Is GeneralSymbol Then
                    Dim b = CType(ff, GeneralSymbol).Insert.Block
                    If b IsNot Nothing Then sym_blocks.Add(b)
                End If
            Next
            FixBlockLayer(sym_blocks)

            ActiveDoc.DisableRedraw = True
            ' Opens an undo record; the False call with the same name after the loop closes it.
            UnderSaveUndoAction(Me, True, "Copy to layer")
            ' The target layer is unfrozen and unlocked so the clones placed on it are shown and
            ' can be edited.
            selectedlayer.Frozen = False
            selectedlayer.Lock = False

            Dim Selection2 As New vdSelection


            For Each f As vdFigure In Fig
                Dim newfig As vdFigure = f.Clone(ActiveDoc)
                If TypeOf newfig Is GeneralSymbol Then
                    ' The clone's NodeName is cleared, so the copy does not carry the original's
                    ' circuit node.
                    CType(newfig, GeneralSymbol).NodeName = Nothing
                End If

                newfig.Layer = selectedlayer
                newfig.Update()
                ActiveDoc.Model.Entities.AddItem(newfig)

                ' Selection2 collects the original figures, and its bounding box sets the zoom
                ' window below.
                Selection2.Add(f)
            Next

            ContextMenuStripCommands.Hide()
            ' Selects the target layer's node in the layer tree; LayersTreenodeDic must hold an
            ' entry for selectedlayer.
            LayersTree1.TreeView1.SelectedNode = LayersTree1.LayersTreenodeDic(selectedlayer)
            ' A "w" zoom uses the min and max corners of the bounding box to frame the copied
            ' area.
            ActiveDoc.CommandAction.Zoom("w", Selection2.GetBoundingBox.Min, Selection2.GetBoundingBox.Max)

            OnActionGeneral = False
            UnderSaveUndoAction(Me, False, "Copy to layer")
            ActiveDoc.DisableRedraw = False
            ActiveDoc.Redraw(True)

        End If
    End Sub

    ''' <summary>
    ''' Repeats the last drawing command by clicking its button again, and does nothing if no
    ''' command has run yet.
    ''' </summary>
    Private Sub ResentToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ResentToolStripMenuItem.Click
        If _DrawingCommands.LastItem Is Nothing = False Then _DrawingCommands.LastItem.PerformClick()
    End Sub

    ''' <summary>
    ''' Like the menu items after it, this forwards to the matching toolbar button in
    ''' _DrawingCommands and does nothing while OnActionGeneral is set.
    ''' </summary>
    Private Sub CopyToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CopyToolStripMenuItem.Click
        If OnActionGeneral = False Then
            _DrawingCommands.ToolStripButtonCopy.PerformClick()
        End If

    End Sub
    Private Sub MoveToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MoveToolStripMenuItem.Click
        If OnActionGeneral = False Then
            _DrawingCommands.ToolStripButtonMove.PerformClick()
        End If
    End Sub
    Private Sub EraseToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EraseToolStripMenuItem.Click
        If OnActionGeneral = False Then
            _DrawingCommands.ToolStripButtonErase.PerformClick()
        End If
    End Sub
    Private Sub RotateToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RotateToolStripMenuItem.Click
        If OnActionGeneral = False Then
            _DrawingCommands.ToolStripButtonRotate.PerformClick()
        End If
    End Sub
    Private Sub TrimToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TrimToolStripMenuItem.Click
        If OnActionGeneral = False Then
            _DrawingCommands.ToolStripButtonTrim.PerformClick()
        End If
    End Sub


    Private Sub MirrorToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MirrorToolStripMenuItem.Click
        If OnActionGeneral = False Then
            _DrawingCommands.ToolStripButtonMirror.PerformClick()
        End If
    End Sub

    Private Sub ScaleToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ScaleToolStripMenuItem.Click
        If OnActionGeneral = False Then
            _DrawingCommands.ToolStripButtonScale.PerformClick()
        End If
    End Sub

    Private Sub ExplodeToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExplodeToolStripMenuItem.Click
        If OnActionGeneral = False Then
            _DrawingCommands.ToolStripButtonExplode.PerformClick()
        End If
    End Sub


    ''' <summary>
    ''' Points "DXF_BLOCK_" blocks at a folder the user picks, reloads them, and lists the files
    ''' that could not be reloaded.
    ''' </summary>
    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles ToolStripButtonReloadXreferences.Click
        Try
            MessageBox.Show("Please select the folder the extenal references are located...", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Dim dlgopen As New FolderBrowserDialog
            Dim res = dlgopen.ShowDialog()
            If res = DialogResult.OK Then
                Me.Cursor = Cursors.WaitCursor
                ' SupportPath is a semicolon-separated list, so a separator is added before the
                ' new folder is appended; for example "A" becomes "A;B" when B is picked.
                If ActiveDoc.SupportPath.EndsWith(";") = False Then
                    ActiveDoc.SupportPath += ";"
                End If

                ActiveDoc.SupportPath += dlgopen.SelectedPath
                Dim failed As New List(Of String)

                For Each ent As vdFigure In ActiveDoc.Model.Entities
                    If TypeOf ent Is vdInsert AndAlso ent.Deleted = False Then
                        Dim ins As vdInsert = ent

                        ' Only blocks whose name starts with "DXF_BLOCK_" are relinked; the file
                        ' name is kept and only the folder part of the path is replaced.
                        If ins.Block.Name.StartsWith("DXF_BLOCK_") Then
                            Dim filename = Path.GetFileName(ins.Block.ExternalReferencePath)
                            ins.Block.ExternalReferencePath = dlgopen.SelectedPath + "\" + filename
                            ' Undo recording is disabled during the reload and restored by
                            ' PopEnable after the inner Try, so a reload that throws still
                            ' re-enables it.
                            ActiveDoc.UndoHistory.PushEnable(False)
                            Try
                                ins.Block.XrefReLoad()
                                ins.Block.Update()
                                ins.Update()
                                ' A reload that throws nothing but leaves ExternalReference empty
                                ' also counts as a failure.
                                If ins.Block.ExternalReference Is Nothing Then failed.Add(filename)
                            Catch ex As Exception
                                failed.Add(filename + ": " + ex.Message)
                            End Try

                            ActiveDoc.UndoHistory.PopEnable()
                        End If
                    End If
                Next

                ActiveDoc.Redraw(True)
                If failed.Count > 0 Then
                    MessageBox.Show("The following external references could not be reloaded:" + Environment.NewLine + String.Join(Environment.NewLine, failed), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
                MessageBox.Show("Please save and re-open the project for the changes to appear", "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If

        Catch ex As Exception
            MessageBox.Show("Error: " + ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ' Placed after the Try, so the cursor is reset after an error as well as after success.
        Me.Cursor = Cursors.Default
    End Sub
#End Region

#Region "ActiveDoc Events"

    ''' <summary>
    ''' Cancels an object snap whose point lies too far from the cursor on screen, after forcing the
    ''' snap's z to 0.
    ''' </summary>
    Private Sub ActiveDoc_OnFilterOsnap(sender As Object, args As MiviTro.Professional.vdEventArgs.FilterOsnapEventArgs) Handles ActiveDoc.OnFilterOsnap
        If Not args.ObjectSnap Is Nothing Then
            args.ObjectSnap.z = 0
        End If
        Dim MousePosition As Point
        MousePosition = Me.BaseControl.PointToClient(System.Windows.Forms.Cursor.Position)

        Dim cursorPosition As gPoint
        ' The mouse position is converted from control pixels to CCS and then to world
        ' coordinates, so it can be compared with the snap point in view space below.
        cursorPosition = ActiveDoc.User2WorldMatrix.Transform(ActiveDoc.CursorPosCCS(MousePosition))


        Dim ObjectSnap As New gPoint

        ' The snap is copied so args.ObjectSnap is not moved; the copy's z is zeroed, it is mapped
        ' through View2WorldMatrix, and it is mapped back below with World2ViewMatrix.
        ObjectSnap.CopyFrom(args.ObjectSnap)
        ObjectSnap.z = 0
        ObjectSnap = ActiveDoc.View2WorldMatrix.Transform(ObjectSnap)

        Dim _PickSize As Integer = ActiveDoc.GlobalRenderProperties.PickSize

        Dim p1 As gPoint = ActiveDoc.World2ViewMatrix.Transform(ObjectSnap) 'the unique point that an osnap is caught 
        Dim p2 As gPoint = ActiveDoc.World2ViewMatrix.Transform(cursorPosition) 'the unique "cursor" we "see" but it is in the world plane
        Dim dist As Double = p1.Distance2D(p2)
        ' The threshold is ten times the pick size in pixels, converted to drawing units by
        ' PixelSize; for example, PickSize 5 and PixelSize 0.02 give 5*10*0.02 = 1.0, so a snap
        ' more than 1.0 away in 2D is cancelled.
        Dim pickSize As Double = (_PickSize * 10) * (ActiveDoc.ActiveActionRender).PixelSize
        If dist > pickSize Then args.Cancel = True : Exit Sub
    End Sub
#End Region

#Region "BaseControl Events"

    ''' <summary>
    ''' cancel is set first, so it is True on every path, including the early exit while an action
    ''' is running.
    ''' </summary>
    Private Sub BaseControl_vdMouseDoubleClick(e As MouseEventArgs, ByRef cancel As Boolean) Handles BaseControl.vdMouseDoubleClick
        cancel = True
        If OnActionGeneral Then Exit Sub


        Dim point As Point = e.Location
        ' Negative X or Y values are made positive before the entity under the point is looked up.
        point.X = Math.Abs(point.X)
        point.Y = Math.Abs(point.Y)
        ActiveDoc.CCS_CursorPos()
        Dim fig As vdFigure = Nothing
        fig = ActiveDoc.Model.GetEntityFromPoint(point, ActiveDoc.GlobalRenderProperties.PickSize, False)

        If fig Is Nothing = False Then
            If TypeOf fig Is CustomVDFObjects.Schematic.SchematicContentFigure Then
                ' Schematic content figures are edited in place as text, and the handler returns
                ' early.
                EditPlanContentText(fig, point)
                Exit Sub
            ElseIf TypeOf fig Is BaseSymbol Then
                ' Any other BaseSymbol opens a modal SymbolProperties dialog for that single
                ' figure.
                Dim frm As New SymbolProperties
                frm.Plan = Me
                frm.Fig = fig
                frm.ShowDialog(Me)
            ElseIf (TypeOf fig Is vdMText) Or (TypeOf fig Is vdText) Then
                Dim t As TextEditor
                t = New TextEditor
                t.TextEntity = fig
                t.ShowDialog(Me)

                ' If the editor reports re_select, selections are cleared and the editor opens
                ' once more on the entity it returned.
                If t.re_select = True Then
                    _DrawingCommands.ClearSelections()
                    Dim fig_again As vdFigure = t.TextEntity
                    t = New TextEditor
                    t.TextEntity = fig_again
                    t.ShowDialog(Me)
                End If
            End If

        End If

    End Sub

#End Region

#Region "Properties View"

    Private Sub PropertiesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PropertiesToolStripMenuItem.Click
        Me.TabControl1.SelectTab(TabPageProperties)
    End Sub
#End Region

#Region "Symbol Context Menu properties"

    ''' <summary>
    ''' Opens SymbolProperties on the BaseSymbols in the grip selection: one symbol goes in Fig, two
    ''' or more go in Figs, and other figures are ignored.
    ''' </summary>
    Private Sub ToolStripMenuItemPropertiesSymbols_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItemPropertiesSymbols.Click
        Dim selection As vdSelection = _DrawingCommands.GetGripSelection(False)
        Dim syms_selected As New List(Of BaseSymbol)
        If selection Is Nothing = False AndAlso selection.Count > 0 Then

            For Each f As vdFigure In selection
                If TypeOf f Is BaseSymbol Then
                    syms_selected.Add(f)
                End If
            Next
        End If


        If syms_selected.Count > 0 Then
            Dim frm As New SymbolProperties
            frm.Plan = Me
            If syms_selected.Count = 1 Then
                frm.Fig = syms_selected.Item(0)
            Else
                frm.Figs = syms_selected
            End If
            frm.ShowDialog()
        Else
            ' Shown when the grip selection holds no BaseSymbol, including when there is no
            ' selection at all.
            MessageBox.Show("Please select a symbol or wire first.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub
#End Region

#Region "All Measurements"

    Private Sub ToolStripButtonAllApply_Click(sender As Object, e As EventArgs) Handles ToolStripButtonAllApply.Click
        _main.Cursor = Cursors.WaitCursor
        ' Pending grid edits are committed first, so values still being typed are included before
        ' measurements are applied to every group.
        DataGridViewGroupSymbols.EndEdit()
        DataGridViewGroupWires.EndEdit()
        DataGridViewGroups.EndEdit()


        ' The three entries of applyState are handed back to EndApplyMeasurements in the same
        ' order.
        Dim applyState = StartApplyMeasurements("Apply plan design measurements")

        Dim changed_any As Boolean
        For Each g As vdGroup In Groups

            ' Or does not short-circuit, so ApplyGroupMeasurements runs for every group even after
            ' one has reported a change.
            changed_any = changed_any Or ApplyGroupMeasurements(g, 0)
        Next


        EndApplyMeasurements(applyState(0), applyState(1), applyState(2), True)

        _main.Cursor = Cursors.Default


    End Sub

#End Region

#Region "Labels"
    ''' <summary>
    ''' For each live GeneralSymbol that is not a WireLine, whose NodeName is a known circuit, whose
    ''' circuit prefix is shown and whose label is not empty, the label becomes that circuit
    ''' element's PlanPrefix.
    ''' </summary>
    Private Sub ButtonLabelsToSchematic_Click(sender As Object, e As EventArgs) Handles ButtonLabelsToSchematic.Click
        Dim Tobe_renamed As New Dictionary(Of element, String) 'El circuit, new label
        ' The circuit map is rebuilt first so CircuitNameToNode matches the current schematic.
        scir.PopulateCircuits()
        For Each fig As vdFigure In ActiveDoc.Model.Entities
            If fig.Deleted = False AndAlso TypeOf fig Is GeneralSymbol AndAlso (TypeOf fig Is WireLine = False) Then
                Dim sym = CType(fig, GeneralSymbol)
                If sym.NodeName Is Nothing = False AndAlso scir.CircuitNameToNode.ContainsKey(sym.NodeName) Then
                    ' The first symbol found for a circuit wins; if two symbols on one circuit
                    ' carry "L1" then "L2" in entity order, the prefix becomes "L1".
                    If sym._Text Is Nothing = False AndAlso sym._ShowCircuitPrefix = True AndAlso sym._Text.Label Is Nothing = False AndAlso sym._Text.Label.Length > 0 AndAlso Tobe_renamed.ContainsKey(scir.CircuitNameToNode(sym.NodeName)) = False Then
                        Tobe_renamed.Add(CType(scir.CircuitNameToNode(sym.NodeName), element), sym._Text.Label)
                    End If
                End If
            End If
        Next
        If Tobe_renamed.Count > 0 Then
            ' Tree redraws are suspended while prefixes change and resumed after the loop.
            _main.Treeview1.BeginUpdate()
            UnderSaveUndoAction(Me, True, "Apply schematic changes")

            UnderSaveUndoAction(Me, False, "Apply schematic changes")
            _main.Cursor = Cursors.WaitCursor
            Dim applyState = StartApplyMeasurements("Apply plan prefix")

            For Each el In Tobe_renamed.Keys
                el.PlanPrefix = Tobe_renamed(el)
                ' Only the element selected in the tree has its open editor updated; flag_load is
                ' saved, set to 0 while the text boxes are written, and then restored.
                If CType(el, TreeNode).IsSelected Then
                    ' CircuitDatabase elements update the database circuit editor, and all other
                    ' elements update the final circuit editor.
                    If TypeOf el Is CircuitDatabase Then
                        Dim previous_flag_load As Integer = _main.DBCircuitEditor1.flag_load
                        _main.DBCircuitEditor1.flag_load = 0
                        _main.DBCircuitEditor1.TextBoxPrefix.Text = el.PlanPrefix
                        _main.dbloads.TextBox.Text = el.Description 'we need to update at least his descr cause the prefix changes
                        _main.VoltageDropInfoPanel.TextBox.Text = el.Description
                        _main.DBCircuitEditor1.flag_load = previous_flag_load
                    Else
                        Dim previous_flag_load As Integer = _ActiveMain().FinalCircuitEditor1.flag_load
                        _main.FinalCircuitEditor1.flag_load = 0
                        _main.FinalCircuitEditor1.TextBoxPrefix.Text = el.PlanPrefix
                        _main.FinalCircuitEditor1.flag_load = previous_flag_load
                        _main.VoltageDropInfoPanel.TextBox.Text = el.Description 'we need to update at least his descr cause the prefix changes
                    End If
                End If

            Next
            _main.Treeview1.EndUpdate()

            EndApplyMeasurements(applyState(0), applyState(1), applyState(2), False)
            _main.Cursor = Cursors.Default
        End If

    End Sub

    ''' <summary>
    ''' Groups whose name maps to an element get that element's PlanPrefix on their symbols plus Way
    ''' and Feeder XProperties; all other groups have Way and Feeder set to "".
    ''' </summary>
    Private Sub ButtonLabelsFromSchemactic_Click(sender As Object, e As EventArgs) Handles ButtonLabelsFromSchemactic.Click
        Me.Cursor = Cursors.WaitCursor
        ' Circuits are refreshed first so the lookups in scir match the schematic.
        RefreshCircuits()
        ActiveDoc.DisableRedraw = True
        UnderSaveUndoAction(Me, True, "Fix labels from schematic")
        For Each grp As vdGroup In ActiveDoc.Groups
            If scir.CircuitNameToNode.ContainsKey(grp.Name) Then
                If TypeOf scir.CircuitNameToNode(grp.Name) Is element Then
                    For Each fig As vdFigure In grp
                        ' Figures with no document are attached to ActiveDoc before they are
                        ' changed.
                        If fig.Document Is Nothing Then fig.SetUnRegisterDocument(ActiveDoc)
                        If TypeOf fig Is GeneralSymbol = True Then

                            Dim sym As GeneralSymbol = fig
                            sym.PrefixString = CType(scir.CircuitNameToNode(grp.Name), element).PlanPrefix
                        End If
                    Next
                    grp.XProperties.Item("Way") = CType(scir.CircuitNameToNode(grp.Name), element).WaysPosition
                    Dim under_el = CType(scir.CircuitNameToNode(grp.Name), element).Parent
                    ' Feeder comes from the parent's Text for a supply or its PlanPrefix for a
                    ' CircuitDatabase; any other parent leaves Feeder unchanged.
                    If TypeOf under_el Is supply Then
                        grp.XProperties.Item("Feeder") = CType(under_el, supply).Text
                    ElseIf TypeOf under_el Is CircuitDatabase Then
                        grp.XProperties.Item("Feeder") = CType(under_el, CircuitDatabase).PlanPrefix
                    End If
                Else
                    grp.XProperties.Item("Way") = ""
                    grp.XProperties.Item("Feeder") = ""
                End If
            Else
                grp.XProperties.Item("Way") = ""
                grp.XProperties.Item("Feeder") = ""
            End If

            ' A second pass over every group, matched or not, rebuilds the text of symbols that
            ' are not WireLines with refreshText and then reset_text.
            For Each fig As vdFigure In grp
                If fig.Document Is Nothing Then fig.SetUnRegisterDocument(ActiveDoc)

                If TypeOf fig Is BaseSymbol AndAlso (TypeOf fig Is WireLine = False) Then
                    Dim sym As BaseSymbol = fig
                    sym.refreshText(True)
                    sym.reset_text()
                End If
            Next
        Next
        UnderSaveUndoAction(Me, False, "Fix labels from schematic")
        ActiveDoc.DisableRedraw = False
        ActiveDoc.Redraw(True)
        Me.Cursor = Cursors.Default


    End Sub

#End Region


    ''' <summary>
    ''' Serves both nav bars, so that expanding one group collapses every other group in the same
    ''' control.
    ''' </summary>
    Private Sub NavBarControlDesign_GroupExpanded(sender As Object, e As NavBarGroupEventArgs) Handles NavBarControlDesign.GroupExpanded, NavBarControlSymbolWireProperties.GroupExpanded
        If e.Group Is Nothing = False Then
            If underExpNavGroup = True Then
                Exit Sub
            End If
            ' underExpNavGroup blocks re-entry into this handler while the other groups are being
            ' collapsed.
            underExpNavGroup = True
            For Each gr As NavBarGroup In sender.Groups
                If gr Is e.Group = False Then
                    gr.Expanded = False
                End If
            Next
            underExpNavGroup = False
        End If
    End Sub

End Class
