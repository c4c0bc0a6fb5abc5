<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AlertNodes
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AlertNodes))
        ListBox1 = New ListBox()
        TableLayoutPanel1 = New TableLayoutPanel()
        GroupBox1 = New GroupBox()
        GroupBox2 = New GroupBox()
        DataGridView1 = New DataGridView()
        ToolStrip1 = New ToolStrip()
        tsbPrint = New ToolStripButton()
        tsbExport = New ToolStripButton()
        ToolStripSeparator1 = New ToolStripSeparator()
        tsbDelete = New ToolStripButton()
        Panel1 = New Panel()
        nudTruncate = New NumericUpDown()
        btnApply = New Button()
        cbxTruncate = New ComboBox()
        lblTruncate = New Label()
        colDate = New DataGridViewTextBoxColumn()
        colDevice = New DataGridViewTextBoxColumn()
        colInfo = New DataGridViewTextBoxColumn()
        colNode = New DataGridViewTextBoxColumn()
        TableLayoutPanel1.SuspendLayout()
        GroupBox1.SuspendLayout()
        GroupBox2.SuspendLayout()
        CType(DataGridView1, ComponentModel.ISupportInitialize).BeginInit()
        ToolStrip1.SuspendLayout()
        Panel1.SuspendLayout()
        CType(nudTruncate, ComponentModel.ISupportInitialize).BeginInit()
        SuspendLayout()
        ' 
        ' ListBox1
        ' 
        ListBox1.Dock = DockStyle.Fill
        ListBox1.FormattingEnabled = True
        ListBox1.ItemHeight = 15
        ListBox1.Location = New Point(3, 19)
        ListBox1.Name = "ListBox1"
        ListBox1.Size = New Size(238, 447)
        ListBox1.TabIndex = 0
        ' 
        ' TableLayoutPanel1
        ' 
        TableLayoutPanel1.ColumnCount = 2
        TableLayoutPanel1.ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, 250F))
        TableLayoutPanel1.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100F))
        TableLayoutPanel1.Controls.Add(GroupBox1, 0, 0)
        TableLayoutPanel1.Controls.Add(GroupBox2, 1, 0)
        TableLayoutPanel1.Dock = DockStyle.Fill
        TableLayoutPanel1.Location = New Point(0, 0)
        TableLayoutPanel1.Name = "TableLayoutPanel1"
        TableLayoutPanel1.RowCount = 1
        TableLayoutPanel1.RowStyles.Add(New RowStyle(SizeType.Percent, 100F))
        TableLayoutPanel1.Size = New Size(831, 475)
        TableLayoutPanel1.TabIndex = 1
        ' 
        ' GroupBox1
        ' 
        GroupBox1.Controls.Add(ListBox1)
        GroupBox1.Dock = DockStyle.Fill
        GroupBox1.Location = New Point(3, 3)
        GroupBox1.Name = "GroupBox1"
        GroupBox1.Size = New Size(244, 469)
        GroupBox1.TabIndex = 0
        GroupBox1.TabStop = False
        GroupBox1.Text = "Live Alerts"
        ' 
        ' GroupBox2
        ' 
        GroupBox2.Controls.Add(DataGridView1)
        GroupBox2.Controls.Add(ToolStrip1)
        GroupBox2.Controls.Add(Panel1)
        GroupBox2.Dock = DockStyle.Fill
        GroupBox2.Location = New Point(253, 3)
        GroupBox2.Name = "GroupBox2"
        GroupBox2.Size = New Size(575, 469)
        GroupBox2.TabIndex = 1
        GroupBox2.TabStop = False
        GroupBox2.Text = "History"
        ' 
        ' DataGridView1
        ' 
        DataGridView1.AllowUserToAddRows = False
        DataGridView1.AllowUserToDeleteRows = False
        DataGridView1.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridView1.Columns.AddRange(New DataGridViewColumn() {colDate, colDevice, colInfo, colNode})
        DataGridView1.Dock = DockStyle.Fill
        DataGridView1.Location = New Point(3, 47)
        DataGridView1.Name = "DataGridView1"
        DataGridView1.ReadOnly = True
        DataGridView1.RowHeadersVisible = False
        DataGridView1.RowHeadersWidth = 20
        DataGridView1.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridView1.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        DataGridView1.Size = New Size(569, 389)
        DataGridView1.TabIndex = 0
        ' 
        ' ToolStrip1
        ' 
        ToolStrip1.Items.AddRange(New ToolStripItem() {tsbPrint, tsbExport, ToolStripSeparator1, tsbDelete})
        ToolStrip1.Location = New Point(3, 19)
        ToolStrip1.Name = "ToolStrip1"
        ToolStrip1.Size = New Size(569, 28)
        ToolStrip1.TabIndex = 2
        ToolStrip1.Text = "ToolStrip1"
        ' 
        ' tsbPrint
        ' 
        tsbPrint.DisplayStyle = ToolStripItemDisplayStyle.Image
        tsbPrint.Image = My.Resources.Resources.print_icon
        tsbPrint.ImageScaling = ToolStripItemImageScaling.None
        tsbPrint.ImageTransparentColor = Color.Magenta
        tsbPrint.Name = "tsbPrint"
        tsbPrint.Size = New Size(31, 25)
        tsbPrint.Text = "Print"
        ' 
        ' tsbExport
        ' 
        tsbExport.DisplayStyle = ToolStripItemDisplayStyle.Image
        tsbExport.Image = My.Resources.Resources.export_csv1
        tsbExport.ImageTransparentColor = Color.Magenta
        tsbExport.Name = "tsbExport"
        tsbExport.Size = New Size(23, 25)
        tsbExport.Text = "ToolStripButton1"
        tsbExport.ToolTipText = "Export to csv"
        ' 
        ' ToolStripSeparator1
        ' 
        ToolStripSeparator1.Name = "ToolStripSeparator1"
        ToolStripSeparator1.Size = New Size(6, 28)
        ' 
        ' tsbDelete
        ' 
        tsbDelete.DisplayStyle = ToolStripItemDisplayStyle.Image
        tsbDelete.Image = My.Resources.Resources.del_small
        tsbDelete.ImageTransparentColor = Color.Magenta
        tsbDelete.Name = "tsbDelete"
        tsbDelete.Size = New Size(23, 25)
        tsbDelete.Text = "Delete"
        tsbDelete.ToolTipText = "Delete selected log records"
        ' 
        ' Panel1
        ' 
        Panel1.Controls.Add(nudTruncate)
        Panel1.Controls.Add(btnApply)
        Panel1.Controls.Add(cbxTruncate)
        Panel1.Controls.Add(lblTruncate)
        Panel1.Dock = DockStyle.Bottom
        Panel1.Location = New Point(3, 436)
        Panel1.Name = "Panel1"
        Panel1.Size = New Size(569, 30)
        Panel1.TabIndex = 1
        ' 
        ' nudTruncate
        ' 
        nudTruncate.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        nudTruncate.Location = New Point(364, 2)
        nudTruncate.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        nudTruncate.Name = "nudTruncate"
        nudTruncate.Size = New Size(54, 23)
        nudTruncate.TabIndex = 4
        ' 
        ' btnApply
        ' 
        btnApply.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        btnApply.Location = New Point(508, 2)
        btnApply.Name = "btnApply"
        btnApply.Size = New Size(54, 23)
        btnApply.TabIndex = 3
        btnApply.Text = "Apply"
        btnApply.UseVisualStyleBackColor = True
        ' 
        ' cbxTruncate
        ' 
        cbxTruncate.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        cbxTruncate.FormattingEnabled = True
        cbxTruncate.Items.AddRange(New Object() {"Days", "Months", "Years"})
        cbxTruncate.Location = New Point(424, 3)
        cbxTruncate.Name = "cbxTruncate"
        cbxTruncate.Size = New Size(78, 23)
        cbxTruncate.TabIndex = 2
        ' 
        ' lblTruncate
        ' 
        lblTruncate.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        lblTruncate.AutoSize = True
        lblTruncate.Location = New Point(212, 6)
        lblTruncate.Name = "lblTruncate"
        lblTruncate.Size = New Size(149, 15)
        lblTruncate.TabIndex = 1
        lblTruncate.Text = "Truncate history older than"
        ' 
        ' colDate
        ' 
        colDate.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
        colDate.HeaderText = "Date"
        colDate.Name = "colDate"
        colDate.ReadOnly = True
        colDate.Width = 130
        ' 
        ' colDevice
        ' 
        colDevice.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        colDevice.HeaderText = "Device"
        colDevice.Name = "colDevice"
        colDevice.ReadOnly = True
        ' 
        ' colInfo
        ' 
        colInfo.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
        colInfo.HeaderText = "Info"
        colInfo.Name = "colInfo"
        colInfo.ReadOnly = True
        colInfo.Width = 190
        ' 
        ' colNode
        ' 
        colNode.HeaderText = "Node"
        colNode.Name = "colNode"
        colNode.ReadOnly = True
        colNode.Visible = False
        ' 
        ' AlertNodes
        ' 
        AutoScaleDimensions = New SizeF(7F, 15F)
        AutoScaleMode = AutoScaleMode.Font
        ClientSize = New Size(831, 475)
        Controls.Add(TableLayoutPanel1)
        Icon = CType(resources.GetObject("$this.Icon"), Icon)
        MinimumSize = New Size(755, 403)
        Name = "AlertNodes"
        Text = "Alert Circuits"
        TableLayoutPanel1.ResumeLayout(False)
        GroupBox1.ResumeLayout(False)
        GroupBox2.ResumeLayout(False)
        GroupBox2.PerformLayout()
        CType(DataGridView1, ComponentModel.ISupportInitialize).EndInit()
        ToolStrip1.ResumeLayout(False)
        ToolStrip1.PerformLayout()
        Panel1.ResumeLayout(False)
        Panel1.PerformLayout()
        CType(nudTruncate, ComponentModel.ISupportInitialize).EndInit()
        ResumeLayout(False)
    End Sub

    Friend WithEvents ListBox1 As ListBox
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents DataGridView1 As DataGridView
    Friend WithEvents Panel1 As Panel
    Friend WithEvents btnApply As Button
    Friend WithEvents cbxTruncate As ComboBox
    Friend WithEvents lblTruncate As Label
    Friend WithEvents nudTruncate As NumericUpDown
    Friend WithEvents ToolStrip1 As ToolStrip
    Friend WithEvents tsbExport As ToolStripButton
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents tsbDelete As ToolStripButton
    Friend WithEvents tsbPrint As ToolStripButton
    Friend WithEvents colDate As DataGridViewTextBoxColumn
    Friend WithEvents colDevice As DataGridViewTextBoxColumn
    Friend WithEvents colInfo As DataGridViewTextBoxColumn
    Friend WithEvents colNode As DataGridViewTextBoxColumn
End Class
