' MultiPowerSource is a feeder pair with coupled device chains on both sides: list a is the
' previous (left) side and list b is the next (right) side, and only slot 0 of each is used. It
' also holds per-way external devices on side b. It gathers devices for single-line and arc-flash
' labels and widens its boxes with the coupled connection points. It routes click, hover and
' preparation events from coupled devices back to itself through paired hook and unhook routines.
' Coupler changes follow a fixed macro: build the replacement, remove the old switch, add an
' extension, install the new coupler, then reposition list b.
Imports System.Windows.Forms
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Elements
Imports PelmeRa.Labels
Imports PelmeRa.Layouts
Imports PelmeRa.Primitives
Imports PelmeRa.Primitives.CollabTools
Imports PelmeRa.VDFTypes
Imports PelmeRa.Layouts.Algo
Imports RowCol = System.Int32
Imports DevExpress.XtraEditors
Imports DevExpress.XtraBars.Docking
Imports DevExpress.XtraBars
Imports MiviTro.Geometry
Imports OMPLC
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Render
Imports OMFeeder


Namespace VDFTypes
Partial Public Class MultiPowerSource
    Inherits FeederPair
    Implements Primitives.MultiSource

#Region "GetDevicesForSingleLineDB"
    ''' <summary>
    ''' Copies whatever Receiver._retrieve_devices_internal returns for the external chain of the
    ''' chosen way into a new list. Callers can add to or remove from the result without changing
    ''' that chain. The default way is 0.
    ''' </summary>
    Public Overrides Function GetDevicesForSingleLinePageDB(Optional _source_index As Integer = 0) As List(Of Object)
        'get all other devices connected
        Dim lst As New List(Of Object)
        For Each device As Object In Receiver._retrieve_devices_internal(_external_devices_b(_source_index))
            lst.Add(device)
        Next
        Return lst
    End Function

    ''' <summary>
    ''' Collects side-b devices for the arc-flash panel label, visiting each way in turn.
    ''' </summary>
    Function getIncomerDevicesForSingleLineDBForArcFlashPanelLabel() As List(Of Object)
        'get all other devices connected
        Dim lst As New List(Of Object)
        ' Output order per way is: way devices, then external devices, then conductor extensions,
        ' then the next way. Example: way 0 holding 2, 1 and 0 items and way 1 holding 1, 0 and 3
        ' items gives 7 entries, with way 0's three first.
        For _i As Integer = 0 To _number_ways_b - 1
            Dim found_switch As Boolean = False
            Dim devices As LinkedList(Of BaseShape)
            devices = _devices_b(_i)
            For Each _device As BaseShape In devices
                lst.Add(_device)
            Next


            devices = _external_devices_b(_i)
            For Each _device As BaseShape In devices
                lst.Add(_device)
            Next

            If found_switch = False Then
                devices = _conductor_extensions_b(_i)
                For Each _device As BaseShape In devices
                    lst.Add(_device)
                Next

            End If

        Next
        Return lst
    End Function
#End Region


#Region "Reverse Orientation"

#End Region


#Region "Reverse"

#End Region

#Region "Orientation"
    ''' <summary>
    ''' Only the first device of slot 0 in each coupled list is tested, and list a is tested before
    ''' list b. The first mismatch returns True at once; otherwise the base class decides.
    ''' </summary>
    Public Overrides Function _has_any_device_out_of_orientation() As Boolean
        'get box of first device from first split
        If _coupled_devices_a IsNot Nothing AndAlso
            _coupled_devices_a.Count > 0 AndAlso
             _coupled_devices_a(0).Count > 0 Then
            If ECSMatrix IsNot Nothing Then
                Dim f As BaseShape = _coupled_devices_a(0)(0)
                ' The device gets a clone of this feeder's ECS before its orientation check, so
                ' the check reads against the current frame. When ECSMatrix is Nothing, the
                ' coupled checks are skipped entirely.
                f._outer_ecs = ECSMatrix.Clone
                If Not f._x_and_y_direction_correct_from_orientation Then
                    Return True
                End If
            End If
        End If

        If _coupled_devices_b IsNot Nothing AndAlso
          _coupled_devices_b.Count > 0 AndAlso
           _coupled_devices_b(0).Count > 0 Then
            If ECSMatrix IsNot Nothing Then
                Dim f As BaseShape = _coupled_devices_b(0)(0)
                f._outer_ecs = ECSMatrix.Clone
                If Not f._x_and_y_direction_correct_from_orientation Then
                    Return True
                End If
            End If
        End If
        Return MyBase._has_any_device_out_of_orientation
    End Function

    ''' <summary>
    ''' Adds nothing of its own; coupled devices are not reoriented here beyond what the base does.
    ''' </summary>
    Public Overrides Sub _put_devices_into_orientation()
        MyBase._put_devices_into_orientation()
    End Sub
#End Region

#Region "Explode Ways"
    ''' <summary>
    ''' Left empty, so exploding ways adds no entities for side b in this type.
    ''' </summary>
    Protected Overrides Sub _explode_ways_side_b(e As MiviTro.Professional.vdCollections.vdEntities)


    End Sub

#End Region

#Region "Defaults"
    ''' <summary>
    ''' The side argument is ignored. Each call records undo state and returns a new
    ''' IncomerArrangement built from u.
    ''' </summary>
    Public Overrides Function _default_devices_b(u As UInteger, Optional side As FeederSide = FeederSide.One) As Object
        _check_undo()
        Return New IncomerArrangement(u)
    End Function
#End Region

#Region "Box For Extent"
    ''' <summary>
    ''' Starts from the base extent and widens it only for feeders referenced on phase L1, L2 or L3.
    ''' </summary>
    Public Overrides Function _box_for_extent() As Box
        Dim _res As Box = MyBase._box_for_extent()
        If [ref] IsNot Nothing Then
            Dim _phase As Phase = [ref].Phase
            If _phase = Phase.L1 OrElse
                        _phase = Phase.L2 OrElse
                       _phase = Phase.L3 Then
                ' Slot 1 of the external arrangement must exist and hold devices before the switch
                ' search runs. The switch itself is then looked up in way 0.
                If Me._external_devices_b._devices.Length > 1 AndAlso
                    _external_devices_b._devices(1).Count > 0 Then

                    Dim l As LinkedList(Of BaseShape) = _external_devices_b(0)
                    Dim i As Object
                    ' _find_device fills i with the position of the first Switch. Example: a
                    ' switch 10 wide passes 5 to AddWidth.
                    If _find_device(Of Switch)(l, i) Then
                        _res.AddWidth(_external_devices_b(0)(i).BoundingBox.Width / 2)
                    End If

                End If
            End If
        End If
        Return _res


    End Function
#End Region

#Region "Coupled Labels"
    Protected Function _has_coupled_labels(_block As vdBlock, _formerly As Boolean) As Boolean
        ' Uses Or rather than OrElse, so both coupled lists are always scanned even when list a
        ' already has labels.
        Return _list_has_labels(_coupled_devices_a(0), _block, _formerly) Or
             _list_has_labels(_coupled_devices_b(0), _block, _formerly)
    End Function


    Public Overrides Function _has_block_labels(_block As vdBlock, _formerly As Boolean) As Boolean

        ' Base labels and coupled labels are both evaluated for the same reason, and either one
        ' makes the result True.
        Return MyBase._has_block_labels(_block, _formerly) Or
            _has_coupled_labels(_block, _formerly)

    End Function
#End Region

#Region "User Figures"
    ''' <summary>
    ''' The HashSet keeps each figure holder once, even if base and coupled devices share one.
    ''' </summary>
    Public Overrides Sub _add_user_figure_holders(_holders As HashSet(Of CustomFigure))

        MyBase._add_user_figure_holders(_holders)
        Receiver._add_user_figure_holders(_coupled_devices_a, _holders)
        Receiver._add_user_figure_holders(_coupled_devices_b, _holders)
    End Sub

#End Region

#Region "Direction from ref"
    ''' <summary>
    ''' Maps the local +x unit vector through this feeder's ECS. Receiver then turns the resulting
    ''' direction into a Relative orientation, so rotating the feeder changes the result.
    ''' </summary>
    Public Function _supply_side_direction() As Relative
        Dim v As gPoint = _ecs_transform(New gPoint(1, 0, 0))
        Return CType(Receiver._orientation_from_vector(v), Relative)

    End Function
#End Region

#Region "Layer"

    Public Overrides Property Layer() As vdLayer
        Get
            Return MyBase.Layer
        End Get
        Set(ByVal _value As vdLayer)
            MyBase.Layer = _value
        End Set
    End Property

#End Region

#Region "Boxes A"
    ''' <summary>
    ''' The base box is requested untransformed so coupled connection points can be added in the
    ''' same local frame. The single transform happens afterwards in _get_box_internal, and the
    ''' result is cached in _my_box_a.
    ''' </summary>
    Protected Overrides Function _get_box_a(Optional _do_transform As Boolean = True) As Box
        Dim _b As Box = MyBase._get_box_a(False)
        _get_box_internal(_b, _do_transform)
        _my_box_a = _b
        Return _b
    End Function


    ''' <summary>
    ''' Same scheme as _get_box_a, but it caches into _my_box.
    ''' </summary>
    Protected Overrides Function _get_box(Optional _do_transform As Boolean = True) As Box
        Dim _b As Box = MyBase._get_box(False)
        _get_box_internal(_b, _do_transform)
        _my_box = _b
        Return _b
    End Function

    ''' <summary>
    ''' Adds only connection 0 of each coupled arrangement, and only when slot 0 holds at least one
    ''' device.
    ''' </summary>
    Protected Sub _get_box_internal(_b As Box, _do_transform As Boolean)
        If _coupled_devices_a(0).Count > 0 Then
            Dim _a = _coupled_devices_a._connections(0).Clone
            _b.AddPoint(_a)
            ' __boxDb receives the same points but is never transformed here.
            If __boxDb IsNot Nothing Then
                __boxDb.AddPoint(_a)
            End If
        End If

        If _coupled_devices_b(0).Count > 0 Then
            Dim _b_ = _coupled_devices_b._connections(0).Clone
            _b.AddPoint(_b_)
            If __boxDb IsNot Nothing Then
                __boxDb.AddPoint(_b_)
            End If
        End If
        ' Transforming after the points are added keeps them consistent with the base box.
        ' Transforming earlier would mix local and world coordinates.
        If _do_transform Then
            _b.TransformBy(ECSMatrix)
        End If


    End Sub

    Public Overrides ReadOnly Property _BoxDB As Box
        Get
            ' Forces an insert update when no bounding box exists yet, so _insert_box has
            ' something to measure.
            If _insert.BoundingBox Is Nothing Then _insert.Update()
            Dim _b As Box = _insert_box
            ' Pads the reported box with AddWidth(1) before returning it.
            _b.AddWidth(1)
            Return _b

        End Get
    End Property
#End Region
#Region "Symbol"
    ''' <summary>
    ''' Empty override: side-two labels are not scaled by this type.
    ''' </summary>
    Protected Overrides Sub _scale_labels_side_two()

    End Sub
#End Region

#Region "Conductor Extent"
    ''' <summary>
    ''' Returns the largest external-chain extent over all ways, starting from 0. Example: extents
    ''' 3.5, 7 and 2 give 7; no ways gives 0.
    ''' </summary>
    Public Overrides ReadOnly Property ConductorExtent As Double
        Get
            Dim _extent As Double
            Dim _tmp As Double
            For _i As Integer = 0 To _number_ways_b - 1
                _tmp = _extent_from_list(_external_devices_b(_i))
                If _tmp > _extent Then
                    _extent = _tmp
                End If
            Next
            Return _extent
        End Get
    End Property
#End Region
#Region "Coupler Management"
    ''' <summary>
    ''' Finds the external connection point that feeds a given mixed feeder. The other device's
    ''' group is looked up in this switchboard's Supplies, and its position there is the connection
    ''' index.
    ''' </summary>
    Protected Function _retrieve_p(_device As MixedFeeder) As gPoint
        If [ref] IsNot Nothing AndAlso
            [ref].Group IsNot Nothing And
            _device.ref IsNot Nothing AndAlso
            _device.ref.Group IsNot Nothing AndAlso Not TypeOf [ref].Group.TreeNode Is element Then
            'get circuit
            Dim sb As SwitchBoardOM = [ref].Group
            Dim cc = _device.ref.Group


            Return _external_devices_b._connections(sb.Supplies.IndexOf(cc))
        End If
        ' Returns a new default gPoint when any reference or group is missing, or when the group's
        ' tree node is an element.
        Return New gPoint
    End Function

    ''' <summary>
    ''' Distance from the supply connection to the right edge of the extent. Example: box max x 120
    ''' and connection x 80 give 40.
    ''' </summary>
    Public Function _result_right(_device As DeviceManager) As Double
        If [ref] IsNot Nothing AndAlso [ref].Group IsNot Nothing Then
            Dim _xp As Double = _box_for_extent.Max.x
            Dim _cp As gPoint = _retrieve_p(_device)
            Return _xp - _cp.x
        End If
        Return 0
    End Function
    ''' <summary>
    ''' Distance from the left edge of the extent to the supply connection. Example: box min x 10
    ''' and connection x 25 give 15.
    ''' </summary>
    Public Function _result_left(_device As DeviceManager) As Double
        If [ref] IsNot Nothing AndAlso [ref].Group IsNot Nothing Then
            Dim _xp As Double = _box_for_extent.Min.x
            Dim _cp As gPoint = _retrieve_p(_device)
            Return _cp.x - _xp
        End If
        Return 0
    End Function
#End Region

#Region "events"

    ''' <summary>
    ''' raised when coupled devices needs clicked
    ''' satus is changed (hover, hidover, idle) grip action (select, move, pin) or Not coupled
    ''' </summary>

    Public Sub _coupled_device_clicked_next(click As Click, grip_selection() As Object, _device As BaseShape)
        ' The payload has three slots: [0] the incoming grip flags plus NextCoupledDevice, [1] the
        ' device's index in slot 0 of list b, and [2] True to mark the next side.
        Dim data(2) As Object
        data(0) = grip_selection(0) Or GripSelection.NextCoupledDevice
        data(1) = _coupled_devices_b._find_index(0, _device)
        data(2) = True
        _RaiseClicked(click, data, _device)
    End Sub

    Public Sub _coupled_device_clicked_previous(click As Click, grip_selection() As Object, _device As BaseShape)
        ' Mirrors the next-side handler, using list a, PreviousCoupledDevice and False in slot 2.
        Dim data(2) As Object
        data(0) = grip_selection(0) Or GripSelection.PreviousCoupledDevice
        data(1) = _coupled_devices_a._find_index(0, _device)
        data(2) = False
        _RaiseClicked(click, data, _device)

    End Sub

    ''' <summary>
    ''' raised when coupled devices needs hovered
    ''' satus is changed (hover, hidover, idle) grip action (select, move, pin) or Not coupled
    ''' </summary>

    Public Sub _coupled_device_hovered_next(grip_selection() As Object, _device As BaseShape)
        ' Hover sends only the grip flag word. Any exception raised while notifying is caught and
        ' dropped here.
        Try
            Dim data(1) As Object
            data(0) = GripSelection.Device Or GripSelection.NextCoupledDevice
            _RaiseHovered(data)
        Catch ex As Exception

        End Try

    End Sub

    Public Sub _coupled_device_hovered_previous(grip_selection() As Object, _device As BaseShape)
        ' Previous-side counterpart of the next hover handler, with the same payload shape.
        Try
            Dim data(1) As Object
            data(0) = GripSelection.Device Or GripSelection.PreviousCoupledDevice
            _RaiseHovered(data)
        Catch ex As Exception

        End Try

    End Sub
#End Region

#Region "Hook Coupled Devices"
    'raised when device attributes are changed
    Protected Sub _coupler_device_needs_preparation_handler_a(_device As BaseShape)
        ' Acts only while registered with a document. Devices on list a are prepared against the
        ' orientation before _orientation, and list b uses the one after it in
        ' _coupler_device_needs_preparation_handler_b.
        If MyBase.IsDocumentRegister Then
            _check_undo()
            _prepare_device_for_effective_transformation_internal(_device, _previous_from_orientation(_orientation))
        End If
    End Sub

    Protected Sub _coupler_device_needs_preparation_handler_b(_device As BaseShape)
        If MyBase.IsDocumentRegister Then
            _check_undo()
            _prepare_device_for_effective_transformation_internal(_device, _next_from_orientation(_orientation))
        End If
    End Sub


    ''' <summary>
    ''' Wires a list-b device: clicks and hovers go to the next handlers and preparation goes to
    ''' handler_b. The bounding-box and outer-ECS handlers are shared by both sides.
    ''' </summary>
    Protected Sub _hook_device_next(_device As Device)
        AddHandler _device._Clicked, AddressOf _coupled_device_clicked_next
        AddHandler _device._Hovered, AddressOf _coupled_device_hovered_next
        AddHandler _device.NeedsPreparation, AddressOf _coupler_device_needs_preparation_handler_b
        AddHandler _device.NeedsBoundingBox, AddressOf _needs_bounding_box_handler
        AddHandler _device.NeedsOuterECS, AddressOf _device_needs_outer_ecs_handler
    End Sub

    ''' <summary>
    ''' Wires a list-a device to the previous handlers and to preparation handler_a.
    ''' </summary>
    Protected Sub _hook_device_previous(_device As Device)
        AddHandler _device._Clicked, AddressOf _coupled_device_clicked_previous
        AddHandler _device._Hovered, AddressOf _coupled_device_hovered_previous
        AddHandler _device.NeedsPreparation, AddressOf _coupler_device_needs_preparation_handler_a
        AddHandler _device.NeedsBoundingBox, AddressOf _needs_bounding_box_handler
        AddHandler _device.NeedsOuterECS, AddressOf _device_needs_outer_ecs_handler

    End Sub

    ''' <summary>
    ''' Must name exactly the same methods as _hook_device_next; RemoveHandler only detaches a
    ''' handler that matches the one added.
    ''' </summary>
    Protected Sub _unhook_device_next(_device As Device)
        RemoveHandler _device._Clicked, AddressOf _coupled_device_clicked_next
        RemoveHandler _device._Hovered, AddressOf _coupled_device_hovered_next
        RemoveHandler _device.NeedsPreparation, AddressOf _coupler_device_needs_preparation_handler_b
        RemoveHandler _device.NeedsBoundingBox, AddressOf _needs_bounding_box_handler
        RemoveHandler _device.NeedsOuterECS, AddressOf _device_needs_outer_ecs_handler

    End Sub

    ''' <summary>
    ''' Exact mirror of _hook_device_previous.
    ''' </summary>
    Protected Sub _unhook_device_previous(_device As Device)
        RemoveHandler _device._Clicked, AddressOf _coupled_device_clicked_previous
        RemoveHandler _device._Hovered, AddressOf _coupled_device_hovered_previous
        RemoveHandler _device.NeedsPreparation, AddressOf _coupler_device_needs_preparation_handler_a
        RemoveHandler _device.NeedsBoundingBox, AddressOf _needs_bounding_box_handler
        RemoveHandler _device.NeedsOuterECS, AddressOf _device_needs_outer_ecs_handler
    End Sub


    ''' <summary>
    ''' Walks slot 0 of list a and detaches each device with the previous-side unhook.
    ''' </summary>
    Protected Sub _unhook_coupler_devices_a()
        _check_undo()
        Dim l As LinkedList(Of BaseShape) = _coupled_devices_a(0)
        For i As Integer = 0 To l.Count - 1
            _unhook_device_previous(l(i))
        Next
    End Sub

    Protected Sub _unhook_coupler_devices_b()
        _check_undo()
        Dim l As LinkedList(Of BaseShape) = _coupled_devices_b(0)
        For i As Integer = 0 To l.Count - 1
            _unhook_device_next(l(i))
        Next
    End Sub


    ''' <summary>
    ''' Walks slot 0 of list a and attaches each device with the previous-side hook.
    ''' </summary>
    Protected Sub _hook_coupler_devices_a()
        _check_undo()
        Dim l As LinkedList(Of BaseShape) = _coupled_devices_a(0)
        For i As Integer = 0 To l.Count - 1
            _hook_device_previous(l(i))
        Next
    End Sub

    Protected Sub _hook_coupler_devices_b()
        _check_undo()
        Dim l As LinkedList(Of BaseShape) = _coupled_devices_b(0)
        For i As Integer = 0 To l.Count - 1
            _hook_device_next(l(i))
        Next
    End Sub


#End Region

#Region "Removal Methods"

    ''' <summary>
    ''' Unhooks before reinitializing so the discarded devices stop calling back into this feeder,
    ''' then refreshes it with Update.
    ''' </summary>
    Public Sub _remove_all_coupler_devices_a()
        _check_undo()
        _unhook_coupler_devices_a()
        _initialize_a()
        Update()
    End Sub

    ''' <summary>
    ''' Same sequence as for list a, applied to list b.
    ''' </summary>
    Public Sub _remove_all_coupler_devices_b()
        _check_undo()
        _unhook_coupler_devices_b()
        _initialize_b()
        Update()
    End Sub

    ''' <summary>
    ''' Clears list a first, then list b; each side records undo and updates on its own.
    ''' </summary>
    Public Sub _remove_all_coupler_devices()
        _check_undo()
        _remove_all_coupler_devices_a()
        _remove_all_coupler_devices_b()

    End Sub

    ''' <summary>
    ''' Removes only the first Switch found in slot 0 of list b. It does nothing when that slot has
    ''' no switch.
    ''' </summary>
    Public Sub _remove_coupler()
        _check_undo()
        Dim l As LinkedList(Of BaseShape) = _coupled_devices_b(0)
        Dim coupled_switch_index As UInteger
        If _find_device(Of Switch)(l, coupled_switch_index) Then
            _remove_coupled_batch_next(coupled_switch_index, False)
        End If
    End Sub
#End Region

#Region "Coupled Devices Orientation"

    ''' <summary>
    ''' The next side takes its orientation from list b with _right; the previous side uses list a
    ''' with _left.
    ''' </summary>
    Protected Function _coupled_orientation_next()
        Return _coupled_devices_b._device_orientation(_right)
    End Function

    Protected Function _coupled_orientation_previous()
        Return _coupled_devices_a._device_orientation(_left)
    End Function

    ''' <summary>
    ''' Lays out the device's dependent figure using the current list-b orientation, so it matches
    ''' the chain it will join.
    ''' </summary>
    Protected Sub _orientate_coupled_device_next(_device As Device)
        _device._layout_dependents_figure(_coupled_orientation_next)
    End Sub

    Protected Sub _orientate_coupled_device_previous(_device As Device)
        _device._layout_dependents_figure(_coupled_orientation_previous)
    End Sub

#End Region


#Region "Coupler Install Method"
    ''' <summary>
    ''' Creates a new OpenCoupler when none is passed. The device is oriented before being appended
    ''' to the end of list b with next-side hooks.
    ''' </summary>
    Public Sub _install_open_coupler(Optional _switch As Switch = Nothing)
        _check_undo()
        If _switch Is Nothing Then
            _switch = New OpenCoupler()
        End If
        _orientate_coupled_device_next(_switch)
        _install_coupled_device_on_end(_coupled_devices_b, _switch, AddressOf _hook_device_next)
    End Sub
    ''' <summary>
    ''' Closed-coupler counterpart, defaulting to a new ClosedCoupler.
    ''' </summary>
    Public Sub _install_closed_coupler(Optional _switch As Switch = Nothing)
        _check_undo()
        If _switch Is Nothing Then
            _switch = New ClosedCoupler()
        End If
        _orientate_coupled_device_next(_switch)
        _install_coupled_device_on_end(_coupled_devices_b, _switch, AddressOf _hook_device_next)
    End Sub
#End Region

#Region "Coupler Reposition"
    ''' <summary>
    ''' Returns the first Switch in slot 0 of list b, or Nothing when there is none.
    ''' </summary>
    Protected Function _coupler() As Switch
        Dim l As LinkedList(Of BaseShape) = _coupled_devices_b(0)
        Dim coupled_switch_index As UInteger
        If _find_device(Of Switch)(l, coupled_switch_index) Then
            Return TryCast(_coupled_devices_b(0)(coupled_switch_index), Switch)
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Ignores Nothing and itself, and needs a coupler on both feeders. The replacement keeps this
    ''' feeder's open or closed kind but takes its state from the other feeder's coupler.
    ''' </summary>
    Public Sub _take_coupler_from(_other As MultiPowerSource)
        If _other IsNot Nothing AndAlso _other IsNot Me Then
            Dim _s As Switch = _coupler()
            Dim _other_s As Switch = _other._coupler()
            If _s IsNot Nothing AndAlso _other_s IsNot Nothing Then
                _check_undo()
                ' The kind is read from the current coupler before _coupler_pre_op removes it from
                ' list b.
                Dim _closed As Boolean = TypeOf _s Is ClosedSwitch
                Dim _new_s As Switch
                If Not TypeOf _s Is ClosedSwitch Then
                    _new_s = New OpenCoupler(_other_s)
                Else
                    _new_s = New ClosedCoupler(_other_s)
                End If
                _new_s._take_state_from(_other_s)
                ' The new switch's symbol is placed in the active document before it is installed.
                _new_s._put_symbol_in(Functions._ActiveDoc())
                _coupler_pre_op()
                If _closed Then
                    _install_closed_coupler(_new_s)
                Else
                    _install_open_coupler(_new_s)
                End If
                _reposition_coupled_devices_next()
                Update()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Builds a copy of the current coupler in the requested state, or returns Nothing when no
    ''' coupler exists. Callers must use it before _coupler_pre_op, which removes that coupler.
    ''' </summary>
    Protected Function _coupler_in_state(_closed As Boolean) As Switch

        Dim _s As Switch = _coupler()
        If _s Is Nothing Then Return Nothing
        Dim _new_s As Switch
        If Not _closed Then
            _new_s = New OpenCoupler(_s)
        Else
            _new_s = New ClosedCoupler(_s)
        End If
        _new_s._take_state_from(_s)
        Return _new_s
    End Function

    ''' <summary>
    ''' Records undo state and then lets the arrangement reposition its own devices.
    ''' </summary>
    Public Sub _reposition_internal(_container As LayoutDependentArrangement)
        _check_undo()
        _container._reposition()
    End Sub
    ''' <summary>
    ''' The list-b connection is reset to the right edge before repositioning, so layout starts from
    ''' the current outline.
    ''' </summary>
    Public Sub _reposition_coupled_devices_next()
        _check_undo()
        _reset_connections_next()
        _reposition_internal(_coupled_devices_b)
    End Sub
    ''' <summary>
    ''' Same as the next side, but list a restarts from the left edge.
    ''' </summary>
    Public Sub _reposition_coupled_devices_previous()
        _check_undo()
        _reset_connections_previous()
        _reposition_internal(_coupled_devices_a)
    End Sub
#End Region

    ''' <summary>
    ''' Close/Open/Take Coupler from other
    ''' </summary>
#Region "Coupler Macro"
    ''' <summary>
    ''' Shared first half of every coupler swap: the old switch is removed, then an extension is
    ''' placed on the end before the new coupler is appended.
    ''' </summary>
    Protected Sub _coupler_pre_op()
        _remove_coupler()
        _install_extension_on_end()
    End Sub

    ''' <summary>
    ''' If no coupler exists, coupler stays Nothing and _install_open_coupler creates a fresh
    ''' OpenCoupler instead.
    ''' </summary>
    Public Sub _make_coupler_open()
        _check_undo()
        Dim coupler As Switch
        coupler = _coupler_in_state(False)
        _coupler_pre_op()
        _install_open_coupler(coupler)
        _reposition_coupled_devices_next()
    End Sub

    ''' <summary>
    ''' Closed counterpart of _make_coupler_open, with the same order of steps.
    ''' </summary>
    Public Sub _make_coupler_closed()
        _check_undo()
        Dim coupler As Switch
        coupler = _coupler_in_state(True)
        _coupler_pre_op()
        _install_closed_coupler(coupler)
        _reposition_coupled_devices_next()
    End Sub
#End Region

#Region "Coupled Device Label"
    ''' <summary>
    ''' Label position for the device at _index in slot 0 of list a.
    ''' </summary>
    Public Function _coupled_device_label_location_before(_index As Integer) As gPoint
        Dim res As gPoint = _device_label_location_internal(
           _coupled_devices_a, 0, _index
                )
        Return res


    End Function

    ''' <summary>
    ''' Label position for the device at _index in slot 0 of list b.
    ''' </summary>
    Public Function _coupled_device_label_location_after(_index As Integer) As gPoint
        Dim res As gPoint = _device_label_location_internal(
           _coupled_devices_b, 0, _index
                )
        Return res
    End Function

    ''' <summary>
    ''' Moves a list-a label toward the cursor; the after variant works on list b.
    ''' </summary>
    Public Sub _move_coupled_device_label_before(_index As Integer, _cursor_pos As gPoint)
        _move_device_label_internal(_coupled_devices_a, 0, _index, _cursor_pos)
    End Sub

    Public Sub _move_coupled_device_label_after(_index As Integer, _cursor_pos As gPoint)
        _move_device_label_internal(_coupled_devices_b, 0, _index, _cursor_pos)
    End Sub

#End Region

#Region "Connection Defaults"
    ''' <summary>
    ''' Refreshes the feeder, then returns the left edge at mid height. Example: a box from (0,0) to
    ''' (40,20) gives (0,10).
    ''' </summary>
    Protected Function _default_connection_previous() As gPoint
        _check_undo()
        _do_update()
        Dim _b As Box = _bounding_box
        Return New gPoint(_b.Min.x, _b.MidPoint.y)
    End Function

    ''' <summary>
    ''' Right edge at mid height; the same box gives (40,10).
    ''' </summary>
    Protected Function _default_connection_next() As gPoint
        _check_undo()
        _do_update()
        Dim _b As Box = _bounding_box
        Return New gPoint(_b.Max.x, _b.MidPoint.y)
    End Function

#End Region

#Region "reset connection"

    ''' <summary>
    ''' Overwrites list b's connection 0 with the default right-hand point.
    ''' </summary>
    Protected Sub _reset_connections_next()
        _check_undo()
        _do_update()
        _coupled_devices_b._connections(0) = _default_connection_next()
    End Sub

    ''' <summary>
    ''' Overwrites list a's connection 0 with the default left-hand point.
    ''' </summary>
    Protected Sub _reset_connections_previous()
        _check_undo()
        _do_update()
        _coupled_devices_a._connections(0) = _default_connection_previous()
    End Sub

#End Region

#Region "Change Device Label Orientation"

    ''' <summary>
    ''' Changes the label orientation for the device at _index in slot 0 of list a; the after
    ''' variant works on list b.
    ''' </summary>
    Public Sub _change_coupled_device_label_orientation_before(_index As UInteger)
        MyBase._change_device_label_orientation_internal(_coupled_devices_a, 0, _index)
    End Sub

    Public Sub _change_coupled_device_label_orientation_after(_index As UInteger)
        MyBase._change_device_label_orientation_internal(_coupled_devices_b, 0, _index)
    End Sub

#End Region

End Class
End Namespace
