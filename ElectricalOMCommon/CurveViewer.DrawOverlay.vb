' Builds the annotation layer drawn over the curves on each repaint. It covers the
' manual-selectivity legend symbols, inrush and overload marks, transformer inrush points, the
' base-voltage label, ZSI brackets between neighbouring legend entries, grading margins, a
' fault-level line and the on-screen highlights. Almost every figure is created fresh for the pass
' and handed to DrawMark together with the same render. Which blocks run depends on CurveType,
' ManualSelectivity, toolbar state and render.Display: screen highlights are skipped when printing
' or under the magnifier, and printing gets the watermark instead. Several shared objects (a
' legend box, the active setting's hatch, the device's selected setting index) are changed for one
' draw and then restored before the method returns.
Imports System.Math
Imports MiviTro.Geometry
Imports MiviTro.Professional.Constants
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Render

Partial Public Class CurveViewer


    Private Sub DrawOverlay(render As vdRender)


        ' Emptied before anything else is drawn, so entries from the previous repaint cannot carry
        ' over into DrawCurveNumbers further down.
        Me._curve_number_areas.Clear()

        DrawStudyFrame(render)

        DrawCircuitWithoutDevice(render)
        If Me.ManualSelectivity AndAlso Me.logScale IsNot Nothing Then
            ' The column joins are anchored at the top-right corner (Max) of the log scale's
            ' bounding box, the same anchor that the legend entries below are offset from.
            Me.DrawManualLegendColumnJoins(render, New Box(Me.logScale.BoundingBox).Max)
        End If

        If Me.ManualSelectivity AndAlso Me.SelectivityItemsToDraw IsNot Nothing Then

            For Each item In Me.SelectivityItemsToDraw
                ' Cloned so the in-place offsets and the symbol adjustments below change only this
                ' entry's own point. The entry's slot comes from its position in ActiveDevs, not
                ' from its position in SelectivityItemsToDraw.
                Dim center = New Box(Me.logScale.BoundingBox).Max.Clone
                Dim index = Me.ActiveDevs.IndexOf(item)
                center += Me.ManualLegendOffset(index)
                Dim t As vdMText = New vdMText(Me.ActiveDoc, item.Description, center, 1.25)
                t.BackgroundMaskBorder = True
                t.BackGroundMaskBorderColor.SystemColor = Color.Black
                t.BackGroundMaskColor.SystemColor = Color.WhiteSmoke
                t.BackGroundMaskColor.AlphaBlending = 200
                t.BackGroundMask = True
                t.BackGroundMaskOffset = 0.5
                DrawMark(t, render)

                ' Symbols sit 6 units left of the text centre. The grid symbol is a circle of
                ' radius 2.5 with a vertical line above it. With center.y = c after the 1.15
                ' shift, that line runs from c + 13.6 (2.75 + 2.5 + 3.35 + 5) to c + 17.35 (2.5 +
                ' 3.35 + 11.5).
                If TypeOf item Is SelectivityItemGrid Then
                    center.x -= 6
                    center.y -= 1.15
                    Dim symbolCircle = New vdCircle(Me.ActiveDoc, center, 2.5)
                    DrawMark(symbolCircle, render)
                    Dim symbolLine = New vdLine(Me.ActiveDoc, New gPoint(center.x, center.y + 2.75 + 2.5 + 3.35 + 5, 0), New gPoint(center.x, center.y + 2.5 + 3.35 + 11.5, 0))
                    DrawMark(symbolLine, render)
                ElseIf TypeOf item Is SelectivityItemTransformer Then
                    center.x -= 6
                    center.y += -1
                    Dim swcircle = New vdCircle(Me.ActiveDoc, center, 1.15)
                    DrawMark(swcircle, render)

                    center.y -= Me.DeltaTHead
                    Dim swcircle1 = New vdCircle(Me.ActiveDoc, center, 1.15)
                    DrawMark(swcircle1, render)

                    Dim symbolLine = New vdLine(Me.ActiveDoc, New gPoint(center.x, center.y + 2.75 + 4, 0), New gPoint(center.x, center.y + 2.5 + 3.35 + 10.5, 0))
                    DrawMark(symbolLine, render)
                ElseIf TypeOf item Is SelectivityItemInrushCurve Then
                    center.x -= 6
                    center.y -= 0.75
                    Dim symbolCircle = New vdCircle(Me.ActiveDoc, center, Me.DeltaTHead)
                    DrawMark(symbolCircle, render)
                End If
                ' Every non-grid item gets a short stub from center.y + 2.75 to center.y + 5.85
                ' measured from the centre as it now stands. For an item of none of the three
                ' types, that is still the text centre.
                If Not TypeOf item Is SelectivityItemGrid Then
                    Dim symbolLine = New vdLine(Me.ActiveDoc, New gPoint(center.x, center.y + 2.75, 0), New gPoint(center.x, center.y + 2.5 + 3.35, 0))
                    DrawMark(symbolLine, render)
                End If
            Next
        End If


        ' The motor and extra inrush curves and their step marks are drawn only while the motor's
        ' max curve is visible. The overload block is checked on its own.
        If CurveType = CurveViewer.CurveInstance.EnumCurveTypes.Inrush Then


            If MotorCurve IsNot Nothing AndAlso MotorCurve.PolylineMaxCurve.visibility = vdFigure.VisibilityEnum.Visible Then

                DrawMark(MotorCurve.PolylineMaxCurve, render)
                For Each c As TimeAmparesCurve In MoreInrushCurves
                    DrawMark(c.PolylineMaxCurve, render)
                Next
                For Each i In Me.InrushStepMarks
                    DrawMark(i, render)
                Next

            End If

            ' The band is recut before it is drawn, so a changed cut shows up in this same pass
            ' rather than on the next repaint.
            If Me.OverloadCutChanged Then
                RecutOverloadBand(True)
            End If

            If OverloadCurve IsNot Nothing AndAlso OverloadCurve.PolylineMaxCurve.visibility = vdFigure.VisibilityEnum.Visible Then
                ' The band is drawn before the max and min curves so that the curves sit on top of
                ' it.
                If Me._overload_band IsNot Nothing Then
                    DrawMark(Me._overload_band, render)
                End If
                DrawMark(OverloadCurve.PolylineMaxCurve, render)
                DrawMark(OverloadCurve.PolylineMinCurve, render)
                If Me.ManualSelectivity Then
                    ' In manual selectivity the label goes at the top of the min curve, shifted by
                    ' (0.5, -2.5), and takes the max curve's pen colour.
                    Dim p = CurveTopPoint(OverloadCurve.PolylineMinCurve)
                    Dim TextOverload = New vdText(Me.ActiveDoc, OverloadCurve.Description, p + New gPoint(0.5, -2.5), 1.25)
                    TextOverload.PenColor.SystemColor = OverloadCurve.PolylineMaxCurve.PenColor.SystemColor
                    DrawMark(TextOverload, render)
                End If
            End If
        End If

        ' The transformer inrush circle, point and optional text appear only while the
        ' show-Tx-point toolbar button is checked.
        If TxInrush IsNot Nothing AndAlso _PDViewer.ToolStripButtonShowTxPoint.Checked Then
            DrawMark(TxInrushCircle, render)
            DrawMark(TxInrush, render)
            If drawInrushTxt Then
                DrawMark(TxInrushTxt, render)
            End If
        End If

        DrawCurveNumbers(render)


        If Me.ManualSelectivity AndAlso Me.BaseVolts IsNot Nothing Then


            ' Each entry holds at least two figures. The third is drawn only when ActiveCurveType
            ' is not Inrush.
            If Me.TxInrushes IsNot Nothing AndAlso Me.TxInrushes.Count > 0 AndAlso Me._PDViewer.ToolStripButtonShowTxPoint.Checked Then
                For Each f In Me.TxInrushes
                    DrawMark(f(0), render)
                    DrawMark(f(1), render)
                    If Me.ActiveCurveType <> CurveInstance.EnumCurveTypes.Inrush Then
                        DrawMark(f(2), render)
                    End If
                Next
            End If
            ' The log scale's box is taken back through the inverse of its ECS matrix before the
            ' label is placed. The label sits 12 units right of the box's horizontal midpoint and
            ' 0.5 above its bottom edge.
            Dim areaBox = New Box(Me.logScale.BoundingBox)
            areaBox.TransformBy(Me.logScale.ECSMatrix.GetInvertion)
            Dim center = areaBox.Min
            center.x = areaBox.MidPoint.x - 0 + 12
            center.y += 0.5
            Dim baseVdText = New vdText(Me.ActiveDoc, $"(@{Me.BaseVolts})", center, Me.DeltaTHead)

            DrawMark(baseVdText, render)
        End If


        ' Walks the instances from last to second, pairing each with the one before it. With fewer
        ' than two instances the loop body never runs.
        For i = Me.CurveInstances.Count - 1 To 1 Step -1
            Dim curve = Me.CurveInstances(i)
            Dim curve1 = Me.CurveInstances(i - 1)
            If curve.LegendShape.SymbolPd IsNot Nothing AndAlso curve1.LegendShape.SymbolPd IsNot Nothing AndAlso TypeOf curve.Element Is element Then
                Dim el As element = curve.Element
                ' Both legend symbols must exist, the later instance must be ZSI, and the device
                ' pair must pass AllowZSIBetweenDevices, with the earlier instance's device given
                ' first.
                If curve.ZSI AndAlso DeviceIn.AllowZSIBetweenDevices(curve1.DeviceIn, curve.DeviceIn) Then
                    Dim legendBox = New Box(curve.LegendShape.SymbolPd.BoundingBox)
                    legendBox.TransformBy(curve.LegendShape.ECSMatrix)
                    Dim legendBox1 = New Box(curve1.LegendShape.SymbolPd.BoundingBox)
                    legendBox1.TransformBy(curve1.LegendShape.ECSMatrix)

                    ' Four points form a bracket open to the right. They run along the top edge of
                    ' the first legend, down a vertical at minx, then along the top edge of the
                    ' second legend. minx is 1 left of the leftmost upper-left corner and maxx is
                    ' 0.5 past the rightmost right edge.
                    Dim ptz = New Vertexes
                    Dim minx = Min(legendBox.UpperLeft.x, legendBox1.UpperLeft.x) - 1
                    Dim maxx = Max(legendBox.Max.x, legendBox1.Max.x) + 0.5
                    ptz.Add(New gPoint(maxx, legendBox.UpperLeft.y))
                    ptz.Add(New gPoint(minx, legendBox.UpperLeft.y))
                    ptz.Add(New gPoint(minx, legendBox1.UpperLeft.y))
                    ptz.Add(New gPoint(maxx, legendBox1.UpperLeft.y))
                    Dim zsiLine = New vdPolyline(Me.ActiveDoc, ptz)
                    zsiLine.PenColor.SystemColor = Color.Green
                    zsiLine.PenWidth = 0.1
                    zsiLine.HighLight = True
                    DrawMark(zsiLine, render)

                    ' Each end dot starts on its bracket end point and is then pulled DeltaTHead
                    ' left of maxx, keeping the y of its end.
                    Dim firstDot = New vdCircle(Me.ActiveDoc, zsiLine.VertexList(0).AsgPoint(), 1)
                    firstDot.Center.x = maxx - Me.DeltaTHead
                    firstDot.HatchProperties = New vdHatchProperties(VdConstFill.VdFillModeSolid)
                    firstDot.HatchProperties.FillColor.SystemColor = Color.Green
                    DrawMark(firstDot, render)

                    Dim lastDot = New vdCircle(Me.ActiveDoc, zsiLine.VertexList.Last.AsgPoint(), 1)
                    lastDot.Center.x = maxx - Me.DeltaTHead
                    lastDot.HatchProperties = New vdHatchProperties(VdConstFill.VdFillModeSolid)
                    lastDot.HatchProperties.FillColor.SystemColor = Color.Green
                    DrawMark(lastDot, render)


                    ' The label keeps the bracket's vertical midpoint, but its x is moved to minx
                    ' and centred, so it sits across the vertical stroke. The white mask hides the
                    ' stroke behind the text.
                    Dim zsiText = New vdText(Me.ActiveDoc, "ZSI", zsiLine.BoundingBox.MidPoint, Me.DeltaTHead)
                    zsiText.InsertionPoint.x = minx
                    zsiText.HorJustify = VdConstHorJust.VdTextHorCenter
                    zsiText.BackGroundMaskOffset = 0.2
                    zsiText.BackgroundMaskBorder = True
                    zsiText.BackGroundMaskBorderColor.SystemColor = Color.Green
                    zsiText.BackGroundMask = True
                    zsiText.BackGroundMaskColor.SystemColor = Color.White
                    DrawMark(zsiText, render)
                End If
            End If
        Next

        DrawTxDamage(render)
        DrawMarks(render)

        ' Screen-only highlights are drawn when there is a render, it is not printing and the
        ' magnifier is not active. Printing or magnifier passes go to the watermark branch, and a
        ' Nothing render only gets the earth fault line.
        If render IsNot Nothing AndAlso render.Display <> vdRender.DisplayMode.PRINT_MAX AndAlso Not Me.UnderMagnifier Then
            Dim hld As CurveInstance = Nothing
            If Me._higlightDeviceLegend IsNot Nothing Then
                hld = Me._higlightDeviceLegend.CurveInstance
            End If

            If CurveType = CurveViewer.CurveInstance.EnumCurveTypes.TimeAmps Then
                ' For a stand-alone viewer the highlight is drawn only when more than one curve is
                ' present.
                If Not Me.StandAlone OrElse Me.CurveInstances.Count > 1 Then
                    If hld IsNot Nothing Then
                        ' Every visible figure of the highlighted curve is retraced in lime at pen
                        ' width 0.3. The Push here must stay paired with the Pop below, or the pen
                        ' style leaks into later drawing.
                        render.PushPenstyle(Color.Lime, 0.3)
                        If hld.FigureMax IsNot Nothing AndAlso hld.FigureMax.visibility = vdFigure.VisibilityEnum.Visible Then
                            render.DrawPLine(Nothing, hld.FigureMax.GetSamplePoints())
                        End If
                        If hld.FigureMin IsNot Nothing AndAlso hld.FigureMin.visibility = vdFigure.VisibilityEnum.Visible Then
                            render.DrawPLine(Nothing, hld.FigureMin.GetSamplePoints())
                        End If
                        If hld.FigureWithHatch IsNot Nothing AndAlso hld.FigureWithHatch.visibility = vdFigure.VisibilityEnum.Visible Then
                            render.DrawPLine(Nothing, hld.FigureWithHatch.GetSamplePoints())
                        End If
                        If hld.FigureEarthMax IsNot Nothing AndAlso hld.FigureEarthMax.visibility = vdFigure.VisibilityEnum.Visible Then
                            render.DrawPLine(Nothing, hld.FigureEarthMax.GetSamplePoints())
                        End If
                        If hld.FigureEarthMin IsNot Nothing AndAlso hld.FigureEarthMin.visibility = vdFigure.VisibilityEnum.Visible Then
                            render.DrawPLine(Nothing, hld.FigureEarthMin.GetSamplePoints())
                        End If
                        If hld.FigureEarthWithHatch IsNot Nothing AndAlso hld.FigureEarthWithHatch.visibility = vdFigure.VisibilityEnum.Visible Then
                            render.DrawPLine(Nothing, hld.FigureEarthWithHatch.GetSamplePoints())
                        End If
                        render.PopPenstyle()

                        If hld.LegendShape.Box IsNot Nothing Then
                            ' The legend box is turned lime for one draw and then set back to the
                            ' curve's own colour (hld.Color), not to a saved value. Update is
                            ' called after each change so the drawn box picks up the colour.
                            hld.LegendShape.Box.PenColor.SystemColor = Color.Lime
                            hld.LegendShape.Box.Update()
                            hld.LegendShape.Draw(render)
                            hld.LegendShape.Box.PenColor.SystemColor = hld.Color
                            hld.LegendShape.Box.Update()
                        End If
                    End If

                End If
            End If

            If CurveType = CurveInstance.EnumCurveTypes.TimeAmps And CurveType = CurveInstance.EnumCurveTypes.TimeAmps Then
                If Me._ActiveSetting IsNot Nothing Then
                    ' The original fill colour is saved so that the yellow used for this single
                    ' draw can be put back afterwards.
                    Dim col = Me._ActiveSetting.HatchProperties.FillColor.SystemColor
                    Me._ActiveSetting.HatchProperties.FillColor.SystemColor = Color.Yellow
                    Me._ActiveSetting.Update()
                    Me._ActiveSetting.Draw(render)
                    Me._ActiveSetting.HatchProperties.FillColor.SystemColor = col
                    Me._ActiveSetting.Update()
                    ' The setting and its curve instance are stored as extended properties on the
                    ' active setting figure, and the code expects both to be present.
                    Dim settings As DeviceIn.DeviceSetting = Me._ActiveSetting.XProperties.FindName("Setting").PropValue
                    Dim cui As CurveViewer.CurveInstance = Me._ActiveSetting.XProperties.FindName("CurveInstance").PropValue
                    Dim dc = cui.CurveDC
                    Dim parallelFactor = cui.CurveParallel

                    Dim m = 1.0

                    Dim parallelSwitches = cui.CurveParallelSwitches

                    Dim selindex = settings.SelectedSettingIndex

                    Dim maxsel = settings.SettingValues.Count - 1

                    Dim step1 = 1

                    ' At most about 20 alternative curves are drawn. With 45 values, maxsel = 44
                    ' and 44 / 20 = 2.2, which is stored in the Integer step as 2. k then runs 0,
                    ' 2, …, 44, giving 23 curves, minus the current one.
                    If maxsel > 20 Then
                        step1 = maxsel / 20
                    End If
                    For k = 0 To maxsel Step step1
                        ' GetPolyline reads the device's selected setting index, so each
                        ' alternative is produced by temporarily selecting setting k.
                        settings.SelectedSettingIndex = k
                        If k <> selindex Then
                            Dim poly = cui.GetPolyline(CurveInstance.EnumCurveTypes.TimeAmps, dc, parallelFactor * m, False, cui.VoltageStep, parallelSwitches, Me.ARC_Flash_Mode AndAlso cui.Element Is Me.SelectedCircuit)
                            If poly IsNot Nothing Then
                                poly.PenWidth = 0.1
                                poly.PenColor.SystemColor = Color.Lime
                                poly.Update()
                                ' Polylines whose bounding box is NaN, empty or infinite are
                                ' skipped so that a degenerate setting draws nothing.
                                If Not poly.BoundingBox.IsNaN AndAlso Not poly.BoundingBox.IsEmpty AndAlso Not poly.BoundingBox.IsInfinity Then
                                    DrawMark(poly, render)
                                End If
                            End If
                        End If

                    Next
                    ' The user's selection has to be put back before the current curve is rebuilt.
                    ' Otherwise the device would keep the last alternative from the loop.
                    settings.SelectedSettingIndex = selindex
                    ' The current setting is redrawn thick (0.5) in fuchsia directly on render, on
                    ' top of the lime alternatives.
                    Dim poly1 = cui.GetPolyline(CurveInstance.EnumCurveTypes.TimeAmps, dc, parallelFactor * m, False, cui.VoltageStep, parallelSwitches, Me.ARC_Flash_Mode AndAlso cui.Element Is Me.SelectedCircuit)
                    If poly1 IsNot Nothing Then
                        poly1.PenColor.SystemColor = Color.Fuchsia
                        poly1.PenWidth = 0.5
                        poly1.Update()
                        If Not poly1.BoundingBox.IsNaN AndAlso Not poly1.BoundingBox.IsEmpty AndAlso Not poly1.BoundingBox.IsInfinity Then
                            poly1.Draw(render)
                        End If
                    End If
                End If
            End If

            If Me.ActiveLine IsNot Nothing Then
                ' A clone is recoloured so the original line keeps its own pen colour. Its label
                ' is placed at the mouse position, mapped from screen to control to document
                ' coordinates.
                Dim t As vdFigure = Me.ActiveLine.Clone(Me.ActiveDoc)
                t.PenColor.SystemColor = Color.Lime
                DrawMark(t, render)
                Dim et As New vdText(Me.ActiveDoc, Me.ActiveLine.Label, Me.ActiveDoc.CursorPos(Me.BaseControl.PointToClient(Cursor.Position)), DeltaTHead)

                et.PenColor.SystemColor = Color.Black

                DrawMark(et, render)
            End If

            If CurveType = CurveInstance.EnumCurveTypes.Letthrough OrElse CurveType = CurveInstance.EnumCurveTypes.Inrush Then
                If Me.ActiveCableLine IsNot Nothing Then
                    Dim t As vdFigure = Me.ActiveCableLine.Clone(Me.ActiveDoc)
                    t.PenColor.SystemColor = Color.Lime
                    DrawMark(t, render)
                    Dim et As vdText
                    If CurveType = CurveInstance.EnumCurveTypes.Letthrough Then
                        et = New vdText(Me.ActiveDoc, Me.ActiveCableLine.Label, Me.ActiveDoc.CursorPos(Me.BaseControl.PointToClient(Cursor.Position)), DeltaTHead)
                    Else
                        et = New vdText(Me.ActiveDoc, Me.ActiveCableLine.Label, Me.ActiveDoc.CursorPos(Me.BaseControl.PointToClient(Cursor.Position)), DeltaTHead)
                    End If

                    et.PenColor.SystemColor = Color.Black

                    DrawMark(et, render)
                End If
            End If

            DrawEarthFaultLine(render)
        ElseIf render Is Nothing Then
            DrawEarthFaultLine(render)
        Else
            ' When printing or under the magnifier, a non-empty report watermark is centred on the
            ' model's bounding box. It is rotated 45° (PI / 4) and drawn red, with height equal to
            ' the box height divided by ManualLegendIndent.
            If _PDViewer._main IsNot Nothing AndAlso _PDViewer._main.Reportview1.Watermark IsNot Nothing AndAlso _PDViewer._main.Reportview1.Watermark.Length > 0 Then
                Dim modelBox = Me.ActiveDoc.Model.Entities.GetBoundingBox(True, True)
                Dim txt As New vdText(ActiveDoc, _PDViewer._main.Reportview1.Watermark, modelBox.MidPoint, modelBox.Height / Me.ManualLegendIndent)
                txt.HorJustify = VdConstHorJust.VdTextHorCenter
                txt.Rotation = PI / 4
                txt.PenColor.SystemColor = Color.Red
                txt.Update()
                txt.Draw(render)
            End If
        End If


        If CurveType = CurveInstance.EnumCurveTypes.TimeAmps AndAlso ActiveDevs IsNot Nothing _
            AndAlso ActiveDevs.Count > 0 AndAlso TypeOf ActiveDevs.Item(0) Is supply AndAlso ActiveDevs.Count <= 2 Then
            Dim supply As supply = ActiveDevs.Item(0)
            ' A duration under 0.01 or a multiplier of 0 or less means there is no inrush point to
            ' plot.
            If SupplyInrushDuration(supply) >= 0.01 AndAlso SupplyInrushMult(supply) > 0 AndAlso _PDViewer.ToolStripButtonShowTxPoint.Checked Then


                Dim f As New vdPoint(Me.ActiveDoc)
                ' The point sits at (inrush current, inrush duration) on the time-current axes. A
                ' grey, semi-transparent filled circle of radius 1 marks it.
                f.InsertionPoint = TimeAmparesCurve.GetGpointFromCurvePoint(SupplyInrushCurrent(supply, ActiveDevs.Count = 1), SupplyInrushDuration(supply))
                f.Label = $"{supply.Text} Inrush"
                f.PenWidth = 0.1
                DrawMark(f, render)
                Dim circle = New vdCircle(Me.ActiveDoc)
                circle.Center = f.InsertionPoint
                circle.Radius = 1.0
                circle.PenWidth = 0.1
                circle.HatchProperties = New vdHatchProperties(VdConstFill.VdFillModeSolid)
                circle.HatchProperties.FillColor.SystemColor = Color.DarkGray
                circle.HatchProperties.Solid2dTransparency = 150

                DrawMark(circle, render)
            End If
        End If

        ' Grading margins are shown only for combo indexes of 2 or lower, which includes -1 when
        ' nothing is selected. The margin list and the label can each be Nothing and are then
        ' skipped.
        If CurveType = CurveInstance.EnumCurveTypes.TimeAmps AndAlso _PDViewer.ToolStripComboBoxCurves.SelectedIndex <= 2 Then
            Dim grandingMargins = Me.getGrandingMargin
            If grandingMargins IsNot Nothing Then
                For Each f In grandingMargins
                    DrawMark(f, render)
                Next
            End If
            Dim grandingText = Me.GradingMarginLabel()
            If grandingText IsNot Nothing Then
                DrawMark(grandingText, render)
            End If
        End If

        ' A vertical red dashed line at the plotted fault current, spanning the whole time range
        ' from maxY to minY.
        If CurveType = CurveInstance.EnumCurveTypes.TimeAmps AndAlso plotFaultLevel > 0 Then
            Dim I = plotFaultLevel
            Dim ln As New vdLine(Me.ActiveDoc, GetGpointFromCurvePoint(I, maxY), GetGpointFromCurvePoint(I, minY))
            ln.PenColor.SystemColor = Color.Red
            ln.PenWidth = 0.5
            ln.LineTypeScale = 3
            ln.LineType = Me.ActiveDoc.LineTypes.FindName("HIDDEN")
            DrawMark(ln, render)
        End If

        ' The closest-point marker is drawn only on screen, with no overlay and no active setting,
        ' and only while the marker itself is visible.
        If render IsNot Nothing AndAlso _overlay Is Nothing AndAlso render.Display <> vdRender.DisplayMode.PRINT_MAX AndAlso _ClosestPoint IsNot Nothing AndAlso _ActiveSetting Is Nothing AndAlso _ClosestPoint.visibility = vdFigure.VisibilityEnum.Visible Then


            DrawCurvePoint(render)
        End If

    End Sub

End Class
