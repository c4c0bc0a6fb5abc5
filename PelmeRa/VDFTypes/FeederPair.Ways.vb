Imports PelmeRa.VDFTypes.MixedFeeder
Imports MiviTro.Geometry
Imports PelmeRa.Primitives
Imports MiviTro.Professional.vdPrimaries
Imports PelmeRa.VDFTypes.MixedFeeder.Collection
Imports PelmeRa._enums
Imports PelmeRa.Layouts
Imports Wintellect.PowerCollections

Namespace VDFTypes
    Partial Public Class FeederPair
        Inherits MixedFeeder

        ''' <summary>
        ''' Side-two way shapes. Its shapes list is indexed by way number in the visibility, breadth
        ''' and copy members, and its _prepared flag decides whether _prepare_ways_b does any work.
        ''' </summary>
        Protected Overridable Property _ways_b As Collection

        ''' <summary>
        ''' Side-two devices. _devices holds one linked list per position, and _store holds the
        ''' lists of collapsed positions (see _move_devices). _connections supplies the points
        ''' returned by ConnectionInternal.
        ''' </summary>
        Public Overridable Property _devices_b As LayoutDependentArrangement

        ''' <summary>
        ''' Side-two conductor extensions. Its buckets are moved and shifted together with
        ''' _devices_b, and its _connections supplies Connection for side two.
        ''' </summary>
        Public Overridable Property _conductor_extensions_b As LayoutDependentArrangement

        ''' <summary>
        ''' Side-two external devices. The length of its _connections array sets how many side-two
        ''' way points HasWay and Way accept.
        ''' </summary>
        Public Overridable Property _external_devices_b As LayoutDependentArrangement

#Region "Recreate Figure"

        ''' <summary>
        ''' The base recreates first. Then each shape in the side-two device buckets (both _devices
        ''' and _store), the external-device buckets and the ways is rebuilt through
        ''' _recreate_figure_internal.
        ''' </summary>
        Public Overrides Sub _recreate_figure()
            ' Runs before the base recreation and before any side-two shape changes.
            _check_undo()

            MyBase._recreate_figure()
            Dim _tmp As LinkedList(Of BaseShape)
            ' Bucket entries may be Nothing for empty positions, so each one is checked before it
            ' is enumerated.
            For _tmp_i = 0 To _devices_b._devices.Length - 1
                _tmp = _devices_b._devices(_tmp_i)
                If _tmp IsNot Nothing Then
                    For Each _tmp_device As BaseShape In _tmp
                        _tmp_device._recreate_figure_internal()
                    Next
                End If
            Next
            ' Collapsed positions keep their devices in _store, so these are rebuilt as well as
            ' the visible buckets.
            For _tmp_i = 0 To _devices_b._store.Length - 1
                _tmp = _devices_b._store(_tmp_i)
                If _tmp IsNot Nothing Then
                    For Each _tmp_device As BaseShape In _tmp
                        _tmp_device._recreate_figure_internal()
                    Next
                End If
            Next
            For _tmp_i = 0 To _external_devices_b._devices.Length - 1
                _tmp = _external_devices_b._devices(_tmp_i)
                If _tmp IsNot Nothing Then
                    For Each _tmp_device As BaseShape In _tmp
                        _tmp_device._recreate_figure_internal()
                    Next
                End If
            Next
            For _tmp_i = 0 To _external_devices_b._store.Length - 1
                _tmp = _external_devices_b._store(_tmp_i)
                If _tmp IsNot Nothing Then
                    For Each _tmp_device As BaseShape In _tmp
                        _tmp_device._recreate_figure_internal()
                    Next
                End If
            Next
            ' Unlike the bucket entries above, _ways_b and its shapes list are used without a
            ' Nothing check, so they must exist by the time this runs.
            For Each _way As BaseShape In _ways_b.shapes
                _way._recreate_figure_internal()
            Next
        End Sub

#End Region

#Region "Transformation"

        Public Overrides Sub Transformby(ByVal mat As MiviTro.Geometry.Matrix)
            ' Runs before the base applies the matrix. The same call guards each side-two
            ' preparation step below.
            _check_undo_ecs_matrix()
            MyBase.Transformby(mat)
        End Sub

        Public Overrides Sub Update()
            MyBase.Update()
        End Sub

        Public Overrides Sub UpdateEverything()
            ' Side-two device and external-device arrangements and the side-two ways are updated
            ' before the base updates side one.
            _update_devices(_devices_b)
            _update_devices(_external_devices_b)
            _update_ways(_ways_b)
            MyBase.UpdateEverything()
        End Sub

#End Region

#Region "protected States changing"

        ''' <summary>
        ''' Does work only when the arrangement exists and has been flagged as prepared. Side two is
        ''' prepared with the mirror of _orientation, not with _orientation itself.
        ''' </summary>
        Protected Sub _prepare_devices_b()
            If _devices_b IsNot Nothing AndAlso _devices_b._prepared Then
                _check_undo_ecs_matrix()
                _prepare_list_for_transformation(_devices_b, Layouts.Algo._mirror(_orientation))
            End If
        End Sub

        ''' <summary>
        ''' Same gate and mirrored orientation as _prepare_devices_b, applied to the external
        ''' devices.
        ''' </summary>
        Protected Sub _prepare_external_devices_b()
            If _external_devices_b IsNot Nothing AndAlso _external_devices_b._prepared Then
                _check_undo_ecs_matrix()
                _prepare_list_for_transformation(_external_devices_b, Layouts.Algo._mirror(_orientation))
            End If
        End Sub

        ''' <summary>
        ''' Unlike the device lists, the ways are prepared with _real_orientation(_bottom) through
        ''' the label-preparation routine.
        ''' </summary>
        Protected Overridable Sub _prepare_ways_b()
            If _ways_b IsNot Nothing AndAlso _ways_b._prepared Then
                _check_undo_ecs_matrix()
                _prepare_labels_ways_internal(_ways_b, _real_orientation(_bottom))
            End If
        End Sub

#End Region

#Region "Protected States changing"

        Protected Overrides Sub _prepare_devices()
            ' Side two is prepared before the base prepares side one.
            _prepare_devices_b()
            MyBase._prepare_devices()
        End Sub

        Protected Overrides Sub _prepare_external_devices()
            ' Side-two external devices are prepared before the base call.
            _prepare_external_devices_b()
            MyBase._prepare_external_devices()
        End Sub

        Protected Overrides Sub _prepare_ways()
            ' Side-two ways are prepared before the base call.
            _prepare_ways_b()
            MyBase._prepare_ways()
        End Sub

#End Region

#Region "Handlers"

        ''' <summary>
        ''' Prepares a single side-two device with the mirrored orientation, and only when the
        ''' feeder is registered with a document.
        ''' </summary>
        Protected Sub _device_needs_preparation_handler_b(ByVal device As Device)
            If MyBase.IsDocumentRegister Then
                _check_undo_ecs_matrix()
                _prepare_device_for_transformation_internal(_devices_b, device, Layouts.Algo._mirror(_orientation))
            End If
        End Sub

#End Region

#Region "Ways"

        ''' <summary>
        ''' FeederSide.One returns the base collection. Any other side value returns _ways_b.
        ''' </summary>
        Public Overrides Function Ways(Optional ByVal _side As FeederSide = FeederSide.One) As VDFTypes.Collection
            Select Case _side
                Case FeederSide.One
                    Return MyBase.Ways(_side)
                Case Else
                    Return _ways_b
            End Select
        End Function

        ''' <summary>
        ''' Side two checks the index against the external-device connections, not against _ways_b.
        ''' With 4 connections, index 3 gives True and index 4 gives False.
        ''' </summary>
        Public Overrides Function HasWay(ByVal _index As UInteger, Optional ByVal _side As FeederSide = FeederSide.One) As Boolean
            Select Case _side
                Case FeederSide.One
                    Return MyBase.HasWay(_index)
                Case Else
                    Return _external_devices_b._connections.Length > _index
            End Select
        End Function

        ''' <summary>
        ''' An out-of-range side-two index returns an empty gPoint instead of throwing. With 3
        ''' connections, u = 3 exceeds 2 and gives New gPoint. With 0 connections the bound is -1,
        ''' so every u gives the empty point.
        ''' </summary>
        Public Overrides Function Way(ByVal u As UShort, Optional ByVal side As FeederSide = FeederSide.One) As gPoint
            Select Case side
                Case FeederSide.One
                    Return MyBase.Way(u)
                Case Else
                    If u > _external_devices_b._connections.Length - 1 Then
                        Return New gPoint
                    End If
                    Return _way_internal(New gPoint(_external_devices_b._connections(u)))
            End Select
        End Function

        ''' <summary>
        ''' The side-two extent is kept in _max_b. The setter and getter route on the same side
        ''' value.
        ''' </summary>
        Public Overrides Property Max(Optional ByVal side As FeederSide = FeederSide.One) As gPoint
            Get
                Select Case side
                    Case FeederSide.One
                        Return MyBase.Max(side)
                    Case Else
                        Return _max_b
                End Select
            End Get
            Set(ByVal value As gPoint)
                Select Case side
                    Case FeederSide.One
                        MyBase.Max(side) = value
                    Case Else
                        _max_b = value
                End Select
            End Set
        End Property

#End Region

#Region "Old Implementation"

        ''' <summary>
        ''' Side two walks the first _number_ways_b shapes and hides way i when _has_clear_ways_b is
        ''' set or i is in _ways_invisible_b. This loop only hides ways and never makes one visible.
        ''' _ways_b.shapes must hold at least _number_ways_b entries.
        ''' </summary>
        Protected Overrides Sub _set_way_visibility(Optional ByVal _side As FeederSide = FeederSide.One)

            _check_undo()
            Select Case _side
                Case FeederSide.One
                    MyBase._set_way_visibility(_side)
                Case Else
                    ' Each hidden shape is updated right after its visibility changes so that its
                    ' figure reflects the new state.
                    For _i As Integer = 0 To _number_ways_b - 1
                        If _has_clear_ways_b OrElse _ways_invisible_b.Contains(_i) Then
                            CType(_ways_b.shapes(_i), vdFigure).visibility = vdFigure.VisibilityEnum.Invisible
                            _ways_b.shapes(_i).Update()
                        End If
                    Next
            End Select
        End Sub

        ''' <summary>
        ''' Same test as _set_way_visibility, limited to the first _top side-two ways. With _top = 0
        ''' the loop runs 0 to -1 and nothing changes.
        ''' </summary>
        Protected Overrides Sub _set_way_visibility_restricted(ByVal _top As Integer, Optional ByVal _side As FeederSide = FeederSide.One)
            _check_undo()
            Select Case _side
                Case FeederSide.One
                    MyBase._set_way_visibility_restricted(_top, _side)
                Case Else
                    For _i = 0 To _top - 1
                        If _has_clear_ways_b OrElse _ways_invisible_b.Contains(_i) Then
                            CType(_ways_b.shapes(_i), vdFigure).visibility = vdFigure.VisibilityEnum.Invisible
                            _ways_b.shapes(_i).Update()
                        End If
                    Next
            End Select
        End Sub

        ''' <summary>
        ''' Hides every side-two way shape whatever _has_clear_ways_b and _ways_invisible_b say, and
        ''' leaves both unchanged.
        ''' </summary>
        Private Sub _clear_all_ways_b_internal()
            _check_undo()
            For Each _way As BaseShape In _ways_b.shapes
                CType(_way, vdFigure).visibility = vdFigure.VisibilityEnum.Invisible
                _way.Update()
            Next
        End Sub

        ''' <summary>
        ''' Side two only records indexes 0 to _index - 1 in _ways_invisible_b, and the visibility
        ''' members apply them later. With _index = 3, ways 0, 1 and 2 are marked.
        ''' </summary>
        Public Overrides Sub _clear_ways_before(ByVal _index As UInteger, Optional ByVal _side As FeederSide = FeederSide.One)
            _check_undo()
            Select Case _side
                Case FeederSide.One
                    MyBase._clear_ways_before(_index, _side)
                Case Else
                    For _i As UInteger = 0 To _index - 1
                        _ways_invisible_b.Add(_i)
                    Next
            End Select
        End Sub

        ''' <summary>
        ''' Marks every side-two way after _index. With 6 ways and _index = 3, ways 4 and 5 are
        ''' marked. When _index is the last way the loop does not run.
        ''' </summary>
        Public Overrides Sub _clear_ways_after(ByVal _index As UInteger, Optional ByVal _side As FeederSide = FeederSide.One)
            _check_undo()
            Select Case _side
                Case FeederSide.One
                    MyBase._clear_ways_after(_index, _side)
                Case Else
                    For _i As UInteger = _index + 1 To _number_ways_b - 1
                        _ways_invisible_b.Add(_i)
                    Next
            End Select
        End Sub

        ''' <summary>
        ''' Records one side-two way as invisible. No shape is touched here.
        ''' </summary>
        Public Overrides Sub _clear_way(ByVal _index As UInteger, Optional ByVal _side As FeederSide = FeederSide.One)
            _check_undo()
            Select Case _side
                Case FeederSide.One
                    MyBase._clear_way(_index, _side)
                Case Else
                    _ways_invisible_b.Add(_index)
            End Select
        End Sub

        ''' <summary>
        ''' Removes the index from the side-two invisible set. No shape is updated here, and
        ''' _set_way_visibility never sets a shape visible.
        ''' </summary>
        Public Overrides Sub _restore_way(ByVal _index As UInteger, Optional ByVal _side As FeederSide = FeederSide.One)
            _check_undo()
            Select Case _side
                Case FeederSide.One
                    MyBase._restore_way(_index, _side)
                Case Else
                    _ways_invisible_b.Remove(_index)
            End Select
        End Sub

#End Region

#Region "External Devices"

        ''' <summary>
        ''' Lazily creates the side-two force set after the base check. Force and unforce call this
        ''' first, so the set exists before they use it.
        ''' </summary>
        Public Overrides Sub _check_appearance_of_external_devices()
            MyBase._check_appearance_of_external_devices()
            If _forced_visible_external_devices_b Is Nothing Then _forced_visible_external_devices_b = New OrderedSet(Of UInteger)
        End Sub

        Public Overrides Sub _unforce_appearance_all_external_devices()
            MyBase._unforce_appearance_all_external_devices()
            ' Empties the side-two force set after the base clears side one.
            _forced_visible_external_devices_b.Clear()
        End Sub

        Public Overrides Sub _unforce_appearance_of_external_devices(ByVal _index As UInteger, Optional ByVal _side As FeederSide = FeederSide.One)
            _check_undo()
            Select Case _side
                Case FeederSide.One
                    MyBase._unforce_appearance_of_external_devices(_index, _side)
                Case Else
                    ' Ensures the side-two set exists before the index is removed.
                    _check_appearance_of_external_devices()
                    _forced_visible_external_devices_b.Remove(_index)
            End Select
        End Sub

        Public Overrides Sub _force_appearance_of_external_devices(ByVal _index As UInteger, Optional ByVal _side As FeederSide = FeederSide.One)
            _check_undo()
            Select Case _side
                Case FeederSide.One
                    MyBase._force_appearance_of_external_devices(_index, _side)
                Case Else
                    ' Ensures the side-two set exists before the index is added. Indexes are kept
                    ' in an OrderedSet.
                    _check_appearance_of_external_devices()
                    _forced_visible_external_devices_b.Add(_index)
            End Select
        End Sub

        ''' <summary>
        ''' A side-two way counts as visible exactly when its index is absent from
        ''' _ways_invisible_b.
        ''' </summary>
        Public Overrides Function _way_visible(ByVal _index As UInteger, Optional ByVal _side As FeederSide = FeederSide.One)

            Select Case _side
                Case FeederSide.One
                    Return MyBase._way_visible(_index, _side)
                Case Else
                    If Not _ways_invisible_b.Contains(_index) Then
                        Return True
                    Else
                        Return False
                    End If
            End Select
        End Function

#End Region

#Region "Ways labels offset"

        ''' <summary>
        ''' Side two keeps its label offset in _ways_labels_offset_b. Only the setter calls
        ''' _check_undo.
        ''' </summary>
        Public Overrides Property WayOffset(Optional ByVal side As FeederSide = FeederSide.One) As UInteger
            Set(ByVal value As UInteger)
                _check_undo()
                Select Case side
                    Case FeederSide.One
                        MyBase.WayOffset(side) = value
                    Case Else
                        _ways_labels_offset_b = value
                End Select
            End Set
            Get
                Select Case side
                    Case FeederSide.One
                        Return MyBase.WayOffset(side)
                    Case Else
                        Return _ways_labels_offset_b
                End Select
            End Get
        End Property

#End Region

#Region "CPDS"

        ''' <summary>
        ''' Finds the indirect index of the device
        ''' </summary>
        Public Overrides Sub _existing_cpd_position(ByVal index As UShort, ByRef lindex As Object, Optional ByVal side As FeederSide = FeederSide.One, Optional ByRef _label_properties As LabelProperties = Nothing)
            Select Case side
                Case FeederSide.One
                    MyBase._existing_cpd_position(index, lindex, side, _label_properties)
                Case Else
                    ' Side two takes the external-device entry at index through the arrangement's
                    ' default indexer and fills lindex and _label_properties by searching it for a
                    ' CPD.
                    _existing_position_internal(Of CPD)(_external_devices_b(index), lindex, _label_properties)
            End Select
        End Sub

        ''' <summary>
        ''' Finds the indirect index of the device
        ''' </summary>
        Public Overrides Sub _existing_rcd_position(ByVal index As UShort, ByRef lindex As Object, Optional ByVal side As FeederSide = FeederSide.One, Optional ByRef _label_properties As LabelProperties = Nothing)
            Select Case side
                Case FeederSide.One
                    MyBase._existing_rcd_position(index, lindex, side, _label_properties)
                Case Else
                    ' Same lookup as the CPD case, searching the external-device entry for an RCD.
                    _existing_position_internal(Of RCD)(_external_devices_b(index), lindex, _label_properties)
            End Select
        End Sub

        ''' <summary>
        ''' Finds the indirect index of the device
        ''' </summary>
        Public Overrides Sub _existing_gemcreader_position(ByVal index As UShort, ByRef lindex As Object, Optional ByVal side As FeederSide = FeederSide.One, Optional ByRef _label_properties As LabelProperties = Nothing)
            Select Case side
                Case FeederSide.One
                    MyBase._existing_gemcreader_position(index, lindex, side, _label_properties)
                Case Else
                    ' Same lookup as the CPD case, searching the external-device entry for a
                    ' GEMCReader.
                    _existing_position_internal(Of GEMCReader)(_external_devices_b(index), lindex, _label_properties)
            End Select
        End Sub

#End Region

#Region "Breadth"

        ''' <summary>
        ''' For side two, entry i is the absolute x distance between the origins of ways i and i +
        ''' 1. Origins at x = 0, 12 and 30 give [12, 18, _way_width]. The absolute value makes the
        ''' result independent of whether the ways run left or right. At least one way shape is
        ''' needed because shapes(0) is read up front.
        ''' </summary>
        Public Overridable Function _get_breadths(Optional ByVal side As FeederSide = FeederSide.One) As Double()
            Select Case side
                Case FeederSide.One
                    Return MyBase._get_breadths(FeederSide.One)
                Case Else
                    _check_undo()
                    Dim _breadths(_number_ways_b - 1) As Double
                    Dim pre_origin As gPoint = _ways_b.shapes(0).Origin
                    For _i = 1 To _number_ways_b - 1
                        Dim origin As gPoint = _ways_b.shapes(_i).Origin
                        _breadths(_i - 1) = Math.Abs(pre_origin.x - origin.x)
                        pre_origin = origin
                    Next
                    ' The last way has no neighbour after it, so its entry is the way width.
                    _breadths(_number_ways_b - 1) = _way_width
                    Return _breadths
            End Select
        End Function

#End Region

#Region "External Devices"

        Public Overrides Sub _reposition_external_devices(ByVal u As Integer, Optional ByVal side As FeederSide = FeederSide.One)
            _check_undo()
            Select Case side
                Case FeederSide.One
                    MyBase._reposition_external_devices(u, FeederSide.One)
                Case Else
                    ' Side two repositions the external devices at u, then calls Update so that
                    ' the figure follows.
                    _external_devices_b._reposition(u)
                    Update()
            End Select
        End Sub

#End Region

#Region "Conductor Extensions"

#Region "Connections"

        ''' <summary>
        ''' Side two reads the conductor-extension connections and returns an empty gPoint when u is
        ''' at or beyond their length. The base call for side one is made without the side argument.
        ''' </summary>
        Public Overrides Function Connection(ByVal u As UShort, Optional ByVal side As FeederSide = FeederSide.One) As gPoint
            Select Case side
                Case FeederSide.One
                    Return MyBase.Connection(u)
                Case Else
                    If _conductor_extensions_b._connections.Length > u Then
                        Return New gPoint(_conductor_extensions_b._connections(u))
                    Else
                        Return New gPoint
                    End If
            End Select
        End Function

        ''' <summary>
        ''' Returns the internal connection to the devices inside the feeder
        ''' </summary>
        ''' <param name="u">The way's index</param>
        ''' <returns>The point of the connection within the feeder</returns>
        Public Overrides Function ConnectionInternal(ByVal u As UShort, Optional ByVal side As FeederSide = FeederSide.One) As gPoint
            Select Case side
                Case FeederSide.One
                    Return MyBase.ConnectionInternal(u)
                Case Else
                    ' The bound here is _devices_b._count rather than the connections length. An
                    ' index at or beyond the count gives an empty gPoint.
                    If _devices_b._count > u Then
                        Return New gPoint(_devices_b._connections(u))
                    Else
                        Return New gPoint
                    End If
            End Select
        End Function

#End Region

#End Region

#Region "Remove Devices"

        ''' <summary>
        ''' For side two, each device in the list is unhooked from the side-two handlers and then
        ''' disposed. A Nothing list is ignored, and every entry must be a Device for the For Each
        ''' conversion to succeed.
        ''' </summary>
        Public Overrides Sub _unhook_device_handlers_from_list(ByVal list As LinkedList(Of BaseShape), Optional ByVal side As FeederSide = FeederSide.One)
            _check_undo()
            Select Case side
                Case FeederSide.One
                    MyBase._unhook_device_handlers_from_list(list, FeederSide.One)
                Case Else
                    If list IsNot Nothing Then
                        For Each _device As Device In list
                            _unhook_handlers_b(_device)
                            _device.Dispose()
                        Next
                    End If
            End Select
        End Sub

#End Region

#Region "Positions"

        ''' <summary>
        ''' When the side-two check finds _index collapsed, three consecutive positions are expanded
        ''' on side two and True is returned. _index = 4 expands 4, 5 and 6. Otherwise nothing
        ''' changes and False is returned.
        ''' </summary>
        Public Overrides Function _expand_if_necessary(ByVal _index As UInteger, Optional ByVal side As FeederSide = FeederSide.One) As Boolean
            _check_undo()
            Select Case side
                Case FeederSide.One
                    Return MyBase._expand_if_necessary(_index, FeederSide.One)
                Case Else
                    If _devices.Collapsed(_index) Then
                        _expand(_index, FeederSide.Two)
                        _expand(_index + 1, FeederSide.Two)
                        _expand(_index + 2, FeederSide.Two)
                        Return True
                    Else
                        Return False
                    End If
            End Select
        End Function

        ''' <summary>
        ''' Side two collapses three consecutive positions starting at _index without first checking
        ''' whether they are expanded.
        ''' </summary>
        Public Overrides Sub _collapse_if_necessary(ByVal _index As UInteger, Optional ByVal side As FeederSide = FeederSide.One)
            _check_undo()
            Select Case side
                Case FeederSide.One
                    MyBase._collapse_if_necessary(_index, FeederSide.One)
                Case Else
                    _collapse(_index, FeederSide.Two)
                    _collapse(_index + 1, FeederSide.Two)
                    _collapse(_index + 2, FeederSide.Two)
            End Select
            ' Outside the Select, so the extensions at _index are collapsed for both sides.
            _collapse_extensions_internal(_index, side)
        End Sub

        ''' <summary>
        ''' Side two moves a whole bucket from _from_index to _to_index, taking it from _store when
        ''' the source is collapsed and from _devices otherwise. Devices and conductor extensions
        ''' always move together.
        ''' </summary>
        Public Overrides Sub _move_devices(ByVal _from_index As UInteger, ByVal _to_index As UInteger, Optional ByVal side As FeederSide = FeederSide.One)
            _check_undo()
            Select Case side
                Case FeederSide.One
                    MyBase._move_devices(_from_index, _to_index, FeederSide.One)
                Case Else
                    If _devices_b.Collapsed(_from_index) Then
                        ' The source list is assigned to the target before the source slot gets a
                        ' fresh empty list, so the moved list ends up in only one slot.
                        _devices_b._store(_to_index) = _devices_b._store(_from_index)
                        _conductor_extensions_b._store(_to_index) = _conductor_extensions_b._store(_from_index)
                        ' Module numbering of the whole bucket array is reset starting from 0
                        ' after each move.
                        _reset_modules(_devices_b._store, 0)
                        _reset_modules(_conductor_extensions_b._store, 0)
                        _devices_b._store(_from_index) = New ExtendedLinkedList(Of BaseShape)
                        _conductor_extensions_b._store(_from_index) = New ExtendedLinkedList(Of BaseShape)
                    Else
                        _devices_b._devices(_to_index) = _devices_b._devices(_from_index)
                        _conductor_extensions_b._devices(_to_index) = _conductor_extensions_b._devices(_from_index)
                        _reset_modules(_devices_b._devices, 0)
                        _reset_modules(_conductor_extensions_b._devices, 0)
                        _devices_b._devices(_from_index) = New ExtendedLinkedList(Of BaseShape)
                        _conductor_extensions_b._devices(_from_index) = New ExtendedLinkedList(Of BaseShape)
                    End If
            End Select
        End Sub

        Protected Overrides Sub _shift_devices_down_single_phase(ByVal index As UInteger, ByVal side As FeederSide)
            _check_undo()
            Select Case side
                Case FeederSide.One
                    MyBase._shift_devices_down_single_phase(index, side)
                Case Else
                    ' All three side-two arrangements are shifted with the same index and the same
                    ' _number_ways_b bound, so their buckets stay aligned by position.
                    _shift_devices_down_single_phase_internal(_devices_b, index, side, _number_ways_b)
                    _shift_devices_down_single_phase_internal(_external_devices_b, index, side, _number_ways_b)
                    _shift_devices_down_single_phase_internal(_conductor_extensions_b, index, side, _number_ways_b)
            End Select
        End Sub

        Protected Overrides Sub _shift_devices_down_three_phase(ByVal index As UInteger, ByVal side As FeederSide)
            _check_undo()
            Select Case side
                Case FeederSide.One
                    MyBase._shift_devices_down_three_phase(index, side)
                Case Else
                    ' Three-phase counterpart of the single-phase shift, again applied to all
                    ' three side-two arrangements together.
                    _shift_devices_down_three_phase_internal(_devices_b, index, side, _number_ways_b)
                    _shift_devices_down_three_phase_internal(_external_devices_b, index, side, _number_ways_b)
                    _shift_devices_down_three_phase_internal(_conductor_extensions_b, index, side, _number_ways_b)
            End Select
        End Sub

#End Region

#Region "Ways"

        ''' <summary>
        ''' Only FeederSide.One and FeederSide.Two are matched. Any other value falls out of the
        ''' Select, and the function returns the UInteger default, 0.
        ''' </summary>
        Public Overrides Function _number_of_ways(Optional ByVal side As FeederSide = FeederSide.One) As UInteger
            Select Case side
                Case FeederSide.One
                    Return MyBase._number_of_ways()
                Case FeederSide.Two
                    Return _number_ways_b
            End Select
        End Function

#End Region

#Region "Grips"

        ''' <summary>
        ''' Empty override: the base implementation is not called, so nothing is removed.
        ''' </summary>
        Public Overrides Sub _remove_grips()
        End Sub

#End Region

#Region "Extensions"

#Region "Reorientate"

        Public Overloads Overrides Property Reversed() As Boolean
            Set(ByVal value As Boolean)
                _check_undo()
                ' After the base flag changes, the extensions of both sides are reoriented to
                ' match.
                MyBase.Reversed = value
                _reorientate_extensions()
            End Set
            Get
                Return MyBase.Reversed
            End Get
        End Property

        Protected Overrides Sub _reset_extensions()
            ' After the base reset, side two is refilled through [ref].Group, but only when a
            ' [ref] exists and its group is an ExtendableOM.
            MyBase._reset_extensions()
            If [ref] IsNot Nothing AndAlso TypeOf ([ref].Group) Is ExtendableOM Then
                [ref].Group._fill_extensions_container(FeederSide.Two)
            End If
        End Sub

        ''' <summary>
        ''' Resets the extensions, then aligns each side-one extension (up to _number_ways) and each
        ''' side-two extension (up to _number_ways_b) with its own side. Nothing entries are
        ''' skipped.
        ''' </summary>
        Protected Sub _reorientate_extensions()
            _reset_extensions()
            Dim _tmp As DeviceManager
            For _i As Integer = 0 To _number_ways - 1
                _tmp = _extensions(_i)
                If _tmp IsNot Nothing Then
                    _make_same_ecs(_tmp, FeederSide.One)
                End If
            Next
            For _i As Integer = 0 To _number_ways_b - 1
                _tmp = _extensions_b(_i)
                If _tmp IsNot Nothing Then
                    _make_same_ecs(_tmp, FeederSide.Two)
                End If
            Next
        End Sub

        ''' <summary>
        ''' Side two is reoriented in two passes: first with a fixed RotateXMatrix(Math.PI) matrix,
        ''' then with the passed matrix. Each has its Offset replaced by a new gPoint and
        ''' ScaleMatrix(1, 1, 1) applied before use. The passed _m is changed in place.
        ''' </summary>
        Protected Overrides Sub _make_same_ecs_internal(ByVal _extension As LayoutOM, ByVal _m As Matrix, Optional ByVal side As FeederSide = FeederSide.One)
            Select Case side
                Case FeederSide.One
                    MyBase._make_same_ecs_internal(_extension, _m, FeederSide.One)
                Case Else
                    Dim _back_matrix As New Matrix
                    _back_matrix.RotateXMatrix(Math.PI)
                    _back_matrix.Offset = New gPoint
                    _back_matrix.ScaleMatrix(1, 1, 1)
                    _extension.ReorientateFigures(_back_matrix, False)
                    _m.Offset = New gPoint
                    _m.ScaleMatrix(1, 1, 1)
                    _extension.ReorientateFigures(_m, False)
            End Select
        End Sub

        Public Overrides Sub _replace_extensions(Optional ByVal side As FeederSide = FeederSide.One)
            _check_undo()
            Select Case side
                Case FeederSide.One
                    MyBase._replace_extensions(FeederSide.One)
                Case Else
                    ' Side-two extensions are reset before the base places every entry of
                    ' _extensions_b. Update then refreshes the figure.
                    _reset_extensions(side)
                    MyBase._replace_extensions_internal(_extensions_b, side)
                    Update()
            End Select
        End Sub

        Public Overrides Sub _place_extension(ByVal u As UInteger, Optional ByVal side As FeederSide = FeederSide.One)
            _check_undo()
            Select Case side
                Case FeederSide.One
                    MyBase._place_extension(u, side)
                Case Else
                    _reset_extensions(side)
                    ' Places the side-two extension at u only if one exists. Update runs either
                    ' way.
                    If _extensions_b(u) IsNot Nothing Then
                        _place_extension(_extensions_b(u), u, side)
                    End If
                    Update()
            End Select
        End Sub

#End Region

        ''' <summary>
        ''' Called with a position index. Places the side-two extension for that index when
        ''' Extension returns one.
        ''' </summary>
        Protected Sub _devices_handler_b(ByVal who As LinearArrangement, ByVal index As Integer)
            _check_undo()
            Dim _tmp As DeviceManager = Extension(index, FeederSide.Two)
            If _tmp IsNot Nothing Then
                _place_extension(_tmp, index, FeederSide.Two)
            End If
        End Sub

#End Region

#Region "Boxes"

        Public Overrides Sub _device_boxes(ByVal box As Box, Optional ByVal side As FeederSide = FeederSide.One)
            Select Case side
                Case FeederSide.One
                    MyBase._device_boxes(box, FeederSide.One)
                Case Else
                    ' The ways, devices, conductor extensions and external devices of side two are
                    ' each transformed by the same ECSMatrix before being added to the caller's
                    ' box.
                    Dim _tmp_mat As Matrix = ECSMatrix
                    Dim _tmp_box As Box = _ways_b.BoundingBox
                    _tmp_box.TransformBy(_tmp_mat)
                    box.AddBox(_tmp_box)
                    _tmp_box = CType(_devices_b.BoundingBox, Box)
                    _tmp_box.TransformBy(_tmp_mat)
                    box.AddBox(_tmp_box)
                    _tmp_box = CType(_conductor_extensions_b.BoundingBox, Box)
                    _tmp_box.TransformBy(_tmp_mat)
                    box.AddBox(_tmp_box)
                    _tmp_box = CType(_external_devices_b.BoundingBox, Box)
                    _tmp_box.TransformBy(_tmp_mat)
                    box.AddBox(_tmp_box)
            End Select
        End Sub

#End Region

#Region "Copy / Merge"

        Public Overrides Sub _copy_ways(ByVal other_feeder As CustomFeeder, Optional ByVal side As FeederSide = FeederSide.One)
            _check_undo()
            Select Case side
                Case FeederSide.One
                    MyBase._copy_ways(other_feeder, side)
                Case Else
                    ' other_feeder is converted to FeederPair, so side-two copying needs the
                    ' source to be a FeederPair.
                    Dim _cast_feeder As FeederPair = other_feeder
                    ' Handlers are unhooked before the current shapes are disposed. They are
                    ' re-hooked only after the clones are in the list, so they attach to the new
                    ' shapes.
                    _unhook_shapes_b()
                    For Each _shape In _ways_b.shapes
                        _shape.Dispose()
                    Next
                    _ways_b.shapes.Clear()
                    For Each _shape As BaseShape In _cast_feeder._ways_b.shapes
                        _ways_b.shapes.Add(_shape.Clone)
                    Next
                    _hook_shapes_b()
            End Select
        End Sub

        Public Overrides Sub _copy_connections(ByVal other_feeder As CustomFeeder, Optional ByVal side As FeederSide = FeederSide.One)
            _check_undo()
            Select Case side
                Case FeederSide.One
                    MyBase._copy_connections(other_feeder, side)
                Case Else
                    Dim _cast_feeder As FeederPair = CType(other_feeder, FeederPair)

                    ' Clones the three side-two connection arrays entry by entry. Both feeders
                    ' need at least _number_ways_b entries in each array.
                    For _i As Integer = 0 To _number_ways_b - 1
                        _devices_b._connections(_i) = _cast_feeder._devices_b._connections(_i).Clone
                        _conductor_extensions_b._connections(_i) = _cast_feeder._conductor_extensions_b._connections(_i).Clone
                        _external_devices_b._connections(_i) = _cast_feeder._external_devices_b._connections(_i).Clone
                    Next
            End Select
        End Sub

        Public Overrides Sub _copy_devices(ByVal other_feeder As PelmeRa.Primitives.DeviceManager, Optional ByVal copy As Boolean = False, Optional ByVal _reposition As Boolean = True, Optional ByVal _prepare_devices As Boolean = True)
            _check_undo()
            ' Side one is copied by the base before side two is copied.
            MyBase._copy_devices(other_feeder, copy, _reposition, _prepare_devices)
            _copy_devices_side_two(other_feeder, copy, _reposition, _prepare_devices)
        End Sub

        Public Sub _copy_devices_side_two(ByVal other_feeder As DeviceManager, Optional ByVal copy As Boolean = False, Optional ByVal _reposition As Boolean = True, Optional ByVal _prepare_devices As Boolean = True)
            _check_undo()
            ' Copies each side-two bucket of the source to the bucket with the same index here,
            ' passing the copy, reposition and prepare options through along with a final False.
            For _bucket_index As Integer = 0 To _number_ways_b - 1
                _copy_devices_at(other_feeder, _bucket_index, _bucket_index, FeederSide.Two, FeederSide.Two, copy, _reposition, _prepare_devices, False)
            Next
        End Sub

#End Region

    End Class
End Namespace
