Partial Class OptionsNew
    Inherits System.Windows.Forms.Form


    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart3()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(OptionsNew))
        Label27.Name = "Label27"
        Label27.Size = New Size(244, 15)
        Label27.TabIndex = 1014
        Label27.Text = "Έλεγχος ορίου Ics (service breaking capacity)"
        RadioButtonIcsMaxStart.AutoSize = True
        RadioButtonIcsMaxStart.FlatStyle = FlatStyle.Flat
        RadioButtonIcsMaxStart.Location = New Point(83, 42)
        RadioButtonIcsMaxStart.Margin = New Padding(4, 3, 4, 3)
        RadioButtonIcsMaxStart.Name = "RadioButtonIcsMaxStart"
        RadioButtonIcsMaxStart.Size = New Size(502, 19)
        RadioButtonIcsMaxStart.TabIndex = 1012
        RadioButtonIcsMaxStart.TabStop = True
        RadioButtonIcsMaxStart.Text = "Based on the maximum prospective fault current (max Isc) at the circuit origin - W" &
    "orst case"
        RadioButtonIcsMaxStart.UseVisualStyleBackColor = True
        PictureBox12.Anchor = AnchorStyles.Top
        PictureBox12.BackgroundImageLayout = ImageLayout.Center
        PictureBox12.Cursor = Cursors.Hand
        PictureBox12.Image = CType(resources.GetObject("PictureBox12.Image"), Image)
        PictureBox12.Location = New Point(732, 447)
        PictureBox12.Margin = New Padding(4, 3, 4, 3)
        PictureBox12.Name = "PictureBox12"
        PictureBox12.Size = New Size(20, 20)
        PictureBox12.SizeMode = PictureBoxSizeMode.StretchImage
        PictureBox12.TabIndex = 97
        PictureBox12.TabStop = False
        GroupBox1.Controls.Add(CheckBoxAdvancedCalcsEarth)
        GroupBox1.Controls.Add(CheckBoxAdvancedCalcsMin)
        GroupBox1.Controls.Add(CheckBoxAdvancedCalcs)
        GroupBox1.Location = New Point(8, 449)
        GroupBox1.Margin = New Padding(4, 3, 4, 3)
        GroupBox1.Name = "GroupBox1"
        GroupBox1.Padding = New Padding(4, 3, 4, 3)
        GroupBox1.Size = New Size(783, 126)
        GroupBox1.TabIndex = 11
        GroupBox1.TabStop = False
        GroupBox1.Text = "Advanced Nodal Matrix Analysis (Beta)"
        CheckBoxAdvancedCalcsEarth.AutoSize = True
        CheckBoxAdvancedCalcsEarth.Enabled = False
        CheckBoxAdvancedCalcsEarth.FlatStyle = FlatStyle.Flat
        CheckBoxAdvancedCalcsEarth.Location = New Point(8, 98)
        CheckBoxAdvancedCalcsEarth.Margin = New Padding(4, 3, 4, 3)
        CheckBoxAdvancedCalcsEarth.Name = "CheckBoxAdvancedCalcsEarth"
        CheckBoxAdvancedCalcsEarth.Size = New Size(116, 19)
        CheckBoxAdvancedCalcsEarth.TabIndex = 11
        CheckBoxAdvancedCalcsEarth.Text = "Enable Earth fault"
        CheckBoxAdvancedCalcsEarth.UseVisualStyleBackColor = True
        CheckBoxAdvancedCalcsMin.AutoSize = True
        CheckBoxAdvancedCalcsMin.Enabled = False
        CheckBoxAdvancedCalcsMin.FlatStyle = FlatStyle.Flat
        CheckBoxAdvancedCalcsMin.Location = New Point(8, 62)
        CheckBoxAdvancedCalcsMin.Margin = New Padding(4, 3, 4, 3)
        CheckBoxAdvancedCalcsMin.Name = "CheckBoxAdvancedCalcsMin"
        CheckBoxAdvancedCalcsMin.Size = New Size(144, 19)
        CheckBoxAdvancedCalcsMin.TabIndex = 10
        CheckBoxAdvancedCalcsMin.Text = "Enable Min phase fault"
        CheckBoxAdvancedCalcsMin.UseVisualStyleBackColor = True
        CheckBoxAdvancedCalcs.AutoSize = True
        CheckBoxAdvancedCalcs.FlatStyle = FlatStyle.Flat
        CheckBoxAdvancedCalcs.Location = New Point(8, 27)
        CheckBoxAdvancedCalcs.Margin = New Padding(4, 3, 4, 3)
        CheckBoxAdvancedCalcs.Name = "CheckBoxAdvancedCalcs"
        CheckBoxAdvancedCalcs.Size = New Size(145, 19)
        CheckBoxAdvancedCalcs.TabIndex = 9
        CheckBoxAdvancedCalcs.Text = "Enable Max phase fault"
        CheckBoxAdvancedCalcs.UseVisualStyleBackColor = True
        GroupBox8.Controls.Add(CheckBoxAdjRtemp)
        GroupBox8.Controls.Add(CheckBoxUseFireForEarthFaults)
        GroupBox8.Controls.Add(CheckBoxEnableCurrentLimiting)
        GroupBox8.Location = New Point(7, 287)
        GroupBox8.Margin = New Padding(4, 3, 4, 3)
        GroupBox8.Name = "GroupBox8"
        GroupBox8.Padding = New Padding(4, 3, 4, 3)
        GroupBox8.Size = New Size(783, 145)
        GroupBox8.TabIndex = 10
        GroupBox8.TabStop = False
        GroupBox8.Text = "Προκαθορισμένα"
        PictureBoxLengthAllowanceInfo.Cursor = Cursors.Hand
        PictureBoxLengthAllowanceInfo.Image = My.Resources.Resources.Info_16x16
        PictureBoxLengthAllowanceInfo.Location = New Point(305, 92)
        PictureBoxLengthAllowanceInfo.Name = "PictureBoxLengthAllowanceInfo"
        PictureBoxLengthAllowanceInfo.Size = New Size(18, 18)
        PictureBoxLengthAllowanceInfo.SizeMode = PictureBoxSizeMode.CenterImage
        PictureBoxLengthAllowanceInfo.TabIndex = 13
        PictureBoxLengthAllowanceInfo.TabStop = False
        ButtonApplyLengthAllowance.AutoSize = True
        ButtonApplyLengthAllowance.Location = New Point(331, 88)
        ButtonApplyLengthAllowance.Margin = New Padding(4, 3, 4, 3)
        ButtonApplyLengthAllowance.Name = "ButtonApplyLengthAllowance"
        ButtonApplyLengthAllowance.Size = New Size(190, 27)
        ButtonApplyLengthAllowance.TabIndex = 17
        ButtonApplyLengthAllowance.Text = "Εφαρμογή σε όλα τα κυκλώματα"
        ButtonApplyLengthAllowance.UseVisualStyleBackColor = True
        CheckBoxLengthAllowance.AutoSize = True
        CheckBoxLengthAllowance.FlatStyle = FlatStyle.Flat
        CheckBoxLengthAllowance.Location = New Point(20, 92)
        CheckBoxLengthAllowance.Margin = New Padding(4, 3, 4, 3)
        CheckBoxLengthAllowance.Name = "CheckBoxLengthAllowance"
        CheckBoxLengthAllowance.Size = New Size(185, 19)
        CheckBoxLengthAllowance.TabIndex = 14
        CheckBoxLengthAllowance.Text = "Περιθώριο μήκους καλωδίων"
        CheckBoxLengthAllowance.UseVisualStyleBackColor = True
        NumericUpDownLengthAllowance.BorderStyle = BorderStyle.FixedSingle
        NumericUpDownLengthAllowance.DecimalPlaces = 1
        NumericUpDownLengthAllowance.Enabled = False
        NumericUpDownLengthAllowance.Increment = New Decimal(New Integer() {5, 0, 0, 65536})
        NumericUpDownLengthAllowance.Location = New Point(213, 90)
        NumericUpDownLengthAllowance.Margin = New Padding(4, 3, 4, 3)
        NumericUpDownLengthAllowance.Name = "NumericUpDownLengthAllowance"
        NumericUpDownLengthAllowance.Size = New Size(66, 23)
        NumericUpDownLengthAllowance.TabIndex = 15
        NumericUpDownLengthAllowance.TextAlign = HorizontalAlignment.Center
        NumericUpDownLengthAllowance.Value = New Decimal(New Integer() {5, 0, 0, 0})
        LabelLengthAllowancePercent.AutoSize = True
        LabelLengthAllowancePercent.Location = New Point(283, 94)
        LabelLengthAllowancePercent.Margin = New Padding(4, 0, 4, 0)
        LabelLengthAllowancePercent.Name = "LabelLengthAllowancePercent"
        LabelLengthAllowancePercent.Size = New Size(17, 15)
        LabelLengthAllowancePercent.TabIndex = 16
        LabelLengthAllowancePercent.Text = "%"
        CheckBoxAdjRtemp.AutoSize = True
        CheckBoxAdjRtemp.FlatStyle = FlatStyle.Flat
        CheckBoxAdjRtemp.Location = New Point(7, 111)
        CheckBoxAdjRtemp.Margin = New Padding(4, 3, 4, 3)
        CheckBoxAdjRtemp.Name = "CheckBoxAdjRtemp"
        CheckBoxAdjRtemp.Size = New Size(452, 19)
        CheckBoxAdjRtemp.TabIndex = 12
        CheckBoxAdjRtemp.Text = "Adjust conductor's resistance based on the maximum temperature limit specified"
        CheckBoxAdjRtemp.UseVisualStyleBackColor = True
        CheckBoxUseFireForEarthFaults.AutoSize = True
        CheckBoxUseFireForEarthFaults.FlatStyle = FlatStyle.Flat
        CheckBoxUseFireForEarthFaults.Location = New Point(7, 74)
        CheckBoxUseFireForEarthFaults.Margin = New Padding(4, 3, 4, 3)
        CheckBoxUseFireForEarthFaults.Name = "CheckBoxUseFireForEarthFaults"
        CheckBoxUseFireForEarthFaults.Size = New Size(398, 19)
        CheckBoxUseFireForEarthFaults.TabIndex = 11
        CheckBoxUseFireForEarthFaults.Text = "Cables in fire: Apply the fire conditions when calculating the earth fault"
        CheckBoxUseFireForEarthFaults.UseVisualStyleBackColor = True
        CheckBoxEnableCurrentLimiting.AutoSize = True
        CheckBoxEnableCurrentLimiting.FlatStyle = FlatStyle.Flat
        CheckBoxEnableCurrentLimiting.Location = New Point(7, 37)
        CheckBoxEnableCurrentLimiting.Margin = New Padding(4, 3, 4, 3)
        CheckBoxEnableCurrentLimiting.Name = "CheckBoxEnableCurrentLimiting"
        CheckBoxEnableCurrentLimiting.Size = New Size(203, 19)
        CheckBoxEnableCurrentLimiting.TabIndex = 9
        CheckBoxEnableCurrentLimiting.Text = "Εφαρμογή Current Limiting Effect"
        CheckBoxEnableCurrentLimiting.UseVisualStyleBackColor = True
        GroupBox2.Controls.Add(CheckBoxCmax105)
        GroupBox2.Controls.Add(PictureBox1)
        GroupBox2.Controls.Add(CheckBoxCmax)
        GroupBox2.Controls.Add(CheckBoxCmin)
        GroupBox2.Location = New Point(7, 20)
        GroupBox2.Margin = New Padding(4, 3, 4, 3)
        GroupBox2.Name = "GroupBox2"
        GroupBox2.Padding = New Padding(4, 3, 4, 3)
        GroupBox2.Size = New Size(783, 104)
        GroupBox2.TabIndex = 3
        GroupBox2.TabStop = False
        GroupBox2.Text = "Συντελεστές διακύμανσης τάσης κατά τον υπολογιμό ρευμάτων βλάβης φάσης (IEC 60909)"
        CheckBoxCmax105.AutoSize = True
        CheckBoxCmax105.FlatStyle = FlatStyle.Flat
        CheckBoxCmax105.Location = New Point(7, 77)
        CheckBoxCmax105.Margin = New Padding(4, 3, 4, 3)
        CheckBoxCmax105.Name = "CheckBoxCmax105"
        CheckBoxCmax105.Size = New Size(344, 19)
        CheckBoxCmax105.TabIndex = 97
        CheckBoxCmax105.Text = "Cmax = 1.05. Used when calculating maximum fault currents"
        CheckBoxCmax105.UseVisualStyleBackColor = True
        PictureBox1.Anchor = AnchorStyles.Top
        PictureBox1.BackgroundImageLayout = ImageLayout.Center
        PictureBox1.Cursor = Cursors.Hand
        PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), Image)
        PictureBox1.Location = New Point(720, 0)
        PictureBox1.Margin = New Padding(4, 3, 4, 3)
        PictureBox1.Name = "PictureBox1"
        PictureBox1.Size = New Size(20, 20)
        PictureBox1.SizeMode = PictureBoxSizeMode.StretchImage
        PictureBox1.TabIndex = 96
        PictureBox1.TabStop = False
        CheckBoxCmax.AutoSize = True
        CheckBoxCmax.FlatStyle = FlatStyle.Flat
        CheckBoxCmax.Location = New Point(7, 53)
        CheckBoxCmax.Margin = New Padding(4, 3, 4, 3)
        CheckBoxCmax.Name = "CheckBoxCmax"
        CheckBoxCmax.Size = New Size(338, 19)
        CheckBoxCmax.TabIndex = 1
        CheckBoxCmax.Text = "Cmax = 1.1. Used when calculating maximum fault currents"
        CheckBoxCmax.UseVisualStyleBackColor = True
        CheckBoxCmin.AutoSize = True
        CheckBoxCmin.FlatStyle = FlatStyle.Flat
        CheckBoxCmin.Location = New Point(7, 28)
        CheckBoxCmin.Margin = New Padding(4, 3, 4, 3)
        CheckBoxCmin.Name = "CheckBoxCmin"
        CheckBoxCmin.Size = New Size(380, 19)
        CheckBoxCmin.TabIndex = 0
        CheckBoxCmin.Text = "Cmin = 0.95. Used when calculating maximum disconnection times"
        CheckBoxCmin.UseVisualStyleBackColor = True
        TabPage1.Controls.Add(GroupBox10)
        TabPage1.Controls.Add(GroupBox9)
        TabPage1.Location = New Point(4, 24)
        TabPage1.Margin = New Padding(4, 3, 4, 3)
        TabPage1.Name = "TabPage1"
        TabPage1.Padding = New Padding(4, 3, 4, 3)
        TabPage1.Size = New Size(798, 651)
        TabPage1.TabIndex = 3
        TabPage1.Text = "Arc flash"
        TabPage1.UseVisualStyleBackColor = True
        GroupBox10.Controls.Add(Label19)
        GroupBox10.Controls.Add(NumericUpDownArcElectronic)
        GroupBox10.Controls.Add(Label18)
        GroupBox10.Controls.Add(NumericUpDownArcFuses)
        GroupBox10.Controls.Add(Label17)
        GroupBox10.Controls.Add(NumericUpDownArcRelay)
        GroupBox10.Controls.Add(CheckBoxArcElectronic)
        GroupBox10.Controls.Add(CheckBoxArcFuses)
        GroupBox10.Controls.Add(CheckBoxArcRelay)
        GroupBox10.Location = New Point(20, 239)
        GroupBox10.Margin = New Padding(4, 3, 4, 3)
        GroupBox10.Name = "GroupBox10"
        GroupBox10.Padding = New Padding(4, 3, 4, 3)
        GroupBox10.Size = New Size(770, 148)
        GroupBox10.TabIndex = 12
        GroupBox10.TabStop = False
        GroupBox10.Text = "Minimum disconnection time"
        GroupBox10.Visible = False
        Label19.AutoSize = True
        Label19.Location = New Point(336, 113)
        Label19.Margin = New Padding(4, 0, 4, 0)
        Label19.Name = "Label19"
        Label19.Size = New Size(24, 15)
        Label19.TabIndex = 13
        Label19.Text = "sec"
        NumericUpDownArcElectronic.DecimalPlaces = 2
        NumericUpDownArcElectronic.Enabled = False
        NumericUpDownArcElectronic.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
        NumericUpDownArcElectronic.Location = New Point(244, 110)
        NumericUpDownArcElectronic.Margin = New Padding(4, 3, 4, 3)
        NumericUpDownArcElectronic.Maximum = New Decimal(New Integer() {2, 0, 0, 0})
        NumericUpDownArcElectronic.Name = "NumericUpDownArcElectronic"
        NumericUpDownArcElectronic.Size = New Size(86, 23)
        NumericUpDownArcElectronic.TabIndex = 12
        NumericUpDownArcElectronic.TextAlign = HorizontalAlignment.Center
        Label18.AutoSize = True
        Label18.Location = New Point(336, 77)
        Label18.Margin = New Padding(4, 0, 4, 0)
        Label18.Name = "Label18"
        Label18.Size = New Size(24, 15)
        Label18.TabIndex = 11
        Label18.Text = "sec"
        NumericUpDownArcFuses.DecimalPlaces = 2
        NumericUpDownArcFuses.Enabled = False
        NumericUpDownArcFuses.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
        NumericUpDownArcFuses.Location = New Point(244, 74)
        NumericUpDownArcFuses.Margin = New Padding(4, 3, 4, 3)
        NumericUpDownArcFuses.Maximum = New Decimal(New Integer() {2, 0, 0, 0})
        NumericUpDownArcFuses.Name = "NumericUpDownArcFuses"
        NumericUpDownArcFuses.Size = New Size(86, 23)
        NumericUpDownArcFuses.TabIndex = 10
        NumericUpDownArcFuses.TextAlign = HorizontalAlignment.Center
        Label17.AutoSize = True
        Label17.Location = New Point(336, 43)
        Label17.Margin = New Padding(4, 0, 4, 0)
        Label17.Name = "Label17"
        Label17.Size = New Size(24, 15)
        Label17.TabIndex = 9
        Label17.Text = "sec"
        NumericUpDownArcRelay.DecimalPlaces = 2
        NumericUpDownArcRelay.Enabled = False
        NumericUpDownArcRelay.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
        NumericUpDownArcRelay.Location = New Point(244, 39)
        NumericUpDownArcRelay.Margin = New Padding(4, 3, 4, 3)
        NumericUpDownArcRelay.Maximum = New Decimal(New Integer() {2, 0, 0, 0})
        NumericUpDownArcRelay.Name = "NumericUpDownArcRelay"
        NumericUpDownArcRelay.Size = New Size(86, 23)
        NumericUpDownArcRelay.TabIndex = 8
        NumericUpDownArcRelay.TextAlign = HorizontalAlignment.Center
        CheckBoxArcElectronic.AutoSize = True
        CheckBoxArcElectronic.FlatStyle = FlatStyle.Flat
        CheckBoxArcElectronic.Location = New Point(31, 113)
        CheckBoxArcElectronic.Margin = New Padding(4, 3, 4, 3)
        CheckBoxArcElectronic.Name = "CheckBoxArcElectronic"
        CheckBoxArcElectronic.Size = New Size(102, 19)
        CheckBoxArcElectronic.TabIndex = 6
        CheckBoxArcElectronic.Text = "Circuit breakes"
        CheckBoxArcElectronic.UseVisualStyleBackColor = True
        CheckBoxArcFuses.AutoSize = True
        CheckBoxArcFuses.FlatStyle = FlatStyle.Flat
        CheckBoxArcFuses.Location = New Point(31, 77)
        CheckBoxArcFuses.Margin = New Padding(4, 3, 4, 3)
        CheckBoxArcFuses.Name = "CheckBoxArcFuses"
        CheckBoxArcFuses.Size = New Size(53, 19)
        CheckBoxArcFuses.TabIndex = 5
        CheckBoxArcFuses.Text = "Fuses"
        CheckBoxArcFuses.UseVisualStyleBackColor = True
        CheckBoxArcRelay.AutoSize = True
        CheckBoxArcRelay.FlatStyle = FlatStyle.Flat
        CheckBoxArcRelay.Location = New Point(31, 43)
        CheckBoxArcRelay.Margin = New Padding(4, 3, 4, 3)
        CheckBoxArcRelay.Name = "CheckBoxArcRelay"
        CheckBoxArcRelay.Size = New Size(57, 19)
        CheckBoxArcRelay.TabIndex = 4
        CheckBoxArcRelay.Text = "Relays"
        CheckBoxArcRelay.UseVisualStyleBackColor = True
        GroupBox9.Controls.Add(LabelArcDisconnectionDevice)
        GroupBox9.Controls.Add(ComboBoxArcDisconnectionDevice)
        GroupBox9.Controls.Add(PictureBoxArcDisconnectionDeviceInfo)
        GroupBox9.Controls.Add(Label21)
        GroupBox9.Controls.Add(ComboBoxArcLabelStyle)
        GroupBox9.Controls.Add(NumericUpDownArcWorkingDistanceLV)
        GroupBox9.Controls.Add(Label24)
        GroupBox9.Controls.Add(NumericUpDownArcWorkingDistanceHV)
        GroupBox9.Controls.Add(Label23)
        GroupBox9.Controls.Add(CheckBoxEnableCurrentLimitingArcFlash)
        GroupBox9.Location = New Point(20, 24)
        GroupBox9.Margin = New Padding(4, 3, 4, 3)
        GroupBox9.Name = "GroupBox9"
        GroupBox9.Padding = New Padding(4, 3, 4, 3)
        GroupBox9.Size = New Size(770, 185)
        GroupBox9.TabIndex = 11
        GroupBox9.TabStop = False
        GroupBox9.Text = "Defaults"
        Label21.AutoSize = True
        Label21.Location = New Point(23, 149)
        Label21.Margin = New Padding(4, 0, 4, 0)
        Label21.Name = "Label21"
        Label21.Size = New Size(62, 15)
        Label21.TabIndex = 16
        Label21.Text = "Label style"
        ComboBoxArcLabelStyle.DropDownStyle = ComboBoxStyle.DropDownList
        ComboBoxArcLabelStyle.FlatStyle = FlatStyle.Flat
        ComboBoxArcLabelStyle.FormattingEnabled = True
        ComboBoxArcLabelStyle.Items.AddRange(New Object() {"Style 1", "Style 2"})
        ComboBoxArcLabelStyle.Location = New Point(244, 146)
        ComboBoxArcLabelStyle.Margin = New Padding(4, 3, 4, 3)
        ComboBoxArcLabelStyle.Name = "ComboBoxArcLabelStyle"
        ComboBoxArcLabelStyle.Size = New Size(86, 23)
        ComboBoxArcLabelStyle.TabIndex = 15
        ComboBoxArcLabelStyle.Tag = "1"
        LabelArcDisconnectionDevice.AutoSize = True
        LabelArcDisconnectionDevice.Location = New Point(400, 81)
        LabelArcDisconnectionDevice.Margin = New Padding(4, 0, 4, 0)
        LabelArcDisconnectionDevice.Name = "LabelArcDisconnectionDevice"
        LabelArcDisconnectionDevice.Size = New Size(122, 15)
        LabelArcDisconnectionDevice.TabIndex = 17
        LabelArcDisconnectionDevice.Text = "Disconnection device"
        ComboBoxArcDisconnectionDevice.DropDownStyle = ComboBoxStyle.DropDownList
        ComboBoxArcDisconnectionDevice.FlatStyle = FlatStyle.Flat
        ComboBoxArcDisconnectionDevice.FormattingEnabled = True
        ComboBoxArcDisconnectionDevice.Items.AddRange(New Object() {"Load side", "Line side", "Worst case"})
        ComboBoxArcDisconnectionDevice.Location = New Point(580, 78)
        ComboBoxArcDisconnectionDevice.Margin = New Padding(4, 3, 4, 3)
        ComboBoxArcDisconnectionDevice.Name = "ComboBoxArcDisconnectionDevice"
        ComboBoxArcDisconnectionDevice.Size = New Size(110, 23)
        ComboBoxArcDisconnectionDevice.TabIndex = 18
        PictureBoxArcDisconnectionDeviceInfo.Cursor = Cursors.Hand
        PictureBoxArcDisconnectionDeviceInfo.Image = My.Resources.Resources.Info_16x16
        PictureBoxArcDisconnectionDeviceInfo.Location = New Point(696, 80)
        PictureBoxArcDisconnectionDeviceInfo.Name = "PictureBoxArcDisconnectionDeviceInfo"
        PictureBoxArcDisconnectionDeviceInfo.Size = New Size(18, 18)
        PictureBoxArcDisconnectionDeviceInfo.SizeMode = PictureBoxSizeMode.CenterImage
        PictureBoxArcDisconnectionDeviceInfo.TabIndex = 19
        PictureBoxArcDisconnectionDeviceInfo.TabStop = False
        NumericUpDownArcWorkingDistanceLV.DecimalPlaces = 1
        NumericUpDownArcWorkingDistanceLV.Location = New Point(244, 111)
        NumericUpDownArcWorkingDistanceLV.Margin = New Padding(4, 3, 4, 3)
        NumericUpDownArcWorkingDistanceLV.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        NumericUpDownArcWorkingDistanceLV.Name = "NumericUpDownArcWorkingDistanceLV"
        NumericUpDownArcWorkingDistanceLV.Size = New Size(86, 23)
        NumericUpDownArcWorkingDistanceLV.TabIndex = 14
        NumericUpDownArcWorkingDistanceLV.TextAlign = HorizontalAlignment.Center
        Label24.AutoSize = True
        Label24.Location = New Point(20, 113)
        Label24.Margin = New Padding(4, 0, 4, 0)
        Label24.Name = "Label24"
        Label24.Size = New Size(147, 15)
        Label24.TabIndex = 13
        Label24.Text = "Working distance LV (mm)"
        NumericUpDownArcWorkingDistanceHV.DecimalPlaces = 1
        NumericUpDownArcWorkingDistanceHV.Location = New Point(244, 78)
        NumericUpDownArcWorkingDistanceHV.Margin = New Padding(4, 3, 4, 3)
        NumericUpDownArcWorkingDistanceHV.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        NumericUpDownArcWorkingDistanceHV.Name = "NumericUpDownArcWorkingDistanceHV"
        NumericUpDownArcWorkingDistanceHV.Size = New Size(86, 23)
        NumericUpDownArcWorkingDistanceHV.TabIndex = 12
        NumericUpDownArcWorkingDistanceHV.TextAlign = HorizontalAlignment.Center
        Label23.AutoSize = True
        Label23.Location = New Point(20, 81)
        Label23.Margin = New Padding(4, 0, 4, 0)
        Label23.Name = "Label23"
        Label23.Size = New Size(174, 15)
        Label23.TabIndex = 11
        Label23.Text = "Working distance HV/MV (mm)"
        CheckBoxEnableCurrentLimitingArcFlash.AutoSize = True
        CheckBoxEnableCurrentLimitingArcFlash.FlatStyle = FlatStyle.Flat
        CheckBoxEnableCurrentLimitingArcFlash.Location = New Point(23, 38)
        CheckBoxEnableCurrentLimitingArcFlash.Margin = New Padding(4, 3, 4, 3)
        CheckBoxEnableCurrentLimitingArcFlash.Name = "CheckBoxEnableCurrentLimitingArcFlash"
        CheckBoxEnableCurrentLimitingArcFlash.Size = New Size(293, 19)
        CheckBoxEnableCurrentLimitingArcFlash.TabIndex = 10
        CheckBoxEnableCurrentLimitingArcFlash.Text = "Enable Current Limiting Effect for Arc-Flash studies"
        CheckBoxEnableCurrentLimitingArcFlash.UseVisualStyleBackColor = True
        TabPageOtherChecks.Controls.Add(ButtonApplyLengthAllowance)
        TabPageOtherChecks.Controls.Add(PictureBoxLengthAllowanceInfo)
        TabPageOtherChecks.Controls.Add(CheckBoxLengthAllowance)
        TabPageOtherChecks.Controls.Add(NumericUpDownLengthAllowance)
        TabPageOtherChecks.Controls.Add(LabelLengthAllowancePercent)
        TabPageOtherChecks.Controls.Add(CheckBoxNonStandardSWA)
        TabPageOtherChecks.Controls.Add(CheckBoxUnknownnetErrors)
        TabPageOtherChecks.Location = New Point(4, 24)
        TabPageOtherChecks.Name = "TabPageOtherChecks"
        TabPageOtherChecks.Padding = New Padding(3)
        TabPageOtherChecks.Size = New Size(798, 651)
        TabPageOtherChecks.TabIndex = 4
        TabPageOtherChecks.Text = "Other"
        TabPageOtherChecks.UseVisualStyleBackColor = True
        CheckBoxNonStandardSWA.AutoSize = True
        CheckBoxNonStandardSWA.FlatStyle = FlatStyle.Flat
        CheckBoxNonStandardSWA.Location = New Point(20, 58)
        CheckBoxNonStandardSWA.Margin = New Padding(4, 3, 4, 3)
        CheckBoxNonStandardSWA.Name = "CheckBoxNonStandardSWA"
        CheckBoxNonStandardSWA.Size = New Size(333, 19)
        CheckBoxNonStandardSWA.TabIndex = 1025
        CheckBoxNonStandardSWA.Text = "Suppress warning for non-standard 5-core SWA cable sizes"
        CheckBoxNonStandardSWA.UseVisualStyleBackColor = True
        CheckBoxUnknownnetErrors.AutoSize = True
        CheckBoxUnknownnetErrors.FlatStyle = FlatStyle.Flat
        CheckBoxUnknownnetErrors.Location = New Point(20, 24)
        CheckBoxUnknownnetErrors.Margin = New Padding(4, 3, 4, 3)
        CheckBoxUnknownnetErrors.Name = "CheckBoxUnknownnetErrors"
        CheckBoxUnknownnetErrors.Size = New Size(250, 19)
        CheckBoxUnknownnetErrors.TabIndex = 1024
        CheckBoxUnknownnetErrors.Text = "Show unknown network component errors"
        CheckBoxUnknownnetErrors.UseVisualStyleBackColor = True
        TabPageSchematic.Controls.Add(LabelEmptyWayText)
        TabPageSchematic.Controls.Add(TextBoxEmptyWayText)
        TabPageSchematic.Controls.Add(PictureBoxSpecialText)
        TabPageSchematic.Controls.Add(ButtonRefreshSmall3ph)
        TabPageSchematic.Controls.Add(CheckBoxSmall3ph)
        TabPageSchematic.Controls.Add(ButtonRefreshHideQuantity)
        TabPageSchematic.Controls.Add(CheckBoxHideQuantity)
        TabPageSchematic.Controls.Add(Button12)
        TabPageSchematic.Controls.Add(CheckBoxSwitchboardWaysLikeDB)
        TabPageSchematic.Controls.Add(CheckBoxPrintInactiveSourceWithNotFade)
        TabPageSchematic.Controls.Add(GroupBox7)
        TabPageSchematic.Controls.Add(GroupBox4)
        TabPageSchematic.Controls.Add(ButtonUpdateDescription)
        TabPageSchematic.Controls.Add(CheckBoxPrefixDescriptionLine)
        TabPageSchematic.Controls.Add(PictureBox6)
        TabPageSchematic.Controls.Add(ComboBoxCableDisplayScheme)
        TabPageSchematic.Controls.Add(Label16)
        TabPageSchematic.Controls.Add(CheckBoxUseCableID)
        TabPageSchematic.Controls.Add(GroupBox3)
        TabPageSchematic.Controls.Add(ComboBoxColorScheme)
        TabPageSchematic.Controls.Add(Label4)
        TabPageSchematic.Controls.Add(ButtonUpdateWayLabels)
        TabPageSchematic.Controls.Add(ComboBoxMainSupplyOrientation)
        TabPageSchematic.Controls.Add(LabelOrientation)
        TabPageSchematic.Controls.Add(ButtonPredefinedPhaseTxt)
        TabPageSchematic.Controls.Add(LabelPhasePrefix)
        TabPageSchematic.Controls.Add(Label9)
        TabPageSchematic.Controls.Add(Label10)
        TabPageSchematic.Controls.Add(Label8)
        TabPageSchematic.Controls.Add(TextBoxL2txt)
        TabPageSchematic.Controls.Add(TextBoxL3txt)
        TabPageSchematic.Controls.Add(TextBoxL1txt)
        TabPageSchematic.Controls.Add(CheckBoxSpecialText)
        TabPageSchematic.Location = New Point(4, 24)
        TabPageSchematic.Margin = New Padding(4, 3, 4, 3)
        TabPageSchematic.Name = "TabPageSchematic"
        TabPageSchematic.Padding = New Padding(4, 3, 4, 3)
        TabPageSchematic.Size = New Size(814, 685)
        TabPageSchematic.TabIndex = 4
        TabPageSchematic.Text = "Προεπιλογές σχεδίασης"
        TabPageSchematic.UseVisualStyleBackColor = True
        LabelEmptyWayText.AutoSize = True
        LabelEmptyWayText.Location = New Point(526, 95)
        LabelEmptyWayText.Margin = New Padding(4, 0, 4, 0)
        LabelEmptyWayText.Name = "LabelEmptyWayText"
        LabelEmptyWayText.Size = New Size(132, 15)
        LabelEmptyWayText.TabIndex = 1014
        LabelEmptyWayText.Text = "Περιγραγή κενής θέσης"
        TextBoxEmptyWayText.BorderStyle = BorderStyle.FixedSingle
        TextBoxEmptyWayText.Location = New Point(707, 93)
        TextBoxEmptyWayText.Margin = New Padding(4, 3, 4, 3)
        TextBoxEmptyWayText.MaxLength = 20
        TextBoxEmptyWayText.Name = "TextBoxEmptyWayText"
        TextBoxEmptyWayText.Size = New Size(88, 23)
        TextBoxEmptyWayText.TabIndex = 1013
        PictureBoxSpecialText.Anchor = AnchorStyles.Top
        PictureBoxSpecialText.BackgroundImageLayout = ImageLayout.Center
        PictureBoxSpecialText.Cursor = Cursors.Hand
        PictureBoxSpecialText.Image = CType(resources.GetObject("PictureBoxSpecialText.Image"), Image)
        PictureBoxSpecialText.Location = New Point(384, 249)
        PictureBoxSpecialText.Margin = New Padding(4, 3, 4, 3)
        PictureBoxSpecialText.Name = "PictureBoxSpecialText"
        PictureBoxSpecialText.Size = New Size(20, 20)
        PictureBoxSpecialText.SizeMode = PictureBoxSizeMode.StretchImage
        PictureBoxSpecialText.TabIndex = 98
        PictureBoxSpecialText.TabStop = False
        ButtonRefreshSmall3ph.BackgroundImage = CType(resources.GetObject("ButtonRefreshSmall3ph.BackgroundImage"), Image)
        ButtonRefreshSmall3ph.BackgroundImageLayout = ImageLayout.Stretch
        ButtonRefreshSmall3ph.Location = New Point(707, 208)
        ButtonRefreshSmall3ph.Margin = New Padding(4, 3, 4, 3)
        ButtonRefreshSmall3ph.Name = "ButtonRefreshSmall3ph"
        ButtonRefreshSmall3ph.Size = New Size(27, 27)
        ButtonRefreshSmall3ph.TabIndex = 1012
        ToolTip1.SetToolTip(ButtonRefreshSmall3ph, "Refresh 3Ph compact ways to all distribution circuits")
        ButtonRefreshSmall3ph.UseVisualStyleBackColor = True
        CheckBoxSmall3ph.AutoSize = True
        CheckBoxSmall3ph.FlatStyle = FlatStyle.Flat
        CheckBoxSmall3ph.Location = New Point(436, 213)
        CheckBoxSmall3ph.Margin = New Padding(4, 3, 4, 3)
        CheckBoxSmall3ph.Name = "CheckBoxSmall3ph"
        CheckBoxSmall3ph.Size = New Size(125, 19)
        CheckBoxSmall3ph.TabIndex = 1011
        CheckBoxSmall3ph.Text = "Compact 3Ph ways"
        CheckBoxSmall3ph.UseVisualStyleBackColor = True
        ButtonRefreshHideQuantity.BackgroundImage = CType(resources.GetObject("ButtonRefreshSmall3ph.BackgroundImage"), Image)
        ButtonRefreshHideQuantity.BackgroundImageLayout = ImageLayout.Stretch
        ButtonRefreshHideQuantity.Location = New Point(707, 245)
        ButtonRefreshHideQuantity.Margin = New Padding(4, 3, 4, 3)
        ButtonRefreshHideQuantity.Name = "ButtonRefreshHideQuantity"
        ButtonRefreshHideQuantity.Size = New Size(27, 27)
        ButtonRefreshHideQuantity.TabIndex = 1016
        ButtonRefreshHideQuantity.UseVisualStyleBackColor = True
        CheckBoxHideQuantity.AutoSize = True
        CheckBoxHideQuantity.FlatStyle = FlatStyle.Flat
        CheckBoxHideQuantity.Location = New Point(436, 250)
        CheckBoxHideQuantity.Margin = New Padding(4, 3, 4, 3)
        CheckBoxHideQuantity.Name = "CheckBoxHideQuantity"
        CheckBoxHideQuantity.Size = New Size(236, 19)
        CheckBoxHideQuantity.TabIndex = 1015
        CheckBoxHideQuantity.Text = "Χωρίς ποσότητα (x n) στις ετικέτες"
        CheckBoxHideQuantity.UseVisualStyleBackColor = True
        Button12.BackgroundImage = CType(resources.GetObject("Button12.BackgroundImage"), Image)
        Button12.BackgroundImageLayout = ImageLayout.Stretch
        Button12.Location = New Point(707, 169)
        Button12.Margin = New Padding(4, 3, 4, 3)
        Button12.Name = "Button12"
        Button12.Size = New Size(27, 27)
        Button12.TabIndex = 1010
        ToolTip1.SetToolTip(Button12, "Refresh Switchboard way numbering")
        Button12.UseVisualStyleBackColor = True
        CheckBoxSwitchboardWaysLikeDB.AutoSize = True
        CheckBoxSwitchboardWaysLikeDB.FlatStyle = FlatStyle.Flat
        CheckBoxSwitchboardWaysLikeDB.Location = New Point(436, 174)
        CheckBoxSwitchboardWaysLikeDB.Margin = New Padding(4, 3, 4, 3)
        CheckBoxSwitchboardWaysLikeDB.Name = "CheckBoxSwitchboardWaysLikeDB"
        CheckBoxSwitchboardWaysLikeDB.Size = New Size(220, 19)
        CheckBoxSwitchboardWaysLikeDB.TabIndex = 1009
        CheckBoxSwitchboardWaysLikeDB.Text = "Switchboard way numbering like DBs"
        CheckBoxSwitchboardWaysLikeDB.UseVisualStyleBackColor = True
        CheckBoxPrintInactiveSourceWithNotFade.AutoSize = True
        CheckBoxPrintInactiveSourceWithNotFade.FlatStyle = FlatStyle.Flat
        CheckBoxPrintInactiveSourceWithNotFade.Location = New Point(21, 213)
        CheckBoxPrintInactiveSourceWithNotFade.Margin = New Padding(4, 3, 4, 3)
        CheckBoxPrintInactiveSourceWithNotFade.Name = "CheckBoxPrintInactiveSourceWithNotFade"
        CheckBoxPrintInactiveSourceWithNotFade.Size = New Size(328, 19)
        CheckBoxPrintInactiveSourceWithNotFade.TabIndex = 1008
        CheckBoxPrintInactiveSourceWithNotFade.Text = "Εκτύπωση μη ενεργού δικτύου με κανονικό χρωματισμό"
        CheckBoxPrintInactiveSourceWithNotFade.UseVisualStyleBackColor = True
        GroupBox7.Controls.Add(Button13)
        GroupBox7.Controls.Add(CheckBoxTreeMultiSources)
        GroupBox7.Controls.Add(CheckBoxTreeMultiSelections)
        GroupBox7.Controls.Add(CheckBoxShowLength)
        GroupBox7.Controls.Add(CheckBoxCompactedMode)
        GroupBox7.Location = New Point(21, 289)
        GroupBox7.Margin = New Padding(4, 3, 4, 3)
        GroupBox7.Name = "GroupBox7"
        GroupBox7.Padding = New Padding(4, 3, 4, 3)
        GroupBox7.Size = New Size(785, 157)
        GroupBox7.TabIndex = 1007
        GroupBox7.TabStop = False
        GroupBox7.Text = "Προκαθορισμένα"
        Button13.BackgroundImage = CType(resources.GetObject("Button13.BackgroundImage"), Image)
        Button13.BackgroundImageLayout = ImageLayout.Stretch
        Button13.Location = New Point(217, 26)
        Button13.Margin = New Padding(4, 3, 4, 3)
        Button13.Name = "Button13"
        Button13.Size = New Size(27, 27)
        Button13.TabIndex = 1013
        ToolTip1.SetToolTip(Button13, "Refresh all circuits")
        Button13.UseVisualStyleBackColor = True
        CheckBoxTreeMultiSources.AutoSize = True
        CheckBoxTreeMultiSources.FlatStyle = FlatStyle.Flat
        CheckBoxTreeMultiSources.Location = New Point(7, 97)

    End Sub

End Class
