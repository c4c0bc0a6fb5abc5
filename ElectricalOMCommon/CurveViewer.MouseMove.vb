' Draws the grading margin between two protective-device curves and handles mouse movement over
' the curve drawing. getGrandingMargin picks an upstream and a downstream curve instance, cuts
' both with a vertical line at the grading point, and turns the two drawing heights into times on
' the logarithmic axes. It returns the figures that show the margin, or Nothing. The mouse-move
' handler writes GMPoint while grading-margin mode is on, and getGrandingMargin reads it first.
' Otherwise the handler keeps the hover state (active line, cable line, setting, device, legend
' and snapped closest point), drags device settings with the left button, writes the readout text,
' then redraws at most once and sets the cursor.
Option Explicit On
Option Strict On
Imports System.Collections.Generic
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Geometry
Imports MiviTro.Render
Imports MiviTro.Serialize
Imports MiviTro

Imports MiviTro.Professional.Constants
Imports CustomVDFObjects
Imports DevExpress.XtraExport
Imports MiviTro.Graphics
Imports MiviTro.Professional.vdCollections
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text
Imports SharedForms
Imports DevExpress.XtraEditors.ButtonPanel

Partial Public Class CurveViewer

    ''' <summary>
    ''' Returns Nothing when there is no grading point, fewer than two curves, an incomplete manual
    ''' selection, no downstream curve, no hit on the upstream curve, or a rounded margin of zero or
    ''' less. Otherwise returns five figures, all labelled "GM_": the vertical margin line, two
    ''' arrowheads, the text, and a leader line.
    ''' </summary>
    Public Function getGrandingMargin() As List(Of MiviTro.Professional.vdPrimaries.vdFigure)

        ' The live point set by the mouse-move handler wins, and GM.GMPointSAVED is the fallback,
        ' so a saved margin still draws when the mouse is not over the grid in grading mode.
        Dim pointGM As gPoint = Nothing
        If Not GMPoint Is Nothing Then
            pointGM = GMPoint
        Else
            If Not GM Is Nothing Then
                pointGM = GM.GMPointSAVED
            End If
        End If

        ' By default the second-to-last curve instance is upstream and the last one is downstream;
        ' the branches below may replace either one.
        If Not pointGM Is Nothing AndAlso CurveInstances.Count > 1 Then
            Dim curveInstance As CurveInstance = CurveInstances(CurveInstances.Count - 2)
            Dim nextInstance As CurveInstance = CurveInstances(CurveInstances.Count - 1)

            ' Current at the grading x, shown in the text as amperes and copied to GM.I.
            Dim I As Double

            If ManualSelectivity Then
                If Not SelectedDeviceForGM Is Nothing Then
                    If Not SelectedDeviceForGM._upstream_devise_for_GM Is Nothing Then
                        Dim i3 As Integer = 0

                        ' The selected device becomes the downstream curve and its
                        ' _upstream_devise_for_GM the upstream one. The search stops once both
                        ' are found, and if either is missing no margin is drawn.
                        For Each curveInstance1 As CurveInstance In CurveInstances
                            ' i3 is a bit set: 1 means the downstream device was found and 2 means
                            ' the upstream one was, so 3 means both are found.
                            If i3 = 3 Then Exit For

                            If curveInstance1.Element Is SelectedDeviceForGM Then
                                nextInstance = curveInstance1
                                i3 = i3 Or 1
                            ElseIf curveInstance1.Element Is SelectedDeviceForGM._upstream_devise_for_GM Then
                                curveInstance = curveInstance1
                                i3 = i3 Or 2
                            End If
                        Next


                        If i3 < 3 Then
                            Return Nothing
                        End If
                    Else
                        Return Nothing
                    End If
                Else
                    Return Nothing
                End If
            Else


                ' Automatic mode outside the earth view (combo index 2) when the last instance has
                ' no maximum curve. It searches backwards for an earlier instance of the same
                ' element that has one, and uses that as downstream. The upstream then becomes the
                ' newest instance of a different element that has a maximum curve. Example:
                ' [A(max), B(max), B(no max)] gives downstream index 1 and upstream index 0. If no
                ' same-element match is found, nextInstance keeps its Nothing maximum and the
                ' check on c returns Nothing further down.
                If Me.PDViewer.ToolStripComboBoxCurves.SelectedIndex <> 2 AndAlso IsNothing(nextInstance.FigureMax) Then
                    For i1 As Integer = CurveInstances.Count - 2 To 0 Step -1
                        If CurveInstances(i1).Element Is nextInstance.Element AndAlso Not CurveInstances(i1).FigureMax Is Nothing Then
                            nextInstance = CurveInstances(i1)
                            curveInstance = Nothing
                            For i2 As Integer = CurveInstances.Count - 2 To 0 Step -1
                                If CurveInstances(i2).Element IsNot nextInstance.Element AndAlso
                                            Not CurveInstances(i2).FigureMax Is Nothing Then
                                    curveInstance = CurveInstances(i2)
                                    Exit For
                                End If
                            Next
                            If Not curveInstance Is Nothing Then
                                Exit For
                            End If
                            ' A downstream match was found but no other element has a maximum
                            ' curve, so there is nothing to grade against.
                            Return Nothing
                        End If
                    Next
                End If


            End If

            ' With a fixed margin, the cursor x is replaced by the x that GetGpointFromCurvePoint
            ' gives for GM.FkA * 1000. The change is made on a new gPoint built from pointGM.
            If Not GM Is Nothing AndAlso GM.Fixed Then
                pointGM = New gPoint(pointGM)
                pointGM.x = Me.GetGpointFromCurvePoint(GM.FkA * 1000, 0.01).x
            End If

            ' Inverse of the log axis: each WidthP / xFactor drawing units along x span one power
            ' of ManualLegendIndent, starting at minX. Example: with ManualLegendIndent 10, WidthP
            ' / xFactor = 20, minX = 1 and x = 40, I = 10 ^ 2 * 1 = 100.
            I = (ManualLegendIndent ^ (pointGM.x * 1 / (WidthP / xFactor))) * minX


            ' The upstream device is read from its minimum curve when present, otherwise its
            ' maximum. The downstream device is always read from its maximum, and without one
            ' (an RCD has none) no margin is drawn. Earth mode uses the earth curves instead, and
            ' without a downstream earth maximum no margin is drawn.
            Dim cmax As vdPolyline = If(Not curveInstance.FigureMin Is Nothing, curveInstance.FigureMin, curveInstance.FigureMax)

            ' In the earth view the earth curves replace the upstream curves, with the same
            ' min-before-max preference. This happens only if the upstream device has an earth
            ' maximum; otherwise its phase curve stays.
            If Me.PDViewer.ToolStripComboBoxCurves.SelectedIndex = 2 AndAlso Not curveInstance.FigureEarthMax Is Nothing Then

                cmax = If(Not curveInstance.FigureEarthMin Is Nothing, curveInstance.FigureEarthMin, curveInstance.FigureEarthMax)
            End If

            Dim c As vdPolyline = nextInstance.FigureMax

            If Me.PDViewer.ToolStripComboBoxCurves.SelectedIndex = 2 Then
                If Not nextInstance.FigureEarthMax Is Nothing Then
                    c = nextInstance.FigureEarthMax

                Else
                    Return Nothing
                End If
            End If
            If c Is Nothing Then Return Nothing

            ' A vertical line far past the plot in both directions, so any curve crossing the
            ' grading x is hit.
            Dim ln As New vdLine(Me.ActiveDoc, New gPoint(pointGM.x, -10000), New gPoint(pointGM.x, 10000))

            Dim pts As New gPoints
            If Not cmax Is Nothing Then
                cmax.IntersectWith(ln, VdConstInters.VdIntOnBothOperands, pts)
            End If


            ' Only the first hit on each curve is used. Without a hit on the upstream curve no
            ' margin is drawn. Without a hit on the downstream curve, pt2 keeps drawing height
            ' 0.01, just above the bottom of the axis.
            If pts.Count > 0 Then
                Dim pt1 As gPoint = CType(pts(0).Clone, gPoint)
                pts = New gPoints
                c.IntersectWith(ln, VdConstInters.VdIntOnBothOperands, pts)
                Dim pt2 As New gPoint(pointGM.x, 0.01)
                If pts.Count > 0 Then
                    pt2 = CType(pts(0).Clone, gPoint)
                End If
                ' Both ends are forced onto the grading x so the margin line is exactly vertical.
                pt2.x = pointGM.x
                pt1.x = pointGM.x


                ' Upstream time, from the same log mapping applied to y with HeightP / yFactor and
                ' minY.
                Dim tMax As Double = (ManualLegendIndent ^ (pt1.y * 1 / (HeightP / yFactor))) * minY

                Dim earthMode As Boolean = Me.PDViewer.ToolStripComboBoxCurves.SelectedIndex = 2 AndAlso Not curveInstance.FigureEarthMax Is Nothing
                ' When the upstream reading came from a minimum curve and gives 0.01 s or less, it
                ' is read again from the matching maximum curve at the same x. If the maximum
                ' curve gives no hit, the minimum-curve values are kept. earthMode repeats the
                ' test used when cmax was chosen, so the same phase or earth pair is used.
                If Not If(earthMode, curveInstance.FigureEarthMin, curveInstance.FigureMin) Is Nothing AndAlso tMax <= 0.01 Then
                    cmax = If(earthMode, curveInstance.FigureEarthMax, curveInstance.FigureMax)

                    pts = New gPoints
                    cmax.IntersectWith(ln, VdConstInters.VdIntOnBothOperands, pts)
                    If pts.Count > 0 Then
                        pt1 = CType(pts(0).Clone, gPoint)
                        pt1.x = pointGM.x
                        tMax = (ManualLegendIndent ^ (pt1.y * 1 / (HeightP / yFactor))) * minY
                    End If
                End If

                Dim tMin As Double = (ManualLegendIndent ^ (pt2.y * 1 / (HeightP / yFactor))) * minY

                ' The margin is rounded to two decimals before the sign test. Example: tMax 0.304
                ' and tMin 0.3 give 0.00, so nothing is drawn.
                Dim tdif As Double = Math.Round(tMax - tMin, 2)
                If tdif > 0 Then

                    ' The default labels are replaced by the device's own identifier only when
                    ' that identifier is enabled and not empty. For an element this needs
                    ' DeviceInOrigin NA; for a db it needs the Incomer origin and uses PDInID.
                    Dim nMax As String = "Upstream: "
                    Dim nMin As String = "Downstream: "

                    If TypeOf curveInstance.Element Is element AndAlso
                    curveInstance.DeviceInOrigin = CurveInstance.EnumDeviceInOrigin.NA Then
                        Dim el As element = CType(curveInstance.Element, element)
                        If el.PDIDUse AndAlso (Not el.PDID Is Nothing) AndAlso el.PDID.Length > 0 Then
                            nMax = el.PDID & ": "
                        End If

                    ElseIf TypeOf curveInstance.Element Is db AndAlso
                    curveInstance.DeviceInOrigin = CurveInstance.EnumDeviceInOrigin.Incomer Then
                        Dim el As db = CType(curveInstance.Element, db)
                        If el.PDInIDUse AndAlso (Not el.PDInID Is Nothing) AndAlso el.PDInID.Length > 0 Then
                            nMax = el.PDInID & ": "
                        End If

                    End If

                    If TypeOf nextInstance.Element Is element AndAlso
                nextInstance.DeviceInOrigin = CurveInstance.EnumDeviceInOrigin.NA Then
                        Dim el As element = CType(nextInstance.Element, element)
                        If el.PDIDUse AndAlso (Not el.PDID Is Nothing) AndAlso el.PDID.Length > 0 Then
                            nMin = el.PDID & ": "
                        End If

                    ElseIf TypeOf nextInstance.Element Is db AndAlso
                nextInstance.DeviceInOrigin = CurveInstance.EnumDeviceInOrigin.Incomer Then
                        Dim el As db = CType(nextInstance.Element, db)
                        If el.PDInIDUse AndAlso (Not el.PDInID Is Nothing) AndAlso el.PDInID.Length > 0 Then
                            nMin = el.PDInID & ": "
                        End If
                    End If

                    ' GM gets the margin and current only when a positive margin is drawn, so a
                    ' failed attempt leaves the previous values.
                    If Not GM Is Nothing Then
                        GM.T = tdif
                        GM.I = I
                    End If


                    ' The "GM_" label is shared by every margin figure, so they can be told apart
                    ' from the curve figures.
                    Dim ln0 As New vdLine(Me.ActiveDoc, pt1, pt2)
                    ln0.PenWidth = 0.2
                    ln0.Label = "GM_"

                    ' The text is centred horizontally on the margin line and vertically halfway
                    ' between pt1 and pt2, with four lines: title, margin and current, upstream
                    ' time, and downstream time.
                    Dim lMText As New vdMText(Me.ActiveDoc, "Grading Margin" & vbCrLf & CStr(tdif) & "sec @ " & CStr(Math.Round(I, 2)) & "A" & vbCrLf & nMax & CStr(Math.Round(tMax, 2)) & "sec" & vbCrLf & nMin & CStr(Math.Round(tMin, 2)) & "sec", New gPoint(pt1.x, pt1.y - ((pt1.y - pt2.y) / 2)), MarkTextHeight)
                    lMText.HorJustify = VdConstHorJust.VdTextHorCenter
                    lMText.VerJustify = VdConstVerJust.VdTextVerCen

                    lMText.BackgroundMaskBorder = True
                    lMText.BackGroundMask = True
                    lMText.BackGroundMaskColor.SystemColor = Color.White
                    lMText.BackGroundMaskOffset = 0.5
                    lMText.BackGroundMaskColor.AlphaBlending = 200
                    lMText.BackGroundMaskBorderColor.SystemColor = Color.DarkGray

                    lMText.Label = "GM_"

                    ' The text turns red only when a minimum is enabled, MinT is positive and the
                    ' margin falls below it. Example: MinT 0.3 and tdif 0.25 gives red.
                    If (Not GM Is Nothing AndAlso GM.EnableMin) AndAlso (GM.MinT > 0 AndAlso tdif < GM.MinT) Then
                        lMText.PenColor.SystemColor = Color.Red

                    End If
                    Dim tP = lMText.InsertionPoint
                    tP.x -= 25

                    ' Arrowhead with its tip on pt1 and wings 0.5 units below it.
                    Dim pGM As New Vertexes
                    pGM.Add(New gPoint(pt1.x - 0.5, pt1.y - 0.5))
                    pGM.Add(New gPoint(pt1.x, pt1.y))
                    pGM.Add(New gPoint(pt1.x + 0.5, pt1.y - 0.5))
                    Dim pl As New vdPolyline(Me.ActiveDoc, pGM)
                    pl.PenWidth = 0.2
                    pl.Label = "GM_"

                    ' Arrowhead with its tip on pt2 and wings 0.5 units above it. pt2.x equals
                    ' pt1.x here, so both heads share the same x.
                    Dim pGM2 As New Vertexes
                    pGM2.Add(New gPoint(pt1.x - 0.5, pt2.y + 0.5))
                    pGM2.Add(New gPoint(pt1.x, pt2.y))
                    pGM2.Add(New gPoint(pt2.x + 0.5, pt2.y + 0.5))
                    Dim pl2 As New vdPolyline(Me.ActiveDoc, pGM2)
                    pl2.PenWidth = 0.2
                    pl2.Label = "GM_"

                    ' Leader from the right edge of the text box, at its mid height, back to the
                    ' margin line's x.
                    Dim ln2 As New vdLine(ActiveDoc, New gPoint(lMText.BoundingBox.Max.x, lMText.BoundingBox.MidPoint.y), New gPoint(pt1.x, lMText.BoundingBox.MidPoint.y))
                    ln2.PenWidth = 0.1
                    ln2.Label = "GM_"

                    Return New List(Of vdFigure) From {ln0, pl,
                            pl2,
                            lMText, ln2}
                End If
            End If
        End If

        Return Nothing
    End Function


    ''' <summary>
    ''' Runs the hover and drag logic, then redraws once if any state changed and picks the cursor.
    ''' Each early exit and each GoTo skips the remaining state updates for that event.
    ''' </summary>
    Private Sub BaseControl_vdMouseMove(e As System.Windows.Forms.MouseEventArgs, ByRef cancel As Boolean) Handles BaseControl.vdMouseMove

        ' Middle-button moves and magnifier mode return at once without cancelling, so the
        ' control's default handling still runs.
        If e.Button = System.Windows.Forms.MouseButtons.Middle OrElse UnderMagnifier Then Exit Sub
        ' Study-frame and mark handling take precedence. If either consumes the move, the event is
        ' cancelled and nothing below runs.
        If StudyFrameMouseMove(e) Then
            cancel = True
            Exit Sub
        End If

        If MarksMouseMove(e) Then
            cancel = True
            Exit Sub
        End If


        Dim Redraw As Boolean = False
        ' Cursor position in drawing coordinates. Every distance test below uses it.
        Dim ptwcs As gPoint = ActiveDoc.CursorPos(e.Location)

        ' Grading-margin mode only follows the cursor. It stores a copy as GMPoint, focuses the
        ' control, redraws in full and returns before any hover logic.
        If Me.PDViewer.ToolStripButtonGrandingMargin.Checked AndAlso
            ActiveCurveType = CurveInstance.EnumCurveTypes.TimeAmps AndAlso
            CurveInstances.Count > 1 Then 'I need to see the previous figure in order to calculate the bounding box, therfoe I expect 2 figures in curveList


            If Not BaseControl.Focused Then
                BaseControl.Focus()
            End If
            GMPoint = CType(ptwcs.Clone, gPoint)
            ActiveDoc.Redraw(True)

            Exit Sub
        End If
        ' Leaving grading mode clears the live point, and asks for a redraw only if a point
        ' existed.
        If Not GMPoint Is Nothing Then
            Redraw = True
        End If
        GMPoint = Nothing


        ' Hit test order: the figure under the mouse, then the legend of the curve found at the
        ' cursor. A curve-point figure is then mapped to the log scale, so it gives a coordinate
        ' readout.
        Dim ent As vdFigure = ActiveDoc.Model.GetEntityFromPoint(e.Location, 1, True)

        Dim ci As CurveInstance = CurveNumberAt(ptwcs)

        If Not ci Is Nothing Then ent = ci.LegendShape
        If Not ent Is Nothing AndAlso IsCurvePointFigure(ent) Then
            ent = logScale
        End If

        ' Inside the plot rectangle (0..WidthP, 0..HeightP), an empty hit or a hit on a non-legend
        ' figure that the model does not contain falls back to the log scale.
        If Not logScale Is Nothing Then
            If ptwcs.x >= 0 AndAlso ptwcs.x <= WidthP AndAlso ptwcs.y >= 0 AndAlso ptwcs.y <= HeightP Then
                If ent Is Nothing OrElse (Not (TypeOf ent Is LegendShape) AndAlso Not ActiveDoc.Model.Entities.FindItem(ent)) Then
                    ent = logScale
                End If
            End If

        End If

        ' A "_hatch" polyline carries its bounding curves in the "min" and "max" XProperties. A
        ' boundary replaces the hatch only when it is more than 0.5 away, and the nearer
        ' qualifying one wins. Example: dmax 0.8 and dmin 0.6 give minL; dmax 0.3 and dmin 0.6
        ' give the hatch.
        If TypeOf ent Is vdPolyline Then
            Dim ply As vdPolyline = CType(ent, vdPolyline)
            If Not ply.HatchProperties Is Nothing AndAlso ply.Label = "_hatch" Then
                Dim minL As vdPolyline = CType(ply.XProperties("min"), MiviTro.Professional.vdFigures.vdPolyline)
                Dim maxL As vdPolyline = CType(ply.XProperties("max"), MiviTro.Professional.vdFigures.vdPolyline)
                If Not minL Is Nothing AndAlso Not maxL Is Nothing Then
                    Dim ptMin As gPoint = minL.getClosestPointTo(ptwcs)
                    Dim ptMax As gPoint = maxL.getClosestPointTo(ptwcs)
                    Dim dmin As Double = 0.0
                    Dim dmax As Double = 0.0
                    If Not ptMin Is Nothing Then
                        dmin = ptMin.Distance2D(ptwcs)
                    End If
                    If Not ptMax Is Nothing Then
                        dmax = ptMax.Distance2D(ptwcs)
                    End If

                    If dmax > 0 AndAlso dmax > 0.5 Then
                        ent = maxL
                    End If
                    If dmin > 0 AndAlso dmin > 0.5 Then
                        If dmin < dmax Then ent = minL
                    End If
                End If
            End If
        End If


        ' Both phase and earth time-current views count as time-amps for the checks below.
        Dim IsTimeAmps = (ActiveCurveType = CurveInstance.EnumCurveTypes.TimeAmps OrElse ActiveCurveType = CurveInstance.EnumCurveTypes.TimeAmpsEarth)
        ' Outside the time-amps views, the inrush text shows while the cursor is within 1 unit of
        ' its insertion point. A redraw is asked for only when it must appear or disappear.
        If Not IsTimeAmps AndAlso Not TxInrush Is Nothing AndAlso TxInrush.InsertionPoint.Distance2D(ptwcs) < 1 Then
            drawInrushTxt = True
            Redraw = True
        Else
            If drawInrushTxt Then
                drawInrushTxt = False
                Redraw = True
            End If
        End If

        ' Outside the time-amps views, a current marker line hit by the cursor becomes ActiveLine.
        ' Such a line has a label ending "kA" or starting "Ib =" or "Sizing Load =", or is one of
        ' the two Ief lines. A redraw follows only when it changes, and the jump skips the release
        ' check below.
        If Not IsTimeAmps AndAlso (TypeOf ent Is vdLine AndAlso (ent.Label.EndsWith("kA") OrElse ent.Label.StartsWith("Ib =") OrElse ent.Label.StartsWith("Sizing Load =")) OrElse ent Is Ief_armour_cpc OrElse ent Is Ief_sep_cpc) Then
            If ActiveLine Is ent Then
                GoTo NOP
            End If

            ActiveLine = ent
            Redraw = True
            GoTo NOP
        End If

        ' The active line is released once the cursor is more than 0.5 units from its closest
        ' point.
        If Not ActiveLine Is Nothing Then
            Dim pt = ActiveLine.getClosestPointTo(ptwcs)
            If Not pt Is Nothing AndAlso pt.Distance2D(ptwcs) > 0.5 Then
                Redraw = True
                ActiveLine = Nothing
            End If
        End If
NOP:


        ' The time-amps views drop any cable highlight. Otherwise one of the four cable or cpc
        ' lines under the cursor becomes ActiveCableLine, and a held one is released beyond 0.5
        ' units, like ActiveLine.
        If IsTimeAmps Then
            If Not ActiveCableLine Is Nothing Then
                ActiveCableLine = Nothing
                Redraw = True
            End If
        ElseIf TypeOf ent Is vdLine AndAlso ent Is cableLine Then
            If Not ActiveCableLine Is ent Then
                ActiveCableLine = CType(ent, vdLine)
                Redraw = True
            End If

        ElseIf TypeOf ent Is vdLine AndAlso ent Is cpcLine Then
            If Not ActiveCableLine Is ent Then
                ActiveCableLine = CType(ent, vdLine)
                Redraw = True
            End If
        ElseIf TypeOf ent Is vdLine AndAlso ent Is cpcLine_sep Then
            If Not ActiveCableLine Is ent Then
                ActiveCableLine = CType(ent, vdLine)
                Redraw = True
            End If

        ElseIf TypeOf ent Is vdLine AndAlso ent Is cpcLine_armour Then
            If Not ActiveCableLine Is ent Then
                ActiveCableLine = CType(ent, vdLine)
                Redraw = True
            End If
        ElseIf Not ActiveCableLine Is Nothing Then
            Dim pt = ActiveCableLine.getClosestPointTo(ptwcs)
            If Not pt Is Nothing AndAlso pt.Distance2D(ptwcs) > 0.5 Then
                Redraw = True
                ActiveCableLine = Nothing
            End If
        End If


        ' With nothing being dragged and the left button up, a visible figure labelled "s" becomes
        ' the active setting. Its insertion point becomes the drag anchor, and its owning curve
        ' instance becomes the active device.
        If _ActiveSetting Is Nothing AndAlso Not e.Button = System.Windows.Forms.MouseButtons.Left Then

            If Not ent Is Nothing AndAlso ent.Label = "s" AndAlso ent.visibility <> vdFigure.VisibilityEnum.Invisible Then

                ' Any failure reading the XProperties in this block is caught and ignored, so the
                ' selection below still happens.
                Try
                    Dim devS As DeviceIn.DeviceSetting = CType(CType(ent.XProperties.FindName("Setting"), vdXProperty).PropValue, DeviceIn.DeviceSetting)
                    Dim ciin As CurveInstance = CType(CType(ent.XProperties.FindName("CurveInstance"), vdXProperty).PropValue, CurveInstance)
                    If Not ARC_Flash_Mode OrElse _CurveInstances.Last IsNot ciin Then
                        If devS.SettingType = DeviceIn.DeviceSetting.SettingTypes.IARMS Then
                            For Each dsn In ciin.DeviceSettings
                                If dsn.Selected.SettingType = DeviceIn.DeviceSetting.SettingTypes.IC Then
                                    Exit For
                                End If
                            Next
                        End If
                    End If


                Catch ex As Exception

                End Try

                ActiveSetting = CType(ent, vdRect)
                prevLoc = _ActiveSetting.InsertionPoint

                ActiveDevice = CType(CType(_ActiveSetting.XProperties.FindName("CurveInstance"), vdXProperty).PropValue, CurveInstance)
                Redraw = True
            End If
        End If

        Dim writeCurrentDevice As Boolean = False

        ' Without the left button, the setting is released when the cursor moves more than 2 units
        ' from its box centre. Otherwise the readout shows the setting's container name and label,
        ' except for relay settings.
        If Not _ActiveSetting Is Nothing Then
            Dim devS As DeviceIn.DeviceSetting = CType(CType(_ActiveSetting.XProperties.FindName("Setting"), vdXProperty).PropValue, DeviceIn.DeviceSetting)

            If (_ActiveSetting.BoundingBox.MidPoint.Distance2D(ptwcs) > 2) AndAlso
                Not (e.Button = System.Windows.Forms.MouseButtons.Left) Then
                prevLoc = New gPoint

                ActiveSetting = Nothing
                Redraw = True
            ElseIf Not e.Button = System.Windows.Forms.MouseButtons.Left Then
                ActiveDevice = CType(CType(_ActiveSetting.XProperties.FindName("CurveInstance"), vdXProperty).PropValue, CurveInstance)
                If Not TypeOf devS Is DeviceIn.DeviceSettingRelay Then
                    Me.PDViewer.CoordinationLabel.Text = devS.Container.Name & " = " & devS.GetLabel(-1, Nothing)
                    writeCurrentDevice = True
                End If

            End If

        End If

        ' Left-button drag steps the selected index. Steps are horizontal for LC, SC, S2C, IC and
        ' IARMS settings and vertical otherwise, and moving left or down decreases the index.
        If Not _ActiveSetting Is Nothing AndAlso e.Button = System.Windows.Forms.MouseButtons.Left Then
            Dim devS As DeviceIn.DeviceSetting = CType(CType(_ActiveSetting.XProperties.FindName("Setting"), vdXProperty).PropValue, DeviceIn.DeviceSetting)
            ActiveDevice = CType(CType(_ActiveSetting.XProperties.FindName("CurveInstance"), vdXProperty).PropValue, CurveInstance)
            Dim index As Integer = devS.SelectedSettingIndex

            Dim lenght As Double = 3
            ' The step length is 8 drawing units split over the number of values. Example: 4
            ' values give 2 units per step. prevLoc moves only when a step is taken, so one event
            ' changes the index by at most one.
            lenght = 8 / devS.SettingValues.Count

            If devS.SettingType = DeviceIn.DeviceSetting.SettingTypes.LC OrElse devS.SettingType = DeviceIn.DeviceSetting.SettingTypes.SC OrElse devS.SettingType = DeviceIn.DeviceSetting.SettingTypes.S2C OrElse devS.SettingType = DeviceIn.DeviceSetting.SettingTypes.IC OrElse devS.SettingType = DeviceIn.DeviceSetting.SettingTypes.IARMS Then
                SetCursor(Cursors.SizeWE)
                If prevLoc.x > ptwcs.x Then
                    If prevLoc.x - ptwcs.x > lenght Then
                        index -= 1
                        prevLoc = ptwcs
                    End If
                Else
                    If ptwcs.x - prevLoc.x > lenght Then
                        index += 1
                        prevLoc = ptwcs
                    End If
                End If
            Else
                SetCursor(Cursors.SizeNS)
                If prevLoc.y > ptwcs.y Then
                    If prevLoc.y - ptwcs.y > lenght Then
                        index -= 1
                        prevLoc = ptwcs
                    End If
                Else
                    If ptwcs.y - prevLoc.y > lenght Then
                        index += 1
                        prevLoc = ptwcs
                    End If
                End If

            End If


            ' An index that would leave 0..Count-1 is ignored, so dragging past either end holds
            ' the setting at its limit.
            If index < devS.SettingValues.Count AndAlso index >= 0 Then
                devS.SelectedSettingIndex = index
                Me.PDSettings.UpdateSettings()
                Redraw = True
                _ClosestPoint.visibility = vdFigure.VisibilityEnum.Invisible
                ' After the settings panel is updated, the readout shows the new label and Ir from
                ' the active device's settings, rounded to one decimal. Every legend is then
                ' updated to match.
                Me.PDViewer.CoordinationLabel.Text = devS.Container.Name & " = " & devS.GetLabel(-1, Nothing) & " , Set to Ir = " & CStr(Math.Round(devS.DeviceIn.getIr(_ActiveDevice.DeviceSettings, False, False), 1))

                For Each ci In CurveInstances
                    ci.LegendShape.Update()
                Next
            End If
        End If

        ' The snap marker is created once, hidden, and then reused on every move.
        If _ClosestPoint Is Nothing Then
            _ClosestPoint = New vdPoint(ActiveDoc, New gPoint)
            _ClosestPoint.PenColor.SystemColor = Color.Blue
            _ClosestPoint.PenWidth = 0.5
            _ClosestPoint.visibility = vdFigure.VisibilityEnum.Invisible
        End If

        ' Coordinate readout applies only when the left button is up and no setting is active.
        If Not e.Button = System.Windows.Forms.MouseButtons.Left And _ActiveSetting Is Nothing Then

            If Not ent Is Nothing Then


                ' Curves ("c", "ec"), the log scale, and in time-amps views fault and cable lines
                ' give a readout. On an invisible target the marker is hidden and the active
                ' device is cleared. Otherwise SnapCurvePoint may show the marker, and non-curve
                ' figures clear the active device.
                If ent.Label = "c" OrElse ent.Label = "ec" OrElse
                    TypeOf ent Is LogarithmicScale OrElse
                    (IsTimeAmps AndAlso (IsFaultLine(ent) OrElse IsCableLine(ent))) Then
                    If ent.visibility = vdFigure.VisibilityEnum.Invisible Then

                        ActiveDevice = Nothing
                        If _ClosestPoint.visibility = vdFigure.VisibilityEnum.Visible Then Redraw = True
                        _ClosestPoint.visibility = vdFigure.VisibilityEnum.Invisible
                    Else

                        If ent.Label <> "c" AndAlso ent.Label <> "ec" AndAlso Not _ActiveDevice Is Nothing Then
                            ActiveDevice = Nothing
                            Redraw = True
                        End If
                        If SnapCurvePoint(ptwcs) Then Redraw = True
                    End If
                    ' When the marker is visible the readout uses the snapped point instead of the
                    ' raw cursor.
                    Dim wcsPoint As gPoint = ptwcs
                    If _ClosestPoint.visibility = vdFigure.VisibilityEnum.Visible Then
                        wcsPoint = _ClosestPoint.InsertionPoint
                    End If

                    ' Same log mapping as getGrandingMargin: x gives the current and y gives the
                    ' time, I²t or limited peak, depending on the view.
                    Dim currI As Double = (ManualLegendIndent ^ (wcsPoint.x * 1 / (WidthP / xFactor))) * minX
                    Dim currT As Double = (ManualLegendIndent ^ (wcsPoint.y * 1 / (HeightP / yFactor))) * minY

                    If ActiveCurveType = CurveInstance.EnumCurveTypes.TimeAmps Then
                        Me.PDViewer.CoordinationLabel.Text = "I = " & currI.ToString("#0.###", System.Globalization.CultureInfo.InvariantCulture) & " A    ,    t = " & currT.ToString("#0.###", System.Globalization.CultureInfo.InvariantCulture) & " s"

                    ElseIf ActiveCurveType = CurveInstance.EnumCurveTypes.Letthrough Then
                        Me.PDViewer.CoordinationLabel.Text = "I = " & currI.ToString("#0.###", System.Globalization.CultureInfo.InvariantCulture) & " A    ,    I²t = " & currT.ToString("#0.###", System.Globalization.CultureInfo.InvariantCulture) & " A²s"

                    ElseIf ActiveCurveType = CurveInstance.EnumCurveTypes.CurrentLimiting Then
                        Me.PDViewer.CoordinationLabel.Text = "I (rms) = " & currI.ToString("#0.###", System.Globalization.CultureInfo.InvariantCulture) & " A    ,    Limited I (peak) = " & currT.ToString("#0.###", System.Globalization.CultureInfo.InvariantCulture) & " A"
                    End If

                    ' The readout case skips the legend and release handling below.
                    GoTo NOPE
                End If

            End If

            ' A legend under the cursor is highlighted. Leaving every legend clears the highlight,
            ' and asks for a redraw only if one existed.
            If TypeOf ent Is LegendShape Then
                Dim lgSh = CType(ent, LegendShape)
                _higlightDeviceLegend = CType(ent, LegendShape)
                Redraw = True
            Else
                If Not _higlightDeviceLegend Is Nothing Then Redraw = True

                _higlightDeviceLegend = Nothing
            End If

            ' Away from legends, the active device, snap marker and active legend are cleared,
            ' each asking for a redraw only if it was set.
            If Not TypeOf ent Is LegendShape Then

                If Not _ActiveDevice Is Nothing Then
                    ActiveDevice = Nothing
                    Redraw = True
                End If

                If _ClosestPoint.visibility = vdFigure.VisibilityEnum.Visible Then
                    _ClosestPoint.visibility = vdFigure.VisibilityEnum.Invisible
                    Redraw = True
                End If
                If Not _ActiveLegend Is Nothing Then
                    _ActiveLegend = Nothing
                    Redraw = True
                End If

            End If

        End If

NOPE:

        ' The event is always cancelled from here on, and every change made above is painted by a
        ' single partial redraw.
        cancel = True
        If Redraw Then
            ActiveDoc.Redraw(False)
        End If

        ' Cursor priority: an active setting shows the resize cursor matching its drag axis; a
        ' legend shows a hand; a "Ready" readout or a visible snap marker shows the default
        ' cursor; anything else shows a cross.
        If Not _ActiveSetting Is Nothing Then
            Dim devS = CType(CType(_ActiveSetting.XProperties.FindName("Setting"), vdXProperty).PropValue, DeviceIn.DeviceSetting)
            If devS.SettingType = DeviceIn.DeviceSetting.SettingTypes.LC Or devS.SettingType = DeviceIn.DeviceSetting.SettingTypes.SC Or devS.SettingType = DeviceIn.DeviceSetting.SettingTypes.S2C Or devS.SettingType = DeviceIn.DeviceSetting.SettingTypes.IC Or devS.SettingType = DeviceIn.DeviceSetting.SettingTypes.IARMS Then
                SetCursor(Cursors.SizeWE)
            Else
                SetCursor(Cursors.SizeNS)
            End If


        ElseIf TypeOf ent Is LegendShape Then

            SetCursor(Cursors.Hand)
        ElseIf Me.PDViewer.CoordinationLabel.Text = "Ready" Then
            SetCursor(Cursors.Default)
        ElseIf Not _ClosestPoint Is Nothing AndAlso _ClosestPoint.visibility = vdFigure.VisibilityEnum.Visible Then

            SetCursor(Cursors.Default)
        Else

            SetCursor(Cursors.Cross)

        End If

    End Sub

    Private Sub _ActiveDoc_OnBeforeModifyObject(sender As Object, propertyname As String, newvalue As Object, ByRef cancel As Boolean) Handles _ActiveDoc.OnBeforeModifyObject


    End Sub
End Class
