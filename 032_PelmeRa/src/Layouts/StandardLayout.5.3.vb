Imports PelmeRa.Primitives
Imports MiviTro.Geometry
Imports PelmeRa.Groups
Imports ElectricalOMCommon.Elements
Imports PelmeRa.VDFTypes

Namespace Layouts
    <Serializable()> Partial Public MustInherit Class StandardLayout(Of SourceType As {FeederOM, New})
        Inherits BasicLayout(Of SourceType)

#Region "Re-Position Utils"
        ''' <summary>
        ''' Moves the existing extensions and external devices to the new way positions without
        ''' creating new extension or bridge objects.
        ''' </summary>
        Protected Overridable Sub _ways_repositioned_bypass(_r As Algo.Relative, who As LinearArrangement, feeder As DeviceManager, _index As UInteger, Optional _index_offset As UInteger = 0, Optional side As FeederSide = FeederSide.One)
            With _r
                Dim sw, sx As Double
                sw = ._pX(1)
                sx = ._pY(1)
                ' Pick the comparer by the sign of the axis direction. The loop below keeps the
                ' point the comparer ranks above every other point.
                Dim __sw As Func(Of gPoint, gPoint, Integer) = If(sw + sx < 0, AddressOf _point_comparer_negative, AddressOf _point_comparer_positive)
                Dim _number_of_conductors_of_circuit As UInteger
                Dim _number_of_ways_for_feeder_side_one As UInteger = feeder._number_of_ways(FeederSide.One)
                Dim _orig_index As UInteger = _index
                ReDim who._ways(_number_of_ways_for_feeder_side_one - 1)
                Dim _whose As CircuitOM = _find_element_from_way(_index, _index_offset, Atoms)
                If _whose Is Nothing Then
                    _index = _orig_index
                    _whose = _find_element_from_way(_index, _index_offset, AllSwitchboards)
                End If
                If _whose Is Nothing Then Exit Sub
                Dim _indexes As Object = _phase_indexes(_whose.Phase)
                _number_of_conductors_of_circuit = _indexes(_indexes.Length - 1) + 1
                ReDim who._ways(_index)(_number_of_conductors_of_circuit - 1)
                For Each _i In _indexes
                    who._ways(_index)(_i) = who._connections(_index + _i)
                Next

                Dim _pointMinX As gPoint = who._ways(_index)(_indexes(0))
                For Each _i In _indexes
                    If __sw(who._ways(_index)(_i), _pointMinX) = 1 Then _pointMinX = who._ways(_index)(_i)
                Next
                Dim _extension_length As Double
                For Each _i In _indexes
                    Dim _p = who._ways(_index)(_i)
                    _extension_length = Math.Abs(sw * (_p.x - _pointMinX.x)) + Math.Abs(sx * (_p.y - _pointMinX.y))
                    _extension_length += 0.15
                    feeder._extension_connection(_index + _i, New gPoint(_p), side)
                    feeder._reposition_conductor_extensions(_index + _i, side)
                Next

                _extension_length = 0
                Dim _pts As New List(Of gPoint)
                For Each _i In _indexes
                    _pts.Add(who._ways(_index)(_i))
                Next
                Dim _ext As gPoint, _ctr As gPoint
                _midpoint(_ext, _ctr, _pts.ToArray)

                If sw = 0 Then
                    feeder._external_device_connection(_index, New gPoint(_ctr.x, _pointMinX.y + ._pY(0.15)), side)
                    _extension_length = Math.Abs(_ext.x)
                Else
                    feeder._external_device_connection(_index, New gPoint(_pointMinX.x + ._pX(0.15), _ctr.y, 0), side)
                    _extension_length = Math.Abs(_ext.y)
                End If
                _extension_length = Math.Max(_extension_length, 0.000001)
                feeder._reposition_external_devices(_index, side)
            End With
        End Sub

        ''' <summary>
        ''' By default the index and offset are returned unchanged. Overrides may remap them to a
        ''' container.
        ''' </summary>
        Protected Overridable Function _circuits_container_index_and_offset(_feeder As DeviceManager, _index As Integer, ByRef _offset As Integer) As Integer
            Return _index
        End Function

        ''' <summary>
        ''' Rebuilds the extensions and the bridge of the circuit at this way from its current
        ''' connection points.
        ''' </summary>
        Protected Overridable Sub _ways_repositioned(_r As Algo.Relative, who As LinearArrangement, feeder As DeviceManager, _index As UInteger, Optional _index_offset As UInteger = 0, Optional side As FeederSide = FeederSide.One)
            If _bypass_repositioning Then
                _ways_repositioned_bypass(_r, who, feeder, _index, _index_offset, side)
                Exit Sub
            End If
            With _r
                Dim tx, ty As Double
                tx = ._pX(1)
                ty = ._pY(1)
                Dim __sw As Func(Of gPoint, gPoint, Integer) = If(tx + ty < 0, AddressOf _point_comparer_negative, AddressOf _point_comparer_positive)
                Dim _number_of_conductors_of_circuit As UInteger
                Dim _number_of_ways_for_feeder_side_one As UInteger = feeder._number_of_ways(FeederSide.One)
                Dim _orig_index As UInteger = _index
                Dim ___index As Integer, _offset As Integer = _index_offset
                ___index = _circuits_container_index_and_offset(feeder, _index, _offset)
                _index_offset = _offset
                Dim dbg_hold As Integer = ___index
                ' ReDim without Preserve clears every row, so only the row for this circuit is
                ' filled after this call.
                ReDim who._ways(_number_of_ways_for_feeder_side_one - 1)
                Dim ____index As UInteger = ___index
                Dim _whose As CircuitOM = _find_element_from_way(____index, _index_offset, Atoms)
                ' The lookup takes the index by reference, so the possibly moved value is copied
                ' back.
                ___index = ____index
                If _whose Is Nothing Then
                    ' Restore the index before the second lookup, because the first lookup may
                    ' have changed it.
                    ___index = dbg_hold
                    ____index = ___index
                    _whose = _find_element_from_way(____index, _index_offset, AllSwitchboards)
                    ___index = ____index
                End If
                If _whose Is Nothing Then Exit Sub
                ' The lookup may move the way index. Shift _index by the same amount so the later
                ' steps address the circuit that was actually found.
                Dim offset_difference As Integer = ___index - dbg_hold
                _index += offset_difference
                Dim _indexes As Object = _phase_indexes(_whose.Phase)
                ' An expansion done here is undone at the end of the method, and only if it
                ' actually happened.
                Dim _expanded = feeder._expand_if_necessary(_index, side)


                ' The array is sized by the highest phase index, not by the count of phases.
                ' Indexes {0, 2} give three slots, and the gap stays Nothing.
                _number_of_conductors_of_circuit = _indexes(_indexes.Length - 1) + 1
                ReDim who._ways(_index)(_number_of_conductors_of_circuit - 1)
                For Each _i In _indexes
                    who._ways(_index)(_i) = who._connections(_index + _i)
                Next

                Dim _pointMinX As gPoint = who._ways(_index)(_indexes(0))
                For Each _i In _indexes
                    If __sw(who._ways(_index)(_i), _pointMinX) = 1 Then _pointMinX = who._ways(_index)(_i)
                Next
                Dim _extension_length As Double
                For Each _i In _indexes
                    ' Remove the old extensions before installing new ones, so that repeated calls
                    ' do not stack them.
                    feeder._remove_conductor_extensions(_index + _i, side)
                    Dim _p = who._ways(_index)(_i)
                    ' Distance along the layout axis from this conductor to the extreme one, plus
                    ' 0.15, so the extreme conductor still gets a 0.15 extension. For example,
                    ' with tx = 1, ty = 0, _p.x = 3.0 and _pointMinX.x = 2.5, the length is 0.65.
                    _extension_length = Math.Abs(tx * (_p.x - _pointMinX.x)) + Math.Abs(ty * (_p.y - _pointMinX.y))
                    _extension_length += 0.15
                    Dim c_ext As New ConductorExtension(_extension_length)
                    c_ext._layout_dependents_figure(_r)
                    feeder._extension_connection(_index + _i, New gPoint(_p), side)
                    feeder.install_conductor_extension(c_ext, _index + _i, side)
                Next

                _extension_length = 0
                Dim _pts As New List(Of gPoint)
                For Each _i In _indexes
                    _pts.Add(who._ways(_index)(_i))
                Next
                Dim _ext As gPoint, _ctr As gPoint
                _midpoint(_ext, _ctr, _pts.ToArray)

                ' The same applies to the bridge: the old one is removed before the new one is
                ' installed.
                feeder._remove_bridge(_index, side)
                ' When X maps to zero, the bridge sits at the centre's x and 0.15 past the extreme
                ' point along Y. Otherwise it sits 0.15 past the extreme point along X at the
                ' centre's y.
                If tx = 0 Then
                    feeder._external_device_connection(_index, New gPoint(_ctr.x, _pointMinX.y + ._pY(0.15)), side)
                    _extension_length = Math.Abs(_ext.x)
                Else
                    feeder._external_device_connection(_index, New gPoint(_pointMinX.x + ._pX(0.15), _ctr.y, 0), side)
                    _extension_length = Math.Abs(_ext.y)
                End If
                ' Keep the bridge length strictly positive even when the extent from _midpoint is
                ' zero.
                _extension_length = Math.Max(_extension_length, 0.000001)
                Dim B As New Bridge(_extension_length)
                B._layout_dependents_figure(_r)
                feeder._install_external_device_at(B, _index, 0, side)
                If _expanded Then feeder._collapse_if_necessary(_index, side)
            End With
        End Sub

        Protected Sub _redraw_conductors_manual_mode()
            Dim _whose As CircuitOM
            For Each _r In _position_information(False)
                _whose = _r._circuit
                ' Entries without a circuit are skipped.
                If _whose Is Nothing Then Continue For
                If _whose.IsManualMode Then _whose.RaiseDrawConductor()
            Next
        End Sub
        Protected Overridable Sub _standard_regrow(length As UInteger)
            ' Total breadth is one full breadth per circuit, except that the last circuit takes
            ' only the way width. For example, breadth 10, way width 4 and length 3 give 30 - 6 =
            ' 24.
            Dim _value As Double = _final_circuit_standard_breadth * length - (_final_circuit_standard_breadth - _way_width)
            ' Copy the sizing values before the resize and the redraw so that both use them.
            Internal._final_circuit_standard_breadth = _final_circuit_standard_breadth
            Internal._way_width = _way_width
            Internal._resize(_value)
            Internal._draw_ways()
        End Sub

        Protected Function _has_reset(u As UInteger) As Boolean
            ' Returns False when nothing has been marked for reset.
            Return _for_reset IsNot Nothing AndAlso _for_reset.Contains(u)
        End Function

        Public Overrides Sub _add_all_indexes_for_reset()
            For i As Integer = 0 To Atoms.Length - 1
                _check_reset(i)
            Next
        End Sub


        Public Overridable Sub _post_regrow_reset_connections_op()
            Dim _whose As CircuitOM, _feeder_side As FeederSide
            For i As Integer = 0 To Atoms.Length - 1
                Dim _index As UInteger = _internal_index(i)
                _feeder_side = _side(i)
                _whose = _circuit_extended(i, False)
                If _whose Is Nothing Then
                    _reset_all_connections_without_phase(_index, _feeder_side)
                Else
                    ' Indexes marked for reset go to the handler instead of the default phase
                    ' reset.
                    If _has_reset(i) Then
                        ResetConnectionsHandler(i, _whose)
                        Continue For
                    End If
                    _reset_all_connections_from_phase(_index, _whose.Phase, _feeder_side)
                End If
            Next

        End Sub
        ''' <summary>
        ''' Connections are reset first. _for_reset is cleared only afterwards, so _has_reset still
        ''' sees the marks during the reset.
        ''' </summary>
        Protected Overridable Sub _standard_regrow_post_op_one()
            _post_regrow_reset_connections_op()
            _for_reset = Nothing
            Terminal(Nothing, Nothing)
        End Sub

        Protected Overridable Sub _standard_regrow_post_op_two()
            ' Manually routed conductors are redrawn only when positions are unlocked or unlocking
            ' is forced.
            If Not Algo._possition_locked OrElse _force_non_possition_locked Then
                _redraw_conductors_manual_mode()
                _redraw_conductors_for_unmanaged_dbs()
            End If
            _recreate_db_labels()
            _RunLayout(True)
        End Sub

        Protected Overridable Sub _reset_external_connection(feeder As DeviceManager, _index As UInteger, Optional _index_offset As UInteger = 0, Optional side As FeederSide = FeederSide.One)
            Dim l As New List(Of gPoint)
            Dim _orig_index As UInteger = _index
            Dim _whose As CircuitOM = _find_element_from_way(_index, _index_offset, Atoms)
            If _whose Is Nothing Then
                _index = _orig_index
                _whose = _find_element_from_way(_index, _index_offset, AllSwitchboards)
            End If
            If _whose Is Nothing Then Exit Sub
            Dim _indexes = _phase_indexes(_whose.Phase)
            For Each _i In _indexes
                l.Add(feeder.Connection(_index + _i, side))
            Next
            Dim _ext As gPoint, _ctr As gPoint
            _midpoint(_ext, _ctr, l.ToArray)

            ' The external device is anchored at the centre of the circuit's conductor connection
            ' points.
            feeder._external_device_connection(_index, _ctr, side)
            feeder._reposition_external_devices(_index, side)
        End Sub

        Public Overridable Overloads Sub _reset_connections_from_phase(index As UInteger, phase As Phase, side As FeederSide)
            ' When neither phase is R, S or T, the two following conductors are also reset, with
            ' their events suppressed. Only the call at index raises an event.
            If Not (phase = Phase.R Or phase = Phase.S Or phase = Phase.T) And Not (Me.Phase = Phase.R Or Me.Phase = Phase.S Or Me.Phase = Phase.T) Then
                Internal._reset_connections_suppress_event(index + 1, side)
                Internal._reset_connections_suppress_event(index + 2, side)
            End If
            Internal._reset_connections(index, side)
        End Sub
        Public Overrides Overloads Sub _reset_all_connections_from_phase(index As UInteger, phase As Phase, Optional side As FeederSide = FeederSide.One)
            Internal._reset_connections_suppress_event(index, side)
            Dim _ways() As UInteger, w As UInteger
            Dim _def As New List(Of gPoint)
            _ways = _phase_indexes(phase)
            For Each w In _ways
                Internal._reset_connections_suppress_event(index + w, side)
                Internal._reset_conductor_extensions(index + w, side)
                _def.Add(Internal.Connection(index + w, side))
            Next
            Dim _tcp As gPoint, _tcpo As gPoint
            _midpoint(_tcp, _tcpo, _def.ToArray)
            Internal._external_device_connection(index, _tcpo, side)
            Internal._reposition_external_devices(index, side)
        End Sub
#End Region

    End Class


End Namespace
