' Lays out, draws, hit-tests and drags the setting labels of the curve viewer. DrawSettingLabels
' gathers the shown labels whose device key matches a curve, and draws manually placed ones before
' automatically placed ones. Both groups share one list of occupied boxes, so automatic placement
' steers clear of boxes already drawn. Each drawn label records its box, connector anchor and tip
' in _label_areas, which SettingLabelAt scans from the end so later-drawn labels win.
' SettingLabelMouseDown fixes an automatic label at its drawn spot and starts a drag, which
' DragSettingLabel then applies as a box shift or as a tip re-snapped to a curve.
Imports ElectricalOMCommon.CurveViewer
Imports System.Runtime.CompilerServices
Imports System.Runtime.InteropServices
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports MiviTro.Actions
Imports MiviTro.Geometry
Imports MiviTro.Professional.Actions
Imports MiviTro.Professional.Actions.ActionsPublicFunctions
Imports MiviTro.Professional.Constants
Imports MiviTro.Professional.Control
Imports MiviTro.Professional.vdActionsCollection
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Render
Partial Public Class CurveViewer

#Region "Curve labels"


#End Region

#Region "Setting labels"

    ''' <summary>
    ''' The point of the polyline nearest to the target, or Nothing when it has no vertexes.
    ''' </summary>
    Private Shared Function NearestOnCurve(p As vdPolyline, target As gPoint) As gPoint
        Dim verts As Vertexes = p.VertexList
        If verts Is Nothing OrElse verts.Count = 0 Then Return Nothing
        ' Starting from the first vertex means a one-vertex polyline returns that vertex.
        Dim best As New gPoint(verts(0).x, verts(0).y)
        Dim bestDist As Double = best.Distance2D(target)
        For i As Integer = 0 To verts.Count - 2
            Dim a As Vertex = verts(i)
            Dim b As gPoint = verts(i + 1)
            Dim dx As Double = b.x - a.x
            Dim dy As Double = b.y - a.y
            Dim len2 As Double = dx * dx + dy * dy
            ' t is the projection of the target onto the segment, as a fraction of its length; a
            ' zero-length segment uses its start. Example: a=(0,0), b=(10,0), target (4,3) gives
            ' t=0.4, q=(4,0) at distance 3.
            Dim t As Double = If(len2 = 0.0, 0.0, ((target.x - a.x) * dx + (target.y - a.y) * dy) / len2)
            ' Clamping keeps q on the segment: target (15,2) gives t=1.5, clamped to 1, so
            ' q=(10,0).
            t = Math.Max(0.0, Math.Min(1.0, t))
            Dim q As New gPoint(a.x + t * dx, a.y + t * dy)
            Dim d As Double = q.Distance2D(target)
            ' The strict comparison keeps the earliest segment when two are equally near.
            If d < bestDist Then
                bestDist = d
                best = q
            End If
        Next
        Return best
    End Function

    ''' <summary>
    ''' Draws the shown setting labels (manually placed ones first) and the line labels,
    ''' and fills the hit areas.
    ''' </summary>
    Private Sub DrawSettingLabels(render As vdRender)
        ' Cleared before the early exit, so hidden labels leave no stale hit areas for
        ' SettingLabelAt.
        _label_areas.Clear()
        Dim marks As SelectivityMarks = LabelMarks()
        If Not _labels_shown OrElse marks Is Nothing Then Exit Sub

        Dim labels As New List(Of (label As SelectivitySettingLabel, device As CurveInstance))
        ' The key index is built lazily, only once some label has a key.
        Dim keyIndex As Dictionary(Of String, List(Of CurveInstance)) = Nothing
        Dim seen As New HashSet(Of String)
        For Each lists As SelectivityMarks In DeviceLabelLists()
            If lists.SettingLabels Is Nothing Then Continue For
            For Each label As SelectivitySettingLabel In lists.SettingLabels
                Dim key As String = label.DeviceKey
                If key Is Nothing Then Continue For
                If keyIndex Is Nothing Then keyIndex = CurveKeyIndex()
                Dim earth As Boolean = key.EndsWith(EarthLabelSuffix, StringComparison.Ordinal)
                ' An earth label's key carries a suffix that is stripped for the lookup. seen.Add
                ' runs before the Shown test, so the first occurrence of a key claims it even when
                ' hidden, and later duplicates in other lists are skipped.
                If keyIndex.ContainsKey(If(earth, key.Substring(0, key.Length - EarthLabelSuffix.Length), key)) AndAlso seen.Add(key) AndAlso label.Shown Then
                    Dim device As CurveInstance = SettingLabelDevice(key, keyIndex)
                    If device IsNot Nothing Then labels.Add((label, device))
                End If
            Next
        Next

        Dim isLineLabel As Func(Of SelectivitySettingLabel, Boolean) = Function(x) x.Shown AndAlso x.DeviceKey IsNot Nothing AndAlso x.DeviceKey.StartsWith(LineLabelPrefix)
        ' Line labels come only from marks, not from the device lists, so drawing stops only when
        ' neither kind has anything to show.
        If labels.Count = 0 AndAlso (marks.SettingLabels Is Nothing OrElse Not marks.SettingLabels.Any(isLineLabel)) Then Exit Sub

        Dim curvePoints As New List(Of gPoint)
        ' Curve points matter only for automatic placement, so they are gathered only when some
        ' shown label is unplaced; otherwise the list stays empty.
        If labels.Any(Function(x) Not x.label.Placed) OrElse (marks.SettingLabels IsNot Nothing AndAlso marks.SettingLabels.Any(Function(x) isLineLabel(x) AndAlso Not x.Placed)) Then
            For Each ci As CurveInstance In CurveInstances
                For Each fig As vdPolyline In {ci.FigureMax, ci.FigureMin, ci.FigureEarthMax, ci.FigureEarthMin}
                    If Not IsShownCurve(fig) Then Continue For
                    For Each v As Vertex In fig.VertexList
                        curvePoints.Add(New gPoint(v.x, v.y))
                    Next
                Next
            Next
        End If

        Dim occupied As New List(Of Box)
        ' Placed labels go first so their boxes are already occupied when unplaced labels search;
        ' order within each group is kept.
        For Each item In labels.Where(Function(x) x.label.Placed).Concat(labels.Where(Function(x) Not x.label.Placed))
            DrawSettingLabel(item.label, item.device, render, occupied, curvePoints)
        Next
        ' Line labels come last and avoid every setting label box.
        DrawLineLabels(marks, render, occupied, curvePoints)
    End Sub

    ''' <summary>
    ''' The top-left corner of the best place for a label of size w x h next to the tip:
    ''' nearest first, away from the tip itself, the occupied rectangles and the curve points.
    ''' </summary>
    Private Function SettingLabelPosition(tip As gPoint, w As Double, h As Double, occupied As List(Of Box), curvePoints As List(Of gPoint)) As gPoint
        Dim best As gPoint = Nothing
        Dim bestScore As Double = Double.MaxValue
        ' The largest gap plus the box size plus a 1-unit margin bounds how far a candidate box
        ' reaches from the tip, so farther curve points are dropped before the scoring loops.
        Dim reachX As Double = 24.0 + w + 1.0
        Dim reachY As Double = 24.0 + h + 1.0
        Dim near As New List(Of gPoint)
        For Each pt As gPoint In curvePoints
            If Math.Abs(pt.x - tip.x) <= reachX AndAlso Math.Abs(pt.y - tip.y) <= reachY Then near.Add(pt)
        Next
        ' Reassigning the parameter leaves the caller's list untouched.
        curvePoints = near
        For Each gap As Double In {4.0, 10.0, 16.0, 24.0}
            ' Gaps are tried nearest first, each with four diagonals and then left and right at
            ' mid height; since the base score is the gap, ties go to the nearer, earlier
            ' candidate.
            For Each side In {(1, 1), (1, -1), (-1, 1), (-1, -1), (1, 0), (-1, 0)}
                Dim x As Double = If(side.Item1 > 0, tip.x + gap, tip.x - gap - w)
                ' y is the box top; the box spans y-h to y. Example: tip (50,30), gap 4, w 10, h
                ' 3, side (1,1) gives x=54, y=37, a box over 34..37 above right; side (1,0) gives
                ' y=31.5, centred on the tip.
                Dim y As Double = If(side.Item2 > 0, tip.y + gap + h, If(side.Item2 < 0, tip.y - gap, tip.y + h / 2.0))
                x = Math.Max(0.0, Math.Min(WidthP - w, x))
                ' Clamping keeps the box inside 0..WidthP and its bottom at or above 0.
                y = Math.Max(h, Math.Min(HeightP, y))
                Dim score As Double = gap
                If tip.x >= x - 1.0 AndAlso tip.x <= x + w + 1.0 AndAlso tip.y >= y - h - 1.0 AndAlso tip.y <= y + 1.0 Then
                    ' A box covering the tip, with a 1-unit margin, is pushed behind every other
                    ' candidate.
                    score += 100000.0
                End If
                For Each r As Box In occupied
                    Dim overlapX As Double = Math.Min(x + w, r.Max.x) - Math.Max(x, r.Min.x)
                    Dim overlapY As Double = Math.Min(y, r.Max.y) - Math.Max(y - h, r.Min.y)
                    ' Overlap area is weighted heavily, so even a small overlap outweighs moving
                    ' farther out.
                    If overlapX > 0.0 AndAlso overlapY > 0.0 Then score += 1000.0 * overlapX * overlapY
                Next
                For Each pt As gPoint In curvePoints
                    ' Each curve point inside adds 3. A gap-4 box over two points scores 10, tying
                    ' a clear gap-10 box, and the earlier one wins.
                    If pt.x >= x AndAlso pt.x <= x + w AndAlso pt.y >= y - h AndAlso pt.y <= y Then score += 3.0
                Next
                If score < bestScore Then
                    bestScore = score
                    best = New gPoint(x, y)
                End If
            Next
        Next
        Return best
    End Function

    ''' <summary>
    ''' Draws one setting label: its framed text, the connector to its curve point and,
    ''' when highlighted, a dot on that point; stores the hit area.
    ''' </summary>
    Private Sub DrawSettingLabel(l As SelectivitySettingLabel, ci As CurveInstance, render As vdRender, occupied As List(Of Box), curvePoints As List(Of gPoint))
        Dim curve As vdPolyline = SettingLabelCurve(l, ci)
        If curve Is Nothing Then Exit Sub
        Dim tip As gPoint = CurvePointAtMultiple(curve, l.TipMultiple, l.TipTime)
        ' Without a curve or tip nothing is drawn and no hit area is stored, so the label can't be
        ' clicked this frame.
        If tip Is Nothing Then Exit Sub

        Dim labelColor As Color = If(ci.Color.IsEmpty, Color.Black, ci.Color)
        Dim part As LabelPart = PartOf(l, ci)
        Dim lines As New List(Of String) From {SettingLabelTitle(ci, part)}
        lines.AddRange(SettingLabelLines(ci, part))
        Dim texts As New List(Of vdText)
        Dim textWidth As Double = 0.0
        For i As Integer = 0 To lines.Count - 1
            ' Texts are built at the origin only to measure width; they are positioned once the
            ' box is known.
            Dim txt As New vdText(ActiveDoc, lines(i), New gPoint(0.0, 0.0), MarkTextHeight)
            txt.PenColor.SystemColor = If(i = 0, labelColor, Color.Black)
            txt.Update()
            textWidth = Math.Max(textWidth, txt.BoundingBox.Width)
            texts.Add(txt)
        Next
        Dim boxW As Double = textWidth + 1.2
        ' Each line takes 2 units, matching the line step used when placing the texts. Example:
        ' three lines give 6 + 1.2 - 0.7 = 6.5.
        Dim boxH As Double = lines.Count * 2.0 + 1.2 - 0.7

        Dim boxX As Double = l.BoxX
        Dim boxY As Double = l.BoxY
        ' Placed labels keep their stored top-left corner; unplaced ones are repositioned on every
        ' draw and the result is not stored.
        If Not l.Placed Then
            Dim pos As gPoint = SettingLabelPosition(tip, boxW, boxH, occupied, curvePoints)
            boxX = pos.x
            boxY = pos.y
        End If
        ' Registered before drawing so later labels in the same pass avoid this box.
        occupied.Add(New Box(New gPoint(boxX, boxY - boxH), New gPoint(boxX + boxW, boxY)))

        Dim frame As New vdRect(ActiveDoc)
        frame.InsertionPoint = New gPoint(boxX, boxY - boxH)
        frame.Width = boxW
        frame.Height = boxH
        ' Selection and hover colours apply only to interactive display, not in Render mode or
        ' under the magnifier.
        Dim live As Boolean = render IsNot Nothing AndAlso render.Display <> vdRender.DisplayMode.Render AndAlso Not UnderMagnifier
        frame.PenColor.SystemColor = If(live AndAlso _mark_selected Is l, Color.Lime, labelColor)
        frame.PenWidth = 0.1
        ' Transparency of 100 or more means no fill, and 0 an opaque white fill. Example: 40 gives
        ' an alpha of 255*60/100 = 153.
        If l.Transparency < 100 Then
            frame.HatchProperties = New vdHatchProperties(VdConstFill.VdFillModeSolid)
            frame.HatchProperties.FillColor.SystemColor = Color.White
            If l.Transparency > 0 Then
                frame.HatchProperties.FillColor.AlphaBlending = CByte(255 * (100 - Math.Max(0, l.Transparency)) / 100.0)
            End If
        End If
        frame.Update()

        Dim anchorX As Double = Math.Max(boxX, Math.Min(boxX + boxW, tip.x))
        ' The anchor is the tip clamped into the box, i.e. the box point nearest the tip. When the
        ' tip lies inside the box they coincide and no connector is drawn.
        Dim anchorY As Double = Math.Max(boxY - boxH, Math.Min(boxY, tip.y))
        Dim anchor As New gPoint(anchorX, anchorY)
        ' The connector is highlighted while hovered or while this label's tip is being dragged.
        Dim hot As Boolean = live AndAlso (_label_hover Is l OrElse (_mark_drag = MarkPart.LabelTip AndAlso _mark_selected Is l))
        If anchor.Distance2D(tip) > 0.000001 Then
            For Each fig As vdFigure In MarkShapes(SelectivityFigure.EnumKind.Line, New List(Of gPoint) From {anchor, tip}, Nothing, 0.0, If(hot, Color.Lime, labelColor), False, Nothing, False)
                fig.PenWidth = If(hot, 0.3, 0.1)
                DrawMark(fig, render)
            Next
        End If
        If hot Then
            Dim half As Double = PixelsToDrawing(7) / 2.0
            Dim dot As New vdRect(ActiveDoc) With {.InsertionPoint = New gPoint(tip.x - half, tip.y - half), .Width = 2.0 * half, .Height = 2.0 * half}
            dot.PenColor.SystemColor = Color.Lime
            dot.HatchProperties = New vdHatchProperties(VdConstFill.VdFillModeSolid)
            dot.HatchProperties.FillColor.SystemColor = Color.Lime
            dot.Update()
            dot.Draw(render)
        End If
        DrawMark(frame, render)
        For i As Integer = 0 To texts.Count - 1
            texts(i).InsertionPoint = New gPoint(boxX + MarkPadding, boxY - MarkPadding - MarkTextHeight - i * 2.0)
            texts(i).Update()
            DrawMark(texts(i), render)
        Next
        ' Areas are appended in draw order, which SettingLabelAt relies on for stacking.
        _label_areas.Add((New Box(New gPoint(boxX, boxY - boxH), New gPoint(boxX + boxW, boxY)), anchor, tip, l, ci))
    End Sub

    ''' <summary>
    ''' Hit-tests the drawn setting labels: the curve point and the connector give the tip,
    ''' the rectangle gives the box; the topmost label wins.
    ''' </summary>
    Private Function SettingLabelAt(p As gPoint, tol As Double) As (label As SelectivitySettingLabel, device As CurveInstance, part As MarkPart)
        ' Three separate passes give any tip priority over any connector, and any connector over
        ' any box, even across labels. Tips use a tolerance of at least 1 unit.
        For i As Integer = _label_areas.Count - 1 To 0 Step -1
            Dim area = _label_areas(i)
            If p.Distance2D(area.tip) <= Math.Max(tol, 1.0) Then Return (area.label, area.device, MarkPart.LabelTip)
        Next
        For i As Integer = _label_areas.Count - 1 To 0 Step -1
            Dim area = _label_areas(i)
            ' A connector hit counts as the tip, so dragging the connector moves the curve point.
            If DistanceToSegment(p, area.anchor, area.tip) <= tol Then Return (area.label, area.device, MarkPart.LabelTip)
        Next
        For i As Integer = _label_areas.Count - 1 To 0 Step -1
            Dim area = _label_areas(i)
            If p.x >= area.rect.Min.x AndAlso p.x <= area.rect.Max.x AndAlso p.y >= area.rect.Min.y AndAlso p.y <= area.rect.Max.y Then
                Return (area.label, area.device, MarkPart.LabelBox)
            End If
        Next
        Return (Nothing, Nothing, MarkPart.None)
    End Function

    ''' <summary>
    ''' Handles a press on a setting label: the right button opens its menu, a single left
    ''' click starts a drag. Returns whether a label was hit.
    ''' </summary>
    Private Function SettingLabelMouseDown(e As MouseEventArgs, p As gPoint) As Boolean
        ' Hidden labels can't be hit.
        If Not _labels_shown Then Return False
        Dim hit = SettingLabelAt(p, MarkTolerance(e))
        If hit.label Is Nothing Then Return False

        BaseControl.Focus()
        _mark_selected = hit.label
        If hit.device IsNot Nothing Then
            ActiveDevice = hit.device
            _higlightDeviceLegend = Nothing
        End If
        If e.Button = MouseButtons.Right Then
            ' Redrawing before the menu shows the new selection. A hit without a device is a line
            ' label.
            ActiveDoc.Redraw(True)
            If hit.device Is Nothing Then
                ShowLineLabelMenu(hit.label.DeviceKey, e.Location)
            Else
                ShowSettingLabelMenu(hit.device, e.Location, PartOf(hit.label, hit.device) = LabelPart.Earth)
            End If
            Return True
        End If
        ' Other buttons and double clicks only select; returning True still consumes the press.
        If e.Button <> MouseButtons.Left OrElse e.Clicks <> 1 Then Return True

        ' The drawn box corner (left, top) is frozen into BoxX/BoxY, so a box drag starts from
        ' where the label is seen and automatic placement stops moving it.
        If Not hit.label.Placed Then
            For Each area In _label_areas
                If area.label Is hit.label Then
                    hit.label.BoxX = area.rect.Min.x
                    hit.label.BoxY = area.rect.Max.y
                    hit.label.Placed = True
                End If
            Next
        End If
        _label_drag_device = hit.device
        _label_drag_offset = New gPoint(0.0, 0.0)
        For Each area In _label_areas
            If area.label Is hit.label Then
                ' Keeping the pointer-to-tip offset stops the tip jumping to the pointer; it is
                ' used only for tip drags.
                _label_drag_offset = New gPoint(area.tip.x - p.x, area.tip.y - p.y)
            End If
        Next
        _mark_drag = hit.part
        _mark_drag_last = New gPoint(p.x, p.y)
        _mark_moved = False
        ActiveDoc.Redraw(True)
        Return True
    End Function

    Private Shared Function DistanceToSegment(p As gPoint, a As gPoint, b As gPoint) As Double
        Dim dx As Double = b.x - a.x
        Dim dy As Double = b.y - a.y
        Dim len2 As Double = dx * dx + dy * dy
        ' A degenerate segment measures the distance to a.
        Dim t As Double = If(len2 = 0.0, 0.0, Math.Max(0.0, Math.Min(1.0, ((p.x - a.x) * dx + (p.y - a.y) * dy) / len2)))
        Return p.Distance2D(New gPoint(a.x + t * dx, a.y + t * dy))
    End Function

    ''' <summary>
    ''' Moves the dragged label: a box drag shifts it by (dx, dy); a tip drag puts its curve
    ''' point on the nearest of the label's shown curves.
    ''' </summary>
    Private Sub DragSettingLabel(p As gPoint, dx As Double, dy As Double)
        ' Callers must call this only while a setting label is selected, since DirectCast accepts
        ' nothing else.
        Dim label As SelectivitySettingLabel = DirectCast(_mark_selected, SelectivitySettingLabel)
        ' A box drag is a plain shift with no clamping.
        If _mark_drag = MarkPart.LabelBox Then
            label.BoxX += dx
            label.BoxY += dy
            SetCursor(Cursors.SizeAll)
            Exit Sub
        End If
        Dim device As CurveInstance = _label_drag_device
        If device Is Nothing Then
            DragLineLabel(label, p)
            Exit Sub
        End If

        Dim target As New gPoint(p.x + _label_drag_offset.x, p.y + _label_drag_offset.y)
        ' The target is clamped to the view so snapping can't chase an off-screen pointer.
        target = New gPoint(Math.Max(0.0, Math.Min(WidthP, target.x)), Math.Max(0.0, Math.Min(HeightP, target.y)))
        Dim best As (earth As Boolean, minCurve As Boolean, curve As vdPolyline, point As gPoint) = Nothing
        Dim bestDist As Double = Double.MaxValue
        ' Only shown curves allowed for the label's part are candidates.
        Dim allowed As vdPolyline() = SettingLabelCurves(device, PartOf(label, device))
        Dim candidates As (earth As Boolean, minCurve As Boolean, curve As vdPolyline)() = {(False, False, device.FigureMax), (False, True, device.FigureMin), (True, False, device.FigureEarthMax), (True, True, device.FigureEarthMin)}
        For Each c In candidates
            If IsShownCurve(c.curve) AndAlso allowed.Contains(c.curve) Then
                Dim onCurve As gPoint = NearestOnCurve(c.curve, target)
                If onCurve IsNot Nothing Then
                    ' The snapped point is clamped before comparing, so distances refer to points
                    ' within the view.
                    onCurve = New gPoint(Math.Max(0.0, Math.Min(WidthP, onCurve.x)), Math.Max(0.0, Math.Min(HeightP, onCurve.y)))
                    If onCurve.Distance2D(target) < bestDist Then
                        bestDist = onCurve.Distance2D(target)
                        best = (c.earth, c.minCurve, c.curve, onCurve)
                    End If
                End If
            End If
        Next
        ' With no eligible curve the label is left unchanged.
        If best.curve Is Nothing Then Exit Sub

        label.Earth = best.earth
        label.MinCurve = best.minCurve
        Dim extent As (Double, Double) = CurveExtentX(best.curve)
        Dim x As Double = Math.Max(extent.Item1, Math.Min(best.point.x, Math.Min(extent.Item2, WidthP)))
        ' The axis is logarithmic, with WidthP/xFactor units per decade measured from the curve's
        ' start. Example: 20 units per decade and x 30 units past the start give 10^1.5 ≈ 31.6;
        ' the multiple never drops below 1.
        label.TipMultiple = Math.Max(1.0, Math.Pow(10.0, (x - extent.Item1) / (WidthP / xFactor)))
        label.TipTime = MarkTimeAt(best.point.y)
        SetCursor(Cursors.Hand)
    End Sub

    ''' <summary>
    ''' Sets the label whose connector shows the highlight and redraws.
    ''' </summary>
    Private Sub SetLabelHover(l As SelectivitySettingLabel)
        ' An unchanged hover skips the redraw.
        If l Is _label_hover Then Exit Sub
        _label_hover = l
        ' The MouseLeave handler is attached once, on the first real hover, and clears the hover
        ' when the pointer leaves the control.
        If l IsNot Nothing AndAlso Not _label_leave_hooked Then
            _label_leave_hooked = True
            AddHandler BaseControl.MouseLeave, Sub() Call SetLabelHover(Nothing)
        End If
        ActiveDoc.Redraw(True)
    End Sub

#End Region

End Class
