<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RectifierSettingsEditor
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
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.ColumnRectifier = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColumnPhase = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.CheckBoxSeparateConnection = New System.Windows.Forms.CheckBox()
        Me.NumericUpDownRectifiersNo = New NumericUpDownNoScroll()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.CheckBoxCommonN = New System.Windows.Forms.CheckBox()
        Me.CheckBoxLoadBasedOnSubCircuits = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownRectifiersNo, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(178, 322)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 5
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.FlatStyle = System.Windows.Forms.FlatStyle.Popup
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
        Me.Cancel_Button.FlatStyle = System.Windows.Forms.FlatStyle.Popup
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
        Me.DataGridView1.AllowUserToResizeColumns = False
        Me.DataGridView1.AllowUserToResizeRows = False
        Me.DataGridView1.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColumnRectifier, Me.ColumnPhase})
        Me.DataGridView1.Enabled = False
        Me.DataGridView1.Location = New System.Drawing.Point(11, 95)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.RowHeadersVisible = False
        Me.DataGridView1.Size = New System.Drawing.Size(464, 210)
        Me.DataGridView1.TabIndex = 4
        '
        'ColumnRectifier
        '
        Me.ColumnRectifier.HeaderText = "Rectifier"
        Me.ColumnRectifier.Name = "ColumnRectifier"
        Me.ColumnRectifier.ReadOnly = True
        '
        'ColumnPhase
        '
        Me.ColumnPhase.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.ComboBox
        Me.ColumnPhase.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ColumnPhase.HeaderText = "Phase"
        Me.ColumnPhase.Items.AddRange(New Object() {"L1", "L2", "L3"})
        Me.ColumnPhase.Name = "ColumnPhase"
        '
        'CheckBoxSeparateConnection
        '
        Me.CheckBoxSeparateConnection.AutoSize = True
        Me.CheckBoxSeparateConnection.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CheckBoxSeparateConnection.Location = New System.Drawing.Point(282, 17)
        Me.CheckBoxSeparateConnection.Name = "CheckBoxSeparateConnection"
        Me.CheckBoxSeparateConnection.Size = New System.Drawing.Size(191, 17)
        Me.CheckBoxSeparateConnection.TabIndex = 3
        Me.CheckBoxSeparateConnection.Text = "Use a separate cable per rectifier"
        Me.CheckBoxSeparateConnection.UseVisualStyleBackColor = True
        '
        'NumericUpDownRectifiersNo
        '
        Me.NumericUpDownRectifiersNo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NumericUpDownRectifiersNo.Location = New System.Drawing.Point(130, 18)
        Me.NumericUpDownRectifiersNo.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUpDownRectifiersNo.Name = "NumericUpDownRectifiersNo"
        Me.NumericUpDownRectifiersNo.Size = New System.Drawing.Size(52, 22)
        Me.NumericUpDownRectifiersNo.TabIndex = 1
        Me.NumericUpDownRectifiersNo.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NumericUpDownRectifiersNo.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(9, 21)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(112, 13)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "Number of Rectifiers"
        '
        'CheckBoxCommonN
        '
        Me.CheckBoxCommonN.AutoSize = True
        Me.CheckBoxCommonN.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CheckBoxCommonN.Location = New System.Drawing.Point(282, 55)
        Me.CheckBoxCommonN.Name = "CheckBoxCommonN"
        Me.CheckBoxCommonN.Size = New System.Drawing.Size(195, 17)
        Me.CheckBoxCommonN.TabIndex = 4
        Me.CheckBoxCommonN.Text = "Use a common neutral conductor"
        Me.CheckBoxCommonN.UseVisualStyleBackColor = True
        '
        'CheckBoxLoadBasedOnSubCircuits
        '
        Me.CheckBoxLoadBasedOnSubCircuits.AutoSize = True
        Me.CheckBoxLoadBasedOnSubCircuits.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CheckBoxLoadBasedOnSubCircuits.Location = New System.Drawing.Point(12, 55)
        Me.CheckBoxLoadBasedOnSubCircuits.Name = "CheckBoxLoadBasedOnSubCircuits"
        Me.CheckBoxLoadBasedOnSubCircuits.Size = New System.Drawing.Size(206, 17)
        Me.CheckBoxLoadBasedOnSubCircuits.TabIndex = 2
        Me.CheckBoxLoadBasedOnSubCircuits.Text = "Load demand based on sub circuits"
        Me.CheckBoxLoadBasedOnSubCircuits.UseVisualStyleBackColor = True
        '
        'RectifierSettingsEditor
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(490, 362)
        Me.Controls.Add(Me.CheckBoxLoadBasedOnSubCircuits)
        Me.Controls.Add(Me.CheckBoxCommonN)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.NumericUpDownRectifiersNo)
        Me.Controls.Add(Me.CheckBoxSeparateConnection)
        Me.Controls.Add(Me.DataGridView1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "RectifierSettingsEditor"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Rectifiers Settings"
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownRectifiersNo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents ColumnRectifier As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColumnPhase As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents CheckBoxSeparateConnection As System.Windows.Forms.CheckBox
    Friend WithEvents NumericUpDownRectifiersNo As NumericUpDownNoScroll
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents CheckBoxCommonN As CheckBox
    Friend WithEvents CheckBoxLoadBasedOnSubCircuits As CheckBox
End Class
