<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FTImport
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FTImport))
        Me.TreeView1 = New System.Windows.Forms.TreeView()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.ToolStripContainer1 = New System.Windows.Forms.ToolStripContainer()
        Me.ToolStrip2 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripComboBox1 = New System.Windows.Forms.ToolStripComboBox()
        Me.TextFind = New System.Windows.Forms.ToolStripTextBox()
        Me.ToolStripButtonNext = New System.Windows.Forms.ToolStripButton()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripSplitButtonDatabaseActions = New System.Windows.Forms.ToolStripSplitButton()
        Me.ImportClientsAddressesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportCompaniesEngineersToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportTestInstrumentsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripDropDownButton1 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.InsertSelectedCertificateToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.InsertSelectedCertificateWithDBsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.InsertSelectedDBToTheActiveCertificateToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButtonInsertDBSchematic = New System.Windows.Forms.ToolStripButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ComboBoxClients = New System.Windows.Forms.ComboBox()
        Me.TextBoxFTExport = New ElectricalOMCommon.TextBoxEx()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.ToolStripContainer1.BottomToolStripPanel.SuspendLayout()
        Me.ToolStripContainer1.ContentPanel.SuspendLayout()
        Me.ToolStripContainer1.TopToolStripPanel.SuspendLayout()
        Me.ToolStripContainer1.SuspendLayout()
        Me.ToolStrip2.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TreeView1
        '
        Me.TreeView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TreeView1.HideSelection = False
        Me.TreeView1.HotTracking = True
        Me.TreeView1.Location = New System.Drawing.Point(0, 0)
        Me.TreeView1.Name = "TreeView1"
        Me.TreeView1.Size = New System.Drawing.Size(527, 368)
        Me.TreeView1.TabIndex = 0
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(529, 67)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox1.TabIndex = 2
        Me.PictureBox1.TabStop = False
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SplitContainer1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 147)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.ToolStripContainer1)
        Me.SplitContainer1.Panel2Collapsed = True
        Me.SplitContainer1.Size = New System.Drawing.Size(529, 420)
        Me.SplitContainer1.SplitterDistance = 454
        Me.SplitContainer1.TabIndex = 4
        '
        'ToolStripContainer1
        '
        '
        'ToolStripContainer1.BottomToolStripPanel
        '
        Me.ToolStripContainer1.BottomToolStripPanel.Controls.Add(Me.ToolStrip2)
        '
        'ToolStripContainer1.ContentPanel
        '
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.TreeView1)
        Me.ToolStripContainer1.ContentPanel.Size = New System.Drawing.Size(527, 368)
        Me.ToolStripContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ToolStripContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStripContainer1.Name = "ToolStripContainer1"
        Me.ToolStripContainer1.Size = New System.Drawing.Size(527, 418)
        Me.ToolStripContainer1.TabIndex = 1
        Me.ToolStripContainer1.Text = "ToolStripContainer1"
        '
        'ToolStripContainer1.TopToolStripPanel
        '
        Me.ToolStripContainer1.TopToolStripPanel.Controls.Add(Me.ToolStrip1)
        '
        'ToolStrip2
        '
        Me.ToolStrip2.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStrip2.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabel1, Me.ToolStripComboBox1, Me.TextFind, Me.ToolStripButtonNext})
        Me.ToolStrip2.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.Flow
        Me.ToolStrip2.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip2.Name = "ToolStrip2"
        Me.ToolStrip2.Size = New System.Drawing.Size(527, 23)
        Me.ToolStrip2.Stretch = True
        Me.ToolStrip2.TabIndex = 1
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.AutoSize = False
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(42, 15)
        Me.ToolStripLabel1.Text = "Search"
        '
        'ToolStripComboBox1
        '
        Me.ToolStripComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ToolStripComboBox1.Items.AddRange(New Object() {"Job ID", "Inst. Telephone", "Inst. Post Code", "Year of Certificate"})
        Me.ToolStripComboBox1.Name = "ToolStripComboBox1"
        Me.ToolStripComboBox1.Size = New System.Drawing.Size(160, 23)
        '
        'TextFind
        '
        Me.TextFind.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.TextFind.Name = "TextFind"
        Me.TextFind.Size = New System.Drawing.Size(200, 23)
        '
        'ToolStripButtonNext
        '
        Me.ToolStripButtonNext.BackColor = System.Drawing.SystemColors.ControlLight
        Me.ToolStripButtonNext.Image = My.Resources.Resources.Zoom_icon_small
        Me.ToolStripButtonNext.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonNext.Name = "ToolStripButtonNext"
        Me.ToolStripButtonNext.Size = New System.Drawing.Size(50, 20)
        Me.ToolStripButtonNext.Text = "Find"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSplitButtonDatabaseActions, Me.ToolStripSeparator1, Me.ToolStripDropDownButton1, Me.ToolStripSeparator3, Me.ToolStripButtonInsertDBSchematic})
        Me.ToolStrip1.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.Flow
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(527, 27)
        Me.ToolStrip1.Stretch = True
        Me.ToolStrip1.TabIndex = 0
        '
        'ToolStripSplitButtonDatabaseActions
        '
        Me.ToolStripSplitButtonDatabaseActions.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ImportClientsAddressesToolStripMenuItem, Me.ImportCompaniesEngineersToolStripMenuItem, Me.ImportTestInstrumentsToolStripMenuItem})
        Me.ToolStripSplitButtonDatabaseActions.Image = CType(resources.GetObject("ToolStripSplitButtonDatabaseActions.Image"), System.Drawing.Image)
        Me.ToolStripSplitButtonDatabaseActions.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripSplitButtonDatabaseActions.Name = "ToolStripSplitButtonDatabaseActions"
        Me.ToolStripSplitButtonDatabaseActions.Size = New System.Drawing.Size(128, 20)
        Me.ToolStripSplitButtonDatabaseActions.Text = "Database actions"
        '
        'ImportClientsAddressesToolStripMenuItem
        '
        Me.ImportClientsAddressesToolStripMenuItem.Name = "ImportClientsAddressesToolStripMenuItem"
        Me.ImportClientsAddressesToolStripMenuItem.Size = New System.Drawing.Size(229, 22)
        Me.ImportClientsAddressesToolStripMenuItem.Text = "Import Clients/Addresses"
        '
        'ImportCompaniesEngineersToolStripMenuItem
        '
        Me.ImportCompaniesEngineersToolStripMenuItem.Name = "ImportCompaniesEngineersToolStripMenuItem"
        Me.ImportCompaniesEngineersToolStripMenuItem.Size = New System.Drawing.Size(229, 22)
        Me.ImportCompaniesEngineersToolStripMenuItem.Text = "Import Companies/Engineers"
        '
        'ImportTestInstrumentsToolStripMenuItem
        '
        Me.ImportTestInstrumentsToolStripMenuItem.Name = "ImportTestInstrumentsToolStripMenuItem"
        Me.ImportTestInstrumentsToolStripMenuItem.Size = New System.Drawing.Size(229, 22)
        Me.ImportTestInstrumentsToolStripMenuItem.Text = "Import Testing Instruments"
        Me.ImportTestInstrumentsToolStripMenuItem.Visible = False
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 23)
        '
        'ToolStripDropDownButton1
        '
        Me.ToolStripDropDownButton1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.InsertSelectedCertificateToolStripMenuItem, Me.InsertSelectedCertificateWithDBsToolStripMenuItem, Me.ToolStripSeparator4, Me.InsertSelectedDBToTheActiveCertificateToolStripMenuItem})
        Me.ToolStripDropDownButton1.Image = My.Resources.Resources.new_small
        Me.ToolStripDropDownButton1.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripDropDownButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripDropDownButton1.Name = "ToolStripDropDownButton1"
        Me.ToolStripDropDownButton1.Size = New System.Drawing.Size(135, 24)
        Me.ToolStripDropDownButton1.Text = "Certificate actions"
        '
        'InsertSelectedCertificateToolStripMenuItem
        '
        Me.InsertSelectedCertificateToolStripMenuItem.Name = "InsertSelectedCertificateToolStripMenuItem"
        Me.InsertSelectedCertificateToolStripMenuItem.Size = New System.Drawing.Size(296, 22)
        Me.InsertSelectedCertificateToolStripMenuItem.Text = "Insert selected certificate"
        '
        'InsertSelectedCertificateWithDBsToolStripMenuItem
        '
        Me.InsertSelectedCertificateWithDBsToolStripMenuItem.Name = "InsertSelectedCertificateWithDBsToolStripMenuItem"
        Me.InsertSelectedCertificateWithDBsToolStripMenuItem.Size = New System.Drawing.Size(296, 22)
        Me.InsertSelectedCertificateWithDBsToolStripMenuItem.Text = "Insert selected certificate with DBs"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(293, 6)
        '
        'InsertSelectedDBToTheActiveCertificateToolStripMenuItem
        '
        Me.InsertSelectedDBToTheActiveCertificateToolStripMenuItem.Image = CType(resources.GetObject("InsertSelectedDBToTheActiveCertificateToolStripMenuItem.Image"), System.Drawing.Image)
        Me.InsertSelectedDBToTheActiveCertificateToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.InsertSelectedDBToTheActiveCertificateToolStripMenuItem.Name = "InsertSelectedDBToTheActiveCertificateToolStripMenuItem"
        Me.InsertSelectedDBToTheActiveCertificateToolStripMenuItem.Size = New System.Drawing.Size(296, 22)
        Me.InsertSelectedDBToTheActiveCertificateToolStripMenuItem.Text = "Insert selected DB to the active certificate"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 23)
        '
        'ToolStripButtonInsertDBSchematic
        '
        Me.ToolStripButtonInsertDBSchematic.Image = My.Resources.Resources.schematic_24
        Me.ToolStripButtonInsertDBSchematic.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonInsertDBSchematic.Name = "ToolStripButtonInsertDBSchematic"
        Me.ToolStripButtonInsertDBSchematic.Size = New System.Drawing.Size(138, 20)
        Me.ToolStripButtonInsertDBSchematic.Text = "Add DB to schematic"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 82)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(55, 13)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Import file:"
        '
        'Button1
        '
        Me.Button1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button1.Location = New System.Drawing.Point(452, 77)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(71, 23)
        Me.Button1.TabIndex = 7
        Me.Button1.Text = "Browse..."
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 119)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(33, 13)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "Client"
        '
        'ComboBoxClients
        '
        Me.ComboBoxClients.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.ComboBoxClients.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.ComboBoxClients.FormattingEnabled = True
        Me.ComboBoxClients.Location = New System.Drawing.Point(68, 116)
        Me.ComboBoxClients.Name = "ComboBoxClients"
        Me.ComboBoxClients.Size = New System.Drawing.Size(378, 21)
        Me.ComboBoxClients.TabIndex = 9
        '
        'TextBoxFTExport
        '
        Me.TextBoxFTExport.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBoxFTExport.Location = New System.Drawing.Point(68, 79)
        Me.TextBoxFTExport.Name = "TextBoxFTExport"
        Me.TextBoxFTExport.ReadOnly = True
        Me.TextBoxFTExport.Size = New System.Drawing.Size(378, 20)
        Me.TextBoxFTExport.TabIndex = 6
        '
        'FTImport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(528, 567)
        Me.Controls.Add(Me.ComboBoxClients)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.TextBoxFTExport)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.PictureBox1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(464, 557)
        Me.Name = "FTImport"
        Me.Text = "FastTest Import  (Beta)"
        Me.TopMost = True
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.ToolStripContainer1.BottomToolStripPanel.ResumeLayout(False)
        Me.ToolStripContainer1.BottomToolStripPanel.PerformLayout()
        Me.ToolStripContainer1.ContentPanel.ResumeLayout(False)
        Me.ToolStripContainer1.TopToolStripPanel.ResumeLayout(False)
        Me.ToolStripContainer1.TopToolStripPanel.PerformLayout()
        Me.ToolStripContainer1.ResumeLayout(False)
        Me.ToolStripContainer1.PerformLayout()
        Me.ToolStrip2.ResumeLayout(False)
        Me.ToolStrip2.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents TreeView1 As TreeView
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents SplitContainer1 As SplitContainer
    Friend WithEvents Label1 As Label
    Friend WithEvents TextBoxFTExport As ElectricalOMCommon.TextBoxEx
    Friend WithEvents Button1 As Button
    Friend WithEvents ToolStripContainer1 As ToolStripContainer
    Friend WithEvents ToolStrip1 As ToolStrip
    Friend WithEvents ToolStripSeparator3 As ToolStripSeparator
    Friend WithEvents ToolStripButtonInsertDBSchematic As ToolStripButton
    Friend WithEvents ToolStrip2 As ToolStrip
    Friend WithEvents TextFind As ToolStripTextBox
    Friend WithEvents ToolStripComboBox1 As ToolStripComboBox
    Friend WithEvents ToolStripButtonNext As ToolStripButton
    Friend WithEvents ToolStripLabel1 As ToolStripLabel
    Friend WithEvents ToolStripDropDownButton1 As ToolStripDropDownButton
    Friend WithEvents InsertSelectedCertificateToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents InsertSelectedCertificateWithDBsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As ToolStripSeparator
    Friend WithEvents InsertSelectedDBToTheActiveCertificateToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Label2 As Label
    Friend WithEvents ComboBoxClients As ComboBox
    Friend WithEvents ToolStripSplitButtonDatabaseActions As ToolStripSplitButton
    Friend WithEvents ImportClientsAddressesToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ImportCompaniesEngineersToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ImportTestInstrumentsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
End Class
