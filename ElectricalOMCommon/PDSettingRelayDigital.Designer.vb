<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PDSettingRelayDigital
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PDSettingRelayDigital))
        Me.LabelSetting = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.NumericUpDownIr = New StepNumericUpDown()
        Me.NumericUpDownTMS = New StepNumericUpDown()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.NumericUpDownPickUpEarthFault = New System.Windows.Forms.NumericUpDown()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.NumericUpDownTmsEarthFault = New System.Windows.Forms.NumericUpDown()
        Me.NumericUpDownIrEarthFault = New System.Windows.Forms.NumericUpDown()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ComboBoxRelayType = New System.Windows.Forms.ComboBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.NumericUpDownTolerance = New System.Windows.Forms.NumericUpDown()
        Me.TextBoxSecondary = New TextBoxEx()
        Me.TextBoxPrimary = New TextBoxEx()
        Me.LabelTolerance = New System.Windows.Forms.Label()
        Me.LabelPrimary = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.LabelRating = New System.Windows.Forms.Label()
        Me.NumericUpDownRating = New System.Windows.Forms.NumericUpDown()
        Me.LabelOpenTime = New System.Windows.Forms.Label()
        Me.NumericUpDownOpenTime = New System.Windows.Forms.NumericUpDown()
        Me.PictureBoxInfo = New System.Windows.Forms.PictureBox()
        CType(Me.NumericUpDownIr, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownTMS, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownPickUpEarthFault, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownTmsEarthFault, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownIrEarthFault, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        CType(Me.NumericUpDownTolerance, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownRating, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownOpenTime, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LabelSetting
        '
        Me.LabelSetting.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelSetting.BackColor = System.Drawing.Color.Gray
        Me.LabelSetting.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.LabelSetting.ForeColor = System.Drawing.Color.White
        Me.LabelSetting.Location = New System.Drawing.Point(3, 3)
        Me.LabelSetting.Name = "LabelSetting"
        Me.LabelSetting.Size = New System.Drawing.Size(308, 23)
        Me.LabelSetting.TabIndex = 4
        Me.LabelSetting.Text = "Label1"
        Me.LabelSetting.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 7.75!)
        Me.Label1.Location = New System.Drawing.Point(2, 7)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(18, 13)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "I>"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 7.75!)
        Me.Label2.Location = New System.Drawing.Point(2, 34)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(20, 13)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "T>"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'NumericUpDownIr
        '
        Me.NumericUpDownIr.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NumericUpDownIr.DecimalPlaces = 3
        Me.NumericUpDownIr.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.NumericUpDownIr.Location = New System.Drawing.Point(86, 5)
        Me.NumericUpDownIr.Maximum = New Decimal(New Integer() {1000000, 0, 0, 0})
        Me.NumericUpDownIr.Minimum = New Decimal(New Integer() {1, 0, 0, 262144})
        Me.NumericUpDownIr.Name = "NumericUpDownIr"
        Me.NumericUpDownIr.Size = New System.Drawing.Size(55, 19)
        Me.NumericUpDownIr.TabIndex = 3
        Me.NumericUpDownIr.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NumericUpDownIr.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'NumericUpDownTMS
        '
        Me.NumericUpDownTMS.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NumericUpDownTMS.DecimalPlaces = 3
        Me.NumericUpDownTMS.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.NumericUpDownTMS.Location = New System.Drawing.Point(86, 32)
        Me.NumericUpDownTMS.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.NumericUpDownTMS.Minimum = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.NumericUpDownTMS.Name = "NumericUpDownTMS"
        Me.NumericUpDownTMS.Size = New System.Drawing.Size(55, 19)
        Me.NumericUpDownTMS.TabIndex = 4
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
        'NumericUpDownPickUpEarthFault
        '
        Me.NumericUpDownPickUpEarthFault.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NumericUpDownPickUpEarthFault.DecimalPlaces = 3
        Me.NumericUpDownPickUpEarthFault.Increment = New Decimal(New Integer() {5, 0, 0, 131072})
        Me.NumericUpDownPickUpEarthFault.Location = New System.Drawing.Point(161, 93)
        Me.NumericUpDownPickUpEarthFault.Maximum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.NumericUpDownPickUpEarthFault.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUpDownPickUpEarthFault.Name = "NumericUpDownPickUpEarthFault"
        Me.NumericUpDownPickUpEarthFault.Size = New System.Drawing.Size(64, 19)
        Me.NumericUpDownPickUpEarthFault.TabIndex = 19
        Me.NumericUpDownPickUpEarthFault.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(0, 95)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(36, 12)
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
        Me.NumericUpDownTmsEarthFault.Size = New System.Drawing.Size(64, 19)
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
        Me.NumericUpDownIrEarthFault.Size = New System.Drawing.Size(64, 19)
        Me.NumericUpDownIrEarthFault.TabIndex = 16
        Me.NumericUpDownIrEarthFault.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(0, 69)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(23, 12)
        Me.Label7.TabIndex = 15
        Me.Label7.Text = "TMS"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(0, 42)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(101, 12)
        Me.Label8.TabIndex = 14
        Me.Label8.Text = "IDMT Pickup Current - I>"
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
        Me.Panel1.Location = New System.Drawing.Point(6, 164)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(227, 115)
        Me.Panel1.TabIndex = 22
        Me.Panel1.Visible = False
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
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 7.25!)
        Me.Label3.Location = New System.Drawing.Point(3, 36)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(52, 12)
        Me.Label3.TabIndex = 23
        Me.Label3.Text = "Curve type"
        '
        'ComboBoxRelayType
        '
        Me.ComboBoxRelayType.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBoxRelayType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxRelayType.DropDownWidth = 250
        Me.ComboBoxRelayType.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ComboBoxRelayType.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.ComboBoxRelayType.FormattingEnabled = True
        Me.ComboBoxRelayType.Items.AddRange(New Object() {"SI - Standard Inverse", "VI - Very Inverse", "EI - Extremely Inverse", "LTI - Long Time Inverse", "DT - Definite Time", "UI - Ultra Time Inverse", "STI - Short Time Inverse", "INST - Instantaneous", "ANSI EI - Extremely Inverse", "ANSI VI - Very Inverse", "ANSI NI - Normal Inverse", "ANSI MI - Moderately Inverse", "ANSI LTEI - Long Time Extremely Inverse", "ANSI LTVI - Long Time Very Inverse", "ANSI LTI - Long Time Inverse", "Programmable (A, B, C, E)", "SIT - Standard Inverse, from 1.2 Is", "VIT - Very Inverse, from 1.2 Is", "LTI - Long Time Inverse, from 1.2 Is", "EIT - Extremely Inverse, from 1.2 Is", "UIT - Ultra Inverse, from 1.2 Is", "US CO2 - Short Time Inverse (P20 TD)", "US CO2 - Short Time Inverse (P40 TD)", "US CO2 - Short Time Inverse (P5)", "US CO8 - Inverse", "RI - RI Inverse", "RECT - UK Rectifier", "ANSI I - Inverse (Siemens)", "ANSI STI - Short Inverse (Siemens)", "ANSI LTI - Long Inverse (Siemens)", "ANSI DI - Definite Inverse (Siemens)", "None"})
        Me.ComboBoxRelayType.Location = New System.Drawing.Point(93, 32)
        Me.ComboBoxRelayType.Name = "ComboBoxRelayType"
        Me.ComboBoxRelayType.Size = New System.Drawing.Size(215, 21)
        Me.ComboBoxRelayType.TabIndex = 0
        '
        'Panel2
        '
        Me.Panel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel2.Controls.Add(Me.NumericUpDownTMS)
        Me.Panel2.Controls.Add(Me.NumericUpDownTolerance)
        Me.Panel2.Controls.Add(Me.TextBoxSecondary)
        Me.Panel2.Controls.Add(Me.TextBoxPrimary)
        Me.Panel2.Controls.Add(Me.NumericUpDownIr)
        Me.Panel2.Controls.Add(Me.LabelTolerance)
        Me.Panel2.Controls.Add(Me.LabelPrimary)
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Location = New System.Drawing.Point(7, 55)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(304, 57)
        Me.Panel2.TabIndex = 2
        '
        'NumericUpDownTolerance
        '
        Me.NumericUpDownTolerance.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NumericUpDownTolerance.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NumericUpDownTolerance.Location = New System.Drawing.Point(246, 32)
        Me.NumericUpDownTolerance.Maximum = New Decimal(New Integer() {30, 0, 0, 0})
        Me.NumericUpDownTolerance.Name = "NumericUpDownTolerance"
        Me.NumericUpDownTolerance.Size = New System.Drawing.Size(55, 19)
        Me.NumericUpDownTolerance.TabIndex = 29
        Me.NumericUpDownTolerance.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NumericUpDownTolerance.Value = New Decimal(New Integer() {5, 0, 0, 131072})
        Me.NumericUpDownTolerance.Visible = False
        '
        'TextBoxSecondary
        '
        Me.TextBoxSecondary.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBoxSecondary.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxSecondary.Location = New System.Drawing.Point(245, 32)
        Me.TextBoxSecondary.Name = "TextBoxSecondary"
        Me.TextBoxSecondary.Size = New System.Drawing.Size(55, 19)
        Me.TextBoxSecondary.TabIndex = 6
        Me.TextBoxSecondary.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBoxPrimary
        '
        Me.TextBoxPrimary.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBoxPrimary.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxPrimary.Location = New System.Drawing.Point(245, 5)
        Me.TextBoxPrimary.Name = "TextBoxPrimary"
        Me.TextBoxPrimary.Size = New System.Drawing.Size(55, 19)
        Me.TextBoxPrimary.TabIndex = 5
        Me.TextBoxPrimary.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabelTolerance
        '
        Me.LabelTolerance.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelTolerance.AutoSize = True
        Me.LabelTolerance.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.25!)
        Me.LabelTolerance.Location = New System.Drawing.Point(174, 35)
        Me.LabelTolerance.Name = "LabelTolerance"
        Me.LabelTolerance.Size = New System.Drawing.Size(67, 13)
        Me.LabelTolerance.TabIndex = 13
        Me.LabelTolerance.Text = "Tolerance(%)"
        Me.LabelTolerance.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LabelTolerance.Visible = False
        '
        'LabelPrimary
        '
        Me.LabelPrimary.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelPrimary.AutoSize = True
        Me.LabelPrimary.Font = New System.Drawing.Font("Segoe UI", 7.75!)
        Me.LabelPrimary.Location = New System.Drawing.Point(191, 8)
        Me.LabelPrimary.Name = "LabelPrimary"
        Me.LabelPrimary.Size = New System.Drawing.Size(41, 13)
        Me.LabelPrimary.TabIndex = 10
        Me.LabelPrimary.Text = "Trip (A)"
        Me.LabelPrimary.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 7.75!)
        Me.Label5.Location = New System.Drawing.Point(180, 36)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(57, 13)
        Me.Label5.TabIndex = 12
        Me.Label5.Text = "Pickup (A)"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelRating
        '
        Me.LabelRating.AutoSize = True
        Me.LabelRating.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.25!)
        Me.LabelRating.Location = New System.Drawing.Point(8, 35)
        Me.LabelRating.Name = "LabelRating"
        Me.LabelRating.Size = New System.Drawing.Size(71, 13)
        Me.LabelRating.TabIndex = 25
        Me.LabelRating.Text = "In - Rating (A)"
        Me.LabelRating.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'NumericUpDownRating
        '
        Me.NumericUpDownRating.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NumericUpDownRating.DecimalPlaces = 1
        Me.NumericUpDownRating.Location = New System.Drawing.Point(93, 32)
        Me.NumericUpDownRating.Maximum = New Decimal(New Integer() {6300, 0, 0, 0})
        Me.NumericUpDownRating.Minimum = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.NumericUpDownRating.Name = "NumericUpDownRating"
        Me.NumericUpDownRating.Size = New System.Drawing.Size(55, 19)
        Me.NumericUpDownRating.TabIndex = 1
        Me.NumericUpDownRating.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NumericUpDownRating.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'LabelOpenTime
        '
        Me.LabelOpenTime.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelOpenTime.Font = New System.Drawing.Font("Segoe UI", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelOpenTime.Location = New System.Drawing.Point(196, 30)
        Me.LabelOpenTime.Name = "LabelOpenTime"
        Me.LabelOpenTime.Size = New System.Drawing.Size(52, 42)
        Me.LabelOpenTime.TabIndex = 27
        Me.LabelOpenTime.Text = "Breaker opening time (s)"
        Me.LabelOpenTime.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LabelOpenTime.Visible = False
        '
        'NumericUpDownOpenTime
        '
        Me.NumericUpDownOpenTime.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NumericUpDownOpenTime.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NumericUpDownOpenTime.DecimalPlaces = 2
        Me.NumericUpDownOpenTime.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.NumericUpDownOpenTime.Location = New System.Drawing.Point(253, 41)
        Me.NumericUpDownOpenTime.Maximum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUpDownOpenTime.Minimum = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.NumericUpDownOpenTime.Name = "NumericUpDownOpenTime"
        Me.NumericUpDownOpenTime.Size = New System.Drawing.Size(58, 19)
        Me.NumericUpDownOpenTime.TabIndex = 26
        Me.NumericUpDownOpenTime.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NumericUpDownOpenTime.Value = New Decimal(New Integer() {5, 0, 0, 131072})
        Me.NumericUpDownOpenTime.Visible = False
        '
        'PictureBoxInfo
        '
        Me.PictureBoxInfo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBoxInfo.BackColor = System.Drawing.SystemColors.Control
        Me.PictureBoxInfo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBoxInfo.Image = CType(resources.GetObject("PictureBoxInfo.Image"), System.Drawing.Image)
        Me.PictureBoxInfo.Location = New System.Drawing.Point(270, 66)
        Me.PictureBoxInfo.Name = "PictureBoxInfo"
        Me.PictureBoxInfo.Size = New System.Drawing.Size(16, 16)
        Me.PictureBoxInfo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBoxInfo.TabIndex = 28
        Me.PictureBoxInfo.TabStop = False
        Me.PictureBoxInfo.Visible = False
        '
        'PDSettingRelayDigital
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Controls.Add(Me.NumericUpDownRating)
        Me.Controls.Add(Me.LabelRating)
        Me.Controls.Add(Me.LabelOpenTime)
        Me.Controls.Add(Me.PictureBoxInfo)
        Me.Controls.Add(Me.NumericUpDownOpenTime)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.LabelSetting)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.ComboBoxRelayType)
        Me.Controls.Add(Me.Panel2)
        Me.Font = New System.Drawing.Font("Segoe UI", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "PDSettingRelayDigital"
        Me.Size = New System.Drawing.Size(314, 117)
        CType(Me.NumericUpDownIr, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownTMS, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownPickUpEarthFault, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownTmsEarthFault, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownIrEarthFault, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.NumericUpDownTolerance, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownRating, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownOpenTime, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxInfo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LabelSetting As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents NumericUpDownIr As ElectricalOMCommon.StepNumericUpDown
    Public WithEvents NumericUpDownTMS As ElectricalOMCommon.StepNumericUpDown
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents NumericUpDownPickUpEarthFault As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Public WithEvents NumericUpDownTmsEarthFault As System.Windows.Forms.NumericUpDown
    Public WithEvents NumericUpDownIrEarthFault As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ComboBoxRelayType As System.Windows.Forms.ComboBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents TextBoxSecondary As ElectricalOMCommon.TextBoxEx
    Friend WithEvents TextBoxPrimary As ElectricalOMCommon.TextBoxEx
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents LabelPrimary As System.Windows.Forms.Label
    Friend WithEvents LabelRating As System.Windows.Forms.Label
    Public WithEvents NumericUpDownRating As System.Windows.Forms.NumericUpDown
    Friend WithEvents LabelOpenTime As System.Windows.Forms.Label
    Public WithEvents NumericUpDownOpenTime As System.Windows.Forms.NumericUpDown
    Friend WithEvents PictureBoxInfo As System.Windows.Forms.PictureBox
    Public WithEvents NumericUpDownTolerance As System.Windows.Forms.NumericUpDown
    Friend WithEvents LabelTolerance As Label
End Class
