' Manages the devices attached to each way of a feeder symbol: protective devices (CPD, RCD,
' GEMCReader), spares, surge protection, bridges and conductor extensions. These are held in three
' LinearArrangement containers indexed by way number: _devices, _external_devices and
' _conductor_extensions. The public install and remove entry points funnel into a few internal
' routines. Those routines place a device in a container, stamp it with its way number, external
' flag and owner, and hook or unhook its event handlers so the feeder follows only the devices it
' currently holds. Replacement-style installs first find an existing device of the same type with
' _existing_position_internal and remove it. Most mutating methods call _check_undo before
' changing anything, and the bulk-clear and spare/SPD methods end with Update or _do_update after
' swapping lists out.
Imports ElectricalOMCommon.Elements
Imports System.Runtime.Serialization
Imports MiviTro.Geometry
Imports MiviTro.Render

Namespace VDFTypes
    Partial Public Class CustomFeeder
        Inherits CustomSymbol
        Implements ISerializable
        Implements IEnumerable(Of gPoint)
        Implements Primitives.DeviceManager

        ''' <summary>
        ''' Replaces the first CPD on way index with device. The old one is removed (its handlers
        ''' unhooked) before the new one goes at the position _position_cpd computes for the way and
        ''' side. Passing Nothing for lindex discards the position the removal finds.
        ''' </summary>
        Public Overridable Sub install_cpd(device As Device, index As UShort, Optional side As FeederSide = FeederSide.One) Implements Primitives.DeviceManager.install_cpd
            _check_undo()
            _remove_cpd(index, Nothing, side, Nothing)
            install_external_device_at(device, index, _position_cpd(index, side), side)
        End Sub

        ''' <summary>
        ''' Same replace-then-install sequence as install_cpd, applied to the first RCD on the way.
        ''' </summary>
        Public Overridable Sub install_rcd(device As Device, index As UShort, Optional side As FeederSide = FeederSide.One) Implements Primitives.DeviceManager.install_rcd
            _check_undo()
            _remove_rcd(index, Nothing, side, Nothing)
            install_external_device_at(device, index, _position_rcd(index, side), side)
        End Sub

        ''' <summary>
        ''' Same replace-then-install sequence as install_cpd, applied to the first GEMCReader on
        ''' the way.
        ''' </summary>
        Public Overridable Sub install_gemcreader(device As Device, index As UShort, Optional side As FeederSide = FeederSide.One) Implements Primitives.DeviceManager.install_gemcreader
            _check_undo()
            _remove_gemcreader(index, Nothing, side, Nothing)
            install_external_device_at(device, index, _position_gemcreader(index, side), side)
        End Sub

        ''' <summary>
        ''' Finds the first element of _list whose runtime type is T and returns its zero-based
        ''' position in lindex, or Nothing when none matches; lindex is an Object so that Nothing
        ''' can mean absent. For a CPD, RCD or GEMCReader match that has a first label, the label's
        ''' properties are copied out so a replacement device can reuse them. For any other T, such
        ''' as PVOptimiser, _label_properties is left as passed. Example: list [Bridge, CPD, Spare]
        ''' with T = CPD gives lindex = 1.
        ''' </summary>
        Public Sub _existing_position_internal(Of T As Class)(_list As LinkedList(Of BaseShape), ByRef lindex As Object, ByRef _label_properties As LabelProperties)
            Dim _found As Boolean
            ' The loop stops at the first match through Exit For. If the loop runs to its end,
            ' lindex is left at Count, so the _found flag rather than lindex decides the outcome.
            For lindex = 0 To _list.Count - 1
                If TryCast(_list(lindex), T) IsNot Nothing Then
                    If TypeOf _list(lindex) Is CPD Then
                        If DirectCast(_list(lindex), CPD)._label_one IsNot Nothing Then
                            _label_properties = DirectCast(_list(lindex), CPD)._get_label_one()
                        End If
                    ElseIf TypeOf _list(lindex) Is RCD Then
                        If DirectCast(_list(lindex), RCD)._label_one IsNot Nothing Then
                            _label_properties = DirectCast(_list(lindex), RCD)._get_label_one()
                        End If
                    ElseIf TypeOf _list(lindex) Is GEMCReader Then
                        If DirectCast(_list(lindex), GEMCReader)._label_one IsNot Nothing Then
                            _label_properties = DirectCast(_list(lindex), GEMCReader)._get_label_one()
                        End If
                    End If
                    _found = True
                    Exit For
                End If
            Next
            ' Without this reset a miss would hand back lindex = Count, which callers would take
            ' for a real position.
            If Not _found Then lindex = Nothing
        End Sub

        ''' <summary>
        ''' Takes the way's external device list (ElementAtOrDefault yields Nothing past the last
        ''' way) and searches it for the first CPD.
        ''' </summary>
        Public Overridable Sub _existing_cpd_position(index As UShort, ByRef lindex As Object, Optional side As FeederSide = FeederSide.One, Optional ByRef _label_properties As LabelProperties = Nothing)
            _existing_position_internal(Of CPD)(_external_devices.ElementAtOrDefault(index), lindex, _label_properties)
        End Sub

        ''' <summary>
        ''' Same lookup for the first RCD on the way's external list.
        ''' </summary>
        Public Overridable Sub _existing_rcd_position(index As UShort, ByRef lindex As Object, Optional side As FeederSide = FeederSide.One, Optional ByRef _label_properties As LabelProperties = Nothing)
            _existing_position_internal(Of RCD)(_external_devices.ElementAtOrDefault(index), lindex, _label_properties)
        End Sub

        ''' <summary>
        ''' Same lookup for a PVOptimiser; no label branch exists for this type, so
        ''' _label_properties is not filled.
        ''' </summary>
        Public Overridable Sub _existing_pv_optimiser(index As UShort, ByRef lindex As Object, Optional side As FeederSide = FeederSide.One, Optional ByRef _label_properties As LabelProperties = Nothing)
            _existing_position_internal(Of PVOptimiser)(_external_devices.ElementAtOrDefault(index), lindex, _label_properties)
        End Sub

        ''' <summary>
        ''' Same lookup for the first GEMCReader on the way's external list.
        ''' </summary>
        Public Overridable Sub _existing_gemcreader_position(index As UShort, ByRef lindex As Object, Optional side As FeederSide = FeederSide.One, Optional ByRef _label_properties As LabelProperties = Nothing)
            _existing_position_internal(Of GEMCReader)(_external_devices.ElementAtOrDefault(index), lindex, _label_properties)
        End Sub

        ''' <summary>
        ''' Removes the first CPD on the way, if there is one. On return lindex is one less than the
        ''' removed device's position, or Nothing if nothing was found. Example: a CPD at position 2
        ''' is removed and lindex comes back as 1. _label_properties receives the old device's label
        ''' settings when it had a first label.
        ''' </summary>
        Public Overridable Sub _remove_cpd(index As UShort, ByRef lindex As Object, Optional side As FeederSide = FeederSide.One, Optional ByRef _label_properties As LabelProperties = Nothing)
            _check_undo()
            _existing_cpd_position(index, lindex, side, _label_properties)
            If lindex IsNot Nothing Then
                remove_external_device_at(index, lindex, side)
                ' lindex is an Object, so this subtraction is late-bound on the boxed number.
                lindex -= 1
            End If
        End Sub

        ''' <summary>
        ''' Same as _remove_cpd for the first RCD: lindex ends one below the removed position, or
        ''' Nothing.
        ''' </summary>
        Public Overridable Sub _remove_rcd(index As UShort, ByRef lindex As Object, Optional side As FeederSide = FeederSide.One, Optional ByRef _label_properties As LabelProperties = Nothing)
            _check_undo()
            _existing_rcd_position(index, lindex, side, _label_properties)
            If lindex IsNot Nothing Then
                remove_external_device_at(index, lindex, side)
                lindex -= 1
            End If
        End Sub

        ''' <summary>
        ''' Same as _remove_cpd for the first GEMCReader: lindex ends one below the removed
        ''' position, or Nothing.
        ''' </summary>
        Public Overridable Sub _remove_gemcreader(index As UShort, ByRef lindex As Object, Optional side As FeederSide = FeederSide.One, Optional ByRef _label_properties As LabelProperties = Nothing)
            _check_undo()
            _existing_gemcreader_position(index, lindex, side, _label_properties)
            If lindex IsNot Nothing Then
                remove_external_device_at(index, lindex, side)
                lindex -= 1
            End If
        End Sub

        ''' <summary>
        ''' True only when _l is the very _external_devices instance (reference comparison);
        ''' installs use this to set the device's _external flag.
        ''' </summary>
        Protected Overridable Function _device_is_external(_l As LinearArrangement)
            Return _l Is _external_devices
        End Function

        ''' <summary>
        ''' Appends device to way index of _l, then stamps it with the container kind, its way
        ''' number in _module and its owner ref. No handlers are hooked here; _install_device adds
        ''' that step.
        ''' </summary>
        Public Overridable Sub _install_device_internal(_l As LinearArrangement, device As Device, index As UShort)
            _check_undo()
            _l._install_device(device, index)
            device._external = _device_is_external(_l)
            device._module = index
            device._owner = ref
        End Sub

        ''' <summary>
        ''' Same stamping as _install_device_internal, but the device enters the arrangement through
        ''' its _Q method.
        ''' </summary>
        Public Overridable Sub _install_device_internal_q(_l As LinearArrangement, device As Device, index As UShort)
            _check_undo()
            _l._Q(device, index)
            device._external = _device_is_external(_l)
            device._module = index
            device._owner = ref
        End Sub

        ''' <summary>
        ''' Same stamping as _install_device_internal, with the device placed at position lindex
        ''' within the way.
        ''' </summary>
        Public Overridable Sub _install_device_at_internal(_l As LinearArrangement, device As Device, index As UShort, lindex As UShort)
            _check_undo()
            _l._install_device_at(device, index, lindex)
            device._external = _device_is_external(_l)
            device._module = index
            device._owner = ref
        End Sub

        ''' <summary>
        ''' Full install path. It places and stamps the device through _install_device_internal,
        ''' hooks the feeder's handlers to it, and only then raises the device's needs-preparation
        ''' event.
        ''' </summary>
        Public Overridable Sub _install_device(_l As LinearArrangement, device As Device, index As UShort, Optional side As FeederSide = FeederSide.One)
            _check_undo()
            _install_device_internal(_l, device, index)
            _hook_handlers(device)
            device._external = _device_is_external(_l)
            device._raise_needs_preparation()
        End Sub

        ''' <summary>
        ''' Routes a _Q-style install to the internal arrangement.
        ''' </summary>
        Public Overridable Sub _install_device_q(device As Device, index As UShort, Optional side As FeederSide = FeederSide.One)
            _check_undo()
            _install_device_q(_devices, device, index, side)
        End Sub

        ''' <summary>
        ''' Routes a _Q-style install to the external arrangement.
        ''' </summary>
        Public Overridable Sub _install_external_device_q(device As Device, index As UShort, Optional side As FeederSide = FeederSide.One)
            _check_undo()
            _install_device_q(_external_devices, device, index, side)
        End Sub

        ''' <summary>
        ''' Full install path built on the _Q placement: stamp, hook handlers, then raise
        ''' needs-preparation.
        ''' </summary>
        Public Overridable Sub _install_device_q(_l As LinearArrangement, device As Device, index As UShort, Optional side As FeederSide = FeederSide.One)
            _check_undo()
            _install_device_internal_q(_l, device, index)
            _hook_handlers(device)
            device._external = _device_is_external(_l)
            device._raise_needs_preparation()
        End Sub

        ''' <summary>
        ''' Full install path for a given position lindex within the way.
        ''' </summary>
        Public Overridable Sub _install_device_at(_l As LinearArrangement, device As Device, index As UShort, lindex As UShort, Optional side As FeederSide = FeederSide.One)
            _check_undo()
            _install_device_at_internal(_l, device, index, lindex)
            _hook_handlers(device)
            device._external = _device_is_external(_l)
            device._raise_needs_preparation()
        End Sub

        ''' <summary>
        ''' Reads the device at [index][lindex] first so its handlers can be unhooked before the
        ''' arrangement drops it. A Nothing slot leaves the arrangement unchanged.
        ''' </summary>
        Public Overridable Sub _remove_device_at(_l As LinearArrangement, index As UShort, lindex As UShort, Optional side As FeederSide = FeederSide.One)
            _check_undo()
            Dim _device As Device = _l._devices(index)(lindex)
            If _device IsNot Nothing Then
                _unhook_handlers(_device)
                _l._remove_device_at(index, lindex)
            End If
        End Sub

        ''' <summary>
        ''' Queues an extension with _Q. Unlike device installs, it sets no owner, way number or
        ''' external flag and hooks no handlers.
        ''' </summary>
        Public Overridable Sub _install_conductor_extension(_extension As Device, index As UInteger, Optional side As FeederSide = FeederSide.One)
            _check_undo()
            _conductor_extensions._Q(_extension, index)
        End Sub

        ''' <summary>
        ''' Interface entry point that appends to the internal arrangement.
        ''' </summary>
        Public Overridable Sub _install_device(device As Device, index As UShort, Optional side As FeederSide = FeederSide.One) Implements Primitives.DeviceManager._install_device
            _check_undo()
            _install_device(_devices, device, index, side)
        End Sub

        Public Overridable Sub _install_device_at(device As Device, index As UShort, lindex As UShort, Optional side As FeederSide = FeederSide.One) Implements Primitives.DeviceManager._install_device_at
            _check_undo()
            _install_device_at(_devices, device, index, lindex, side)
        End Sub

        ''' <summary>
        ''' Interface entry point that appends to the external arrangement, where bridges, spares
        ''' and protective devices live.
        ''' </summary>
        Public Overridable Sub _install_external_device(device As Device, index As UShort, Optional side As FeederSide = FeederSide.One) Implements Primitives.DeviceManager._install_external_device
            _check_undo()
            _install_device(_external_devices, device, index, side)
        End Sub

        Public Overridable Sub _install_external_device_at(device As Device, index As UShort, lindex As UShort, Optional side As FeederSide = FeederSide.One) Implements Primitives.DeviceManager._install_external_device_at
            _check_undo()
            _install_device_at(_external_devices, device, index, lindex, side)
        End Sub

        ''' <summary>
        ''' Interface entry point that removes from the internal arrangement, unhooking the device's
        ''' handlers first.
        ''' </summary>
        Public Overridable Sub _remove_device_at(index As UShort, lindex As UShort, Optional side As FeederSide = FeederSide.One) Implements Primitives.DeviceManager._remove_device_at
            _check_undo()
            _remove_device_at(_devices, index, lindex, side)
        End Sub

        Public Overridable Sub _remove_external_device_at(index As UShort, lindex As UShort, Optional side As FeederSide = FeederSide.One) Implements Primitives.DeviceManager._remove_external_device_at
            _check_undo()
            _remove_device_at(_external_devices, index, lindex, side)
        End Sub

        ''' <summary>
        ''' Returns the position of the first Spare in _list, or -1 when the list is Nothing or
        ''' holds no Spare.
        ''' </summary>
        Protected Overridable Function _index_spare(_list As LinkedList(Of BaseShape), index As UInteger, Optional side As FeederSide = FeederSide.One) As Integer
            If _list IsNot Nothing Then
                For lindex As Integer = 0 To _list.Count - 1
                    If TypeOf _list(lindex) Is Spare Then Return lindex
                Next
            End If
            Return -1
        End Function

        ''' <summary>
        ''' Builds a Spare labelled _label and orients it and its labels for the side with an
        ''' identity transform. It then replaces the first existing spare on the way, installs the
        ''' new one through the full external install path and refreshes the symbol.
        ''' </summary>
        Public Overridable Sub _install_spare(index As UInteger, _label As String, Optional side As FeederSide = FeederSide.One)
            _check_undo()
            Dim _spare As New Spare
            _spare._apply_label_one(_label, True)
            _prepare_device_for_orientation(_spare, side)
            _spare._prepare_labels_for_orientation()
            _spare._prepare_labels_for_transformation(Matrix.Identity, True)
            _remove_spare(index, side)
            _install_external_device(_spare, index, side)
            _do_update()
        End Sub

        ''' <summary>
        ''' Builds an SPD from symbol and removes the first spare on the way. It then installs three
        ''' external devices in turn through the full install path: a disconnect cable, an
        ''' EmptyDevice spacer sized by _default_extension_padding, and the SPD.
        ''' </summary>
        Public Overridable Sub _install_spd(index As UInteger, _label As String, _phase As Phase, Optional side As FeederSide = FeederSide.One, Optional symbol As String = "surge")
            _check_undo()
            Dim _spd As New SPD(symbol)
            _spd._apply_label_one(_label, True)
            _prepare_device_for_orientation(_spd, side)
            _spd._prepare_labels_for_orientation()
            _spd._prepare_labels_for_transformation(Matrix.Identity, True)
            _remove_spare(index, side)
            ' The cable symbol follows the phase: three-phase L1L2L3 uses "conductor_LLLNE", and
            ' every other phase value uses "conductor_LNE_".
            Dim disconnect_symbol As String = "conductor_LLLNE"
            If _phase <> Phase.L1L2L3 Then disconnect_symbol = "conductor_LNE_"
            Dim _disconnect As New SPDCable(disconnect_symbol)
            ' The cable's label is first set to fixed text, given height 0.5 and updated. It is
            ' then re-applied from label_text with the flag False and its orientation reversed.
            _disconnect._apply_label_one("16mm²", True)
            _disconnect._label_one.Height = 0.5
            _disconnect._label_one.Update()
            _disconnect._apply_label_one(_disconnect.label_text, False)
            _disconnect.LabelOneOrientationReversed = True
            _install_external_device(_disconnect, index, side)
            Dim _empty As New EmptyDevice(_default_extension_padding)
            _install_external_device(_empty, index, side)
            _install_external_device(_spd, index, side)
            _do_update()
        End Sub

        ''' <summary>
        ''' True when the way's external list holds a Spare; the search is always run as
        ''' FeederSide.One.
        ''' </summary>
        Public Overridable Function _check_spare_exists(index As UInteger, Optional side As FeederSide = FeederSide.One) As Boolean
            If _index_spare(_external_devices.ElementAtOrDefault(index), index, FeederSide.One) > -1 Then
                Return True
            End If
            Return False
        End Function

        Public Overridable Sub _remove_spare(index As UInteger, Optional side As FeederSide = FeederSide.One)
            _check_undo()
            _remove_spare_internal(_external_devices, index, side)
        End Sub

        ''' <summary>
        ''' Finds the first Spare in _container at way index and removes that position through
        ''' _remove_external_device_at, which unhooks the spare's handlers first. _remove_spare
        ''' passes _external_devices, so the search and the removal use the same list.
        ''' </summary>
        Public Overridable Sub _remove_spare_internal(_container As LinearArrangement, index As UInteger, Optional side As FeederSide = FeederSide.One)
            _check_undo()
            Dim _existing_spare_index As Integer = _index_spare(_container.ElementAtOrDefault(index), index, side)
            If _existing_spare_index > -1 Then
                _remove_external_device_at(index, _existing_spare_index, side)
            End If
        End Sub

        ''' <summary>
        ''' A bridge is looked for only at position 0 of the way's external list; any other device
        ''' there is left in place.
        ''' </summary>
        Public Overridable Sub _remove_bridge(index As UShort, Optional side As FeederSide = FeederSide.One) Implements Primitives.DeviceManager._remove_bridge
            _check_undo()
            Dim _bridge As Device = _external_devices._devices(index)(0)
            If TypeOf _bridge Is Bridge Then
                _unhook_handlers(_bridge)
                _external_devices._remove_device_at(index, 0)
            End If
        End Sub

        ''' <summary>
        ''' Clears every way from 0 to _number_ways - 1 through _remove_all_devices, which also
        ''' drops bridges and conductor extensions.
        ''' </summary>
        Public Overridable Sub _remove_all_devices_from_side(side As FeederSide)
            _check_undo()
            For _index As Integer = 0 To _number_ways - 1
                _remove_all_devices(_index, FeederSide.One)
            Next
        End Sub

        ''' <summary>
        ''' Clears only the ways whose number appears in _indexes. Values at or above _number_ways
        ''' are never reached by the loop, and duplicates have no extra effect.
        ''' </summary>
        Public Overridable Sub _remove_indexed_devices_from_side(_indexes As UInteger(), side As FeederSide)
            _check_undo()
            For _index As Integer = 0 To _number_ways - 1
                If _indexes.Contains(CUInt(_index)) Then
                    _remove_all_devices(_index, FeederSide.Two)
                End If
            Next
        End Sub

        ''' <summary>
        ''' Clears every way, including bridges and conductor extensions.
        ''' </summary>
        Public Overridable Sub _remove_all_devices()
            _check_undo()
            For index As Integer = 0 To _number_ways - 1
                _remove_all_devices(index, FeederSide.One)
            Next
        End Sub

        ''' <summary>
        ''' Detaches handlers from the internal devices on the way, covering both the visible list
        ''' and the _store list used while the way is collapsed.
        ''' </summary>
        Protected Overridable Sub _unhook_all_handlers_devices(index As UShort, side As FeederSide)
            _check_undo()
            For Each _device As Device In _devices._devices(index)
                _unhook_handlers(_device)
            Next
            If _devices._devices(index) IsNot Nothing Then
                For Each _device As Device In _devices._devices(index)
                    _unhook_handlers(_device)
                Next
            End If
            If _devices._store(index) IsNot Nothing Then
                For Each _device As Device In _devices._store(index)
                    _unhook_handlers(_device)
                Next
            End If
        End Sub

        ''' <summary>
        ''' Empties a way's internal devices and conductor extensions without changing its collapsed
        ''' state. A collapsed way has its _store lists replaced and an expanded one its visible
        ''' lists, so the other set is kept. External devices are not touched; connections are then
        ''' reset with events suppressed and the symbol is updated.
        ''' </summary>
        Public Overridable Sub _remove_all_devices_keep_collapsed(index As UShort, Optional side As FeederSide = FeederSide.One)
            _check_undo()
            _unhook_all_handlers_devices(index, side)
            If _devices.Collapsed(index) Then
                _devices._store(index) = New ExtendedLinkedList(Of BaseShape)
                _conductor_extensions._store(index) = New ExtendedLinkedList(Of BaseShape)
            Else
                _devices._devices(index) = New ExtendedLinkedList(Of BaseShape)
                _conductor_extensions._devices(index) = New ExtendedLinkedList(Of BaseShape)
            End If
            _reset_connections_suppress_event(index, FeederSide.One)
            Update()
        End Sub

        ''' <summary>
        ''' Core clearing routine; it does nothing when index is at or past _number_ways. It unhooks
        ''' internal and external devices in the visible and stored lists, replaces the visible
        ''' lists with empty ones, drops the stores and uncollapses both arrangements. With
        ''' _remove_base True, conductor extensions are cleared too. With _remove_base False, the
        ''' Bridge from the visible external list is spared and put back at position 0.
        ''' </summary>
        Public Overridable Sub _remove_all_devices_internal(index As UShort, _remove_base As Boolean, Optional side As FeederSide = FeederSide.One)
            Dim _bridge As Bridge
            If index < _number_ways Then
                _check_undo()
                For Each _device As Device In _devices._devices(index)
                    _unhook_handlers(_device)
                Next
                If _devices._store(index) IsNot Nothing Then
                    For Each _device As Device In _devices._store(index)
                        _unhook_handlers(_device)
                    Next
                End If
                For Each _device As Device In _external_devices._devices(index)
                    ' Every non-bridge is unhooked. Bridges are unhooked only when the base is
                    ' being removed; otherwise the bridge is kept in _bridge, and if several are
                    ' present the last one seen wins.
                    If TypeOf _device Is Bridge = False Or _remove_base Then
                        _unhook_handlers(_device)
                    Else
                        _bridge = _device
                    End If
                Next
                If _external_devices._store(index) IsNot Nothing Then
                    For Each _device As Device In _external_devices._store(index)
                        _unhook_handlers(_device)
                    Next
                End If
                _devices._devices(index) = New ExtendedLinkedList(Of BaseShape)
                _external_devices._devices(index) = New ExtendedLinkedList(Of BaseShape)
                _devices._store(index) = Nothing
                _external_devices._store(index) = Nothing
                _devices.Collapsed(index) = False
                _external_devices.Collapsed(index) = False
                If _remove_base Then
                    _conductor_extensions._devices(index) = New ExtendedLinkedList(Of BaseShape)
                Else
                    ' The bridge is reinserted with the arrangement's own
                    ' _install_device_at_internal, so its way, owner and handlers (never unhooked)
                    ' stay as they were.
                    _external_devices._install_device_at_internal(_bridge, index, 0)
                End If
                Update()
            End If
        End Sub

        ''' <summary>
        ''' Removes everything on the way, including the bridge and conductor extensions, because
        ''' _remove_base is True.
        ''' </summary>
        Public Overridable Sub _remove_all_devices(index As UShort, Optional side As FeederSide = FeederSide.One) Implements Primitives.DeviceManager._remove_all_devices
            _check_undo()
            _remove_all_devices_internal(index, True, side)
        End Sub

        ''' <summary>
        ''' Clears a way's internal devices (visible and stored) and its conductor extensions,
        ''' uncollapses both arrangements and drops the external store. The visible external
        ''' devices, such as a bridge, are kept. Connections are then reset without raising events
        ''' and the symbol is updated.
        ''' </summary>
        Public Overridable Sub _remove_all_internal_devices(index As UShort, Optional side As FeederSide = FeederSide.One) Implements Primitives.DeviceManager._remove_all_internal_devices
            _check_undo()
            For Each _device As Device In _devices._devices(index)
                _unhook_handlers(_device)
            Next
            If _devices._store(index) IsNot Nothing Then
                For Each _device As Device In _devices._store(index)
                    _unhook_handlers(_device)
                Next
            End If
            _devices._devices(index) = New ExtendedLinkedList(Of BaseShape)
            _devices._store(index) = Nothing
            _devices.Collapsed(index) = False
            _external_devices._store(index) = Nothing
            _external_devices.Collapsed(index) = False
            _conductor_extensions._devices(index) = New ExtendedLinkedList(Of BaseShape)
            _reset_connections_suppress_event(index, FeederSide.One)
            Update()
        End Sub

        ''' <summary>
        ''' Conductor extension installs go straight to the arrangement, with no handler hooking or
        ''' owner stamping.
        ''' </summary>
        Public Overridable Sub install_conductor_extension(device As BaseShape, index As UShort, Optional side As FeederSide = FeederSide.One) Implements Primitives.DeviceManager.install_conductor_extension
            _check_undo()
            _conductor_extensions._install_device(device, index)
        End Sub

        Public Overridable Sub install_conductor_extension_at(device As BaseShape, index As UShort, lindex As UShort, Optional side As FeederSide = FeederSide.One) Implements Primitives.DeviceManager.install_conductor_extension_at
            _check_undo()
            _conductor_extensions._install_device_at(device, index, lindex)
        End Sub

        Public Overridable Sub remove_conductor_extension_at(index As UShort, lindex As UShort, Optional side As FeederSide = FeederSide.One) Implements Primitives.DeviceManager.remove_conductor_extension_at
            _check_undo()
            _conductor_extensions._remove_device_at(index, lindex)
        End Sub

        ''' <summary>
        ''' Removes extensions one at a time from position 0. The loop bound is read once, so a way
        ''' with 3 extensions gets 3 removals and ends empty; ways beyond the array length are
        ''' skipped.
        ''' </summary>
        Public Overridable Sub _remove_conductor_extensions(index As UShort, Optional side As FeederSide = FeederSide.One) Implements Primitives.DeviceManager._remove_conductor_extensions
            _check_undo()
            If _conductor_extensions._devices.Length > index Then
                For i As Integer = 0 To _conductor_extensions._devices(index).Count - 1
                    remove_conductor_extension_at(index, 0, FeederSide.One)
                Next
            End If
        End Sub

        ''' <summary>
        ''' Rescales every label rectangle of the ways shape. For Each casts each shape to
        ''' LabelRectangle, so any other shape type in _ways.shapes would throw
        ''' InvalidCastException.
        ''' </summary>
        Public Overridable Sub _scale_labels()
            For Each _rect As LabelRectangle In _ways.shapes
                _rect._scale_label()
            Next
        End Sub
    End Class
End Namespace
