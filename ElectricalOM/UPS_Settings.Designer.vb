<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UPS_Settings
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UPS_Settings))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.Label137 = New System.Windows.Forms.Label()
        Me.Label129 = New System.Windows.Forms.Label()
        Me.Label116 = New System.Windows.Forms.Label()
        Me.RadioButtonUPS3PH_1PH = New System.Windows.Forms.RadioButton()
        Me.RadioButtonUPS3PH_3PH = New System.Windows.Forms.RadioButton()
        Me.GroupBoxOutputPhase = New System.Windows.Forms.GroupBox()
        Me.PictureBox32 = New System.Windows.Forms.PictureBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.CheckBoxCapacitorCharging = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.GroupBoxIpf = New System.Windows.Forms.GroupBox()
        Me.LabelParallel = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TextBoxIpf = New ElectricalOMCommon.TextBoxEx()
        Me.CheckboxUse = New System.Windows.Forms.CheckBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.NumericUpDownEff = New ElectricalOM.NumericUpDownNoScroll()
        Me.NumericUpDownR = New ElectricalOM.NumericUpDownNoScroll()
        Me.NumericUpDownUPS_Harmonics = New ElectricalOM.NumericUpDownNoScroll()
        Me.LabelUPSMode = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.GroupBoxOutputPhase.SuspendLayout()
        CType(Me.PictureBox32, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBoxIpf.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.NumericUpDownEff, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownR, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownUPS_Harmonics, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(93, 354)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 999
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
        'Label137
        '
        Me.Label137.AutoSize = True
        Me.Label137.Location = New System.Drawing.Point(299, 83)
        Me.Label137.Name = "Label137"
        Me.Label137.Size = New System.Drawing.Size(16, 15)
        Me.Label137.TabIndex = 131
        Me.Label137.Text = "Ω"
        '
        'Label129
        '
        Me.Label129.AutoSize = True
        Me.Label129.Location = New System.Drawing.Point(9, 50)
        Me.Label129.Name = "Label129"
        Me.Label129.Size = New System.Drawing.Size(65, 15)
        Me.Label129.TabIndex = 128
        Me.Label129.Text = "Harmonics"
        Me.Label129.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label116
        '
        Me.Label116.AutoSize = True
        Me.Label116.Location = New System.Drawing.Point(299, 50)
        Me.Label116.Name = "Label116"
        Me.Label116.Size = New System.Drawing.Size(17, 15)
        Me.Label116.TabIndex = 136
        Me.Label116.Text = "%"
        '
        'RadioButtonUPS3PH_1PH
        '
        Me.RadioButtonUPS3PH_1PH.AutoSize = True
        Me.RadioButtonUPS3PH_1PH.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.RadioButtonUPS3PH_1PH.Location = New System.Drawing.Point(179, 19)
        Me.RadioButtonUPS3PH_1PH.Name = "RadioButtonUPS3PH_1PH"
        Me.RadioButtonUPS3PH_1PH.Size = New System.Drawing.Size(75, 19)
        Me.RadioButtonUPS3PH_1PH.TabIndex = 1001
        Me.RadioButtonUPS3PH_1PH.Text = "3Ph - 1Ph"
        Me.RadioButtonUPS3PH_1PH.UseVisualStyleBackColor = True
        '
        'RadioButtonUPS3PH_3PH
        '
        Me.RadioButtonUPS3PH_3PH.AutoSize = True
        Me.RadioButtonUPS3PH_3PH.Checked = True
        Me.RadioButtonUPS3PH_3PH.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.RadioButtonUPS3PH_3PH.Location = New System.Drawing.Point(75, 19)
        Me.RadioButtonUPS3PH_3PH.Name = "RadioButtonUPS3PH_3PH"
        Me.RadioButtonUPS3PH_3PH.Size = New System.Drawing.Size(75, 19)
        Me.RadioButtonUPS3PH_3PH.TabIndex = 1000
        Me.RadioButtonUPS3PH_3PH.TabStop = True
        Me.RadioButtonUPS3PH_3PH.Text = "3Ph - 3Ph"
        Me.RadioButtonUPS3PH_3PH.UseVisualStyleBackColor = True
        '
        'GroupBoxOutputPhase
        '
        Me.GroupBoxOutputPhase.Controls.Add(Me.PictureBox32)
        Me.GroupBoxOutputPhase.Controls.Add(Me.RadioButtonUPS3PH_3PH)
        Me.GroupBoxOutputPhase.Controls.Add(Me.RadioButtonUPS3PH_1PH)
        Me.GroupBoxOutputPhase.Location = New System.Drawing.Point(5, 118)
        Me.GroupBoxOutputPhase.Name = "GroupBoxOutputPhase"
        Me.GroupBoxOutputPhase.Size = New System.Drawing.Size(319, 43)
        Me.GroupBoxOutputPhase.TabIndex = 1003
        Me.GroupBoxOutputPhase.TabStop = False
        Me.GroupBoxOutputPhase.Text = "Output phase"
        '
        'PictureBox32
        '
        Me.PictureBox32.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PictureBox32.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox32.Image = CType(resources.GetObject("PictureBox32.Image"), System.Drawing.Image)
        Me.PictureBox32.Location = New System.Drawing.Point(293, 17)
        Me.PictureBox32.Name = "PictureBox32"
        Me.PictureBox32.Size = New System.Drawing.Size(20, 20)
        Me.PictureBox32.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox32.TabIndex = 1002
        Me.PictureBox32.TabStop = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(10, 82)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(142, 15)
        Me.Label2.TabIndex = 1004
        Me.Label2.Text = "Battery internal resistance"
        '
        'CheckBoxCapacitorCharging
        '
        Me.CheckBoxCapacitorCharging.AutoSize = True
        Me.CheckBoxCapacitorCharging.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CheckBoxCapacitorCharging.Location = New System.Drawing.Point(22, 29)
        Me.CheckBoxCapacitorCharging.Name = "CheckBoxCapacitorCharging"
        Me.CheckBoxCapacitorCharging.Size = New System.Drawing.Size(193, 19)
        Me.CheckBoxCapacitorCharging.TabIndex = 1005
        Me.CheckBoxCapacitorCharging.Text = "Capacitor based charging mode"
        Me.CheckBoxCapacitorCharging.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(299, 17)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(17, 15)
        Me.Label1.TabIndex = 1008
        Me.Label1.Text = "%"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(9, 17)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(158, 15)
        Me.Label3.TabIndex = 1007
        Me.Label3.Text = "Full load AC to AC efficiency"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(19, 49)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(136, 15)
        Me.Label4.TabIndex = 1009
        Me.Label4.Text = "Fault level at UPS output"
        '
        'GroupBoxIpf
        '
        Me.GroupBoxIpf.Controls.Add(Me.LabelUPSMode)
        Me.GroupBoxIpf.Controls.Add(Me.LabelParallel)
        Me.GroupBoxIpf.Controls.Add(Me.Label5)
        Me.GroupBoxIpf.Controls.Add(Me.Label4)
        Me.GroupBoxIpf.Controls.Add(Me.TextBoxIpf)
        Me.GroupBoxIpf.Enabled = False
        Me.GroupBoxIpf.Location = New System.Drawing.Point(5, 179)
        Me.GroupBoxIpf.Name = "GroupBoxIpf"
        Me.GroupBoxIpf.Size = New System.Drawing.Size(319, 78)
        Me.GroupBoxIpf.TabIndex = 1012
        Me.GroupBoxIpf.TabStop = False
        Me.GroupBoxIpf.Text = "UPS mode fault level"
        '
        'LabelParallel
        '
        Me.LabelParallel.AutoSize = True
        Me.LabelParallel.Location = New System.Drawing.Point(203, 49)
        Me.LabelParallel.Name = "LabelParallel"
        Me.LabelParallel.Size = New System.Drawing.Size(18, 15)
        Me.LabelParallel.TabIndex = 1014
        Me.LabelParallel.Text = "1x"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(293, 49)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(21, 15)
        Me.Label5.TabIndex = 1013
        Me.Label5.Text = "kA"
        '
        'TextBoxIpf
        '
        Me.TextBoxIpf.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxIpf.Location = New System.Drawing.Point(227, 46)
        Me.TextBoxIpf.Name = "TextBoxIpf"
        Me.TextBoxIpf.Size = New System.Drawing.Size(61, 23)
        Me.TextBoxIpf.TabIndex = 1010
        Me.TextBoxIpf.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'CheckboxUse
        '
        Me.CheckboxUse.AutoSize = True
        Me.CheckboxUse.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CheckboxUse.Location = New System.Drawing.Point(274, 178)
        Me.CheckboxUse.Name = "CheckboxUse"
        Me.CheckboxUse.Size = New System.Drawing.Size(43, 19)
        Me.CheckboxUse.TabIndex = 1012
        Me.CheckboxUse.Text = "Use"
        Me.CheckboxUse.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.CheckBoxCapacitorCharging)
        Me.GroupBox1.Location = New System.Drawing.Point(5, 263)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(319, 66)
        Me.GroupBox1.TabIndex = 1015
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "UPS charging mode"
        '
        'NumericUpDownEff
        '
        Me.NumericUpDownEff.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NumericUpDownEff.DecimalPlaces = 2
        Me.NumericUpDownEff.Location = New System.Drawing.Point(222, 15)
        Me.NumericUpDownEff.Name = "NumericUpDownEff"
        Me.NumericUpDownEff.Size = New System.Drawing.Size(71, 23)
        Me.NumericUpDownEff.TabIndex = 0
        Me.NumericUpDownEff.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NumericUpDownEff.Value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'NumericUpDownR
        '
        Me.NumericUpDownR.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NumericUpDownR.DecimalPlaces = 4
        Me.NumericUpDownR.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.NumericUpDownR.Location = New System.Drawing.Point(222, 80)
        Me.NumericUpDownR.Name = "NumericUpDownR"
        Me.NumericUpDownR.Size = New System.Drawing.Size(71, 23)
        Me.NumericUpDownR.TabIndex = 3
        Me.NumericUpDownR.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NumericUpDownR.Value = New Decimal(New Integer() {35, 0, 0, 131072})
        '
        'NumericUpDownUPS_Harmonics
        '
        Me.NumericUpDownUPS_Harmonics.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NumericUpDownUPS_Harmonics.DecimalPlaces = 2
        Me.NumericUpDownUPS_Harmonics.Location = New System.Drawing.Point(222, 48)
        Me.NumericUpDownUPS_Harmonics.Name = "NumericUpDownUPS_Harmonics"
        Me.NumericUpDownUPS_Harmonics.Size = New System.Drawing.Size(71, 23)
        Me.NumericUpDownUPS_Harmonics.TabIndex = 1
        Me.NumericUpDownUPS_Harmonics.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NumericUpDownUPS_Harmonics.Value = New Decimal(New Integer() {3, 0, 0, 0})
        '
        'LabelUPSMode
        '
        Me.LabelUPSMode.AutoSize = True
        Me.LabelUPSMode.Location = New System.Drawing.Point(121, 23)
        Me.LabelUPSMode.Name = "LabelUPSMode"
        Me.LabelUPSMode.Size = New System.Drawing.Size(80, 15)
        Me.LabelUPSMode.TabIndex = 1015
        Me.LabelUPSMode.Text = "UPS in bypass"
        '
        'UPS_Settings
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(331, 392)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.CheckboxUse)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.NumericUpDownEff)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.NumericUpDownR)
        Me.Controls.Add(Me.Label137)
        Me.Controls.Add(Me.GroupBoxOutputPhase)
        Me.Controls.Add(Me.Label116)
        Me.Controls.Add(Me.Label129)
        Me.Controls.Add(Me.NumericUpDownUPS_Harmonics)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.GroupBoxIpf)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "UPS_Settings"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "UPS Settings"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.GroupBoxOutputPhase.ResumeLayout(False)
        Me.GroupBoxOutputPhase.PerformLayout()
        CType(Me.PictureBox32, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBoxIpf.ResumeLayout(False)
        Me.GroupBoxIpf.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.NumericUpDownEff, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownR, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownUPS_Harmonics, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents Label137 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDownR As NumericUpDownNoScroll
    Friend WithEvents Label129 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDownUPS_Harmonics As NumericUpDownNoScroll
    Friend WithEvents Label116 As System.Windows.Forms.Label
    Friend WithEvents RadioButtonUPS3PH_1PH As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonUPS3PH_3PH As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBoxOutputPhase As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents CheckBoxCapacitorCharging As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDownEff As NumericUpDownNoScroll
    Friend WithEvents PictureBox32 As PictureBox
    Friend WithEvents TextBoxIpf As ElectricalOMCommon.TextBoxEx
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents GroupBoxIpf As GroupBox
    Friend WithEvents CheckboxUse As CheckBox
    Friend WithEvents Label5 As Label
    Friend WithEvents LabelParallel As Label
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents Label6 As Label
    Friend WithEvents LabelUPSMode As Label
End Class
