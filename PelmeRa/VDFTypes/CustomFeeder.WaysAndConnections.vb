' Builds the visible text for each way rectangle of a feeder symbol, hides ways, and keeps each
' way's connection points in step with its rectangle. Both labelling routines first work out a
' constant phase string for single-phase feeders, then pass each way's index to
' get_way_label_text, which picks one naming scheme from the circuit, the board and the phase. On
' small three-phase groups, a circuit with phase L1L2 uses up three ways, so the ways after it are
' skipped or blanked. _draw_ways rebuilds the way collection and then calls visibility, layout,
' labelling and preparation in a fixed order. The _reset_connections overloads turn way boxes into
' device connection points and copy them to the external devices.
Imports ElectricalOMCommon
Imports PelmeRa.Layouts
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes
Imports MiviTro.Geometry
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdPrimaries
Imports Wintellect.PowerCollections

Namespace VDFTypes
Partial Public Class CustomFeeder
	Inherits CustomSymbol

    ''' <summary>
    ''' Labels ways with a three-state parity counter. A way carrying a three-ways L1L2 circuit gets
    ''' its text, and the next two ways get empty labels. It also passes a running counter to
    ''' get_way_label_text in place of the plain way index.
    ''' </summary>
    Public Overridable Sub _label_ways_alternating(Optional side As FeederSide = FeederSide.One) Implements Primitives.DeviceManager._label_ways_alternating
        If _presentation_mode Then Exit Sub

        _check_undo()

        Dim layout As Layouts.Algo.Relative = Layouts.Algo._bottom
        ' Only the phase of the referenced element is used here. The side argument matters only
        ' for the FeederPair test further down.
        Dim PH As ElectricalOMCommon.Elements.Phase = _
        CType(ref.Phase, ElectricalOMCommon.Elements.Phase)
        Dim phase_constant As Boolean
        Dim steps As UInteger
        Dim phase_constant_label_text As String

        ' A single phase (L1, L2 or L3) keeps one phase label for every way and moves the counter
        ' in steps of one. Any other phase groups ways by three, and phase_constant_label_text
        ' stays Nothing, so get_way_label_text works out the phase itself.
        Select Case PH
            Case ElectricalOMCommon.Elements.Phase.L1, ElectricalOMCommon.Elements.Phase.L2, ElectricalOMCommon.Elements.Phase.L3
                steps = 1
                phase_constant = True
                Select Case PH
                    Case ElectricalOMCommon.Elements.Phase.L1
                        phase_constant_label_text = GetPhaseLabelL1()
                    Case ElectricalOMCommon.Elements.Phase.L2
                        phase_constant_label_text = GetPhaseLabelL2()
                    Case ElectricalOMCommon.Elements.Phase.L3
                        phase_constant_label_text = GetPhaseLabelL3()
                End Select
            Case Else
                steps = 3
        End Select
		
		' parity 0 means the way is labelled normally. 1 and 2 mean the first and second ways
		' after an L1L2 circuit, which are blanked before the counter returns to 0.
		Dim parity As Integer = 0
		Dim j As Integer = 0
		' Running index passed as alternating_w_index. get_way_label_text ignores it while it is
		' 0, so the first way always uses 1 + offset.
		Dim parity2 As Integer = 0
        For i As Integer = 0 To _ways.shapes.Count - 1
            ' Rectangles are always read from side One, whatever side is passed in.
            Dim lr As LabelRectangle = WayShapes(CUInt(i), FeederSide.One)
			lr._layout_dependents_figure(layout)
			If parity=0 Then
				' A custom text set on the rectangle wins over any computed label, but the
				' counters below still advance.
				If lr._customText IsNot Nothing Then
					lr._apply_label_one(lr._customText, True)
				Else
					Dim text = get_way_label_text(i, phase_constant_label_text, True, phase_constant, parity2)
					
					lr._apply_label_one(text, True)
				End If
				
				Dim gr = CType(ref.Group, LayoutOM)
				' Only small three-phase groups look for L1L2 circuits that take up three ways.
				If gr.Small3ph Then
                    Dim indGr As Integer = i
                    ' A lower-levelled feeder's local way index is mapped to the group's global
                    ' circuit index before the circuit lookup.
                    If TypeOf gr Is LeveledOM AndAlso Me IsNot Nothing AndAlso TypeOf Me Is LowerLeveledFeeder Then indGr = DirectCast(gr, LeveledOM)._fetch_index_global(CType(Me, LowerLeveledFeeder), i)

                    Dim circuit = gr._circuit_extended(indGr, False)
					If circuit IsNot Nothing AndAlso circuit.Phase = ElectricalOMCommon.Elements.Phase.L1L2 Then
						Dim bIsAcceptable As Boolean = True
						If TypeOf (circuit.Internal) Is ExtensionBoard AndAlso CType(circuit, LayoutOM)._acting_extension Then
							'only the main circuit knows and displays this text
							bIsAcceptable = False
						ElseIf TypeOf Me Is FeederPair Then
							bIsAcceptable = False
							If side = FeederSide.One Then
                                Dim circuit2 = gr._circuit_extended(indGr + _number_ways, False)
                                If circuit2 IsNot Nothing AndAlso circuit2.Phase = ElectricalOMCommon.Elements.Phase.L1L2 Then
                                    bIsAcceptable = True
                                End If
                            End If
                        End If
                        If bIsAcceptable Then parity = 1
					End If
				End If
			Else
				' The two ways after an accepted L1L2 circuit get empty text. That clears any
				' label left from an earlier run.
				If parity=1 Then
					lr._apply_label_one("", True)
					parity=2
				Else
					lr._apply_label_one("", True)
					parity=0
				End If
			End If
			j=j+1
			parity2=parity2+1
            ' Every step-th way adds an extra 3 for L1L2, or 1 otherwise. With steps 3 and L1L2,
            ' the counter passed runs 0, 1, 2, 6, 7, 8, 12. With steps 1 it runs 0, 2, 4, 6.
            If j Mod steps = 0 Then
                If PH = ElectricalOMCommon.Elements.Phase.L1L2 Then
                    parity2 += 3
                Else
                    parity2 += 1
                End If
            End If
        Next

        ' The update runs before scaling, so each label is scaled against the laid-out rectangle.
        _do_update()

        For Each lr As LabelRectangle In _ways.shapes
            lr._scale_label()
        Next

    End Sub
	''' <summary>
	''' Get text to be displayed in schematic symbol
	''' </summary>
	''' <param name="_w_index">Way index</param>
    ''' <param name="_ph_string">Phase string</param>
	''' <param name="IncludePhase">Include phase in label</param>
	''' <returns>Text to be displayed in schematic symbol</returns>
	''' <remarks>Way labels depend on phases and sometimes start with 2 (Phase 1: 1->1.L1, 2->1.L2, 3->1.L3, 4->2.L1, 5->2.L2, ...)</remarks>
    Public Overridable Function get_way_label_text(ByVal _w_index As Integer, ByVal _ph_string As String, ByVal IncludePhase As Boolean, ByVal phase_constant As Boolean, Optional ByVal alternating_w_index As Integer = -1) As String
        Dim txt As String = ""
        ' One-based label number, e.g. offset 0 and way 4 give 5. A positive alternating_w_index
        ' replaces it with offset + that counter, with no extra +1.
        Dim index As Integer = (1 + _ways_labels_offset) + _w_index
        If alternating_w_index > 0 Then index = _ways_labels_offset + alternating_w_index

        ' Stays True until one of the special naming cases below has set txt. Only then do the
        ' generic phase rules apply.
        Dim best As Boolean = True

        Dim circuit As CircuitOM = Nothing
		Dim tag As String = ""
		Dim grOM = CType(ref.Group, LayoutOM)
		Dim indGr As Integer = _w_index
        ' Same local-to-global index mapping as in the labelling routines.
        If TypeOf grOM Is LeveledOM AndAlso Not Me Is Nothing AndAlso TypeOf Me Is LowerLeveledFeeder Then indGr = DirectCast(grOM, LeveledOM)._fetch_index_global(CType(Me, LowerLeveledFeeder), _w_index)

        circuit = grOM._circuit_extended(indGr, False)

        Dim main_as_extension As Boolean = False
		' An extension board fed by an extension connection prefixes every label with the parent's
		' next_way and a dot, e.g. "3." + "1.L1".
		If TypeOf Me Is ExtensionBoard AndAlso TypeOf ref.TreeNode Is DistributionBoard _
			AndAlso CType(ref.TreeNode, DistributionBoard).IsExtensionConnection Then
			tag = CType(ref.TreeNode, DistributionBoard).next_way & "."
			' When the parent is also an extension connection, the phase suffix is dropped, unless
			' the board is split phase.
			If Not ref.TreeNode.Parent Is Nothing AndAlso TypeOf ref.TreeNode.Parent Is DistributionBoard AndAlso CType(ref.TreeNode.Parent, DistributionBoard).IsExtensionConnection Then
				If CType(ref.TreeNode, DistributionBoard).IsSplitPhase() = False Then
                    IncludePhase = False
                End If
            End If
        End If

        ' When the caller passes no phase string, it is worked out here the same way as in
        ' _label_ways. A board with phase-to-phase supply that is not a transformer uses its own
        ' phase-phase string. Multi-phase feeders leave it Nothing.
        If _ph_string Is Nothing Then
			Dim PH = ref.Phase
			Select Case PH
                Case ElectricalOMCommon.Elements.Phase.L1, ElectricalOMCommon.Elements.Phase.L2, ElectricalOMCommon.Elements.Phase.L3
                    phase_constant = True
                    If TypeOf ref.TreeNode Is DistributionBoard AndAlso CType(ref.TreeNode, DistributionBoard).IsPhPh AndAlso Not CType(ref.TreeNode, DistributionBoard).IsTransformer Then
                        _ph_string = CType(ref.TreeNode, DistributionBoard).PhPhString()
                    Else
						Select Case PH
                            Case ElectricalOMCommon.Elements.Phase.L1
                                _ph_string = GetPhaseLabelL1()
                            Case ElectricalOMCommon.Elements.Phase.L2
                                _ph_string = GetPhaseLabelL2()
                            Case ElectricalOMCommon.Elements.Phase.L3
                                _ph_string = GetPhaseLabelL3()
                        End Select
                    End If
            End Select
        End If

        If Not circuit Is Nothing Then
			Dim extch = CType(circuit.TreeNode, ElectricalOMCommon.element)
			main_as_extension = TypeOf circuit.Internal Is ExtensionBoard AndAlso CType(circuit, LayoutOM)._acting_extension
			' An L1L2 circuit in a small three-phase group is named by its group of three plus
			' "TP", whatever IncludePhase says. For example, index 4 gives 1 + Floor(3/3) = 2, so
			' the label is "2.TP".
			If grOM.Small3ph AndAlso circuit.Phase = ElectricalOMCommon.Elements.Phase.L1L2 AndAlso Not main_as_extension Then
				phase_constant = True
				_ph_string = "TP"
                txt = (1 + Math.Floor((index - 1) / 3)).ToString() & "." & _ph_string
                best = False
            ElseIf extch.IsPhPh AndAlso TypeOf ref.TreeNode Is DistributionBoard AndAlso CType(ref.TreeNode, DistributionBoard).isSwitchboard() Then

				' Switchboard with a phase-phase circuit: the plain index, then "L1NL2" for a
				' three-wire split-phase circuit board, or that element's own phase-phase string.
				txt = index.ToString()
				
				If IncludePhase Then
					txt = txt & "." & If(TypeOf extch Is DistributionBoard AndAlso CType(extch, DistributionBoard).IsSplitPhase3W() = True, "L1NL2", extch.PhPhString())
                End If

                best = False
				
			ElseIf TypeOf ref.TreeNode Is DistributionBoard AndAlso CType(ref.TreeNode, DistributionBoard).IsSplitPhase Then

				' Split-phase board with a circuit: the circuit's colour picks the phase. Black
				' gives L2, and any other colour gives L1.
				txt = index.ToString()

				If IncludePhase Then
					If extch.Color = Color.Black Then
						txt = txt & "." & GetPhaseLabelL2()
                    Else
                        txt = txt & "." & GetPhaseLabelL1()
                    End If
                End If

                best = False

            ElseIf TypeOf ref.TreeNode Is DistributionBoard AndAlso CType(ref.TreeNode, DistributionBoard).IsTransformer Then
                ' Transformer board: Sienna gives L1, Black gives L2 and Gray gives L3. Any other
                ' colour leaves only the number.
                txt = index.ToString()
                If IncludePhase Then
                    If extch.Color = Color.Sienna Then
                        txt = txt & "." & GetPhaseLabelL1()
                    ElseIf extch.Color = Color.Black Then
                        txt = txt & "." & GetPhaseLabelL2()
                    ElseIf extch.Color = Color.Gray Then
                        txt = txt & "." & GetPhaseLabelL3()
                    End If
                End If

                best = False

            End If
        End If

        If best Then
            If TypeOf ref.TreeNode Is DistributionBoard AndAlso CType(ref.TreeNode, DistributionBoard).IsSplitPhase Then
                txt = index.ToString()
                If IncludePhase Then
                    ' Split-phase board with no special case yet: the phase follows the index. Odd
                    ' indices (1, 3, 5) get L1 and even ones get L2. For example, index 4 gives
                    ' (3) Mod 2 = 1, so "4.L2".
                    If (index - 1) Mod 2 = 0 Then
                        txt = txt & "." & GetPhaseLabelL1()
                    Else
                        txt = txt & "." & GetPhaseLabelL2()
                    End If
                End If

                best = False
            End If
        End If
        If best Then
            ' A constant phase gives "index.phase", e.g. "7.L2". If _ph_string is still Nothing
            ' here, only the separator dot is appended.
            If phase_constant Then
                txt = index.ToString()
                If IncludePhase Then
                    txt = txt & "." & _ph_string
                End If
            Else
                ' Otherwise the ways form groups of three with rotating phases. For example, index
                ' 5 gives group 1 + Floor(4/3) = 2 and (4) Mod 3 = 1, so "2.L2".
                txt = (1 + Math.Floor((index - 1) / 3)).ToString()
                'index mod 3=1->L1
                'index mod 3=2->L2
                'index mod 3=0->L3
                If IncludePhase Then
                    Select Case (index - 1) Mod 3
                        Case 0
                            txt = txt & "." & GetPhaseLabelL1()
                        Case 1
                            txt = txt & "." & GetPhaseLabelL2()
                        Case 2
                            txt = txt & "." & GetPhaseLabelL3()
                    End Select
                End If
            End If
        End If
		
		' tag is empty except in the extension-board case above.
		Return tag & txt

    End Function
	''' <summary>
	''' Set ways text
	''' </summary>
	Public Overridable Sub _label_ways(Optional side As FeederSide = FeederSide.One) Implements Primitives.DeviceManager._label_ways
		' Does nothing in presentation mode. It returns before any undo check when there is no
		' reference or the tree node is not a DistributionBoard.
		If _presentation_mode Then Exit Sub
		
		If Me.ref Is Nothing OrElse Not TypeOf (Me.ref.TreeNode) Is DistributionBoard Then Return

        _check_undo()

		Dim layout As Layouts.Algo.Relative = Layouts.Algo._bottom
		Dim PH = ref.Phase
		Dim phase_constant As Boolean
		Dim phase_constant_string As String = Nothing
		' Same rule as in get_way_label_text: chained extension connections that are not split
		' phase get labels without a phase suffix.
		Dim way_number_phase = True
		If TypeOf Me Is ExtensionBoard AndAlso TypeOf ref.TreeNode Is DistributionBoard _
			AndAlso CType(ref.TreeNode, DistributionBoard).IsExtensionConnection Then
			If Not ref.TreeNode.Parent Is Nothing AndAlso TypeOf ref.TreeNode.Parent Is DistributionBoard AndAlso CType(ref.TreeNode.Parent, DistributionBoard).IsExtensionConnection Then
				If CType(ref.TreeNode, DistributionBoard).IsSplitPhase() = False Then
					way_number_phase = False
				End If
			End If
		End If

		' The phase string is worked out once here and passed to every way. Multi-phase feeders
		' leave it Nothing, so each call falls back to the rotating-phase scheme.
		Select Case PH
			Case ElectricalOMCommon.Elements.Phase.L1, ElectricalOMCommon.Elements.Phase.L2, ElectricalOMCommon.Elements.Phase.L3
				phase_constant = True
				If TypeOf ref.TreeNode Is DistributionBoard AndAlso CType(ref.TreeNode, DistributionBoard).IsPhPh AndAlso Not CType(ref.TreeNode, DistributionBoard).IsTransformer Then
					phase_constant_string = CType(ref.TreeNode, DistributionBoard).PhPhString()
				Else
					Select Case PH
						Case ElectricalOMCommon.Elements.Phase.L1
							phase_constant_string = GetPhaseLabelL1()
						Case ElectricalOMCommon.Elements.Phase.L2
							phase_constant_string = GetPhaseLabelL2()
						Case ElectricalOMCommon.Elements.Phase.L3
							phase_constant_string = GetPhaseLabelL3()
					End Select
				End If
		End Select

		' Unlike _label_ways_alternating, no counter is passed, so each way uses the plain 1 +
		' offset + i numbering.
		For i As Integer = 0 To _ways.shapes.Count - 1
			Dim lr As LabelRectangle = WayShapes(CUInt(i), FeederSide.One)
			lr._layout_dependents_figure(layout)
			If Not lr._customText Is Nothing Then
				lr._apply_label_one(lr._customText, True)
			Else
				Dim text = get_way_label_text(i, phase_constant_string, way_number_phase, phase_constant)
				lr._apply_label_one(text, True)
			End If

			Dim gr = CType(ref.Group, LayoutOM)
			If gr.Small3ph Then
                Dim indGr As Integer = i
                If TypeOf gr Is LeveledOM AndAlso Not Me Is Nothing AndAlso TypeOf Me Is LowerLeveledFeeder Then indGr = DirectCast(gr, LeveledOM)._fetch_index_global(CType(Me, LowerLeveledFeeder), i)

                Dim circuit = gr._circuit_extended(indGr, False)
				If Not circuit Is Nothing AndAlso circuit.Phase = ElectricalOMCommon.Elements.Phase.L1L2 Then
					Dim bIsAcceptable As Boolean = True
					If TypeOf (circuit.Internal) Is ExtensionBoard AndAlso CType(circuit, LayoutOM)._acting_extension Then
						'only the main circuit knows and displays this text
						bIsAcceptable = False
					ElseIf TypeOf Me Is FeederPair Then
						bIsAcceptable = False
						If side = FeederSide.One Then
							Dim circuit2 = gr._circuit_extended(indGr + _number_ways, False)
							If Not circuit2 Is Nothing AndAlso circuit2.Phase = ElectricalOMCommon.Elements.Phase.L1L2 Then
								bIsAcceptable = True
							End If
						End If
                    End If
					' Changing the For variable skips the next two ways. They keep whatever label
					' they already had, and the loop moves on to the way after them.
					If bIsAcceptable Then i = i + 2
				End If
			End If
		Next

		_do_update()

		For Each lr As LabelRectangle In _ways.shapes
			lr._scale_label()
		Next

	End Sub
    ''' <summary>
    ''' Hides ways 0 to _top - 1 when all ways are cleared or the index is in _ways_invisible. It
    ''' never makes a way visible again. _top must not exceed the shape count.
    ''' </summary>
    Protected Overridable Sub _set_way_visibility_restricted(ByVal _top As Integer, Optional ByVal _side As FeederSide = FeederSide.One)
        _check_undo()

        For i As Integer = 0 To _top - 1
            If (_has_clear_ways Or _ways_invisible.Contains(CType(i, UInteger))) Then
                CType(_ways.shapes(i), vdFigure).visibility = vdFigure.VisibilityEnum.Invisible
                _ways.shapes(i).Update()
            End If
        Next

    End Sub
    Protected Overridable Sub _set_way_visibility(Optional ByVal _side As FeederSide = FeederSide.One)
        _check_undo()

        ' Same hiding rule over _number_ways ways. Rebuilding the collection before this call is
        ' what brings hidden ways back.
        For i As Integer = 0 To CType(_number_ways - 1, Integer)
            If (_has_clear_ways Or _ways_invisible.Contains(CType(i, UInteger))) Then
                CType(_ways.shapes(i), vdFigure).visibility = vdFigure.VisibilityEnum.Invisible
                _ways.shapes(i).Update()
            End If
        Next

    End Sub
    ''' <summary>
    ''' The base feeder reports no way as special. Derived feeders can override this.
    ''' </summary>
    Public Overridable Function is_way_n(idx As Integer, Optional _side As FeederSide = FeederSide.One) As Boolean
        Return False
    End Function
    ''' <summary>
    ''' Draw ways
    ''' </summary>
    Public Overridable Sub _draw_ways(Optional ByVal side As FeederSide = FeederSide.One) Implements Primitives.DeviceManager._draw_ways
        _check_undo()

        ' Handlers come off before the figures are removed and go back on only after the
        ' collection is rebuilt and its visibility set.
        _unhook_shapes()

        _ways._remove_figure()
        _collection_from_existing(_ways, side)

        _set_way_visibility(side)

        _hook_shapes()

        ' Layout runs only when a standard circuit breadth has been worked out. Labelling and
        ' preparations follow either way.
        If _final_circuit_standard_breadth <> 0.0 Then
            _draw_ways(CType(Layouts.Algo._bottom, Layouts.Algo.Relative), _ways, _bounding_box(), _way_width, _final_circuit_standard_breadth)
        End If
        _label_ways(side)
        _preparations()
    End Sub
    ''' <summary>
    ''' Recomputes every way's connection point and moves its device there. _devices and
    ''' _external_devices need at least as many connection slots as there are way shapes.
    ''' </summary>
    Public Sub _reset_connections(ByVal _r As Layouts.Algo.Relative, ByVal _d As Layouts.Algo.Cumulative, ByVal _ways As Collection,
                                  ByVal _devices As LayoutDependentArrangement, ByVal _external_devices As LayoutDependentArrangement)
        _check_undo()
		
        For i As Integer = 0 To _ways.shapes.Count - 1
            Dim way_box As Box = CType(_ways.shapes(i), Rectangle).WorldBox
            ' The point is the layout origin of the way box, plus the cumulative origin, plus half
            ' the dynamic extent. With _bottom and _horizontal this lands somewhere along the box,
            ' and the exact spot depends on those algorithms.
            _devices._connections(i) = _r.OriginPoint(way_box) + _d._orig(way_box) + _d.DynamicPoint(way_box) / 2
            ' External devices get a new gPoint built from the device point rather than the same
            ' instance.
            _external_devices._connections(i) = New gPoint(_devices._connections(i))
            _devices._reposition(CType(i, UInt16))
        Next
		
    End Sub

    Public Overridable Sub _reset_connections(ByVal _r As Layouts.Algo.Relative, ByVal _d As Layouts.Algo.Cumulative, ByVal index As UInteger, ByVal _ways As Collection,
                                              ByVal _devices As LayoutDependentArrangement, ByVal _external_devices As LayoutDependentArrangement, Optional ByVal suppress As Boolean = False)

        ' An index past the last way is ignored without any undo check.
        If index < _ways.shapes.Count Then
            _check_undo()

            Dim way_box As Box = CType(_ways.shapes(CType(index, Integer)), Rectangle).WorldBox
            ' With suppress set, the device event is muted during the reposition. Afterwards the
            ' flag is always reset to False, even if it was already True before the call.
            If suppress Then _devices._suppress_event = True
            _devices._connections(CInt(index)) = _r.OriginPoint(way_box) + _d._orig(way_box) + _d.DynamicPoint(way_box) / 2
            _external_devices._connections(CInt(index)) = New gPoint(_devices._connections(CInt(index)))
            _devices._reposition(CType(index, UInt16))
            _devices._suppress_event = False
        End If
    End Sub
	''' <summary>
	''' Copies one device connection point to the external device at the same index and repositions
	''' that device. No bounds check is made.
	''' </summary>
	Public Shared Sub _reset_connections_external_devices(ByVal index As UInteger, ByVal _devices As LayoutDependentArrangement, ByVal _external_devices As LayoutDependentArrangement)
		_external_devices._connections(CInt(index)) = New gPoint(_devices._connections(CInt(index)))
		_external_devices._reposition(CType(index, UInt16))
	End Sub
    Public Overridable Sub _reset_connections(Optional ByVal side As FeederSide = FeederSide.One) Implements Primitives.DeviceManager._reset_connections
        _check_undo()

        ' Every per-feeder reset uses the bottom relative layout and horizontal cumulative layout,
        ' then updates the symbol. The side argument is not used.
        _reset_connections(CType(Layouts.Algo._bottom, Layouts.Algo.Relative), CType(Layouts.Algo._horizontal,
                                                                                        Layouts.Algo.Cumulative), _ways, _devices, _external_devices)
        Me.Update()
    End Sub
    ''' <summary>
    ''' Resets every way's connections through the side-One overload.
    ''' </summary>
    Public Overridable Sub _reset_all_connections()
        _check_undo()
        _reset_connections(FeederSide.One)
    End Sub
    Public Overridable Sub _reset_connections(ByVal index As UInteger, Optional ByVal side As FeederSide = FeederSide.One) Implements Primitives.DeviceManager._reset_connections
        _check_undo()
		
        _reset_connections(CType(Layouts.Algo._bottom, Layouts.Algo.Relative), CType(Layouts.Algo._horizontal, Layouts.Algo.Cumulative), index, _ways, _devices, _external_devices)
		
		Me.Update()
    End Sub
    ''' <summary>
    ''' Same as the single-index reset, but the device event stays muted while it moves.
    ''' </summary>
    Public Overridable Sub _reset_connections_suppress_event(ByVal index As UInteger, Optional ByVal side As FeederSide = FeederSide.One) Implements Primitives.DeviceManager._reset_connections_suppress_event
        _check_undo()

        _reset_connections(CType(Layouts.Algo._bottom, Layouts.Algo.Relative), CType(Layouts.Algo._horizontal, Layouts.Algo.Cumulative), index, _ways, _devices, _external_devices, True)
		
		Me.Update()
    End Sub
    ''' <summary>
    ''' Refreshes only the external device from the current device point. The way geometry is not
    ''' read again.
    ''' </summary>
    Public Overridable Sub _reset_connections_external_devices(ByVal index As UInteger, Optional ByVal side As FeederSide = FeederSide.One) Implements Primitives.DeviceManager._reset_connections_external_devices
        _check_undo()

        _reset_connections_external_devices(index, _devices, _external_devices)

		Me.Update()
	End Sub
    Public Overridable Sub _reset_conductor_extensions(ByVal index As UInteger, Optional ByVal side As FeederSide = FeederSide.One)
        _check_undo()
        ' The conductor extension point comes from ConnectionInternal for that way and side. An
        ' index past the count is ignored.
        If _conductor_extensions._count > index Then
            _conductor_extensions._connections(CInt(index)) = ConnectionInternal(CUShort(index), side)
			
            _conductor_extensions._reposition(CType(index, UInt16))
        End If
    End Sub
    Public Overridable Sub _extension_connection(ByVal midx As UInt16, ByVal gp As gPoint, Optional ByVal side As FeederSide = FeederSide.One) Implements Primitives.DeviceManager._extension_connection
        _check_undo()

        ' An out-of-range index falls back to slot 0, which overwrites the first conductor
        ' extension point. The given gPoint is stored as-is and no reposition follows.
        If _conductor_extensions._connections.Length <= midx Then midx = 0
		_conductor_extensions._connections(CInt(midx)) = gp

	End Sub
	Public Overridable Sub _external_device_connection(ByVal midx As UInt16, ByVal gp As gPoint, Optional ByVal side As FeederSide = FeederSide.One) Implements Primitives.DeviceManager._external_device_connection
		_check_undo()

		' Same fallback to slot 0 for external devices, also without a reposition.
		If _external_devices._connections.Length <= midx Then midx = 0
		_external_devices._connections(CInt(midx)) = gp

	End Sub
	Public Overridable Sub _external_device_connection(ByVal midx As UInt16, Optional ByVal side As FeederSide = FeederSide.One)
        _check_undo()
		' Copies the device's point into the external device's slot when the index is within
		' range. It does not reposition the external device.
		If _external_devices._count > midx Then
            _external_devices._connections(midx) = New gPoint(_devices._connections(midx))
		End If
    End Sub

    Public Overridable Sub _unhook_device_handlers_from_list(ByVal list As LinkedList(Of BaseShape), Optional ByVal side As FeederSide = FeederSide.One)

        ' A Nothing list does nothing, not even the undo check.
        If Not list Is Nothing Then
            _check_undo()

            For Each _item As BaseShape In list
                ' Every item must be a Device, or the cast throws. Each one is unhooked and
                ' disposed, but it stays in the list.
                Dim s As Device = CType(_item, Device)
                _unhook_handlers(s)
                s.Dispose()
            Next

        End If
    End Sub
End Class
End Namespace
