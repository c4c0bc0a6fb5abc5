' Routes a conductor onto a layout element by direction, with every step reading and writing one
' shared _conductor_information object. RouteEast and RouteWest first run _preparations, which
' fills the direction flags and the pivot box. They then pick a handler from a static two-entry
' delegate list indexed by Convert.ToInt16 of a Boolean, where False gives 0 and True gives 1. A
' handler either routes in the current direction or changes the orientation and reroutes the
' opposite way. RouteNeutral compares orientations and then goes through either the busbar check
' or _NTNOCHANGE, which derives _p2 before dispatching.
Imports System.Runtime.CompilerServices
Imports PelmeRa.Core
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes
Imports MiviTro.Geometry
Imports MiviTro.Professional.vdFigures


Namespace Layouts
Partial Public Class Algo
#Region "General Connection Rules"
    Partial Public Class LayoutEngine(Of T1 As {Relative, New}, T2 As {Cumulative, New})
        ''' <summary>
        ''' Tolerance used in _preparations_s: if the projected distances from the pad to _orig and
        ''' to _orig_alt differ by less than this, for example 5.02 against 5.08 (0.06), neither
        ''' corner is preferred and the pivot is used instead.
        ''' </summary>
        Protected Const _diff_threshold_for_orig_and_orig_alt As Double = 0.1

#Region "Never both padding and connection on the same side"


#Region "Special: Connection Direction Is On Same Way As The Connecting Element"
        ''' <summary>
        ''' The element must be a GroupOM at run time, or the DirectCast on the last line throws
        ''' InvalidCastException.
        ''' </summary>
        Public Shared Sub _CHANGE_TO_N(_info As _conductor_information)
            Dim _fig = _info._element
            Primary.NotifyNorth(_fig)
            _fig.Terminal(_info._internal_source) 'We must assure that the terminal source was indeed the internal source!
            _fig.Update()
            DirectCast(_fig, GroupOM).NeedsRearrangement()
        End Sub
        '!!!This is for a when there's no padding!!!
        Protected Shared Function _same_direction(_p1 As gPoint, _p2 As gPoint) As Boolean
            ' Projects the displacement onto the diagonal lead axes and compares its sign with the
            ' sign of the diagonal pad, e.g. p1 (0,0), p2 (3,-1), lead (1,0) gives 3, sign 1,
            ' which matches a pad sum of 1.
            Dim _dif = _p2 - _p1
            _dif.x *= DiagonalLeadX
            _dif.y *= DiagonalLeadY
            ' A zero displacement gives sign 0, which matches only when DiagonalPadX +
            ' DiagonalPadY is also 0.
            Return Math.Sign(_dif.x + _dif.y) = Math.Sign(DiagonalPadX + DiagonalPadY)
        End Function
        Protected Shared Function _same_direction_term(_info As _conductor_information) As Boolean
            Dim _fig As CircuitOM = _info._element
            Dim _group As LayoutOM = _info._internal_source
            ' Tests from the midpoint of the element's conductor box to the terminal that
            ' Reterminal finds for the internal source.
            Return _same_direction(_fig.BoundingBoxForConductors.MidPoint, _fig.Reterminal(_group))
        End Function
        Protected Shared Function _same_direction_midpoint_to_midpoint(_info As _conductor_information) As Boolean
            Dim _fig As LayoutOM = _info._element
            Dim _source As CustomFeeder = _info._source
            Dim _p2 = _fig.BoundingBoxForConductors.MidPoint
            ' Tests from the source box midpoint to the element's conductor box midpoint.
            Return _same_direction(_source._Box.MidPoint, _p2)
        End Function
        Protected Shared Function _same_direction_from_way(_info As _conductor_information) As Boolean
            Dim _p2 As gPoint = _info._element.Internal._insert_box.MidPoint
            ' Tests from the way start _p0 to the midpoint of the element's internal insert box.
            Return _same_direction(_info._p0, _p2)
        End Function
        Protected Shared Function _same_direction_from_way_to_terminal(_info As _conductor_information) As Boolean
            Dim _fig As CircuitOM = _info._element
            Dim _group As LayoutOM = _info._internal_source
            Dim _terminal_index As UInteger
            ' Reterminal also returns, through the ByRef index, which terminal of the element was
            ' chosen.
            Dim _p2 As gPoint = _fig.Reterminal(_group, _terminal_index)
            _info._terminal = _p2 'We want to know the terminal point.
            _info._source_index = _terminal_index 'This is not the same as the terminal source index.
            'We want to know the terminal index on which the way is connected.(from this terminal the way is derived and not the the of the connected terminal)
            Return _same_direction(_info._p0, _p2)
        End Function
        Protected Shared Sub _conductor_defected(_conductor As vdPolyline)

        End Sub
        ''' <summary>
        ''' Returns the element's conductor bounding box when it is a LayoutOM and an empty Box
        ''' otherwise. For busbars, a forced reject is checked before a forced accept, so reject
        ''' wins when both are set.
        ''' </summary>
        Protected Shared Function _compute_preferred_term(_element As CircuitOM,
                                                         _same_direction_from_way_to_terminal As Boolean) As Box
            Dim _acceptable_term As Box
            Dim _layout_elem As LayoutOM = TryCast(_element, LayoutOM)
            Dim _acceptable As Boolean
            Dim _force_accept As Boolean = False
            Dim _force_reject As Boolean = False
            If _layout_elem IsNot Nothing Then
                Dim _busbar As BusBarOM = TryCast(_layout_elem, BusBarOM)
                If _busbar IsNot Nothing Then
                    Dim _orientation As Relative = _busbar._preferred_orientation_for_conductors(_force_accept, _force_reject)
                    If _force_reject Then
                        _acceptable = False
                    ElseIf _force_accept Then
                        _acceptable = True
                    Else
                        _acceptable = Primary._acceptable_orientation_busbar(_same_direction_from_way_to_terminal, _orientation)
                    End If
                Else
                    _acceptable = Primary._acceptable_orientation(_same_direction_from_way_to_terminal, _layout_elem.Orientation)
                End If
                _acceptable_term = _layout_elem.BoundingBoxForConductors
            Else
                _acceptable_term = New Box()
            End If
            Return _acceptable_term

        End Function
        Protected Shared Sub _compute_direction_information(_info As _conductor_information)
            ' Computes all four direction flags. The last call also writes _terminal and
            ' _source_index into _info.
            _info._same_direction = _same_direction_midpoint_to_midpoint(_info)
            _info._same_direction_term = _same_direction_term(_info)
            _info._same_direction_from_way = _same_direction_from_way(_info)
            _info._same_direction_from_way_to_terminal = _same_direction_from_way_to_terminal(_info)
        End Sub
        '!!!This is also a nice place to acknowledge if the conductor is defected or in digress!!!
        Protected Shared Sub _preparations(_info As _conductor_information)
            _compute_direction_information(_info)
            ' Must run after the flags are computed, because it consumes
            ' _same_direction_from_way_to_terminal.
            _info._preferred_box_for_pivoting = _compute_preferred_term(_info._element, _info._same_direction_from_way_to_terminal)
        End Sub
        Protected Shared Sub _preparations_s(_info As _conductor_information)
            Dim _switchboard = TryCast(_info._element, SwitchBoardOM)
            If _switchboard IsNot Nothing Then
                ' A switchboard always pivots on its own conductor box, overriding whatever
                ' _preparations chose.
                _info._preferred_box_for_pivoting = _switchboard.BoundingBoxForConductors
            End If
            Dim _pad As gPoint = _info._p0
            Dim _source = _info._source_group
            Dim _pad_from_supply As New gPoint(DiagonalLeadX * _source.PositionX,
                                               DiagonalLeadY * _source.PositionY, 0)
            ' The two candidate corners of the pivot box that the pad may connect to.
            Dim _orig As gPoint = Secondary._orig(_info._preferred_box_for_pivoting)
            Dim _orig_alt As gPoint = Secondary._orig_alt(_info._preferred_box_for_pivoting)
            Dim _to_orig = _orig - _pad
            Dim _to_orig_alt = _orig_alt - _pad
            ' Compares the absolute projected distances from the pad to each corner. E.g. 2.0
            ' against 7.5 differs by 5.5, which is beyond the tolerance, so _orig wins because it
            ' is closer. Exactly equal distances fall into this first branch.
            If Math.Abs(Math.Abs(Secondary.ProjectX(_to_orig.x) + Secondary.ProjectY(_to_orig.y)) - Math.Abs(Secondary.ProjectX(_to_orig_alt.x) + Secondary.ProjectY(_to_orig_alt.y))) < _diff_threshold_for_orig_and_orig_alt Then
                '!!!We try to retain the original connection side depending on the distance!!!
                _info._effective_terminal = Secondary._pivot(_info._preferred_box_for_pivoting, _info._same_direction_from_way_to_terminal)
                ' In the tie case the padding flag is the inverse of the way-to-terminal flag used
                ' for the pivot.
                _info._effective_terminal_padding_same_direction = Not _info._same_direction_from_way_to_terminal
            ElseIf Math.Abs(Secondary.ProjectX(_to_orig.x) + Secondary.ProjectY(_to_orig.y)) < Math.Abs(Secondary.ProjectX(_to_orig_alt.x) + Secondary.ProjectY(_to_orig_alt.y)) Then
                ' Each corner has a fixed padding flag: False for _orig and True for _orig_alt.
                _info._effective_terminal = _orig
                _info._effective_terminal_padding_same_direction = False
            Else
                _info._effective_terminal = _orig_alt
                _info._effective_terminal_padding_same_direction = True
            End If

        End Sub
#Region "E"
        Public Shared Sub RouteEastA(_info As _conductor_information) 'Same direction
            ' Static, so the list is built once per closed generic type and reused across calls.
            Static _e_a_s As New List(Of Action(Of _conductor_information)) From {
             AddressOf _ET, AddressOf _ER}

            ' Index 0 (_ET) is used when _p1 is not ahead of the terminal, and index 1 (_ER) when
            ' it is.
            _e_a_s(Convert.ToInt16(IsPointAheadOfTerminal(_info._p1, _info._pad, _info._element))).Invoke(_info)
        End Sub

        Public Shared Sub ChangeToWestAndRoute(_info As _conductor_information) 'Reversed direction
            _CHANGE_TO_W(_info)
            ' RouteWest runs _preparations again, so the direction flags are recomputed after the
            ' orientation change.
            RouteWest(_info)
        End Sub

        Public Shared Sub RouteEast(_info As _conductor_information) 'Parent function
            Static _e_s As New List(Of Action(Of _conductor_information)) From {
                AddressOf ChangeToWestAndRoute, AddressOf RouteEastA}
            ' _preparations must come first, because the dispatch below reads
            ' _same_direction_from_way.
            _preparations(_info)
            ' Stays east (index 1) when ApplyEast accepts the direction or when the element is a
            ' switchboard, has a forced incomer orientation, or is trunking. Otherwise it flips to
            ' west. OrElse stops at the first True.
            _e_s(Convert.ToInt16(Primary.ApplyEast(_info._same_direction_from_way) OrElse TypeOf _info._element Is SwitchBoardOM OrElse _info._element.ForcedIncomerOrientation OrElse TypeOf _info._element Is TrunkingOM)).Invoke(_info)
        End Sub
#End Region
#Region "W"
        Public Shared Sub RouteWestA(_info As _conductor_information) 'Same direction
            Static _w_a_s As New List(Of Action(Of _conductor_information)) From {
                AddressOf _WT, AddressOf _WR}
            ' Mirrors RouteEastA: _WT when _p1 is not ahead of the terminal, _WR when it is.
            _w_a_s(Convert.ToInt16(IsPointAheadOfTerminal(_info._p1, _info._pad, _info._element))).Invoke(_info)
        End Sub

        Public Shared Sub ChangeToEastAndRoute(_info As _conductor_information) 'Reversed direction
            _CHANGE_TO_E(_info)
            RouteEast(_info)
        End Sub

        Public Shared Sub RouteWest(_info As _conductor_information) 'Parent function
            Static _w_s As New List(Of Action(Of _conductor_information)) From {
                AddressOf ChangeToEastAndRoute, AddressOf RouteWestA
            }
            _preparations(_info)
            ' Mirrors RouteEast with ApplyWest: stays west on index 1, otherwise flips to east.
            _w_s(Convert.ToInt16(Primary.ApplyWest(_info._same_direction_from_way) OrElse TypeOf _info._element Is SwitchBoardOM OrElse _info._element.ForcedIncomerOrientation OrElse TypeOf _info._element Is TrunkingOM)).Invoke(_info)
        End Sub
#End Region 'Uses preferred orientation E and W
#Region "N"
        Public Shared Sub RouteNeutral(_info As _conductor_information)
            Static _nt_s As New List(Of Action(Of _conductor_information)) From {
                AddressOf _NTNOCHANGE, AddressOf _NTBUSBAR}
            Dim _phILayout = _info._element.Internal
            Dim _layout_connected_or = _phILayout._orientation
            Dim _layout_connected_mirror_or = _phILayout._mirror_figure_orientation
            Dim _orientation = _info._source._orientation
            ' IsNot compares object identity, and And evaluates both sides. The busbar path (index
            ' 1) is taken only when the source orientation is neither the layout orientation nor
            ' its mirror orientation.
            _nt_s(Convert.ToInt16(_layout_connected_or IsNot _orientation And _layout_connected_mirror_or IsNot _orientation)).Invoke(_info)

        End Sub
#Region "Busbar"
        Public Shared Sub _NTBUSBAR(_info As _conductor_information)
            Static _ntb_s As New List(Of Action(Of _conductor_information)) From {
            AddressOf _NTBUSBAR_B, AddressOf _NTNOCHANGE}

            Dim _element = _info._element
            Dim _orig = Primary.OriginPoint(_element.Internal._Box)
            Dim _conductor_extent = _element.ConductorExtent
            ' Offset out from the origin along the route pad by the conductor extent plus the pad,
            ' e.g. extent 2, _padX 0.5, RoutePadX 1 and RoutePadY 0 give (2.5, 0).
            Dim _padding As New gPoint((RoutePadX) * (_conductor_extent + _padX), (RoutePadY) * (_conductor_extent + _padY), 0)
            Dim _DIFF = _orig + _padding - _info._p1
            ' Uses the route lead axes, not the diagonal ones, to test whether the padded origin
            ' lies ahead of _p1.
            Dim _same_direction = Math.Sign(_DIFF.x * RouteLeadX + _DIFF.y * RouteLeadY) = Math.Sign(RoutePadX + RoutePadY)
            ' Keeps the orientation (_NTNOCHANGE) when the direction matches or the element is
            ' forced or trunking. Otherwise it switches to south via _NTBUSBAR_B.
            _ntb_s(Convert.ToInt16(_same_direction OrElse _element.ForcedIncomerOrientation OrElse TypeOf _element Is TrunkingOM)).Invoke(_info)
        End Sub
        Public Shared Sub _NTBUSBAR_B(_info As _conductor_information)
            _CHANGE_TO_S(_info)
            _ST(_info)
        End Sub
#End Region 'p1 To Busbar
        'One of the two scenarios are possible
        Public Shared Sub _NTNOCHANGE(_info As _conductor_information)
            Static _ntne_s As New List(Of Action(Of _conductor_information)) From
                {
                    AddressOf _NTFR, AddressOf _NTNR}

            Dim _source = _info._source
            Dim _Box As New Box(_info._element.BoundingBoxForConductors)
            ' The conductor box is extended with the conductors below the element before its
            ' midpoint and pivot are taken.
            _add_conductors_below(_info._element, _Box)
            Dim _pmid As gPoint = _Box.MidPoint
            Dim _pmid_info As gPoint = _source._Box.MidPoint
            Dim _DIF = _pmid - _pmid_info
            Dim _p_padding = _info._pad
            Dim _p1 As gPoint = _info._p1
            Dim _ssd = Math.Sign(DiagonalLeadX * _DIF.x + DiagonalLeadY * _DIF.y)
            Dim _same_direction = _ssd = Math.Sign(DiagonalPadX + DiagonalPadY)
            ' Overwrites _same_direction with the result for the extended box.
            _info._same_direction = _same_direction
            ' Gives 1 when the direction matches and -1 otherwise: True gives 1 + 0, False gives 0
            ' + 1 * (-1).
            Dim _direction As Integer = Convert.ToInt16(_same_direction) + Convert.ToInt16(Not _same_direction) * (-1)
            ' Multiplying by 0 or 1 selects _orig_alt of the source box when the direction matches
            ' and _orig when it does not.
            Dim _origin = Convert.ToInt16(_same_direction) * Secondary._orig_alt(_source.BoundingBox) + Convert.ToInt16(Not _same_direction) * Secondary._orig(_source.BoundingBox)
            Dim _processed_p1 As gPoint = Secondary._pivot(_Box, _same_direction)
            ' Pad vector along the diagonal pad axes, with its length taken as the larger absolute
            ' pad component. E.g. pad (0,-3), direction -1 and DiagonalPad (1,0) give (-3,0).
            Dim _p_pad_same As New gPoint(_direction * DiagonalPadX * Math.Max(Math.Abs(_p_padding.x), Math.Abs(_p_padding.y)),
                                          _direction * DiagonalPadY * Math.Max(Math.Abs(_p_padding.x), Math.Abs(_p_padding.y)), 0)
            Dim _p_pad_sup_same As New gPoint(_direction * DiagonalPadX * Math.Max(Math.Abs(_info._pad_from_supply.x), Math.Abs(_info._pad_from_supply.y)),
                                          _direction * DiagonalPadY * Math.Max(Math.Abs(_info._pad_from_supply.x), Math.Abs(_info._pad_from_supply.y)), 0)

            ' Takes the route-lead components from _p1 and the diagonal-lead components from the
            ' source corner, then adds the supply pad. E.g. RouteLead (0,1) and DiagonalLead (1,0)
            ' give (origin.x, _p1.y) plus the pad.
            Dim _p2 As gPoint = New gPoint(RouteLeadX * _p1.x + DiagonalLeadX * _origin.x, RouteLeadY * _p1.y + DiagonalLeadY * _origin.y, 0) + _p_pad_sup_same
            _info._p2 = _p2
            Dim _DIF2 = _processed_p1 - (_p2 + _p_pad_same)
            ' Checks whether the pivot still lies on the same diagonal side after moving to _p2
            ' plus the element pad. The result selects _NTNR when True and _NTFR when False.
            Dim _same_direction2 = Math.Sign(DiagonalLeadX * _DIF2.x + DiagonalLeadY * _DIF2.y) = _ssd
            _ntne_s(Convert.ToInt16(_same_direction2)).Invoke(_info)
        End Sub
#End Region 'None Change

#End Region
#End Region

    End Class

#End Region
End Class
End Namespace
