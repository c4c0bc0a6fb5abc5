' Handles the second side (side two) of a two-sided feeder. It subscribes the feeder to events
' from side-two devices, external devices and way shapes. Their clicks and hovers become
' grip-selection arrays, tagged FeederSide.Two, whose way or module indexes are shifted past the
' side-one way count. Side-aware overrides pass FeederSide.One to MyBase and run side-two work on
' the _b collections; several overrides call MyBase first and then add the side-two part. Most
' members that change state call _check_undo before anything else.
Imports System.Runtime.Serialization

Imports ElectricalOMCommon.Elements
Imports ElectricalOMMath

Imports PelmeRa.Primitives
Imports PelmeRa.Layouts

Imports MiviTro.Geometry

Namespace VDFTypes

Partial Public Class FeederPair
    Inherits MixedFeeder
    Implements ISerializable
    Implements IEnumerable(Of gPoint)

#Region "fields"

#End Region

#Region "hook handlers"

#Region "devices"

    ''' <summary>
    ''' Walks every module of the side-two devices. A collapsed module keeps its devices in
    ''' _store(i) rather than _devices(i), so those hidden devices still get their handlers through
    ''' _hook_handlers_b.
    ''' </summary>
    Protected Overridable Sub _hook_devices_b()

        _check_undo()

        If _devices_b IsNot Nothing Then

            For i As Integer = 0 To _devices_b._devices.Length - 1
                Dim list As LinkedList(Of BaseShape)
                If _devices_b.Collapsed(CUShort(i)) Then
                    list = _devices_b._store(i)
                Else
                    list = _devices_b._devices(i)
                End If
                ' For Each casts each BaseShape to Device, so a list element that is not a Device
                ' raises InvalidCastException here.
                For Each _device As Device In list

                    _hook_handlers_b(_device)

                Next
            Next

        End If

    End Sub

    ''' <summary>
    ''' Same walk as _hook_devices_b, applied to the side-two external devices and using their
    ''' collapsed store where a module is collapsed.
    ''' </summary>
    Protected Overridable Sub _hook_external_devices_b()

        _check_undo()

        If _external_devices_b IsNot Nothing Then

            For i As Integer = 0 To _external_devices_b._devices.Length - 1
                Dim list As LinkedList(Of BaseShape)
                If _external_devices_b.Collapsed(CUShort(i)) Then
                    list = _external_devices_b._store(i)
                Else
                    list = _external_devices_b._devices(i)
                End If
                For Each _device As Device In list

                    _hook_handlers_b(_device)

                Next
            Next

        End If

    End Sub

#End Region

#Region "ways"

    ''' <summary>
    ''' Clicks and hovers on a side-two way go to _Clicked_b and _Hovered_b, which turn the shape's
    ''' position in _ways_b into a feeder-wide way index.
    ''' </summary>
    Protected Overridable Sub _hook_handlers_shapes_b(ByVal shape As BaseShape)

        _check_undo()

        AddHandler shape.Clicked, AddressOf _Clicked_b
        AddHandler shape.Hovered, AddressOf _Hovered_b
        AddHandler shape.NeedsOuterECS, AddressOf _device_needs_outer_ecs_handler

    End Sub

    ''' <summary>
    ''' Must remove exactly the delegates added in _hook_handlers_shapes_b; a Nothing shape returns
    ''' before _check_undo runs.
    ''' </summary>
    Protected Overridable Sub _unhook_handlers_shapes_b(ByVal shape As BaseShape)
        If shape Is Nothing Then
            Exit Sub
        End If
        _check_undo()

        RemoveHandler shape.Clicked, AddressOf _Clicked_b
        RemoveHandler shape.Hovered, AddressOf _Hovered_b
        RemoveHandler shape.NeedsOuterECS, AddressOf _device_needs_outer_ecs_handler

    End Sub

#End Region

    ''' <summary>
    ''' buried devices and conductor extensions knows nothing about where they link to (which object that is). They just report
    ''' what happens with them via eventhandlers. This function takes care of the feeder for the reporting part of the devices+
    ''' conductor extensions. As soon as you create one complex you need to hook them up with feeder.
    ''' </summary>
    ''' <param name="device"></param>
    ''' <remarks></remarks>
    Public Overrides Sub _unhook_handlers_from_owner_internal(ByVal device As Device)

        ' The base call detaches the side-one handlers and _unhook_handlers_b then detaches the
        ' side-two ones, so the device is cleared whichever side it was hooked to.
        MyBase._unhook_handlers_from_owner_internal(device)

        _unhook_handlers_b(device)

    End Sub

    ''' <summary>
    ''' buried devices and conductor extensions knows nothing about where they link to (which object that is). They just report
    ''' what happens with them via eventhandlers. This function takes care of the feeder for the reporting part of the devices+
    ''' conductor extensions. As soon as you create one complex you need to hook them up with feeder.
    ''' </summary>
    ''' <param name="device"></param>
    ''' <remarks></remarks>
    Public Overridable Sub _hook_handlers_b(ByVal device As Device)

        _check_undo()

        ' Detaching comes before subscribing because VB AddHandler adds a new delegate every time;
        ' hooking a device twice without it would raise each of its events twice.
        _unhook_handlers_from_owner(device)

        AddHandler device._Clicked, AddressOf _Device_Clicked_b
        AddHandler device._Hovered, AddressOf _Device_Hovered_b

        AddHandler device.NeedsPreparation, AddressOf DeviceNeedsPreparationSideBHandler
        AddHandler device.NeedsBoundingBox, AddressOf _needs_bounding_box_handler
        AddHandler device.NeedsOuterECS, AddressOf _device_needs_outer_ecs_handler

    End Sub

    ''' <summary>
    ''' The RemoveHandler list mirrors the AddHandler list in _hook_handlers_b; removing a delegate
    ''' that is not subscribed has no effect.
    ''' </summary>
    Public Overridable Sub _unhook_handlers_b(ByVal device As Device)
        If device Is Nothing Then
            Exit Sub
        End If
        _check_undo()

        RemoveHandler device._Clicked, AddressOf _Device_Clicked_b
        RemoveHandler device._Hovered, AddressOf _Device_Hovered_b

        RemoveHandler device.NeedsPreparation, AddressOf DeviceNeedsPreparationSideBHandler
        RemoveHandler device.NeedsBoundingBox, AddressOf _needs_bounding_box_handler
        RemoveHandler device.NeedsOuterECS, AddressOf _device_needs_outer_ecs_handler

    End Sub

#End Region

#Region "layouts"

    ''' <summary>
    ''' Side-two module numbers are reported after the side-one ways. For example, with number_ways
    ''' = 12, module 3 on side two is reported as 15.
    ''' </summary>
    Protected Overridable Function _module_offset() As Integer

        Return number_ways

    End Function

    ''' <summary>
    ''' Empty hook that subclasses can override. It receives the selection array after p(0) and p(1)
    ''' are set and before the device index and side are filled in.
    ''' </summary>
    Protected Overridable Sub _grip_selection_adjustments_side_b(ByRef _grip_selection As Object)

    End Sub

    ''' <summary>
    ''' upon clicking of any device, this function is called indirectly by the click event of the particular device
    ''' and sends a signal back to baseapp. It does however calculate the indexes
    ''' of the device we are clicking in the list. It seems a lot of work to do for something so trivial. This function
    ''' may be moved to baseFeeder.
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overridable Sub _Device_Clicked_b(ByVal _click As PelmeRa.Primitives.Click, ByVal grip_selection() As Object, ByVal _shape As BaseShape)
        ' Implicit narrowing from BaseShape to Device; a shape that is not a Device fails here.
        Dim _device As Device = _shape

        ' Slot layout: p(0) holds the grip flags, p(1) the offset module index, p(2) the position
        ' inside that module's list, and p(3) the side.
        Dim p(3) As Object
        p(1) = _device._module + _module_offset()
        p(0) = grip_selection(0)
        _grip_selection_adjustments_side_b(p)

        ' A Bridge keeps only the incoming flags and module index; p(2) stays Nothing.
        If CType(_device, BaseShape).GetType Is GetType(Bridge) Then
        Else
            If Not _device._external Then
                p(2) = _devices_b._find_index(_device._module, _device)
            Else
                ' Flags are combined with Or, so ExternalDevice and EmptyDevice add to the
                ' incoming grip selection instead of replacing it.
                p(0) = p(0) Or GripSelection.ExternalDevice
                p(2) = _external_devices_b._find_index(_device._module, _device)
            End If
            If TypeOf _device Is EmptyDevice Then
                p(0) = p(0) Or GripSelection.EmptyDevice
            End If
        End If

        ' Every click from this handler is reported as coming from side two.
        p(3) = FeederSide.Two

        _RaiseClicked(_click, p, _device)

    End Sub

    ''' <summary>
    ''' A hover reports only the kind of shape (Bridge or Device); p(1) and p(2) stay Nothing, and
    ''' any exception is swallowed, so no hover is raised.
    ''' </summary>
    Protected Sub _Device_Hovered_b(ByVal grip_selection() As Object, ByVal _device As BaseShape)

        Try

            Dim p(2) As Object

            If CType(_device, BaseShape).GetType Is GetType(Bridge) Then
                p(0) = GripSelection.Bridge
            Else
                p(0) = GripSelection.Device
            End If

            _RaiseHovered(p)

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' clicking of incoming ways
    ''' </summary>
    ''' <param name="shape"></param>
    ''' <remarks></remarks>
    Protected Sub _Clicked_b(ByVal _click As PelmeRa.Primitives.Click, ByVal shape As BaseShape)

        ' The index is the shape's position in _ways_b plus _number_ways. For example, with 8
        ' side-one ways, the third side-two way (IndexOf 2) is reported as way 10.
        Dim p(2) As Object
        p(0) = GripSelection.Way
        Dim index As UInteger = CType(_ways_b.shapes.IndexOf(shape), UInteger)
        index += _number_ways
        p(1) = index

        _RaiseClicked(_click, p, shape)

    End Sub

    Protected Sub _Hovered_b(ByVal shape As BaseShape)

        Try

            Dim p(2) As Object
            p(0) = GripSelection.Way
            ' A shape that is missing from _ways_b gives IndexOf -1; converting that to UInteger
            ' overflows under default checking, and the Catch below then drops the hover.
            Dim index As UInteger = CType(_ways_b.shapes.IndexOf(shape), UInteger)
            index += _number_ways
            p(1) = index

            _RaiseHovered(p)

        Catch ex As Exception

        End Try

    End Sub

#End Region

#Region "figures with dependent objects"

    ''' <summary>
    ''' Dependents of side-one figures are laid out below (Algo._bottom) and those of side-two
    ''' figures above (Algo._top); any other side value does nothing.
    ''' </summary>
    Public Overrides Sub _layout_dependents_figure(ByVal figure As CustomFigure, Optional ByVal side As FeederSide = FeederSide.One)

        Select Case side

            Case FeederSide.One

                figure._layout_dependents_figure(Algo._bottom)

            Case FeederSide.Two

                figure._layout_dependents_figure(Algo._top)

        End Select

    End Sub

#End Region

#Region "placeholder and spares"

    ''' <summary>
    ''' For side two, the method removes placeholders, non-SPD cables, incomer pairs and
    ''' cable-dependent devices from the external device list at index. It returns True when any
    ''' placeholder, cable or incomer removal happened.
    ''' </summary>
    Public Overrides Function _restore_external_devices(ByVal index As UShort, Optional ByVal side As FeederSide = FeederSide.One) As Boolean

        _check_undo()

        Select Case side

            Case FeederSide.One

                Return MyBase._restore_external_devices(index)

            Case Else

                ' ElementAtOrDefault yields Nothing for an index past the end, and the method then
                ' returns False.
                Dim list As LinkedList(Of BaseShape) = _external_devices_b.ElementAtOrDefault(CInt(index))
                If list IsNot Nothing Then
                    Dim i As Integer
                    Dim test As Boolean = False
                    Dim found As Boolean = False
                    Dim _need_remove_cable As Boolean = False
                    ' First pass: records whether the list holds any Cable that is not an
                    ' SPDCable, so that placeholder removal knows whether the devices after it
                    ' belong to a cable that is being removed.
                    For i = list.Count - 1 To 0 Step -1
                        If TypeOf (list.ElementAtOrDefault(i)) Is Cable AndAlso (Not TypeOf (list.ElementAtOrDefault(i)) Is SPDCable) Then
                            _need_remove_cable = True
                            Exit For
                        End If
                    Next i
                    ' Second pass runs from the last element down, so removing the element at i
                    ' shifts only positions that were already visited. The bound was taken before
                    ' any removal.
                    For i = list.Count - 1 To 0 Step -1
                        If TypeOf (list.ElementAtOrDefault(i)) Is Placeholder Then
                            If i < 0 Then
                                i = 0
                            End If
                            _remove_device_at(_external_devices_b, index, CUShort(i), side)
                            test = True
                            ' After a placeholder is removed, found turns on only if a non-SPD
                            ' cable exists. The lower elements then go through the found branch
                            ' until a cable is reached.
                            found = _need_remove_cable
                        ElseIf TypeOf (list.ElementAtOrDefault(i)) Is Cable AndAlso (Not TypeOf (list.ElementAtOrDefault(i)) Is SPDCable) Then
                            If i < 0 Then
                                i = 0
                            End If
                            _remove_device_at(_external_devices_b, index, CUShort(i), side)
                            test = True
                            ' Reaching the cable ends the found run, so devices below it are kept.
                            found = False
                        ElseIf found Then
                            If (Not TypeOf (list.ElementAtOrDefault(i)) Is CPD) OrElse (Not TypeOf (list.ElementAtOrDefault(i)) Is RCD) OrElse (Not TypeOf (list.ElementAtOrDefault(i)) Is IncomerCPD) OrElse (Not TypeOf (list.ElementAtOrDefault(i)) Is IncomerRCD) OrElse (Not TypeOf (list.ElementAtOrDefault(i)) Is IncomerIsolator) Then
                                If i < 0 Then
                                    i = 0
                                End If
                                ' Removals in the found branch do not set test, so they alone do
                                ' not make the method return True.
                                _remove_device_at(_external_devices_b, index, CUShort(i), side)
                            End If

                        ElseIf TypeOf (list.ElementAtOrDefault(i)) Is Incomer Then
                            ' The incomer and the element just before it are removed together.
                            ' Example: for [A, Incomer] with i = 1, i becomes 0, the first removal
                            ' takes A, Incomer shifts to 0, and the second removal takes it.
                            i = i - 1
                            If i < 0 Then
                                i = 0
                            End If
                            _remove_device_at(_external_devices_b, index, CUShort(i), side)
                            _remove_device_at(_external_devices_b, index, CUShort(i), side)
                            test = True
                        End If
                    Next i
                    Return test
                End If

                Return False

        End Select

    End Function

    ''' <summary>
    ''' Runs _restore over every side-two way, from 0 to _number_ways_b - 1. It returns True if any
    ''' way reported a change; _do_layout starts as False.
    ''' </summary>
    Protected Overridable Function _remove_placeholders_side_two() As Boolean

        _check_undo()

        Dim _do_layout As Boolean
        For i = 0UI To _number_ways_b - 1UI
            ' Or rather than OrElse, so every way is restored even after one has returned True.
            _do_layout = _do_layout Or _restore(CUShort(i), FeederSide.Two)
        Next i

        Return _do_layout

    End Function

    Public Overrides Function _remove_placeholders() As Boolean

        _check_undo()

        ' Or rather than OrElse, so side two is cleared even when the base call already returned
        ' True.
        Return MyBase._remove_placeholders() Or _remove_placeholders_side_two()

    End Function

    Public Overrides Sub _update_spare_label(ByVal _label As String, ByVal _index As UInteger, Optional ByVal _side As FeederSide = FeederSide.One, Optional ByVal height As Double = -1)

        Select Case _side

            Case FeederSide.One

                MyBase._update_spare_label(_label, _index, _side, height)

            Case Else

                _check_undo()

                Dim idx As Object
                Dim _properties As LabelProperties = Nothing
                ' When Receiver._find_device reports a Spare in the external device list at
                ' _index, idx gives its position in that list.
                If Receiver._find_device(Of Spare)(_external_devices_b.ElementAtOrDefault(CInt(_index)), idx, _properties) Then
                    Dim _spare As BaseShape = _external_devices_b.ElementAtOrDefault(CInt(_index)).ElementAtOrDefault(CInt(idx))
                    _spare._apply_label_one(_label, True)
                    ' Height is applied only when positive; the default -1 keeps the label's
                    ' current height.
                    If height > 0 Then
                        _spare._label_one.Height = height
                    End If
                    ' Preparation is requested before Update so the new label text is taken into
                    ' account.
                    _spare._raise_needs_preparation()
                    _spare.Update()
                End If

        End Select


    End Sub

    Public Overrides Sub _update_spd_cable_label(ByVal _label As String, ByVal _index As UInteger, Optional ByVal _side As FeederSide = FeederSide.One, Optional ByVal height As Double = -1)

        Select Case _side
            Case FeederSide.One
                MyBase._update_spd_cable_label(_label, _index, _side, height)
            Case Else

                _check_undo()

                Dim idx As Object
                Dim _properties As LabelProperties = Nothing
                ' Same flow as _update_spare_label, but it looks for the first Cable in the
                ' external device list at _index.
                If Receiver._find_device(Of Cable)(_external_devices_b.ElementAtOrDefault(CInt(_index)), idx, _properties) Then
                    Dim _cable As BaseShape = _external_devices_b.ElementAtOrDefault(CInt(_index)).ElementAtOrDefault(CInt(idx))
                    _cable._apply_label_one(_label, True)
                    If height > 0 Then
                        _cable._label_one.Height = height
                    End If
                    _cable._raise_needs_preparation()
                    _cable.Update()
                End If

        End Select

    End Sub

#End Region

#Region "managing of collapsed/expanded external devices"

    ''' <summary>
    ''' Side-two collapse order: devices (with their event suppressed), conductor extensions,
    ''' connection reset, external devices, then extensions. Only the external devices receive a
    ''' Collapser, a square sized from the way's _collapse_size.
    ''' </summary>
    Public Overrides Sub _collapse(ByVal idx As UShort, Optional ByVal side As FeederSide = FeederSide.One)

        _check_undo()

        Select Case side

            Case FeederSide.One

                MyBase._collapse(idx, side)

            Case FeederSide.Two

                Dim _colI As BaseShape = _ways_b.shapes(idx)
                Dim size As Double = _colI._collapse_size
                Dim _box As Box = _colI.BoundingBox
                Dim _collapser As New Collapser(size, size)

                ' _suppress_event is set only for the duration of the devices' collapse so it
                ' raises no event of its own.
                _devices_b._suppress_event = True
                _devices_b._collapse(idx, Nothing)
                _devices_b._suppress_event = False

                _conductor_extensions_b._collapse(idx, Nothing)

                _reset_connections_suppress_event(idx, side)

                _external_devices_b._collapse(idx, _collapser)

                _collapse_extensions_internal(idx, side)

                Update()

        End Select


    End Sub

    ''' <summary>
    ''' Expanding side two reverses the collapse roughly: external devices first, then devices, then
    ''' extensions. Update runs after the Select for either side.
    ''' </summary>
    Public Overrides Sub _expand(ByVal idx As UShort, Optional ByVal side As FeederSide = FeederSide.One)

        _check_undo()

        Select Case side

            Case FeederSide.One

                MyBase._expand(idx, side)

            Case FeederSide.Two

                _external_devices_b._expand(idx)

                _devices_b._expand(idx)

                _expand_extensions_internal(idx, side)

        End Select

        Update()

    End Sub

#End Region

#Region "prepare"

    ''' <summary>
    ''' Always returns False.
    ''' </summary>
    Public Overrides Function _has_labels_affecting_layout() As Boolean

        Dim has_fixed_labels As Boolean = False

        Return has_fixed_labels

    End Function

#End Region

#Region "labels"

    Protected Overrides Sub _add_spare_labels_to_box(ByVal _box As Box)

        ' The base adds the side-one spare labels; the helper then adds the Spare labels of the
        ' side-two external devices.
        MyBase._add_spare_labels_to_box(_box)

        Helper._add_device_labels_to_box(Of Spare)(_box, _external_devices_b, False)

    End Sub

    Protected Overrides Sub _add_placeholder_labels_to_box(ByVal _box As Box)

        MyBase._add_placeholder_labels_to_box(_box)

        ' Same pattern as the spare labels, but for Placeholder devices on side two.
        Helper._add_device_labels_to_box(Of Placeholder)(_box, _external_devices_b, False)

    End Sub

#End Region

#Region "change phase"

    ''' <summary>
    ''' new phase for side two, so we need to check the DC item
    ''' </summary>
    ''' <param name="_phase"></param>
    ''' <remarks></remarks>
    Protected Overridable Sub _change_phase_side_b(ByVal _phase As String)

        ' On a split-phase distribution board, side-two ways are only relabelled and no phase is
        ' applied. Otherwise each side-two way gets _phase plus a DC flag: the element's DC value,
        ' replaced by _TransformerInverter when the node is a db. A phase-to-phase element that is
        ' not a transformer uses PhPhString instead of _phase.
        _check_undo()

        Dim p As Boolean = False
        If ref IsNot Nothing AndAlso TypeOf ref.TreeNode Is ElectricalOMCommon.db AndAlso CType(ref.TreeNode, ElectricalOMCommon.db).IsSplitPhase() Then

            _label_ways(FeederSide.Two)

        Else

            If ref IsNot Nothing AndAlso ref.TreeNode IsNot Nothing AndAlso TypeOf ref.TreeNode Is ElectricalOMCommon.element Then

                p = CType(ref.TreeNode, ElectricalOMCommon.element).DC
                'We calculate the inverter as dc we need to display also phase
                If TypeOf ref.TreeNode Is ElectricalOMCommon.db Then
                    p = CType(ref.TreeNode, ElectricalOMCommon.db)._TransformerInverter
                End If
                If CType(ref.TreeNode, ElectricalOMCommon.element).IsPhPh() Then
                    If Not CType(ref.TreeNode, ElectricalOMCommon.db).IsTransformer Then
                        _phase = CType(ref.TreeNode, ElectricalOMCommon.element).PhPhString()
                    End If
                End If

            End If

            For Each _way As LabelRectangle In _ways_b.shapes
                _way._change_phase(_phase, p, "")
            Next

            Update()

        End If

    End Sub

    Protected Overrides Sub _change_phase_internal(ByVal _phase As String)

        ' The base applies the phase to side one before side two is updated.
        MyBase._change_phase_internal(_phase)

        _change_phase_side_b(_phase)

    End Sub

#End Region

#Region "scaling labels"

    ''' <summary>
    ''' Rescales each side-two way label in place.
    ''' </summary>
    Protected Overridable Sub _scale_labels_side_two()

        For Each way As LabelRectangle In _ways_b.shapes
            way._scale_label()
        Next

    End Sub

    Public Overrides Sub _scale_labels()

        MyBase._scale_labels()

        _scale_labels_side_two()

    End Sub

#End Region

#Region "alternating labels"

    Public Overrides Sub _label_ways_alternating(Optional ByVal side As FeederSide = FeederSide.One)

        ' In presentation mode the method exits before _check_undo, so nothing is recorded or
        ' relabelled.
        If _presentation_mode Then Exit Sub

        _check_undo()

        Select Case side
            Case FeederSide.One
                MyBase._label_ways_alternating(FeederSide.One)
            Case Else
                ' Node numbering starts at 1 for single phase and at 3 for L1L2L3. node is the
                ' number of ways between extra jumps: 1 for L1, L2 or L3 and 3 otherwise; phasela
                ' is set only for the single phases.
                Dim _start_node As UInteger = 1
                Dim _phase As Phase = CType(ref.Phase, Phase)
                If _phase = Phase.L1L2L3 Then
                    _start_node = 3
                End If
                Dim label As String
                Dim pn As Boolean
                Dim phasela As String
                Dim node As UInteger
                Select Case _phase
                    Case Phase.L1, Phase.L2, Phase.L3
                        node = 1
                        pn = True
                        Select Case _phase
                            Case Phase.L1
                                phasela = GetPhaseLabelL1()
                            Case Phase.L2
                                phasela = GetPhaseLabelL2()
                            Case Phase.L3
                                phasela = GetPhaseLabelL3()
                        End Select
                    Case Else
                        node = 3

                End Select
                Dim counter As Integer = 0
                Dim position As Integer = 0
                For i As Integer = 0 To _ways_b.shapes.Count - 1
                    ' WayShapes is addressed with the feeder-wide index, which is the side-two
                    ' position plus _number_ways.
                    Dim _way As LabelRectangle = WayShapes(CUInt(i + _number_ways), FeederSide.Two)
                    _way._layout_dependents_figure(Algo._bottom)
                    ' counter cycles 0, 1, 2: at 0 the way gets its custom or generated label, and
                    ' at 1 and 2 the label is cleared. It leaves 0 only when a qualifying
                    ' three-phase circuit is found, so that circuit's two following ways are
                    ' blank.
                    If counter = 0 Then
                        If _way._customText IsNot Nothing Then
                            _way._apply_label_one(_way._customText, True)
                        Else
                            label = get_way_label_text(CInt(i + _number_ways), phasela, True, pn, _start_node)
                            _way._apply_label_one(label, True)
                        End If
                        Dim _group As LayoutOM = ref.Group
                        If _group.Small3ph Then
                            Dim _aindex As Integer = i
                            ' The group is asked for the circuit at _aindex and at _aindex +
                            ' _number_ways. Both must be L1L2L3, and an acting ExtensionBoard at
                            ' _aindex blocks the blank pair.
                            Dim found1 As CircuitOM = CType(_group, ExposedGroupOM)._circuit_extended(CUInt(_aindex))
                            If found1 IsNot Nothing AndAlso found1.Phase = Phase.L1L2L3 Then
                                Dim allowed_3 As Boolean = False
                                If TypeOf found1.Internal Is ExtensionBoard AndAlso CType(found1, LayoutOM)._acting_extension Then
                                    allowed_3 = False
                                Else
                                    Dim found2 As CircuitOM = CType(_group, ExposedGroupOM)._circuit_extended(CUInt(_aindex + _number_ways))
                                    If found2 IsNot Nothing AndAlso found2.Phase = Phase.L1L2L3 Then
                                        allowed_3 = True

                                    End If
                                    If allowed_3 Then
                                        counter = 1
                                    End If
                                End If
                            End If
                        End If


                    ElseIf counter = 1 Then
                        _way._apply_label_one("", True)
                        counter = 2
                    Else
                        _way._apply_label_one("", True)
                        counter = 0
                    End If
                    ' Worked numbers: for single phase starting at 1, each way adds 1 and then 1
                    ' more, giving 1, 3, 5. For L1L2L3 starting at 3, each way adds 1 and every
                    ' third way adds 3 more, giving 3, 4, 5, 9, 10, 11.
                    _start_node += 1UI
                    position += 1
                    If position Mod node = 0 Then
                        If _phase = Phase.L1L2L3 Then
                            _start_node += 3UI
                        Else
                            _start_node += 1UI
                        End If
                    End If
                Next
                ' Labels are rescaled after the update because their size depends on the new text.
                _do_update()
                For Each _way As LabelRectangle In _ways_b.shapes
                    _way._scale_label()
                Next


        End Select


    End Sub

#End Region

End Class

End Namespace
