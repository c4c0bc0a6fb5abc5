Imports ElectricalOMCommon
Imports ElectricalOMCommon.Elements
Imports ElectricalOMCommon.Tree
Imports PelmeRa.Groups
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes
Imports MiviTro.Geometry

Namespace Layouts
    <Serializable> Partial Public MustInherit Class StandardLayout(Of SourceType As {Class, FeederOM, New})
        Inherits BasicLayout(Of SourceType)

        ''' <summary>
        ''' Lays out one circuit's conductor ends. Each phase gets an extension reaching the
        ''' outermost conductor plus 0.15, and a bridge spans the phases. When _bypass_repositioning
        ''' is set, _ways_repositioned_bypass does the work instead.
        ''' </summary>
        Protected Overridable Sub _ways_repositioned_obs(_r As Algo.Relative, who As LinearArrangement, feeder As DeviceManager, _index As UInt32, Optional _index_offset As UInt32 = 0, Optional side As FeederSide = FeederSide.One)
            If _bypass_repositioning Then
                _ways_repositioned_bypass(_r, who, feeder, _index, _index_offset, side)
                Exit Sub
            End If

            ' The projection of one unit along each axis gives the layout direction. A value of
            ' zero marks the axis the layout does not run along.
            Dim pX As Double = _r.ProjectX(1), pY As Double = _r.ProjectY(1)
            Dim side_needs_to_change_index As Integer
            Dim circuits_container_index = _circuits_container_index_and_offset(feeder, _index, _index_offset)

            side_needs_to_change_index = circuits_container_index

            Dim number_of_total_ways_on_feeder As UInt32 = feeder._number_of_ways(FeederSide.One)
            ReDim who._ways(number_of_total_ways_on_feeder - 1)

            Dim _circuit As CircuitOM = Functions._find_element_from_way(circuits_container_index, _index_offset, Atoms)
            ' Falls back to switchboards, starting again from the saved index.
            If _circuit Is Nothing Then circuits_container_index = side_needs_to_change_index : _circuit = Functions._find_element_from_way(circuits_container_index, _index_offset, AllSwitchboards)
            If _circuit IsNot Nothing Then
                ' This is zero unless the lookup moved circuits_container_index. _index is then
                ' shifted by the same amount.
                Dim side_container_change_index = circuits_container_index - side_needs_to_change_index

                _index += side_container_change_index
                Dim _phases As Object = _phase_indexes(_circuit.Phase)

                ' A transformer-inverter board uses only phase 0.
                If TreeNode.TreeNodeType = TreeNode.EnumTreeNodeType.Consumer AndAlso DirectCast(CObj(TreeNode), DistributionBoard)._TransformerInverter Then
                    _phases = New Integer() {0}
                End If

                ' Only a side change made here is undone at the end by _collapse_if_necessary.
                Dim side_change = feeder._expand_if_necessary(_index, side)
                ' Treats the last phase index as the largest. For phases {0, 1, 2} this gives 3
                ' slots.
                Dim external_device_height_index As UInt32 = 1 + _phases(_phases.Length - 1)
                ReDim who._ways(_index)(external_device_height_index - 1)
                For Each phase_index In _phases
                    who._ways(_index)(phase_index) = who._connections(_index + phase_index)
                Next

                Dim left_most_conductor_wise As gPoint
                Dim _comparer As Func(Of gPoint, gPoint, Integer)
                ' The sign of pX + pY decides which direction counts as outermost.
                If pX + pY < 0 Then _comparer = AddressOf _left_most_comparer Else _comparer = AddressOf _right_most_comparer
                left_most_conductor_wise = who._ways(_index)(_phases(0))

                For Each phase_index In _phases
                    ' A comparer result of 1 means the candidate lies further out than the current
                    ' outermost conductor.
                    If _comparer(who._ways(_index)(phase_index), left_most_conductor_wise) = 1 Then left_most_conductor_wise = who._ways(_index)(phase_index)
                Next

                For Each phase_index In _phases
                    ' Old extensions are removed first so that repeated layouts do not stack them.
                    feeder._remove_conductor_extensions(_index + phase_index, side)

                    Dim point = who._ways(_index)(phase_index)

                    ' Worked example with pX = 1, pY = 0: a conductor at x = 2 with the outermost
                    ' at x = 5 gets 3 + 0.15 = 3.15. The outermost conductor itself gets 0.15.
                    Dim extension_value As Double = Math.Abs(pX * (point.x - left_most_conductor_wise.x)) + Math.Abs(pY * (point.y - left_most_conductor_wise.y))
                    extension_value += 15 / 100

                    Dim ext As New ConductorExtension(extension_value)
                    ext._layout_dependents_figure(_r)

                    feeder._extension_connection(_index + phase_index, New gPoint(point), side)
                    feeder.install_conductor_extension(ext, _index + phase_index, side)
                Next

                Dim _sum As Double = 0.0
                Dim x As gPoint
                Dim midpoint_coords As gPoint

                Dim _conds As New List(Of gPoint)

                For Each phase_index In _phases
                    _conds.Add(who._ways(_index)(phase_index))
                Next

                _midpoint(x, midpoint_coords, _conds.ToArray())

                ' The old bridge is removed before the new one is installed.
                feeder._remove_bridge(_index, side)

                If pX = 0 Then
                    ' The device sits 0.15 beyond the outermost conductor, which matches the extra
                    ' length added to every extension.
                    feeder._external_device_connection(_index, New gPoint(midpoint_coords.x, left_most_conductor_wise.y + _r.ProjectY(15 / 100)), side)
                    _sum = Math.Abs(x.x)
                Else
                    feeder._external_device_connection(_index, New gPoint(left_most_conductor_wise.x + _r.ProjectX(15 / 100), midpoint_coords.y, 0), side)
                    _sum = Math.Abs(x.y)
                End If

                ' A single-phase circuit has zero span, so the bridge length is kept at least
                ' 0.000001.
                _sum = Math.Max(_sum, 0.000001)

                Dim br As New Bridge(_sum)
                br._layout_dependents_figure(_r)
                feeder._install_external_device_at(br, _index, 0, side)

                If side_change Then feeder._collapse_if_necessary(_index, side)
            End If
        End Sub

        Protected Sub _redraw_conductors_manual_mode()
            For Each element In _position_information(False)
                Dim _circuit = element._circuit
                If _circuit IsNot Nothing AndAlso _circuit.IsManualMode Then _circuit.RaiseDrawConductor()
            Next
        End Sub

        Protected Overridable Sub _standard_regrow(length As UInt32)
            ' The last way takes only _way_width. With breadth 10, way width 4 and length 3, the
            ' size is 30 - 6 = 24.
            Dim _size As Double = _final_circuit_standard_breadth * length - (_final_circuit_standard_breadth - _way_width)
            Internal._final_circuit_standard_breadth = _final_circuit_standard_breadth
            Internal._way_width = _way_width
            Internal._resize(_size)
            Internal._draw_ways()
        End Sub

        Protected Function _has_reset(u As UInt32) As Boolean
            If _for_reset IsNot Nothing Then Return _for_reset.Contains(u)
            Return False
        End Function

        Public Overrides Sub _add_all_indexes_for_reset()
            For k As Integer = 0 To Atoms.Length - 1
                _check_reset(k)
            Next
        End Sub

        Public Overridable Sub _post_regrow_reset_connections_op()
            Dim number_of_elements As Integer = Atoms.Length - 1
            For _index = 0 To number_of_elements
                Dim _internal_index = Me._internal_index(_index)
                Dim side = Me._side(_index)

                Dim _circuit = _circuit_extended(_index, False)
                If _circuit Is Nothing Then _reset_all_connections_without_phase(_internal_index, side) : Continue For
                ' Indexes flagged in _for_reset go through ResetConnectionsHandler. All others
                ' reset from the circuit's phase.
                If _has_reset(_index) Then ResetConnectionsHandler(_index, _circuit) Else _reset_all_connections_from_phase(_internal_index, _circuit.Phase, side)
            Next
        End Sub

        Protected Overridable Sub _standard_regrow_post_op_one()
            ' Must run before _for_reset is cleared, because _has_reset reads it.
            _post_regrow_reset_connections_op()
            _for_reset = Nothing
            Terminal(Nothing, 0)
        End Sub

        Protected Overridable Sub _standard_regrow_post_op_two()
            ' Manual conductors are redrawn only when positions are unlocked, unless
            ' _force_non_possition_locked is set.
            If Not Algo._possition_locked OrElse _force_non_possition_locked Then
                _redraw_conductors_manual_mode()
                _redraw_conductors_for_unmanaged_dbs()
            End If
            _recreate_db_labels()
            _RunLayout(True)
        End Sub

        Protected Overridable Sub _reset_external_connection(feeder As DeviceManager, _index As UInt32, Optional _index_offset As UInt32 = 0, Optional side As FeederSide = FeederSide.One)
            Dim medium_point, midpoint_coords As gPoint
            Dim points As New List(Of gPoint)

            Dim original_index = _index
            Dim _circuit As CircuitOM = Functions._find_element_from_way(_index, _index_offset, Atoms)
            If _circuit Is Nothing Then _index = original_index : _circuit = Functions._find_element_from_way(_index, _index_offset, AllSwitchboards)
            If _circuit Is Nothing Then Exit Sub

            Dim indexes = _phase_indexes(_circuit.Phase)

            If TreeNode.TreeNodeType = TreeNode.EnumTreeNodeType.Consumer AndAlso DirectCast(CObj(TreeNode), DistributionBoard)._TransformerInverter Then
                indexes = New UInt32() {0}
            End If

            For Each index In indexes
                points.Add(feeder.Connection(_index + index, side))
            Next

            _midpoint(medium_point, midpoint_coords, points.ToArray())

            feeder._external_device_connection(_index, midpoint_coords, side)
            feeder._reposition_external_devices(_index, side)
        End Sub

        Public Overridable Sub _reset_connections_from_phase(index As UInteger, phase As Phase, side As FeederSide)
            ' index + 1 and index + 2 are reset only when both the circuit and this layout are
            ' multi-phase, meaning neither is NoPhase, PhaseOne or PhaseTwo.
            If phase <> Phase.NoPhase AndAlso phase <> Phase.PhaseOne AndAlso phase <> Phase.PhaseTwo AndAlso Me.Phase <> Phase.NoPhase AndAlso Me.Phase <> Phase.PhaseOne AndAlso Me.Phase <> Phase.PhaseTwo Then
                Internal._reset_connections_suppress_event(index + 1, side)
                Internal._reset_connections_suppress_event(index + 2, side)
            End If

            ' Only the base index uses the non-suppressing reset.
            Internal._reset_connections(index, side)
        End Sub

        Public Overrides Sub _reset_all_connections_from_phase(index As UInteger, phase As Phase, Optional side As FeederSide = FeederSide.One)
            Internal._reset_connections_suppress_event(index, side)

            Dim points As New List(Of gPoint)
            Dim phases = _phase_indexes(phase)

            If TreeNode IsNot Nothing AndAlso TreeNode.TreeNodeType = TreeNode.EnumTreeNodeType.Consumer AndAlso DirectCast(CObj(TreeNode), DistributionBoard)._TransformerInverter Then
                phases = New UInt32() {0}
            End If

            If phases IsNot Nothing Then
                For Each index_offset In phases
                    Internal._reset_connections_suppress_event(index + index_offset, side)
                    ' If resetting an extension fails, the error is swallowed so the remaining
                    ' phases still collect their connection points.
                    Try
                        Internal._reset_conductor_extensions(index + index_offset, side)
                    Catch ex As Exception
                    End Try
                    points.Add(Internal.Connection(index + index_offset, side))
                Next
            End If

            Dim first_cond As gPoint
            Dim second_cond As gPoint

            _midpoint(first_cond, second_cond, points.ToArray())

            Internal._external_device_connection(index, second_cond, side)
            Internal._reposition_external_devices(index, side)
        End Sub

        Public Sub _reset_all_connections_without_phase(index As UInt32, Optional side As FeederSide = FeederSide.One)
            Internal._reset_connections_suppress_event(index, side)

            Dim is_adequate = True
            ' For a CustomFeeder, the connection is set only when the index lies within that
            ' side's breadths. The external devices are repositioned either way.
            If TypeOf Internal Is CustomFeeder Then is_adequate = DirectCast(Internal, CustomFeeder)._get_breadths(side).Length > index

            If is_adequate Then
                Internal._external_device_connection(index, Internal.ConnectionInternal(index, side), side)
            Else
                Console.WriteLine("stop")
            End If

            Internal._reposition_external_devices(index, side)
        End Sub

        Protected Overridable Sub _reset_connections_from_index(index As UInt32, _circuit As CircuitOM)
            _reset_connections_from_phase(_internal_index(index), _circuit.Phase, _side(index))
        End Sub

        Public Overrides Sub _reset_connections_from_index(index As UInt32)
            Dim _circuit = _circuit_extended(index, False)
            Dim side = FeederSide.One

            ' In paired containers, indexes from HalfLength upward belong to side two and are
            ' renumbered from 0. With HalfLength 8, index 10 becomes side two, index 2. The
            ' circuit lookup above uses the index before it is renumbered.
            If TypeOf Atoms Is WaysContainerPair(Of CircuitOM) OrElse TypeOf Atoms Is ContainerPair(Of CircuitOM) Then
                Dim _length = CObj(Atoms).HalfLength
                If Not index < _length Then
                    index -= _length
                    side = FeederSide.Two
                End If
            End If

            If _circuit IsNot Nothing Then _reset_connections_from_phase(index, _circuit.Phase, side)
        End Sub

#Disable Warning
        Protected Sub _reset_connections_from_occupied_index(index As UInt32, Optional _offset As UInt32 = 0, Optional side As FeederSide = FeederSide.One)
#Enable Warning
            ' The element is read at index + _offset, but the reset is applied at index.
            Dim _circuit = Atoms.ElementAt(index + _offset)
            _reset_connections_from_phase(index, _circuit.Phase, side)
        End Sub
    End Class
End Namespace
