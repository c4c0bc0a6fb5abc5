Partial Class PDEditor
    Inherits System.Windows.Forms.Form

    'NOTE: Το ακόλουθο procedure απαιτείται από το Windows Form Designer
    'Μπορεί να τροποποιηθεί χρησιμοποιώντας το Windows Form Designer.  
    'Μην το τροποποιήσετε χρησιμοποιώντας τον επεξεργαστή κώδικα.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart6()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PDEditor))
        Dim DataGridViewCellStyle97 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle98 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle99 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle100 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle81 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle82 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle83 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle84 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        DataGridViewCellStyle97.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle97.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle97.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        DataGridViewCellStyle97.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle97.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle97.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle97.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        DataGridViewST.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle97
        DataGridViewST.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewST.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn31, Me.DataGridViewTextBoxColumn37, Me.DataGridViewTextBoxColumn38, Me.DataGridViewTextBoxColumn39})
        DataGridViewST.ContextMenuStrip = Me.ContextMenuStripTimeAmps
        DataGridViewCellStyle98.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle98.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle98.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        DataGridViewCellStyle98.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle98.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle98.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle98.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        DataGridViewST.DefaultCellStyle = DataGridViewCellStyle98
        DataGridViewST.Location = New System.Drawing.Point(3, 44)
        DataGridViewST.Name = "DataGridViewST"
        DataGridViewST.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridViewST.Size = New System.Drawing.Size(275, 320)
        DataGridViewST.TabIndex = 1
        DataGridViewTextBoxColumn31.HeaderText = "Label"
        DataGridViewTextBoxColumn31.Name = "DataGridViewTextBoxColumn31"
        DataGridViewTextBoxColumn37.HeaderText = "Value"
        DataGridViewTextBoxColumn37.Name = "DataGridViewTextBoxColumn37"
        DataGridViewTextBoxColumn38.HeaderText = "Tolerance Min(%)"
        DataGridViewTextBoxColumn38.Name = "DataGridViewTextBoxColumn38"
        DataGridViewTextBoxColumn39.HeaderText = "Tolerance Max(%)"
        DataGridViewTextBoxColumn39.Name = "DataGridViewTextBoxColumn39"
        PanelI2t.Controls.Add(Me.Button9)
        PanelI2t.Controls.Add(Me.CheckBoxi2tAlways)
        PanelI2t.Controls.Add(Me.Label4)
        PanelI2t.Controls.Add(Me.NumericUpDownI2tMultiplier)
        PanelI2t.Controls.Add(Me.Label3)
        PanelI2t.Location = New System.Drawing.Point(123, 7)
        PanelI2t.Name = "PanelI2t"
        PanelI2t.Size = New System.Drawing.Size(347, 27)
        PanelI2t.TabIndex = 4
        PanelI2t.Visible = False
        Button9.Location = New System.Drawing.Point(245, 2)
        Button9.Name = "Button9"
        Button9.Size = New System.Drawing.Size(95, 23)
        Button9.TabIndex = 5
        Button9.Text = "Set for all ratings"
        Button9.UseVisualStyleBackColor = True
        CheckBoxi2tAlways.AutoSize = True
        CheckBoxi2tAlways.Location = New System.Drawing.Point(147, 4)
        CheckBoxi2tAlways.Name = "CheckBoxi2tAlways"
        CheckBoxi2tAlways.Size = New System.Drawing.Size(79, 19)
        CheckBoxi2tAlways.TabIndex = 4
        CheckBoxi2tAlways.Text = "I² t Forced"
        CheckBoxi2tAlways.UseVisualStyleBackColor = True
        Label4.AutoSize = True
        Label4.Location = New System.Drawing.Point(88, 6)
        Label4.Name = "Label4"
        Label4.Size = New System.Drawing.Size(25, 15)
        Label4.TabIndex = 3
        Label4.Text = "x In"
        NumericUpDownI2tMultiplier.DecimalPlaces = 1
        NumericUpDownI2tMultiplier.Location = New System.Drawing.Point(38, 3)
        NumericUpDownI2tMultiplier.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        NumericUpDownI2tMultiplier.Name = "NumericUpDownI2tMultiplier"
        NumericUpDownI2tMultiplier.Size = New System.Drawing.Size(47, 23)
        NumericUpDownI2tMultiplier.TabIndex = 2
        NumericUpDownI2tMultiplier.Value = New Decimal(New Integer() {10, 0, 0, 0})
        Label3.AutoSize = True
        Label3.Location = New System.Drawing.Point(5, 6)
        Label3.Name = "Label3"
        Label3.Size = New System.Drawing.Size(37, 15)
        Label3.TabIndex = 1
        Label3.Text = "I² t at "
        CheckBoxI2t.AutoSize = True
        CheckBoxI2t.Location = New System.Drawing.Point(5, 11)
        CheckBoxI2t.Name = "CheckBoxI2t"
        CheckBoxI2t.Size = New System.Drawing.Size(129, 19)
        CheckBoxI2t.TabIndex = 0
        CheckBoxI2t.Text = "I² t Setting available"
        CheckBoxI2t.UseVisualStyleBackColor = True
        PictureBox4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        PictureBox4.Image = CType(resources.GetObject("PictureBox4.Image"), System.Drawing.Image)
        PictureBox4.Location = New System.Drawing.Point(290, 222)
        PictureBox4.Name = "PictureBox4"
        PictureBox4.Size = New System.Drawing.Size(342, 367)
        PictureBox4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        PictureBox4.TabIndex = 10
        PictureBox4.TabStop = False
        TabPage8.Controls.Add(Me.TextBoxICSettingName)
        TabPage8.Controls.Add(Me.Label29)
        TabPage8.Controls.Add(Me.ToolStrip5)
        TabPage8.Controls.Add(Me.NumericUpDown5)
        TabPage8.Controls.Add(Me.Label8)
        TabPage8.Controls.Add(Me.NumericUpDown4)
        TabPage8.Controls.Add(Me.Label7)
        TabPage8.Controls.Add(Me.DataGridViewIC)
        TabPage8.Controls.Add(Me.PictureBox5)
        TabPage8.Controls.Add(Me.StepSettingEditorIi)
        TabPage8.Location = New System.Drawing.Point(4, 24)
        TabPage8.Name = "TabPage8"
        TabPage8.Padding = New System.Windows.Forms.Padding(3)
        TabPage8.Size = New System.Drawing.Size(711, 629)
        TabPage8.TabIndex = 2
        TabPage8.Text = "I - Instantaneous"
        TabPage8.UseVisualStyleBackColor = True
        TextBoxICSettingName.Location = New System.Drawing.Point(68, 43)
        TextBoxICSettingName.Name = "TextBoxICSettingName"
        TextBoxICSettingName.Size = New System.Drawing.Size(202, 23)
        TextBoxICSettingName.TabIndex = 21
        Label29.AutoSize = True
        Label29.Location = New System.Drawing.Point(11, 46)
        Label29.Name = "Label29"
        Label29.Size = New System.Drawing.Size(44, 15)
        Label29.TabIndex = 20
        Label29.Text = "Setting"
        ToolStrip5.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        ToolStrip5.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButtonSaveIi, Me.ToolStripSeparator42, Me.ToolStripButtonClearIi, Me.ToolStripSeparator43, Me.ToolStripDropDownButton6, Me.ToolStripLabel4, Me.ToolStripTextBoxIiAutoMinValue, Me.ToolStripLabel5, Me.ToolStripTextBoxIiAutoMaxValue, Me.ToolStripLabel6, Me.ToolStripTextBoxIiAutoStep, Me.ToolStripButtonAutoIi, Me.ToolStripSeparator48, Me.ToolStripTextBoxIiDefault, Me.ToolStripButtonSetIiDefault})
        ToolStrip5.Location = New System.Drawing.Point(3, 3)
        ToolStrip5.Name = "ToolStrip5"
        ToolStrip5.Size = New System.Drawing.Size(705, 25)
        ToolStrip5.TabIndex = 18
        ToolStrip5.Text = "ToolStrip5"
        ToolStripButtonSaveIi.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        ToolStripButtonSaveIi.Image = CType(resources.GetObject("ToolStripButtonSaveIi.Image"), System.Drawing.Image)
        ToolStripButtonSaveIi.ImageTransparentColor = System.Drawing.Color.Magenta
        ToolStripButtonSaveIi.Name = "ToolStripButtonSaveIi"
        ToolStripButtonSaveIi.Size = New System.Drawing.Size(23, 22)
        ToolStripButtonSaveIi.Text = "Save"
        ToolStripSeparator42.Name = "ToolStripSeparator42"
        ToolStripSeparator42.Size = New System.Drawing.Size(6, 25)
        ToolStripButtonClearIi.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        ToolStripButtonClearIi.Image = CType(resources.GetObject("ToolStripButtonClearIi.Image"), System.Drawing.Image)
        ToolStripButtonClearIi.ImageTransparentColor = System.Drawing.Color.Magenta
        ToolStripButtonClearIi.Name = "ToolStripButtonClearIi"
        ToolStripButtonClearIi.Size = New System.Drawing.Size(23, 22)
        ToolStripButtonClearIi.Text = "Cancel"
        ToolStripSeparator43.Name = "ToolStripSeparator43"
        ToolStripSeparator43.Size = New System.Drawing.Size(6, 25)
        ToolStripDropDownButton6.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        ToolStripDropDownButton6.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem9, Me.ToolStripMenuItem10, Me.ToolStripSeparator52, Me.RemoveFromAllInFamilyToolStripMenuItem, Me.SetMaxToAllToolStripMenuItem1, Me.SetMinToAllToolStripMenuItem1})
        ToolStripDropDownButton6.Image = CType(resources.GetObject("ToolStripDropDownButton6.Image"), System.Drawing.Image)
        ToolStripDropDownButton6.ImageTransparentColor = System.Drawing.Color.Magenta
        ToolStripDropDownButton6.Name = "ToolStripDropDownButton6"
        ToolStripDropDownButton6.Size = New System.Drawing.Size(29, 22)
        ToolStripDropDownButton6.Text = "ToolStripDropDownButton1"
        ToolStripMenuItem9.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripTextBoxMinIi})
        ToolStripMenuItem9.Name = "ToolStripMenuItem9"
        ToolStripMenuItem9.Size = New System.Drawing.Size(267, 22)
        ToolStripMenuItem9.Text = "Min %"
        ToolStripTextBoxMinIi.Name = "ToolStripTextBoxMinIi"
        ToolStripTextBoxMinIi.Size = New System.Drawing.Size(100, 23)
        ToolStripMenuItem10.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripTextBoxMaxIi})
        ToolStripMenuItem10.Name = "ToolStripMenuItem10"
        ToolStripMenuItem10.Size = New System.Drawing.Size(267, 22)
        ToolStripMenuItem10.Text = "Max %"
        ToolStripTextBoxMaxIi.Name = "ToolStripTextBoxMaxIi"
        ToolStripTextBoxMaxIi.Size = New System.Drawing.Size(100, 23)
        ToolStripSeparator52.Name = "ToolStripSeparator52"
        ToolStripSeparator52.Size = New System.Drawing.Size(264, 6)
        RemoveFromAllInFamilyToolStripMenuItem.Name = "RemoveFromAllInFamilyToolStripMenuItem"
        RemoveFromAllInFamilyToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Shift Or System.Windows.Forms.Keys.F11), System.Windows.Forms.Keys)
        RemoveFromAllInFamilyToolStripMenuItem.Size = New System.Drawing.Size(267, 22)
        RemoveFromAllInFamilyToolStripMenuItem.Text = "Remove from all in family"
        SetMaxToAllToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripTextBoxSetIiMaxToAll})
        SetMaxToAllToolStripMenuItem1.Name = "SetMaxToAllToolStripMenuItem1"
        SetMaxToAllToolStripMenuItem1.Size = New System.Drawing.Size(267, 22)
        SetMaxToAllToolStripMenuItem1.Text = "Set Max % to all"
        ToolStripTextBoxSetIiMaxToAll.Name = "ToolStripTextBoxSetIiMaxToAll"
        ToolStripTextBoxSetIiMaxToAll.Size = New System.Drawing.Size(100, 23)
        SetMinToAllToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripTextBoxSetIiMinToAll})
        SetMinToAllToolStripMenuItem1.Name = "SetMinToAllToolStripMenuItem1"
        SetMinToAllToolStripMenuItem1.Size = New System.Drawing.Size(267, 22)
        SetMinToAllToolStripMenuItem1.Text = "Set Min % to all"
        ToolStripTextBoxSetIiMinToAll.Name = "ToolStripTextBoxSetIiMinToAll"
        ToolStripTextBoxSetIiMinToAll.Size = New System.Drawing.Size(100, 23)
        ToolStripLabel4.Name = "ToolStripLabel4"
        ToolStripLabel4.Size = New System.Drawing.Size(28, 22)
        ToolStripLabel4.Text = "Min"
        ToolStripTextBoxIiAutoMinValue.Name = "ToolStripTextBoxIiAutoMinValue"
        ToolStripTextBoxIiAutoMinValue.Size = New System.Drawing.Size(50, 25)
        ToolStripLabel5.Name = "ToolStripLabel5"
        ToolStripLabel5.Size = New System.Drawing.Size(29, 22)
        ToolStripLabel5.Text = "Max"
        ToolStripTextBoxIiAutoMaxValue.Name = "ToolStripTextBoxIiAutoMaxValue"
        ToolStripTextBoxIiAutoMaxValue.Size = New System.Drawing.Size(50, 25)
        ToolStripLabel6.Name = "ToolStripLabel6"
        ToolStripLabel6.Size = New System.Drawing.Size(30, 22)
        ToolStripLabel6.Text = "Step"
        ToolStripTextBoxIiAutoStep.Name = "ToolStripTextBoxIiAutoStep"
        ToolStripTextBoxIiAutoStep.Size = New System.Drawing.Size(50, 25)
        ToolStripButtonAutoIi.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        ToolStripButtonAutoIi.Image = CType(resources.GetObject("ToolStripButtonAutoIi.Image"), System.Drawing.Image)
        ToolStripButtonAutoIi.ImageTransparentColor = System.Drawing.Color.Magenta
        ToolStripButtonAutoIi.Name = "ToolStripButtonAutoIi"
        ToolStripButtonAutoIi.Size = New System.Drawing.Size(37, 22)
        ToolStripButtonAutoIi.Text = "Auto"
        ToolStripSeparator48.Name = "ToolStripSeparator48"
        ToolStripSeparator48.Size = New System.Drawing.Size(6, 25)
        ToolStripTextBoxIiDefault.Name = "ToolStripTextBoxIiDefault"
        ToolStripTextBoxIiDefault.Size = New System.Drawing.Size(50, 25)
        ToolStripButtonSetIiDefault.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        ToolStripButtonSetIiDefault.Image = CType(resources.GetObject("ToolStripButtonSetIiDefault.Image"), System.Drawing.Image)
        ToolStripButtonSetIiDefault.ImageTransparentColor = System.Drawing.Color.Magenta
        ToolStripButtonSetIiDefault.Name = "ToolStripButtonSetIiDefault"
        ToolStripButtonSetIiDefault.Size = New System.Drawing.Size(68, 22)
        ToolStripButtonSetIiDefault.Text = "Set Default"
        NumericUpDown5.DecimalPlaces = 2
        NumericUpDown5.Location = New System.Drawing.Point(155, 594)
        NumericUpDown5.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        NumericUpDown5.Name = "NumericUpDown5"
        NumericUpDown5.Size = New System.Drawing.Size(47, 23)
        NumericUpDown5.TabIndex = 17
        NumericUpDown5.Value = New Decimal(New Integer() {1, 0, 0, 0})
        Label8.AutoSize = True
        Label8.Location = New System.Drawing.Point(68, 596)
        Label8.Name = "Label8"
        Label8.Size = New System.Drawing.Size(96, 15)
        Label8.TabIndex = 16
        Label8.Text = "Opening time (s)"
        NumericUpDown4.DecimalPlaces = 2
        NumericUpDown4.Location = New System.Drawing.Point(319, 594)
        NumericUpDown4.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        NumericUpDown4.Name = "NumericUpDown4"
        NumericUpDown4.Size = New System.Drawing.Size(47, 23)
        NumericUpDown4.TabIndex = 15
        NumericUpDown4.Value = New Decimal(New Integer() {1, 0, 0, 0})
        Label7.AutoSize = True
        Label7.Location = New System.Drawing.Point(232, 596)
        Label7.Name = "Label7"
        Label7.Size = New System.Drawing.Size(94, 15)
        Label7.TabIndex = 14
        Label7.Text = "Clearing time (s)"
        DataGridViewIC.AllowUserToResizeColumns = False
        DataGridViewIC.AllowUserToResizeRows = False
        DataGridViewIC.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        DataGridViewIC.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        DataGridViewCellStyle81.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle81.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle81.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        DataGridViewCellStyle81.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle81.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle81.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle81.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        DataGridViewIC.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle81
        DataGridViewIC.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewIC.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn8, Me.DataGridViewTextBoxColumn21, Me.DataGridViewTextBoxColumn22, Me.DataGridViewTextBoxColumn23})
        DataGridViewIC.ContextMenuStrip = Me.ContextMenuStripTimeAmps
        DataGridViewCellStyle82.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle82.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle82.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        DataGridViewCellStyle82.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle82.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle82.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle82.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        DataGridViewIC.DefaultCellStyle = DataGridViewCellStyle82
        DataGridViewIC.Location = New System.Drawing.Point(3, 135)
        DataGridViewIC.Name = "DataGridViewIC"
        DataGridViewIC.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridViewIC.Size = New System.Drawing.Size(416, 453)
        DataGridViewIC.TabIndex = 12
        DataGridViewTextBoxColumn8.HeaderText = "Label"
        DataGridViewTextBoxColumn8.Name = "DataGridViewTextBoxColumn8"
        DataGridViewTextBoxColumn21.HeaderText = "Value"
        DataGridViewTextBoxColumn21.Name = "DataGridViewTextBoxColumn21"
        DataGridViewTextBoxColumn22.HeaderText = "Tolerance Min(%)"
        DataGridViewTextBoxColumn22.Name = "DataGridViewTextBoxColumn22"
        DataGridViewTextBoxColumn23.HeaderText = "Tolerance Max(%)"
        DataGridViewTextBoxColumn23.Name = "DataGridViewTextBoxColumn23"
        PictureBox5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        PictureBox5.Image = CType(resources.GetObject("PictureBox5.Image"), System.Drawing.Image)
        PictureBox5.Location = New System.Drawing.Point(425, 135)
        PictureBox5.Name = "PictureBox5"
        PictureBox5.Size = New System.Drawing.Size(211, 491)
        PictureBox5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        PictureBox5.TabIndex = 13
        PictureBox5.TabStop = False
        StepSettingEditorIi.Location = New System.Drawing.Point(6, 65)
        StepSettingEditorIi.Name = "StepSettingEditorIi"
        StepSettingEditorIi.Size = New System.Drawing.Size(702, 64)
        StepSettingEditorIi.TabIndex = 19
        TabPage9.Controls.Add(Me.TabControl5)
        TabPage9.Location = New System.Drawing.Point(4, 24)
        TabPage9.Name = "TabPage9"
        TabPage9.Padding = New System.Windows.Forms.Padding(3)
        TabPage9.Size = New System.Drawing.Size(711, 629)
        TabPage9.TabIndex = 3
        TabPage9.Text = "G - Ground"
        TabPage9.UseVisualStyleBackColor = True
        TabControl5.Controls.Add(Me.TabPage12)
        TabControl5.Controls.Add(Me.TabPage13)
        TabControl5.Location = New System.Drawing.Point(9, 6)
        TabControl5.Name = "TabControl5"
        TabControl5.SelectedIndex = 0
        TabControl5.Size = New System.Drawing.Size(640, 550)
        TabControl5.TabIndex = 6
        TabPage12.Controls.Add(Me.ToolStrip6)
        TabPage12.Controls.Add(Me.CheckBoxGFAbsoluteRaring)
        TabPage12.Controls.Add(Me.Button1)
        TabPage12.Controls.Add(Me.CheckBoxGFMultiplierToRaring)
        TabPage12.Controls.Add(Me.DataGridViewGC)
        TabPage12.Controls.Add(Me.PictureBox7)
        TabPage12.Location = New System.Drawing.Point(4, 24)
        TabPage12.Name = "TabPage12"
        TabPage12.Padding = New System.Windows.Forms.Padding(3)
        TabPage12.Size = New System.Drawing.Size(632, 522)
        TabPage12.TabIndex = 0
        TabPage12.Text = "Current"
        TabPage12.UseVisualStyleBackColor = True
        ToolStrip6.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        ToolStrip6.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButtonSaveIg, Me.ToolStripSeparator44, Me.ToolStripButtonClearIg, Me.ToolStripSeparator45, Me.ToolStripDropDownButton7})
        ToolStrip6.Location = New System.Drawing.Point(3, 3)
        ToolStrip6.Name = "ToolStrip6"
        ToolStrip6.Size = New System.Drawing.Size(626, 25)
        ToolStrip6.TabIndex = 19
        ToolStrip6.Text = "ToolStrip6"
        ToolStripButtonSaveIg.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        ToolStripButtonSaveIg.Image = CType(resources.GetObject("ToolStripButtonSaveIg.Image"), System.Drawing.Image)
        ToolStripButtonSaveIg.ImageTransparentColor = System.Drawing.Color.Magenta
        ToolStripButtonSaveIg.Name = "ToolStripButtonSaveIg"
        ToolStripButtonSaveIg.Size = New System.Drawing.Size(23, 22)
        ToolStripButtonSaveIg.Text = "Save"
        ToolStripSeparator44.Name = "ToolStripSeparator44"
        ToolStripSeparator44.Size = New System.Drawing.Size(6, 25)
        ToolStripButtonClearIg.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        ToolStripButtonClearIg.Image = CType(resources.GetObject("ToolStripButtonClearIg.Image"), System.Drawing.Image)
        ToolStripButtonClearIg.ImageTransparentColor = System.Drawing.Color.Magenta
        ToolStripButtonClearIg.Name = "ToolStripButtonClearIg"
        ToolStripButtonClearIg.Size = New System.Drawing.Size(23, 22)
        ToolStripButtonClearIg.Text = "Cancel"
        ToolStripSeparator45.Name = "ToolStripSeparator45"
        ToolStripSeparator45.Size = New System.Drawing.Size(6, 25)
        ToolStripDropDownButton7.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        ToolStripDropDownButton7.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem11, Me.ToolStripMenuItem12})
        ToolStripDropDownButton7.Image = CType(resources.GetObject("ToolStripDropDownButton7.Image"), System.Drawing.Image)
        ToolStripDropDownButton7.ImageTransparentColor = System.Drawing.Color.Magenta
        ToolStripDropDownButton7.Name = "ToolStripDropDownButton7"
        ToolStripDropDownButton7.Size = New System.Drawing.Size(29, 22)
        ToolStripDropDownButton7.Text = "ToolStripDropDownButton1"
        ToolStripMenuItem11.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripTextBoxMinIg})
        ToolStripMenuItem11.Name = "ToolStripMenuItem11"
        ToolStripMenuItem11.Size = New System.Drawing.Size(109, 22)
        ToolStripMenuItem11.Text = "Min %"
        ToolStripTextBoxMinIg.Name = "ToolStripTextBoxMinIg"
        ToolStripTextBoxMinIg.Size = New System.Drawing.Size(100, 23)
        ToolStripMenuItem12.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripTextBoxMaxIg})
        ToolStripMenuItem12.Name = "ToolStripMenuItem12"
        ToolStripMenuItem12.Size = New System.Drawing.Size(109, 22)
        ToolStripMenuItem12.Text = "Max %"
        ToolStripTextBoxMaxIg.Name = "ToolStripTextBoxMaxIg"
        ToolStripTextBoxMaxIg.Size = New System.Drawing.Size(100, 23)
        CheckBoxGFAbsoluteRaring.AutoSize = True
        CheckBoxGFAbsoluteRaring.Location = New System.Drawing.Point(6, 57)
        CheckBoxGFAbsoluteRaring.Name = "CheckBoxGFAbsoluteRaring"
        CheckBoxGFAbsoluteRaring.Size = New System.Drawing.Size(110, 19)
        CheckBoxGFAbsoluteRaring.TabIndex = 12
        CheckBoxGFAbsoluteRaring.Text = "Absolute Rating"
        CheckBoxGFAbsoluteRaring.UseVisualStyleBackColor = True
        Button1.Location = New System.Drawing.Point(150, 39)
        Button1.Name = "Button1"
        Button1.Size = New System.Drawing.Size(75, 23)
        Button1.TabIndex = 11
        Button1.Text = "Copy"
        Button1.UseVisualStyleBackColor = True
        CheckBoxGFMultiplierToRaring.AutoSize = True
        CheckBoxGFMultiplierToRaring.Location = New System.Drawing.Point(6, 38)
        CheckBoxGFMultiplierToRaring.Name = "CheckBoxGFMultiplierToRaring"
        CheckBoxGFMultiplierToRaring.Size = New System.Drawing.Size(128, 19)
        CheckBoxGFMultiplierToRaring.TabIndex = 10
        CheckBoxGFMultiplierToRaring.Text = "Multiplier to Rating"
        CheckBoxGFMultiplierToRaring.UseVisualStyleBackColor = True
        DataGridViewGC.AllowUserToResizeColumns = False
        DataGridViewGC.AllowUserToResizeRows = False
        DataGridViewGC.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        DataGridViewGC.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        DataGridViewCellStyle83.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle83.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle83.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        DataGridViewCellStyle83.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle83.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle83.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle83.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        DataGridViewGC.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle83
        DataGridViewGC.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewGC.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn25, Me.DataGridViewTextBoxColumn26, Me.DataGridViewTextBoxColumn27, Me.DataGridViewTextBoxColumn28})
        DataGridViewCellStyle84.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle84.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle84.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        DataGridViewCellStyle84.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle84.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle84.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle84.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        DataGridViewGC.DefaultCellStyle = DataGridViewCellStyle84
        DataGridViewGC.Location = New System.Drawing.Point(6, 91)
        DataGridViewGC.Name = "DataGridViewGC"
        DataGridViewGC.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridViewGC.Size = New System.Drawing.Size(426, 424)
        DataGridViewGC.TabIndex = 1
        DataGridViewTextBoxColumn25.HeaderText = "Label"
        DataGridViewTextBoxColumn25.Name = "DataGridViewTextBoxColumn25"
        DataGridViewTextBoxColumn26.HeaderText = "Value"
        DataGridViewTextBoxColumn26.Name = "DataGridViewTextBoxColumn26"
        DataGridViewTextBoxColumn27.HeaderText = "Tolerance Min(%)"
        DataGridViewTextBoxColumn27.Name = "DataGridViewTextBoxColumn27"
        DataGridViewTextBoxColumn28.HeaderText = "Tolerance Max(%)"
        DataGridViewTextBoxColumn28.Name = "DataGridViewTextBoxColumn28"
        PictureBox7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        PictureBox7.Image = CType(resources.GetObject("PictureBox7.Image"), System.Drawing.Image)
        PictureBox7.Location = New System.Drawing.Point(438, 91)
        PictureBox7.Name = "PictureBox7"
        PictureBox7.Size = New System.Drawing.Size(191, 424)
        PictureBox7.TabIndex = 9
        PictureBox7.TabStop = False
        TabPage13.Controls.Add(Me.ToolStrip7)
        TabPage13.Controls.Add(Me.ButtonCopyGTs)
        TabPage13.Controls.Add(Me.DataGridViewGT)
        TabPage13.Controls.Add(Me.PanelI2tGround)
        TabPage13.Controls.Add(Me.CheckBoxI2tGround)
        TabPage13.Controls.Add(Me.PictureBox8)
        TabPage13.Location = New System.Drawing.Point(4, 24)
        TabPage13.Name = "TabPage13"
        TabPage13.Padding = New System.Windows.Forms.Padding(3)
        TabPage13.Size = New System.Drawing.Size(632, 522)
        TabPage13.TabIndex = 1
        TabPage13.Text = "Time"
        TabPage13.UseVisualStyleBackColor = True
        ToolStrip7.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        ToolStrip7.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButtonSavetg, Me.ToolStripSeparator46, Me.ToolStripButtonCleartg, Me.ToolStripSeparator47, Me.ToolStripDropDownButton8})
        ToolStrip7.Location = New System.Drawing.Point(3, 3)
        ToolStrip7.Name = "ToolStrip7"
        ToolStrip7.Size = New System.Drawing.Size(626, 25)
        ToolStrip7.TabIndex = 20
        ToolStrip7.Text = "ToolStrip7"
        ToolStripButtonSavetg.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        ToolStripButtonSavetg.Image = CType(resources.GetObject("ToolStripButtonSavetg.Image"), System.Drawing.Image)
        ToolStripButtonSavetg.ImageTransparentColor = System.Drawing.Color.Magenta
        ToolStripButtonSavetg.Name = "ToolStripButtonSavetg"
        ToolStripButtonSavetg.Size = New System.Drawing.Size(23, 22)
        ToolStripButtonSavetg.Text = "Save"
        ToolStripSeparator46.Name = "ToolStripSeparator46"
        ToolStripSeparator46.Size = New System.Drawing.Size(6, 25)
        ToolStripButtonCleartg.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        ToolStripButtonCleartg.Image = CType(resources.GetObject("ToolStripButtonCleartg.Image"), System.Drawing.Image)
        ToolStripButtonCleartg.ImageTransparentColor = System.Drawing.Color.Magenta
        ToolStripButtonCleartg.Name = "ToolStripButtonCleartg"
        ToolStripButtonCleartg.Size = New System.Drawing.Size(23, 22)
        ToolStripButtonCleartg.Text = "Cancel"
        ToolStripSeparator47.Name = "ToolStripSeparator47"
        ToolStripSeparator47.Size = New System.Drawing.Size(6, 25)
        ToolStripDropDownButton8.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        ToolStripDropDownButton8.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem13, Me.ToolStripMenuItem14})
        ToolStripDropDownButton8.Image = CType(resources.GetObject("ToolStripDropDownButton8.Image"), System.Drawing.Image)
        ToolStripDropDownButton8.ImageTransparentColor = System.Drawing.Color.Magenta
        ToolStripDropDownButton8.Name = "ToolStripDropDownButton8"
        ToolStripDropDownButton8.Size = New System.Drawing.Size(29, 22)
        ToolStripDropDownButton8.Text = "ToolStripDropDownButton1"
        ToolStripMenuItem13.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripTextBoxMinTg})
        ToolStripMenuItem13.Name = "ToolStripMenuItem13"
        ToolStripMenuItem13.Size = New System.Drawing.Size(109, 22)
        ToolStripMenuItem13.Text = "Min %"
        ToolStripTextBoxMinTg.Name = "ToolStripTextBoxMinTg"
        ToolStripTextBoxMinTg.Size = New System.Drawing.Size(100, 23)
        ToolStripMenuItem14.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripTextBoxMaxTg})
        ToolStripMenuItem14.Name = "ToolStripMenuItem14"
        ToolStripMenuItem14.Size = New System.Drawing.Size(109, 22)
        ToolStripMenuItem14.Text = "Max %"
        ToolStripTextBoxMaxTg.Name = "ToolStripTextBoxMaxTg"
        ToolStripTextBoxMaxTg.Size = New System.Drawing.Size(100, 23)
        ButtonCopyGTs.Location = New System.Drawing.Point(326, 45)
        ButtonCopyGTs.Name = "ButtonCopyGTs"
        ButtonCopyGTs.Size = New System.Drawing.Size(75, 23)
        ButtonCopyGTs.TabIndex = 12
        ButtonCopyGTs.Text = "Copy"
        ButtonCopyGTs.UseVisualStyleBackColor = True
        DataGridViewGT.AllowUserToResizeColumns = False
        DataGridViewGT.AllowUserToResizeRows = False
        DataGridViewGT.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        DataGridViewGT.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        DataGridViewCellStyle99.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle99.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle99.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        DataGridViewCellStyle99.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle99.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle99.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle99.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        DataGridViewGT.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle99
        DataGridViewGT.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewGT.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn14, Me.DataGridViewTextBoxColumn15, Me.DataGridViewTextBoxColumn20, Me.DataGridViewTextBoxColumn29})
        DataGridViewCellStyle100.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle100.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle100.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        DataGridViewCellStyle100.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle100.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle100.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle100.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        DataGridViewGT.DefaultCellStyle = DataGridViewCellStyle100
        DataGridViewGT.Location = New System.Drawing.Point(5, 71)
        DataGridViewGT.Name = "DataGridViewGT"
        DataGridViewGT.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridViewGT.Size = New System.Drawing.Size(398, 447)
        DataGridViewGT.TabIndex = 11
        DataGridViewTextBoxColumn14.HeaderText = "Label"
        DataGridViewTextBoxColumn14.Name = "DataGridViewTextBoxColumn14"
        DataGridViewTextBoxColumn15.HeaderText = "Value"
        DataGridViewTextBoxColumn15.Name = "DataGridViewTextBoxColumn15"
        DataGridViewTextBoxColumn20.HeaderText = "Tolerance Min(%)"
        DataGridViewTextBoxColumn20.Name = "DataGridViewTextBoxColumn20"
        DataGridViewTextBoxColumn29.HeaderText = "Tolerance Max(%)"
        DataGridViewTextBoxColumn29.Name = "DataGridViewTextBoxColumn29"
        PanelI2tGround.Controls.Add(Me.Label5)
        PanelI2tGround.Controls.Add(Me.NumericUpDownI2tGround)
        PanelI2tGround.Controls.Add(Me.Label6)
        PanelI2tGround.Location = New System.Drawing.Point(121, 44)
        PanelI2tGround.Name = "PanelI2tGround"
        PanelI2tGround.Size = New System.Drawing.Size(116, 27)
        PanelI2tGround.TabIndex = 4
        PanelI2tGround.Visible = False
        Label5.AutoSize = True
        Label5.Location = New System.Drawing.Point(88, 6)
        Label5.Name = "Label5"
        Label5.Size = New System.Drawing.Size(25, 15)
        Label5.TabIndex = 3
        Label5.Text = "x In"
        NumericUpDownI2tGround.DecimalPlaces = 2
        NumericUpDownI2tGround.Location = New System.Drawing.Point(38, 3)
        NumericUpDownI2tGround.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        NumericUpDownI2tGround.Name = "NumericUpDownI2tGround"
        NumericUpDownI2tGround.Size = New System.Drawing.Size(47, 23)
        NumericUpDownI2tGround.TabIndex = 2
        NumericUpDownI2tGround.Value = New Decimal(New Integer() {1, 0, 0, 0})
        Label6.AutoSize = True
        Label6.Location = New System.Drawing.Point(5, 6)
        Label6.Name = "Label6"
        Label6.Size = New System.Drawing.Size(37, 15)
        Label6.TabIndex = 1
        Label6.Text = "I² t at "
        CheckBoxI2tGround.AutoSize = True
        CheckBoxI2tGround.Location = New System.Drawing.Point(3, 48)
        CheckBoxI2tGround.Name = "CheckBoxI2tGround"
        CheckBoxI2tGround.Size = New System.Drawing.Size(129, 19)
        CheckBoxI2tGround.TabIndex = 0
        CheckBoxI2tGround.Text = "I² t Setting available"
        CheckBoxI2tGround.UseVisualStyleBackColor = True
        PictureBox8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        PictureBox8.Image = CType(resources.GetObject("PictureBox8.Image"), System.Drawing.Image)
        PictureBox8.Location = New System.Drawing.Point(409, 71)
        PictureBox8.Name = "PictureBox8"
        PictureBox8.Size = New System.Drawing.Size(217, 447)
        PictureBox8.TabIndex = 10
        PictureBox8.TabStop = False
        TabPage2.Controls.Add(Me.ToolStrip2)
        TabPage2.Controls.Add(Me.DataGridViewARMS)
        TabPage2.Location = New System.Drawing.Point(4, 24)
        TabPage2.Name = "TabPage2"
        TabPage2.Padding = New System.Windows.Forms.Padding(3)
        TabPage2.Size = New System.Drawing.Size(711, 629)
        TabPage2.TabIndex = 5
        TabPage2.Text = "ARMS"
        TabPage2.UseVisualStyleBackColor = True
        ToolStrip2.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        ToolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButtonSaveArms, Me.ToolStripSeparator32, Me.ToolStripButtonClearArms, Me.ToolStripSeparator33, Me.ToolStripDropDownButton1})
        ToolStrip2.Location = New System.Drawing.Point(3, 3)
        ToolStrip2.Name = "ToolStrip2"
        ToolStrip2.Size = New System.Drawing.Size(705, 25)
        ToolStrip2.TabIndex = 14
        ToolStrip2.Text = "ToolStrip2"
        ToolStripButtonSaveArms.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        ToolStripButtonSaveArms.Image = CType(resources.GetObject("ToolStripButtonSaveArms.Image"), System.Drawing.Image)
        ToolStripButtonSaveArms.ImageTransparentColor = System.Drawing.Color.Magenta
        ToolStripButtonSaveArms.Name = "ToolStripButtonSaveArms"
        ToolStripButtonSaveArms.Size = New System.Drawing.Size(23, 22)
        ToolStripButtonSaveArms.Text = "Save"
        ToolStripSeparator32.Name = "ToolStripSeparator32"
        ToolStripSeparator32.Size = New System.Drawing.Size(6, 25)
        ToolStripButtonClearArms.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        ToolStripButtonClearArms.Image = CType(resources.GetObject("ToolStripButtonClearArms.Image"), System.Drawing.Image)
        ToolStripButtonClearArms.ImageTransparentColor = System.Drawing.Color.Magenta
        ToolStripButtonClearArms.Name = "ToolStripButtonClearArms"
        ToolStripButtonClearArms.Size = New System.Drawing.Size(23, 22)
        ToolStripButtonClearArms.Text = "Cancel"
        ToolStripSeparator33.Name = "ToolStripSeparator33"
        ToolStripSeparator33.Size = New System.Drawing.Size(6, 25)
        ToolStripDropDownButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        ToolStripDropDownButton1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MinToolStripMenuItem, Me.MainToolStripMenuItem})
        ToolStripDropDownButton1.Image = CType(resources.GetObject("ToolStripDropDownButton1.Image"), System.Drawing.Image)
        ToolStripDropDownButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        ToolStripDropDownButton1.Name = "ToolStripDropDownButton1"
        ToolStripDropDownButton1.Size = New System.Drawing.Size(29, 22)
        ToolStripDropDownButton1.Text = "ToolStripDropDownButton1"
        MinToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripTextBoxARMSMinPer})
        MinToolStripMenuItem.Name = "MinToolStripMenuItem"
        MinToolStripMenuItem.Size = New System.Drawing.Size(109, 22)
        MinToolStripMenuItem.Text = "Min %"
        ToolStripTextBoxARMSMinPer.Name = "ToolStripTextBoxARMSMinPer"
    End Sub
End Class
