Imports ElectricalOMCommon
Imports ElectricalOMCommon.Elements
Imports ElectricalOMCommon.Tree
Imports PelmeRa.Groups
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes

Namespace Layouts
<Serializable>
Partial Public MustInherit Class BasicLayout(Of SourceType As {Class, FeederOM, New})
    Inherits BasicGroup(Of SourceType)
    Implements LayoutOM
    Protected Sub _shift_devices(_start_index As Integer,
                                _stop_index As Integer,
                                _step As Integer,
                                ByVal _feeder As Object, Optional _adjustment_for_three_ph_upward_shift As Boolean = False) Implements LayoutOM._shift_devices
        If _adjustment_for_three_ph_upward_shift Then
            ' Widens the range by two so all three slots of a three-phase circuit moving down are
            ' freed. With old 0, future 6 and step -3, slots 0..5 take 3..8, leaving 6..8 free.
            _stop_index += 2
        End If
        ' Walks against the direction of _step so each slot is read as a source before a later
        ' pass overwrites it. Moving down one single-phase slot from 0 to 3 (step -1) fills 0..2
        ' from 1..3 and leaves 3 empty for the dropped circuit.
        For i As Integer = _start_index To _stop_index + _step Step Math.Sign(-_step)
            Dim _old_index As UInteger = _internal_index(i - _step)
            Dim _old_side As FeederSide = _side(i - _step)
            Dim _future_index As UInteger = _internal_index(i)
            Dim _future_side As FeederSide = _side(i)
            ' The source slot is emptied after each copy and refilled on a later pass, so only the
            ' vacated slot stays empty.
            _feeder._copy_devices_at(_feeder, _old_index, _future_index, _old_side, _future_side, True, False)
            _feeder._remove_all_devices(_old_index, _old_side)
        Next
    End Sub
    Protected Sub _shift_circuits(_start_index As Integer,
                                  _stop_index As Integer, _step As Integer,
                                 ByVal _atoms As BasicContainer(Of Primitives.CircuitOM),
                                 ByVal _managed_switchboards As BasicContainer(Of Primitives.CircuitOM),
                                 ByVal _all_switchboards As BasicContainer(Of Primitives.CircuitOM), Optional _adjustment_for_upward_shift As Boolean = False) Implements LayoutOM._shift_circuits
        If _adjustment_for_upward_shift Then
            _stop_index += 2
        End If
        ' Runs in the same order as the device loop in _shift_devices, so containers and devices
        ' end on the same slots. For step 3 the loop moves data three slots per pass, one slot at
        ' a time.
        For i As Integer = _start_index To _stop_index + _step Step Math.Sign(-_step)
            ' All three containers move with the same index pair so they stay aligned slot for
            ' slot.
            _atoms._transfer_from(_atoms, i - _step, i)
            _managed_switchboards._transfer_from(_managed_switchboards, i - _step, i)
            _all_switchboards._transfer_from(_all_switchboards, i - _step, i)
            _atoms.NoQWithoutCount(i - _step)
            _managed_switchboards.NoQWithoutCount(i - _step)
            _all_switchboards.NoQWithoutCount(i - _step)
        Next
        ' Occupied ways are recomputed once, after every slot has moved.
        _reset_occupied_ways(_atoms, _managed_switchboards, _all_switchboards)
    End Sub
    Protected Function _move_operation_allowed(_from_function As Object,
                                                  _drop_node_circuit As CircuitOM, _target_node_circuit As CircuitOM,
                                                 _old_drop_node_circuit_index As Integer, _future_drop_node_circuit_index As Integer,
                                                  _future_target_node_circuit_index As Integer, _step_size As Integer, ByVal _all_switchboards As BasicContainer(Of Primitives.CircuitOM)) As Boolean
        ' The step sign here matches the offset that _do_move_internal later uses. When the old
        ' and future indices are equal, no check runs and the move is allowed.
        If _old_drop_node_circuit_index < _future_drop_node_circuit_index Then
            If Not _pre_shift_check(_from_function,
                                        _old_drop_node_circuit_index, _future_drop_node_circuit_index, -_step_size, _all_switchboards, _drop_node_circuit) Then
                Return False
            End If
        ElseIf (_old_drop_node_circuit_index > _future_drop_node_circuit_index) Then
            If Not _pre_shift_check(_from_function,
                                       _old_drop_node_circuit_index, _future_drop_node_circuit_index, _step_size, _all_switchboards, _drop_node_circuit) Then
                Return False
            End If
        End If
        Return True
    End Function
    Protected Function _check_move_above(_from_function As Object,
                                        _drop_node As element, _target_node As element,
                                          ByRef _target_node_circuit_index As Integer, ByRef _drop_node_circuit_index As Integer, ByRef _future_drop_node_circuit_index As Integer, ByRef _step_size As Integer, ByVal _atoms As BasicContainer(Of Primitives.CircuitOM),
                                       ByVal _managed_switchboards As BasicContainer(Of Primitives.CircuitOM),
                                         ByVal _all_switchboards As BasicContainer(Of Primitives.CircuitOM), Optional ByVal spare_index As Integer = -1) As Boolean Implements LayoutOM._check_move_above
        Dim _drop_node_circuit As CircuitOM = CType(_drop_node.ExtendedTag, CircuitOM)
        Dim _target_node_circuit As CircuitOM = CType(_target_node.ExtendedTag, CircuitOM)
        Dim _dropped_circuit_phase As Phase
        Dim _is_single_phase As Boolean
        ' Multi-phase circuits move in steps of three slots and single-phase ones in steps of one.
        _shift_phase(_drop_node_circuit, _is_single_phase, _dropped_circuit_phase)
        If Not _is_single_phase Then
            _step_size = 3
        Else
            _step_size = 1
        End If
        Dim _drop_node_circuit_as_switchboard As SwitchBoardOM = TryCast(_drop_node_circuit, SwitchBoardOM)
        Dim _target_node_circuit_as_switchboard As SwitchBoardOM = TryCast(_target_node_circuit, SwitchBoardOM)
        Dim _old_drop_node_index As Integer = _drop_node.Index
        Dim _future_node_index As Integer = _target_node.Index
        _drop_node_circuit_index = _atoms.IndexOf(_drop_node_circuit)
        ' A target without a circuit is an empty slot, and its position comes from spare_index.
        If _target_node_circuit Is Nothing AndAlso spare_index >= 0 Then
            _target_node_circuit_index = spare_index
        Else
            _target_node_circuit_index = _atoms.IndexOf(_target_node_circuit)
        End If
        Dim _future_target_node_circuit_index As Integer
        ' If the dropped circuit sits before the target, taking it out pulls the target back by
        ' one step. With drop 0, target 5 and step 1, the dropped circuit lands at 4 and the
        ' target stays at 5.
        If _drop_node_circuit_index < _target_node_circuit_index Then
            _future_drop_node_circuit_index = _target_node_circuit_index - _step_size
            _future_target_node_circuit_index = _target_node_circuit_index
        Else
            _future_drop_node_circuit_index = _target_node_circuit_index
            _future_target_node_circuit_index = _target_node_circuit_index + _step_size
        End If
        Return _move_operation_allowed(_from_function, _drop_node_circuit_as_switchboard, _target_node_circuit_as_switchboard,
                        _drop_node_circuit_index, _future_drop_node_circuit_index, _future_target_node_circuit_index, _step_size, _all_switchboards)
    End Function
    Protected Function _check_move_below(_from_function As Object,
                                        _drop_node As element, _target_node As element,
                                          ByRef _target_node_circuit_index As Integer, ByRef _drop_node_circuit_index As Integer, ByRef _future_drop_node_circuit_index As Integer, ByRef _step_size As Integer, ByVal _atoms As BasicContainer(Of Primitives.CircuitOM),
                                       ByVal _managed_switchboards As BasicContainer(Of Primitives.CircuitOM),
                                         ByVal _all_switchboards As BasicContainer(Of Primitives.CircuitOM), Optional ByVal spare_index As Integer = -1) As Boolean Implements LayoutOM._check_move_below
        Dim _drop_node_circuit As CircuitOM = CType(_drop_node.ExtendedTag, CircuitOM)
        Dim _target_node_circuit As CircuitOM = CType(_target_node.ExtendedTag, CircuitOM)

        Dim _dropped_circuit_phase As Phase
        Dim _is_single_phase As Boolean
        _shift_phase(_drop_node_circuit, _is_single_phase, _dropped_circuit_phase)
        If Not _is_single_phase Then
            _step_size = 3
        Else
            _step_size = 1
        End If
        Dim _drop_node_circuit_as_switchboard As SwitchBoardOM = TryCast(_drop_node_circuit, SwitchBoardOM)
        Dim _target_node_circuit_as_switchboard As SwitchBoardOM = TryCast(_target_node_circuit, SwitchBoardOM)
        Dim _old_drop_node_index As Integer = _drop_node.Index
        Dim _future_node_index As Integer = _target_node.Index
        _drop_node_circuit_index = _atoms.IndexOf(_drop_node_circuit)
        If _target_node_circuit Is Nothing Then
            _target_node_circuit_index = spare_index
        Else
            _target_node_circuit_index = _atoms.IndexOf(_target_node_circuit)
        End If
        Dim _future_target_node_circuit_index As Integer
        ' Before the target, the dropped circuit takes the target's index and the target moves
        ' back a step. After it, the dropped circuit lands one step past the target.
        If _drop_node_circuit_index < _target_node_circuit_index Then
            _future_drop_node_circuit_index = _target_node_circuit_index
            _future_target_node_circuit_index = _target_node_circuit_index - _step_size
        Else
            _future_drop_node_circuit_index = _target_node_circuit_index + _step_size
            _future_target_node_circuit_index = _target_node_circuit_index
        End If
        Return _move_operation_allowed(_from_function, _drop_node_circuit_as_switchboard, _target_node_circuit_as_switchboard,
                        _drop_node_circuit_index, _future_drop_node_circuit_index, _future_target_node_circuit_index, _step_size, _all_switchboards)
    End Function
    Private Shared Function _slots_of_node(_node As Object) As Integer
        If _node Is Nothing Then
            Return 1
        Else
            ' Nothing counts as one slot. Type 1 takes one slot and any other type takes three.
            Return If(CType(_node, element).type = 1, 1, 3)
        End If
    End Function
    Private Shared Function _free_slot_node(_node As Object) As Boolean
        If _node Is Nothing Then
            Return True
        End If
        Dim _spare_node As spare = TryCast(_node, spare)
        ' A spare is free only while no switchboard occupies it.
        If _spare_node IsNot Nothing AndAlso (Not _spare_node.OccupiedBySwitchboard) Then
            Return True
        End If
        Return False
    End Function
    Private Shared Function _circuit_of_node(_node As Object) As Primitives.CircuitOM
        If _node Is Nothing OrElse TypeOf _node Is spare Then
            Return Nothing
        End If
        ' A failed cast gives Nothing instead of throwing.
        Try
            Return TryCast(CType(_node, element).ExtendedTag, Primitives.CircuitOM)
        Catch
            Return Nothing
        End Try
    End Function
    Public Sub _do_move_internal(_from_function As Object, _feeder As Object, _feeder_clone As Object, _drop_node As element, _target_node As element, _target_node_circuit_index As Integer, _old_drop_node_circuit_index As Integer, _future_drop_node_circuit_index As Integer, _step_size As Integer, _above As Boolean, ByVal _atoms As BasicContainer(Of Primitives.CircuitOM), ByVal _managed_switchboards As BasicContainer(Of Primitives.CircuitOM), ByVal _all_switchboards As BasicContainer(Of Primitives.CircuitOM))
        Dim _db As DistributionBoard = CType(TreeNode, DistributionBoard)
        Dim dnsce As LayoutOM = CType(_db.ExtendedTag, LayoutOM)
        ' These are taken before any shifting, so the swap below can still read the dropped
        ' circuit at its old index after the shift has reused that slot.
        Dim _atoms_copy As BasicContainer(Of Primitives.CircuitOM) = _atoms.ShallowCopy
        Dim _managed_switchboards_copy As BasicContainer(Of Primitives.CircuitOM) = _managed_switchboards.ShallowCopy
        Dim _all_switchboards_copy As BasicContainer(Of Primitives.CircuitOM) = _all_switchboards.ShallowCopy
        Dim _growth_regrow_required As Boolean
        Dim _dropped_switchboard_as_switchboard As SwitchBoardOM = TryCast(_drop_node.ExtendedTag, SwitchBoardOM)
        Dim _target_switchboard_as_switchboard As SwitchBoardOM = TryCast(_target_node.ExtendedTag, SwitchBoardOM)
        Dim _extension_case As Boolean = TypeOf _drop_node.ExtendedTag Is ExtensionBoardOM AndAlso CType(_drop_node.ExtendedTag, LayoutOM)._acting_extension
        Dim _dropped_circuit As CircuitOM = CType(_drop_node.ExtendedTag, CircuitOM)
        Dim _shift_vertical_offset As Integer = 0
        Dim _upward_adjustment As Boolean = False
        ' Moving to a higher index shifts the circuits in between toward lower indices, which
        ' gives a negative offset. Equal indices leave it at zero.
        If _old_drop_node_circuit_index < _future_drop_node_circuit_index Then
            _shift_vertical_offset = -_step_size
        ElseIf (_old_drop_node_circuit_index > _future_drop_node_circuit_index) Then
            _shift_vertical_offset = _step_size
        End If
        _check_undo()
        _remove_group_all_below()
        _clear_circuit_for_shift(_old_drop_node_circuit_index, _atoms, _managed_switchboards, _all_switchboards)
        ' Evaluated on the containers before they are shifted.
        _growth_regrow_required = _require_regrow_for_shift(_old_drop_node_circuit_index, _future_drop_node_circuit_index, _shift_vertical_offset, _atoms, _managed_switchboards, _all_switchboards)
        Dim _final_shift_stop_index As Integer = _old_drop_node_circuit_index
        ' A three-phase circuit moving up covers three slots, so the shift starts at its last
        ' slot. With old 6, future 0 and offset 3, slots 8..3 take 5..0 and slots 0..2 end free.
        If _shift_vertical_offset = 3 Then
            _final_shift_stop_index += 2
        End If
        If _drop_node.type = 3 And _shift_vertical_offset = -3 Then
            _upward_adjustment = True
        End If
        _shift_circuits(_final_shift_stop_index, _future_drop_node_circuit_index, _shift_vertical_offset, _atoms, _managed_switchboards, _all_switchboards, _upward_adjustment)
        _shift_devices(_final_shift_stop_index, _future_drop_node_circuit_index, _shift_vertical_offset, _feeder, _upward_adjustment)
        'swap
        _atoms._transfer_from(_atoms_copy, _old_drop_node_circuit_index, _future_drop_node_circuit_index)
        _managed_switchboards._transfer_from(_managed_switchboards_copy, _old_drop_node_circuit_index, _future_drop_node_circuit_index)
        _all_switchboards._transfer_from(_all_switchboards_copy, _old_drop_node_circuit_index, _future_drop_node_circuit_index)
        ' Crossing to the other side of the board invalidates the kept orientation, so the dropped
        ' circuit is turned to suit its new position.
        If _side(_from_function.Invoke(_old_drop_node_circuit_index)) <> _side(_from_function.Invoke(_future_drop_node_circuit_index)) Then
            _dropped_circuit.RetainOrientation = False
            Dim _test_holder As LayoutOM = TryCast(_dropped_circuit, LayoutOM)
            If _test_holder IsNot Nothing Then
                _dropped_circuit.IsManualMode = False
                ' A layout circuit is only reoriented when its orientation still has the type that
                ' Orientation gives for its old position.
                If (_test_holder.Orientation.GetType = Orientation(_from_function.Invoke(_old_drop_node_circuit_index)).GetType) Then
                    _ReorientateDependent(_dropped_circuit, _from_function.Invoke(_future_drop_node_circuit_index))
                End If
            Else
                _ReorientateDependent(_dropped_circuit, _from_function.Invoke(_future_drop_node_circuit_index))
            End If
        End If
        Dim _old_drop_node_circuit_side As FeederSide = _side(_old_drop_node_circuit_index)
        Dim _future_drop_node_circuit_side As FeederSide = _side(_future_drop_node_circuit_index)
        Dim _old_drop_node_circuit_internal_index As UInteger = _internal_index(_old_drop_node_circuit_index)
        Dim _future_drop_node_circuit_internal_index As UInteger = _internal_index(_future_drop_node_circuit_index)
        ' Devices come from _feeder_clone because the shift has already overwritten the dropped
        ' circuit's old slots in _feeder. One pass runs per slot, so three-phase circuits move all
        ' three.
        For i As Integer = 0 To _step_size - 1
            _feeder._copy_devices_at(_feeder_clone, _old_drop_node_circuit_internal_index + i, _future_drop_node_circuit_internal_index + i,
                                          _old_drop_node_circuit_side, _future_drop_node_circuit_side, True, False)
        Next i
        If TypeOf _drop_node Is DistributionBoard Then
            _drop_node.ExtendedTag._handle_change_of_index(dnsce, _old_drop_node_circuit_index, _future_drop_node_circuit_index)
        End If
        _post_move_op(_from_function, _feeder, _final_shift_stop_index, _old_drop_node_circuit_index, _future_drop_node_circuit_index, _shift_vertical_offset, _atoms, _managed_switchboards, _all_switchboards)
        _post_rearrangement_ways_handler(List, ListSwitchboards, ListAllSwitchboards)
        _UpdateAtomsAfterShiftAndDragDrop()
        _reset_occupied_ways(List, ListSwitchboards, ListAllSwitchboards)
        ' Both switchboards reorder their supplies because either may have changed position.
        If _dropped_switchboard_as_switchboard IsNot Nothing Then
            _dropped_switchboard_as_switchboard._perform_supplies_reordering()
        End If
        If _target_switchboard_as_switchboard IsNot Nothing Then
            _target_switchboard_as_switchboard._perform_supplies_reordering()
        End If
        ' An acting extension board always forces a regrow.
        _growth_regrow_required = _growth_regrow_required OrElse _extension_case
        _post_shift_op_layout(_growth_regrow_required, True)
        Dim _old_node_index As Integer = _drop_node.Index
        Dim _future_node_index As Integer = _target_node.Index
        _drop_node.RemoveWithCircuit()
        ' Removing the node first lowers later sibling indices by one. Moving a node from 2 to a
        ' target at 5 means "above" inserts at 4 and "below" at 5. Moving up leaves the target
        ' index unchanged.
        If _old_node_index < _future_node_index Then
            If _above Then
                _db.Nodes.InsertWithCircuit(_future_node_index - 1, _drop_node)
            Else
                _db.Nodes.InsertWithCircuit(_future_node_index, _drop_node)
            End If
        Else
            If _above Then
                _db.Nodes.InsertWithCircuit(_future_node_index, _drop_node)
            Else
                _db.Nodes.InsertWithCircuit(_future_node_index + 1, _drop_node)
            End If
        End If
        ' Connections are drawn only after the tree has been reordered, so they follow the new
        ' node order.
        Internal._draw_ways()
        Dim _group_controller As List(Of Object) = Nothing
        _add_group_coord_below(_group_controller)
        _add_group_all_below()
        EOMFunctions.FixDbColors(_db, False)
        _notify_other_pages()
    End Sub
End Class
End Namespace
