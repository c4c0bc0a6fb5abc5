' Positions the circuits that hang off a bus bar trunking section, along with any child trunk
' sections. _layout_circuits lays out side one and then side two. On each side, the circuit in
' pair 0 is laid out first, and circuits in later pairs are placed relative to it. A final
' (non-group) circuit in a later pair is shifted from a reference origin by the distance between
' tap points. A group circuit in auto mode goes through extension-board layout and is then offset
' so that the row of pairs is centred. Each tap point is Way(0, side) plus the tap pair pitch
' times the pair index, in the direction set by TrunkOrientation.
Imports PelmeRa.Groups
Imports PelmeRa.Layouts.trunking_layout.layout_manager
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes
Imports MiviTro.Geometry
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.vdPrimaries
Imports PelmeRa.Primitives.circuit_properties
Imports PelmeRa.Groups.square_grouping_strategy
Imports MiviTro.Render

Namespace Layouts
Partial Public Class BusBarTrunkingSection(Of SourceType As {FeederOM, Class, New}, ContainerType As {BasicContainer(Of CircuitOM), _ContainerPair, New})

    ''' <summary>
    ''' Only trunking sections meet this condition; any other circuit type returns False.
    ''' </summary>
    Public Overrides Function _condition_for_clear_way(_kc As CircuitOM) As Boolean
        If TypeOf (_kc) Is BusBarTrunkingSectionOM Then Return True
        Return False
    End Function

    Public Overridable Sub _place_trunks() Implements TrunkingLayout._place_trunks
        _check_undo()
        Dim _step As UInteger
        ' Atoms are visited in strides of 1 when _single_ph is set, and in strides of 3 otherwise.
        If Me._single_ph Then
            _step = 1
        Else
            _step = 3
        End If
        Dim _tap_circuit As CircuitOM
        Dim _bounds As Box = Me.Internal._insert_box()
        Dim _relative_origin As gPoint
        Dim _tent_section As BusBarTrunkingSectionOM
        ' With HalfLength 6, _tap_pairs 2 and a step of 3, the scan starts at index 12; if the
        ' start is past the last index, the loop does not run.
        Dim _first As Integer = Me.HalfLength + Me._tap_pairs * _step
        Dim _last As Integer = Me.Atoms.Length - 1
        For _j As Integer = _first To _last Step _step
            _tap_circuit = Me.Atoms(_j)
            ' Empty slots and circuits that are not trunking sections are skipped.
            If _tap_circuit Is Nothing OrElse Not (TypeOf (_tap_circuit) Is BusBarTrunkingSectionOM) Then Continue For
            _tent_section = CType(_tap_circuit, BusBarTrunkingSectionOM)
            _relative_origin = TrunkingHelpers._get_offset_for_placement(_bounds, CType(_tap_circuit.Internal, VDFTypes.BusBarTrunkingSection), Me.TrunkOrientation, _tent_section.TrunkOrientation)
            ' Origin is moved by the offset, and Displacement records the same offset rather than
            ' an accumulated total.
            _tap_circuit.Origin += _relative_origin
            _tap_circuit.Displacement = _relative_origin
        Next
    End Sub

    ''' <summary>
    ''' Returns True for any circuit that is not a switchboard. A switchboard managed by another
    ''' layout manager returns False, and so does one laid out through a tie. Otherwise, because the
    ''' parameter is ByRef, the caller's circuit is replaced by AllSwitchboards at the given index.
    ''' </summary>
    Protected Function _switchboard_manageable(ByRef _circuit As CircuitOM, _actual_index As Integer) As Boolean
        Dim _sw_board As SwitchBoardOM = TryCast(_circuit, SwitchBoardOM)
        If _sw_board IsNot Nothing Then
            If _sw_board.LayoutManager Is Me Then
                If Me._laid_out_through_tie(_sw_board) Then Return False
                _circuit = Me.AllSwitchboards(_actual_index)
                Return True
            End If
            Return False
        End If
        Return True
    End Function

    Protected Function _laid_out_through_tie(_sb As SwitchBoardOM) As Boolean
        Dim _root As RootContainer = Me._obtain_root_container()
        ' With no root container or no ties, nothing can be laid out through a tie.
        If _root Is Nothing OrElse _root._ties.Count = 0 Then Return False
        Dim _supply_index As Integer = _sb.LayoutManagerSupplyIndex
        ' A supply index outside the Switchboards array returns False instead of throwing.
        If _supply_index < 0 OrElse _supply_index >= _sb.Switchboards.Length Then Return False
        Return _root.TieOfSlot(TryCast(_sb.Switchboards(_supply_index), SwitchBoardOM)) IsNot Nothing
    End Function

    Protected Sub _layout_distribution_circuit(who As CircuitOM)
        If Not who.IsManualMode Then
            ' The side is chosen from the circuit's index in this section; manual-mode circuits
            ' are not moved at all.
            If Me._side(Me._index_of(who)) = FeederSide.One Then
                Me._layout_distribution_circuit_side_one()
            Else
                Me._layout_distribution_circuit_side_two()
            End If
        End If
    End Sub

    Public Overrides Function _layout_box(_side As FeederSide, ManualMode As Boolean) As Box
        Return Me.Internal.SectionBox(_side)
    End Function

    Public Function _tap_pair_direction() As gPoint
        ' Case Else covers LeftToRight and any other value, giving the +x direction.
        Select Case Me.TrunkOrientation
            Case TrunkOrientation.BottomToTop
                Return New gPoint(0, 1, 0)
            Case TrunkOrientation.TopToBottom
                Return New gPoint(0, -1, 0)
            Case TrunkOrientation.RightToLeft
                Return New gPoint(-1, 0, 0)
            Case Else
                Return New gPoint(1, 0, 0)
        End Select
    End Function

    Public Function _tap_pair_world_offset(_pair_index As Integer) As gPoint
        ' For example, a pitch of 50 at pair 2 gives 100; with TopToBottom this becomes
        ' (0,-100,0).
        Dim _pitch = Me.Internal._tap_pair_pitch * _pair_index
        Dim _direction As gPoint = Me._tap_pair_direction()
        Return New gPoint(_direction.x * _pitch, _direction.y * _pitch, _direction.z * _pitch)
    End Function

    Protected Function _tap_point_for_pair(_pair_index As Integer, _side As FeederSide) As gPoint
        Dim _base As gPoint = Me.Internal.Way(0, _side)
        ' Pair 0 and negative indices both return the base way point, with no offset.
        If _pair_index <= 0 Then Return _base
        Dim _offset As gPoint = Me._tap_pair_world_offset(_pair_index)
        Return New gPoint(_base.x + _offset.x, _base.y + _offset.y, _base.z + _offset.z)
    End Function

    Protected Sub _position_final_circuit_at_pair(_circuit As CircuitOM, _ref_origin As gPoint, _pair_index As Integer, _side As FeederSide)
        ' Pair 0 is placed by the final-circuit layout routine itself, so only later pairs are
        ' moved here.
        If _ref_origin Is Nothing OrElse _pair_index <= 0 Then Return
        Dim _reference_way = Me.Internal.Way(0, _side)
        Dim _target_way As gPoint = Me._tap_point_for_pair(_pair_index, _side)
        ' The new origin is the reference origin plus the pair's tap offset. For example, with a
        ' reference of (10,20), pitch 50 and BottomToTop, pair 1 gives (10,70).
        Dim _origin = New gPoint(_ref_origin.x + (_target_way.x - _reference_way.x),
                                 _ref_origin.y + (_target_way.y - _reference_way.y),
                                 _ref_origin.z + (_target_way.z - _reference_way.z))
        Dim _current = _circuit.Origin
        Dim _delta = New gPoint(_origin.x - _current.x, _origin.y - _current.y, _origin.z - _current.z)
        ' Displacement and c_Origin both receive the movement from the circuit's previous origin,
        ' not from the reference.
        _circuit.Origin = _origin
        _circuit.Displacement = _delta
        _circuit.c_Origin = _delta
    End Sub

    Protected Sub _layout_distribution_circuit_at_pair(_slot As UInteger, _pair_index As Integer, _side As FeederSide)
        _check_undo()
        Dim _next_distribution = TryCast(_circuit(_slot), LayoutOM)
        If _next_distribution IsNot Nothing AndAlso Me._condition_for_management(_next_distribution) AndAlso
            Me._switchboard_manageable(_next_distribution, _slot) Then
            Dim _circuit_next = CType(_next_distribution, CircuitOM)
            ' Extension circuits and manual-mode circuits keep their current position.
            If Not CType(_next_distribution, LayoutOM)._acting_extension AndAlso Not _circuit_next.IsManualMode Then
                Dim _tap_distribution_circuits As New List(Of CircuitOM) From {_circuit_next}
                If _side = FeederSide.One Then
                    Me._playout_distribution_circuits_auto_mode_extension_board(_tap_distribution_circuits, Me.Internal, Me.Internal.SectionBox(FeederSide.One), PositionX, PositionY)
                Else
                    Me._playout_distribution_circuits_auto_mode_extension_board_b(_tap_distribution_circuits, Me.Internal, Me.Internal.SectionBox(FeederSide.Two), PositionX, PositionY)
                End If
                Dim _current0 = Me._tap_pair_world_offset(_pair_index)
                Dim _direction = Me._tap_pair_world_offset(Me._tap_pairs - 1)
                ' Subtracting half of the last pair's offset centres the pairs on the tap row.
                ' With 3 pairs, pitch 50 and BottomToTop, pairs 0, 1 and 2 end up at y = -50, 0
                ' and 50.
                Dim _center As New gPoint(_current0.x - _direction.x / 2, _current0.y - _direction.y / 2, _current0.z - _direction.z / 2)
                _circuit_next.Origin += _center
                _circuit_next.Displacement = _center
            End If
        End If
    End Sub

    Protected Function _final_circuit_reference_origin(_circuit0 As CircuitOM) As gPoint
        ' A missing or group circuit yields Nothing, so the first final circuit found in a later
        ' pair sets the reference instead.
        If _circuit0 Is Nothing OrElse TypeOf _circuit0 Is GroupOM Then Return Nothing
        Return New gPoint(_circuit0.Origin)
    End Function

    Protected Sub _layout_circuit_side_one()
        _check_undo()
        Dim _base_slot As UInteger = Me._tap_slot(0, FeederSide.One)
        Dim _circuit0 As CircuitOM = Me._circuit(_base_slot)
        If _circuit0 IsNot Nothing Then
            If Not TypeOf _circuit0 Is GroupOM Then
                Me._layout_final_circuit_side_one(_circuit0, _base_slot)
            ElseIf Not _circuit0.IsManualMode Then
                Me._layout_distribution_circuit_side_one()
            End If
        End If
        ' The reference is taken after the base circuit has been laid out, so later pairs follow
        ' its final position.
        Dim _ref_origin As gPoint = Me._final_circuit_reference_origin(_circuit0)
        For _pair_index As Integer = 1 To Me._tap_pairs - 1
            Dim _slot As UInteger = Me._tap_slot(_pair_index, FeederSide.One)
            Dim _circuit As CircuitOM = Me._circuit(_slot)
            If _circuit Is Nothing Then Continue For
            If Not TypeOf _circuit Is GroupOM Then
                ' When pair 0 gives no reference, this circuit is laid out as if it were in the
                ' base slot, and its origin becomes the reference before it is shifted to its own
                ' pair.
                If _ref_origin Is Nothing Then
                    Me._layout_final_circuit_side_one(_circuit, _base_slot)
                    _ref_origin = New gPoint(_circuit.Origin)
                End If
                Me._position_final_circuit_at_pair(_circuit, _ref_origin, _pair_index, FeederSide.One)
            ElseIf Not _circuit.IsManualMode Then
                Me._layout_distribution_circuit_at_pair(_slot, _pair_index, FeederSide.One)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Mirrors the side-one layout, using FeederSide.Two slots and the side-two layout routines.
    ''' </summary>
    Protected Sub _layout_circuit_side_two()
        _check_undo()
        Dim _base_slot As UInteger = Me._tap_slot(0, FeederSide.Two)
        Dim _circuit0 As CircuitOM = Me._circuit(_base_slot)
        If _circuit0 IsNot Nothing Then
            If Not TypeOf _circuit0 Is GroupOM Then
                Me._layout_final_circuit_side_two(_circuit0, _base_slot)
            ElseIf Not _circuit0.IsManualMode Then
                Me._layout_distribution_circuit_side_two()
            End If
        End If
        Dim _ref_origin As gPoint = Me._final_circuit_reference_origin(_circuit0)
        For _pair_index As Integer = 1 To Me._tap_pairs - 1
            Dim _slot As UInteger = Me._tap_slot(_pair_index, FeederSide.Two)
            Dim _circuit As CircuitOM = Me._circuit(_slot)
            If _circuit Is Nothing Then Continue For
            If Not TypeOf _circuit Is GroupOM Then
                If _ref_origin Is Nothing Then
                    Me._layout_final_circuit_side_two(_circuit, _base_slot)
                    _ref_origin = New gPoint(_circuit.Origin)
                End If
                Me._position_final_circuit_at_pair(_circuit, _ref_origin, _pair_index, FeederSide.Two)
            ElseIf Not _circuit.IsManualMode Then
                Me._layout_distribution_circuit_at_pair(_slot, _pair_index, FeederSide.Two)
            End If
        Next
    End Sub

    Protected Sub _layout_circuits()
        _check_undo()
        ' Side one is laid out completely before side two, and each side keeps its own reference
        ' origin.
        Me._layout_circuit_side_one()
        Me._layout_circuit_side_two()
    End Sub

End Class
End Namespace
