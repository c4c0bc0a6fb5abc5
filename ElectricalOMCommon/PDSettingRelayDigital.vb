' Edits one relay setting of a protective device in the user interface. A setting is either a
' pickup/time stage or a CT/rating block. A stage has a curve type, Ir, TMS and optional
' curve-constant and minimum operate time rows. A CT/rating block has a rating, CT values, the
' breaker opening time and a tolerance. Each value-changed handler writes into DeviceSetting,
' which always reads the container's selected setting, and then calls PushChanges to rebuild the
' curves and the tolerance band in the curve viewer. Rows under Panel2 are created on first need
' and hidden rather than removed, and FitRows changes the control's height to fit them. The isInit
' flag stays False through the constructor and is cleared around programmatic loads, so handlers
' store only user edits; loadingCurveConstants and loadingCurveTypes do the same for the added
' rows and the curve combo.
Imports System.ComponentModel
Imports ElectricalOMCommon.DeviceType
Imports ElectricalOMCommon.DeviceFamely

Public Class PDSettingRelayDigital

    ' ── Constants ─────────────────────────────────────────────────────────────────
    Private Const CurveConstantsRowHeight As Integer = 26  ' panel height
    ''' <summary>
    ''' Appended to a curve's combo text when that curve is not allowed on this stage but is the
    ''' stored selection, so the selection can still be shown instead of being lost.
    ''' </summary>
    Private Const NotOnRelay As String = " - not on this relay"

    ' ── Dynamic UI fields (created lazily) ───────────────────────────────────────
    Private PanelCurveConstants As Panel
    Private NumericUpDownCurveA, NumericUpDownCurveB As NumericUpDown
    Private NumericUpDownCurveC, NumericUpDownCurveE As NumericUpDown
    ''' <summary>
    ''' Measured once, before any row is added, so it stays the designer gap; for example a height
    ''' of 120 with Panel2.Bottom at 90 gives 30, and FitRows keeps that 30 px under the last row.
    ''' </summary>
    Private _bottomMargin As Integer = -1   ' height(controls below Panel2) - Panel2.Bottom; -1 = not yet measured
    ''' <summary>
    ''' Checked by both CurveConstant_ValueChanged and MinOpTime_ValueChanged, so programmatic loads
    ''' into either row are not written back.
    ''' </summary>
    Private loadingCurveConstants As Boolean = False
    ' state
    Private CurveConstantLabels As New List(Of Label)
    Private PanelMinOpTime As Panel
    Private NumericUpDownMinOpTime As NumericUpDown
    ' curve types shown in the combo, in the order of its items
    Private CurveTypes As New List(Of EnumRelayType)
    ' texts of the designer's combo items
    Private CurveTypeTexts As List(Of String)


    ' ── Add one label + NumericUpDown pair, returns the NumericUpDown ─────────────
    Private Function AddCurveConstant(ByVal text As String, ByVal decimals As Integer,
                                        ByVal min As Decimal, ByVal max As Decimal, ByVal increment As Decimal) As NumericUpDown
        ' AutoSize is needed because the layout places each box right after the label's
        ' PreferredWidth.
        Dim lbl As New Label With {.AutoSize = True, .Font = New Font("Segoe UI", 8.0!), .Text = text}
        Dim n As New NumericUpDown With {.BorderStyle = BorderStyle.FixedSingle, .DecimalPlaces = decimals, .Minimum = min,
                                        .Maximum = max, .Increment = increment, .TextAlign = HorizontalAlignment.Center}
        PanelCurveConstants.Controls.Add(lbl)
        PanelCurveConstants.Controls.Add(n)
        ' Labels are not kept with their boxes, so this list is the only way LayoutCurveConstants
        ' finds them.
        CurveConstantLabels.Add(lbl)
        ' One handler serves all four boxes and writes all four values each time one of them
        ' changes.
        AddHandler n.ValueChanged, AddressOf CurveConstant_ValueChanged
        Return n
    End Function

    ' ── Re-layout the four pairs across the panel width ───────────────────────────
    Private Sub LayoutCurveConstants(sender As Object, e As EventArgs)
        ' Also runs as the panel's Resize handler; the explicit call after creation passes Nothing
        ' for both arguments.
        If PanelCurveConstants Is Nothing Then Exit Sub

        Dim nums() As NumericUpDown = {NumericUpDownCurveA, NumericUpDownCurveB,
                                       NumericUpDownCurveC, NumericUpDownCurveE}
        ' The width is split into four equal slots, one per pair. For example, with a width of 400
        ' the slot is 100; for i = 1 and a label 10 px wide, the label goes to x 102, the box to x
        ' 113, and the box is 200 - 113 - 4 = 83 px wide. The box width never drops below 30.
        Dim slot As Integer = PanelCurveConstants.ClientSize.Width \ 4
        For i As Integer = 0 To 3
            Dim lbl As Label = CurveConstantLabels(i)
            lbl.Location = New Point(i * slot + 2, 5)
            nums(i).Location = New Point(lbl.Left + lbl.PreferredWidth + 1, 3)
            nums(i).Size = New Size(Math.Max(30, (i + 1) * slot - nums(i).Left - 4), 19)
        Next
    End Sub

    ' Clamps a value to NumericUpDown's allowed range. NumericUpDown.Value throws when set
    ' outside [Minimum, Maximum], so a stored value falling outside the range would crash.
    Private Shared Function WithinRange(ByVal n As NumericUpDown, ByVal v As Double) As Decimal
        Dim d As Decimal = v
        ' For example, with the minimum operate time box at 0.02 to 60, a stored 0 is shown as
        ' 0.02 and a stored 75 as 60.
        If d < n.Minimum Then Return n.Minimum
        If d > n.Maximum Then Return n.Maximum
        Return d
    End Function

    ' True when the minimum operating time row should be visible: the relay has manufacturer
    ' details with a minimum operate time range, and the curve is not DT, INST or None.
    Private Function ShowsMinOpTime() As Boolean
        Dim tp As EnumRelayType = DeviceSetting.relayCurve

        ' The range is looked up for the earth-fault or overcurrent side according to EFSetting;
        ' without manufacturer details, or with no range for that side, the row is never shown.
        If DeviceSetting.ManufacturerDetails AndAlso DeviceSetting.Details IsNot Nothing AndAlso DeviceSetting.Details.RelayMinOpRange(DeviceSetting.EFSetting) IsNot Nothing Then
            Select Case tp
                Case EnumRelayType.DT, EnumRelayType.INST
                    Return False
                Case EnumRelayType.None
                    Return False
                ' Every other curve, including PROG and the library curves, gets the row.
                Case Else
                    Return True
            End Select
        Else
            Return False
        End If
    End Function

    ' Writes the NumericUpDownMinOpTime value back to DeviceSetting.MinOperateTime and repaints.
    Private Sub MinOpTime_ValueChanged(sender As Object, e As EventArgs)
        If isInit AndAlso Not loadingCurveConstants AndAlso Settings IsNot Nothing Then
            ' The null-conditional call gives Nothing when Details is Nothing, and the box value
            ' is then stored as typed.
            Dim minrange As RelayValueSet = DeviceSetting.Details?.RelayMinOpRange(DeviceSetting.EFSetting)
            Dim nMP As Double = CDbl(NumericUpDownMinOpTime.Value)
            If minrange IsNot Nothing Then
                ' Snaps the typed value to the nearest value the relay offers; the box itself is
                ' not updated, so it may show a value that differs from the stored one until it is
                ' reloaded.
                nMP = minrange.Nearest(nMP)
            End If
            DeviceSetting.MinOperateTime = nMP
            PushChanges()
        End If
    End Sub

    ' ── Create the UI lazily and reflect the current curve state ──────────────────
    ' moveOthers=True when called from a curve type change.
    ' No animation — the new rows are shown at their final layout in a single step.
    Private Sub ShowCurveConstants(ByVal moveOthers As Boolean)
        ' CT containers have no curve rows; the same entry point lays out their tolerance rows
        ' instead.
        If _DeviceSettingContainer.relayCT Then
            ShowToleranceRows(moveOthers)
            Exit Sub
        End If
        ' Capture the fixed margin between the last element below Panel2 and Panel2 bottom (once),
        ' so rows can be added without upsetting the bottom margin of elements outside the control.
        If _bottomMargin < 0 Then _bottomMargin = Me.Height - Panel2.Bottom

        ' Decided before the min operate time row is built, because that row is only created when
        ' it is first needed.
        Dim showMinOp As Boolean = ShowsMinOpTime()
        ' ── Create the Min Op Time row once if needed (hidden panel at Panel2's X) ─────
        If showMinOp AndAlso PanelMinOpTime Is Nothing Then
            ' No location is set here; the positioning section below places the row under Panel2
            ' or under the curve-constants row each time.
            PanelMinOpTime = New Panel() With {
                .Size = New Size(Panel2.Width, CurveConstantsRowHeight),
                .Anchor = Panel2.Anchor
            }
            Dim lbl As New Label With {
                .AutoSize = True, .Font = New Font("Segoe UI", 8.0!),
                .Text = "Min. operate time (s)", .Location = New Point(2, 5)
            }

            ' These range and decimal values are placeholders; whenever the row is shown they are
            ' replaced from the relay's minimum operate time range before the stored value is
            ' loaded.
            NumericUpDownMinOpTime = New NumericUpDown() With {
            .BorderStyle = BorderStyle.FixedSingle, .DecimalPlaces = 3, .Minimum = 0.02D, .Maximum = 60D,
            .Increment = 0.01D, .TextAlign = HorizontalAlignment.Center, .Size = New Size(55, 19),
            .Location = New Point(Math.Max(NumericUpDownTMS.Left, lbl.PreferredWidth + 6), 3)
            }

            PanelMinOpTime.Controls.Add(lbl)
            PanelMinOpTime.Controls.Add(NumericUpDownMinOpTime)
            AddHandler NumericUpDownMinOpTime.ValueChanged, AddressOf MinOpTime_ValueChanged
            ' Added to this control, not to Panel2, so it sits below Panel2 and FitRows can make
            ' room for it.
            Me.Controls.Add(PanelMinOpTime)
        End If

        ' ── Show/hide row 1: curve constants (PROG only) ─────────────────────────────
        Dim showCC As Boolean = (DeviceSetting.relayCurve = EnumRelayType.PROG)
        If showCC AndAlso PanelCurveConstants Is Nothing Then
            PanelCurveConstants = New Panel() With {
                .Location = New Point(Panel2.Left, Panel2.Bottom),
                .Size = New Size(Panel2.Width, CurveConstantsRowHeight),
                .Anchor = Panel2.Anchor
            }
            ' Each call also adds the box's label and hooks the shared handler; the arguments give
            ' decimals, minimum, maximum and step for A, B, C and E.
            NumericUpDownCurveA = AddCurveConstant("A", 4, 0.0001D, 10000D, 0.01D)
            NumericUpDownCurveB = AddCurveConstant("B", 4, 0D, 100D, 0.01D)
            NumericUpDownCurveC = AddCurveConstant("C", 3, 0.01D, 10D, 0.01D)
            NumericUpDownCurveE = AddCurveConstant("E", 2, 0D, 1D, 0.1D)
            Me.Controls.Add(PanelCurveConstants)
            ' The first layout is run by hand because the Resize handler is only attached on the
            ' next line.
            LayoutCurveConstants(Nothing, Nothing)
            AddHandler PanelCurveConstants.Resize, AddressOf LayoutCurveConstants
        End If
        ' Set CC values and visibility early so loadingCurveConstants is free during row1→row2 positioning.
        If PanelCurveConstants IsNot Nothing Then
            If showCC Then
                ' Without the flag, loading A would fire the shared handler and write the
                ' still-old B, C and E box values back into DeviceSetting before they were loaded.
                loadingCurveConstants = True
                NumericUpDownCurveA.Value = WithinRange(NumericUpDownCurveA, DeviceSetting.CurveA)
                NumericUpDownCurveB.Value = WithinRange(NumericUpDownCurveB, DeviceSetting.CurveB)
                NumericUpDownCurveC.Value = WithinRange(NumericUpDownCurveC, DeviceSetting.CurveC)
                NumericUpDownCurveE.Value = WithinRange(NumericUpDownCurveE, DeviceSetting.CurveE)
                loadingCurveConstants = False
            End If
            ' Re-anchored on every call because Panel2 may have moved since the row was created.
            PanelCurveConstants.Top = Panel2.Bottom
            ' Hidden rather than removed, so the boxes keep their values for the next PROG
            ' selection.
            PanelCurveConstants.Visible = showCC
        End If

        ' ── Row structure: Panel2 → [ProgPanel] → [MinOpTimePanel] ───────────────
        ' Place MinOpTimePanel directly below PanelCurveConstants (or Panel2 if no ProgPanel).
        ' Both rows share the same X = Panel2.Left.
        ' Adjust the control's height so that rows/elements outside stay in place.
        Dim minOpRowsBottom As Integer = Panel2.Bottom + If(showCC, PanelCurveConstants.Height, 0)

        If PanelMinOpTime IsNot Nothing Then
            If showMinOp Then
                ' No write back while the values are loaded
                loadingCurveConstants = True
                ' ShowsMinOpTime has already checked that Details and this range exist.
                Dim minrange As RelayValueSet = DeviceSetting.Details.RelayMinOpRange(DeviceSetting.EFSetting)

                ' precision and range are taken from the relay's minimum operate time range
                NumericUpDownMinOpTime.DecimalPlaces = Math.Max(2, Math.Min(3, minrange.Decimals))
                ' Changing Minimum or Maximum can shift the box value into the new range and raise
                ' ValueChanged, which is why the loading flag is already set.
                NumericUpDownMinOpTime.Minimum = CDec(minrange.Min)
                NumericUpDownMinOpTime.Maximum = CDec(minrange.Max)
                ' The step is the gap between the two lowest allowed values, but never under 0.01;
                ' a range starting 0.05, 0.10 gives a step of 0.05.
                NumericUpDownMinOpTime.Increment = CDec(Math.Max(minrange.NextUp(minrange.Min) - minrange.Min, 0.01))

                ' ensure stored value is within updated range
                NumericUpDownMinOpTime.Value = WithinRange(NumericUpDownMinOpTime, DeviceSetting.MinOperateTime)
                loadingCurveConstants = False
            End If
            ' Uses Panel2's X, like the other rows, and sits at the running bottom of the rows
            ' above it.
            PanelMinOpTime.Location = New Point(Panel2.Left, minOpRowsBottom)
            PanelMinOpTime.Visible = showMinOp
            If showMinOp Then minOpRowsBottom += PanelMinOpTime.Height
        End If

        ' moveOthers is True only on a curve-type change, so siblings move only on user actions.
        FitRows(minOpRowsBottom, moveOthers)
    End Sub

    ' fits the control's height to the rows
    Private Sub FitRows(ByVal rowsBottom As Integer, ByVal moveOthers As Boolean)
        ' Keep elements below Panel2 at a fixed offset from the updated "Panel2 + rows" bottom:
        ' pull the new bottom up by _bottomMargin so the resize nets out to zero.
        Dim delta As Integer = rowsBottom + _bottomMargin - Me.Height
        ' An unchanged height leaves the siblings and parents untouched.
        If delta = 0 Then Exit Sub

        ' Captured before the resize, so the sibling test uses the position this control had when
        ' the delta was worked out.
        Dim oldTop As Integer = Me.Top
        Me.Height += delta

        ' Move the siblings (when called from a user action)
        If moveOthers AndAlso Me.Parent IsNot Nothing Then
            ' This panel stays anchored at the top; siblings below it move up/down by delta.
            For Each ctrl As Control In Me.Parent.Controls
                ' Only controls whose top is below this control's top move; controls beside or
                ' above it stay where they are.
                If ctrl IsNot Me AndAlso ctrl.Top > oldTop Then ctrl.Top += delta
            Next
            ' The parent and grandparent grow or shrink by the same delta as this control.
            Me.Parent.Height += delta
            If Me.Parent.Parent IsNot Nothing Then Me.Parent.Parent.Height += delta
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the combo items and CurveTypes together. The standard curves come first from the
    ''' designer texts, then the library curves LIB1 to ANSILI1944, and None is always last.
    ''' </summary>
    Private Sub LoadCurveTypes()

        ' Can run later through BeginInvoke, by which time the control may have been disposed.
        If Me.IsDisposed OrElse _DeviceSettingContainer Is Nothing Then Exit Sub
        ' Read before the first Items.Clear; later calls would otherwise read the rebuilt items,
        ' including any not-on-relay suffix.
        If CurveTypeTexts Is Nothing Then CurveTypeTexts = ComboBoxRelayType.Items.Cast(Of Object)().Select(Function(o As Object) o.ToString()).ToList()

        Dim f As DeviceFamely = Me.DeviceIn.DeviceFamelyParent
        Dim selected As EnumRelayType = DeviceSetting.relayCurve
        Dim list As New List(Of String)
        CurveTypes.Clear()
        ' Stops at Count - 2 so the last designer text, the one used for None, is added only once
        ' at the end.
        For i As Integer = 0 To CurveTypeTexts.Count - 2
            Dim t As EnumRelayType = CType(i, EnumRelayType)
            If CurveOnStage(f, t) Then
                CurveTypes.Add(t)
                list.Add(CurveTypeTexts(i))
            ElseIf t = selected Then
                CurveTypes.Add(t)
                list.Add(CurveTypeTexts(i) & NotOnRelay)
            End If
        Next
        For t As EnumRelayType = EnumRelayType.LIB1 To EnumRelayType.ANSILI1944
            ' The device setting's own Details come first; the family's Details are used only when
            ' the setting has none.
            Dim curveDef As RelayLibCurveDef = If(DeviceSetting.Details, f.Details).RelayLibCurve(t)
            ' Without a definition the name is numbered from LIB1, so LIB1 shows as "Relay curve
            ' 1" and the next value as "Relay curve 2".
            Dim name As String = If(curveDef Is Nothing, "Relay curve " & (CInt(t) - CInt(EnumRelayType.LIB1) + 1), curveDef.Name)
            If CurveOnStage(f, t) Then
                CurveTypes.Add(t)
                list.Add(name)
            ElseIf t = selected Then
                CurveTypes.Add(t)
                list.Add(name & NotOnRelay)
            End If
        Next
        ' None is offered whatever the stage allows.
        CurveTypes.Add(EnumRelayType.None)
        list.Add(CurveTypeTexts(CurveTypeTexts.Count - 1))
        ' Clearing, refilling and selecting each raise SelectedIndexChanged; the flag keeps the
        ' handler from storing those passing values.
        loadingCurveTypes = True
        ComboBoxRelayType.Items.Clear()
        ComboBoxRelayType.Items.AddRange(list.ToArray())
        Dim index As Integer = CurveTypes.IndexOf(selected)
        ' A stored curve that is not in the rebuilt list selects the last item, None.
        ComboBoxRelayType.SelectedIndex = If(index >= 0, index, CurveTypes.Count - 1)
        loadingCurveTypes = False
    End Sub

    Private Function CurveOnStage(ByVal family As DeviceFamely, ByVal t As EnumRelayType) As Boolean
        ' Without a container the first stage is assumed.
        Dim Stage As Integer = If(_DeviceSettingContainer IsNot Nothing, _DeviceSettingContainer.relay_curve_no, 1)
        ' The check depends on the curve, the stage number and whether this is the earth-fault
        ' side.
        Return (If(DeviceSetting.Details, family.Details).RelayCurveAllowed(t, Stage, DeviceSetting.EFSetting))
    End Function

    ' Reloads the curve list when it holds a curve that is not allowed on this stage
    ' and is not the selected one.
    Private Sub DropCurveTypeNotOnRelay()
        Dim family As DeviceFamely = Me.DeviceIn.DeviceFamelyParent
        ' The list is rebuilt only when it holds a disallowed curve that is no longer the selected
        ' one, for example the previous selection after the user picks another curve.
        If CurveTypes.Any(Function(t) Not CurveOnStage(family, t) AndAlso t <> DeviceSetting.relayCurve) Then
            ' Called from the combo's own SelectedIndexChanged handler; deferring the rebuild
            ' keeps the combo's items from being replaced while that handler is still running.
            If Me.IsHandleCreated() Then
                BeginInvoke(New Action(AddressOf LoadCurveTypes))
            Else
                ' BeginInvoke needs a window handle, so without one the list is rebuilt at once.
                LoadCurveTypes()
            End If
        End If
    End Sub

    Private Sub SetTimeLabel()
        Dim Stage As Integer
        ' For vip300 the labels set in the constructor are kept; every other logic takes both
        ' texts from the device for this stage.
        If DeviceIn.MLogic <> MlogicType.vip300 Then
            Stage = DeviceSettingContainer.relay_curve_no
            Label1.Text = DeviceIn.RelayPickupLabel(DeviceSetting, Stage)
            Label2.Text = DeviceIn.RelayTimeLabel(DeviceSetting, Stage)
        End If
    End Sub

    ' ── Curve constants changed — write back and repaint ─────────────────────────
    Private Sub CurveConstant_ValueChanged(ByVal sender As Object, ByVal e As EventArgs)
        ' Unlike MinOpTime_ValueChanged, no snapping is applied; the four constants are stored as
        ' shown.
        If isInit AndAlso Not loadingCurveConstants AndAlso Settings IsNot Nothing Then
            DeviceSetting.CurveA = CDbl(NumericUpDownCurveA.Value)
            DeviceSetting.CurveB = CDbl(NumericUpDownCurveB.Value)
            DeviceSetting.CurveC = CDbl(NumericUpDownCurveC.Value)
            DeviceSetting.CurveE = CDbl(NumericUpDownCurveE.Value)
            PushChanges()
        End If
    End Sub

    ' ── Tolerance UI ──────────────────────────────────────────────────────────
    Private ButtonTolerance As Button

    ' The full-width tolerance summary row under Panel2: min–max tolerance summary
    ' plus a "..." button to open the tolerance form
    Private PanelToleranceSummary As Panel
    ''' <summary>
    ''' Clicking the summary text opens the tolerance form as well.
    ''' </summary>
    Private LabelToleranceSummary As Label

    ' Create the tolerance rows and reflect the current tolerance state.
    ' moveOthers=True when called from a user action (tolerance "..." button).
    Private Sub ShowToleranceRows(ByVal moveOthers As Boolean)
        ' Capture the fixed margin (items below Panel2 keep their offset from the updated "Panel2 + rows" bottom).
        If _bottomMargin < 0 Then _bottomMargin = Me.Height - Panel2.Bottom

        ' Runs once; the fixed tolerance label and box shift left by the button's 24 px width to
        ' make room for the new button.
        If ButtonTolerance Is Nothing Then
            LabelTolerance.Left -= 24
            NumericUpDownTolerance.Left -= 24
            ButtonTolerance = NewToleranceButton()
            ButtonTolerance.Location = New Point(NumericUpDownTolerance.Right + 2, NumericUpDownTolerance.Top - 1)

            ' Added to the tolerance box's own container so the button moves with that box.
            NumericUpDownTolerance.Parent.Controls.Add(ButtonTolerance)

            ' ToleranceSummaryPanel: min–max tolerance summary + "..." button at the right edge.
            PanelToleranceSummary = New Panel() With {.Size = New Size(Panel2.Width, 24), .Anchor = Panel2.Anchor}
            Dim toleranceButton As Button = NewToleranceButton()
            ' The second button sits at the right edge with 2 px to spare; the summary label fills
            ' the width up to 6 px before it.
            toleranceButton.Location = New Point(PanelToleranceSummary.Width - toleranceButton.Width - 2, 1)
            LabelToleranceSummary = New Label() With {
                .AutoSize = False, .AutoEllipsis = True, .Font = New Font("Segoe UI", 8.0!), .TextAlign = ContentAlignment.MiddleLeft,
                .Location = New Point(2, 1), .Size = New Size(toleranceButton.Left - 6, 21), .Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
            }
            AddHandler LabelToleranceSummary.Click, AddressOf ButtonTolerance_Click
            PanelToleranceSummary.Controls.Add(LabelToleranceSummary)
            PanelToleranceSummary.Controls.Add(toleranceButton)
            Me.Controls.Add(PanelToleranceSummary)
        End If

        ' toleranceSpec not null -> tolerance summary visible
        Dim toleranceSummary As Boolean
        With DeviceSetting
            ' A min–max spec switches the row to summary mode and hides the fixed-value label, box
            ' and button; without one the fixed value is edited directly.
            Dim toleranceSpec As RelayToleranceSpec = .MinMaxTolerance
            toleranceSummary = toleranceSpec IsNot Nothing
            LabelTolerance.Visible = Not toleranceSummary
            NumericUpDownTolerance.Visible = Not toleranceSummary
            ButtonTolerance.Visible = Not toleranceSummary
            ' A locked tolerance is marked "(manual)" in front of the summary.
            If toleranceSummary Then LabelToleranceSummary.Text = If(.ToleranceLocked, "Tolerance (manual): ", "Tolerance: ") & ToleranceText(toleranceSpec)
        End With
        PanelToleranceSummary.Location = New Point(Panel2.Left, Panel2.Bottom)
        PanelToleranceSummary.Visible = toleranceSummary
        ' The summary row adds its height only when visible, so hiding it shrinks the control back
        ' by 24 px.
        FitRows(Panel2.Bottom + If(toleranceSummary, PanelToleranceSummary.Height, 0), moveOthers)
    End Sub

    ' a "..." button that opens the tolerance form
    Private Function NewToleranceButton() As Button
        ' Called twice, once for each button, and both are routed to ButtonTolerance_Click.
        Dim b As New Button()
        b.Text = "..."
        b.Size = New Size(24, 21)
        b.Anchor = AnchorStyles.Right Or AnchorStyles.Top
        b.UseVisualStyleBackColor = True
        AddHandler b.Click, AddressOf ButtonTolerance_Click
        Return b
    End Function

    ' Min–max tolerance summary: current and time in %, the ms part and, when set, the DT override.
    Private Shared Function ToleranceText(ByVal t As RelayToleranceSpec) As String
        ' Positive values get a "+", negative ones keep their own "-", and zero has no sign; at
        ' most two decimals are shown.
        Dim a As Func(Of Double, String) = Function(v) (If(v > 0, "+", "") & v.ToString("0.##"))
        ' A symmetric pair is shortened; for example -5 and 5 give "±5", while -10 and 20 give
        ' "-10/+20".
        Dim side As Func(Of Double, Double, String) = Function(lo, hi) (If(lo = -hi AndAlso hi > 0, "±" & hi.ToString("0.##"), a(lo) & "/" & a(hi)))
        ' For example, current -5/5 and time -10/20 give "I ±5 %, t -10/+20 %".
        Dim s As String = "I " & side(t.CurrentMin, t.CurrentMax) & " %, t " & side(t.TimeMin, t.TimeMax) & " %"
        ' The ms part appears only when one of its bounds is non-zero. When added it reads " +
        ' 10…40 ms"; otherwise it is an alternative such as " or ±20 ms".
        If t.MsMin <> 0 OrElse t.MsMax <> 0 Then s &= (If(t.MsAdded, " + " & t.MsMin.ToString("0.##") & "…" & t.MsMax.ToString("0.##"), " or " & side(t.MsMin, t.MsMax))) & " ms"
        ' The DT part is written only when the spec has its own DT tolerance, and it uses the same
        ' ms rules.
        If t.DtSet Then
            s &= "; DT " & side(t.DtTimeMin, t.DtTimeMax) & " %"
            If t.DtMsMin <> 0 OrElse t.DtMsMax <> 0 Then s &= (If(t.DtMsAdded, " + " & t.DtMsMin.ToString("0.##") & "…" & t.DtMsMax.ToString("0.##"), " or " & side(t.DtMsMin, t.DtMsMax))) & " ms"
        End If
        Return s
    End Function

    ' Opens the tolerance form pre-filled with this device's current settings: the min–max spec
    ' when there is one, else a spec built from the stored tolerance values. On OK the edited
    ' values are written back, unless the tolerance is locked.
    Private Sub ButtonTolerance_Click(sender As Object, e As EventArgs)
        If isInit AndAlso Settings IsNot Nothing Then
            Dim relay As DeviceIn.DeviceSettingRelay = DeviceSetting
            With relay
                Dim locked As Boolean = .ToleranceLocked
                Dim existing As RelayToleranceSpec = .MinMaxTolerance
                ' The title gives the device family's name and the earth-fault or overcurrent
                ' side; locked is passed on to the form.
                Using toleranceForm As New RelayToleranceForm(Me.DeviceIn.DeviceFamelyParent.Name & If(.EFSetting, " - earth fault", " - overcurrent"), locked)
                    ' No spec yet → a spec built from the stored tolerance values.
                    Dim spec As RelayToleranceSpec = If(existing, New RelayToleranceSpec() With {
                    .CurrentMin = relay.ToleranceCurrentMin, .CurrentMax = relay.ToleranceCurrentMax, .TimeMin = relay.ToleranceTimeMin,
                    .TimeMax = relay.ToleranceTimeMax, .MsMin = relay.ToleranceMsMin, .MsMax = relay.ToleranceMsMax, .MsAdded = relay.ToleranceMsAdded,
                    .DtSet = relay.ToleranceDt, .DtTimeMin = relay.ToleranceDtTimeMin, .DtTimeMax = relay.ToleranceDtTimeMax, .DtMsMin = relay.ToleranceDtMsMin, .DtMsMax = relay.ToleranceDtMsMax, .DtMsAdded = relay.ToleranceDtMsAdded})
                    ' Fill the form: current values (clamped to the form's ranges), then the rule (single vs min-max).
                    toleranceForm.SingleValue.Value = RelayToleranceForm.Within(toleranceForm.SingleValue, .RealayTolerance)
                    ' Each value is clamped into its form box's range in the same way as
                    ' WithinRange, so a stored value outside the form's limits cannot make the
                    ' assignment throw.
                    toleranceForm.CurrentMin.Value = RelayToleranceForm.Within(toleranceForm.CurrentMin, spec.CurrentMin)
                    toleranceForm.CurrentMax.Value = RelayToleranceForm.Within(toleranceForm.CurrentMax, spec.CurrentMax)
                    toleranceForm.TimeMin.Value = RelayToleranceForm.Within(toleranceForm.TimeMin, spec.TimeMin)
                    toleranceForm.TimeMax.Value = RelayToleranceForm.Within(toleranceForm.TimeMax, spec.TimeMax)
                    toleranceForm.MsMin.Value = RelayToleranceForm.Within(toleranceForm.MsMin, spec.MsMin)
                    toleranceForm.MsMax.Value = RelayToleranceForm.Within(toleranceForm.MsMax, spec.MsMax)
                    ' Index 1 means the ms part is added and index 0 means it is an alternative,
                    ' the same choice ToleranceText shows as "+" or "or".
                    toleranceForm.MsMode.SelectedIndex = If(spec.MsAdded, 1, 0)
                    toleranceForm.DtTimeMin.Value = RelayToleranceForm.Within(toleranceForm.DtTimeMin, spec.DtTimeMin)
                    toleranceForm.DtTimeMax.Value = RelayToleranceForm.Within(toleranceForm.DtTimeMax, spec.DtTimeMax)
                    toleranceForm.DtMsMin.Value = RelayToleranceForm.Within(toleranceForm.DtMsMin, spec.DtMsMin)
                    toleranceForm.DtMsMax.Value = RelayToleranceForm.Within(toleranceForm.DtMsMax, spec.DtMsMax)
                    toleranceForm.DtMsMode.SelectedIndex = If(spec.DtMsAdded, 1, 0)
                    toleranceForm.DtOwn.Checked = spec.DtSet
                    ' The rule shown is chosen by whether a min–max spec already exists, not by
                    ' the stored ToleranceMinMax flag.
                    toleranceForm.RadioMinMax.Checked = (existing IsNot Nothing)
                    toleranceForm.RadioSingle.Checked = (existing Is Nothing)
                    ' A cancelled or locked form changes nothing; leaving inside the Using block
                    ' still disposes the form.
                    If toleranceForm.ShowDialog(Me) <> DialogResult.OK OrElse locked Then Exit Sub
                    ' The single value and all the min–max values are stored whatever rule was
                    ' chosen, so switching back later restores them.
                    .ToleranceMinMax = toleranceForm.RadioMinMax.Checked
                    .RealayTolerance = CDbl(toleranceForm.SingleValue.Value)
                    .ToleranceCurrentMin = CDbl(toleranceForm.CurrentMin.Value)
                    .ToleranceCurrentMax = CDbl(toleranceForm.CurrentMax.Value)
                    .ToleranceTimeMin = CDbl(toleranceForm.TimeMin.Value)
                    .ToleranceTimeMax = CDbl(toleranceForm.TimeMax.Value)
                    .ToleranceMsMin = CDbl(toleranceForm.MsMin.Value)
                    .ToleranceMsMax = CDbl(toleranceForm.MsMax.Value)
                    .ToleranceMsAdded = (toleranceForm.MsMode.SelectedIndex = 1)
                    .ToleranceDt = toleranceForm.DtOwn.Checked
                    .ToleranceDtTimeMin = CDbl(toleranceForm.DtTimeMin.Value)
                    .ToleranceDtTimeMax = CDbl(toleranceForm.DtTimeMax.Value)
                    .ToleranceDtMsMin = CDbl(toleranceForm.DtMsMin.Value)
                    .ToleranceDtMsMax = CDbl(toleranceForm.DtMsMax.Value)
                    .ToleranceDtMsAdded = (toleranceForm.DtMsMode.SelectedIndex = 1)
                End Using
                ' Keep the fixed value box in sync with the stored tolerance.
                Dim prev As Boolean = isInit
                ' Without this, setting the box would fire its handler, write RealayTolerance
                ' again and redraw a second time.
                isInit = False
                NumericUpDownTolerance.Value = RelayToleranceForm.Within(NumericUpDownTolerance, .RealayTolerance)
                isInit = prev
                ' Re-reads MinMaxTolerance to switch between the fixed box and the summary; True
                ' moves the siblings because this is a user action.
                ShowToleranceRows(True)
                PushChanges()
            End With
        End If
    End Sub

    ''' <summary>
    ''' DeviceSetting reads this container's Selected setting on every access, so all handlers write
    ''' into whichever setting is selected at that moment.
    ''' </summary>
    Friend _DeviceSettingContainer As DeviceIn.DeviceSettingContainer
    ' All the relay setting controls of the protective device
    Public Settings As List(Of PDSettingRelayDigital)
    ''' <summary>
    ''' False until the end of the constructor; every value handler checks it, and code that loads
    ''' boxes clears it for a moment.
    ''' </summary>
    Private isInit As Boolean = False
    ''' <summary>
    ''' Taken once from the selected setting at construction; it chooses the earth-fault figures in
    ''' PushChanges and the rating used by calc.
    ''' </summary>
    Private EF As Boolean = False
    ''' <summary>
    ''' Nothing means PushChanges neither marks the document as changed nor redraws.
    ''' </summary>
    Friend _ci As CurveViewer.CurveInstance
    ' set while the control is updated from the settings
    Private underUpdate As Boolean = False
    ''' <summary>
    ''' AllSettings is the list shared by all setting controls of the device; this control keeps the
    ''' same list, and the rating, CT ratio and tolerance lookups read it.
    ''' </summary>
    Public Sub New(ByVal ds As DeviceIn.DeviceSettingContainer, ByRef AllSettings As List(Of PDSettingRelayDigital), ByVal ci As CurveViewer.CurveInstance, pds As pdselector2)


        ' This call is required by the designer.
        InitializeComponent()

        Anchor = AnchorStyles.None
        Settings = AllSettings
        _pds = pds
        _DeviceSettingContainer = ds
        LabelSetting.Text = ds.Name
        ' The selected setting is read once here for the initial values and labels.
        Dim relaySettings As DeviceIn.DeviceSettingRelay = ds.Selected
        EF = relaySettings.EFSetting


        ' Put a label with the stage name
        Dim stageName As String
        ' Only non-CT containers with a device get the stage name appended to the title.
        If Not ds.relayCT AndAlso Not ds.DeviceIn Is Nothing Then
            stageName = ds.DeviceIn.RelayStageName(ds.relay_curve_no, relaySettings.EFSetting)
            If stageName <> "" Then
                LabelSetting.Text &= " - " & stageName
            End If
        End If



        If ds.relayCT Then

            TextBoxPrimary.Visible = False
            TextBoxSecondary.Visible = False
            LabelPrimary.Visible = False
            Label5.Visible = False

            ' With a device rating of 1 the Ir and TMS boxes are reused for the CT primary and
            ' secondary; their handlers store into relayCTPrimary and relayCTSecondary when the
            ' container is a CT one.
            If ds.DeviceIn.Rating = 1 Then

                LabelSetting.Text = "Overcurrent Details"

                Label1.Text = "CT Primary"
                Label2.Text = "CT Secondary"

                Label2.Font = New Font(Label2.Font.Name, 7.0!)
                Label1.Font = New Font(Label2.Font.Name, 7.0!)

                ' Values are loaded while isInit is still False, so none of the handlers store
                ' them.
                NumericUpDownRating.Value = CDec(relaySettings.RelayRating)

                NumericUpDownIr.Value = CDec(relaySettings.relayCTPrimary)
                NumericUpDownTMS.Value = CDec(relaySettings.relayCTSecondary)

                ' CT values are whole numbers, so the reused boxes lose their decimals and step by
                ' 1.
                NumericUpDownIr.DecimalPlaces = 0
                NumericUpDownTMS.DecimalPlaces = 0

                NumericUpDownTMS.Increment = 1
                NumericUpDownIr.Increment = 1
                Panel2.Visible = True

                ComboBoxRelayType.Visible = False
                Label3.Visible = False
                LabelRating.Visible = True
                NumericUpDownRating.Visible = True
                LabelOpenTime.Visible = True
                NumericUpDownOpenTime.Visible = True
                PictureBoxInfo.Visible = True
                NumericUpDownOpenTime.Value = CDec(relaySettings.BreakerOpening)

                LabelTolerance.Visible = True
                NumericUpDownTolerance.Visible = True
                NumericUpDownTolerance.Value = CDec(relaySettings.RealayTolerance)

                ' Earth fault
                If relaySettings.EFSetting Then
                    LabelSetting.Text = "Earth Fault Details"

                    LabelRating.Text = "In_ef - Rating (A)"

                    Label1.Visible = False
                    Label2.Visible = False


                    NumericUpDownOpenTime.Visible = False
                    LabelOpenTime.Visible = False
                    PictureBoxInfo.Visible = False

                    NumericUpDownIr.Visible = False
                    NumericUpDownTMS.Visible = False
                End If

            Else


                Label2.Font = New Font(Label2.Font.Name, 8.0!)
                Label1.Font = New Font(Label2.Font.Name, 8.0!)

                ' vip300 relays label the rating Ios for earth fault and Is otherwise.
                If ds.DeviceIn.MLogic = MlogicType.vip300 Then
                    If relaySettings.EFSetting Then
                        LabelRating.Text = "Ios"
                    Else
                        LabelRating.Text = "Is"
                    End If
                End If
                Label1.Visible = False
                Label2.Visible = False

                NumericUpDownRating.Value = CDec(relaySettings.RelayRating)
                ' The rating box is capped at the device's rating.
                NumericUpDownRating.Maximum = CDec(Me.DeviceIn.Rating)
                NumericUpDownIr.Value = CDec(relaySettings.relayCTPrimary)
                NumericUpDownTMS.Value = CDec(relaySettings.relayCTSecondary)
                NumericUpDownTMS.Visible = False
                NumericUpDownIr.Visible = False
                Panel2.Visible = True


                ComboBoxRelayType.Visible = False
                Label3.Visible = False
                LabelOpenTime.Visible = True
                NumericUpDownOpenTime.Visible = True
                PictureBoxInfo.Visible = True
                NumericUpDownOpenTime.Value = CDec(relaySettings.BreakerOpening)

                LabelTolerance.Visible = True
                NumericUpDownTolerance.Visible = True
                NumericUpDownTolerance.Value = CDec(relaySettings.RealayTolerance)
                ' The earth-fault side has no breaker opening time.
                If EF Then
                    NumericUpDownOpenTime.Visible = False
                    LabelOpenTime.Visible = False
                    PictureBoxInfo.Visible = False
                End If
            End If

            ' For a CT container this call lays out the tolerance rows.
            ShowCurveConstants(False) ' at startup lay out the tolerance rows
        Else


            Label2.Font = New Font(Label2.Font.Name, 8.0!)
            Label1.Font = New Font(Label2.Font.Name, 8.0!)
            Label1.Text = "I"
            Label2.Text = "T"

            ' Earth-fault labels get one ">" per stage number; for example stage 2 without vip300
            ' gives "Ief>>" and "Tef>>".
            If relaySettings.EFSetting Then
                If ds.DeviceIn.MLogic = MlogicType.vip300 Then
                    Label1.Text = "Io"
                    Label2.Text = "To"
                Else
                    Label1.Text = "Ief"
                    Label2.Text = "Tef"
                End If

                For i As Integer = 1 To ds.relay_curve_no
                    Label1.Text += ">"
                    Label2.Text += ">"
                Next

                ' IDMT families name the time setting TMS.
                If ds.DeviceIn.DeviceFamelyParent.DigitalRelayIDMT Then
                    Label2.Text = "TMS"
                End If

                If ds.DeviceIn.MLogic = MlogicType.vip300 Then
                    If ds.relay_curve_no = 1 Then
                        If relaySettings.EFSetting Then
                            Label1.Text += " (xIos-DT)"
                        Else
                            Label1.Text += " (xIs-DT only)"
                        End If
                    ElseIf ds.relay_curve_no = 2 Then
                        If relaySettings.EFSetting Then
                            Label1.Text += " (xIos)"
                        Else
                            Label1.Text += " (xIs)"
                        End If
                    End If
                Else
                    ' Any logic other than vip300 replaces Label1 completely with the
                    ' multiple-of-rating text.
                    If relaySettings.EFSetting Then
                        Label1.Text = "xIn_ef"
                    Else
                        Label1.Text = "xIn"
                    End If
                End If
            Else
                If relaySettings.EFSetting Then
                    Label1.Text = "xIn_ef"
                Else
                    Label1.Text = "xIn"
                End If
            End If

            ' On the first vip300 stage the pickup is shown only for a DT curve; the combo handler
            ' applies the same rule after each change.
            If ds.DeviceIn.MLogic = MlogicType.vip300 AndAlso ds.relay_curve_no = 1 Then
                Label1.Visible = relaySettings.relayCurve = EnumRelayType.DT
                NumericUpDownIr.Visible = relaySettings.relayCurve = EnumRelayType.DT
            End If

            NumericUpDownIr.Value = CDec(relaySettings.Ir)
            NumericUpDownTMS.Value = CDec(relaySettings.TMS)

            ' Run before the ranges are applied, because those ranges depend on the stored curve
            ' type.
            LoadCurveTypes()
            Panel2.Visible = relaySettings.relayCurve <> EnumRelayType.None
            ' For every logic except vip300 this replaces the Label1 and Label2 texts built above.
            SetTimeLabel()

            ' keepSaved is True so a loaded value outside the manufacturer steps is kept; calc is
            ' not run inside because isInit is still False.
            ApplySettingRanges(True)
            ShowCurveConstants(False) ' at startup lay out the rows of the current curve

            LabelRating.Visible = False
            NumericUpDownRating.Visible = False

            ' The primary and secondary pickup boxes are shown and filled only for a device rating
            ' of 1.
            If Me.DeviceIn.Rating > 1 Then
                TextBoxPrimary.Visible = False
                TextBoxSecondary.Visible = False
                LabelPrimary.Visible = False
                Label5.Visible = False
            Else
                calc()
            End If

        End If
        Me._ci = ci
        UpdateSetting()
        ' Set last; from here on, user edits are stored and redrawn.
        isInit = True
    End Sub
    ''' <summary>
    ''' With onlystar the document is only marked as changed ("*") and the curves are not rebuilt;
    ''' the breaker opening time uses this.
    ''' </summary>
    Private Sub PushChanges(Optional ByVal onlystar As Boolean = False)
        If isInit Then
            If Not Me._ci Is Nothing Then
                Me._ci.CurveViewer.PDViewer.isSave = "*"
                If onlystar Then Exit Sub
            End If
            If Not Me.CurveInstance Is Nothing Then
                ' The curve parameters are passed unchanged to every GetPolyline call; div stays
                ' 1, so mul * div is just mul.
                Dim vcc As Double = Me.CurveInstance.CurveDC
                Dim mul As Double = Me.CurveInstance.CurveParallel
                Dim div As Double = 1
                Dim st As Double = Me.CurveInstance.VoltageStep
                Dim sw As Integer = Me.CurveInstance.CurveParallelSwitches


                Me.CurveInstance.CurveViewer.ActiveDevice = _ci
                Dim l1 As MiviTro.Professional.vdFigures.vdPolyline = Me.CurveInstance.FigureMax
                Dim l2 As MiviTro.Professional.vdFigures.vdPolyline = Me.CurveInstance.FigureMin
                Dim hatch As MiviTro.Professional.vdFigures.vdPolyline = Me.CurveInstance.FigureWithHatch
                Dim curveType As CurveViewer.CurveInstance.EnumCurveTypes = CurveViewer.CurveInstance.EnumCurveTypes.TimeAmps
                ' The earth-fault figures are taken out of the model first and put back at chosen
                ' positions further down.
                If EF Then
                    curveType = CurveViewer.CurveInstance.EnumCurveTypes.TimeAmpsEarth
                    l1 = Me.CurveInstance.FigureEarthMax
                    l2 = Me.CurveInstance.FigureEarthMin
                    hatch = Me.CurveInstance.FigureEarthWithHatch
                    Me.CurveInstance.CurveViewer.ActiveDoc.Model.Entities.RemoveItem(l1)
                    Me.CurveInstance.CurveViewer.ActiveDoc.Model.Entities.RemoveItem(l2)
                    Me.CurveInstance.CurveViewer.ActiveDoc.Model.Entities.RemoveItem(hatch)
                End If
                Dim pl As MiviTro.Professional.vdFigures.vdPolyline
                ' The call with False feeds the max figure l1; the later calls with True feed the
                ' min figure l2.
                pl = Me.CurveInstance.GetPolyline(curveType, vcc, mul * div, False, st, sw, Me.CurveInstance.CurveViewer.ARC_Flash_Mode)
                If Not pl Is Nothing Then
                    Dim vx As MiviTro.Geometry.Vertexes = pl.VertexList
                    ' A missing figure is created from the new vertices; an existing one gets a
                    ' copy of them, so it does not share the list with pl.
                    If l1 Is Nothing AndAlso Not vx Is Nothing Then
                        l1 = New MiviTro.Professional.vdFigures.vdPolyline(Me.CurveInstance.CurveViewer.ActiveDoc, vx)
                    ElseIf Not l1 Is Nothing AndAlso Not vx Is Nothing Then
                        l1.VertexList = vx.Clone
                        l1.Update()
                    End If

                    ' The earth-fault max curve takes the phase max curve's pen colour and is
                    ' inserted at the phase max figure's position in the model.
                    If EF Then
                        Me.CurveInstance.FigureEarthMax = l1
                        l1.PenColor = Me.CurveInstance.FigureMax.PenColor.Clone
                        Dim pos1 As Integer = Me.CurveInstance.CurveViewer.ActiveDoc.Model.Entities.GetObjectRealPosition(Me.CurveInstance.FigureMax)
                        l1.Label = "ec"
                        Me.CurveInstance.CurveViewer.ActiveDoc.Model.Entities.InsertAt(pos1, l1)

                    End If
                End If
                ' The second curve is built only while a tolerance applies; otherwise the min
                ' curve and the band are removed from their documents and cleared.
                If ToleranceInForce() Then
                    pl = Me.CurveInstance.GetPolyline(curveType, vcc, mul * div, True, st, sw, Me.CurveInstance.CurveViewer.ARC_Flash_Mode)
                Else
                    pl = Nothing
                End If
                If Not pl Is Nothing Then
                    Dim vx As MiviTro.Geometry.Vertexes = pl.VertexList
                    If l2 Is Nothing AndAlso Not vx Is Nothing Then
                        l2 = New MiviTro.Professional.vdFigures.vdPolyline(Me.CurveInstance.CurveViewer.ActiveDoc, vx)
                    ElseIf Not l2 Is Nothing AndAlso Not vx Is Nothing Then
                        l2.VertexList = vx.Clone
                        l2.Update()
                    End If
                Else
                    If Not l2 Is Nothing Then
                        l2.Document.Model.Entities.RemoveItem(l2)
                    End If
                    If Not hatch Is Nothing Then
                        hatch.Document.Model.Entities.RemoveItem(hatch)
                    End If
                    l2 = Nothing : hatch = Nothing
                End If

                ' The band is rebuilt only when l1 is in the model. l2 is inserted at l1's old
                ' index and the band one place after it, so the drawing order becomes l2, band,
                ' l1.
                If Not l2 Is Nothing Then

                    Dim pos1 As Integer = l2.Document.Model.Entities.GetObjectRealPosition(l1)
                    If pos1 >= 0 Then
                        l2.Document.Model.Entities.RemoveItem(l2)
                        l2.Document.Model.Entities.RemoveItem(hatch)

                        Dim vx As MiviTro.Geometry.Vertexes
                        Dim polyline As MiviTro.Professional.vdFigures.vdPolyline
                        ' The min curve is computed again here, and its vertices replace the ones
                        ' set a few steps before.
                        polyline = Me.CurveInstance.GetPolyline(curveType, vcc, mul * div, True, st, sw, Me.CurveInstance.CurveViewer.ARC_Flash_Mode)
                        vx = polyline.VertexList
                        If Not vx Is Nothing Then
                            l2.VertexList = vx.Clone
                            l2.Update()
                            l2.PenColor = l1.PenColor
                            l2.PenWidth = l1.PenWidth
                            l2.Document.Model.Entities.InsertAt(pos1, l2)
                        End If
                        If Not l1 Is Nothing AndAlso Not l2 Is Nothing Then

                            l2.Label = "ec"

                            ' The band is created once with a solid fill at 50% transparency in
                            ' l1's colour.
                            If hatch Is Nothing Then
                                hatch = New MiviTro.Professional.vdFigures.vdPolyline(l1.Document)
                                hatch.HatchProperties = New MiviTro.Professional.vdObjects.vdHatchProperties(MiviTro.Professional.Constants.VdConstFill.VdFillModeSolid)
                                hatch.HatchProperties.Solid2dTransparency = 50
                                hatch.PenColor = l1.PenColor
                                hatch.HatchProperties.FillBkColor = l1.PenColor
                            End If


                            ' The outline runs along l1 and back along l2 reversed; for example
                            ' P1…Pn then Qm…Q1, which closes the area between the two curves.
                            Dim vx1 As New MiviTro.Geometry.Vertexes(l1.VertexList)
                            vx1.AddRange(l2.VertexList.GetReverse)
                            hatch.VertexList = vx1
                            l2.Document.Model.Entities.InsertAt(pos1 + 1, hatch)
                            hatch.Update()
                            hatch.HatchProperties.Update()

                        End If
                    End If
                    ' On the earth-fault side the figures are stored back on the curve instance,
                    ' because they were taken out of the model and may have been created anew.
                    If EF Then
                        Me.CurveInstance.FigureEarthMax = l1
                        Me.CurveInstance.FigureEarthMin = l2
                        Me.CurveInstance.FigureEarthWithHatch = hatch
                    End If
                End If
                ' Axis points, legend and redraw follow every full rebuild.
                Me.CurveInstance.SetAxisPointFromDeviceSettings()
                Me.CurveInstance.LegendShape.Update()
                Me.CurveInstance.CurveViewer.ActiveDoc.Redraw(True)
            End If
        End If
    End Sub

    ' True, if a tolerance on time OR current is in force for this earth/not earth relay
    Private Function ToleranceInForce() As Boolean
        ' Only the first CT setting on the same side (earth fault or not) decides; either a
        ' min–max spec or a fixed tolerance above 0 counts.
        If Settings IsNot Nothing Then
            For Each s As PDSettingRelayDigital In Settings
                If s.DeviceSettingContainer IsNot Nothing AndAlso s.DeviceSettingContainer.relayCT Then
                    Dim relay As DeviceIn.DeviceSettingRelay = s.DeviceSetting
                    If relay IsNot Nothing AndAlso (relay.EFSetting = EF) Then
                        Return (relay.MinMaxTolerance() IsNot Nothing OrElse relay.RealayTolerance > 0.0) ' There is a min - max tolerance or a fixed one
                    End If
                End If
            Next
        End If
        ' When the list has no matching CT setting, the tolerance curve is drawn.
        Return (True)
    End Function


    Public Sub UpdateSetting()
        underUpdate = True

        underUpdate = False
    End Sub

    ''' <summary>
    ''' On a CT container the box holds the CT primary, so every non-CT sibling recomputes its
    ''' primary and secondary; otherwise Ir is stored and the selector's Ir text is refreshed.
    ''' </summary>
    Private Sub NumericUpDownIr_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDownIr.ValueChanged
        If isInit AndAlso Settings IsNot Nothing Then
            If Not Me.DeviceSettingContainer Is Nothing AndAlso Me.DeviceSettingContainer.relayCT Then
                DeviceSetting.relayCTPrimary = CDbl(NumericUpDownIr.Value)
                updateall()
                Me.PushChanges()

            Else
                DeviceSetting.Ir = CDbl(NumericUpDownIr.Value)
                SetIr()
                Me.PushChanges()
            End If


            ' Runs in both cases and refreshes this control's primary and secondary boxes.
            calc()
        End If
    End Sub

    Private Sub NumericUpDownTMS_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDownTMS.ValueChanged
        If isInit AndAlso Settings IsNot Nothing Then

            If Not Me.DeviceSettingContainer Is Nothing AndAlso Me.DeviceSettingContainer.relayCT Then
                ' On a CT container the TMS box holds the CT secondary, which changes the CT ratio
                ' used by the siblings.
                DeviceSetting.relayCTSecondary = CDbl(NumericUpDownTMS.Value)
                updateall()

            Else
                DeviceSetting.TMS = CDbl(NumericUpDownTMS.Value)
            End If
            Me.PushChanges()
        End If
    End Sub
    Friend _pds As pdselector2
    Public ReadOnly Property PdSelector As pdselector2
        Get
            Return _pds
        End Get
    End Property

    ''' <summary>
    ''' Reads the container's Selected setting on every access; it is never cached.
    ''' </summary>
    Public ReadOnly Property DeviceSetting As DeviceIn.DeviceSettingRelay
        Get
            Return (_DeviceSettingContainer.Selected)
        End Get
    End Property

    Public ReadOnly Property DeviceSettingContainer As DeviceIn.DeviceSettingContainer
        Get
            Return (_DeviceSettingContainer)
        End Get
    End Property

    ''' <summary>
    ''' Throws when no container is assigned; the constructor and many handlers reach it.
    ''' </summary>
    Public ReadOnly Property DeviceIn As DeviceIn
        Get
            If Not _DeviceSettingContainer Is Nothing Then
                Return (_DeviceSettingContainer.Selected.DeviceIn)
            Else
                Throw New Exception("Settings not assigned to a protective device or settings not found")
            End If
        End Get
    End Property

    Public ReadOnly Property CurveInstance As CurveViewer.CurveInstance
        Get
            Return (_ci)
        End Get
    End Property

    Public Sub SetIr()

        If Not Me.Settings Is Nothing AndAlso Not Me.PdSelector Is Nothing Then
            ' The combined Ir text is built from the containers of the first two controls in the
            ' shared list.
            Me.PdSelector.TextBoxIr.Text = Me.DeviceIn.getIr(New List(Of DeviceIn.DeviceSettingContainer) From {Me.Settings(0).DeviceSettingContainer, Me.Settings(1).DeviceSettingContainer}, False, False)
        End If
    End Sub

    Private Sub NumericUpDownIrEarthFault_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDownIrEarthFault.ValueChanged
        If isInit AndAlso Settings IsNot Nothing Then
            DeviceSetting.IrEF = CDbl(NumericUpDownIrEarthFault.Value)
            Me.PushChanges()
        End If
    End Sub

    Private Sub NumericUpDownTmsEarthFault_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDownTmsEarthFault.ValueChanged
        If isInit AndAlso Settings IsNot Nothing Then
            DeviceSetting.TMSEF = CDbl(NumericUpDownTmsEarthFault.Value)
            Me.PushChanges()
        End If
    End Sub

    Private Sub NumericUpDownPickUpEarthFault_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDownPickUpEarthFault.ValueChanged
        If isInit AndAlso Settings IsNot Nothing Then
            DeviceSetting.IrPickUpEF = CDbl(NumericUpDownPickUpEarthFault.Value)
            Me.PushChanges()
        End If
    End Sub

    Private Sub ComboBoxRelayType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxRelayType.SelectedIndexChanged
        If isInit AndAlso Not loadingCurveTypes AndAlso Settings IsNot Nothing Then
            Dim old As EnumRelayType = DeviceSetting.relayCurve
            ' Choosing None for an overcurrent stage is refused when no other non-CT overcurrent
            ' sibling still has a curve. A selectivity item edited through the curves list skips
            ' this check.
            If (CurveTypes(ComboBoxRelayType.SelectedIndex) = EnumRelayType.None AndAlso Not EF) Then
                ' Not checked for a selectivity item edited through the curves list
                If CurveInstance Is Nothing OrElse Not TypeOf CurveInstance.Element Is SelectivityItem Then
                    If Not Settings.Any(Function(s) s IsNot Me AndAlso Not s.DeviceSettingContainer.relayCT AndAlso Not s.DeviceSetting.EFSetting AndAlso s.DeviceSetting.relayCurve <> EnumRelayType.None) Then
                        ' There is no other overcurrent curve set: revert the selection
                        loadingCurveTypes = True
                        ' The old selection is restored under loadingCurveTypes so this handler is
                        ' not re-entered.
                        ComboBoxRelayType.SelectedIndex = CurveTypes.IndexOf(old)
                        loadingCurveTypes = False

                        ' Any language setting other than "_en" shows the same notice in Greek.
                        If Electrical2OMeditionFunctions.lang = "_en" Then
                            MessageBox.Show(Me, "At least one overcurrent curve must be set." & vbCrLf & "For earth fault protection only, select an earth fault relay.", "Message", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information)
                        Else
                            MessageBox.Show(Me, "Πρέπει να οριστεί τουλάχιστον μία καμπύλη υπερέντασης." & vbCrLf & "Για προστασία μόνο από σφάλματα γης επιλέξτε ηλεκτρονόμο σφάλματος γης.", "Μήνυμα", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information)
                        End If
                        Exit Sub
                    End If
                End If
            End If
            ' Stored before the list trim, ranges and rows, because each of those steps reads the
            ' new curve type.
            DeviceSetting.relayCurve = CurveTypes(ComboBoxRelayType.SelectedIndex)

            DropCurveTypeNotOnRelay()
            If DeviceSetting.DeviceIn.MLogic = MlogicType.vip300 AndAlso DeviceSetting.Container.relay_curve_no = 1 Then
                Label1.Visible = DeviceSetting.relayCurve = EnumRelayType.DT
                NumericUpDownIr.Visible = DeviceSetting.relayCurve = EnumRelayType.DT
            End If
            Panel2.Visible = DeviceSetting.relayCurve <> EnumRelayType.None
            ' Refresh the pickup label
            SetTimeLabel()

            ' Apply the selected relay's range to the numeric up downs
            ApplySettingRanges(False)

            ' Show or hide the curve constants and min. operate time rows
            ShowCurveConstants(True)
            PushChanges()

        End If
    End Sub

    ''' <summary>
    ''' On a CT container the rating feeds getRating, so the non-CT siblings recompute their primary
    ''' and secondary.
    ''' </summary>
    Private Sub NumericUpDownRating_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDownRating.ValueChanged
        If isInit AndAlso Settings IsNot Nothing Then
            DeviceSetting.RelayRating = CDbl(NumericUpDownRating.Value)
            If DeviceSettingContainer.relayCT Then updateall()
            SetIr()
            PushChanges()
        End If
    End Sub
    ''' <summary>
    ''' calc is run on each non-CT control in the shared list, which can include this one.
    ''' </summary>
    Public Sub updateall()
        If Settings IsNot Nothing Then
            For Each p As PDSettingRelayDigital In Settings
                If Not p.DeviceSettingContainer.relayCT Then
                    p.calc()
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Earth fault uses the rating of the first container that is both earth-fault and CT.
    ''' Overcurrent uses the rating of the first setting of the first control's container, not its
    ''' selected one. With no list the result is 0.
    ''' </summary>
    Public Function getRating(ByVal EF As Boolean) As Double
        If Settings Is Nothing Then
            Return (0)
        Else
            If EF Then
                For Each d As PDSettingRelayDigital In Settings
                    With d.DeviceSettingContainer
                        If (DirectCast(.Selected, DeviceIn.DeviceSettingRelay).EFSetting AndAlso .relayCT) Then
                            Return (DirectCast(.Selected, DeviceIn.DeviceSettingRelay).RelayRating)
                        End If
                    End With
                Next
            Else
                With Settings(0).DeviceSettingContainer
                    Return (DirectCast(.Settings(0), DeviceIn.DeviceSettingRelay).RelayRating)

                End With
            End If
        End If
    End Function

    ''' <summary>
    ''' Uses the first setting of the first control's container; for example, CT 400/5 gives a ratio
    ''' of 80. With no list the ratio is 1.
    ''' </summary>
    Public Function getCTRatio() As Double
        If Settings Is Nothing Then
            Return (1)
        Else
            With Settings(0).DeviceSettingContainer
                Return (DirectCast(.Settings(0), DeviceIn.DeviceSettingRelay).relayCTPrimary / DirectCast(.Settings(0), DeviceIn.DeviceSettingRelay).relayCTSecondary)
            End With
        End If
    End Function

    ''' <summary>
    ''' For example, a rating of 100 A and Ir 1.2 give a primary of 120 A; with CT 400/5 (ratio 80)
    ''' the secondary is 1.5 A. Both are rounded to 3 decimals.
    ''' </summary>
    Public Sub calc()
        If Not Settings Is Nothing AndAlso Me.DeviceIn.Rating = 1 Then
            Dim Rating As Double = getRating(EF)
            Dim CTRatio As Double = getCTRatio()
            Dim Ir As Double = CDbl(NumericUpDownIr.Value)
            Dim primary As Double = Rating * Ir
            Dim secondary As Double = primary / CTRatio
            TextBoxPrimary.Text = Math.Round(primary, 3)
            TextBoxSecondary.Text = Math.Round(secondary, 3)
        End If
    End Sub

    Private Sub TextBoxPrimary_Leave(sender As Object, e As EventArgs) Handles TextBoxPrimary.Leave
        If Not Settings Is Nothing Then
            Dim primary As Double = 0.0
            ' Text that is not a number, or that is 0 or below, is ignored and stays in the box
            ' until the next calc.
            If Double.TryParse(TextBoxPrimary.Text, primary) AndAlso primary > 0.0 Then
                Dim Rating As Double = getRating(EF)
                ' For example, 150 A with a rating of 100 A gives Ir 1.5. The result is clamped
                ' into the Ir box range, and setting the box fires its handler, which stores Ir
                ' and re-runs calc.
                Dim Ir As Double = primary / Rating
                If Ir < CDbl(NumericUpDownIr.Minimum) Then
                    Ir = CDbl(NumericUpDownIr.Minimum)
                ElseIf Ir > CDbl(NumericUpDownIr.Maximum) Then
                    Ir = CDbl(NumericUpDownIr.Maximum)
                End If

                NumericUpDownIr.Value = CDec(Ir)
            End If
        End If
    End Sub

    Private Sub TextBoxSecondary_Leave(sender As Object, e As EventArgs) Handles TextBoxSecondary.Leave
        If Not Settings Is Nothing Then
            Dim secondary As Double = 0.0
            If Double.TryParse(TextBoxSecondary.Text, secondary) AndAlso secondary > 0.0 Then
                ' For example, 2 A with ratio 80 gives a primary of 160 A, which is Ir 1.6 at a
                ' rating of 100 A.
                Dim primary = secondary * getCTRatio()
                Dim Ir As Double = primary / getRating(EF)
                If Ir < CDbl(NumericUpDownIr.Minimum) Then
                    Ir = CDbl(NumericUpDownIr.Minimum)
                ElseIf Ir > CDbl(NumericUpDownIr.Maximum) Then
                    Ir = CDbl(NumericUpDownIr.Maximum)
                End If
                NumericUpDownIr.Value = CDec(Ir)
            End If
        End If
    End Sub

    Private Sub PictureBoxInfo_Click(sender As Object, e As EventArgs) Handles PictureBoxInfo.Click
        Using infoForm As New RelayBrealerOpeningTimeInfo()
            infoForm.ShowDialog(Me)
        End Using
    End Sub

    Private Sub NumericUpDownOpenTime_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDownOpenTime.ValueChanged
        If isInit AndAlso Settings IsNot Nothing Then
            DirectCast(_DeviceSettingContainer.Selected, DeviceIn.DeviceSettingRelay).BreakerOpening = CDbl(NumericUpDownOpenTime.Value)
            ' The opening time does not change the curves, so the document is only marked as
            ' changed.
            PushChanges(True)
        End If
    End Sub

    Private Sub NumericUpDownTolerance_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDownTolerance.ValueChanged
        If isInit AndAlso Settings IsNot Nothing Then
            DirectCast(_DeviceSettingContainer.Selected, DeviceIn.DeviceSettingRelay).RealayTolerance = CDbl(NumericUpDownTolerance.Value)
            ' A full redraw is needed because a fixed tolerance above 0 brings in the min curve
            ' and band.
            PushChanges(False)
        End If
    End Sub

    ' Designed ranges of the Ir and TMS boxes
    Private _irDesigned() As Decimal      ' designed [min, max, decimals, increment] of Ir
    Private _tmsDesigned() As Decimal     ' designed [min, max, decimals, increment] of TMS
    Private loadingCurveTypes As Boolean = False ' while rebuilding the curve list (do not store it)

#Region "ApplySettingRanges"

    ' Frames the manufacturer relay values in the Ir / TMS numeric up downs, from the selected
    ' container setting (_DeviceSettingContainer.Selected). Without manufacturer values the
    ' designed range and decimals are used.
    ' keepSaved (load/curve type change): keep a saved value that the manufacturer values don't reach.
    Private Sub ApplySettingRanges(Optional ByVal keepSaved As Boolean = False)
        ' CT containers have no Ir or TMS ranges to frame.
        If _DeviceSettingContainer Is Nothing OrElse _DeviceSettingContainer.relayCT Then Exit Sub

        ' The designer's ranges are saved once, before any manufacturer range replaces them, so a
        ' later curve without manufacturer values can restore them.
        If _irDesigned Is Nothing Then
            ' First call saves the designed values
            _irDesigned = New Decimal() {NumericUpDownIr.Minimum, NumericUpDownIr.Maximum,
                                         CDec(NumericUpDownIr.DecimalPlaces), NumericUpDownIr.Increment}
            _tmsDesigned = New Decimal() {NumericUpDownTMS.Minimum, NumericUpDownTMS.Maximum,
                                          CDec(NumericUpDownTMS.DecimalPlaces), NumericUpDownTMS.Increment}
        End If
        Dim s As DeviceIn.DeviceSettingRelay = DeviceSetting

        ' Get the manufacturer setting values for the selected setting (if known)
        Dim irValues As RelayValueSet = Nothing
        Dim tmsValues As RelayValueSet = Nothing
        ' Without manufacturer details both stay Nothing and FitBox uses the saved designer
        ' ranges.
        If s.ManufacturerDetails AndAlso s.Details IsNot Nothing Then
            irValues = s.Details.RelaySettingRange(_DeviceSettingContainer.relay_curve_no, s.EFSetting, s.relayCurve, False)
            tmsValues = s.Details.RelaySettingRange(_DeviceSettingContainer.relay_curve_no, s.EFSetting, s.relayCurve, True)
        End If

        Dim prevInit As Boolean = isInit
        isInit = False ' guard against ValueChanged while the ranges change
        Try
            Dim ir As Double = FitBox(NumericUpDownIr, irValues, _irDesigned, s.Ir, keepSaved)
            ' Written back only when FitBox moved the value; for example, a stored Ir of 1.23 with
            ' 0.05 steps and keepSaved False is stored as 1.25.
            If ir <> s.Ir Then s.Ir = ir
            Dim tms As Double = FitBox(NumericUpDownTMS, tmsValues, _tmsDesigned, s.TMS, keepSaved)
            If tms <> s.TMS Then s.TMS = tms
        Finally
            ' Restored in Finally so a throwing box setter cannot leave the handlers switched off.
            isInit = prevInit
        End Try

        ' Update the primary / secondary pickup (linked with the changes on Ir)
        If prevInit Then calc()
    End Sub

    ' Frames a relay value range (or the designed one, values = Nothing) in a numeric up down.
    ' keepSaved: a saved value that differs from the nearest available one is not lost - the value is kept,
    ' the range is enlarged to reach it and the decimal places are increased if needed.
    ' The obtained value is returned
    Private Shared Function FitBox(ByVal box As StepNumericUpDown, ByVal values As RelayValueSet, ByVal designed() As Decimal, ByVal v As Double, ByVal keepSaved As Boolean) As Double

        ' The designed values used when no manufacturer relay values are available
        If values Is Nothing Then
            ' The step list is cleared, the designer's decimals and step are restored, and the
            ' range is widened to reach the stored value; for example, a designed range of 0.1 to
            ' 10 with v = 12 gives a maximum of 12. A negative v widens the minimum only down to
            ' 0.
            box.ValueSet = Nothing
            box.DecimalPlaces = designed(2)
            box.Increment = designed(3)
            box.Minimum = Math.Min(designed(0), CDec(Math.Max(v, 0.0)))
            box.Maximum = Math.Max(designed(1), CDec(v))
            box.Value = CDec(v)
            Return v
        End If

        ' Framing the manufacturer's values
        Dim Nearest As Double = values.Nearest(v)
        box.ValueSet = values
        box.DecimalPlaces = Math.Max(values.Decimals, 0)
        ' The range first covers both the old and the new limits, so the value set below cannot
        ' fall outside it part way through; it is narrowed only after the value is set.
        box.Minimum = Math.Min(box.Minimum, CDec(values.Min))
        box.Maximum = Math.Max(box.Maximum, CDec(values.Max))
        ' A saved value is kept when keepSaved is set, it is above 0, and it differs from the
        ' nearest step by more than 1e-9 times its size (1e-9 absolute below 1). For example, 1.23
        ' with 0.05 steps keeps 1.23, shown with 2 decimals.
        If keepSaved AndAlso Math.Abs(Nearest - v) > 0.000000001 * Math.Max(1.0, Math.Abs(v)) AndAlso v > 0 Then
            ' manufacturer's values do not reach the saved one. Keep the saved value (if > 0)
            box.DecimalPlaces = Math.Min(4, Math.Max(box.DecimalPlaces, DecimalsOf(v)))
            box.Minimum = Math.Min(CDec(values.Min), CDec(v))
            box.Maximum = Math.Max(CDec(values.Max), CDec(v))
            box.Value = CDec(v)
            Return v
        End If
        box.Value = CDec(Nearest)
        box.Minimum = CDec(values.Min)
        box.Maximum = CDec(values.Max)
        Return (Nearest)
    End Function

    ' Number of decimal places of a value (used when a saved value is kept)
    Private Shared Function DecimalsOf(ByVal v As Double) As Integer
        ' Rounding to 6 places and converting to Decimal gives a plain string with an invariant
        ' dot; for example, 1.23 gives "1.23" and 2 decimals, while 5 gives "5" and 0.
        Dim s As String = CDec(Math.Round(v, 6)).ToString(Globalization.CultureInfo.InvariantCulture)
        Dim p As Integer = s.IndexOf("."c)
        Return If(p >= 0, s.Length - p - 1, 0)
    End Function

#End Region

End Class
