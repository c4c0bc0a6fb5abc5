Imports MiviTro.Render
Imports MiviTro.Geometry
Imports MiviTro.Professional.ActionUtilities
Imports MiviTro.Professional.Constants
Imports MiviTro.Professional.Control
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Actions

Partial Public Class CurveViewer

#Region "Auto-zoom"

#End Region


#Region "Selectivity marks"

#End Region


#Region "Selectivity mark placement"

#End Region



#Region "Drawing the selectivity marks"

    ' A delta t measure as a plain figure: two arrows towards the tips, the
    ' text and the box behind it. The parts take part in hover and drag.
    Private Sub DrawDeltaT(ByVal d As SelectivityDeltaT, ByVal tip1 As gPoint, ByVal tip2 As gPoint, ByVal render As vdRender, ByVal live As Boolean,
        ByVal record As Boolean)
        ' A tip off the scales gives no drawing and no hit area.
        For Each v As Double In New Double() {tip1.x, tip1.y, tip2.x, tip2.y}
            If Double.IsNaN(v) OrElse Double.IsInfinity(v) Then Return
        Next
        Dim col As Color = Color.FromArgb(d.Colour)
        Dim sel As Boolean = live AndAlso (_mark_selected Is d)
        Dim hot As MarkPart = If(live AndAlso (_deltat_hover Is d), _deltat_hover_part, MarkPart.None)
        ' While an arrow is dragged it stays highlighted even if the pointer leaves it.
        If live AndAlso _mark_selected Is d AndAlso IsDeltaTArrow(_mark_drag) Then hot = _mark_drag
        Dim mx As Double = (tip1.x + tip2.x) / 2.0
        Dim my As Double = (tip1.y + tip2.y) / 2.0
        Dim tit As String = If(d.Title, "").Trim()
        ' The gap splits the texts about the middle: the reading goes 1.04 below it, the title
        ' 1.04 above.
        Dim tgap As Double = If(tit.Length > 0, 2.08, 0.0)
        Dim txt As New vdText(ActiveDoc, DeltaTText(d), New gPoint(mx, my - tgap / 2), MarkTextHeight)
        Dim ttl As vdText = If(tit.Length > 0, New vdText(ActiveDoc, tit, New gPoint(mx, my + tgap / 2), MarkTextHeight), Nothing)
        For Each t As vdText In New vdText() {txt, ttl}
            If t Is Nothing Then Continue For
            t.HorJustify = VdConstHorJust.VdTextHorCenter
            t.VerJustify = VdConstVerJust.VdTextVerCen
            t.PenColor.SystemColor = col
            t.Update()
        Next
        ' Texts stay between the tips only if the vertical gap is at least the text box height
        ' plus padding plus 4. With a box 3.9 high the tips must be 8.5 apart, or the texts move
        ' to the right of the measure.
        Dim wide As Boolean = Math.Abs(tip1.y - tip2.y) >= (DeltaTTextsBox(txt, ttl).Height + MarkPadding + 3) + 1
        If Not wide Then
            ' The 2 clears the half-width of the tip bar, and 0.5 adds a gap.
            Dim tx As Double = Math.Max(tip1.x, tip2.x) + 2 + 0.5
            For Each w As vdText In New vdText() {txt, ttl}
                If w Is Nothing Then Continue For
                w.HorJustify = VdConstHorJust.VdTextHorLeft
                w.InsertionPoint = New gPoint(tx, w.InsertionPoint.y)
                w.Update()
            Next
        End If
        Dim tb As Box = DeltaTTextsBox(txt, ttl)
        Dim bx As New Box(New gPoint(tb.Min.x - 0.3, tb.Min.y - 0.3), New gPoint(tb.Max.x + 0.3, tb.Max.y + 0.3))

        ' every part of the measure, the end near the text first
        Dim lines As New System.Collections.Generic.List(Of ValueTuple(Of MarkPart, gPoint, gPoint))
        For tipi As Integer = 0 To 1
            Dim tip As gPoint = If(tipi = 0, tip1, tip2)
            Dim far As MarkPart = If(tipi = 0, MarkPart.DeltaArrow1, MarkPart.DeltaArrow2)
            ' Which way the tip lies from the middle. With both tips at one height the sign is
            ' zero, so the first is sent up and the second down to keep the arrows apart.
            Dim dir As Double = Math.Sign(tip.y - my)
            If dir = 0 Then dir = If(tipi = 0, 1, -1)
            ' When wide, the arrow runs from the box edge to the tip. When narrow, a 4 unit arrow
            ' comes from beyond the tip towards it, and a line joins the middle height to the tip.
            Dim nearEnd As gPoint = If(wide, New gPoint(tip.x, If(dir > 0, bx.Max.y, bx.Min.y)),
                                       New gPoint(tip.x, tip.y + dir * 4))
            lines.Add(New ValueTuple(Of MarkPart, gPoint, gPoint)(far, nearEnd, tip))
            Dim hit As Boolean = (far = hot)
            Dim ic As Color = If(far = hot OrElse sel, Color.Lime, col)
            Dim iw As Double = If(hit, 0.3, If(sel, 0.2, 0.1))
            ' A wide measure whose box edge reaches the tip would give a zero-length arrow, which
            ' is skipped.
            If nearEnd.Distance2D(tip) > 0.000001 Then
                For Each f As vdFigure In MarkShapes(SelectivityFigure.EnumKind.Arrow, New System.Collections.Generic.List(Of gPoint)(New gPoint() {nearEnd, tip}), Nothing, 0, ic, False, Nothing, False)
                    f.PenWidth = iw
                    DrawMark(f, render)
                Next
            End If
            If Not wide AndAlso Math.Abs(tip.y - my) > 0.000001 Then
                Dim up As New vdLine(ActiveDoc, New gPoint(tip.x, my), tip)
                up.PenColor.SystemColor = ic
                up.PenWidth = iw
                DrawMark(up, render)
            End If
            Dim bar As New vdLine(ActiveDoc, New gPoint(tip.x - 2, tip.y), New gPoint(tip.x + 2, tip.y))
            bar.PenColor.SystemColor = ic
            bar.PenWidth = iw
            DrawMark(bar, render)
        Next
        ' The box is drawn after the arrows and before the texts, so it covers the arrows where
        ' they pass under the texts. At 100 or more no box is drawn.
        If d.Transparency < 100 Then
            ' Opacity from the percentage: 25 gives 255 * 75 / 100 = 191.25, stored as 191. A
            ' negative value counts as 0.
            Dim alpha As Byte = CType(255 * (100 - Math.Max(0, d.Transparency)) / 100.0, Byte)
            Dim bo As New vdRect(ActiveDoc)
            bo.InsertionPoint = New gPoint(bx.Min.x, bx.Min.y)
            bo.Width = bx.Max.x - bx.Min.x
            bo.Height = bx.Max.y - bx.Min.y
            bo.PenColor.SystemColor = Color.White
            bo.PenColor.AlphaBlending = alpha
            bo.HatchProperties = New vdHatchProperties(VdConstFill.VdFillModeSolid)
            bo.HatchProperties.FillColor.SystemColor = Color.White
            ' At 0 the fill keeps its default alpha; the computed one would be 255 anyway.
            If d.Transparency > 0 Then bo.HatchProperties.FillColor.AlphaBlending = alpha
            bo.Update()
            DrawMark(bo, render)
        End If
        If ttl IsNot Nothing Then DrawMark(ttl, render)
        DrawMark(txt, render)
        ' a selected measure shows its frame and a grip on both tips
        If sel Then
            Dim fr As New vdRect(ActiveDoc)
            fr.InsertionPoint = New gPoint(bx.Min.x - 0.1, bx.Min.y - 0.1)
            fr.Width = bx.Max.x - bx.Min.x + 0.2
            fr.Height = bx.Max.y - bx.Min.y + 0.2
            fr.PenColor.SystemColor = Color.Lime
            fr.Draw(render)
            ' Grips are 7 pixels across whatever the zoom, and DeltaTAt hits them with the same
            ' size.
            Dim rad As Double = PixelsToDrawing(7) / 2
            For Each tip As gPoint In New gPoint() {tip1, tip2}
                Dim g As New vdRect(ActiveDoc)
                g.InsertionPoint = New gPoint(tip.x - rad, tip.y - rad)
                g.Width = 2 * rad
                g.Height = 2 * rad
                g.PenColor.SystemColor = Color.Blue
                g.HatchProperties = New vdHatchProperties(VdConstFill.VdFillModeSolid)
                g.HatchProperties.FillColor.SystemColor = Color.Blue
                g.Update()
                g.Draw(render)
            Next
        End If
        ' Only recorded measures can be hovered, selected or dragged, because DeltaTAt reads the
        ' box, the middle height and the parts from this list.
        If record Then _deltat_areas.Add(New System.ValueTuple(Of SelectivityDeltaT, Box, Double, System.Collections.Generic.List(Of System.ValueTuple(Of MarkPart, gPoint, gPoint)))(d, bx, my, lines))
    End Sub

    ' The rectangle the texts of a measure stand in.
    ' The title can be longer than the text, it counts too.
    Private Shared Function DeltaTTextsBox(ByVal text As vdText, ByVal title As vdText) As Box
        Dim tb As Box = text.BoundingBox
        If title Is Nothing Then
            Return New Box(New gPoint(tb.Min.x, tb.Min.y), New gPoint(tb.Max.x, tb.Max.y))
        End If
        Dim ttb As Box = title.BoundingBox
        Return New Box(New gPoint(Math.Min(tb.Min.x, ttb.Min.x), Math.Min(tb.Min.y, ttb.Min.y)),
                       New gPoint(Math.Max(tb.Max.x, ttb.Max.x), Math.Max(tb.Max.y, ttb.Max.y)))
    End Function

    ' The measure being placed follows the cursor: the first point is fixed,
    ' the pair of ends is drawn from it to the cursor.
    Private Sub DrawDeltaTPreview(ByVal render As vdRender)
        If _mark_cursor Is Nothing Then Return
        If _mark_points.Count = 0 Then
            ' Before the first point, a bar the width of a tip bar marks the cursor.
            Dim nb As New vdLine(ActiveDoc, New gPoint(_mark_cursor.x - 2, _mark_cursor.y), New gPoint(_mark_cursor.x + 2, _mark_cursor.y))
            nb.PenColor.SystemColor = _mark_colour
            nb.PenWidth = 0.1
            nb.Draw(render)
            Return
        End If
        Dim d As New SelectivityDeltaT With {.Colour = _mark_colour.ToArgb()}
        SetDeltaTTip(d, False, _mark_points(0))
        SetDeltaTTip(d, True, _mark_cursor)
        ' The preview is neither live nor recorded, so it never highlights and cannot be hit.
        DrawDeltaT(d, DeltaTTip(d, False), DeltaTTip(d, True), render, False, False)
    End Sub


    ' A measure end on the nearest curve of the chart, else on the grid.
    Private Function DeltaTSnap(ByVal p As gPoint) As gPoint
        Dim best As gPoint = Nothing
        ' A curve point within 8 pixels wins over any grid line; among curves, the nearest one
        ' wins.
        Dim bd As Double = PixelsToDrawing(8)
        For Each c As System.ValueTuple(Of CurveInstance, vdPolyline) In SnapCurves()
            Dim near As gPoint = NearestOnCurve(c.Item2, p)
            If near IsNot Nothing AndAlso near.Distance2D(p) <= bd Then
                bd = near.Distance2D(p)
                best = near
            End If
        Next
        If best IsNot Nothing Then Return ClampToChart(best)
        Dim d As Double = PixelsToDrawing(5)
        ' Each axis snaps to its own grid within 5 pixels.
        Return ClampToChart(New gPoint(GridSnap(p.x, False, d), GridSnap(p.y, True, d)))
    End Function

    ' A measure end slides along one axis to where a curve crosses that line,
    ' else to the grid.
    Private Function DeltaTSnapAlong(ByVal p As gPoint, ByVal vertical As Boolean) As gPoint
        Dim v As Double = If(vertical, p.y, p.x)
        Dim o As Double = If(vertical, p.x, p.y)
        Dim best As Double = Double.NaN
        Dim bd As Double = PixelsToDrawing(8)
        For Each c As System.ValueTuple(Of CurveInstance, vdPolyline) In SnapCurves()
            Dim l As Vertexes = c.Item2.VertexList
            If l Is Nothing Then Continue For
            For i As Integer = 0 To l.Count - 2
                Dim so As Double = If(vertical, CType(l.Item(i), gPoint).x, CType(l.Item(i), gPoint).y)
                Dim eo As Double = If(vertical, CType(l.Item(i + 1), gPoint).x, CType(l.Item(i + 1), gPoint).y)
                Dim sv As Double = If(vertical, CType(l.Item(i), gPoint).y, CType(l.Item(i), gPoint).x)
                Dim ev As Double = If(vertical, CType(l.Item(i + 1), gPoint).y, CType(l.Item(i + 1), gPoint).x)
                ' A segment whose ends lie strictly on the same side of the slide line is skipped.
                ' An end exactly on the line still counts.
                If (so - o) * (eo - o) > 0 Then Continue For
                ' This is where the segment crosses the slide line, by linear interpolation. A
                ' segment lying on that line has so = eo, and then v is clamped into its span:
                ' ends at 1 and 5 with v = 7 give 5.
                Dim cv As Double = If(so = eo, Math.Max(Math.Min(sv, ev), Math.Min(Math.Max(sv, ev), v)), sv + (ev - sv) * (o - so) / (eo - so))

                If Math.Abs(cv - v) <= bd Then
                    bd = Math.Abs(cv - v)
                    best = cv
                End If
            Next
        Next
        If Double.IsNaN(best) Then best = GridSnap(v, vertical, PixelsToDrawing(5))
        Return ClampToChart(If(vertical, New gPoint(p.x, best), New gPoint(best, p.y)))
    End Function

    ' The nearest grid line within tol, else the value itself: the grid
    ' lines of the decade around the value and its neighbours are tried.
    Private Function GridSnap(ByVal v As Double, ByVal isTime As Boolean, ByVal tol As Double) As Double
        Dim at As Double = If(isTime, MarkTimeAt(v), MarkCurrentAt(v))
        ' Without a positive value at v there is no decade to search, so v stays as it is.
        If Double.IsNaN(at) OrElse at <= 0 Then Return v
        Dim lo As Integer = CInt(Math.Floor(Math.Log10(at)))
        Dim best As Double = v
        Dim bd As Double = tol
        ' The decade around the value and both neighbours are tried. A value of 350 tries 10 to
        ' 90, 100 to 900 and 1000 to 9000. ManualLegendIndent, which is 10, is the base here, so
        ' changing it moves the grid.
        For e As Integer = lo - 1 To lo + 1
            For k As Integer = 1 To 9
                Dim g As Double = k * Math.Pow(ManualLegendIndent, e)
                Dim gv As Double = If(isTime, MarkYAt(g), MarkX(g))
                If Math.Abs(gv - v) <= bd Then
                    bd = Math.Abs(gv - v)
                    best = gv
                End If
            Next
        Next
        Return best
    End Function

    ' The measure and part at p, Nothing for none.
    ' The tips win over the box, the box over the lines.
    Private Function DeltaTAt(ByVal p As gPoint, ByVal tol As Double) As System.ValueTuple(Of SelectivityDeltaT, MarkPart)
        ' a grip fits the tolerance too
        Dim gripTol As Double = Math.Max(tol, PixelsToDrawing(7) / 2)
        ' The newest record is tried first, so the measure drawn on top wins. Tips are hit within
        ' a square, not a circle.
        For i As Integer = _deltat_areas.Count - 1 To 0 Step -1
            For Each l As System.ValueTuple(Of MarkPart, gPoint, gPoint) In _deltat_areas(i).Item4
                If Math.Abs(p.x - l.Item3.x) <= gripTol AndAlso Math.Abs(p.y - l.Item3.y) <= gripTol Then
                    Return New System.ValueTuple(Of SelectivityDeltaT, MarkPart)(_deltat_areas(i).Item1, l.Item1)
                End If
            Next
        Next
        For i As Integer = _deltat_areas.Count - 1 To 0 Step -1
            Dim b As Box = _deltat_areas(i).Item2
            If p.x >= b.Min.x - tol AndAlso p.x <= b.Max.x + tol AndAlso p.y >= b.Min.y - tol AndAlso p.y <= b.Max.y + tol Then
                Return New System.ValueTuple(Of SelectivityDeltaT, MarkPart)(_deltat_areas(i).Item1, MarkPart.DeltaText)
            End If
        Next
        For i As Integer = _deltat_areas.Count - 1 To 0 Step -1
            Dim rec As System.ValueTuple(Of SelectivityDeltaT, Box, Double, System.Collections.Generic.List(Of System.ValueTuple(Of MarkPart, gPoint, gPoint))) = _deltat_areas(i)
            For Each l As System.ValueTuple(Of MarkPart, gPoint, gPoint) In rec.Item4
                ' Besides the arrow, the line from the middle height to the tip and the tip bar
                ' also count.
                If SegmentDistance(p, l.Item2, l.Item3) <= tol OrElse SegmentDistance(p, New gPoint(l.Item3.x, rec.Item3), l.Item3) <= tol OrElse SegmentDistance(p, New gPoint(l.Item3.x - 2, l.Item3.y), New gPoint(l.Item3.x + 2, l.Item3.y)) <= tol Then
                    Return New System.ValueTuple(Of SelectivityDeltaT, MarkPart)(rec.Item1, l.Item1)
                End If
            Next
        Next
        Return New System.ValueTuple(Of SelectivityDeltaT, MarkPart)(Nothing, MarkPart.None)
    End Function


    ' Remembers where a drag on a measure starts.
    Private Sub DeltaTDragStart(ByVal d As SelectivityDeltaT, ByVal part As MarkPart, ByVal p As gPoint)
        _deltat_press = New gPoint(p.x, p.y)
        If IsDeltaTArrow(part) Then
            ' An arrow drag remembers only its own tip; DeltaArrow2 is the second one.
            _deltat_start = DeltaTTip(d, part = MarkPart.DeltaArrow2)
        ElseIf part = MarkPart.DeltaText Then
            ' A body drag keeps both original tips, since both move.
            _deltat_start = DeltaTTip(d, False)
            _deltat_start2 = DeltaTTip(d, True)
        End If
    End Sub

    ' A grabbed end moves along the dominant axis of the drag, snapped.
    ' The body shifts both ends with it, one axis at a time.
    Private Sub DragDeltaT(ByVal p As gPoint, ByVal dx As Double, ByVal dy As Double)
        Dim d As SelectivityDeltaT = TryCast(_mark_selected, SelectivityDeltaT)
        If d Is Nothing Then Return
        ' The shift is measured from the press point each time, so snapping never builds up over a
        ' drag.
        Dim vx As Double = p.x - _deltat_press.x
        Dim vy As Double = p.y - _deltat_press.y
        ' A tie goes to vertical movement.
        Dim horiz As Boolean = Math.Abs(vy) >= Math.Abs(vx)
        If _mark_drag = MarkPart.DeltaText Then
            If horiz Then vx = 0 Else vy = 0
            SetDeltaTTip(d, False, New gPoint(_deltat_start.x + vx, _deltat_start.y + vy))
            SetDeltaTTip(d, True, New gPoint(_deltat_start2.x + vx, _deltat_start2.y + vy))
            ' SizeNS shows a vertical shift and SizeWE a horizontal one.
            SetCursor(If(horiz, Cursors.SizeNS, Cursors.SizeWE))
        Else
            Dim raw As gPoint = If(horiz, New gPoint(_deltat_start.x, _deltat_start.y + vy), New gPoint(_deltat_start.x + vx, _deltat_start.y))
            Dim fly As Boolean = (_mark_drag = MarkPart.DeltaArrow2)
            ' The dragged end slides on the axis the drag mostly follows, then snaps to a crossing
            ' curve or to the grid.
            Dim dt As gPoint = DeltaTSnapAlong(raw, horiz)
            SetDeltaTTip(d, fly, dt)
            SetCursor(Cursors.Hand)
            PDViewer.CoordinationLabel.Text = DeltaTText(d) & "   (I = " & FaultText(MarkCurrentAt(dt.x)) & ", t = " & MarkTimeText(MarkTimeAt(dt.y)) & " s)"
            Return
        End If
        PDViewer.CoordinationLabel.Text = DeltaTText(d)
    End Sub

    Private Function DeltaTPlacePoint(ByVal p As gPoint) As gPoint
        ' The second end keeps the first end's x, so both ends share one current and only the time
        ' differs.
        Return If(_mark_points.Count = 0, DeltaTSnap(p), DeltaTSnapAlong(New gPoint(_mark_points(0).x, p.y), True))
    End Function

    ' Pointer over the chart while placing a delta t - the cursor snaps,
    ' the status line shows current and time at it.
    Private Sub DeltaTPlacing(ByVal p As gPoint)
        _mark_cursor = DeltaTPlacePoint(p)
        Dim state As String = "I = " & FaultText(MarkCurrentAt(_mark_cursor.x)) & ", t = " & MarkTimeText(MarkTimeAt(_mark_cursor.y)) & " s"
        If _mark_points.Count > 0 Then
            Dim pd As New SelectivityDeltaT
            SetDeltaTTip(pd, False, _mark_points(0))
            SetDeltaTTip(pd, True, _mark_cursor)
            state = DeltaTText(pd) & "   (" & state & ")"
        End If
        PDViewer.CoordinationLabel.Text = state
    End Sub

    ' A click on the chart while placing a measure - the first click sets the
    ' starting end, the second closes it and ends the tool.
    Private Sub PlaceDeltaTPoint(ByVal p As gPoint)
        Dim dpt As gPoint = DeltaTPlacePoint(p)
        If _mark_points.Count = 0 Then
            _mark_points.Add(dpt)
            _mark_cursor = dpt
            ActiveDoc.Redraw(True)
            Return
        End If
        Dim first As gPoint = _mark_points(0)
        ' The first end is read before the tool ends.
        EndMarkTool()
        ' A second click on the first end ends the tool and adds no measure.
        If first.Distance2D(dpt) < 0.000001 Then Return
        Dim d As New SelectivityDeltaT With {.Colour = _mark_colour.ToArgb()}
        SetDeltaTTip(d, False, first)
        SetDeltaTTip(d, True, dpt)
        ' A new measure always goes to the chart's own marks and starts selected.
        _marks_own.DeltaTList().Add(d)
        _mark_selected = d
        MarksChanged()
        ActiveDoc.Redraw(True)
    End Sub


    Private Sub SetDeltaTHover(ByVal d As SelectivityDeltaT, ByVal part As MarkPart)
        ' Only arrows highlight on hover; the text and empty space clear it.
        If d Is Nothing OrElse Not IsDeltaTArrow(part) Then
            d = Nothing
            part = MarkPart.None
        End If
        ' The chart is redrawn only on a change, not on every pointer move.
        If d Is _deltat_hover AndAlso part = _deltat_hover_part Then Return
        _deltat_hover = d
        _deltat_hover_part = part
        ' The MouseLeave handler is added once, on the first hover, and clears the hover when the
        ' pointer leaves the chart.
        If d IsNot Nothing AndAlso Not _deltat_leave_hooked Then
            _deltat_leave_hooked = True
            AddHandler BaseControl.MouseLeave, Sub() SetDeltaTHover(Nothing, MarkPart.None)
        End If
        ActiveDoc.Redraw(True)
    End Sub

    ' The dialog of a measure: its title, the current and the two times.
    Private Sub EditDeltaT(ByVal d As SelectivityDeltaT, ByVal part As MarkPart)
        ' the upper time is whichever of t1 and t2 is not smaller
        Dim switched As Boolean = (d.Time1 >= d.Time2)
        ' The time limits are the times at heights 0 and HeightP.
        Using frm As New SelectivityDeltaTForm(Electrical2OMeditionFunctions.lang = "_en", MarkTimeAt(0), MarkTimeAt(HeightP), AddressOf MarkTimeText)
            frm.Title.Text = If(d.Title, "")
            ' the values as the boxes show them
            Dim cur0 As Decimal = DeltaTValue(frm.Current, d.Current1)
            Dim up0 As Decimal = DeltaTValue(frm.UpperTime, If(switched, d.Time1, d.Time2))
            Dim lo0 As Decimal = DeltaTValue(frm.LowerTime, If(switched, d.Time2, d.Time1))
            frm.TitleFocused = (part = MarkPart.DeltaText)
            ' Cancel leaves the measure untouched and skips MarksChanged.
            If frm.ShowDialog(Me) <> DialogResult.OK Then Return
            d.Title = If(frm.Title.Text.Trim().Length = 0, Nothing, frm.Title.Text.Trim())
            ' a value left unchanged keeps the exact old one
            If frm.Current.Value <> cur0 Then d.Current1 = CDbl(frm.Current.Value) : d.Current2 = d.Current1
            ' The Else belongs to the inner If: the upper time goes to Time1 when switched, else
            ' to Time2.
            If frm.UpperTime.Value <> up0 Then If switched Then d.Time1 = CDbl(frm.UpperTime.Value) Else d.Time2 = CDbl(frm.UpperTime.Value)
            If frm.LowerTime.Value <> lo0 Then If switched Then d.Time2 = CDbl(frm.LowerTime.Value) Else d.Time1 = CDbl(frm.LowerTime.Value)
        End Using
        MarksChanged()
    End Sub

    ' A number clamped into the box's range and rounded to its decimals,
    ' as the box shows it. NaN or infinity becomes the minimum.
    Private Shared Function DeltaTValue(ByVal box As NumericUpDown, ByVal v As Double) As Decimal
        If Double.IsNaN(v) OrElse Double.IsInfinity(v) Then v = CDbl(box.Minimum)
        ' Rounding comes before clamping, so the result always lies in the box's range. For
        ' example, 0.12345 with two decimals gives 0.12.
        v = Math.Max(CDbl(box.Minimum), Math.Min(CDbl(box.Maximum), Math.Round(v, box.DecimalPlaces)))
        ' The box keeps this value as its starting one.
        box.Value = CDec(v)
        Return box.Value
    End Function

#End Region


#Region "Selectivity label placement"

    ' The marks that take the labels of the chart: the global ones under
    ' manual selectivity, else the chart's own ones.
    Private Function LabelMarks() As SelectivityMarks
        ' Under manual selectivity this is Nothing when there are no global marks.
        If Not ManualSelectivity Then Return _marks_own
        Return _marks_global
    End Function

    ' Every list the device labels of the chart may stand in.
    Private Function DeviceLabelLists() As List(Of SelectivityMarks)
        Dim lists As New List(Of SelectivityMarks)
        If ManualSelectivity Then
            If _marks_global IsNot Nothing Then lists.Add(_marks_global)
        Else
            If _marks_own IsNot Nothing Then lists.Add(_marks_own)
            ' Own marks come first, and the global ones are added only if they are a different
            ' object. ChartDeviceLabels depends on this order.
            If _marks_global IsNot Nothing AndAlso _marks_global IsNot _marks_own Then lists.Add(_marks_global)
        End If
        Return lists
    End Function

    ' Where new device labels are filed: the global marks if there are any.
    Private Function NewLabelMarks() As SelectivityMarks
        If ManualSelectivity Then Return _marks_global
        ' Without global marks, new labels go to the own ones. Under manual selectivity the result
        ' is Nothing when there are no global marks.
        Return If(_marks_global, _marks_own)
    End Function

    ' Whether a label of a chart with its own marks stands in the global ones.
    Private Function IsGlobalLabel(ByVal l As SelectivitySettingLabel) As Boolean
        ' Always False under manual selectivity, or when the global marks are the chart's own.
        Return Not ManualSelectivity AndAlso _marks_global IsNot Nothing AndAlso _marks_global IsNot _marks_own AndAlso
            _marks_global.SettingLabels IsNot Nothing AndAlso _marks_global.SettingLabels.Contains(l)
    End Function

    ' Moves a label between the chart's own and the global marks.
    Private Sub SetLabelGlobal(ByVal l As SelectivitySettingLabel, ByVal toGlobal As Boolean)
        ' Nothing happens under manual selectivity, with either list missing, or when the label
        ' already stands where asked.
        If Not ManualSelectivity AndAlso _marks_own IsNot Nothing AndAlso _marks_global IsNot Nothing AndAlso IsGlobalLabel(l) <> toGlobal Then
            Dim src As SelectivityMarks = If(toGlobal, _marks_own, _marks_global)
            Dim dst As SelectivityMarks = If(toGlobal, _marks_global, _marks_own)
            ' Only a label actually removed from the source is moved.
            If src.SettingLabels IsNot Nothing AndAlso src.SettingLabels.Remove(l) Then
                ' Any label of the same device in the target is dropped first, so the target keeps
                ' one label per device.
                dst.SettingLabelList().RemoveAll(Function(x) x.DeviceKey = l.DeviceKey)
                dst.SettingLabelList().Add(l)
            End If
        End If
    End Sub

    ' The device labels of the chart from every list, one per device,
    ' leaving out line labels and labels of devices not on the chart.
    Private Function ChartDeviceLabels() As List(Of SelectivitySettingLabel)
        Dim list As New List(Of SelectivitySettingLabel)
        Dim done As New HashSet(Of String)
        Dim by As Dictionary(Of String, List(Of CurveInstance)) = CurveKeyIndex()

        For Each marks As SelectivityMarks In DeviceLabelLists()
            If marks.SettingLabels IsNot Nothing Then
                For Each l As SelectivitySettingLabel In marks.SettingLabels
                    ' The prefix test runs before done.Add, so line labels never use up a key. The
                    ' first list holding a key wins, so an own label hides a global one for the
                    ' same device.
                    If l.DeviceKey IsNot Nothing AndAlso Not l.DeviceKey.StartsWith(LineLabelPrefix) AndAlso
                        done.Add(l.DeviceKey) AndAlso SettingLabelDevice(l.DeviceKey, by) IsNot Nothing Then list.Add(l)
                Next
            End If
        Next
        Return list
    End Function

#End Region

End Class
