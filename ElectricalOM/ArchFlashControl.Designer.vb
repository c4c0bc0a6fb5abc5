<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ArchFlashControl
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ArchFlashControl))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.CheckBoxPrintDate = New System.Windows.Forms.CheckBox()
        Me.TextBoxEx2 = New ElectricalOMCommon.TextBoxEx()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TextBoxDevice = New ElectricalOMCommon.TextBoxEx()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.TextBoxEx1 = New ElectricalOMCommon.TextBoxEx()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.CheckBoxOverwriteParameters = New System.Windows.Forms.CheckBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.TextBoxExt = New ElectricalOMCommon.TextBoxEx()
        Me.TextBoxExIbf = New ElectricalOMCommon.TextBoxEx()
        Me.TextBoxV = New ElectricalOMCommon.TextBoxEx()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripComboBoxStandard = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButtonReport = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButtonPFC = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparatorPFC = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.ComboSenarios = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripWorstCase = New System.Windows.Forms.ToolStripLabel()
        Me.PanelStandard = New System.Windows.Forms.Panel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.CheckBoxUseUpsteamDevice = New System.Windows.Forms.CheckBox()
        Me.LabelDisconnectionDevice = New System.Windows.Forms.Label()
        Me.ComboBoxDisconnectionDevice = New System.Windows.Forms.ComboBox()
        Me.PictureBoxDisconnectionDeviceInfo = New System.Windows.Forms.PictureBox()
        Me.ArcFlashInsidentEnergyGauge1 = New ElectricalOM.ArcFlashInsidentEnergyGauge()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 62)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(108, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "System voltage (kV) "
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(245, 62)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(120, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Max fault current (kA) "
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(527, 62)
        Me.Label7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(154, 13)
        Me.Label7.TabIndex = 12
        Me.Label7.Text = "Disconnection during arc (s) "
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.CheckBoxPrintDate)
        Me.GroupBox1.Controls.Add(Me.TextBoxEx2)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.TextBoxDevice)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.TextBoxEx1)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Location = New System.Drawing.Point(27, 42)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.GroupBox1.Size = New System.Drawing.Size(799, 128)
        Me.GroupBox1.TabIndex = 31
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "System Details"
        '
        'CheckBoxPrintDate
        '
        Me.CheckBoxPrintDate.AutoSize = True
        Me.CheckBoxPrintDate.Location = New System.Drawing.Point(643, 55)
        Me.CheckBoxPrintDate.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CheckBoxPrintDate.Name = "CheckBoxPrintDate"
        Me.CheckBoxPrintDate.Size = New System.Drawing.Size(120, 17)
        Me.CheckBoxPrintDate.TabIndex = 36
        Me.CheckBoxPrintDate.Text = "Print Date in Label"
        Me.CheckBoxPrintDate.UseVisualStyleBackColor = True
        '
        'TextBoxEx2
        '
        Me.TextBoxEx2.Location = New System.Drawing.Point(161, 85)
        Me.TextBoxEx2.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TextBoxEx2.Multiline = True
        Me.TextBoxEx2.Name = "TextBoxEx2"
        Me.TextBoxEx2.Size = New System.Drawing.Size(613, 34)
        Me.TextBoxEx2.TabIndex = 35
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(20, 88)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(37, 13)
        Me.Label3.TabIndex = 34
        Me.Label3.Text = "Notes"
        '
        'TextBoxDevice
        '
        Me.TextBoxDevice.Location = New System.Drawing.Point(161, 21)
        Me.TextBoxDevice.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TextBoxDevice.Name = "TextBoxDevice"
        Me.TextBoxDevice.ReadOnly = True
        Me.TextBoxDevice.Size = New System.Drawing.Size(613, 22)
        Me.TextBoxDevice.TabIndex = 1
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(20, 24)
        Me.Label12.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(93, 13)
        Me.Label12.TabIndex = 33
        Me.Label12.Text = "Protective Device"
        '
        'TextBoxEx1
        '
        Me.TextBoxEx1.Location = New System.Drawing.Point(161, 53)
        Me.TextBoxEx1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TextBoxEx1.Name = "TextBoxEx1"
        Me.TextBoxEx1.ReadOnly = True
        Me.TextBoxEx1.Size = New System.Drawing.Size(461, 22)
        Me.TextBoxEx1.TabIndex = 2
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(20, 57)
        Me.Label10.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(77, 13)
        Me.Label10.TabIndex = 31
        Me.Label10.Text = "Equipment ID"
        '
        'CheckBoxOverwriteParameters
        '
        Me.CheckBoxOverwriteParameters.AutoSize = True
        Me.CheckBoxOverwriteParameters.Location = New System.Drawing.Point(196, 185)
        Me.CheckBoxOverwriteParameters.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CheckBoxOverwriteParameters.Name = "CheckBoxOverwriteParameters"
        Me.CheckBoxOverwriteParameters.Size = New System.Drawing.Size(136, 17)
        Me.CheckBoxOverwriteParameters.TabIndex = 3
        Me.CheckBoxOverwriteParameters.Text = "Overwrite parameters"
        Me.CheckBoxOverwriteParameters.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.LabelDisconnectionDevice)
        Me.GroupBox2.Controls.Add(Me.ComboBoxDisconnectionDevice)
        Me.GroupBox2.Controls.Add(Me.PictureBoxDisconnectionDeviceInfo)
        Me.GroupBox2.Controls.Add(Me.TextBoxExt)
        Me.GroupBox2.Controls.Add(Me.TextBoxExIbf)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.TextBoxV)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Location = New System.Drawing.Point(27, 189)
        Me.GroupBox2.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Padding = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.GroupBox2.Size = New System.Drawing.Size(799, 92)
        Me.GroupBox2.TabIndex = 4
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Calculation parameters                 "
        '
        'LabelDisconnectionDevice
        '
        Me.LabelDisconnectionDevice.AutoSize = True
        Me.LabelDisconnectionDevice.Location = New System.Drawing.Point(6, 30)
        Me.LabelDisconnectionDevice.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LabelDisconnectionDevice.Name = "LabelDisconnectionDevice"
        Me.LabelDisconnectionDevice.Size = New System.Drawing.Size(111, 13)
        Me.LabelDisconnectionDevice.TabIndex = 13
        Me.LabelDisconnectionDevice.Text = "Disconnection device"
        '
        'ComboBoxDisconnectionDevice
        '
        Me.ComboBoxDisconnectionDevice.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxDisconnectionDevice.FormattingEnabled = True
        Me.ComboBoxDisconnectionDevice.Items.AddRange(New Object() {"Load side", "Line side", "Worst case"})
        Me.ComboBoxDisconnectionDevice.Location = New System.Drawing.Point(148, 26)
        Me.ComboBoxDisconnectionDevice.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ComboBoxDisconnectionDevice.Name = "ComboBoxDisconnectionDevice"
        Me.ComboBoxDisconnectionDevice.Size = New System.Drawing.Size(110, 21)
        Me.ComboBoxDisconnectionDevice.TabIndex = 0
        '
        'PictureBoxDisconnectionDeviceInfo
        '
        Me.PictureBoxDisconnectionDeviceInfo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBoxDisconnectionDeviceInfo.Image = Global.ElectricalOM.My.Resources.Resources.Info_16x16
        Me.PictureBoxDisconnectionDeviceInfo.Location = New System.Drawing.Point(264, 27)
        Me.PictureBoxDisconnectionDeviceInfo.Name = "PictureBoxDisconnectionDeviceInfo"
        Me.PictureBoxDisconnectionDeviceInfo.Size = New System.Drawing.Size(18, 18)
        Me.PictureBoxDisconnectionDeviceInfo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBoxDisconnectionDeviceInfo.TabIndex = 14
        Me.PictureBoxDisconnectionDeviceInfo.TabStop = False
        '
        'TextBoxExt
        '
        Me.TextBoxExt.Location = New System.Drawing.Point(720, 59)
        Me.TextBoxExt.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TextBoxExt.Name = "TextBoxExt"
        Me.TextBoxExt.Size = New System.Drawing.Size(72, 22)
        Me.TextBoxExt.TabIndex = 3
        Me.TextBoxExt.Text = "5"
        '
        'TextBoxExIbf
        '
        Me.TextBoxExIbf.Location = New System.Drawing.Point(394, 59)
        Me.TextBoxExIbf.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TextBoxExIbf.Name = "TextBoxExIbf"
        Me.TextBoxExIbf.Size = New System.Drawing.Size(68, 22)
        Me.TextBoxExIbf.TabIndex = 2
        Me.TextBoxExIbf.Text = "4"
        '
        'TextBoxV
        '
        Me.TextBoxV.Location = New System.Drawing.Point(148, 59)
        Me.TextBoxV.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TextBoxV.Name = "TextBoxV"
        Me.TextBoxV.Size = New System.Drawing.Size(68, 22)
        Me.TextBoxV.TabIndex = 1
        Me.TextBoxV.Text = "0.4"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackColor = System.Drawing.SystemColors.ControlLight
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripComboBoxStandard, Me.ToolStripSeparator2, Me.ToolStripButton2, Me.ToolStripSeparator1, Me.ToolStripButtonReport, Me.ToolStripSeparator3, Me.ToolStripButton1, Me.ToolStripSeparator4, Me.ToolStripButtonPFC, Me.ToolStripSeparatorPFC, Me.ToolStripLabel1, Me.ComboSenarios, Me.ToolStripWorstCase})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(1449, 29)
        Me.ToolStrip1.TabIndex = 37
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripComboBoxStandard
        '
        Me.ToolStripComboBoxStandard.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ToolStripComboBoxStandard.Items.AddRange(New Object() {"IEEE 1584-2002", "IEEE 1584-2018"})
        Me.ToolStripComboBoxStandard.Name = "ToolStripComboBoxStandard"
        Me.ToolStripComboBoxStandard.Size = New System.Drawing.Size(174, 29)
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 29)
        '
        'ToolStripButton2
        '
        Me.ToolStripButton2.Image = CType(resources.GetObject("ToolStripButton2.Image"), System.Drawing.Image)
        Me.ToolStripButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.ToolStripButton2.Size = New System.Drawing.Size(83, 26)
        Me.ToolStripButton2.Text = "Print Label"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 29)
        '
        'ToolStripButtonReport
        '
        Me.ToolStripButtonReport.Image = CType(resources.GetObject("ToolStripButtonReport.Image"), System.Drawing.Image)
        Me.ToolStripButtonReport.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonReport.Name = "ToolStripButtonReport"
        Me.ToolStripButtonReport.Size = New System.Drawing.Size(90, 26)
        Me.ToolStripButtonReport.Text = "Print Report"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 29)
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.Image = CType(resources.GetObject("ToolStripButton1.Image"), System.Drawing.Image)
        Me.ToolStripButton1.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(98, 26)
        Me.ToolStripButton1.Text = "Export Label"
        Me.ToolStripButton1.ToolTipText = "Export Label to doc file"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 29)
        '
        'ToolStripButtonPFC
        '
        Me.ToolStripButtonPFC.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButtonPFC.Image = CType(resources.GetObject("ToolStripButtonPFC.Image"), System.Drawing.Image)
        Me.ToolStripButtonPFC.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonPFC.Name = "ToolStripButtonPFC"
        Me.ToolStripButtonPFC.Size = New System.Drawing.Size(146, 26)
        Me.ToolStripButtonPFC.Text = "-| |- Capacitors Calculator"
        '
        'ToolStripSeparatorPFC
        '
        Me.ToolStripSeparatorPFC.Name = "ToolStripSeparatorPFC"
        Me.ToolStripSeparatorPFC.Size = New System.Drawing.Size(6, 29)
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(118, 26)
        Me.ToolStripLabel1.Text = "Short circuit scenario"
        '
        'ComboSenarios
        '
        Me.ComboSenarios.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboSenarios.Name = "ComboSenarios"
        Me.ComboSenarios.Size = New System.Drawing.Size(233, 29)
        '
        'ToolStripWorstCase
        '
        Me.ToolStripWorstCase.Name = "ToolStripWorstCase"
        Me.ToolStripWorstCase.Size = New System.Drawing.Size(0, 26)
        '
        'PanelStandard
        '
        Me.PanelStandard.Location = New System.Drawing.Point(19, 291)
        Me.PanelStandard.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.PanelStandard.Name = "PanelStandard"
        Me.PanelStandard.Size = New System.Drawing.Size(832, 543)
        Me.PanelStandard.TabIndex = 38
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.White
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Location = New System.Drawing.Point(856, 227)
        Me.PictureBox1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(583, 607)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 40
        Me.PictureBox1.TabStop = False
        '
        'CheckBoxUseUpsteamDevice
        '
        Me.CheckBoxUseUpsteamDevice.AutoSize = True
        Me.CheckBoxUseUpsteamDevice.Location = New System.Drawing.Point(383, 186)
        Me.CheckBoxUseUpsteamDevice.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CheckBoxUseUpsteamDevice.Name = "CheckBoxUseUpsteamDevice"
        Me.CheckBoxUseUpsteamDevice.Size = New System.Drawing.Size(127, 17)
        Me.CheckBoxUseUpsteamDevice.TabIndex = 13
        Me.CheckBoxUseUpsteamDevice.Text = "Use upsteam device"
        Me.CheckBoxUseUpsteamDevice.UseVisualStyleBackColor = True
        '
        'ArcFlashInsidentEnergyGauge1
        '
        Me.ArcFlashInsidentEnergyGauge1.Location = New System.Drawing.Point(856, 40)
        Me.ArcFlashInsidentEnergyGauge1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ArcFlashInsidentEnergyGauge1.Name = "ArcFlashInsidentEnergyGauge1"
        Me.ArcFlashInsidentEnergyGauge1.Size = New System.Drawing.Size(583, 183)
        Me.ArcFlashInsidentEnergyGauge1.TabIndex = 39
        '
        'ArchFlashControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.CheckBoxUseUpsteamDevice)
        Me.Controls.Add(Me.ArcFlashInsidentEnergyGauge1)
        Me.Controls.Add(Me.CheckBoxOverwriteParameters)
        Me.Controls.Add(Me.PanelStandard)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.PictureBox1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Name = "ArchFlashControl"
        Me.Size = New System.Drawing.Size(1449, 838)
        Me.GroupBox1.ResumeLayout(false)
        Me.GroupBox1.PerformLayout
        Me.GroupBox2.ResumeLayout(false)
        Me.GroupBox2.PerformLayout
        Me.ToolStrip1.ResumeLayout(false)
        Me.ToolStrip1.PerformLayout
        CType(Me.PictureBox1,System.ComponentModel.ISupportInitialize).EndInit
        Me.ResumeLayout(false)
        Me.PerformLayout

End Sub
    Friend WithEvents Label1 As Label
    Friend WithEvents TextBoxV As ElectricalOMCommon.TextBoxEx
    Friend WithEvents Label2 As Label
    Friend WithEvents TextBoxExIbf As ElectricalOMCommon.TextBoxEx
    Friend WithEvents TextBoxExt As ElectricalOMCommon.TextBoxEx
    Friend WithEvents Label7 As Label
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents TextBoxEx1 As ElectricalOMCommon.TextBoxEx
    Friend WithEvents Label10 As Label
    Friend WithEvents ToolStrip1 As ToolStrip
    Friend WithEvents ToolStripButton2 As ToolStripButton
    Friend WithEvents TextBoxDevice As ElectricalOMCommon.TextBoxEx
    Friend WithEvents Label12 As Label
    Friend WithEvents ToolStripComboBoxStandard As ToolStripComboBox
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
    Friend WithEvents CheckBoxOverwriteParameters As CheckBox
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents PanelStandard As Panel
    Friend WithEvents TextBoxEx2 As ElectricalOMCommon.TextBoxEx
    Friend WithEvents Label3 As Label
    Friend WithEvents CheckBoxPrintDate As CheckBox
    Friend WithEvents ArcFlashInsidentEnergyGauge1 As ArcFlashInsidentEnergyGauge
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents ToolStripButtonReport As ToolStripButton
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents CheckBoxUseUpsteamDevice As CheckBox
    Friend WithEvents LabelDisconnectionDevice As Label
    Friend WithEvents ComboBoxDisconnectionDevice As ComboBox
    Friend WithEvents PictureBoxDisconnectionDeviceInfo As PictureBox
    Friend WithEvents ToolStripSeparator3 As ToolStripSeparator
    Friend WithEvents ToolStripButton1 As ToolStripButton
    Friend WithEvents ToolStripSeparator4 As ToolStripSeparator
    Friend WithEvents ToolStripLabel1 As ToolStripLabel
    Friend WithEvents ComboSenarios As ToolStripComboBox
    Friend WithEvents ToolStripWorstCase As ToolStripLabel
    Friend WithEvents ToolStripButtonPFC As ToolStripButton
    Friend WithEvents ToolStripSeparatorPFC As ToolStripSeparator
End Class
