' Handles drag-and-drop edits on tree nodes that are section taps: moving a tap above or below
' another, swapping two taps in one section, replacing a target with a copy of the dropped node,
' and swapping nodes that sit under different parents. Each handler reads the drop and target
' nodes from the main form, shows a wait cursor, disables redraw and opens an undo group. It then
' closes them through _finish_section_tap_action in a Finally block, so this cleanup runs even if
' the edit throws. The replace and cross-swap paths suspend tap compaction while
' _replace_node_with_copy exchanges nodes, and settle taps afterwards. A False result leaves the
' drop unhandled here.
Imports ElectricalOM.ElectricalOMCommon
Imports ElectricalOM.PelmeRa.Primitives
Imports ElectricalOM.JalnoRix
Imports MiviTro.Serialize
Imports MiviTro.Geometry
Imports MiviTro.Generics
Imports MiviTro.Render
Imports MiviTro.Professional.ComponentOthers
Imports MiviTro.FileIO
Imports System.Threading.Thread
Imports ElectricalOM.ElectricalOMCommon.Settings
Imports ElectricalOM.PelmeRa
Imports ElectricalOM.ElectricalOMCommon.Tree
Imports ElectricalOM.ElectricalOMCommon.TextBuilder
Imports ElectricalOM.ElectricalOMCommon.CompaniesRegister
Imports DevExpress.XtraReports.UI
Imports MiviTro.Serialize.MultipleVersions
Imports MiviTro.Actions
Imports DevExpress.XtraPrinting
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Professional.Constants
Imports MiviTro.Professional.Constants.Selection
Imports MiviTro.Professional.Interfaces
Imports MiviTro.Professional.Dialogs
Imports DevExpress.XtraBars

Partial Public Class main
    Inherits System.Windows.Forms.Form

    '********************************************************************************************
    '*************************SECTION TAP DROP / UNDO-REDO HELPERS*******************************
    Private Function _try_section_tap_move(ByVal _below As Boolean) As Boolean
        ' Handled only when both nodes are taps of the same section object, compared by reference.
        ' _below sets the undo label and is passed on to _move_tap_circuit.
        Dim _dragged = Functions._MainForm.e_dropnode
        Dim _target = Functions._MainForm.e_targetnode
        Dim _section = _section_of_tap_node(_target)
        If _section Is Nothing OrElse _section_of_tap_node(_dragged) IsNot _section Then Return False
        Me.Cursor = Cursors.WaitCursor
        ' The saved redraw state is handed to _finish_section_tap_action, which closes it together
        ' with the undo group.
        Dim _redraw_state = __schematics_control._ptr_root.DisableRedraw
        Dim _undo_count = BeginUndo(If(_below, "Move below", "Move above"), True, False)
        Try
            _section._move_tap_circuit(_dragged.Tag, _target.Tag, _below)
        Finally
            _finish_section_tap_action(_undo_count, _redraw_state)
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Uses the same same-section guard as the move. Both tags go to _swap_tap_circuits in a single
    ''' undo step.
    ''' </summary>
    Private Function _try_section_tap_swap() As Boolean
        Dim _dragged = Functions._MainForm.e_dropnode
        Dim _target = Functions._MainForm.e_targetnode
        Dim _section = _section_of_tap_node(_target)
        If _section Is Nothing OrElse _section_of_tap_node(_dragged) IsNot _section Then Return False
        Me.Cursor = Cursors.WaitCursor
        Dim _redraw_state = __schematics_control._ptr_root.DisableRedraw
        Dim _undo_count = BeginUndo("Swap", True, False)
        Try
            _section._swap_tap_circuits(_dragged.Tag, _target.Tag)
        Finally
            _finish_section_tap_action(_undo_count, _redraw_state)
        End Try
        Return True
    End Function

    Private Function _try_section_tap_replace(ByVal _delete_drop As Boolean) As Boolean
        Dim _drop = Functions._MainForm.e_dropnode
        Dim _target = Functions._MainForm.e_targetnode
        ' Both nodes must be in the same TreeView. A db node flagged as BusBarTrunkingSection is
        ' never replaced here.
        If _drop Is Nothing OrElse _target Is Nothing OrElse _drop.TreeView IsNot _target.TreeView Then Return False
        If TypeOf _drop Is db AndAlso DirectCast(_drop, db).BusBarTrunkingSection Then Return False
        Dim _target_section = _section_of_tap_node(_target)
        Dim _drop_section = _section_of_tap_node(_drop)
        ' The target normally has to be a section tap. The exception is a delete-drop whose
        ' dropped node is a tap, for example dragging a tap out of its section onto a plain node.
        If _target_section Is Nothing AndAlso Not (_delete_drop AndAlso _drop_section IsNot Nothing) Then Return False
        Dim _sections = _distinct_sections(_target_section, _drop_section)
        Me.Cursor = Cursors.WaitCursor
        Dim _redraw_state = __schematics_control._ptr_root.DisableRedraw
        Dim _undo_count = BeginUndo(If(_delete_drop, "Replace and delete", "Replace and keep"), True, False)
        Dim _created As element = Nothing
        Try
            ' The dropped node's slot index and a childless clone of its group, with the figure
            ' removed, are captured before copying. _replace_node_with_copy passes them to
            ' _transfer_devices.
            Dim _slot_index As Integer = _drop.Parent.ExtendedTag._index_of(_drop.Tag)
            Dim _group = _drop.ExtendedTag.Group.clone_no_children()
            _group.RemoveFigure()
            _created = If(_delete_drop, copy_any(_drop, True, True), copy_any(_drop, True, False))
            ' Compaction stays off while nodes are removed and inserted. The sections are settled
            ' only after the inner Finally, so settling is skipped if the replacement throws.
            _set_sections_suspended(_sections, True)
            Try
                _replace_node_with_copy(_target, _created, _group, _slot_index, _delete_drop)
                If _delete_drop Then _remove_dropped_node(_drop)
            Finally
                _set_sections_suspended(_sections, False)
            End Try
            For Each _section In _sections
                _section._settle_taps
            Next
            ' The original dropped node has been replaced or removed, so the drop reference moves
            ' to the new copy.
            Functions._MainForm.e_dropnode = _created
        Finally
            _finish_section_tap_action(_undo_count, _redraw_state)
            ' _replace_node_with_copy turned undo off on the copy. It is turned back on only after
            ' the undo group has been finished.
            If _created IsNot Nothing AndAlso _created.ExtendedTag IsNot Nothing Then _created.ExtendedTag._undo_active = True
        End Try
        Return True
    End Function
    Private Function _try_section_cross_swap() As Boolean
        Dim _drop = Functions._MainForm.e_dropnode
        Dim _target = Functions._MainForm.e_targetnode
        ' Cross-swap needs two different parents in the same tree, and at least one side must be a
        ' section tap.
        If _drop Is Nothing OrElse _target Is Nothing OrElse _drop.Parent Is _target.Parent OrElse _drop.TreeView IsNot _target.TreeView Then Return False
        Dim _target_section = _section_of_tap_node(_target)
        Dim _drop_section = _section_of_tap_node(_drop)
        If _target_section Is Nothing AndAlso _drop_section Is Nothing Then Return False
        For Each _node As element In {_drop, _target}
            ' A switchboard that is coupled, or that has more than one supply module, makes the
            ' handler return False.
            Dim _board = TryCast(_node.Tag, SwitchBoardOM)
            If _board IsNot Nothing AndAlso (_board.IsCoupled OrElse _board.Supplies.Modules.Length > 1) Then Return False
        Next
        ' After this point a failed check returns True. The drop counts as handled, but nothing is
        ' edited; the refusal message follows the lang setting.
        If Not DragDropCheckFucntions() Then Return True
        Dim _reason As String = ""
        If Not Functions.IsAllowInsert(_drop.Parent, _target, Nothing, _reason) Then
            If Electrical2OMeditionFunctions.lang = "_en" Then
                MessageBox.Show("Function is not allowed!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
            Else
                MessageBox.Show("Αδύνατη ενέργεια!", "Σφάλμα", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
            End If
            Return True
        End If
        Dim _sections = _distinct_sections(_target_section, _drop_section)
        Me.Cursor = Cursors.WaitCursor
        Dim _redraw_state = __schematics_control._ptr_root.DisableRedraw
        Dim _undo_count = BeginUndo("Swap", True, False)
        Dim _to_target As element = Nothing
        Dim _to_drop As element = Nothing
        Try
            ' The names are crossed on purpose: the drop's slot and group clone go with the copy
            ' placed at the target, and the target's go with the copy placed at the drop.
            Dim _target_slot = _drop.Parent.ExtendedTag._index_of(_drop.Tag)
            Dim _drop_slot = _target.Parent.ExtendedTag._index_of(_target.Tag)
            Dim _target_group = _drop.ExtendedTag.Group.clone_no_children()
            _target_group.RemoveFigure()
            Dim _drop_group = _target.ExtendedTag.Group.clone_no_children()
            _drop_group.RemoveFigure()
            ' Both copies are made before either original is removed. Each copy is used as a
            ' placeholder in _replace_node_with_copy.
            _to_target = copy_any(_drop, True, True)
            _to_drop = copy_any(_target, True, True)
            _set_sections_suspended(_sections, True)
            Try
                _replace_node_with_copy(_target, _to_target, _target_group, _target_slot, True)
                _replace_node_with_copy(_drop, _to_drop, _drop_group, _drop_slot, True)
            Finally
                _set_sections_suspended(_sections, False)
            End Try
            For Each _section In _sections
                _section._settle_taps
            Next
            Functions._MainForm.e_dropnode = _to_target
        Finally
            _finish_section_tap_action(_undo_count, _redraw_state)
            For Each _created In {_to_target, _to_drop}
                If _created IsNot Nothing AndAlso _created.ExtendedTag IsNot Nothing Then _created.ExtendedTag._undo_active = True
            Next
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Duplicates are detected by reference. If _a and _b are the same section, the list has one
    ''' entry; if both are Nothing, it is empty.
    ''' </summary>
    Private Function _distinct_sections(ByVal _a As Object, ByVal _b As Object) As List(Of Object)
        Dim _result = New List(Of Object)
        If _a IsNot Nothing Then _result.Add(_a)
        If _b IsNot Nothing AndAlso _b IsNot _a Then _result.Add(_b)
        Return _result
    End Function
    Private Sub _set_sections_suspended(ByVal _sections As List(Of Object), ByVal _suspended As Boolean)
        For Each _section In _sections
            ' The flag is set late-bound, so every item must expose _suspend_tap_compaction.
            _section._suspend_tap_compaction = _suspended
        Next
    End Sub

    Private Sub _replace_node_with_copy(ByVal _target As ElectricalOMCommon.Tree.TreeNode, ByVal _copy As element, ByVal _source_clone As Object, ByVal _source_index As Integer, ByVal _placeholder As Boolean)
        ' The target's logical slot and tree index are read before it is removed. This lets the
        ' copy take the same tree position, and the section moves the copy's circuit into that
        ' slot.
        Dim _tree = _target.Parent
        Dim _logical = _tree.ExtendedTag
        Dim _section = _section_of_tap_node(_target)
        Dim _slot_index As Integer = _logical._index_of(_target.Tag)
        Dim _dyn As DynamicOM = TryCast(_logical, DynamicOM)
        Dim _addremove As Object = Nothing
        ' On dynamic layouts the circuit add/remove handler is disabled during the remove and
        ' insert, then restored before Regrow.
        If _dyn IsNot Nothing Then _addremove = DirectCast(_dyn, LayoutOM).DisableCircuitAddRemoveHandler()
        Dim _install = _logical.DisableInstallDevices
        Dim _slot_tree_index As Integer = _target.Index
        _target.Remove()
        _tree.Nodes.Insert(_slot_tree_index, _copy)
        _copy.ExtendedTag._undo_active = False
        If _section IsNot Nothing Then _section._move_tap_circuit_to_slot(_copy.Tag, _slot_index)
        PelmeRa.EOMFunctions.FixDbColors(_tree, False)
        ' Device installation is re-enabled before devices are transferred from the source clone
        ' to the copy's new index.
        _logical.EnableInstallDevices(_install)
        Dim _copy_tap_index As Integer = _logical._index_of(_copy.Tag)
        _copy.ExtendedTag.Group._transfer_devices(_source_clone, _source_index, _copy_tap_index, _copy.ExtendedTag, _placeholder, True)
        ' A missing copy gives -1 from _index_of. The reset is skipped then, which also keeps
        ' CUInt away from a negative value.
        If _copy_tap_index >= 0 Then _logical._reset_connections_from_index(CUInt(_copy_tap_index))
        If _dyn IsNot Nothing Then
            DirectCast(_dyn, LayoutOM).EnableCircuitAddRemoveHandler(_addremove)
            _dyn.Regrow()
        Else
            ' Non-dynamic logical objects run their layout instead of regrowing. In both cases the
            ' db ways are fixed afterwards.
            _logical._RunLayout()
        End If
        DirectCast(_tree, db)._FixDBWays(False)
    End Sub


End Class
