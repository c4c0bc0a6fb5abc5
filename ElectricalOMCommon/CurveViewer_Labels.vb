Imports MiviTro.Geometry
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdFigures

Imports MiviTro.Render

Partial Public Class CurveViewer

    'Curve state

    'Curve labels: tool menu and draw-time state

    'Mark (annotation) tools and state

    'Draws a setting label's POP-OUT text box with its leader to the tip on the target curve
    Private Sub DrawLineLabel(l As SelectivitySettingLabel, target As LineLabelTarget, render As vdRender, occupied As List(Of Box), curvePoints As List(Of gPoint))
        Dim curve = LineLabelCurve(l, target)
        ' Without curve vertices the label is neither drawn nor pickable, and it takes no room.
        If curve Is Nothing OrElse curve.VertexList Is Nothing OrElse curve.VertexList.Count = 0 Then Exit Sub
        Dim tip = CurvePointAtMultiple(curve, l.TipMultiple, l.TipTime)
        If tip Is Nothing Then Exit Sub
        ' An empty target colour falls back to black.
        Dim colour = If(target.Colour.IsEmpty, Color.Black, target.Colour)
        Dim rows = target.Rows.Invoke(curve, tip)
        If rows Is Nothing OrElse rows.Count = 0 Then Exit Sub
        'Text rows - the first in the curve colour
        Dim texts As New List(Of vdText)
        Dim textWidth As Double = 0
        For s = 0 To rows.Count - 1
            Dim t As New vdText(ActiveDoc, rows(s), New gPoint(0, 0), MarkTextHeight)
            t.PenColor.SystemColor = If(s = 0, colour, Color.Black)
            t.Update()
            textWidth = Math.Max(textWidth, t.BoundingBox.Width)
            texts.Add(t)
        Next
        ' The texts start MarkPadding in from the left edge, so adding 1.2 (twice MarkPadding)
        ' leaves the same margin on the right.
        Dim boxW = textWidth + 1.2
        ' Row pitch is 2.0 and the first baseline sits MarkPadding + MarkTextHeight below the top,
        ' so this height leaves the last baseline exactly MarkPadding above the bottom. For
        ' example, 3 rows give 6 + 1.2 - 0.7 = 6.5.
        Dim boxH = rows.Count * 2.0 + 1.2 - 0.7
        Dim boxX = l.BoxX
        Dim boxY = l.BoxY
        If Not l.Placed Then
            ' A label not yet placed gets an automatic position on every drawing. A placed one
            ' keeps BoxX and BoxY as the box's top-left corner.
            Dim pos = SettingLabelPosition(tip, boxW, boxH, occupied, curvePoints)
            boxX = pos.x
            boxY = pos.y
        End If
        ' The box is recorded as occupied before anything is drawn, so labels placed later in the
        ' same drawing avoid it.
        occupied.Add(New Box(New gPoint(boxX, boxY - boxH), New gPoint(boxX + boxW, boxY)))
        'Box
        Dim box As New vdRect(ActiveDoc)
        box.InsertionPoint = New gPoint(boxX, boxY - boxH)
        box.Width = boxW
        box.Height = boxH
        ' Highlights are drawn only without the BOUNDINGBOX display mode, with a render and outside the
        ' magnifier, so printed and magnified output stays plain.
        Dim onScreen = render IsNot Nothing AndAlso render.Display <> vdRender.DisplayMode.BOUNDINGBOX AndAlso Not UnderMagnifier
        box.PenColor.SystemColor = If(onScreen AndAlso _mark_selected Is l, Color.Lime, colour)
        box.PenWidth = 0.1
        ' At 100 the box gets no fill at all, only its border.
        If l.Transparency < 100 Then
            box.HatchProperties = New vdHatchProperties(MiviTro.Professional.Constants.VdConstFill.VdFillModeSolid)
            box.HatchProperties.FillColor.SystemColor = Color.White
            If l.Transparency > 0 Then
                ' Transparency 25 gives 255 × 75 / 100 = 191.25, which CByte stores as 191. At 0
                ' the fill stays opaque.
                box.HatchProperties.FillColor.AlphaBlending = CByte(255 * (100 - Math.Max(0, l.Transparency)) / 100)
            End If
        End If
        box.Update()
        'Leader from the nearest box point to the tip
        Dim startX = Math.Max(boxX, Math.Min(boxX + boxW, tip.x))
        Dim startY = Math.Max(boxY - boxH, Math.Min(boxY, tip.y))
        Dim start As New gPoint(startX, startY)
        ' AndAlso binds tighter than OrElse. The label is hot when hovered, or when its tip is
        ' being dragged while it is selected.
        Dim hot = onScreen AndAlso (_label_hover Is l OrElse _mark_drag = MarkPart.LabelTip AndAlso _mark_selected Is l)
        If start.Distance2D(tip) > 0.000001 Then
            For Each d In MarkShapes(SelectivityFigure.EnumKind.Arrow, New List(Of gPoint) From {start, tip}, Nothing, 0, If(hot, Color.Lime, colour), False, Nothing, False)
                d.PenWidth = If(hot, 0.3, 0.1)
                DrawMark(d, render)
            Next
        End If
        'Tip grip
        If hot Then
            ' The grip is 7 pixels wide at any zoom.
            Dim half = PixelsToDrawing(7) / 2
            Dim g As New vdRect(ActiveDoc) With {.InsertionPoint = New gPoint(tip.x - half, tip.y - half), .Width = 2 * half, .Height = 2 * half}
            g.PenColor.SystemColor = Color.Lime
            g.HatchProperties = New vdHatchProperties(MiviTro.Professional.Constants.VdConstFill.VdFillModeSolid)
            g.HatchProperties.FillColor.SystemColor = Color.Lime
            g.Update()
            g.Draw(render)
        End If
        ' The box is drawn before its texts so that a filled box does not hide them.
        DrawMark(box, render)
        For r = 0 To texts.Count - 1
            texts(r).InsertionPoint = New gPoint(boxX + MarkPadding, boxY - MarkPadding - MarkTextHeight - r * 2.0)
            texts(r).Update()
            DrawMark(texts(r), render)
        Next
        ' For setting labels the curve slot is Nothing. The handle is the leader start, not a
        ' curve grip.
        _label_areas.Add((New Box(New gPoint(boxX, boxY - boxH), New gPoint(boxX + boxW, boxY)), start, tip, l, CType(Nothing, CurveInstance)))
    End Sub

    'Moves the setting label's tip to the nearest shown curve of its target
    Private Sub DragLineLabel(l As SelectivitySettingLabel, p As gPoint)
        ' A label whose key matches no current target is left unmoved.
        Dim target = LineLabelTargets().FirstOrDefault(Function(t) t.Key = l.DeviceKey)
        If target Is Nothing Then Exit Sub
        Dim c As New gPoint(p.x + _label_drag_offset.x, p.y + _label_drag_offset.y)
        ' The grip point is kept inside the drawing area.
        c = New gPoint(Math.Max(0, Math.Min(WidthP, c.x)), Math.Max(0, Math.Min(HeightP, c.y)))
        Dim best As Integer = -1
        Dim nearest As gPoint = Nothing
        Dim bestDistance = Double.MaxValue
        For j = 0 To target.Curves.Count - 1
            If IsShownCurve(target.Curves(j)) Then
                Dim k = NearestOnCurve(target.Curves(j), c)
                If k IsNot Nothing Then
                    k = New gPoint(Math.Max(0, Math.Min(WidthP, k.x)), Math.Max(0, Math.Min(HeightP, k.y)))
                    If k.Distance2D(c) < bestDistance Then
                        bestDistance = k.Distance2D(c)
                        best = j
                        nearest = k
                    End If
                End If
            End If
        Next
        If best >= 0 Then
            ' Any curve after the first of the target sets MinCurve.
            l.MinCurve = best > 0
            Dim extent = CurveExtentX(target.Curves(best))
            ' The tip stays within the chosen curve's horizontal extent and the drawing width.
            Dim x = Math.Max(extent.Item1, Math.Min(nearest.x, Math.Min(extent.Item2, WidthP)))
            ' ManualLegendIndent (10) is the base here, so the multiple grows tenfold for each
            ' WidthP / xFactor of drawing width past the curve start. For example, with 20 per
            ' decade and x 10 past the start, 10 ^ 0.5 ≈ 3.16. It is never below 1.
            l.TipMultiple = Math.Max(1, ManualLegendIndent ^ ((x - extent.Item1) / (WidthP / xFactor)))
            l.TipTime = MarkTimeAt(nearest.y)
            SetCursor(Cursors.Hand)
        End If
    End Sub

    '''<summary>Marks of this device's own study</summary>
    Public ReadOnly Property OwnMarks As SelectivityMarks
        Get
            Return _marks_own
        End Get
    End Property

    '''<summary>Marks imported from other studies</summary>
    Public ReadOnly Property GlobalMarks As SelectivityMarks
        Get
            Return _marks_global
        End Get
    End Property

#Region "Solution marks - fault lines, drawing tools, time differences, setting labels"

    '''<summary>Sets the marks of this device's own study and those imported from other studies - both or neither</summary>
    Public Sub SetMarks(own As SelectivityMarks, everyStudy As SelectivityMarks)
        ' If either list is missing, both are dropped, so the global marks are never shown without
        ' the own.
        If own Is Nothing OrElse everyStudy Is Nothing Then
            own = Nothing
            everyStudy = Nothing
        End If
        _marks_own = own
        _marks_global = everyStudy
        'Reset the drawing state
        _mark_tool = EnumMarkTool.None
        _mark_points.Clear()
        _mark_cursor = Nothing
        _mark_selected = Nothing
        _mark_drag = MarkPart.None
        _label_hover = Nothing
        _label_drag_device = Nothing
        _label_areas.Clear()
        _mark_label_areas.Clear()
        Dim editable = own IsNot Nothing AndAlso Not FromReport
        ' SetMarks may run before the menus exist. They are built hidden, and this only toggles
        ' them.
        If _marks_lines_menu IsNot Nothing Then  'Built by BuildMarksMenus
            _marks_separator.Visible = editable
            _marks_lines_menu.Visible = editable
            _marks_draw_menu.Visible = editable
        End If
    End Sub

    'Tool menu Lines and Draw buttons, with the Labels submenu at the end of the Draw menu
    Private Sub BuildMarksMenus()
        ' The menus are built once, and only when the viewer is attached.
        If _PDViewer Is Nothing OrElse _marks_lines_menu IsNot Nothing Then Exit Sub
        ' English texts when the language is "_en", Greek otherwise.
        Dim de = Electrical2OMeditionFunctions.lang = "_en"
        Dim font As New Font("Microsoft Sans Serif", 8.25F)
        _marks_separator = New ToolStripSeparator
        _marks_separator.Visible = False
        'Lines tool button: create a fault line and show or hide the fault lines
        _marks_lines_menu = New ToolStripDropDownButton(If(de, "Fault lines", "Γραμμές σφάλματος"))
        _marks_lines_menu.DisplayStyle = ToolStripItemDisplayStyle.Text
        _marks_lines_menu.AutoToolTip = False
        _marks_lines_menu.Font = font
        _marks_lines_menu.Visible = False
        _marks_lines_menu.DropDownItems.Add(If(de, "Add fault line", "Προσθήκη γραμμής σφάλματος"), Nothing, Sub(s, e) StartMarkTool(EnumMarkTool.FaultLine))
        Dim showLines = New ToolStripMenuItem(If(de, "Show fault lines", "Εμφάνιση γραμμών σφάλματος")) With {.CheckOnClick = True, .Checked = True}
        ' Hiding the fault lines also drops a selected fault line, so a hidden mark can't be
        ' edited.
        AddHandler showLines.CheckedChanged, Sub(s, e)
                                                 _marks_lines_shown = showLines.Checked
                                                 If Not _marks_lines_shown Then
                                                     If TypeOf _mark_selected Is SelectivityFaultLine Then _mark_selected = Nothing
                                                 End If
                                                 ActiveDoc.Redraw(True)
                                             End Sub
        _marks_lines_menu.DropDownItems.Add(showLines)
        'Draw tool button: the annotation drawings and texts
        _marks_draw_menu = New ToolStripDropDownButton(If(de, "Draw", "Σχεδίαση"))
        _marks_draw_menu.DisplayStyle = ToolStripItemDisplayStyle.Text
        _marks_draw_menu.AutoToolTip = False
        _marks_draw_menu.Font = font
        _marks_draw_menu.Visible = False
        Dim tools As (tool As EnumMarkTool, de As String, el As String)() = {
            (EnumMarkTool.Text, "Text", "Κείμενο"),
            (EnumMarkTool.Line, "Line", "Γραμμή"),
            (EnumMarkTool.Arrow, "Arrow", "Βέλος"),
            (EnumMarkTool.Polyline, "Polyline", "Πολυγραμμή"),
            (EnumMarkTool.Rectangle, "Rectangle", "Ορθογώνιο"),
            (EnumMarkTool.Circle, "Circle", "Κύκλος"),
            (EnumMarkTool.DeltaT, "ΔT (time difference)", "ΔT (διαφορά χρόνου)")}
        For Each tc In tools
            ' The ΔT tool is set apart from the shape tools by a separator.
            If tc.tool = EnumMarkTool.DeltaT Then _marks_draw_menu.DropDownItems.Add(New ToolStripSeparator)
            _marks_draw_menu.DropDownItems.Add(If(de, tc.de, tc.el), Nothing, Sub(s, e) StartMarkTool(tc.tool))
        Next
        _marks_draw_menu.DropDownItems.Add(New ToolStripSeparator)
        _marks_draw_menu.DropDownItems.Add(If(de, "Colour...", "Χρώμα..."), Nothing, Sub(s, e) ChooseMarkColour())
        _marks_draw_menu.DropDownItems.Add(New ToolStripSeparator)
        _marks_show_figures = New ToolStripMenuItem(If(de, "Show drawing", "Εμφάνιση σχεδίασης")) With {.CheckOnClick = True, .Checked = True}
        ' Hiding the drawings drops a selected figure or ΔT.
        AddHandler _marks_show_figures.CheckedChanged, Sub(s, e)
                                                           _marks_figures_shown = _marks_show_figures.Checked
                                                           If Not _marks_figures_shown Then
                                                               If TypeOf _mark_selected Is SelectivityFigure OrElse TypeOf _mark_selected Is SelectivityDeltaT Then _mark_selected = Nothing
                                                           End If
                                                           ActiveDoc.Redraw(True)
                                                       End Sub
        _marks_draw_menu.DropDownItems.Add(_marks_show_figures)
        'and at the end of the Draw menu the labels control
        BuildLabelsMenu(font)
        _marks_draw_menu.DropDownItems.Add(New ToolStripSeparator)
        _marks_draw_menu.DropDownItems.Add(_labels_menu)
        _PDViewer.ToolStrip1.Items.Add(_marks_separator)
        _PDViewer.ToolStrip1.Items.Add(_marks_lines_menu)
        _PDViewer.ToolStrip1.Items.Add(_marks_draw_menu)
    End Sub

    'Whether the marks can be edited
    Private Function MarksEditable() As Boolean
        ' Editing needs the own marks, a time curve, an attached viewer, and a view that is
        ' neither a report nor showing the grading margin.
        Return _marks_own IsNot Nothing AndAlso Not FromReport AndAlso CurveType = CurveInstance.EnumCurveTypes.TimeCurve AndAlso
               _PDViewer IsNot Nothing AndAlso Not _PDViewer.ToolStripButtonGrandingMargin.Checked
    End Function

    '''<summary>Both mark lists shown on the curve - first the own of this device's own study, then the marks imported from other studies</summary>
    Private Function MarkLists() As List(Of SelectivityMarks)
        ' The own list comes first, so owner lookups and drawing favour the own study.
        Dim lists As New List(Of SelectivityMarks)
        If _marks_own IsNot Nothing Then lists.Add(_marks_own)
        If _marks_global IsNot Nothing Then lists.Add(_marks_global)
        Return lists
    End Function

    '''<summary>The mark list holding the item, or Nothing</summary>
    Private Function MarkOwner(item As Object) As SelectivityMarks
        For Each list As SelectivityMarks In MarkLists()
            If list.FaultLines.Contains(TryCast(item, SelectivityFaultLine)) OrElse list.Figures.Contains(TryCast(item, SelectivityFigure)) Then Return list
            ' DeltaTs may be Nothing, so it is checked before use.
            If list.DeltaTs IsNot Nothing AndAlso list.DeltaTs.Contains(TryCast(item, SelectivityDeltaT)) Then Return list
        Next
        Return Nothing
    End Function

    '''<summary>Marks the study as changed</summary>
    Private Sub MarksChanged()
        If _PDViewer Is Nothing Then Exit Sub
        _PDViewer.isSave = "*"
    End Sub

    'Current at a horizontal drawing position of this curve
    Private Function MarkCurrentAt(x As Double) As Double
        ' The current is minX times 10 per WidthP / xFactor of width. For example, with minX 1, 20
        ' per decade and x = 40, the current is 100 A.
        Return (ManualLegendIndent ^ (x / (WidthP / xFactor))) * minX
    End Function

    'Horizontal drawing position of a current
    Private Function MarkX(current As Double) As Double
        Return GetGpointFromCurvePoint(current, minY).x
    End Function

    'Time at a vertical drawing position of this curve
    Private Function MarkTimeAt(y As Double) As Double
        ' The time is minY times 10 per HeightP / yFactor of height. For example, with minY 0.01,
        ' 10 per decade and y = 20, the time is 1 s.
        Return (ManualLegendIndent ^ (y / (HeightP / yFactor))) * minY
    End Function

    'Picking tolerance of a mark element: 5 pixels on the drawing
    Private Function MarkTolerance(e As System.Windows.Forms.MouseEventArgs) As Double
        Return PixelsToDrawing(5)
    End Function

    'Length of this many pixels on the drawing
    Private Function PixelsToDrawing(pixels As Integer) As Double
        ' The scale is measured horizontally between two screen points, so it follows the current
        ' zoom.
        Dim p0 = ActiveDoc.CursorPos(New Point(0, 0))
        Return Math.Abs(ActiveDoc.CursorPos(New Point(pixels, 0)).x - p0.x)
    End Function

    'Grips of the selected figure - rectangle corners, circle centre and radius point, point sequence of the others
    Private Shared Function MarkGrips(f As SelectivityFigure) As List(Of gPoint)
        Dim pts = MarkPoints(f)
        ' Texts, and figures with fewer than two points, have no grips.
        If f.Kind = SelectivityFigure.EnumKind.Text OrElse pts.Count < 2 Then Return New List(Of gPoint)
        ' The corner order is first point, (x1, y0), second point, (x0, y1). MoveMarkGrip's grip
        ' indexes 0 to 3 depend on this order, so the two must change together.
        If f.Kind = SelectivityFigure.EnumKind.Rectangle Then Return New List(Of gPoint) From {pts(0), New gPoint(pts(1).x, pts(0).y), pts(1), New gPoint(pts(0).x, pts(1).y)}
        Return pts  'Centre and radius point (circle), the vertices of the others
    End Function

    'Index of the grip near the point, or -1
    Private Function MarkGripAt(p As gPoint, tol As Double) As Integer
        Dim f = TryCast(_mark_selected, SelectivityFigure)
        If f Is Nothing Then Return -1
        Dim grips = MarkGrips(f)
        ' The pick zone is never smaller than the drawn 7-pixel grip.
        Dim t = Math.Max(tol, PixelsToDrawing(7) / 2)
        ' Grips are searched from the last, so where two overlap the later one wins.
        For i = grips.Count - 1 To 0 Step -1
            If Math.Abs(p.x - grips(i).x) <= t AndAlso Math.Abs(p.y - grips(i).y) <= t Then Return i
        Next
        Return -1
    End Function

    'Moves the grip with the index to the point
    Private Shared Sub MoveMarkGrip(f As SelectivityFigure, grip As Integer, p As gPoint)
        Select Case f.Kind
            Case SelectivityFigure.EnumKind.Rectangle
                ' m1 and m2 are the figure's stored points, changed in place. Each corner grip
                ' sets one coordinate of each point, so the rectangle stays defined by its two
                ' opposite corners.
                Dim m1 = f.Points(0), m2 = f.Points(1)
                Select Case grip
                    Case 0 : m1.x = p.x : m1.y = p.y
                    Case 1 : m2.x = p.x : m1.y = p.y
                    Case 2 : m2.x = p.x : m2.y = p.y
                    Case 3 : m1.x = p.x : m2.y = p.y
                End Select
            Case SelectivityFigure.EnumKind.Circle
                'The centre moves the whole shape, the radius point only changes the radius
                If grip = 0 Then
                    ' The offset is applied to every point, so the radius point follows the centre
                    ' and the radius is kept.
                    Dim dx = p.x - f.Points(0).x, dy = p.y - f.Points(0).y
                    For Each v In f.Points
                        v.x += dx : v.y += dy
                    Next
                Else
                    f.Points(1).x = p.x : f.Points(1).y = p.y
                End If
            Case Else  'Vertices of the other shapes
                ' A grip index out of range is ignored.
                If grip >= 0 AndAlso grip < f.Points.Count Then f.Points(grip).x = p.x : f.Points(grip).y = p.y
        End Select
    End Sub

    'Fault current as text - kA with two decimals from 1000 A, otherwise A with three decimals below 1 A, two below 10 A, one above
    Private Shared Function FaultText(current As Double) As String
        ' 1234 A gives "1.23 kA", and 5.678 A gives "5.68 A". Negative currents always take the A
        ' branch.
        If current >= 1000 Then Return Math.Round(current / 1000, 2) & " kA"
        Dim decs As Integer = If(Math.Abs(current) < 1, 3, If(Math.Abs(current) < 10, 2, 1))
        Return Math.Round(current, decs) & " A"
    End Function

    'Time as text, at the rounding of MarkTimeRounded
    Private Shared Function MarkTimeText(t As Double) As String
        Return MarkTimeRounded(t).ToString
    End Function

    'Time rounded to three decimals below 1, two below 100, whole numbers above
    Private Shared Function MarkTimeRounded(t As Double) As Double
        Dim a = Math.Abs(t)
        ' Rounding is done on the magnitude and the sign is put back, so -0.12345 gives -0.123.
        Dim r As Double = If(a < 1, Math.Round(a, 3), If(a < 100, Math.Round(a, 2), Math.Round(a)))
        Return If(t < 0, -r, r)
    End Function

    'Draws the figures, time differences, setting labels and fault lines of the mark lists
    Private Sub DrawMarks(render As vdRender)
        'The label and pick areas are refilled by this drawing
        _mark_label_areas.Clear()
        _label_areas.Clear()
        ' Marks are drawn only on time curves, and only when the own study's marks are set.
        If CurveType <> CurveInstance.EnumCurveTypes.TimeCurve Then Exit Sub
        If _marks_own Is Nothing Then Exit Sub
        If _marks_figures_shown Then
            'Figures
            For Each list In MarkLists()
                For Each f In list.Figures
                    For Each d In MarkShapes(f.Kind, MarkPoints(f), f.Text, f.TextHeight, TextColourOf(f), f.Border, BorderColourOf(f), f.WhiteBackground)
                        DrawMark(d, render)
                    Next
                Next
            Next
        End If
        'Time differences
        DrawDeltaTs(render)
        'Setting labels
        DrawSettingLabels(render)
        'Fault lines
        If _marks_lines_shown Then
            For Each list In MarkLists()
                For Each l In list.FaultLines
                    DrawFaultLine(l, render, True)
                Next
            Next
        End If
        'Selected mark - highlight
        If Not (render Is Nothing OrElse render.Display = vdRender.DisplayMode.BOUNDINGBOX OrElse UnderMagnifier) Then
            If TypeOf _mark_selected Is SelectivityFaultLine Then
                Dim fx = MarkX(CType(_mark_selected, SelectivityFaultLine).Fault)
                Dim d = New vdLine(ActiveDoc, New gPoint(fx, 0), New gPoint(fx, HeightP))
                d.PenColor.SystemColor = Color.Lime
                d.PenWidth = 0.4
                d.Draw(render)
            ElseIf TypeOf _mark_selected Is SelectivityFigure Then
                Dim f = CType(_mark_selected, SelectivityFigure)
                For Each d In MarkShapes(f.Kind, MarkPoints(f), f.Text, f.TextHeight, Color.Lime, f.Border, Color.Lime, False)
                    If TypeOf d Is vdMText Then  'Texts: a box around them
                        d.Update()
                        ' The 0.3 offset and the MarkPadding (0.6) growth leave 0.3 of margin on
                        ' each side of the text.
                        Dim h As New vdRect(ActiveDoc) With {.InsertionPoint = New gPoint(d.BoundingBox.Min.x - 0.3, d.BoundingBox.Min.y - 0.3), .Width = d.BoundingBox.Width + MarkPadding, .Height = d.BoundingBox.Height + MarkPadding}
                        h.PenColor.SystemColor = Color.Lime
                        h.Draw(render)
                    Else
                        d.PenWidth = 0.3
                        d.Draw(render)
                    End If
                Next
            End If
            If TypeOf _mark_selected Is SelectivityFigure Then
                Dim t = PixelsToDrawing(7) / 2
                For Each p In MarkGrips(CType(_mark_selected, SelectivityFigure))  'Grips
                    Dim g As New vdRect(ActiveDoc) With {.InsertionPoint = New gPoint(p.x - t, p.y - t), .Width = 2 * t, .Height = 2 * t}
                    g.PenColor.SystemColor = Color.Blue
                    g.HatchProperties = New vdHatchProperties(MiviTro.Professional.Constants.VdConstFill.VdFillModeSolid)
                    g.HatchProperties.FillColor.SystemColor = Color.Blue
                    g.Update()
                    g.Draw(render)
                Next
            End If
            'Preview of the active mark tool up to the pointer position
            If _mark_tool <> EnumMarkTool.None AndAlso _mark_cursor IsNot Nothing Then
                If _mark_tool = EnumMarkTool.FaultLine Then
                    ' The preview fault line follows the pointer, clamped to the drawing width.
                    DrawFaultLine(New SelectivityFaultLine() With {.Fault = MarkCurrentAt(Math.Max(0, Math.Min(WidthP, _mark_cursor.x))), .LabelY = _mark_cursor.y}, render, False)
                ElseIf _mark_tool = EnumMarkTool.DeltaT Then
                    DrawDeltaTPreview(render)
                ElseIf _mark_tool <> EnumMarkTool.Text Then
                    ' This is a copy, so the pointer point never enters the mark's stored points.
                    Dim pts As New List(Of gPoint)(_mark_points)
                    pts.Add(_mark_cursor)
                    For Each d In MarkShapes(MarkKind(_mark_tool), pts, Nothing, 0, _mark_colour, False, Nothing, False)
                        d.Draw(render)
                    Next
                End If
            End If
        End If
    End Sub

    'Colour of a fault line - its own, or the default
    Private Shared Function FaultLineColourOf(l As SelectivityFaultLine) As Color
        ' A stored colour of 0 means the default fault line colour.
        Return If(l.Colour = 0, FaultLineColour, Color.FromArgb(l.Colour))
    End Function

    'Figure kind drawn by a tool
    Private Shared Function MarkKind(tool As EnumMarkTool) As SelectivityFigure.EnumKind
        Select Case tool
            Case EnumMarkTool.Line : Return SelectivityFigure.EnumKind.Line
            Case EnumMarkTool.Arrow : Return SelectivityFigure.EnumKind.Arrow
            Case EnumMarkTool.Polyline : Return SelectivityFigure.EnumKind.Polyline
            Case EnumMarkTool.Rectangle : Return SelectivityFigure.EnumKind.Rectangle
            Case EnumMarkTool.Circle : Return SelectivityFigure.EnumKind.Circle
            ' Every tool without a shape of its own maps to Text.
            Case Else : Return SelectivityFigure.EnumKind.Text
        End Select
    End Function

#End Region

End Class
