<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AllDBDetails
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AllDBDetails))
        Me.GridControl1 = New DevExpress.XtraGrid.GridControl()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CopyBelowToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.DBDescription = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.SupplyFrom = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.Location = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.Status = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemComboBox1 = New DevExpress.XtraEditors.Repository.RepositoryItemComboBox()
        Me.Zs = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.Ipf = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.Polarity = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemComboBox2 = New DevExpress.XtraEditors.Repository.RepositoryItemComboBox()
        Me.PhaseSequence = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemComboBox3 = New DevExpress.XtraEditors.Repository.RepositoryItemComboBox()
        Me.RCDIDn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.SPDDetails = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemComboBox5 = New DevExpress.XtraEditors.Repository.RepositoryItemComboBox()
        Me.SPDCheck = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumnOtherCableType = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemMemoEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit()
        Me.RepositoryItemComboBox4 = New DevExpress.XtraEditors.Repository.RepositoryItemComboBox()
        Me.ToolStripContainer1 = New System.Windows.Forms.ToolStripContainer()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButtontFillAllTestDetailsInDBDetails = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ButtonDetails = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButtonPrint = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemComboBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemComboBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemComboBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemComboBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemMemoEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemComboBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStripContainer1.ContentPanel.SuspendLayout()
        Me.ToolStripContainer1.TopToolStripPanel.SuspendLayout()
        Me.ToolStripContainer1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GridControl1
        '
        Me.GridControl1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.GridControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridControl1.Location = New System.Drawing.Point(0, 0)
        Me.GridControl1.MainView = Me.GridView1
        Me.GridControl1.Name = "GridControl1"
        Me.GridControl1.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemComboBox1, Me.RepositoryItemComboBox2, Me.RepositoryItemComboBox3, Me.RepositoryItemComboBox4, Me.RepositoryItemComboBox5, Me.RepositoryItemMemoEdit1})
        Me.GridControl1.Size = New System.Drawing.Size(1101, 704)
        Me.GridControl1.TabIndex = 1
        Me.GridControl1.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView1})
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CopyBelowToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(163, 26)
        '
        'CopyBelowToolStripMenuItem
        '
        Me.CopyBelowToolStripMenuItem.Name = "CopyBelowToolStripMenuItem"
        Me.CopyBelowToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F10
        Me.CopyBelowToolStripMenuItem.Size = New System.Drawing.Size(162, 22)
        Me.CopyBelowToolStripMenuItem.Text = "Copy below"
        '
        'GridView1
        '
        Me.GridView1.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.DBDescription, Me.SupplyFrom, Me.Location, Me.Status, Me.Zs, Me.Ipf, Me.Polarity, Me.PhaseSequence, Me.RCDIDn, Me.SPDDetails, Me.SPDCheck, Me.GridColumnOtherCableType})
        Me.GridView1.GridControl = Me.GridControl1
        Me.GridView1.Name = "GridView1"
        Me.GridView1.OptionsDetail.EnableMasterViewMode = False
        Me.GridView1.OptionsDetail.ShowDetailTabs = False
        Me.GridView1.OptionsDetail.ShowEmbeddedDetailIndent = DevExpress.Utils.DefaultBoolean.[False]
        Me.GridView1.OptionsDetail.SmartDetailExpand = False
        Me.GridView1.OptionsView.ColumnHeaderAutoHeight = DevExpress.Utils.DefaultBoolean.[True]
        Me.GridView1.OptionsView.RowAutoHeight = True
        Me.GridView1.OptionsView.ShowGroupPanel = False
        '
        'DBDescription
        '
        Me.DBDescription.Caption = "DB"
        Me.DBDescription.Name = "DBDescription"
        Me.DBDescription.Visible = True
        Me.DBDescription.VisibleIndex = 0
        Me.DBDescription.Width = 132
        '
        'SupplyFrom
        '
        Me.SupplyFrom.Caption = "Supply from"
        Me.SupplyFrom.Name = "SupplyFrom"
        Me.SupplyFrom.Visible = True
        Me.SupplyFrom.VisibleIndex = 1
        Me.SupplyFrom.Width = 259
        '
        'Location
        '
        Me.Location.Caption = "Location"
        Me.Location.Name = "Location"
        Me.Location.Visible = True
        Me.Location.VisibleIndex = 2
        Me.Location.Width = 193
        '
        'Status
        '
        Me.Status.AppearanceCell.Options.UseTextOptions = True
        Me.Status.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.Status.AppearanceHeader.Options.UseTextOptions = True
        Me.Status.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.Status.Caption = "Status"
        Me.Status.ColumnEdit = Me.RepositoryItemComboBox1
        Me.Status.MinWidth = 100
        Me.Status.Name = "Status"
        Me.Status.OptionsColumn.FixedWidth = True
        Me.Status.Visible = True
        Me.Status.VisibleIndex = 3
        Me.Status.Width = 62
        '
        'RepositoryItemComboBox1
        '
        Me.RepositoryItemComboBox1.AutoHeight = False
        Me.RepositoryItemComboBox1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemComboBox1.Items.AddRange(New Object() {"--Status--", "Draft", "Under review", "Completed"})
        Me.RepositoryItemComboBox1.Name = "RepositoryItemComboBox1"
        '
        'Zs
        '
        Me.Zs.AppearanceCell.Options.UseTextOptions = True
        Me.Zs.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.Zs.AppearanceHeader.Options.UseTextOptions = True
        Me.Zs.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.Zs.Caption = "Zs at DB (Ω)"
        Me.Zs.MinWidth = 70
        Me.Zs.Name = "Zs"
        Me.Zs.OptionsColumn.FixedWidth = True
        Me.Zs.Visible = True
        Me.Zs.VisibleIndex = 4
        Me.Zs.Width = 52
        '
        'Ipf
        '
        Me.Ipf.AppearanceCell.Options.UseTextOptions = True
        Me.Ipf.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.Ipf.AppearanceHeader.Options.UseTextOptions = True
        Me.Ipf.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.Ipf.Caption = "Ipf (kA)"
        Me.Ipf.MinWidth = 70
        Me.Ipf.Name = "Ipf"
        Me.Ipf.OptionsColumn.FixedWidth = True
        Me.Ipf.Visible = True
        Me.Ipf.VisibleIndex = 5
        Me.Ipf.Width = 20
        '
        'Polarity
        '
        Me.Polarity.AppearanceCell.Options.UseTextOptions = True
        Me.Polarity.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.Polarity.AppearanceHeader.Options.UseTextOptions = True
        Me.Polarity.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.Polarity.Caption = "Polarity"
        Me.Polarity.ColumnEdit = Me.RepositoryItemComboBox2
        Me.Polarity.MinWidth = 70
        Me.Polarity.Name = "Polarity"
        Me.Polarity.OptionsColumn.FixedWidth = True
        Me.Polarity.Visible = True
        Me.Polarity.VisibleIndex = 6
        Me.Polarity.Width = 20
        '
        'RepositoryItemComboBox2
        '
        Me.RepositoryItemComboBox2.AutoHeight = False
        Me.RepositoryItemComboBox2.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemComboBox2.Name = "RepositoryItemComboBox2"
        '
        'PhaseSequence
        '
        Me.PhaseSequence.AppearanceCell.Options.UseTextOptions = True
        Me.PhaseSequence.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.PhaseSequence.AppearanceHeader.Options.UseTextOptions = True
        Me.PhaseSequence.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.PhaseSequence.Caption = "Phase sequence"
        Me.PhaseSequence.ColumnEdit = Me.RepositoryItemComboBox3
        Me.PhaseSequence.MinWidth = 70
        Me.PhaseSequence.Name = "PhaseSequence"
        Me.PhaseSequence.OptionsColumn.FixedWidth = True
        Me.PhaseSequence.Visible = True
        Me.PhaseSequence.VisibleIndex = 7
        Me.PhaseSequence.Width = 58
        '
        'RepositoryItemComboBox3
        '
        Me.RepositoryItemComboBox3.AutoHeight = False
        Me.RepositoryItemComboBox3.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemComboBox3.Name = "RepositoryItemComboBox3"
        '
        'RCDIDn
        '
        Me.RCDIDn.AppearanceCell.Options.UseTextOptions = True
        Me.RCDIDn.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.RCDIDn.AppearanceHeader.Options.UseTextOptions = True
        Me.RCDIDn.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.RCDIDn.Caption = "RCD time (ms)"
        Me.RCDIDn.MinWidth = 70
        Me.RCDIDn.Name = "RCDIDn"
        Me.RCDIDn.OptionsColumn.FixedWidth = True
        Me.RCDIDn.Visible = True
        Me.RCDIDn.VisibleIndex = 8
        Me.RCDIDn.Width = 65
        '
        'SPDDetails
        '
        Me.SPDDetails.AppearanceCell.Options.UseTextOptions = True
        Me.SPDDetails.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.SPDDetails.AppearanceHeader.Options.UseTextOptions = True
        Me.SPDDetails.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.SPDDetails.Caption = "SPD Details"
        Me.SPDDetails.ColumnEdit = Me.RepositoryItemComboBox5
        Me.SPDDetails.FieldName = "SpdDetails"
        Me.SPDDetails.Name = "SPDDetails"
        Me.SPDDetails.OptionsColumn.FixedWidth = True
        Me.SPDDetails.Visible = True
        Me.SPDDetails.VisibleIndex = 9
        '
        'RepositoryItemComboBox5
        '
        Me.RepositoryItemComboBox5.AutoHeight = False
        Me.RepositoryItemComboBox5.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemComboBox5.Items.AddRange(New Object() {"T1", "T1+T2", "T2", "T2+T3", "T3", "T1+T2+T3", "N/A"})
        Me.RepositoryItemComboBox5.Name = "RepositoryItemComboBox5"
        '
        'SPDCheck
        '
        Me.SPDCheck.AppearanceCell.Options.UseTextOptions = True
        Me.SPDCheck.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.SPDCheck.AppearanceHeader.Options.UseTextOptions = True
        Me.SPDCheck.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.SPDCheck.Caption = "SPD Check"
        Me.SPDCheck.ColumnEdit = Me.RepositoryItemComboBox2
        Me.SPDCheck.FieldName = "SpdStatus"
        Me.SPDCheck.Name = "SPDCheck"
        Me.SPDCheck.OptionsColumn.FixedWidth = True
        Me.SPDCheck.Visible = True
        Me.SPDCheck.VisibleIndex = 10
        '
        'GridColumnOtherCableType
        '
        Me.GridColumnOtherCableType.AppearanceCell.Options.UseTextOptions = True
        Me.GridColumnOtherCableType.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumnOtherCableType.AppearanceHeader.Options.UseTextOptions = True
        Me.GridColumnOtherCableType.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumnOtherCableType.Caption = "Other Cable"
        Me.GridColumnOtherCableType.ColumnEdit = Me.RepositoryItemMemoEdit1
        Me.GridColumnOtherCableType.FieldName = "OtherCableType"
        Me.GridColumnOtherCableType.Name = "GridColumnOtherCableType"
        Me.GridColumnOtherCableType.Visible = True
        Me.GridColumnOtherCableType.VisibleIndex = 11
        Me.GridColumnOtherCableType.Width = 100
        '
        'RepositoryItemMemoEdit1
        '
        Me.RepositoryItemMemoEdit1.Name = "RepositoryItemMemoEdit1"
        '
        'RepositoryItemComboBox4
        '
        Me.RepositoryItemComboBox4.AutoHeight = False
        Me.RepositoryItemComboBox4.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemComboBox4.Name = "RepositoryItemComboBox4"
        '
        'ToolStripContainer1
        '
        '
        'ToolStripContainer1.ContentPanel
        '
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.GridControl1)
        Me.ToolStripContainer1.ContentPanel.Size = New System.Drawing.Size(1101, 704)
        Me.ToolStripContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ToolStripContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStripContainer1.Name = "ToolStripContainer1"
        Me.ToolStripContainer1.Size = New System.Drawing.Size(1101, 729)
        Me.ToolStripContainer1.TabIndex = 2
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
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButtontFillAllTestDetailsInDBDetails, Me.ToolStripSeparator1, Me.ToolStripButton1, Me.ToolStripSeparator2, Me.ButtonDetails, Me.ToolStripSeparator3, Me.ToolStripButtonPrint, Me.ToolStripSeparator4, Me.ToolStripButton2})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(1101, 25)
        Me.ToolStrip1.Stretch = True
        Me.ToolStrip1.TabIndex = 0
        '
        'ToolStripButtontFillAllTestDetailsInDBDetails
        '
        Me.ToolStripButtontFillAllTestDetailsInDBDetails.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ToolStripButtontFillAllTestDetailsInDBDetails.Image = CType(resources.GetObject("ToolStripButtontFillAllTestDetailsInDBDetails.Image"), System.Drawing.Image)
        Me.ToolStripButtontFillAllTestDetailsInDBDetails.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtontFillAllTestDetailsInDBDetails.Name = "ToolStripButtontFillAllTestDetailsInDBDetails"
        Me.ToolStripButtontFillAllTestDetailsInDBDetails.Size = New System.Drawing.Size(196, 22)
        Me.ToolStripButtontFillAllTestDetailsInDBDetails.Text = "Fill all DBs details from design model"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.Image = CType(resources.GetObject("ToolStripButton1.Image"), System.Drawing.Image)
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(195, 22)
        Me.ToolStripButton1.Text = "Fill All tests from submited tests"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'ButtonDetails
        '
        Me.ButtonDetails.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ButtonDetails.Image = CType(resources.GetObject("ButtonDetails.Image"), System.Drawing.Image)
        Me.ButtonDetails.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ButtonDetails.Name = "ButtonDetails"
        Me.ButtonDetails.Size = New System.Drawing.Size(59, 22)
        Me.ButtonDetails.Text = "Details"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripButtonPrint
        '
        Me.ToolStripButtonPrint.Image = CType(resources.GetObject("ToolStripButtonPrint.Image"), System.Drawing.Image)
        Me.ToolStripButtonPrint.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonPrint.Name = "ToolStripButtonPrint"
        Me.ToolStripButtonPrint.Size = New System.Drawing.Size(52, 22)
        Me.ToolStripButtonPrint.Text = "Print"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripButton2
        '
        Me.ToolStripButton2.Image = CType(resources.GetObject("ToolStripButton2.Image"), System.Drawing.Image)
        Me.ToolStripButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.ToolStripButton2.Size = New System.Drawing.Size(103, 22)
        Me.ToolStripButton2.Text = "Export to Excel"
        '
        'AllDBDetails
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(1101, 729)
        Me.Controls.Add(Me.ToolStripContainer1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimizeBox = False
        Me.Name = "AllDBDetails"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "All DB Details"
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemComboBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemComboBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemComboBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemComboBox5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemMemoEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemComboBox4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStripContainer1.ContentPanel.ResumeLayout(False)
        Me.ToolStripContainer1.TopToolStripPanel.ResumeLayout(False)
        Me.ToolStripContainer1.TopToolStripPanel.PerformLayout()
        Me.ToolStripContainer1.ResumeLayout(False)
        Me.ToolStripContainer1.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GridControl1 As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridView1 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents DBDescription As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents Status As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RepositoryItemComboBox1 As DevExpress.XtraEditors.Repository.RepositoryItemComboBox
    Friend WithEvents Zs As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents Ipf As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents Polarity As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RepositoryItemComboBox2 As DevExpress.XtraEditors.Repository.RepositoryItemComboBox
    Friend WithEvents PhaseSequence As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RepositoryItemComboBox3 As DevExpress.XtraEditors.Repository.RepositoryItemComboBox
    Friend WithEvents RCDIDn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RepositoryItemComboBox4 As DevExpress.XtraEditors.Repository.RepositoryItemComboBox
    Friend WithEvents ToolStripContainer1 As ToolStripContainer
    Friend WithEvents ToolStrip1 As ToolStrip
    Friend WithEvents Location As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents SupplyFrom As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents ToolStripButton1 As ToolStripButton
    Friend WithEvents ToolStripButtontFillAllTestDetailsInDBDetails As ToolStripButton
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
    Friend WithEvents ButtonDetails As ToolStripButton
    Friend WithEvents ToolStripSeparator3 As ToolStripSeparator
    Friend WithEvents ToolStripButtonPrint As ToolStripButton
    Friend WithEvents SPDDetails As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents SPDCheck As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RepositoryItemComboBox5 As DevExpress.XtraEditors.Repository.RepositoryItemComboBox
    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
    Friend WithEvents CopyBelowToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As ToolStripSeparator
    Friend WithEvents ToolStripButton2 As ToolStripButton
    Friend WithEvents GridColumnOtherCableType As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RepositoryItemMemoEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit
End Class
