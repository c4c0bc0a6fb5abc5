' FeederPair is a MixedFeeder with a second side: side-two device arrangements, ways, extensions
' and extension cables. Nearly every override checks the FeederSide argument, hands FeederSide.One
' to the base class and applies the same operation to the "_b" fields for any other side.
' Serialization and both copy constructors carry the side-two state. Each copy constructor clones
' the arrangements first and hooks them afterwards. The bounding-box members build on the base
' class's box and add side-two ways and the single topmost side-two connection point. Many
' mutating members call _check_undo before they change anything.
Imports PelmeRa.Primitives
Imports PelmeRa.Layers
Imports System.Drawing.Drawing2D
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Geometry
Imports MiviTro.Render
Imports Wintellect.PowerCollections
Imports PelmeRa.Primitives.Collection
Imports MiviTro.Serialize
Imports PelmeRa.Managers
Imports System.Runtime.Serialization
Imports PelmeRa.VDFTypes.MixedFeeder
Imports PelmeRa.Primitives.Droppers
Imports PelmeRa.Blocks
Imports PelmeRa.Primitives.BaseShape

Namespace VDFTypes
Partial Public Class FeederPair
    Inherits MixedFeeder
    Implements ISerializable

#Region "Layout"

#End Region


#Region "Layout B"
    ''' <summary>
    ''' Way indices whose side-two devices still count toward the box in _add_devices_to_box even
    ''' when the way is in _ways_invisible_b. The set is serialized and copied by both copy
    ''' constructors.
    ''' </summary>
    Public _forced_visible_external_devices_b As New OrderedSet(Of UInt32)

    ''' <summary>
    ''' One-shot callback: hooks the side-two external devices, then removes this handler from
    ''' _external_devices_b.Deserialized.
    ''' </summary>
    Public Sub _deserialized_callback_external_devices_b(o As LinearArrangement)
        _hook_external_devices_b()
        RemoveHandler _external_devices_b.Deserialized, AddressOf _deserialized_callback_external_devices_b
    End Sub

    ''' <summary>
    ''' This is the same one-shot pattern for _devices_b. It hooks the arrangement once its
    ''' Deserialized event fires, then detaches itself so a later event does not hook it again. The
    ''' argument is not used.
    ''' </summary>
    Public Sub _deserialized_callback_devices_b(o As LinearArrangement)
        _hook_devices_b()
        RemoveHandler _devices_b.Deserialized, AddressOf _deserialized_callback_devices_b
    End Sub

    ''' <summary>
    ''' This is the one-shot handler for the ways collection. Its Deserialized event carries no
    ''' argument, so the handler takes none, and it hooks the side-two shapes.
    ''' </summary>
    Public Sub _deserialized_callback_ways_b()
        _hook_shapes_b()
        RemoveHandler _ways_b.Deserialized, AddressOf _deserialized_callback_ways_b
    End Sub
#End Region

    ''' <summary>
    ''' Writes the base data first, then the side-two fields. The key strings are the field names,
    ''' so whatever reads this data must use exactly the same strings. _alternating and _L1onTop
    ''' belong to the pair as a whole but are stored here as well.
    ''' </summary>
    Public Overrides Sub GetObjectData(info As System.Runtime.Serialization.SerializationInfo, context As System.Runtime.Serialization.StreamingContext)
        MyBase.GetObjectData(info, context)
        info.AddValue("_ways_b", _ways_b)
        info.AddValue("_ways_invisible_b", _ways_invisible_b)
        info.AddValue("_forced_visible_external_devices_b", _forced_visible_external_devices_b)

        info.AddValue("_number_ways_b", _number_ways_b)
        info.AddValue("_alternating", _alternating)

        info.AddValue("_devices_b", _devices_b)
        info.AddValue("_conductor_extensions_b", _conductor_extensions_b)
        info.AddValue("_external_devices_b", _external_devices_b)
        info.AddValue("_extensions_b", _extensions_b)
        info.AddValue("_extension_cables_b", _extension_cables_b)
        info.AddValue("_extension_cables_collapsed_b", _extension_cables_collapsed_b)

        info.AddValue("_L1onTop", _L1onTop)

    End Sub

    ''' <summary>
    ''' _Defaults runs before _initialize_devices, so device setup sees the default field values.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        _Defaults()
        _initialize_devices()
    End Sub

    ''' <summary>
    ''' Identical to the one-argument copy constructor, except that _placeholder is forwarded to the
    ''' base constructor.
    ''' </summary>
    Public Sub New(ByVal cp As FeederPair, _placeholder As Object)
        MyBase.New(cp, _placeholder)
        _alternating = cp._alternating
        _L1onTop = cp._L1onTop


        '12/05/2024 also for the shapes InstanceManagers which own them (create new managers instead of copying the old ones)
        _devices_b = DirectCast(cp._devices_b._clone(), LayoutDependentArrangement)
        ' Each side-two arrangement is cloned, not shared, so edits to the copy do not reach cp's
        ' arrangements.
        _external_devices_b = DirectCast(cp._external_devices_b._clone(), LayoutDependentArrangement)
        _conductor_extensions_b = DirectCast(cp._conductor_extensions_b._clone, LayoutDependentArrangement)

        ' The ways collection uses Clone, while the arrangements above use _clone.
        _ways_b = cp._ways_b.Clone()
        _number_ways_b = cp._number_ways_b

        ' Copies the entries of cp's sets into this instance's own sets instead of assigning cp's
        ' set objects.
        _copy_ordered_set(cp._ways_invisible_b, _ways_invisible_b)
        _copy_ordered_set(cp._forced_visible_external_devices_b, _forced_visible_external_devices_b)

        ' Hooking must wait until every cloned arrangement and the ways collection have been
        ' assigned, because the hooks act on the new instances. _connect_handlers and
        ' _DefaultCollections run last.
        _hook_shapes_b()
        _hook_devices_b()
        _hook_external_devices_b()
        _connect_handlers()
        _DefaultCollections()
    End Sub

    ''' <summary>
    ''' Plain copy constructor used by Clone. It copies and hooks the side-two state exactly like
    ''' the placeholder overload.
    ''' </summary>
    Public Sub New(ByVal cp As FeederPair)
        MyBase.New(cp)
        _alternating = cp._alternating
        _L1onTop = cp._L1onTop

        _devices_b = DirectCast(cp._devices_b._clone(), LayoutDependentArrangement)
        _external_devices_b = DirectCast(cp._external_devices_b._clone(), LayoutDependentArrangement)
        _conductor_extensions_b = DirectCast(cp._conductor_extensions_b._clone, LayoutDependentArrangement)

        _ways_b = cp._ways_b.Clone()
        _number_ways_b = cp._number_ways_b

        _copy_ordered_set(cp._ways_invisible_b, _ways_invisible_b)
        _copy_ordered_set(cp._forced_visible_external_devices_b, _forced_visible_external_devices_b)

        _hook_shapes_b()
        _hook_devices_b()
        _hook_external_devices_b()
        _connect_handlers()
        _DefaultCollections()
    End Sub

    ''' <summary>
    ''' Returns a FeederPair built by the one-argument copy constructor, so the side-two state is
    ''' cloned as well.
    ''' </summary>
    Public Overrides Function Clone() As BaseShape
        Return New FeederPair(Me)
    End Function

    ''' <summary>
    ''' Any side other than FeederSide.One reads the label location from the side-two device
    ''' arrangement.
    ''' </summary>
    Public Overrides Function _device_label_location(_index As Integer, _lindex As Integer, Optional ByVal _side As FeederSide = FeederSide.One) As Object

        If _side = FeederSide.One Then
            Return MyBase._device_label_location(_index, _lindex, FeederSide.One)
        Else
            Return _device_label_location_internal(_devices_b, _index, _lindex)
        End If

    End Function

    ''' <summary>
    ''' Same dispatch as _device_label_location, using the side-two external-device arrangement.
    ''' </summary>
    Public Overrides Function _external_device_label_location(_index As Integer, _lindex As Integer, Optional ByVal _side As FeederSide = FeederSide.One) As Object
        If _side = FeederSide.One Then
            Return MyBase._external_device_label_location(_index, _lindex, FeederSide.One)
        Else
            Return _device_label_location_internal(_external_devices_b, _index, _lindex)

        End If
    End Function

    ''' <summary>
    ''' For side two, the label of device _lindex on way _index in _devices_b is moved to the cursor
    ''' position.
    ''' </summary>
    Public Overrides Sub _move_device_label_at(_index As Integer, _lindex As Integer, _cursor_pos As gPoint, Optional ByVal _side As FeederSide = FeederSide.One)

        If _side = FeederSide.One Then
            MyBase._move_device_label_at(_index, _lindex, _cursor_pos, _side)
        Else
            _move_device_label_internal(_devices_b, _index, _lindex, _cursor_pos)

        End If
    End Sub

    ''' <summary>
    ''' Same as _move_device_label_at, using the side-two external devices.
    ''' </summary>
    Public Overrides Sub _move_external_device_label_at(_index As Integer, _lindex As Integer, _cursor_pos As gPoint, Optional ByVal _side As FeederSide = FeederSide.One)

        If _side = FeederSide.One Then
            MyBase._move_external_device_label_at(_index, _lindex, _cursor_pos, _side)
        Else
            _move_device_label_internal(_external_devices_b, _index, _lindex, _cursor_pos)
        End If
    End Sub

#Region "Device visibility"

    ''' <summary>
    ''' All six visibility overrides share one pattern. Side one goes to the base class; any other
    ''' side passes the way's list from the matching side-two arrangement to the shared list helper.
    ''' </summary>
    Protected Overrides Sub _make_devices_invisible_internal(ByVal _index As Integer, Optional ByVal _side As FeederSide = FeederSide.One)
        If _side = FeederSide.One Then
            MyBase._make_devices_invisible_internal(_index, _side)
        Else
            _make_list_invisible_internal(_devices_b(_index))
        End If
    End Sub

    Protected Overrides Sub _make_conductor_extensions_invisible_internal(ByVal _index As Integer, Optional ByVal _side As FeederSide = FeederSide.One)
        If _side = FeederSide.One Then
            MyBase._make_conductor_extensions_invisible_internal(_index, _side)
        Else
            _make_list_invisible_internal(_conductor_extensions_b(_index))
        End If
    End Sub


    Protected Overrides Sub _make_external_devices_invisible_internal(ByVal _index As Integer, Optional ByVal _side As FeederSide = FeederSide.One)
        If _side = FeederSide.One Then
            MyBase._make_external_devices_invisible_internal(_index, _side)
        Else
            _make_list_invisible_internal(_external_devices_b(_index))
        End If
    End Sub


    Protected Overrides Sub _make_devices_visible_internal(ByVal _index As Integer, Optional ByVal _side As FeederSide = FeederSide.One)
        If _side = FeederSide.One Then
            MyBase._make_devices_visible_internal(_index, _side)
        Else
            _make_list_visible_internal(_devices_b(_index))
        End If
    End Sub

    Protected Overrides Sub _make_conductor_extensions_visible_internal(ByVal _index As Integer, Optional ByVal _side As FeederSide = FeederSide.One)
        If _side = FeederSide.One Then
            MyBase._make_conductor_extensions_visible_internal(_index, _side)
        Else
            _make_list_visible_internal(_conductor_extensions_b(_index))
        End If
    End Sub


    Public Overrides Sub _make_external_devices_visible_internal(ByVal _index As Integer, Optional ByVal _side As FeederSide = FeederSide.One)
        If _side = FeederSide.One Then
            MyBase._make_external_devices_visible_internal(_index, _side)
        Else
            _make_list_visible_internal(_external_devices_b(_index))
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Builds an array of _num device lists for ways _index to _index + _num - 1. For example,
    ''' _index 2 and _num 3 read ways 2, 3 and 4. A collapsed way reads from _store instead of the
    ''' arrangement's normal indexer. With _num of 0 the loop does not run and an empty array is
    ''' returned.
    ''' </summary>
    Public Overrides Function _retrieve_devices(ByVal _index As UInt32, _num As UInt32, Optional side As FeederSide = FeederSide.One) As LinkedList(Of BaseShape)()
        If side = FeederSide.One Then
            Return MyBase._retrieve_devices(_index, _num, side)
        Else
            Dim _devices As Array = Array.CreateInstance(GetType(LinkedList(Of BaseShape)), _num)
            For i As Integer = 0 To _num - 1
                If Not _devices_b.Collapsed(_index + i) Then
                    _devices(i) = Receiver._retrieve_devices_internal(_devices_b(_index + i))
                Else
                    _devices(i) = Receiver._retrieve_devices_internal(_devices_b._store(_index + i))
                End If
            Next
            Return _devices
        End If

    End Function

    ''' <summary>
    ''' The single-way form of _retrieve_devices. A collapsed way reads its external devices from
    ''' _store.
    ''' </summary>
    Public Overrides Function _retrieve_external_devices(_index As UInt32, Optional side As FeederSide = FeederSide.One) As LinkedList(Of BaseShape)
        If side = FeederSide.One Then
            Return MyBase._retrieve_external_devices(_index, side)
        Else
            If Not _external_devices_b.Collapsed(_index) Then
                Return Receiver._retrieve_devices_internal(_external_devices_b(_index))
            Else
                Return Receiver._retrieve_devices_internal(_external_devices_b._store(_index))
            End If
        End If
    End Function


    ''' <summary>
    ''' The base class copies side one first. ReDim without Preserve then drops this instance's
    ''' side-two cables and sizes both arrays to cp's lengths. Each non-null cable is cloned; null
    ''' slots stay Nothing.
    ''' </summary>
    Protected Overrides Sub _copy_cables_materials(ByVal cp As MixedFeeder)
        _check_undo()
        MyBase._copy_cables_materials(cp)
        Dim cp1 As FeederPair = DirectCast(cp, FeederPair)
        ReDim _extension_cables_b(cp1._extension_cables_b.Length - 1)
        ReDim _extension_cables_collapsed_b(cp1._extension_cables_collapsed_b.Length - 1)

        Dim _cable As PolyLine
        For i = 0 To _extension_cables_b.Length - 1
            _cable = cp1._extension_cables_b(i)
            If _cable Is Nothing Then Continue For
            _extension_cables_b(i) = _cable.Clone()
        Next

        For i = 0 To _extension_cables_collapsed_b.Length - 1
            _cable = cp1._extension_cables_collapsed_b(i)
            If _cable Is Nothing Then Continue For
            _extension_cables_collapsed_b(i) = _cable.Clone()
        Next

    End Sub

    ''' <summary>
    ''' For side two, the extension slot is cleared and then both cables for that way are removed.
    ''' </summary>
    Public Overrides Sub _remove_extension_at(ByVal index As UInt32, Optional side As FeederSide = FeederSide.One)
        _check_undo()
        If side = FeederSide.One Then
            MyBase._remove_extension_at(index, side)
        Else
            _extensions_b(index) = Nothing
            _remove_extension_cable(index, side)
        End If
    End Sub

    ''' <summary>
    ''' Side two has two cables per way, one expanded and one collapsed. Each slot is cleared before
    ''' its cable is disposed, so the array never refers to a disposed figure.
    ''' </summary>
    Public Overrides Sub _remove_extension_cable(u As UInt32, Optional side As FeederSide = FeederSide.One)
        _check_undo()
        If side = FeederSide.One Then
            MyBase._remove_extension_cable(u, side)
            Exit Sub
        End If
        Dim _cable As PolyLine = _extension_cables_b(u)
        _extension_cables_b(u) = Nothing
        _dispose_of_figure(_cable)
        _cable = _extension_cables_collapsed_b(u)
        _extension_cables_collapsed_b(u) = Nothing
        _dispose_of_figure(_cable)

    End Sub

    ''' <summary>
    ''' After the base clears side one, the three side-two arrays are recreated empty with one slot
    ''' per side-two way. Every side-two extension and cable is dropped.
    ''' </summary>
    Public Overrides Sub _remove_all_cables_materials()
        _check_undo()
        MyBase._remove_all_cables_materials()
        ReDim _extensions_b(_number_ways_b - 1)
        ReDim _extension_cables_b(_number_ways_b - 1)
        ReDim _extension_cables_collapsed_b(_number_ways_b - 1)
    End Sub

    ''' <summary>
    ''' Side one returns the base box. Any other side returns the combined box from _BigBoxInternal.
    ''' </summary>
    Public Overloads Overrides ReadOnly Property _BigBoxQ(Optional ByVal side As FeederSide = FeederSide.One) As Box
        Get
            If side = FeederSide.One Then
                Return MyBase._BigBoxQ(side)
            End If
            Return _BigBoxInternal()
        End Get
    End Property

    ''' <summary>
    ''' Starts from the base box for the default side and resets the side-two extensions. It then
    ''' widens the box with each non-null extension. A MixedFeeder extension adds its own _BigBox,
    ''' which takes in any nested extensions; any other DeviceManager adds only _Box.
    ''' </summary>
    Private Function _BigBoxInternal() As Box
        Dim _box As Box = MyBase._BigBoxQ

        _reset_extensions(FeederSide.Two)

        For i = 0 To _number_ways_b - 1
            Dim _dev As DeviceManager = _extensions_b(i)
            If _dev Is Nothing Then Continue For
            Dim _mixed As MixedFeeder = TryCast(_dev, MixedFeeder)
            If Not _mixed Is Nothing Then
                _box.AddBox(_mixed._BigBox)
            Else
                _box.AddBox(_dev._Box)
            End If
        Next

        Return _box

    End Function

    ''' <summary>
    ''' For side two, only the connection point of external-device way 0 is added.
    ''' </summary>
    Protected Overridable Sub _add_appendages_to_box(_box As Box, Optional ByVal _side As FeederSide = FeederSide.One)
        If _side = FeederSide.One Then
            MyBase._add_appendages_to_box(_box, _side)
        Else
            _box.AddPoint(_external_devices_b._connections(0))
        End If
    End Sub


    ''' <summary>
    ''' Adds only the topmost connection point over all side-two ways. A way is skipped if it is
    ''' hidden and not forced visible, and a way with an empty list adds no candidate. The first
    ''' candidate is always taken, so the insert's top Y never decides the result. For example,
    ''' external way 0 at y 4 is taken first; device way 1 at y 7 is higher and replaces it, so y 7
    ''' is added. If no candidate is found, nothing is added.
    ''' </summary>
    Protected Sub _add_devices_to_box(_box As Box)
        Dim _y As Double = MyBase._insert.BoundingBox.Max.Y
        Dim _p As gPoint
        Dim _ip As gPoint
        Dim _first As Boolean = True
        For i As Integer = 0 To _number_ways_b - 1
            If _ways_invisible_b.Contains(i) AndAlso (Not _forced_visible_external_devices_b.Contains(i)) Then Continue For

            If _external_devices_b(i).Count > 0 Then
                _ip = _external_devices_b._connections(i)
                If _ip.y > _y Or _first Then
                    _y = _ip.y
                    _p = _ip
                    _first = False
                End If
            End If

            If _devices_b(i).Count > 0 Then
                _ip = _devices_b._connections(i)
                If _ip.y > _y OrElse _first Then
                    _y = _ip.y
                    _p = _ip
                    _first = False
                End If
            End If

        Next

        ' Adds a clone rather than the arrangement's own connection point object.
        If Not _p Is Nothing And Not _first Then
            _box.AddPoint(DirectCast(_p.Clone, gPoint))
        End If
    End Sub

    ''' <summary>
    ''' Adds the side-two ways to _b and to whichever of __boxDb and ___boxDB exist. It then adds
    ''' the topmost side-two connection point, checking external devices before devices and applying
    ''' no visibility filter. That point goes to _b and __boxDb only. Label expansion and the ECS
    ''' transform come last, and only when _finish is True.
    ''' </summary>
    Protected Sub _get_box_internal(_b As Box, _finish As Boolean)

        _add_ways_to_box(_ways_b, _b, False)
        If Not __boxDb Is Nothing Then _add_ways_to_box(_ways_b, __boxDb, False)
        If Not ___boxDB Is Nothing Then _add_ways_to_box(_ways_b, ___boxDB, False)


        Dim _y As Double = MyBase._insert.BoundingBox.Max.Y
        Dim _p As gPoint
        Dim _ip As gPoint
        Dim _first As Boolean = True

        For i As Integer = 0 To _number_ways_b - 1

            If _external_devices_b(i).Count > 0 Then
                _ip = _external_devices_b._connections(i)
                If _ip.y > _y Or _first Then
                    _y = _ip.y
                    _p = _ip
                    _first = False
                End If
            End If
        Next

        For i As Integer = 0 To _number_ways_b - 1
            If _devices_b(i).Count > 0 Then
                _ip = _devices_b._connections(i)
                If _ip.y > _y Or _first Then
                    _y = _ip.y
                    _p = _ip
                    _first = False
                End If
            End If
        Next

        If Not _p Is Nothing And Not _first Then
            _b.AddPoint(CType(_p.Clone, gPoint))
            If Not __boxDb Is Nothing Then __boxDb.AddPoint(CType(_p.Clone, gPoint))
        End If

        If _finish Then
            _expand_box_for_labels(_b)
            _b.TransformBy(ECSMatrix)
        End If
    End Sub

    ''' <summary>
    ''' The base is called with False so that label expansion and the ECS transform are applied
    ''' once, after the side-two content has been added.
    ''' </summary>
    Protected Overrides Function _get_box_a(Optional _finish As Boolean = True) As Box
        Dim _b As Box = MyBase._get_box_a(False)
        _get_box_internal(_b, _finish)
        Return _b
    End Function

    ''' <summary>
    ''' Same order as _get_box_a: the base box is left unfinished, side-two content is added, and
    ''' then the box is finished once.
    ''' </summary>
    Protected Overrides Function _get_box(Optional _finish As Boolean = True) As Box
        Dim _b As Box = MyBase._get_box(False)
        _get_box_internal(_b, _finish)
        Return _b

    End Function

    ''' <summary>
    ''' For each side-two way, external devices are appended in order until the first Incomer or
    ''' Cable. That device and everything after it on the way are left out.
    ''' </summary>
    Public Sub _add_external_devices_b_to_list(_list As List(Of Object))
        For i As Integer = 0 To _number_ways_b - 1
            Dim _dev_list As LinkedList(Of BaseShape) = _external_devices_b(i)
            For j As Integer = 0 To _dev_list.Count - 1
                Dim _tmp As BaseShape = _dev_list(j)
                If TypeOf _tmp Is Incomer Or TypeOf _tmp Is Cable Then Exit For
                _list.Add(_tmp)
            Next
        Next
    End Sub

    Public Overrides Function GetDevicesForBoxDB() As System.Collections.Generic.List(Of Object)
        Return MyBase.GetDevicesForBoxDB()
    End Function

    ''' <summary>
    ''' Unlike _BigBoxQ, this property always includes the side-two extensions.
    ''' </summary>
    Public Overrides ReadOnly Property _BigBox As Box
        Get
            Return _BigBoxInternal()
        End Get
    End Property

    ''' <summary>
    ''' Any side other than FeederSide.One uses the side-two extension array. The setter records
    ''' undo before writing on either side.
    ''' </summary>
    Public Overrides Property Extension(ByVal u As UInt32, Optional side As FeederSide = FeederSide.One) As PelmeRa.Primitives.DeviceManager
        Get
            If side = FeederSide.One Then
                Return MyBase.Extension(u, FeederSide.One)
            Else
                Return _extensions_b(u)
            End If
        End Get
        Set(ByVal value As PelmeRa.Primitives.DeviceManager)
            _check_undo()
            If side = FeederSide.One Then
                MyBase.Extension(u, FeederSide.One) = value
            Else
                _extensions_b(u) = value
            End If
        End Set
    End Property


    ''' <summary>
    ''' Same side dispatch and undo order as Extension, using the expanded side-two cable array.
    ''' </summary>
    Public Overrides Property ExtensionCable(ByVal u As UInt32, Optional side As FeederSide = FeederSide.One) As VDFTypes.PolyLine

        Get
            If side = FeederSide.One Then
                Return MyBase.ExtensionCable(u, FeederSide.One)

            Else
                Return _extension_cables_b(u)
            End If
        End Get
        Set(ByVal value As VDFTypes.PolyLine)
            _check_undo()
            If side = FeederSide.One Then
                MyBase.ExtensionCable(u, FeederSide.One) = value
            Else
                _extension_cables_b(u) = value
            End If

        End Set

    End Property

    ''' <summary>
    ''' Records undo before the base resize changes the geometry.
    ''' </summary>
    Public Overrides Function _resize(ByVal extent As Double) As Boolean
        _check_undo()
        Return MyBase._resize(extent)
    End Function

    ''' <summary>
    ''' Stored with GetObjectData and copied by both copy constructors. The setter records undo
    ''' before the value changes.
    ''' </summary>
    Public Property Alternating() As Boolean
        Get
            Return _alternating
        End Get
        Set(ByVal value As Boolean)
            _check_undo()
            _alternating = value
        End Set
    End Property

    ''' <summary>
    ''' Temporarily replaces the side-two arrangements and ways with empty defaults sized to
    ''' _number_ways_b, so the base computes its box without side-two content. The originals are
    ''' then restored and Update is called before the box is returned.
    ''' </summary>
    Public Overrides ReadOnly Property _Off_Box() As Box
        Get
            Dim _ext_devices_b As LinearArrangement = _devices_b
            Dim _extensions_b As LinearArrangement = _conductor_extensions_b
            Dim _ext_external_devices_b As LinearArrangement = _external_devices_b

            Dim _ext_ways_b As Collection = _ways_b

            _devices_b = _default_devices(_number_ways_b)
            _conductor_extensions_b = _default_devices(_number_ways_b)
            _external_devices_b = _default_devices(_number_ways_b)
            _ways_b = New Collection

            Dim _b As Box = MyBase._Off_Box
            _devices_b = _ext_devices_b
            _conductor_extensions_b = _extensions_b
            _external_devices_b = _ext_external_devices_b
            _ways_b = _ext_ways_b
            Update()
            Return _b

        End Get
    End Property

    ''' <summary>
    ''' After the base class, labels are reduced for the devices in both the current lists
    ''' (_devices) and the collapsed lists (_store) of the two side-two arrangements, and then for
    ''' the side-two ways. Null lists are skipped.
    ''' </summary>
    Public Overrides Sub _reduce_labels()
        _check_undo()
        MyBase._reduce_labels()

        For Each _dev_ll As LinkedList(Of BaseShape) In _devices_b._devices
            If Not _dev_ll Is Nothing Then
                For Each _dev As BaseShape In _dev_ll
                    _dev._reduce_labels()
                Next
            End If
        Next

        For Each _dev_ll As LinkedList(Of BaseShape) In _devices_b._store
            If Not _dev_ll Is Nothing Then
                For Each _dev As BaseShape In _dev_ll
                    _dev._reduce_labels()
                Next
            End If
        Next

        For Each _dev_ll As LinkedList(Of BaseShape) In _external_devices_b._devices
            If Not _dev_ll Is Nothing Then
                For Each _dev As BaseShape In _dev_ll
                    _dev._reduce_labels()
                Next
            End If
        Next

        For Each _dev_ll As LinkedList(Of BaseShape) In _external_devices_b._store
            If Not _dev_ll Is Nothing Then
                For Each _dev As BaseShape In _dev_ll
                    _dev._reduce_labels()
                Next
            End If
        Next


        For Each w As BaseShape In _ways_b.shapes
            w._reduce_labels()
        Next
    End Sub

    ''' <summary>
    ''' Mirrors _reduce_labels. The same lists are walked in the same order, recreating labels
    ''' instead.
    ''' </summary>
    Public Overrides Sub _recreate_labels()
        _check_undo()
        MyBase._recreate_labels()

        For Each _dev_ll As LinkedList(Of BaseShape) In _devices_b._devices
            If Not _dev_ll Is Nothing Then
                For Each _dev As BaseShape In _dev_ll
                    _dev._recreate_labels()
                Next
            End If
        Next

        For Each _dev_ll As LinkedList(Of BaseShape) In _devices_b._store
            If Not _dev_ll Is Nothing Then
                For Each _dev As BaseShape In _dev_ll
                    _dev._recreate_labels()
                Next
            End If
        Next

        For Each _dev_ll As LinkedList(Of BaseShape) In _external_devices_b._devices
            If Not _dev_ll Is Nothing Then
                For Each _dev As BaseShape In _dev_ll
                    _dev._recreate_labels()
                Next
            End If
        Next

        For Each _dev_ll As LinkedList(Of BaseShape) In _external_devices_b._store
            If Not _dev_ll Is Nothing Then
                For Each _dev As BaseShape In _dev_ll
                    _dev._recreate_labels()
                Next
            End If
        Next


        For Each w As BaseShape In _ways_b.shapes
            w._recreate_labels()
        Next
    End Sub

    ''' <summary>
    ''' Mirrors _reduce_labels for figures. Each device and way is reduced through
    ''' _reduce_figure_internal rather than the public override.
    ''' </summary>
    Public Overrides Sub _reduce_figure()
        _check_undo()
        MyBase._reduce_figure()

        For Each _dev_ll As LinkedList(Of BaseShape) In _devices_b._devices
            If Not _dev_ll Is Nothing Then
                For Each _dev As BaseShape In _dev_ll
                    _dev._reduce_figure_internal()
                Next
            End If
        Next

        For Each _dev_ll As LinkedList(Of BaseShape) In _devices_b._store
            If Not _dev_ll Is Nothing Then
                For Each _dev As BaseShape In _dev_ll
                    _dev._reduce_figure_internal()
                Next
            End If
        Next

        For Each _dev_ll As LinkedList(Of BaseShape) In _external_devices_b._devices
            If Not _dev_ll Is Nothing Then
                For Each _dev As BaseShape In _dev_ll
                    _dev._reduce_figure_internal()
                Next
            End If
        Next

        For Each _dev_ll As LinkedList(Of BaseShape) In _external_devices_b._store
            If Not _dev_ll Is Nothing Then
                For Each _dev As BaseShape In _dev_ll
                    _dev._reduce_figure_internal()
                Next
            End If
        Next

        For Each w As BaseShape In _ways_b.shapes
            w._reduce_figure_internal()
        Next

    End Sub


End Class
End Namespace
