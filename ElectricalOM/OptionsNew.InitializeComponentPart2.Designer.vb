Partial Class OptionsNew
    Inherits System.Windows.Forms.Form

    'NOTE : Το ακόλουθο procedure απαιτείται από το Windows Form Designer
    'Μπορεί να τροποποιηθεί χρησιμοποιώντας το Windows Form Designer.  
    'Μην το τροποποιήσετε χρησιμοποιώντας το editor κώδικα.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart2()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(OptionsNew))
        CheckBoxCPCSeparateSizeDefaultNonArmour.Location = New Point(40, 144)
        CheckBoxCPCSeparateSizeDefaultNonArmour.Margin = New Padding(4, 3, 4, 3)
        CheckBoxCPCSeparateSizeDefaultNonArmour.Name = "CheckBoxCPCSeparateSizeDefaultNonArmour"
        CheckBoxCPCSeparateSizeDefaultNonArmour.Size = New Size(248, 19)
        CheckBoxCPCSeparateSizeDefaultNonArmour.TabIndex = 1012
        CheckBoxCPCSeparateSizeDefaultNonArmour.Text = "Separate cpc size for non-armoured cables"
        CheckBoxCPCSeparateSizeDefaultNonArmour.UseVisualStyleBackColor = True
        ButtonApplyTempLimit.BackgroundImage = CType(resources.GetObject("ButtonApplyTempLimit.BackgroundImage"), Image)
        ButtonApplyTempLimit.BackgroundImageLayout = ImageLayout.Stretch
        ButtonApplyTempLimit.Location = New Point(693, 107)
        ButtonApplyTempLimit.Margin = New Padding(4, 3, 4, 3)
        ButtonApplyTempLimit.Name = "ButtonApplyTempLimit"
        ButtonApplyTempLimit.Size = New Size(27, 27)
        ButtonApplyTempLimit.TabIndex = 1011
        ToolTip1.SetToolTip(ButtonApplyTempLimit, "Apply to active network")
        ButtonApplyTempLimit.UseVisualStyleBackColor = True
        CheckBoxLSZHCable.AutoSize = True
        CheckBoxLSZHCable.FlatStyle = FlatStyle.Popup
        CheckBoxLSZHCable.Location = New Point(410, 80)
        CheckBoxLSZHCable.Margin = New Padding(4, 3, 4, 3)
        CheckBoxLSZHCable.Name = "CheckBoxLSZHCable"
        CheckBoxLSZHCable.Size = New Size(52, 19)
        CheckBoxLSZHCable.TabIndex = 1005
        CheckBoxLSZHCable.Text = "LSZH"
        CheckBoxLSZHCable.UseVisualStyleBackColor = True
        Label22.AutoSize = True
        Label22.Location = New Point(37, 80)
        Label22.Margin = New Padding(4, 0, 4, 0)
        Label22.Name = "Label22"
        Label22.Size = New Size(213, 15)
        Label22.TabIndex = 1004
        Label22.Text = "Επιλογή καλωδίου όπου εφαρμόζεται:"
        CheckBoxRCDBackUp.AutoSize = True
        CheckBoxRCDBackUp.FlatStyle = FlatStyle.Popup
        CheckBoxRCDBackUp.Location = New Point(40, 19)
        CheckBoxRCDBackUp.Margin = New Padding(4, 3, 4, 3)
        CheckBoxRCDBackUp.Name = "CheckBoxRCDBackUp"
        CheckBoxRCDBackUp.Size = New Size(483, 19)
        CheckBoxRCDBackUp.TabIndex = 5
        CheckBoxRCDBackUp.Text = "Χρήση συσκευής έναντι υπερέντασης για προστασία βλάβης προς τη γη (TN systems)"
        CheckBoxRCDBackUp.UseVisualStyleBackColor = True
        CheckBoxLSFCable.AutoSize = True
        CheckBoxLSFCable.FlatStyle = FlatStyle.Popup
        CheckBoxLSFCable.Location = New Point(309, 80)
        CheckBoxLSFCable.Margin = New Padding(4, 3, 4, 3)
        CheckBoxLSFCable.Name = "CheckBoxLSFCable"
        CheckBoxLSFCable.Size = New Size(42, 19)
        CheckBoxLSFCable.TabIndex = 9
        CheckBoxLSFCable.Text = "LSF"
        CheckBoxLSFCable.UseVisualStyleBackColor = True
        CheckBoxRunTo70.AutoSize = True
        CheckBoxRunTo70.FlatStyle = FlatStyle.Popup
        CheckBoxRunTo70.Location = New Point(40, 49)
        CheckBoxRunTo70.Margin = New Padding(4, 3, 4, 3)
        CheckBoxRunTo70.Name = "CheckBoxRunTo70"
        CheckBoxRunTo70.Size = New Size(350, 19)
        CheckBoxRunTo70.TabIndex = 8
        CheckBoxRunTo70.Text = "Υπολογισμός καλωδίων 90°C στους 70°C όπου εφαρμόζεται"
        CheckBoxRunTo70.UseVisualStyleBackColor = True
        CheckBoxUseMaxTemp.AutoSize = True
        CheckBoxUseMaxTemp.FlatStyle = FlatStyle.Popup
        CheckBoxUseMaxTemp.Location = New Point(41, 111)
        CheckBoxUseMaxTemp.Margin = New Padding(4, 3, 4, 3)
        CheckBoxUseMaxTemp.Name = "CheckBoxUseMaxTemp"
        CheckBoxUseMaxTemp.Size = New Size(322, 19)
        CheckBoxUseMaxTemp.TabIndex = 10
        CheckBoxUseMaxTemp.Text = "Εφαρμογή μέγιστης θερμοκρασίας λειτουργίας αγωγού"
        CheckBoxUseMaxTemp.UseVisualStyleBackColor = True
        NumericUpDownMaxTemp.Enabled = False
        NumericUpDownMaxTemp.Location = New Point(615, 110)
        NumericUpDownMaxTemp.Margin = New Padding(4, 3, 4, 3)
        NumericUpDownMaxTemp.Maximum = New Decimal(New Integer() {150, 0, 0, 0})
        NumericUpDownMaxTemp.Minimum = New Decimal(New Integer() {20, 0, 0, 0})
        NumericUpDownMaxTemp.Name = "NumericUpDownMaxTemp"
        NumericUpDownMaxTemp.Size = New Size(66, 23)
        NumericUpDownMaxTemp.TabIndex = 11
        NumericUpDownMaxTemp.TextAlign = HorizontalAlignment.Center
        NumericUpDownMaxTemp.Value = New Decimal(New Integer() {70, 0, 0, 0})
        Label15.AutoSize = True
        Label15.Location = New Point(517, 112)
        Label15.Margin = New Padding(4, 0, 4, 0)
        Label15.Name = "Label15"
        Label15.Size = New Size(84, 15)
        Label15.TabIndex = 1003
        Label15.Text = "Max temp (°C)"
        PanelBS7671_IEC_Checks.Controls.Add(CheckBoxForceAdiabaticPhFault)
        PanelBS7671_IEC_Checks.Controls.Add(PictureBox15)
        PanelBS7671_IEC_Checks.Controls.Add(PictureBox2)
        PanelBS7671_IEC_Checks.Controls.Add(PictureBox3)
        PanelBS7671_IEC_Checks.Controls.Add(PictureBox7)
        PanelBS7671_IEC_Checks.Controls.Add(CheckBoxHarmIb)
        PanelBS7671_IEC_Checks.Controls.Add(PictureBox8)
        PanelBS7671_IEC_Checks.Controls.Add(PictureBox11)
        PanelBS7671_IEC_Checks.Controls.Add(PictureBox9)
        PanelBS7671_IEC_Checks.Controls.Add(PictureBoxUseCC)
        PanelBS7671_IEC_Checks.Controls.Add(CheckBoxUseSimOverload)
        PanelBS7671_IEC_Checks.Controls.Add(PictureBoxUseCt)
        PanelBS7671_IEC_Checks.Controls.Add(CheckBoxUseCt)
        PanelBS7671_IEC_Checks.Controls.Add(PictureBoxSimOverload)
        PanelBS7671_IEC_Checks.Controls.Add(CheckBoxUseCC)
        PanelBS7671_IEC_Checks.Controls.Add(CheckBoxDeviceRating)
        PanelBS7671_IEC_Checks.Controls.Add(CheckBoxVDHarmonics)
        PanelBS7671_IEC_Checks.Controls.Add(CheckBoxFusesCheckIEC)
        PanelBS7671_IEC_Checks.Controls.Add(CheckBoxSWACPCEffect)
        PanelBS7671_IEC_Checks.Controls.Add(CheckBoxRCD41_5)
        PanelBS7671_IEC_Checks.Location = New Point(11, 121)
        PanelBS7671_IEC_Checks.Name = "PanelBS7671_IEC_Checks"
        PanelBS7671_IEC_Checks.Size = New Size(768, 318)
        PanelBS7671_IEC_Checks.TabIndex = 1028
        CheckBoxForceAdiabaticPhFault.AutoSize = True
        CheckBoxForceAdiabaticPhFault.CheckAlign = ContentAlignment.TopLeft
        CheckBoxForceAdiabaticPhFault.FlatStyle = FlatStyle.Popup
        CheckBoxForceAdiabaticPhFault.Location = New Point(37, 289)
        CheckBoxForceAdiabaticPhFault.Margin = New Padding(4, 3, 4, 3)
        CheckBoxForceAdiabaticPhFault.Name = "CheckBoxForceAdiabaticPhFault"
        CheckBoxForceAdiabaticPhFault.Size = New Size(277, 19)
        CheckBoxForceAdiabaticPhFault.TabIndex = 1025
        CheckBoxForceAdiabaticPhFault.Text = "Force adiabatic withstand check for phase faults"
        CheckBoxForceAdiabaticPhFault.TextAlign = ContentAlignment.TopLeft
        CheckBoxForceAdiabaticPhFault.UseVisualStyleBackColor = True
        CheckBoxASNZSHalfInVD.AutoSize = True
        CheckBoxASNZSHalfInVD.CheckAlign = ContentAlignment.TopLeft
        CheckBoxASNZSHalfInVD.FlatStyle = FlatStyle.Popup
        CheckBoxASNZSHalfInVD.Location = New Point(556, 47)
        CheckBoxASNZSHalfInVD.Margin = New Padding(4, 3, 4, 3)
        CheckBoxASNZSHalfInVD.Name = "CheckBoxASNZSHalfInVD"
        CheckBoxASNZSHalfInVD.Size = New Size(175, 19)
        CheckBoxASNZSHalfInVD.TabIndex = 7
        CheckBoxASNZSHalfInVD.Text = "Voltage drop at ½ In (3.6.2)"
        CheckBoxASNZSHalfInVD.TextAlign = ContentAlignment.TopLeft
        CheckBoxASNZSHalfInVD.UseVisualStyleBackColor = True
        CheckBoxASNZSVDOperatingTemp.AutoSize = True
        CheckBoxASNZSVDOperatingTemp.FlatStyle = FlatStyle.Popup
        CheckBoxASNZSVDOperatingTemp.Location = New Point(7, 72)
        CheckBoxASNZSVDOperatingTemp.Margin = New Padding(4, 3, 4, 3)
        CheckBoxASNZSVDOperatingTemp.Name = "CheckBoxASNZSVDOperatingTemp"
        CheckBoxASNZSVDOperatingTemp.Size = New Size(330, 19)
        CheckBoxASNZSVDOperatingTemp.TabIndex = 8
        CheckBoxASNZSVDOperatingTemp.Text = "Voltage drop at the conductor operating temperature (4.4)"
        CheckBoxASNZSVDOperatingTemp.UseVisualStyleBackColor = True
        PictureBox15.BackgroundImageLayout = ImageLayout.Center
        PictureBox15.Cursor = Cursors.Hand
        PictureBox15.Image = CType(resources.GetObject("PictureBox15.Image"), Image)
        PictureBox15.Location = New Point(4, 288)
        PictureBox15.Margin = New Padding(4, 3, 4, 3)
        PictureBox15.Name = "PictureBox15"
        PictureBox15.Size = New Size(20, 20)
        PictureBox15.SizeMode = PictureBoxSizeMode.StretchImage
        PictureBox15.TabIndex = 1024
        PictureBox15.TabStop = False
        PictureBox2.BackgroundImageLayout = ImageLayout.Center
        PictureBox2.Cursor = Cursors.Hand
        PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), Image)
        PictureBox2.Location = New Point(4, 3)
        PictureBox2.Margin = New Padding(4, 3, 4, 3)
        PictureBox2.Name = "PictureBox2"
        PictureBox2.Size = New Size(20, 20)
        PictureBox2.SizeMode = PictureBoxSizeMode.StretchImage
        PictureBox2.TabIndex = 97
        PictureBox2.TabStop = False
        PictureBox3.BackgroundImageLayout = ImageLayout.Center
        PictureBox3.Cursor = Cursors.Hand
        PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"), Image)
        PictureBox3.Location = New Point(4, 36)
        PictureBox3.Margin = New Padding(4, 3, 4, 3)
        PictureBox3.Name = "PictureBox3"
        PictureBox3.Size = New Size(20, 20)
        PictureBox3.SizeMode = PictureBoxSizeMode.StretchImage
        PictureBox3.TabIndex = 1005
        PictureBox3.TabStop = False
        PictureBox7.BackgroundImageLayout = ImageLayout.Center
        PictureBox7.Cursor = Cursors.Hand
        PictureBox7.Image = CType(resources.GetObject("PictureBox7.Image"), Image)
        PictureBox7.Location = New Point(4, 102)
        PictureBox7.Margin = New Padding(4, 3, 4, 3)
        PictureBox7.Name = "PictureBox7"
        PictureBox7.Size = New Size(20, 20)
        PictureBox7.SizeMode = PictureBoxSizeMode.StretchImage
        PictureBox7.TabIndex = 1010
        PictureBox7.TabStop = False
        CheckBoxHarmIb.AutoSize = True
        CheckBoxHarmIb.CheckAlign = ContentAlignment.TopLeft
        CheckBoxHarmIb.FlatStyle = FlatStyle.Popup
        CheckBoxHarmIb.Location = New Point(37, 169)
        CheckBoxHarmIb.Margin = New Padding(4, 3, 4, 3)
        CheckBoxHarmIb.Name = "CheckBoxHarmIb"
        CheckBoxHarmIb.Size = New Size(440, 19)
        CheckBoxHarmIb.TabIndex = 1020
        CheckBoxHarmIb.Text = "Consideration of the harmonic content effect on the design current calculation"
        CheckBoxHarmIb.TextAlign = ContentAlignment.TopLeft
        CheckBoxHarmIb.UseVisualStyleBackColor = True
        PictureBox8.BackgroundImageLayout = ImageLayout.Center
        PictureBox8.Cursor = Cursors.Hand
        PictureBox8.Image = CType(resources.GetObject("PictureBox8.Image"), Image)
        PictureBox8.Location = New Point(4, 71)
        PictureBox8.Margin = New Padding(4, 3, 4, 3)
        PictureBox8.Name = "PictureBox8"
        PictureBox8.Size = New Size(20, 20)
        PictureBox8.SizeMode = PictureBoxSizeMode.StretchImage
        PictureBox8.TabIndex = 1011
        PictureBox8.TabStop = False
        PictureBox11.BackgroundImageLayout = ImageLayout.Center
        PictureBox11.Cursor = Cursors.Hand
        PictureBox11.Image = CType(resources.GetObject("PictureBox11.Image"), Image)
        PictureBox11.Location = New Point(4, 165)
        PictureBox11.Margin = New Padding(4, 3, 4, 3)
        PictureBox11.Name = "PictureBox11"
        PictureBox11.Size = New Size(20, 20)
        PictureBox11.SizeMode = PictureBoxSizeMode.StretchImage
        PictureBox11.TabIndex = 1021
        PictureBox11.TabStop = False
        PictureBox9.BackgroundImageLayout = ImageLayout.Center
        PictureBox9.Cursor = Cursors.Hand
        PictureBox9.Image = CType(resources.GetObject("PictureBox9.Image"), Image)
        PictureBox9.Location = New Point(4, 134)
        PictureBox9.Margin = New Padding(4, 3, 4, 3)
        PictureBox9.Name = "PictureBox9"
        PictureBox9.Size = New Size(20, 20)
        PictureBox9.SizeMode = PictureBoxSizeMode.StretchImage
        PictureBox9.TabIndex = 1013
        PictureBox9.TabStop = False
        PictureBoxUseCC.BackgroundImageLayout = ImageLayout.Center
        PictureBoxUseCC.Cursor = Cursors.Hand
        PictureBoxUseCC.Image = CType(resources.GetObject("PictureBoxUseCC.Image"), Image)
        PictureBoxUseCC.Location = New Point(4, 195)
        PictureBoxUseCC.Margin = New Padding(4, 3, 4, 3)
        PictureBoxUseCC.Name = "PictureBoxUseCC"
        PictureBoxUseCC.Size = New Size(20, 20)
        PictureBoxUseCC.SizeMode = PictureBoxSizeMode.StretchImage
        PictureBoxUseCC.TabIndex = 1015
        PictureBoxUseCC.TabStop = False
        CheckBoxUseSimOverload.AutoSize = True
        CheckBoxUseSimOverload.CheckAlign = ContentAlignment.TopLeft
        CheckBoxUseSimOverload.FlatStyle = FlatStyle.Popup
        CheckBoxUseSimOverload.Location = New Point(37, 261)
        CheckBoxUseSimOverload.Margin = New Padding(4, 3, 4, 3)
        CheckBoxUseSimOverload.Name = "CheckBoxUseSimOverload"
        CheckBoxUseSimOverload.Size = New Size(438, 19)
        CheckBoxUseSimOverload.TabIndex = 1023
        CheckBoxUseSimOverload.Text = "Consideration of the Simultanous overload option (BS 7671, Appendinx 4.5.1.2)"
        CheckBoxUseSimOverload.TextAlign = ContentAlignment.TopLeft
        CheckBoxUseSimOverload.UseVisualStyleBackColor = True
        PictureBoxUseCt.BackgroundImageLayout = ImageLayout.Center
        PictureBoxUseCt.Cursor = Cursors.Hand
        PictureBoxUseCt.Image = CType(resources.GetObject("PictureBoxUseCt.Image"), Image)
        PictureBoxUseCt.Location = New Point(4, 226)
        PictureBoxUseCt.Margin = New Padding(4, 3, 4, 3)
        PictureBoxUseCt.Name = "PictureBoxUseCt"
        PictureBoxUseCt.Size = New Size(20, 20)
        PictureBoxUseCt.SizeMode = PictureBoxSizeMode.StretchImage
        PictureBoxUseCt.TabIndex = 1017
        PictureBoxUseCt.TabStop = False
        CheckBoxUseCt.AutoSize = True
        CheckBoxUseCt.CheckAlign = ContentAlignment.TopLeft
        CheckBoxUseCt.FlatStyle = FlatStyle.Popup
        CheckBoxUseCt.Location = New Point(37, 230)
        CheckBoxUseCt.Margin = New Padding(4, 3, 4, 3)
        CheckBoxUseCt.Name = "CheckBoxUseCt"
        CheckBoxUseCt.Size = New Size(486, 19)
        CheckBoxUseCt.TabIndex = 1022
        CheckBoxUseCt.Text = "Consideration of the Ct factor in the voltage drop calculation (BS 7671, Appendinx" &
    " 4.6.1)"
        CheckBoxUseCt.TextAlign = ContentAlignment.TopLeft
        CheckBoxUseCt.UseVisualStyleBackColor = True
        PictureBoxSimOverload.BackgroundImageLayout = ImageLayout.Center
        PictureBoxSimOverload.Cursor = Cursors.Hand
        PictureBoxSimOverload.Image = CType(resources.GetObject("PictureBoxSimOverload.Image"), Image)
        PictureBoxSimOverload.Location = New Point(4, 260)
        PictureBoxSimOverload.Margin = New Padding(4, 3, 4, 3)
        PictureBoxSimOverload.Name = "PictureBoxSimOverload"
        PictureBoxSimOverload.Size = New Size(20, 20)
        PictureBoxSimOverload.SizeMode = PictureBoxSizeMode.StretchImage
        PictureBoxSimOverload.TabIndex = 1019
        PictureBoxSimOverload.TabStop = False
        CheckBoxUseCC.AutoSize = True
        CheckBoxUseCC.CheckAlign = ContentAlignment.TopLeft
        CheckBoxUseCC.FlatStyle = FlatStyle.Popup
        CheckBoxUseCC.Location = New Point(37, 199)
        CheckBoxUseCC.Margin = New Padding(4, 3, 4, 3)
        CheckBoxUseCC.Name = "CheckBoxUseCC"
        CheckBoxUseCC.Size = New Size(533, 19)
        CheckBoxUseCC.TabIndex = 1021
        CheckBoxUseCC.Text = "Consideration of the Cc derating factor for circuits buried in the ground (BS 7671" &
    ", Appendinx 4.4)"
        CheckBoxUseCC.TextAlign = ContentAlignment.TopLeft
        CheckBoxUseCC.UseVisualStyleBackColor = True
        CheckBoxDeviceRating.FlatStyle = FlatStyle.Popup
        CheckBoxDeviceRating.Location = New Point(37, 59)
        CheckBoxDeviceRating.Margin = New Padding(4, 3, 4, 3)
        CheckBoxDeviceRating.Name = "CheckBoxDeviceRating"
        CheckBoxDeviceRating.Size = New Size(604, 47)
        CheckBoxDeviceRating.TabIndex = 7
        CheckBoxDeviceRating.Text = "Η ονομαστική ένταση των τελικών κυκλωμάτων να καθορίζεται με βάση την ονομαστική ε" &
    "νταση του μέσου προστασίας"
        CheckBoxDeviceRating.UseVisualStyleBackColor = True
        CheckBoxVDHarmonics.AutoSize = True
        CheckBoxVDHarmonics.CheckAlign = ContentAlignment.TopLeft
        CheckBoxVDHarmonics.FlatStyle = FlatStyle.Popup
        CheckBoxVDHarmonics.Location = New Point(37, 138)
        CheckBoxVDHarmonics.Margin = New Padding(4, 3, 4, 3)
        CheckBoxVDHarmonics.Name = "CheckBoxVDHarmonics"
        CheckBoxVDHarmonics.Size = New Size(431, 19)
        CheckBoxVDHarmonics.TabIndex = 1012
        CheckBoxVDHarmonics.Text = "Consideration of the harmonic content effect on the voltage drop calculation"
        CheckBoxVDHarmonics.TextAlign = ContentAlignment.TopLeft
        CheckBoxVDHarmonics.UseVisualStyleBackColor = True
        CheckBoxFusesCheckIEC.AutoSize = True
        CheckBoxFusesCheckIEC.FlatStyle = FlatStyle.Popup
        CheckBoxFusesCheckIEC.Location = New Point(37, 6)
        CheckBoxFusesCheckIEC.Margin = New Padding(4, 3, 4, 3)
        CheckBoxFusesCheckIEC.Name = "CheckBoxFusesCheckIEC"
        CheckBoxFusesCheckIEC.Size = New Size(296, 19)
        CheckBoxFusesCheckIEC.TabIndex = 12
        CheckBoxFusesCheckIEC.Text = "Check gG fuses for overload protection (I2 ≤ 1.45.Iz)"
        CheckBoxFusesCheckIEC.UseVisualStyleBackColor = True
        CheckBoxSWACPCEffect.AutoSize = True
        CheckBoxSWACPCEffect.CheckAlign = ContentAlignment.TopLeft
        CheckBoxSWACPCEffect.FlatStyle = FlatStyle.Popup
        CheckBoxSWACPCEffect.Location = New Point(37, 106)
        CheckBoxSWACPCEffect.Margin = New Padding(4, 3, 4, 3)
        CheckBoxSWACPCEffect.Name = "CheckBoxSWACPCEffect"
        CheckBoxSWACPCEffect.Size = New Size(451, 19)
        CheckBoxSWACPCEffect.TabIndex = 1009
        CheckBoxSWACPCEffect.Text = "Consideration of the Steel Wire Armour (SWA) effect on the separate parallel CPC"
        CheckBoxSWACPCEffect.TextAlign = ContentAlignment.TopLeft
        CheckBoxSWACPCEffect.UseVisualStyleBackColor = True
        CheckBoxRCD41_5.AutoSize = True
        CheckBoxRCD41_5.FlatStyle = FlatStyle.Popup
        CheckBoxRCD41_5.Location = New Point(37, 38)
        CheckBoxRCD41_5.Margin = New Padding(4, 3, 4, 3)
        CheckBoxRCD41_5.Name = "CheckBoxRCD41_5"
        CheckBoxRCD41_5.Size = New Size(470, 19)
        CheckBoxRCD41_5.TabIndex = 6
        CheckBoxRCD41_5.Text = "Μέγιστο Zs από τον πίνακα 41.5 με χρήση RCD σε συστήματα ΤΝ (BS7671 411.4.204)"
        CheckBoxRCD41_5.UseVisualStyleBackColor = True
        TabPageSelecivity.Controls.Add(CheckBoxExcludeTolerances)
        TabPageSelecivity.Controls.Add(CheckBoxSPDSelectivity)
        TabPageSelecivity.Controls.Add(CheckBoxNoEnergyBasedSelectivity)
        TabPageSelecivity.Controls.Add(CheckBoxEarthFaultSelectivity)
        TabPageSelecivity.Controls.Add(GroupBox5)
        TabPageSelecivity.Controls.Add(CheckBoxDiscriminationSupply)
        TabPageSelecivity.Controls.Add(CheckBoxSelectivityTables)
        TabPageSelecivity.Controls.Add(GroupBoxASNZSSelectivity)
        TabPageSelecivity.Location = New Point(4, 24)
        TabPageSelecivity.Margin = New Padding(4, 3, 4, 3)
        TabPageSelecivity.Name = "TabPageSelecivity"
        TabPageSelecivity.Padding = New Padding(4, 3, 4, 3)
        TabPageSelecivity.Size = New Size(798, 651)
        TabPageSelecivity.TabIndex = 1
        TabPageSelecivity.Text = "Επιλεκτικότητα - Διάκριση λειτουργίας"
        TabPageSelecivity.UseVisualStyleBackColor = True
        CheckBoxExcludeTolerances.AutoSize = True
        CheckBoxExcludeTolerances.FlatStyle = FlatStyle.Popup
        CheckBoxExcludeTolerances.Location = New Point(7, 175)
        CheckBoxExcludeTolerances.Margin = New Padding(4, 3, 4, 3)
        CheckBoxExcludeTolerances.Name = "CheckBoxExcludeTolerances"
        CheckBoxExcludeTolerances.Size = New Size(218, 19)
        CheckBoxExcludeTolerances.TabIndex = 1009
        CheckBoxExcludeTolerances.Text = "Exclude time-current curve tolerance"
        CheckBoxExcludeTolerances.UseVisualStyleBackColor = True
        CheckBoxExcludeTolerances.Visible = False
        CheckBoxSPDSelectivity.AutoSize = True
        CheckBoxSPDSelectivity.FlatStyle = FlatStyle.Popup
        CheckBoxSPDSelectivity.Location = New Point(7, 135)
        CheckBoxSPDSelectivity.Margin = New Padding(4, 3, 4, 3)
        CheckBoxSPDSelectivity.Name = "CheckBoxSPDSelectivity"
        CheckBoxSPDSelectivity.Size = New Size(314, 19)
        CheckBoxSPDSelectivity.TabIndex = 1008
        CheckBoxSPDSelectivity.Text = "Προειδοποιήσεις ελέγχου επιλεκτικής λειτουργίας SPD"
        CheckBoxSPDSelectivity.UseVisualStyleBackColor = True
        CheckBoxNoEnergyBasedSelectivity.AutoSize = True
        CheckBoxNoEnergyBasedSelectivity.FlatStyle = FlatStyle.Popup
        CheckBoxNoEnergyBasedSelectivity.Location = New Point(607, 229)
        CheckBoxNoEnergyBasedSelectivity.Margin = New Padding(4, 3, 4, 3)
        CheckBoxNoEnergyBasedSelectivity.Name = "CheckBoxNoEnergyBasedSelectivity"
        CheckBoxNoEnergyBasedSelectivity.Size = New Size(115, 19)
        CheckBoxNoEnergyBasedSelectivity.TabIndex = 1007
        CheckBoxNoEnergyBasedSelectivity.Text = "Απενεργοποίηση"
        CheckBoxNoEnergyBasedSelectivity.UseVisualStyleBackColor = True
        CheckBoxEarthFaultSelectivity.FlatStyle = FlatStyle.Popup
        CheckBoxEarthFaultSelectivity.Location = New Point(7, 78)
        CheckBoxEarthFaultSelectivity.Margin = New Padding(4, 3, 4, 3)
        CheckBoxEarthFaultSelectivity.Name = "CheckBoxEarthFaultSelectivity"
        CheckBoxEarthFaultSelectivity.Size = New Size(741, 51)
        CheckBoxEarthFaultSelectivity.TabIndex = 99
        CheckBoxEarthFaultSelectivity.Text = "Να γίνεται πάντα ο έλεγχος κατά τη βλάβη προς τη γη έστω και αν δεν υπάρχουν σχετικε" &
    "ς συσκευές με προστασία έναντι βλάβης προς τη γη"
        CheckBoxEarthFaultSelectivity.UseVisualStyleBackColor = True
        GroupBox5.Controls.Add(PictureBox5)
        GroupBox5.Controls.Add(Panel1)
        GroupBox5.Controls.Add(CheckBoxSelectivityLetThroughEnergy)
        GroupBox5.Location = New Point(7, 228)
        GroupBox5.Margin = New Padding(4, 3, 4, 3)
        GroupBox5.Name = "GroupBox5"
        GroupBox5.Padding = New Padding(4, 3, 4, 3)
        GroupBox5.Size = New Size(783, 290)
        GroupBox5.TabIndex = 1007
        GroupBox5.TabStop = False
        GroupBox5.Text = "'Eλεγχος επιλεκτικότητας Energy-based"
        PictureBox5.Anchor = AnchorStyles.Top
        PictureBox5.BackgroundImageLayout = ImageLayout.Center
        PictureBox5.Cursor = Cursors.Hand
        PictureBox5.Image = CType(resources.GetObject("PictureBox5.Image"), Image)
        PictureBox5.Location = New Point(22, 51)
        PictureBox5.Margin = New Padding(4, 3, 4, 3)
        PictureBox5.Name = "PictureBox5"
        PictureBox5.Size = New Size(20, 20)
        PictureBox5.SizeMode = PictureBoxSizeMode.StretchImage
        PictureBox5.TabIndex = 1007
        PictureBox5.TabStop = False
        Panel1.BackColor = Color.White
        Panel1.BorderStyle = BorderStyle.FixedSingle
        Panel1.Controls.Add(RadioButtonUseMaxIscEnd)
        Panel1.Controls.Add(PictureBox10)
        Panel1.Controls.Add(Label26)
        Panel1.Controls.Add(Label25)
        Panel1.Controls.Add(RadioButtonUseMaxIsc)
        Panel1.Controls.Add(PictureBox4)
        Panel1.Controls.Add(RadioButtonUseMinisc)
        Panel1.Location = New Point(7, 105)
        Panel1.Margin = New Padding(4, 3, 4, 3)
        Panel1.Name = "Panel1"
        Panel1.Size = New Size(768, 166)
        Panel1.TabIndex = 1006
        RadioButtonUseMaxIscEnd.AutoSize = True
        RadioButtonUseMaxIscEnd.FlatStyle = FlatStyle.Popup
        RadioButtonUseMaxIscEnd.Location = New Point(134, 113)
        RadioButtonUseMaxIscEnd.Margin = New Padding(4, 3, 4, 3)
        RadioButtonUseMaxIscEnd.Name = "RadioButtonUseMaxIscEnd"
        RadioButtonUseMaxIscEnd.Size = New Size(416, 19)
        RadioButtonUseMaxIscEnd.TabIndex = 1
        RadioButtonUseMaxIscEnd.TabStop = True
        RadioButtonUseMaxIscEnd.Text = "Με βάση το μέγιστο ρέυμα βλάβης (max Isc) στο τέρμα του κυκλώματος "
        RadioButtonUseMaxIscEnd.UseVisualStyleBackColor = True
        PictureBox10.Image = CType(resources.GetObject("PictureBox10.Image"), Image)
        PictureBox10.Location = New Point(14, 12)
        PictureBox10.Margin = New Padding(4, 3, 4, 3)
        PictureBox10.Name = "PictureBox10"
        PictureBox10.Size = New Size(66, 146)
        PictureBox10.TabIndex = 1011
        PictureBox10.TabStop = False
        Label26.AutoSize = True
        Label26.Location = New Point(114, 91)
        Label26.Margin = New Padding(4, 0, 4, 0)
        Label26.Name = "Label26"
        Label26.Size = New Size(305, 15)
        Label26.TabIndex = 1010
        Label26.Text = "Βραχυκύκλωμα στο σημείο εγκατάστασης του φορτίου"
        Label25.AutoSize = True
        Label25.Location = New Point(114, 11)
        Label25.Margin = New Padding(4, 0, 4, 0)
        Label25.Name = "Label25"
        Label25.Size = New Size(360, 15)
        Label25.TabIndex = 1009
        Label25.Text = "Βραχυκύκλωμα στο σημείο εγκατάστασης του μέσου προστασίας"
        RadioButtonUseMaxIsc.AutoSize = True
        RadioButtonUseMaxIsc.FlatStyle = FlatStyle.Popup
        RadioButtonUseMaxIsc.Location = New Point(134, 31)
        RadioButtonUseMaxIsc.Margin = New Padding(4, 3, 4, 3)
        RadioButtonUseMaxIsc.Name = "RadioButtonUseMaxIsc"
        RadioButtonUseMaxIsc.Size = New Size(438, 19)
        RadioButtonUseMaxIsc.TabIndex = 0
        RadioButtonUseMaxIsc.TabStop = True
        RadioButtonUseMaxIsc.Text = "Με βάση το μέγιστο ρέυμα βλάβης (max Isc) στην αφετηρία του κυκλώματος"
        RadioButtonUseMaxIsc.UseVisualStyleBackColor = True
        PictureBox4.Anchor = AnchorStyles.Top
        PictureBox4.BackgroundImageLayout = ImageLayout.Center
        PictureBox4.Cursor = Cursors.Hand
        PictureBox4.Image = CType(resources.GetObject("PictureBox4.Image"), Image)
        PictureBox4.Location = New Point(727, 12)
        PictureBox4.Margin = New Padding(4, 3, 4, 3)
        PictureBox4.Name = "PictureBox4"
        PictureBox4.Size = New Size(20, 20)
        PictureBox4.SizeMode = PictureBoxSizeMode.StretchImage
        PictureBox4.TabIndex = 98
        PictureBox4.TabStop = False
        RadioButtonUseMinisc.AutoSize = True
        RadioButtonUseMinisc.FlatStyle = FlatStyle.Popup
        RadioButtonUseMinisc.Location = New Point(134, 140)
        RadioButtonUseMinisc.Margin = New Padding(4, 3, 4, 3)
        RadioButtonUseMinisc.Name = "RadioButtonUseMinisc"
        RadioButtonUseMinisc.Size = New Size(421, 19)
        RadioButtonUseMinisc.TabIndex = 2
        RadioButtonUseMinisc.TabStop = True
        RadioButtonUseMinisc.Text = "Με βάση το ελάχιστο ρέυμα βλάβης (min Isc) στο τέρμα του κυκλώματος "
        RadioButtonUseMinisc.UseVisualStyleBackColor = True
        CheckBoxSelectivityLetThroughEnergy.AutoSize = True
        CheckBoxSelectivityLetThroughEnergy.FlatStyle = FlatStyle.Popup
        CheckBoxSelectivityLetThroughEnergy.Location = New Point(61, 51)
        CheckBoxSelectivityLetThroughEnergy.Margin = New Padding(4, 3, 4, 3)
        CheckBoxSelectivityLetThroughEnergy.Name = "CheckBoxSelectivityLetThroughEnergy"
        CheckBoxSelectivityLetThroughEnergy.Size = New Size(551, 19)
        CheckBoxSelectivityLetThroughEnergy.TabIndex = 1005
        CheckBoxSelectivityLetThroughEnergy.Text = "Έλεγχος επιλεκτικής λειρουργίας με βάση τις καμπύλες Let-Through energy μεταξύ cir" &
    "cuit-breakers"
        CheckBoxSelectivityLetThroughEnergy.UseVisualStyleBackColor = True
        CheckBoxDiscriminationSupply.AutoSize = True
        CheckBoxDiscriminationSupply.FlatStyle = FlatStyle.Popup
        CheckBoxDiscriminationSupply.Location = New Point(7, 17)
        CheckBoxDiscriminationSupply.Margin = New Padding(4, 3, 4, 3)
        CheckBoxDiscriminationSupply.Name = "CheckBoxDiscriminationSupply"
        CheckBoxDiscriminationSupply.Size = New Size(620, 19)
        CheckBoxDiscriminationSupply.TabIndex = 0
        CheckBoxDiscriminationSupply.Text = "Προειδοποιήσεις ελέγχου επιλεκτικής λειτουργίας με τα μέσα συμπληρωματικής προστασ" &
    "ίας από τον παροχέα" & vbCrLf
        CheckBoxDiscriminationSupply.UseVisualStyleBackColor = True
        CheckBoxSelectivityTables.AutoSize = True
        CheckBoxSelectivityTables.FlatStyle = FlatStyle.Popup
        CheckBoxSelectivityTables.Location = New Point(7, 53)
        CheckBoxSelectivityTables.Margin = New Padding(4, 3, 4, 3)
        CheckBoxSelectivityTables.Name = "CheckBoxSelectivityTables"
        CheckBoxSelectivityTables.Size = New Size(572, 19)
        CheckBoxSelectivityTables.TabIndex = 1004
        CheckBoxSelectivityTables.Text = "Προειδοποιήσεις ελέγχου επιλεκτικής λειτουργίας όταν τα δεδομένα του κατασκευαστή " &
    "δεν υπάρχουν"
        CheckBoxSelectivityTables.UseVisualStyleBackColor = True
        GroupBoxASNZSSelectivity.Controls.Add(CheckBoxASNZSSelectivity80A)
        GroupBoxASNZSSelectivity.Controls.Add(CheckBoxASNZSSelectivityRatios)
        GroupBoxASNZSSelectivity.Location = New Point(7, 525)
        GroupBoxASNZSSelectivity.Margin = New Padding(4, 3, 4, 3)
        GroupBoxASNZSSelectivity.Name = "GroupBoxASNZSSelectivity"
        GroupBoxASNZSSelectivity.Padding = New Padding(4, 3, 4, 3)
        GroupBoxASNZSSelectivity.Size = New Size(783, 75)
        GroupBoxASNZSSelectivity.TabIndex = 1010
        GroupBoxASNZSSelectivity.TabStop = False
        GroupBoxASNZSSelectivity.Text = "AS/NZS 3000 Clause 2.5.7.2.3"
        GroupBoxASNZSSelectivity.Visible = False
        CheckBoxASNZSSelectivity80A.AutoSize = True
        CheckBoxASNZSSelectivity80A.Checked = True
        CheckBoxASNZSSelectivity80A.CheckState = CheckState.Checked
        CheckBoxASNZSSelectivity80A.FlatStyle = FlatStyle.Popup
        CheckBoxASNZSSelectivity80A.Location = New Point(7, 22)
        CheckBoxASNZSSelectivity80A.Margin = New Padding(4, 3, 4, 3)
        CheckBoxASNZSSelectivity80A.Name = "CheckBoxASNZSSelectivity80A"
        CheckBoxASNZSSelectivity80A.Size = New Size(520, 19)
        CheckBoxASNZSSelectivity80A.TabIndex = 0
        CheckBoxASNZSSelectivity80A.Text = "Apply the C2 ≤ 80 A exception (discrimination not required; never for safety servi" &
    "ces)"
        CheckBoxASNZSSelectivity80A.UseVisualStyleBackColor = True
        CheckBoxASNZSSelectivityRatios.AutoSize = True
        CheckBoxASNZSSelectivityRatios.Checked = True
        CheckBoxASNZSSelectivityRatios.CheckState = CheckState.Checked
        CheckBoxASNZSSelectivityRatios.FlatStyle = FlatStyle.Popup
        CheckBoxASNZSSelectivityRatios.Location = New Point(7, 46)
        CheckBoxASNZSSelectivityRatios.Margin = New Padding(4, 3, 4, 3)
        CheckBoxASNZSSelectivityRatios.Name = "CheckBoxASNZSSelectivityRatios"
        CheckBoxASNZSSelectivityRatios.Size = New Size(420, 19)
        CheckBoxASNZSSelectivityRatios.TabIndex = 1
        CheckBoxASNZSSelectivityRatios.Text = "Accept the deemed ratios (C1 ≥ 1.5 × C2, F1 ≥ 2 × F2)"
        CheckBoxASNZSSelectivityRatios.UseVisualStyleBackColor = True
        TabPageFaultLevels.Controls.Add(GroupBox12)
        TabPageFaultLevels.Controls.Add(PictureBox12)
        TabPageFaultLevels.Controls.Add(GroupBox1)
        TabPageFaultLevels.Controls.Add(GroupBox8)
        TabPageFaultLevels.Controls.Add(GroupBox2)
        TabPageFaultLevels.Location = New Point(4, 24)
        TabPageFaultLevels.Margin = New Padding(4, 3, 4, 3)
        TabPageFaultLevels.Name = "TabPageFaultLevels"
        TabPageFaultLevels.Padding = New Padding(4, 3, 4, 3)
        TabPageFaultLevels.Size = New Size(798, 651)
        TabPageFaultLevels.TabIndex = 2
        TabPageFaultLevels.Text = "Επίπεδα βλάβης"
        TabPageFaultLevels.UseVisualStyleBackColor = True
        GroupBox12.Controls.Add(RadioButtonIcsMaxEnd)
        GroupBox12.Controls.Add(PictureBox14)
        GroupBox12.Controls.Add(Label27)
        GroupBox12.Controls.Add(RadioButtonIcsMaxStart)
        GroupBox12.Location = New Point(7, 135)
        GroupBox12.Margin = New Padding(4, 3, 4, 3)
        GroupBox12.Name = "GroupBox12"
        GroupBox12.Padding = New Padding(4, 3, 4, 3)
        GroupBox12.Size = New Size(783, 138)
        GroupBox12.TabIndex = 13
        GroupBox12.TabStop = False
        GroupBox12.Text = "Protective devices breaking capacity checks"
        RadioButtonIcsMaxEnd.AutoSize = True
        RadioButtonIcsMaxEnd.FlatStyle = FlatStyle.Popup
        RadioButtonIcsMaxEnd.Location = New Point(83, 100)
        RadioButtonIcsMaxEnd.Margin = New Padding(4, 3, 4, 3)
        RadioButtonIcsMaxEnd.Name = "RadioButtonIcsMaxEnd"
        RadioButtonIcsMaxEnd.Size = New Size(416, 19)
        RadioButtonIcsMaxEnd.TabIndex = 1013
        RadioButtonIcsMaxEnd.TabStop = True
        RadioButtonIcsMaxEnd.Text = "Με βάση το μέγιστο ρέυμα βλάβης (max Isc) στο τέρμα του κυκλώματος "
        RadioButtonIcsMaxEnd.UseVisualStyleBackColor = True
        PictureBox14.BorderStyle = BorderStyle.FixedSingle
        PictureBox14.Image = CType(resources.GetObject("PictureBox14.Image"), Image)
        PictureBox14.Location = New Point(9, 26)
        PictureBox14.Margin = New Padding(4, 3, 4, 3)
        PictureBox14.Name = "PictureBox14"
        PictureBox14.Size = New Size(56, 110)
        PictureBox14.TabIndex = 1015
        PictureBox14.TabStop = False
        Label27.AutoSize = True
        Label27.Location = New Point(83, 19)
        Label27.Margin = New Padding(4, 0, 4, 0)
    End Sub
End Class
