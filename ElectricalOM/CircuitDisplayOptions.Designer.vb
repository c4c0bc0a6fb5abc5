<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CircuitDisplayOptions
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
        Me.CheckBoxWatts = New System.Windows.Forms.CheckBox()
        Me.CheckBoxPf = New System.Windows.Forms.CheckBox()
        Me.CheckBoxIb = New System.Windows.Forms.CheckBox()
        Me.CheckBoxZs = New System.Windows.Forms.CheckBox()
        Me.CheckBoxPFC = New System.Windows.Forms.CheckBox()
        Me.CheckBoxKVA = New System.Windows.Forms.CheckBox()
        Me.CheckBoxLEV = New System.Windows.Forms.CheckBox()
        Me.CheckBoxSingleLine = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.CheckBoxDIb = New System.Windows.Forms.CheckBox()
        Me.CheckBoxZs80 = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel1.SuspendLayout()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(49, 293)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 0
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
        'CheckBoxWatts
        '
        Me.CheckBoxWatts.AutoSize = True
        Me.CheckBoxWatts.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CheckBoxWatts.Location = New System.Drawing.Point(24, 12)
        Me.CheckBoxWatts.Name = "CheckBoxWatts"
        Me.CheckBoxWatts.Size = New System.Drawing.Size(54, 19)
        Me.CheckBoxWatts.TabIndex = 1
        Me.CheckBoxWatts.Text = "Watts"
        Me.CheckBoxWatts.UseVisualStyleBackColor = True
        '
        'CheckBoxPf
        '
        Me.CheckBoxPf.AutoSize = True
        Me.CheckBoxPf.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CheckBoxPf.Location = New System.Drawing.Point(24, 81)
        Me.CheckBoxPf.Name = "CheckBoxPf"
        Me.CheckBoxPf.Size = New System.Drawing.Size(132, 19)
        Me.CheckBoxPf.TabIndex = 4
        Me.CheckBoxPf.Text = "cos φ - Power factor"
        Me.CheckBoxPf.UseVisualStyleBackColor = True
        '
        'CheckBoxIb
        '
        Me.CheckBoxIb.AutoSize = True
        Me.CheckBoxIb.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CheckBoxIb.Location = New System.Drawing.Point(24, 35)
        Me.CheckBoxIb.Name = "CheckBoxIb"
        Me.CheckBoxIb.Size = New System.Drawing.Size(122, 19)
        Me.CheckBoxIb.TabIndex = 2
        Me.CheckBoxIb.Text = "Ib - Design current"
        Me.CheckBoxIb.UseVisualStyleBackColor = True
        '
        'CheckBoxZs
        '
        Me.CheckBoxZs.AutoSize = True
        Me.CheckBoxZs.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CheckBoxZs.Location = New System.Drawing.Point(24, 106)
        Me.CheckBoxZs.Name = "CheckBoxZs"
        Me.CheckBoxZs.Size = New System.Drawing.Size(186, 19)
        Me.CheckBoxZs.TabIndex = 5
        Me.CheckBoxZs.Text = "Zs - Eath fault loop impedance"
        Me.CheckBoxZs.UseVisualStyleBackColor = True
        '
        'CheckBoxPFC
        '
        Me.CheckBoxPFC.AutoSize = True
        Me.CheckBoxPFC.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CheckBoxPFC.Location = New System.Drawing.Point(24, 156)
        Me.CheckBoxPFC.Name = "CheckBoxPFC"
        Me.CheckBoxPFC.Size = New System.Drawing.Size(237, 19)
        Me.CheckBoxPFC.TabIndex = 7
        Me.CheckBoxPFC.Text = "PSCC - Prospective Short Circuit Current"
        Me.CheckBoxPFC.UseVisualStyleBackColor = True
        '
        'CheckBoxKVA
        '
        Me.CheckBoxKVA.AutoSize = True
        Me.CheckBoxKVA.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CheckBoxKVA.Location = New System.Drawing.Point(24, 58)
        Me.CheckBoxKVA.Name = "CheckBoxKVA"
        Me.CheckBoxKVA.Size = New System.Drawing.Size(44, 19)
        Me.CheckBoxKVA.TabIndex = 3
        Me.CheckBoxKVA.Text = "kVA"
        Me.CheckBoxKVA.UseVisualStyleBackColor = True
        '
        'CheckBoxLEV
        '
        Me.CheckBoxLEV.AutoSize = True
        Me.CheckBoxLEV.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CheckBoxLEV.Location = New System.Drawing.Point(25, 182)
        Me.CheckBoxLEV.Name = "CheckBoxLEV"
        Me.CheckBoxLEV.Size = New System.Drawing.Size(145, 19)
        Me.CheckBoxLEV.TabIndex = 8
        Me.CheckBoxLEV.Text = "LEV - Load end voltage"
        Me.CheckBoxLEV.UseVisualStyleBackColor = True
        '
        'CheckBoxSingleLine
        '
        Me.CheckBoxSingleLine.AutoSize = True
        Me.CheckBoxSingleLine.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CheckBoxSingleLine.Location = New System.Drawing.Point(24, 253)
        Me.CheckBoxSingleLine.Name = "CheckBoxSingleLine"
        Me.CheckBoxSingleLine.Size = New System.Drawing.Size(193, 19)
        Me.CheckBoxSingleLine.TabIndex = 100
        Me.CheckBoxSingleLine.Text = "Show as single line in schematic"
        Me.CheckBoxSingleLine.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Location = New System.Drawing.Point(12, 241)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(224, 2)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = " "
        '
        'CheckBoxDIb
        '
        Me.CheckBoxDIb.AutoSize = True
        Me.CheckBoxDIb.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CheckBoxDIb.Location = New System.Drawing.Point(25, 210)
        Me.CheckBoxDIb.Name = "CheckBoxDIb"
        Me.CheckBoxDIb.Size = New System.Drawing.Size(207, 19)
        Me.CheckBoxDIb.TabIndex = 9
        Me.CheckBoxDIb.Text = "DutyIb - Diversified Design Current"
        Me.CheckBoxDIb.UseVisualStyleBackColor = True
        '
        'CheckBoxZs80
        '
        Me.CheckBoxZs80.AutoSize = True
        Me.CheckBoxZs80.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CheckBoxZs80.Location = New System.Drawing.Point(24, 131)
        Me.CheckBoxZs80.Name = "CheckBoxZs80"
        Me.CheckBoxZs80.Size = New System.Drawing.Size(185, 19)
        Me.CheckBoxZs80.TabIndex = 6
        Me.CheckBoxZs80.Text = "Zs 80% - 80% of Zs impedance"
        Me.CheckBoxZs80.UseVisualStyleBackColor = True
        '
        'CircuitDisplayOptions
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(278, 334)
        Me.Controls.Add(Me.CheckBoxZs80)
        Me.Controls.Add(Me.CheckBoxDIb)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.CheckBoxSingleLine)
        Me.Controls.Add(Me.CheckBoxLEV)
        Me.Controls.Add(Me.CheckBoxKVA)
        Me.Controls.Add(Me.CheckBoxPFC)
        Me.Controls.Add(Me.CheckBoxZs)
        Me.Controls.Add(Me.CheckBoxIb)
        Me.Controls.Add(Me.CheckBoxPf)
        Me.Controls.Add(Me.CheckBoxWatts)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "CircuitDisplayOptions"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Circuit display options"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents TableLayoutPanel1 As Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As Windows.Forms.Button
    Friend WithEvents Cancel_Button As Windows.Forms.Button
    Friend WithEvents CheckBoxWatts As Windows.Forms.CheckBox
    Friend WithEvents CheckBoxPf As Windows.Forms.CheckBox
    Friend WithEvents CheckBoxIb As Windows.Forms.CheckBox
    Friend WithEvents CheckBoxZs As Windows.Forms.CheckBox
    Friend WithEvents CheckBoxPFC As Windows.Forms.CheckBox
    Friend WithEvents CheckBoxKVA As Windows.Forms.CheckBox
    Friend WithEvents CheckBoxLEV As Windows.Forms.CheckBox
    Friend WithEvents CheckBoxSingleLine As Windows.Forms.CheckBox
    Friend WithEvents Label1 As Windows.Forms.Label
    Friend WithEvents CheckBoxDIb As Windows.Forms.CheckBox
    Friend WithEvents CheckBoxZs80 As Windows.Forms.CheckBox
End Class
