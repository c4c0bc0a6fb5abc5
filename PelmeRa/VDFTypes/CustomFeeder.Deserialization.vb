' Rebuilds a feeder symbol from a serialization stream or from another feeder, and computes the
' cached boxes used for layout. The serialization constructor restores only the entries found in
' the stream. It then attaches one-shot Deserialized handlers that re-hook ways and devices and
' detach themselves once the child collections finish loading. Box building starts in
' _get_box_internal (insert bounds, first way, lowest visible device connection, symmetric
' padding). It then goes through _get_box or _get_box_a, which cache into _my_box or _my_box_a and
' can add label margins and transform by ECSMatrix. Reversal and origin changes keep the geometry
' and those caches in step.
Imports MiviTro.Geometry

Namespace VDFTypes
Partial Public Class CustomFeeder
	Inherits CustomSymbol
    Implements Primitives.DeviceManager

    ''' <summary>
    ''' Default way width assigned in _Defaults.
    ''' </summary>
    Private Const _arc_flash_label_gap As Double = 0.3
    ''' <summary>
    ''' Way indices whose devices still count toward the box in _add_devices_to_box even when the
    ''' way is listed in _ways_invisible.
    ''' </summary>
    Public _forced_visible_external_devices As New Wintellect.PowerCollections.OrderedSet(Of UInteger)
    ''' <summary>
    ''' Cap returned by _max_single_source_label_extent for phases that are not single phase; the
    ''' single-phase cap is 17.
    ''' </summary>
    Private Const _standard_max_single_source_label_extent As Double = 11
    Private Const _standard_max_single_source_label_extent_single_ph As Double = 17
    ''' <summary>
    ''' Serialized and copied with the feeder; 2.5 unless the stream or the source feeder supplies a
    ''' value.
    ''' </summary>
    Public height_scale As Double = 2.5
    Private width_extra As Double = 0

    ''' <summary>
    ''' Walks the entries actually present, so a field absent from an older stream keeps its
    ''' initializer or default value instead of making GetValue throw.
    ''' </summary>
    Public Sub New(info As Runtime.Serialization.SerializationInfo, context As Runtime.Serialization.StreamingContext)
        MyBase.new(info, context)
        For Each _entry In info
            If _entry.Name = "_ways" Then
                _ways = info.GetValue("_ways", GetType(Collection))
            ElseIf _entry.Name = "_hide_supply" Then
                _hide_supply = info.GetValue("_hide_supply", GetType(Boolean))
            ElseIf _entry.Name = "_orphand_source" Then
                _orphand_source = info.GetValue("_orphand_source", GetType(Boolean))
            ElseIf _entry.Name = "_ways_invisible" Then
                _ways_invisible = info.GetValue("_ways_invisible", GetType(Wintellect.PowerCollections.OrderedSet(Of UInteger)))
            ElseIf _entry.Name = "_forced_visible_external_devices" Then
                _forced_visible_external_devices = info.GetValue("_forced_visible_external_devices", GetType(Wintellect.PowerCollections.OrderedSet(Of UInteger)))
            ElseIf _entry.Name = "_number_ways" Then
                _number_ways = info.GetValue("_number_ways", GetType(UInteger))
            ElseIf _entry.Name = "_devices" Then
                _devices = info.GetValue("_devices", GetType(LayoutDependentArrangement))
            ElseIf _entry.Name = "_conductor_extensions" Then
                _conductor_extensions = info.GetValue("_conductor_extensions", GetType(LayoutDependentArrangement))
            ElseIf _entry.Name = "_external_devices" Then
                _external_devices = info.GetValue("_external_devices", GetType(LayoutDependentArrangement))
            ElseIf _entry.Name = "_reversed" Then
                _reversed = info.GetValue("_reversed", GetType(Boolean))
            ElseIf _entry.Name = "_minimum_extent" Then
                _minimum_extent = info.GetValue("_minimum_extent", GetType(Double))
            ElseIf _entry.Name = "_way_width" Then
                _way_width = info.GetValue("_way_width", GetType(Double))
            ElseIf _entry.Name = "_final_circuit_standard_breadth" Then
                _final_circuit_standard_breadth = info.GetValue("_final_circuit_standard_breadth", GetType(Double))
            ElseIf _entry.Name = "_label_rectangle" Then
                _label_rectangle = info.GetValue("_label_rectangle", GetType(LabelRectangle))
                ' Restored label rectangles are forced to bottom orientation and their labels are
                ' re-prepared for it, so any saved orientation is not reused.
                _label_rectangle._absolute_orientation = Layouts.Algo._bottom
                _label_rectangle._prepare_labels_for_orientation()
            ElseIf _entry.Name = "_alternate_label_rectangle" Then
                _alternate_label_rectangle = info.GetValue("_alternate_label_rectangle", GetType(LabelRectangle))
                _alternate_label_rectangle._absolute_orientation = Layouts.Algo._bottom
                _alternate_label_rectangle._prepare_labels_for_orientation()
            ElseIf _entry.Name = "_ways_labels_offset" Then
                _ways_labels_offset = info.GetValue("_ways_labels_offset", GetType(UInteger))
            ElseIf _entry.Name = "height_scale" Then
                height_scale = info.GetValue("height_scale", GetType(Double))
            ElseIf _entry.Name = "width_extra" Then
                width_extra = info.GetValue("width_extra", GetType(Double))
            ElseIf _entry.Name = "_way_height" Then
                _way_height = info.GetValue("_way_height", GetType(Double))
                ' Records that the height came from the stream, which stops
                ' _deserialized_callback_ways from inferring it from the way shapes.
                _way_height_saved = True
            ElseIf _entry.Name = "_width_extra_applied" Then
                _width_extra_applied = info.GetValue("_width_extra_applied", GetType(Double))
            ElseIf _entry.Name = "_reverse_label_orientation" Then
                _reverse_label_orientation = info.GetValue("_reverse_label_orientation", GetType(Boolean))
            ElseIf _entry.Name = "_reverse_label_two_orientation" Then
                _reverse_label_two_orientation = info.GetValue("_reverse_label_two_orientation", GetType(Boolean))
            ElseIf _entry.Name = "CustomWays" Then
                CustomWays = info.GetValue("CustomWays", GetType(Boolean))
            End If
        Next
        _load_arc_flash_label(info)
        ' The boxes are stored as strings behind _has_ flags; in this branch both flags are read
        ' without a presence check, so the stream must contain them or GetValue throws.
        If ElectricalOMCommon.Functions.BetaVersionOldOpening = False Then
            If info.GetValue("_has_my_box", GetType(Boolean)) Then _my_box = Serialization._deserialize_box(CType(info.GetValue("_my_box", GetType(String)), String))
            If info.GetValue("_has_my_box_a", GetType(Boolean)) Then _my_box_a = Serialization._deserialize_box(CType(info.GetValue("_my_box_a", GetType(String)), String))
        End If
        _connect_handlers()
        ' The three collections must already be assigned here. Each handler removes itself after
        ' its first call, so hooking happens once per load.
        AddHandler _ways.Deserialized, AddressOf _deserialized_callback_ways
        AddHandler _devices.Deserialized, AddressOf _deserialized_callback_devices
        AddHandler _external_devices.Deserialized, AddressOf _deserialized_callback_external_devices
        ' Fills in members that older streams may not contain, currently only the alternate label
        ' rectangle.
        _handle_empty_fields()
    End Sub

    Protected Overridable Sub _handle_empty_fields()
        If _alternate_label_rectangle Is Nothing Then _instantiate_alternate_label()
    End Sub

    Public Sub _deserialized_callback_external_devices(o As LinearArrangement)
        _hook_external_devices()
        RemoveHandler _external_devices.Deserialized, AddressOf _deserialized_callback_external_devices
    End Sub

    Public Sub _deserialized_callback_devices(o As LinearArrangement)
        _hook_devices()
        RemoveHandler _devices.Deserialized, AddressOf _deserialized_callback_devices
    End Sub

    ''' <summary>
    ''' Takes no parameter; relaxed delegate conversion still lets it handle the Deserialized event.
    ''' </summary>
    Public Sub _deserialized_callback_ways()
        _hook_shapes()
        ' When no way height was saved, the code infers it. If any rectangle in the ways has a
        ' height within 1e-7 of _hidden_way_height, that height is adopted and the search stops;
        ' otherwise _way_height is left unchanged.
        If _way_height_saved = False Then
            For Each _shape In _ways.shapes
                Dim _rectangle = TryCast(_shape, LabelRectangle)
                If _rectangle IsNot Nothing Then
                    If Math.Abs(_rectangle.Height - _hidden_way_height) < 0.0000001 Then
                        _way_height = _hidden_way_height
                        Exit For
                    End If
                End If
            Next
        End If
        RemoveHandler _ways.Deserialized, AddressOf _deserialized_callback_ways
    End Sub

    ''' <summary>
    ''' Updates internal devices, then external devices, then ways, and only then the base symbol.
    ''' </summary>
    Public Overrides Sub UpdateEverything()
        _update_devices(_devices)
        _update_devices(_external_devices)
        _update_ways(_ways)
        MyBase.UpdateEverything()
    End Sub

    ''' <summary>
    ''' Visits slots 0 to _number_ways - 1 and skips empty slots. The unsigned count minus one
    ''' widens to a signed type, so a count of zero gives -1 and the loop does not run.
    ''' </summary>
    Protected Sub _update_devices(_container As LayoutDependentArrangement)
        If _container IsNot Nothing Then
            For _index As Integer = 0 To _number_ways - 1
                ' This local shadows the _ways field; it holds one slot's list of shapes, not the
                ' way collection.
                Dim _ways = CType(_container(_index), ExtendedLinkedList(Of BaseShape))
                If _ways IsNot Nothing Then
                    For Each _way In _ways
                        _way.Update()
                    Next
                End If
            Next
        End If
    End Sub

    Protected Sub _update_ways(_container As Collection)
        If _container IsNot Nothing Then
            For Each _way In _container.shapes
                _way.Update()
            Next
        End If
    End Sub

    ''' <summary>
    ''' Relative layout follows the symbol's own orientation, while cumulative layout is always
    ''' horizontal.
    ''' </summary>
    Public Overridable ReadOnly Property RelativeLayout As Layouts.Algo.Relative Implements Primitives.DeviceManager.RelativeLayout
        Get
            Return _orientation
        End Get
    End Property

    Public Overridable ReadOnly Property CumulativeLayout As Layouts.Algo.Cumulative Implements Primitives.DeviceManager.CumulativeLayout
        Get
            Return Layouts.Algo._horizontal
        End Get
    End Property

    Public Overridable Property Reversed As Boolean
        Get
            Return _reversed
        End Get
        Set(value As Boolean)
            ' Parsed as (_reversed = value) = False, so the body runs only when the new value
            ' differs; assigning the current value leaves the geometry untouched.
            If _reversed = value = False Then
                _check_undo()
                Dim _rotation As New Matrix
                Dim _reverse = ECSMatrix.Clone
                _rotation.RotateYMatrix(Math.PI)
                ' First undoes the current ECS, then applies a half turn about Y combined with
                ' that saved ECS, mirroring the symbol in place without losing its placement.
                Transformby(_reverse.GetInvertion)
                Transformby(_rotation * _reverse)
                _reversed = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Temporarily swaps the contact, devices, conductor extensions and external devices for
    ''' default one-sided arrangements, and the ways for an empty collection. It then updates,
    ''' captures the bounding box, restores every original and updates again. The result is the
    ''' footprint of the bare feeder.
    ''' </summary>
    Public Overridable ReadOnly Property _Off_Box As Box Implements Primitives.DeviceManager._Off_Box
        Get
            Dim _contact_backup = _contact
            Dim _devices_backup = _devices
            Dim _conductor_extensions_backup = _conductor_extensions
            Dim _external_devices_backup = _external_devices
            Dim _ways_backup = _ways
            _contact = New LayoutDependentArrangement(1)
            _devices = _default_devices(number_ways, FeederSide.One)
            _conductor_extensions = _default_devices(number_ways, FeederSide.One)
            _external_devices = _default_devices(number_ways, FeederSide.One)
            _ways = New Collection
            Update()
            Dim _box As New Box(BoundingBox)
            _contact = _contact_backup
            _devices = _devices_backup
            _conductor_extensions = _conductor_extensions_backup
            _external_devices = _external_devices_backup
            _ways = _ways_backup
            Update()
            Return _box
        End Get
    End Property

    ''' <summary>
    ''' Updates the insert when it has no bounds yet, then returns the insert box with 1 passed to
    ''' AddWidth.
    ''' </summary>
    Public Overrides ReadOnly Property _BoxDB As Box
        Get
            If _insert.BoundingBox Is Nothing Then _insert.Update()
            Dim _box = _insert_box
            _box.AddWidth(1)
            Return _box
        End Get
    End Property

    ''' <summary>
    ''' Only the first way shape contributes, with the min corner of its bounds when _min is set and
    ''' the max corner otherwise. An empty collection leaves the box as it is.
    ''' </summary>
    Protected Sub _add_ways_to_box(_ways As Collection, _box As Box, _min As Boolean)
        Dim _shapes = _ways.shapes
        If _shapes.Count > 0 Then
            Dim ___box As Box = _shapes(0).BoundingBox
            Dim ___point As gPoint
            If _min Then
                ___point = ___box.Min
            Else
                ___point = ___box.Max
            End If
            _box.AddPoint(___point.Clone)
        End If
    End Sub

    ''' <summary>
    ''' For example, a single-phase supply allows a label extent of 17, any other phase 11.
    ''' </summary>
    Protected Overridable Function _max_single_source_label_extent(_ph As ElectricalOMCommon.Elements.Phase) As Double
        If PelmeRa.Elements.Functions._single_phase(_ph) = True Then
            Return _standard_max_single_source_label_extent_single_ph
        Else
            Return _standard_max_single_source_label_extent
        End If
    End Function

    ''' <summary>
    ''' Used by _expand_box_for_labels as a total margin split across both sides: a box spanning x 0
    ''' to 10 becomes -3 to 13.
    ''' </summary>
    Protected Overridable Function _max_label_extent() As Double
        Return 6
    End Function

    ''' <summary>
    ''' Likewise split in half: a box spanning y 0 to 4 becomes -1 to 5.
    ''' </summary>
    Protected Overridable Function _max_label_extent_height() As Double
        Return 2
    End Function

    Protected Overridable Sub _add_spare_labels_to_box(_box As Box)
        Helper._add_device_labels_to_box(Of Spare)(_box, _external_devices, True)
    End Sub

    Protected Overridable Sub _add_placeholder_labels_to_box(_box As Box)
        Helper._add_device_labels_to_box(Of Placeholder)(_box, _external_devices, True)
    End Sub

    Public Overridable Function _has_labels_affecting_layout() As Boolean
        Return False
    End Function

    ''' <summary>
    ''' Spare and placeholder labels on external devices are added first; the fixed margins then
    ''' grow whatever box results.
    ''' </summary>
    Protected Overridable Sub _expand_box_for_labels(_box As Box)
        _add_spare_labels_to_box(_box)
        _add_placeholder_labels_to_box(_box)
        _box.Min.x -= _max_label_extent() / 2
        _box.Max.x += _max_label_extent() / 2
        _box.Min.y -= _max_label_extent_height() / 2
        _box.Max.y += _max_label_extent_height() / 2
    End Sub

    ''' <summary>
    ''' _side is not used here; both sides resolve against _devices. No return type is declared, so
    ''' the result is typed Object.
    ''' </summary>
    Public Overridable Function _device_label_location(_index As Integer, _lindex As Integer, Optional _side As FeederSide = FeederSide.One)
        Return _device_label_location_internal(_devices, _index, _lindex)
    End Function

    Public Overridable Function _external_device_label_location(_index As Integer, _lindex As Integer, Optional _side As FeederSide = FeederSide.One)
        Return _device_label_location_internal(_external_devices, _index, _lindex)
    End Function

    Public Overridable Sub _move_device_label_at(_index As Integer, _lindex As Integer, _cursor_pos As gPoint, Optional _side As FeederSide = FeederSide.One)
        _move_device_label_internal(_devices, _index, _lindex, _cursor_pos)
    End Sub

    Public Overridable Sub _move_external_device_label_at(_index As Integer, _lindex As Integer, _cursor_pos As gPoint, Optional _side As FeederSide = FeederSide.One)
        _move_device_label_internal(_external_devices, _index, _lindex, _cursor_pos)
    End Sub

    ''' <summary>
    ''' Only the first external device connection point is added.
    ''' </summary>
    Protected Overridable Sub _add_appendages_to_box(_box As Box, Optional _side As FeederSide = FeederSide.One)
        _box.AddPoint(_external_devices._connections(0))
    End Sub

    ''' <summary>
    ''' Finds the single lowest connection point among ways that are visible or forced visible,
    ''' checking both external and internal devices. The initial flag makes the first candidate win
    ''' regardless of the insert's min y. For example, connections at y -2 and -5 add only the -5
    ''' point.
    ''' </summary>
    Protected Overridable Sub _add_devices_to_box(_box As Box)
        Dim _box_ As Box = _insert.BoundingBox
        Dim _min_y As Double = _box_.Min.y
        Dim _min As gPoint = Nothing
        Dim initial As Boolean = True
        For _index As Integer = 0 To _number_ways - 1
            If _ways_invisible.Contains(_index) = False OrElse _forced_visible_external_devices.Contains(_index) Then
                If _external_devices(_index).Count > 0 Then
                    Dim _p = _external_devices._connections(_index)
                    If _p.y < _min_y OrElse initial = True Then
                        _min_y = _p.y
                        _min = _p
                        initial = False
                    End If
                End If
                If _devices(_index).Count > 0 Then
                    Dim _p = _devices._connections(_index)
                    If _p.y < _min_y OrElse initial = True Then
                        _min_y = _p.y
                        _min = _p
                        initial = False
                    End If
                End If
            End If
        Next
        ' Nothing is added when no way had devices.
        If _min IsNot Nothing And Not initial Then _box.AddPoint(_min.Clone)
    End Sub

    ''' <summary>
    ''' Adds a point one unit below the insert's min corner and one above its max corner. An insert
    ''' from (0,0) to (4,3) therefore reaches at least y -1 and 4.
    ''' </summary>
    Protected Sub _add_padding_for_symmetry(_box As Box, _insert_box As Box)
        Dim _p0 = _insert_box.Min
        Dim _p1 = _insert_box.Max
        _box.AddPoint(New gPoint(_p0.x, _p0.y - 1, 0))
        _box.AddPoint(New gPoint(_p1.x, _p1.y + 1, 0))
    End Sub

    ''' <summary>
    ''' The snapshot order matters. ___boxDB and ___boxDb_Simple hold insert plus first way only,
    ''' while __boxDb and __boxDb_Simple also include devices and padding.
    ''' </summary>
    Protected Function _get_box_internal() As Box
        Dim _box As New Box
        If _insert.BoundingBox.IsEmpty Then _do_update()
        Dim x = _insert.BoundingBox
        _box.AddBox(x)
        _add_ways_to_box(_ways, _box, True)
        ___boxDB = New Box(_box)
        ___boxDb_Simple = New Box(_box)
        _add_devices_to_box(_box)
        _add_padding_for_symmetry(_box, x)
        __boxDb = New Box(_box)
        __boxDb_Simple = New Box(_box)
        Return _box
    End Function

    ''' <summary>
    ''' Also includes the first contact connection. With _finish false the box stays in local
    ''' coordinates without label margins.
    ''' </summary>
    Protected Overridable Function _get_box_a(Optional _finish As Boolean = True) As Box
        _my_box_a = _get_box_internal()
        _my_box_a.AddPoint(_contact._connections(0))
        If _finish Then
            _expand_box_for_labels(_my_box_a)
            _my_box_a.TransformBy(ECSMatrix)
        End If
        Return _my_box_a
    End Function

    ''' <summary>
    ''' _my_box refers to the same object that is then expanded and transformed, so the cache holds
    ''' the finished box when _finish is true.
    ''' </summary>
    Protected Overridable Function _get_box(Optional _finish As Boolean = True) As Box
        Dim _box = _get_box_internal()
        _my_box = _box
        If _finish Then
            _expand_box_for_labels(_box)
            _box.TransformBy(ECSMatrix)
        End If
        Return _box
    End Function

    ''' <summary>
    ''' Only in manual label mode. The first label's insertion point is mapped by the label's ECS
    ''' combined with the feeder's ECS, after the offset is replaced by a new point so translation
    ''' is not applied.
    ''' </summary>
    Protected Sub _add_label_rectangle_to_box_if_manual_mode(_box As Box)
        If LabelManualMode = True Then
            If _label_rectangle IsNot Nothing AndAlso _label_rectangle._label_one IsNot Nothing Then
                Dim _matrix_ = _label_rectangle.ECSMatrix.Clone
                Dim _matrix_outer = ECSMatrix.Clone
                Dim _total_transformation = _matrix_ * _matrix_outer
                Dim _point As New gPoint
                _total_transformation.Offset = New gPoint
                With _label_rectangle._label_one
                    _total_transformation.TransformPt(.InsertionPoint, _point)
                End With
                _box.AddPoint(_point)
            End If
        End If
    End Sub

    Protected Function _bounding_box_internal(_box As Box) As Box
        Return New Box(_box)
    End Function

    Public Overrides ReadOnly Property BoundingBox As Box Implements Primitives.DeviceManager.BoundingBox
        Get
            Return MyBase.BoundingBox
        End Get
    End Property

    ''' <summary>
    ''' Computes and caches the layout box on first use, and returns a copy each time.
    ''' </summary>
    Public Overridable Function BoundingBoxForLayout() As Box
        If _my_box_a Is Nothing Then
            Return _bounding_box_internal(_get_box_a())
        Else
            Return _bounding_box_internal(_my_box_a)
        End If
    End Function

    ''' <summary>
    ''' Returns a copy so callers cannot alter the cached box.
    ''' </summary>
    Public Overridable ReadOnly Property _Box As Box Implements Primitives.DeviceManager._Box
        Get
            If _my_box Is Nothing Then
                Return New Box(_get_box())
            Else
                Return New Box(_my_box)
            End If
        End Get
    End Property

    ''' <summary>
    ''' Moves both cached boxes by the same translation as the geometry, so they stay valid without
    ''' being recomputed.
    ''' </summary>
    Protected Overrides Sub _handle_change_of_origin_internal(_ff As gPoint, _translation As Matrix)
        MyBase._handle_change_of_origin_internal(_ff, _translation)
        If _my_box IsNot Nothing Then _my_box.TransformBy(_translation)
        If _my_box_a IsNot Nothing Then _my_box_a.TransformBy(_translation)
    End Sub

    ''' <summary>
    ''' The alternate label starts with its rectangle invisible.
    ''' </summary>
    Protected Sub _instantiate_alternate_label()
        _alternate_label_rectangle = New DBLabel
        _alternate_label_rectangle._rectangle_visibility = MiviTro.Professional.vdPrimaries.vdFigure.VisibilityEnum.Invisible
    End Sub

    Protected Overridable Sub _instantiate_label()
        _label_rectangle = New DBLabel
        _instantiate_alternate_label()
    End Sub

    ''' <summary>
    ''' Records an undo point, then resets ways, visibility sets, labels and sizes. Two ways are
    ''' created. An ExtensionBoard gets a minimum extent of 5 and any other feeder 10.
    ''' </summary>
    Public Sub _Defaults()
        _check_undo()
        _ways = New Collection
        _ways_invisible = New Wintellect.PowerCollections.OrderedSet(Of UInteger)
        _forced_visible_external_devices = New Wintellect.PowerCollections.OrderedSet(Of UInteger)
        _instantiate_label()
        _label_rectangle._hatch_properties()
        _alternate_label_rectangle._hatch_properties()
        _number_ways = 2
        If TypeOf (Me) Is ExtensionBoard Then
            _minimum_extent = 5
        Else
            _minimum_extent = 10.0#
        End If
        _way_width = _arc_flash_label_gap
        _final_circuit_standard_breadth = 1
    End Sub

    ''' <summary>
    ''' Recomputes the source's boxes first, so the copies reflect its current geometry rather than
    ''' stale caches.
    ''' </summary>
    Protected Sub _copy_boxes_from(cp As CustomFeeder)
        cp._get_box()
        If cp._my_box IsNot Nothing Then _my_box = New Box(cp._my_box)
        cp._get_box_a()
        If cp._my_box_a IsNot Nothing Then _my_box_a = New Box(cp._my_box_a)
    End Sub

    Public Sub New()
        MyBase.New()
        _Defaults()
        _initialize_devices()
    End Sub

    ''' <summary>
    ''' Unlike the single-argument copy constructor, this one copies _hide_supply and does not copy
    ''' the two reverse label orientation flags.
    ''' </summary>
    Public Sub New(cp As CustomFeeder, _placeholder As Object)
        MyBase.New(cp)
        CustomWays = cp.CustomWays
        _hide_supply = cp._hide_supply
        _reversed = cp._reversed
        _final_circuit_standard_breadth = cp._final_circuit_standard_breadth
        _way_width = cp._way_width
        _number_ways = cp._number_of_ways(FeederSide.One)
        _ways = cp._ways.Clone
        _ways_labels_offset = cp._ways_labels_offset
        height_scale = cp.height_scale
        width_extra = cp.width_extra
        _width_extra_applied = cp._width_extra_applied
        _way_height = cp._way_height
        _label_rectangle = cp._label_rectangle.Clone
        _alternate_label_rectangle = cp._alternate_label_rectangle.Clone
        _devices = cp._devices._clone()
        _external_devices = cp._external_devices._clone
        _conductor_extensions = cp._conductor_extensions._clone
        _minimum_extent = cp._minimum_extent
        _copy_arc_flash_label(cp)
        _copy_boxes_from(cp)
        ' The destination fields are passed ByRef and replaced with new sets, so later edits on
        ' either feeder do not affect the other.
        _copy_ordered_set(cp._ways_invisible, _ways_invisible)
        _copy_ordered_set(cp._forced_visible_external_devices, _forced_visible_external_devices)
        ' Hooks and handlers are attached only after every member has been copied, since they work
        ' on the new collections.
        _hook_shapes()
        _hook_devices()
        _hook_external_devices()
        _connect_handlers()
    End Sub

    Public Sub New(cp As CustomFeeder)
        MyBase.New(cp)
        CustomWays = cp.CustomWays
        _reversed = cp._reversed
        _final_circuit_standard_breadth = cp._final_circuit_standard_breadth
        _way_width = cp._way_width
        _number_ways = cp._number_of_ways(FeederSide.One)
        _ways = cp._ways.Clone
        _ways_labels_offset = cp._ways_labels_offset
        height_scale = cp.height_scale
        width_extra = cp.width_extra
        _width_extra_applied = cp._width_extra_applied
        _way_height = cp._way_height
        _label_rectangle = cp._label_rectangle.Clone
        _alternate_label_rectangle = cp._alternate_label_rectangle.Clone
        _devices = cp._devices._clone()
        _external_devices = cp._external_devices._clone
        _conductor_extensions = cp._conductor_extensions._clone
        _minimum_extent = cp._minimum_extent
        _reverse_label_orientation = cp._reverse_label_orientation
        _reverse_label_two_orientation = cp._reverse_label_two_orientation
        _copy_arc_flash_label(cp)
        _copy_boxes_from(cp)
        _copy_ordered_set(cp._ways_invisible, _ways_invisible)
        _copy_ordered_set(cp._forced_visible_external_devices, _forced_visible_external_devices)
        _hook_shapes()
        _hook_devices()
        _hook_external_devices()
        _connect_handlers()
    End Sub

    ''' <summary>
    ''' Builds a new set and adds each item of the source set in turn.
    ''' </summary>
    Protected Sub _copy_ordered_set(_from As Wintellect.PowerCollections.OrderedSet(Of UInteger), ByRef _to As Wintellect.PowerCollections.OrderedSet(Of UInteger))
        _to = New Wintellect.PowerCollections.OrderedSet(Of UInteger)
        For Each _item In _from
            _to.Add(_item)
        Next
    End Sub

    ''' <summary>
    ''' Takes the block's own bounds into the insert's coordinate system.
    ''' </summary>
    Public Overrides Function _bounding_box() As Box Implements Primitives.DeviceManager._bounding_box
        Dim _b As New Box(_insert.Block.BoundingBox)
        Dim _matrix As New Matrix(_insert.ECSMatrix)
        _b.TransformBy(_matrix)
        Return _b
    End Function

    ''' <summary>
    ''' Applies the insert transform first and then the feeder's ECS, giving the block bounds in
    ''' outer coordinates.
    ''' </summary>
    Public ReadOnly Property _insert_box As Box Implements Primitives.DeviceManager._insert_box
        Get
            Dim _box = _bounding_box()
            Dim _m0 = ECSMatrix.Clone
            _box.TransformBy(_m0)
            Return _box
        End Get
    End Property

End Class
End Namespace
