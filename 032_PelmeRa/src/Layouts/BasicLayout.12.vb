Imports ElectricalOMCommon
Imports ElectricalOMCommon.Tree
Imports PelmeRa.Groups
Imports PelmeRa.Layouts
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes

Imports MiviTro.Actions
Imports MiviTro.Generics
Imports MiviTro.Geometry

Namespace Layouts
    <Serializable>
    Partial Public MustInherit Class BasicLayout(Of SourceType As {Class, FeederOM, New})
        Inherits BasicGroup(Of SourceType)
        Implements LayoutOM

#Region "JB Insertion Helpers"

        Protected Shared Sub _move_circuit_for_jb(_circuit As CircuitOM, _move As gPoint)
            ' Moves that are zero within PointsEqual's precision are skipped.
            If RootContainer.PointsEqual(_move, New gPoint(), 6) Then Return

            Dim _is_sb As SwitchBoardOM = TryCast(_circuit, SwitchBoardOM)
            ' Movement is set only while the switchboard is shifted and cleared again afterward.
            If _is_sb IsNot Nothing Then _is_sb.Movement = True
            _circuit(False) += _move
            _circuit.Displacement(False) = _move
            If _is_sb IsNot Nothing Then _is_sb.Movement = False
        End Sub

        Protected Shared Sub _set_conductor_shape_for_jb(_circuit As CircuitOM, _supply As CircuitOM, _points As List(Of gPoint))
            Dim _conductor_primitive As ConductorOM = _incoming_conductor(_circuit, _supply)
            If _conductor_primitive Is Nothing OrElse _points Is Nothing OrElse _points.Count = 0 Then Return

            Dim _poly As PolyOM = TryCast(_conductor_primitive.Internal, PolyOM)
            If _poly Is Nothing Then Return

            Dim _ordered_points = New List(Of gPoint)(_points)
            Dim _existing_points = _conductor_points(_conductor_primitive)
            ' The new points are reversed when their last point is closer to the existing
            ' conductor's first vertex, so the conductor keeps its direction.
            If _existing_points IsNot Nothing AndAlso _existing_points.Count > 0 AndAlso _distance_for_jb(_existing_points(0), _points(_points.Count - 1)) < _distance_for_jb(_existing_points(0), _points(0)) Then
                _ordered_points.Reverse()
            End If
            ' The undo action is recorded before the vertices are replaced, so the previous shape
            ' can be restored.
            _circuit._add_conductor_replace_undo_action(_conductor_primitive)

            Dim _vertexes = _poly.Vertexes()
            _vertexes.RemoveAll()
            For Each _gp In _ordered_points
                _vertexes.Add(New Vertex(_gp))
            Next

            _conductor_primitive.Internal.Update()
        End Sub

        ''' <summary>
        ''' Unit vector of the last segment. Example: (0,10) to (0,4) gives (0,-1). With fewer than
        ''' two points or a zero-length last segment it falls back to (0,-1).
        ''' </summary>
        Protected Shared Function _direction_for_jb(_points As List(Of gPoint)) As gPoint
            If _points IsNot Nothing AndAlso _points.Count > 1 Then
                Dim _diff = _points(_points.Count - 1) - _points(_points.Count - 2)
                Dim _l = Math.Sqrt(_diff.x * _diff.x + _diff.y * _diff.y)
                If _l > 0 Then Return New gPoint(_diff.x / _l, _diff.y / _l)
            End If
            Return New gPoint(0, -1)
        End Function

        ''' <summary>
        ''' Point where a conductor arriving along _direction meets the box edge, found from the mid
        ''' point by stepping back against the direction. Example: mid (5,5), width 4, height 6,
        ''' direction (0,-1) gives a distance of 3 and the point (5,8).
        ''' </summary>
        Protected Shared Function _entry_point_for_jb(_box As Box, _direction As gPoint) As gPoint
            Dim _mid_point = _box.MidPoint
            Dim _d = Math.Abs(_direction.x) * _box.Width / 2 + Math.Abs(_direction.y) * _box.Height / 2
            Return New gPoint(_mid_point.x - _direction.x * _d, _mid_point.y - _direction.y * _d)
        End Function

        ''' <summary>
        ''' Shifts the circuit sideways so the far end of its incoming conductor lines up with
        ''' _start_near along the last segment. Example: points run (0,10) to (2,0) with direction
        ''' (0,-1), so the offset is (-2,0).
        ''' </summary>
        Protected Shared Sub _align_below_for_jb(_circuit As CircuitOM, _supply As CircuitOM, _start_near As gPoint)
            Dim _points = _points_from_for_jb(_conductor_points(_incoming_conductor(_circuit, _supply)), _start_near)
            If _points Is Nothing OrElse _points.Count < 2 Then Return

            Dim _direction = _direction_for_jb(_points)
            Dim _diff = _points(0) - _points(_points.Count - 1)
            Dim _dot = _diff.x * _direction.x + _diff.y * _direction.y
            Dim _offset = New gPoint(_diff.x - _direction.x * _dot, _diff.y - _direction.y * _dot)
            ' Offsets below this tolerance leave the circuit untouched, so its manual mode is not
            ' switched on.
            If _distance_for_jb(_offset, New gPoint()) < 0.0001 Then Return

            _circuit.IsManualMode = True
            _circuit(False) += _offset
            _circuit.Displacement(False) = _offset
            _circuit.RaiseDrawConductor()
        End Sub

        Protected Shared Sub _refresh_supply_side_for_jb(_circuit As CircuitOM)
            Dim _switchboard As SwitchBoardOM = TryCast(_circuit, SwitchBoardOM)
            If _switchboard Is Nothing Then Return

            ' Any exception from this late-bound call is ignored, so the supplies are still
            ' replaced.
            Try
                CObj(_switchboard)._incomer_conductor_handler()
            Catch _exc As Exception
            End Try
            _switchboard._replace_supplies(True, False)
        End Sub

        Protected Shared Function _distance_for_jb(_a As gPoint, _b As gPoint) As Double
            Return Math.Sqrt((_a.x - _b.x) * (_a.x - _b.x) + (_a.y - _b.y) * (_a.y - _b.y))
        End Function

        ''' <summary>
        ''' Returns a reordered copy that starts at the end nearest _start. A null or empty list, or
        ''' a missing _start, returns the list given.
        ''' </summary>
        Protected Shared Function _points_from_for_jb(_points As List(Of gPoint), _start As gPoint) As List(Of gPoint)
            If _points Is Nothing OrElse _points.Count = 0 OrElse _start Is Nothing Then Return _points

            Dim _ordered = New List(Of gPoint)(_points)
            If _distance_for_jb(_ordered(_ordered.Count - 1), _start) < _distance_for_jb(_ordered(0), _start) Then
                _ordered.Reverse()
            End If
            Return _ordered
        End Function

        ''' <summary>
        ''' Returns Nothing on any failure, and callers check for Nothing before using the point.
        ''' </summary>
        Protected Shared Function _way_point_for_jb(_layout As LayoutOM, _index As Integer) As gPoint
            Try
                Return DirectCast(_layout.Internal, DeviceManager).Way(CUShort(_layout._internal_index(CUInt(_index))), _layout._side(CUInt(_index)))
            Catch _exc As Exception
                Return Nothing
            End Try
        End Function

        ''' <summary>
        ''' Allowed only for a non-spare node whose circuit sits in this layout and not on trunking.
        ''' A switchboard must be fed by this layout and not coupled across supplies.
        ''' </summary>
        Public Function _can_insert_jb_between(node As element) As Boolean
            If node Is Nothing OrElse TypeOf node Is spare OrElse TypeOf Me Is TrunkingOM Then Return False

            Dim _node_circuit As CircuitOM = TryCast(node.ExtendedTag, CircuitOM)
            If _node_circuit Is Nothing OrElse _index_of(_node_circuit) < 0 Then Return False

            Dim _switchboard As SwitchBoardOM = TryCast(_node_circuit, SwitchBoardOM)
            Return _switchboard Is Nothing OrElse (_switchboard.ActiveSupply Is Me AndAlso Not _coupling_supplies_across(_switchboard))
        End Function

        Public Function _insert_jb_between(node As element) As LayoutOM
            If Not _can_insert_jb_between(node) Then Return Nothing

            _check_undo()
            Dim _root_container As RootContainer = _obtain_root_container()
            Dim _node_circuit As CircuitOM = DirectCast(node.ExtendedTag, CircuitOM)
            Dim _node_layout As LayoutOM = TryCast(_node_circuit, LayoutOM)
            Dim _old_index = _index_of(_node_circuit)
            ' Type 1 moves one slot under the box and every other type moves three consecutive
            ' slots starting at _old_index.
            Dim _way_count = If(node.type = 1, 1, 3)
            Dim _insert_tree_index = node.Index
            Dim _node_was_tethered = CBool(_root_container._contains_key(_node_circuit)) OrElse (_node_layout IsNot Nothing AndAlso _node_layout.Untethered)
            Dim _jb_points = _points_from_for_jb(_conductor_points(_incoming_conductor(_node_circuit, Me)), _way_point_for_jb(Me, _old_index))
            Dim _manual_mode = _node_circuit.IsManualMode
            ' Copied now because the circuit moves later. An untethered box is placed at this
            ' point.
            Dim _connection_point = New gPoint(_node_circuit(False))

            Dim _is_extension As Boolean = Helper._is_extension(_node_circuit)
            Dim _undo_active_node = _node_circuit._undo_active
            Dim _jb_db = New db() With {
                .type = node.type,
                .Color = node.Color,
                ._PhPh = node._PhPh,
                .DC = node.DC,
                .CPDPoles = node.CPDPoles,
                .kind = "100"
            }
            _jb_db._mirror_conductor(node, False, True, True)
            _jb_db._allow_ac_rcd = node._allow_ac_rcd
            _jb_db.rcbo_type = node.rcbo_type
            ' isSwitchboard and kind "100" are the marks _can_remove_jb_between uses to recognise
            ' an inserted box.
            _jb_db.isSwitchboard = True
            _jb_db._PlanPrefix = "JB"
            _jb_db._mirror_devices(node, True, True, False, False, False, False)
            _jb_db.useCPD = node.useCPD
            _jb_db.PDSCID = node.PDSCID
            _jb_db.use_rcd = node.use_rcd
            _jb_db.RCDId = node.RCDId
            _jb_db.rcd_classification_type = node.rcd_classification_type
            _jb_db.use_isolating_switch = False
            _jb_db.Inn = node.Inn
            _jb_db.BiDir = node.BiDir

            ' The box has taken over the node's CPD and RCD settings, so the node's own are
            ' switched off.
            node.RemoveWithCircuit()
            node.useCPD = False
            node.use_rcd = False

            Dim _node_list As CircuitOM() = New CircuitOM(_way_count - 1) {}
            Dim _node_switchboard_list As CircuitOM() = New CircuitOM(_way_count - 1) {}
            Dim _node_all_switchboard_list As CircuitOM() = New CircuitOM(_way_count - 1) {}

            If _node_layout IsNot Nothing Then _root_container._remove_group_all_below(_node_layout)
            If _is_extension Then Internal._remove_extension_at(_internal_index(CUInt(_old_index)), _side(CUInt(_old_index)))
            If _node_was_tethered Then
                _RestoreCircuitInternal(_node_circuit)
            End If

            ' Each list is checked on its own length, so a list shorter than the others leaves
            ' Nothing in its saved slot.
            For _count = 0 To _way_count - 1
                Dim _index = _old_index + _count
                If _index < List.Length Then
                    _node_list(_count) = List.ActualStore(_index)
                    List.NoQ(CUInt(_index))
                End If
                If _index < ListSwitchboards.Length Then
                    _node_switchboard_list(_count) = ListSwitchboards.ActualStore(_index)
                    ListSwitchboards.NoQ(CUInt(_index))
                End If
                If _index < ListAllSwitchboards.Length Then
                    _node_all_switchboard_list(_count) = ListAllSwitchboards.ActualStore(_index)
                    ListAllSwitchboards.NoQ(CUInt(_index))
                End If
            Next

            ' The box takes the node's former place in the tree.
            TreeNode.Nodes.InsertWithCircuit(_insert_tree_index, _jb_db)

            Dim _new_switch_board As CircuitOM = CType(_create_switchboard_from_node(_jb_db), CircuitOM)
            _join_node_with_circuit_and_apply_phase(_new_switch_board, _jb_db)
            Dim _new_layout = CType(_new_switch_board, LayoutOM)
            _new_layout.Small3ph = GlobalData.UseSmall3ph

            Dim _extension_layout As ExtensionBoardOM = TryCast(_new_switch_board, ExtensionBoardOM)
            If _extension_layout IsNot Nothing Then _extension_layout._apply_fields_normal_layout()

            ' Layout, regrow and the after handler stay off while the box is built, and the saved
            ' states are restored further down.
            Dim _layout_disabled = _new_layout.DisableLayout()
            Dim _regrow_disabled = _new_layout.DisableRegrow()
            Dim _layout_handler_after_disabled = _new_layout.DisableLayoutHandlerAfter()
            _new_switch_board.Layer(False) = Layer(False)
            Dim _install_devices_disabled = DisableInstallDevices()

            CType(_new_layout, SwitchBoardOM).InstallPowerSupply(Me, _root_container, _old_index, Nothing)
            _general_initialization(_new_switch_board, _jb_db, CUInt(_old_index))

            EnableInstallDevices(_install_devices_disabled)

            ' Done both before and after layout, since running the layout can move the box away
            ' from the old connection point.
            If Not _node_was_tethered Then
                _new_switch_board.IsManualMode = True
                Dim _jb_displacement As gPoint = _connection_point - _new_switch_board(False)
                If Not RootContainer.PointsEqual(_jb_displacement, New gPoint(), 6) Then
                    _new_switch_board(False) += _jb_displacement
                    _new_switch_board.Displacement(False) = _jb_displacement
                End If
            End If

            ' The node becomes the box's first child, matching slot 0 below.
            _jb_db.Nodes.InsertWithCircuit(0, node)

            If _new_layout.List.Length < _way_count Then _new_layout.Resize(CUInt(_way_count))
            Dim _index_dictionary = New Dictionary(Of UInteger, UInteger)

            For _count = 0 To _way_count - 1
                If _node_list(_count) IsNot Nothing Then _new_layout.List.Q(CUInt(_count), _node_list(_count))
                If _node_switchboard_list(_count) IsNot Nothing Then _new_layout.ListSwitchboards.Q(CUInt(_count), _node_switchboard_list(_count))
                If _node_all_switchboard_list(_count) IsNot Nothing Then _new_layout.ListAllSwitchboards.Q(CUInt(_count), _node_all_switchboard_list(_count))
                ' Maps old indices to the box's indices. Example: _old_index 5 with three ways
                ' gives 5→0, 6→1, 7→2. Only these keys exist.
                _index_dictionary(CUInt(_old_index + _count)) = CUInt(_count)
            Next
            _new_layout._reset_downstream_group(Me)
            _new_layout._downstream_change_of_index(Function(_key) _index_dictionary(_key))
            _new_layout.List._reset_coords_no_order(0, Nothing)
            _new_layout.ListSwitchboards._reset_coords_no_order(0, Nothing)
            _refresh_supply_side_for_jb(_node_circuit)

            If _is_extension Then
                _new_layout.Internal._extend(_node_circuit.Internal, _new_layout._internal_index(0))
            End If
            _new_layout.InitializeDevices(0, _node_circuit)
            _new_layout._handle_rcd(node, 0)
            _new_layout._handle_cpd(node, 0)
            _new_layout._reset_all_connections_from_phase(0, _node_circuit.Phase, FeederSide.One)
            _new_layout._add_group_coord_below()
            _new_layout._add_group_all_below()
            _new_layout._padding_adjustment_handler()

            _new_layout.EnableLayout(_layout_disabled)
            _new_layout.EnableRegrow(_regrow_disabled)
            _new_switch_board.AddFigure()
            _new_layout.Regrow()
            _new_layout._reset_connections_from_index(0)
            _new_layout.EnableLayoutHandlerAfter(_layout_handler_after_disabled)

            ' A dynamic layout regrows as a whole, and the others lay out only the new box.
            If TypeOf Me Is DynamicOM Then
                Regrow()
            Else
                _SendForLayout(_new_switch_board)
            End If

            If Not _node_was_tethered Then
                _new_switch_board.IsManualMode = True
                Dim _displacement As gPoint = _connection_point - _new_switch_board(False)
                If Not RootContainer.PointsEqual(_displacement, New gPoint(), 6) Then
                    _new_switch_board(False) += _displacement
                    _new_switch_board.Displacement(False) = _displacement
                End If
            Else
                _new_switch_board.RaiseDrawConductor()
                Dim _jb_anchor As gPoint = _way_point_for_jb(Me, _old_index)
                If _jb_anchor IsNot Nothing Then
                    _align_below_for_jb(_new_switch_board, Me, _jb_anchor)
                End If
            End If

            _new_switch_board.RaiseDrawConductor()

            ' Manual mode is cleared so the layout run places the node. It is set again afterward
            ' if it was on before insertion.
            If _node_layout IsNot Nothing AndAlso Not _node_was_tethered Then
                _node_circuit.IsManualMode = False
            End If

            _new_layout._RunLayout(True)
            _new_layout._reset_connections_from_index(0)
            If _node_layout IsNot Nothing AndAlso Not _node_was_tethered Then
                _node_circuit.RaiseDrawConductor()
                If _manual_mode Then _node_circuit.IsManualMode = True
                Dim _reference_point As gPoint = _way_point_for_jb(_new_layout, 0)
                ' Falls back to the box position when way 0 gives no point.
                _align_below_for_jb(_node_circuit, _new_switch_board, If(_reference_point, New gPoint(_new_switch_board(False))))
            End If
            If _node_was_tethered Then
                _new_layout._PageCircuitInternal(_node_circuit)
            End If
            _new_switch_board._recreate_db_labels()
            _jb_db._FixDBWays(False)
            TryCast(TreeNode, db)?._FixDBWays(False)
            ' Restores the undo state read from the node before it was moved.
            _new_switch_board._undo_active = _undo_active_node
            Return _new_layout
        End Function

        ''' <summary>
        ''' Accepts only a box made by insertion that is fed solely by this layout and holds exactly
        ''' one non-spare child of the same type in slot 0.
        ''' </summary>
        Public Function _can_remove_jb_between(jb_node As db) As Boolean
            If jb_node Is Nothing OrElse Not jb_node.isSwitchboard OrElse jb_node.kind <> "100" OrElse TypeOf Me Is TrunkingOM Then Return False

            Dim _switchboard = TryCast(jb_node.ExtendedTag, SwitchBoardOM)
            If _switchboard Is Nothing OrElse _index_of(_switchboard) < 0 OrElse _switchboard.ActiveSupply IsNot Me OrElse _switchboard.IsCoupled Then Return False

            Dim _active_supply_count As Integer = 0
            For _supply_index = 0 To CInt(_switchboard.Supplies.Length - 1)
                If _switchboard.Supplies(CUInt(_supply_index)) IsNot Nothing Then _active_supply_count += 1
            Next

            If _active_supply_count <> 1 Then Return False

            Dim _child_node As element = Nothing
            For Each _tree_node As ElectricalOMCommon.Tree.TreeNode In jb_node.Nodes
                ' Any spare child blocks removal.
                If TypeOf _tree_node Is spare Then
                    Return False
                End If
                ' A second child blocks removal.
                If _child_node IsNot Nothing Then Return False
                _child_node = TryCast(_tree_node, element)
            Next

            If _child_node Is Nothing OrElse _child_node.type <> jb_node.type OrElse _child_node.kind = "1000" Then Return False

            Dim _child_circuit = TryCast(_child_node.ExtendedTag, CircuitOM)
            If _child_circuit Is Nothing OrElse _switchboard._index_of(_child_circuit) <> 0 Then Return False
            If _switchboard.Untethered Then Return False

            Dim _root_container = _obtain_root_container()
            Dim _child_layout = TryCast(_child_circuit, LayoutOM)
            ' A box whose child is still tethered is not removed.
            Dim _node_was_tethered = _root_container IsNot Nothing AndAlso CBool(_root_container._contains_key(_switchboard)) AndAlso (CBool(_root_container._contains_key(_child_circuit)) OrElse (_child_layout IsNot Nothing AndAlso _child_layout.Untethered))
            If _node_was_tethered Then Return False

            ' Every occupied position must belong to the single child circuit.
            Dim _compositions = New HashSet(Of CircuitOM)
            For Each _position In _switchboard._position_information(True)
                If _position._circuit IsNot Nothing Then _compositions.Add(_position._circuit)
            Next
            If _compositions.Count <> 1 Then Return False

            Dim _child_switchboard = TryCast(_child_circuit, SwitchBoardOM)
            Return _child_switchboard Is Nothing OrElse (_child_switchboard.ActiveSupply Is _switchboard AndAlso Not _coupling_supplies_across(_child_switchboard))
        End Function
#End Region
    End Class
End Namespace
