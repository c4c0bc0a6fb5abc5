Partial Class MaterialCost
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MaterialCost))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle19 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle20 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle21 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle22 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle23 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle24 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle25 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle26 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle27 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle28 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle29 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle30 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle31 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle32 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle33 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle34 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.ListBox1 = New System.Windows.Forms.ListBox()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.DataGridViewTextBoxColumn13 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn14 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn15 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TabPage7 = New System.Windows.Forms.TabPage()
        Me.btnClearAll = New System.Windows.Forms.Button()
        Me.btnPasteMulti = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.DataGridCustomized = New System.Windows.Forms.DataGridView()
        Me.CustomDescriptionColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn12 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColumnGuid = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TabPage6 = New System.Windows.Forms.TabPage()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.btnDeleteOther = New System.Windows.Forms.Button()
        Me.btnAddOther = New System.Windows.Forms.Button()
        Me.DataGridOtherDevices = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn9 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PartNoOther = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn10 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.DataGridConduitTrunking = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PartNoConduit = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.DataGridProtectiveDevices = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PartNoPD = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.DataGridDistributionCircuitUnits = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PartNoDB = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.DataGridFinalCircuitUnits = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PartNoFC = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.DataGridCables = New System.Windows.Forms.DataGridView()
        Me.Element = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PartNo1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CPCNew = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage8 = New System.Windows.Forms.TabPage()
        Me.cbxSelectAll = New System.Windows.Forms.CheckBox()
        Me.btnDuplicateMisc = New System.Windows.Forms.Button()
        Me.btnDownMisc = New System.Windows.Forms.Button()
        Me.btnUpMisc = New System.Windows.Forms.Button()
        Me.btnExportMisc = New System.Windows.Forms.Button()
        Me.btnDeleteAllMisc = New System.Windows.Forms.Button()
        Me.btnImportMisc = New System.Windows.Forms.Button()
        Me.btnDeleteMisc = New System.Windows.Forms.Button()
        Me.btnAddMisc = New System.Windows.Forms.Button()
        Me.DataGridMisc = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn11 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn16 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column4 = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.Column5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn17 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column6 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.GroupBox6.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox8.SuspendLayout()
        Me.TabPage7.SuspendLayout()
        CType(Me.DataGridCustomized, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage6.SuspendLayout()
        CType(Me.DataGridOtherDevices, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage5.SuspendLayout()
        CType(Me.DataGridConduitTrunking, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage4.SuspendLayout()
        CType(Me.DataGridProtectiveDevices, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage3.SuspendLayout()
        CType(Me.DataGridDistributionCircuitUnits, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        CType(Me.DataGridFinalCircuitUnits, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage1.SuspendLayout()
        CType(Me.DataGridCables, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.TabPage8.SuspendLayout()
        CType(Me.DataGridMisc, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.PictureBox1)
        Me.GroupBox6.Controls.Add(Me.Button1)
        Me.GroupBox6.Controls.Add(Me.ListBox1)
        Me.GroupBox6.Controls.Add(Me.Button3)
        Me.GroupBox6.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.GroupBox6.Location = New System.Drawing.Point(12, 111)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(195, 449)
        Me.GroupBox6.TabIndex = 36
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Stored materials cost templates"
        '
        'PictureBox1
        '
        Me.PictureBox1.BackgroundImage = CType(resources.GetObject("PictureBox1.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PictureBox1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox1.Location = New System.Drawing.Point(156, 384)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(30, 30)
        Me.PictureBox1.TabIndex = 8
        Me.PictureBox1.TabStop = False
        '
        'Button1
        '
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button1.Location = New System.Drawing.Point(43, 387)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(108, 23)
        Me.Button1.TabIndex = 7
        Me.Button1.Text = "Activate template"
        '
        'ListBox1
        '
        Me.ListBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.ItemHeight = 15
        Me.ListBox1.Location = New System.Drawing.Point(9, 24)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(176, 347)
        Me.ListBox1.TabIndex = 2
        '
        'Button3
        '
        Me.Button3.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button3.Location = New System.Drawing.Point(43, 416)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(108, 23)
        Me.Button3.TabIndex = 6
        Me.Button3.Text = "Delete template"
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.TextBox1)
        Me.GroupBox8.Controls.Add(Me.Button5)
        Me.GroupBox8.Controls.Add(Me.Label3)
        Me.GroupBox8.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.GroupBox8.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(195, 93)
        Me.GroupBox8.TabIndex = 35
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "New materials cost template"
        '
        'TextBox1
        '
        Me.TextBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox1.Location = New System.Drawing.Point(15, 37)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(167, 23)
        Me.TextBox1.TabIndex = 8
        '
        'Button5
        '
        Me.Button5.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button5.Location = New System.Drawing.Point(43, 63)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(108, 23)
        Me.Button5.TabIndex = 9
        Me.Button5.Text = "Create"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 21)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(67, 15)
        Me.Label3.TabIndex = 10
        Me.Label3.Text = "Description"
        '
        'DataGridViewTextBoxColumn13
        '
        Me.DataGridViewTextBoxColumn13.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.Color.Gray
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.Color.White
        Me.DataGridViewTextBoxColumn13.DefaultCellStyle = DataGridViewCellStyle1
        Me.DataGridViewTextBoxColumn13.HeaderText = "Description"
        Me.DataGridViewTextBoxColumn13.Name = "DataGridViewTextBoxColumn13"
        Me.DataGridViewTextBoxColumn13.ReadOnly = True
        Me.DataGridViewTextBoxColumn13.Width = 500
        '
        'DataGridViewTextBoxColumn14
        '
        Me.DataGridViewTextBoxColumn14.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopCenter
        DataGridViewCellStyle2.NullValue = "0"
        Me.DataGridViewTextBoxColumn14.DefaultCellStyle = DataGridViewCellStyle2
        Me.DataGridViewTextBoxColumn14.HeaderText = "Cost"
        Me.DataGridViewTextBoxColumn14.Name = "DataGridViewTextBoxColumn14"
        Me.DataGridViewTextBoxColumn14.ReadOnly = True
        Me.DataGridViewTextBoxColumn14.Width = 191
        '
        'DataGridViewTextBoxColumn15
        '
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopCenter
        DataGridViewCellStyle3.NullValue = "0"
        Me.DataGridViewTextBoxColumn15.DefaultCellStyle = DataGridViewCellStyle3
        Me.DataGridViewTextBoxColumn15.HeaderText = "Guid"
        Me.DataGridViewTextBoxColumn15.Name = "DataGridViewTextBoxColumn15"
        Me.DataGridViewTextBoxColumn15.ReadOnly = True
        Me.DataGridViewTextBoxColumn15.Visible = False
        Me.DataGridViewTextBoxColumn15.Width = 95
        '
        'TabPage7
        '
        Me.TabPage7.Controls.Add(Me.btnClearAll)
        Me.TabPage7.Controls.Add(Me.btnPasteMulti)
        Me.TabPage7.Controls.Add(Me.Button4)
        Me.TabPage7.Controls.Add(Me.Button2)
        Me.TabPage7.Controls.Add(Me.DataGridCustomized)
        Me.TabPage7.Location = New System.Drawing.Point(4, 24)
        Me.TabPage7.Name = "TabPage7"
        Me.TabPage7.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage7.Size = New System.Drawing.Size(844, 520)
        Me.TabPage7.TabIndex = 6
        Me.TabPage7.Text = "User defined cost"
        Me.TabPage7.UseVisualStyleBackColor = True
        '
        'btnClearAll
        '
        Me.btnClearAll.Image = CType(resources.GetObject("btnClearAll.Image"), System.Drawing.Image)
        Me.btnClearAll.Location = New System.Drawing.Point(151, 9)
        Me.btnClearAll.Name = "btnClearAll"
        Me.btnClearAll.Size = New System.Drawing.Size(42, 26)
        Me.btnClearAll.TabIndex = 49
        Me.btnClearAll.UseVisualStyleBackColor = True
        '
        'btnPasteMulti
        '
        Me.btnPasteMulti.Image = CType(resources.GetObject("btnPasteMulti.Image"), System.Drawing.Image)
        Me.btnPasteMulti.Location = New System.Drawing.Point(103, 8)
        Me.btnPasteMulti.Name = "btnPasteMulti"
        Me.btnPasteMulti.Size = New System.Drawing.Size(42, 26)
        Me.btnPasteMulti.TabIndex = 48
        Me.btnPasteMulti.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.Image = CType(resources.GetObject("Button4.Image"), System.Drawing.Image)
        Me.Button4.Location = New System.Drawing.Point(55, 8)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(42, 26)
        Me.Button4.TabIndex = 47
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Image = CType(resources.GetObject("Button2.Image"), System.Drawing.Image)
        Me.Button2.Location = New System.Drawing.Point(7, 8)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(42, 26)
        Me.Button2.TabIndex = 46
        Me.Button2.UseVisualStyleBackColor = True
        '
        'DataGridCustomized
        '
        Me.DataGridCustomized.AllowUserToAddRows = False
        Me.DataGridCustomized.AllowUserToDeleteRows = False
        Me.DataGridCustomized.AllowUserToResizeColumns = False
        Me.DataGridCustomized.AllowUserToResizeRows = False
        Me.DataGridCustomized.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.DataGridCustomized.BackgroundColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridCustomized.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.DataGridCustomized.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridCustomized.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.CustomDescriptionColumn, Me.DataGridViewTextBoxColumn12, Me.ColumnGuid})
        Me.DataGridCustomized.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.DataGridCustomized.Location = New System.Drawing.Point(6, 41)
        Me.DataGridCustomized.MultiSelect = False
        Me.DataGridCustomized.Name = "DataGridCustomized"
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridCustomized.RowHeadersDefaultCellStyle = DataGridViewCellStyle5
        Me.DataGridCustomized.RowHeadersVisible = False
        Me.DataGridCustomized.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.DataGridCustomized.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.DataGridCustomized.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridCustomized.ShowCellErrors = False
        Me.DataGridCustomized.ShowCellToolTips = False
        Me.DataGridCustomized.ShowEditingIcon = False
        Me.DataGridCustomized.ShowRowErrors = False
        Me.DataGridCustomized.Size = New System.Drawing.Size(835, 472)
        Me.DataGridCustomized.TabIndex = 45
        '
        'CustomDescriptionColumn
        '
        Me.CustomDescriptionColumn.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.CustomDescriptionColumn.FillWeight = 194.9239!
        Me.CustomDescriptionColumn.HeaderText = "Description"
        Me.CustomDescriptionColumn.Name = "CustomDescriptionColumn"
        Me.CustomDescriptionColumn.Width = 500
        '
        'DataGridViewTextBoxColumn12
        '
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopCenter
        DataGridViewCellStyle6.NullValue = "0"
        Me.DataGridViewTextBoxColumn12.DefaultCellStyle = DataGridViewCellStyle6
        Me.DataGridViewTextBoxColumn12.FillWeight = 5.076141!
        Me.DataGridViewTextBoxColumn12.HeaderText = "Cost"
        Me.DataGridViewTextBoxColumn12.Name = "DataGridViewTextBoxColumn12"
        Me.DataGridViewTextBoxColumn12.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'ColumnGuid
        '
        Me.ColumnGuid.HeaderText = "ColumnGuid"
        Me.ColumnGuid.Name = "ColumnGuid"
        Me.ColumnGuid.Visible = False
        '
        'TabPage6
        '
        Me.TabPage6.Controls.Add(Me.Button6)
        Me.TabPage6.Controls.Add(Me.Button7)
        Me.TabPage6.Controls.Add(Me.btnDeleteOther)
        Me.TabPage6.Controls.Add(Me.btnAddOther)
        Me.TabPage6.Controls.Add(Me.DataGridOtherDevices)
        Me.TabPage6.Location = New System.Drawing.Point(4, 24)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage6.Size = New System.Drawing.Size(844, 520)
        Me.TabPage6.TabIndex = 5
        Me.TabPage6.Text = "Other Devices"
        Me.TabPage6.UseVisualStyleBackColor = True
        '
        'Button6
        '
        Me.Button6.Image = CType(resources.GetObject("Button6.Image"), System.Drawing.Image)
        Me.Button6.Location = New System.Drawing.Point(151, 9)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(42, 26)
        Me.Button6.TabIndex = 53
        Me.Button6.UseVisualStyleBackColor = True
        '
        'Button7
        '
        Me.Button7.Image = CType(resources.GetObject("Button7.Image"), System.Drawing.Image)
        Me.Button7.Location = New System.Drawing.Point(103, 8)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(42, 26)
        Me.Button7.TabIndex = 52
        Me.Button7.UseVisualStyleBackColor = True
        '
        'btnDeleteOther
        '
        Me.btnDeleteOther.Image = CType(resources.GetObject("btnDeleteOther.Image"), System.Drawing.Image)
        Me.btnDeleteOther.Location = New System.Drawing.Point(55, 8)
        Me.btnDeleteOther.Name = "btnDeleteOther"
        Me.btnDeleteOther.Size = New System.Drawing.Size(42, 26)
        Me.btnDeleteOther.TabIndex = 51
        Me.btnDeleteOther.UseVisualStyleBackColor = True
        '
        'btnAddOther
        '
        Me.btnAddOther.Image = CType(resources.GetObject("btnAddOther.Image"), System.Drawing.Image)
        Me.btnAddOther.Location = New System.Drawing.Point(7, 8)
        Me.btnAddOther.Name = "btnAddOther"
        Me.btnAddOther.Size = New System.Drawing.Size(42, 26)
        Me.btnAddOther.TabIndex = 50
        Me.btnAddOther.UseVisualStyleBackColor = True
        '
        'DataGridOtherDevices
        '
        Me.DataGridOtherDevices.AllowUserToAddRows = False
        Me.DataGridOtherDevices.AllowUserToDeleteRows = False
        Me.DataGridOtherDevices.AllowUserToResizeColumns = False
        Me.DataGridOtherDevices.AllowUserToResizeRows = False
        Me.DataGridOtherDevices.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.DataGridOtherDevices.BackgroundColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle7.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        DataGridViewCellStyle7.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridOtherDevices.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle7
        Me.DataGridOtherDevices.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridOtherDevices.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn9, Me.PartNoOther, Me.DataGridViewTextBoxColumn10})
        Me.DataGridOtherDevices.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.DataGridOtherDevices.Location = New System.Drawing.Point(6, 41)
        Me.DataGridOtherDevices.Name = "DataGridOtherDevices"
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle8.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        DataGridViewCellStyle8.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridOtherDevices.RowHeadersDefaultCellStyle = DataGridViewCellStyle8
        Me.DataGridOtherDevices.RowHeadersVisible = False
        Me.DataGridOtherDevices.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.DataGridOtherDevices.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.DataGridOtherDevices.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridOtherDevices.ShowCellErrors = False
        Me.DataGridOtherDevices.ShowCellToolTips = False
        Me.DataGridOtherDevices.ShowEditingIcon = False
        Me.DataGridOtherDevices.ShowRowErrors = False
        Me.DataGridOtherDevices.Size = New System.Drawing.Size(835, 476)
        Me.DataGridOtherDevices.TabIndex = 44
        '
        'DataGridViewTextBoxColumn9
        '
        Me.DataGridViewTextBoxColumn9.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle9.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        DataGridViewCellStyle9.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle9.SelectionBackColor = System.Drawing.Color.Gray
        DataGridViewCellStyle9.SelectionForeColor = System.Drawing.Color.White
        Me.DataGridViewTextBoxColumn9.DefaultCellStyle = DataGridViewCellStyle9
        Me.DataGridViewTextBoxColumn9.HeaderText = "Description"
        Me.DataGridViewTextBoxColumn9.Name = "DataGridViewTextBoxColumn9"
        Me.DataGridViewTextBoxColumn9.ReadOnly = True
        Me.DataGridViewTextBoxColumn9.Width = 500
        '
        'PartNoOther
        '
        Me.PartNoOther.HeaderText = "Part No."
        Me.PartNoOther.Name = "PartNoOther"
        '
        'DataGridViewTextBoxColumn10
        '
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopCenter
        Me.DataGridViewTextBoxColumn10.DefaultCellStyle = DataGridViewCellStyle10
        Me.DataGridViewTextBoxColumn10.HeaderText = "Cost / Unit"
        Me.DataGridViewTextBoxColumn10.Name = "DataGridViewTextBoxColumn10"
        Me.DataGridViewTextBoxColumn10.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.DataGridConduitTrunking)
        Me.TabPage5.Location = New System.Drawing.Point(4, 24)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage5.Size = New System.Drawing.Size(844, 520)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Text = "Conduits / Trunkings /Trays"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'DataGridConduitTrunking
        '
        Me.DataGridConduitTrunking.AllowUserToAddRows = False
        Me.DataGridConduitTrunking.AllowUserToDeleteRows = False
        Me.DataGridConduitTrunking.AllowUserToResizeColumns = False
        Me.DataGridConduitTrunking.AllowUserToResizeRows = False
        Me.DataGridConduitTrunking.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.DataGridConduitTrunking.BackgroundColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle11.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        DataGridViewCellStyle11.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle11.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle11.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle11.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridConduitTrunking.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle11
        Me.DataGridConduitTrunking.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridConduitTrunking.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn7, Me.PartNoConduit, Me.DataGridViewTextBoxColumn8})
        Me.DataGridConduitTrunking.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.DataGridConduitTrunking.Location = New System.Drawing.Point(6, 12)
        Me.DataGridConduitTrunking.Name = "DataGridConduitTrunking"
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle12.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        DataGridViewCellStyle12.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle12.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle12.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle12.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridConduitTrunking.RowHeadersDefaultCellStyle = DataGridViewCellStyle12
        Me.DataGridConduitTrunking.RowHeadersVisible = False
        Me.DataGridConduitTrunking.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.DataGridConduitTrunking.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.DataGridConduitTrunking.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridConduitTrunking.ShowCellErrors = False
        Me.DataGridConduitTrunking.ShowCellToolTips = False
        Me.DataGridConduitTrunking.ShowEditingIcon = False
        Me.DataGridConduitTrunking.ShowRowErrors = False
        Me.DataGridConduitTrunking.Size = New System.Drawing.Size(835, 504)
        Me.DataGridConduitTrunking.TabIndex = 43
        '
        'DataGridViewTextBoxColumn7
        '
        Me.DataGridViewTextBoxColumn7.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle13.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        DataGridViewCellStyle13.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle13.SelectionBackColor = System.Drawing.Color.Gray
        DataGridViewCellStyle13.SelectionForeColor = System.Drawing.Color.White
        Me.DataGridViewTextBoxColumn7.DefaultCellStyle = DataGridViewCellStyle13
        Me.DataGridViewTextBoxColumn7.HeaderText = "Description"
        Me.DataGridViewTextBoxColumn7.Name = "DataGridViewTextBoxColumn7"
        Me.DataGridViewTextBoxColumn7.ReadOnly = True
        Me.DataGridViewTextBoxColumn7.Width = 500
        '
        'PartNoConduit
        '
        Me.PartNoConduit.HeaderText = "Part No."
        Me.PartNoConduit.Name = "PartNoConduit"
        '
        'DataGridViewTextBoxColumn8
        '
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopCenter
        Me.DataGridViewTextBoxColumn8.DefaultCellStyle = DataGridViewCellStyle14
        Me.DataGridViewTextBoxColumn8.HeaderText = "Cost / m"
        Me.DataGridViewTextBoxColumn8.Name = "DataGridViewTextBoxColumn8"
        Me.DataGridViewTextBoxColumn8.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.DataGridProtectiveDevices)
        Me.TabPage4.Location = New System.Drawing.Point(4, 24)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(844, 520)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "Protective Devices"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'DataGridProtectiveDevices
        '
        Me.DataGridProtectiveDevices.AllowUserToAddRows = False
        Me.DataGridProtectiveDevices.AllowUserToDeleteRows = False
        Me.DataGridProtectiveDevices.AllowUserToResizeColumns = False
        Me.DataGridProtectiveDevices.AllowUserToResizeRows = False
        Me.DataGridProtectiveDevices.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.DataGridProtectiveDevices.BackgroundColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle15.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        DataGridViewCellStyle15.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle15.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle15.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle15.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridProtectiveDevices.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle15
        Me.DataGridProtectiveDevices.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridProtectiveDevices.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn5, Me.PartNoPD, Me.DataGridViewTextBoxColumn6})
        Me.DataGridProtectiveDevices.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.DataGridProtectiveDevices.Location = New System.Drawing.Point(6, 12)
        Me.DataGridProtectiveDevices.Name = "DataGridProtectiveDevices"
        DataGridViewCellStyle16.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle16.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        DataGridViewCellStyle16.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle16.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle16.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle16.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridProtectiveDevices.RowHeadersDefaultCellStyle = DataGridViewCellStyle16
        Me.DataGridProtectiveDevices.RowHeadersVisible = False
        Me.DataGridProtectiveDevices.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.DataGridProtectiveDevices.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.DataGridProtectiveDevices.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridProtectiveDevices.ShowCellErrors = False
        Me.DataGridProtectiveDevices.ShowCellToolTips = False
        Me.DataGridProtectiveDevices.ShowEditingIcon = False
        Me.DataGridProtectiveDevices.ShowRowErrors = False
        Me.DataGridProtectiveDevices.Size = New System.Drawing.Size(835, 504)
        Me.DataGridProtectiveDevices.TabIndex = 42
        '
        'DataGridViewTextBoxColumn5
        '
        Me.DataGridViewTextBoxColumn5.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle17.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        DataGridViewCellStyle17.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle17.SelectionBackColor = System.Drawing.Color.Gray
        DataGridViewCellStyle17.SelectionForeColor = System.Drawing.Color.White
        Me.DataGridViewTextBoxColumn5.DefaultCellStyle = DataGridViewCellStyle17
        Me.DataGridViewTextBoxColumn5.HeaderText = "Description"
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.ReadOnly = True
        Me.DataGridViewTextBoxColumn5.Width = 500
        '
        'PartNoPD
        '
        Me.PartNoPD.HeaderText = "Part No."
        Me.PartNoPD.Name = "PartNoPD"
        '
        'DataGridViewTextBoxColumn6
        '
        DataGridViewCellStyle18.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopCenter
        Me.DataGridViewTextBoxColumn6.DefaultCellStyle = DataGridViewCellStyle18
        Me.DataGridViewTextBoxColumn6.HeaderText = "Cost / Unit"
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        Me.DataGridViewTextBoxColumn6.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.DataGridDistributionCircuitUnits)
        Me.TabPage3.Location = New System.Drawing.Point(4, 24)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(844, 520)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Distribution Units"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'DataGridDistributionCircuitUnits
        '
        Me.DataGridDistributionCircuitUnits.AllowUserToAddRows = False
        Me.DataGridDistributionCircuitUnits.AllowUserToDeleteRows = False
        Me.DataGridDistributionCircuitUnits.AllowUserToResizeColumns = False
        Me.DataGridDistributionCircuitUnits.AllowUserToResizeRows = False
        Me.DataGridDistributionCircuitUnits.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.DataGridDistributionCircuitUnits.BackgroundColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle19.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle19.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        DataGridViewCellStyle19.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle19.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle19.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle19.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridDistributionCircuitUnits.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle19
        Me.DataGridDistributionCircuitUnits.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridDistributionCircuitUnits.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn3, Me.PartNoDB, Me.DataGridViewTextBoxColumn4})
        Me.DataGridDistributionCircuitUnits.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.DataGridDistributionCircuitUnits.Location = New System.Drawing.Point(6, 12)
        Me.DataGridDistributionCircuitUnits.Name = "DataGridDistributionCircuitUnits"
        DataGridViewCellStyle20.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle20.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle20.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        DataGridViewCellStyle20.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle20.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle20.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle20.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridDistributionCircuitUnits.RowHeadersDefaultCellStyle = DataGridViewCellStyle20
        Me.DataGridDistributionCircuitUnits.RowHeadersVisible = False
        Me.DataGridDistributionCircuitUnits.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.DataGridDistributionCircuitUnits.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.DataGridDistributionCircuitUnits.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridDistributionCircuitUnits.ShowCellErrors = False
        Me.DataGridDistributionCircuitUnits.ShowCellToolTips = False
        Me.DataGridDistributionCircuitUnits.ShowEditingIcon = False
        Me.DataGridDistributionCircuitUnits.ShowRowErrors = False
        Me.DataGridDistributionCircuitUnits.Size = New System.Drawing.Size(835, 504)
        Me.DataGridDistributionCircuitUnits.TabIndex = 41
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle21.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        DataGridViewCellStyle21.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle21.SelectionBackColor = System.Drawing.Color.Gray
        DataGridViewCellStyle21.SelectionForeColor = System.Drawing.Color.White
        Me.DataGridViewTextBoxColumn3.DefaultCellStyle = DataGridViewCellStyle21
        Me.DataGridViewTextBoxColumn3.HeaderText = "Description"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.ReadOnly = True
        Me.DataGridViewTextBoxColumn3.Width = 500
        '
        'PartNoDB
        '
        Me.PartNoDB.HeaderText = "Part No."
        Me.PartNoDB.Name = "PartNoDB"
        '
        'DataGridViewTextBoxColumn4
        '
        DataGridViewCellStyle22.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopCenter
        Me.DataGridViewTextBoxColumn4.DefaultCellStyle = DataGridViewCellStyle22
        Me.DataGridViewTextBoxColumn4.HeaderText = "Cost / Unit"
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.DataGridFinalCircuitUnits)
        Me.TabPage2.Location = New System.Drawing.Point(4, 24)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(844, 520)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Final Circuit Units"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'DataGridFinalCircuitUnits
        '
        Me.DataGridFinalCircuitUnits.AllowUserToAddRows = False
        Me.DataGridFinalCircuitUnits.AllowUserToDeleteRows = False
        Me.DataGridFinalCircuitUnits.AllowUserToResizeColumns = False
        Me.DataGridFinalCircuitUnits.AllowUserToResizeRows = False
        Me.DataGridFinalCircuitUnits.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.DataGridFinalCircuitUnits.BackgroundColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle23.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle23.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle23.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        DataGridViewCellStyle23.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle23.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle23.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle23.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridFinalCircuitUnits.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle23
        Me.DataGridFinalCircuitUnits.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridFinalCircuitUnits.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn1, Me.PartNoFC, Me.DataGridViewTextBoxColumn2})
        Me.DataGridFinalCircuitUnits.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.DataGridFinalCircuitUnits.Location = New System.Drawing.Point(6, 12)
        Me.DataGridFinalCircuitUnits.Name = "DataGridFinalCircuitUnits"
        DataGridViewCellStyle24.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle24.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle24.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        DataGridViewCellStyle24.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle24.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle24.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle24.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridFinalCircuitUnits.RowHeadersDefaultCellStyle = DataGridViewCellStyle24
        Me.DataGridFinalCircuitUnits.RowHeadersVisible = False
        Me.DataGridFinalCircuitUnits.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.DataGridFinalCircuitUnits.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.DataGridFinalCircuitUnits.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridFinalCircuitUnits.ShowCellErrors = False
        Me.DataGridFinalCircuitUnits.ShowCellToolTips = False
        Me.DataGridFinalCircuitUnits.ShowEditingIcon = False
        Me.DataGridFinalCircuitUnits.ShowRowErrors = False
        Me.DataGridFinalCircuitUnits.Size = New System.Drawing.Size(835, 504)
        Me.DataGridFinalCircuitUnits.TabIndex = 40
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle25.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        DataGridViewCellStyle25.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle25.SelectionBackColor = System.Drawing.Color.Gray
        DataGridViewCellStyle25.SelectionForeColor = System.Drawing.Color.White
        Me.DataGridViewTextBoxColumn1.DefaultCellStyle = DataGridViewCellStyle25
        Me.DataGridViewTextBoxColumn1.HeaderText = "Description"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        Me.DataGridViewTextBoxColumn1.Width = 500
        '
        'PartNoFC
        '
        Me.PartNoFC.HeaderText = "Part No."
        Me.PartNoFC.Name = "PartNoFC"
        '
        'DataGridViewTextBoxColumn2
        '
        DataGridViewCellStyle26.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopCenter
        Me.DataGridViewTextBoxColumn2.DefaultCellStyle = DataGridViewCellStyle26
        Me.DataGridViewTextBoxColumn2.HeaderText = "Cost / Unit"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.DataGridCables)
        Me.TabPage1.Location = New System.Drawing.Point(4, 24)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(844, 520)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Cables/Busbars"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'DataGridCables
        '
        Me.DataGridCables.AllowUserToAddRows = False
        Me.DataGridCables.AllowUserToDeleteRows = False
        Me.DataGridCables.AllowUserToResizeColumns = False
        Me.DataGridCables.AllowUserToResizeRows = False
        Me.DataGridCables.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.DataGridCables.BackgroundColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle27.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle27.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle27.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        DataGridViewCellStyle27.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle27.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle27.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle27.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridCables.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle27
        Me.DataGridCables.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridCables.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Element, Me.PartNo1, Me.CPCNew})
        Me.DataGridCables.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.DataGridCables.Location = New System.Drawing.Point(6, 12)
        Me.DataGridCables.Name = "DataGridCables"
        DataGridViewCellStyle28.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle28.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle28.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        DataGridViewCellStyle28.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle28.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle28.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle28.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridCables.RowHeadersDefaultCellStyle = DataGridViewCellStyle28
        Me.DataGridCables.RowHeadersVisible = False
        Me.DataGridCables.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.DataGridCables.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.DataGridCables.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridCables.ShowCellErrors = False
        Me.DataGridCables.ShowCellToolTips = False
        Me.DataGridCables.ShowEditingIcon = False
        Me.DataGridCables.ShowRowErrors = False
        Me.DataGridCables.Size = New System.Drawing.Size(835, 504)
        Me.DataGridCables.TabIndex = 39
        '
        'Element
        '
        Me.Element.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle29.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        DataGridViewCellStyle29.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle29.SelectionBackColor = System.Drawing.Color.Gray
        DataGridViewCellStyle29.SelectionForeColor = System.Drawing.Color.White
        Me.Element.DefaultCellStyle = DataGridViewCellStyle29
        Me.Element.HeaderText = "Description"
        Me.Element.Name = "Element"
        Me.Element.ReadOnly = True
        Me.Element.Width = 500
        '
        'PartNo1
        '
        Me.PartNo1.HeaderText = "Part No."
        Me.PartNo1.Name = "PartNo1"
        '
        'CPCNew
        '
        DataGridViewCellStyle30.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.CPCNew.DefaultCellStyle = DataGridViewCellStyle30
        Me.CPCNew.HeaderText = "Cost / m"
        Me.CPCNew.Name = "CPCNew"
        Me.CPCNew.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.Controls.Add(Me.TabPage6)
        Me.TabControl1.Controls.Add(Me.TabPage7)
        Me.TabControl1.Controls.Add(Me.TabPage8)
        Me.TabControl1.Location = New System.Drawing.Point(213, 12)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(852, 548)
        Me.TabControl1.TabIndex = 1
        '
        'TabPage8
        '
        Me.TabPage8.Controls.Add(Me.cbxSelectAll)
        Me.TabPage8.Controls.Add(Me.btnDuplicateMisc)
        Me.TabPage8.Controls.Add(Me.btnDownMisc)
        Me.TabPage8.Controls.Add(Me.btnUpMisc)
        Me.TabPage8.Controls.Add(Me.btnExportMisc)
        Me.TabPage8.Controls.Add(Me.btnDeleteAllMisc)
        Me.TabPage8.Controls.Add(Me.btnImportMisc)
        Me.TabPage8.Controls.Add(Me.btnDeleteMisc)
        Me.TabPage8.Controls.Add(Me.btnAddMisc)
        Me.TabPage8.Controls.Add(Me.DataGridMisc)
        Me.TabPage8.Location = New System.Drawing.Point(4, 24)
        Me.TabPage8.Name = "TabPage8"
        Me.TabPage8.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage8.Size = New System.Drawing.Size(844, 520)
        Me.TabPage8.TabIndex = 7
        Me.TabPage8.Text = "Misc. / Spares"
        Me.TabPage8.UseVisualStyleBackColor = True
        '
        'cbxSelectAll
        '
        Me.cbxSelectAll.AutoSize = True
        Me.cbxSelectAll.Location = New System.Drawing.Point(806, 19)
        Me.cbxSelectAll.Name = "cbxSelectAll"
        Me.cbxSelectAll.Size = New System.Drawing.Size(15, 14)
        Me.cbxSelectAll.TabIndex = 64
        Me.cbxSelectAll.ThreeState = True
        Me.ToolTip1.SetToolTip(Me.cbxSelectAll, "Check to select all items")
        Me.cbxSelectAll.UseVisualStyleBackColor = True
        '
        'btnDuplicateMisc
        '
        Me.btnDuplicateMisc.Image = CType(resources.GetObject("btnDuplicateMisc.Image"), System.Drawing.Image)
        Me.btnDuplicateMisc.Location = New System.Drawing.Point(214, 8)
        Me.btnDuplicateMisc.Name = "btnDuplicateMisc"
        Me.btnDuplicateMisc.Size = New System.Drawing.Size(42, 26)
        Me.btnDuplicateMisc.TabIndex = 62
        Me.ToolTip1.SetToolTip(Me.btnDuplicateMisc, "Duplicate")
        Me.btnDuplicateMisc.UseVisualStyleBackColor = True
        '
        'btnDownMisc
        '
        Me.btnDownMisc.Image = CType(resources.GetObject("btnDownMisc.Image"), System.Drawing.Image)
        Me.btnDownMisc.Location = New System.Drawing.Point(166, 8)
        Me.btnDownMisc.Name = "btnDownMisc"
        Me.btnDownMisc.Size = New System.Drawing.Size(42, 26)
        Me.btnDownMisc.TabIndex = 61
        Me.ToolTip1.SetToolTip(Me.btnDownMisc, "Move Down")
        Me.btnDownMisc.UseVisualStyleBackColor = True
        '
        'btnUpMisc
        '
        Me.btnUpMisc.Image = CType(resources.GetObject("btnUpMisc.Image"), System.Drawing.Image)
        Me.btnUpMisc.Location = New System.Drawing.Point(118, 8)
        Me.btnUpMisc.Name = "btnUpMisc"
        Me.btnUpMisc.Size = New System.Drawing.Size(42, 26)
        Me.btnUpMisc.TabIndex = 60
        Me.ToolTip1.SetToolTip(Me.btnUpMisc, "Move Up")
        Me.btnUpMisc.UseVisualStyleBackColor = True
        '
        'btnExportMisc
        '
        Me.btnExportMisc.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnExportMisc.Image = CType(resources.GetObject("btnExportMisc.Image"), System.Drawing.Image)
        Me.btnExportMisc.Location = New System.Drawing.Point(743, 9)
        Me.btnExportMisc.Name = "btnExportMisc"
        Me.btnExportMisc.Size = New System.Drawing.Size(42, 26)
        Me.btnExportMisc.TabIndex = 59
        Me.ToolTip1.SetToolTip(Me.btnExportMisc, "Export to Xml")
        Me.btnExportMisc.UseVisualStyleBackColor = True
        '
        'btnDeleteAllMisc
        '
        Me.btnDeleteAllMisc.Image = CType(resources.GetObject("btnDeleteAllMisc.Image"), System.Drawing.Image)
        Me.btnDeleteAllMisc.Location = New System.Drawing.Point(637, 9)
        Me.btnDeleteAllMisc.Name = "btnDeleteAllMisc"
        Me.btnDeleteAllMisc.Size = New System.Drawing.Size(42, 26)
        Me.btnDeleteAllMisc.TabIndex = 58
        Me.ToolTip1.SetToolTip(Me.btnDeleteAllMisc, "Delete All")
        Me.btnDeleteAllMisc.UseVisualStyleBackColor = True
        '
        'btnImportMisc
        '
        Me.btnImportMisc.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnImportMisc.Image = CType(resources.GetObject("btnImportMisc.Image"), System.Drawing.Image)
        Me.btnImportMisc.Location = New System.Drawing.Point(695, 9)
        Me.btnImportMisc.Name = "btnImportMisc"
        Me.btnImportMisc.Size = New System.Drawing.Size(42, 26)
        Me.btnImportMisc.TabIndex = 57
        Me.ToolTip1.SetToolTip(Me.btnImportMisc, "Import from Xml")
        Me.btnImportMisc.UseVisualStyleBackColor = True
        '
        'btnDeleteMisc
        '
        Me.btnDeleteMisc.Image = CType(resources.GetObject("btnDeleteMisc.Image"), System.Drawing.Image)
        Me.btnDeleteMisc.Location = New System.Drawing.Point(55, 8)
        Me.btnDeleteMisc.Name = "btnDeleteMisc"
        Me.btnDeleteMisc.Size = New System.Drawing.Size(42, 26)
        Me.btnDeleteMisc.TabIndex = 56
        Me.ToolTip1.SetToolTip(Me.btnDeleteMisc, "Delete")
        Me.btnDeleteMisc.UseVisualStyleBackColor = True
        '
        'btnAddMisc
        '
        Me.btnAddMisc.Image = CType(resources.GetObject("btnAddMisc.Image"), System.Drawing.Image)
        Me.btnAddMisc.Location = New System.Drawing.Point(7, 8)
        Me.btnAddMisc.Name = "btnAddMisc"
        Me.btnAddMisc.Size = New System.Drawing.Size(42, 26)
        Me.btnAddMisc.TabIndex = 55
        Me.ToolTip1.SetToolTip(Me.btnAddMisc, "Add")
        Me.btnAddMisc.UseVisualStyleBackColor = True
        '
        'DataGridMisc
        '
        Me.DataGridMisc.AllowUserToAddRows = False
        Me.DataGridMisc.AllowUserToDeleteRows = False
        Me.DataGridMisc.AllowUserToResizeColumns = False
        Me.DataGridMisc.AllowUserToResizeRows = False
        Me.DataGridMisc.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.DataGridMisc.BackgroundColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle31.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle31.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle31.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        DataGridViewCellStyle31.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle31.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle31.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle31.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridMisc.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle31
        Me.DataGridMisc.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridMisc.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn11, Me.DataGridViewTextBoxColumn16, Me.Column3, Me.Column4, Me.Column5, Me.Column1, Me.DataGridViewTextBoxColumn17, Me.Column6, Me.Column2})
        Me.DataGridMisc.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.DataGridMisc.Location = New System.Drawing.Point(6, 41)
        Me.DataGridMisc.Name = "DataGridMisc"
        DataGridViewCellStyle32.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle32.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle32.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        DataGridViewCellStyle32.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle32.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle32.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle32.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridMisc.RowHeadersDefaultCellStyle = DataGridViewCellStyle32
        Me.DataGridMisc.RowHeadersVisible = False
        Me.DataGridMisc.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.DataGridMisc.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.DataGridMisc.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridMisc.ShowCellErrors = False
        Me.DataGridMisc.ShowCellToolTips = False
        Me.DataGridMisc.ShowEditingIcon = False
        Me.DataGridMisc.ShowRowErrors = False
        Me.DataGridMisc.Size = New System.Drawing.Size(835, 476)
        Me.DataGridMisc.TabIndex = 54
        '
        'DataGridViewTextBoxColumn11
        '
        Me.DataGridViewTextBoxColumn11.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn11.HeaderText = "Description"
        Me.DataGridViewTextBoxColumn11.Name = "DataGridViewTextBoxColumn11"
        '
        'DataGridViewTextBoxColumn16
        '
        Me.DataGridViewTextBoxColumn16.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DataGridViewTextBoxColumn16.HeaderText = "Part No."
        Me.DataGridViewTextBoxColumn16.Name = "DataGridViewTextBoxColumn16"
        Me.DataGridViewTextBoxColumn16.Width = 150
        '
        'Column3
        '
        Me.Column3.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.Column3.HeaderText = "Eq. Type"
        Me.Column3.Name = "Column3"
        Me.Column3.ReadOnly = True
        Me.Column3.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'Column4
        '
        Me.Column4.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.Column4.HeaderText = ""
        Me.Column4.Name = "Column4"
        Me.Column4.Text = "..."
        Me.Column4.ToolTipText = "Select eq. type"
        Me.Column4.UseColumnTextForButtonValue = True
        Me.Column4.Width = 25
        '
        'Column5
        '
        Me.Column5.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.Column5.HeaderText = "Unit"
        Me.Column5.Name = "Column5"
        Me.Column5.Width = 70
        '
        'Column1
        '
        Me.Column1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle33.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.Column1.DefaultCellStyle = DataGridViewCellStyle33
        Me.Column1.HeaderText = "Price"
        Me.Column1.Name = "Column1"
        Me.Column1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column1.Width = 45
        '
        'DataGridViewTextBoxColumn17
        '
        Me.DataGridViewTextBoxColumn17.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle34.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn17.DefaultCellStyle = DataGridViewCellStyle34
        Me.DataGridViewTextBoxColumn17.HeaderText = "Qty"
        Me.DataGridViewTextBoxColumn17.Name = "DataGridViewTextBoxColumn17"
        Me.DataGridViewTextBoxColumn17.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn17.Width = 45
        '
        'Column6
        '
        Me.Column6.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.Column6.HeaderText = "Report?"
        Me.Column6.Name = "Column6"
        Me.Column6.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Column6.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.Column6.Width = 50
        '
        'Column2
        '
        Me.Column2.HeaderText = "ColumnGuid"
        Me.Column2.Name = "Column2"
        Me.Column2.Visible = False
        '
        'MaterialCost
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(1077, 572)
        Me.Controls.Add(Me.GroupBox6)
        Me.Controls.Add(Me.GroupBox8)
        Me.Controls.Add(Me.TabControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "MaterialCost"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Materials Cost Templates"
        Me.GroupBox6.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.TabPage7.ResumeLayout(False)
        CType(Me.DataGridCustomized, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage6.ResumeLayout(False)
        CType(Me.DataGridOtherDevices, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage5.ResumeLayout(False)
        CType(Me.DataGridConduitTrunking, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage4.ResumeLayout(False)
        CType(Me.DataGridProtectiveDevices, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage3.ResumeLayout(False)
        CType(Me.DataGridDistributionCircuitUnits, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        CType(Me.DataGridFinalCircuitUnits, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage1.ResumeLayout(False)
        CType(Me.DataGridCables, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage8.ResumeLayout(False)
        Me.TabPage8.PerformLayout()
        CType(Me.DataGridMisc, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
