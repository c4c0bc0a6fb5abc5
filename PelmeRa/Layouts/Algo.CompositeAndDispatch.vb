' Positions circuit objects inside a composite group and routes conductor handling to the matching
' routine. Circuits that are not layout objects are placed relative to a source's component box.
' Layout objects in automatic mode are stacked end to end around the group box midpoint, with
' padding between them. Both placement routines set each circuit's hot spot and record the move as
' its displacement. The dispatch routines run the shared preparation steps, then use direction
' tests against the route pad and lead vectors to pick a handler from a two-entry table.
#If NET Then
Imports System.Windows.Forms.Message
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.TextBox
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.Window

#End If
Imports PelmeRa.Groups
Imports PelmeRa.Layouts
Imports PelmeRa.Primitives
Imports MiviTro.Geometry
Namespace Layouts
Partial Public Class Algo

    Partial Class LayoutEngine(Of T1 As {Relative, New}, T2 As {Cumulative, New})
        ''' <summary>
        ''' Places every non-layout circuit relative to the source. Its new hot spot is the sum of
        ''' four terms: the source midpoint, the per-index way offset, the circuit's pivot-relative
        ''' position shifted by the projected origin, and its offset from its internal re-terminal
        ''' point.
        ''' </summary>
        Public Shared Sub _LayoutFinalCircuitsComposite(_atoms As Container(Of CircuitOM), pX As Double, pY As Double, _source As Object, number_container As UInteger, Optional _sourcebox As Box = Nothing)
            Dim point_off As New gPoint(Primary.ProjectX(pX), Primary.ProjectY(pY))
            Dim source_area As Box
            If _sourcebox Is Nothing Then
                ' The source is late bound, so the container number selects which component box is
                ' used when no explicit box is passed.
                source_area = _source._component_box(number_container)
            Else
                source_area = _sourcebox
            End If
            Dim source_mid As gPoint = Primary.MidPoint(source_area)
            source_mid.x *= Primary.ProjectionFactorX
            source_mid.y *= Primary.ProjectionFactorY
            ' Layout objects are skipped here because the auto-mode routine below places only
            ' those.
            For Each _circuit As CircuitOM In _atoms.Where(Function(obj) TypeOf obj Is LayoutOM = False)
                ' A copy of the hot spot is taken before anything moves so that the displacement
                ' at the end measures the full shift.
                Dim _original_hot_spot As New gPoint(_circuit(hspot:=False))
                Dim atom_box = _circuit.BoundingBox
                Dim atom_box_off As Box = _circuit.Internal._bounding_box
                Dim _pivot_center As gPoint = Primary._pivot(atom_box)
                Dim _comp_pos = _circuit(hspot:=False) - _pivot_center
                _comp_pos.x *= Primary.ProjectionFactorX
                _comp_pos.y *= Primary.ProjectionFactorY
                Dim _os As gPoint = _comp_pos
                _os.x += point_off.x
                _os.y += point_off.y
                ' The index comes from the whole container, so skipped layout objects still count
                ' toward the way lookup.
                Dim other_off As gPoint = _source._way(number_container, _atoms.IndexOf(_circuit))
                other_off.x *= Secondary.ProjectionFactorX
                other_off.y *= Secondary.ProjectionFactorY
                Dim _ds As gPoint = _circuit(hspot:=False) - CType(_circuit.Internal._reterminal, gPoint)
                _ds = New gPoint(Secondary.ProjectionFactorX * _ds.x, Secondary.ProjectionFactorY * _ds.y)
                Dim ns As gPoint = source_mid + other_off + _os + _ds
                Dim dis As gPoint = ns - _original_hot_spot
                _circuit(hspot:=False) = ns
                ' The displacement is the new hot spot minus the original, for example (40,10)
                ' minus (25,10) gives (15,0).
                _circuit.Displacement(_cond:=False) = dis
            Next
        End Sub
        ''' <summary>
        ''' Stacks automatic-mode layout objects centred on the group box. A first pass measures
        ''' each one, and a second pass sets each hot spot at a running offset.
        ''' </summary>
        Public Shared Sub _LayoutDistributionCircuitsAutoModeComposite(_atoms As Container(Of CircuitOM), groupbox As Box, pX As Double, pY As Double, Optional reversed As Boolean = False)
            Secondary._cmp_auto_mode
            Dim Maxim_Height As New gPoint()
            Dim _start_mid_pivot As New gPoint()
            Dim _ds As New gPoint()
            Dim os As New List(Of gPoint)()
            Dim ds As New List(Of gPoint)()
            Dim sr As New List(Of gPoint)()
            Dim dr As New List(Of gPoint)()
            Dim _collection = _atoms.Where(Function(obj) TypeOf obj Is LayoutOM)
            If reversed Then
                _collection = _collection.Reverse()
            End If
            ' Filtering comes after the optional reverse, so manual-mode circuits are dropped
            ' without changing the order of the rest. The query is lazy and is enumerated again by
            ' Count and the second loop.
            _collection = _collection.Where(Function(circuit) circuit.IsManualMode = False)
            Dim cll_enum = _collection.GetEnumerator()
            Dim _orig As New gPoint(Primary.ProjectX(pX), Primary.ProjectY(pY))
            Dim padded As New gPoint(Secondary.ProjectX(pX), Secondary.ProjectY(pY))
            While cll_enum.MoveNext()
                Dim cll As CircuitOM = cll_enum.Current
                ' Each circuit is updated before its boxes are read, so the measurements reflect
                ' its current state.
                cll.Update()
                Dim atom_box = cll.BoundingBox
                Dim atom_box_copy As New Box(cll.BoundingBox)
                Dim atom_box_off As New Box(CType(cll.Internal._Off_Box, Box))
                Dim _os = Primary._rel_symbol(atom_box_copy, cll)
                _os.x += _orig.x
                _os.y += _orig.y
                Dim _ss = Secondary.DynamicPoint(atom_box)
                Dim _sr = cll._off_d(atom_box, atom_box_off)
                _sr.x = Primary.ProjectX(_sr.x) + Secondary.ProjectX(_sr.x)
                _sr.y = Primary.ProjectY(_sr.y) + Secondary.ProjectY(_sr.y)
                Dim _off_r = cll._off_r(Of T1, T2)()
                _off_r = New gPoint(Secondary.ProjectX(_off_r.x) + Primary.ProjectX(_off_r.x), Secondary.ProjectY(_off_r.y) + Primary.ProjectY(_off_r.y))
                ' Maxim_Height accumulates the dynamic extent of every circuit to give the total
                ' stack length.
                Maxim_Height.x += _ss.x
                Maxim_Height.y += _ss.y
                os.Add(_os)
                ds.Add(_ss)
                sr.Add(_sr)
                dr.Add(_off_r)
            End While
            ' Padding is added once per gap, so there are count minus one gaps. With extents 10,
            ' 20 and 30 and padding 5, the total is 70, and the stack starts 35 before the
            ' midpoint.
            Maxim_Height.x += padded.x * (_collection.Count() - 1)
            Maxim_Height.y += padded.y * (_collection.Count() - 1)
            Dim os_enum = os.GetEnumerator()
            Dim ds_enum = ds.GetEnumerator()
            Dim sr_enum = sr.GetEnumerator()
            Dim dr_enum = dr.GetEnumerator()
            ' The four lists were filled in the same order as the collection, so each enumerator
            ' is advanced once to sit on the first entry. After that they advance in step with the
            ' loop.
            os_enum.MoveNext()
            ds_enum.MoveNext()
            sr_enum.MoveNext()
            dr_enum.MoveNext()
            _start_mid_pivot = Primary.MidPoint(groupbox)
            For Each _cll As CircuitOM In _collection
                Dim hsp As New gPoint(_cll(hspot:=False))
                Dim _ss2 = os_enum.Current
                Dim _sr2 = sr_enum.Current
                Dim _dr2 = dr_enum.Current
                ' In the example above, the running offsets are 0, then 10+5=15, then 15+20+5=40,
                ' plus each circuit's own symbol and offset terms.
                Dim final_center = _start_mid_pivot - Maxim_Height / 2 + _ss2 + _ds + _sr2 + _dr2
                _cll(hspot:=False) = final_center
                Dim disp = _cll(hspot:=False) - hsp
                _cll.Displacement(_cond:=False) = disp
                ' The hot spot setter may settle on a different point than requested. Any drift is
                ' scaled and carried into the running offset so the circuits that follow do not
                ' overlap.
                Dim position_drift = _cll(hspot:=False) - final_center
                _ds += New gPoint(position_drift.x * Secondary.ProjectionFactorX, position_drift.y * Secondary.ProjectionFactorY) + ds_enum.Current
                _ds += padded
                os_enum.MoveNext()
                ds_enum.MoveNext()
                sr_enum.MoveNext()
                dr_enum.MoveNext()
            Next
        End Sub
        ''' <summary>
        ''' Only layout objects add conductors below; any other circuit is ignored.
        ''' </summary>
        Protected Shared Sub _add_conductors_below(circuit As CircuitOM, ab As Box)
            Dim C_object = TryCast(circuit, LayoutOM)
            If C_object IsNot Nothing Then
                C_object._add_conductors_below(ab)
            End If
        End Sub
        ''' <summary>
        ''' True when the step from p0 to p1, with each axis multiplied by the route lead, has the
        ''' same sign as the route pad on both axes. Because signs are compared, a zero pad
        ''' component requires no movement on that axis.
        ''' </summary>
        Public Shared Function IsPointForward(p0 As gPoint, p1 As gPoint)
            Dim pv As New gPoint(RoutePadX, RoutePadY)
            Dim d_v = p1 - p0
            Return (Math.Sign(RouteLeadX * d_v.x) = Math.Sign(pv.x) And
                Math.Sign(RouteLeadY * d_v.y) = Math.Sign(pv.y))
        End Function
        ''' <summary>
        ''' This is the mirror test of IsPointForward, comparing against the negated pad signs.
        ''' </summary>
        Public Shared Function IsPointBackward(p0 As gPoint, p1 As gPoint)
            Dim pv As New gPoint(RoutePadX, RoutePadY)
            Dim d_v = p1 - p0
            Return (Math.Sign(RouteLeadX * d_v.x) = Math.Sign(-pv.x) And
                Math.Sign(RouteLeadY * d_v.y) = Math.Sign(-pv.y))
        End Function
        ''' <summary>
        ''' Tests whether the terminal point of the circuit's conductor box lies forward of pt.
        ''' </summary>
        Public Shared Function IsPointAheadOfTerminal(pt As gPoint, pad As gPoint, circuit As CircuitOM) As Boolean
            Dim fst As gPoint = Primary.TerminalPoint(circuit.BoundingBoxForConductors)
            If pad Is Nothing Then : pad = New gPoint() : End If
            Return (IsPointForward(pt, fst))
        End Function
        Public Shared Sub DispatchNeutral(_info As _conductor_information)
            ' The table is built once. Convert.ToInt16 maps False to 0 and True to 1, so a point
            ' ahead of the terminal selects the second handler.
            Static ConductorHandlers01 As New List(Of Action(Of _conductor_information)) From {AddressOf RouteNeutral,
                 AddressOf _NR}
            _preparations(_info)
            ConductorHandlers01(Convert.ToInt16(IsPointAheadOfTerminal(_info._p1, _info._pad, _info._element)))(_info)
        End Sub
        Public Shared Sub DispatchSource(_info As _conductor_information)
            Static ConductorHandlers02 As New List(Of Action(Of _conductor_information)) From {AddressOf DispatchByOrientation,
                 AddressOf _SR}
            ' Both preparation steps run before the direction test, which picks _SR when the point
            ' is ahead and the orientation dispatch otherwise.
            _preparations(_info)
            _preparations_s(_info)
            ConductorHandlers02(Convert.ToInt16(IsPointAheadOfTerminal(_info._p1, _info._pad, _info._element)))(_info)
        End Sub
        Public Shared Sub DispatchByOrientation(_info As _conductor_information)
            Static ConductorHandlers03 As New List(Of Action(Of _conductor_information)) From {AddressOf _ST,
             AddressOf _STBUSBAR}
            Dim _internal = _info._element.Internal
            Dim _orientation = _internal._orientation
            Dim _mirrororientation = _internal._mirror_figure_orientation
            Dim _orientation_s = _info._source._orientation
            ' IsNot compares orientation references. The busbar handler is chosen only when
            ' neither the element's orientation nor its mirror orientation is the source's
            ' orientation.
            ConductorHandlers03(Convert.ToInt16(_orientation IsNot _orientation_s And
                                _mirrororientation IsNot _orientation_s))(_info)
        End Sub
        'CircuitObjects: Trunking, tray and busbars
        Public Shared Sub _STBUSBAR(_info As _conductor_information)
            ' Handles trunking, tray and busbar elements. It computes a padded entry point beyond
            ' the element's origin, scaled by its conductor extent, and decides whether the
            ' conductor comes in toward it.
            Static ConductorHandlers04 As New List(Of Action(Of _conductor_information)) From {AddressOf _ST, AddressOf _STBUSBAR_B}
            Dim element = _info._element
            Dim _e_off = Primary.OriginPoint(element.Internal._Box)
            Dim _offc As Double = element.ConductorExtent
            Dim _padded = New gPoint(RoutePadX * (_offc + _padX), RoutePadY * (_offc + _padY))
            Dim nw = _e_off + _padded
            Dim _ds = nw - _info._p1
            ' An example with route pad (0,1) and lead (1,1): the conductor counts as incoming
            ' when the x and y components of the difference sum to a positive value.
            Dim _incoming = (Math.Sign(_ds.x * RouteLeadX + _ds.y * RouteLeadY) = Math.Sign(RoutePadX + RoutePadY))
            ' The element must be a layout object, because the cast runs before the trunking test.
            ' Trunking always takes the second handler, whatever the direction.
            ConductorHandlers04(Convert.ToInt16((_incoming And Not (DirectCast(_info._element, LayoutOM).ForcedIncomerOrientation)) OrElse
                (TypeOf (_info._element) Is TrunkingOM)))(_info)
        End Sub
        Public Shared Sub _STBUSBAR_B(_info As _conductor_information)
            ' The element is turned north first, and then the north handler that makes no further
            ' change runs.
            _CHANGE_TO_N(_info)
            _NTNOCHANGE(_info)
        End Sub
        Public Shared Sub _CHANGE_TO_W(_info As _conductor_information)
            Dim _turned_element = _info._element
            Primary.NotifyWest(_turned_element)
            ' The element is re-terminated to the internal source after the orientation notice and
            ' before Update. The element must be a group object for the rearrangement cast to
            ' succeed.
            _turned_element.Terminal(_info._internal_source)
            _turned_element.Update()
            CType(_turned_element, GroupOM).NeedsRearrangement()
        End Sub
        Public Shared Sub _CHANGE_TO_E(_info As _conductor_information)
            Dim _turned_element = _info._element
            Primary.NotifyEast(_turned_element)
            _turned_element.Terminal(_info._internal_source)
            _turned_element.Update()
            CType(_turned_element, GroupOM).NeedsRearrangement()
        End Sub
        Public Shared Sub _CHANGE_TO_S(_info As _conductor_information)
            Dim _turned_element = _info._element
            Primary.NotifySouth(_turned_element)
            _turned_element.Terminal(_info._internal_source)
            _turned_element.Update()
            CType(_turned_element, GroupOM).NeedsRearrangement()
        End Sub
    End Class

End Class
End Namespace
