' Lets the user move the frame of the active page layer with the mouse, and draws the frame, label
' hover and sequence-sign overlays for this partial control. A left press on the frame selects it,
' and a press on the grip of the selected frame starts a drag. Mouse moves then shift the frame
' figure's insertion point, and release commits the move under one undo step. The hover,
' selection, drag and cursor flags are shared by the mouse handlers and the after-draw outline,
' and they are cleared whenever the frame stops being movable. The sequence helpers keep a set of
' numbered marks and turn local sign coordinates into world points for drawing and bounding boxes.
Imports PelmeRa.VDFTypes
Imports MiviTro.Generics
Imports MiviTro.Geometry
Imports MiviTro.Professional.Constants
Imports MiviTro.Professional.Control
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Render

Partial Public Class SchematicsControl
    Inherits System.Windows.Forms.UserControl
    ''' <summary>
    ''' True from a press on the grip of the selected frame until the button is released or the drag
    ''' is cancelled.
    ''' </summary>
    Private _frame_dragging As Boolean
    ''' <summary>
    ''' Set by the first mouse move of a drag; when it is still False on release, the press counts
    ''' as a click, so the selection stays and no undo step is made.
    ''' </summary>
    Private _frame_drag_moved As Boolean
    ''' <summary>
    ''' World position of the cursor at the grip press; each move adds the cursor's offset from this
    ''' point to the start insertion point.
    ''' </summary>
    Private _frame_drag_start_cursor As gPoint
    ''' <summary>
    ''' Insertion point of the frame figure at the grip press, used both as the base of the drag
    ''' offset and to restore the frame on cancel.
    ''' </summary>
    Private _frame_drag_start_insert As gPoint
    ' drag redraw throttle: redraw only every ~25 ms while dragging
    Private _frame_drag_redraw_watch As Stopwatch
    ' the cursor was set by the frame drag
    Private _frame_cursor_set As Boolean
    ' the cursor is hovering over the frame (highlight when not selected)
    Private _frame_hover As Boolean

    ''' <summary>
    ''' Optional provider of the current sequence faults.
    ''' </summary>
    Public SequenceFaultProvider As Func(Of SequenceFault)

    ' ── Sequence marks ──
    ' Whether the sequence sign overlay is switched on.
    Private _seq_bolt_on As Boolean

    ' Sequence sign: a triangle with rounded corners and a bolt on top.
    Private Const SeqSignRim As Double = 0.09
    ''' <summary>
    ''' Layer picker; the Tag of its selected item must be the document's active layer before the
    ''' frame may move.
    ''' </summary>
    Private _layers_box As ToolStripComboBox
    ''' <summary>
    ''' Late-bound host object; the undo calls and IsSave are resolved at run time and wrapped in
    ''' Try blocks.
    ''' </summary>
    Public _main As Object
    Public _print_preview As Boolean
    ''' <summary>
    ''' Declared WithEvents so the Handles clause of ActiveDoc_OnDrawAfter can attach to this
    ''' document's OnDrawAfter event.
    ''' </summary>
    Public WithEvents ActiveDoc As vdDocument

    ''' <summary>The frame of the active page layer that may be moved
    ''' right now, or Nothing.</summary>
    Private Function _movable_frame() As Frame
        ' No frame is movable in print preview, in drawing mode, without a root, or when the layer
        ' picker has nothing selected.
        If _print_preview OrElse Root Is Nothing OrElse DrawingMode OrElse
           _layers_box Is Nothing OrElse _layers_box.SelectedItem Is Nothing Then Return Nothing
        ' The picker's layer must be the active layer and must have an entry in the root's
        ' layer-to-frame map; otherwise the indexer on the next lines would not be reached.
        Dim l = TryCast(_layers_box.SelectedItem.Tag, vdLayer)
        If l Is Nothing OrElse l IsNot ActiveDoc.ActiveLayer OrElse
           Not Root._layers_frames_dictionary.ContainsKey(l) Then Return Nothing
        Dim _frame As Frame = Root._layers_frames_dictionary(l)
        ' A frame that exists but is hidden or has no figure counts as not movable, so hit tests
        ' and drags never touch it.
        If _frame Is Nothing OrElse _frame._frame_figure Is Nothing OrElse Not _frame._show_frame Then Return Nothing
        Return _frame
    End Function

    Private Function _frame_is_selected() As Boolean
        ' Selection holds only while the selected layer is still the active one and its frame is
        ' still movable; switching pages makes this False without clearing the field.
        Return _frame_selected_layer IsNot Nothing AndAlso
            _frame_selected_layer Is ActiveDoc.ActiveLayer AndAlso
            _movable_frame() IsNot Nothing
    End Function

    ''' <summary>Forget the selected/hover/dragging state once the
    ''' selection can no longer move the frame, and put the cursor
    ''' back if the frame drag had set it.</summary>
    Private Sub _frame_forget_selection_if_gone()
        ' Quick exit when there is no selection, hover or drag state to drop.
        If _frame_selected_layer Is Nothing AndAlso Not _frame_hover AndAlso Not _frame_dragging Then Return
        ' State is dropped when the frame is no longer movable or the selected layer is no longer
        ' active, and the cursor is restored only if the frame code changed it.
        If _movable_frame() Is Nothing OrElse
           (_frame_selected_layer IsNot Nothing AndAlso _frame_selected_layer IsNot ActiveDoc.ActiveLayer) Then
            _frame_selected_layer = Nothing
            _frame_hover = False
            _frame_dragging = False
            If _frame_cursor_set Then
                BaseControl.Cursor = Cursors.Default
                _frame_cursor_set = False
            End If
        End If
    End Sub

    ''' <summary>Select the frame of the active page, ready to be
    ''' dragged by its grip.</summary>
    Public Sub SelectFrameOfPage()
        ' Does nothing when no frame is movable; clearing the hover avoids drawing the hover
        ' outline and the selection outline together.
        If _movable_frame() Is Nothing Then Return
        _frame_selected_layer = ActiveDoc.ActiveLayer
        _frame_hover = False
        ActiveDoc.Redraw(True)
    End Sub

    ''' <summary>World length of one pixel at the current zoom.</summary>
    Private Function _frame_pixel_length() As Double
        ' Measures how far one world unit along x lands in pixels and inverts it; for example, if
        ' (0,0) and (1,0) map 50 pixels apart, one pixel is 0.02 world units.
        Dim m = ActiveDoc.World2PixelMatrix
        Dim pixel As Double = gPoint.Distance2D(m.Transform(New gPoint(0, 0)), m.Transform(New gPoint(1, 0)))
        ' A degenerate matrix yields zero distance, and 1.0 is returned then instead of dividing
        ' by zero.
        If pixel <= 0 Then Return 1.0
        Return 1.0 / pixel
    End Function

    Private Function _frame_pixel_rect(_box As Box) As RectangleF
        Dim m = ActiveDoc.World2PixelMatrix
        Dim min = m.Transform(_box.Min)
        Dim max = m.Transform(_box.Max)
        ' Min and max are taken per axis because the pixel y axis may run the opposite way from
        ' world y, which would otherwise give a rectangle of negative height.
        Dim l As Double = System.Math.Min(min.x, max.x)
        Dim r As Double = System.Math.Max(min.x, max.x)
        Dim t As Double = System.Math.Min(min.y, max.y)
        Dim b As Double = System.Math.Max(min.y, max.y)
        Return RectangleF.FromLTRB(CSng(l), CSng(t), CSng(r), CSng(b))
    End Function

    ''' <summary>The frame grip point: the insertion point of the
    ''' frame figure.</summary>
    Private Function _frame_grip_point(_frame As Frame) As gPoint
        Return New gPoint(_frame._frame_figure.InsertionPoint)
    End Function

    Private Function _frame_on_grip(_frame As Frame, _location As Point) As Boolean
        ' Hit test in pixels: a square of 7 pixels on each side of the grip's screen point,
        ' slightly larger than the 5-pixel half-width of the drawn grip square.
        Dim g = ActiveDoc.World2PixelMatrix.Transform(_frame_grip_point(_frame))
        Dim tol As Double = 7
        Return System.Math.Abs(_location.X - g.x) <= tol AndAlso System.Math.Abs(_location.Y - g.y) <= tol
    End Function

    Private Function _frame_on_frame(_frame As Frame, _location As Point) As Boolean
        ' The frame is hit on a band 6 pixels wide on both sides of the page box edge; with a page
        ' spanning x 100 to 500, x = 104 is inside the outer bound but not past 106, so it counts
        ' as on the frame.
        Dim pageBox As Box = Me.getPageBox()
        If pageBox Is Nothing Then Return False
        Dim pb As RectangleF = _frame_pixel_rect(pageBox)
        Dim x As Integer = _location.X
        Dim y As Integer = _location.Y
        Dim tol As Double = 6
        Dim nearOuter As Boolean = x >= pb.Left - tol AndAlso x <= pb.Right + tol AndAlso y >= pb.Top - tol AndAlso y <= pb.Bottom + tol
        Dim insideInner As Boolean = x > pb.Left + tol AndAlso x < pb.Right - tol AndAlso y > pb.Top + tol AndAlso y < pb.Bottom - tol
        Dim onFrame As Boolean = nearOuter AndAlso Not insideInner
        ' Off the band, the press can still hit the frame through its title block: the point must
        ' be inside the frame figure's screen bounds and near one of its drawn parts.
        If Not onFrame Then
            Dim tbox = _frame._frame_figure.BoundingBox
            If tbox IsNot Nothing AndAlso Not tbox.IsEmpty Then
                onFrame = _frame_pixel_rect(tbox).Contains(CSng(x), CSng(y)) AndAlso _frame_title_block_hit(_frame._frame_figure, _location)
            End If
        End If
        ' A drawing element under the point takes precedence, so clicks on elements near the page
        ' edge never reach the frame.
        Return onFrame AndAlso Not _frame_element_at(_location)
    End Function

    ''' <summary>Whether a left press at this location is taken by the
    ''' frame: on the grip of the selected frame, or on the frame itself.
    ''' Does not change any state.</summary>
    Public Function FrameConsumesMouseDown(e As MouseEventArgs) As Boolean
        ' Applies the same tests as _frame_mouse_down, in the same order, but changes no field, so
        ' a caller can ask before it dispatches the press.
        If e.Button <> MouseButtons.Left Then Return False
        Dim _frame = _movable_frame()
        If _frame Is Nothing Then Return False
        If _frame_is_selected() AndAlso _frame_on_grip(_frame, e.Location) Then Return True
        Return _frame_on_frame(_frame, e.Location)
    End Function

    ''' <summary>
    ''' Returns True when the press belongs to the frame. A press while no frame is movable also
    ''' clears any selection, with no redraw.
    ''' </summary>
    Private Function _frame_mouse_down(e As MouseEventArgs) As Boolean
        If e.Button <> MouseButtons.Left Then Return False
        Dim _frame = _movable_frame()
        If _frame Is Nothing Then
            _frame_selected_layer = Nothing
            Return False
        End If
        If _frame_is_selected() AndAlso _frame_on_grip(_frame, e.Location) Then
            ' press on the grip: the frame follows the mouse until the
            ' button is released at the new position
            _frame_dragging = True
            _frame_drag_moved = False
            ' Both the cursor and the insertion point are recorded in world units, so later moves
            ' can add the cursor's offset directly.
            _frame_drag_start_cursor = ActiveDoc.CursorPos(e.Location)
            _frame_drag_start_insert = New gPoint(_frame._frame_figure.InsertionPoint)
            _frame_drag_redraw_watch = Stopwatch.StartNew()
            Return True
        End If
        ' A press on the frame only selects it; a second press on the grip is needed to drag it.
        If _frame_on_frame(_frame, e.Location) Then
            ' first press: select the frame (highlight, do not move it)
            _frame_selected_layer = ActiveDoc.ActiveLayer
            ActiveDoc.Redraw(True)
            Return True
        End If
        ' press on anything else on the page -> drop a selection left over
        If _frame_selected_layer IsNot Nothing Then
            _frame_selected_layer = Nothing
            ActiveDoc.Redraw(True)
        End If
        Return False
    End Function

    Private Function _frame_mouse_move(e As MouseEventArgs) As Boolean
        ' While dragging, a move with the left button up or with the frame gone cancels the drag
        ' and puts the frame back where it was.
        If _frame_dragging Then
            Dim _frame = _movable_frame()
            If _frame Is Nothing OrElse e.Button <> MouseButtons.Left Then
                _frame_cancel_drag()
                Return False
            End If
            Dim cursorPos = ActiveDoc.CursorPos(e.Location)
            ' New insertion point = start insert + cursor offset; with start insert (10,20), start
            ' cursor (15,25) and cursor (18,21), the frame goes to (13,16).
            Dim [to] As New gPoint(_frame_drag_start_insert.x + (cursorPos.x - _frame_drag_start_cursor.x),
                                 _frame_drag_start_insert.y + (cursorPos.y - _frame_drag_start_cursor.y))
            ' Only the figure moves during the drag; the frame's stored x/y fields are written on
            ' release by _set_frame_position.
            _frame._frame_figure.InsertionPoint = [to]
            _frame._frame_figure.Update()
            _frame_drag_moved = True
            ' The figure is updated on every move but the view is redrawn at most once per 25 ms,
            ' and the stopwatch is restarted after each redraw.
            If _frame_drag_redraw_watch Is Nothing OrElse
               _frame_drag_redraw_watch.ElapsedMilliseconds >= 25 Then
                ActiveDoc.Redraw(True)
                _frame_drag_redraw_watch = Stopwatch.StartNew()
            End If
            Return True
        End If
        ' With no button down, the hover flag is updated and a redraw is made only when it
        ' changes, so steady hovering does not redraw.
        If e.Button = MouseButtons.None Then
            ' hover highlight of the not-yet-selected frame
            Dim _frame = _movable_frame()
            Dim hover = _frame IsNot Nothing AndAlso Not _frame_is_selected() AndAlso _frame_on_frame(_frame, e.Location)
            If hover <> _frame_hover Then
                _frame_hover = hover
                ActiveDoc.Redraw(True)
            End If
            ' a selected frame shows the move cursor over its grip
            Dim overGrip As Boolean = False
            ' _frame_is_selected is False when _frame is Nothing, so _frame_on_grip only runs with
            ' a frame.
            If _frame_is_selected() Then overGrip = _frame_on_grip(_frame, e.Location)
            If overGrip Then
                BaseControl.Cursor = Cursors.SizeAll
                _frame_cursor_set = True
            ElseIf _frame_cursor_set Then
                BaseControl.Cursor = Cursors.Default
                _frame_cursor_set = False
            End If
        End If
        ' Hovering never consumes the move.
        Return False
    End Function

    Private Function _frame_mouse_up(e As MouseEventArgs) As Boolean
        ' The dragging flag is cleared before any return, so a vanished page or a click without
        ' movement still ends the drag.
        If Not _frame_dragging Then Return False
        _frame_dragging = False
        Dim _frame = _movable_frame()
        If _frame Is Nothing Then Return True            ' page vanished, nothing to commit
        If Not _frame_drag_moved Then Return True              ' mere click on the selected frame: keep selection, no undo
        Dim fromPoint As New gPoint(_frame_drag_start_insert)
        Dim toPoint As New gPoint(_frame._frame_figure.InsertionPoint)
        ' A drag that returns exactly to its start position makes no undo step.
        If fromPoint.x = toPoint.x AndAlso fromPoint.y = toPoint.y Then Return True            ' ended where it began
        ' Stays -1 when BeginUndo throws, and EndUndo is then called with -1; each late-bound call
        ' is wrapped so an undo failure never stops the move itself.
        Dim ub As Integer = -1
        Try
            ub = _main.BeginUndo("Frame Move", False)
            ' The undo action gets the active layer and the start point, taken before the stored
            ' position is changed.
            _main.AddUndoItem(New SchematicFrameMoveUndoAction(Me, ActiveDoc.ActiveLayer, fromPoint))
        Catch ex As Exception
        End Try
        ' Applied between BeginUndo and EndUndo so the move falls inside the undo step.
        _set_frame_position(_frame, toPoint)
        Try
            _main.EndUndo(ub)
        Catch ex As Exception
        End Try
        Try
            _main.IsSave = "*"
        Catch ex As Exception
        End Try
        ActiveDoc.Redraw(True)
        Return True
    End Function

    Private Sub _frame_cancel_drag()
        ' Only acts during a drag; restores both the figure and the stored x/y from the start
        ' insertion point, then redraws once.
        If Not _frame_dragging Then Return
        _frame_dragging = False
        Dim _frame = _movable_frame()
        If _frame IsNot Nothing AndAlso _frame_drag_start_insert IsNot Nothing Then
            ' restore the pre-drag position
            _set_frame_position(_frame, _frame_drag_start_insert)
        End If
        ActiveDoc.Redraw(True)
    End Sub

    ''' <summary>
    ''' Shared and Friend, so it needs no control instance. The figure gets a new gPoint built from
    ''' _to, while the frame's x/y fields take _to's coordinates.
    ''' </summary>
    Friend Shared Sub _set_frame_position(_frame As Frame, _to As gPoint)
        _frame._frame_figure.InsertionPoint = New gPoint(_to)
        _frame._frame_figure.Update()
        _frame._frame_xpoint = _to.x
        _frame._frame_ypoint = _to.y
    End Sub

    ''' <summary>On screen, the shown page's frame, when it is on, gets its hover or selection
    ''' outline after the page's figures are drawn.</summary>
    Private Sub ActiveDoc_OnDrawAfter(sender As Object, render As vdRender) Handles ActiveDoc.OnDrawAfter
        Dim _frame As Frame = Nothing
        ' Outlines are screen-only: they are skipped while printing and when the root has no
        ' active layer or that layer has no frame entry.
        If isPrinting(render) OrElse Root Is Nothing OrElse Root._active_layer Is Nothing OrElse Not Root._layers_frames_dictionary.TryGetValue(Root._active_layer, _frame) Then Return
        If _frame IsNot Nothing AndAlso _frame._frame_figure IsNot Nothing AndAlso _frame._show_frame Then _draw_frame_selection(render, _frame, getPageBox())
    End Sub

    ''' <summary>Draw the hover highlight of the frame, or the selection
    ''' outline with its grip square.</summary>
    Private Sub _draw_frame_selection(render As vdRender, _frame As Frame, pb As Box)
        ' The red hover outline is drawn only while the frame is not selected; a selected frame
        ' gets the blue outline and grip instead.
        If Not _frame_is_selected() Then
            If _frame_hover Then
                render.PushPenstyle(System.Drawing.Color.Red, 0.075)
                render.DrawBoundBox(Nothing, pb)
                render.PopPenstyle()
            End If
        Else
            Dim pixel As Double = _frame_pixel_length()
            render.PushPenstyle(System.Drawing.Color.DodgerBlue, 0.075)
            render.DrawBoundBox(Nothing, pb)
            render.PopPenstyle()
            Dim grip As gPoint = _frame_grip_point(_frame)
            ' The grip's half-size is 5 pixels turned into world units, so the square stays 10
            ' pixels wide at any zoom.
            Dim half As Double = 5 * pixel
            Dim gripBox As New Box(New gPoint(grip.x - half, grip.y - half), New gPoint(grip.x + half, grip.y + half))
            render.PushPenstyle(System.Drawing.Color.DodgerBlue, True, CByte(255))
            render.DrawSolidBoundBox(Nothing, gripBox)
            render.PopPenstyle()
        End If
    End Sub

    Private Function _frame_title_block_hit(_insert As vdInsert, _location As Point) As Boolean
        If _insert Is Nothing Then Return False
        ' The 6-pixel tolerance is turned into world units at the current zoom before the title
        ' block is tested in world coordinates.
        Return _title_insert_hit(_insert, ActiveDoc.CursorPos(_location), 6 * _frame_pixel_length())
    End Function

    ''' <summary>Is a drawing element of the active layer under this location?</summary>
    Private Function _frame_element_at(_location As Point) As Boolean
        ' Uses the root's active-layer entity list, falling back to the active layer's reference
        ' objects when that list is Nothing.
        Dim entities As vdEntities = Root._ActiveLayersEntities
        If entities Is Nothing AndAlso ActiveDoc.ActiveLayer IsNot Nothing Then
            entities = ActiveDoc.ActiveLayer.GetReferenceObjects()
        End If
        If entities Is Nothing Then Return False
        Dim found As New vdArray(Of vdFigure)
        Dim matrices As New vdArray(Of Matrix)
        ' Entity draw events are frozen during the pick, and the Finally block pops the freeze so
        ' the stack stays balanced even when the pick throws.
        ActiveDoc.FreezeEntityDrawEvents.Push(True)
        Try
            ActiveDoc.ActiveLayOut.GetInnerEntitiesListFromPoint(entities, _location, 5, found, matrices, True)
        Catch ex As Exception
            ' A failed pick counts as no element, which lets the press fall through to the frame.
            Return False
        Finally
            ActiveDoc.FreezeEntityDrawEvents.Pop()
        End Try
        Return found IsNot Nothing AndAlso found.Count > 0
    End Function

    Private Shared Function _title_insert_hit(_insert As vdInsert, _point As gPoint, _tol As Double) As Boolean
        Dim block As vdBlock = _insert.Block
        ' A zero scale would divide by zero in the mapping below, so such an insert is never hit.
        If block Is Nothing OrElse _insert.Xscale = 0 OrElse _insert.Yscale = 0 Then Return False
        Dim dx As Double = _point.x - _insert.InsertionPoint.x
        Dim dy As Double = _point.y - _insert.InsertionPoint.y
        ' Maps the world point into block space: subtract the insertion point, rotate by minus the
        ' insert's rotation, divide by each scale, then add the block origin.
        Dim cosA As Double = System.Math.Cos(-_insert.Rotation)
        Dim sinA As Double = System.Math.Sin(-_insert.Rotation)
        Dim origin As gPoint = If(block.Origin, New gPoint())
        Dim localPoint As New gPoint((dx * cosA - dy * sinA) / _insert.Xscale + origin.x, (dx * sinA + dy * cosA) / _insert.Yscale + origin.y, 0)
        ' The world tolerance is divided by the smaller absolute scale so it stays at least as
        ' wide in block space; with scales 2 and 0.5 and tolerance 6, it becomes 12.
        Dim tol As Double = _tol / System.Math.Min(System.Math.Abs(_insert.Xscale), System.Math.Abs(_insert.Yscale))
        ' Deleted and invisible figures are skipped, and the first figure hit ends the search.
        For Each f As vdFigure In block.Entities
            If f IsNot Nothing AndAlso Not f.Deleted AndAlso f.visibility <> vdFigure.VisibilityEnum.Invisible AndAlso _title_figure_hit(f, localPoint, tol) Then
                Return True
            End If
        Next
        Return False
    End Function

    Private Shared Function _title_figure_hit(f As vdFigure, p As gPoint, _tol As Double) As Boolean
        ' Lines and polylines are tested by distance to their segments and nested inserts
        ' recursively; any other figure is tested against its bounding box grown by the tolerance.
        If TypeOf f Is vdLine Then
            Dim line As vdLine = CType(f, vdLine)
            Return _segment_distance(p, line.StartPoint, line.EndPoint) <= _tol
        ElseIf TypeOf f Is vdPolyline Then
            Dim pl As vdPolyline = CType(f, vdPolyline)
            Dim v As Vertexes = pl.VertexList
            If v Is Nothing OrElse v.Count = 0 Then Return False
            ' Tests each pair of consecutive vertices; for a closed polyline with more than two
            ' vertices, the closing segment from the last vertex to the first is tested too.
            For i As Integer = 1 To v.Count - 1
                If _segment_distance(p, v(i - 1), v(i)) <= _tol Then Return True
            Next
            If pl.Flag = VdConstPlineFlag.PlFlagCLOSE AndAlso v.Count > 2 Then
                Return _segment_distance(p, v(v.Count - 1), v(0)) <= _tol
            End If
            ' A lone vertex has no segment, so it is tested as a point.
            Return v.Count = 1 AndAlso gPoint.Distance2D(p, v(0)) <= _tol
        ElseIf TypeOf f Is vdInsert Then
            Return _title_insert_hit(CType(f, vdInsert), p, _tol)
        Else
            Dim b As Box = f.BoundingBox
            If b Is Nothing OrElse b.IsEmpty Then Return False
            Return p.x >= b.Min.x - _tol AndAlso p.x <= b.Max.x + _tol AndAlso
                   p.y >= b.Min.y - _tol AndAlso p.y <= b.Max.y + _tol
        End If
    End Function

    ''' <summary>Distance from p to the segment a-b.</summary>
    Private Shared Function _segment_distance(p As gPoint, a As gPoint, b As gPoint) As Double
        ' Projects p onto a-b and clamps the parameter to [0,1]. With a=(0,0), b=(10,0) and
        ' p=(5,3), t=0.5 and the distance is 3; for p=(-4,3), t clamps to 0 and the distance is 5.
        Dim dx As Double = b.x - a.x
        Dim dy As Double = b.y - a.y
        Dim len2 As Double = dx * dx + dy * dy
        Dim t As Double = 0
        ' A zero-length segment leaves t at 0, so the distance to point a is returned.
        If len2 > 0 Then
            t = System.Math.Max(0.0, System.Math.Min(1.0, ((p.x - a.x) * dx + (p.y - a.y) * dy) / len2))
        End If
        Dim ex As Double = a.x + t * dx - p.x
        Dim ey As Double = a.y + t * dy - p.y
        Return System.Math.Sqrt(ex * ex + ey * ey)
    End Function

    Private Sub _draw_hovered_from_label(render As vdRender)
        Try
            Dim hovered As Receiver = RootContainer._hovered_from_label
            ' Draws only when the hovered receiver belongs to this document and to its active
            ' layer; any exception is swallowed so drawing the overlay never breaks the redraw.
            If hovered Is Nothing OrElse DirectCast(hovered, vdBaseObject).Document IsNot ActiveDoc OrElse hovered.Layer IsNot ActiveDoc.ActiveLayer Then
                Return
            End If
            ' The hovered label index picks which drawn copy of the receiver's labels is outlined
            ' in red.
            Dim drawn As vdMText = hovered._db_label_drawn_copy(RootContainer._hovered_from_label_index)
            If drawn Is Nothing Then Return
            DrawBaseShapeFigure(drawn, System.Drawing.Color.Red, 0.075, render)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub _draw_hovered_label(render As vdRender)
        Try
            Dim pick As RootContainer.LabelMenuPick = RootContainer._hovered_label
            If pick Is Nothing OrElse pick.Shape Is Nothing OrElse pick.Shape.Deleted Then Return
            ' Unlike the receiver case above, a shape with no document or no layer is still drawn;
            ' it is skipped only when one is set and differs from the active one.
            If DirectCast(pick.Shape, vdBaseObject).Document IsNot Nothing AndAlso DirectCast(pick.Shape, vdBaseObject).Document IsNot ActiveDoc Then Return
            If pick.Shape.Layer IsNot Nothing AndAlso pick.Shape.Layer IsNot ActiveDoc.ActiveLayer Then Return
            Dim drawn As vdMText = pick.DrawnCopy(ActiveDoc)
            If drawn Is Nothing Then Return
            DrawBaseShapeFigure(drawn, System.Drawing.Color.Red, 0.075, render)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>Remove the marks and the fault provider and switch the
    ''' sign off.</summary>
    Public Sub SequenceOverlayClear()
        ' Also drops the fault provider, so no faults come from a stale source after the clear.
        _seq_marks.Clear()
        SequenceFaultProvider = Nothing
        _seq_bolt_on = False
    End Sub

    ''' <summary>World points of the sign's outline.</summary>
    Public Shared Function SequenceBoltPoints(tip As gPoint, size As Double, up As gPoint, lean As Integer) As List(Of gPoint)
        Dim pts As New List(Of gPoint)
        ' Each outline point in sign-local coordinates is mapped to world; multiplying u by lean
        ' (±1) mirrors the sign across its up axis.
        For Each p In _seq_sign_outer
            pts.Add(_seq_sign_world(tip, size, up, lean * p.x, p.y))
        Next
        Return pts
    End Function

    ''' <summary>Local sign coordinates (u across, v along up) to world.</summary>
    Private Shared Function _seq_sign_world(tip As gPoint, size As Double, up As gPoint, u As Double, v As Double) As gPoint
        ' The across axis is up turned a quarter turn clockwise. With up=(0,1), across=(1,0); tip
        ' (10,10), size 2, u=0.5 and v=1 then give (11,12). An up whose length is not 1 scales the
        ' sign further.
        Dim acrossX As Double = up.y
        Dim acrossY As Double = -up.x
        Return New gPoint(tip.x + size * (u * acrossX + v * up.x), tip.y + size * (u * acrossY + v * up.y))
    End Function

    ''' <summary>World bounding box of the sign.</summary>
    Public Shared Function SequenceBoltBox(tip As gPoint, size As Double, up As gPoint, lean As Integer) As Box
        ' Returns Nothing when there are no outline points; otherwise the box starts at the first
        ' point and grows with each one after it.
        Dim bounds As Box = Nothing
        For Each p In SequenceBoltPoints(tip, size, up, lean)
            If bounds Is Nothing Then
                bounds = New Box(p, p)
            Else
                bounds.AddPoint(p)
            End If
        Next
        Return bounds
    End Function

    ''' <summary>Whether the sequence sign overlay is switched on.</summary>
    Property SequenceBoltOn As Boolean
        Get
            Return _seq_bolt_on
        End Get
        Set(value As Boolean)
            _seq_bolt_on = value
        End Set
    End Property

    ''' <summary>Add a mark to the set of marks.</summary>
    Sub SequenceAddMark(mark As SequenceMark)
        _seq_marks.Add(mark)
    End Sub

    ''' <summary>The first mark of the given number, or Nothing.</summary>
    Public Function SequenceFirstMark(number As Integer) As SequenceMark
        ' Linear scan that returns the first match in enumeration order; other marks with the same
        ' number are ignored.
        For Each mark In _seq_marks
            If mark.Number = number Then Return mark
        Next
        Return Nothing
    End Function

    ''' <summary>Remove all marks.</summary>
    Public Sub SequenceClearMarks()
        _seq_marks.Clear()
    End Sub

    ''' <summary>Hide or show all marks of the given number.</summary>
    Public Sub SequenceSetMarksHidden(number As Integer, hidden As Boolean)
        ' Changes every mark with that number, not only the first one.
        For Each mark In _seq_marks
            If mark.Number = number Then mark.Hidden = hidden
        Next
    End Sub

    ''' <summary>The world bounding box of the device graphic, texts
    ''' excluded, or Nothing.</summary>
    Public Shared Function SequenceSymbolBox(device As BaseShape) As Box
        ' Returns Nothing for a deleted or not fully visible device, when exploding fails or
        ' yields Nothing, or when every part is skipped.
        If device Is Nothing OrElse device.Deleted OrElse DirectCast(device, vdFigure).visibility <> vdFigure.VisibilityEnum.Visible Then Return Nothing
        Try
            Dim entities As vdEntities = device.ExplodeInternal()
            If entities Is Nothing Then Return Nothing
            Dim bounds As Box = Nothing
            For Each f As vdFigure In entities
                ' Texts are left out so labels do not widen the symbol box; empty and NaN boxes
                ' are skipped too.
                If TypeOf f Is vdMText OrElse TypeOf f Is vdText Then Continue For
                Dim bb As Box = f.BoundingBox
                If bb Is Nothing OrElse bb.IsEmpty OrElse bb.IsNaN Then Continue For
                If bounds Is Nothing Then
                    bounds = New Box(bb)
                Else
                    bounds.AddBox(bb)
                End If
            Next
            Return bounds
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Radius of the mark circle for the given device bounding box.
    ''' </summary>
    Private Shared Function _seq_circle_radius(b As Box) As Double
        ' 0.45 times the larger side, but never under 0.7; a 4×2 box gives 1.8, while a 1×1 box
        ' gives 0.45, which is raised to 0.7.
        Return System.Math.Max(0.7, 0.45 * System.Math.Max(b.Width, b.Height))
    End Function

    ''' <summary>The centre of the mark circle for the given device bounding box.</summary>
    Private Shared Function _seq_circle_centre(b As Box) As gPoint
        ' The circle sits to the right of the box, its centre 1.15 radii past the right edge and
        ' level with the box's middle.
        Return New gPoint(b.Max.x + 1.15 * _seq_circle_radius(b), b.MidPoint.y)
    End Function

    ''' <summary>The device bounding box grown by its mark circle.</summary>
    Public Shared Function SequenceMarkBox(b As Box) As Box
        ' For box (0,0)-(4,2): R=1.8 and centre (6.07,1), so adding (7.87,2.8) and (4.27,-0.8)
        ' gives (0,-0.8)-(7.87,2.8).
        Dim R As Double = _seq_circle_radius(b)
        Dim c As gPoint = _seq_circle_centre(b)
        Dim m As New Box(b)
        m.AddPoint(New gPoint(c.x + R, c.y + R))
        m.AddPoint(New gPoint(c.x - R, c.y - R))
        Return m
    End Function

    ''' <summary>Outline points of the sign's triangle, its corners
    ''' rounded with radius r.</summary>
    Private Shared Function _seq_sign_rounded(r As Double) As List(Of gPoint)
        ' The three triangle corners are derived from _seq_sign_core_h and offset by the rim
        ' SeqSignRim.
        Dim half As Double = _seq_sign_core_h / System.Math.Sqrt(3)
        Dim top As Double = -(_seq_sign_core_h / System.Math.Sqrt(3) + SeqSignRim)
        Dim corner() As gPoint = {New gPoint(top - half, SeqSignRim), New gPoint(top + half, SeqSignRim), New gPoint(top, SeqSignRim + _seq_sign_core_h)}
        Dim pts As New List(Of gPoint)
        For k As Integer = 0 To 2
            Dim prev = corner((k + 2) Mod 3)
            Dim cur = corner(k)
            Dim nxt = corner((k + 1) Mod 3)
            ' Atan2(-dx, dy) is the angle of the edge's right-hand normal (dy, -dx); each corner
            ' gets an arc from the incoming edge's normal to the outgoing one.
            Dim aIn As Double = System.Math.Atan2(-(cur.x - prev.x), cur.y - prev.y)
            Dim aOut As Double = System.Math.Atan2(-(nxt.x - cur.x), nxt.y - cur.y)
            ' Makes the sweep run in increasing angle, so the arc turns the short way round the
            ' corner rather than the long way.
            If aOut < aIn Then aOut += 2 * System.Math.PI
            ' Seven points per corner, ends included, give 21 outline points for the three
            ' corners.
            For j As Integer = 0 To 6
                Dim a = aIn + (aOut - aIn) * j / 6
                pts.Add(New gPoint(cur.x + r * System.Math.Cos(a),
                           cur.y + r * System.Math.Sin(a)))
            Next
        Next
        Return pts
    End Function

    Private Sub _seq_fill(render As vdRender, pts As IEnumerable(Of gPoint), fill As System.Drawing.Color)
        Dim v As New Vertexes
        For Each p In pts
            v.Add(p)
        Next
        ' A temporary closed polyline with a solid hatch and a pen of the same colour, drawn
        ' straight through the given render.
        Dim pl As New vdPolyline(ActiveDoc, v)
        pl.Flag = VdConstPlineFlag.PlFlagCLOSE
        pl.HatchProperties = New vdHatchProperties(VdConstFill.VdFillModeSolid)
        pl.HatchProperties.FillColor.SystemColor = fill
        pl.PenColor.SystemColor = fill
        pl.PenWidth = 0
        pl.Draw(render)
    End Sub

    ''' <summary>Draw the sign with its tip at tip, along up; lean = -1
    ''' mirrors it.</summary>
    Private Sub _seq_draw_sign(render As vdRender, tip As gPoint, size As Double, up As gPoint, lean As Integer)
        ' Fill order matters because later fills cover earlier ones: the dark outline first, then
        ' the yellow inner shape, then the dark bolt on top.
        Dim npost As System.Drawing.Color = System.Drawing.Color.FromArgb(25, 25, 25)
        _seq_fill(render, SequenceBoltPoints(tip, size, up, lean), npost)
        Dim pts As New List(Of gPoint)()
        For Each p In _seq_sign_yellow
            pts.Add(_seq_sign_world(tip, size, up, lean * p.x, p.y))
        Next
        _seq_fill(render, pts, System.Drawing.Color.FromArgb(255, 204, 0))
        Dim bolt As New List(Of gPoint)()
        ' The bolt is shifted across by lean times the axis offset, but its own u values are not
        ' multiplied by lean, so the bolt keeps its shape when the sign is mirrored.
        Dim ax As Double = lean * _seq_sign_axis
        For i As Integer = 0 To _seq_sign_bolt.GetLength(0) - 1
            bolt.Add(_seq_sign_world(tip, size, up, ax + _seq_sign_bolt(i, 0), _seq_sign_bolt(i, 1)))
        Next
        _seq_fill(render, bolt, npost)
    End Sub

End Class
