' PowerSource is a supply shape built on FeederPair. It keeps devices on two sides: side one in
' _external_devices and side two in _external_devices_b, each read through its first arrangement
' (index 0). Installing a special device first removes any existing device of that type and reuses
' its slot and label properties. Only then is the new device inserted, its side repositioned and
' Update called. _draw_ways rebuilds one tiny connection per side at the block's "end"/"start"
' points. Visibility is recomputed from the orphan and hide flags whenever they change or entities
' are filled. The four nested device types add GripSelection.SpecialDevice to their grip type.
Imports ElectricalOMCommon
Imports ElectricalOMCommon.db
Imports PelmeRa.Layouts.Algo
Imports PelmeRa.Layouts.ComponentDraw
Imports PelmeRa.Primitives
Imports System.Runtime.Serialization
Imports System.Text.RegularExpressions
Imports MiviTro.Geometry
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdPrimaries

Namespace VDFTypes
    ''' <summary>
    ''' A feeder pair drawn as a power supply. Its label always uses bottom orientation, its label
    ''' matrix is the identity, and resizing, phase changes and dependent layout are no-ops.
    ''' </summary>
    <Serializable()> Public Class PowerSource
        Inherits FeederPair
        Implements ISerializable

        Const _w_width As Double = 0.001
        Const _w_height As Double = 0.001
        ''' <summary>
        ''' Limits returned by _max_label_extent and _max_label_extent_height, which cap the supply
        ''' label at 20 wide and 2 high.
        ''' </summary>
        Const _power_source_max_label_extent As Double = 20.0
        Const _power_source_max_label_extent_height As Double = 2.0

        Const _offset_for_orientation_left_or_right As Double = 2

        ''' <summary>
        ''' Removes every ordinary device from side one's first arrangement, keeping the device at
        ''' position 0 and any Bridge, EmptyDevice or special device. Indexes are inserted at the
        ''' front of the list, so it ends up descending. For example, removable devices at 1, 3 and
        ''' 4 give [4, 3, 1]. Removing from the highest index first keeps the remaining pending
        ''' indexes valid while items shift.
        ''' </summary>
        Public Sub _remove_devices_for_orphan()
            Dim index As Integer = 0
            _check_undo()
            Dim i_device As Integer = 0
            Dim list_indexes As New List(Of Integer)
            For Each _device As Device In _external_devices._devices(index)
                If i_device > 0 AndAlso Not TypeOf _device Is Bridge AndAlso Not TypeOf _device Is EmptyDevice AndAlso Not Device.IsSpecialDevice(_device) Then list_indexes.Insert(0, i_device)
                i_device += 1
            Next
            For Each _index In list_indexes
                remove_external_device_at(index, _index)
            Next
            Update()
        End Sub
        ''' <summary>
        ''' Records an undo step, then hides the supply. The shape is visible only when it is
        ''' neither orphaned nor hidden, so clearing the flag later does not show an orphaned
        ''' source.
        ''' </summary>
        Public Sub _set_hide_supply()
            _check_undo()
            _hide_supply = True
            visibility = BoolToVisibility(Not _orphand_source AndAlso Not _hide_supply)
        End Sub
        ''' <summary>
        ''' Undo-recorded counterpart of _set_hide_supply. It applies the same visibility rule, so
        ''' an orphaned source stays invisible.
        ''' </summary>
        Public Sub _set_show_supply()
            _check_undo()
            _hide_supply = False
            visibility = BoolToVisibility(Not _orphand_source AndAlso Not _hide_supply)
        End Sub
        ''' <summary>
        ''' Maps True to Visible and False to Invisible. Callers pass the combined "not orphaned and
        ''' not hidden" condition.
        ''' </summary>
        Public Function BoolToVisibility(ByVal bool As Boolean) As vdFigure.VisibilityEnum
            If bool Then
                Return vdFigure.VisibilityEnum.Visible
            Else
                Return vdFigure.VisibilityEnum.Invisible
            End If
        End Function
        ''' <summary>
        ''' Forces the label rectangle to the bottom orientation whatever the shape's own
        ''' _orientation is. The rectangle is updated before labels are oriented, and orientation
        ''' runs before insertion points are computed, because each step reads the geometry produced
        ''' by the one before.
        ''' </summary>
        Protected Overrides Sub _prepare_label_rectangle_internal(_label_rectangle As LabelRectangle)
            _label_rectangle.Update()
            _label_rectangle._absolute_orientation = _bottom
            _label_rectangle._prepare_labels_for_orientation()
            _label_rectangle._label_insertion_points()
        End Sub
        ''' <summary>
        ''' Returns the rectangle and its first label to local coordinates and then re-applies this
        ''' shape's frame. The rectangle is transformed by its own inverse ECS, and the label by the
        ''' inverse of its matrix as cloned before that transform. It then gets _label_matrix times
        ''' the inverse of the outer ECS. Because _get_label_matrix returns the identity here, that
        ''' product is just the inverse of this shape's ECS. A reversed label orientation adds a
        ''' quarter turn to the label's rotation.
        ''' </summary>
        Protected Overrides Sub _prepare_label_rectangle_for_transformation_internal(_label_rectangle As LabelRectangle)
            If Not _label_rectangle Is Nothing Then
                Dim _label_one = _label_rectangle._label_one
                If Not _label_one Is Nothing Then
                    _label_one.Update()
                    _label_rectangle.Update()
                    _do_update()
                    Dim _label_matrix_one As Object = _label_one.ECSMatrix.Clone()
                    Dim _label_matrix_rect As Object = _label_rectangle.ECSMatrix.Clone()
                    Dim _label_mid As Object = _label_rectangle._label_one.BoundingBox.MidPoint.Clone()
                    Dim _label_origin As Object = _label_rectangle.Origin.Clone()
                    _label_rectangle.Transformby(_label_rectangle.ECSMatrix.GetInvertion())
                    Dim matrix As Matrix = _label_matrix_one.GetInvertion
                    _label_one.Transformby(matrix)
                    ' Both values are stored in fields, so later label code sees the matrices used
                    ' for this transformation.
                    _label_matrix = _get_label_matrix()
                    _outer_ecs = ECSMatrix.Clone()
                    matrix = _label_matrix * _outer_ecs.GetInvertion
                    matrix.ScaleMatrix(1, 1, 1)
                    _label_one.Transformby(matrix)
                    _label_one.Update()
                    If _reverse_label_orientation Then
                        _label_one.Rotation += Math.PI / 2
                    End If
                End If
            End If
        End Sub
        ''' <summary>
        ''' Returns the label properties of the side-two SpecialDeviceOne, or Nothing if there is
        ''' none.
        ''' </summary>
        Function _get_special_device_one_label_one() As LabelProperties
            Dim _lindex
            Dim _prop As LabelProperties
            If Receiver._find_device(Of SpecialDeviceOne)(_external_devices_b(0), _lindex, _prop) Then
                Return _prop
            Else
                Return Nothing
            End If
        End Function
        ''' <summary>
        ''' Same lookup as the side-two one above, but on side one's first arrangement for
        ''' SpecialDeviceTwo. The found index is discarded and only the label properties are
        ''' returned. The Three and Four variants below differ only in device type.
        ''' </summary>
        Function _get_special_device_two_label_one() As LabelProperties
            Dim _lindex
            Dim _prop As LabelProperties
            If Receiver._find_device(Of SpecialDeviceTwo)(_external_devices(0), _lindex, _prop) Then
                Return _prop
            Else
                Return Nothing
            End If
        End Function
        Function _get_special_device_three_label_one() As LabelProperties
            Dim _lindex
            Dim _prop As LabelProperties
            If Receiver._find_device(Of SpecialDeviceThree)(_external_devices(0), _lindex, _prop) Then
                Return _prop
            Else
                Return Nothing
            End If
        End Function
        Function _get_special_device_four_label_one() As LabelProperties
            Dim _lindex
            Dim _prop As LabelProperties
            If Receiver._find_device(Of SpecialDeviceFour)(_external_devices(0), _lindex, _prop) Then
                Return _prop
            Else
                Return Nothing
            End If
        End Function
        ''' <summary>
        ''' A power source applies no module offset to its device positions.
        ''' </summary>
        Protected Overrides Function _module_offset() As Integer
            Return 0
        End Function
        ''' <summary>
        ''' Adds the SpecialDevice flag to the first grip-selection entry for side b, matching the
        ''' flag each nested special device reports.
        ''' </summary>
        Protected Overrides Sub _grip_selection_adjustments_side_b(ByRef _grip_selection As Object)
            _grip_selection(0) = _grip_selection(0) Or GripSelection.SpecialDevice
        End Sub
        ''' <summary>
        ''' The label rectangle gets its back-reference before the base fills entities. Visibility
        ''' is applied after the base call, so the orphan/hide rule has the last word on every fill.
        ''' </summary>
        Public Overrides Sub FillShapeEntities(ByRef entities As vdEntities)
            _label_rectangle.ref = Me
            MyBase.FillShapeEntities(entities)
            visibility = BoolToVisibility(Not _orphand_source AndAlso Not _hide_supply)
        End Sub
        ''' <summary>
        ''' Shared removal step behind the four _remove_special_device_* methods. Side One searches
        ''' _external_devices and any other side searches _external_devices_b. lindex and
        ''' _label_properties are ByRef, so the caller reads the found index and label properties
        ''' back. On a miss, lindex becomes Nothing and nothing is recorded for undo. On a hit, the
        ''' device is removed and lindex is handed back one lower, e.g. found at 3 yields 2. The
        ''' install methods use that value as the insertion index.
        ''' </summary>
        Protected Sub _find_and_remove_special_device(Of T As Class)(ByRef lindex As Object, ByRef _label_properties As LabelProperties, _side As FeederSide)
            Dim _arr As LinearArrangement
            If _side = FeederSide.One Then
                _arr = _external_devices
            Else
                _arr = _external_devices_b
            End If
            If Not Receiver._find_device(Of T)(_arr(0), lindex, _label_properties) Then
                lindex = Nothing
                Exit Sub
            End If
            _check_undo()
            remove_external_device_at(0, lindex, _side)
            lindex -= 1
        End Sub

        ''' <summary>
        ''' SpecialDeviceOne lives on side two, so only side two's devices are repositioned after
        ''' the removal. Update then refreshes the shape.
        ''' </summary>
        Public Sub _remove_special_device_one(ByRef _lindex As Object, ByRef _label_properties As LabelProperties)
            _find_and_remove_special_device(Of SpecialDeviceOne)(_lindex, _label_properties, FeederSide.Two)
            _reposition_devices_side_two()
            Update()
        End Sub
        ''' <summary>
        ''' SpecialDeviceTwo, Three and Four live on side one, so these removals reposition side one
        ''' before Update.
        ''' </summary>
        Public Sub _remove_special_device_two(ByRef _lindex As Object, ByRef _label_properties As LabelProperties)
            _find_and_remove_special_device(Of SpecialDeviceTwo)(_lindex, _label_properties, FeederSide.One)
            _reposition_devices_side_one()
            Update()
        End Sub
        Public Sub _remove_special_device_three(ByRef _lindex As Object, ByRef _label_properties As LabelProperties)
            _find_and_remove_special_device(Of SpecialDeviceThree)(_lindex, _label_properties, FeederSide.One)
            _reposition_devices_side_one()
            Update()
        End Sub
        Public Sub _remove_special_device_four(ByRef _lindex As Object, ByRef _label_properties As LabelProperties)
            _find_and_remove_special_device(Of SpecialDeviceFour)(_lindex, _label_properties, FeederSide.One)
            _reposition_devices_side_one()
            Update()
        End Sub
        Public Overridable Function _position_special_device_one(l As LinkedList(Of BaseShape)) As Object
            For i = 0 To l.Count - 1
                Dim _device = l(i)
                If TypeOf _device Is Bridge Then
                    Return i + 1
                Else
                    Return i - 1
                End If

            Next
            Return l.Count - 1
        End Function
        ''' <summary>
        ''' True for any device that is not an EmptyDevice or one of SpecialDeviceTwo, Three or
        ''' Four. The position searches below stop at the first such ordinary device so that special
        ''' devices go ahead of it.
        ''' </summary>
        Protected Function _install_before_device(_device As BaseShape) As Boolean
            Return Not TypeOf _device Is EmptyDevice AndAlso Not TypeOf _device Is SpecialDeviceTwo AndAlso Not TypeOf _device Is SpecialDeviceThree AndAlso TypeOf _device Is SpecialDeviceFour = False
        End Function
        ''' <summary>
        ''' Chooses where SpecialDeviceTwo goes on side one. It returns the index before the first
        ''' ordinary device, SpecialDeviceFour or SpecialDeviceThree, which puts Two ahead of both.
        ''' EmptyDevice entries only record their index, and the last one is returned when the scan
        ''' finds no stopping device. Example: [Empty, Empty, Breaker] stops at i = 2 and returns 1.
        ''' An empty list returns 0, the default of the UInteger.
        ''' </summary>
        Public Overridable Function _position_special_device_two(l As LinkedList(Of BaseShape)) As Object
            Dim _pos_two_found As UInteger
            For i = 0 To l.Count - 1
                Dim _device = l(i)
                If _install_before_device(_device) Then
                    Return i - 1
                ElseIf TypeOf _device Is SpecialDeviceFour Then
                    Return i - 1
                ElseIf TypeOf _device Is SpecialDeviceThree Then
                    Return i - 1
                ElseIf TypeOf _device Is EmptyDevice Then
                    _pos_two_found = i
                End If
            Next
            Return _pos_two_found
        End Function
        ''' <summary>
        ''' Chooses the slot for SpecialDeviceThree. It returns the index before the first ordinary
        ''' device, or one after a SpecialDeviceFour, so Three follows Four. SpecialDeviceTwo
        ''' entries neither stop the scan nor change the result. With no stopping device, the last
        ''' EmptyDevice index is returned, or 0.
        ''' </summary>
        Public Overridable Function _position_special_device_three(l As LinkedList(Of BaseShape)) As Object
            Dim _pos As UInteger
            For i = 0 To l.Count - 1
                Dim _device = l(i)
                If _install_before_device(_device) Then
                    Return i - 1
                ElseIf TypeOf _device Is SpecialDeviceFour Then
                    Return i + 1
                ElseIf TypeOf _device Is EmptyDevice Then
                    _pos = i
                End If
            Next
            Return _pos
        End Function
        ''' <summary>
        ''' Chooses the slot for SpecialDeviceFour. Four goes one after a SpecialDeviceTwo and
        ''' before an ordinary device or SpecialDeviceThree, giving the order Two, Four, Three.
        ''' Example: [Empty, Two, Breaker] records 0 at the Empty, then returns 2 at the Two.
        ''' </summary>
        Public Overridable Function _position_special_device_four(l As LinkedList(Of BaseShape)) As Object
            Dim _pos As UInteger
            For i = 0 To l.Count - 1
                Dim _device = l(i)
                If _install_before_device(_device) Then
                    Return i - 1
                ElseIf TypeOf _device Is SpecialDeviceTwo Then
                    Return i + 1
                ElseIf TypeOf _device Is SpecialDeviceThree Then
                    Return i - 1
                ElseIf TypeOf _device Is EmptyDevice Then
                    _pos = i
                End If
            Next
            Return _pos
        End Function

        ''' <summary>
        ''' Copies the current side-two connection into the arrangement before repositioning, so the
        ''' devices line up with where the connection is now rather than where it was.
        ''' </summary>
        Protected Sub _reposition_devices_side_two()
            _external_devices_b._connections(0) = Connection(0, FeederSide.Two)
            _external_devices_b._reposition(0)
        End Sub
        ''' <summary>
        ''' Side-one counterpart: refreshes the stored connection from Connection(0, One), then
        ''' repositions the arrangement from it.
        ''' </summary>
        Protected Sub _reposition_devices_side_one()
            _external_devices._connections(0) = Connection(0, FeederSide.One)
            _external_devices._reposition(0)
        End Sub

        ''' <summary>
        ''' The existing SpecialDeviceOne is removed first. _label_properties is passed by reference
        ''' into that removal, so the lookup can replace it with the removed device's properties,
        ''' and whatever it then holds is applied to the new device. The index is taken from the
        ''' removed device's slot first, then the caller's _lindex, then
        ''' _position_special_device_one on side two.
        ''' </summary>
        Public Sub _install_special_device_one(_device As Device, _lindex As Object, _label_properties As LabelProperties)
            Dim lindex As Integer
            Dim _oindex
            _remove_special_device_one(_oindex, _label_properties)
            If Not _oindex Is Nothing Then
                lindex = _oindex
            ElseIf Not _lindex Is Nothing Then
                lindex = _lindex
            Else
                lindex = _position_special_device_one(_external_devices_b(0))
            End If
            ' A negative index leaves the device uninstalled and skips repositioning and Update
            ' entirely.
            If lindex >= 0 Then
                _device._apply_properties_label_one(_label_properties)
                install_external_device_at(_device, 0, lindex, FeederSide.Two)
                _reposition_devices_side_two()
                Update()
            End If
        End Sub
        ''' <summary>
        ''' Side-one version of the same replace-in-place flow, with index priority: old slot,
        ''' caller's index, then _position_special_device_two. Unlike the side-two version, it has
        ''' no guard on the index.
        ''' </summary>
        Public Sub _install_special_device_two(_device As Device, _lindex As Object, _label_properties As LabelProperties)
            Dim lindex As Integer
            Dim _oindex
            _remove_special_device_two(_oindex, _label_properties)
            If Not _oindex Is Nothing Then
                lindex = _oindex
            ElseIf Not _lindex Is Nothing Then
                lindex = _lindex
            Else
                lindex = _position_special_device_two(_external_devices(0))
            End If
            _device._apply_properties_label_one(_label_properties)
            install_external_device_at(_device, 0, lindex, FeederSide.One)
            _reposition_devices_side_one()
            Update()
        End Sub
        Public Sub _install_special_device_three(_device As Device, _lindex As Object, _label_properties As LabelProperties)
            Dim lindex As Integer
            Dim _oindex
            _remove_special_device_three(_oindex, _label_properties)
            If Not _oindex Is Nothing Then
                lindex = _oindex
            ElseIf Not _lindex Is Nothing Then
                lindex = _lindex
            Else
                lindex = _position_special_device_three(_external_devices(0))
            End If
            _device._apply_properties_label_one(_label_properties)
            install_external_device_at(_device, 0, lindex, FeederSide.One)
            _reposition_devices_side_one()
            Update()
        End Sub
        Public Sub _install_special_device_four(_device As Device, _lindex As Object, _label_properties As LabelProperties)
            Dim lindex As Integer
            Dim _oindex
            _remove_special_device_four(_oindex, _label_properties)
            If Not _oindex Is Nothing Then
                lindex = _oindex
            ElseIf Not _lindex Is Nothing Then
                lindex = _lindex
            Else
                lindex = _position_special_device_four(_external_devices(0))
            End If
            _device._apply_properties_label_one(_label_properties)
            install_external_device_at(_device, 0, lindex, FeederSide.One)
            _reposition_devices_side_one()
            Update()
        End Sub
        Protected Overrides Function _max_label_extent() As Double
            Return _power_source_max_label_extent
        End Function
        Protected Overrides Function _max_label_extent_height() As Double
            Return _power_source_max_label_extent_height
        End Function
        ''' <summary>
        ''' Runs only when at least one device exists. Geometry is refreshed before the ways are
        ''' redrawn, because _draw_ways reads the bounding box and the block's start/end points,
        ''' which a new kind may change. Side-one connections are reset after the ways exist, then
        ''' the base preparations and Update run.
        ''' </summary>
        Protected Overrides Sub _set_kind_post_op()
            MyBase._set_kind_post_op()
            If _devices.Count > 0 Then
                _do_update()
                _draw_ways()
                MyBase._reset_connections(0, FeederSide.One)
                MyBase._preparations()
                Update()
            End If
        End Sub
        ''' <summary>
        ''' True only when ref, its Group, and a group switch_board of type SwitchBoardOM are all
        ''' present. Any missing link gives False.
        ''' </summary>
        Protected Function _condition_for_label_behavior() As Boolean
            If Not ref Is Nothing AndAlso Not ref.Group Is Nothing AndAlso TypeOf ref.Group.switch_board Is SwitchBoardOM Then
                Return True
            Else
                Return False
            End If
        End Function
        ''' <summary>
        ''' Leaves label rectangle visibility untouched. The supply is shown or hidden as a whole
        ''' through its visibility flag.
        ''' </summary>
        Protected Overrides Sub _apply_label_rectangle_visibility()
        End Sub
        ''' <summary>
        ''' The label rectangle is a SupplyLabel, and the alternate label is created right after it.
        ''' </summary>
        Protected Overrides Sub _instantiate_label()
            _label_rectangle = New SupplyLabel
            _instantiate_alternate_label()
        End Sub
        ''' <summary>
        ''' Always the identity, whatever _label_reversed is. The label transformation step
        ''' therefore applies only the inverse of the outer ECS.
        ''' </summary>
        Protected Overrides Function _get_label_matrix(Optional ByVal _label_reversed As Boolean = False) As Matrix
            Return Matrix.Identity
        End Function
        Public Overrides Function Explode() As vdEntities
            Return MyBase.Explode()
        End Function
        ''' <summary>
        ''' First SpecialDeviceOne in side two's first arrangement, or Nothing when there is none.
        ''' getSpecialDeviceTwo does the same on side one.
        ''' </summary>
        Function getSpecialDeviceOne() As Device
            For Each _device In _external_devices_b(0)
                If TypeOf _device Is SpecialDeviceOne Then Return _device
            Next
            Return Nothing
        End Function
        Function getSpecialDeviceTwo() As Device
            For Each _device In _external_devices(0)
                If TypeOf _device Is SpecialDeviceTwo Then Return _device
            Next
            Return Nothing
        End Function
        ''' <summary>
        ''' Calls Update before reading the box, so the layout sees current geometry.
        ''' </summary>
        Public ReadOnly Property _BoxForLayoutPowerSource As MiviTro.Geometry.Box
            Get
                Update()
                Return _get_box(True)
            End Get
        End Property
        ''' <summary>
        ''' Builds the insert's box lazily if it has none, transforms it into this shape's ECS, then
        ''' widens it by 1 with AddWidth.
        ''' </summary>
        Public Overrides ReadOnly Property _BoxDB As Box
            Get
                If _insert.BoundingBox Is Nothing Then _insert.Update()
                Dim _box As MiviTro.Geometry.Box = _insert.BoundingBox
                Dim _ret_box As New MiviTro.Geometry.Box(_box)
                _ret_box.TransformBy(ECSMatrix)
                _ret_box.AddWidth(1)
                Return _ret_box
            End Get
        End Property
        ''' <summary>
        ''' Records undo, stores the kind, and rebuilds the custom figure with the default extension
        ''' padding. _set_kind_post_op then redraws the ways and resets connections for the new
        ''' graphic.
        ''' </summary>
        Overrides Sub SetKind(kind As String)
            _check_undo()
            _kind = kind
            _graphic_custom_figure(True, True, _default_extension_padding)
            _set_kind_post_op()
        End Sub
        ''' <summary>
        ''' Returns the vector that moves a chosen corner of the label box onto a target point
        ''' beside the insert box. The incoming _pt is overwritten. For Bottom, the label's top-left
        ''' corner goes to the right of the insert's max. Example: insert max (10, 4), _pad_label 1
        ''' and label corner (0, 2) give the target (11.5, 4) and the result (11.5, 2). Top uses the
        ''' label's min corner and a 5×pad offset. Left and the remaining case use the label
        ''' rectangle's box in this ECS, shifted by width/2.5 and its height.
        ''' </summary>
        Protected Overrides Function _label_rectangle_insertion_point_to_box(_insert_box As Box, _label_box As Box, _pt As gPoint) As gPoint
            Dim _type = _orientation.GetType
            If _type = GetType(Bottom) Then
                Dim _pt_box_label As New _gPoint(_label_box.Min.x, _label_box.Max.y, 0)
                _pt = _insert_box.Max + New _gPoint(_pad_label + 0.5, 0, 0)
                Return _pt - _pt_box_label
            ElseIf _type = GetType(Top) Then
                Dim _pt_box_label As New _gPoint(_label_box.Min)
                _pt = New _gPoint(_insert_box.Max.x + 5 * _pad_label, _insert_box.Min.y - 5 * _pad_label, 0)
                Return _pt - _pt_box_label
            ElseIf _type = GetType(Left) Then
                Dim _pt_box_label As New _gPoint(_label_box.Max.x, _label_box.Min.y, 0)
                Dim _box_label As New Box(_label_rectangle.BoundingBox)
                _box_label.TransformBy(ECSMatrix)
                _pt = _insert_box.Max + New _gPoint(_box_label.Width / 2.5, _pad_label - 2 - _box_label.Height, 0)
                Return _pt - _pt_box_label
            Else
                Dim _pt_box_label As New _gPoint(_label_box.Min)
                Dim _box_label As New Box(_label_rectangle.BoundingBox)
                _box_label.TransformBy(ECSMatrix)
                _pt = New _gPoint(_insert_box.Min.x - _box_label.Width / 2.5, _insert_box.Max.y - _pad_label - 2 - _box_label.Height, 0)
                Return _pt - _pt_box_label
            End If
        End Function
        ''' <summary>
        ''' Uses the base class's alternate insertion-point routine rather than the standard one.
        ''' </summary>
        Protected Overrides Sub _label_rectangle_insertion_point()
            MyBase._label_rectangle_insertion_point_alt_internal()
        End Sub
        Public Overrides Sub Update()
            MyBase.Update()
        End Sub
        ''' <summary>
        ''' Calls the bounding-box handler directly instead of going through the base behaviour.
        ''' </summary>
        Public Overrides Sub _raise_needs_bounding_box()
            _needs_bounding_box_handler()
        End Sub
        Public Overrides Sub GetObjectData(info As SerializationInfo, context As StreamingContext)
            MyBase.GetObjectData(info, context)
        End Sub
        Sub New(info As SerializationInfo, context As StreamingContext)
            MyBase.New(info, context)
        End Sub
        Sub New()
            MyBase.New()
        End Sub
        ''' <summary>
        ''' Beyond the base copy, the orphan flag is carried over so a clone follows the same
        ''' visibility rule.
        ''' </summary>
        Sub New(cp As PowerSource)
            MyBase.New(cp)
            _orphand_source = cp._orphand_source
        End Sub
        ''' <summary>
        ''' Clones through the copy constructor, so the clone keeps the orphan flag.
        ''' </summary>
        Public Overrides Function Clone() As BaseShape
            Return New PowerSource(Me)
        End Function
        ''' <summary>
        ''' Points are read from the block's "start"/"end" XProperties and are in the insert's local
        ''' coordinates. A missing entry makes _draw_ways fall back to the top or bottom midpoint.
        ''' </summary>
        Function _retrieve_start_point() As gPoint
            Return _insert.Block.XProperties.Item("start")
        End Function
        Function _retrieve_end_point() As gPoint
            Return _insert.Block.XProperties.Item("end")
        End Function
        ''' <summary>
        ''' Moves the connection so its bounding-box midpoint lands on _point. Example: midpoint (2,
        ''' 3) and point (5, 5) shift Origin by (3, 2). An empty box gets one retry after a full
        ''' shape update, because the connection's extent can depend on the shape's geometry.
        ''' </summary>
        Protected Sub _center_connection_to_point(_point As gPoint, _connection As PowerSourceConnection)
            _connection.Update()
            Dim _power_source_connection_box = _connection.BoundingBox
            If _power_source_connection_box.IsEmpty Then
                _do_update()
                _connection.Update()
                _power_source_connection_box = _connection.BoundingBox
            End If
            _connection.Origin += (_point - _power_source_connection_box.MidPoint)
        End Sub
        ''' <summary>
        ''' Targets the midpoint of the given side of this shape's bounding box.
        ''' </summary>
        Protected Sub _center_connection(_connection As PowerSourceConnection, _r As Relative)
            _connection.Update()
            _center_connection_to_point(_r.MidPoint(_bounding_box), _connection)
        End Sub
        ''' <summary>
        ''' Rebuilds both way collections whatever side is passed. Each side gets a single
        ''' 0.001-sized PowerSourceConnection. Old handlers are unhooked and old figures removed
        ''' before a collection is replaced, and the new connection is hooked afterwards. Side one
        ''' (_ways) sits on the block's "end" point or the bottom midpoint. Side two (_ways_b) sits
        ''' on the "start" point or the top midpoint.
        ''' </summary>
        Public Overrides Sub _draw_ways(Optional side As FeederSide = FeederSide.One)
            _check_undo()
            Dim _connection As New PowerSourceConnection(0.001, 0.001)
            _unhook_shapes()
            _ways._remove_figure()
            _ways = New Collection
            _ways.shapes.Add(_connection)
            _hook_handlers_shapes(_connection)
            Dim pt = _retrieve_end_point()
            If pt Is Nothing Then
                Dim _r = _bottom
                _center_connection(_connection, _r)
            Else
                Dim _transformed_pt As New gPoint
                ' The block point is local to the insert, so it is mapped through the insert's ECS
                ' into drawing coordinates before centering.
                _insert.ECSMatrix.TransformPt(pt, _transformed_pt)
                _center_connection_to_point(_transformed_pt, _connection)
            End If

            Dim _connection_b As New PowerSourceConnection(0.001, 0.001)
            _unhook_shapes_b()
            _ways_b._remove_figure()
            _ways_b = New Collection
            _ways_b.shapes.Add(_connection_b)
            _hook_handlers_shapes(_connection_b)
            If _retrieve_start_point() Is Nothing Then
                Dim _r = _top
                _center_connection(_connection_b, _r)
            Else
                Dim _transformed_pt As New gPoint
                _insert.ECSMatrix.TransformPt(_retrieve_start_point(), _transformed_pt)
                _center_connection_to_point(_transformed_pt, _connection_b)
            End If

            _connection.Update()
            _connection_b.Update()
            Update()
        End Sub
        ''' <summary>
        ''' Phase, resize, dependent layout and way labels are no-ops for a power source. _resize
        ''' always reports success without changing anything.
        ''' </summary>
        Public Overrides Sub _change_phase(_phase As String)
        End Sub
        Public Overrides Function _resize(extent As Double) As Boolean
            Return True
        End Function
        Public Overrides Sub _layout_dependents_receiver(_r As Relative)
        End Sub
        Protected Overrides Sub _prepare_labels_ways_internal(_collection As Collection, _r As Relative)

        End Sub
        ''' <summary>
        ''' After a side-one install, any EmptyDeviceSupplyPadding placeholder is removed, because a
        ''' real device now occupies the side. remove_external_device_at puts the placeholder back
        ''' when the side empties.
        ''' </summary>
        Public Overrides Sub install_external_device_at(device As Device, index As UShort, lindex As UShort, Optional side As FeederSide = FeederSide.One)
            MyBase.install_external_device_at(device, index, lindex, side)
            Dim _nindex As Integer
            If side = FeederSide.One Then
                If Receiver._find_device(Of EmptyDeviceSupplyPadding)(_external_devices(0), _nindex, Nothing) Then
                    _remove_external_device_at(0, _nindex, FeederSide.One)
                End If
            End If
        End Sub

        ''' <summary>
        ''' When a side-one removal leaves the first arrangement empty, a placeholder is inserted at
        ''' position 0. This happens only when the group's first item is a CircuitOM whose tree node
        ''' is a DistributionBoard with HideConductor set. The placeholder is
        ''' EmptyDeviceSupplyPadding(2). Its handlers are hooked before insertion.
        ''' </summary>
        Public Overrides Sub remove_external_device_at(index As UShort, lindex As UShort, Optional side As FeederSide = FeederSide.One)
            MyBase.remove_external_device_at(index, lindex, side)
            If side = FeederSide.One Then
                If _external_devices(0).Count <= 0 Then
                    If Not ref Is Nothing AndAlso Not ref.Group Is Nothing Then
                        Dim _circuit = TryCast(ref.Group.List(0), CircuitOM)
                        If Not _circuit Is Nothing AndAlso CType(_circuit.treenode, DistributionBoard).HideConductor Then
                            Dim _empty = New EmptyDeviceSupplyPadding(2)
                            _hook_handlers(_empty)
                            _install_device_at_internal(_external_devices, _empty, 0, 0)
                        End If
                    End If
                End If
            End If
        End Sub
        ''' <summary>
        ''' Ignores _num and side, and always returns a single-element array built from the _devices
        ''' store at _index.
        ''' </summary>
        Public Overrides Function _retrieve_devices(_index As UInteger, _num As UInteger, Optional side As FeederSide = FeederSide.One) As LinkedList(Of BaseShape)()
            Dim _ret As Array = Array.CreateInstance(GetType(LinkedList(Of BaseShape)), 1)
            _ret(0) = Receiver._retrieve_devices_internal(_devices._store(_index))

            Return _ret
        End Function
        ''' <summary>
        ''' For each arrangement, copies the matching connection from _conductor_extensions and
        ''' repositions. The side argument is not used.
        ''' </summary>
        Public Overrides Sub _reposition_external_devices(Optional side As FeederSide = FeederSide.One)
            _check_undo()
            For i = 0 To _external_devices.Count - 1
                _external_devices._connections(i) = _conductor_extensions._connections(i)
                _external_devices._reposition(i)
            Next
        End Sub
        ''' <summary>
        ''' Connections are reset without raising events before the removals. The loop runs from the
        ''' end so that removing by index does not skip the device that slides into a freed slot.
        ''' </summary>
        Sub _remove_supply_padding()
            _check_undo()
            Dim _devices = _external_devices(0)
            _reset_connections_suppress_event(0, FeederSide.One)
            For i = _external_devices(0).Count - 1 To 0 Step -1
                Dim _device = _devices(i)
                If TypeOf _device Is SupplyPadding Then
                    _external_devices._remove_device_at_q(0, i)
                End If
            Next
        End Sub
        ''' <summary>
        ''' The padding is oriented for side one before it is queued. The side-one connection is
        ''' assigned before repositioning so the padding is placed from the current connection
        ''' point.
        ''' </summary>
        Sub _install_supply_padding(_extent As Double)
            _check_undo()
            Dim _device = New SupplyPadding(_extent)
            _prepare_device_for_orientation(_device, FeederSide.One)
            _install_external_device_q(_device, 0, FeederSide.One)
            _external_device_connection(0, Connection(0, FeederSide.One), FeederSide.One)
            _reposition_external_devices(0, FeederSide.One)
        End Sub
        ''' <summary>
        ''' Sums lengths along the orientation: the shape's own box, the first way's box, and each
        ''' side-one device's _extent. Each box term is weighted by ProjectionFactorX for width and
        ''' ProjectionFactorY for height. Each device's _extent is multiplied by the sum of both
        ''' factors. Example with factors X=0 and Y=1: body height 10, way height 0.001 and device
        ''' extents 3 and 4 give 17.001.
        ''' </summary>
        Function _supply_extent()
            Dim _r_dist As Relative = _orientation
            Dim _ext As Double
            Dim _box As MiviTro.Geometry.Box
            _do_update()
            _box = _bounding_box()
            _ext += _r_dist.ProjectionFactorX * _box.Width + _r_dist.ProjectionFactorY * _box.Height

            _box = _ways.shapes(0).BoundingBox
            _ext += _r_dist.ProjectionFactorX * _box.Width + _r_dist.ProjectionFactorY * _box.Height
            For Each _device In _external_devices(0)
                _box = _device._bounding_box
                Dim _extent As Double = _device._extent
                _ext += _r_dist.ProjectionFactorX * _extent + _r_dist.ProjectionFactorY * _extent
            Next
            Return _ext
        End Function
        ''' <summary>
        ''' Special device held on side two. It sets its first label at construction and adds the
        ''' SpecialDevice grip flag. Its second label is placed by fixed offsets rather than
        ''' following the drawing.
        ''' </summary>
        <Serializable()>
        Public Class SpecialDeviceOne
            Inherits ProtectiveDevice
            Implements ISerializable
            Public Sub New(info As SerializationInfo, context As StreamingContext)
                MyBase.New(info, context)
            End Sub
            Public Overrides Sub GetObjectData(info As SerializationInfo, context As StreamingContext)
                MyBase.GetObjectData(info, context)
            End Sub
            Sub New(_cp As SpecialDeviceOne)
                MyBase.New(_cp)
            End Sub
            Sub New(_kind As String, Optional label As String = "")
                MyBase.New(_kind)
                _set_label_one(label)
            End Sub
            Public Overrides Function Clone() As BaseShape
                Return New SpecialDeviceOne(Me)
            End Function
            Public Overrides Function _grip_selection_type() As GripSelection
                Return MyBase._grip_selection_type Or GripSelection.SpecialDevice
            End Function
            Protected Overrides Function _label_two_follows_drawing() As Boolean
                Return False
            End Function
            ''' <summary>
            ''' Places the second label by offsets from the origin, chosen by the absolute
            ''' orientation and the label's height. Example for Bottom with box height 1: x =
            ''' _default_extension_padding and y = -(2.5 - 1) = -1.5. Any other orientation type
            ''' leaves the point at the origin.
            ''' </summary>
            Public Overrides Sub _preparations_label_two()
                If Not _label_two Is Nothing Then
                    Dim _pt = New gPoint
                    Dim _box As MiviTro.Geometry.Box = _label_two.BoundingBox
                    Select Case _absolute_orientation.GetType()
                        Case GetType(Bottom)
                            _pt.x += _default_extension_padding
                            _pt.y -= 2.5 - _box.Height
                        Case GetType(Top)
                            _pt.x += _default_extension_padding
                            _pt.y -= 2
                        Case GetType(Left)
                            _pt.x -= 0.1 + _box.Height
                            _pt.y -= 0.25
                        Case GetType(Right)
                            _pt.x += 0.1 + _box.Height
                            _pt.y += 0.25
                    End Select
                    _label_two.InsertionPoint = _pt
                    _label_two.Update()
                End If
            End Sub
        End Class
        ''' <summary>
        ''' Side-one special device. It sets its first label at construction and adds the
        ''' SpecialDevice grip flag. The position search puts it ahead of Four and Three.
        ''' </summary>
        <Serializable()>
        Public Class SpecialDeviceTwo
            Inherits ProtectiveDevice
            Implements ISerializable
            Public Sub New(info As SerializationInfo, context As StreamingContext)
                MyBase.New(info, context)
            End Sub
            Public Overrides Sub GetObjectData(info As SerializationInfo, context As StreamingContext)
                MyBase.GetObjectData(info, context)
            End Sub
            Sub New(_cp As SpecialDeviceTwo)
                MyBase.New(_cp)
            End Sub
            Sub New(_kind As String, Optional label As String = "")
                MyBase.New(_kind)
                _set_label_one(label)
            End Sub
            Public Overrides Function Clone() As BaseShape
                Return New SpecialDeviceTwo(Me)
            End Function
            Public Overrides Function _grip_selection_type() As GripSelection
                Return MyBase._grip_selection_type Or GripSelection.SpecialDevice
            End Function
        End Class
        ''' <summary>
        ''' Side-one special device placed after any SpecialDeviceFour and before ordinary devices.
        ''' It adds the SpecialDevice grip flag.
        ''' </summary>
        <Serializable()>
        Public Class SpecialDeviceThree
            Inherits ProtectiveDevice
            Implements ISerializable
            Public Sub New(info As SerializationInfo, context As StreamingContext)
                MyBase.New(info, context)
            End Sub
            Public Overrides Sub GetObjectData(info As SerializationInfo, context As StreamingContext)
                MyBase.GetObjectData(info, context)
            End Sub
            Sub New(_cp As SpecialDeviceThree)
                MyBase.New(_cp)
            End Sub
            Sub New(_kind As String, Optional label As String = "")
                MyBase.New(_kind)
                _set_label_one(label)
            End Sub
            Public Overrides Function Clone() As BaseShape
                Return New SpecialDeviceThree(Me)
            End Function
            Public Overrides Function _grip_selection_type() As GripSelection
                Return MyBase._grip_selection_type Or GripSelection.SpecialDevice
            End Function
        End Class
        ''' <summary>
        ''' Side-one special device placed after SpecialDeviceTwo and before SpecialDeviceThree. It
        ''' adds the SpecialDevice grip flag.
        ''' </summary>
        <Serializable()>
        Public Class SpecialDeviceFour
            Inherits ProtectiveDevice
            Implements ISerializable
            Public Sub New(info As SerializationInfo, context As StreamingContext)
                MyBase.New(info, context)
            End Sub
            Public Overrides Sub GetObjectData(info As SerializationInfo, context As StreamingContext)
                MyBase.GetObjectData(info, context)
            End Sub
            Sub New(_cp As SpecialDeviceFour)
                MyBase.New(_cp)
            End Sub
            Sub New(_kind As String, Optional label As String = "")
                MyBase.New(_kind)
                _set_label_one(label)
            End Sub
            Public Overrides Function Clone() As BaseShape
                Return New SpecialDeviceFour(Me)
            End Function
            Public Overrides Function _grip_selection_type() As GripSelection
                Return MyBase._grip_selection_type Or GripSelection.SpecialDevice
            End Function
        End Class

    End Class

End Namespace
