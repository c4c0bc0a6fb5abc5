<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class DB_Selection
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DB_Selection))
        Me.ToolStripReportTree = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButtonSelectAll = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripContainer1 = New System.Windows.Forms.ToolStripContainer()
        Me.CheckedListBoxBoards = New System.Windows.Forms.CheckedListBox()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.ComboBoxSinglePhase = New System.Windows.Forms.ComboBox()
        Me.CheckBoxSPWays = New System.Windows.Forms.CheckBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.TextBoxBSEN = New ElectricalOMCommon.TextBoxEx()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.TextBoxRating = New ElectricalOMCommon.TextBoxEx()
        Me.TextBoxType = New ElectricalOMCommon.TextBoxEx()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.TextBoxkA = New ElectricalOMCommon.TextBoxEx()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.ComboBoxDevice = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.ComboBoxCPC = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.ComboBoxLive = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.ComboBoxReference = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.ComboBoxWireType = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TextBoxLocation = New ElectricalOMCommon.TextBoxEx()
        Me.TextBoxDesignation = New ElectricalOMCommon.TextBoxEx()
        Me.NumericUpDown1 = New System.Windows.Forms.NumericUpDown()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.RadioButtonTpn = New System.Windows.Forms.RadioButton()
        Me.RadioButtonSpn = New System.Windows.Forms.RadioButton()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.ToolStripReportTree.SuspendLayout()
        Me.ToolStripContainer1.ContentPanel.SuspendLayout()
        Me.ToolStripContainer1.TopToolStripPanel.SuspendLayout()
        Me.ToolStripContainer1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.ComboBoxDevice.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ComboBoxCPC.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ComboBoxLive.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ComboBoxReference.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ComboBoxWireType.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStripReportTree
        '
        Me.ToolStripReportTree.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStripReportTree.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStripReportTree.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButtonSelectAll, Me.ToolStripSeparator3, Me.ToolStripButton1})
        Me.ToolStripReportTree.Location = New System.Drawing.Point(0, 0)
        Me.ToolStripReportTree.Name = "ToolStripReportTree"
        Me.ToolStripReportTree.Size = New System.Drawing.Size(337, 25)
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
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.CheckedListBoxBoards)
        Me.ToolStripContainer1.ContentPanel.Size = New System.Drawing.Size(337, 381)
        Me.ToolStripContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ToolStripContainer1.Location = New System.Drawing.Point(3, 3)
        Me.ToolStripContainer1.Name = "ToolStripContainer1"
        Me.ToolStripContainer1.Size = New System.Drawing.Size(337, 406)
        Me.ToolStripContainer1.TabIndex = 2
        Me.ToolStripContainer1.Text = "ToolStripContainer1"
        '
        'ToolStripContainer1.TopToolStripPanel
        '
        Me.ToolStripContainer1.TopToolStripPanel.Controls.Add(Me.ToolStripReportTree)
        '
        'CheckedListBoxBoards
        '
        Me.CheckedListBoxBoards.CheckOnClick = True
        Me.CheckedListBoxBoards.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CheckedListBoxBoards.FormattingEnabled = True
        Me.CheckedListBoxBoards.Location = New System.Drawing.Point(0, 0)
        Me.CheckedListBoxBoards.Name = "CheckedListBoxBoards"
        Me.CheckedListBoxBoards.Size = New System.Drawing.Size(337, 381)
        Me.CheckedListBoxBoards.TabIndex = 0
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Location = New System.Drawing.Point(4, 3)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(351, 440)
        Me.TabControl1.TabIndex = 3
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.ComboBoxSinglePhase)
        Me.TabPage2.Controls.Add(Me.CheckBoxSPWays)
        Me.TabPage2.Controls.Add(Me.Label10)
        Me.TabPage2.Controls.Add(Me.GroupBox1)
        Me.TabPage2.Controls.Add(Me.Label4)
        Me.TabPage2.Controls.Add(Me.TextBoxLocation)
        Me.TabPage2.Controls.Add(Me.TextBoxDesignation)
        Me.TabPage2.Controls.Add(Me.NumericUpDown1)
        Me.TabPage2.Controls.Add(Me.Label2)
        Me.TabPage2.Controls.Add(Me.Label1)
        Me.TabPage2.Controls.Add(Me.RadioButtonTpn)
        Me.TabPage2.Controls.Add(Me.RadioButtonSpn)
        Me.TabPage2.Controls.Add(Me.Label3)
        Me.TabPage2.Location = New System.Drawing.Point(4, 24)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(343, 412)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Blank board"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'ComboBoxSinglePhase
        '
        Me.ComboBoxSinglePhase.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ComboBoxSinglePhase.FormattingEnabled = True
        Me.ComboBoxSinglePhase.Items.AddRange(New Object() {"SP", "L1", "L2", "L3"})
        Me.ComboBoxSinglePhase.Location = New System.Drawing.Point(87, 86)
        Me.ComboBoxSinglePhase.Name = "ComboBoxSinglePhase"
        Me.ComboBoxSinglePhase.Size = New System.Drawing.Size(75, 23)
        Me.ComboBoxSinglePhase.TabIndex = 14
        Me.ComboBoxSinglePhase.Text = "SP"
        '
        'CheckBoxSPWays
        '
        Me.CheckBoxSPWays.AutoSize = True
        Me.CheckBoxSPWays.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckBoxSPWays.Location = New System.Drawing.Point(168, 116)
        Me.CheckBoxSPWays.Name = "CheckBoxSPWays"
        Me.CheckBoxSPWays.Size = New System.Drawing.Size(119, 19)
        Me.CheckBoxSPWays.TabIndex = 13
        Me.CheckBoxSPWays.Text = "Single phase ways"
        Me.CheckBoxSPWays.UseVisualStyleBackColor = True
        Me.CheckBoxSPWays.Visible = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(7, 65)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(38, 15)
        Me.Label10.TabIndex = 12
        Me.Label10.Text = "Phase"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.TextBoxBSEN)
        Me.GroupBox1.Controls.Add(Me.Label18)
        Me.GroupBox1.Controls.Add(Me.TextBoxRating)
        Me.GroupBox1.Controls.Add(Me.TextBoxType)
        Me.GroupBox1.Controls.Add(Me.Label17)
        Me.GroupBox1.Controls.Add(Me.Label16)
        Me.GroupBox1.Controls.Add(Me.Label15)
        Me.GroupBox1.Controls.Add(Me.Label14)
        Me.GroupBox1.Controls.Add(Me.Label13)
        Me.GroupBox1.Controls.Add(Me.TextBoxkA)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.ComboBoxDevice)
        Me.GroupBox1.Controls.Add(Me.ComboBoxCPC)
        Me.GroupBox1.Controls.Add(Me.ComboBoxLive)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.ComboBoxReference)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.ComboBoxWireType)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Location = New System.Drawing.Point(10, 144)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(327, 266)
        Me.GroupBox1.TabIndex = 11
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Default ways design data"
        '
        'TextBoxBSEN
        '
        Me.TextBoxBSEN.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxBSEN.Location = New System.Drawing.Point(131, 166)
        Me.TextBoxBSEN.Name = "TextBoxBSEN"
        Me.TextBoxBSEN.Size = New System.Drawing.Size(190, 23)
        Me.TextBoxBSEN.TabIndex = 5
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(5, 169)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(46, 15)
        Me.Label18.TabIndex = 22
        Me.Label18.Text = "BS (EN)"
        '
        'TextBoxRating
        '
        Me.TextBoxRating.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxRating.Location = New System.Drawing.Point(131, 214)
        Me.TextBoxRating.Name = "TextBoxRating"
        Me.TextBoxRating.Size = New System.Drawing.Size(74, 23)
        Me.TextBoxRating.TabIndex = 7
        '
        'TextBoxType
        '
        Me.TextBoxType.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxType.Location = New System.Drawing.Point(131, 190)
        Me.TextBoxType.Name = "TextBoxType"
        Me.TextBoxType.Size = New System.Drawing.Size(190, 23)
        Me.TextBoxType.TabIndex = 6
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(5, 193)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(68, 15)
        Me.Label17.TabIndex = 20
        Me.Label17.Text = "Device type"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(211, 244)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(21, 15)
        Me.Label16.TabIndex = 18
        Me.Label16.Text = "kA"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(211, 221)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(15, 15)
        Me.Label15.TabIndex = 17
        Me.Label15.Text = "A"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(202, 107)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(33, 15)
        Me.Label14.TabIndex = 16
        Me.Label14.Text = "mm²"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(202, 81)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(33, 15)
        Me.Label13.TabIndex = 15
        Me.Label13.Text = "mm²"
        '
        'TextBoxkA
        '
        Me.TextBoxkA.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxkA.Location = New System.Drawing.Point(131, 238)
        Me.TextBoxkA.Name = "TextBoxkA"
        Me.TextBoxkA.Size = New System.Drawing.Size(74, 23)
        Me.TextBoxkA.TabIndex = 8
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(5, 241)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(61, 15)
        Me.Label12.TabIndex = 13
        Me.Label12.Text = "Device Icn"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(5, 217)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(76, 15)
        Me.Label11.TabIndex = 11
        Me.Label11.Text = "Device rating"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(5, 144)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(107, 15)
        Me.Label9.TabIndex = 9
        Me.Label9.Text = "Overcurrent device"
        '
        'ComboBoxDevice
        '
        Me.ComboBoxDevice.Location = New System.Drawing.Point(131, 141)
        Me.ComboBoxDevice.Name = "ComboBoxDevice"
        Me.ComboBoxDevice.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ComboBoxDevice.Size = New System.Drawing.Size(190, 20)
        Me.ComboBoxDevice.TabIndex = 4
        '
        'ComboBoxCPC
        '
        Me.ComboBoxCPC.Location = New System.Drawing.Point(131, 104)
        Me.ComboBoxCPC.Name = "ComboBoxCPC"
        Me.ComboBoxCPC.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ComboBoxCPC.Size = New System.Drawing.Size(65, 20)
        Me.ComboBoxCPC.TabIndex = 3
        '
        'ComboBoxLive
        '
        Me.ComboBoxLive.Location = New System.Drawing.Point(131, 78)
        Me.ComboBoxLive.Name = "ComboBoxLive"
        Me.ComboBoxLive.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ComboBoxLive.Size = New System.Drawing.Size(65, 20)
        Me.ComboBoxLive.TabIndex = 2
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(5, 46)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(93, 15)
        Me.Label6.TabIndex = 3
        Me.Label6.Text = "Reference meth."
        '
        'ComboBoxReference
        '
        Me.ComboBoxReference.Location = New System.Drawing.Point(131, 43)
        Me.ComboBoxReference.Name = "ComboBoxReference"
        Me.ComboBoxReference.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ComboBoxReference.Size = New System.Drawing.Size(190, 20)
        Me.ComboBoxReference.TabIndex = 1
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(5, 20)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(57, 15)
        Me.Label5.TabIndex = 1
        Me.Label5.Text = "Wire type"
        '
        'ComboBoxWireType
        '
        Me.ComboBoxWireType.Location = New System.Drawing.Point(131, 17)
        Me.ComboBoxWireType.Name = "ComboBoxWireType"
        Me.ComboBoxWireType.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ComboBoxWireType.Size = New System.Drawing.Size(190, 20)
        Me.ComboBoxWireType.TabIndex = 0
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(5, 81)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(116, 15)
        Me.Label7.TabIndex = 5
        Me.Label7.Text = "Conductor - Live csa"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(5, 107)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(118, 15)
        Me.Label8.TabIndex = 7
        Me.Label8.Text = "Conductor - CPC csa"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(6, 38)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(53, 15)
        Me.Label4.TabIndex = 10
        Me.Label4.Text = "Location"
        '
        'TextBoxLocation
        '
        Me.TextBoxLocation.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxLocation.Location = New System.Drawing.Point(87, 35)
        Me.TextBoxLocation.Name = "TextBoxLocation"
        Me.TextBoxLocation.Size = New System.Drawing.Size(250, 23)
        Me.TextBoxLocation.TabIndex = 2
        '
        'TextBoxDesignation
        '
        Me.TextBoxDesignation.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxDesignation.Location = New System.Drawing.Point(87, 9)
        Me.TextBoxDesignation.Name = "TextBoxDesignation"
        Me.TextBoxDesignation.Size = New System.Drawing.Size(250, 23)
        Me.TextBoxDesignation.TabIndex = 1
        Me.TextBoxDesignation.Text = "DB"
        '
        'NumericUpDown1
        '
        Me.NumericUpDown1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NumericUpDown1.Location = New System.Drawing.Point(87, 114)
        Me.NumericUpDown1.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.NumericUpDown1.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUpDown1.Name = "NumericUpDown1"
        Me.NumericUpDown1.Size = New System.Drawing.Size(75, 23)
        Me.NumericUpDown1.TabIndex = 6
        Me.NumericUpDown1.Value = New Decimal(New Integer() {4, 0, 0, 0})
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 116)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(35, 15)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Ways"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(7, 91)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(66, 15)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Phase label"
        '
        'RadioButtonTpn
        '
        Me.RadioButtonTpn.AutoSize = True
        Me.RadioButtonTpn.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RadioButtonTpn.Location = New System.Drawing.Point(153, 63)
        Me.RadioButtonTpn.Name = "RadioButtonTpn"
        Me.RadioButtonTpn.Size = New System.Drawing.Size(54, 19)
        Me.RadioButtonTpn.TabIndex = 4
        Me.RadioButtonTpn.Text = "Three"
        Me.RadioButtonTpn.UseVisualStyleBackColor = True
        '
        'RadioButtonSpn
        '
        Me.RadioButtonSpn.AutoSize = True
        Me.RadioButtonSpn.Checked = True
        Me.RadioButtonSpn.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RadioButtonSpn.Location = New System.Drawing.Point(84, 63)
        Me.RadioButtonSpn.Name = "RadioButtonSpn"
        Me.RadioButtonSpn.Size = New System.Drawing.Size(56, 19)
        Me.RadioButtonSpn.TabIndex = 3
        Me.RadioButtonSpn.TabStop = True
        Me.RadioButtonSpn.Text = "Single"
        Me.RadioButtonSpn.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 12)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(70, 15)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "Designation"
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.ToolStripContainer1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 24)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(343, 412)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Boards from design"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(176, 448)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(75, 23)
        Me.Button2.TabIndex = 2
        Me.Button2.Text = "Cancel"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(95, 448)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.TabIndex = 1
        Me.Button1.Text = "OK"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'DB_Selection
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(359, 476)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.Button1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DB_Selection"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Insert board"
        Me.ToolStripReportTree.ResumeLayout(False)
        Me.ToolStripReportTree.PerformLayout()
        Me.ToolStripContainer1.ContentPanel.ResumeLayout(False)
        Me.ToolStripContainer1.TopToolStripPanel.ResumeLayout(False)
        Me.ToolStripContainer1.TopToolStripPanel.PerformLayout()
        Me.ToolStripContainer1.ResumeLayout(False)
        Me.ToolStripContainer1.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.ComboBoxDevice.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ComboBoxCPC.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ComboBoxLive.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ComboBoxReference.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ComboBoxWireType.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ToolStripReportTree As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripButtonSelectAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripContainer1 As System.Windows.Forms.ToolStripContainer
    Friend WithEvents CheckedListBoxBoards As System.Windows.Forms.CheckedListBox
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TextBoxLocation As ElectricalOMCommon.TextBoxEx
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TextBoxDesignation As ElectricalOMCommon.TextBoxEx
    Friend WithEvents NumericUpDown1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents RadioButtonTpn As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonSpn As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents ComboBoxWireType As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents ComboBoxReference As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents ComboBoxLive As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents ComboBoxCPC As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents ComboBoxDevice As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents TextBoxkA As ElectricalOMCommon.TextBoxEx
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents TextBoxRating As ElectricalOMCommon.TextBoxEx
    Friend WithEvents TextBoxType As ElectricalOMCommon.TextBoxEx
    Friend WithEvents TextBoxBSEN As ElectricalOMCommon.TextBoxEx
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents CheckBoxSPWays As System.Windows.Forms.CheckBox
    Friend WithEvents ComboBoxSinglePhase As System.Windows.Forms.ComboBox
End Class
