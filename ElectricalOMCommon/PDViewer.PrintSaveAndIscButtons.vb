' Handles the toolbar of the protective-device curve viewer: printing the study as a merged PDF,
' saving, toggling setting grips and marker lines, zooming and panning, and switching the study
' type. Most handlers work on CurveViewer1's active document and its CurveInstances, setting each
' vdFigure's visibility and then calling Update or Redraw so the drawing shows the change. The
' isLoad flag keeps toggles that fire during setup from touching figures. The study type combo
' uses index 0 for time-amps curves, 1 for let-through and 2 for current limiting. Printing hides
' grips by unchecking the grips button, which runs that button's CheckedChanged handler.
Imports ElectricalOMCommon
Imports DevExpress.XtraReports.UI
Imports MiviTro.Actions
Imports MiviTro.Professional.ActionCollection
Imports MiviTro.Professional.vdActionUtility
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdPrimaries

Namespace Global.ElectricalOMCommon
Partial Public Class PDViewer
    Inherits System.Windows.Forms.UserControl



#Region "Validation"
    ''' <summary>
    ''' Checks if the study type at the given index has any curves to display.
    ''' </summary>
    Private Function StudyTypeHasCurves(index As Integer) As Boolean
        ' Index 0 always counts as having curves. Index 1 needs a device with LetThroughPoints and
        ' index 2 a device with CurrentLimitingPoints; the first such curve returns True. Any
        ' other index returns False, and curves without a DeviceIn are ignored.
        If index = 0 Then Return True
        For Each curve In Me.CurveViewer1.CurveInstances
            If curve.DeviceIn Is Nothing Then Continue For
            If index = 1 AndAlso curve.DeviceIn.LetThroughPoints.Count > 0 Then Return True
            If index = 2 AndAlso curve.DeviceIn.CurrentLimitingPoints.Count > 0 Then Return True
        Next
        Return False
    End Function
#End Region

    ''' <summary>
    ''' Bound to CheckedChanged despite its name, so it runs whenever Checked changes, including
    ''' when the print handler sets it in code. Grips are only touched for study type 0, but the
    ''' document is updated and redrawn for any type once loaded and not shown from a report.
    ''' </summary>
    Public Sub ToolStripButtonSettingGripsVisible_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonSettingGripsVisible.CheckedChanged
        If Me.isLoad = True AndAlso CurveViewer1.FromReport = False Then
            If ToolStripComboBoxStudyType.SelectedIndex = 0 Then
                For Each dev As CurveViewer.CurveInstance In Me.CurveViewer1.CurveInstances
                    If dev.DeviceSettings IsNot Nothing Then
                        For Each devset As DeviceIn.DeviceSettingContainer In dev.DeviceSettings
                            ' Only enabled settings whose selected item has a grip figure in
                            ' dic_setting are changed, so a missing key is skipped rather than
                            ' raising.
                            If devset.SettingsEnabled AndAlso dev.dic_setting.ContainsKey(devset.Selected) Then
                                If Me.ToolStripButtonSettingGripsVisible.Checked = True Then
                                    CType(dev.dic_setting(devset.Selected), vdFigure).visibility = vdFigure.VisibilityEnum.Visible
                                Else
                                    CType(dev.dic_setting(devset.Selected), vdFigure).visibility = vdFigure.VisibilityEnum.Invisible
                                End If
                                ' The figure must be updated after its visibility changes or the
                                ' drawing keeps the old state.
                                CType(dev.dic_setting(devset.Selected), vdFigure).Update()
                            End If
                        Next
                        ' Showing the grips also re-syncs the axis point from the current device
                        ' settings; hiding them leaves it unchanged.
                        If Me.ToolStripButtonSettingGripsVisible.Checked = True Then
                            dev.SetAxisPointFromDeviceSettings()
                        End If
                    End If
                Next
            End If
            CurveViewer1.ActiveDoc.Update()
            CurveViewer1.ActiveDoc.Redraw(False)
        End If
    End Sub

    ''' <summary>
    ''' Needs _main for the report directory settings and allowprint; without it the click does
    ''' nothing.
    ''' </summary>
    Private Sub ToolStripButtonPrint_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles ToolStripButtonPrint.Click
        If _main IsNot Nothing Then
            Cursor = Cursors.WaitCursor
            ' Grips are hidden while the two PDFs are generated so they are not drawn into the
            ' output, then restored. Unchecking runs the grips CheckedChanged handler, which does
            ' the actual hiding.
            Dim oldsetting = ToolStripButtonSettingGripsVisible.Checked
            ToolStripButtonSettingGripsVisible.Checked = False
            Dim rv As New ReportViewerPdf
            rv._allowprint = _main.Reportview1.allowprint
            ' A GUID file name gives each print its own output file in the reporting directory.
            Dim pdfoutput As String = Directories.Dir.Reporting.ToString & Functions.getGUID(False) & ".pdf"
            Dim listPdf As New List(Of String)
            ' The list order sets the page order of the merged file: the curve drawing first, then
            ' the details.
            listPdf.Add(getCurvePdf())
            listPdf.Add(getCurvesDetailsPdf())
            ToolStripButtonSettingGripsVisible.Checked = oldsetting
            rv.reportFile = pdfFunctions.CreateMergedPDF(pdfoutput, listPdf, _main.Reportview1.allowprint, False)
            Cursor = Cursors.Default
            ' Shown modally, so Dispose runs only after the viewer closes. The cursor is reset
            ' before the dialog opens.
            rv.ShowDialog(Me)
            rv.Dispose()
        End If
    End Sub
    ''' <summary>
    ''' Prints straight to a chosen printer in one job: the drawing model first, then a generated
    ''' "Settings" layout listing each device's settings.
    ''' </summary>
    Private Sub ToolStripButtonPrint_Click_obs(ByVal sender As System.Object, ByVal e As EventArgs)
        Dim dlg As New PrintDialog
        dlg.PrinterSettings.DefaultPageSettings.Landscape = True
        If dlg.ShowDialog() = DialogResult.OK Then
            ' Only printing properties are exported unless SpacialTextPdf is set, in which case
            ' all properties are.
            Me.CurveViewer1.ActiveDoc.FileProperties.PDFExportProperties = vdFileProperties.PDFExportPropertiesFlags.printingPropertiesOnly
            If GlobalData.SpacialTextPdf = True Then
                Me.CurveViewer1.ActiveDoc.FileProperties.PDFExportProperties = vdFileProperties.PDFExportPropertiesFlags.AllProperties
            End If
            Dim old_pres = Me.CurveViewer1.ActiveDoc.FileProperties.DoublePrecision
            Me.CurveViewer1.ActiveDoc.FileProperties.DoublePrecision = 3
            ' dic_setting is indexed directly here, so every selected setting of a curve must have
            ' a grip entry, or the lookup throws.
            For Each curve In Me.CurveViewer1.CurveInstances
                If curve.DeviceSettings IsNot Nothing Then
                    For Each devset As DeviceIn.DeviceSettingContainer In curve.DeviceSettings
                        CType(curve.dic_setting(devset.Selected), vdFigure).visibility = vdFigure.VisibilityEnum.Invisible
                        CType(curve.dic_setting(devset.Selected), vdFigure).Update()
                    Next
                End If
            Next

            Dim pr As New vdPrint
            pr.SetUnRegisterDocument(Me.CurveViewer1.ActiveDoc)
            ' The print document comes from the vdPrint object's properties, and the dialog's
            ' printer settings are then copied back into those properties.
            Dim prDoc As Printing.PrintDocument = pr.UpdatePrinterFromProperties
            Dim prE As New Printing.PrintEventArgs
            prDoc.PrinterSettings = dlg.PrinterSettings
            prDoc.DocumentName = Functions.TempDirectory() & "DSCS_" & Functions.getGUID(False) & ".pdf"
            pr.UpdatePropertiesFromPrinter(prDoc)
            ' OnStartPrint is called by hand so both PrintOut calls below fall inside one print
            ' job, which ends at OnEndPrint.
            prDoc.PrintController.OnStartPrint(prDoc, prE)
            pr.SetLayout(Me.CurveViewer1.ActiveDoc.Model)
            pr.CenterDrawingToPaper()
            pr.PrintOut()
            ' Existing layouts are removed so that the new "Settings" layout is the only one.
            Me.CurveViewer1.ActiveDoc.LayOuts.RemoveAll()
            Dim lay = New vdLayout(Me.CurveViewer1.ActiveDoc, "Settings")
            Dim settings_print As String = "Device Settings:" & vbNewLine & "__________________" & vbNewLine & vbNewLine
            Dim length As Integer = 0

            ' For each curve with settings, writes a header with the 1-based index, manufacturer
            ' and type, then family, rating and set Ir. Each setting follows on one line,
            ' separated by two spaces. Two line breaks are added for every curve, including curves
            ' without settings.
            For Each curve In Me.CurveViewer1.CurveInstances
                If curve.DeviceSettings IsNot Nothing AndAlso curve.DeviceSettings.Count > 0 Then
                    ' length counts only curves that have settings and drives the text height
                    ' below.
                    length += 1
                    settings_print &= curve.Index + 1 & ". " & curve.DeviceIn.DeviceFamelyParent.DeviceType.DeviceFamelyManufacure.Name & " | " & curve.DeviceIn.DeviceFamelyParent.DeviceType.Name & vbNewLine
                    settings_print &= curve.DeviceIn.DeviceFamelyParent.Name & " | In = " & curve.DeviceIn.Rating & "A (Set to Ir = " & curve.DeviceIn.getIr(curve.DeviceSettings, False, False) & "A)" & vbNewLine
                    For Each devset As DeviceIn.DeviceSettingContainer In curve.DeviceSettings

                        ' Characteristic settings print both the label and the value of the
                        ' selected index; other settings print the label only.
                        If devset.IsCharacteristic Then
                            settings_print &= "Characteristic:" & devset.Selected.GetLabel(devset.Selected.SelectedSettingIndex, curve.DeviceSettings) & " | " & devset.Name & ":" & devset.Selected.GetValue(devset.Selected.SelectedSettingIndex) & "  "
                        Else
                            settings_print &= devset.Name & ":" & devset.Selected.GetLabel(devset.Selected.SelectedSettingIndex, curve.DeviceSettings) & "  "
                        End If
                        Dim ltText As String = DeviceIn.LTCurveText(devset)
                        ' Let-through curve text and the I2t flag are appended only when present;
                        ' I2t is reported when the selected item has a positive I2T.
                        If ltText <> "" Then settings_print &= ltText & "  "
                        If devset.Selected.I2T > 0 Then settings_print &= "I2t Enabled: " & Functions.BoolToYesNo(devset.Selected.I2tEnabled) & "  "
                    Next
                End If
                settings_print &= vbNewLine & vbNewLine
            Next
            ' Text height is 2.0 for fewer than 7 listed devices, otherwise 15 / length, e.g. 10
            ' devices give 1.5. At exactly 7 it is 15 / 7 ≈ 2.14, slightly above 2.0.
            Dim ht As Double = 2.0
            If length < 7 Then
                ht = 2.0
            Else
                ht = 15 / length
            End If
            ' The text is anchored at (2, 100), and ZoomExtents then fits the layout to the text
            ' before it is printed.
            Dim mTxt = New vdMText(Me.CurveViewer1.ActiveDoc, settings_print,
                                   New MiviTro.Geometry.gPoint(2, 100), ht)
            mTxt.PenColor.SystemColor = Color.Black
            mTxt.Update()
            lay.Entities.Add(mTxt)
            lay.ZoomExtents()
            pr.SetLayout(lay)
            pr.CenterDrawingToPaper()
            pr.PrintOut()
            prDoc.PrintController.OnEndPrint(prDoc, prE)
            ' Restores grips after printing: a grip is shown only if the grips button is checked
            ' and the grip is not in the curve's OffGrips list; all others stay hidden.
            For Each curve In Me.CurveViewer1.CurveInstances
                If curve.DeviceSettings IsNot Nothing Then
                    For Each devset As DeviceIn.DeviceSettingContainer In curve.DeviceSettings
                        If Me.ToolStripButtonSettingGripsVisible.Checked AndAlso Not curve.OffGrips.Contains(curve.dic_setting(devset.Selected)) Then
                            CType(curve.dic_setting(devset.Selected), vdFigure).visibility = vdFigure.VisibilityEnum.Visible
                        Else
                            CType(curve.dic_setting(devset.Selected), vdFigure).visibility = vdFigure.VisibilityEnum.Invisible
                        End If
                        CType(curve.dic_setting(devset.Selected), vdFigure).Update()
                    Next
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Reuses the viewer's own Insert menu action so adding a device goes through the same path as
    ''' the context menu.
    ''' </summary>
    Private Sub ToolStripButtonAdd_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles ToolStripButtonAdd.Click
        Me.CurveViewer1.InsertToolStripMenuItem.PerformClick()
    End Sub

    Private Sub CommitPendingSettingEdit()
        ' Clearing ActiveControl while the settings panel holds focus takes focus off the editing
        ' control, so its leave and validation events run and an edit in progress is applied
        ' before saving.
        If Me.PdSettings1 IsNot Nothing AndAlso PdSettings1.ContainsFocus Then ActiveControl = Nothing
    End Sub
    Public Sub ToolStripButtonSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonSave.Click
        CommitPendingSettingEdit()
        ' Nothing is saved when the viewer reports None.
        If Me.CurveViewer1.None = True Then Exit Sub
        ' The active curve is remembered before the parent saves and the study is reinitialised.
        ' It is matched afterwards by _index_sld, not by object, so the same device can be
        ' selected again.
        Dim activepdsetting As CurveViewer.CurveInstance = Nothing
        If Me.CurveViewer1.PDSettings IsNot Nothing Then
            activepdsetting = Me.CurveViewer1.PDSettings.CurveInstance
        End If
        ' A Form parent is closed with OK, leaving saving to the caller of the dialog; a Control
        ' parent is asked to Save directly.
        If TypeOf _Parent Is Form Then
            Dim f As Form = _Parent
            f.DialogResult = DialogResult.OK
            f.Close()
        ElseIf TypeOf _Parent Is Control Then
            _Parent.Save()
        End If
        ' Holds the settings panel while the study is reinitialised and the active device changes.
        ' Finally always shows it again, even if Init or the selection throws.
        Me.CurveViewer1.HoldSettingsPanel = True
        Try
            If _main IsNot Nothing Then _main.DiscriminationStudyControl1.Init()
            If activepdsetting IsNot Nothing Then
                For Each curve In Me.CurveViewer1.CurveInstances
                    If curve._index_sld = activepdsetting._index_sld Then
                        ' If the matching device is already active, it is not assigned again, so
                        ' the active-device change is skipped.
                        If Me.CurveViewer1.ActiveDevice IsNot Nothing AndAlso Me.CurveViewer1.ActiveDevice._index_sld = curve._index_sld Then
                            Exit For
                        End If
                        Me.CurveViewer1.ActiveDevice = curve
                        Exit For
                    End If
                Next
            End If
        Finally
            Me.CurveViewer1.ShowHeldSettingsPanel()
        End Try
        ' Clears the isSave marker once saving has finished.
        isSave = ""
    End Sub
    ''' <summary>
    ''' Each minimum short-circuit marker figure is set from the negated Checked state of its
    ''' button. Figures that are Nothing are skipped, so this is valid before the markers exist.
    ''' </summary>
    Public Sub SetMinIscVisibility()
        If Me.CurveViewer1.IscMin IsNot Nothing Then CType(Me.CurveViewer1.IscMin, vdFigure).visibility = Not Me.ToolStripButtonShowMinIsc.Checked
        If Me.CurveViewer1.l_min IsNot Nothing Then CType(Me.CurveViewer1.l_min, vdFigure).visibility = Not Me.ToolStripButtonShowMinIsc.Checked
        If Me.CurveViewer1.l_min_txt IsNot Nothing Then CType(Me.CurveViewer1.l_min_txt, vdFigure).visibility = Not Me.ToolStripButtonShowMinIsc.Checked
    End Sub
    ''' <summary>
    ''' The same isLoad guard as the grips toggle; Redraw(True) then repaints the changed markers.
    ''' </summary>
    Private Sub ToolStripButtonShowMinIsc_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonShowMinIsc.CheckedChanged
        If Me.isLoad = True Then
            Me.SetMinIscVisibility()
            Me.CurveViewer1.ActiveDoc.Redraw(True)
        End If
    End Sub
    ''' <summary>
    ''' Covers both the main and the incomer maximum short-circuit markers and their text.
    ''' </summary>
    Public Sub SetMaxIscVisibility()
        If Me.CurveViewer1.IscMax IsNot Nothing Then CType(Me.CurveViewer1.IscMax, vdFigure).visibility = Not Me.ToolStripButtonShowMaxIsc.Checked
        If Me.CurveViewer1.IscMaxIncomer IsNot Nothing Then CType(Me.CurveViewer1.IscMaxIncomer, vdFigure).visibility = Not Me.ToolStripButtonShowMaxIsc.Checked
        If Me.CurveViewer1.l_max IsNot Nothing Then CType(Me.CurveViewer1.l_max, vdFigure).visibility = Not Me.ToolStripButtonShowMaxIsc.Checked
        If Me.CurveViewer1.l_max_txt IsNot Nothing Then CType(Me.CurveViewer1.l_max_txt, vdFigure).visibility = Not Me.ToolStripButtonShowMaxIsc.Checked
        If Me.CurveViewer1.l_max_incomer IsNot Nothing Then CType(Me.CurveViewer1.l_max_incomer, vdFigure).visibility = Not Me.ToolStripButtonShowMaxIsc.Checked
        If Me.CurveViewer1.l_max_txt_incomer IsNot Nothing Then CType(Me.CurveViewer1.l_max_txt_incomer, vdFigure).visibility = Not Me.ToolStripButtonShowMaxIsc.Checked
    End Sub
    Private Sub ToolStripButtonShowMaxIsc_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonShowMaxIsc.CheckedChanged
        If Me.isLoad = True Then
            Me.SetMaxIscVisibility()

            Me.CurveViewer1.ActiveDoc.Redraw(True)
        End If
    End Sub

    Public Sub SetIbVisibility()
        If Me.CurveViewer1.Ib IsNot Nothing Then CType(Me.CurveViewer1.Ib, vdFigure).visibility = Not Me.ToolStripButtonShowIb.Checked
        If Me.CurveViewer1.l_ib IsNot Nothing Then CType(Me.CurveViewer1.l_ib, vdFigure).visibility = Not Me.ToolStripButtonShowIb.Checked
        If Me.CurveViewer1.l_ib_txt IsNot Nothing Then CType(Me.CurveViewer1.l_ib_txt, vdFigure).visibility = Not Me.ToolStripButtonShowIb.Checked
    End Sub
    Private Sub ToolStripButtonShowIb_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonShowIb.CheckedChanged
        If Me.isLoad = True Then
            Me.SetIbVisibility()
            Me.CurveViewer1.ActiveDoc.Redraw(True)
        End If
    End Sub
    ''' <summary>
    ''' The armour and separate CPC figures are only changed when Ief exists; the lef line and its
    ''' text are handled independently of Ief.
    ''' </summary>
    Public Sub SetIefVisibility()
        If Me.CurveViewer1.Ief IsNot Nothing Then
            CType(Me.CurveViewer1.Ief, vdFigure).visibility = Not Me.ToolStripButtonShowIef.Checked
            If Me.CurveViewer1.Ief_armour_cpc IsNot Nothing Then CType(Me.CurveViewer1.Ief_armour_cpc, vdFigure).visibility = Not Me.ToolStripButtonShowIef.Checked
            If Me.CurveViewer1.Ief_sep_cpc IsNot Nothing Then CType(Me.CurveViewer1.Ief_sep_cpc, vdFigure).visibility = Not Me.ToolStripButtonShowIef.Checked
        End If
        If Me.CurveViewer1.lef IsNot Nothing Then CType(Me.CurveViewer1.lef, vdFigure).visibility = Not Me.ToolStripButtonShowIef.Checked
        If Me.CurveViewer1.lef_txt IsNot Nothing Then CType(Me.CurveViewer1.lef_txt, vdFigure).visibility = Not Me.ToolStripButtonShowIef.Checked
    End Sub
    Private Sub ToolStripButtonShowIef_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonShowIef.CheckedChanged
        If Me.isLoad = True Then
            Me.SetIefVisibility()
            Me.CurveViewer1.ActiveDoc.Redraw(True)
        End If
    End Sub
    ''' <summary>
    ''' UnderMagnifier is raised while the command starts, and any running actions are removed first
    ''' so the window zoom does not stack on another action.
    ''' </summary>
    Private Sub zoomWindowBtn_Click(ByVal sender As Object, ByVal e As EventArgs) Handles zoomWindowBtn.Click

        Me.CurveViewer1.UnderMagnifier = True
        Me.CurveViewer1.ActiveDoc.ActionRemoveAll(True)
        Me.CurveViewer1.ActiveDoc.CommandAction.Zoom("w", "USER", "USER")
        Me.CurveViewer1.UnderMagnifier = False

    End Sub
    Private Sub zoomAllBtn_Click(ByVal sender As Object, ByVal e As EventArgs) Handles zoomAllBtn.Click
        Me.CurveViewer1.UnderMagnifier = True
        Me.CurveViewer1.ActiveDoc.ActionRemoveAll(True)
        ' Zooms to the extents, widens the view by 10 units as a margin, and then fits the study
        ' frame before redrawing.
        Me.CurveViewer1.ActiveDoc.ZoomExtents()
        Me.CurveViewer1.ActiveDoc.ViewSize += 10
        Me.CurveViewer1.ZoomToStudyFrame()
        Me.CurveViewer1.ActiveDoc.Redraw(True)
        Me.CurveViewer1.UnderMagnifier = False
    End Sub
    ''' <summary>
    ''' Same pattern as the window zoom, but it starts the interactive pan command.
    ''' </summary>
    Private Sub PanBtn_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PanBtn.Click
        Me.CurveViewer1.UnderMagnifier = True
        Me.CurveViewer1.ActiveDoc.ActionRemoveAll(True)
        Me.CurveViewer1.ActiveDoc.CommandAction.Pan()
        Me.CurveViewer1.UnderMagnifier = False
    End Sub

    Private Sub ToolStripComboBoxStudyType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripComboBoxStudyType.SelectedIndexChanged
        ' The user's choice is only recorded when the change did not come from the circuit or a
        ' report. A SelectedIndex of -1, meaning no selection, is ignored.
        If _studyTypeFromCircuit = False AndAlso Me.CurveViewer1.FromReport = False Then
            If ToolStripComboBoxStudyType.SelectedIndex >= 0 Then
                'Update the user's (active) choice.
                Me._studyTypeChosen = ToolStripComboBoxStudyType.SelectedIndex
            End If
        End If
        ' The display is switched for the current index even when the choice is not recorded.
        If ToolStripComboBoxStudyType.SelectedIndex = 0 Then
            Me.PdSettings1.Enabled = True
            Me.ToolStripComboBoxCurves.Visible = True
            ' Redraw is turned off while the curve set and visibilities change, then turned back
            ' on. The curves combo defaults to its first entry if nothing is selected.
            Me.CurveViewer1.ActiveDoc.DisableRedraw = True
            If Me.ToolStripComboBoxCurves.SelectedIndex < 0 Then Me.ToolStripComboBoxCurves.SelectedIndex = 0
            Me.CurveViewer1.SetActiveCurveInstances(CurveViewer.CurveInstance.EnumCurveTypes.TimeAmps)
            Me.CurveViewer1.RefreshVisibilities(Me.ToolStripComboBoxCurves.SelectedIndex, True)
            Me.CurveViewer1.ActiveDoc.DisableRedraw = False
        ElseIf ToolStripComboBoxStudyType.SelectedIndex = 1 Then
            ' Let-through and current-limiting views disable the settings panel and hide the
            ' curves combo, because those study types do not use per-curve setting editing.
            Me.PdSettings1.Enabled = False
            Me.ToolStripComboBoxCurves.Visible = False
            Me.CurveViewer1.SetActiveCurveInstances(CurveViewer.CurveInstance.EnumCurveTypes.Letthrough)
        ElseIf ToolStripComboBoxStudyType.SelectedIndex = 2 Then
            Me.PdSettings1.Enabled = False
            Me.ToolStripComboBoxCurves.Visible = False
            Me.CurveViewer1.SetActiveCurveInstances(CurveViewer.CurveInstance.EnumCurveTypes.CurrentLimiting)
        End If
    End Sub

End Class
End Namespace
