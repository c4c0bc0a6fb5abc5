' Moves one circuit node of a layout to a new position, and provides the hooks the move runs
' before and after the shift. _do_move_internal does the work in order: it backs up the
' containers, clears and shifts circuits and devices between the old and future index, restores
' detached groups from the backups, reorients the element if it changes side, copies devices from
' the feeder clone, and then fixes indexes, ways, supplies and the tree position. _pre_shift_op
' produces the index functions, feeder, clone and containers that the move receives as arguments.
' _post_move_op extends _post_shift_op with coordinate and switchboard index resets.
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Data.FinalCircuits
Imports PelmeRa.VDFTypes
Imports PelmeRa.Groups
Imports PelmeRa.Primitives

Namespace Layouts
#Region "Types"
    Partial Public MustInherit Class BasicLayout(Of SourceType As {Class, FeederOM, New}) : Inherits BasicGroup(Of SourceType) : Implements LayoutOM
#Region "Move operation"
        ''' <summary>
        ''' Steps run in a fixed order: shallow backups, clearing, shifting, regrowing, reorienting,
        ''' copying devices, post-move fixes, and only last the tree node repositioning and group
        ''' regrowth, which read the already-shifted circuits.
        ''' </summary>
        Public Sub _do_move_internal(_from_function As Object, _feeder As Object, _feeder_clone As Object, ByVal _drop_node As element, ByVal _target_node As element, ByVal _target_node_circuit_index As Integer, ByVal _old_drop_node_circuit_index As Integer, ByVal _future_drop_node_circuit_index As Integer, ByVal _step_size As Integer, ByVal _above As Boolean, ByVal _atoms As BasicContainer(Of CircuitOM), ByVal _managed_switchboards As BasicContainer(Of CircuitOM), ByVal _all_switchboards As BasicContainer(Of CircuitOM))
            Dim _need_rebuild As Boolean
            Dim _Atoms_copy As BasicContainer(Of CircuitOM)
            Dim _switchboards_copy As BasicContainer(Of CircuitOM)
            Dim _all_switchboards_copy As BasicContainer(Of CircuitOM)
            Dim _drop_node_element As CircuitOM
            Dim _target_node_connected_extension As Boolean
            Dim _effective_shift_size As Integer
            Dim _target_switchboard As SwitchBoardOM
            Dim _drop_node_switchboard As SwitchBoardOM
            Dim _regrow_needed As Object
            Dim _free_old_index As Integer
            Dim _to_side As FeederSide
            Dim _free_old_internal_index As UInteger
            Dim _free_new_index As UInteger
            Dim _from_side As FeederSide
            Dim _drop_node_layout As LayoutOM
            ' CType throws InvalidCastException unless TreeNode is a db, so the move assumes a db
            ' root; its ExtendedTag must in turn be a LayoutOM.
            Dim _layout_db As db = CType(TreeNode, db)
            Dim _layout_target_db As LayoutOM = CType(_layout_db.ExtendedTag, LayoutOM)

            ' Backup
            _Atoms_copy = _atoms.ShallowCopy
            ' The copies are taken before _clear_circuit_for_shift empties the live containers,
            ' because _transfer_from needs them later to restore the detached groups.
            _switchboards_copy = _managed_switchboards.ShallowCopy
            _all_switchboards_copy = _all_switchboards.ShallowCopy

            ' Both extensions and ways may occur here
            _target_node_connected_extension = (TryCast(_drop_node.ExtendedTag, ExtensionBoardOM) IsNot Nothing AndAlso CType(_drop_node.ExtendedTag, LayoutOM)._acting_extension)

            ' Kept as CircuitOM so RetainOrientation and the reorientation below can act on
            ' whatever element the node carries.
            _drop_node_element = _drop_node.ExtendedTag
            _need_rebuild = False

            'Atoms and switchboards
            _drop_node_switchboard = TryCast(_drop_node.ExtendedTag, SwitchBoardOM)

            ' Indexes routines
            _target_switchboard = TryCast(_target_node.ExtendedTag, SwitchBoardOM)
            ' Intervening circuits move opposite to the dropped one: for old 2, future 5 and step
            ' 1 the shift is -1; for old 5, future 2 it is +1. Equal indexes leave the shift at 0.
            If _old_drop_node_circuit_index < _future_drop_node_circuit_index Then
                _effective_shift_size = -_step_size
            ElseIf _old_drop_node_circuit_index > _future_drop_node_circuit_index Then
                _effective_shift_size = _step_size
            End If

            ' Check for undo operations
            _check_undo()

            _remove_group_all_below()

            ' Erase all afected atoms (without regions and membership removal)
            _clear_circuit_for_shift(_old_drop_node_circuit_index, _atoms, _managed_switchboards, _all_switchboards)

            ' Handle detached groups (regions and membership removal)
            _regrow_needed = _require_regrow_for_shift(_old_drop_node_circuit_index, _future_drop_node_circuit_index, _effective_shift_size, _atoms, _managed_switchboards, _all_switchboards)

            ' now shift the circuits
            _free_old_index = _old_drop_node_circuit_index
            ' Exceptional case (jump over ONE supply due to underlying extension)
            If _effective_shift_size = 3 Then
                ' A shift of exactly 3 means one supply is jumped because of an underlying
                ' extension, so the free slot starts two further on, e.g. old 4 becomes 6.
                _free_old_index = _free_old_index + 2
            End If
            ' Plain And evaluates both sides; a rebuild is requested only for extension boards
            ' moving by -3.
            If _drop_node.type = enumElementType.EXTENSIONBOARDS And _effective_shift_size = -3 Then
                _need_rebuild = True
            End If

            ' Circuits and devices are shifted with the same start, target, step and rebuild flag
            ' so their positions stay in step.
            _shift_circuits(_free_old_index, _future_drop_node_circuit_index, _effective_shift_size, _atoms, _managed_switchboards, _all_switchboards, _need_rebuild)

            _shift_devices(_free_old_index, _future_drop_node_circuit_index, _effective_shift_size, _feeder, _need_rebuild)

            ' Regrow detached groups
            _atoms._transfer_from(_Atoms_copy, _old_drop_node_circuit_index, _future_drop_node_circuit_index)
            ' All three containers are restored the same way from the backups taken before
            ' clearing.
            _managed_switchboards._transfer_from(_switchboards_copy, _old_drop_node_circuit_index, _future_drop_node_circuit_index)
            _all_switchboards._transfer_from(_all_switchboards_copy, _old_drop_node_circuit_index, _future_drop_node_circuit_index)

            ' Reorientate the moved element when it changes side
            If _side(_from_function.Invoke(_old_drop_node_circuit_index)) <> _side(_from_function.Invoke(_future_drop_node_circuit_index)) Then
                ' The element no longer keeps its orientation once the mapped old and new
                ' positions lie on different sides.
                _drop_node_element.RetainOrientation = False
                _drop_node_layout = TryCast(_drop_node_element, LayoutOM)
                If _drop_node_layout IsNot Nothing Then
                    CType(_drop_node_layout, CircuitOM).IsManualMode = False
                    ' A layout is reoriented only when its current orientation has the same type
                    ' as the one for its old position; other element types are always reoriented.
                    If _drop_node_layout.Orientation.GetType() Is Orientation(_from_function.Invoke(_old_drop_node_circuit_index)).GetType() Then
                        _ReorientateDependent(_drop_node_element, _from_function.Invoke(_future_drop_node_circuit_index))
                    End If
                Else
                    _ReorientateDependent(_drop_node_element, _from_function.Invoke(_future_drop_node_circuit_index))
                End If
            End If

            ' These sides and internal indexes are computed from the raw circuit indexes, not
            ' through _from_function as in the side check above.
            _from_side = _side(_old_drop_node_circuit_index)
            _to_side = _side(_future_drop_node_circuit_index)
            _free_old_internal_index = _internal_index(_old_drop_node_circuit_index)
            _free_new_index = _internal_index(_future_drop_node_circuit_index)

            ' Copies step_size consecutive device slots from the clone, e.g. step 2, old internal
            ' 4, new 7 copies 4→7 and 5→8.
            For I As Integer = 0 To _step_size - 1
                _feeder._copy_devices_at(_feeder_clone, _free_old_internal_index + I, _free_new_index + I, _from_side, _to_side, True, False)
            Next I

            ' change of node's element position
            If TypeOf _drop_node Is db Then
                ' Only db nodes are told about their index change, relative to the layout's target
                ' db.
                _drop_node.ExtendedTag._handle_change_of_index(_layout_target_db, _old_drop_node_circuit_index, _future_drop_node_circuit_index)
            End If

            ' The adjusted start index goes in as the shift index, and the old and future indexes
            ' as the free and real ones.
            _post_move_op(_from_function, _feeder, _free_old_index, _old_drop_node_circuit_index, _future_drop_node_circuit_index, _effective_shift_size, _atoms, _managed_switchboards, _all_switchboards)

            ' rearrangement and layout update
            _post_rearrangement_ways_handler(List, ListSwitchboards, ListAllSwitchboards)
            ' Atoms are updated only after ways visibility has been recomputed from the live
            ' containers.
            _UpdateAtomsAfterShiftAndDragDrop()

            _reset_occupied_ways(List, ListSwitchboards, ListAllSwitchboards)

            ' now perform supply arrangement for switchboards (not necessarily the same)
            If _drop_node_switchboard IsNot Nothing Then _drop_node_switchboard._perform_supplies_reordering()
            ' Both the dragged and the target switchboard reorder their supplies, since the move
            ' can change either.
            If _target_switchboard IsNot Nothing Then _target_switchboard._perform_supplies_reordering()

            ' A dropped node acting as a connected extension forces regrowth even if the shift did
            ' not require it.
            _regrow_needed = _regrow_needed Or _target_node_connected_extension

            ' Further treatment in order if circuit positions
            _post_shift_op_layout(_regrow_needed, True)

            ' ------------------------------------------------------------------------
            ' Change of position for the node
            Dim _old_ix As Integer = _drop_node.Index
            ' Both tree indexes are read before removal, because removing the node changes the
            ' indexes that follow it.
            Dim _new_ix As Integer = _target_node.Index

            ' the node
            _drop_node.RemoveWithCircuit()

            ' Moving down, removal pulls the target up by one. With old 2 and target 5, "above"
            ' inserts at 4, just before the target, and "below" inserts at 5. Moving up from 5 to
            ' target 2 inserts at 2 or 3.
            If _old_ix < _new_ix Then
                If _above Then
                    _layout_db.Nodes.InsertWithCircuit(_new_ix - 1, _drop_node)
                Else
                    _layout_db.Nodes.InsertWithCircuit(_new_ix, _drop_node)
                End If
            Else
                If _above Then
                    _layout_db.Nodes.InsertWithCircuit(_new_ix, _drop_node)
                Else
                    _layout_db.Nodes.InsertWithCircuit(_new_ix + 1, _drop_node)
                End If
            End If

            ' regrow groups afterwards
            _add_group_coord_below(Nothing)
            ' Groups are rebuilt only after the node sits at its final tree position.
            _add_group_all_below()

            ' Fix colors based on coordinates
            _obtain_root_container()._schematics_control._main.FixDbColors(_layout_db)

            ' Other pages are notified last, once colors and positions are final.
            _notify_other_pages()
        End Sub
#End Region
#Region "Alien elements handling"
#Region "Elements handling"
        Public Overridable Function _empty_ways_visible() As Boolean
            ' The leading True does not change the result: empty ways are visible exactly when the
            ' layout is not in compacted mode.
            Return True And (Not CompactedMode)
        End Function
        ''' <summary>
        ''' Declared without a return type, so the Boolean result comes back as Object; a circuit is
        ''' hidden only when it is final and compacted mode is on.
        ''' </summary>
        Protected Function _condition_to_hide_circuit(ByVal _final_circuit As Boolean)
            Return _final_circuit And CompactedMode
        End Function

        ''' <summary>
        ''' Visibility is recalculated from all three containers together.
        ''' </summary>
        Public Sub _post_rearrangement_ways_handler(ByVal _atoms As BasicContainer(Of CircuitOM), ByVal _managed_switchboards As BasicContainer(Of CircuitOM), ByVal _all_switchboards As BasicContainer(Of CircuitOM))
            _ways_visibility_from_container(_atoms, _managed_switchboards, _all_switchboards)
        End Sub

        Protected Overridable Sub _pre_shift_op(ByRef _to_function As Object, ByRef _from_function As Object, ByRef _feeder As Object, ByRef _feeder_clone As Object, ByRef _atoms As BasicContainer(Of CircuitOM), ByRef _managed_switchboards As BasicContainer(Of CircuitOM), ByRef _all_switchboards As BasicContainer(Of CircuitOM)) Implements LayoutOM._pre_shift_op
            ' The index mappings are wrapped as delegates so the move can call them through Invoke
            ' without knowing the concrete layout.
            _to_function = New IndexFunction(Of Integer, Integer)(AddressOf _to_index)
            _from_function = New IndexFunction(Of Integer, Integer)(AddressOf _from_index)

            _feeder = Internal
            ' The clone is taken before any shifting and is later the source for _copy_devices_at,
            ' so it keeps the device positions from before the move.
            _feeder_clone = Internal._clone
            _atoms = List
            _managed_switchboards = ListSwitchboards
            _all_switchboards = ListAllSwitchboards
        End Sub

        Protected Overridable Sub _post_shift_op(ByVal _from_function As Object, ByVal _feeder As Object, ByVal _shift_index As Integer, ByVal _free_index As Integer, ByVal _real_index As Integer, ByVal _effective_shift_step As Integer, ByVal _atoms As BasicContainer(Of CircuitOM), ByVal _managed_switchboards As BasicContainer(Of CircuitOM), ByVal _all_switchboards As BasicContainer(Of CircuitOM))
            ' Indexes are fixed before orientation, because orientation is recalculated from the
            ' corrected indexes.
            _post_shift_op_indexes(_free_index, _real_index, _effective_shift_step, _atoms, _managed_switchboards, _all_switchboards, True)
            _post_shift_op_orientation(_free_index, _real_index, _effective_shift_step, _atoms, _managed_switchboards, _all_switchboards)
        End Sub

        Protected Overridable Sub _post_move_op(ByVal _from_function As Object, ByVal _feeder As Object, ByVal _shift_index As Integer, ByVal _free_index As Integer, ByVal _real_index As Integer, ByVal _effective_shift_step As Integer, ByVal _atoms As BasicContainer(Of CircuitOM), ByVal _managed_switchboards As BasicContainer(Of CircuitOM), ByVal _all_switchboards As BasicContainer(Of CircuitOM))
            _post_shift_op(_from_function, _feeder, _shift_index, _free_index, _real_index, _effective_shift_step, _atoms, _managed_switchboards, _all_switchboards)
            ' After the shared post-shift fixes, coordinates are reset without reordering,
            ' followed by the switchboard indexes.
            List._reset_coords_no_order(0, Nothing)
            _reset_switchboards_indexes(True)
        End Sub
#End Region

#End Region

    End Class
#End Region
End Namespace
