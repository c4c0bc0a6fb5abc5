' Sets up, draws and later redraws the adjustable earth-fault trip curves of one curve instance,
' and lists which of the viewer's polylines and fault lines are visible for snapping.
' InitRCDAdjustable reads rating, IDn and trip time from whichever source fits the element's type
' and origin, and sets the adjustable flag. DrawRCDAdjustable turns those values into max and min
' polylines plus a hatched band between them. SetRCDAdjustable later rewrites the vertices of
' those same figures in place and writes the values back to the device. The iterator functions
' filter by ActiveCurveType and visibility, so snapping only sees curves that belong to the chart
' on screen.
Imports System.ComponentModel
Imports MiviTro.Geometry
Imports MiviTro.Professional.Constants
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdObjects
Imports ElectricalOMCommon.CurveStorage
Imports ElectricalOMCommon.DB

Partial Public Class CurveViewer

    Partial Public Class CurveInstance

#Region " Curve itself "

#End Region

#Region " Colours "

        ''' <summary>
        ''' Different element types need to be show with the in origin of device
        ''' </summary>
        Enum EnumDeviceInOrigin
            ''' <summary>
            ''' InitRCDAdjustable only tests for RCDIncomer; every other value, NA included, lets an
            ''' element supply the settings.
            ''' </summary>
            Overcurrent
            Incomer
            RCD
            RCDIncomer
            HV
            NA
        End Enum

        ''' <summary>
        ''' The first four members have explicit values and the rest continue from 3, so
        ''' simple_curve is 4, LV_Curve 5 and Inrush 8. Only TimeAmps, TimeAmpsEarth, Letthrough and
        ''' CurrentLimiting select instance curves in SnapCurves.
        ''' </summary>
        Enum EnumCurveTypes
            NotSet = -1
            TimeAmps = 0
            TimeAmpsEarth = 1
            Letthrough = 2
            CurrentLimiting = 3
            simple_curve
            LV_Curve
            TotalLayout
            TimeCurve
            Inrush
        End Enum

#End Region

#Region " RCD Adjustable drawing devices "

        ''' <summary>
        ''' The rating of the RCD Adjustable device
        ''' </summary>

        Private Function InitRCDAdjustable() As Boolean
            ' Checked first, so a device of this type supplies the settings whatever
            ' _DeviceInOrigin holds.
            Dim rcdAdj As SelectivityItemDeviceRCDAdj = TryCast(_Element, SelectivityItemDeviceRCDAdj)
            If rcdAdj IsNot Nothing Then
                RCDIn = rcdAdj.Rating
                RCDIDn = rcdAdj.IDn
                RCDSec = rcdAdj.TripTime
            ElseIf _DeviceInOrigin = EnumDeviceInOrigin.RCDIncomer AndAlso TypeOf _Element Is db Then
                Dim board As db = DirectCast(_Element, db)
                RCDIn = board.IncomerInn_RCD
                RCDIDn = board.IncomerIDn_RCD
                RCDSec = board.IncomerRCDAdjustableSec
            ElseIf _DeviceInOrigin <> EnumDeviceInOrigin.RCDIncomer AndAlso TypeOf _Element Is element Then
                Dim elem As element = DirectCast(_Element, element)
                RCDIn = elem.Inn_RCD
                RCDIDn = elem.IDn_RCD
                RCDSec = elem.RCDAdjustableSec
            Else
                ' The RCD fields and _rcd_adjustable keep whatever values they had before the
                ' call.
                Return False
            End If
            ' SetRCDAdjustable checks this flag before it changes anything.
            _rcd_adjustable = True
            Return True
        End Function

        Private Sub DrawRCDAdjustable()
            ' The shape comes from RCDIDn, RCDSec and VoltageStep only; RCDIn takes no part in it.
            Dim curve As TimeAmparesCurve = TimeAmparesCurve.getRCDAjustable(RCDIDn, RCDSec, VoltageStep)
            _FigureEarthMax = DirectCast(curve.PolylineMaxCurve.Clone(Me.CurveViewer.ActiveDoc), vdPolyline)
            _FigureEarthMax.PenColor.SystemColor = _c
            ' InsertAt(0) puts each figure at the front of the entity list, so the hatch, inserted
            ' last, ends up ahead of min and max.
            Me.CurveViewer.ActiveDoc.Model.Entities.InsertAt(0, _FigureEarthMax)
            If curve.PolylineMinCurve IsNot Nothing Then
                _FigureEarthMin = DirectCast(curve.PolylineMinCurve.Clone(Me.CurveViewer.ActiveDoc), vdPolyline)
                _FigureEarthMin.PenColor.SystemColor = _c
                Me.CurveViewer.ActiveDoc.Model.Entities.InsertAt(0, _FigureEarthMin)
                ' The band outline runs along max forward and then along min backward, so the
                ' polygon closes without crossing itself: max A,B,C and min D,E,F give
                ' A,B,C,F,E,D.
                Dim hatchVertexes As New Vertexes(_FigureEarthMax.VertexList)
                hatchVertexes.AddRange(_FigureEarthMin.VertexList.GetReverse())
                _FigureEarthWithHatch = New vdPolyline(Me.CurveViewer.ActiveDoc, hatchVertexes)
                _FigureEarthWithHatch.HatchProperties = New vdHatchProperties(VdConstFill.VdFillModeSolid)
                _FigureEarthWithHatch.HatchProperties.Solid2dTransparency = 50
                _FigureEarthWithHatch.HatchProperties.FillColor.SystemColor = _c
                _FigureEarthWithHatch.PenColor.SystemColor = _c
                _FigureEarthWithHatch.Label = "_hatch"
                ' The hatch stores its two bounding curves under the keys min and max.
                _FigureEarthWithHatch.XProperties("min") = _FigureEarthMin
                _FigureEarthWithHatch.XProperties("max") = _FigureEarthMax
                Me.CurveViewer.ActiveDoc.Model.Entities.InsertAt(0, _FigureEarthWithHatch)
            End If
        End Sub

        Public Sub SetRCDAdjustable(inA As Double, idnMA As Double, sec As Double)
            If _rcd_adjustable Then
                RCDIn = inA
                RCDIDn = idnMA
                RCDSec = sec
                ' The curve is recomputed from the new IDn, trip time and VoltageStep rather than
                ' adjusted from the old shape.
                Dim curve As TimeAmparesCurve = TimeAmparesCurve.getRCDAjustable(RCDIDn, RCDSec, VoltageStep)
                If _FigureEarthMax IsNot Nothing Then
                    ' Only the vertices are replaced, so each figure keeps its colour, its place
                    ' in the entity list and the hatch's min/max links.
                    _FigureEarthMax.VertexList = DirectCast(curve.PolylineMaxCurve.VertexList.Clone(), Vertexes)
                    _FigureEarthMax.Update()
                End If
                ' If the new curve has no min line, the old min and the hatch stay as they were.
                If _FigureEarthMin IsNot Nothing AndAlso curve.PolylineMinCurve IsNot Nothing Then
                    _FigureEarthMin.VertexList = DirectCast(curve.PolylineMinCurve.VertexList.Clone(), Vertexes)
                    _FigureEarthMin.Update()
                    If _FigureEarthWithHatch IsNot Nothing Then
                        ' Rebuilt in the same max-forward, min-reversed order used in
                        ' DrawRCDAdjustable.
                        Dim hatchVertexes As New Vertexes(_FigureEarthMax.VertexList)
                        hatchVertexes.AddRange(_FigureEarthMin.VertexList.GetReverse())
                        _FigureEarthWithHatch.VertexList = hatchVertexes
                        _FigureEarthWithHatch.Update()
                        _FigureEarthWithHatch.HatchProperties.Update()
                    End If
                End If
                ' Only this device type gets the new values; settings that came from a db or an
                ' element are not written back here.
                Dim rcdAdj As SelectivityItemDeviceRCDAdj = TryCast(_Element, SelectivityItemDeviceRCDAdj)
                If rcdAdj IsNot Nothing Then
                    rcdAdj.Rating = RCDIn
                    rcdAdj.IDn = RCDIDn
                    rcdAdj.TripTime = RCDSec
                    Me.CurveViewer.RaiseManualItemEdited(rcdAdj)
                End If
                If Me.CurveViewer.PDViewer IsNot Nothing Then
                    Me.CurveViewer.PDViewer.isSave = "*"
                End If
                ' Every instance's legend is refreshed, not only this one's.
                For Each instance As CurveInstance In Me.CurveViewer.CurveInstances
                    If instance.LegendShape IsNot Nothing Then
                        instance.LegendShape.Update()
                    End If
                Next
                ' A single redraw after all the figures have been updated.
                Me.CurveViewer.ActiveDoc.Redraw(True)
            End If
        End Sub
#End Region

    End Class

    ''' <summary>
    ''' Pairs a display text with a colour; holds no other logic.
    ''' </summary>
    Public Class ColorInfo
        Public Property Text As String
        Public Property Color As Color

        Public Sub New(text__1 As String, color__2 As Color)
            Me.Text = text__1
            Me.Color = color__2
        End Sub

    End Class

    Private Class LineLabelTarget
        ' A single line which only shows the label for one of its curves.
        Public Key As String
        Public Curves As New List(Of vdPolyline)
        ''' The line's colour.
        Public Colour As Color

        ''' Returns the rows to be displayed in the line label. The given point
        ''' is on the exact line that the cursor is on (if possible), and can be
        ''' used for giving alternative curve readings to the one at its x-value.
        Public Rows As Func(Of vdPolyline, gPoint, List(Of String))
    End Class

    ''' <summary>
    ''' Holds a transformer damage curve with its Factor and end point, along with the Mechanical
    ''' flag described below.
    ''' </summary>
    Private Class TxDamageLineInfo
        Public Curve As TransformerDamageCurve
        Public Factor As Double
        ''' Whether the line contains the 'mechanical' text. Needed to exclude it when
        ''' saving, as there is one rating line, CLI Omitted, and CLI Included, but
        ''' they are all of the same category and require the 'mechanical' text if present.
        Public Mechanical As Boolean
        Public EndPoint As CurvePoint
    End Class

    ''' <summary>
    ''' Yields nothing unless the active chart is TimeAmps or TimeAmpsEarth; otherwise yields each
    ''' visible entity that IsFaultLine accepts, in entity-list order. The DirectCast requires that
    ''' IsFaultLine accept only vdLine figures.
    ''' </summary>
    Private Iterator Function FaultLinesShown() As IEnumerable(Of vdLine)
        If ActiveCurveType <> CurveInstance.EnumCurveTypes.TimeAmps AndAlso ActiveCurveType <> CurveInstance.EnumCurveTypes.TimeAmpsEarth Then Exit Function
        For Each FigureModel As vdFigure In ActiveDoc.Model.Entities
            If FigureModel.visibility = vdFigure.VisibilityEnum.Visible AndAlso IsFaultLine(FigureModel) Then Yield DirectCast(FigureModel, vdLine)
        Next
    End Function

    ''' <summary>
    ''' Each pair holds the owning instance, or Nothing for viewer-level curves such as motor
    ''' starting, overload, transformer damage and line snaps. Instance curves come first, in
    ''' _CurveInstances order.
    ''' </summary>
    Private Iterator Function SnapCurves() As IEnumerable(Of (CurveInstance, vdPolyline))
        For Each instance In _CurveInstances

            ' For both time-current chart types these four candidates are offered, and
            ' IsShownCurve decides which of them are yielded.
            Dim plines = {instance.FigureMax, instance.FigureMin _
                                    , instance.FigureEarthMax, instance.FigureEarthMin}

            ' Other chart types, such as simple_curve or Inrush, yield no instance curves but
            ' still go through the viewer-level loops below.
            Select Case ActiveCurveType
                Case CurveInstance.EnumCurveTypes.TimeAmps, CurveInstance.EnumCurveTypes.TimeAmpsEarth
                    For Each pl In plines
                        If IsShownCurve(pl) Then
                            Yield (instance, pl)
                        End If
                    Next
                Case CurveInstance.EnumCurveTypes.Letthrough
                    If IsShownCurve(instance.LetThrough) Then
                        Yield (instance, instance.LetThrough)
                    End If
                Case CurveInstance.EnumCurveTypes.CurrentLimiting
                    If IsShownCurve(instance.CurrnetLimiting) Then
                        Yield (instance, instance.CurrnetLimiting)
                    End If
            End Select
        Next


        'Starting current for motors
        For Each c In StartingCurvesShown()
            Dim m = c.PolylineMaxCurve
            'When it's drawn, the min = max so only need to snap to the max (the original)
            Yield (Nothing, m)
        Next

        'Overload
        For Each p In OverloadCurvesShown()
            Yield (Nothing, p)
        Next

        'txdamage lines
        For Each pl In TxDamageLinesShown()
            'When it's drawn, the min = max so only need to snap to the max (the original)
            Yield (Nothing, pl)
        Next

        'Line snap curves - these are always single
        For Each pl In LineSnapCurves()
            Yield (Nothing, pl)
        Next
    End Function

    Private Iterator Function OverloadCurvesShown() As IEnumerable(Of vdPolyline)
        ' Both CurveType and ActiveCurveType must be TimeAmps, so a TimeAmpsEarth view never
        ' offers overload curves.
        If CurveType <> CurveInstance.EnumCurveTypes.TimeAmps OrElse ActiveCurveType <> CurveInstance.EnumCurveTypes.TimeAmps Then Exit Function
        If OverloadCurve Is Nothing Then Exit Function

        'Max overload
        If Not IsShownCurve(OverloadCurve.PolylineMaxCurve) Then Exit Function
        ' Reached only when the max is shown; a hidden max ends the iteration before the min is
        ' checked.
        Yield OverloadCurve.PolylineMaxCurve

        'Min overload
        If IsShownCurve(OverloadCurve.PolylineMinCurve) Then Yield OverloadCurve.PolylineMinCurve

    End Function

    Private Iterator Function StartingCurvesShown() As IEnumerable(Of TimeAmparesCurve)
        'Starting (motor)
        If CurveType = CurveInstance.EnumCurveTypes.TimeAmps AndAlso ActiveCurveType = CurveInstance.EnumCurveTypes.TimeAmps Then
            ' The motor curve passes through IsShownCurve, but the MoreInrushCurves entries below
            ' are only checked for a max polyline with at least one vertex, not for visibility.
            If MotorCurve IsNot Nothing AndAlso IsShownCurve(MotorCurve.PolylineMaxCurve) Then Yield MotorCurve

            For Each MoreInrush In MoreInrushCurves
                If MoreInrush Is Nothing Then Continue For
                If MoreInrush.PolylineMaxCurve Is Nothing Then Continue For
                If MoreInrush.PolylineMaxCurve.VertexList Is Nothing Then Continue For
                If MoreInrush.PolylineMaxCurve.VertexList.Count <= 0 Then Continue For
                Yield MoreInrush
            Next
        End If
    End Function

End Class
