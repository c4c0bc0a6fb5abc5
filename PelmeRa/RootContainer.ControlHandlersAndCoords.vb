' Handles two kinds of mouse dragging on the schematics control and keeps a per-layer ordered set
' of layout groups in `_groups_coord`. A busbar trunking section can be stretched left or right in
' steps of 2 units. A selected circuit, plus any feeders in the multi-selection, can be dragged
' with one undo step and an optional orthogonal axis lock. The drag handlers share
' `_selection_for_replacement`, `_mouseX`/`_mouseY`, `_olp` and the orthogonal flags.
' `_ResetControlInternal` must run before any of this so that `_doc`, `_control` and the event
' wiring exist. Each add or remove on the group sets first copies the layer orderings for undo.
Imports ElectricalOMCommon

Imports MiviTro.Geometry
Imports MiviTro.Professional.Components
Imports MiviTro.Professional.Control
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Runtime

Imports ElectricalOMCommon.Tree
Imports ElectricalOMCommon.Undo

Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes


Partial Public Class RootContainer


    '##############################################################################################################
    '##############################################################################################################
    '##############################################################################################################


    Protected Sub _MouseMoveSectionLR(sender As Object, e As System.Windows.Forms.MouseEventArgs)

        ' Acts only on a single selection, never during multi-select, and only when that selection
        ' is a busbar trunking section.
        If _selection_for_replacement Is Nothing OrElse _under_multi_select() Then Return
        If Not TypeOf _selection_for_replacement Is PelmeRa.Primitives.BusBarTrunkingSectionOM Then Return
        _schematics_control.BaseControl.Cursor = Cursors.SizeWE '--well some times we get in the condition but the cursor isnot accuratly adjusted maybe
        Dim p As Drawing.Point = _schematics_control.PointToClient(Control.MousePosition)
        ' `dx` is measured in document units from the last stored `_mouseX`. `_OnActionMouseMove`
        ' parks `_mouseX` at -99999, so the first call after a circuit drag sees a large positive
        ' `dx`, which the clamp below turns into +2.
        Dim dx As Double = _doc.CursorPos(p).x - _mouseX
        ' Cursor movements of 2 units or less leave the section unchanged.
        If Math.Abs(dx) > 2 Or (dx < 0 AndAlso Math.Abs(dx) > 2) Then
            ' The step is clamped to one snap of ±2 however far the cursor jumped: for example,
            ' `dx` = 7.3 becomes 2 and `dx` = -15 becomes -2.
            dx = 2 * Math.Sign(dx) '--2 is bussductsnap
            Dim ls As BusBarTrunkingSectionOM = _selection_for_replacement
            Dim rebuild_layout As Boolean
            ' `rebuild_layout` starts as False and is read after the call, so the section reports
            ' through it whether the trunking layout must be rebuilt.
            ls._extend_self_lr(dx, rebuild_layout)
            If rebuild_layout Then 'only then reposition the trunks
                ' The section's Group is cast to `TrunkingLayout`, so the section must belong to a
                ' trunking layout when a rebuild is reported.
                CType(_selection_for_replacement.Group, Primitives.TrunkingLayout)._place_trunk(_selection_for_replacement)
                _doc.Redraw(True)
            End If
            ' X comes from the section's own cursor placement and Y from the live mouse.
            ' `_mouseX`/`_mouseY` are then stored in document units, so the next `dx` is measured
            ' from the snapped position, not from where the user's hand is.
            Dim pp As Drawing.Point = ls._cursor_placement_lr 'each time we _place the cursor after the vertical bar of the bussduct
            Dim real_p As Drawing.Point = New Drawing.Point(pp.X, p.Y)
            Dim p_pix As gPoint = Document.CursorPos(real_p)
            _mouseX = p_pix.x
            _mouseY = p_pix.y
            Cursor.Position = _schematics_control.PointToScreen(real_p) 'this is the main responsibility of this procedure - keep the cursor connectec

            ' Without a rebuild, the drag is ended at once through `_MouseUp`.
            If Not rebuild_layout Then
                _MouseUp(sender, e)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Mirror of `_MouseMoveSectionLR` for the opposite side of the section. `dx` is negated before
    ''' extending: a cursor move of -5 gives `dx` = -2, and `_extend_self_rl` receives 2.
    ''' </summary>
    Protected Sub _MouseMoveSectionRL(sender As Object, e As System.Windows.Forms.MouseEventArgs)

        If _selection_for_replacement Is Nothing OrElse _under_multi_select() Then Return
        If Not TypeOf _selection_for_replacement Is PelmeRa.Primitives.BusBarTrunkingSectionOM Then Return
        _schematics_control.BaseControl.Cursor = Cursors.SizeWE '--well some times we get in the condition but the cursor isnot accuratly adjusted maybe
        Dim p As Drawing.Point = _schematics_control.PointToClient(Control.MousePosition)
        Dim dx As Double = _doc.CursorPos(p).x - _mouseX
        If Math.Abs(dx) > 2 Or (dx > 0 AndAlso Math.Abs(dx) > 2) Then

            dx = 2 * Math.Sign(dx)
            Dim ls As BusBarTrunkingSectionOM = _selection_for_replacement
            Dim rebuild_layout As Boolean
            ' The sign is flipped here, unlike the LR handler, so that dragging outward on this
            ' side grows the section.
            ls._extend_self_rl(-dx, rebuild_layout)
            If rebuild_layout Then 'only then reposition the trunks
                CType(_selection_for_replacement.Group, Primitives.TrunkingLayout)._place_trunk(_selection_for_replacement)
                _doc.Redraw(True)
            End If
            Dim pp As Drawing.Point = ls._cursor_placement_rl
            Dim real_p As Drawing.Point = New Drawing.Point(pp.X, p.Y)
            Dim p_pix As gPoint = Document.CursorPos(real_p)
            _mouseX = p_pix.x
            _mouseY = p_pix.y
            Cursor.Position = _schematics_control.PointToScreen(real_p) 'this is the main responsibility of this procedure - keep the cursor connectec

            If Not rebuild_layout Then
                _MouseUp(sender, e)
            End If
        End If
    End Sub


    ''' <summary>
    ''' Drags the selected circuit, and any feeders in the multi-selection, by the cursor movement
    ''' since `_olp`. The first real move opens one undo group holding every object's start
    ''' position. Each later move applies the offset on the unlocked axes and updates `_olp`.
    ''' </summary>
    Private Sub _OnActionMouseMove(sender As Object, action As MiviTro.Actions.BaseAction)
        If _selection_for_replacement IsNot Nothing AndAlso action IsNot Nothing AndAlso Not _under_multi_select() Then
            ' Warm-up gate. If the multi-selection contains the circuit, the flag is cleared and
            ' this event proceeds. Otherwise the event is swallowed: with
            ' `getReadyForReplacement2times` the selection is dropped, and without it only the
            ' flag is cleared, so the next event moves.
            If getReadyForReplacement Then
                If _selection_for_replacement IsNot Nothing AndAlso MultiSelectionContainsCircuit(_selection_for_replacement) Then
                    getReadyForReplacement = False
                Else
                    If getReadyForReplacement2times Then
                        getReadyForReplacement2times = False
                        _selection_for_replacement = Nothing
                        Return
                    Else
                        getReadyForReplacement = False
                        Return
                    End If
                End If
            End If
            ' `_circuit_replacement_moving` is set True below, so this setup and undo recording
            ' run once per drag, on its first processed move.
            If Not _circuit_replacement_moving Then
                If _selection_for_replacement IsNot Nothing Then
                    Dim tree_view As ElectricalOMCommon.Tree.TreeView = TreeView 'in the abort case the treeview may become nothing
                    _selection_is_manual_mode = _selection_for_replacement.IsManualMode 'to save
                    _selection_for_replacement.UndergoingReplacement = True
                    _circuit_replacement = True
                    ' Marks every other feeder object in the multi-selection as undergoing
                    ' replacement. The main selection was already flagged just above.
                    If MultiSelectionContainsCircuit(_selection_for_replacement) Then
                        For Each entity As MiviTro.Professional.vdPrimaries.vdFigure In _schematics_control._multi_selections_for_transformation
                            If _schematics_control.AllowInSelection(entity) Then
                                If TypeOf entity Is PelmeRa.VDFTypes.CustomFeeder Then
                                    ' `fdr_OM` is typed `Object`, so `UndergoingReplacement`,
                                    ' `Origin` and the other members used on it are resolved
                                    ' late-bound at run time.
                                    Dim fdr_OM As Object = CType(entity, PelmeRa.VDFTypes.CustomFeeder).ref.TreeNode.ExtendedTag
                                    If Not _selection_for_replacement Is fdr_OM Then
                                        fdr_OM.UndergoingReplacement = True
                                    End If
                                End If
                            End If
                        Next
                    End If
                    ' The undo description falls back to just "Circuit replacement " when the
                    ' selection has no tree node.
                    Dim s_info As String = ""
                    If _selection_for_replacement.TreeNode IsNot Nothing Then
                        s_info = _selection_for_replacement.TreeNode.Text
                    End If
                    Dim last_undo_begin_end_index As Integer
                    ' Opens an undo group. The index returned here is handed to
                    ' `_RaiseNeedsEndUndo` below, so the main item and every feeder item recorded
                    ' in between form one undo step.
                    tree_view._RaiseNeedsBeginUndo("Circuit replacement " & s_info, False, last_undo_begin_end_index) 'to save 

                    ' Records the main selection's `Indexer(False)` before any offset of this drag
                    ' is applied.
                    _add_undo_item(New SchematicElementMoveUndoAction(_selection_for_replacement, _selection_for_replacement.Indexer(False).Clone))

                    If MultiSelectionContainsCircuit(_selection_for_replacement) Then
                        For Each entity As MiviTro.Professional.vdPrimaries.vdFigure In _schematics_control._multi_selections_for_transformation
                            If _schematics_control.AllowInSelection(entity) Then
                                If TypeOf entity Is PelmeRa.VDFTypes.CustomFeeder Then
                                    Dim feeder_figure As Object = CType(entity, PelmeRa.VDFTypes.CustomFeeder).ref.TreeNode.ExtendedTag
                                    If Not _selection_for_replacement Is feeder_figure Then
                                        ' Feeders are recorded by Origin, while the main
                                        ' selection uses its origin Indexer(False). Undo restores
                                        ' each one to the point captured here.
                                        _add_undo_item(New SchematicElementMoveUndoAction(feeder_figure, feeder_figure.Origin.Clone))
                                        ' Switchboards among the moved feeders are also flagged as
                                        ' in movement.
                                        Dim swicthboard As PelmeRa.Primitives.SwitchBoardOM = TryCast(feeder_figure, PelmeRa.Primitives.SwitchBoardOM)
                                        If swicthboard IsNot Nothing Then swicthboard.Movement = True
                                    End If

                                End If
                            End If

                        Next

                    End If
                    tree_view._RaiseNeedsEndUndo(last_undo_begin_end_index)
                End If
            End If
            Dim m_offset As New gPoint
            Dim m_curr As gPoint = action.OsnapOrthoMouseLocation
            ' `m_ins` starts from the selection's current position, and the offsets below are
            ' added to it.
            Dim m_ins As gPoint = New gPoint(_selection_for_replacement.Indexer(False).x, _selection_for_replacement.Indexer(False).y, 0)

            ' Distances from `_olp`, the point handled by the previous event, not from where the
            ' drag began.
            Dim curr_diff_x As Double = Math.Abs(m_curr.x - _olp.x)
            Dim curr_diff_y As Double = Math.Abs(m_curr.y - _olp.y)
            ' Releases an active axis lock when the locked axis's distance changes by more than 5
            ' and more than the other axis's does. For example, with `StopVerticalMove`, previous
            ' diffs (10,1) and current diffs (11,8) give deviations 1 and 7. The lock is released,
            ' and the axis is chosen again below.
            If _UnderOrthogonalMove Then
                If _UnderOrthogonalMoveStarted Then
                    Dim deviation_x As Double = Math.Abs(curr_diff_x - _oldDiffX)
                    Dim deviation_y As Double = Math.Abs(curr_diff_y - _oldDiffY)
                    If StopVerticalMove AndAlso deviation_y > 5 AndAlso deviation_y > deviation_x Then
                        _UnderOrthogonalMoveStarted = False
                    ElseIf StopHorizontalMove AndAlso deviation_x > 5 AndAlso deviation_x > deviation_y Then
                        _UnderOrthogonalMoveStarted = False
                    End If
                End If
            End If
            _oldDiffX = curr_diff_x
            _oldDiffY = curr_diff_y


            ' A fresh choice locks the smaller axis. Diffs (6,2) set `StopVerticalMove`, so only x
            ' moves. Equal diffs lock neither axis, and with orthogonal move off both flags are
            ' False.
            If Not _UnderOrthogonalMoveStarted Then
                StopVerticalMove = _UnderOrthogonalMove AndAlso curr_diff_x > curr_diff_y
                StopHorizontalMove = _UnderOrthogonalMove AndAlso curr_diff_x < curr_diff_y
            Else
                StopVerticalMove = StopVerticalMove AndAlso _UnderOrthogonalMove
                StopHorizontalMove = StopHorizontalMove AndAlso _UnderOrthogonalMove
            End If
            _UnderOrthogonalMoveStarted = _UnderOrthogonalMove
            _circuit_replacement_moving = True
            ' Sentinel that makes the next busbar-section move see a large `dx`; see the section
            ' handlers.
            _mouseX = -99999
            _mouseY = -99999
            ' Offsets apply only on unlocked axes. For example, with `_olp` (100,50), cursor
            ' (108,53) and `StopVerticalMove` set, `m_offset` is (8,0) and `m_ins.x` grows by 8.
            If Not StopHorizontalMove Then
                m_offset.x = m_curr.x - _olp.x
                m_ins.x += m_offset.x
            End If
            If Not StopVerticalMove Then
                m_offset.y = m_curr.y - _olp.y
                m_ins.y += m_offset.y
            End If
            ' The main selection is checked with Nothing as the second argument, while feeders
            ' pass their own object below.
            _check_manual_mode(m_ins, Nothing)
            _selection_for_replacement.Indexer(False) = m_ins
            _selection_for_replacement.Displacement(False) = m_offset
            ' The conductor is redrawn only when a selection group exists.
            If _selection_group IsNot Nothing Then
                _selection_for_replacement.RaiseDrawConductor()
            End If
            Dim to_add As New System.Collections.Generic.List(Of Object)
            If MultiSelectionContainsCircuit(_selection_for_replacement) Then
                For Each entity As MiviTro.Professional.vdPrimaries.vdFigure In _schematics_control._multi_selections_for_transformation
                    If _schematics_control.AllowInSelection(entity) Then
                        If TypeOf entity Is PelmeRa.VDFTypes.CustomFeeder Then
                            Dim fdr_OM As Object = CType(entity, PelmeRa.VDFTypes.CustomFeeder).ref.TreeNode.ExtendedTag
                            If Not fdr_OM Is _selection_for_replacement Then
                                ' Each feeder moves from its own `Origin` by the same per-axis
                                ' offset as the main selection. The offset is rebuilt from zero
                                ' for each feeder.
                                Dim fdr_ins As gPoint = New MiviTro.Geometry.gPoint(fdr_OM.Origin.x, fdr_OM.Origin.y, 0)

                                m_offset = New gPoint

                                If Not StopHorizontalMove Then
                                    m_offset.x = m_curr.x - _olp.x
                                    fdr_ins.x += m_offset.x
                                End If
                                If Not StopVerticalMove Then
                                    m_offset.y = m_curr.y - _olp.y
                                    fdr_ins.y += m_offset.y
                                End If

                                _check_manual_mode(fdr_ins, fdr_OM)
                                fdr_OM.Origin = fdr_ins
                                fdr_OM.Displacement = m_offset

                                If fdr_OM.Group IsNot Nothing Then
                                    fdr_OM.RaiseDrawConductor()
                                    to_add.Add(fdr_OM)
                                End If
                            End If
                        End If
                    End If
                Next
            End If
            ' Storing the current point makes the next event's offset incremental rather than
            ' cumulative.
            _olp.x = m_curr.x
            _olp.y = m_curr.y

            _doc.Redraw(True)

        End If
    End Sub
    ''' <summary>
    ''' Leaving the control ends any replacement drag: the handlers are detached first, then the
    ''' replacement is finished.
    ''' </summary>
    Public Sub _MouseLeave(sender As Object, e As EventArgs)
        _RemoveCircuitReplacementHandlers()
        _finish_replacement()
    End Sub

    ''' <summary>
    ''' The document handler is removed before anything else so that the `AddHandler` at the end
    ''' never attaches it twice. With a control, this takes the control's size and document,
    ''' creating an empty document if there is none. It then moves the mouse and resize handlers
    ''' from the old control to the new one.
    ''' </summary>
    Protected Sub _ResetControlInternal(schematics_control As SchematicsControl, Optional layers_box As ToolStripComboBox = Nothing)
        If _doc IsNot Nothing Then
            RemoveHandler _doc.OnAfterModifyObject, AddressOf _before_modify
        End If
        ' Without a control (the repair helper) the document set beforehand is kept.
        If schematics_control IsNot Nothing Then
        Dim _base_control As MiviTro.Professional.Control.MiviTroBaseControl = schematics_control.vdfBaseControl
        _width = _base_control.Width
        _height = _base_control.Height
        _doc = _base_control.ActiveDocument
        If _doc Is Nothing Then
            _base_control.SetActiveDocument(New vdDocumentComponent().Document)
            _doc = _base_control.ActiveDocument
        End If

        ' `_M` is the inverse of `World2PixelMatrix`, so it maps pixels to world coordinates as
        ' the view stood at reset time.
        _M = New MiviTro.Geometry.Matrix(_doc.World2PixelMatrix)
        _M.Invert()

        ' Disconnecting works on the current `_control`, so it must run before `_control` is
        ' replaced.
        _disconnect_handlers_from_control()
        _control = _base_control
        _schematics_control = schematics_control
        _connect_handlers_control()
        End If
        ' Without a control, `_doc` must already be set, because the layers and the final
        ' `AddHandler` use it.
        _layers = _doc.Layers
        If layers_box IsNot Nothing Then
            ' A new layers box replaces the old one, whose handlers are detached first.
            If _layers_box IsNot Nothing Then
                _disconnect_handlers_layers_box()
            End If
            _layers_box = layers_box
            _connect_handlers_layers_box()
        End If




        _resources_dictionary()
        _bg()

        AddHandler _doc.OnAfterModifyObject, AddressOf _before_modify

    End Sub
    ''' <summary>
    ''' Both MouseDown handlers are attached together, `_MouseDown` first, and removed together in
    ''' the disconnect routine.
    ''' </summary>
    Protected Sub _connect_mouse_down_handlers()
        AddHandler _control.MouseDown, AddressOf _MouseDown
        AddHandler _control.MouseDown, AddressOf Click_Hndler

    End Sub
    Protected Sub _disconnect_mouse_down_handlers()
        RemoveHandler _control.MouseDown, AddressOf _MouseDown
        RemoveHandler _control.MouseDown, AddressOf Click_Hndler
    End Sub


    Public Sub _connect_handlers_control()
        ' In print preview, no mouse or resize handlers are attached, so the control stays
        ' passive.
        If Not (_schematics_control._print_preview) Then
            _connect_mouse_down_handlers()
            AddHandler _control.ResizeControlWindow, AddressOf ControlWindowResize

            AddHandler _control.MouseUp, AddressOf _MouseUp
            AddHandler _control.MouseMove, AddressOf Move_Hndler
        End If
    End Sub
    Public Sub _disconnect_handlers_from_control()
        ' Safe to call before any control was attached. Removing a handler that is not attached
        ' changes nothing.
        If _control IsNot Nothing Then
            _disconnect_mouse_down_handlers()
            RemoveHandler _control.ResizeControlWindow, AddressOf ControlWindowResize
            RemoveHandler _control.MouseUp, AddressOf _MouseUp
            RemoveHandler _control.MouseMove, AddressOf Move_Hndler
        End If
    End Sub

    ''' <summary>
    ''' Unlike `ResetControl`, this does not rebuild the set collection, so the sets restored with
    ''' the object are kept.
    ''' </summary>
    Public Sub ResetControlAfterDeserialization(schematics_control As SchematicsControl, Optional layers_box As ToolStripComboBox = Nothing)
        _ResetControlInternal(schematics_control, layers_box)
    End Sub
    Public Sub ResetControl(schematics_control As SchematicsControl, Optional layers_box As ToolStripComboBox = Nothing)
        _ResetControlInternal(schematics_control, layers_box)
        ' The ordered group sets are reinitialized from the document's active layer after the
        ' control is rebound.
        _initialize_set_collection(_doc.ActiveLayer)

    End Sub

    '##############################################################################################################
    '##############################################################################################################
    '##############################################################################################################

    Public Function _no_events() As Boolean
        ' Returns True, meaning the coordinate sets must not be updated, while tree nodes are
        ' deserializing or when no tree view exists. Otherwise the tree view decides through
        ' `ret`.
        If Tree.TreeNode._deserializing Then Return True
        Dim tree_view As ElectricalOMCommon.Tree.TreeView = TreeView
        If tree_view IsNot Nothing Then
            Dim ret As Boolean
            tree_view._RaiseNeedsDoInformation(ret)
            Return ret
        End If
        Return True
    End Function
    ''' <summary>
    ''' Only the active switchboard is ever indexed. The group's layer is looked up by name. On
    ''' layer "0", the group is moved to the first layer that is not "0", does not end in "_draw",
    ''' and already has a set. If no such layer exists, nothing is added.
    ''' </summary>
    Public Sub _add_group_coord_internal(group As Primitives.LayoutOM)

        Dim swtchboard As Primitives.SwitchBoardOM = TryCast(group, Primitives.SwitchBoardOM)
        If swtchboard IsNot Nothing AndAlso swtchboard IsNot swtchboard.ActiveSwitchboard Then Exit Sub

        Dim _layer As vdLayer = Document.Layers.FindName(group.Layer.Name)
        If _layer IsNot Nothing Then
            If _layer.Name = "0" Then
                For Each laux As vdLayer In Document.Layers
                    If laux.Name = "0" OrElse laux.Name.EndsWith("_draw") Then
                        Continue For
                    End If
                    If Not _groups_coord.ContainsKey(laux) Then
                        Continue For
                    End If
                    _layer = laux
                    group.Layer = laux
                    group.Internal.Layer = laux
                    Exit For
                Next
            End If
            If _layer.Name <> "0" AndAlso _groups_coord.ContainsKey(_layer) Then
                _copy_orderings_for_undo(_layer)
                _add_to_set(_groups_coord(_layer), group)
            End If
        End If
    End Sub
    Public Sub _add_group_coord(group As Primitives.LayoutOM)
        Dim swtchboard As Primitives.SwitchBoardOM = TryCast(group, Primitives.SwitchBoardOM)
        ' Deleted, floating and single-source groups are ignored, as are calls during page making
        ' or while events are suppressed.
        If group.Deleted OrElse group.Floating OrElse TypeOf group Is Primitives.SingleSourceOM OrElse _making_pages OrElse _no_events() Then Exit Sub
        If swtchboard IsNot Nothing AndAlso swtchboard IsNot swtchboard.ActiveSwitchboard Then Exit Sub

        _add_group_coord_internal(group)
    End Sub


    ''' <summary>
    ''' Adds the group and every group below it, returning the groups below. Skipped cases and a
    ''' missing result both return an empty array. Each returned element must be a `LayoutOM`, or
    ''' the cast throws.
    ''' </summary>
    Public Function _add_group_below(group As Primitives.LayoutOM) As Primitives.ComparableBaseOM()
        Dim swtchboard As Primitives.SwitchBoardOM = TryCast(group, Primitives.SwitchBoardOM)
        If group.Floating OrElse TypeOf group Is Primitives.SingleSourceOM OrElse _making_pages OrElse _no_events() OrElse
            (swtchboard IsNot Nothing AndAlso swtchboard IsNot swtchboard.ActiveSwitchboard) Then
            Return New Primitives.ComparableBaseOM() {}
        End If
        Dim _layer As vdLayer = group.Layer
        'copy orderings for undo
        _copy_orderings_for_undo(_layer)
        _add_group(group)
        Dim bg As Primitives.ComparableBaseOM() = _below_groups(group)
        If bg Is Nothing Then
            Return New Primitives.ComparableBaseOM() {}
        End If
        For i = 0 To bg.Length - 1
            Dim g As Primitives.LayoutOM = CType(bg(i), Primitives.LayoutOM)
            _add_group(g)
        Next
        Return bg
    End Function
    Public Sub _validate_orderings(_layer As vdLayer)

    End Sub
    ''' <summary>
    ''' Membership is tested by reference identity, not by the set's ordering comparison. The
    ''' untyped parameters are late-bound.
    ''' </summary>
    Public Function _contains_object(_set, _group)
        For Each g In _set
            If g Is _group Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' Searches the set of every layer, so a group is found whichever layer it is filed under.
    ''' </summary>
    Public Function _contains_object(_group As GroupOM)
        For Each _layer In _groups_coord.Keys
            If _contains_object(_groups_coord(_layer), _group) Then
                Return True
            End If
        Next
        Return False
    End Function
    ''' <summary>
    ''' Nothing and deleted circuits are never put in a set.
    ''' </summary>
    Protected Sub _add_to_set(_set As Wintellect.PowerCollections.OrderedSet(Of ComparableBaseOM),
                                                                         _circuit As CircuitOM)
        If _circuit Is Nothing OrElse _circuit.Deleted Then Exit Sub
        _set.Add(_circuit)
    End Sub
    ''' <summary>
    ''' Groups with an empty bounding box are skipped. A group whose layer is neither indexed nor in
    ''' the document is re-registered with the document and moved to the current `Layer`. A layer
    ''' key whose set is Nothing gets a new set. A group already present causes no undo copy and no
    ''' change.
    ''' </summary>
    Public Sub _add_group_internal(group As Primitives.LayoutOM)
        If group.BoundingBox.IsEmpty OrElse group.Deleted Then Exit Sub
        Dim swtchboard As Primitives.SwitchBoardOM = TryCast(group, Primitives.SwitchBoardOM)
        If swtchboard IsNot Nothing AndAlso swtchboard IsNot swtchboard.ActiveSwitchboard Then Exit Sub
        Dim _layer As vdLayer = group.Layer
        ' `FindItem` is used as a Boolean here, so the group is moved only when its layer is
        ' absent from both `_groups_coord` and the document.
        If Not _groups_coord.ContainsKey(group.Layer) AndAlso Not Document.Layers.FindItem(group.Layer) Then
            Dim internal As vdFigure = group.Internal
            internal.SetUnRegisterDocument(Document)
            internal.setDocumentDefaults()
            group.Layer = Layer
            _layer = Layer
        End If
        If _groups_coord.ContainsKey(group.Layer) AndAlso _groups_coord(group.Layer) Is Nothing Then
            _groups_coord(group.Layer) = New Wintellect.PowerCollections.OrderedSet(Of ComparableBaseOM)
        End If
        ' When the group is already present nothing changes. Otherwise the orderings are
        ' copied for undo, a set is created for the layer if needed, and the group is added.
        If _groups_coord.ContainsKey(group.Layer) AndAlso _groups_coord(group.Layer).Contains(group) Then
        Else
            'copy orderings for undo
            _copy_orderings_for_undo(_layer)
            If Not _groups_coord.ContainsKey(_layer) Then
                _groups_coord(_layer) = New Wintellect.PowerCollections.OrderedSet(Of ComparableBaseOM)
            End If
            _add_to_set(_groups_coord(_layer), group)
        End If
    End Sub
    Public Sub _add_group(group As Primitives.LayoutOM)
        Dim swtchboard As Primitives.SwitchBoardOM = TryCast(group, Primitives.SwitchBoardOM)
        If group.Floating OrElse TypeOf group Is Primitives.SingleSourceOM OrElse _making_pages OrElse _no_events() OrElse group.Deleted Then Exit Sub
        If swtchboard IsNot Nothing AndAlso swtchboard IsNot swtchboard.ActiveSwitchboard Then Exit Sub
        _add_group_internal(group)
    End Sub
    Private Function _throw_exception_if_contains(_set As Wintellect.PowerCollections.OrderedSet(Of ComparableBaseOM), _thing As Object)
        Return 0
    End Function
    Private Sub _throw_exception_if_duplicates(_set As IEnumerable, _thing As Object)

    End Sub
    Private Sub _remove_from_set(ByRef _set As Wintellect.PowerCollections.OrderedSet(Of Primitives.ComparableBaseOM),
                                    _group As Primitives.CircuitOM)
        _set.Remove(_group)
    End Sub
    ''' <summary>
    ''' Orderings are copied for undo even when the layer has no set. A failing remove is printed to
    ''' the console and swallowed, so the caller never sees it.
    ''' </summary>
    Public Sub _remove_group_all_internal(group As Primitives.LayoutOM)
        Dim _layer As vdLayer = group.Layer

        'copy orderings for undo
        _copy_orderings_for_undo(_layer)
        Try
            If _groups_coord.ContainsKey(_layer) Then
                _remove_from_set(_groups_coord(_layer), group)
            End If
        Catch exx As Exception
            Console.WriteLine(exx.Message)
        End Try
    End Sub
    Public Sub _remove_group_all(group As Primitives.LayoutOM)
        Dim swtchboard As Primitives.SwitchBoardOM = TryCast(group, Primitives.SwitchBoardOM)
        If group.Floating OrElse TypeOf group Is Primitives.SingleSourceOM OrElse _making_pages OrElse _no_events() Then Exit Sub
        If swtchboard IsNot Nothing AndAlso swtchboard IsNot swtchboard.ActiveSwitchboard Then Exit Sub
        _remove_group_all_internal(group)
    End Sub
    ''' <summary>
    ''' The groups below are collected before the group itself is removed, and then each is removed
    ''' through the same guards as `_remove_group_all`. The undo copy here runs even when those
    ''' guards skip every removal.
    ''' </summary>
    Public Sub _remove_group_all_below(group As Primitives.LayoutOM)
        Dim _layer As vdLayer = group.Layer

        'copy orderings for undo
        _copy_orderings_for_undo(_layer)
        Dim bg As Primitives.ComparableBaseOM() = _below_groups(group)
        _remove_group_all(group)
        If bg IsNot Nothing Then
            For i = 0 To bg.Length - 1
                Dim g As Primitives.LayoutOM = CType(bg(i), Primitives.LayoutOM)
                _remove_group_all(g)
            Next
        End If
    End Sub

End Class
