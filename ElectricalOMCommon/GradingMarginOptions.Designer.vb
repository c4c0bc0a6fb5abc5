<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GradingMarginOptions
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
        Me.CheckBoxEnableMin = New System.Windows.Forms.CheckBox()
        Me.NumericUpDownMinT = New System.Windows.Forms.NumericUpDown()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.CheckBoxFixedFault = New System.Windows.Forms.CheckBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.NumericUpDownFixedFault = New System.Windows.Forms.NumericUpDown()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.NumericUpDownMinT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownFixedFault, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(91, 122)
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
        'CheckBoxEnableMin
        '
        Me.CheckBoxEnableMin.AutoSize = True
        Me.CheckBoxEnableMin.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CheckBoxEnableMin.Location = New System.Drawing.Point(13, 12)
        Me.CheckBoxEnableMin.Name = "CheckBoxEnableMin"
        Me.CheckBoxEnableMin.Size = New System.Drawing.Size(134, 19)
        Me.CheckBoxEnableMin.TabIndex = 1
        Me.CheckBoxEnableMin.Text = "Min. Grading Margin"
        Me.CheckBoxEnableMin.UseVisualStyleBackColor = True
        '
        'NumericUpDownMinT
        '
        Me.NumericUpDownMinT.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NumericUpDownMinT.DecimalPlaces = 3
        Me.NumericUpDownMinT.Enabled = False
        Me.NumericUpDownMinT.Location = New System.Drawing.Point(169, 12)
        Me.NumericUpDownMinT.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.NumericUpDownMinT.Minimum = New Decimal(New Integer() {1, 0, 0, 196608})
        Me.NumericUpDownMinT.Name = "NumericUpDownMinT"
        Me.NumericUpDownMinT.Size = New System.Drawing.Size(68, 23)
        Me.NumericUpDownMinT.TabIndex = 2
        Me.NumericUpDownMinT.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NumericUpDownMinT.Value = New Decimal(New Integer() {1, 0, 0, 131072})
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(243, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(24, 15)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "sec"
        '
        'Label2
        '
        Me.Label2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label2.Location = New System.Drawing.Point(8, 110)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(306, 2)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = " "
        '
        'CheckBoxFixedFault
        '
        Me.CheckBoxFixedFault.AutoSize = True
        Me.CheckBoxFixedFault.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CheckBoxFixedFault.Location = New System.Drawing.Point(13, 55)
        Me.CheckBoxFixedFault.Name = "CheckBoxFixedFault"
        Me.CheckBoxFixedFault.Size = New System.Drawing.Size(81, 19)
        Me.CheckBoxFixedFault.TabIndex = 6
        Me.CheckBoxFixedFault.Text = "Fixed fault "
        Me.CheckBoxFixedFault.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(243, 57)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(21, 15)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "kA"
        '
        'NumericUpDownFixedFault
        '
        Me.NumericUpDownFixedFault.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NumericUpDownFixedFault.DecimalPlaces = 2
        Me.NumericUpDownFixedFault.Enabled = False
        Me.NumericUpDownFixedFault.Location = New System.Drawing.Point(169, 53)
        Me.NumericUpDownFixedFault.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.NumericUpDownFixedFault.Minimum = New Decimal(New Integer() {1, 0, 0, 196608})
        Me.NumericUpDownFixedFault.Name = "NumericUpDownFixedFault"
        Me.NumericUpDownFixedFault.Size = New System.Drawing.Size(68, 23)
        Me.NumericUpDownFixedFault.TabIndex = 7
        Me.NumericUpDownFixedFault.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NumericUpDownFixedFault.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'GradingMarginOptions
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(318, 163)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.NumericUpDownFixedFault)
        Me.Controls.Add(Me.CheckBoxFixedFault)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.NumericUpDownMinT)
        Me.Controls.Add(Me.CheckBoxEnableMin)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "GradingMarginOptions"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Grading Margin Options"
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.NumericUpDownMinT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownFixedFault, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents OK_Button As Button
    Friend WithEvents Cancel_Button As Button
    Friend WithEvents CheckBoxEnableMin As CheckBox
    Friend WithEvents NumericUpDownMinT As NumericUpDown
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents CheckBoxFixedFault As CheckBox
    Friend WithEvents Label4 As Label
    Friend WithEvents NumericUpDownFixedFault As NumericUpDown
End Class
