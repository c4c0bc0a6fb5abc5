Imports System.Windows.Forms
Partial Class PDEditor
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart7()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PDEditor))
        Dim DataGridViewCellStyle13 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle14 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle15 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle16 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle17 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle18 As DataGridViewCellStyle = New DataGridViewCellStyle()
        ToolStripTextBoxARMSMinPer.Size = New Size(100, 23)
        MainToolStripMenuItem.DropDownItems.AddRange(New ToolStripItem() {Me.ToolStripTextBoxARMSTmaxPer})
        MainToolStripMenuItem.Name = "MainToolStripMenuItem"
        MainToolStripMenuItem.Size = New Size(109, 22)
        MainToolStripMenuItem.Text = "Max %"
        ToolStripTextBoxARMSTmaxPer.Name = "ToolStripTextBoxARMSTmaxPer"
        ToolStripTextBoxARMSTmaxPer.Size = New Size(100, 23)
        DataGridViewARMS.AllowUserToResizeColumns = False
        DataGridViewARMS.AllowUserToResizeRows = False
        DataGridViewARMS.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
        DataGridViewARMS.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        DataGridViewCellStyle13.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle13.BackColor = SystemColors.Control
        DataGridViewCellStyle13.Font = New Font("Microsoft Sans Serif", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(161))
        DataGridViewCellStyle13.ForeColor = SystemColors.WindowText
        DataGridViewCellStyle13.SelectionBackColor = SystemColors.Highlight
        DataGridViewCellStyle13.SelectionForeColor = SystemColors.HighlightText
        DataGridViewCellStyle13.WrapMode = DataGridViewTriState.[True]
        DataGridViewARMS.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle13
        DataGridViewARMS.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewARMS.Columns.AddRange(New DataGridViewColumn() {Me.DataGridViewTextBoxColumn51, Me.DataGridViewTextBoxColumn52, Me.DataGridViewTextBoxColumn53, Me.DataGridViewTextBoxColumn54})
        DataGridViewARMS.ContextMenuStrip = Me.ContextMenuStripTimeAmps
        DataGridViewCellStyle14.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle14.BackColor = SystemColors.Window
        DataGridViewCellStyle14.Font = New Font("Microsoft Sans Serif", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(161))
        DataGridViewCellStyle14.ForeColor = SystemColors.ControlText
        DataGridViewCellStyle14.SelectionBackColor = SystemColors.Highlight
        DataGridViewCellStyle14.SelectionForeColor = SystemColors.HighlightText
        DataGridViewCellStyle14.WrapMode = DataGridViewTriState.[False]
        DataGridViewARMS.DefaultCellStyle = DataGridViewCellStyle14
        DataGridViewARMS.Location = New Point(119, 67)
        DataGridViewARMS.Name = "DataGridViewARMS"
        DataGridViewARMS.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridViewARMS.Size = New Size(416, 428)
        DataGridViewARMS.TabIndex = 13
        DataGridViewTextBoxColumn51.HeaderText = "Label"
        DataGridViewTextBoxColumn51.Name = "DataGridViewTextBoxColumn51"
        DataGridViewTextBoxColumn52.HeaderText = "Value"
        DataGridViewTextBoxColumn52.Name = "DataGridViewTextBoxColumn52"
        DataGridViewTextBoxColumn53.HeaderText = "Tolerance Min(%)"
        DataGridViewTextBoxColumn53.Name = "DataGridViewTextBoxColumn53"
        DataGridViewTextBoxColumn54.HeaderText = "Tolerance Max(%)"
        DataGridViewTextBoxColumn54.Name = "DataGridViewTextBoxColumn54"
        TabPageDiscriminationTables.Controls.Add(Me.ButtonFixDiscrTablesRemovingInTABLES)
        TabPageDiscriminationTables.Controls.Add(Me.ButtonDeleteDescrimination)
        TabPageDiscriminationTables.Controls.Add(Me.ButtonAddDeviceForDiscrimination)
        TabPageDiscriminationTables.Controls.Add(Me.ComboBoxAvailableDevicesForDiscrimination)
        TabPageDiscriminationTables.Controls.Add(Me.Label15)
        TabPageDiscriminationTables.Controls.Add(Me.TextBoxDiscriminationReferenceCatalog)
        TabPageDiscriminationTables.Controls.Add(Me.Label2)
        TabPageDiscriminationTables.Controls.Add(Me.DiscriminatioTable)
        TabPageDiscriminationTables.Location = New Point(4, 24)
        TabPageDiscriminationTables.Name = "TabPageDiscriminationTables"
        TabPageDiscriminationTables.Padding = New Padding(3)
        TabPageDiscriminationTables.Size = New Size(773, 662)
        TabPageDiscriminationTables.TabIndex = 5
        TabPageDiscriminationTables.Text = "Discrimination Tables"
        TabPageDiscriminationTables.UseVisualStyleBackColor = True
        ButtonFixDiscrTablesRemovingInTABLES.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        ButtonFixDiscrTablesRemovingInTABLES.Location = New Point(682, 15)
        ButtonFixDiscrTablesRemovingInTABLES.Name = "ButtonFixDiscrTablesRemovingInTABLES"
        ButtonFixDiscrTablesRemovingInTABLES.Size = New Size(83, 23)
        ButtonFixDiscrTablesRemovingInTABLES.TabIndex = 8
        ButtonFixDiscrTablesRemovingInTABLES.Text = "Fix"
        ButtonFixDiscrTablesRemovingInTABLES.UseVisualStyleBackColor = True
        ButtonDeleteDescrimination.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        ButtonDeleteDescrimination.Location = New Point(716, 56)
        ButtonDeleteDescrimination.Name = "ButtonDeleteDescrimination"
        ButtonDeleteDescrimination.Size = New Size(49, 23)
        ButtonDeleteDescrimination.TabIndex = 7
        ButtonDeleteDescrimination.Text = "Delete"
        ButtonDeleteDescrimination.UseVisualStyleBackColor = True
        ButtonAddDeviceForDiscrimination.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        ButtonAddDeviceForDiscrimination.Location = New Point(658, 56)
        ButtonAddDeviceForDiscrimination.Name = "ButtonAddDeviceForDiscrimination"
        ButtonAddDeviceForDiscrimination.Size = New Size(53, 23)
        ButtonAddDeviceForDiscrimination.TabIndex = 4
        ButtonAddDeviceForDiscrimination.Text = "Add"
        ButtonAddDeviceForDiscrimination.UseVisualStyleBackColor = True
        ComboBoxAvailableDevicesForDiscrimination.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        ComboBoxAvailableDevicesForDiscrimination.DropDownStyle = ComboBoxStyle.DropDownList
        ComboBoxAvailableDevicesForDiscrimination.FormattingEnabled = True
        ComboBoxAvailableDevicesForDiscrimination.Location = New Point(144, 56)
        ComboBoxAvailableDevicesForDiscrimination.Name = "ComboBoxAvailableDevicesForDiscrimination"
        ComboBoxAvailableDevicesForDiscrimination.Size = New Size(508, 23)
        ComboBoxAvailableDevicesForDiscrimination.TabIndex = 3
        Label15.AutoSize = True
        Label15.Location = New Point(6, 56)
        Label15.Name = "Label15"
        Label15.Size = New Size(98, 15)
        Label15.TabIndex = 2
        Label15.Text = "Available Devices"
        TextBoxDiscriminationReferenceCatalog.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        TextBoxDiscriminationReferenceCatalog.Location = New Point(144, 17)
        TextBoxDiscriminationReferenceCatalog.Name = "TextBoxDiscriminationReferenceCatalog"
        TextBoxDiscriminationReferenceCatalog.Size = New Size(508, 23)
        TextBoxDiscriminationReferenceCatalog.TabIndex = 1
        Label2.AutoSize = True
        Label2.Location = New Point(6, 20)
        Label2.Name = "Label2"
        Label2.Size = New Size(142, 15)
        Label2.TabIndex = 0
        Label2.Text = "Reference (Catalog/Page)"
        DiscriminatioTable.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        DiscriminatioTable.BackColor = Color.White
        DiscriminatioTable.DiscriminationUseLimit = False
        DiscriminatioTable.DiscriminationValuesInKA = False
        DiscriminatioTable.Location = New Point(9, 83)
        DiscriminatioTable.Name = "DiscriminatioTable"
        DiscriminatioTable.Size = New Size(757, 573)
        DiscriminatioTable.TabIndex = 5
        DiscriminatioTable.Up_Down_In_Limit = 1.3R
        TabPageTempFactors.Controls.Add(Me.GroupBox14)
        TabPageTempFactors.Controls.Add(Me.CheckBoxTempEnabled)
        TabPageTempFactors.Location = New Point(4, 24)
        TabPageTempFactors.Name = "TabPageTempFactors"
        TabPageTempFactors.Padding = New Padding(3)
        TabPageTempFactors.Size = New Size(773, 662)
        TabPageTempFactors.TabIndex = 3
        TabPageTempFactors.Text = "Temp factors"
        TabPageTempFactors.UseVisualStyleBackColor = True
        GroupBox14.Controls.Add(Me.DataGridView3)
        GroupBox14.Location = New Point(28, 56)
        GroupBox14.Name = "GroupBox14"
        GroupBox14.Size = New Size(281, 347)
        GroupBox14.TabIndex = 14
        GroupBox14.TabStop = False
        GroupBox14.Text = "Values"
        DataGridView3.AllowUserToResizeColumns = False
        DataGridView3.AllowUserToResizeRows = False
        DataGridView3.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
        DataGridView3.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        DataGridViewCellStyle15.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle15.BackColor = SystemColors.Control
        DataGridViewCellStyle15.Font = New Font("Microsoft Sans Serif", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(161))
        DataGridViewCellStyle15.ForeColor = SystemColors.WindowText
        DataGridViewCellStyle15.SelectionBackColor = SystemColors.Highlight
        DataGridViewCellStyle15.SelectionForeColor = SystemColors.HighlightText
        DataGridViewCellStyle15.WrapMode = DataGridViewTriState.[True]
        DataGridView3.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle15
        DataGridView3.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridView3.Columns.AddRange(New DataGridViewColumn() {Me.DataGridViewTextBoxColumn41, Me.DataGridViewTextBoxColumn42})
        DataGridViewCellStyle16.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle16.BackColor = SystemColors.Window
        DataGridViewCellStyle16.Font = New Font("Microsoft Sans Serif", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(161))
        DataGridViewCellStyle16.ForeColor = SystemColors.ControlText
        DataGridViewCellStyle16.SelectionBackColor = SystemColors.Highlight
        DataGridViewCellStyle16.SelectionForeColor = SystemColors.HighlightText
        DataGridViewCellStyle16.WrapMode = DataGridViewTriState.[False]
        DataGridView3.DefaultCellStyle = DataGridViewCellStyle16
        DataGridView3.Dock = DockStyle.Fill
        DataGridView3.Location = New Point(3, 19)
        DataGridView3.Name = "DataGridView3"
        DataGridView3.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridView3.Size = New Size(275, 325)
        DataGridView3.TabIndex = 2
        DataGridViewTextBoxColumn41.HeaderText = "Temp (oC)"
        DataGridViewTextBoxColumn41.Name = "DataGridViewTextBoxColumn41"
        DataGridViewTextBoxColumn42.HeaderText = "Correction factor"
        DataGridViewTextBoxColumn42.Name = "DataGridViewTextBoxColumn42"
        CheckBoxTempEnabled.AutoSize = True
        CheckBoxTempEnabled.Location = New Point(28, 23)
        CheckBoxTempEnabled.Name = "CheckBoxTempEnabled"
        CheckBoxTempEnabled.Size = New Size(190, 19)
        CheckBoxTempEnabled.TabIndex = 0
        CheckBoxTempEnabled.Text = "Enable Temperature Correction"
        CheckBoxTempEnabled.UseVisualStyleBackColor = True
        TabPageEditAttachments.Controls.Add(Me.GroupBoxAttachements)
        TabPageEditAttachments.Controls.Add(Me.GroupBoxEditInfo)
        TabPageEditAttachments.Location = New Point(4, 24)
        TabPageEditAttachments.Name = "TabPageEditAttachments"
        TabPageEditAttachments.Padding = New Padding(3)
        TabPageEditAttachments.Size = New Size(773, 662)
        TabPageEditAttachments.TabIndex = 4
        TabPageEditAttachments.Text = "Edit info & Attachments"
        TabPageEditAttachments.UseVisualStyleBackColor = True
        GroupBoxAttachements.Controls.Add(Me.ToolStripAttachments)
        GroupBoxAttachements.Controls.Add(Me.DataGridViewAttachements)
        GroupBoxAttachements.Location = New Point(17, 126)
        GroupBoxAttachements.Name = "GroupBoxAttachements"
        GroupBoxAttachements.Size = New Size(522, 466)
        GroupBoxAttachements.TabIndex = 1
        GroupBoxAttachements.TabStop = False
        GroupBoxAttachements.Text = "Attachments"
        ToolStripAttachments.GripStyle = ToolStripGripStyle.Hidden
        ToolStripAttachments.Items.AddRange(New ToolStripItem() {Me.ToolStripButtonAddAttacment, Me.ToolStripSeparator17, Me.ToolStripButtonRemoveAttachment, Me.ToolStripSeparator13, Me.ToolStripButtonCopyAttachment})
        ToolStripAttachments.Location = New Point(3, 19)
        ToolStripAttachments.Name = "ToolStripAttachments"
        ToolStripAttachments.Size = New Size(516, 25)
        ToolStripAttachments.TabIndex = 6
        ToolStripAttachments.Text = "ToolStrip2"
        ToolStripButtonAddAttacment.DisplayStyle = ToolStripItemDisplayStyle.Image
        ToolStripButtonAddAttacment.Image = CType(resources.GetObject("ToolStripButtonAddAttacment.Image"), Image)
        ToolStripButtonAddAttacment.ImageTransparentColor = Color.Magenta
        ToolStripButtonAddAttacment.Name = "ToolStripButtonAddAttacment"
        ToolStripButtonAddAttacment.Size = New Size(23, 22)
        ToolStripButtonAddAttacment.Text = "Add Attachment"
        ToolStripSeparator17.Name = "ToolStripSeparator17"
        ToolStripSeparator17.Size = New Size(6, 25)
        ToolStripButtonRemoveAttachment.DisplayStyle = ToolStripItemDisplayStyle.Image
        ToolStripButtonRemoveAttachment.Image = CType(resources.GetObject("ToolStripButtonRemoveAttachment.Image"), Image)
        ToolStripButtonRemoveAttachment.ImageTransparentColor = Color.Magenta
        ToolStripButtonRemoveAttachment.Name = "ToolStripButtonRemoveAttachment"
        ToolStripButtonRemoveAttachment.Size = New Size(23, 22)
        ToolStripButtonRemoveAttachment.Text = "Remove attachment"
        ToolStripSeparator13.Name = "ToolStripSeparator13"
        ToolStripSeparator13.Size = New Size(6, 25)
        ToolStripButtonCopyAttachment.DisplayStyle = ToolStripItemDisplayStyle.Image
        ToolStripButtonCopyAttachment.Image = CType(resources.GetObject("ToolStripButtonCopyAttachment.Image"), Image)
        ToolStripButtonCopyAttachment.ImageTransparentColor = Color.Magenta
        ToolStripButtonCopyAttachment.Name = "ToolStripButtonCopyAttachment"
        ToolStripButtonCopyAttachment.Size = New Size(23, 22)
        ToolStripButtonCopyAttachment.Text = "Copy Selected Attachment To Current Device"
        ToolStripButtonCopyAttachment.Visible = False
        DataGridViewAttachements.AllowUserToAddRows = False
        DataGridViewAttachements.AllowUserToDeleteRows = False
        DataGridViewAttachements.AllowUserToResizeColumns = False
        DataGridViewAttachements.AllowUserToResizeRows = False
        DataGridViewAttachements.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
        DataGridViewAttachements.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        DataGridViewCellStyle17.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle17.BackColor = SystemColors.Control
        DataGridViewCellStyle17.Font = New Font("Microsoft Sans Serif", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(161))
        DataGridViewCellStyle17.ForeColor = SystemColors.WindowText
        DataGridViewCellStyle17.SelectionBackColor = SystemColors.Highlight
        DataGridViewCellStyle17.SelectionForeColor = SystemColors.HighlightText
        DataGridViewCellStyle17.WrapMode = DataGridViewTriState.[True]
        DataGridViewAttachements.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle17
        DataGridViewAttachements.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewAttachements.Columns.AddRange(New DataGridViewColumn() {Me.DataGridViewTextBoxColumn47, Me.DataGridViewTextBoxColumn48, Me.AttachmentDescription, Me.Column7})
        DataGridViewAttachements.ContextMenuStrip = Me.ContextMenuStripTimeAmps
        DataGridViewCellStyle18.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle18.BackColor = SystemColors.Window
        DataGridViewCellStyle18.Font = New Font("Microsoft Sans Serif", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(161))
        DataGridViewCellStyle18.ForeColor = SystemColors.ControlText
        DataGridViewCellStyle18.SelectionBackColor = SystemColors.Highlight
        DataGridViewCellStyle18.SelectionForeColor = SystemColors.HighlightText
        DataGridViewCellStyle18.WrapMode = DataGridViewTriState.[False]
        DataGridViewAttachements.DefaultCellStyle = DataGridViewCellStyle18
        DataGridViewAttachements.Location = New Point(9, 54)
        DataGridViewAttachements.MultiSelect = False
        DataGridViewAttachements.Name = "DataGridViewAttachements"
        DataGridViewAttachements.RowHeadersVisible = False
        DataGridViewAttachements.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridViewAttachements.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        DataGridViewAttachements.Size = New Size(507, 406)
        DataGridViewAttachements.TabIndex = 5
        DataGridViewTextBoxColumn47.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
        DataGridViewTextBoxColumn47.HeaderText = "Device"
        DataGridViewTextBoxColumn47.Name = "DataGridViewTextBoxColumn47"
        DataGridViewTextBoxColumn47.ReadOnly = True
        DataGridViewTextBoxColumn47.Resizable = DataGridViewTriState.[True]
        DataGridViewTextBoxColumn47.SortMode = DataGridViewColumnSortMode.Automatic
        DataGridViewTextBoxColumn47.Width = 60
        DataGridViewTextBoxColumn48.HeaderText = "File"
        DataGridViewTextBoxColumn48.Name = "DataGridViewTextBoxColumn48"
        DataGridViewTextBoxColumn48.ReadOnly = True
        DataGridViewTextBoxColumn48.Resizable = DataGridViewTriState.[True]
        DataGridViewTextBoxColumn48.SortMode = DataGridViewColumnSortMode.Automatic
        AttachmentDescription.HeaderText = "Description"
        AttachmentDescription.Name = "AttachmentDescription"
        Column7.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
        Column7.HeaderText = "Open"
        Column7.Name = "Column7"
        Column7.ReadOnly = True
        Column7.Text = "Open..."
        Column7.Width = 50
        GroupBoxEditInfo.Controls.Add(Me.CheckBoxChecked)
        GroupBoxEditInfo.Controls.Add(Me.Label1)
        GroupBoxEditInfo.Controls.Add(Me.TextBoxCheckedBy)
        GroupBoxEditInfo.Controls.Add(Me.TextBoxCreatedBy)
        GroupBoxEditInfo.Location = New Point(17, 16)
        GroupBoxEditInfo.Name = "GroupBoxEditInfo"
        GroupBoxEditInfo.Size = New Size(522, 93)
        GroupBoxEditInfo.TabIndex = 0
        GroupBoxEditInfo.TabStop = False
        GroupBoxEditInfo.Text = "Edit info"
        CheckBoxChecked.AutoSize = True
        CheckBoxChecked.Location = New Point(9, 57)
        CheckBoxChecked.Name = "CheckBoxChecked"
        CheckBoxChecked.Size = New Size(88, 19)
        CheckBoxChecked.TabIndex = 3
        CheckBoxChecked.Text = "Checked by"
        CheckBoxChecked.UseVisualStyleBackColor = True
        Label1.AutoSize = True
        Label1.Location = New Point(6, 31)
        Label1.Name = "Label1"
        Label1.Size = New Size(64, 15)
        Label1.TabIndex = 2
        Label1.Text = "Created by"
        TextBoxCheckedBy.Location = New Point(101, 57)
        TextBoxCheckedBy.Name = "TextBoxCheckedBy"
        TextBoxCheckedBy.Size = New Size(377, 23)
        TextBoxCheckedBy.TabIndex = 1
        TextBoxCheckedBy.Visible = False
        TextBoxCreatedBy.Location = New Point(101, 28)
        TextBoxCreatedBy.Name = "TextBoxCreatedBy"
        TextBoxCreatedBy.Size = New Size(377, 23)
        TextBoxCreatedBy.TabIndex = 0
        SplitContainer1.Dock = DockStyle.Fill
        SplitContainer1.Location = New Point(0, 0)
        SplitContainer1.Name = "SplitContainer1"
        SplitContainer1.Panel1.Controls.Add(Me.TreeView1)
        SplitContainer1.Panel2.Controls.Add(Me.TabControl1)
        SplitContainer1.Size = New Size(1106, 690)
        SplitContainer1.SplitterDistance = 321
        SplitContainer1.TabIndex = 2
        ToolStripContainer1.BottomToolStripPanel.Controls.Add(Me.StatusStrip1)
        ToolStripContainer1.ContentPanel.Controls.Add(Me.SplitContainer1)
        ToolStripContainer1.ContentPanel.Size = New Size(1106, 690)
        ToolStripContainer1.Dock = DockStyle.Fill
        ToolStripContainer1.LeftToolStripPanelVisible = False
        ToolStripContainer1.Location = New Point(0, 0)
        ToolStripContainer1.Name = "ToolStripContainer1"
        ToolStripContainer1.RightToolStripPanelVisible = False
        ToolStripContainer1.Size = New Size(1106, 737)
        ToolStripContainer1.TabIndex = 1
        ToolStripContainer1.Text = "ToolStripContainer1"
        ToolStripContainer1.TopToolStripPanel.Controls.Add(Me.ToolStripMain)
        StatusStrip1.Dock = DockStyle.None
        StatusStrip1.Items.AddRange(New ToolStripItem() {Me.ToolStripLabelSelection})
        StatusStrip1.Location = New Point(0, 0)
        StatusStrip1.Name = "StatusStrip1"
        StatusStrip1.Size = New Size(1106, 22)
        StatusStrip1.TabIndex = 0
        ToolStripLabelSelection.Name = "ToolStripLabelSelection"
        ToolStripLabelSelection.Size = New Size(16, 17)
        ToolStripLabelSelection.Text = "..."
        ToolStripMain.Dock = DockStyle.None
        ToolStripMain.GripStyle = ToolStripGripStyle.Hidden
        ToolStripMain.Items.AddRange(New ToolStripItem() {Me.ToolStripButtonSave, Me.ToolStripSeparator6, Me.ToolStripButtonCancel, Me.ToolStripSeparator18, Me.ToolStripButtonOpenForCopy, Me.ToolStripSeparator23, Me.ToolStripButtonPublish, Me.ToolStripButtonSaveGenerics, Me.ToolStripButtonCopyGUID, Me.ToolStripSeparator31, Me.ToolStripButtonSaveDevsForPublsh, Me.ToolStripButtonMaxZs})
        ToolStripMain.Location = New Point(3, 0)
        ToolStripMain.Name = "ToolStripMain"
        ToolStripMain.Size = New Size(210, 25)
        ToolStripMain.TabIndex = 0
        ToolStripButtonSave.DisplayStyle = ToolStripItemDisplayStyle.Image
        ToolStripButtonSave.Image = CType(resources.GetObject("ToolStripButtonSave.Image"), Image)
        ToolStripButtonSave.ImageTransparentColor = Color.Magenta
        ToolStripButtonSave.Name = "ToolStripButtonSave"
        ToolStripButtonSave.Size = New Size(23, 22)
        ToolStripButtonSave.Text = "Save changes"
        ToolStripSeparator6.Name = "ToolStripSeparator6"
        ToolStripSeparator6.Size = New Size(6, 25)
        ToolStripButtonCancel.DisplayStyle = ToolStripItemDisplayStyle.Image
        ToolStripButtonCancel.Image = CType(resources.GetObject("ToolStripButtonCancel.Image"), Image)
        ToolStripButtonCancel.ImageTransparentColor = Color.Magenta
        ToolStripButtonCancel.Name = "ToolStripButtonCancel"
        ToolStripButtonCancel.Size = New Size(23, 22)
        ToolStripButtonCancel.Text = "Cancel and Close"
        ToolStripSeparator18.Name = "ToolStripSeparator18"
        ToolStripSeparator18.Size = New Size(6, 25)
        ToolStripButtonOpenForCopy.DisplayStyle = ToolStripItemDisplayStyle.Image
        ToolStripButtonOpenForCopy.Image = CType(resources.GetObject("ToolStripButtonOpenForCopy.Image"), Image)
        ToolStripButtonOpenForCopy.ImageTransparentColor = Color.Magenta
        ToolStripButtonOpenForCopy.Name = "ToolStripButtonOpenForCopy"
        ToolStripButtonOpenForCopy.Size = New Size(23, 22)
        ToolStripButtonOpenForCopy.Text = "Open For Copy"
        ToolStripSeparator23.Name = "ToolStripSeparator23"
        ToolStripSeparator23.Size = New Size(6, 25)
        ToolStripButtonPublish.DisplayStyle = ToolStripItemDisplayStyle.Image
        ToolStripButtonPublish.Image = CType(resources.GetObject("ToolStripButtonPublish.Image"), Image)
        ToolStripButtonPublish.ImageTransparentColor = Color.Magenta
        ToolStripButtonPublish.Name = "ToolStripButtonPublish"
        ToolStripButtonPublish.Size = New Size(23, 22)
        ToolStripButtonPublish.Text = "Publish"
        ToolStripButtonSaveGenerics.DisplayStyle = ToolStripItemDisplayStyle.Image
        ToolStripButtonSaveGenerics.Image = CType(resources.GetObject("ToolStripButtonSaveGenerics.Image"), Image)
        ToolStripButtonSaveGenerics.ImageTransparentColor = Color.Magenta
        ToolStripButtonSaveGenerics.Name = "ToolStripButtonSaveGenerics"
        ToolStripButtonSaveGenerics.Size = New Size(23, 22)
        ToolStripButtonSaveGenerics.Text = "Save generic"
        ToolStripButtonCopyGUID.CheckOnClick = True
        ToolStripButtonCopyGUID.DisplayStyle = ToolStripItemDisplayStyle.Image
        ToolStripButtonCopyGUID.Image = CType(resources.GetObject("ToolStripButtonCopyGUID.Image"), Image)
        ToolStripButtonCopyGUID.ImageTransparentColor = Color.Magenta
        ToolStripButtonCopyGUID.Name = "ToolStripButtonCopyGUID"
        ToolStripButtonCopyGUID.Size = New Size(23, 22)
        ToolStripButtonCopyGUID.Text = "Clip copy keep GUID"
        ToolStripSeparator31.Name = "ToolStripSeparator31"
        ToolStripSeparator31.Size = New Size(6, 25)
        ToolStripButtonSaveDevsForPublsh.DisplayStyle = ToolStripItemDisplayStyle.Image
        ToolStripButtonSaveDevsForPublsh.Image = CType(resources.GetObject("ToolStripButtonSaveDevsForPublsh.Image"), Image)
        ToolStripButtonSaveDevsForPublsh.ImageTransparentColor = Color.Magenta
        ToolStripButtonSaveDevsForPublsh.Name = "ToolStripButtonSaveDevsForPublsh"
        ToolStripButtonSaveDevsForPublsh.Size = New Size(23, 22)
        ToolStripButtonSaveDevsForPublsh.Text = "Save changes"
        ToolStripButtonSaveDevsForPublsh.Visible = False
        ToolStripButtonMaxZs.DisplayStyle = ToolStripItemDisplayStyle.Text
        ToolStripButtonMaxZs.Image = CType(resources.GetObject("ToolStripButtonMaxZs.Image"), Image)
        ToolStripButtonMaxZs.ImageTransparentColor = Color.Magenta
        ToolStripButtonMaxZs.Name = "ToolStripButtonMaxZs"
        ToolStripButtonMaxZs.Size = New Size(45, 22)
        ToolStripButtonMaxZs.Text = "MaxZs"
        AutoScaleDimensions = New SizeF(96.0!, 96.0!)
        AutoScaleMode = AutoScaleMode.Dpi
        ClientSize = New Size(1106, 737)
        Controls.Add(Me.ToolStripContainer1)
        Icon = CType(resources.GetObject("$this.Icon"), Icon)
        Name = "PDEditor"
        StartPosition = FormStartPosition.CenterScreen
        Text = "PDEditor"
        WindowState = FormWindowState.Maximized
        ContextMenuStripTree.ResumeLayout(False)
        TabControl1.ResumeLayout(False)
        TabPageGeneral.ResumeLayout(False)
        TabPageGeneral.PerformLayout()
        CType(NumericUpDown_gM, System.ComponentModel.ISupportInitialize).EndInit()
        PanelFineTune.ResumeLayout(False)
        PanelFineTune.PerformLayout()
        CType(NumericUpDownMinIrMultFineTune, System.ComponentModel.ISupportInitialize).EndInit()
        CType(NumericUpDownFineTuneStep, System.ComponentModel.ISupportInitialize).EndInit()
        GroupBoxBreakingCapacityDC.ResumeLayout(False)
        GroupBoxBreakingCapacityDC.PerformLayout()
        ToolStrip1.ResumeLayout(False)
        ToolStrip1.PerformLayout()
        CType(DataGridViewBreakingCapacitiesDC, System.ComponentModel.ISupportInitialize).EndInit()
        ContextMenuStripTimeAmps.ResumeLayout(False)
        PanelRelay.ResumeLayout(False)
        PanelRelay.PerformLayout()
        CType(NumericUpDownPrimaryCT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(NumericUpDownRelayCurvesNum, System.ComponentModel.ISupportInitialize).EndInit()
        PanelRCD.ResumeLayout(False)
        PanelRCD.PerformLayout()
        CType(NumericUpDownRCDmA, System.ComponentModel.ISupportInitialize).EndInit()
        CType(PictureBoxSymbol, System.ComponentModel.ISupportInitialize).EndInit()
        CType(NumericUpDownRating, System.ComponentModel.ISupportInitialize).EndInit()
        GroupBoxBreakingCapacity.ResumeLayout(False)
        GroupBoxBreakingCapacity.PerformLayout()
        ToolStripBreakingCapacity.ResumeLayout(False)
        ToolStripBreakingCapacity.PerformLayout()
        CType(DataGridViewBreakingCapacities, System.ComponentModel.ISupportInitialize).EndInit()
        PanelMCCB.ResumeLayout(False)
        PanelMCCB.PerformLayout()
        PanelMCCBSettings.ResumeLayout(False)
        PanelMCCBSettings.PerformLayout()
        PanelMCBCurve.ResumeLayout(False)
        PanelMCBCurve.PerformLayout()
        PanelBreakingTime.ResumeLayout(False)
        PanelBreakingTime.PerformLayout()
        CType(NumericUpDownNonTrippingTime, System.ComponentModel.ISupportInitialize).EndInit()
        CType(NumericUpDownBreakingTime, System.ComponentModel.ISupportInitialize).EndInit()
        TabPageCharacteristics.ResumeLayout(False)
        TabControlCurves.ResumeLayout(False)
        TabPageOvercurrentCurve.ResumeLayout(False)
        TabPageOvercurrentCurve.PerformLayout()
        CType(DataGridViewTimeAmpearsMax, System.ComponentModel.ISupportInitialize).EndInit()
        CType(DataGridViewTimeAmpearsMin, System.ComponentModel.ISupportInitialize).EndInit()
        ToolStripMinCurve.ResumeLayout(False)
        ToolStripMinCurve.PerformLayout()
        TabPageEarthCurve.ResumeLayout(False)
        TabPageEarthCurve.PerformLayout()
        ToolStripEarthCurve.ResumeLayout(False)
        ToolStripEarthCurve.PerformLayout()
        CType(DataGridViewTimeAmpearsMinEarth, System.ComponentModel.ISupportInitialize).EndInit()
        CType(DataGridViewTimeAmpearsMaxEarth, System.ComponentModel.ISupportInitialize).EndInit()
        TabPageLetThroughEnergy.ResumeLayout(False)
        TabPageLetThroughEnergy.PerformLayout()
        CType(DataGridViewLetThrougAmps, System.ComponentModel.ISupportInitialize).EndInit()
        ToolStripLTEnergy.ResumeLayout(False)
        ToolStripLTEnergy.PerformLayout()
        TabPageCurrentLimiting.ResumeLayout(False)
        TabPageCurrentLimiting.PerformLayout()
        ToolStripLimitedCurrent.ResumeLayout(False)
        ToolStripLimitedCurrent.PerformLayout()
        CType(DataGridViewCurrentLimitingAmps, System.ComponentModel.ISupportInitialize).EndInit()
        TabPageSettings.ResumeLayout(False)
        TabControl2.ResumeLayout(False)
        TabPage1.ResumeLayout(False)
        TabPage1.PerformLayout()
        CType(DataGridViewCT, System.ComponentModel.ISupportInitialize).EndInit()
        TabPage4.ResumeLayout(False)
        TabControl3.ResumeLayout(False)
        TabPage6.ResumeLayout(False)
        GroupBox8.ResumeLayout(False)
        CType(DataGridViewLCP, System.ComponentModel.ISupportInitialize).EndInit()
        CType(PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        GroupBox12.ResumeLayout(False)
        CType(DataGridViewLC, System.ComponentModel.ISupportInitialize).EndInit()
        GroupBox5.ResumeLayout(False)
        GroupBox5.PerformLayout()
        ToolStripIr.ResumeLayout(False)
        ToolStripIr.PerformLayout()
        CType(DataGridViewLCV, System.ComponentModel.ISupportInitialize).EndInit()
        TabPage7.ResumeLayout(False)
        GroupBox7.ResumeLayout(False)
        GroupBox7.PerformLayout()
        ToolStripTr.ResumeLayout(False)
        ToolStripTr.PerformLayout()
        CType(DataGridViewLTV, System.ComponentModel.ISupportInitialize).EndInit()
        GroupBox6.ResumeLayout(False)
        CType(PictureBox6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(DataGridViewLT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        TabPage5.ResumeLayout(False)
        TabControl4.ResumeLayout(False)
        TabPage10.ResumeLayout(False)
        TabPage10.PerformLayout()
        GroupBox10.ResumeLayout(False)
        GroupBox10.PerformLayout()
        ToolStrip4.ResumeLayout(False)
        ToolStrip4.PerformLayout()
        CType(DataGridViewSC, System.ComponentModel.ISupportInitialize).EndInit()
        GroupBox9.ResumeLayout(False)
        GroupBox9.PerformLayout()
        CType(PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        TabPage11.ResumeLayout(False)
        TabPage11.PerformLayout()
        GroupBox13.ResumeLayout(False)
        GroupBox13.PerformLayout()
        GroupBox11.ResumeLayout(False)
        GroupBox11.PerformLayout()
        ToolStrip3.ResumeLayout(False)
        ToolStrip3.PerformLayout()
        CType(DataGridViewST, System.ComponentModel.ISupportInitialize).EndInit()
        PanelI2t.ResumeLayout(False)
        PanelI2t.PerformLayout()
        CType(NumericUpDownI2tMultiplier, System.ComponentModel.ISupportInitialize).EndInit()
        CType(PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        TabPage8.ResumeLayout(False)
        TabPage8.PerformLayout()
        ToolStrip5.ResumeLayout(False)
        ToolStrip5.PerformLayout()
        CType(NumericUpDown5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(NumericUpDown4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(DataGridViewIC, System.ComponentModel.ISupportInitialize).EndInit()
        CType(PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        TabPage9.ResumeLayout(False)
        TabControl5.ResumeLayout(False)
        TabPage12.ResumeLayout(False)
        TabPage12.PerformLayout()
        ToolStrip6.ResumeLayout(False)
        ToolStrip6.PerformLayout()
        CType(DataGridViewGC, System.ComponentModel.ISupportInitialize).EndInit()
        CType(PictureBox7, System.ComponentModel.ISupportInitialize).EndInit()
        TabPage13.ResumeLayout(False)
        TabPage13.PerformLayout()
        ToolStrip7.ResumeLayout(False)
        ToolStrip7.PerformLayout()
        CType(DataGridViewGT, System.ComponentModel.ISupportInitialize).EndInit()
        PanelI2tGround.ResumeLayout(False)
        PanelI2tGround.PerformLayout()
        CType(NumericUpDownI2tGround, System.ComponentModel.ISupportInitialize).EndInit()
        CType(PictureBox8, System.ComponentModel.ISupportInitialize).EndInit()
        TabPage2.ResumeLayout(False)
        TabPage2.PerformLayout()
        ToolStrip2.ResumeLayout(False)
        ToolStrip2.PerformLayout()
        CType(DataGridViewARMS, System.ComponentModel.ISupportInitialize).EndInit()
        TabPageDiscriminationTables.ResumeLayout(False)
        TabPageDiscriminationTables.PerformLayout()
        TabPageTempFactors.ResumeLayout(False)
        TabPageTempFactors.PerformLayout()
        GroupBox14.ResumeLayout(False)
        CType(DataGridView3, System.ComponentModel.ISupportInitialize).EndInit()
        TabPageEditAttachments.ResumeLayout(False)
        GroupBoxAttachements.ResumeLayout(False)
        GroupBoxAttachements.PerformLayout()
        ToolStripAttachments.ResumeLayout(False)
        ToolStripAttachments.PerformLayout()
        CType(DataGridViewAttachements, System.ComponentModel.ISupportInitialize).EndInit()
        GroupBoxEditInfo.ResumeLayout(False)
        GroupBoxEditInfo.PerformLayout()
        SplitContainer1.Panel1.ResumeLayout(False)
        SplitContainer1.Panel2.ResumeLayout(False)
        CType(SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        SplitContainer1.ResumeLayout(False)
        ToolStripContainer1.BottomToolStripPanel.ResumeLayout(False)
        ToolStripContainer1.BottomToolStripPanel.PerformLayout()
        ToolStripContainer1.ContentPanel.ResumeLayout(False)
        ToolStripContainer1.TopToolStripPanel.ResumeLayout(False)
        ToolStripContainer1.TopToolStripPanel.PerformLayout()
        ToolStripContainer1.ResumeLayout(False)
        ToolStripContainer1.PerformLayout()
        StatusStrip1.ResumeLayout(False)
        StatusStrip1.PerformLayout()
        ToolStripMain.ResumeLayout(False)
        ToolStripMain.PerformLayout()
        ResumeLayout(False)
    End Sub
End Class
