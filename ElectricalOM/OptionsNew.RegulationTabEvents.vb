' Sets up the regulation tab of the options form and reacts to its controls. It adds AS/NZS
' information icons, shows message boxes that explain NEC and calculation options, and copies
' checkbox and radio-button states into GlobalData. Most change handlers end by setting
' updateCalcs, but only when UnderLoad is false, so changes made while the form is loading update
' GlobalData without flagging a recalculation. Export and import of settings open an
' ExportComputerSettings dialog modally and dispose it afterwards. The AS/NZS icons and the BETA
' label are each created at most once, guarded by ASNZSInfoIconsAdded and by _labelASNZSBeta being
' Nothing.
Imports DevExpress.XtraEditors
Imports ElectricalOMCommon
Imports ElectricalOMCommon.LanguageManager
Imports ElectricalOMCommon.SharedMethods

Partial Public Class OptionsNew
    Inherits System.Windows.Forms.Form

#Region "Regulation tab (initialization only)"

#End Region

    ''' <summary>
    ''' Returns at once after the first call, so calling this each time the tab is shown adds no
    ''' duplicate icons. The flag is set before any icon is added, so if an AddInfoIcon call throws
    ''' partway through, later calls do not try again.
    ''' </summary>
    Private Sub AddASNZSInfoIcons()
        If ASNZSInfoIconsAdded Then Return
        ASNZSInfoIconsAdded = True

        ' Each icon sits in the group box of the control it explains, at the position RightOf
        ' gives for that control. Only this first icon's return value is kept, in
        ' ASNZSHalfInVDInfo; the results of the other AddInfoIcon calls are discarded.
        ASNZSHalfInVDInfo = AddInfoIcon(GroupBoxASNZSCurves, RightOf(CheckBoxASNZSHalfInVD), "Voltage drop at ½ In",
            "AS/NZS 3000 Clause 3.6.2, Exception 1: for final subcircuits with distributed load (such as socket-outlets or lighting), half the current rating of the protective device may be used for the voltage drop." & vbCrLf & vbCrLf &
            "Ticked: the voltage drop of lighting and socket-outlet final subcircuits is calculated with the smaller of their current (design current, or the device rating where that is used) and half the device rating." & vbCrLf &
            "Unticked: with their current, as for the other circuits." & vbCrLf & vbCrLf &
            "The limit is 5 % from the point of supply, 7 % where that is a substation on the premises dedicated to the installation (Clause 3.6.2).")
        ' The text here and below combines the clause reference with what ticking or unticking the
        ' neighbouring option does. Only the text shown to the user comes from these calls.
        AddInfoIcon(GroupBoxASNZSCurves, RightOf(CheckBoxASNZSVDOperatingTemp), "Voltage drop at the operating temperature",
            "AS/NZS 3008.1.1 Clause 4.4: a cable carrying less than its rated current runs cooler than its maximum operating temperature, so its resistance and voltage drop are lower." &
            " The conductor temperature is estimated as" & vbCrLf &
            "θo = (Io / IR)² × (θR − θA) + θA" & vbCrLf &
            "(Io the load current, IR the rated current after the derating factors, θR the maximum operating temperature, θA the ambient temperature) and the resistance is taken at the next higher tabulated temperature (45, 60, 75, 80, 90 or 110 °C)." & vbCrLf & vbCrLf &
            "Ticked (default): the voltage drop of every circuit takes the resistance at that temperature; the reactance is unchanged." & vbCrLf &
            "Unticked: the resistance at the maximum operating temperature (worst case)." & vbCrLf & vbCrLf &
            "Fault-loop impedance and fault currents are not affected.")
        AddInfoIcon(GroupBoxASNZSCurves, RightOf(ComboBoxASNZSCurveDisconnection), "Max Zs and earth fault disconnection time",
            "The protective device curve read for the maximum earth fault-loop impedance and the earth fault disconnection time: AS/NZS 3000 Clause 5.7.4, Zs × Ia ≤ Uo (Equation 5.2), with the disconnection times of Clause 5.7.2 (0.4 s for socket-outlets up to 63 A, hand-held Class I and portable equipment; 5 s for other circuits)." & vbCrLf & vbCrLf &
            "Mean (default): Ia from the mean of the device's minimum and maximum tolerance curves - Table 8.1 / Paragraph B4.5 take approximate mean tripping currents (e.g. 7.5 × In for Type C circuit-breakers)." & vbCrLf &
            "Max (worst case): Ia from the maximum curve - lower maximum Zs, longer disconnection times." & vbCrLf & vbCrLf &
            "Fuses always take their maximum curve. Generic circuit-breakers take the Table 8.1 values with Mean.")
        AddInfoIcon(GroupBoxASNZSCurves, RightOf(CheckBoxASNZSZsTable8_1), "Max Zs to Table 8.1",
            "AS/NZS 3000 Table 8.1 (Paragraph B4.5): maximum earth fault-loop impedance at 230 V for circuit-breakers Type B, C, D (Ia = 4, 7.5, 12.5 × In, instantaneous, so for 0.4 s and 5 s alike) and gG fuses at 0.4 s and 5 s." & vbCrLf & vbCrLf &
            "Ticked: every device Table 8.1 covers takes its values, whatever its own curves." & vbCrLf &
            "Unticked: only generic circuit-breakers (with Mean above); the other devices take their curves." & vbCrLf & vbCrLf &
            "Devices and ratings Table 8.1 does not cover always take their curves.")
        AddInfoIcon(GroupBoxASNZSCurves, RightOf(ComboBoxASNZSCurveWithstand), "Cable withstand",
            "The protective device curve read for how long a fault lasts when the conductors' withstand is checked: AS/NZS 3000 Clause 2.5.4.2(b), t = K²S²/I² (Equation 2.4); for earthing conductors Clause 5.3.3.1.3." & vbCrLf & vbCrLf &
            "Max (worst case, default): the longest clearing time - the safe side for the conductors." & vbCrLf &
            "Mean: the mean of the device's minimum and maximum tolerance curves." & vbCrLf & vbCrLf &
            "Fuses always take their maximum curve.")
        ' The last two icons go into GroupBoxASNZSSelectivity rather than GroupBoxASNZSCurves,
        ' next to the discrimination options.
        AddInfoIcon(GroupBoxASNZSSelectivity, RightOf(CheckBoxASNZSSelectivity80A), "C2 ≤ 80 A exception",
            "AS/NZS 3000 Clause 2.5.7.2.3 (a)(iii), Exception: for a downstream circuit-breaker (C2) rated 80 A or less, discrimination is not required." & vbCrLf & vbCrLf &
            "Ticked: such pairs show 'Not required', with no curve, manufacturer table or let-through energy check, for phase and earth faults (devices with residual-current protection keep their earth fault check)." & vbCrLf &
            "Unticked: they are checked as any other pair." & vbCrLf & vbCrLf &
            "Never taken for safety services, whose discrimination is required up to the arcing fault current (Clauses 2.5.7.2.2, 7.2.3.5) - in EOM the fire alarm circuits.")
        AddInfoIcon(GroupBoxASNZSSelectivity, RightOf(CheckBoxASNZSSelectivityRatios), "Deemed ratios",
            "AS/NZS 3000 Clause 2.5.7.2.3: discrimination is deemed to be achieved, without a study, for" & vbCrLf &
            "- circuit-breakers with C2 below 800 A and the overload setting of C1 at least 1.5 × C2 (e.g. C1 1000 A with C2 630 A), (a)(ii), (iii);" & vbCrLf &
            "- HRC fuses with F1 at least 1.6 × F2 on overload and 2 × F2 on short-circuit (EOM takes 2 ×), (b)." & vbCrLf & vbCrLf &
            "Ticked: such pairs show 'Deemed'." & vbCrLf &
            "Unticked: they are checked on the curves, the manufacturer tables and the let-through energy." & vbCrLf & vbCrLf &
            "Discrimination is checked only up to the arcing fault current, 60 % of the prospective short-circuit current (Clause 2.5.7.2.3, Note 7). C2 of 800 A and over, a fuse with a circuit-breaker, RCDs and HV devices are always checked on the curves.")
    End Sub

    ''' <summary>
    ''' Shows fixed help text only; no setting changes.
    ''' </summary>
    Private Sub PictureBox12_Click(sender As Object, e As EventArgs) Handles PictureBox12.Click
        MessageBox.Show("Enables a comprehensive matrix-based solver to calculate fault contributions across complex networks. This method accounts for back-feeding motors, multiple parallel power sources, and meshed (loop) topologies, providing higher precision for non-radial circuits.", "Info", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' One handler serves all three checkboxes, and every call copies all three states into
    ''' GlobalData whatever the sender. Worked example: the user unticks CheckBoxAdvancedCalcs while
    ''' Min is ticked. The first pass stores AdvancedCalcs False and AdvancedCalcsMin still True.
    ''' Setting CheckBoxAdvancedCalcsMin.Checked to False then raises this handler again with Min as
    ''' sender. That pass stores AdvancedCalcsMin False and skips the enable block.
    ''' </summary>
    Private Sub CheckBoxAdvancedCalcs_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxAdvancedCalcs.CheckedChanged, CheckBoxAdvancedCalcsMin.CheckedChanged, CheckBoxAdvancedCalcsEarth.CheckedChanged

        GlobalData.AdvancedCalcs = CheckBoxAdvancedCalcs.Checked
        GlobalData.AdvancedCalcsMin = CheckBoxAdvancedCalcsMin.Checked
        GlobalData.AdvancedCalcsEarth = CheckBoxAdvancedCalcsEarth.Checked
        ' Only a change of the main checkbox enables or disables the two dependent boxes, so they
        ' stay greyed out while it is unticked.
        If sender Is CheckBoxAdvancedCalcs Then
            CheckBoxAdvancedCalcsMin.Enabled = CheckBoxAdvancedCalcs.Checked
            CheckBoxAdvancedCalcsEarth.Enabled = CheckBoxAdvancedCalcs.Checked
            If CheckBoxAdvancedCalcs.Checked = False Then
                CheckBoxAdvancedCalcsMin.Checked = False
                CheckBoxAdvancedCalcsEarth.Checked = False
            End If
        End If
        ' While UnderLoad is true, the change is recorded in GlobalData but no recalculation is
        ' flagged.
        If UnderLoad = False Then updateCalcs = True
    End Sub

    Private Sub CheckBoxAdjRtemp_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxAdjRtemp.CheckedChanged
        ' Stores the checkbox state directly; it follows the same UnderLoad rule as the other
        ' handlers.
        GlobalData.AdjustRTemp = CheckBoxAdjRtemp.Checked
        If UnderLoad = False Then updateCalcs = True
    End Sub

    Private Sub btnExportSettings_Click(sender As Object, e As EventArgs) Handles btnExportSettings.Click
        ' LoadSetOptions runs with False before the export dialog opens. The import path calls it
        ' with True, and only after a successful import.
        LoadSetOptions(False)

        ' Create the new instance
        _exportComputerSettings = New ExportComputerSettings With {
        .exportMode = True
    }

        ' Display the new form
        _exportComputerSettings.ShowDialog(Me)

        ' A form shown with ShowDialog is hidden, not disposed, when it closes.
        _exportComputerSettings.Dispose()
    End Sub

    ''' <summary>
    ''' _parent gives the import dialog a reference back to this form. exportMode False puts the
    ''' shared ExportComputerSettings form into import mode.
    ''' </summary>
    Private Sub btnImportSettings_Click(sender As Object, e As EventArgs) Handles btnImportSettings.Click
        _importComputerSettings = New ExportComputerSettings With {
        .exportMode = False,
        ._parent = Me
    }

        ' Display the new form
        _importComputerSettings.ShowDialog(Me)

        ' Check if the user clicked OK
        If _importComputerSettings.Success Then
            ' Reached only when the dialog reports Success, so cancelling or a failed import
            ' leaves the form's controls as they were.
            LoadSetOptions(True)
        End If

        ' Disposed here, as in the export path, because closing a form shown with ShowDialog does
        ' not dispose it.
        _importComputerSettings.Dispose()
    End Sub

    ''' <summary>
    ''' Help text for the optional IEC shock-protection check used with NEC calculations.
    ''' </summary>
    Private Sub PictureBoxNEC_IEC_Checks_Click(sender As Object, e As EventArgs) Handles PictureBoxNEC_IEC_Checks.Click
        MessageBox.Show("Applies IEC 60364 maximum Zs and protective device disconnection time limits for additional shock protection verification when using National Electrical Code calculations. This check is optional and is not required by the NEC USA.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub CheckBoxNEC_IEC_Shock_Checks_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxNEC_IEC_Shock_Checks.CheckedChanged
        ' The flag takes effect on the next recalculation, which is requested below unless the
        ' form is loading.
        GlobalData.NEC_IEC_ShockProtection = CheckBoxNEC_IEC_Shock_Checks.Checked
        If UnderLoad = False Then updateCalcs = True
    End Sub

    Private Sub PictureBox13_Click(sender As Object, e As EventArgs) Handles PictureBox13.Click
        ' Help text for CheckBoxDisableNextSizeUp, whose state is stored in
        ' GlobalData.NEC_Disable_NextSizeUp.
        MessageBox.Show("Overrides NEC 240.4(B) project-wide. When checked, the engine strictly forbids rounding up to the next standard breaker size. The selected overcurrent device must always be less than or equal to the conductor's final allowable ampacity.", "Info", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub CheckBoxDisableNextSizeUp_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxDisableNextSizeUp.CheckedChanged
        GlobalData.NEC_Disable_NextSizeUp = CheckBoxDisableNextSizeUp.Checked
        If UnderLoad = False Then updateCalcs = True
    End Sub

    Private Sub PictureBoxNEC_VDTempCorrection_Click(sender As Object, e As EventArgs) Handles PictureBoxNEC_VDTempCorrection.Click
        ' The correction factor quoted here uses the same form for both metals. Example for copper
        ' at 60 °C against a 75 °C rating: (234.5 + 60) / (234.5 + 75) ≈ 0.952, so the resistance
        ' drops by about 5 %.
        MessageBox.Show("By default, the voltage drop is calculated with the conductor resistance at its rated temperature, which gives the more conservative result." & vbCrLf & vbCrLf &
                        "When checked, the resistance is corrected to the actual operating temperature of the conductor, which is estimated from the design current, the ambient temperature and the conductor ampacity. When the conductor runs cooler than its rated temperature, the resistance is multiplied by (Tc + actual temp.) / (Tc + rated temp.), where Tc = 234.5 for copper and 228.1 for aluminum (NEC Chapter 9, Table 8, Note 2). This results in a lower voltage drop.",
                        "Info", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub CheckBoxNEC_VDTempCorrection_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxNEC_VDTempCorrection.CheckedChanged
        GlobalData.NEC_VDTempCorrection = CheckBoxNEC_VDTempCorrection.Checked
        If UnderLoad = False Then updateCalcs = True
    End Sub

    ''' <summary>
    ''' These two checkboxes write nothing to GlobalData here; a change only flags a recalculation.
    ''' </summary>
    Private Sub CheckBoxSPDSelectivity_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxSPDSelectivity.CheckedChanged, CheckBoxNonStandardSWA.CheckedChanged
        If UnderLoad = False Then updateCalcs = True
    End Sub

    ''' <summary>
    ''' Both radio buttons share this handler, so a switch raises it once for the button being
    ''' cleared and once for the one being set. The second assignment overwrites the first, so the
    ''' stored value is Not RadioButtonIcsMaxEnd.Checked. Selecting End stores False, and selecting
    ''' Start stores True.
    ''' </summary>
    Private Sub RadioButtonIcsMaxStart_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButtonIcsMaxStart.CheckedChanged, RadioButtonIcsMaxEnd.CheckedChanged
        GlobalData.IcsChecksMaxIscAtStartPoint = RadioButtonIcsMaxStart.Checked
        GlobalData.IcsChecksMaxIscAtStartPoint = Not RadioButtonIcsMaxEnd.Checked
        If UnderLoad = False Then updateCalcs = True
    End Sub

    Private Sub CheckBoxExcludeTolerances_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxExcludeTolerances.CheckedChanged
    End Sub

    ''' <summary>
    ''' Help text for the 5 s adiabatic limit warning.
    ''' </summary>
    Private Sub PictureBox15_Click(sender As Object, e As EventArgs) Handles PictureBox15.Click
        MessageBox.Show("When enabled, the software will flag a critical warning if the phase-fault disconnection time exceeds 5s, which is the limit to perform the adiabatic withstand check." & vbCrLf & vbCrLf &
                        "If the adiabatic criterion is not applicable, the conductor will instead be verified against its non-adiabatic withstand duration.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' The label is created only on the first call made while the AS/NZS 3000 regulation is active.
    ''' Later calls only move it and set its visibility, so switching to another regulation hides
    ''' the label rather than removing it.
    ''' </summary>
    Private Sub SetASNZSBetaLabel()
        If _labelASNZSBeta Is Nothing AndAlso GlobalData.IsASNZS3000() Then
            _labelASNZSBeta = New Label() With {
                .Name = "LabelASNZSBeta",
                .Text = "BETA",
                .AutoSize = True,
                .Font = New Drawing.Font(ComboBoxASNZSCountry.Font, FontStyle.Bold),
                .ForeColor = Drawing.Color.FromArgb(200, 80, 0)
            }
            ' It is added to GroupBoxRegulation, the container whose coordinates the Location
            ' below is applied in.
            GroupBoxRegulation.Controls.Add(_labelASNZSBeta)
        End If
        If _labelASNZSBeta IsNot Nothing Then
            ' The label sits 8 px right of the country combo box and is centred vertically on it,
            ' using integer division. Example: Top 20, Height 24 and PreferredHeight 15 give 20 +
            ' (24 − 15) \ 2 = 24.
            _labelASNZSBeta.Location = New Drawing.Point(ComboBoxASNZSCountry.Right + 8, ComboBoxASNZSCountry.Top + (ComboBoxASNZSCountry.Height - _labelASNZSBeta.PreferredHeight) \ 2)
            ' IsASNZS3000 is checked again on every call, so the label follows the current
            ' regulation.
            _labelASNZSBeta.Visible = GlobalData.IsASNZS3000()
        End If
    End Sub

End Class
