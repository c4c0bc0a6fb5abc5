<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Layers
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Layers))
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.ToolStripContainer1 = New System.Windows.Forms.ToolStripContainer()
        Me.TreeView1 = New System.Windows.Forms.TreeView()
        Me.ToolStrip3 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButtonAddFloorLayer = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButtonAddElectricalDesignLayer = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButtonRefreshTree = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButtonDeleteLayer = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.ButtonPrintColor = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.VdLineWeightCombo1 = New vdLineWeightComboBox.vdLineWeightCombo()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ComboBoxPageSize = New System.Windows.Forms.ComboBox()
        Me.LabelPageSize = New System.Windows.Forms.Label()
        Me.TextBoxName = New System.Windows.Forms.TextBox()
        Me.LabelName = New System.Windows.Forms.Label()
        Me.ButtonColor = New System.Windows.Forms.Button()
        Me.LabelColor = New System.Windows.Forms.Label()
        Me.VdLineWeightCombo2 = New vdLineWeightComboBox.vdLineWeightCombo()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.ToolStripContainer1.ContentPanel.SuspendLayout()
        Me.ToolStripContainer1.TopToolStripPanel.SuspendLayout()
        Me.ToolStripContainer1.SuspendLayout()
        Me.ToolStrip3.SuspendLayout()
        Me.SuspendLayout()
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.ToolStripContainer1)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.VdLineWeightCombo2)
        Me.SplitContainer1.Panel2.Controls.Add(Me.ButtonPrintColor)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Label3)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Label2)
        Me.SplitContainer1.Panel2.Controls.Add(Me.VdLineWeightCombo1)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Label1)
        Me.SplitContainer1.Panel2.Controls.Add(Me.ComboBoxPageSize)
        Me.SplitContainer1.Panel2.Controls.Add(Me.LabelPageSize)
        Me.SplitContainer1.Panel2.Controls.Add(Me.TextBoxName)
        Me.SplitContainer1.Panel2.Controls.Add(Me.LabelName)
        Me.SplitContainer1.Panel2.Controls.Add(Me.ButtonColor)
        Me.SplitContainer1.Panel2.Controls.Add(Me.LabelColor)
        Me.SplitContainer1.Size = New System.Drawing.Size(616, 362)
        Me.SplitContainer1.SplitterDistance = 259
        Me.SplitContainer1.TabIndex = 0
        '
        'ToolStripContainer1
        '
        Me.ToolStripContainer1.BottomToolStripPanelVisible = False
        '
        'ToolStripContainer1.ContentPanel
        '
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.TreeView1)
        Me.ToolStripContainer1.ContentPanel.Size = New System.Drawing.Size(259, 337)
        Me.ToolStripContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ToolStripContainer1.LeftToolStripPanelVisible = False
        Me.ToolStripContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStripContainer1.Name = "ToolStripContainer1"
        Me.ToolStripContainer1.RightToolStripPanelVisible = False
        Me.ToolStripContainer1.Size = New System.Drawing.Size(259, 362)
        Me.ToolStripContainer1.TabIndex = 3
        Me.ToolStripContainer1.Text = "ToolStripContainer1"
        '
        'ToolStripContainer1.TopToolStripPanel
        '
        Me.ToolStripContainer1.TopToolStripPanel.Controls.Add(Me.ToolStrip3)
        '
        'TreeView1
        '
        Me.TreeView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TreeView1.HideSelection = False
        Me.TreeView1.HotTracking = True
        Me.TreeView1.LabelEdit = True
        Me.TreeView1.Location = New System.Drawing.Point(0, 0)
        Me.TreeView1.Name = "TreeView1"
        Me.TreeView1.Size = New System.Drawing.Size(259, 337)
        Me.TreeView1.TabIndex = 2
        '
        'ToolStrip3
        '
        Me.ToolStrip3.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStrip3.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip3.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButtonAddFloorLayer, Me.ToolStripSeparator5, Me.ToolStripButtonAddElectricalDesignLayer, Me.ToolStripSeparator6, Me.ToolStripButtonRefreshTree, Me.ToolStripSeparator7, Me.ToolStripButtonDeleteLayer, Me.ToolStripSeparator8})
        Me.ToolStrip3.Location = New System.Drawing.Point(8, 0)
        Me.ToolStrip3.Name = "ToolStrip3"
        Me.ToolStrip3.Size = New System.Drawing.Size(119, 25)
        Me.ToolStrip3.TabIndex = 1
        '
        'ToolStripButtonAddFloorLayer
        '
        Me.ToolStripButtonAddFloorLayer.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonAddFloorLayer.Image = CType(resources.GetObject("ToolStripButtonAddFloorLayer.Image"), System.Drawing.Image)
        Me.ToolStripButtonAddFloorLayer.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonAddFloorLayer.Name = "ToolStripButtonAddFloorLayer"
        Me.ToolStripButtonAddFloorLayer.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButtonAddFloorLayer.Text = "Add Backround layer"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripButtonAddElectricalDesignLayer
        '
        Me.ToolStripButtonAddElectricalDesignLayer.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonAddElectricalDesignLayer.Image = CType(resources.GetObject("ToolStripButtonAddElectricalDesignLayer.Image"), System.Drawing.Image)
        Me.ToolStripButtonAddElectricalDesignLayer.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonAddElectricalDesignLayer.Name = "ToolStripButtonAddElectricalDesignLayer"
        Me.ToolStripButtonAddElectricalDesignLayer.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButtonAddElectricalDesignLayer.Text = "Add electrical design layer"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(6, 25)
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
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(6, 25)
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
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(6, 25)
        '
        'ButtonPrintColor
        '
        Me.ButtonPrintColor.ForeColor = System.Drawing.Color.White
        Me.ButtonPrintColor.Location = New System.Drawing.Point(99, 177)
        Me.ButtonPrintColor.Name = "ButtonPrintColor"
        Me.ButtonPrintColor.Size = New System.Drawing.Size(100, 23)
        Me.ButtonPrintColor.TabIndex = 11
        Me.ButtonPrintColor.Text = "Change..."
        Me.ButtonPrintColor.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(5, 182)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(54, 13)
        Me.Label3.TabIndex = 10
        Me.Label3.Text = "Print color"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(5, 142)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(88, 13)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "Print color weight"
        '
        'VdLineWeightCombo1
        '
        Me.VdLineWeightCombo1.ApplicationsMainForm = Nothing
        Me.VdLineWeightCombo1.BackColor = System.Drawing.Color.Transparent
        Me.VdLineWeightCombo1.BackgroundColor = System.Drawing.Color.White
        Me.VdLineWeightCombo1.LineWeightDocument = Nothing
        Me.VdLineWeightCombo1.LineWeightFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.VdLineWeightCombo1.Location = New System.Drawing.Point(99, 97)
        Me.VdLineWeightCombo1.MaximumSize = New System.Drawing.Size(400, 21)
        Me.VdLineWeightCombo1.MaxNumberOfLineWeightsShown = 8
        Me.VdLineWeightCombo1.MinimumSize = New System.Drawing.Size(180, 21)
        Me.VdLineWeightCombo1.Name = "VdLineWeightCombo1"
        Me.VdLineWeightCombo1.SelectedLineWeightColor = System.Drawing.Color.LightBlue
        Me.VdLineWeightCombo1.ShowIconImage = True
        Me.VdLineWeightCombo1.Size = New System.Drawing.Size(242, 21)
        Me.VdLineWeightCombo1.TabIndex = 7
        Me.VdLineWeightCombo1.TextColor = System.Drawing.Color.Black
        Me.VdLineWeightCombo1.UserLineWeight = MiviTro.Professional.Constants.VdConstLineWeight.LW_0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(5, 103)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(61, 13)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "Line weight"
        '
        'ComboBoxPageSize
        '
        Me.ComboBoxPageSize.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxPageSize.FormattingEnabled = True
        Me.ComboBoxPageSize.Items.AddRange(New Object() {"A4 Portrait", "A4 Landscape", "A3 Portrait", "A3 Landscape", "A2 Portrait", "A2 Landscape", "A1 Portrait", "A1 Landscape", "A0 Portrait", "A0 Landscape"})
        Me.ComboBoxPageSize.Location = New System.Drawing.Point(99, 7)
        Me.ComboBoxPageSize.Name = "ComboBoxPageSize"
        Me.ComboBoxPageSize.Size = New System.Drawing.Size(143, 21)
        Me.ComboBoxPageSize.TabIndex = 5
        '
        'LabelPageSize
        '
        Me.LabelPageSize.AutoSize = True
        Me.LabelPageSize.Location = New System.Drawing.Point(5, 10)
        Me.LabelPageSize.Name = "LabelPageSize"
        Me.LabelPageSize.Size = New System.Drawing.Size(53, 13)
        Me.LabelPageSize.TabIndex = 4
        Me.LabelPageSize.Text = "Page size"
        '
        'TextBoxName
        '
        Me.TextBoxName.Location = New System.Drawing.Point(99, 34)
        Me.TextBoxName.Name = "TextBoxName"
        Me.TextBoxName.Size = New System.Drawing.Size(242, 20)
        Me.TextBoxName.TabIndex = 3
        '
        'LabelName
        '
        Me.LabelName.AutoSize = True
        Me.LabelName.Location = New System.Drawing.Point(5, 37)
        Me.LabelName.Name = "LabelName"
        Me.LabelName.Size = New System.Drawing.Size(35, 13)
        Me.LabelName.TabIndex = 2
        Me.LabelName.Text = "Name"
        '
        'ButtonColor
        '
        Me.ButtonColor.Location = New System.Drawing.Point(99, 60)
        Me.ButtonColor.Name = "ButtonColor"
        Me.ButtonColor.Size = New System.Drawing.Size(100, 23)
        Me.ButtonColor.TabIndex = 1
        Me.ButtonColor.Text = "Change..."
        Me.ButtonColor.UseVisualStyleBackColor = True
        '
        'LabelColor
        '
        Me.LabelColor.AutoSize = True
        Me.LabelColor.Location = New System.Drawing.Point(5, 65)
        Me.LabelColor.Name = "LabelColor"
        Me.LabelColor.Size = New System.Drawing.Size(31, 13)
        Me.LabelColor.TabIndex = 0
        Me.LabelColor.Text = "Color"
        '
        'VdLineWeightCombo2
        '
        Me.VdLineWeightCombo2.ApplicationsMainForm = Nothing
        Me.VdLineWeightCombo2.BackColor = System.Drawing.Color.Transparent
        Me.VdLineWeightCombo2.BackgroundColor = System.Drawing.Color.White
        Me.VdLineWeightCombo2.LineWeightDocument = Nothing
        Me.VdLineWeightCombo2.LineWeightFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.VdLineWeightCombo2.Location = New System.Drawing.Point(99, 134)
        Me.VdLineWeightCombo2.MaximumSize = New System.Drawing.Size(400, 21)
        Me.VdLineWeightCombo2.MaxNumberOfLineWeightsShown = 8
        Me.VdLineWeightCombo2.MinimumSize = New System.Drawing.Size(180, 21)
        Me.VdLineWeightCombo2.Name = "VdLineWeightCombo2"
        Me.VdLineWeightCombo2.SelectedLineWeightColor = System.Drawing.Color.LightBlue
        Me.VdLineWeightCombo2.ShowIconImage = True
        Me.VdLineWeightCombo2.Size = New System.Drawing.Size(242, 21)
        Me.VdLineWeightCombo2.TabIndex = 12
        Me.VdLineWeightCombo2.TextColor = System.Drawing.Color.Black
        Me.VdLineWeightCombo2.UserLineWeight = MiviTro.Professional.Constants.VdConstLineWeight.LW_0
        '
        'Layers
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(616, 362)
        Me.Controls.Add(Me.SplitContainer1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "Layers"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Layers"
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.Panel2.PerformLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.ToolStripContainer1.ContentPanel.ResumeLayout(False)
        Me.ToolStripContainer1.TopToolStripPanel.ResumeLayout(False)
        Me.ToolStripContainer1.TopToolStripPanel.PerformLayout()
        Me.ToolStripContainer1.ResumeLayout(False)
        Me.ToolStripContainer1.PerformLayout()
        Me.ToolStrip3.ResumeLayout(False)
        Me.ToolStrip3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents SplitContainer1 As SplitContainer
    Friend WithEvents ToolStripContainer1 As ToolStripContainer
    Friend WithEvents ToolStrip3 As ToolStrip
    Friend WithEvents ToolStripButtonAddFloorLayer As ToolStripButton
    Friend WithEvents ToolStripSeparator5 As ToolStripSeparator
    Friend WithEvents ToolStripButtonAddElectricalDesignLayer As ToolStripButton
    Friend WithEvents ToolStripSeparator6 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator7 As ToolStripSeparator
    Friend WithEvents ToolStripButtonDeleteLayer As ToolStripButton
    Friend WithEvents ToolStripSeparator8 As ToolStripSeparator
    Friend WithEvents ButtonColor As Button
    Friend WithEvents LabelColor As Label
    Friend WithEvents TextBoxName As TextBox
    Friend WithEvents LabelName As Label
    Friend WithEvents ComboBoxPageSize As ComboBox
    Friend WithEvents LabelPageSize As Label
    Public WithEvents ToolStripButtonRefreshTree As ToolStripButton
    Public WithEvents TreeView1 As TreeView
    Friend WithEvents Label1 As Label
    Friend WithEvents VdLineWeightCombo1 As vdLineWeightComboBox.vdLineWeightCombo
    Friend WithEvents Label2 As Label
    Friend WithEvents ButtonPrintColor As Button
    Friend WithEvents Label3 As Label
    Friend WithEvents VdLineWeightCombo2 As vdLineWeightComboBox.vdLineWeightCombo
End Class
