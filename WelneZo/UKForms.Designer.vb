Partial Class UKForms
    Inherits System.Windows.Forms.UserControl

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UKForms))
        Me.RepositoryItemColorEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemColorEdit()
        Me.RepositoryItemComboBox1 = New DevExpress.XtraEditors.Repository.RepositoryItemComboBox()
        Me.RepositoryItemDateEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemDateEdit()
        Me.GridControl1 = New DevExpress.XtraGrid.GridControl()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.LoadToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.DeleteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.ConvertToEICToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ConvertToLatestRegToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.SubmitTestResultsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EstimateLengthsFromSumbitedTestResultsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AddToRegistryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.coStatus = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RefNo = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.CertificateColor = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.CertificateDescription = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.CertificateType = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.CertificateDate = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colProjectID = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButtonCreate = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonLoad = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButtonClients = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButtonCompanies = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonEngineers = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButtonTestInstrumentDevices = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonDevicesToEngineers = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButtonSettings = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButtonConvertToLatestRegulation = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonConvert = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonCertificatesManager = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButtonSubmissions = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripContainer1 = New System.Windows.Forms.ToolStripContainer()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        CType(Me.RepositoryItemColorEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemComboBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemDateEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemDateEdit1.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.ToolStripContainer1.ContentPanel.SuspendLayout()
        Me.ToolStripContainer1.TopToolStripPanel.SuspendLayout()
        Me.ToolStripContainer1.SuspendLayout()
        Me.SuspendLayout()
        '
        'RepositoryItemColorEdit1
        '
        Me.RepositoryItemColorEdit1.AutoHeight = False
        Me.RepositoryItemColorEdit1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemColorEdit1.Name = "RepositoryItemColorEdit1"
        '
        'RepositoryItemComboBox1
        '
        Me.RepositoryItemComboBox1.AutoHeight = False
        Me.RepositoryItemComboBox1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemComboBox1.Items.AddRange(New Object() {"C1", "C2", "C3", "FI"})
        Me.RepositoryItemComboBox1.Name = "RepositoryItemComboBox1"
        '
        'RepositoryItemDateEdit1
        '
        Me.RepositoryItemDateEdit1.AutoHeight = False
        Me.RepositoryItemDateEdit1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemDateEdit1.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemDateEdit1.Name = "RepositoryItemDateEdit1"
        '
        'GridControl1
        '
        Me.GridControl1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.GridControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridControl1.Location = New System.Drawing.Point(0, 0)
        Me.GridControl1.MainView = Me.GridView1
        Me.GridControl1.Name = "GridControl1"
        Me.GridControl1.Size = New System.Drawing.Size(1053, 401)
        Me.GridControl1.TabIndex = 4
        Me.GridControl1.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView1})
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LoadToolStripMenuItem, Me.CopyToolStripMenuItem, Me.ToolStripSeparator2, Me.DeleteToolStripMenuItem, Me.ToolStripSeparator7, Me.ConvertToEICToolStripMenuItem, Me.ConvertToLatestRegToolStripMenuItem, Me.ToolStripSeparator8, Me.SubmitTestResultsToolStripMenuItem, Me.EstimateLengthsFromSumbitedTestResultsToolStripMenuItem, Me.PrintToolStripMenuItem, Me.ToolStripSeparator10, Me.AddToRegistryToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(303, 248)
        '
        'LoadToolStripMenuItem
        '
        Me.LoadToolStripMenuItem.Image = CType(resources.GetObject("LoadToolStripMenuItem.Image"), System.Drawing.Image)
        Me.LoadToolStripMenuItem.Name = "LoadToolStripMenuItem"
        Me.LoadToolStripMenuItem.Size = New System.Drawing.Size(302, 22)
        Me.LoadToolStripMenuItem.Text = "Load"
        '
        'CopyToolStripMenuItem
        '
        Me.CopyToolStripMenuItem.Name = "CopyToolStripMenuItem"
        Me.CopyToolStripMenuItem.Size = New System.Drawing.Size(302, 22)
        Me.CopyToolStripMenuItem.Text = "Copy"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(299, 6)
        '
        'DeleteToolStripMenuItem
        '
        Me.DeleteToolStripMenuItem.Image = CType(resources.GetObject("DeleteToolStripMenuItem.Image"), System.Drawing.Image)
        Me.DeleteToolStripMenuItem.Name = "DeleteToolStripMenuItem"
        Me.DeleteToolStripMenuItem.Size = New System.Drawing.Size(302, 22)
        Me.DeleteToolStripMenuItem.Text = "Delete"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(299, 6)
        '
        'ConvertToEICToolStripMenuItem
        '
        Me.ConvertToEICToolStripMenuItem.Name = "ConvertToEICToolStripMenuItem"
        Me.ConvertToEICToolStripMenuItem.Size = New System.Drawing.Size(302, 22)
        Me.ConvertToEICToolStripMenuItem.Text = "Convert a Copy"
        '
        'ConvertToLatestRegToolStripMenuItem
        '
        Me.ConvertToLatestRegToolStripMenuItem.Name = "ConvertToLatestRegToolStripMenuItem"
        Me.ConvertToLatestRegToolStripMenuItem.Size = New System.Drawing.Size(302, 22)
        Me.ConvertToLatestRegToolStripMenuItem.Text = "Convert to Latest Reg"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(299, 6)
        '
        'SubmitTestResultsToolStripMenuItem
        '
        Me.SubmitTestResultsToolStripMenuItem.Name = "SubmitTestResultsToolStripMenuItem"
        Me.SubmitTestResultsToolStripMenuItem.Size = New System.Drawing.Size(302, 22)
        Me.SubmitTestResultsToolStripMenuItem.Text = "Submit test results"
        '
        'EstimateLengthsFromSumbitedTestResultsToolStripMenuItem
        '
        Me.EstimateLengthsFromSumbitedTestResultsToolStripMenuItem.Name = "EstimateLengthsFromSumbitedTestResultsToolStripMenuItem"
        Me.EstimateLengthsFromSumbitedTestResultsToolStripMenuItem.Size = New System.Drawing.Size(302, 22)
        Me.EstimateLengthsFromSumbitedTestResultsToolStripMenuItem.Text = "Estimate lengths from submited test results"
        '
        'PrintToolStripMenuItem
        '
        Me.PrintToolStripMenuItem.Name = "PrintToolStripMenuItem"
        Me.PrintToolStripMenuItem.Size = New System.Drawing.Size(302, 22)
        Me.PrintToolStripMenuItem.Text = "Api Print"
        Me.PrintToolStripMenuItem.Visible = False
        '
        'AddToRegistryToolStripMenuItem
        '
        Me.AddToRegistryToolStripMenuItem.Name = "AddToRegistryToolStripMenuItem"
        Me.AddToRegistryToolStripMenuItem.Size = New System.Drawing.Size(302, 22)
        Me.AddToRegistryToolStripMenuItem.Text = "Add to registry"
        '
        'GridView1
        '
        Me.GridView1.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.coStatus, Me.RefNo, Me.CertificateColor, Me.CertificateDescription, Me.CertificateType, Me.CertificateDate, Me.colProjectID})
        Me.GridView1.GridControl = Me.GridControl1
        Me.GridView1.Name = "GridView1"
        Me.GridView1.OptionsMenu.EnableColumnMenu = False
        Me.GridView1.OptionsView.ShowFilterPanelMode = DevExpress.XtraGrid.Views.Base.ShowFilterPanelMode.Never
        Me.GridView1.OptionsView.ShowGroupPanel = False
        '
        'coStatus
        '
        Me.coStatus.Caption = "Status"
        Me.coStatus.FieldName = "Status"
        Me.coStatus.Name = "coStatus"
        Me.coStatus.OptionsColumn.AllowEdit = False
        Me.coStatus.OptionsColumn.FixedWidth = True
        Me.coStatus.OptionsColumn.ReadOnly = True
        Me.coStatus.Visible = True
        Me.coStatus.VisibleIndex = 0
        Me.coStatus.Width = 141
        '
        'RefNo
        '
        Me.RefNo.Caption = "Reference No."
        Me.RefNo.Name = "RefNo"
        Me.RefNo.OptionsColumn.AllowMove = False
        Me.RefNo.OptionsColumn.AllowShowHide = False
        Me.RefNo.OptionsColumn.AllowSize = False
        Me.RefNo.OptionsColumn.FixedWidth = True
        Me.RefNo.Visible = True
        Me.RefNo.VisibleIndex = 3
        Me.RefNo.Width = 188
        '
        'CertificateColor
        '
        Me.CertificateColor.Caption = "Colour"
        Me.CertificateColor.ColumnEdit = Me.RepositoryItemColorEdit1
        Me.CertificateColor.Name = "CertificateColor"
        Me.CertificateColor.Visible = True
        Me.CertificateColor.VisibleIndex = 5
        Me.CertificateColor.Width = 44
        '
        'CertificateDescription
        '
        Me.CertificateDescription.Caption = "Description"
        Me.CertificateDescription.Name = "CertificateDescription"
        Me.CertificateDescription.Visible = True
        Me.CertificateDescription.VisibleIndex = 6
        Me.CertificateDescription.Width = 194
        '
        'CertificateType
        '
        Me.CertificateType.Caption = "Certificate Type"
        Me.CertificateType.ColumnEdit = Me.RepositoryItemComboBox1
        Me.CertificateType.FieldName = "GridColumn3"
        Me.CertificateType.Name = "CertificateType"
        Me.CertificateType.OptionsColumn.AllowEdit = False
        Me.CertificateType.OptionsColumn.AllowMove = False
        Me.CertificateType.OptionsColumn.AllowShowHide = False
        Me.CertificateType.OptionsColumn.AllowSize = False
        Me.CertificateType.OptionsColumn.FixedWidth = True
        Me.CertificateType.Visible = True
        Me.CertificateType.VisibleIndex = 1
        Me.CertificateType.Width = 480
        '
        'CertificateDate
        '
        Me.CertificateDate.Caption = "Date"
        Me.CertificateDate.ColumnEdit = Me.RepositoryItemDateEdit1
        Me.CertificateDate.Name = "CertificateDate"
        Me.CertificateDate.Visible = True
        Me.CertificateDate.VisibleIndex = 4
        Me.CertificateDate.Width = 80
        '
        'colProjectID
        '
        Me.colProjectID.Caption = "Project ID"
        Me.colProjectID.FieldName = "ProjectID"
        Me.colProjectID.Name = "colProjectID"
        Me.colProjectID.Visible = True
        Me.colProjectID.VisibleIndex = 2
        Me.colProjectID.Width = 88
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButtonCreate, Me.ToolStripButtonLoad, Me.ToolStripSeparator4, Me.ToolStripButtonClients, Me.ToolStripSeparator5, Me.ToolStripButtonCompanies, Me.ToolStripButtonEngineers, Me.ToolStripSeparator6, Me.ToolStripButtonTestInstrumentDevices, Me.ToolStripButtonDevicesToEngineers, Me.ToolStripSeparator1, Me.ToolStripButtonSettings, Me.ToolStripSeparator3, Me.ToolStripButtonConvertToLatestRegulation, Me.ToolStripButtonConvert, Me.ToolStripButtonCertificatesManager, Me.ToolStripSeparator9, Me.ToolStripButtonSubmissions})
        Me.ToolStrip1.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.Flow
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(1053, 100)
        Me.ToolStrip1.Stretch = True
        Me.ToolStrip1.TabIndex = 5
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripButtonCreate
        '
        Me.ToolStripButtonCreate.Image = CType(resources.GetObject("ToolStripButtonCreate.Image"), System.Drawing.Image)
        Me.ToolStripButtonCreate.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButtonCreate.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonCreate.Name = "ToolStripButtonCreate"
        Me.ToolStripButtonCreate.Size = New System.Drawing.Size(125, 43)
        Me.ToolStripButtonCreate.Text = "Create new certificate"
        Me.ToolStripButtonCreate.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        '
        'ToolStripButtonLoad
        '
        Me.ToolStripButtonLoad.Image = CType(resources.GetObject("ToolStripButtonLoad.Image"), System.Drawing.Image)
        Me.ToolStripButtonLoad.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButtonLoad.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonLoad.Name = "ToolStripButtonLoad"
        Me.ToolStripButtonLoad.Size = New System.Drawing.Size(138, 43)
        Me.ToolStripButtonLoad.Text = "Load selected certificate"
        Me.ToolStripButtonLoad.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 23)
        '
        'ToolStripButtonClients
        '
        Me.ToolStripButtonClients.Image = CType(resources.GetObject("ToolStripButtonClients.Image"), System.Drawing.Image)
        Me.ToolStripButtonClients.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButtonClients.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonClients.Name = "ToolStripButtonClients"
        Me.ToolStripButtonClients.Size = New System.Drawing.Size(121, 51)
        Me.ToolStripButtonClients.Text = "Clients / Installations"
        Me.ToolStripButtonClients.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 23)
        '
        'ToolStripButtonCompanies
        '
        Me.ToolStripButtonCompanies.Image = CType(resources.GetObject("ToolStripButtonCompanies.Image"), System.Drawing.Image)
        Me.ToolStripButtonCompanies.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButtonCompanies.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonCompanies.Name = "ToolStripButtonCompanies"
        Me.ToolStripButtonCompanies.Size = New System.Drawing.Size(133, 39)
        Me.ToolStripButtonCompanies.Text = "Companies / Engineers"
        Me.ToolStripButtonCompanies.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        '
        'ToolStripButtonEngineers
        '
        Me.ToolStripButtonEngineers.Image = CType(resources.GetObject("ToolStripButtonEngineers.Image"), System.Drawing.Image)
        Me.ToolStripButtonEngineers.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButtonEngineers.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonEngineers.Name = "ToolStripButtonEngineers"
        Me.ToolStripButtonEngineers.Size = New System.Drawing.Size(62, 39)
        Me.ToolStripButtonEngineers.Text = "Engineers"
        Me.ToolStripButtonEngineers.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.ToolStripButtonEngineers.Visible = False
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(6, 23)
        '
        'ToolStripButtonTestInstrumentDevices
        '
        Me.ToolStripButtonTestInstrumentDevices.Image = CType(resources.GetObject("ToolStripButtonTestInstrumentDevices.Image"), System.Drawing.Image)
        Me.ToolStripButtonTestInstrumentDevices.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButtonTestInstrumentDevices.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonTestInstrumentDevices.Name = "ToolStripButtonTestInstrumentDevices"
        Me.ToolStripButtonTestInstrumentDevices.Size = New System.Drawing.Size(90, 40)
        Me.ToolStripButtonTestInstrumentDevices.Text = "Testing devices"
        Me.ToolStripButtonTestInstrumentDevices.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        '
        'ToolStripButtonDevicesToEngineers
        '
        Me.ToolStripButtonDevicesToEngineers.Image = CType(resources.GetObject("ToolStripButtonDevicesToEngineers.Image"), System.Drawing.Image)
        Me.ToolStripButtonDevicesToEngineers.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButtonDevicesToEngineers.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonDevicesToEngineers.Name = "ToolStripButtonDevicesToEngineers"
        Me.ToolStripButtonDevicesToEngineers.Size = New System.Drawing.Size(157, 40)
        Me.ToolStripButtonDevicesToEngineers.Text = "Assign Devices to Engineers"
        Me.ToolStripButtonDevicesToEngineers.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 23)
        '
        'ToolStripButtonSettings
        '
        Me.ToolStripButtonSettings.Image = CType(resources.GetObject("ToolStripButtonSettings.Image"), System.Drawing.Image)
        Me.ToolStripButtonSettings.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButtonSettings.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonSettings.Name = "ToolStripButtonSettings"
        Me.ToolStripButtonSettings.Size = New System.Drawing.Size(53, 43)
        Me.ToolStripButtonSettings.Text = "Settings"
        Me.ToolStripButtonSettings.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 23)
        '
        'ToolStripButtonConvertToLatestRegulation
        '
        Me.ToolStripButtonConvertToLatestRegulation.Image = CType(resources.GetObject("ToolStripButtonConvertToLatestRegulation.Image"), System.Drawing.Image)
        Me.ToolStripButtonConvertToLatestRegulation.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButtonConvertToLatestRegulation.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonConvertToLatestRegulation.Name = "ToolStripButtonConvertToLatestRegulation"
        Me.ToolStripButtonConvertToLatestRegulation.Size = New System.Drawing.Size(124, 42)
        Me.ToolStripButtonConvertToLatestRegulation.Text = "Convert to Latest Reg"
        Me.ToolStripButtonConvertToLatestRegulation.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.ToolStripButtonConvertToLatestRegulation.Visible = False
        '
        'ToolStripButtonConvert
        '
        Me.ToolStripButtonConvert.Image = CType(resources.GetObject("ToolStripButtonConvert.Image"), System.Drawing.Image)
        Me.ToolStripButtonConvert.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButtonConvert.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonConvert.Name = "ToolStripButtonConvert"
        Me.ToolStripButtonConvert.Size = New System.Drawing.Size(67, 42)
        Me.ToolStripButtonConvert.Text = "Convert to"
        Me.ToolStripButtonConvert.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.ToolStripButtonConvert.Visible = False
        '
        'ToolStripButtonCertificatesManager
        '
        Me.ToolStripButtonCertificatesManager.Image = CType(resources.GetObject("ToolStripButtonCertificatesManager.Image"), System.Drawing.Image)
        Me.ToolStripButtonCertificatesManager.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButtonCertificatesManager.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonCertificatesManager.Name = "ToolStripButtonCertificatesManager"
        Me.ToolStripButtonCertificatesManager.Size = New System.Drawing.Size(112, 43)
        Me.ToolStripButtonCertificatesManager.Text = "Certificates registry"
        Me.ToolStripButtonCertificatesManager.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(6, 23)
        '
        'ToolStripButtonSubmissions
        '
        Me.ToolStripButtonSubmissions.Image = CType(resources.GetObject("ToolStripButtonSubmissions.Image"), System.Drawing.Image)
        Me.ToolStripButtonSubmissions.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButtonSubmissions.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonSubmissions.Name = "ToolStripButtonSubmissions"
        Me.ToolStripButtonSubmissions.Size = New System.Drawing.Size(108, 43)
        Me.ToolStripButtonSubmissions.Text = "Email submissions"
        Me.ToolStripButtonSubmissions.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        '
        'ToolStripContainer1
        '
        '
        'ToolStripContainer1.ContentPanel
        '
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.GridControl1)
        Me.ToolStripContainer1.ContentPanel.Size = New System.Drawing.Size(1053, 401)
        Me.ToolStripContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ToolStripContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStripContainer1.Name = "ToolStripContainer1"
        Me.ToolStripContainer1.Size = New System.Drawing.Size(1053, 501)
        Me.ToolStripContainer1.TabIndex = 5
        Me.ToolStripContainer1.Text = "ToolStripContainer1"
        '
        'ToolStripContainer1.TopToolStripPanel
        '
        Me.ToolStripContainer1.TopToolStripPanel.Controls.Add(Me.ToolStrip1)
        '
        'Timer1
        '
        Me.Timer1.Interval = 5000
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(299, 6)
        '
        'UKForms
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.ToolStripContainer1)
        Me.Name = "UKForms"
        Me.Size = New System.Drawing.Size(1053, 501)
        CType(Me.RepositoryItemColorEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemComboBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemDateEdit1.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemDateEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ToolStripContainer1.ContentPanel.ResumeLayout(False)
        Me.ToolStripContainer1.TopToolStripPanel.ResumeLayout(False)
        Me.ToolStripContainer1.TopToolStripPanel.PerformLayout()
        Me.ToolStripContainer1.ResumeLayout(False)
        Me.ToolStripContainer1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
