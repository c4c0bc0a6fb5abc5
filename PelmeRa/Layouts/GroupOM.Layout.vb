' Inserts a junction box, which is a new switchboard fed by this group, between the group and one
' of its circuits, and makes that circuit the new board's child. _can_insert_jb_between decides
' whether the move is allowed, and _insert_jb_between does it. Before any slot is freed, the
' insert records the upstream circuit's position, conductor points, manual flag and sibling feeds.
' It then lifts the occupied slots out of this group's three lists, builds the new board where the
' old node stood, and re-queues the lifted circuits into the new board in blocks starting at index
' zero. Downstream indexes are remapped, then layout and regrow run. The shared helpers handle
' geometry: shifting circuits, the direction of a conductor's last segment, entry points on boxes,
' alignment below a supply and restoring a conductor's vertices.
Imports ElectricalOMCommon
Imports PelmeRa.Groups
Imports VDF_PRS = PelmeRa.Primitives
Imports MiviTro.Geometry

Namespace Layouts


Partial Public MustInherit Class BasicLayout(Of SourceType As {Class, VDF_PRS.FeederOM, New})
    Inherits BasicGroup(Of SourceType)
    Implements VDF_PRS.LayoutOM


    ''' <summary>
    ''' Shifts a circuit by _move and sets its displacement to that same vector, so a later call
    ''' overwrites the displacement instead of adding to it. If PointsEqual with precision 6 finds
    ''' the move equal to the origin, nothing changes.
    ''' </summary>
    Protected Shared Sub _move_circuit_for_jb(_circuit As VDF_PRS.CircuitOM, _move As gPoint)
        If RootContainer.PointsEqual(_move, New gPoint, 6) Then Exit Sub

        ' For switchboards, Movement is True only while the translation is applied and is set back
        ' to False right after.
        Dim sw = TryCast(_circuit, VDF_PRS.SwitchBoardOM)

        If sw IsNot Nothing Then
            sw.Movement = True
        End If

        _circuit(False) += _move
        _circuit.Displacement(False) = _move

        If sw IsNot Nothing Then
            sw.Movement = False
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds the vertexes of the conductor that feeds _circuit from _supply out of a saved point
    ''' list. It returns without change when there is no such conductor, the list is empty, or the
    ''' conductor's Internal is not a PolyOM.
    ''' </summary>
    Protected Shared Sub _set_conductor_shape_for_jb(_circuit As VDF_PRS.CircuitOM, _supply As VDF_PRS.CircuitOM, _points As List(Of gPoint))
        ' Ensure incomer to jb has vertexes corresponding to provided points.

        Dim _conductor = _incoming_conductor(_circuit, _supply)
        If _conductor Is Nothing Then Exit Sub
        If _points Is Nothing OrElse _points.Count = 0 Then Exit Sub

        Dim _poly = TryCast(_conductor.Internal, VDF_PRS.PolyOM)
        If _poly Is Nothing Then Exit Sub

        ' The list is copied so that the reversal below leaves the caller's list unchanged.
        Dim _points_for_shape As New List(Of gPoint)(_points)

        ' Orient shape so start of shape is near start of conductor.
        Dim _conductor_points = BasicLayout(Of SourceType)._conductor_points(_conductor)
        ' Example: the conductor starts at (0,0) and the points run from (10,10) to (0,1). The
        ' last point is 1 away and the first about 14.1 away, so the copy is reversed and the
        ' shape begins at (0,1).
        If _conductor_points IsNot Nothing AndAlso _conductor_points.Count > 0 AndAlso _
                _distance_for_jb(_conductor_points(0), _points(_points.Count - 1)) < _
                _distance_for_jb(_conductor_points(0), _points(0)) Then
            _points_for_shape.Reverse()
        End If

        ' The undo action is recorded before the vertexes are cleared, so it captures the old
        ' shape.
        _circuit._add_conductor_replace_undo_action(_conductor)

        With _poly.Vertexes()
            .RemoveAll()
            For Each _p As gPoint In _points_for_shape
                .Add(New MiviTro.Geometry.Vertex(_p))
            Next
            ' Update runs once, after every new vertex is in place.
            _conductor.Internal.Update()
        End With
    End Sub
    ''' <summary>
    ''' Normalises the last segment of the shape. Example: (0,0) to (3,4) has length 5 and gives
    ''' (0.6,0.8). With fewer than two points, or a last segment of zero length, the result falls
    ''' back to (0,-1).
    ''' </summary>
    Protected Shared Function _direction_for_jb(_points As List(Of gPoint)) As gPoint
        ' Unit direction of the last segment of the shape.

        If _points Is Nothing OrElse _points.Count <= 1 Then
            Return New gPoint(0, -1)
        End If
        Dim _dir = (_points(_points.Count - 1)) - (_points(_points.Count - 2))
        Dim _len As Double = System.Math.Sqrt((_dir.x * _dir.x) + (_dir.y * _dir.y))
        If _len > 0 Then
            Return New gPoint(_dir.x / _len, _dir.y / _len)
        Else
            Return New gPoint(0, -1)
        End If
    End Function
    ''' <summary>
    ''' Steps back from the box centre, against the direction, by |dx|*width/2 + |dy|*height/2.
    ''' Example: a 10x4 box centred at (0,0) with direction (0,-1) gives a half extent of 2, so the
    ''' result is (0,2), the midpoint of the top edge.
    ''' </summary>
    Protected Shared Function _entry_point_for_jb(_box As MiviTro.Geometry.Box, _direction As gPoint) As gPoint
        ' Entry point on supply front corresponding to box on circuit.

        Dim _mid = _box.MidPoint
        Dim _halfExtent = System.Math.Abs(_direction.X) * _box.Width / 2 _
                        + System.Math.Abs(_direction.Y) * _box.Height / 2

        Return New gPoint(_mid.X - (_direction.X * _halfExtent), _
                          _mid.Y - (_direction.Y * _halfExtent))
    End Function
    ''' <summary>
    ''' Finds the sideways offset of the conductor's start from the line of its last segment and
    ''' moves the circuit by that offset. The forward vector, last point to first, has its
    ''' projection on the segment direction removed. Example: points (4,0),(0,0),(0,-6) give
    ''' direction (0,-1), forward (4,6), dot -6 and offset (4,0), so the circuit shifts 4 to the
    ''' right.
    ''' </summary>
    Protected Shared Sub _align_below_for_jb(_circuit As VDF_PRS.CircuitOM, _supply As VDF_PRS.CircuitOM, _start_near As gPoint)
        ' Align _circuit directly below _supply where the conductor emerges at _start_near.

        Dim _points = _points_from_for_jb(_conductor_points(_incoming_conductor(_circuit, _supply)), _start_near)
        ' With fewer than two points there is no segment to align against.
        If _points Is Nothing OrElse _points.Count < 2 Then Exit Sub

        Dim _direction = _direction_for_jb(_points)
        Dim _points_forward = _points(0) - _points(_points.Count - 1)
        Dim _un_transformed_dot_product = (_points_forward.x * _direction.x) + (_points_forward.y * _direction.y)
        Dim _vector_along_direction = New gPoint(_points_forward.x - (_direction.x * _un_transformed_dot_product),
                                                 _points_forward.y - (_direction.y * _un_transformed_dot_product))

        ' Nothing to move if already aligned.

        If _distance_for_jb(_vector_along_direction, New gPoint) < 0.0001 Then Exit Sub

        ' The circuit is marked manual before it is shifted, and its conductor is redrawn
        ' afterwards to follow the new position.
        _circuit.IsManualMode = True
        _circuit(False) += _vector_along_direction
        _circuit.Displacement(False) = _vector_along_direction
        _circuit.RaiseDrawConductor()
    End Sub
    ''' <summary>
    ''' Does nothing for circuits that are not switchboards. _incomer_conductor_handler is called
    ''' late-bound through CObj, and any exception from it is swallowed, so _replace_supplies always
    ''' runs afterwards.
    ''' </summary>
    Protected Shared Sub _refresh_supply_side_for_jb(_circuit As VDF_PRS.CircuitOM)
        Dim _sw = TryCast(_circuit, VDF_PRS.SwitchBoardOM)
        If _sw Is Nothing Then Exit Sub

        Try
            CObj(_sw)._incomer_conductor_handler()
        Catch _exp As Exception
            ' Refresh not critical.
        End Try

        _sw._replace_supplies(True, False)
    End Sub
    Protected Shared Function _distance_for_jb(_a As gPoint, _b As gPoint) As Double
        Return System.Math.Sqrt(((_a.X - _b.X) * (_a.X - _b.X)) + ((_a.Y - _b.Y) * (_a.Y - _b.Y)))
    End Function
    ''' <summary>
    ''' Maps the external index to an internal index and side, then asks the layout's DeviceManager
    ''' for the way point. Any failure returns Nothing, for example Internal not being a
    ''' DeviceManager or a conversion overflow. Callers test for Nothing or fall back through If.
    ''' </summary>
    Protected Shared Function _way_point_for_jb(_layout As VDF_PRS.LayoutOM, _index As Integer) As gPoint
        Try
            Return DirectCast(_layout.Internal, VDF_PRS.DeviceManager).Way( _
                CUShort(_layout._internal_index(CUInt(_index))), _
                _layout._side(CUInt(_index)))
        Catch _exp As Exception
            Return Nothing
        End Try
    End Function
    Public Function _can_insert_jb_between(node As ElectricalOMCommon.element) As Boolean
        ' Returns True if a jb can be inserted immediately after node
        ' (i.e. between node and whatever follows it).

        ' Not allowed if node is nothing, spare, or if this group is a trunking.

        If node Is Nothing OrElse TypeOf node Is ElectricalOMCommon.spare OrElse TypeOf Me Is VDF_PRS.TrunkingOM Then Return False

        ' The node must carry a circuit that this group actually holds; _index_of returns a
        ' negative value when it does not.
        Dim _circuit = TryCast(node.ExtendedTag, VDF_PRS.CircuitOM)
        If _circuit Is Nothing OrElse Me._index_of(_circuit) < 0 Then Return False

        ' A non-switchboard circuit always qualifies.
        Dim _sw = TryCast(_circuit, VDF_PRS.SwitchBoardOM)
        ' Not allowed if the switchboard has more than one active supply.
        Return (_sw Is Nothing) OrElse (_sw.ActiveSupply Is Me AndAlso Not BasicLayout(Of SourceType)._coupling_supplies_across(_sw))

    End Function
    Public Function _insert_jb_between(node As ElectricalOMCommon.element) As VDF_PRS.LayoutOM
        ' Inserts a jb (new switchboard supplied by this) between this and the circuit of node.
        ' Returns the new switchboard, or nothing when a jb cannot be inserted.

        If Not Me._can_insert_jb_between(node) Then Return Nothing

        ' Undo is prepared before any state is touched.
        Me._check_undo()

        Dim _this_root = Me._obtain_root_container()
        Dim _upstream_circuit = DirectCast(node.ExtendedTag, VDF_PRS.CircuitOM)
        Dim _upstream_layout = TryCast(_upstream_circuit, VDF_PRS.LayoutOM)
        Dim _upstream_index = Me._index_of(_upstream_circuit)
        ' A cnPh1 node occupies one slot and any other type occupies three. This count sizes every
        ' block lifted and placed below. Example: a three-phase circuit at index 6 occupies 6, 7
        ' and 8.
        Dim _number_of_changes As Integer = If(node.type = element.cnPh1, 1, 3)
        Dim _placement_index = node.Index
        ' Containment is tested before the node is removed, because removal changes it. An
        ' untethered upstream layout counts as contained.
        Dim _upstream_contained = CBool(_this_root._contains_key(_upstream_circuit)) OrElse (_upstream_layout IsNot Nothing AndAlso _upstream_layout.Untethered)
        '  True if upstream circuit was contained before deletion

        Dim _upstream_conductor_points = _points_from_for_jb(_conductor_points(_incoming_conductor(_upstream_circuit, Me)), _way_point_for_jb(Me, _upstream_index))
        ' Manual flag before occlusion of circuits.
        Dim _upstream_was_manual = _upstream_circuit.IsManualMode
        ' The position before deletion is kept so the new board can be stepped back onto it after
        ' layout.
        Dim _upstream_position_before_deletion = New gPoint(_upstream_circuit(False))
        Dim _upstream_was_extension = Helper._is_extension(_upstream_circuit)
        Dim _upstream_undo = _upstream_circuit._undo_active
        ' Sibling feeds must be collected while this group's lists still hold them.
        Dim _other_upstream_feeds = Me._other_feeds_for_jb(_upstream_circuit)

        ' The upstream's switchboard is put under this group's layout manager before its slots are
        ' freed.
        Me._lay_out_here_for_jb(_upstream_circuit)

        ' The new db node copies type, colour, phase and protection settings from the old node. It
        ' takes kind "100" and prefix "JB", with the isolating switch forced off.
        Dim _node_for_new_circuit As New ElectricalOMCommon.db
        With _node_for_new_circuit
            .type = node.type
            .Color = node.Color
            ._PhPh = node._PhPh
            .DC = node.DC
            .CPDPoles = node.CPDPoles
            .kind = "100"
            ._mirror_conductor(node, False, True, True)
            ._allow_ac_rcd = node._allow_ac_rcd
            .rcbo_type = node.rcbo_type
            .isSwitchboard = True

            ._PlanPrefix = "JB"

            ._mirror_devices(node, True, True, False, False, False, False)
            .useCPD = node.useCPD
            .PDSCID = node.PDSCID
            .use_rcd = node.use_rcd
            .RCDId = node.RCDId
            .rcd_classification_type = node.rcd_classification_type
            .use_isolating_switch = False
            ' New feeder always handled as if not isolating switch.
            .Inn = node.Inn
            .BiDir = node.BiDir
        End With
        ' Detach the upstream node.

        node.RemoveWithCircuit()
        node.useCPD = False
        node.use_rcd = False

        ' Hold state of occluded circuits.

        Dim _list_feeders(0 To _number_of_changes - 1) As VDF_PRS.CircuitOM
        Dim _list_switchboards(0 To _number_of_changes - 1) As VDF_PRS.CircuitOM
        Dim _list_all_switchboards(0 To _number_of_changes - 1) As VDF_PRS.CircuitOM

        If _upstream_layout IsNot Nothing Then

            ' Deleted circuit is a group, must release group contents for occlusion.

            _this_root._remove_group_all_below(_upstream_layout)
        End If
        If _upstream_was_extension Then

            ' Remove extension from layout to avoid unlayout issues.

            Me.Internal._remove_extension_at(Me._internal_index(CUInt(_upstream_index)), Me._side(CUInt(_upstream_index)))
        End If
        If _upstream_contained Then

            ' Restore upstream to circuit if upstream was contained.

            Me._RestoreCircuitInternal(_upstream_circuit)
        End If
        Dim _index As Integer
        ' Takes each occupied slot from List, ListSwitchboards and ListAllSwitchboards, then calls
        ' NoQ so the slot is empty when the new board installs its supply.
        For _index = 0 To _number_of_changes - 1
            Dim _analog_index = _upstream_index + _index

            If _analog_index < Me.List.Length Then
                _list_feeders(_index) = Me.List.ActualStore(_analog_index)
                Me.List.NoQ(CUInt(_analog_index))
            End If
            If _analog_index < Me.ListSwitchboards.Length Then
                _list_switchboards(_index) = Me.ListSwitchboards.ActualStore(_analog_index)
                Me.ListSwitchboards.NoQ(CUInt(_analog_index))
            End If
            If _analog_index < Me.ListAllSwitchboards.Length Then
                _list_all_switchboards(_index) = Me.ListAllSwitchboards.ActualStore(_analog_index)
                ' Not expecting supplies here, but allow for them.
                Me.ListAllSwitchboards.NoQ(CUInt(_analog_index))
            End If
        Next

        ' Hold state of occluded circuits below upstream circuit.

        Dim _list_switchboards_infos As New List(Of VDF_PRS.CircuitOM(,))
        ' Each sibling feed gets a 3 by N array whose rows 0, 1 and 2 mirror List,
        ' ListSwitchboards and ListAllSwitchboards. The devices in its slots are removed as well.
        For Each _info In _other_upstream_feeds
            If _upstream_contained Then Me._RestoreCircuitInternal(_info._circuit)
            ' Restore circuit if upstream was contained.
            Dim _list_switchboards_info(2, _number_of_changes - 1) As VDF_PRS.CircuitOM
            For _index = 0 To _number_of_changes - 1
                Dim _analog_index = CInt(_info._index) + _index

                If _analog_index < Me.List.Length Then
                    _list_switchboards_info(0, _index) = Me.List.ActualStore(_analog_index)
                    Me.List.NoQ(CUInt(_analog_index))
                End If
                If _analog_index < Me.ListSwitchboards.Length Then
                    _list_switchboards_info(1, _index) = Me.ListSwitchboards.ActualStore(_analog_index)
                    Me.ListSwitchboards.NoQ(CUInt(_analog_index))
                End If
                If _analog_index < Me.ListAllSwitchboards.Length Then
                    _list_switchboards_info(2, _index) = Me.ListAllSwitchboards.ActualStore(_analog_index)
                    ' Not expecting supplies here, but allow for them.
                    Me.ListAllSwitchboards.NoQ(CUInt(_analog_index))
                End If
                Me.Internal._remove_all_devices(CUShort(Me._internal_index(CUInt(_analog_index))), Me._side(CUInt(_analog_index)))
            Next
            _list_switchboards_infos.Add(_list_switchboards_info)
        Next
        ' Insert the new node where the upstream node was.

        Me.TreeNode.Nodes.InsertWithCircuit(_placement_index, _node_for_new_circuit)
        ' Create new switchboard.

        Dim _parent = DirectCast(Me._create_switchboard_from_node(_node_for_new_circuit), VDF_PRS.CircuitOM)
        Me._join_node_with_circuit_and_apply_phase(_parent, _node_for_new_circuit)
        Dim _target = DirectCast(_parent, VDF_PRS.LayoutOM)
        _target.Small3ph = GlobalData.UseSmall3ph
        Dim _extension = TryCast(_parent, VDF_PRS.ExtensionBoardOM)
        If _extension IsNot Nothing Then
            _extension._apply_fields_normal_layout()
        End If
        ' Disable regrow of new switchboard.

        Dim _disable_layout = _target.DisableLayout()
        Dim _disable_regrow = _target.DisableRegrow()
        Dim _disable_handler = _target.DisableLayoutHandlerAfter()
        _parent.Layer(False) = Me.Layer(False)
        ' Device installation is suspended while the new board takes the upstream index as its
        ' supply slot.
        Dim _state = Me.DisableInstallDevices()
        DirectCast(_target, VDF_PRS.SwitchBoardOM).InstallPowerSupply(Me, _this_root, _upstream_index, Nothing)
        Me._general_initialization(_parent, _node_for_new_circuit, CUInt(_upstream_index))
        Me.EnableInstallDevices(_state)
        ' State of conductor.

        If Not _upstream_contained Then
            _parent.IsManualMode = True
            Dim _step = _upstream_position_before_deletion - _parent(False)
            If Not RootContainer.PointsEqual(_step, New gPoint, 6) Then
                _parent(False) += _step
                _parent.Displacement(False) = _step
            End If
        End If
        ' Adopt as child.

        _node_for_new_circuit.Nodes.InsertWithCircuit(0, node)
        ' Ready list of allocated circuits for newly protected circuit.

        If _target.List.Length < (_number_of_changes * (1 + _other_upstream_feeds.Count)) Then
            _target.Resize(CUInt(_number_of_changes * (1 + _other_upstream_feeds.Count)))
        End If
        ' Maps an old index in this group to a new index in the target. Example: an upstream at 6
        ' maps 6, 7, 8 to 0, 1, 2. A sibling feed at 12 maps 12, 13, 14 to 3, 4, 5.
        Dim _index_lookup As New Dictionary(Of UInt32, UInt32)
        For _index = 0 To _number_of_changes - 1

            ' Place occluded circuits.

            If _list_feeders(_index) IsNot Nothing Then
                _target.List.Q(CUInt(_index), _list_feeders(_index))
            End If
            If _list_switchboards(_index) IsNot Nothing Then
                _target.ListSwitchboards.Q(CUInt(_index), _list_switchboards(_index))
            End If
            If _list_all_switchboards(_index) IsNot Nothing Then

                ' Not expecting supplies here, but allow for them.

                _target.ListAllSwitchboards.Q(CUInt(_index), _list_all_switchboards(_index))
            End If

            ' Adjust index.

            _index_lookup.Item(CUInt(_upstream_index + _index)) = CUInt(_index)
        Next
        For feed_index = 0 To _other_upstream_feeds.Count - 1
            Dim _list_switchboards_info = _list_switchboards_infos(feed_index)
            For _index = 0 To _number_of_changes - 1
                ' Sibling feed number k fills the block that starts at N*(k+1), directly after the
                ' upstream block.
                Dim _target_index = (_number_of_changes * (feed_index + 1)) + _index
                If _list_switchboards_info(0, _index) IsNot Nothing Then

                    ' Place occluded circuits.

                    _target.List.Q(CUInt(_target_index), _list_switchboards_info(0, _index))
                End If
                If _list_switchboards_info(1, _index) IsNot Nothing Then
                    _target.ListSwitchboards.Q(CUInt(_target_index), _list_switchboards_info(1, _index))
                End If
                If _list_switchboards_info(2, _index) IsNot Nothing Then

                    ' Not expecting supplies here, but allow for them.

                    _target.ListAllSwitchboards.Q(CUInt(_target_index), _list_switchboards_info(2, _index))
                End If

                ' Adjust index.

                _index_lookup.Item(_other_upstream_feeds(feed_index)._index + CUInt(_index)) = CUInt(_target_index)
            Next
        Next

        ' Reset downstream group and remap indexes of the moved circuits.

        _target._reset_downstream_group(Me)
        ' Dictionary.Item throws for a missing key, so every index the target remaps must be one
        ' of the moved slots.
        _target._downstream_change_of_index(Function(_old_index As UInt32) _index_lookup.Item(_old_index))

        _target.List._reset_coords_no_order(0UI, Nothing)
        _target.ListSwitchboards._reset_coords_no_order(0UI, Nothing)


        ' Refresh supply side for the case that a supply switchboard was reorganised.

        _refresh_supply_side_for_jb(_upstream_circuit)
        If _upstream_was_extension Then
            ' An extension upstream is re-extended from the target's first internal slot instead
            ' of this group.
            _target.Internal._extend(_upstream_circuit.Internal, _target._internal_index(0UI))
        End If
        ' Populate devices in new elements.

        _target.InitializeDevices(0UI, _upstream_circuit)
        _target._handle_rcd(node, 0UI)
        _target._handle_cpd(node, 0UI)
        _target._reset_all_connections_from_phase(0UI, _upstream_circuit.Phase, PelmeRa.VDFTypes.FeederSide.One)
        For _feed_index = 0 To _other_upstream_feeds.Count - 1
            Dim _circuit = _other_upstream_feeds(_feed_index)._circuit
            ' RCD and CPD handling is skipped for a sibling feed whose tree node is not an
            ' element.
            Dim _cpdpole = TryCast(_circuit.TreeNode, element)
            Dim _base_index = CUInt(_number_of_changes * (_feed_index + 1))
            _target.InitializeDevices(_base_index, _circuit)
            If _cpdpole IsNot Nothing Then
                _target._handle_rcd(_cpdpole, _base_index)
                _target._handle_cpd(_cpdpole, _base_index)
            End If
            _target._reset_all_connections_from_phase(_base_index, _circuit.Phase, PelmeRa.VDFTypes.FeederSide.One)
        Next

        ' Add all conductors in new layout below for regrow or layout, then regrow or layout as required.

        _target._add_group_coord_below(Nothing)
        _target._add_group_all_below()

        _target._padding_adjustment_handler()
        _target.EnableLayout(_disable_layout)
        _target.EnableRegrow(_disable_regrow)

        _parent.AddFigure()
        _target.Regrow()

        ' Regrow on new switchboard, under upstream circuit, might corrupt connections.

        _target._reset_connections_from_index(0UI)
        For _feed_index = 0 To _other_upstream_feeds.Count - 1
            _target._reset_connections_from_index(CUInt(_number_of_changes * (_feed_index + 1)))
        Next
        _target.EnableLayoutHandlerAfter(_disable_handler)

        ' Layout all new downstream loads.

        If TypeOf Me Is VDF_PRS.DynamicOM Then
            Me.Regrow()
        Else
            Me._SendForLayout(_parent)
        End If
        ' State of conductor.

        If Not _upstream_contained Then
            _parent.IsManualMode = True
            Dim _step = _upstream_position_before_deletion - _parent(False)
            If Not RootContainer.PointsEqual(_step, New gPoint, 6) Then
                _parent(False) += _step
                _parent.Displacement(False) = _step
            End If
        Else
            _parent.RaiseDrawConductor()
            Dim _conductor_start_point = _way_point_for_jb(Me, _upstream_index)
            If _conductor_start_point IsNot Nothing Then _align_below_for_jb(_parent, Me, _conductor_start_point)
        End If

        ' Draw conductor.

        _parent.RaiseDrawConductor()
        If _upstream_layout IsNot Nothing AndAlso Not _upstream_contained Then

            ' Clear manual flag of upstream circuit until it is aligned.

            _upstream_circuit.IsManualMode = False
        End If
        ' Recursive regrow downstream switchboards.

        _target._RunLayout(True)
        _target._reset_connections_from_index(0UI)
        For _feed_index = 0 To _other_upstream_feeds.Count - 1
            _target._reset_connections_from_index(CUInt(_number_of_changes * (_feed_index + 1)))
        Next

        ' Align upstream circuit below new jb.

        If _upstream_layout IsNot Nothing AndAlso Not _upstream_contained Then
            _upstream_circuit.RaiseDrawConductor()
            If _upstream_was_manual Then
                _upstream_circuit.IsManualMode = True
            End If
            _align_below_for_jb(_upstream_circuit, _parent, If(_way_point_for_jb(_target, 0), _
                                                               New gPoint(_parent(False))))
        End If
        ' The conductor points saved from the old upstream feed are reapplied to the new board's
        ' incomer.
        _set_conductor_shape_for_jb(_parent, Me, _upstream_conductor_points)
        If _upstream_contained Then
            _target._PageCircuitInternal(_upstream_circuit)
        End If

        For Each _info In _other_upstream_feeds
            If _upstream_contained Then
                _target._PageCircuitInternal(_info._circuit)
            Else
                _info._circuit.RaiseDrawConductor()
            End If
        Next
        ' Spare autonodes are refreshed on this group, through whichever of the two casts
        ' succeeds, and on the target.
        If _other_upstream_feeds.Count > 0 Then

            TryCast(Me, VDF_PRS.SwitchBoardOM)?.SetSpareAutonodes()
            TryCast(Me, VDF_PRS.SingleSourceOM)?.SetSpareAutonodes()
            DirectCast(_target, VDF_PRS.SwitchBoardOM).SetSpareAutonodes()
        End If


        _parent._recreate_db_labels()
        _node_for_new_circuit._FixDBWays(False)
        ' Setting up the jb circuit may have changed the ways of the node.
        TryCast(Me.TreeNode, ElectricalOMCommon.db)?._FixDBWays(False)
        ' The new board takes the upstream circuit's undo flag.
        _parent._undo_active = _upstream_undo
        Return _target

    End Function

    Protected Sub _lay_out_here_for_jb(_circuit As VDF_PRS.CircuitOM)
        ' If the circuit's switchboard is supplied by this but laid out by another group, make this its layout manager.

        Dim _sw = TryCast(_circuit, VDF_PRS.SwitchBoardOM)?.ActiveSwitchboard

        ' Coupled switchboards, and those whose active supply is another group, are left alone.
        If _sw Is Nothing OrElse _sw.IsCoupled OrElse _sw.ActiveSupply IsNot Me Then Exit Sub

        Dim _supplier = _sw.LayoutManager
        If _supplier Is Nothing OrElse _supplier Is Me Then Exit Sub

        Dim _index = _sw.ActiveSupplyIndex

        If _index < 0 Then Exit Sub

        ' Both the supply's slot index and the supply's position are passed along with this group.
        _sw._change_layout_manager(Me, CUInt(_sw.SuppliesIndexes(CUInt(_index))), CUInt(_index))
    End Sub
    ''' <summary>
    ''' Collects feeds of this group whose switchboards share _circuit's active switchboard.
    ''' _circuit itself, tied switchboards and repeats are excluded. If _circuit is not a
    ''' switchboard, or has no active switchboard, the list comes back empty.
    ''' </summary>
    Protected Function _other_feeds_for_jb(_circuit As VDF_PRS.CircuitOM) As List(Of PositionInformation)
        ' Feeds in this whose switchboards are fed by the same switchboard as _circuit.

        Dim _other_upstream_feeds As New List(Of PositionInformation)
        Dim _sw = TryCast(_circuit, VDF_PRS.SwitchBoardOM)

        If _sw Is Nothing OrElse _sw.ActiveSwitchboard Is Nothing Then
            ' Not fed by a switchboard.
            Return _other_upstream_feeds

        End If
        Dim _this_root = _obtain_root_container()

        For Each _info In Me._position_information(True)


            Dim _other_feeder_sw = TryCast(_info._circuit, VDF_PRS.SwitchBoardOM)
            If _other_feeder_sw Is Nothing OrElse _other_feeder_sw Is _circuit OrElse _other_feeder_sw.ActiveSwitchboard IsNot _sw.ActiveSwitchboard Then
                ' Not a switchboard or not fed by the same switchboard.

                Continue For
            End If
            If _this_root IsNot Nothing AndAlso _this_root.TieOfSlot(_other_feeder_sw) IsNot Nothing Then

                ' Skip switchboards that are tied.

                Continue For
            End If
            ' Only the first position found for a switchboard is kept.
            If _other_upstream_feeds.Any(Function(_a) _a._circuit Is _other_feeder_sw) Then

                ' Switchboard already added.

                Continue For

            End If
            _other_upstream_feeds.Add(_info)
        Next

        ' Sort by index.

        _other_upstream_feeds.Sort(Function(_a As PositionInformation, _b As PositionInformation) _a._index.CompareTo(_b._index))

        Return _other_upstream_feeds
    End Function
End Class


End Namespace
