<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class RaCalculationNew
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle1 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RaCalculationNew))
        cbxMethod = New ComboBox()
        pnlMethodControls = New Panel()
        cbxSoilType = New ComboBox()
        lblSoilType = New Label()
        lblMethod = New Label()
        txtTotal = New TextBox()
        lblTotal = New Label()
        lblRainfall = New Label()
        cbxRainfall = New ComboBox()
        lblSoilResistivity = New Label()
        TableLayoutPanel1 = New TableLayoutPanel()
        GroupBox5 = New GroupBox()
        btnOk = New Button()
        btnCancel = New Button()
        GroupBox3 = New GroupBox()
        dgvDetails = New DataGridView()
        GroupBox4 = New GroupBox()
        lblCommonNotes = New Label()
        txtCommonNotes = New TextBox()
        lblGrandTotal = New Label()
        txtGrandTotal = New TextBox()
        SplitContainer1 = New SplitContainer()
        GroupBox1 = New GroupBox()
        gbxSoil = New GroupBox()
        cbxSoilManually = New CheckBox()
        nudSoilResistivity = New NumericUpDown()
        btnSoliResistivity = New Button()
        txtNotes = New TextBox()
        lblNotes = New Label()
        GroupBox6 = New GroupBox()
        ToolStrip1 = New ToolStrip()
        tsbAdd = New ToolStripButton()
        ToolStripSeparator2 = New ToolStripSeparator()
        tsbDelete = New ToolStripButton()
        colMethod = New DataGridViewTextBoxColumn()
        colSoil = New DataGridViewTextBoxColumn()
        colRainfall = New DataGridViewTextBoxColumn()
        colSoilResistivity = New DataGridViewTextBoxColumn()
        colResistance = New DataGridViewTextBoxColumn()
        colNotes = New DataGridViewTextBoxColumn()
        colRodEncased = New DataGridViewCheckBoxColumn()
        colRodLength = New DataGridViewTextBoxColumn()
        colRodDiameter = New DataGridViewTextBoxColumn()
        colRodsNumber = New DataGridViewTextBoxColumn()
        colRodsSpacing = New DataGridViewTextBoxColumn()
        colRodGroupFactor = New DataGridViewTextBoxColumn()
        colRodsArrangement = New DataGridViewTextBoxColumn()
        colBackfillResistivity = New DataGridViewTextBoxColumn()
        colConcreteThickness = New DataGridViewTextBoxColumn()
        colRodEncasedArrangement = New DataGridViewTextBoxColumn()
        colPlatesArea = New DataGridViewTextBoxColumn()
        colConductorType = New DataGridViewTextBoxColumn()
        colStripsArrangement = New DataGridViewTextBoxColumn()
        colStripLength = New DataGridViewTextBoxColumn()
        colStripWidth = New DataGridViewTextBoxColumn()
        colStripsRunsNumber = New DataGridViewTextBoxColumn()
        colStripsRunsSpacing = New DataGridViewTextBoxColumn()
        colStripsK = New DataGridViewTextBoxColumn()
        colStripsSpacing = New DataGridViewTextBoxColumn()
        colMeshArea = New DataGridViewTextBoxColumn()
        colMeshStripLength = New DataGridViewTextBoxColumn()
        colMeshSpacing = New DataGridViewTextBoxColumn()
        TableLayoutPanel1.SuspendLayout()
        GroupBox5.SuspendLayout()
        GroupBox3.SuspendLayout()
        CType(dgvDetails, ComponentModel.ISupportInitialize).BeginInit()
        GroupBox4.SuspendLayout()
        CType(SplitContainer1, ComponentModel.ISupportInitialize).BeginInit()
        SplitContainer1.Panel1.SuspendLayout()
        SplitContainer1.Panel2.SuspendLayout()
        SplitContainer1.SuspendLayout()
        GroupBox1.SuspendLayout()
        gbxSoil.SuspendLayout()
        CType(nudSoilResistivity, ComponentModel.ISupportInitialize).BeginInit()
        GroupBox6.SuspendLayout()
        ToolStrip1.SuspendLayout()
        SuspendLayout()
        ' 
        ' cbxMethod
        ' 
        cbxMethod.DropDownStyle = ComboBoxStyle.DropDownList
        cbxMethod.FormattingEnabled = True
        cbxMethod.Location = New Point(24, 29)
        cbxMethod.Name = "cbxMethod"
        cbxMethod.Size = New Size(262, 23)
        cbxMethod.TabIndex = 0
        ' 
        ' pnlMethodControls
        ' 
        pnlMethodControls.AutoScroll = True
        pnlMethodControls.Dock = DockStyle.Fill
        pnlMethodControls.Location = New Point(3, 19)
        pnlMethodControls.Name = "pnlMethodControls"
        pnlMethodControls.Size = New Size(698, 387)
        pnlMethodControls.TabIndex = 1
        ' 
        ' cbxSoilType
        ' 
        cbxSoilType.DropDownStyle = ComboBoxStyle.DropDownList
        cbxSoilType.FormattingEnabled = True
        cbxSoilType.Location = New Point(8, 41)
        cbxSoilType.Name = "cbxSoilType"
        cbxSoilType.Size = New Size(128, 23)
        cbxSoilType.TabIndex = 6
        ' 
        ' lblSoilType
        ' 
        lblSoilType.AutoSize = True
        lblSoilType.Location = New Point(8, 23)
        lblSoilType.Name = "lblSoilType"
        lblSoilType.Size = New Size(54, 15)
        lblSoilType.TabIndex = 7
        lblSoilType.Text = "Soil Type"
        ' 
        ' lblMethod
        ' 
        lblMethod.AutoSize = True
        lblMethod.Location = New Point(24, 11)
        lblMethod.Name = "lblMethod"
        lblMethod.Size = New Size(49, 15)
        lblMethod.TabIndex = 8
        lblMethod.Text = "Method"
        ' 
        ' txtTotal
        ' 
        txtTotal.BackColor = SystemColors.ControlLight
        txtTotal.Location = New Point(186, 305)
        txtTotal.Name = "txtTotal"
        txtTotal.ReadOnly = True
        txtTotal.Size = New Size(96, 23)
        txtTotal.TabIndex = 9
        ' 
        ' lblTotal
        ' 
        lblTotal.AutoSize = True
        lblTotal.Location = New Point(86, 309)
        lblTotal.Name = "lblTotal"
        lblTotal.Size = New Size(94, 15)
        lblTotal.TabIndex = 10
        lblTotal.Text = " Total Resistance"
        ' 
        ' lblRainfall
        ' 
        lblRainfall.AutoSize = True
        lblRainfall.Location = New Point(142, 23)
        lblRainfall.Name = "lblRainfall"
        lblRainfall.Size = New Size(46, 15)
        lblRainfall.TabIndex = 13
        lblRainfall.Text = "Rainfall"
        ' 
        ' cbxRainfall
        ' 
        cbxRainfall.DropDownStyle = ComboBoxStyle.DropDownList
        cbxRainfall.FormattingEnabled = True
        cbxRainfall.Location = New Point(142, 41)
        cbxRainfall.Name = "cbxRainfall"
        cbxRainfall.Size = New Size(128, 23)
        cbxRainfall.TabIndex = 12
        ' 
        ' lblSoilResistivity
        ' 
        lblSoilResistivity.AutoSize = True
        lblSoilResistivity.Location = New Point(32, 93)
        lblSoilResistivity.Name = "lblSoilResistivity"
        lblSoilResistivity.Size = New Size(104, 15)
        lblSoilResistivity.TabIndex = 15
        lblSoilResistivity.Text = "Soil Resistivity Ωm"
        ' 
        ' TableLayoutPanel1
        ' 
        TableLayoutPanel1.AutoScroll = True
        TableLayoutPanel1.AutoSizeMode = AutoSizeMode.GrowAndShrink
        TableLayoutPanel1.ColumnCount = 1
        TableLayoutPanel1.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100F))
        TableLayoutPanel1.Controls.Add(GroupBox5, 0, 3)
        TableLayoutPanel1.Controls.Add(GroupBox3, 0, 1)
        TableLayoutPanel1.Controls.Add(GroupBox4, 0, 2)
        TableLayoutPanel1.Controls.Add(SplitContainer1, 0, 0)
        TableLayoutPanel1.Dock = DockStyle.Fill
        TableLayoutPanel1.Location = New Point(0, 25)
        TableLayoutPanel1.Name = "TableLayoutPanel1"
        TableLayoutPanel1.RowCount = 4
        TableLayoutPanel1.RowStyles.Add(New RowStyle(SizeType.Percent, 100F))
        TableLayoutPanel1.RowStyles.Add(New RowStyle(SizeType.Absolute, 260F))
        TableLayoutPanel1.RowStyles.Add(New RowStyle(SizeType.Absolute, 90F))
        TableLayoutPanel1.RowStyles.Add(New RowStyle(SizeType.Absolute, 50F))
        TableLayoutPanel1.Size = New Size(1033, 815)
        TableLayoutPanel1.TabIndex = 16
        ' 
        ' GroupBox5
        ' 
        GroupBox5.Controls.Add(btnOk)
        GroupBox5.Controls.Add(btnCancel)
        GroupBox5.Dock = DockStyle.Fill
        GroupBox5.Location = New Point(3, 768)
        GroupBox5.Name = "GroupBox5"
        GroupBox5.Size = New Size(1027, 44)
        GroupBox5.TabIndex = 18
        GroupBox5.TabStop = False
        ' 
        ' btnOk
        ' 
        btnOk.Anchor = AnchorStyles.None
        btnOk.DialogResult = DialogResult.Cancel
        btnOk.Location = New Point(443, 14)
        btnOk.Name = "btnOk"
        btnOk.Size = New Size(67, 22)
        btnOk.TabIndex = 20
        btnOk.TabStop = False
        btnOk.Text = "OK"
        ' 
        ' btnCancel
        ' 
        btnCancel.Anchor = AnchorStyles.None
        btnCancel.DialogResult = DialogResult.Cancel
        btnCancel.Location = New Point(516, 14)
        btnCancel.Name = "btnCancel"
        btnCancel.Size = New Size(67, 22)
        btnCancel.TabIndex = 19
        btnCancel.TabStop = False
        btnCancel.Text = "Cancel"
        ' 
        ' GroupBox3
        ' 
        GroupBox3.Controls.Add(dgvDetails)
        GroupBox3.Dock = DockStyle.Fill
        GroupBox3.Location = New Point(3, 418)
        GroupBox3.Name = "GroupBox3"
        GroupBox3.Size = New Size(1027, 254)
        GroupBox3.TabIndex = 2
        GroupBox3.TabStop = False
        ' 
        ' dgvDetails
        ' 
        dgvDetails.AllowUserToAddRows = False
        dgvDetails.AllowUserToDeleteRows = False
        DataGridViewCellStyle1.Alignment = DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = SystemColors.Control
        DataGridViewCellStyle1.Font = New Font("Segoe UI", 9F)
        DataGridViewCellStyle1.ForeColor = SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = DataGridViewTriState.True
        dgvDetails.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        dgvDetails.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize
        dgvDetails.Columns.AddRange(New DataGridViewColumn() {colMethod, colSoil, colRainfall, colSoilResistivity, colResistance, colNotes, colRodEncased, colRodLength, colRodDiameter, colRodsNumber, colRodsSpacing, colRodGroupFactor, colRodsArrangement, colBackfillResistivity, colConcreteThickness, colRodEncasedArrangement, colPlatesArea, colConductorType, colStripsArrangement, colStripLength, colStripWidth, colStripsRunsNumber, colStripsRunsSpacing, colStripsK, colStripsSpacing, colMeshArea, colMeshStripLength, colMeshSpacing})
        DataGridViewCellStyle2.Alignment = DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = SystemColors.Window
        DataGridViewCellStyle2.Font = New Font("Segoe UI", 9F)
        DataGridViewCellStyle2.ForeColor = SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = DataGridViewTriState.False
        dgvDetails.DefaultCellStyle = DataGridViewCellStyle2
        dgvDetails.Dock = DockStyle.Fill
        dgvDetails.Location = New Point(3, 19)
        dgvDetails.MultiSelect = False
        dgvDetails.Name = "dgvDetails"
        dgvDetails.ReadOnly = True
        dgvDetails.Size = New Size(1021, 232)
        dgvDetails.TabIndex = 3
        ' 
        ' GroupBox4
        ' 
        GroupBox4.Controls.Add(lblCommonNotes)
        GroupBox4.Controls.Add(txtCommonNotes)
        GroupBox4.Controls.Add(lblGrandTotal)
        GroupBox4.Controls.Add(txtGrandTotal)
        GroupBox4.Dock = DockStyle.Fill
        GroupBox4.Location = New Point(3, 678)
        GroupBox4.Name = "GroupBox4"
        GroupBox4.Size = New Size(1027, 84)
        GroupBox4.TabIndex = 17
        GroupBox4.TabStop = False
        ' 
        ' lblCommonNotes
        ' 
        lblCommonNotes.Location = New Point(576, 19)
        lblCommonNotes.Name = "lblCommonNotes"
        lblCommonNotes.Size = New Size(83, 36)
        lblCommonNotes.TabIndex = 18
        lblCommonNotes.Text = "Notes for the whole setup"
        lblCommonNotes.TextAlign = ContentAlignment.TopRight
        ' 
        ' txtCommonNotes
        ' 
        txtCommonNotes.Location = New Point(665, 16)
        txtCommonNotes.Multiline = True
        txtCommonNotes.Name = "txtCommonNotes"
        txtCommonNotes.Size = New Size(353, 67)
        txtCommonNotes.TabIndex = 17
        ' 
        ' lblGrandTotal
        ' 
        lblGrandTotal.AutoSize = True
        lblGrandTotal.Location = New Point(282, 19)
        lblGrandTotal.Name = "lblGrandTotal"
        lblGrandTotal.Size = New Size(156, 15)
        lblGrandTotal.TabIndex = 1
        lblGrandTotal.Text = "Total Resistance for all items"
        ' 
        ' txtGrandTotal
        ' 
        txtGrandTotal.BackColor = SystemColors.ControlLight
        txtGrandTotal.Location = New Point(444, 16)
        txtGrandTotal.Name = "txtGrandTotal"
        txtGrandTotal.ReadOnly = True
        txtGrandTotal.Size = New Size(100, 23)
        txtGrandTotal.TabIndex = 0
        ' 
        ' SplitContainer1
        ' 
        SplitContainer1.Dock = DockStyle.Fill
        SplitContainer1.Location = New Point(3, 3)
        SplitContainer1.Name = "SplitContainer1"
        ' 
        ' SplitContainer1.Panel1
        ' 
        SplitContainer1.Panel1.Controls.Add(GroupBox1)
        ' 
        ' SplitContainer1.Panel2
        ' 
        SplitContainer1.Panel2.Controls.Add(GroupBox6)
        SplitContainer1.Size = New Size(1027, 409)
        SplitContainer1.SplitterDistance = 319
        SplitContainer1.TabIndex = 19
        ' 
        ' GroupBox1
        ' 
        GroupBox1.Controls.Add(gbxSoil)
        GroupBox1.Controls.Add(txtNotes)
        GroupBox1.Controls.Add(lblNotes)
        GroupBox1.Controls.Add(txtTotal)
        GroupBox1.Controls.Add(lblTotal)
        GroupBox1.Controls.Add(lblMethod)
        GroupBox1.Controls.Add(cbxMethod)
        GroupBox1.Dock = DockStyle.Fill
        GroupBox1.Location = New Point(0, 0)
        GroupBox1.Name = "GroupBox1"
        GroupBox1.Size = New Size(319, 409)
        GroupBox1.TabIndex = 0
        GroupBox1.TabStop = False
        ' 
        ' gbxSoil
        ' 
        gbxSoil.Controls.Add(lblSoilResistivity)
        gbxSoil.Controls.Add(cbxSoilManually)
        gbxSoil.Controls.Add(cbxRainfall)
        gbxSoil.Controls.Add(nudSoilResistivity)
        gbxSoil.Controls.Add(lblSoilType)
        gbxSoil.Controls.Add(lblRainfall)
        gbxSoil.Controls.Add(btnSoliResistivity)
        gbxSoil.Controls.Add(cbxSoilType)
        gbxSoil.Location = New Point(15, 58)
        gbxSoil.Name = "gbxSoil"
        gbxSoil.Size = New Size(285, 128)
        gbxSoil.TabIndex = 21
        gbxSoil.TabStop = False
        gbxSoil.Text = "Soil Resistivity"
        ' 
        ' cbxSoilManually
        ' 
        cbxSoilManually.AutoSize = True
        cbxSoilManually.Location = New Point(142, 70)
        cbxSoilManually.Name = "cbxSoilManually"
        cbxSoilManually.Size = New Size(105, 19)
        cbxSoilManually.TabIndex = 20
        cbxSoilManually.Text = "Enter Manually"
        cbxSoilManually.UseVisualStyleBackColor = True
        ' 
        ' nudSoilResistivity
        ' 
        nudSoilResistivity.DecimalPlaces = 1
        nudSoilResistivity.Enabled = False
        nudSoilResistivity.Increment = New Decimal(New Integer() {10, 0, 0, 0})
        nudSoilResistivity.Location = New Point(142, 89)
        nudSoilResistivity.Name = "nudSoilResistivity"
        nudSoilResistivity.Size = New Size(90, 23)
        nudSoilResistivity.TabIndex = 19
        nudSoilResistivity.TextAlign = HorizontalAlignment.Right
        ' 
        ' btnSoliResistivity
        ' 
        btnSoliResistivity.Enabled = False
        btnSoliResistivity.Location = New Point(232, 89)
        btnSoliResistivity.Name = "btnSoliResistivity"
        btnSoliResistivity.Size = New Size(38, 23)
        btnSoliResistivity.TabIndex = 18
        btnSoliResistivity.Text = "..."
        btnSoliResistivity.UseVisualStyleBackColor = True
        ' 
        ' txtNotes
        ' 
        txtNotes.Location = New Point(24, 207)
        txtNotes.Multiline = True
        txtNotes.Name = "txtNotes"
        txtNotes.Size = New Size(258, 67)
        txtNotes.TabIndex = 16
        ' 
        ' lblNotes
        ' 
        lblNotes.AutoSize = True
        lblNotes.Location = New Point(27, 189)
        lblNotes.Name = "lblNotes"
        lblNotes.Size = New Size(38, 15)
        lblNotes.TabIndex = 17
        lblNotes.Text = "Notes"
        ' 
        ' GroupBox6
        ' 
        GroupBox6.Controls.Add(pnlMethodControls)
        GroupBox6.Dock = DockStyle.Fill
        GroupBox6.Location = New Point(0, 0)
        GroupBox6.Name = "GroupBox6"
        GroupBox6.Size = New Size(704, 409)
        GroupBox6.TabIndex = 19
        GroupBox6.TabStop = False
        ' 
        ' ToolStrip1
        ' 
        ToolStrip1.Items.AddRange(New ToolStripItem() {tsbAdd, ToolStripSeparator2, tsbDelete})
        ToolStrip1.Location = New Point(0, 0)
        ToolStrip1.Name = "ToolStrip1"
        ToolStrip1.Size = New Size(1033, 25)
        ToolStrip1.TabIndex = 17
        ToolStrip1.Text = "ToolStrip1"
        ' 
        ' tsbAdd
        ' 
        tsbAdd.DisplayStyle = ToolStripItemDisplayStyle.Image
        tsbAdd.Image = CType(resources.GetObject("tsbAdd.Image"), Image)
        tsbAdd.ImageTransparentColor = Color.Magenta
        tsbAdd.Name = "tsbAdd"
        tsbAdd.Size = New Size(23, 22)
        tsbAdd.Text = "Add"
        ' 
        ' ToolStripSeparator2
        ' 
        ToolStripSeparator2.Name = "ToolStripSeparator2"
        ToolStripSeparator2.Size = New Size(6, 25)
        ' 
        ' tsbDelete
        ' 
        tsbDelete.DisplayStyle = ToolStripItemDisplayStyle.Image
        tsbDelete.Image = CType(resources.GetObject("tsbDelete.Image"), Image)
        tsbDelete.ImageTransparentColor = Color.Magenta
        tsbDelete.Name = "tsbDelete"
        tsbDelete.Size = New Size(23, 22)
        tsbDelete.Text = "Delete"
        ' 
        ' colMethod
        ' 
        colMethod.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
        colMethod.Frozen = True
        colMethod.HeaderText = "Method"
        colMethod.Name = "colMethod"
        colMethod.ReadOnly = True
        colMethod.Resizable = DataGridViewTriState.False
        colMethod.SortMode = DataGridViewColumnSortMode.NotSortable
        ' 
        ' colSoil
        ' 
        colSoil.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
        colSoil.Frozen = True
        colSoil.HeaderText = "Soil"
        colSoil.Name = "colSoil"
        colSoil.ReadOnly = True
        colSoil.Resizable = DataGridViewTriState.False
        colSoil.SortMode = DataGridViewColumnSortMode.NotSortable
        ' 
        ' colRainfall
        ' 
        colRainfall.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
        colRainfall.Frozen = True
        colRainfall.HeaderText = "Rainfall"
        colRainfall.Name = "colRainfall"
        colRainfall.ReadOnly = True
        colRainfall.Resizable = DataGridViewTriState.False
        colRainfall.SortMode = DataGridViewColumnSortMode.NotSortable
        ' 
        ' colSoilResistivity
        ' 
        colSoilResistivity.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
        colSoilResistivity.Frozen = True
        colSoilResistivity.HeaderText = "Soil Resistivity"
        colSoilResistivity.Name = "colSoilResistivity"
        colSoilResistivity.ReadOnly = True
        colSoilResistivity.Resizable = DataGridViewTriState.False
        colSoilResistivity.SortMode = DataGridViewColumnSortMode.NotSortable
        ' 
        ' colResistance
        ' 
        colResistance.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
        colResistance.Frozen = True
        colResistance.HeaderText = "Resistance"
        colResistance.Name = "colResistance"
        colResistance.ReadOnly = True
        colResistance.Resizable = DataGridViewTriState.False
        colResistance.SortMode = DataGridViewColumnSortMode.NotSortable
        ' 
        ' colNotes
        ' 
        colNotes.HeaderText = "Notes"
        colNotes.Name = "colNotes"
        colNotes.ReadOnly = True
        colNotes.Resizable = DataGridViewTriState.False
        colNotes.SortMode = DataGridViewColumnSortMode.NotSortable
        colNotes.Visible = False
        ' 
        ' colRodEncased
        ' 
        colRodEncased.HeaderText = "Rods Encased"
        colRodEncased.Name = "colRodEncased"
        colRodEncased.ReadOnly = True
        colRodEncased.Resizable = DataGridViewTriState.False
        ' 
        ' colRodLength
        ' 
        colRodLength.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
        colRodLength.HeaderText = "Rod Length"
        colRodLength.Name = "colRodLength"
        colRodLength.ReadOnly = True
        colRodLength.Resizable = DataGridViewTriState.False
        colRodLength.SortMode = DataGridViewColumnSortMode.NotSortable
        ' 
        ' colRodDiameter
        ' 
        colRodDiameter.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
        colRodDiameter.HeaderText = "Rod Diameter"
        colRodDiameter.Name = "colRodDiameter"
        colRodDiameter.ReadOnly = True
        colRodDiameter.Resizable = DataGridViewTriState.False
        colRodDiameter.SortMode = DataGridViewColumnSortMode.NotSortable
        ' 
        ' colRodsNumber
        ' 
        colRodsNumber.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
        colRodsNumber.HeaderText = "Rods Number"
        colRodsNumber.Name = "colRodsNumber"
        colRodsNumber.ReadOnly = True
        colRodsNumber.Resizable = DataGridViewTriState.False
        colRodsNumber.SortMode = DataGridViewColumnSortMode.NotSortable
        ' 
        ' colRodsSpacing
        ' 
        colRodsSpacing.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
        colRodsSpacing.HeaderText = "Rods Spacing"
        colRodsSpacing.Name = "colRodsSpacing"
        colRodsSpacing.ReadOnly = True
        colRodsSpacing.Resizable = DataGridViewTriState.False
        colRodsSpacing.SortMode = DataGridViewColumnSortMode.NotSortable
        ' 
        ' colRodGroupFactor
        ' 
        colRodGroupFactor.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
        colRodGroupFactor.HeaderText = "Rod Group Factor"
        colRodGroupFactor.Name = "colRodGroupFactor"
        colRodGroupFactor.ReadOnly = True
        colRodGroupFactor.Resizable = DataGridViewTriState.False
        colRodGroupFactor.SortMode = DataGridViewColumnSortMode.NotSortable
        colRodGroupFactor.Visible = False
        ' 
        ' colRodsArrangement
        ' 
        colRodsArrangement.HeaderText = "Rods Arrangement"
        colRodsArrangement.Name = "colRodsArrangement"
        colRodsArrangement.ReadOnly = True
        colRodsArrangement.Resizable = DataGridViewTriState.False
        colRodsArrangement.SortMode = DataGridViewColumnSortMode.NotSortable
        ' 
        ' colBackfillResistivity
        ' 
        colBackfillResistivity.HeaderText = "Rods Backfill Resistivity"
        colBackfillResistivity.Name = "colBackfillResistivity"
        colBackfillResistivity.ReadOnly = True
        colBackfillResistivity.Resizable = DataGridViewTriState.False
        colBackfillResistivity.SortMode = DataGridViewColumnSortMode.NotSortable
        ' 
        ' colConcreteThickness
        ' 
        colConcreteThickness.HeaderText = "Rods Concrete Thickness"
        colConcreteThickness.Name = "colConcreteThickness"
        colConcreteThickness.ReadOnly = True
        colConcreteThickness.Resizable = DataGridViewTriState.False
        colConcreteThickness.SortMode = DataGridViewColumnSortMode.NotSortable
        ' 
        ' colRodEncasedArrangement
        ' 
        colRodEncasedArrangement.HeaderText = "Rods Encased Arrangement"
        colRodEncasedArrangement.Name = "colRodEncasedArrangement"
        colRodEncasedArrangement.ReadOnly = True
        colRodEncasedArrangement.Resizable = DataGridViewTriState.False
        colRodEncasedArrangement.SortMode = DataGridViewColumnSortMode.NotSortable
        ' 
        ' colPlatesArea
        ' 
        colPlatesArea.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
        colPlatesArea.HeaderText = "Plates Area"
        colPlatesArea.Name = "colPlatesArea"
        colPlatesArea.ReadOnly = True
        colPlatesArea.Resizable = DataGridViewTriState.False
        colPlatesArea.SortMode = DataGridViewColumnSortMode.NotSortable
        ' 
        ' colConductorType
        ' 
        colConductorType.HeaderText = "Conductor Type"
        colConductorType.Name = "colConductorType"
        colConductorType.ReadOnly = True
        colConductorType.Resizable = DataGridViewTriState.False
        colConductorType.SortMode = DataGridViewColumnSortMode.NotSortable
        ' 
        ' colStripsArrangement
        ' 
        colStripsArrangement.HeaderText = "Strips Arrangement"
        colStripsArrangement.Name = "colStripsArrangement"
        colStripsArrangement.ReadOnly = True
        colStripsArrangement.Resizable = DataGridViewTriState.False
        colStripsArrangement.SortMode = DataGridViewColumnSortMode.NotSortable
        ' 
        ' colStripLength
        ' 
        colStripLength.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
        colStripLength.HeaderText = "Strip Length"
        colStripLength.Name = "colStripLength"
        colStripLength.ReadOnly = True
        colStripLength.Resizable = DataGridViewTriState.False
        colStripLength.SortMode = DataGridViewColumnSortMode.NotSortable
        ' 
        ' colStripWidth
        ' 
        colStripWidth.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
        colStripWidth.HeaderText = "Strip Width"
        colStripWidth.Name = "colStripWidth"
        colStripWidth.ReadOnly = True
        colStripWidth.Resizable = DataGridViewTriState.False
        colStripWidth.SortMode = DataGridViewColumnSortMode.NotSortable
        ' 
        ' colStripsRunsNumber
        ' 
        colStripsRunsNumber.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
        colStripsRunsNumber.HeaderText = "Strips Runs Number"
        colStripsRunsNumber.Name = "colStripsRunsNumber"
        colStripsRunsNumber.ReadOnly = True
        colStripsRunsNumber.Resizable = DataGridViewTriState.False
        colStripsRunsNumber.SortMode = DataGridViewColumnSortMode.NotSortable
        ' 
        ' colStripsRunsSpacing
        ' 
        colStripsRunsSpacing.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
        colStripsRunsSpacing.HeaderText = "Strips Runs Spacing"
        colStripsRunsSpacing.Name = "colStripsRunsSpacing"
        colStripsRunsSpacing.ReadOnly = True
        colStripsRunsSpacing.Resizable = DataGridViewTriState.False
        colStripsRunsSpacing.SortMode = DataGridViewColumnSortMode.NotSortable
        ' 
        ' colStripsK
        ' 
        colStripsK.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
        colStripsK.HeaderText = "Strips K"
        colStripsK.Name = "colStripsK"
        colStripsK.ReadOnly = True
        colStripsK.Resizable = DataGridViewTriState.False
        colStripsK.SortMode = DataGridViewColumnSortMode.NotSortable
        ' 
        ' colStripsSpacing
        ' 
        colStripsSpacing.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
        colStripsSpacing.HeaderText = "Strips Spacing"
        colStripsSpacing.Name = "colStripsSpacing"
        colStripsSpacing.ReadOnly = True
        colStripsSpacing.Resizable = DataGridViewTriState.False
        colStripsSpacing.SortMode = DataGridViewColumnSortMode.NotSortable
        ' 
        ' colMeshArea
        ' 
        colMeshArea.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
        colMeshArea.HeaderText = "Mesh Area"
        colMeshArea.Name = "colMeshArea"
        colMeshArea.ReadOnly = True
        colMeshArea.Resizable = DataGridViewTriState.False
        colMeshArea.SortMode = DataGridViewColumnSortMode.NotSortable
        ' 
        ' colMeshStripLength
        ' 
        colMeshStripLength.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
        colMeshStripLength.HeaderText = "Mesh Strip Length"
        colMeshStripLength.Name = "colMeshStripLength"
        colMeshStripLength.ReadOnly = True
        colMeshStripLength.Resizable = DataGridViewTriState.False
        colMeshStripLength.SortMode = DataGridViewColumnSortMode.NotSortable
        ' 
        ' colMeshSpacing
        ' 
        colMeshSpacing.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
        colMeshSpacing.HeaderText = "Mesh Spacing"
        colMeshSpacing.Name = "colMeshSpacing"
        colMeshSpacing.ReadOnly = True
        colMeshSpacing.Resizable = DataGridViewTriState.False
        colMeshSpacing.SortMode = DataGridViewColumnSortMode.NotSortable
        ' 
        ' RaCalculationNew
        ' 
        AutoScaleDimensions = New SizeF(7F, 15F)
        AutoScaleMode = AutoScaleMode.Font
        AutoScroll = True
        ClientSize = New Size(1033, 840)
        Controls.Add(TableLayoutPanel1)
        Controls.Add(ToolStrip1)
        Icon = CType(resources.GetObject("$this.Icon"), Icon)
        Name = "RaCalculationNew"
        Text = "Electrode Resistance Calculator"
        TableLayoutPanel1.ResumeLayout(False)
        GroupBox5.ResumeLayout(False)
        GroupBox3.ResumeLayout(False)
        CType(dgvDetails, ComponentModel.ISupportInitialize).EndInit()
        GroupBox4.ResumeLayout(False)
        GroupBox4.PerformLayout()
        SplitContainer1.Panel1.ResumeLayout(False)
        SplitContainer1.Panel2.ResumeLayout(False)
        CType(SplitContainer1, ComponentModel.ISupportInitialize).EndInit()
        SplitContainer1.ResumeLayout(False)
        GroupBox1.ResumeLayout(False)
        GroupBox1.PerformLayout()
        gbxSoil.ResumeLayout(False)
        gbxSoil.PerformLayout()
        CType(nudSoilResistivity, ComponentModel.ISupportInitialize).EndInit()
        GroupBox6.ResumeLayout(False)
        ToolStrip1.ResumeLayout(False)
        ToolStrip1.PerformLayout()
        ResumeLayout(False)
        PerformLayout()
    End Sub

    Friend WithEvents cbxMethod As ComboBox
    Friend WithEvents pnlMethodControls As Panel
    Friend WithEvents cbxSoilType As ComboBox
    Friend WithEvents lblSoilType As Label
    Friend WithEvents lblMethod As Label
    Friend WithEvents txtTotal As TextBox
    Friend WithEvents lblTotal As Label
    Friend WithEvents lblRainfall As Label
    Friend WithEvents cbxRainfall As ComboBox
    Friend WithEvents lblSoilResistivity As Label
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents txtNotes As TextBox
    Friend WithEvents lblNotes As Label
    Friend WithEvents GroupBox4 As GroupBox
    Friend WithEvents lblGrandTotal As Label
    Friend WithEvents txtGrandTotal As TextBox
    Friend WithEvents GroupBox5 As GroupBox
    Friend WithEvents btnOk As Button
    Friend WithEvents btnCancel As Button
    Friend WithEvents btnSoliResistivity As Button
    Friend WithEvents lblCommonNotes As Label
    Friend WithEvents txtCommonNotes As TextBox
    Friend WithEvents nudSoilResistivity As NumericUpDown
    Friend WithEvents cbxSoilManually As CheckBox
    Friend WithEvents GroupBox6 As GroupBox
    Friend WithEvents GroupBox3 As GroupBox
    Friend WithEvents dgvDetails As DataGridView
    Friend WithEvents SplitContainer1 As SplitContainer
    Friend WithEvents ToolStrip1 As ToolStrip
    Friend WithEvents tsbAdd As ToolStripButton
    Friend WithEvents tsbDelete As ToolStripButton
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
    Friend WithEvents gbxSoil As GroupBox
    Friend WithEvents colMethod As DataGridViewTextBoxColumn
    Friend WithEvents colSoil As DataGridViewTextBoxColumn
    Friend WithEvents colRainfall As DataGridViewTextBoxColumn
    Friend WithEvents colSoilResistivity As DataGridViewTextBoxColumn
    Friend WithEvents colResistance As DataGridViewTextBoxColumn
    Friend WithEvents colNotes As DataGridViewTextBoxColumn
    Friend WithEvents colRodEncased As DataGridViewCheckBoxColumn
    Friend WithEvents colRodLength As DataGridViewTextBoxColumn
    Friend WithEvents colRodDiameter As DataGridViewTextBoxColumn
    Friend WithEvents colRodsNumber As DataGridViewTextBoxColumn
    Friend WithEvents colRodsSpacing As DataGridViewTextBoxColumn
    Friend WithEvents colRodGroupFactor As DataGridViewTextBoxColumn
    Friend WithEvents colRodsArrangement As DataGridViewTextBoxColumn
    Friend WithEvents colBackfillResistivity As DataGridViewTextBoxColumn
    Friend WithEvents colConcreteThickness As DataGridViewTextBoxColumn
    Friend WithEvents colRodEncasedArrangement As DataGridViewTextBoxColumn
    Friend WithEvents colPlatesArea As DataGridViewTextBoxColumn
    Friend WithEvents colConductorType As DataGridViewTextBoxColumn
    Friend WithEvents colStripsArrangement As DataGridViewTextBoxColumn
    Friend WithEvents colStripLength As DataGridViewTextBoxColumn
    Friend WithEvents colStripWidth As DataGridViewTextBoxColumn
    Friend WithEvents colStripsRunsNumber As DataGridViewTextBoxColumn
    Friend WithEvents colStripsRunsSpacing As DataGridViewTextBoxColumn
    Friend WithEvents colStripsK As DataGridViewTextBoxColumn
    Friend WithEvents colStripsSpacing As DataGridViewTextBoxColumn
    Friend WithEvents colMeshArea As DataGridViewTextBoxColumn
    Friend WithEvents colMeshStripLength As DataGridViewTextBoxColumn
    Friend WithEvents colMeshSpacing As DataGridViewTextBoxColumn
End Class
