Partial Class PDEditor
    Inherits System.Windows.Forms.Form


    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart3()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PDEditor))
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        ContextMenuStripTimeAmps.Items.AddRange(New System.Windows.Forms.ToolStripItem() {CopyToolStripMenuItem1, PasteToolStripMenuItem, ToolStripSeparator3, DeleteToolStripMenuItem1, ToolStripSeparator25, InsertRowToolStripMenuItem})
        ContextMenuStripTimeAmps.Name = "ContextMenuStripTimeAmps"
        ContextMenuStripTimeAmps.Size = New System.Drawing.Size(127, 104)
        CopyToolStripMenuItem1.Name = "CopyToolStripMenuItem1"
        CopyToolStripMenuItem1.Size = New System.Drawing.Size(126, 22)
        CopyToolStripMenuItem1.Text = "Copy"
        PasteToolStripMenuItem.Name = "PasteToolStripMenuItem"
        PasteToolStripMenuItem.Size = New System.Drawing.Size(126, 22)
        PasteToolStripMenuItem.Text = "Paste"
        ToolStripSeparator3.Name = "ToolStripSeparator3"
        ToolStripSeparator3.Size = New System.Drawing.Size(123, 6)
        DeleteToolStripMenuItem1.Name = "DeleteToolStripMenuItem1"
        DeleteToolStripMenuItem1.Size = New System.Drawing.Size(126, 22)
        DeleteToolStripMenuItem1.Text = "Delete All"
        ToolStripSeparator25.Name = "ToolStripSeparator25"
        ToolStripSeparator25.Size = New System.Drawing.Size(123, 6)
        InsertRowToolStripMenuItem.Name = "InsertRowToolStripMenuItem"
        InsertRowToolStripMenuItem.Size = New System.Drawing.Size(126, 22)
        InsertRowToolStripMenuItem.Text = "Insert row"
        '
        'CheckBoxHV
        '
        CheckBoxHV.AutoSize = True
        CheckBoxHV.Location = New System.Drawing.Point(504, 80)
        CheckBoxHV.Name = "CheckBoxHV"
        CheckBoxHV.Size = New System.Drawing.Size(42, 19)
        CheckBoxHV.TabIndex = 34
        CheckBoxHV.Text = "HV"
        CheckBoxHV.UseVisualStyleBackColor = True
        '
        'PanelRelay
        '
        PanelRelay.Controls.Add(Label22)
        PanelRelay.Controls.Add(NumericUpDownPrimaryCT)
        PanelRelay.Controls.Add(CheckBoxIDMT)
        PanelRelay.Controls.Add(Label21)
        PanelRelay.Controls.Add(NumericUpDownRelayCurvesNum)
        PanelRelay.Controls.Add(CheckBoxDigitalRelay)
        PanelRelay.Controls.Add(ComboBoxRelayType)
        PanelRelay.Controls.Add(Label19)
        PanelRelay.Location = New System.Drawing.Point(224, 315)
        PanelRelay.Name = "PanelRelay"
        PanelRelay.Size = New System.Drawing.Size(265, 76)
        PanelRelay.TabIndex = 33
        '
        'Label22
        '
        Label22.AutoSize = True
        Label22.Location = New System.Drawing.Point(142, 55)
        Label22.Name = "Label22"
        Label22.Size = New System.Drawing.Size(70, 15)
        Label22.TabIndex = 41
        Label22.Text = "Primarty CT"
        '
        'NumericUpDownPrimaryCT
        '
        NumericUpDownPrimaryCT.Location = New System.Drawing.Point(209, 53)
        NumericUpDownPrimaryCT.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        NumericUpDownPrimaryCT.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        NumericUpDownPrimaryCT.Name = "NumericUpDownPrimaryCT"
        NumericUpDownPrimaryCT.Size = New System.Drawing.Size(53, 23)
        NumericUpDownPrimaryCT.TabIndex = 42
        NumericUpDownPrimaryCT.Value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'CheckBoxIDMT
        '
        CheckBoxIDMT.AutoSize = True
        CheckBoxIDMT.Location = New System.Drawing.Point(9, 53)
        CheckBoxIDMT.Name = "CheckBoxIDMT"
        CheckBoxIDMT.Size = New System.Drawing.Size(81, 19)
        CheckBoxIDMT.TabIndex = 40
        CheckBoxIDMT.Text = "IDMT type"
        CheckBoxIDMT.UseVisualStyleBackColor = True
        '
        'Label21
        '
        Label21.AutoSize = True
        Label21.Location = New System.Drawing.Point(162, 32)
        Label21.Name = "Label21"
        Label21.Size = New System.Drawing.Size(43, 15)
        Label21.TabIndex = 38
        Label21.Text = "Curves"
        '
        'NumericUpDownRelayCurvesNum
        '
        NumericUpDownRelayCurvesNum.Location = New System.Drawing.Point(208, 30)
        NumericUpDownRelayCurvesNum.Maximum = New Decimal(New Integer() {4, 0, 0, 0})
        NumericUpDownRelayCurvesNum.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        NumericUpDownRelayCurvesNum.Name = "NumericUpDownRelayCurvesNum"
        NumericUpDownRelayCurvesNum.Size = New System.Drawing.Size(53, 23)
        NumericUpDownRelayCurvesNum.TabIndex = 39
        NumericUpDownRelayCurvesNum.Value = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'CheckBoxDigitalRelay
        '
        CheckBoxDigitalRelay.AutoSize = True
        CheckBoxDigitalRelay.Location = New System.Drawing.Point(9, 31)
        CheckBoxDigitalRelay.Name = "CheckBoxDigitalRelay"
        CheckBoxDigitalRelay.Size = New System.Drawing.Size(91, 19)
        CheckBoxDigitalRelay.TabIndex = 37
        CheckBoxDigitalRelay.Text = "Digital Relay"
        CheckBoxDigitalRelay.UseVisualStyleBackColor = True
        '
        'ComboBoxRelayType
        '
        ComboBoxRelayType.DropDownStyle = ComboBoxStyle.DropDownList
        ComboBoxRelayType.FormattingEnabled = True
        ComboBoxRelayType.Items.AddRange(New Object() {"SI - Standard Inverse", "VI - Very Inverse", "EI - Extremely Inverse", "LTI- Long Time Inverse", "DT - Difinite Time", "UT- Ultra Time Inverse", "STI- Short Time Inverse"})
        ComboBoxRelayType.Location = New System.Drawing.Point(75, 3)
        ComboBoxRelayType.Name = "ComboBoxRelayType"
        ComboBoxRelayType.Size = New System.Drawing.Size(187, 23)
        ComboBoxRelayType.TabIndex = 32
        '
        'Label19
        '
        Label19.AutoSize = True
        Label19.Location = New System.Drawing.Point(6, 6)
        Label19.Name = "Label19"
        Label19.Size = New System.Drawing.Size(61, 15)
        Label19.TabIndex = 31
        Label19.Text = "Relay type"
        '
        'CheckBoxDC
        '
        CheckBoxDC.AutoSize = True
        CheckBoxDC.Location = New System.Drawing.Point(504, 57)
        CheckBoxDC.Name = "CheckBoxDC"
        CheckBoxDC.Size = New System.Drawing.Size(42, 19)
        CheckBoxDC.TabIndex = 30
        CheckBoxDC.Text = "DC"
        CheckBoxDC.UseVisualStyleBackColor = True
        '
        'TextBoxManufactureVersion
        '
        TextBoxManufactureVersion.Location = New System.Drawing.Point(86, 6)
        TextBoxManufactureVersion.Name = "TextBoxManufactureVersion"
        TextBoxManufactureVersion.Size = New System.Drawing.Size(353, 23)
        TextBoxManufactureVersion.TabIndex = 29
        '
        'Label18
        '
        Label18.AutoSize = True
        Label18.Location = New System.Drawing.Point(23, 9)
        Label18.Name = "Label18"
        Label18.Size = New System.Drawing.Size(45, 15)
        Label18.TabIndex = 28
        Label18.Text = "Version"
        '
        'Button2
        '
        Button2.Location = New System.Drawing.Point(568, 368)
        Button2.Name = "Button2"
        Button2.Size = New System.Drawing.Size(114, 23)
        Button2.TabIndex = 27
        Button2.Text = "Fix GUIDS"
        Button2.UseVisualStyleBackColor = True
        Button2.Visible = False
        '
        'CheckBoxHidden
        '
        CheckBoxHidden.AutoSize = True
        CheckBoxHidden.Location = New System.Drawing.Point(504, 34)
        CheckBoxHidden.Name = "CheckBoxHidden"
        CheckBoxHidden.Size = New System.Drawing.Size(65, 19)
        CheckBoxHidden.TabIndex = 26
        CheckBoxHidden.Text = "Hidden"
        CheckBoxHidden.UseVisualStyleBackColor = True
        '
        'ButtonGenerateId
        '
        ButtonGenerateId.Location = New System.Drawing.Point(446, 45)
        ButtonGenerateId.Name = "ButtonGenerateId"
        ButtonGenerateId.Size = New System.Drawing.Size(40, 23)
        ButtonGenerateId.TabIndex = 23
        ButtonGenerateId.Text = " New"
        ButtonGenerateId.UseVisualStyleBackColor = True
        '
        'CheckBoxFuse3036
        '
        CheckBoxFuse3036.AutoSize = True
        CheckBoxFuse3036.Location = New System.Drawing.Point(174, 130)
        CheckBoxFuse3036.Name = "CheckBoxFuse3036"
        CheckBoxFuse3036.Size = New System.Drawing.Size(93, 19)
        CheckBoxFuse3036.TabIndex = 22
        CheckBoxFuse3036.Text = "Fuse BS 3036"
        CheckBoxFuse3036.UseVisualStyleBackColor = True
        CheckBoxFuse3036.Visible = False
        '
        'TextBoxCompliance
        '
        TextBoxCompliance.Location = New System.Drawing.Point(86, 156)
        TextBoxCompliance.Name = "TextBoxCompliance"
        TextBoxCompliance.Size = New System.Drawing.Size(236, 23)
        TextBoxCompliance.TabIndex = 21
        '
        'Label13
        '
        Label13.AutoSize = True
        Label13.Location = New System.Drawing.Point(9, 159)
        Label13.Name = "Label13"
        Label13.Size = New System.Drawing.Size(71, 15)
        Label13.TabIndex = 20
        Label13.Text = "Compliance"
        '
        'CheckBoxObsolete
        '
        CheckBoxObsolete.AutoSize = True
        CheckBoxObsolete.Location = New System.Drawing.Point(504, 8)
        CheckBoxObsolete.Name = "CheckBoxObsolete"
        CheckBoxObsolete.Size = New System.Drawing.Size(73, 19)
        CheckBoxObsolete.TabIndex = 19
        CheckBoxObsolete.Text = "Obsolete"
        CheckBoxObsolete.UseVisualStyleBackColor = True
        '
        'PanelRCD
        '
        PanelRCD.Controls.Add(TextBoxRCDType)
        PanelRCD.Controls.Add(Label16)
        PanelRCD.Controls.Add(CheckBoxRCDAdjustable)
        PanelRCD.Controls.Add(Label11)
        PanelRCD.Controls.Add(NumericUpDownRCDmA)
        PanelRCD.Location = New System.Drawing.Point(354, 119)
        PanelRCD.Name = "PanelRCD"
        PanelRCD.Size = New System.Drawing.Size(218, 71)
        PanelRCD.TabIndex = 18
        '
        'TextBoxRCDType
        '
        TextBoxRCDType.Location = New System.Drawing.Point(66, 37)
        TextBoxRCDType.Name = "TextBoxRCDType"
        TextBoxRCDType.Size = New System.Drawing.Size(139, 23)
        TextBoxRCDType.TabIndex = 22
        '
        'Label16
        '
        Label16.AutoSize = True
        Label16.Location = New System.Drawing.Point(3, 40)
        Label16.Name = "Label16"
        Label16.Size = New System.Drawing.Size(58, 15)
        Label16.TabIndex = 19
        Label16.Text = "RCD Type"
        '
        'CheckBoxRCDAdjustable
        '
        CheckBoxRCDAdjustable.AutoSize = True
        CheckBoxRCDAdjustable.Location = New System.Drawing.Point(140, 6)
        CheckBoxRCDAdjustable.Name = "CheckBoxRCDAdjustable"
        CheckBoxRCDAdjustable.Size = New System.Drawing.Size(82, 19)
        CheckBoxRCDAdjustable.TabIndex = 18
        CheckBoxRCDAdjustable.Text = "Adjustable"
        CheckBoxRCDAdjustable.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Label11.AutoSize = True
        Label11.Location = New System.Drawing.Point(3, 7)
        Label11.Name = "Label11"
        Label11.Size = New System.Drawing.Size(55, 15)
        Label11.TabIndex = 16
        Label11.Text = "IΔn (mA)"
        '
        'NumericUpDownRCDmA
        '
        NumericUpDownRCDmA.Location = New System.Drawing.Point(66, 5)
        NumericUpDownRCDmA.Maximum = New Decimal(New Integer() {1000000, 0, 0, 0})
        NumericUpDownRCDmA.Name = "NumericUpDownRCDmA"
        NumericUpDownRCDmA.Size = New System.Drawing.Size(53, 23)
        NumericUpDownRCDmA.TabIndex = 17
        NumericUpDownRCDmA.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'ComboBoxType
        '
        ComboBoxType.DropDownStyle = ComboBoxStyle.DropDownList
        ComboBoxType.FormattingEnabled = True
        ComboBoxType.Location = New System.Drawing.Point(86, 126)
        ComboBoxType.Name = "ComboBoxType"
        ComboBoxType.Size = New System.Drawing.Size(82, 23)
        ComboBoxType.TabIndex = 15
        '
        'Label10
        '
        Label10.AutoSize = True
        Label10.Location = New System.Drawing.Point(20, 129)
        Label10.Name = "Label10"
        Label10.Size = New System.Drawing.Size(32, 15)
        Label10.TabIndex = 14
        Label10.Text = "Type"
        '
        'Label9
        '
        Label9.AutoSize = True
        Label9.Location = New System.Drawing.Point(20, 315)
        Label9.Name = "Label9"
        Label9.Size = New System.Drawing.Size(47, 15)
        Label9.TabIndex = 13
        Label9.Text = "Symbol"
        '
        'PictureBoxSymbol
        '
        PictureBoxSymbol.BorderStyle = BorderStyle.FixedSingle
        PictureBoxSymbol.Cursor = Cursors.Hand
        PictureBoxSymbol.Location = New System.Drawing.Point(86, 315)
        PictureBoxSymbol.Name = "PictureBoxSymbol"
        PictureBoxSymbol.Size = New System.Drawing.Size(100, 100)
        PictureBoxSymbol.SizeMode = PictureBoxSizeMode.StretchImage
        PictureBoxSymbol.TabIndex = 12
        PictureBoxSymbol.TabStop = False
        '
        'NumericUpDownRating
        '
        NumericUpDownRating.DecimalPlaces = 2
        NumericUpDownRating.Location = New System.Drawing.Point(86, 100)
        NumericUpDownRating.Maximum = New Decimal(New Integer() {1000000, 0, 0, 0})
        NumericUpDownRating.Minimum = New Decimal(New Integer() {1, 0, 0, 65536})
        NumericUpDownRating.Name = "NumericUpDownRating"
        NumericUpDownRating.Size = New System.Drawing.Size(82, 23)
        NumericUpDownRating.TabIndex = 9
        NumericUpDownRating.Value = New Decimal(New Integer() {1, 0, 0, 65536})
        '
        'LabelRating
        '
        LabelRating.AutoSize = True
        LabelRating.Location = New System.Drawing.Point(20, 102)
        LabelRating.Name = "LabelRating"
        LabelRating.Size = New System.Drawing.Size(60, 15)
        LabelRating.TabIndex = 8
        LabelRating.Text = "Rating (A)"
        '
        'TextBoxDescription
        '
        TextBoxDescription.Location = New System.Drawing.Point(86, 74)
        TextBoxDescription.Name = "TextBoxDescription"
        TextBoxDescription.Size = New System.Drawing.Size(399, 23)
        TextBoxDescription.TabIndex = 7
        '
        'LabelDescription
        '
        LabelDescription.AutoSize = True
        LabelDescription.Location = New System.Drawing.Point(20, 77)
        LabelDescription.Name = "LabelDescription"
        LabelDescription.Size = New System.Drawing.Size(67, 15)
        LabelDescription.TabIndex = 6
        LabelDescription.Text = "Description"
        '
        'TextBoxId
        '
        TextBoxId.Location = New System.Drawing.Point(86, 48)
        TextBoxId.Name = "TextBoxId"
        TextBoxId.Size = New System.Drawing.Size(353, 23)
        TextBoxId.TabIndex = 5
        '
        'LabelId
        '
        LabelId.AutoSize = True
        LabelId.Location = New System.Drawing.Point(20, 51)
        LabelId.Name = "LabelId"
        LabelId.Size = New System.Drawing.Size(17, 15)
        LabelId.TabIndex = 4
        LabelId.Text = "Id"
        '
        'GroupBoxBreakingCapacity
        '
        GroupBoxBreakingCapacity.Controls.Add(ToolStripBreakingCapacity)
        GroupBoxBreakingCapacity.Controls.Add(DataGridViewBreakingCapacities)
        GroupBoxBreakingCapacity.Location = New System.Drawing.Point(24, 437)
        GroupBoxBreakingCapacity.Name = "GroupBoxBreakingCapacity"
        GroupBoxBreakingCapacity.Size = New System.Drawing.Size(373, 156)
        GroupBoxBreakingCapacity.TabIndex = 3
        GroupBoxBreakingCapacity.TabStop = False
        GroupBoxBreakingCapacity.Text = "Breaking Capacity (ac or dc)"
        '
        'ToolStripBreakingCapacity
        '
        ToolStripBreakingCapacity.GripStyle = ToolStripGripStyle.Hidden
        ToolStripBreakingCapacity.Items.AddRange(New System.Windows.Forms.ToolStripItem() {ToolStripButtonSaveBrakingCapacity, ToolStripSeparator7, ToolStripButtonCancelBreakingCapacity, ToolStripSeparator15, ToolStripButtonCopyBreakingCapacityToAllDevices})
        ToolStripBreakingCapacity.Location = New System.Drawing.Point(3, 19)
        ToolStripBreakingCapacity.Name = "ToolStripBreakingCapacity"
        ToolStripBreakingCapacity.Size = New System.Drawing.Size(367, 25)
        ToolStripBreakingCapacity.TabIndex = 3
        ToolStripBreakingCapacity.Text = "ToolStrip2"
        '
        'ToolStripButtonSaveBrakingCapacity
        '
        ToolStripButtonSaveBrakingCapacity.DisplayStyle = ToolStripItemDisplayStyle.Image
        ToolStripButtonSaveBrakingCapacity.Image = CType(resources.GetObject("ToolStripButtonSaveBrakingCapacity.Image"), System.Drawing.Image)
        ToolStripButtonSaveBrakingCapacity.ImageTransparentColor = System.Drawing.Color.Magenta
        ToolStripButtonSaveBrakingCapacity.Name = "ToolStripButtonSaveBrakingCapacity"
        ToolStripButtonSaveBrakingCapacity.Size = New System.Drawing.Size(23, 22)
        ToolStripButtonSaveBrakingCapacity.Text = "Save"
        '
        'ToolStripSeparator7
        '
        ToolStripSeparator7.Name = "ToolStripSeparator7"
        ToolStripSeparator7.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripButtonCancelBreakingCapacity
        '
        ToolStripButtonCancelBreakingCapacity.DisplayStyle = ToolStripItemDisplayStyle.Image
        ToolStripButtonCancelBreakingCapacity.Image = CType(resources.GetObject("ToolStripButtonCancelBreakingCapacity.Image"), System.Drawing.Image)
        ToolStripButtonCancelBreakingCapacity.ImageTransparentColor = System.Drawing.Color.Magenta
        ToolStripButtonCancelBreakingCapacity.Name = "ToolStripButtonCancelBreakingCapacity"
        ToolStripButtonCancelBreakingCapacity.Size = New System.Drawing.Size(23, 22)
        ToolStripButtonCancelBreakingCapacity.Text = "Cancel"
        '
        'ToolStripSeparator15
        '
        ToolStripSeparator15.Name = "ToolStripSeparator15"
        ToolStripSeparator15.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripButtonCopyBreakingCapacityToAllDevices
        '
        ToolStripButtonCopyBreakingCapacityToAllDevices.DisplayStyle = ToolStripItemDisplayStyle.Image
        ToolStripButtonCopyBreakingCapacityToAllDevices.Image = CType(resources.GetObject("ToolStripButtonCopyBreakingCapacityToAllDevices.Image"), System.Drawing.Image)
        ToolStripButtonCopyBreakingCapacityToAllDevices.ImageTransparentColor = System.Drawing.Color.Magenta
        ToolStripButtonCopyBreakingCapacityToAllDevices.Name = "ToolStripButtonCopyBreakingCapacityToAllDevices"
        ToolStripButtonCopyBreakingCapacityToAllDevices.Size = New System.Drawing.Size(23, 22)
        ToolStripButtonCopyBreakingCapacityToAllDevices.Text = "Copy to all devices"
        '
        'DataGridViewBreakingCapacities
        '
        DataGridViewBreakingCapacities.Anchor = CType((((AnchorStyles.Top Or AnchorStyles.Bottom) Or AnchorStyles.Left) Or AnchorStyles.Right), AnchorStyles)
        DataGridViewBreakingCapacities.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
        DataGridViewCellStyle4.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = DataGridViewTriState.[True]
        DataGridViewBreakingCapacities.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle4
        DataGridViewBreakingCapacities.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewBreakingCapacities.Columns.AddRange(New DataGridViewColumn() {Column3, DataGridViewTextBoxColumn5, DataGridViewTextBoxColumn6})
        DataGridViewBreakingCapacities.ContextMenuStrip = ContextMenuStripTimeAmps
        DataGridViewCellStyle5.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = DataGridViewTriState.[False]
        DataGridViewBreakingCapacities.DefaultCellStyle = DataGridViewCellStyle5
        DataGridViewBreakingCapacities.Location = New System.Drawing.Point(3, 44)
        DataGridViewBreakingCapacities.Name = "DataGridViewBreakingCapacities"
        DataGridViewBreakingCapacities.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridViewBreakingCapacities.Size = New System.Drawing.Size(367, 109)
        DataGridViewBreakingCapacities.TabIndex = 2
        '
        'Column3
        '
        Column3.DisplayStyle = DataGridViewComboBoxDisplayStyle.ComboBox
        Column3.FlatStyle = FlatStyle.Popup
        Column3.HeaderText = "Voltage (V)"
        Column3.Items.AddRange(New Object() {"240", "415", "440", "500", "525", "690"})
        Column3.Name = "Column3"
        Column3.Resizable = DataGridViewTriState.[True]
        Column3.SortMode = DataGridViewColumnSortMode.Automatic
        '
        'DataGridViewTextBoxColumn5
        '
        DataGridViewTextBoxColumn5.HeaderText = "Ultimate Icu (kA)"
        DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        '
        'DataGridViewTextBoxColumn6
        '
        DataGridViewTextBoxColumn6.HeaderText = "Service Ics (kA)"
        DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        '
        'PanelMCCB
        '
        PanelMCCB.Controls.Add(CheckBoxHAS_ARMS)
        PanelMCCB.Controls.Add(ComboBoxTrippingSettingType)
        PanelMCCB.Controls.Add(Label14)
        PanelMCCB.Controls.Add(PanelMCCBSettings)
        PanelMCCB.Controls.Add(CheckBoxMCCBAdjustable)
        PanelMCCB.Location = New System.Drawing.Point(86, 196)
        PanelMCCB.Name = "PanelMCCB"
        PanelMCCB.Size = New System.Drawing.Size(402, 113)
        PanelMCCB.TabIndex = 11
        '
        'CheckBoxHAS_ARMS
        '
        CheckBoxHAS_ARMS.AutoSize = True
        CheckBoxHAS_ARMS.Location = New System.Drawing.Point(0, 79)
        CheckBoxHAS_ARMS.Name = "CheckBoxHAS_ARMS"
        CheckBoxHAS_ARMS.Size = New System.Drawing.Size(81, 19)
        CheckBoxHAS_ARMS.TabIndex = 18
        CheckBoxHAS_ARMS.Text = "Has ARMS"
        CheckBoxHAS_ARMS.UseVisualStyleBackColor = True
        '
        'ComboBoxTrippingSettingType
        '
        ComboBoxTrippingSettingType.DropDownStyle = ComboBoxStyle.DropDownList
        ComboBoxTrippingSettingType.FormattingEnabled = True
        ComboBoxTrippingSettingType.Items.AddRange(New Object() {"Thermo-Magnetic", "Electronic"})
        ComboBoxTrippingSettingType.Location = New System.Drawing.Point(40, 29)
        ComboBoxTrippingSettingType.Name = "ComboBoxTrippingSettingType"
        ComboBoxTrippingSettingType.Size = New System.Drawing.Size(132, 23)
        ComboBoxTrippingSettingType.TabIndex = 17
        '
        'Label14
        '
        Label14.AutoSize = True
        Label14.Location = New System.Drawing.Point(3, 32)
        Label14.Name = "Label14"
        Label14.Size = New System.Drawing.Size(32, 15)
        Label14.TabIndex = 16
        Label14.Text = "Type"
        '
        'PanelMCCBSettings
        '
        PanelMCCBSettings.BorderStyle = BorderStyle.FixedSingle
        PanelMCCBSettings.Controls.Add(CheckBoxCT)
        PanelMCCBSettings.Controls.Add(CheckBoxL)
        PanelMCCBSettings.Controls.Add(CheckBoxG)
        PanelMCCBSettings.Controls.Add(CheckBoxS)
        PanelMCCBSettings.Controls.Add(CheckBoxI)
        PanelMCCBSettings.Location = New System.Drawing.Point(216, 4)
        PanelMCCBSettings.Name = "PanelMCCBSettings"
        PanelMCCBSettings.Size = New System.Drawing.Size(183, 106)
        PanelMCCBSettings.TabIndex = 15
        '
        'CheckBoxCT
        '
        CheckBoxCT.AutoSize = True
        CheckBoxCT.Location = New System.Drawing.Point(3, 3)
        CheckBoxCT.Name = "CheckBoxCT"
        CheckBoxCT.Size = New System.Drawing.Size(145, 19)
        CheckBoxCT.TabIndex = 0
        CheckBoxCT.Text = "CT - De-Rating Setting"
        CheckBoxCT.UseVisualStyleBackColor = True
        '
        'CheckBoxL
        '
        CheckBoxL.AutoSize = True
        CheckBoxL.Location = New System.Drawing.Point(3, 23)
        CheckBoxL.Name = "CheckBoxL"
        CheckBoxL.Size = New System.Drawing.Size(100, 19)
        CheckBoxL.TabIndex = 1
        CheckBoxL.Text = "L - Long Time"
        CheckBoxL.UseVisualStyleBackColor = True
        '
        'CheckBoxG
        '
        CheckBoxG.AutoSize = True
        CheckBoxG.Location = New System.Drawing.Point(3, 83)
        CheckBoxG.Name = "CheckBoxG"
        CheckBoxG.Size = New System.Drawing.Size(85, 19)
        CheckBoxG.TabIndex = 4
        CheckBoxG.Text = "G - Ground"
        CheckBoxG.UseVisualStyleBackColor = True
        '
        'CheckBoxS
        '
        CheckBoxS.AutoSize = True
        CheckBoxS.Location = New System.Drawing.Point(3, 42)
        CheckBoxS.Name = "CheckBoxS"
        CheckBoxS.Size = New System.Drawing.Size(101, 19)
        CheckBoxS.TabIndex = 2
        CheckBoxS.Text = "S - Short Time"
        CheckBoxS.UseVisualStyleBackColor = True
        '
        'CheckBoxI
        '
        CheckBoxI.AutoSize = True
        CheckBoxI.Location = New System.Drawing.Point(3, 63)
        CheckBoxI.Name = "CheckBoxI"
        CheckBoxI.Size = New System.Drawing.Size(114, 19)
        CheckBoxI.TabIndex = 3
        CheckBoxI.Text = "I - Instantaneous"
        CheckBoxI.UseVisualStyleBackColor = True
        '
        'CheckBoxMCCBAdjustable
        '
        CheckBoxMCCBAdjustable.AutoSize = True
        CheckBoxMCCBAdjustable.Location = New System.Drawing.Point(0, 8)
        CheckBoxMCCBAdjustable.Name = "CheckBoxMCCBAdjustable"
        CheckBoxMCCBAdjustable.Size = New System.Drawing.Size(129, 19)
        CheckBoxMCCBAdjustable.TabIndex = 10
        CheckBoxMCCBAdjustable.Text = "Adjustable Tripping"
        CheckBoxMCCBAdjustable.UseVisualStyleBackColor = True
        '
        'PanelMCBCurve
        '
        PanelMCBCurve.Controls.Add(Label17)
        PanelMCBCurve.Controls.Add(ComboBoxMCBCurveType)
        PanelMCBCurve.Location = New System.Drawing.Point(175, 124)
        PanelMCBCurve.Name = "PanelMCBCurve"
        PanelMCBCurve.Size = New System.Drawing.Size(176, 27)
        PanelMCBCurve.TabIndex = 25
        '
        'Label17
        '
        Label17.AutoSize = True
        Label17.Location = New System.Drawing.Point(3, 6)
        Label17.Name = "Label17"
        Label17.Size = New System.Drawing.Size(66, 15)
        Label17.TabIndex = 25
        Label17.Text = "Curve Type"
        '
        'ComboBoxMCBCurveType
        '
        ComboBoxMCBCurveType.DropDownStyle = ComboBoxStyle.DropDownList
        ComboBoxMCBCurveType.FormattingEnabled = True
        ComboBoxMCBCurveType.Items.AddRange(New Object() {"B", "C", "D", "K", "Z", "Ε", "1", "2", "3", "4", "A", " "})
        ComboBoxMCBCurveType.Location = New System.Drawing.Point(69, 3)
        ComboBoxMCBCurveType.Name = "ComboBoxMCBCurveType"
        ComboBoxMCBCurveType.Size = New System.Drawing.Size(75, 23)
        ComboBoxMCBCurveType.TabIndex = 24
        '
        'PanelBreakingTime
        '
        PanelBreakingTime.Controls.Add(NumericUpDownNonTrippingTime)
        PanelBreakingTime.Controls.Add(CheckBoxUseBreakingTime)
        PanelBreakingTime.Controls.Add(Label23)
        PanelBreakingTime.Controls.Add(Label24)
        PanelBreakingTime.Controls.Add(NumericUpDownBreakingTime)
        PanelBreakingTime.Location = New System.Drawing.Point(494, 239)
        PanelBreakingTime.Name = "PanelBreakingTime"
        PanelBreakingTime.Size = New System.Drawing.Size(206, 89)
        PanelBreakingTime.TabIndex = 39
        '
        'NumericUpDownNonTrippingTime
        '
        NumericUpDownNonTrippingTime.DecimalPlaces = 3
        NumericUpDownNonTrippingTime.Increment = New Decimal(New Integer() {5, 0, 0, 131072})
        NumericUpDownNonTrippingTime.Location = New System.Drawing.Point(113, 58)
        NumericUpDownNonTrippingTime.Maximum = New Decimal(New Integer() {1000000, 0, 0, 0})
        NumericUpDownNonTrippingTime.Minimum = New Decimal(New Integer() {1, 0, 0, 131072})
        NumericUpDownNonTrippingTime.Name = "NumericUpDownNonTrippingTime"
        NumericUpDownNonTrippingTime.Size = New System.Drawing.Size(59, 23)
        NumericUpDownNonTrippingTime.TabIndex = 26
        NumericUpDownNonTrippingTime.Value = New Decimal(New Integer() {2, 0, 0, 131072})
        '
        'CheckBoxUseBreakingTime
        '
        CheckBoxUseBreakingTime.AutoSize = True
        CheckBoxUseBreakingTime.Location = New System.Drawing.Point(10, 15)
        CheckBoxUseBreakingTime.Name = "CheckBoxUseBreakingTime"
        CheckBoxUseBreakingTime.Size = New System.Drawing.Size(136, 19)
        CheckBoxUseBreakingTime.TabIndex = 22
        CheckBoxUseBreakingTime.Text = "Define breaking time"
        CheckBoxUseBreakingTime.UseVisualStyleBackColor = True
        '
        'Label23
        '
        Label23.AutoSize = True
        Label23.Location = New System.Drawing.Point(8, 40)
        Label23.Name = "Label23"
        Label23.Size = New System.Drawing.Size(96, 15)
        Label23.TabIndex = 23
        Label23.Text = "Breaking time (s)"
        '
        'Label24
        '
        Label24.AutoSize = True
        Label24.Location = New System.Drawing.Point(8, 60)
        Label24.Name = "Label24"
        Label24.Size = New System.Drawing.Size(118, 15)
        Label24.TabIndex = 25
        Label24.Text = "Non tripping time (s)"
        '
        'NumericUpDownBreakingTime
        '
        NumericUpDownBreakingTime.DecimalPlaces = 3
        NumericUpDownBreakingTime.Increment = New Decimal(New Integer() {5, 0, 0, 196608})
        NumericUpDownBreakingTime.Location = New System.Drawing.Point(113, 38)
        NumericUpDownBreakingTime.Maximum = New Decimal(New Integer() {1000000, 0, 0, 0})
        NumericUpDownBreakingTime.Minimum = New Decimal(New Integer() {1, 0, 0, 131072})
        NumericUpDownBreakingTime.Name = "NumericUpDownBreakingTime"
        NumericUpDownBreakingTime.Size = New System.Drawing.Size(59, 23)
        NumericUpDownBreakingTime.TabIndex = 24
        NumericUpDownBreakingTime.Value = New Decimal(New Integer() {5, 0, 0, 131072})
        '
        'TabPageCharacteristics
        '
        TabPageCharacteristics.Controls.Add(Button7)
        TabPageCharacteristics.Controls.Add(Button6)
        TabPageCharacteristics.Controls.Add(Button5)
        TabPageCharacteristics.Controls.Add(TabControlCurves)
        TabPageCharacteristics.Location = New System.Drawing.Point(4, 24)
        TabPageCharacteristics.Name = "TabPageCharacteristics"
        TabPageCharacteristics.Padding = New Padding(3)
        TabPageCharacteristics.Size = New System.Drawing.Size(773, 662)
        TabPageCharacteristics.TabIndex = 1
        TabPageCharacteristics.Text = "Characteristic Curves"
        TabPageCharacteristics.UseVisualStyleBackColor = True
        '
        'Button7
        '
        Button7.Location = New System.Drawing.Point(690, 107)
        Button7.Name = "Button7"
        Button7.Size = New System.Drawing.Size(75, 74)
        Button7.TabIndex = 6
        Button7.Text = "Copy LT and CL to all Ratings below"
        Button7.UseVisualStyleBackColor = True
        '
        'Button6
        '
        Button6.Location = New System.Drawing.Point(690, 199)
        Button6.Name = "Button6"
        Button6.Size = New System.Drawing.Size(75, 96)
        Button6.TabIndex = 5
        Button6.Text = "Copy LT and CL to all Ratings - To Other Family"
        Button6.UseVisualStyleBackColor = True
        '
        'Button5
        '
        Button5.Location = New System.Drawing.Point(690, 33)
        Button5.Name = "Button5"
        Button5.Size = New System.Drawing.Size(75, 56)
        Button5.TabIndex = 4
        Button5.Text = "Copy LT and CL to all Ratings"
        Button5.UseVisualStyleBackColor = True
        '
        'TabControlCurves
        '
        TabControlCurves.Controls.Add(TabPageOvercurrentCurve)
        TabControlCurves.Controls.Add(TabPageEarthCurve)
        TabControlCurves.Controls.Add(TabPageLetThroughEnergy)
        TabControlCurves.Controls.Add(TabPageCurrentLimiting)
        TabControlCurves.Location = New System.Drawing.Point(6, 6)
        TabControlCurves.Name = "TabControlCurves"
        TabControlCurves.SelectedIndex = 0
        TabControlCurves.Size = New System.Drawing.Size(661, 602)
        TabControlCurves.TabIndex = 3
        '
        'TabPageOvercurrentCurve
        '
        TabPageOvercurrentCurve.Controls.Add(DataGridViewTimeAmpearsMax)
        TabPageOvercurrentCurve.Controls.Add(DataGridViewTimeAmpearsMin)
        TabPageOvercurrentCurve.Controls.Add(ToolStripMinCurve)
        TabPageOvercurrentCurve.Location = New System.Drawing.Point(4, 24)
        TabPageOvercurrentCurve.Name = "TabPageOvercurrentCurve"
        TabPageOvercurrentCurve.Padding = New Padding(3)
        TabPageOvercurrentCurve.Size = New System.Drawing.Size(653, 574)
        TabPageOvercurrentCurve.TabIndex = 0
        TabPageOvercurrentCurve.Text = "Overcurrent Curves"
        TabPageOvercurrentCurve.UseVisualStyleBackColor = True
        '
        'DataGridViewTimeAmpearsMax
        '
        DataGridViewTimeAmpearsMax.AllowUserToResizeColumns = False
        DataGridViewTimeAmpearsMax.AllowUserToResizeRows = False
        DataGridViewTimeAmpearsMax.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
        DataGridViewTimeAmpearsMax.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        DataGridViewCellStyle6.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = DataGridViewTriState.[True]
        DataGridViewTimeAmpearsMax.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle6
        DataGridViewTimeAmpearsMax.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewTimeAmpearsMax.Columns.AddRange(New DataGridViewColumn() {Column1, Column2})
        DataGridViewTimeAmpearsMax.ContextMenuStrip = ContextMenuStripTimeAmps
        DataGridViewCellStyle7.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle7.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        DataGridViewCellStyle7.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle7.WrapMode = DataGridViewTriState.[False]
        DataGridViewTimeAmpearsMax.DefaultCellStyle = DataGridViewCellStyle7
        DataGridViewTimeAmpearsMax.Location = New System.Drawing.Point(274, 45)
        DataGridViewTimeAmpearsMax.Name = "DataGridViewTimeAmpearsMax"
        DataGridViewTimeAmpearsMax.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridViewTimeAmpearsMax.Size = New System.Drawing.Size(232, 514)
        DataGridViewTimeAmpearsMax.TabIndex = 0
        '
        'Column1
        '
        Column1.HeaderText = "Imax (A)"
        Column1.Name = "Column1"
        '
        'Column2
        '
        Column2.HeaderText = "t (s)"
        Column2.Name = "Column2"
        '
        'DataGridViewTimeAmpearsMin
        '
        DataGridViewTimeAmpearsMin.AllowUserToResizeColumns = False
        DataGridViewTimeAmpearsMin.AllowUserToResizeRows = False
        DataGridViewTimeAmpearsMin.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
        DataGridViewTimeAmpearsMin.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        DataGridViewCellStyle8.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle8.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        DataGridViewCellStyle8.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle8.WrapMode = DataGridViewTriState.[True]
        DataGridViewTimeAmpearsMin.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle8
        DataGridViewTimeAmpearsMin.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewTimeAmpearsMin.Columns.AddRange(New DataGridViewColumn() {DataGridViewTextBoxColumn17, DataGridViewTextBoxColumn16})
        DataGridViewTimeAmpearsMin.ContextMenuStrip = ContextMenuStripTimeAmps
        DataGridViewCellStyle9.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle9.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        DataGridViewCellStyle9.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle9.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle9.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle9.WrapMode = DataGridViewTriState.[False]
        DataGridViewTimeAmpearsMin.DefaultCellStyle = DataGridViewCellStyle9
        DataGridViewTimeAmpearsMin.Location = New System.Drawing.Point(33, 45)
        DataGridViewTimeAmpearsMin.Name = "DataGridViewTimeAmpearsMin"
        DataGridViewTimeAmpearsMin.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridViewTimeAmpearsMin.Size = New System.Drawing.Size(229, 514)
        DataGridViewTimeAmpearsMin.TabIndex = 1
        '
        'DataGridViewTextBoxColumn17
        '
        DataGridViewTextBoxColumn17.HeaderText = "Imin (A)"
        DataGridViewTextBoxColumn17.Name = "DataGridViewTextBoxColumn17"
        '
        'DataGridViewTextBoxColumn16
        '
        DataGridViewTextBoxColumn16.HeaderText = "t (s)"
        DataGridViewTextBoxColumn16.Name = "DataGridViewTextBoxColumn16"
        '
        'ToolStripMinCurve
        '
        ToolStripMinCurve.GripStyle = ToolStripGripStyle.Hidden
        ToolStripMinCurve.Items.AddRange(New System.Windows.Forms.ToolStripItem() {ToolStripButtonSaveCurve, ToolStripSeparator8, ToolStripButtonMinCurve, ToolStripSeparator4, ToolStripButtonGenerateMultiples, ToolStripSeparator19, ToolStripButtonCETA, ToolStripSeparator28, ToolStripButton2, ToolStripButtonGenMultipleAll, ToolStripSeparator54, ToolStripButtonFixGenericFuses})
        ToolStripMinCurve.Location = New System.Drawing.Point(3, 3)
        ToolStripMinCurve.Name = "ToolStripMinCurve"
        ToolStripMinCurve.Size = New System.Drawing.Size(647, 25)
        ToolStripMinCurve.TabIndex = 4
        ToolStripMinCurve.Text = "ToolStrip2"
        '
        'ToolStripButtonSaveCurve
        '
        ToolStripButtonSaveCurve.DisplayStyle = ToolStripItemDisplayStyle.Image
        ToolStripButtonSaveCurve.Image = CType(resources.GetObject("ToolStripButtonSaveCurve.Image"), System.Drawing.Image)
        ToolStripButtonSaveCurve.ImageTransparentColor = System.Drawing.Color.Magenta
        ToolStripButtonSaveCurve.Name = "ToolStripButtonSaveCurve"
        ToolStripButtonSaveCurve.Size = New System.Drawing.Size(23, 22)
        ToolStripButtonSaveCurve.Text = "Save"
        '
        'ToolStripSeparator8
        '
        ToolStripSeparator8.Name = "ToolStripSeparator8"
        ToolStripSeparator8.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripButtonMinCurve
        '
        ToolStripButtonMinCurve.DisplayStyle = ToolStripItemDisplayStyle.Image
        ToolStripButtonMinCurve.Image = CType(resources.GetObject("ToolStripButtonMinCurve.Image"), System.Drawing.Image)
        ToolStripButtonMinCurve.ImageTransparentColor = System.Drawing.Color.Magenta
        ToolStripButtonMinCurve.Name = "ToolStripButtonMinCurve"
        ToolStripButtonMinCurve.Size = New System.Drawing.Size(23, 22)
        ToolStripButtonMinCurve.Text = "Cancel"
        '
        'ToolStripSeparator4
        '
        ToolStripSeparator4.Name = "ToolStripSeparator4"
        ToolStripSeparator4.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripButtonGenerateMultiples
        '
        ToolStripButtonGenerateMultiples.DisplayStyle = ToolStripItemDisplayStyle.Image
        ToolStripButtonGenerateMultiples.Image = CType(resources.GetObject("ToolStripButtonGenerateMultiples.Image"), System.Drawing.Image)
        ToolStripButtonGenerateMultiples.ImageTransparentColor = System.Drawing.Color.Magenta
        ToolStripButtonGenerateMultiples.Name = "ToolStripButtonGenerateMultiples"
        ToolStripButtonGenerateMultiples.Size = New System.Drawing.Size(23, 22)
        ToolStripButtonGenerateMultiples.Text = "Generate multiples"
        '
        'ToolStripSeparator19
        '
        ToolStripSeparator19.Name = "ToolStripSeparator19"
        ToolStripSeparator19.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripButtonCETA
        '
        ToolStripButtonCETA.DisplayStyle = ToolStripItemDisplayStyle.Image
        ToolStripButtonCETA.Image = CType(resources.GetObject("ToolStripButtonCETA.Image"), System.Drawing.Image)
        ToolStripButtonCETA.ImageTransparentColor = System.Drawing.Color.Magenta
        ToolStripButtonCETA.Name = "ToolStripButtonCETA"
        ToolStripButtonCETA.Size = New System.Drawing.Size(23, 22)
        ToolStripButtonCETA.Text = "Curve editor"
        '
        'ToolStripSeparator28
        '
        ToolStripSeparator28.Name = "ToolStripSeparator28"
        ToolStripSeparator28.Size = New System.Drawing.Size(6, 25)
    End Sub

End Class
