<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MaxPermitedDisconnectionTimePicker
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
        Me.RadioButtonAuto = New System.Windows.Forms.RadioButton()
        Me.RadioButtonManual = New System.Windows.Forms.RadioButton()
        Me.NumericUpDownT = New ElectricalOM.NumericUpDownNoScroll()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.NumericUpDownT, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(48, 120)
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
        'RadioButtonAuto
        '
        Me.RadioButtonAuto.AutoSize = True
        Me.RadioButtonAuto.Checked = True
        Me.RadioButtonAuto.Location = New System.Drawing.Point(42, 25)
        Me.RadioButtonAuto.Name = "RadioButtonAuto"
        Me.RadioButtonAuto.Size = New System.Drawing.Size(47, 17)
        Me.RadioButtonAuto.TabIndex = 1
        Me.RadioButtonAuto.TabStop = True
        Me.RadioButtonAuto.Text = "Auto"
        Me.RadioButtonAuto.UseVisualStyleBackColor = True
        '
        'RadioButtonManual
        '
        Me.RadioButtonManual.AutoSize = True
        Me.RadioButtonManual.Location = New System.Drawing.Point(42, 61)
        Me.RadioButtonManual.Name = "RadioButtonManual"
        Me.RadioButtonManual.Size = New System.Drawing.Size(60, 17)
        Me.RadioButtonManual.TabIndex = 2
        Me.RadioButtonManual.Text = "Manual"
        Me.RadioButtonManual.UseVisualStyleBackColor = True
        '
        'NumericUpDownT
        '
        Me.NumericUpDownT.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NumericUpDownT.DecimalPlaces = 2
        Me.NumericUpDownT.Enabled = False
        Me.NumericUpDownT.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.NumericUpDownT.Location = New System.Drawing.Point(129, 61)
        Me.NumericUpDownT.Maximum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.NumericUpDownT.Minimum = New Decimal(New Integer() {4, 0, 0, 131072})
        Me.NumericUpDownT.Name = "NumericUpDownT"
        Me.NumericUpDownT.Size = New System.Drawing.Size(67, 20)
        Me.NumericUpDownT.TabIndex = 3
        Me.NumericUpDownT.TabStop = False
        Me.NumericUpDownT.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NumericUpDownT.Value = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'Label1
        '
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Location = New System.Drawing.Point(8, 100)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(223, 2)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "   "
        '
        'MaxPermitedDisconnectionTimePicker
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(240, 162)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.NumericUpDownT)
        Me.Controls.Add(Me.RadioButtonManual)
        Me.Controls.Add(Me.RadioButtonAuto)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "MaxPermitedDisconnectionTimePicker"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Max. Permitted Disconnection Time"
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.NumericUpDownT, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents RadioButtonAuto As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonManual As System.Windows.Forms.RadioButton
    Friend WithEvents NumericUpDownT As ElectricalOM.NumericUpDownNoScroll
    Friend WithEvents Label1 As System.Windows.Forms.Label

End Class
