' Handles the main form's redo command and the tree view's structural requests: copying,
' inserting, removing and occupying circuit positions. It also refreshes node text and colours,
' resets time-current curves, and collects what exceeds the database and circuit limits. The redo
' handler checks its guards, then suspends tree updates, redraw and selection events and runs
' MainRedo. Afterwards it restores the selection, the layer frame and the expansion, and
' recalculates only when MainRedo asks for it. The slot handlers keep each non-switchboard board's
' child list as fixed positions: a placed circuit replaces one spare per phase, and a removed one
' leaves spares behind.
Imports MiviTro.Professional.Control
Imports Electrical2OMeditionFunctions
Imports JalnoRix
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Render
Imports MiviTro.Geometry
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Elements
Imports PelmeRa.vdFigures
Imports vdFigures = PelmeRa.vdFigures

Partial Public Class main
    Inherits System.Windows.Forms.Form
    Implements ElectricalOMCommon.Undo.IUndoRedo
    Implements ElectricalOMCommon.Undo.IUndoHistoryOwner



    Public Sub RedoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RedoToolStripMenuItem.Click
        ' When plan undo/redo is not allowed and the plan tab is showing beside the schematic,
        ' redo goes to the plan's own redo button. When it is allowed, redo only proceeds if the
        ' next redo step's description is one of the plan's actions.
        If Me.AllowUndoRedoFromPlan = False Then
            If Not Me.PlanIfBuilt Is Nothing AndAlso Not Me.TabPlan Is Nothing AndAlso Me.TabControl2.SelectedTab Is Me.TabPlan AndAlso Me.TabControl2.Contains(Me.TabPageSchematic) Then
                Me.Plan._DrawingCommands.ToolStripButtonRedo.PerformClick()
                Exit Sub
            End If
        Else
            If Me.UndoObjectsHistory.HasRedo = False OrElse Me.UndoActionsFromPlan.Contains(Me.UndoObjectsHistory.NextRedoDescription) = False Then
                Exit Sub
            End If
        End If

        ' Nothing runs during a calculation update, while closing, or without a schematic root, so
        ' a redo request in those states is silently ignored.
        If Not Me.underUpdateCalcs AndAlso Me.UnderCloasing = False AndAlso Not Me._schematics_control Is Nothing AndAlso Not Me._schematics_control._ptr_root Is Nothing Then
            PelmeRa.RootContainer._MouseOverFigure = Nothing
            Me._schematics_control.SymbolPropertyShape = Nothing
            ' In drawing mode the drawing's own redo handles the request, and the tree and undo
            ' history stay untouched.
            If Me._schematics_control._ptr_root.DrawingMode Then
                Me._schematics_control._DrawingCommands.ToolStripButtonRedo.PerformClick()
                Exit Sub
            Else
                ' Without a redo step, only the Undo_Old global keeps the request alive. A redo is
                ' also refused while the mouse is down on the drawing.
                If Me.UndoObjectsHistory.HasRedo = False AndAlso Not ElectricalOMCommon.GlobalData.Undo_Old Then Exit Sub

                If Me._schematics_control._ptr_root.MouseDown Then
                    Exit Sub
                End If
            End If

            ' The current selection and layer index are captured before the redo so the selection
            ' can be restored and a layer change detected afterwards.
            Dim NextSelectedDbNode As ElectricalOMCommon.Tree.TreeNode = TreeView1.SelectedNode
            Dim temp_layer As ElectricalOMCommon.supply = ActiveSupply


            Dim ComboBoxLayerIndex As Integer = Me.LayersComboBox.SelectedIndex
            ' The '*' change markers are removed from both tab titles; isSave is set to '*' again
            ' at the end instead.
            If Me.TabPageCircuitEdit.Text.Contains("*") Then
                Me.TabPageCircuitEdit.Text = Me.TabPageCircuitEdit.Text.Replace("*", "")
            End If
            If Me.TabPageDiscriminationStudy.Text.Contains("*") Then
                Me.TabPageDiscriminationStudy.Text = Me.TabPageDiscriminationStudy.Text.Replace("*", "")
            End If
            Me._schematics_control._ptr_root._ActivePolyline = Nothing
            Me._schematics_control._ptr_root._ActivePolylineShape = Nothing

            Me.Cursor = Cursors.WaitCursor

            ' This flag stays set until the tree, frame and layer combo have been refreshed,
            ' before the panel refresh and the recalculation.
            Me.mainUnderUndoRedo = True


            ' Emptied so the expansion loop after the redo does not reuse nodes from an earlier
            ' pass.
            Me.itemsForExpand.Clear()


            ' Zoom-to-node is switched off during the redo and restored from the follow-selection
            ' button afterwards.
            Me._TreeView1.ZoomToNodeAllow = False
            Me._TreeView1.mainUnderUndoRedoForZoomSelectedNode = True

            Me.TreeView1.BeginUpdate()

            If ElectricalOMCommon.Electrical2OMeditionFunctions.lang = "_en" Then
                Me.ToolStripStatusLabel1.Text = "Redoing..."
            Else
                Me.ToolStripStatusLabel1.Text = "Επανάληψη..."
            End If

            Me.StatusStrip1.Refresh()

            Me.TreeView1.UndoRedo()

            ' The Guid from DisableRedraw must be passed back to EnableRedraw near the end of this
            ' method. Any early exit added after this point would leave drawing disabled.
            Dim lock As Guid = Me.__schematics_control._ptr_root.DisableRedraw()

            Me.TreeView1.SkipTreeSelectEvent = True

            PelmeRa.RootContainer._UnderUndoRedo = True
            ' MainRedo returns whether calculations must be rerun. The all-supplies flag is read
            ' right away, while it still describes this step.
            Dim needUpdateCalcs As Boolean = MainRedo()
            Dim UndoObjectsHistory_step_done_recalculates_all_supplies As Boolean = Me.UndoObjectsHistory._step_done_recalculates_all_supplies

            PelmeRa.RootContainer._UnderUndoRedo = False

            ' The old selection is restored only when the redo left nothing selected and the node
            ' still belongs to this tree.
            If TreeView1.SelectedNode Is Nothing AndAlso Not NextSelectedDbNode Is Nothing AndAlso NextSelectedDbNode.TreeView Is TreeView1 Then
                TreeView1.SelectedNode = NextSelectedDbNode
            End If
            Me.TreeView1.SkipTreeSelectEvent = False

            Me.TreeView1.StopUndoRedo()

            ' The frame is rebuilt for the layer held in the selected combo item's Tag, or cleared
            ' when no layer is selected.
            If Not Me.LayersComboBox.SelectedItem Is Nothing Then
                Me._schematics_control._ptr_root.FixFrame(CType(Me.LayersComboBox.SelectedItem.Tag, MiviTro.Professional.vdPrimaries.vdLayer))
                Me.SetProjectInfoToFrame()
            Else
                Me._schematics_control._ptr_root.FixFrame(Nothing)
            End If

            Me.RefreshSelectedCircuitDetailsRow()
            Me.RefreshUndoRedoStatus()

            Me.FixPages()
            ' Called directly with no sender so the usual layer-change refresh runs for the layer
            ' left after the redo.
            Me.LayersComboBox_SelectedIndexChanged(Nothing, Nothing)

            Me.mainUnderUndoRedo = False

            Me.refresh_panel()

            Me._TreeView1.ZoomToNodeAllow = Me.ToolStripButtonFollowSelection.Checked

            For Each item As ElectricalOMCommon.Tree.TreeNode In Me.itemsForExpand
                If Not item Is Nothing Then item.Expand()
            Next
            If Not ActiveSupply Is Nothing Then ActiveSupply.Expand()

            ' Errors while syncing the layer or zooming are swallowed so the rest of the cleanup,
            ' including EnableRedraw, still runs.
            Try
                If Not TreeView1.SelectedNode Is Nothing AndAlso Not TreeView1.SelectedNode.ExtendedTag Is Nothing Then
                    If TreeView1.SelectedNode.ExtendedTag.Layer IsNot Nothing AndAlso Not Me.LayersComboBox.SelectedItem Is Nothing AndAlso Not Me.LayersComboBox.SelectedItem.Tag Is TreeView1.SelectedNode.ExtendedTag.Layer Then
                        Me._schematics_control._ptr_root._layer_selected()
                    End If

                    ' ZoomAll runs only when both the old and new layer indices are valid and
                    ' differ, for example from 0 to 2, but not from -1 to 2.
                    If ComboBoxLayerIndex <> Me.LayersComboBox.SelectedIndex AndAlso ComboBoxLayerIndex >= 0 AndAlso Me.LayersComboBox.SelectedIndex >= 0 Then
                        Me._schematics_control.ActiveDoc.ZoomAll()
                    End If

                End If
            Catch ex As Exception

            End Try


            Me._TreeView1.mainUnderUndoRedoForZoomSelectedNode = False


            Me.TreeView1.ClearMultiSelectrs()

            If Not Me.TreeView1.SelectedNode Is Nothing Then Me.TreeView1.SelectedNode.EnsureVisible()
            Me.TreeView1.EndUpdate()
            ' Recalculation runs with the change-of-phase handler locked. When the redo step
            ' touched every supply, _LocalActiveSupplyForCalcs is cleared first. AfterSelect is
            ' then called by hand so the details show the new results.
            If needUpdateCalcs Then
                Dim lock1 As Guid = Me.__schematics_control._ptr_root.DisableChangeOfPhaseHandler
                If UndoObjectsHistory_step_done_recalculates_all_supplies Then
                    _LocalActiveSupplyForCalcs = Nothing
                End If
                Me.updatecalcs(True)
                Me.__schematics_control._ptr_root.EnableChangeOfPhaseHandler(lock1)
                If Not Me.TreeView1.SelectedNode Is Nothing Then
                    Me.TreeView1_AfterSelect(Nothing, New TreeViewEventArgs(Me.TreeView1.SelectedNode))
                End If
            Else
                Me.SetCircuitDetails()
            End If

            ' The arc-flash view gets the selected node's circuits when it sits outside its tab,
            ' or when its tab is the one showing.
            If HasArcAddOn Then
                If Me.ArcFlash.Parent IsNot Me.TabArc AndAlso Not Me.TreeView1.SelectedNode Is Nothing Then
                    Me.ArcFlash.SetCircuits(Me.TreeView1.SelectedNode)
                ElseIf Me.TabControl2.SelectedTab Is Me.TabArc AndAlso Not Me.TreeView1.SelectedNode Is Nothing Then
                    Me.ArcFlash.SetCircuits(Me.TreeView1.SelectedNode)
                End If
            End If
            Me.__schematics_control._ptr_root.EnableRedraw(lock, True)

            Me._schematics_control._ptr_root._UnderOrthogonalMove = False

            ' Marks the project as changed, whatever the redo did.
            Me.isSave = "*"
            If Not Me._schematics_control Is Nothing AndAlso Not Me._schematics_control._ptr_root Is Nothing Then
                Me._schematics_control._ptr_root._call_garbage_collector()
            End If

            Me.Cursor = Cursors.Default

        End If
    End Sub

    Private Sub ΡυθμίσειςToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ΡυθμίσειςToolStripMenuItem.Click
        ' The dialog's flags are reset before it opens, so after it closes they show only what
        ' changed in this session.
        Me.Options.main = Me
        Me.Options.updateCalcs = False
        Me.Options.notificationForLang = False
        Me.Options.notificationForColors = False
        Me.Options.LoadSetOptions(True)
        ' ExcludeTolerance is captured before the dialog so a change can be detected afterwards.
        Dim _oldexcludetolerance As Boolean = ElectricalOMCommon.GlobalData.ExcludeTolerance

        Me.Options.ShowDialog(Me)
        Try

            If Me.Options.ProjectInfoControl1.HasChanges Then
                Me.SetProjectInfoToFrame()
                Me.Options.ProjectInfoControl1.HasChanges = False
                Me.isSave = "*"
            End If

            If Me.Options.updateCalcs Then
                Me.Cursor = Cursors.WaitCursor
                ' When ExcludeTolerance changed, the curves of every supply's main board tree are
                ' cleared before the recalculation.
                If _oldexcludetolerance <> ElectricalOMCommon.GlobalData.ExcludeTolerance Then
                    For Each sup As ElectricalOMCommon.supply In Me.TreeView1.Nodes
                        If Not sup.MainDb Is Nothing Then
                            Me.ResetTimeCurrentCurves(sup.MainDb)
                        End If
                    Next
                End If
                Me.updatecalcs(False)
                Me.Cursor = Cursors.Default
            End If

        Catch ex As Exception

        End Try

    End Sub


    ''' <summary>
    ''' Clears the board's own and incomer curves, then each child's curves. It recurses into child
    ''' nodes of type db, so the whole subtree below d is reset.
    ''' </summary>
    Public Sub ResetTimeCurrentCurves(ByVal d As ElectricalOMCommon.db)
        d.TimeAmperesCurve = Nothing
        d.TimeAmperesCurveEarth = Nothing
        d.IncomersTimeAmperesCurve = Nothing
        d.IncomersTimeAmperesCurveEarth = Nothing
        For Each item As ElectricalOMCommon.element In d.Nodes
            item.TimeAmperesCurve = Nothing
            item.TimeAmperesCurveEarth = Nothing
            If item.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.db Then
                Me.ResetTimeCurrentCurves(item)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Children that have an Rvt_Key are coloured fuchsia while highlighting is on; all others
    ''' become transparent. The node text is rebuilt with the current tree show options in both
    ''' cases.
    ''' </summary>
    Public Shared Sub RefreshRevitNodes(ByVal el As element, ByVal HighlightRevitElements As Boolean, _main As main)
        If Not el.Rvt_Key Is Nothing AndAlso HighlightRevitElements <> 0 Then
            CType(el, ElectricalOMCommon.Tree.TreeNode).BackColor = Color.Fuchsia
        Else
            CType(el, ElectricalOMCommon.Tree.TreeNode).BackColor = Color.Transparent
        End If

        ElectricalOMCommon.element.SetNodeText(el, True, _main.getTreeShowOptions(True), False)
    End Sub

    ''' <summary>
    ''' Walks a board subtree depth-first. A board's own note is refreshed with False, while element
    ''' and spare children pass the opening flag. Other node types are skipped.
    ''' </summary>
    Public Shared Sub Refresh_Node(db As element, ByVal FromRevit As Boolean, ByVal HighlightRevitElements As Boolean, _main As main, ByVal opening As Boolean)
        db.RefreshNote(False)
        If FromRevit Then RefreshRevitNodes(db, HighlightRevitElements, _main)
        For Each x As ElectricalOMCommon.Tree.TreeNode In db.Nodes
            If x.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.db Then
                Refresh_Node(x, FromRevit, HighlightRevitElements, _main, opening)
            ElseIf x.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.element OrElse x.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.spare Then
                CType(x, element).RefreshNote(opening)
                If FromRevit Then RefreshRevitNodes(x, HighlightRevitElements, _main)
            End If
        Next
    End Sub
    ''' <summary>
    ''' The walk starts at the active supply's first child, and only when the supply has children
    ''' and a MainDb.
    ''' </summary>
    Private Sub refresh_tree()
        If Not Me.ActiveSupply Is Nothing Then
            Me.ActiveSupply.RefreshNote(Me._TreeView1)
            If Me.ActiveSupply.Nodes.Count > 0 AndAlso Not Me.ActiveSupply.MainDb Is Nothing Then
                Refresh_Node(Me.ActiveSupply.Nodes.Item(0), Me.RevitAddInEnabled, Me.ProjectData.Revit_HighLightNodes, Me, Me.FromOpen)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Fills the frame file and scale only when the size text exactly matches a paper-size entry;
    ''' otherwise the ByRef outputs keep their incoming values.
    ''' </summary>
    Sub _frame_size_index(_frame_size As String, ByRef _frame_file As String, ByRef _scale_factor As Double) Handles _TreeView1._NeedsFrameInformation
        Dim index As Integer = ToolStripComboBoxPaperSize.FindStringExact(_frame_size)
        If index > -1 Then
            _frame_file_and_scale_from_index(index, _frame_file, _scale_factor)
            _scale_factor = _frame_scale_factor_from_paper_scale(_scale_factor)
        End If
    End Sub
    ''' <summary>
    ''' __NeedsUpdateFrameIndex is held True while the combo and button change, so their handlers
    ''' can tell the change came from here. If the button already matches, setting Checked would
    ''' raise no change event, so the frame info is pushed directly.
    ''' </summary>
    Sub _frame_size_update(_frame_size As String, visible As Boolean) Handles _TreeView1._NeedsUpdateFrameIndex
        Dim index As Integer = ToolStripComboBoxPaperSize.FindStringExact(_frame_size)
        If index > -1 Then
            Me.__NeedsUpdateFrameIndex = True
            Me.ToolStripComboBoxPaperSize.SelectedIndex = index
            If Me.ToolStripButtonShowFrame.Checked = visible Then
                Me.SetProjectInfoToFrame()
            Else
                Me.ToolStripButtonShowFrame.Checked = visible
            End If
            Me.__NeedsUpdateFrameIndex = False
        End If
    End Sub

    Public Function getSelectedTreeNode() As ElectricalOMCommon.Tree.TreeNode
        If Not Me.TreeView1.SelectedNode Is Nothing Then
            Return Me.TreeView1.SelectedNode
        End If

        Return Nothing
    End Function

    Sub _make_active_supply(node As ElectricalOMCommon.Tree.TreeNode) Handles _TreeView1.MakeActiveSupply
        ' The previous supply is recorded for undo before the switch. Then all supplies are
        ' recalculated, and the pending recalculation list starts empty.
        Me.AddUndoItem(New ActiveSupplyAction(Me, Me.ActiveSupply))
        Me.ActiveSupply = node
        Me.RecalculateAllSupplies()
        Me.SuppliesToRecalculate = New List(Of ElectricalOMCommon.supply)
    End Sub

    Sub _copy_element(node As ElectricalOMCommon.Tree.TreeNode, ByRef out As ElectricalOMCommon.Tree.TreeNode) Handles _TreeView1._NeedCopyElement
        out = Me.copy_element(node, False, False, Nothing, False)
    End Sub

    Sub _copy_switchboard(node As ElectricalOMCommon.Tree.TreeNode, ByRef out As ElectricalOMCommon.Tree.TreeNode) Handles _TreeView1._NeedCopyDistributionCircuit
        out = Me.copy_db(node, False, True, False, False, Nothing, False, Nothing, Nothing, Nothing, 0)
    End Sub

    ''' <summary>
    ''' A node that is not a supply is copied as a switchboard. The copy always takes the source's
    ''' image indices.
    ''' </summary>
    Sub _copy_supply(node As ElectricalOMCommon.Tree.TreeNode, ByRef out As ElectricalOMCommon.Tree.TreeNode) Handles _TreeView1._NeedCopySupply
        If TypeOf node Is ElectricalOMCommon.supply Then
            out = Me.copy_supply(node, False, False, Nothing, False)
        Else
            Me._copy_switchboard(node, out)
        End If
        out.ImageIndex = node.ImageIndex
        out.SelectedImageIndex = node.SelectedImageIndex
    End Sub

    Sub _needs_make_occupied(node_index As Integer, phase As ElectricalOMCommon.Elements.Phase, parent As ElectricalOMCommon.Tree.TreeNode, node As ElectricalOMCommon.Tree.TreeNode) Handles _TreeView1.NeedsMakeOccupied
        ' A three-phase board needs three consecutive positions from node_index; every other phase
        ' needs one.
        Dim positionCount As Integer
        If phase = Phase.three Then
            positionCount = 3
        Else
            positionCount = 1
        End If
        For i As Integer = 1 To positionCount
            ' A missing position is created as a new spare. For example, a three-phase board at
            ' node_index 4 under a parent with 5 nodes finds position 4 and gets new spares at 5
            ' and 6.
            If Not parent.Nodes.Count - 1 >= node_index + i - 1 Then
                Dim new_spare As New ElectricalOMCommon.spare
                parent.Nodes.Insert(node_index + i - 1, new_spare)
            End If
            ' Each spare in the range is tied to the board through node.Tag. A non-spare position
            ' means the layout is inconsistent and only a message is shown.
            If TypeOf parent.Nodes(node_index + i - 1) Is ElectricalOMCommon.spare Then
                Dim spare As ElectricalOMCommon.spare = CType(parent.Nodes(node_index + i - 1), ElectricalOMCommon.spare)
                spare.OccupiedBySwitchboard = True
                spare.Switchboard = node.Tag
                ElectricalOMCommon.element._set_node_text(spare, False)
            Else
                'Warnings permotted from treeview control. Please correct the problem
                System.Windows.Forms.MessageBox.Show("No spare position found!", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
            End If
        Next
    End Sub
    Sub _needs_make_unoccupied(node_index As Integer, phase As ElectricalOMCommon.Elements.Phase, parent As ElectricalOMCommon.Tree.TreeNode, node As ElectricalOMCommon.Tree.TreeNode) Handles _TreeView1.NeedsMakeUnoccupied
        ' Switchboards do not track occupied spares, so there is nothing to release.
        If CType(parent, ElectricalOMCommon.db).isSwitchboard = True Then Exit Sub

        Dim switchboard As Object = node.Tag
        ' Frees every spare tied to this same board object, compared by reference, not only those
        ' near node_index.
        For i As Integer = 0 To parent.Nodes.Count - 1
            Dim spare As ElectricalOMCommon.spare = TryCast(parent.Nodes(i), ElectricalOMCommon.spare)
            If Not spare Is Nothing AndAlso spare.OccupiedBySwitchboard AndAlso spare.Switchboard Is switchboard Then
                spare.OccupiedBySwitchboard = False
                spare.Switchboard = Nothing
                ElectricalOMCommon.element._set_node_text(spare, False)
            End If
        Next
    End Sub
    Sub _needs_removal_from_parent_handler(parent_node As ElectricalOMCommon.Tree.TreeNode, node As ElectricalOMCommon.Tree.TreeNode) Handles _TreeView1.NeedsRemovalFromParentNode
        _needs_removal_handler_internal(parent_node, node)
    End Sub
    Sub _needs_removal_handler(node As ElectricalOMCommon.Tree.TreeNode) Handles _TreeView1.NeedsRemoval
        Dim parent As ElectricalOMCommon.Tree.TreeNode = node.Parent
        If Not parent Is Nothing Then
            _needs_removal_handler_internal(parent, node)
        End If
    End Sub
    ''' <summary>
    ''' Acts only when the node is a direct child of parent_node. Parents that are not boards and
    ''' switchboards simply drop the node. Other boards keep their positions by leaving spares.
    ''' </summary>
    Sub _needs_removal_handler_internal(parent_node As ElectricalOMCommon.Tree.TreeNode, node As ElectricalOMCommon.Tree.TreeNode)
        Dim nodes As Tree.ExtendedTreeNodeCollection = parent_node.Nodes
        If nodes.IndexOf(node) <> -1 Then
            Dim parent_db As ElectricalOMCommon.db = TryCast(parent_node, ElectricalOMCommon.db)
            If parent_db Is Nothing Then
                nodes.RemoveWithCircuit(node)
            Else
                If parent_db.isSwitchboard = True Then
                    nodes.RemoveWithCircuit(node)
                Else
                    ' A single-phase element is replaced by one spare at its index.
                    If CType(node, element).type = element.EnumType.SinglePhase Then
                        Dim _spare As New ElectricalOMCommon.spare()
                        parent_node.Nodes.Insert(node.Index, _spare)
                        nodes.RemoveWithCircuit(node)
                    ElseIf CType(node, element).type = element.EnumType.ThreePhase Then
                        Dim _spare1 As New ElectricalOMCommon.spare()
                        Dim _spare2 As New ElectricalOMCommon.spare()
                        Dim _spare3 As New ElectricalOMCommon.spare()
                        parent_node.Nodes.Insert(node.Index, _spare1)
                        parent_node.Nodes.Insert(node.Index + 1, _spare2)
                        parent_node.Nodes.Insert(node.Index + 2, _spare3)
                        nodes.RemoveWithCircuit(node)
                    End If
                End If
            End If
        End If
    End Sub
    Sub _needs_insertion_handler(node_index As Integer, phase As ElectricalOMCommon.Elements.Phase, parent As ElectricalOMCommon.Tree.TreeNode, node As ElectricalOMCommon.Tree.TreeNode) Handles _TreeView1.NeedsInsertion
        ' l is an Object so that type can be read late-bound for parents that are neither a
        ' switchboard board nor a supply.
        Dim l As Object = parent
        Dim db As ElectricalOMCommon.db = TryCast(parent, ElectricalOMCommon.db)
        Dim sup As ElectricalOMCommon.supply = TryCast(parent, ElectricalOMCommon.supply)
        Dim nodes As Tree.ExtendedTreeNodeCollection = parent.Nodes
        ' Switchboard boards and supplies take the node without giving up any spare.
        If Not db Is Nothing AndAlso db.isSwitchboard Then
            nodes.InsertWithCircuit(node_index, node)
            Return
        ElseIf Not sup Is Nothing Then
            nodes.InsertWithCircuit(node_index, node)
            Return
        ElseIf l.type = 1 Then
            nodes.InsertWithCircuit(node_index, node)
            parent.Nodes.RemoveAt(node_index + 1)
            Return
        End If
        ' Otherwise the node replaces one spare per phase it uses. For L1L2L3 at index k, it is
        ' inserted at k and RemoveAt(k+1) runs three times, removing the old positions k, k+1 and
        ' k+2.
        Dim nodes_to_remove As UInt32 = 0
        Select Case phase
            Case ElectricalOMCommon.Elements.Phase.L1
                nodes_to_remove = 1
            Case ElectricalOMCommon.Elements.Phase.L2
                nodes_to_remove = 1
            Case ElectricalOMCommon.Elements.Phase.L3
                nodes_to_remove = 1
            Case ElectricalOMCommon.Elements.Phase.L1L2
                nodes_to_remove = 2
            ' L1L3 keeps the middle position. With the node inserted at k, RemoveAt(k+1) removes
            ' the old L1 position, and RemoveAt(k+2) then removes the old L3 position, leaving the
            ' L2 spare between them. Unlike the other cases, this uses a plain Insert.
            Case ElectricalOMCommon.Elements.Phase.L1L3
                parent.Nodes.Insert(node_index, node)
                parent.Nodes.RemoveAt(node_index + 1)
                parent.Nodes.RemoveAt(node_index + 2)
                Return
            Case ElectricalOMCommon.Elements.Phase.L2L3
                nodes_to_remove = 2
            Case ElectricalOMCommon.Elements.Phase.L1L2L3
                nodes_to_remove = 3
        End Select
        nodes.InsertWithCircuit(node_index, node)
        For i As Integer = 1 To nodes_to_remove
            parent.Nodes.RemoveAt(node_index + 1)
        Next
    End Sub


    ''' <summary>
    ''' Counts boards depth-first across the shared ByRef counter. Boards past DBLimit are collected
    ''' whole. Within the limit, only circuits beyond CircuitsLimitPerDB are collected: with a limit
    ''' of 12 and 15 nodes, nodes 12 to 14.
    ''' </summary>
    Public Sub SetLimitDbAndCircuitsToRemove(ByVal n As ElectricalOMCommon.db, ByRef DbsCountForLimit As Integer, ByRef DbsToRemove As List(Of ElectricalOMCommon.db), ByRef CircuitsToRemove As List(Of ElectricalOMCommon.element))
        DbsCountForLimit += 1
        If DbsCountForLimit > Functions.DBLimit Then
            DbsToRemove.Add(n)
        ElseIf n.Nodes.Count > Functions.CircuitsLimitPerDB() Then
            For i As Integer = Functions.CircuitsLimitPerDB() To n.Nodes.Count - 1
                CircuitsToRemove.Add(n.Nodes(i))
            Next
        End If
        ' Child boards are visited whether or not this board was collected, so each board adds to
        ' the count.
        For Each item As ElectricalOMCommon.Tree.TreeNode In n.Nodes
            If TypeOf item Is ElectricalOMCommon.db Then
                SetLimitDbAndCircuitsToRemove(item, DbsCountForLimit, DbsToRemove, CircuitsToRemove)
            End If
        Next
    End Sub
End Class
