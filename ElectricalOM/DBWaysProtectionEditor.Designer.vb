<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class DBWaysProtectionEditor
    Inherits System.Windows.Forms.UserControl

    'UserControl esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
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

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.CheckBoxEnable = New System.Windows.Forms.CheckBox()
        Me.dg = New System.Windows.Forms.DataGridView()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column3 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewLinkColumn()
        Me.Column4 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Column5 = New System.Windows.Forms.DataGridViewLinkColumn()
        Me.ButtonApplyWayRules = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TextBoxIcu = New ElectricalOMCommon.TextBoxEx()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.LinkLabelIsol = New System.Windows.Forms.LinkLabel()
        Me.LinkLabelEF = New System.Windows.Forms.LinkLabel()
        Me.LinkLabelSC = New System.Windows.Forms.LinkLabel()
        Me.CheckBoxIncomerIsol = New System.Windows.Forms.CheckBox()
        Me.CheckBoxIncomerEF = New System.Windows.Forms.CheckBox()
        Me.CheckBoxIncomerSC = New System.Windows.Forms.CheckBox()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewCheckBoxColumn1 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DataGridViewLinkColumn1 = New System.Windows.Forms.DataGridViewLinkColumn()
        Me.DataGridViewCheckBoxColumn2 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DataGridViewLinkColumn2 = New System.Windows.Forms.DataGridViewLinkColumn()
        Me.DataGridViewCheckBoxColumn3 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DataGridViewLinkColumn3 = New System.Windows.Forms.DataGridViewLinkColumn()
        Me.ButtonImportFromSchematics = New System.Windows.Forms.Button()
        CType(Me.dg, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'CheckBoxEnable
        '
        Me.CheckBoxEnable.AutoSize = True
        Me.CheckBoxEnable.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CheckBoxEnable.Location = New System.Drawing.Point(11, 13)
        Me.CheckBoxEnable.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CheckBoxEnable.Name = "CheckBoxEnable"
        Me.CheckBoxEnable.Size = New System.Drawing.Size(59, 19)
        Me.CheckBoxEnable.TabIndex = 0
        Me.CheckBoxEnable.Text = "Enable"
        Me.CheckBoxEnable.UseVisualStyleBackColor = True
        '
        'dg
        '
        Me.dg.AllowUserToAddRows = False
        Me.dg.AllowUserToDeleteRows = False
        Me.dg.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dg.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dg.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.DisplayedCells
        Me.dg.BackgroundColor = System.Drawing.Color.White
        Me.dg.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dg.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1, Me.Column3, Me.Column2, Me.Column4, Me.Column5})
        Me.dg.Location = New System.Drawing.Point(4, 177)
        Me.dg.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.dg.MultiSelect = False
        Me.dg.Name = "dg"
        Me.dg.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.dg.RowHeadersVisible = False
        Me.dg.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dg.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dg.Size = New System.Drawing.Size(592, 301)
        Me.dg.TabIndex = 1
        '
        'Column1
        '
        Me.Column1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.Column1.HeaderText = "Way"
        Me.Column1.Name = "Column1"
        Me.Column1.ReadOnly = True
        Me.Column1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column1.Width = 60
        '
        'Column3
        '
        Me.Column3.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.Column3.HeaderText = "Protected"
        Me.Column3.Name = "Column3"
        Me.Column3.Width = 70
        '
        'Column2
        '
        Me.Column2.HeaderText = "Device"
        Me.Column2.Name = "Column2"
        Me.Column2.ReadOnly = True
        Me.Column2.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Column2.TrackVisitedState = False
        '
        'Column4
        '
        Me.Column4.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.Column4.HeaderText = "RCD"
        Me.Column4.Name = "Column4"
        Me.Column4.Width = 60
        '
        'Column5
        '
        Me.Column5.HeaderText = "RCD Device"
        Me.Column5.Name = "Column5"
        Me.Column5.ReadOnly = True
        '
        'ButtonApplyWayRules
        '
        Me.ButtonApplyWayRules.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonApplyWayRules.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButtonApplyWayRules.Location = New System.Drawing.Point(469, 9)
        Me.ButtonApplyWayRules.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ButtonApplyWayRules.Name = "ButtonApplyWayRules"
        Me.ButtonApplyWayRules.Size = New System.Drawing.Size(126, 27)
        Me.ButtonApplyWayRules.TabIndex = 133
        Me.ButtonApplyWayRules.TabStop = False
        Me.ButtonApplyWayRules.Text = "Apply To Schematics"
        Me.ButtonApplyWayRules.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.TextBoxIcu)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.LinkLabelIsol)
        Me.GroupBox1.Controls.Add(Me.LinkLabelEF)
        Me.GroupBox1.Controls.Add(Me.LinkLabelSC)
        Me.GroupBox1.Controls.Add(Me.CheckBoxIncomerIsol)
        Me.GroupBox1.Controls.Add(Me.CheckBoxIncomerEF)
        Me.GroupBox1.Controls.Add(Me.CheckBoxIncomerSC)
        Me.GroupBox1.Location = New System.Drawing.Point(4, 42)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.GroupBox1.Size = New System.Drawing.Size(591, 129)
        Me.GroupBox1.TabIndex = 134
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Incomer protection/disconnection"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(332, 102)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(21, 15)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "kA"
        '
        'TextBoxIcu
        '
        Me.TextBoxIcu.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxIcu.Location = New System.Drawing.Point(285, 100)
        Me.TextBoxIcu.Name = "TextBoxIcu"
        Me.TextBoxIcu.Size = New System.Drawing.Size(41, 23)
        Me.TextBoxIcu.TabIndex = 7
        Me.TextBoxIcu.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(7, 106)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(268, 15)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "Reinforced Breaking Capacity From Manufacturer"
        '
        'LinkLabelIsol
        '
        Me.LinkLabelIsol.AutoSize = True
        Me.LinkLabelIsol.Enabled = False
        Me.LinkLabelIsol.Location = New System.Drawing.Point(227, 80)
        Me.LinkLabelIsol.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LinkLabelIsol.Name = "LinkLabelIsol"
        Me.LinkLabelIsol.Size = New System.Drawing.Size(29, 15)
        Me.LinkLabelIsol.TabIndex = 5
        Me.LinkLabelIsol.TabStop = True
        Me.LinkLabelIsol.Text = "N/A"
        '
        'LinkLabelEF
        '
        Me.LinkLabelEF.AutoSize = True
        Me.LinkLabelEF.Enabled = False
        Me.LinkLabelEF.Location = New System.Drawing.Point(227, 52)
        Me.LinkLabelEF.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LinkLabelEF.Name = "LinkLabelEF"
        Me.LinkLabelEF.Size = New System.Drawing.Size(29, 15)
        Me.LinkLabelEF.TabIndex = 4
        Me.LinkLabelEF.TabStop = True
        Me.LinkLabelEF.Text = "N/A"
        '
        'LinkLabelSC
        '
        Me.LinkLabelSC.AutoSize = True
        Me.LinkLabelSC.Enabled = False
        Me.LinkLabelSC.Location = New System.Drawing.Point(227, 24)
        Me.LinkLabelSC.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LinkLabelSC.Name = "LinkLabelSC"
        Me.LinkLabelSC.Size = New System.Drawing.Size(29, 15)
        Me.LinkLabelSC.TabIndex = 3
        Me.LinkLabelSC.TabStop = True
        Me.LinkLabelSC.Text = "N/A"
        '
        'CheckBoxIncomerIsol
        '
        Me.CheckBoxIncomerIsol.AutoSize = True
        Me.CheckBoxIncomerIsol.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CheckBoxIncomerIsol.Location = New System.Drawing.Point(7, 77)
        Me.CheckBoxIncomerIsol.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CheckBoxIncomerIsol.Name = "CheckBoxIncomerIsol"
        Me.CheckBoxIncomerIsol.Size = New System.Drawing.Size(138, 19)
        Me.CheckBoxIncomerIsol.TabIndex = 2
        Me.CheckBoxIncomerIsol.Text = "Isolator/Disconnector"
        Me.CheckBoxIncomerIsol.UseVisualStyleBackColor = True
        '
        'CheckBoxIncomerEF
        '
        Me.CheckBoxIncomerEF.AutoSize = True
        Me.CheckBoxIncomerEF.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CheckBoxIncomerEF.Location = New System.Drawing.Point(7, 50)
        Me.CheckBoxIncomerEF.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CheckBoxIncomerEF.Name = "CheckBoxIncomerEF"
        Me.CheckBoxIncomerEF.Size = New System.Drawing.Size(187, 19)
        Me.CheckBoxIncomerEF.TabIndex = 1
        Me.CheckBoxIncomerEF.Text = "Earth fault/leackage protection"
        Me.CheckBoxIncomerEF.UseVisualStyleBackColor = True
        '
        'CheckBoxIncomerSC
        '
        Me.CheckBoxIncomerSC.AutoSize = True
        Me.CheckBoxIncomerSC.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CheckBoxIncomerSC.Location = New System.Drawing.Point(7, 22)
        Me.CheckBoxIncomerSC.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CheckBoxIncomerSC.Name = "CheckBoxIncomerSC"
        Me.CheckBoxIncomerSC.Size = New System.Drawing.Size(145, 19)
        Me.CheckBoxIncomerSC.TabIndex = 0
        Me.CheckBoxIncomerSC.Text = "Overcurrent protection"
        Me.CheckBoxIncomerSC.UseVisualStyleBackColor = True
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DataGridViewTextBoxColumn1.HeaderText = "Way"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        Me.DataGridViewTextBoxColumn1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn1.Width = 60
        '
        'DataGridViewCheckBoxColumn1
        '
        Me.DataGridViewCheckBoxColumn1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DataGridViewCheckBoxColumn1.HeaderText = "Protected"
        Me.DataGridViewCheckBoxColumn1.Name = "DataGridViewCheckBoxColumn1"
        Me.DataGridViewCheckBoxColumn1.Width = 70
        '
        'DataGridViewLinkColumn1
        '
        Me.DataGridViewLinkColumn1.HeaderText = "Device"
        Me.DataGridViewLinkColumn1.Name = "DataGridViewLinkColumn1"
        Me.DataGridViewLinkColumn1.ReadOnly = True
        Me.DataGridViewLinkColumn1.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewLinkColumn1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.DataGridViewLinkColumn1.TrackVisitedState = False
        Me.DataGridViewLinkColumn1.Width = 374
        '
        'DataGridViewCheckBoxColumn2
        '
        Me.DataGridViewCheckBoxColumn2.HeaderText = "RCD Protection"
        Me.DataGridViewCheckBoxColumn2.Name = "DataGridViewCheckBoxColumn2"
        Me.DataGridViewCheckBoxColumn2.Width = 75
        '
        'DataGridViewLinkColumn2
        '
        Me.DataGridViewLinkColumn2.HeaderText = "RCD"
        Me.DataGridViewLinkColumn2.Name = "DataGridViewLinkColumn2"
        Me.DataGridViewLinkColumn2.ReadOnly = True
        Me.DataGridViewLinkColumn2.Width = 74
        '
        'DataGridViewCheckBoxColumn3
        '
        Me.DataGridViewCheckBoxColumn3.HeaderText = "Has cable"
        Me.DataGridViewCheckBoxColumn3.Name = "DataGridViewCheckBoxColumn3"
        Me.DataGridViewCheckBoxColumn3.Width = 75
        '
        'DataGridViewLinkColumn3
        '
        Me.DataGridViewLinkColumn3.HeaderText = "Cable type"
        Me.DataGridViewLinkColumn3.Name = "DataGridViewLinkColumn3"
        Me.DataGridViewLinkColumn3.ReadOnly = True
        Me.DataGridViewLinkColumn3.Width = 75
        '
        'ButtonImportFromSchematics
        '
        Me.ButtonImportFromSchematics.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonImportFromSchematics.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButtonImportFromSchematics.Location = New System.Drawing.Point(311, 9)
        Me.ButtonImportFromSchematics.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ButtonImportFromSchematics.Name = "ButtonImportFromSchematics"
        Me.ButtonImportFromSchematics.Size = New System.Drawing.Size(150, 27)
        Me.ButtonImportFromSchematics.TabIndex = 136
        Me.ButtonImportFromSchematics.TabStop = False
        Me.ButtonImportFromSchematics.Text = "Import From Schematics"
        Me.ButtonImportFromSchematics.UseVisualStyleBackColor = True
        '
        'DBWaysProtectionEditor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.ButtonImportFromSchematics)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.ButtonApplyWayRules)
        Me.Controls.Add(Me.dg)
        Me.Controls.Add(Me.CheckBoxEnable)
        Me.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Name = "DBWaysProtectionEditor"
        Me.Size = New System.Drawing.Size(598, 482)
        CType(Me.dg, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents CheckBoxEnable As System.Windows.Forms.CheckBox
    Friend WithEvents dg As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewCheckBoxColumn1 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents DataGridViewLinkColumn1 As System.Windows.Forms.DataGridViewLinkColumn
    Friend WithEvents ButtonApplyWayRules As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents LinkLabelIsol As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabelEF As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabelSC As System.Windows.Forms.LinkLabel
    Friend WithEvents CheckBoxIncomerIsol As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxIncomerEF As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxIncomerSC As System.Windows.Forms.CheckBox
    Friend WithEvents DataGridViewCheckBoxColumn2 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents DataGridViewLinkColumn2 As System.Windows.Forms.DataGridViewLinkColumn
    Friend WithEvents DataGridViewCheckBoxColumn3 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents DataGridViewLinkColumn3 As System.Windows.Forms.DataGridViewLinkColumn
    Friend WithEvents Column1 As DataGridViewTextBoxColumn
    Friend WithEvents Column3 As DataGridViewCheckBoxColumn
    Friend WithEvents Column2 As DataGridViewLinkColumn
    Friend WithEvents Column4 As DataGridViewCheckBoxColumn
    Friend WithEvents Column5 As DataGridViewLinkColumn
    Friend WithEvents ButtonImportFromSchematics As Button
    Friend WithEvents Label2 As Label
    Friend WithEvents TextBoxIcu As ElectricalOMCommon.TextBoxEx
    Friend WithEvents Label1 As Label
End Class
