Imports System.Collections.Generic
Imports System.Runtime.Serialization
Imports System.Xml.Serialization

Imports ElectricalOMCommon
Imports ElectricalOMCommon.Attributes
Imports ElectricalOMCommon.Data
Imports ElectricalOMCommon.Elements
Imports ElectricalOMCommon.Tree
Imports PelmeRa.Elements
Imports PelmeRa.Groups
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes
Imports PelmeRa.Values
Imports MiviTro.Geometry
Namespace Layouts
<Serializable>
Partial Public MustInherit Class BasicLayout(Of SourceType As {Class, FeederOM, New})
    Inherits BasicGroup(Of SourceType)
    Implements LayoutOM, ISerializable
    ''' <summary>
    ''' Works out where a circuit dropped below a target lands and asks _move_operation_allowed
    ''' whether that move keeps the layout valid. The index arguments are ByRef, so the caller gets
    ''' them back even when the move is refused.
    ''' </summary>
    Protected Function _check_move_below(_from_function As Object, _drop_node As element, _target_node As element, ByRef _target_node_circuit_index As Integer, ByRef _drop_node_circuit_index As Integer, ByRef _future_drop_node_circuit_index As Integer, ByRef _step_size As Integer, _atoms As BasicContainer(Of CircuitOM), _managed_switchboards As BasicContainer(Of CircuitOM), _all_switchboards As BasicContainer(Of CircuitOM), Optional spare_index As Integer = -1) As Boolean

        Dim _target_obj As CircuitOM = _target_node.ExtendedTag
        Dim _drop_obj As CircuitOM = _drop_node.ExtendedTag
        Dim _shift_status As Phase
        Dim _is_spare As Boolean
        _shift_phase(_drop_obj, _is_spare, _shift_status)
        ' A non-spare circuit moves as a block of three ways and a spare one as a single way. The
        ' caller also gets _step_size back for the later shift.
        If Not _is_spare Then
            _step_size = 3
        Else
            _step_size = 1
        End If
        Dim _drop_switchboard As SwitchBoardOM = TryCast(_drop_obj, SwitchBoardOM)
        Dim _target_switchboard As SwitchBoardOM = TryCast(_target_obj, SwitchBoardOM)
        _drop_node_circuit_index = _atoms.IndexOf(_drop_obj)
        ' A target without a circuit has no index in _atoms, so the caller must pass spare_index
        ' for it.
        If _target_obj Is Nothing Then
            _target_node_circuit_index = spare_index
        Else
            _target_node_circuit_index = _atoms.IndexOf(_target_obj)
        End If
        Dim _first_shifted_index As Integer
        ' When moving down, the drop takes the target's index and the block before it shifts up.
        ' When moving up, it lands just after the target block. Example with step 3: drop 0,
        ' target 6 gives future 6 and first shifted 3; drop 9, target 3 gives future 6 and first
        ' shifted 3.
        If _drop_node_circuit_index < _target_node_circuit_index Then
            _future_drop_node_circuit_index = _target_node_circuit_index
            _first_shifted_index = _target_node_circuit_index - _step_size
        Else
            _future_drop_node_circuit_index = _target_node_circuit_index + _step_size
            _first_shifted_index = _target_node_circuit_index
        End If
        Return _move_operation_allowed(_from_function, _drop_switchboard, _target_switchboard,
                      _drop_node_circuit_index, _future_drop_node_circuit_index, _first_shifted_index, _step_size, _all_switchboards)

    End Function

    Public Sub _do_move_internal(_from_function As Object, _feeder As Object, _feeder_clone As Object,
                                 _drop_node As element, _target_node As element, _target_node_circuit_index As Integer,
                                 _old_drop_node_circuit_index As Integer, _future_drop_node_circuit_index As Integer,
                                 _step_size As Integer, _above As Boolean, _atoms As BasicContainer(Of CircuitOM),
                                 _managed_switchboards As BasicContainer(Of CircuitOM), _all_switchboards As BasicContainer(Of CircuitOM)
                                 )
        Dim _db_obj As db = [TreeNode]
        Dim _layout As LayoutOM = _db_obj.ExtendedTag
        ' These snapshots are taken before the shifts rewrite the containers. _transfer_from then
        ' reads the dropped entries at the old index from them.
        Dim _copied_atoms As BasicContainer(Of CircuitOM) = _atoms.ShallowCopy
        Dim _copied_switchboards As BasicContainer(Of CircuitOM) = _managed_switchboards.ShallowCopy
        Dim _copied_all_switchboards As BasicContainer(Of CircuitOM) = _all_switchboards.ShallowCopy
        Dim _shift_direction As Integer
        ' Only an extension board acting as an extension forces the first switchboard to regrow.
        ' It is OR'd into that flag after the shift.
        Dim _reset_old_way As Boolean = TypeOf _drop_node.ExtendedTag Is ExtensionBoardOM AndAlso DirectCast(_drop_node.ExtendedTag, LayoutOM)._acting_extension
        Dim _require_regrow_of_first_switchboard As Object
        Dim _old_way As CircuitOM = _drop_node.ExtendedTag
        Dim _drop_node_switchboard As SwitchBoardOM
        Dim _target_node_switchboard As SwitchBoardOM
        Dim _end_index_of_shift As Integer

        Dim _regrow_below_flag As Boolean = False
        _drop_node_switchboard = TryCast(_drop_node.ExtendedTag, SwitchBoardOM)
        _target_node_switchboard = TryCast(_target_node.ExtendedTag, SwitchBoardOM)


        ' The other circuits move against the drop. Equal indices leave the direction at 0.
        If _old_drop_node_circuit_index < _future_drop_node_circuit_index Then
            _shift_direction = -_step_size
        ElseIf _old_drop_node_circuit_index > _future_drop_node_circuit_index Then
            _shift_direction = _step_size
        End If

        _check_undo()

        _remove_group_all_below()
        _clear_circuit_for_shift(_old_drop_node_circuit_index, _atoms, _managed_switchboards, _all_switchboards)
        _require_regrow_of_first_switchboard = _require_regrow_for_shift(_old_drop_node_circuit_index, _future_drop_node_circuit_index, _shift_direction, _atoms, _managed_switchboards, _all_switchboards)
        _end_index_of_shift = _old_drop_node_circuit_index
        ' An upward shift of a full block has to cover all three ways of the old block. Example:
        ' old index 6 shifts through 8.
        If (_shift_direction = 3) Then
            _end_index_of_shift += 2
        End If
        If _drop_node.type = 3 And _shift_direction = -3 Then
            _regrow_below_flag = True
        End If
        _shift_circuits(_end_index_of_shift, _future_drop_node_circuit_index, _shift_direction, _atoms, _managed_switchboards, _all_switchboards, _regrow_below_flag)
        _shift_devices(_end_index_of_shift, _future_drop_node_circuit_index, _shift_direction, _feeder, _regrow_below_flag)
        _atoms._transfer_from(_copied_atoms, _old_drop_node_circuit_index, _future_drop_node_circuit_index)
        _managed_switchboards._transfer_from(_copied_switchboards, _old_drop_node_circuit_index, _future_drop_node_circuit_index)
        _all_switchboards._transfer_from(_copied_all_switchboards, _old_drop_node_circuit_index, _future_drop_node_circuit_index)

        ' Sides are compared at the positions given by _from_function. A change of side drops the
        ' retained orientation, so dependents are reoriented for the new side.
        Dim _old_side As FeederSide = _side(_from_function.Invoke(_old_drop_node_circuit_index))
        Dim _new_side As FeederSide = _side(_from_function.Invoke(_future_drop_node_circuit_index))
        If _old_side <> _new_side Then
            _old_way.RetainOrientation = False
            Dim _grp As LayoutOM = TryCast(_old_way, LayoutOM)
            If _grp IsNot Nothing Then
                DirectCast(_grp, CircuitOM).IsManualMode = False
                ' A layout group is reoriented only while its orientation is still the type used
                ' at the old position.
                If _grp.Orientation.GetType Is Orientation(_from_function.Invoke(_old_drop_node_circuit_index)).GetType Then
                    _ReorientateDependent(_old_way, _from_function.Invoke(_future_drop_node_circuit_index))
                End If
            Else
                _ReorientateDependent(_old_way, _from_function.Invoke(_future_drop_node_circuit_index))
            End If
        End If
        ' The device copy works on raw indices, not on the _from_function mapping.
        Dim _old_start As FeederSide = _side(_old_drop_node_circuit_index)
        Dim _new_start As FeederSide = _side(_future_drop_node_circuit_index)

        Dim _old_start_index As UInteger = _internal_index(_old_drop_node_circuit_index)
        Dim _new_start_index As UInteger = _internal_index(_future_drop_node_circuit_index)

        ' Devices are copied from the clone taken before the shift, so the shift cannot overwrite
        ' the ways being read. Every way of the moved block is copied.
        For _i As Integer = 0 To _step_size - 1
            _feeder._copy_devices_at(_feeder_clone, _old_start_index + _i, _new_start_index + _i, _old_start, _new_start, True, False)
        Next
        If TypeOf _drop_node Is db Then
            _drop_node.ExtendedTag._handle_change_of_index(_layout, _old_drop_node_circuit_index, _future_drop_node_circuit_index)
        End If
        _post_move_op(_from_function, _feeder, _end_index_of_shift, _old_drop_node_circuit_index,
                      _future_drop_node_circuit_index, _shift_direction, _atoms, _managed_switchboards, _all_switchboards)
        _post_rearrangement_ways_handler(List, ListSwitchboards, ListAllSwitchboards)
        _UpdateAtomsAfterShiftAndDragDrop()
        _reset_occupied_ways(List, ListSwitchboards, ListAllSwitchboards)

        ' Both switchboards involved in the move reorder their supplies, whichever direction it
        ' went.
        If _drop_node_switchboard IsNot Nothing Then
            _drop_node_switchboard._perform_supplies_reordering()
        End If
        If _target_node_switchboard IsNot Nothing Then
            _target_node_switchboard._perform_supplies_reordering()
        End If
        _require_regrow_of_first_switchboard = _require_regrow_of_first_switchboard Or _reset_old_way
        _post_shift_op_layout(_require_regrow_of_first_switchboard, True)

        ' Tree indices are read before the removal, because removing the drop node moves later
        ' nodes up by one. Example: drop 2, target 5, above gives insert at 4, just above the
        ' target.
        Dim _treeview_drop_node_index As Integer = _drop_node.Index
        Dim _treeview_target_node_index As Integer = _target_node.Index
        _drop_node.RemoveWithCircuit()

        If _treeview_drop_node_index < _treeview_target_node_index Then

            If _above Then
                _db_obj.Nodes.InsertWithCircuit(_treeview_target_node_index - 1, _drop_node)
            Else
                _db_obj.Nodes.InsertWithCircuit(_treeview_target_node_index, _drop_node)
            End If
        Else

            If _above Then
                _db_obj.Nodes.InsertWithCircuit(_treeview_target_node_index, _drop_node)
            Else
                _db_obj.Nodes.InsertWithCircuit(_treeview_target_node_index + 1, _drop_node)
            End If

        End If


        Dim _new_coordinates As List(Of Object) = Nothing
        _add_group_coord_below(_new_coordinates)
        _add_group_all_below()
        _obtain_root_container()._schematics_control._main.FixDbColors(_db_obj)
        _notify_other_pages()
    End Sub

    ''' <summary>
    ''' Empty ways stay visible only outside compact mode. Layouts can override this.
    ''' </summary>
    Public Overridable Function _empty_ways_visible() As Boolean

        Return 1 And Not CompactedMode
    End Function

    Protected Function _condition_to_hide_circuit(_final_circuit As Boolean)
        Return _final_circuit And CompactedMode
    End Function

    ''' <summary>
    ''' A forced-display circuit is never hidden, and neither is a floating one. Otherwise a circuit
    ''' is hidden in compact mode, or when it is marked hidden for normal mode.
    ''' </summary>
    Protected Function _condition_to_hide_final_circuit(_circuit As CircuitOM)

        Return Not _circuit._forced_display AndAlso (CompactedMode OrElse _circuit._hidden_for_normal_mode) AndAlso Not DirectCast(_circuit.TreeNode, element).Floating
    End Function


    ''' <summary>
    ''' Return True when the way of the circuit has to be hidden, False when the switchboard does not allow hiding it.
    ''' </summary>
    Protected Overridable Function _exceptional_treatment_for_way(_circuit As CircuitOM)
        Return False
    End Function

    ''' <summary>
    ''' Walks the ways in groups of _number. Each way is restored first and then cleared when it
    ''' must be hidden.
    ''' </summary>
    Protected Sub _ways_visibility_from_container(_Atoms As BasicContainer(Of CircuitOM), _managed_switchboards As BasicContainer(Of CircuitOM), _all_switchboards As BasicContainer(Of CircuitOM))

        Dim _number As Integer
        Dim _single_phase As Boolean
        _number_and_phase(_number, _single_phase)
        Dim _pi As List(Of PositionInformation) = _position_information(False)
        Dim _way_necessary As Boolean = False
        Dim _current_circuit_is_used As Boolean = False
        Dim _current_circuit_can_be_hidden As Boolean = False
        Dim _current_circuit_is_two_phase_alternate As Boolean = False
        Dim _phase_set As String = Nothing
        Dim _cir As CircuitOM
        Dim _internal_index As Integer
        Dim _side As FeederSide
        For _i As Integer = 0 To _Atoms.Length - 1


            ' Once a circuit makes its group necessary, its used, hidden and alternate state
            ' carries on to the remaining ways of the group. That state is reset only at the
            ' group's last way.
            If Not _way_necessary Then
                _current_circuit_is_used = False
                _current_circuit_can_be_hidden = False
                _current_circuit_is_two_phase_alternate = False
            End If
            _cir = _circuit_extended_from_containers(_i, _Atoms, _managed_switchboards, _all_switchboards, False)
            _internal_index = Me.[_internal_index](_i)
            _side = Me._side(_i)
            _restore_way_alternate(_i)
            Dim _way_used As Boolean
            If _cir IsNot Nothing Then
                _way_used = True
                _current_circuit_is_used = Not TypeOf _cir Is GroupOM OrElse (TypeOf _cir.TreeNode Is element AndAlso DirectCast(_cir.TreeNode, element).Floating)
                ' A single-phase circuit holds its way as necessary only when the layout itself is
                ' single-phase.
                If Functions._single_phase(_cir.Phase) Then
                    If _single_phase Then
                        _way_necessary = True
                    End If
                Else

                    _way_necessary = True
                    If Not TypeOf _cir Is GroupOM OrElse (TypeOf _cir.TreeNode Is element AndAlso DirectCast(_cir.TreeNode, element).Floating) Then
                        Dim _el As element = _cir.TreeNode
                        If _el.TypeElement IsNot Nothing Then

                            If _el.TypeElement.ThreePhaseSetting = FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.Alternate Then
                                _current_circuit_is_two_phase_alternate = True
                                _phase_set = _el.TwoPhaseType
                            End If
                        End If
                    End If
                End If


                If _current_circuit_is_used Then

                    _current_circuit_can_be_hidden = _condition_to_hide_final_circuit(_cir)
                End If
            End If
            If (_way_used Or _way_necessary) AndAlso _current_circuit_can_be_hidden Then
                _clear_way_alternate(_i, 0)
            ElseIf Not _way_used And Not _way_necessary Then

                If Not _empty_ways_visible() Then
                    _clear_way_alternate(_i, 0)
                End If
            ElseIf _way_necessary Then
                ' The exception is decided by the circuit at the first way of the group. Example:
                ' with _number 3, way 7 asks about way 6.
                If _exceptional_treatment_for_way(_circuit_extended_from_containers(_i - _i Mod _number, _Atoms, _managed_switchboards, _all_switchboards, False)) Then
                    _clear_way_alternate(_i, 0)
                End If
            End If
            ' At the last way of a group, a visible two-phase alternate circuit keeps only the
            ' ways whose 1-based position appears in _phase_set. Example: "13" clears the second
            ' way. Only the first way gets True as the second argument.
            If (_i Mod _number = _number - 1) Then
                If _current_circuit_is_two_phase_alternate And Not _current_circuit_can_be_hidden Then
                    Dim _zero_way As UInteger = _i - (_number - 1)
                    For _ns As Integer = 1 To _number

                        If Not _phase_set.Contains(CStr(_ns)) Then
                            _clear_way_alternate(_zero_way + _ns - 1, _ns = 1)
                        Else
                            _restore_way_alternate(_zero_way + _ns - 1)
                        End If

                    Next
                End If
                _way_necessary = False
                _current_circuit_is_two_phase_alternate = False
                _current_circuit_is_used = False
                _current_circuit_can_be_hidden = False
            End If
            ' In VB, a local declared in a loop without an initializer keeps its value between
            ' iterations, so it is reset here.
            _way_used = False
        Next
    End Sub

    ''' <summary>
    ''' Returns False when, after shifting, the ways of one active switchboard would end up on more
    ''' than one feeder side. Ways are grouped by ActiveSwitchboard, and _treated_circuit is skipped
    ''' while the map is built.
    ''' </summary>
    Protected Function _pre_shift_check(_f As Object, _start_index As Integer, _stop_index As Integer, _step As Integer, _all_switchboards As BasicContainer(Of CircuitOM), Optional _treated_circuit As CircuitOM = Nothing) As Boolean
        Dim _switchboards_side As New Generic.Dictionary(Of SwitchBoardOM, FeederSide)
        Dim _circ As SwitchBoardOM
        ' These ways lie before the shifted span and keep their occupant.
        For _i As Integer = 0 To Math.Min(_start_index - _step - 1, _stop_index - 1)
            _circ = _all_switchboards(_i)
            If _circ IsNot Nothing Then
                If _circ Is _treated_circuit Then Continue For
                _circ = _circ.ActiveSwitchboard
                Dim _index As Integer = _f.Invoke(_i)
                Dim _side As FeederSide = Me._side(_index)
                If _switchboards_side.ContainsKey(_circ) Then
                    If _switchboards_side(_circ) <> _side Then
                        Return False
                    End If
                Else
                    _switchboards_side(_circ) = _side
                End If
            End If

        Next
        ' Inside the shifted span, position i will hold what is now at i - _step. The loop runs
        ' against the sign of _step.
        For _i As Integer = _start_index To _stop_index + _step Step Math.Sign(-_step)
            _circ = _all_switchboards(_i - _step)
            If _circ IsNot Nothing Then
                If _circ Is _treated_circuit Then Continue For
                _circ = _circ.ActiveSwitchboard
                Dim _index As Integer = _f.Invoke(_i)
                Dim _side As FeederSide = Me._side(_index)
                If _switchboards_side.ContainsKey(_circ) Then
                    If _switchboards_side(_circ) <> _side Then
                        Return False
                    End If
                Else
                    _switchboards_side(_circ) = _side
                End If
            End If
        Next
        ' These ways lie after the shifted span. The upper bound comes from Atoms, not from
        ' _all_switchboards.
        For _i As Integer = Math.Max(_start_index - _step + 1, _stop_index + 1) To Atoms.Length - 1
            _circ = _all_switchboards(_i)
            If _circ IsNot Nothing Then
                If _circ Is _treated_circuit Then Continue For
                _circ = _circ.ActiveSwitchboard
                Dim _index As Integer = _f.Invoke(_i)
                Dim _side As FeederSide = Me._side(_index)
                If _switchboards_side.ContainsKey(_circ) Then
                    If _switchboards_side(_circ) <> _side Then
                        Return False
                    End If
                Else
                    _switchboards_side(_circ) = _side
                End If
            End If
        Next
        ' The treated switchboard is checked only at its landing index. It fails only if other
        ' ways of the same board were already recorded on another side.
        _circ = TryCast(_treated_circuit, SwitchBoardOM)
        If _circ IsNot Nothing Then

            Dim _index As Integer = _f.Invoke(_stop_index)
            Dim _side As FeederSide = Me._side(_index)
            If _switchboards_side.ContainsKey(_circ) Then
                If _switchboards_side(_circ) <> _side Then
                    Return False
                End If
            End If
        End If
        Return True
    End Function

    Private Function _pre_shift_check1(_f As Object, _start_index As Integer, _stop_index As Integer, _step As Integer, _all_switchboards As BasicContainer(Of CircuitOM), _treated_circuit As CircuitOM) As Boolean Implements LayoutOM._pre_shift_check
        Return _pre_shift_check(_f, _start_index, _stop_index, _step, _all_switchboards, _treated_circuit)
    End Function

    Public Sub _post_rearrangement_ways_handler(_atoms As BasicContainer(Of CircuitOM), _managed_switchboards As BasicContainer(Of CircuitOM), _all_switchboards As BasicContainer(Of CircuitOM))
        _ways_visibility_from_container(_atoms, _managed_switchboards, _all_switchboards)
    End Sub

    Protected Overridable Sub _pre_shift_op(ByRef _to_function As Object, ByRef _from_function As Object, ByRef _feeder As Object, ByRef _feeder_clone As Object, ByRef _atoms As BasicContainer(Of CircuitOM), ByRef _managed_switchboards As BasicContainer(Of CircuitOM), ByRef _all_switchboards As BasicContainer(Of CircuitOM))
        ' The base layout maps indices one to one and shifts its own containers. Overrides can
        ' supply other mappings and containers.
        _to_function = Function(_u As Integer) _u
        _from_function = Function(_u As Integer) _u

        _feeder = Internal
        _feeder_clone = Internal._clone
        _atoms = List
        _managed_switchboards = ListSwitchboards
        _all_switchboards = ListAllSwitchboards
    End Sub

    Private Sub _pre_shift_op2(ByRef _to_function As Object, ByRef _from_function As Object, ByRef _feeder As Object, ByRef _feeder_clone As Object, ByRef _atoms As BasicContainer(Of CircuitOM), ByRef _managed_switchboards As BasicContainer(Of CircuitOM), ByRef _all_switchboards As BasicContainer(Of CircuitOM)) Implements LayoutOM._pre_shift_op
        _pre_shift_op(_to_function, _from_function, _feeder, _feeder_clone, _atoms, _managed_switchboards, _all_switchboards)
    End Sub

    Private Function _check_move_below1(_from_function As Object, _drop_node As element, _target_node As element, ByRef _target_node_circuit_index As Integer, ByRef _drop_node_circuit_index As Integer, ByRef _future_drop_node_circuit_index As Integer, ByRef _step_size As Integer, _atoms As BasicContainer(Of CircuitOM), _managed_switchboards As BasicContainer(Of CircuitOM), _all_switchboards As BasicContainer(Of CircuitOM), spare_index As Integer) As Boolean Implements LayoutOM._check_move_below
        Return _check_move_below(_from_function, _drop_node, _target_node, _target_node_circuit_index, _drop_node_circuit_index, _future_drop_node_circuit_index, _step_size, _atoms, _managed_switchboards, _all_switchboards, spare_index)
    End Function
End Class
End Namespace
