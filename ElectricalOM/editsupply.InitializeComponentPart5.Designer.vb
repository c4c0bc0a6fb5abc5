Partial Class editsupply
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart5()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(editsupply))
        TextBoxCTRatioCheckIs.ReadOnly = True
        TextBoxCTRatioCheckIs.Size = New Size(51, 23)
        TextBoxCTRatioCheckIs.TabIndex = 14
        TextBoxCTRatioCheckIs.TabStop = False
        TextBoxCTRatioCheckIs.Text = "1"
        TextBoxCTRatioCheckIs.TextAlign = HorizontalAlignment.Center
        TextBoxCTRatioCheckIs.Visible = False
        '
        'Label44
        '
        Label44.AutoSize = True
        Label44.Location = New Point(5, 73)
        Label44.Margin = New Padding(4, 0, 4, 0)
        Label44.Name = "Label44"
        Label44.Size = New Size(75, 15)
        Label44.TabIndex = 13
        Label44.Text = "Check for Isc"
        Label44.Visible = False
        '
        'TextBoxCTRatioCheckIsc
        '
        TextBoxCTRatioCheckIsc.BorderStyle = BorderStyle.FixedSingle
        TextBoxCTRatioCheckIsc.Location = New Point(99, 69)
        TextBoxCTRatioCheckIsc.Margin = New Padding(4, 3, 4, 3)
        TextBoxCTRatioCheckIsc.Name = "TextBoxCTRatioCheckIsc"
        TextBoxCTRatioCheckIsc.ReadOnly = True
        TextBoxCTRatioCheckIsc.Size = New Size(51, 23)
        TextBoxCTRatioCheckIsc.TabIndex = 12
        TextBoxCTRatioCheckIsc.TabStop = False
        TextBoxCTRatioCheckIsc.Text = "1"
        TextBoxCTRatioCheckIsc.TextAlign = HorizontalAlignment.Center
        TextBoxCTRatioCheckIsc.Visible = False
        '
        'TextBoxCTRATIO
        '
        TextBoxCTRATIO.BorderStyle = BorderStyle.FixedSingle
        TextBoxCTRATIO.Location = New Point(276, 39)
        TextBoxCTRATIO.Margin = New Padding(4, 3, 4, 3)
        TextBoxCTRATIO.Name = "TextBoxCTRATIO"
        TextBoxCTRATIO.ReadOnly = True
        TextBoxCTRATIO.Size = New Size(48, 23)
        TextBoxCTRATIO.TabIndex = 11
        TextBoxCTRATIO.TabStop = False
        TextBoxCTRATIO.Text = "1"
        TextBoxCTRATIO.TextAlign = HorizontalAlignment.Center
        '
        'Label43
        '
        Label43.AutoSize = True
        Label43.Location = New Point(236, 43)
        Label43.Margin = New Padding(4, 0, 4, 0)
        Label43.Name = "Label43"
        Label43.Size = New Size(32, 15)
        Label43.TabIndex = 6
        Label43.Text = "CTR:"
        '
        'Label42
        '
        Label42.AutoSize = True
        Label42.Location = New Point(154, 42)
        Label42.Margin = New Padding(4, 0, 4, 0)
        Label42.Name = "Label42"
        Label42.Size = New Size(12, 15)
        Label42.TabIndex = 5
        Label42.Text = "/"
        '
        'NumericUpDownCT_out
        '
        NumericUpDownCT_out.Location = New Point(173, 39)
        NumericUpDownCT_out.Margin = New Padding(4, 3, 4, 3)
        NumericUpDownCT_out.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        NumericUpDownCT_out.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        NumericUpDownCT_out.Name = "NumericUpDownCT_out"
        NumericUpDownCT_out.Size = New Size(51, 23)
        NumericUpDownCT_out.TabIndex = 4
        NumericUpDownCT_out.TextAlign = HorizontalAlignment.Center
        NumericUpDownCT_out.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'NumericUpDownCT_In
        '
        NumericUpDownCT_In.Location = New Point(98, 39)
        NumericUpDownCT_In.Margin = New Padding(4, 3, 4, 3)
        NumericUpDownCT_In.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        NumericUpDownCT_In.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        NumericUpDownCT_In.Name = "NumericUpDownCT_In"
        NumericUpDownCT_In.Size = New Size(51, 23)
        NumericUpDownCT_In.TabIndex = 3
        NumericUpDownCT_In.TextAlign = HorizontalAlignment.Center
        NumericUpDownCT_In.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label41
        '
        Label41.AutoSize = True
        Label41.Location = New Point(6, 43)
        Label41.Margin = New Padding(4, 0, 4, 0)
        Label41.Name = "Label41"
        Label41.Size = New Size(74, 15)
        Label41.TabIndex = 1
        Label41.Text = "Prim. / Secd."
        '
        'CheckBoxMV
        '
        CheckBoxMV.AutoSize = True
        CheckBoxMV.FlatStyle = FlatStyle.Popup
        CheckBoxMV.Location = New Point(391, 14)
        CheckBoxMV.Margin = New Padding(4, 3, 4, 3)
        CheckBoxMV.Name = "CheckBoxMV"
        CheckBoxMV.Size = New Size(164, 34)
        CheckBoxMV.TabIndex = 4
        CheckBoxMV.Text = "Εμφάνιση παροχής HV" & vbCrLf & "στο σχηματικό διάγραμμα"
        CheckBoxMV.UseVisualStyleBackColor = True
        '
        'Label38
        '
        Label38.AutoSize = True
        Label38.Location = New Point(338, 30)
        Label38.Margin = New Padding(4, 0, 4, 0)
        Label38.Name = "Label38"
        Label38.Size = New Size(14, 15)
        Label38.TabIndex = 20
        Label38.Text = "V"
        '
        'Label39
        '
        Label39.AutoSize = True
        Label39.Location = New Point(244, 30)
        Label39.Margin = New Padding(4, 0, 4, 0)
        Label39.Name = "Label39"
        Label39.Size = New Size(14, 15)
        Label39.TabIndex = 18
        Label39.Text = "V"
        '
        'Label40
        '
        Label40.AutoSize = True
        Label40.Location = New Point(7, 30)
        Label40.Margin = New Padding(4, 0, 4, 0)
        Label40.Name = "Label40"
        Label40.Size = New Size(49, 15)
        Label40.TabIndex = 16
        Label40.Text = "Voltage:"
        '
        'Label37
        '
        Label37.AutoSize = True
        Label37.Location = New Point(826, 215)
        Label37.Margin = New Padding(4, 0, 4, 0)
        Label37.Name = "Label37"
        Label37.Size = New Size(17, 15)
        Label37.TabIndex = 14
        Label37.Text = "%"
        '
        'Label36
        '
        Label36.AutoSize = True
        Label36.Location = New Point(514, 213)
        Label36.Margin = New Padding(4, 0, 4, 0)
        Label36.Name = "Label36"
        Label36.Size = New Size(130, 15)
        Label36.TabIndex = 13
        Label36.Text = "HV Protection Rated at:"
        '
        'Label35
        '
        Label35.AutoSize = True
        Label35.Location = New Point(826, 188)
        Label35.Margin = New Padding(4, 0, 4, 0)
        Label35.Name = "Label35"
        Label35.Size = New Size(15, 15)
        Label35.TabIndex = 11
        Label35.Text = "A"
        '
        'Label34
        '
        Label34.AutoSize = True
        Label34.Location = New Point(514, 188)
        Label34.Margin = New Padding(4, 0, 4, 0)
        Label34.Name = "Label34"
        Label34.Size = New Size(121, 15)
        Label34.TabIndex = 9
        Label34.Text = "HV Protection Rating:"
        '
        'Panel4
        '
        Panel4.BorderStyle = BorderStyle.FixedSingle
        Panel4.Controls.Add(CheckBoxUseHVProtection)
        Panel4.Location = New Point(391, 140)
        Panel4.Margin = New Padding(4, 3, 4, 3)
        Panel4.Name = "Panel4"
        Panel4.Size = New Size(79, 33)
        Panel4.TabIndex = 1
        '
        'CheckBoxUseHVProtection
        '
        CheckBoxUseHVProtection.AutoSize = True
        CheckBoxUseHVProtection.FlatStyle = FlatStyle.Popup
        CheckBoxUseHVProtection.Location = New Point(6, 7)
        CheckBoxUseHVProtection.Margin = New Padding(4, 3, 4, 3)
        CheckBoxUseHVProtection.Name = "CheckBoxUseHVProtection"
        CheckBoxUseHVProtection.Size = New Size(59, 19)
        CheckBoxUseHVProtection.TabIndex = 105
        CheckBoxUseHVProtection.Text = "Χρήση"
        CheckBoxUseHVProtection.UseVisualStyleBackColor = True
        '
        'GroupBox1HV
        '
        GroupBox1HV.Controls.Add(PictureBoxHVDeviceIn)
        GroupBox1HV.Controls.Add(ProtectiveDeviceSelectorControlHV)
        GroupBox1HV.Location = New Point(7, 150)
        GroupBox1HV.Margin = New Padding(4, 3, 4, 3)
        GroupBox1HV.Name = "GroupBox1HV"
        GroupBox1HV.Padding = New Padding(4, 3, 4, 3)
        GroupBox1HV.Size = New Size(479, 198)
        GroupBox1HV.TabIndex = 2
        GroupBox1HV.TabStop = False
        GroupBox1HV.Text = "Προστασία High Voltage"
        '
        'PictureBoxHVDeviceIn
        '
        PictureBoxHVDeviceIn.Location = New Point(93, 113)
        PictureBoxHVDeviceIn.Margin = New Padding(4, 3, 4, 3)
        PictureBoxHVDeviceIn.Name = "PictureBoxHVDeviceIn"
        PictureBoxHVDeviceIn.Size = New Size(29, 28)
        PictureBoxHVDeviceIn.TabIndex = 120
        PictureBoxHVDeviceIn.TabStop = False
        '
        'ProtectiveDeviceSelectorControlHV
        '
        ProtectiveDeviceSelectorControlHV.Location = New Point(19, 35)
        ProtectiveDeviceSelectorControlHV.Margin = New Padding(5, 3, 5, 3)
        ProtectiveDeviceSelectorControlHV.Name = "ProtectiveDeviceSelectorControlHV"
        ProtectiveDeviceSelectorControlHV.Size = New Size(438, 149)
        ProtectiveDeviceSelectorControlHV.TabIndex = 104
        '
        'Label31
        '
        Label31.AutoSize = True
        Label31.Location = New Point(338, 60)
        Label31.Margin = New Padding(4, 0, 4, 0)
        Label31.Name = "Label31"
        Label31.Size = New Size(15, 15)
        Label31.TabIndex = 6
        Label31.Text = "A"
        '
        'Label33
        '
        Label33.AutoSize = True
        Label33.Location = New Point(270, 6)
        Label33.Margin = New Padding(4, 0, 4, 0)
        Label33.Name = "Label33"
        Label33.Size = New Size(62, 15)
        Label33.TabIndex = 4
        Label33.Text = "Secondary"
        '
        'Label29
        '
        Label29.AutoSize = True
        Label29.Location = New Point(244, 60)
        Label29.Margin = New Padding(4, 0, 4, 0)
        Label29.Name = "Label29"
        Label29.Size = New Size(15, 15)
        Label29.TabIndex = 3
        Label29.Text = "A"
        '
        'Label28
        '
        Label28.AutoSize = True
        Label28.Location = New Point(188, 6)
        Label28.Margin = New Padding(4, 0, 4, 0)
        Label28.Name = "Label28"
        Label28.Size = New Size(48, 15)
        Label28.TabIndex = 1
        Label28.Text = "Primary"
        '
        'Label27
        '
        Label27.AutoSize = True
        Label27.Location = New Point(7, 60)
        Label27.Margin = New Padding(4, 0, 4, 0)
        Label27.Name = "Label27"
        Label27.Size = New Size(140, 15)
        Label27.TabIndex = 0
        Label27.Text = "Transformer Load Rating:"
        '
        'TextBoxIbLV
        '
        TextBoxIbLV.BorderStyle = BorderStyle.FixedSingle
        TextBoxIbLV.Location = New Point(272, 87)
        TextBoxIbLV.Margin = New Padding(4, 3, 4, 3)
        TextBoxIbLV.Name = "TextBoxIbLV"
        TextBoxIbLV.ReadOnly = True
        TextBoxIbLV.Size = New Size(58, 23)
        TextBoxIbLV.TabIndex = 26
        TextBoxIbLV.TabStop = False
        TextBoxIbLV.TextAlign = HorizontalAlignment.Center
        '
        'TextBoxIbHV
        '
        TextBoxIbHV.BorderStyle = BorderStyle.FixedSingle
        TextBoxIbHV.Location = New Point(177, 87)
        TextBoxIbHV.Margin = New Padding(4, 3, 4, 3)
        TextBoxIbHV.Name = "TextBoxIbHV"
        TextBoxIbHV.ReadOnly = True
        TextBoxIbHV.Size = New Size(58, 23)
        TextBoxIbHV.TabIndex = 24
        TextBoxIbHV.TabStop = False
        TextBoxIbHV.TextAlign = HorizontalAlignment.Center
        '
        'TextBoxSecondaryV
        '
        TextBoxSecondaryV.BorderStyle = BorderStyle.FixedSingle
        TextBoxSecondaryV.Location = New Point(273, 27)
        TextBoxSecondaryV.Margin = New Padding(4, 3, 4, 3)
        TextBoxSecondaryV.Name = "TextBoxSecondaryV"
        TextBoxSecondaryV.ReadOnly = True
        TextBoxSecondaryV.Size = New Size(58, 23)
        TextBoxSecondaryV.TabIndex = 19
        TextBoxSecondaryV.TabStop = False
        TextBoxSecondaryV.TextAlign = HorizontalAlignment.Center
        '
        'TextBoxPrimaryV
        '
        TextBoxPrimaryV.BorderStyle = BorderStyle.FixedSingle
        TextBoxPrimaryV.Location = New Point(178, 27)
        TextBoxPrimaryV.Margin = New Padding(4, 3, 4, 3)
        TextBoxPrimaryV.Name = "TextBoxPrimaryV"
        TextBoxPrimaryV.ReadOnly = True
        TextBoxPrimaryV.Size = New Size(58, 23)
        TextBoxPrimaryV.TabIndex = 17
        TextBoxPrimaryV.TabStop = False
        TextBoxPrimaryV.TextAlign = HorizontalAlignment.Center
        '
        'TextBoxHVRatingForDevice
        '
        TextBoxHVRatingForDevice.BorderStyle = BorderStyle.FixedSingle
        TextBoxHVRatingForDevice.Location = New Point(748, 185)
        TextBoxHVRatingForDevice.Margin = New Padding(4, 3, 4, 3)
        TextBoxHVRatingForDevice.Name = "TextBoxHVRatingForDevice"
        TextBoxHVRatingForDevice.ReadOnly = True
        TextBoxHVRatingForDevice.Size = New Size(71, 23)
        TextBoxHVRatingForDevice.TabIndex = 10
        TextBoxHVRatingForDevice.TabStop = False
        TextBoxHVRatingForDevice.TextAlign = HorizontalAlignment.Center
        '
        'TextBoxSecondaryLoad
        '
        TextBoxSecondaryLoad.BorderStyle = BorderStyle.FixedSingle
        TextBoxSecondaryLoad.Location = New Point(273, 57)
        TextBoxSecondaryLoad.Margin = New Padding(4, 3, 4, 3)
        TextBoxSecondaryLoad.Name = "TextBoxSecondaryLoad"
        TextBoxSecondaryLoad.ReadOnly = True
        TextBoxSecondaryLoad.Size = New Size(58, 23)
        TextBoxSecondaryLoad.TabIndex = 5
        TextBoxSecondaryLoad.TabStop = False
        TextBoxSecondaryLoad.TextAlign = HorizontalAlignment.Center
        '
        'TextBoxLoadPrimary
        '
        TextBoxLoadPrimary.BorderStyle = BorderStyle.FixedSingle
        TextBoxLoadPrimary.Location = New Point(178, 57)
        TextBoxLoadPrimary.Margin = New Padding(4, 3, 4, 3)
        TextBoxLoadPrimary.Name = "TextBoxLoadPrimary"
        TextBoxLoadPrimary.ReadOnly = True
        TextBoxLoadPrimary.Size = New Size(58, 23)
        TextBoxLoadPrimary.TabIndex = 2
        TextBoxLoadPrimary.TabStop = False
        TextBoxLoadPrimary.TextAlign = HorizontalAlignment.Center
        '
        'NumericUpDownInrushDuration
        '
        NumericUpDownInrushDuration.BorderStyle = BorderStyle.FixedSingle
        NumericUpDownInrushDuration.DecimalPlaces = 2
        NumericUpDownInrushDuration.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
        NumericUpDownInrushDuration.Location = New Point(747, 149)
        NumericUpDownInrushDuration.Margin = New Padding(4, 3, 4, 3)
        NumericUpDownInrushDuration.Name = "NumericUpDownInrushDuration"
        NumericUpDownInrushDuration.Size = New Size(71, 23)
        NumericUpDownInrushDuration.TabIndex = 120
        NumericUpDownInrushDuration.TextAlign = HorizontalAlignment.Center
        NumericUpDownInrushDuration.Value = New Decimal(New Integer() {1, 0, 0, 65536})
        '
        'NumericUpDownInrushMultiplier
        '
        NumericUpDownInrushMultiplier.BorderStyle = BorderStyle.FixedSingle
        NumericUpDownInrushMultiplier.DecimalPlaces = 2
        NumericUpDownInrushMultiplier.Location = New Point(748, 119)
        NumericUpDownInrushMultiplier.Margin = New Padding(4, 3, 4, 3)
        NumericUpDownInrushMultiplier.Name = "NumericUpDownInrushMultiplier"
        NumericUpDownInrushMultiplier.Size = New Size(71, 23)
        NumericUpDownInrushMultiplier.TabIndex = 119
        NumericUpDownInrushMultiplier.TextAlign = HorizontalAlignment.Center
        NumericUpDownInrushMultiplier.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'NumericUpDownHVRatingPercent
        '
        NumericUpDownHVRatingPercent.Location = New Point(748, 211)
        NumericUpDownHVRatingPercent.Margin = New Padding(4, 3, 4, 3)
        NumericUpDownHVRatingPercent.Maximum = New Decimal(New Integer() {200, 0, 0, 0})
        NumericUpDownHVRatingPercent.Minimum = New Decimal(New Integer() {100, 0, 0, 0})
        NumericUpDownHVRatingPercent.Name = "NumericUpDownHVRatingPercent"
        NumericUpDownHVRatingPercent.Size = New Size(71, 23)
        NumericUpDownHVRatingPercent.TabIndex = 3
        NumericUpDownHVRatingPercent.Value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'TabPageOther
        '
        TabPageOther.BackColor = SystemColors.Control
        TabPageOther.Controls.Add(LabelEqTag)
        TabPageOther.Controls.Add(TextBoxEqTag)
        TabPageOther.Controls.Add(LabelElStatus)
        TabPageOther.Controls.Add(ComboBoxElStatus)
        TabPageOther.Controls.Add(LabelElStatusComment)
        TabPageOther.Controls.Add(TextBoxElStatusComment)
        TabPageOther.Controls.Add(LabelEqTagColor)
        TabPageOther.Controls.Add(ButtonSelectTag)
        TabPageOther.Controls.Add(txbBocDesc)
        TabPageOther.Controls.Add(lblBoqDesc)
        TabPageOther.Controls.Add(TextBoxPartNo)
        TabPageOther.Controls.Add(Label82)
        TabPageOther.Location = New Point(4, 24)
        TabPageOther.Margin = New Padding(4, 3, 4, 3)
        TabPageOther.Name = "TabPageOther"
        TabPageOther.Padding = New Padding(4, 3, 4, 3)
        TabPageOther.Size = New Size(851, 556)
        TabPageOther.TabIndex = 7
        TabPageOther.Text = "Λοιπά"
        '
        'LabelEqTag
        '
        LabelEqTag.AutoSize = True
        LabelEqTag.Location = New Point(19, 100)
        LabelEqTag.Margin = New Padding(4, 0, 4, 0)
        LabelEqTag.Name = "LabelEqTag"
        LabelEqTag.Size = New Size(101, 15)
        LabelEqTag.TabIndex = 142
        LabelEqTag.Text = "Είδος εξοπλισμού"
        '
        'LabelElStatus
        '
        LabelElStatus.AutoSize = True
        LabelElStatus.Location = New Point(19, 148)
        LabelElStatus.Margin = New Padding(4, 0, 4, 0)
        LabelElStatus.Name = "LabelElStatus"
        LabelElStatus.Size = New Size(60, 15)
        LabelElStatus.TabIndex = 160
        LabelElStatus.Text = "Κατάσταση"
        '
        'ComboBoxElStatus
        '
        ComboBoxElStatus.DrawMode = DrawMode.OwnerDrawFixed
        ComboBoxElStatus.DropDownStyle = ComboBoxStyle.DropDownList
        ComboBoxElStatus.FlatStyle = FlatStyle.Popup
        ComboBoxElStatus.FormattingEnabled = True
        ComboBoxElStatus.Location = New Point(150, 144)
        ComboBoxElStatus.Margin = New Padding(4, 3, 4, 3)
        ComboBoxElStatus.Name = "ComboBoxElStatus"
        ComboBoxElStatus.Size = New Size(157, 24)
        ComboBoxElStatus.TabIndex = 161
        '
        'LabelElStatusComment
        '
        LabelElStatusComment.AutoSize = True
        LabelElStatusComment.Location = New Point(19, 181)
        LabelElStatusComment.Margin = New Padding(4, 0, 4, 0)
        LabelElStatusComment.Name = "LabelElStatusComment"
        LabelElStatusComment.Size = New Size(103, 15)
        LabelElStatusComment.TabIndex = 162
        LabelElStatusComment.Text = "Σχόλιο κατάστασης"
        '
        'TextBoxElStatusComment
        '
        TextBoxElStatusComment.BorderStyle = BorderStyle.FixedSingle
        TextBoxElStatusComment.Location = New Point(150, 177)
        TextBoxElStatusComment.Margin = New Padding(4, 3, 4, 3)
        TextBoxElStatusComment.MaxLength = 1000
        TextBoxElStatusComment.Name = "TextBoxElStatusComment"
        TextBoxElStatusComment.Size = New Size(314, 23)
        TextBoxElStatusComment.TabIndex = 163
        '
        'TextBoxEqTag
        '
        TextBoxEqTag.BorderStyle = BorderStyle.FixedSingle
        TextBoxEqTag.Location = New Point(150, 98)
        TextBoxEqTag.Margin = New Padding(4, 3, 4, 3)
        TextBoxEqTag.MaxLength = 50
        TextBoxEqTag.Name = "TextBoxEqTag"
        TextBoxEqTag.ReadOnly = True
        TextBoxEqTag.Size = New Size(314, 23)
        TextBoxEqTag.TabIndex = 143
        '
        'ButtonSelectTag
        '
        ButtonSelectTag.FlatStyle = FlatStyle.Popup
        ButtonSelectTag.Location = New Point(506, 94)
        ButtonSelectTag.Margin = New Padding(4, 3, 4, 3)
        ButtonSelectTag.Name = "ButtonSelectTag"
        ButtonSelectTag.Size = New Size(89, 27)
        ButtonSelectTag.TabIndex = 144
        ButtonSelectTag.TabStop = False
        ButtonSelectTag.Text = "Επιλογή..."
        ButtonSelectTag.UseVisualStyleBackColor = True
        '
        'txbBocDesc
        '
        txbBocDesc.BorderStyle = BorderStyle.FixedSingle
        txbBocDesc.Location = New Point(150, 53)
        txbBocDesc.Margin = New Padding(4, 3, 4, 3)
        txbBocDesc.Name = "txbBocDesc"
        txbBocDesc.Size = New Size(314, 23)
        txbBocDesc.TabIndex = 3
        '
        'lblBoqDesc
        '
        lblBoqDesc.AutoSize = True
        lblBoqDesc.Location = New Point(18, 55)
        lblBoqDesc.Margin = New Padding(4, 0, 4, 0)
        lblBoqDesc.Name = "lblBoqDesc"
        lblBoqDesc.Size = New Size(95, 15)
        lblBoqDesc.TabIndex = 2
        lblBoqDesc.Text = "BOQ Description"
        '
        'TextBoxPartNo
        '
        TextBoxPartNo.BorderStyle = BorderStyle.FixedSingle
        TextBoxPartNo.Location = New Point(150, 12)
        TextBoxPartNo.Margin = New Padding(4, 3, 4, 3)
        TextBoxPartNo.Name = "TextBoxPartNo"
        TextBoxPartNo.Size = New Size(314, 23)
        TextBoxPartNo.TabIndex = 1
        '
        'Label82
        '
        Label82.AutoSize = True
        Label82.Location = New Point(19, 14)
        Label82.Margin = New Padding(4, 0, 4, 0)
        Label82.Name = "Label82"
        Label82.Size = New Size(73, 15)
        Label82.TabIndex = 0
        Label82.Text = "Part number"
        '
        'PictureBoxHVDiscrimination
        '
        PictureBoxHVDiscrimination.Location = New Point(127, 27)
        PictureBoxHVDiscrimination.Name = "PictureBoxHVDiscrimination"
        PictureBoxHVDiscrimination.Size = New Size(25, 24)
        PictureBoxHVDiscrimination.TabIndex = 75
        PictureBoxHVDiscrimination.TabStop = False
        '
        'DiscrBtn
        '
        DiscrBtn.BackgroundImageLayout = ImageLayout.None
        DiscrBtn.Cursor = Cursors.Hand
        DiscrBtn.FlatStyle = FlatStyle.Popup
        DiscrBtn.Image = CType(resources.GetObject("DiscrBtn.Image"), Image)
        DiscrBtn.Location = New Point(77, 22)
        DiscrBtn.Name = "DiscrBtn"
        DiscrBtn.Size = New Size(35, 35)
        DiscrBtn.TabIndex = 0
        DiscrBtn.TabStop = False
        DiscrBtn.UseVisualStyleBackColor = True
        '
        'Label57
        '
        Label57.AutoSize = True
        Label57.Location = New Point(173, 26)
        Label57.Name = "Label57"
        Label57.Size = New Size(14, 13)
        Label57.TabIndex = 101
        Label57.Text = "A"
        '
        'TabPage1
        '
        TabPage1.Location = New Point(0, 0)
        TabPage1.Name = "TabPage1"
        TabPage1.Padding = New Padding(3)
        TabPage1.Size = New Size(200, 100)
        TabPage1.TabIndex = 0
        TabPage1.Text = "TabPage1"
        '
        'ComboBoxParallel
        '
        ComboBoxParallel.DropDownStyle = ComboBoxStyle.DropDownList
        ComboBoxParallel.FlatStyle = FlatStyle.Popup
        ComboBoxParallel.FormattingEnabled = True
        ComboBoxParallel.Location = New Point(582, 7)
        ComboBoxParallel.Margin = New Padding(4, 3, 4, 3)
        ComboBoxParallel.Name = "ComboBoxParallel"
        ComboBoxParallel.Size = New Size(280, 23)
        ComboBoxParallel.TabIndex = 89
        '
        'Label65
        '
        Label65.AutoSize = True
        Label65.Location = New Point(489, 10)
        Label65.Margin = New Padding(4, 0, 4, 0)
        Label65.Name = "Label65"
        Label65.Size = New Size(83, 15)
        Label65.TabIndex = 90
        Label65.Text = "Parallel supply"
        '
        'editsupply
        '
        AutoScaleDimensions = New SizeF(96.0!, 96.0!)
        AutoScaleMode = AutoScaleMode.Dpi
        BackColor = SystemColors.Control
        ClientSize = New Size(877, 682)
        Controls.Add(Label65)
        Controls.Add(ComboBoxParallel)
        Controls.Add(Label9)
        Controls.Add(Label30)
        Controls.Add(OK_Button)
        Controls.Add(Label64)
        Controls.Add(TextBox26)
        Controls.Add(Cancel_Button)
        Controls.Add(TabControl1)
        FormBorderStyle = Windows.Forms.FormBorderStyle.FixedDialog
        Icon = CType(resources.GetObject("$this.Icon"), Icon)
        Margin = New Padding(4, 3, 4, 3)
        MaximizeBox = False
        MinimizeBox = False
        Name = "editsupply"
        ShowInTaskbar = False
        StartPosition = FormStartPosition.CenterScreen
        Text = "ElectricalOM - Διαμόρφωση Παροχής"
        GroupBoxEF.ResumeLayout(False)
        GroupBoxEF.PerformLayout()
        PanelEFAdv.ResumeLayout(False)
        PanelEFAdv.PerformLayout()
        GroupBoxIp.ResumeLayout(False)
        GroupBoxIp.PerformLayout()
        Panel3PhAdv.ResumeLayout(False)
        Panel3PhAdv.PerformLayout()
        GroupBox2.ResumeLayout(False)
        GroupBox2.PerformLayout()
        CType(NumericUpDownLightsVD, ComponentModel.ISupportInitialize).EndInit()
        CType(NumericUpDownVoltageRiseLimit, ComponentModel.ISupportInitialize).EndInit()
        CType(PictureBox6, ComponentModel.ISupportInitialize).EndInit()
        CType(PictureBox5, ComponentModel.ISupportInitialize).EndInit()
        CType(NumericUpDown2, ComponentModel.ISupportInitialize).EndInit()
        GroupBox1.ResumeLayout(False)
        GroupBox1.PerformLayout()
        CType(PictureBoxTxClass, ComponentModel.ISupportInitialize).EndInit()
        CType(PictureBox4, ComponentModel.ISupportInitialize).EndInit()
        CType(NumericUpDownContLoadkVA, ComponentModel.ISupportInitialize).EndInit()
        CType(PictureBoxPf, ComponentModel.ISupportInitialize).EndInit()
        CType(PictureBoxLoadCapacity, ComponentModel.ISupportInitialize).EndInit()
        CType(NumericUpDownkVA, ComponentModel.ISupportInitialize).EndInit()
        CType(NumericUpDownZper, ComponentModel.ISupportInitialize).EndInit()
        PanelXo.ResumeLayout(False)
        PanelXo.PerformLayout()
        CType(NumericUpDownGenXst, ComponentModel.ISupportInitialize).EndInit()
        CType(NumericUpDownXo, ComponentModel.ISupportInitialize).EndInit()
        PanelTransformer.ResumeLayout(False)
        PanelTransformer.PerformLayout()
        CType(NumericUpDownPrimaryV, ComponentModel.ISupportInitialize).EndInit()
        CType(NumericUpDownMVA, ComponentModel.ISupportInitialize).EndInit()
        GroupBoxShortCircuitSetting.ResumeLayout(False)
        GroupBoxShortCircuitSetting.PerformLayout()
        CType(PictureBox3, ComponentModel.ISupportInitialize).EndInit()
        CType(NumericUpDownTransformerV, ComponentModel.ISupportInitialize).EndInit()
        CType(NumericUpDown3, ComponentModel.ISupportInitialize).EndInit()
        Panel5.ResumeLayout(False)
        PanelTT_Ief.ResumeLayout(False)
        PanelTT_Ief.PerformLayout()
        CType(NumericUpDownRa_electrode, ComponentModel.ISupportInitialize).EndInit()
        TabControl1.ResumeLayout(False)
        TabPageSupplyMethod.ResumeLayout(False)
        TabPageSupplyMethod.PerformLayout()
        CType(PictureBoxReg411_3_1_2, ComponentModel.ISupportInitialize).EndInit()
        CType(PictureBoxConnection, ComponentModel.ISupportInitialize).EndInit()
        GroupBoxIpn.ResumeLayout(False)
        GroupBoxIpn.PerformLayout()
        Panel1phAdv.ResumeLayout(False)
        Panel1phAdv.PerformLayout()
        GroupBox10.ResumeLayout(False)
        GroupBox10.PerformLayout()
        CType(PictureBox2, ComponentModel.ISupportInitialize).EndInit()
        CType(PictureBox1, ComponentModel.ISupportInitialize).EndInit()
        PanelSourceCharacteristics.ResumeLayout(False)
        PanelSourceCharacteristics.PerformLayout()
        TabPageEarthing.ResumeLayout(False)
        TabPageEarthing.PerformLayout()
        Panel3.ResumeLayout(False)
        Panel3.PerformLayout()
        CType(PictureBoxEarthingCoductorInfo, ComponentModel.ISupportInitialize).EndInit()
        CType(PictureBoxEarthConductorAdiabatic, ComponentModel.ISupportInitialize).EndInit()
        GroupBox5.ResumeLayout(False)
        GroupBox5.PerformLayout()
        CType(PictureBoxElectrodeTN, ComponentModel.ISupportInitialize).EndInit()
        GroupBox7.ResumeLayout(False)
        GroupBox4.ResumeLayout(False)
        GroupBox4.PerformLayout()
        GroupBox9.ResumeLayout(False)
        GroupBox9.PerformLayout()
        CType(PictureBoxBonding, ComponentModel.ISupportInitialize).EndInit()
        TabPageOthers.ResumeLayout(False)
        GroupBoxShowSymbols.ResumeLayout(False)
        GroupBoxShowSymbols.PerformLayout()
        Panel2.ResumeLayout(False)
        Panel2.PerformLayout()
        Panel1.ResumeLayout(False)
        Panel1.PerformLayout()
        CType(PictureBoxMeterTail, ComponentModel.ISupportInitialize).EndInit()
        GroupBoxVELROTECAirGround.ResumeLayout(False)
        GroupBoxVELROTECAirGround.PerformLayout()
        GroupBoxMeterTail.ResumeLayout(False)
        GroupBoxEACProtection.ResumeLayout(False)
        CType(PictureBoxDeviceIcu, ComponentModel.ISupportInitialize).EndInit()
        CType(PictureBoxMaxDemand, ComponentModel.ISupportInitialize).EndInit()
        CType(PictureBox21, ComponentModel.ISupportInitialize).EndInit()
        TabPagePremises.ResumeLayout(False)
        TabPagePremises.PerformLayout()
        TabPageProsumer.ResumeLayout(False)
        TabPageProsumer.PerformLayout()
        PanelProsumer.ResumeLayout(False)
        PanelProsumer.PerformLayout()
        CType(PictureBoxProsumer, ComponentModel.ISupportInitialize).EndInit()
        TabPageHV.ResumeLayout(False)
        TabPageHV.PerformLayout()
        PanelArcFlash.ResumeLayout(False)
        PanelArcFlash.PerformLayout()
        GroupBoxArcFlash.ResumeLayout(False)
        PanelUseMVCable.ResumeLayout(False)
        PanelUseMVCable.PerformLayout()
        GroupBoxMVCable.ResumeLayout(False)
        CType(PictureBoxMVCable, ComponentModel.ISupportInitialize).EndInit()
        PanelCTUse.ResumeLayout(False)
        PanelCTUse.PerformLayout()
        GroupBoxCT.ResumeLayout(False)
        GroupBoxCT.PerformLayout()
        CType(PictureBoxCT, ComponentModel.ISupportInitialize).EndInit()
        CType(NumericUpDownCT_out, ComponentModel.ISupportInitialize).EndInit()
        CType(NumericUpDownCT_In, ComponentModel.ISupportInitialize).EndInit()
        Panel4.ResumeLayout(False)
        Panel4.PerformLayout()
        GroupBox1HV.ResumeLayout(False)
        CType(PictureBoxHVDeviceIn, ComponentModel.ISupportInitialize).EndInit()
        CType(NumericUpDownInrushDuration, ComponentModel.ISupportInitialize).EndInit()
        CType(NumericUpDownInrushMultiplier, ComponentModel.ISupportInitialize).EndInit()
        CType(NumericUpDownHVRatingPercent, ComponentModel.ISupportInitialize).EndInit()
        TabPageOther.ResumeLayout(False)
        TabPageOther.PerformLayout()
        CType(PictureBoxHVDiscrimination, ComponentModel.ISupportInitialize).EndInit()
        ResumeLayout(False)
        PerformLayout()

    End Sub
End Class
