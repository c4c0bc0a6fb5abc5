' FeederPair adds a second side (FeederSide.Two) to the mixed feeder it inherits from, and keeps
' that side's devices, external devices and conductor extensions in separate arrangements:
' _devices_b, _external_devices_b and _conductor_extensions_b. Nearly every override here sends
' FeederSide.One to MyBase and handles side Two itself against the matching _b arrangement.
' Side-two installs hook handlers through _hook_handlers_b, and side-two removals unhook them
' through _unhook_handlers_b. Most mutators call _check_undo before changing anything.
' _copy_devices_at moves or clones a whole position from another DeviceManager into a side-two
' position and fixes its connection points afterwards.
Imports System.Runtime.Serialization
Imports ElectricalOMCustomVDFObjects
Imports PelmeRa.MiviTroExtensions
Imports MiviTro.Geometry
Imports MiviTro.Serialize

Namespace VDFTypes

Partial Public Class FeederPair
	Inherits MixedFeeder
	Implements ISerializable, IEnumerable(Of gPoint)

#Region "Attributes"

#End Region

#Region "Interface Methods"

	''' <summary>
	''' Side One goes to the base with _indexes_normalized forced to False. Side Two fills position
	''' new_index in three passes, in this order: devices, then conductor extensions, then external
	''' devices. Each pass picks a source arrangement, reads the collapsed store or the live list,
	''' optionally clones and prepares each device, and installs it. Connection points are then
	''' either recomputed by repositioning or cloned from the source. When copy is False, the source
	''' position is emptied only after all three passes have read it.
	''' </summary>
	Public Overrides Sub _copy_devices_at(ByVal other_feeder As Primitives.DeviceManager, ByVal index As UInteger, ByVal new_index As UInteger, Optional ByVal side As FeederSide = FeederSide.One, Optional ByVal new_side As FeederSide = FeederSide.One, Optional copy As Boolean = False, Optional ByVal _reposition As Boolean = True, Optional ByVal _prepare_devices As Boolean = True, Optional ByVal _indexes_normalized As Boolean = False)
		_check_undo()
		If new_side = FeederSide.One Then
			MyBase._copy_devices_at(other_feeder, index, new_index, side, new_side, copy, _reposition, _prepare_devices, _indexes_normalized:=False)
		Else
			' _index addresses positions inside the source arrangements. It is normalized only
			' when the source is side One and the caller has not already normalized it. A side-two
			' source uses index unchanged.
			Dim _index As UInteger = index
			If Not _indexes_normalized AndAlso side = FeederSide.One Then
				_index = other_feeder._normalize_index(index)
			End If
			Dim _top = Layouts.Algo._top
			Dim _l As LinearArrangement
			Dim _d As LinkedList(Of BaseShape)

			' Typing the source as Object makes _c._devices_b and the other _b members late-bound
			' lookups resolved at run time, so a side-two source must expose those members.
			Dim _c As Object = other_feeder

			' Clearing the target first goes through _remove_all_devices_internal with
			' _remove_base True. That also drops any bridge and the conductor extensions at
			' new_index before anything new is installed.
			_remove_all_devices(new_index, new_side)

			Dim dev As Device

			If side = FeederSide.One Then
				_l = other_feeder.AltDevices(index, _indexes_normalized)
			Else
				_l = _c._devices_b
			End If

			' Events from _devices stay suppressed only for the device pass and are restored
			' before the conductor-extension pass starts.
			_devices._suppress_event = True

			' A collapsed position keeps its devices in _store rather than _devices, so both the
			' Collapsed check and the read use the same _index.
			If _l.Collapsed(_index) Then
				_d = _l._store(_index)
			Else
				_d = _l._devices(_index)
			End If
			' When copy is False, the same Device instances move to the target. The queued install
			' hooks the side-two handlers and raises needs-preparation for each one.
			For Each dev In _d
				If copy Then
					dev = CType(dev.Clone(), Device)
				End If
				If _prepare_devices Then
					_prepare_device_for_orientation(dev, new_side)
				End If
				_install_device_q(_devices_b, dev, new_index, new_side)
			Next
			' The connection is cloned so that source and target do not share one gPoint, which a
			' later change on either side would otherwise move for both.
			If Not _reposition Then
				_devices_b._connections(new_index) = CType(_l._connections(_index).Clone(), gPoint)
			End If

			_devices._suppress_event = False

			If side = FeederSide.One Then
				_l = other_feeder.AltConductorExtensions(index, _indexes_normalized)
			Else
				_l = _c._conductor_extensions_b
			End If

			If _l.Collapsed(_index) Then
				_d = _l._store(_index)
			Else
				_d = _l._devices(_index)
			End If
			' Existing extensions at the target are removed before installing, so the extensions
			' read from the source are not appended to old ones.
			_remove_conductor_extensions(new_index, new_side)
			For Each dev In _d
				If copy Then
					dev = CType(dev.Clone(), Device)
				End If
				If _prepare_devices Then
					_prepare_device_for_orientation(dev, new_side)
				End If
				' On side Two this queues the extension through _conductor_extensions_b._Q; unlike
				' devices, no side-two handlers are hooked.
				_install_conductor_extension(dev, new_index, new_side)
			Next
			If Not _reposition Then
				_conductor_extensions_b._connections(new_index) = CType(_l._connections(_index).Clone(), gPoint)
			End If

			If side = FeederSide.One Then
				_l = other_feeder.AltExternalDevices(index, _indexes_normalized)
			Else
				_l = _c._external_devices_b
			End If

			If _l.Collapsed(_index) Then
				_d = _l._store(_index)
			Else
				_d = _l._devices(_index)
			End If
			For Each dev In _d
				If copy Then
					dev = CType(dev.Clone(), Device)
				End If
				If _prepare_devices Then
					_prepare_device_for_orientation(dev, new_side)
				End If
				_install_device_q(_external_devices_b, dev, new_index, new_side)
			Next
			' With repositioning, the external connections are reset and each of the three
			' arrangements recomputes its layout at new_index. The devices arrangement is
			' repositioned with its own events suppressed. Without repositioning, only the
			' external connection is still missing, because the other two were cloned after their
			' passes.
			If _reposition Then
				_reset_connections_external_devices(new_index, new_side)
				_devices_b._suppress_event = True
				_devices_b._reposition(new_index)
				_devices_b._suppress_event = False
				_conductor_extensions_b._reposition(new_index)
				_external_devices_b._reposition(new_index)
			Else
				_external_devices_b._connections(new_index) = CType(_l._connections(_index).Clone(), gPoint)
			End If

			' This runs last because the three passes above still read the source lists. The
			' removal uses the caller's index and side, not _index.
			If Not copy Then
				other_feeder._remove_all_devices(index, side)
			End If

			' A single update after all three passes and any source removal.
			_do_update()
		End If
	End Sub

	''' <remarks>
	''' This method was added to allow handling  label orientation changes.
	''' </remarks>
	Public Overrides Sub _change_device_label_orientation_at(_module As UInteger, _lindex As UInteger, Optional ByVal _side As FeederSide = FeederSide.One)
		' Side Two records undo here before changing labels through the shared helper on
		' _devices_b; for side One, undo handling is left to the base.
		If _side = FeederSide.One Then
			MyBase._change_device_label_orientation_at(_module, _lindex, _side)
		Else
			_check_undo()
			_change_device_label_orientation_internal(_devices_b, _module, _lindex)
		End If
	End Sub

	''' <remarks>
	''' This method was added to allow handling  label orientation changes.
	''' </remarks>
	Public Overrides Sub _change_external_device_label_orientation_at(_module As UInteger, _lindex As UInteger, Optional ByVal _side As FeederSide = FeederSide.One)
		If _side = FeederSide.One Then
			MyBase._change_external_device_label_orientation_at(_module, _lindex, _side)
		Else
			_check_undo()
			_change_device_label_orientation_internal(_external_devices_b, _module, _lindex)
		End If
	End Sub

	''' <summary>
	''' On side Two, ElementAtOrDefault hands Receiver._get_device_label_one the device list of
	''' position _l, or Nothing when _l is beyond the last position, together with the device index
	''' _u.
	''' </summary>
	Public Overridable Function _get_device_label_at(_l As UInteger, _u As UInteger, Optional ByVal _side As FeederSide = FeederSide.One) As LabelProperties
		If _side = FeederSide.One Then
			Return MyBase._get_device_label_at(_l, _u, _side)
		Else
			Return Receiver._get_device_label_one(_devices_b.ElementAtOrDefault(CInt(_l)), _u)
		End If
	End Function

	''' <summary>
	''' Same lookup as _get_device_label_at, but reading the side-two external devices of position
	''' _l.
	''' </summary>
	Public Overridable Function _get_external_device_label_at(ByVal _l As UInteger, ByVal _u As UInteger, Optional _side As FeederSide = FeederSide.One) As LabelProperties
		If _side = FeederSide.One Then
			Return MyBase._get_external_device_label_at(_l, _u, _side)
		Else
			Return Receiver._get_device_label_one(_external_devices_b.ElementAtOrDefault(CInt(_l)), _u)
		End If
	End Function

	''' <summary>
	''' On side Two, the external device list of the position is passed to the overload that takes a
	''' list. ElementAtOrDefault gives Nothing for an index past the end rather than throwing.
	''' </summary>
	Public Overrides Function _position_cpd(ByVal index As UShort, Optional ByVal side As FeederSide = FeederSide.One) As Object
		If side = FeederSide.One Then
			Return MyBase._position_cpd(index)
		Else
			Return _position_cpd(_external_devices_b.ElementAtOrDefault(index))
		End If
	End Function

	''' <summary>
	''' Same dispatch as _position_cpd, resolving the position through the overload that takes the
	''' side-two external device list.
	''' </summary>
	Public Overrides Function _position_rcd(ByVal index As UShort, Optional ByVal side As FeederSide = FeederSide.One) As Object
		If side = FeederSide.One Then
			Return MyBase._position_rcd(index)
		Else
			Return _position_rcd(_external_devices_b.ElementAtOrDefault(index))
		End If
	End Function

	''' <summary>
	''' Same dispatch as _position_cpd, resolving the position through the overload that takes the
	''' side-two external device list.
	''' </summary>
	Public Overrides Function _position_gemcreader(ByVal index As UShort, Optional ByVal side As FeederSide = FeederSide.One) As Object
		If side = FeederSide.One Then
			Return MyBase._position_gemcreader(index)
		Else
			Return _position_gemcreader(_external_devices_b.ElementAtOrDefault(index))
		End If
	End Function

	''' <summary>
	''' Side-two devices are always laid out with Layouts.Algo._top, whatever the device's earlier
	''' layout was; side One keeps the base orientation logic.
	''' </summary>
	Public Overrides Sub _prepare_device_for_orientation(ByVal device As Device, Optional ByVal side As FeederSide = FeederSide.One)
		_check_undo()
		If side = FeederSide.One Then
			MyBase._prepare_device_for_orientation(device)
		Else
			device._layout_dependents_figure(Layouts.Algo._top)
		End If
	End Sub

	''' <summary>
	''' Public entry for side Two; it appends to _devices_b through install_device_internal, passing
	''' the side along.
	''' </summary>
	Public Overrides Sub install_device(ByVal device As Device, ByVal index As UShort, Optional ByVal side As FeederSide = FeederSide.One)
		_check_undo()
		If side = FeederSide.One Then
			MyBase.install_device(device, index)
		Else
			install_device_internal(_devices_b, device, index, side)
		End If
	End Sub

	''' <summary>
	''' Like install_device, but inserts at a given device index lindex inside position index.
	''' </summary>
	Public Overrides Sub install_device_at(ByVal device As Device, ByVal index As UShort, ByVal lindex As UShort, Optional ByVal side As FeederSide = FeederSide.One)
		_check_undo()
		If side = FeederSide.One Then
			MyBase.install_device_at(device, index, lindex)
		Else
			install_device_at_internal(_devices_b, device, index, lindex, side)
		End If
	End Sub

	''' <summary>
	''' Side-two external devices go to _external_devices_b rather than _devices_b.
	''' </summary>
	Public Overrides Sub install_external_device(ByVal device As Device, ByVal index As UShort, Optional ByVal side As FeederSide = FeederSide.One)
		_check_undo()
		If side = FeederSide.One Then
			MyBase.install_external_device(device, index)
		Else
			install_external_device_internal(_external_devices_b, device, index, side)
		End If
	End Sub

	''' <summary>
	''' Positional insert into _external_devices_b at device index lindex of position index.
	''' </summary>
	Public Overrides Sub install_external_device_at(ByVal device As Device, ByVal index As UShort, ByVal lindex As UShort, Optional ByVal side As FeederSide = FeederSide.One)
		_check_undo()
		If side = FeederSide.One Then
			MyBase.install_external_device_at(device, index, lindex)
		Else
			install_external_device_at_internal(_external_devices_b, device, index, lindex, side)
		End If
	End Sub

	''' <summary>
	''' No-padding variant for side Two; it delegates to the matching _internal helper on
	''' _external_devices_b.
	''' </summary>
	Public Overrides Sub install_external_device_no_padding(device As Device, index As UShort, Optional ByVal side As FeederSide = FeederSide.One)
		_check_undo()
		If side = FeederSide.One Then
			MyBase.install_external_device_no_padding(device, index)
		Else
			install_external_device_no_padding_internal(_external_devices_b, device, index, side)
		End If
	End Sub

	''' <summary>
	''' No-padding positional insert for side Two, delegating to the matching _internal helper on
	''' _external_devices_b.
	''' </summary>
	Public Overrides Sub install_external_device_at_no_padding(device As Device, index As UShort, lindex As UShort, Optional ByVal side As FeederSide = FeederSide.One)
		_check_undo()
		If side = FeederSide.One Then
			MyBase.install_external_device_at_no_padding(device, index, lindex)
		Else
			install_external_device_at_no_padding_internal(_external_devices_b, device, index, lindex, side)
		End If
	End Sub

	''' <summary>
	''' Side Two removes through remove_device_at_internal on _devices_b.
	''' </summary>
	Public Overrides Sub remove_device_at(ByVal index As UShort, ByVal lindex As UShort, Optional ByVal side As FeederSide = FeederSide.One)
		_check_undo()
		If side = FeederSide.One Then
			MyBase.remove_device_at(index, lindex)
		Else
			remove_device_at_internal(_devices_b, index, lindex, side)
		End If
	End Sub

	''' <summary>
	''' Uses the same internal removal helper as remove_device_at, but against _external_devices_b.
	''' </summary>
	Public Overrides Sub remove_external_device_at(ByVal index As UShort, ByVal lindex As UShort, Optional ByVal side As FeederSide = FeederSide.One)
		_check_undo()
		If side = FeederSide.One Then
			MyBase.remove_external_device_at(index, lindex)
		Else
			remove_device_at_internal(_external_devices_b, index, lindex, side)
		End If
	End Sub

	''' <summary>
	''' The arrangement comes from the caller. On side Two, the device is added, then hooked to the
	''' side-two handlers, then asked to raise needs-preparation, so that listeners are attached
	''' before the event fires.
	''' </summary>
	Public Overrides Sub _install_device(ByVal _l As LinearArrangement, ByVal device As Device, ByVal index As UShort, Optional ByVal side As FeederSide = FeederSide.One)
		_check_undo()
		If side = FeederSide.One Then
			MyBase._install_device(_l, device, index, side)
		Else
			_install_device_internal(_l, device, index)
			_hook_handlers_b(device)
			device._raise_needs_preparation()
		End If
	End Sub

	''' <summary>
	''' This overload has no arrangement parameter; for side Two it forwards to the
	''' arrangement-taking overload with _devices_b.
	''' </summary>
	Public Overrides Sub _install_device_q(ByVal device As Device, ByVal index As UShort, Optional ByVal side As FeederSide = FeederSide.One)
		_check_undo()
		If side = FeederSide.One Then
			MyBase._install_device_q(device, index)
		Else
			_install_device_q(_devices_b, device, index, side)
		End If
	End Sub

	''' <summary>
	''' Forwards to the arrangement-taking queued install with _external_devices_b.
	''' </summary>
	Public Overrides Sub _install_external_device_q(ByVal device As Device, ByVal index As UShort, Optional ByVal side As FeederSide = FeederSide.One)
		_check_undo()
		If side = FeederSide.One Then
			MyBase._install_external_device_q(device, index)
		Else
			_install_device_q(_external_devices_b, device, index, side)
		End If
	End Sub

	''' <summary>
	''' Queued counterpart of _install_device: it adds through _install_device_internal_q, then
	''' hooks and raises needs-preparation in the same order.
	''' </summary>
	Public Overrides Sub _install_device_q(ByVal _l As LinearArrangement, ByVal device As Device, ByVal index As UShort, Optional ByVal side As FeederSide = FeederSide.One)
		_check_undo()
		If side = FeederSide.One Then
			MyBase._install_device_q(_l, device, index)
		Else
			_install_device_internal_q(_l, device, index)
			_hook_handlers_b(device)
			device._raise_needs_preparation()
		End If
	End Sub

	''' <summary>
	''' Positional counterpart: it inserts at lindex, then hooks the side-two handlers and raises
	''' needs-preparation.
	''' </summary>
	Public Overrides Sub _install_device_at(ByVal _l As LinearArrangement, ByVal device As Device, ByVal index As UShort, ByVal lindex As UShort, Optional ByVal side As FeederSide = FeederSide.One)
		_check_undo()
		If side = FeederSide.One Then
			MyBase._install_device_at(_l, device, index, lindex, side)
		Else
			_install_device_at_internal(_l, device, index, lindex)
			_hook_handlers_b(device)
			device._raise_needs_preparation()
		End If
	End Sub

	''' <summary>
	''' Both lookups use ElementAtOrDefault, so a missing position or device index gives Nothing and
	''' nothing is removed. Handlers are unhooked before removal, so the detached device no longer
	''' reports to this feeder.
	''' </summary>
	Public Overrides Sub _remove_device_at(ByVal _l As LinearArrangement, ByVal index As UShort, ByVal lindex As UShort, Optional ByVal side As FeederSide = FeederSide.One)
		_check_undo()
		If side = FeederSide.One Then
			MyBase._remove_device_at(_l, index, lindex, side)
		Else
			Dim device As Device = _l.ElementAtOrDefault(index).ElementAtOrDefault(lindex)
			If device IsNot Nothing Then
				_unhook_handlers_b(device)
				_l._remove_device_at(index, lindex)
			End If
		End If
	End Sub

	''' <summary>
	''' Side-two extensions are queued with _Q and get no handler hooks.
	''' </summary>
	Public Overrides Sub _install_conductor_extension(ByVal _extension As Device, ByVal index As UInteger, Optional ByVal side As FeederSide = FeederSide.One)
		_check_undo()
		If side = FeederSide.One Then
			MyBase._install_conductor_extension(_extension, index)
		Else
			_conductor_extensions_b._Q(_extension, index)
		End If
	End Sub

	''' <summary>
	''' Forwards side Two to the arrangement-taking overload with _devices_b, which does the
	''' hooking.
	''' </summary>
	Public Overrides Sub _install_device(ByVal device As Device, ByVal index As UShort, Optional ByVal side As FeederSide = FeederSide.One)
		_check_undo()
		If side = FeederSide.One Then
			MyBase._install_device(device, index)
		Else
			_install_device(_devices_b, device, index, side)
		End If
	End Sub

	''' <summary>
	''' Forwards side Two to the positional arrangement overload with _devices_b.
	''' </summary>
	Public Overrides Sub _install_device_at(ByVal device As Device, ByVal index As UShort, ByVal lindex As UShort, Optional ByVal side As FeederSide = FeederSide.One)
		_check_undo()
		If side = FeederSide.One Then
			MyBase._install_device_at(device, index, lindex)
		Else
			_install_device_at(_devices_b, device, index, lindex, side)
		End If
	End Sub

	''' <summary>
	''' Forwards side Two to the arrangement overload with _external_devices_b.
	''' </summary>
	Public Overrides Sub _install_external_device(ByVal device As Device, ByVal index As UShort, Optional ByVal side As FeederSide = FeederSide.One)
		_check_undo()
		If side = FeederSide.One Then
			MyBase._install_external_device(device, index)
		Else
			_install_device(_external_devices_b, device, index, side)
		End If
	End Sub

	''' <summary>
	''' Forwards side Two to the positional arrangement overload with _external_devices_b.
	''' </summary>
	Public Overrides Sub _install_external_device_at(ByVal device As Device, ByVal index As UShort, ByVal lindex As UShort, Optional ByVal side As FeederSide = FeederSide.One)
		_check_undo()
		If side = FeederSide.One Then
			MyBase._install_external_device_at(device, index, lindex)
		Else
			_install_device_at(_external_devices_b, device, index, lindex, side)
		End If
	End Sub

	''' <summary>
	''' Forwards side Two to the arrangement overload with _devices_b, which unhooks before
	''' removing.
	''' </summary>
	Public Overrides Sub _remove_device_at(ByVal index As UShort, ByVal lindex As UShort, Optional ByVal side As FeederSide = FeederSide.One)
		_check_undo()
		If side = FeederSide.One Then
			MyBase._remove_device_at(index, lindex)
		Else
			_remove_device_at(_devices_b, index, lindex, side)
		End If
	End Sub

	''' <summary>
	''' Forwards side Two to the arrangement overload with _external_devices_b.
	''' </summary>
	Public Overrides Sub _remove_external_device_at(ByVal index As UShort, ByVal lindex As UShort, Optional ByVal side As FeederSide = FeederSide.One)
		_check_undo()
		If side = FeederSide.One Then
			MyBase._remove_external_device_at(index, lindex)
		Else
			_remove_device_at(_external_devices_b, index, lindex, side)
		End If
	End Sub

	''' <summary>
	''' Read-only, so there is no undo check, and side One reads _external_devices directly rather
	''' than calling MyBase. _index_spare yields -1 when no spare is found. For example, a spare at
	''' device index 2 gives 2, so the result is True, while -1 gives False.
	''' </summary>
	Public Overrides Function _check_spare_exists(ByVal index As UInteger, Optional ByVal side As FeederSide = FeederSide.One) As Boolean
		Dim _i As Integer
		If side = FeederSide.Two Then
			_i = _index_spare(_external_devices_b.ElementAtOrDefault(CInt(index)), index, side)
		Else
			_i = _index_spare(_external_devices.ElementAtOrDefault(CInt(index)), index, side)
		End If
		If _i > -1 Then
			Return True
		Else
			Return False
		End If
	End Function

	''' <summary>
	''' Side Two uses _remove_spare_internal on the side-two external devices.
	''' </summary>
	Public Overrides Sub _remove_spare(ByVal index As UInteger, Optional ByVal side As FeederSide = FeederSide.One)
		_check_undo()
		If side = FeederSide.One Then
			MyBase._remove_spare(index, side)
		Else
			_remove_spare_internal(_external_devices_b, index, side)
		End If
	End Sub

	''' <summary>
	''' Only device index 0 of the side-two external position is checked, so a bridge counts only
	''' when it sits first in the list.
	''' </summary>
	Public Overrides Sub _remove_bridge(ByVal index As UShort, Optional ByVal side As FeederSide = FeederSide.One)
		_check_undo()
		If side = FeederSide.One Then
			MyBase._remove_bridge(index)
		Else
			If side = FeederSide.Two Then
				Dim _d As Device = _external_devices_b._devices(index)(0)
				If TypeOf _d Is Bridge Then
					_unhook_handlers_b(_d)
					_external_devices_b._remove_device_at(index, 0)
				End If
			End If
		End If
	End Sub

	''' <summary>
	''' _existing_cpd_position fills lindex (ByRef) with the device index of the existing device on
	''' side Two, or leaves it Nothing, and fills the label properties. After removal lindex is
	''' decremented as a late-bound Object: a device found at 3 is removed and 2 is handed back to
	''' the caller. Removal goes through the public remove_external_device_at, which checks undo
	''' again.
	''' </summary>
	Public Overrides Sub _remove_cpd(ByVal index As UShort,
																	 ByRef lindex As Object,
																	 Optional ByVal side As FeederSide = FeederSide.One,
																	 Optional ByRef _label_properties As LabelProperties = Nothing)
		_check_undo()
		If side = FeederSide.One Then
			MyBase._remove_cpd(index, lindex, side, _label_properties)
		Else
			_existing_cpd_position(index, lindex, FeederSide.Two, _label_properties)
			If lindex IsNot Nothing Then
				remove_external_device_at(index, CUShort(lindex), side)
				lindex -= 1
			End If
		End If
	End Sub

	''' <summary>
	''' Same flow as _remove_cpd, but locating the device with _existing_rcd_position.
	''' </summary>
	Public Overrides Sub _remove_rcd(ByVal index As UShort,
																	 ByRef lindex As Object,
																	 Optional ByVal side As FeederSide = FeederSide.One,
																	 Optional ByRef _label_properties As LabelProperties = Nothing)
		_check_undo()
		If side = FeederSide.One Then
			MyBase._remove_rcd(index, lindex, side, _label_properties)
		Else
			_existing_rcd_position(index, lindex, FeederSide.Two, _label_properties)
			If lindex IsNot Nothing Then
				remove_external_device_at(index, CUShort(lindex), side)
				lindex -= 1
			End If
		End If
	End Sub

	''' <summary>
	''' Same flow as _remove_cpd, but locating the device with _existing_gemcreader_position.
	''' </summary>
	Public Overrides Sub _remove_gemcreader(ByVal index As UShort,
																					ByRef lindex As Object,
																					Optional ByVal side As FeederSide = FeederSide.One,
																					Optional ByRef _label_properties As LabelProperties = Nothing)
		_check_undo()
		If side = FeederSide.One Then
			MyBase._remove_gemcreader(index, lindex, side, _label_properties)
		Else
			_existing_gemcreader_position(index, lindex, FeederSide.Two, _label_properties)
			If lindex IsNot Nothing Then
				remove_external_device_at(index, CUShort(lindex), side)
				lindex -= 1
			End If
		End If
	End Sub

	''' <summary>
	''' Removes all devices.
	''' </summary>
	Public Overrides Sub _remove_all_devices()
		' Side One is cleared by the base, then each side-two way in turn. With _number_ways_b of
		' 3, positions 0, 1 and 2 are cleared, and bridges and conductor extensions go with them.
		_check_undo()
		MyBase._remove_all_devices()
		For i As Integer = 0 To CInt(_number_ways_b - 1)
			_remove_all_devices(CUShort(i), FeederSide.Two)
		Next
	End Sub

	''' <param name="side">
	''' The side of the devices to be removed.
	''' </param>
	Public Overrides Sub _remove_all_devices_from_side(side As FeederSide)
		' Side Two clears every side-two way with the same per-position removal as the
		' parameterless overload.
		_check_undo()
		If side = FeederSide.One Then
			MyBase._remove_all_devices_from_side(side)
		Else
			For i As Integer = 0 To CInt(_number_ways_b - 1)
				_remove_all_devices(CUShort(i), FeederSide.Two)
			Next
		End If
	End Sub

	''' <param name="_indexes">
	''' The indexes.
	''' </param>
	''' <param name="side">
	''' The side of the devices to be removed.
	''' </param>
	Public Overrides Sub _remove_indexed_devices_from_side(_indexes As UInteger(), side As FeederSide)
		' Only ways listed in _indexes are cleared. Listed values of _number_ways_b or more are
		' never reached, and duplicate values clear a way only once.
		_check_undo()
		If side = FeederSide.One Then
			MyBase._remove_indexed_devices_from_side(_indexes, side)
		Else
			For i As Integer = 0 To CInt(_number_ways_b - 1)
				If _indexes.Contains(CUInt(i)) Then
					_remove_all_devices(CUShort(i), FeederSide.Two)
				End If
			Next
		End If
	End Sub

	''' <summary>
	''' Unhooks all the handlers for the devices in the specified position.
	''' </summary>
	''' <param name="index">The base index of the position.</param>
	''' <remarks>
	''' This procedure cleans out all the handlers in both the main devices and store..
	''' </remarks>
	Protected Overrides Sub _unhook_all_handlers_devices(ByVal index As UShort, side As FeederSide)
		' Both the live list and the collapsed store are unhooked; each is skipped when Nothing.
		' Side-two external devices and conductor extensions are not visited here.
		_check_undo()
		If side = FeederSide.One Then
			MyBase._unhook_all_handlers_devices(index, side)
		Else
			If _devices_b._devices(index) IsNot Nothing Then
				For Each device As Device In _devices_b._devices(index)
					_unhook_handlers_b(device)
				Next
			End If
			If _devices_b._store(index) IsNot Nothing Then
				For Each device As Device In _devices_b._store(index)
					_unhook_handlers_b(device)
				Next
			End If
		End If
	End Sub

	''' <param name="index">
	''' The node index.
	''' </param>
	''' <param name="side">
	''' The modified side.
	''' </param>
	''' <remarks>
	''' This method removes all the devices from the node but keeps the links collapsed.
	''' </remarks>
	Public Overrides Sub _remove_all_devices_keep_collapsed(ByVal index As UShort, Optional ByVal side As FeederSide = FeederSide.One)
		' The Collapsed flag is left as it is. Whichever list currently holds the devices, the
		' store when collapsed and the live list otherwise, is replaced by an empty list for both
		' devices and conductor extensions. Connections are then reset with events suppressed
		' before the update.
		_check_undo()
		If side = FeederSide.One Then
			MyBase._remove_all_devices_keep_collapsed(index, side)
		Else
			_unhook_all_handlers_devices(index, side)
			If _devices_b.Collapsed(index) Then
				_devices_b._store(CInt(index)) = New ExtendedLinkedList(Of BaseShape)
				_conductor_extensions_b._store(CInt(index)) = New ExtendedLinkedList(Of BaseShape)
			Else
				_devices_b._devices(CInt(index)) = New ExtendedLinkedList(Of BaseShape)
				_conductor_extensions_b._devices(CInt(index)) = New ExtendedLinkedList(Of BaseShape)
			End If
			_reset_connections_suppress_event(index, side)
			Update()
		End If
	End Sub

	''' <param name="index">
	''' The base index.
	''' </param>
	''' <param name="_remove_base">
	''' If set to <c>True</c>, bridges will be also removed.
	''' </param>
	''' <param name="side">
	''' The side the devices must be removed.
	''' </param>
	''' <remarks>
	''' This method removes all the devices without collapsing the store.
	''' </remarks>
	Public Overrides Sub _remove_all_devices_internal(ByVal index As UShort, ByVal _remove_base As Boolean, Optional ByVal side As FeederSide = FeederSide.One)
		' Calls with index of _number_ways_b or more do nothing. Every side-two device and stored
		' device is unhooked, except that with _remove_base False a Bridge among the external
		' devices keeps its handlers and is remembered; if several are found, the last one is
		' kept. Afterwards both arrangements have an empty live list, no store and are
		' uncollapsed. The kept bridge is put back at device index 0, or the conductor extensions
		' are cleared when the base goes too.
		_check_undo()
		If side = FeederSide.One Then
			MyBase._remove_all_devices_internal(index, _remove_base, side)
		Else
			If index < _number_ways_b Then
				Dim _bridge As Device = Nothing
				For Each device As Device In _devices_b._devices(index)
					_unhook_handlers_b(device)
				Next
				For Each device As Device In _external_devices_b._devices(index)
					If TypeOf device IsNot Bridge Or _remove_base Then
						_unhook_handlers_b(device)
					Else
						_bridge = device
					End If
				Next
				If _devices_b._store(index) IsNot Nothing Then
					For Each device As Device In _devices_b._store(index)
						_unhook_handlers_b(device)
					Next
				End If
				If _external_devices_b._store(index) IsNot Nothing Then
					For Each device As Device In _external_devices_b._store(index)
						_unhook_handlers_b(device)
					Next
				End If
				_devices_b._devices(index) = New ExtendedLinkedList(Of BaseShape)
				_devices_b._store(index) = Nothing
				_devices_b.Collapsed(index) = False
				_external_devices_b._devices(index) = New ExtendedLinkedList(Of BaseShape)
				_external_devices_b._store(index) = Nothing
				_external_devices_b.Collapsed(index) = False
				If Not _remove_base Then
					_external_devices_b._install_device_at_internal(_bridge, index, 0)
				Else
					_conductor_extensions_b._devices(index) = New ExtendedLinkedList(Of BaseShape)
				End If
				Update()
			End If
		End If
	End Sub

	''' <param name="index">
	''' The base index.
	''' </param>
	''' <param name="side">
	''' The side the devices must be removed.
	''' </param>
	''' <remarks>
	''' This method removes all the devices and the store replacing the bridge if necessary.
	''' </remarks>
	Public Overrides Sub _remove_all_devices(ByVal index As UShort, Optional ByVal side As FeederSide = FeederSide.One)
		' Side Two always passes _remove_base True, so bridges and conductor extensions at the
		' position are removed along with everything else.
		_check_undo()
		If side = FeederSide.One Then
			MyBase._remove_all_devices(index, side)
		Else
			If side = FeederSide.Two Then
				_remove_all_devices_internal(index, True, side)
			End If
		End If
	End Sub

	''' <param name="index">
	''' The base index.
	''' </param>
	''' <param name="side">
	''' The side of the devices that need to be removed.
	''' </param>
	Public Overrides Sub _remove_all_internal_devices(ByVal index As UShort, Optional side As FeederSide = FeederSide.One)
		' Clears side-two devices and their store and uncollapses the position. The external
		' device live list, with any bridge it holds, is kept, while its store is dropped and its
		' Collapsed flag cleared without unhooking the stored devices. Conductor extensions are
		' emptied and connections are reset with events suppressed.
		_check_undo()
		If side = FeederSide.One Then
			MyBase._remove_all_internal_devices(index)
		Else
			If side = FeederSide.Two Then
				For Each device As Device In _devices_b._devices(index)
					_unhook_handlers_b(device)
				Next
				If _devices_b._store(index) IsNot Nothing Then
					For Each device As Device In _devices_b._store(index)
						_unhook_handlers_b(device)
					Next
				End If
				_devices_b._devices(index) = New ExtendedLinkedList(Of BaseShape)
				_devices_b._store(index) = Nothing
				_devices_b.Collapsed(index) = False
				_external_devices_b._store(index) = Nothing
				_external_devices_b.Collapsed(index) = False
				_conductor_extensions_b._devices(index) = New ExtendedLinkedList(Of BaseShape)
				_reset_connections_suppress_event(index, side)
				Update()
			End If
		End If
	End Sub

	''' <param name="device">
	''' A device.
	''' </param>
	''' <param name="index">
	''' The base index of the end of the conductor extension.
	''' </param>
	''' <param name="side">
	''' The side of the installation.
	''' </param>
	Public Overrides Sub install_conductor_extension(ByVal device As BaseShape, ByVal index As UShort, Optional ByVal side As FeederSide = FeederSide.One)
		' Side Two installs straight into _conductor_extensions_b; side values other than One and
		' Two change nothing.
		_check_undo()
		If side = FeederSide.One Then
			MyBase.install_conductor_extension(device, index)
		Else
			If side = FeederSide.Two Then
				_conductor_extensions_b._install_device(device, index)
			End If
		End If
	End Sub

	''' <param name="side">
	''' The side of the installation.
	''' </param>
	Public Overrides Sub install_conductor_extension_at(ByVal device As BaseShape,
																											ByVal index As UShort,
																											ByVal lindex As UShort,
																											Optional ByVal side As FeederSide = FeederSide.One)

		' Positional side-two install into _conductor_extensions_b at device index lindex.
		_check_undo()
		If side = FeederSide.One Then
			MyBase.install_conductor_extension_at(device, index, lindex)
		Else
			If side = FeederSide.Two Then
				_conductor_extensions_b._install_device_at(device, index, lindex)
			End If
		End If
	End Sub

	''' <param name="index">
	''' The base index.
	''' </param>
	''' <param name="lindex">
	''' The 0-based index of the element inside the store.
	''' </param>
	''' <param name="side">
	''' The side from which, the device will be removed.
	''' </param>
	Public Overrides Sub remove_conductor_extension_at(ByVal index As UShort, ByVal lindex As UShort, Optional ByVal side As FeederSide = FeederSide.One)
		' Side-two extension removal unhooks no handlers, matching installs that hooked none.
		_check_undo()
		If side = FeederSide.One Then
			MyBase.remove_conductor_extension_at(index, lindex)
		Else
			If side = FeederSide.Two Then
				_conductor_extensions_b._remove_device_at(index, lindex)
			End If
		End If
	End Sub

	''' <param name="index">
	''' The 0-based index.
	''' </param>
	''' <param name="side">
	''' The side from which, the conductor extensions will be removed.
	''' </param>
	Public Overrides Sub _remove_conductor_extensions(ByVal index As UShort, Optional ByVal side As FeederSide = FeederSide.One)
		' The count is read once, and the first entry is removed that many times. For example, 3
		' extensions lead to three removals at device index 0, which leaves the list empty. Each
		' removal goes through the public method and checks undo again.
		_check_undo()
		If side = FeederSide.One Then
			MyBase._remove_conductor_extensions(index)
		Else
			For i As Integer = 0 To _conductor_extensions_b._devices(index).Count - 1
				remove_conductor_extension_at(index, 0, side)
			Next
		End If
	End Sub

	''' <summary>
	''' Side Two repositions only the given position, after an undo check. Any other side defers to
	''' the base, called with FeederSide.One.
	''' </summary>
	Public Overrides Sub _reposition_conductor_extensions(_index As UShort, side As FeederSide)
		If side = FeederSide.Two Then
			_check_undo()
			_conductor_extensions_b._reposition(_index)
		Else
			MyBase._reposition_conductor_extensions(FeederSide.One)
		End If
	End Sub

	''' <param name="midx">
	''' The base index.
	''' </param>
	''' <param name="gp">
	''' The new connection.
	''' </param>
	''' <param name="side">
	''' The side of the connection.
	''' </param>
	Public Overrides Sub _extension_connection(ByVal midx As UShort, ByVal gp As gPoint, Optional ByVal side As FeederSide = FeederSide.One)
		' The point is stored as given with no range check; only sides One and Two are written.
		_check_undo()
		If side = FeederSide.One Then
			_conductor_extensions._connections(CInt(midx)) = gp
		Else
			If side = FeederSide.Two Then
				_conductor_extensions_b._connections(CInt(midx)) = gp
			End If
		End If
	End Sub

	''' <param name="gp">
	''' The connection point.
	''' </param>
	''' <param name="side">
	''' The side of the connection.
	''' </param>
	Public Overrides Sub _external_device_connection(ByVal midx As UShort, ByVal gp As gPoint, Optional ByVal side As FeederSide = FeederSide.One)
		' The write happens only when midx is below _count. With _count 4, midx 4 is silently
		' ignored, on either side.
		_check_undo()
		If side = FeederSide.One Then
			If _external_devices._count > midx Then
				_external_devices._connections(CInt(midx)) = gp
			End If
		Else
			If side = FeederSide.Two Then
				If _external_devices_b._count > midx Then
					_external_devices_b._connections(CInt(midx)) = gp
				End If
			End If
		End If
	End Sub

	''' <param name="midx">
	''' The base index of the position.
	''' </param>
	''' <param name="side">
	''' The side of the position.
	''' </param>
	Public Overridable Overloads Sub _external_device_connection(ByVal midx As UShort, Optional ByVal side As FeederSide = FeederSide.One)
		' On side Two, the external connection at midx is set to a new gPoint built from the
		' side-two device connection at the same position. The two then match without holding the
		' same gPoint object.
		_check_undo()
		If side = FeederSide.One Then
			MyBase._external_device_connection(midx)
		Else
			If _external_devices_b._count > midx Then
				_external_devices_b._connections(CInt(midx)) = New gPoint(_devices_b._connections(midx))
			End If
		End If
	End Sub

#End Region

#Region "Methods"

	''' <summary>
	''' Attaches the side-two shape handlers to every shape in _ways_b.shapes; pair it with
	''' _unhook_shapes_b on the same shape set.
	''' </summary>
	Protected Overridable Sub _hook_shapes_b()
		_check_undo()
		For Each _shape As BaseShape In _ways_b.shapes
			_hook_handlers_shapes_b(_shape)
		Next
	End Sub

	''' <summary>
	''' Detaches the side-two shape handlers from every shape currently in _ways_b.shapes, so the
	''' shape set should match the one that was hooked.
	''' </summary>
	Protected Overridable Sub _unhook_shapes_b()
		_check_undo()
		For Each _shape As BaseShape In _ways_b.shapes
			_unhook_handlers_shapes_b(_shape)
		Next
	End Sub

#End Region

End Class

End Namespace
