' Rearranges circuits inside a layout's tree: it removes an in-between busbar trunking section,
' swaps two sibling circuit nodes, moves one node between two layout indexes, finds the layout
' behind a tap node, and closes a section tap action. The swap methods share one sequence. They
' take shallow copies of the layout's three lists and a copy of its internal layout, and copy
' devices between internal slots in both directions. They then transfer list entries both ways,
' rebuild coordinates, switchboard indexes and groups, and reorient circuits that changed side.
' Last, they run either a full layout pass or a regrow.
Imports DevExpress.Utils
Imports DevExpress.XtraEditors.Drawing
Imports ElectricalOMCommon.Data
Imports ElectricalOMCommon.Data.FinalCircuits
Imports ElectricalOMCommon
Imports PelmeRa
Imports PelmeRa.EOMFunctions
Imports PelmeRa.Primitives
Imports PelmeRa.Elements
Imports PelmeRa.Groups
Imports PelmeRa.VDFTypes
Imports ElectricalOMCommon.DynamicCollections
Imports ElectricalOMCommon.Tree
Imports ElectricalOMCommon.Undo

Partial Public Class main
    Inherits System.Windows.Forms.Form
    Implements IUndoRedo, IUndoHistoryOwner

    ''' <summary>
    ''' Only the first child that is a db flagged BusBarTrunkingSection is used; removing it, the
    ''' dropped node and its circuit, and rebuilding the trunking, happens inside a single undo step
    ''' with redraw suspended.
    ''' </summary>
    Public Sub RemoveInBetweenSection(ByVal _drop_node As db)
        Dim section As db = Nothing
        For Each child As element In _drop_node.Nodes
            If TypeOf child Is db AndAlso DirectCast(child, db).BusBarTrunkingSection Then section = child : Exit For
        Next

        ' Without a section the method returns before any undo or redraw state has been opened, so
        ' nothing needs restoring.
        If section Is Nothing Then
            MessageBox.Show("Please use the delete action", "Message", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
            Exit Sub
        End If

        ' The guid from DisableRedraw and the lock from BeginUndo must be handed back to
        ' EnableRedraw and EndUndo at the end of the method.
        Dim redraw_guid = _schematics_control._ptr_root.DisableRedraw
        Dim undo_push_lock As Integer = BeginUndo("Remove section in-between", True, False)

        ' Tree selection handling is suppressed while nodes are removed and is switched back on
        ' only after the new selection is set.
        Me._TreeView1.SkipTreeSelectEvent = True

        Dim parent_node As db = _drop_node.Parent
        Dim circuit As CircuitOM = _drop_node.Tag
        Dim layout As LayoutOM = parent_node.Tag
        layout._check_undo()
        Dim circuit_phase = circuit.Phase

        Dim _index_db = layout._find_real_index_from_node_index(_drop_node, parent_node)
        Dim _old_side = layout._side(_index_db)


        Dim idx_db = _drop_node.Index
        Dim real_idx = layout._internal_index(_index_db)
        Dim internal_layout = CType(layout.clone_no_children, BaseOM).Internal


        PelmeRa.Elements.Functions._single_phase(circuit_phase)
        ' The section's layout is read before the section is removed because
        ' _finalize_extension_alt still needs it afterwards.
        Dim old_layout As LayoutOM = section.Tag

        section.RemoveWithCircuit()
        ' The flag is true only for the duration of this one Remove call and is cleared straight
        ' after.
        _drop_node._tmp_disposeSelfForSectionFunctions = True
        _drop_node.Remove()
        _drop_node._tmp_disposeSelfForSectionFunctions = False
        DirectCast(circuit, GroupOM).RemoveFiguresNoDownstreamSections()
        layout.Circuits.Remove(circuit)

        ' DirectCast throws InvalidCastException unless layout is a TrunkingOM and the section's
        ' layout is a BusBarTrunkingSectionOM.
        DirectCast(layout, TrunkingOM)._finalize_extension_alt(old_layout, section, True, DirectCast(old_layout, BusBarTrunkingSectionOM).TrunkOrientation)

        layout._reset_switchboards_indexes(True)
        ' Called through CObj, so the member is resolved late-bound at run time.
        CObj(layout)._post_rearrangement_ways_handler(layout.List, layout.ListSwitchboards, layout.ListAllSwitchboards)
        layout._add_group_coord_below(Nothing)
        layout._add_group_all_below()
        ' EndUndo comes after all structural and group changes, so the whole removal is recorded
        ' as one undo step.
        EndUndo(undo_push_lock)
        _TreeView1.SelectedNode = section
        _TreeView1.SkipTreeSelectEvent = False
        Me._schematics_control._ptr_root.EnableRedraw(redraw_guid, True)
        updatecalcs(False)
        isSave = "*"

    End Sub
    Public Sub InsertInBetween()

    End Sub

    ''' <summary>
    ''' Both nodes are treated as children of the drop node's parent section, because both real
    ''' indexes are looked up against section_drop.
    ''' </summary>
    Public Sub _perform_swap_procedure(ByVal _drop_node As element, ByVal _target_node As element, Optional ByVal _spare_pages As Boolean = False)

        Dim circuit_drop As CircuitOM = CType(_drop_node, TreeNode).ExtendedTag
        Dim circuit_target As CircuitOM = CType(_target_node, TreeNode).ExtendedTag
        Dim extension_circuit_drop As ExtensionBoardOM = If(TypeOf circuit_drop Is ExtensionBoardOM, circuit_drop, Nothing)
        Dim extension_circuit_target As ExtensionBoardOM = If(TypeOf circuit_target Is ExtensionBoardOM, circuit_target, Nothing)

        Dim section_drop As db = _drop_node.Parent
        Dim layout As LayoutOM = section_drop.ExtendedTag

        Dim _avoid_full_calc As Boolean
        Dim _avoid_layout_of_primary_conductor As Boolean = False

        ' A swap that involves an extension board acting as an extension skips the full
        ' recalculation and only regrows the layout.
        If ((extension_circuit_drop IsNot Nothing AndAlso DirectCast(extension_circuit_drop, LayoutOM)._acting_extension) Or (extension_circuit_target IsNot Nothing AndAlso DirectCast(extension_circuit_target, LayoutOM)._acting_extension)) Then
            _avoid_full_calc = True
        End If

        ' A non-group circuit set to three phase and neutral also skips the full recalculation,
        ' and both circuits get _check_reset before the regrow.
        If (Not TypeOf circuit_drop Is GroupOM AndAlso _drop_node.TypeElement IsNot Nothing AndAlso _drop_node.TypeElement.ThreePhaseSetting = FinalCircuitType.EnumThreePhaseSettings.ThreePhaseAndNeutral) Or (
            Not TypeOf circuit_target Is GroupOM AndAlso _target_node.TypeElement IsNot Nothing AndAlso _target_node.TypeElement.ThreePhaseSetting = FinalCircuitType.EnumThreePhaseSettings.ThreePhaseAndNeutral) Then
            _avoid_full_calc = True
            _avoid_layout_of_primary_conductor = True
        End If

        Dim switchboard_drop As SwitchBoardOM = TryCast(circuit_drop, SwitchBoardOM)
        Dim switchboard_target As SwitchBoardOM = TryCast(circuit_target, SwitchBoardOM)

        ' Two kinds of index are kept: real indexes into the layout lists, and the nodes'
        ' positions in the tree.
        Dim _index_db As Integer = layout._find_real_index_from_node_index(_target_node, section_drop)
        Dim _old_index_db As Integer = layout._find_real_index_from_node_index(_drop_node, section_drop)
        Dim idx_db = _drop_node.Index
        Dim target_idx_db = _target_node.Index

        Dim circuit_phase = circuit_drop.Phase
        ' The copies are taken before anything changes, so both directions of each exchange read
        ' the contents as they were before the swap.
        Dim cln_list = layout.List.ShallowCopy
        Dim cln_list_sb = layout.ListSwitchboards.ShallowCopy
        Dim cln_list_all_sb = layout.ListAllSwitchboards.ShallowCopy
        Dim internal_layout = CType(layout.clone_no_children, BaseOM).Internal
        Dim real_idx_s = layout._internal_index(_old_index_db)
        Dim real_idx_t = layout._internal_index(_index_db)

        Dim layout_circuit_drop As LayoutOM
        Dim layout_circuit_target As LayoutOM

        Dim fs_first = layout._side(_old_index_db)
        Dim fs_second = layout._side(_index_db)
        switchboard_drop = TryCast(circuit_drop, SwitchBoardOM)
        switchboard_target = TryCast(circuit_target, SwitchBoardOM)
        Dim _old_side = layout._side(_old_index_db)

        ' One internal slot is moved for a single-phase circuit and three otherwise; for example,
        ' with real_idx_s 6 and real_idx_t 12 on three phases, slots 6–8 go to 12–14 and 12–14 go
        ' to 6–8.
        Dim upper_bound = 1
        If Not PelmeRa.Elements.Functions._single_phase(circuit_phase) Then upper_bound = 3

        ' _check_undo runs before the first change to the internal layout.
        layout._check_undo()

        For index = 0 To upper_bound - 1
            layout.Internal._copy_devices_at(internal_layout, real_idx_s + index, real_idx_t + index, fs_first, fs_second, True, False)
        Next

        For index = 0 To upper_bound - 1
            layout.Internal._copy_devices_at(internal_layout, real_idx_t + index, real_idx_s + index, fs_second, fs_first, True, False)
        Next

        layout_circuit_drop = TryCast(circuit_drop, LayoutOM)
        layout_circuit_target = TryCast(circuit_target, LayoutOM)

        ' Groups are taken off before the list transfers and put back after the coordinates and
        ' indexes are rebuilt.
        layout._remove_group_all_below()

        layout.List._transfer_from(cln_list, _old_index_db, _index_db)
        layout.ListSwitchboards._transfer_from(cln_list_sb, _old_index_db, _index_db)
        layout.ListAllSwitchboards._transfer_from(cln_list_all_sb, _old_index_db, _index_db)

        layout.List._transfer_from(cln_list, _index_db, _old_index_db)
        layout.ListSwitchboards._transfer_from(cln_list_sb, _index_db, _old_index_db)
        layout.ListAllSwitchboards._transfer_from(cln_list_all_sb, _index_db, _old_index_db)

        ' Each circuit that is itself a layout is told its own old and new index; the target gets
        ' the pair reversed.
        If layout_circuit_drop IsNot Nothing Then layout_circuit_drop._handle_change_of_index(layout, _old_index_db, _index_db)
        If layout_circuit_target IsNot Nothing Then layout_circuit_target._handle_change_of_index(layout, _index_db, _old_index_db)

        ' Phase handling for switchboards runs only when the parent layout is a SwitchBoardOM.
        If TypeOf layout Is SwitchBoardOM Then
            If circuit_target IsNot Nothing Then circuit_target.ChangeOfPhaseForSwitchboard()
            If circuit_drop IsNot Nothing Then circuit_drop.ChangeOfPhaseForSwitchboard()
        End If

        If switchboard_target IsNot Nothing Then switchboard_target._perform_supplies_reordering()
        If switchboard_drop IsNot Nothing Then switchboard_drop._perform_supplies_reordering()
        ' Both nodes are removed, then inserted lower index first so the second insert lands where
        ' intended; with idx_db 1 and target_idx_db 4, the target goes to 1 and the drop node to
        ' 4.
        _drop_node.RemoveWithCircuit()
        _target_node.RemoveWithCircuit()

        If idx_db < target_idx_db Then
            section_drop.Nodes.InsertWithCircuit(idx_db, _target_node)
            section_drop.Nodes.InsertWithCircuit(target_idx_db, _drop_node)
        Else
            section_drop.Nodes.InsertWithCircuit(target_idx_db, _drop_node)
            section_drop.Nodes.InsertWithCircuit(idx_db, _target_node)
        End If

        layout.List._reset_coords_no_order(0UI, Nothing)

        layout._reset_switchboards_indexes(True)
        CObj(layout)._post_rearrangement_ways_handler(layout.List, layout.ListSwitchboards, layout.ListAllSwitchboards)

        layout._add_group_coord_below(Nothing)
        layout._add_group_all_below()
        ' When the two positions sit on different sides, each circuit not spared by
        ' _condition_to_spare_orientation loses manual mode and retained orientation and is
        ' reoriented for its new index.
        If layout._side(_old_index_db) <> layout._side(_index_db) Then
            If Not _condition_to_spare_orientation(_spare_pages, circuit_drop, layout) Then
                circuit_drop.IsManualMode = False : circuit_drop.RetainOrientation = False
                layout._ReorientateDependent(circuit_drop, _index_db)
            End If


            If Not _condition_to_spare_orientation(_spare_pages, circuit_target, layout) Then
                circuit_target.RetainOrientation = False : circuit_target.IsManualMode = False
                layout._ReorientateDependent(circuit_target, _old_index_db)
            End If

        End If

        ' The full path resets phase connections at both internal slots, reruns the layout, and
        ' redraws conductors only for circuits still in manual mode.
        If Not _avoid_full_calc Then
            layout._reset_all_connections_from_phase(real_idx_s, circuit_phase, fs_first)
            layout._reset_all_connections_from_phase(real_idx_t, circuit_phase, fs_second)
            layout._RunLayout(True)

            If circuit_drop.IsManualMode Then circuit_drop.RaiseDrawConductor()
            If circuit_target.IsManualMode Then circuit_target.RaiseDrawConductor()
        Else
            If _avoid_layout_of_primary_conductor Then
                layout._check_reset(layout._index_of(circuit_target))
                layout._check_reset(layout._index_of(circuit_drop))
            End If
            layout.Regrow()
        End If

        FixDbColors(section_drop, False)

        ' Labels are recreated only for circuits that are themselves layouts.
        If layout_circuit_drop IsNot Nothing Then circuit_drop._recreate_db_labels()
        If layout_circuit_target IsNot Nothing Then circuit_target._recreate_db_labels()

        _TreeView1.SelectedNode = _drop_node
    End Sub

    ''' <summary>
    ''' Runs the same slot copying, list exchange and rebuild as the two-node swap, but for one node
    ''' between two explicit indexes, and without moving tree nodes. _avoid_full_calc is never set
    ''' here, so the full recalculation branch always runs.
    ''' </summary>
    Public Sub _perform_swap_for_section(ByVal _drop_node As element, ByVal _old_index As UInteger, ByVal _new_index As UInteger, Optional ByVal _spare_pages As Boolean = False)

        Dim circuit_drop As CircuitOM = CType(_drop_node, TreeNode).ExtendedTag
        Dim section_drop As db = _drop_node.Parent
        Dim layout As LayoutOM = section_drop.ExtendedTag

        ' The UInteger arguments are converted to Integer; a value above Integer.MaxValue raises
        ' OverflowException.
        Dim _index_db As Integer = _new_index
        Dim _old_index_db As Integer = _old_index

        Dim _avoid_full_calc As Boolean

        Dim circuit_phase = circuit_drop.Phase
        Dim cln_list = layout.List.ShallowCopy
        Dim cln_list_sb = layout.ListSwitchboards.ShallowCopy
        Dim cln_list_all_sb = layout.ListAllSwitchboards.ShallowCopy
        ' Unlike the two-node swap, the copy source here is a clone of the layout's internal data
        ' itself.
        Dim internal_layout = layout.Internal._clone
        Dim real_idx_s = layout._internal_index(_old_index_db)
        Dim real_idx_t = layout._internal_index(_index_db)

        Dim layout_circuit_drop As LayoutOM

        Dim fs_first = layout._side(_old_index_db)
        Dim fs_second = layout._side(_index_db)
        Dim switchboard_drop As SwitchBoardOM = TryCast(circuit_drop, SwitchBoardOM)
        Dim _old_side = layout._side(_old_index_db)

        Dim upper_bound = 1
        If Not PelmeRa.Elements.Functions._single_phase(circuit_phase) Then upper_bound = 3

        layout._check_undo()

        For index = 0 To upper_bound - 1
            layout.Internal._copy_devices_at(internal_layout, real_idx_s + index, real_idx_t + index, fs_first, fs_second, True, False)
        Next

        For index = 0 To upper_bound - 1
            layout.Internal._copy_devices_at(internal_layout, real_idx_t + index, real_idx_s + index, fs_second, fs_first, True, False)
        Next

        layout_circuit_drop = TryCast(circuit_drop, LayoutOM)

        layout._remove_group_all_below()

        layout.List._transfer_from(cln_list, _old_index_db, _index_db)
        layout.ListSwitchboards._transfer_from(cln_list_sb, _old_index_db, _index_db)
        layout.ListAllSwitchboards._transfer_from(cln_list_all_sb, _old_index_db, _index_db)

        layout.List._transfer_from(cln_list, _index_db, _old_index_db)
        layout.ListSwitchboards._transfer_from(cln_list_sb, _index_db, _old_index_db)
        layout.ListAllSwitchboards._transfer_from(cln_list_all_sb, _index_db, _old_index_db)

        If layout_circuit_drop IsNot Nothing Then layout_circuit_drop._handle_change_of_index(layout, _old_index_db, _index_db)

        If switchboard_drop IsNot Nothing Then switchboard_drop._perform_supplies_reordering()

        layout.List._reset_coords_no_order(0UI, Nothing)

        layout._reset_switchboards_indexes(True)
        CObj(layout)._post_rearrangement_ways_handler(layout.List, layout.ListSwitchboards, layout.ListAllSwitchboards)

        layout._add_group_coord_below(Nothing)
        layout._add_group_all_below()
        ' Only the moved circuit is reoriented when the side changes, under the same spare rule as
        ' the two-node swap.
        If layout._side(_old_index_db) <> layout._side(_index_db) Then
            If Not _condition_to_spare_orientation(_spare_pages, circuit_drop, layout) Then
                circuit_drop.IsManualMode = False : circuit_drop.RetainOrientation = False
                layout._ReorientateDependent(circuit_drop, _index_db)
            End If
        End If

        If Not _avoid_full_calc Then
            layout._reset_all_connections_from_phase(real_idx_s, circuit_phase, fs_first)
            layout._reset_all_connections_from_phase(real_idx_t, circuit_phase, fs_second)
            layout._RunLayout(True)

            If circuit_drop.IsManualMode Then circuit_drop.RaiseDrawConductor()

        End If
        If layout_circuit_drop IsNot Nothing Then circuit_drop._recreate_db_labels()
        FixDbColors(section_drop, False)

        _TreeView1.SelectedNode = _drop_node
    End Sub
    ''' <summary>
    ''' Returns the section's layout when the node is a tap circuit under a busbar trunking section,
    ''' and Nothing for a missing node, a spare, a section node, a parent that is not a section, or
    ''' a missing tag.
    ''' </summary>
    Private Function _section_of_tap_node(node As Tree.TreeNode) As Object
        If node Is Nothing OrElse TypeOf node Is ElectricalOMCommon.spare OrElse (TypeOf node Is db AndAlso DirectCast(node, db).BusBarTrunkingSection) Then Return Nothing
        Dim section As db = TryCast(node.Parent, db)
        If section Is Nothing OrElse section.BusBarTrunkingSection = False OrElse section.Tag Is Nothing OrElse node.Tag Is Nothing Then Return Nothing
        ' The calls on section.Tag are late-bound; any exception, including a missing member,
        ' makes the function return Nothing.
        Try
            Dim layout = section.Tag
            If Not layout._is_tap_circuit(node.Tag) Then Return Nothing
            Return layout
        Catch ex As Exception
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' The lock and guid must come from the BeginUndo and DisableRedraw calls that opened the tap
    ''' action, so undo and redraw are closed as a pair.
    ''' </summary>
    Private Sub _finish_section_tap_action(_undo_lock As Integer, _redraw_guid As Guid)
        EndUndo(_undo_lock)
        ' The main form's drop node is reselected and scrolled into view if it is hidden.
        TreeView1.SelectedNode = Functions._MainForm.e_dropnode
        If Me.TreeView1.SelectedNode IsNot Nothing AndAlso Me.TreeView1.SelectedNode.IsVisible = False Then
            Me.TreeView1.SelectedNode.EnsureVisible()
        End If
        __schematics_control._ptr_root.EnableRedraw(_redraw_guid, True)
        ' Calculations are refreshed, save state is updated, the cursor is restored, and the panel
        ' is flagged for refresh.
        updatecalcs(False)
        is_save()
        Cursor = Cursors.Default
        flag_do_refresh_panel = True
    End Sub

End Class
