<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ManualSelectivityStudy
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ManualSelectivityStudy))
        Me.ToolStripContainer1 = New System.Windows.Forms.ToolStripContainer()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.ToolStripContainerSelectivityItems = New System.Windows.Forms.ToolStripContainer()
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.ListBoxControl1 = New DevExpress.XtraEditors.ListBoxControl()
        Me.PropertyGrid1 = New System.Windows.Forms.PropertyGrid()
        Me.ToolStripSelectivityItems = New System.Windows.Forms.ToolStrip()
        Me.ToolStripDropDownButtonInsert = New System.Windows.Forms.ToolStripDropDownButton()
        Me.ToolStripMenuItemHVLV = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemHVHV = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemLVLV = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItemHV = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemLV = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.InrushLoadToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButtonRemove = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButtonMoveUp = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonMoveDown = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButtonAddFromProject = New System.Windows.Forms.ToolStripButton()
        Me.PdViewer1 = New ElectricalOMCommon.PDViewer()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripDropDownButton1 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.HVGridToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LVGeneratorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LVSupplyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripComboBoxActiveStudy = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButtonOptions = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButtonDeviceSequence = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripContainer1.ContentPanel.SuspendLayout()
        Me.ToolStripContainer1.TopToolStripPanel.SuspendLayout()
        Me.ToolStripContainer1.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.ToolStripContainerSelectivityItems.ContentPanel.SuspendLayout()
        Me.ToolStripContainerSelectivityItems.TopToolStripPanel.SuspendLayout()
        Me.ToolStripContainerSelectivityItems.SuspendLayout()
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        CType(Me.ListBoxControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStripSelectivityItems.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStripContainer1
        '
        '
        'ToolStripContainer1.ContentPanel
        '
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.SplitContainer1)
        Me.ToolStripContainer1.ContentPanel.Size = New System.Drawing.Size(965, 550)
        Me.ToolStripContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ToolStripContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStripContainer1.Name = "ToolStripContainer1"
        Me.ToolStripContainer1.Size = New System.Drawing.Size(965, 573)
        Me.ToolStripContainer1.TabIndex = 0
        Me.ToolStripContainer1.Text = "ToolStripContainer1"
        '
        'ToolStripContainer1.TopToolStripPanel
        '
        Me.ToolStripContainer1.TopToolStripPanel.Controls.Add(Me.ToolStrip1)
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.ToolStripContainerSelectivityItems)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.PdViewer1)
        Me.SplitContainer1.Size = New System.Drawing.Size(965, 550)
        Me.SplitContainer1.SplitterDistance = 249
        Me.SplitContainer1.TabIndex = 0
        '
        'ToolStripContainerSelectivityItems
        '
        '
        'ToolStripContainerSelectivityItems.ContentPanel
        '
        Me.ToolStripContainerSelectivityItems.ContentPanel.Controls.Add(Me.SplitContainer2)
        Me.ToolStripContainerSelectivityItems.ContentPanel.Size = New System.Drawing.Size(249, 527)
        Me.ToolStripContainerSelectivityItems.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ToolStripContainerSelectivityItems.Enabled = False
        Me.ToolStripContainerSelectivityItems.Location = New System.Drawing.Point(0, 0)
        Me.ToolStripContainerSelectivityItems.Name = "ToolStripContainerSelectivityItems"
        Me.ToolStripContainerSelectivityItems.Size = New System.Drawing.Size(249, 550)
        Me.ToolStripContainerSelectivityItems.TabIndex = 1
        Me.ToolStripContainerSelectivityItems.Text = "ToolStripContainer2"
        '
        'ToolStripContainerSelectivityItems.TopToolStripPanel
        '
        Me.ToolStripContainerSelectivityItems.TopToolStripPanel.Controls.Add(Me.ToolStripSelectivityItems)
        '
        'SplitContainer2
        '
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer2.Name = "SplitContainer2"
        Me.SplitContainer2.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.Controls.Add(Me.ListBoxControl1)
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.Controls.Add(Me.PropertyGrid1)
        Me.SplitContainer2.Size = New System.Drawing.Size(249, 527)
        Me.SplitContainer2.SplitterDistance = 274
        Me.SplitContainer2.TabIndex = 0
        '
        'ListBoxControl1
        '
        Me.ListBoxControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListBoxControl1.Location = New System.Drawing.Point(0, 0)
        Me.ListBoxControl1.Name = "ListBoxControl1"
        Me.ListBoxControl1.Size = New System.Drawing.Size(249, 274)
        Me.ListBoxControl1.TabIndex = 0
        '
        'PropertyGrid1
        '
        Me.PropertyGrid1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PropertyGrid1.Location = New System.Drawing.Point(0, 0)
        Me.PropertyGrid1.Name = "PropertyGrid1"
        Me.PropertyGrid1.Size = New System.Drawing.Size(249, 249)
        Me.PropertyGrid1.TabIndex = 0
        '
        'ToolStripSelectivityItems
        '
        Me.ToolStripSelectivityItems.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStripSelectivityItems.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStripSelectivityItems.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripDropDownButtonInsert, Me.ToolStripSeparator2, Me.ToolStripButtonRemove, Me.ToolStripSeparator5, Me.ToolStripButtonMoveUp, Me.ToolStripButtonMoveDown, Me.ToolStripSeparator7, Me.ToolStripButtonAddFromProject, Me.ToolStripSeparator8, Me.ToolStripButtonDeviceSequence})
        Me.ToolStripSelectivityItems.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.Flow
        Me.ToolStripSelectivityItems.Location = New System.Drawing.Point(0, 0)
        Me.ToolStripSelectivityItems.Name = "ToolStripSelectivityItems"
        Me.ToolStripSelectivityItems.Size = New System.Drawing.Size(249, 23)
        Me.ToolStripSelectivityItems.Stretch = True
        Me.ToolStripSelectivityItems.TabIndex = 0
        '
        'ToolStripDropDownButtonInsert
        '
        Me.ToolStripDropDownButtonInsert.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItemHVLV, Me.ToolStripMenuItemHVHV, Me.ToolStripMenuItemLVLV, Me.ToolStripSeparator3, Me.ToolStripMenuItemHV, Me.ToolStripMenuItemLV, Me.ToolStripSeparator4, Me.InrushLoadToolStripMenuItem})
        Me.ToolStripDropDownButtonInsert.Image = CType(resources.GetObject("ToolStripDropDownButtonInsert.Image"), System.Drawing.Image)
        Me.ToolStripDropDownButtonInsert.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripDropDownButtonInsert.Name = "ToolStripDropDownButtonInsert"
        Me.ToolStripDropDownButtonInsert.Size = New System.Drawing.Size(65, 20)
        Me.ToolStripDropDownButtonInsert.Text = "Insert"
        '
        'ToolStripMenuItemHVLV
        '
        Me.ToolStripMenuItemHVLV.Image = CType(resources.GetObject("ToolStripMenuItemHVLV.Image"), System.Drawing.Image)
        Me.ToolStripMenuItemHVLV.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripMenuItemHVLV.Name = "ToolStripMenuItemHVLV"
        Me.ToolStripMenuItemHVLV.Size = New System.Drawing.Size(213, 30)
        Me.ToolStripMenuItemHVLV.Text = "HV/LV Transformer"
        '
        'ToolStripMenuItemHVHV
        '
        Me.ToolStripMenuItemHVHV.Image = CType(resources.GetObject("ToolStripMenuItemHVHV.Image"), System.Drawing.Image)
        Me.ToolStripMenuItemHVHV.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripMenuItemHVHV.Name = "ToolStripMenuItemHVHV"
        Me.ToolStripMenuItemHVHV.Size = New System.Drawing.Size(213, 30)
        Me.ToolStripMenuItemHVHV.Text = "HV/HV Transformer"
        '
        'ToolStripMenuItemLVLV
        '
        Me.ToolStripMenuItemLVLV.Image = CType(resources.GetObject("ToolStripMenuItemLVLV.Image"), System.Drawing.Image)
        Me.ToolStripMenuItemLVLV.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripMenuItemLVLV.Name = "ToolStripMenuItemLVLV"
        Me.ToolStripMenuItemLVLV.Size = New System.Drawing.Size(213, 30)
        Me.ToolStripMenuItemLVLV.Text = "LV/LV Transformer"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(210, 6)
        '
        'ToolStripMenuItemHV
        '
        Me.ToolStripMenuItemHV.Image = CType(resources.GetObject("ToolStripMenuItemHV.Image"), System.Drawing.Image)
        Me.ToolStripMenuItemHV.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolStripMenuItemHV.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripMenuItemHV.Name = "ToolStripMenuItemHV"
        Me.ToolStripMenuItemHV.Size = New System.Drawing.Size(213, 30)
        Me.ToolStripMenuItemHV.Text = "HV Device"
        '
        'ToolStripMenuItemLV
        '
        Me.ToolStripMenuItemLV.Image = CType(resources.GetObject("ToolStripMenuItemLV.Image"), System.Drawing.Image)
        Me.ToolStripMenuItemLV.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolStripMenuItemLV.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripMenuItemLV.Name = "ToolStripMenuItemLV"
        Me.ToolStripMenuItemLV.Size = New System.Drawing.Size(213, 30)
        Me.ToolStripMenuItemLV.Text = "LV Device"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(210, 6)
        '
        'InrushLoadToolStripMenuItem
        '
        Me.InrushLoadToolStripMenuItem.Image = CType(resources.GetObject("InrushLoadToolStripMenuItem.Image"), System.Drawing.Image)
        Me.InrushLoadToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.InrushLoadToolStripMenuItem.Name = "InrushLoadToolStripMenuItem"
        Me.InrushLoadToolStripMenuItem.Size = New System.Drawing.Size(213, 30)
        Me.InrushLoadToolStripMenuItem.Text = "Load with Inrush Current"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 23)
        '
        'ToolStripButtonRemove
        '
        Me.ToolStripButtonRemove.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonRemove.Image = CType(resources.GetObject("ToolStripButtonRemove.Image"), System.Drawing.Image)
        Me.ToolStripButtonRemove.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonRemove.Name = "ToolStripButtonRemove"
        Me.ToolStripButtonRemove.Size = New System.Drawing.Size(23, 20)
        Me.ToolStripButtonRemove.Text = "Remove"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 23)
        '
        'ToolStripButtonMoveUp
        '
        Me.ToolStripButtonMoveUp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonMoveUp.Image = CType(resources.GetObject("ToolStripButtonMoveUp.Image"), System.Drawing.Image)
        Me.ToolStripButtonMoveUp.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonMoveUp.Name = "ToolStripButtonMoveUp"
        Me.ToolStripButtonMoveUp.Size = New System.Drawing.Size(23, 20)
        Me.ToolStripButtonMoveUp.Text = "Move up"
        '
        'ToolStripButtonMoveDown
        '
        Me.ToolStripButtonMoveDown.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonMoveDown.Image = CType(resources.GetObject("ToolStripButtonMoveDown.Image"), System.Drawing.Image)
        Me.ToolStripButtonMoveDown.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonMoveDown.Name = "ToolStripButtonMoveDown"
        Me.ToolStripButtonMoveDown.Size = New System.Drawing.Size(23, 20)
        Me.ToolStripButtonMoveDown.Text = "Move down"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(6, 23)
        '
        'ToolStripButtonAddFromProject
        '
        Me.ToolStripButtonAddFromProject.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonAddFromProject.Image = CType(resources.GetObject("ToolStripButtonAddFromProject.Image"), System.Drawing.Image)
        Me.ToolStripButtonAddFromProject.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonAddFromProject.Name = "ToolStripButtonAddFromProject"
        Me.ToolStripButtonAddFromProject.Size = New System.Drawing.Size(23, 20)
        Me.ToolStripButtonAddFromProject.Text = "Add devices from selected circuit"
        '
        'PdViewer1
        '
        Me.PdViewer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PdViewer1.isSave = Nothing
        Me.PdViewer1.Location = New System.Drawing.Point(0, 0)
        Me.PdViewer1.Name = "PdViewer1"
        Me.PdViewer1.SelectedNode = Nothing
        Me.PdViewer1.Size = New System.Drawing.Size(712, 550)
        Me.PdViewer1.TabIndex = 0
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripDropDownButton1, Me.ToolStripSeparator1, Me.ToolStripLabel1, Me.ToolStripComboBoxActiveStudy, Me.ToolStripSeparator6, Me.ToolStripButtonOptions})
        Me.ToolStrip1.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.Flow
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(965, 23)
        Me.ToolStrip1.Stretch = True
        Me.ToolStrip1.TabIndex = 0
        '
        'ToolStripDropDownButton1
        '
        Me.ToolStripDropDownButton1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.HVGridToolStripMenuItem, Me.LVGeneratorToolStripMenuItem, Me.LVSupplyToolStripMenuItem})
        Me.ToolStripDropDownButton1.Image = CType(resources.GetObject("ToolStripDropDownButton1.Image"), System.Drawing.Image)
        Me.ToolStripDropDownButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripDropDownButton1.Name = "ToolStripDropDownButton1"
        Me.ToolStripDropDownButton1.Size = New System.Drawing.Size(92, 20)
        Me.ToolStripDropDownButton1.Text = "New study"
        '
        'HVGridToolStripMenuItem
        '
        Me.HVGridToolStripMenuItem.Name = "HVGridToolStripMenuItem"
        Me.HVGridToolStripMenuItem.Size = New System.Drawing.Size(141, 22)
        Me.HVGridToolStripMenuItem.Text = "HV Grid"
        '
        'LVGeneratorToolStripMenuItem
        '
        Me.LVGeneratorToolStripMenuItem.Name = "LVGeneratorToolStripMenuItem"
        Me.LVGeneratorToolStripMenuItem.Size = New System.Drawing.Size(141, 22)
        Me.LVGeneratorToolStripMenuItem.Text = "LV Generator"
        '
        'LVSupplyToolStripMenuItem
        '
        Me.LVSupplyToolStripMenuItem.Name = "LVSupplyToolStripMenuItem"
        Me.LVSupplyToolStripMenuItem.Size = New System.Drawing.Size(141, 22)
        Me.LVSupplyToolStripMenuItem.Text = "LV Supply"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 23)
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(72, 15)
        Me.ToolStripLabel1.Text = "Active study"
        '
        'ToolStripComboBoxActiveStudy
        '
        Me.ToolStripComboBoxActiveStudy.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ToolStripComboBoxActiveStudy.DropDownWidth = 300
        Me.ToolStripComboBoxActiveStudy.Name = "ToolStripComboBoxActiveStudy"
        Me.ToolStripComboBoxActiveStudy.Size = New System.Drawing.Size(300, 23)
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(6, 23)
        '
        'ToolStripButtonOptions
        '
        Me.ToolStripButtonOptions.Image = CType(resources.GetObject("ToolStripButtonOptions.Image"), System.Drawing.Image)
        Me.ToolStripButtonOptions.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonOptions.Name = "ToolStripButtonOptions"
        Me.ToolStripButtonOptions.Size = New System.Drawing.Size(78, 20)
        Me.ToolStripButtonOptions.Text = "Options..."
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(6, 23)
        '
        'ToolStripButtonDeviceSequence
        '
        Me.ToolStripButtonDeviceSequence.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonDeviceSequence.Image = CType(resources.GetObject("ToolStripButtonDeviceSequence.Image"), System.Drawing.Image)
        Me.ToolStripButtonDeviceSequence.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonDeviceSequence.Name = "ToolStripButtonDeviceSequence"
        Me.ToolStripButtonDeviceSequence.Size = New System.Drawing.Size(23, 20)
        Me.ToolStripButtonDeviceSequence.Text = "Devices Sequence of Operation"
        '
        'ManualSelectivityStudy
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(965, 573)
        Me.Controls.Add(Me.ToolStripContainer1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimizeBox = False
        Me.Name = "ManualSelectivityStudy"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Manual Selectivity Study"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.ToolStripContainer1.ContentPanel.ResumeLayout(False)
        Me.ToolStripContainer1.TopToolStripPanel.ResumeLayout(False)
        Me.ToolStripContainer1.TopToolStripPanel.PerformLayout()
        Me.ToolStripContainer1.ResumeLayout(False)
        Me.ToolStripContainer1.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.ToolStripContainerSelectivityItems.ContentPanel.ResumeLayout(False)
        Me.ToolStripContainerSelectivityItems.TopToolStripPanel.ResumeLayout(False)
        Me.ToolStripContainerSelectivityItems.TopToolStripPanel.PerformLayout()
        Me.ToolStripContainerSelectivityItems.ResumeLayout(False)
        Me.ToolStripContainerSelectivityItems.PerformLayout()
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer2.ResumeLayout(False)
        CType(Me.ListBoxControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStripSelectivityItems.ResumeLayout(False)
        Me.ToolStripSelectivityItems.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents ToolStripContainer1 As System.Windows.Forms.ToolStripContainer
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents ListBoxControl1 As DevExpress.XtraEditors.ListBoxControl
    Friend WithEvents ToolStrip1 As ToolStrip
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripComboBoxActiveStudy As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ToolStripContainerSelectivityItems As System.Windows.Forms.ToolStripContainer
    Friend WithEvents ToolStripSelectivityItems As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripDropDownButtonInsert As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents ToolStripMenuItemLV As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItemHVLV As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents InrushLoadToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer
    Friend WithEvents PropertyGrid1 As System.Windows.Forms.PropertyGrid
    Friend WithEvents ToolStripMenuItemHV As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemHVHV As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemLVLV As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripButtonRemove As System.Windows.Forms.ToolStripButton
    Friend WithEvents PdViewer1 As ElectricalOMCommon.PDViewer
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButtonMoveUp As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonMoveDown As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButtonOptions As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripDropDownButton1 As ToolStripDropDownButton
    Friend WithEvents HVGridToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents LVGeneratorToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator7 As ToolStripSeparator
    Friend WithEvents ToolStripButtonAddFromProject As System.Windows.Forms.ToolStripButton
    Friend WithEvents LVSupplyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButtonDeviceSequence As System.Windows.Forms.ToolStripButton
End Class
