Partial Class reportview
    Inherits System.Windows.Forms.UserControl

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(reportview))
        Me.ToolStripContainer1 = New System.Windows.Forms.ToolStripContainer()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.ToolStripContainer2 = New System.Windows.Forms.ToolStripContainer()
        Me.TreeView1 = New System.Windows.Forms.TreeView()
        Me.ToolStrip2 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.ComboReportTemplaces = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripButtonTemplates = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripReportTree = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButtonUp = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonDown = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButtonSelectAll = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton()
        Me.PdfViewer1 = New DevExpress.XtraPdfViewer.PdfViewer()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButtonGenerateReports = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButtonPrint = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButtonExportPDF = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButtonDoc = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonExportExcel = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSplitButton1 = New System.Windows.Forms.ToolStripSplitButton()
        Me.SwitchboardsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DistributionBoardsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SplitBoardsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.CableSchedulesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DistributionCableSchedulesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItemEquipmentTag = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.LoadDensitiesDetailsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LoadDensitiesFloorSummaryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.AfterDiversityMaximumDemandToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
        Me.TemplateFilesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButtonNotesForReport = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripContainer1.ContentPanel.SuspendLayout()
        Me.ToolStripContainer1.TopToolStripPanel.SuspendLayout()
        Me.ToolStripContainer1.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.ToolStripContainer2.ContentPanel.SuspendLayout()
        Me.ToolStripContainer2.TopToolStripPanel.SuspendLayout()
        Me.ToolStripContainer2.SuspendLayout()
        Me.ToolStrip2.SuspendLayout()
        Me.ToolStripReportTree.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStripContainer1
        '
        '
        'ToolStripContainer1.ContentPanel
        '
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.SplitContainer1)
        Me.ToolStripContainer1.ContentPanel.Size = New System.Drawing.Size(907, 350)
        Me.ToolStripContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ToolStripContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStripContainer1.Name = "ToolStripContainer1"
        Me.ToolStripContainer1.Size = New System.Drawing.Size(907, 405)
        Me.ToolStripContainer1.TabIndex = 1
        Me.ToolStripContainer1.Text = "ToolStripContainer1"
        '
        'ToolStripContainer1.TopToolStripPanel
        '
        Me.ToolStripContainer1.TopToolStripPanel.BackColor = System.Drawing.SystemColors.ControlLight
        Me.ToolStripContainer1.TopToolStripPanel.Controls.Add(Me.ToolStrip1)
        '
        'SplitContainer1
        '
        Me.SplitContainer1.BackColor = System.Drawing.SystemColors.ControlDark
        Me.SplitContainer1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.ToolStripContainer2)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.PdfViewer1)
        Me.SplitContainer1.Size = New System.Drawing.Size(907, 350)
        Me.SplitContainer1.SplitterDistance = 293
        Me.SplitContainer1.TabIndex = 0
        '
        'ToolStripContainer2
        '
        '
        'ToolStripContainer2.ContentPanel
        '
        Me.ToolStripContainer2.ContentPanel.Controls.Add(Me.TreeView1)
        Me.ToolStripContainer2.ContentPanel.Size = New System.Drawing.Size(291, 302)
        Me.ToolStripContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ToolStripContainer2.Location = New System.Drawing.Point(0, 0)
        Me.ToolStripContainer2.Name = "ToolStripContainer2"
        Me.ToolStripContainer2.Size = New System.Drawing.Size(291, 348)
        Me.ToolStripContainer2.TabIndex = 0
        Me.ToolStripContainer2.Text = "ToolStripContainer2"
        '
        'ToolStripContainer2.TopToolStripPanel
        '
        Me.ToolStripContainer2.TopToolStripPanel.Controls.Add(Me.ToolStrip2)
        Me.ToolStripContainer2.TopToolStripPanel.Controls.Add(Me.ToolStripReportTree)
        '
        'TreeView1
        '
        Me.TreeView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TreeView1.Location = New System.Drawing.Point(0, 0)
        Me.TreeView1.Name = "TreeView1"
        Me.TreeView1.Size = New System.Drawing.Size(291, 302)
        Me.TreeView1.TabIndex = 0
        '
        'ToolStrip2
        '
        Me.ToolStrip2.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStrip2.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabel1, Me.ComboReportTemplaces, Me.ToolStripButtonTemplates})
        Me.ToolStrip2.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.Flow
        Me.ToolStrip2.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip2.Name = "ToolStrip2"
        Me.ToolStrip2.Size = New System.Drawing.Size(291, 23)
        Me.ToolStrip2.Stretch = True
        Me.ToolStrip2.TabIndex = 1
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(55, 15)
        Me.ToolStripLabel1.Text = "Template"
        '
        'ComboReportTemplaces
        '
        Me.ComboReportTemplaces.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboReportTemplaces.Name = "ComboReportTemplaces"
        Me.ComboReportTemplaces.Size = New System.Drawing.Size(170, 23)
        '
        'ToolStripButtonTemplates
        '
        Me.ToolStripButtonTemplates.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonTemplates.Image = CType(resources.GetObject("ToolStripButtonTemplates.Image"), System.Drawing.Image)
        Me.ToolStripButtonTemplates.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonTemplates.Name = "ToolStripButtonTemplates"
        Me.ToolStripButtonTemplates.Size = New System.Drawing.Size(23, 20)
        Me.ToolStripButtonTemplates.Text = "Manage Templates..."
        '
        'ToolStripReportTree
        '
        Me.ToolStripReportTree.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStripReportTree.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStripReportTree.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButtonUp, Me.ToolStripButtonDown, Me.ToolStripSeparator6, Me.ToolStripButtonSelectAll, Me.ToolStripSeparator3, Me.ToolStripButton1, Me.ToolStripSeparator5, Me.ToolStripButton2})
        Me.ToolStripReportTree.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.Flow
        Me.ToolStripReportTree.Location = New System.Drawing.Point(0, 23)
        Me.ToolStripReportTree.Name = "ToolStripReportTree"
        Me.ToolStripReportTree.Size = New System.Drawing.Size(291, 23)
        Me.ToolStripReportTree.Stretch = True
        Me.ToolStripReportTree.TabIndex = 0
        '
        'ToolStripButtonUp
        '
        Me.ToolStripButtonUp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonUp.Image = CType(resources.GetObject("ToolStripButtonUp.Image"), System.Drawing.Image)
        Me.ToolStripButtonUp.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonUp.Name = "ToolStripButtonUp"
        Me.ToolStripButtonUp.Size = New System.Drawing.Size(23, 20)
        Me.ToolStripButtonUp.Text = "Move up"
        '
        'ToolStripButtonDown
        '
        Me.ToolStripButtonDown.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonDown.Image = CType(resources.GetObject("ToolStripButtonDown.Image"), System.Drawing.Image)
        Me.ToolStripButtonDown.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonDown.Name = "ToolStripButtonDown"
        Me.ToolStripButtonDown.Size = New System.Drawing.Size(23, 20)
        Me.ToolStripButtonDown.Text = "Move down"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(6, 23)
        '
        'ToolStripButtonSelectAll
        '
        Me.ToolStripButtonSelectAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButtonSelectAll.Image = CType(resources.GetObject("ToolStripButtonSelectAll.Image"), System.Drawing.Image)
        Me.ToolStripButtonSelectAll.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonSelectAll.Name = "ToolStripButtonSelectAll"
        Me.ToolStripButtonSelectAll.Size = New System.Drawing.Size(61, 19)
        Me.ToolStripButtonSelectAll.Text = "Check All"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 23)
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton1.Image = CType(resources.GetObject("ToolStripButton1.Image"), System.Drawing.Image)
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(74, 19)
        Me.ToolStripButton1.Text = "Uncheck All"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 23)
        '
        'ToolStripButton2
        '
        Me.ToolStripButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.ToolStripButton2.Size = New System.Drawing.Size(73, 19)
        Me.ToolStripButton2.Text = "Selections..."
        '
        'PdfViewer1
        '
        Me.PdfViewer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PdfViewer1.Location = New System.Drawing.Point(0, 0)
        Me.PdfViewer1.Name = "PdfViewer1"
        Me.PdfViewer1.NavigationPaneInitialVisibility = DevExpress.XtraPdfViewer.PdfNavigationPaneVisibility.Hidden
        Me.PdfViewer1.Size = New System.Drawing.Size(608, 348)
        Me.PdfViewer1.TabIndex = 0
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButtonGenerateReports, Me.ToolStripSeparator4, Me.ToolStripButtonPrint, Me.ToolStripSeparator1, Me.ToolStripButtonExportPDF, Me.ToolStripSeparator2, Me.ToolStripButtonDoc, Me.ToolStripButtonExportExcel, Me.ToolStripSeparator8, Me.ToolStripSplitButton1, Me.ToolStripSeparator13, Me.ToolStripButtonNotesForReport})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(907, 55)
        Me.ToolStrip1.Stretch = True
        Me.ToolStrip1.TabIndex = 0
        '
        'ToolStripButtonGenerateReports
        '
        Me.ToolStripButtonGenerateReports.Image = My.Resources.Resources.report_32
        Me.ToolStripButtonGenerateReports.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButtonGenerateReports.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonGenerateReports.Name = "ToolStripButtonGenerateReports"
        Me.ToolStripButtonGenerateReports.Size = New System.Drawing.Size(137, 52)
        Me.ToolStripButtonGenerateReports.Text = "Δημιουργεία αναφοράς"
        Me.ToolStripButtonGenerateReports.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 55)
        '
        'ToolStripButtonPrint
        '
        Me.ToolStripButtonPrint.Enabled = False
        Me.ToolStripButtonPrint.Image = CType(resources.GetObject("ToolStripButtonPrint.Image"), System.Drawing.Image)
        Me.ToolStripButtonPrint.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolStripButtonPrint.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButtonPrint.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonPrint.Name = "ToolStripButtonPrint"
        Me.ToolStripButtonPrint.Size = New System.Drawing.Size(69, 52)
        Me.ToolStripButtonPrint.Text = "Εκτύπωση"
        Me.ToolStripButtonPrint.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 55)
        '
        'ToolStripButtonExportPDF
        '
        Me.ToolStripButtonExportPDF.Enabled = False
        Me.ToolStripButtonExportPDF.Image = CType(resources.GetObject("ToolStripButtonExportPDF.Image"), System.Drawing.Image)
        Me.ToolStripButtonExportPDF.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButtonExportPDF.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonExportPDF.Name = "ToolStripButtonExportPDF"
        Me.ToolStripButtonExportPDF.Size = New System.Drawing.Size(95, 52)
        Me.ToolStripButtonExportPDF.Text = "Εξαγωγή σε Pdf"
        Me.ToolStripButtonExportPDF.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 55)
        '
        'ToolStripButtonDoc
        '
        Me.ToolStripButtonDoc.Image = CType(resources.GetObject("ToolStripButtonDoc.Image"), System.Drawing.Image)
        Me.ToolStripButtonDoc.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButtonDoc.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonDoc.Name = "ToolStripButtonDoc"
        Me.ToolStripButtonDoc.Size = New System.Drawing.Size(92, 52)
        Me.ToolStripButtonDoc.Text = "Εξαγωγή σε Rtf"
        Me.ToolStripButtonDoc.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripButtonExportExcel
        '
        Me.ToolStripButtonExportExcel.Image = CType(resources.GetObject("ToolStripButtonExportExcel.Image"), System.Drawing.Image)
        Me.ToolStripButtonExportExcel.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButtonExportExcel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonExportExcel.Name = "ToolStripButtonExportExcel"
        Me.ToolStripButtonExportExcel.Size = New System.Drawing.Size(104, 52)
        Me.ToolStripButtonExportExcel.Text = "Εξαγωγή σε Excel"
        Me.ToolStripButtonExportExcel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(6, 55)
        '
        'ToolStripSplitButton1
        '
        Me.ToolStripSplitButton1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SwitchboardsToolStripMenuItem, Me.DistributionBoardsToolStripMenuItem, Me.SplitBoardsToolStripMenuItem, Me.ToolStripSeparator9, Me.CableSchedulesToolStripMenuItem, Me.DistributionCableSchedulesToolStripMenuItem, Me.ToolStripSeparator12, Me.ToolStripMenuItemEquipmentTag, Me.ToolStripSeparator7, Me.LoadDensitiesDetailsToolStripMenuItem, Me.LoadDensitiesFloorSummaryToolStripMenuItem, Me.ToolStripSeparator10, Me.AfterDiversityMaximumDemandToolStripMenuItem, Me.ToolStripSeparator11, Me.TemplateFilesToolStripMenuItem})
        Me.ToolStripSplitButton1.Image = CType(resources.GetObject("ToolStripSplitButton1.Image"), System.Drawing.Image)
        Me.ToolStripSplitButton1.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripSplitButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripSplitButton1.Name = "ToolStripSplitButton1"
        Me.ToolStripSplitButton1.Size = New System.Drawing.Size(144, 52)
        Me.ToolStripSplitButton1.Text = "Report Excel Templates"
        Me.ToolStripSplitButton1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'SwitchboardsToolStripMenuItem
        '
        Me.SwitchboardsToolStripMenuItem.Name = "SwitchboardsToolStripMenuItem"
        Me.SwitchboardsToolStripMenuItem.Size = New System.Drawing.Size(254, 22)
        Me.SwitchboardsToolStripMenuItem.Text = "Switchboards"
        '
        'DistributionBoardsToolStripMenuItem
        '
        Me.DistributionBoardsToolStripMenuItem.Name = "DistributionBoardsToolStripMenuItem"
        Me.DistributionBoardsToolStripMenuItem.Size = New System.Drawing.Size(254, 22)
        Me.DistributionBoardsToolStripMenuItem.Text = "Distribution boards"
        '
        'SplitBoardsToolStripMenuItem
        '
        Me.SplitBoardsToolStripMenuItem.Name = "SplitBoardsToolStripMenuItem"
        Me.SplitBoardsToolStripMenuItem.Size = New System.Drawing.Size(254, 22)
        Me.SplitBoardsToolStripMenuItem.Text = "Split-Boards"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(251, 6)
        '
        'CableSchedulesToolStripMenuItem
        '
        Me.CableSchedulesToolStripMenuItem.Name = "CableSchedulesToolStripMenuItem"
        Me.CableSchedulesToolStripMenuItem.Size = New System.Drawing.Size(254, 22)
        Me.CableSchedulesToolStripMenuItem.Text = "Cable Schedules"
        '
        'DistributionCableSchedulesToolStripMenuItem
        '
        Me.DistributionCableSchedulesToolStripMenuItem.Name = "DistributionCableSchedulesToolStripMenuItem"
        Me.DistributionCableSchedulesToolStripMenuItem.Size = New System.Drawing.Size(254, 22)
        Me.DistributionCableSchedulesToolStripMenuItem.Text = "Distribution Cable Schedules"
        '
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        Me.ToolStripSeparator12.Size = New System.Drawing.Size(251, 6)
        '
        'ToolStripMenuItemEquipmentTag
        '
        Me.ToolStripMenuItemEquipmentTag.Name = "ToolStripMenuItemEquipmentTag"
        Me.ToolStripMenuItemEquipmentTag.Size = New System.Drawing.Size(254, 22)
        Me.ToolStripMenuItemEquipmentTag.Text = "Equipment Types"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(251, 6)
        '
        'LoadDensitiesDetailsToolStripMenuItem
        '
        Me.LoadDensitiesDetailsToolStripMenuItem.Name = "LoadDensitiesDetailsToolStripMenuItem"
        Me.LoadDensitiesDetailsToolStripMenuItem.Size = New System.Drawing.Size(254, 22)
        Me.LoadDensitiesDetailsToolStripMenuItem.Text = "Load Densities Details"
        '
        'LoadDensitiesFloorSummaryToolStripMenuItem
        '
        Me.LoadDensitiesFloorSummaryToolStripMenuItem.Name = "LoadDensitiesFloorSummaryToolStripMenuItem"
        Me.LoadDensitiesFloorSummaryToolStripMenuItem.Size = New System.Drawing.Size(254, 22)
        Me.LoadDensitiesFloorSummaryToolStripMenuItem.Text = "Load Densities Floor Summary "
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(251, 6)
        '
        'AfterDiversityMaximumDemandToolStripMenuItem
        '
        Me.AfterDiversityMaximumDemandToolStripMenuItem.Name = "AfterDiversityMaximumDemandToolStripMenuItem"
        Me.AfterDiversityMaximumDemandToolStripMenuItem.Size = New System.Drawing.Size(254, 22)
        Me.AfterDiversityMaximumDemandToolStripMenuItem.Text = "After Diversity Maximum Demand"
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.ToolStripSeparator11.Size = New System.Drawing.Size(251, 6)
        '
        'TemplateFilesToolStripMenuItem
        '
        Me.TemplateFilesToolStripMenuItem.Name = "TemplateFilesToolStripMenuItem"
        Me.TemplateFilesToolStripMenuItem.Size = New System.Drawing.Size(254, 22)
        Me.TemplateFilesToolStripMenuItem.Text = "Template files..."
        '
        'ToolStripSeparator13
        '
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        Me.ToolStripSeparator13.Size = New System.Drawing.Size(6, 55)
        '
        'ToolStripButtonNotesForReport
        '
        Me.ToolStripButtonNotesForReport.Image = CType(resources.GetObject("ToolStripButtonNotesForReport.Image"), System.Drawing.Image)
        Me.ToolStripButtonNotesForReport.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButtonNotesForReport.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonNotesForReport.Name = "ToolStripButtonNotesForReport"
        Me.ToolStripButtonNotesForReport.Size = New System.Drawing.Size(123, 52)
        Me.ToolStripButtonNotesForReport.Text = "Extra Documentation"
        Me.ToolStripButtonNotesForReport.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'reportview
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.Controls.Add(Me.ToolStripContainer1)
        Me.Name = "reportview"
        Me.Size = New System.Drawing.Size(907, 405)
        Me.ToolStripContainer1.ContentPanel.ResumeLayout(False)
        Me.ToolStripContainer1.TopToolStripPanel.ResumeLayout(False)
        Me.ToolStripContainer1.TopToolStripPanel.PerformLayout()
        Me.ToolStripContainer1.ResumeLayout(False)
        Me.ToolStripContainer1.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.ToolStripContainer2.ContentPanel.ResumeLayout(False)
        Me.ToolStripContainer2.TopToolStripPanel.ResumeLayout(False)
        Me.ToolStripContainer2.TopToolStripPanel.PerformLayout()
        Me.ToolStripContainer2.ResumeLayout(False)
        Me.ToolStripContainer2.PerformLayout()
        Me.ToolStrip2.ResumeLayout(False)
        Me.ToolStrip2.PerformLayout()
        Me.ToolStripReportTree.ResumeLayout(False)
        Me.ToolStripReportTree.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
