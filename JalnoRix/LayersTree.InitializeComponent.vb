' Builds the control's layout: a toolbar and image-list tree view with a context menu in the upper
' split panel, and two expanded nav-bar groups for page details and page frame settings below it.
Imports System.ComponentModel
Imports System.Diagnostics.CodeAnalysis
Imports System.Threading
Imports DevExpress.XtraNavBar
Imports DevExpress.XtraRichEdit.Layout
Imports MiviTro.Geometry
Imports MiviTro.Professional.ActionUtilities
Imports MiviTro.Professional.Constants
Imports MiviTro.Professional.ConstObjects
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Serialize
Imports vdLineWeightComboBox

Partial Public Class LayersTree
    Inherits System.Windows.Forms.UserControl

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(LayersTree))
        Me.VdLineWeightCombo2 = New vdLineWeightComboBox.vdLineWeightCombo()
        Me.ButtonPrintColor = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStrip3 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButtonAddFloorLayer = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonAddElectricalDesignLayer = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonRefreshTree = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonDeleteLayer = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButtonSubLayers = New System.Windows.Forms.ToolStripButton()
        Me.CheckBoxVisibleInSameLevel = New System.Windows.Forms.ToolStripButton()
        Me.CheckBoxVisibleAlways = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButtonAutoFreeze = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonAutoLock = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButtonCollapse = New System.Windows.Forms.ToolStripButton()
        Me.VdLineWeightCombo1 = New vdLineWeightComboBox.vdLineWeightCombo()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ComboBoxPageSize = New System.Windows.Forms.ComboBox()
        Me.LabelPageSize = New System.Windows.Forms.Label()
        Me.TextBoxName = New ElectricalOMCommon.TextBoxEx()
        Me.LabelName = New System.Windows.Forms.Label()
        Me.ButtonColor = New System.Windows.Forms.Button()
        Me.LabelColor = New System.Windows.Forms.Label()
        Me.TreeView1 = New System.Windows.Forms.TreeView()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.AddFloorPageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.NewElectricalPageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.RefreshToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.DeletePageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.VisibleAlwaysToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.SkipPrintToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SkipPrintAllPagesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UpdateFrameToAllPagesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.CopyStructureToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PasteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator()
        Me.MoveUpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MoveDownToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator14 = New System.Windows.Forms.ToolStripSeparator()
        Me.CancelToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolStripContainer1 = New System.Windows.Forms.ToolStripContainer()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.NavBarControlPages = New DevExpress.XtraNavBar.NavBarControl()
        Me.NavBarGroupPageDetails = New DevExpress.XtraNavBar.NavBarGroup()
        Me.NavBarGroupControlContainer1 = New DevExpress.XtraNavBar.NavBarGroupControlContainer()
        Me.CheckBoxDontPrint = New System.Windows.Forms.CheckBox()
        Me.NavBarGroupControlContainer7 = New DevExpress.XtraNavBar.NavBarGroupControlContainer()
        Me.ButtonFrameStyle = New System.Windows.Forms.Button()
        Me.CheckBoxHideScale = New System.Windows.Forms.CheckBox()
        Me.CheckBoxHideProjectInfoBlock = New System.Windows.Forms.CheckBox()
        Me.TextBoxSheetNo = New ElectricalOMCommon.TextBoxEx()
        Me.ButtonInsertFrame = New System.Windows.Forms.Button()
        Me.TextBoxDocNo = New ElectricalOMCommon.TextBoxEx()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.GroupBoxFrameScale = New System.Windows.Forms.GroupBox()
        Me.NumericUpDownScaleInReal = New System.Windows.Forms.NumericUpDown()
        Me.NumericUpDownScaleInPaper = New System.Windows.Forms.NumericUpDown()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.NavBarGroupFrame = New DevExpress.XtraNavBar.NavBarGroup()
        Me.ToolStrip3.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.ToolStripContainer1.ContentPanel.SuspendLayout()
        Me.ToolStripContainer1.TopToolStripPanel.SuspendLayout()
        Me.ToolStripContainer1.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.NavBarControlPages, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.NavBarControlPages.SuspendLayout()
        Me.NavBarGroupControlContainer1.SuspendLayout()
        Me.NavBarGroupControlContainer7.SuspendLayout()
        Me.GroupBoxFrameScale.SuspendLayout()
        CType(Me.NumericUpDownScaleInReal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownScaleInPaper, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'VdLineWeightCombo2
        '
        Me.VdLineWeightCombo2.ApplicationsMainForm = Nothing
        Me.VdLineWeightCombo2.BackColor = System.Drawing.Color.Transparent
        Me.VdLineWeightCombo2.BackgroundColor = System.Drawing.Color.White
        Me.VdLineWeightCombo2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.VdLineWeightCombo2.LineWeightDocument = Nothing
        Me.VdLineWeightCombo2.LineWeightFont = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.VdLineWeightCombo2.Location = New System.Drawing.Point(85, 115)
        Me.VdLineWeightCombo2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.VdLineWeightCombo2.MaximumSize = New System.Drawing.Size(343, 18)
        Me.VdLineWeightCombo2.MaxNumberOfLineWeightsShown = 8
        Me.VdLineWeightCombo2.MinimumSize = New System.Drawing.Size(180, 21)
        Me.VdLineWeightCombo2.Name = "VdLineWeightCombo2"
        Me.VdLineWeightCombo2.SelectedLineWeightColor = System.Drawing.Color.LightBlue
        Me.VdLineWeightCombo2.ShowIconImage = False
        Me.VdLineWeightCombo2.Size = New System.Drawing.Size(190, 21)
        Me.VdLineWeightCombo2.TabIndex = 13
        Me.VdLineWeightCombo2.TextColor = System.Drawing.Color.Black
        Me.VdLineWeightCombo2.UserLineWeight = MiviTro.Professional.Constants.VdConstLineWeight.LW_0
        '
        'ButtonPrintColor
        '
        Me.ButtonPrintColor.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButtonPrintColor.ForeColor = System.Drawing.Color.White
        Me.ButtonPrintColor.Location = New System.Drawing.Point(85, 86)
        Me.ButtonPrintColor.Name = "ButtonPrintColor"
        Me.ButtonPrintColor.Size = New System.Drawing.Size(70, 23)
        Me.ButtonPrintColor.TabIndex = 11
        Me.ButtonPrintColor.Text = "Change..."
        Me.ButtonPrintColor.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(3, 91)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(67, 13)
        Me.Label3.TabIndex = 10
        Me.Label3.Text = "Print colour"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(0, 123)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(70, 13)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "Print weight"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStrip3
        '
        Me.ToolStrip3.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStrip3.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip3.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButtonAddFloorLayer, Me.ToolStripSeparator5, Me.ToolStripButtonAddElectricalDesignLayer, Me.ToolStripSeparator6, Me.ToolStripButtonRefreshTree, Me.ToolStripSeparator7, Me.ToolStripButtonDeleteLayer, Me.ToolStripSeparator9, Me.ToolStripButtonSubLayers, Me.CheckBoxVisibleInSameLevel, Me.CheckBoxVisibleAlways, Me.ToolStripSeparator11, Me.ToolStripButtonAutoFreeze, Me.ToolStripButtonAutoLock, Me.ToolStripSeparator12, Me.ToolStripButtonCollapse})
        Me.ToolStrip3.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip3.Name = "ToolStrip3"
        Me.ToolStrip3.Size = New System.Drawing.Size(320, 25)
        Me.ToolStrip3.Stretch = True
        Me.ToolStrip3.TabIndex = 1
        '
        'ToolStripButtonAddFloorLayer
        '
        Me.ToolStripButtonAddFloorLayer.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonAddFloorLayer.Image = CType(resources.GetObject("ToolStripButtonAddFloorLayer.Image"), System.Drawing.Image)
        Me.ToolStripButtonAddFloorLayer.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonAddFloorLayer.Name = "ToolStripButtonAddFloorLayer"
        Me.ToolStripButtonAddFloorLayer.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButtonAddFloorLayer.Text = "Add Floor page"
        '
        'ToolStripButtonAddElectricalDesignLayer
        '
        Me.ToolStripButtonAddElectricalDesignLayer.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonAddElectricalDesignLayer.Image = CType(resources.GetObject("ToolStripButtonAddElectricalDesignLayer.Image"), System.Drawing.Image)
        Me.ToolStripButtonAddElectricalDesignLayer.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonAddElectricalDesignLayer.Name = "ToolStripButtonAddElectricalDesignLayer"
        Me.ToolStripButtonAddElectricalDesignLayer.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButtonAddElectricalDesignLayer.Text = "Add Electrical page"
        '
        'ToolStripButtonRefreshTree
        '
        Me.ToolStripButtonRefreshTree.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonRefreshTree.Image = CType(resources.GetObject("ToolStripButtonRefreshTree.Image"), System.Drawing.Image)
        Me.ToolStripButtonRefreshTree.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonRefreshTree.Name = "ToolStripButtonRefreshTree"
        Me.ToolStripButtonRefreshTree.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButtonRefreshTree.Text = "Refresh"
        '
        'ToolStripButtonDeleteLayer
        '
        Me.ToolStripButtonDeleteLayer.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonDeleteLayer.Image = CType(resources.GetObject("ToolStripButtonDeleteLayer.Image"), System.Drawing.Image)
        Me.ToolStripButtonDeleteLayer.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonDeleteLayer.Name = "ToolStripButtonDeleteLayer"
        Me.ToolStripButtonDeleteLayer.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButtonDeleteLayer.Text = "Delete layer"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripButtonSubLayers
        '
        Me.ToolStripButtonSubLayers.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonSubLayers.Image = CType(resources.GetObject("ToolStripButtonSubLayers.Image"), System.Drawing.Image)
        Me.ToolStripButtonSubLayers.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonSubLayers.Name = "ToolStripButtonSubLayers"
        Me.ToolStripButtonSubLayers.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButtonSubLayers.Text = "Group pages"
        '
        'CheckBoxVisibleInSameLevel
        '
        Me.CheckBoxVisibleInSameLevel.CheckOnClick = True
        Me.CheckBoxVisibleInSameLevel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.CheckBoxVisibleInSameLevel.Image = CType(resources.GetObject("CheckBoxVisibleInSameLevel.Image"), System.Drawing.Image)
        Me.CheckBoxVisibleInSameLevel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.CheckBoxVisibleInSameLevel.Name = "CheckBoxVisibleInSameLevel"
        Me.CheckBoxVisibleInSameLevel.Size = New System.Drawing.Size(23, 22)
        Me.CheckBoxVisibleInSameLevel.Text = "Visible in same level"
        Me.CheckBoxVisibleInSameLevel.Visible = False
        '
        'CheckBoxVisibleAlways
        '
        Me.CheckBoxVisibleAlways.CheckOnClick = True
        Me.CheckBoxVisibleAlways.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.CheckBoxVisibleAlways.Image = CType(resources.GetObject("CheckBoxVisibleAlways.Image"), System.Drawing.Image)
        Me.CheckBoxVisibleAlways.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.CheckBoxVisibleAlways.Name = "CheckBoxVisibleAlways"
        Me.CheckBoxVisibleAlways.Size = New System.Drawing.Size(23, 22)
        Me.CheckBoxVisibleAlways.Text = "Visible always"
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.ToolStripSeparator11.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripButtonAutoFreeze
        '
        Me.ToolStripButtonAutoFreeze.CheckOnClick = True
        Me.ToolStripButtonAutoFreeze.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonAutoFreeze.Image = CType(resources.GetObject("ToolStripButtonAutoFreeze.Image"), System.Drawing.Image)
        Me.ToolStripButtonAutoFreeze.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonAutoFreeze.Name = "ToolStripButtonAutoFreeze"
        Me.ToolStripButtonAutoFreeze.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButtonAutoFreeze.Text = "Auto On/Off Page Layer"
        '
        'ToolStripButtonAutoLock
        '
        Me.ToolStripButtonAutoLock.CheckOnClick = True
        Me.ToolStripButtonAutoLock.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonAutoLock.Image = CType(resources.GetObject("ToolStripButtonAutoLock.Image"), System.Drawing.Image)
        Me.ToolStripButtonAutoLock.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonAutoLock.Name = "ToolStripButtonAutoLock"
        Me.ToolStripButtonAutoLock.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButtonAutoLock.Text = "Auto Lock Page Layer"
        '
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        Me.ToolStripSeparator12.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripButtonCollapse
        '
        Me.ToolStripButtonCollapse.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonCollapse.Image = CType(resources.GetObject("ToolStripButtonCollapse.Image"), System.Drawing.Image)
        Me.ToolStripButtonCollapse.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonCollapse.Name = "ToolStripButtonCollapse"
        Me.ToolStripButtonCollapse.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButtonCollapse.Text = "Collapse nodes"
        '
        'VdLineWeightCombo1
        '
        Me.VdLineWeightCombo1.ApplicationsMainForm = Nothing
        Me.VdLineWeightCombo1.BackColor = System.Drawing.Color.Transparent
        Me.VdLineWeightCombo1.BackgroundColor = System.Drawing.Color.White
        Me.VdLineWeightCombo1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.VdLineWeightCombo1.LineWeightDocument = Nothing
        Me.VdLineWeightCombo1.LineWeightFont = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.VdLineWeightCombo1.Location = New System.Drawing.Point(85, 59)
        Me.VdLineWeightCombo1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.VdLineWeightCombo1.MaximumSize = New System.Drawing.Size(343, 18)
        Me.VdLineWeightCombo1.MaxNumberOfLineWeightsShown = 8
        Me.VdLineWeightCombo1.MinimumSize = New System.Drawing.Size(180, 21)
        Me.VdLineWeightCombo1.Name = "VdLineWeightCombo1"
        Me.VdLineWeightCombo1.SelectedLineWeightColor = System.Drawing.Color.LightBlue
        Me.VdLineWeightCombo1.ShowIconImage = False
        Me.VdLineWeightCombo1.Size = New System.Drawing.Size(190, 21)
        Me.VdLineWeightCombo1.TabIndex = 7
        Me.VdLineWeightCombo1.TextColor = System.Drawing.Color.Black
        Me.VdLineWeightCombo1.UserLineWeight = MiviTro.Professional.Constants.VdConstLineWeight.LW_0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 59)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(67, 13)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "Line weight"
        '
        'ComboBoxPageSize
        '
        Me.ComboBoxPageSize.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxPageSize.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ComboBoxPageSize.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.ComboBoxPageSize.FormattingEnabled = True
        Me.ComboBoxPageSize.Items.AddRange(New Object() {"A4 Landscape", "A3 Portrait", "A3 Landscape", "A2 Portrait", "A2 Landscape", "A1 Portrait", "A1 Landscape", "A0 Portrait", "A0 Landscape"})
        Me.ComboBoxPageSize.Location = New System.Drawing.Point(94, 41)
        Me.ComboBoxPageSize.Name = "ComboBoxPageSize"
        Me.ComboBoxPageSize.Size = New System.Drawing.Size(187, 21)
        Me.ComboBoxPageSize.TabIndex = 15
        '
        'LabelPageSize
        '
        Me.LabelPageSize.AutoSize = True
        Me.LabelPageSize.Location = New System.Drawing.Point(3, 45)
        Me.LabelPageSize.Name = "LabelPageSize"
        Me.LabelPageSize.Size = New System.Drawing.Size(54, 13)
        Me.LabelPageSize.TabIndex = 4
        Me.LabelPageSize.Text = "Page size"
        '
        'TextBoxName
        '
        Me.TextBoxName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxName.Location = New System.Drawing.Point(85, 2)
        Me.TextBoxName.Name = "TextBoxName"
        Me.TextBoxName.Size = New System.Drawing.Size(190, 22)
        Me.TextBoxName.TabIndex = 3
        '
        'LabelName
        '
        Me.LabelName.AutoSize = True
        Me.LabelName.Location = New System.Drawing.Point(3, 4)
        Me.LabelName.Name = "LabelName"
        Me.LabelName.Size = New System.Drawing.Size(36, 13)
        Me.LabelName.TabIndex = 2
        Me.LabelName.Text = "Name"
        '
        'ButtonColor
        '
        Me.ButtonColor.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButtonColor.ForeColor = System.Drawing.Color.White
        Me.ButtonColor.Location = New System.Drawing.Point(85, 30)
        Me.ButtonColor.Name = "ButtonColor"
        Me.ButtonColor.Size = New System.Drawing.Size(70, 23)
        Me.ButtonColor.TabIndex = 1
        Me.ButtonColor.Text = "Change..."
        Me.ButtonColor.UseVisualStyleBackColor = True
        '
        'LabelColor
        '
        Me.LabelColor.AutoSize = True
        Me.LabelColor.Location = New System.Drawing.Point(3, 35)
        Me.LabelColor.Name = "LabelColor"
        Me.LabelColor.Size = New System.Drawing.Size(42, 13)
        Me.LabelColor.TabIndex = 0
        Me.LabelColor.Text = "Colour"
        '
        'TreeView1
        '
        Me.TreeView1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.TreeView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TreeView1.DrawMode = System.Windows.Forms.TreeViewDrawMode.OwnerDrawText
        Me.TreeView1.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TreeView1.HideSelection = False
        Me.TreeView1.ImageIndex = 0
        Me.TreeView1.ImageList = Me.ImageList1
        Me.TreeView1.Location = New System.Drawing.Point(0, 0)
        Me.TreeView1.Name = "TreeView1"
        Me.TreeView1.SelectedImageIndex = 0
        Me.TreeView1.Size = New System.Drawing.Size(320, 118)
        Me.TreeView1.TabIndex = 2
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AddFloorPageToolStripMenuItem, Me.ToolStripSeparator4, Me.NewElectricalPageToolStripMenuItem, Me.ToolStripSeparator1, Me.RefreshToolStripMenuItem, Me.ToolStripSeparator3, Me.DeletePageToolStripMenuItem, Me.ToolStripSeparator2, Me.VisibleAlwaysToolStripMenuItem, Me.ToolStripSeparator8, Me.SkipPrintToolStripMenuItem, Me.SkipPrintAllPagesToolStripMenuItem, Me.UpdateFrameToAllPagesToolStripMenuItem, Me.ToolStripSeparator10, Me.CopyStructureToolStripMenuItem, Me.PasteToolStripMenuItem, Me.ToolStripSeparator13, Me.MoveUpToolStripMenuItem, Me.MoveDownToolStripMenuItem, Me.ToolStripSeparator14, Me.CancelToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(210, 360)
        '
        'AddFloorPageToolStripMenuItem
        '
        Me.AddFloorPageToolStripMenuItem.Image = CType(resources.GetObject("AddFloorPageToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AddFloorPageToolStripMenuItem.Name = "AddFloorPageToolStripMenuItem"
        Me.AddFloorPageToolStripMenuItem.Size = New System.Drawing.Size(209, 22)
        Me.AddFloorPageToolStripMenuItem.Text = "New Floor page"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(206, 6)
        '
        'NewElectricalPageToolStripMenuItem
        '
        Me.NewElectricalPageToolStripMenuItem.Image = CType(resources.GetObject("NewElectricalPageToolStripMenuItem.Image"), System.Drawing.Image)
        Me.NewElectricalPageToolStripMenuItem.Name = "NewElectricalPageToolStripMenuItem"
        Me.NewElectricalPageToolStripMenuItem.Size = New System.Drawing.Size(209, 22)
        Me.NewElectricalPageToolStripMenuItem.Text = "New Electrical page"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(206, 6)
        '
        'RefreshToolStripMenuItem
        '
        Me.RefreshToolStripMenuItem.Image = CType(resources.GetObject("RefreshToolStripMenuItem.Image"), System.Drawing.Image)
        Me.RefreshToolStripMenuItem.Name = "RefreshToolStripMenuItem"
        Me.RefreshToolStripMenuItem.Size = New System.Drawing.Size(209, 22)
        Me.RefreshToolStripMenuItem.Text = "Refresh"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(206, 6)
        '
        'DeletePageToolStripMenuItem
        '
        Me.DeletePageToolStripMenuItem.Image = CType(resources.GetObject("DeletePageToolStripMenuItem.Image"), System.Drawing.Image)
        Me.DeletePageToolStripMenuItem.Name = "DeletePageToolStripMenuItem"
        Me.DeletePageToolStripMenuItem.Size = New System.Drawing.Size(209, 22)
        Me.DeletePageToolStripMenuItem.Text = "Delete Page"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(206, 6)
        '
        'VisibleAlwaysToolStripMenuItem
        '
        Me.VisibleAlwaysToolStripMenuItem.CheckOnClick = True
        Me.VisibleAlwaysToolStripMenuItem.Name = "VisibleAlwaysToolStripMenuItem"
        Me.VisibleAlwaysToolStripMenuItem.Size = New System.Drawing.Size(209, 22)
        Me.VisibleAlwaysToolStripMenuItem.Text = "Visible always"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(206, 6)
        '
        'SkipPrintToolStripMenuItem
        '
        Me.SkipPrintToolStripMenuItem.CheckOnClick = True
        Me.SkipPrintToolStripMenuItem.Name = "SkipPrintToolStripMenuItem"
        Me.SkipPrintToolStripMenuItem.Size = New System.Drawing.Size(209, 22)
        Me.SkipPrintToolStripMenuItem.Text = "Skip print"
        '
        'SkipPrintAllPagesToolStripMenuItem
        '
        Me.SkipPrintAllPagesToolStripMenuItem.Name = "SkipPrintAllPagesToolStripMenuItem"
        Me.SkipPrintAllPagesToolStripMenuItem.Size = New System.Drawing.Size(209, 22)
        Me.SkipPrintAllPagesToolStripMenuItem.Text = "Skip print all pages"
        '
        'UpdateFrameToAllPagesToolStripMenuItem
        '
        Me.UpdateFrameToAllPagesToolStripMenuItem.Name = "UpdateFrameToAllPagesToolStripMenuItem"
        Me.UpdateFrameToAllPagesToolStripMenuItem.Size = New System.Drawing.Size(209, 22)
        Me.UpdateFrameToAllPagesToolStripMenuItem.Text = "Update frame to all pages"
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(206, 6)
        '
        'CopyStructureToolStripMenuItem
        '
        Me.CopyStructureToolStripMenuItem.Image = CType(resources.GetObject("CopyStructureToolStripMenuItem.Image"), System.Drawing.Image)
        Me.CopyStructureToolStripMenuItem.Name = "CopyStructureToolStripMenuItem"
        Me.CopyStructureToolStripMenuItem.Size = New System.Drawing.Size(209, 22)
        Me.CopyStructureToolStripMenuItem.Text = "Copy pages structure"
        '
        'PasteToolStripMenuItem
        '
        Me.PasteToolStripMenuItem.Image = CType(resources.GetObject("PasteToolStripMenuItem.Image"), System.Drawing.Image)
        Me.PasteToolStripMenuItem.Name = "PasteToolStripMenuItem"
        Me.PasteToolStripMenuItem.Size = New System.Drawing.Size(209, 22)
        Me.PasteToolStripMenuItem.Text = "Paste pages"
        '
        'ToolStripSeparator13
        '
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        Me.ToolStripSeparator13.Size = New System.Drawing.Size(206, 6)
        '
        'MoveUpToolStripMenuItem
        '
        Me.MoveUpToolStripMenuItem.Image = CType(resources.GetObject("MoveUpToolStripMenuItem.Image"), System.Drawing.Image)
        Me.MoveUpToolStripMenuItem.Name = "MoveUpToolStripMenuItem"
        Me.MoveUpToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Up), System.Windows.Forms.Keys)
        Me.MoveUpToolStripMenuItem.Size = New System.Drawing.Size(209, 22)
        Me.MoveUpToolStripMenuItem.Text = "Move up"
        '
        'MoveDownToolStripMenuItem
        '
        Me.MoveDownToolStripMenuItem.Image = CType(resources.GetObject("MoveDownToolStripMenuItem.Image"), System.Drawing.Image)
        Me.MoveDownToolStripMenuItem.Name = "MoveDownToolStripMenuItem"
        Me.MoveDownToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Down), System.Windows.Forms.Keys)
        Me.MoveDownToolStripMenuItem.Size = New System.Drawing.Size(209, 22)
        Me.MoveDownToolStripMenuItem.Text = "Move down"
        '
        'ToolStripSeparator14
        '
        Me.ToolStripSeparator14.Name = "ToolStripSeparator14"
        Me.ToolStripSeparator14.Size = New System.Drawing.Size(206, 6)
        '
        'CancelToolStripMenuItem
        '
        Me.CancelToolStripMenuItem.Name = "CancelToolStripMenuItem"
        Me.CancelToolStripMenuItem.Size = New System.Drawing.Size(209, 22)
        Me.CancelToolStripMenuItem.Text = "Cancel"
        '
        'ImageList1
        '
        Me.ImageList1.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "m")
        Me.ImageList1.Images.SetKeyName(1, "m_s")
        Me.ImageList1.Images.SetKeyName(2, "m_v")
        Me.ImageList1.Images.SetKeyName(3, "e")
        Me.ImageList1.Images.SetKeyName(4, "e_s")
        Me.ImageList1.Images.SetKeyName(5, "e_v")
        '
        'ToolStripContainer1
        '
        Me.ToolStripContainer1.BottomToolStripPanelVisible = False
        '
        'ToolStripContainer1.ContentPanel
        '
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.TreeView1)
        Me.ToolStripContainer1.ContentPanel.Size = New System.Drawing.Size(320, 118)
        Me.ToolStripContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ToolStripContainer1.LeftToolStripPanelVisible = False
        Me.ToolStripContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStripContainer1.Name = "ToolStripContainer1"
        Me.ToolStripContainer1.RightToolStripPanelVisible = False
        Me.ToolStripContainer1.Size = New System.Drawing.Size(320, 143)
        Me.ToolStripContainer1.TabIndex = 3
        Me.ToolStripContainer1.Text = "ToolStripContainer1"
        '
        'ToolStripContainer1.TopToolStripPanel
        '
        Me.ToolStripContainer1.TopToolStripPanel.Controls.Add(Me.ToolStrip3)
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.ToolStripContainer1)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.AutoScroll = True
        Me.SplitContainer1.Panel2.Controls.Add(Me.NavBarControlPages)
        Me.SplitContainer1.Size = New System.Drawing.Size(320, 574)
        Me.SplitContainer1.SplitterDistance = 143
        Me.SplitContainer1.TabIndex = 1
        '
        'NavBarControlPages
        '
        Me.NavBarControlPages.ActiveGroup = Me.NavBarGroupPageDetails
        Me.NavBarControlPages.Controls.Add(Me.NavBarGroupControlContainer1)
        Me.NavBarControlPages.Controls.Add(Me.NavBarGroupControlContainer7)
        Me.NavBarControlPages.Dock = System.Windows.Forms.DockStyle.Fill
        Me.NavBarControlPages.ExplorerBarStretchLastGroup = True
        Me.NavBarControlPages.Groups.AddRange(New DevExpress.XtraNavBar.NavBarGroup() {Me.NavBarGroupPageDetails, Me.NavBarGroupFrame})
        Me.NavBarControlPages.Location = New System.Drawing.Point(0, 0)
        Me.NavBarControlPages.Name = "NavBarControlPages"
        Me.NavBarControlPages.OptionsNavPane.ExpandedWidth = 320
        Me.NavBarControlPages.Size = New System.Drawing.Size(320, 427)
        Me.NavBarControlPages.TabIndex = 2
        Me.NavBarControlPages.Text = "NavBarControl1"
        '
        'NavBarGroupPageDetails
        '
        Me.NavBarGroupPageDetails.Appearance.Font = New System.Drawing.Font("Tahoma", 7.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NavBarGroupPageDetails.Appearance.Options.UseFont = True
        Me.NavBarGroupPageDetails.Caption = "Page details"
        Me.NavBarGroupPageDetails.ControlContainer = Me.NavBarGroupControlContainer1
        Me.NavBarGroupPageDetails.Expanded = True
        Me.NavBarGroupPageDetails.GroupClientHeight = 147
        Me.NavBarGroupPageDetails.GroupStyle = DevExpress.XtraNavBar.NavBarGroupStyle.ControlContainer
        Me.NavBarGroupPageDetails.ImageOptions.SmallImage = CType(resources.GetObject("NavBarGroupPageDetails.ImageOptions.SmallImage"), System.Drawing.Image)
        Me.NavBarGroupPageDetails.Name = "NavBarGroupPageDetails"
        '
        'NavBarGroupControlContainer1
        '
        Me.NavBarGroupControlContainer1.Appearance.BackColor = System.Drawing.SystemColors.Control
        Me.NavBarGroupControlContainer1.Appearance.Options.UseBackColor = True
        Me.NavBarGroupControlContainer1.Controls.Add(Me.CheckBoxDontPrint)
        Me.NavBarGroupControlContainer1.Controls.Add(Me.TextBoxName)
        Me.NavBarGroupControlContainer1.Controls.Add(Me.ButtonColor)
        Me.NavBarGroupControlContainer1.Controls.Add(Me.VdLineWeightCombo1)
        Me.NavBarGroupControlContainer1.Controls.Add(Me.VdLineWeightCombo2)
        Me.NavBarGroupControlContainer1.Controls.Add(Me.ButtonPrintColor)
        Me.NavBarGroupControlContainer1.Controls.Add(Me.LabelName)
        Me.NavBarGroupControlContainer1.Controls.Add(Me.Label3)
        Me.NavBarGroupControlContainer1.Controls.Add(Me.LabelColor)
        Me.NavBarGroupControlContainer1.Controls.Add(Me.Label1)
        Me.NavBarGroupControlContainer1.Controls.Add(Me.Label2)
        Me.NavBarGroupControlContainer1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.NavBarGroupControlContainer1.Name = "NavBarGroupControlContainer1"
        Me.NavBarGroupControlContainer1.Size = New System.Drawing.Size(320, 147)
        Me.NavBarGroupControlContainer1.TabIndex = 0
        '
        'CheckBoxDontPrint
        '
        Me.CheckBoxDontPrint.AutoSize = True
        Me.CheckBoxDontPrint.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckBoxDontPrint.Location = New System.Drawing.Point(193, 89)
        Me.CheckBoxDontPrint.Name = "CheckBoxDontPrint"
        Me.CheckBoxDontPrint.Size = New System.Drawing.Size(72, 17)
        Me.CheckBoxDontPrint.TabIndex = 12
        Me.CheckBoxDontPrint.Text = "Skip Print"
        Me.CheckBoxDontPrint.UseVisualStyleBackColor = True
        '
        'NavBarGroupControlContainer7
        '
        Me.NavBarGroupControlContainer7.Appearance.BackColor = System.Drawing.SystemColors.Control
        Me.NavBarGroupControlContainer7.Appearance.Options.UseBackColor = True
        Me.NavBarGroupControlContainer7.Controls.Add(Me.ButtonFrameStyle)
        Me.NavBarGroupControlContainer7.Controls.Add(Me.CheckBoxHideScale)
        Me.NavBarGroupControlContainer7.Controls.Add(Me.CheckBoxHideProjectInfoBlock)
        Me.NavBarGroupControlContainer7.Controls.Add(Me.TextBoxSheetNo)
        Me.NavBarGroupControlContainer7.Controls.Add(Me.ButtonInsertFrame)
        Me.NavBarGroupControlContainer7.Controls.Add(Me.LabelPageSize)
        Me.NavBarGroupControlContainer7.Controls.Add(Me.ComboBoxPageSize)
        Me.NavBarGroupControlContainer7.Controls.Add(Me.TextBoxDocNo)
        Me.NavBarGroupControlContainer7.Controls.Add(Me.Label5)
        Me.NavBarGroupControlContainer7.Controls.Add(Me.Label4)
        Me.NavBarGroupControlContainer7.Controls.Add(Me.GroupBoxFrameScale)
        Me.NavBarGroupControlContainer7.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.NavBarGroupControlContainer7.Name = "NavBarGroupControlContainer7"
        Me.NavBarGroupControlContainer7.Size = New System.Drawing.Size(320, 207)
        Me.NavBarGroupControlContainer7.TabIndex = 1
        '
        'ButtonFrameStyle
        '
        Me.ButtonFrameStyle.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.ButtonFrameStyle.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButtonFrameStyle.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonFrameStyle.Location = New System.Drawing.Point(193, 4)
        Me.ButtonFrameStyle.Name = "ButtonFrameStyle"
        Me.ButtonFrameStyle.Size = New System.Drawing.Size(88, 31)
        Me.ButtonFrameStyle.TabIndex = 21
        Me.ButtonFrameStyle.Text = "Frame style..."
        Me.ButtonFrameStyle.UseVisualStyleBackColor = True
        '
        'CheckBoxHideScale
        '
        Me.CheckBoxHideScale.AutoSize = True
        Me.CheckBoxHideScale.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CheckBoxHideScale.Location = New System.Drawing.Point(199, 182)
        Me.CheckBoxHideScale.Name = "CheckBoxHideScale"
        Me.CheckBoxHideScale.Size = New System.Drawing.Size(76, 17)
        Me.CheckBoxHideScale.TabIndex = 20
        Me.CheckBoxHideScale.Text = "Hide scale"
        Me.CheckBoxHideScale.UseVisualStyleBackColor = True
        '
        'CheckBoxHideProjectInfoBlock
        '
        Me.CheckBoxHideProjectInfoBlock.AutoSize = True
        Me.CheckBoxHideProjectInfoBlock.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CheckBoxHideProjectInfoBlock.Location = New System.Drawing.Point(6, 182)
        Me.CheckBoxHideProjectInfoBlock.Name = "CheckBoxHideProjectInfoBlock"
        Me.CheckBoxHideProjectInfoBlock.Size = New System.Drawing.Size(142, 17)
        Me.CheckBoxHideProjectInfoBlock.TabIndex = 19
        Me.CheckBoxHideProjectInfoBlock.Text = "Hide project info block"
        Me.CheckBoxHideProjectInfoBlock.UseVisualStyleBackColor = True
        '
        'TextBoxSheetNo
        '
        Me.TextBoxSheetNo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxSheetNo.Location = New System.Drawing.Point(223, 71)
        Me.TextBoxSheetNo.Name = "TextBoxSheetNo"
        Me.TextBoxSheetNo.Size = New System.Drawing.Size(58, 22)
        Me.TextBoxSheetNo.TabIndex = 17
        '
        'ButtonInsertFrame
        '
        Me.ButtonInsertFrame.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.ButtonInsertFrame.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButtonInsertFrame.Image = CType(resources.GetObject("ButtonInsertFrame.Image"), System.Drawing.Image)
        Me.ButtonInsertFrame.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonInsertFrame.Location = New System.Drawing.Point(6, 3)
        Me.ButtonInsertFrame.Name = "ButtonInsertFrame"
        Me.ButtonInsertFrame.Size = New System.Drawing.Size(181, 32)
        Me.ButtonInsertFrame.TabIndex = 14
        Me.ButtonInsertFrame.Text = "Insert / Update frame"
        Me.ButtonInsertFrame.UseVisualStyleBackColor = True
        '
        'TextBoxDocNo
        '
        Me.TextBoxDocNo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxDocNo.Location = New System.Drawing.Point(94, 73)
        Me.TextBoxDocNo.Name = "TextBoxDocNo"
        Me.TextBoxDocNo.Size = New System.Drawing.Size(52, 22)
        Me.TextBoxDocNo.TabIndex = 16
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(159, 74)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(57, 13)
        Me.Label5.TabIndex = 18
        Me.Label5.Text = "Sheet No."
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(3, 76)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(81, 13)
        Me.Label4.TabIndex = 16
        Me.Label4.Text = "Document No."
        '
        'GroupBoxFrameScale
        '
        Me.GroupBoxFrameScale.Controls.Add(Me.NumericUpDownScaleInReal)
        Me.GroupBoxFrameScale.Controls.Add(Me.NumericUpDownScaleInPaper)
        Me.GroupBoxFrameScale.Controls.Add(Me.Label8)
        Me.GroupBoxFrameScale.Controls.Add(Me.Label6)
        Me.GroupBoxFrameScale.Controls.Add(Me.Label7)
        Me.GroupBoxFrameScale.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.GroupBoxFrameScale.Location = New System.Drawing.Point(6, 98)
        Me.GroupBoxFrameScale.Name = "GroupBoxFrameScale"
        Me.GroupBoxFrameScale.Size = New System.Drawing.Size(275, 72)
        Me.GroupBoxFrameScale.TabIndex = 18
        Me.GroupBoxFrameScale.TabStop = False
        Me.GroupBoxFrameScale.Text = "Frame scale"
        '
        'NumericUpDownScaleInReal
        '
        Me.NumericUpDownScaleInReal.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NumericUpDownScaleInReal.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.NumericUpDownScaleInReal.Location = New System.Drawing.Point(145, 32)
        Me.NumericUpDownScaleInReal.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.NumericUpDownScaleInReal.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUpDownScaleInReal.Name = "NumericUpDownScaleInReal"
        Me.NumericUpDownScaleInReal.Size = New System.Drawing.Size(72, 22)
        Me.NumericUpDownScaleInReal.TabIndex = 26
        Me.NumericUpDownScaleInReal.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NumericUpDownScaleInReal.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'NumericUpDownScaleInPaper
        '
        Me.NumericUpDownScaleInPaper.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NumericUpDownScaleInPaper.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.NumericUpDownScaleInPaper.Location = New System.Drawing.Point(40, 32)
        Me.NumericUpDownScaleInPaper.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.NumericUpDownScaleInPaper.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUpDownScaleInPaper.Name = "NumericUpDownScaleInPaper"
        Me.NumericUpDownScaleInPaper.Size = New System.Drawing.Size(72, 22)
        Me.NumericUpDownScaleInPaper.TabIndex = 25
        Me.NumericUpDownScaleInPaper.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NumericUpDownScaleInPaper.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(156, 15)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(56, 13)
        Me.Label8.TabIndex = 24
        Me.Label8.Text = "Real (mm)"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(44, 15)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(63, 13)
        Me.Label6.TabIndex = 19
        Me.Label6.Text = "Paper (mm)"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(121, 34)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(16, 13)
        Me.Label7.TabIndex = 21
        Me.Label7.Text = " : "
        '
        'NavBarGroupFrame
        '
        Me.NavBarGroupFrame.Appearance.Font = New System.Drawing.Font("Tahoma", 7.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NavBarGroupFrame.Appearance.Options.UseFont = True
        Me.NavBarGroupFrame.Caption = "Page frame"
        Me.NavBarGroupFrame.ControlContainer = Me.NavBarGroupControlContainer7
        Me.NavBarGroupFrame.Expanded = True
        Me.NavBarGroupFrame.GroupClientHeight = 207
        Me.NavBarGroupFrame.GroupStyle = DevExpress.XtraNavBar.NavBarGroupStyle.ControlContainer
        Me.NavBarGroupFrame.ImageOptions.SmallImage = CType(resources.GetObject("NavBarGroupFrame.ImageOptions.SmallImage"), System.Drawing.Image)
        Me.NavBarGroupFrame.Name = "NavBarGroupFrame"
        '
        'LayersTree
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.Controls.Add(Me.SplitContainer1)
        Me.Font = New System.Drawing.Font("Segoe UI", 7.75!)
        Me.Name = "LayersTree"
        Me.Size = New System.Drawing.Size(320, 574)
        Me.ToolStrip3.ResumeLayout(False)
        Me.ToolStrip3.PerformLayout()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ToolStripContainer1.ContentPanel.ResumeLayout(False)
        Me.ToolStripContainer1.TopToolStripPanel.ResumeLayout(False)
        Me.ToolStripContainer1.TopToolStripPanel.PerformLayout()
        Me.ToolStripContainer1.ResumeLayout(False)
        Me.ToolStripContainer1.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.NavBarControlPages, System.ComponentModel.ISupportInitialize).EndInit()
        Me.NavBarControlPages.ResumeLayout(False)
        Me.NavBarGroupControlContainer1.ResumeLayout(False)
        Me.NavBarGroupControlContainer1.PerformLayout()
        Me.NavBarGroupControlContainer7.ResumeLayout(False)
        Me.NavBarGroupControlContainer7.PerformLayout()
        Me.GroupBoxFrameScale.ResumeLayout(False)
        Me.GroupBoxFrameScale.PerformLayout()
        CType(Me.NumericUpDownScaleInReal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownScaleInPaper, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents MoveToScenarioToolStripMenuItem As ToolStripMenuItem
End Class
