<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ColorGroupsEditor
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ColorGroupsEditor))
        ToolStripContainer1 = New System.Windows.Forms.ToolStripContainer()
        DataGridView1 = New System.Windows.Forms.DataGridView()
        Description = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Color = New System.Windows.Forms.DataGridViewImageColumn()
        ToolStrip1 = New System.Windows.Forms.ToolStrip()
        ToolStripButtonDelete = New System.Windows.Forms.ToolStripButton()
        ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        ToolStripButtonAdd = New System.Windows.Forms.ToolStripButton()
        ToolStripButtonAssign = New System.Windows.Forms.ToolStripButton()
        ToolStripButtonColorSkipFeederSide = New System.Windows.Forms.ToolStripButton()
        ToolStripButtonOnlySymbol = New System.Windows.Forms.ToolStripButton()
        ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        ToolStripButtonUnColor = New System.Windows.Forms.ToolStripButton()
        ToolStripButtonUnColorSkipFeeder = New System.Windows.Forms.ToolStripButton()
        ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        ToolStripButtonRefresh = New System.Windows.Forms.ToolStripButton()
        ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        ToolStripButtonColorsLegend = New System.Windows.Forms.ToolStripButton()
        DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        DataGridViewImageColumn1 = New System.Windows.Forms.DataGridViewImageColumn()
        ToolStripContainer1.ContentPanel.SuspendLayout()
        ToolStripContainer1.TopToolStripPanel.SuspendLayout()
        ToolStripContainer1.SuspendLayout()
        CType(DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        ToolStrip1.SuspendLayout()
        SuspendLayout()
        ' 
        ' ToolStripContainer1
        ' 
        ToolStripContainer1.BottomToolStripPanelVisible = False
        ' 
        ' ToolStripContainer1.ContentPanel
        ' 
        ToolStripContainer1.ContentPanel.Controls.Add(DataGridView1)
        ToolStripContainer1.ContentPanel.Size = New Size(274, 307)
        ToolStripContainer1.Dock = DockStyle.Fill
        ToolStripContainer1.LeftToolStripPanelVisible = False
        ToolStripContainer1.Location = New Point(0, 0)
        ToolStripContainer1.Name = "ToolStripContainer1"
        ToolStripContainer1.RightToolStripPanelVisible = False
        ToolStripContainer1.Size = New Size(274, 332)
        ToolStripContainer1.TabIndex = 0
        ToolStripContainer1.Text = "ToolStripContainer1"
        ' 
        ' ToolStripContainer1.TopToolStripPanel
        ' 
        ToolStripContainer1.TopToolStripPanel.Controls.Add(ToolStrip1)
        ' 
        ' DataGridView1
        ' 
        DataGridView1.AllowUserToAddRows = False
        DataGridView1.AllowUserToDeleteRows = False
        DataGridView1.AllowUserToResizeColumns = False
        DataGridView1.AllowUserToResizeRows = False
        DataGridView1.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
        DataGridView1.BackgroundColor = System.Drawing.Color.White
        DataGridViewCellStyle1.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = SystemColors.Control
        DataGridViewCellStyle1.Font = New Font("Microsoft Sans Serif", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(161))
        DataGridViewCellStyle1.ForeColor = SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = DataGridViewTriState.True
        DataGridView1.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        DataGridView1.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridView1.Columns.AddRange(New DataGridViewColumn() {Description, Color})
        DataGridView1.Dock = DockStyle.Fill
        DataGridView1.EditMode = DataGridViewEditMode.EditOnEnter
        DataGridView1.Location = New Point(0, 0)
        DataGridView1.MultiSelect = False
        DataGridView1.Name = "DataGridView1"
        DataGridView1.RowHeadersWidth = 30
        DataGridView1.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        DataGridView1.Size = New Size(274, 307)
        DataGridView1.TabIndex = 0
        ' 
        ' Description
        ' 
        Description.HeaderText = "Description"
        Description.Name = "Description"
        Description.SortMode = DataGridViewColumnSortMode.NotSortable
        ' 
        ' Color
        ' 
        Color.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
        Color.HeaderText = "Colour"
        Color.Name = "Color"
        Color.ReadOnly = True
        Color.Width = 50
        ' 
        ' ToolStrip1
        ' 
        ToolStrip1.Dock = DockStyle.None
        ToolStrip1.GripStyle = ToolStripGripStyle.Hidden
        ToolStrip1.Items.AddRange(New ToolStripItem() {ToolStripButtonDelete, ToolStripSeparator1, ToolStripButtonAdd, ToolStripButtonAssign, ToolStripButtonColorSkipFeederSide, ToolStripButtonOnlySymbol, ToolStripSeparator4, ToolStripButtonUnColor, ToolStripButtonUnColorSkipFeeder, ToolStripSeparator2, ToolStripButtonRefresh, ToolStripSeparator3, ToolStripButtonColorsLegend})
        ToolStrip1.Location = New Point(0, 0)
        ToolStrip1.Name = "ToolStrip1"
        ToolStrip1.Size = New Size(274, 25)
        ToolStrip1.Stretch = True
        ToolStrip1.TabIndex = 0
        ' 
        ' ToolStripButtonDelete
        ' 
        ToolStripButtonDelete.Alignment = ToolStripItemAlignment.Right
        ToolStripButtonDelete.DisplayStyle = ToolStripItemDisplayStyle.Image
        ToolStripButtonDelete.Image = CType(resources.GetObject("ToolStripButtonDelete.Image"), Image)
        ToolStripButtonDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        ToolStripButtonDelete.Name = "ToolStripButtonDelete"
        ToolStripButtonDelete.Size = New Size(23, 22)
        ToolStripButtonDelete.Text = "Delete selected colour group"
        ' 
        ' ToolStripSeparator1
        ' 
        ToolStripSeparator1.Alignment = ToolStripItemAlignment.Right
        ToolStripSeparator1.Name = "ToolStripSeparator1"
        ToolStripSeparator1.Size = New Size(6, 25)
        ' 
        ' ToolStripButtonAdd
        ' 
        ToolStripButtonAdd.Alignment = ToolStripItemAlignment.Right
        ToolStripButtonAdd.DisplayStyle = ToolStripItemDisplayStyle.Image
        ToolStripButtonAdd.Image = CType(resources.GetObject("ToolStripButtonAdd.Image"), Image)
        ToolStripButtonAdd.ImageTransparentColor = System.Drawing.Color.Magenta
        ToolStripButtonAdd.Name = "ToolStripButtonAdd"
        ToolStripButtonAdd.Size = New Size(23, 22)
        ToolStripButtonAdd.Text = "Add new colour group"
        ' 
        ' ToolStripButtonAssign
        ' 
        ToolStripButtonAssign.DisplayStyle = ToolStripItemDisplayStyle.Image
        ToolStripButtonAssign.Image = CType(resources.GetObject("ToolStripButtonAssign.Image"), Image)
        ToolStripButtonAssign.ImageTransparentColor = System.Drawing.Color.Magenta
        ToolStripButtonAssign.Name = "ToolStripButtonAssign"
        ToolStripButtonAssign.Size = New Size(23, 22)
        ToolStripButtonAssign.Text = "Set colour to selection"
        ' 
        ' ToolStripButtonColorSkipFeederSide
        ' 
        ToolStripButtonColorSkipFeederSide.DisplayStyle = ToolStripItemDisplayStyle.Image
        ToolStripButtonColorSkipFeederSide.Image = CType(resources.GetObject("ToolStripButtonColorSkipFeederSide.Image"), Image)
        ToolStripButtonColorSkipFeederSide.ImageTransparentColor = System.Drawing.Color.Magenta
        ToolStripButtonColorSkipFeederSide.Name = "ToolStripButtonColorSkipFeederSide"
        ToolStripButtonColorSkipFeederSide.Size = New Size(23, 22)
        ToolStripButtonColorSkipFeederSide.Text = "Colour selection - Skip feeder side"
        ' 
        ' ToolStripButtonOnlySymbol
        ' 
        ToolStripButtonOnlySymbol.DisplayStyle = ToolStripItemDisplayStyle.Image
        ToolStripButtonOnlySymbol.Image = CType(resources.GetObject("ToolStripButtonOnlySymbol.Image"), Image)
        ToolStripButtonOnlySymbol.ImageTransparentColor = System.Drawing.Color.Magenta
        ToolStripButtonOnlySymbol.Name = "ToolStripButtonOnlySymbol"
        ToolStripButtonOnlySymbol.Size = New Size(23, 22)
        ToolStripButtonOnlySymbol.Text = "Colour selection - Only load/panel"
        ' 
        ' ToolStripSeparator4
        ' 
        ToolStripSeparator4.Name = "ToolStripSeparator4"
        ToolStripSeparator4.Size = New Size(6, 25)
        ' 
        ' ToolStripButtonUnColor
        ' 
        ToolStripButtonUnColor.DisplayStyle = ToolStripItemDisplayStyle.Image
        ToolStripButtonUnColor.Image = CType(resources.GetObject("ToolStripButtonUnColor.Image"), Image)
        ToolStripButtonUnColor.ImageTransparentColor = System.Drawing.Color.Magenta
        ToolStripButtonUnColor.Name = "ToolStripButtonUnColor"
        ToolStripButtonUnColor.Size = New Size(23, 22)
        ToolStripButtonUnColor.Text = "Uncolour selection"
        ' 
        ' ToolStripButtonUnColorSkipFeeder
        ' 
        ToolStripButtonUnColorSkipFeeder.DisplayStyle = ToolStripItemDisplayStyle.Image
        ToolStripButtonUnColorSkipFeeder.Image = CType(resources.GetObject("ToolStripButtonUnColorSkipFeeder.Image"), Image)
        ToolStripButtonUnColorSkipFeeder.ImageTransparentColor = System.Drawing.Color.Magenta
        ToolStripButtonUnColorSkipFeeder.Name = "ToolStripButtonUnColorSkipFeeder"
        ToolStripButtonUnColorSkipFeeder.Size = New Size(23, 22)
        ToolStripButtonUnColorSkipFeeder.Text = "Uncolour selection - Skip feeder side"
        ' 
        ' ToolStripSeparator2
        ' 
        ToolStripSeparator2.Name = "ToolStripSeparator2"
        ToolStripSeparator2.Size = New Size(6, 25)
        ' 
        ' ToolStripButtonRefresh
        ' 
        ToolStripButtonRefresh.DisplayStyle = ToolStripItemDisplayStyle.Image
        ToolStripButtonRefresh.Image = My.Resources.Resources.refresh_22_NEW
        ToolStripButtonRefresh.ImageTransparentColor = System.Drawing.Color.Magenta
        ToolStripButtonRefresh.Name = "ToolStripButtonRefresh"
        ToolStripButtonRefresh.Size = New Size(23, 22)
        ToolStripButtonRefresh.Text = "Refresh colours"
        ToolStripButtonRefresh.ToolTipText = "Refresh colours in schematic"
        ' 
        ' ToolStripSeparator3
        ' 
        ToolStripSeparator3.Name = "ToolStripSeparator3"
        ToolStripSeparator3.Size = New Size(6, 25)
        ' 
        ' ToolStripButtonColorsLegend
        ' 
        ToolStripButtonColorsLegend.DisplayStyle = ToolStripItemDisplayStyle.Image
        ToolStripButtonColorsLegend.Image = CType(resources.GetObject("ToolStripButtonColorsLegend.Image"), Image)
        ToolStripButtonColorsLegend.ImageTransparentColor = System.Drawing.Color.Magenta
        ToolStripButtonColorsLegend.Name = "ToolStripButtonColorsLegend"
        ToolStripButtonColorsLegend.Size = New Size(23, 22)
        ToolStripButtonColorsLegend.Text = "Insert Colours Legend"
        ' 
        ' DataGridViewTextBoxColumn1
        ' 
        DataGridViewTextBoxColumn1.HeaderText = "Description"
        DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        DataGridViewTextBoxColumn1.SortMode = DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn1.Width = 414
        ' 
        ' DataGridViewImageColumn1
        ' 
        DataGridViewImageColumn1.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
        DataGridViewImageColumn1.HeaderText = "Color"
        DataGridViewImageColumn1.Name = "DataGridViewImageColumn1"
        DataGridViewImageColumn1.ReadOnly = True
        DataGridViewImageColumn1.Width = 60
        ' 
        ' ColorGroupsEditor
        ' 
        AutoScaleDimensions = New SizeF(96F, 96F)
        AutoScaleMode = AutoScaleMode.Dpi
        ClientSize = New Size(274, 332)
        Controls.Add(ToolStripContainer1)
        FormBorderStyle = FormBorderStyle.SizableToolWindow
        Icon = CType(resources.GetObject("$this.Icon"), Icon)
        MaximizeBox = False
        MinimizeBox = False
        Name = "ColorGroupsEditor"
        ShowInTaskbar = False
        Text = "Circuit Colour Groups"
        TopMost = True
        ToolStripContainer1.ContentPanel.ResumeLayout(False)
        ToolStripContainer1.TopToolStripPanel.ResumeLayout(False)
        ToolStripContainer1.TopToolStripPanel.PerformLayout()
        ToolStripContainer1.ResumeLayout(False)
        ToolStripContainer1.PerformLayout()
        CType(DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        ToolStrip1.ResumeLayout(False)
        ToolStrip1.PerformLayout()
        ResumeLayout(False)
    End Sub

    Friend WithEvents ToolStripContainer1 As ToolStripContainer
    Friend WithEvents ToolStrip1 As ToolStrip
    Friend WithEvents ToolStripButtonAdd As ToolStripButton
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents ToolStripButtonDelete As ToolStripButton
    Friend WithEvents DataGridView1 As DataGridView
    Friend WithEvents DataGridViewTextBoxColumn1 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewImageColumn1 As DataGridViewImageColumn
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
    Friend WithEvents ToolStripButtonRefresh As ToolStripButton
    Friend WithEvents ToolStripButtonAssign As ToolStripButton
    Friend WithEvents ToolStripSeparator4 As ToolStripSeparator
    Friend WithEvents ToolStripButtonUnColor As ToolStripButton
    Friend WithEvents ToolStripSeparator3 As ToolStripSeparator
    Friend WithEvents ToolStripButtonColorsLegend As ToolStripButton
    Friend WithEvents ToolStripButtonColorSkipFeederSide As ToolStripButton
    Friend WithEvents ToolStripButtonUnColorSkipFeeder As ToolStripButton
    Friend WithEvents Description As DataGridViewTextBoxColumn
    Friend WithEvents Color As DataGridViewImageColumn
    Friend WithEvents ToolStripButtonOnlySymbol As ToolStripButton
End Class
