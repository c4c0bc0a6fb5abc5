' Lays out electrical distribution panels and their occupants on a drawing canvas, lets the user
' drag occupants into panel slots or stretch panels with the mouse, and keeps an undo history.
' Work starts from the tree view's selected node: its GroupOM holds the panel array and panel
' information, which the control mirrors in _panels and _current_panel. New panels are stacked
' above or below the current one, or queued and later moved as a block beside the group's existing
' panels. Mouse input runs in modes: neutral handlers highlight the figure under the cursor, and a
' press swaps them for move or elongation handlers, which restore the neutral set on release or
' when the cursor leaves.
Imports MiviTro.Professional
Imports MiviTro.Professional.vdPrimaries.vdFigure
Imports MiviTro.Professional.Control
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Geometry
Imports MiviTro.Actions
Imports MiviTro.Generics
Imports ElectricalOMCommon
Imports MiviTro.Professional.ConstantParameters
Imports ElectricalOMCommon.Undo
Imports PelmeRa.Primitives
Imports ElectricalOMCommon.Elements
Imports ElectricalOMCommon.Tree
Imports PelmeRa.Groups
Imports System.IO
Imports MiviTro.Professional.Components
Imports MiviTro.Professional.vdPrimaries

Partial Public Class PanelControl
    Inherits UserControl
    Implements IUndoRedo

    ''' <summary>
    ''' Undo entry that holds the live control plus a snapshot made by _get_copy, so the control's
    ''' runtime type needs a constructor taking one instance of that same type.
    ''' </summary>
    Public Class PanelControlUndoAction
        Inherits BaseUndoAction

        Protected _original As PanelControl
        Protected _copy As PanelControl

        Public Sub New(ByVal _control As PanelControl)
            _original = _control
            _copy = _get_copy(_original)
        End Sub

        ''' <summary>
        ''' Swaps state: the stored snapshot is applied to the live control while a fresh snapshot
        ''' of the current state takes its place, so a second call reverses the first.
        ''' </summary>
        Protected Sub _perform_action()
            Dim _swap_temp As PanelControl

            _swap_temp = _copy
            _copy = _get_copy(_original)

            ' _mirror restores only the panel array as a shallow clone, so the panel shapes
            ' themselves are shared between the snapshot and the live control.
            _original._mirror(_swap_temp)
        End Sub

        Public Overrides Function Redo() As Boolean
            Return MyBase.Redo()
        End Function

        Public Overrides Function Undo() As Boolean
            Return MyBase.Undo()
        End Function

    End Class

    ''' <summary>
    ''' Selects the class built by _panel_from_panel_type; bus bar groups get their panel through
    ''' _add_busbar_panel instead, so BusBarPanel has no case there.
    ''' </summary>
    Public Enum PanelType
        StandardPanel
        BusBarPanel
        SmallerPanel
    End Enum

    ''' <summary>
    ''' Side of the existing panels on which queued panels are set down by
    ''' _place_pending_panels_internal.
    ''' </summary>
    Public Enum Placement
        N 'North
        S 'South
        E 'East
        W 'West
    End Enum

    ''' <summary>
    ''' In neutral mode, the figure under the cursor with its grips shown; during a gesture, the
    ''' figure being moved or elongated.
    ''' </summary>
    Protected _selection As Shape
    ''' <summary>
    ''' _olp is a cursor point in drawing coordinates: during a move it advances on each mouse move,
    ''' giving step-by-step deltas, while during elongation it stays at the press point, giving
    ''' cumulative deltas, with _lastp holding the latest point. _cursor_pos is the last hover
    ''' point, used by the F key.
    ''' </summary>
    Protected _olp, _lastp, _cursor_pos As gPoint
    Protected _former_panel As StandardPanel 'For ease of operation regarding occupants movement
    ''' <summary>
    ''' Mirrors the associated group's panel array; entries may be Nothing, so every loop over it
    ''' must check for Nothing.
    ''' </summary>
    Protected _panels() As Object
    Protected _main As Object 'A pointer to the form class from where the tree will be called
    Protected _undo_history As New UndoHistory()
    'FOR UNDO-REDO PURPOSES
    Protected _tentative_occupant As Shape
    'END FOR UNDO-REDO PURPOSES
    Protected _building_panels As Boolean
    Protected _panel_type As PanelType
    ''' <summary>
    ''' Most recently created panel: new panels are stacked on it, and free-slot checks run against
    ''' it.
    ''' </summary>
    Protected _current_panel As Shape
    Protected _upward_direction As Boolean = True
    ''' <summary>
    ''' Passed inverted to the StandardPanel and SmallerPanel constructors.
    ''' </summary>
    Protected _left_to_right As Boolean = True
    Protected _modules_per_panel As UInt32 = 12
    Protected _working_drawings As WorkingDrawings
    Protected _template_form As New PanelTemplate
    ''' <summary>
    ''' Panels created while a placement session is open; Nothing outside a session, in which case
    ''' _add_panels_pending_placement ignores new panels.
    ''' </summary>
    Protected _panels_pending_placement As List(Of Shape)
    Protected _pending_placement As Boolean
    Protected _panels_placement As Placement
    Protected __force_standard_panel As Boolean
    ''' <summary>
    ''' Gap in drawing units left between a panel and its neighbour when stacking or placing blocks.
    ''' </summary>
    Protected _panel_paddings As Double = 2.0
    Protected _template_form_closed_handler As FormClosedEventHandler

    'Begin, drawing functions

    Protected Sub _place_pending_panels_internal(ByVal _box As Box)
        ' Combined box of every queued panel, so the queue moves as one block and keeps its
        ' internal layout.
        Dim _bx As New Box
        For Each _panel_treated In _panels_pending_placement : _bx.AddBox(_panel_treated.BoundingBox) : Next

        Dim _mid As gPoint
        Dim _height As Double
        Dim _width As Double

        _mid = _bx.MidPoint

        _height = _bx.Height
        _width = _bx.Width

        Dim _new_pos As gPoint

        ' Target centre sits just outside the reference box on the chosen side, and the offset is
        ' that centre minus the block's midpoint. Example for E: reference Max.x 100 and
        ' MidPoint.y 20, block width 30 and midpoint (10,5), paddings 2: centre (117,20), offset
        ' (107,15).
        Select Case _panels_placement
            Case Placement.E
                _new_pos = New gPoint(_box.Max.x + _width / 2.0 + _panel_paddings, _box.MidPoint.y) - _mid
            Case Placement.W
                _new_pos = New gPoint(_box.Min.x - _width / 2.0 - _panel_paddings, _box.MidPoint.y) - _mid
            Case Placement.N
                _new_pos = New gPoint(_box.MidPoint.x, _box.Max.y + _height / 2.0 + _panel_paddings) - _mid
            Case Placement.S
                _new_pos = New gPoint(_box.MidPoint.x, _box.Min.y - _height / 2.0 - _panel_paddings) - _mid
        End Select

        ' Every queued panel moves by the same offset; Update refreshes its bounding box for later
        ' layout steps.
        For Each _new_panel In _panels_pending_placement
            _new_panel.Origin += _new_pos
            _new_panel.Update()
        Next
    End Sub
    ''' <summary>
    ''' Reference box spans every panel in the group's array; with an empty array or an empty box
    ''' nothing moves.
    ''' </summary>
    Protected Sub _place_pending_panels()
        Dim _box As New Box() 'A tightest rectangle containing all the panels in the list
        Dim _group As GroupOM = _obtain_associated_group()

        Dim _other_panels As Object() = _group._panels

        If _other_panels Is Nothing OrElse _other_panels.Count = 0 Then Exit Sub

        For Each _panel As Shape In _other_panels
            _box.AddBox(_panel.BoundingBox)
        Next

        If Not _box.IsEmpty Then
            'If _box exists, the panels pending placement have to be put there
            _place_pending_panels_internal(_box)
        End If
    End Sub

    ''' <summary>
    ''' While set, _create_panel_for_db builds standard panels even for bus bar groups;
    ''' _finish_building_panels clears it.
    ''' </summary>
    Public Sub _force_standard_panel(ByVal _force As Boolean)
        __force_standard_panel = _force
    End Sub
    Public Sub _unforce_standard_panel()
        __force_standard_panel = False
    End Sub
    ''' <summary>
    ''' Closes the placement session: queued panels are moved if one was open, then the queue is
    ''' dropped so later panels are no longer collected.
    ''' </summary>
    Public Sub _finish_panels_placement()
        If _pending_placement Then _place_pending_panels()

        _panels_pending_placement = Nothing
        _pending_placement = False
    End Sub
    ''' <summary>
    ''' Shifts only x so the panel's midpoint matches that of the combined box of every non-null
    ''' panel that is not a SmallerPanel. Example: that box spans x 0 to 40 and the panel's midpoint
    ''' is at 5, so the panel moves +15. If no panel qualifies, it stays put.
    ''' </summary>
    Protected Sub _center_panel(ByVal _panel_treated As Shape, ByVal _panels() As Object)
        Dim _bx As New Box
        Dim _b As Boolean = False

        For Each _panel As Shape In _panels
            If _panel IsNot Nothing AndAlso Not TypeOf (_panel) Is SmallerPanel Then
                _bx.AddBox(_panel.BoundingBox)
                _b = True
            End If
        Next

        If _b Then
            Dim _x As Double = _bx.MidPoint.x

            _panel_treated.Origin += New gPoint(_x - _panel_treated.BoundingBox.MidPoint.x, 0, 0)
            _panel_treated.Update()
        End If
    End Sub

    ''' <summary>
    ''' Each SmallerPanel in the group is pared down before it is centred, so centring uses its
    ''' reduced bounding box.
    ''' </summary>
    Protected Sub _incomers_finalization()
        Dim _smaller_panel As SmallerPanel
        Dim _panels() As Object

        _panels = _obtain_associated_group()._panels

        For Each _panel_treated In _panels
            _smaller_panel = TryCast(_panel_treated, SmallerPanel)
            If _smaller_panel IsNot Nothing Then
                _smaller_panel._pare_down()
                _center_panel(_smaller_panel, _panels)
            End If
        Next
    End Sub
    Protected Sub _zoom()
        _doc.ZoomExtents()
        _doc.Redraw(True)
    End Sub

    ''' <summary>
    ''' Ends a build: smaller panels are finalized, the standard-panel override is cleared and the
    ''' view zooms to show everything.
    ''' </summary>
    Public Sub _finish_building_panels()
        _incomers_finalization()
        _unforce_standard_panel()

        _zoom()
    End Sub

    Public Function _current_placement() As Placement
        Return _panels_placement
    End Function
    ''' <summary>
    ''' Flushes any open session with its old side before storing the new side; reversing the order
    ''' would move the old queue to the new side.
    ''' </summary>
    Public Sub _refresh_panels_placement(ByVal _placement As Placement)
        _finish_panels_placement()
        _panels_placement = _placement
        _panels_pending_placement = New List(Of Shape)()
        _pending_placement = True
    End Sub

    ''' <summary>
    ''' Copies a shallow clone of the other control's panel array; nothing else is taken over.
    ''' </summary>
    Protected Sub _mirror(ByVal _control As PanelControl)
        _panels = DirectCast(_control._panels.Clone, Object())
    End Sub
    ''' <summary>
    ''' Update runs first so each bounding box is current; each panel is then shifted so its box
    ''' midpoint x lands at 0, which stacks all panels on one vertical axis.
    ''' </summary>
    Protected Sub _center_panels()
        Dim _gr As GroupOM = _obtain_associated_group()
        If (_gr IsNot Nothing) Then
            Dim _box As Box
            Dim _doc As vdDocument

            _doc = Me._doc()

            For Each _panel_treated As Shape In _gr._panels
                _panel_treated.Update()
                _box = _panel_treated.BoundingBox
                _panel_treated.Origin.x -= _box.MidPoint.x
            Next

            _doc.ZoomExtents()
            _doc.Redraw(True)
        End If
    End Sub
    ''' <summary>
    ''' Drawing target of the whole control; callers use it like a property, as in _doc.Redraw.
    ''' </summary>
    Protected Function _doc() As vdDocument
        Return vdfBaseControl.ActiveDocument
    End Function

    ''' <summary>
    ''' Inclusive test: boxes that only touch count as overlapping, e.g. a.Max.x equal to b.Min.x
    ''' passes every check.
    ''' </summary>
    Protected Function _boxes_overlapping(ByVal _box_a As Box, ByVal _box_b As Box) As Boolean
        If _box_a.Min.x > _box_b.Max.x Then Return False
        If _box_a.Max.x < _box_b.Min.x Then Return False
        If _box_a.Min.y > _box_b.Max.y Then Return False

        Return _box_a.Max.y >= _box_b.Min.y
    End Function

    ''' <summary>
    ''' Returns the first non-null panel in _panels, in array order, whose box overlaps the
    ''' occupant's box, so the array order decides when an occupant overlaps two panels.
    ''' </summary>
    Protected Function _find_panel(ByVal _occupant As StandardOccupant) As StandardPanel
        Dim _bx As Box

        _bx = _occupant.BoundingBox

        Dim _potential_panels As New List(Of StandardPanel)

        If _panels Is Nothing Then Return Nothing

        For Each _panel_treated In _panels
            If _panel_treated IsNot Nothing AndAlso _boxes_overlapping(_panel_treated.BoundingBox, _bx) Then Return _panel_treated
        Next

        Return Nothing
    End Function

    ''' <summary>
    ''' Removes the preview figure that the panel created in _check_slots; it is never part of the
    ''' panel's slots.
    ''' </summary>
    Public Sub _clear_tentatively_placed_occupant()
        If _tentative_occupant IsNot Nothing Then
            _remove_figure_internal(_tentative_occupant)
            _tentative_occupant = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Called on each drag step: the old preview is removed before a new one is asked for, so at
    ''' most one preview is ever in the document. No preview is made when the occupant overlaps no
    ''' panel.
    ''' </summary>
    Protected Sub _check_slots()
        Dim _occupant As StandardOccupant
        Dim _panel As StandardPanel

        _occupant = TryCast(_selection, StandardOccupant)

        If _former_panel IsNot Nothing Then _former_panel = Nothing

        If _occupant IsNot Nothing Then

            _panel = _find_panel(_occupant)

            _clear_tentatively_placed_occupant()

            If _panel IsNot Nothing Then
                _former_panel = _panel
                _tentative_occupant = _panel._place_occupant_tentatively(_occupant)
                If _tentative_occupant IsNot Nothing Then _add_figure_internal(_tentative_occupant)
            End If

        End If
    End Sub

    ''' <summary>
    ''' Moves the selection by the cursor step since the last event, then stores the current point
    ''' so the next step is relative to it. Example: _olp (10,10) and cursor (12,9) shift the figure
    ''' by (2,-1).
    ''' </summary>
    Protected Sub _mouse_move_figure(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim _ptf As gPoint
        Dim _model As Matrix
        Dim _cp As gPoint

        _ptf = _doc.CursorPos(e.Location)
        _cp = _ptf - _olp

        _model = New Matrix

        _selection.Origin += _cp

        _selection.Update()

        _olp = _ptf

        _check_slots()


        _doc.Redraw(True)
    End Sub

    ''' <summary>
    ''' Returns to neutral mode: grips hidden, selection cleared, hover handlers hooked again.
    ''' </summary>
    Protected Sub _finish_movement_post_op()
        _hide_grips_figure(_selection)
        _selection = Nothing
        _hook_neutral_events()
    End Sub

    ''' <summary>
    ''' On release the preview is removed first, then the occupant is committed to the panel it
    ''' overlaps; with no overlapping panel it stays where it was dropped.
    ''' </summary>
    Protected Sub _finalize_slots()
        Dim _occupant As StandardOccupant
        Dim _panel As StandardPanel

        _occupant = TryCast(_selection, StandardOccupant)

        If _occupant IsNot Nothing Then
            _clear_tentatively_placed_occupant()

            _panel = _find_panel(_occupant)

            If _panel IsNot Nothing Then
                _panel._place_occupant_finally(_occupant)
                _doc.Redraw(True)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Handlers are unhooked before the slots are finalized so no further move event repositions
    ''' the figure while it is being committed.
    ''' </summary>
    Protected Sub _finish_movement()
        _unhook_mouse_move_events()
        _finalize_slots()
        _finish_movement_post_op()
    End Sub

    ''' <summary>
    ''' Delta is measured from the press point, which stays fixed, so every preview gets the total
    ''' stretch so far; _lastp keeps the point for the final step.
    ''' </summary>
    Protected Sub _mouse_move_elongation(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim _ptf As gPoint
        Dim _cp As gPoint

        _ptf = _doc.CursorPos(e.Location)
        _cp = _ptf - _olp

        Dim _panel As StandardPanel

        _panel = DirectCast(_selection, StandardPanel)

        _panel._elongate_tentatively(_cp)


        _lastp = _ptf

        _doc.Redraw(True)
    End Sub

    ''' <summary>
    ''' Final delta equals the one of the last preview. Example: press at (0,0), last move at (0,8)
    ''' gives (0,8); with no move, _lastp still equals _olp from _begin_elongation and the delta is
    ''' zero.
    ''' </summary>
    Protected Sub _finalize_elongation()
        Dim _panel As StandardPanel

        _panel = DirectCast(_selection, StandardPanel)

        Dim _cp As gPoint

        _cp = _lastp - _olp

        _panel._finish_elongation(_cp)

        _doc.Redraw(True)
    End Sub

    Protected Sub _finish_movement_elongation()
        _unhook_elongation_events()
        _finalize_elongation()
        _finish_movement_post_op()
    End Sub
    ''' <summary>
    ''' Gesture handler factories: a move ends on button release or when the cursor leaves the
    ''' canvas.
    ''' </summary>
    Protected Function _mouse_up_handler_lambda() As MouseEventHandler
        Return Sub(a, b)
                   _finish_movement()
               End Sub
    End Function
    Protected Function _mouse_leave_handler_lambda() As EventHandler
        Return Sub(a, b)
                   _finish_movement()
               End Sub
    End Function
    Protected Function _mouse_move_handler_lambda() As MouseEventHandler
        Return AddressOf _mouse_move_figure
    End Function

    ''' <summary>
    ''' Elongation counterparts of the move handler factories, ending the stretch on release or
    ''' leave.
    ''' </summary>
    Protected Function _mouse_up_elongation_handler_lambda() As MouseEventHandler
        Return Sub(a, b)
                   _finish_movement_elongation()
               End Sub
    End Function
    Protected Function _mouse_leave_elongation_handler_lambda() As EventHandler
        Return Sub(a, b)
                   _finish_movement_elongation()
               End Sub
    End Function
    Protected Function _mouse_move_elongation_handler_lambda() As MouseEventHandler
        Return AddressOf _mouse_move_elongation
    End Function

    Protected Sub _unhook_mouse_move_events()
        RemoveHandler vdfBaseControl.MouseUp, _mouse_up_handler_lambda()
        RemoveHandler vdfBaseControl.MouseLeave, _mouse_leave_handler_lambda()
        RemoveHandler vdfBaseControl.MouseMove, _mouse_move_handler_lambda()
    End Sub
    Protected Sub _hook_mouse_move_events()
        AddHandler vdfBaseControl.MouseUp, _mouse_up_handler_lambda()
        AddHandler vdfBaseControl.MouseLeave, _mouse_leave_handler_lambda()
        AddHandler vdfBaseControl.MouseMove, _mouse_move_handler_lambda()
    End Sub
    Protected Sub _unhook_elongation_events()
        RemoveHandler vdfBaseControl.MouseUp, _mouse_up_elongation_handler_lambda()
        RemoveHandler vdfBaseControl.MouseLeave, _mouse_leave_elongation_handler_lambda()
        RemoveHandler vdfBaseControl.MouseMove, _mouse_move_elongation_handler_lambda()
    End Sub
    Protected Sub _hook_elongation_events()
        AddHandler vdfBaseControl.MouseUp, _mouse_up_elongation_handler_lambda()
        AddHandler vdfBaseControl.MouseLeave, _mouse_leave_elongation_handler_lambda()
        AddHandler vdfBaseControl.MouseMove, _mouse_move_elongation_handler_lambda()
    End Sub

    ''' <summary>
    ''' Detaches a dragged occupant from its panel before the drag so its slots are free for the
    ''' preview; other figures and loose occupants skip this.
    ''' </summary>
    Protected Sub _begin_slots()
        Dim _occupant As StandardOccupant

        _occupant = TryCast(_selection, StandardOccupant)
        If _occupant Is Nothing OrElse _occupant._panel Is Nothing Then Exit Sub

        _occupant._panel._remove_occupant(_occupant)
    End Sub

    Protected Sub _begin_move_figure()
        _begin_slots()
        _hook_mouse_move_events()
    End Sub

    ''' <summary>
    ''' _lastp starts at the press point so a release without movement finishes with a zero delta.
    ''' </summary>
    Protected Sub _begin_elongation()
        DirectCast(_selection, StandardPanel)._begin_elongation()
        _lastp = _olp
        _hook_elongation_events()
    End Sub

    ''' <summary>
    ''' Neutral handlers are unhooked so hover highlighting cannot change _selection during the
    ''' gesture.
    ''' </summary>
    Protected Sub _mouse_down_pre_op(ByVal _figure As Figure, ByVal e As MouseEventArgs)
        _olp = vdfBaseControl.ActiveDocument.CursorPos(e.Location)
        _selection = _figure

        _unhook_neutral_events()
    End Sub

    ''' <summary>
    ''' True only when the selection is a StandardPanel that accepts the press point for elongation;
    ''' otherwise the default value False is returned and a move begins.
    ''' </summary>
    Protected Function _elongation_event() As Boolean
        Dim _panel As StandardPanel
        _panel = TryCast(_selection, StandardPanel)

        If _panel IsNot Nothing AndAlso _panel._activate_elongation(_olp) Then _elongation_event = True
    End Function

    Protected Sub _hook_events_depending()
        If Not _elongation_event() Then
            _begin_move_figure()
        Else
            _begin_elongation()
        End If
    End Sub

    ''' <summary>
    ''' Builds a panel for the selected node's group; with no group nothing is made and Nothing is
    ''' returned.
    ''' </summary>
    Public Function _create_new_panel(Optional _panel_type As PanelType = PanelType.StandardPanel) As PresentationPanel
        Dim _group As GroupOM = _obtain_associated_group()
        If _group IsNot Nothing Then
            _create_new_panel = _create_panel_for_db(_group, _panel_type)
            _doc().Redraw(True)
        End If
    End Function
    Protected Sub _remove_last_panel_handler()
        If _obtain_associated_group() IsNot Nothing Then
            _remove_last_panel()
            _doc().Redraw(True)
        End If
    End Sub
    ''' <summary>
    ''' New occupant goes where the menu was opened, converted from control pixels to drawing
    ''' coordinates.
    ''' </summary>
    Protected Sub _add_new_occupant_handler(_pt As Drawing.Point)
        Dim _occupant = New StandardOccupant()

        _add_figure_internal(_occupant)

        _occupant.Origin = _doc().CursorPos(_pt)
        _doc().Redraw(True)
    End Sub

    ''' <summary>
    ''' Each item's lambda captures _pt, so Add New Occupant uses the point where the right click
    ''' happened, not where the item was clicked.
    ''' </summary>
    Protected Function _create_panel_control_menu(_pt As Drawing.Point) As ToolStripDropDownMenu
        Dim _menu As ToolStripDropDownMenu
        Dim _item As ToolStripMenuItem

        _menu = New ToolStripDropDownMenu

        _item = New ToolStripMenuItem("Create New Panel")
        AddHandler _item.Click, Function(a, b)
                                    _create_new_panel(PanelType.StandardPanel)
                                End Function
        _menu.Items.Add(_item)

        _item = New ToolStripMenuItem("Remove Last Panel")
        AddHandler _item.Click, Function(a, b)
                                    _remove_last_panel_handler()
                                End Function
        _menu.Items.Add(_item)

        _item = New ToolStripMenuItem("Add New Occupant")
        AddHandler _item.Click, Function(a, b)
                                    _add_new_occupant_handler(_pt)
                                End Function
        _menu.Items.Add(_item)

        Return _menu
    End Function
    Protected Sub _handle_right_click(ByVal sender As Object, ByVal e As MouseEventArgs)
        _create_panel_control_menu(e.Location).Show(vdfBaseControl.PointToScreen(e.Location))
    End Sub

    ''' <summary>
    ''' A press on a figure starts a gesture with any mouse button, except on BusBarPanelPart
    ''' figures, which are ignored; a right click on empty space opens the menu.
    ''' </summary>
    Protected Sub _mouse_down(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim _fig As vdPrimaries.vdFigure

        _fig = _find_figure_from_cursor_location(e.Location)
        If _fig IsNot Nothing Then
            If Not TypeOf (_fig) Is BusBarPanelPart Then
                _mouse_down_pre_op(_fig, e)
                _hook_events_depending()
            End If
        ElseIf e.Button = System.Windows.Forms.MouseButtons.Right Then
            _handle_right_click(sender, e)
        End If
    End Sub

    Protected Sub _draw_grips_figure(ByVal _figure As Figure)
        _figure._show_grips()
        _doc().Redraw(True)
    End Sub
    Protected Sub _hide_grips_figure(ByVal _figure As Figure)
        _figure._hide_grips()
        _doc().Redraw(True)
    End Sub

    ''' <summary>
    ''' Grips move from the previous hover figure to the one now under the cursor; the drawing
    ''' position is saved for the F key.
    ''' </summary>
    Protected Sub _mouse_move_neutral(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim _figure As Figure

        _figure = _find_figure_from_cursor_location(e.Location)

        _cursor_pos = _doc().CursorPos(e.Location)

        If _selection IsNot Nothing Then
            _hide_grips_figure(_selection)
            _selection = Nothing
        End If

        If _figure IsNot Nothing Then
            _draw_grips_figure(_figure)
            _selection = _figure
        End If
    End Sub
    ''' <summary>
    ''' Hit test with a tolerance of 5 around the point; returns the first found entity that is a
    ''' Figure, or Nothing if none is found or none is a Figure.
    ''' </summary>
    Protected Function _find_figure_from_cursor_location(ByVal _pt As Drawing.Point) As vdPrimaries.vdFigure
        Dim _outer_entity As vdFigure
        Dim _inner_entities As New MiviTro.Generics.vdArray(Of vdPrimaries.vdFigure)
        Dim _model_matrices As New MiviTro.Generics.vdArray(Of Matrix)
        Dim _doc As vdDocument

        _doc = vdfBaseControl.ActiveDocument

        _doc.ActiveLayOut.GetInnerEntitiesListFromPoint(_doc.ActiveLayOut.Entities, _pt, 5, _inner_entities, _model_matrices, False)


        If _inner_entities.Count > 0 Then
            For Each _fig In _inner_entities
                If TypeOf (_fig) Is Figure Then
                    _outer_entity = _fig
                    Exit For
                End If
            Next
        Else
            _outer_entity = Nothing
        End If

        Return _outer_entity
    End Function

    'End, drawing functions

    'Begin, neutral events

    Protected Function _key_down_neutral(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        ' F adds a WiderOccupant at the last hover position rather than at the key event, which
        ' carries no location.
        If e.KeyCode = Keys.F Then
            Dim _occupant As New WiderOccupant()

            _add_figure_internal(_occupant)
            _occupant.Origin = _cursor_pos

            _doc.Redraw(True)
        End If
    End Function
    ''' <summary>
    ''' Path.GetFullPath resolves the relative path against the process's current directory, not
    ''' the application folder. Each block is cloned before adding; the originals stay in the
    ''' temporary component's document, which is disposed at the end.
    ''' </summary>
    Protected Sub _load_blocks()
        Dim _component As New vdDocumentComponent()
        Dim _doc As String

        _doc = Path.GetFullPath("." & Path.DirectorySeparatorChar & "slots.vdml")
        _component.Document.ImportFromFile(_doc)


        For Each _block As vdBlock In _component.Document.Blocks
            Dim _block_copy As vdBlock

            _block_copy = CType(_block.Clone(Nothing), vdBlock)
            Me.vdfBaseControl.ActiveDocument.Blocks.Add(_block_copy)
        Next

        _component.Dispose()
    End Sub
    ''' <summary>
    ''' Must stay paired with _hook_neutral_events; hooking twice would run each neutral handler
    ''' twice per event.
    ''' </summary>
    Protected Sub _unhook_neutral_events()
        RemoveHandler vdfBaseControl.MouseDown, AddressOf _mouse_down
        RemoveHandler vdfBaseControl.MouseMove, AddressOf _mouse_move_neutral
        RemoveHandler vdfBaseControl.KeyDown, AddressOf _key_down_neutral
    End Sub
    Protected Sub _hook_neutral_events()
        AddHandler vdfBaseControl.MouseDown, AddressOf _mouse_down
        AddHandler vdfBaseControl.MouseMove, AddressOf _mouse_move_neutral
        AddHandler vdfBaseControl.KeyDown, AddressOf _key_down_neutral
    End Sub
    ''' <summary>
    ''' The figure is tied to the document and given its defaults before it joins the active layout,
    ''' so it draws with the document's current settings.
    ''' </summary>
    Protected Sub _add_figure_internal(ByVal _figure As vdPrimaries.vdFigure)
        Dim _doc As vdDocument

        _doc = Me._doc()
        _figure.SetUnRegisterDocument(_doc)
        _figure.setDocumentDefaults()
        _doc.ActiveLayOut.Entities.Add(_figure)
    End Sub
    Protected Sub _remove_figure_internal(ByVal _figure As vdPrimaries.vdFigure)
        _doc.ActiveLayOut.Entities.RemoveItem(_figure)
    End Sub
    ''' <summary>
    ''' Clears every entity of the active layout, panels and occupants alike; callers that redraw
    ''' later pass False.
    ''' </summary>
    Protected Sub _remove_figures(Optional ByVal _redraw As Boolean = True)
        _doc.ActiveLayOut.Entities.RemoveAll()
        If _redraw Then _doc.Redraw(True)
    End Sub
    Public Sub _add_occupant_to_document(ByVal _figure As vdPrimaries.vdFigure)
        _add_figure_internal(_figure)
    End Sub
    Protected Function _loaded() As Boolean

    End Function
    ''' <summary>
    ''' Automatic grips are turned off so grips appear only through _draw_grips_figure; blocks are
    ''' loaded before any handler can draw.
    ''' </summary>
    Protected Sub MiviTroBaseControl1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        vdfBaseControl.ActiveDocument.EnableAutoGripOn = False

        _load_blocks()
        _hook_neutral_events()
    End Sub

    ''' <summary>
    ''' _main is late bound, so copy_any, _TreeView1 and _reset_tab_control_selected_index are
    ''' resolved at run time and need Initialize to have been called first.
    ''' </summary>
    Public Sub Initialize(ByVal main As Object)
        _main = main
    End Sub
    Public Function _copy_any(ByVal _node As ElectricalOMCommon.Tree.TreeNode, Optional _downstream As Boolean = False) As ElectricalOMCommon.Tree.TreeNode
        Return _main.copy_any(_node, _downstream)
    End Function

    Protected ReadOnly Property TreeView As ElectricalOMCommon.Tree.TreeView
        Get
            Return _main._TreeView1
        End Get
    End Property

    ''' <summary>
    ''' Panels with nothing to stack on are placed at a new gPoint built with the default
    ''' constructor.
    ''' </summary>
    Protected Function _default_location() As gPoint
        Return New gPoint()
    End Function

    Protected Sub _place_panel_to_default_location(ByVal _new_panel As Shape)
        _new_panel.Origin = _default_location()
        _new_panel.Update()
    End Sub

    Public Sub _set_modules_per_panel(_modules_per_panel As UInt32)
        Me._modules_per_panel = _modules_per_panel
    End Sub

    Public Sub _set_left_to_right(_left_to_right As Boolean)
        Me._left_to_right = _left_to_right
    End Sub

    Public Sub _set_upward_direction(_upward_direction As Boolean)
        Me._upward_direction = _upward_direction
    End Sub

    ''' <summary>
    ''' Stacks _new_panel centred on _other_panel's midpoint x. Example: other box y 0 to 10, x
    ''' midpoint 5, paddings 2, new panel height 10: upward, the bottom edge goes to 12 and the
    ''' centre to (5,17); downward, the bottom edge goes to -12 and the centre to (5,-7), leaving a
    ''' gap of 2 below.
    ''' </summary>
    Protected Sub _place_panel_internal(_new_panel As Shape, _other_panel As Shape)
        Dim _box As Box
        Dim _new_pos As gPoint
        Dim _x As Double
        Dim _y As Double

        _new_panel.Update()
        _other_panel.Update()

        _box = _other_panel.BoundingBox

        _x = _box.MidPoint.x

        If _upward_direction Then
            _y = _box.Max.y + _panel_paddings
        Else
            ' The new panel is not drawn yet, so its box is still empty; a stacked panel is as high
            ' as the one it stacks on.
            _y = _box.Min.y - _panel_paddings - _box.Height
        End If

        _new_panel.Update()
        _box = _new_panel.BoundingBox

        ' _y is the bottom edge of the new panel; adding half its height gives the target centre,
        ' and subtracting the current midpoint turns that into an offset.
        _new_pos = New gPoint(_x, _y, 0)
        _new_pos.y += _box.Height / 2.0

        _new_pos -= _box.MidPoint

        _new_panel.Origin += _new_pos
        _new_panel.Update()
    End Sub

    ''' <summary>
    ''' Upward picks the other panel with the largest Max.y, downward the one with the smallest; the
    ''' flag seeds the first candidate, and ties go to the later panel because equality passes the
    ''' test.
    ''' </summary>
    Protected Function _find_predecessor_panel(ByVal _panel As Shape) As Shape
        If _panels Is Nothing Then Return Nothing

        Dim _other_panels = From _other_panel In _panels Where (_other_panel IsNot _panel)
        If _other_panels.Count > 0 Then
            Dim _y As Double

            Dim _found_top_panel As Boolean = True
            Dim _top_panel As Shape

            If _upward_direction Then
                For Each _other_panel As Shape In _other_panels
                    Dim _m As Double

                    _m = _other_panel.BoundingBox.Max.y
                    If _found_top_panel Or Not _m < _y Then
                        _top_panel = _other_panel
                        _y = _m
                        _found_top_panel = False
                    End If
                Next
            Else
                For Each _other_panel As Shape In _other_panels
                    Dim _m As Double

                    _m = _other_panel.BoundingBox.Max.y
                    If _found_top_panel Or Not _m > _y Then
                        _top_panel = _other_panel
                        _y = _m
                        _found_top_panel = False
                    End If
                Next
            End If

            Return _top_panel
        End If

        Return Nothing
    End Function

    ''' <summary>
    ''' Runs before _create_panel_for_db updates _current_panel, so the anchor is still the
    ''' previously created panel.
    ''' </summary>
    Protected Sub _place_panel(ByVal _panel As Shape)
        If _panels IsNot Nothing Then
            Dim _other_panel As Shape

            _other_panel = _current_panel

            If _other_panel IsNot Nothing Then
                _place_panel_internal(_panel, _other_panel)
            Else
                _place_panel_to_default_location(_panel)
            End If
        Else
            _place_panel_to_default_location(_panel)
        End If
    End Sub

    ''' <summary>
    ''' The panel is added to the document before placement so its bounding box can be computed.
    ''' </summary>
    Protected Sub _add_panel_post_op(ByVal _panel As StandardPanel)
        _add_figure_internal(_panel)
        _place_panel(_panel)
    End Sub

    Protected Function _add_standard_panel_internal() As StandardPanel
        Dim _panel As StandardPanel

        _panel = New StandardPanel(_modules_per_panel, Not _left_to_right)

        _add_panel_post_op(_panel)

        Return _panel
    End Function
    Protected Function _add_smaller_panel_internal() As SmallerPanel
        Dim _panel As SmallerPanel

        _panel = New SmallerPanel(_modules_per_panel, Not _left_to_right)

        _add_panel_post_op(_panel)

        Return _panel
    End Function

    ''' <summary>
    ''' Occupants with no panel are collected first and removed afterwards, so the entity collection
    ''' is not changed while it is being enumerated.
    ''' </summary>
    Public Sub _clear_orphaned_occupants()
        Dim _orphaned_occupants As New List(Of StandardOccupant)
        Dim _occupant As StandardOccupant

        For Each _ocp In _doc().ActiveLayOut.Entities
            _occupant = TryCast(_ocp, StandardOccupant)
            If _occupant IsNot Nothing AndAlso _occupant._panel Is Nothing Then _orphaned_occupants.Add(_occupant)
        Next

        For Each _occupant In _orphaned_occupants
            _remove_figure_internal(_occupant)
        Next
    End Sub

    ''' <summary>
    ''' Rebuilds from scratch: all figures and the group's panels are cleared, then WorkingDrawings
    ''' draws from the tree node with options taken from the panel information; bus bar groups use
    ''' the solid busbar routine, others DrawBoard to the north.
    ''' </summary>
    Public Sub _build_panels_internal(ByVal _group As CircuitOM, ByVal _panels_information As PanelsInformation)
        _remove_figures(False)
        DirectCast(_group, GroupOM)._clear_panels()

        _working_drawings = New WorkingDrawings(Me, _template_form.getOptionsFromPanelsInformation(_panels_information))

        If TypeOf (_group) Is BusBarOM Then
            _working_drawings.DrawBoard_SolidBusbar(_group.TreeNode)
        Else
            _working_drawings.DrawBoard(_group.TreeNode, Placement.N, False)
        End If

        _doc.Redraw(True)
    End Sub
    ''' <summary>
    ''' Opens the template form for the node's kind; on OK the group gets a copy of the chosen
    ''' configuration and the build runs, otherwise the main form's tab can be reset. The handler
    ''' removes itself so each form instance builds at most once.
    ''' </summary>
    Protected Sub _bring_up_templates_form(ByVal _group As GroupOM, Optional ByVal _reset_tab_index As Boolean = True)

        _template_form = New PanelTemplate(DirectCast(DirectCast(_group, CircuitOM).TreeNode, ElectricalOMCommon.db).kind)
        _template_form.Show()
        _template_form_closed_handler = Function(sender As Object, e As FormClosedEventArgs)
                                            RemoveHandler _template_form.FormClosed, _template_form_closed_handler
                                            If _template_form.DialogResult = DialogResult.OK Then
                                                Dim _panels_information As PanelsInformation
                                                _panels_information = _template_form._current_configuration
                                                DirectCast(_group, GroupOM)._panels_information = New PanelsInformation(_panels_information)
                                                _build_panels_internal(_group, _group._panels_information)
                                            Else
                                                If _reset_tab_index Then _main._reset_tab_control_selected_index()
                                            End If
                                        End Function
        AddHandler _template_form.FormClosed, _template_form_closed_handler
        _template_form.Show()
    End Sub
    ''' <summary>
    ''' With stored panel information the build runs at once; without it, the build waits until the
    ''' template form closes.
    ''' </summary>
    Protected Sub _start_building_panels_internal(ByVal _group As CircuitOM)
        Dim _panels_information As PanelsInformation

        _panels_information = DirectCast(_group, GroupOM)._panels_information
        If _panels_information Is Nothing Then
            _bring_up_templates_form(_group)
        Else
            _build_panels_internal(_group, _panels_information)
        End If
    End Sub
    Public Sub _start_building_panels(ByVal _group As CircuitOM)
        _building_panels = True
        _start_building_panels_internal(_group)
    End Sub
    Public Sub _stop_building_panels()
        _building_panels = False
    End Sub

    ''' <summary>
    ''' The free-slot position returned in _x is discarded; _current_panel must be a StandardPanel
    ''' for the cast.
    ''' </summary>
    Protected Function _current_panel_has_available_slots(ByVal _slots_required As UInteger) As Boolean
        Dim _x As Integer

        Return DirectCast(_current_panel, StandardPanel)._has_available_slots(_slots_required, _x)
    End Function

    Protected Function _obtain_successor_panel() As PresentationPanel
        Select Case _panel_type
            Case PanelType.StandardPanel
                Return _create_new_panel(PanelType.StandardPanel)
            Case Else
                Return _create_new_panel(PanelType.StandardPanel)
        End Select
    End Function

    Public Function _obtain_current_busbar_panel() As PresentationPanel
        Return DirectCast(_current_panel, PresentationPanel)
    End Function

    ''' <summary>
    ''' Keeps the current panel while it has room. Example: 3 slots needed and only 2 free, so a
    ''' successor is created and becomes current through _create_panel_for_db.
    ''' </summary>
    Public Function _obtain_current_panel(ByVal _slots_required As UInteger) As PresentationPanel
        If Not _current_panel_has_available_slots(_slots_required) Then _current_panel = _obtain_successor_panel()
        Return DirectCast(_current_panel, PresentationPanel)
    End Function

    Protected Sub _remove_panel_at(ByVal _u As UInteger)
        _check_undo()

        _panels(_u) = Nothing
    End Sub
    ''' <summary>
    ''' Removes the last panel's figure and its group entry, then shrinks the array by one. With one
    ''' element, ReDim to index -1 leaves a zero-length array; a Nothing last entry is simply
    ''' dropped.
    ''' </summary>
    Protected Sub _remove_last_panel()
        Dim _num_panels As Int32
        Dim _last_panel_index As Int32
        Dim _panel As Object

        _check_undo()

        If _panels Is Nothing OrElse _panels.Length = 0 Then Exit Sub

        _num_panels = _panels.Length
        _last_panel_index = _num_panels - 1

        _panel = _panels(_last_panel_index)

        If _panel IsNot Nothing Then
            _remove_figure_internal(_panel)

            Dim _group As GroupOM

            _group = _obtain_associated_group()
            If _group IsNot Nothing Then
                _group._remove_panel(_panel)
            End If

            _remove_panel_at(_last_panel_index)
        End If

        ReDim Preserve _panels(_last_panel_index - 1)
    End Sub

    ''' <summary>
    ''' Gives _panels a free last entry: a one-element array when none exists, otherwise one more
    ''' element unless the last entry is already Nothing. Example: length 3 with a filled last entry
    ''' becomes length 4.
    ''' </summary>
    Protected Sub _prepare_panels_array()
        Dim _num_panels As Int32
        Dim _last_panel_index As Int32

        _check_undo()


        If _panels Is Nothing Then
            _panels = Array.CreateInstance(GetType(StandardPanel), 1)
        Else
            'If the last panel is empty, the empty space will be used.
            'Otherwise, if the last panel is occupied, a new empty space is created.
            _num_panels = _panels.Length
            _last_panel_index = _num_panels - 1
            If _last_panel_index < 0 OrElse _panels(_last_panel_index) IsNot Nothing Then ReDim Preserve _panels(_num_panels)
        End If
    End Sub

    Protected Function _add_standard_panel() As StandardPanel
        _check_undo()
        Return _add_standard_panel_internal()
    End Function
    Protected Function _add_smaller_panel() As StandardPanel
        _check_undo()
        Return _add_smaller_panel_internal()
    End Function
    ''' <summary>
    ''' Placed at a fixed position, independent of any panel.
    ''' </summary>
    Protected Function _add_standard_occupant() As StandardOccupant
        Dim _occupant As StandardOccupant

        _occupant = New StandardOccupant()
        _add_figure_internal(_occupant)
        _occupant.Origin = New gPoint(5.0, -5.0, 0)
        Return _occupant
    End Function
    ''' <summary>
    ''' Builds a sample bus bar panel with 4 ways on L3 and installs one labelled occupant at index
    ''' 0 on each side.
    ''' </summary>
    Protected Sub _add_busbar_panel()
        Dim _bb As BusBarPanel

        _bb = New BusBarPanel(4, ElectricalOMCommon.Elements.Phase.L3)
        _add_figure_internal(_bb)
        _bb.Origin = New gPoint(0, 10, 0)

        Dim _occupant As StandardOccupant

        _occupant = _add_standard_occupant()
        _occupant._apply_inner_label("inner\nlabel")
        _occupant._apply_outer_label("outer label")
        _bb._install_occupant_to_left_panel(_occupant, 0)

        _occupant = _add_standard_occupant()
        _occupant._apply_inner_label("inner\nlabel")
        _occupant._apply_outer_label("outer label")
        _bb._install_occupant_to_right_panel(_occupant, 0)
    End Sub
    ''' <summary>
    ''' Adds a sample set of figures: one standard panel, one loose occupant and the sample bus bar
    ''' panel.
    ''' </summary>
    Protected Sub _create_panels()
        _add_standard_panel()
        _add_standard_occupant()
        _add_busbar_panel()
    End Sub
    ''' <summary>
    ''' Puts the group's stored panels and their occupants back into the document. After a filled
    ''' slot the index skips the further slots the occupant covers: an occupant at slot 2 needing 3
    ''' slots moves the next check to slot 5.
    ''' </summary>
    Protected Sub _add_db_panels(ByVal _group As GroupOM)
        Dim _occupant As StandardOccupant
        Dim _occupant_width As UInteger
        Dim _panel As StandardPanel

        _check_undo()

        For Each _panel_treated In _group._panels
            _panel = DirectCast(_panel_treated, StandardPanel)
            If _panel IsNot Nothing Then
                _add_figure_internal(_panel)

                For _i0 = 0 To _panel._slots.Length - 1
                    _occupant = _panel._slots(_i0)
                    If _occupant IsNot Nothing Then
                        _occupant_width = _occupant._slots_required

                        _add_figure_internal(_occupant)

                        _i0 += _occupant_width - 1
                    End If
                Next
            End If
        Next
    End Sub
    ''' <summary>
    ''' Only collects panels while a placement session is open.
    ''' </summary>
    Protected Sub _add_panels_pending_placement(ByVal _panel As Shape)
        If _panels_pending_placement IsNot Nothing Then _panels_pending_placement.Add(_panel)
    End Sub
    Protected Function _panel_from_panel_type(ByVal _panel_type As PanelType) As StandardPanel
        Select Case _panel_type
            Case PanelType.StandardPanel
                Return _add_standard_panel()
            Case PanelType.SmallerPanel
                Return _add_smaller_panel()
        End Select

        Return Nothing
    End Function
    ''' <summary>
    ''' Builds a standard or smaller panel unless the group is a BusBarOM and no override is set, in
    ''' which case a bus bar panel is drawn without stacking. The panel is then added to the group,
    ''' _panels is refreshed from the group, the panel is queued and it becomes current.
    ''' </summary>
    Protected Function _create_panel_for_db(ByVal _group As GroupOM, ByVal _panel_type As PanelType) As PresentationPanel
        Dim _panel As Shape

        _check_undo()


        If TryCast(_group, BusBarOM) Is Nothing Or __force_standard_panel Then
            _panel = _panel_from_panel_type(_panel_type)
        Else
            _panel = _add_busbar_panel(DirectCast(_group, BusBarOM))
        End If

        _group._add_panel(_panel)

        _panels = _group._panels

        _add_panels_pending_placement(_panel)

        _current_panel = _panel

        Return DirectCast(_panel, PresentationPanel)
    End Function
    Protected Sub _prepare_control_for_db_internal(ByVal _group As GroupOM)
        _check_undo()

        _start_building_panels(_group)
        _panels = _group._panels
    End Sub
    ''' <summary>
    ''' Any selection that is not a db node yields Nothing.
    ''' </summary>
    Protected Function _obtain_associated_node() As ElectricalOMCommon.db
        Return TryCast(TreeView.SelectedNode, ElectricalOMCommon.db)
    End Function
    ''' <summary>
    ''' The group is the selected node's ExtendedTag; DirectCast fails if that tag holds some other
    ''' type.
    ''' </summary>
    Protected Function _obtain_associated_group() As GroupOM
        Dim _node As ElectricalOMCommon.db

        _node = _obtain_associated_node()
        If _node IsNot Nothing Then
            Return DirectCast(_node.ExtendedTag, GroupOM)
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' A switchboard's node comes from the group's switchboard list at the given index; any other
    ''' circuit supplies its own node.
    ''' </summary>
    Protected Function _obtain_treenode_from_circuit(ByVal _group As GroupOM, _circuit As CircuitOM, ByVal _index As UInt32) As Object
        If TypeOf (_circuit) Is SwitchBoardOM Then
            Return _group.ListAllSwitchboards(_index).TreeNode
        Else
            Return _circuit.TreeNode
        End If
    End Function

    ''' <summary>
    ''' L3 gets a three-phase occupant; every other phase a single-phase one.
    ''' </summary>
    Protected Function _occupant_from_phase(ByVal _ph As Phase) As StandardOccupant
        Dim _new_occupant As StandardOccupant

        If (_ph = Phase.L3) Then
            _new_occupant = New ThreePhaseOccupant()
        Else
            _new_occupant = New SinglePhaseOccupant()
        End If
        Return _new_occupant
    End Function

    ''' <summary>
    ''' Adds the panel, then installs an occupant for each position entry whose circuit node has
    ''' useCPD set, at the group's internal index and side for that position and of a kind matching
    ''' the circuit's phase.
    ''' </summary>
    Protected Sub _prepare_presentation_panel(ByVal _group As GroupOM, ByVal _panel As PresentationPanel)
        Dim _index As UInt32
        Dim _internal_index As UInt32
        Dim _side As VDFTypes.FeederSide
        Dim _circuit As CircuitOM
        Dim _new_occupant As StandardOccupant

        _add_figure_internal(_panel)

        For Each _position_info In _group._position_information(False)
            _circuit = _position_info._circuit
            _index = _position_info._index

            If _circuit IsNot Nothing AndAlso CBool(_obtain_treenode_from_circuit(_group, _circuit, _index).useCPD) Then
                _internal_index = _group._internal_index(_index)
                _side = _group._side(_index)
                _new_occupant = _occupant_from_phase(_circuit.Phase)

                _add_figure_internal(_new_occupant)
                _panel._install_occupant_to_index(_new_occupant, _internal_index, _side)
            End If
        Next
    End Sub
    Protected Function _standard_presentation_panel(ByVal _group As GroupOM) As StandardPanel
        Dim _panel As StandardPanel
        _panel = New StandardPanel()
        _prepare_presentation_panel(_group, _panel)
        Return _panel
    End Function
    ''' <summary>
    ''' Same construction as _add_busbar_panel, but the presentation variant also installs the
    ''' occupants.
    ''' </summary>
    Protected Function _busbar_presentation_panel(ByVal _group As BusBarOM) As BusBarPanel
        Dim _ci As CircuitOM
        Dim _node As db
        Dim _panel As BusBarPanel

        _ci = _group
        _node = _ci.TreeNode
        _panel = New BusBarPanel(CUInt(_node.ways_value), _ci.Phase, _ci.Internal.Alternating, _ci.Internal.Reversed)
        _prepare_presentation_panel(_group, _panel)

        Return _panel
    End Function

    Protected Function _add_busbar_panel(ByVal _group As BusBarOM) As BusBarPanel
        Dim _ci As CircuitOM
        Dim _node As db
        Dim _panel As BusBarPanel

        _ci = _group
        _node = _ci.TreeNode
        _panel = New BusBarPanel(CUInt(_node.ways_value), _ci.Phase, _ci.Internal.Alternating, _ci.Internal.Reversed)
        _add_figure_internal(_panel)

        Return _panel
    End Function

    ''' <summary>
    ''' Only BusBarOM groups get a presentation panel, stacked on the current panel; other groups
    ''' leave the drawing unchanged.
    ''' </summary>
    Public Function _presentation_panel(ByVal _group As GroupOM) As Shape
        Dim _panel As Shape

        If TypeOf (_group) Is BusBarOM Then
            _place_panel(_busbar_presentation_panel(_group))
        End If
    End Function

    Protected Sub _prepare_control_for_db()
        Dim _group As GroupOM

        _check_undo()

        _group = _obtain_associated_group()
        If _group IsNot Nothing Then _prepare_control_for_db_internal(_group)
    End Sub
    ''' <summary>
    ''' Does nothing without an active document; otherwise clears the drawing and prepares the
    ''' control for the selected group.
    ''' </summary>
    Public Sub _prepare_control()
        If _doc() Is Nothing Then Exit Sub

        _check_undo()
        _remove_figures()

        _prepare_control_for_db()
    End Sub
    Private Sub ToolStripButtonInsertPanel_Click(sender As Object, e As EventArgs) Handles ToolStripButtonInsertPanel.Click
        _prepare_control()
    End Sub
    Protected Function _obtain_tree_view() As ElectricalOMCommon.Tree.TreeView
        Return _main._TreeView1
    End Function
    ''' <summary>
    ''' Records the item only when the tree view exists and agrees to begin an undo; the tree view
    ''' is told it needs this control as an undo object before the item is stored.
    ''' </summary>
    Protected Function _add_undo_item(ByVal _item As BaseUndoAction) As Boolean
        Dim _treeview As ElectricalOMCommon.Tree.TreeView

        _treeview = _obtain_tree_view()

        If _treeview IsNot Nothing AndAlso _begin_undo(_treeview) Then
            _treeview._RaiseNeedsUndoObject(Me)
            _undo_history.AddUndoItem(_item)
            Return True
        Else
            Return False
        End If
    End Function
    Protected Function _begin_undo(ByVal _tree_view As ElectricalOMCommon.Tree.TreeView) As Boolean
        Return ElectricalOMCommon.Tree.TreeView._begin_undo(_tree_view, _undo_history, Me)
    End Function

    ''' <summary>
    ''' _check_undo consults this overload, not the one taking a tree view.
    ''' </summary>
    Protected Function _begin_undo() As Boolean
        Return False
    End Function
    Protected Sub _check_undo()
        If _begin_undo() Then _add_undo_item(New PanelControlUndoAction(Me))
    End Sub

    Public Sub _update_actions_id_for_redo(actions_id As ULong) Implements IUndoRedo._update_actions_id_for_redo
        _undo_history._update_actions_id_for_redo(actions_id)
    End Sub
    Public Sub _update_actions_id_for_undo(actions_id As ULong) Implements IUndoRedo._update_actions_id_for_undo
        _undo_history._update_actions_id_for_undo(actions_id)
    End Sub

    Public Function Redo() As Boolean Implements IUndoRedo.Redo
        Return _undo_history.Redo
    End Function

    Public Function Undo() As Boolean Implements IUndoRedo.Undo
        Return _undo_history.Undo
    End Function

    ''' <summary>
    ''' Copies through the constructor that takes one instance of the runtime type; without such a
    ''' constructor GetConstructor returns Nothing and the Invoke call fails.
    ''' </summary>
    Public Shared Function _get_copy(ByVal _object As PanelControl) As Object
        Dim _type As Type

        _type = _object.GetType()

        Return _type.GetConstructor(New Type() {_type}).Invoke({_object})
    End Function

    ''' <summary>
    ''' Bound by Handles, so it runs on every mouse move alongside whichever move handler is
    ''' currently hooked.
    ''' </summary>
    Public Sub MoveHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles vdfBaseControl.MouseMove
        Dim _entities As vdArray(Of vdFigure)
        Dim _point As System.Drawing.Point
        Dim _model_matrices As vdArray(Of Matrix)

        _entities = New vdArray(Of vdFigure)
        _point = New System.Drawing.Point(e.Location)
        _model_matrices = New vdArray(Of Matrix)

        ' Hit-tests the active layer's reference objects with a tolerance of 5 around the cursor.
        _doc.ActiveLayOut.GetInnerEntitiesListFromPoint(_doc.ActiveLayer.GetReferenceObjects, _point, 5, _entities, _model_matrices, True)

        If _entities.Count > 0 Then
            Dim _fig As vdFigure
            For Each _fig In _entities

            Next
        End If
    End Sub
End Class
