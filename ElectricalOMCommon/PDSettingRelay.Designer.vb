<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PDSettingRelay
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PDSettingRelay))
        Me.LabelSetting = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.NumericUpDownIr = New System.Windows.Forms.NumericUpDown()
        Me.NumericUpDownTMS = New System.Windows.Forms.NumericUpDown()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.NumericUpDownPickUp = New System.Windows.Forms.NumericUpDown()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.NumericUpDownPickUpEarthFault = New System.Windows.Forms.NumericUpDown()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.NumericUpDownTmsEarthFault = New System.Windows.Forms.NumericUpDown()
        Me.NumericUpDownIrEarthFault = New System.Windows.Forms.NumericUpDown()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.PictureBoxInfo = New System.Windows.Forms.PictureBox()
        Me.LabelOpenTime = New System.Windows.Forms.Label()
        Me.NumericUpDownOpenTime = New System.Windows.Forms.NumericUpDown()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.NumericUpDownTolerance = New System.Windows.Forms.NumericUpDown()
        Me.Label11 = New System.Windows.Forms.Label()
        CType(Me.NumericUpDownIr, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownTMS, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownPickUp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownPickUpEarthFault, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownTmsEarthFault, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownIrEarthFault, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBoxInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownOpenTime, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownTolerance, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LabelSetting
        '
        Me.LabelSetting.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelSetting.BackColor = System.Drawing.Color.Gray
        Me.LabelSetting.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.LabelSetting.ForeColor = System.Drawing.Color.White
        Me.LabelSetting.Location = New System.Drawing.Point(3, 3)
        Me.LabelSetting.Name = "LabelSetting"
        Me.LabelSetting.Size = New System.Drawing.Size(233, 23)
        Me.LabelSetting.TabIndex = 4
        Me.LabelSetting.Text = "Label1"
        Me.LabelSetting.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Label1.Location = New System.Drawing.Point(3, 35)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(57, 13)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "Rating (A)"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Label2.Location = New System.Drawing.Point(3, 89)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(28, 13)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "TMS"
        '
        'NumericUpDownIr
        '
        Me.NumericUpDownIr.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NumericUpDownIr.DecimalPlaces = 1
        Me.NumericUpDownIr.Font = New System.Drawing.Font("Segoe UI", 6.75!)
        Me.NumericUpDownIr.Location = New System.Drawing.Point(162, 33)
        Me.NumericUpDownIr.Maximum = New Decimal(New Integer() {6300, 0, 0, 0})
        Me.NumericUpDownIr.Minimum = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.NumericUpDownIr.Name = "NumericUpDownIr"
        Me.NumericUpDownIr.Size = New System.Drawing.Size(69, 19)
        Me.NumericUpDownIr.TabIndex = 8
        Me.NumericUpDownIr.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NumericUpDownIr.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'NumericUpDownTMS
        '
        Me.NumericUpDownTMS.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NumericUpDownTMS.DecimalPlaces = 3
        Me.NumericUpDownTMS.Font = New System.Drawing.Font("Segoe UI", 6.75!)
        Me.NumericUpDownTMS.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.NumericUpDownTMS.Location = New System.Drawing.Point(162, 85)
        Me.NumericUpDownTMS.Minimum = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.NumericUpDownTMS.Name = "NumericUpDownTMS"
        Me.NumericUpDownTMS.Size = New System.Drawing.Size(69, 19)
        Me.NumericUpDownTMS.TabIndex = 9
        Me.NumericUpDownTMS.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NumericUpDownTMS.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label4.Location = New System.Drawing.Point(-2, 17)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(114, 13)
        Me.Label4.TabIndex = 11
        Me.Label4.Text = "Earth fault settings"
        '
        'NumericUpDownPickUp
        '
        Me.NumericUpDownPickUp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NumericUpDownPickUp.DecimalPlaces = 3
        Me.NumericUpDownPickUp.Font = New System.Drawing.Font("Segoe UI", 6.75!)
        Me.NumericUpDownPickUp.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.NumericUpDownPickUp.Location = New System.Drawing.Point(162, 59)
        Me.NumericUpDownPickUp.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.NumericUpDownPickUp.Minimum = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.NumericUpDownPickUp.Name = "NumericUpDownPickUp"
        Me.NumericUpDownPickUp.Size = New System.Drawing.Size(69, 19)
        Me.NumericUpDownPickUp.TabIndex = 13
        Me.NumericUpDownPickUp.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NumericUpDownPickUp.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Label5.Location = New System.Drawing.Point(3, 61)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(98, 13)
        Me.Label5.TabIndex = 12
        Me.Label5.Text = "Current multiplier"
        '
        'NumericUpDownPickUpEarthFault
        '
        Me.NumericUpDownPickUpEarthFault.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NumericUpDownPickUpEarthFault.DecimalPlaces = 3
        Me.NumericUpDownPickUpEarthFault.Increment = New Decimal(New Integer() {5, 0, 0, 131072})
        Me.NumericUpDownPickUpEarthFault.Location = New System.Drawing.Point(161, 93)
        Me.NumericUpDownPickUpEarthFault.Maximum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.NumericUpDownPickUpEarthFault.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUpDownPickUpEarthFault.Name = "NumericUpDownPickUpEarthFault"
        Me.NumericUpDownPickUpEarthFault.Size = New System.Drawing.Size(64, 23)
        Me.NumericUpDownPickUpEarthFault.TabIndex = 19
        Me.NumericUpDownPickUpEarthFault.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(0, 95)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(51, 15)
        Me.Label6.TabIndex = 18
        Me.Label6.Text = "Pickup x"
        '
        'NumericUpDownTmsEarthFault
        '
        Me.NumericUpDownTmsEarthFault.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NumericUpDownTmsEarthFault.DecimalPlaces = 3
        Me.NumericUpDownTmsEarthFault.Increment = New Decimal(New Integer() {25, 0, 0, 196608})
        Me.NumericUpDownTmsEarthFault.Location = New System.Drawing.Point(161, 67)
        Me.NumericUpDownTmsEarthFault.Minimum = New Decimal(New Integer() {5, 0, 0, 131072})
        Me.NumericUpDownTmsEarthFault.Name = "NumericUpDownTmsEarthFault"
        Me.NumericUpDownTmsEarthFault.Size = New System.Drawing.Size(64, 23)
        Me.NumericUpDownTmsEarthFault.TabIndex = 17
        Me.NumericUpDownTmsEarthFault.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'NumericUpDownIrEarthFault
        '
        Me.NumericUpDownIrEarthFault.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NumericUpDownIrEarthFault.DecimalPlaces = 3
        Me.NumericUpDownIrEarthFault.Increment = New Decimal(New Integer() {5, 0, 0, 131072})
        Me.NumericUpDownIrEarthFault.Location = New System.Drawing.Point(161, 40)
        Me.NumericUpDownIrEarthFault.Maximum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUpDownIrEarthFault.Minimum = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.NumericUpDownIrEarthFault.Name = "NumericUpDownIrEarthFault"
        Me.NumericUpDownIrEarthFault.Size = New System.Drawing.Size(64, 23)
        Me.NumericUpDownIrEarthFault.TabIndex = 16
        Me.NumericUpDownIrEarthFault.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(0, 69)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(31, 15)
        Me.Label7.TabIndex = 15
        Me.Label7.Text = "TMS"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(0, 42)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(140, 15)
        Me.Label8.TabIndex = 14
        Me.Label8.Text = "IDMT Pickup Current - I>"
        '
        'PictureBox2
        '
        Me.PictureBox2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(160, 17)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(64, 13)
        Me.PictureBox2.TabIndex = 21
        Me.PictureBox2.TabStop = False
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.NumericUpDownPickUpEarthFault)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.PictureBox2)
        Me.Panel1.Controls.Add(Me.NumericUpDownTmsEarthFault)
        Me.Panel1.Controls.Add(Me.Label8)
        Me.Panel1.Controls.Add(Me.NumericUpDownIrEarthFault)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Location = New System.Drawing.Point(6, 198)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(227, 115)
        Me.Panel1.TabIndex = 22
        Me.Panel1.Visible = False
        '
        'PictureBoxInfo
        '
        Me.PictureBoxInfo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBoxInfo.BackColor = System.Drawing.SystemColors.Control
        Me.PictureBoxInfo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBoxInfo.Image = CType(resources.GetObject("PictureBoxInfo.Image"), System.Drawing.Image)
        Me.PictureBoxInfo.Location = New System.Drawing.Point(215, 121)
        Me.PictureBoxInfo.Name = "PictureBoxInfo"
        Me.PictureBoxInfo.Size = New System.Drawing.Size(20, 18)
        Me.PictureBoxInfo.TabIndex = 31
        Me.PictureBoxInfo.TabStop = False
        '
        'LabelOpenTime
        '
        Me.LabelOpenTime.AutoSize = True
        Me.LabelOpenTime.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.LabelOpenTime.Location = New System.Drawing.Point(4, 123)
        Me.LabelOpenTime.Name = "LabelOpenTime"
        Me.LabelOpenTime.Size = New System.Drawing.Size(132, 13)
        Me.LabelOpenTime.TabIndex = 30
        Me.LabelOpenTime.Text = "Breaker opening time (s)"
        Me.LabelOpenTime.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'NumericUpDownOpenTime
        '
        Me.NumericUpDownOpenTime.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NumericUpDownOpenTime.DecimalPlaces = 2
        Me.NumericUpDownOpenTime.Font = New System.Drawing.Font("Segoe UI", 6.75!)
        Me.NumericUpDownOpenTime.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.NumericUpDownOpenTime.Location = New System.Drawing.Point(162, 120)
        Me.NumericUpDownOpenTime.Maximum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUpDownOpenTime.Minimum = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.NumericUpDownOpenTime.Name = "NumericUpDownOpenTime"
        Me.NumericUpDownOpenTime.Size = New System.Drawing.Size(51, 19)
        Me.NumericUpDownOpenTime.TabIndex = 29
        Me.NumericUpDownOpenTime.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NumericUpDownOpenTime.Value = New Decimal(New Integer() {5, 0, 0, 131072})
        '
        'Label9
        '
        Me.Label9.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label9.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label9.Location = New System.Drawing.Point(7, 113)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(224, 2)
        Me.Label9.TabIndex = 32
        Me.Label9.Text = "..."
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Label10.Location = New System.Drawing.Point(4, 149)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(66, 13)
        Me.Label10.TabIndex = 34
        Me.Label10.Text = "Tolerance ±"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'NumericUpDownTolerance
        '
        Me.NumericUpDownTolerance.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NumericUpDownTolerance.Font = New System.Drawing.Font("Segoe UI", 6.75!)
        Me.NumericUpDownTolerance.Location = New System.Drawing.Point(162, 146)
        Me.NumericUpDownTolerance.Maximum = New Decimal(New Integer() {30, 0, 0, 0})
        Me.NumericUpDownTolerance.Name = "NumericUpDownTolerance"
        Me.NumericUpDownTolerance.Size = New System.Drawing.Size(51, 19)
        Me.NumericUpDownTolerance.TabIndex = 33
        Me.NumericUpDownTolerance.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label11
        '
        Me.Label11.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(216, 149)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(17, 15)
        Me.Label11.TabIndex = 35
        Me.Label11.Text = "%"
        '
        'PDSettingRelay
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.NumericUpDownTolerance)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.PictureBoxInfo)
        Me.Controls.Add(Me.LabelOpenTime)
        Me.Controls.Add(Me.NumericUpDownOpenTime)
        Me.Controls.Add(Me.NumericUpDownTMS)
        Me.Controls.Add(Me.NumericUpDownIr)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.LabelSetting)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.NumericUpDownPickUp)
        Me.Controls.Add(Me.Label5)
        Me.Name = "PDSettingRelay"
        Me.Size = New System.Drawing.Size(239, 170)
        CType(Me.NumericUpDownIr, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownTMS, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownPickUp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownPickUpEarthFault, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownTmsEarthFault, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownIrEarthFault, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.PictureBoxInfo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownOpenTime, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownTolerance, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LabelSetting As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents NumericUpDownIr As System.Windows.Forms.NumericUpDown
    Public WithEvents NumericUpDownTMS As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents NumericUpDownPickUp As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents NumericUpDownPickUpEarthFault As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Public WithEvents NumericUpDownTmsEarthFault As System.Windows.Forms.NumericUpDown
    Public WithEvents NumericUpDownIrEarthFault As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents PictureBoxInfo As System.Windows.Forms.PictureBox
    Friend WithEvents LabelOpenTime As System.Windows.Forms.Label
    Public WithEvents NumericUpDownOpenTime As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Public WithEvents NumericUpDownTolerance As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label11 As System.Windows.Forms.Label

End Class
