Partial Class GEMCMasterEditor
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(GEMCMasterEditor))
        Dim DataGridViewCellStyle1 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Me.tlsMain = New ToolStrip()
        Me.ToolStripButton1 = New ToolStripButton()
        Me.ToolStripButton3 = New ToolStripButton()
        Me.ToolStripSeparator3 = New ToolStripSeparator()
        Me.ToolStripLabel2 = New ToolStripLabel()
        Me.ToolStripButton5 = New ToolStripButton()
        Me.ToolStripButton6 = New ToolStripButton()
        Me.ToolStripSeparator2 = New ToolStripSeparator()
        Me.ToolStripButton2 = New ToolStripButton()
        Me.ToolStripSeparator1 = New ToolStripSeparator()
        Me.ToolStripLabel1 = New ToolStripLabel()
        Me.ToolStripComboBox1 = New ToolStripComboBox()
        Me.ToolStripButtonAlerts = New ToolStripButton()
        Me.ToolStripButtonRandom = New ToolStripButton()
        Me.ToolStripSeparator4 = New ToolStripSeparator()
        Me.tsbEnergyLog = New ToolStripButton()
        Me.tsbFastLog = New ToolStripButton()
        Me.ToolStripButton4 = New ToolStripButton()
        Me.DataGridViewTextBoxColumn1 = New DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn4 = New DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn5 = New DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn6 = New DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn7 = New DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn8 = New DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn9 = New DataGridViewTextBoxColumn()
        Me.DataGridViewButtonColumn1 = New DataGridViewButtonColumn()
        Me.SplitContainer1 = New SplitContainer()
        Me.dgvMCMasters = New DataGridView()
        Me.Column4 = New DataGridViewTextBoxColumn()
        Me.Column5 = New DataGridViewTextBoxColumn()
        Me.Column6 = New DataGridViewTextBoxColumn()
        Me.Column7 = New DataGridViewTextBoxColumn()
        Me.Column12 = New DataGridViewLinkColumn()
        Me.Column11 = New DataGridViewButtonColumn()
        Me.Column1 = New DataGridViewTextBoxColumn()
        Me.Column2 = New DataGridViewTextBoxColumn()
        Me.Column3 = New DataGridViewTextBoxColumn()
        Me.Column10 = New DataGridViewTextBoxColumn()
        Me.Column8 = New DataGridViewTextBoxColumn()
        Me.Column9 = New DataGridViewButtonColumn()
        Me.wvMeters = New Microsoft.Web.WebView2.WinForms.WebView2()
        Me.tlsMain.SuspendLayout()
        CType(Me.SplitContainer1, ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.dgvMCMasters, ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.wvMeters, ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        ' 
        ' tlsMain
        ' 
        Me.tlsMain.GripStyle = ToolStripGripStyle.Hidden
        Me.tlsMain.Items.AddRange(New ToolStripItem() {Me.ToolStripButton1, Me.ToolStripButton3, Me.ToolStripSeparator3, Me.ToolStripLabel2, Me.ToolStripButton5, Me.ToolStripButton6, Me.ToolStripSeparator2, Me.ToolStripButton2, Me.ToolStripSeparator1, Me.ToolStripLabel1, Me.ToolStripComboBox1, Me.ToolStripButtonAlerts, Me.ToolStripButtonRandom, Me.ToolStripSeparator4, Me.tsbEnergyLog, Me.tsbFastLog, Me.ToolStripButton4})
        Me.tlsMain.Location = New Point(0, 0)
        Me.tlsMain.Name = "tlsMain"
        Me.tlsMain.Size = New Size(1156, 25)
        Me.tlsMain.Stretch = True
        Me.tlsMain.TabIndex = 5
        Me.tlsMain.Text = "ToolStrip1"
        ' 
        ' ToolStripButton1
        ' 
        Me.ToolStripButton1.Image = CType(resources.GetObject("ToolStripButton1.Image"), Image)
        Me.ToolStripButton1.ImageTransparentColor = Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New Size(74, 22)
        Me.ToolStripButton1.Text = "Add new"
        ' 
        ' ToolStripButton3
        ' 
        Me.ToolStripButton3.Image = My.Resources.del_small
        Me.ToolStripButton3.ImageTransparentColor = Color.Magenta
        Me.ToolStripButton3.Name = "ToolStripButton3"
        Me.ToolStripButton3.Size = New Size(94, 22)
        Me.ToolStripButton3.Text = "Delete meter"
        ' 
        ' ToolStripSeparator3
        ' 
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New Size(6, 25)
        ' 
        ' ToolStripLabel2
        ' 
        Me.ToolStripLabel2.Name = "ToolStripLabel2"
        Me.ToolStripLabel2.Size = New Size(48, 22)
        Me.ToolStripLabel2.Text = "Reorder"
        ' 
        ' ToolStripButton5
        ' 
        Me.ToolStripButton5.DisplayStyle = ToolStripItemDisplayStyle.Text
        Me.ToolStripButton5.Image = CType(resources.GetObject("ToolStripButton5.Image"), Image)
        Me.ToolStripButton5.ImageTransparentColor = Color.Magenta
        Me.ToolStripButton5.Name = "ToolStripButton5"
        Me.ToolStripButton5.Size = New Size(23, 22)
        Me.ToolStripButton5.Text = "˄"
        Me.ToolStripButton5.ToolTipText = "Move up"
        ' 
        ' ToolStripButton6
        ' 
        Me.ToolStripButton6.DisplayStyle = ToolStripItemDisplayStyle.Text
        Me.ToolStripButton6.Image = CType(resources.GetObject("ToolStripButton6.Image"), Image)
        Me.ToolStripButton6.ImageTransparentColor = Color.Magenta
        Me.ToolStripButton6.Name = "ToolStripButton6"
        Me.ToolStripButton6.Size = New Size(23, 22)
        Me.ToolStripButton6.Text = "˅"
        Me.ToolStripButton6.ToolTipText = "Move down"
        ' 
        ' ToolStripSeparator2
        ' 
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New Size(6, 25)
        ' 
        ' ToolStripButton2
        ' 
        Me.ToolStripButton2.Image = My.Resources.refresh_22_NEW
        Me.ToolStripButton2.ImageTransparentColor = Color.Magenta
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.ToolStripButton2.Size = New Size(171, 22)
        Me.ToolStripButton2.Text = "Refresh all assigned readers"
        ' 
        ' ToolStripSeparator1
        ' 
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New Size(6, 25)
        ' 
        ' ToolStripLabel1
        ' 
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New Size(91, 22)
        Me.ToolStripLabel1.Text = "Auto refresh (s):"
        ' 
        ' ToolStripComboBox1
        ' 
        Me.ToolStripComboBox1.AutoSize = False
        Me.ToolStripComboBox1.DropDownStyle = ComboBoxStyle.DropDownList
        Me.ToolStripComboBox1.FlatStyle = FlatStyle.Standard
        Me.ToolStripComboBox1.Items.AddRange(New Object() {"Off", "10", "15", "30", "45", "60"})
        Me.ToolStripComboBox1.Name = "ToolStripComboBox1"
        Me.ToolStripComboBox1.Size = New Size(50, 23)
        ' 
        ' ToolStripButtonAlerts
        ' 
        Me.ToolStripButtonAlerts.Image = My.Resources.arc_flash_icon
        Me.ToolStripButtonAlerts.ImageTransparentColor = Color.Magenta
        Me.ToolStripButtonAlerts.Name = "ToolStripButtonAlerts"
        Me.ToolStripButtonAlerts.Size = New Size(57, 22)
        Me.ToolStripButtonAlerts.Text = "Alerts"
        ' 
        ' ToolStripButtonRandom
        ' 
        Me.ToolStripButtonRandom.CheckOnClick = True
        Me.ToolStripButtonRandom.DisplayStyle = ToolStripItemDisplayStyle.Text
        Me.ToolStripButtonRandom.Image = CType(resources.GetObject("ToolStripButtonRandom.Image"), Image)
        Me.ToolStripButtonRandom.ImageTransparentColor = Color.Magenta
        Me.ToolStripButtonRandom.Name = "ToolStripButtonRandom"
        Me.ToolStripButtonRandom.Size = New Size(146, 22)
        Me.ToolStripButtonRandom.Text = "Random alerts simulation"
        Me.ToolStripButtonRandom.Visible = False
        ' 
        ' ToolStripSeparator4
        ' 
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New Size(6, 25)
        ' 
        ' tsbEnergyLog
        ' 
        Me.tsbEnergyLog.Image = CType(resources.GetObject("tsbEnergyLog.Image"), Image)
        Me.tsbEnergyLog.ImageTransparentColor = Color.Magenta
        Me.tsbEnergyLog.Name = "tsbEnergyLog"
        Me.tsbEnergyLog.Size = New Size(86, 22)
        Me.tsbEnergyLog.Text = "Energy Log"
        ' 
        ' tsbFastLog
        ' 
        Me.tsbFastLog.Image = CType(resources.GetObject("tsbFastLog.Image"), Image)
        Me.tsbFastLog.ImageTransparentColor = Color.Magenta
        Me.tsbFastLog.Name = "tsbFastLog"
        Me.tsbFastLog.Size = New Size(71, 22)
        Me.tsbFastLog.Text = "Fast Log"
        ' 
        ' ToolStripButton4
        ' 
        Me.ToolStripButton4.Image = CType(resources.GetObject("ToolStripButton4.Image"), Image)
        Me.ToolStripButton4.ImageTransparentColor = Color.Magenta
        Me.ToolStripButton4.Name = "ToolStripButton4"
        Me.ToolStripButton4.Size = New Size(101, 22)
        Me.ToolStripButton4.Text = "Add with data"
        ' 
        ' DataGridViewTextBoxColumn1
        ' 
        Me.DataGridViewTextBoxColumn1.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle1.NullValue = Nothing
        Me.DataGridViewTextBoxColumn1.DefaultCellStyle = DataGridViewCellStyle1
        Me.DataGridViewTextBoxColumn1.Frozen = True
        Me.DataGridViewTextBoxColumn1.HeaderText = "Name"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        Me.DataGridViewTextBoxColumn1.Resizable = DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn1.Width = 150
        ' 
        ' DataGridViewTextBoxColumn2
        ' 
        Me.DataGridViewTextBoxColumn2.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
        Me.DataGridViewTextBoxColumn2.Frozen = True
        Me.DataGridViewTextBoxColumn2.HeaderText = "Model"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        Me.DataGridViewTextBoxColumn2.Resizable = DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn2.Width = 150
        ' 
        ' DataGridViewTextBoxColumn3
        ' 
        Me.DataGridViewTextBoxColumn3.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
        Me.DataGridViewTextBoxColumn3.Frozen = True
        Me.DataGridViewTextBoxColumn3.HeaderText = "SerialNo"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.ReadOnly = True
        Me.DataGridViewTextBoxColumn3.Width = 71
        ' 
        ' DataGridViewTextBoxColumn4
        ' 
        Me.DataGridViewTextBoxColumn4.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle2.Format = "*********"
        DataGridViewCellStyle2.NullValue = Nothing
        Me.DataGridViewTextBoxColumn4.DefaultCellStyle = DataGridViewCellStyle2
        Me.DataGridViewTextBoxColumn4.DividerWidth = 2
        Me.DataGridViewTextBoxColumn4.Frozen = True
        Me.DataGridViewTextBoxColumn4.HeaderText = "IP"
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.Width = 71
        ' 
        ' DataGridViewTextBoxColumn5
        ' 
        Me.DataGridViewTextBoxColumn5.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
        Me.DataGridViewTextBoxColumn5.Frozen = True
        Me.DataGridViewTextBoxColumn5.HeaderText = "Port"
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.ReadOnly = True
        Me.DataGridViewTextBoxColumn5.Resizable = DataGridViewTriState.[False]
        Me.DataGridViewTextBoxColumn5.Width = 71
        ' 
        ' DataGridViewTextBoxColumn6
        ' 
        Me.DataGridViewTextBoxColumn6.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
        Me.DataGridViewTextBoxColumn6.Frozen = True
        Me.DataGridViewTextBoxColumn6.HeaderText = "Username"
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        Me.DataGridViewTextBoxColumn6.ReadOnly = True
        Me.DataGridViewTextBoxColumn6.Resizable = DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn6.Width = 71
        ' 
        ' DataGridViewTextBoxColumn7
        ' 
        Me.DataGridViewTextBoxColumn7.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
        Me.DataGridViewTextBoxColumn7.DividerWidth = 2
        Me.DataGridViewTextBoxColumn7.Frozen = True
        Me.DataGridViewTextBoxColumn7.HeaderText = "Password"
        Me.DataGridViewTextBoxColumn7.Name = "DataGridViewTextBoxColumn7"
        Me.DataGridViewTextBoxColumn7.ReadOnly = True
        Me.DataGridViewTextBoxColumn7.Resizable = DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn7.Width = 71
        ' 
        ' DataGridViewTextBoxColumn8
        ' 
        Me.DataGridViewTextBoxColumn8.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
        Me.DataGridViewTextBoxColumn8.DividerWidth = 2
        Me.DataGridViewTextBoxColumn8.Frozen = True
        Me.DataGridViewTextBoxColumn8.HeaderText = "Last sync"
        Me.DataGridViewTextBoxColumn8.Name = "DataGridViewTextBoxColumn8"
        Me.DataGridViewTextBoxColumn8.ReadOnly = True
        Me.DataGridViewTextBoxColumn8.Resizable = DataGridViewTriState.[False]
        Me.DataGridViewTextBoxColumn8.Width = 71
        ' 
        ' DataGridViewTextBoxColumn9
        ' 
        Me.DataGridViewTextBoxColumn9.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
        Me.DataGridViewTextBoxColumn9.HeaderText = "Last refresh"
        Me.DataGridViewTextBoxColumn9.Name = "DataGridViewTextBoxColumn9"
        Me.DataGridViewTextBoxColumn9.ReadOnly = True
        Me.DataGridViewTextBoxColumn9.Width = 90
        ' 
        ' DataGridViewButtonColumn1
        ' 
        Me.DataGridViewButtonColumn1.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle7.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle7.Padding = New Padding(7, 0, 7, 0)
        DataGridViewCellStyle7.SelectionBackColor = Color.Transparent
        Me.DataGridViewButtonColumn1.DefaultCellStyle = DataGridViewCellStyle7
        Me.DataGridViewButtonColumn1.HeaderText = "Refresh"
        Me.DataGridViewButtonColumn1.Name = "DataGridViewButtonColumn1"
        Me.DataGridViewButtonColumn1.Resizable = DataGridViewTriState.[False]
        Me.DataGridViewButtonColumn1.Width = 71
        ' 
        ' SplitContainer1
        ' 
        Me.SplitContainer1.Dock = DockStyle.Fill
        Me.SplitContainer1.Location = New Point(0, 25)
        Me.SplitContainer1.Margin = New Padding(4, 3, 4, 3)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = Orientation.Horizontal
        ' 
        ' SplitContainer1.Panel1
        ' 
        Me.SplitContainer1.Panel1.Controls.Add(Me.dgvMCMasters)
        ' 
        ' SplitContainer1.Panel2
        ' 
        Me.SplitContainer1.Panel2.Controls.Add(Me.wvMeters)
        Me.SplitContainer1.Size = New Size(1156, 600)
        Me.SplitContainer1.SplitterDistance = 200
        Me.SplitContainer1.SplitterWidth = 5
        Me.SplitContainer1.TabIndex = 6
        ' 
        ' dgvMCMasters
        ' 
        Me.dgvMCMasters.AllowUserToAddRows = False
        Me.dgvMCMasters.AllowUserToDeleteRows = False
        Me.dgvMCMasters.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
        Me.dgvMCMasters.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvMCMasters.Columns.AddRange(New DataGridViewColumn() {Me.Column4, Me.Column5, Me.Column6, Me.Column7, Me.Column12, Me.Column11, Me.Column1, Me.Column2, Me.Column3, Me.Column10, Me.Column8, Me.Column9})
        Me.dgvMCMasters.Dock = DockStyle.Fill
        Me.dgvMCMasters.Location = New Point(0, 0)
        Me.dgvMCMasters.Margin = New Padding(4, 3, 4, 3)
        Me.dgvMCMasters.MultiSelect = False
        Me.dgvMCMasters.Name = "dgvMCMasters"
        Me.dgvMCMasters.RowHeadersWidth = 50
        Me.dgvMCMasters.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridViewCellStyle8.WrapMode = DataGridViewTriState.[True]
        Me.dgvMCMasters.RowsDefaultCellStyle = DataGridViewCellStyle8
        Me.dgvMCMasters.Size = New Size(1156, 200)
        Me.dgvMCMasters.TabIndex = 7
        ' 
        ' Column4
        ' 
        Me.Column4.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle9.NullValue = Nothing
        Me.Column4.DefaultCellStyle = DataGridViewCellStyle9
        Me.Column4.HeaderText = "IP"
        Me.Column4.Name = "Column4"
        Me.Column4.Resizable = DataGridViewTriState.[True]
        ' 
        ' Column5
        ' 
        Me.Column5.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
        Me.Column5.HeaderText = "Port"
        Me.Column5.Name = "Column5"
        Me.Column5.Resizable = DataGridViewTriState.[True]
        Me.Column5.Width = 40
        ' 
        ' Column6
        ' 
        Me.Column6.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
        Me.Column6.HeaderText = "Username"
        Me.Column6.Name = "Column6"
        Me.Column6.Width = 80
        ' 
        ' Column7
        ' 
        Me.Column7.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle10.NullValue = Nothing
        Me.Column7.DefaultCellStyle = DataGridViewCellStyle10
        Me.Column7.HeaderText = "Password"
        Me.Column7.Name = "Column7"
        Me.Column7.Width = 80
        ' 
        ' Column12
        ' 
        Me.Column12.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
        Me.Column12.HeaderText = "Url"
        Me.Column12.Name = "Column12"
        Me.Column12.Resizable = DataGridViewTriState.[False]
        Me.Column12.Text = "http://..."
        Me.Column12.TrackVisitedState = False
        Me.Column12.Width = 45
        ' 
        ' Column11
        ' 
        Me.Column11.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
        Me.Column11.DividerWidth = 2
        Me.Column11.HeaderText = "FTP"
        Me.Column11.Name = "Column11"
        Me.Column11.Resizable = DataGridViewTriState.[False]
        Me.Column11.Text = "..."
        Me.Column11.UseColumnTextForButtonValue = True
        Me.Column11.Width = 40
        ' 
        ' Column1
        ' 
        Me.Column1.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        Me.Column1.HeaderText = "Name"
        Me.Column1.Name = "Column1"
        Me.Column1.ReadOnly = True
        Me.Column1.Resizable = DataGridViewTriState.[True]
        ' 
        ' Column2
        ' 
        Me.Column2.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
        Me.Column2.HeaderText = "Model"
        Me.Column2.Name = "Column2"
        Me.Column2.ReadOnly = True
        Me.Column2.Resizable = DataGridViewTriState.[True]
        Me.Column2.Width = 80
        ' 
        ' Column3
        ' 
        Me.Column3.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
        Me.Column3.HeaderText = "SerialNo"
        Me.Column3.Name = "Column3"
        Me.Column3.ReadOnly = True
        Me.Column3.Resizable = DataGridViewTriState.[True]
        Me.Column3.Width = 80
        ' 
        ' Column10
        ' 
        Me.Column10.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
        Me.Column10.DividerWidth = 2
        Me.Column10.HeaderText = "Meter date"
        Me.Column10.Name = "Column10"
        Me.Column10.Width = 115
        ' 
        ' Column8
        ' 
        Me.Column8.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
        Me.Column8.HeaderText = "Last refresh"
        Me.Column8.Name = "Column8"
        Me.Column8.ReadOnly = True
        Me.Column8.Width = 130
        ' 
        ' Column9
        ' 
        Me.Column9.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle11.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle11.Font = New Font("Microsoft Sans Serif", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        DataGridViewCellStyle11.Padding = New Padding(7, 0, 7, 0)
        DataGridViewCellStyle11.SelectionBackColor = Color.Transparent
        Me.Column9.DefaultCellStyle = DataGridViewCellStyle11
        Me.Column9.HeaderText = "Refresh"
        Me.Column9.Name = "Column9"
        Me.Column9.Resizable = DataGridViewTriState.[False]
        Me.Column9.Text = ">"
        Me.Column9.ToolTipText = "Refresh"
        Me.Column9.UseColumnTextForButtonValue = True
        Me.Column9.Width = 50
        ' 
        ' wvMeters
        ' 
        Me.wvMeters.AllowExternalDrop = True
        Me.wvMeters.CreationProperties = Nothing
        Me.wvMeters.DefaultBackgroundColor = Color.White
        Me.wvMeters.Dock = DockStyle.Fill
        Me.wvMeters.Location = New Point(0, 0)
        Me.wvMeters.Name = "wvMeters"
        Me.wvMeters.Size = New Size(1156, 395)
        Me.wvMeters.TabIndex = 7
        Me.wvMeters.ZoomFactor = 1R
        ' 
        ' GEMCMasterEditor
        ' 
        Me.AutoScaleDimensions = New SizeF(96F, 96F)
        Me.AutoScaleMode = AutoScaleMode.Dpi
        Me.ClientSize = New Size(1156, 625)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.tlsMain)
        Me.Icon = CType(resources.GetObject("$this.Icon"), Icon)
        Me.Margin = New Padding(4, 3, 4, 3)
        Me.Name = "GEMCMasterEditor"
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Text = "Multicube Master Devices"
        Me.tlsMain.ResumeLayout(False)
        Me.tlsMain.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.dgvMCMasters, ComponentModel.ISupportInitialize).EndInit()
        CType(Me.wvMeters, ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
