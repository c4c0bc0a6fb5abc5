Partial Class PlanDesign
    Inherits System.Windows.Forms.UserControl

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PlanDesign))
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.VdFramedControl1 = New vdControls.vdFramedControl()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.ToolStripContainer1 = New System.Windows.Forms.ToolStripContainer()
        Me.SplitContainer5 = New System.Windows.Forms.SplitContainer()
        Me.ToolStripBuildingTools = New System.Windows.Forms.ToolStrip()
        Me.ToolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButtonXrefScale = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButtonReloadXreferences = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonXrefLayers = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButtonExport = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonExportSelected = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator19 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButtonPrint = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonPrintWindow = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonPrintVDF = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButtonSymbolsSummary = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonItemsReport = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator23 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButtonPaletteOptions = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSplitButton1 = New System.Windows.Forms.ToolStripSplitButton()
        Me.Plan3DToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Plan3DAllFiguresToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator21 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButtonImportFromProject = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator24 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButtonMultiLineStyle = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonMultiLineStyleImport = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator26 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButtonImages = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripBuildingTools2 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButtonFont = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonBack = New System.Windows.Forms.ToolStripButton()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPagePages = New System.Windows.Forms.TabPage()
        Me.LayersTree1 = New LayersTree()
        Me.TabPageSymbolCommand = New System.Windows.Forms.TabPage()
        Me.SplitContainerSymbols = New System.Windows.Forms.SplitContainer()
        Me.SplitContainerElectricalTools = New System.Windows.Forms.SplitContainer()
        Me.NavBarControlDesign = New DevExpress.XtraNavBar.NavBarControl()
        Me.NavBarGroupSymbolsLabelFunctions = New DevExpress.XtraNavBar.NavBarGroup()
        Me.NavBarGroupControlContainer2 = New DevExpress.XtraNavBar.NavBarGroupControlContainer()
        Me.ButtonLabelsToSchematic = New System.Windows.Forms.Button()
        Me.ButtonLabelsFromSchemactic = New System.Windows.Forms.Button()
        Me.NavBarGroupControlContainerSymbolProperties = New DevExpress.XtraNavBar.NavBarGroupControlContainer()
        Me.ButtonWireFromFigure = New System.Windows.Forms.Button()
        Me.ButtonFixConnections = New System.Windows.Forms.Button()
        Me.ButtonDrawSymbol = New System.Windows.Forms.Button()
        Me.ButtonSymbolArray = New System.Windows.Forms.Button()
        Me.ButtonDrawWiring = New System.Windows.Forms.Button()
        Me.ButtonWiringSelection = New System.Windows.Forms.Button()
        Me.NavBarGroupControlContainer3 = New DevExpress.XtraNavBar.NavBarGroupControlContainer()
        Me.ButtonMultiLinesAll = New System.Windows.Forms.Button()
        Me.ButtonMultiLineScheduels = New System.Windows.Forms.Button()
        Me.ButtonCableSchedules = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.ButtonRemoveLegend = New System.Windows.Forms.Button()
        Me.ButtonSpacesLegend = New System.Windows.Forms.Button()
        Me.ButtonUsedSymbolsLegend = New System.Windows.Forms.Button()
        Me.NavBarGroupControlContainer4 = New DevExpress.XtraNavBar.NavBarGroupControlContainer()
        Me.ButtonFillSpace = New System.Windows.Forms.Button()
        Me.ButtonDrawWall = New System.Windows.Forms.Button()
        Me.ButtonDrawRectColumn = New System.Windows.Forms.Button()
        Me.NumericUpDownWallWidth = New System.Windows.Forms.NumericUpDown()
        Me.ButtonDrawSpace = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TextBoxSpaceName = New ElectricalOMCommon.TextBoxEx()
        Me.NumericUpDownSpaceHeight = New System.Windows.Forms.NumericUpDown()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.NavBarGroupElectricalDesign = New DevExpress.XtraNavBar.NavBarGroup()
        Me.NavBarGroupLegendFunctions = New DevExpress.XtraNavBar.NavBarGroup()
        Me.NavBarGroupArcTools = New DevExpress.XtraNavBar.NavBarGroup()
        Me.NavBarControlSymbolWireProperties = New DevExpress.XtraNavBar.NavBarControl()
        Me.NavBarGroupSymbolProperties = New DevExpress.XtraNavBar.NavBarGroup()
        Me.TabPageSymbolProperties = New DevExpress.XtraNavBar.NavBarGroupControlContainer()
        Me.TabPageWiringProperties = New DevExpress.XtraNavBar.NavBarGroupControlContainer()
        Me.NavBarGroupWireProperites = New DevExpress.XtraNavBar.NavBarGroup()
        Me.NavBarControlReference = New DevExpress.XtraNavBar.NavBarControl()
        Me.NavBarGroupSymbolsReference = New DevExpress.XtraNavBar.NavBarGroup()
        Me.NavBarGroupControlContainerReference = New DevExpress.XtraNavBar.NavBarGroupControlContainer()
        Me.TabPageProperties = New System.Windows.Forms.TabPage()
        Me.TabPageGroups = New System.Windows.Forms.TabPage()
        Me.SplitContainer3 = New System.Windows.Forms.SplitContainer()
        Me.DataGridViewGroups = New System.Windows.Forms.DataGridView()
        Me.ColumnGroupName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColumnGroupCircuit = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColumnLength = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColumnPoints = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColumnGroupColor = New System.Windows.Forms.DataGridViewImageColumn()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButtonRefreshGroups = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButtonApplySelectedGroupMeasurements = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButtonAllApply = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButtonZoomToGroup = New System.Windows.Forms.ToolStripButton()
        Me.NavBarControlGroups = New DevExpress.XtraNavBar.NavBarControl()
        Me.NavBarGroupControlContainer5 = New DevExpress.XtraNavBar.NavBarGroupControlContainer()
        Me.DataGridViewGroupSymbols = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColumnSymbolObject = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ToolStripSymbols = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButtonApplyPoints = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButtonZoomSymbol = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButtonSelectAllRowSymbols = New System.Windows.Forms.ToolStripButton()
        Me.NavBarGroupControlContainer6 = New DevExpress.XtraNavBar.NavBarGroupControlContainer()
        Me.DataGridViewGroupWires = New System.Windows.Forms.DataGridView()
        Me.UseLength = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.ColumnPlanLength = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColumnStartLength = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColumnStartDirection = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.ColumnEndLength = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColumnEndDirection = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.ColumnExtraLength = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Csl = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColumnWireObject = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ToolStrip2 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButtonApplyLengths = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButtonZoomWire = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButtonSelectAllRowWires = New System.Windows.Forms.ToolStripButton()
        Me.NavBarGroupSymbolsInGroup = New DevExpress.XtraNavBar.NavBarGroup()
        Me.NavBarGroupWiringGroup = New DevExpress.XtraNavBar.NavBarGroup()
        Me.ResentToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparatorResent = New System.Windows.Forms.ToolStripSeparator()
        Me.DrawToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator14 = New System.Windows.Forms.ToolStripSeparator()
        Me.EraseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MoveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RotateToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ScaleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MirrorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator17 = New System.Windows.Forms.ToolStripSeparator()
        Me.TrimToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExplodeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItemPropertiesSymbols = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator16 = New System.Windows.Forms.ToolStripSeparator()
        Me.PropertiesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator15 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSeparator18 = New System.Windows.Forms.ToolStripSeparator()
        Me.CancelToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenuStripCommands = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.InsertVertexToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator25 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItemClipCut = New System.Windows.Forms.ToolStripMenuItem()
        Me.ClipCopyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ClipPasteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ChangeLayerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripComboBoxMoveToLayer = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripSeparator22 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItemCopyToPage = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripComboBoxCopyToLayer = New System.Windows.Forms.ToolStripComboBox()
        Me.SelectSimilarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemSelectSimilarWithOptions = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator28 = New System.Windows.Forms.ToolStripSeparator()
        Me.ReplaceWithSelectedSymbolToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator20 = New System.Windows.Forms.ToolStripSeparator()
        Me.DefaultPropertiesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewImageColumn1 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewCheckBoxColumn1 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DataGridViewTextBoxColumn8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn9 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewComboBoxColumn1 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.DataGridViewTextBoxColumn10 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewComboBoxColumn2 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.DataGridViewTextBoxColumn11 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn12 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn13 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ContextMenuStripLegend = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.PageSymbolsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AllPagesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator27 = New System.Windows.Forms.ToolStripSeparator()
        Me.ActivePageWithCountsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AllPagesWithCountsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.ToolStripContainer1.ContentPanel.SuspendLayout()
        Me.ToolStripContainer1.LeftToolStripPanel.SuspendLayout()
        Me.ToolStripContainer1.SuspendLayout()
        CType(Me.SplitContainer5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer5.Panel1.SuspendLayout()
        Me.SplitContainer5.SuspendLayout()
        Me.ToolStripBuildingTools.SuspendLayout()
        Me.ToolStripBuildingTools2.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPagePages.SuspendLayout()
        Me.TabPageSymbolCommand.SuspendLayout()
        CType(Me.SplitContainerSymbols, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerSymbols.Panel1.SuspendLayout()
        Me.SplitContainerSymbols.Panel2.SuspendLayout()
        Me.SplitContainerSymbols.SuspendLayout()
        CType(Me.SplitContainerElectricalTools, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerElectricalTools.Panel1.SuspendLayout()
        Me.SplitContainerElectricalTools.Panel2.SuspendLayout()
        Me.SplitContainerElectricalTools.SuspendLayout()
        CType(Me.NavBarControlDesign, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.NavBarControlDesign.SuspendLayout()
        Me.NavBarGroupControlContainer2.SuspendLayout()
        Me.NavBarGroupControlContainerSymbolProperties.SuspendLayout()
        Me.NavBarGroupControlContainer3.SuspendLayout()
        Me.NavBarGroupControlContainer4.SuspendLayout()
        CType(Me.NumericUpDownWallWidth, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownSpaceHeight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NavBarControlSymbolWireProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.NavBarControlSymbolWireProperties.SuspendLayout()
        CType(Me.NavBarControlReference, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.NavBarControlReference.SuspendLayout()
        Me.TabPageGroups.SuspendLayout()
        CType(Me.SplitContainer3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer3.Panel1.SuspendLayout()
        Me.SplitContainer3.Panel2.SuspendLayout()
        Me.SplitContainer3.SuspendLayout()
        CType(Me.DataGridViewGroups, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        CType(Me.NavBarControlGroups, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.NavBarControlGroups.SuspendLayout()
        Me.NavBarGroupControlContainer5.SuspendLayout()
        CType(Me.DataGridViewGroupSymbols, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStripSymbols.SuspendLayout()
        Me.NavBarGroupControlContainer6.SuspendLayout()
        CType(Me.DataGridViewGroupWires, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip2.SuspendLayout()
        Me.ContextMenuStripCommands.SuspendLayout()
        Me.ContextMenuStripLegend.SuspendLayout()
        Me.SuspendLayout()
        '
        'VdFramedControl1
        '
        Me.VdFramedControl1.AccessibleRole = System.Windows.Forms.AccessibleRole.Pane
        Me.VdFramedControl1.DisplayPolarCoord = false
        Me.VdFramedControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.VdFramedControl1.HistoryLines = CType(1,UInteger)
        Me.VdFramedControl1.LoadCommandstxt = true
        Me.VdFramedControl1.LoadMenutxt = true
        Me.VdFramedControl1.Location = New System.Drawing.Point(0, 0)
        Me.VdFramedControl1.Name = "VdFramedControl1"
        Me.VdFramedControl1.PropertyGridWidth = CType(300,UInteger)
        Me.VdFramedControl1.Size = New System.Drawing.Size(799, 638)
        Me.VdFramedControl1.TabIndex = 0
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.ToolStripContainer1)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.TabControl1)
        Me.SplitContainer1.Size = New System.Drawing.Size(1199, 768)
        Me.SplitContainer1.SplitterDistance = 832
        Me.SplitContainer1.TabIndex = 0
        '
        'ToolStripContainer1
        '
        '
        'ToolStripContainer1.ContentPanel
        '
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.SplitContainer5)
        Me.ToolStripContainer1.ContentPanel.Size = New System.Drawing.Size(799, 743)
        Me.ToolStripContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        '
        'ToolStripContainer1.LeftToolStripPanel
        '
        Me.ToolStripContainer1.LeftToolStripPanel.Controls.Add(Me.ToolStripBuildingTools)
        Me.ToolStripContainer1.LeftToolStripPanel.Controls.Add(Me.ToolStripBuildingTools2)
        Me.ToolStripContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStripContainer1.Name = "ToolStripContainer1"
        Me.ToolStripContainer1.Size = New System.Drawing.Size(832, 768)
        Me.ToolStripContainer1.TabIndex = 2
        Me.ToolStripContainer1.Text = "ToolStripContainer1"
        '
        'SplitContainer5
        '
        Me.SplitContainer5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer5.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.SplitContainer5.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer5.Name = "SplitContainer5"
        Me.SplitContainer5.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer5.Panel1
        '
        Me.SplitContainer5.Panel1.Controls.Add(Me.VdFramedControl1)
        Me.SplitContainer5.Size = New System.Drawing.Size(799, 743)
        Me.SplitContainer5.SplitterDistance = 638
        Me.SplitContainer5.TabIndex = 1
        '
        'ToolStripBuildingTools
        '
        Me.ToolStripBuildingTools.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStripBuildingTools.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.VerticalStackWithOverflow
        Me.ToolStripBuildingTools.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator13, Me.ToolStripButtonXrefScale, Me.ToolStripSeparator1, Me.ToolStripButtonReloadXreferences, Me.ToolStripButtonXrefLayers, Me.ToolStripSeparator5, Me.ToolStripButtonExport, Me.ToolStripButtonExportSelected, Me.ToolStripSeparator19, Me.ToolStripButtonPrint, Me.ToolStripButtonPrintWindow, Me.ToolStripButtonPrintVDF, Me.ToolStripSeparator2, Me.ToolStripButtonSymbolsSummary, Me.ToolStripButtonItemsReport, Me.ToolStripSeparator23, Me.ToolStripButtonPaletteOptions, Me.ToolStripSeparator11, Me.ToolStripSplitButton1, Me.ToolStripSeparator21, Me.ToolStripButtonImportFromProject, Me.ToolStripSeparator24, Me.ToolStripButtonMultiLineStyle, Me.ToolStripButtonMultiLineStyleImport, Me.ToolStripSeparator26, Me.ToolStripButtonImages})
        Me.ToolStripBuildingTools.Location = New System.Drawing.Point(0, 3)
        Me.ToolStripBuildingTools.Name = "ToolStripBuildingTools"
        Me.ToolStripBuildingTools.Size = New System.Drawing.Size(33, 438)
        Me.ToolStripBuildingTools.TabIndex = 2
        Me.ToolStripBuildingTools.Text = "ToolStrip1"
        '
        'ToolStripSeparator13
        '
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        Me.ToolStripSeparator13.Size = New System.Drawing.Size(31, 6)
        '
        'ToolStripButtonXrefScale
        '
        Me.ToolStripButtonXrefScale.Image = CType(resources.GetObject("ToolStripButtonXrefScale.Image"),System.Drawing.Image)
        Me.ToolStripButtonXrefScale.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButtonXrefScale.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonXrefScale.Name = "ToolStripButtonXrefScale"
        Me.ToolStripButtonXrefScale.Size = New System.Drawing.Size(31, 26)
        Me.ToolStripButtonXrefScale.ToolTipText = "XRef Scale"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(31, 6)
        '
        'ToolStripButtonReloadXreferences
        '
        Me.ToolStripButtonReloadXreferences.Image = CType(resources.GetObject("ToolStripButtonReloadXreferences.Image"),System.Drawing.Image)
        Me.ToolStripButtonReloadXreferences.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButtonReloadXreferences.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonReloadXreferences.Name = "ToolStripButtonReloadXreferences"
        Me.ToolStripButtonReloadXreferences.Size = New System.Drawing.Size(31, 26)
        Me.ToolStripButtonReloadXreferences.ToolTipText = "Fix Xrefs"
        '
        'ToolStripButtonXrefLayers
        '
        Me.ToolStripButtonXrefLayers.Image = CType(resources.GetObject("ToolStripButtonXrefLayers.Image"),System.Drawing.Image)
        Me.ToolStripButtonXrefLayers.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButtonXrefLayers.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonXrefLayers.Name = "ToolStripButtonXrefLayers"
        Me.ToolStripButtonXrefLayers.Size = New System.Drawing.Size(31, 26)
        Me.ToolStripButtonXrefLayers.ToolTipText = "XRef Layers"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(31, 6)
        '
        'ToolStripButtonExport
        '
        Me.ToolStripButtonExport.Image = CType(resources.GetObject("ToolStripButtonExport.Image"),System.Drawing.Image)
        Me.ToolStripButtonExport.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButtonExport.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonExport.Name = "ToolStripButtonExport"
        Me.ToolStripButtonExport.Size = New System.Drawing.Size(31, 22)
        Me.ToolStripButtonExport.ToolTipText = "Export Drawing"
        '
        'ToolStripButtonExportSelected
        '
        Me.ToolStripButtonExportSelected.Image = CType(resources.GetObject("ToolStripButtonExportSelected.Image"),System.Drawing.Image)
        Me.ToolStripButtonExportSelected.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButtonExportSelected.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonExportSelected.Name = "ToolStripButtonExportSelected"
        Me.ToolStripButtonExportSelected.Size = New System.Drawing.Size(31, 22)
        Me.ToolStripButtonExportSelected.ToolTipText = "Export Selected"
        '
        'ToolStripSeparator19
        '
        Me.ToolStripSeparator19.Name = "ToolStripSeparator19"
        Me.ToolStripSeparator19.Size = New System.Drawing.Size(31, 6)
        '
        'ToolStripButtonPrint
        '
        Me.ToolStripButtonPrint.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonPrint.Image = My.Resources.Resources.print_image
        Me.ToolStripButtonPrint.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonPrint.Name = "ToolStripButtonPrint"
        Me.ToolStripButtonPrint.Size = New System.Drawing.Size(31, 20)
        Me.ToolStripButtonPrint.Text = "Print page"
        '
        'ToolStripButtonPrintWindow
        '
        Me.ToolStripButtonPrintWindow.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonPrintWindow.Image = CType(resources.GetObject("ToolStripButtonPrintWindow.Image"),System.Drawing.Image)
        Me.ToolStripButtonPrintWindow.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonPrintWindow.Name = "ToolStripButtonPrintWindow"
        Me.ToolStripButtonPrintWindow.Size = New System.Drawing.Size(31, 20)
        Me.ToolStripButtonPrintWindow.Text = "Print page window"
        '
        'ToolStripButtonPrintVDF
        '
        Me.ToolStripButtonPrintVDF.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonPrintVDF.Image = My.Resources.Resources.print_image_m
        Me.ToolStripButtonPrintVDF.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonPrintVDF.Name = "ToolStripButtonPrintVDF"
        Me.ToolStripButtonPrintVDF.Size = New System.Drawing.Size(31, 20)
        Me.ToolStripButtonPrintVDF.Text = "Print with settings"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(31, 6)
        '
        'ToolStripButtonSymbolsSummary
        '
        Me.ToolStripButtonSymbolsSummary.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonSymbolsSummary.Image = CType(resources.GetObject("ToolStripButtonSymbolsSummary.Image"),System.Drawing.Image)
        Me.ToolStripButtonSymbolsSummary.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonSymbolsSummary.Name = "ToolStripButtonSymbolsSummary"
        Me.ToolStripButtonSymbolsSummary.Size = New System.Drawing.Size(31, 20)
        Me.ToolStripButtonSymbolsSummary.Text = "Symbols summary"
        '
        'ToolStripButtonItemsReport
        '
        Me.ToolStripButtonItemsReport.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonItemsReport.Image = CType(resources.GetObject("ToolStripButtonItemsReport.Image"),System.Drawing.Image)
        Me.ToolStripButtonItemsReport.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonItemsReport.Name = "ToolStripButtonItemsReport"
        Me.ToolStripButtonItemsReport.Size = New System.Drawing.Size(31, 20)
        Me.ToolStripButtonItemsReport.Text = "List of materials report"
        '
        'ToolStripSeparator23
        '
        Me.ToolStripSeparator23.Name = "ToolStripSeparator23"
        Me.ToolStripSeparator23.Size = New System.Drawing.Size(31, 6)
        '
        'ToolStripButtonPaletteOptions
        '
        Me.ToolStripButtonPaletteOptions.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonPaletteOptions.Image = My.Resources.Resources.PaletteSelected
        Me.ToolStripButtonPaletteOptions.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonPaletteOptions.Name = "ToolStripButtonPaletteOptions"
        Me.ToolStripButtonPaletteOptions.Size = New System.Drawing.Size(31, 20)
        Me.ToolStripButtonPaletteOptions.Text = "Palette options"
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.ToolStripSeparator11.Size = New System.Drawing.Size(31, 6)
        '
        'ToolStripSplitButton1
        '
        Me.ToolStripSplitButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripSplitButton1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Plan3DToolStripMenuItem, Me.Plan3DAllFiguresToolStripMenuItem})
        Me.ToolStripSplitButton1.Image = CType(resources.GetObject("ToolStripSplitButton1.Image"),System.Drawing.Image)
        Me.ToolStripSplitButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripSplitButton1.Name = "ToolStripSplitButton1"
        Me.ToolStripSplitButton1.Size = New System.Drawing.Size(31, 20)
        Me.ToolStripSplitButton1.Text = "Plan 3D - Beta"
        '
        'Plan3DToolStripMenuItem
        '
        Me.Plan3DToolStripMenuItem.Name = "Plan3DToolStripMenuItem"
        Me.Plan3DToolStripMenuItem.Size = New System.Drawing.Size(178, 22)
        Me.Plan3DToolStripMenuItem.Text = "Plan 3D"
        '
        'Plan3DAllFiguresToolStripMenuItem
        '
        Me.Plan3DAllFiguresToolStripMenuItem.Name = "Plan3DAllFiguresToolStripMenuItem"
        Me.Plan3DAllFiguresToolStripMenuItem.Size = New System.Drawing.Size(178, 22)
        Me.Plan3DAllFiguresToolStripMenuItem.Text = "Plan 3D - All figures"
        '
        'ToolStripSeparator21
        '
        Me.ToolStripSeparator21.Name = "ToolStripSeparator21"
        Me.ToolStripSeparator21.Size = New System.Drawing.Size(31, 6)
        '
        'ToolStripButtonImportFromProject
        '
        Me.ToolStripButtonImportFromProject.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonImportFromProject.Enabled = false
        Me.ToolStripButtonImportFromProject.Image = CType(resources.GetObject("ToolStripButtonImportFromProject.Image"),System.Drawing.Image)
        Me.ToolStripButtonImportFromProject.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonImportFromProject.Name = "ToolStripButtonImportFromProject"
        Me.ToolStripButtonImportFromProject.Size = New System.Drawing.Size(31, 20)
        Me.ToolStripButtonImportFromProject.Text = "Import from project"
        '
        'ToolStripSeparator24
        '
        Me.ToolStripSeparator24.Name = "ToolStripSeparator24"
        Me.ToolStripSeparator24.Size = New System.Drawing.Size(31, 6)
        '
        'ToolStripButtonMultiLineStyle
        '
        Me.ToolStripButtonMultiLineStyle.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonMultiLineStyle.Image = CType(resources.GetObject("ToolStripButtonMultiLineStyle.Image"),System.Drawing.Image)
        Me.ToolStripButtonMultiLineStyle.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonMultiLineStyle.Name = "ToolStripButtonMultiLineStyle"
        Me.ToolStripButtonMultiLineStyle.Size = New System.Drawing.Size(31, 20)
        Me.ToolStripButtonMultiLineStyle.Text = "Multi line styles"
        '
        'ToolStripButtonMultiLineStyleImport
        '
        Me.ToolStripButtonMultiLineStyleImport.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonMultiLineStyleImport.Image = My.Resources.Resources.import_ml
        Me.ToolStripButtonMultiLineStyleImport.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonMultiLineStyleImport.Name = "ToolStripButtonMultiLineStyleImport"
        Me.ToolStripButtonMultiLineStyleImport.Size = New System.Drawing.Size(31, 20)
        Me.ToolStripButtonMultiLineStyleImport.Text = "Import Multi line styles from project"
        '
        'ToolStripSeparator26
        '
        Me.ToolStripSeparator26.Name = "ToolStripSeparator26"
        Me.ToolStripSeparator26.Size = New System.Drawing.Size(31, 6)
        '
        'ToolStripButtonImages
        '
        Me.ToolStripButtonImages.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonImages.Image = CType(resources.GetObject("ToolStripButtonImages.Image"),System.Drawing.Image)
        Me.ToolStripButtonImages.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonImages.Name = "ToolStripButtonImages"
        Me.ToolStripButtonImages.Size = New System.Drawing.Size(31, 20)
        Me.ToolStripButtonImages.Text = "Images"
        '
        'ToolStripBuildingTools2
        '
        Me.ToolStripBuildingTools2.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStripBuildingTools2.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.VerticalStackWithOverflow
        Me.ToolStripBuildingTools2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButtonFont, Me.ToolStripButtonBack})
        Me.ToolStripBuildingTools2.Location = New System.Drawing.Point(0, 659)
        Me.ToolStripBuildingTools2.Name = "ToolStripBuildingTools2"
        Me.ToolStripBuildingTools2.Size = New System.Drawing.Size(24, 57)
        Me.ToolStripBuildingTools2.TabIndex = 3
        '
        'ToolStripButtonFont
        '
        Me.ToolStripButtonFont.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonFont.Image = CType(resources.GetObject("ToolStripButtonFont.Image"),System.Drawing.Image)
        Me.ToolStripButtonFont.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonFont.Name = "ToolStripButtonFont"
        Me.ToolStripButtonFont.Size = New System.Drawing.Size(22, 20)
        Me.ToolStripButtonFont.Text = "Bring front"
        '
        'ToolStripButtonBack
        '
        Me.ToolStripButtonBack.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonBack.Image = CType(resources.GetObject("ToolStripButtonBack.Image"),System.Drawing.Image)
        Me.ToolStripButtonBack.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonBack.Name = "ToolStripButtonBack"
        Me.ToolStripButtonBack.Size = New System.Drawing.Size(22, 20)
        Me.ToolStripButtonBack.Text = "Send back"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPagePages)
        Me.TabControl1.Controls.Add(Me.TabPageSymbolCommand)
        Me.TabControl1.Controls.Add(Me.TabPageProperties)
        Me.TabControl1.Controls.Add(Me.TabPageGroups)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(363, 768)
        Me.TabControl1.TabIndex = 0
        '
        'TabPagePages
        '
        Me.TabPagePages.Controls.Add(Me.LayersTree1)
        Me.TabPagePages.Location = New System.Drawing.Point(4, 22)
        Me.TabPagePages.Name = "TabPagePages"
        Me.TabPagePages.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPagePages.Size = New System.Drawing.Size(355, 742)
        Me.TabPagePages.TabIndex = 0
        Me.TabPagePages.Text = "Pages"
        Me.TabPagePages.UseVisualStyleBackColor = true
        '
        'LayersTree1
        '
        Me.LayersTree1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LayersTree1.Location = New System.Drawing.Point(3, 3)
        Me.LayersTree1.Name = "LayersTree1"
        Me.LayersTree1.Size = New System.Drawing.Size(349, 736)
        Me.LayersTree1.TabIndex = 0
        '
        'TabPageSymbolCommand
        '
        Me.TabPageSymbolCommand.Controls.Add(Me.SplitContainerSymbols)
        Me.TabPageSymbolCommand.Location = New System.Drawing.Point(4, 22)
        Me.TabPageSymbolCommand.Name = "TabPageSymbolCommand"
        Me.TabPageSymbolCommand.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageSymbolCommand.Size = New System.Drawing.Size(355, 742)
        Me.TabPageSymbolCommand.TabIndex = 1
        Me.TabPageSymbolCommand.Text = "Design"
        Me.TabPageSymbolCommand.UseVisualStyleBackColor = true
        '
        'SplitContainerSymbols
        '
        Me.SplitContainerSymbols.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainerSymbols.Location = New System.Drawing.Point(3, 3)
        Me.SplitContainerSymbols.Name = "SplitContainerSymbols"
        Me.SplitContainerSymbols.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainerSymbols.Panel1
        '
        Me.SplitContainerSymbols.Panel1.Controls.Add(Me.SplitContainerElectricalTools)
        '
        'SplitContainerSymbols.Panel2
        '
        Me.SplitContainerSymbols.Panel2.AutoScroll = true
        Me.SplitContainerSymbols.Panel2.Controls.Add(Me.NavBarControlReference)
        Me.SplitContainerSymbols.Size = New System.Drawing.Size(349, 736)
        Me.SplitContainerSymbols.SplitterDistance = 301
        Me.SplitContainerSymbols.TabIndex = 0
        '
        'SplitContainerElectricalTools
        '
        Me.SplitContainerElectricalTools.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainerElectricalTools.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainerElectricalTools.Name = "SplitContainerElectricalTools"
        Me.SplitContainerElectricalTools.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainerElectricalTools.Panel1
        '
        Me.SplitContainerElectricalTools.Panel1.AutoScroll = true
        Me.SplitContainerElectricalTools.Panel1.Controls.Add(Me.NavBarControlDesign)
        '
        'SplitContainerElectricalTools.Panel2
        '
        Me.SplitContainerElectricalTools.Panel2.AutoScroll = true
        Me.SplitContainerElectricalTools.Panel2.Controls.Add(Me.NavBarControlSymbolWireProperties)
        Me.SplitContainerElectricalTools.Size = New System.Drawing.Size(349, 301)
        Me.SplitContainerElectricalTools.SplitterDistance = 230
        Me.SplitContainerElectricalTools.TabIndex = 0
        '
        'NavBarControlDesign
        '
        Me.NavBarControlDesign.ActiveGroup = Me.NavBarGroupSymbolsLabelFunctions
        Me.NavBarControlDesign.AllowDrop = false
        Me.NavBarControlDesign.Controls.Add(Me.NavBarGroupControlContainerSymbolProperties)
        Me.NavBarControlDesign.Controls.Add(Me.NavBarGroupControlContainer2)
        Me.NavBarControlDesign.Controls.Add(Me.NavBarGroupControlContainer3)
        Me.NavBarControlDesign.Controls.Add(Me.NavBarGroupControlContainer4)
        Me.NavBarControlDesign.Dock = System.Windows.Forms.DockStyle.Fill
        Me.NavBarControlDesign.DragDropFlags = CType(0,DevExpress.XtraNavBar.NavBarDragDrop)
        Me.NavBarControlDesign.Groups.AddRange(New DevExpress.XtraNavBar.NavBarGroup() {Me.NavBarGroupElectricalDesign, Me.NavBarGroupSymbolsLabelFunctions, Me.NavBarGroupLegendFunctions, Me.NavBarGroupArcTools})
        Me.NavBarControlDesign.Location = New System.Drawing.Point(0, 0)
        Me.NavBarControlDesign.Name = "NavBarControlDesign"
        Me.NavBarControlDesign.OptionsNavPane.ExpandedWidth = 349
        Me.NavBarControlDesign.Size = New System.Drawing.Size(349, 230)
        Me.NavBarControlDesign.TabIndex = 1
        Me.NavBarControlDesign.Text = "NavBarControl1"
        '
        'NavBarGroupSymbolsLabelFunctions
        '
        Me.NavBarGroupSymbolsLabelFunctions.Caption = "Update labels"
        Me.NavBarGroupSymbolsLabelFunctions.ControlContainer = Me.NavBarGroupControlContainer2
        Me.NavBarGroupSymbolsLabelFunctions.GroupClientHeight = 71
        Me.NavBarGroupSymbolsLabelFunctions.GroupStyle = DevExpress.XtraNavBar.NavBarGroupStyle.ControlContainer
        Me.NavBarGroupSymbolsLabelFunctions.ImageOptions.SmallImage = CType(resources.GetObject("NavBarGroupSymbolsLabelFunctions.ImageOptions.SmallImage"),System.Drawing.Image)
        Me.NavBarGroupSymbolsLabelFunctions.Name = "NavBarGroupSymbolsLabelFunctions"
        Me.NavBarGroupSymbolsLabelFunctions.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NavBarGroupSymbolsLabelFunctions.Appearance.Options.UseFont = true
        '
        'NavBarGroupControlContainer2
        '
        Me.NavBarGroupControlContainer2.Appearance.BackColor = System.Drawing.SystemColors.Control
        Me.NavBarGroupControlContainer2.Appearance.Options.UseBackColor = true
        Me.NavBarGroupControlContainer2.Controls.Add(Me.ButtonLabelsToSchematic)
        Me.NavBarGroupControlContainer2.Controls.Add(Me.ButtonLabelsFromSchemactic)
        Me.NavBarGroupControlContainer2.Name = "NavBarGroupControlContainer2"
        Me.NavBarGroupControlContainer2.Size = New System.Drawing.Size(349, 71)
        Me.NavBarGroupControlContainer2.TabIndex = 1
        Me.NavBarGroupControlContainer2.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NavBarGroupControlContainer2.Appearance.Options.UseFont = true
        '
        'ButtonLabelsToSchematic
        '
        Me.ButtonLabelsToSchematic.Image = CType(resources.GetObject("ButtonLabelsToSchematic.Image"),System.Drawing.Image)
        Me.ButtonLabelsToSchematic.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.ButtonLabelsToSchematic.Location = New System.Drawing.Point(3, 34)
        Me.ButtonLabelsToSchematic.Name = "ButtonLabelsToSchematic"
        Me.ButtonLabelsToSchematic.Size = New System.Drawing.Size(236, 29)
        Me.ButtonLabelsToSchematic.TabIndex = 28
        Me.ButtonLabelsToSchematic.Text = "Set labels prefix to schematic"
        Me.ButtonLabelsToSchematic.UseVisualStyleBackColor = true
        '
        'ButtonLabelsFromSchemactic
        '
        Me.ButtonLabelsFromSchemactic.Image = CType(resources.GetObject("ButtonLabelsFromSchemactic.Image"),System.Drawing.Image)
        Me.ButtonLabelsFromSchemactic.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.ButtonLabelsFromSchemactic.Location = New System.Drawing.Point(3, 0)
        Me.ButtonLabelsFromSchemactic.Name = "ButtonLabelsFromSchemactic"
        Me.ButtonLabelsFromSchemactic.Size = New System.Drawing.Size(236, 29)
        Me.ButtonLabelsFromSchemactic.TabIndex = 27
        Me.ButtonLabelsFromSchemactic.Text = "Update symbols label from schematic"
        Me.ButtonLabelsFromSchemactic.UseVisualStyleBackColor = true
        '
        'NavBarGroupControlContainerSymbolProperties
        '
        Me.NavBarGroupControlContainerSymbolProperties.Appearance.BackColor = System.Drawing.SystemColors.Control
        Me.NavBarGroupControlContainerSymbolProperties.Appearance.Options.UseBackColor = true
        Me.NavBarGroupControlContainerSymbolProperties.Controls.Add(Me.ButtonWireFromFigure)
        Me.NavBarGroupControlContainerSymbolProperties.Controls.Add(Me.ButtonFixConnections)
        Me.NavBarGroupControlContainerSymbolProperties.Controls.Add(Me.ButtonDrawSymbol)
        Me.NavBarGroupControlContainerSymbolProperties.Controls.Add(Me.ButtonSymbolArray)
        Me.NavBarGroupControlContainerSymbolProperties.Controls.Add(Me.ButtonDrawWiring)
        Me.NavBarGroupControlContainerSymbolProperties.Controls.Add(Me.ButtonWiringSelection)
        Me.NavBarGroupControlContainerSymbolProperties.Name = "NavBarGroupControlContainerSymbolProperties"
        Me.NavBarGroupControlContainerSymbolProperties.Size = New System.Drawing.Size(349, 116)
        Me.NavBarGroupControlContainerSymbolProperties.TabIndex = 0
        Me.NavBarGroupControlContainerSymbolProperties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NavBarGroupControlContainerSymbolProperties.Appearance.Options.UseFont = true
        '
        'ButtonWireFromFigure
        '
        Me.ButtonWireFromFigure.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.ButtonWireFromFigure.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.ButtonWireFromFigure.Location = New System.Drawing.Point(220, 36)
        Me.ButtonWireFromFigure.Name = "ButtonWireFromFigure"
        Me.ButtonWireFromFigure.Size = New System.Drawing.Size(55, 32)
        Me.ButtonWireFromFigure.TabIndex = 7
        Me.ButtonWireFromFigure.Text = "Wire from polyline"
        Me.ButtonWireFromFigure.UseVisualStyleBackColor = true
        '
        'ButtonFixConnections
        '
        Me.ButtonFixConnections.Image = CType(resources.GetObject("ButtonFixConnections.Image"),System.Drawing.Image)
        Me.ButtonFixConnections.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.ButtonFixConnections.Location = New System.Drawing.Point(3, 70)
        Me.ButtonFixConnections.Name = "ButtonFixConnections"
        Me.ButtonFixConnections.Size = New System.Drawing.Size(215, 32)
        Me.ButtonFixConnections.TabIndex = 5
        Me.ButtonFixConnections.Text = "   Fix wiring connections in page"
        Me.ButtonFixConnections.UseVisualStyleBackColor = true
        '
        'ButtonDrawSymbol
        '
        Me.ButtonDrawSymbol.Image = My.Resources.Resources.electrical_symbol
        Me.ButtonDrawSymbol.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.ButtonDrawSymbol.Location = New System.Drawing.Point(3, 2)
        Me.ButtonDrawSymbol.Name = "ButtonDrawSymbol"
        Me.ButtonDrawSymbol.Size = New System.Drawing.Size(100, 32)
        Me.ButtonDrawSymbol.TabIndex = 1
        Me.ButtonDrawSymbol.Text = "Draw symbol"
        Me.ButtonDrawSymbol.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ButtonDrawSymbol.UseVisualStyleBackColor = true
        '
        'ButtonSymbolArray
        '
        Me.ButtonSymbolArray.Image = My.Resources.Resources.Lights
        Me.ButtonSymbolArray.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.ButtonSymbolArray.Location = New System.Drawing.Point(106, 2)
        Me.ButtonSymbolArray.Name = "ButtonSymbolArray"
        Me.ButtonSymbolArray.Size = New System.Drawing.Size(112, 32)
        Me.ButtonSymbolArray.TabIndex = 4
        Me.ButtonSymbolArray.Text = "Symbols array"
        Me.ButtonSymbolArray.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ButtonSymbolArray.UseVisualStyleBackColor = true
        '
        'ButtonDrawWiring
        '
        Me.ButtonDrawWiring.Image = My.Resources.Resources.cable_22
        Me.ButtonDrawWiring.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.ButtonDrawWiring.Location = New System.Drawing.Point(3, 36)
        Me.ButtonDrawWiring.Name = "ButtonDrawWiring"
        Me.ButtonDrawWiring.Size = New System.Drawing.Size(97, 32)
        Me.ButtonDrawWiring.TabIndex = 2
        Me.ButtonDrawWiring.Text = "Draw wiring"
        Me.ButtonDrawWiring.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ButtonDrawWiring.UseVisualStyleBackColor = true
        '
        'ButtonWiringSelection
        '
        Me.ButtonWiringSelection.Image = CType(resources.GetObject("ButtonWiringSelection.Image"),System.Drawing.Image)
        Me.ButtonWiringSelection.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.ButtonWiringSelection.Location = New System.Drawing.Point(102, 36)
        Me.ButtonWiringSelection.Name = "ButtonWiringSelection"
        Me.ButtonWiringSelection.Size = New System.Drawing.Size(116, 32)
        Me.ButtonWiringSelection.TabIndex = 3
        Me.ButtonWiringSelection.Text = "Wire by selection"
        Me.ButtonWiringSelection.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ButtonWiringSelection.UseVisualStyleBackColor = true
        '
        'NavBarGroupControlContainer3
        '
        Me.NavBarGroupControlContainer3.Appearance.BackColor = System.Drawing.SystemColors.Control
        Me.NavBarGroupControlContainer3.Appearance.Options.UseBackColor = true
        Me.NavBarGroupControlContainer3.Controls.Add(Me.ButtonMultiLinesAll)
        Me.NavBarGroupControlContainer3.Controls.Add(Me.ButtonMultiLineScheduels)
        Me.NavBarGroupControlContainer3.Controls.Add(Me.ButtonCableSchedules)
        Me.NavBarGroupControlContainer3.Controls.Add(Me.Button1)
        Me.NavBarGroupControlContainer3.Controls.Add(Me.ButtonRemoveLegend)
        Me.NavBarGroupControlContainer3.Controls.Add(Me.ButtonSpacesLegend)
        Me.NavBarGroupControlContainer3.Controls.Add(Me.ButtonUsedSymbolsLegend)
        Me.NavBarGroupControlContainer3.Name = "NavBarGroupControlContainer3"
        Me.NavBarGroupControlContainer3.Size = New System.Drawing.Size(341, 115)
        Me.NavBarGroupControlContainer3.TabIndex = 2
        Me.NavBarGroupControlContainer3.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NavBarGroupControlContainer3.Appearance.Options.UseFont = true
        '
        'ButtonMultiLinesAll
        '
        Me.ButtonMultiLinesAll.Image = CType(resources.GetObject("ButtonMultiLinesAll.Image"),System.Drawing.Image)
        Me.ButtonMultiLinesAll.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonMultiLinesAll.Location = New System.Drawing.Point(225, 62)
        Me.ButtonMultiLinesAll.Name = "ButtonMultiLinesAll"
        Me.ButtonMultiLinesAll.Size = New System.Drawing.Size(56, 25)
        Me.ButtonMultiLinesAll.TabIndex = 26
        Me.ButtonMultiLinesAll.Text = "All"
        Me.ButtonMultiLinesAll.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.ButtonMultiLinesAll, "MultiLines in all pages")
        Me.ButtonMultiLinesAll.UseVisualStyleBackColor = true
        '
        'ButtonMultiLineScheduels
        '
        Me.ButtonMultiLineScheduels.Image = CType(resources.GetObject("ButtonMultiLineScheduels.Image"),System.Drawing.Image)
        Me.ButtonMultiLineScheduels.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonMultiLineScheduels.Location = New System.Drawing.Point(131, 62)
        Me.ButtonMultiLineScheduels.Name = "ButtonMultiLineScheduels"
        Me.ButtonMultiLineScheduels.Size = New System.Drawing.Size(88, 25)
        Me.ButtonMultiLineScheduels.TabIndex = 25
        Me.ButtonMultiLineScheduels.Text = "MultiLines"
        Me.ButtonMultiLineScheduels.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.ButtonMultiLineScheduels, "Visible MultiLines ")
        Me.ButtonMultiLineScheduels.UseVisualStyleBackColor = true
        '
        'ButtonCableSchedules
        '
        Me.ButtonCableSchedules.Image = My.Resources.Resources.cable_22
        Me.ButtonCableSchedules.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonCableSchedules.Location = New System.Drawing.Point(3, 62)
        Me.ButtonCableSchedules.Name = "ButtonCableSchedules"
        Me.ButtonCableSchedules.Size = New System.Drawing.Size(122, 25)
        Me.ButtonCableSchedules.TabIndex = 24
        Me.ButtonCableSchedules.Text = "Cable schedules"
        Me.ButtonCableSchedules.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ButtonCableSchedules.UseVisualStyleBackColor = true
        '
        'Button1
        '
        Me.Button1.Image = My.Resources.Resources.Zoom_icon_small
        Me.Button1.Location = New System.Drawing.Point(276, 0)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(29, 29)
        Me.Button1.TabIndex = 23
        Me.ToolTip1.SetToolTip(Me.Button1, "Locate legend in page")
        Me.Button1.UseVisualStyleBackColor = true
        '
        'ButtonRemoveLegend
        '
        Me.ButtonRemoveLegend.Image = My.Resources.Resources.Delete_16x16
        Me.ButtonRemoveLegend.Location = New System.Drawing.Point(241, 0)
        Me.ButtonRemoveLegend.Name = "ButtonRemoveLegend"
        Me.ButtonRemoveLegend.Size = New System.Drawing.Size(29, 29)
        Me.ButtonRemoveLegend.TabIndex = 22
        Me.ToolTip1.SetToolTip(Me.ButtonRemoveLegend, "Remove page's legend")
        Me.ButtonRemoveLegend.UseVisualStyleBackColor = true
        '
        'ButtonSpacesLegend
        '
        Me.ButtonSpacesLegend.Image = CType(resources.GetObject("ButtonSpacesLegend.Image"),System.Drawing.Image)
        Me.ButtonSpacesLegend.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonSpacesLegend.Location = New System.Drawing.Point(3, 31)
        Me.ButtonSpacesLegend.Name = "ButtonSpacesLegend"
        Me.ButtonSpacesLegend.Size = New System.Drawing.Size(232, 25)
        Me.ButtonSpacesLegend.TabIndex = 21
        Me.ButtonSpacesLegend.Text = "Page spaces/zones legend"
        Me.ButtonSpacesLegend.UseVisualStyleBackColor = true
        '
        'ButtonUsedSymbolsLegend
        '
        Me.ButtonUsedSymbolsLegend.Image = My.Resources.Resources.legend_24
        Me.ButtonUsedSymbolsLegend.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonUsedSymbolsLegend.Location = New System.Drawing.Point(3, 0)
        Me.ButtonUsedSymbolsLegend.Name = "ButtonUsedSymbolsLegend"
        Me.ButtonUsedSymbolsLegend.Size = New System.Drawing.Size(232, 25)
        Me.ButtonUsedSymbolsLegend.TabIndex = 19
        Me.ButtonUsedSymbolsLegend.Text = "Page symbols/wiring legend"
        Me.ButtonUsedSymbolsLegend.UseVisualStyleBackColor = true
        '
        'NavBarGroupControlContainer4
        '
        Me.NavBarGroupControlContainer4.Appearance.BackColor = System.Drawing.SystemColors.Control
        Me.NavBarGroupControlContainer4.Appearance.Options.UseBackColor = true
        Me.NavBarGroupControlContainer4.Controls.Add(Me.ButtonFillSpace)
        Me.NavBarGroupControlContainer4.Controls.Add(Me.ButtonDrawWall)
        Me.NavBarGroupControlContainer4.Controls.Add(Me.ButtonDrawRectColumn)
        Me.NavBarGroupControlContainer4.Controls.Add(Me.NumericUpDownWallWidth)
        Me.NavBarGroupControlContainer4.Controls.Add(Me.ButtonDrawSpace)
        Me.NavBarGroupControlContainer4.Controls.Add(Me.Label6)
        Me.NavBarGroupControlContainer4.Controls.Add(Me.TextBoxSpaceName)
        Me.NavBarGroupControlContainer4.Controls.Add(Me.NumericUpDownSpaceHeight)
        Me.NavBarGroupControlContainer4.Controls.Add(Me.Label7)
        Me.NavBarGroupControlContainer4.Controls.Add(Me.Label5)
        Me.NavBarGroupControlContainer4.Name = "NavBarGroupControlContainer4"
        Me.NavBarGroupControlContainer4.Size = New System.Drawing.Size(341, 100)
        Me.NavBarGroupControlContainer4.TabIndex = 3
        Me.NavBarGroupControlContainer4.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NavBarGroupControlContainer4.Appearance.Options.UseFont = true
        '
        'ButtonFillSpace
        '
        Me.ButtonFillSpace.BackColor = System.Drawing.Color.Fuchsia
        Me.ButtonFillSpace.Location = New System.Drawing.Point(258, 38)
        Me.ButtonFillSpace.Name = "ButtonFillSpace"
        Me.ButtonFillSpace.Size = New System.Drawing.Size(45, 23)
        Me.ButtonFillSpace.TabIndex = 25
        Me.ButtonFillSpace.Text = "Hatch"
        Me.ButtonFillSpace.UseVisualStyleBackColor = false
        '
        'ButtonDrawWall
        '
        Me.ButtonDrawWall.Image = My.Resources.Resources.toobtn
        Me.ButtonDrawWall.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.ButtonDrawWall.Location = New System.Drawing.Point(3, -1)
        Me.ButtonDrawWall.Name = "ButtonDrawWall"
        Me.ButtonDrawWall.Size = New System.Drawing.Size(113, 30)
        Me.ButtonDrawWall.TabIndex = 9
        Me.ButtonDrawWall.Text = "Draw wall"
        Me.ButtonDrawWall.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ButtonDrawWall.UseVisualStyleBackColor = true
        '
        'ButtonDrawRectColumn
        '
        Me.ButtonDrawRectColumn.Image = My.Resources.Resources.Rect
        Me.ButtonDrawRectColumn.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.ButtonDrawRectColumn.Location = New System.Drawing.Point(3, 63)
        Me.ButtonDrawRectColumn.Name = "ButtonDrawRectColumn"
        Me.ButtonDrawRectColumn.Size = New System.Drawing.Size(113, 33)
        Me.ButtonDrawRectColumn.TabIndex = 10
        Me.ButtonDrawRectColumn.Text = "Draw column"
        Me.ButtonDrawRectColumn.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ButtonDrawRectColumn.UseVisualStyleBackColor = true
        '
        'NumericUpDownWallWidth
        '
        Me.NumericUpDownWallWidth.DecimalPlaces = 2
        Me.NumericUpDownWallWidth.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.NumericUpDownWallWidth.Location = New System.Drawing.Point(202, 7)
        Me.NumericUpDownWallWidth.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.NumericUpDownWallWidth.Name = "NumericUpDownWallWidth"
        Me.NumericUpDownWallWidth.Size = New System.Drawing.Size(GripLimit, 20)
        Me.NumericUpDownWallWidth.TabIndex = 24
        Me.NumericUpDownWallWidth.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NumericUpDownWallWidth.Value = New Decimal(New Integer() {3, 0, 0, 65536})
        '
        'ButtonDrawSpace
        '
        Me.ButtonDrawSpace.Image = My.Resources.Resources.polyline_icon
        Me.ButtonDrawSpace.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.ButtonDrawSpace.Location = New System.Drawing.Point(3, 30)
        Me.ButtonDrawSpace.Name = "ButtonDrawSpace"
        Me.ButtonDrawSpace.Size = New System.Drawing.Size(113, 31)
        Me.ButtonDrawSpace.TabIndex = 11
        Me.ButtonDrawSpace.Text = "Draw space"
        Me.ButtonDrawSpace.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ButtonDrawSpace.UseVisualStyleBackColor = true
        '
        'Label6
        '
        Me.Label6.AutoSize = true
        Me.Label6.Location = New System.Drawing.Point(122, 9)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(70, 13)
        Me.Label6.TabIndex = 23
        Me.Label6.Text = "Wall width(m)"
        '
        'TextBoxSpaceName
        '
        Me.TextBoxSpaceName.Location = New System.Drawing.Point(202, 40)
        Me.TextBoxSpaceName.Name = "TextBoxSpaceName"
        Me.TextBoxSpaceName.Size = New System.Drawing.Size(GripLimit, 20)
        Me.TextBoxSpaceName.TabIndex = 15
        Me.TextBoxSpaceName.Text = "Space"
        '
        'NumericUpDownSpaceHeight
        '
        Me.NumericUpDownSpaceHeight.DecimalPlaces = 2
        Me.NumericUpDownSpaceHeight.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.NumericUpDownSpaceHeight.Location = New System.Drawing.Point(202, 75)
        Me.NumericUpDownSpaceHeight.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.NumericUpDownSpaceHeight.Name = "NumericUpDownSpaceHeight"
        Me.NumericUpDownSpaceHeight.Size = New System.Drawing.Size(GripLimit, 20)
        Me.NumericUpDownSpaceHeight.TabIndex = 22
        Me.NumericUpDownSpaceHeight.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NumericUpDownSpaceHeight.Value = New Decimal(New Integer() {3, 0, 0, 0})
        '
        'Label7
        '
        Me.Label7.AutoSize = true
        Me.Label7.Location = New System.Drawing.Point(124, 43)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(67, 13)
        Me.Label7.TabIndex = 16
        Me.Label7.Text = "Space name"
        '
        'Label5
        '
        Me.Label5.AutoSize = true
        Me.Label5.Location = New System.Drawing.Point(124, 77)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(52, 13)
        Me.Label5.TabIndex = 21
        Me.Label5.Text = "Height(m)"
        '
        'NavBarGroupElectricalDesign
        '
        Me.NavBarGroupElectricalDesign.Caption = "Electrical design tools"
        Me.NavBarGroupElectricalDesign.ControlContainer = Me.NavBarGroupControlContainerSymbolProperties
        Me.NavBarGroupElectricalDesign.Expanded = true
        Me.NavBarGroupElectricalDesign.GroupClientHeight = 116
        Me.NavBarGroupElectricalDesign.GroupStyle = DevExpress.XtraNavBar.NavBarGroupStyle.ControlContainer
        Me.NavBarGroupElectricalDesign.ImageOptions.SmallImage = My.Resources.Resources.electrical_symbol
        Me.NavBarGroupElectricalDesign.Name = "NavBarGroupElectricalDesign"
        Me.NavBarGroupElectricalDesign.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NavBarGroupElectricalDesign.Appearance.Options.UseFont = true
        '
        'NavBarGroupLegendFunctions
        '
        Me.NavBarGroupLegendFunctions.Caption = "Insert legends & Cable schedules"
        Me.NavBarGroupLegendFunctions.ControlContainer = Me.NavBarGroupControlContainer3
        Me.NavBarGroupLegendFunctions.GroupClientHeight = 119
        Me.NavBarGroupLegendFunctions.GroupStyle = DevExpress.XtraNavBar.NavBarGroupStyle.ControlContainer
        Me.NavBarGroupLegendFunctions.ImageOptions.SmallImage = My.Resources.Resources.legend_24
        Me.NavBarGroupLegendFunctions.Name = "NavBarGroupLegendFunctions"
        Me.NavBarGroupLegendFunctions.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NavBarGroupLegendFunctions.Appearance.Options.UseFont = true
        '
        'NavBarGroupArcTools
        '
        Me.NavBarGroupArcTools.Caption = "Architectural tools"
        Me.NavBarGroupArcTools.ControlContainer = Me.NavBarGroupControlContainer4
        Me.NavBarGroupArcTools.GroupClientHeight = 104
        Me.NavBarGroupArcTools.GroupStyle = DevExpress.XtraNavBar.NavBarGroupStyle.ControlContainer
        Me.NavBarGroupArcTools.ImageOptions.SmallImage = My.Resources.Resources.polyline_icon
        Me.NavBarGroupArcTools.Name = "NavBarGroupArcTools"
        Me.NavBarGroupArcTools.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NavBarGroupArcTools.Appearance.Options.UseFont = true
        '
        'NavBarControlSymbolWireProperties
        '
        Me.NavBarControlSymbolWireProperties.ActiveGroup = Me.NavBarGroupSymbolProperties
        Me.NavBarControlSymbolWireProperties.Controls.Add(Me.TabPageSymbolProperties)
        Me.NavBarControlSymbolWireProperties.Controls.Add(Me.TabPageWiringProperties)
        Me.NavBarControlSymbolWireProperties.Dock = System.Windows.Forms.DockStyle.Fill
        Me.NavBarControlSymbolWireProperties.ExplorerBarStretchLastGroup = true
        Me.NavBarControlSymbolWireProperties.Groups.AddRange(New DevExpress.XtraNavBar.NavBarGroup() {Me.NavBarGroupSymbolProperties, Me.NavBarGroupWireProperites})
        Me.NavBarControlSymbolWireProperties.Location = New System.Drawing.Point(0, 0)
        Me.NavBarControlSymbolWireProperties.Name = "NavBarControlSymbolWireProperties"
        Me.NavBarControlSymbolWireProperties.OptionsNavPane.ExpandedWidth = 349
        Me.NavBarControlSymbolWireProperties.Size = New System.Drawing.Size(349, 67)
        Me.NavBarControlSymbolWireProperties.TabIndex = 1
        Me.NavBarControlSymbolWireProperties.Text = "NavBarControl1"
        '
        'NavBarGroupSymbolProperties
        '
        Me.NavBarGroupSymbolProperties.Caption = "Symbol properties"
        Me.NavBarGroupSymbolProperties.ControlContainer = Me.TabPageSymbolProperties
        Me.NavBarGroupSymbolProperties.GroupClientHeight = 153
        Me.NavBarGroupSymbolProperties.GroupStyle = DevExpress.XtraNavBar.NavBarGroupStyle.ControlContainer
        Me.NavBarGroupSymbolProperties.ImageOptions.SmallImage = My.Resources.Resources.electrical_symbol
        Me.NavBarGroupSymbolProperties.Name = "NavBarGroupSymbolProperties"
        Me.NavBarGroupSymbolProperties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NavBarGroupSymbolProperties.Appearance.Options.UseFont = true
        '
        'TabPageSymbolProperties
        '
        Me.TabPageSymbolProperties.Appearance.BackColor = System.Drawing.SystemColors.Control
        Me.TabPageSymbolProperties.Appearance.Options.UseBackColor = true
        Me.TabPageSymbolProperties.Name = "TabPageSymbolProperties"
        Me.TabPageSymbolProperties.Size = New System.Drawing.Size(341, 149)
        Me.TabPageSymbolProperties.TabIndex = 0
        '
        'TabPageWiringProperties
        '
        Me.TabPageWiringProperties.Appearance.BackColor = System.Drawing.SystemColors.Control
        Me.TabPageWiringProperties.Appearance.Options.UseBackColor = true
        Me.TabPageWiringProperties.Name = "TabPageWiringProperties"
        Me.TabPageWiringProperties.Size = New System.Drawing.Size(341, 20)
        Me.TabPageWiringProperties.TabIndex = 1
        '
        'NavBarGroupWireProperites
        '
        Me.NavBarGroupWireProperites.Caption = "Wiring properties"
        Me.NavBarGroupWireProperites.ControlContainer = Me.TabPageWiringProperties
        Me.NavBarGroupWireProperites.GroupClientHeight = 7
        Me.NavBarGroupWireProperites.GroupStyle = DevExpress.XtraNavBar.NavBarGroupStyle.ControlContainer
        Me.NavBarGroupWireProperites.ImageOptions.SmallImage = My.Resources.Resources.cable_22
        Me.NavBarGroupWireProperites.Name = "NavBarGroupWireProperites"
        Me.NavBarGroupWireProperites.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NavBarGroupWireProperites.Appearance.Options.UseFont = true
        '
        'NavBarControlReference
        '
        Me.NavBarControlReference.ActiveGroup = Me.NavBarGroupSymbolsReference
        Me.NavBarControlReference.Controls.Add(Me.NavBarGroupControlContainerReference)
        Me.NavBarControlReference.Dock = System.Windows.Forms.DockStyle.Fill
        Me.NavBarControlReference.ExplorerBarStretchLastGroup = true
        Me.NavBarControlReference.Groups.AddRange(New DevExpress.XtraNavBar.NavBarGroup() {Me.NavBarGroupSymbolsReference})
        Me.NavBarControlReference.Location = New System.Drawing.Point(0, 0)
        Me.NavBarControlReference.Name = "NavBarControlReference"
        Me.NavBarControlReference.OptionsNavPane.ExpandedWidth = 349
        Me.NavBarControlReference.Size = New System.Drawing.Size(349, 431)
        Me.NavBarControlReference.TabIndex = 1
        Me.NavBarControlReference.Text = "NavBarControl1"
        '
        'NavBarGroupSymbolsReference
        '
        Me.NavBarGroupSymbolsReference.Caption = "Reference from circuits"
        Me.NavBarGroupSymbolsReference.ControlContainer = Me.NavBarGroupControlContainerReference
        Me.NavBarGroupSymbolsReference.Expanded = true
        Me.NavBarGroupSymbolsReference.GroupClientHeight = 395
        Me.NavBarGroupSymbolsReference.GroupStyle = DevExpress.XtraNavBar.NavBarGroupStyle.ControlContainer
        Me.NavBarGroupSymbolsReference.ImageOptions.SmallImage = CType(resources.GetObject("NavBarGroupSymbolsReference.ImageOptions.SmallImage"),System.Drawing.Image)
        Me.NavBarGroupSymbolsReference.Name = "NavBarGroupSymbolsReference"
        Me.NavBarGroupSymbolsReference.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NavBarGroupSymbolsReference.Appearance.Options.UseFont = true
        '
        'NavBarGroupControlContainerReference
        '
        Me.NavBarGroupControlContainerReference.Appearance.BackColor = System.Drawing.SystemColors.Control
        Me.NavBarGroupControlContainerReference.Appearance.Options.UseBackColor = true
        Me.NavBarGroupControlContainerReference.Name = "NavBarGroupControlContainerReference"
        Me.NavBarGroupControlContainerReference.Size = New System.Drawing.Size(349, 395)
        Me.NavBarGroupControlContainerReference.TabIndex = 0
        '
        'TabPageProperties
        '
        Me.TabPageProperties.Location = New System.Drawing.Point(4, 22)
        Me.TabPageProperties.Name = "TabPageProperties"
        Me.TabPageProperties.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageProperties.Size = New System.Drawing.Size(355, 742)
        Me.TabPageProperties.TabIndex = 2
        Me.TabPageProperties.Text = "Properties"
        Me.TabPageProperties.UseVisualStyleBackColor = true
        '
        'TabPageGroups
        '
        Me.TabPageGroups.Controls.Add(Me.SplitContainer3)
        Me.TabPageGroups.Location = New System.Drawing.Point(4, 22)
        Me.TabPageGroups.Name = "TabPageGroups"
        Me.TabPageGroups.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageGroups.Size = New System.Drawing.Size(355, 742)
        Me.TabPageGroups.TabIndex = 3
        Me.TabPageGroups.Text = "Circuit groups"
        Me.TabPageGroups.UseVisualStyleBackColor = true
        '
        'SplitContainer3
        '
        Me.SplitContainer3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer3.Location = New System.Drawing.Point(3, 3)
        Me.SplitContainer3.Name = "SplitContainer3"
        Me.SplitContainer3.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer3.Panel1
        '
        Me.SplitContainer3.Panel1.Controls.Add(Me.DataGridViewGroups)
        Me.SplitContainer3.Panel1.Controls.Add(Me.ToolStrip1)
        '
        'SplitContainer3.Panel2
        '
        Me.SplitContainer3.Panel2.Controls.Add(Me.NavBarControlGroups)
        Me.SplitContainer3.Size = New System.Drawing.Size(349, 736)
        Me.SplitContainer3.SplitterDistance = 183
        Me.SplitContainer3.TabIndex = 0
        '
        'DataGridViewGroups
        '
        Me.DataGridViewGroups.AllowUserToAddRows = false
        Me.DataGridViewGroups.AllowUserToDeleteRows = false
        Me.DataGridViewGroups.AllowUserToResizeColumns = false
        Me.DataGridViewGroups.AllowUserToResizeRows = false
        Me.DataGridViewGroups.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.DataGridViewGroups.BackgroundColor = System.Drawing.Color.White
        Me.DataGridViewGroups.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridViewGroups.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColumnGroupName, Me.ColumnGroupCircuit, Me.ColumnLength, Me.ColumnPoints, Me.ColumnGroupColor})
        Me.DataGridViewGroups.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridViewGroups.Location = New System.Drawing.Point(0, 25)
        Me.DataGridViewGroups.MultiSelect = false
        Me.DataGridViewGroups.Name = "DataGridViewGroups"
        Me.DataGridViewGroups.ReadOnly = true
        Me.DataGridViewGroups.RowHeadersVisible = false
        Me.DataGridViewGroups.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopCenter
        Me.DataGridViewGroups.RowsDefaultCellStyle = DataGridViewCellStyle4
        Me.DataGridViewGroups.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridViewGroups.Size = New System.Drawing.Size(349, 158)
        Me.DataGridViewGroups.TabIndex = 1
        '
        'ColumnGroupName
        '
        Me.ColumnGroupName.HeaderText = "ColumnGroupName"
        Me.ColumnGroupName.Name = "ColumnGroupName"
        Me.ColumnGroupName.ReadOnly = true
        Me.ColumnGroupName.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.ColumnGroupName.Visible = false
        '
        'ColumnGroupCircuit
        '
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopLeft
        Me.ColumnGroupCircuit.DefaultCellStyle = DataGridViewCellStyle5
        Me.ColumnGroupCircuit.HeaderText = "Circuit"
        Me.ColumnGroupCircuit.Name = "ColumnGroupCircuit"
        Me.ColumnGroupCircuit.ReadOnly = true
        Me.ColumnGroupCircuit.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'ColumnLength
        '
        Me.ColumnLength.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.ColumnLength.HeaderText = "Length"
        Me.ColumnLength.Name = "ColumnLength"
        Me.ColumnLength.ReadOnly = true
        Me.ColumnLength.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.ColumnLength.Width = 45
        '
        'ColumnPoints
        '
        Me.ColumnPoints.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.ColumnPoints.HeaderText = "Points"
        Me.ColumnPoints.Name = "ColumnPoints"
        Me.ColumnPoints.ReadOnly = true
        Me.ColumnPoints.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.ColumnPoints.Width = 40
        '
        'ColumnGroupColor
        '
        Me.ColumnGroupColor.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.ColumnGroupColor.HeaderText = "Color"
        Me.ColumnGroupColor.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Stretch
        Me.ColumnGroupColor.Name = "ColumnGroupColor"
        Me.ColumnGroupColor.ReadOnly = true
        Me.ColumnGroupColor.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ColumnGroupColor.Width = 40
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.25!)
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButtonRefreshGroups, Me.ToolStripSeparator3, Me.ToolStripButtonApplySelectedGroupMeasurements, Me.ToolStripSeparator4, Me.ToolStripButtonAllApply, Me.ToolStripSeparator7, Me.ToolStripButtonZoomToGroup})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(349, 25)
        Me.ToolStrip1.TabIndex = 0
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripButtonRefreshGroups
        '
        Me.ToolStripButtonRefreshGroups.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonRefreshGroups.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.25!)
        Me.ToolStripButtonRefreshGroups.Image = My.Resources.Resources.refresh_22_NEW
        Me.ToolStripButtonRefreshGroups.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonRefreshGroups.Name = "ToolStripButtonRefreshGroups"
        Me.ToolStripButtonRefreshGroups.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButtonRefreshGroups.Text = "Refresh groups"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripButtonApplySelectedGroupMeasurements
        '
        Me.ToolStripButtonApplySelectedGroupMeasurements.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonApplySelectedGroupMeasurements.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.25!)
        Me.ToolStripButtonApplySelectedGroupMeasurements.Image = My.Resources.Resources.calculator22
        Me.ToolStripButtonApplySelectedGroupMeasurements.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonApplySelectedGroupMeasurements.Name = "ToolStripButtonApplySelectedGroupMeasurements"
        Me.ToolStripButtonApplySelectedGroupMeasurements.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButtonApplySelectedGroupMeasurements.Text = "Apply measurments to selected"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripButtonAllApply
        '
        Me.ToolStripButtonAllApply.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.25!)
        Me.ToolStripButtonAllApply.Image = My.Resources.Resources.calculator22
        Me.ToolStripButtonAllApply.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonAllApply.Name = "ToolStripButtonAllApply"
        Me.ToolStripButtonAllApply.Size = New System.Drawing.Size(38, 22)
        Me.ToolStripButtonAllApply.Text = "All"
        Me.ToolStripButtonAllApply.ToolTipText = "Apply measurments to all"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripButtonZoomToGroup
        '
        Me.ToolStripButtonZoomToGroup.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonZoomToGroup.Image = My.Resources.Resources.Zoom_icon_small
        Me.ToolStripButtonZoomToGroup.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonZoomToGroup.Name = "ToolStripButtonZoomToGroup"
        Me.ToolStripButtonZoomToGroup.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButtonZoomToGroup.Text = "Zoom to group"
        '
        'NavBarControlGroups
        '
        Me.NavBarControlGroups.ActiveGroup = Me.NavBarGroupSymbolsInGroup
        Me.NavBarControlGroups.Controls.Add(Me.NavBarGroupControlContainer5)
        Me.NavBarControlGroups.Controls.Add(Me.NavBarGroupControlContainer6)
        Me.NavBarControlGroups.Dock = System.Windows.Forms.DockStyle.Fill
        Me.NavBarControlGroups.ExplorerBarStretchLastGroup = true
        Me.NavBarControlGroups.Groups.AddRange(New DevExpress.XtraNavBar.NavBarGroup() {Me.NavBarGroupSymbolsInGroup, Me.NavBarGroupWiringGroup})
        Me.NavBarControlGroups.Location = New System.Drawing.Point(0, 0)
        Me.NavBarControlGroups.Name = "NavBarControlGroups"
        Me.NavBarControlGroups.OptionsNavPane.ExpandedWidth = 349
        Me.NavBarControlGroups.Size = New System.Drawing.Size(349, 549)
        Me.NavBarControlGroups.TabIndex = 1
        Me.NavBarControlGroups.Text = "NavBarControl1"
        '
        'NavBarGroupControlContainer5
        '
        Me.NavBarGroupControlContainer5.Appearance.BackColor = System.Drawing.SystemColors.Control
        Me.NavBarGroupControlContainer5.Appearance.Options.UseBackColor = true
        Me.NavBarGroupControlContainer5.Controls.Add(Me.DataGridViewGroupSymbols)
        Me.NavBarGroupControlContainer5.Controls.Add(Me.ToolStripSymbols)
        Me.NavBarGroupControlContainer5.Name = "NavBarGroupControlContainer5"
        Me.NavBarGroupControlContainer5.Size = New System.Drawing.Size(349, 202)
        Me.NavBarGroupControlContainer5.TabIndex = 0
        '
        'DataGridViewGroupSymbols
        '
        Me.DataGridViewGroupSymbols.AllowUserToAddRows = false
        Me.DataGridViewGroupSymbols.AllowUserToDeleteRows = false
        Me.DataGridViewGroupSymbols.AllowUserToResizeColumns = false
        Me.DataGridViewGroupSymbols.AllowUserToResizeRows = false
        Me.DataGridViewGroupSymbols.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.DataGridViewGroupSymbols.BackgroundColor = System.Drawing.Color.White
        Me.DataGridViewGroupSymbols.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridViewGroupSymbols.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn2, Me.DataGridViewTextBoxColumn3, Me.ColumnSymbolObject})
        Me.DataGridViewGroupSymbols.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridViewGroupSymbols.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.DataGridViewGroupSymbols.Location = New System.Drawing.Point(0, 25)
        Me.DataGridViewGroupSymbols.Name = "DataGridViewGroupSymbols"
        Me.DataGridViewGroupSymbols.RowHeadersVisible = false
        Me.DataGridViewGroupSymbols.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopCenter
        Me.DataGridViewGroupSymbols.RowsDefaultCellStyle = DataGridViewCellStyle6
        Me.DataGridViewGroupSymbols.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridViewGroupSymbols.Size = New System.Drawing.Size(349, 177)
        Me.DataGridViewGroupSymbols.TabIndex = 3
        '
        'DataGridViewTextBoxColumn2
        '
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopLeft
        Me.DataGridViewTextBoxColumn2.DefaultCellStyle = DataGridViewCellStyle3
        Me.DataGridViewTextBoxColumn2.HeaderText = "Symbol"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = true
        Me.DataGridViewTextBoxColumn2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DataGridViewTextBoxColumn3.HeaderText = "Points"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.ReadOnly = true
        Me.DataGridViewTextBoxColumn3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn3.Width = 45
        '
        'ColumnSymbolObject
        '
        Me.ColumnSymbolObject.HeaderText = "SymbolObject"
        Me.ColumnSymbolObject.Name = "ColumnSymbolObject"
        Me.ColumnSymbolObject.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.ColumnSymbolObject.Visible = false
        '
        'ToolStripSymbols
        '
        Me.ToolStripSymbols.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStripSymbols.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButtonApplyPoints, Me.ToolStripSeparator6, Me.ToolStripButtonZoomSymbol, Me.ToolStripSeparator9, Me.ToolStripButtonSelectAllRowSymbols})
        Me.ToolStripSymbols.Location = New System.Drawing.Point(0, 0)
        Me.ToolStripSymbols.Name = "ToolStripSymbols"
        Me.ToolStripSymbols.Size = New System.Drawing.Size(349, 25)
        Me.ToolStripSymbols.TabIndex = 2
        Me.ToolStripSymbols.Text = "ToolStrip2"
        '
        'ToolStripButtonApplyPoints
        '
        Me.ToolStripButtonApplyPoints.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonApplyPoints.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.25!)
        Me.ToolStripButtonApplyPoints.Image = My.Resources.Resources.calculator22
        Me.ToolStripButtonApplyPoints.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonApplyPoints.Name = "ToolStripButtonApplyPoints"
        Me.ToolStripButtonApplyPoints.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButtonApplyPoints.Text = "Apply Measurments"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripButtonZoomSymbol
        '
        Me.ToolStripButtonZoomSymbol.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonZoomSymbol.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.25!)
        Me.ToolStripButtonZoomSymbol.Image = My.Resources.Resources.Zoom_icon_small
        Me.ToolStripButtonZoomSymbol.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonZoomSymbol.Name = "ToolStripButtonZoomSymbol"
        Me.ToolStripButtonZoomSymbol.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButtonZoomSymbol.Text = "Zoom to selection"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripButtonSelectAllRowSymbols
        '
        Me.ToolStripButtonSelectAllRowSymbols.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonSelectAllRowSymbols.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.25!)
        Me.ToolStripButtonSelectAllRowSymbols.Image = My.Resources.Resources.SelectAll_16x16
        Me.ToolStripButtonSelectAllRowSymbols.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonSelectAllRowSymbols.Name = "ToolStripButtonSelectAllRowSymbols"
        Me.ToolStripButtonSelectAllRowSymbols.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButtonSelectAllRowSymbols.Text = "Select all"
        '
        'NavBarGroupControlContainer6
        '
        Me.NavBarGroupControlContainer6.Appearance.BackColor = System.Drawing.SystemColors.Control
        Me.NavBarGroupControlContainer6.Appearance.Options.UseBackColor = true
        Me.NavBarGroupControlContainer6.Controls.Add(Me.DataGridViewGroupWires)
        Me.NavBarGroupControlContainer6.Controls.Add(Me.ToolStrip2)
        Me.NavBarGroupControlContainer6.Name = "NavBarGroupControlContainer6"
        Me.NavBarGroupControlContainer6.Size = New System.Drawing.Size(349, 275)
        Me.NavBarGroupControlContainer6.TabIndex = 1
        '
        'DataGridViewGroupWires
        '
        Me.DataGridViewGroupWires.AllowUserToAddRows = false
        Me.DataGridViewGroupWires.AllowUserToDeleteRows = false
        Me.DataGridViewGroupWires.AllowUserToResizeColumns = false
        Me.DataGridViewGroupWires.AllowUserToResizeRows = false
        Me.DataGridViewGroupWires.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.DataGridViewGroupWires.BackgroundColor = System.Drawing.Color.White
        Me.DataGridViewGroupWires.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridViewGroupWires.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.UseLength, Me.ColumnPlanLength, Me.ColumnStartLength, Me.ColumnStartDirection, Me.ColumnEndLength, Me.ColumnEndDirection, Me.ColumnExtraLength, Me.Csl, Me.DataGridViewTextBoxColumn6, Me.ColumnWireObject})
        Me.DataGridViewGroupWires.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridViewGroupWires.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.DataGridViewGroupWires.Location = New System.Drawing.Point(0, 25)
        Me.DataGridViewGroupWires.Name = "DataGridViewGroupWires"
        Me.DataGridViewGroupWires.RowHeadersVisible = false
        Me.DataGridViewGroupWires.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopCenter
        Me.DataGridViewGroupWires.RowsDefaultCellStyle = DataGridViewCellStyle7
        Me.DataGridViewGroupWires.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridViewGroupWires.Size = New System.Drawing.Size(349, 250)
        Me.DataGridViewGroupWires.TabIndex = 5
        '
        'UseLength
        '
        Me.UseLength.HeaderText = "Use"
        Me.UseLength.Name = "UseLength"
        '
        'ColumnPlanLength
        '
        Me.ColumnPlanLength.HeaderText = "Line len.(m)"
        Me.ColumnPlanLength.Name = "ColumnPlanLength"
        Me.ColumnPlanLength.ReadOnly = true
        Me.ColumnPlanLength.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'ColumnStartLength
        '
        Me.ColumnStartLength.HeaderText = "Start Len.(m)"
        Me.ColumnStartLength.Name = "ColumnStartLength"
        Me.ColumnStartLength.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'ColumnStartDirection
        '
        Me.ColumnStartDirection.HeaderText = "Start Direction"
        Me.ColumnStartDirection.Items.AddRange(New Object() {"Up", "Down"})
        Me.ColumnStartDirection.Name = "ColumnStartDirection"
        Me.ColumnStartDirection.Visible = false
        '
        'ColumnEndLength
        '
        Me.ColumnEndLength.HeaderText = "End Len.(m)"
        Me.ColumnEndLength.Name = "ColumnEndLength"
        Me.ColumnEndLength.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'ColumnEndDirection
        '
        Me.ColumnEndDirection.HeaderText = "End Direction"
        Me.ColumnEndDirection.Items.AddRange(New Object() {"Up", "Down"})
        Me.ColumnEndDirection.Name = "ColumnEndDirection"
        Me.ColumnEndDirection.Visible = false
        '
        'ColumnExtraLength
        '
        Me.ColumnExtraLength.HeaderText = "Arrow end(m)"
        Me.ColumnExtraLength.Name = "ColumnExtraLength"
        Me.ColumnExtraLength.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Csl
        '
        Me.Csl.HeaderText = "Arrow start(m)"
        Me.Csl.Name = "Csl"
        Me.Csl.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn6
        '
        Me.DataGridViewTextBoxColumn6.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopCenter
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn6.DefaultCellStyle = DataGridViewCellStyle2
        Me.DataGridViewTextBoxColumn6.HeaderText = "Total (m)"
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        Me.DataGridViewTextBoxColumn6.ReadOnly = true
        Me.DataGridViewTextBoxColumn6.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn6.Width = 35
        '
        'ColumnWireObject
        '
        Me.ColumnWireObject.HeaderText = "WireObject"
        Me.ColumnWireObject.Name = "ColumnWireObject"
        Me.ColumnWireObject.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.ColumnWireObject.Visible = false
        '
        'ToolStrip2
        '
        Me.ToolStrip2.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButtonApplyLengths, Me.ToolStripSeparator8, Me.ToolStripButtonZoomWire, Me.ToolStripSeparator10, Me.ToolStripButtonSelectAllRowWires})
        Me.ToolStrip2.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip2.Name = "ToolStrip2"
        Me.ToolStrip2.Size = New System.Drawing.Size(349, 25)
        Me.ToolStrip2.TabIndex = 4
        Me.ToolStrip2.Text = "ToolStrip2"
        '
        'ToolStripButtonApplyLengths
        '
        Me.ToolStripButtonApplyLengths.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonApplyLengths.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.25!)
        Me.ToolStripButtonApplyLengths.Image = My.Resources.Resources.calculator22
        Me.ToolStripButtonApplyLengths.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonApplyLengths.Name = "ToolStripButtonApplyLengths"
        Me.ToolStripButtonApplyLengths.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButtonApplyLengths.Text = "Apply Wire Measurments"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripButtonZoomWire
        '
        Me.ToolStripButtonZoomWire.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonZoomWire.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.25!)
        Me.ToolStripButtonZoomWire.Image = My.Resources.Resources.Zoom_icon_small
        Me.ToolStripButtonZoomWire.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonZoomWire.Name = "ToolStripButtonZoomWire"
        Me.ToolStripButtonZoomWire.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButtonZoomWire.Text = "Zoom to selection"
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripButtonSelectAllRowWires
        '
        Me.ToolStripButtonSelectAllRowWires.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonSelectAllRowWires.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.25!)
        Me.ToolStripButtonSelectAllRowWires.Image = My.Resources.Resources.SelectAll_16x16
        Me.ToolStripButtonSelectAllRowWires.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonSelectAllRowWires.Name = "ToolStripButtonSelectAllRowWires"
        Me.ToolStripButtonSelectAllRowWires.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButtonSelectAllRowWires.Text = "Select all"
        '
        'NavBarGroupSymbolsInGroup
        '
        Me.NavBarGroupSymbolsInGroup.Caption = "Symbols in group"
        Me.NavBarGroupSymbolsInGroup.ControlContainer = Me.NavBarGroupControlContainer5
        Me.NavBarGroupSymbolsInGroup.Expanded = true
        Me.NavBarGroupSymbolsInGroup.GroupClientHeight = 202
        Me.NavBarGroupSymbolsInGroup.GroupStyle = DevExpress.XtraNavBar.NavBarGroupStyle.ControlContainer
        Me.NavBarGroupSymbolsInGroup.ImageOptions.SmallImage = My.Resources.Resources.electrical_symbol
        Me.NavBarGroupSymbolsInGroup.Name = "NavBarGroupSymbolsInGroup"
        Me.NavBarGroupSymbolsInGroup.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NavBarGroupSymbolsInGroup.Appearance.Options.UseFont = true
        '
        'NavBarGroupWiringGroup
        '
        Me.NavBarGroupWiringGroup.Caption = "Wire sections in group"
        Me.NavBarGroupWiringGroup.ControlContainer = Me.NavBarGroupControlContainer6
        Me.NavBarGroupWiringGroup.Expanded = true
        Me.NavBarGroupWiringGroup.GroupClientHeight = 275
        Me.NavBarGroupWiringGroup.GroupStyle = DevExpress.XtraNavBar.NavBarGroupStyle.ControlContainer
        Me.NavBarGroupWiringGroup.ImageOptions.SmallImage = My.Resources.Resources.cable_22
        Me.NavBarGroupWiringGroup.Name = "NavBarGroupWiringGroup"
        Me.NavBarGroupWiringGroup.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NavBarGroupWiringGroup.Appearance.Options.UseFont = true
        '
        'ResentToolStripMenuItem
        '
        Me.ResentToolStripMenuItem.Name = "ResentToolStripMenuItem"
        Me.ResentToolStripMenuItem.Size = New System.Drawing.Size(221, 22)
        Me.ResentToolStripMenuItem.Text = "..."
        '
        'ToolStripSeparatorResent
        '
        Me.ToolStripSeparatorResent.Name = "ToolStripSeparatorResent"
        Me.ToolStripSeparatorResent.Size = New System.Drawing.Size(218, 6)
        '
        'DrawToolStripMenuItem
        '
        Me.DrawToolStripMenuItem.Image = My.Resources.Resources.pencil
        Me.DrawToolStripMenuItem.Name = "DrawToolStripMenuItem"
        Me.DrawToolStripMenuItem.Size = New System.Drawing.Size(221, 22)
        Me.DrawToolStripMenuItem.Text = "Draw"
        '
        'ToolStripSeparator14
        '
        Me.ToolStripSeparator14.Name = "ToolStripSeparator14"
        Me.ToolStripSeparator14.Size = New System.Drawing.Size(218, 6)
        '
        'EraseToolStripMenuItem
        '
        Me.EraseToolStripMenuItem.Name = "EraseToolStripMenuItem"
        Me.EraseToolStripMenuItem.Size = New System.Drawing.Size(221, 22)
        Me.EraseToolStripMenuItem.Text = "Erase"
        '
        'MoveToolStripMenuItem
        '
        Me.MoveToolStripMenuItem.Name = "MoveToolStripMenuItem"
        Me.MoveToolStripMenuItem.Size = New System.Drawing.Size(221, 22)
        Me.MoveToolStripMenuItem.Text = "Move"
        '
        'CopyToolStripMenuItem
        '
        Me.CopyToolStripMenuItem.Name = "CopyToolStripMenuItem"
        Me.CopyToolStripMenuItem.Size = New System.Drawing.Size(221, 22)
        Me.CopyToolStripMenuItem.Text = "Copy"
        '
        'RotateToolStripMenuItem
        '
        Me.RotateToolStripMenuItem.Name = "RotateToolStripMenuItem"
        Me.RotateToolStripMenuItem.Size = New System.Drawing.Size(221, 22)
        Me.RotateToolStripMenuItem.Text = "Rotate"
        '
        'ScaleToolStripMenuItem
        '
        Me.ScaleToolStripMenuItem.Name = "ScaleToolStripMenuItem"
        Me.ScaleToolStripMenuItem.Size = New System.Drawing.Size(221, 22)
        Me.ScaleToolStripMenuItem.Text = "Scale"
        '
        'MirrorToolStripMenuItem
        '
        Me.MirrorToolStripMenuItem.Name = "MirrorToolStripMenuItem"
        Me.MirrorToolStripMenuItem.Size = New System.Drawing.Size(221, 22)
        Me.MirrorToolStripMenuItem.Text = "Mirror"
        '
        'ToolStripSeparator17
        '
        Me.ToolStripSeparator17.Name = "ToolStripSeparator17"
        Me.ToolStripSeparator17.Size = New System.Drawing.Size(218, 6)
        '
        'TrimToolStripMenuItem
        '
        Me.TrimToolStripMenuItem.Name = "TrimToolStripMenuItem"
        Me.TrimToolStripMenuItem.Size = New System.Drawing.Size(221, 22)
        Me.TrimToolStripMenuItem.Text = "Trim"
        '
        'ExplodeToolStripMenuItem
        '
        Me.ExplodeToolStripMenuItem.Name = "ExplodeToolStripMenuItem"
        Me.ExplodeToolStripMenuItem.Size = New System.Drawing.Size(221, 22)
        Me.ExplodeToolStripMenuItem.Text = "Explode"
        '
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        Me.ToolStripSeparator12.Size = New System.Drawing.Size(218, 6)
        '
        'ToolStripMenuItemPropertiesSymbols
        '
        Me.ToolStripMenuItemPropertiesSymbols.Image = My.Resources.Resources.electrical_symbol1
        Me.ToolStripMenuItemPropertiesSymbols.Name = "ToolStripMenuItemPropertiesSymbols"
        Me.ToolStripMenuItemPropertiesSymbols.Size = New System.Drawing.Size(221, 22)
        Me.ToolStripMenuItemPropertiesSymbols.Text = "Symbol/Wire properties..."
        '
        'ToolStripSeparator16
        '
        Me.ToolStripSeparator16.Name = "ToolStripSeparator16"
        Me.ToolStripSeparator16.Size = New System.Drawing.Size(218, 6)
        '
        'PropertiesToolStripMenuItem
        '
        Me.PropertiesToolStripMenuItem.Image = My.Resources.Resources.Properties_icon_small
        Me.PropertiesToolStripMenuItem.Name = "PropertiesToolStripMenuItem"
        Me.PropertiesToolStripMenuItem.Size = New System.Drawing.Size(221, 22)
        Me.PropertiesToolStripMenuItem.Text = "Properties"
        '
        'ToolStripSeparator15
        '
        Me.ToolStripSeparator15.Name = "ToolStripSeparator15"
        Me.ToolStripSeparator15.Size = New System.Drawing.Size(218, 6)
        '
        'ToolStripSeparator18
        '
        Me.ToolStripSeparator18.Name = "ToolStripSeparator18"
        Me.ToolStripSeparator18.Size = New System.Drawing.Size(218, 6)
        '
        'CancelToolStripMenuItem
        '
        Me.CancelToolStripMenuItem.Name = "CancelToolStripMenuItem"
        Me.CancelToolStripMenuItem.Size = New System.Drawing.Size(221, 22)
        Me.CancelToolStripMenuItem.Text = "Cancel"
        '
        'ContextMenuStripCommands
        '
        Me.ContextMenuStripCommands.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ResentToolStripMenuItem, Me.ToolStripSeparatorResent, Me.DrawToolStripMenuItem, Me.ToolStripSeparator14, Me.EraseToolStripMenuItem, Me.MoveToolStripMenuItem, Me.CopyToolStripMenuItem, Me.RotateToolStripMenuItem, Me.ScaleToolStripMenuItem, Me.MirrorToolStripMenuItem, Me.ToolStripSeparator17, Me.InsertVertexToolStripMenuItem, Me.TrimToolStripMenuItem, Me.ExplodeToolStripMenuItem, Me.ToolStripSeparator25, Me.ToolStripMenuItemClipCut, Me.ClipCopyToolStripMenuItem, Me.ClipPasteToolStripMenuItem, Me.ToolStripSeparator12, Me.ChangeLayerToolStripMenuItem, Me.ToolStripSeparator22, Me.ToolStripMenuItemCopyToPage, Me.ToolStripSeparator15, Me.SelectSimilarToolStripMenuItem, Me.ToolStripMenuItemSelectSimilarWithOptions, Me.ToolStripSeparator28, Me.ReplaceWithSelectedSymbolToolStripMenuItem, Me.ToolStripSeparator20, Me.ToolStripMenuItemPropertiesSymbols, Me.DefaultPropertiesToolStripMenuItem, Me.ToolStripSeparator16, Me.PropertiesToolStripMenuItem, Me.ToolStripSeparator18, Me.CancelToolStripMenuItem})
        Me.ContextMenuStripCommands.Name = "ContextMenuStripCommands"
        Me.ContextMenuStripCommands.Size = New System.Drawing.Size(222, 576)
        '
        'InsertVertexToolStripMenuItem
        '
        Me.InsertVertexToolStripMenuItem.Image = CType(resources.GetObject("InsertVertexToolStripMenuItem.Image"),System.Drawing.Image)
        Me.InsertVertexToolStripMenuItem.Name = "InsertVertexToolStripMenuItem"
        Me.InsertVertexToolStripMenuItem.Size = New System.Drawing.Size(221, 22)
        Me.InsertVertexToolStripMenuItem.Text = "Insert vertex"
        '
        'ToolStripSeparator25
        '
        Me.ToolStripSeparator25.Name = "ToolStripSeparator25"
        Me.ToolStripSeparator25.Size = New System.Drawing.Size(218, 6)
        '
        'ToolStripMenuItemClipCut
        '
        Me.ToolStripMenuItemClipCut.Image = CType(resources.GetObject("ToolStripMenuItemClipCut.Image"),System.Drawing.Image)
        Me.ToolStripMenuItemClipCut.Name = "ToolStripMenuItemClipCut"
        Me.ToolStripMenuItemClipCut.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.X),System.Windows.Forms.Keys)
        Me.ToolStripMenuItemClipCut.Size = New System.Drawing.Size(221, 22)
        Me.ToolStripMenuItemClipCut.Text = "Clip Cut"
        '
        'ClipCopyToolStripMenuItem
        '
        Me.ClipCopyToolStripMenuItem.Image = CType(resources.GetObject("ClipCopyToolStripMenuItem.Image"),System.Drawing.Image)
        Me.ClipCopyToolStripMenuItem.Name = "ClipCopyToolStripMenuItem"
        Me.ClipCopyToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.C),System.Windows.Forms.Keys)
        Me.ClipCopyToolStripMenuItem.Size = New System.Drawing.Size(221, 22)
        Me.ClipCopyToolStripMenuItem.Text = "Clip Copy"
        '
        'ClipPasteToolStripMenuItem
        '
        Me.ClipPasteToolStripMenuItem.Image = CType(resources.GetObject("ClipPasteToolStripMenuItem.Image"),System.Drawing.Image)
        Me.ClipPasteToolStripMenuItem.Name = "ClipPasteToolStripMenuItem"
        Me.ClipPasteToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.V),System.Windows.Forms.Keys)
        Me.ClipPasteToolStripMenuItem.Size = New System.Drawing.Size(221, 22)
        Me.ClipPasteToolStripMenuItem.Text = "Clip Paste"
        '
        'ChangeLayerToolStripMenuItem
        '
        Me.ChangeLayerToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripComboBoxMoveToLayer})
        Me.ChangeLayerToolStripMenuItem.Image = CType(resources.GetObject("ChangeLayerToolStripMenuItem.Image"),System.Drawing.Image)
        Me.ChangeLayerToolStripMenuItem.Name = "ChangeLayerToolStripMenuItem"
        Me.ChangeLayerToolStripMenuItem.Size = New System.Drawing.Size(221, 22)
        Me.ChangeLayerToolStripMenuItem.Text = "Move to page"
        '
        'ToolStripComboBoxMoveToLayer
        '
        Me.ToolStripComboBoxMoveToLayer.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ToolStripComboBoxMoveToLayer.Name = "ToolStripComboBoxMoveToLayer"
        Me.ToolStripComboBoxMoveToLayer.Size = New System.Drawing.Size(250, 23)
        '
        'ToolStripSeparator22
        '
        Me.ToolStripSeparator22.Name = "ToolStripSeparator22"
        Me.ToolStripSeparator22.Size = New System.Drawing.Size(218, 6)
        '
        'ToolStripMenuItemCopyToPage
        '
        Me.ToolStripMenuItemCopyToPage.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripComboBoxCopyToLayer})
        Me.ToolStripMenuItemCopyToPage.Image = CType(resources.GetObject("ToolStripMenuItemCopyToPage.Image"),System.Drawing.Image)
        Me.ToolStripMenuItemCopyToPage.Name = "ToolStripMenuItemCopyToPage"
        Me.ToolStripMenuItemCopyToPage.Size = New System.Drawing.Size(221, 22)
        Me.ToolStripMenuItemCopyToPage.Text = "Copy to page"
        '
        'ToolStripComboBoxCopyToLayer
        '
        Me.ToolStripComboBoxCopyToLayer.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ToolStripComboBoxCopyToLayer.Name = "ToolStripComboBoxCopyToLayer"
        Me.ToolStripComboBoxCopyToLayer.Size = New System.Drawing.Size(250, 23)
        '
        'SelectSimilarToolStripMenuItem
        '
        Me.SelectSimilarToolStripMenuItem.Name = "SelectSimilarToolStripMenuItem"
        Me.SelectSimilarToolStripMenuItem.Size = New System.Drawing.Size(221, 22)
        Me.SelectSimilarToolStripMenuItem.Text = "Select similar"
        '
        'ToolStripMenuItemSelectSimilarWithOptions
        '
        Me.ToolStripMenuItemSelectSimilarWithOptions.Name = "ToolStripMenuItemSelectSimilarWithOptions"
        Me.ToolStripMenuItemSelectSimilarWithOptions.Size = New System.Drawing.Size(221, 22)
        Me.ToolStripMenuItemSelectSimilarWithOptions.Text = "Select similar with options..."
        '
        'ToolStripSeparator28
        '
        Me.ToolStripSeparator28.Name = "ToolStripSeparator28"
        Me.ToolStripSeparator28.Size = New System.Drawing.Size(218, 6)
        '
        'ReplaceWithSelectedSymbolToolStripMenuItem
        '
        Me.ReplaceWithSelectedSymbolToolStripMenuItem.Name = "ReplaceWithSelectedSymbolToolStripMenuItem"
        Me.ReplaceWithSelectedSymbolToolStripMenuItem.Size = New System.Drawing.Size(221, 22)
        Me.ReplaceWithSelectedSymbolToolStripMenuItem.Text = "Convert block to symbol"
        '
        'ToolStripSeparator20
        '
        Me.ToolStripSeparator20.Name = "ToolStripSeparator20"
        Me.ToolStripSeparator20.Size = New System.Drawing.Size(218, 6)
        '
        'DefaultPropertiesToolStripMenuItem
        '
        Me.DefaultPropertiesToolStripMenuItem.Name = "DefaultPropertiesToolStripMenuItem"
        Me.DefaultPropertiesToolStripMenuItem.Size = New System.Drawing.Size(221, 22)
        Me.DefaultPropertiesToolStripMenuItem.Text = "Default properties..."
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.HeaderText = "ColumnGroupName"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = true
        Me.DataGridViewTextBoxColumn1.Visible = false
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DataGridViewTextBoxColumn4.HeaderText = "Points"
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.ReadOnly = true
        Me.DataGridViewTextBoxColumn4.Width = 40
        '
        'DataGridViewImageColumn1
        '
        Me.DataGridViewImageColumn1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DataGridViewImageColumn1.HeaderText = "Color"
        Me.DataGridViewImageColumn1.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Stretch
        Me.DataGridViewImageColumn1.Name = "DataGridViewImageColumn1"
        Me.DataGridViewImageColumn1.ReadOnly = true
        Me.DataGridViewImageColumn1.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewImageColumn1.Width = 40
        '
        'DataGridViewTextBoxColumn5
        '
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopLeft
        Me.DataGridViewTextBoxColumn5.DefaultCellStyle = DataGridViewCellStyle1
        Me.DataGridViewTextBoxColumn5.HeaderText = "Symbol"
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.ReadOnly = true
        Me.DataGridViewTextBoxColumn5.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn5.Width = 206
        '
        'DataGridViewTextBoxColumn7
        '
        Me.DataGridViewTextBoxColumn7.HeaderText = "SymbolObject"
        Me.DataGridViewTextBoxColumn7.Name = "DataGridViewTextBoxColumn7"
        Me.DataGridViewTextBoxColumn7.Visible = false
        '
        'DataGridViewCheckBoxColumn1
        '
        Me.DataGridViewCheckBoxColumn1.HeaderText = "Use"
        Me.DataGridViewCheckBoxColumn1.Name = "DataGridViewCheckBoxColumn1"
        Me.DataGridViewCheckBoxColumn1.Width = 41
        '
        'DataGridViewTextBoxColumn8
        '
        Me.DataGridViewTextBoxColumn8.HeaderText = "PolyLine length"
        Me.DataGridViewTextBoxColumn8.Name = "DataGridViewTextBoxColumn8"
        Me.DataGridViewTextBoxColumn8.ReadOnly = true
        Me.DataGridViewTextBoxColumn8.Width = 41
        '
        'DataGridViewTextBoxColumn9
        '
        Me.DataGridViewTextBoxColumn9.HeaderText = "Start Length"
        Me.DataGridViewTextBoxColumn9.Name = "DataGridViewTextBoxColumn9"
        Me.DataGridViewTextBoxColumn9.Width = 42
        '
        'DataGridViewComboBoxColumn1
        '
        Me.DataGridViewComboBoxColumn1.HeaderText = "Start Direction"
        Me.DataGridViewComboBoxColumn1.Items.AddRange(New Object() {"Up", "Down"})
        Me.DataGridViewComboBoxColumn1.Name = "DataGridViewComboBoxColumn1"
        Me.DataGridViewComboBoxColumn1.Visible = false
        '
        'DataGridViewTextBoxColumn10
        '
        Me.DataGridViewTextBoxColumn10.HeaderText = "End Length"
        Me.DataGridViewTextBoxColumn10.Name = "DataGridViewTextBoxColumn10"
        Me.DataGridViewTextBoxColumn10.Width = 41
        '
        'DataGridViewComboBoxColumn2
        '
        Me.DataGridViewComboBoxColumn2.HeaderText = "End Direction"
        Me.DataGridViewComboBoxColumn2.Items.AddRange(New Object() {"Up", "Down"})
        Me.DataGridViewComboBoxColumn2.Name = "DataGridViewComboBoxColumn2"
        Me.DataGridViewComboBoxColumn2.Visible = false
        '
        'DataGridViewTextBoxColumn11
        '
        Me.DataGridViewTextBoxColumn11.HeaderText = "Arrow length"
        Me.DataGridViewTextBoxColumn11.Name = "DataGridViewTextBoxColumn11"
        Me.DataGridViewTextBoxColumn11.Width = 41
        '
        'DataGridViewTextBoxColumn12
        '
        Me.DataGridViewTextBoxColumn12.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DataGridViewTextBoxColumn12.HeaderText = "Total length"
        Me.DataGridViewTextBoxColumn12.Name = "DataGridViewTextBoxColumn12"
        Me.DataGridViewTextBoxColumn12.ReadOnly = true
        Me.DataGridViewTextBoxColumn12.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn12.Width = 45
        '
        'DataGridViewTextBoxColumn13
        '
        Me.DataGridViewTextBoxColumn13.HeaderText = "WireObject"
        Me.DataGridViewTextBoxColumn13.Name = "DataGridViewTextBoxColumn13"
        Me.DataGridViewTextBoxColumn13.Visible = false
        '
        'ContextMenuStripLegend
        '
        Me.ContextMenuStripLegend.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PageSymbolsToolStripMenuItem, Me.AllPagesToolStripMenuItem, Me.ToolStripSeparator27, Me.ActivePageWithCountsToolStripMenuItem, Me.AllPagesWithCountsToolStripMenuItem})
        Me.ContextMenuStripLegend.Name = "ContextMenuStripLegend"
        Me.ContextMenuStripLegend.Size = New System.Drawing.Size(202, 98)
        '
        'PageSymbolsToolStripMenuItem
        '
        Me.PageSymbolsToolStripMenuItem.Name = "PageSymbolsToolStripMenuItem"
        Me.PageSymbolsToolStripMenuItem.Size = New System.Drawing.Size(201, 22)
        Me.PageSymbolsToolStripMenuItem.Text = "Active page"
        '
        'AllPagesToolStripMenuItem
        '
        Me.AllPagesToolStripMenuItem.Name = "AllPagesToolStripMenuItem"
        Me.AllPagesToolStripMenuItem.Size = New System.Drawing.Size(201, 22)
        Me.AllPagesToolStripMenuItem.Text = "All pages"
        '
        'ToolStripSeparator27
        '
        Me.ToolStripSeparator27.Name = "ToolStripSeparator27"
        Me.ToolStripSeparator27.Size = New System.Drawing.Size(198, 6)
        '
        'ActivePageWithCountsToolStripMenuItem
        '
        Me.ActivePageWithCountsToolStripMenuItem.Name = "ActivePageWithCountsToolStripMenuItem"
        Me.ActivePageWithCountsToolStripMenuItem.Size = New System.Drawing.Size(201, 22)
        Me.ActivePageWithCountsToolStripMenuItem.Text = "Active page with counts"
        '
        'AllPagesWithCountsToolStripMenuItem
        '
        Me.AllPagesWithCountsToolStripMenuItem.Name = "AllPagesWithCountsToolStripMenuItem"
        Me.AllPagesWithCountsToolStripMenuItem.Size = New System.Drawing.Size(201, 22)
        Me.AllPagesWithCountsToolStripMenuItem.Text = "All pages with counts"
        '
        'PlanDesign
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Controls.Add(Me.SplitContainer1)
        Me.Name = "PlanDesign"
        Me.Size = New System.Drawing.Size(1199, 768)
        Me.SplitContainer1.Panel1.ResumeLayout(false)
        Me.SplitContainer1.Panel2.ResumeLayout(false)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(false)
        Me.ToolStripContainer1.ContentPanel.ResumeLayout(false)
        Me.ToolStripContainer1.LeftToolStripPanel.ResumeLayout(false)
        Me.ToolStripContainer1.LeftToolStripPanel.PerformLayout
        Me.ToolStripContainer1.ResumeLayout(false)
        Me.ToolStripContainer1.PerformLayout
        Me.SplitContainer5.Panel1.ResumeLayout(false)
        CType(Me.SplitContainer5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer5.ResumeLayout(false)
        Me.ToolStripBuildingTools.ResumeLayout(false)
        Me.ToolStripBuildingTools.PerformLayout
        Me.ToolStripBuildingTools2.ResumeLayout(false)
        Me.ToolStripBuildingTools2.PerformLayout
        Me.TabControl1.ResumeLayout(false)
        Me.TabPagePages.ResumeLayout(false)
        Me.TabPageSymbolCommand.ResumeLayout(false)
        Me.SplitContainerSymbols.Panel1.ResumeLayout(false)
        Me.SplitContainerSymbols.Panel2.ResumeLayout(false)
        CType(Me.SplitContainerSymbols, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerSymbols.ResumeLayout(false)
        Me.SplitContainerElectricalTools.Panel1.ResumeLayout(false)
        Me.SplitContainerElectricalTools.Panel2.ResumeLayout(false)
        CType(Me.SplitContainerElectricalTools, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerElectricalTools.ResumeLayout(false)
        CType(Me.NavBarControlDesign, System.ComponentModel.ISupportInitialize).EndInit()
        Me.NavBarControlDesign.ResumeLayout(false)
        Me.NavBarGroupControlContainer2.ResumeLayout(false)
        Me.NavBarGroupControlContainerSymbolProperties.ResumeLayout(false)
        Me.NavBarGroupControlContainer3.ResumeLayout(false)
        Me.NavBarGroupControlContainer4.ResumeLayout(false)
        Me.NavBarGroupControlContainer4.PerformLayout
        CType(Me.NumericUpDownWallWidth, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownSpaceHeight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NavBarControlSymbolWireProperties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.NavBarControlSymbolWireProperties.ResumeLayout(false)
        CType(Me.NavBarControlReference, System.ComponentModel.ISupportInitialize).EndInit()
        Me.NavBarControlReference.ResumeLayout(false)
        Me.TabPageGroups.ResumeLayout(false)
        Me.SplitContainer3.Panel1.ResumeLayout(false)
        Me.SplitContainer3.Panel1.PerformLayout
        Me.SplitContainer3.Panel2.ResumeLayout(false)
        CType(Me.SplitContainer3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer3.ResumeLayout(false)
        CType(Me.DataGridViewGroups, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(false)
        Me.ToolStrip1.PerformLayout
        CType(Me.NavBarControlGroups, System.ComponentModel.ISupportInitialize).EndInit()
        Me.NavBarControlGroups.ResumeLayout(false)
        Me.NavBarGroupControlContainer5.ResumeLayout(false)
        Me.NavBarGroupControlContainer5.PerformLayout
        CType(Me.DataGridViewGroupSymbols, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStripSymbols.ResumeLayout(false)
        Me.ToolStripSymbols.PerformLayout
        Me.NavBarGroupControlContainer6.ResumeLayout(false)
        Me.NavBarGroupControlContainer6.PerformLayout
        CType(Me.DataGridViewGroupWires, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip2.ResumeLayout(false)
        Me.ToolStrip2.PerformLayout
        Me.ContextMenuStripCommands.ResumeLayout(false)
        Me.ContextMenuStripLegend.ResumeLayout(false)
        Me.ResumeLayout(false)

End Sub   
End Class
