' Manages the curve instances drawn in the time-current viewer and the pending edits for
' transformer inrush and motor starting points. AddCurveInstance and InsertToolStripMenuItem_Click
' build CurveInstance objects from device settings. UpdateLegends, SetActiveCurveInstances and
' RefreshVisibilities then renumber the curves, show or hide their figures, and redraw ActiveDoc.
' The document event handlers limit open and save to dwg and dgn through the conversion utilities.
' Inrush values are read through TxEdit when it targets the same source object, so a pending edit
' overrides the stored supply or db value until ResetChartEdits clears it.
Imports Zentenia.CurveLayout.ViewModel
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraRichEdit.API.Native
Imports ElectricalOMCommon.Tree
Imports SCADA.Common
Imports System.ComponentModel
Imports MiviTro.Geometry
Imports MiviTro.Professional
Imports MiviTro.Professional.Constants
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdPrimaries
Partial Public Class CurveViewer

#Region "Grading Margin"
#End Region
#Region "inrush"
#End Region
#Region "al2"
    ''' <summary>
    ''' The settings list for the new curve depends on the element type and the origin. A
    ''' SelectivityItemDevice supplies its own settings, and other selectivity items get none.
    ''' Otherwise, when the device has settings, they are copied from the element's incomer,
    ''' overcurrent or HV settings.
    ''' </summary>
    Friend Function AddCurveInstance(Dev As DeviceIn, devOrigin As CurveInstance.EnumDeviceInOrigin, element As Object) As CurveInstance
        Me.Cursor = Cursors.WaitCursor
        ' This stays Nothing when element is Nothing, when the device has no settings, or when no
        ' origin branch matches. The CurveInstance is then built with no settings.
        Dim setts As List(Of DeviceIn.DeviceSettingContainer) = Nothing
        If element IsNot Nothing Then
            If TypeOf element Is SelectivityItem Then
                ' Any SelectivityItem that is not a SelectivityItemDevice yields Nothing here, and
                ' the device-settings branches below are skipped for it.
                setts = If(TypeOf element Is SelectivityItemDevice, CType(element, SelectivityItemDevice).Settings, Nothing)
            ElseIf Dev IsNot Nothing AndAlso Dev.HasSettings Then
                If devOrigin = CurveInstance.EnumDeviceInOrigin.Incomer Then
                    ' Because element is typed Object, DeviceSettingsIncomer is reached through
                    ' late binding.
                    setts = DeviceIn.CopySettings(Dev, element.DeviceSettingsIncomer, True)
                ElseIf devOrigin = CurveInstance.EnumDeviceInOrigin.Overcurrent Then
                    If TypeOf element Is element Then
                        setts = DeviceIn.CopySettings(Dev, element.DeviceSettings, True)
                    ElseIf TypeOf element Is supply Then
                        ' A supply under the overcurrent origin uses its EACdeviceSettings, not
                        ' its HV settings.
                        setts = DeviceIn.CopySettings(Dev, CType(element, supply).EACdeviceSettings, True)
                    End If
                ElseIf devOrigin = CurveInstance.EnumDeviceInOrigin.HV AndAlso TypeOf element Is supply Then
                    ' HV settings are copied only when element is a supply; other element types
                    ' fall through with no settings.
                    setts = DeviceIn.CopySettings(Dev, CType(element, supply).HVdeviceSettings, True)
                End If
            End If
        End If
        ' When FromOut is set and the origin is HV, the curve is bound to the active supply of
        ' _ActiveMain() instead of element and gets index 0. Otherwise it gets the current count
        ' of _CurveInstances as its index. For example, with three curves already present, a
        ' normal call passes index 3.
        Dim current = New CurveInstance(Me, Dev, devOrigin, If(FromOut AndAlso devOrigin = CurveInstance.EnumDeviceInOrigin.HV, _ActiveMain().ActiveSupply, element), setts, If(FromOut AndAlso devOrigin = CurveInstance.EnumDeviceInOrigin.HV, 0, _CurveInstances.Count))
        Me.Cursor = Cursors.Default
        Return current
    End Function
    ''' <summary>
    ''' Removes the curve behind the active legend. It then clears the active device, the PD
    ''' settings and the active legend, so no selection still refers to the removed curve.
    ''' </summary>
    Private Sub RemoveToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RemoveToolStripMenuItem.Click
        If _ActiveLegend Is Nothing Then Return
        _ActiveLegend.CurveInstance.Remove()
        _ActiveDevice = Nothing
        UpdateLegends()
        PDSettings.Clear()
        _ActiveLegend = Nothing
        ActiveDoc.Redraw(True)
    End Sub
    ''' <summary>
    ''' The context menu always opens, but Remove is enabled only when a legend is active, which
    ''' matches the early return in RemoveToolStripMenuItem_Click.
    ''' </summary>
    Private Sub SettingsMenu_Opening(sender As Object, e As CancelEventArgs) Handles SettingsMenu.Opening
        e.Cancel = False
        If _ActiveLegend Is Nothing Then
            RemoveToolStripMenuItem.Enabled = False
            Return
        End If
        RemoveToolStripMenuItem.Enabled = True
    End Sub
    ''' <summary>
    ''' The selector is reset before it is shown (no settings, first study type, voltage 0), so an
    ''' earlier selection does not carry over.
    ''' </summary>
    Private Sub InsertToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles InsertToolStripMenuItem.Click
        pdselector.setSettings(Nothing)
        _PDViewer.ToolStripComboBoxStudyType.SelectedIndex = 0
        pdselector.Voltage = 0
        If pdselector.ShowDialog(Me) = DialogResult.OK Then
            ' The selection type is set to All only after the dialog returns OK; a cancelled
            ' dialog leaves it unchanged.
            pdselector.SelectionType = pdselector2.EnumSelectionType.All
            ' With no active legend, the new curve takes index CurveInstances.Count, after the
            ' existing ones. With an active legend, it takes that legend's index; for example, a
            ' legend at index 1 gives the new curve index 1.
            If _ActiveLegend Is Nothing Then
                Dim curve As CurveViewer.CurveInstance
                curve = New CurveInstance(Me, pdselector.DeviceIn, CurveViewer.CurveInstance.EnumDeviceInOrigin.Overcurrent, Nothing, pdselector.getSettings, CurveInstances.Count)
            Else
                Dim curve As CurveViewer.CurveInstance
                curve = New CurveInstance(Me, pdselector.DeviceIn, CurveViewer.CurveInstance.EnumDeviceInOrigin.Overcurrent, Nothing, pdselector.getSettings, _ActiveLegend.CurveInstance.Index)
            End If
            ' Legends, the active curve set and visibilities are refreshed in that order. Setting
            ' isSave to an asterisk then marks the viewer as modified.
            UpdateLegends()
            SetActiveCurveInstances(ActiveCurveType)
            RefreshVisibilities(_PDViewer.ToolStripComboBoxCurves.SelectedIndex)
            PDViewer.isSave = "*"
        End If
    End Sub
    ''' <summary>
    ''' Refreshes the legend shape of every curve instance without redrawing ActiveDoc.
    ''' </summary>
    Sub UpdateLegends()
        For Each curve In CurveInstances
            Console.WriteLine(curve.Index)
            curve.LegendShape.Update()
        Next
    End Sub
    ''' <summary>
    ''' The incoming filter is split once at the first double bar. The part before it is replaced by
    ''' dwg, dgn, pdf and png entries, and the part after it is kept. For example, 'A|*.a||B|*.b'
    ''' becomes the four entries ending in '*.png||B|*.b', which restores the double-bar separator.
    ''' </summary>
    Sub doc_OnGetSaveFileFilterFormat(ByRef saveFilter As String) Handles _ActiveDoc.OnGetSaveFileFilterFormat
        Dim parts() As String = saveFilter.Split(New String() {"||"}, 2, StringSplitOptions.None)
        Dim filter1 As String = parts(0) & "|"

        Dim filter2 As String = ""
        ' With no double bar in the input, filter2 stays empty and the result ends in a double
        ' bar.
        If parts.Length > 1 Then filter2 = parts(1)

        'Skip the standard filter formats
        filter1 = "Dwg (*.dwg)|*.dwg|"
        filter1 += "Dgn (*.dgn)|*.dgn|"

        filter1 += "Pdf (*.pdf)|*.pdf|"
        filter1 += "Png (*.png)|*.png|"

        'insert your custom save format filters in this function
        saveFilter = $"{filter1}|{filter2}"
    End Sub
    'Instruct vdocument also that the extension of the file is valid
    Sub doc_OnIsValidOpenFormat(ByVal sender As Object, ByVal [extension] As String,
     ByRef success As Boolean) Handles _ActiveDoc.OnIsValidOpenFormat
        ' Only names ending in dwg or dgn are accepted for opening. The match ignores case and
        ' uses the invariant culture, and every other extension sets success to False.
        If [extension].EndsWith(".dwg", True, Globalization.CultureInfo.InvariantCulture) Then success = True : Return
        If [extension].EndsWith(".dgn", True, Globalization.CultureInfo.InvariantCulture) Then success = True : Return
        success = False
    End Sub
    ''' <summary>
    ''' Handles files the document cannot load itself. Names ending in dwg or dgn go through the
    ''' conversion utilities' OpenDwg and return at once; success stays False for any name that no
    ''' branch handles.
    ''' </summary>
    Sub doc_OnLoadUnknownFileName(sender As Object, fileName As String, ByRef success As Boolean) Handles _ActiveDoc.OnLoadUnknownFileName
        Dim doc = TryCast(sender, vdDocument)
        success = False
        If fileName.EndsWith(".dwg", True, Globalization.CultureInfo.InvariantCulture) Then
            success = vdxFcnv.ConversionUtilities.OpenDwg(doc, fileName)
            Return
        End If
        If fileName.EndsWith(".dgn", True, Globalization.CultureInfo.InvariantCulture) Then
            success = vdxFcnv.ConversionUtilities.OpenDwg(doc, fileName)
            Return
        End If
        If fileName.EndsWith(".png", True, Globalization.CultureInfo.InvariantCulture) AndAlso fileName.EndsWith(".pdf", True, Globalization.CultureInfo.InvariantCulture) Then
            Dim dxfR = New talveRia.vdDXFopen()
            ' The document is cleared and its actions are frozen while the loader fills it.
            ' Defaults are ensured before actions resume.
            doc.ClearAll()
            doc.FreezeActions = True
            success = dxfR.LoadDXF(doc, fileName)
            doc.EnsureDefaults()
            doc.FreezeActions = False
        End If
    End Sub
    ''' <summary>
    ''' Names ending in dwg or dgn are saved through the conversion utilities' SaveDwg. Matching
    ''' here uses the current culture and ignores case, and success stays False for other
    ''' extensions.
    ''' </summary>
    Sub doc_OnSaveUnknownFileName(sender As Object, fileName As String, ByRef success As Boolean) Handles _ActiveDoc.OnSaveUnknownFileName

        Dim doc As vdDocument
        doc = TryCast(sender, vdDocument)
        success = False
        If fileName.EndsWith(".dwg", StringComparison.CurrentCultureIgnoreCase) Then
            success = vdxFcnv.ConversionUtilities.SaveDwg(doc, fileName)
            Return
        End If
        If fileName.EndsWith(".dgn", StringComparison.CurrentCultureIgnoreCase) Then
            success = vdxFcnv.ConversionUtilities.SaveDwg(doc, fileName)
        End If
    End Sub
    Public Sub RefreshVisibilities(index As Integer, Optional redraw As Boolean = True)
        ' normal is True for index 0 or below and for index 2; earth is True for index 0 or below
        ' and for index 1. In the loop, normal False hides the earth figures, and normal True with
        ' earth False hides the Max, Min and hatch figures. So index 1 leaves only the Max/Min
        ' set, index 2 leaves only the earth set, and index 0 shows both.
        Dim normal = (index <= 0 OrElse index = 2)
        Dim earth = (index <= 0 OrElse index = 1)
        LegenShowEarth = normal
        FlagHasEarthFaults = False
        ' In report mode, ReportShowEarth drives normal and ReportShowOvercurrent drives earth.
        ' LegenShowEarth has already been taken from index.
        If FromReport Then
            normal = ReportShowEarth
            earth = ReportShowOvercurrent
        End If

        ' When normal is False, RCCB and RCD curves get _index_sld 0 and the other curves are
        ' numbered from 1 in list order; otherwise every curve is numbered. For example, curves
        ' [MCB, RCD, MCB] with normal False get 1, 0, 2.
        Dim counter = 1
        For Each curve_ In CurveInstances
            If Not normal Then
                If curve_.DeviceIn.DeviceFamelyType = DeviceType.EnumDeviceInType.RCCB OrElse curve_.DeviceIn.DeviceFamelyType = DeviceType.EnumDeviceInType.RCD Then
                    curve_._index_sld = 0
                Else
                    curve_._index_sld = counter
                    counter += 1
                End If
            Else
                curve_._index_sld = counter
                counter += 1
            End If
            ' Every figure is made visible first, so the hiding steps below start from the same
            ' state whatever the previous index was.
            If curve_.FigureMax IsNot Nothing Then curve_.FigureMax.visibility = vdPrimaries.vdFigure.VisibilityEnum.Visible
            If curve_.FigureMin IsNot Nothing Then curve_.FigureMin.visibility = vdPrimaries.vdFigure.VisibilityEnum.Visible
            If curve_.FigureWithHatch IsNot Nothing Then curve_.FigureWithHatch.visibility = vdPrimaries.vdFigure.VisibilityEnum.Visible
            If curve_.FigureEarthMax IsNot Nothing Then curve_.FigureEarthMax.visibility = vdPrimaries.vdFigure.VisibilityEnum.Visible
            If curve_.FigureEarthMin IsNot Nothing Then curve_.FigureEarthMin.visibility = vdPrimaries.vdFigure.VisibilityEnum.Visible
            If curve_.FigureEarthWithHatch IsNot Nothing Then curve_.FigureEarthWithHatch.visibility = vdPrimaries.vdFigure.VisibilityEnum.Visible
            If curve_.settingGrips IsNot Nothing Then
                For Each grip In curve_.settingGrips
                    ' A grip is shown only while the grips toolbar button is checked and the grip
                    ' is not in the curve's OffGrips list.
                    grip.visibility = If(PDViewer.ToolStripButtonSettingGripsVisible.Checked AndAlso Not curve_.OffGrips.Contains(grip), vdPrimaries.vdFigure.VisibilityEnum.Visible, vdPrimaries.vdFigure.VisibilityEnum.Invisible)
                Next
            End If
            If normal AndAlso Not earth Then
                ' FlagHasEarthFaults becomes True when any curve has an earth max figure. It is
                ' computed only in this branch, so after the reset above it stays False for other
                ' indexes.
                FlagHasEarthFaults = FlagHasEarthFaults OrElse curve_.FigureEarthMax IsNot Nothing
                If curve_.FigureMax IsNot Nothing Then curve_.FigureMax.visibility = vdPrimaries.vdFigure.VisibilityEnum.Invisible
                If curve_.FigureMin IsNot Nothing Then curve_.FigureMin.visibility = vdPrimaries.vdFigure.VisibilityEnum.Invisible
                If curve_.FigureWithHatch IsNot Nothing Then curve_.FigureWithHatch.visibility = vdPrimaries.vdFigure.VisibilityEnum.Invisible
                If curve_.settingGrips IsNot Nothing Then
                    For Each grip In curve_.settingGrips
                        grip.visibility = vdPrimaries.vdFigure.VisibilityEnum.Invisible
                    Next
                End If
            End If
            If Not normal Then
                If curve_.FigureEarthMax IsNot Nothing Then curve_.FigureEarthMax.visibility = vdPrimaries.vdFigure.VisibilityEnum.Invisible
                If curve_.FigureEarthMin IsNot Nothing Then curve_.FigureEarthMin.visibility = vdPrimaries.vdFigure.VisibilityEnum.Invisible
                If curve_.FigureEarthWithHatch IsNot Nothing Then curve_.FigureEarthWithHatch.visibility = vdPrimaries.vdFigure.VisibilityEnum.Invisible
            End If
        Next

        ' The motor curve, l_m and l_m_txt follow the same rule as the Max/Min figures: they are
        ' hidden only when normal is True and earth is False.
        If MotorCurve IsNot Nothing Then
            If normal AndAlso Not earth Then
                MotorCurve.PolylineMaxCurve.visibility = vdPrimaries.vdFigure.VisibilityEnum.Invisible
                If l_m IsNot Nothing Then
                    l_m.visibility = vdPrimaries.vdFigure.VisibilityEnum.Invisible
                End If
                If l_m_txt IsNot Nothing Then
                    l_m_txt.visibility = vdPrimaries.vdFigure.VisibilityEnum.Invisible
                End If
            Else
                MotorCurve.PolylineMaxCurve.visibility = vdPrimaries.vdFigure.VisibilityEnum.Visible
                If l_m IsNot Nothing Then
                    l_m.visibility = vdPrimaries.vdFigure.VisibilityEnum.Visible
                End If
                If l_m_txt IsNot Nothing Then
                    l_m_txt.visibility = vdPrimaries.vdFigure.VisibilityEnum.Visible
                End If
            End If
        End If
        If OverloadCurve IsNot Nothing Then
            ' Unlike the motor curve, both the max and min polylines of the overload curve are
            ' switched.
            Dim visibility = If(normal AndAlso Not earth, vdPrimaries.vdFigure.VisibilityEnum.Invisible, vdPrimaries.vdFigure.VisibilityEnum.Visible)
            OverloadCurve.PolylineMaxCurve.visibility = visibility
            OverloadCurve.PolylineMinCurve.visibility = visibility
            If l_ol IsNot Nothing Then
                l_ol.visibility = visibility
            End If
            If l_ol_txt IsNot Nothing Then
                l_ol_txt.visibility = visibility
            End If
        End If
        ' With redraw False, neither the legends nor the document are refreshed, which leaves that
        ' to the caller.
        If redraw Then
            For Each legend In CurveInstances
                legend.LegendShape.Update()
            Next
            ActiveDoc.Redraw(True)
        End If
    End Sub
    Private Sub BaseControl_vdKeyDown(e As KeyEventArgs, ByRef cancel As Boolean) Handles BaseControl.vdKeyDown
        ' MarksKeyDown sees the key first. If it handles the key, the event is cancelled and the
        ' grading margin handling is skipped.
        If MarksKeyDown(e) Then
            cancel = True
            Return
        End If
#Region "Grading Margin"
        ' Escape leaves grading margin mode: the toolbar button is unchecked, and both GMPoint and
        ' GM's saved point are cleared before the redraw.
        If e.KeyCode = Keys.Escape AndAlso PDViewer.ToolStripButtonGrandingMargin.Checked Then
            PDViewer.ToolStripButtonGrandingMargin.Checked = False
            GMPoint = Nothing
            GM.SetGMPointSAVED(Nothing)
            ActiveDoc.Redraw(True)
        End If
#End Region
    End Sub
    ''' <summary>
    ''' Outside grading margin mode, every polyline that has hatch properties is filtered out.
    ''' Hatched polylines are therefore drawn only while that mode is on.
    ''' </summary>
    Private Sub _ActiveDoc_OnFilterFigure(sender As Object, JobId As VdConstFilterFig, fig As vdFigure, ByRef cancel As Boolean) Handles _ActiveDoc.OnFilterFigure
        If Not PDViewer.ToolStripButtonGrandingMargin.Checked AndAlso
            TypeOf fig Is vdPolyline AndAlso CType(fig, vdPolyline).HatchProperties IsNot Nothing Then
            cancel = True
        End If
    End Sub

#End Region

    ''' <summary>Clear the transient TX inrush / motor-start editing state.</summary>
    Public Sub ResetChartEdits()
        TxInrushSource = Nothing
        MotorCurveSource = Nothing
        TxEdit = Nothing
        StartEdit = Nothing
        CumulativeInrushSource = Nothing
        ' CumulativeInrushStepOf is cleared in place rather than set to Nothing, because
        ' ChartLineMouseDown calls TryGetValue on it.
        CumulativeInrushStepOf.Clear()
    End Sub

    ''' <summary>
    ''' Keeps TxEdit when it already targets the same source by reference. Otherwise it is replaced,
    ''' and any pending edit for the previous source is dropped.
    ''' </summary>
    Public Function TxEditFor(source As Object) As TransformerChartEdit
        If TxEdit Is Nothing OrElse TxEdit.Source IsNot source Then
            TxEdit = New TransformerChartEdit(source)
        End If
        Return TxEdit
    End Function

    Friend Function SupplyInrushMult(s As supply) As Double
        ' The pending multiplier from TxEdit is used only when TxEdit is bound to this exact
        ' supply; otherwise the supply's stored InrushMult is used.
        Return If(TxEdit Is Nothing OrElse TxEdit.Source IsNot s, s.InrushMult, TxEdit.InrushMult)
    End Function

    Friend Function SupplyInrushDuration(s As supply) As Double
        Return If(TxEdit Is Nothing OrElse TxEdit.Source IsNot s, s.InrushDuration, TxEdit.InrushDuration)
    End Function

    Friend Function SupplyInrushCurrent(s As supply, hv As Boolean) As Double
        ' Goes through SupplyInrushMult so that the multiplier of an open edit is reflected in the
        ' current. hv is passed through to InrushCurrentAt.
        Return s.InrushCurrentAt(hv, SupplyInrushMult(s))
    End Function

    Friend Function BoardInrushMult(b As db) As Double
        ' Uses the same override rule as for a supply, falling back to the object's
        ' _TransformerInrush.
        Return If(TxEdit Is Nothing OrElse TxEdit.Source IsNot b, b._TransformerInrush, TxEdit.InrushMult)
    End Function

    ''' <summary>
    ''' Builds three figures for one inrush point: a labelled point, a solid, semi-transparent grey
    ''' circle of radius 1 around it, and centred text 2 units below. They replace any earlier
    ''' TxInrush figures. For example, multiplier 12 and duration 0.1 give the text lines prefix,
    ''' 'Inrush:12xFLA (…A)' and 'Duration:0.1sec'.
    ''' </summary>
    Public Sub SetBoardInrushPoint(b As db, multiplier As Double, duration As Double)
        Dim i = b.InrushTxCurrentAt(multiplier)
        Dim p = New vdPoint(ActiveDoc)
        ' The current and the duration are turned into drawing coordinates by
        ' GetGpointFromCurvePoint, so the point sits on the time-current axes.
        p.InsertionPoint = TimeAmparesCurve.GetGpointFromCurvePoint(i, duration)
        p.Label = b._PlanPrefix & " Inrush"
        p.PenWidth = 0.1
        TxInrush = p
        ' TxInrushSource is recorded so that InrushSourceOf can map a click on this point back to
        ' b.
        TxInrushSource = b

        Dim c = New vdCircle(ActiveDoc)
        c.Center = p.InsertionPoint
        c.Radius = 1
        c.PenWidth = 0.1
        c.HatchProperties = New vdHatchProperties(VdConstFill.VdFillModeSolid)
        c.HatchProperties.FillColor.SystemColor = Color.DarkGray
        c.HatchProperties.Solid2dTransparency = 150
        TxInrushCircle = c

        Dim t = New vdMText(ActiveDoc)
        t.TextString = b._PlanPrefix & vbNewLine & "Inrush:" & multiplier & "xFLA (" & i & "A)" & vbNewLine & "Duration:" & duration & "sec"
        t.InsertionPoint = p.InsertionPoint - New gPoint(0, 2)
        t.HorJustify = VdConstHorJust.VdTextHorCenter
        t.Height = 2
        TxInrushTxt = t

    End Sub
    ''' <summary>
    ''' A supply is its own source. In manual selectivity, the TxInrushes rows are searched for one
    ''' whose first item is the figure and that has a fourth item, and that item is returned.
    ''' Otherwise only TxInrush maps, to TxInrushSource. Nothing means there is no editable source.
    ''' </summary>
    Private Function InrushSourceOf(figure As Object) As Object
        If TypeOf figure Is supply Then Return figure
        If ManualSelectivity Then
            If TxInrushes Is Nothing Then Return Nothing
            For Each d As Object() In TxInrushes
                If d(0) Is figure AndAlso d.Length > 3 Then Return d(3)
            Next
            Return Nothing
        End If
        If figure Is TxInrush Then Return TxInrushSource
        Return Nothing
    End Function

    ''' <summary>Resolve which object's motor time-amperes curve the clicked curve belongs to — the motor or the starter board — so the click can open its starting curve editor.</summary>
    Private Function StartingCurveSource() As Object
        ' In manual selectivity the stored MotorCurveSource is used; otherwise an open starting
        ' editor takes priority over the selection.
        If ManualSelectivity Then Return MotorCurveSource
        If StartEdit IsNot Nothing Then Return StartEdit.Source

        Dim e = SelectedCircuit
        If e Is Nothing OrElse MotorCurve Is Nothing Then Return Nothing
        ' The selected circuit owns MotorCurve either directly or, for a motor starter, through
        ' the motor that getMotor returns; both matches are by reference.
        If e.MotorTimeAmperesCurve Is MotorCurve Then Return e
        Dim d = TryCast(e, db)
        If d IsNot Nothing AndAlso d.IsMotorStarter Then
            Dim mt = d.getMotor()
            If mt IsNot Nothing AndAlso mt.MotorTimeAmperesCurve Is MotorCurve Then Return mt
        End If
        Return Nothing
    End Function

    ''' <summary>A click on a chart line opens the editor of its source: the starting curve, the overload relay, a transformer damage curve or an inrush point.</summary>
    Private Function ChartLineMouseDown(e As MouseEventArgs) As Boolean
        ' Only left clicks on the total layout outside report mode are handled, and only when the
        ' nearest curve point is visible and belongs to a chart line rather than a device curve.
        If e.Button <> MouseButtons.Left OrElse CurveType <> CurveInstance.EnumCurveTypes.TotalLayout OrElse FromReport Then Return False
        If _ClosestPoint Is Nothing OrElse _ClosestPoint.visibility <> vdPrimaries.vdFigure.VisibilityEnum.Visible Then Return False
        Dim figure = _curve_point_figure
        If figure Is Nothing OrElse _curve_point_device IsNot Nothing Then Return False
        Dim startCurve = StartingCurveOf(figure)
        ' While a cumulative inrush edit is active, a double click on any starting curve raises
        ' CumulativeInrushEditRequested with that curve's step. The step is 0 when the curve has
        ' no entry, because TryGetValue leaves the default.
        If startCurve IsNot Nothing AndAlso CumulativeInrushSource IsNot Nothing Then
            If e.Clicks <> 2 Then Return False
            Dim [step] As Integer
            CumulativeInrushStepOf.TryGetValue(startCurve, [step])
            RaiseEvent CumulativeInrushEditRequested(CumulativeInrushSource, [step])
            Return True
        End If
        ' Otherwise a single click is enough for a starting curve, but only the current MotorCurve
        ' opens the settings, for the source that StartingCurveSource resolves.
        If startCurve IsNot Nothing Then
            If startCurve IsNot MotorCurve Then Return False
            Dim motor_ = StartingCurveSource()
            If motor_ Is Nothing Then Return False
            ShowStartingCurveSettings(motor_)
            Return True
        End If
        ' The remaining targets (overload relay, transformer damage curves and inrush points) need
        ' a double click.
        If e.Clicks <> 2 Then Return False
        If IsOverloadFigure(figure) Then Return _PDViewer IsNot Nothing AndAlso _PDViewer.PickOverloadRelay()
        Dim info = TxDamageInfoOf(figure)
        If info IsNot Nothing Then
            ' A damage curve without a Source cannot be edited, so the click is not handled.
            If info.Curve.Source Is Nothing Then Return False
            RaiseEvent TxDamageEditRequested(info.Curve)
            Return True
        End If
        ' Inrush points are matched by their polyline, and Item6 holds the figure given to
        ' InrushSourceOf. If the TxInrush point has no source and a cumulative source is active,
        ' the click opens the cumulative editor with MotorCurve's step.
        For Each inrushPoint In InrushPointsShown()
            If InrushPointPolyline(inrushPoint) Is figure Then
                Dim source_ = InrushSourceOf(inrushPoint.Item6)
                If source_ Is Nothing AndAlso inrushPoint.Item6 Is TxInrush AndAlso CumulativeInrushSource IsNot Nothing Then
                    Dim [step] As Integer
                    If MotorCurve IsNot Nothing Then CumulativeInrushStepOf.TryGetValue(MotorCurve, [step])
                    RaiseEvent CumulativeInrushEditRequested(CumulativeInrushSource, [step])
                    Return True
                End If
                If source_ Is Nothing Then Return False
                RaiseEvent TxInrushEditRequested(source_)
                Return True
            End If
        Next
        Return False
    End Function

End Class
