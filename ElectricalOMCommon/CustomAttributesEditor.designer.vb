<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class CustomAttributesEditor
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CustomAttributesEditor))
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn9 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewButtonColumn1 = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.dgvAttributes = New System.Windows.Forms.DataGridView()
        Me.colGuid = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colInsert = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.colName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colValue = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCoverPage = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.colScope = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.tsbNew = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbDelete = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbReorder = New System.Windows.Forms.ToolStripLabel()
        Me.tsbUp = New System.Windows.Forms.ToolStripButton()
        Me.tsbDown = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.tscPage = New System.Windows.Forms.ToolStripComboBox()
        Me.tslPage = New System.Windows.Forms.ToolStripLabel()
        Me.tlsMain = New System.Windows.Forms.ToolStrip()
        Me.tsdTools = New System.Windows.Forms.ToolStripDropDownButton()
        Me.tsmiCreateDefault = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiExport = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiImport = New System.Windows.Forms.ToolStripMenuItem()
        Me.grbMain = New System.Windows.Forms.GroupBox()
        Me.tsbRefresh = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        CType(Me.dgvAttributes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tlsMain.SuspendLayout()
        Me.grbMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle2.NullValue = Nothing
        Me.DataGridViewTextBoxColumn1.DefaultCellStyle = DataGridViewCellStyle2
        Me.DataGridViewTextBoxColumn1.Frozen = True
        Me.DataGridViewTextBoxColumn1.HeaderText = "Name"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        Me.DataGridViewTextBoxColumn1.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn1.Width = 150
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DataGridViewTextBoxColumn2.Frozen = True
        Me.DataGridViewTextBoxColumn2.HeaderText = "Model"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        Me.DataGridViewTextBoxColumn2.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn2.Width = 150
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DataGridViewTextBoxColumn3.Frozen = True
        Me.DataGridViewTextBoxColumn3.HeaderText = "SerialNo"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.ReadOnly = True
        Me.DataGridViewTextBoxColumn3.Width = 71
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle3.Format = "*********"
        DataGridViewCellStyle3.NullValue = Nothing
        Me.DataGridViewTextBoxColumn4.DefaultCellStyle = DataGridViewCellStyle3
        Me.DataGridViewTextBoxColumn4.DividerWidth = 2
        Me.DataGridViewTextBoxColumn4.Frozen = True
        Me.DataGridViewTextBoxColumn4.HeaderText = "IP"
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.Width = 71
        '
        'DataGridViewTextBoxColumn5
        '
        Me.DataGridViewTextBoxColumn5.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DataGridViewTextBoxColumn5.Frozen = True
        Me.DataGridViewTextBoxColumn5.HeaderText = "Port"
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.ReadOnly = True
        Me.DataGridViewTextBoxColumn5.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewTextBoxColumn5.Width = 71
        '
        'DataGridViewTextBoxColumn6
        '
        Me.DataGridViewTextBoxColumn6.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DataGridViewTextBoxColumn6.Frozen = True
        Me.DataGridViewTextBoxColumn6.HeaderText = "Username"
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        Me.DataGridViewTextBoxColumn6.ReadOnly = True
        Me.DataGridViewTextBoxColumn6.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn6.Width = 71
        '
        'DataGridViewTextBoxColumn7
        '
        Me.DataGridViewTextBoxColumn7.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DataGridViewTextBoxColumn7.DividerWidth = 2
        Me.DataGridViewTextBoxColumn7.Frozen = True
        Me.DataGridViewTextBoxColumn7.HeaderText = "Password"
        Me.DataGridViewTextBoxColumn7.Name = "DataGridViewTextBoxColumn7"
        Me.DataGridViewTextBoxColumn7.ReadOnly = True
        Me.DataGridViewTextBoxColumn7.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn7.Width = 71
        '
        'DataGridViewTextBoxColumn8
        '
        Me.DataGridViewTextBoxColumn8.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DataGridViewTextBoxColumn8.DividerWidth = 2
        Me.DataGridViewTextBoxColumn8.Frozen = True
        Me.DataGridViewTextBoxColumn8.HeaderText = "Last sync"
        Me.DataGridViewTextBoxColumn8.Name = "DataGridViewTextBoxColumn8"
        Me.DataGridViewTextBoxColumn8.ReadOnly = True
        Me.DataGridViewTextBoxColumn8.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewTextBoxColumn8.Width = 71
        '
        'DataGridViewTextBoxColumn9
        '
        Me.DataGridViewTextBoxColumn9.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DataGridViewTextBoxColumn9.HeaderText = "Last refresh"
        Me.DataGridViewTextBoxColumn9.Name = "DataGridViewTextBoxColumn9"
        Me.DataGridViewTextBoxColumn9.ReadOnly = True
        Me.DataGridViewTextBoxColumn9.Width = 90
        '
        'DataGridViewButtonColumn1
        '
        Me.DataGridViewButtonColumn1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle4.Padding = New System.Windows.Forms.Padding(7, 0, 7, 0)
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.Color.Transparent
        Me.DataGridViewButtonColumn1.DefaultCellStyle = DataGridViewCellStyle4
        Me.DataGridViewButtonColumn1.HeaderText = "Refresh"
        Me.DataGridViewButtonColumn1.Name = "DataGridViewButtonColumn1"
        Me.DataGridViewButtonColumn1.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewButtonColumn1.Width = 71
        '
        'dgvAttributes
        '
        Me.dgvAttributes.AllowUserToAddRows = False
        Me.dgvAttributes.AllowUserToDeleteRows = False
        Me.dgvAttributes.AllowUserToResizeRows = False
        Me.dgvAttributes.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.[Fill]
        Me.dgvAttributes.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvAttributes.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colGuid, Me.colInsert, Me.colName, Me.colValue, Me.colCoverPage, Me.colScope})
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvAttributes.DefaultCellStyle = DataGridViewCellStyle5
        Me.dgvAttributes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvAttributes.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dgvAttributes.Location = New System.Drawing.Point(3, 44)
        Me.dgvAttributes.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.dgvAttributes.MultiSelect = False
        Me.dgvAttributes.Name = "dgvAttributes"
        Me.dgvAttributes.RowHeadersVisible = False
        Me.dgvAttributes.RowHeadersWidth = 50
        Me.dgvAttributes.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvAttributes.RowsDefaultCellStyle = DataGridViewCellStyle6
        Me.dgvAttributes.Size = New System.Drawing.Size(654, 578)
        Me.dgvAttributes.TabIndex = 8
        '
        'colGuid
        '
        Me.colGuid.HeaderText = "Guid"
        Me.colGuid.Name = "colGuid"
        Me.colGuid.ReadOnly = True
        Me.colGuid.Visible = False
        '
        'colInsert
        '
        Me.colInsert.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.colInsert.HeaderText = "Insert"
        Me.colInsert.Name = "colInsert"
        Me.colInsert.Text = "+"
        Me.colInsert.UseColumnTextForButtonValue = True
        Me.colInsert.Visible = False
        Me.colInsert.Width = 40
        '
        'colName
        '
        Me.colName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.colName.HeaderText = "Name"
        Me.colName.Name = "colName"
        Me.colName.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.colName.Width = 150
        '
        'colValue
        '
        Me.colValue.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.colValue.HeaderText = "Value"
        Me.colValue.Name = "colValue"
        Me.colValue.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'colCoverPage
        '
        Me.colCoverPage.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.colCoverPage.HeaderText = "Report?"
        Me.colCoverPage.Name = "colCoverPage"
        Me.colCoverPage.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.colCoverPage.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.colCoverPage.ToolTipText = "Include in cover page of the report"
        Me.colCoverPage.Visible = False
        Me.colCoverPage.Width = 55
        '
        'colScope
        '
        Me.colScope.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.colScope.HeaderText = "Scope"
        Me.colScope.Name = "colScope"
        Me.colScope.ReadOnly = True
        Me.colScope.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.colScope.Visible = False
        Me.colScope.Width = 50
        '
        'tsbNew
        '
        Me.tsbNew.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbNew.Name = "tsbNew"
        Me.tsbNew.Size = New System.Drawing.Size(35, 22)
        Me.tsbNew.Text = "New"
        Me.tsbNew.ToolTipText = "New Attribute"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'tsbDelete
        '
        Me.tsbDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbDelete.Name = "tsbDelete"
        Me.tsbDelete.Size = New System.Drawing.Size(44, 22)
        Me.tsbDelete.Text = "Delete"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
        '
        'tsbReorder
        '
        Me.tsbReorder.Enabled = False
        Me.tsbReorder.Name = "tsbReorder"
        Me.tsbReorder.Size = New System.Drawing.Size(51, 22)
        Me.tsbReorder.Text = "Reorder:"
        '
        'tsbUp
        '
        Me.tsbUp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbUp.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbUp.Name = "tsbUp"
        Me.tsbUp.Size = New System.Drawing.Size(23, 22)
        Me.tsbUp.Text = "˄"
        Me.tsbUp.ToolTipText = "Move up"
        '
        'tsbDown
        '
        Me.tsbDown.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbDown.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbDown.Name = "tsbDown"
        Me.tsbDown.Size = New System.Drawing.Size(23, 22)
        Me.tsbDown.Text = "˅"
        Me.tsbDown.ToolTipText = "Move down"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'tscPage
        '
        Me.tscPage.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tscPage.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.tscPage.Name = "tscPage"
        Me.tscPage.Size = New System.Drawing.Size(121, 25)
        '
        'tslPage
        '
        Me.tslPage.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tslPage.Name = "tslPage"
        Me.tslPage.Size = New System.Drawing.Size(33, 22)
        Me.tslPage.Text = "Page"
        '
        'tlsMain
        '
        Me.tlsMain.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tlsMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbNew, Me.ToolStripSeparator1, Me.tsbDelete, Me.ToolStripSeparator3, Me.tsbReorder, Me.tsbUp, Me.tsbDown, Me.ToolStripSeparator2, Me.tscPage, Me.tslPage, Me.tsdTools, Me.ToolStripSeparator4, Me.tsbRefresh})
        Me.tlsMain.Location = New System.Drawing.Point(3, 19)
        Me.tlsMain.Name = "tlsMain"
        Me.tlsMain.Size = New System.Drawing.Size(654, 25)
        Me.tlsMain.Stretch = True
        Me.tlsMain.TabIndex = 5
        Me.tlsMain.Text = "ToolStrip1"
        '
        'tsdTools
        '
        Me.tsdTools.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsdTools.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiCreateDefault, Me.ToolStripSeparator6, Me.tsmiExport, Me.tsmiImport})
        Me.tsdTools.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsdTools.Name = "tsdTools"
        Me.tsdTools.ShowDropDownArrow = False
        Me.tsdTools.Size = New System.Drawing.Size(39, 22)
        Me.tsdTools.Text = "Tools"
        '
        'tsmiCreateDefault
        '
        Me.tsmiCreateDefault.Name = "tsmiCreateDefault"
        Me.tsmiCreateDefault.Size = New System.Drawing.Size(224, 22)
        Me.tsmiCreateDefault.Text = "Convert all as User attributes"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(221, 6)
        '
        'tsmiExport
        '
        Me.tsmiExport.Name = "tsmiExport"
        Me.tsmiExport.Size = New System.Drawing.Size(224, 22)
        Me.tsmiExport.Text = "Export to file"
        '
        'tsmiImport
        '
        Me.tsmiImport.Name = "tsmiImport"
        Me.tsmiImport.Size = New System.Drawing.Size(224, 22)
        Me.tsmiImport.Text = "Import from file"
        '
        'grbMain
        '
        Me.grbMain.Controls.Add(Me.dgvAttributes)
        Me.grbMain.Controls.Add(Me.tlsMain)
        Me.grbMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grbMain.Location = New System.Drawing.Point(0, 0)
        Me.grbMain.Name = "grbMain"
        Me.grbMain.Size = New System.Drawing.Size(660, 625)
        Me.grbMain.TabIndex = 9
        Me.grbMain.TabStop = False
        Me.grbMain.Text = "Custom Attributes"
        '
        'tsbRefresh
        '
        Me.tsbRefresh.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbRefresh.Image = CType(resources.GetObject("tsbRefresh.Image"), System.Drawing.Image)
        Me.tsbRefresh.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbRefresh.Name = "tsbRefresh"
        Me.tsbRefresh.Size = New System.Drawing.Size(50, 22)
        Me.tsbRefresh.Text = "Refresh"
        Me.tsbRefresh.ToolTipText = "Refresh"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 25)
        '
        'CustomAttributesEditor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.grbMain)
        Me.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Name = "CustomAttributesEditor"
        Me.Size = New System.Drawing.Size(660, 625)
        CType(Me.dgvAttributes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tlsMain.ResumeLayout(False)
        Me.tlsMain.PerformLayout()
        Me.grbMain.ResumeLayout(False)
        Me.grbMain.PerformLayout()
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
    Friend WithEvents DataGridViewButtonColumn1 As DataGridViewButtonColumn
    Friend WithEvents DataGridViewTextBoxColumn9 As DataGridViewTextBoxColumn
    Friend WithEvents dgvAttributes As DataGridView
    Friend WithEvents tsbNew As ToolStripButton
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents tsbDelete As ToolStripButton
    Friend WithEvents ToolStripSeparator3 As ToolStripSeparator
    Friend WithEvents tsbReorder As ToolStripLabel
    Friend WithEvents tsbUp As ToolStripButton
    Friend WithEvents tsbDown As ToolStripButton
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
    Friend WithEvents tscPage As ToolStripComboBox
    Friend WithEvents tslPage As ToolStripLabel
    Friend WithEvents tlsMain As ToolStrip
    Friend WithEvents grbMain As GroupBox
    Friend WithEvents tsbSync As ToolStripButton
    Friend WithEvents tsdTools As ToolStripDropDownButton
    Friend WithEvents tsmiCreateDefault As ToolStripMenuItem
    Friend WithEvents tsmiGetFromDefaults As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator6 As ToolStripSeparator
    Friend WithEvents tsmiExport As ToolStripMenuItem
    Friend WithEvents tsmiImport As ToolStripMenuItem
    Friend WithEvents colGuid As DataGridViewTextBoxColumn
    Friend WithEvents colInsert As DataGridViewButtonColumn
    Friend WithEvents colName As DataGridViewTextBoxColumn
    Friend WithEvents colValue As DataGridViewTextBoxColumn
    Friend WithEvents colCoverPage As DataGridViewCheckBoxColumn
    Friend WithEvents colScope As DataGridViewTextBoxColumn
    Friend WithEvents ToolStripSeparator4 As ToolStripSeparator
    Friend WithEvents tsbRefresh As ToolStripButton
End Class
