' Implements the "replace and keep" tree action on the main form, plus deep copying of supply
' nodes and helpers that follow copy sources. The menu handler reads the drag pair stored in
' _MainForm.e_dropnode and e_targetnode. It puts a copy of the dragged supply or board where the
' target node was. Then _handle_keep_delete hands the target circuit a childless clone of the
' dragged group, so the target circuit takes over the devices. Redraw, install-device and circuit
' add/remove suppression each return a token that is handed back when that suppression ends, and
' the whole edit is wrapped in one BeginUndo/EndUndo step.
Imports ElectricalOM.Functions
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Schematics
Imports ElectricalOMCommon.Tree
Imports PelmeRa
Imports PelmeRa.Primitives
Imports PelmeRa.Schematics
Imports SchematicsVDF
Imports VALMEVIOServices.Utils
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Professional.vdObjects
Imports PelmeRa.VDFTypes
Imports SchematicsVDF.Schematics

Partial Public Class main
    Inherits System.Windows.Forms.Form
#Region "end of partials"

    ''' <summary>
    ''' Reads both circuits from the nodes' ExtendedTag. The devices always move into the target
    ''' node's group, addressed by the two real indices; the dragged node's own devices and figure
    ''' are kept unless _delete is set.
    ''' </summary>
    Private Sub _handle_keep_delete(ByVal _drop_group_clone As Object, ByVal _drop_node_index As UInteger, ByVal _target_node_index As UInteger,
                                    ByVal _drop_node As Tree.TreeNode, ByVal _target_node As Tree.TreeNode, ByVal _placeholder As Boolean, ByVal _delete As Boolean, _drop_node_parent_circuit As Primitives.LayoutOM)
        Dim _drop_node_circuit = _drop_node.ExtendedTag
        Dim _target_node_circuit = _target_node.ExtendedTag

        If _delete Then
            ' The drop index is mapped through _internal_index and _side of the dragged node's
            ' parent group, so removal hits the right slot and side for the circuit's phase; the
            ' figure is dropped only after its devices are gone.
            DirectCast(_drop_node_parent_circuit, ExposedLayoutOM).RemoveAllDevices(DirectCast(_drop_node_parent_circuit, ExposedGroupOM)._internal_index(_drop_node_index), _drop_node_circuit.Phase, DirectCast(_drop_node_parent_circuit, GroupOM)._side(_drop_node_index))
            _drop_node_circuit.RemoveFigure()
        End If
        _target_node_circuit.Group._transfer_devices(_drop_group_clone, _drop_node_index, _target_node_index, _target_node_circuit, _placeholder, True)
    End Sub
    ''' <summary>
    ''' Nodes without an ExtendedTag are left alone; otherwise the container at the circuit's own
    ''' position within its group is collapsed.
    ''' </summary>
    Shared Sub _persist_collapse(ByVal _to_node As element)
        If _to_node.ExtendedTag IsNot Nothing Then
            Dim rt = _to_node.ExtendedTag
            Dim gr = DirectCast(rt.Group, GroupOM)
            gr.CollapseContainer(gr._index_of(rt))
        End If
    End Sub
    Private Function ValitateCopyPowerFactorCorrection(ByVal Db As db) As Boolean

        Return True
    End Function
    ''' <summary>
    ''' Runs only after DragDropCheckFucntions passes, and only for drag pairs that share one
    ''' TreeView. The section-tap replace and the phase-keeping replace are tried first, and either
    ''' one ends the handler once it has handled the drop.
    ''' </summary>
    Private Sub AndKeepToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles AndKeepToolStripMenuItem.Click
        Dim _undo_index As Integer  'Automatic INDO HANDLING 11Sep2013
        If DragDropCheckFucntions() Then

            If _MainForm.e_dropnode.TreeView IsNot _MainForm.e_targetnode.TreeView Then
                MessageBox.Show("This action cannot be allowed", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(262144, MessageBoxOptions))
                Exit Sub
            End If
            If _try_section_tap_replace(False) Then
                Exit Sub
            End If

            If _replace_keeping_phases(sender, e, False) Then
                Exit Sub
            End If

            Dim untyped_drop_node As ElectricalOMCommon.Tree.TreeNode = Nothing
            Dim new_node_o As ElectricalOMCommon.Tree.TreeNode = Nothing
            Dim target_node_o As ElectricalOMCommon.Tree.TreeNode = Nothing
            Dim other_tree As main = Nothing
            Dim new_node As ElectricalOMCommon.Tree.TreeNode = Nothing

            ' Base nodes cannot be replaced, so nothing happens when the target is one.
            If _MainForm.e_targetnode IsNot Nothing AndAlso _MainForm.e_targetnode.TreeNodeType <> ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.Base Then
                Me.Cursor = Cursors.WaitCursor

                ' Walks up the dragged node's control parents until it reaches the hosting main
                ' form, whose redraw is later suspended as well.
                If _MainForm.e_dropnode.TreeView IsNot _MainForm.e_targetnode.TreeView Then
                    Dim w As Windows.Forms.Control = _MainForm.e_dropnode.TreeView
                    Do
                        If TypeOf w Is main Then

                            Exit Do
                        End If
                        w = w.Parent
                    Loop
                    other_tree = TryCast(w, main)
                End If

                Dim drop_node As New ElectricalOMCommon.element
                ' The copy is taken before anything is removed, so it still reflects the dragged
                ' node's full state.
                drop_node = copy_any(_MainForm.e_dropnode, True, False)
                Dim drop_node_parent As ElectricalOMCommon.Tree.TreeNode = _MainForm.e_dropnode.Parent

                Dim untyped_target_node_o As ElectricalOMCommon.Tree.TreeNode = _MainForm.e_dropnode.Parent

                Dim drop_node_parent_circuit = TryCast(drop_node_parent.ExtendedTag, ExposedGroupOM)
                ' The position is converted from a tree index to the circuit's real index, which
                ' later addresses the dragged group's devices.
                Dim _drop_node_index As UInteger = drop_node_parent.ExtendedTag._find_real_index_from_node_index(_MainForm.e_dropnode, drop_node_parent)

                untyped_target_node_o = _MainForm.e_targetnode.Parent
                target_node_o = _MainForm.e_targetnode.Parent

                Dim target_node_circuit = TryCast(untyped_target_node_o.ExtendedTag, ExposedGroupOM)

                If Not untyped_target_node_o Is Nothing Then
                    ' A DC inverter board on either side rejects the action, and the cursor is
                    ' restored before exiting.
                    If untyped_target_node_o.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.db AndAlso DirectCast(untyped_target_node_o, db).IsInverter AndAlso DirectCast(untyped_target_node_o, db).DC Then MessageBox.Show("Action not allowed", "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, CType(262144, MessageBoxOptions)) : Me.Cursor = Cursors.Default : Exit Sub
                End If

                If Not drop_node_parent Is Nothing Then
                    If drop_node_parent.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.db AndAlso DirectCast(drop_node_parent, db).IsInverter AndAlso DirectCast(drop_node_parent, db).DC Then MessageBox.Show("Action not allowed", "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, CType(262144, MessageBoxOptions)) : Me.Cursor = Cursors.Default : Exit Sub
                End If
                ' Everything after this point forms one "Replace and keep" undo step, which is
                ' closed by EndUndo near the end of the handler.
                _undo_index = BeginUndo("Replace and keep", True, False)

                Dim other_tree_orignal_disbaled As Guid
                If other_tree IsNot Nothing Then

                    other_tree_orignal_disbaled = other_tree.__schematics_control._ptr_root.DisableRedraw()

                End If
                ' A dynamic target circuit has its add/remove handler switched off so that
                ' removing and inserting nodes does not trigger it; the saved handler is restored
                ' before Regrow.
                Dim new_dyn = TryCast(target_node_circuit, DynamicOM)
                Dim orignal_event As Object
                If new_dyn IsNot Nothing Then
                    orignal_event = new_dyn.DisableCircuitAddRemoveHandler
                End If
                Dim _dynamic_disabled = target_node_circuit.DisableInstallDevices()

                Dim _target_node_index_new As UInteger = untyped_target_node_o.ExtendedTag._find_real_index_from_node_index(_MainForm.e_targetnode, untyped_target_node_o)

                ' The dragged group is cloned without children, and the clone's figure is removed
                ' so that only the clone's data reaches _transfer_devices.
                Dim _drop_group_clone = _MainForm.e_dropnode.ExtendedTag.Group.clone_no_children
                _drop_group_clone.RemoveFigure()


                Dim disbaled_e_dropnode = __schematics_control._ptr_root.DisableRedraw()
                ' Supply and board drops follow the same path: the target node is removed and the
                ' copy is inserted at the target's former index under the same parent, then
                ' selected.
                If _MainForm.e_dropnode.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.supply Then
                    Dim _insert_index As Integer = _MainForm.e_targetnode.Index
                    Dim parent = _MainForm.e_targetnode.Parent
                    _MainForm.e_targetnode.Remove()
                    parent.Nodes.Insert(_insert_index, drop_node)
                    ' Stays off from insertion until EndUndo has run, so the copy's own undo
                    ' tracking is off while the grouped step is open.
                    drop_node.ExtendedTag._undo_active = False
                    new_node_o = drop_node
                    TreeView1.SelectedNode = drop_node
                ElseIf _MainForm.e_dropnode.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.db Then
                    Dim _insert_index As Integer = _MainForm.e_targetnode.Index
                    Dim parent = _MainForm.e_targetnode.Parent
                    _MainForm.e_targetnode.Remove()
                    parent.Nodes.Insert(_insert_index, drop_node)
                    drop_node.ExtendedTag._undo_active = False
                    new_node_o = drop_node
                    TreeView1.SelectedNode = drop_node

                End If
                If TypeOf target_node_o Is db Then PelmeRa.EOMFunctions.FixDbColors(target_node_o, False)

                ' Install-device suppression is lifted before the devices are transferred, so the
                ' transfer runs with installing enabled again.
                target_node_circuit.EnableInstallDevices(_dynamic_disabled)

                ' With delete False the dragged node keeps its devices, and the target index is
                ' the new node's Tag position within the target circuit.
                _handle_keep_delete(_drop_group_clone, _drop_node_index, target_node_circuit._index_of(new_node_o.Tag), _MainForm.e_dropnode, new_node_o, False, False, drop_node_parent_circuit)
                ' Dynamic circuits are regrown after their handler is restored; other circuits are
                ' laid out again with _RunLayout.
                If new_dyn IsNot Nothing Then
                    new_dyn.EnableCircuitAddRemoveHandler(orignal_event)
                    DirectCast(target_node_circuit, ExposedLayoutOM).Regrow()
                Else
                    DirectCast(target_node_circuit, LayoutOM)._RunLayout(True)
                End If

                If TypeOf target_node_o Is db Then DirectCast(target_node_o, db)._FixDBWays(False)
                EndUndo(_undo_index)
                drop_node.ExtendedTag._undo_active = True
                If Not TreeView1.SelectedNode Is Nothing Then
                    If TreeView1.SelectedNode.IsVisible = False Then
                        TreeView1.SelectedNode.EnsureVisible()
                    End If
                End If

                Me.Cursor = Cursors.Default
                If (ToolStripButtonFollowSelection.Checked) Then
                    TreeView1.ZoomToNode(TreeView1.SelectedNode, False)
                End If


                ' Each redraw token is handed back to the root that issued it, the other tree's
                ' root first and then this form's root.
                If Not other_tree Is Nothing Then
                    other_tree._schematics_control._ptr_root.EnableRedraw(other_tree_orignal_disbaled, True)

                End If
                _schematics_control._ptr_root.EnableRedraw(disbaled_e_dropnode, True)

                ' Recalculation, the save check and the panel refresh follow only after redraw is
                ' back on.
                updatecalcs(False)
                is_save()
                flag_do_refresh_panel = True

            End If


        End If

    End Sub
    ''' <summary>
    ''' Returns a supply node carrying a childless clone of the source circuit, the source's
    ''' mirrored properties and, when allNodes is set, copies of its board children. Overide_to_node
    ''' fills an existing node instead of a new one.
    ''' </summary>
    Public Function copy_supply(ByVal from_node As supply, Optional ByVal allNodes As Boolean = True, Optional ByVal create_circuit As Boolean = True, Optional ByVal Overide_to_node As ElectricalOMCommon.Tree.TreeNode = Nothing, Optional ByVal WITH_NAMES As Boolean = False) As supply
        Dim to_node As supply = Nothing
        If Overide_to_node IsNot Nothing Then
            to_node = DirectCast(Overide_to_node, supply)
        Else
            to_node = New supply
        End If
        TreeView1.RaiseStartCopyingDB(from_node)
        Dim Gr_clone As ExposedLayoutOM = Nothing
        Dim docuemnt_handle As Object = Nothing
        Dim disBaledControl As Guid = Guid.NewGuid
        Dim prepare_copy_disabled As Guid
        ' A circuit is cloned only when requested and the source tag is an ExposedLayoutOM;
        ' otherwise the node is copied without a circuit.
        If create_circuit Then
            Gr_clone = TryCast(from_node.ExtendedTag, ExposedLayoutOM)
            If Gr_clone IsNot Nothing Then

                If TreeView1.Copying Then
                    prepare_copy_disabled = DirectCast(Gr_clone, CircuitOM).DisablePrepareForCopy()
                End If
                Gr_clone = Gr_clone.clone_no_children
                If TreeView1.Copying Then
                    ' During a tree copy, the clone needs a layer reset if the root's layer
                    ' dictionary holds the source circuit or the source already needs a reset.
                    DirectCast(Gr_clone, GroupOM).NeedsLayerReset = __schematics_control._ptr_root._layers_dictionary.ContainsKey(from_node.ExtendedTag) Or from_node.ExtendedTag.NeedsLayerReset
                End If
                DirectCast(Gr_clone, GroupOM).Copying = True
                docuemnt_handle = CType(Gr_clone, CircuitOM).Document
                If docuemnt_handle IsNot Nothing Then
                    ' Redraw of the clone's document is held under the freshly made
                    ' disBaledControl token until the children are copied.
                    TreeView1.DisableRedraw(docuemnt_handle, disBaledControl)
                End If

                ' The clone is tied to the new node both ways, through ExtendedTag and the tag's
                ' treenode.
                to_node.ExtendedTag = Gr_clone
                CType(to_node.ExtendedTag, Object).treenode = to_node
            End If
        End If

        to_node._mirror(from_node)
        ' Keeps the source identity when WITH_NAMES is set, for example key 12 gives key 12 and
        ' name "Supply_12"; otherwise a fresh unique id is applied.
        If WITH_NAMES Then
            to_node.Key = from_node.Key
            to_node.Name = "Supply_" & from_node.Key
        Else
            ElectricalOMCommon.Functions._apply_unique_id(to_node)
        End If

        If allNodes Then

            ' Only board children are copied, each appended at the end so they keep the source
            ' order; other child types are skipped.
            For Each n As Tree.TreeNode In from_node.Nodes
                If n.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.db Then
                    Dim new_child_db As New db
                    new_child_db = copy_db(n, allNodes, WITH_NAMES, False, create_circuit, Nothing, False, Nothing, Nothing, Nothing, 0)
                    to_node.Nodes.Insert(to_node.Nodes.Count, new_child_db)
                End If


            Next
        End If
        If from_node.IsExpanded Then
            to_node.Expand()
        End If
        ' The copying state is cleared in reverse order of setup: prepare-for-copy comes back on
        ' and labels are reduced, then Copying is cleared, and last the figure is removed and
        ' redraw restored.
        If Not Gr_clone Is Nothing Then
            If TreeView1.Copying Then
                DirectCast(Gr_clone, CircuitOM).EnablePrepareForCopy(prepare_copy_disabled)
                CType(Gr_clone, BaseOM).Internal._reduce_labels()
            End If
            DirectCast(Gr_clone, GroupOM).Copying = False
            If Not docuemnt_handle Is Nothing Then
                DirectCast(Gr_clone, ExposedOM).RemoveFigure()
                _TreeView1.EnableRedraw(docuemnt_handle, disBaledControl)
            End If

        End If
        TreeView1.RaiseStopCopyingDB(from_node)
        ' The paste name check runs only for a full named copy into a new node, that is with
        ' allNodes and create_circuit both set.
        If WITH_NAMES AndAlso Overide_to_node Is Nothing Then
            If allNodes AndAlso create_circuit Then

                check_unique_name_for_paste(to_node, from_node)

            End If
        End If
        Return to_node
    End Function
    ''' <summary>
    ''' Throws if the node's Tag is not a LayoutOM, because of the DirectCast.
    ''' </summary>
    Public Function _has_downstream_layers(ByVal _node As ElectricalOMCommon.element) As Boolean
        Return DirectCast(_node.Tag, LayoutOM)._has_downstream_layer()
    End Function

    ''' <summary>
    ''' Follows the _copied_from_node chain to its oldest source, so a board copied from B, which
    ''' was copied from C, yields C's switchboard. The walk stops after 50 links. Nothing is
    ''' returned when there is no source or its tag is not a SwitchBoardOM.
    ''' </summary>
    Private Function _switchboard_copied_from(ByVal node As db) As SwitchBoardOM
        Dim source_db = If(node Is Nothing, Nothing, node._copied_from_node)
        Dim source_as_board As db = Nothing
        Dim guard As Integer = 0
        While source_db IsNot Nothing AndAlso guard < 50
            source_as_board = source_db
            source_db = source_db._copied_from_node
            guard += 1
        End While
        If source_as_board IsNot Nothing Then
            Return TryCast(source_as_board.ExtendedTag, SwitchBoardOM)
        End If
        Return Nothing
    End Function

    ''' <summary>For a pasted multi-power-source switchboard, inherit the
    ''' coupler from the copied section's switchboard. We copy the coupler info
    ''' from whichever of the two is the pasted board and whichever is the
    ''' copied-from section's board.</summary>
    Private Sub _take_copied_coupler(ByVal section As PastedCoupledSection)
        ' Any exception while taking the coupler is caught and ignored, leaving the pasted board
        ' as it was.
        Try
            Dim new_board As SwitchBoardOM
            Dim old_board As SwitchBoardOM
            ' InstallRight decides where the pair comes from: the section's own Board and
            ' BoardSource, or else the switchboard on the record's section node and the
            ' SourceBoard.
            If section.Record.InstallRight Then
                new_board = section.Board
                old_board = section.BoardSource
            Else
                new_board = TryCast(section.Record.Section.ExtendedTag, SwitchBoardOM)
                old_board = TryCast(section.SourceBoard, SwitchBoardOM)
            End If

            If new_board Is Nothing OrElse old_board Is Nothing Then Exit Sub

            ' The coupler is taken only when both boards hold MultiPowerSource internals, and it
            ' is always copied from the old board into the new one.
            Dim new_mp As MultiPowerSource = TryCast(new_board.Internal, MultiPowerSource)
            Dim old_mp As MultiPowerSource = TryCast(old_board.Internal, MultiPowerSource)
            If new_mp Is Nothing OrElse old_mp Is Nothing Then Exit Sub

            new_mp._take_coupler_from(old_mp)
        Catch ex As Exception
        End Try
    End Sub
#End Region

End Class
