' Keeps the feeder's labels, figures, orientation and visibility in step with the devices it
' holds. Those devices sit in per-way lists: the _devices and _external_devices arrangements, each
' with a _devices and a _store array of linked lists, plus the conductor extensions and the _ways
' label shapes. Label edits find a Spare or SPDCable in one external way, change its text and
' optional height, then raise preparation and update it. The reduce and recreate passes run the
' base version first and then reach every child in a fixed order. Preparation and visibility
' helpers work on one way or one arrangement, mostly after an undo check.
Namespace VDFTypes
Partial Public Class CustomFeeder
    Inherits CustomSymbol

#Region "local data"

#End Region

#Region "list operations"
    ''' <summary>
    ''' Looks in external way _index for a Spare, or an SPDCable when spd is True, and returns its
    ''' first label's height. It returns 0 when no such device is found or it has no first label.
    ''' _side is not read.
    ''' </summary>
    Public Overridable Function _get_spare_spd_label_height(_index As UInt32, spd As Boolean, Optional _side As FeederSide = FeederSide.One) As Double

        Dim _n As Integer
        Dim _found As Boolean = False
        If spd Then
            _found = _find_device(Of SPDCable)(_external_devices(_index), _n)
        Else
            _found = _find_device(Of Spare)(_external_devices(_index), _n)
        End If

        If _found Then
            ' _n is the position that _find_device reported inside this same external list, so it
            ' is used directly as the index.
            Dim _bs As BaseShape = _external_devices(_index)(_n)
            If Not _bs._label_one Is Nothing Then
                Return _bs._label_one.Height
            End If
        End If
        Return 0.0F

    End Function

    ''' <summary>
    ''' Runs the undo check even when the way holds no Spare; in that case nothing else changes. The
    ''' default height of -1, or any value of zero or less, keeps the label's current height.
    ''' Raising preparation before Update lets the device's own preparation handling see the new
    ''' text before it is redrawn.
    ''' </summary>
    Public Overridable Sub _update_spare_label(_label As String, _index As UInt32, Optional _side As FeederSide = FeederSide.One, Optional height As Double = -1)

        _check_undo()
        Dim _n As Integer
        If _find_device(Of Spare)(_external_devices(_index), _n) Then
            Dim _bs As BaseShape = _external_devices(_index)(_n)
            _bs._apply_label_one(_label, True)
            If height > 0 Then _bs._label_one.Height = height
            _bs._raise_needs_preparation()
            _bs.Update()
        End If

    End Sub

    ''' <summary>
    ''' Same steps as _update_spare_label, applied to the SPDCable in external way _index.
    ''' </summary>
    Public Overridable Sub _update_spd_cable_label(_label As String, _index As UInt32, Optional _side As FeederSide = FeederSide.One, Optional height As Double = -1)
        _check_undo()
        Dim _n As Integer
        If _find_device(Of SPDCable)(_external_devices(_index), _n) Then
            Dim _bs As BaseShape = _external_devices(_index)(_n)
            _bs._apply_label_one(_label, True)
            If height > 0 Then _bs._label_one.Height = height
            _bs._raise_needs_preparation()
            _bs.Update()
        End If
    End Sub

    ''' <summary>
    ''' Grip drawing is fully handled by the base DrawGrips.
    ''' </summary>
    Public Overrides Sub _draw_grips() Implements Primitives.DeviceManager._draw_grips
        MyBase.DrawGrips()

    End Sub
#End Region

#Region "terminal"
    ''' <summary>
    ''' Unlike _reterminal, this runs the undo check before handing back the base terminal point.
    ''' </summary>
    Public Function _terminal() As MiviTro.Geometry.gPoint Implements Primitives.DeviceManager._terminal

        _check_undo()
        Return MyBase._terminal

    End Function

    Public Function _reterminal() As MiviTro.Geometry.gPoint Implements Primitives.DeviceManager._reterminal

        Return MyBase._reterminal

    End Function
#End Region

#Region "feeder ways count"
    Public ReadOnly Property number_ways() As UInt32
        Get
            Return _number_ways
        End Get
    End Property

    ''' <summary>
    ''' The side is ignored, so every side reports the same _number_ways count as the number_ways
    ''' property.
    ''' </summary>
    Public Overridable Function _number_of_ways(Optional side As FeederSide = FeederSide.One) As UInt32 Implements Primitives.DeviceManager._number_of_ways
        Return Me._number_ways
    End Function
#End Region

#Region "clone"
    Public Overrides Function Clone() As BaseShape

        ' Copies go through the copy constructor, so _clone hands out the same kind of full
        ' CustomFeeder copy.
        Return New CustomFeeder(Me)

    End Function

    ''' <summary>
    ''' The layouts and boards take their device-copy source through this name.
    ''' </summary>
    Public Function _clone() As Object
        Return Clone()
    End Function
#End Region

#Region "device behaviour"
    ''' <summary>
    ''' handles any device needs preparation. Will prepare device and its labels
    ''' </summary>
    ''' <param name="device"></param>
    ''' <remarks></remarks>
    Public Sub _device_needs_preparation_handler(device As Device)

        ' A feeder not registered in a document ignores preparation requests entirely. A
        ' registered one maps its own _orientation through the _devices arrangement before
        ' preparing the device.
        If Not Me.IsDocumentRegister Then
            Return
        End If

        _check_undo_ecs_matrix()

        _prepare_device_for_transformation_internal(_devices, device, Me._orientation)

    End Sub

    ''' <summary>
    ''' prepares device for transformation according to argument orientation, must be called in entity context
    ''' </summary>
    ''' <param name="device"></param>
    ''' <param name="_effective_orientation"></param>
    ''' <remarks></remarks>
    Protected Sub _prepare_device_for_effective_transformation_internal(device As Device, _effective_orientation As Layouts.Algo.Relative)
        ' The device is updated first; then its orientation is fixed and checked against this
        ' feeder's ECSMatrix. Labels are arranged only after that, since
        ' _prepare_labels_for_orientation takes no orientation argument and works from the
        ' device's own state. Callers must already be inside the entity context.
        _check_undo_ecs_matrix()
        device.Update()

        device._absolute_orientation = _effective_orientation

        device._prevent_free_orientation(Me.ECSMatrix)

        device._prepare_labels_for_orientation()
        device._prepare_labels_for_transformation(Me.ECSMatrix, False)

    End Sub

    ''' <summary>
    ''' prepares device for transformation according to argument orientation, must be called in entity context
    ''' </summary>
    ''' <param name="device"></param>
    ''' <remarks></remarks>
    Protected Sub _prepare_device_for_transformation_internal(_l As LayoutDependentArrangement, device As Device, _r As Layouts.Algo.Relative)

        _check_undo_ecs_matrix()

        ' The effective variant called next updates the device again, so each device is updated
        ' twice on this path.
        device.Update()

        ' The arrangement turns the feeder-level orientation _r into the orientation a device in
        ' that arrangement should take, which may differ from _r.
        Dim _effective_orientation As Layouts.Algo.Relative = _l._device_orientation(_r)
        _prepare_device_for_effective_transformation_internal(device, _effective_orientation)
    End Sub

    ''' <summary>
    ''' Applies _r unchanged to every non-null device in every non-null row. Empty or Nothing rows
    ''' and Nothing entries are skipped. Rows are counted by _l._devices.Length and read through the
    ''' arrangement's default indexer.
    ''' </summary>
    Protected Sub _prepare_list_for_effective_transformation(_l As LayoutDependentArrangement, _r As Layouts.Algo.Relative)

        _check_undo_ecs_matrix()

        For _ln As Integer = 0 To _l._devices.Length - 1

            If _l(_ln) IsNot Nothing Then

                For _un As Integer = 0 To _l(_ln).Count - 1

                    Dim device As Device = _l(_ln)(_un)
                    If device IsNot Nothing Then
                        _prepare_device_for_effective_transformation_internal(device, _r)
                    End If

                Next

            End If

        Next

    End Sub

    ''' <summary>
    ''' Differs from _prepare_list_for_effective_transformation only in mapping _r through
    ''' _l._device_orientation before each device is prepared.
    ''' </summary>
    Protected Sub _prepare_list_for_transformation(_l As LayoutDependentArrangement, _r As Layouts.Algo.Relative)

        _check_undo_ecs_matrix()

        For _ln As Integer = 0 To _l._devices.Length - 1

            If _l(_ln) IsNot Nothing Then

                For _un As Integer = 0 To _l(_ln).Count - 1

                    Dim device As Device = _l(_ln)(_un)
                    If device IsNot Nothing Then
                        ' The mapping is recomputed for each device, although _r stays the same
                        ' for the whole loop.
                        _prepare_device_for_effective_transformation_internal(device, _l._device_orientation(_r))
                    End If

                Next

            End If

        Next

    End Sub

    ''' <summary>
    ''' Each shape in the collection is converted to LabelRectangle by the For Each. The collection
    ''' must hold only label rectangles, or the loop throws InvalidCastException.
    ''' </summary>
    Protected Overridable Sub _prepare_labels_ways_internal(_collection As Collection, _r As Layouts.Algo.Relative)

        _check_undo_ecs_matrix()
        For Each _lr As LabelRectangle In _collection.shapes
            _lr._absolute_orientation = _r
            _lr._prepare_labels_for_orientation()
            _lr._prepare_labels_for_transformation(Me.ECSMatrix, False)
        Next

    End Sub

    ''' <summary>
    ''' Visits ways 0 to _number_ways - 1 of _l and uses Me._orientation; _r is not read. Devices
    ''' are held as Object, so the label call is late bound and resolved at run time on whatever
    ''' type the list contains.
    ''' </summary>
    Protected Sub _obtain_label_insertion_points_internal(_l As LinearArrangement, _r As Layouts.Algo.Relative)

        _check_undo_ecs_matrix()

        For _i As Integer = 0 To Me._number_ways - 1  'cycle through list
            If _l(_i) IsNot Nothing Then
                For _un As Integer = 0 To _l(_i).Count - 1

                    Dim device As Object = _l(_i)(_un)
                    If Not device Is Nothing Then device._obtain_label_insertion_points_from_orientation(Me._orientation)

                Next
            End If
        Next

    End Sub

    ''' <summary>
    ''' Reduces the feeder's own labels through the base method first. It then works through devices
    ''' rows, devices store, external rows, external store and finally the _ways shapes. Nothing
    ''' rows are skipped, so an empty or partly filled arrangement is fine.
    ''' </summary>
    Public Overrides Sub _reduce_labels()

        _check_undo()
        MyBase._reduce_labels()
        For _n As Integer = 0 To _devices._devices.Length - 1
            Dim _l As LinkedList(Of BaseShape) = _devices._devices(_n)
            If Not _l Is Nothing Then
                For Each _idev As BaseShape In _l
                    _idev._reduce_labels()
                Next
            End If
        Next

        For _n As Integer = 0 To _devices._store.Length - 1
            Dim _l As LinkedList(Of BaseShape) = _devices._store(_n)
            If Not _l Is Nothing Then
                For Each _idev As BaseShape In _l
                    _idev._reduce_labels()
                Next
            End If
        Next

        For _n As Integer = 0 To _external_devices._devices.Length - 1
            Dim _l As LinkedList(Of BaseShape) = _external_devices._devices(_n)
            If Not _l Is Nothing Then
                For Each _idev As BaseShape In _l
                    _idev._reduce_labels()
                Next
            End If
        Next

        For _n As Integer = 0 To _external_devices._store.Length - 1
            Dim _l As LinkedList(Of BaseShape) = _external_devices._store(_n)
            If Not _l Is Nothing Then
                For Each _idev As BaseShape In _l
                    _idev._reduce_labels()
                Next
            End If
        Next

        For Each _lr As BaseShape In _ways.shapes
            _lr._reduce_labels()
        Next

    End Sub

    ''' <summary>
    ''' Mirrors _reduce_labels in the same order, rebuilding labels instead of reducing them.
    ''' </summary>
    Public Overrides Sub _recreate_labels()

        _check_undo()
        MyBase._recreate_labels()
        For _n As Integer = 0 To _devices._devices.Length - 1
            Dim _l As LinkedList(Of BaseShape) = _devices._devices(_n)
            If Not _l Is Nothing Then
                For Each _idev As BaseShape In _l
                    _idev._recreate_labels()
                Next
            End If
        Next

        For _n As Integer = 0 To _devices._store.Length - 1
            Dim _l As LinkedList(Of BaseShape) = _devices._store(_n)
            If Not _l Is Nothing Then
                For Each _idev As BaseShape In _l
                    _idev._recreate_labels()
                Next
            End If
        Next

        For _n As Integer = 0 To _external_devices._devices.Length - 1
            Dim _l As LinkedList(Of BaseShape) = _external_devices._devices(_n)
            If Not _l Is Nothing Then
                For Each _idev As BaseShape In _l
                    _idev._recreate_labels()
                Next
            End If
        Next

        For _n As Integer = 0 To _external_devices._store.Length - 1
            Dim _l As LinkedList(Of BaseShape) = _external_devices._store(_n)
            If Not _l Is Nothing Then
                For Each _idev As BaseShape In _l
                    _idev._recreate_labels()
                Next
            End If
        Next

        For Each _lr As BaseShape In _ways.shapes
            _lr._recreate_labels()
        Next

    End Sub

    ''' <summary>
    ''' The feeder uses the base _reduce_figure, while each child gets _reduce_figure_internal.
    ''' Children are visited in the same list order as the label passes.
    ''' </summary>
    Public Overrides Sub _reduce_figure()

        _check_undo()
        MyBase._reduce_figure()
        For _n As Integer = 0 To _devices._devices.Length - 1
            Dim _l As LinkedList(Of BaseShape) = _devices._devices(_n)
            If Not _l Is Nothing Then
                For Each _idev As BaseShape In _l
                    _idev._reduce_figure_internal()
                Next
            End If
        Next

        For _n As Integer = 0 To _devices._store.Length - 1
            Dim _l As LinkedList(Of BaseShape) = _devices._store(_n)
            If Not _l Is Nothing Then
                For Each _idev As BaseShape In _l
                    _idev._reduce_figure_internal()
                Next
            End If
        Next

        For _n As Integer = 0 To _external_devices._devices.Length - 1
            Dim _l As LinkedList(Of BaseShape) = _external_devices._devices(_n)
            If Not _l Is Nothing Then
                For Each _idev As BaseShape In _l
                    _idev._reduce_figure_internal()
                Next
            End If
        Next

        For _n As Integer = 0 To _external_devices._store.Length - 1
            Dim _l As LinkedList(Of BaseShape) = _external_devices._store(_n)
            If Not _l Is Nothing Then
                For Each _idev As BaseShape In _l
                    _idev._reduce_figure_internal()
                Next
            End If
        Next

        For Each _lr As BaseShape In _ways.shapes
            _lr._reduce_figure_internal()
        Next

    End Sub

    ''' <summary>
    ''' Mirrors _reduce_figure, rebuilding the feeder figure through the base and each child through
    ''' _recreate_figure_internal.
    ''' </summary>
    Public Overrides Sub _recreate_figure()

        _check_undo()
        MyBase._recreate_figure()
        For _n As Integer = 0 To _devices._devices.Length - 1
            Dim _l As LinkedList(Of BaseShape) = _devices._devices(_n)
            If Not _l Is Nothing Then
                For Each _idev As BaseShape In _l
                    _idev._recreate_figure_internal()
                Next
            End If
        Next

        For _n As Integer = 0 To _devices._store.Length - 1
            Dim _l As LinkedList(Of BaseShape) = _devices._store(_n)
            If Not _l Is Nothing Then
                For Each _idev As BaseShape In _l
                    _idev._recreate_figure_internal()
                Next
            End If
        Next

        For _n As Integer = 0 To _external_devices._devices.Length - 1
            Dim _l As LinkedList(Of BaseShape) = _external_devices._devices(_n)
            If Not _l Is Nothing Then
                For Each _idev As BaseShape In _l
                    _idev._recreate_figure_internal()
                Next
            End If
        Next

        For _n As Integer = 0 To _external_devices._store.Length - 1
            Dim _l As LinkedList(Of BaseShape) = _external_devices._store(_n)
            If Not _l Is Nothing Then
                For Each _idev As BaseShape In _l
                    _idev._recreate_figure_internal()
                Next
            End If
        Next

        For Each _lr As BaseShape In _ways.shapes
            _lr._recreate_figure_internal()
        Next

    End Sub
#End Region

#Region "overridden update & transformation"

    Public Overrides Sub Update()
        ' The base update runs before the cached boxes are dropped. The next bounds request then
        ' recomputes from the updated geometry.
        MyBase.Update()
        'reset cached bounding boxes
        _my_box = Nothing
        _my_box_a = Nothing

        Return

    End Sub

    Public Overrides Sub Transformby(ByVal mat As MiviTro.Geometry.Matrix)
        _check_undo_ecs_matrix()

        ' Any transform clears _reversed, so code that relies on it must set it again after moving
        ' the feeder.
        MyBase.Transformby(mat)

        'reset orientation
        _reversed = False

    End Sub

    ''' <summary>
    ''' Sends the unit x vector through the ECS transform and adds the rounded components. With no
    ''' rotation, (1,0) gives 1; at 90 degrees, (0,1) gives 1; at 180 degrees, (-1,0) gives -1.
    ''' There is no As clause, so the Double result is returned as Object. Math.Round rounds halves
    ''' to even, so 0.5 becomes 0.
    ''' </summary>
    Public Function _determine_sign()

        Dim _test = New MiviTro.Geometry.gPoint(1.0, 0.0)
        Dim _ret As MiviTro.Geometry.gPoint = Me._ecs_transform(_test)
        Return (Math.Round(_ret.x) + Math.Round(_ret.y))

    End Function

    ''' <summary>
    ''' The direction of the transformed x axis decides reversal. Left or Top counts as reversed;
    ''' every other orientation object does not.
    ''' </summary>
    Public Function _determine_if_reversed_layout() As Boolean
        Dim _test = New MiviTro.Geometry.gPoint(1.0, 0.0)
        Dim _o = _orientation_from_vector(_ecs_transform(_test))

        If _o.GetType() Is GetType(Layouts.Algo.Left) Or _o.GetType() Is GetType(Layouts.Algo.Top) Then
            Return True
        End If

        Return False
    End Function

#End Region

#Region "label rectangle commons"

    ''' <summary>
    ''' Strings up to 5 characters get 2.0; each extra character adds 0.1. For example, length 12
    ''' gives 2.0 + 0.1 * 7 = 2.7. The Static locals are never reassigned, so they act as constants.
    ''' </summary>
    Protected Function _dimension_from_string_length(_u As Integer) As Double
        Static _baseLengthThreshold As Integer = 5
        Static _baseDimension As Double = 2.0
        Static _dimensionPerChar As Double = 0.1

        Dim _ret = _baseDimension
        Dim _diff = _u - _baseLengthThreshold

        If _diff > 0 Then _ret = _ret + _dimensionPerChar * _diff
        Return _ret

    End Function

    Protected Sub _set_label_rectangle_dimensions_internal(_label_rectangle As LabelRectangle)

        'text mus fit into default rectangle
        If _label_rectangle Is Nothing Then
            Return
        End If
        If _label_rectangle._label_one Is Nothing Then
            Return
        End If
        If _label_rectangle._label_one.TextBox Is Nothing Then
            Return
        End If

        ' Updating the label first makes its TextBox reflect the current text. The rectangle is
        ' then sized to the box plus _pad_label, added once to the width and once to the height. A
        ' missing rectangle, label or text box leaves the size unchanged.
        _label_rectangle._label_one.Update()
        Dim _txt_box = _label_rectangle._label_one.TextBox
        _label_rectangle.Width = _txt_box.Width + _pad_label
        _label_rectangle.Height = _txt_box.Height + _pad_label
    End Sub

    Protected Sub _set_label_rectangle_dimensions()

        ' Works on the main _label_rectangle; the alternate rectangle is not resized here.
        _set_label_rectangle_dimensions_internal(_label_rectangle)

    End Sub

    Protected Overridable Sub _add_label_rectangle_internal(_entities As MiviTro.Professional.vdCollections.vdEntities, _label_rectangle As LabelRectangle)
        ' Adds the rectangle to the given entity collection; overrides can change where it is
        ' placed.
        _entities.Add(_label_rectangle)
    End Sub

    Protected Overridable Sub _apply_label_rectangle_visibility()

        ' Only the rectangle outline is hidden through _rectangle_visibility; its text is left
        ' alone. The feeder is updated after the rectangle so its own state includes the change.
        _label_rectangle._rectangle_visibility = MiviTro.Professional.vdPrimaries.vdFigure.VisibilityEnum.Invisible
        _label_rectangle.Update()
        Me.Update()

    End Sub

    Protected Overridable Sub _apply_alternate_label_rectangle_visibility()

        ' Same as _apply_label_rectangle_visibility, for the alternate rectangle.
        _alternate_label_rectangle._rectangle_visibility = MiviTro.Professional.vdPrimaries.vdFigure.VisibilityEnum.Invisible
        _alternate_label_rectangle.Update()
        Me.Update()

    End Sub

    ''' <summary>
    ''' Each item is treated as a vdFigure and set invisible; a Nothing list is ignored.
    ''' </summary>
    Protected Sub _make_list_invisible_internal(_list As LinkedList(Of BaseShape))

        If Not _list Is Nothing Then
            For Each _bs As MiviTro.Professional.vdPrimaries.vdFigure In _list
                _bs.visibility = MiviTro.Professional.vdPrimaries.vdFigure.VisibilityEnum.Invisible
            Next
        End If

    End Sub

    Protected Sub _make_list_visible_internal(_list As LinkedList(Of BaseShape))

        If Not _list Is Nothing Then
            For Each _bs As MiviTro.Professional.vdPrimaries.vdFigure In _list
                _bs.visibility = MiviTro.Professional.vdPrimaries.vdFigure.VisibilityEnum.Visible
            Next
        End If

    End Sub

    ''' <summary>
    ''' The per-way helpers below each pick one list by _index and ignore _side. Only the
    ''' external-devices show helper is Public.
    ''' </summary>
    Protected Overridable Sub _make_devices_invisible_internal(_index As Integer, Optional _side As FeederSide = FeederSide.One)

        _make_list_invisible_internal(_devices(_index))

    End Sub

    Protected Overridable Sub _make_conductor_extensions_invisible_internal(_index As Integer, Optional _side As FeederSide = FeederSide.One)

        _make_list_invisible_internal(_conductor_extensions(_index))

    End Sub

    Protected Overridable Sub _make_external_devices_invisible_internal(_index As Integer, Optional _side As FeederSide = FeederSide.One)

        _make_list_invisible_internal(_external_devices(_index))

    End Sub

    Protected Overridable Sub _make_devices_visible_internal(_index As Integer, Optional _side As FeederSide = FeederSide.One)

        _make_list_visible_internal(_devices(_index))

    End Sub

    Protected Overridable Sub _make_conductor_extensions_visible_internal(_index As Integer, Optional _side As FeederSide = FeederSide.One)

        _make_list_visible_internal(_conductor_extensions(_index))

    End Sub

    Public Overridable Sub _make_external_devices_visible_internal(_index As Integer, Optional _side As FeederSide = FeederSide.One)

        _make_list_visible_internal(_external_devices(_index))

    End Sub

    ''' <summary>
    ''' Hides the devices, conductor extensions and external devices of one way, in that order.
    ''' </summary>
    Protected Overridable Sub _make_devices_invisible(_index As Integer, Optional _side As FeederSide = FeederSide.One)

        _make_devices_invisible_internal(_index, _side)
        _make_conductor_extensions_invisible_internal(_index, _side)
        _make_external_devices_invisible_internal(_index, _side)

    End Sub

    Protected Overridable Sub _make_devices_visible(_index As Integer, Optional _side As FeederSide = FeederSide.One)

        _make_devices_visible_internal(_index, _side)
        _make_conductor_extensions_visible_internal(_index, _side)
        _make_external_devices_visible_internal(_index, _side)

    End Sub

    Public Overridable Sub _restore_way_for_presentation(_index As Integer, Optional _side As FeederSide = FeederSide.One)

        ' The way is restored before its lists are shown again. _prepare_way_for_presentation does
        ' the reverse, clearing the way and hiding the lists. A negative _index makes the UInt32
        ' conversion throw OverflowException.
        _restore_way(CType(_index, UInt32), _side)
        _make_devices_visible(_index, _side)

    End Sub

    Public Overridable Sub _prepare_way_for_presentation(_index As Integer, Optional _side As FeederSide = FeederSide.One)

        _clear_way(CType(_index, UInt32), _side)
        _make_devices_invisible(_index, _side)

    End Sub

#End Region

#Region "description,kind change"
    ''' <summary>
    ''' Only the first Placeholder in the list gets the new description text and insertion point;
    ''' the method returns right after. A Nothing list does nothing.
    ''' </summary>
    Protected Shared Sub _db_description_change_internal(_description As String, _list As LinkedList(Of BaseShape))

        If Not _list Is Nothing Then
            For _un = 0 To _list.Count - 1

                Dim _bs As BaseShape = _list(_un)
                If TypeOf (_bs) Is Placeholder Then

                    _bs._label_one_text_and_insertion_point(_description)
                    Return

                End If
            Next
        End If

    End Sub

    Public Overridable Sub _db_description_change(_description As String, _index As UInt32, Optional _side As FeederSide = FeederSide.One)

        ' The description goes to the external device list of way _index.
        _check_undo()

        Dim _list = _external_devices(_index)
        _db_description_change_internal(_description, _list)
    End Sub

    ''' <summary>
    ''' Every Incomer met before the first Cable has its symbol switched when _incomer_block is set
    ''' and differs from its _kind. The first Cable gets the description text and insertion point,
    ''' and the loop stops, so later Incomers are not touched. _list must not be Nothing here.
    ''' </summary>
    Protected Shared Sub _db_cable_change_internal(_description As String, _incomer_block As String, _list As LinkedList(Of BaseShape))

        For _un = 0 To _list.Count - 1

            Dim _bs As BaseShape = _list(_un)
            If TypeOf (_bs) Is Incomer Then

                Dim _incomer As Incomer = _bs
                If Not _incomer_block Is Nothing Then
                    If _incomer._kind <> _incomer_block Then _incomer._symbol_update(_incomer_block)
                End If

            ElseIf TypeOf (_bs) Is Cable Then

                _bs._label_one_text_and_insertion_point(_description)
                Return

            End If
        Next

    End Sub
#End Region

End Class
End Namespace
