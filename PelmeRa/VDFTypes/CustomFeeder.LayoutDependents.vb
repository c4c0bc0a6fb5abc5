' Re-lays out the figures held in the feeder's three linear arrangements (devices, conductor
' extensions, external devices), always with the bottom-relative orientation. It also subscribes
' to the arrangements' events so their update, reposition and orientation requests come back into
' this feeder. It passes the deleted flag down to every owned shape, switches a "Disconnected"
' label on and off, and adds or removes the conductor and cable shown in an external-device row.
' Many entry points call _check_undo before changing anything. The private UV types map world
' points into a frame measured along and across a line, and back.
Imports System.ComponentModel
Imports ElectricalOMCommon
Imports PelmeRa.Electrical_devices
Imports PelmeRa.Layouts
Imports PelmeRa.Primitives
Imports MiviTro.Errors
Imports MiviTro.Geometry
Imports MiviTro.Professional.ExtendedObjects
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Render

Namespace VDFTypes

    Partial Public Class CustomFeeder
        Inherits CustomSymbol

        ''' <summary>
        ''' Hands the given relative straight to the base layout once the undo check has run.
        ''' </summary>
        Public Overridable Sub _layout_dependents_figure(_r As Algo.Relative) Implements Primitives.DeviceManager._layout_dependents_figure
            _check_undo()
            MyBase._layout_dependents_figure(_r)
        End Sub

        ''' <summary>
        ''' Lays out one figure using this feeder's own _orientation rather than a caller-supplied
        ''' relative.
        ''' </summary>
        Public Overridable Sub _layout_dependents_figure(figure As CustomFigure, Optional side As FeederSide = FeederSide.One) Implements Primitives.DeviceManager._layout_dependents_figure
            _check_undo()
            figure._layout_dependents_figure(_orientation)
        End Sub

        Public Sub _set_kind(kind As String) Implements Primitives.DeviceManager._set_kind
            _check_undo()
            MyBase.SetKind(kind)
        End Sub

        ''' <summary>
        ''' Replaces the whole conductor-extension arrangement with a fresh default one sized by
        ''' _number_ways, so any existing extensions are no longer held here.
        ''' </summary>
        Public Overridable Sub _default_conductor_extensions(Optional side As FeederSide = FeederSide.One)
            _check_undo()
            _conductor_extensions = _default_devices(_number_ways, FeederSide.One)
        End Sub

        ''' <summary>
        ''' Visits every row of devices, then conductor extensions, then external devices, and lays
        ''' out each CustomFigure relative to the bottom. Shapes that are not CustomFigure are
        ''' skipped.
        ''' </summary>
        Public Overridable Sub _layout_dependents_devices(Optional side As FeederSide = FeederSide.One) Implements Primitives.DeviceManager._layout_dependents_devices
            _check_undo()
            Dim f As CustomFigure
            Dim br = Algo._bottom
            For Each l In _devices
                For Each o In l
                    f = TryCast(o, CustomFigure)
                    If f IsNot Nothing Then
                        f._layout_dependents_figure(br)
                    End If
                Next
            Next
            For Each l In _conductor_extensions
                For Each o In l
                    f = TryCast(o, CustomFigure)
                    If f IsNot Nothing Then
                        f._layout_dependents_figure(br)
                    End If
                Next
            Next
            For Each l In _external_devices
                For Each o In l
                    f = TryCast(o, CustomFigure)
                    If f IsNot Nothing Then
                        f._layout_dependents_figure(br)
                    End If
                Next

            Next
        End Sub

        ''' <summary>
        ''' Touches only row idx of _devices, which must be a valid index for that arrangement.
        ''' Other rows and the other arrangements are left alone.
        ''' </summary>
        Public Overridable Sub _layout_dependents_devices(idx As UInteger, Optional side As FeederSide = FeederSide.One) Implements Primitives.DeviceManager._layout_dependents_devices
            _check_undo()
            Dim f As CustomFigure
            Dim l = _devices(idx)
            Dim br = Algo._bottom
            For Each o In l
                f = TryCast(o, CustomFigure)
                If f IsNot Nothing Then
                    f._layout_dependents_figure(br)
                End If
            Next
        End Sub

        ''' <summary>
        ''' Same bottom-relative pass as the full device layout, restricted to every row of the
        ''' conductor extensions.
        ''' </summary>
        Public Overridable Sub _layout_dependents_conductor_extensions(Optional side As FeederSide = FeederSide.One) Implements Primitives.DeviceManager._layout_dependents_conductor_extensions
            _check_undo()
            Dim f As CustomFigure
            Dim br = Algo._bottom
            For Each l In _conductor_extensions
                For Each o In l
                    f = TryCast(o, CustomFigure)
                    If f IsNot Nothing Then
                        f._layout_dependents_figure(br)
                    End If
                Next

            Next

        End Sub

        ''' <summary>
        ''' Lays out only row idx of the conductor extensions.
        ''' </summary>
        Public Overridable Sub _layout_dependents_conductor_extensions(idx As UShort, Optional side As FeederSide = FeederSide.One) Implements Primitives.DeviceManager._layout_dependents_conductor_extensions
            _check_undo()
            Dim f As CustomFigure
            Dim l = _conductor_extensions(idx)
            Dim br = Algo._bottom
            For Each o In l
                f = TryCast(o, CustomFigure)
                If f IsNot Nothing Then
                    f._layout_dependents_figure(br)
                End If
            Next
        End Sub

        ''' <summary>
        ''' Grips are drawn before dispatch in both branches. A left click while [ref] is a
        ''' CircuitOM is forwarded to that circuit's root container. Any other button, or any other
        ''' [ref], raises this feeder's own click with a DistributionCircuit grip selection.
        ''' </summary>
        Public Overrides Sub RaiseClicked(gp As gPoint, _click As Click)
            _draw_grips()
            If _click = Click.Left AndAlso TypeOf [ref] Is CircuitOM Then
                CType([ref], CircuitOM)._obtain_root_container.Left_Click_Hndler_From_Circuit([ref])
            Else
                _RaiseClicked(_click, New Object() {GripSelection.DistributionCircuit})
            End If

        End Sub


        ''' <summary>
        ''' Draws grips before raising the hover, mirroring the click path.
        ''' </summary>
        Public Overrides Sub RaiseHovered(gp As gPoint)
            _draw_grips()
            _RaiseHovered()
        End Sub

        ''' <summary>
        ''' Subscribed to _devices.repositioned_at in _connect_handlers. It re-raises the move as
        ''' this feeder's repositioned event, leaving side at its default of One.
        ''' </summary>
        Private Sub _repositioned(who As LinearArrangement, idx As UInteger)
            _check_undo()
            _raise_repositioned(who, idx)
        End Sub

        Protected Sub _raise_repositioned(who As LinearArrangement, idx As UInteger, Optional side As FeederSide = FeederSide.One)
            _check_undo()
            ' Listeners receive the arrangement that moved, this feeder as the manager, the row
            ' index and the side.
            RaiseEvent repositioned(who, Me, idx, side)
        End Sub

        Public Sub _do_update() Implements Primitives.DeviceManager._do_update
            _update()
        End Sub

        ''' <summary>
        ''' Answers every arrangement's _refresh_orientation request through the ByRef argument with
        ''' Algo._bottom. This keeps arrangement-driven layout in line with the bottom-relative
        ''' passes above.
        ''' </summary>
        Public Sub _refresh_orientation(ByRef _r As Algo.Relative)
            _r = Algo._bottom
        End Sub

        ''' <summary>
        ''' Only _devices forwards repositioned_at. All three arrangements forward need_update and
        ''' _refresh_orientation. AddHandler adds a delegate each time it runs, so calling this
        ''' twice without _disconnect_handlers in between makes _update run twice per event.
        ''' </summary>
        Protected Overridable Sub _connect_handlers()
            _check_undo()
            AddHandler _devices.need_update, AddressOf _update
            AddHandler _devices.repositioned_at, AddressOf _repositioned

            AddHandler _external_devices.need_update, AddressOf _update

            AddHandler _conductor_extensions.need_update, AddressOf _update

            AddHandler _conductor_extensions._refresh_orientation, AddressOf _refresh_orientation
            AddHandler _devices._refresh_orientation, AddressOf _refresh_orientation
            AddHandler _external_devices._refresh_orientation, AddressOf _refresh_orientation


        End Sub

        ''' <summary>
        ''' Undoes _connect_handlers item for item. RemoveHandler finds each subscription because
        ''' AddressOf on the same instance method yields an equal delegate.
        ''' </summary>
        Protected Overridable Sub _disconnect_handlers()
            _check_undo()
            RemoveHandler _devices.need_update, AddressOf _update
            RemoveHandler _devices.repositioned_at, AddressOf _repositioned

            RemoveHandler _external_devices.need_update, AddressOf _update

            RemoveHandler _conductor_extensions.need_update, AddressOf _update

            RemoveHandler _conductor_extensions._refresh_orientation, AddressOf _refresh_orientation
            RemoveHandler _devices._refresh_orientation, AddressOf _refresh_orientation
            RemoveHandler _external_devices._refresh_orientation, AddressOf _refresh_orientation

        End Sub

        ''' <summary>
        ''' Walks row indices 0 to _devices.Length - 1 and flags every shape in each row. With zero
        ''' rows the loop body never runs.
        ''' </summary>
        Protected Overridable Sub _delete_devices(_l As LinearArrangement, _deleted As Boolean)
            For i As Integer = 0 To _l._devices.Length - 1
                For Each e In _l(i)
                    e.Deleted = _deleted
                Next
            Next
        End Sub

        ''' <summary>
        ''' The base object is flagged first, then _ways, then every shape in all three
        ''' arrangements, so deleting or restoring the feeder carries to everything it owns.
        ''' </summary>
        Protected Overrides Sub _deleted_internal(_deleted As Boolean)
            MyBase._deleted_internal(_deleted)
            _ways.Deleted = _deleted
            _delete_devices(_devices, _deleted)
            _delete_devices(_external_devices, _deleted)
            _delete_devices(_conductor_extensions, _deleted)

        End Sub

        Public ReadOnly Property DisconnectedLabelString As String
            Get
                Return "Disconnected"
            End Get
        End Property

        ''' <summary>
        ''' Clearing _db_labels first means any other labels are dropped while the disconnected text
        ''' is shown. Update then redraws with the prepared label.
        ''' </summary>
        Public Overridable Sub _show_disconnected_label()
            _db_labels.Clear()
            _add_label(DisconnectedLabelString)
            _prepare_db_labels()
            [Update]()
        End Sub

        ''' <summary>
        ''' Clears every label, not only the disconnected one, before redrawing.
        ''' </summary>
        Public Sub _hide_disconnected_label()
            _db_labels.Clear()
            [Update]()
        End Sub

        ''' <summary>
        ''' Removes the Conductor and then the Cable from external row _index when each is found.
        ''' The cable is searched for only after the conductor removal call has returned.
        ''' </summary>
        Protected Overridable Sub _hide_conductor_on_separate_page_internal(l As LinkedList(Of BaseShape), _index As Integer, _side As FeederSide)
            _check_undo()
            Dim idx1, idx2 As Integer
            If Receiver._find_device(Of Conductor)(l, idx1) Then
                remove_external_device_at(_index, idx1, _side)
            End If
            If Receiver._find_device(Of Cable)(l, idx2) Then
                remove_external_device_at(_index, idx2, _side)
            End If

        End Sub

        ''' <summary>
        ''' Looks up external row _index and passes it to the internal overload together with its
        ''' index.
        ''' </summary>
        Public Overridable Sub _hide_conductor_on_separate_page(_index As Integer, Optional _side As FeederSide = FeederSide.One) Implements Primitives.DeviceManager._hide_conductor_on_separate_page
            _check_undo()
            _hide_conductor_on_separate_page_internal(_external_devices(_index), _index, _side)

        End Sub

        ''' <summary>
        ''' Adds only what the row lacks: a default incomer built from db, and a Cable labelled with
        ''' db.CableLabelForSchematic. Each goes in just before the row's Placeholder; for example,
        ''' a placeholder found at 3 gives an insert at 2. If the placeholder index comes back as 0,
        ''' nothing is installed. The cable's placeholder is looked up after any conductor insert,
        ''' so it reflects that shift.
        ''' </summary>
        Protected Overridable Sub _show_conductor_on_separate_page_internal(l As LinkedList(Of BaseShape), db As ElectricalOMCommon.element, _index As Integer, _side As FeederSide)
            _check_undo()
            Dim idx1, idx2, p_idx1, p_idx2 As Integer
            If Receiver._find_device(Of Conductor)(l, idx1) = False Then
                Dim con As Conductor = _default_incomer(db)
                Receiver._find_device(Of Placeholder)(l, p_idx1)
                con._reset_labels()
                If p_idx1 > 0 Then
                    install_external_device_at(con, _index, p_idx1 - 1, _side)
                End If

            End If
            If Receiver._find_device(Of Cable)(l, idx2) = False Then
                ' The bottom conductor label padding sets the cable's spacing, and the scale is
                ' set after the label text.
                Dim con As New Cable(_padding_bottom_conductor_label)
                con._set_label_one(db.CableLabelForSchematic)
                con._standard_label_scale()
                Receiver._find_device(Of Placeholder)(l, p_idx2)

                If p_idx2 > 0 Then
                    install_external_device_at(con, _index, p_idx2 - 1, _side)
                End If

            End If

        End Sub

        ''' <summary>
        ''' Resolves external row _index, then hands it with db to the internal overload.
        ''' </summary>
        Public Overridable Sub _show_conductor_on_separate_page(db As ElectricalOMCommon.element, _index As Integer, Optional _side As FeederSide = FeederSide.One) Implements Primitives.DeviceManager._show_conductor_on_separate_page
            _check_undo()
            _show_conductor_on_separate_page_internal(_external_devices(_index), db, _index, _side)
        End Sub


        ''' <summary>
        ''' Raised by _raise_repositioned, which both _repositioned and subclasses call.
        ''' </summary>
        Public Event repositioned As Manager.repositionedEventHandler Implements Manager.repositioned

#Region "New autolayout for vertical main stem with centered devices [4/17/2025]"

        ''' <summary>
        ''' U runs along the line and V across it, with V multiplied by the outward sign.
        ''' </summary>
        Private Structure UVPoint
            Public U, V As Double
        End Structure

        ''' <summary>
        ''' Axis-aligned bounds in UV space, kept in min/max order by UV.Map.
        ''' </summary>
        Private Class UVBox
            Public UMin, UMax, VMin, VMax As Double

            Public Sub New(_u_min As Double, _u_max As Double, _v_min As Double, _v_max As Double)
                UMin = _u_min
                UMax = _u_max
                VMin = _v_min
                VMax = _v_max
            End Sub

        End Class

        ''' <summary>
        ''' When _up_down is true, U takes x and V takes sign times y. Otherwise U takes y and V
        ''' takes sign times x. For example, with _up_down false and sign -1, the point (2,5) maps
        ''' to U=5, V=-2.
        ''' </summary>
        Private Class UV
            Private ReadOnly _up_down As Boolean
            Private ReadOnly _sign As Double
            Public Sub New(_line_up_down As Boolean, _out_sign As Double)
                _up_down = _line_up_down
                _sign = _out_sign
            End Sub

            Public Function Map(_p As gPoint) As UVPoint
                If _up_down = False Then
                    Return New UVPoint() With {.U = _p.y, .V = _sign * _p.x}
                End If
                Return New UVPoint() With {.U = _p.x, .V = _sign * _p.y}
            End Function

            ''' <summary>
            ''' Both corners are mapped and then re-sorted, because a negative sign flips order.
            ''' With sign -1 and _up_down true, y from 1 to 4 becomes V from -4 to -1.
            ''' </summary>
            Public Function Map(_b As Box) As UVBox
                Dim pt1 = Map(_b.Min)
                Dim pt2 = Map(_b.Max)
                Return New UVBox(Math.Min(pt1.U, pt2.U), Math.Max(pt1.U, pt2.U), Math.Min(pt1.V, pt2.V), Math.Max(pt1.V, pt2.V))
            End Function

            ''' <summary>
            ''' Maps both UV corners back to world space and returns the lower-left world corner.
            ''' With _up_down true and sign -1, u 0..2 and v 1..3 give (0,-1) and (2,-3), so the
            ''' result is (0,-3).
            ''' </summary>
            Public Function ToWorld(_u_min As Double, _v_min As Double, _u_max As Double, _v_max As Double) As gPoint
                Dim pt1 = _point(_u_min, _v_min)
                Dim pt2 = _point(_u_max, _v_max)
                Return New gPoint(Math.Min(pt1.x, pt2.x), Math.Min(pt1.y, pt2.y))
            End Function

            ''' <summary>
            ''' Inverse of Map for the point case when _sign is 1 or -1: x and y are rebuilt from
            ''' whichever of U and V held them.
            ''' </summary>
            Private Function _point(_u As Double, _v As Double) As gPoint
                If _up_down = False Then
                    Return New gPoint(_sign * _v, _u)
                End If
                Return New gPoint(_u, _sign * _v)
            End Function

        End Class

#End Region

    End Class

End Namespace
