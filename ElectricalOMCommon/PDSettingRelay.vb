''' <summary>
''' A WinForms user control that edits the protection settings of one relay (phase and earth-fault
''' current, TMS, pickup, breaker opening time and tolerance) and redraws that device's time-current
''' curve. The constructor stores the setting container, the curve instance and the selector, then
''' calls init to load the selected setting into the numeric controls, and only afterwards sets
''' isInit. Each ValueChanged handler writes its control's value back into the selected
''' DeviceSettingRelay and calls PushChanges, which marks the viewer unsaved and rebuilds the max
''' curve, the optional tolerance (min) curve and the hatched band between them. Changes to Ir and
''' pickup also refresh the selector's Ir text box through SetIr.
''' </summary>
Public Class PDSettingRelay
    Friend _pds As pdselector2
    Public ReadOnly Property PdSelector As pdselector2
        Get
            Return _pds
        End Get
    End Property
    Friend _DeviceSettingContainer As DeviceIn.DeviceSettingContainer
    Private isInit As Boolean = False
    Public ReadOnly Property DeviceSetting As DeviceIn.DeviceSettingRelay
        Get
            Return _DeviceSettingContainer.Selected
        End Get
    End Property
    Friend _ci As CurveViewer.CurveInstance
    Public ReadOnly Property DeviceSettingContainer As DeviceIn.DeviceSettingContainer
        Get
            Return _DeviceSettingContainer
        End Get
    End Property

    Public ReadOnly Property CurveInstance As CurveViewer.CurveInstance
        Get
            Return _ci
        End Get
    End Property

    Public Sub New(ds As DeviceIn.DeviceSettingContainer, ci As CurveViewer.CurveInstance, pds As pdselector2)
        ' This call is required by the designer.
        InitializeComponent()
        ' With no anchors, WinForms keeps the control at its relative position when the parent
        ' resizes, instead of pinning it to an edge.
        Me.Anchor = AnchorStyles.None
        ' Add any initialization after the InitializeComponent() call.
        _pds = pds
        _DeviceSettingContainer = ds
        _ci = ci
        ' init runs while isInit is still False, so the ValueChanged events raised by loading the
        ' controls do not write back to the setting or redraw the curve.
        init()
        isInit = True
    End Sub
    Public Sub init()
        With _DeviceSettingContainer
            LabelSetting.Text = .Name
            ' DirectCast throws InvalidCastException if the selected setting is not a
            ' DeviceSettingRelay.
            With DirectCast(.Selected, DeviceIn.DeviceSettingRelay)
                NumericUpDownIr.Value = .Ir
                ' The Ir input and its label are shown only when the device rating is at most 1.
                NumericUpDownIr.Visible = .DeviceIn.Rating <= 1
                Label1.Visible = .DeviceIn.Rating <= 1
                ' Assigning a Value below a NumericUpDown's Minimum throws
                ' ArgumentOutOfRangeException, so too-small stored values are raised first, and
                ' the raised value is saved back into the setting itself; for example, a stored
                ' TMS of 0 becomes the control's minimum.
                If (.TMS < NumericUpDownTMS.Minimum) Then .TMS = NumericUpDownTMS.Minimum
                NumericUpDownTMS.Value = .TMS

                ' Here the stored value is replaced by 1 rather than by the minimum, so the Value
                ' assignment below accepts it only while 1 lies within the control's range.
                If (.IrPickUp < NumericUpDownPickUp.Minimum) Then
                    .IrPickUp = 1
                End If
                NumericUpDownPickUp.Value = .IrPickUp

                If (.IrEF < NumericUpDownIrEarthFault.Minimum) Then
                    .IrEF = 1
                End If
                NumericUpDownIrEarthFault.Value = .IrEF

                If (.TMSEF < NumericUpDownTmsEarthFault.Minimum) Then
                    .TMSEF = NumericUpDownTmsEarthFault.Minimum
                End If
                NumericUpDownTmsEarthFault.Value = .TMSEF

                If (.IrPickUpEF < NumericUpDownPickUpEarthFault.Minimum) Then
                    .IrPickUpEF = 1
                End If
                NumericUpDownPickUpEarthFault.Value = .IrPickUpEF
                ' Opening time and tolerance are assigned without clamping, so stored values must
                ' already lie within these controls' ranges.
                NumericUpDownOpenTime.Value = .BreakerOpening
                NumericUpDownTolerance.Value = .RealayTolerance
            End With

            UpdateSetting()
        End With
    End Sub
    ''' <summary>
    ''' With onlystar True, only the unsaved marker is set and the curve is left as it is; nothing
    ''' happens before the constructor has finished.
    ''' </summary>
    Private Sub PushChanges(Optional onlystar As Boolean = False)
        If (isInit = True) Then
            If (Not _ci Is Nothing) Then
                ' The "*" marks the viewer's document as having unsaved changes.
                _ci.CurveViewer.PDViewer.isSave = "*"
                If (onlystar = True) Then
                    Exit Sub
                End If
            End If
            If (_ci IsNot Nothing) Then
                Dim dc As Double = _ci.CurveDC
                Dim pi As Double = _ci.CurveParallel
                ' psi is fixed at 1, so the parallel factor passed on is just CurveParallel.
                Dim psi As Double = 1
                Dim vlt As Double = _ci.VoltageStep
                Dim switches As Integer = _ci.CurveParallelSwitches

                ' The curve instance is made the viewer's active device before its polylines are
                ' rebuilt.
                _ci.CurveViewer.ActiveDevice = _ci
                ' The False flag gives the curve kept as FigureMax; the same call with True below
                ' gives the curve kept as FigureMin.
                Dim oPoly As MiviTro.Professional.vdFigures.vdPolyline = _ci.GetPolyline(CurveViewer.CurveInstance.EnumCurveTypes.TimeAmps, dc, pi * psi, False, vlt, switches, _ci.CurveViewer.ARC_Flash_Mode)
                If (oPoly IsNot Nothing) Then
                    Dim oVertex As MiviTro.Geometry.Vertexes = oPoly.VertexList
                    ' The first time, a new polyline is created on the active document; after
                    ' that, the vertices are cloned into the existing figure, which keeps its
                    ' place and pen.
                    If (_ci.FigureMax Is Nothing AndAlso oVertex IsNot Nothing) Then
                        _ci.FigureMax = New MiviTro.Professional.vdFigures.vdPolyline(_ci.CurveViewer.ActiveDoc, oVertex)
                    ElseIf (Not _ci.FigureMax Is Nothing AndAlso oVertex IsNot Nothing) Then
                        _ci.FigureMax.VertexList = oVertex.Clone
                        _ci.FigureMax.Update()
                    End If
                End If
                ' With zero tolerance no min curve is built, and the Else branch below removes
                ' FigureMin and the hatch from the drawing and clears both references.
                If (NumericUpDownTolerance.Value > 0) Then
                    oPoly = _ci.GetPolyline(CurveViewer.CurveInstance.EnumCurveTypes.TimeAmps, dc, pi * psi, True, vlt, switches, _ci.CurveViewer.ARC_Flash_Mode)
                Else
                    oPoly = Nothing
                End If
                If (oPoly IsNot Nothing) Then
                    Dim oVertex As MiviTro.Geometry.Vertexes = oPoly.VertexList
                    If (_ci.FigureMin Is Nothing AndAlso oVertex IsNot Nothing) Then
                        _ci.FigureMin = New MiviTro.Professional.vdFigures.vdPolyline(_ci.CurveViewer.ActiveDoc, oVertex)
                    ElseIf (Not _ci.FigureMin Is Nothing AndAlso oVertex IsNot Nothing) Then
                        _ci.FigureMin.VertexList = oVertex.Clone
                        _ci.FigureMin.Update()
                    End If
                Else
                    If (Not _ci.FigureMin Is Nothing) Then
                        _ci.FigureMin.Document.Model.Entities.RemoveItem(_ci.FigureMin)
                    End If
                    If Not _ci.FigureWithHatch Is Nothing Then
                        _ci.FigureMin.Document.Model.Entities.RemoveItem(_ci.FigureWithHatch)
                    End If
                    _ci.FigureMin = Nothing
                    _ci.FigureWithHatch = Nothing
                End If
                ' Worked order: if FigureMax sits at index 5, FigureMin is inserted at 5, which
                ' pushes FigureMax to 6; the hatch is then inserted at 6, giving FigureMin, hatch,
                ' FigureMax at 5, 6, 7.
                If (Not _ci.FigureMin Is Nothing) Then
                    ' The FigureMax position is read after the removals above, so that FigureMin
                    ' is reinserted at it and the hatch one place after it.
                    _ci.FigureMin.Document.Model.Entities.RemoveItem(_ci.FigureMin)
                    _ci.FigureMin.Document.Model.Entities.RemoveItem(_ci.FigureWithHatch)
                    Dim iposition As Integer = _ci.FigureMin.Document.Model.Entities.GetObjectRealPosition(_ci.FigureMax)
                    ' The min curve is computed again with the tolerance flag, and FigureMin takes
                    ' the same pen color and width as FigureMax.
                    Dim oVertex As MiviTro.Geometry.Vertexes = _ci.GetPolyline(CurveViewer.CurveInstance.EnumCurveTypes.TimeAmps, dc, pi * psi, True, vlt, switches, _ci.CurveViewer.ARC_Flash_Mode).VertexList
                    If (Not oVertex Is Nothing) Then
                        _ci.FigureMin.VertexList = oVertex.Clone
                        _ci.FigureMin.Update()
                        _ci.FigureMin.PenColor = _ci.FigureMax.PenColor
                        _ci.FigureMin.PenWidth = _ci.FigureMax.PenWidth
                        _ci.FigureMin.Document.Model.Entities.InsertAt(iposition, _ci.FigureMin)
                    End If
                    If Not _ci.FigureMax Is Nothing AndAlso Not _ci.FigureMin Is Nothing Then
                        If (_ci.FigureWithHatch Is Nothing) Then
                            ' The hatch polyline is created once and then reused, with a solid
                            ' fill at 50 transparency and both its pen and fill colors taken from
                            ' the max curve's pen.
                            _ci.FigureWithHatch = New MiviTro.Professional.vdFigures.vdPolyline(_ci.FigureMax.Document)
                            _ci.FigureWithHatch.HatchProperties = New MiviTro.Professional.vdObjects.vdHatchProperties(MiviTro.Professional.Constants.VdConstFill.VdFillModeSolid)
                            _ci.FigureWithHatch.HatchProperties.Solid2dTransparency = 50
                            _ci.FigureWithHatch.PenColor = _ci.FigureMax.PenColor
                            _ci.FigureWithHatch.HatchProperties.FillBkColor = _ci.FigureMax.PenColor
                        End If
                        ' The band outline runs along the max curve and back along the reversed
                        ' min curve, enclosing the area between the two so the fill covers the
                        ' tolerance band.
                        Dim oVertexes As New MiviTro.Geometry.Vertexes(_ci.FigureMax.VertexList)
                        oVertexes.AddRange(_ci.FigureMin.VertexList.GetReverse)
                        _ci.FigureWithHatch.VertexList = oVertexes
                        _ci.FigureMin.Document.Model.Entities.InsertAt(iposition + 1, _ci.FigureWithHatch)
                        _ci.FigureWithHatch.Update()
                        _ci.FigureWithHatch.HatchProperties.Update()
                    End If
                End If
                ' After the figures change, the axis points and the legend are updated from the
                ' settings, and the document is redrawn.
                _ci.SetAxisPointFromDeviceSettings()
                _ci.LegendShape.Update()
                _ci.CurveViewer.ActiveDoc.Redraw(True)
            End If
        End If
    End Sub
    Public Sub UpdateSetting()
        underUpdate = True
        underUpdate = False
    End Sub
    Private underUpdate As Boolean = False
    ''' <summary>
    ''' Every handler below does nothing until isInit is set, and also needs a setting container.
    ''' </summary>
    Private Sub NumericUpDownIr_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDownIr.ValueChanged
        If (isInit = True) Then

            If (Not _DeviceSettingContainer Is Nothing) Then
                DeviceSetting.Ir = NumericUpDownIr.Value
                PushChanges()
                ' SetIr runs after the setting has been written, so the selector shows the Ir
                ' computed from the new value.
                SetIr()
            End If
        End If
    End Sub

    Private Sub NumericUpDownTMS_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDownTMS.ValueChanged
        If (isInit = True) Then
            If (Not _DeviceSettingContainer Is Nothing) Then
                DeviceSetting.TMS = NumericUpDownTMS.Value
                PushChanges()
            End If
        End If
    End Sub

    Private Sub NumericUpDownPickUp_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDownPickUp.ValueChanged
        If (isInit = True) Then
            If (Not _DeviceSettingContainer Is Nothing) Then
                DeviceSetting.IrPickUp = NumericUpDownPickUp.Value
                PushChanges()
                SetIr()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Gets the device that owns the selected setting; it throws when no container is assigned.
    ''' </summary>
    Public ReadOnly Property DeviceIn As DeviceIn
        Get
            If Not _DeviceSettingContainer Is Nothing Then
                Return _DeviceSettingContainer.Selected.deviceIn
            Else
                Throw New Exception("Settings not assigned to a protective device or settings not found")
            End If
        End Get
    End Property
    ''' <summary>
    ''' Ir is computed over a one-item list holding only this control's container, and the result is
    ''' written into the selector's Ir text box when a selector exists.
    ''' </summary>
    Public Sub SetIr()
        If Not _DeviceSettingContainer Is Nothing Then

            If Not PdSelector Is Nothing Then
                PdSelector.TextBoxIr.Text = DeviceIn.getIr(New List(Of DeviceIn.DeviceSettingContainer)({_DeviceSettingContainer}), False, False)
            End If
        End If
    End Sub

    Private Sub NumericUpDownIrEarthFault_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDownIrEarthFault.ValueChanged
        If (isInit = True) Then
            If (Not _DeviceSettingContainer Is Nothing) Then
                DeviceSetting.IrEF = NumericUpDownIrEarthFault.Value
                PushChanges()
            End If
        End If
    End Sub

    Private Sub NumericUpDownTmsEarthFault_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDownTmsEarthFault.ValueChanged
        If (isInit = True) Then
            If (Not _DeviceSettingContainer Is Nothing) Then
                DeviceSetting.TMSEF = NumericUpDownTmsEarthFault.Value
                PushChanges()
            End If
        End If
    End Sub

    Private Sub NumericUpDownPickUpEarthFault_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDownPickUpEarthFault.ValueChanged
        If (isInit = True) Then
            If (Not _DeviceSettingContainer Is Nothing) Then
                DeviceSetting.IrPickUpEF = NumericUpDownPickUpEarthFault.Value
                PushChanges()
            End If
        End If
    End Sub

    ''' <summary>
    ''' The info dialog is shown modally over this control and disposed once it closes.
    ''' </summary>
    Private Sub PictureBoxInfo_Click(sender As Object, e As EventArgs) Handles PictureBoxInfo.Click
        Dim frm = New RelayBrealerOpeningTimeInfo()
        frm.ShowDialog(Me)
        frm.Dispose()
    End Sub

    ''' <summary>
    ''' The breaker opening time is stored, but PushChanges(True) only marks the document unsaved
    ''' and does not redraw the curves.
    ''' </summary>
    Private Sub NumericUpDownOpenTime_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDownOpenTime.ValueChanged
        If (isInit = True) Then
            If (Not _DeviceSettingContainer Is Nothing) Then
                DirectCast(_DeviceSettingContainer.Selected, DeviceIn.DeviceSettingRelay).BreakerOpening = NumericUpDownOpenTime.Value
                PushChanges(True)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Changing the tolerance between zero and a positive value adds or removes the min curve and
    ''' the hatched band on the next PushChanges.
    ''' </summary>
    Private Sub NumericUpDownTolerance_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDownTolerance.ValueChanged
        If (isInit = True) Then
            If (Not _DeviceSettingContainer Is Nothing) Then
                DirectCast(_DeviceSettingContainer.Selected, DeviceIn.DeviceSettingRelay).RealayTolerance = NumericUpDownTolerance.Value
                PushChanges()
            End If
        End If
    End Sub
End Class
