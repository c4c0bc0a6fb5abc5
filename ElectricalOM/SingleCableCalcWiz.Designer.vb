<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SingleCableCalcWiz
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SingleCableCalcWiz))
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ComboBoxPhase = New System.Windows.Forms.ComboBox()
        Me.ComboBoxSystem = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.NumericUpDownPFC = New System.Windows.Forms.NumericUpDown()
        Me.NumericUpDownZe = New System.Windows.Forms.NumericUpDown()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.ComboBoxType = New System.Windows.Forms.ComboBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.TextBoxFrom = New ElectricalOMCommon.TextBoxEx()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.NumericUpDownL = New System.Windows.Forms.NumericUpDown()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.NumericUpDownIb = New System.Windows.Forms.NumericUpDown()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.ProtectiveDeviceSelectorControl2 = New ElectricalOM.ProtectiveDeviceSelectorControl()
        Me.ProtectiveDeviceSelectorControl1 = New ElectricalOM.ProtectiveDeviceSelectorControl()
        Me.ProtectiveDeviceSelector3 = New ElectricalOM.ProtectiveDeviceSelectorControl()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.TextBoxDesc = New ElectricalOMCommon.TextBoxEx()
        Me.NumericUpDownPF = New System.Windows.Forms.NumericUpDown()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.ComboBoxTNCSType = New System.Windows.Forms.ComboBox()
        CType(Me.NumericUpDownPFC, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownZe, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownL, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownIb, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.NumericUpDownPF, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(17, 204)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(38, 15)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Phase"
        '
        'ComboBoxPhase
        '
        Me.ComboBoxPhase.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxPhase.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ComboBoxPhase.FormattingEnabled = True
        Me.ComboBoxPhase.Items.AddRange(New Object() {"Single-phase", "Three-phase", "DC"})
        Me.ComboBoxPhase.Location = New System.Drawing.Point(224, 201)
        Me.ComboBoxPhase.Name = "ComboBoxPhase"
        Me.ComboBoxPhase.Size = New System.Drawing.Size(128, 23)
        Me.ComboBoxPhase.TabIndex = 1
        '
        'ComboBoxSystem
        '
        Me.ComboBoxSystem.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxSystem.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ComboBoxSystem.FormattingEnabled = True
        Me.ComboBoxSystem.Items.AddRange(New Object() {"TN-C-S", "TN-S", "TT", "IT"})
        Me.ComboBoxSystem.Location = New System.Drawing.Point(224, 38)
        Me.ComboBoxSystem.Name = "ComboBoxSystem"
        Me.ComboBoxSystem.Size = New System.Drawing.Size(73, 23)
        Me.ComboBoxSystem.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(17, 41)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(45, 15)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "System"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(17, 93)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(197, 15)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "PFC - Prospective Fault Current (kA)"
        '
        'NumericUpDownPFC
        '
        Me.NumericUpDownPFC.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NumericUpDownPFC.DecimalPlaces = 4
        Me.NumericUpDownPFC.Location = New System.Drawing.Point(224, 91)
        Me.NumericUpDownPFC.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.NumericUpDownPFC.Name = "NumericUpDownPFC"
        Me.NumericUpDownPFC.Size = New System.Drawing.Size(73, 23)
        Me.NumericUpDownPFC.TabIndex = 11
        Me.NumericUpDownPFC.Value = New Decimal(New Integer() {16, 0, 0, 0})
        '
        'NumericUpDownZe
        '
        Me.NumericUpDownZe.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NumericUpDownZe.DecimalPlaces = 4
        Me.NumericUpDownZe.Location = New System.Drawing.Point(224, 65)
        Me.NumericUpDownZe.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.NumericUpDownZe.Name = "NumericUpDownZe"
        Me.NumericUpDownZe.Size = New System.Drawing.Size(73, 23)
        Me.NumericUpDownZe.TabIndex = 10
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(17, 67)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(154, 15)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "Ze - External Impedance (Ω)"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(17, 177)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(68, 15)
        Me.Label5.TabIndex = 11
        Me.Label5.Text = "Circuit type"
        '
        'ComboBoxType
        '
        Me.ComboBoxType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ComboBoxType.FormattingEnabled = True
        Me.ComboBoxType.Items.AddRange(New Object() {"Board", "Final load", "Motor"})
        Me.ComboBoxType.Location = New System.Drawing.Point(224, 174)
        Me.ComboBoxType.Name = "ComboBoxType"
        Me.ComboBoxType.Size = New System.Drawing.Size(128, 23)
        Me.ComboBoxType.TabIndex = 0
        '
        'Button1
        '
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Location = New System.Drawing.Point(167, 499)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.TabIndex = 13
        Me.Button1.Text = "OK"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button2.Location = New System.Drawing.Point(248, 499)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(75, 23)
        Me.Button2.TabIndex = 14
        Me.Button2.Text = "Cancel"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'TextBoxFrom
        '
        Me.TextBoxFrom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxFrom.Location = New System.Drawing.Point(224, 12)
        Me.TextBoxFrom.Name = "TextBoxFrom"
        Me.TextBoxFrom.Size = New System.Drawing.Size(247, 23)
        Me.TextBoxFrom.TabIndex = 15
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(20, 14)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(125, 15)
        Me.Label6.TabIndex = 16
        Me.Label6.Text = "Cable is supplied from"
        '
        'NumericUpDownL
        '
        Me.NumericUpDownL.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NumericUpDownL.DecimalPlaces = 2
        Me.NumericUpDownL.Location = New System.Drawing.Point(224, 254)
        Me.NumericUpDownL.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.NumericUpDownL.Minimum = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.NumericUpDownL.Name = "NumericUpDownL"
        Me.NumericUpDownL.Size = New System.Drawing.Size(73, 23)
        Me.NumericUpDownL.TabIndex = 21
        Me.NumericUpDownL.Value = New Decimal(New Integer() {15, 0, 0, 0})
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(17, 256)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(96, 15)
        Me.Label7.TabIndex = 17
        Me.Label7.Text = "Cable length (m)"
        '
        'NumericUpDownIb
        '
        Me.NumericUpDownIb.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NumericUpDownIb.DecimalPlaces = 2
        Me.NumericUpDownIb.Location = New System.Drawing.Point(224, 228)
        Me.NumericUpDownIb.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.NumericUpDownIb.Minimum = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.NumericUpDownIb.Name = "NumericUpDownIb"
        Me.NumericUpDownIb.Size = New System.Drawing.Size(73, 23)
        Me.NumericUpDownIb.TabIndex = 19
        Me.NumericUpDownIb.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(17, 230)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(103, 15)
        Me.Label8.TabIndex = 18
        Me.Label8.Text = "Design current (A)"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.ProtectiveDeviceSelectorControl2)
        Me.GroupBox1.Controls.Add(Me.ProtectiveDeviceSelectorControl1)
        Me.GroupBox1.Controls.Add(Me.ProtectiveDeviceSelector3)
        Me.GroupBox1.Location = New System.Drawing.Point(20, 312)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(461, 181)
        Me.GroupBox1.TabIndex = 23
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Protective device"
        '
        'ProtectiveDeviceSelectorControl2
        '
        Me.ProtectiveDeviceSelectorControl2.Location = New System.Drawing.Point(10, 19)
        Me.ProtectiveDeviceSelectorControl2.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ProtectiveDeviceSelectorControl2.Name = "ProtectiveDeviceSelectorControl2"
        Me.ProtectiveDeviceSelectorControl2.Size = New System.Drawing.Size(441, 156)
        Me.ProtectiveDeviceSelectorControl2.TabIndex = 23
        Me.ProtectiveDeviceSelectorControl2.Visible = False
        '
        'ProtectiveDeviceSelectorControl1
        '
        Me.ProtectiveDeviceSelectorControl1.Location = New System.Drawing.Point(10, 19)
        Me.ProtectiveDeviceSelectorControl1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ProtectiveDeviceSelectorControl1.Name = "ProtectiveDeviceSelectorControl1"
        Me.ProtectiveDeviceSelectorControl1.Size = New System.Drawing.Size(441, 156)
        Me.ProtectiveDeviceSelectorControl1.TabIndex = 21
        '
        'ProtectiveDeviceSelector3
        '
        Me.ProtectiveDeviceSelector3.Location = New System.Drawing.Point(10, 19)
        Me.ProtectiveDeviceSelector3.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ProtectiveDeviceSelector3.Name = "ProtectiveDeviceSelector3"
        Me.ProtectiveDeviceSelector3.Size = New System.Drawing.Size(441, 156)
        Me.ProtectiveDeviceSelector3.TabIndex = 22
        Me.ProtectiveDeviceSelector3.Visible = False
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(17, 151)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(107, 15)
        Me.Label9.TabIndex = 25
        Me.Label9.Text = "Circuit designation"
        '
        'TextBoxDesc
        '
        Me.TextBoxDesc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxDesc.Location = New System.Drawing.Point(224, 148)
        Me.TextBoxDesc.Name = "TextBoxDesc"
        Me.TextBoxDesc.Size = New System.Drawing.Size(247, 23)
        Me.TextBoxDesc.TabIndex = 24
        '
        'NumericUpDownPF
        '
        Me.NumericUpDownPF.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NumericUpDownPF.DecimalPlaces = 2
        Me.NumericUpDownPF.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.NumericUpDownPF.Location = New System.Drawing.Point(343, 228)
        Me.NumericUpDownPF.Maximum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUpDownPF.Minimum = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.NumericUpDownPF.Name = "NumericUpDownPF"
        Me.NumericUpDownPF.Size = New System.Drawing.Size(62, 23)
        Me.NumericUpDownPF.TabIndex = 20
        Me.NumericUpDownPF.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(303, 230)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(34, 15)
        Me.Label10.TabIndex = 27
        Me.Label10.Text = "@ PF"
        '
        'ComboBoxTNCSType
        '
        Me.ComboBoxTNCSType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxTNCSType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ComboBoxTNCSType.FormattingEnabled = True
        Me.ComboBoxTNCSType.Items.AddRange(New Object() {"PME", "PNB"})
        Me.ComboBoxTNCSType.Location = New System.Drawing.Point(303, 38)
        Me.ComboBoxTNCSType.Name = "ComboBoxTNCSType"
        Me.ComboBoxTNCSType.Size = New System.Drawing.Size(73, 23)
        Me.ComboBoxTNCSType.TabIndex = 28
        '
        'SingleCableCalcWiz
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(506, 529)
        Me.Controls.Add(Me.ComboBoxTNCSType)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.NumericUpDownPF)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.TextBoxDesc)
        Me.Controls.Add(Me.NumericUpDownL)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.NumericUpDownIb)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.TextBoxFrom)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.ComboBoxType)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.NumericUpDownPFC)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.ComboBoxSystem)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ComboBoxPhase)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.NumericUpDownZe)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.GroupBox1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SingleCableCalcWiz"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Quick Single Cable Calc Project Creator"
        CType(Me.NumericUpDownPFC, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownZe, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownL, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownIb, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.NumericUpDownPF, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label2 As Label
    Friend WithEvents ComboBoxPhase As ComboBox
    Friend WithEvents ComboBoxSystem As ComboBox
    Friend WithEvents Label1 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents NumericUpDownPFC As NumericUpDown
    Friend WithEvents NumericUpDownZe As NumericUpDown
    Friend WithEvents Label4 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents ComboBoxType As ComboBox
    Friend WithEvents Button1 As Button
    Friend WithEvents Button2 As Button
    Friend WithEvents TextBoxFrom As ElectricalOMCommon.TextBoxEx
    Friend WithEvents Label6 As Label
    Friend WithEvents NumericUpDownL As NumericUpDown
    Friend WithEvents Label7 As Label
    Friend WithEvents NumericUpDownIb As NumericUpDown
    Friend WithEvents Label8 As Label
    Friend WithEvents ProtectiveDeviceSelectorControl1 As ProtectiveDeviceSelectorControl
    Friend WithEvents ProtectiveDeviceSelector3 As ProtectiveDeviceSelectorControl
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents Label9 As Label
    Friend WithEvents TextBoxDesc As ElectricalOMCommon.TextBoxEx
    Friend WithEvents NumericUpDownPF As NumericUpDown
    Friend WithEvents Label10 As Label
    Friend WithEvents ProtectiveDeviceSelectorControl2 As ProtectiveDeviceSelectorControl
    Friend WithEvents ComboBoxTNCSType As ComboBox
End Class
