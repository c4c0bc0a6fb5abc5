Imports MiviTro.Geometry
Imports MiviTro.Professional.vdFigures

Partial Public Class CurveViewer

    ''' <summary>Named transparency choices shared by the whole-document label menu and every per-label menu: the alpha values and the English / Greek wording.</summary>

    Private Sub BuildLabelsMenu(font As Font)
        Dim english As Boolean = (lang = "_en")
        _labels_menu = New ToolStripMenuItem(If(english, "Settings labels", "Ετικέτες ρυθμίσεων")) With {.Font = font}
        _labels_show = New ToolStripMenuItem(If(english, "Show settings labels", "Εμφάνιση ετικετών ρυθμίσεων")) With {
            .CheckOnClick = True, .Checked = True}
        AddHandler _labels_show.CheckedChanged, Sub(s, e)
                                                    _labels_shown = _labels_show.Checked
                                                    ' When labels are hidden, a selected setting label
                                                    ' is dropped so that no invisible label stays
                                                    ' selected.
                                                    If Not _labels_shown AndAlso TypeOf _mark_selected Is SelectivitySettingLabel Then _mark_selected = Nothing
                                                    ActiveDoc.Redraw(True)
                                                End Sub
        _labels_menu.DropDownItems.Add(_labels_show)
        _labels_menu.DropDownItems.Add(New ToolStripSeparator)
        _labels_menu.DropDownItems.Add(If(english, "Label every device", "Ετικέτα σε κάθε συσκευή"),
                                       Nothing, Sub(s, e) SetEveryLabel(True))
        _labels_menu.DropDownItems.Add(If(english, "Turn every label off", "Απενεργοποίηση όλων των ετικετών"),
                                       Nothing, Sub(s, e) SetEveryLabel(False))
        Dim global_item As New ToolStripMenuItem(If(english, "Every label global (every circuit's study)", "Όλες οι ετικέτες σε όλες τις μελέτες του έργου"))
        AddHandler global_item.Click, Sub(s, e) did_label_get_global()
        _labels_menu.DropDownItems.Add(global_item)
        ' The checked state is read again on every opening, because the click handler does not set
        ' it.
        AddHandler _labels_menu.DropDownOpening, Sub(s, e) global_item.Checked = _did_label_get_global
        _labels_menu.DropDownItems.Add(New ToolStripSeparator)
        ' Every setting label of every circuit, in one move.
        Dim transparency_menu As ToolStripMenuItem = TransparencyMenu(
            If(english, "Transparency (every label)", "Διαφάνεια (όλες οι ετικέτες)"), Nothing,
            Sub(t)
                Dim labels As List(Of SelectivitySettingLabel) = ChartDeviceLabels()
                Dim marks As SelectivityMarks = LabelMarks()
                ' Only the labels in LabelMarks whose key starts with "line:" are added to the
                ' chart's device labels.
                If marks IsNot Nothing AndAlso marks.SettingLabels IsNot Nothing Then labels.AddRange(marks.SettingLabels.Where(Function(x) x.DeviceKey IsNot Nothing AndAlso x.DeviceKey.StartsWith(LineLabelPrefix)))
                For Each l As SelectivitySettingLabel In labels
                    l.Transparency = t
                Next
                MarksChanged()
                ActiveDoc.Redraw(True)
            End Sub)
        _labels_menu.DropDownItems.Add(transparency_menu)
    End Sub

    ''' <summary>The transparency submenu shared by the document menu and every label menu: the current choice is checked and each option applies its alpha.</summary>
    Private Function TransparencyMenu(text As String, current As Integer?, apply As Action(Of Integer)) As ToolStripMenuItem
        Dim english As Boolean = (lang = "_en")
        Dim menu As New ToolStripMenuItem(text)
        For Each choice In LabelTransparencies
            ' Each option's handler applies its own alpha value.
            Dim t As Integer = choice.Alpha
            Dim option_menu As New ToolStripMenuItem(If(english, choice.English, choice.Greek)) With {
                .Checked = current.HasValue AndAlso current.Value = t}
            AddHandler option_menu.Click, Sub(s, e) apply(t)
            menu.DropDownItems.Add(option_menu)
        Next
        Return menu
    End Function

#Region "settings label registry"

    ''' <summary>The identity of a result curve: its element's key and its device origin.
    ''' This is what a labeled device is remembered under and what a label resolves its device by.</summary>
    Private Function SettingLabelKey(ci As CurveInstance) As String
        Dim key As String = Nothing
        If TypeOf ci.Element Is SelectivityItem Then
            key = "item:" & DirectCast(ci.Element, SelectivityItem).LabelKey()
        ElseIf TypeOf ci.Element Is element AndAlso Not String.IsNullOrEmpty(DirectCast(ci.Element, element).Key) Then
            key = "el:" & DirectCast(ci.Element, element).Key
        ElseIf TypeOf ci.Element Is supply AndAlso Not String.IsNullOrEmpty(DirectCast(ci.Element, supply).Key) Then
            key = "sup:" & DirectCast(ci.Element, supply).Key
        End If
        ' A curve whose element has no key gets no identity, so it can never carry a setting
        ' label.
        If key Is Nothing Then Return Nothing
        ' For example, element key "F3" under origin value 1 gives "el:F3|1", and its earth fault
        ' label gives "el:F3|1|E".
        Return key & "|" & CInt(ci.DeviceInOrigin)
    End Function

    ''' <summary>Whether a curve's overcurrent curve is charted. A device identity can carry both the overcurrent and the earth fault curve of one origin.</summary>
    Private Function ShowsOvercurrentCurve(ci As CurveInstance) As Boolean
        Return IsShownCurve(ci.FigureMax) OrElse IsShownCurve(ci.FigureMin)
    End Function

    ''' <summary>Whether a curve's earth fault curve is charted.</summary>
    Private Function ShowsEarthCurve(ci As CurveInstance) As Boolean
        Return IsShownCurve(ci.FigureEarthMax) OrElse IsShownCurve(ci.FigureEarthMin)
    End Function

    ''' <summary>Whether the curve's settings carry an earth fault stage: a selected EF relay curve setting (not a CT block),
    ''' or a GC / GT setting with more than one value.</summary>
    Private Shared Function HasEarthSettings(ci As CurveInstance) As Boolean
        Dim settings As List(Of DeviceIn.DeviceSettingContainer) = ci.DeviceSettings
        If settings Is Nothing Then Return False
        For Each item As DeviceIn.DeviceSettingContainer In settings
            If item.Selected Is Nothing Then Continue For
            Dim r As DeviceIn.DeviceSettingRelay = TryCast(CObj(item.Selected), DeviceIn.DeviceSettingRelay)
            If r IsNot Nothing Then
                ' Curves that are not earth fault, CT blocks and stages without a curve type do
                ' not count.
                If Not r.EFSetting OrElse item.relayCT OrElse r.relayCurve = DeviceFamely.EnumRelayType.None Then Continue For
                Return True
            End If
            ' A GC or GT setting counts only with more than one value.
            If (item.Selected.SettingType = DeviceIn.DeviceSetting.SettingTypes.GC OrElse item.Selected.SettingType = DeviceIn.DeviceSetting.SettingTypes.GT) AndAlso item.Selected.SettingValues.Count > 1 Then Return True
        Next
        Return False
    End Function

    ''' <summary>Whether this device gets a separate earth fault label - both the overcurrent and the earth fault curve charted and EF settings present.</summary>
    Private Function HasEarthLabel(ci As CurveInstance) As Boolean
        ' All three conditions must hold. Otherwise one label covers every curve of the device.
        Return ShowsOvercurrentCurve(ci) AndAlso ShowsEarthCurve(ci) AndAlso HasEarthSettings(ci)
    End Function

    ''' <summary>The registry key of a curve's setting label; the separate earth fault label (<see cref="HasEarthLabel"/>) gets the earth suffix.</summary>
    Private Function SettingLabelKey(ci As CurveInstance, earth As Boolean) As String
        Dim key = SettingLabelKey(ci)
        ' A Nothing key stays Nothing, so the suffix is never added to an unkeyed curve.
        If key Is Nothing OrElse Not earth Then Return key
        Return key & EarthLabelSuffix
    End Function

    ''' <summary>Which curves a setting label covers: the earth fault curve for a key with the earth suffix, else the overcurrent curve
    ''' when the device has a separate earth label, else all of them.</summary>
    Private Function PartOf(l As SelectivitySettingLabel, ci As CurveInstance) As LabelPart
        If l.DeviceKey IsNot Nothing AndAlso l.DeviceKey.EndsWith(EarthLabelSuffix) Then Return LabelPart.Earth
        Return If(HasEarthLabel(ci), LabelPart.Overcurrent, LabelPart.All)
    End Function

    ''' <summary>The curve instance a labeled device rides on now: the first curve under its key that is still charted. The overcurrent and the earth fault curve
    ''' of one origin share the device identity: the suffixed key is the earth fault label , the bare one the overcurrent one.</summary>
    Private Function SettingLabelDevice(key As String) As CurveInstance
        Return SettingLabelDevice(key, CurveKeyIndex())
    End Function

    ''' <summary>The resolution over a key index already taken.</summary>
    Private Function SettingLabelDevice(key As String, byKey As Dictionary(Of String, List(Of CurveInstance))) As CurveInstance
        If key Is Nothing Then Return Nothing
        Dim wantEarth As Boolean = key.EndsWith(EarthLabelSuffix, StringComparison.Ordinal)
        ' The index holds bare keys only, so the earth suffix is stripped before the lookup.
        Dim bare As String = If(wantEarth, key.Substring(0, key.Length - EarthLabelSuffix.Length), key)
        Dim candidates As List(Of CurveInstance) = Nothing
        If Not byKey.TryGetValue(bare, candidates) Then Return Nothing
        For Each ci As CurveInstance In candidates
            If wantEarth Then
                ' An earth fault key resolves only while the device still qualifies for a separate
                ' earth fault label.
                If HasEarthLabel(ci) Then Return ci
            ElseIf IsShownCurve(ci.FigureMax) OrElse IsShownCurve(ci.FigureEarthMax) Then
                Return ci
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>Every curve of this screen, grouped under its setting label key.</summary>
    Private Function CurveKeyIndex() As Dictionary(Of String, List(Of CurveInstance))
        Dim index As New Dictionary(Of String, List(Of CurveInstance))
        For Each ci As CurveInstance In CurveInstances
            Dim key As String = SettingLabelKey(ci)
            If key IsNot Nothing Then
                Dim list As List(Of CurveInstance) = Nothing
                If Not index.TryGetValue(key, list) Then
                    list = New List(Of CurveInstance)
                    index.Add(key, list)
                End If
                list.Add(ci)
            End If
        Next
        Return index
    End Function

    ''' <summary>The existing setting label of a curve, its overcurrent (<paramref name="earth"/> false) or earth fault curve, or Nothing; searched in
    ''' every label list (<see cref="DeviceLabelLists"/>).</summary>
    Private Function SettingLabelOf(ci As CurveInstance, Optional earth As Boolean = False) As SelectivitySettingLabel
        Dim key As String = SettingLabelKey(ci, earth)
        If key Is Nothing Then Return Nothing
        For Each marks As SelectivityMarks In DeviceLabelLists()
            If marks.SettingLabels IsNot Nothing Then
                ' The first label with this key across the lists wins.
                Dim l As SelectivitySettingLabel = marks.SettingLabels.FirstOrDefault(Function(x) x.DeviceKey = key)
                If l IsNot Nothing Then Return l
            End If
        Next
        Return Nothing
    End Function

    Private Function NewSettingLabel(ci As CurveInstance, earth As Boolean) As SelectivitySettingLabel
        ' The Earth flag is also set when the overcurrent maximum curve is hidden. That way an All
        ' label on an earth-fault-only device rides on the earth fault curve.
        Return New SelectivitySettingLabel With {.DeviceKey = SettingLabelKey(ci, earth), .Earth = (earth OrElse Not IsShownCurve(ci.FigureMax))}
    End Function

    Private Sub SetSettingLabel(ci As CurveInstance, shown As Boolean, Optional earth As Boolean = False)
        Dim marks As SelectivityMarks = NewLabelMarks()
        Dim key As String = SettingLabelKey(ci, earth)
        If marks Is Nothing OrElse key Is Nothing Then Return
        Dim l As SelectivitySettingLabel = SettingLabelOf(ci, earth)
        If l Is Nothing Then
            ' Turning off a label that does not exist creates nothing.
            If Not shown Then Return
            l = NewSettingLabel(ci, earth)
            marks.SettingLabelList().Add(l)
        End If
        l.Shown = shown
        ' Showing one label switches the global display back on. Setting Checked fires its
        ' handler, which also redraws.
        If shown AndAlso Not _labels_shown Then _labels_show.Checked = True
        ' A hidden label must not stay selected.
        If Not shown AndAlso _mark_selected Is l Then _mark_selected = Nothing
        MarksChanged()
        ActiveDoc.Redraw(True)
    End Sub

    ''' <summary>Mass toggle: every curve gets a setting label, or every one - both curves of each - is turned off.</summary>
    Private Sub SetEveryLabel(shown As Boolean)
        Dim marks As SelectivityMarks = NewLabelMarks()
        If marks Is Nothing Then Return
        If shown Then
            For Each ci As CurveInstance In CurveInstances
                ' Curves without an identity, and devices with neither maximum curve charted, get
                ' no label.
                If SettingLabelKey(ci) Is Nothing Then Continue For
                If Not IsShownCurve(ci.FigureMax) AndAlso Not IsShownCurve(ci.FigureEarthMax) Then Continue For
                ' both setting labels of the device when it has a separate earth label
                For Each earth As Boolean In If(HasEarthLabel(ci), {False, True}, New Boolean() {False})
                    Dim l As SelectivitySettingLabel = SettingLabelOf(ci, earth)
                    If l Is Nothing Then
                        l = NewSettingLabel(ci, earth)
                        marks.SettingLabelList().Add(l)
                    End If
                    l.Shown = True
                Next
            Next
            If Not _labels_shown Then _labels_show.Checked = True
        Else
            ' Turning off covers the chart's device labels and every label in LabelMarks.
            For Each l As SelectivitySettingLabel In ChartDeviceLabels()
                l.Shown = False
            Next
            Dim label_marks As SelectivityMarks = LabelMarks()
            If label_marks IsNot Nothing AndAlso label_marks.SettingLabels IsNot Nothing Then
                For Each l As SelectivitySettingLabel In label_marks.SettingLabels
                    l.Shown = False
                Next
            End If
            If TypeOf _mark_selected Is SelectivitySettingLabel Then _mark_selected = Nothing
        End If
        MarksChanged()
        ActiveDoc.Redraw(True)
    End Sub

#End Region

#Region "settings label text"

    ' One number is written the same everywhere: rounded to at most four decimals.
    Private Shared Function LabelNumber(x As Double) As String
        ' Math.Round rounds half to even by default, and ToString uses the current culture's
        ' decimal separator. For example 1.23456 gives "1.2346".
        Return Math.Round(x, 4).ToString()
    End Function

    ''' <summary>The title of one result curve's label, followed by the part (earth fault / overcurrent) the label covers.</summary>
    Private Function SettingLabelTitle(ci As CurveInstance, Optional part As LabelPart = LabelPart.All) As String
        Dim english As Boolean = (lang = "_en")
        Dim title As String = SettingLabelTitle(ci)
        Return title &
            If(part = LabelPart.Earth, If(english, " - Earth fault", " - Σφάλμα γης"), If(part = LabelPart.Overcurrent, If(english, " - Overcurrent", " - Υπερένταση"), ""))
    End Function

    Private Function SettingLabelTitle(ci As CurveInstance) As String
        Dim english As Boolean = (lang = "_en")
        Dim s As String = ""
        If TypeOf ci.Element Is SelectivityItemDevice Then
            Dim item As SelectivityItemDevice = DirectCast(ci.Element, SelectivityItemDevice)
            s = "(" & item._DeviceNo & ") " & item.Description
        Else
            If TypeOf ci.Element Is element Then
                s = DirectCast(ci.Element, element).Description
            ElseIf TypeOf ci.Element Is supply Then
                s = DirectCast(ci.Element, supply).Text
            End If
            ' The single-line diagram index is prefixed only when it is positive.
            If ci._index_sld > 0 Then s = "(" & ci._index_sld & ") " & s
        End If
        Select Case ci.DeviceInOrigin
            Case CurveInstance.EnumDeviceInOrigin.Incomer
                s &= If(english, " - Incomer", " - Είσοδος")
            Case CurveInstance.EnumDeviceInOrigin.HV
                s &= If(english, " - HV", " - ΜΤ")
            Case CurveInstance.EnumDeviceInOrigin.RCD, CurveInstance.EnumDeviceInOrigin.RCDIncomer
                s &= " - RCD"
        End Select
        ' Trim removes the leading space when there is no description, as in " - Incomer" with
        ' nothing before it.
        Return s.Trim()
    End Function

    ''' <summary>The lines of one result curve's label: the device description with manufacturer, then its settings block.
    ''' An RCD with adjustable settings gives its rating and its adjustable text instead; a device without setting lines gives its rating.</summary>
    Private Function SettingLabelLines(ci As CurveInstance, Optional part As LabelPart = LabelPart.All) As List(Of String)
        Dim r As New List(Of String)
        Dim d As DeviceIn = ci.DeviceIn
        Dim settings As List(Of DeviceIn.DeviceSettingContainer) = ci.DeviceSettings
        r.Add(d.DescriptionWithManufacturer)
        ' An adjustable RCD returns here, skipping both the settings block and the rating fallback
        ' below.
        If ci.HasRCDAdjustable Then
            r.Add("In = " & ci.RCDIn & " A")
            r.Add(ci.RCDAdjustableText())
            Return r
        End If
        If d.DeviceFamelyParent.DigitalRelay AndAlso settings IsNot Nothing Then
            r.AddRange(DigitalRelayLabelLines(d, settings, part))
        Else
            Dim block As String = If(settings IsNot Nothing AndAlso settings.Count > 0, CStr(DeviceIn.getSettingsString(settings, False, True, part <> LabelPart.Earth, part <> LabelPart.Overcurrent)), "")
            ' The block is split on both CRLF and LF, and blank or whitespace-only lines are
            ' dropped.
            For Each line As String In block.Split({vbCrLf, vbLf}, StringSplitOptions.RemoveEmptyEntries)
                If line.Trim <> "" Then r.Add(line.Trim)
            Next
        End If
        ' When only the description line was produced, the rating is added so the label never
        ' shows the description alone.
        If r.Count = 1 Then r.Add("In = " & d.RatingForReport(settings) & " A")
        Return r
    End Function

    ''' <summary>The setting lines of one relay that belong to the requested part: lines starting with "EF " and the indented lines under them are earth fault lines,
    ''' the others overcurrent lines.</summary>
    Private Function DigitalRelayLabelLines(d As DeviceIn, settings As List(Of DeviceIn.DeviceSettingContainer), part As LabelPart) As List(Of String)
        Dim r As New List(Of String)
        Dim in_earth As Boolean = False
        For Each line As String In DigitalRelayLabelLines(d, settings)
            ' an indented line belongs to the stage above it
            Dim earth_line As Boolean = If(line.StartsWith("   "), in_earth, line.StartsWith("EF "))
            in_earth = earth_line
            ' The Overcurrent part keeps the non-earth lines and the Earth part keeps the earth
            ' lines.
            If part = LabelPart.All OrElse (part = LabelPart.Earth) = earth_line Then r.Add(line)
        Next
        Return r
    End Function

    ''' <summary>All the setting lines of one relay, overcurrent and earth fault alike; the earth fault CT line is held back and written ahead of the first
    ''' earth fault curve.</summary>
    Private Function DigitalRelayLabelLines(d As DeviceIn, settings As List(Of DeviceIn.DeviceSettingContainer)) As List(Of String)
        Dim r As New List(Of String)
        Dim relay_in As Double = 0.0 ' latest overcurrent In
        Dim relay_in_EF As Double = 0.0 ' latest earth fault In
        ' If no earth fault curve follows the earth fault CT block, its line is never written.
        Dim pending_EF_in As String = Nothing ' the earth fault CT line , waiting to be written ahead of the earth fault curve
        For Each setting_item As DeviceIn.DeviceSettingContainer In settings
            Dim rl As DeviceIn.DeviceSettingRelay = TryCast(CObj(setting_item.Selected), DeviceIn.DeviceSettingRelay)
            If rl Is Nothing Then Continue For
            If setting_item.relayCT Then
                ' For example, rating 5 with CT 400 and 5 gives "In 5 A, CT 400:5", prefixed by
                ' "EF " for an earth fault CT.
                Dim text_CT As String = If(rl.EFSetting, "EF ", "") & "In " & LabelNumber(rl.RelayRating) & " A, CT " & LabelNumber(rl.relayCTPrimary) & ":" & LabelNumber(rl.relayCTSecondary)
                If rl.EFSetting Then
                    relay_in_EF = rl.RelayRating
                    pending_EF_in = text_CT
                Else
                    relay_in = rl.RelayRating
                    r.Add(text_CT)
                End If
            ElseIf rl.relayCurve <> DeviceFamely.EnumRelayType.None Then
                If rl.EFSetting AndAlso pending_EF_in IsNot Nothing Then
                    r.Add(pending_EF_in)
                    pending_EF_in = Nothing
                End If
                Dim curve_text = DeviceIn.RelayReportLabels(d, setting_item.relay_curve_no, rl)
                r.Add(If(rl.EFSetting, "EF ", "") & setting_item.relay_curve_no & curve_text(0) & ": " & rl.CurveText)
                ' An earth fault stage is scaled by the earth fault CT rating when one was read,
                ' otherwise by the latest overcurrent one. With In 5 A and Ir 1.2 the line shows
                ' "(6 A)". With no In read yet, the amperes are left out.
                Dim overcurrent_In As Double = If(rl.EFSetting AndAlso relay_in_EF > 0, relay_in_EF, relay_in)
                Dim overcurrent_relay_setting As String = If(overcurrent_In > 0, " (" & LabelNumber(overcurrent_In * rl.Ir) & " A)", "")
                r.Add("   " & curve_text(1) & " = " & LabelNumber(rl.Ir) & overcurrent_relay_setting & ", " & curve_text(2) & " = " & LabelNumber(rl.TMS))
                Dim MOT As Double = DeviceIn.RelayMinOpTimeShown(rl)
                If MOT > 0 Then r.Add("   Min. operate time = " & MarkTimeText(MOT) & " s")
                If DeviceIn.IsInverseRelayCurve(rl.relayCurve) Then
                    Dim stage_times As New List(Of String)
                    For Each multiple As Double In SettingLabelMultiples
                        Dim t As Double = d.RelayStageNominalTime(settings, rl, multiple)
                        ' A multiple with no positive nominal time is left out, and if none remain
                        ' the line is dropped.
                        If t > 0 Then stage_times.Add(multiple & "x = " & MarkTimeText(t) & " s")
                    Next
                    If stage_times.Count > 0 Then r.Add("   " & String.Join(", ", stage_times))
                End If
            End If
        Next
        Return r
    End Function

#End Region

#Region "settings label geometry"

    ''' <summary>The polyline a setting label rides on, the shown curve of its origin; when that curve is hidden the label sticks to an equivalent one.</summary>
    Private Function SettingLabelCurve(l As SelectivitySettingLabel, ci As CurveInstance) As vdPolyline
        Dim p As LabelPart = PartOf(l, ci)
        ' An All label picks its curve family by its own Earth flag, while a split label picks it
        ' by its part. MinCurve then chooses between the minimum and maximum curve.
        Dim candidate As vdPolyline = If(If(p = LabelPart.All, l.Earth, p = LabelPart.Earth), If(l.MinCurve, ci.FigureEarthMin, ci.FigureEarthMax), If(l.MinCurve, ci.FigureMin, ci.FigureMax))
        If IsShownCurve(candidate) Then Return candidate
        ' The fallback order is the maximum curves before the minimum ones, and overcurrent before
        ' earth fault.
        For Each fig As vdPolyline In SettingLabelCurves(ci, p)
            If IsShownCurve(fig) Then Return fig
        Next
        Return Nothing
    End Function

    Private Shared Function SettingLabelCurves(ci As CurveInstance, part As LabelPart) As vdPolyline()
        Select Case part
            Case LabelPart.Overcurrent
                Return New vdPolyline() {ci.FigureMax, ci.FigureMin}
            Case LabelPart.Earth
                Return New vdPolyline() {ci.FigureEarthMax, ci.FigureEarthMin}
            Case Else
                Return New vdPolyline() {ci.FigureMax, ci.FigureEarthMax, ci.FigureMin, ci.FigureEarthMin}
        End Select
    End Function

    ' The X extent of a curve.
    Private Shared Function CurveExtentX(p As vdPolyline) As (MinX As Double, MaxX As Double)
        ' An empty curve yields the inverted extent (MaxValue, MinValue). CurveYNear checks for an
        ' empty list before it uses the extent.
        Dim minX As Double = Double.MaxValue
        Dim maxX As Double = Double.MinValue
        For Each v As Vertex In p.VertexList
            minX = Math.Min(minX, v.x)
            maxX = Math.Max(maxX, v.x)
        Next
        Return (minX, maxX)
    End Function

    ''' <summary>The point of a curve at a multiple of its lowest current: the drawing X, capped at the curve's end and the chart width, and the curve's Y there,
    ''' nearest to the Y of the trip time when one is given. Nothing when the curve has no point there.</summary>
    Private Function CurvePointAtMultiple(p As vdPolyline, multiple As Double, time As Double) As gPoint
        Dim bounds = CurveExtentX(p)
        ' Each decade of the multiple moves X one WidthP / xFactor to the right of the curve's
        ' lowest current. Multiple 10 adds exactly that step, multiple 2 adds about 0.301 of it,
        ' and a multiple below 1 is treated as 1, which is the curve's left end.
        Dim x As Double = bounds.MinX + Math.Log10(Math.Max(1.0, multiple)) * (WidthP / xFactor)
        ' The point never passes the curve's last vertex or the chart's right edge.
        x = Math.Min(x, Math.Min(bounds.MaxX, WidthP))
        Dim y As Double = CurveYNear(p, x, If(time > 0, MarkYAt(time), Double.NegativeInfinity))
        If Double.IsNaN(y) Then Return Nothing
        ' Y is clamped into the chart, from 0 to HeightP.
        Return New gPoint(x, Math.Max(0.0, Math.Min(HeightP, y)))
    End Function

    ''' <summary>The drawing Y of a time (log scale , as every mark).</summary>
    Private Function MarkYAt(time As Double) As Double
        ' The time equal to minY maps to Y 0, and ten times minY maps to HeightP / yFactor. A time
        ' of zero or less has no logarithm, so callers pass only positive times.
        Return Math.Log10(time / minY) * (HeightP / yFactor)
    End Function

    ''' <summary>The Y of a curve at a drawing X: of the curve's points there, the one nearest to <paramref name="y"/>. NaN left of the curve.</summary>
    Private Shared Function CurveYNear(p As vdPolyline, x As Double, y As Double) As Double
        Dim vertexes As Vertexes = p.VertexList
        If vertexes Is Nothing OrElse vertexes.Count = 0 Then Return Double.NaN
        Dim bounds = CurveExtentX(p)
        ' The tolerance of 0.000001 drawing units absorbs rounding in the X computed from the
        ' logarithm.
        If x < bounds.MinX - 0.000001 Then Return Double.NaN ' to the left of the first definition point (out of the range of the curve)
        x = Math.Max(x, bounds.MinX)
        ' MaxX is taken from the vertices themselves, so some vertex always matches it exactly and
        ' this loop always returns.
        If x > bounds.MaxX + 0.000001 Then
            For Each v As Vertex In vertexes
                If v.x = bounds.MaxX Then Return v.y ' past the curve's end: the Y of its end point
            Next
        End If
        x = Math.Min(x, bounds.MaxX)

        Dim hasValueArea As Boolean = False
        Dim minimum As Double = 0
        For i As Integer = 0 To vertexes.Count - 2
            Dim vertex As Vertex = vertexes(i)
            Dim nextVertex As Vertex = vertexes(i + 1)
            Dim y0 As Double
            ' A vertical segment at this X, such as a step in a trip curve, gives the target Y
            ' clamped into the segment's Y range. A target inside the step is therefore returned
            ' unchanged.
            If Math.Abs(vertex.x - x) <= 0.000001 AndAlso Math.Abs(nextVertex.x - x) <= 0.000001 Then
                y0 = Math.Max(Math.Min(vertex.y, nextVertex.y), Math.Min(Math.Max(vertex.y, nextVertex.y), y))
            ElseIf Math.Abs(vertex.x - x) <= 0.000001 Then
                y0 = vertex.y
            ElseIf Math.Abs(nextVertex.x - x) <= 0.000001 Then
                y0 = nextVertex.y
            Else
                ' Only a segment whose ends lie strictly on both sides of X is interpolated.
                ' Segments that miss X are skipped.
                If Not ((vertex.x - x) * (nextVertex.x - x) < 0) Then Continue For
                y0 = vertex.y + (nextVertex.y - vertex.y) * (x - vertex.x) / (nextVertex.x - vertex.x)
            End If
            Dim deltaY = Math.Abs(y0 - y)
            Dim deltaMinimum = Math.Abs(minimum - y)
            ' With no time given the target Y is negative infinity, so every distance is infinite
            ' and the tie rule makes the lowest Y at that X win. With a time given, the point
            ' nearest its Y wins, and on an equal distance the lower one wins.
            If Not hasValueArea OrElse deltaY < deltaMinimum OrElse (deltaY = deltaMinimum AndAlso y0 < minimum) Then minimum = y0
            hasValueArea = True
        Next
        ' No segment reached X, which includes a one-point curve, since then the loop never runs.
        If Not hasValueArea Then Return Double.NaN
        Return minimum
    End Function

#End Region

End Class
