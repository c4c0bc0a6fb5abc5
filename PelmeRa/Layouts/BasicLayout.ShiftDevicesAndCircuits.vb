' Moves a layout's devices and circuits along its index sequence, and decides whether a node may
' be moved below a target node. _check_move_below works out the step size and the current and
' future circuit indices, then asks _move_operation_allowed, which passes a signed step to
' _pre_shift_check. _shift_devices and _shift_circuits both copy slot i - step into slot i,
' reading each source before it is overwritten. _post_shift_op_layout either lays out and redraws
' the layout or regrows it, with Algo._possition_locked cleared only while that work runs.
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Elements
Imports PelmeRa.Elements
Imports PelmeRa.Groups
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes

Namespace Layouts
#Region "Layout"
    ''' <summary>
    ''' Serve as Base for structural layouts
    ''' </summary>
    
    Partial Public MustInherit Class BasicLayout(Of SourceType As {Class, FeederOM, New})
        Inherits BasicGroup(Of SourceType)
        Implements LayoutOM, System.Runtime.Serialization.ISerializable
#Region "ReOrientation"
#End Region
#Region "Layout Operations"
        ''' <summary>
        ''' The object layout after seccussfull shift operations
        ''' </summary>
        ''' <param name="_regrow">indicates if there is a future regrow operation</param>
        Protected Overridable Sub _post_shift_op_layout(ByVal _regrow As Boolean, Optional ByVal _reset_ways As Boolean = True) Implements LayoutOM._post_shift_op_layout
            ' The lock flag is cleared for the duration of the layout or regrow and set again at
            ' the end; an exception in between would leave it cleared.
            Algo._possition_locked = False
            If Not _regrow Then
                ' Ways are reset before _RunLayout so that the layout starts from the state left
                ' by the shift.
                If _reset_ways Then
                    Me._reset_ways()
                End If
                Me._RunLayout(True)
                Me._draw_conductors_manual_mode()
            Else
                ' The regrow path skips the way reset, the layout run and the conductor redraw
                ' entirely.
                Me.Regrow()
            End If
            Algo._possition_locked = True
        End Sub

        Protected Sub _shift_devices(ByVal _start_index As Integer, ByVal _stop_index As Integer, ByVal _step As Integer, ByVal _feeder As Object, Optional ByVal _adjustment_for_three_ph_upward_shift As Boolean = False) Implements LayoutOM._shift_devices
            'bring back to normal
            If _adjustment_for_three_ph_upward_shift Then
                ' For a three-phase upward shift the stop index is raised by 2 before the loop
                ' bounds are computed.
                _stop_index = _stop_index + 2
            End If
            Dim _former_index As UInt32
            Dim _new_index As UInt32
            Dim _new_side As FeederSide
            Dim _former_index_of_former_circuit As Integer
            Dim _former_side_of_former_circuit As FeederSide

            ' The loop walks in the direction of Math.Sign(-_step). Example: with start 10, stop 4
            ' and step 3, i runs 10, 9, 8, 7 and reads slots 7, 6, 5, 4. Each source slot is read
            ' before a later pass writes into it.
            For _i = _start_index To _stop_index + _step Step Math.Sign(-_step)
                _former_index_of_former_circuit = _i - _step
                ' Circuit positions are converted to the feeder's internal index and side, so
                ' source and target may lie on different sides.
                _former_index = _internal_index(_former_index_of_former_circuit)
                _former_side_of_former_circuit = _side(_former_index_of_former_circuit)
                _new_index = _internal_index(_i)
                _new_side = _side(_i)
                ' _feeder is typed Object, so this call and the removal below are late-bound and
                ' resolved only at run time.
                _feeder._copy_devices_at(_feeder, _former_index, _new_index, _former_side_of_former_circuit, _new_side, True, False)
                ' Clearing the source slot after the copy leaves the vacated slots empty once the
                ' loop ends.
                _feeder._remove_all_devices(_former_index, _former_side_of_former_circuit)
            Next
        End Sub

        Protected Sub _shift_circuits(ByVal _start_index As Integer, ByVal _stop_index As Integer, ByVal _step As Integer, _
                                      ByVal _atoms As BasicContainer(Of CircuitOM), ByVal _managed_switchboards As BasicContainer(Of CircuitOM), ByVal _all_switchboards As BasicContainer(Of CircuitOM), Optional ByVal _adjustment_for_upward_shift As Boolean = False) Implements LayoutOM._shift_circuits
            'bring back to normal
            If _adjustment_for_upward_shift Then
                ' Same upward-shift adjustment as in _shift_devices, so devices and circuits move
                ' over the same index range.
                _stop_index = _stop_index + 2
            End If
            ' Same loop bounds and direction as _shift_devices. All three containers are moved in
            ' step, so an index refers to the same circuit in each.
            For _i = _start_index To _stop_index + _step Step Math.Sign(-_step)
                _atoms._transfer_from(_atoms, _i - _step, _i)
                _managed_switchboards._transfer_from(_managed_switchboards, _i - _step, _i)
                _all_switchboards._transfer_from(_all_switchboards, _i - _step, _i)
                ' After its entry has been transferred, the source index is passed to
                ' NoQWithoutCount in each container.
                _atoms.NoQWithoutCount((_i - _step))
                _managed_switchboards.NoQWithoutCount((_i - _step))
                _all_switchboards.NoQWithoutCount((_i - _step))
            Next
            ' Occupied ways are recomputed once, after all transfers, rather than after each slot.
            _reset_occupied_ways(_atoms, _managed_switchboards, _all_switchboards)
        End Sub

        Protected Function _move_operation_allowed(ByVal _from_function As Object, _
                                                 ByVal _drop_node_circuit As CircuitOM, ByVal _target_node_circuit As CircuitOM, _
                                                 ByVal _old_drop_node_circuit_index As Integer, ByVal _future_drop_node_circuit_index As Integer, ByVal _future_target_node_circuit_index As Integer, _
                                                 ByVal _step_size As Integer, _
                                                 ByVal _all_switchboards As BasicContainer(Of CircuitOM)) As Boolean

            ' Moving the drop circuit to a higher index shifts the circuits in between down, so
            ' the step is negated. Moving it lower shifts them up, so the positive step is used.
            If _old_drop_node_circuit_index < _future_drop_node_circuit_index Then
                If Not _pre_shift_check(_from_function, _old_drop_node_circuit_index, _future_drop_node_circuit_index, -_step_size, _all_switchboards, _drop_node_circuit) Then
                    Return False
                End If
            ElseIf _old_drop_node_circuit_index > _future_drop_node_circuit_index Then
                If Not _pre_shift_check(_from_function, _old_drop_node_circuit_index, _future_drop_node_circuit_index, _step_size, _all_switchboards, _drop_node_circuit) Then
                    Return False
                End If
            End If
            ' Equal old and future indices need no shift and are always allowed.
            Return True
        End Function
        ''' <summary>
        ''' Checks if a move operation is allowed from the specified node(the _drop_node), below the _target_node
        ''' </summary>
        ''' <param name="_drop_node">The node that will be moved</param>
        ''' <param name="_target_node">The node from which _drop_node will be moved</param>
        ''' <param name="_target_node_circuit_index">The index of the circuit that the target node points</param>
        ''' <param name="_drop_node_circuit_index">The real index of the circuit referenced by _drop_node</param>
        ''' <param name="_future_drop_node_circuit_index">The new index of the circuit referenced by _drop_node</param>
        ''' <param name="_step_size">The size of move. 1 for single phase and 3 for three phase circuits</param>
        ''' <returns>If the move operation ss allowed from the specified node(the _drop_node), below the _target_node</returns>
        Protected Function _check_move_below(ByVal _from_function As Object, _
                                     ByVal _drop_node As element, ByVal _target_node As element, _
                                     ByRef _target_node_circuit_index As Integer, ByRef _drop_node_circuit_index As Integer, ByRef _future_drop_node_circuit_index As Integer, ByRef _step_size As Integer, _
                                      ByVal _atoms As BasicContainer(Of CircuitOM), ByVal _managed_switchboards As BasicContainer(Of CircuitOM), ByVal _all_switchboards As BasicContainer(Of CircuitOM), Optional ByVal spare_index As Integer = -1) As Boolean Implements LayoutOM._check_move_below

            Dim _single_phase As Boolean
            Dim _phase As Phase
            Dim _drop_node_circuit As CircuitOM = _drop_node.ExtendedTag
            Dim _target_node_circuit As CircuitOM = _target_node.ExtendedTag
            Dim _drop_switchboard As SwitchBoardOM
            Dim _target_switchboard As SwitchBoardOM
            Dim _future_target_node_circuit_index As Integer
            Dim _this_layout As BasicLayout(Of SourceType)

            Dim _old_drop_node_index As Integer
            Dim _old_target_node_index As Integer

            ' _shift_phase fills _single_phase and _phase by reference. The step is 1 for a
            ' single-phase circuit and 3 otherwise.
            _shift_phase(_drop_node_circuit, _single_phase, _phase)

            If _single_phase Then
                _step_size = 1
            Else
                _step_size = 3
            End If

            _this_layout = Me
            _drop_switchboard = TryCast(_drop_node_circuit, SwitchBoardOM)
            _target_switchboard = TryCast(_target_node_circuit, SwitchBoardOM)
            _old_drop_node_index = _drop_node.Index
            _old_target_node_index = _target_node.Index
            ' Both circuit indices are positions in _atoms.
            _drop_node_circuit_index = _atoms.IndexOf(_drop_node_circuit)
            If _target_node_circuit Is Nothing Then
                ' A target node without a circuit uses spare_index as its position; the default of
                ' -1 applies when no spare index is given.
                _target_node_circuit_index = spare_index
            Else
                _target_node_circuit_index = _atoms.IndexOf(_target_node_circuit)
            End If
            ' Example: drop at 2, target at 7, single-phase gives future drop 7 and future target
            ' 6. Drop at 9, target at 4, three-phase gives future drop 7 while the target stays at
            ' 4.
            If _drop_node_circuit_index < _target_node_circuit_index Then
                _future_drop_node_circuit_index = _target_node_circuit_index
                _future_target_node_circuit_index = _target_node_circuit_index - _step_size
            Else
                _future_drop_node_circuit_index = _target_node_circuit_index + _step_size
                _future_target_node_circuit_index = _target_node_circuit_index
            End If

            ' The switchboard casts give Nothing for circuits that are not SwitchBoardOM. The
            ' indices and step size computed here are returned to the caller through the ByRef
            ' parameters.
            Return _move_operation_allowed(_from_function, _drop_switchboard, _target_switchboard, _drop_node_circuit_index, _future_drop_node_circuit_index, _future_target_node_circuit_index, _step_size, _all_switchboards)
        End Function

#End Region


    End Class

#End Region

End Namespace
