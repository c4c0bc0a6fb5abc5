Imports MiviTro.Geometry
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Elements
Imports PelmeRa.VDFTypes
Imports PelmeRa.Primitives
Imports PelmeRa.Groups

Imports ElectricalOMCommon.Tree

Namespace Layouts

    <Serializable()> Public MustInherit Class BasicLayout(Of SourceType As {Class, FeederOM, New})
        Inherits BasicGroup(Of SourceType)
        Implements LayoutOM

#Region " Layout Orchestration "
        Protected Overridable Overloads Sub _l(_final_circuits As Boolean, Optional _do_clean_up As Boolean = True)
            Rearrangement = False
            Layout(_final_circuits)
            ' If the first pass asks for rearrangement, a second, non-final pass runs under
            ' ForceLayout. DisableForceLayout must get the same guid back.
            If Rearrangement Then
                Rearrangement = False
                Dim guid = ForceLayout()
                _l(False)
                DisableForceLayout(guid)
            End If
            If _do_clean_up Then _clean_up()
        End Sub
        Protected Overridable Overloads Sub _l(_final_circuits As Boolean, _side As FeederSide, Optional _do_clean_up As Boolean = True)
            Rearrangement = False
            Layout(_side, _final_circuits)
            If Rearrangement Then
                Rearrangement = False
                Dim guid = ForceLayout()
                ' Clean-up is left to the outer call, so it runs once.
                _l(False, _side, False)
                DisableForceLayout(guid)
            End If
            If _do_clean_up Then _clean_up()
        End Sub
#End Region

#Region " Handle Import Layout "
        Protected Sub _send_board_for_layout_internal(ByVal where As CircuitOM, ByVal index As UInt32)
            Dim loOM As LayoutOM = TryCast(where, LayoutOM)
            ' Extension circuits need the whole board laid out again. Other circuits are placed
            ' alone, and only when on this layer and not in manual mode.
            If Not loOM._acting_extension Then
                If where.Layer Is Layer And Not where.IsManualMode Then
                    _d(where, True)
                End If
            Else
                _l(True)
            End If
        End Sub

        Public Overridable Overloads Sub _SendForLayout(ByVal where As CircuitOM) Implements LayoutOM._SendForLayout
            If _no_layout Then Exit Sub
            If _obtain_root_container().NoLayout Then Exit Sub
            Dim loOM As LayoutOM = TryCast(where, LayoutOM)
            If Not loOM Is Nothing Then
                ' A circuit that is not a LayoutOM is handed to _f, not placed with _d.
                If Not loOM._acting_extension Then
                    If where.Layer Is Layer And Not where.IsManualMode Then
                        _d(where, True)
                    End If
                Else
                    _l(True)
                End If
            Else
                _f(where)
            End If
        End Sub

        Public Overridable Sub _SendForInitialLayout(where As CircuitOM) Implements LayoutOM._SendForInitialLayout
            If _no_layout Then Exit Sub
            If _obtain_root_container().NoLayout = True Then Exit Sub
            Dim loOM As LayoutOM = TryCast(where, LayoutOM)
            ' In compacted mode only layout circuits trigger a full layout. Plain circuits are
            ' left alone.
            If CompactedMode Then
                If Not loOM Is Nothing Then
                    _l(True)
                End If
            Else
                ' Single placement is used only while no layout is pending. Otherwise the whole
                ' side at the circuit's index is laid out again.
                If (loOM Is Nothing OrElse Not loOM._acting_extension) And Not NeedsLayout Then
                    If Not loOM Is Nothing Then
                        If where.Layer Is Layer Then
                            If Not where.IsManualMode Then _d(where, True)
                        End If
                    Else
                        _f(where)
                    End If
                Else
                    _l(True, _side(_index_of(where)))
                End If
            End If
        End Sub

        Public Overridable Overloads Sub _SendForLayout(ByVal where As CircuitOM, ByVal index As UInt32) Implements LayoutOM._SendForLayout
            If _no_layout Then Exit Sub
            If _obtain_root_container().NoLayout Then Exit Sub
            Dim loOM As LayoutOM = TryCast(where, LayoutOM)
            If Not loOM Is Nothing Then
                If Not loOM._acting_extension Then
                    If where.Layer Is Layer And Not where.IsManualMode Then
                        _d(where, index, True)
                    End If
                Else
                    _l(True, _side(index))
                End If
            Else
                _f(where, index)
            End If
        End Sub

        Public Overridable Sub _SendForInitialLayout(where As CircuitOM, index As UInt32) Implements LayoutOM._SendForInitialLayout
            If _no_layout Then Exit Sub
            If _obtain_root_container().NoLayout = True Then Exit Sub
            Dim loOM As LayoutOM = TryCast(where, LayoutOM)
            If (loOM Is Nothing OrElse Not loOM._acting_extension) And Not NeedsLayout Then
                If Not loOM Is Nothing Then
                    If where.Layer Is Layer Then
                        If Not where.IsManualMode Then _d(where, index, True)
                    End If
                Else
                    _f(where, index)
                End If
            Else
                ' Goes through _RunLayout so that the side's NeedsLayout flag is updated too.
                _RunLayout(_side(index))
            End If
        End Sub

        Public Overridable Overloads Sub _RunLayout(Optional _final_circuits As Boolean = True) Implements LayoutOM._RunLayout
            If Not _no_layout AndAlso Not _obtain_root_container() Is Nothing AndAlso Not _obtain_root_container().NoLayout Then
                _l(_final_circuits)
                NeedsLayout = False
            Else
                ' Records that a layout was skipped, so a later run can catch up.
                NeedsLayout = True
            End If
        End Sub

        Public Overridable Overloads Sub HandleAdjustment(Optional _side As FeederSide = FeederSide.One) Implements LayoutOM.HandleAdjustment
            If _no_layout Then Exit Sub
            If _obtain_root_container().NoLayout Then Exit Sub

            _HandleAdjustment(_side)

            ' Clean-up runs after every adjustment.
            _clean_up()
        End Sub

        Public Overridable Overloads Sub HandleAdjustmentDistributionCircuits(Optional _side As FeederSide = FeederSide.One) Implements LayoutOM.HandleAdjustmentDistributionCircuits
            If _no_layout Then Exit Sub
            If _obtain_root_container().NoLayout Then Exit Sub

            _HandleAdjustmentDistributionCircuits(_side)

            _clean_up()
        End Sub

        Public Overridable Overloads Sub _RunLayout(ByVal side As FeederSide, Optional _final_circuits As Boolean = True) Implements LayoutOM._RunLayout
            If Not _no_layout AndAlso Not _obtain_root_container().NoLayout Then
                _l(_final_circuits, side)
                [NeedsLayout](side) = False
            Else
                ' Flags only this side as pending.
                [NeedsLayout](side) = True
            End If
        End Sub
#End Region

#Region " ReorientateDependant "
        Public Overridable Overloads Sub ReorientateDependents(Optional ByVal ReorientateDependents As Boolean = False) Implements LayoutOM.ReorientateDependents
            Dim cir As CircuitOM
            For Each p In _position_information(False)
                cir = p._circuit
                If Not cir Is Nothing AndAlso cir.Layer Is Layer AndAlso _
                ((TryCast(cir, SwitchBoardOM) Is Nothing) Or (Not ManagedSwitchboards(p._index) Is Nothing)) Then
                    ' Only this overload takes RetainOrientation from the caller. The other
                    ' variants always clear it.
                    cir.RetainOrientation = ReorientateDependents
                    _ReorientateDependent(cir, p._index)
                End If
            Next
        End Sub

        Public Overridable Overloads Sub ReorientateDependentsPreserveUntether() Implements LayoutOM.ReorientateDependentsPreserveUntether
            Dim cir As CircuitOM, extp As GroupOM
            For Each p In _position_information(False)
                cir = p._circuit
                extp = TryCast(cir, GroupOM)
                ' Untethered groups keep their orientation.
                If Not cir Is Nothing AndAlso (extp Is Nothing OrElse Not extp.Untethered) AndAlso cir.Layer Is Layer AndAlso _
                ((TryCast(cir, SwitchBoardOM) Is Nothing) Or (Not ManagedSwitchboards(p._index) Is Nothing)) Then
                    cir.RetainOrientation = False
                    _ReorientateDependent(cir, p._index)
                End If
            Next
        End Sub

        Public Overridable Overloads Sub ReorientateDependentsRestricted(_list As List(Of CircuitOM)) Implements LayoutOM.ReorientateDependentsRestricted
            Dim cir As CircuitOM
            For Each p In _position_information(False)
                cir = p._circuit
                If Not cir Is Nothing AndAlso cir.Layer Is Layer AndAlso _
                ((TryCast(cir, SwitchBoardOM) Is Nothing) Or (Not ManagedSwitchboards(p._index) Is Nothing)) And Not _list.Contains(cir) Then
                    cir.RetainOrientation = False
                    _ReorientateDependent(cir, p._index)
                End If
            Next
        End Sub

        Public Overridable Overloads Sub ReorientateDependentsInclusive(_list As List(Of CircuitOM)) Implements LayoutOM.ReorientateDependentsInclusive
            Dim cir As CircuitOM
            For Each p In _position_information(False)
                cir = p._circuit
                If Not cir Is Nothing AndAlso cir.Layer Is Layer AndAlso _
                ((TryCast(cir, SwitchBoardOM) Is Nothing) Or (Not ManagedSwitchboards(p._index) Is Nothing)) And _list.Contains(cir) Then
                    cir.RetainOrientation = False
                    _ReorientateDependent(cir, p._index)
                End If
            Next
        End Sub
#End Region

#Region " Moves & Copies "

        ''' <summary>
        ''' The results come back through the ByRef arguments, not the return value.
        ''' </summary>
        Protected Overridable Function _shift_phase(ByVal _circuit As CircuitOM, ByRef _single_phase As Boolean, _
                                                    ByRef _phase As Phase)
            _phase = _circuit.Phase
            _single_phase = PelmeRa.Elements.Functions._single_phase(_phase)
        End Function

        Protected Function _shiftable_internal(_step As Integer, _bound As Integer, _node As element, ByRef _free_index As Integer,
                                             ByRef _real_index As Integer, ByRef _shift_step_size As UInt32,
                                             _atoms As BasicContainer(Of CircuitOM),
                                             _managed_switchboards As BasicContainer(Of CircuitOM),
                                             _all_switchboards As BasicContainer(Of CircuitOM)) As Boolean

            ' The real index is derived from the tree node's position, not looked up in the
            ' containers.
            _real_index = _find_real_index_from_node_index_for_shift(_node, TreeNode)
            Dim extp = CType(_node.ExtendedTag, CircuitOM), cir As CircuitOM, _single_phase As Boolean, _phase As Phase
            Dim _phase_adjustment_required As Boolean = False
            _shift_phase(extp, _single_phase, _phase)
            _shift_step_size = 1
            ' A single-phase circuit moves one way at a time; any other phase moves in steps of
            ' three.
            If Not _single_phase Then
                _phase_adjustment_required = True
                _shift_step_size = 3
            End If
            ' On True, _free_index is the first way free for _phase in all three containers. On
            ' False it has run past _bound. If _real_index + _step is already beyond _bound, the
            ' loop never runs and False is returned.
            For _free_index = _real_index + _step To _bound Step _step
                If Not (_atoms._available_index(_free_index, _phase) And
                        _managed_switchboards._available_index(_free_index, _phase) And
                        _all_switchboards._available_index(_free_index, _phase)) Then
                    cir = _circuit_extended_from_containers(_free_index, _atoms, _managed_switchboards, _all_switchboards)
                    ' A multi-phase circuit in the way forces three-way steps and a three-phase
                    ' check for the rest of the search, even when the moved circuit is single
                    ' phase.
                    If Not cir Is Nothing AndAlso Not (PelmeRa.Elements.Functions._single_phase(cir.Phase)) Then
                        _phase_adjustment_required = True
                        _shift_step_size = 3
                        _phase = Phase.ABC
                    End If
                Else
                    Return True
                End If
            Next
            Return False
        End Function

        Protected Overridable Sub _post_shift_op_layout(_regrow As Boolean, Optional _reset_ways As Boolean = True) Implements LayoutOM._post_shift_op_layout
            ' Positions are unlocked only for the relayout or regrow, and are always left locked
            ' afterwards.
            Algo._possition_locked = False
            If Not _regrow Then
                ' Ways are reset before laying out again unless the caller opts out.
                If _reset_ways Then Me._reset_ways()
                _RunLayout()
                _draw_conductors_manual_mode()
            Else
                Regrow()
            End If
            Algo._possition_locked = True
        End Sub

        Protected Sub _post_shift_op_orientation(_start_index As Integer, _stop_index As Integer, _step As Integer, _
                                                 _atoms As BasicContainer(Of CircuitOM), _
                                                 _managed_switchboards As BasicContainer(Of CircuitOM), _
                                                 _all_switchboards As BasicContainer(Of CircuitOM)) Implements LayoutOM._post_shift_op_orientation
            Dim _analyzed As New List(Of CircuitOM)
            Dim cir As CircuitOM, loOM As LayoutOM, old_index As Integer, nlist As New List(Of CircuitOM)
            ' A circuit now at i is taken to have come from i - _step. Only circuits whose feeder
            ' side changed are queued for reorientation.
            For i As Integer = _start_index To _stop_index + _step Step Math.Sign(-_step)
                cir = _circuit_extended_from_containers(i, _atoms, _managed_switchboards, _all_switchboards)
                If Not cir Is Nothing Then
                    old_index = i - _step
                    If _side(old_index) <> _side(i) Then
                        loOM = TryCast(cir, LayoutOM)
                        If Not loOM Is Nothing Then
                            CType(loOM, CircuitOM).IsManualMode = False
                            ' A layout circuit is queued only while its orientation type still
                            ' matches its old index. It leaves manual mode either way.
                            If loOM.Orientation.GetType Is [Orientation](old_index).GetType Then
                                nlist.Add(loOM)
                            End If
                        Else
                            nlist.Add(cir)
                        End If
                    End If
                End If
            Next
            ReorientateDependentsInclusive(nlist)
        End Sub

        Protected Overridable Sub _post_shift_op_indexes(_start_index As Integer, _stop_index As Integer, _step As Integer, _
                                                            _atoms As BasicContainer(Of CircuitOM), _managed_switchboards As BasicContainer(Of CircuitOM), _
                                                            _all_switchboards As BasicContainer(Of CircuitOM), Optional _finish As Boolean = True) Implements LayoutOM._post_shift_op_indexes
            Dim cir As LayoutOM, _old_index As UInt32, _new_index As UInt32
            Dim swboard As SwitchBoardOM
            For i As Integer = _start_index To _stop_index + _step Step Math.Sign(-_step)
                cir = TryCast(_atoms(i), LayoutOM)
                ' Switchboards are skipped here and handled only in the second loop, from
                ' _all_switchboards.
                If Not cir Is Nothing AndAlso TryCast(cir, SwitchBoardOM) Is Nothing Then
                    _new_index = i
                    ' i - _step goes into a UInt32, so it must not be negative or the conversion
                    ' overflows.
                    _old_index = i - _step
                    cir._handle_change_of_index(Me, _old_index, _new_index)
                End If
            Next
            For i As Integer = _start_index To _stop_index + _step Step Math.Sign(-_step)
                swboard = _all_switchboards(i)
                If Not swboard Is Nothing Then
                    _new_index = i
                    _old_index = i - _step
                    swboard._handle_change_of_index(Me, _old_index, _new_index)
                End If
            Next
            ' Callers pass False to put off recoordinating until several shifts are done.
            If _finish Then
                _atoms._reset_coords_no_order()
                _reset_switchboards_indexes_internal(_atoms, _managed_switchboards, _all_switchboards)
            End If
        End Sub

        Protected Sub _fix_nodes(_shifted_node_index As Integer, _spare_node_index As Integer, _shift_step As Integer)
            Dim shift_sign As Integer = Math.Sign(_shift_step), shift_size As Integer = Math.Abs(_shift_step)
            Dim node_list As New List(Of TreeNode)
            ' Nodes are collected first and removed afterwards, because removing by index inside
            ' the loop would move the later nodes. Indexes past the end are skipped, but
            ' shift_size spares are still inserted.
            For i As Integer = 0 To shift_size - 1
                If TreeNode.Nodes.Count - 1 < _spare_node_index + i Then
                Else
                    node_list.Add(TreeNode.Nodes(_spare_node_index + i))
                End If
            Next
            Dim cnode As TreeNode
            For Each cnode In node_list
                TreeNode.Nodes.Remove(cnode)
            Next

            Dim _target_node_index As Integer = _shifted_node_index
            ' Removing nodes ahead of the shifted index moves it up. Example: shifted 10, spare 4,
            ' step 3 removes nodes 4 to 6 and inserts three spares at 8.
            If _spare_node_index < _shifted_node_index Then
                If shift_size = 3 Then
                    _target_node_index -= 2
                End If
            End If
            For i As Integer = 0 To shift_size - 1
                TreeNode.Nodes.Insert(_target_node_index, New spare)
            Next
        End Sub

        Protected Sub _shift_devices(_start_index As Integer, _stop_index As Integer, _step As Integer, _feeder As Object,
                                      Optional _adjustment_for_three_ph_upward_shift As Boolean = False) Implements LayoutOM._shift_devices
            ' Widened by two so the other two ways of a three-phase circuit have their devices
            ' moved too.
            If _adjustment_for_three_ph_upward_shift Then _stop_index += 2

            Dim _old_index As UInt32
            Dim _new_index As UInt32
            Dim _old_side As FeederSide
            Dim _new_side As FeederSide
            ' The loop walks against the shift direction, so each way's devices are copied out and
            ' removed before that way is filled from the next one. Example: _step = 3,
            ' _start_index = 9, _stop_index = 4 gives i = 9 down to 7, reading ways 6 to 4.
            For i As Integer = _start_index To _stop_index + _step Step Math.Sign(-_step)
                _old_index = _internal_index(i - _step)
                _old_side = _side(i - _step)
                _new_index = _internal_index(i)
                _new_side = _side(i)
                _feeder._copy_devices_at(_feeder, _old_index, _new_index, _old_side, _new_side, True, False)
                _feeder._remove_all_devices(_old_index, _old_side)
            Next
        End Sub

        Protected Sub _shift_circuits(_start_index As Integer, _stop_index As Integer, _step As Integer, _
                                                  _atoms As BasicContainer(Of CircuitOM), _
                                                  _managed_switchboards As BasicContainer(Of CircuitOM), _
                                                  _all_switchboards As BasicContainer(Of CircuitOM), _
                                                  Optional _adjustment_for_upward_shift As Boolean = False) Implements LayoutOM._shift_circuits
            ' A three-phase circuit takes three ways, so the range is widened by two to carry its
            ' other two ways as well.
            If _adjustment_for_upward_shift Then _stop_index += 2
            ' Walks against the shift direction, like _shift_devices, so a slot is moved on before
            ' anything is transferred into it. _start_index must be the far end in the direction
            ' of the shift.
            For i As Integer = _start_index To _stop_index + _step Step Math.Sign(-_step)
                _atoms._transfer_from(_atoms, i - _step, i)
                _managed_switchboards._transfer_from(_managed_switchboards, i - _step, i)
                _all_switchboards._transfer_from(_all_switchboards, i - _step, i)

                ' Clears the vacated slot in each container once its contents have been
                ' transferred.
                _atoms.NoQWithoutCount(i - _step)
                _managed_switchboards.NoQWithoutCount(i - _step)
                _all_switchboards.NoQWithoutCount(i - _step)
            Next
            ' Occupied ways are rebuilt once, after every slot has moved, not slot by slot.
            _reset_occupied_ways(_atoms, _managed_switchboards, _all_switchboards)
        End Sub

        Protected Function _move_operation_allowed(_from_function As Object, _drop_node_circuit As CircuitOM,
                                                   _target_node_circuit As CircuitOM,
                                                   _old_drop_node_circuit_index As Integer, _future_drop_node_circuit_index As Integer,
                                                   _future_target_node_circuit_index As Integer,
                                                   _step_size As Integer,
                                                _all_switchboards As BasicContainer(Of CircuitOM)) As Boolean
            ' The check runs only when the index changes. Moving to a higher index checks with the
            ' negated step, because the circuits in between shift the other way. An unchanged
            ' index is always allowed.
            If _old_drop_node_circuit_index < _future_drop_node_circuit_index Then
                If Not _pre_shift_check(_from_function, _old_drop_node_circuit_index, _future_drop_node_circuit_index, -_step_size, _all_switchboards, _drop_node_circuit) Then Return False
            ElseIf _old_drop_node_circuit_index > _future_drop_node_circuit_index Then
                If Not _pre_shift_check(_from_function, _old_drop_node_circuit_index, _future_drop_node_circuit_index, _step_size, _all_switchboards, _drop_node_circuit) Then Return False
            End If
            Return True
        End Function

        Protected Function _check_move_above(_from_function As Object, _drop_node As element, _target_node As element,
                                             ByRef _target_node_circuit_index As Integer, ByRef _drop_node_circuit_index As Integer, ByRef _future_drop_node_circuit_index As Integer,
                                             ByRef _step_size As Integer, _atoms As BasicContainer(Of CircuitOM), _managed_switchboards As BasicContainer(Of CircuitOM), _all_switchboards As BasicContainer(Of CircuitOM),
                                             Optional spare_index As Integer = -1) As Boolean Implements LayoutOM._check_move_above
            Dim _drop_node_circuit As CircuitOM = CType(_drop_node.ExtendedTag, CircuitOM)
            Dim _target_node_circuit = CType(_target_node.ExtendedTag, CircuitOM)

            Dim _single_phase As Boolean, _phase As Phase
            _shift_phase(_drop_node_circuit, _single_phase, _phase)
            ' A multi-phase drop circuit moves three ways at once.
            If Not _single_phase Then
                _step_size = 3
            Else
                _step_size = 1
            End If
            With Me
                Dim switchb As SwitchBoardOM = TryCast(_drop_node_circuit, SwitchBoardOM)
                Dim switchb_trg As SwitchBoardOM = TryCast(_target_node_circuit, SwitchBoardOM)
                Dim drop_defaulted_node_index, target_defaulted_node_index As Integer
                drop_defaulted_node_index = _drop_node.Index
                target_defaulted_node_index = _target_node.Index
                _drop_node_circuit_index = _atoms.IndexOf(_drop_node_circuit)
                ' A spare node carries no circuit, so the caller's spare_index stands in as the
                ' target index.
                If _target_node_circuit Is Nothing AndAlso Not spare_index < 0 Then
                    _target_node_circuit_index = spare_index
                Else
                    _target_node_circuit_index = _atoms.IndexOf(_target_node_circuit)
                End If
                Dim _future_target_node_circuit_index As Integer
                ' Moving down, the drop circuit lands just before the target, which keeps its
                ' place. Moving up, it takes the target's index and the target is pushed on by
                ' _step_size. Example: drop 2, target 9, three-phase gives future drop 6. Drop 9,
                ' target 2, single phase gives future target 3.
                If _drop_node_circuit_index < _target_node_circuit_index Then
                    _future_drop_node_circuit_index = _target_node_circuit_index - _step_size
                    _future_target_node_circuit_index = _target_node_circuit_index
                Else
                    _future_drop_node_circuit_index = _target_node_circuit_index
                    _future_target_node_circuit_index = _target_node_circuit_index + _step_size
                End If
                ' Passes the drop circuit as a switchboard, so it is Nothing when the drop circuit
                ' is not one.
                If Not ._move_operation_allowed(_from_function, switchb, switchb_trg, _drop_node_circuit_index, _future_drop_node_circuit_index, _future_target_node_circuit_index, _step_size, _all_switchboards) Then
                    Return False
                End If
                Return True
            End With
        End Function
#End Region

    End Class

End Namespace
