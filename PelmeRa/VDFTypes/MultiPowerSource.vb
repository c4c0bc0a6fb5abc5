' Maintains two coupled device chains for a feeder-pair source: the previous side is held in
' _coupled_devices_a and the next side in _coupled_devices_b, and only the first row of each is
' used. Public install and remove entry points lead into _install_coupled_batch_* and
' _remove_coupled_batch_*. These place each device between EmptyDevice padding entries and then
' call that side's reposition routine. Single-entry helpers hook a device before inserting it and
' unhook it after taking it out, set its owner, flag it for preparation and call Update. Slot
' lookups choose coupled or plain position routines by whether the side's arrangement is reversed,
' and the last methods report connection points, labels, coupler state and side orientation.
Imports System.Runtime.Serialization
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes.Device
Imports PelmeRa.VDFTypes.FeederPair
Imports MiviTro.Geometry
Imports PelmeRa.Layouts

Namespace VDFTypes
    Partial Public Class MultiPowerSource
        Inherits FeederPair
        Implements MultiSource, ISerializable

        ''' <summary>
        ''' Reads the label of entry _u in the first row of the previous-side chain through
        ''' Receiver._get_device_label_one.
        ''' </summary>
        Public Overridable Function _get_coupled_device_label_before_at(_u As UInteger, Optional _side As FeederSide = FeederSide.One) As LabelProperties
            Return Receiver._get_device_label_one(_coupled_devices_a.ElementAtOrDefault(0), _u)
        End Function

        ''' <summary>
        ''' Next-side counterpart: the label of entry _u is read from the first row of
        ''' _coupled_devices_b.
        ''' </summary>
        Public Overridable Function _get_coupled_device_label_after_at(_u As UInteger, Optional _side As FeederSide = FeederSide.One) As LabelProperties
            Return Receiver._get_device_label_one(_coupled_devices_b.ElementAtOrDefault(0), _u)
        End Function

        ''' <summary>
        ''' Removes one entry from row 0 of _list and passes it to _a so the caller's unhook routine
        ''' can detach it. The entry is read before removal because afterwards _index names the
        ''' entry that slid down into its place. _a runs after removal and Update runs last, so the
        ''' refresh sees the shortened row.
        ''' </summary>
        Protected Sub _remove_coupled_device_internal(_list As LayoutDependentArrangement, _index As UInteger, _a As Action(Of Device))
            ' Each mutating method calls _check_undo first, ahead of any change to the rows.
            _check_undo()
            Dim _dev = _list.ElementAtOrDefault(0).ElementAtOrDefault(CInt(_index))
            _list._remove_device_at(0, _index)
            _a(_dev)
            Update()
        End Sub

        ''' <summary>
        ''' Removes a device together with the padding entry in front of it from the next-side row.
        ''' Both calls remove at _index - 1, so the second takes the entry that shifted into that
        ''' slot. Writing E for an EmptyDevice, [E, A, E, D, E] with _index = 3 loses slots 2 and 3,
        ''' leaving [E, A, E]. _index must be at least 1, because 0 - 1 overflows the UInteger.
        ''' </summary>
        Public Sub _remove_coupled_batch_next(_index As UInteger, Optional _remove_last_extension As Boolean = True)
            _check_undo()
            _remove_coupled_device_internal(_coupled_devices_b, _index - 1, AddressOf _unhook_device_next)
            _remove_coupled_device_internal(_coupled_devices_b, _index - 1, AddressOf _unhook_device_next)
        End Sub

        ''' <summary>
        ''' Same two-entry removal as _remove_coupled_batch_next, applied to the previous-side row
        ''' with the previous-side unhook routine.
        ''' </summary>
        Public Sub _remove_coupled_batch_previous(_index As UInteger, Optional _remove_last_extension As Boolean = True)
            _check_undo()
            _remove_coupled_device_internal(_coupled_devices_a, _index - 1, AddressOf _unhook_device_previous)
            _remove_coupled_device_internal(_coupled_devices_a, _index - 1, AddressOf _unhook_device_previous)
        End Sub

        ''' <summary>
        ''' Appends _device after the last entry of row 0. The hook runs before insertion; then the
        ''' device is flagged for preparation, given ref as owner, and Update refreshes the layout.
        ''' </summary>
        Protected Sub _install_coupled_device_on_end(_list As LayoutDependentArrangement, _device As Device, _a As Action(Of Device))
            _check_undo()
            _a(_device)
            _list._install_device_at(_device, 0, _list.ElementAtOrDefault(0).Count)
            _device._raise_needs_preparation()
            _device._owner = ref
            Update()
        End Sub

        ''' <summary>
        ''' Same sequence as _install_coupled_device_on_end, but inserts at _index, shifting the
        ''' entry there and all later ones up by one; an _index equal to the row count appends.
        ''' </summary>
        Protected Sub _install_coupled_device_internal(_list As LayoutDependentArrangement, _device As Device, _index As UInteger, _a As Action(Of Device))
            _check_undo()
            _a(_device)
            _list._install_device_at(_device, 0, _index)
            _device._raise_needs_preparation()
            _device._owner = ref
            Update()
        End Sub

        ''' <summary>
        ''' Builds a padding EmptyDevice sized by _default_extension_padding, orients it with _r,
        ''' and inserts it at _index through _install_coupled_device_internal with hook _a. Padding
        ''' is therefore hooked, owned and refreshed like any real device.
        ''' </summary>
        Protected Sub _install_extension_internal(_list As LayoutDependentArrangement, _index As UInteger, _r As Action(Of Device), _a As Action(Of Device))
            _check_undo()
            Dim _empty = New EmptyDevice(_default_extension_padding)
            _r(_empty)
            _install_coupled_device_internal(_list, _empty, _index, _a)
        End Sub

        ''' <summary>
        ''' Appends one padding entry to the end of the next-side row, using the next-side orient
        ''' and hook routines.
        ''' </summary>
        Protected Sub _install_extension_on_end()
            Dim _list = _coupled_devices_b.ElementAtOrDefault(0)
            _install_extension_internal(_coupled_devices_b, _list.Count, AddressOf _orientate_coupled_device_next, AddressOf _hook_device_next)
        End Sub

        ''' <summary>
        ''' Chooses the isolator slot in the next-side row: the coupled position routine when the
        ''' arrangement is not reversed, otherwise the plain one. _coupled_devices_b must be a
        ''' ReversibleArrangement, or DirectCast throws InvalidCastException.
        ''' </summary>
        Public Function _position_coupled_isolator_next() As UInteger
            If Not DirectCast(_coupled_devices_b, ReversibleArrangement).Reversed Then
                Return _position_coupled_isolator(_coupled_devices_b.ElementAtOrDefault(0))
            Else
                Return _position_isolator(_coupled_devices_b.ElementAtOrDefault(0))
            End If
        End Function

        ''' <summary>
        ''' Same reversal test, but the slot for the sc incomer comes from the cpd position
        ''' routines.
        ''' </summary>
        Public Function _position_coupled_sc_next() As UInteger
            If Not DirectCast(_coupled_devices_b, ReversibleArrangement).Reversed Then
                Return _position_coupled_cpd(_coupled_devices_b.ElementAtOrDefault(0))
            Else
                Return _position_cpd(_coupled_devices_b.ElementAtOrDefault(0))
            End If
        End Function

        ''' <summary>
        ''' Same reversal test, with the slot taken from the conductor position routines.
        ''' </summary>
        Public Function _position_coupled_conductor_next() As UInteger
            If Not DirectCast(_coupled_devices_b, ReversibleArrangement).Reversed Then
                Return _position_coupled_conductor(_coupled_devices_b.ElementAtOrDefault(0))
            Else
                Return _position_conductor(_coupled_devices_b.ElementAtOrDefault(0))
            End If
        End Function

        ''' <summary>
        ''' Same reversal test; the earth slot comes from the rcd position routines.
        ''' </summary>
        Public Function _position_coupled_earth_next() As UInteger
            If Not DirectCast(_coupled_devices_b, ReversibleArrangement).Reversed Then
                Return _position_coupled_rcd(_coupled_devices_b.ElementAtOrDefault(0))
            Else
                Return _position_rcd(_coupled_devices_b.ElementAtOrDefault(0))
            End If
        End Function

        ''' <summary>
        ''' Previous-side counterparts of the four lookups above; each tests _coupled_devices_a for
        ''' reversal instead.
        ''' </summary>
        Public Function _position_coupled_isolator_previous() As UInteger
            If Not DirectCast(_coupled_devices_a, ReversibleArrangement).Reversed Then
                Return _position_coupled_isolator(_coupled_devices_a.ElementAtOrDefault(0))
            Else
                Return _position_isolator(_coupled_devices_a.ElementAtOrDefault(0))
            End If
        End Function

        Public Function _position_coupled_sc_previous() As UInteger
            If Not DirectCast(_coupled_devices_a, ReversibleArrangement).Reversed Then
                Return _position_coupled_cpd(_coupled_devices_a.ElementAtOrDefault(0))
            Else
                Return _position_cpd(_coupled_devices_a.ElementAtOrDefault(0))
            End If
        End Function

        Public Function _position_coupled_earth_previous() As UInteger
            If Not DirectCast(_coupled_devices_a, ReversibleArrangement).Reversed Then
                Return _position_coupled_rcd(_coupled_devices_a.ElementAtOrDefault(0))
            Else
                Return _position_rcd(_coupled_devices_a.ElementAtOrDefault(0))
            End If
        End Function

        Public Function _position_coupled_conductor_previous() As UInteger
            If Not DirectCast(_coupled_devices_a, ReversibleArrangement).Reversed Then
                Return _position_coupled_conductor(_coupled_devices_a.ElementAtOrDefault(0))
            Else
                Return _position_conductor(_coupled_devices_a.ElementAtOrDefault(0))
            End If
        End Function

        Public Sub _install_coupled_device_previous_at(_device As Device, _lindex As UInteger)
            _orientate_coupled_device_previous(_device)
            _install_coupled_device_internal(_coupled_devices_a, _device, _lindex, AddressOf _hook_device_previous)
        End Sub

        Public Sub _install_coupled_device_next_at(_device As Device, _lindex As UInteger)
            _orientate_coupled_device_next(_device)
            _install_coupled_device_internal(_coupled_devices_b, _device, _lindex, AddressOf _hook_device_next)
        End Sub

        ''' <summary>
        ''' Replaces or adds the isolator incomer of type T on the previous side. If a T is found,
        ''' its batch is removed at the found index and the index drops by one, so the new batch
        ''' lands in the freed slot. For [E, A, E, D, E] with index 3, removal leaves [E, A, E] and
        ''' the batch at 2 gives [E, A, E, D', E]. If no T is found, the slot comes from
        ''' _position_coupled_isolator_previous.
        ''' </summary>
        Public Sub _install_coupled_incomer_isolator_previous(Of T As Device)(_device As Device)
            Dim _list = _coupled_devices_a.ElementAtOrDefault(0)
            ' _index is declared as Object, so _index -= 1 is evaluated late bound and the value
            ' is converted when passed to the UInteger parameter of the batch install.
            Dim _index As Object, _lb As LabelProperties
            If Receiver._find_device(Of T)(_list, _index, _lb) Then
                _remove_coupled_batch_previous(_index)
                _index -= 1
            Else
                _index = _position_coupled_isolator_previous()
            End If
            _install_coupled_batch_previous(_device, _index)
        End Sub

        ''' <summary>
        ''' Next-side counterpart of the isolator replacement above, using the next-side batch
        ''' routines and slot lookup.
        ''' </summary>
        Public Sub _install_coupled_incomer_isolator_next(Of T As Device)(_device As Device)
            Dim _list = _coupled_devices_b.ElementAtOrDefault(0)
            Dim _index As Object, _lb As LabelProperties
            If Receiver._find_device(Of T)(_list, _index, _lb) Then
                _remove_coupled_batch_next(_index)
                _index -= 1
            Else
                _index = _position_coupled_isolator_next()
            End If
            _install_coupled_batch_next(_device, _index)
        End Sub

        ''' <summary>
        ''' Looks for a T in the previous-side row and, when found, removes its two-entry batch and
        ''' repositions the remaining entries. _lindex and _label_properties are ByRef, so the
        ''' caller gets what _find_device reported even when nothing is removed.
        ''' </summary>
        Public Sub _remove_coupled_incomer_isolator_previous(Of T As Device)(ByRef _lindex As Object, Optional ByRef _label_properties As LabelProperties = Nothing)
            Dim _receiver = Receiver._find_device(Of T)(_coupled_devices_a.ElementAtOrDefault(0), _lindex, _label_properties)
            If _receiver Then
                _remove_coupled_batch_previous(_lindex)
                _reposition_coupled_devices_previous()
            End If
        End Sub

        ''' <summary>
        ''' Next-side counterpart of the removal above, searching and repositioning
        ''' _coupled_devices_b.
        ''' </summary>
        Public Sub _remove_coupled_incomer_isolator_next(Of T As Device)(ByRef _lindex As Object, Optional ByRef _label_properties As LabelProperties = Nothing)
            Dim _receiver = Receiver._find_device(Of T)(_coupled_devices_b.ElementAtOrDefault(0), _lindex, _label_properties)
            If _receiver Then
                _remove_coupled_batch_next(_lindex)
                _reposition_coupled_devices_next()
            End If
        End Sub

        ''' <summary>
        ''' Same replace-or-add pattern as the isolator installs, with the slot taken from the sc
        ''' lookup when no T is present.
        ''' </summary>
        Public Sub _install_coupled_incomer_sc_previous(Of T As Device)(_device As Device)
            Dim _list = _coupled_devices_a.ElementAtOrDefault(0)
            Dim _index As Object, _lb As LabelProperties
            If Receiver._find_device(Of T)(_list, _index, _lb) Then
                _remove_coupled_batch_previous(_index)
                _index -= 1
            Else
                _index = _position_coupled_sc_previous()
            End If
            _install_coupled_batch_previous(_device, _index)
        End Sub

        Public Sub _install_coupled_incomer_sc_next(Of T As Device)(_device As Device)
            Dim _list = _coupled_devices_b.ElementAtOrDefault(0)
            Dim _index As Object, _lb As LabelProperties
            If Receiver._find_device(Of T)(_list, _index, _lb) Then
                _remove_coupled_batch_next(_index)
                _index -= 1
            Else
                _index = _position_coupled_sc_next()
            End If
            _install_coupled_batch_next(_device, _index)
        End Sub

        ''' <summary>
        ''' The sc removals follow the isolator removal pattern exactly, on the matching side.
        ''' </summary>
        Public Sub _remove_coupled_incomer_sc_previous(Of T As Device)(ByRef _lindex As Object, Optional ByRef _label_properties As LabelProperties = Nothing)
            Dim _receiver = Receiver._find_device(Of T)(_coupled_devices_a.ElementAtOrDefault(0), _lindex, _label_properties)
            If _receiver Then
                _remove_coupled_batch_previous(_lindex)
                _reposition_coupled_devices_previous()
            End If
        End Sub

        Public Sub _remove_coupled_incomer_sc_next(Of T As Device)(ByRef _lindex As Object, Optional ByRef _label_properties As LabelProperties = Nothing)
            Dim _receiver = Receiver._find_device(Of T)(_coupled_devices_b.ElementAtOrDefault(0), _lindex, _label_properties)
            If _receiver Then
                _remove_coupled_batch_next(_lindex)
                _reposition_coupled_devices_next()
            End If
        End Sub

        ''' <summary>
        ''' Replace-or-add for the rcd incomer; without an existing T the slot comes from the earth
        ''' lookup.
        ''' </summary>
        Public Sub _install_coupled_incomer_rcd_previous(Of T As Device)(_device As Device)
            Dim _list = _coupled_devices_a.ElementAtOrDefault(0)
            Dim _index As Object, _lb As LabelProperties
            If Receiver._find_device(Of T)(_list, _index, _lb) Then
                _remove_coupled_batch_previous(_index)
                _index -= 1
            Else
                _index = _position_coupled_earth_previous()
            End If
            _install_coupled_batch_previous(_device, _index)
        End Sub

        Public Sub _install_coupled_incomer_rcd_next(Of T As Device)(_device As Device)
            Dim _list = _coupled_devices_b.ElementAtOrDefault(0)
            Dim _index As Object, _lb As LabelProperties
            If Receiver._find_device(Of T)(_list, _index, _lb) Then
                _remove_coupled_batch_next(_index)
                _index -= 1
            Else
                _index = _position_coupled_earth_next()
            End If
            _install_coupled_batch_next(_device, _index)
        End Sub

        Public Sub _remove_coupled_incomer_rcd_previous(Of T As Device)(ByRef _lindex As Object, Optional ByRef _label_properties As LabelProperties = Nothing)
            Dim _receiver = Receiver._find_device(Of T)(_coupled_devices_a.ElementAtOrDefault(0), _lindex, _label_properties)
            If _receiver Then
                _remove_coupled_batch_previous(_lindex)
                _reposition_coupled_devices_previous()
            End If
        End Sub

        Public Sub _remove_coupled_incomer_rcd_next(Of T As Device)(ByRef _lindex As Object, Optional ByRef _label_properties As LabelProperties = Nothing)
            Dim _receiver = Receiver._find_device(Of T)(_coupled_devices_b.ElementAtOrDefault(0), _lindex, _label_properties)
            If _receiver Then
                _remove_coupled_batch_next(_lindex)
                _reposition_coupled_devices_next()
            End If
        End Sub

        ''' <summary>
        ''' Replace-or-add for a conductor, using the conductor lookup when no T is present.
        ''' </summary>
        Public Sub _install_coupled_conductor_previous(Of T As Device)(_device As Device)
            Dim _list = _coupled_devices_a.ElementAtOrDefault(0)
            Dim _index As Object, _lb As LabelProperties
            If Receiver._find_device(Of T)(_list, _index, _lb) Then
                _remove_coupled_batch_previous(_index)
                _index -= 1
            Else
                _index = _position_coupled_conductor_previous()
            End If
            _install_coupled_batch_previous(_device, _index)
        End Sub

        Public Sub _install_coupled_conductor_next(Of T As Device)(_device As Device)
            Dim _list = _coupled_devices_b.ElementAtOrDefault(0)
            Dim _index As Object, _lb As LabelProperties
            If Receiver._find_device(Of T)(_list, _index, _lb) Then
                _remove_coupled_batch_next(_index)
                _index -= 1
            Else
                _index = _position_coupled_conductor_next()
            End If
            _install_coupled_batch_next(_device, _index)
        End Sub

        Public Sub _remove_coupled_conductor_previous(Of T As Device)(ByRef _lindex As Object, Optional ByRef _label_properties As LabelProperties = Nothing)
            Dim _receiver = Receiver._find_device(Of T)(_coupled_devices_a.ElementAtOrDefault(0), _lindex, _label_properties)
            If _receiver Then
                _remove_coupled_batch_previous(_lindex)
                _reposition_coupled_devices_previous()
            End If
        End Sub

        Public Sub _remove_coupled_conductor_next(Of T As Device)(ByRef _lindex As Object, Optional ByRef _label_properties As LabelProperties = Nothing)
            Dim _receiver = Receiver._find_device(Of T)(_coupled_devices_b.ElementAtOrDefault(0), _lindex, _label_properties)
            If _receiver Then
                _remove_coupled_batch_next(_lindex)
                _reposition_coupled_devices_next()
            End If
        End Sub

        ''' <summary>
        ''' Prepares the next-side arrangement through _initialize_b without adding any padding.
        ''' </summary>
        Public Sub _initialize_next_array()
            _check_undo()
            _initialize_b()
        End Sub

        ''' <summary>
        ''' Prepares the previous-side arrangement, seeds it with one padding entry at slot 0 and
        ''' repositions it.
        ''' </summary>
        Public Sub _initialize_previous_array()
            _check_undo()
            _initialize_a()
            _install_extension_internal(_coupled_devices_a, 0, AddressOf _orientate_coupled_device_previous, AddressOf _hook_device_previous)
            _reposition_coupled_devices_previous()
        End Sub

        ''' <summary>
        ''' Inserts _device at _index with padding on both sides, adding each EmptyDevice only where
        ''' that neighbour is not already padding. The first extension goes in at _index unless that
        ''' entry is an EmptyDevice, and the device inserted at the same _index pushes it after the
        ''' device. The last extension goes in at _index unless entry _index - 1 is an EmptyDevice.
        ''' An empty row with _index 0 gives [E, D, E]; [E, A, E] with _index 2 gives [E, A, E, D,
        ''' E].
        ''' </summary>
        Public Sub _install_coupled_batch_next(_device As Device, _index As UInteger)
            _check_undo()
            _install_first_extension(_coupled_devices_b, _index, AddressOf _orientate_coupled_device_next, AddressOf _hook_device_next)
            ' Orientation is applied before insertion, so the device is already oriented when its
            ' hook and Update run.
            _orientate_coupled_device_next(_device)
            _install_coupled_device_internal(_coupled_devices_b, _device, _index, AddressOf _hook_device_next)
            _install_last_extension(_coupled_devices_b, _index, AddressOf _orientate_coupled_device_next, AddressOf _hook_device_next)
            ' Repositioning runs once after all three inserts, so the positions take both padding
            ' entries into account.
            _reposition_coupled_devices_next()
        End Sub
        ''' <summary>
        ''' Previous-side version of _install_coupled_batch_next, with the same padding rules
        ''' applied to _coupled_devices_a.
        ''' </summary>
        Public Sub _install_coupled_batch_previous(_device As Device, _index As UInteger)
            _check_undo()
            Dim _d = _previous_from_orientation(_orientation)
            _install_first_extension(_coupled_devices_a, _index, AddressOf _orientate_coupled_device_previous, AddressOf _hook_device_previous)
            _orientate_coupled_device_previous(_device)
            _install_coupled_device_internal(_coupled_devices_a, _device, _index, AddressOf _hook_device_previous)
            _install_last_extension(_coupled_devices_a, _index, AddressOf _orientate_coupled_device_previous, AddressOf _hook_device_previous)
            _reposition_coupled_devices_previous()
        End Sub

        ''' <summary>
        ''' ElementAtOrDefault yields Nothing when _index is at or past the row length, and Nothing
        ''' is not an EmptyDevice, so padding is always added at the end of a row.
        ''' </summary>
        Protected Sub _install_first_extension(_list As LayoutDependentArrangement, _index As UInteger, _r As Action(Of Device), _a As Action(Of Device))
            _check_undo()
            Dim _dev = _list.ElementAtOrDefault(0).ElementAtOrDefault(CInt(_index))
            If TypeOf _dev Is EmptyDevice Then Return
            _install_extension_internal(_list, _index, _r, _a)
        End Sub

        ''' <summary>
        ''' At _index 0 there is no preceding entry, so padding is always added there; AndAlso stops
        ''' _index - 1 from being evaluated in that case.
        ''' </summary>
        Protected Sub _install_last_extension(_list As LayoutDependentArrangement, _index As UInteger, _r As Action(Of Device), _a As Action(Of Device))
            _check_undo()
            Dim _l = _list.ElementAtOrDefault(0)
            If _index > 0 AndAlso TypeOf _l.ElementAtOrDefault(CInt(_index - 1)) Is EmptyDevice Then Return
            _install_extension_internal(_list, _index, _r, _a)
        End Sub

        ''' <summary>
        ''' Places _device on the next side just before a Switch when one is found, by taking one
        ''' off the found index. Without a Switch, the batch goes at whatever index _find_device
        ''' leaves in _index.
        ''' </summary>
        Public Sub _install_device_next(_device As Device)
            _check_undo()
            Dim list = _coupled_devices_b.ElementAtOrDefault(0)
            Dim _index As UInteger, _lb As LabelProperties
            If Receiver._find_device(Of Switch)(list, _index, _lb) Then _index -= 1
            _install_coupled_batch_next(_device, _index)
        End Sub

        ''' <summary>
        ''' Appends on the previous side: the row's count is the slot past the last entry.
        ''' </summary>
        Public Sub _install_device_previous(_device As Device)
            _check_undo()
            Dim _c = _coupled_devices_a.ElementAtOrDefault(0).Count
            _install_coupled_batch_previous(_device, _c)
        End Sub

        ''' <summary>
        ''' The explicit-slot overloads skip any lookup and insert the batch at _u directly.
        ''' </summary>
        Public Sub _install_device_next(_device As Device, _u As UInteger)
            _check_undo()
            _install_coupled_batch_next(_device, _u)
        End Sub

        Public Sub _install_device_previous(_device As Device, _u As UInteger)
            _check_undo()
            _install_coupled_batch_previous(_device, _u)
        End Sub

        ''' <summary>
        ''' Takes the arrangement's first connection point and maps it through _ecs_transform_full
        ''' into the gPoint returned to callers.
        ''' </summary>
        Protected Function _connection_coupler_devices(_coupler_devices As LayoutDependentArrangement) As gPoint
            Return _ecs_transform_full(_coupler_devices._connections(0))
        End Function

        Public Function _next_position() As gPoint
            Return _connection_coupler_devices(_coupled_devices_b)
        End Function

        ''' <summary>
        ''' The previous side may be empty; in that case its connection point is replaced by
        ''' _default_connection_previous, transformed the same way. The next side has no such
        ''' fallback.
        ''' </summary>
        Public Function _previous_position() As gPoint
            Return If(_coupled_devices_a.ElementAtOrDefault(0).Count > 0, _connection_coupler_devices(_coupled_devices_a), _ecs_transform_full(_default_connection_previous()))
        End Function

        ''' <summary>
        ''' True when an OpenCoupler is present in the next-side row; the found index and label are
        ''' discarded.
        ''' </summary>
        Public Function _right_switch_open() As Boolean
            Dim _list = _coupled_devices_b.ElementAtOrDefault(0)
            Dim _index As UInteger, _lb As LabelProperties
            Return Receiver._find_device(Of OpenCoupler)(_list, _index, _lb)
        End Function

        ''' <summary>
        ''' Side orientation is fixed: the next-side coupler always reports Algo._right and the
        ''' previous-side coupler Algo._left, whatever value _r held.
        ''' </summary>
        Public Sub _refresh_orientation_coupler_b(ByRef _r As Algo.Relative)
            _r = Algo._right
        End Sub

        Public Sub _refresh_orientation_coupler_a(ByRef _r As Algo.Relative)
            _r = Algo._left
        End Sub
    End Class
End Namespace
