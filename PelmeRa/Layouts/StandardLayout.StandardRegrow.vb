' Recomputes conductor and external-device positions for a layout's ways after the layout regrows.
' It also resizes the internal drawing and resets connections for each atom. _standard_regrow
' copies the breadth and way width into Internal, resizes it and redraws the ways.
' _standard_regrow_post_op_one then resets every atom's connections, using the _for_reset set to
' pick a handler, and clears that set. _standard_regrow_post_op_two redraws conductors, recreates
' labels and reruns the layout. Every way routine first finds the circuit on a way and its phase
' offsets, then places the external device from the midpoint of the phase conductors' positions.
Imports PelmeRa.Groups
Imports PelmeRa.Primitives
Imports PelmeRa.Schematic
Imports PelmeRa.VDFTypes
Imports MiviTro.Geometry
Namespace Layouts
  
  Partial Public MustInherit Class StandardLayout(Of SourceType As {Class, FeederOM, New})
    Inherits BasicLayout(Of SourceType)

#Region "Way Info"

    ''' <summary>
    ''' Fills who._ways for the way at _index from who._connections. Each conductor's extension is
    ''' anchored at its own point, and the external device sits 0.15 (through the relative mapping)
    ''' past the extreme conductor along the way.
    ''' </summary>
    Protected Overridable Sub _ways_repositioned_bypass(ByVal _r As Algo.Relative, ByVal who As LinearArrangement, ByVal feeder As DeviceManager, ByVal _index As UInt32, Optional ByVal _index_offset As UInt32 = 0, Optional ByVal side As FeederSide = FeederSide.One)
      ' Direction factors come from mapping 1 through the relative X and Y transforms. The sign of
      ' their sum picks the comparison used below.
      Dim _a As Double = CDbl(_r._pX(1)),
        _b As Double = CDbl(_r._pY(1))
      Dim temporary_points As List(Of gPoint)
      Dim way_indexes, way_ndeces As Object
      Dim _way As CircuitOM
      Dim total_wire_ways As UInt32, tempp_index As UInt32

      ' The array is sized from the way count on FeederSide.One, whatever side is passed.
      total_wire_ways = feeder._number_of_ways(FeederSide.One)
      tempp_index = _index

      Dim siz As UInt32
      Dim pp, qq, _start_point, _end_point As gPoint, _Difference, _end_point_difference As Double

      Dim conductor_start_pos As gPoint
      Dim conductor_end_pos As gPoint
      Dim sort_func As Func(Of gPoint, gPoint, Integer)
      Dim _ext As ConductorExtension

      ' A new array replaces who._ways on every call, and only slot _index is filled here.
      who._ways = Array.CreateInstance(GetType(gPoint()), total_wire_ways)

      _way = _find_element_from_way(_index, _index_offset, Me.Atoms)

      ' _index is restored before searching the switchboards, since the first search may have
      ' altered it.
      If _way Is Nothing Then
        _index = tempp_index
        _way = _find_element_from_way(_index, _index_offset, Me.AllSwitchboards)
      End If

      If _way Is Nothing Then Return

      way_ndeces = _phase_indexes(_way.Phase)

      ' A transformer/inverter connection point uses a single conductor at offset 0.
      If Me.TreeNode.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.ConnectionPoint Then
        If CType(Me.TreeNode, ElectricalOMCommon.db)._TransformerInverter Then
          way_ndeces = {0}
        End If
      End If
      ' The last offset is taken as the highest, so offsets {0,1,2} give 3 slots.
      siz = way_ndeces((way_ndeces.Length - 1)) + 1

      who._ways(_index) = Array.CreateInstance(GetType(gPoint), siz)


      For Each k As Object In way_ndeces
        who._ways(_index)(k) = who._connections(_index + k)
      Next


      ' With a negative sum, a point ranks higher when it has a larger x or a smaller y. Otherwise
      ' it ranks higher with a smaller x or a larger y.
      If _a + _b < 0 Then
        sort_func = Function(obj As gPoint, gg As gPoint) As Integer
                      If obj.x > gg.x OrElse obj.y < gg.y Then
                        Return 1
                      Else
                        Return -1
                      End If
                    End Function
      Else
        sort_func = Function(obj As gPoint, gg As gPoint) As Integer

                      If obj.x < gg.x OrElse obj.y > gg.y Then
                        Return 1
                      Else
                        Return -1
                      End If
                    End Function
      End If


      conductor_start_pos = who._ways(_index)(way_ndeces(0))

      ' A single pass replaces the start with any point ranking above it. With (0,0) then (1,0)
      ' and a negative sum, (1,0) wins.
      For Each k As Object In way_ndeces
        If sort_func(who._ways(_index)(k), conductor_start_pos) = 1 Then
          conductor_start_pos = who._ways(_index)(k)
        End If
      Next

      For Each k As Object In way_ndeces
        Dim temp_pos As gPoint
        temp_pos = who._ways(_index)(k)
        _Difference = Math.Abs(_a * (temp_pos.x - conductor_start_pos.x)) + Math.Abs(_b * (temp_pos.y - conductor_start_pos.y))
        _Difference += 0.15
        ' A fresh gPoint is passed, so the extension does not share the instance stored in
        ' who._ways.
        feeder._extension_connection(_index + k, New gPoint(temp_pos), side)
        feeder._reposition_conductor_extensions(_index + k, side)
      Next

      _Difference = 0.0


      temporary_points = New List(Of gPoint)
      For Each k As Object In way_ndeces
        temporary_points.Add(who._ways(_index)(k))
      Next
      ' _start_point and _end_point come back from _midpoint, computed over the conductor
      ' positions.
      _midpoint(_start_point, _end_point, temporary_points.ToArray)

      ' When _a is 0, the device keeps the midpoint's x and is offset in y from the start
      ' conductor. Otherwise it keeps the midpoint's y and is offset in x.
      If _a = 0 Then
        feeder._external_device_connection(CUShort(_index), New gPoint(_end_point.x, CDbl(conductor_start_pos.y + _r._pY(0.15))), side)
        _end_point_difference = Math.Abs(_start_point.x)
      Else
        feeder._external_device_connection(CUShort(_index), New gPoint(CDbl(conductor_start_pos.x + _r._pX(0.15)), _end_point.y, 0), side)
        _end_point_difference = Math.Abs(_start_point.y)
      End If

      _end_point_difference = Math.Max(_end_point_difference, 0.000001)

      ' External devices are repositioned only after their connection point has been set.
      feeder._reposition_external_devices(CInt(_index), side)

    End Sub

#End Region

    ''' <summary>
    ''' Asks each circuit in manual mode to redraw its own conductor and skips entries with no
    ''' circuit.
    ''' </summary>
    Protected Sub _redraw_conductors_manual_mode()
      For Each _pos As PositionInformation In Me._position_information(False)
        Dim c As CircuitOM = _pos._circuit
        If c Is Nothing Then Continue For
        If c.IsManualMode Then
          c.RaiseDrawConductor()
        End If
      Next
    End Sub

    Protected Overridable Sub _standard_regrow(ByVal length As UInt32)
      ' Width is length full breadths minus the breadth's excess over one way. For example,
      ' breadth 10, way width 4 and length 3 give 30 - 6 = 24.
      Dim _width As Double = _final_circuit_standard_breadth * length - (_final_circuit_standard_breadth - _way_width)

      ' Internal must hold these values before _resize and _draw_ways run.
      Me.Internal._final_circuit_standard_breadth = _final_circuit_standard_breadth
      Me.Internal._way_width = _way_width
      Me.Internal._resize(_width)
      Me.Internal._draw_ways()
    End Sub

    ''' <summary>
    ''' With no reset set, no index counts as reset.
    ''' </summary>
    Protected Function _has_reset(u As UInteger) As Boolean
      If Me._for_reset IsNot Nothing Then
        Return Me._for_reset.Contains(u)
      End If
      Return False
    End Function
    ''' <summary>
    ''' Runs _check_reset over every atom index.
    ''' </summary>
    Public Overrides Sub _add_all_indexes_for_reset() 'needs overriding for custom layautout
      For i As Integer = 0 To Me.Atoms.Length - 1
        Me._check_reset(i)
      Next
    End Sub
    ''' <summary>
    ''' For each atom with a circuit, indexes flagged for reset go to ResetConnectionsHandler. The
    ''' others are reset from the circuit's phase at the atom's internal index and side. Atoms
    ''' without a circuit are reset without phase.
    ''' </summary>
    Public Overridable Sub _post_regrow_reset_connections_op()
      Dim _index As UInt32, _side As FeederSide
      Dim circ, orig As CircuitOM

      Dim sb As SwitchBoardOM
      For k As Integer = 0 To Me.Atoms.Length - 1
        _index = Me._internal_index(k)
        _side = Me._side(k)
        circ = Me._circuit_extended(k, False)
        sb = TryCast(circ, SwitchBoardOM)
        If circ IsNot Nothing Then

          If Me._has_reset(k) Then
            Me.ResetConnectionsHandler(k, circ)
          Else
            Me._reset_all_connections_from_phase(_index, circ.Phase, _side)
          End If
        Else

          Me._reset_all_connections_without_phase(_index, _side)

        End If
      Next


    End Sub
    Protected Overridable Sub _standard_regrow_post_op_one()
      ' Resets must run before _for_reset is cleared, because _has_reset reads it.
      Me._post_regrow_reset_connections_op()
      Me._for_reset = Nothing
      Me.Terminal(Nothing, 0)


    End Sub
    Protected Overridable Sub _standard_regrow_post_op_two()
      ' Conductors are redrawn only when positions are unlocked, unless the layout forces it.
      If Not (Algo._possition_locked) OrElse Me._force_non_possition_locked Then
        Me._redraw_conductors_manual_mode()
        Me._redraw_conductors_for_unmanaged_dbs()
      End If
      Me._recreate_db_labels()
      Me._RunLayout(True)
    End Sub

    ''' <summary>
    ''' Places the external device from the feeder's current conductor connections without touching
    ''' the extensions. The circuit lookup and phase offsets work as in _ways_repositioned_bypass.
    ''' </summary>
    Protected Overridable Sub _reset_external_connection(ByVal feeder As DeviceManager, ByVal _index As UInt32, Optional ByVal _index_offset As UInt32 = 0, Optional ByVal side As FeederSide = FeederSide.One)
      Dim points As New List(Of gPoint)
      Dim end_point, start_point, end_point_difference As gPoint
      Dim idxs() As UInt32
      Dim saved_index As UInt32
      Dim _way As CircuitOM

      saved_index = _index

      _way = _find_element_from_way(_index, _index_offset, Me.Atoms)

      If _way Is Nothing Then
        _index = saved_index
        _way = _find_element_from_way(_index, _index_offset, Me.AllSwitchboards)
      End If

      If _way Is Nothing Then Return

      idxs = Me._phase_indexes(_way.Phase)

      If Me.TreeNode.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.ConnectionPoint Then
        If CType(Me.TreeNode, ElectricalOMCommon.db)._TransformerInverter Then
          idxs = {0}
        End If
      End If

      For Each p As UInt32 In idxs
        points.Add(feeder.Connection(CUShort(_index + p), side))
      Next

      ' The second output of _midpoint becomes the external device's connection point.
      Me._midpoint(start_point, end_point_difference, points.ToArray)
      feeder._external_device_connection(CUShort(_index), end_point_difference, side)
      feeder._reposition_external_devices(CInt(_index), side)
    End Sub

#Region "Reset Connections Harness"


    Public Overridable Overloads Sub _reset_connections_from_phase(ByVal index As UInt32, ByVal phase As ElectricalOMCommon.Elements.Phase, ByVal side As FeederSide)
      ' When neither the given phase nor the layout's phase is L1, L2 or L3, the two following
      ' conductors are also reset silently. Only the base index is then reset with its event.
      If Not (phase = ElectricalOMCommon.Elements.Phase.L1 Or phase = ElectricalOMCommon.Elements.Phase.L2 Or phase = ElectricalOMCommon.Elements.Phase.L3) And Not (Me.Phase = ElectricalOMCommon.Elements.Phase.L1 Or Me.Phase = ElectricalOMCommon.Elements.Phase.L2 Or Me.Phase = ElectricalOMCommon.Elements.Phase.L3) Then
        Me.Internal._reset_connections_suppress_event(index + 1, side)
        Me.Internal._reset_connections_suppress_event(index + 2, side)
      End If
      Me.Internal._reset_connections(index, side)
    End Sub

    ''' <summary>
    ''' Silently resets the base index and every phase conductor's connections and extensions, then
    ''' collects their points. It places the external device at the second output of _midpoint.
    ''' </summary>
    Public Overrides Sub _reset_all_connections_from_phase(ByVal index As UInt32, ByVal phase As ElectricalOMCommon.Elements.Phase, Optional ByVal side As FeederSide = FeederSide.One)
      Dim phase_indexes As UInt32()
      Dim phaseConnections As List(Of gPoint)
      Dim st, en As gPoint
      Me.Internal._reset_connections_suppress_event(index, side)
      phaseConnections = New List(Of gPoint)

      phase_indexes = Me._phase_indexes(phase)


      If Me.TreeNode.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.ConnectionPoint Then
        If CType(Me.TreeNode, ElectricalOMCommon.db)._TransformerInverter Then
          phase_indexes = {0}
        End If
      End If

      For Each k As UInt32 In phase_indexes
        Me.Internal._reset_connections_suppress_event(index + k, side)
        Me.Internal._reset_conductor_extensions(index + k, side)
        phaseConnections.Add(Me.Internal.Connection(index + k, side))
      Next
      Me._midpoint(st, en, phaseConnections.ToArray)
      Me.Internal._external_device_connection(index, en, side)
      Me.Internal._reposition_external_devices(index, side)

    End Sub
#End Region

  End Class
End Namespace
