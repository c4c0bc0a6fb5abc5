Partial Class BusbarsEditor
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.TreeView1 = New System.Windows.Forms.TreeView()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.InsertToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ManufactureToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.BasbarFamelyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.BasbarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.CopyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PasteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.DeleteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.MoveUpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MoveDownToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NumericUpDownNeutralMultiplier = New System.Windows.Forms.NumericUpDown()
        Me.LabelNeutralMult = New System.Windows.Forms.Label()
        Me.CheckBoxHidden = New System.Windows.Forms.CheckBox()
        Me.TextBoxGUID = New System.Windows.Forms.TextBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Buttonc = New System.Windows.Forms.Button()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.NumericUpDownTempGiven = New System.Windows.Forms.NumericUpDown()
        Me.NumericUpDown_CPC_CSA_Given_Casing = New System.Windows.Forms.NumericUpDown()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.NumericUpDown_CPC_CSA_Given_Integral = New System.Windows.Forms.NumericUpDown()
        Me.TextBoxKLive = New System.Windows.Forms.TextBox()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.NumericUpDownWithStandTime = New System.Windows.Forms.NumericUpDown()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.NumericUpDownXCPC20 = New System.Windows.Forms.NumericUpDown()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.NumericUpDownrXSteelCasingCPC20 = New System.Windows.Forms.NumericUpDown()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.NumericUpDownIscAt1sec = New System.Windows.Forms.NumericUpDown()
        Me.TextBoxKBasbarCase = New System.Windows.Forms.TextBox()
        Me.TextBoxKBasbar2 = New System.Windows.Forms.TextBox()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.NumericUpDownXVoltageDrop = New System.Windows.Forms.NumericUpDown()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.NumericUpDownRating = New System.Windows.Forms.NumericUpDown()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TextBoxCasingCSA = New System.Windows.Forms.TextBox()
        Me.NumericUpDownRLive20 = New System.Windows.Forms.NumericUpDown()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.NumericUpDownRCPC20 = New System.Windows.Forms.NumericUpDown()
        Me.NumericUpDownrRSteelCasingCPC20 = New System.Windows.Forms.NumericUpDown()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.NumericUpDownRVoltageDrop = New System.Windows.Forms.NumericUpDown()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TextBoxTemp = New System.Windows.Forms.TextBox()
        Me.NumericUpDownPeakkA = New System.Windows.Forms.NumericUpDown()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.TextBoxCPCCSA = New System.Windows.Forms.TextBox()
        Me.NumericUpDownI2t = New System.Windows.Forms.NumericUpDown()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.TextBoxLiveCSA = New System.Windows.Forms.TextBox()
        Me.NumericUpDownCh15 = New System.Windows.Forms.NumericUpDown()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.NumericUpDownCh33 = New System.Windows.Forms.NumericUpDown()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.NumericUpDownCh100 = New System.Windows.Forms.NumericUpDown()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.NumericUpDownCa95 = New System.Windows.Forms.NumericUpDown()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.NumericUpDownCa90 = New System.Windows.Forms.NumericUpDown()
        Me.NumericUpDownCa10 = New System.Windows.Forms.NumericUpDown()
        Me.NumericUpDownCa85 = New System.Windows.Forms.NumericUpDown()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.NumericUpDownCa15 = New System.Windows.Forms.NumericUpDown()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.NumericUpDownCa20 = New System.Windows.Forms.NumericUpDown()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.NumericUpDownCa80 = New System.Windows.Forms.NumericUpDown()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.NumericUpDownCa75 = New System.Windows.Forms.NumericUpDown()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.NumericUpDownCa70 = New System.Windows.Forms.NumericUpDown()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.NumericUpDownCa25 = New System.Windows.Forms.NumericUpDown()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.NumericUpDownCa30 = New System.Windows.Forms.NumericUpDown()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.NumericUpDownCa35 = New System.Windows.Forms.NumericUpDown()
        Me.NumericUpDownCa65 = New System.Windows.Forms.NumericUpDown()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.NumericUpDownCa60 = New System.Windows.Forms.NumericUpDown()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.NumericUpDownCa55 = New System.Windows.Forms.NumericUpDown()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.NumericUpDownCa40 = New System.Windows.Forms.NumericUpDown()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.NumericUpDownCa45 = New System.Windows.Forms.NumericUpDown()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.NumericUpDownCa50 = New System.Windows.Forms.NumericUpDown()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.TextBoxModel = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBoxMaterial = New System.Windows.Forms.GroupBox()
        Me.RadioButtonAl = New System.Windows.Forms.RadioButton()
        Me.RadioButtonCu = New System.Windows.Forms.RadioButton()
        Me.GroupBoxCaseMaterial = New System.Windows.Forms.GroupBox()
        Me.RadioButtonCaseSteel = New System.Windows.Forms.RadioButton()
        Me.RadioButtonCaseAl = New System.Windows.Forms.RadioButton()
        Me.RadioButtonCaseCu = New System.Windows.Forms.RadioButton()
        Me.ToolStripContainer1 = New System.Windows.Forms.ToolStripContainer()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButtonSave = New System.Windows.Forms.ToolStripButton()
        Me.NumericUpDownLoop_X_Ph_Ph = New System.Windows.Forms.NumericUpDown()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.NumericUpDownLoop_R_Ph_Ph = New System.Windows.Forms.NumericUpDown()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.NumericUpDownLoop_X_Ph_N = New System.Windows.Forms.NumericUpDown()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.NumericUpDownLoop_R_Ph_N = New System.Windows.Forms.NumericUpDown()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.NumericUpDownLoop_X_Ph_PE = New System.Windows.Forms.NumericUpDown()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.NumericUpDownLoop_R_Ph_PE = New System.Windows.Forms.NumericUpDown()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        CType(Me.NumericUpDownNeutralMultiplier, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.NumericUpDownTempGiven, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown_CPC_CSA_Given_Casing, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown_CPC_CSA_Given_Integral, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownWithStandTime, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownXCPC20, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownrXSteelCasingCPC20, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownIscAt1sec, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownXVoltageDrop, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownRating, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownRLive20, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownRCPC20, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownrRSteelCasingCPC20, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownRVoltageDrop, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownPeakkA, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownI2t, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownCh15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownCh33, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownCh100, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownCa95, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownCa90, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownCa10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownCa85, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownCa15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownCa20, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownCa80, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownCa75, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownCa70, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownCa25, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownCa30, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownCa35, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownCa65, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownCa60, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownCa55, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownCa40, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownCa45, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownCa50, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBoxMaterial.SuspendLayout()
        Me.GroupBoxCaseMaterial.SuspendLayout()
        Me.ToolStripContainer1.ContentPanel.SuspendLayout()
        Me.ToolStripContainer1.TopToolStripPanel.SuspendLayout()
        Me.ToolStripContainer1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        CType(Me.NumericUpDownLoop_X_Ph_Ph, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownLoop_R_Ph_Ph, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownLoop_X_Ph_N, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownLoop_R_Ph_N, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownLoop_X_Ph_PE, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownLoop_R_Ph_PE, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.TreeView1)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.NumericUpDownNeutralMultiplier)
        Me.SplitContainer1.Panel2.Controls.Add(Me.LabelNeutralMult)
        Me.SplitContainer1.Panel2.Controls.Add(Me.CheckBoxHidden)
        Me.SplitContainer1.Panel2.Controls.Add(Me.TextBoxGUID)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Panel1)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Label39)
        Me.SplitContainer1.Panel2.Controls.Add(Me.TextBoxModel)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Label1)
        Me.SplitContainer1.Panel2.Controls.Add(Me.GroupBoxMaterial)
        Me.SplitContainer1.Panel2.Controls.Add(Me.GroupBoxCaseMaterial)
        Me.SplitContainer1.Size = New System.Drawing.Size(875, 857)
        Me.SplitContainer1.SplitterDistance = 286
        Me.SplitContainer1.TabIndex = 0
        '
        'TreeView1
        '
        Me.TreeView1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.TreeView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TreeView1.HideSelection = False
        Me.TreeView1.HotTracking = True
        Me.TreeView1.Location = New System.Drawing.Point(0, 0)
        Me.TreeView1.Name = "TreeView1"
        Me.TreeView1.Size = New System.Drawing.Size(286, 857)
        Me.TreeView1.TabIndex = 0
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.InsertToolStripMenuItem, Me.ToolStripSeparator3, Me.CopyToolStripMenuItem, Me.PasteToolStripMenuItem, Me.ToolStripSeparator4, Me.DeleteToolStripMenuItem, Me.ToolStripSeparator5, Me.MoveUpToolStripMenuItem, Me.MoveDownToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(138, 154)
        '
        'InsertToolStripMenuItem
        '
        Me.InsertToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ManufactureToolStripMenuItem, Me.ToolStripSeparator1, Me.BasbarFamelyToolStripMenuItem, Me.ToolStripSeparator2, Me.BasbarToolStripMenuItem})
        Me.InsertToolStripMenuItem.Name = "InsertToolStripMenuItem"
        Me.InsertToolStripMenuItem.Size = New System.Drawing.Size(137, 22)
        Me.InsertToolStripMenuItem.Text = "Insert"
        '
        'ManufactureToolStripMenuItem
        '
        Me.ManufactureToolStripMenuItem.Name = "ManufactureToolStripMenuItem"
        Me.ManufactureToolStripMenuItem.Size = New System.Drawing.Size(150, 22)
        Me.ManufactureToolStripMenuItem.Text = "Manufacture"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(147, 6)
        '
        'BasbarFamelyToolStripMenuItem
        '
        Me.BasbarFamelyToolStripMenuItem.Name = "BasbarFamelyToolStripMenuItem"
        Me.BasbarFamelyToolStripMenuItem.Size = New System.Drawing.Size(150, 22)
        Me.BasbarFamelyToolStripMenuItem.Text = "Basbar Famely"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(147, 6)
        '
        'BasbarToolStripMenuItem
        '
        Me.BasbarToolStripMenuItem.Name = "BasbarToolStripMenuItem"
        Me.BasbarToolStripMenuItem.Size = New System.Drawing.Size(150, 22)
        Me.BasbarToolStripMenuItem.Text = "Basbar"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(134, 6)
        '
        'CopyToolStripMenuItem
        '
        Me.CopyToolStripMenuItem.Name = "CopyToolStripMenuItem"
        Me.CopyToolStripMenuItem.Size = New System.Drawing.Size(137, 22)
        Me.CopyToolStripMenuItem.Text = "Copy"
        '
        'PasteToolStripMenuItem
        '
        Me.PasteToolStripMenuItem.Name = "PasteToolStripMenuItem"
        Me.PasteToolStripMenuItem.Size = New System.Drawing.Size(137, 22)
        Me.PasteToolStripMenuItem.Text = "Paste"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(134, 6)
        '
        'DeleteToolStripMenuItem
        '
        Me.DeleteToolStripMenuItem.Name = "DeleteToolStripMenuItem"
        Me.DeleteToolStripMenuItem.Size = New System.Drawing.Size(137, 22)
        Me.DeleteToolStripMenuItem.Text = "Delete"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(134, 6)
        '
        'MoveUpToolStripMenuItem
        '
        Me.MoveUpToolStripMenuItem.Name = "MoveUpToolStripMenuItem"
        Me.MoveUpToolStripMenuItem.Size = New System.Drawing.Size(137, 22)
        Me.MoveUpToolStripMenuItem.Text = "Move up"
        '
        'MoveDownToolStripMenuItem
        '
        Me.MoveDownToolStripMenuItem.Name = "MoveDownToolStripMenuItem"
        Me.MoveDownToolStripMenuItem.Size = New System.Drawing.Size(137, 22)
        Me.MoveDownToolStripMenuItem.Text = "Move down"
        '
        'NumericUpDownNeutralMultiplier
        '
        Me.NumericUpDownNeutralMultiplier.DecimalPlaces = 1
        Me.NumericUpDownNeutralMultiplier.Increment = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.NumericUpDownNeutralMultiplier.Location = New System.Drawing.Point(513, 71)
        Me.NumericUpDownNeutralMultiplier.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.NumericUpDownNeutralMultiplier.Name = "NumericUpDownNeutralMultiplier"
        Me.NumericUpDownNeutralMultiplier.Size = New System.Drawing.Size(50, 20)
        Me.NumericUpDownNeutralMultiplier.TabIndex = 99
        Me.NumericUpDownNeutralMultiplier.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NumericUpDownNeutralMultiplier.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'LabelNeutralMult
        '
        Me.LabelNeutralMult.AutoSize = True
        Me.LabelNeutralMult.Location = New System.Drawing.Point(437, 74)
        Me.LabelNeutralMult.Name = "LabelNeutralMult"
        Me.LabelNeutralMult.Size = New System.Drawing.Size(72, 13)
        Me.LabelNeutralMult.TabIndex = 85
        Me.LabelNeutralMult.Text = "Neutral bars x"
        '
        'CheckBoxHidden
        '
        Me.CheckBoxHidden.AutoSize = True
        Me.CheckBoxHidden.Location = New System.Drawing.Point(482, 8)
        Me.CheckBoxHidden.Name = "CheckBoxHidden"
        Me.CheckBoxHidden.Size = New System.Drawing.Size(60, 17)
        Me.CheckBoxHidden.TabIndex = 79
        Me.CheckBoxHidden.Text = "Hidden"
        Me.CheckBoxHidden.UseVisualStyleBackColor = True
        '
        'TextBoxGUID
        '
        Me.TextBoxGUID.Location = New System.Drawing.Point(174, 6)
        Me.TextBoxGUID.Name = "TextBoxGUID"
        Me.TextBoxGUID.ReadOnly = True
        Me.TextBoxGUID.Size = New System.Drawing.Size(281, 20)
        Me.TextBoxGUID.TabIndex = 77
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label54)
        Me.Panel1.Controls.Add(Me.NumericUpDownLoop_X_Ph_PE)
        Me.Panel1.Controls.Add(Me.Label55)
        Me.Panel1.Controls.Add(Me.NumericUpDownLoop_R_Ph_PE)
        Me.Panel1.Controls.Add(Me.Label52)
        Me.Panel1.Controls.Add(Me.NumericUpDownLoop_X_Ph_N)
        Me.Panel1.Controls.Add(Me.Label53)
        Me.Panel1.Controls.Add(Me.NumericUpDownLoop_R_Ph_N)
        Me.Panel1.Controls.Add(Me.Label46)
        Me.Panel1.Controls.Add(Me.NumericUpDownLoop_X_Ph_Ph)
        Me.Panel1.Controls.Add(Me.Label51)
        Me.Panel1.Controls.Add(Me.NumericUpDownLoop_R_Ph_Ph)
        Me.Panel1.Controls.Add(Me.Button2)
        Me.Panel1.Controls.Add(Me.Button1)
        Me.Panel1.Controls.Add(Me.Buttonc)
        Me.Panel1.Controls.Add(Me.Label50)
        Me.Panel1.Controls.Add(Me.NumericUpDownTempGiven)
        Me.Panel1.Controls.Add(Me.NumericUpDown_CPC_CSA_Given_Casing)
        Me.Panel1.Controls.Add(Me.Label49)
        Me.Panel1.Controls.Add(Me.NumericUpDown_CPC_CSA_Given_Integral)
        Me.Panel1.Controls.Add(Me.TextBoxKLive)
        Me.Panel1.Controls.Add(Me.Label48)
        Me.Panel1.Controls.Add(Me.NumericUpDownWithStandTime)
        Me.Panel1.Controls.Add(Me.Label47)
        Me.Panel1.Controls.Add(Me.Label45)
        Me.Panel1.Controls.Add(Me.NumericUpDownXCPC20)
        Me.Panel1.Controls.Add(Me.Label44)
        Me.Panel1.Controls.Add(Me.NumericUpDownrXSteelCasingCPC20)
        Me.Panel1.Controls.Add(Me.Label43)
        Me.Panel1.Controls.Add(Me.NumericUpDownIscAt1sec)
        Me.Panel1.Controls.Add(Me.TextBoxKBasbarCase)
        Me.Panel1.Controls.Add(Me.TextBoxKBasbar2)
        Me.Panel1.Controls.Add(Me.Label42)
        Me.Panel1.Controls.Add(Me.Label41)
        Me.Panel1.Controls.Add(Me.NumericUpDownXVoltageDrop)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.NumericUpDownRating)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.TextBoxCasingCSA)
        Me.Panel1.Controls.Add(Me.NumericUpDownRLive20)
        Me.Panel1.Controls.Add(Me.Label38)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.Label40)
        Me.Panel1.Controls.Add(Me.NumericUpDownRCPC20)
        Me.Panel1.Controls.Add(Me.NumericUpDownrRSteelCasingCPC20)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.NumericUpDownRVoltageDrop)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.TextBoxTemp)
        Me.Panel1.Controls.Add(Me.NumericUpDownPeakkA)
        Me.Panel1.Controls.Add(Me.Label36)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.TextBoxCPCCSA)
        Me.Panel1.Controls.Add(Me.NumericUpDownI2t)
        Me.Panel1.Controls.Add(Me.Label35)
        Me.Panel1.Controls.Add(Me.Label8)
        Me.Panel1.Controls.Add(Me.TextBoxLiveCSA)
        Me.Panel1.Controls.Add(Me.NumericUpDownCh15)
        Me.Panel1.Controls.Add(Me.Label33)
        Me.Panel1.Controls.Add(Me.Label9)
        Me.Panel1.Controls.Add(Me.Label34)
        Me.Panel1.Controls.Add(Me.NumericUpDownCh33)
        Me.Panel1.Controls.Add(Me.Label27)
        Me.Panel1.Controls.Add(Me.Label10)
        Me.Panel1.Controls.Add(Me.Label28)
        Me.Panel1.Controls.Add(Me.NumericUpDownCh100)
        Me.Panel1.Controls.Add(Me.Label29)
        Me.Panel1.Controls.Add(Me.Label11)
        Me.Panel1.Controls.Add(Me.NumericUpDownCa95)
        Me.Panel1.Controls.Add(Me.Label15)
        Me.Panel1.Controls.Add(Me.NumericUpDownCa90)
        Me.Panel1.Controls.Add(Me.NumericUpDownCa10)
        Me.Panel1.Controls.Add(Me.NumericUpDownCa85)
        Me.Panel1.Controls.Add(Me.Label14)
        Me.Panel1.Controls.Add(Me.Label30)
        Me.Panel1.Controls.Add(Me.NumericUpDownCa15)
        Me.Panel1.Controls.Add(Me.Label31)
        Me.Panel1.Controls.Add(Me.NumericUpDownCa20)
        Me.Panel1.Controls.Add(Me.Label32)
        Me.Panel1.Controls.Add(Me.Label16)
        Me.Panel1.Controls.Add(Me.NumericUpDownCa80)
        Me.Panel1.Controls.Add(Me.Label12)
        Me.Panel1.Controls.Add(Me.NumericUpDownCa75)
        Me.Panel1.Controls.Add(Me.Label13)
        Me.Panel1.Controls.Add(Me.NumericUpDownCa70)
        Me.Panel1.Controls.Add(Me.Label17)
        Me.Panel1.Controls.Add(Me.Label21)
        Me.Panel1.Controls.Add(Me.NumericUpDownCa25)
        Me.Panel1.Controls.Add(Me.Label22)
        Me.Panel1.Controls.Add(Me.NumericUpDownCa30)
        Me.Panel1.Controls.Add(Me.Label23)
        Me.Panel1.Controls.Add(Me.NumericUpDownCa35)
        Me.Panel1.Controls.Add(Me.NumericUpDownCa65)
        Me.Panel1.Controls.Add(Me.Label20)
        Me.Panel1.Controls.Add(Me.NumericUpDownCa60)
        Me.Panel1.Controls.Add(Me.Label19)
        Me.Panel1.Controls.Add(Me.NumericUpDownCa55)
        Me.Panel1.Controls.Add(Me.Label18)
        Me.Panel1.Controls.Add(Me.Label24)
        Me.Panel1.Controls.Add(Me.NumericUpDownCa40)
        Me.Panel1.Controls.Add(Me.Label25)
        Me.Panel1.Controls.Add(Me.NumericUpDownCa45)
        Me.Panel1.Controls.Add(Me.Label26)
        Me.Panel1.Controls.Add(Me.NumericUpDownCa50)
        Me.Panel1.Controls.Add(Me.Label37)
        Me.Panel1.Location = New System.Drawing.Point(8, 108)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(565, 737)
        Me.Panel1.TabIndex = 78
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(516, 238)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(28, 23)
        Me.Button2.TabIndex = 102
        Me.Button2.Text = "C"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(346, 490)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(28, 23)
        Me.Button1.TabIndex = 101
        Me.Button1.Text = "C"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Buttonc
        '
        Me.Buttonc.Location = New System.Drawing.Point(503, 656)
        Me.Buttonc.Name = "Buttonc"
        Me.Buttonc.Size = New System.Drawing.Size(28, 23)
        Me.Buttonc.TabIndex = 100
        Me.Buttonc.Text = "C"
        Me.Buttonc.UseVisualStyleBackColor = True
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.Location = New System.Drawing.Point(483, 18)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(65, 13)
        Me.Label50.TabIndex = 99
        Me.Label50.Text = "Temp Given"
        '
        'NumericUpDownTempGiven
        '
        Me.NumericUpDownTempGiven.DecimalPlaces = 2
        Me.NumericUpDownTempGiven.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.NumericUpDownTempGiven.Location = New System.Drawing.Point(489, 37)
        Me.NumericUpDownTempGiven.Maximum = New Decimal(New Integer() {1000000, 0, 0, 0})
        Me.NumericUpDownTempGiven.Name = "NumericUpDownTempGiven"
        Me.NumericUpDownTempGiven.Size = New System.Drawing.Size(55, 20)
        Me.NumericUpDownTempGiven.TabIndex = 98
        '
        'NumericUpDown_CPC_CSA_Given_Casing
        '
        Me.NumericUpDown_CPC_CSA_Given_Casing.DecimalPlaces = 2
        Me.NumericUpDown_CPC_CSA_Given_Casing.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.NumericUpDown_CPC_CSA_Given_Casing.Location = New System.Drawing.Point(489, 214)
        Me.NumericUpDown_CPC_CSA_Given_Casing.Maximum = New Decimal(New Integer() {1000000, 0, 0, 0})
        Me.NumericUpDown_CPC_CSA_Given_Casing.Name = "NumericUpDown_CPC_CSA_Given_Casing"
        Me.NumericUpDown_CPC_CSA_Given_Casing.Size = New System.Drawing.Size(55, 20)
        Me.NumericUpDown_CPC_CSA_Given_Casing.TabIndex = 97
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.Location = New System.Drawing.Point(483, 133)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(59, 13)
        Me.Label49.TabIndex = 96
        Me.Label49.Text = "CSA Given"
        '
        'NumericUpDown_CPC_CSA_Given_Integral
        '
        Me.NumericUpDown_CPC_CSA_Given_Integral.DecimalPlaces = 2
        Me.NumericUpDown_CPC_CSA_Given_Integral.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.NumericUpDown_CPC_CSA_Given_Integral.Location = New System.Drawing.Point(489, 152)
        Me.NumericUpDown_CPC_CSA_Given_Integral.Maximum = New Decimal(New Integer() {1000000, 0, 0, 0})
        Me.NumericUpDown_CPC_CSA_Given_Integral.Name = "NumericUpDown_CPC_CSA_Given_Integral"
        Me.NumericUpDown_CPC_CSA_Given_Integral.Size = New System.Drawing.Size(55, 20)
        Me.NumericUpDown_CPC_CSA_Given_Integral.TabIndex = 95
        '
        'TextBoxKLive
        '
        Me.TextBoxKLive.Location = New System.Drawing.Point(430, 92)
        Me.TextBoxKLive.Name = "TextBoxKLive"
        Me.TextBoxKLive.ReadOnly = True
        Me.TextBoxKLive.Size = New System.Drawing.Size(55, 20)
        Me.TextBoxKLive.TabIndex = 94
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.Location = New System.Drawing.Point(355, 522)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(42, 13)
        Me.Label48.TabIndex = 93
        Me.Label48.Text = " for t (s)"
        '
        'NumericUpDownWithStandTime
        '
        Me.NumericUpDownWithStandTime.DecimalPlaces = 3
        Me.NumericUpDownWithStandTime.Location = New System.Drawing.Point(401, 519)
        Me.NumericUpDownWithStandTime.Maximum = New Decimal(New Integer() {1000000000, 0, 0, 0})
        Me.NumericUpDownWithStandTime.Minimum = New Decimal(New Integer() {1, 0, 0, 196608})
        Me.NumericUpDownWithStandTime.Name = "NumericUpDownWithStandTime"
        Me.NumericUpDownWithStandTime.Size = New System.Drawing.Size(55, 20)
        Me.NumericUpDownWithStandTime.TabIndex = 92
        Me.NumericUpDownWithStandTime.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.Location = New System.Drawing.Point(431, 198)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(46, 13)
        Me.Label47.TabIndex = 91
        Me.Label47.Text = "k Factor"
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Location = New System.Drawing.Point(3, 181)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(130, 13)
        Me.Label45.TabIndex = 87
        Me.Label45.Text = "X 20 CPC Integral (mΩ/m)"
        '
        'NumericUpDownXCPC20
        '
        Me.NumericUpDownXCPC20.DecimalPlaces = 5
        Me.NumericUpDownXCPC20.Increment = New Decimal(New Integer() {1, 0, 0, 196608})
        Me.NumericUpDownXCPC20.Location = New System.Drawing.Point(174, 179)
        Me.NumericUpDownXCPC20.Maximum = New Decimal(New Integer() {1000000, 0, 0, 0})
        Me.NumericUpDownXCPC20.Name = "NumericUpDownXCPC20"
        Me.NumericUpDownXCPC20.Size = New System.Drawing.Size(95, 20)
        Me.NumericUpDownXCPC20.TabIndex = 88
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Location = New System.Drawing.Point(4, 243)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(127, 13)
        Me.Label44.TabIndex = 86
        Me.Label44.Text = "X 20 CPC Casing (mΩ/m)"
        '
        'NumericUpDownrXSteelCasingCPC20
        '
        Me.NumericUpDownrXSteelCasingCPC20.DecimalPlaces = 5
        Me.NumericUpDownrXSteelCasingCPC20.Increment = New Decimal(New Integer() {1, 0, 0, 196608})
        Me.NumericUpDownrXSteelCasingCPC20.Location = New System.Drawing.Point(174, 241)
        Me.NumericUpDownrXSteelCasingCPC20.Maximum = New Decimal(New Integer() {1000000, 0, 0, 0})
        Me.NumericUpDownrXSteelCasingCPC20.Name = "NumericUpDownrXSteelCasingCPC20"
        Me.NumericUpDownrXSteelCasingCPC20.Size = New System.Drawing.Size(95, 20)
        Me.NumericUpDownrXSteelCasingCPC20.TabIndex = 85
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Location = New System.Drawing.Point(4, 521)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(190, 13)
        Me.Label43.TabIndex = 82
        Me.Label43.Text = "Rated short-time withstand current (kA)"
        '
        'NumericUpDownIscAt1sec
        '
        Me.NumericUpDownIscAt1sec.DecimalPlaces = 3
        Me.NumericUpDownIscAt1sec.Location = New System.Drawing.Point(245, 519)
        Me.NumericUpDownIscAt1sec.Maximum = New Decimal(New Integer() {1000000000, 0, 0, 0})
        Me.NumericUpDownIscAt1sec.Name = "NumericUpDownIscAt1sec"
        Me.NumericUpDownIscAt1sec.Size = New System.Drawing.Size(95, 20)
        Me.NumericUpDownIscAt1sec.TabIndex = 83
        '
        'TextBoxKBasbarCase
        '
        Me.TextBoxKBasbarCase.Location = New System.Drawing.Point(430, 214)
        Me.TextBoxKBasbarCase.Name = "TextBoxKBasbarCase"
        Me.TextBoxKBasbarCase.ReadOnly = True
        Me.TextBoxKBasbarCase.Size = New System.Drawing.Size(55, 20)
        Me.TextBoxKBasbarCase.TabIndex = 81
        '
        'TextBoxKBasbar2
        '
        Me.TextBoxKBasbar2.Location = New System.Drawing.Point(430, 152)
        Me.TextBoxKBasbar2.Name = "TextBoxKBasbar2"
        Me.TextBoxKBasbar2.ReadOnly = True
        Me.TextBoxKBasbar2.Size = New System.Drawing.Size(55, 20)
        Me.TextBoxKBasbar2.TabIndex = 80
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Location = New System.Drawing.Point(436, 70)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(46, 13)
        Me.Label42.TabIndex = 78
        Me.Label42.Text = "k Factor"
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Location = New System.Drawing.Point(3, 63)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(76, 13)
        Me.Label41.TabIndex = 76
        Me.Label41.Text = "X Live (mΩ/m)"
        '
        'NumericUpDownXVoltageDrop
        '
        Me.NumericUpDownXVoltageDrop.DecimalPlaces = 5
        Me.NumericUpDownXVoltageDrop.Increment = New Decimal(New Integer() {1, 0, 0, 196608})
        Me.NumericUpDownXVoltageDrop.Location = New System.Drawing.Point(173, 63)
        Me.NumericUpDownXVoltageDrop.Maximum = New Decimal(New Integer() {1000000, 0, 0, 0})
        Me.NumericUpDownXVoltageDrop.Name = "NumericUpDownXVoltageDrop"
        Me.NumericUpDownXVoltageDrop.Size = New System.Drawing.Size(95, 20)
        Me.NumericUpDownXVoltageDrop.TabIndex = 77
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(3, 14)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(54, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Rating (A)"
        '
        'NumericUpDownRating
        '
        Me.NumericUpDownRating.DecimalPlaces = 2
        Me.NumericUpDownRating.Location = New System.Drawing.Point(173, 12)
        Me.NumericUpDownRating.Maximum = New Decimal(New Integer() {1000000, 0, 0, 0})
        Me.NumericUpDownRating.Minimum = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.NumericUpDownRating.Name = "NumericUpDownRating"
        Me.NumericUpDownRating.Size = New System.Drawing.Size(95, 20)
        Me.NumericUpDownRating.TabIndex = 3
        Me.NumericUpDownRating.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(3, 99)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(92, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "R 20 Live (mΩ/m)"
        '
        'TextBoxCasingCSA
        '
        Me.TextBoxCasingCSA.Location = New System.Drawing.Point(372, 214)
        Me.TextBoxCasingCSA.Name = "TextBoxCasingCSA"
        Me.TextBoxCasingCSA.ReadOnly = True
        Me.TextBoxCasingCSA.Size = New System.Drawing.Size(55, 20)
        Me.TextBoxCasingCSA.TabIndex = 75
        '
        'NumericUpDownRLive20
        '
        Me.NumericUpDownRLive20.DecimalPlaces = 5
        Me.NumericUpDownRLive20.Increment = New Decimal(New Integer() {1, 0, 0, 196608})
        Me.NumericUpDownRLive20.Location = New System.Drawing.Point(173, 95)
        Me.NumericUpDownRLive20.Maximum = New Decimal(New Integer() {1000000, 0, 0, 0})
        Me.NumericUpDownRLive20.Name = "NumericUpDownRLive20"
        Me.NumericUpDownRLive20.Size = New System.Drawing.Size(95, 20)
        Me.NumericUpDownRLive20.TabIndex = 5
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(274, 217)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(91, 13)
        Me.Label38.TabIndex = 72
        Me.Label38.Text = "Casing CSA (mm²)"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(3, 155)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(131, 13)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "R 20 CPC Integral (mΩ/m)"
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Location = New System.Drawing.Point(4, 217)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(128, 13)
        Me.Label40.TabIndex = 74
        Me.Label40.Text = "R 20 CPC Casing (mΩ/m)"
        '
        'NumericUpDownRCPC20
        '
        Me.NumericUpDownRCPC20.DecimalPlaces = 5
        Me.NumericUpDownRCPC20.Increment = New Decimal(New Integer() {1, 0, 0, 196608})
        Me.NumericUpDownRCPC20.Location = New System.Drawing.Point(174, 153)
        Me.NumericUpDownRCPC20.Maximum = New Decimal(New Integer() {1000000, 0, 0, 0})
        Me.NumericUpDownRCPC20.Name = "NumericUpDownRCPC20"
        Me.NumericUpDownRCPC20.Size = New System.Drawing.Size(95, 20)
        Me.NumericUpDownRCPC20.TabIndex = 7
        '
        'NumericUpDownrRSteelCasingCPC20
        '
        Me.NumericUpDownrRSteelCasingCPC20.DecimalPlaces = 5
        Me.NumericUpDownrRSteelCasingCPC20.Increment = New Decimal(New Integer() {1, 0, 0, 196608})
        Me.NumericUpDownrRSteelCasingCPC20.Location = New System.Drawing.Point(174, 215)
        Me.NumericUpDownrRSteelCasingCPC20.Maximum = New Decimal(New Integer() {1000000, 0, 0, 0})
        Me.NumericUpDownrRSteelCasingCPC20.Name = "NumericUpDownrRSteelCasingCPC20"
        Me.NumericUpDownrRSteelCasingCPC20.Size = New System.Drawing.Size(95, 20)
        Me.NumericUpDownrRSteelCasingCPC20.TabIndex = 73
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(3, 38)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(77, 13)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "R Live (mΩ/m)"
        '
        'NumericUpDownRVoltageDrop
        '
        Me.NumericUpDownRVoltageDrop.DecimalPlaces = 5
        Me.NumericUpDownRVoltageDrop.Increment = New Decimal(New Integer() {1, 0, 0, 196608})
        Me.NumericUpDownRVoltageDrop.Location = New System.Drawing.Point(173, 38)
        Me.NumericUpDownRVoltageDrop.Maximum = New Decimal(New Integer() {1000000, 0, 0, 0})
        Me.NumericUpDownRVoltageDrop.Name = "NumericUpDownRVoltageDrop"
        Me.NumericUpDownRVoltageDrop.Size = New System.Drawing.Size(95, 20)
        Me.NumericUpDownRVoltageDrop.TabIndex = 9
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(4, 470)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(164, 13)
        Me.Label6.TabIndex = 10
        Me.Label6.Text = "Short-circuit Peak Withstand (kA)"
        '
        'TextBoxTemp
        '
        Me.TextBoxTemp.Location = New System.Drawing.Point(371, 37)
        Me.TextBoxTemp.Name = "TextBoxTemp"
        Me.TextBoxTemp.ReadOnly = True
        Me.TextBoxTemp.Size = New System.Drawing.Size(55, 20)
        Me.TextBoxTemp.TabIndex = 68
        '
        'NumericUpDownPeakkA
        '
        Me.NumericUpDownPeakkA.DecimalPlaces = 3
        Me.NumericUpDownPeakkA.Location = New System.Drawing.Point(245, 468)
        Me.NumericUpDownPeakkA.Maximum = New Decimal(New Integer() {1000000000, 0, 0, 0})
        Me.NumericUpDownPeakkA.Name = "NumericUpDownPeakkA"
        Me.NumericUpDownPeakkA.Size = New System.Drawing.Size(95, 20)
        Me.NumericUpDownPeakkA.TabIndex = 11
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(274, 155)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(80, 13)
        Me.Label36.TabIndex = 67
        Me.Label36.Text = "CPC CSA (mm²)"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(3, 495)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(165, 13)
        Me.Label7.TabIndex = 12
        Me.Label7.Text = "Maximum thermal limit I²t (A²t) x10³"
        '
        'TextBoxCPCCSA
        '
        Me.TextBoxCPCCSA.Location = New System.Drawing.Point(372, 152)
        Me.TextBoxCPCCSA.Name = "TextBoxCPCCSA"
        Me.TextBoxCPCCSA.ReadOnly = True
        Me.TextBoxCPCCSA.Size = New System.Drawing.Size(55, 20)
        Me.TextBoxCPCCSA.TabIndex = 66
        '
        'NumericUpDownI2t
        '
        Me.NumericUpDownI2t.DecimalPlaces = 3
        Me.NumericUpDownI2t.Location = New System.Drawing.Point(245, 493)
        Me.NumericUpDownI2t.Maximum = New Decimal(New Integer() {1000000000, 0, 0, 0})
        Me.NumericUpDownI2t.Name = "NumericUpDownI2t"
        Me.NumericUpDownI2t.Size = New System.Drawing.Size(95, 20)
        Me.NumericUpDownI2t.TabIndex = 13
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(273, 95)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(79, 13)
        Me.Label35.TabIndex = 65
        Me.Label35.Text = "Live CSA (mm²)"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(1, 555)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(380, 13)
        Me.Label8.TabIndex = 14
        Me.Label8.Text = "Correction factor for operational current as a function of 3rd-order harmonic (Ch)"
        '
        'TextBoxLiveCSA
        '
        Me.TextBoxLiveCSA.Location = New System.Drawing.Point(371, 92)
        Me.TextBoxLiveCSA.Name = "TextBoxLiveCSA"
        Me.TextBoxLiveCSA.ReadOnly = True
        Me.TextBoxLiveCSA.Size = New System.Drawing.Size(55, 20)
        Me.TextBoxLiveCSA.TabIndex = 64
        '
        'NumericUpDownCh15
        '
        Me.NumericUpDownCh15.DecimalPlaces = 3
        Me.NumericUpDownCh15.Location = New System.Drawing.Point(4, 590)
        Me.NumericUpDownCh15.Maximum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.NumericUpDownCh15.Name = "NumericUpDownCh15"
        Me.NumericUpDownCh15.Size = New System.Drawing.Size(72, 20)
        Me.NumericUpDownCh15.TabIndex = 15
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(5, 705)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(20, 13)
        Me.Label33.TabIndex = 63
        Me.Label33.Text = "Ca"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(8, 571)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(62, 13)
        Me.Label9.TabIndex = 16
        Me.Label9.Text = "THD ≤ 15%"
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(4, 687)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(18, 13)
        Me.Label34.TabIndex = 62
        Me.Label34.Text = "°C"
        '
        'NumericUpDownCh33
        '
        Me.NumericUpDownCh33.DecimalPlaces = 3
        Me.NumericUpDownCh33.Location = New System.Drawing.Point(112, 590)
        Me.NumericUpDownCh33.Maximum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.NumericUpDownCh33.Name = "NumericUpDownCh33"
        Me.NumericUpDownCh33.Size = New System.Drawing.Size(72, 20)
        Me.NumericUpDownCh33.TabIndex = 17
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(464, 688)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(19, 13)
        Me.Label27.TabIndex = 61
        Me.Label27.Text = "95"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(109, 571)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(86, 13)
        Me.Label10.TabIndex = 18
        Me.Label10.Text = "15 < THD ≤ 33%"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(412, 688)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(19, 13)
        Me.Label28.TabIndex = 60
        Me.Label28.Text = "90"
        '
        'NumericUpDownCh100
        '
        Me.NumericUpDownCh100.DecimalPlaces = 3
        Me.NumericUpDownCh100.Location = New System.Drawing.Point(222, 590)
        Me.NumericUpDownCh100.Maximum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.NumericUpDownCh100.Name = "NumericUpDownCh100"
        Me.NumericUpDownCh100.Size = New System.Drawing.Size(72, 20)
        Me.NumericUpDownCh100.TabIndex = 19
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(357, 688)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(19, 13)
        Me.Label29.TabIndex = 59
        Me.Label29.Text = "85"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(227, 571)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(62, 13)
        Me.Label11.TabIndex = 20
        Me.Label11.Text = "THD > 33%"
        '
        'NumericUpDownCa95
        '
        Me.NumericUpDownCa95.DecimalPlaces = 3
        Me.NumericUpDownCa95.Location = New System.Drawing.Point(450, 703)
        Me.NumericUpDownCa95.Maximum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.NumericUpDownCa95.Name = "NumericUpDownCa95"
        Me.NumericUpDownCa95.Size = New System.Drawing.Size(47, 20)
        Me.NumericUpDownCa95.TabIndex = 58
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(1, 619)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(385, 13)
        Me.Label15.TabIndex = 21
        Me.Label15.Text = "Correction factor for operational current as a function of ambient temperature(Ca)"
        '
        'NumericUpDownCa90
        '
        Me.NumericUpDownCa90.DecimalPlaces = 3
        Me.NumericUpDownCa90.Location = New System.Drawing.Point(398, 703)
        Me.NumericUpDownCa90.Maximum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.NumericUpDownCa90.Name = "NumericUpDownCa90"
        Me.NumericUpDownCa90.Size = New System.Drawing.Size(47, 20)
        Me.NumericUpDownCa90.TabIndex = 57
        '
        'NumericUpDownCa10
        '
        Me.NumericUpDownCa10.DecimalPlaces = 3
        Me.NumericUpDownCa10.Location = New System.Drawing.Point(34, 659)
        Me.NumericUpDownCa10.Maximum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.NumericUpDownCa10.Name = "NumericUpDownCa10"
        Me.NumericUpDownCa10.Size = New System.Drawing.Size(47, 20)
        Me.NumericUpDownCa10.TabIndex = 22
        '
        'NumericUpDownCa85
        '
        Me.NumericUpDownCa85.DecimalPlaces = 3
        Me.NumericUpDownCa85.Location = New System.Drawing.Point(346, 703)
        Me.NumericUpDownCa85.Maximum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.NumericUpDownCa85.Name = "NumericUpDownCa85"
        Me.NumericUpDownCa85.Size = New System.Drawing.Size(47, 20)
        Me.NumericUpDownCa85.TabIndex = 56
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(4, 643)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(18, 13)
        Me.Label14.TabIndex = 23
        Me.Label14.Text = "°C"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(308, 688)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(19, 13)
        Me.Label30.TabIndex = 55
        Me.Label30.Text = "80"
        '
        'NumericUpDownCa15
        '
        Me.NumericUpDownCa15.DecimalPlaces = 3
        Me.NumericUpDownCa15.Location = New System.Drawing.Point(86, 659)
        Me.NumericUpDownCa15.Maximum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.NumericUpDownCa15.Name = "NumericUpDownCa15"
        Me.NumericUpDownCa15.Size = New System.Drawing.Size(47, 20)
        Me.NumericUpDownCa15.TabIndex = 24
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(256, 688)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(19, 13)
        Me.Label31.TabIndex = 54
        Me.Label31.Text = "75"
        '
        'NumericUpDownCa20
        '
        Me.NumericUpDownCa20.DecimalPlaces = 3
        Me.NumericUpDownCa20.Location = New System.Drawing.Point(138, 659)
        Me.NumericUpDownCa20.Maximum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.NumericUpDownCa20.Name = "NumericUpDownCa20"
        Me.NumericUpDownCa20.Size = New System.Drawing.Size(47, 20)
        Me.NumericUpDownCa20.TabIndex = 26
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(201, 688)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(19, 13)
        Me.Label32.TabIndex = 53
        Me.Label32.Text = "70"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(5, 661)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(20, 13)
        Me.Label16.TabIndex = 28
        Me.Label16.Text = "Ca"
        '
        'NumericUpDownCa80
        '
        Me.NumericUpDownCa80.DecimalPlaces = 3
        Me.NumericUpDownCa80.Location = New System.Drawing.Point(294, 703)
        Me.NumericUpDownCa80.Maximum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.NumericUpDownCa80.Name = "NumericUpDownCa80"
        Me.NumericUpDownCa80.Size = New System.Drawing.Size(47, 20)
        Me.NumericUpDownCa80.TabIndex = 52
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(46, 643)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(19, 13)
        Me.Label12.TabIndex = 29
        Me.Label12.Text = "10"
        '
        'NumericUpDownCa75
        '
        Me.NumericUpDownCa75.DecimalPlaces = 3
        Me.NumericUpDownCa75.Location = New System.Drawing.Point(242, 703)
        Me.NumericUpDownCa75.Maximum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.NumericUpDownCa75.Name = "NumericUpDownCa75"
        Me.NumericUpDownCa75.Size = New System.Drawing.Size(47, 20)
        Me.NumericUpDownCa75.TabIndex = 51
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(101, 643)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(19, 13)
        Me.Label13.TabIndex = 30
        Me.Label13.Text = "15"
        '
        'NumericUpDownCa70
        '
        Me.NumericUpDownCa70.DecimalPlaces = 3
        Me.NumericUpDownCa70.Location = New System.Drawing.Point(190, 703)
        Me.NumericUpDownCa70.Maximum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.NumericUpDownCa70.Name = "NumericUpDownCa70"
        Me.NumericUpDownCa70.Size = New System.Drawing.Size(47, 20)
        Me.NumericUpDownCa70.TabIndex = 50
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(153, 643)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(19, 13)
        Me.Label17.TabIndex = 31
        Me.Label17.Text = "20"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(152, 688)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(19, 13)
        Me.Label21.TabIndex = 49
        Me.Label21.Text = "65"
        '
        'NumericUpDownCa25
        '
        Me.NumericUpDownCa25.DecimalPlaces = 3
        Me.NumericUpDownCa25.Location = New System.Drawing.Point(190, 659)
        Me.NumericUpDownCa25.Maximum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.NumericUpDownCa25.Name = "NumericUpDownCa25"
        Me.NumericUpDownCa25.Size = New System.Drawing.Size(47, 20)
        Me.NumericUpDownCa25.TabIndex = 32
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(100, 688)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(19, 13)
        Me.Label22.TabIndex = 48
        Me.Label22.Text = "60"
        '
        'NumericUpDownCa30
        '
        Me.NumericUpDownCa30.DecimalPlaces = 3
        Me.NumericUpDownCa30.Location = New System.Drawing.Point(242, 659)
        Me.NumericUpDownCa30.Maximum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.NumericUpDownCa30.Name = "NumericUpDownCa30"
        Me.NumericUpDownCa30.Size = New System.Drawing.Size(47, 20)
        Me.NumericUpDownCa30.TabIndex = 33
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(45, 688)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(19, 13)
        Me.Label23.TabIndex = 47
        Me.Label23.Text = "55"
        '
        'NumericUpDownCa35
        '
        Me.NumericUpDownCa35.DecimalPlaces = 3
        Me.NumericUpDownCa35.Location = New System.Drawing.Point(294, 659)
        Me.NumericUpDownCa35.Maximum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.NumericUpDownCa35.Name = "NumericUpDownCa35"
        Me.NumericUpDownCa35.Size = New System.Drawing.Size(47, 20)
        Me.NumericUpDownCa35.TabIndex = 34
        '
        'NumericUpDownCa65
        '
        Me.NumericUpDownCa65.DecimalPlaces = 3
        Me.NumericUpDownCa65.Location = New System.Drawing.Point(138, 703)
        Me.NumericUpDownCa65.Maximum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.NumericUpDownCa65.Name = "NumericUpDownCa65"
        Me.NumericUpDownCa65.Size = New System.Drawing.Size(47, 20)
        Me.NumericUpDownCa65.TabIndex = 46
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(202, 643)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(19, 13)
        Me.Label20.TabIndex = 35
        Me.Label20.Text = "25"
        '
        'NumericUpDownCa60
        '
        Me.NumericUpDownCa60.DecimalPlaces = 3
        Me.NumericUpDownCa60.Location = New System.Drawing.Point(86, 703)
        Me.NumericUpDownCa60.Maximum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.NumericUpDownCa60.Name = "NumericUpDownCa60"
        Me.NumericUpDownCa60.Size = New System.Drawing.Size(47, 20)
        Me.NumericUpDownCa60.TabIndex = 45
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(257, 643)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(19, 13)
        Me.Label19.TabIndex = 36
        Me.Label19.Text = "30"
        '
        'NumericUpDownCa55
        '
        Me.NumericUpDownCa55.DecimalPlaces = 3
        Me.NumericUpDownCa55.Location = New System.Drawing.Point(34, 703)
        Me.NumericUpDownCa55.Maximum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.NumericUpDownCa55.Name = "NumericUpDownCa55"
        Me.NumericUpDownCa55.Size = New System.Drawing.Size(47, 20)
        Me.NumericUpDownCa55.TabIndex = 44
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(309, 643)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(19, 13)
        Me.Label18.TabIndex = 37
        Me.Label18.Text = "35"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(465, 643)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(19, 13)
        Me.Label24.TabIndex = 43
        Me.Label24.Text = "50"
        '
        'NumericUpDownCa40
        '
        Me.NumericUpDownCa40.DecimalPlaces = 3
        Me.NumericUpDownCa40.Location = New System.Drawing.Point(346, 659)
        Me.NumericUpDownCa40.Maximum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.NumericUpDownCa40.Name = "NumericUpDownCa40"
        Me.NumericUpDownCa40.Size = New System.Drawing.Size(47, 20)
        Me.NumericUpDownCa40.TabIndex = 38
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(413, 643)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(19, 13)
        Me.Label25.TabIndex = 42
        Me.Label25.Text = "45"
        '
        'NumericUpDownCa45
        '
        Me.NumericUpDownCa45.DecimalPlaces = 3
        Me.NumericUpDownCa45.Location = New System.Drawing.Point(398, 659)
        Me.NumericUpDownCa45.Maximum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.NumericUpDownCa45.Name = "NumericUpDownCa45"
        Me.NumericUpDownCa45.Size = New System.Drawing.Size(47, 20)
        Me.NumericUpDownCa45.TabIndex = 39
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(358, 643)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(19, 13)
        Me.Label26.TabIndex = 41
        Me.Label26.Text = "40"
        '
        'NumericUpDownCa50
        '
        Me.NumericUpDownCa50.DecimalPlaces = 3
        Me.NumericUpDownCa50.Location = New System.Drawing.Point(450, 659)
        Me.NumericUpDownCa50.Maximum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.NumericUpDownCa50.Name = "NumericUpDownCa50"
        Me.NumericUpDownCa50.Size = New System.Drawing.Size(47, 20)
        Me.NumericUpDownCa50.TabIndex = 40
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(273, 40)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(92, 13)
        Me.Label37.TabIndex = 69
        Me.Label37.Text = "Full load temp (°C)"
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(5, 9)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(18, 13)
        Me.Label39.TabIndex = 76
        Me.Label39.Text = "ID"
        '
        'TextBoxModel
        '
        Me.TextBoxModel.Location = New System.Drawing.Point(174, 30)
        Me.TextBoxModel.Name = "TextBoxModel"
        Me.TextBoxModel.Size = New System.Drawing.Size(281, 20)
        Me.TextBoxModel.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(4, 33)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(60, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Description"
        '
        'GroupBoxMaterial
        '
        Me.GroupBoxMaterial.Controls.Add(Me.RadioButtonAl)
        Me.GroupBoxMaterial.Controls.Add(Me.RadioButtonCu)
        Me.GroupBoxMaterial.Location = New System.Drawing.Point(173, 56)
        Me.GroupBoxMaterial.Name = "GroupBoxMaterial"
        Me.GroupBoxMaterial.Size = New System.Drawing.Size(103, 40)
        Me.GroupBoxMaterial.TabIndex = 70
        Me.GroupBoxMaterial.TabStop = False
        Me.GroupBoxMaterial.Text = "Busbar material"
        '
        'RadioButtonAl
        '
        Me.RadioButtonAl.AutoSize = True
        Me.RadioButtonAl.Location = New System.Drawing.Point(53, 17)
        Me.RadioButtonAl.Name = "RadioButtonAl"
        Me.RadioButtonAl.Size = New System.Drawing.Size(34, 17)
        Me.RadioButtonAl.TabIndex = 1
        Me.RadioButtonAl.TabStop = True
        Me.RadioButtonAl.Text = "Al"
        Me.RadioButtonAl.UseVisualStyleBackColor = True
        '
        'RadioButtonCu
        '
        Me.RadioButtonCu.AutoSize = True
        Me.RadioButtonCu.Location = New System.Drawing.Point(9, 17)
        Me.RadioButtonCu.Name = "RadioButtonCu"
        Me.RadioButtonCu.Size = New System.Drawing.Size(38, 17)
        Me.RadioButtonCu.TabIndex = 0
        Me.RadioButtonCu.TabStop = True
        Me.RadioButtonCu.Text = "Cu"
        Me.RadioButtonCu.UseVisualStyleBackColor = True
        '
        'GroupBoxCaseMaterial
        '
        Me.GroupBoxCaseMaterial.Controls.Add(Me.RadioButtonCaseSteel)
        Me.GroupBoxCaseMaterial.Controls.Add(Me.RadioButtonCaseAl)
        Me.GroupBoxCaseMaterial.Controls.Add(Me.RadioButtonCaseCu)
        Me.GroupBoxCaseMaterial.Location = New System.Drawing.Point(282, 56)
        Me.GroupBoxCaseMaterial.Name = "GroupBoxCaseMaterial"
        Me.GroupBoxCaseMaterial.Size = New System.Drawing.Size(149, 40)
        Me.GroupBoxCaseMaterial.TabIndex = 84
        Me.GroupBoxCaseMaterial.TabStop = False
        Me.GroupBoxCaseMaterial.Text = "Casing material"
        '
        'RadioButtonCaseSteel
        '
        Me.RadioButtonCaseSteel.AutoSize = True
        Me.RadioButtonCaseSteel.Location = New System.Drawing.Point(6, 17)
        Me.RadioButtonCaseSteel.Name = "RadioButtonCaseSteel"
        Me.RadioButtonCaseSteel.Size = New System.Drawing.Size(49, 17)
        Me.RadioButtonCaseSteel.TabIndex = 2
        Me.RadioButtonCaseSteel.TabStop = True
        Me.RadioButtonCaseSteel.Text = "Steel"
        Me.RadioButtonCaseSteel.UseVisualStyleBackColor = True
        '
        'RadioButtonCaseAl
        '
        Me.RadioButtonCaseAl.AutoSize = True
        Me.RadioButtonCaseAl.Location = New System.Drawing.Point(108, 17)
        Me.RadioButtonCaseAl.Name = "RadioButtonCaseAl"
        Me.RadioButtonCaseAl.Size = New System.Drawing.Size(34, 17)
        Me.RadioButtonCaseAl.TabIndex = 1
        Me.RadioButtonCaseAl.TabStop = True
        Me.RadioButtonCaseAl.Text = "Al"
        Me.RadioButtonCaseAl.UseVisualStyleBackColor = True
        '
        'RadioButtonCaseCu
        '
        Me.RadioButtonCaseCu.AutoSize = True
        Me.RadioButtonCaseCu.Location = New System.Drawing.Point(64, 17)
        Me.RadioButtonCaseCu.Name = "RadioButtonCaseCu"
        Me.RadioButtonCaseCu.Size = New System.Drawing.Size(38, 17)
        Me.RadioButtonCaseCu.TabIndex = 0
        Me.RadioButtonCaseCu.TabStop = True
        Me.RadioButtonCaseCu.Text = "Cu"
        Me.RadioButtonCaseCu.UseVisualStyleBackColor = True
        '
        'ToolStripContainer1
        '
        '
        'ToolStripContainer1.ContentPanel
        '
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.SplitContainer1)
        Me.ToolStripContainer1.ContentPanel.Size = New System.Drawing.Size(875, 857)
        Me.ToolStripContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ToolStripContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStripContainer1.Name = "ToolStripContainer1"
        Me.ToolStripContainer1.Size = New System.Drawing.Size(875, 882)
        Me.ToolStripContainer1.TabIndex = 1
        Me.ToolStripContainer1.Text = "ToolStripContainer1"
        '
        'ToolStripContainer1.TopToolStripPanel
        '
        Me.ToolStripContainer1.TopToolStripPanel.Controls.Add(Me.ToolStrip1)
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButtonSave})
        Me.ToolStrip1.Location = New System.Drawing.Point(3, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(26, 25)
        Me.ToolStrip1.TabIndex = 0
        '
        'ToolStripButtonSave
        '
        Me.ToolStripButtonSave.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonSave.Image = My.Resources.Resources.save_small
        Me.ToolStripButtonSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonSave.Name = "ToolStripButtonSave"
        Me.ToolStripButtonSave.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButtonSave.Text = "Save"
        '
        'NumericUpDownLoop_X_Ph_Ph
        '
        Me.NumericUpDownLoop_X_Ph_Ph.DecimalPlaces = 5
        Me.NumericUpDownLoop_X_Ph_Ph.Increment = New Decimal(New Integer() {1, 0, 0, 196608})
        Me.NumericUpDownLoop_X_Ph_Ph.Location = New System.Drawing.Point(173, 303)
        Me.NumericUpDownLoop_X_Ph_Ph.Maximum = New Decimal(New Integer() {1000000, 0, 0, 0})
        Me.NumericUpDownLoop_X_Ph_Ph.Name = "NumericUpDownLoop_X_Ph_Ph"
        Me.NumericUpDownLoop_X_Ph_Ph.Size = New System.Drawing.Size(95, 20)
        Me.NumericUpDownLoop_X_Ph_Ph.TabIndex = 105
        '
        'Label51
        '
        Me.Label51.AutoSize = True
        Me.Label51.Location = New System.Drawing.Point(3, 279)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(118, 13)
        Me.Label51.TabIndex = 104
        Me.Label51.Text = "Loop R_Ph/Ph (mΩ/m)"
        '
        'NumericUpDownLoop_R_Ph_Ph
        '
        Me.NumericUpDownLoop_R_Ph_Ph.DecimalPlaces = 5
        Me.NumericUpDownLoop_R_Ph_Ph.Increment = New Decimal(New Integer() {1, 0, 0, 196608})
        Me.NumericUpDownLoop_R_Ph_Ph.Location = New System.Drawing.Point(173, 277)
        Me.NumericUpDownLoop_R_Ph_Ph.Maximum = New Decimal(New Integer() {1000000, 0, 0, 0})
        Me.NumericUpDownLoop_R_Ph_Ph.Name = "NumericUpDownLoop_R_Ph_Ph"
        Me.NumericUpDownLoop_R_Ph_Ph.Size = New System.Drawing.Size(95, 20)
        Me.NumericUpDownLoop_R_Ph_Ph.TabIndex = 103
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Location = New System.Drawing.Point(3, 305)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(117, 13)
        Me.Label46.TabIndex = 106
        Me.Label46.Text = "Loop X_Ph/Ph (mΩ/m)"
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.Location = New System.Drawing.Point(4, 357)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(112, 13)
        Me.Label52.TabIndex = 110
        Me.Label52.Text = "Loop X_Ph/N (mΩ/m)"
        '
        'NumericUpDownLoop_X_Ph_N
        '
        Me.NumericUpDownLoop_X_Ph_N.DecimalPlaces = 5
        Me.NumericUpDownLoop_X_Ph_N.Increment = New Decimal(New Integer() {1, 0, 0, 196608})
        Me.NumericUpDownLoop_X_Ph_N.Location = New System.Drawing.Point(174, 355)
        Me.NumericUpDownLoop_X_Ph_N.Maximum = New Decimal(New Integer() {1000000, 0, 0, 0})
        Me.NumericUpDownLoop_X_Ph_N.Name = "NumericUpDownLoop_X_Ph_N"
        Me.NumericUpDownLoop_X_Ph_N.Size = New System.Drawing.Size(95, 20)
        Me.NumericUpDownLoop_X_Ph_N.TabIndex = 109
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.Location = New System.Drawing.Point(4, 331)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(113, 13)
        Me.Label53.TabIndex = 108
        Me.Label53.Text = "Loop R_Ph/N (mΩ/m)"
        '
        'NumericUpDownLoop_R_Ph_N
        '
        Me.NumericUpDownLoop_R_Ph_N.DecimalPlaces = 5
        Me.NumericUpDownLoop_R_Ph_N.Increment = New Decimal(New Integer() {1, 0, 0, 196608})
        Me.NumericUpDownLoop_R_Ph_N.Location = New System.Drawing.Point(174, 329)
        Me.NumericUpDownLoop_R_Ph_N.Maximum = New Decimal(New Integer() {1000000, 0, 0, 0})
        Me.NumericUpDownLoop_R_Ph_N.Name = "NumericUpDownLoop_R_Ph_N"
        Me.NumericUpDownLoop_R_Ph_N.Size = New System.Drawing.Size(95, 20)
        Me.NumericUpDownLoop_R_Ph_N.TabIndex = 107
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.Location = New System.Drawing.Point(4, 409)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(118, 13)
        Me.Label54.TabIndex = 114
        Me.Label54.Text = "Loop X_Ph/PE (mΩ/m)"
        '
        'NumericUpDownLoop_X_Ph_PE
        '
        Me.NumericUpDownLoop_X_Ph_PE.DecimalPlaces = 5
        Me.NumericUpDownLoop_X_Ph_PE.Increment = New Decimal(New Integer() {1, 0, 0, 196608})
        Me.NumericUpDownLoop_X_Ph_PE.Location = New System.Drawing.Point(174, 407)
        Me.NumericUpDownLoop_X_Ph_PE.Maximum = New Decimal(New Integer() {1000000, 0, 0, 0})
        Me.NumericUpDownLoop_X_Ph_PE.Name = "NumericUpDownLoop_X_Ph_PE"
        Me.NumericUpDownLoop_X_Ph_PE.Size = New System.Drawing.Size(95, 20)
        Me.NumericUpDownLoop_X_Ph_PE.TabIndex = 113
        '
        'Label55
        '
        Me.Label55.AutoSize = True
        Me.Label55.Location = New System.Drawing.Point(4, 383)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(119, 13)
        Me.Label55.TabIndex = 112
        Me.Label55.Text = "Loop R_Ph/PE (mΩ/m)"
        '
        'NumericUpDownLoop_R_Ph_PE
        '
        Me.NumericUpDownLoop_R_Ph_PE.DecimalPlaces = 5
        Me.NumericUpDownLoop_R_Ph_PE.Increment = New Decimal(New Integer() {1, 0, 0, 196608})
        Me.NumericUpDownLoop_R_Ph_PE.Location = New System.Drawing.Point(174, 381)
        Me.NumericUpDownLoop_R_Ph_PE.Maximum = New Decimal(New Integer() {1000000, 0, 0, 0})
        Me.NumericUpDownLoop_R_Ph_PE.Name = "NumericUpDownLoop_R_Ph_PE"
        Me.NumericUpDownLoop_R_Ph_PE.Size = New System.Drawing.Size(95, 20)
        Me.NumericUpDownLoop_R_Ph_PE.TabIndex = 111
        '
        'BusbarsEditor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(875, 882)
        Me.Controls.Add(Me.ToolStripContainer1)
        Me.Name = "BusbarsEditor"
        Me.Text = "BusbarsEditor"
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.Panel2.PerformLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.ContextMenuStrip1.ResumeLayout(False)
        CType(Me.NumericUpDownNeutralMultiplier, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.NumericUpDownTempGiven, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown_CPC_CSA_Given_Casing, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown_CPC_CSA_Given_Integral, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownWithStandTime, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownXCPC20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownrXSteelCasingCPC20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownIscAt1sec, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownXVoltageDrop, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownRating, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownRLive20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownRCPC20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownrRSteelCasingCPC20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownRVoltageDrop, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownPeakkA, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownI2t, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownCh15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownCh33, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownCh100, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownCa95, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownCa90, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownCa10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownCa85, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownCa15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownCa20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownCa80, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownCa75, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownCa70, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownCa25, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownCa30, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownCa35, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownCa65, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownCa60, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownCa55, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownCa40, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownCa45, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownCa50, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBoxMaterial.ResumeLayout(False)
        Me.GroupBoxMaterial.PerformLayout()
        Me.GroupBoxCaseMaterial.ResumeLayout(False)
        Me.GroupBoxCaseMaterial.PerformLayout()
        Me.ToolStripContainer1.ContentPanel.ResumeLayout(False)
        Me.ToolStripContainer1.TopToolStripPanel.ResumeLayout(False)
        Me.ToolStripContainer1.TopToolStripPanel.PerformLayout()
        Me.ToolStripContainer1.ResumeLayout(False)
        Me.ToolStripContainer1.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.NumericUpDownLoop_X_Ph_Ph, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownLoop_R_Ph_Ph, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownLoop_X_Ph_N, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownLoop_R_Ph_N, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownLoop_X_Ph_PE, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownLoop_R_Ph_PE, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
