' Lays out a trunking section as a FeederPair whose ways are near-zero-size rectangles. Each way
' sits beside a pair of tap labels: one below the section for side one and one above it for side
' two, plus any extra pairs that ref.Group calls for, spaced apart by _tap_pair_pitch. Redrawing
' goes from _draw_ways through _draw_ways_internal, which recreates the ways, rebuilds and sizes
' the two primary labels, and positions both rows of ways. It then runs _preparations and
' _rebuild_extra_tap_pairs, which clone the primaries into the extra pairs, and last applies the
' stored hide flags. Extra pairs live in _extra_tap_labels as two-element arrays (index 0 side
' one, index 1 side two), are not serialized, and are rebuilt from the primaries. Clicks or hovers
' on any label record the pair in _clicked_tap_pair and raise the section's own events. Extending
' the section resizes the block and shifts labels, ways and devices by half the change in extent.
Imports System.Runtime.Serialization
Imports PelmeRa.Primitives
Imports PelmeRa.Primitives.Constants
Imports MiviTro.Geometry
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.Constants
Imports PelmeRa.VDFTypes

Namespace VDFTypes
''' <summary>
'''  Describes a busbar trunking section (BBTS). This is a special kind of busbar which serves only to deliver power to downstream circuits. This is not really a busbar; instead, it's a computational tool.
'''  Consists internally just of a bunch of taps.
''' </summary>
<Serializable>
Public Class BusBarTrunkingSection
    Inherits FeederPair
    Implements ISerializable
    ''' <summary>
    ''' Primary side-one tap label, which counts as tap pair 0. Each time it is replaced or cloned,
    ''' its click, hover and outer-ECS handlers are hooked again, and it is serialized.
    ''' </summary>
    Public _tap_label_a As TapLabel
    ''' <summary>
    ''' Primary side-two tap label, also pair 0; it is oriented with the mirror of the section's
    ''' orientation.
    ''' </summary>
    Public _tap_label_b As TapLabel
    ''' <summary>
    ''' When True, _set_taps_visibility hides the side-one ways and tap labels at the end of every
    ''' redraw. _Defaults starts it as True, so taps stay hidden until _make_taps_appear is called.
    ''' </summary>
    Protected _hiding_taps As Boolean
    Protected _hiding_taps_b As Boolean
    ''' <summary>
    ''' Fixed 5 by 5 rectangle set up in _Defaults. Its only role in the shown code is to widen the
    ''' boxes built in _get_box_internal and to take the document and pen defaults in
    ''' FillShapeEntities.
    ''' </summary>
    Protected _temporary As LabelRectangle = New LabelRectangle()
    ''' <summary>
    ''' Entry i holds {side-one label, side-two label} for tap pair i+1. Because the list is
    ''' NonSerialized, it is empty after deserialization until _rebuild_extra_tap_pairs fills it
    ''' from the primaries.
    ''' </summary>
    <NonSerialized>
    Protected _extra_tap_labels As List(Of TapLabel()) = New List(Of TapLabel())()
    ''' <summary>
    ''' 0 when a primary label was clicked or hovered, k when extra pair k was. It is set before the
    ''' event is raised, so handlers can read it.
    ''' </summary>
    <NonSerialized>
    Public _clicked_tap_pair As Integer
    ''' <summary>
    ''' Re-entry guard for _rebuild_extra_tap_pairs. A nested call returns at once, and the Finally
    ''' block always clears the flag.
    ''' </summary>
    <NonSerialized>
    Private _rebuilding_extra_taps As Boolean
    ''' <summary>
    ''' Added to the 0.2 padding this gives 0.95, which is the vertical distance each row of ways is
    ''' pushed away from the section and the height of every tap label rectangle.
    ''' </summary>
    Protected _standard_tap_label_height As Double = 0.75
    Protected Const _standard_tap_label_padding As Double = 0.2
    ''' <summary>
    ''' The same text goes to both primaries in _draw_ways_internal, and the extra pairs copy it
    ''' through cloning.
    ''' </summary>
    Protected Const _tap_label_a_string As String = "Tap-off"
    Protected Const _tap_label_b_string As String = "Tap-off"
#Region "DefaultSizing"
    Public Overrides Property Origin As gPoint
        Get
            Return MyBase.Origin
        End Get
        Set(value As gPoint)
            MyBase.Origin = value
        End Set
    End Property
    ''' <summary>
    ''' Always reads 0 and ignores writes, so callers cannot give the section a width scale.
    ''' </summary>
    Public Overrides Property WidthScale As Double
        Get
            Return 0.0
        End Get
        Set(value As Double)
        End Set
    End Property
    ''' <summary>
    ''' Always reads 1 and ignores writes; _height_scale_factor also returns 1.
    ''' </summary>
    Public Overrides Property HeightScale As Double
        Get
            Return 1.0
        End Get
        Set(value As Double)

        End Set
    End Property
    ''' <summary>
    ''' Copies ECSMatrix with its translation cleared, so only the linear part acts on the downward
    ''' unit vector (0,-1). Receiver then maps the transformed direction to a Relative. With no
    ''' rotation the vector stays (0,-1).
    ''' </summary>
    Public Function _side_a_orientation() As Layouts.Algo.Relative
        Dim _orientationVector As gPoint = New gPoint()
        Dim _transformedVector As gPoint = New gPoint()
        Dim _matrix = ECSMatrix.Clone()
        _matrix.Offset = New gPoint()
        _matrix.ScaleMatrix(1.0, 1.0, 1.0)
        _orientationVector.y = -1.0
        Update()
        _matrix.TransformPt(_orientationVector, _transformedVector)
        Return Receiver._orientation_from_vector(_transformedVector)
    End Function
#End Region

#Region "Native Serialization"
    ''' <summary>
    ''' Stores only the primary labels and the two hide flags; extra pairs are rebuilt from the
    ''' primaries after loading.
    ''' </summary>
    Public Overrides Sub GetObjectData(info As SerializationInfo, context As StreamingContext)
        MyBase.GetObjectData(info, context)
        info.AddValue("_tap_label_a", _tap_label_a)
        info.AddValue("_tap_label_b", _tap_label_b)
        info.AddValue("_hiding_taps", _hiding_taps)
        info.AddValue("_hiding_taps_b", _hiding_taps_b)
    End Sub
    ''' <summary>
    ''' Walks the stored entries instead of asking for each name. A stream that lacks one of these
    ''' four names leaves that field at its initializer rather than throwing. VB runs field
    ''' initializers after MyBase.New, so the extra-pair list starts empty here.
    ''' </summary>
    Public Sub New(info As SerializationInfo, context As StreamingContext)
        MyBase.New(info, context)
        Dim _enumerator As SerializationInfoEnumerator = info.GetEnumerator()

        While _enumerator.MoveNext()
            Dim _current = _enumerator.Current

            If _current.Name = "_tap_label_a" Then
                _tap_label_a = CType(info.GetValue("_tap_label_a", GetType(TapLabel)), TapLabel)
                ' Handlers are attached as soon as each label is read, because NonSerialized event
                ' wiring is not restored automatically.
                _hook_handlers_tap_a(_tap_label_a)
            ElseIf _current.Name = "_tap_label_b" Then
                _tap_label_b = CType(info.GetValue("_tap_label_b", GetType(TapLabel)), TapLabel)
                _hook_handlers_tap_b(_tap_label_b)
            ElseIf _current.Name = "_hiding_taps" Then
                _hiding_taps = CType(info.GetValue("_hiding_taps", GetType(Boolean)), Boolean)
            ElseIf _current.Name = "_hiding_taps_b" Then
                _hiding_taps_b = CType(info.GetValue("_hiding_taps_b", GetType(Boolean)), Boolean)
            End If
        End While
    End Sub
#End Region

#Region "Constructors"
    ''' <summary>
    ''' Unhooks the old labels before replacing them, so the discarded labels stop raising events
    ''' into this section. The unhook methods skip Nothing, which covers the first call from the
    ''' constructor. New labels start with their rectangles hidden until
    ''' _apply_tap_label_*_rectangle_visibility shows them.
    ''' </summary>
    Protected Sub _instantiate_tap_labels
        _check_undo
        _unhook_handlers_tap_a(_tap_label_a)
        _tap_label_a = New TapLabel()
        _tap_label_a._rectangle_visibility = vdFigure.VisibilityEnum.Invisible
        _hook_handlers_tap_a(_tap_label_a)
        _unhook_handlers_tap_b(_tap_label_b)
        _tap_label_b = New TapLabel()
        _tap_label_b._rectangle_visibility = vdFigure.VisibilityEnum.Invisible
        _hook_handlers_tap_b(_tap_label_b)
    End Sub
    ''' <summary>
    ''' _Defaults must run before SetKind because it creates both primary labels and sets the hide
    ''' flags.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        _Defaults()
        MyBase.SetKind("_trunking_section")
    End Sub
    ''' <summary>
    ''' Clones the primaries and both hide flags from cp and hooks handlers on the clones. Each
    ''' extra pair is cloned label by label and registered with cp's Document. The cloned extra
    ''' labels are hooked with the extra-tap handlers, so _extra_tap_pair_of resolves them against
    ''' this instance's list.
    ''' </summary>
    Protected Sub _clone_tap_labels(cp as BusBarTrunkingSection)
        If cp._tap_label_a IsNot Nothing Then
            _tap_label_a = CType(cp._tap_label_a.Clone(), TapLabel)
            _hook_handlers_tap_a(_tap_label_a)
        End If

        If cp._tap_label_b IsNot Nothing Then
            _tap_label_b = CType(cp._tap_label_b.Clone(), TapLabel)
            _hook_handlers_tap_b(_tap_label_b)
        End If

        _hiding_taps = cp._hiding_taps
        _hiding_taps_b = cp._hiding_taps_b

        If cp._extra_tap_labels IsNot Nothing Then
            Dim _cp_extra As TapLabel()

            For Each _cp_extra In cp._extra_tap_labels
                ' Sized to match the source pair, which _rebuild_extra_tap_pairs always builds
                ' with two elements.
                Dim _extra_clone(_cp_extra.Length - 1) As TapLabel

                For _i As Integer = 0 To _cp_extra.Length - 1
                    _extra_clone(_i) = CType(_cp_extra(_i).Clone(), TapLabel)
                    _extra_clone(_i).SetUnRegisterDocument(cp.Document)
                    _hook_handlers_extra_tap(_extra_clone(_i))
                Next

                _extra_tap_labels.Add(_extra_clone)
            Next
        End If
    End Sub
    ''' <summary>
    ''' _placeholder is only passed on to the matching FeederPair overload; the tap labels are
    ''' copied the same way as in the other copy constructor.
    ''' </summary>
    Public Sub New(cp As BusBarTrunkingSection, _placeholder As Object)
        MyBase.New(CType(cp, FeederPair), _placeholder)
        _clone_tap_labels(cp)
    End Sub
    Public Sub New (cp As BusBarTrunkingSection)
        MyBase.New(CType(cp, FeederPair))
        _clone_tap_labels(cp)
    End Sub
    Public Overrides Function Clone() As BaseShape
        Return New BusBarTrunkingSection(Me)
    End Function
    ''' <summary>
    ''' Sets the minimum extent to 5 and creates fresh labels. Both sides start hidden.
    ''' </summary>
    Protected Sub _Defaults()
        _minimum_extent = 5
        'No connections.
        _instantiate_tap_labels()
        _hiding_taps = True
        _hiding_taps_b = True
        _temporary.Width = 5.0
        _temporary.Height = 5.0
    End Sub
#End Region

#Region "Method Overrides"
    ''' <summary>
    ''' The base point does not depend on u. Side one always uses base way 0, and side two uses the
    ''' first side-two external-device connection. u only selects a tap pair through ref.Group, and
    ''' for pairs above 0 the pair's world offset is added. For example, a base point (0,-1,0) with
    ''' slot 4 mapped to pair 1 and an offset of (3.5,0,0) gives (3.5,-1,0). Any failure in the
    ''' group lookup leaves the base point unchanged.
    ''' </summary>
    Public Overrides Function Way(u As UShort, Optional side As FeederSide = FeederSide.One) As gPoint
        Dim _result As gPoint

        If side = FeederSide.One Then
            _result = MyBase.Way(CType(0, UShort), FeederSide.One)
        Else
            _result = _way_internal(New gPoint(_external_devices_b._connections(0)))
        End If

        Try
            If Not ref Is Nothing AndAlso Not ref.Group Is Nothing Then
                Dim _tap_pair_index As Integer = ref.Group._tap_pair_index_for_slot(CInt(u))
                If _tap_pair_index > 0 Then
                    Dim _tap_offset As gPoint = ref.Group._tap_pair_world_offset(_tap_pair_index)
                    _result = New gPoint(_result.x + _tap_offset.x, _result.y + _tap_offset.y, _result.z + _tap_offset.z)
                End If
            End If
        Catch
        End Try

        Return _result
    End Function
    ''' <summary>
    ''' Maps a circuit to a way. When the group is not single-phase, every single-phase circuit
    ''' lands on way 1 whatever its index, while other circuits use _index. For example, a
    ''' single-phase circuit at index 2 in a three-phase group returns Way(1).
    ''' </summary>
    Default Public ReadOnly Property WayLayout(_circuit As CircuitOM, _index As UInteger, _side As FeederSide) As gPoint
        Get
            Dim _result As gPoint

            If Not ref Is Nothing AndAlso Not ref.Group Is Nothing AndAlso Not ref.Group._single_ph Then
                'If circuit type is multibranch then at least one of the branches must be single phase...

                If Elements.Functions._single_phase(_circuit.Phase) Then
                    _result = MyBase.Way(1, _side)
                Else
                    _result = MyBase.Way(CType(_index, UShort), _side)
                End If
            Else
                'FeederPair ordinarily does not support a one-to-one relation between circuits and ways.
                _result = MyBase.Way(CType(_index, UShort), _side)
            End If

            Return _result
        End Get
    End Property
    Public Overrides Sub _resize(u As UInteger, Optional side As FeederSide = FeederSide.One)
        'Deprecated method.
        MyBase._resize(u, side)
    End Sub
    ''' <summary>
    ''' Only grows a side's capacity; a u at or below that side's current way count does nothing.
    ''' All parallel collections and arrays are resized to u before the new slots are seeded,
    ''' because seeding writes indices old..u-1. For example, 3 ways grown to 6 resizes every array
    ''' to indices 0..5 and seeds slots 3, 4 and 5.
    ''' </summary>
    Public Sub _grow_device_capacity(u As UInteger, Optional side As FeederSide = FeederSide.One)
        _check_undo()

        If side = FeederSide.One Then

            If u > _number_ways Then
                Dim _oldLength As UInteger = _number_ways
                _number_ways = u
                _devices._resize(u)
                _conductor_extensions._resize(u)
                _external_devices._resize(u)
                ReDim Preserve _extensions(u - 1)
                ReDim Preserve _extension_cables(u - 1)
                ReDim Preserve _extension_cables_collapsed(u - 1)
                'Initialize all the new spaces.
                _seed_new_way_connections(_oldLength, u, _devices, _conductor_extensions, _external_devices, side)
            End If
        Else

            If u > _number_ways_b Then
                Dim _oldLength As UInteger = _number_ways_b
                _number_ways_b = u
                _devices_b._resize(u)
                _conductor_extensions_b._resize(u)
                _external_devices_b._resize(u)
                ReDim Preserve _extensions_b(u - 1)
                ReDim Preserve _extension_cables_b(u - 1)
                ReDim Preserve _extension_cables_collapsed_b(u - 1)
                'Initialize all the new spaces.
                _seed_new_way_connections(_oldLength, u, _devices_b, _conductor_extensions_b, _external_devices_b, side)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Fills slots old..new-1 with positions from Way. The device connection takes the returned
    ''' point, and the conductor-extension and external-device connections each get a new gPoint
    ''' built from it, so each collection holds a separate object.
    ''' </summary>
    Private Sub _seed_new_way_connections(_old_length As UInteger, _new_length As UInteger, _dev As LayoutDependentArrangement, _cond_ext As LayoutDependentArrangement, _ext_dev As LayoutDependentArrangement, side As FeederSide)
        For _i As UInteger = _old_length To _new_length - 1
            Dim _pos = Way(CType(_i, UShort), side)
            _dev._connections(_i) = _pos
            _cond_ext._connections(_i) = New gPoint(_pos)
            _ext_dev._connections(_i) = New gPoint(_pos)
        Next
    End Sub
    ''' <summary>
    ''' Every entry gets the standard breadth, which is 1.0 for this class, so ways are laid out at
    ''' unit spacing.
    ''' </summary>
    Protected Sub _fill_breadths_for_section(_array As Double())
        Dim _standard_breadth = _get_final_circuit_standard_breadth()

        For _i = 0 To _array.Length - 1
            _array(_i) = _standard_breadth
        Next
    End Sub
    ''' <summary>
    ''' Way labelling is switched off for this shape; both labelling overrides do nothing.
    ''' </summary>
    Public Overrides Sub _label_ways(Optional side As FeederSide = FeederSide.One)

    End Sub
    Public Overrides Sub _label_ways_alternating(Optional side As FeederSide = FeederSide.One)

    End Sub
    Protected Overrides Function _get_final_circuit_standard_breadth() As Double
        Return 1.0
    End Function
    ''' <summary>
    ''' Ways are drawn at 1e-7 by 1e-7, which makes them effectively points.
    ''' _standard_tap_label_width therefore comes out as 1*2 + 1e-7, or about 2.0.
    ''' </summary>
    Public Overrides Function _get_way_height() As Double
        Return 1.0E-07
    End Function
    Public Overrides Function _get_way_width() As Double
        Return 1.0E-07
    End Function
#End Region

#Region "GUISupport"
    Protected Sub _hide_ways_b()
        For Each _way_b As vdFigure In _ways_b.shapes
            _way_b.visibility = vdFigure.VisibilityEnum.Invisible
        Next
    End Sub
    ''' <summary>
    ''' Hides the primary side-two label and every extra pair's side-two label, whatever the
    ''' occupancy.
    ''' </summary>
    Protected Sub _hide_taps_b()
        _tap_label_b.visibility = vdFigure.VisibilityEnum.Invisible
        For Each _extra In _extra_tap_labels
            _extra(1).visibility = vdFigure.VisibilityEnum.Invisible
        Next
    End Sub
    Protected Sub _hide_ways()
        For Each _way As vdFigure In _ways.shapes
            _way.visibility = vdFigure.VisibilityEnum.Invisible
        Next
    End Sub
    ''' <summary>
    ''' Mirror of _hide_taps_b for side one, using index 0 of each extra pair.
    ''' </summary>
    Protected Sub _hide_taps()
        _tap_label_a.visibility = vdFigure.VisibilityEnum.Invisible
        For Each _extra In _extra_tap_labels
            _extra(0).visibility = vdFigure.VisibilityEnum.Invisible
        Next
    End Sub
    Protected Sub _show_ways_b()
        For Each _way_b As vdFigure In _ways_b.shapes
            _way_b.visibility = vdFigure.VisibilityEnum.Visible
        Next
    End Sub
    ''' <summary>
    ''' The primary label is always shown. Each extra label gets enum value 0 when ref.Group reports
    ''' its pair (i+1) occupied on side two, and 1 otherwise. This needs a non-null ref.Group
    ''' whenever extra pairs exist.
    ''' </summary>
    Protected Sub _show_taps_b()
        _tap_label_b.visibility = vdFigure.VisibilityEnum.Visible
        For _i = 0 To _extra_tap_labels.Count - 1
            _extra_tap_labels(_i)(1).visibility = CType(If(ref.Group._tap_occupied(_i + 1, FeederSide.Two), 0, 1), vdFigure.VisibilityEnum)
        Next
    End Sub
    Protected Sub _show_ways()
        For Each _way As vdFigure In _ways.shapes
            _way.visibility = vdFigure.VisibilityEnum.Visible
        Next
    End Sub
    ''' <summary>
    ''' Same as _show_taps_b for side one, using pair index i+1 and FeederSide.One.
    ''' </summary>
    Protected Sub _show_taps()
        _tap_label_a.visibility = vdFigure.VisibilityEnum.Visible
        For _i = 0 To _extra_tap_labels.Count - 1
            _extra_tap_labels(_i)(0).visibility = CType(If(ref.Group._tap_occupied(_i + 1, FeederSide.One), 0, 1), vdFigure.VisibilityEnum)
        Next
    End Sub
    ''' <summary>
    ''' The flag is set before the ways and taps are shown, so the next _set_taps_visibility at
    ''' redraw keeps this side visible.
    ''' </summary>
    Public Sub _make_taps_appear_b()
        _check_undo()
        _hiding_taps_b = False
        _show_ways_b()
        _show_taps_b()
    End Sub
    ''' <summary>
    ''' Sets the flag so later redraws hide this side again through _set_taps_visibility.
    ''' </summary>
    Public Sub _make_taps_disappear_b()
        _check_undo()
        _hiding_taps_b = True
        _hide_ways_b()
        _hide_taps_b()
    End Sub
    Public Sub _make_taps_appear()
        _check_undo()
        _hiding_taps = False
        _show_ways()
        _show_taps()
    End Sub
    Public Sub _make_taps_disappear()
        _check_undo()
        _hiding_taps = True
        _hide_ways()
        _hide_taps()
    End Sub
    ''' <summary>
    ''' Resolves which extra pair and side the shape belongs to, stores the pair, and raises Clicked
    ''' with a SectionTapA or SectionTapB grip in the first argument slot. The second slot stays
    ''' Nothing.
    ''' </summary>
    Protected Sub _ExtraTapClicked(_click As Click, shape As BaseShape)
        Dim _side_b As Boolean
        _clicked_tap_pair = _extra_tap_pair_of(shape, _side_b)

        Dim _args = CType(Array.CreateInstance(GetType(Object), 2), Object())
        _args(0) = If(_side_b, GripSelection.SectionTapB, GripSelection.SectionTapA)
        _RaiseClicked(_click, _args, shape)
    End Sub
    ''' <summary>
    ''' Exceptions during hover are swallowed, so a failed hover raises nothing and leaves
    ''' _clicked_tap_pair at whatever it had reached.
    ''' </summary>
    Protected Sub _ExtraTapHovered(shape as BaseShape)
        Try
            Dim _side_b As Boolean
            _clicked_tap_pair = _extra_tap_pair_of(shape, _side_b)

            Dim _args = CType(Array.CreateInstance(GetType(Object), 2), Object())
            _args(0) = If(_side_b, GripSelection.SectionTapB, GripSelection.SectionTapA)
            _RaiseHovered(_args)
        Catch _exec As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Linear search that returns the 1-based pair index. When the shape is in no extra pair it
    ''' returns 0 and leaves _side_b as the caller passed it; the callers' locals start False, so
    ''' the grip reported is side A.
    ''' </summary>
    Protected Function _extra_tap_pair_of(shape as BaseShape, ByRef _side_b As Boolean) As Integer
        For _i = 0 To _extra_tap_labels.Count - 1

            If _extra_tap_labels(_i)(0) Is shape Then
                _side_b = False
                Return _i + 1
            ElseIf _extra_tap_labels(_i)(1) Is shape Then
                _side_b = True
                Return _i + 1
            End If
        Next

        Return 0
    End Function
    ''' <summary>
    ''' Primary side-two label: pair 0, grip SectionTapB.
    ''' </summary>
    Protected Sub _TapBClicked(_click As Click, shape as BaseShape)
        _clicked_tap_pair = 0

        Dim _args = CType(Array.CreateInstance(GetType(Object), 2), Object())
        _args(0) = GripSelection.SectionTapB
        _RaiseClicked(_click, _args, shape)
    End Sub
    Protected Sub _TapBHovered(shape as BaseShape)
        Try
            _clicked_tap_pair = 0

            Dim _args = CType(Array.CreateInstance(GetType(Object), 2), Object())
            _args(0) = GripSelection.SectionTapB
            _RaiseHovered(_args)
        Catch _exec As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Primary side-one label: pair 0, grip SectionTapA.
    ''' </summary>
    Protected Sub _TapAClicked(_click As Click, shape as BaseShape)
        _clicked_tap_pair = 0

        Dim _args = CType(Array.CreateInstance(GetType(Object), 2), Object())
        _args(0) = GripSelection.SectionTapA
        _RaiseClicked(_click, _args, shape)
    End Sub
    Protected Sub _TapAHovered(shape as BaseShape)
        Try
            _clicked_tap_pair = 0

            Dim _args = CType(Array.CreateInstance(GetType(Object), 2), Object())
            _args(0) = GripSelection.SectionTapA
            _RaiseHovered(_args)
        Catch _exec As Exception
        End Try
    End Sub
    ''' <summary>
    ''' RemoveHandler matches delegates by target and method, so a fresh delegate from these helpers
    ''' removes the one added earlier by the hook methods.
    ''' </summary>
    Private Function _tap_a_clicked_lambda() As ClickedEventHandler
        Return AddressOf _TapAClicked
    End Function
    Private Function _tap_a_hovered_lambda() As HoveredEventHandler
        Return AddressOf _TapAHovered
    End Function
    Private Function _tap_b_clicked_lambda() As ClickedEventHandler
        Return AddressOf _TapBClicked
    End Function
    Private Function _tap_b_hovered_lambda() As HoveredEventHandler
        Return AddressOf _TapBHovered
    End Function
    ''' <summary>
    ''' Adds the side-one click and hover handlers and the outer-ECS request handler;
    ''' _instantiate_tap_labels and _clone_tap_labels pair it with the unhook method.
    ''' </summary>
    Protected Overridable Sub _hook_handlers_tap_a(shape as BaseShape)
        _check_undo()
        AddHandler shape.Clicked, _tap_a_clicked_lambda()
        AddHandler shape.Hovered, _tap_a_hovered_lambda()
        AddHandler shape.NeedsOuterECS, AddressOf _device_needs_outer_ecs_handler
    End Sub
    ''' <summary>
    ''' Tolerates Nothing, because _instantiate_tap_labels calls it before any label exists.
    ''' </summary>
    Protected Overridable Sub _unhook_handlers_tap_a(shape as BaseShape)
        If Not shape Is Nothing Then
            _check_undo()
            RemoveHandler shape.Clicked, _tap_a_clicked_lambda()
            RemoveHandler shape.Hovered, _tap_a_hovered_lambda()
            RemoveHandler shape.NeedsOuterECS, AddressOf _device_needs_outer_ecs_handler
        End If
    End Sub
    Protected Overridable Sub _hook_handlers_tap_b(shape as BaseShape)
        _check_undo()
        AddHandler shape.Clicked, _tap_b_clicked_lambda()
        AddHandler shape.Hovered, _tap_b_hovered_lambda()
        AddHandler shape.NeedsOuterECS, AddressOf _device_needs_outer_ecs_handler
    End Sub
    Protected Overridable Sub _unhook_handlers_tap_b(shape as BaseShape)
        If Not shape Is Nothing Then
            _check_undo()
            RemoveHandler shape.Clicked, _tap_b_clicked_lambda()
            RemoveHandler shape.Hovered, _tap_b_hovered_lambda()
            RemoveHandler shape.NeedsOuterECS, AddressOf _device_needs_outer_ecs_handler
        End If
    End Sub
    ''' <summary>
    ''' Both label and insert are updated first so their bounding boxes are current. The label's
    ''' origin is then moved by the offset that puts it below the insert in the column for
    ''' _pair_index. With no label given, the primary side-one label is used.
    ''' </summary>
    Protected Overridable Sub _tap_label_rectangle_a_insertion_point_alt_internal(Optional _label As TapLabel = Nothing, Optional _pair_index As Integer = 0)
        Dim _lbl = If(_label, _tap_label_a)
        If _lbl Is Nothing Then Exit Sub
        _lbl.Update(): _insert.Update()
        Dim _relBox = New Box(_lbl.BoundingBox)
        _lbl.Origin += __tap_label_offset_for_bottom(_insert.BoundingBox, _relBox, _pair_index)
    End Sub
    ''' <summary>
    ''' Same as the side-one version, but uses the top offset, which places the label above the
    ''' insert.
    ''' </summary>
    Protected Overridable Sub _tap_label_rectangle_b_insertion_point_alt_internal(Optional _label As TapLabel = Nothing, Optional _pair_index As Integer = 0)
        Dim _lbl = If(_label, _tap_label_b)
        If _lbl Is Nothing Then Exit Sub
        _lbl.Update(): _insert.Update()
        Dim _relBox = New Box(_lbl.BoundingBox)
        _lbl.Origin += __tap_label_offset_for_top(_insert.BoundingBox, _relBox, _pair_index)
    End Sub
    ''' <summary>
    ''' Moves the text by the gap between the rectangle's midpoint and the text's midpoint. For
    ''' example, a rectangle centred at (1,0) with text centred at (0.8,0.1) shifts the text by
    ''' (0.2,-0.1).
    ''' </summary>
    Protected Sub _center_tap_label_internal(_label_rectangle As LabelRectangle)
        Dim _rectMidPt As gPoint = _label_rectangle.rectangle.BoundingBox.MidPoint

        Dim _labelMidPt As gPoint = _label_rectangle._label_one.BoundingBox.MidPoint

        Dim _delta As gPoint = _rectMidPt - _labelMidPt

        _label_rectangle._label_one.InsertionPoint += _delta
    End Sub
    ''' <summary>
    ''' First cancels the rectangle's own ECS, then applies the label matrix relative to the inverse
    ''' of the section's ECS with the translation removed, so only orientation changes and the
    ''' position is left for the offset step. As a side effect it refreshes the shared _label_matrix
    ''' and _outer_ecs fields.
    ''' </summary>
    Protected Sub _prepare_tap_label_rectangle_for_transformation_internal(_label_rectangle As LabelRectangle)
        If Not _label_rectangle Is Nothing Then
            Dim _tLabelOne As vdMText

            _tLabelOne = _label_rectangle._label_one

            If Not _tLabelOne Is Nothing Then
                _tLabelOne.Update()
                _label_rectangle.Update()
                _do_update()
                Dim _pt = _label_rectangle.BoundingBox.MidPoint.Clone()
                _label_rectangle.Transformby(_label_rectangle.ECSMatrix.GetInvertion())
                _label_matrix = _get_label_matrix(False)
                _outer_ecs = ECSMatrix.Clone()
                Dim _mrtx As Matrix = _label_matrix * (_outer_ecs.GetInvertion())
                _mrtx.ScaleMatrix(1.0, 1.0, 1.0)
                _mrtx.Offset = New gPoint()
                _label_rectangle.Transformby(_mrtx)
                _label_rectangle.Update()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Order matters: orient first, then move into place using the oriented bounding box, then
    ''' recompute the label's inner insertion points.
    ''' </summary>
    Protected Sub _finish_preparations_tap_label_b(Optional _label As TapLabel = Nothing, Optional _pair_index As Integer = 0)
        Dim _lbl = If(_label, _tap_label_b)
        _prepare_tap_label_rectangle_for_transformation_internal( _lbl)
        _tap_label_rectangle_b_insertion_point_alt_internal(_lbl, _pair_index)
        _lbl._label_insertion_points()
    End Sub
    Protected Sub _finish_preparations_tap_label_a(Optional _label As TapLabel = Nothing, Optional _pair_index As Integer = 0)
        Dim _lbl = If(_label, _tap_label_a)
        _prepare_tap_label_rectangle_for_transformation_internal(_lbl)
        _tap_label_rectangle_a_insertion_point_alt_internal(_lbl, _pair_index)
        _lbl._label_insertion_points()
    End Sub
    ''' <summary>
    ''' Side-one labels take the section's orientation and side-two labels its mirror. Both take a
    ''' copy of the section ECS as their outer ECS before being oriented and placed.
    ''' </summary>
    Protected Sub _prepare_tap_label_rectangle_a(Optional _label As TapLabel = Nothing, Optional _pair_index As Integer = 0)
        Dim _lbl = If(_label, _tap_label_a)
        _prepare_label_rectangle_internal(_lbl)
        _lbl._absolute_orientation = _orientation
        _lbl._outer_ecs = ECSMatrix.Clone()
        _lbl._prepare_labels_for_orientation()
        _finish_preparations_tap_label_a( _lbl, _pair_index)
    End Sub
    Protected Sub _prepare_tap_label_rectangle_b(Optional _label As TapLabel = Nothing, Optional _pair_index As Integer = 0)
        Dim _lbl = If(_label, _tap_label_b)
        _prepare_label_rectangle_internal(_lbl)
        _lbl._absolute_orientation = Layouts.Algo._mirror(_orientation)
        _lbl._outer_ecs = ECSMatrix.Clone()
        _lbl._prepare_labels_for_orientation()
        _finish_preparations_tap_label_b( _lbl, _pair_index)
    End Sub
    ''' <summary>
    ''' TapPairCount includes the primary pair, so the extra count is one less, floored at 0: 3
    ''' gives 2, and 0 gives 0. Any exception, or no ref or group, gives 0.
    ''' </summary>
    Protected Function _extra_tap_pair_count() As Integer
        Try
            If Not ref Is Nothing AndAlso Not ref.Group Is Nothing Then Return Math.Max(0, CInt(ref.Group.TapPairCount) - 1)
        Catch ex As Exception
        End Try
        Return 0
    End Function
    ''' <summary>
    ''' Each tap covers 1 way for a single-phase group and 3 otherwise. Extra pair i (0-based)
    ''' drives ways (i+1)*w through (i+1)*w+w-1 on each side, taking that side's occupancy value.
    ''' For example, in three-phase extra pair 0 drives ways 3, 4 and 5. Ways at or beyond
    ''' (extras+1)*w are hidden: with one extra three-phase pair, ways 6 and up are hidden.
    ''' </summary>
    Public Sub _apply_extra_taps_visibility()
        If ref Is Nothing OrElse ref.Group Is Nothing Then Exit Sub
        Dim _waysPerTap As Integer = If(ref.Group._single_ph, 1, 3)
        For _i = 0 To _extra_tap_labels.Count - 1
            Dim _pair = _extra_tap_labels(_i)
            Dim _visA = CType(If(ref.Group._tap_occupied(_i + 1, FeederSide.One), 0, 1), vdFigure.VisibilityEnum)
            Dim _visB = CType(If(ref.Group._tap_occupied(_i + 1, FeederSide.Two), 0, 1), vdFigure.VisibilityEnum)
            _pair(0).visibility = _visA : _pair(1).visibility = _visB
            _pair(0).Update() : _pair(1).Update()
            For _w = 0 To _waysPerTap - 1
                Dim _idx = (_i + 1) * _waysPerTap + _w
                If Not _ways Is Nothing AndAlso _idx < _ways.shapes.Count Then
                    CType(_ways.shapes(_idx), vdFigure).visibility = _visA
                    _ways.shapes(_idx).Update()
                End If
                If Not _ways_b Is Nothing AndAlso _idx < _ways_b.shapes.Count Then
                    CType(_ways_b.shapes(_idx), vdFigure).visibility = _visB
                    _ways_b.shapes(_idx).Update()
                End If
            Next
        Next
        Dim _cap As Integer = (_extra_tap_labels.Count + 1) * _waysPerTap
        For Each _col In {_ways, _ways_b}
            If Not _col Is Nothing Then
                For _w = _cap To _col.shapes.Count - 1
                    CType(_col.shapes(_w), vdFigure).visibility = vdFigure.VisibilityEnum.Invisible
                    _col.shapes(_w).Update()
                Next
            End If
        Next
    End Sub
    ''' <summary>
    ''' Unlike the primary hook methods, this one does not call _check_undo.
    ''' </summary>
    Protected Sub _hook_handlers_extra_tap(shape As BaseShape)
        AddHandler shape.Clicked, AddressOf _ExtraTapClicked
        AddHandler shape.Hovered, AddressOf _ExtraTapHovered
        AddHandler shape.NeedsOuterECS, AddressOf _device_needs_outer_ecs_handler
    End Sub
    ''' <summary>
    ''' Runs only while registered with a document. The primaries are prepared first because the
    ''' extra pairs are cloned from them.
    ''' </summary>
    Public Sub _ensure_extra_tap_pairs()
        If IsDocumentRegister Then
            _prepare_tap_label_rectangle_a()
            _prepare_tap_label_rectangle_b()
            _rebuild_extra_tap_pairs()
        End If
    End Sub
    ''' <summary>
    ''' Detaches and unregisters the old extra labels, then builds one cloned pair for each extra
    ''' tap pair. Each clone is positioned with its own pair index, so it lands in its own column;
    ''' occupancy visibility and a section Update follow. The primaries must already be prepared,
    ''' because their state is what gets copied.
    ''' </summary>
    Public Sub _rebuild_extra_tap_pairs()
        If _rebuilding_extra_taps Then Return
        _rebuilding_extra_taps = True
        Try
            For Each _oldPair In _extra_tap_labels
                For Each _old In _oldPair
                    RemoveHandler _old.Clicked, AddressOf _ExtraTapClicked
                    RemoveHandler _old.Hovered, AddressOf _ExtraTapHovered
                    RemoveHandler _old.NeedsOuterECS, AddressOf _device_needs_outer_ecs_handler
                    _old.SetUnRegisterDocument(Nothing)
                Next
            Next
            _extra_tap_labels.Clear()
            Dim _extraCount As Integer = _extra_tap_pair_count()
            For _i = 1 To _extraCount
                Dim _cloneA = New TapLabel(_tap_label_a)
                Dim _cloneB = New TapLabel(_tap_label_b)
                ' The clones get the document, its defaults and the section pen colour before
                ' preparation, since preparation updates them and reads their bounding boxes.
                _cloneA.SetUnRegisterDocument(Document) : _cloneA.setDocumentDefaults() : _cloneA.PenColor = _pen_vdcolor
                _cloneB.SetUnRegisterDocument(Document) : _cloneB.setDocumentDefaults() : _cloneB.PenColor = _pen_vdcolor
                _hook_handlers_extra_tap(_cloneA) : _hook_handlers_extra_tap(_cloneB)
                _prepare_tap_label_rectangle_a(_cloneA, _i)
                _prepare_tap_label_rectangle_b(_cloneB, _i)
                _extra_tap_labels.Add({_cloneA, _cloneB})
            Next
            _apply_extra_taps_visibility()
            Update()
        Finally
            _rebuilding_extra_taps = False
        End Try
    End Sub
    ''' <summary>
    ''' Base preparations run first; then, only while registered with a document, the primaries are
    ''' oriented and placed and the extra pairs rebuilt.
    ''' </summary>
    Public Overrides Sub _preparations()
        MyBase._preparations()
        If IsDocumentRegister Then
            _prepare_tap_label_rectangle_a()
            _prepare_tap_label_rectangle_b()
            _rebuild_extra_tap_pairs()
        End If
    End Sub
    ''' <summary>
    ''' A pair index of 0 or less returns a primary label's box. Index k returns extra pair k-1's
    ''' box for the side, and an out-of-range index returns Nothing.
    ''' </summary>
    Public Function _tap_label_box_for_pair(_pair_index As Integer, _side As FeederSide) As Box
        If _pair_index <= 0 Then
            Return If(_side = FeederSide.Two, _tap_label_b.BoundingBox, _tap_label_a.BoundingBox)
        End If
        Dim _pairIdx = _pair_index - 1
        If _pairIdx >= 0 AndAlso _pairIdx < _extra_tap_labels.Count Then
            Dim _pair = _extra_tap_labels(_pairIdx)
            Dim _lbl = If(_side = FeederSide.Two, _pair(1), _pair(0))
            If Not _lbl Is Nothing Then Return _lbl.BoundingBox
        End If
        Return Nothing
    End Function
    ''' <summary>
    ''' Shows the primary rectangle, which _instantiate_tap_labels created hidden, and refreshes the
    ''' label and then the section.
    ''' </summary>
    Protected Overridable Sub _apply_tap_label_a_rectangle_visibility()
        ''Stub; do not include in PLBS/SLSB.
        _tap_label_a._rectangle_visibility = vdFigure.VisibilityEnum.Visible
        _tap_label_a.Update()
        Update()
    End Sub
    Protected Overridable Sub _apply_tap_label_b_rectangle_visibility()
        ''Stub; do not include in PLBS/SLSB.
        _tap_label_b._rectangle_visibility = vdFigure.VisibilityEnum.Visible
        _tap_label_b.Update()
        Update()
    End Sub
    ''' <summary>
    ''' Two standard breadths plus one way width: 1*2 + 1e-7, or about 2.0.
    ''' </summary>
    Protected ReadOnly Property _standard_tap_label_width As Double
        Get
            Return _get_final_circuit_standard_breadth() * 2.0 + _get_way_width()
        End Get
    End Property
    ''' <summary>
    ''' Gives every tap label rectangle about 2.2 by 0.95 (width and height each plus the 0.2
    ''' padding).
    ''' </summary>
    Protected Sub _set_tap_label_rectangle_dimensions_internal(_label_rectangle As LabelRectangle)
        If Not _label_rectangle Is Nothing Then
            _label_rectangle.Width = _standard_tap_label_width + _standard_tap_label_padding
            _label_rectangle.Height = _standard_tap_label_height + _standard_tap_label_padding
        End If
    End Sub
    ''' <summary>
    ''' Text is set, oriented to bottom and justified, and the rectangle is sized and updated before
    ''' the text is scaled, since scaling uses the sized rectangle with the padding as room.
    ''' _prepare_tap_label_rectangle_a then reorients and places the label, and the rectangle is
    ''' shown last.
    ''' </summary>
    Public Overridable Sub _apply_tap_label_a(label As String)
        _check_undo()
        _tap_label_a._apply_label_one(label, False)
        _tap_label_a._absolute_orientation = Layouts.Algo._bottom
        _tap_label_a._horizontal_justify_label_one()
        _set_tap_label_rectangle_dimensions_internal(_tap_label_a)
        _tap_label_a.Update()
        _do_update()

        _tap_label_a._scale_label_with_room(_standard_tap_label_padding)
        _prepare_tap_label_rectangle_a()
        _apply_tap_label_a_rectangle_visibility()
    End Sub
    ''' <summary>
    ''' Sets the same bottom orientation as side one; _prepare_tap_label_rectangle_b then replaces
    ''' it with the mirrored section orientation.
    ''' </summary>
    Public Overridable Sub _apply_tap_label_b(label As String)
        _check_undo()
        _tap_label_b._apply_label_one(label, False)
        _tap_label_b._absolute_orientation = Layouts.Algo._bottom
        _tap_label_b._horizontal_justify_label_one()
        _set_tap_label_rectangle_dimensions_internal(_tap_label_b)
        _tap_label_b.Update()
        _do_update()

        _tap_label_b._scale_label_with_room(_standard_tap_label_padding)
        _prepare_tap_label_rectangle_b()
        _apply_tap_label_b_rectangle_visibility()
    End Sub
    ''' <summary>
    ''' Lays ways left to right from the orientation's origin point plus the horizontal origin of
    ''' sourcebox, shifted by _push in y and by _adjustment in x. Hidden ways still advance by their
    ''' breadth, so visible ways keep their slots. When _number_of_tap_modules is above 0, only that
    ''' many ways are laid out and the rest are copied from them column by column.
    ''' </summary>
    Public Overridable Overloads Sub _draw_ways(_push As Double, _r As Layouts.Algo.Relative, _ways As Collection, sourcebox As Box, breadths() As Double, _way_width As Double, _reversed As Boolean, Optional _adjustment As Double = 0.0, Optional _number_of_tap_modules As UInteger = 0)
        Dim _m As Integer = Nothing
        Dim _mx As UInteger
        If _number_of_tap_modules > 0 Then
            _mx = _number_of_tap_modules
        Else
            _mx = _ways.shapes.Count()
        End If
        Dim _wy_height = _get_way_height()

        Dim _hvec = Layouts.Algo._horizontal.DynamicPoint(sourcebox)

        Dim _hpt = _r.OriginPoint(sourcebox)
        _hpt += Layouts.Algo._horizontal._orig(sourcebox)

        _hpt.y += _push

        _m = 1

        Dim orig As gPoint = _hpt.Clone()

        _hpt.x += _m * _adjustment

        Dim _last_unhidden_shape As Rectangle
        Dim _unhidden_shapes As Integer
        Dim _bounding_box As Box
        Dim _way As Rectangle

        For _i As Integer = 0 To _mx - 1
            _way = CType(_ways.shapes.Item(_i), Rectangle)

            If _way.visibility = vdFigure.VisibilityEnum.Invisible Then
                _hpt += New gPoint(breadths(_i) * _m, 0.0, 0.0)
            Else
                _last_unhidden_shape = _way
                _unhidden_shapes += 1
                _way.Width = _way_width * _m
                _way.Height = _wy_height

                _way.Origin = _hpt

                _bounding_box = _way._BoxQ
                ' The first term is multiplied by 0.0 and adds nothing, so the way is shifted only
                ' by the orientation's relative point of its own box.
                _way.Origin += (0.0 * ( _r._anti_rel(_bounding_box) / 1.0) + _r.RelativePoint(_bounding_box) / 1.0)

                _way.Update()
                _hpt += New gPoint(breadths(_i) * _m, 0.0, 0.0)
            End If
        Next

        ' With exactly one visible way and no modules, that way is centred across the horizontal
        ' span: x = orig.x + (hvec.x - way width) / 2.
        If _unhidden_shapes = 1 And _number_of_tap_modules = 0UI Then
            _last_unhidden_shape.Origin.x = (orig.x + _m * (_hvec.x - _way_width)/ 2.0)
            _last_unhidden_shape.Update()
        End If

        If _number_of_tap_modules > 0 Then
            ' Way i copies way i Mod modules and is shifted right by (i \ modules) pitches. For
            ' example, with 3 modules way 7 copies way 1 and sits 2 pitches, about 7.7, to its
            ' right.
            For _i As Integer = _mx To _ways.shapes.Count - 1
                Dim _namespace = _i \ _mx
                Dim _right_rectangle As Rectangle = CType(_ways.shapes.Item(_i), Rectangle)
                Dim _left_rectangle As Rectangle = CType(_ways.shapes.Item(_i Mod _mx), Rectangle)
                _right_rectangle.visibility = _left_rectangle.visibility
                _right_rectangle.Width = _left_rectangle.Width
                _right_rectangle.Height = _left_rectangle.Height
                _right_rectangle.Origin = New gPoint(_left_rectangle.Origin.x + _namespace * _tap_pair_pitch(), _left_rectangle.Origin.y, _left_rectangle.Origin.z)
                _right_rectangle.Update()
            Next
        End If
    End Sub
    ''' <summary>
    ''' Side-one ways sit 0.95 below the bottom of the section box.
    ''' </summary>
    Protected Overloads Sub _draw_ways(ByVal _breadths() As Double, _adjustment As Double, _number_of_tap_modules As UInteger)
        _check_undo()
        _draw_ways(-(_standard_tap_label_height + _standard_tap_label_padding), Layouts.Algo._bottom, _ways, _bounding_box(), _breadths, _get_way_width(), False, _adjustment, _number_of_tap_modules)
    End Sub
    ''' <summary>
    ''' Side-two ways sit 0.95 above the top of the section box.
    ''' </summary>
    Protected Sub _draw_ways_b(ByVal _breadths() As Double, _adjustment As Double, _number_of_tap_modules As UInteger)
        _check_undo()
        _draw_ways(_standard_tap_label_height + _standard_tap_label_padding, Layouts.Algo._top, _ways_b, _bounding_box(), _breadths, _get_way_width(), False, _adjustment, _number_of_tap_modules)
    End Sub
    ''' <summary>
    ''' Only hides: a side whose flag is False keeps whatever visibility the redraw gave it.
    ''' </summary>
    Protected Sub _set_taps_visibility()
        If _hiding_taps Then
            _make_taps_disappear()
        End If
        If _hiding_taps_b Then
            _make_taps_disappear_b()
        End If
    End Sub
    ''' <summary>
    ''' The adjustment pulls the ways left so the tap columns end at the right edge. With 3 modules
    ''' and an extent of 10 it is 10 - (2.0 + 0.1) = 7.9, less 3.85 for each extra pair, so two
    ''' extra pairs give about 0.2. With 1 module it is 10 - 2.2/2 = 8.9. With zero modules the
    ''' breadth arrays are empty.
    ''' </summary>
    Protected Sub _draw_ways_internal(_extent As Double, _number_of_tap_modules As UShort, _needs_adjustment As Boolean)
        _check_undo()

        Dim _i_extent = _get_way_width()
        Dim _standard_breadth = _get_final_circuit_standard_breadth()
        Dim _breadths(_number_of_tap_modules - 1) As Double, _breadths2(_number_of_tap_modules - 1) As Double
        Dim _adjust As Double = 0.0
        If _needs_adjustment Then
            If _number_of_tap_modules = 1 Then
                _adjust = _extent - (_standard_tap_label_width + _standard_tap_label_padding) / 2.0
                'Adjustment for collapsed bbts is significantly smaller - they're trivial, regular BBTs.
            Else
                _adjust = _extent - (_standard_tap_label_width + 0.1)
            End If
            Dim _extra_count As Integer = _extra_tap_pair_count()
            If _extra_count > 0 Then _adjust -= _extra_count * _tap_pair_pitch()
        End If
        ' The steps run in this order because the ways must exist before extra-pair visibility
        ' touches them, and the labels must be sized before the extra pairs are cloned from them.
        _recreate_ways_internal(_number_of_tap_modules, _number_of_tap_modules)
        _fill_breadths_for_section(_breadths)
        _fill_breadths_for_section(_breadths2)
        _instantiate_tap_labels()
        _apply_tap_label_a(_tap_label_a_string)
        _apply_tap_label_b(_tap_label_b_string)

        _draw_ways(_breadths, _adjust, _number_of_tap_modules)
        _draw_ways_b(_breadths2, _adjust, _number_of_tap_modules)
        _preparations()
        _rebuild_extra_tap_pairs()
        _label_rectangle_insertion_point_alt_internal()
        _alternate_label_rectangle_insertion_point_alt_internal()
        ' Hide flags are applied last so the stored hidden state overrides everything shown above.
        _set_taps_visibility()

        ' Custom ways whose height is exactly 1.0 are reset to the near-zero way height. A way
        ' that fails the LabelRectangle cast ends the loop silently.
        If CustomWays Then
            Try
                For Each _shape In _ways.shapes
                    Dim _rect As LabelRectangle = CType(_shape, LabelRectangle)

                    If _rect.Height = 1.0 Then
                        _rect.Height = _get_way_height()
                        _shape.Update()
                    End If
                Next

                For Each _shape In _ways_b.shapes
                    Dim _rect As LabelRectangle = CType(_shape, LabelRectangle)

                    If _rect.Height = 1.0 Then
                        _rect.Height = _get_way_height()
                        _shape.Update()
                    End If
                Next
            Catch _exec As Exception
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Shifts every tap label along x without updating it; _extend_self relies on the later
    ''' _do_update.
    ''' </summary>
    Protected Sub _move_tap_labels(_dw As Double)
        _tap_label_a.Origin.x += _dw
        _tap_label_b.Origin.x += _dw

        For Each _extra In _extra_tap_labels
            _extra(0).Origin.x += _dw
            _extra(1).Origin.x += _dw
        Next
    End Sub
    Protected Sub _move_ways(_dw As Double)
        For Each _way In _ways.shapes
            _way.Origin.x += _dw
            _way.Update()
        Next

        For Each _way In _ways_b.shapes
            _way.Origin.x += _dw
            _way.Update()
        Next
    End Sub
    Protected Sub _move_devices_internal(_l As LinkedList(Of BaseShape), _dw As Double)
        For Each _device In _l
            _device.Origin.x += _dw
        Next
    End Sub
    Public Sub _move_devices_along_trunk(_dw As Double)
        _move_devices(_dw)
    End Sub
    ''' <summary>
    ''' Each side is walked only up to its own way count. Every device list, plus the three
    ''' connection points per way, moves by _dw.
    ''' </summary>
    Protected Sub _move_devices(_dw As Double)
        Dim _temporary_device As LinkedList(Of BaseShape)

        ' Each side's collections are indexed up to that side's own way count.
        For _i As Integer = 0 To _number_ways - 1
            _temporary_device = _devices(_i)
            If Not _temporary_device Is Nothing Then
                _move_devices_internal(_temporary_device, _dw)
            End If
            _temporary_device = _external_devices(_i)
            If Not _temporary_device Is Nothing Then
                _move_devices_internal(_temporary_device, _dw)
            End If
            _temporary_device = _conductor_extensions(_i)
            If Not _temporary_device Is Nothing Then
                _move_devices_internal(_temporary_device, _dw)
            End If
            _devices._connections(_i).x += _dw
            _conductor_extensions._connections(_i).x += _dw
            _external_devices._connections(_i).x += _dw
        Next

        For _i As Integer = 0 To _number_ways_b - 1
            _temporary_device = _devices_b(_i)
            If Not _temporary_device Is Nothing Then
                _move_devices_internal(_temporary_device, _dw)
            End If
            _temporary_device = _external_devices_b(_i)
            If Not _temporary_device Is Nothing Then
                _move_devices_internal(_temporary_device, _dw)
            End If
            _temporary_device = _conductor_extensions_b(_i)
            If Not _temporary_device Is Nothing Then
                _move_devices_internal(_temporary_device, _dw)
            End If
            _devices_b._connections(_i).x += _dw
            _conductor_extensions_b._connections(_i).x += _dw
            _external_devices_b._connections(_i).x += _dw
        Next
    End Sub
    ''' <summary>
    ''' Extent is the block's width times the insert's x scale: a width of 4 at scale 2.5 gives 10.
    ''' </summary>
    Protected Function _extent_from_ecs_matrix() As Double
        Dim _scale = _insert.ECSMatrix.Properties.Scales.x
        Return _insert.Block.BoundingBox().Width * _scale
    End Function
    ''' <summary>
    ''' Asks the base to resize to the old extent plus _dw, then measures the change that actually
    ''' happened, which can differ from _dw. _change is False when the extent did not move.
    ''' </summary>
    Protected Function _extend_self_pre_op(_dw As Double, ByRef _change As Boolean) As Double
        Dim _exOld = _extent_from_ecs_matrix()
        Dim _newExtent = _exOld + _dw
        MyBase._resize_internal(_newExtent)
        Dim _exNew = _extent_from_ecs_matrix()
        _change = Not _exNew = _exOld
        Return _exNew - _exOld
    End Function
    Protected Sub _extend_self_post_op()
        _do_update()
    End Sub
    ''' <summary>
    ''' Contents move by half the extent change; growth of 2 shifts labels, ways and devices by 1.
    ''' </summary>
    Protected Sub _extend_self_internal(_dw As Double, ByRef _change As Boolean, ByRef _change_in_extent As Double, ByRef _change_in_extent_locally As Double)
        _change_in_extent = _extend_self_pre_op(_dw, _change)
        _change_in_extent_locally = _change_in_extent / 2.0
    End Sub
    ''' <summary>
    ''' Resizes first, then shifts contents by the measured half change rather than the requested
    ''' one, then updates.
    ''' </summary>
    Public Sub _extend_self(_dw As Double, ByRef _change As Boolean, ByRef _change_in_extent As Double, ByRef _change_in_extent_locally As Double)
        _extend_self_internal(_dw, _change, _change_in_extent, _change_in_extent_locally)
        _move_tap_labels(_change_in_extent_locally)
        _move_ways(_change_in_extent_locally)
        _move_devices(_change_in_extent_locally)
        _extend_self_post_op()
    End Sub
    ''' <summary>
    ''' With a ref, the extent is the group's section length, applied through _resize, with 1 module
    ''' for single-phase and 3 otherwise, and the adjustment on. Without a ref it uses the box
    ''' width, 0 modules and no adjustment. The side argument is not used.
    ''' </summary>
    Public Overrides Sub _draw_ways(Optional side As FeederSide = FeederSide.One)
        _check_undo()
        Dim _tex As Double

        Dim _b = _bounding_box()

        Dim _number_of_tap_modules As UInteger
        Dim _checking_adjustment As Boolean

        If Not ref Is Nothing Then
            _tex = ref.Group._section_length

            _resize(_tex)

            If ref.Group._single_ph Then
                _number_of_tap_modules = 1
            Else
                _number_of_tap_modules = 3
            End If

            _checking_adjustment = True
        Else
            _tex = _b.Width
        End If
        _draw_ways_internal(_tex, _number_of_tap_modules, _checking_adjustment)
    End Sub
    Protected Overrides Sub _default_connection()

    End Sub

    ''' <summary>
    ''' The main label starts hidden and becomes visible only when _general_label sets text.
    ''' </summary>
    Protected Overrides Sub _instantiate_label()
        MyBase._instantiate_label()
        _label_rectangle.visibility = vdFigure.VisibilityEnum.Invisible
    End Sub
    Public Overrides Sub _general_label(label As String)
        _label_rectangle.visibility = vdFigure.VisibilityEnum.Visible
        MyBase._general_label(label)
    End Sub
    Public Overrides Sub _general_label_two(label As String)
        _label_two.visibility = vdFigure.VisibilityEnum.Visible
        MyBase._general_label_two(label)
    End Sub
    Protected Overrides Function _height_scale_factor(_height_of_box As Double) As Double
        'Always 1 for this type of instance.
        Return 1.0
    End Function
    Protected Sub _add_devices_to_box(_box As Box)
        For _i As Integer = 0 To _number_ways - 1
            _box.AddPoint(New gPoint(_external_devices._connections(_i)))
        Next

        For _i As Integer = 0 To _number_ways_b - 1
            _box.AddPoint(New gPoint(_external_devices_b._connections(_i)))
        Next

        For _i As Integer = 0 To _number_ways - 1
            _box.AddPoint(New gPoint(_devices._connections(_i)))
        Next

        For _i As Integer = 0 To _number_ways_b - 1
            _box.AddPoint(New gPoint(_devices_b._connections(_i)))
        Next

        For _i As Integer = 0 To _number_ways - 1
            _box.AddPoint(New gPoint(_conductor_extensions._connections(_i)))
        Next

        For _i As Integer = 0 To _number_ways_b - 1
            _box.AddPoint(New gPoint(_conductor_extensions_b._connections(_i)))
        Next
    End Sub
    ''' <summary>
    ''' Extends the section box by four times its height both above and below, then adds the main
    ''' label. For example, a box from y 0 to 1 becomes -4 to 5 before the ECS transform.
    ''' </summary>
    Public Overrides ReadOnly Property _BoxDB As Box
        Get
            Dim _bbx = _bounding_box()
            Dim _wd As Double = _bbx.Width, _ht As Double = _bbx.Height
            Dim _bbxA = New Box(_bbx)
            Dim _bbxB = New Box(_bbx)
            _bbxA.Offset(0.0, 4.0 * _ht, 0.0)
            _bbxB.Offset(0.0, -4.0 * _ht, 0.0)
            _bbx.AddBox(_bbxA)
            _bbx.AddBox(_bbxB)

            If Not _label_one Is Nothing Then
                _bbx.AddBox(_label_one.BoundingBox)
            End If

            _bbx.TransformBy(ECSMatrix)
            Return _bbx
        End Get
    End Property
    ''' <summary>
    ''' Returns a Box built from the base's appendages for the side, transformed into world
    ''' coordinates.
    ''' </summary>
    Public ReadOnly Property SectionBox(_side As FeederSide) As Object
        'Not applicable to a trunking section. Use section length and section point instead.
        Get
            Dim _bbx As Box = New Box()
            MyBase._add_appendages_to_box(_bbx, _side)
            _bbx.TransformBy(ECSMatrix)
            Return _bbx
        End Get
    End Property
    ''' <summary>
    ''' Returns the midpoint of the stretch of the insert left of the tap columns, rotated by the
    ''' ECS without translation. For an insert from x 0 to 10, the right end is 10 - 2.2 = 7.8 and
    ''' the midpoint 3.9. One extra pair pulls the end to 3.95, giving 1.975. With no insert it
    ''' falls back to the midpoint of the given box.
    ''' </summary>
    Protected Function _section_label_along(_insert_box As Box, _along_y As Boolean) As Double
        If _insert Is Nothing Then
            Return If(_along_y, _insert_box.MidPoint.y, _insert_box.MidPoint.x)
        End If
        Dim _ibbox As Box = New Box(_insert.BoundingBox)
        Dim _boxmaxx = _ibbox.Max.x - (_standard_tap_label_width + _standard_tap_label_padding)

        ' Adjust tap label position if extra tap pairs are present
        Dim _extraTapCount As Integer = _extra_tap_pair_count()
        If _extraTapCount > 0 Then
            _boxmaxx -= _extraTapCount * _tap_pair_pitch()
        End If

        Dim _boxLeftMIDPT As New gPoint((_ibbox.Min.x + _boxmaxx) / 2.0, _ibbox.MidPoint.y, 0.0)
        Dim _m = ECSMatrix.Clone()
        _m.Offset = New gPoint()

        Dim _transPt As New gPoint()
        _m.TransformPt(_boxLeftMIDPT, _transPt)

        Return If(_along_y, _transPt.y, _transPt.x)
    End Function
    ''' <summary>
    ''' Centres the label at the section-label x, with its centre half its height plus 0.25 above
    ''' the box's Max.y.
    ''' </summary>
    Protected Function __offset_for_bottom(_insert_box As Box, _label_box As Box) As gPoint
        __offset_for_bottom = New gPoint(_section_label_along(_insert_box, False), _insert_box.Max.y, 0.0) - _label_box.MidPoint
        __offset_for_bottom.y += _label_box.Height / 2.0 + 0.25
    End Function
    ''' <summary>
    ''' Centres the label at the section-label y, with its centre half its width plus 0.25 left of
    ''' the box's Min.x.
    ''' </summary>
    Protected Function __offset_for_left(_insert_box As Box, _label_box As Box) As gPoint
        __offset_for_left = New gPoint(_insert_box.Min.x, _section_label_along(_insert_box, True), 0.0) - _label_box.MidPoint
        __offset_for_left.x -= _label_box.Width / 2.0 + 0.25
    End Function

    ''' <summary>
    ''' Same as __offset_for_bottom but below Min.y.
    ''' </summary>
    Protected Function __offset_for_top(_insert_box As Box, _label_box As Box) As gPoint
        __offset_for_top = New gPoint(_section_label_along(_insert_box, False), _insert_box.Min.y, 0.0) - _label_box.MidPoint
        __offset_for_top.y -= _label_box.Height / 2.0 + 0.25
    End Function
    ''' <summary>
    ''' Same as __offset_for_left but right of Max.x.
    ''' </summary>
    Protected Function __offset_for_right(_insert_box As Box, _label_box As Box) As gPoint
        __offset_for_right = New gPoint(_insert_box.Max.x, _section_label_along(_insert_box, True), 0.0) - _label_box.MidPoint
        __offset_for_right.x += _label_box.Width / 2.0 + 0.25
    End Function
    ''' <summary>
    ''' Column spacing between tap pairs: 2.2 * 1.75, or about 3.85.
    ''' </summary>
    Public Function _tap_pair_pitch() As Double
        Return (_standard_tap_label_width + _standard_tap_label_padding) * 1.75
    End Function

    ''' <summary>
    ''' The label's centre goes to Max.x - 1.1 - (extras - pair) * pitch, and 0.475 above Max.y. The
    ''' last extra pair therefore sits at the right edge and the primary furthest left. For example,
    ''' with Max.x 10 and two extra pairs, the primary is centred at 1.2, pair 1 at 5.05 and pair 2
    ''' at 8.9.
    ''' </summary>
    Protected Function __tap_label_offset_for_top(_insert_box As Box, _label_box As Box, Optional _pair_index As Integer = 0) As gPoint
        ' Define the box geometry to attach to.

        Dim _adjust As gPoint = New gPoint()
        _adjust.x = _insert_box.Max.x - (_standard_tap_label_width + _standard_tap_label_padding) / 2.0 - (_extra_tap_pair_count() - _pair_index) * _tap_pair_pitch()
        _adjust.y = _insert_box.Max.y
        Dim _labelMidPtOffset As gPoint = _adjust - _label_box.MidPoint()
        _labelMidPtOffset.y += (_standard_tap_label_height + _standard_tap_label_padding) / 2.0

        Return _labelMidPtOffset
    End Function
    ''' <summary>
    ''' Same column rule as the top version, but centred 0.475 below Min.y.
    ''' </summary>
    Protected Function __tap_label_offset_for_bottom(_insert_box As Box, _label_box As Box, Optional _pair_index As Integer = 0) As gPoint
        ' Define the box geometry to attach to.

        Dim _adjust As gPoint = New gPoint()
        _adjust.x = _insert_box.Max.x - (_standard_tap_label_width + _standard_tap_label_padding) / 2.0 - (_extra_tap_pair_count() - _pair_index) * _tap_pair_pitch()
        _adjust.y = _insert_box.Min.y
        Dim _labelMidPtOffset As gPoint = _adjust - _label_box.MidPoint()
        _labelMidPtOffset.y -= (_standard_tap_label_height + _standard_tap_label_padding) / 2.0

        Return _labelMidPtOffset
    End Function
    ''' <summary>
    ''' Horizontal orientations put the main label above the box and vertical ones put it to the
    ''' left.
    ''' </summary>
    Protected Overrides Function _label_rectangle_insertion_point_to_box(_insert_box As Box, _label_box As Box, _pt As gPoint) As gPoint
        Select Case _orientation.GetType()
            Case GetType(Layouts.Algo.Bottom), GetType(Layouts.Algo.Top)

                Return __offset_for_bottom(_insert_box, _label_box)
            Case GetType(Layouts.Algo.Left), GetType(Layouts.Algo.Right)

                Return __offset_for_left(_insert_box, _label_box)
        End Select

    End Function

    ''' <summary>
    ''' Horizontal orientations put the alternate label below the box and vertical ones put it to
    ''' the right.
    ''' </summary>
    Protected Overrides Function _alternate_label_rectangle_insertion_point_to_box(_insert_box As Box, _label_box As Box, _pt As gPoint) As gPoint
        Select Case _orientation.GetType()
            Case GetType(Layouts.Algo.Bottom), GetType(Layouts.Algo.Top)

                Return __offset_for_top(_insert_box, _label_box)
            Case GetType(Layouts.Algo.Left), GetType(Layouts.Algo.Right)

                Return __offset_for_right(_insert_box, _label_box)
        End Select
    End Function
    ''' <summary>
    ''' Main-label placement always goes through the base's alternative routine.
    ''' </summary>
    Protected Overrides Sub _label_rectangle_insertion_point()
        MyBase._label_rectangle_insertion_point_alt_internal()
    End Sub

    Public Sub _apply_alternate_label(label As String)
        MyBase._alt_general_label(label)
    End Sub
    Public Sub _hide_alternate_label()
        _check_undo()
        _alternate_label_rectangle.visibility = vdFigure.VisibilityEnum.Invisible
    End Sub

    ''' <summary>
    ''' Inserts the label at the front of the entity list rather than appending it.
    ''' </summary>
    Protected Overridable Sub _add_tap_label_internal(_entities As vdEntities, _tap_label As TapLabel)
        _entities.InsertAt(0, _tap_label)
    End Sub
    ''' <summary>
    ''' The primaries get the document, its defaults and the section pen colour before all labels,
    ''' primary and extra, are added; the base adds its own entities after them.
    ''' </summary>
    Public Overrides Sub FillShapeEntities(ByRef entities As vdEntities)
        _tap_label_a.SetUnRegisterDocument(Document)
        _tap_label_b.SetUnRegisterDocument(Document)
        _tap_label_a.setDocumentDefaults()
        _tap_label_b.setDocumentDefaults()
        _tap_label_a.PenColor = _pen_vdcolor
        _tap_label_b.PenColor = _pen_vdcolor

        _add_label_rectangle_internal(entities, _tap_label_a)
        _add_label_rectangle_internal(entities, _tap_label_b)

        For Each _extraPair In _extra_tap_labels
            _add_label_rectangle_internal(entities, _extraPair(0))
            _add_label_rectangle_internal(entities, _extraPair(1))
        Next

        _temporary.SetUnRegisterDocument(Document)
        _temporary.setDocumentDefaults()
        _temporary.PenColor = _pen_vdcolor

        MyBase.FillShapeEntities(entities)
    End Sub
    ''' <summary>
    ''' Updates each label before reading its bounding box so the union uses current geometry.
    ''' </summary>
    Protected Sub _add_taps_to_box(_b As Box)
        _tap_label_a.Update()
        _tap_label_b.Update()
        _do_update()
        Dim _box_lbl_a As Box = _tap_label_a.BoundingBox
        Dim _box_lbl_b As Box = _tap_label_b.BoundingBox
        _b.AddBox(_box_lbl_a)
        _b.AddBox(_box_lbl_b)
        For Each _extraPair In _extra_tap_labels
            _extraPair(0).Update() : _extraPair(1).Update()
            _b.AddBox(_extraPair(0).BoundingBox)
            _b.AddBox(_extraPair(1).BoundingBox)
        Next
    End Sub
    Protected Sub _add_temporary_to_box(_b As Box)
        _b.AddBox(_temporary.BoundingBox)
    End Sub
    ''' <summary>
    ''' Adds the labels and the temporary rectangle to the given box, and to __boxDb when it exists.
    ''' Only when _finish is True is the box grown for labels and moved into world coordinates.
    ''' </summary>
    Protected Sub _get_box_internal(_b as Box, _finish As Boolean)
        _add_taps_to_box(_b)
        _add_temporary_to_box(_b)

        If Not __boxDb Is Nothing Then
            _add_taps_to_box(__boxDb)
            _add_temporary_to_box(__boxDb)
        End If

        If _finish Then
            _expand_box_for_labels(_b)
            _b.TransformBy(ECSMatrix)
        End If
    End Sub
    ''' <summary>
    ''' The base is asked for an unfinished box so the labels join it before the single transform.
    ''' </summary>
    Protected Overrides Function _get_box_a(Optional _finish As Boolean = True) As Box
        _get_box_a = MyBase._get_box_a(False)
        _get_box_internal(_get_box_a, _finish)
    End Function
    Protected Overrides Function _get_box(Optional _finish As Boolean = True) As Box
        _get_box = MyBase._get_box(False)
        _get_box_internal(_get_box, _finish)
    End Function
    ''' <summary>
    ''' Skips hidden labels. Pieces whose height or width is at or below _hidden_way_height are
    ''' dropped. Text pieces are re-justified to top centre, and every piece is moved into world
    ''' coordinates.
    ''' </summary>
    Protected Sub _explode_tap(_tap As vdFigure, _entities As vdEntities)
        If _tap.visibility = vdFigure.VisibilityEnum.Invisible Then Return
        Dim _extra As vdEntities = _tap.Explode()
        If _extra Is Nothing Then Return
        For Each _figure As vdFigure In _extra
            If _figure.BoundingBox.Height <= _hidden_way_height OrElse _figure.BoundingBox.Width <= _hidden_way_height Then Continue For
            Dim _tap_label As vdMText = TryCast(_figure, vdMText)

            If Not _tap_label Is Nothing Then
                _tap_label.HorJustify = VdConstHorJust.VdTextHorCenter
                _tap_label.VerJustify = VdConstVerJust.VdTextVerTop
            End If

            _figure.Transformby(ECSMatrix)
            _entities.Add(_figure)
        Next
    End Sub
    ''' <summary>
    ''' Labels are exploded after the base so their pieces follow the base entities.
    ''' </summary>
    Public Overrides Function Explode() As vdEntities
        Dim _explosion As vdEntities = MyBase.Explode()

        _explode_tap(_tap_label_a, _explosion)
        _explode_tap(_tap_label_b, _explosion)
        For Each _extraPair In _extra_tap_labels
            _explode_tap(_extraPair(0), _explosion)
            _explode_tap(_extraPair(1), _explosion)
        Next
        Return _explosion
    End Function
#End Region
End Class
End Namespace
