<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SupplyVoltageRegulationSetting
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SupplyVoltageRegulationSetting))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.RadioButton3 = New System.Windows.Forms.RadioButton()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.TextBoxPF = New ElectricalOMCommon.TextBoxEx()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.TextBoxRegVolts = New ElectricalOMCommon.TextBoxEx()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.TextBoxRegPer = New ElectricalOMCommon.TextBoxEx()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TextBoxImpedance = New ElectricalOMCommon.TextBoxEx()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TextBoxLoadAmps = New ElectricalOMCommon.TextBoxEx()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TextBoxVoltage = New ElectricalOMCommon.TextBoxEx()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TextBoxLoadkVA = New ElectricalOMCommon.TextBoxEx()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(327, 304)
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
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(458, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Consideration for the Source's Voltage Regulation during motors' starting voltage" &
    " drop"
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Location = New System.Drawing.Point(13, 40)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(53, 17)
        Me.RadioButton1.TabIndex = 2
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Text = "None"
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'RadioButton2
        '
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.Location = New System.Drawing.Point(15, 65)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(181, 17)
        Me.RadioButton2.TabIndex = 3
        Me.RadioButton2.TabStop = True
        Me.RadioButton2.Text = "Based on system's design load"
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'RadioButton3
        '
        Me.RadioButton3.AutoSize = True
        Me.RadioButton3.Location = New System.Drawing.Point(15, 91)
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton3.Size = New System.Drawing.Size(163, 17)
        Me.RadioButton3.TabIndex = 4
        Me.RadioButton3.TabStop = True
        Me.RadioButton3.Text = "Based on source's full load"
        Me.RadioButton3.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 59)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(60, 13)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Load (kVA)"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.TextBoxPF)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.TextBoxRegVolts)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.TextBoxRegPer)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.TextBoxImpedance)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.TextBoxLoadAmps)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.TextBoxVoltage)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.TextBoxLoadkVA)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Location = New System.Drawing.Point(15, 124)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(455, 165)
        Me.GroupBox1.TabIndex = 6
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Voltage Regulation / Phase (%)"
        '
        'TextBoxPF
        '
        Me.TextBoxPF.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxPF.Location = New System.Drawing.Point(99, 134)
        Me.TextBoxPF.Name = "TextBoxPF"
        Me.TextBoxPF.ReadOnly = True
        Me.TextBoxPF.Size = New System.Drawing.Size(55, 22)
        Me.TextBoxPF.TabIndex = 18
        Me.TextBoxPF.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(6, 137)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(72, 13)
        Me.Label8.TabIndex = 17
        Me.Label8.Text = "Power factor"
        '
        'TextBoxRegVolts
        '
        Me.TextBoxRegVolts.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxRegVolts.Location = New System.Drawing.Point(373, 97)
        Me.TextBoxRegVolts.Name = "TextBoxRegVolts"
        Me.TextBoxRegVolts.ReadOnly = True
        Me.TextBoxRegVolts.Size = New System.Drawing.Size(55, 22)
        Me.TextBoxRegVolts.TabIndex = 16
        Me.TextBoxRegVolts.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(265, 100)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(80, 13)
        Me.Label7.TabIndex = 15
        Me.Label7.Text = "Regulation (V)"
        '
        'TextBoxRegPer
        '
        Me.TextBoxRegPer.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxRegPer.Location = New System.Drawing.Point(373, 68)
        Me.TextBoxRegPer.Name = "TextBoxRegPer"
        Me.TextBoxRegPer.ReadOnly = True
        Me.TextBoxRegPer.Size = New System.Drawing.Size(55, 22)
        Me.TextBoxRegPer.TabIndex = 14
        Me.TextBoxRegPer.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(265, 71)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(82, 13)
        Me.Label6.TabIndex = 13
        Me.Label6.Text = "Regulation (%)"
        '
        'TextBoxImpedance
        '
        Me.TextBoxImpedance.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxImpedance.Location = New System.Drawing.Point(99, 108)
        Me.TextBoxImpedance.Name = "TextBoxImpedance"
        Me.TextBoxImpedance.ReadOnly = True
        Me.TextBoxImpedance.Size = New System.Drawing.Size(55, 22)
        Me.TextBoxImpedance.TabIndex = 12
        Me.TextBoxImpedance.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(6, 111)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(81, 13)
        Me.Label5.TabIndex = 11
        Me.Label5.Text = "Impedance (Ω)"
        '
        'TextBoxLoadAmps
        '
        Me.TextBoxLoadAmps.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxLoadAmps.Location = New System.Drawing.Point(99, 82)
        Me.TextBoxLoadAmps.Name = "TextBoxLoadAmps"
        Me.TextBoxLoadAmps.ReadOnly = True
        Me.TextBoxLoadAmps.Size = New System.Drawing.Size(55, 22)
        Me.TextBoxLoadAmps.TabIndex = 10
        Me.TextBoxLoadAmps.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(6, 85)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(62, 13)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "Current (A)"
        '
        'TextBoxVoltage
        '
        Me.TextBoxVoltage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxVoltage.Location = New System.Drawing.Point(99, 30)
        Me.TextBoxVoltage.Name = "TextBoxVoltage"
        Me.TextBoxVoltage.ReadOnly = True
        Me.TextBoxVoltage.Size = New System.Drawing.Size(55, 22)
        Me.TextBoxVoltage.TabIndex = 8
        Me.TextBoxVoltage.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 33)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(77, 13)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "No-load Volts"
        '
        'TextBoxLoadkVA
        '
        Me.TextBoxLoadkVA.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxLoadkVA.Location = New System.Drawing.Point(99, 56)
        Me.TextBoxLoadkVA.Name = "TextBoxLoadkVA"
        Me.TextBoxLoadkVA.ReadOnly = True
        Me.TextBoxLoadkVA.Size = New System.Drawing.Size(55, 22)
        Me.TextBoxLoadkVA.TabIndex = 6
        Me.TextBoxLoadkVA.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'SupplyVoltageRegulationSetting
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(485, 343)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.RadioButton3)
        Me.Controls.Add(Me.RadioButton2)
        Me.Controls.Add(Me.RadioButton1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SupplyVoltageRegulationSetting"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Voltage Regulation Setting"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton3 As System.Windows.Forms.RadioButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents TextBoxLoadkVA As ElectricalOMCommon.TextBoxEx
    Friend WithEvents TextBoxRegVolts As ElectricalOMCommon.TextBoxEx
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents TextBoxRegPer As ElectricalOMCommon.TextBoxEx
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents TextBoxImpedance As ElectricalOMCommon.TextBoxEx
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TextBoxLoadAmps As ElectricalOMCommon.TextBoxEx
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TextBoxVoltage As ElectricalOMCommon.TextBoxEx
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TextBoxPF As ElectricalOMCommon.TextBoxEx
    Friend WithEvents Label8 As Label
End Class
