Imports MiviTro.Geometry
Imports MiviTro.Professional.Constants
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Render

Partial Public Class CurveViewer

    Private Shared Function MarkPoints(f As SelectivityFigure) As List(Of gPoint)
        Dim pts As New List(Of gPoint)
        If f.Points IsNot Nothing Then
            For Each p In f.Points
                pts.Add(New gPoint(p.x, p.y))
            Next
        End If
        Return pts
    End Function

    ' Line colour and text colour of a figure
    Private Shared Function BorderColourOf(f As SelectivityFigure) As Color
        ' A border colour of 0 falls back to the figure colour.
        Return Color.FromArgb(If(f.BorderColour = 0, f.Colour, f.BorderColour))
    End Function

    Private Shared Function TextColourOf(f As SelectivityFigure) As Color
        ' A text takes the border colour only when it is bordered and TextFromBorder is set.
        If f.Kind = SelectivityFigure.EnumKind.Text AndAlso f.Border AndAlso f.TextFromBorder Then
            Return BorderColourOf(f)
        End If
        Return Color.FromArgb(f.Colour)
    End Function

    ' Shapes of a mark figure in the model space, coloured with the mark colour, with an
    ' optional border or whitish background for texts, so they stay readable over the curves
    Private Function MarkShapes(kind As SelectivityFigure.EnumKind, pts As List(Of gPoint),
                                text As String, height As Double, colour As Color,
                                Optional border As Boolean = False, Optional borderColour As Color = Nothing,
                                Optional whiteBackground As Boolean = False) As List(Of vdFigure)

        Dim shapes As New List(Of vdFigure)
        If pts.Count = 0 Then Return shapes

        Select Case kind
            Case SelectivityFigure.EnumKind.Text
                ' An empty text produces no shapes, and so no border either.
                If String.IsNullOrEmpty(text) Then Return shapes
                Dim t As New vdMText(ActiveDoc, text, pts(0), If(height > 0, height, DeltaTHead))
                shapes.Add(t)

            Case SelectivityFigure.EnumKind.Line, SelectivityFigure.EnumKind.Arrow
                If pts.Count < 2 Then Return shapes
                shapes.Add(New vdLine(ActiveDoc, pts(0), pts(1)))
                Dim dist As Double = pts(0).Distance2D(pts(1))
                ' dist > 0 avoids dividing by zero for a zero-length arrow, which is drawn as a
                ' bare line.
                If kind = SelectivityFigure.EnumKind.Arrow AndAlso dist > 0 Then
                    Dim ux As Double = (pts(1).x - pts(0).x) / dist, uy As Double = (pts(1).y - pts(0).y) / dist
                    ' The head is DeltaTHead long, back from the tip, and 0.5 wide on each side.
                    ' For example, a line from (0, 0) to (10, 0) gives corners (8.5, 0.5) and
                    ' (8.5, −0.5).
                    Dim bx As Double = pts(1).x - ux * DeltaTHead, by As Double = pts(1).y - uy * DeltaTHead
                    Dim arrow As New Vertexes
                    arrow.Add(New gPoint(pts(1).x, pts(1).y))
                    arrow.Add(New gPoint(bx - uy * 0.5, by + ux * 0.5))
                    arrow.Add(New gPoint(bx + uy * 0.5, by - ux * 0.5))
                    ' Repeating the tip closes the triangle so it can be filled.
                    arrow.Add(New gPoint(pts(1).x, pts(1).y))
                    Dim head As New vdPolyline(ActiveDoc, arrow)
                    head.HatchProperties = New vdHatchProperties(VdConstFill.VdFillModeSolid)
                    head.HatchProperties.FillColor.SystemColor = colour
                    shapes.Add(head)
                End If

            Case SelectivityFigure.EnumKind.Polyline
                If pts.Count < 2 Then Return shapes
                Dim V As New Vertexes
                For Each p In pts
                    V.Add(New gPoint(p.x, p.y))
                Next
                shapes.Add(New vdPolyline(ActiveDoc, V))

            Case SelectivityFigure.EnumKind.Rectangle
                If pts.Count < 2 Then Return shapes
                Dim r As New vdRect(ActiveDoc)
                ' Any two opposite corners give the same rectangle.
                r.InsertionPoint = New gPoint(Math.Min(pts(0).x, pts(1).x), Math.Min(pts(0).y, pts(1).y))
                r.Width = Math.Abs(pts(1).x - pts(0).x)
                r.Height = Math.Abs(pts(1).y - pts(0).y)
                shapes.Add(r)

            Case SelectivityFigure.EnumKind.Circle
                If pts.Count < 2 Then Return shapes
                ' The second point lies on the circle; its distance from the centre is the radius.
                shapes.Add(New vdCircle(ActiveDoc, New gPoint(pts(0).x, pts(0).y), pts(0).Distance2D(pts(1))))
        End Select

        For Each s As vdFigure In shapes
            s.PenColor.SystemColor = colour
            s.Update()
        Next

        ' an optional border or whitish background surrounds the text, slightly larger
        ' than its bounding box
        If kind = SelectivityFigure.EnumKind.Text AndAlso (border OrElse whiteBackground) AndAlso shapes.Count > 0 Then
            Dim bb As Box = shapes(0).BoundingBox
            ' The frame margin is half the text height, on every side.
            Dim d As Double = If(height > 0, height, DeltaTHead) / 2
            Dim r As New vdRect(ActiveDoc)
            r.InsertionPoint = New gPoint(bb.Min.x - d, bb.Min.y - d)
            r.Width = bb.Width + 2 * d
            r.Height = bb.Height + 2 * d
            ' Without a border, the background frame is white.
            r.PenColor.SystemColor = If(border, borderColour, Color.White)
            If whiteBackground Then
                r.HatchProperties = New vdHatchProperties(VdConstFill.VdFillModeSolid)
                r.HatchProperties.FillColor.SystemColor = Color.White
            End If
            r.Update()
            If whiteBackground Then
                ' The filled background goes first so it is drawn under the text; a plain border
                ' goes after.
                shapes.Insert(0, r)
            Else
                shapes.Add(r)
            End If
        End If

        Return shapes
    End Function

    ' Draws a fault line at its x position, with its label
    Private Sub DrawFaultLine(l As SelectivityFaultLine, render As vdRender, [record] As Boolean)

        Dim x As Double = MarkX(l.Fault)
        ' A fault outside the graph draws nothing and records no label area, so it cannot be hit
        ' by its label.
        If Double.IsNaN(x) OrElse x < 0 OrElse x > WidthP Then Return

        ' the line colour
        Dim c As Color = FaultLineColourOf(l)

        ' vertical line over the full graph height
        Dim L1 As New vdLine(ActiveDoc, New gPoint(x, 0), New gPoint(x, HeightP))
        L1.PenColor.SystemColor = c
        L1.PenWidth = 0.3
        ' dashed line type: DASHDOT if available (longer dashes), HIDDEN otherwise
        Dim lt As vdLineType = ActiveDoc.LineTypes.FindName("DASHDOT")
        If lt Is Nothing Then lt = ActiveDoc.LineTypes.FindName("HIDDEN")
        ' Both statements belong to the single-line If, so the scale is set only when a line type
        ' was found.
        If lt IsNot Nothing Then L1.LineType = lt : L1.LineTypeScale = 3
        DrawMark(L1, render)

        ' label and background text, anchored at the top-left corner
        Dim ax As Double = x + l.LabelDx, ay As Double = l.LabelY
        Dim tx As Double = ax + MarkPadding
        ' ty is the baseline of the first row, one padding and one text height below the top-left
        ' anchor; every further row steps down 2.
        Dim ty As Double = ay - MarkPadding - MarkTextHeight
        Dim texts As New List(Of vdText), shorts As New List(Of vdRect)
        ' title, when given
        Dim maxW As Double = 0
        If Not String.IsNullOrWhiteSpace(l.Title) Then
            Dim tt As New vdText(ActiveDoc, l.Title.Trim, New gPoint(tx, ty), MarkTextHeight)
            tt.PenColor.SystemColor = c
            tt.Update()
            texts.Add(tt)
            maxW = tt.BoundingBox.Width
            ty -= 2
        End If
        Dim tfi As New vdText(ActiveDoc, "If = " & FaultText(l.Fault), New gPoint(tx, ty), MarkTextHeight)
        tfi.PenColor.SystemColor = c
        tfi.Update()
        texts.Add(tfi)
        maxW = Math.Max(maxW, tfi.BoundingBox.Width)
        ' operating times of each device
        If l.ShowTimes Then
            Dim mi As Double = FaultLineMinInterval(l)
            ' minimum difference between adjacent times
            If l.ShowDiff AndAlso mi > 0 Then
                ty -= 2
                Dim dm As New vdText(ActiveDoc, "Min Δ = " & MarkTimeText(mi) & " s", New gPoint(tx, ty), MarkTextHeight)
                dm.PenColor.SystemColor = c
                dm.Update()
                texts.Add(dm)
                maxW = Math.Max(maxW, dm.BoundingBox.Width)
            End If
            Dim rows As List(Of (text As String, colour As Color, delta As String, [short] As Boolean)) = FaultLineRows(l, x)
            Dim rt As New List(Of vdText), rd As New List(Of (t As vdText, s As Boolean))
            Dim mt As Double = 0
            For Each row In rows
                ty -= 2
                Dim t As New vdText(ActiveDoc, row.text, New gPoint(tx, ty), MarkTextHeight)
                t.PenColor.SystemColor = row.colour
                t.Update()
                rt.Add(t)
                mt = Math.Max(mt, t.BoundingBox.Width)
                If row.delta IsNot Nothing Then
                    Dim dt As New vdText(ActiveDoc, row.delta, New gPoint(tx, ty), MarkTextHeight)
                    dt.PenColor.SystemColor = Color.Black
                    rd.Add((dt, row.[short]))
                End If
            Next
            texts.AddRange(rt)
            ' the differences of each row are aligned past the longest text
            Dim dx As Double = tx + mt + DeltaTHead
            Dim dx2 As Double = 0
            For Each d In rd
                d.t.InsertionPoint = New gPoint(dx, d.t.InsertionPoint.y)
                d.t.Update()
                dx2 = Math.Max(dx2, d.t.BoundingBox.Width)
                texts.Add(d.t)
            Next
            ' the warning marks under the differences
            For Each d In rd
                If Not d.s Then Continue For
                Dim shw As New vdRect(ActiveDoc)
                ' Each warning box sits slightly left of and below the delta text, and its height
                ' equals the 2-unit row step.
                shw.InsertionPoint = New gPoint(dx - 0.3, d.t.InsertionPoint.y - 0.35)
                shw.Width = d.t.BoundingBox.Width + MarkPadding
                shw.Height = 2
                shw.PenColor.SystemColor = MarkShortColour
                shw.HatchProperties = New vdHatchProperties(VdConstFill.VdFillModeSolid)
                shw.HatchProperties.FillColor.SystemColor = MarkShortColour
                shw.Update()
                shorts.Add(shw)
            Next
            ' The width covers the time column plus, when any delta exists, the gap and the delta
            ' column.
            maxW = Math.Max(maxW, mt + If(rd.Count > 0, DeltaTHead + dx2, 0))
        End If
        ' footer, if any: one text per line
        If Not String.IsNullOrWhiteSpace(l.Footer) Then
            ' vbCrLf is listed before vbLf so a CRLF pair splits once. TrimEnd removes any
            ' leftover whitespace.
            For Each line In l.Footer.TrimEnd.Split(New String() {vbCrLf, vbLf}, StringSplitOptions.None)
                ty -= 2
                Dim tf As New vdText(ActiveDoc, line.TrimEnd, New gPoint(tx, ty), MarkTextHeight)
                tf.PenColor.SystemColor = c
                tf.Update()
                texts.Add(tf)
                ' Blank footer lines add height but not width.
                If line.Trim.Length > 0 Then maxW = Math.Max(maxW, tf.BoundingBox.Width)
            Next
        End If

        ' The height runs from the anchor to the last baseline plus padding. For example, a title
        ' and the If row give ty = ay − 0.6 − 1.3 − 2 = ay − 3.9 and h = 4.5. The width adds 0.6
        ' of padding on each side.
        Dim w As Double = maxW + 1.2, h As Double = ay - (ty - MarkPadding)

        Dim bg As New vdRect(ActiveDoc)
        bg.InsertionPoint = New gPoint(ax, ay - h)
        bg.Width = w
        bg.Height = h
        bg.PenColor.SystemColor = c
        bg.PenWidth = 0.1
        bg.HatchProperties = New vdHatchProperties(VdConstFill.VdFillModeSolid)
        bg.HatchProperties.FillColor.SystemColor = Color.White
        bg.Update()
        ' Drawing order: background, then warning boxes, then texts, so texts stay on top.
        DrawMark(bg, render)
        For Each s In shorts
            DrawMark(s, render)
        Next
        For Each txt In texts
            DrawMark(txt, render)
        Next

        ' horizontal line to label origin
        Dim ly As Double = ay - MarkPadding - 0.65
        ' The connector is drawn only when the label does not already span x, and it starts from
        ' the label edge nearer the line.
        If ax > x OrElse ax + w < x Then
            Dim lx As Double = If(ax > x, ax, ax + w)
            Dim L2 As New vdLine(ActiveDoc, New gPoint(lx, ly), New gPoint(x, ly))
            L2.PenColor.SystemColor = c
            L2.PenWidth = 0.1
            DrawMark(L2, render)
        End If

        ' Label areas are appended in drawing order. MarkAt scans them backwards so the topmost
        ' label wins.
        If [record] Then _mark_label_areas.Add((New Box(New gPoint(ax, ay - h), New gPoint(ax + w, ay)), l))

    End Sub

    ' Rows of the times of a fault line: one per shown curve, in reverse order, with the
    ' operating times at x between the minimum and maximum time curves; a row also
    ' carries the difference from the previous row's time, highlighted with the warning
    ' colour when shorter than the defined minimum interval
    Private Function FaultLineRows(l As SelectivityFaultLine, x As Double) As List(Of (text As String, colour As Color, delta As String, [short] As Boolean))
        Dim rows As New List(Of (text As String, colour As Color, delta As String, [short] As Boolean))
        ' -1 means no row yet, so the first row never carries a delta.
        Dim prev As Double = -1
        For i As Integer = CurveInstances.Count - 1 To 0 Step -1
            Dim ci As CurveInstance = CurveInstances(i)
            Dim pm As vdPolyline = ci.FigureMax, pn As vdPolyline = ci.FigureMin
            ' When the phase maximum curve is not shown, both curves switch to the earth pair.
            If Not IsShownCurve(pm) Then pm = ci.FigureEarthMax : pn = ci.FigureEarthMin
            If Not IsShownCurve(pm) Then Continue For
            Dim tmax As Double = CurveTimeAt(pm, x)
            ' A curve that does not reach x adds no row and leaves prev unchanged, so the next
            ' delta refers to the last row actually listed.
            If tmax < 0 Then Continue For
            Dim tmin As Double = If(IsShownCurve(pn), CurveTimeAt(pn, x), -1)
            ' Without a minimum curve, both times come from the maximum one.
            If tmin < 0 Then tmin = tmax
            ' The swap keeps tmin ≤ tmax whichever curve lies lower at x.
            If tmin > tmax Then
                Dim t As Double = tmin
                tmin = tmax
                tmax = t
            End If
            ' device: the index when given, the rating otherwise
            Dim name As String = If(ci._index_sld > 0, "(" & ci._index_sld & ")", ci.DeviceIn.Rating & "A")
            ' operating times between the minimum and maximum curves
            Dim tmi As String = MarkTimeText(tmin)
            Dim tmx As String = MarkTimeText(tmax)
            Dim txt As String = name
            If l.ShowMin AndAlso l.ShowMax Then
                txt &= " " & If(tmi = tmx, tmx, tmi & "–" & tmx) & " s"
            ElseIf l.ShowMin Then
                txt &= " min " & tmi & " s"
            ElseIf l.ShowMax Then
                txt &= " max " & tmx & " s"
            End If
            ' difference with the previous time, with the warning colour and
            ' an interval sign when it is shorter than the defined minimum interval
            Dim delta As String = Nothing
            Dim [short] As Boolean = False
            If l.ShowDiff AndAlso prev >= 0 Then
                Dim d As Double = MarkTimeRounded(tmin - prev)
                Dim neg As Boolean = d < 0
                delta = "Δ " & If(neg, "-", "") & MarkTimeText(Math.Abs(d)) & " s"
                Dim mi As Double = FaultLineMinInterval(l)
                ' A zero gap is never flagged.
                If d <> 0 Then
                    ' Both sides are rounded, so a gap that displays equal to the interval is not
                    ' flagged. For example, with an interval of 0.3, a gap of 0.25 is flagged and
                    ' shows "< 0.3 s". A negative gap is also caught here whenever an interval is
                    ' set.
                    If mi > 0 AndAlso d < MarkTimeRounded(mi) Then
                        delta &= " < " & MarkTimeText(mi) & " s"
                        [short] = True
                    ElseIf neg Then
                        delta &= " < 0 s"
                        [short] = True
                    End If
                End If
            End If
            rows.Add((txt, ci.Color, delta, [short]))
            ' The gap to the next row starts at this row's maximum time. A row's delta therefore
            ' runs from the previous device's maximum time to this device's minimum time.
            prev = tmax
        Next
        Return rows
    End Function

    ' Minimum interval between adjacent times referred to a fault line (the fault line one
    ' when defined, the grading margin one otherwise)
    Private Function FaultLineMinInterval(l As SelectivityFaultLine) As Double
        ' A positive interval on the line overrides the grading margin, which only counts when
        ' enabled and positive; 0 means no check.
        If l.MinInterval > 0 Then Return l.MinInterval
        If GM IsNot Nothing AndAlso GM.EnableMin AndAlso GM.MinT > 0 Then Return GM.MinT
        Return 0
    End Function

    ' Time of a curve at an arbitrary fault current; -1 when the curve does not exist at x
    Private Function CurveTimeAt(p As vdPolyline, x As Double) As Double
        Dim y As Double = CurveYAt(p, x)
        If Double.IsNaN(y) Then Return -1
        Return MarkTimeAt(y)
    End Function

    ' Y of a curve at an arbitrary x: the lowest interpolation of its segments crossing x,
    ' NaN when the curve does not exist at x, the y of the rightmost vertex when x lies
    ' past it
    Private Function CurveYAt(p As vdPolyline, x As Double) As Double
        Dim V As Vertexes = p.VertexList
        If V Is Nothing OrElse V.Count = 0 Then Return Double.NaN
        Dim xMin As Double = Double.MaxValue, far As Vertex = V(0)
        For k As Integer = 0 To V.Count - 1
            xMin = Math.Min(xMin, CType(V(k), gPoint).x)
            If CType(V(k), gPoint).x > CType(far, gPoint).x Then far = V(k)
        Next
        If x < xMin Then Return Double.NaN
        ' Past the rightmost vertex, the curve is taken as flat at that vertex's y, while left of
        ' the leftmost vertex it does not exist.
        If x > CType(far, gPoint).x Then Return CType(far, gPoint).y
        Dim found As Boolean = False, ymin As Double = Double.MaxValue
        For k As Integer = 0 To V.Count - 2
            Dim v1 As Vertex = V(k)
            Dim v2 As Vertex = V(k + 1)
            ' A segment spans x when x lies between its ends, ends included, so the product of the
            ' two signed offsets is not positive; a vertex exactly at x is shared by two segments.
            If Not ((CType(v1, gPoint).x - x) * (CType(v2, gPoint).x - x) > 0) Then
                Dim y As Double
                ' A vertical segment at x has no single y, so its lower end is taken.
                If CType(v1, gPoint).x = CType(v2, gPoint).x Then
                    y = Math.Min(CType(v1, gPoint).y, CType(v2, gPoint).y)
                Else
                    y = CType(v1, gPoint).y + (CType(v2, gPoint).y - CType(v1, gPoint).y) * (x - CType(v1, gPoint).x) / (CType(v2, gPoint).x - CType(v1, gPoint).x)
                End If
                ' When several segments span x, the lowest y wins. For example, with v1 (2, 10),
                ' v2 (4, 6) and x = 3, the interpolation gives 8.
                ymin = Math.Min(ymin, y)
                found = True
            End If
        Next
        If Not found Then Return Double.NaN
        Return ymin
    End Function

#Region "Marks"

    ''' <summary>
    ''' Mark at a point in graph coordinates within a tolerance, and the part hit:
    ''' label, line or figure; labels are checked first
    ''' </summary>
    Private Function MarkAt(p As gPoint, tol As Double) As (obj As Object, part As MarkPart)
        If _marks_lines_shown Then
            For i As Integer = _mark_label_areas.Count - 1 To 0 Step -1
                Dim b As Box = _mark_label_areas(i).Item1
                If p.x >= b.Min.x AndAlso p.x <= b.Max.x AndAlso p.y >= b.Min.y AndAlso p.y <= b.Max.y Then
                    Return (_mark_label_areas(i).Item2, MarkPart.Label)
                End If
            Next
            ' fault lines: distance to their vertical within the graph height
            For Each SM In MarkLists()
                For i As Integer = SM.FaultLines.Count - 1 To 0 Step -1
                    Dim x As Double = MarkX(SM.FaultLines(i).Fault)
                    ' Only the horizontal distance counts, within the graph height.
                    If Math.Abs(p.x - x) <= tol AndAlso p.y >= 0 AndAlso p.y <= HeightP Then
                        Return (SM.FaultLines(i), MarkPart.Line)
                    End If
                Next
            Next
        End If
        If _marks_figures_shown Then
            ' delta t marks are checked first
            Dim dt = DeltaTAt(p, tol)
            If dt.Item1 IsNot Nothing Then Return (dt.Item1, dt.Item2)
            For Each SM In MarkLists()
                ' Later figures are checked first because they are drawn on top.
                For i As Integer = SM.Figures.Count - 1 To 0 Step -1
                    If MarkFigureAt(SM.Figures(i), p, tol) Then Return (SM.Figures(i), MarkPart.Figure)
                Next
            Next
        End If
        Return (Nothing, MarkPart.None)
    End Function

    ''' <summary>
    ''' A mark figure at a point in graph coordinates within a tolerance: texts
    ''' by the frame of their shapes, open figures by the distance to their segments,
    ''' closed figures by the distance to their perimeter
    ''' </summary>
    Private Function MarkFigureAt(f As SelectivityFigure, p As gPoint, tol As Double) As Boolean
        Dim pts As List(Of gPoint) = MarkPoints(f)
        If pts.Count = 0 Then Return False
        Select Case f.Kind
            Case SelectivityFigure.EnumKind.Text
                ' Only geometry matters here, so colours are fixed. The border is included so the
                ' frame counts as part of a bordered text.
                For Each s In MarkShapes(f.Kind, pts, f.Text, f.TextHeight, Color.Black, f.Border, Color.Black, False)
                    Dim b As Box = s.BoundingBox
                    ' The whole box, widened by tol, counts as a hit, not just its outline.
                    If p.x >= b.Min.x - tol AndAlso p.x <= b.Max.x + tol AndAlso p.y >= b.Min.y - tol AndAlso p.y <= b.Max.y + tol Then Return True
                Next
            Case SelectivityFigure.EnumKind.Line, SelectivityFigure.EnumKind.Arrow, SelectivityFigure.EnumKind.Polyline
                For i As Integer = 0 To pts.Count - 2
                    If SegmentDistance(p, pts(i), pts(i + 1)) <= tol Then Return True
                Next
            Case SelectivityFigure.EnumKind.Rectangle
                If pts.Count < 2 Then Return False
                ' The fifth corner repeats the first to close the outline.
                Dim c As gPoint() = {pts(0), New gPoint(pts(1).x, pts(0).y), pts(1), New gPoint(pts(0).x, pts(1).y), pts(0)}
                For i As Integer = 0 To 3
                    If SegmentDistance(p, c(i), c(i + 1)) <= tol Then Return True
                Next
            Case SelectivityFigure.EnumKind.Circle
                If pts.Count < 2 Then Return False
                If Math.Abs(p.Distance2D(pts(0)) - pts(0).Distance2D(pts(1))) <= tol Then Return True
        End Select
        Return False
    End Function

    ''' <summary>
    ''' Distance, in graph (real) coordinates, from a point to a segment
    ''' </summary>
    Private Shared Function SegmentDistance(p As gPoint, a As gPoint, b As gPoint) As Double
        Dim dx As Double = b.x - a.x, dy As Double = b.y - a.y
        Dim len As Double = dx * dx + dy * dy
        ' The projection is clamped to the segment, and a zero-length segment measures to a. For
        ' example, with a (0, 0) and b (10, 0), p (5, 3) gives 3, while p (12, 0) clamps to b and
        ' gives 2.
        Dim t As Double = If(len = 0, 0, ((p.x - a.x) * dx + (p.y - a.y) * dy) / len)
        t = Math.Max(0, Math.Min(1, t))
        Return p.Distance2D(New gPoint(a.x + t * dx, a.y + t * dy))
    End Function

#End Region

End Class
