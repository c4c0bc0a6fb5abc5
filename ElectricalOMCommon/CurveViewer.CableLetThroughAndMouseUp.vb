Partial Public Class CurveViewer

    ''' <summary>What a drag on the frame grips does: nothing, move the frame, scale it.</summary>
    Private Enum FrameDrag As Integer
        None = 0
        Move = 1
        Scale = 2
    End Enum

    ''' <summary>The setting grip (rectangle) of the active device that is being edited, if any.</summary>
    Public Property ActiveSetting As MiviTro.Professional.vdFigures.vdRect
        Get
            Return _ActiveSetting
        End Get
        Set(value As MiviTro.Professional.vdFigures.vdRect)
            _ActiveSetting = value
        End Set
    End Property

    ''' <summary>The cursor over the chart; set only when it changes, so moves do not flicker it.</summary>
    Private Sub SetCursor(c As Cursor)
        If BaseControl IsNot Nothing AndAlso BaseControl.Cursor IsNot c Then BaseControl.Cursor = c
    End Sub

    ''' <summary>Cleared when a label menu closes.</summary>
    Private _labels_classify As Object

    ''' <summary>Whether "every label global" was last turned on.</summary>
    Private _did_label_get_global As Boolean

    ''' <summary>Moves every device label of the chart to the global marks, or back to the chart's own.</summary>
    Private Sub did_label_get_global()
        If ManualSelectivity OrElse _marks_own Is Nothing OrElse _marks_global Is Nothing OrElse _marks_global Is _marks_own Then Return
        _did_label_get_global = Not _did_label_get_global
        Dim src = If(_did_label_get_global, _marks_own, _marks_global)
        If src.SettingLabels IsNot Nothing Then
            For Each l In src.SettingLabels.Where(Function(x) x.DeviceKey IsNot Nothing AndAlso Not x.DeviceKey.StartsWith(LineLabelPrefix)).ToList()
                SetLabelGlobal(l, _did_label_get_global)
            Next
        End If
        MarksChanged()
        ActiveDoc.Redraw(True)
    End Sub

    ''' <summary>
    ''' Axis limits of a chart type: time-current charts keep the default decades; let-through
    ''' charts plot I²t (A²s) and current-limiting charts the peak current (A) against the
    ''' prospective current.
    ''' </summary>
    Public Sub SetMinMax(ct As CurveInstance.EnumCurveTypes)
        Select Case ct
            Case CurveInstance.EnumCurveTypes.Letthrough
                minX = 100 : maxX = 1000000 : minY = 100 : maxY = 10000000000.0
            Case CurveInstance.EnumCurveTypes.CurrentLimiting
                minX = 100 : maxX = 1000000 : minY = 100 : maxY = 1000000
            Case Else
                minX = 0.01 : maxX = 1000000 : minY = 0.01 : maxY = 10000
        End Select
    End Sub

    ''' <summary>Shows the settings of the held (active) device in the settings panel, or clears it.</summary>
    Public Sub ShowHeldSettingsPanel()
        If PDSettings Is Nothing Then Return
        If _ActiveDevice IsNot Nothing AndAlso _ActiveDevice.DeviceIn IsNot Nothing AndAlso _ActiveDevice.DeviceIn.HasSettings Then
            PDSettings.init(_ActiveDevice.DeviceSettings, _ActiveDevice, pdselector)
            PDSettings.UpdateActiveSetting()
        Else
            PDSettings.Clear()
        End If
    End Sub

    ''' <summary>
    ''' The k²S² withstand lines of the circuit's phase conductors, cpc, separate cpc and armour:
    ''' t = k²S²/I² on time-current charts, I²t = k²S² on let-through charts.
    ''' </summary>
    Private Sub DrawCableCPCLetThrough(circuit As element, ct As CurveInstance.EnumCurveTypes)
        If circuit Is Nothing Then Return
        cpcLine_sep = Nothing : cpcLine_armour = Nothing
        Dim par = Math.Max(1, circuit.ParallelCables)
        cableLine = WithstandLine(circuit.k_PhaseFault, circuit.s1 * par, "Cable", Color.DarkOrange, ct, Nothing, Nothing, True)
        cableLine.visibility = If(_PDViewer Is Nothing OrElse _PDViewer.ToolStripButtonShowCableI2t.Checked, 0, 1)
        cpcLine = WithstandLine(circuit.getKCPC(), If(circuit.cpc > 0, circuit.cpc, circuit.s2) * par, "cpc", Color.SeaGreen, ct, Nothing, Nothing, True)
        Dim x = circuit.ExtrCPC
        If x IsNot Nothing Then
            If x.CSA_SepCPC > 0 AndAlso x.k_sep > 0 Then cpcLine_sep = WithstandLine(x.k_sep, x.CSA_SepCPC, "Separate cpc", Color.LawnGreen, ct, sep_cpc1, sep_cpc2)
            If x.CSA_Armour > 0 AndAlso x.k_Armour > 0 Then cpcLine_armour = WithstandLine(x.k_Armour, x.CSA_Armour, "Armour cpc", Color.DarkSeaGreen, ct, armour_cpc1, armour_cpc2)
        End If
        For Each l In {cpcLine, cpcLine_sep, cpcLine_armour}
            If l IsNot Nothing Then l.visibility = If(_PDViewer Is Nothing OrElse _PDViewer.ToolStripButtonShowCPCI2t.Checked, 0, 1)
        Next
    End Sub

    ' One withstand line inside the chart's limits, added under the device curves. The legend
    ' reads the cable and cpc lines on every chart, so those (always) are made even when k or S
    ' is not set or the line falls outside the chart: then they stay out of the drawing.
    Private Function WithstandLine(k As Double, s As Double, name As String, colour As Color, ct As CurveInstance.EnumCurveTypes,
                                   ByRef p1 As MiviTro.Geometry.gPoint, ByRef p2 As MiviTro.Geometry.gPoint,
                                   Optional always As Boolean = False) As MiviTro.Professional.vdFigures.vdLine
        Dim k2s2 = k * k * s * s
        Dim ia, ib, ta, tb As Double
        Dim inside = k > 0 AndAlso s > 0
        If ct = CurveInstance.EnumCurveTypes.Letthrough Then
            inside = inside AndAlso k2s2 >= minY AndAlso k2s2 <= maxY
            ia = minX : ib = maxX : ta = k2s2 : tb = k2s2
        ElseIf inside Then
            ia = Math.Max(minX, Math.Sqrt(k2s2 / maxY)) : ib = Math.Min(maxX, Math.Sqrt(k2s2 / minY))
            inside = ia < ib
            ta = k2s2 / (ia * ia) : tb = k2s2 / (ib * ib)
        End If
        If Not inside AndAlso Not always Then Return Nothing
        Dim l As MiviTro.Professional.vdFigures.vdLine
        If inside Then
            p1 = GetGpointFromCurvePoint(ia, ta)
            p2 = GetGpointFromCurvePoint(ib, tb)
            l = New MiviTro.Professional.vdFigures.vdLine(ActiveDoc, p1, p2)
        Else
            l = New MiviTro.Professional.vdFigures.vdLine(ActiveDoc, New MiviTro.Geometry.gPoint(), New MiviTro.Geometry.gPoint())
        End If
        l.PenColor.SystemColor = colour
        l.PenWidth = 0.2
        l.Label = name & " withstand" & vbCrLf & "k²S² = " & k2s2.ToString("0.00E+0", Globalization.CultureInfo.InvariantCulture) & " A²s"
        If inside Then ActiveDoc.Model.Entities.InsertAt(1, l)
        Return l
    End Function

    ''' <summary>The text of a point subject that carries no label: its kind and position on the chart.</summary>
    Private Function CableKey(f As MiviTro.Professional.vdObjects.vdPrimary) As String
        Dim p = TryCast(f, MiviTro.Professional.vdFigures.vdPoint)
        If p Is Nothing Then Return f.GetType().Name
        Dim v = getCurvePointValues(p.InsertionPoint)
        Return "Point " & LabelNumber(v.x) & " A, " & LabelNumber(v.y) & " s"
    End Function

    ''' <summary>
    ''' The release of the mouse: ends a frame or mark drag, or applies the value a setting grip
    ''' was dragged to, so the device's curves follow it.
    ''' </summary>
    Public Sub BaseControl_vdMouseUp(e As MouseEventArgs, ByRef cancel As Boolean) Handles BaseControl.vdMouseUp
        If StudyFrameMouseUp(e) OrElse MarksMouseUp(e) Then
            cancel = True
            Return
        End If
        If _ActiveSetting Is Nothing OrElse e.Button <> MouseButtons.Left Then Return
        Dim devS = TryCast(CType(_ActiveSetting.XProperties.FindName("Setting"), MiviTro.Professional.vdObjects.vdXProperty).PropValue, DeviceIn.DeviceSetting)
        If devS Is Nothing OrElse PDSettings Is Nothing Then Return
        For Each c As Control In PDSettings.Panel.Controls
            Dim ps = TryCast(c, PDSetting)
            If ps IsNot Nothing AndAlso ps.DeviceSetting Is devS Then
                ps.ApplySelected()
                cancel = True
                Exit For
            End If
        Next
    End Sub
End Class
