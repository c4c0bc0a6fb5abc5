' Provides the right-click menu for labels on the schematic and two unrelated helpers. For the
' menu, a point is resolved to a LabelMenuPick (shape, label kind, from-label index) and stored as
' pending. ShowLabelMenuIfPending consumes it, completes it through _label_pick_ready and builds a
' Move / Reset / Rotate (and Hide) menu. Move commands install a MouseMove drag handler under an
' undo span that stays open after they return, while reset and rotate apply their change inside
' one undo block and redraw. The two helpers show a wait form while a project is converted, and
' getAllBoards collects BoardInfo entries for active boards and, optionally, for every other
' group.
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes
Imports ElectricalOMCommon.Undo
Imports ElectricalOMCommon.Tree
Imports ElectricalOMCommon
Imports DevExpress.XtraTreeList.Nodes
Imports DevExpress.XtraRichEdit
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Professional.Control
Imports MiviTro.Professional.vdObjects
Imports ElectricalOMCommon.PowerCollections
Imports MiviTroSand.Operation
Imports MiviTro.Generics
Imports MiviTro.Geometry
Imports System.Drawing.Drawing2D
Imports CyriRo
Imports MiviTro.Professional.TextParser
Imports System.Text.RegularExpressions
Imports ElectricalOMCommon.Devices.PowerTransformers.TransformersConnectionVectors
Imports MiviTro.Professional.vdFigures
Imports System.ComponentModel
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Actions
Imports System.Windows.Forms
Imports ElectricalOMCommon.Devices

Partial Public Class RootContainer

    ' Hover / pending state for label menu clicks

    Public Sub MoveFromLabel(_treated_circuit As CircuitOM)
        ' The from-label index is read from _from_label_index_for_menu, which _label_menu_move
        ' sets just before calling; a missing receiver or a negative index means no label was
        ' chosen, so nothing starts.
        Dim _receiver = TryCast(_treated_circuit?.Internal, Receiver)
        Dim _index = _from_label_index_for_menu
        If _receiver Is Nothing OrElse _index < 0 Then Return
        ' Any symbol property display and any earlier mouse-move handler are removed first, so
        ' only the drag handler installed below reacts to mouse moves.
        _schematics_control.ClearSymbolProperty(True)
        _RemoveMouseMove()
        ' The undo span opened here is not closed in this method, so it stays open while the drag
        ' runs across later mouse and key events.
        Me.TreeView._RaiseNeedsBeginUndoSpanningEvents("Move From label", False, _undo_lock_for_description_movement)
        _treated_circuit._force_undo_history()
        Dim point = New gPoint
        ' The label's world position is turned into control pixels and then screen coordinates,
        ' and the cursor is put there, so the drag starts from where the label is now instead of
        ' jumping.
        _doc.World2PixelMatrix.TransformPt(_receiver._db_label_location(_index), point)
        Cursor.Position = _schematics_control.PointToScreen(New System.Drawing.Point(point.x, point.y))
        _performing_move_description_action = True
        ' Each mouse move places label _index at the world point under the cursor; the handler is
        ' kept in a field so it can be detached later.
        _move_description_handler = Sub(sender As Object, e As MouseEventArgs)
                                        _receiver._move_db_label(_index, _doc.CursorPos(e.Location))
                                        _control.Refresh()
                                    End Sub
        AddHandler _control.MouseMove, _move_description_handler
        ' Key-down and mouse-down handlers come from the same factories that the arc flash label
        ' move uses.
        AddHandler _control.KeyDown, _move_description_key_down_lambda()
        AddHandler _control.MouseDown, _move_description_mouse_down_lambda()
    End Sub

    ' ── label menu helpers ────────────────────────────────────────────────────

    Private Function _label_pick_at(_figures As vdArray(Of MiviTro.Professional.vdPrimaries.vdFigure),
                                    _point As gPoint) As LabelMenuPick
        ' Figures are tested in collection order and the first hit wins, so when labels overlap
        ' the earlier figure gets the menu; figures that are not BaseShape or are deleted are
        ' skipped.
        If _figures Is Nothing OrElse _point Is Nothing Then Return Nothing
        For Each f In _figures
            Dim shape = TryCast(f, BaseShape)
            If shape Is Nothing OrElse shape.Deleted Then Continue For
            Dim pick = _label_pick_on(shape, _point)
            If pick IsNot Nothing Then Return pick
        Next
        Return Nothing
    End Function

    Private Function _label_pick_on(_shape As BaseShape, _point As gPoint) As LabelMenuPick
        ' Polylines, supply labels, incomers and bridges never offer a label menu.
        If TypeOf _shape Is PolyLine OrElse TypeOf _shape Is SupplyLabel _
           OrElse TypeOf _shape Is Incomer OrElse TypeOf _shape Is Bridge Then Return Nothing
        If TypeOf _shape Is Device Then
            ' For devices the main label is tested before the second one, so a point inside both
            ' gives DeviceLabel; FromIndex is -1 for every kind except FromLabel.
            If _shape._menu_label_at(False, _point) Then Return New LabelMenuPick(_shape, LabelMenuKind.DeviceLabel, -1)
            If _shape._menu_label_at(True, _point) Then Return New LabelMenuPick(_shape, LabelMenuKind.DeviceSecond, -1)
            Return Nothing
        End If
        ' Every non-device shape must refer to a CircuitOM, otherwise no pick is made.
        Dim _circuit = TryCast(_shape.ref, CircuitOM)
        If _circuit Is Nothing Then Return Nothing
        ' Checks run in priority order: board arc flash label, then receiver from-labels, then the
        ' results label, and only then the description.
        If TypeOf _shape Is CustomFeeder AndAlso DirectCast(_shape, CustomFeeder)._arc_flash_label_at(_point) Then
            Return New LabelMenuPick(_shape, LabelMenuKind.BoardArcFlash, -1)
        End If
        If TypeOf _shape Is Receiver Then
            Dim _db_index = DirectCast(_shape, Receiver)._db_label_index_at(_point)
            If _db_index >= 0 Then Return New LabelMenuPick(_shape, LabelMenuKind.FromLabel, _db_index)
        End If
        If _shape._menu_label_at(True, _point) Then Return New LabelMenuPick(_shape, LabelMenuKind.Results, -1)
        ' The results label above still gets its menu, but the description is skipped when a click
        ' on it should select the owner instead.
        If _description_selects_owner(_circuit) Then Return Nothing
        If _shape._menu_label_at(False, _point) Then Return New LabelMenuPick(_shape, LabelMenuKind.Description, -1)
        Return Nothing
    End Function
    ''' <summary>
    ''' True when the circuit has no tree node, hangs under a distribution board, or is a spare
    ''' element without SPD.
    ''' </summary>
    Private Shared Function _description_selects_owner(_circuit As CircuitOM) As Boolean
        Dim owner = _circuit.TreeNode
        If owner Is Nothing OrElse TypeOf owner Is DistributionBoard Then Return True
        Dim _element = TryCast(owner, element)
        Return _element IsNot Nothing AndAlso _element.TypeElement IsNot Nothing AndAlso
               _element.TypeElement.IsSpare AndAlso Not _element.SPD
    End Function

    Private Function _update_hovered_label(_figures As vdArray(Of MiviTro.Professional.vdPrimaries.vdFigure),
                                           _point As gPoint) As Boolean
        Dim _pick = _label_pick_at(_figures, _point)
        ' From-labels are not tracked as hover targets. The result is True only when the hovered
        ' pick actually changes, so moving inside the same label returns False after the first
        ' call.
        If _pick IsNot Nothing AndAlso _pick.Kind = LabelMenuKind.FromLabel Then _pick = Nothing
        If LabelMenuPick.Same(_pick, _hovered_label) Then Return False
        _hovered_label = _pick
        Return True
    End Function

    Private Function _label_pick_for_right_click(_figures As vdArray(Of MiviTro.Professional.vdPrimaries.vdFigure),
                                                 _point As gPoint) As LabelMenuPick
        ' The pick is kept for ShowLabelMenuIfPending, which reads and clears it.
        _pending_label_pick = _label_pick_at(_figures, _point)
        Return _pending_label_pick
    End Function

    Public Function ShowLabelMenuIfPending() As Boolean
        ' The pending pick is cleared before any check, so each right click can open at most one
        ' menu and a second call returns False.
        Dim _pick = _pending_label_pick
        _pending_label_pick = Nothing
        If _pick Is Nothing OrElse Not _label_pick_ready(_pick) Then Return False
        ' Item texts are English when lang is "_en" and Greek otherwise.
        Dim _en = (lang = "_en")
        Dim _menu = New ContextMenuStrip
        ' Reset is enabled only when _label_moved reports an offset, and Rotate only when
        ' _label_turns allows it.
        _menu.Items.Add(If(_en, "Move", "Μετακίνηση"), My.Resources.move_label,
                        Sub(sender, e) _label_menu_move(_pick))
        _menu.Items.Add(If(_en, "Reset position", "Επαναφορά θέσης"), My.Resources.replace_label,
                        Sub(sender, e) _label_menu_reset(_pick)).Enabled = _label_moved(_pick)
        _menu.Items.Add(If(_en, "Rotate", "Περιστροφή"), My.Resources.reverse_label,
                        Sub(sender, e) _label_menu_rotate(_pick)).Enabled = _label_turns(_pick)
        ' Hide is offered for from-labels only; a non-negative FromIndex hides that one label by
        ' passing it as both bounds.
        If _pick.Kind = LabelMenuKind.FromLabel Then
            _menu.Items.Add(If(_en, "Hide", "Απόκρυψη"), My.Resources.hide_schematic,
                        Sub(sender, e)
                            If _pick.FromIndex >= 0 Then
                                _schematics_control._schematics_hide_db_from_label(_pick.Shape, _pick.FromIndex, _pick.FromIndex)
                            Else
                                _schematics_control._schematics_hide_db_from_receiver(_pick.Circuit)
                            End If
                        End Sub)
        End If
        ' Icons are drawn at their own size instead of being scaled to the item.
        For Each _item As ToolStripItem In _menu.Items
            _item.ImageScaling = ToolStripItemImageScaling.None
        Next
        ' Closing the menu, whether or not an item was chosen, also calls _zero_description_timer.
        AddHandler _menu.Closed, AddressOf _schematics_control._zero_description_timer
        ' Disposed after the close has finished, so any item click still runs first.
        AddHandler _menu.Closed, Sub(sender, e) _menu.BeginInvoke(New MethodInvoker(AddressOf _menu.Dispose))
        ' The menu opens at the current cursor position.
        _menu.Show(Cursor.Position)
        Return True
    End Function

    Private Function _label_pick_ready(_pick As LabelMenuPick) As Boolean
        Select Case _pick.Kind
            Case LabelMenuKind.DeviceLabel, LabelMenuKind.DeviceSecond
                ' Device labels need the grip selection to be an array whose last element is the
                ' picked shape and whose first element holds GripSelection flags.
                Dim _grip = TryCast(_grip_selection_, Object())
                If _grip Is Nothing OrElse _grip.Length < 2 OrElse _grip(_grip.Length - 1) IsNot _pick.Shape Then Return False
                Dim _selection = CType(CLng(_grip(0)), GripSelection)
                ' Empty devices and bridges are refused, and an incomer is refused only for its
                ' main label.
                If _selection.HasFlag(GripSelection.EmptyDevice) OrElse
                    _selection.HasFlag(GripSelection.Bridge) OrElse
                    (_pick.Kind = LabelMenuKind.DeviceLabel AndAlso IsGripSelectionIncomer(_grip)) Then Return False
                ' The pick is completed in place: device kinds take the grip and the treated
                ' circuit of the current selection.
                _pick.Grip = _grip
                _pick.Circuit = _treated_circuit(Nothing, Me._selection)
            Case Else
                Dim _circuit = TryCast(_pick.Shape.ref, CircuitOM)
                ' For other kinds a feeder is replaced by its group, so the menu acts on the
                ' group's circuit.
                If TypeOf _circuit Is FeederOM Then _circuit = CType(_circuit, FeederOM).Group
                _pick.Circuit = _circuit
        End Select
        ' A pick whose circuit could not be resolved is refused.
        Return _pick.Circuit IsNot Nothing
    End Function

    Private Function _label_moved(_pick As LabelMenuPick) As Boolean
        Select Case _pick.Kind
            ' Main labels report LabelManualMode and second labels LabelTwoManualMode; from-labels
            ' and arc flash labels ask their shape.
            Case LabelMenuKind.Description, LabelMenuKind.DeviceLabel : Return _pick.Shape.LabelManualMode
            Case LabelMenuKind.Results, LabelMenuKind.DeviceSecond : Return _pick.Shape.LabelTwoManualMode
            Case LabelMenuKind.FromLabel : Return DirectCast(_pick.Shape, Receiver)._db_label_moved(_pick.FromIndex)
            Case LabelMenuKind.BoardArcFlash : Return DirectCast(_pick.Shape, CustomFeeder).ArcFlashLabelMoved
            Case Else : Return False
        End Select
    End Function

    Private Function _label_turns(_pick As LabelMenuPick) As Boolean
        ' Every kind except Description can rotate; descriptions turn only on the listed shape
        ' types or on a board with DescriptionTurns set.
        If _pick.Kind <> LabelMenuKind.Description Then Return True
        Dim _shape = _pick.Shape
        Dim _board = TryCast(_shape, CustomFeeder)
        Return TypeOf _shape Is FinalCircuit OrElse TypeOf _shape Is MotorStarter OrElse
               TypeOf _shape Is FloatingLoad OrElse TypeOf _shape Is TransformerB OrElse
               TypeOf _shape Is PowerSource OrElse (_board IsNot Nothing AndAlso _board.DescriptionTurns)
    End Function

    ''' <summary>
    ''' Runs the command and then is_save; an exception from either is caught and discarded, and
    ''' DisableAutoSave is set back to False whatever happens.
    ''' </summary>
    Private Sub _label_menu_do(_command As Action(Of LabelMenuPick), _pick As LabelMenuPick)
        Try
            _command(_pick)
            _schematics_control._main.is_save()
        Catch ex As Exception
        Finally
            Functions.DisableAutoSave = False
        End Try
    End Sub

    Private Sub _label_menu_move(_pick As LabelMenuPick)
        ' under_action_skip_multiselection is raised for the whole dispatch and cleared in Finally
        ' even if a move throws.
        under_action_skip_multiselection = True
        Try
            Select Case _pick.Kind
                Case LabelMenuKind.Description
                    MoveDescription(_pick.Circuit)
                Case LabelMenuKind.Results
                    MoveCalcLabel(_pick.Circuit, True)
                Case LabelMenuKind.DeviceLabel
                    MoveLabel(_pick.Grip, _pick.Circuit)
                Case LabelMenuKind.DeviceSecond
                    ' A placeholder's second label uses its own move routine instead of the device
                    ' one.
                    If TypeOf _pick.Shape Is Placeholder Then
                        MovePlaceholder_CalcLabel(CType(_pick.Shape, Placeholder))
                    Else
                        MoveDevice_CalcLabel(DirectCast(_pick.Shape, Device), _pick.Circuit)
                    End If
                Case LabelMenuKind.FromLabel
                    ' MoveFromLabel takes only the circuit, so the label index travels through
                    ' this field.
                    _from_label_index_for_menu = _pick.FromIndex
                    MoveFromLabel(_pick.Circuit)
                Case LabelMenuKind.BoardArcFlash
                    _move_board_arc_flash_label(_pick)
            End Select
        Finally
            under_action_skip_multiselection = False
        End Try
    End Sub

    Private Sub _label_menu_reset(_pick As LabelMenuPick)
        Dim _circuit = _pick.Circuit
        Dim _shape = _pick.Shape
        Dim _id As Integer
        ' The whole reset is one undo step; the circuit's undo history is forced before anything
        ' changes.
        Me.TreeView._RaiseNeedsBeginUndo("Reset label position", False, _id)
        Try
            _circuit._force_undo_history()
            Select Case _pick.Kind
                Case LabelMenuKind.Description
                    ' Clearing the manual flag and rerunning _preparations lets the label be
                    ' placed automatically again.
                    _shape.LabelManualMode = False
                    _circuit.Internal._preparations()
                Case LabelMenuKind.Results
                    _shape.LabelTwoManualMode = False
                    _circuit.Internal._preparations()
                Case LabelMenuKind.DeviceLabel
                    _shape.LabelManualMode = False
                    _circuit.Internal._preparations()
                Case LabelMenuKind.DeviceSecond
                    _shape.LabelTwoManualMode = False
                    ' The device's second label is prepared again before the circuit's own
                    ' preparations run.
                    DirectCast(_shape, Device)._preparations_label_two()
                    _circuit.Internal._preparations()
                Case LabelMenuKind.FromLabel
                    Dim _receiver = DirectCast(_shape, Receiver)
                    ' From-labels are rebuilt and redrawn only when the reset reports that an
                    ' offset was actually cleared.
                    If _receiver._reset_db_label_offset(_pick.FromIndex) Then
                        _circuit._recreate_db_labels()
                        _shape.Update()
                    End If
                Case LabelMenuKind.BoardArcFlash
                    DirectCast(_shape, CustomFeeder).ArcFlashLabelMoved = False
                    _shape.Update()
            End Select
            ' The circuit's internal shape is updated for every kind, and the undo block is closed
            ' in Finally even if a step throws.
            _circuit.Internal.Update()
        Finally
            Me.TreeView._RaiseNeedsEndUndo(_id)
        End Try
        Me.Document.Redraw(True)
    End Sub

    Private Sub _label_menu_rotate(_pick As LabelMenuPick)
        Dim _circuit = _pick.Circuit
        Dim _shape = _pick.Shape
        Dim _id As Integer
        ' Rotation follows the same pattern as reset: one undo block, forced history, a per-kind
        ' change, then update and redraw.
        Me.TreeView._RaiseNeedsBeginUndo("Rotate label", False, _id)
        Try
            _circuit._force_undo_history()
            Select Case _pick.Kind
                Case LabelMenuKind.Description
                    _rotate_description(_pick)
                Case LabelMenuKind.Results
                    _shape.LabelTwoTurned = Not _shape.LabelTwoTurned
                    _circuit.Internal._preparations()
                Case LabelMenuKind.DeviceLabel
                    ' When nothing is selected the circuit becomes the selection before the grip's
                    ' orientation is reversed.
                    If _selection Is Nothing Then _selection = _circuit
                    ReverseLabelOrientation(_pick.Grip, _circuit)
                Case LabelMenuKind.DeviceSecond
                    Dim _device = DirectCast(_shape, Device)
                    _device.LabelTwoTurned = Not _device.LabelTwoTurned
                    ' Flipping LabelTwoTurned alone is not enough; the device labels are prepared
                    ' again and the device is updated.
                    _device._prepare_labels_again()
                    _device.Update()
                Case LabelMenuKind.FromLabel
                    Dim _receiver = DirectCast(_shape, Receiver)
                    _receiver._toggle_db_label_turn(_pick.FromIndex)
                    _circuit._recreate_db_labels()
                    _shape.Update()
                Case LabelMenuKind.BoardArcFlash
                    Dim _board = DirectCast(_shape, CustomFeeder)
                    _board.ArcFlashLabelTurned = Not _board.ArcFlashLabelTurned
                    _shape.Update()
            End Select
            _circuit.Internal.Update()
        Finally
            Me.TreeView._RaiseNeedsEndUndo(_id)
        End Try
        Me.Document.Redraw(True)
    End Sub

    Private Sub _rotate_description(_pick As LabelMenuPick)
        Dim _shape = _pick.Shape
        Dim _circuit = _pick.Circuit
        Dim _final_circuit = TryCast(_shape, FinalCircuit)
        ' A final circuit only flips its orientation flag, with no re-preparation or position
        ' correction.
        If _final_circuit IsNot Nothing Then
            _final_circuit.LabelOneOrientationReversed = Not _final_circuit.LabelOneOrientationReversed
            Return
        End If
        Dim _board = TryCast(_shape, CustomFeeder)
        If _board IsNot Nothing Then
            Dim _manual = _board.LabelManualMode
            ' For a manually placed board description the label centre is recorded before the flip
            ' so the label can be kept in place.
            Dim _old = If(_manual, _board._menu_label_center(False), Nothing)
            _board.LabelOneOrientationReversed = Not _board.LabelOneOrientationReversed
            _circuit.Internal._preparations()
            If _manual AndAlso _old IsNot Nothing Then
                ' The description is shifted by the old centre minus the new one, so the visible
                ' centre stays still; e.g. old (10,5), new anchor (12,5), location (20,0) gives
                ' (18,0).
                Dim _anchor = _board._menu_label_center(False)
                Dim _loc = _board._description_location()
                If _anchor IsNot Nothing AndAlso _loc IsNot Nothing Then
                    ' Manual mode is set again before the move so the corrected position is kept.
                    _board.LabelManualMode = True
                    _board._move_description(New gPoint(_loc.x + _old.x - _anchor.x,
                                                        _loc.y + _old.y - _anchor.y, 0))
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Mirrors MoveFromLabel for the board arc flash label, sharing the drag handler field, the
    ''' undo lock and the key and mouse handlers.
    ''' </summary>
    Private Sub _move_board_arc_flash_label(_pick As LabelMenuPick)
        Dim _board = TryCast(_pick.Shape, CustomFeeder)
        If _board Is Nothing Then Return
        _schematics_control.ClearSymbolProperty(True)
        _RemoveMouseMove()
        Me.TreeView._RaiseNeedsBeginUndoSpanningEvents("Move arc flash label", False, _undo_lock_for_description_movement)
        _pick.Circuit._force_undo_history()
        ' The label is marked as moved before dragging starts, so Reset becomes enabled the next
        ' time the menu opens.
        _board.ArcFlashLabelMoved = True
        Dim point = New gPoint
        _doc.World2PixelMatrix.TransformPt(_board._arc_flash_label_location(), point)
        Cursor.Position = _schematics_control.PointToScreen(New System.Drawing.Point(point.x, point.y))
        _performing_move_description_action = True
        _move_description_handler = Sub(sender As Object, e As MouseEventArgs)
                                        _board._move_arc_flash_label(_doc.CursorPos(e.Location))
                                        _control.Refresh()
                                    End Sub
        AddHandler _control.MouseMove, _move_description_handler
        AddHandler _control.KeyDown, _move_description_key_down_lambda()
        AddHandler _control.MouseDown, _move_description_mouse_down_lambda()
    End Sub

    ''' <summary>
    ''' True when the circuit's internal shape is a board whose arc flash label was moved or turned;
    ''' a null circuit gives False.
    ''' </summary>
    Private Function _board_arc_flash_label_moved(_circuit As CircuitOM) As Boolean
        Dim _board = TryCast(_circuit?.Internal, CustomFeeder)
        Return _board IsNot Nothing AndAlso (_board.ArcFlashLabelMoved OrElse _board.ArcFlashLabelTurned)
    End Function

    Private Sub _reset_board_arc_flash_label(_circuit As CircuitOM)
        Dim _board = TryCast(_circuit?.Internal, CustomFeeder)
        ' The board is updated only when the reset reports a change.
        If _board IsNot Nothing AndAlso _board._reset_arc_flash_label() Then _board.Update()
    End Sub

    ''' <summary>
    ''' Calls are removed from builds without the DEBUG symbol, and the body is empty in any case.
    ''' </summary>
    <Conditional("DEBUG")>
    Private Shared Sub _trace_label_menu(_text As String)
    End Sub

    Public Sub _clear_undo_history() Implements ElectricalOMCommon.Undo.IUndoHistoryOwner._clear_undo_history
        ' A missing undo history is ignored.
        If _undo_history IsNot Nothing Then _undo_history.ClearAll()
    End Sub


    Protected Sub _start_doing_something_about_project_conversions()
        ' A visible splash form is closed before the wait form is shown; without a message object
        ' nothing happens.
        If SchematicsControl.message_object Is Nothing Then Return
        If SchematicsControl.message_object.IsSplashFormVisible Then SchematicsControl.message_object.CloseWaitForm()
        SchematicsControl.message_object.ShowWaitForm()
        SchematicsControl.message_object.SetWaitFormDescription("Opening schematic")
    End Sub

    ''' <summary>
    ''' Same steps as the start routine, with a different caption.
    ''' </summary>
    Protected Sub _stop_doing_something_about_project_conversions()
        If SchematicsControl.message_object Is Nothing Then Return
        If SchematicsControl.message_object.IsSplashFormVisible Then SchematicsControl.message_object.CloseWaitForm()
        SchematicsControl.message_object.ShowWaitForm()
        SchematicsControl.message_object.SetWaitFormDescription("Finalising opening")
    End Sub

    Public Sub _be_notified_of_project_conversions()
        ' The wait form is shown only on the first notification; the flag set afterwards makes
        ' later calls do nothing.
        If Not _has_been_notified Then _start_doing_something_about_project_conversions()

        _has_been_notified = True
    End Sub

    Public Sub AssignMultiSuppliesCommonProperties(this As DistributionBoard, sd As DistributionBoard)
        ' Copies the equipment tag and its colour from the first board to the second.
        sd._EqTag = this._EqTag
        sd._EqTagColor = this._EqTagColor
    End Sub

    Public Function getAllBoards(active_dbs As List(Of DistributionBoard), Optional sort As BoardInfo.EnumSortingTypeForBoards = BoardInfo.EnumSortingTypeForBoards.None, Optional ByRef sources As List(Of SingleSourceOM) = Nothing, Optional OnlyActiveNetrork As Boolean = False) As List(Of BoardInfo)
        ' Both lookup dictionaries are recreated on every call, so entries from an earlier call
        ' are dropped.
        GroupBoardInfoDic = New Dictionary(Of GroupOM, BoardInfo)
        DBGroupDic = New Dictionary(Of DistributionBoard, GroupOM)
        Dim boards = New List(Of BoardInfo)
        Dim boards_circuits = New List(Of CircuitOM)
        For Each db In active_dbs
            ' Active boards come first, in the given order, each with its own empty source list;
            ' CType fails if a board's Tag is not a GroupOM.
            Dim _box = CType(db.Tag, GroupOM)
            Dim _new_sources As List(Of SingleSourceOM) = Nothing
            setBoardInfo(boards, _box, _new_sources)
        Next
        If Not OnlyActiveNetrork Then
            For Each c As CircuitOM In _all_groups_from_atoms(Nothing)
                If c IsNot Nothing Then
                    Dim _accept = True
                    ' A board-owned group is accepted only if its board is not active, it is not
                    ' deleted and it has a document.
                    If TypeOf c.TreeNode Is DistributionBoard Then
                        Dim db = CType(c.TreeNode, DistributionBoard)
                        _accept = Not active_dbs.Contains(db) AndAlso Not c.Deleted AndAlso c.Document IsNot Nothing
                    ElseIf sources IsNot Nothing AndAlso TypeOf c Is SingleSourceOM Then
                        If Not sources.Contains(c) Then sources.Add(c)
                    End If
                    If _accept Then
                        ' Unsorted, entries are added as they are met; sorted, they are collected
                        ' first, and groups without a tree node are dropped.
                        If sort = BoardInfo.EnumSortingTypeForBoards.None Then
                            setBoardInfo(boards, c, sources)
                        Else
                            If c.TreeNode IsNot Nothing Then boards_circuits.Add(c)
                        End If
                    End If
                End If
            Next
            If sort <> BoardInfo.EnumSortingTypeForBoards.None Then
                ' BoardInfoSortContext holds the comparison for each sort type of BoardInfo.
                If boards_circuits.Count > 1 Then
                    Dim _context As New BoardInfoSortContext(Nothing) With {.SortingType = sort}
                    boards_circuits.Sort(AddressOf _context.Compare3)
                End If
                For Each m In boards_circuits
                    setBoardInfo(boards, m, sources)
                Next
            End If
        End If
        Return boards
    End Function



End Class
