' Holds the side-B half of a feeder pair: it lays out conductor-extension figures, relays
' repositioning and update events from the side-B collections, and sends side-B cable,
' description, page-visibility and deletion changes to side-B devices. Side One requests go to the
' base class; side Two requests use the `_b` collections. Each mutating method calls `_check_undo`
' before it changes anything. `_connect_handlers` and `_disconnect_handlers` must be called in
' matching pairs so that side-B events reach this object exactly once.
Imports PelmeRa.Layouts
Imports System.Runtime.Serialization
Imports MiviTro.Geometry
Imports PelmeRa.VDFTypes.CustomFeeder
Namespace VDFTypes
Partial Class FeederPair
    Inherits MixedFeeder
    Implements ISerializable, IEnumerable(Of gPoint)

#Region "methods"

    ''' <summary>
    ''' Each entry in a conductor-extension list is itself an enumerable group; only the members
    ''' that are CustomFigure get laid out. Side One always uses the bottom orientation, side Two
    ''' uses `_side_b_orientation`, and any other side value does nothing.
    ''' </summary>
    Public Overrides Sub _layout_dependents_conductor_extensions(Optional side As FeederSide = FeederSide.One)
        _check_undo()

        If side = FeederSide.One Then
            For Each buf As Object In _conductor_extensions
                For Each dev In buf
                    Dim __dev As CustomFigure = TryCast(dev, CustomFigure)
                    If __dev IsNot Nothing Then
                        __dev._layout_dependents_figure(PelmeRa.Layouts.Algo._bottom)
                    End If
                Next
            Next
        ElseIf side = FeederSide.Two Then
            For Each buf As Object In _conductor_extensions_b
                For Each dev In buf
                    Dim __dev As CustomFigure = TryCast(dev, CustomFigure)
                    If __dev IsNot Nothing Then
                        __dev._layout_dependents_figure(_side_b_orientation)
                    End If
                Next
            Next
        End If
    End Sub

    ''' <summary>
    ''' Same as the overload above, but it lays out only the group at position `idx` of the chosen
    ''' side's list.
    ''' </summary>
    Public Overrides Sub _layout_dependents_conductor_extensions(idx As UShort, Optional side As FeederSide = FeederSide.One)
        _check_undo()

        If side = FeederSide.One Then
            For Each dev In _conductor_extensions.ElementAtOrDefault(idx)
                Dim __dev As CustomFigure = TryCast(dev, CustomFigure)
                If __dev IsNot Nothing Then
                    __dev._layout_dependents_figure(PelmeRa.Layouts.Algo._bottom)
                End If
            Next
        ElseIf side = FeederSide.Two Then
            For Each dev In _conductor_extensions_b.ElementAtOrDefault(idx)
                Dim __dev As CustomFigure = TryCast(dev, CustomFigure)
                If __dev IsNot Nothing Then
                    __dev._layout_dependents_figure(_side_b_orientation)
                End If
            Next
        End If


    End Sub

    ''' <summary>
    ''' Records an undo point, then raises the repositioned event tagged as side Two, so listeners
    ''' can tell it apart from side One moves.
    ''' </summary>
    Sub _repositioned_b(who As LinearArrangement, idx As UInt32)
        _check_undo()
        _raise_repositioned(who, idx, FeederSide.Two)
    End Sub

    ''' <summary>
    ''' Handler for `_refresh_orientation` on the side-B collections: it writes the side-B
    ''' orientation into `_r`, which is fixed to top here. Derived classes can override it to pick
    ''' another orientation.
    ''' </summary>
    Protected Overridable Sub _refresh_orientation_b(ByRef _r As PelmeRa.Layouts.Algo.Relative)
        _r = PelmeRa.Layouts.Algo._top
    End Sub

    ''' <summary>
    ''' Subscribed to `_devices_b.repositioned_at`; it forwards the event with side Two, the same
    ''' way `_repositioned_b` does.
    ''' </summary>
    Private Sub _repositioned(who As LinearArrangement, idx As UInt32)
        _check_undo()
        _raise_repositioned(who, idx, FeederSide.Two)
    End Sub
    ''' <summary>
    ''' Builds a fresh delegate on each call. RemoveHandler still matches it, because .NET delegates
    ''' compare equal by target and method.
    ''' </summary>
    Private Function _phased_lambda() As LinearArrangement.phasedEventHandler
        Return (AddressOf Me._devices_handler_b)
    End Function

    ''' <summary>
    ''' Each call adds one more subscription per event, so calling this twice without
    ''' `_disconnect_handlers` in between makes every handler run twice.
    ''' </summary>
    Protected Sub _connect_handlers()
        _check_undo()
        AddHandler _devices_b.repositioned_at, AddressOf _repositioned
        AddHandler _devices_b.need_update, AddressOf _update
        AddHandler _external_devices_b.need_update, AddressOf _update
        AddHandler _conductor_extensions_b.need_update, AddressOf _update
        AddHandler _conductor_extensions_b._refresh_orientation, AddressOf _refresh_orientation_b
        AddHandler _devices_b._refresh_orientation, AddressOf _refresh_orientation_b
        AddHandler _external_devices_b._refresh_orientation, AddressOf _refresh_orientation_b
        AddHandler _devices_b.phased, _phased_lambda()

    End Sub
    Protected Sub _disconnect_handlers()
        _check_undo()
        RemoveHandler _devices_b.phased, _phased_lambda()
        RemoveHandler _devices_b.repositioned_at, AddressOf _repositioned
        RemoveHandler _devices_b.need_update, AddressOf _update
        RemoveHandler _external_devices_b.need_update, AddressOf _update
        RemoveHandler _conductor_extensions_b.need_update, AddressOf _update
        RemoveHandler _conductor_extensions_b._refresh_orientation, AddressOf _refresh_orientation_b
        RemoveHandler _devices_b._refresh_orientation, AddressOf _refresh_orientation_b
        RemoveHandler _external_devices_b._refresh_orientation, AddressOf _refresh_orientation_b
    End Sub

    ''' <summary>
    ''' Passes the deleted flag to the base class first, then to the side-B ways and all three
    ''' side-B device collections, so both sides stay in the same state.
    ''' </summary>
    Protected Overrides Sub _deleted_internal(_deleted As Boolean)
        MyBase._deleted_internal(_deleted)
        Me._ways_b.Deleted = _deleted
        _delete_devices(_devices_b, _deleted)
        _delete_devices(_external_devices_b, _deleted)
        _delete_devices(_conductor_extensions_b, _deleted)
    End Sub

    ''' <summary>
    ''' Any side other than One is treated as side B, and `_index` selects the entry in
    ''' `_external_devices_b`.
    ''' </summary>
    Public Overrides Sub _db_description_change(_description As String, _index As UInt32, Optional _side As FeederSide = FeederSide.One)
        If _side = FeederSide.One Then
            MyBase._db_description_change(_description, _index, _side)
            Exit Sub
        End If
        ' Here the undo point is recorded only on the side-B path; for side One the base method
        ' handles the change.
        _check_undo()
        Dim dev = _external_devices_b.ElementAtOrDefault(CInt(_index))
        CustomFeeder._db_description_change_internal(_description, dev)

    End Sub

    ''' <summary>
    ''' Same split as the description change: side One goes to the base class, and every other side
    ''' updates the indexed side-B external device.
    ''' </summary>
    Public Overrides Sub _db_cable_change(_description As String, _incomer_block As String, _index As UInt32, Optional _side As FeederSide = FeederSide.One)
        If _side = FeederSide.One Then
            MyBase._db_cable_change(_description, _incomer_block, _index, _side)
            Exit Sub
        End If
        _check_undo()
        Dim dev = _external_devices_b.ElementAtOrDefault(CInt(_index))
        CustomFeeder._db_cable_change_internal(_description, _incomer_block, dev)
    End Sub

    ''' <summary>
    ''' Unlike the two methods above, this records the undo point before checking the side, so it
    ''' runs for both sides.
    ''' </summary>
    Public Overrides Sub _hide_conductor_on_separate_page(_index As Integer, Optional _side As FeederSide = FeederSide.One)
        _check_undo()
        If _side = FeederSide.One Then
            MyBase._hide_conductor_on_separate_page(_index, _side)
            Exit Sub
        End If
        _hide_conductor_on_separate_page_internal(_external_devices_b.ElementAtOrDefault(_index), _index, _side)
    End Sub
    ''' <summary>
    ''' Side B passes the chosen external device, the database element, the index and the side to
    ''' the shared internal helper.
    ''' </summary>
    Public Overrides Sub _show_conductor_on_separate_page(db As ElectricalOMCommon.element, _index As Integer, Optional _side As FeederSide = FeederSide.One)
        _check_undo()
        If _side = FeederSide.One Then
            MyBase._show_conductor_on_separate_page(db, _index, _side)
            Exit Sub
        End If

        _show_conductor_on_separate_page_internal(_external_devices_b.ElementAtOrDefault(_index), db, _index, _side)
    End Sub
#End Region


End Class
End Namespace
