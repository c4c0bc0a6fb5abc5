Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes
Imports MiviTro.Geometry

Namespace Layouts

    Partial Public Class Algo

        Partial Public Class LayoutEngine(Of T1 As {New, Relative}, T2 As {New, Cumulative})

#Region "Drawing preferences"

            ''' <summary>
            ''' Primary is the side the layout grows to (conductors leave the board along it),
            ''' Secondary the axis its ways stack along. The route values are Primary's unit and
            ''' axis mask, the diagonal values Secondary's.
            ''' </summary>
            Shared Sub New()
                Primary = New T1
                Secondary = New T2
                RoutePadX = Primary.ProjectX(1D) : RoutePadY = Primary.ProjectY(1D)
                RouteLeadX = Math.Abs(Primary.ProjectionFactorX) : RouteLeadY = Math.Abs(Primary.ProjectionFactorY)
                DiagonalPadX = Secondary.ProjectX(1D) : DiagonalPadY = Secondary.ProjectY(1D)
                DiagonalLeadX = Math.Abs(Secondary.ProjectionFactorX) : DiagonalLeadY = Math.Abs(Secondary.ProjectionFactorY)
                _padX = _padding_margin : _padY = _padding_margin
                _functions_draw_conductor = New Dictionary(Of Orientation, Action(Of _conductor_information)) From {
                    {Orientation.N, AddressOf DispatchNeutral}, {Orientation.S, AddressOf DispatchSource},
                    {Orientation.E, AddressOf RouteEast}, {Orientation.W, AddressOf RouteWest}}
                _functions_draw_conductor_auto_mode = _functions_draw_conductor
            End Sub

#End Region

#Region "Entry points"

            ''' <summary>
            ''' A final circuit's conductor: from its way on the board (_source) out to its terminal.
            ''' The way index is the circuit's place in _atoms.
            ''' </summary>
            Public Shared Sub _DrawConductor(_atoms As IEnumerable(Of CircuitOM), _source As Object, _atom As CircuitOM, Optional side As FeederSide = FeederSide.One)
                Dim _i = _index_in(_atoms, _atom)
                If _i < 0 OrElse _source Is Nothing Then Return
                Dim _p0 As gPoint = _source.Way(CUShort(_i), side)
                Dim _index As UInt32
                Dim _t = _atom.Reterminal(_atom.Group, _index)
                _route_direct(_atom, _index, _p0, _t)
            End Sub

            ''' <summary>A busbar trunking section's tap is drawn like a final circuit's way.</summary>
            Public Shared Sub _DrawConductorSection(_atoms As IEnumerable(Of CircuitOM), _source As Object, _atom As CircuitOM, Optional side As FeederSide = FeederSide.One)
                _DrawConductor(_atoms, _source, _atom, side)
            End Sub

            ''' <summary>
            ''' One board's conductor is redrawn with those of its siblings, so the lanes stay
            ''' staggered as the automatic layout left them.
            ''' </summary>
            Public Shared Sub _DrawConductorGroups(_atoms As IEnumerable(Of CircuitOM), _source As LayoutOM, _internal_source As LayoutOM, pX As Double, pY As Double, _atom As CircuitOM, Optional side As FeederSide = FeederSide.One)
                _draw_conductors_groups_new(_source, _atoms, _pairs_of(_source, _atoms, side, False), pX, pY, 0, 0, side)
            End Sub

            ''' <summary>As _DrawConductorGroups; boards the user routes by hand keep their conductors.</summary>
            Public Shared Sub _DrawConductorGroupsAutoMode(_atoms As IEnumerable(Of CircuitOM), _source As LayoutOM, _internal_source As LayoutOM, pX As Double, pY As Double, _atom As CircuitOM, Optional side As FeederSide = FeederSide.One)
                _draw_conductors_groups_new(_source, _atoms, _pairs_of(_source, _atoms, side, True), pX, pY, 0, 0, side)
            End Sub

            ''' <summary>
            ''' The automatic conductors of the managed boards: their directions, partitioned into
            ''' runs that share a side, each run staggered on its own lanes.
            ''' </summary>
            Public Shared Sub _draw_conductors_groups_new(_source As LayoutOM, _managed_dbs As IEnumerable(Of CircuitOM), _pairs As List(Of Triplet), _pX As Double, _pY As Double, _switchboards_pX As Double, _switchboards_pY As Double, Optional side As FeederSide = FeederSide.One)
                If _source Is Nothing OrElse _pairs Is Nothing OrElse _pairs.Count = 0 Then Return
                Dim _partition = _partition_groups_by_direction(_way_terminal_directions(_pairs))
                _partition_conductors(_source, _managed_dbs, _partition, _pX, _pY, _switchboards_pX, _switchboards_pY, side)
            End Sub

            ''' <summary>A final circuit of one component (container u) of a composite system.</summary>
            Public Shared Sub _DrawConductorComposite(elements As Groups.Container(Of CircuitOM), pX As Double, pY As Double, circuit As CircuitOM, _source As CompositeSystem, u As UInteger)
                Dim _i = _index_in(elements, circuit)
                If _i < 0 OrElse _source Is Nothing Then Return
                Dim _index As UInt32
                Dim _t = circuit.Reterminal(circuit.Group, _index)
                _route_direct(circuit, _index, _source._way(u, CUInt(_i)), _t)
            End Sub

            ''' <summary>
            ''' A board fed from a composite system: out of its way to a lane pX/pY past the
            ''' component, staggered by its place among the boards (elements_grps), then to its
            ''' terminal.
            ''' </summary>
            Public Shared Sub _DrawConductorCompositeGroups(elements As Groups.Container(Of CircuitOM), elements_grps As Object, pX As Double, pY As Double, circuit As CircuitOM, _source As CompositeSystem, u As UInteger)
                Dim _i = _index_in(elements, circuit)
                If _i < 0 OrElse _source Is Nothing Then Return
                Dim _p0 = _source._way(u, CUInt(_i))
                Dim _k = 0
                If elements_grps IsNot Nothing Then _k = Math.Max(0, _index_in(CType(elements_grps, IEnumerable(Of CircuitOM)), circuit))
                Dim _lane = _mix(Primary.OriginPoint(_source._component_box(u)), _p0) +
                    New gPoint(RoutePadX * (pX + _k * _padding_margin), RoutePadY * (pY + _k * _padding_margin), 0)
                Dim _index As UInt32
                Dim _t = circuit.Reterminal(circuit.Group, _index)
                _route(circuit, _index, _p0, _lane, _t, Nothing)
            End Sub

#End Region

#Region "Routing"

            ''' <summary>
            ''' Coordinates are left as they are; only a NaN (a pad split over no board, a sign of
            ''' an empty box) becomes 0 so the route stays drawable.
            ''' </summary>
            Protected Shared Sub FixNanInfo(_info As _conductor_information)
                For Each _p In {_info._p0, _info._p1, _info._p2, _info._pad, _info._pivot, _info._way}
                    If _p IsNot Nothing Then
                        If Double.IsNaN(_p.x) Then _p.x = 0
                        If Double.IsNaN(_p.y) Then _p.y = 0
                    End If
                Next
            End Sub

            ''' <summary>Routes by the side the element's terminal faces in this layout's frame.</summary>
            Protected Shared Sub _draw_conductor_auto_mode_internal(_info As _conductor_information)
                Dim _element As CircuitOM = _info._element
                Dim _o = Orientation.U
                Try
                    _o = Primary._terminal_direction(_element._terminal_orientation())
                Catch ex As KeyNotFoundException
                End Try
                Dim _f As Action(Of _conductor_information) = Nothing
                If _functions_draw_conductor_auto_mode.TryGetValue(_o, _f) Then
                    _f(_info)
                Else
                    _route_info(_info, Nothing)
                End If
            End Sub

            ''' <summary>Neutral (terminal facing the board), reached from the lane.</summary>
            Public Shared Sub _NR(_info As _conductor_information)
                _route_info(_info, Nothing)
            End Sub

            ''' <summary>Neutral, the element standing short of the lane: round by the side point _p2.</summary>
            Public Shared Sub _NTFR(_info As _conductor_information)
                _route_info(_info, _info._p2)
            End Sub

            Public Shared Sub _NTNR(_info As _conductor_information)
                _route_info(_info, _info._p2)
            End Sub

            ''' <summary>South (terminal facing away): round the element by its effective terminal corner.</summary>
            Public Shared Sub _ST(_info As _conductor_information)
                If _info._effective_terminal Is Nothing AndAlso _info._preferred_box_for_pivoting IsNot Nothing Then _preparations_s(_info)
                _route_info(_info, _info._effective_terminal)
            End Sub

            Public Shared Sub _SR(_info As _conductor_information)
                _ST(_info)
            End Sub

            ''' <summary>East and West: the terminal is entered sideways, from the lane.</summary>
            Public Shared Sub _ET(_info As _conductor_information)
                _route_info(_info, Nothing)
            End Sub

            Public Shared Sub _ER(_info As _conductor_information)
                _route_info(_info, Nothing)
            End Sub

            Public Shared Sub _WT(_info As _conductor_information)
                _route_info(_info, Nothing)
            End Sub

            Public Shared Sub _WR(_info As _conductor_information)
                _route_info(_info, Nothing)
            End Sub

            ''' <summary>
            ''' The lane is the route point _p1 moved by the board's stagger _pad; the terminal is
            ''' read again, as a side change may have moved it.
            ''' </summary>
            Private Shared Sub _route_info(_info As _conductor_information, _corner As gPoint)
                Dim _element As CircuitOM = _info._element
                Dim _index As UInt32
                Dim _t = _element.Reterminal(_info._internal_source, _index)
                Dim _lane As gPoint = If(_info._p1, _info._p0)
                If _info._pad IsNot Nothing Then _lane = _lane + _info._pad
                _route(_element, _index, _info._p0, _lane, _t, _corner)
            End Sub

            ''' <summary>
            ''' Straight out of the way when it lines up with the terminal, else with one jog half
            ''' way along the route.
            ''' </summary>
            Private Shared Sub _route_direct(_element As CircuitOM, _index As UInt32, _p0 As gPoint, _t As gPoint)
                If _p0 Is Nothing OrElse _t Is Nothing Then Return
                _route(_element, _index, _p0, (_p0 + _t) / 2, _t, Nothing)
            End Sub

            ''' <summary>
            ''' Orthogonal route: way, out along the route axis to the lane, across to the entry
            ''' line, along it to the entry point in front of the terminal, into the terminal. A
            ''' terminal facing away from the board is reached round the element, along _corner's
            ''' line (a side of the element when none is given).
            ''' </summary>
            Private Shared Sub _route(_element As CircuitOM, _index As UInt32, _p0 As gPoint, _lane As gPoint, _t As gPoint, _corner As gPoint)
                If _element Is Nothing OrElse _p0 Is Nothing OrElse _t Is Nothing Then Return
                Dim _f = _facing(_element._terminal_orientation())
                Dim _e = _t + _f * _route_clearance
                Dim _path As New List(Of gPoint) From {New gPoint(_p0), _mix(_lane, _p0)}
                If _corner Is Nothing AndAlso _f.x * RoutePadX + _f.y * RoutePadY > 0 Then _corner = _side_of(_element.BoundingBox, _p0)
                If _corner IsNot Nothing Then
                    _path.Add(_mix(_lane, _corner))
                    _path.Add(_mix(_e, _corner))
                Else
                    _path.Add(_mix(_lane, _e))
                End If
                _path.Add(_e)
                _path.Add(New gPoint(_t))
                _apply(_element, _index, _path)
            End Sub

            ''' <summary>The circuit's conductor at _index gets a new graphic through the points, repeats dropped.</summary>
            Private Shared Sub _apply(_element As CircuitOM, _index As UInt32, _path As List(Of gPoint))
                Dim _ci As ConductorOM = _element.Conductor(_index)
                If _ci Is Nothing Then Return
                Dim _obj = _ci.NewGraphic
                Dim _last As gPoint = Nothing
                For Each _p In _path
                    If _last Is Nothing OrElse Math.Abs(_p.x - _last.x) > 0.000001 OrElse Math.Abs(_p.y - _last.y) > 0.000001 Then
                        Call _obj.AppendVertex(New Vertex(_p))
                        _last = _p
                    End If
                Next
                _ci.Internal = _obj
            End Sub

            ''' <summary>Route-axis coordinate of _r with the diagonal-axis coordinate of _d.</summary>
            Private Shared Function _mix(_r As gPoint, _d As gPoint) As gPoint
                Return New gPoint(_r.x * RouteLeadX + _d.x * DiagonalLeadX, _r.y * RouteLeadY + _d.y * DiagonalLeadY, 0)
            End Function

            ''' <summary>Unit vector a terminal on that side of its figure faces.</summary>
            Private Shared Function _facing(_side As Type) As gPoint
                If _side Is GetType(Top) Then Return New gPoint(0, 1, 0)
                If _side Is GetType(Bottom) Then Return New gPoint(0, -1, 0)
                If _side Is GetType(Left) Then Return New gPoint(-1, 0, 0)
                If _side Is GetType(Right) Then Return New gPoint(1, 0, 0)
                Return New gPoint(-RoutePadX, -RoutePadY, 0)
            End Function

            ''' <summary>A point clear of the box on its diagonal side nearer to _p.</summary>
            Private Shared Function _side_of(_box As Box, _p As gPoint) As gPoint
                If _box Is Nothing Then Return New gPoint(_p)
                Dim _m = _box.MidPoint
                Dim _dx = (_box.Max.x - _box.Min.x) / 2 + _route_clearance, _dy = (_box.Max.y - _box.Min.y) / 2 + _route_clearance
                Return New gPoint(_m.x + DiagonalLeadX * Math.Sign(_p.x - _m.x + 0.000001) * _dx,
                                  _m.y + DiagonalLeadY * Math.Sign(_p.y - _m.y + 0.000001) * _dy, 0)
            End Function

            Private Shared Function _index_in(_atoms As IEnumerable(Of CircuitOM), _atom As CircuitOM) As Integer
                If _atoms Is Nothing Then Return -1
                Dim _i = 0
                For Each _c In _atoms
                    If _c Is _atom Then Return _i
                    _i += 1
                Next
                Return -1
            End Function

            ''' <summary>
            ''' The (supply, board, feeder index) triplets the source layout manages, kept for the
            ''' boards in _atoms (and, in automatic mode, not routed by hand).
            ''' </summary>
            Private Shared Function _pairs_of(_source As LayoutOM, _atoms As IEnumerable(Of CircuitOM), side As FeederSide, _auto_only As Boolean) As List(Of Triplet)
                Dim _pairs As List(Of Triplet) = Nothing
                If _source Is Nothing Then Return Nothing
                _source._obtain_managed_dbs(_pairs, side)
                If _pairs Is Nothing Then Return Nothing
                Return _pairs.Where(Function(_t) _t._circuit IsNot Nothing AndAlso
                                        (_atoms Is Nothing OrElse _index_in(_atoms, _t._circuit) >= 0) AndAlso
                                        Not (_auto_only AndAlso _t._circuit.IsManualMode)).ToList
            End Function

#End Region

        End Class

    End Class

End Namespace
