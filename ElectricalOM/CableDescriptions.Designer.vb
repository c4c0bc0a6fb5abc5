<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CableDescriptions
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CableDescriptions))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.key = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ShowCable = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Standard = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Cable = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CableDesc = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.UserDescription = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ButtonRefresh = New System.Windows.Forms.Button()
        Me.ButtonExport = New System.Windows.Forms.Button()
        Me.ButtonImport = New System.Windows.Forms.Button()
        Me.LabelStandardFilter = New System.Windows.Forms.Label()
        Me.ComboBoxStandardFilter = New System.Windows.Forms.ComboBox()
        Me.ButtonMoveTop = New System.Windows.Forms.Button()
        Me.ButtonMoveUp = New System.Windows.Forms.Button()
        Me.ButtonMoveDown = New System.Windows.Forms.Button()
        Me.ButtonReset = New System.Windows.Forms.Button()
        Me.ButtonResetShown = New System.Windows.Forms.Button()
        Me.RadioButtonCu = New System.Windows.Forms.RadioButton()
        Me.RadioButtonAl = New System.Windows.Forms.RadioButton()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(344, 594)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(76, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 23)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Cancel"
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridView1.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.key, Me.ShowCable, Me.Standard, Me.Cable, Me.CableDesc, Me.UserDescription})
        Me.DataGridView1.Location = New System.Drawing.Point(12, 41)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.RowHeadersVisible = False
        Me.DataGridView1.Size = New System.Drawing.Size(813, 544)
        Me.DataGridView1.TabIndex = 1
        '
        'key
        '
        Me.key.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.key.HeaderText = "key"
        Me.key.Name = "key"
        Me.key.ReadOnly = True
        Me.key.Visible = False
        '
        'ShowCable
        '
        Me.ShowCable.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.ShowCable.HeaderText = "Show"
        Me.ShowCable.Name = "ShowCable"
        Me.ShowCable.Width = 45
        '
        'Standard
        '
        Me.Standard.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.Standard.HeaderText = "Std"
        Me.Standard.Name = "Standard"
        Me.Standard.ReadOnly = True
        Me.Standard.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Standard.Width = 50
        '
        'Cable
        '
        Me.Cable.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.Cable.HeaderText = "Cable"
        Me.Cable.Name = "Cable"
        Me.Cable.ReadOnly = True
        Me.Cable.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Cable.Width = 400
        '
        'CableDesc
        '
        Me.CableDesc.HeaderText = "Default description"
        Me.CableDesc.Name = "CableDesc"
        Me.CableDesc.ReadOnly = True
        Me.CableDesc.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'UserDescription
        '
        Me.UserDescription.HeaderText = "User description"
        Me.UserDescription.Name = "UserDescription"
        Me.UserDescription.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.UserDescription.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'ButtonRefresh
        '
        Me.ButtonRefresh.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ButtonRefresh.Location = New System.Drawing.Point(12, 597)
        Me.ButtonRefresh.Name = "ButtonRefresh"
        Me.ButtonRefresh.Size = New System.Drawing.Size(91, 23)
        Me.ButtonRefresh.TabIndex = 2
        Me.ButtonRefresh.Text = "Refresh model"
        Me.ButtonRefresh.UseVisualStyleBackColor = True
        '
        'ButtonExport
        '
        Me.ButtonExport.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonExport.Location = New System.Drawing.Point(693, 597)
        Me.ButtonExport.Name = "ButtonExport"
        Me.ButtonExport.Size = New System.Drawing.Size(63, 23)
        Me.ButtonExport.TabIndex = 3
        Me.ButtonExport.Text = "Export"
        Me.ButtonExport.UseVisualStyleBackColor = True
        '
        'ButtonImport
        '
        Me.ButtonImport.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonImport.Location = New System.Drawing.Point(762, 597)
        Me.ButtonImport.Name = "ButtonImport"
        Me.ButtonImport.Size = New System.Drawing.Size(63, 23)
        Me.ButtonImport.TabIndex = 4
        Me.ButtonImport.Text = "Import"
        Me.ButtonImport.UseVisualStyleBackColor = True
        '
        'LabelStandardFilter
        '
        Me.LabelStandardFilter.AutoSize = True
        Me.LabelStandardFilter.Location = New System.Drawing.Point(12, 16)
        Me.LabelStandardFilter.Name = "LabelStandardFilter"
        Me.LabelStandardFilter.Size = New System.Drawing.Size(54, 15)
        Me.LabelStandardFilter.TabIndex = 5
        Me.LabelStandardFilter.Text = "Standard"
        '
        'ComboBoxStandardFilter
        '
        Me.ComboBoxStandardFilter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxStandardFilter.FormattingEnabled = True
        Me.ComboBoxStandardFilter.Location = New System.Drawing.Point(72, 12)
        Me.ComboBoxStandardFilter.MaxDropDownItems = 25
        Me.ComboBoxStandardFilter.Name = "ComboBoxStandardFilter"
        Me.ComboBoxStandardFilter.Size = New System.Drawing.Size(150, 23)
        Me.ComboBoxStandardFilter.TabIndex = 6
        '
        'ButtonMoveTop
        '
        Me.ButtonMoveTop.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonMoveTop.Location = New System.Drawing.Point(629, 11)
        Me.ButtonMoveTop.Name = "ButtonMoveTop"
        Me.ButtonMoveTop.Size = New System.Drawing.Size(84, 23)
        Me.ButtonMoveTop.TabIndex = 7
        Me.ButtonMoveTop.Text = "Move to top"
        Me.ButtonMoveTop.UseVisualStyleBackColor = True
        '
        'ButtonMoveUp
        '
        Me.ButtonMoveUp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonMoveUp.Location = New System.Drawing.Point(719, 11)
        Me.ButtonMoveUp.Name = "ButtonMoveUp"
        Me.ButtonMoveUp.Size = New System.Drawing.Size(50, 23)
        Me.ButtonMoveUp.TabIndex = 8
        Me.ButtonMoveUp.Text = "▲"
        Me.ButtonMoveUp.UseVisualStyleBackColor = True
        '
        'ButtonMoveDown
        '
        Me.ButtonMoveDown.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonMoveDown.Location = New System.Drawing.Point(775, 11)
        Me.ButtonMoveDown.Name = "ButtonMoveDown"
        Me.ButtonMoveDown.Size = New System.Drawing.Size(50, 23)
        Me.ButtonMoveDown.TabIndex = 9
        Me.ButtonMoveDown.Text = "▼"
        Me.ButtonMoveDown.UseVisualStyleBackColor = True
        '
        'ButtonReset
        '
        Me.ButtonReset.Location = New System.Drawing.Point(432, 11)
        Me.ButtonReset.Name = "ButtonReset"
        Me.ButtonReset.Size = New System.Drawing.Size(75, 23)
        Me.ButtonReset.TabIndex = 14
        Me.ButtonReset.Text = "Reset all"
        Me.ButtonReset.UseVisualStyleBackColor = True
        '
        'ButtonResetShown
        '
        Me.ButtonResetShown.Location = New System.Drawing.Point(336, 11)
        Me.ButtonResetShown.Name = "ButtonResetShown"
        Me.ButtonResetShown.Size = New System.Drawing.Size(90, 23)
        Me.ButtonResetShown.TabIndex = 13
        Me.ButtonResetShown.Text = "Reset shown"
        Me.ButtonResetShown.UseVisualStyleBackColor = True
        '
        'RadioButtonCu
        '
        Me.RadioButtonCu.AutoSize = True
        Me.RadioButtonCu.Checked = True
        Me.RadioButtonCu.Location = New System.Drawing.Point(234, 14)
        Me.RadioButtonCu.Name = "RadioButtonCu"
        Me.RadioButtonCu.Size = New System.Drawing.Size(40, 19)
        Me.RadioButtonCu.TabIndex = 11
        Me.RadioButtonCu.TabStop = True
        Me.RadioButtonCu.Text = "Cu"
        Me.RadioButtonCu.UseVisualStyleBackColor = True
        '
        'RadioButtonAl
        '
        Me.RadioButtonAl.AutoSize = True
        Me.RadioButtonAl.Location = New System.Drawing.Point(282, 14)
        Me.RadioButtonAl.Name = "RadioButtonAl"
        Me.RadioButtonAl.Size = New System.Drawing.Size(36, 19)
        Me.RadioButtonAl.TabIndex = 12
        Me.RadioButtonAl.Text = "Al"
        Me.RadioButtonAl.UseVisualStyleBackColor = True
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DataGridViewTextBoxColumn1.HeaderText = "Cable"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        Me.DataGridViewTextBoxColumn1.Width = 500
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DataGridViewTextBoxColumn2.HeaderText = "Default description"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.Width = 184
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.HeaderText = "User description"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn3.Width = 183
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.HeaderText = "User description"
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn4.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn4.Width = 180
        '
        'CableDescriptions
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(837, 629)
        Me.Controls.Add(Me.RadioButtonAl)
        Me.Controls.Add(Me.RadioButtonCu)
        Me.Controls.Add(Me.ButtonResetShown)
        Me.Controls.Add(Me.ButtonReset)
        Me.Controls.Add(Me.ButtonMoveDown)
        Me.Controls.Add(Me.ButtonMoveUp)
        Me.Controls.Add(Me.ButtonMoveTop)
        Me.Controls.Add(Me.ComboBoxStandardFilter)
        Me.Controls.Add(Me.LabelStandardFilter)
        Me.Controls.Add(Me.ButtonImport)
        Me.Controls.Add(Me.ButtonExport)
        Me.Controls.Add(Me.ButtonRefresh)
        Me.Controls.Add(Me.DataGridView1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimizeBox = False
        Me.Name = "CableDescriptions"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Cable List Manager"
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents OK_Button As Button
    Friend WithEvents Cancel_Button As Button
    Friend WithEvents DataGridView1 As DataGridView
    Friend WithEvents DataGridViewTextBoxColumn1 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As DataGridViewTextBoxColumn
    Friend WithEvents ButtonRefresh As Button
    Friend WithEvents ButtonExport As Button
    Friend WithEvents ButtonImport As Button
    Friend WithEvents DataGridViewTextBoxColumn4 As DataGridViewTextBoxColumn
    Friend WithEvents key As DataGridViewTextBoxColumn
    Friend WithEvents ShowCable As DataGridViewCheckBoxColumn
    Friend WithEvents Standard As DataGridViewTextBoxColumn
    Friend WithEvents Cable As DataGridViewTextBoxColumn
    Friend WithEvents CableDesc As DataGridViewTextBoxColumn
    Friend WithEvents UserDescription As DataGridViewTextBoxColumn
    Friend WithEvents LabelStandardFilter As Label
    Friend WithEvents ComboBoxStandardFilter As ComboBox
    Friend WithEvents ButtonMoveTop As Button
    Friend WithEvents ButtonMoveUp As Button
    Friend WithEvents ButtonMoveDown As Button
    Friend WithEvents ButtonReset As Button
    Friend WithEvents ButtonResetShown As Button
    Friend WithEvents RadioButtonCu As RadioButton
    Friend WithEvents RadioButtonAl As RadioButton
End Class
