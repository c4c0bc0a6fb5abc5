' Manages the curve diagram's drawing document and the curve instance that is currently active or
' highlighted. InitSchema must run first: it binds the viewer and document, fills the colour
' palette and sets the init flag that SetActiveCurveInstances checks. InitDevs then clears the
' previous curves and drawn figures and adds a curve instance for each device the incoming objects
' carry. The overload relay curve, its shaded band and its legend are rebuilt together through
' OverloadCurve, and curve values reach the page through the log mapping in
' GetGpointFromCurvePoint.
Imports ElectricalOMCommon
Imports System.IO.Compression
Imports System.Runtime.Serialization.Formatters.Binary
Imports MiviTro.Render
Imports vdformats
Imports MiviTro.Actions
Imports MiviTro.Generics
Imports MiviTro.Geometry
Imports MiviTro.Professional.BestTextPlacement
Imports MiviTro.Professional.ComponentModel
Imports MiviTro.Professional.Constants
Imports MiviTro.Professional.Control
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Serialize
Imports MiviTro.TrueType
Imports MiviTro.Professional.dOOablApp
Imports MiviTro.Errors
Imports System.Linq
Imports CustomVDFObjects
Imports MathNet.Numerics
Imports System.Collections.Generic
Imports System.Drawing

Namespace Global.ElectricalOMCommon
Partial Public Class CurveViewer



















    ''' <summary>
    ''' Holds the curve instance whose legend is highlighted; HilightDevice and
    ''' setActiveCurveInstance both assign it.
    ''' </summary>
    Public Property ActiveDevice As CurveInstance
        Get
            Return _ActiveDevice
        End Get
        Set(value As CurveInstance)
            _ActiveDevice = value
        End Set
    End Property


    ''' <summary>
    ''' Replaces the overload curve with the relay curve cut at the device band, or with the uncut curve when no band is available.
    ''' </summary>
    ''' <param name="keepShown">When True the previous visibility of the overload curve is restored on the new curve.</param>
    Private Sub RecutOverloadBand(ByVal keepShown As Boolean)
        ' The cut band may be Nothing; its vertex list is kept, or cleared, so it always matches
        ' the curve shown below.
        Dim band As vdPolyline = OverloadCutCurve()
        _overload_cut_vertices = If(band Is Nothing, Nothing, band.VertexList)
        ' Read before ShowOverloadCurve forces both polylines visible, so the earlier state can be
        ' put back. With no previous overload curve it stays at the enum's default value.
        Dim visibility As vdFigure.VisibilityEnum = Nothing
        If OverloadCurve IsNot Nothing Then
            visibility = OverloadCurve.PolylineMaxCurve.visibility
        End If
        ' Three outcomes follow. With no uncut curve nothing is shown. With no usable band the
        ' fallback curve is shown, or the uncut curve when there is no fallback. Otherwise the
        ' uncut curve is cut at the band.
        If _overload_uncut Is Nothing Then
            ShowOverloadCurve(Nothing)
        Else
            If band Is Nothing OrElse band.VertexList Is Nothing Then
                ShowOverloadCurve(If(_overload_fallback, _overload_uncut))
            Else
                ShowOverloadCurve(OverloadRelayCurve.CutAtTakeoverOf(_overload_uncut, band))
            End If
        End If

        ' Without keepShown the new curve stays visible, as ShowOverloadCurve left it.
        If keepShown AndAlso OverloadCurve IsNot Nothing Then
            OverloadCurve.PolylineMaxCurve.visibility = visibility
            OverloadCurve.PolylineMinCurve.visibility = visibility
        End If
    End Sub

    ''' <summary>
    ''' Shows <paramref name="curve"/> as the current overload relay curve with both
    ''' its trip polylines visible and the set band polyline rebuilt across them.
    ''' </summary>
    Private Sub ShowOverloadCurve(ByVal curve As TimeAmparesCurve)
        ' The band is cleared before the null check, so passing Nothing leaves neither a curve nor
        ' a stale band.
        OverloadCurve = curve
        _overload_band = Nothing
        If curve Is Nothing Then
            Exit Sub
        End If

        curve.PolylineMaxCurve.SetUnRegisterDocument(ActiveDoc)
        curve.PolylineMinCurve.SetUnRegisterDocument(ActiveDoc)
        curve.PolylineMaxCurve.visibility = vdFigure.VisibilityEnum.Visible
        curve.PolylineMinCurve.visibility = vdFigure.VisibilityEnum.Visible

        ' The max vertices are followed by the min vertices in reverse, giving one closed outline.
        ' For example, max A,B,C and min D,E,F become A,B,C,F,E,D, which the solid hatch fills
        ' between the two trip curves.
        Dim band_vertices As Vertexes = New Vertexes(curve.PolylineMaxCurve.VertexList)
        band_vertices.AddRange(curve.PolylineMinCurve.VertexList.GetReverse())
        _overload_band = New vdPolyline(Nothing, band_vertices)
        _overload_band.SetUnRegisterDocument(ActiveDoc)
        _overload_band.HatchProperties = New vdHatchProperties(VdConstFill.VdFillModeSolid)
        ' The fill is half transparent so curves drawn beneath the band stay readable.
        _overload_band.HatchProperties.Solid2dTransparency = 50
        _overload_band.HatchProperties.FillColor.SystemColor = curve.PolylineMaxCurve.PenColor.SystemColor
        _overload_band.PenColor.SystemColor = curve.PolylineMaxCurve.PenColor.SystemColor
        _overload_band.Update()
    End Sub

    'aggiunge la legenda per la curve di OL
    Public Sub SetOverloadLegend()

        ' Earlier legend entities are removed first, so repeated calls never stack duplicate
        ' legend lines or texts.
        If l_ol IsNot Nothing Then
            ActiveDoc.Model.Entities.RemoveItem(l_ol)
            l_ol = Nothing
        End If
        If l_ol_txt IsNot Nothing Then
            ActiveDoc.Model.Entities.RemoveItem(l_ol_txt)
            l_ol_txt = Nothing
        End If

        ' A legend is drawn only for a time-current diagram with a log scale, a selected circuit
        ' and a visible overload curve. In every other case the legend simply stays removed.
        If logScale Is Nothing OrElse CurveType <> curveInstance.EnumCurveTypes.TimeAmps OrElse SelectedCircuit Is Nothing OrElse OverloadCurve Is Nothing OrElse OverloadCurve.PolylineMaxCurve.visibility <> vdFigure.VisibilityEnum.Visible Then Exit Sub

        Dim dx As Double = 2
        ' The line sits 19 units below the scale's minimum corner when the motor curve is visible,
        ' and 16 otherwise.
        Dim dy As Double = If(MotorCurve IsNot Nothing AndAlso MotorCurve.PolylineMaxCurve.visibility = vdFigure.VisibilityEnum.Visible, 19, 16)
        l_ol = New vdLine(ActiveDoc, logScale.BoundingBox.Min + New gPoint(dx, -dy, 0), logScale.BoundingBox.Min + New gPoint(dx + ManualLegendIndent - 5, -dy, 0)) 'we need to position manually the Legend also
        l_ol.PenColor.SystemColor = OverloadCurve.PolylineMaxCurve.PenColor.SystemColor
        l_ol.PenWidth = 0.2
        ActiveDoc.Model.Entities.Add(l_ol)
        ' The text starts 2 units past the line's end, at the same height.
        l_ol_txt = New vdText(ActiveDoc, OverloadCurve.Description, l_ol.EndPoint + New gPoint(2, 0, 0), DeltaTHead)
        ActiveDoc.Model.Entities.Add(l_ol_txt)
    End Sub

    Public Sub plotFault(ByVal fault As Object)
        ' CDbl throws on a value it cannot convert. The stored level is only picked up by the
        ' redraw that follows.
        plotFaultLevel = CDbl(fault)
        ActiveDoc.Redraw(True)
    End Sub

    ''' <summary>
    ''' Higlight the curveText for a selected line or device.
    ''' </summary>
    ''' <param name="item">selected eleement.</param>
    ''' <param name="origin">Overcurrent (standard) or RCD, in case the item uses both.</param>
    Public Sub HilightDevice(ByVal item As Object, Optional ByVal origin As CurveInstance.EnumDeviceInOrigin = CurveInstance.EnumDeviceInOrigin.Overcurrent)
        ' Nothing or an element with no curve leaves the highlight and ActiveDevice unchanged.
        If item IsNot Nothing Then
            For Each shownCurve As curveInstance In Me.CurveInstances
                If shownCurve.Element Is item Then
                    ' For the Overcurrent origin the first instance of the element wins whatever
                    ' its own origin. Other origins must match DeviceInOrigin, because one element
                    ' can own both an overcurrent and an RCD instance.
                    If origin = CurveInstance.EnumDeviceInOrigin.Overcurrent Then
                        Me._higlightDeviceLegend = shownCurve.LegendShape
                        Me.ActiveDevice = shownCurve
                        Me.ActiveDoc.Redraw(True)
                        Exit Sub
                    Else
                        If shownCurve.DeviceInOrigin = origin Then
                            Me._higlightDeviceLegend = shownCurve.LegendShape
                            Me.ActiveDevice = shownCurve
                            Me.ActiveDoc.Redraw(True)
                            Exit Sub
                        Else
                            Continue For
                        End If
                    End If
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' aggiunge le curve (max e min al loro caricamento) alla lista delle curve da troncare
    ''' </summary>
    Public Sub SetActiveCurveInstances(ByVal ct As curveInstance.EnumCurveTypes)
        ' Does nothing until InitSchema has set _IsInit.
        If Not _IsInit Then Exit Sub
        ActiveCurveType = ct
        Dim trace_flag As Boolean
        ' For time-current diagrams the setting grips are shown through the viewer's button
        ' handler. For other diagram types every setting rectangle is hidden, because those
        ' settings belong to the time-current view.
        If ActiveCurveType = CurveInstance.EnumCurveTypes.TimeAmps Then
            _PDViewer.ToolStripButtonSettingGripsVisible_Click(Nothing, Nothing)
        Else
            For Each shownCurve As curveInstance In Me.CurveInstances
                If shownCurve.DeviceSettings IsNot Nothing AndAlso shownCurve.DeviceSettings.Count > 0 AndAlso shownCurve.dic_setting IsNot Nothing Then
                    For Each settingContainer As DeviceIn.DeviceSettingContainer In shownCurve.DeviceSettings
                        For Each s As DeviceIn.DeviceSetting In settingContainer.Settings
                            If shownCurve.dic_setting.ContainsKey(s) Then
                                Dim rect As vdRect = shownCurve.dic_setting(s)
                                rect.visibility = vdFigure.VisibilityEnum.Invisible
                                rect.Update()
                            End If
                        Next
                    Next
                End If
            Next
        End If

        trace_flag = False
        ' trace_flag becomes True if at least one curve has data for the requested type.
        ' SetActiveCurves is still called on every curve, whatever the flag.
        For Each shownCurve As curveInstance In Me.CurveInstances
            If shownCurve.DeviceIn.CurrentLimitingPoints.Count > 0 And ct = CurveInstance.EnumCurveTypes.CurrentLimiting Then
                trace_flag = True
            End If
            If shownCurve.DeviceIn.LetThroughPoints.Count > 0 And ct = CurveInstance.EnumCurveTypes.Letthrough Then
                trace_flag = True
            End If
            ' AndAlso binds tighter than OrElse. So an adjustable RCD or a relay sets the flag for
            ' any curve type, while the point and settings checks count only for TimeAmps.
            If shownCurve.DeviceIn.RCD_Adjustable OrElse shownCurve.DeviceIn.DeviceFamelyType = DeviceType.EnumDeviceInType.Relay OrElse (shownCurve.DeviceIn.CurveMaxPoints.Count > 0 OrElse shownCurve.DeviceIn.CurveRCDMaxPoints.Count > 0 OrElse (shownCurve.DeviceIn.Settings IsNot Nothing AndAlso shownCurve.DeviceIn.Settings.Count > 0)) AndAlso ct = CurveInstance.EnumCurveTypes.TimeAmps Then
                trace_flag = True
            End If

            shownCurve.SetActiveCurves(ct)

        Next

        If trace_flag Then
            Me.None = False
            CreateAxis(ct)
            Me.ActiveDoc.Redraw(True)
        Else
            ' The axis reset and the message happen only on the change from curves to none, unless
            ' in standalone mode. That way, repeated empty requests do not show the message again.
            If Me.None = False OrElse Me.StandAlone Then
                Me.None = True
                CreateAxis(ct)
                If Not ElectricalOMCommon.GlobalData.ReportGenerating AndAlso Not Me.StandAlone Then MessageBox.Show("Curve not available", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
            ' The study type selector goes back to its first entry whenever no curve of the
            ' requested type exists.
            Me._PDViewer.ToolStripComboBoxStudyType.SelectedIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' Adds 17 entries in a fixed order; getNextColor walks them in this order.
    ''' </summary>
    Private Sub FillColors()
        Me.Colors.Add(New ColorInfo("Aqua", Color.Red))
        Me.Colors.Add(New ColorInfo("Blue", Color.DodgerBlue))
        Me.Colors.Add(New ColorInfo("Brown", Color.Brown))
        Me.Colors.Add(New ColorInfo("Cyan", Color.Cyan))
        Me.Colors.Add(New ColorInfo("Navy", Color.Navy))
        Me.Colors.Add(New ColorInfo("Green", Color.Green))
        Me.Colors.Add(New ColorInfo("Teal", Color.Teal))
        Me.Colors.Add(New ColorInfo("Maroon", Color.DarkOrange))
        Me.Colors.Add(New ColorInfo("Purple", Color.Purple))
        Me.Colors.Add(New ColorInfo("Olive", Color.Olive))
        Me.Colors.Add(New ColorInfo("Pink", Color.DeepPink))
        Me.Colors.Add(New ColorInfo("Sienna", Color.Sienna))
        Me.Colors.Add(New ColorInfo("DarkOrchid", Color.DarkOrchid))
        Me.Colors.Add(New ColorInfo("PaleTurquoise", Color.PaleTurquoise))
        Me.Colors.Add(New ColorInfo("Tan", Color.Tan))
        Me.Colors.Add(New ColorInfo("Khaki", Color.Khaki))
        Me.Colors.Add(New ColorInfo("Orange", Color.Orange))
    End Sub

    Friend Function getNextColor() As Color
        ' The index is advanced before it is read and wraps to 0 at Count. With the 17 colours
        ' from FillColors, index 16 is followed by index 0.
        Me.NextColorIndex += 1
        If Me.NextColorIndex >= Me.Colors.Count Then Me.NextColorIndex = 0
        Return Me.Colors(NextColorIndex).Color
    End Function

    Public ReadOnly Property ActiveDoc As vdDocument
        Get
            ' Set only by InitSchema, so it is Nothing before that call.
            Return _ActiveDoc
        End Get
    End Property

    Friend Function GetGpointFromCurvePoint(ByVal x As Double, ByVal y As Double) As gPoint
        ' Maps a curve value to page coordinates on log-log axes. Each axis spends WidthP or
        ' HeightP over the decades counted by xFactor or yFactor. For example, minX 1, maxX 1000
        ' (xFactor 3) and WidthP 300 put x = 10 at 300/3 × log10(10) = 100. Values must be above
        ' zero.
        Return New gPoint((Me.WidthP / Me.xFactor) * Math.Log10(x / Me.minX), (Me.HeightP / Me.yFactor) * Math.Log10(y / Me.minY))
    End Function

    ''' <summary>
    ''' (ex changeScale) Set pdsettings, basy document properties and general curves drawing options.
    ''' </summary>
    Public Sub InitSchema(ByVal pdv As PDViewer)
        Me._PDViewer = pdv
        Me.PDSettings = pdv.PdSettings1

        pdSettings.Anchor = AnchorStyles.Top Or AnchorStyles.Right Or AnchorStyles.Left
        pdv.SplitContainer1.Panel2.Controls.Add(pdv.PdSettings1)
        pdSettings.Width = pdv.SplitContainer1.Panel2.Width - 10

        _ActiveDoc = BaseControl.ActiveDocument
        _ActiveDoc.FileProperties.DefaultDrawingCodePage = grTextStyle.VdConstCodePage.ansi_1253
        ' Undo recording is switched off, so the many programmatic edits to the diagram are not
        ' recorded.
        ActiveDoc.UndoHistory.PushEnable(False)
        ActiveDoc.ShowUCSAxis = False
        ActiveDoc.GlobalRenderProperties.SelectionPreview = vdRenderGlobalProperties.SelectionPreviewFlags.OFF

        BaseControl.SetCustomMousePointer(Cursors.Default)
        BaseControl.ActiveDocument.EnableAutoGripOn = False
        BaseControl.ActiveDocument.ShowUCSAxis = False
        BaseControl.ActiveDocument.SnapMode = False

        ' Finds the current culture's decimal separator by formatting 1.1. If it prints "1.1", the
        ' system separator is "." and "," is the one to replace; otherwise the two are swapped.
        If 1.1.ToString.Contains(".") Then
            Me.REPLACE_SEPARATOR = ","
            Me.SYSTEM_SEPARATOR = "."
        Else
            Me.REPLACE_SEPARATOR = "."
            Me.SYSTEM_SEPARATOR = ","
        End If
        If Me.pdselector IsNot Nothing Then Me.pdselector.SelectionType = pdselector2.EnumSelectionType.All
        ActiveDoc.ActiveLayer.PenColor.SystemColor = Color.Black

        Me.FillColors()
        Me.BuildMarksMenus()
        ' Set last, so SetActiveCurveInstances only runs on a fully prepared document.
        Me._IsInit = True
    End Sub

    Public Sub setActiveCurveInstance(d As Object)
        ' Takes the first instance whose element is d.
        For Each curve As CurveInstance In Me.CurveInstances
            If curve.Element Is d Then
                Me.ActiveDevice = curve
                Exit For
            End If
        Next
        ' The last instance is used only when ActiveDevice is still Nothing. An ActiveDevice set
        ' earlier stays in place when d is not found.
        If Me.ActiveDevice Is Nothing AndAlso Me.CurveInstances.Count > 0 Then
            Me.ActiveDevice = Me.CurveInstances.Last
        End If
    End Sub

    ''' <summary>
    ''' The devs are checked at each MouseUp (?) over the PD. If the list is different from the old one, new curves are added.
    ''' </summary>
    ''' <param name="devs">List of browser nodes, elements, plants, DeviceIn and other elements added to the curve diagram.</param>
    Public Sub InitDevs(ByVal devs As List(Of Object))
        Me.GMPoint = Nothing
        Me.SelectivityItemsToDraw = Nothing
        ' DevsNo keeps its previous value when devs is Nothing, while ActiveDevs is still set to
        ' Nothing.
        If devs IsNot Nothing Then Me.DevsNo = devs.Count
        Me.ActiveDevs = devs

        ' Iterates a snapshot from ToArray, so removals made by Remove cannot disturb the loop.
        For Each d As CurveInstance In Me.CurveInstances.ToArray
            d.Remove()
        Next
        ' Old figures are erased before new instances are added, so only the new devices' figures
        ' remain.
        ReleaseDrawnFigures()

        If devs IsNot Nothing Then
            For Each d As Object In devs
                If TypeOf d Is TreeNode Then
                    Me.SelectedElement = d
                    If TypeOf d Is element Then
                        ' d is typed Object, so these members are resolved late at run time.
                        If d.useCPD Then
                            AddCurveInstance(d.DeviceInSC, curveInstance.EnumDeviceInOrigin.Overcurrent, d)
                        End If
                        If d.use_rcd Then
                            AddCurveInstance(d.DeviceInRCD, curveInstance.EnumDeviceInOrigin.RCD, d)
                        End If

                        ' Only elements whose name starts with "DB" get incomer overcurrent and
                        ' incomer earth curves.
                        If d.name.ToString.StartsWith("DB") Then
                            If d.useIncomerSC Then
                                AddCurveInstance(d.DeviceInIncomerSC, curveInstance.EnumDeviceInOrigin.Incomer, d)
                            End If
                            If d.useIncomerEarth Then
                                AddCurveInstance(d.DeviceInIncomerRCD, curveInstance.EnumDeviceInOrigin.RCDIncomer, d)
                            End If
                        End If

                    ElseIf TypeOf d Is supply Then
                        Dim workForBothElectricalAndArcFlash As Boolean = False
                        Dim drawHVonly As Boolean = True
                        ' The arc flash choice comes from SelectedSupply, not from d.
                        If Me.SelectedSupply IsNot Nothing Then
                            workForBothElectricalAndArcFlash = Me.SelectedSupply.MVUseArcFlash
                        End If
                        If CType(d, supply).UseHVProtection Then
                            Me.AddCurveInstance(CType(d, supply).HVProtectionDeviceIn, curveInstance.EnumDeviceInOrigin.HV, d)
                            ' The EAC curve is skipped only when the HV curve was added and the
                            ' selected supply uses MV arc flash. Without HV protection it is
                            ' always eligible.
                            drawHVonly = Not workForBothElectricalAndArcFlash
                        End If
                        If drawHVonly AndAlso CType(d, supply).UseEACProtection Then
                            Me.AddCurveInstance(CType(d, supply).EACProtectionDeviceIn, curveInstance.EnumDeviceInOrigin.Overcurrent, d)
                        End If
                    End If
                Else
                    If TypeOf d Is DeviceIn Then

                        ' A bare DeviceIn has no owning element, so Nothing is passed.
                        Me.AddCurveInstance(CType(d, DeviceIn), curveInstance.EnumDeviceInOrigin.Overcurrent, Nothing)
                    ElseIf TypeOf d Is SelectivityItem Then
                        ' Created only when the first selectivity item arrives, so it stays
                        ' Nothing when there are none.
                        If Me.SelectivityItemsToDraw Is Nothing Then Me.SelectivityItemsToDraw = New List(Of SelectivityItem)

                        If TypeOf d Is SelectivityItemDevice Then
                            Dim item As SelectivityItemDevice = d
                            ' RCCB and RCD devices get the RCD origin; every other device family
                            ' gets Overcurrent.
                            If item.DeviceIn.DeviceFamelyType = DeviceType.EnumDeviceInType.RCCB OrElse item.DeviceIn.DeviceFamelyType = DeviceType.EnumDeviceInType.RCD Then
                                Me.AddCurveInstance(item.DeviceIn, curveInstance.EnumDeviceInOrigin.RCD, item)
                            Else
                                Me.AddCurveInstance(item.DeviceIn, curveInstance.EnumDeviceInOrigin.Overcurrent, item)
                            End If
                        Else
                            ' Selectivity items that are not devices get no curve instance; they
                            ' are only collected in this list.
                            Me.SelectivityItemsToDraw.Add(d)
                        End If


                    End If
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Hides the log scale and erases the drawn figures of the previous curves diagram.
    ''' </summary>
    Private Sub ReleaseDrawnFigures()
        If logScale IsNot Nothing Then
            logScale.visibility = vdFigure.VisibilityEnum.Invisible
        End If
        ' Matching figures are first marked Deleted and then erased in one step by
        ' ClearEraseItems. Figures already deleted are skipped.
        For Each o As Object In ActiveDoc.GetSortedHandleTable.Values
            Dim f As vdFigure = TryCast(o, vdFigure)
            If f IsNot Nothing AndAlso Not f.Deleted AndAlso IsDrawnFigure(f) Then
                f.Deleted = True
            End If
        Next
        ActiveDoc.ClearEraseItems()
    End Sub

    ''' <summary>
    ''' True only for the diagram's own drawn figures, i.e. those hosted on the model-space
    ''' of the active document and not carried by other owners (the log scale, blocks, layouts),
    ''' stopping the owner walk as soon as the model-space is found.
    ''' </summary>
    Private Function IsDrawnFigure(ByVal f As vdFigure) As Boolean
        ' The log scale is kept, since ReleaseDrawnFigures only hides it.
        If f Is logScale Then Return False
        Dim owner As vdBaseObject = f.Owner
        While owner IsNot Nothing
            If owner Is ActiveDoc.Model Then Return True
            ' Anything inside the log scale, a block or a layout is excluded, even if the owner
            ' chain would later reach the model.
            If owner Is logScale OrElse TypeOf owner Is vdBlock OrElse TypeOf owner Is vdLayout Then Return False
            owner = owner.Owner
        End While
        ' A chain that ends without reaching the model or an excluded owner is also treated as a
        ' drawn figure.
        Return True
    End Function

    <Conditional("DEBUG")>
    Private Sub _trace_curve_document(ByVal stage As String)
    End Sub

    Public ReadOnly Property PDViewer As PDViewer
        Get
            Return Me._PDViewer
        End Get
    End Property

    Public ReadOnly Property xFactor As Double
        Get
            ' Number of decades on the X axis. For example, minX 1 and maxX 10000 give 4. Both
            ' limits must be above zero.
            Return Math.Log10(Me.maxX) - Math.Log10(Me.minX)
        End Get
    End Property

    Public ReadOnly Property yFactor As Double
        Get
            ' Number of decades on the Y axis, computed the same way as xFactor.
            Return Math.Log10(Me.maxY) - Math.Log10(Me.minY)
        End Get
    End Property

    Public ReadOnly Property ARC_Flash_Mode As Boolean
        Get
            ' Reports False before InitSchema has bound a viewer.
            If Me._PDViewer IsNot Nothing Then
                Return Me.PDViewer.ToolStripButtonShowArcFault.Checked
            Else
                Return False
            End If
        End Get
    End Property

    Public Sub setArcCurrentLinetsSupply(SelectedSupply As supply)
        ' Without HV protection the existing arc current line is left as it is.
        If Not SelectedSupply.AllowHVProtection Then Exit Sub

        'create incidental curent line (used in first draw and refreshed )
        If Me.IarcMVMax IsNot Nothing Then
            ' The previous line is removed and hidden first. If no new line is created below, no
            ' arc current line remains in the model.
            Me.ActiveDoc.Model.Entities.RemoveItem(Me.IarcMVMax)
            Me.IarcMVMax.visibility = vdFigure.VisibilityEnum.Invisible
        End If
        If Not SelectedSupply.ArcCalcMV Is Nothing AndAlso SelectedSupply.MVUseArcFlash Then
            Dim incuident_current As Double
            ' The value is scaled by 1000 for placement, and the label divides it back. For
            ' example, 12.3456 becomes 12345.6, labelled "Arc fault = 12.35kA".
            incuident_current = SelectedSupply.ArcCalcMV._schematic_ia * 1000
            ' A vertical line at the arc current, spanning the full Y range from maxY to minY.
            Me.IarcMVMax = New vdLine(Me.ActiveDoc, GetGpointFromCurvePoint(incuident_current, Me.maxY), GetGpointFromCurvePoint(incuident_current, Me.minY))
            Me.IarcMVMax.PenColor.SystemColor = Color.DarkGoldenrod
            Me.IarcMVMax.PenWidth = 0.1
            Me.IarcMVMax.LineTypeScale = 3
            Me.IarcMVMax.LineType = Me.ActiveDoc.LineTypes.FindName("HIDDEN")
            Me.IarcMVMax.Label = "Arc fault = " & CStr(Math.Round(incuident_current / 1000, 2)) & "kA"
            If Me.PDViewer IsNot Nothing Then
                Me.IarcMVMax.visibility = CType(Not CInt(Me.PDViewer.ToolStripButtonShowArcFault.Checked), vdFigure.VisibilityEnum)
            End If
            ' The line is added to the model only when its current lies strictly inside the X
            ' range, so it is never placed outside the plotted area.
            If Me.minX < incuident_current AndAlso Me.maxX > incuident_current Then
                Me.ActiveDoc.Model.Entities.InsertAt(1, Me.IarcMVMax) 'added to entity tabel to have it selectable and take in account during dialog load
            End If
        End If
    End Sub

End Class

End Namespace
