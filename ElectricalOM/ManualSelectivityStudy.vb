' Edits manual selectivity studies. A combo box picks the active study from the project data, a
' list box mirrors that study's ordered items (grid first, then devices and transformers, with the
' inrush load at the end), and a property grid edits the selected item. Additions, removals, moves
' and property edits are written to both the list and the study's SelectivityItems at the same
' index, and then RefreshViewer rebuilds the embedded chart: frame, device curves, load and
' overload band, transformer inrush markers, damage curves, marks and fit. Three flags guard
' reentrancy. _filling_list suppresses the list's per-selection refresh, _skip_active_update
' suppresses repopulating when the combo is rebuilt, and _rebuild_frame asks the next refresh for
' a one-off frame rebuild. Chart events raised by the viewer are attached on Load and detached on
' Closing, and whole studies can also be built from the main form's tree path.
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Data

Public Class ManualSelectivityStudy

    ''' <summary>
    ''' Holds the list of studies shown in the combo box; new studies are appended here, and the
    ''' field is set to Nothing on closing.
    ''' </summary>
    Public _ProjectData As ProjectData
    ''' <summary>
    ''' Owning main form: its isSave field is set to "*" to mark the project unsaved, and its
    ''' TreeView1 selection is the source for building a study from the project.
    ''' </summary>
    Public _main As Main
    ''' <summary>
    ''' True while the list box is bulk-filled or an item is swapped, so SelectedIndexChanged skips
    ''' RefreshViewer and the caller refreshes once at the end.
    ''' </summary>
    Dim _filling_list As Boolean
    ''' <summary>
    ''' True while the options dialog removes and reinserts the active study in the combo box, so
    ''' the resulting selection change does not call populateStudy.
    ''' </summary>
    Dim _skip_active_update As Boolean
    ''' <summary>
    ''' Set after the options dialog saves the frame; RefreshViewer passes it to SetStudyFrame and
    ''' then clears it, so the frame is rebuilt exactly once.
    ''' </summary>
    Dim _rebuild_frame As Boolean

    ''' <summary>
    ''' Attaches the viewer's transformer damage/inrush edit requests and its item-edited event; the
    ''' Closing handler below removes the same three targets, so each Load/Closing pair leaves no
    ''' subscription behind.
    ''' </summary>
    Private Sub ManualSelectivityStudy_LoadChartEdits(sender As Object, e As EventArgs) Handles Me.Load
        AddHandler PdViewer1.CurveViewer1.TxDamageEditRequested, AddressOf _onTxDamageEditManual
        AddHandler PdViewer1.CurveViewer1.TxInrushEditRequested, AddressOf _onTxInrushEditManual
        AddHandler PdViewer1.CurveViewer1.ManualItemEdited, AddressOf _onLoadEditedManual
    End Sub

    Private Sub ManualSelectivityStudy_ClosingChartEdits(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        RemoveHandler PdViewer1.CurveViewer1.TxDamageEditRequested, AddressOf _onTxDamageEditManual
        RemoveHandler PdViewer1.CurveViewer1.TxInrushEditRequested, AddressOf _onTxInrushEditManual
        RemoveHandler PdViewer1.CurveViewer1.ManualItemEdited, AddressOf _onLoadEditedManual
    End Sub

    ''' <summary>
    ''' Treats only the last list item as the load: for a SelectivityItemInrushCurve it draws the
    ''' motor curve and the overload relay band, otherwise it clears all three. The load stays last
    ''' because InrushLoad appends it, the move buttons never move it or move past it, and the
    ''' project import yields it last.
    ''' </summary>
    Friend Sub RefreshLoadCurve(active As SelectivityStudy, keepLook As Boolean)
        ' An empty list gives Nothing, which takes the clearing branch.
        Dim last = If(ListBoxControl1.Items.Count > 0, ListBoxControl1.Items(ListBoxControl1.Items.Count - 1), Nothing)
        Dim cv As CurveViewer = PdViewer1.CurveViewer1
        If TypeOf last Is SelectivityItemInrushCurve Then
            Dim inrush_curve = DirectCast(last, SelectivityItemInrushCurve)
            Dim vStep = inrush_curve.VoltageStep
            ' Both currents are scaled by VoltageStep: InputAmps 20 A, CurrentMultipier 6,
            ' VoltageStep 0.5 gives 10 A running and 60 A starting. The sixth argument is True for
            ' every motor start type and False only for STDLoad.
            Dim loadCurve As New TimeAmparesCurve(inrush_curve.InputAmps * vStep, inrush_curve.InputAmps * vStep * inrush_curve.CurrentMultipier, inrush_curve.Duration, inrush_curve.Type,
                                                   inrush_curve.Type <> FinalCircuits.FinalCircuitType.EnumMotorTypes.STDLoad, inrush_curve.AsymFactor)
            ' keepLook True (a chart edit) replaces the curve in place; False (from RefreshViewer)
            ' assigns a fresh curve and unregisters its max polyline from the active document.
            If keepLook Then
                cv.ReplaceMotorCurve(loadCurve)
            Else
                cv.MotorCurve = loadCurve
                cv.MotorCurve.PolylineMaxCurve.SetUnRegisterDocument(cv.ActiveDoc)
            End If
            'After adding a load, overload currents are to be updated.
            cv.MotorCurveSource = inrush_curve

            ' The relay setting uses the same VoltageStep as the load, so relay and motor curves
            ' share one current axis; Create may yield Nothing, in which case the check text is
            ' emptied.
            Dim overload = OverloadRelayCurve.Create(inrush_curve.OverloadSetting * vStep, inrush_curve.OverloadClass)
            Dim copyOverload As TimeAmparesCurve = Nothing
            Dim near As SelectivityItemDevice = Nothing
            If overload IsNot Nothing Then
                ' CheckOverload reads cv.MotorCurve, so the motor curve must already be set above;
                ' it returns the cut relay curve and fills near with the closest eligible upstream
                ' device.
                copyOverload = CheckOverload(active, inrush_curve, overload, near)
            Else
                inrush_curve.SetOverloadCheck("")
            End If
            ' Nothing here is the enum's zero value; the origin changes only when the nearest
            ' upstream device is an RCD.
            Dim overload_origin As CurveViewer.CurveInstance.EnumDeviceInOrigin = Nothing
            If near IsNot Nothing Then
                If near.DeviceIn.DeviceFamelyType = DeviceType.EnumDeviceInType.RCD Then
                    overload_origin = CurveViewer.CurveInstance.EnumDeviceInOrigin.RCD
                End If
            End If

            cv.SetOverloadBand(overload, near, overload_origin, copyOverload)
            ' Refreshes the grid so the OverloadCheck text just written on the load is shown.
            Me.PropertyGrid1.Refresh()
        Else
            ' No load at the end of the list: motor curve, its source and the overload curve are
            ' all cleared.
            cv.MotorCurve = Nothing
            cv.MotorCurveSource = Nothing
            cv.SetOverloadCurve(Nothing)
        End If
    End Sub

    ''' <summary>
    ''' A chart edit of the load redraws only the load and overload curves, keeping their look,
    ''' rather than running a full RefreshViewer.
    ''' </summary>
    Private Sub _onLoadEditedManual(item As SelectivityItem)
        If TypeOf item Is SelectivityItemInrushCurve Then
            Dim active = TryCast(Me.ToolStripComboBoxActiveStudy.SelectedItem, SelectivityStudy)
            If active IsNot Nothing Then
                RefreshLoadCurve(active, True)
                PdViewer1.CurveViewer1.ActiveDoc.Redraw(True)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Common tail of the dialog edits: refreshes the grid if it shows the item, marks the project
    ''' unsaved and rebuilds the chart so the new values are drawn.
    ''' </summary>
    Private Sub _manualItemChanged(item As SelectivityItem)
        If PropertyGrid1.SelectedObject Is item Then PropertyGrid1.Refresh()
        If _main IsNot Nothing Then _main.isSave = "*"
        RefreshViewer()
    End Sub

    ''' <summary>
    ''' Only damage curves whose Source is a transformer item are edited. The dialog encodes
    ''' insulation as 2 for Dry and 1 otherwise, and Standard and Frequency as integers. Cancel
    ''' returns before _manualItemChanged, so nothing is marked unsaved.
    ''' </summary>
    Private Sub _onTxDamageEditManual(curve As TransformerDamageCurve)
        Dim tx = TryCast(curve.Source, SelectivityItemTransformer)
        If tx Is Nothing Then Return

        Using frm As New TransformerDamageCurveForm With {
                .Standard = CInt(tx.DamageStandard),
                .Dry = If(tx.Insulation = TransformerDamageCurve.EnumInsulation.Dry, 2, 1),
                .PrimaryStar = tx.PrimaryWinding = TransformerDamageCurve.EnumWinding.Star,
                .Frequency = CInt(tx.FaultFrequency)
                }
            ' The preview builds a separate curve from the dialog's current values; tx is written
            ' only after OK.
            frm.Preview = Function(std, dry, starOverride, fFrequency) _manualDamagePreview(tx, curve, std, dry, starOverride, fFrequency)
            ' Returning from inside Using still disposes the form.
            If frm.ShowDialog(Me) <> DialogResult.OK Then Return
            tx.DamageStandard = CType(frm.Standard, TransformerDamageCurve.EnumStandard)
            ' Mirrors the seeding: 2 maps back to Dry and any other value to Liquid.
            tx.Insulation = If(frm.Dry = 2, TransformerDamageCurve.EnumInsulation.Dry, TransformerDamageCurve.EnumInsulation.Liquid)
            tx.PrimaryWinding = If(frm.PrimaryStar, TransformerDamageCurve.EnumWinding.Star, TransformerDamageCurve.EnumWinding.Delta)
            tx.FaultFrequency = CType(frm.Frequency, TransformerDamageCurve.EnumFrequency)
        End Using
        _manualItemChanged(tx)
    End Sub

    ''' <summary>Builds a damage curve from the transformer item's rating, windings,
    '''   name and running voltage, with the drawn curve's source MVA and base current.
    '''   Used for the dialog's live preview.</summary>
    Private Shared Function _manualDamagePreview(tx As SelectivityItemTransformer, drawn As TransformerDamageCurve,
                                                 std As Integer, dry As Integer, primaryStar As Boolean, frequency As Integer) As TransformerDamageCurve
        ' Running voltage is in volts and the curve takes kV: 11000 V gives 11. The shift is
        ' recomputed because the primary winding comes from the dialog, not from tx.
        Dim threePhases = Not tx.SinglePhase
        Dim curve As New TransformerDamageCurve(tx.RatingKVA, threePhases, tx.ImpedancePercent, drawn.SourceMVA,
                                                tx.VoltageRunning / 1000, dry = 2, TransformerDamageCurve.StandardOf(std), CType(frequency, TransformerDamageCurve.EnumFrequency))
        ' The base current and source MVA come from the drawn curve, so the preview sits on the
        ' same scale as the chart.
        curve.BaseAmps = drawn.BaseAmps
        curve.PrimaryStar = primaryStar
        curve.SecondaryStar = (tx.SecondaryWinding = TransformerDamageCurve.EnumWinding.Star)
        curve.Shift = TransformerDamageCurve.ShiftFactor(threePhases, primaryStar, curve.SecondaryStar)
        curve.Name = tx.Description
        Return curve
    End Function

    ''' <summary>
    ''' Opens the inrush dialog for a transformer item; the dialog's amps label is its multiplier
    ''' times this transformer's full-load current.
    ''' </summary>
    Private Sub _onTxInrushEditManual(source As Object)
        Dim tx = TryCast(source, SelectivityItemTransformer)
        If tx Is Nothing Then Return

        ' The reference current is the transformer's own full-load current at the study's voltage.
        Dim fla = If(tx.RunningVolts > 0, tx.VoltageStep * tx.RatingKVA * 1000 / (If(tx.SinglePhase, 1, Math.Sqrt(3)) * tx.RunningVolts), 0R)
        ' The dialog limits the multiplier to 1–100 and the duration to 0.01–100 s.
        Using dlg As New TransformerInrushForm With {
            .Multiplier = tx.InrushMultiplier,
            .Duration = tx.InrushDuration,
            .MinMultiplier = 1D, .MaxMultiplier = 100D,
            .MinDuration = 0.01D, .MaxDuration = 100D
        }
            dlg.CurrentText = Function(m) CStr(Math.Round(fla * m)) & " A"
            ' Values are written back only on OK; Cancel returns without marking the project or
            ' refreshing.
            If dlg.ShowDialog(Me) = DialogResult.OK Then
                tx.InrushMultiplier = dlg.Multiplier
                tx.InrushDuration = dlg.Duration
            Else
                Return
            End If
        End Using
        _manualItemChanged(tx)
    End Sub

#Region "Form control"

    ''' <summary>
    ''' A second Load/Closing pair manages the replace and edit events; ManualItemEdited therefore
    ''' has two handlers, this one and _onLoadEditedManual.
    ''' </summary>
    Private Sub ManualSelectivityStudy_LoadRCD(sender As Object, e As EventArgs) Handles MyBase.Load
        AddHandler PdViewer1.CurveViewer1.ManualItemReplaced, AddressOf CurveViewer_ManualItemReplaced
        AddHandler PdViewer1.CurveViewer1.ManualItemEdited, AddressOf CurveViewer_ManualItemEdited
    End Sub

    Private Sub ManualSelectivityStudy_ClosingRCD(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        RemoveHandler PdViewer1.CurveViewer1.ManualItemReplaced, AddressOf CurveViewer_ManualItemReplaced
        RemoveHandler PdViewer1.CurveViewer1.ManualItemEdited, AddressOf CurveViewer_ManualItemEdited
    End Sub

    ''' <summary>The chart replaced a device item; the study and the list are updated
    ''' so the manual study keeps the new item.</summary>
    Private Sub CurveViewer_ManualItemReplaced(oldItem As SelectivityItemDevice, newItem As SelectivityItemDevice)
        Dim active = TryCast(ToolStripComboBoxActiveStudy.SelectedItem, SelectivityStudy)
        If active Is Nothing Then Return
        ' The swap happens only if oldItem is in both the study and the list; otherwise nothing
        ' changes.
        Dim iStudy = active.SelectivityItems.IndexOf(oldItem)
        Dim iList = ListBoxControl1.Items.IndexOf(oldItem)
        If iStudy >= 0 AndAlso iList >= 0 Then
            active.SelectivityItems(iStudy) = newItem
            ' The remove/insert pair and the new selection raise SelectedIndexChanged; the flag
            ' stops those from refreshing the chart with a half-swapped list, Finally clears it
            ' even on error, and one RefreshViewer follows.
            _filling_list = True
            Try
                ListBoxControl1.Items.RemoveAt(iList)
                ListBoxControl1.Items.Insert(iList, newItem)
                ListBoxControl1.SelectedItem = newItem
            Finally
                _filling_list = False
            End Try
            PropertyGrid1.SelectedObject = newItem
            If _main IsNot Nothing Then _main.isSave = "*"
            RefreshViewer()
        End If
    End Sub

    ''' <summary>An item was edited on the chart: the property grid is refreshed if it
    ''' shows the item, and the project is marked unsaved.</summary>
    Private Sub CurveViewer_ManualItemEdited(item As SelectivityItem)
        If PropertyGrid1.SelectedObject Is item Then PropertyGrid1.Refresh()
        If _main IsNot Nothing Then _main.isSave = "*"
    End Sub

    ''' <summary>Builds a damage curve per transformer item of a manual study and checks
    '''   it against the nearest device curves on either side.</summary>
    Private Sub RefreshTxDamages(active As SelectivityStudy)
        Dim curves As New List(Of TransformerDamageCurve)
        ' Seed with the study's own grid MVA.
        Dim baseMVA As Double = 0
        ' The grid is looked for only at index 0, which populateStudy guarantees. A missing grid
        ' or MVA ≤ 0 leaves baseMVA at 0, which also stops the chaining below, so every
        ' transformer is then built with 0.
        Dim gridItem = TryCast(active.SelectivityItems.FirstOrDefault(), SelectivityItemGrid)
        If gridItem IsNot Nothing AndAlso gridItem.MVA > 0 Then baseMVA = gridItem.MVA
        For i = 0 To active.SelectivityItems.Count - 1
            Dim tx = TryCast(active.SelectivityItems(i), SelectivityItemTransformer)
            If tx Is Nothing Then Continue For
            ' ForManual may return Nothing; that transformer's check text is then cleared and no
            ' curve is drawn for it.
            Dim curve = TransformerDamageCurve.ForManual(tx, baseMVA)
            If curve Is Nothing Then
                tx.SetDamageCheck(Nothing)
            Else
                curves.Add(curve)
                ' The failures are judged against the nearest device curve above and below the
                ' transformer within its own section.
                tx.SetDamageCheck(DamageCheckText(curve.Failures(NearestDeviceCurve(active, i, -1),
                                                                 NearestDeviceCurve(active, i, +1))))
            End If
            ' Chain the transformer's own (MVA, Uk) model into the upstream base MVA.
            If baseMVA > 0 AndAlso tx.RatingKVA > 0 Then
                Dim txMVA = tx.RatingKVA / 1000 / (tx.ImpedancePercent / 100)
                baseMVA = 1 / (1 / baseMVA + 1 / txMVA)
            End If
        Next
        ' The whole list is assigned, even when empty, so curves of removed transformers
        ' disappear.
        PdViewer1.CurveViewer1.TxDamages = curves
    End Sub

    ''' <summary>The nearest device curve before (dir = -1) or after (dir = +1) the item
    '''   in the study's order, as a reference of the damage check. Another transformer
    '''   ends the search; excluded, adjustable RCD and non-device items are skipped.</summary>
    Private Function NearestDeviceCurve(active As SelectivityStudy, index As Integer, dir As Integer) As TimeAmparesCurve
        Dim i = index + dir
        While i >= 0 AndAlso i < active.SelectivityItems.Count
            Dim item = active.SelectivityItems(i)
            If TypeOf item Is SelectivityItemTransformer Then Return Nothing
            Dim dev = TryCast(item, SelectivityItemDevice)
            If dev IsNot Nothing AndAlso Not dev.Exclude _
                    AndAlso Not TypeOf dev Is SelectivityItemDeviceRCDAdj AndAlso dev.DeviceIn IsNot Nothing Then
                ' Builds the device curve exactly as CheckOverload does, so the damage and
                ' overload checks see the same curve for a device.
                Dim settings = If(dev.Settings Is Nothing, Nothing,
                                  DeviceIn.CopySettings(dev.DeviceIn, dev.Settings, False))
                ' CTRatio 0 counts as 1. The current multiplier is Parallel × Derating × CT: 2 in
                ' parallel at 0.9 derating with CT 1 gives 1.8. VoltageStep ≤ 0 counts as 1.
                Dim ct = If(dev.CTRatio = 0, 1, dev.CTRatio)
                Return New TimeAmparesCurve(dev.DeviceIn, settings, 0R, dev.Parallel * dev.Derating * ct, False,
                                            If(dev.VoltageStep <= 0, 1, dev.VoltageStep), Nothing, False)
            End If
            i += dir
        End While
        Return Nothing
    End Function

    ''' <summary>One sentence composed from the damage-failure reasons.</summary>
    Private Shared Function DamageCheckText(failures As List(Of String)) As String
        ' lang "_en" selects the English text; any other value selects the second text.
        Dim en = Electrical2OMeditionFunctions.lang = "_en"
        If failures.Count = 0 Then Return If(en, "The devices clear before the damage curve.", "Οι συσκευές διακόπτουν πριν από την καμπύλη βλάβης.")
        Dim s = String.Join("; ", failures)
        ' Joins the reasons with "; ", capitalises the first character and adds a period: "relay
        ' slow" and "fuse late" give "Relay slow; fuse late.".
        Return Char.ToUpper(s(0)) & s.Substring(1) & "."
    End Function

    ''' <summary>
    ''' Rebuilds the list from the active study and refreshes the chart once; the flag and
    ''' BeginUpdate span the fill, and Finally resets them even on the early exit.
    ''' </summary>
    Public Sub populateStudy()
        ListBoxControl1.BeginUpdate()
        _filling_list = True
        Try
            ListBoxControl1.Items.Clear()
            Dim active = TryCast(ToolStripComboBoxActiveStudy.SelectedItem, SelectivityStudy)
            ' With no study, the item toolbar is disabled and the frame cleared; RefreshViewer is
            ' skipped because Exit Sub leaves after Finally.
            If active Is Nothing Then
                ToolStripContainerSelectivityItems.Enabled = False
                PdViewer1.CurveViewer1.SetStudyFrame(Nothing, False)
                Exit Sub
            End If
            ' Moves the grid to index 0, both in the study and in the list. RefreshTxDamages reads
            ' index 0 as the grid, the project import casts Items(0) to a grid, and Remove and
            ' MoveUp never touch index 0.
            Dim item = active.SelectivityItems.FirstOrDefault(Function(x) TypeOf x Is SelectivityItemGrid)
            If item IsNot Nothing AndAlso active.SelectivityItems.IndexOf(item) > 0 Then
                active.SelectivityItems.Remove(item)
                active.SelectivityItems.Insert(0, item)
            End If
            For Each v In active.SelectivityItems
                ListBoxControl1.Items.Add(v)
            Next
            ToolStripContainerSelectivityItems.Enabled = (ListBoxControl1.Items.Count > 0)

            ' Selects the first item after the grid. With only the grid in the list nothing is
            ' selected, and RefreshViewer then leaves the chart untouched.
            If ListBoxControl1.Items.Count > 1 Then ListBoxControl1.SelectedIndex = 1

        Finally
            _filling_list = False
            ListBoxControl1.EndUpdate()
        End Try
        RefreshViewer()

    End Sub

    Private Sub ToolStripComboBoxActiveStudy_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ToolStripComboBoxActiveStudy.SelectedIndexChanged
        ' Skipped while the options dialog reinserts the study, which would otherwise reload the
        ' list mid-edit.
        If Not _skip_active_update Then populateStudy()
    End Sub


    ''' <summary>
    ''' Adds a transformer of the clicked type. The scan sets index to the item after which the new
    ''' transformer goes, and later matches overwrite earlier ones, so the last matching item wins.
    ''' </summary>
    Private Sub TransformerToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItemHVLV.Click, ToolStripMenuItemHVHV.Click, ToolStripMenuItemLVLV.Click
        Dim active = TryCast(Me.ToolStripComboBoxActiveStudy.SelectedItem, SelectivityStudy)
        If active IsNot Nothing Then
            Dim item As SelectivityItemTransformer = SelectivityItemTransformer.getDefault(If(sender Is ToolStripMenuItemHVLV, SelectivityItemTransformer.EnumTxType.HVLV, If(sender Is ToolStripMenuItemHVHV, SelectivityItemTransformer.EnumTxType.HVHV, SelectivityItemTransformer.EnumTxType.LVLV)))
            ' Only HV/HV counts as an HV transformer when matching; HV/LV is matched on the LV
            ' side.
            Dim txHV As Boolean = sender Is ToolStripMenuItemHVHV
            Dim index As Integer = -1
            For Each v As SelectivityItem In ListBoxControl1.Items
                If TypeOf (v) Is SelectivityItemGrid Then
                    ' A grid whose upstream voltage type is HV refuses HV/LV and HV/HV additions;
                    ' only LV/LV may follow it.
                    If v.VoltageTypeUp = SelectivityItem.EnumVoltageType.HV Then
                        If sender Is ToolStripMenuItemHVLV OrElse sender Is ToolStripMenuItemHVHV Then
                            MessageBox.Show("This action cannot be allowed!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Return
                        End If
                    End If
                    ' An HV/HV addition or an HV grid anchors at the grid. An HV/LV added to a
                    ' list holding only the grid also anchors there and ends the scan.
                    If txHV OrElse v.VoltageTypeUp = SelectivityItem.EnumVoltageType.HV Then
                        index = 0
                    ElseIf item.Type = SelectivityItemTransformer.EnumTxType.HVLV AndAlso ListBoxControl1.Items.Count = 1 Then
                        index = 0
                        Exit For
                    End If
                ElseIf TypeOf v Is SelectivityItemDevice Then
                    Dim devItem = DirectCast(v, SelectivityItemDevice)
                    ' A device on the same side as the new transformer anchors it. For an HV/LV
                    ' addition, HV devices anchor it too, so it lands below the HV section.
                    If devItem.HV = txHV Then
                        index = ListBoxControl1.Items.IndexOf(v)
                    ElseIf devItem.HV AndAlso item.Type = SelectivityItemTransformer.EnumTxType.HVLV Then
                        index = ListBoxControl1.Items.IndexOf(v)
                    End If
                ElseIf TypeOf v Is SelectivityItemTransformer Then
                    Dim txItem = DirectCast(v, SelectivityItemTransformer)
                    If txItem.IsHV = txHV Then
                        index = ListBoxControl1.Items.IndexOf(v)
                    ElseIf txHV AndAlso txItem.Type = SelectivityItemTransformer.EnumTxType.HVLV Then ' In case of HVHV tx to be added, put it before the HV/LV transformer
                        index = ListBoxControl1.Items.IndexOf(v) - 1
                        Exit For
                    ElseIf item.Type = SelectivityItemTransformer.EnumTxType.HVLV AndAlso txItem.IsHV Then
                        index = ListBoxControl1.Items.IndexOf(v)
                    End If
                End If
            Next
            ' An LV-side addition with no anchor means the LV section does not exist yet.
            If index = -1 AndAlso Not txHV Then
                MessageBox.Show("Cannot add the item! Please add an HV/LV Transformer first...", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return
            End If
            ' A study may hold one HV/LV transformer at most.
            If item.Type = SelectivityItemTransformer.EnumTxType.HVLV AndAlso active.HasHVLV Then
                MessageBox.Show("Only one HV/LV Transformer allowed!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return
            End If
            ' With an anchor, the transformer goes right after it in both lists; otherwise after
            ' the selected item, or at the end if nothing is selected.
            If index + 1 > 0 Then
                active.SelectivityItems.Insert(index + 1, item)
                ListBoxControl1.Items.Insert(index + 1, item)
            ElseIf ListBoxControl1.SelectedIndex >= 0 Then
                active.SelectivityItems.Insert(ListBoxControl1.SelectedIndex + 1, item)
                ListBoxControl1.Items.Insert(ListBoxControl1.SelectedIndex + 1, item)
            Else
                active.SelectivityItems.Add(item)
                ListBoxControl1.Items.Add(item)
            End If
            ListBoxControl1.SelectedItem = item
        End If
    End Sub

    ''' <summary>
    ''' Adds a protective device on the clicked side. The shared selector dialog is set for that
    ''' side, AC only and all phases, and the scan finds the last item on the same side as the
    ''' anchor.
    ''' </summary>
    Private Sub DeviceToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItemHV.Click, ToolStripMenuItemLV.Click
        Dim active = TryCast(Me.ToolStripComboBoxActiveStudy.SelectedItem, SelectivityStudy)
        If active IsNot Nothing Then
            Dim hv = sender Is ToolStripMenuItemHV
            InitVariables.ProdectiveDeviceSelector.hv = hv
            InitVariables.ProdectiveDeviceSelector.dc = False
            InitVariables.ProdectiveDeviceSelector.AllowAllPhases = True
            Dim index As Integer = -1
            For Each v As SelectivityItem In ListBoxControl1.Items
                If TypeOf (v) Is SelectivityItemGrid Then
                    ' An HV grid refuses an HV device; an HV request or an HV grid anchors at
                    ' index 0.
                    If v.VoltageTypeUp = SelectivityItem.EnumVoltageType.HV AndAlso sender Is ToolStripMenuItemHV Then
                        MessageBox.Show("This action cannot be allowed!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Return
                    ElseIf hv OrElse v.VoltageTypeUp = SelectivityItem.EnumVoltageType.HV Then
                        index = 0
                    End If
                ElseIf TypeOf v Is SelectivityItemDevice Then
                    If DirectCast(v, SelectivityItemDevice).HV = hv Then
                        index = ListBoxControl1.Items.IndexOf(v)
                    End If
                ElseIf TypeOf v Is SelectivityItemTransformer Then
                    If DirectCast(v, SelectivityItemTransformer).IsHV = hv Then index = ListBoxControl1.Items.IndexOf(v)
                End If
            Next
            ' An LV device needs an existing LV section, so it needs a transformer first.
            If index = -1 AndAlso Not hv Then
                MessageBox.Show("Cannot add the item! Please add an HV/LV Transformer first...", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return
            End If
            ' Only OK with a chosen device adds anything; an adjustable RCD becomes an RCDAdj item
            ' so its rating, IDn and trip time can be edited.
            If InitVariables.ProdectiveDeviceSelector.ShowDialog(Me) = Windows.Forms.DialogResult.OK AndAlso InitVariables.ProdectiveDeviceSelector.DeviceIn IsNot Nothing Then
                Dim item As SelectivityItemDevice
                If InitVariables.ProdectiveDeviceSelector.DeviceIn.RCD_Adjustable Then
                    item = CType(SelectivityItemDeviceRCDAdj.getDefault(InitVariables.ProdectiveDeviceSelector.hv), SelectivityItemDevice)
                Else
                    item = SelectivityItemDevice.getDefault(InitVariables.ProdectiveDeviceSelector.hv)
                End If
                item.DeviceId = InitVariables.ProdectiveDeviceSelector.DeviceIn.Id
                ' Settings are taken from the selector only for devices that have settings.
                If item.DeviceIn.HasSettings Then item.Settings = InitVariables.ProdectiveDeviceSelector.getSettings()
                ' With a selection the device goes right after the scanned anchor; with no
                ' selection it is appended.
                If ListBoxControl1.SelectedIndex >= 0 Then
                    active.SelectivityItems.Insert(index + 1, item)
                    ListBoxControl1.Items.Insert(index + 1, item)
                Else
                    active.SelectivityItems.Add(item)
                    ListBoxControl1.Items.Add(item)
                End If
                ListBoxControl1.SelectedItem = item
            End If
        End If
    End Sub


    ''' <summary>
    ''' Appends the single inrush load, which must come after a transformer or LV generator. Keeping
    ''' it last is what RefreshLoadCurve relies on.
    ''' </summary>
    Private Sub InrushLoadToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles InrushLoadToolStripMenuItem.Click
        Dim active = TryCast(Me.ToolStripComboBoxActiveStudy.SelectedItem, SelectivityStudy)
        If active IsNot Nothing Then
            If active.HasLoad Then
                MessageBox.Show("Only one Inrush load item is allowed!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ElseIf Not active.HasTxOrLVGen Then
                MessageBox.Show("Please add a Transformer first!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                Dim item = SelectivityItemInrushCurve.getDefault()
                active.SelectivityItems.Add(item)
                ListBoxControl1.Items.Add(item)
                ListBoxControl1.SelectedItem = item
            End If
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Recomputes the study voltages on every selection, then shows the item. Moving is disabled
    ''' for the grid and the load, whose positions are fixed.
    ''' </summary>
    Private Sub ListBoxControl1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListBoxControl1.SelectedIndexChanged
        Dim active = TryCast(ToolStripComboBoxActiveStudy.SelectedItem, SelectivityStudy)
        If active IsNot Nothing Then
            active.setVoltages()
            Me.PropertyGrid1.SelectedObject = ListBoxControl1.SelectedItem
            ToolStripButtonMoveUp.Enabled = Not TypeOf (PropertyGrid1.SelectedObject) Is SelectivityItemInrushCurve AndAlso Not TypeOf (PropertyGrid1.SelectedObject) Is SelectivityItemGrid
            ToolStripButtonMoveDown.Enabled = Not TypeOf (PropertyGrid1.SelectedObject) Is SelectivityItemInrushCurve AndAlso Not TypeOf (PropertyGrid1.SelectedObject) Is SelectivityItemGrid

            ' Skipped during bulk list changes; their callers refresh once afterwards.
            If Not _filling_list Then RefreshViewer()
        End If
    End Sub

    ''' <summary>
    ''' Removes the selected item after confirmation; index 0, the grid, can never be removed.
    ''' </summary>
    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles ToolStripButtonRemove.Click
        Dim active = TryCast(ToolStripComboBoxActiveStudy.SelectedItem, SelectivityStudy)
        If active IsNot Nothing AndAlso ListBoxControl1.SelectedIndex > 0 Then
            If MessageBox.Show("Please confirm!", "Message", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.OK Then
                Dim item As SelectivityItem = ListBoxControl1.SelectedItem
                ' The HV/LV transformer stays while any LV item remains, since LV items sit below
                ' it.
                If TypeOf item Is SelectivityItemTransformer AndAlso DirectCast(item, SelectivityItemTransformer).Type = SelectivityItemTransformer.EnumTxType.HVLV AndAlso active.HasLVItem Then
                    MessageBox.Show("Action denied! Please remove all the LV devices first!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return
                End If
                Dim index = ListBoxControl1.Items.IndexOf(item)
                ListBoxControl1.Items.Remove(item)
                active.SelectivityItems.Remove(item)
                ' Selects the previous item, and that selection change triggers the chart refresh.
                ListBoxControl1.SelectedIndex = index - 1
            End If
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the whole chart for the selected item. The order matters: frame, then device
    ''' objects, then the load (which needs the devices for its overload check), inrush markers,
    ''' damage curves, marks, curve instances, visibility, highlight and fit.
    ''' </summary>
    Public Sub RefreshViewer()
        Dim active = TryCast(ToolStripComboBoxActiveStudy.SelectedItem, SelectivityStudy)
        If active IsNot Nothing Then

            Dim selectedItem As SelectivityItem = ListBoxControl1.SelectedItem
            If selectedItem IsNot Nothing Then

                ' With the grid selected, the next item is used as the viewpoint for the device
                ' list and base voltage.
                If TypeOf selectedItem Is SelectivityItemGrid AndAlso ListBoxControl1.Items.Count > 1 Then
                    selectedItem = ListBoxControl1.Items(1)
                End If

                Me.PdViewer1.CurveViewer1.SetStudyFrame(active, _rebuild_frame)
                _rebuild_frame = False

                ' getObjectsList decides which devices are drawn for the chosen item; the base
                ' voltage label follows that item's running volts.
                Me.PdViewer1.InitDevs(active.getObjectsList(selectedItem))
                PdViewer1.CurveViewer1.BaseVolts = SelectivityItem.RunningVoltsText(selectedItem.RunningVolts)
                ' False draws a fresh load curve, since the document's curves were just
                ' reinitialised.
                RefreshLoadCurve(active, False)

                ' Each transformer with ShowInrushPoint adds a four-slot array: a point at (inrush
                ' current, duration), a translucent filled circle of radius 1 around it, a centred
                ' label 2 units below, and the transformer itself so the chart can route edits
                ' back to it.
                Dim inrushes As New ArrayList
                For Each inrush_item As SelectivityItem In ListBoxControl1.Items
                    If TypeOf (inrush_item) Is SelectivityItemTransformer Then
                        Dim tx = DirectCast(inrush_item, SelectivityItemTransformer)
                        If tx.ShowInrushPoint Then
                            Dim objects(3) As Object
                            Dim point As New MiviTro.Professional.vdFigures.vdPoint(PdViewer1.CurveViewer1.ActiveDoc)
                            point.InsertionPoint = TimeAmparesCurve.GetGpointFromCurvePoint(tx.getInrushTxCurrent, tx.InrushDuration)
                            point.Label = tx.Description & " Inrush"
                            point.PenWidth = 0.1
                            objects(0) = point

                            Dim circle As New MiviTro.Professional.vdFigures.vdCircle(PdViewer1.CurveViewer1.ActiveDoc)
                            circle.Center = point.InsertionPoint
                            circle.Radius = 1
                            circle.PenWidth = 0.1
                            circle.HatchProperties = New MiviTro.Professional.vdObjects.vdHatchProperties(MiviTro.Professional.Constants.VdConstFill.VdFillModeSolid)
                            circle.HatchProperties.FillColor.SystemColor = Color.DarkGray
                            circle.HatchProperties.Solid2dTransparency = 150
                            objects(1) = circle

                            Dim text As New MiviTro.Professional.vdFigures.vdMText(PdViewer1.CurveViewer1.ActiveDoc)
                            ' A transformer at 8×FLA with 11547 A and 0.1 s reads "Inrush:8xFLA
                            ' (11547A)" and "Duration:0.1sec" below its description.
                            text.TextString = tx.Description & vbCrLf & "Inrush:" & tx.InrushMultiplier & "xFLA (" & tx.getInrushTxCurrent & "A)" & vbCrLf & "Duration:" & tx.InrushDuration & "sec"
                            text.InsertionPoint = point.InsertionPoint - New MiviTro.Geometry.gPoint(0, 2)
                            text.HorJustify = MiviTro.Professional.Constants.VdConstHorJust.VdTextHorCenter
                            text.Height = 1
                            objects(2) = text
                            objects(3) = tx ' The item that the inrush point is related to
                            inrushes.Add(objects)
                        End If
                    End If
                Next
                PdViewer1.CurveViewer1.TxInrushes = inrushes

                ' Transformer damage curves, checked against the protective devices
                RefreshTxDamages(active)

                ' Refreshes the grid so check texts written during the refresh, such as the
                ' overload and damage checks, are shown.
                PropertyGrid1.Refresh()

                ' The GM tool is offered only for a device that has an upstream device assigned
                ' for it; SetGpoint runs before the GM is handed to the viewer.
                If TypeOf selectedItem Is SelectivityItemDevice AndAlso DirectCast(selectedItem, SelectivityItemDevice)._upstream_devise_for_GM IsNot Nothing Then
                    PdViewer1.CurveViewer1.SelectedDeviceForGM = DirectCast(selectedItem, SelectivityItemDevice)
                    DirectCast(selectedItem, SelectivityItemDevice).GM.SetGpoint()
                    PdViewer1.CurveViewer1.GM = DirectCast(selectedItem, SelectivityItemDevice).GM
                    PdViewer1.ToolStripDropGM.Enabled = True
                Else
                    PdViewer1.CurveViewer1.GM = Nothing
                    PdViewer1.ToolStripDropGM.Enabled = False
                End If

                ' Mark holders are created on first use for both the item and the study, so
                ' SetMarks never receives Nothing.
                If selectedItem.SelMarks Is Nothing Then selectedItem.SelMarks = New SelectivityMarks
                If active.SelMarks Is Nothing Then active.SelMarks = New SelectivityMarks
                PdViewer1.CurveViewer1.SetMarks(selectedItem.SelMarks, active.SelMarks)

                ' Redraw is suppressed while all curve instances load, and the previous flag is
                ' restored rather than forced to False, so an outer caller's suppression survives.
                Dim lastDisableRedraw = PdViewer1.CurveViewer1.ActiveDoc.DisableRedraw
                PdViewer1.CurveViewer1.ActiveDoc.DisableRedraw = True
                Try
                    Me.PdViewer1.CurveViewer1.SetActiveCurveInstances(0) 'load all curve instances
                Finally
                    PdViewer1.CurveViewer1.ActiveDoc.DisableRedraw = lastDisableRedraw
                End Try
                Me.PdViewer1.CurveViewer1.RefreshVisibilities(PdViewer1.ToolStripComboBoxCurves.SelectedIndex, True) ' Forces visibility according to the selected set type (published, modified etc)

                ' Makes the selected item's curve the active one after all instances are loaded.
                Me.PdViewer1.CurveViewer1.setActiveCurveInstance(selectedItem)

                Me.PdViewer1.CurveViewer1.FitNewStudyFrame()
            End If
        End If
    End Sub

    ''' <summary>Checks the load's overload relay against the motor start and the
    '''   upstream devices.</summary>
    Private Function CheckOverload(active As SelectivityStudy, load As SelectivityItemInrushCurve, overload As TimeAmparesCurve, ByRef nearest As SelectivityItemDevice) As TimeAmparesCurve
        nearest = Nothing
        Dim copyOverload As TimeAmparesCurve = overload
        Dim upstream_overloads As New List(Of TimeAmparesCurve)
        ' Walks upward from the item just above the load to index 0, collecting eligible device
        ' curves nearest first. A load missing from the study gives a start of -2 and no
        ' iterations.
        For i = active.SelectivityItems.IndexOf(load) - 1 To 0 Step -1
            Dim dev As SelectivityItemDevice = TryCast(active.SelectivityItems(i), SelectivityItemDevice)
            If dev Is Nothing OrElse dev.Exclude OrElse TypeOf dev Is SelectivityItemDeviceRCDAdj OrElse dev.DeviceIn Is Nothing Then Continue For
            ' The first eligible device met is the nearest one, passed back through ByRef for the
            ' band's origin.
            If nearest Is Nothing Then nearest = dev
            Dim settings = If(dev.Settings Is Nothing, Nothing, DeviceIn.CopySettings(dev.DeviceIn, dev.Settings, False))
            Dim ct = If(dev.CTRatio = 0, 1, dev.CTRatio)
            upstream_overloads.Add(New TimeAmparesCurve(dev.DeviceIn, settings, 0, dev.Parallel * dev.Derating * ct, False, If(dev.VoltageStep <= 0, 1, dev.VoltageStep), Nothing, False))
        Next

        If upstream_overloads.Count > 0 Then
            ' The relay curve is cut where the nearest upstream device takes over; with no
            ' upstream device the uncut curve is checked and returned.
            overload = OverloadRelayCurve.CutAtTakeover(overload, upstream_overloads(0))
        End If

        ' Start-up and inter-relay coordination verdicts on the (cut) copy
        Dim sentences As New List(Of String)
        Dim fails As Boolean = False
        ' Compares against the viewer's MotorCurve, which RefreshLoadCurve must set before calling
        ' here.
        If OverloadRelayCurve.StartsWithoutTripping(overload, PdViewer1.CurveViewer1.MotorCurve) Then
            sentences.Add("The relay does not trip while the motor starts.")
        Else
            sentences.Add("The relay may trip while the motor starts.")
            fails = True
        End If
        Dim overshoot As Double
        ' The inter-relay check runs only with at least two upstream devices, against the second
        ' one; UpstreamClear fills overshoot for the warning text.
        If upstream_overloads.Count > 1 Then
            If OverloadRelayCurve.UpstreamClear(overload, upstream_overloads(1), overshoot) Then
                sentences.Add("The upstream device leaves overloads to the relay.")
            Else
                sentences.Add(OverloadRelayCurve.UpstreamWarningText(overshoot) & ".")
                fails = True
            End If
        End If
        ' The verdicts join with spaces into the load's OverloadCheck; a failure also tags the
        ' curve's description so the chart label shows it.
        load.SetOverloadCheck(String.Join(" ", sentences))
        If fails Then
            overload.Description &= " - check failed (the Load's OverloadCheck)"
        End If
        Return overload
    End Function

    ''' <summary>
    ''' Sets the viewer to standalone manual mode and fills the combo box; selecting index 0 fires
    ''' SelectedIndexChanged, which populates the first study.
    ''' </summary>
    Private Sub ManualSelectivityStudy_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        PdViewer1.CurveViewer1.StandAlone = True
        PdViewer1.initSchema(_main, InitVariables.ProdectiveDeviceSelector)
        Me.PdViewer1.InitDevs(Nothing)
        PdViewer1.CurveViewer1.ManualSelectivity = True
        If _ProjectData.SelectivityStudies IsNot Nothing Then
            For Each v In _ProjectData.SelectivityStudies
                ToolStripComboBoxActiveStudy.Items.Add(v)
            Next
            If ToolStripComboBoxActiveStudy.Items.Count > 0 Then ToolStripComboBoxActiveStudy.SelectedIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' Moves the selected item up one place. index &gt; 1 keeps the grid at 0 and the item below it
    ''' in place, and the swap happens only between neighbours with equal upstream and downstream
    ''' voltage types, so no item crosses a transformer.
    ''' </summary>
    Private Sub ToolStripButtonMoveUp_Click(sender As Object, e As EventArgs) Handles ToolStripButtonMoveUp.Click
        Dim active As SelectivityStudy = ToolStripComboBoxActiveStudy.SelectedItem
        If active IsNot Nothing Then
            Dim selectedItem As SelectivityItem = ListBoxControl1.SelectedItem
            If selectedItem IsNot Nothing AndAlso Not TypeOf selectedItem Is SelectivityItemInrushCurve Then
                Dim index = ListBoxControl1.Items.IndexOf(selectedItem)
                If index > 1 Then
                    Dim prevItem As SelectivityItem = ListBoxControl1.Items(index - 1)
                    If prevItem.VoltageTypeUp = selectedItem.VoltageTypeUp AndAlso selectedItem.VoltageTypeDown = prevItem.VoltageTypeDown Then
                        ListBoxControl1.Items.Remove(selectedItem)
                        ListBoxControl1.Items.Insert(index - 1, selectedItem)
                        active.SelectivityItems.Remove(selectedItem)
                        active.SelectivityItems.Insert(index - 1, selectedItem)
                        ' The new selection fires SelectedIndexChanged, which redraws the chart in
                        ' the new order.
                        ListBoxControl1.SelectedIndex = index - 1
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Moves the selected item down one place under the same voltage-type rule, never for the grid
    ''' or load and never past the load, so the load stays last.
    ''' </summary>
    Private Sub ToolStripButtonMoveDown_Click(sender As Object, e As EventArgs) Handles ToolStripButtonMoveDown.Click
        Dim active As SelectivityStudy = ToolStripComboBoxActiveStudy.SelectedItem
        If active IsNot Nothing Then
            Dim selectedItem As SelectivityItem = ListBoxControl1.SelectedItem
            If selectedItem IsNot Nothing AndAlso Not TypeOf selectedItem Is SelectivityItemInrushCurve AndAlso Not TypeOf selectedItem Is SelectivityItemGrid Then
                Dim index = ListBoxControl1.Items.IndexOf(selectedItem)
                If index < ListBoxControl1.Items.Count - 1 Then
                    Dim nextItem As SelectivityItem = ListBoxControl1.Items(index + 1)
                    If Not TypeOf nextItem Is SelectivityItemInrushCurve Then
                        If nextItem.VoltageTypeUp = selectedItem.VoltageTypeUp AndAlso selectedItem.VoltageTypeDown = nextItem.VoltageTypeDown Then
                            ListBoxControl1.Items.Remove(selectedItem)
                            ListBoxControl1.Items.Insert(index + 1, selectedItem)
                            active.SelectivityItems.Remove(selectedItem)
                            active.SelectivityItems.Insert(index + 1, selectedItem)
                            ListBoxControl1.SelectedIndex = index + 1
                        End If
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Any property edit redraws the chart while both a study and an item are selected.
    ''' </summary>
    Private Sub PropertyGrid1_PropertyValueChanged(s As Object, e As PropertyValueChangedEventArgs) Handles PropertyGrid1.PropertyValueChanged
        If TryCast(ToolStripComboBoxActiveStudy.SelectedItem, SelectivityStudy) IsNot Nothing AndAlso TryCast(ListBoxControl1.SelectedItem, SelectivityItem) IsNot Nothing Then
            RefreshViewer()
        End If
    End Sub

    Private Sub ToolStripButtonDeleteStudy_Click(sender As Object, e As EventArgs)
    End Sub

    ''' <summary>
    ''' Edits the active study's metadata and frame, or deletes the study when the dialog's Del flag
    ''' is set.
    ''' </summary>
    Private Sub ToolStripButtonOptions_Click(sender As Object, e As EventArgs) Handles ToolStripButtonOptions.Click
        Dim active = TryCast(ToolStripComboBoxActiveStudy.SelectedItem, SelectivityStudy)
        If active IsNot Nothing Then
            Using dg As New ManualSelectivityStudyOptions
            dg.TextBoxDate.Text = active.StudyDate
            dg.TextBoxNotes.Text = active.Notes
            dg.TextBoxStudy.Text = active.Description
            dg.TextBoxEngineer.Text = active.Engineer
            dg.TextBoxProject.Text = active.Project
            dg.LoadFrame(active, _main)
            If dg.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                ' Deletion removes the study from the combo and the project, selects the first
                ' remaining one, and calls populateStudy directly so the list is cleared or
                ' reloaded even when no study is left.
                If dg.Del Then
                    If MessageBox.Show("Please confirm! This action cannot be undone!", "Remove selectivity study", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.OK Then
                        ToolStripComboBoxActiveStudy.Items.Remove(active)
                        _ProjectData.SelectivityStudies.Remove(active)
                        If ToolStripComboBoxActiveStudy.Items.Count > 0 Then
                            ToolStripComboBoxActiveStudy.SelectedIndex = 0
                        End If
                        populateStudy()
                    End If
                Else
                    ' Removing and reinserting at the same index makes the combo show the edited
                    ' entry again; the flag stops the resulting selection changes from reloading
                    ' the list.
                    Me._skip_active_update = True : ToolStripComboBoxActiveStudy.BeginUpdate()
                    active.StudyDate = dg.TextBoxDate.Text
                    active.Notes = dg.TextBoxNotes.Text
                    active.Description = dg.TextBoxStudy.Text
                    active.Engineer = dg.TextBoxEngineer.Text
                    active.Project = dg.TextBoxProject.Text
                    Dim i = ToolStripComboBoxActiveStudy.Items.IndexOf(active)
                    ToolStripComboBoxActiveStudy.Items.Remove(active)
                    ToolStripComboBoxActiveStudy.Items.Insert(i, active)
                    ToolStripComboBoxActiveStudy.SelectedIndex = i
                    ToolStripComboBoxActiveStudy.EndUpdate() : Me._skip_active_update = False
                    dg.SaveFrame(active)
                    ' The saved frame settings take effect through a one-off frame rebuild in the
                    ' following RefreshViewer.
                    _rebuild_frame = True
                    _main.isSave = "*"
                    Me.RefreshViewer()
                End If
            End If
            End Using

        End If
    End Sub

    ''' <summary>
    ''' Drops the references to the main form and project when the form closes; the other Closing
    ''' handlers detach the chart events.
    ''' </summary>
    Private Sub ManualSelectivityStudy_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        _main = Nothing
        Me._ProjectData = Nothing
    End Sub

    ''' <summary>
    ''' Creates a study seeded with an HV grid and selects it, which populates the list. Names
    ''' number by count, so with two studies the new one is "Selectivity Study 3".
    ''' </summary>
    Private Sub HVGridToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HVGridToolStripMenuItem.Click
        If _ProjectData.SelectivityStudies Is Nothing Then _ProjectData.SelectivityStudies = New List(Of SelectivityStudy)
        _ProjectData.SelectivityStudies.Add(SelectivityStudy.getDefault("Selectivity Study " & _ProjectData.SelectivityStudies.Count + 1, SelectivityItemGrid.EnumGridType.HVGrid))
        ToolStripComboBoxActiveStudy.Items.Add(_ProjectData.SelectivityStudies(_ProjectData.SelectivityStudies.Count - 1))
        ToolStripComboBoxActiveStudy.SelectedIndex = ToolStripComboBoxActiveStudy.Items.Count - 1
    End Sub

    ''' <summary>
    ''' Same as above, seeded with an LV generator grid.
    ''' </summary>
    Private Sub LVGeneratorToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles LVGeneratorToolStripMenuItem.Click
        If _ProjectData.SelectivityStudies Is Nothing Then _ProjectData.SelectivityStudies = New List(Of SelectivityStudy)
        _ProjectData.SelectivityStudies.Add(SelectivityStudy.getDefault("Selectivity Study " & _ProjectData.SelectivityStudies.Count + 1, SelectivityItemGrid.EnumGridType.LVGenerator))
        ToolStripComboBoxActiveStudy.Items.Add(_ProjectData.SelectivityStudies(_ProjectData.SelectivityStudies.Count - 1))
        ToolStripComboBoxActiveStudy.SelectedIndex = ToolStripComboBoxActiveStudy.Items.Count - 1
    End Sub

    ''' <summary>
    ''' Same as above, seeded with an LV supply grid.
    ''' </summary>
    Private Sub LVSupplyToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles LVSupplyToolStripMenuItem.Click
        If _ProjectData.SelectivityStudies Is Nothing Then _ProjectData.SelectivityStudies = New List(Of SelectivityStudy)
        _ProjectData.SelectivityStudies.Add(SelectivityStudy.getDefault("Selectivity Study " & _ProjectData.SelectivityStudies.Count + 1, SelectivityItemGrid.EnumGridType.LVSupply))
        ToolStripComboBoxActiveStudy.Items.Add(_ProjectData.SelectivityStudies(_ProjectData.SelectivityStudies.Count - 1))
        ToolStripComboBoxActiveStudy.SelectedIndex = ToolStripComboBoxActiveStudy.Items.Count - 1
    End Sub

    ''' <summary>
    ''' Replaces the active study's items with those along the path from the main tree's selected
    ''' node up to the root. Each node's items are inserted at the front in turn, so the final list
    ''' runs from the root down, each node's own list reversed: an element's [load, RCD, CPD]
    ''' becomes CPD, RCD, load, leaving the load last.
    ''' </summary>
    Private Sub ToolStripButtonAddFromProject_Click(sender As Object, e As EventArgs) Handles ToolStripButtonAddFromProject.Click
        If MessageBox.Show("Please confirm, this action will remove any existing devices", "Message", MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.OK AndAlso _main.TreeView1.SelectedNode IsNot Nothing Then
            Dim items As New List(Of SelectivityItem)
            Dim active As SelectivityStudy = ToolStripComboBoxActiveStudy.SelectedItem
            Dim selectedNode As Tree.TreeNode = Me._main.TreeView1.SelectedNode

            Dim supply As supply = Nothing
            Do Until selectedNode Is Nothing

                For Each v In getSelectivityItemsFromTreeNode(selectedNode)
                    items.Insert(0, v)
                Next
                ' Supply is overwritten at each Supply node met while walking up, so the one
                ' closest to the root is kept.
                If selectedNode.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.Supply Then
                    supply = selectedNode
                End If
                selectedNode = selectedNode.Parent
            Loop

            ' Starts from the current grid at index 0, which populateStudy keeps there.
            Dim grid As SelectivityItemGrid = ListBoxControl1.Items(0)

            If supply IsNot Nothing Then
                ' Supply method 5 makes an LV generator grid and 3 an LV supply grid; single-phase
                ' (type 1) uses the phase voltage, and the rating in kVA becomes MVA (500 kVA
                ' gives 0.5).
                If supply.VELROTEC_supply_method_index = 5 Then
                    grid = SelectivityItemGrid.getDefault(SelectivityItemGrid.EnumGridType.LVGenerator)
                    grid.Voltage = If(supply.type = 1, supply.VoltsPhase, supply.get3phVFrom1phV)
                    grid.MVA = supply.TransformerKVA / 1000
                    grid.Description = supply.Text
                ElseIf supply.VELROTEC_supply_method_index = 3 Then
                    grid = SelectivityItemGrid.getDefault(SelectivityItemGrid.EnumGridType.LVSupply)
                    grid.Voltage = If(supply.type = 1, supply.VoltsPhase, supply.get3phVFrom1phV)
                    grid.MVA = supply.TransformerKVA / 1000
                    grid.Description = supply.Text
                Else
                    ' Any other method keeps or makes an HV grid from the primary side; 11 kV
                    ' gives Voltage 11000 and the description "Grid 11kV".
                    If grid.GridType <> SelectivityItemGrid.EnumGridType.HVGrid Then
                        grid = SelectivityItemGrid.getDefault(SelectivityItemGrid.EnumGridType.HVGrid)
                    End If

                    grid.MVA = supply.PrimaryMVA
                    grid.Voltage = supply.PrimaryVoltage * 1000
                    grid.Description = "Grid " & supply.PrimaryVoltage & "kV"
                End If
            End If
            ' The grid goes first and the new list replaces the study's; populateStudy then
            ' reloads the list and chart.
            items.Insert(0, grid)
            If items.Count > 0 Then
                active.SelectivityItems = items
                populateStudy()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Converts one tree node into study items in fixed order. A DB gives its transformer, incomer
    ''' RCD and incomer SC; an element gives its load; both then add their own RCD and CPD. A Supply
    ''' gives its EAC protection, then for method 4 an HV/LV transformer and its HV protection.
    ''' Other node types give an empty list.
    ''' </summary>
    Public Function getSelectivityItemsFromTreeNode(t As Tree.TreeNode) As List(Of SelectivityItem)
        Dim ssis As New List(Of SelectivityItem)
        If t.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.Element OrElse t.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.DB Then
            ' DB nodes are also read as elements, so the RCD and CPD checks below apply to them as
            ' well.
            Dim e As element = t
            If t.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.DB Then
                Dim db As DB = t
                'Transformer
                If db.IsTransformerAC Then
                    Dim tx As SelectivityItemTransformer = SelectivityItemTransformer.getDefault(SelectivityItemTransformer.EnumTxType.LVLV)
                    ' Single-phase uses the phase voltage. Otherwise the three-phase voltage comes
                    ' from the phase voltage, with connection 0 treated as Star and any other value
                    ' as Delta.
                    tx.SecondaryVolts = If(e.type = 1, db.TransformerVoltsPhase, Electrical2OMeditionFunctions.get3PhVoltsFrom1Ph(db.TransformerVoltsPhase, If(db._TransformerConnection = 0, supply.EnumSupplyConnection.Star, supply.EnumSupplyConnection.Delta)))
                    tx.RatingKVA = db._TransformerKVA
                    tx.SinglePhase = (e.type = 1)
                    tx.InrushDuration = db._TransformerInrushDuration
                    tx.InrushMultiplier = db._TransformerInrush
                    tx.Description = db.Description
                    ssis.Add(tx)
                End If
                'RCD
                If db.useIncomerEarth Then
                    ' An adjustable RCD carries its rating, IDn and trip time; a fixed RCD carries
                    ' only its device id.
                    If db.DeviceInIncomerRCD.RCD_Adjustable Then
                        Dim item As SelectivityItemDeviceRCDAdj = SelectivityItemDeviceRCDAdj.getDefault(False)
                        item.DeviceId = db.DeviceInIncomerRCD.Id
                        item.Rating = db.IncomerInn_RCD
                        item.IDn = db.IncomerIDn_RCD
                        item.TripTime = db.IncomerRCDAdjustableSec
                        ssis.Add(item)
                    Else
                        Dim item As SelectivityItemDevice = SelectivityItemDevice.getDefault(False)
                        item.DeviceId = db.DeviceInIncomerRCD.Id
                        ssis.Add(item)
                    End If

                End If
                'SC
                If db.useIncomerSC Then
                    Dim item As SelectivityItemDevice = SelectivityItemDevice.getDefault(False)
                    item.DeviceId = db.DeviceInIncomerSC.Id
                    ' The incomer's settings are copied onto the item with the True flag of
                    ' CopySettings, unlike the False used when building curves.
                    item.Settings = DeviceIn.CopySettings(db.DeviceInIncomerSC, db.DeviceSettingsIncomer, True)
                    ssis.Add(item)
                End If
            Else
                Dim load As SelectivityItemInrushCurve = SelectivityItemInrushCurve.getDefault()
                load.Description = e.Description
                load.InputAmps = e.Ib
                load.Type = FinalCircuits.FinalCircuitType.EnumMotorTypes.STDLoad
                ' Motors, or elements with LEDSC set, get their starting multiplier and duration;
                ' other loads get multiplier 1, with no start surge.
                If e.TypeElement.IsMotor OrElse e.LEDSC Then
                    load.CurrentMultipier = e.MotorStartingCurrentM
                    load.Duration = e.MotorStartingCurentDuration
                Else
                    load.CurrentMultipier = 1
                End If
                If e.TypeElement.IsMotor Then
                    ' The motor type text maps to the matching start type; unrecognised text
                    ' leaves STDLoad.
                    If e._MotorType = "Direct On Line" Then
                        load.Type = FinalCircuits.FinalCircuitType.EnumMotorTypes.DirectOnLine
                    ElseIf e._MotorType = "Soft Start" Then
                        load.Type = FinalCircuits.FinalCircuitType.EnumMotorTypes.SoftStart
                    ElseIf e._MotorType = "Auto Transformer" Then
                        load.Type = FinalCircuits.FinalCircuitType.EnumMotorTypes.AutoTransformer
                    ElseIf e._MotorType = "Star Delta" Then
                        load.Type = FinalCircuits.FinalCircuitType.EnumMotorTypes.StarDelta
                    ElseIf e._MotorType = "VSD" Then
                        load.Type = FinalCircuits.FinalCircuitType.EnumMotorTypes.VSD
                    End If
                    ' The asymmetry factor is kept at 1 or above.
                    load.AsymFactor = Math.Max(1, e.MotorAF)
                End If

                ' The overload setting defaults to Ib. With a motor overload curve it becomes the
                ' starter rating, times √3 for delta: 10 A in delta gives 17.32 A.
                load.OverloadSetting = e.Ib
                If e.getMotorOverloadCurve(Nothing, Nothing, Nothing) IsNot Nothing Then
                    load.OverloadSetting = Math.Round(e.MotorStarterRating * If(e.IsMotorDeltaConnection(), Math.Sqrt(3), 1), 2)
                    load.OverloadClass = e.MotorOverloadClass
                End If
                ssis.Add(load)
            End If
            ' RCD
            If e.use_rcd Then
                If e.DeviceInRCD.RCD_Adjustable Then
                    Dim item As SelectivityItemDeviceRCDAdj = SelectivityItemDeviceRCDAdj.getDefault(False)
                    item.DeviceId = e.DeviceInRCD.Id
                    item.Rating = e.Inn_RCD
                    item.IDn = e.IDn_RCD
                    item.TripTime = e.RCDAdjustableSec
                    ssis.Add(item)
                Else
                    Dim item As SelectivityItemDevice = SelectivityItemDevice.getDefault(False)
                    item.DeviceId = e.DeviceInRCD.Id
                    ssis.Add(item)
                End If
            End If
            'SC
            If e.useCPD Then
                Dim item As SelectivityItemDevice = SelectivityItemDevice.getDefault(False)
                item.DeviceId = e.DeviceInSC.Id
                item.Settings = DeviceIn.CopySettings(e.DeviceInSC, e.DeviceSettings, True)
                ssis.Add(item)
            End If
        ElseIf t.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.Supply Then
            Dim s As supply = t
            If s.UseEACProtection Then
                Dim item As SelectivityItemDevice = SelectivityItemDevice.getDefault(False)
                item.DeviceId = s.EACProtectionID
                item.Settings = DeviceIn.CopySettings(s.EACProtectionDeviceIn, s.EACdeviceSettings, True)
                ssis.Add(item)
            End If
            ' Method 4 supplies through an HV/LV transformer; its HV protection follows it in the
            ' node's list.
            If s.VELROTEC_supply_method_index = 4 Then
                Dim tx As SelectivityItemTransformer = SelectivityItemTransformer.getDefault(SelectivityItemTransformer.EnumTxType.HVLV)
                tx.SecondaryVolts = If(s.type = 1, s.VoltsPhase, s.get3phVFrom1phV())
                tx.RatingKVA = s.TransformerKVA
                tx.SinglePhase = (s.type = 1)
                tx.InrushDuration = s.InrushDuration
                tx.InrushMultiplier = s.InrushMult
                tx.Description = s.Text
                ssis.Add(tx)
                If s.UseHVProtection Then
                    Dim item As SelectivityItemDevice = SelectivityItemDevice.getDefault(False)
                    item.DeviceId = s.HVProtectionID
                    item.Settings = DeviceIn.CopySettings(s.HVProtectionDeviceIn, s.HVdeviceSettings, True)
                    ssis.Add(item)
                End If
            End If
        End If
        Return ssis
    End Function


    ''' <summary>
    ''' Called by the sequence dialog: a chosen device plots its own fault current and is
    ''' highlighted as an overcurrent device; with none, the passed fault value is plotted.
    ''' </summary>
    Public Sub OnDeviceSequenceSelection(item As SelectivityItemDevice, fault As Double)
        If item IsNot Nothing Then
            PdViewer1.CurveViewer1.plotFault(item.Fault)
            PdViewer1.CurveViewer1.HilightDevice(item, CurveViewer.CurveInstance.EnumDeviceInOrigin.Overcurrent)
        Else
            PdViewer1.CurveViewer1.plotFault(fault)
        End If
    End Sub
    ''' <summary>
    ''' Collects the devices from the selected one up to the top, nearest first, plots the selected
    ''' device's fault, and shows the sequence dialog modally. Afterwards it detaches the handler,
    ''' disposes the dialog and plots -1.
    ''' </summary>
    Private Sub ToolStripButtonDeviceSequence_Click(sender As Object, e As EventArgs) Handles ToolStripButtonDeviceSequence.Click
        If TypeOf (ListBoxControl1.SelectedItem) Is SelectivityItemDevice Then
            Dim devices As New List(Of SelectivityItemDevice)
            For i = ListBoxControl1.SelectedIndex To 0 Step -1
                If TypeOf (ListBoxControl1.Items(i)) Is SelectivityItemDevice Then
                    devices.Add(ListBoxControl1.Items(i))
                End If
            Next
            Dim diagram As New DevicesSequence
            AddHandler diagram.OnSelectItem, AddressOf OnDeviceSequenceSelection
            diagram.SelectivityDevices = devices
            If devices.Count > 0 Then


                PdViewer1.CurveViewer1.plotFault(devices.Item(0).Fault)
                diagram.ShowDialog(Me)
                RemoveHandler diagram.OnSelectItem, AddressOf OnDeviceSequenceSelection
                diagram.Dispose()
                PdViewer1.CurveViewer1.plotFault(-1)
            Else
                MessageBox.Show("No items found for this action", "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        Else
            MessageBox.Show("Please select a protective device", "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub
End Class
