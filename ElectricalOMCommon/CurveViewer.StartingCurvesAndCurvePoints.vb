' Lets the user edit a starting or inrush curve's multiplier, duration and asymmetry factor
' through a settings panel, and implements the hover readout for chart curves and ΔT marks. Edited
' values go either to a SelectivityItemInrushCurve or to the cached StartEdit for a drawing
' element. For an element, the rebuilt curve is swapped into MotorCurve and keeps the old curve's
' look. SnapCurvePoint finds the nearest curve or fault line near the cursor, moves _ClosestPoint
' there and records the hit in the _curve_point_* fields. DrawCurvePoint reads those fields
' afterwards, so it shows only what the last snap found. DrawDeltaTs separately renders each ΔT
' mark with its two tips sharing one current.
#Region "Imports"

Imports System.ComponentModel
Imports System.Data.Common
Imports System.Drawing.Drawing2D
Imports System.Globalization
Imports ElectricalOMCommon.Data.FinalCircuits
Imports MiviTro.Geometry
Imports MiviTro.Professional.Control
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Render

#End Region

Partial Public Class CurveViewer

#Region "Starting-curve interactive editor"

    ''' <summary>
    ''' Reads the current values from the source and opens the settings panel. The source is either
    ''' a selectivity item or a drawing element; anything else fails the DirectCast.
    ''' </summary>
    Private Sub ShowStartingCurveSettings(src As Object)
        If PDSettings Is Nothing Then Return
        Dim en = lang = "_en"
        Dim mult As Double, dur As Double, af As Double
        Dim motor As Boolean
        Dim mltStep As Decimal
        Dim desc As String
        Dim selItem = TryCast(src, SelectivityItemInrushCurve)
        If selItem IsNot Nothing Then
            mult = selItem.CurrentMultipier
            dur = selItem.Duration
            af = selItem.AsymFactor
            ' Every motor type except Other counts as a motor, which decides the title wording and
            ' whether an asymmetry factor is offered.
            motor = selItem.Type <> FinalCircuitType.EnumMotorTypes.Other
            mltStep = 1D
            desc = selItem.Description
        Else
            Dim e = DirectCast(src, element)
            ' Reuses StartEdit when it already targets this element, so values edited earlier but
            ' not yet saved are shown instead of freshly read ones.
            Dim cv = If(StartEdit IsNot Nothing AndAlso StartEdit.Source Is e, StartEdit, New StartingChartEdit(e))
            mult = cv.Multiplier
            dur = cv.Duration
            af = cv.AsymFactor
            motor = cv.IsMotor
            mltStep = 1.01D
            desc = e.Description
        End If
        Dim title As String = If(String.IsNullOrWhiteSpace(desc), "", desc & vbCrLf) &
                              If(motor, If(en, "Starting current", "Ρεύμα εκκίνησης"), If(en, "Inrush current", "Ρεύμα εκκίνησης (inrush)"))
        ' Falls back to black when there is no motor curve or its pen colour is unset.
        Dim lineColor As Color = If(MotorCurve Is Nothing OrElse MotorCurve.PolylineMaxCurve.PenColor.SystemColor.IsEmpty,
                                    Color.Black, MotorCurve.PolylineMaxCurve.PenColor.SystemColor)
        ' A non-motor source gets NaN as its asymmetry factor; SetStartingValues treats NaN as
        ' "leave unchanged".
        Dim f As New PDSettingStartingCurve(Me, src, mult, dur, If(motor, af, Double.NaN), mltStep)
        PDSettings.InitStartingCurve(f, title, lineColor)
    End Sub

    ''' <summary>
    ''' Applies edited values. A NaN asymFactor never overwrites the stored factor. Selectivity
    ''' items only raise the edit event and return, without the curve rebuild or redraw done for
    ''' elements.
    ''' </summary>
    Friend Sub SetStartingValues(src As Object, multiplier As Double, duration As Double, asymFactor As Double)
        Dim selItem = TryCast(src, SelectivityItemInrushCurve)
        If selItem IsNot Nothing Then
            selItem.CurrentMultipier = multiplier
            selItem.Duration = duration
            If Not Double.IsNaN(asymFactor) Then selItem.AsymFactor = asymFactor
            RaiseManualItemEdited(selItem)
            Return
        End If

        Dim elem = TryCast(src, element)
        If elem Is Nothing Then Return

        ' An edit for a different element replaces StartEdit, so any pending edit of the previous
        ' element is dropped from this field.
        If StartEdit Is Nothing OrElse StartEdit.Source IsNot elem Then
            StartEdit = New StartingChartEdit(elem)
        End If

        StartEdit.Multiplier = multiplier
        StartEdit.Duration = duration
        If Not Double.IsNaN(asymFactor) Then StartEdit.AsymFactor = asymFactor
        StartEdit.Changed = True

        ' If Curve() yields Nothing the old MotorCurve stays, but the document is still marked
        ' modified and redrawn.
        Dim mc = StartEdit.Curve()
        If mc IsNot Nothing Then ReplaceMotorCurve(mc)
        If PDViewer IsNot Nothing Then PDViewer.isSave = "*"
        ActiveDoc.Redraw(True)
    End Sub

    ''' <summary>
    ''' Rebuilds the legend caption, e.g. InrushLegendText "M1" gives "Starting/Inrush curve: M1";
    ''' an empty text leaves just the base caption.
    ''' </summary>
    Public Sub RefreshInrushLegend()

        If l_m_txt Is Nothing Then Return
        l_m_txt.TextString = "Starting/Inrush curve" & If(String.IsNullOrEmpty(InrushLegendText), "", ": " & InrushLegendText)
        l_m_txt.PenColor.SystemColor = If(InrushLegendRed, Color.Red, Color.Black)
        l_m_txt.Update()
    End Sub

    ''' <summary>
    ''' Carries the previous curve's appearance over so a rebuilt curve looks the same. The
    ''' description is copied only when the new one is empty, and the colour only when the old one
    ''' is set. Width and visibility are always copied.
    ''' </summary>
    Public Sub ReplaceMotorCurve(c As TimeAmparesCurve)
        Dim old = MotorCurve
        c.PolylineMaxCurve.SetUnRegisterDocument(ActiveDoc)
        If old IsNot Nothing AndAlso old.PolylineMaxCurve IsNot Nothing Then
            If String.IsNullOrEmpty(c.Description) Then c.Description = old.Description
            If Not old.PolylineMaxCurve.PenColor.SystemColor.IsEmpty Then
                c.PolylineMaxCurve.PenColor.SystemColor = old.PolylineMaxCurve.PenColor.SystemColor
            End If
            c.PolylineMaxCurve.PenWidth = old.PolylineMaxCurve.PenWidth
            c.PolylineMaxCurve.visibility = old.PolylineMaxCurve.visibility
        End If
        c.PolylineMaxCurve.Update()
        MotorCurve = c
    End Sub

    ''' <summary>
    ''' A line counts as a fault line by its label (ending in "kA", or starting with "Ib =" or
    ''' "Sizing Load =") or by being one of the two earth-fault lines. A missing label is treated as
    ''' empty.
    ''' </summary>
    Private Function IsFaultLine(f As vdFigure) As Boolean
        Dim ln = TryCast(f, vdLine)
        If ln Is Nothing Then Return False
        Dim lbl As String = If(ln.Label, "")
        Return lbl.EndsWith("kA") OrElse lbl.StartsWith("Ib =") OrElse lbl.StartsWith("Sizing Load =") OrElse
               ln Is Ief_armour_cpc OrElse ln Is Ief_sep_cpc
    End Function

    ''' <summary>
    ''' Returns the snapped device only while the marker is visible and its figure is still a shown
    ''' curve, so a hidden curve is never reported.
    ''' </summary>
    Private Function CurvePointDevice() As CurveInstance
        If _ClosestPoint Is Nothing OrElse _ClosestPoint.visibility <> vdFigure.VisibilityEnum.Visible Then Return Nothing
        If Not IsShownCurve(_curve_point_figure) Then Return Nothing
        Return _curve_point_device
    End Function

    ''' <summary>
    ''' Also matches the temporary leader, box, marker and text rows drawn by DrawCurvePoint.
    ''' </summary>
    Private Function IsCurvePointFigure(f As vdFigure) As Boolean
        Return f Is _ClosestPoint OrElse _curve_point_drawn.Contains(f)
    End Function

    Private Function IsOverloadFigure(fig As vdPolyline) As Boolean
        If fig Is Nothing Then Return False
        For Each c As vdPolyline In OverloadCurvesShown()
            If c Is fig Then Return True
        Next
        Return False
    End Function

    Private Function StartingCurveOf(fig As vdPolyline) As TimeAmparesCurve
        If fig Is Nothing Then Return Nothing
        For Each c As TimeAmparesCurve In StartingCurvesShown()
            If c.PolylineMaxCurve Is fig Then Return c
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Returns True when the marker moved, appeared or disappeared, i.e. when a redraw is needed.
    ''' Curves are searched first within an 8-pixel radius; ties go to the later segment because the
    ''' test uses &lt;=.
    ''' </summary>
    Private Function SnapCurvePoint(p As gPoint) As Boolean
        Dim searchRadius = PixelsToDrawing(8)
        Dim minDist = searchRadius
        Dim bestDevice As CurveInstance = Nothing
        Dim bestFig As vdPolyline = Nothing
        Dim bestPoint As gPoint = Nothing
        Dim bestPointDist = searchRadius
        Dim pointOnlyFig As vdPolyline = Nothing
        For Each pair In SnapCurves()
            Dim vt = pair.Item2.VertexList
            For i As Integer = 0 To vt.Count - 2
                Dim a As gPoint = vt(i).AsgPoint()
                Dim b As gPoint = vt(i + 1).AsgPoint()
                ' Zero-length segments are skipped. A polyline of exactly two coincident vertices
                ' is a single point and becomes a point-only candidate.
                If a.Distance2D(b) < 0.0000001 Then
                    If vt.Count = 2 AndAlso p.Distance2D(a) <= bestPointDist Then
                        bestPointDist = p.Distance2D(a)
                        pointOnlyFig = pair.Item2
                    End If
                    Continue For
                End If
                ' The nearest point on the segment; a segment for which this yields Nothing is
                ' ignored.
                Dim sp = MiviTro.Geometry.Globals.LineNearestTo(a, b, p, True)
                If sp Is Nothing Then Continue For
                Dim d = p.Distance2D(sp)
                If d <= minDist Then
                    minDist = d
                    bestDevice = pair.Item1
                    bestFig = pair.Item2
                    bestPoint = sp
                End If
            Next
        Next
        ' A point-only figure within range wins over any segment hit, even a closer one, and
        ' carries no device.
        If pointOnlyFig IsNot Nothing Then
            bestDevice = Nothing
            bestFig = pointOnlyFig
            bestPoint = pointOnlyFig.VertexList(0).AsgPoint()
        End If
        Dim bestFaultLn As vdLine = Nothing
        ' Fault lines are searched only when no curve was within range.
        If bestPoint Is Nothing Then
            minDist = searchRadius
            For Each ln In FaultLinesShown()
                Dim sp = MiviTro.Geometry.Globals.LineNearestTo(ln.StartPoint, ln.EndPoint, p, True)
                Dim d = p.Distance2D(sp)
                If d <= minDist Then
                    minDist = d
                    bestFaultLn = ln
                    bestPoint = sp
                End If
            Next
        End If
        Dim shown = _ClosestPoint.visibility = vdFigure.VisibilityEnum.Visible
        ' With no hit, the snap fields are cleared. The result is True only if a visible marker
        ' had to be hidden.
        If bestPoint Is Nothing Then
            _curve_point_device = Nothing
            _curve_point_figure = Nothing
            _curve_point_line = Nothing
            If Not shown Then Return False
            _ClosestPoint.visibility = vdFigure.VisibilityEnum.Invisible
            Return True
        End If

        ' Same figure, same line and an identical position means nothing changed, so no redraw is
        ' requested.
        If shown AndAlso bestFig Is _curve_point_figure AndAlso bestFaultLn Is _curve_point_line AndAlso bestPoint.Distance2D(_ClosestPoint.InsertionPoint) = 0 Then
            Return False
        End If
        _curve_point_device = bestDevice
        _curve_point_figure = bestFig
        _curve_point_line = bestFaultLn
        _ClosestPoint.InsertionPoint = bestPoint
        _ClosestPoint.Update()
        _ClosestPoint.visibility = vdFigure.VisibilityEnum.Visible
        Return True
    End Function

    ''' <summary>
    ''' Draws the hover highlight, marker and info box for the last snap. Exactly one kind is
    ''' chosen, in this priority: fault line (only when there is no figure), device curve, starting
    ''' curve, overload curve, TxDamage curve, then line-label target.
    ''' </summary>
    Private Sub DrawCurvePoint(render As vdRender)
        Dim d = _curve_point_device
        Dim fig = _curve_point_figure
        Dim ln = If(fig Is Nothing, _curve_point_line, Nothing)
        Dim sc = If(d Is Nothing, StartingCurveOf(fig), Nothing)
        Dim overload = d Is Nothing AndAlso sc Is Nothing AndAlso IsOverloadFigure(fig)
        Dim txdm = If(d Is Nothing AndAlso sc Is Nothing AndAlso Not overload, TxDamageInfoOf(fig), Nothing)
        Dim lbltg = If(d Is Nothing AndAlso sc Is Nothing AndAlso Not overload AndAlso txdm Is Nothing AndAlso ln Is Nothing, LineLabelTargetOf(fig), Nothing)
        If ln Is Nothing Then
            ' VB's AndAlso binds tighter than OrElse: this exits when no kind matched, or the
            ' figure is missing or has no vertices.
            If d Is Nothing AndAlso sc Is Nothing AndAlso Not overload AndAlso txdm Is Nothing AndAlso lbltg Is Nothing OrElse fig Is Nothing OrElse fig.VertexList Is Nothing OrElse fig.VertexList.Count = 0 Then Return
            If d IsNot Nothing AndAlso Not IsShownCurve(fig) Then Return
        ElseIf ln.visibility <> vdFigure.VisibilityEnum.Visible Then
            Return
        End If
        Dim point = _ClosestPoint.InsertionPoint
        Dim pc = If(ln IsNot Nothing, ln.PenColor.SystemColor, If(fig IsNot Nothing, fig.PenColor.SystemColor, Color.Empty))
        ' A device's own colour takes precedence over the figure's pen colour; an unset colour
        ' becomes black.
        Dim baseColor = If(d IsNot Nothing, d.Color, If(pc.IsEmpty, Color.Black, pc))
        ' Redraws the hovered line or curve in a thin pen on top, as a highlight.
        render.PushPenstyle(baseColor, 0.3)
        If ln IsNot Nothing Then
            Dim ptsLn = New gPoints()
            ptsLn.Add(ln.StartPoint)
            ptsLn.Add(ln.EndPoint)
            render.DrawPLine(Nothing, ptsLn)
        Else
            render.DrawPLine(Nothing, fig.GetSamplePoints(0, 0))
        End If
        render.PopPenstyle()
        ' Sizes are given in pixels and converted to drawing units, so the box keeps the same
        ' on-screen size at any zoom.
        Dim markerR = PixelsToDrawing(6)
        Dim rowH = PixelsToDrawing(11)
        Dim headerH = rowH * 1.5
        Dim pad = rowH * 0.5
        Dim gap = PixelsToDrawing(10)
        Dim lineW = PixelsToDrawing(1)
        Dim marker = New vdCircle(ActiveDoc, point, markerR)
        marker.PenColor.SystemColor = baseColor
        marker.PenWidth = lineW * 2
        marker.HatchProperties = New vdHatchProperties(MiviTro.Professional.Constants.VdConstFill.VdFillModeSolid)
        marker.HatchProperties.FillColor.SystemColor = Color.White
        marker.HatchProperties.FillColor.AlphaBlending = 120
        marker.Update()
        ' Row texts are built in the same priority order as the kind selection above.
        Dim lines = If(ln IsNot Nothing, FaultLinePointLines(ln, point),
                       If(sc IsNot Nothing, StartingCurvePointLines(sc, point),
                          If(overload, OverloadCurvePointLines(fig, point),
                             If(txdm IsNot Nothing, TxDamageCurvePointLines(txdm, point),
                                If(lbltg IsNot Nothing, lbltg.Rows.Invoke(fig, point),
                                   CurvePointLines(d, fig, point))))))
        Dim rowObjs As New List(Of vdText)
        Dim maxRowW As Double = 0
        For Each rowText As String In lines
            Dim rowObj = New vdText(ActiveDoc, rowText, New gPoint(), rowH)
            ' The first row is the title and takes the curve colour; the value rows are black.
            rowObj.PenColor.SystemColor = If(rowObjs.Count = 0, baseColor, Color.Black)
            rowObj.Update()
            maxRowW = Math.Max(maxRowW, rowObj.BoundingBox.Width)
            rowObjs.Add(rowObj)
        Next
        Dim bw = maxRowW + 2 * pad
        ' Rows are spaced 1.5 row heights apart. Example with rowH = 11 px and three rows: 2·16.5
        ' + 11 + 2·5.5 = 55 px.
        Dim bh = (lines.Count - 1) * headerH + rowH + 2 * pad
        ' The client's bottom-left and top-right corners in drawing units. vmax.y is the lowest
        ' visible y; vmin.x and vmin.y are the right and top edges.
        Dim vmax = ActiveDoc.CursorPos(New System.Drawing.Point(0, BaseControl.ClientSize.Height))
        Dim vmin = ActiveDoc.CursorPos(New System.Drawing.Point(BaseControl.ClientSize.Width, 0))
        ' The box goes right of the marker and flips to the left side if it would run past the
        ' right edge.
        Dim bl = point.x + markerR + gap
        If bl + bw > vmin.x Then bl = point.x - markerR - gap - bw
        ' The box is centred vertically on the point, then clamped to the view. The bottom clamp
        ' runs last, so it wins when the box is taller than the view.
        Dim bt = point.y + bh / 2
        bt = Math.Min(bt, vmin.y - pad)
        bt = Math.Max(bt, vmax.y + bh + pad)
        ' The leader runs from the marker edge facing the box to the box's near side. Its y is the
        ' point's y, clamped into the box's vertical span.
        Dim leader = New vdLine(ActiveDoc, New gPoint(If(bl > point.x, point.x + markerR, point.x - markerR), point.y),
                                New gPoint(If(bl > point.x, bl, bl + bw), Math.Max(bt - bh, Math.Min(bt, point.y))))
        leader.PenColor.SystemColor = baseColor
        leader.PenWidth = lineW
        Dim box = New vdRect(ActiveDoc)
        box.InsertionPoint = New gPoint(bl, bt - bh)
        box.Width = bw
        box.Height = bh
        box.PenColor.SystemColor = baseColor
        box.PenWidth = lineW
        box.HatchProperties = New vdHatchProperties(MiviTro.Professional.Constants.VdConstFill.VdFillModeSolid)
        box.HatchProperties.FillColor.SystemColor = Color.White
        box.Update()
        ' Records the temporary figures so IsCurvePointFigure can recognise them on later hit
        ' tests.
        _curve_point_drawn.Clear()
        _curve_point_drawn.AddRange(New vdFigure() {leader, box, marker})
        _curve_point_drawn.AddRange(rowObjs)
        leader.Draw(render)
        box.Draw(render)
        ' Rows are laid out from the top edge downward, one header step apart.
        Dim y As Double = bt - pad - rowH
        For Each rowObj In rowObjs
            rowObj.InsertionPoint = New gPoint(bl + pad, y)
            rowObj.Update()
            rowObj.Draw(render)
            y -= headerH
        Next
        ' The marker is drawn last so it stays above the leader and box.
        marker.Draw(render)
    End Sub

    Private Function StartingCurvePointLines(c As TimeAmparesCurve, p As gPoint) As List(Of String)
        Dim en = lang = "_en"
        Dim nm As String = If(String.IsNullOrWhiteSpace(c.Description), If(en, "Starting / inrush curve", "Καμπύλη εκκίνησης"), c.Description)
        Return New List(Of String) From {nm, "I = " & FaultText(MarkCurrentAt(p.x)), "t = " & MarkTimeText(MarkTimeAt(p.y)) & " s"}
    End Function

    Private Function FaultLinePointLines(ln As vdLine, p As gPoint) As List(Of String)
        Dim parts = If(ln.Label, "").Replace(vbCr, "").Split(New String() {vbLf}, System.StringSplitOptions.RemoveEmptyEntries)
        Dim first As String = If(parts.Length > 0, parts(0).Trim(), "")
        Dim eq As Integer = first.IndexOf(" = ")
        Dim result As New List(Of String) From {
            If(eq > 0, first.Substring(0, eq), first),
            "I = " & FaultText(MarkCurrentAt(p.x)),
            "t = " & MarkTimeText(MarkTimeAt(p.y)) & " s"}
        For i As Integer = 1 To parts.Length - 1
            If parts(i).Trim() <> "" Then result.Add(parts(i).Trim())
        Next
        Return result
    End Function

    Private Function OverloadCurvePointLines(fig As vdPolyline, p As gPoint) As List(Of String)
        ' Any figure other than the minimum polyline is labelled " max".
        Dim nm As String = OverloadCurve.Description & If(fig Is OverloadCurve.PolylineMinCurve, " min", " max")
        Return New List(Of String) From {nm, "I = " & FaultText(MarkCurrentAt(p.x)), "t = " & MarkTimeText(MarkTimeAt(p.y)) & " s"}
    End Function

    ''' <summary>
    ''' The title is "(index) ratingA", with the index only when it is above zero. The min/max
    ''' suffix is added only when the paired curve is also shown.
    ''' </summary>
    Private Function CurvePointLines(d As CurveInstance, fig As vdPolyline, p As gPoint) As List(Of String)
        Dim en = lang = "_en"
        Dim nm As String = (If(d._index_sld > 0, "(" & d._index_sld & ") ", "")) & If(d.DeviceIn IsNot Nothing, d.DeviceIn.Rating & "A", "")
        If fig Is d.FigureEarthMax OrElse fig Is d.FigureEarthMin Then nm &= If(en, " earth", " γη")
        If (fig Is d.FigureMin AndAlso IsShownCurve(d.FigureMax)) OrElse (fig Is d.FigureEarthMin AndAlso IsShownCurve(d.FigureEarthMax)) Then
            nm &= " min"
        ElseIf (fig Is d.FigureMax AndAlso IsShownCurve(d.FigureMin)) OrElse (fig Is d.FigureEarthMax AndAlso IsShownCurve(d.FigureEarthMin)) Then
            nm &= " max"
        End If
        Dim current = MarkCurrentAt(p.x)
        Dim val = MarkTimeAt(p.y)
        Dim lines As New List(Of String) From {nm.Trim()}
        ' The chart type decides what y means. Let-through y is I²t, printed in scientific form
        ' from 100000 upward (250000 gives "2.50E+5") and as a rounded integer below that.
        ' Current-limiting y is a peak current.
        Select Case ActiveCurveType
            Case CurveInstance.EnumCurveTypes.Letthrough
                lines.Add("I = " & FaultText(current))
                lines.Add("I²t = " & If(val >= 100000, val.ToString("0.00E+0", CultureInfo.InvariantCulture), Math.Round(val).ToString(CultureInfo.InvariantCulture)) & " A²s")
            Case CurveInstance.EnumCurveTypes.CurrentLimiting
                lines.Add("I rms = " & FaultText(current))
                lines.Add("I peak = " & FaultText(val))
            Case Else
                lines.Add("I = " & FaultText(current))
                lines.Add("t = " & MarkTimeText(val) & " s")
        End Select
        Return lines
    End Function


    Private Shared Function IsDeltaTArrow(part As MarkPart) As Boolean
        Return part = MarkPart.DeltaArrow1 OrElse part = MarkPart.DeltaArrow2
    End Function

    Private Shared Function IsDeltaTPart(part As MarkPart) As Boolean
        Return part = MarkPart.DeltaText OrElse IsDeltaTArrow(part)
    End Function

    ''' <summary>
    ''' Both tips share the Current1 x position, so a ΔT mark is always vertical; only the y
    ''' differs, from Time1 or Time2.
    ''' </summary>
    Private Function DeltaTTip(d As SelectivityDeltaT, second As Boolean) As gPoint
        Return New gPoint(MarkX(d.Current1), MarkYAt(If(second, d.Time2, d.Time1)))
    End Function

    ''' <summary>
    ''' Moving either tip sets both currents to the new x, keeping the mark vertical; only the
    ''' chosen tip's time changes.
    ''' </summary>
    Private Sub SetDeltaTTip(d As SelectivityDeltaT, second As Boolean, p As gPoint)
        d.Current1 = MarkCurrentAt(p.x)
        d.Current2 = d.Current1
        If second Then d.Time2 = MarkTimeAt(p.y) Else d.Time1 = MarkTimeAt(p.y)
    End Sub

    Private Shared Function DeltaTText(d As SelectivityDeltaT) As String
        ' Uses the absolute difference, so the order of the two times doesn't affect the text.
        Return "ΔT = " & MarkTimeText(Math.Abs(d.Time1 - d.Time2)) & " s"
    End Function

    Private Function ClampToChart(p As gPoint) As gPoint
        ' Clamps each coordinate to the chart rectangle 0..WidthP by 0..HeightP.
        Return New gPoint(Math.Max(0, Math.Min(WidthP, p.x)), Math.Max(0, Math.Min(HeightP, p.y)))
    End Function

    Private Sub DrawDeltaTs(render As vdRender)
        ' The ΔT area list is cleared on every pass, before the visibility check, so nothing from
        ' an earlier pass remains while marks are hidden.
        _deltat_areas.Clear()
        If Not _marks_figures_shown Then Return
        ' Screen-only drawing is turned off for a bounding-box pass, under the magnifier, or
        ' without a renderer.
        Dim screen = render IsNot Nothing AndAlso render.Display <> vdRender.DisplayMode.BOUNDINGBOX AndAlso Not UnderMagnifier
        For Each m In MarkLists()
            ' Mark lists without ΔT entries are skipped.
            If m.DeltaTs Is Nothing Then Continue For
            For Each d In m.DeltaTs
                DrawDeltaT(d, DeltaTTip(d, False), DeltaTTip(d, True), render, screen, True)
            Next
        Next
    End Sub

#End Region

End Class
