Imports System.ComponentModel

Partial Class PDViewer
    Inherits System.Windows.Forms.UserControl

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As ComponentModel.ComponentResourceManager = New ComponentModel.ComponentResourceManager(GetType(PDViewer))
        Me.ToolStripContainer1 = New ToolStripContainer()
        Me.StatusStrip1 = New StatusStrip()
        Me.CoordinationLabel = New ToolStripStatusLabel()
        Me.SplitContainer1 = New SplitContainer()
        Me.CurveViewer1 = New CurveViewer()
        Me.ToolStrip1 = New ToolStrip()
        Me.ToolStripButtonSave = New ToolStripButton()
        Me.ToolStripSeparator2 = New ToolStripSeparator()
        Me.ToolStripButtonCancel = New ToolStripButton()
        Me.ToolStripSeparator4 = New ToolStripSeparator()
        Me.ToolStripButtonPrint = New ToolStripButton()
        Me.ToolStripSeparator5 = New ToolStripSeparator()
        Me.ToolStripButtonExtract = New ToolStripButton()
        Me.ToolStripSeparator6 = New ToolStripSeparator()
        Me.ToolStripButtonSettingGripsVisible = New ToolStripButton()
        Me.ToolStripButtonAdd = New ToolStripButton()
        Me.ToolStripSeparator1 = New ToolStripSeparator()
        Me.ToolStripButtonShowIb = New ToolStripButton()
        Me.ToolStripButtonShowMaxIsc = New ToolStripButton()
        Me.ToolStripButtonShowMinIsc = New ToolStripButton()
        Me.ToolStripSeparator7 = New ToolStripSeparator()
        Me.ToolStripButtonShowIef = New ToolStripButton()
        Me.ToolStripSeparator10 = New ToolStripSeparator()
        Me.ToolStripButtonShowTxPoint = New ToolStripButton()
        Me.ToolStripSeparator16 = New ToolStripSeparator()
        Me.ToolStripButtonShowArcFault = New ToolStripButton()
        Me.ToolStripDropDownButtonArc = New ToolStripDropDownButton()
        Me.CircuitProtectionDeviceLocationFeederDistributionCircuitToolStripMenuItem = New ToolStripMenuItem()
        Me.LoadEndLocationEquipmentToolStripMenuItem = New ToolStripMenuItem()
        Me.ToolStripSeparator9 = New ToolStripSeparator()
        Me.InfoAboutLocationsToolStripMenuItem = New ToolStripMenuItem()
        Me.ToolStripSeparator8 = New ToolStripSeparator()
        Me.ToolStripButtonShowCableI2t = New ToolStripButton()
        Me.ToolStripButtonShowCPCI2t = New ToolStripButton()
        Me.ToolStripButtonShowTEf = New ToolStripButton()
        Me.ToolStripSeparator15 = New ToolStripSeparator()
        Me.ToolStripDropGM = New ToolStripDropDownButton()
        Me.ToolStripButtonGrandingMargin = New ToolStripMenuItem()
        Me.ToolStripSeparator14 = New ToolStripSeparator()
        Me.ClearToolStripMenuItem = New ToolStripMenuItem()
        Me.ToolStripSeparator12 = New ToolStripSeparator()
        Me.OptionsToolStripMenuItem = New ToolStripMenuItem()
        Me.ToolStripButtonOperationSeq = New ToolStripButton()
        Me.ToolStripSeparator3 = New ToolStripSeparator()
        Me.ToolStripComboBoxStudyType = New ToolStripComboBox()
        Me.ToolStripComboBoxCurves = New ToolStripComboBox()
        Me.ToolStripButtonDiscrimnationTable = New ToolStripButton()
        Me.ToolStripSeparator11 = New ToolStripSeparator()
        Me.ToolStripButtonBreakingTimes = New ToolStripButton()
        Me.ToolStripSeparator13 = New ToolStripSeparator()
        Me.ToolStripButtonAddExternal = New ToolStripButton()
        Me.PdSettings1 = New PDSettings()
        Me.ToolStripContainer1.BottomToolStripPanel.SuspendLayout()
        Me.ToolStripContainer1.ContentPanel.SuspendLayout()
        Me.ToolStripContainer1.TopToolStripPanel.SuspendLayout()
        Me.ToolStripContainer1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        CType(Me.SplitContainer1, ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStripContainer1
        '
        '
        'ToolStripContainer1.BottomToolStripPanel
        '
        Me.ToolStripContainer1.BottomToolStripPanel.Controls.Add(Me.StatusStrip1)
        '
        'ToolStripContainer1.ContentPanel
        '
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.SplitContainer1)
        Me.ToolStripContainer1.ContentPanel.Size = New Size(1087, 545)
        Me.ToolStripContainer1.Dock = DockStyle.Fill
        Me.ToolStripContainer1.Location = New Point(0, 0)
        Me.ToolStripContainer1.Name = "ToolStripContainer1"
        Me.ToolStripContainer1.Size = New Size(1087, 613)
        Me.ToolStripContainer1.TabIndex = 2
        Me.ToolStripContainer1.Text = "ToolStripContainer1"
        '
        'ToolStripContainer1.TopToolStripPanel
        '
        Me.ToolStripContainer1.TopToolStripPanel.BackColor = SystemColors.ControlLight
        Me.ToolStripContainer1.TopToolStripPanel.Controls.Add(Me.ToolStrip1)
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Dock = DockStyle.None
        Me.StatusStrip1.Items.AddRange(New ToolStripItem() {Me.CoordinationLabel})
        Me.StatusStrip1.Location = New Point(0, 0)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New Size(1087, 22)
        Me.StatusStrip1.TabIndex = 0
        '
        'CoordinationLabel
        '
        Me.CoordinationLabel.Name = "CoordinationLabel"
        Me.CoordinationLabel.Size = New Size(39, 17)
        Me.CoordinationLabel.Text = "Ready"
        '
        'SplitContainer1
        '
        Me.SplitContainer1.BorderStyle = BorderStyle.FixedSingle
        Me.SplitContainer1.Dock = DockStyle.Fill
        Me.SplitContainer1.FixedPanel = FixedPanel.Panel2
        Me.SplitContainer1.IsSplitterFixed = True
        Me.SplitContainer1.Location = New Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.CurveViewer1)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.AutoScroll = True
        Me.SplitContainer1.Size = New Size(1087, 545)
        Me.SplitContainer1.SplitterDistance = 765
        Me.SplitContainer1.SplitterWidth = 2
        Me.SplitContainer1.TabIndex = 0
        '
        'CurveViewer1
        '
        Me.CurveViewer1.ActiveDevice = Nothing
        Me.CurveViewer1.ActiveSetting = Nothing
        Me.CurveViewer1.Dock = DockStyle.Fill
        Me.CurveViewer1.Location = New Point(0, 0)
        Me.CurveViewer1.Name = "CurveViewer1"
        Me.CurveViewer1.Size = New Size(763, 543)
        Me.CurveViewer1.TabIndex = 0
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Dock = DockStyle.None
        Me.ToolStrip1.GripStyle = ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New ToolStripItem() {Me.ToolStripButtonSave, Me.ToolStripSeparator2, Me.ToolStripButtonCancel, Me.ToolStripSeparator4, Me.ToolStripButtonPrint, Me.ToolStripSeparator5, Me.ToolStripButtonExtract, Me.ToolStripSeparator6, Me.ToolStripButtonSettingGripsVisible, Me.ToolStripButtonAdd, Me.ToolStripSeparator1, Me.ToolStripButtonShowIb, Me.ToolStripButtonShowMaxIsc, Me.ToolStripButtonShowMinIsc, Me.ToolStripSeparator7, Me.ToolStripButtonShowIef, Me.ToolStripSeparator10, Me.ToolStripButtonShowTxPoint, Me.ToolStripSeparator16, Me.ToolStripButtonShowArcFault, Me.ToolStripDropDownButtonArc, Me.ToolStripSeparator8, Me.ToolStripButtonShowCableI2t, Me.ToolStripButtonShowCPCI2t, Me.ToolStripButtonShowTEf, Me.ToolStripSeparator15, Me.ToolStripDropGM, Me.ToolStripButtonOperationSeq, Me.ToolStripSeparator3, Me.ToolStripComboBoxStudyType, Me.ToolStripComboBoxCurves, Me.ToolStripButtonDiscrimnationTable, Me.ToolStripSeparator11, Me.ToolStripButtonBreakingTimes, Me.ToolStripSeparator13, Me.ToolStripButtonAddExternal})
        Me.ToolStrip1.LayoutStyle = ToolStripLayoutStyle.Flow
        Me.ToolStrip1.Location = New Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New Size(1087, 46)
        Me.ToolStrip1.Stretch = True
        Me.ToolStrip1.TabIndex = 0
        '
        'ToolStripButtonSave
        '
        Me.ToolStripButtonSave.Font = New Font("Microsoft Sans Serif", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CType(161, Byte))
        Me.ToolStripButtonSave.Image = CType(resources.GetObject("ToolStripButtonSave.Image"), Image)
        Me.ToolStripButtonSave.ImageTransparentColor = Color.Magenta
        Me.ToolStripButtonSave.Name = "ToolStripButtonSave"
        Me.ToolStripButtonSave.Size = New Size(135, 20)
        Me.ToolStripButtonSave.Text = "Αποθήκευση αλλαγών"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New Size(6, 23)
        '
        'ToolStripButtonCancel
        '
        Me.ToolStripButtonCancel.Font = New Font("Microsoft Sans Serif", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CType(161, Byte))
        Me.ToolStripButtonCancel.Image = CType(resources.GetObject("ToolStripButtonCancel.Image"), Image)
        Me.ToolStripButtonCancel.ImageTransparentColor = Color.Magenta
        Me.ToolStripButtonCancel.Name = "ToolStripButtonCancel"
        Me.ToolStripButtonCancel.Size = New Size(57, 20)
        Me.ToolStripButtonCancel.Text = "Άκυρο"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New Size(6, 23)
        '
        'ToolStripButtonPrint
        '
        Me.ToolStripButtonPrint.Font = New Font("Microsoft Sans Serif", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CType(161, Byte))
        Me.ToolStripButtonPrint.Image = CType(resources.GetObject("ToolStripButtonPrint.Image"), Image)
        Me.ToolStripButtonPrint.ImageTransparentColor = Color.Magenta
        Me.ToolStripButtonPrint.Name = "ToolStripButtonPrint"
        Me.ToolStripButtonPrint.Size = New Size(48, 20)
        Me.ToolStripButtonPrint.Text = "Print"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New Size(6, 23)
        '
        'ToolStripButtonExtract
        '
        Me.ToolStripButtonExtract.Font = New Font("Microsoft Sans Serif", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CType(161, Byte))
        Me.ToolStripButtonExtract.Image = CType(resources.GetObject("ToolStripButtonExtract.Image"), Image)
        Me.ToolStripButtonExtract.ImageTransparentColor = Color.Magenta
        Me.ToolStripButtonExtract.Name = "ToolStripButtonExtract"
        Me.ToolStripButtonExtract.Size = New Size(71, 20)
        Me.ToolStripButtonExtract.Text = "Εξαγωγή"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New Size(6, 23)
        '
        'ToolStripButtonSettingGripsVisible
        '
        Me.ToolStripButtonSettingGripsVisible.Checked = True
        Me.ToolStripButtonSettingGripsVisible.CheckOnClick = True
        Me.ToolStripButtonSettingGripsVisible.CheckState = CheckState.Checked
        Me.ToolStripButtonSettingGripsVisible.DisplayStyle = ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonSettingGripsVisible.Font = New Font("Microsoft Sans Serif", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CType(161, Byte))
        Me.ToolStripButtonSettingGripsVisible.Image = CType(resources.GetObject("ToolStripButtonSettingGripsVisible.Image"), Image)
        Me.ToolStripButtonSettingGripsVisible.ImageTransparentColor = Color.Magenta
        Me.ToolStripButtonSettingGripsVisible.Name = "ToolStripButtonSettingGripsVisible"
        Me.ToolStripButtonSettingGripsVisible.Size = New Size(23, 20)
        Me.ToolStripButtonSettingGripsVisible.Text = "Εμφάνιση/Απόκρυψη λαβών ρύθμισης συσκευής"
        '
        'ToolStripButtonAdd
        '
        Me.ToolStripButtonAdd.DisplayStyle = ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonAdd.Font = New Font("Microsoft Sans Serif", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CType(161, Byte))
        Me.ToolStripButtonAdd.Image = CType(resources.GetObject("ToolStripButtonAdd.Image"), Image)
        Me.ToolStripButtonAdd.ImageTransparentColor = Color.Magenta
        Me.ToolStripButtonAdd.Name = "ToolStripButtonAdd"
        Me.ToolStripButtonAdd.Size = New Size(23, 20)
        Me.ToolStripButtonAdd.Text = "Προσθήκη συσκευής"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New Size(6, 23)
        '
        'ToolStripButtonShowIb
        '
        Me.ToolStripButtonShowIb.Checked = True
        Me.ToolStripButtonShowIb.CheckOnClick = True
        Me.ToolStripButtonShowIb.CheckState = CheckState.Checked
        Me.ToolStripButtonShowIb.DisplayStyle = ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonShowIb.Font = New Font("Microsoft Sans Serif", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CType(161, Byte))
        Me.ToolStripButtonShowIb.Image = CType(resources.GetObject("ToolStripButtonShowIb.Image"), Image)
        Me.ToolStripButtonShowIb.ImageTransparentColor = Color.Magenta
        Me.ToolStripButtonShowIb.Name = "ToolStripButtonShowIb"
        Me.ToolStripButtonShowIb.Size = New Size(23, 20)
        Me.ToolStripButtonShowIb.Text = "Ib - Design current"
        '
        'ToolStripButtonShowMaxIsc
        '
        Me.ToolStripButtonShowMaxIsc.Checked = True
        Me.ToolStripButtonShowMaxIsc.CheckOnClick = True
        Me.ToolStripButtonShowMaxIsc.CheckState = CheckState.Checked
        Me.ToolStripButtonShowMaxIsc.DisplayStyle = ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonShowMaxIsc.Font = New Font("Microsoft Sans Serif", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CType(161, Byte))
        Me.ToolStripButtonShowMaxIsc.Image = CType(resources.GetObject("ToolStripButtonShowMaxIsc.Image"), Image)
        Me.ToolStripButtonShowMaxIsc.ImageTransparentColor = Color.Magenta
        Me.ToolStripButtonShowMaxIsc.Name = "ToolStripButtonShowMaxIsc"
        Me.ToolStripButtonShowMaxIsc.Size = New Size(23, 20)
        Me.ToolStripButtonShowMaxIsc.Text = "Max Isc - Phase fault"
        '
        'ToolStripButtonShowMinIsc
        '
        Me.ToolStripButtonShowMinIsc.Checked = True
        Me.ToolStripButtonShowMinIsc.CheckOnClick = True
        Me.ToolStripButtonShowMinIsc.CheckState = CheckState.Checked
        Me.ToolStripButtonShowMinIsc.DisplayStyle = ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonShowMinIsc.Font = New Font("Microsoft Sans Serif", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CType(161, Byte))
        Me.ToolStripButtonShowMinIsc.Image = CType(resources.GetObject("ToolStripButtonShowMinIsc.Image"), Image)
        Me.ToolStripButtonShowMinIsc.ImageTransparentColor = Color.Magenta
        Me.ToolStripButtonShowMinIsc.Name = "ToolStripButtonShowMinIsc"
        Me.ToolStripButtonShowMinIsc.Size = New Size(23, 20)
        Me.ToolStripButtonShowMinIsc.Text = "Μin Isc - Phase fault"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New Size(6, 23)
        '
        'ToolStripButtonShowIef
        '
        Me.ToolStripButtonShowIef.Checked = True
        Me.ToolStripButtonShowIef.CheckOnClick = True
        Me.ToolStripButtonShowIef.CheckState = CheckState.Checked
        Me.ToolStripButtonShowIef.DisplayStyle = ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonShowIef.Font = New Font("Microsoft Sans Serif", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CType(161, Byte))
        Me.ToolStripButtonShowIef.Image = CType(resources.GetObject("ToolStripButtonShowIef.Image"), Image)
        Me.ToolStripButtonShowIef.ImageTransparentColor = Color.Magenta
        Me.ToolStripButtonShowIef.Name = "ToolStripButtonShowIef"
        Me.ToolStripButtonShowIef.Size = New Size(23, 20)
        Me.ToolStripButtonShowIef.Text = "Ief - Earth fault"
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New Size(6, 23)
        '
        'ToolStripButtonShowTxPoint
        '
        Me.ToolStripButtonShowTxPoint.Checked = True
        Me.ToolStripButtonShowTxPoint.CheckOnClick = True
        Me.ToolStripButtonShowTxPoint.CheckState = CheckState.Checked
        Me.ToolStripButtonShowTxPoint.DisplayStyle = ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonShowTxPoint.Font = New Font("Microsoft Sans Serif", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CType(161, Byte))
        Me.ToolStripButtonShowTxPoint.Image = CType(resources.GetObject("ToolStripButtonShowTxPoint.Image"), Image)
        Me.ToolStripButtonShowTxPoint.ImageTransparentColor = Color.Magenta
        Me.ToolStripButtonShowTxPoint.Name = "ToolStripButtonShowTxPoint"
        Me.ToolStripButtonShowTxPoint.Size = New Size(23, 20)
        Me.ToolStripButtonShowTxPoint.Text = "Transformer inrush current"
        '
        'ToolStripSeparator16
        '
        Me.ToolStripSeparator16.Name = "ToolStripSeparator16"
        Me.ToolStripSeparator16.Size = New Size(6, 23)
        '
        'ToolStripButtonShowArcFault
        '
        Me.ToolStripButtonShowArcFault.CheckOnClick = True
        Me.ToolStripButtonShowArcFault.Font = New Font("Microsoft Sans Serif", 8.25F)
        Me.ToolStripButtonShowArcFault.Image = CType(resources.GetObject("ToolStripButtonShowArcFault.Image"), Image)
        Me.ToolStripButtonShowArcFault.ImageTransparentColor = Color.Magenta
        Me.ToolStripButtonShowArcFault.Name = "ToolStripButtonShowArcFault"
        Me.ToolStripButtonShowArcFault.Size = New Size(45, 20)
        Me.ToolStripButtonShowArcFault.Tag = ""
        Me.ToolStripButtonShowArcFault.Text = "Iarc"
        Me.ToolStripButtonShowArcFault.ToolTipText = "Show Arc flash"
        '
        'ToolStripDropDownButtonArc
        '
        Me.ToolStripDropDownButtonArc.DropDownItems.AddRange(New ToolStripItem() {Me.CircuitProtectionDeviceLocationFeederDistributionCircuitToolStripMenuItem, Me.LoadEndLocationEquipmentToolStripMenuItem, Me.ToolStripSeparator9, Me.InfoAboutLocationsToolStripMenuItem})
        Me.ToolStripDropDownButtonArc.Font = New Font("Microsoft Sans Serif", 8.25F)
        Me.ToolStripDropDownButtonArc.ImageTransparentColor = Color.Magenta
        Me.ToolStripDropDownButtonArc.Name = "ToolStripDropDownButtonArc"
        Me.ToolStripDropDownButtonArc.Size = New Size(94, 17)
        Me.ToolStripDropDownButtonArc.Text = "Arc Flash Study"
        '
        'CircuitProtectionDeviceLocationFeederDistributionCircuitToolStripMenuItem
        '
        Me.CircuitProtectionDeviceLocationFeederDistributionCircuitToolStripMenuItem.Name = "CircuitProtectionDeviceLocationFeederDistributionCircuitToolStripMenuItem"
        Me.CircuitProtectionDeviceLocationFeederDistributionCircuitToolStripMenuItem.Size = New Size(306, 22)
        Me.CircuitProtectionDeviceLocationFeederDistributionCircuitToolStripMenuItem.Text = "Protective Device (Location: Supply Panel / Bus)"
        '
        'LoadEndLocationEquipmentToolStripMenuItem
        '
        Me.LoadEndLocationEquipmentToolStripMenuItem.Name = "LoadEndLocationEquipmentToolStripMenuItem"
        Me.LoadEndLocationEquipmentToolStripMenuItem.Size = New Size(306, 22)
        Me.LoadEndLocationEquipmentToolStripMenuItem.Text = "Load end (Location: Final circuit / Equipment)"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New Size(303, 6)
        '
        'InfoAboutLocationsToolStripMenuItem
        '
        Me.InfoAboutLocationsToolStripMenuItem.Image = CType(resources.GetObject("InfoAboutLocationsToolStripMenuItem.Image"), Image)
        Me.InfoAboutLocationsToolStripMenuItem.Name = "InfoAboutLocationsToolStripMenuItem"
        Me.InfoAboutLocationsToolStripMenuItem.Size = New Size(306, 22)
        Me.InfoAboutLocationsToolStripMenuItem.Text = "Info about locations"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New Size(6, 23)
        '
        'ToolStripButtonShowCableI2t
        '
        Me.ToolStripButtonShowCableI2t.CheckOnClick = True
        Me.ToolStripButtonShowCableI2t.DisplayStyle = ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonShowCableI2t.Font = New Font("Microsoft Sans Serif", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CType(161, Byte))
        Me.ToolStripButtonShowCableI2t.Image = CType(resources.GetObject("ToolStripButtonShowCableI2t.Image"), Image)
        Me.ToolStripButtonShowCableI2t.ImageTransparentColor = Color.Magenta
        Me.ToolStripButtonShowCableI2t.Name = "ToolStripButtonShowCableI2t"
        Me.ToolStripButtonShowCableI2t.Size = New Size(23, 20)
        Me.ToolStripButtonShowCableI2t.Text = "Conductor withstand"
        '
        'ToolStripButtonShowCPCI2t
        '
        Me.ToolStripButtonShowCPCI2t.CheckOnClick = True
        Me.ToolStripButtonShowCPCI2t.DisplayStyle = ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonShowCPCI2t.Font = New Font("Microsoft Sans Serif", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CType(161, Byte))
        Me.ToolStripButtonShowCPCI2t.Image = CType(resources.GetObject("ToolStripButtonShowCPCI2t.Image"), Image)
        Me.ToolStripButtonShowCPCI2t.ImageTransparentColor = Color.Magenta
        Me.ToolStripButtonShowCPCI2t.Name = "ToolStripButtonShowCPCI2t"
        Me.ToolStripButtonShowCPCI2t.Size = New Size(23, 20)
        Me.ToolStripButtonShowCPCI2t.Text = "CPC withstand"
        '
        'ToolStripButtonShowTEf
        '
        Me.ToolStripButtonShowTEf.CheckOnClick = True
        Me.ToolStripButtonShowTEf.DisplayStyle = ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonShowTEf.Font = New Font("Microsoft Sans Serif", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CType(161, Byte))
        Me.ToolStripButtonShowTEf.Image = CType(resources.GetObject("ToolStripButtonShowTEf.Image"), Image)
        Me.ToolStripButtonShowTEf.ImageTransparentColor = Color.Magenta
        Me.ToolStripButtonShowTEf.Name = "ToolStripButtonShowTEf"
        Me.ToolStripButtonShowTEf.Size = New Size(23, 20)
        Me.ToolStripButtonShowTEf.Text = "Earth fault disconnection time"
        '
        'ToolStripSeparator15
        '
        Me.ToolStripSeparator15.Name = "ToolStripSeparator15"
        Me.ToolStripSeparator15.Size = New Size(6, 23)
        '
        'ToolStripDropGM
        '
        Me.ToolStripDropGM.DropDownItems.AddRange(New ToolStripItem() {Me.ToolStripButtonGrandingMargin, Me.ToolStripSeparator14, Me.ClearToolStripMenuItem, Me.ToolStripSeparator12, Me.OptionsToolStripMenuItem})
        Me.ToolStripDropGM.Font = New Font("Microsoft Sans Serif", 8.25F)
        Me.ToolStripDropGM.Image = CType(resources.GetObject("ToolStripDropGM.Image"), Image)
        Me.ToolStripDropGM.ImageTransparentColor = Color.Magenta
        Me.ToolStripDropGM.Name = "ToolStripDropGM"
        Me.ToolStripDropGM.Size = New Size(107, 20)
        Me.ToolStripDropGM.Text = "Grading margin"
        '
        'ToolStripButtonGrandingMargin
        '
        Me.ToolStripButtonGrandingMargin.CheckOnClick = True
        Me.ToolStripButtonGrandingMargin.Image = CType(resources.GetObject("ToolStripButtonGrandingMargin.Image"), Image)
        Me.ToolStripButtonGrandingMargin.Name = "ToolStripButtonGrandingMargin"
        Me.ToolStripButtonGrandingMargin.Size = New Size(119, 22)
        Me.ToolStripButtonGrandingMargin.Text = "Pick"
        '
        'ToolStripSeparator14
        '
        Me.ToolStripSeparator14.Name = "ToolStripSeparator14"
        Me.ToolStripSeparator14.Size = New Size(116, 6)
        '
        'ClearToolStripMenuItem
        '
        Me.ClearToolStripMenuItem.Image = CType(resources.GetObject("ClearToolStripMenuItem.Image"), Image)
        Me.ClearToolStripMenuItem.Name = "ClearToolStripMenuItem"
        Me.ClearToolStripMenuItem.Size = New Size(119, 22)
        Me.ClearToolStripMenuItem.Text = "Clear"
        '
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        Me.ToolStripSeparator12.Size = New Size(116, 6)
        '
        'OptionsToolStripMenuItem
        '
        Me.OptionsToolStripMenuItem.Name = "OptionsToolStripMenuItem"
        Me.OptionsToolStripMenuItem.Size = New Size(119, 22)
        Me.OptionsToolStripMenuItem.Text = "Options..."
        '
        'ToolStripButtonOperationSeq
        '
        Me.ToolStripButtonOperationSeq.DisplayStyle = ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonOperationSeq.Font = New Font("Microsoft Sans Serif", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CType(161, Byte))
        Me.ToolStripButtonOperationSeq.Image = CType(resources.GetObject("ToolStripButtonOperationSeq.Image"), Image)
        Me.ToolStripButtonOperationSeq.ImageTransparentColor = Color.Magenta
        Me.ToolStripButtonOperationSeq.Name = "ToolStripButtonOperationSeq"
        Me.ToolStripButtonOperationSeq.Size = New Size(23, 20)
        Me.ToolStripButtonOperationSeq.Text = "Devices Sequence of Operation"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New Size(6, 23)
        '
        'ToolStripComboBoxStudyType
        '
        Me.ToolStripComboBoxStudyType.DropDownStyle = ComboBoxStyle.DropDownList
        Me.ToolStripComboBoxStudyType.Font = New Font("Microsoft Sans Serif", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CType(161, Byte))
        Me.ToolStripComboBoxStudyType.Items.AddRange(New Object() {"Time vs Current", "Let-Through Energy vs Current", "Limited Current vs Current"})
        Me.ToolStripComboBoxStudyType.Name = "ToolStripComboBoxStudyType"
        Me.ToolStripComboBoxStudyType.Size = New Size(200, 21)
        '
        'ToolStripComboBoxCurves
        '
        Me.ToolStripComboBoxCurves.DropDownStyle = ComboBoxStyle.DropDownList
        Me.ToolStripComboBoxCurves.Font = New Font("Microsoft Sans Serif", 8.25F)
        Me.ToolStripComboBoxCurves.Items.AddRange(New Object() {"Overcurrent + Earth fault", "Overcurrent", "Earth fault"})
        Me.ToolStripComboBoxCurves.Name = "ToolStripComboBoxCurves"
        Me.ToolStripComboBoxCurves.Size = New Size(155, 21)
        '
        'ToolStripButtonDiscrimnationTable
        '
        Me.ToolStripButtonDiscrimnationTable.Font = New Font("Microsoft Sans Serif", 8.25F)
        Me.ToolStripButtonDiscrimnationTable.Image = CType(resources.GetObject("ToolStripButtonDiscrimnationTable.Image"), Image)
        Me.ToolStripButtonDiscrimnationTable.ImageTransparentColor = Color.Magenta
        Me.ToolStripButtonDiscrimnationTable.Name = "ToolStripButtonDiscrimnationTable"
        Me.ToolStripButtonDiscrimnationTable.Size = New Size(101, 20)
        Me.ToolStripButtonDiscrimnationTable.Text = "Selectivity table"
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.ToolStripSeparator11.Size = New Size(6, 23)
        '
        'ToolStripButtonBreakingTimes
        '
        Me.ToolStripButtonBreakingTimes.CheckOnClick = True
        Me.ToolStripButtonBreakingTimes.DisplayStyle = ToolStripItemDisplayStyle.Text
        Me.ToolStripButtonBreakingTimes.Image = CType(resources.GetObject("ToolStripButtonBreakingTimes.Image"), Image)
        Me.ToolStripButtonBreakingTimes.ImageTransparentColor = Color.Magenta
        Me.ToolStripButtonBreakingTimes.Name = "ToolStripButtonBreakingTimes"
        Me.ToolStripButtonBreakingTimes.Size = New Size(89, 19)
        Me.ToolStripButtonBreakingTimes.Text = "Breaking times"
        '
        'ToolStripSeparator13
        '
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        Me.ToolStripSeparator13.Size = New Size(6, 23)
        '
        'ToolStripButtonAddExternal
        '
        Me.ToolStripButtonAddExternal.Image = CType(resources.GetObject("ToolStripButtonAddExternal.Image"), Image)
        Me.ToolStripButtonAddExternal.ImageTransparentColor = Color.Magenta
        Me.ToolStripButtonAddExternal.Name = "ToolStripButtonAddExternal"
        Me.ToolStripButtonAddExternal.Size = New Size(127, 20)
        Me.ToolStripButtonAddExternal.Text = "Add Curve External"
        Me.ToolStripButtonAddExternal.Visible = False
        '
        'PdSettings1
        '
        Me.PdSettings1.Location = New Point(3, 3)
        Me.PdSettings1.Name = "PdSettings1"
        Me.PdSettings1.Size = New Size(296, 482)
        Me.PdSettings1.TabIndex = 0
        '
        'PDViewer
        '
        Me.AutoScaleDimensions = New SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = AutoScaleMode.Dpi
        Me.Controls.Add(Me.ToolStripContainer1)
        Me.Name = "PDViewer"
        Me.Size = New Size(1087, 613)
        Me.ToolStripContainer1.BottomToolStripPanel.ResumeLayout(False)
        Me.ToolStripContainer1.BottomToolStripPanel.PerformLayout()
        Me.ToolStripContainer1.ContentPanel.ResumeLayout(False)
        Me.ToolStripContainer1.TopToolStripPanel.ResumeLayout(False)
        Me.ToolStripContainer1.TopToolStripPanel.PerformLayout()
        Me.ToolStripContainer1.ResumeLayout(False)
        Me.ToolStripContainer1.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        CType(Me.SplitContainer1, ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
