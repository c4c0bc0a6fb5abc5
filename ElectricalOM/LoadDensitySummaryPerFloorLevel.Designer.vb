<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class LoadDensitySummaryPerFloorLevel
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(LoadDensitySummaryPerFloorLevel))
        Me.DataGridView1 = New AdvancedDataGridView.TreeGridView()
        Me.ToolStripContainer1 = New System.Windows.Forms.ToolStripContainer()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButtonExport = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.Floor = New AdvancedDataGridView.TreeGridColumn()
        Me.Area = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColumnUnits = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TotalW = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Diversity = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TotalkW = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.pf = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TotalKVA = New System.Windows.Forms.DataGridViewTextBoxColumn()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStripContainer1.ContentPanel.SuspendLayout()
        Me.ToolStripContainer1.TopToolStripPanel.SuspendLayout()
        Me.ToolStripContainer1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Floor, Me.Area, Me.ColumnUnits, Me.TotalW, Me.Diversity, Me.TotalkW, Me.pf, Me.TotalKVA})
        Me.DataGridView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView1.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.DataGridView1.ImageList = Nothing
        Me.DataGridView1.Location = New System.Drawing.Point(0, 0)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.RowHeadersVisible = False
        Me.DataGridView1.Size = New System.Drawing.Size(997, 589)
        Me.DataGridView1.TabIndex = 0
        '
        'ToolStripContainer1
        '
        '
        'ToolStripContainer1.ContentPanel
        '
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.DataGridView1)
        Me.ToolStripContainer1.ContentPanel.Size = New System.Drawing.Size(997, 589)
        Me.ToolStripContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ToolStripContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStripContainer1.Name = "ToolStripContainer1"
        Me.ToolStripContainer1.Size = New System.Drawing.Size(997, 628)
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
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButtonExport, Me.ToolStripSeparator1})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(997, 39)
        Me.ToolStrip1.Stretch = True
        Me.ToolStrip1.TabIndex = 0
        '
        'ToolStripButtonExport
        '
        Me.ToolStripButtonExport.Image = CType(resources.GetObject("ToolStripButtonExport.Image"), System.Drawing.Image)
        Me.ToolStripButtonExport.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButtonExport.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonExport.Name = "ToolStripButtonExport"
        Me.ToolStripButtonExport.Size = New System.Drawing.Size(121, 36)
        Me.ToolStripButtonExport.Text = "Export to Excel"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 39)
        '
        'Floor
        '
        Me.Floor.DefaultNodeImage = Nothing
        Me.Floor.HeaderText = "Floor"
        Me.Floor.Name = "Floor"
        Me.Floor.ReadOnly = True
        Me.Floor.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Area
        '
        Me.Area.HeaderText = "Area (m²)"
        Me.Area.Name = "Area"
        Me.Area.ReadOnly = True
        Me.Area.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'ColumnUnits
        '
        Me.ColumnUnits.HeaderText = "Units"
        Me.ColumnUnits.Name = "ColumnUnits"
        Me.ColumnUnits.ReadOnly = True
        Me.ColumnUnits.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'TotalW
        '
        Me.TotalW.HeaderText = "Total W/m²"
        Me.TotalW.Name = "TotalW"
        Me.TotalW.ReadOnly = True
        Me.TotalW.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Diversity
        '
        Me.Diversity.HeaderText = "Diversity"
        Me.Diversity.Name = "Diversity"
        Me.Diversity.ReadOnly = True
        Me.Diversity.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'TotalkW
        '
        Me.TotalkW.HeaderText = "Total kW"
        Me.TotalkW.Name = "TotalkW"
        Me.TotalkW.ReadOnly = True
        Me.TotalkW.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'pf
        '
        Me.pf.HeaderText = "cos φ"
        Me.pf.Name = "pf"
        Me.pf.ReadOnly = True
        Me.pf.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'TotalKVA
        '
        Me.TotalKVA.HeaderText = "Total kVA"
        Me.TotalKVA.Name = "TotalKVA"
        Me.TotalKVA.ReadOnly = True
        Me.TotalKVA.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'LoadDensitySummaryPerFloorLevel
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(997, 628)
        Me.Controls.Add(Me.ToolStripContainer1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimizeBox = False
        Me.Name = "LoadDensitySummaryPerFloorLevel"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Load Density Summary Per Floor Level"
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStripContainer1.ContentPanel.ResumeLayout(False)
        Me.ToolStripContainer1.TopToolStripPanel.ResumeLayout(False)
        Me.ToolStripContainer1.TopToolStripPanel.PerformLayout()
        Me.ToolStripContainer1.ResumeLayout(False)
        Me.ToolStripContainer1.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents DataGridView1 As AdvancedDataGridView.TreeGridView
    Friend WithEvents ToolStripContainer1 As ToolStripContainer
    Friend WithEvents ToolStrip1 As ToolStrip
    Friend WithEvents ToolStripButtonExport As ToolStripButton
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents Floor As AdvancedDataGridView.TreeGridColumn
    Friend WithEvents Area As DataGridViewTextBoxColumn
    Friend WithEvents ColumnUnits As DataGridViewTextBoxColumn
    Friend WithEvents TotalW As DataGridViewTextBoxColumn
    Friend WithEvents Diversity As DataGridViewTextBoxColumn
    Friend WithEvents TotalkW As DataGridViewTextBoxColumn
    Friend WithEvents pf As DataGridViewTextBoxColumn
    Friend WithEvents TotalKVA As DataGridViewTextBoxColumn
End Class
