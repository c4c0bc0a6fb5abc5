<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DB_SelectionForReport
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DB_SelectionForReport))
        Me.ToolStripReportTree = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButtonSelectAll = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripContainer1 = New System.Windows.Forms.ToolStripContainer()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.CheckedListBoxBoards = New System.Windows.Forms.CheckedListBox()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.CheckedListBoxSchematicPages = New System.Windows.Forms.CheckedListBox()
        Me.TabPageCircuits = New System.Windows.Forms.TabPage()
        Me.ToolStripContainer2 = New System.Windows.Forms.ToolStripContainer()
        Me.DataGridViewCircuits = New System.Windows.Forms.DataGridView()
        Me.NameCircuit = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColumnCheck = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.CircuitCircuit = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FromCircuit = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColumnCableID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CheckSelectedToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UncheckSelectedToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.CheckOnlyTheCircuitSelectedInTheModelToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.CheckOnlyCircuitsWithCriticalWarningToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CheckOnlyCircuitsWithSelectivityWarningsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripDropDownButton1 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.AllBoardsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SwitchboardsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DistributionBoardsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton3 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButtonDBCircuits = New System.Windows.Forms.ToolStripButton()
        Me.TabPageBillofQuantities = New System.Windows.Forms.TabPage()
        Me.CheckBoxBoQMisc = New System.Windows.Forms.CheckBox()
        Me.CheckBoxBoQCountByPage = New System.Windows.Forms.CheckBox()
        Me.CheckBoxBoQSources = New System.Windows.Forms.CheckBox()
        Me.CheckBoxBoQSingleCorePerPhase = New System.Windows.Forms.CheckBox()
        Me.CheckBoxBoQOther = New System.Windows.Forms.CheckBox()
        Me.CheckBoxBoQUserDefined = New System.Windows.Forms.CheckBox()
        Me.CheckBoxBoQCircuitInstallationEquipment = New System.Windows.Forms.CheckBox()
        Me.CheckBoxBoQProtectiveDevices = New System.Windows.Forms.CheckBox()
        Me.CheckBoxBoQCablesBusbar = New System.Windows.Forms.CheckBox()
        Me.CheckBoxBoQBoardsConnections = New System.Windows.Forms.CheckBox()
        Me.CheckBoxBoQFinal = New System.Windows.Forms.CheckBox()
        Me.TabPageGeneralOptions = New System.Windows.Forms.TabPage()
        Me.CheckBoxExcludeLengthFromCalcReport = New System.Windows.Forms.CheckBox()
        Me.CheckBoxExcludeSpareSelectivity = New System.Windows.Forms.CheckBox()
        Me.CheckBoxExcludeAdditionalNotesInCableSchedules = New System.Windows.Forms.CheckBox()
        Me.CheckBoxExcBTSectionsFromCableSchedules = New System.Windows.Forms.CheckBox()
        Me.CheckBoxExcludeInactive = New System.Windows.Forms.CheckBox()
        Me.CheckBoxExcludeExisting = New System.Windows.Forms.CheckBox()
        Me.CheckBoxExcludeLengthFromCircuitSchedules = New System.Windows.Forms.CheckBox()
        Me.CheckBoxUseWaterMark = New System.Windows.Forms.CheckBox()
        Me.CheckBoxHideFoorer = New System.Windows.Forms.CheckBox()
        Me.CheckBoxShowTopFrame = New System.Windows.Forms.CheckBox()
        Me.CheckBoxExcludeCriticalWarnings = New System.Windows.Forms.CheckBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.LabelOpacity = New System.Windows.Forms.Label()
        Me.TextBoxWaterMark = New ElectricalOMCommon.TextBoxEx()
        Me.TrackBar1 = New System.Windows.Forms.TrackBar()
        Me.ButtonWaterMarkColour = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewCheckBoxColumn1 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CheckBoxExtraDocPerPage = New System.Windows.Forms.CheckBox()
        Me.ToolStripReportTree.SuspendLayout()
        Me.ToolStripContainer1.ContentPanel.SuspendLayout()
        Me.ToolStripContainer1.TopToolStripPanel.SuspendLayout()
        Me.ToolStripContainer1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPageCircuits.SuspendLayout()
        Me.ToolStripContainer2.ContentPanel.SuspendLayout()
        Me.ToolStripContainer2.TopToolStripPanel.SuspendLayout()
        Me.ToolStripContainer2.SuspendLayout()
        CType(Me.DataGridViewCircuits, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.TabPageBillofQuantities.SuspendLayout()
        Me.TabPageGeneralOptions.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.TrackBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolStripReportTree
        '
        Me.ToolStripReportTree.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStripReportTree.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStripReportTree.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButtonSelectAll, Me.ToolStripSeparator3, Me.ToolStripButton1})
        Me.ToolStripReportTree.Location = New System.Drawing.Point(0, 0)
        Me.ToolStripReportTree.Name = "ToolStripReportTree"
        Me.ToolStripReportTree.Size = New System.Drawing.Size(784, 25)
        Me.ToolStripReportTree.Stretch = True
        Me.ToolStripReportTree.TabIndex = 1
        '
        'ToolStripButtonSelectAll
        '
        Me.ToolStripButtonSelectAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButtonSelectAll.Image = CType(resources.GetObject("ToolStripButtonSelectAll.Image"), System.Drawing.Image)
        Me.ToolStripButtonSelectAll.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonSelectAll.Name = "ToolStripButtonSelectAll"
        Me.ToolStripButtonSelectAll.Size = New System.Drawing.Size(61, 22)
        Me.ToolStripButtonSelectAll.Text = "Check All"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton1.Image = CType(resources.GetObject("ToolStripButton1.Image"), System.Drawing.Image)
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(74, 22)
        Me.ToolStripButton1.Text = "Uncheck All"
        '
        'ToolStripContainer1
        '
        '
        'ToolStripContainer1.ContentPanel
        '
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.TabControl1)
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.Button2)
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.OK_Button)
        Me.ToolStripContainer1.ContentPanel.Size = New System.Drawing.Size(784, 536)
        Me.ToolStripContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ToolStripContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStripContainer1.Name = "ToolStripContainer1"
        Me.ToolStripContainer1.Size = New System.Drawing.Size(784, 561)
        Me.ToolStripContainer1.TabIndex = 2
        Me.ToolStripContainer1.Text = "ToolStripContainer1"
        '
        'ToolStripContainer1.TopToolStripPanel
        '
        Me.ToolStripContainer1.TopToolStripPanel.Controls.Add(Me.ToolStripReportTree)
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPageCircuits)
        Me.TabControl1.Controls.Add(Me.TabPageBillofQuantities)
        Me.TabControl1.Controls.Add(Me.TabPageGeneralOptions)
        Me.TabControl1.Location = New System.Drawing.Point(13, 13)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(759, 485)
        Me.TabControl1.TabIndex = 3
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.CheckedListBoxBoards)
        Me.TabPage1.Location = New System.Drawing.Point(4, 24)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(751, 457)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Boards"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'CheckedListBoxBoards
        '
        Me.CheckedListBoxBoards.CheckOnClick = True
        Me.CheckedListBoxBoards.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CheckedListBoxBoards.FormattingEnabled = True
        Me.CheckedListBoxBoards.Location = New System.Drawing.Point(3, 3)
        Me.CheckedListBoxBoards.Name = "CheckedListBoxBoards"
        Me.CheckedListBoxBoards.Size = New System.Drawing.Size(745, 451)
        Me.CheckedListBoxBoards.TabIndex = 0
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.CheckedListBoxSchematicPages)
        Me.TabPage2.Location = New System.Drawing.Point(4, 24)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(751, 457)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Schematic pages"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'CheckedListBoxSchematicPages
        '
        Me.CheckedListBoxSchematicPages.CheckOnClick = True
        Me.CheckedListBoxSchematicPages.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CheckedListBoxSchematicPages.FormattingEnabled = True
        Me.CheckedListBoxSchematicPages.Location = New System.Drawing.Point(3, 3)
        Me.CheckedListBoxSchematicPages.Name = "CheckedListBoxSchematicPages"
        Me.CheckedListBoxSchematicPages.Size = New System.Drawing.Size(745, 451)
        Me.CheckedListBoxSchematicPages.TabIndex = 1
        '
        'TabPageCircuits
        '
        Me.TabPageCircuits.Controls.Add(Me.ToolStripContainer2)
        Me.TabPageCircuits.Location = New System.Drawing.Point(4, 24)
        Me.TabPageCircuits.Name = "TabPageCircuits"
        Me.TabPageCircuits.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageCircuits.Size = New System.Drawing.Size(751, 457)
        Me.TabPageCircuits.TabIndex = 3
        Me.TabPageCircuits.Text = "Individual Circuits"
        Me.TabPageCircuits.UseVisualStyleBackColor = True
        '
        'ToolStripContainer2
        '
        '
        'ToolStripContainer2.ContentPanel
        '
        Me.ToolStripContainer2.ContentPanel.Controls.Add(Me.DataGridViewCircuits)
        Me.ToolStripContainer2.ContentPanel.Size = New System.Drawing.Size(745, 426)
        Me.ToolStripContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ToolStripContainer2.Location = New System.Drawing.Point(3, 3)
        Me.ToolStripContainer2.Name = "ToolStripContainer2"
        Me.ToolStripContainer2.Size = New System.Drawing.Size(745, 451)
        Me.ToolStripContainer2.TabIndex = 1
        Me.ToolStripContainer2.Text = "ToolStripContainer2"
        '
        'ToolStripContainer2.TopToolStripPanel
        '
        Me.ToolStripContainer2.TopToolStripPanel.Controls.Add(Me.ToolStrip1)
        '
        'DataGridViewCircuits
        '
        Me.DataGridViewCircuits.AllowUserToAddRows = False
        Me.DataGridViewCircuits.AllowUserToDeleteRows = False
        Me.DataGridViewCircuits.AllowUserToResizeColumns = False
        Me.DataGridViewCircuits.AllowUserToResizeRows = False
        Me.DataGridViewCircuits.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.DataGridViewCircuits.BackgroundColor = System.Drawing.Color.White
        Me.DataGridViewCircuits.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridViewCircuits.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.NameCircuit, Me.ColumnCheck, Me.CircuitCircuit, Me.FromCircuit, Me.ColumnCableID})
        Me.DataGridViewCircuits.ContextMenuStrip = Me.ContextMenuStrip1
        Me.DataGridViewCircuits.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridViewCircuits.Location = New System.Drawing.Point(0, 0)
        Me.DataGridViewCircuits.Name = "DataGridViewCircuits"
        Me.DataGridViewCircuits.RowHeadersVisible = False
        Me.DataGridViewCircuits.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridViewCircuits.Size = New System.Drawing.Size(745, 426)
        Me.DataGridViewCircuits.TabIndex = 0
        '
        'NameCircuit
        '
        Me.NameCircuit.HeaderText = "Name"
        Me.NameCircuit.Name = "NameCircuit"
        Me.NameCircuit.ReadOnly = True
        Me.NameCircuit.Visible = False
        '
        'ColumnCheck
        '
        Me.ColumnCheck.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.ColumnCheck.FillWeight = 101.5228!
        Me.ColumnCheck.HeaderText = "Select"
        Me.ColumnCheck.Name = "ColumnCheck"
        Me.ColumnCheck.Width = 45
        '
        'CircuitCircuit
        '
        Me.CircuitCircuit.FillWeight = 99.49239!
        Me.CircuitCircuit.HeaderText = "Circuit Description"
        Me.CircuitCircuit.Name = "CircuitCircuit"
        Me.CircuitCircuit.ReadOnly = True
        '
        'FromCircuit
        '
        Me.FromCircuit.FillWeight = 99.49239!
        Me.FromCircuit.HeaderText = "Supplied From"
        Me.FromCircuit.Name = "FromCircuit"
        Me.FromCircuit.ReadOnly = True
        '
        'ColumnCableID
        '
        Me.ColumnCableID.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.ColumnCableID.FillWeight = 99.49239!
        Me.ColumnCableID.HeaderText = "CableID"
        Me.ColumnCableID.Name = "ColumnCableID"
        Me.ColumnCableID.ReadOnly = True
        Me.ColumnCableID.Width = 120
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CheckSelectedToolStripMenuItem, Me.UncheckSelectedToolStripMenuItem, Me.ToolStripSeparator2, Me.CheckOnlyTheCircuitSelectedInTheModelToolStripMenuItem, Me.ToolStripSeparator5, Me.CheckOnlyCircuitsWithCriticalWarningToolStripMenuItem, Me.CheckOnlyCircuitsWithSelectivityWarningsToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(307, 126)
        '
        'CheckSelectedToolStripMenuItem
        '
        Me.CheckSelectedToolStripMenuItem.Name = "CheckSelectedToolStripMenuItem"
        Me.CheckSelectedToolStripMenuItem.Size = New System.Drawing.Size(306, 22)
        Me.CheckSelectedToolStripMenuItem.Text = "Check selected"
        '
        'UncheckSelectedToolStripMenuItem
        '
        Me.UncheckSelectedToolStripMenuItem.Name = "UncheckSelectedToolStripMenuItem"
        Me.UncheckSelectedToolStripMenuItem.Size = New System.Drawing.Size(306, 22)
        Me.UncheckSelectedToolStripMenuItem.Text = "Uncheck selected"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(303, 6)
        '
        'CheckOnlyTheCircuitSelectedInTheModelToolStripMenuItem
        '
        Me.CheckOnlyTheCircuitSelectedInTheModelToolStripMenuItem.Name = "CheckOnlyTheCircuitSelectedInTheModelToolStripMenuItem"
        Me.CheckOnlyTheCircuitSelectedInTheModelToolStripMenuItem.Size = New System.Drawing.Size(306, 22)
        Me.CheckOnlyTheCircuitSelectedInTheModelToolStripMenuItem.Text = "Check only the circuit selected in the model"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(303, 6)
        '
        'CheckOnlyCircuitsWithCriticalWarningToolStripMenuItem
        '
        Me.CheckOnlyCircuitsWithCriticalWarningToolStripMenuItem.Name = "CheckOnlyCircuitsWithCriticalWarningToolStripMenuItem"
        Me.CheckOnlyCircuitsWithCriticalWarningToolStripMenuItem.Size = New System.Drawing.Size(306, 22)
        Me.CheckOnlyCircuitsWithCriticalWarningToolStripMenuItem.Text = "Check only circuits with critical warning"
        '
        'CheckOnlyCircuitsWithSelectivityWarningsToolStripMenuItem
        '
        Me.CheckOnlyCircuitsWithSelectivityWarningsToolStripMenuItem.Name = "CheckOnlyCircuitsWithSelectivityWarningsToolStripMenuItem"
        Me.CheckOnlyCircuitsWithSelectivityWarningsToolStripMenuItem.Size = New System.Drawing.Size(306, 22)
        Me.CheckOnlyCircuitsWithSelectivityWarningsToolStripMenuItem.Text = "Check only circuits with selectivity warnings"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripDropDownButton1, Me.ToolStripSeparator1, Me.ToolStripButton3, Me.ToolStripSeparator4, Me.ToolStripButtonDBCircuits})
        Me.ToolStrip1.Location = New System.Drawing.Point(3, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(419, 25)
        Me.ToolStrip1.TabIndex = 0
        '
        'ToolStripDropDownButton1
        '
        Me.ToolStripDropDownButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripDropDownButton1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AllBoardsToolStripMenuItem, Me.SwitchboardsToolStripMenuItem, Me.DistributionBoardsToolStripMenuItem})
        Me.ToolStripDropDownButton1.Image = CType(resources.GetObject("ToolStripDropDownButton1.Image"), System.Drawing.Image)
        Me.ToolStripDropDownButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripDropDownButton1.Name = "ToolStripDropDownButton1"
        Me.ToolStripDropDownButton1.Size = New System.Drawing.Size(159, 22)
        Me.ToolStripDropDownButton1.Text = "Select Distribution Circuits"
        '
        'AllBoardsToolStripMenuItem
        '
        Me.AllBoardsToolStripMenuItem.Name = "AllBoardsToolStripMenuItem"
        Me.AllBoardsToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.AllBoardsToolStripMenuItem.Text = "All Distribution Circuits"
        '
        'SwitchboardsToolStripMenuItem
        '
        Me.SwitchboardsToolStripMenuItem.Name = "SwitchboardsToolStripMenuItem"
        Me.SwitchboardsToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.SwitchboardsToolStripMenuItem.Text = "Switchboards"
        '
        'DistributionBoardsToolStripMenuItem
        '
        Me.DistributionBoardsToolStripMenuItem.Name = "DistributionBoardsToolStripMenuItem"
        Me.DistributionBoardsToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.DistributionBoardsToolStripMenuItem.Text = "Distribution board"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripButton3
        '
        Me.ToolStripButton3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton3.Image = CType(resources.GetObject("ToolStripButton3.Image"), System.Drawing.Image)
        Me.ToolStripButton3.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton3.Name = "ToolStripButton3"
        Me.ToolStripButton3.Size = New System.Drawing.Size(113, 22)
        Me.ToolStripButton3.Text = "Select Final Circuits"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripButtonDBCircuits
        '
        Me.ToolStripButtonDBCircuits.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButtonDBCircuits.Image = CType(resources.GetObject("ToolStripButtonDBCircuits.Image"), System.Drawing.Image)
        Me.ToolStripButtonDBCircuits.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonDBCircuits.Name = "ToolStripButtonDBCircuits"
        Me.ToolStripButtonDBCircuits.Size = New System.Drawing.Size(132, 22)
        Me.ToolStripButtonDBCircuits.Text = "Selected Board Circuits"
        '
        'TabPageBillofQuantities
        '
        Me.TabPageBillofQuantities.Controls.Add(Me.CheckBoxBoQMisc)
        Me.TabPageBillofQuantities.Controls.Add(Me.CheckBoxBoQCountByPage)
        Me.TabPageBillofQuantities.Controls.Add(Me.CheckBoxBoQSources)
        Me.TabPageBillofQuantities.Controls.Add(Me.CheckBoxBoQSingleCorePerPhase)
        Me.TabPageBillofQuantities.Controls.Add(Me.CheckBoxBoQOther)
        Me.TabPageBillofQuantities.Controls.Add(Me.CheckBoxBoQUserDefined)
        Me.TabPageBillofQuantities.Controls.Add(Me.CheckBoxBoQCircuitInstallationEquipment)
        Me.TabPageBillofQuantities.Controls.Add(Me.CheckBoxBoQProtectiveDevices)
        Me.TabPageBillofQuantities.Controls.Add(Me.CheckBoxBoQCablesBusbar)
        Me.TabPageBillofQuantities.Controls.Add(Me.CheckBoxBoQBoardsConnections)
        Me.TabPageBillofQuantities.Controls.Add(Me.CheckBoxBoQFinal)
        Me.TabPageBillofQuantities.Location = New System.Drawing.Point(4, 24)
        Me.TabPageBillofQuantities.Name = "TabPageBillofQuantities"
        Me.TabPageBillofQuantities.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageBillofQuantities.Size = New System.Drawing.Size(751, 457)
        Me.TabPageBillofQuantities.TabIndex = 4
        Me.TabPageBillofQuantities.Text = "Bill of Quantities Sections"
        Me.TabPageBillofQuantities.UseVisualStyleBackColor = True
        '
        'CheckBoxBoQMisc
        '
        Me.CheckBoxBoQMisc.AutoSize = True
        Me.CheckBoxBoQMisc.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CheckBoxBoQMisc.Location = New System.Drawing.Point(34, 258)
        Me.CheckBoxBoQMisc.Name = "CheckBoxBoQMisc"
        Me.CheckBoxBoQMisc.Size = New System.Drawing.Size(97, 19)
        Me.CheckBoxBoQMisc.TabIndex = 12
        Me.CheckBoxBoQMisc.Text = "Misc. / Spares"
        Me.CheckBoxBoQMisc.UseVisualStyleBackColor = True
        '
        'CheckBoxBoQCountByPage
        '
        Me.CheckBoxBoQCountByPage.AutoSize = True
        Me.CheckBoxBoQCountByPage.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CheckBoxBoQCountByPage.Location = New System.Drawing.Point(34, 333)
        Me.CheckBoxBoQCountByPage.Name = "CheckBoxBoQCountByPage"
        Me.CheckBoxBoQCountByPage.Size = New System.Drawing.Size(241, 19)
        Me.CheckBoxBoQCountByPage.TabIndex = 11
        Me.CheckBoxBoQCountByPage.Text = "Count only for selected schematic pages "
        Me.CheckBoxBoQCountByPage.UseVisualStyleBackColor = True
        '
        'CheckBoxBoQSources
        '
        Me.CheckBoxBoQSources.AutoSize = True
        Me.CheckBoxBoQSources.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CheckBoxBoQSources.Location = New System.Drawing.Point(34, 223)
        Me.CheckBoxBoQSources.Name = "CheckBoxBoQSources"
        Me.CheckBoxBoQSources.Size = New System.Drawing.Size(65, 19)
        Me.CheckBoxBoQSources.TabIndex = 8
        Me.CheckBoxBoQSources.Text = "Sources"
        Me.CheckBoxBoQSources.UseVisualStyleBackColor = True
        '
        'CheckBoxBoQSingleCorePerPhase
        '
        Me.CheckBoxBoQSingleCorePerPhase.AutoSize = True
        Me.CheckBoxBoQSingleCorePerPhase.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CheckBoxBoQSingleCorePerPhase.Location = New System.Drawing.Point(216, 87)
        Me.CheckBoxBoQSingleCorePerPhase.Name = "CheckBoxBoQSingleCorePerPhase"
        Me.CheckBoxBoQSingleCorePerPhase.Size = New System.Drawing.Size(285, 19)
        Me.CheckBoxBoQSingleCorePerPhase.TabIndex = 3
        Me.CheckBoxBoQSingleCorePerPhase.Text = "List single core cables per phase, neutral, earthing"
        Me.CheckBoxBoQSingleCorePerPhase.UseVisualStyleBackColor = True
        '
        'CheckBoxBoQOther
        '
        Me.CheckBoxBoQOther.AutoSize = True
        Me.CheckBoxBoQOther.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CheckBoxBoQOther.Location = New System.Drawing.Point(34, 296)
        Me.CheckBoxBoQOther.Name = "CheckBoxBoQOther"
        Me.CheckBoxBoQOther.Size = New System.Drawing.Size(54, 19)
        Me.CheckBoxBoQOther.TabIndex = 10
        Me.CheckBoxBoQOther.Text = "Other"
        Me.CheckBoxBoQOther.UseVisualStyleBackColor = True
        Me.CheckBoxBoQOther.Visible = False
        '
        'CheckBoxBoQUserDefined
        '
        Me.CheckBoxBoQUserDefined.AutoSize = True
        Me.CheckBoxBoQUserDefined.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CheckBoxBoQUserDefined.Location = New System.Drawing.Point(34, 189)
        Me.CheckBoxBoQUserDefined.Name = "CheckBoxBoQUserDefined"
        Me.CheckBoxBoQUserDefined.Size = New System.Drawing.Size(91, 19)
        Me.CheckBoxBoQUserDefined.TabIndex = 6
        Me.CheckBoxBoQUserDefined.Text = "User Defined"
        Me.CheckBoxBoQUserDefined.UseVisualStyleBackColor = True
        '
        'CheckBoxBoQCircuitInstallationEquipment
        '
        Me.CheckBoxBoQCircuitInstallationEquipment.AutoSize = True
        Me.CheckBoxBoQCircuitInstallationEquipment.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CheckBoxBoQCircuitInstallationEquipment.Location = New System.Drawing.Point(34, 153)
        Me.CheckBoxBoQCircuitInstallationEquipment.Name = "CheckBoxBoQCircuitInstallationEquipment"
        Me.CheckBoxBoQCircuitInstallationEquipment.Size = New System.Drawing.Size(181, 19)
        Me.CheckBoxBoQCircuitInstallationEquipment.TabIndex = 5
        Me.CheckBoxBoQCircuitInstallationEquipment.Text = "Circuit Installation Equipment"
        Me.CheckBoxBoQCircuitInstallationEquipment.UseVisualStyleBackColor = True
        '
        'CheckBoxBoQProtectiveDevices
        '
        Me.CheckBoxBoQProtectiveDevices.AutoSize = True
        Me.CheckBoxBoQProtectiveDevices.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CheckBoxBoQProtectiveDevices.Location = New System.Drawing.Point(34, 120)
        Me.CheckBoxBoQProtectiveDevices.Name = "CheckBoxBoQProtectiveDevices"
        Me.CheckBoxBoQProtectiveDevices.Size = New System.Drawing.Size(120, 19)
        Me.CheckBoxBoQProtectiveDevices.TabIndex = 4
        Me.CheckBoxBoQProtectiveDevices.Text = "Protective Devices"
        Me.CheckBoxBoQProtectiveDevices.UseVisualStyleBackColor = True
        '
        'CheckBoxBoQCablesBusbar
        '
        Me.CheckBoxBoQCablesBusbar.AutoSize = True
        Me.CheckBoxBoQCablesBusbar.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CheckBoxBoQCablesBusbar.Location = New System.Drawing.Point(34, 87)
        Me.CheckBoxBoQCablesBusbar.Name = "CheckBoxBoQCablesBusbar"
        Me.CheckBoxBoQCablesBusbar.Size = New System.Drawing.Size(100, 19)
        Me.CheckBoxBoQCablesBusbar.TabIndex = 2
        Me.CheckBoxBoQCablesBusbar.Text = "Cables/Busbar"
        Me.CheckBoxBoQCablesBusbar.UseVisualStyleBackColor = True
        '
        'CheckBoxBoQBoardsConnections
        '
        Me.CheckBoxBoQBoardsConnections.AutoSize = True
        Me.CheckBoxBoQBoardsConnections.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CheckBoxBoQBoardsConnections.Location = New System.Drawing.Point(34, 55)
        Me.CheckBoxBoQBoardsConnections.Name = "CheckBoxBoQBoardsConnections"
        Me.CheckBoxBoQBoardsConnections.Size = New System.Drawing.Size(132, 19)
        Me.CheckBoxBoQBoardsConnections.TabIndex = 1
        Me.CheckBoxBoQBoardsConnections.Text = "Boards/Connections"
        Me.CheckBoxBoQBoardsConnections.UseVisualStyleBackColor = True
        '
        'CheckBoxBoQFinal
        '
        Me.CheckBoxBoQFinal.AutoSize = True
        Me.CheckBoxBoQFinal.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CheckBoxBoQFinal.Location = New System.Drawing.Point(34, 22)
        Me.CheckBoxBoQFinal.Name = "CheckBoxBoQFinal"
        Me.CheckBoxBoQFinal.Size = New System.Drawing.Size(90, 19)
        Me.CheckBoxBoQFinal.TabIndex = 0
        Me.CheckBoxBoQFinal.Text = "Final circuits"
        Me.CheckBoxBoQFinal.UseVisualStyleBackColor = True
        '
        'TabPageGeneralOptions
        '
        Me.TabPageGeneralOptions.Controls.Add(Me.CheckBoxExtraDocPerPage)
        Me.TabPageGeneralOptions.Controls.Add(Me.CheckBoxExcludeLengthFromCalcReport)
        Me.TabPageGeneralOptions.Controls.Add(Me.CheckBoxExcludeSpareSelectivity)
        Me.TabPageGeneralOptions.Controls.Add(Me.CheckBoxExcludeAdditionalNotesInCableSchedules)
        Me.TabPageGeneralOptions.Controls.Add(Me.CheckBoxExcBTSectionsFromCableSchedules)
        Me.TabPageGeneralOptions.Controls.Add(Me.CheckBoxExcludeInactive)
        Me.TabPageGeneralOptions.Controls.Add(Me.CheckBoxExcludeExisting)
        Me.TabPageGeneralOptions.Controls.Add(Me.CheckBoxExcludeLengthFromCircuitSchedules)
        Me.TabPageGeneralOptions.Controls.Add(Me.CheckBoxUseWaterMark)
        Me.TabPageGeneralOptions.Controls.Add(Me.CheckBoxHideFoorer)
        Me.TabPageGeneralOptions.Controls.Add(Me.CheckBoxShowTopFrame)
        Me.TabPageGeneralOptions.Controls.Add(Me.CheckBoxExcludeCriticalWarnings)
        Me.TabPageGeneralOptions.Controls.Add(Me.GroupBox1)
        Me.TabPageGeneralOptions.Location = New System.Drawing.Point(4, 24)
        Me.TabPageGeneralOptions.Name = "TabPageGeneralOptions"
        Me.TabPageGeneralOptions.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageGeneralOptions.Size = New System.Drawing.Size(751, 457)
        Me.TabPageGeneralOptions.TabIndex = 2
        Me.TabPageGeneralOptions.Text = "General options"
        Me.TabPageGeneralOptions.UseVisualStyleBackColor = True
        '
        'CheckBoxExcludeLengthFromCalcReport
        '
        Me.CheckBoxExcludeLengthFromCalcReport.AutoSize = True
        Me.CheckBoxExcludeLengthFromCalcReport.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CheckBoxExcludeLengthFromCalcReport.Location = New System.Drawing.Point(270, 47)
        Me.CheckBoxExcludeLengthFromCalcReport.Name = "CheckBoxExcludeLengthFromCalcReport"
        Me.CheckBoxExcludeLengthFromCalcReport.Size = New System.Drawing.Size(231, 19)
        Me.CheckBoxExcludeLengthFromCalcReport.TabIndex = 1004
        Me.CheckBoxExcludeLengthFromCalcReport.Text = "Exclude length from calculation reports"
        Me.CheckBoxExcludeLengthFromCalcReport.UseVisualStyleBackColor = True
        '
        'CheckBoxExcludeSpareSelectivity
        '
        Me.CheckBoxExcludeSpareSelectivity.AutoSize = True
        Me.CheckBoxExcludeSpareSelectivity.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CheckBoxExcludeSpareSelectivity.Location = New System.Drawing.Point(19, 206)
        Me.CheckBoxExcludeSpareSelectivity.Name = "CheckBoxExcludeSpareSelectivity"
        Me.CheckBoxExcludeSpareSelectivity.Size = New System.Drawing.Size(256, 19)
        Me.CheckBoxExcludeSpareSelectivity.TabIndex = 1003
        Me.CheckBoxExcludeSpareSelectivity.Text = "Exclude spare devices from selectivity report"
        Me.CheckBoxExcludeSpareSelectivity.UseVisualStyleBackColor = True
        '
        'CheckBoxExcludeAdditionalNotesInCableSchedules
        '
        Me.CheckBoxExcludeAdditionalNotesInCableSchedules.AutoSize = True
        Me.CheckBoxExcludeAdditionalNotesInCableSchedules.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CheckBoxExcludeAdditionalNotesInCableSchedules.Location = New System.Drawing.Point(19, 173)
        Me.CheckBoxExcludeAdditionalNotesInCableSchedules.Name = "CheckBoxExcludeAdditionalNotesInCableSchedules"
        Me.CheckBoxExcludeAdditionalNotesInCableSchedules.Size = New System.Drawing.Size(372, 19)
        Me.CheckBoxExcludeAdditionalNotesInCableSchedules.TabIndex = 1002
        Me.CheckBoxExcludeAdditionalNotesInCableSchedules.Text = "Exclude auxiliary circuit equipment from the cable schedule report"
        Me.CheckBoxExcludeAdditionalNotesInCableSchedules.UseVisualStyleBackColor = True
        '
        'CheckBoxExcBTSectionsFromCableSchedules
        '
        Me.CheckBoxExcBTSectionsFromCableSchedules.AutoSize = True
        Me.CheckBoxExcBTSectionsFromCableSchedules.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CheckBoxExcBTSectionsFromCableSchedules.Location = New System.Drawing.Point(19, 141)
        Me.CheckBoxExcBTSectionsFromCableSchedules.Name = "CheckBoxExcBTSectionsFromCableSchedules"
        Me.CheckBoxExcBTSectionsFromCableSchedules.Size = New System.Drawing.Size(304, 19)
        Me.CheckBoxExcBTSectionsFromCableSchedules.TabIndex = 4
        Me.CheckBoxExcBTSectionsFromCableSchedules.Text = "Exclude the busbar sections from the cable schedules"
        Me.CheckBoxExcBTSectionsFromCableSchedules.UseVisualStyleBackColor = True
        '
        'CheckBoxExcludeInactive
        '
        Me.CheckBoxExcludeInactive.AutoSize = True
        Me.CheckBoxExcludeInactive.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CheckBoxExcludeInactive.Location = New System.Drawing.Point(19, 108)
        Me.CheckBoxExcludeInactive.Name = "CheckBoxExcludeInactive"
        Me.CheckBoxExcludeInactive.Size = New System.Drawing.Size(472, 19)
        Me.CheckBoxExcludeInactive.TabIndex = 3
        Me.CheckBoxExcludeInactive.Text = "Exclude the inactive part of the model (Not presented in the active tree network " & _
            "view)"
        Me.CheckBoxExcludeInactive.UseVisualStyleBackColor = True
        '
        'CheckBoxExcludeExisting
        '
        Me.CheckBoxExcludeExisting.AutoSize = True
        Me.CheckBoxExcludeExisting.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CheckBoxExcludeExisting.Location = New System.Drawing.Point(19, 77)
        Me.CheckBoxExcludeExisting.Name = "CheckBoxExcludeExisting"
        Me.CheckBoxExcludeExisting.Size = New System.Drawing.Size(276, 19)
        Me.CheckBoxExcludeExisting.TabIndex = 2
        Me.CheckBoxExcludeExisting.Text = "Exclude circuits defined as ""Existing Installation"""
        Me.CheckBoxExcludeExisting.UseVisualStyleBackColor = True
        '
        'CheckBoxExcludeLengthFromCircuitSchedules
        '
        Me.CheckBoxExcludeLengthFromCircuitSchedules.AutoSize = True
        Me.CheckBoxExcludeLengthFromCircuitSchedules.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CheckBoxExcludeLengthFromCircuitSchedules.Location = New System.Drawing.Point(19, 47)
        Me.CheckBoxExcludeLengthFromCircuitSchedules.Name = "CheckBoxExcludeLengthFromCircuitSchedules"
        Me.CheckBoxExcludeLengthFromCircuitSchedules.Size = New System.Drawing.Size(221, 19)
        Me.CheckBoxExcludeLengthFromCircuitSchedules.TabIndex = 1
        Me.CheckBoxExcludeLengthFromCircuitSchedules.Text = "Exclude length from circuit schedules"
        Me.CheckBoxExcludeLengthFromCircuitSchedules.UseVisualStyleBackColor = True
        '
        'CheckBoxUseWaterMark
        '
        Me.CheckBoxUseWaterMark.AutoSize = True
        Me.CheckBoxUseWaterMark.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CheckBoxUseWaterMark.Location = New System.Drawing.Point(36, 274)
        Me.CheckBoxUseWaterMark.Name = "CheckBoxUseWaterMark"
        Me.CheckBoxUseWaterMark.Size = New System.Drawing.Size(82, 19)
        Me.CheckBoxUseWaterMark.TabIndex = 102
        Me.CheckBoxUseWaterMark.Text = "Watermark"
        Me.CheckBoxUseWaterMark.UseVisualStyleBackColor = True
        '
        'CheckBoxHideFoorer
        '
        Me.CheckBoxHideFoorer.AutoSize = True
        Me.CheckBoxHideFoorer.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CheckBoxHideFoorer.Location = New System.Drawing.Point(19, 419)
        Me.CheckBoxHideFoorer.Name = "CheckBoxHideFoorer"
        Me.CheckBoxHideFoorer.Size = New System.Drawing.Size(84, 19)
        Me.CheckBoxHideFoorer.TabIndex = 1001
        Me.CheckBoxHideFoorer.Text = "Hide footer"
        Me.CheckBoxHideFoorer.UseVisualStyleBackColor = True
        '
        'CheckBoxShowTopFrame
        '
        Me.CheckBoxShowTopFrame.AutoSize = True
        Me.CheckBoxShowTopFrame.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CheckBoxShowTopFrame.Location = New System.Drawing.Point(19, 386)
        Me.CheckBoxShowTopFrame.Name = "CheckBoxShowTopFrame"
        Me.CheckBoxShowTopFrame.Size = New System.Drawing.Size(108, 19)
        Me.CheckBoxShowTopFrame.TabIndex = 1000
        Me.CheckBoxShowTopFrame.Text = "Show top frame"
        Me.CheckBoxShowTopFrame.UseVisualStyleBackColor = True
        Me.CheckBoxShowTopFrame.Visible = False
        '
        'CheckBoxExcludeCriticalWarnings
        '
        Me.CheckBoxExcludeCriticalWarnings.AutoSize = True
        Me.CheckBoxExcludeCriticalWarnings.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CheckBoxExcludeCriticalWarnings.Location = New System.Drawing.Point(19, 17)
        Me.CheckBoxExcludeCriticalWarnings.Name = "CheckBoxExcludeCriticalWarnings"
        Me.CheckBoxExcludeCriticalWarnings.Size = New System.Drawing.Size(263, 19)
        Me.CheckBoxExcludeCriticalWarnings.TabIndex = 0
        Me.CheckBoxExcludeCriticalWarnings.Text = "Exclude critical warnings from the cover page"
        Me.CheckBoxExcludeCriticalWarnings.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.LabelOpacity)
        Me.GroupBox1.Controls.Add(Me.TextBoxWaterMark)
        Me.GroupBox1.Controls.Add(Me.TrackBar1)
        Me.GroupBox1.Controls.Add(Me.ButtonWaterMarkColour)
        Me.GroupBox1.Location = New System.Drawing.Point(19, 275)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(714, 100)
        Me.GroupBox1.TabIndex = 999
        Me.GroupBox1.TabStop = False
        '
        'LabelOpacity
        '
        Me.LabelOpacity.AutoSize = True
        Me.LabelOpacity.Location = New System.Drawing.Point(547, 21)
        Me.LabelOpacity.Name = "LabelOpacity"
        Me.LabelOpacity.Size = New System.Drawing.Size(77, 15)
        Me.LabelOpacity.TabIndex = 1004
        Me.LabelOpacity.Text = "Transparency"
        '
        'TextBoxWaterMark
        '
        Me.TextBoxWaterMark.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxWaterMark.Enabled = False
        Me.TextBoxWaterMark.Location = New System.Drawing.Point(33, 42)
        Me.TextBoxWaterMark.Multiline = True
        Me.TextBoxWaterMark.Name = "TextBoxWaterMark"
        Me.TextBoxWaterMark.Size = New System.Drawing.Size(223, 37)
        Me.TextBoxWaterMark.TabIndex = 103
        Me.TextBoxWaterMark.Text = "DRAFT"
        '
        'TrackBar1
        '
        Me.TrackBar1.AutoSize = False
        Me.TrackBar1.Enabled = False
        Me.TrackBar1.LargeChange = 10
        Me.TrackBar1.Location = New System.Drawing.Point(512, 42)
        Me.TrackBar1.Maximum = 255
        Me.TrackBar1.Minimum = 1
        Me.TrackBar1.Name = "TrackBar1"
        Me.TrackBar1.Size = New System.Drawing.Size(162, 37)
        Me.TrackBar1.SmallChange = 5
        Me.TrackBar1.TabIndex = 1003
        Me.TrackBar1.Value = 215
        '
        'ButtonWaterMarkColour
        '
        Me.ButtonWaterMarkColour.BackColor = System.Drawing.Color.Red
        Me.ButtonWaterMarkColour.Enabled = False
        Me.ButtonWaterMarkColour.Location = New System.Drawing.Point(341, 56)
        Me.ButtonWaterMarkColour.Name = "ButtonWaterMarkColour"
        Me.ButtonWaterMarkColour.Size = New System.Drawing.Size(75, 23)
        Me.ButtonWaterMarkColour.TabIndex = 1002
        Me.ButtonWaterMarkColour.Text = "Colour"
        Me.ButtonWaterMarkColour.UseVisualStyleBackColor = False
        '
        'Button2
        '
        Me.Button2.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.Button2.Location = New System.Drawing.Point(390, 505)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(75, 23)
        Me.Button2.TabIndex = 2
        Me.Button2.Text = "Cancel"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.OK_Button.Location = New System.Drawing.Point(309, 505)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(75, 23)
        Me.OK_Button.TabIndex = 1
        Me.OK_Button.Text = "OK"
        Me.OK_Button.UseVisualStyleBackColor = True
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.HeaderText = "Name"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        Me.DataGridViewTextBoxColumn1.Visible = False
        '
        'DataGridViewCheckBoxColumn1
        '
        Me.DataGridViewCheckBoxColumn1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DataGridViewCheckBoxColumn1.FillWeight = 101.5228!
        Me.DataGridViewCheckBoxColumn1.HeaderText = "Select"
        Me.DataGridViewCheckBoxColumn1.Name = "DataGridViewCheckBoxColumn1"
        Me.DataGridViewCheckBoxColumn1.Width = 50
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.FillWeight = 99.49239!
        Me.DataGridViewTextBoxColumn2.HeaderText = "Connection From"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        Me.DataGridViewTextBoxColumn2.Width = 163
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.FillWeight = 99.49239!
        Me.DataGridViewTextBoxColumn3.HeaderText = "Circuit"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.ReadOnly = True
        Me.DataGridViewTextBoxColumn3.Width = 162
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DataGridViewTextBoxColumn4.FillWeight = 99.49239!
        Me.DataGridViewTextBoxColumn4.HeaderText = "CableID"
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.ReadOnly = True
        Me.DataGridViewTextBoxColumn4.Width = 163
        '
        'CheckBoxExtraDocPerPage
        '
        Me.CheckBoxExtraDocPerPage.AutoSize = True
        Me.CheckBoxExtraDocPerPage.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CheckBoxExtraDocPerPage.Location = New System.Drawing.Point(19, 240)
        Me.CheckBoxExtraDocPerPage.Name = "CheckBoxExtraDocPerPage"
        Me.CheckBoxExtraDocPerPage.Size = New System.Drawing.Size(245, 19)
        Me.CheckBoxExtraDocPerPage.TabIndex = 1005
        Me.CheckBoxExtraDocPerPage.Text = "Extra documentation per page numbering"
        Me.CheckBoxExtraDocPerPage.UseVisualStyleBackColor = True
        '
        'DB_SelectionForReport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(980, 701)
        Me.Controls.Add(Me.ToolStripContainer1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Sizable
        Me.MinimizeBox = False
        Me.Name = "DB_SelectionForReport"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Reports selections"
        Me.ToolStripReportTree.ResumeLayout(False)
        Me.ToolStripReportTree.PerformLayout()
        Me.ToolStripContainer1.ContentPanel.ResumeLayout(False)
        Me.ToolStripContainer1.TopToolStripPanel.ResumeLayout(False)
        Me.ToolStripContainer1.TopToolStripPanel.PerformLayout()
        Me.ToolStripContainer1.ResumeLayout(False)
        Me.ToolStripContainer1.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TabPageCircuits.ResumeLayout(False)
        Me.ToolStripContainer2.ContentPanel.ResumeLayout(False)
        Me.ToolStripContainer2.TopToolStripPanel.ResumeLayout(False)
        Me.ToolStripContainer2.TopToolStripPanel.PerformLayout()
        Me.ToolStripContainer2.ResumeLayout(False)
        Me.ToolStripContainer2.PerformLayout()
        CType(Me.DataGridViewCircuits, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.TabPageBillofQuantities.ResumeLayout(False)
        Me.TabPageBillofQuantities.PerformLayout()
        Me.TabPageGeneralOptions.ResumeLayout(False)
        Me.TabPageGeneralOptions.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.TrackBar1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ToolStripReportTree As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripButtonSelectAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripContainer1 As System.Windows.Forms.ToolStripContainer
    Friend WithEvents CheckedListBoxBoards As System.Windows.Forms.CheckedListBox
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents CheckedListBoxSchematicPages As System.Windows.Forms.CheckedListBox
    Friend WithEvents TabPageGeneralOptions As System.Windows.Forms.TabPage
    Friend WithEvents CheckBoxExcludeCriticalWarnings As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxShowTopFrame As System.Windows.Forms.CheckBox
    Friend WithEvents TabPageCircuits As System.Windows.Forms.TabPage
    Friend WithEvents DataGridViewCircuits As System.Windows.Forms.DataGridView
    Friend WithEvents ToolStripContainer2 As System.Windows.Forms.ToolStripContainer
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton3 As System.Windows.Forms.ToolStripButton
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents CheckSelectedToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UncheckSelectedToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DataGridViewCheckBoxColumn1 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents NameCircuit As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColumnCheck As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents CircuitCircuit As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents FromCircuit As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColumnCableID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CheckBoxHideFoorer As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxExcludeLengthFromCircuitSchedules As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxExcludeExisting As System.Windows.Forms.CheckBox
    Friend WithEvents TabPageBillofQuantities As System.Windows.Forms.TabPage
    Friend WithEvents CheckBoxBoQUserDefined As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxBoQCircuitInstallationEquipment As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxBoQProtectiveDevices As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxBoQCablesBusbar As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxBoQBoardsConnections As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxBoQFinal As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxBoQOther As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxBoQSingleCorePerPhase As System.Windows.Forms.CheckBox
    Friend WithEvents TextBoxWaterMark As ElectricalOMCommon.TextBoxEx
    Friend WithEvents CheckBoxUseWaterMark As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxExcludeInactive As System.Windows.Forms.CheckBox
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CheckOnlyTheCircuitSelectedInTheModelToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LabelOpacity As System.Windows.Forms.Label
    Friend WithEvents TrackBar1 As System.Windows.Forms.TrackBar
    Friend WithEvents ButtonWaterMarkColour As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButtonDBCircuits As System.Windows.Forms.ToolStripButton
    Friend WithEvents CheckBoxExcBTSectionsFromCableSchedules As System.Windows.Forms.CheckBox
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CheckOnlyCircuitsWithCriticalWarningToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CheckOnlyCircuitsWithSelectivityWarningsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CheckBoxBoQSources As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxExcludeAdditionalNotesInCableSchedules As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxExcludeSpareSelectivity As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxBoQCountByPage As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxBoQMisc As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxExcludeLengthFromCalcReport As System.Windows.Forms.CheckBox
    Friend WithEvents ToolStripDropDownButton1 As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents AllBoardsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SwitchboardsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DistributionBoardsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CheckBoxExtraDocPerPage As System.Windows.Forms.CheckBox
End Class
