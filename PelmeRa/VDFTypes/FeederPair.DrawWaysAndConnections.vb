' Builds, labels and positions the second side (FeederSide.Two) of a feeder pair; every side-One
' request is forwarded to the MixedFeeder base, while side Two uses the parallel "_b" collections
' (_ways_b, _devices_b, _conductor_extensions_b, _external_devices_b) and the _top edge. A full
' redraw recreates both way collections, sizes the feeder to the wider side, centres each side's
' ways, then labels them. After orientation changes, connections run from devices to conductor
' extensions to external devices, because each stage copies its connection points from the one
' before it.
Imports PelmeRa.Layouts.Algo
Imports System.Linq
Imports MiviTro.Geometry
Imports PelmeRa.Primitives
Imports MiviTro.Render
Imports System.Drawing
Imports MiviTro.Generics
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdPrimaries
Imports ElectricalOMCommon
Imports ElectricalOMCommon.IO
Imports ElectricalOMCommon.Styles
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Actions
Imports MiviTro.Serialize
Imports PelmeRa.VDFTypes.FeederUtils
Namespace VDFTypes
Partial Public Class FeederPair

    Inherits MixedFeeder



    ''' <summary>
    ''' Builds a way label of the form "number.phase". The way number is either the evaluation index
    ''' itself or its three-way group number. Single-phase feeders, phase-to-phase boards,
    ''' split-phase boards, transformers and small three-phase groups each pick the phase text
    ''' differently. The first branch that sets a label clears _init, and the later fallbacks are
    ''' then skipped.
    ''' </summary>
    Public Overrides Function get_way_label_text(_w_index As Integer, _ph_string As String, IncludePhase As Boolean, phase_constant As Boolean, Optional alternating_w_index As Integer = -1) As String
        Dim _return As String = Nothing
        Dim _outside_return As String = Nothing

        ' The evaluation index is 1-based and shifted by _ways_labels_offset. With offset 0 and
        ' _w_index 4 it is 5. A non-negative alternating_w_index replaces _w_index here only; the
        ' circuit lookup still uses _w_index.
        Dim _evaluation_w_index As Integer = 1 + _ways_labels_offset + _w_index
        If alternating_w_index >= 0 Then
            _evaluation_w_index = 1 + _ways_labels_offset + alternating_w_index
        End If

        Dim _init As Boolean = True

        Dim _group As LayoutOM = CType(ref.Group, LayoutOM)

        Dim _circuit = _group._circuit_extended(_w_index, False)

        ' A caller-supplied phase string is kept. Otherwise, a feeder fixed on L1, L2 or L3 forces
        ' phase_constant. Since phase_constant is passed ByVal, that change stays inside this
        ' call.
        If _ph_string Is Nothing Then
            Dim _phase = ref.Phase
            If _phase = ElectricalOMCommon.Elements.Phase.L1 OrElse _phase = ElectricalOMCommon.Elements.Phase.L2 OrElse _phase = ElectricalOMCommon.Elements.Phase.L3 Then
                phase_constant = True
                If TypeOf ref.TreeNode Is DistributionBoard AndAlso CType(ref.TreeNode, DistributionBoard).IsPhPh AndAlso (Not CType(ref.TreeNode, DistributionBoard).IsTransformer) Then
                    _ph_string = CType(ref.TreeNode, DistributionBoard).PhPhString
                Else
                    Select Case _phase
                        Case ElectricalOMCommon.Elements.Phase.L1
                            _ph_string = GetPhaseLabelL1()
                        Case ElectricalOMCommon.Elements.Phase.L2
                            _ph_string = GetPhaseLabelL2()
                        Case ElectricalOMCommon.Elements.Phase.L3

                            _ph_string = GetPhaseLabelL3()
                    End Select
                End If
            End If
        End If

        ' With no circuit at this index, only the split-phase and generic fallbacks below can
        ' produce the label.
        If _circuit IsNot Nothing Then
            Dim _node = CType(_circuit.TreeNode, element)
            With _node
                ' In a small three-phase group, a three-phase circuit whose partner way on the
                ' other side (index plus or minus _number_ways) is also three-phase gets the label
                ' "group.TP". The TP suffix is added even when IncludePhase is False.
                If _group.Small3ph Then
                    If _circuit.Phase = ElectricalOMCommon.Elements.Phase.L1L2L3 Then
                        Dim _adj = False
                        If _w_index >= _number_ways Then
                            Dim _c2 = _group._circuit_extended(_w_index - _number_ways, False)
                            If _c2 IsNot Nothing Then
                                If _c2.Phase = ElectricalOMCommon.Elements.Phase.L1L2L3 Then
                                    _adj = True
                                End If
                            End If
                        Else
                            Dim _c2 = _group._circuit_extended(_w_index + _number_ways, False)
                            If _c2 IsNot Nothing Then
                                If _c2.Phase = ElectricalOMCommon.Elements.Phase.L1L2L3 Then
                                    _adj = True
                                End If
                            End If
                        End If

                        If _adj Then
                            phase_constant = True
                            _ph_string = ("TP")
                            ' The group number is 1 + floor((index - 1) / 3). For example,
                            ' evaluation index 5 gives 1 + floor(4/3) = 2.
                            _return = (1 + Math.Floor((_evaluation_w_index - 1) / 3)).ToString + "." + _ph_string
                            _init = False
                        End If
                    End If
                End If

                If _init Then
                    ' A phase-to-phase circuit on a switchboard keeps its plain way number. A
                    ' three-wire split-phase circuit node gets the "L1NL2" suffix; any other
                    ' circuit takes its own PhPhString.
                    If .IsPhPh AndAlso TypeOf ref.TreeNode Is DistributionBoard AndAlso CType(ref.TreeNode, DistributionBoard).isSwitchboard Then
                        _return = _evaluation_w_index.ToString
                        If IncludePhase Then
                            _return += "." + If(TypeOf _node Is DistributionBoard AndAlso CType(_node, DistributionBoard).IsSplitPhase3W, "L1NL2", .PhPhString)
                        End If
                        _init = False
                    ElseIf TypeOf ref.TreeNode Is DistributionBoard AndAlso CType(ref.TreeNode, DistributionBoard).IsSplitPhase Then
                        _return = _evaluation_w_index.ToString
                        If IncludePhase Then
                            If .Color = Drawing.Color.Black Then
                                _return += "." + GetPhaseLabelL2()
                            Else
                                _return += "." + GetPhaseLabelL1()
                            End If
                        End If
                        _init = False
                    ElseIf TypeOf ref.TreeNode Is DistributionBoard AndAlso CType(ref.TreeNode, DistributionBoard).IsTransformer Then
                        _return = _evaluation_w_index.ToString
                        If IncludePhase Then
                            If .Color = Drawing.Color.Sienna Then
                                _return += "." + GetPhaseLabelL1()
                            ElseIf .Color = Drawing.Color.Black Then
                                _return += "." + GetPhaseLabelL2()
                            ElseIf .Color = Drawing.Color.Gray Then
                                _return += "." + GetPhaseLabelL3()
                            End If
                        End If
                        _init = False
                    End If
                End If

            End With
        End If

        ' With no circuit-based label on a split-phase board, phases alternate by index.
        ' Evaluation index 1 gives L1, 2 gives L2 and 3 gives L1.
        If _init Then
            If TypeOf ref.TreeNode Is DistributionBoard AndAlso CType(ref.TreeNode, DistributionBoard).IsSplitPhase Then
                _return = _evaluation_w_index.ToString
                If IncludePhase Then
                    _return += "." + If((_evaluation_w_index - 1) Mod 2 = 0, GetPhaseLabelL1(), GetPhaseLabelL2())
                End If
                _init = False
            End If
        End If

        If _init Then
            ' A fixed-phase feeder numbers every way individually and repeats the same phase text.
            If phase_constant Then
                _return = _evaluation_w_index.ToString
                If IncludePhase Then
                    _return += "." + _ph_string
                End If
            Else
                ' Otherwise ways are grouped in threes and the phase cycles by position.
                ' Evaluation index 5 falls in group 2, and (5 - 1) mod 3 = 1 selects L2, giving
                ' "2." followed by the L2 label.
                _return = (1 + Math.Floor((_evaluation_w_index - 1) / 3)).ToString

                If IncludePhase Then
                    Select Case (_evaluation_w_index - 1) Mod 3

                        Case 0
                            _return += "." + GetPhaseLabelL1()
                        Case 1
                            _return += "." + GetPhaseLabelL2()
                        Case 2
                            _return += "." + GetPhaseLabelL3()

                    End Select
                End If

            End If
        End If

        ' _outside_return is never assigned in this method, so the result is the text built in
        ' _return.
        Return _outside_return + _return
    End Function


    ''' <summary>
    ''' Side-Two labelling does nothing in presentation mode. Alternating layouts and side One are
    ''' delegated, so the code below handles only non-alternating side Two.
    ''' </summary>
    Public Overrides Sub _label_ways(Optional side As FeederSide = FeederSide.One)
        If Not _presentation_mode Then
            _check_undo()
            If _alternating Then
                _label_ways_alternating(side)
                Exit Sub
            End If
            If side = FeederSide.One Then
                MyBase._label_ways(FeederSide.One)
                Exit Sub
            End If
            Dim _t = _top
            Dim _ph = ref.Phase
            Dim _pages_ways_rotated = If(_pages_ways Is Nothing, _number_ways, CType(_pages_ways, UInteger))
            Dim _extended As Integer = 1 + _pages_ways_rotated + _ways_labels_offset_b
            Dim phase_constant As Boolean = False
            Dim _ph_string As String = Nothing
            Dim _panel_or_input_draw As LabelRectangle
            Dim _way_label As String
            ' This derives the same fixed-phase string and flag as get_way_label_text, so every
            ' side-Two way is labelled with a consistent phase.
            If _ph = ElectricalOMCommon.Elements.Phase.L1 OrElse _ph = ElectricalOMCommon.Elements.Phase.L2 OrElse _ph = ElectricalOMCommon.Elements.Phase.L3 Then
                phase_constant = True
                If TypeOf ref.TreeNode Is DistributionBoard AndAlso CType(ref.TreeNode, DistributionBoard).IsPhPh AndAlso (Not CType(ref.TreeNode, DistributionBoard).IsTransformer) Then
                    _ph_string = CType(ref.TreeNode, DistributionBoard).PhPhString
                Else

                    Select Case _ph
                        Case ElectricalOMCommon.Elements.Phase.L1
                            _ph_string = GetPhaseLabelL1()
                        Case ElectricalOMCommon.Elements.Phase.L2
                            _ph_string = GetPhaseLabelL2()
                        Case ElectricalOMCommon.Elements.Phase.L3
                            _ph_string = GetPhaseLabelL3()
                    End Select
                End If
            End If


            ' Side-Two ways are addressed after side One's, at index _i + _number_ways. A way with
            ' custom text keeps it instead of a generated label.
            For _i As Integer = 0 To _ways_b.shapes.Count - 1
                _panel_or_input_draw = WayShapes(_i + _number_ways, FeederSide.Two)
                _panel_or_input_draw._layout_dependents_figure(_bottom)
                If Not (_panel_or_input_draw._customText Is Nothing) Then
                    _panel_or_input_draw._apply_label_one(_panel_or_input_draw._customText, True)
                Else
                    _way_label = get_way_label_text(_i + _number_ways, _ph_string, True, phase_constant, -1)
                    _panel_or_input_draw._apply_label_one(_way_label, True)
                End If
                Dim _group As LayoutOM = CType(ref.Group, LayoutOM)
                ' In a small three-phase group, a three-phase circuit at _i whose partner at _i +
                ' _number_ways is also three-phase makes the loop skip the next two ways. The loop
                ' then advances by three, so only the first of those three ways is relabelled
                ' here.
                If _group.Small3ph Then
                    Dim _i_m = _i
                    Dim _circuit = _group._circuit_extended(_i_m, False)
                    If _circuit IsNot Nothing Then
                        If _circuit.Phase = ElectricalOMCommon.Elements.Phase.L1L2L3 Then
                            Dim _adj = False

                            Dim _c2 = _group._circuit_extended(_i_m + _number_ways, False)
                            If _c2 IsNot Nothing Then
                                If _c2.Phase = ElectricalOMCommon.Elements.Phase.L1L2L3 Then
                                    _adj = True
                                End If
                            End If

                            If _adj Then
                                _i += 2
                            End If
                        End If
                    End If
                End If
            Next

            ' Labels are scaled only after _do_update, once every label text on this side has been
            ' applied.
            _do_update()
            For Each _shape As LabelRectangle In _ways_b.shapes
                _shape._scale_label()
            Next

        End If
    End Sub

    ''' <summary>
    ''' Rebuilds side Two's way rectangles as exactly _number_ways_b new LabelRectangles, each with
    ''' a clone of the feeder pen colour. Custom text is carried over by position from c.
    ''' </summary>
    Public Overrides Sub _collection_from_existing(c As Collection, Optional side As FeederSide = FeederSide.One)
        If side = FeederSide.One Then
            MyBase._collection_from_existing(c, FeederSide.One)
            Exit Sub
        End If

        Dim _collection = New Collection
        If c Is Nothing Then
            For i As Integer = 1 To _number_ways_b
                Dim _label_rect = New LabelRectangle
                _label_rect._pen_vdcolor = _pen_vdcolor.Clone
                _collection.shapes.Add(_label_rect)
            Next
        Else

            For i As Integer = 0 To _number_ways_b - 1
                ' Positions beyond the old collection get blank rectangles. Old shapes beyond
                ' _number_ways_b are dropped, and non-LabelRectangle shapes pass on no custom
                ' text.
                If i <= c.shapes.Count - 1 Then
                    Dim _label_rect = New LabelRectangle
                    _label_rect._pen_vdcolor = _pen_vdcolor.Clone
                    If TypeOf c.shapes(i) Is LabelRectangle Then
                        _label_rect._customText = CType(c.shapes(i), LabelRectangle)._customText
                    End If
                    _collection.shapes.Add(_label_rect)
                Else
                    Dim _label_rect = New LabelRectangle
                    _label_rect._pen_vdcolor = _pen_vdcolor.Clone
                    _collection.shapes.Add(_label_rect)
                End If
            Next
        End If

        ' The new collection replaces _ways_b. The old shapes are not hooked by this method, so
        ' callers unhook and remove them first, as _recreate_ways_internal does.
        _ways_b = _collection
    End Sub

    ''' <summary>
    ''' Shapes are unhooked and their figures removed before rebuilding. The fresh collections are
    ''' hooked only after their visibility is restricted to the requested counts, so hooks attach to
    ''' the new shapes rather than the discarded ones.
    ''' </summary>
    Protected Sub _recreate_ways_internal(_number_a, _number_b)
        _check_undo()
        _unhook_shapes()
        _unhook_shapes_b()
        _ways._remove_figure()
        _ways_b._remove_figure()
        'recreate based on _ways, _ways_b collection

        _collection_from_existing(_ways, FeederSide.One)
        _collection_from_existing(_ways_b, FeederSide.Two)

        ' The parameters are untyped and are passed straight through as the visible way counts for
        ' each side.
        _set_way_visibility_restricted(_number_a, FeederSide.One)
        _set_way_visibility_restricted(_number_b, FeederSide.Two)

        _hook_shapes()

        _hook_shapes_b()
    End Sub
    ''' <summary>
    ''' Recreates both sides using the current way counts.
    ''' </summary>
    Protected Overridable Overloads Sub _recreate_ways()
        _recreate_ways_internal(_number_ways, _number_ways_b)
    End Sub

    ''' <summary>
    ''' Places ways so that L1 appears on top when the feeder is supplied from below. Within each
    ''' run of visible ways, colours cycle Sienna, Black, Gray, and the positions are mirrored. With
    ''' breadth b starting at x0, the Sienna way lands at x0 + 2b, the Black way at x0 + b, and the
    ''' Gray way at x0. This holds when the three breadths are equal.
    ''' </summary>
    Public Overridable Overloads Sub _draw_ways_supply_from_down(_r As Relative, _ways As Collection, sourcebox As Box, breadths() As Double, _way_width As Double, _reversed As Boolean, Optional _adjustment As Double = 0, Optional _number_of_tap_modules As UInteger = 0)
        Dim _c_ways As UInteger
        ' A non-zero tap-module count overrides the shape count as the number of ways placed.
        If _number_of_tap_modules > 0 Then
            _c_ways = _number_of_tap_modules
        Else
            _c_ways = _ways.shapes.Count
        End If
        Dim _way_height = _get_way_height()


        Dim _major_len As gPoint
        _major_len = _horizontal.DynamicPoint(sourcebox)
        Dim _major_pt As gPoint
        _major_pt = _r.OriginPoint(sourcebox)
        _major_pt += _horizontal._orig(sourcebox)
        Dim _major_mult = 1
        Dim _cur_major_pt As gPoint
        _cur_major_pt = _major_pt.Clone
        ' _cur_major_pt keeps the unadjusted start, which the single-way centring below uses.
        _major_pt.x += _major_mult * _adjustment
        Dim _cur_r As Rectangle

        Dim Added = 0
        Dim _cur_color = Color.Sienna
        Dim _box As Box
        Dim first_rect As Rectangle
        For i As Integer = 0 To _c_ways - 1
            _cur_r = _ways.shapes(i)
            ' Invisible ways still consume their breadth but do not advance the colour cycle.
            If _cur_r.visibility = vdFigure.VisibilityEnum.Invisible Then
                _major_pt += New gPoint(breadths(i) * _major_mult, 0, 0)
                Continue For
            End If
            Dim _way_major_pt As gPoint = _major_pt.Clone
            If _cur_color = Color.Sienna Then
                _major_pt += New gPoint(breadths(i) * _major_mult, 0, 0) + New gPoint(breadths(i) * _major_mult, 0, 0)
            ElseIf _cur_color = Color.Gray Then
                _major_pt = _major_pt - New gPoint(breadths(i) * _major_mult, 0, 0) - New gPoint(breadths(i) * _major_mult, 0, 0)
            End If
            If _cur_color = Color.Sienna Then
                _cur_color = Color.Black
            ElseIf _cur_color = Color.Black Then
                _cur_color = Color.Gray
            ElseIf _cur_color = Color.Gray Then
                _cur_color = Color.Sienna
            End If
            first_rect = _cur_r
            Added += 1

            _cur_r.Width = _way_width * _major_mult
            _cur_r.Height = _way_height
            _cur_r.Origin = _major_pt
            _box = _cur_r._BoxQ
            ' The anti-relative term is multiplied by zero. Only RelativePoint shifts the origin
            ' onto the chosen edge.
            _cur_r.Origin += 0 * _r._anti_rel(_box) / 1 + _r.RelativePoint(_box) / 1
            _cur_r.Update()
            ' The mirrored offset applies only to this way's placement. The running point resumes
            ' from the unmirrored position plus one breadth.
            _major_pt = _way_major_pt
            _major_pt += New gPoint(breadths(i) * _major_mult, 0, 0)
        Next
        ' A single placed way is centred along the major axis. For a length of 100 and a way width
        ' of 20, it sits 40 from the start.
        If Added = 1 And _number_of_tap_modules = 0 Then
            first_rect.Origin.x = _cur_major_pt.x + _major_mult * (_major_len.x - _way_width) / 2
            first_rect.Update()
        End If

    End Sub

    Protected Overloads Sub _draw_ways(_breadths As Double(), _adjustment As Double)
        _check_undo()
        ' The supply-from-down layout is used only when L1 is on top, the reference has a tag, the
        ' group is not small three-phase, the absolute orientation is Bottom, and the feeder is
        ' not reversed. Otherwise the base layout is used along _bottom.
        If Me.L1onTop AndAlso ref IsNot Nothing AndAlso ref.Tag IsNot Nothing AndAlso (Not DirectCast(ref.Tag, GroupOM).Small3ph) AndAlso _absolute_orientation.GetType Is GetType(Bottom) AndAlso (Not Reversed) Then
            _draw_ways_supply_from_down(_bottom, _ways, _bounding_box, _breadths, _way_width, Reversed, _adjustment, 0)
        Else
            _draw_ways(_bottom, _ways, _bounding_box, _breadths, _way_width, Reversed, _adjustment, 0)
        End If

        ' Labelling follows placement because label layout depends on where the way rectangles now
        ' sit.
        If _alternating Then
            _label_ways_alternating(FeederSide.One)
        Else
            _label_ways(FeederSide.One)
        End If

    End Sub

    ''' <summary>
    ''' This is the side-Two counterpart of the method above, placing _ways_b along _top.
    ''' </summary>
    Protected Sub _draw_ways_b(_breadths As Double(), _adjustment As Double)
        _check_undo()
        If Me.L1onTop AndAlso ref IsNot Nothing AndAlso ref.Tag IsNot Nothing AndAlso (Not DirectCast(ref.Tag, GroupOM).Small3ph) AndAlso _absolute_orientation.GetType Is GetType(Bottom) AndAlso (Not Reversed) Then
            _draw_ways_supply_from_down(_top, _ways_b, _bounding_box, _breadths, _way_width, Reversed, _adjustment, 0)
        Else
            _draw_ways(_top, _ways_b, _bounding_box, _breadths, _way_width, Reversed, _adjustment, 0)
        End If


        If _alternating Then
            _label_ways_alternating(FeederSide.Two)
        Else
            _label_ways(FeederSide.Two)
        End If

    End Sub


    ''' <summary>
    ''' The side argument is ignored; both sides are always recreated and drawn. The breadth arrays
    ''' are sized from each side's way count.
    ''' </summary>
    Public Overrides Sub _draw_ways(Optional side As FeederSide = FeederSide.One)
        _check_undo()
        Dim _breadths(_number_ways - 1) As Double
        Dim _breadths_b(_number_ways_b - 1) As Double
        _recreate_ways()

        Dim _initial_adjustment As Double = 0
        Dim _breadth = _calculate_required_breadth(_breadths, _initial_adjustment, FeederSide.One)
        Dim _initial_adjustment_b As Double = 0
        Dim _breadth_b = _calculate_required_breadth(_breadths_b, _initial_adjustment_b, FeederSide.Two)
        ' Both sides share one extent: the wider required breadth, but never less than
        ' _minimum_extent.
        Dim _candidate_resize = Math.Max(_breadth, _breadth_b)
        _candidate_resize = Math.Max(_minimum_extent, _candidate_resize)
        _resize(_candidate_resize)

        ' Each side is centred within the shared extent. For example, breadths of 120 and 80 give
        ' an extent of 120, so side One gets offset 0 and side Two gets offset 20, before the
        ' initial adjustment and half the extra width are added.
        _draw_ways(_breadths, (_candidate_resize - _breadth) / 2 + _initial_adjustment + _width_extra_applied / 2)
        _draw_ways_b(_breadths_b, (_candidate_resize - _breadth_b) / 2 + _initial_adjustment_b + _width_extra_applied / 2)
        _preparations()
    End Sub

    ''' <summary>
    ''' Side Two measures its breadth against _extensions_b instead of the base side's extensions.
    ''' </summary>
    Protected Overrides Function _calculate_required_breadth(ByRef _breadths() As Double, ByRef _initial_adjustment As Double, Optional side As FeederSide = FeederSide.One) As Double
        If side = FeederSide.One Then
            Return CType(MyBase._calculate_required_breadth(_breadths, _initial_adjustment, side), Double)
        End If

        Return CType(_calculate_required_breadth_internal(_breadths, _initial_adjustment, _extensions_b, side), Double)
    End Function

    ''' <summary>
    ''' Each _draw_ways call redraws both sides. Connections are rebuilt only after devices are laid
    ''' out. Conductor extensions then copy device connections, and external devices copy extension
    ''' connections, so this order must be kept.
    ''' </summary>
    Public Overrides Sub _apply_orientation()
        _check_undo()

        _draw_ways(FeederSide.One)
        _draw_ways(FeederSide.Two)
        _layout_dependents_devices(FeederSide.One)
        _layout_dependents_devices(FeederSide.Two)
        ' Device events are suppressed on both sides while connections are reset and restored
        ' afterwards.
        _devices._suppress_event = True                         'We will want to suppress events when resetting connections
        _devices_b._suppress_event = True
        _reset_connections(FeederSide.One)
        _reset_connections(FeederSide.Two)
        _devices._suppress_event = False
        _devices_b._suppress_event = False
        _reposition_conductor_extensions(FeederSide.One)
        _reposition_conductor_extensions(FeederSide.Two)
        _reposition_external_devices(FeederSide.One)
        _reposition_external_devices(FeederSide.Two)
    End Sub

    ''' <summary>
    ''' Each side-Two external device first takes its conductor extension's connection point. It is
    ''' moved to a phase-based midpoint and repositioned only when the group reports a phase for
    ''' that index. This assumes at least as many extension connections as external devices.
    ''' </summary>
    Public Overrides Sub _reposition_external_devices(Optional side As FeederSide = FeederSide.One)
        _check_undo()

        If side = FeederSide.One Then
            MyBase._reposition_external_devices(side)
            Exit Sub
        End If

        Dim _general_phase
        For i = 0 To _external_devices_b.Count - 1
            _external_devices_b._connections(i) = _conductor_extensions_b._connections(i)
            _general_phase = ref.Group._phase_of(i, FeederSide.Two)
            If _general_phase IsNot Nothing Then
                _external_devices_b._connections(i) = CType(_midpt(i, _conductor_extensions_b._connections, CType(_general_phase, Integer)), gPoint)
                _external_devices_b._reposition(i)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Each side-Two conductor extension takes the connection point of the device at the same
    ''' index, so devices must be connected first.
    ''' </summary>
    Public Overridable Overloads Sub _reposition_conductor_extensions(Optional side As FeederSide = FeederSide.One)
        _check_undo()

        If side = FeederSide.One Then
            MyBase._reposition_conductor_extensions(side)
            Exit Sub
        End If
        For i = 0 To _conductor_extensions_b.Count - 1
            _conductor_extensions_b._connections(i) = _devices_b._connections(i)
            _conductor_extensions_b._reposition(i)
        Next
    End Sub

    ''' <summary>
    ''' Side Two resets along _top using the horizontal axis and the side-Two collections. Update
    ''' runs for either side.
    ''' </summary>
    Public Overrides Sub _reset_connections(Optional side As FeederSide = FeederSide.One)
        _check_undo()
        If side = FeederSide.One Then
            MyBase._reset_connections(side)
        ElseIf side = FeederSide.Two Then
            _reset_connections(_top, _horizontal, _ways_b, _devices_b,
                                              _external_devices_b)
        End If

        Update()
    End Sub
    ''' <summary>
    ''' This single-index reset runs without suppressing events. Compare
    ''' _reset_connections_suppress_event, which passes True.
    ''' </summary>
    Public Overrides Sub _reset_connections(index As UInteger, Optional side As FeederSide = FeederSide.One)
        _check_undo()
        If side = FeederSide.One Then
            MyBase._reset_connections(index, side)
        ElseIf side = FeederSide.Two Then
            _reset_connections(_top, _horizontal, index, _ways_b, _devices_b, _external_devices_b, False)
        End If
        Update()
    End Sub
    ''' <summary>
    ''' Side Two is reset before the base resets its own connections.
    ''' </summary>
    Public Overrides Sub _reset_all_connections()
        _check_undo()
        _reset_connections(FeederSide.Two)

        MyBase._reset_all_connections()
    End Sub
    ''' <summary>
    ''' This behaves like the single-index reset above, but with events suppressed during the reset.
    ''' </summary>
    Public Overrides Sub _reset_connections_suppress_event(index As UInteger, Optional side As FeederSide = FeederSide.One)
        _check_undo()
        If side = FeederSide.One Then
            MyBase._reset_connections_suppress_event(index, side)
        ElseIf side = FeederSide.Two Then
            _reset_connections(_top, _horizontal, index, _ways_b, _devices_b, _external_devices_b, True)
        End If


        Update()
    End Sub

    ''' <summary>
    ''' A side-Two extension is reset to the internal connection point for its index rather than to
    ''' a device connection.
    ''' </summary>
    Public Overridable Sub _reset_conductor_extensions(index As UInteger, Optional side As FeederSide = FeederSide.One)
        _check_undo()
        If side = FeederSide.One Then
            MyBase._reset_conductor_extensions(index, side)
            Exit Sub
        End If
        _conductor_extensions_b._connections(index) = ConnectionInternal(index, side)
        _conductor_extensions_b._reposition(index)
    End Sub

    ''' <summary>
    ''' Side Two uses the shared CustomFeeder helper with the side-Two device collections, then
    ''' updates.
    ''' </summary>
    Public Overrides Sub _reset_connections_external_devices(index As UInteger, Optional side As FeederSide = FeederSide.One)
        _check_undo()
        If side = FeederSide.One Then
            MyBase._reset_connections_external_devices(index, side)
        ElseIf side = FeederSide.Two Then
            CustomFeeder._reset_connections_external_devices(index, _devices_b, _external_devices_b)
        End If
        Update()
    End Sub


End Class

End Namespace
