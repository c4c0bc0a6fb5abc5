<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class VALVANIX_EditGrid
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(VALVANIX_EditGrid))
        Me.ToolStripContainer1 = New System.Windows.Forms.ToolStripContainer()
        Me.SpreadsheetControl1 = New DevExpress.XtraSpreadsheet.SpreadsheetControl()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripSplitButtonVALVANIX = New System.Windows.Forms.ToolStripSplitButton()
        Me.VALVANIX_DBLoadSchedulesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VALVANIX_SelectedDBShedulesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.VALVANIX_AllSWBSchedulesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VALVANIX_SelectedLVPanelScheduleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSplitButtonADDC = New System.Windows.Forms.ToolStripSplitButton()
        Me.ADDC_DBLoadSchedulesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ADDC_SelectedDBShedulesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ADDC_AllSplitDBsLoadDistributionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ADDC_SelectedSplitDBLoadDistributionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.ADDC_AllSWBSchedulesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ADDC_SelectedLVPanelScheduleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButtonPrint = New System.Windows.Forms.ToolStripButton()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn9 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn10 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn11 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn12 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ToolStripContainer1.ContentPanel.SuspendLayout()
        Me.ToolStripContainer1.TopToolStripPanel.SuspendLayout()
        Me.ToolStripContainer1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStripContainer1
        '
        '
        'ToolStripContainer1.ContentPanel
        '
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.SpreadsheetControl1)
        Me.ToolStripContainer1.ContentPanel.Size = New System.Drawing.Size(834, 326)
        Me.ToolStripContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ToolStripContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStripContainer1.Name = "ToolStripContainer1"
        Me.ToolStripContainer1.Size = New System.Drawing.Size(834, 365)
        Me.ToolStripContainer1.TabIndex = 1
        Me.ToolStripContainer1.Text = "ToolStripContainer1"
        '
        'ToolStripContainer1.TopToolStripPanel
        '
        Me.ToolStripContainer1.TopToolStripPanel.Controls.Add(Me.ToolStrip1)
        '
        'SpreadsheetControl1
        '
        Me.SpreadsheetControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SpreadsheetControl1.Location = New System.Drawing.Point(0, 0)
        Me.SpreadsheetControl1.Name = "SpreadsheetControl1"
        Me.SpreadsheetControl1.Size = New System.Drawing.Size(834, 326)
        Me.SpreadsheetControl1.TabIndex = 1
        Me.SpreadsheetControl1.Text = "SpreadsheetControl1"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSplitButtonVALVANIX, Me.ToolStripSplitButtonADDC, Me.ToolStripSeparator3, Me.ToolStripButton1, Me.ToolStripSeparator4, Me.ToolStripButtonPrint})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(834, 39)
        Me.ToolStrip1.Stretch = True
        Me.ToolStrip1.TabIndex = 0
        '
        'ToolStripSplitButtonVALVANIX
        '
        Me.ToolStripSplitButtonVALVANIX.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.VALVANIX_DBLoadSchedulesToolStripMenuItem, Me.VALVANIX_SelectedDBShedulesToolStripMenuItem, Me.ToolStripSeparator1, Me.VALVANIX_AllSWBSchedulesToolStripMenuItem, Me.VALVANIX_SelectedLVPanelScheduleToolStripMenuItem})
        Me.ToolStripSplitButtonVALVANIX.Image = CType(resources.GetObject("ToolStripSplitButtonVALVANIX.Image"), System.Drawing.Image)
        Me.ToolStripSplitButtonVALVANIX.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripSplitButtonVALVANIX.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripSplitButtonVALVANIX.Name = "ToolStripSplitButtonVALVANIX"
        Me.ToolStripSplitButtonVALVANIX.Size = New System.Drawing.Size(136, 36)
        Me.ToolStripSplitButtonVALVANIX.Text = "VALVANIX Schedules"
        '
        'VALVANIX_DBLoadSchedulesToolStripMenuItem
        '
        Me.VALVANIX_DBLoadSchedulesToolStripMenuItem.Name = "VALVANIX_DBLoadSchedulesToolStripMenuItem"
        Me.VALVANIX_DBLoadSchedulesToolStripMenuItem.Size = New System.Drawing.Size(238, 22)
        Me.VALVANIX_DBLoadSchedulesToolStripMenuItem.Text = "All DBs - Load Distribution"
        '
        'VALVANIX_SelectedDBShedulesToolStripMenuItem
        '
        Me.VALVANIX_SelectedDBShedulesToolStripMenuItem.Name = "VALVANIX_SelectedDBShedulesToolStripMenuItem"
        Me.VALVANIX_SelectedDBShedulesToolStripMenuItem.Size = New System.Drawing.Size(238, 22)
        Me.VALVANIX_SelectedDBShedulesToolStripMenuItem.Text = "Selected DB - Load Distribution"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(235, 6)
        '
        'VALVANIX_AllSWBSchedulesToolStripMenuItem
        '
        Me.VALVANIX_AllSWBSchedulesToolStripMenuItem.Name = "VALVANIX_AllSWBSchedulesToolStripMenuItem"
        Me.VALVANIX_AllSWBSchedulesToolStripMenuItem.Size = New System.Drawing.Size(238, 22)
        Me.VALVANIX_AllSWBSchedulesToolStripMenuItem.Text = "All DBs Schedule"
        '
        'VALVANIX_SelectedLVPanelScheduleToolStripMenuItem
        '
        Me.VALVANIX_SelectedLVPanelScheduleToolStripMenuItem.Name = "VALVANIX_SelectedLVPanelScheduleToolStripMenuItem"
        Me.VALVANIX_SelectedLVPanelScheduleToolStripMenuItem.Size = New System.Drawing.Size(238, 22)
        Me.VALVANIX_SelectedLVPanelScheduleToolStripMenuItem.Text = "Selected DB Schedule"
        '
        'ToolStripSplitButtonADDC
        '
        Me.ToolStripSplitButtonADDC.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ADDC_DBLoadSchedulesToolStripMenuItem, Me.ADDC_SelectedDBShedulesToolStripMenuItem, Me.ToolStripSeparator2, Me.ADDC_AllSplitDBsLoadDistributionToolStripMenuItem, Me.ADDC_SelectedSplitDBLoadDistributionToolStripMenuItem, Me.ToolStripSeparator5, Me.ADDC_AllSWBSchedulesToolStripMenuItem, Me.ADDC_SelectedLVPanelScheduleToolStripMenuItem})
        Me.ToolStripSplitButtonADDC.Image = CType(resources.GetObject("ToolStripSplitButtonADDC.Image"), System.Drawing.Image)
        Me.ToolStripSplitButtonADDC.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripSplitButtonADDC.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripSplitButtonADDC.Name = "ToolStripSplitButtonADDC"
        Me.ToolStripSplitButtonADDC.Size = New System.Drawing.Size(135, 36)
        Me.ToolStripSplitButtonADDC.Text = "ADDC Schedules"
        '
        'ADDC_DBLoadSchedulesToolStripMenuItem
        '
        Me.ADDC_DBLoadSchedulesToolStripMenuItem.Name = "ADDC_DBLoadSchedulesToolStripMenuItem"
        Me.ADDC_DBLoadSchedulesToolStripMenuItem.Size = New System.Drawing.Size(264, 22)
        Me.ADDC_DBLoadSchedulesToolStripMenuItem.Text = "All DBs - Load Distribution"
        '
        'ADDC_SelectedDBShedulesToolStripMenuItem
        '
        Me.ADDC_SelectedDBShedulesToolStripMenuItem.Name = "ADDC_SelectedDBShedulesToolStripMenuItem"
        Me.ADDC_SelectedDBShedulesToolStripMenuItem.Size = New System.Drawing.Size(264, 22)
        Me.ADDC_SelectedDBShedulesToolStripMenuItem.Text = "Selected DB - Load Distribution"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(261, 6)
        '
        'ADDC_AllSplitDBsLoadDistributionToolStripMenuItem
        '
        Me.ADDC_AllSplitDBsLoadDistributionToolStripMenuItem.Name = "ADDC_AllSplitDBsLoadDistributionToolStripMenuItem"
        Me.ADDC_AllSplitDBsLoadDistributionToolStripMenuItem.Size = New System.Drawing.Size(264, 22)
        Me.ADDC_AllSplitDBsLoadDistributionToolStripMenuItem.Text = "All Split DBs - Load Distribution"
        '
        'ADDC_SelectedSplitDBLoadDistributionToolStripMenuItem
        '
        Me.ADDC_SelectedSplitDBLoadDistributionToolStripMenuItem.Name = "ADDC_SelectedSplitDBLoadDistributionToolStripMenuItem"
        Me.ADDC_SelectedSplitDBLoadDistributionToolStripMenuItem.Size = New System.Drawing.Size(264, 22)
        Me.ADDC_SelectedSplitDBLoadDistributionToolStripMenuItem.Text = "Selected Split DB - Load Distribution"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(261, 6)
        '
        'ADDC_AllSWBSchedulesToolStripMenuItem
        '
        Me.ADDC_AllSWBSchedulesToolStripMenuItem.Name = "ADDC_AllSWBSchedulesToolStripMenuItem"
        Me.ADDC_AllSWBSchedulesToolStripMenuItem.Size = New System.Drawing.Size(264, 22)
        Me.ADDC_AllSWBSchedulesToolStripMenuItem.Text = "All DBs Schedule"
        '
        'ADDC_SelectedLVPanelScheduleToolStripMenuItem
        '
        Me.ADDC_SelectedLVPanelScheduleToolStripMenuItem.Name = "ADDC_SelectedLVPanelScheduleToolStripMenuItem"
        Me.ADDC_SelectedLVPanelScheduleToolStripMenuItem.Size = New System.Drawing.Size(264, 22)
        Me.ADDC_SelectedLVPanelScheduleToolStripMenuItem.Text = "Selected DB Schedule"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 39)
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.Image = CType(resources.GetObject("ToolStripButton1.Image"), System.Drawing.Image)
        Me.ToolStripButton1.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(77, 36)
        Me.ToolStripButton1.Text = "Export"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 39)
        '
        'ToolStripButtonPrint
        '
        Me.ToolStripButtonPrint.Image = My.Resources.Resources.print_32x32
        Me.ToolStripButtonPrint.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButtonPrint.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonPrint.Name = "ToolStripButtonPrint"
        Me.ToolStripButtonPrint.Size = New System.Drawing.Size(68, 36)
        Me.ToolStripButtonPrint.Text = "Print"
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.HeaderText = "Description"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.HeaderText = "SL No."
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.HeaderText = "CIR No."
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.ReadOnly = True
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.HeaderText = "MCB RTG. IN AMPS"
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.ReadOnly = True
        '
        'DataGridViewTextBoxColumn5
        '
        Me.DataGridViewTextBoxColumn5.HeaderText = "CCT WIRE SIZE mm²"
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.ReadOnly = True
        '
        'DataGridViewTextBoxColumn6
        '
        Me.DataGridViewTextBoxColumn6.HeaderText = "ECC WIRE SIZE mm²"
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        Me.DataGridViewTextBoxColumn6.ReadOnly = True
        '
        'DataGridViewTextBoxColumn7
        '
        Me.DataGridViewTextBoxColumn7.HeaderText = "ROOM/ AREA"
        Me.DataGridViewTextBoxColumn7.Name = "DataGridViewTextBoxColumn7"
        Me.DataGridViewTextBoxColumn7.ReadOnly = True
        '
        'DataGridViewTextBoxColumn8
        '
        Me.DataGridViewTextBoxColumn8.HeaderText = "WATTS/ UNIT"
        Me.DataGridViewTextBoxColumn8.Name = "DataGridViewTextBoxColumn8"
        Me.DataGridViewTextBoxColumn8.ReadOnly = True
        '
        'DataGridViewTextBoxColumn9
        '
        Me.DataGridViewTextBoxColumn9.HeaderText = "R"
        Me.DataGridViewTextBoxColumn9.Name = "DataGridViewTextBoxColumn9"
        Me.DataGridViewTextBoxColumn9.ReadOnly = True
        '
        'DataGridViewTextBoxColumn10
        '
        Me.DataGridViewTextBoxColumn10.HeaderText = "Y"
        Me.DataGridViewTextBoxColumn10.Name = "DataGridViewTextBoxColumn10"
        Me.DataGridViewTextBoxColumn10.ReadOnly = True
        '
        'DataGridViewTextBoxColumn11
        '
        Me.DataGridViewTextBoxColumn11.HeaderText = "B"
        Me.DataGridViewTextBoxColumn11.Name = "DataGridViewTextBoxColumn11"
        Me.DataGridViewTextBoxColumn11.ReadOnly = True
        '
        'DataGridViewTextBoxColumn12
        '
        Me.DataGridViewTextBoxColumn12.HeaderText = "REMARKS"
        Me.DataGridViewTextBoxColumn12.Name = "DataGridViewTextBoxColumn12"
        Me.DataGridViewTextBoxColumn12.ReadOnly = True
        '
        'VALVANIX_EditGrid
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.ToolStripContainer1)
        Me.Name = "VALVANIX_EditGrid"
        Me.Size = New System.Drawing.Size(834, 365)
        Me.ToolStripContainer1.ContentPanel.ResumeLayout(False)
        Me.ToolStripContainer1.TopToolStripPanel.ResumeLayout(False)
        Me.ToolStripContainer1.TopToolStripPanel.PerformLayout()
        Me.ToolStripContainer1.ResumeLayout(False)
        Me.ToolStripContainer1.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents DataGridViewTextBoxColumn1 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn5 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn6 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn7 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn8 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn9 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn10 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn11 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn12 As DataGridViewTextBoxColumn
    Friend WithEvents ToolStripContainer1 As ToolStripContainer
    Friend WithEvents ToolStrip1 As ToolStrip
    Friend WithEvents SpreadsheetControl1 As DevExpress.XtraSpreadsheet.SpreadsheetControl
    Friend WithEvents ToolStripSplitButtonVALVANIX As ToolStripSplitButton
    Friend WithEvents VALVANIX_DBLoadSchedulesToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripButton1 As ToolStripButton
    Friend WithEvents VALVANIX_SelectedDBShedulesToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator3 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator4 As ToolStripSeparator
    Friend WithEvents ToolStripButtonPrint As ToolStripButton
    Friend WithEvents VALVANIX_AllSWBSchedulesToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents VALVANIX_SelectedLVPanelScheduleToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSplitButtonADDC As ToolStripSplitButton
    Friend WithEvents ADDC_DBLoadSchedulesToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ADDC_SelectedDBShedulesToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As ToolStripSeparator
    Friend WithEvents ADDC_AllSWBSchedulesToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ADDC_SelectedLVPanelScheduleToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
    Friend WithEvents ADDC_AllSplitDBsLoadDistributionToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ADDC_SelectedSplitDBLoadDistributionToolStripMenuItem As ToolStripMenuItem
End Class
