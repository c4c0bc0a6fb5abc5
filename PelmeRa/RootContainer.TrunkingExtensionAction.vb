' Handles user-driven layout changes on the schematic: turning or mirroring layouts, extending
' bus-bar trunking, moving incomers and entering compacted mode. Each change is wrapped in a
' TreeView undo bracket, opened with _RaiseNeedsBeginUndo and closed with _RaiseNeedsEndUndo using
' the same integer token. When the changed circuit is part of a multi-selection, the other
' selected custom feeders receive the same change. The trunking and incomer actions are modal: a
' begin method suspends normal mouse-move handling, stores the selection and attaches mouse and
' key handlers. Mouse move then previews the change, mouse down commits it, and leaving the
' control or pressing a key cancels it; commit and cancel both detach the handlers and restore
' mouse-move handling.
Imports System.Collections.Generic
Imports MiviTro.Professional.Control
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Geometry
Imports System.Linq
Imports ElectricalOMCommon
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes
Imports System.Windows.Forms

Partial Public Class RootContainer
    Implements System.Runtime.Serialization.ISerializable, Undo.IUndoRedo, Undo.IUndoHistoryOwner
    ''' <summary>
    ''' Labels are rebuilt only for circuits that _contains_key recognises, or for layouts flagged
    ''' Untethered; any other circuit is left untouched.
    ''' </summary>
    Public Sub _recreate_db_labels_if_necessary(ByVal g As CircuitOM)
        Dim _layout_om = TryCast(g, LayoutOM)
        If CBool(_contains_key(g)) OrElse (_layout_om IsNot Nothing AndAlso _layout_om.Untethered) Then
            g._recreate_db_labels()
        End If
    End Sub
    ''' <summary>
    ''' Objects that are not TurnedByUserOM, including Nothing, are ignored. A group that is also
    ''' TurnedByUserOM additionally gets ForcedIncomerOrientation set.
    ''' </summary>
    Private Shared Sub _mark_turned_by_user(ByVal c As Object)
        Dim t = TryCast(c, TurnedByUserOM)
        If t IsNot Nothing Then
            t.TurnedByUser = True
            Dim g = TryCast(c, GroupOM)
            If g IsNot Nothing Then
                g.ForcedIncomerOrientation = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Because of the Conditional attribute, calls to this method compile away outside DEBUG
    ''' builds. Any exception raised while reading the ECS matrix is swallowed, so tracing never
    ''' disturbs the caller.
    ''' </summary>
    <System.Diagnostics.Conditional("DEBUG")> _
    Private Shared Sub _trace_reorientation(ByVal stage As String, ByVal g As LayoutOM)
        Try
            Dim _ecs_matrix = CType(g.Internal.ECSMatrix, Matrix)
            Dim _origin = _ecs_matrix.Transform(New gPoint(0, 0, 0))
            Dim _x_direction = _ecs_matrix.Transform(New gPoint(1, 0, 0)) - _origin
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Compiled only into DEBUG builds; layouts that are not groups, or have no switchboard list,
    ''' return at once, and exceptions are swallowed.
    ''' </summary>
    <Global.System.Diagnostics.Conditional("DEBUG")> _
    Private Sub _trace_turned_boards(ByVal stage As String, ByVal g As LayoutOM)
        Try
            Dim _group = TryCast(g, GroupOM)
            If _group Is Nothing OrElse _group.ListAllSwitchboards Is Nothing Then
                Exit Sub
            End If
            For Each c As CircuitOM In _group.ListAllSwitchboards
                Dim _sb = TryCast(c, SwitchBoardOM)
            Next
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Redraws conductors for unmanaged boards on the group and on every downstream group. A
    ''' non-group layout or Nothing returns early, which the multi-selection loop in _reorientate
    ''' relies on when its TryCast yields Nothing.
    ''' </summary>
    Private Sub _redraw_conductors_of_boards_not_laid_out(ByVal g As LayoutOM)
        Dim _group = TryCast(g, GroupOM)
        If _group Is Nothing Then
            Exit Sub
        End If
        _group._redraw_conductors_for_unmanaged_dbs()
        ' The group is skipped inside the loop when _downstream_groups returns it, so its
        ' conductors are not redrawn a second time.
        For Each _g As GroupOM In _group._downstream_groups(False)
            If _g Is _group Then
                Continue For
            End If
            _g._redraw_conductors_for_unmanaged_dbs()
        Next
    End Sub
    ''' <summary>
    ''' Turns or mirrors a layout, plus any co-selected feeders, inside one undo step. Trunking
    ''' sections use their own _reorientate_section and skip the conductor, tie-section, label and
    ''' zoom work. With reverse_ways, _kind is ignored and a fixed Left, Left, Mirror sequence is
    ''' applied instead. _tracing_turn stays True for the whole call.
    ''' </summary>
    Public Sub _reorientate(ByVal g As LayoutOM, ByVal _kind As Layouts.LayoutModificationKind, Optional ByVal reverse_ways As Boolean = False, Optional ByVal DoZoom As Boolean = True)
        Dim _do_refresh_labels As Integer
        ' _do_refresh_labels is filled by this call and must be passed unchanged to
        ' _RaiseNeedsEndUndo at the end, which runs on both branches.
        TreeView._RaiseNeedsBeginUndo("Reorientation", False, _do_refresh_labels)
        _tracing_turn = True
        ' Tie sections and their sides are captured before anything moves so that
        ' _keep_tie_sections_in_place can restore them afterwards.
        Dim _sections = _tie_sections()
        Dim _inputs = _tie_section_sides()
        Dim _trunking = TryCast(g, BusBarTrunkingSectionOM)
        If _trunking IsNot Nothing Then
            _trunking._reorientate_section(_kind)
        Else
            If reverse_ways Then
                ' Redrawing stays off across all three steps and is switched back on with the
                ' saved state once every layout has re-enabled layout.
                Dim disable_redraw = DisableRedraw()
                Dim _actions As List(Of Layouts.LayoutModificationKind) = New List(Of Layouts.LayoutModificationKind)()
                _actions.Add(Layouts.LayoutModificationKind.Left)
                _actions.Add(Layouts.LayoutModificationKind.Left)
                _actions.Add(Layouts.LayoutModificationKind.Mirror)
                ' The token from DisableLayout is stored per layout so that each one gets back
                ' exactly its own token at the end.
                Dim suspend_layout = g.DisableLayout()
                Dim _suspended_layouts_dictionary = New Dictionary(Of LayoutOM, Guid)
                _suspended_layouts_dictionary.Add(g, suspend_layout)
                For Each a As Layouts.LayoutModificationKind In _actions
                    g.Reorientate(a, True, True, True)
                    ' Other selected items follow g only when g belongs to the multi-selection.
                    ' Items that are not allowed, are not CustomFeeder, or whose tag is g itself
                    ' are skipped, since g has just been transformed.
                    If MultiSelectionContainsCircuit(g) Then
                        For Each o In _schematics_control._multi_selections_for_transformation
                            If _schematics_control.AllowInSelection(o) Then
                                If TypeOf o Is CustomFeeder Then
                                    Dim custom_feeder = CType(o, CustomFeeder)
                                    Dim c As Object = custom_feeder.ref.TreeNode.ExtendedTag
                                    If c Is g Then
                                        Continue For
                                    End If
                                    ' The outer loop visits each feeder three times, but the
                                    ' dictionary suspends it only once. For example, g plus two
                                    ' other selected feeders gives three entries and three
                                    ' EnableLayout calls.
                                    If Not _suspended_layouts_dictionary.ContainsKey(c) Then
                                        _suspended_layouts_dictionary.Add(c, c.DisableLayout())
                                    End If
                                    CType(c, LayoutOM).Reorientate(a, True, True, True)
                                End If
                            End If
                        Next

                    End If
                Next
                ' Layout is re-enabled only after all three steps have run on every affected
                ' layout.
                For Each l As LayoutOM In _suspended_layouts_dictionary.Keys
                    l.EnableLayout(_suspended_layouts_dictionary(l))
                Next
                EnableRedraw(disable_redraw, True)
            Else
                ' Unlike the reverse path, the user-turned flag is set on g and on each following
                ' feeder before it is reoriented.
                _mark_turned_by_user(g)
                g.Reorientate(_kind, True, True, True)
                If MultiSelectionContainsCircuit(g) Then
                    For Each o In _schematics_control._multi_selections_for_transformation
                        If _schematics_control.AllowInSelection(o) Then
                            If TypeOf o Is CustomFeeder Then
                                Dim custom_feeder = CType(o, CustomFeeder)
                                Dim c As Object = custom_feeder.ref.TreeNode.ExtendedTag
                                If c Is g Then
                                    Continue For
                                End If
                                _mark_turned_by_user(c)
                                CType(c, LayoutOM).Reorientate(_kind, True, True, True)
                            End If
                        End If
                    Next

                End If
            End If
            ' Runs after every layout has been transformed, so conductors of boards outside the
            ' layout and the tie sections are fixed against the final positions.
            _redraw_conductors_of_boards_not_laid_out(g)
            _keep_tie_sections_in_place(_sections, _inputs)

            If MultiSelectionContainsCircuit(g) Then
                For Each o In _schematics_control._multi_selections_for_transformation
                    If _schematics_control.AllowInSelection(o) Then
                        If TypeOf o Is CustomFeeder Then
                            Dim custom_feeder = CType(o, CustomFeeder)
                            Dim c As Object = custom_feeder.ref.TreeNode.ExtendedTag
                            If c Is g Then
                                Continue For
                            End If
                            ' TryCast may yield Nothing here;
                            ' _redraw_conductors_of_boards_not_laid_out exits early in that case.
                            _redraw_conductors_of_boards_not_laid_out(TryCast(c, LayoutOM))
                        End If
                    End If
                Next

            End If
            ' With board labels enabled in the menu, labels are refreshed; otherwise
            ' ArcFlashSchematicAll is called instead.
            If CBool(_schematics_control._main.DBCalcLabelsToolStripMenuItem.Checked) Then
                _schematics_control._main.RefreshBoardLabels()
            Else
                _schematics_control._main.ArcFlashSchematicAll()
            End If
            If DoZoom Then
                ' The view fits g's bounding box and is then enlarged by 25 percent, so a view
                ' size of 100 becomes 125 and leaves a margin around the layout.
                _doc.ZoomWindow(g.BoundingBox.Min, g.BoundingBox.Max)
                _doc.ViewSize *= 1.25
            End If
        End If
        TreeView._RaiseNeedsEndUndo(_do_refresh_labels)
        _tracing_turn = False
    End Sub

    ''' <summary>
    ''' Scans _layers_dictionary for entries whose layer is this exact layer object and returns
    ''' their circuits. The result is an empty list when none match.
    ''' </summary>
    Protected Function _retrieve_circuits_from_layer(ByVal _layer As vdLayer) As IEnumerable(Of CircuitOM)
        Dim _list As List(Of CircuitOM) = New List(Of CircuitOM)()

        For Each kv As KeyValuePair(Of CircuitOM, vdLayer) In _layers_dictionary
            If kv.Value Is _layer Then
                _list.Add(kv.Key)
            End If
        Next
        Return _list
    End Function
    ''' <summary>
    ''' Returns True at the first circuit on the layer that lies downstream of the group; an empty
    ''' layer gives False.
    ''' </summary>
    Protected Function _page_has_downstream_circuits(ByVal _group As GroupOM, ByVal _layer As vdLayer) As Boolean
        For Each c As CircuitOM In _retrieve_circuits_from_layer(_layer)
            If _group._downstream(c) Then
                Return True
            End If
        Next
        Return False
    End Function
    ''' <summary>
    ''' Commits the extension on any mouse button. Handlers are removed first so that later events
    ''' cannot re-enter, and the success callback runs inside the "Trunking extension" undo step.
    ''' This relies on a begin method having set the callback; all extension state is cleared
    ''' afterwards.
    ''' </summary>
    Protected Sub _trunking_extension_action_mouse_down(ByVal sender As Object, ByVal e As MouseEventArgs)
        _remove_trunking_extension_handlers()
        _PutMouseMove()
        Dim do_refresh_labels As Integer
        TreeView._RaiseNeedsBeginUndo("Trunking extension", True, do_refresh_labels)
        Dim _trunking = CType(_trunking_section, TrunkingOM)
        _trunking_extension_success_callback()
        TreeView._RaiseNeedsEndUndo(do_refresh_labels)
        _trunking_section = Nothing
        _performing_extension_action = False
        _trunking_extension_fail_callback = Nothing
        _trunking_extension_success_callback = Nothing
        Document.Redraw(True)
    End Sub
    ''' <summary>
    ''' Converts the cursor's screen location to document coordinates and moves the tentative trunk
    ''' there for preview.
    ''' </summary>
    Protected Sub _trunking_extension_action_mouse_move(ByVal sender As Object, ByVal e As MouseEventArgs)
        If _trunking_section IsNot Nothing Then
            Dim _trunking = CType(_trunking_section, TrunkingOM)
            Dim pt = _doc.CursorPos(e.Location)
            _trunking._place_trunk_tentatively(pt)
            Document.Redraw(True)
        End If
    End Sub
    ''' <summary>
    ''' Cancel path. Handlers are always detached, but cleanup and the fail callback run only while
    ''' a section is still stored, so a call after a commit or an earlier cancel does nothing more.
    ''' </summary>
    Protected Sub _end_extension_action()
        _remove_trunking_extension_handlers()
        _PutMouseMove()
        If _trunking_section IsNot Nothing Then
            CType(_trunking_section, TrunkingOM)._remove_tentative_trunking_section()
            _trunking_section = Nothing
            _performing_extension_action = False
            _trunking_extension_fail_callback()
            _trunking_extension_fail_callback = Nothing
            _trunking_extension_success_callback = Nothing
            Document.Redraw(True)
        End If
    End Sub
    ''' <summary>
    ''' Moving the pointer off the control cancels the extension.
    ''' </summary>
    Protected Sub _trunking_extension_action_mouse_leave()
        _end_extension_action()
    End Sub
    ''' <summary>
    ''' Any key press cancels the extension.
    ''' </summary>
    Protected Sub _trunking_extension_action_key_down()
        _end_extension_action()
    End Sub
    ''' <summary>
    ''' Each call returns a new delegate, but VB delegates to the same method on the same instance
    ''' compare equal, so RemoveHandler detaches the delegate that AddHandler attached.
    ''' </summary>
    Protected Function _trunking_extension_mouse_down_lambda() As MouseEventHandler
        Return AddressOf _trunking_extension_action_mouse_down
    End Function
    Protected Function _trunking_extension_mouse_move_lambda() As MouseEventHandler
        Return AddressOf _trunking_extension_action_mouse_move
    End Function
    Protected Function _trunking_extension_mouse_leave_lambda() As EventHandler
        Return AddressOf _trunking_extension_action_mouse_leave
    End Function
    Protected Function _trunking_extension_key_down_lambda() As KeyEventHandler
        Return AddressOf _trunking_extension_action_key_down
    End Function
    ''' <summary>
    ''' Removing a handler that is not attached is a no-op for these control events, so this is safe
    ''' to call from both commit and cancel.
    ''' </summary>
    Protected Sub _remove_trunking_extension_handlers()
        RemoveHandler _control.MouseDown, _trunking_extension_mouse_down_lambda()
        RemoveHandler _control.MouseMove, _trunking_extension_mouse_move_lambda()
        RemoveHandler _control.MouseLeave, _trunking_extension_mouse_leave_lambda()
        RemoveHandler _control.KeyDown, _trunking_extension_key_down_lambda()
    End Sub
    Protected Sub _put_trunking_extension_handlers()
        AddHandler _control.MouseDown, _trunking_extension_mouse_down_lambda()
        AddHandler _control.MouseMove, _trunking_extension_mouse_move_lambda()
        AddHandler _control.MouseLeave, _trunking_extension_mouse_leave_lambda()
        AddHandler _control.KeyDown, _trunking_extension_key_down_lambda()
    End Sub
    ''' <summary>
    ''' Does nothing, and invokes neither callback, unless the current selection is a LayoutOM. The
    ''' selection is stored as the section that the mouse handlers later cast to TrunkingOM.
    ''' </summary>
    Public Sub _begin_trunking_extension_action(ByVal _trunking_extension_success_callback As Action, ByVal _trunking_extension_fail_callback As Action)
        Dim _selection_layout = TryCast(_selection, LayoutOM)

        If _selection_layout Is Nothing Then
            Exit Sub
        End If
        _RemoveMouseMove()
        _trunking_section = CType(_selection, CircuitOM)
        _performing_extension_action = True
        Me._trunking_extension_success_callback = _trunking_extension_success_callback
        Me._trunking_extension_fail_callback = _trunking_extension_fail_callback
        _put_trunking_extension_handlers()
    End Sub
    ''' <summary>
    ''' Same setup as _begin_trunking_extension_action, except the preview shows a copy of the
    ''' pasted group. The group's db is copied and treated for downstream switchboards before its
    ''' figures are cloned, then treated back afterwards. The cloned trunk and dependents are
    ''' prepared for this document and set as the tentative trunk.
    ''' </summary>
    Public Sub _begin_trunking_extension_action_for_paste(ByVal _trunking_extension_success_callback As Action, ByVal _trunking_extension_fail_callback As Action, ByVal _paste As GroupOM)
        Dim _selection_layout = TryCast(_selection, LayoutOM)

        If _selection_layout Is Nothing Then
            Exit Sub
        End If
        _RemoveMouseMove()
        _trunking_section = CType(_selection, CircuitOM)
        Dim _trunking = CType(_trunking_section, TrunkingOM)
        Me._trunking_extension_success_callback = _trunking_extension_success_callback
        Me._trunking_extension_fail_callback = _trunking_extension_fail_callback
        Dim db = _schematics_control._main.copy_db(CType(_paste, CircuitOM).TreeNode)
        _performing_extension_action = True
        Layouts.TrunkingHelpers._treat_db_for_downstream_switchboards_pre_op(_schematics_control.ActiveDoc, db)
        Dim _ret_trunk As BusBarTrunkingSection
        Dim _ret_dependents = Layouts.TrunkingHelpers._clone_figures(db.Tag, _ret_trunk)
        Layouts.TrunkingHelpers._treat_db_for_downstream_switchboards_post_op(_schematics_control.ActiveDoc, db)
        Layouts.TrunkingHelpers._prepare_figures_for_document(_ret_dependents, Document)
        _trunking.TentativeTrunk = _ret_trunk
        _trunking.TentativeTrunkDependents = _ret_dependents
        _put_trunking_extension_handlers()
    End Sub
    ''' <summary>
    ''' Only the left button ends the action; other buttons leave it active. The move is committed
    ''' only if the incomer orientation was actually changed and the selection is a LayoutOM.
    ''' Otherwise the adjustment is aborted, with exceptions ignored on the non-layout path.
    ''' </summary>
    Protected Sub _move_incomers_action_mouse_down(ByVal sender As Object, ByVal e As MouseEventArgs)
        Dim _do_refresh_labels As Integer
        If e.Button = Windows.Forms.MouseButtons.Left Then
            _remove_move_incomers_handlers()
            If _selection_for_incomers_movement IsNot Nothing Then
                If CBool(_selection_for_incomers_movement.Internal._incomer_orientation_modified) Then
                    Dim _g = TryCast(_selection_for_incomers_movement, LayoutOM)
                    If _g IsNot Nothing Then
                        TreeView._RaiseNeedsBeginUndo("Move incomer", False, _do_refresh_labels)
                        ' Inside the undo step the orientation is finalized before labels are
                        ' rebuilt and the circuit is updated. The layout is then marked as forced
                        ' orientation and manual mode, and its conductors are redrawn.
                        _selection_for_incomers_movement._check_undo()
                        _selection_for_incomers_movement.Internal._finalize_incomer_orientation_adjustment()
                        _selection_for_incomers_movement.Internal._recreate_db_labels()
                        _selection_for_incomers_movement.Internal.Update()
                        _g.ForcedIncomerOrientation = True
                        _selection_for_incomers_movement.IsManualMode = True
                        _make_conductors_non_manualmode(_selection_for_incomers_movement)
                        _g.AfterModification()
                        _selection_for_incomers_movement.RaiseDrawConductor()
                        TreeView._RaiseNeedsEndUndo(_do_refresh_labels)
                    Else
                        Try
                            _selection_for_incomers_movement.Internal._abort_incomer_orientation_adjustment()
                        Catch ex As Exception
                        End Try
                    End If

                Else
                    _selection_for_incomers_movement.Internal._abort_incomer_orientation_adjustment()
                End If
            End If
            _performing_move_incomers_action = False
            _selection_for_incomers_movement = Nothing
            Document.Redraw(True)
            _PutMouseMove()
        End If
    End Sub
    ''' <summary>
    ''' There is no null check: the handlers are attached during _begin_move_incomers_action, which
    ''' sets the selection before returning to the UI message loop that delivers mouse events.
    ''' </summary>
    Protected Sub _move_incomers_action_mouse_move(ByVal sender As Object, ByVal e As MouseEventArgs)
        Dim pt = _doc.CursorPos(e.Location)
        _selection_for_incomers_movement.Internal._adjust_incomer_orientation_to_position(pt)
        Document.Redraw(True)
    End Sub
    ''' <summary>
    ''' Cancel path: the orientation adjustment is always aborted, then state is cleared and normal
    ''' mouse-move handling restored. It relies on the action being active, since the selection is
    ''' used without a check.
    ''' </summary>
    Protected Sub _end_move_incomers_action()
        _remove_move_incomers_handlers()
        _selection_for_incomers_movement.Internal._abort_incomer_orientation_adjustment()
        _performing_move_incomers_action = False
        _selection_for_incomers_movement = Nothing
        Document.Redraw(True)
        _PutMouseMove()
    End Sub
    Protected Sub _move_incomers_action_mouse_leave()
        _end_move_incomers_action()
    End Sub
    Protected Sub _move_incomers_action_key_down()
        _end_move_incomers_action()
    End Sub
    Protected Function _move_incomers_mouse_down_lambda() As MouseEventHandler
        Return AddressOf _move_incomers_action_mouse_down
    End Function
    Protected Function _move_incomers_mouse_move_lambda() As MouseEventHandler
        Return AddressOf _move_incomers_action_mouse_move
    End Function
    Protected Function _move_incomers_mouse_leave_lambda() As EventHandler
        Return AddressOf _move_incomers_action_mouse_leave
    End Function
    Protected Function _move_incomers_key_down_lambda() As KeyEventHandler
        Return AddressOf _move_incomers_action_key_down
    End Function
    Protected Sub _remove_move_incomers_handlers()
        RemoveHandler _control.MouseDown, _move_incomers_mouse_down_lambda()
        RemoveHandler _control.MouseMove, _move_incomers_mouse_move_lambda()
        RemoveHandler _control.MouseLeave, _move_incomers_mouse_leave_lambda()
        RemoveHandler _control.KeyDown, _move_incomers_key_down_lambda()
    End Sub
    Protected Sub _put_move_incomers_handlers()
        AddHandler _control.MouseDown, _move_incomers_mouse_down_lambda()
        AddHandler _control.MouseMove, _move_incomers_mouse_move_lambda()
        AddHandler _control.MouseLeave, _move_incomers_mouse_leave_lambda()
        AddHandler _control.KeyDown, _move_incomers_key_down_lambda()
    End Sub
    ''' <summary>
    ''' The selection is captured and prepared for incomer movement; from here on, mouse move
    ''' previews the orientation and mouse down commits it.
    ''' </summary>
    Protected Sub _begin_move_incomers_action()
        _RemoveMouseMove()
        _put_move_incomers_handlers()
        _selection_for_incomers_movement = _selection
        _selection_for_incomers_movement.Internal._prepare_to_move_incomers()
        _performing_move_incomers_action = True
    End Sub
    ''' <summary>
    ''' Puts _g into compacted mode inside one undo step, then does the same for other selected
    ''' custom feeders. Those are included only if they are LayoutOM, not _g, not already compacted
    ''' and not motor-starter dbs; _g itself is not checked. For example, a selection of _g, a motor
    ''' starter and an already compacted layout compacts only _g. This uses _multi_selections rather
    ''' than _multi_selections_for_transformation.
    ''' </summary>
    Protected Sub _enter_compacted_mode(ByVal _g As LayoutOM)
        Dim needs_undo As Integer
        TreeView._RaiseNeedsBeginUndo("Enter compacted mode", False, needs_undo)
        _enter_compacted_mode_internal(_g)
        If MultiSelectionContainsCircuit(_g) Then
            For Each o In _schematics_control._multi_selections
                If _schematics_control.AllowInSelection(o) Then
                    If TypeOf o Is CustomFeeder Then
                        Dim custom_feeder = CType(o, CustomFeeder)
                        Dim _g2 As LayoutOM = TryCast(custom_feeder.ref.TreeNode.ExtendedTag, LayoutOM)
                        If _g2 IsNot Nothing AndAlso _g2 IsNot _g AndAlso _
                                _g2.CompactedMode = False Then
                            Dim enter_compacted As Boolean = True
                            If TypeOf _g2.TreeNode Is ElectricalOMCommon.db AndAlso _
                                   CType(_g2.TreeNode, ElectricalOMCommon.db).IsMotorStarter Then
                                enter_compacted = False
                            End If
                            If enter_compacted Then
                                _enter_compacted_mode_internal(_g2)
                            End If
                        End If
                    End If
                End If
            Next
        End If
        TreeView._RaiseNeedsEndUndo(needs_undo)
        Document.Redraw(True)
    End Sub
End Class
