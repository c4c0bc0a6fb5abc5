Partial Class PDEditor
    Inherits System.Windows.Forms.Form

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice
    'creation of components
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart5()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PDEditor))
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle19 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        ToolStripButtonAutoIr.Image = CType(resources.GetObject("ToolStripButtonAutoIr.Image"), System.Drawing.Image)
        ToolStripButtonAutoIr.ImageTransparentColor = System.Drawing.Color.Magenta
        ToolStripButtonAutoIr.Name = "ToolStripButtonAutoIr"
        ToolStripButtonAutoIr.Size = New System.Drawing.Size(37, 22)
        ToolStripButtonAutoIr.Text = "Auto"
        ToolStripSeparator53.Name = "ToolStripSeparator53"
        ToolStripSeparator53.Size = New System.Drawing.Size(6, 25)
        ToolStripButtonIrAbsolute.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        ToolStripButtonIrAbsolute.Image = CType(resources.GetObject("ToolStripButtonIrAbsolute.Image"), System.Drawing.Image)
        ToolStripButtonIrAbsolute.ImageTransparentColor = System.Drawing.Color.Magenta
        ToolStripButtonIrAbsolute.Name = "ToolStripButtonIrAbsolute"
        ToolStripButtonIrAbsolute.Size = New System.Drawing.Size(58, 22)
        ToolStripButtonIrAbsolute.Text = "Absolute"
        DataGridViewLCV.AllowUserToResizeColumns = False
        DataGridViewLCV.AllowUserToResizeRows = False
        DataGridViewLCV.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        DataGridViewLCV.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        DataGridViewLCV.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        DataGridViewCellStyle18.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle18.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        DataGridViewCellStyle18.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle18.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle18.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle18.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        DataGridViewLCV.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle18
        DataGridViewLCV.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewLCV.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Column4, DataGridViewTextBoxColumn7, Column5, Column6})
        DataGridViewLCV.ContextMenuStrip = ContextMenuStripTimeAmps
        DataGridViewCellStyle19.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle19.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        DataGridViewCellStyle19.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle19.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle19.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle19.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        DataGridViewLCV.DefaultCellStyle = DataGridViewCellStyle19
        DataGridViewLCV.Location = New System.Drawing.Point(3, 44)
        DataGridViewLCV.Name = "DataGridViewLCV"
        DataGridViewLCV.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridViewLCV.Size = New System.Drawing.Size(470, 237)
        DataGridViewLCV.TabIndex = 1
        Column4.HeaderText = "Label"
        Column4.Name = "Column4"
        DataGridViewTextBoxColumn7.HeaderText = "Value"
        DataGridViewTextBoxColumn7.Name = "DataGridViewTextBoxColumn7"
        Column5.HeaderText = "Tolerance Min(%)"
        Column5.Name = "Column5"
        Column6.HeaderText = "Tolerance Max(%)"
        Column6.Name = "Column6"
        TabPage7.Controls.Add(Button12)
        TabPage7.Controls.Add(ButtonRemoveLTSetting)
        TabPage7.Controls.Add(ButtonAddLTSetting)
        TabPage7.Controls.Add(Button8)
        TabPage7.Controls.Add(GroupBox7)
        TabPage7.Controls.Add(GroupBox6)
        TabPage7.Controls.Add(PictureBox2)
        TabPage7.Controls.Add(StepSettingEditorTr)
        TabPage7.Location = New System.Drawing.Point(4, 24)
        TabPage7.Name = "TabPage7"
        TabPage7.Padding = New System.Windows.Forms.Padding(3)
        TabPage7.Size = New System.Drawing.Size(691, 591)
        TabPage7.TabIndex = 1
        TabPage7.Text = "Time - Long Time Band"
        TabPage7.UseVisualStyleBackColor = True
        Button12.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Button12.Location = New System.Drawing.Point(641, 269)
        Button12.Name = "Button12"
        Button12.Size = New System.Drawing.Size(47, 39)
        Button12.TabIndex = 18
        Button12.Text = "etu fix"
        Button12.UseVisualStyleBackColor = True
        ButtonRemoveLTSetting.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        ButtonRemoveLTSetting.Location = New System.Drawing.Point(635, 48)
        ButtonRemoveLTSetting.Name = "ButtonRemoveLTSetting"
        ButtonRemoveLTSetting.Size = New System.Drawing.Size(47, 35)
        ButtonRemoveLTSetting.TabIndex = 17
        ButtonRemoveLTSetting.Text = "Del LT"
        ButtonRemoveLTSetting.UseVisualStyleBackColor = True
        ButtonAddLTSetting.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        ButtonAddLTSetting.Location = New System.Drawing.Point(635, 7)
        ButtonAddLTSetting.Name = "ButtonAddLTSetting"
        ButtonAddLTSetting.Size = New System.Drawing.Size(47, 35)
        ButtonAddLTSetting.TabIndex = 16
        ButtonAddLTSetting.Text = "Add LT"
        ButtonAddLTSetting.UseVisualStyleBackColor = True
        Button8.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Button8.Location = New System.Drawing.Point(635, 80)
        Button8.Name = "Button8"
        Button8.Size = New System.Drawing.Size(47, 48)
        Button8.TabIndex = 15
        Button8.Text = "Fix tr list"
        Button8.UseVisualStyleBackColor = True
        GroupBox7.Controls.Add(ToolStripTr)
        GroupBox7.Controls.Add(DataGridViewLTV)
        GroupBox7.Location = New System.Drawing.Point(6, 225)
        GroupBox7.Name = "GroupBox7"
        GroupBox7.Size = New System.Drawing.Size(533, 347)
        GroupBox7.TabIndex = 13
        GroupBox7.TabStop = False
        GroupBox7.Text = "Values"
        ToolStripTr.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        ToolStripTr.Items.AddRange(New System.Windows.Forms.ToolStripItem() {ToolStripButtonSaveTr, ToolStripSeparator36, ToolStripButtonClearTr, ToolStripSeparator37, ToolStripDropDownButton3, ToolStripSeparator49, ToolStripTextBoxTrDefault, ToolStripButtonSetTrDefault, ToolStripSeparator51, ToolStripLabel7, ToolStripTextBoxTrAutoMinValue, ToolStripLabel8, ToolStripTextBoxTrAutoMaxValue, ToolStripLabel9, ToolStripTextBoxTrAutoStep, ToolStripButtonAutoTr})
        ToolStripTr.Location = New System.Drawing.Point(3, 19)
        ToolStripTr.Name = "ToolStripTr"
        ToolStripTr.Size = New System.Drawing.Size(527, 25)
        ToolStripTr.TabIndex = 16
        ToolStripTr.Text = "ToolStrip3"
        ToolStripButtonSaveTr.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        ToolStripButtonSaveTr.Image = CType(resources.GetObject("ToolStripButtonSaveTr.Image"), System.Drawing.Image)
        ToolStripButtonSaveTr.ImageTransparentColor = System.Drawing.Color.Magenta
        ToolStripButtonSaveTr.Name = "ToolStripButtonSaveTr"
        ToolStripButtonSaveTr.Size = New System.Drawing.Size(23, 22)
        ToolStripButtonSaveTr.Text = "Save"
        ToolStripSeparator36.Name = "ToolStripSeparator36"
        ToolStripSeparator36.Size = New System.Drawing.Size(6, 25)
        ToolStripButtonClearTr.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        ToolStripButtonClearTr.Image = CType(resources.GetObject("ToolStripButtonClearTr.Image"), System.Drawing.Image)
        ToolStripButtonClearTr.ImageTransparentColor = System.Drawing.Color.Magenta
        ToolStripButtonClearTr.Name = "ToolStripButtonClearTr"
        ToolStripButtonClearTr.Size = New System.Drawing.Size(23, 22)
        ToolStripButtonClearTr.Text = "Cancel"
        ToolStripSeparator37.Name = "ToolStripSeparator37"
        ToolStripSeparator37.Size = New System.Drawing.Size(6, 25)
        ToolStripDropDownButton3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        ToolStripDropDownButton3.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {ToolStripMenuItem3, ToolStripMenuItem4})
        ToolStripDropDownButton3.Image = CType(resources.GetObject("ToolStripDropDownButton3.Image"), System.Drawing.Image)
        ToolStripDropDownButton3.ImageTransparentColor = System.Drawing.Color.Magenta
        ToolStripDropDownButton3.Name = "ToolStripDropDownButton3"
        ToolStripDropDownButton3.Size = New System.Drawing.Size(29, 22)
        ToolStripDropDownButton3.Text = "ToolStripDropDownButton1"
        ToolStripMenuItem3.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {ToolStripTextMinTr})
        ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        ToolStripMenuItem3.Size = New System.Drawing.Size(109, 22)
        ToolStripMenuItem3.Text = "Min %"
        ToolStripTextMinTr.Name = "ToolStripTextMinTr"
        ToolStripTextMinTr.Size = New System.Drawing.Size(100, 23)
        ToolStripMenuItem4.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {ToolStripTextMaxTr})
        ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        ToolStripMenuItem4.Size = New System.Drawing.Size(109, 22)
        ToolStripMenuItem4.Text = "Max %"
        ToolStripTextMaxTr.Name = "ToolStripTextMaxTr"
        ToolStripTextMaxTr.Size = New System.Drawing.Size(100, 23)
        ToolStripSeparator49.Name = "ToolStripSeparator49"
        ToolStripSeparator49.Size = New System.Drawing.Size(6, 25)
        ToolStripTextBoxTrDefault.Name = "ToolStripTextBoxTrDefault"
        ToolStripTextBoxTrDefault.Size = New System.Drawing.Size(50, 25)
        ToolStripButtonSetTrDefault.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        ToolStripButtonSetTrDefault.Image = CType(resources.GetObject("ToolStripButtonSetTrDefault.Image"), System.Drawing.Image)
        ToolStripButtonSetTrDefault.ImageTransparentColor = System.Drawing.Color.Magenta
        ToolStripButtonSetTrDefault.Name = "ToolStripButtonSetTrDefault"
        ToolStripButtonSetTrDefault.Size = New System.Drawing.Size(68, 22)
        ToolStripButtonSetTrDefault.Text = "Set Default"
        ToolStripSeparator51.Name = "ToolStripSeparator51"
        ToolStripSeparator51.Size = New System.Drawing.Size(6, 25)
        ToolStripLabel7.Name = "ToolStripLabel7"
        ToolStripLabel7.Size = New System.Drawing.Size(28, 22)
        ToolStripLabel7.Text = "Min"
        ToolStripTextBoxTrAutoMinValue.Name = "ToolStripTextBoxTrAutoMinValue"
        ToolStripTextBoxTrAutoMinValue.Size = New System.Drawing.Size(50, 25)
        ToolStripLabel8.Name = "ToolStripLabel8"
        ToolStripLabel8.Size = New System.Drawing.Size(29, 22)
        ToolStripLabel8.Text = "Max"
        ToolStripTextBoxTrAutoMaxValue.Name = "ToolStripTextBoxTrAutoMaxValue"
        ToolStripTextBoxTrAutoMaxValue.Size = New System.Drawing.Size(50, 25)
        ToolStripLabel9.Name = "ToolStripLabel9"
        ToolStripLabel9.Size = New System.Drawing.Size(30, 22)
        ToolStripLabel9.Text = "Step"
        ToolStripTextBoxTrAutoStep.Name = "ToolStripTextBoxTrAutoStep"
        ToolStripTextBoxTrAutoStep.Size = New System.Drawing.Size(50, 25)
        ToolStripButtonAutoTr.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        ToolStripButtonAutoTr.Image = CType(resources.GetObject("ToolStripButtonAutoTr.Image"), System.Drawing.Image)
        ToolStripButtonAutoTr.ImageTransparentColor = System.Drawing.Color.Magenta
        ToolStripButtonAutoTr.Name = "ToolStripButtonAutoTr"
        ToolStripButtonAutoTr.Size = New System.Drawing.Size(37, 22)
        ToolStripButtonAutoTr.Text = "Auto"
        DataGridViewLTV.AllowUserToResizeColumns = False
        DataGridViewLTV.AllowUserToResizeRows = False
        DataGridViewLTV.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        DataGridViewLTV.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        DataGridViewLTV.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        DataGridViewCellStyle16.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle16.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        DataGridViewCellStyle16.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle16.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle16.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle16.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        DataGridViewLTV.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle16
        DataGridViewLTV.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewLTV.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {DataGridViewTextBoxColumn12, DataGridViewTextBoxColumn19, DataGridViewTextBoxColumn35, DataGridViewTextBoxColumn36, RMColumn})
        DataGridViewLTV.ContextMenuStrip = ContextMenuStripTimeAmps
        DataGridViewCellStyle17.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle17.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        DataGridViewCellStyle17.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle17.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle17.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle17.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        DataGridViewLTV.DefaultCellStyle = DataGridViewCellStyle17
        DataGridViewLTV.Location = New System.Drawing.Point(3, 44)
        DataGridViewLTV.Name = "DataGridViewLTV"
        DataGridViewLTV.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridViewLTV.Size = New System.Drawing.Size(527, 300)
        DataGridViewLTV.TabIndex = 2
        DataGridViewTextBoxColumn12.HeaderText = "Label"
        DataGridViewTextBoxColumn12.Name = "DataGridViewTextBoxColumn12"
        DataGridViewTextBoxColumn19.HeaderText = "Value"
        DataGridViewTextBoxColumn19.Name = "DataGridViewTextBoxColumn19"
        DataGridViewTextBoxColumn35.HeaderText = "Tolerance Min(%)"
        DataGridViewTextBoxColumn35.Name = "DataGridViewTextBoxColumn35"
        DataGridViewTextBoxColumn36.HeaderText = "Tolerance Max(%)"
        DataGridViewTextBoxColumn36.Name = "DataGridViewTextBoxColumn36"
        RMColumn.HeaderText = "Rating Multiplier"
        RMColumn.Name = "RMColumn"
        GroupBox6.Controls.Add(PictureBox6)
        GroupBox6.Controls.Add(DataGridViewLT)
        GroupBox6.Location = New System.Drawing.Point(3, 7)
        GroupBox6.Name = "GroupBox6"
        GroupBox6.Size = New System.Drawing.Size(629, 148)
        GroupBox6.TabIndex = 12
        GroupBox6.TabStop = False
        GroupBox6.Text = "Settings Available"
        PictureBox6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        PictureBox6.Cursor = System.Windows.Forms.Cursors.Hand
        PictureBox6.Image = CType(resources.GetObject("PictureBox6.Image"), System.Drawing.Image)
        PictureBox6.Location = New System.Drawing.Point(596, 23)
        PictureBox6.Name = "PictureBox6"
        PictureBox6.Size = New System.Drawing.Size(12, 12)
        PictureBox6.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        PictureBox6.TabIndex = 11
        PictureBox6.TabStop = False
        DataGridViewLT.AllowUserToAddRows = False
        DataGridViewLT.AllowUserToDeleteRows = False
        DataGridViewLT.AllowUserToResizeColumns = False
        DataGridViewLT.AllowUserToResizeRows = False
        DataGridViewLT.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        DataGridViewLT.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopCenter
        DataGridViewCellStyle8.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        DataGridViewCellStyle8.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        DataGridViewLT.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle8
        DataGridViewLT.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewLT.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {DataGridViewTextBoxColumn24, DataGridViewTextBoxColumnLTType, Column9, Column11, Column10})
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle11.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        DataGridViewCellStyle11.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle11.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle11.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle11.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        DataGridViewLT.DefaultCellStyle = DataGridViewCellStyle11
        DataGridViewLT.Dock = System.Windows.Forms.DockStyle.Fill
        DataGridViewLT.Location = New System.Drawing.Point(3, 19)
        DataGridViewLT.Name = "DataGridViewLT"
        DataGridViewLT.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridViewLT.Size = New System.Drawing.Size(623, 126)
        DataGridViewLT.TabIndex = 1
        DataGridViewTextBoxColumn24.HeaderText = "Setting"
        DataGridViewTextBoxColumn24.Name = "DataGridViewTextBoxColumn24"
        DataGridViewTextBoxColumnLTType.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewTextBoxColumnLTType.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        DataGridViewTextBoxColumnLTType.HeaderText = "Type"
        DataGridViewTextBoxColumnLTType.Items.AddRange(New Object() {"IEC60947-2 - Solid state", "IEC60255-3 - Standard inverse", "IEC60255-3 - Very inverse", "IEC60255-3 - Long time inverse", "IEC60255-3 - Extremely inverse", "IEC60255-3 - Ultra inverse", "IEC - RI-type", "IEEE", "IAC"})
        DataGridViewTextBoxColumnLTType.Name = "DataGridViewTextBoxColumnLTType"
        DataGridViewTextBoxColumnLTType.Width = 250
        Column9.HeaderText = "Rating Multiplier"
        Column9.Name = "Column9"
        Column11.HeaderText = "Track Pickup"
        Column11.Name = "Column11"
        Column11.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Column11.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Column10.HeaderText = "Slope"
        Column10.Name = "Column10"
        PictureBox2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        PictureBox2.Location = New System.Drawing.Point(545, 225)
        PictureBox2.Name = "PictureBox2"
        PictureBox2.Size = New System.Drawing.Size(87, 347)
        PictureBox2.TabIndex = 10
        PictureBox2.TabStop = False
        StepSettingEditorTr.Location = New System.Drawing.Point(6, 158)
        StepSettingEditorTr.Name = "StepSettingEditorTr"
        StepSettingEditorTr.Size = New System.Drawing.Size(685, 64)
        StepSettingEditorTr.TabIndex = 14
        TabPage5.Controls.Add(TabControl4)
        TabPage5.Location = New System.Drawing.Point(4, 24)
        TabPage5.Name = "TabPage5"
        TabPage5.Padding = New System.Windows.Forms.Padding(3)
        TabPage5.Size = New System.Drawing.Size(711, 629)
        TabPage5.TabIndex = 1
        TabPage5.Text = "S - Short Time Settings"
        TabPage5.UseVisualStyleBackColor = True
        TabControl4.Controls.Add(TabPage10)
        TabControl4.Controls.Add(TabPage11)
        TabControl4.Location = New System.Drawing.Point(3, 6)
        TabControl4.Name = "TabControl4"
        TabControl4.SelectedIndex = 0
        TabControl4.Size = New System.Drawing.Size(702, 619)
        TabControl4.TabIndex = 5
        TabPage10.Controls.Add(CheckBox1)
        TabPage10.Controls.Add(CheckBoxMakeSC_I_ForTM)
        TabPage10.Controls.Add(StepSettingEditorIsd)
        TabPage10.Controls.Add(GroupBox10)
        TabPage10.Controls.Add(GroupBox9)
        TabPage10.Controls.Add(PictureBox3)
        TabPage10.Location = New System.Drawing.Point(4, 24)
        TabPage10.Name = "TabPage10"
        TabPage10.Padding = New System.Windows.Forms.Padding(3)
        TabPage10.Size = New System.Drawing.Size(694, 591)
        TabPage10.TabIndex = 0
        TabPage10.Text = "Current - Short Tme Pickup"
        TabPage10.UseVisualStyleBackColor = True
        CheckBox1.AutoSize = True
        CheckBox1.Location = New System.Drawing.Point(205, 93)
        CheckBox1.Name = "CheckBox1"
        CheckBox1.Size = New System.Drawing.Size(180, 19)
        CheckBox1.TabIndex = 18
        CheckBox1.Text = "Make SC Fixed (Isd x In not Ir)"
        CheckBox1.UseVisualStyleBackColor = True
        CheckBoxMakeSC_I_ForTM.AutoSize = True
        CheckBoxMakeSC_I_ForTM.Location = New System.Drawing.Point(23, 93)
        CheckBoxMakeSC_I_ForTM.Name = "CheckBoxMakeSC_I_ForTM"
        CheckBoxMakeSC_I_ForTM.Size = New System.Drawing.Size(163, 19)
        CheckBoxMakeSC_I_ForTM.TabIndex = 17
        CheckBoxMakeSC_I_ForTM.Text = "Make SC as Instantaneous"
        CheckBoxMakeSC_I_ForTM.UseVisualStyleBackColor = True
        StepSettingEditorIsd.Location = New System.Drawing.Point(6, 116)
        StepSettingEditorIsd.Name = "StepSettingEditorIsd"
        StepSettingEditorIsd.Size = New System.Drawing.Size(688, 64)
        StepSettingEditorIsd.TabIndex = 16
        GroupBox10.Controls.Add(ToolStrip4)
        GroupBox10.Controls.Add(DataGridViewSC)
        GroupBox10.Location = New System.Drawing.Point(6, 191)
        GroupBox10.Name = "GroupBox10"
        GroupBox10.Size = New System.Drawing.Size(440, 399)
        GroupBox10.TabIndex = 6
        GroupBox10.TabStop = False
        GroupBox10.Text = "Values"
        ToolStrip4.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        ToolStrip4.Items.AddRange(New System.Windows.Forms.ToolStripItem() {ToolStripButtonSaveIsd, ToolStripSeparator40, ToolStripButtonClearIsd, ToolStripSeparator41, ToolStripDropDownButton5, ToolStripSeparator50, ToolStripTextBoxIsdDefault, ToolStripButtonSetIsdDefault, ToolStripButtonFixTM})
        ToolStrip4.Location = New System.Drawing.Point(3, 19)
        ToolStrip4.Name = "ToolStrip4"
        ToolStrip4.Size = New System.Drawing.Size(434, 25)
        ToolStrip4.TabIndex = 17
        ToolStrip4.Text = "ToolStrip4"
        ToolStripButtonSaveIsd.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        ToolStripButtonSaveIsd.Image = CType(resources.GetObject("ToolStripButtonSaveIsd.Image"), System.Drawing.Image)
        ToolStripButtonSaveIsd.ImageTransparentColor = System.Drawing.Color.Magenta
        ToolStripButtonSaveIsd.Name = "ToolStripButtonSaveIsd"
        ToolStripButtonSaveIsd.Size = New System.Drawing.Size(23, 22)
        ToolStripButtonSaveIsd.Text = "Save"
        ToolStripSeparator40.Name = "ToolStripSeparator40"
        ToolStripSeparator40.Size = New System.Drawing.Size(6, 25)
        ToolStripButtonClearIsd.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        ToolStripButtonClearIsd.Image = CType(resources.GetObject("ToolStripButtonClearIsd.Image"), System.Drawing.Image)
        ToolStripButtonClearIsd.ImageTransparentColor = System.Drawing.Color.Magenta
        ToolStripButtonClearIsd.Name = "ToolStripButtonClearIsd"
        ToolStripButtonClearIsd.Size = New System.Drawing.Size(23, 22)
        ToolStripButtonClearIsd.Text = "Cancel"
        ToolStripSeparator41.Name = "ToolStripSeparator41"
        ToolStripSeparator41.Size = New System.Drawing.Size(6, 25)
        ToolStripDropDownButton5.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        ToolStripDropDownButton5.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {ToolStripMenuItem7, ToolStripMenuItem8})
        ToolStripDropDownButton5.Image = CType(resources.GetObject("ToolStripDropDownButton5.Image"), System.Drawing.Image)
        ToolStripDropDownButton5.ImageTransparentColor = System.Drawing.Color.Magenta
        ToolStripDropDownButton5.Name = "ToolStripDropDownButton5"
        ToolStripDropDownButton5.Size = New System.Drawing.Size(29, 22)
        ToolStripDropDownButton5.Text = "ToolStripDropDownButton1"
        ToolStripMenuItem7.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {ToolStripTextBoxMinIsd})
        ToolStripMenuItem7.Name = "ToolStripMenuItem7"
        ToolStripMenuItem7.Size = New System.Drawing.Size(109, 22)
        ToolStripMenuItem7.Text = "Min %"
        ToolStripTextBoxMinIsd.Name = "ToolStripTextBoxMinIsd"
        ToolStripTextBoxMinIsd.Size = New System.Drawing.Size(100, 23)
        ToolStripMenuItem8.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {ToolStripTextBoxMaxIsd})
        ToolStripMenuItem8.Name = "ToolStripMenuItem8"
        ToolStripMenuItem8.Size = New System.Drawing.Size(109, 22)
        ToolStripMenuItem8.Text = "Max %"
        ToolStripTextBoxMaxIsd.Name = "ToolStripTextBoxMaxIsd"
        ToolStripTextBoxMaxIsd.Size = New System.Drawing.Size(100, 23)
        ToolStripSeparator50.Name = "ToolStripSeparator50"
        ToolStripSeparator50.Size = New System.Drawing.Size(6, 25)
        ToolStripTextBoxIsdDefault.Name = "ToolStripTextBoxIsdDefault"
        ToolStripTextBoxIsdDefault.Size = New System.Drawing.Size(50, 25)
        ToolStripButtonSetIsdDefault.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        ToolStripButtonSetIsdDefault.Image = CType(resources.GetObject("ToolStripButtonSetIsdDefault.Image"), System.Drawing.Image)
        ToolStripButtonSetIsdDefault.ImageTransparentColor = System.Drawing.Color.Magenta
        ToolStripButtonSetIsdDefault.Name = "ToolStripButtonSetIsdDefault"
        ToolStripButtonSetIsdDefault.Size = New System.Drawing.Size(68, 22)
        ToolStripButtonSetIsdDefault.Text = "Set Default"
        ToolStripButtonFixTM.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        ToolStripButtonFixTM.Image = CType(resources.GetObject("ToolStripButtonFixTM.Image"), System.Drawing.Image)
        ToolStripButtonFixTM.ImageTransparentColor = System.Drawing.Color.Magenta
        ToolStripButtonFixTM.Name = "ToolStripButtonFixTM"
        ToolStripButtonFixTM.Size = New System.Drawing.Size(23, 22)
        ToolStripButtonFixTM.Text = "Fix values as labels and add +-20% tolerances"
        DataGridViewSC.AllowUserToResizeColumns = False
        DataGridViewSC.AllowUserToResizeRows = False
        DataGridViewSC.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        DataGridViewSC.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        DataGridViewSC.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle12.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        DataGridViewCellStyle12.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle12.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle12.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle12.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        DataGridViewSC.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle12
        DataGridViewSC.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewSC.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {DataGridViewTextBoxColumn9, DataGridViewTextBoxColumn10, DataGridViewTextBoxColumn11, DataGridViewTextBoxColumn13})
        DataGridViewSC.ContextMenuStrip = ContextMenuStripTimeAmps
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle13.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        DataGridViewCellStyle13.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle13.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle13.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle13.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        DataGridViewSC.DefaultCellStyle = DataGridViewCellStyle13
        DataGridViewSC.Location = New System.Drawing.Point(3, 44)
        DataGridViewSC.Name = "DataGridViewSC"
        DataGridViewSC.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridViewSC.Size = New System.Drawing.Size(434, 352)
        DataGridViewSC.TabIndex = 1
        DataGridViewTextBoxColumn9.HeaderText = "Label"
        DataGridViewTextBoxColumn9.Name = "DataGridViewTextBoxColumn9"
        DataGridViewTextBoxColumn10.HeaderText = "Value"
        DataGridViewTextBoxColumn10.Name = "DataGridViewTextBoxColumn10"
        DataGridViewTextBoxColumn11.HeaderText = "Tolerance Min(%)"
        DataGridViewTextBoxColumn11.Name = "DataGridViewTextBoxColumn11"
        DataGridViewTextBoxColumn13.HeaderText = "Tolerance Max(%)"
        DataGridViewTextBoxColumn13.Name = "DataGridViewTextBoxColumn13"
        GroupBox9.Controls.Add(Button13)
        GroupBox9.Controls.Add(TextBoxSCSettingName)
        GroupBox9.Controls.Add(Label27)
        GroupBox9.Location = New System.Drawing.Point(6, 6)
        GroupBox9.Name = "GroupBox9"
        GroupBox9.Size = New System.Drawing.Size(626, 81)
        GroupBox9.TabIndex = 10
        GroupBox9.TabStop = False
        GroupBox9.Text = "Settings Available"
        Button13.Location = New System.Drawing.Point(338, 30)
        Button13.Name = "Button13"
        Button13.Size = New System.Drawing.Size(114, 23)
        Button13.TabIndex = 28
        Button13.Text = "Apply to all"
        Button13.UseVisualStyleBackColor = True
        TextBoxSCSettingName.Location = New System.Drawing.Point(105, 30)
        TextBoxSCSettingName.Name = "TextBoxSCSettingName"
        TextBoxSCSettingName.Size = New System.Drawing.Size(202, 23)
        TextBoxSCSettingName.TabIndex = 9
        Label27.AutoSize = True
        Label27.Location = New System.Drawing.Point(38, 30)
        Label27.Name = "Label27"
        Label27.Size = New System.Drawing.Size(44, 15)
        Label27.TabIndex = 8
        Label27.Text = "Setting"
        PictureBox3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"), System.Drawing.Image)
        PictureBox3.Location = New System.Drawing.Point(452, 188)
        PictureBox3.Name = "PictureBox3"
        PictureBox3.Size = New System.Drawing.Size(177, 399)
        PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        PictureBox3.TabIndex = 9
        PictureBox3.TabStop = False
        TabPage11.Controls.Add(StepSettingEditorTsd)
        TabPage11.Controls.Add(GroupBox13)
        TabPage11.Controls.Add(GroupBox11)
        TabPage11.Controls.Add(PanelI2t)
        TabPage11.Controls.Add(CheckBoxI2t)
        TabPage11.Controls.Add(PictureBox4)
        TabPage11.Location = New System.Drawing.Point(4, 24)
        TabPage11.Name = "TabPage11"
        TabPage11.Padding = New System.Windows.Forms.Padding(3)
        TabPage11.Size = New System.Drawing.Size(694, 591)
        TabPage11.TabIndex = 1
        TabPage11.Text = "Time - Short Time Band"
        TabPage11.UseVisualStyleBackColor = True
        StepSettingEditorTsd.Location = New System.Drawing.Point(7, 145)
        StepSettingEditorTsd.Name = "StepSettingEditorTsd"
        StepSettingEditorTsd.Size = New System.Drawing.Size(681, 64)
        StepSettingEditorTsd.TabIndex = 17
        GroupBox13.Controls.Add(TextBoxSTSettingName)
        GroupBox13.Controls.Add(Label28)
        GroupBox13.Location = New System.Drawing.Point(3, 34)
        GroupBox13.Name = "GroupBox13"
        GroupBox13.Size = New System.Drawing.Size(629, 108)
        GroupBox13.TabIndex = 13
        GroupBox13.TabStop = False
        GroupBox13.Text = "Settings Available"
        TextBoxSTSettingName.Location = New System.Drawing.Point(127, 47)
        TextBoxSTSettingName.Name = "TextBoxSTSettingName"
        TextBoxSTSettingName.Size = New System.Drawing.Size(202, 23)
        TextBoxSTSettingName.TabIndex = 11
        Label28.AutoSize = True
        Label28.Location = New System.Drawing.Point(60, 47)
        Label28.Name = "Label28"
        Label28.Size = New System.Drawing.Size(44, 15)
        Label28.TabIndex = 10
        Label28.Text = "Setting"
        GroupBox11.Controls.Add(ToolStrip3)
        GroupBox11.Controls.Add(DataGridViewST)
        GroupBox11.Location = New System.Drawing.Point(3, 222)
        GroupBox11.Name = "GroupBox11"
        GroupBox11.Size = New System.Drawing.Size(281, 367)
        GroupBox11.TabIndex = 11
        GroupBox11.TabStop = False
        GroupBox11.Text = "Values"
        ToolStrip3.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        ToolStrip3.Items.AddRange(New System.Windows.Forms.ToolStripItem() {ToolStripButtonSaveTsd, ToolStripSeparator38, ToolStripButtonClearTsd, ToolStripSeparator39, ToolStripDropDownButton4, ToolStripTextBoxTsdDefault, ToolStripButtonTsdDefault})
        ToolStrip3.Location = New System.Drawing.Point(3, 19)
        ToolStrip3.Name = "ToolStrip3"
        ToolStrip3.Size = New System.Drawing.Size(275, 25)
        ToolStrip3.TabIndex = 17
        ToolStrip3.Text = "ToolStrip3"
        ToolStripButtonSaveTsd.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        ToolStripButtonSaveTsd.Image = CType(resources.GetObject("ToolStripButtonSaveTsd.Image"), System.Drawing.Image)
        ToolStripButtonSaveTsd.ImageTransparentColor = System.Drawing.Color.Magenta
        ToolStripButtonSaveTsd.Name = "ToolStripButtonSaveTsd"
        ToolStripButtonSaveTsd.Size = New System.Drawing.Size(23, 22)
        ToolStripButtonSaveTsd.Text = "Save"
        ToolStripSeparator38.Name = "ToolStripSeparator38"
        ToolStripSeparator38.Size = New System.Drawing.Size(6, 25)
        ToolStripButtonClearTsd.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        ToolStripButtonClearTsd.Image = CType(resources.GetObject("ToolStripButtonClearTsd.Image"), System.Drawing.Image)
        ToolStripButtonClearTsd.ImageTransparentColor = System.Drawing.Color.Magenta
        ToolStripButtonClearTsd.Name = "ToolStripButtonClearTsd"
        ToolStripButtonClearTsd.Size = New System.Drawing.Size(23, 22)
        ToolStripButtonClearTsd.Text = "Cancel"
        ToolStripSeparator39.Name = "ToolStripSeparator39"
        ToolStripSeparator39.Size = New System.Drawing.Size(6, 25)
        ToolStripDropDownButton4.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        ToolStripDropDownButton4.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {ToolStripMenuItem5, ToolStripMenuItem6, SetMaxToAllToolStripMenuItem, SetMinToAllToolStripMenuItem})
        ToolStripDropDownButton4.Image = CType(resources.GetObject("ToolStripDropDownButton4.Image"), System.Drawing.Image)
        ToolStripDropDownButton4.ImageTransparentColor = System.Drawing.Color.Magenta
        ToolStripDropDownButton4.Name = "ToolStripDropDownButton4"
        ToolStripDropDownButton4.Size = New System.Drawing.Size(29, 22)
        ToolStripDropDownButton4.Text = "ToolStripDropDownButton1"
        ToolStripMenuItem5.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {ToolStripTextBoxMinTsd})
        ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        ToolStripMenuItem5.Size = New System.Drawing.Size(157, 22)
        ToolStripMenuItem5.Text = "Min %"
        ToolStripTextBoxMinTsd.Name = "ToolStripTextBoxMinTsd"
        ToolStripTextBoxMinTsd.Size = New System.Drawing.Size(100, 23)
        ToolStripMenuItem6.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {ToolStripTextBoxMaxTsd})
        ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        ToolStripMenuItem6.Size = New System.Drawing.Size(157, 22)
        ToolStripMenuItem6.Text = "Max %"
        ToolStripTextBoxMaxTsd.Name = "ToolStripTextBoxMaxTsd"
        ToolStripTextBoxMaxTsd.Size = New System.Drawing.Size(100, 23)
        SetMaxToAllToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {ToolStripTextBoxTsdMaxToAll})
        SetMaxToAllToolStripMenuItem.Name = "SetMaxToAllToolStripMenuItem"
        SetMaxToAllToolStripMenuItem.Size = New System.Drawing.Size(157, 22)
        SetMaxToAllToolStripMenuItem.Text = "Set Max % to all"
        ToolStripTextBoxTsdMaxToAll.Name = "ToolStripTextBoxTsdMaxToAll"
        ToolStripTextBoxTsdMaxToAll.Size = New System.Drawing.Size(100, 23)
        SetMinToAllToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {ToolStripTextBoxTsdMinToAll})
        SetMinToAllToolStripMenuItem.Name = "SetMinToAllToolStripMenuItem"
        SetMinToAllToolStripMenuItem.Size = New System.Drawing.Size(157, 22)
        SetMinToAllToolStripMenuItem.Text = "Set Min % to all"
        ToolStripTextBoxTsdMinToAll.Name = "ToolStripTextBoxTsdMinToAll"
        ToolStripTextBoxTsdMinToAll.Size = New System.Drawing.Size(100, 23)
        ToolStripTextBoxTsdDefault.Name = "ToolStripTextBoxTsdDefault"
        ToolStripTextBoxTsdDefault.Size = New System.Drawing.Size(50, 25)
        ToolStripButtonTsdDefault.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        ToolStripButtonTsdDefault.Image = CType(resources.GetObject("ToolStripButtonTsdDefault.Image"), System.Drawing.Image)
        ToolStripButtonTsdDefault.ImageTransparentColor = System.Drawing.Color.Magenta
        ToolStripButtonTsdDefault.Name = "ToolStripButtonTsdDefault"
        ToolStripButtonTsdDefault.Size = New System.Drawing.Size(68, 22)
        ToolStripButtonTsdDefault.Text = "Set Default"
        DataGridViewST.AllowUserToResizeColumns = False
        DataGridViewST.AllowUserToResizeRows = False
        DataGridViewST.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        DataGridViewST.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        DataGridViewST.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText
    End Sub


End Class
