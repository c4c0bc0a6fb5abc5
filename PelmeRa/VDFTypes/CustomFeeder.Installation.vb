' Installs, removes, copies and relabels devices in a feeder's three per-way arrangements:
' devices, conductor extensions and external devices. The public DeviceManager members call
' _check_undo and then hand the matching arrangement to an *_internal routine. Those routines
' clear a stray EmptyDevice and then call _installation or _installation_at, which surround the
' device with EmptyDevice padding, copy a pen colour from a neighbour, and keep arrangement events
' suppressed until the last insertion. The copy routines move or clone each way's devices from
' another DeviceManager and either reposition the target or carry over its connection data. Every
' Sub in this part calls _check_undo before it changes anything.
Imports System.Drawing
Imports PelmeRa.Layouts
Imports PelmeRa.Primitives
Imports MiviTro.Geometry
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdCollections
Imports System.Runtime.Serialization

Namespace VDFTypes
    Partial Public Class CustomFeeder
        Inherits CustomSymbol
        Implements ISerializable, IEnumerable(Of gPoint), DeviceManager

#Region "meta-info"

#End Region


        ''' <summary>
        ''' Chooses an insertion slot in one way's list. It returns the slot just after the first
        ''' CPD, or the slot just before the first Placeholder, whichever comes first. Failing both,
        ''' it returns the slot after the last Bridge, and failing that, the last index. An empty
        ''' list gives 0.
        ''' </summary>
        Public Overridable Function _position_rcd(l As LinkedList(Of BaseShape))
            Dim bridge As Boolean = False
            Dim bridge_index As UInt32 = 0

            If l.Count = 0 Then
                Return 0
            End If
            ' Declared outside the loop so its final value is still readable after the loop: a
            ' completed VB For leaves it at l.Count.
            Dim current_index As Integer
            For current_index = 0 To l.Count - 1
                Dim item As BaseShape = l(current_index)
                If TypeOf item Is Bridge Then
                    bridge = True
                    bridge_index = current_index
                ElseIf TypeOf item Is CPD Then
                    Return current_index + 1
                ElseIf TypeOf item Is Placeholder Then
                    Return current_index - 1
                End If
            Next

            ' Example without a CPD or Placeholder: with [Bridge, A, B] it returns 1. With [A, B,
            ' C] the loop leaves current_index at 3, so it returns 2.
            If bridge Then
                Return bridge_index + 1
            Else
                Return current_index - 1
            End If
        End Function

        ''' <summary>
        ''' Returns 0, the front of the list, for any input. The Overridable declaration lets a
        ''' subclass compute its own slot.
        ''' </summary>
        Public Overridable Function _position_pv_optimiser(l As LinkedList(Of BaseShape))
            Return 0
        End Function

        Public Overridable Function _position_gemcreader(l As LinkedList(Of BaseShape))
            Return 0
        End Function


        ''' <summary>
        ''' Replaces this feeder's way shapes with clones of another feeder's shapes. Unhooking runs
        ''' before the old shapes are disposed, and hooking runs only after the clones are in place,
        ''' so the hooks apply to the new set.
        ''' </summary>
        Public Overridable Sub _copy_ways(other_feeder As CustomFeeder, Optional side As FeederSide = FeederSide.One)
            _check_undo()
            _unhook_shapes()
            For Each s As BaseShape In _ways.shapes
                s.Dispose()
            Next
            _ways.shapes.Clear()
            For Each s As BaseShape In other_feeder._ways.shapes
                _ways.shapes.Add(s.Clone)
            Next
            _hook_shapes()
        End Sub

        ''' <summary>
        ''' Clones each of the first _number_ways connection entries of the other feeder's three
        ''' arrangements, so the two feeders share no connection objects. The other feeder must have
        ''' at least that many entries.
        ''' </summary>
        Public Overridable Sub _copy_connections(other_feeder As CustomFeeder, Optional side As FeederSide = FeederSide.One)
            _check_undo()
            For index As Int32 = 0 To _number_ways - 1
                _devices._connections(index) = other_feeder._devices._connections(index).Clone
                _conductor_extensions._connections(index) = other_feeder._conductor_extensions._connections(index).Clone
                _external_devices._connections(index) = other_feeder._external_devices._connections(index).Clone
            Next
        End Sub

        ''' <summary>
        ''' Ignores both index and the flag. This feeder keeps one arrangement that covers every
        ''' way, so the same object comes back for any way.
        ''' </summary>
        Public Overridable ReadOnly Property AltDevices(index As UInt32, _indexes_normalized As Boolean) As LayoutDependentArrangement Implements DeviceManager.AltDevices
            Get
                Return _devices
            End Get
        End Property

        Public Overridable ReadOnly Property AltExternalDevices(index As UInt32, _indexes_normalized As Boolean) As LayoutDependentArrangement Implements DeviceManager.AltExternalDevices
            Get
                Return _external_devices
            End Get
        End Property

        Public Overridable ReadOnly Property AltConductorExtensions(index As UInt32, _indexes_normalized As Boolean) As LayoutDependentArrangement Implements DeviceManager.AltConductorExtensions
            Get
                Return _conductor_extensions
            End Get
        End Property

        ''' <summary>
        ''' Identity mapping: this feeder's indexes need no translation. Other DeviceManager
        ''' implementations may remap them.
        ''' </summary>
        Public Overridable Function _normalize_index(_index As UInt32) As UInt32 Implements DeviceManager._normalize_index
            Return _index
        End Function

        ''' <summary>
        ''' Rebuilds target way new_index from source way index of other_feeder, taking devices,
        ''' then conductor extensions, then external devices. When copy is False the devices are
        ''' moved rather than cloned, and the source way is cleared at the end.
        ''' </summary>
        Public Overridable Sub _copy_devices_at(other_feeder As DeviceManager, index As UInt32, new_index As UInt32, Optional side As FeederSide = FeederSide.One, Optional new_side As FeederSide = FeederSide.One, Optional copy As Boolean = False, Optional _reposition As Boolean = True, Optional _prepare_devices As Boolean = True, Optional _indexes_normalized As Boolean = False)
            _check_undo()
            Dim _index As UInt32 = index
            Dim _new_index As UInt32 = new_index
            ' Only side-One indexes are passed through the normalizers. Other sides, or callers
            ' that pass _indexes_normalized = True, use the raw values.
            If Not _indexes_normalized Then
                If side = FeederSide.One Then
                    _index = other_feeder._normalize_index(index)
                End If
                If new_side = FeederSide.One Then
                    _new_index = _normalize_index(new_index)
                End If
            End If
            Dim alt_devices As LinearArrangement
            Dim s As LinkedList(Of BaseShape)
            ' For sides other than One, the *_b arrangements are read late-bound through this
            ' Object reference. They must exist on other_feeder's runtime type; otherwise a
            ' MissingMemberException is raised at run time.
            Dim other = CType(other_feeder, Object)

            ' These lookups receive the raw new_index, while _new_index is used only for the
            ' connection and reposition steps below.
            Dim nd = AltDevices(new_index, _indexes_normalized)
            Dim ncd = AltConductorExtensions(new_index, _indexes_normalized)
            Dim ned = AltExternalDevices(new_index, _indexes_normalized)

            ' Empties the target way first, so the installs below don't add to devices that were
            ' already there.
            _remove_all_devices(new_index, new_side)

            If side = FeederSide.One Then
                alt_devices = other_feeder.AltDevices(index, _indexes_normalized)
            Else
                alt_devices = other._devices_b
            End If
            ' Keeps the device arrangement from raising events while devices are added one by one.
            nd._suppress_event = True
            ' A collapsed way keeps its devices in _store rather than in _devices, so the source
            ' list comes from there.
            If alt_devices.Collapsed(_index) Then
                s = alt_devices._store(_index)
            Else
                s = alt_devices._devices(_index)
            End If
            For Each d As Device In s
                ' Without copy, the original instance is installed here and later removed from the
                ' source way by _remove_all_devices.
                If copy Then
                    d = d.Clone()
                End If
                If _prepare_devices Then
                    _prepare_device_for_orientation(d, new_side)
                End If
                _install_device_q(nd, d, new_index, new_side)
            Next
            ' When no repositioning follows, the source connection data is cloned instead, guarded
            ' so the target array is long enough.
            If Not _reposition AndAlso nd._connections.Length > _new_index Then
                nd._connections(_new_index) = alt_devices._connections(_index).Clone
            End If
            nd._suppress_event = False
            If side = FeederSide.One Then
                alt_devices = other_feeder.AltConductorExtensions(index, _indexes_normalized)
            Else
                alt_devices = other._conductor_extensions_b
            End If
            If alt_devices.Collapsed(_index) Then
                s = alt_devices._store(_index)
            Else
                s = alt_devices._devices(_index)
            End If
            ' Conductor extensions go through their own remove and install pair rather than
            ' _install_device_q.
            _remove_conductor_extensions(new_index, new_side)
            For Each d As Device In s
                If copy Then
                    d = d.Clone()
                End If
                If _prepare_devices Then
                    _prepare_device_for_orientation(d, new_side)
                End If
                _install_conductor_extension(d, new_index, new_side)
            Next
            If Not _reposition AndAlso ncd._connections.Length > _new_index AndAlso alt_devices._connections.Length > _index Then
                ncd._connections(_new_index) = alt_devices._connections(_index).Clone
            End If

            If side = FeederSide.One Then
                alt_devices = other_feeder.AltExternalDevices(index, _indexes_normalized)
            Else
                alt_devices = other._external_devices_b
            End If
            If alt_devices.Collapsed(_index) Then
                s = alt_devices._store(_index)
            Else
                s = alt_devices._devices(_index)
            End If
            For Each d As Device In s
                If copy Then
                    d = d.Clone
                End If
                If _prepare_devices Then
                    _prepare_device_for_orientation(d, new_side)
                End If
                _install_device_q(ned, d, new_index, new_side)
            Next
            ' Repositioning recomputes the layout of the target way in all three arrangements. The
            ' device arrangement is repositioned with events suppressed.
            If _reposition Then
                _reset_connections_external_devices(new_index, FeederSide.One)
                nd._suppress_event = True
                nd._reposition(_new_index)
                nd._suppress_event = False
                ncd._reposition(_new_index)
                ned._reposition(_new_index)
            ElseIf Not _reposition AndAlso ned._connections.Length > _new_index AndAlso alt_devices._connections.Length > _index Then
                ned._connections(_new_index) = alt_devices._connections(_index).Clone
            End If
            ' Move semantics: the source way is cleared only after every kind has been installed
            ' in the target.
            If Not copy Then
                other_feeder._remove_all_devices(index, side)
            End If
            _do_update()
        End Sub
        ''' <summary>
        ''' Returns _num lists starting at way _index. A collapsed way is read from _store. An entry
        ''' stays Nothing when its offset is not below _devices._count. For example, with _index =
        ''' 2, _num = 3 and five ways, the result holds ways 2, 3 and 4. When _num is 0 the loop
        ''' does not run and an empty array is returned.
        ''' </summary>
        Public Overridable Function _retrieve_devices(_index As UInt32, _num As UInt32, Optional side As FeederSide = FeederSide.One) As LinkedList(Of BaseShape)()
            Dim result As Array = Array.CreateInstance(GetType(LinkedList(Of BaseShape)), _num)
            Dim _count As Integer
            For _count = 0 To _num - 1
                If _devices._count > _count Then
                    If Not _devices.Collapsed(_index + _count) Then
                        result(_count) = Receiver._retrieve_devices_internal(_devices.ElementAtOrDefault(CInt(_index + _count)))
                    Else
                        result(_count) = Receiver._retrieve_devices_internal(_devices._store(_index + _count))
                    End If
                End If
            Next

            Return result
        End Function

        ''' <summary>
        ''' Same lookup as _retrieve_devices, for a single way of external devices.
        ''' </summary>
        Public Overridable Function _retrieve_external_devices(_index As UInt32, Optional side As FeederSide = FeederSide.One) As LinkedList(Of BaseShape)
            If Not _external_devices.Collapsed(_index) Then
                Return Receiver._retrieve_devices_internal(_external_devices.ElementAtOrDefault(CInt(_index)))
            Else
                Return Receiver._retrieve_devices_internal(_external_devices._store(_index))
            End If
        End Function

        ''' <summary>
        ''' Copies each way onto the same way index, with default sides and indexes that are not yet
        ''' normalized.
        ''' </summary>
        Public Overridable Sub _copy_devices(other_feeder As DeviceManager, Optional copy As Boolean = False, Optional _reposition As Boolean = True, Optional _prepare_devices As Boolean = True)
            _check_undo()
            Dim _count As Integer
            For _count = 0 To _number_ways - 1
                _copy_devices_at(other_feeder, _count, _count, , , copy, _reposition, _prepare_devices)
            Next
        End Sub

        ''' <summary>
        ''' The side argument is not consulted here: every device is laid out with Algo._bottom.
        ''' </summary>
        Public Overridable Sub _prepare_device_for_orientation(device As Device, Optional side As FeederSide = FeederSide.One)
            _check_undo()
            device._layout_dependents_figure(Algo._bottom)
        End Sub

        Public Overridable Sub _installation_preparations(extension_one As Device, extension_two As Device, device As Device, Optional side As FeederSide = FeederSide.One)
            _check_undo()
            _prepare_device_for_orientation(extension_one, side)
            _prepare_device_for_orientation(extension_two, side)
            _prepare_device_for_orientation(device, side)
        End Sub

        ''' <summary>
        ''' Inserts device at position lindex of way index, with EmptyDevice padding of
        ''' _default_extension_padding. The device takes its pen colour from an EmptyDevice already
        ''' in the slot, or else from a neighbour, and Update runs once at the end.
        ''' </summary>
        Public Overridable Sub _installation_at(ByRef _l As LinearArrangement, device As Device, index As UInt16, lindex As UInt16, _external As Boolean, Optional side As FeederSide = FeederSide.One)
            _check_undo()
            Dim e_1 As EmptyDevice = New EmptyDevice(_default_extension_padding)
            Dim e_2 As EmptyDevice = New EmptyDevice(_default_extension_padding)
            Dim place_extension As Boolean = True
            ' An EmptyDevice already in the slot lends its colour, and e_2 is then skipped, so
            ' only e_1 is added next to the device.
            If TypeOf _l.ElementAtOrDefault(index)(lindex) Is EmptyDevice Then
                device._pen_vdcolor = TryCast(_l.ElementAtOrDefault(index)(lindex), EmptyDevice)._pen_vdcolor.Clone
                place_extension = False
            Else
                ' Uses the previous entry's colour, or, at lindex 0, the current first entry's
                ' colour. ConductorExtension and Bridge entries never give their colour. Any
                ' exception while reading neighbours is swallowed, and the device keeps its own
                ' colour.
                Try
                    If _l.ElementAtOrDefault(index).Count >= lindex AndAlso _l.ElementAtOrDefault(index)(lindex - 1) IsNot Nothing Then
                        Dim previous_device As BaseShape = _l.ElementAtOrDefault(index)(lindex - 1)
                        If Not TypeOf previous_device Is ConductorExtension AndAlso Not TypeOf previous_device Is Bridge Then
                            device._pen_vdcolor = _l.ElementAtOrDefault(index)(lindex - 1)._pen_vdcolor.Clone()
                        End If
                    ElseIf _l.ElementAtOrDefault(index).Count > 0 AndAlso lindex = 0 AndAlso _l.ElementAtOrDefault(index)(lindex) IsNot Nothing Then
                        Dim next_device As BaseShape = _l.ElementAtOrDefault(index)(lindex)
                        If Not TypeOf next_device Is ConductorExtension AndAlso Not TypeOf next_device Is Bridge Then
                            device._pen_vdcolor = _l.ElementAtOrDefault(index)(lindex)._pen_vdcolor.Clone()
                        End If
                    End If
                Catch ex As Exception
                End Try
            End If
            ' A Bridge at the slot in a way with more than one entry shifts the insertion point
            ' one step past it. This is checked after the colour has been chosen.
            If TypeOf _l.ElementAtOrDefault(index)(lindex) Is Bridge AndAlso _l.ElementAtOrDefault(index).Count > 1 Then
                lindex += 1
            End If

            e_1._external = _external
            e_2._external = _external
            device._external = _external
            _installation_preparations(e_1, e_2, device, side)

            ' Events stay off until the final insertion of this call, so only that insertion
            ' notifies listeners. Without e_2, the device install is the final one, so events are
            ' re-enabled just before it.
            _l._suppress_event = True
            _install_device_at(_l, e_1, index, lindex, side)
            If Not place_extension Then
                _l._suppress_event = False
            End If
            _install_device_at(_l, device, index, lindex, side)
            ' The padding colours are set after the device is installed, so they match whatever
            ' colour the device ends up with.
            e_1._pen_vdcolor = device._pen_vdcolor.Clone
            e_2._pen_vdcolor = device._pen_vdcolor.Clone
            If place_extension Then
                _l._suppress_event = False
                _install_device_at(_l, e_2, index, lindex, side)
            End If
            Update()
        End Sub

        ''' <summary>
        ''' Appends device to the end of way index with EmptyDevice padding. For an external install
        ''' into a way that ends in a Spare, it instead installs at the Spare's position through
        ''' install_external_device_at, which always targets _external_devices.
        ''' </summary>
        Public Overridable Sub _installation(ByRef _l As LinearArrangement, device As Device, index As UInt16, _external As Boolean, Optional side As FeederSide = FeederSide.One)
            _check_undo()
            Dim e_1 As EmptyDevice = New EmptyDevice(_default_extension_padding)
            Dim e_2 As EmptyDevice = New EmptyDevice(_default_extension_padding)
            ' This is the index of the last entry; the checks below read it as a placeholder.
            Dim placeholder_index = _l.ElementAtOrDefault(index).Count - 1
            'Find spare
            If _external Then
                If TypeOf _l.ElementAtOrDefault(index)(placeholder_index) Is Spare Then
                    install_external_device_at(device, index, placeholder_index, side)
                    Exit Sub
                End If
            End If
            Dim place_extension As Boolean = True
            ' If the way already ends in an EmptyDevice, no leading e_1 is added. e_2 is appended
            ' in every case.
            If TypeOf _l.ElementAtOrDefault(index)(placeholder_index) Is EmptyDevice Then
                place_extension = False
            End If
            e_1._external = _external
            e_2._external = _external
            device._external = _external
            _installation_preparations(e_1, e_2, device, side)
            ' Events are off for e_1 and the device and come back on before e_2, so appending e_2
            ' is the only insertion of this call that raises events.
            _l._suppress_event = True
            If place_extension Then
                _install_device(_l, e_1, index, side)
            End If
            _install_device(_l, device, index, side)
            e_1._pen_vdcolor = device._pen_vdcolor.Clone
            e_2._pen_vdcolor = device._pen_vdcolor.Clone
            _l._suppress_event = False
            _install_device(_l, e_2, index, side)
            Update()
        End Sub

        ''' <summary>
        ''' Removes a trailing EmptyDevice before appending, so repeated installs don't pile up
        ''' padding at the end of the way. It switches events off; _installation switches them back
        ''' on.
        ''' </summary>
        Public Overridable Sub install_device_internal(_l As LinearArrangement, device As Device, index As UInt16, Optional side As FeederSide = FeederSide.One)
            _check_undo()
            _l._suppress_event = True
            Dim c = _l._devices(index).Count
            If c > 0 AndAlso TypeOf _l._devices(index)(c - 1) Is EmptyDevice Then
                _remove_device_at(_l, index, c - 1, side)
            End If
            _installation(_l, device, index, False, side)
        End Sub

        Public Overridable Sub install_device(device As Device, index As UInt16, Optional side As FeederSide = FeederSide.One) Implements Primitives.DeviceManager.install_device
            _check_undo()
            install_device_internal(_devices, device, index, side)
        End Sub

        ''' <summary>
        ''' An EmptyDevice at lindex is removed first, and the device is then inserted there as an
        ''' internal (non-external) device.
        ''' </summary>
        Public Overridable Sub install_device_at_internal(_l As LinearArrangement, device As Device, index As UInt16, lindex As UInt16, Optional side As FeederSide = FeederSide.One)
            _check_undo()
            If TypeOf _l.ElementAtOrDefault(index)(lindex) Is EmptyDevice Then
                _remove_device_at(_l, index, lindex, side)
            End If
            _installation_at(_l, device, index, lindex, False, side)
        End Sub


        Public Overridable Sub install_device_at(device As Device, index As UInt16, lindex As UInt16, Optional side As FeederSide = FeederSide.One) Implements Primitives.DeviceManager.install_device_at
            _check_undo()
            install_device_at_internal(_devices, device, index, lindex, side)
        End Sub

        Public Overridable Sub install_external_device_at_internal(_l As LinearArrangement, device As Device, index As UInt16, lindex As UInt16, Optional side As FeederSide = FeederSide.One)
            _check_undo()
            If TypeOf _l.ElementAtOrDefault(index)(lindex) Is EmptyDevice Then
                _remove_device_at(_l, index, lindex, side)
            End If
            _installation_at(_l, device, index, lindex, True, side)
        End Sub

        ''' <summary>
        ''' When the way contains an Incomer, the external device goes into the slot just before the
        ''' first Incomer. Otherwise it is appended like an internal install, after any trailing
        ''' EmptyDevice is dropped.
        ''' </summary>
        Public Overridable Sub install_external_device_internal(_l As LinearArrangement, device As Device, index As UInt16, Optional side As FeederSide = FeederSide.One)
            _check_undo()
            Dim _lindex As Int32
            ' _lindex is filled by reference with the Incomer's index minus one.
            If _locate_incomer(_l.ElementAtOrDefault(index), index, _lindex, side) Then
                install_external_device_at_internal(_l, device, index, _lindex, side)
                Exit Sub
            End If
            Dim c = _l._devices(index).Count
            If c > 0 AndAlso TypeOf _l._devices(index)(c - 1) Is EmptyDevice Then
                _remove_device_at(_l, index, c - 1, side)
            End If
            _installation(_l, device, index, True, side)
        End Sub


        Public Overridable Sub install_external_device(device As Device, index As UInt16, Optional side As FeederSide = FeederSide.One) Implements Primitives.DeviceManager.install_external_device
            _check_undo()
            install_external_device_internal(_external_devices, device, index, side)
        End Sub

        Public Overridable Sub install_external_device_at(device As Device, index As UInt16, lindex As UInt16, Optional side As FeederSide = FeederSide.One) Implements Primitives.DeviceManager.install_external_device_at
            _check_undo()
            install_external_device_at_internal(_external_devices, device, index, lindex, side)
        End Sub

        ''' <summary>
        ''' Bypasses the padding, colour inheritance and Update steps: the device is only oriented
        ''' and installed.
        ''' </summary>
        Public Overridable Sub install_external_device_no_padding_internal(_l As LinearArrangement, device As Device, index As UInt16, Optional side As FeederSide = FeederSide.One)
            _check_undo()
            _prepare_device_for_orientation(device, side)
            _install_device(_l, device, index, side)
        End Sub

        Public Overridable Sub install_external_device_no_padding(device As Device, index As UInt16, Optional side As FeederSide = FeederSide.One) Implements Primitives.DeviceManager.install_external_device_no_padding
            _check_undo()
            install_external_device_no_padding_internal(_external_devices, device, index, side)
        End Sub

        Public Overridable Sub install_external_device_at_no_padding_internal(_l As LinearArrangement, device As Device, index As UInt16, lindex As UInt16, Optional side As FeederSide = FeederSide.One)
            _check_undo()
            _prepare_device_for_orientation(device, side)
            _install_device_at(_l, device, index, lindex, side)
        End Sub

        Public Overridable Sub install_external_device_at_no_padding(device As Device, index As UInt16, lindex As UInt16, Optional side As FeederSide = FeederSide.One) Implements Primitives.DeviceManager.install_external_device_at_no_padding
            _check_undo()
            install_external_device_at_no_padding_internal(_external_devices, device, index, lindex, side)
        End Sub

        ''' <summary>
        ''' Two removals at lindex - 1: if removal closes the gap, they remove the entry before
        ''' lindex and the one that moves into its place. _removal_needed then decides whether one
        ''' more entry at lindex - 1 goes.
        ''' </summary>
        Public Overridable Sub remove_device_at_internal(_l As LinearArrangement, index As UInt16, lindex As UInt16, Optional side As FeederSide = FeederSide.One)
            _check_undo()
            If lindex > 0 Then
                _remove_device_at(_l, index, lindex - 1, side)
                _remove_device_at(_l, index, lindex - 1, side)
            End If
            If _removal_needed(_l.ElementAtOrDefault(index), lindex) Then
                _remove_device_at(_l, index, lindex - 1, side)
            End If
        End Sub
        ''' <summary>
        ''' Uses _lindex itself as the loop variable, so the caller sees the result. If an Incomer
        ''' is found, _lindex is its index minus one and the result is True. If none is found, the
        ''' result is False and _lindex is left at _list.Count.
        ''' </summary>
        Protected Function _locate_incomer(_list As LinkedList(Of BaseShape), _index As UInt32, ByRef _lindex As Int32, Optional _side As FeederSide = FeederSide.One) As Boolean
            For _lindex = 0 To _list.Count - 1
                If TypeOf _list(_lindex) Is Incomer Then
                    _lindex -= 1
                    Return True
                End If
            Next
            Return False
        End Function

        'R: True if removal is needed
        Protected Function _removal_needed(_list As LinkedList(Of BaseShape), lindex As UInt16)
            ' Within range, the answer is True exactly when the entry at lindex is an EmptyDevice.
            If lindex < _list.Count Then
                If Not TypeOf _list(lindex) Is EmptyDevice Then
                    Return False
                Else
                    Return True
                End If
            Else
                ' Past the end, the entry two before lindex decides: an EmptyDevice or a Bridge
                ' there means True. For example, with three entries and lindex 4, entry 2 is
                ' checked. When lindex is below 2 the answer is True.
                If lindex - 2 >= 0 Then
                    Dim it = _list(lindex - 2)
                    If TypeOf it Is EmptyDevice = False And TypeOf it Is Bridge = False Then
                        Return False
                    Else
                        Return True
                    End If
                Else
                    Return True
                End If
            End If
        End Function

        Public Overridable Sub remove_device_at(index As UInt16, lindex As UInt16, Optional side As FeederSide = FeederSide.One) Implements Primitives.DeviceManager.remove_device_at
            _check_undo()
            remove_device_at_internal(_devices, index, lindex, side)
        End Sub

        Public Overridable Sub remove_external_device_at(index As UInt16, lindex As UInt16, Optional side As FeederSide = FeederSide.One) Implements Primitives.DeviceManager.remove_external_device_at
            _check_undo()
            remove_device_at_internal(_external_devices, index, lindex, side)
        End Sub

        ''' <summary>
        ''' Flips the first label's orientation of the device at (_module, _lindex) and flags the
        ''' device for re-preparation so the change is laid out. CType raises InvalidCastException
        ''' if that entry is not a Device.
        ''' </summary>
        Protected Overridable Sub _change_device_label_orientation_internal(_l As LinearArrangement, _module As UInt32, _lindex As UInt32)
            _check_undo()
            Dim _device As Device = CType(_l.ElementAtOrDefault(CInt(_module))(CInt(_lindex)), Device)
            _device.LabelOneOrientationReversed = Not _device.LabelOneOrientationReversed
            _device._raise_needs_preparation()
        End Sub

        Public Overridable Sub _change_device_label_orientation_at(_module As UInt32, _lindex As UInt32, Optional _side As FeederSide = FeederSide.One) Implements Primitives.DeviceManager._change_device_label_orientation_at
            _check_undo()
            _change_device_label_orientation_internal(_devices, _module, _lindex)
        End Sub

        Public Overridable Sub _change_external_device_label_orientation_at(_module As UInt32, _lindex As UInt32, Optional _side As FeederSide = FeederSide.One) Implements Primitives.DeviceManager._change_external_device_label_orientation_at
            _check_undo()
            _change_device_label_orientation_internal(_external_devices, _module, _lindex)
        End Sub

        ''' <summary>
        ''' Takes the list for way _l from _devices and passes it to Receiver._get_device_label_one
        ''' with position _u.
        ''' </summary>
        Public Overridable Function _get_device_label_at(_l As UInt32, _u As UInt32, Optional _side As FeederSide = FeederSide.One) As LabelProperties
            Return Receiver._get_device_label_one(_devices.ElementAtOrDefault(CInt(_l)), _u)
        End Function

        Public Overridable Function _get_external_device_label_at(_l As UInt32, _u As UInt32, Optional _side As FeederSide = FeederSide.One) As LabelProperties
            Return Receiver._get_device_label_one(_external_devices.ElementAtOrDefault(CInt(_l)), _u)
        End Function
        ''' <summary>
        ''' Resolves way index in _external_devices and forwards its list to the list overload of
        ''' the same name. The side argument is ignored.
        ''' </summary>
        Public Overridable Function _position_cpd(index As UInt16, Optional side As FeederSide = FeederSide.One)
            Return _position_cpd(_external_devices.ElementAtOrDefault(index))
        End Function

        ''' <summary>
        ''' The slot is computed within the external-device list, using the list overload above: for
        ''' example, just after that way's first CPD.
        ''' </summary>
        Public Overridable Function _position_rcd(index As UInt16, Optional side As FeederSide = FeederSide.One)
            Return _position_rcd(_external_devices.ElementAtOrDefault(index))
        End Function

        Public Overridable Function _position_pv_optimiser(index As UInt16, Optional side As FeederSide = FeederSide.One)
            Return _position_pv_optimiser(_external_devices.ElementAtOrDefault(index))
        End Function

        Public Overridable Function _position_gemcreader(index As UInt16, Optional side As FeederSide = FeederSide.One)
            Return _position_gemcreader(_external_devices.ElementAtOrDefault(index))
        End Function

    End Class

End Namespace
