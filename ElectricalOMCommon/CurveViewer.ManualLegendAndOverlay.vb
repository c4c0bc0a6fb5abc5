' Lays out and draws the annotations the curve viewer puts over its curves: a multi-column manual
' legend with lines joining its columns, boxed curve numbers stacked to avoid overlaps, a grading
' margin label, a path diagram from the last curve's legend down to the selected circuit, and an
' earth fault time line. Every figure goes through DrawMark, which paints to the render passed by
' the OnDrawAfter handler, or, while OverlayFigures runs, only collects figures into _overlay so
' OverlayBox and RenderExtents can measure them. DrawCurveNumbers appends each label's box to
' _curve_number_areas, which CurveNumbersBox and CurveNumberAt read. The legend layout is cached
' in _manual_layout_for, _manual_per_column and _manual_column_lefts, and is rebuilt only when the
' scale height or an item text changes.
Imports MiviTro.Geometry
Imports MiviTro.Professional.Constants
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Render

Partial Public Class CurveViewer

#Region "figures"

    ' For tooltips: area of the number label of each visible curve

    ' Manual legend layout and rendering.
    ' Non-null only while rendering into an overlay list returned by OverlayFigures.

#End Region

#Region "Manual legend"

    ' Display string for manual legend pane.
    Private Function ManualLegendItemText(ByVal si As Object) As String
        ' For a device, the text comes from the first curve instance whose element is that device
        ' and that has a legend shape.
        If TypeOf si Is SelectivityItemDevice Then
            For Each c As CurveViewer.CurveInstance In CurveInstances
                If (c.Element Is si) AndAlso (Not c.LegendShape Is Nothing) Then
                    Return c.LegendShape.ManualLegendText() ' entire text
                End If
            Next
        End If

        ' Not a device with a legend shape.
        Dim sti As SelectivityItem = TryCast(si, SelectivityItem)
        ' Devices without a legend shape fall back to their description, and anything that is not
        ' a SelectivityItem yields an empty string, which the layout does not measure.
        Return If(sti Is Nothing, "", sti.Description)
    End Function

    ' Computes the manual legend's columns; the layout is cached per scale height and item texts.
    Private Sub ManualLegendLayout()
        ' The scale height drives the rows per column; it defaults to 100 when there is no log
        ' scale.
        Dim z As Double = If(logScale Is Nothing, 100, logScale.BoundingBox.Height)
        Dim items As New List(Of String)
        If Not ActiveDevs Is Nothing Then
            For Each o As Object In ActiveDevs ' ordered
                items.Add(ManualLegendItemText(o))
            Next
        End If

        ' Cache key.
        Dim key As String = z.ToString("0.###") & "|" & String.Join("|", items)
        ' The key joins the height, formatted to three decimals, with all item texts, so 70.12345
        ' with items A and B gives "70.123|A|B"; the layout is rebuilt only on a new key or when
        ' no layout exists yet.
        If key <> _manual_layout_for OrElse _manual_column_lefts Is Nothing Then
            _manual_layout_for = key
            ' Rows are 7 units apart, so floor(z/7) rows fit, with at least 2: z=100 gives 14
            ' rows, and z=10 gives floor(1.43)=1, which is raised to 2.
            _manual_per_column = Math.Max(2, CInt(Math.Floor(z * 1 / 7)))
            ' column_lefts[k] is the left of column k.
            _manual_column_lefts = New List(Of Double) From {ManualLegendIndent}
            Dim widest_text As Double = 0
            For idx As Integer = 0 To items.Count - 1
                ' Every _manual_per_column items a new column starts; its left is the previous
                ' left plus the previous column's widest text, a gap of 5 and the indent.
                If idx > 0 AndAlso idx Mod _manual_per_column = 0 Then
                    _manual_column_lefts.Add(_manual_column_lefts.Last() + widest_text + 5 + ManualLegendIndent)
                    widest_text = 0
                End If
                ' Empty texts add no width, so a column holding only empty items advances the next
                ' column by just 5 plus the indent.
                If items(idx).Length > 0 Then
                    ' The text is measured at height 1.25 at the origin; only its width is used,
                    ' plus 1 unit of margin.
                    Dim mt As New vdMText(ActiveDoc, items(idx), New gPoint(0, 0), 1.25)
                    mt.Update()
                    widest_text = Math.Max(widest_text, mt.BoundingBox.Width + 1)
                End If
            Next
        End If
    End Sub

    ' Offset of manual legend item i relative to the legend's top right.
    Friend Function ManualLegendOffset(ByVal i As Integer) As gPoint
        ' Refreshes the layout first so the column count and lefts match the current items; a
        ' negative index is treated as the first item.
        ManualLegendLayout()
        If i < 0 Then i = 0
        Dim col As Integer = i \ _manual_per_column
        Dim row As Integer = i Mod _manual_per_column
        ' A column beyond the computed lefts reuses the last column's left. With 14 rows per
        ' column, i=16 gives column 1, row 2, offset (lefts(1), -16).
        Dim left As Double = If(col < _manual_column_lefts.Count, _manual_column_lefts(col), _manual_column_lefts.Last())
        ' Rows step down 7 units, with the first row 2 units below the top.
        Return New gPoint(left, -row * 7.0 - 2)
    End Function

    ' Lines joining consecutive manual legend columns.
    Private Sub DrawManualLegendColumnJoins(ByVal render As vdRender, ByVal top_right As gPoint)
        ' With no devices there are no columns to join.
        If ActiveDevs Is Nothing OrElse ActiveDevs.Count = 0 Then Exit Sub
        ManualLegendLayout()
        ' Each column after the first gets one connector, from the last item of the previous
        ' column to the first item of this one.
        For col As Integer = 1 To _manual_column_lefts.Count - 1

            ' Index of last item in previous column.
            Dim i As Integer = col * _manual_per_column - 1
            ' Index of first item in this column.
            Dim j As Integer = col * _manual_per_column
            ' Stops at a column that has no first item.
            If j >= ActiveDevs.Count Then Exit For ' Last column is short

            ' Bottom left of i, top left of j, w/ respect to top right.

            Dim f1 As gPoint = top_right + ManualLegendOffset(i) + New gPoint(-6, -6.25)
            ' f1 sits below item i and f2 beside item j, both shifted 6 units left of their
            ' offsets.
            Dim f2 As gPoint = top_right + ManualLegendOffset(j) + New gPoint(-6, 0 + 3 - 2.25)

            ' The connector drops 2.5 below f1, runs across to 2.5 left of this column's indent,
            ' rises to f2's height and then meets f2.
            Dim y As Double = f1.y - 2.5
            Dim x As Double = top_right.x + _manual_column_lefts(col) - ManualLegendIndent - 2.5

            Dim mids() As gPoint = {f1, New gPoint(f1.x, y), New gPoint(x, y), New gPoint(x, f2.y), f2}
            ' Five points give four segments, each drawn in black through DrawMark.
            For k As Integer = 0 To mids.Length - 2
                Dim l1 As New vdLine(ActiveDoc, mids(k), mids(k + 1))
                l1.PenColor.SystemColor = Color.Black
                DrawMark(l1, render)
            Next
        Next
    End Sub

#End Region

#Region "Curve numbers"

    Public Function CurveNumbersBox() As Box
        ' Returns the union of every recorded curve number box, or Nothing when none is recorded.
        Dim b As Box = Nothing
        For Each c In _curve_number_areas
            If b Is Nothing Then
                b = New Box(c.Item1)
            Else
                b.AddBox(c.Item1)
            End If
        Next
        Return b
    End Function

#End Region

#Region "Xpd overlays"

    Public Function OverlayBox() As Box
        Dim b As Box = Nothing
        ' Collecting the overlay does not paint it; null and hidden figures are skipped.
        For Each f In OverlayFigures()
            If f Is Nothing OrElse f.visibility <> vdFigure.VisibilityEnum.Visible Then Continue For
            f.Update()
            Dim fb As Box = f.BoundingBox
            ' Empty, NaN or infinite boxes are left out so they cannot spoil the union.
            If Not fb Is Nothing AndAlso Not fb.IsEmpty AndAlso Not fb.IsNaN AndAlso Not fb.IsInfinity Then
                If b Is Nothing Then
                    b = New Box(fb)
                Else
                    b.AddBox(fb)
                End If
            End If
        Next
        Return b
    End Function

    Public Function RenderExtents() As Box
        ' Combines the model extents with the overlay box, then pads every side by 1% of the
        ' larger dimension; a 200 by 100 box is padded by 2.
        Dim b As New Box(ActiveDoc.Model.Entities.GetBoundingBox(True, True))
        Dim overlay_box As Box = OverlayBox()
        If Not overlay_box Is Nothing Then b.AddBox(overlay_box)
        Dim delta As Double = Math.Max(b.Width, b.Height) * 0.01
        Return New Box(b.Min - New gPoint(delta, delta), b.Max + New gPoint(delta, delta))
    End Function

    ' Maps p to CurveInstance that owns numbers it is under.
    Private Function CurveNumberAt(ByVal p As gPoint) As CurveInstance
        If p Is Nothing Then Return Nothing
        ' Searches from the newest area to the oldest, so where labels overlap the one drawn last,
        ' which lies on top, wins.
        For i = _curve_number_areas.Count - 1 To 0 Step -1
            Dim a As Box = _curve_number_areas(i).Item1
            ' Edges count as inside.
            If p.x >= a.Min.x AndAlso p.x <= a.Max.x AndAlso p.y >= a.Min.y AndAlso p.y <= a.Max.y Then
                Return _curve_number_areas(i).Item2
            End If
        Next
        Return Nothing
    End Function

    ' processes number annotation: visibility test, mid-x, max-y labels
    Private Sub DrawCurveNumbers(ByVal render As vdRender)
        Dim shown_curve_numbers As New List(Of (CenterX As Double, TopY As Double, Curve As CurveInstance))
        For Each c As CurveInstance In Me.CurveInstances
            ' Only curves with a positive _index_sld are numbered, and that index is the label
            ' text.
            If c._index_sld <= 0 Then Continue For
            Dim maxp As vdPolyline = c.FigureMax
            Dim minp As vdPolyline = c.FigureMin
            ' When the max polyline is not shown, the earth fault pair is used instead.
            If Not IsShownCurve(maxp) Then
                maxp = c.FigureEarthMax
                minp = c.FigureEarthMin
            End If
            If Not IsShownCurve(maxp) Then Continue For
            Dim topPoint As gPoint = CurveTopPoint(maxp)
            If topPoint Is Nothing Then Continue For
            Dim xm As Double = topPoint.x
            Dim ym As Double = topPoint.y
            ' With both polylines shown, the label goes at the mean of their top x values and the
            ' higher top y: tops (10,40) and (14,38) give (12,40).
            If IsShownCurve(minp) Then
                Dim topMin As gPoint = CurveTopPoint(minp)
                If topMin IsNot Nothing Then
                    xm = (xm + topMin.x) / 2
                    ym = Math.Max(ym, topMin.y)
                End If
            End If
            ' Labels whose x falls outside the pane width are dropped.
            If (xm < 0) OrElse (xm > WidthP) Then Continue For ' outside x span
            shown_curve_numbers.Add((xm, ym, c))
        Next

        ' The label box is widened by its mask offset plus 0.3 so numbers stay clear of the masked
        ' border.
        Dim label As MiviTro.Professional.vdFigures.vdText = GradingMarginLabel()
        Dim labelBox As Box = Nothing
        If Not label Is Nothing Then
            labelBox = New Box(label.BoundingBox)
            labelBox.AddWidth(label.BackGroundMaskOffset + 0.3)
        End If

        ' Layered anti-collide staircase: maps layer index to x of last annotation at the layer.
        Dim layer_xm As New List(Of Double)
        ' Sorting by x means each layer only needs the right edge of its last label to detect an
        ' overlap.
        For Each cu In From t In shown_curve_numbers Order By t.CenterX

            Dim am As New vdText(ActiveDoc, cu.Curve._index_sld.ToString, New gPoint(cu.CenterX, 0), 2)
            am.HorJustify = VdConstHorJust.VdTextHorCenter
            am.PenColor.SystemColor = cu.Curve.Color
            am.Update()
            ' ht is half the text width plus padding, so the box spans CenterX±ht.
            Dim ht As Double = am.BoundingBox.Width / 2 + MarkPadding

            Dim iy As Integer = 0
            ' Moves up one layer (3.6 units) while the label would overlap the previous label in
            ' that layer or sit under the grading margin label. Labels at x=10 and 12 with ht=2:
            ' the first takes layer 0 with right edge 12; the second starts at 10 < 12, so it goes
            ' to layer 1.
            While (iy < layer_xm.Count AndAlso cu.CenterX - ht < layer_xm(iy)) OrElse _
                    IsUnderLabel(labelBox, cu.CenterX - ht, cu.CenterX + ht, cu.TopY + 0.8 + iy * 3.6)
                iy += 1
            End While
            ' New layers start at Double.MinValue so any label fits in them.
            While iy >= layer_xm.Count
                layer_xm.Add(Double.MinValue)
            End While
            layer_xm(iy) = cu.CenterX + ht

            Dim row_y As Double = cu.TopY + 0.8 + iy * 3.6
            am.InsertionPoint = New gPoint(cu.CenterX, row_y + MarkPadding)
            am.Update()


            ' A white-filled box outlined in the curve color, 3.2 high, is drawn before the text
            ' so the text stays visible on top of it.
            Dim recta As New vdRect(ActiveDoc)
            recta.InsertionPoint = New gPoint(cu.CenterX - ht, row_y)
            recta.Width = 2 * ht
            recta.Height = 3.2
            recta.PenColor.SystemColor = cu.Curve.Color
            recta.PenWidth = 0.2
            recta.HatchProperties = New vdHatchProperties(VdConstFill.VdFillModeSolid)
            recta.HatchProperties.FillColor.SystemColor = Color.White
            recta.Update()
            DrawMark(recta, render)
            DrawMark(am, render)
            ' The recorded area matches the drawn box, for CurveNumberAt and CurveNumbersBox.
            _curve_number_areas.Add((New Box(New gPoint(cu.CenterX - ht, row_y), New gPoint(cu.CenterX + ht, row_y + recta.Height)), cu.Curve))
        Next

    End Sub

    Private Shared Function IsUnderLabel(ByVal area As Box, _
            ByVal left As Double, ByVal right As Double, ByVal bottom As Double) As Boolean
        If area Is Nothing Then Return False
        ' A label is taken as 3.2 high, the same as the drawn box; the overlap test uses strict
        ' inequalities, so touching edges do not count.
        Dim top As Double = bottom + 2 + 1.2
        Return (left < area.Max.x) AndAlso (right > area.Min.x) AndAlso (bottom < area.Max.y) AndAlso (top > area.Min.y)
    End Function

    ' Returns minimum grading margin label, available only in LV curve type.
    Private Function GradingMarginLabel() As MiviTro.Professional.vdFigures.vdText
        ' The label exists only for LV curves, when the curve combo index is at most 2, and when
        ' GM is enabled and a log scale exists.
        If CurveType <> CurveInstance.EnumCurveTypes.LV_Curve Then Return Nothing
        If _PDViewer Is Nothing OrElse _PDViewer.ToolStripComboBoxCurves.SelectedIndex > 2 Then Return Nothing
        If GM Is Nothing OrElse Not GM.EnableMin OrElse logScale Is Nothing Then Return Nothing
        ' Placed at the log scale's upper left, in by the legend indent and 0.5 below the top,
        ' with a white bordered mask.
        Dim label As New vdText(Me.ActiveDoc, "Minimum Grading Margin Setting: " & CStr(GM.MinT) & "sec", _
                New gPoint(logScale.BoundingBox.UpperLeft.x + ManualLegendIndent, logScale.BoundingBox.UpperLeft.y - 0.5), _
                DeltaTHead)
        label.BackGroundMask = True
        label.BackGroundMaskColor.SystemColor = Color.White
        label.BackGroundMaskOffset = 0.5
        label.BackgroundMaskBorder = True
        label.BackGroundMaskBorderColor.SystemColor = Color.Black
        label.Update()
        Return label
    End Function

    Private Shared Function IsShownCurve(ByVal p As vdPolyline) As Boolean
        Return (Not p Is Nothing) AndAlso (p.visibility = vdFigure.VisibilityEnum.Visible) AndAlso (Not p.VertexList Is Nothing) AndAlso (p.VertexList.Count > 0)
    End Function

    ' Top of the polyline within the pane.
    Private Function CurveTopPoint(ByVal p As vdPolyline) As gPoint
        ' First point where the polyline crosses the top of the pane,
        ' otherwise its highest vertex, clipped to the pane.

        Dim y1 As Double = HeightP
        ' y1 is the top of the pane.
        Dim vs = p.VertexList
        For i = 0 To vs.Count - 2
            Dim v1 = vs(i)
            Dim v2 = vs(i + 1)

            ' Horizontal segments are skipped, which also avoids dividing by zero below.
            If v1.y = v2.y Then Continue For
            ' A product of zero or less means the segment touches or spans y1; x is then
            ' interpolated. For (0,50) to (10,70) with y1=60, x=5.
            If Not ((v1.y - y1) * (v2.y - y1) <= 0) Then Continue For
            Return New gPoint(v1.x + (v2.x - v1.x) * (y1 - v1.y) / (v2.y - v1.y), y1)
        Next
        ' With no crossing, the highest vertex is used, its y capped at the pane top; callers
        ' first check with IsShownCurve that the list is not empty.
        Dim vm = vs(0)
        For i = 1 To vs.Count - 1
            If vs(i).y > vm.y Then vm = vs(i)
        Next
        Return New gPoint(vm.x, Math.Min(vm.y, y1))
    End Function

#End Region


#Region "Draws part"

    Private Sub DrawCircuitWithoutDevice(ByVal render As vdRender)

        ' Nothing is drawn in manual selectivity, standalone or report mode, without a selected
        ' circuit or curves, or when the selected circuit already has a curve.
        If ManualSelectivity Then Exit Sub
        If StandAlone Then Exit Sub
        If FromReport Then Exit Sub
        If SelectedCircuit Is Nothing Then Exit Sub
        If CurveInstances.Count = 0 Then Exit Sub
        For Each ci As CurveInstance In CurveInstances
            If ci.Element Is SelectedCircuit Then Exit Sub ' done
        Next

        ' The path starts from the last curve instance, whose legend shape must be visible and
        ' have a chain end.
        Dim mc As CurveInstance = CurveInstances(CurveInstances.Count - 1)
        Dim min As LegendShape = mc.LegendShape
        If (min Is Nothing) OrElse (min.visibility <> vdFigure.VisibilityEnum.Visible) OrElse (min.ChainEnd Is Nothing) Then Exit Sub

        ' path in tree from branch to component selected.
        Dim selectedPathElement As New List(Of db)
        ' Walks up from the circuit's parent to the last curve's element, inserting at the front
        ' so the list runs top-down; a non-db node, or reaching the root first, aborts before
        ' anything is drawn.
        Dim n As ElectricalOMCommon.Tree.TreeNode = SelectedCircuit.Parent
        While (Not n Is Nothing) AndAlso (Not n Is mc.Element)
            If Not TypeOf n Is db Then Exit Sub
            selectedPathElement.Insert(0, n)

            n = n.Parent
        End While

        If n Is Nothing Then Exit Sub ' no path

        ' The curve's own element heads the path unless its legend ends with a bar.
        If Not min.EndsWithBar AndAlso (TypeOf mc.Element Is db) Then
            selectedPathElement.Insert(0, mc.Element)
        End If

        Dim yt As Double = (min.Origin.x + min.ChainEnd.x)
        ' The path starts at the legend origin shifted by its chain end, and yl then moves down as
        ' each piece is added.
        Dim yl As Double = (min.Origin.y + min.ChainEnd.y)
        Dim x As Double = min.Origin.x
        Dim shapes As New List(Of vdFigure)

        ' A path segment from y1 down to y2 at the path's x.
        Dim YLTo As Action(Of Double, Double) =
            Sub(y1 As Double, y2 As Double)
                Dim l As New vdLine(ActiveDoc, New gPoint(x, y1), New gPoint(x, y2))
                l.PenColor.SystemColor = Color.Black
                shapes.Add(l)
            End Sub
        ' The name of a path step, beside the segment just drawn above yl.
        Dim YLToName As Action(Of String) =
            Sub(name As String)
                Dim t As New vdText(ActiveDoc, name, New gPoint(x + 1, yl + 1.5 - DeltaTHead / 2), DeltaTHead)
                t.PenColor.SystemColor = Color.Black
                shapes.Add(t)
            End Sub
        ' A symbol block hung at yl (after a gap of offset), size h; its extents, or Nothing
        ' when the block is not in the document.
        Dim YLToCallOutName As Func(Of String, Double, Double, Box) =
            Function(blockName As String, h As Double, offset As Double) As Box
                ' When the block is not in the document, nothing is added and the caller skips its
                ' text.
                Dim b = ActiveDoc.Blocks.FindName(blockName)
                If b Is Nothing Then Return Nothing
                If offset > 0 Then
                    YLTo(yl, yl - offset)
                    yl -= offset
                End If
                Dim ins As New vdInsert(ActiveDoc, b, New gPoint(x, yl), 0, h, h, 1)
                ins.Update()
                Dim bb = ins.BoundingBox
                If bb Is Nothing OrElse bb.IsEmpty Then Return Nothing
                ' Moves the insert down so its top sits exactly at yl.
                ins.InsertionPoint.y -= bb.Max.y - yl
                ins.Update()
                shapes.Add(ins)
                Return ins.BoundingBox
            End Function

        For Each tn In selectedPathElement
            ' Each db step that is not a busbar trunking section adds a 3-unit segment with its
            ' name.
            If Not tn.BusBarTrunkingSection Then
                YLTo(yl, yl - 3)
                yl += -3
                YLToName(tn.Description)
            End If
        Next
        ' An extra gap of 10/3 follows the steps, if there are any.
        If selectedPathElement.Count > 0 Then
            YLTo(yl, yl - 10 / 3)
            yl += -10 / 3
        End If

        Dim tlabel As Double = Double.NaN
        If Not SelectedCircuit.HideConductor Then
            ' Picks the conductor block: "conductor_L_" for a db of type 1 or a single-phase type,
            ' "conductor_LL_" for the DP setting, otherwise "conductor_LLL_".
            Dim [lib] As String = "conductor_LLL_"
            If TypeOf SelectedCircuit Is db Then
                If DirectCast(SelectedCircuit, db).type = 1 Then
                    [lib] = "conductor_L_"
                End If
            ElseIf SelectedCircuit.TypeElement IsNot Nothing Then
                If SelectedCircuit.TypeElement.Phase = 1 Then
                    [lib] = "conductor_L_"
                ElseIf SelectedCircuit.TypeElement.ThreePhaseSetting = ElectricalOMCommon.Data.FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.DP Then
                    [lib] = "conductor_LL_"
                End If
            End If
            Dim extents As Box = YLToCallOutName([lib], 2.5, 0)
            If Not extents Is Nothing Then
                ' Conductor text.
                Dim am2 As New vdMText(ActiveDoc, SelectedCircuit.CableShortDiscription & ", " & SelectedCircuit._CableSymbolization, _
                        New gPoint(x, extents.MidPoint.y - 0.75), DeltaTHead)
                am2.PenColor.SystemColor = Color.Black
                am2.Update()
                If (Not am2.BoundingBox Is Nothing) AndAlso (Not am2.BoundingBox.IsEmpty) Then tlabel = am2.BoundingBox.Min.y
                shapes.Add(am2)
                ' The path continues below the conductor symbol.
                yl = extents.Min.y
            End If
        End If

        ' The baseline that centres one line of text on y.
        Dim YLToFunc As Func(Of Double, Double) = Function(y As Double) y - DeltaTHead / 2

        ' A db gets a 5-unit segment and its name; a spare gets a line ending just above its
        ' description, centred 4 below; any other typed circuit gets its symbol at size 4 after a
        ' 4-unit gap, with its description centred on the symbol.
        If TypeOf SelectedCircuit Is db Then
            YLTo(yl, yl - 5)
            yl += -5
            YLToName(SelectedCircuit.Description)
        ElseIf (SelectedCircuit.TypeElement IsNot Nothing) AndAlso SelectedCircuit.TypeElement.IsSpare Then
            Dim yd As Double = YLToFunc(yl - 4)
            YLTo(yl, yd + 0.75)
            Dim PenaltyText As New vdText(ActiveDoc, SelectedCircuit.Description, New gPoint(x, yd), DeltaTHead)
            PenaltyText.PenColor.SystemColor = Color.Black
            shapes.Add(PenaltyText)
        ElseIf (SelectedCircuit.TypeElement IsNot Nothing) Then
            Dim extents As Box = YLToCallOutName(SelectedCircuit.TypeElement.SymbolName, 4, 4)
            If Not extents Is Nothing Then
                Dim PenaltyText As New vdText(ActiveDoc, SelectedCircuit.Description, New gPoint(x, YLToFunc(extents.MidPoint.y)), DeltaTHead)
                PenaltyText.PenColor.SystemColor = Color.Black
                shapes.Add(PenaltyText)
            End If
        End If

        ' Shapes are drawn only at the end, so a path that aborts early leaves nothing behind.
        For Each f In shapes
            DrawMark(f, render)
        Next
    End Sub

#End Region

#Region "overlay"

    ' Draws f, or collects it while OverlayFigures runs.
    Private Sub DrawMark(ByVal f As vdFigure, ByVal render As vdRender)
        If f Is Nothing Then Exit Sub
        ' While collecting, figures are only gathered, even when a render is given.
        If Not _overlay Is Nothing Then
            _overlay.Add(f)
            Exit Sub
        End If
        If (Not render Is Nothing) Then
            f.Draw(render)
        End If
    End Sub

    Public Function OverlayFigures() As List(Of vdFigure)
        ' The Finally resets _overlay even if drawing throws, so later paints draw again instead
        ' of collecting.
        _overlay = New List(Of vdFigure)
        Try
            DrawOverlay(Nothing) ' collects the overlay figures without painting
            Return _overlay
        Finally
            _overlay = Nothing
        End Try
    End Function

    Private Sub _ActiveDoc_OnDrawAfter(ByVal sender As Object, ByVal render As vdRender) Handles _ActiveDoc.OnDrawAfter
        DrawOverlay(render)
    End Sub

    ' Horizontal line at the selected circuit's actual disconnection time at earth fault.
    Private Sub DrawEarthFaultLine(ByVal render As vdRender)
        ' Drawn only when the toggle is checked, the curve type is LV, and the selected circuit's
        ' time is at least 0.01.
        If Not _PDViewer.ToolStripButtonShowTEf.Checked OrElse Me.CurveType <> CurveInstance.EnumCurveTypes.LV_Curve _
                OrElse SelectedCircuit Is Nothing OrElse SelectedCircuit.pdActualTimeAtEarthFault < 0.01 Then Return
        ' Spans the x range from minX to maxX at the disconnection time.
        Dim lEarthFault As New vdLine(ActiveDoc, GetGpointFromCurvePoint(minX, SelectedCircuit.pdActualTimeAtEarthFault), GetGpointFromCurvePoint(maxX, SelectedCircuit.pdActualTimeAtEarthFault))
        lEarthFault.HighLight = True
        lEarthFault.PenColor.SystemColor = Color.DarkGray

        DrawMark(lEarthFault, render)
        ' The time, rounded to two decimals, is right-justified 1.25 left of and 0.75 below the
        ' line's start.
        Dim am As New vdText(ActiveDoc, Math.Round(SelectedCircuit.pdActualTimeAtEarthFault, 2), GetGpointFromCurvePoint(minX, SelectedCircuit.pdActualTimeAtEarthFault), DeltaTHead)
        am.InsertionPoint.x -= 1.25
        am.InsertionPoint.y -= 0.75
        am.PenColor.SystemColor = Color.DarkGray
        am.HorJustify = VdConstHorJust.VdTextHorRight
        am.Update()

        DrawMark(am, render)
    End Sub

#End Region

End Class
