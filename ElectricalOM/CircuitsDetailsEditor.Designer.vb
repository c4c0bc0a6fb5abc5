<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CircuitsDetailsEditor
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CircuitsDetailsEditor))
        TabControlPhases = New TabControl()
        TabPage3Ph = New TabPage()
        TabPage1Ph = New TabPage()
        TabPageDC = New TabPage()
        ToolStripContainer1 = New ToolStripContainer()
        ToolStrip1 = New ToolStrip()
        ToolStripButtonDeep = New ToolStripButton()
        ToolStripSeparator1 = New ToolStripSeparator()
        ToolStripButtonShowElementsWithWarnings = New ToolStripButton()
        DataGridViewTextBoxColumn1 = New DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn2 = New DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn3 = New DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn4 = New DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn5 = New DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn6 = New DataGridViewTextBoxColumn()
        ToolStripSeparator2 = New ToolStripSeparator()
        ToolStripButtonExport = New ToolStripButton()
        TabControlPhases.SuspendLayout()
        ToolStripContainer1.ContentPanel.SuspendLayout()
        ToolStripContainer1.TopToolStripPanel.SuspendLayout()
        ToolStripContainer1.SuspendLayout()
        ToolStrip1.SuspendLayout()
        SuspendLayout()
        ' 
        ' TabControlPhases
        ' 
        TabControlPhases.Controls.Add(TabPage3Ph)
        TabControlPhases.Controls.Add(TabPage1Ph)
        TabControlPhases.Controls.Add(TabPageDC)
        TabControlPhases.Dock = DockStyle.Fill
        TabControlPhases.Location = New Point(0, 0)
        TabControlPhases.Name = "TabControlPhases"
        TabControlPhases.SelectedIndex = 0
        TabControlPhases.Size = New Size(569, 397)
        TabControlPhases.TabIndex = 2
        ' 
        ' TabPage3Ph
        ' 
        TabPage3Ph.Location = New Point(4, 22)
        TabPage3Ph.Name = "TabPage3Ph"
        TabPage3Ph.Padding = New Padding(3)
        TabPage3Ph.Size = New Size(561, 371)
        TabPage3Ph.TabIndex = 1
        TabPage3Ph.Text = "Three phase"
        TabPage3Ph.UseVisualStyleBackColor = True
        ' 
        ' TabPage1Ph
        ' 
        TabPage1Ph.Location = New Point(4, 22)
        TabPage1Ph.Name = "TabPage1Ph"
        TabPage1Ph.Padding = New Padding(3)
        TabPage1Ph.Size = New Size(561, 371)
        TabPage1Ph.TabIndex = 0
        TabPage1Ph.Text = "Single phase"
        TabPage1Ph.UseVisualStyleBackColor = True
        ' 
        ' TabPageDC
        ' 
        TabPageDC.Location = New Point(4, 22)
        TabPageDC.Name = "TabPageDC"
        TabPageDC.Padding = New Padding(3)
        TabPageDC.Size = New Size(561, 371)
        TabPageDC.TabIndex = 2
        TabPageDC.Text = "DC"
        TabPageDC.UseVisualStyleBackColor = True
        ' 
        ' ToolStripContainer1
        ' 
        ToolStripContainer1.BottomToolStripPanelVisible = False
        ToolStripContainer1.ContentPanel.Controls.Add(TabControlPhases)
        ToolStripContainer1.ContentPanel.Size = New Size(569, 397)
        ToolStripContainer1.Dock = DockStyle.Fill
        ToolStripContainer1.LeftToolStripPanelVisible = False
        ToolStripContainer1.Location = New Point(0, 0)
        ToolStripContainer1.Name = "ToolStripContainer1"
        ToolStripContainer1.RightToolStripPanelVisible = False
        ToolStripContainer1.Size = New Size(569, 422)
        ToolStripContainer1.TabIndex = 3
        ToolStripContainer1.Text = "ToolStripContainer1"
        ' 
        ' ToolStripContainer1.TopToolStripPanel
        ' 
        ToolStripContainer1.TopToolStripPanel.Controls.Add(ToolStrip1)
        ' 
        ' ToolStrip1
        ' 
        ToolStrip1.Dock = DockStyle.None
        ToolStrip1.GripStyle = ToolStripGripStyle.Hidden
        ToolStrip1.Items.AddRange(New ToolStripItem() {ToolStripButtonDeep, ToolStripSeparator1, ToolStripButtonShowElementsWithWarnings, ToolStripSeparator2, ToolStripButtonExport})
        ToolStrip1.Location = New Point(0, 0)
        ToolStrip1.Name = "ToolStrip1"
        ToolStrip1.Size = New Size(569, 25)
        ToolStrip1.Stretch = True
        ToolStrip1.TabIndex = 0
        ' 
        ' ToolStripButtonDeep
        ' 
        ToolStripButtonDeep.CheckOnClick = True
        ToolStripButtonDeep.Image = CType(resources.GetObject("ToolStripButtonDeep.Image"), Image)
        ToolStripButtonDeep.ImageTransparentColor = Color.Magenta
        ToolStripButtonDeep.Name = "ToolStripButtonDeep"
        ToolStripButtonDeep.Size = New Size(89, 22)
        ToolStripButtonDeep.Text = "Deep listing"
        ' 
        ' ToolStripSeparator1
        ' 
        ToolStripSeparator1.Name = "ToolStripSeparator1"
        ToolStripSeparator1.Size = New Size(6, 25)
        ' 
        ' ToolStripButtonShowElementsWithWarnings
        ' 
        ToolStripButtonShowElementsWithWarnings.CheckOnClick = True
        ToolStripButtonShowElementsWithWarnings.Image = My.Resources.Resources.Warning_16x16
        ToolStripButtonShowElementsWithWarnings.ImageTransparentColor = Color.Magenta
        ToolStripButtonShowElementsWithWarnings.Name = "ToolStripButtonShowElementsWithWarnings"
        ToolStripButtonShowElementsWithWarnings.Size = New Size(184, 22)
        ToolStripButtonShowElementsWithWarnings.Text = "Show elements with warnings"
        ' 
        ' DataGridViewTextBoxColumn1
        ' 
        DataGridViewTextBoxColumn1.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewTextBoxColumn1.Frozen = True
        DataGridViewTextBoxColumn1.HeaderText = "ElementName"
        DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        DataGridViewTextBoxColumn1.ReadOnly = True
        DataGridViewTextBoxColumn1.Visible = False
        DataGridViewTextBoxColumn1.Width = 150
        ' 
        ' DataGridViewTextBoxColumn2
        ' 
        DataGridViewTextBoxColumn2.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewTextBoxColumn2.Frozen = True
        DataGridViewTextBoxColumn2.HeaderText = "Element"
        DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        DataGridViewTextBoxColumn2.ReadOnly = True
        DataGridViewTextBoxColumn2.Width = 200
        ' 
        ' DataGridViewTextBoxColumn3
        ' 
        DataGridViewTextBoxColumn3.HeaderText = "Phase"
        DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        DataGridViewTextBoxColumn3.ReadOnly = True
        DataGridViewTextBoxColumn3.Width = 92
        ' 
        ' DataGridViewTextBoxColumn4
        ' 
        DataGridViewTextBoxColumn4.HeaderText = "Conductor Type"
        DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        DataGridViewTextBoxColumn4.ReadOnly = True
        DataGridViewTextBoxColumn4.Width = 91
        ' 
        ' DataGridViewTextBoxColumn5
        ' 
        DataGridViewTextBoxColumn5.HeaderText = "Conductor Size"
        DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        DataGridViewTextBoxColumn5.ReadOnly = True
        DataGridViewTextBoxColumn5.Width = 92
        ' 
        ' DataGridViewTextBoxColumn6
        ' 
        DataGridViewTextBoxColumn6.HeaderText = "Protective Device"
        DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        DataGridViewTextBoxColumn6.ReadOnly = True
        DataGridViewTextBoxColumn6.Width = 91
        ' 
        ' ToolStripSeparator2
        ' 
        ToolStripSeparator2.Name = "ToolStripSeparator2"
        ToolStripSeparator2.Size = New Size(6, 25)
        ' 
        ' ToolStripButtonExport
        ' 
        ToolStripButtonExport.Image = CType(resources.GetObject("ToolStripButtonExport.Image"), Image)
        ToolStripButtonExport.ImageTransparentColor = Color.Magenta
        ToolStripButtonExport.Name = "ToolStripButtonExport"
        ToolStripButtonExport.Size = New Size(105, 22)
        ToolStripButtonExport.Text = "Export to Excel"
        ' 
        ' CircuitsDetailsEditor
        ' 
        AutoScaleDimensions = New SizeF(96F, 96F)
        AutoScaleMode = AutoScaleMode.Dpi
        Controls.Add(ToolStripContainer1)
        Name = "CircuitsDetailsEditor"
        Size = New Size(569, 422)
        TabControlPhases.ResumeLayout(False)
        ToolStripContainer1.ContentPanel.ResumeLayout(False)
        ToolStripContainer1.TopToolStripPanel.ResumeLayout(False)
        ToolStripContainer1.TopToolStripPanel.PerformLayout()
        ToolStripContainer1.ResumeLayout(False)
        ToolStripContainer1.PerformLayout()
        ToolStrip1.ResumeLayout(False)
        ToolStrip1.PerformLayout()
        ResumeLayout(False)
    End Sub
    Friend WithEvents DataGridViewTextBoxColumn1 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn5 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn6 As DataGridViewTextBoxColumn
    Friend WithEvents TabControlPhases As TabControl
    Friend WithEvents TabPage1Ph As TabPage
    Friend WithEvents TabPage3Ph As TabPage
    Friend WithEvents ToolStripContainer1 As ToolStripContainer

    Friend WithEvents ToolStrip1 As ToolStrip
    Friend WithEvents ToolStripButtonDeep As ToolStripButton
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents ToolStripButtonShowElementsWithWarnings As ToolStripButton
    Friend WithEvents TabPageDC As TabPage
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
    Friend WithEvents ToolStripButtonExport As ToolStripButton
End Class
