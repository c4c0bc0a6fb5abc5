' Provides the context menus and data behind labels on the selectivity curve chart: setting labels
' for devices, and line labels for transformer damage lines, cable lines, inrush points, motor
' starting curves and overload curves. LineLabelTargets gathers the drawn polylines into
' LineLabelTarget groups, each with a key, a colour and a Rows function that turns a chart point
' into text lines. Labels are SelectivitySettingLabel entries in LabelMarks matched by DeviceKey,
' and line-label keys begin with LineLabelPrefix. Menu actions change Shown, Placed, Transparency
' or the global flag, then call MarksChanged and ActiveDoc.Redraw. Cached polylines keep figure
' identity stable across calls, so a figure under the mouse can be found again in a target's
' Curves.
Imports MiviTro.Geometry
Imports MiviTro.Professional
Imports MiviTro.Professional.Control
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Render

Partial Public Class CurveViewer

    ''' <summary>
    ''' Finds the device a mouse action refers to, trying three sources in order: the device of the
    ''' current curve point, a curve number at the chart point, then a legend shape under the
    ''' cursor. The first non-Nothing result wins.
    ''' </summary>
    Private Function DeviceUnderMouse(ByVal e As MouseEventArgs, ByVal p As gPoint) _
        As CurveInstance
        Dim ci = CurvePointDevice()
        If ci IsNot Nothing Then Return ci
        ci = CurveNumberAt(p)
        If ci IsNot Nothing Then Return ci
        ' Only a LegendShape hit maps to a curve; any other entity, or no entity, gives Nothing.
        Dim f = ActiveDoc.Model.GetEntityFromPoint(e.Location, 1, True)
        If TypeOf f Is LegendShape Then Return CType(f, LegendShape).CurveInstance
        Return Nothing
    End Function

    ''' <summary>
    ''' Builds one checked item per label of the device: a single item, or overcurrent and
    ''' earth-fault items when HasEarthLabel is true. The earth argument only chooses which label
    ''' the reset, transparency and global items act on.
    ''' </summary>
    Private Sub ShowSettingLabelMenu(ByVal ci As CurveInstance,
                                     ByVal at As Point,
                                     Optional ByVal earth As Boolean = False)

        ' A device with no setting-label key gets no menu at all.
        If SettingLabelKey(ci) Is Nothing Then Exit Sub

        Dim ENG = lang = "_en"
        Dim hasEarth = HasEarthLabel(ci)
        ' Forcing earth to False makes preLabel fall back to the overcurrent label on devices
        ' without an earth label.
        If Not hasEarth Then earth = False
        Dim strip = New ContextMenuStrip
        Dim preLabel = SettingLabelOf(ci, earth)
        ' Reset and transparency are offered only when the chosen label exists, is shown, and
        ' labels are globally switched on.
        Dim available = preLabel IsNot Nothing _
                        AndAlso preLabel.Shown _
                        AndAlso _labels_shown

        ' The loop yields False first (overcurrent, or the only label) and then True (earth fault)
        ' when there is one.
        For Each ae In If(hasEarth, {False, True}, {False})
            ' Each pass copies the flag into its own local, so each click handler keeps the flag
            ' of its own item.
            Dim e = CBool(ae)

            Dim l = SettingLabelOf(ci, e)

            ' The checked state is fixed when the menu is built, and a click toggles relative to
            ' it. A label that exists but is hidden by the global switch therefore shows unchecked
            ' and is shown again on click.
            Dim is_shown = l IsNot Nothing _
                           AndAlso l.Shown _
                           AndAlso _labels_shown

            Dim s As String
            If Not hasEarth Then
                s = If(ENG, "Settings label", "Ετικέτα ρυθμίσεων")
            ElseIf e Then
                s = If(ENG, "Earth fault settings label",
                       "Ετικέτα ρυθμίσεων σφάλματος γης")
            Else
                s = If(ENG, "Overcurrent settings label",
                       "Ετικέτα ρυθμίσεων υπερέντασης")
            End If
            Dim item = New ToolStripMenuItem(s)
            item.Checked = is_shown
            AddHandler item.Click,
            Sub(menuItem As Object, clickArg As EventArgs)
                ' Hiding looks the label up again at click time and clears the selection if it
                ' pointed at this label, so nothing stays selected while hidden.
                If is_shown Then
                    Dim m = LabelMarks()
                    If m IsNot Nothing Then
                        Dim l2 = SettingLabelOf(ci, e)
                        If l2 IsNot Nothing Then
                            l2.Shown = False
                            If _mark_selected Is l2 Then _mark_selected = Nothing
                            MarksChanged()
                            ActiveDoc.Redraw(True)
                        End If
                    End If
                Else
                    ' Showing goes through SetSettingLabel with the item's own earth flag.
                    SetSettingLabel(ci, True, e)
                    MarksChanged()
                    ActiveDoc.Redraw(True)
                End If
            End Sub
            strip.Items.Add(item)
        Next

        If available Then
            strip.Items.Add(If(ENG, "Reset label position",
                               "Επαναφορά θέσης ετικέτας"), Nothing,
            Sub(ms As Object, ce As EventArgs)
                If preLabel IsNot Nothing Then
                    ' Clearing Placed drops the label's manual position.
                    preLabel.Placed = False
                    MarksChanged()
                    ActiveDoc.Redraw(True)
                End If
            End Sub)
            strip.Items.Add(TransparencyMenu(If(ENG, "Transparency", "Διαφάνεια"),
                                             preLabel.Transparency,
                                             Sub(value As Integer)
                                                 If preLabel IsNot Nothing Then
                                                     preLabel.Transparency = value
                                                     MarksChanged()
                                                     ActiveDoc.Redraw(True)
                                                 End If
                                             End Sub))
        End If

        ' The global toggle appears only outside manual selectivity and only when both the global
        ' and the own mark sets exist.
        If preLabel IsNot Nothing AndAlso
           Not ManualSelectivity AndAlso
           _marks_global IsNot Nothing AndAlso
           _marks_own IsNot Nothing Then
            ' The current global state is captured here, and a click sets its opposite.
            Dim gg = IsGlobalLabel(preLabel)
            Dim iGlobal = New ToolStripMenuItem(MarkGlobalText()) With {.Checked = gg}
            AddHandler iGlobal.Click, Sub(m As Object, a As EventArgs)
                                          SetLabelGlobal(preLabel, Not gg)
                                          MarksChanged()
                                          ActiveDoc.Redraw(True)
                                      End Sub
            strip.Items.Add(New ToolStripSeparator)
            strip.Items.Add(iGlobal)
        End If

        ' On close, focus returns to the chart and _labels_classify is cleared. The strip is
        ' disposed through BeginInvoke so it is not disposed while its own Closed event is still
        ' running.
        AddHandler strip.Closed,
        Sub(m As Object, a As ToolStripDropDownClosedEventArgs)
            BaseControl.Focus()
            _labels_classify = Nothing
            Me.BeginInvoke(New Action(AddressOf strip.Dispose))
        End Sub

        strip.Show(BaseControl, at)
    End Sub

    ''' <summary>
    ''' Creates a polyline in ActiveDoc through two points in the given colour. Update is called
    ''' before the polyline is returned. With a equal to b it gives a zero-length polyline that
    ''' serves as an anchor for a single point.
    ''' </summary>
    Private Function _twoPointPolyline(ByVal a As gPoint, ByVal b As gPoint,
                                       ByVal colour As Color) _
        As MiviTro.Professional.vdFigures.vdPolyline
        Dim vs As New Vertexes
        vs.Add(New Vertex(a))
        vs.Add(New Vertex(b))
        Dim p As New vdFigures.vdPolyline(ActiveDoc, vs)
        p.PenColor.SystemColor = colour
        p.Update()
        Return p
    End Function

    ''' <summary>
    ''' Compares by reference against the first item of each pair from CableLinesDrawn.
    ''' </summary>
    Private Function IsCableLine(ByVal f As MiviTro.Professional.vdPrimaries.vdFigure) As Boolean
        If f Is Nothing Then Return False
        For Each lb In CableLinesDrawn()
            If lb.Item1 Is f Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' Returns one polyline per cable line, cached in _line_polylines, so repeated calls give the
    ''' same object and Curves.Contains can match it later. Geometry and colour are taken only when
    ''' the entry is created; visibility is copied from the line on every call.
    ''' </summary>
    Private Function CableLinePolyline(ByVal l As vdFigures.vdLine) _
        As MiviTro.Professional.vdFigures.vdPolyline
        Dim p As vdFigures.vdPolyline = Nothing
        If Not _line_polylines.TryGetValue(l, p) Then
            p = _twoPointPolyline(l.StartPoint, l.EndPoint, l.PenColor.SystemColor)
            _line_polylines.Remove(l) : _line_polylines.Add(l, p)
        End If
        p.visibility = l.visibility
        Return p
    End Function

    ''' <summary>
    ''' Builds the label rows for a cable line at chart point p: its label text, then current, time
    ''' and I²t.
    ''' </summary>
    Private Function CableLineRows(ByVal l As vdFigures.vdLine,
    ByVal p As gPoint) As List(Of String)

        Dim space = " "
        ' Multi-line labels collapse to one row: CR is removed, the text is split on LF with empty
        ' pieces dropped, each piece is trimmed, and the pieces are joined with spaces. For
        ' example "Cable 1\r\n3x95" becomes "Cable 1 3x95". A Nothing label becomes an empty row.
        Dim text = String.Join(
                       space,
                       (If(l.Label, "")).Replace(vbCr, "").Split(
                           New String() {vbLf},
                           StringSplitOptions.RemoveEmptyEntries
                       ).Select(Function(s) s.Trim)
                   )


        ' The chart point is read back as a current (x) and a time (y).
        Dim i = MarkCurrentAt(p.x)
        Dim t = MarkTimeAt(p.y)
        ' k is I²t. For example I = 1000 A and t = 0.5 s give 500000, which is at least 100000 and
        ' prints as "5.00E+5". I = 200 A and t = 0.1 s give 4000, printed rounded as "4000".
        Dim k = i * i * t

        Dim labelLines = New List(Of String)

        labelLines.Add(text)
        labelLines.Add("I = " & FaultText(i))
        labelLines.Add("t = " & MarkTimeText(t) & " s")
        labelLines.Add("I²t = k²S² = " _
       & If(k >= 100000, k.ToString("0.00E+0", Globalization.CultureInfo.InvariantCulture),
            Math.Round(k).ToString(Globalization.CultureInfo.InvariantCulture)) _
      & " A²s")
        Return labelLines

    End Function

    ''' <summary>
    ''' Lists the inrush points to label as tuples of key, text, current, time, multiplier and the
    ''' subject object. The list is empty unless both curve types are simple curves and the viewer's
    ''' show-point button is checked.
    ''' </summary>
    Private Function InrushPointsShown() _
        As List(Of (label As String, text As String, current As Double,
                    time As Double, multiplier As Double, subject As Object))
        Dim lst = New List(Of (String, String, Double, Double, Double, Object))
        If CurveType <> CurveInstance.EnumCurveTypes.simple_curve _
        OrElse ActiveCurveType <> CurveInstance.EnumCurveTypes.simple_curve _
        OrElse _PDViewer Is Nothing _
        OrElse Not _PDViewer.ToolStripButtonShowTxPoint.Checked Then Return lst
        Dim source_label = LineLabelPrefix & "txinrush"
        ' In manual selectivity each TxInrushes entry is read as an object array: index 0 holds
        ' the point figure, and index 3, when present, the transformer item.
        If ManualSelectivity Then
            If BaseVolts Is Nothing _
            OrElse TxInrushes Is Nothing Then Return lst
            For Each o In TxInrushes
                Dim arr = CType(o, Object())
                Dim p = TryCast(arr(0), vdFigures.vdPoint)
                If p Is Nothing Then Continue For
                Dim st = If(arr.Length > 3,
                                TryCast(arr(3), SelectivityItemTransformer),
                            Nothing)
                Dim pt = getCurvePointValues(p.InsertionPoint)

                ' The key gets "|" plus the transformer's LabelKey, or the point's label, so each
                ' of several inrush points keeps a separate label.
                lst.Add((
                    source_label & "|" & If(st IsNot Nothing,
                                          st.LabelKey,
                                          p.Label),
                    p.Label,
                    pt.x, pt.y,
                    If(st IsNot Nothing, st.InrushMultiplier, 0),
                    p
                         ))
            Next
        Else
            ' Outside manual selectivity there is at most one entry, keyed by source_label alone.
            ' A transformer inrush point is preferred over a supply.
            If TxInrush IsNot Nothing Then
                Dim pt = getCurvePointValues(TxInrush.InsertionPoint)
                Dim b = TryCast(SelectedCircuit, db)
                lst.Add((source_label, TxInrush.Label,
                             pt.x, pt.y,
                             If(b IsNot Nothing, BoardInrushMult(b), 0),
                             TxInrush))
            ElseIf ActiveDevs IsNot Nothing _
           AndAlso ActiveDevs.Count > 0 _
           AndAlso ActiveDevs.Count <= 2 _
           AndAlso ActiveDevs(0) IsNot Nothing _
           AndAlso TypeOf ActiveDevs(0) Is supply Then
                Dim su = CType(ActiveDevs(0), supply)
                ' A supply lasting under 0.01 s or with a multiplier of zero or less is not
                ' labelled.
                If SupplyInrushDuration(su) < 0.01 _
                OrElse SupplyInrushMult(su) <= 0 Then Return lst
                lst.Add((source_label, su.Text & " Inrush",
                                SupplyInrushCurrent(su, ActiveDevs.Count = 1),
                                SupplyInrushDuration(su),
                                SupplyInrushMult(su),
                                su))
            End If
        End If
        Return lst
    End Function

    ''' <summary>
    ''' Converts a drawing point to a CurvePoint of current and time through MarkCurrentAt and
    ''' MarkTimeAt.
    ''' </summary>
    Private Function getCurvePointValues(ByVal p As gPoint) As CurvePoint
        Return New CurvePoint(MarkCurrentAt(p.x), MarkTimeAt(p.y))
    End Function

    ''' <summary>
    ''' Returns a zero-length grey polyline at the inrush point for labels to anchor on. A supply
    ''' uses one cached field, rebuilt whenever the point moves by more than 1e-7 drawing units.
    ''' Other subjects are cached by subject in _line_polylines, and their position is not refreshed
    ''' once created.
    ''' </summary>
    Private Function InrushPointPolyline(ByVal ip As (label As String, text As String, current As Double,
                                                      time As Double, multiplier As Double, subject As Object)) _
        As vdPolyline
        Dim at = GetGpointFromCurvePoint(ip.current, ip.time)
        If TypeOf (ip.subject) Is supply Then
            If _supply_inrush_polyline Is Nothing _
            OrElse _supply_inrush_at Is Nothing _
            OrElse _supply_inrush_at.Distance2D(at) > 0.0000001 Then
                _supply_inrush_polyline = _twoPointPolyline(at, at, Color.DimGray)
                _supply_inrush_at = at
            End If
            Return _supply_inrush_polyline
        End If
        Dim p As vdPolyline = Nothing
        If Not _line_polylines.TryGetValue(ip.subject, p) Then
            p = _twoPointPolyline(at, at, Color.DimGray)
            _line_polylines.Remove(ip.subject) : _line_polylines.Add(ip.subject, p)
        End If
        Return p
    End Function

    ''' <summary>
    ''' Rebuilds every target on each call, in this order: transformer damage, cable lines, inrush
    ''' points, starting curves, then overload. Callers that match on the key find the first target
    ''' with that key. Nothing is returned unless both curve types are simple curves.
    ''' </summary>
    Private Function LineLabelTargets() As List(Of LineLabelTarget)
        Dim lst = New List(Of LineLabelTarget)
        If CurveType <> CurveInstance.EnumCurveTypes.simple_curve _
        OrElse ActiveCurveType <> CurveInstance.EnumCurveTypes.simple_curve _
        Then Return lst

        ' Γραμμές απώλειας στοιχείου (TxDamage) — το ίδιο στοιχείο στο ίδιο
        ' σφάλμα οδηγεί πολλές φορές· ομαδοποίηση ανά (στοιχείο, σφάλμα).
        Dim txt = New List(Of LineLabelTarget)
        For Each f In TxDamageLinesShown()
            Dim info = TxDamageInfoOf(f)
            If info Is Nothing Then Continue For
            Dim key = TxDamageLabelKey(info)
            ' Damage lines that share a key share one target and all go into its Curves. The
            ' colour comes from the first line of the group: the unbalanced colour when Factor <
            ' 1.
            Dim t = txt.FirstOrDefault(Function(u) u.Key = key)
            If t Is Nothing Then
                t = New LineLabelTarget With {
                    .Key = key,
                    .Colour = If(info.Factor < 1, TxDamageUnbalancedColor, TxDamageColor)
                }
                ' Rows looks up the info of the figure it is given, so the text follows the
                ' specific line under the label, not the first line of the group.
                t.Rows = Function(fig, p)
                             Dim i = TxDamageInfoOf(fig)
                             Return If(i IsNot Nothing,
                     TxDamageCurvePointLines(i, p),
                     New List(Of String))
                         End Function
                txt.Add(t)
            End If
            t.Curves.Add(f)
        Next
        lst.AddRange(txt)

        ' Γραμμές καλωδίων
        For Each ae In CableLinesDrawn()
            Dim l = ae.Item1
            ' Hidden cable lines get no target, so their labels are skipped when drawing.
            If l.visibility <> vdPrimaries.vdFigure.VisibilityEnum.Visible Then Continue For
            Dim t As New LineLabelTarget With {
            .Key = LineLabelPrefix & ae.Item2,
            .Colour = l.PenColor.SystemColor
        }
            t.Curves.Add(CableLinePolyline(l))
            ' The For Each variable is fresh on each pass, so each Rows closure keeps its own
            ' line.
            t.Rows = Function(fig, p) CableLineRows(l, p)
            lst.Add(t)
        Next

        ' Σημεία inrush
        For Each i In InrushPointsShown()
            Dim t As New LineLabelTarget With {
            .Key = i.label,
            .Colour = Color.DimGray
        }
            t.Curves.Add(InrushPointPolyline(i))
            ' The text row comes from i.text when there is no subject, or else from the subject's
            ' Label, falling back to CableKey when the label is empty. A subject that is not a
            ' vdPrimary produces no rows.
            t.Rows = Function(fig, p)
                         Dim pt = getCurvePointValues(p)
                         Dim labelLines As New List(Of String)

                         Dim text As String
                         If i.subject Is Nothing Then
                             text = i.text
                         Else
                             Dim f = TryCast(i.subject,
                                                 MiviTro.Professional.vdObjects.vdPrimary)
                             If f Is Nothing Then Return New List(Of String)
                             text = If((f.Label Is Nothing) OrElse
                                       (f.Label = ""), CableKey(f), f.Label)
                         End If
                         If text IsNot Nothing Then labelLines.Add(text)

                         ' A multiplier of 0 means none is known and shows just "Ibe". For example
                         ' 12 gives "Imag = 12×Ibe", using LabelNumber's format.
                         Dim mult = If(i.multiplier = 0,
                                           "Ibe",
                                       "Imag = " & LabelNumber(i.multiplier) & "×Ibe")
                         ' A supply gets three separate rows; other subjects get current, time and
                         ' multiplier on one row.
                         If TypeOf (i.subject) Is supply Then
                             labelLines.Add(mult)
                             labelLines.Add("Imag = " & LabelNumber(pt.x) & " A")
                             labelLines.Add("t = " & LabelNumber(pt.y) & " sec")
                         Else
                             labelLines.Add("Imag = " & LabelNumber(pt.x) & " A, " _
                                        & "t = " & LabelNumber(pt.y) & " sec," _
                                        & " " & mult)
                         End If
                         Return labelLines
                     End Function
            lst.Add(t)
        Next

        ' Καμπύλες εκκίνησης (ξεκινήματα κινητήρων)
        Dim start_i = 0
        For Each c In StartingCurvesShown()
            Dim t As New LineLabelTarget With {
                    .Key = LineLabelPrefix & "start" & CStr(start_i)
                }
            ' An empty pen colour falls back to black for the label.
            t.Colour = If(c.PolylineMaxCurve.PenColor.SystemColor.IsEmpty,
                    Color.Black, c.PolylineMaxCurve.PenColor.SystemColor)
            t.Curves.Add(c.PolylineMaxCurve)
            t.Rows = Function(fig, p)
                         ' The single row is the curve's Description, or no rows when it is
                         ' Nothing.
                         Return {c}.ToList.Select(Function(ac) ac.Description).Where(Function(a) a IsNot Nothing).ToList
                     End Function
            lst.Add(t)
            start_i += 1
        Next
        ' All overload curves share one target and one key, coloured after the first curve.
        Dim curves = OverloadCurvesShown().ToList
        If curves.Count > 0 Then
            Dim t = New LineLabelTarget With {.Key = LineLabelPrefix & "overload",
            .Colour = curves(0).PenColor.SystemColor}
            t.Curves.AddRange(curves)
            t.Rows = Function(fig, p) OverloadLabelRows()
            lst.Add(t)
        End If
        Return lst
    End Function

    ''' <summary>
    ''' Builds the overload label text. Values come first from the viewer's selected overload motor,
    ''' then from a manual-selectivity motor curve source. Without either, the result is a single
    ''' row: the overload curve's description or "Motor O/L".
    ''' </summary>
    Private Function OverloadLabelRows() As List(Of String)
        Dim ENG = lang = "_en"
        Dim desc = ""
        Dim setting As Double = 0
        Dim cls = OverloadRelayCurve.EnumOverloadClass.NA
        Dim relay As DeviceIn = Nothing
        Dim motor As element = If(_PDViewer IsNot Nothing, _PDViewer.OverloadMotor, Nothing)
        Dim src = If(ManualSelectivity,
                     TryCast(MotorCurveSource, SelectivityItemInrushCurve),
                     Nothing)
        If motor IsNot Nothing Then
            desc = motor.Description
            setting = _PDViewer.SelectedOverloadSetting
            cls = _PDViewer.SelectedOverloadClass
            relay = OverloadRelayCurve.RelayDevice(_PDViewer.SelectedOverloadRelayId)
        ElseIf src IsNot Nothing Then
            desc = src.Description
            setting = src.OverloadSetting
            cls = src.OverloadClass
        Else
            Return New List(Of String) From {
                If(OverloadCurve IsNot Nothing, OverloadCurve.Description, "Motor O/L")}
        End If

        Dim labelLines = New List(Of String) From {
            "Motor O/L" & If(String.IsNullOrWhiteSpace(desc), "", " - " & desc.Trim())}
        ' A known relay device supplies its own text and class, and the chosen class is then
        ' ignored. A class of NA is never printed.
        If relay IsNot Nothing Then
            labelLines.Add(OverloadRelayCurve.RelayText(relay))
            Dim relayClass = OverloadRelayCurve.RelayClass(relay)
            If relayClass <> OverloadRelayCurve.EnumOverloadClass.NA Then
                labelLines.Add(OverloadRelayCurve.ClassText(relayClass, ENG))
            End If
        ElseIf cls <> OverloadRelayCurve.EnumOverloadClass.NA Then
            labelLines.Add(OverloadRelayCurve.ClassText(cls, ENG))
        End If
        ' The last row is always the current setting Ir.
        labelLines.Add("Ir = " & LabelNumber(setting) & " A")
        Return labelLines
    End Function

    ''' <summary>
    ''' Finds the target for a figure, either by figure identity in Curves or, for a damage line, by
    ''' its group key. This maps a damage line to its group even when it is not the instance stored
    ''' in Curves. Each call rebuilds all targets.
    ''' </summary>
    Private Function LineLabelTargetOf(ByVal fig As vdPolyline) As LineLabelTarget
        If fig Is Nothing Then Return Nothing
        Dim info = TxDamageInfoOf(fig)
        Dim key As String = If(info Is Nothing, Nothing, TxDamageLabelKey(info))
        For Each t In LineLabelTargets()
            If t.Curves.Contains(fig) _
            OrElse (key IsNot Nothing AndAlso t.Key = key) Then Return t
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' The key is the prefix plus "txdamage-fault" when Factor &lt; 1, or "txdamage" otherwise,
    ''' plus the curve's suffix, so balanced and unbalanced lines of one curve get separate labels.
    ''' </summary>
    Private Shared Function TxDamageLabelKey(ByVal info As TxDamageLineInfo) As String
        Return LineLabelPrefix & If(info.Factor < 1,
                              "txdamage-fault",
                              "txdamage") & info.Curve.LabelKeySuffix
    End Function

    ''' <summary>
    ''' Returns the first label with this DeviceKey, or Nothing when there are no marks or no
    ''' labels.
    ''' </summary>
    Private Function LineLabelOf(ByVal key As String) As SelectivitySettingLabel
        Dim m = LabelMarks()
        If m Is Nothing OrElse m.SettingLabels Is Nothing Then Return Nothing
        Return m.SettingLabels.FirstOrDefault(Function(l) l.DeviceKey = key)
    End Function

    ''' <summary>
    ''' Hiding a label that does not exist does nothing; showing one creates it. Hidden labels stay
    ''' in the list with Shown False, keeping their position and transparency.
    ''' </summary>
    Private Sub SetLineLabel(ByVal key As String, ByVal shown As Boolean)
        Dim m = LabelMarks()
        If m Is Nothing Then Exit Sub
        Dim l = LineLabelOf(key)
        If l Is Nothing Then
            If Not shown Then Exit Sub
            l = New SelectivitySettingLabel With {.DeviceKey = key}
            m.SettingLabelList().Add(l)
        End If
        l.Shown = shown
        ' Showing any line label also turns on the global label display, so the new label is
        ' visible at once.
        If shown AndAlso Not _labels_shown Then _labels_show.Checked = True
        If Not shown AndAlso _mark_selected Is l Then _mark_selected = Nothing
        MarksChanged()
        ActiveDoc.Redraw(True)
    End Sub

    ''' <summary>
    ''' Offers a single checked Label item, plus reset and transparency only while the label is
    ''' shown. The checked state counts as shown only if labels are also globally on.
    ''' </summary>
    Private Sub ShowLineLabelMenu(ByVal key As String, ByVal at As Point)
        If LabelMarks() Is Nothing Then Exit Sub
        Dim ENG = lang = "_en"
        Dim preLabel = LineLabelOf(key)
        Dim is_shown = preLabel IsNot Nothing _
                       AndAlso preLabel.Shown _
                       AndAlso _labels_shown
        Dim strip = New ContextMenuStrip
        Dim item = New ToolStripMenuItem(If(ENG, "Label", "Ετικέτα")) With {.Checked = is_shown}
        AddHandler item.Click, Sub(m As Object, a As EventArgs)
                                   ' The click toggles relative to the state captured when the
                                   ' menu was built.
                                   SetLineLabel(key, Not is_shown)
                               End Sub
        strip.Items.Add(item)
        If is_shown Then
            strip.Items.Add(If(ENG, "Reset label position",
                               "Επαναφορά θέσης ετικέτας"), Nothing,
            Sub(ms As Object, ce As EventArgs)
                preLabel.Placed = False
                MarksChanged()
                ActiveDoc.Redraw(True)
            End Sub)
            strip.Items.Add(TransparencyMenu(If(ENG, "Transparency", "Διαφάνεια"),
                                             preLabel.Transparency,
                                             Sub(value As Integer)
                                                 preLabel.Transparency = value
                                                 MarksChanged()
                                                 ActiveDoc.Redraw(True)
                                             End Sub))
        End If
        ' Same closing as the setting-label menu, except that _labels_classify is left untouched.
        AddHandler strip.Closed,
        Sub(m As Object, a As ToolStripDropDownClosedEventArgs)
            BaseControl.Focus()
            Me.BeginInvoke(New Action(AddressOf strip.Dispose))
        End Sub
        strip.Show(BaseControl, at)
    End Sub

    ''' <summary>
    ''' Returns True only when a line-label menu was opened, so the caller can skip its other
    ''' handling. This needs a visible closest-point marker and a target for the figure last under
    ''' the cursor.
    ''' </summary>
    Private Function LineLabelMenuAtMouse(ByVal e As MouseEventArgs) As Boolean
        If _ClosestPoint Is Nothing _
        OrElse _ClosestPoint.visibility <> vdPrimaries.vdFigure.VisibilityEnum.Visible Then Return False
        Dim t = LineLabelTargetOf(_curve_point_figure)
        If t Is Nothing Then Return False
        BaseControl.Focus()
        ShowLineLabelMenu(t.Key, e.Location)
        Return True
    End Function

    ''' <summary>
    ''' Picks the curve a label hangs on. MinCurve selects the second curve when the target has more
    ''' than one, and otherwise the first is used. For example a damage group of two lines with
    ''' MinCurve set uses Curves(1).
    ''' </summary>
    Private Shared Function LineLabelCurve(ByVal l As SelectivitySettingLabel,
                                           ByVal t As LineLabelTarget) As vdPolyline
        Dim index = If(l.MinCurve AndAlso t.Curves.Count > 1, 1, 0)
        Return t.Curves(index)
    End Function

    ''' <summary>
    ''' Draws only shown labels whose key carries the line-label prefix. Targets are built at most
    ''' once, and only if such a label exists. A label whose target is absent is skipped but kept in
    ''' the marks.
    ''' </summary>
    Private Sub DrawLineLabels(ByVal m As SelectivityMarks,
                               ByVal render As vdRender,
                               ByVal occupied As List(Of Box),
                               ByVal curvePoints As List(Of gPoint))
        If m Is Nothing OrElse m.SettingLabels Is Nothing Then Exit Sub
        Dim targets As List(Of LineLabelTarget) = Nothing
        Dim found = New List(Of (SelectivitySettingLabel, LineLabelTarget))
        For Each l In m.SettingLabels
            If Not l.Shown _
            OrElse l.DeviceKey Is Nothing _
            OrElse Not l.DeviceKey.StartsWith(LineLabelPrefix) Then Continue For
            If targets Is Nothing Then targets = LineLabelTargets()
            Dim t = targets.FirstOrDefault(Function(u) u.Key = l.DeviceKey)
            If t IsNot Nothing Then found.Add((l, t))
        Next
        ' Labels with a manual position are handed to DrawLineLabel before unplaced ones, all
        ' sharing the same occupied and curvePoints lists.
        For Each x In found.Where(Function(a) a.Item1.Placed) _
                           .Concat(found.Where(Function(a) Not a.Item1.Placed))
            DrawLineLabel(x.Item1, x.Item2, render, occupied, curvePoints)
        Next
    End Sub

End Class
