<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PDImportOptions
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
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.txt = New ElectricalOMCommon.TextBoxEx()
        Me.CheckBoxCompacted = New System.Windows.Forms.CheckBox()
        Me.CheckBoxPages = New System.Windows.Forms.CheckBox()
        Me.CheckBoxPagesForSources = New System.Windows.Forms.CheckBox()
        Me.CheckBoxSkipLayout = New System.Windows.Forms.CheckBox()
        Me.GroupBoxAutoSize = New System.Windows.Forms.GroupBox()
        Me.CheckBoxAutoDevices = New System.Windows.Forms.CheckBox()
        Me.CheckBoxAutoCables = New System.Windows.Forms.CheckBox()
        Me.CheckBoxAutoCPC = New System.Windows.Forms.CheckBox()
        Me.LabelCPCMethod = New System.Windows.Forms.Label()
        Me.ComboBoxCPCMethod = New System.Windows.Forms.ComboBox()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.GroupBoxAutoSize.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(372, 479)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "Continue"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cancel_Button.Location = New System.Drawing.Point(76, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 23)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Cancel"
        '
        'txt
        '
        Me.txt.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.txt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txt.Location = New System.Drawing.Point(12, 64)
        Me.txt.Multiline = True
        Me.txt.Name = "txt"
        Me.txt.ReadOnly = True
        Me.txt.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txt.Size = New System.Drawing.Size(528, 290)
        Me.txt.TabIndex = 1
        '
        'CheckBoxCompacted
        '
        Me.CheckBoxCompacted.AutoSize = True
        Me.CheckBoxCompacted.Checked = True
        Me.CheckBoxCompacted.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxCompacted.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckBoxCompacted.Location = New System.Drawing.Point(12, 12)
        Me.CheckBoxCompacted.Name = "CheckBoxCompacted"
        Me.CheckBoxCompacted.Size = New System.Drawing.Size(120, 19)
        Me.CheckBoxCompacted.TabIndex = 2
        Me.CheckBoxCompacted.Text = "Compacted mode"
        Me.CheckBoxCompacted.UseVisualStyleBackColor = True
        '
        'CheckBoxPages
        '
        Me.CheckBoxPages.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CheckBoxPages.AutoSize = True
        Me.CheckBoxPages.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckBoxPages.Location = New System.Drawing.Point(404, 14)
        Me.CheckBoxPages.Name = "CheckBoxPages"
        Me.CheckBoxPages.Size = New System.Drawing.Size(133, 19)
        Me.CheckBoxPages.TabIndex = 3
        Me.CheckBoxPages.Text = "Create pages for DBs"
        Me.CheckBoxPages.UseVisualStyleBackColor = True
        '
        'CheckBoxPagesForSources
        '
        Me.CheckBoxPagesForSources.AutoSize = True
        Me.CheckBoxPagesForSources.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckBoxPagesForSources.Location = New System.Drawing.Point(190, 12)
        Me.CheckBoxPagesForSources.Name = "CheckBoxPagesForSources"
        Me.CheckBoxPagesForSources.Size = New System.Drawing.Size(153, 19)
        Me.CheckBoxPagesForSources.TabIndex = 4
        Me.CheckBoxPagesForSources.Text = "Create pages for sources"
        Me.CheckBoxPagesForSources.UseVisualStyleBackColor = True
        '
        'CheckBoxSkipLayout
        '
        Me.CheckBoxSkipLayout.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CheckBoxSkipLayout.AutoSize = True
        Me.CheckBoxSkipLayout.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckBoxSkipLayout.Location = New System.Drawing.Point(404, 39)
        Me.CheckBoxSkipLayout.Name = "CheckBoxSkipLayout"
        Me.CheckBoxSkipLayout.Size = New System.Drawing.Size(85, 19)
        Me.CheckBoxSkipLayout.TabIndex = 5
        Me.CheckBoxSkipLayout.Text = "Skip Layout"
        Me.CheckBoxSkipLayout.UseVisualStyleBackColor = True
        '
        'GroupBoxAutoSize
        '
        Me.GroupBoxAutoSize.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBoxAutoSize.Controls.Add(Me.CheckBoxAutoDevices)
        Me.GroupBoxAutoSize.Controls.Add(Me.CheckBoxAutoCables)
        Me.GroupBoxAutoSize.Controls.Add(Me.CheckBoxAutoCPC)
        Me.GroupBoxAutoSize.Controls.Add(Me.LabelCPCMethod)
        Me.GroupBoxAutoSize.Controls.Add(Me.ComboBoxCPCMethod)
        Me.GroupBoxAutoSize.Location = New System.Drawing.Point(12, 362)
        Me.GroupBoxAutoSize.Name = "GroupBoxAutoSize"
        Me.GroupBoxAutoSize.Size = New System.Drawing.Size(528, 104)
        Me.GroupBoxAutoSize.TabIndex = 6
        Me.GroupBoxAutoSize.TabStop = False
        Me.GroupBoxAutoSize.Text = "Size the items set to Auto (device, then cable, then CPC)"
        '
        'CheckBoxAutoDevices
        '
        Me.CheckBoxAutoDevices.AutoSize = True
        Me.CheckBoxAutoDevices.Checked = True
        Me.CheckBoxAutoDevices.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxAutoDevices.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckBoxAutoDevices.Location = New System.Drawing.Point(12, 26)
        Me.CheckBoxAutoDevices.Name = "CheckBoxAutoDevices"
        Me.CheckBoxAutoDevices.Size = New System.Drawing.Size(65, 19)
        Me.CheckBoxAutoDevices.TabIndex = 0
        Me.CheckBoxAutoDevices.Text = "Devices"
        Me.CheckBoxAutoDevices.UseVisualStyleBackColor = True
        '
        'CheckBoxAutoCables
        '
        Me.CheckBoxAutoCables.AutoSize = True
        Me.CheckBoxAutoCables.Checked = True
        Me.CheckBoxAutoCables.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxAutoCables.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckBoxAutoCables.Location = New System.Drawing.Point(120, 26)
        Me.CheckBoxAutoCables.Name = "CheckBoxAutoCables"
        Me.CheckBoxAutoCables.Size = New System.Drawing.Size(61, 19)
        Me.CheckBoxAutoCables.TabIndex = 1
        Me.CheckBoxAutoCables.Text = "Cables"
        Me.CheckBoxAutoCables.UseVisualStyleBackColor = True
        '
        'CheckBoxAutoCPC
        '
        Me.CheckBoxAutoCPC.AutoSize = True
        Me.CheckBoxAutoCPC.Checked = True
        Me.CheckBoxAutoCPC.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxAutoCPC.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckBoxAutoCPC.Location = New System.Drawing.Point(228, 26)
        Me.CheckBoxAutoCPC.Name = "CheckBoxAutoCPC"
        Me.CheckBoxAutoCPC.Size = New System.Drawing.Size(95, 19)
        Me.CheckBoxAutoCPC.TabIndex = 2
        Me.CheckBoxAutoCPC.Text = "Separate CPC"
        Me.CheckBoxAutoCPC.UseVisualStyleBackColor = True
        '
        'LabelCPCMethod
        '
        Me.LabelCPCMethod.AutoSize = True
        Me.LabelCPCMethod.Location = New System.Drawing.Point(12, 64)
        Me.LabelCPCMethod.Name = "LabelCPCMethod"
        Me.LabelCPCMethod.Size = New System.Drawing.Size(80, 15)
        Me.LabelCPCMethod.TabIndex = 3
        Me.LabelCPCMethod.Text = "Separate CPC:"
        '
        'ComboBoxCPCMethod
        '
        Me.ComboBoxCPCMethod.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxCPCMethod.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ComboBoxCPCMethod.FormattingEnabled = True
        Me.ComboBoxCPCMethod.Items.AddRange(New Object() {"Table 54.7", "Same as the phase conductor", "50% of the phase conductor", "25% of the phase conductor", "Minimum size when a CPC check fails"})
        Me.ComboBoxCPCMethod.Location = New System.Drawing.Point(120, 60)
        Me.ComboBoxCPCMethod.Name = "ComboBoxCPCMethod"
        Me.ComboBoxCPCMethod.Size = New System.Drawing.Size(260, 23)
        Me.ComboBoxCPCMethod.TabIndex = 4
        '
        'PDImportOptions
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(552, 520)
        Me.Controls.Add(Me.GroupBoxAutoSize)
        Me.Controls.Add(Me.CheckBoxSkipLayout)
        Me.Controls.Add(Me.CheckBoxPagesForSources)
        Me.Controls.Add(Me.CheckBoxPages)
        Me.Controls.Add(Me.CheckBoxCompacted)
        Me.Controls.Add(Me.txt)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "PDImportOptions"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Import Options"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.GroupBoxAutoSize.ResumeLayout(False)
        Me.GroupBoxAutoSize.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents txt As ElectricalOMCommon.TextBoxEx
    Friend WithEvents CheckBoxCompacted As CheckBox
    Friend WithEvents CheckBoxPages As CheckBox
    Friend WithEvents CheckBoxPagesForSources As CheckBox
    Friend WithEvents GroupBoxAutoSize As GroupBox
    Friend WithEvents CheckBoxAutoDevices As CheckBox
    Friend WithEvents CheckBoxAutoCables As CheckBox
    Friend WithEvents CheckBoxAutoCPC As CheckBox
    Friend WithEvents LabelCPCMethod As Label
    Friend WithEvents ComboBoxCPCMethod As ComboBox
    Friend WithEvents CheckBoxSkipLayout As CheckBox
End Class
