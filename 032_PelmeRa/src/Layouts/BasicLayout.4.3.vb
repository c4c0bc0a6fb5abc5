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
    <System.Serializable()>
    Partial Public MustInherit Class BasicLayout(Of SourceType As {Class, FeederOM, New})
        Inherits BasicGroup(Of SourceType)
        Implements LayoutOM, System.Runtime.Serialization.ISerializable
#Region "ReOrientation"
        ''' <summary>
        ''' Reorientates all dependents
        ''' </summary>
        Public Overridable Sub ReorientateDependents(Optional ByVal ReorientateDependents As Boolean = False)
            ' Entries without a circuit are skipped, and only circuits on this layout's layer are
            ' reoriented.
            For Each _position_info In _position_information()
                Dim _circuit As CircuitOM = _position_info._circuit
                If _circuit IsNot Nothing Then
                    ' Non-switchboard circuits always qualify; a switchboard qualifies only when
                    ' ManagedSwitchboards has an entry at its index. Or evaluates both sides, so
                    ' that entry is read for every circuit.
                    If _circuit.Layer Is Layer AndAlso (Not TypeOf _circuit Is SwitchBoardOM _
                    Or ManagedSwitchboards.Item(_position_info._index) IsNot Nothing) Then
                        ' Unlike the other variants, this one passes the caller's flag to
                        ' RetainOrientation instead of always clearing it.
                        _circuit.RetainOrientation = ReorientateDependents
                        _ReorientateDependent(_circuit, _position_info._index)
                    End If
                End If
            Next
        End Sub
        ''' <summary>
        ''' Reorientates all dependents but untethered
        ''' </summary>
        Public Overridable Sub ReorientateDependentsPreserveUntether()
            For Each _position_info In _position_information()
                Dim _circuit As CircuitOM = _position_info._circuit
                ' TryCast yields Nothing for circuits that are not groups, so those are never
                ' treated as untethered.
                Dim _group As GroupOM = TryCast(_circuit, GroupOM)
                If _circuit IsNot Nothing Then
                    ' Only groups marked Untethered are skipped; all other circuits follow the
                    ' usual layer and switchboard rules.
                    If _group Is Nothing OrElse (Not _group.Untethered) Then
                        If _circuit.Layer Is Layer AndAlso _
                        (Not TypeOf _circuit Is SwitchBoardOM _
                        Or ManagedSwitchboards.Item(_position_info._index) IsNot Nothing) Then
                            _circuit.RetainOrientation = False
                            _ReorientateDependent(_circuit, _position_info._index)
                        End If
                    End If
                End If
            Next
        End Sub
        ''' <summary>
        ''' Reorientates all dependents but those in the restricted list
        ''' </summary>
        Public Overridable Sub ReorientateDependentsRestricted(ByVal _list As List(Of CircuitOM))
            For Each _position_info In _position_information()
                Dim _circuit As CircuitOM = _position_info._circuit
                If _circuit IsNot Nothing Then
                    ' _list is consulted only after the layer and switchboard tests pass. Circuits
                    ' in it are left untouched.
                    If _circuit.Layer Is Layer AndAlso (Not TypeOf _circuit Is SwitchBoardOM _
                        Or ManagedSwitchboards.Item(_position_info._index) IsNot Nothing) AndAlso Not _list.Contains(_circuit) Then
                        _circuit.RetainOrientation = False
                        _ReorientateDependent(_circuit, _position_info._index)
                    End If
                End If
            Next
        End Sub
        ''' <summary>
        ''' Reorientates all dependents only those in the list
        ''' </summary>
        Public Overridable Sub ReorientateDependentsInclusive(ByVal _list As List(Of CircuitOM))
            For Each _position_info In _position_information()
                Dim _circuit As CircuitOM = _position_info._circuit
                If _circuit IsNot Nothing Then
                    ' Only circuits in _list that also pass the layer and switchboard tests are
                    ' reoriented.
                    If _circuit.Layer Is Layer AndAlso (Not TypeOf _circuit Is SwitchBoardOM _
                        Or ManagedSwitchboards.Item(_position_info._index) IsNot Nothing) AndAlso _list.Contains(_circuit) Then
                        _circuit.RetainOrientation = False
                        _ReorientateDependent(_circuit, _position_info._index)
                    End If
                End If
            Next
        End Sub
#End Region
#Region "Layout Operations"
        ''' <summary>
        ''' Shifts the circuit phase
        ''' </summary>
        Protected Overridable Function _shift_phase(ByVal _circuit As CircuitOM, ByRef _single_phase As Boolean, ByRef _phase As Phase) As Object
            _phase = _circuit.Phase
            ' The single-phase flag is derived from the circuit's phase and returned through the
            ' ByRef parameter.
            _single_phase = PelmeRa.Elements.Functions._single_phase(_phase)
        End Function
        ''' <summary>
        ''' Checks if a shift is based
        ''' </summary>
        ''' <param name="_step">1 if its a down wards shift -1 if its an upwards shift</param>
        ''' <param name="_bound">The first free index bound for the shift</param>
        ''' <param name="_node">The node from which we perform the shift</param>
        ''' <param name="_all_switchboards">The container of all switchboards must be notified about the shift</param>
        ''' <param name="_free_index">First free index for the shift</param>
        ''' <param name="_real_index">the real un changed index from where we perform the shift</param>
        ''' <param name="_shift_step_size">the shift step size, 1 wheen shifting a single phase device, 3 when shifting a three phase device</param>
        ''' <returns>True if a free index for the shift is found</returns>
        Protected Function _shiftable_internal(ByVal _step As Integer, ByVal _bound As Integer, ByVal _node As element, ByRef _free_index As Integer, ByRef _real_index As Integer, ByRef _shift_step_size As UInt32, _
                                      ByVal _atoms As BasicContainer(Of CircuitOM), ByVal _managed_switchboards As BasicContainer(Of CircuitOM), ByVal _all_switchboards As BasicContainer(Of CircuitOM)) As Boolean
            ' Converts the tree-node position into the circuit index used by the containers.
            _real_index = _find_real_index_from_node_index_for_shift(_node, TreeNode)
            Dim _circuit As CircuitOM = _node.ExtendedTag
            Dim _occupied_switchboard As CircuitOM
            Dim _phase As Phase
            Dim _new_single_phase As Boolean = False
            Dim _is_single_phase As Boolean

            _shift_phase(_circuit, _is_single_phase, _phase)

            Dim _new_phase As Phase = _phase
            ' Step size is 1 for single-phase circuits and 3 otherwise.
            _shift_step_size = 1
            If Not _is_single_phase Then
                _new_single_phase = True
                _shift_step_size = 3
            End If

            ' The search starts one step past the circuit's real index and includes _bound. If no
            ' free slot is found, the function ends without Return and yields False.
            For _free_index = _real_index + _step To _bound Step _step
                ' A slot counts as free only when all three containers report it available for the
                ' current phase. And evaluates all three calls.
                If Not (_atoms._available_index(_free_index, _new_phase) And _managed_switchboards._available_index(_free_index, _new_phase) And _all_switchboards._available_index(_free_index, _new_phase)) Then
                    _occupied_switchboard = _circuit_extended_from_containers(_free_index, _atoms, _managed_switchboards, _all_switchboards)
                    If Not _occupied_switchboard Is Nothing Then
                        ' Once a three-phase occupant is met, the rest of the search needs slots
                        ' free on all phases and uses a step size of 3. For example, a
                        ' single-phase circuit at 5 with an occupied three-phase switchboard at 6
                        ' continues from 7 with Phase.All.
                        If Not _single_phase(_occupied_switchboard.Phase) Then
                            _new_single_phase = True
                            _shift_step_size = 3
                            _new_phase = Phase.All
                        End If
                    End If
                Else
                    Return True
                End If
            Next

        End Function
        ''' <summary>
        ''' The object layout after seccussfull shift operations
        ''' </summary>
        ''' <param name="_regrow">indicates if there is a future regrow operation</param>
        Protected Overridable Sub _post_shift_op_layout(ByVal _regrow As Boolean, Optional ByVal _reset_ways As Boolean = True) Implements LayoutOM._post_shift_op_layout
            ' Position lock is lifted only for the layout or regrow below. The method always
            ' leaves it set to True, whatever it was before.
            Algo._possition_locked = False
            ' A pending regrow replaces the way reset, layout run and conductor drawing.
            If Not _regrow Then
                If _reset_ways Then
                    Me._reset_ways()
                End If
                Me._RunLayout(True)
                Me._draw_conductors_manual_mode()
            Else
                Me.Regrow()
            End If
            Algo._possition_locked = True
        End Sub
        ''' <summary>
        ''' The object orientation after seccussfull shift operations
        ''' </summary>
        ''' <param name="_start_index">The start index where the shifting begun</param>
        ''' <param name="_stop_index">The stop where the shifting stopd, note that is is the bound, the last index is _stop_index-_step_size</param>
        ''' <param name="_step">the _step of the shift</param>
        Protected Sub _post_shift_op_orientation(ByVal _start_index As Integer, ByVal _stop_index As Integer, ByVal _step As Integer, _
                                         ByVal _atoms As BasicContainer(Of CircuitOM), ByVal _managed_switchboards As BasicContainer(Of CircuitOM), ByVal _all_switchboards As BasicContainer(Of CircuitOM)) Implements LayoutOM._post_shift_op_orientation

            Dim _single_ways As New List(Of CircuitOM)
            Dim _occupied_switchboard As CircuitOM
            Dim _former_index As Integer
            Dim _layout As LayoutOM


            Dim _reorientate_list As New List(Of CircuitOM)

            ' Walks from _start_index back toward _stop_index, against the shift direction, ending
            ' at _stop_index + _step. With start 10, stop 4 and step 1 it visits 10 down to 5, and
            ' each slot's former index is one lower: 9 down to 4.
            For _index = _start_index To _stop_index + _step Step Math.Sign(-_step)
                _occupied_switchboard = _circuit_extended_from_containers(_index, _atoms, _managed_switchboards, _all_switchboards)
                If Not _occupied_switchboard Is Nothing Then
                    _former_index = _index - _step
                    ' Only occupants whose side differs between their former and new index need
                    ' reorientation.
                    If _side(_former_index) <> _side(_index) Then
                        _layout = TryCast(_occupied_switchboard, LayoutOM)
                        'the manual mode bypassed, in order for the orientation algorithm to fire
                        If Not _layout Is Nothing Then
                            CType(_layout, CircuitOM).IsManualMode = False
                            ' A layout is queued only if its orientation has the same type as the
                            ' default orientation of its former index. Layouts with another
                            ' orientation type keep it, though manual mode is still cleared.
                            If _layout.Orientation.GetType Is Orientation(_former_index).GetType Then
                                _reorientate_list.Add(_layout)
                            End If
                        Else
                            _reorientate_list.Add(_occupied_switchboard)
                        End If
                    End If
                End If
            Next

            ' Reorients only the collected circuits, each with RetainOrientation set to False.
            ReorientateDependentsInclusive(_reorientate_list)
        End Sub

        ''' <summary>
        ''' Method to be fired after shift For single and three phase deviceis
        '''     no coord reset should be done here, 
        '''     the ways should be reset
        '''     the indexes too
        '''     the heights too
        ''' </summary>
        ''' <param name="_start_index">The start of the shift</param>
        ''' <param name="_stop_index">The stop of the shift</param>
        ''' <param name="_step">The _step 1 or -1</param>
        Protected Overridable Sub _post_shift_op_indexes(ByVal _start_index As Integer, ByVal _stop_index As Integer, ByVal _step As Integer, _
                                ByVal _atoms As BasicContainer(Of CircuitOM), ByVal _managed_switchboards As BasicContainer(Of CircuitOM), ByVal _all_switchboards As BasicContainer(Of CircuitOM), _
                                Optional ByVal _finish As Boolean = True) Implements LayoutOM._post_shift_op_indexes

            Dim _former_index As UInt32
            Dim _new_index As UInt32
            Dim _layout As LayoutOM


            For _index = _start_index To _stop_index + _step Step Math.Sign(-_step)
                ' Switchboards are skipped here; the second loop notifies them from
                ' _all_switchboards.
                _layout = TryCast(_atoms.Item(_index), LayoutOM)
                If Not _layout Is Nothing AndAlso Not TypeOf _layout Is SwitchBoardOM Then
                    _new_index = _index
                    _former_index = _index - _step
                    _layout._handle_change_of_index(Me, _former_index, _new_index)
                End If
            Next


            Dim _switch_board As SwitchBoardOM
            For _index = _start_index To _stop_index + _step Step Math.Sign(-_step)
                _switch_board = _all_switchboards.Item(_index)
                If Not _switch_board Is Nothing Then
                    _new_index = _index
                    _former_index = _index - _step
                    _switch_board._handle_change_of_index(Me, _former_index, _new_index)
                End If
            Next

            ' Passing _finish False leaves coordinate and switchboard index resets to the caller.
            If _finish Then
                'reset atoms order coordinates
                _atoms._reset_coords_no_order()
                _reset_switchboards_indexes_internal(_atoms, _managed_switchboards, _all_switchboards, True)
            End If

        End Sub
        ''' <summary>
        ''' Method, to be called after a shift operation, for 3 phase device shifting. This method swaps the node indexes of the circuit shifted and the spare indexes.
        ''' </summary>
        ''' <param name="_shifted_node_index">The real non changed node index</param>
        ''' <param name="_spare_node_index">The real spare node index</param>
        ''' <param name="_shift_step">The shift _step in the tree, this is equal to 1 or -1</param>
        Protected Sub _fix_nodes(ByVal _shifted_node_index As Integer, ByVal _spare_node_index As Integer, ByVal _shift_step As Integer)
            Dim abs_shift_step As Integer = Math.Abs(_shift_step)
            Dim _sign As Integer = Math.Sign(_shift_step)

            Dim _insert_index As Integer
            'First we have to remove the existing spares
            Dim _spares_to_be_removed As New List(Of ElectricalOMCommon.Tree.TreeNode)
            ' Removes up to abs_shift_step spares starting at _spare_node_index, ignoring
            ' positions past the end of the node list. They are collected first, because removing
            ' by index would shift the nodes that follow.
            For _i = 0 To abs_shift_step - 1
                If TreeNode.Nodes.Count - 1 >= _spare_node_index + _i Then
                    _spares_to_be_removed.Add(TreeNode.Nodes.Item(_spare_node_index + _i))
                End If
            Next
            For Each _spare In _spares_to_be_removed
                TreeNode.Nodes.Remove(_spare)
            Next

            'insert the new _spares
            _insert_index = _shifted_node_index
            ' For example, shifted node 8, spare node 5 and step 3 insert the new spares at 6.
            If _spare_node_index < _shifted_node_index AndAlso abs_shift_step = 3 Then
                _insert_index = _insert_index - 2 'take off the existing circuit nodes
            End If
            ' Each insert at the same index pushes the earlier ones down, so the new spares form
            ' one contiguous run starting at _insert_index.
            For _i = 0 To (abs_shift_step - 1)
                TreeNode.Nodes.Insert(_insert_index, New spare)
            Next
        End Sub

        Protected Sub _shift_devices(ByVal _start_index As Integer, ByVal _stop_index As Integer, ByVal _step As Integer, ByVal _feeder As Object, Optional ByVal _adjustment_for_three_ph_upward_shift As Boolean = False) Implements LayoutOM._shift_devices
            'bring back to normal
            If _adjustment_for_three_ph_upward_shift Then
                ' Extends the range by 2 when the three-phase upward adjustment is requested.
                ' These are the two extra slots a three-phase circuit takes beyond its first
                ' index.
                _stop_index = _stop_index + 2
            End If
            Dim _former_index As UInt32
            Dim _new_index As UInt32
            Dim _new_side As FeederSide
            Dim _former_index_of_former_circuit As Integer
            Dim _former_side_of_former_circuit As FeederSide

            ' Uses the same far-end-first order as _shift_circuits, so devices are copied into a
            ' slot only after that slot's own devices have moved on. The source slot is emptied
            ' right after each copy.
            For _i = _start_index To _stop_index + _step Step Math.Sign(-_step)
                _former_index_of_former_circuit = _i - _step
                _former_index = _internal_index(_former_index_of_former_circuit)
                _former_side_of_former_circuit = _side(_former_index_of_former_circuit)
                _new_index = _internal_index(_i)
                _new_side = _side(_i)
                ' _feeder is typed Object, so these calls are late bound and resolved at run time.
                ' Devices may change side when the former and new indexes lie on different sides.
                _feeder._copy_devices_at(_feeder, _former_index, _new_index, _former_side_of_former_circuit, _new_side, True, False)
                _feeder._remove_all_devices(_former_index, _former_side_of_former_circuit)
            Next
        End Sub

        Protected Sub _shift_circuits(ByVal _start_index As Integer, ByVal _stop_index As Integer, ByVal _step As Integer, _
                                      ByVal _atoms As BasicContainer(Of CircuitOM), ByVal _managed_switchboards As BasicContainer(Of CircuitOM), ByVal _all_switchboards As BasicContainer(Of CircuitOM), Optional ByVal _adjustment_for_upward_shift As Boolean = False) Implements LayoutOM._shift_circuits
            'bring back to normal
            If _adjustment_for_upward_shift Then
                ' Extends the range by 2 when the upward adjustment is requested, matching
                ' _shift_devices.
                _stop_index = _stop_index + 2
            End If
            ' The order matters: slot _i takes the contents of _i - _step, which is then cleared,
            ' so every target is emptied before it is overwritten. With start 10, stop 4 and step
            ' 1 the transfers run 9→10, 8→9 … 4→5, and slot 4 is left empty.
            For _i = _start_index To _stop_index + _step Step Math.Sign(-_step)
                _atoms._transfer_from(_atoms, _i - _step, _i)
                _managed_switchboards._transfer_from(_managed_switchboards, _i - _step, _i)
                _all_switchboards._transfer_from(_all_switchboards, _i - _step, _i)
                _atoms.NoQWithoutCount((_i - _step))
                _managed_switchboards.NoQWithoutCount((_i - _step))
                _all_switchboards.NoQWithoutCount((_i - _step))
            Next
            ' Occupied ways are recomputed once, after all transfers are done.
            _reset_occupied_ways(_atoms, _managed_switchboards, _all_switchboards)
        End Sub

        Protected Function _move_operation_allowed(ByVal _from_function As Object, _
                                                 ByVal _drop_node_circuit As CircuitOM, ByVal _target_node_circuit As CircuitOM, _
                                                 ByVal _old_drop_node_circuit_index As Integer, ByVal _future_drop_node_circuit_index As Integer, ByVal _future_target_node_circuit_index As Integer, _
                                                 ByVal _step_size As Integer, _
                                                 ByVal _all_switchboards As BasicContainer(Of CircuitOM)) As Boolean

            ' Moving to a higher index checks with a negative step, moving to a lower one with a
            ' positive step. An unchanged index is always allowed.
            If _old_drop_node_circuit_index < _future_drop_node_circuit_index Then
                If Not _pre_shift_check(_from_function, _old_drop_node_circuit_index, _future_drop_node_circuit_index, -_step_size, _all_switchboards, _drop_node_circuit) Then
                    Return False
                End If
            ElseIf _old_drop_node_circuit_index > _future_drop_node_circuit_index Then
                If Not _pre_shift_check(_from_function, _old_drop_node_circuit_index, _future_drop_node_circuit_index, _step_size, _all_switchboards, _drop_node_circuit) Then
                    Return False
                End If
            End If
            Return True
        End Function


        ''' <summary>
        ''' Checks if a move operation is allowed from the specified node(the _drop_node), above the _target_node
        ''' </summary>
        ''' <param name="_drop_node">The node that will be moved</param>
        ''' <param name="_target_node">The node from which _drop_node will be moved</param>
        ''' <param name="_target_node_circuit_index">The index of the circuit that the target node points</param>
        ''' <param name="_drop_node_circuit_index">The real index of the circuit referenced by _drop_node</param>
        ''' <param name="_future_drop_node_circuit_index">The new index of the circuit referenced by _drop_node</param>
        ''' <param name="_step_size">The size of move. 1 for single phase and 3 for three phase circuits</param>
        ''' <returns>If the move operation ss allowed from the specified node(the _drop_node), above the _target_node</returns>
        Protected Function _check_move_above(ByVal _from_function As Object, _
                                         ByVal _drop_node As element, ByVal _target_node As element, _
                                         ByRef _target_node_circuit_index As Integer, ByRef _drop_node_circuit_index As Integer, ByRef _future_drop_node_circuit_index As Integer, ByRef _step_size As Integer, _
                                         ByVal _atoms As BasicContainer(Of CircuitOM), ByVal _managed_switchboards As BasicContainer(Of CircuitOM), ByVal _all_switchboards As BasicContainer(Of CircuitOM), Optional ByVal spare_index As Integer = -1) As Boolean Implements LayoutOM._check_move_above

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

            _shift_phase(_drop_node_circuit, _single_phase, _phase)

            ' Step size is 1 for single-phase circuits and 3 otherwise; it is returned through the
            ' ByRef parameter.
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
            _drop_node_circuit_index = _atoms.IndexOf(_drop_node_circuit)
            ' A target node without a circuit uses spare_index only when spare_index is
            ' non-negative. Otherwise IndexOf is used.
            If _target_node_circuit Is Nothing AndAlso spare_index >= 0 Then
                _target_node_circuit_index = spare_index
            Else
                _target_node_circuit_index = _atoms.IndexOf(_target_node_circuit)
            End If


            ' For example, single-phase drop at 2 and target at 7: the drop lands at 6 and the
            ' target stays at 7. Three-phase drop at 9 and target at 4: the drop lands at 4 and
            ' the target moves to 7.
            If _drop_node_circuit_index < _target_node_circuit_index Then
                _future_drop_node_circuit_index = _target_node_circuit_index - _step_size
                _future_target_node_circuit_index = _target_node_circuit_index
            Else
                _future_drop_node_circuit_index = _target_node_circuit_index
                _future_target_node_circuit_index = _target_node_circuit_index + _step_size
            End If

            Return _move_operation_allowed(_from_function, _drop_switchboard, _target_switchboard, _drop_node_circuit_index, _future_drop_node_circuit_index, _future_target_node_circuit_index, _step_size, _all_switchboards)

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
            _drop_node_circuit_index = _atoms.IndexOf(_drop_node_circuit)
            ' Unlike the check above, a target without a circuit takes spare_index even when it is
            ' the default -1.
            If _target_node_circuit Is Nothing Then
                _target_node_circuit_index = spare_index
            Else
                _target_node_circuit_index = _atoms.IndexOf(_target_node_circuit)
            End If
            ' For example, single-phase drop at 2 and target at 7: the drop lands at 7 and the
            ' target moves to 6. Three-phase drop at 9 and target at 4: the drop lands at 7 and
            ' the target stays at 4.
            If _drop_node_circuit_index < _target_node_circuit_index Then
                _future_drop_node_circuit_index = _target_node_circuit_index
                _future_target_node_circuit_index = _target_node_circuit_index - _step_size
            Else
                _future_drop_node_circuit_index = _target_node_circuit_index + _step_size
                _future_target_node_circuit_index = _target_node_circuit_index
            End If

            Return _move_operation_allowed(_from_function, _drop_switchboard, _target_switchboard, _drop_node_circuit_index, _future_drop_node_circuit_index, _future_target_node_circuit_index, _step_size, _all_switchboards)
        End Function

#End Region


    End Class

#End Region

End Namespace
