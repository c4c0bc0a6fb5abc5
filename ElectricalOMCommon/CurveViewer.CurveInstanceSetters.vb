#Region "Imports"

Imports System.Drawing.Drawing2D
Imports System.Runtime.InteropServices
Imports MiviTro.Geometry
Imports MiviTro.Professional.CADLayoutControl
Imports MiviTro.Professional.ComponentModel
Imports MiviTro.Professional.ControlUtilities
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.vdCommandAction
Imports MiviTro.Professional.vdCommands
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Render
Imports vdWindowModule

#End Region ' Imports

Partial Public Class CurveViewer

#Region "CurveInstance"

	Partial Public Class CurveInstance


#Region "Fields"

		''' <summary>
		''' The color to be used in the Mivitro graphic
		''' </summary>

		''' <summary>
		''' Dictionary with device Settings and VdRect figures. The vdRect figure has settings as a property 
		''' </summary>



		''' <summary> Saved from the device's CreateCurve: True if S2 was active when this curve was computed. </summary>

		''' <summary>
		''' Grips of the settings that are switched off
		''' </summary>

#End Region 'Fields

#Region "Setters"

		Public Sub SetActiveCurves(ct As EnumCurveTypes)
			' Every figure is hidden first so that only the requested curve type stays visible.
			If CurrnetLimiting IsNot Nothing Then CurrnetLimiting.visibility = vdFigure.VisibilityEnum.Invisible
			If LetThrough IsNot Nothing Then LetThrough.visibility = vdFigure.VisibilityEnum.Invisible
			If FigureMax IsNot Nothing Then FigureMax.visibility = vdFigure.VisibilityEnum.Invisible
			If FigureMin IsNot Nothing Then
				FigureMin.visibility = vdFigure.VisibilityEnum.Invisible
				' The hatch is toggled only together with the minimum figure, so it never shows
				' without the band it fills.
				If FigureWithHatch IsNot Nothing Then FigureWithHatch.visibility = vdFigure.VisibilityEnum.Invisible
			End If


			If FigureEarthMax IsNot Nothing Then FigureEarthMax.visibility = vdFigure.VisibilityEnum.Invisible
			If FigureEarthMin IsNot Nothing Then
				FigureEarthMin.visibility = vdFigure.VisibilityEnum.Invisible
				If FigureEarthWithHatch IsNot Nothing Then FigureEarthWithHatch.visibility = vdFigure.VisibilityEnum.Invisible
			End If
			Select Case ct
				Case EnumCurveTypes.CurrentLimiting
					If CurrnetLimiting IsNot Nothing Then CurrnetLimiting.visibility = vdFigure.VisibilityEnum.Visible : Exit Select
				Case EnumCurveTypes.Letthrough
					If LetThrough IsNot Nothing Then LetThrough.visibility = vdFigure.VisibilityEnum.Visible : Exit Select
				Case Else
					If FigureMax IsNot Nothing Then FigureMax.visibility = vdFigure.VisibilityEnum.Visible
					If FigureMin IsNot Nothing Then
						FigureMin.visibility = vdFigure.VisibilityEnum.Visible
						If FigureWithHatch IsNot Nothing Then FigureWithHatch.visibility = vdFigure.VisibilityEnum.Visible
					End If


					If FigureEarthMax IsNot Nothing Then FigureEarthMax.visibility = vdFigure.VisibilityEnum.Visible
					If FigureEarthMin IsNot Nothing Then
						FigureEarthMin.visibility = vdFigure.VisibilityEnum.Visible
						If FigureEarthWithHatch IsNot Nothing Then FigureEarthWithHatch.visibility = vdFigure.VisibilityEnum.Visible
					End If
					Exit Select
			End Select
		End Sub

		Public Sub Remove()
			CurveViewer.CurveInstances.Remove(Me)
			CurveViewer.ActiveDoc.Model.Entities.RemoveItem(FigureMax)
			CurveViewer.ActiveDoc.Model.Entities.RemoveItem(FigureMin)
			CurveViewer.ActiveDoc.Model.Entities.RemoveItem(FigureWithHatch)
			CurveViewer.ActiveDoc.Model.Entities.RemoveItem(FigureEarthMax)
			CurveViewer.ActiveDoc.Model.Entities.RemoveItem(FigureEarthMin)
			CurveViewer.ActiveDoc.Model.Entities.RemoveItem(FigureEarthWithHatch)
			CurveViewer.ActiveDoc.Model.Entities.RemoveItem(CurrnetLimiting)
			CurveViewer.ActiveDoc.Model.Entities.RemoveItem(LetThrough)
			If DeviceSettings IsNot Nothing AndAlso dic_setting IsNot Nothing Then
				' Only grips whose setting is both in DeviceSettings and in dic_setting are
				' removed from the model.
				For Each s In DeviceSettings
					If dic_setting.ContainsKey(s.Selected) Then
						CurveViewer.ActiveDoc.Model.Entities.RemoveItem(dic_setting(s.Selected))
					End If
				Next
			End If
			CurveViewer.ActiveDoc.Model.Entities.RemoveItem(LegendShape)
			CurveViewer.CurveInstances.TrimExcess()

		End Sub
#End Region


		Public ReadOnly Property Curve As List(Of CurvePoint)
			Get
				Return _Curve
			End Get
		End Property

		Public ReadOnly Property CurveEarth As List(Of CurvePoint)
			Get
				Return _CurveEarth
			End Get
		End Property

		''' <summary>
		''' Gets the polyline.
		''' </summary>
		''' <param name="ct">The current curvetype.</param>
		''' <param name="Min">if set to <c>true</c> [minimum].</param>
		''' <param name="arc_flash">Active only for MCCB and ETU relays</param>
		''' <returns></returns>
		Friend Function GetPolyline(ct As CurveInstance.EnumCurveTypes, dc As Double, parallelProtection As Double, Min As Boolean, voltage_step As Double, parallelSwitces As Integer, arc_flash As Boolean) As vdPolyline




			If ct = EnumCurveTypes.TimeAmpsEarth Or ct = EnumCurveTypes.TimeAmps Then

				' A zero or negative count is treated as one switch, so the current axis is never
				' scaled to zero or flipped.
				If parallelSwitces <= 0 Then parallelSwitces = 1
				Dim cp As List(Of CurvePoint) = Nothing
				If ct = EnumCurveTypes.TimeAmpsEarth Then
					' The earth curve always uses a parallel-protection factor of 1 and never gets
					' breaking-time points.
					_CurveEarth = DeviceIn.CreateCurve(DeviceSettings, True, dc, 1, Min, voltage_step, arc_flash, Nothing, False)
					cp = _CurveEarth
				ElseIf ct = EnumCurveTypes.TimeAmps Then
					Dim curveWithBreakingTime As List(Of CurvePoint) = Nothing
					If CurveViewer.StandAlone OrElse CurveViewer._PDViewer._main.ProjectData.CurvesWithBreakingTime Then
						curveWithBreakingTime = New List(Of CurvePoint)
					End If
					_Curve = DeviceIn.CreateCurve(DeviceSettings, False, dc, parallelProtection, Min, voltage_step, arc_flash, curveWithBreakingTime, True)
					' Only the maximum curve sets the offset, because grips are positioned on
					' FigureMax.
					If Not Min AndAlso curveWithBreakingTime IsNot Nothing Then
						_lastPointsCount = curveWithBreakingTime.Count
					End If

					' --- Copy devicein CreateCurve side-channel results to instance fields ---
					If Not Min Then
						_ltCurvePointsAdded = DeviceIn.LTCurvePointsAdded
						_s2Active = DeviceIn.S2Active
					End If
					' --- End copy S2Current fields ---

					If curveWithBreakingTime IsNot Nothing AndAlso curveWithBreakingTime.Count > 0 Then
						' The breaking-time points go onto the low-current end and keep their
						' reversed order, so they fill the first _lastPointsCount vertices. The
						' grip placement below offsets its indices by that count.
						_Curve.Reverse()

						' The curve's end vertex takes the first breaking-time value so that the
						' two parts join at the same time.
						_Curve.Last.y = curveWithBreakingTime.First.y
						For Each cIn In _Curve

							' Any point faster than the join time is raised to it, so the tripping
							' curve never drops below the breaking time.
							If cIn.y < _Curve.Last.y Then cIn.y = _Curve.Last.y
						Next
						_Curve.AddRange(curveWithBreakingTime.ToArray)
						_Curve.Reverse()

					End If

					' On the minimum curve of an MCCB, the faster end is capped at 0.01 s. For
					' example, ends of 100 s and 0.05 s become 100 s and 0.01 s. An end already at
					' or below 0.01 s is left unchanged.
					If Min AndAlso curveWithBreakingTime IsNot Nothing AndAlso _Curve IsNot Nothing AndAlso _Curve.Count > 2 AndAlso
					   DeviceType.IsMCCB(DeviceIn.DeviceFamelyParent.DeviceType.Type) AndAlso DeviceIn.CurveMaxPoints.Count > 0 Then
						If _Curve(_Curve.Count - 1).y < _Curve(0).y Then
							If _Curve(_Curve.Count - 1).y > 0.01 Then
								_Curve(_Curve.Count - 1).y = 0.01
							End If
						Else
							If _Curve(0).y > 0.01 Then
								_Curve(0).y = 0.01

							End If
						End If
					End If
					cp = _Curve

					' Digital relay: when no curve was produced, use a 2-point curve at 2x/1x the relay rating
					' of the first CT setting that is not an earth fault setting.
					If cp Is Nothing AndAlso Not Min AndAlso TypeOf Element Is SelectivityItem AndAlso
					   DeviceSettings IsNot Nothing AndAlso
					   DeviceIn.DeviceFamelyType = DeviceType.EnumDeviceInType.Relay AndAlso
					   DeviceIn.DeviceFamelyParent.DigitalRelay Then
						Dim _digCT As Double = 0.0
						For Each d In DeviceSettings
							If d.relayCT AndAlso TypeOf d.Selected Is DeviceIn.DeviceSettingRelay AndAlso Not DirectCast(d.Selected, DeviceIn.DeviceSettingRelay).EFSetting Then
								' The rating is scaled by voltage_step only when that is positive.
								' For example, a rating of 100 with a step of 0.5 gives 50, and
								' the fallback curve then runs from (100 A, 10000 s) to (50 A,
								' 10000 s).
								_digCT = DirectCast(d.Selected, DeviceIn.DeviceSettingRelay).RelayRating * If(voltage_step > 0, voltage_step, 1)
								Exit For
							End If
						Next
						If _digCT > 0 Then
							cp = New List(Of CurvePoint) From {New CurvePoint(2 * _digCT, 10000), New CurvePoint(_digCT, 10000)}
						End If
					End If

				End If

				If cp Is Nothing OrElse cp.Count = 0 Then Return Nothing
				Dim vd As New Vertexes
				For i = 0 To cp.Count - 1
					' Parallel switches share the current. With 2 switches, a 400 A point is
					' plotted at 800 A. Let-through and current-limiting curves below are not
					' scaled.
					Dim x As Double = cp(i).x * parallelSwitces
					Dim y As Double = cp(i).y
					vd.Add(CurveViewer.GetGpointFromCurvePoint(x, y))
				Next

				Dim newfig As New vdPolyline(CurveViewer.ActiveDoc, vd)

				newfig.PenColor.SystemColor = _c
				newfig.PenWidth = 0.1
				If ct = EnumCurveTypes.TimeAmpsEarth Then
					newfig.Label = "ec"
				Else
					newfig.Label = "c"
				End If
				newfig.Update()
				' A polyline with fewer than two vertices after Update is discarded, and callers
				' get Nothing.
				If newfig.VertexList.Count <= 1 Then Return Nothing
				Return newfig
			Else
				Dim cp As List(Of CurvePoint)
				If ct = EnumCurveTypes.Letthrough Then
					cp = DeviceIn.CreateLTCurve(DeviceSettings, dc, parallelProtection, Min, voltage_step)
				Else
					cp = DeviceIn.CurrentLimitingPoints
				End If
				If cp Is Nothing OrElse cp.Count = 0 Then Return Nothing
				Dim v As New Vertexes
				For Each c In cp
					Dim x = c.x
					Dim y = c.y
					v.Add(CurveViewer.GetGpointFromCurvePoint(x, y))
				Next
				Dim cf As New vdPolyline(CurveViewer.ActiveDoc, v)
				cf.PenColor.SystemColor = _c
				cf.PenWidth = 0.5
				cf.Label = "c"
				cf.Update()
				Return cf
			End If

		End Function

		''' <summary>
		''' Sets the position of the grip that is connected to the setting value.
		''' </summary>
		Friend Sub SetAxisPointFromDeviceSettings()
			For Each ds In DeviceSettings
				' Disabled settings are left untouched. A setting with a single value cannot be
				' dragged, so its grip is hidden.
				If ds.SettingsEnabled Then
					If ds.Selected.SettingValues.Count > 1 Then
						If dic_setting.ContainsKey(ds.Selected) Then SetAxisPointFromDeviceSetting(dic_setting(ds.Selected))
					Else
						If dic_setting.ContainsKey(ds.Selected) Then
							dic_setting(ds.Selected).visibility = vdFigure.VisibilityEnum.Invisible
						End If
					End If
				End If
			Next
		End Sub

		''' <summary>
		''' Returns the vector grip point where the middle of the curve, for the S2Current setting.
		''' Two separate cases:
		'''   SC at highest current, TC at smallest current — grip on the highest-current segment (vertical),
		'''     averaged to handle IU relays where the pickup level extends above TC.
		'''   SC at smallest current, TC at highest current — grip on the highest-time (low) horizontal segment.
		''' Returns Nothing when the grip would be too close to the axes or not found.
		''' </summary>
		Private Function _grip_on_segment(amps As Double, secs As Double) As gPoint
			If FigureMax Is Nothing OrElse FigureMax.VertexList.Count < 2 Then Return Nothing
			' A positive current selects the vertical-segment search. Otherwise the horizontal
			' segment nearest the given time is used. The unused coordinate is filled with 1.0
			' only so that GetGpointFromCurvePoint can be called.
			Dim vertical_case As Boolean = amps > 0  ' TC grip: find the segment with a clear current jump
			Dim ref_x = If(vertical_case, amps, 1.0)
			Dim ref_y = If(vertical_case, 1.0, secs)
			Dim gp_ref As gPoint = CurveViewer.GetGpointFromCurvePoint(ref_x, ref_y)
			Dim best_mid As gPoint = Nothing
			Dim best_dist As Double = Double.MaxValue
			For i As Integer = 0 To FigureMax.VertexList.Count - 2
				Dim pA As gPoint = FigureMax.VertexList(i).AsgPoint()
				Dim pB As gPoint = FigureMax.VertexList(i + 1).AsgPoint()
				If vertical_case Then
					' A segment counts as vertical or horizontal only within 1e-6 drawing units.
					If Math.Abs(pA.x - pB.x) < 0.000001 AndAlso Math.Abs(pA.y - pB.y) > 0.000001 Then
						Dim d As Double = Math.Abs(pA.x - gp_ref.x)
						If d < best_dist Then best_dist = d : best_mid = gPoint.MidPoint(pA, pB)
					End If
				Else
					If Math.Abs(pA.y - pB.y) < 0.000001 AndAlso Math.Abs(pA.x - pB.x) > 0.000001 Then
						Dim d As Double = Math.Abs(pA.y - gp_ref.y)
						If d < best_dist Then best_dist = d : best_mid = gPoint.MidPoint(pA, pB)
					End If
				End If
			Next
			Dim origin As gPoint = CurveViewer.GetGpointFromCurvePoint(1, 1)
			Dim min_point As gPoint = CurveViewer.GetGpointFromCurvePoint(ManualLegendIndent, ManualLegendIndent)
			Dim min_dist As Double = If(vertical_case,
				Math.Abs(min_point.x - origin.x),
				Math.Abs(min_point.y - origin.y))
			' The match is rejected when it lies more than 6% of the axis-to-indent distance away
			' from the setting. For example, with an indent 10 units from (1,1), a match more than
			' 0.6 units away is dropped.
			If best_mid Is Nothing OrElse min_dist <= 0 OrElse best_dist > 0.06 * min_dist Then Return Nothing
			Return best_mid
		End Function


		''' <summary>
		''' Returns the number of points added to the curve from the final lt time constant.
		''' Uses the DeviceIn side-channel field set by CreateCurve (LTCurvePointsAdded) — no Settings scanning.
		''' Validates the stored field against the actual figure vertex list.
		''' </summary>
		Private Function _lt_points_added() As Integer
			' Validate against the figure: the vertex list must be long enough
			If _ltCurvePointsAdded > 0 AndAlso FigureMax IsNot Nothing AndAlso
			   FigureMax.VertexList.Count > _ltCurvePointsAdded + 2 Then
				Return _ltCurvePointsAdded
			End If
			Return 0
		End Function

		''' <summary>
		''' Returns vertex from the left end of the envelope (reverse order of VertexList).
		''' k=0 is the leftmost vertex, k=1 is second from the left, etc.
		''' From k=2 on, the indices are shifted by the number of LT-extension vertices.
		''' </summary>
		Private Function _from_end(k As Integer) As gPoint
			' For example, with 2 extension vertices, k = 3 reads reverse index 5, while k = 0 and
			' k = 1 are not shifted.
			Return FigureMax.VertexList.GetReverse()(If(k >= 2, k + _lt_points_added(), k)).AsgPoint()
		End Function

		''' <summary>
		''' Pick-up low horizontal segment start point.
		''' Normally: second vertex in reverse order (reverse index 1).
		''' When the LT extension is present (lt_added >= 2) and the LT final vertex (reverse idx 0)
		''' coincides with the first displayed vertex (reverse idx 1), reverse idx 3 is returned.
		''' </summary>
		Private Function _pickup_low() As gPoint
			Dim v0 As gPoint = FigureMax.VertexList.GetReverse()(0).AsgPoint()
			Dim v1 As gPoint = FigureMax.VertexList.GetReverse()(1).AsgPoint()
			' The guard in _lt_points_added ensures at least 4 vertices here, so reverse index 3
			' exists.
			If _lt_points_added() >= 2 AndAlso
			   Math.Abs(v1.x - v0.x) < 0.0001 AndAlso Math.Abs(v1.y - v0.y) < 0.0001 Then
				Return FigureMax.VertexList.GetReverse()(3).AsgPoint()
			End If
			Return v1
		End Function


		''' <summary>
		''' Returns the arc-length midpoint of the long-time (FuseLimiter / vertical) segment.
		''' The segment is extracted from the LT vertices (lt_points_added) and then clipped
		''' to show only the visible part between the FuseLimiter and the x-axis.
		''' A "visible" window is taken starting from 5% of the total x-extent beyond the
		''' vertical leg, so the label does not run into the vertical FuseLimiter line.
		''' </summary>
		Private Function _long_time_bend_middle(lt_added As Integer) As gPoint
			Dim pts As New List(Of gPoint)
			' reverse index 1 … lt_added+2 = the LT strip + its predecessor (needed to detect the clip step)
			For i As Integer = 1 To lt_added + 2
				pts.Add(FigureMax.VertexList.GetReverse()(i).AsgPoint())
			Next

			Dim xDiff As Double = pts(pts.Count - 1).x - pts(0).x

			' Clip leading vertices: only keep the part with x beyond 5% of the x-span
			If xDiff > 0 Then
				' For example, points spanning x = 10 to 110 start the visible window at x = 15.
				Dim xVisStart As Double = pts(0).x + xDiff / 20
				Dim i As Integer = 0
				' The loop stops at Count - 2, so at least two points survive the RemoveRange
				' below.
				While i < pts.Count - 2 AndAlso pts(i + 1).x < xVisStart
					i += 1
				End While
				' Interpolate at x = xVisStart on the crossing segment
				If pts(i + 1).x > pts(i).x AndAlso xVisStart > pts(i).x Then
					Dim t As Double = (xVisStart - pts(i).x) / (pts(i + 1).x - pts(i).x)
					pts(i) = New gPoint(xVisStart, pts(i).y + (pts(i + 1).y - pts(i).y) * t, pts(i).z)
				End If
				pts.RemoveRange(0, i)
			End If

			' Walk the clipped arc-length and return the midpoint
			Dim totalLen As Double = 0
			For i As Integer = 0 To pts.Count - 2
				totalLen += pts(i).Distance2D(pts(i + 1))
			Next
			Dim halfLen As Double = totalLen / 2
			For i As Integer = 0 To pts.Count - 2
				Dim sLen As Double = pts(i).Distance2D(pts(i + 1))
				If sLen > 0 AndAlso halfLen <= sLen Then
					Dim t As Double = halfLen / sLen
					Return New gPoint(pts(i).x + (pts(i + 1).x - pts(i).x) * t,
					                  pts(i).y + (pts(i + 1).y - pts(i).y) * t,
					                  pts(i).z)
				End If
				halfLen -= sLen
			Next
			' This is reached only when every segment has zero length, for example when all points
			' coincide.
			Return gPoint.MidPoint(pts(0), pts(pts.Count - 1))
		End Function

		''' <summary>
		''' Sets the position of the grip that is connected to the setting.
		''' The place is calculated according to the next point
		''' </summary>
		''' <param name="s">The VdPoint.</param>
		Private Sub SetAxisPointFromDeviceSetting(s As vdRect)
			Dim instance As CurveInstance = s.XProperties.FindName("CurveInstance").PropValue
			Dim setting As DeviceIn.DeviceSetting = s.XProperties.FindName("Setting").PropValue
			' A negative value means the setting is switched off.
			Dim settingValue = setting.GetValue(-1)

			Dim off_grip As Boolean = False


			' The ST grip is off when the SC setting is off
			If setting.SettingType = DeviceIn.DeviceSetting.SettingTypes.ST AndAlso DeviceSettings IsNot Nothing Then
				For Each d In DeviceSettings
					If d.SettingsEnabled AndAlso d.Selected IsNot Nothing AndAlso d.Selected.SettingType = DeviceIn.DeviceSetting.SettingTypes.SC Then
						' Only the first enabled SC setting decides whether the ST grip is shown.
						off_grip = d.Selected.GetValue(-1) < 0
						Exit For
					End If
				Next
			End If

			' AndAlso binds tighter than OrElse. The grip is hidden if it is an SC or ST grip with
			' a negative value, or if it is an ST grip whose SC is off. In either case it is not
			' repositioned.
			If (setting.SettingType = DeviceIn.DeviceSetting.SettingTypes.SC OrElse setting.SettingType = DeviceIn.DeviceSetting.SettingTypes.ST) AndAlso settingValue < 0 OrElse off_grip Then
				OffGrips.Add(s)
				s.visibility = vdFigure.VisibilityEnum.Invisible
				s.Update()
				Return

			Else
				' Visibility is restored only for a grip that was previously off. It is shown only
				' on the time–current view and only when the grips button is checked, or when
				' there is no PDViewer.
				If OffGrips.Remove(s) Then
					Dim _s2HideEmpty = CurveViewer.ActiveCurveType = EnumCurveTypes.TimeAmps AndAlso
					                   (CurveViewer.PDViewer Is Nothing OrElse CurveViewer.PDViewer.ToolStripButtonSettingGripsVisible.Checked)
					s.visibility = If(_s2HideEmpty, vdFigure.VisibilityEnum.Visible, vdFigure.VisibilityEnum.Invisible)
				End If
			End If

			If FigureMax IsNot Nothing Then


				Dim lt_added As Integer = _lt_points_added()
				' Count of visible/real vertices (excluding any LT-extension vertices at the tail)
				Dim realVertexCount As Integer = FigureMax.VertexList.Count - lt_added

				' S2 slope grips (S2C/S2T), and SC/ST grips while S2 is active, are placed on the matching curve segment
				Dim settingType As DeviceIn.DeviceSetting.SettingTypes = setting.SettingType
				Dim isS2 As Boolean = (settingType = DeviceIn.DeviceSetting.SettingTypes.S2C OrElse settingType = DeviceIn.DeviceSetting.SettingTypes.S2T)
				Dim placed As Boolean = False
				If isS2 OrElse _s2Active AndAlso (settingType = DeviceIn.DeviceSetting.SettingTypes.SC OrElse settingType = DeviceIn.DeviceSetting.SettingTypes.ST) Then
					Dim gripPoint As gPoint = Nothing
					Dim isCurrent As Boolean = (settingType = DeviceIn.DeviceSetting.SettingTypes.S2C OrElse settingType = DeviceIn.DeviceSetting.SettingTypes.SC)
					If _s2Active AndAlso settingValue > 0 AndAlso setting.DeviceIn IsNot Nothing Then
						' Current settings are multiples of the rating. For example, 3 × 100 A
						' searches at 300 A, while time settings search at their value in seconds.
						gripPoint = _grip_on_segment(If(isCurrent, settingValue * setting.DeviceIn.Rating, 0.0), If(isCurrent, 0.0, settingValue))
					End If
					If gripPoint IsNot Nothing Then
						s.InsertionPoint = gripPoint
						placed = True
					End If
					' An S2 grip never falls back to the index-based placement. It is hidden when
					' no segment matches. SC and ST grips without a match fall through to the
					' cases below.
					If isS2 Then
						s.visibility = If(gripPoint IsNot Nothing, vdFigure.VisibilityEnum.Visible, vdFigure.VisibilityEnum.Invisible)
						placed = True
					End If
				End If

				If Not placed Then
					Select Case setting.SettingType

						Case DeviceIn.DeviceSetting.SettingTypes.LC
							Dim gp1 As gPoint = FigureMax.VertexList.GetReverse()(0).AsgPoint
							Dim gp2 As gPoint = _pickup_low()
							' The grip moves halfway toward the pickup point once more for each
							' later container. Index 0 lands at the midpoint, and index 1 lands
							' three quarters of the way, so the grips of several LC settings do
							' not overlap.
							For i = 0 To DeviceSettings.IndexOf(setting.Container)
								gp1 = gPoint.MidPoint(gp1, gp2)
							Next
							s.InsertionPoint = gp1
						Case DeviceIn.DeviceSetting.SettingTypes.LC
							If setting.Setting = "Io" Then
								Dim gp1 As gPoint = gPoint.MidPoint(FigureMax.VertexList.GetReverse()(0).AsgPoint, FigureMax.VertexList.GetReverse()(1).AsgPoint)
								s.InsertionPoint = gp1
							End If
						Case DeviceIn.DeviceSetting.SettingTypes.LT

							' With two or fewer real vertices the grip keeps its previous
							' position.
							If realVertexCount > 2 Then
								If lt_added > 0 Then
									' LT-extension vertices are present: show the grip on the LT bend region.
									' Walk only the lt_added vertices near the tail (these are always inside x-range)
									' and return the midpoint of that sub-arc length — this is always visible.
									s.InsertionPoint = _long_time_bend_middle(lt_added)
								Else
									' No LT extension: use the midpoint of the two rightmost visible segments.
									Dim gp2 As gPoint = gPoint.MidPoint(FigureMax.VertexList.GetReverse()(1).AsgPoint, FigureMax.VertexList.GetReverse()(2).AsgPoint)
									s.InsertionPoint = gp2
								End If
							End If


						Case DeviceIn.DeviceSetting.SettingTypes.IC, DeviceIn.DeviceSetting.SettingTypes.IARMS

							' When the Ic setting has two values (amps and secs) the points added are from S2_asp setting
							If realVertexCount - _lastPointsCount > 2 Then
								Dim gp As gPoint = gPoint.MidPoint(FigureMax.VertexList(_lastPointsCount).AsgPoint, FigureMax.VertexList(_lastPointsCount + 1).AsgPoint)
								s.InsertionPoint = gp
							End If
						Case DeviceIn.DeviceSetting.SettingTypes.ST

							' When the St setting has more than one value (amps and secs) the points added are from S2_ast , ici
							' and the St setting has one 'In'.Exactly one point added.
							If realVertexCount - _lastPointsCount > 3 Then
								Dim gp As gPoint = gPoint.MidPoint(FigureMax.VertexList(_lastPointsCount + 1).AsgPoint, FigureMax.VertexList(_lastPointsCount + 2).AsgPoint)
								s.InsertionPoint = gp
							ElseIf realVertexCount - _lastPointsCount > 2 Then
								Dim gp As gPoint = gPoint.MidPoint(FigureMax.VertexList(_lastPointsCount + 0).AsgPoint, FigureMax.VertexList(_lastPointsCount + 1).AsgPoint)
								s.InsertionPoint = gp
							End If

						Case DeviceIn.DeviceSetting.SettingTypes.SC
							' when the SC setting has two values ( amps and secs) the points added are from S2_asc,S2_sc,S2_ast,S2_st
							' and Ic setting has one 'In'. Exactly four points added.

							Dim ss As Integer = 0 ' add 1 when st is geater than s2_st
							' Only the first ST setting is checked. When its I2t is enabled the
							' curve has one extra vertex, so the SC grip is shifted by one.
							For Each s3 As DeviceIn.DeviceSettingContainer In DeviceSettings
								If s3.Selected.SettingType = DeviceIn.DeviceSetting.SettingTypes.ST Then
									If Not (s3.Selected.I2tEnabled) Then Exit For
									ss = 1
									Exit For
								End If
							Next

							' The conditions are tried from the longest curve to the shortest, and
							' each falls back to fewer vertices. When none holds, the grip keeps
							' its previous position.
							If realVertexCount - _lastPointsCount > 4 + ss Then
								Dim gp As gPoint = gPoint.MidPoint(FigureMax.VertexList(2 + ss + _lastPointsCount).AsgPoint, FigureMax.VertexList(3 + ss + _lastPointsCount).AsgPoint)
								s.InsertionPoint = gp
							ElseIf realVertexCount - _lastPointsCount > 3 + ss Then
								Dim gp As gPoint = gPoint.MidPoint(_from_end(2 + ss), _from_end(3 + ss))
								s.InsertionPoint = gp
							ElseIf realVertexCount - _lastPointsCount > 2 + ss Then
								Dim gp As gPoint = gPoint.MidPoint(_from_end(1 + ss + _lastPointsCount), _from_end(2 + ss + _lastPointsCount))
								s.InsertionPoint = gp
							ElseIf realVertexCount - _lastPointsCount > 2 Then
								Dim gp As gPoint = gPoint.MidPoint(_from_end(1 + _lastPointsCount), _from_end(2 + _lastPointsCount))
								s.InsertionPoint = gp
							ElseIf realVertexCount - _lastPointsCount > 1 Then
								Dim gp As gPoint = gPoint.MidPoint(FigureMax.VertexList(0 + _lastPointsCount).AsgPoint, FigureMax.VertexList(1 + _lastPointsCount).AsgPoint)
								s.InsertionPoint = gp
							End If
					End Select
				End If
			End If
			s.Document.Model.Entities.ChangeOrder(s, False)
			s.Update()


		End Sub

#Region "RCD Figures"
		Public ReadOnly Property HasRCDAdjustable As Boolean
			Get
				Return _rcd_adjustable
			End Get
		End Property


		Public Function RCDAdjustableText() As String

			' Doubles are converted with the current culture, so 0.3 s and 30 mA give "t: 0.3s
			' IΔn: 30mA", or "0,3" under a comma-decimal culture.
			Return "t: " & RCDSec & "s" & " IΔn: " & RCDIDn & "mA"

		End Function

#End Region ' RCD Figures

	End Class

#End Region ' CurveInstance

End Class
