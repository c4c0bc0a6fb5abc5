Partial Class CircuitDetailsDataGrids
    Inherits System.Windows.Forms.UserControl

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CircuitDetailsDataGrids))
        Me.TabControlDetails = New System.Windows.Forms.TabControl()
        Me.TabPageLoad = New System.Windows.Forms.TabPage()
        Me.TabPageConductor = New System.Windows.Forms.TabPage()
        Me.TabPagePD = New System.Windows.Forms.TabPage()
        Me.TabPageCorrectionFactors = New System.Windows.Forms.TabPage()
        Me.TabPageMotor = New System.Windows.Forms.TabPage()
        Me.TabPageVD = New System.Windows.Forms.TabPage()
        Me.TabPageLoadDensities = New System.Windows.Forms.TabPage()
        Me.TabPageConsuption = New System.Windows.Forms.TabPage()
        Me.TabPageArcFlash = New System.Windows.Forms.TabPage()
        Me.ToolStripContainerArcFlash = New System.Windows.Forms.ToolStripContainer()
        Me.DataGridViewArcFlash = New System.Windows.Forms.DataGridView()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButtonRefreshArcCalcs = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButtonArcFlashSettings = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButtonArcLabels = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButtonExportLabelsToDoc = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.RefreshArcFlashCalculationsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ArcFlashSettingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintArcFlashLabelsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparatorArc = New System.Windows.Forms.ToolStripSeparator()
        Me.SelectSimilarDensityNamesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SelectSimilarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SelectSimilarToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ArcFlashStudyLocationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ArcFlashCategoryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EquipmentRating100AToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EquipmentRating100AToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparatorArcFlashSelectSimilar = New System.Windows.Forms.ToolStripSeparator()
        Me.KindToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CableTypeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CableCoresToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CableSizeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CableCoresAndSizeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.InstallationMethodToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CPCInstallationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ProtectiveDeviceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EquipmentTagToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BoardLoadTypeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrefixToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DescriptionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FullDescriptionContainsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LoadWattsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SelectSimilarExtendedToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SelectFromSchematicToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SelectAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.EditToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SelectCircuitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.ScrollToSelectionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.ClearSelectionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TabControlDetails.SuspendLayout()
        Me.TabPageArcFlash.SuspendLayout()
        Me.ToolStripContainerArcFlash.ContentPanel.SuspendLayout()
        Me.ToolStripContainerArcFlash.TopToolStripPanel.SuspendLayout()
        Me.ToolStripContainerArcFlash.SuspendLayout()
        CType(Me.DataGridViewArcFlash, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControlDetails
        '
        Me.TabControlDetails.Controls.Add(Me.TabPageLoad)
        Me.TabControlDetails.Controls.Add(Me.TabPageConductor)
        Me.TabControlDetails.Controls.Add(Me.TabPagePD)
        Me.TabControlDetails.Controls.Add(Me.TabPageCorrectionFactors)
        Me.TabControlDetails.Controls.Add(Me.TabPageMotor)
        Me.TabControlDetails.Controls.Add(Me.TabPageVD)
        Me.TabControlDetails.Controls.Add(Me.TabPageLoadDensities)
        Me.TabControlDetails.Controls.Add(Me.TabPageConsuption)
        Me.TabControlDetails.Controls.Add(Me.TabPageArcFlash)
        Me.TabControlDetails.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlDetails.Location = New System.Drawing.Point(0, 0)
        Me.TabControlDetails.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TabControlDetails.Name = "TabControlDetails"
        Me.TabControlDetails.SelectedIndex = 0
        Me.TabControlDetails.Size = New System.Drawing.Size(913, 368)
        Me.TabControlDetails.TabIndex = 3
        '
        'TabPageLoad
        '
        Me.TabPageLoad.Location = New System.Drawing.Point(4, 24)
        Me.TabPageLoad.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TabPageLoad.Name = "TabPageLoad"
        Me.TabPageLoad.Padding = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TabPageLoad.Size = New System.Drawing.Size(905, 340)
        Me.TabPageLoad.TabIndex = 2
        Me.TabPageLoad.Text = "Load"
        Me.TabPageLoad.UseVisualStyleBackColor = True
        '
        'TabPageConductor
        '
        Me.TabPageConductor.Location = New System.Drawing.Point(4, 24)
        Me.TabPageConductor.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TabPageConductor.Name = "TabPageConductor"
        Me.TabPageConductor.Padding = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TabPageConductor.Size = New System.Drawing.Size(905, 340)
        Me.TabPageConductor.TabIndex = 0
        Me.TabPageConductor.Text = "Conductor"
        Me.TabPageConductor.UseVisualStyleBackColor = True
        '
        'TabPagePD
        '
        Me.TabPagePD.Location = New System.Drawing.Point(4, 24)
        Me.TabPagePD.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TabPagePD.Name = "TabPagePD"
        Me.TabPagePD.Padding = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TabPagePD.Size = New System.Drawing.Size(905, 340)
        Me.TabPagePD.TabIndex = 1
        Me.TabPagePD.Text = "Protective Devices"
        Me.TabPagePD.UseVisualStyleBackColor = True
        '
        'TabPageCorrectionFactors
        '
        Me.TabPageCorrectionFactors.Location = New System.Drawing.Point(4, 24)
        Me.TabPageCorrectionFactors.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TabPageCorrectionFactors.Name = "TabPageCorrectionFactors"
        Me.TabPageCorrectionFactors.Padding = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TabPageCorrectionFactors.Size = New System.Drawing.Size(905, 340)
        Me.TabPageCorrectionFactors.TabIndex = 3
        Me.TabPageCorrectionFactors.Text = "Correction factors"
        Me.TabPageCorrectionFactors.UseVisualStyleBackColor = True
        '
        'TabPageMotor
        '
        Me.TabPageMotor.Location = New System.Drawing.Point(4, 24)
        Me.TabPageMotor.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TabPageMotor.Name = "TabPageMotor"
        Me.TabPageMotor.Padding = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TabPageMotor.Size = New System.Drawing.Size(905, 340)
        Me.TabPageMotor.TabIndex = 4
        Me.TabPageMotor.Text = "Motors"
        Me.TabPageMotor.UseVisualStyleBackColor = True
        '
        'TabPageVD
        '
        Me.TabPageVD.Location = New System.Drawing.Point(4, 24)
        Me.TabPageVD.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TabPageVD.Name = "TabPageVD"
        Me.TabPageVD.Padding = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TabPageVD.Size = New System.Drawing.Size(905, 340)
        Me.TabPageVD.TabIndex = 5
        Me.TabPageVD.Text = "Voltage drop"
        Me.TabPageVD.UseVisualStyleBackColor = True
        '
        'TabPageLoadDensities
        '
        Me.TabPageLoadDensities.Location = New System.Drawing.Point(4, 24)
        Me.TabPageLoadDensities.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TabPageLoadDensities.Name = "TabPageLoadDensities"
        Me.TabPageLoadDensities.Padding = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TabPageLoadDensities.Size = New System.Drawing.Size(905, 340)
        Me.TabPageLoadDensities.TabIndex = 7
        Me.TabPageLoadDensities.Text = "Load densities"
        Me.TabPageLoadDensities.UseVisualStyleBackColor = True
        '
        'TabPageConsuption
        '
        Me.TabPageConsuption.Location = New System.Drawing.Point(4, 24)
        Me.TabPageConsuption.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TabPageConsuption.Name = "TabPageConsuption"
        Me.TabPageConsuption.Padding = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TabPageConsuption.Size = New System.Drawing.Size(905, 340)
        Me.TabPageConsuption.TabIndex = 8
        Me.TabPageConsuption.Text = "Consumption"
        Me.TabPageConsuption.UseVisualStyleBackColor = True
        '
        'TabPageArcFlash
        '
        Me.TabPageArcFlash.Controls.Add(Me.ToolStripContainerArcFlash)
        Me.TabPageArcFlash.Location = New System.Drawing.Point(4, 24)
        Me.TabPageArcFlash.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TabPageArcFlash.Name = "TabPageArcFlash"
        Me.TabPageArcFlash.Padding = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TabPageArcFlash.Size = New System.Drawing.Size(905, 340)
        Me.TabPageArcFlash.TabIndex = 6
        Me.TabPageArcFlash.Text = "Arc flash"
        Me.TabPageArcFlash.UseVisualStyleBackColor = True
        '
        'ToolStripContainerArcFlash
        '
        Me.ToolStripContainerArcFlash.BottomToolStripPanelVisible = False
        '
        'ToolStripContainerArcFlash.ContentPanel
        '
        Me.ToolStripContainerArcFlash.ContentPanel.Controls.Add(Me.DataGridViewArcFlash)
        Me.ToolStripContainerArcFlash.ContentPanel.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ToolStripContainerArcFlash.ContentPanel.Size = New System.Drawing.Size(897, 305)
        Me.ToolStripContainerArcFlash.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ToolStripContainerArcFlash.LeftToolStripPanelVisible = False
        Me.ToolStripContainerArcFlash.Location = New System.Drawing.Point(4, 3)
        Me.ToolStripContainerArcFlash.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ToolStripContainerArcFlash.Name = "ToolStripContainerArcFlash"
        Me.ToolStripContainerArcFlash.RightToolStripPanelVisible = False
        Me.ToolStripContainerArcFlash.Size = New System.Drawing.Size(897, 334)
        Me.ToolStripContainerArcFlash.TabIndex = 0
        Me.ToolStripContainerArcFlash.Text = "ToolStripContainer1"
        '
        'ToolStripContainerArcFlash.TopToolStripPanel
        '
        Me.ToolStripContainerArcFlash.TopToolStripPanel.Controls.Add(Me.ToolStrip1)
        '
        'DataGridViewArcFlash
        '
        Me.DataGridViewArcFlash.BackgroundColor = System.Drawing.Color.White
        Me.DataGridViewArcFlash.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridViewArcFlash.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridViewArcFlash.Location = New System.Drawing.Point(0, 0)
        Me.DataGridViewArcFlash.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.DataGridViewArcFlash.Name = "DataGridViewArcFlash"
        Me.DataGridViewArcFlash.Size = New System.Drawing.Size(897, 305)
        Me.DataGridViewArcFlash.TabIndex = 0
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButtonRefreshArcCalcs, Me.ToolStripSeparator2, Me.ToolStripButtonArcFlashSettings, Me.ToolStripSeparator3, Me.ToolStripButtonArcLabels, Me.ToolStripSeparator6, Me.ToolStripButtonExportLabelsToDoc, Me.ToolStripSeparator8, Me.ToolStripButton1})
        Me.ToolStrip1.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(897, 29)
        Me.ToolStrip1.Stretch = True
        Me.ToolStrip1.TabIndex = 0
        Me.ToolStrip1.Text = "Refresh Arc flash calculations"
        '
        'ToolStripButtonRefreshArcCalcs
        '
        Me.ToolStripButtonRefreshArcCalcs.Image = CType(resources.GetObject("ToolStripButtonRefreshArcCalcs.Image"), System.Drawing.Image)
        Me.ToolStripButtonRefreshArcCalcs.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonRefreshArcCalcs.Name = "ToolStripButtonRefreshArcCalcs"
        Me.ToolStripButtonRefreshArcCalcs.Size = New System.Drawing.Size(185, 26)
        Me.ToolStripButtonRefreshArcCalcs.Text = "Refresh Arc Flash Calculations"
        Me.ToolStripButtonRefreshArcCalcs.ToolTipText = "Refresh Arc Flash Calculations"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 29)
        '
        'ToolStripButtonArcFlashSettings
        '
        Me.ToolStripButtonArcFlashSettings.Image = CType(resources.GetObject("ToolStripButtonArcFlashSettings.Image"), System.Drawing.Image)
        Me.ToolStripButtonArcFlashSettings.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonArcFlashSettings.Name = "ToolStripButtonArcFlashSettings"
        Me.ToolStripButtonArcFlashSettings.Size = New System.Drawing.Size(129, 26)
        Me.ToolStripButtonArcFlashSettings.Text = "Arc Flash Settings..."
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 29)
        '
        'ToolStripButtonArcLabels
        '
        Me.ToolStripButtonArcLabels.Image = CType(resources.GetObject("ToolStripButtonArcLabels.Image"), System.Drawing.Image)
        Me.ToolStripButtonArcLabels.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonArcLabels.Name = "ToolStripButtonArcLabels"
        Me.ToolStripButtonArcLabels.Size = New System.Drawing.Size(148, 26)
        Me.ToolStripButtonArcLabels.Text = "Print Arc Flash Labels..."
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(6, 29)
        '
        'ToolStripButtonExportLabelsToDoc
        '
        Me.ToolStripButtonExportLabelsToDoc.Image = CType(resources.GetObject("ToolStripButtonExportLabelsToDoc.Image"), System.Drawing.Image)
        Me.ToolStripButtonExportLabelsToDoc.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButtonExportLabelsToDoc.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonExportLabelsToDoc.Name = "ToolStripButtonExportLabelsToDoc"
        Me.ToolStripButtonExportLabelsToDoc.Size = New System.Drawing.Size(102, 26)
        Me.ToolStripButtonExportLabelsToDoc.Text = "Export Labels"
        Me.ToolStripButtonExportLabelsToDoc.ToolTipText = "Export Labels to doc file"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(6, 29)
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.Image = CType(resources.GetObject("ToolStripButton1.Image"), System.Drawing.Image)
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(146, 26)
        Me.ToolStripButton1.Text = "Short Circuit Scenarios"
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RefreshArcFlashCalculationsToolStripMenuItem, Me.ArcFlashSettingsToolStripMenuItem, Me.PrintArcFlashLabelsToolStripMenuItem, Me.ToolStripSeparatorArc, Me.SelectSimilarDensityNamesToolStripMenuItem, Me.SelectSimilarToolStripMenuItem, Me.SelectSimilarToolStripMenuItem1, Me.SelectSimilarExtendedToolStripMenuItem, Me.SelectFromSchematicToolStripMenuItem, Me.SelectAllToolStripMenuItem, Me.ToolStripSeparator1, Me.EditToolStripMenuItem, Me.SelectCircuitToolStripMenuItem, Me.ToolStripSeparator4, Me.ScrollToSelectionToolStripMenuItem, Me.ToolStripSeparator5, Me.ClearSelectionsToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(229, 314)
        '
        'RefreshArcFlashCalculationsToolStripMenuItem
        '
        Me.RefreshArcFlashCalculationsToolStripMenuItem.Image = CType(resources.GetObject("RefreshArcFlashCalculationsToolStripMenuItem.Image"), System.Drawing.Image)
        Me.RefreshArcFlashCalculationsToolStripMenuItem.Name = "RefreshArcFlashCalculationsToolStripMenuItem"
        Me.RefreshArcFlashCalculationsToolStripMenuItem.Size = New System.Drawing.Size(228, 22)
        Me.RefreshArcFlashCalculationsToolStripMenuItem.Text = "Refresh Arc flash calculations"
        '
        'ArcFlashSettingsToolStripMenuItem
        '
        Me.ArcFlashSettingsToolStripMenuItem.Image = CType(resources.GetObject("ArcFlashSettingsToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ArcFlashSettingsToolStripMenuItem.Name = "ArcFlashSettingsToolStripMenuItem"
        Me.ArcFlashSettingsToolStripMenuItem.Size = New System.Drawing.Size(228, 22)
        Me.ArcFlashSettingsToolStripMenuItem.Text = "Arc flash settings..."
        '
        'PrintArcFlashLabelsToolStripMenuItem
        '
        Me.PrintArcFlashLabelsToolStripMenuItem.Image = CType(resources.GetObject("PrintArcFlashLabelsToolStripMenuItem.Image"), System.Drawing.Image)
        Me.PrintArcFlashLabelsToolStripMenuItem.Name = "PrintArcFlashLabelsToolStripMenuItem"
        Me.PrintArcFlashLabelsToolStripMenuItem.Size = New System.Drawing.Size(228, 22)
        Me.PrintArcFlashLabelsToolStripMenuItem.Text = "Print Arc flash labels"
        '
        'ToolStripSeparatorArc
        '
        Me.ToolStripSeparatorArc.Name = "ToolStripSeparatorArc"
        Me.ToolStripSeparatorArc.Size = New System.Drawing.Size(225, 6)
        '
        'SelectSimilarDensityNamesToolStripMenuItem
        '
        Me.SelectSimilarDensityNamesToolStripMenuItem.Name = "SelectSimilarDensityNamesToolStripMenuItem"
        Me.SelectSimilarDensityNamesToolStripMenuItem.Size = New System.Drawing.Size(228, 22)
        Me.SelectSimilarDensityNamesToolStripMenuItem.Text = "Select Similar Names..."
        '
        'SelectSimilarToolStripMenuItem
        '
        Me.SelectSimilarToolStripMenuItem.Name = "SelectSimilarToolStripMenuItem"
        Me.SelectSimilarToolStripMenuItem.Size = New System.Drawing.Size(228, 22)
        Me.SelectSimilarToolStripMenuItem.Text = "Select Similar"
        Me.SelectSimilarToolStripMenuItem.Visible = False
        '
        'SelectSimilarToolStripMenuItem1
        '
        Me.SelectSimilarToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ArcFlashStudyLocationToolStripMenuItem, Me.ArcFlashCategoryToolStripMenuItem, Me.EquipmentRating100AToolStripMenuItem, Me.EquipmentRating100AToolStripMenuItem1, Me.ToolStripSeparatorArcFlashSelectSimilar, Me.KindToolStripMenuItem, Me.CableTypeToolStripMenuItem, Me.CableCoresToolStripMenuItem, Me.CableSizeToolStripMenuItem, Me.CableCoresAndSizeToolStripMenuItem, Me.InstallationMethodToolStripMenuItem, Me.CPCInstallationToolStripMenuItem, Me.ProtectiveDeviceToolStripMenuItem, Me.EquipmentTagToolStripMenuItem, Me.BoardLoadTypeToolStripMenuItem, Me.PrefixToolStripMenuItem, Me.DescriptionToolStripMenuItem, Me.FullDescriptionContainsToolStripMenuItem, Me.LoadWattsToolStripMenuItem})
        Me.SelectSimilarToolStripMenuItem1.Name = "SelectSimilarToolStripMenuItem1"
        Me.SelectSimilarToolStripMenuItem1.Size = New System.Drawing.Size(228, 22)
        Me.SelectSimilarToolStripMenuItem1.Text = "Select Similar"
        '
        'ArcFlashStudyLocationToolStripMenuItem
        '
        Me.ArcFlashStudyLocationToolStripMenuItem.Name = "ArcFlashStudyLocationToolStripMenuItem"
        Me.ArcFlashStudyLocationToolStripMenuItem.Size = New System.Drawing.Size(212, 22)
        Me.ArcFlashStudyLocationToolStripMenuItem.Text = "Arc flash study location"
        Me.ArcFlashStudyLocationToolStripMenuItem.Visible = False
        '
        'ArcFlashCategoryToolStripMenuItem
        '
        Me.ArcFlashCategoryToolStripMenuItem.Name = "ArcFlashCategoryToolStripMenuItem"
        Me.ArcFlashCategoryToolStripMenuItem.Size = New System.Drawing.Size(212, 22)
        Me.ArcFlashCategoryToolStripMenuItem.Text = "Arc flash category"
        Me.ArcFlashCategoryToolStripMenuItem.Visible = False
        '
        'EquipmentRating100AToolStripMenuItem
        '
        Me.EquipmentRating100AToolStripMenuItem.Name = "EquipmentRating100AToolStripMenuItem"
        Me.EquipmentRating100AToolStripMenuItem.Size = New System.Drawing.Size(212, 22)
        Me.EquipmentRating100AToolStripMenuItem.Text = "Equipment rating < 100A"
        '
        'EquipmentRating100AToolStripMenuItem1
        '
        Me.EquipmentRating100AToolStripMenuItem1.Name = "EquipmentRating100AToolStripMenuItem1"
        Me.EquipmentRating100AToolStripMenuItem1.Size = New System.Drawing.Size(212, 22)
        Me.EquipmentRating100AToolStripMenuItem1.Text = "Equipment rating ≥ 100A"
        '
        'ToolStripSeparatorArcFlashSelectSimilar
        '
        Me.ToolStripSeparatorArcFlashSelectSimilar.Name = "ToolStripSeparatorArcFlashSelectSimilar"
        Me.ToolStripSeparatorArcFlashSelectSimilar.Size = New System.Drawing.Size(209, 6)
        Me.ToolStripSeparatorArcFlashSelectSimilar.Visible = False
        '
        'KindToolStripMenuItem
        '
        Me.KindToolStripMenuItem.Name = "KindToolStripMenuItem"
        Me.KindToolStripMenuItem.Size = New System.Drawing.Size(212, 22)
        Me.KindToolStripMenuItem.Text = "Circuit Kind"
        '
        'CableTypeToolStripMenuItem
        '
        Me.CableTypeToolStripMenuItem.Name = "CableTypeToolStripMenuItem"
        Me.CableTypeToolStripMenuItem.Size = New System.Drawing.Size(212, 22)
        Me.CableTypeToolStripMenuItem.Text = "Cable Type"
        '
        'CableCoresToolStripMenuItem
        '
        Me.CableCoresToolStripMenuItem.Name = "CableCoresToolStripMenuItem"
        Me.CableCoresToolStripMenuItem.Size = New System.Drawing.Size(212, 22)
        Me.CableCoresToolStripMenuItem.Text = "Cable Cores"
        '
        'CableSizeToolStripMenuItem
        '
        Me.CableSizeToolStripMenuItem.Name = "CableSizeToolStripMenuItem"
        Me.CableSizeToolStripMenuItem.Size = New System.Drawing.Size(212, 22)
        Me.CableSizeToolStripMenuItem.Text = "Cable Size"
        '
        'CableCoresAndSizeToolStripMenuItem
        '
        Me.CableCoresAndSizeToolStripMenuItem.Name = "CableCoresAndSizeToolStripMenuItem"
        Me.CableCoresAndSizeToolStripMenuItem.Size = New System.Drawing.Size(212, 22)
        Me.CableCoresAndSizeToolStripMenuItem.Text = "Cable Cores and Size"
        '
        'InstallationMethodToolStripMenuItem
        '
        Me.InstallationMethodToolStripMenuItem.Name = "InstallationMethodToolStripMenuItem"
        Me.InstallationMethodToolStripMenuItem.Size = New System.Drawing.Size(212, 22)
        Me.InstallationMethodToolStripMenuItem.Text = "Installation Method"
        '
        'CPCInstallationToolStripMenuItem
        '
        Me.CPCInstallationToolStripMenuItem.Name = "CPCInstallationToolStripMenuItem"
        Me.CPCInstallationToolStripMenuItem.Size = New System.Drawing.Size(212, 22)
        Me.CPCInstallationToolStripMenuItem.Text = "CPC Installation"
        '
        'ProtectiveDeviceToolStripMenuItem
        '
        Me.ProtectiveDeviceToolStripMenuItem.Name = "ProtectiveDeviceToolStripMenuItem"
        Me.ProtectiveDeviceToolStripMenuItem.Size = New System.Drawing.Size(212, 22)
        Me.ProtectiveDeviceToolStripMenuItem.Text = "Protective Device"
        '
        'EquipmentTagToolStripMenuItem
        '
        Me.EquipmentTagToolStripMenuItem.Name = "EquipmentTagToolStripMenuItem"
        Me.EquipmentTagToolStripMenuItem.Size = New System.Drawing.Size(212, 22)
        Me.EquipmentTagToolStripMenuItem.Text = "Equipment type"
        '
        'BoardLoadTypeToolStripMenuItem
        '
        Me.BoardLoadTypeToolStripMenuItem.Name = "BoardLoadTypeToolStripMenuItem"
        Me.BoardLoadTypeToolStripMenuItem.Size = New System.Drawing.Size(212, 22)
        Me.BoardLoadTypeToolStripMenuItem.Text = "Board load type"
        '
        'PrefixToolStripMenuItem
        '
        Me.PrefixToolStripMenuItem.Name = "PrefixToolStripMenuItem"
        Me.PrefixToolStripMenuItem.Size = New System.Drawing.Size(212, 22)
        Me.PrefixToolStripMenuItem.Text = "Prefix"
        '
        'DescriptionToolStripMenuItem
        '
        Me.DescriptionToolStripMenuItem.Name = "DescriptionToolStripMenuItem"
        Me.DescriptionToolStripMenuItem.Size = New System.Drawing.Size(212, 22)
        Me.DescriptionToolStripMenuItem.Text = "Description"
        '
        'FullDescriptionContainsToolStripMenuItem
        '
        Me.FullDescriptionContainsToolStripMenuItem.Name = "FullDescriptionContainsToolStripMenuItem"
        Me.FullDescriptionContainsToolStripMenuItem.Size = New System.Drawing.Size(212, 22)
        Me.FullDescriptionContainsToolStripMenuItem.Text = "Full description contains..."
        '
        'LoadWattsToolStripMenuItem
        '
        Me.LoadWattsToolStripMenuItem.Name = "LoadWattsToolStripMenuItem"
        Me.LoadWattsToolStripMenuItem.Size = New System.Drawing.Size(212, 22)
        Me.LoadWattsToolStripMenuItem.Text = "Load watts"
        '
        'SelectSimilarExtendedToolStripMenuItem
        '
        Me.SelectSimilarExtendedToolStripMenuItem.Name = "SelectSimilarExtendedToolStripMenuItem"
        Me.SelectSimilarExtendedToolStripMenuItem.Size = New System.Drawing.Size(228, 22)
        Me.SelectSimilarExtendedToolStripMenuItem.Text = "Select Similar Extended..."
        '
        'SelectFromSchematicToolStripMenuItem
        '
        Me.SelectFromSchematicToolStripMenuItem.Name = "SelectFromSchematicToolStripMenuItem"
        Me.SelectFromSchematicToolStripMenuItem.Size = New System.Drawing.Size(228, 22)
        Me.SelectFromSchematicToolStripMenuItem.Text = "Select from Schematic"
        '
        'SelectAllToolStripMenuItem
        '
        Me.SelectAllToolStripMenuItem.Name = "SelectAllToolStripMenuItem"
        Me.SelectAllToolStripMenuItem.Size = New System.Drawing.Size(228, 22)
        Me.SelectAllToolStripMenuItem.Text = "Select All"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(225, 6)
        '
        'EditToolStripMenuItem
        '
        Me.EditToolStripMenuItem.Name = "EditToolStripMenuItem"
        Me.EditToolStripMenuItem.Size = New System.Drawing.Size(228, 22)
        Me.EditToolStripMenuItem.Text = "Edit circuit..."
        '
        'SelectCircuitToolStripMenuItem
        '
        Me.SelectCircuitToolStripMenuItem.Name = "SelectCircuitToolStripMenuItem"
        Me.SelectCircuitToolStripMenuItem.Size = New System.Drawing.Size(228, 22)
        Me.SelectCircuitToolStripMenuItem.Text = "Select circuit"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(225, 6)
        '
        'ScrollToSelectionToolStripMenuItem
        '
        Me.ScrollToSelectionToolStripMenuItem.Name = "ScrollToSelectionToolStripMenuItem"
        Me.ScrollToSelectionToolStripMenuItem.Size = New System.Drawing.Size(228, 22)
        Me.ScrollToSelectionToolStripMenuItem.Text = "Scroll to selection"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(225, 6)
        '
        'ClearSelectionsToolStripMenuItem
        '
        Me.ClearSelectionsToolStripMenuItem.Name = "ClearSelectionsToolStripMenuItem"
        Me.ClearSelectionsToolStripMenuItem.Size = New System.Drawing.Size(228, 22)
        Me.ClearSelectionsToolStripMenuItem.Text = "Clear selection"
        '
        'CircuitDetailsDataGrids
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.TabControlDetails)
        Me.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Name = "CircuitDetailsDataGrids"
        Me.Size = New System.Drawing.Size(913, 368)
        Me.TabControlDetails.ResumeLayout(False)
        Me.TabPageArcFlash.ResumeLayout(False)
        Me.ToolStripContainerArcFlash.ContentPanel.ResumeLayout(False)
        Me.ToolStripContainerArcFlash.TopToolStripPanel.ResumeLayout(False)
        Me.ToolStripContainerArcFlash.TopToolStripPanel.PerformLayout()
        Me.ToolStripContainerArcFlash.ResumeLayout(False)
        Me.ToolStripContainerArcFlash.PerformLayout()
        CType(Me.DataGridViewArcFlash, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
