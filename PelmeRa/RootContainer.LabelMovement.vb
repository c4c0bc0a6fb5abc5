' Lets the user reposition, flip and remove labels and devices on the schematic canvas. Each move
' runs the same way. A public entry point clears the symbol property panel. A begin step detaches
' the normal mouse-move handling, opens a spanning undo group and records undo history. It then
' switches the label to manual mode, converts the label's world location to a pixel point, moves
' the cursor there and attaches MouseMove, KeyDown and MouseDown handlers. Every mouse move
' relocates the label; a key press or a left or right click ends the action, which detaches the
' handlers, closes the undo group, redraws and restores normal mouse-move handling.
Imports System.ComponentModel
Imports System.Windows.Forms
Imports ElectricalOMCommon.FileTypes
Imports ElectricalOMCommon.Tree
Imports ElectricalOMCommon.Tree.TreeInterface
Imports PelmeRa.Primitives
Imports PelmeRa.Support
Imports PelmeRa.VDFTypes
Imports ElectricalOMCommon.Undo
Imports ElectricalOMCommon
Imports Microsoft.Win32
Imports PelmeRa.StandardapplicationSettingsSchematics
Imports MiviTro.SSM
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.ActionTools.Tools
Imports MiviTro.Professional.ActionTools
Imports MiviTro.Professional.Actions
Imports MiviTro.Professional.ActionTools.ParentActions
Imports System.Resources
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Geometry
Imports System.Runtime.Serialization
Imports System.Runtime.Serialization.Formatters
Imports System.Reflection.Emit
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.Constants
Imports MiviTro.Professional.Control
Imports MiviTro.Professional.ToolClasses
Imports System.Runtime.InteropServices
Imports MiviTro.Render

Partial Public Class RootContainer
    Implements ISerializable, IUndoRedo, IUndoHistoryOwner

    ''' <summary>
    ''' ReverseLabelOrientation declares a local variable with this same name, which hides this
    ''' field inside that method.
    ''' </summary>
    <NonSerialized()> Public _grip_selection_for_label_movement As Object

    ''' <summary>
    ''' Grip arrays carry a GripSelection flag at index 0 and, for contact and coupled devices, the
    ''' item index at index 1. The flags are tested in a fixed order, so a value with several bits
    ''' set takes the first matching branch. When _selection is Nothing, the contact-device branch
    ''' and the final fallback do nothing.
    ''' </summary>
    Sub ReverseLabelOrientation(_grip_selection() As Object, _device_owner As Object)
        ' The owner is late-bound. For a GroupOM the owner's Group undo history is not forced
        ' here.
        If Not TypeOf _device_owner Is GroupOM Then
            _device_owner.Group._force_undo_history()
        End If

        _schematics_control.ClearSymbolProperty(True)

        ' Index 0 must hold a GripSelection value; the assignment unboxes it from Object and fails
        ' if it holds anything else.
        Dim _grip_selection_for_label_movement As GripSelection = _grip_selection(0)

        If _grip_selection_for_label_movement.HasFlag(GripSelection.ContactDevice) Then
            If _selection IsNot Nothing Then _selection.ChangeContactDeviceLabelOrientationAt(_grip_selection(1))
        ElseIf _grip_selection_for_label_movement.HasFlag(GripSelection.ExternalDevice) Then
            _device_owner.ChangeExternalDeviceLabelOrientationAt(_grip_selection)
        ElseIf _grip_selection_for_label_movement.HasFlag(GripSelection.PreviousCoupledDevice) Then
            _device_owner.ChangeCoupledDeviceLabelOrientationBefore(_grip_selection(1))
        ElseIf _grip_selection_for_label_movement.HasFlag(GripSelection.NextCoupledDevice) Then
            _device_owner.ChangeCoupledDeviceLabelOrientationAfter(_grip_selection(1))
        Else

            If _selection IsNot Nothing Then
                If _grip_selection_for_label_movement.HasFlag(GripSelection.Element) Then
                    ' A final circuit's element label only toggles its own reversed flag. Exit Sub
                    ' keeps it from also reaching the generic ChangeDeviceLabelOrientationAt call
                    ' below.
                    If TypeOf _selection.Internal Is FinalCircuit Then
                        With CType(_selection.Internal, FinalCircuit)
                            .LabelOneOrientationReversed = Not .LabelOneOrientationReversed
                        End With
                        Exit Sub
                    End If
                End If
                If _grip_selection_for_label_movement.HasFlag(GripSelection.DistributionCircuit) Then
                    ' A custom feeder's distribution-circuit grip is handled the same way: it
                    ' toggles the flag and leaves before the generic device call.
                    If TypeOf _selection.Internal Is CustomFeeder Then
                        With CType(_selection.Internal, CustomFeeder)
                            .LabelOneOrientationReversed = Not .LabelOneOrientationReversed
                        End With
                        Exit Sub
                    End If
                End If

                _device_owner.ChangeDeviceLabelOrientationAt(_grip_selection)
            End If
        End If
    End Sub

    ''' <summary>
    ''' AddressOf creates a new delegate each time, yet removal still works because delegate
    ''' equality compares the target and the method. The MouseMove lambda has no such equality, so
    ''' it must be removed through the stored instance, and that must happen before
    ''' _end_move_description_action sets the field to Nothing.
    ''' </summary>
    Protected Sub _remove_move_description_handlers()
        RemoveHandler _control.MouseMove, _move_description_handler
        RemoveHandler _control.MouseDown, _move_description_mouse_down_lambda()
        RemoveHandler _control.KeyDown, _move_description_key_down_lambda()
    End Sub

    ''' <summary>
    ''' Handlers are detached first so that no further mouse move can change the label after the
    ''' undo group closes. The undo group is closed with the same lock that the begin step filled,
    ''' and _PutMouseMove restores the handler that the begin step removed.
    ''' </summary>
    Protected Sub _end_move_description_action()
        _remove_move_description_handlers()
        _move_description_handler = Nothing
        _performing_move_description_action = False
        _MovingLabelFromClick = Nothing

        TreeView._RaiseNeedsEndUndo(_undo_lock_for_description_movement)

        Document.Redraw(True)
        _PutMouseMove()
    End Sub

    Protected Sub _move_description_action_mouse_leave()
        _end_move_description_action()
    End Sub

    ''' <summary>
    ''' The handler has no parameters. VB relaxed delegate conversion still lets AddressOf bind it
    ''' to KeyEventHandler, so any key, not only Escape, ends the move.
    ''' </summary>
    Protected Sub _move_description_action_key_down()
        _end_move_description_action()
    End Sub

    Protected Sub _move_description_action_mouse_down(sender As Object, e As MouseEventArgs)
        ' Other buttons, such as the middle button, are ignored and the move continues.
        If e.Button = MouseButtons.Left Or e.Button = MouseButtons.Right Then _end_move_description_action()
    End Sub

    Protected Function _move_description_mouse_down_lambda() As MouseEventHandler
        Return AddressOf _move_description_action_mouse_down
    End Function

    Protected Function _move_description_mouse_leave_lambda() As EventHandler
        Return AddressOf _move_description_action_mouse_leave
    End Function

    Protected Function _move_description_key_down_lambda() As KeyEventHandler
        Return AddressOf _move_description_action_key_down
    End Function

    ''' <summary>
    ''' The closure captures the circuit. On each mouse move, _doc.CursorPos turns the pixel
    ''' location into a drawing point, the calc label is moved there, and Refresh repaints at once
    ''' instead of waiting for the next paint.
    ''' </summary>
    Protected Sub _put_move_calclabel_handlers(_selection_for_calclabel_movement As CircuitOM)
        _move_description_handler = Sub(sender As Object, e As MouseEventArgs)
                                        _selection_for_calclabel_movement.Internal._move_calclabel(_doc.CursorPos(e.Location))
                                        _control.Refresh()
                                    End Sub
        AddHandler _control.MouseMove, _move_description_handler
        AddHandler _control.KeyDown, _move_description_key_down_lambda()
        AddHandler _control.MouseDown, _move_description_mouse_down_lambda()
    End Sub
    ''' <summary>
    ''' Works like the calc-label version, but calls _move_description on the circuit's internal
    ''' object.
    ''' </summary>
    Protected Sub _put_move_description_handlers(_selection_for_description_movement As CircuitOM)
        _move_description_handler = Sub(sender As Object, e As MouseEventArgs)
                                        _selection_for_description_movement.Internal._move_description(_doc.CursorPos(e.Location))
                                        _control.Refresh()
                                    End Sub
        AddHandler _control.MouseMove, _move_description_handler
        AddHandler _control.KeyDown, _move_description_key_down_lambda()
        AddHandler _control.MouseDown, _move_description_mouse_down_lambda()
    End Sub

    ''' <summary>
    ''' The function has no As clause, so it returns Object. Callers convert the result with CType
    ''' to gPoint, so _description_location must yield a gPoint.
    ''' </summary>
    Protected Function _prepare_for_description_movement(_selection_for_description_movement As CircuitOM)
        Return _selection_for_description_movement.Internal._description_location
    End Function

    Protected Function _prepare_for_calcLabel_movement(_selection_for_description_movement As CircuitOM)
        Return _selection_for_description_movement.Internal._calc_label_location
    End Function

    ''' <summary>
    ''' The order matters. The regular mouse-move handler is detached so it cannot compete with the
    ''' move handler. The spanning undo group is opened and history is forced before
    ''' LabelTwoManualMode changes, so the mode switch and every later move fall inside one undo
    ''' step.
    ''' </summary>
    Protected Sub _begin_move_calclabel_action(_treated_circuit As CircuitOM, move_cursor As Boolean)
        _RemoveMouseMove()
        TreeView._RaiseNeedsBeginUndoSpanningEvents("Move board label", False, _undo_lock_for_description_movement)
        _treated_circuit._force_undo_history()
        _treated_circuit.Internal.LabelTwoManualMode = True

        Dim _current_position_world As New gPoint
        Dim _current_position_screen As New Point
        Dim _matrix As Matrix = _doc.World2PixelMatrix
        Dim _description_location = CType(_prepare_for_calcLabel_movement(_treated_circuit), gPoint)
        ' The gPoint coordinates are Doubles, and assigning them to Integer Point fields rounds
        ' them to even. For example, 120.5 becomes 120 and 121.5 becomes 122.
        _matrix.TransformPt(_description_location, _current_position_world)
        _current_position_screen.X = _current_position_world.x
        _current_position_screen.Y = _current_position_world.y

        ' With move_cursor False the cursor stays put. The first MouseMove then puts the label at
        ' wherever the cursor is, because the handler uses the cursor position rather than an
        ' offset.
        If move_cursor Then Cursor.Position = _schematics_control.PointToScreen(_current_position_screen)
        _performing_move_description_action = True
        _put_move_calclabel_handlers(_treated_circuit)
    End Sub

    ''' <summary>
    ''' The parameter is Object and is narrowed to CircuitOM when passed on, so a non-CircuitOM
    ''' argument fails here with an invalid cast.
    ''' </summary>
    Public Sub MoveCalcLabel(_treated_circuit As Object, move_cursor As Boolean)
        _schematics_control.ClearSymbolProperty(True)
        _begin_move_calclabel_action(_treated_circuit, move_cursor)
    End Sub

    Protected Function _prepare_for_placeholder_calcLabel_movement(_selection_for_description_movement As Placeholder)
        Return _selection_for_description_movement._calc_label_location()
    End Function


    ''' <summary>
    ''' This differs from the circuit version in three ways: the placeholder itself records undo
    ''' through _check_undo, the cursor is always moved to the label, and the label methods are
    ''' called on the placeholder directly rather than through Internal.
    ''' </summary>
    Protected Sub _begin_move_placeholder_calclabel_action(_treated_circuit As Placeholder)
        _RemoveMouseMove()
        TreeView._RaiseNeedsBeginUndoSpanningEvents("Move placeholder board label", False, _undo_lock_for_description_movement)
        _treated_circuit._check_undo()
        _treated_circuit.LabelTwoManualMode = True

        Dim _current_position_world As New gPoint
        Dim _current_position_screen As New Point
        Dim _matrix As Matrix = _doc.World2PixelMatrix
        Dim _description_location = CType(_prepare_for_placeholder_calcLabel_movement(_treated_circuit), gPoint)
        _matrix.TransformPt(_description_location, _current_position_world)
        _current_position_screen.X = _current_position_world.x
        _current_position_screen.Y = _current_position_world.y

        Cursor.Position = _schematics_control.PointToScreen(_current_position_screen)
        _performing_move_description_action = True
        _put_move_planceholder_calclabel_handlers(_treated_circuit)
    End Sub

    ''' <summary>
    ''' The name is spelled this way, and callers must use it exactly.
    ''' </summary>
    Protected Sub _put_move_planceholder_calclabel_handlers(_selection_for_calclabel_movement As Placeholder)
        _move_description_handler = Sub(sender As Object, e As MouseEventArgs)
                                        _selection_for_calclabel_movement._move_calclabel(_doc.CursorPos(e.Location))
                                        _control.Refresh()
                                    End Sub
        AddHandler _control.MouseMove, _move_description_handler
        AddHandler _control.KeyDown, _move_description_key_down_lambda()
        AddHandler _control.MouseDown, _move_description_mouse_down_lambda()
    End Sub

    Public Sub MovePlaceholder_CalcLabel(_treated_circuit As Placeholder)
        _schematics_control.ClearSymbolProperty(True)
        _begin_move_placeholder_calclabel_action(_treated_circuit)
    End Sub
    ''' <summary>
    ''' This performs the begin and attach steps inline. It reuses _move_description_handler and the
    ''' description undo lock, so _end_move_description_action is what finishes it. Both the owner's
    ''' history and the device's undo state are recorded before LabelTwoManualMode is set.
    ''' </summary>
    Sub MoveDevice_CalcLabel(_device As Device, _device_owner As Object)

        _schematics_control.ClearSymbolProperty(True)
        _RemoveMouseMove()
        TreeView._RaiseNeedsBeginUndoSpanningEvents("Move arc flash label", False, _undo_lock_for_description_movement)
        _device_owner._force_undo_history()
        _device._check_undo()
        _device.LabelTwoManualMode = True
        Dim _current_position_world As New gPoint
        Dim _current_position_screen As New Point
        _doc.World2PixelMatrix.TransformPt(_device._calc_label_location(), _current_position_world)
        _current_position_screen.X = _current_position_world.x
        _current_position_screen.Y = _current_position_world.y

        Cursor.Position = _schematics_control.PointToScreen(_current_position_screen)
        _performing_move_description_action = True

        _move_description_handler = Sub(sender As Object, e As MouseEventArgs)
                                        _device._move_calclabel(_doc.CursorPos(e.Location))
                                        _control.Refresh()
                                    End Sub
        AddHandler _control.MouseMove, _move_description_handler
        AddHandler _control.KeyDown, _move_description_key_down_lambda()
        AddHandler _control.MouseDown, _move_description_mouse_down_lambda()
    End Sub

    ''' <summary>
    ''' The description move sets LabelManualMode, whereas the calc-label moves set
    ''' LabelTwoManualMode.
    ''' </summary>
    Protected Sub _begin_move_description_action(_treated_circuit As CircuitOM)
        _RemoveMouseMove()
        TreeView._RaiseNeedsBeginUndoSpanningEvents("Move description", False, _undo_lock_for_description_movement)
        _treated_circuit._force_undo_history()
        _treated_circuit.Internal.LabelManualMode = True

        Dim _current_position_world As New gPoint
        Dim _current_position_screen As New Point
        Dim _matrix As Matrix = _doc.World2PixelMatrix
        Dim _description_location = CType(_prepare_for_description_movement(_treated_circuit), gPoint)
        _matrix.TransformPt(_description_location, _current_position_world)
        _current_position_screen.X = _current_position_world.x
        _current_position_screen.Y = _current_position_world.y

        Cursor.Position = _schematics_control.PointToScreen(_current_position_screen)
        _performing_move_description_action = True
        _put_move_description_handlers(_treated_circuit)
    End Sub

    ''' <summary>
    ''' The parameter is untyped, so it is Object and is narrowed to CircuitOM when it reaches
    ''' _begin_move_description_action.
    ''' </summary>
    Public Sub MoveDescription(_treated_circuit)
        _schematics_control.ClearSymbolProperty(True)
        _begin_move_description_action(_treated_circuit)
    End Sub

    ''' <summary>
    ''' This has the same delegate-equality reasoning as _remove_move_description_handlers. It uses
    ''' its own handler field, so label moves and description moves do not detach each other's
    ''' MouseMove handler.
    ''' </summary>
    Protected Sub _remove_move_label_handlers()
        RemoveHandler _control.MouseMove, _move_label_handler
        RemoveHandler _control.MouseDown, _move_label_mouse_down_lambda()
        RemoveHandler _control.KeyDown, _move_label_key_down_lambda()
    End Sub

    ''' <summary>
    ''' This mirrors _end_move_description_action with the label fields and lock, but it leaves
    ''' _MovingLabelFromClick untouched.
    ''' </summary>
    Protected Sub _end_move_label_action()
        _remove_move_label_handlers()
        _move_label_handler = Nothing
        _performing_move_label_action = False

        TreeView._RaiseNeedsEndUndo(_undo_lock_for_label_movement)

        Document.Redraw(True)
        _PutMouseMove()
    End Sub

    Protected Sub _move_label_action_mouse_leave()
        _end_move_label_action()
    End Sub

    Protected Sub _move_label_action_key_down()
        _end_move_label_action()
    End Sub

    Protected Sub _move_label_action_mouse_down(sender As Object, e As MouseEventArgs)
        If e.Button = MouseButtons.Left Or e.Button = MouseButtons.Right Then _end_move_label_action()
    End Sub

    Protected Function _move_label_mouse_down_lambda() As MouseEventHandler
        Return AddressOf _move_label_action_mouse_down
    End Function

    Protected Function _move_label_mouse_leave_lambda() As EventHandler
        Return AddressOf _move_label_action_mouse_leave
    End Function

    Protected Function _move_label_key_down_lambda() As KeyEventHandler
        Return AddressOf _move_label_action_key_down
    End Function

    ''' <summary>
    ''' The flag is read once here, so one lambda is chosen for the whole drag rather than being
    ''' tested on every move. Contact devices go through CircuitOM. Every other case first converts
    ''' the owner to LayoutOM, so a non-layout owner fails at setup. The coupled-device branches
    ''' cast to SwitchBoardOM inside the lambda, so a wrong owner type only fails on the first mouse
    ''' move.
    ''' </summary>
    Protected Sub _put_move_label_handlers(_selection_for_label_movement As CircuitOM, _grip_selection_for_label_movement() As Object)
        Dim grip_selection = CType(_grip_selection_for_label_movement(0), GripSelection)
        If grip_selection.HasFlag(GripSelection.ContactDevice) Then
            _move_label_handler = Sub(sender As Object, e As MouseEventArgs)
                                      _selection_for_label_movement.MoveContactDeviceLabelAt(_grip_selection_for_label_movement(1), _doc.CursorPos(e.Location))
                                      _control.Refresh()
                                  End Sub
        Else
            Dim _layout_selection_for_label_movement As LayoutOM = _selection_for_label_movement
            If grip_selection.HasFlag(GripSelection.ExternalDevice) Then
                _move_label_handler = Sub(sender As Object, e As MouseEventArgs)
                                          _layout_selection_for_label_movement.MoveExternalDeviceLabelAt(_grip_selection_for_label_movement, _doc.CursorPos(e.Location))
                                          _control.Refresh()
                                      End Sub
            ElseIf grip_selection.HasFlag(GripSelection.PreviousCoupledDevice) Then
                _move_label_handler = Sub(sender As Object, e As MouseEventArgs)
                                          CType(_selection_for_label_movement, SwitchBoardOM).MoveCoupledDeviceLabelBefore(_grip_selection_for_label_movement(1), _doc.CursorPos(e.Location))
                                          _control.Refresh()
                                      End Sub
            ElseIf grip_selection.HasFlag(GripSelection.NextCoupledDevice) Then
                _move_label_handler = Sub(sender As Object, e As MouseEventArgs)
                                          CType(_selection_for_label_movement, SwitchBoardOM).MoveCoupledDeviceLabelAfter(_grip_selection_for_label_movement(1), _doc.CursorPos(e.Location))
                                          _control.Refresh()
                                      End Sub
            Else
                _move_label_handler = Sub(sender As Object, e As MouseEventArgs)
                                          _layout_selection_for_label_movement.MoveDeviceLabelAt(_grip_selection_for_label_movement, _doc.CursorPos(e.Location))
                                          _control.Refresh()
                                      End Sub
            End If
        End If
        AddHandler _control.MouseMove, _move_label_handler
        AddHandler _control.KeyDown, _move_label_key_down_lambda()
        AddHandler _control.MouseDown, _move_label_mouse_down_lambda()
    End Sub

    ''' <summary>
    ''' The branches here must match those in _put_move_label_handlers. Otherwise the cursor would
    ''' be placed on one label while the mouse moves a different one.
    ''' </summary>
    Protected Function _prepare_for_label_movement(_selection_for_label_movement As CircuitOM, _grip_selection_for_label_movement() As Object)
        Dim grip_selection As GripSelection = _grip_selection_for_label_movement(0)
        If grip_selection.HasFlag(GripSelection.ContactDevice) Then
            Return _selection_for_label_movement.Internal._contact_device_label_location(_grip_selection_for_label_movement(1))
        Else
            ' The With expression is evaluated before any branch runs, so even the coupled-device
            ' branches need an owner that converts to LayoutOM.
            With CType(_selection_for_label_movement, LayoutOM)
                If grip_selection.HasFlag(GripSelection.ExternalDevice) Then
                    Return .ExternalDeviceLabelLocation(_grip_selection_for_label_movement)
                ElseIf grip_selection.HasFlag(GripSelection.PreviousCoupledDevice) Then
                    Return _selection_for_label_movement.Internal._coupled_device_label_location_before(_grip_selection_for_label_movement(1))
                ElseIf grip_selection.HasFlag(GripSelection.NextCoupledDevice) Then
                    Return _selection_for_label_movement.Internal._coupled_device_label_location_after(_grip_selection_for_label_movement(1))
                Else
                    Return .DeviceLabelLocation(_grip_selection_for_label_movement)
                End If
            End With
        End If
    End Function

    ''' <summary>
    ''' The flow matches the calc-label begin step but uses the label undo lock and handler state.
    ''' The owner is late-bound and is narrowed to CircuitOM when passed on.
    ''' </summary>
    Protected Sub _begin_move_label_action(_grip_selection As Object, _device_owner As Object)
        _RemoveMouseMove()
        TreeView._RaiseNeedsBeginUndoSpanningEvents("Move label", False, _undo_lock_for_label_movement)
        _device_owner._force_undo_history()

        Dim _current_position_world As New gPoint
        Dim _current_position_screen As New Point
        Dim _matrix As Matrix = _doc.World2PixelMatrix
        ' The last array element is taken as the shape to switch into manual mode. For { flag, 3,
        ' shape } that is shape. For a one-element array it is the flag itself, TryCast returns
        ' Nothing, and no manual mode is set.
        Dim shape As BaseShape = TryCast(_grip_selection(_grip_selection.Length - 1), BaseShape)
        If shape IsNot Nothing Then
            shape.LabelManualMode = True
        End If
        Dim _description_location = CType(_prepare_for_label_movement(_device_owner, _grip_selection), gPoint)
        _matrix.TransformPt(_description_location, _current_position_world)
        _current_position_screen.X = _current_position_world.x
        _current_position_screen.Y = _current_position_world.y

        Cursor.Position = _schematics_control.PointToScreen(_current_position_screen)
        _performing_move_label_action = True
        _put_move_label_handlers(_device_owner, _grip_selection)
    End Sub

    Public Sub MoveLabel(_grip_selection() As Object, _device_owner As Object)
        _schematics_control.ClearSymbolProperty(True)
        _begin_move_label_action(_grip_selection, _device_owner)
    End Sub

    ''' <summary>
    ''' Unlike the moves, this opens an ordinary undo group, because the whole removal happens in
    ''' this one call.
    ''' </summary>
    Sub RemoveDevice(_grip_selection() As Object, g As Object)
        Dim _undo_lock As Integer
        TreeView._RaiseNeedsBeginUndo("Remove device", False, _undo_lock)
        Try
            _schematics_control.ClearSymbolProperty(True)

            Dim _grip_selection_for_device_movement As GripSelection = _grip_selection(0)

            If _grip_selection_for_device_movement.HasFlag(GripSelection.ContactDevice) Then
                If _selection IsNot Nothing Then
                    _selection.RemoveContactDeviceAt(_grip_selection(1))
                    ' After a contact device is removed, the conductor is redrawn only when the
                    ' circuit is in manual mode.
                    If _selection.IsManualMode Then
                        _selection.RaiseDrawConductor()
                    End If
                End If

            ElseIf _grip_selection_for_device_movement.HasFlag(GripSelection.ExternalDevice) Then
                ' The external-device branch and the final fallback ask for a conductor redraw;
                ' the coupled-device branches do not.
                g.RemoveExternalDeviceAt(_grip_selection)
                _raise_draw_conductor_if_necessary(g, _grip_selection)
            ElseIf _grip_selection_for_device_movement.HasFlag(GripSelection.PreviousCoupledDevice) Then
                g.RemoveCoupledDeviceBefore(_grip_selection(1))
            ElseIf _grip_selection_for_device_movement.HasFlag(GripSelection.NextCoupledDevice) Then
                g.RemoveCoupledDeviceAfter(_grip_selection(1))
            Else
                g.RemoveDeviceAt(_grip_selection)
                _raise_draw_conductor_if_necessary(g, _grip_selection)

            End If
            ' This runs only when the removal succeeded. An exception from any branch jumps
            ' straight to the Catch and skips it.
            _recreate_db_labels_if_necessary(g)
        Catch ex As Exception
            '  exception happens in occasions in which swapped devices
            ' remove a device outside of the view port limits in which it can
            ' be interacted with by grips.
        End Try
        ' The Catch takes every Exception, so this line always runs after the Try block and the
        ' undo group opened above is closed.
        TreeView._RaiseNeedsEndUndo(_undo_lock)
    End Sub
End Class
