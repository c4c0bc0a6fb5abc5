' Binds one device setting container to a slider, a category combo box, a check box and a numeric
' box, and redraws the device's time-current curves when any of them changes. The constructor
' fills the controls while the isInit and isInit2 flags are still false, so the change handlers
' either return at once or skip the redraw during setup. Each user change ends in
' TrackBarValues_ValueChanged, which writes the chosen index back to the setting, rebuilds the
' max, min, band and earth-fault polylines of the curve reached through VdRect, refreshes legends
' and redraws. UpdateSetting pushes the model state back into the slider and text box under the
' underUpdate flag, and ApplySelected adds the full redraw.
Imports CurveViewer
Imports DeviceIn

''' <summary>
''' UserControl per la gestione di un Setting di un device.
''' </summary>
Public Class PDSetting
    Inherits UserControl

    ''' <summary>
    ''' Oggetto <see cref="DeviceSettingContainer"/> legato al PDSetting.
    ''' </summary>
    Friend _DeviceSettingContainer As DeviceIn.DeviceSettingContainer

    ''' <summary>
    ''' Gestione dei settings che consentono l'analaisi 2D e 3D
    ''' </summary>
    Friend _pds As PDSettings
    ''' <summary>
    ''' Vettore associata alla device.
    ''' </summary>
    Public ReadOnly Property VdRect As MiviTro.Professional.vdFigures.vdRect
        Get
            ' Any missing link in the chain gives Nothing, so callers must check VdRect before
            ' using it.
            If _pds Is Nothing Then Return Nothing
            If _pds.CurveInstance Is Nothing Then Return Nothing
            If _pds.CurveInstance.dic_setting Is Nothing Then Return Nothing
            ' The key is the currently selected setting of the container, so after a category
            ' change the lookup finds the rectangle stored for the new setting, if any.
            If _pds.CurveInstance.dic_setting.ContainsKey(DeviceSetting) Then
                Return _pds.CurveInstance.dic_setting(DeviceSetting)
            End If
            Return Nothing
        End Get
    End Property
    ''' <summary>
    ''' Device Setting associata alla userControl.
    ''' </summary>
    Public ReadOnly Property DeviceSetting As DeviceIn.DeviceSetting
        Get
            ' Follows the container's SelectedIndex, which the category combo box changes, so this
            ' is not a fixed object for the life of the control.
            Return _DeviceSettingContainer.Selected
        End Get
    End Property
    ''' <summary>
    ''' DeviceSettingContainer
    ''' </summary>
    Public ReadOnly Property DeviceSettingContainer As DeviceIn.DeviceSettingContainer
        Get
            Return _DeviceSettingContainer
        End Get
    End Property
    ''' <summary>
    ''' Gestione dei settings che consentono l'analaisi 2D e 3D
    ''' </summary>
    Public ReadOnly Property PDSettings As PDSettings
        Get
            Return _pds
        End Get
    End Property
    ''' <summary>
    ''' Device associata all'user control.
    ''' </summary>
    Public ReadOnly Property CurveInstance As CurveViewer.CurveInstance
        Get
            If VdRect Is Nothing Then Return Nothing
            ' Reads the curve from the rectangle's "CurveInstance" extended property, not from
            ' PDSettings.CurveInstance; the cast throws if that property holds another type.
            Return DirectCast(VdRect.XProperties.FindName("CurveInstance").PropValue, CurveViewer.CurveInstance)
        End Get
    End Property
    ''' <summary>
    ''' Inizializza l'user control.
    ''' </summary>
    ''' <param name="ds">Oggetto <see cref="DeviceSettingContainer"/> di riferimento.</param>
    ''' <param name="pdsettings">Gestione dei settings che consentono l'analaisi 2D e 3D</param>
    Public Sub New(ds As DeviceIn.DeviceSettingContainer, pdsettings As PDSettings)

        ' Chiamata richiesta da progettazione.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        Me.Anchor = AnchorStyles.None
        ' Both fields must be set before DeviceSetting or VdRect is read below, since those
        ' properties go through them.
        _pds = pdsettings
        _DeviceSettingContainer = ds
        LabelSetting.Text = ds.Name
        ' The slider is 1-based while SelectedSettingIndex is 0-based, hence the +1 and -1 used
        ' throughout.
        TrackBarValues.Minimum = 1
        TrackBarValues.Maximum = DeviceSetting.SettingLabels.Count
        ' Clamps a stored index beyond the label list, e.g. 5 labels and index 7 gives slider
        ' value 5. isInit is still false, so ValueChanged returns without writing back.
        If DeviceSetting.SelectedSettingIndex + 1 > TrackBarValues.Maximum Then
            TrackBarValues.Value = TrackBarValues.Maximum
        Else
            TrackBarValues.Value = DeviceSetting.SelectedSettingIndex + 1
        End If
        ' With a single label there is nothing to choose, so the slider is hidden.
        If DeviceSetting.SettingLabels.Count = 1 Then TrackBarValues.Visible = False
        For Each categorySetting As DeviceIn.DeviceSetting In ds.Settings
            ComboBoxSettingCategory.Items.Add(categorySetting.Setting)
        Next

        Dim _isInit As Boolean = True
        ' Tune mode applies only to LC settings of families that allow fine tuning of Ir; the
        ' check box then switches the Ir override instead of I²t.
        If DeviceSetting.SettingType = DeviceIn.DeviceSetting.SettingTypes.LC AndAlso DeviceSettingContainer.deviceIn.DeviceFamelyParent.AllowFineTuneIr Then
            HasOverwriteIr = True
            CheckBoxI2t.Text = "Tune"
            CheckBoxI2t.Visible = True
            NumericUpDownOverwriteIr.Visible = True
            CheckBoxI2t.Checked = DeviceSettingContainer.OverwriteIr
            ' Range in amps from the rating times the first and last setting values, e.g. rating
            ' 100 and values 0.4 to 1 give 40 to 100. A positive FineTuneIrMinMult of 0.2 lowers
            ' the minimum to 20.
            Dim irmax As Double = DeviceSettingContainer.deviceIn.Rating * DeviceSetting.SettingValues.Last
            Dim irmin As Double = DeviceSettingContainer.deviceIn.Rating * DeviceSetting.SettingValues.First
            If DeviceSettingContainer.deviceIn.DeviceFamelyParent.FineTuneIrMinMult > 0 Then
                irmin = DeviceSettingContainer.deviceIn.Rating * DeviceSettingContainer.deviceIn.DeviceFamelyParent.FineTuneIrMinMult
            End If
            ' Min and Max keep the range valid even if the setting values are in descending order.
            NumericUpDownOverwriteIr.Minimum = Math.Min(irmax, irmin)
            NumericUpDownOverwriteIr.Maximum = Math.Max(irmax, irmin)
            NumericUpDownOverwriteIr.Increment = DeviceSettingContainer.deviceIn.DeviceFamelyParent.FineTuneIrStep
            If DeviceSettingContainer.OverwriteIr Then
                TrackBarValues.Enabled = False
                _isInit = False
                ' A NumericUpDown throws when Value is set outside Minimum..Maximum, so an
                ' out-of-range stored value is not applied here.
                If DeviceSettingContainer.OverwriteIrValue <= NumericUpDownOverwriteIr.Maximum AndAlso DeviceSettingContainer.OverwriteIrValue >= NumericUpDownOverwriteIr.Minimum Then
                    NumericUpDownOverwriteIr.Value = DeviceSettingContainer.OverwriteIrValue
                End If
            Else
                TrackBarValues.Enabled = ds.SettingsEnabled
                NumericUpDownOverwriteIr.Value = NumericUpDownOverwriteIr.Maximum
            End If
            ' Any stored override outside the current range is replaced by the maximum in both the
            ' control and the container, so the two agree.
            If DeviceSettingContainer.OverwriteIrValue <= NumericUpDownOverwriteIr.Maximum AndAlso DeviceSettingContainer.OverwriteIrValue >= NumericUpDownOverwriteIr.Minimum Then
            Else
                NumericUpDownOverwriteIr.Value = NumericUpDownOverwriteIr.Maximum
                DeviceSettingContainer.OverwriteIrValue = NumericUpDownOverwriteIr.Maximum
            End If
            NumericUpDownOverwriteIr.Enabled = DeviceSettingContainer.OverwriteIr
        Else
            TrackBarValues.Enabled = ds.SettingsEnabled
            HasOverwriteIr = False
            CheckBoxI2t.Text = "I² t"
            NumericUpDownOverwriteIr.Visible = False
            ' The I²t switch is hidden when the setting has no I²t (-1), always applies it, or the
            ' device is a relay.
            If DeviceSetting.I2T = -1 OrElse DeviceSetting.I2tAlways OrElse ds.DeviceIn.DeviceFamelyType = DeviceType.EnumDeviceInType.Relay Then
                CheckBoxI2t.Visible = False
            Else
                CheckBoxI2t.Checked = DeviceSetting.I2tEnabled
            End If
        End If
        ' Runs while isInit is false, so the slider change it causes only updates the text.
        UpdateSetting()
        ' From here on the combo box handler runs, but isInit2 stays false so selecting the stored
        ' category below does not trigger a redraw.
        isInit = True
        ' Setting the index fires the handler, which stores the selection on the rectangle and
        ' resyncs the slider.
        If ComboBoxSettingCategory.Items.Count() > 0 Then ComboBoxSettingCategory.SelectedIndex = DeviceSettingContainer.SelectedIndex

        isInit2 = True
        ' _isInit is false only in Tune mode with the override on, where the slider must stay
        ' disabled.
        If _isInit Then
            TrackBarValues.Enabled = ds.SettingsEnabled
        End If
        ' A disabled setting hides its rectangle in the drawing.
        If ds.SettingsEnabled = False AndAlso VdRect IsNot Nothing Then VdRect.visibility = MiviTro.Professional.vdPrimaries.vdFigure.VisibilityEnum.Invisible
        ' LT settings that drive other settings are labelled as the characteristic.
        If ds.Selected.SettingType = DeviceIn.DeviceSetting.SettingTypes.LT AndAlso ds.ControlingSettings IsNot Nothing AndAlso ds.ControlingSettings.Count > 0 Then
            LabelSetting.Text = "Characteristic | " & ds.Name
        End If
    End Sub

    ''' <summary>
    ''' Redraws on hover only when another curve is the active device, so the display reflects the
    ''' switch made on value change.
    ''' </summary>
    Private Sub TrackBarValues_Enter(sender As Object, e As EventArgs) Handles TrackBarValues.MouseEnter
        If CurveInstance Is Nothing Then Return
        If CurveInstance.CurveViewer.ActiveDevice IsNot CurveInstance Then CurveInstance.CurveViewer.ActiveDoc.Redraw(True)
    End Sub

    Private Sub TrackBarValues_Leave(sender As Object, e As EventArgs) Handles TrackBarValues.MouseLeave
        If CurveInstance Is Nothing Then Return
        CurveInstance.CurveViewer.ActiveDoc.Redraw(True)
    End Sub
    ''' <summary>
    ''' Aggiorna i valori del setting.
    ''' </summary>
    Private Sub TrackBarValues_ValueChanged(sender As Object, e As EventArgs) Handles TrackBarValues.ValueChanged
        ' Ignores slider changes made during construction.
        If Not isInit Then Return
        Dim ds As List(Of DeviceIn.DeviceSettingContainer) = Nothing
        ' The setting list is taken from PDSettings' curve and passed to GetLabel; isSave "*"
        ' marks the document as modified.
        If PDSettings.CurveInstance IsNot Nothing Then
            ds = PDSettings.CurveInstance.DeviceSettings
            PDSettings.CurveInstance.CurveViewer.PDViewer.isSave = "*"
        End If
        TextBoxSettingValue.Text = DeviceSetting.GetLabel(TrackBarValues.Value - 1, ds)
        ' During UpdateSetting only the text is refreshed, so model-driven slider moves are not
        ' written back or redrawn.
        If underUpdate Then Return
        DeviceSetting.SelectedSettingIndex = TrackBarValues.Value - 1
        ' Settings that drive others require PDSettings to refresh the dependent controls before
        ' the curves are rebuilt.
        If DeviceSettingContainer.ControlingSettings IsNot Nothing AndAlso DeviceSettingContainer.ControlingSettings.Count > 0 Then
            PDSettings.UpdateSettings()
        End If
        ' Without a curve behind this setting the model is updated but nothing is drawn.
        If CurveInstance Is Nothing Then Return
        Dim currDC As Double = CurveInstance.CurveDC
        Dim currpar As Double = CurveInstance.CurveParallel
        ' Fixed at 1, so the parallel factor passed below is CurveParallel unchanged.
        Dim currperc As Double = 1
        Dim currstep As Double = CurveInstance.VoltageStep
        Dim currswitch As Integer = CurveInstance.CurveParallelSwitches

        CurveInstance.CurveViewer.ActiveDevice = CurveInstance
        ' The call with False feeds FigureMax and the one with True feeds FigureMin; an empty
        ' result leaves the existing figure as it was.
        Dim pl_max As MiviTro.Professional.vdFigures.vdPolyline = CurveInstance.GetPolyline(CurveInstance.EnumCurveTypes.TimeAmps, currDC, currpar * currperc, False, currstep, currswitch, CurveInstance.CurveViewer.ARC_Flash_Mode)
        If pl_max IsNot Nothing AndAlso pl_max.VertexList IsNot Nothing AndAlso pl_max.VertexList.Count > 0 Then
            CurveInstance.FigureMax.VertexList = pl_max.VertexList.Clone
            CurveInstance.FigureMax.Update()
        End If
        If CurveInstance.FigureMin IsNot Nothing Then
            Dim pl_min As MiviTro.Professional.vdFigures.vdPolyline = CurveInstance.GetPolyline(CurveInstance.EnumCurveTypes.TimeAmps, currDC, currpar * currperc, True, currstep, currswitch, CurveInstance.CurveViewer.ARC_Flash_Mode)
            If pl_min IsNot Nothing AndAlso pl_min.VertexList IsNot Nothing AndAlso pl_min.VertexList.Count > 0 Then
                CurveInstance.FigureMin.VertexList = pl_min.VertexList.Clone
                CurveInstance.FigureMin.Update()
            End If
            ' The band outline is the max vertices followed by the min vertices reversed, e.g. max
            ' A,B,C and min D,E,F give A,B,C,F,E,D, a closed shape for the hatch.
            Dim vts As New MiviTro.Geometry.Vertexes(CurveInstance.FigureMax.VertexList)
            vts.AddRange(CurveInstance.FigureMin.VertexList.GetReverse)
            CurveInstance.FigureWithHatch.VertexList = vts
            CurveInstance.FigureWithHatch.Update()
            CurveInstance.FigureWithHatch.HatchProperties.Update()
        End If
        If CurveInstance.DeviceIn.MCCBEarthFault Then
            ' Earth curves are drawn only when the earth-fault value computed from the setting
            ' list is positive; otherwise all three earth figures are removed from the model.
            If CurveInstance.DeviceIn.MCCBEathFaultIDN(ds) > 0 Then
                Dim pl_max_earth As MiviTro.Professional.vdFigures.vdPolyline = CurveInstance.GetPolyline(CurveInstance.EnumCurveTypes.TimeAmpsEarth, currDC, currpar * currperc, False, currstep, currswitch, CurveInstance.CurveViewer.ARC_Flash_Mode)
                Dim vtss_max As MiviTro.Geometry.Vertexes = Nothing
                If pl_max_earth IsNot Nothing AndAlso pl_max_earth.VertexList IsNot Nothing AndAlso pl_max_earth.VertexList.Count > 0 Then vtss_max = pl_max_earth.VertexList
                If vtss_max IsNot Nothing Then
                    ' Earth figures are created lazily with the curve color and added to the model
                    ' once, then only their vertices are replaced.
                    If CurveInstance.FigureEarthMax Is Nothing Then
                        CurveInstance.FigureEarthMax = New MiviTro.Professional.vdFigures.vdPolyline(CurveInstance.CurveViewer.ActiveDoc, vtss_max)
                        CurveInstance.FigureEarthMax.PenColor.SystemColor = CurveInstance.Color
                        CurveInstance.CurveViewer.ActiveDoc.Model.Entities.Add(CurveInstance.FigureEarthMax)
                    Else
                        CurveInstance.FigureEarthMax.VertexList = vtss_max.Clone
                    End If
                    CurveInstance.FigureEarthMax.Update()
                Else
                    ' An empty earth max curve removes all three earth figures, as the min and
                    ' band update below is then skipped.
                    If CurveInstance.FigureEarthMax IsNot Nothing Then CurveInstance.CurveViewer.ActiveDoc.Model.Entities.RemoveItem(CurveInstance.FigureEarthMax)
                    If CurveInstance.FigureEarthMin IsNot Nothing Then CurveInstance.CurveViewer.ActiveDoc.Model.Entities.RemoveItem(CurveInstance.FigureEarthMin)
                    If CurveInstance.FigureEarthWithHatch IsNot Nothing Then CurveInstance.CurveViewer.ActiveDoc.Model.Entities.RemoveItem(CurveInstance.FigureEarthWithHatch)
                    CurveInstance.FigureEarthMax = Nothing
                    CurveInstance.FigureEarthMin = Nothing
                    CurveInstance.FigureEarthWithHatch = Nothing
                End If
            Else
                If CurveInstance.FigureEarthMax IsNot Nothing Then CurveInstance.CurveViewer.ActiveDoc.Model.Entities.RemoveItem(CurveInstance.FigureEarthMax)
                If CurveInstance.FigureEarthMin IsNot Nothing Then CurveInstance.CurveViewer.ActiveDoc.Model.Entities.RemoveItem(CurveInstance.FigureEarthMin)
                If CurveInstance.FigureEarthWithHatch IsNot Nothing Then CurveInstance.CurveViewer.ActiveDoc.Model.Entities.RemoveItem(CurveInstance.FigureEarthWithHatch)
                CurveInstance.FigureEarthMax = Nothing
                CurveInstance.FigureEarthMin = Nothing
                CurveInstance.FigureEarthWithHatch = Nothing
            End If
        End If
        ' No earth max means there is nothing to bound a band, so the min and band steps are
        ' skipped.
        If CurveInstance.FigureEarthMax Is Nothing Then
        ElseIf CurveInstance.FigureEarthMin IsNot Nothing OrElse CurveInstance.DeviceIn.MCCBEarthFault Then
            Dim pl_min_earth As MiviTro.Professional.vdFigures.vdPolyline = CurveInstance.GetPolyline(CurveInstance.EnumCurveTypes.TimeAmpsEarth, currDC, currpar * currperc, True, currstep, currswitch, CurveInstance.CurveViewer.ARC_Flash_Mode)
            Dim vtss_min As MiviTro.Geometry.Vertexes = Nothing
            If pl_min_earth IsNot Nothing AndAlso pl_min_earth.VertexList IsNot Nothing AndAlso pl_min_earth.VertexList.Count > 0 Then vtss_min = pl_min_earth.VertexList
            If vtss_min IsNot Nothing Then
                If CurveInstance.FigureEarthMin Is Nothing Then
                    CurveInstance.FigureEarthMin = New MiviTro.Professional.vdFigures.vdPolyline(CurveInstance.CurveViewer.ActiveDoc, vtss_min)
                    CurveInstance.FigureEarthMin.PenColor.SystemColor = CurveInstance.Color
                    CurveInstance.CurveViewer.ActiveDoc.Model.Entities.Add(CurveInstance.FigureEarthMin)
                Else
                    CurveInstance.FigureEarthMin.VertexList = vtss_min.Clone
                End If
                CurveInstance.FigureEarthMin.Update()
                If CurveInstance.FigureEarthWithHatch Is Nothing Then
                    ' Created with the min vertices only as a start; its vertex list is replaced
                    ' by the full band below.
                    CurveInstance.FigureEarthWithHatch = New MiviTro.Professional.vdFigures.vdPolyline(CurveInstance.CurveViewer.ActiveDoc, vtss_min)
                    CurveInstance.FigureEarthWithHatch.HatchProperties = New MiviTro.Professional.vdObjects.vdHatchProperties(MiviTro.Professional.Constants.VdConstFill.VdFillModeSolid)
                    ' Half-transparent solid fill so curves behind the band stay visible.
                    CurveInstance.FigureEarthWithHatch.HatchProperties.Solid2dTransparency = 50
                    CurveInstance.FigureEarthWithHatch.HatchProperties.FillColor.SystemColor = CurveInstance.Color
                    CurveInstance.FigureEarthWithHatch.PenColor.SystemColor = CurveInstance.Color
                    CurveInstance.CurveViewer.ActiveDoc.Model.Entities.Add(CurveInstance.FigureEarthWithHatch)
                End If
                Dim vts As New MiviTro.Geometry.Vertexes(CurveInstance.FigureEarthMax.VertexList)
                vts.AddRange(CurveInstance.FigureEarthMin.VertexList.GetReverse)
                CurveInstance.FigureEarthWithHatch.VertexList = vts
                CurveInstance.FigureEarthWithHatch.Update()
                CurveInstance.FigureEarthWithHatch.HatchProperties.Update()
            Else
                ' An empty earth min curve removes the min and band figures but keeps the earth
                ' max curve.
                If CurveInstance.FigureEarthMin IsNot Nothing Then CurveInstance.CurveViewer.ActiveDoc.Model.Entities.RemoveItem(CurveInstance.FigureEarthMin)
                If CurveInstance.FigureEarthWithHatch IsNot Nothing Then CurveInstance.CurveViewer.ActiveDoc.Model.Entities.RemoveItem(CurveInstance.FigureEarthWithHatch)
                CurveInstance.FigureEarthMin = Nothing
                CurveInstance.FigureEarthWithHatch = Nothing
            End If
        Else
            ' Reached when an earth max exists without a min figure and the device has no earth
            ' fault, so only the references are cleared.
            CurveInstance.FigureEarthMin = Nothing
            CurveInstance.FigureEarthWithHatch = Nothing
        End If
        ' Follows the rebuild so axis points and legends use the new settings before the single
        ' redraw.
        CurveInstance.SetAxisPointFromDeviceSettings()
        For Each curve_norm As CurveViewer.CurveInstance In CurveInstance.CurveViewer.CurveInstances
            curve_norm.LegendShape.Update()
        Next
        CurveInstance.CurveViewer.ActiveDoc.Redraw(True)
        ' Called last, after the curves reflect the new setting.
        PDSettings.SetIr()
    End Sub
    ''' <summary>
    ''' True only inside UpdateSetting; read by TrackBarValues_ValueChanged to tell model-driven
    ''' slider changes from user ones.
    ''' </summary>
    Private underUpdate As Boolean = False

    ''' <summary>Applies the setting's selected value to the curves, as a move of the slider does.</summary>
    Friend Sub ApplySelected()
        ' UpdateSetting resyncs the slider quietly; the explicit handler call then does the full
        ' write-back and redraw, which still requires isInit.
        UpdateSetting()
        TrackBarValues_ValueChanged(TrackBarValues, EventArgs.Empty)
    End Sub
    ''' <summary>
    ''' Aggiorna il controllo.
    ''' </summary>
    Public Sub UpdateSetting()
        underUpdate = True
        ' The label count can differ after a category change, so the maximum is reset before the
        ' value to keep the value in range.
        TrackBarValues.Maximum = DeviceSetting.SettingLabels.Count
        If DeviceSetting.SelectedSettingIndex + 1 > TrackBarValues.Maximum Then
            TrackBarValues.Value = TrackBarValues.Maximum
        Else
            TrackBarValues.Value = DeviceSetting.SelectedSettingIndex + 1
        End If
        Dim ds As List(Of DeviceIn.DeviceSettingContainer) = Nothing
        If PDSettings.CurveInstance IsNot Nothing Then
            ds = PDSettings.CurveInstance.DeviceSettings
        End If
        TextBoxSettingValue.Text = DeviceSetting.GetLabel(TrackBarValues.Value - 1, ds)
        ' Characteristic settings also show the container name and the numeric value next to the
        ' label.
        If _DeviceSettingContainer.IsCharacteristic Then
            TextBoxSettingValue.Text &= " | " & _DeviceSettingContainer.Name & "=" & DeviceSetting.GetValue(TrackBarValues.Value - 1)
        End If
        ' Must be reset, or every later slider move would only update the text.
        underUpdate = False
    End Sub
    Private Sub ComboBoxSettingCategory_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxSettingCategory.SelectedIndexChanged
        ' Index -1 occurs when the selection is cleared and has no setting to select.
        If Not isInit OrElse ComboBoxSettingCategory.SelectedIndex < 0 Then Return
        Dim oldDeviceSetting As DeviceIn.DeviceSetting = _DeviceSettingContainer.Selected
        _DeviceSettingContainer.SelectedIndex = ComboBoxSettingCategory.SelectedIndex
        Dim newDeviceSetting As DeviceIn.DeviceSetting = _DeviceSettingContainer.Selected
        ' When switching to an LT setting where either law is positive, the old value from
        ' GetValue(-1) is searched in the new SettingValues and, if found, its index is selected;
        ' otherwise the new setting keeps its own index.
        If oldDeviceSetting IsNot newDeviceSetting AndAlso newDeviceSetting.SettingType = DeviceIn.DeviceSetting.SettingTypes.LT AndAlso (newDeviceSetting.LTLaw > 0 OrElse oldDeviceSetting.LTLaw > 0) Then
            Dim index As Integer = newDeviceSetting.SettingValues.IndexOf(oldDeviceSetting.GetValue(-1))
            If index >= 0 Then newDeviceSetting.SelectedSettingIndex = index
        End If

        ' Keeps the rectangle's "Setting" property pointing at the newly selected setting.
        If VdRect IsNot Nothing Then VdRect.XProperties.FindName("Setting").PropValue = _DeviceSettingContainer.Selected
        UpdateSetting()
        ' Skipped while the constructor selects the initial category.
        If isInit2 Then TrackBarValues_ValueChanged(Nothing, Nothing)
    End Sub

    Private Sub CheckBoxI2t_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxI2t.CheckedChanged
        If Not isInit Then Return
        ' In Tune mode the box turns the Ir override on or off; the slider is disabled while the
        ' override is on, as the numeric value then applies.
        If HasOverwriteIr = True Then
            DeviceSettingContainer.OverwriteIr = CheckBoxI2t.Checked
            NumericUpDownOverwriteIr.Enabled = CheckBoxI2t.Checked
            TrackBarValues.Enabled = Not CheckBoxI2t.Checked AndAlso DeviceSettingContainer.SettingsEnabled
        Else
            DeviceSetting.I2tEnabled = CheckBoxI2t.Checked
        End If

        ' Redraws the curves with the changed switch.
        TrackBarValues_ValueChanged(Nothing, Nothing)
    End Sub
    Private Sub NumericUpDownOverwriteIr_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDownOverwriteIr.ValueChanged
        ' The numeric box only matters in Tune mode; values set during construction are ignored.
        If Not isInit OrElse Not HasOverwriteIr Then Return
        DeviceSettingContainer.OverwriteIrValue = NumericUpDownOverwriteIr.Value
        TrackBarValues_ValueChanged(Nothing, Nothing)
    End Sub
    Private Sub PictureBoxInfo_Click(sender As Object, e As EventArgs) Handles PictureBoxInfo.Click
        If DeviceSettingContainer Is Nothing Then Return
        MessageBox.Show(DeviceSettingContainer.SettingReportLabel, "Info", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub
    ''' <summary>
    ''' Set after the constructor's UpdateSetting; until then all change handlers return.
    ''' </summary>
    Private isInit As Boolean = False
    ''' <summary>
    ''' Set at the end of construction; gates the redraw from the combo box handler.
    ''' </summary>
    Private isInit2 As Boolean = False

    ''' <summary>
    ''' True when the check box means the Ir override rather than I²t.
    ''' </summary>
    Private HasOverwriteIr As Boolean = False
End Class
