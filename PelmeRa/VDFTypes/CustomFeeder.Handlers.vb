' Part of the CustomFeeder class that connects its way labels and devices to the schematic. It
' relabels ways with phase and numbering data read from the linked tree node, and it subscribes
' the feeder to click, hover and layout events raised by way shapes and devices. It also installs
' or strips the paging stack (incomer, cable, padding, placeholder) on a way. Per-way device lists
' live in a live array or, while collapsed, in a parallel store, and this code collapses, expands
' and moves them and places the way rectangles along a source box. Most entry points that change
' state call _check_undo first, and several finish with Update or _do_update so the drawing shows
' the new state.
Imports ElectricalOMCommon
Imports PelmeRa.Primitives
Imports PelmeRa.Layouts
Imports PelmeRa.VDFTypes
Imports PelmeRa.Enums
Imports PelmeRa.Reflection.SchematicsReflection
Imports PelmeRa.Layouts.Algo
Imports PelmeRa.Layouts.Algo.Rule
Imports MiviTro.Geometry
Imports MiviTro.Professional.vdObjects
Imports PelmeRa.MathJS

Namespace VDFTypes
    Partial Public Class CustomFeeder
        Inherits CustomSymbol

#Region "change phase"
        ''' <summary>
        ''' Derives the phase text, the DC flag and the way-numbering options from ref.TreeNode,
        ''' then passes them to every way label. Split-phase boards skip all of that and are
        ''' relabelled through _label_ways on side One. For a board, DC comes from
        ''' _TransformerInverter rather than from the element's DC flag. Without a tree node the
        ''' defaults apply: no DC, placeholder on, no next-way prefix.
        ''' </summary>
        Protected Overridable Sub _change_phase_internal(_phase As String)
            Dim DC As Boolean = False
            Dim IsPlaceholder As Boolean = True
            Dim IsNext As Boolean = False
            Dim NextWayText As String = ""
            If ref IsNot Nothing AndAlso TypeOf ref.TreeNode Is DistributionBoard AndAlso DirectCast(ref.TreeNode, DistributionBoard).IsSplitPhase Then
                _label_ways(FeederSide.One)
                Return
            ElseIf ref IsNot Nothing AndAlso ref.TreeNode IsNot Nothing Then
                If TypeOf (ref.TreeNode) Is element Then
                    DC = DirectCast(ref.TreeNode, element).DC
                    If TypeOf (ref.TreeNode) Is DistributionBoard Then
                        DC = DirectCast(ref.TreeNode, DistributionBoard)._TransformerInverter
                    End If
                    ' A phase-to-phase element replaces the caller's phase with its own PhPhString
                    ' unless the board is a transformer.
                    If DirectCast(ref.TreeNode, element).IsPhPh AndAlso Not DirectCast(ref.TreeNode, DistributionBoard).IsTransformer Then
                        _phase = DirectCast(ref.TreeNode, element).PhPhString
                    End If
                    If TypeOf (ref.TreeNode) Is DistributionBoard AndAlso DirectCast(ref.TreeNode, DistributionBoard).isSplitDB Then
                        ' The way number is fixed before next_way is read, so the prefix uses the
                        ' corrected value; for example, next_way 3 gives the prefix "3.".
                        DirectCast(ref.TreeNode, DistributionBoard).FixWayNumber()
                        NextWayText = DirectCast(ref.TreeNode, DistributionBoard).next_way & "."
                        ' IsNext is set when the split board itself is single-phase.
                        IsNext = DirectCast(ref.TreeNode, DistributionBoard).type = element.EnumType.SinglePhase
                        If ref.TreeNode.Parent IsNot Nothing AndAlso TypeOf (ref.TreeNode.Parent) Is DistributionBoard AndAlso DirectCast(ref.TreeNode.Parent, DistributionBoard).type = element.EnumType.SinglePhase Then
                            ' The placeholder flag (the phase in the way labels) is cleared only
                            ' when the parent is a single-phase distribution board.
                            IsPlaceholder = False
                        End If
                    End If
                End If
            End If
            ' The counter is incremented before each call, so the first way shape receives 1.
            Dim _w_index As Integer = 0
            For Each shape As LabelRectangle In _ways.shapes
                _w_index += 1
                shape._change_phase(_phase, DC, NextWayText, IsPlaceholder, _w_index, IsNext)
            Next
        End Sub

        ''' <summary>
        ''' Records an undo point and relabels, then refreshes, rescales the labels and prepares the
        ''' ways in that order, so each later step sees the new label text.
        ''' </summary>
        Public Overridable Sub _change_phase(_phase As String)
            _check_undo()
            _change_phase_internal(_phase)
            _do_update()
            _scale_labels()
            _prepare_ways()
        End Sub

#End Region

#Region "hook-unhook"

        ''' <summary>
        ''' Subscribes the feeder to each way rectangle's click, hover and outer-ECS requests;
        ''' _unhook_shapes below removes the same three handlers.
        ''' </summary>
        Protected Overridable Sub _hook_shapes()
            _check_undo()
            For Each shape In _ways.shapes
                _hook_handlers_shapes(shape)

            Next
        End Sub

        Protected Overridable Sub _unhook_shapes()
            _check_undo()
            For Each shape In _ways.shapes
                _unhook_handlers_shapes(shape)
            Next
        End Sub


        ''' <summary>
        ''' Subscribes to the devices of every module, collapsed or not. A collapsed module keeps
        ''' its devices in _store and an expanded one in _devices, and both arrays use the same
        ''' module number. Does nothing when no device arrangement exists.
        ''' </summary>
        Protected Overridable Sub _hook_devices()
            If _devices Is Nothing Then
                Return
            End If
            _check_undo()
            Dim _d As LinkedList(Of BaseShape)
            For _i As Integer = 0 To _devices._devices.Length - 1 Step 1
                If _devices.Collapsed(_i) Then
                    _d = _devices._store(_i)
                Else
                    _d = _devices._devices(_i)
                End If
                For Each shape In _d
                    ' Entries are cast to Device, so each list is expected to hold only Device
                    ' shapes.
                    Dim device = DirectCast(shape, Device)
                    _hook_handlers(device)
                Next
            Next
        End Sub

        ''' <summary>
        ''' Performs the same walk as _hook_devices, but over the external arrangement that _page
        ''' fills.
        ''' </summary>
        Protected Overridable Sub _hook_external_devices()
            If _external_devices Is Nothing Then
                Return
            End If
            _check_undo()
            Dim _d As LinkedList(Of BaseShape)
            For _i As Integer = 0 To _external_devices._devices.Length - 1 Step 1
                If _external_devices.Collapsed(_i) Then
                    _d = _external_devices._store(_i)
                Else
                    _d = _external_devices._devices(_i)
                End If
                For Each shape In _d
                    Dim device = DirectCast(shape, Device)
                    _hook_handlers(device)
                Next
            Next
        End Sub

        ''' <summary>
        ''' Lays out dependents with the _bottom algorithm. The figure step runs only when the
        ''' circuit is not a LayoutOM, while the receiver step runs for every circuit.
        ''' </summary>
        Public Sub _layout_dependents(circuit As CircuitOM) Implements Primitives.DeviceManager._layout_dependents
            Dim algo = _bottom
            If TypeOf circuit IsNot LayoutOM Then
                circuit.LayoutDependentFigure(algo)
            End If
            circuit.LayoutDependentReceiver(algo)
        End Sub

        ''' <summary>
        ''' Each call builds a new delegate, but .NET delegates compare equal when their target and
        ''' method match, so RemoveHandler with a fresh delegate still detaches the one added
        ''' earlier.
        ''' </summary>
        Private Function _clicked_lambda() As BaseShape.ClickedEventHandler
            Return AddressOf _Clicked

        End Function

        Private Function _hovered_lambda() As BaseShape.HoveredEventHandler
            Return AddressOf _Hovered
        End Function

        Protected Overridable Sub _hook_handlers_shapes(shape As BaseShape)
            _check_undo()
            AddHandler shape.Clicked, _clicked_lambda()
            AddHandler shape.Hovered, _hovered_lambda()
            AddHandler shape.NeedsOuterECS, AddressOf _device_needs_outer_ecs_handler
        End Sub

        Protected Overridable Sub _unhook_handlers_shapes(shape As BaseShape)
            If shape Is Nothing Then
                Return
            End If
            _check_undo()
            RemoveHandler shape.Clicked, _clicked_lambda()
            RemoveHandler shape.Hovered, _hovered_lambda()
            RemoveHandler shape.NeedsOuterECS, AddressOf _device_needs_outer_ecs_handler
        End Sub

        Private Function _device_clicked_lambda() As UIEvents._ClickedEventHandler
            Return AddressOf _Device_Clicked
        End Function

        Private Function _device_hovered_lambda() As UIEvents._HoveredEventHandler
            Return AddressOf _Device_Hovered
        End Function

        ''' <summary>
        ''' First detaches the device from its current CustomFeeder owner, so the old owner's
        ''' handlers are gone. When that owner is this feeder, this also stops a repeated hook from
        ''' subscribing twice. It then subscribes this feeder to the device's click, hover,
        ''' preparation, bounding-box and outer-ECS events.
        ''' </summary>
        Public Overridable Sub _hook_handlers(device As Device)
            _check_undo()
            _unhook_handlers_from_owner(device)
            AddHandler device._Clicked, _device_clicked_lambda()
            AddHandler device._Hovered, _device_hovered_lambda()
            AddHandler device.NeedsPreparation, AddressOf OnDevicePreparationNeeded
            AddHandler device.NeedsBoundingBox, AddressOf _needs_bounding_box_handler
            AddHandler device.NeedsOuterECS, AddressOf _device_needs_outer_ecs_handler
        End Sub

        Public Overridable Sub _unhook_handlers_from_owner_internal(device As Device)
            _unhook_handlers(device)
        End Sub


        ''' <summary>
        ''' Dispatches to the owner's own overridable method, so the owner removes the delegates
        ''' that point at itself. A device with no owner, or whose owner's Internal is not a
        ''' CustomFeeder, is left as it is.
        ''' </summary>
        Public Overridable Sub _unhook_handlers_from_owner(device As Device)
            Dim _owner = device._owner
            If _owner IsNot Nothing AndAlso _owner.Internal IsNot Nothing AndAlso TypeOf _owner.Internal Is CustomFeeder Then
                DirectCast(_owner.Internal, CustomFeeder)._unhook_handlers_from_owner_internal(device)
            End If
        End Sub
        Public Overridable Sub _unhook_handlers(device As Device)
            If device Is Nothing Then
                Return
            End If
            _check_undo()
            RemoveHandler device._Clicked, _device_clicked_lambda()
            RemoveHandler device._Hovered, _device_hovered_lambda()
            RemoveHandler device.NeedsPreparation, AddressOf OnDevicePreparationNeeded
            RemoveHandler device.NeedsBoundingBox, AddressOf _needs_bounding_box_handler
            RemoveHandler device.NeedsOuterECS, AddressOf _device_needs_outer_ecs_handler
        End Sub

        ''' <summary>
        ''' Repackages a device click for _RaiseClicked as [grip flags, module, position]. The flags
        ''' start from grip_selection(0), which must exist, and can gain the ExternalDevice and
        ''' EmptyDevice bits. The position is looked up in whichever arrangement the device belongs
        ''' to. The Bridge test compares exact types: for a Bridge the flags pass through unchanged
        ''' and the position slot stays Nothing.
        ''' </summary>
        Protected Overridable Sub _Device_Clicked(_click As Click, grip_selection() As Object, _device As Device)
            Dim _type = _device.GetType
            Dim args(0 To 2) As Object
            args(1) = _device._module
            Dim _gs = CType(grip_selection(0), GripSelection)

            If _type IsNot GetType(Bridge) Then
                If Not _device._external Then
                    args(2) = _devices._find_index(_device._module, _device)
                Else
                    _gs = _gs Or GripSelection.ExternalDevice
                    args(2) = _external_devices._find_index(_device._module, _device)
                End If
                If TypeOf _device Is EmptyDevice Then
                    _gs = _gs Or GripSelection.EmptyDevice
                End If
            End If
            args(0) = _gs
            _RaiseClicked(_click, args, _device)
        End Sub

        ''' <summary>
        ''' Reports only the grip kind: Bridge for an exact Bridge type, Device otherwise. The
        ''' second slot stays Nothing, and any exception raised while reporting is swallowed.
        ''' </summary>
        Protected Overridable Sub _Device_Hovered(grip_selection() As Object, _device As Device)
            Try
                Dim _args(0 To 1) As Object
                If _device.GetType Is GetType(Bridge) Then
                    _args(0) = GripSelection.Bridge
                Else
                    _args(0) = GripSelection.Device
                End If
                _RaiseHovered(_args)
            Catch ex As Exception

            End Try
        End Sub

        ''' <summary>
        ''' A way click is reported as [Way, the shape's position in the way list].
        ''' </summary>
        Protected Overridable Sub _Clicked(_click As Click, shape As BaseShape)
            Dim args(0 To 1) As Object
            args(0) = GripSelection.Way
            Dim index As UInt32 = _ways.shapes.IndexOf(shape)
            args(1) = index
            _RaiseClicked(_click, args, shape)
        End Sub

        ''' <summary>
        ''' Works like _Clicked but raises a hover, and any exception is swallowed so hover feedback
        ''' never propagates an error.
        ''' </summary>
        Protected Overridable Sub _Hovered(shape As BaseShape)
            Try
                Dim args(0 To 1) As Object
                args(0) = GripSelection.Way
                Dim index As UInt32 = _ways.shapes.IndexOf(shape)
                args(1) = index
                _RaiseHovered(args)
            Catch ex As Exception

            End Try
        End Sub

#End Region

#Region "page"
        ''' <summary>
        ''' Builds the paging stack on way index of the given side. When the board shows its
        ''' conductor, it installs the default incomer for db, then a cable labelled with the
        ''' board's schematic cable label, then an empty padding device. A placeholder carrying the
        ''' description is added in every case. Finally the board takes its pen's system colour, or
        ''' Transparent when the pen reports IsForGround.
        ''' </summary>
        Public Overridable Sub _page(db As element, index As UInt16, incomer As Conductor, description As String, Optional side As FeederSide = FeederSide.One) Implements Primitives.DeviceManager._page
            _check_undo()
            ' The incomer that is installed is the one _default_incomer returns for db.
            Dim _incomer As Conductor = _default_incomer(db)
            ' Switchboards, split boards and elements that are not boards get the arrow
            ' placeholder; other distribution boards get db_placeholder.
            Dim _placeholder_symbol = "db_placeholder_arrow"
            If TypeOf db Is DistributionBoard AndAlso Not DirectCast(db, DistributionBoard).isSwitchboard AndAlso Not DirectCast(db, DistributionBoard).isSplitDB Then
                _placeholder_symbol = "db_placeholder"
            End If
            Dim PEN = CType(db.ExtendedTag.Internal._pen_vdcolor, vdColor)
            Dim _placeholder = New Placeholder(_placeholder_symbol, description)
            _incomer._reset_labels()

            If Not db.HideConductor Then
                ' Only the incomer goes through install_external_device; the later pieces use the
                ' no-padding variant.
                install_external_device(_incomer, index, side)
                Dim _conductor = New Cable(_padding_bottom_conductor_label)
                _conductor._apply_label_one(db.CableLabelForSchematic, True)
                install_external_device_no_padding(_conductor, index, side)
                Dim _padding = New EmptyDevice(_default_extension_padding)
                install_external_device_no_padding(_padding, index, side)
            End If

            install_external_device_no_padding(_placeholder, index, side)
            If PEN.IsForGround Then
                db.SetColor(System.Drawing.Color.Transparent)
            Else
                db.SetColor(PEN.SystemColor)
            End If
        End Sub

        ''' <summary>
        ''' Undoes _page for a way by delegating to _restore_external_devices; True means something
        ''' was removed.
        ''' </summary>
        Public Overridable Function _restore(index As UInt16, Optional side As FeederSide = FeederSide.One) As Boolean Implements Primitives.DeviceManager._restore
            _check_undo()
            Return _restore_external_devices(index, side)
        End Function

        ''' <summary>
        ''' Looks in the first external module for an EmptyDevice and, if none is found, installs a
        ''' padding EmptyDevice on way index.
        ''' </summary>
        Public Sub InstallEmptyDeviceAtPoweSourceOrigin(index As UInt16, Optional side As FeederSide = FeederSide.One)
            Dim _s0 = _external_devices.ElementAtOrDefault(0)
            If Not Receiver._find_device(Of EmptyDevice)(_s0, index, Nothing) Then
                Dim _device = New EmptyDevice(_default_extension_padding)
                _install_external_device(_device, index, side)
            End If
        End Sub

        ''' <summary>
        ''' Strips a conductor, a cable and a placeholder from one module of the given arrangement,
        ''' in that order. Each lookup runs after the previous removal, so the positions it finds
        ''' are current. Conductors and cables go through remove_external_device_at, and the
        ''' placeholder through _remove_device_at on the arrangement itself. A missing module is
        ''' ignored.
        ''' </summary>
        Protected Overridable Sub _restore_external_devices_internal(_arrangement As LinearArrangement, index As UInt16, side As FeederSide)
            Dim _d = _arrangement.ElementAtOrDefault(index)
            If _d Is Nothing Then
                Return
            End If
            Dim _c_index, _p_index As Integer
            If Receiver._find_device(Of Conductor)(_d, _c_index, Nothing) Then
                remove_external_device_at(index, _c_index, side)
            End If
            If Receiver._find_device(Of Cable)(_d, _c_index, Nothing) Then
                remove_external_device_at(index, _c_index, side)
            End If
            If Receiver._find_device(Of Placeholder)(_d, _p_index, Nothing) Then
                _remove_device_at(_arrangement, index, _p_index, side)
            End If
        End Sub

        ''' <summary>
        ''' Removes what _page added to one external module, scanning from the end. The first pass
        ''' only records whether a non-SPD cable exists. In the second pass, a placeholder is
        ''' removed and, if such a cable exists, turns on removal of the entries below it, except
        ''' CPD, RCD, IncomerCPD, IncomerRCD and IncomerIsolator. The cable is removed too, and it
        ''' ends that mode. Example: [X, Cable, EmptyDevice, Placeholder] loses positions 3, 2 and
        ''' 1, and keeps X unless it is an Incomer.
        ''' </summary>
        Public Overridable Function _restore_external_devices(index As UInt16, Optional side As FeederSide = FeederSide.One) As Boolean
            _check_undo()
            Dim _d = _external_devices.ElementAtOrDefault(index)
            If _d IsNot Nothing Then
                Dim I As Integer
                Dim _restore As Boolean = False
                Dim _skip As Boolean = False
                Dim _up As Boolean = False
                For I = _d.Count - 1 To 0 Step -1
                    If TypeOf (_d.ElementAtOrDefault(I)) Is Cable AndAlso Not TypeOf (_d.ElementAtOrDefault(I)) Is SPDCable Then
                        _up = True
                        Exit For
                    End If
                Next
                For I = _d.Count - 1 To 0 Step -1
                    If TypeOf (_d.ElementAtOrDefault(I)) Is Placeholder Then
                        If I < 0 Then
                            I = 0
                        End If
                        _remove_device_at(_external_devices, index, I, side)
                        _skip = True
                        _restore = _up
                    ElseIf TypeOf (_d.ElementAtOrDefault(I)) Is Cable AndAlso Not TypeOf (_d.ElementAtOrDefault(I)) Is SPDCable Then
                        If I < 0 Then
                            I = 0
                        End If
                        _remove_device_at(_external_devices, index, I, side)
                        _skip = True
                        _restore = False
                    ElseIf _restore Then
                        If Not TypeOf (_d.ElementAtOrDefault(I)) Is CPD AndAlso Not TypeOf (_d.ElementAtOrDefault(I)) Is RCD AndAlso Not TypeOf (_d.ElementAtOrDefault(I)) Is IncomerCPD AndAlso Not TypeOf (_d.ElementAtOrDefault(I)) Is IncomerRCD AndAlso Not TypeOf (_d.ElementAtOrDefault(I)) Is IncomerIsolator Then
                            If I < 0 Then
                                I = 0
                            End If
                            _remove_device_at(_external_devices, index, I, side)
                        End If
                    ElseIf TypeOf (_d.ElementAtOrDefault(I)) Is Incomer Then
                        I -= 1
                        If I < 0 Then
                            I = 0
                        End If
                        _remove_device_at(_external_devices, index, I, side)
                        _remove_device_at(_external_devices, index, I, side)
                        _skip = True
                    End If
                Next
                ' True when a placeholder, a cable or an incomer was removed.
                Return _skip
            End If
            Return False
        End Function

        ''' <summary>
        ''' Restores every way and ORs the results. Or is used rather than OrElse, so every way is
        ''' still restored after the first True. If nothing is removed, the function result keeps
        ''' its default of False.
        ''' </summary>
        Public Overridable Function _remove_placeholders() As Boolean
            _check_undo()
            For _w As UInt32 = 0 To _number_ways - 1
                _remove_placeholders = _remove_placeholders Or _restore(_w)
            Next
        End Function

#End Region

#Region "collapse expand style"
        ''' <summary>
        ''' Collapses one way. The way shape's _collapse_size gives a square Collapser, which only
        ''' the external devices receive. The devices collapse with events suppressed, then the
        ''' conductor extensions, and connections on side One are reset before the external devices
        ''' fold. Update then redraws.
        ''' </summary>
        Public Overridable Sub _collapse(idx As UInt16, Optional side As FeederSide = FeederSide.One) Implements Primitives.DeviceManager._collapse
            _check_undo()
            Dim _s As Double = _ways.shapes(idx)._collapse_size
            Dim _r As New Collapser(_s, _s)
            _devices._suppress_event = True
            _devices._collapse(idx, Nothing)
            _devices._suppress_event = False
            _conductor_extensions._collapse(idx, Nothing)
            _reset_connections_suppress_event(idx, FeederSide.One)
            _external_devices._collapse(idx, _r)
            [Update]()
        End Sub

        ''' <summary>
        ''' Handles ways in groups of three: if module _index is collapsed, that module and the next
        ''' two are expanded and True is returned. For example, 4 expands 4, 5 and 6. Only the first
        ''' module's state is checked.
        ''' </summary>
        Public Overridable Function _expand_if_necessary(_index As UInt32, Optional side As FeederSide = FeederSide.One) As Boolean Implements Primitives.DeviceManager._expand_if_necessary
            If _devices.Collapsed(_index) Then
                _check_undo()
                _expand(_index)
                _expand(_index + 1)
                _expand(_index + 2)
                Return True
            Else
                Return False
            End If
        End Function
        ''' <summary>
        ''' Collapses _index and the next two modules unconditionally, mirroring
        ''' _expand_if_necessary.
        ''' </summary>
        Public Overridable Sub _collapse_if_necessary(_index As UInt32, Optional side As FeederSide = FeederSide.One) Implements Primitives.DeviceManager._collapse_if_necessary
            _check_undo()
            _collapse(_index)
            _collapse(_index + 1)
            _collapse(_index + 2)
        End Sub


        ''' <summary>
        ''' Moves a way's devices and conductor extensions to another index. The move happens in
        ''' _store when the source module is collapsed and in _devices otherwise, and the
        ''' destination's previous lists are replaced. Module numbers across the whole array are
        ''' then reset from 0. The source slot gets fresh empty lists, so the two slots do not end
        ''' up sharing one list.
        ''' </summary>
        Public Overridable Sub _move_devices(_from_index As UInt32, _to_index As UInt32, Optional side As FeederSide = FeederSide.One) Implements Primitives.DeviceManager._move_devices
            _check_undo()
            If _devices.Collapsed(_from_index) Then
                _devices._store(_to_index) = _devices._store(_from_index)
                _conductor_extensions._store(_to_index) = _conductor_extensions._store(_from_index)
                _reset_modules(_devices._store, 0)
                _reset_modules(_conductor_extensions._store, 0)
                _devices._store(_from_index) = New ExtendedLinkedList(Of BaseShape)
                _conductor_extensions._store(_from_index) = New ExtendedLinkedList(Of BaseShape)
            Else
                _devices._devices(_to_index) = _devices._devices(_from_index)
                _conductor_extensions._devices(_to_index) = _conductor_extensions._devices(_from_index)
                _reset_modules(_devices._devices, 0)
                _reset_modules(_conductor_extensions._devices, 0)

                _devices._devices(_from_index) = New ExtendedLinkedList(Of BaseShape)
                _conductor_extensions._devices(_from_index) = New ExtendedLinkedList(Of BaseShape)
            End If
        End Sub


        ''' <summary>
        ''' Expands the external devices before the devices, then redraws.
        ''' </summary>
        Public Overridable Sub _expand(idx As UInt16, Optional side As FeederSide = FeederSide.One) Implements Primitives.DeviceManager._expand
            _check_undo()
            _external_devices._expand(idx)
            _devices._expand(idx)
            [Update]()
        End Sub

#End Region

        ''' <summary>
        ''' Builds a LayoutDependentArrangement from u; an override can return a different
        ''' arrangement.
        ''' </summary>
        Public Overridable Function _default_devices(u As UInteger, Optional side As FeederSide = FeederSide.One)
            Return New LayoutDependentArrangement(u)
        End Function

        ''' <summary>
        ''' These overridable accessors let a subclass report other breadth and way sizes without
        ''' changing the fields.
        ''' </summary>
        Protected Overridable Function _get_final_circuit_standard_breadth() As Double
            Return _final_circuit_standard_breadth
        End Function

        Public Overridable Function _get_way_width() As Double
            Return _way_width
        End Function

        Public Overridable Function _get_way_height() As Double
            Return _way_height
        End Function

        ''' <summary>
        ''' Sizes every way rectangle and places it relative to sourcebox. The width comes from the
        ''' parameter, which hides the field of the same name, while the height comes from the
        ''' _way_height field; the _ways parameter likewise hides the field. At least one way shape
        ''' is required.
        ''' </summary>
        Public Sub _draw_ways(_r As Relative, _ways As Collection, sourcebox As Box, _way_width As Double, _final_circuit_standard_breadth As Double)
            Dim blockDir = _r.ProjectX(1)
            Dim blockPer = _r.ProjectY(1)
            ' _horizontal is refreshed against sourcebox before its _orig offset is read.
            _horizontal.DynamicPoint(sourcebox)
            Dim x1 As gPoint = _r.OriginPoint(sourcebox) + _horizontal._orig(sourcebox)
            Dim r As Rectangle
            If _ways.shapes.Count > 1 Then
                ' Places the rectangles left to right, starting from the box origin plus that
                ' offset, and shifts each by RelativePoint of its own bounding box; the _anti_rel
                ' term is multiplied by 0. Each step adds _final_circuit_standard_breadth, so a
                ' breadth of 10 gives origins at x1, x1+10 and x1+20.
                For _w As Integer = 0 To _ways.shapes.Count - 1 Step 1
                    r = _ways.shapes(_w)
                    r.Width = _way_width
                    r.Height = _way_height
                    ' The update after resizing makes BoundingBox match the new size before it is
                    ' used in the offset.
                    r.Update()
                    r.Origin = x1
                    r.Origin += (0 * _r._anti_rel(r.BoundingBox) / 1 + _r.RelativePoint(r.BoundingBox) / 1)
                    r.Update()
                    x1 += New gPoint(_final_circuit_standard_breadth, 0, 0)
                Next
            Else
                ' A single way is centred on the box midpoint: with width 8 and midpoint x 50, the
                ' origin x becomes 46. Only the _anti_rel shift then applies, because the
                ' RelativePoint term is zeroed.
                Dim x2 As gPoint = _r.MidPoint(sourcebox)
                r = _ways.shapes(0)
                r.Width = _way_width
                r.Height = _way_height
                r.Update()
                r.Origin = x2
                r.Origin.x += -r.Width / 2
                r.Origin += (0 * _r.RelativePoint(r.BoundingBox) / 1 + _r._anti_rel(r.BoundingBox) / 1)
                r.Update()
            End If
            ' The collection is updated once, after every rectangle has been placed.
            _ways.Update()
        End Sub
        Public Overloads Function get_way_label_text_alternating(_w_index As Integer, _ph_string As String, IncludePhase As Boolean, phase_constant As Boolean) As String
        End Function
    End Class
End Namespace
