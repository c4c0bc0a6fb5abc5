<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ArcFlashIEEE2002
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ArcFlashIEEE2002))
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.TextBoxExG = New ElectricalOMCommon.TextBoxEx()
        Me.ComboBoxEquipmentType = New System.Windows.Forms.ComboBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.ComboBoxK = New System.Windows.Forms.ComboBox()
        Me.ComboBoxK2 = New System.Windows.Forms.ComboBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TextBoxRestrictedBoundary = New ElectricalOMCommon.TextBoxEx()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.TextBoxLimitedBoundary = New ElectricalOMCommon.TextBoxEx()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.TextBoxExMaxReactionTime = New ElectricalOMCommon.TextBoxEx()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.TextBoxExE = New ElectricalOMCommon.TextBoxEx()
        Me.CheckBoxReducedIa = New System.Windows.Forms.CheckBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TextBoxExD = New ElectricalOMCommon.TextBoxEx()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TextBoxExIa = New ElectricalOMCommon.TextBoxEx()
        Me.TextBoxExCal = New ElectricalOMCommon.TextBoxEx()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.TextBoxLevel = New ElectricalOMCommon.TextBoxEx()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TextBoxExCB = New ElectricalOMCommon.TextBoxEx()
        Me.TextBoxExMinIa = New ElectricalOMCommon.TextBoxEx()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label16)
        Me.GroupBox2.Controls.Add(Me.TextBoxExG)
        Me.GroupBox2.Controls.Add(Me.ComboBoxEquipmentType)
        Me.GroupBox2.Controls.Add(Me.Label14)
        Me.GroupBox2.Controls.Add(Me.Label13)
        Me.GroupBox2.Controls.Add(Me.Label15)
        Me.GroupBox2.Controls.Add(Me.ComboBoxK)
        Me.GroupBox2.Controls.Add(Me.ComboBoxK2)
        Me.GroupBox2.Location = New System.Drawing.Point(7, 3)
        Me.GroupBox2.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Padding = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.GroupBox2.Size = New System.Drawing.Size(799, 100)
        Me.GroupBox2.TabIndex = 36
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Equipment Details"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(20, 67)
        Me.Label16.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(131, 13)
        Me.Label16.TabIndex = 30
        Me.Label16.Text = "Electrode Configuration"
        '
        'TextBoxExG
        '
        Me.TextBoxExG.Location = New System.Drawing.Point(705, 30)
        Me.TextBoxExG.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TextBoxExG.Name = "TextBoxExG"
        Me.TextBoxExG.Size = New System.Drawing.Size(72, 22)
        Me.TextBoxExG.TabIndex = 27
        Me.TextBoxExG.Text = "32"
        '
        'ComboBoxEquipmentType
        '
        Me.ComboBoxEquipmentType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxEquipmentType.FormattingEnabled = True
        Me.ComboBoxEquipmentType.Items.AddRange(New Object() {"Open Air", "Switchgear", "MCC and Panels", "Cable"})
        Me.ComboBoxEquipmentType.Location = New System.Drawing.Point(161, 25)
        Me.ComboBoxEquipmentType.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ComboBoxEquipmentType.Name = "ComboBoxEquipmentType"
        Me.ComboBoxEquipmentType.Size = New System.Drawing.Size(231, 21)
        Me.ComboBoxEquipmentType.TabIndex = 1
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(20, 33)
        Me.Label14.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(89, 13)
        Me.Label14.TabIndex = 28
        Me.Label14.Text = "Equipment Type"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(500, 33)
        Me.Label13.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(164, 13)
        Me.Label13.TabIndex = 26
        Me.Label13.Text = "Gap between conductors (mm)"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(500, 65)
        Me.Label15.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(64, 13)
        Me.Label15.TabIndex = 30
        Me.Label15.Text = "Grounding"
        '
        'ComboBoxK
        '
        Me.ComboBoxK.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxK.FormattingEnabled = True
        Me.ComboBoxK.Items.AddRange(New Object() {"Enclosed", "Open Air"})
        Me.ComboBoxK.Location = New System.Drawing.Point(161, 62)
        Me.ComboBoxK.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ComboBoxK.Name = "ComboBoxK"
        Me.ComboBoxK.Size = New System.Drawing.Size(231, 21)
        Me.ComboBoxK.TabIndex = 2
        '
        'ComboBoxK2
        '
        Me.ComboBoxK2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxK2.FormattingEnabled = True
        Me.ComboBoxK2.Items.AddRange(New Object() {"Grounded ", "Ungrounded", "High Resistance"})
        Me.ComboBoxK2.Location = New System.Drawing.Point(584, 61)
        Me.ComboBoxK2.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ComboBoxK2.Name = "ComboBoxK2"
        Me.ComboBoxK2.Size = New System.Drawing.Size(192, 21)
        Me.ComboBoxK2.TabIndex = 4
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label2)
        Me.GroupBox3.Controls.Add(Me.TextBoxRestrictedBoundary)
        Me.GroupBox3.Controls.Add(Me.Label7)
        Me.GroupBox3.Controls.Add(Me.TextBoxLimitedBoundary)
        Me.GroupBox3.Controls.Add(Me.PictureBox4)
        Me.GroupBox3.Controls.Add(Me.TextBoxExMaxReactionTime)
        Me.GroupBox3.Controls.Add(Me.Label1)
        Me.GroupBox3.Controls.Add(Me.PictureBox3)
        Me.GroupBox3.Controls.Add(Me.PictureBox1)
        Me.GroupBox3.Controls.Add(Me.TextBoxExE)
        Me.GroupBox3.Controls.Add(Me.CheckBoxReducedIa)
        Me.GroupBox3.Controls.Add(Me.Label4)
        Me.GroupBox3.Controls.Add(Me.TextBoxExD)
        Me.GroupBox3.Controls.Add(Me.Label8)
        Me.GroupBox3.Location = New System.Drawing.Point(7, 111)
        Me.GroupBox3.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Padding = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.GroupBox3.Size = New System.Drawing.Size(799, 92)
        Me.GroupBox3.TabIndex = 37
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Arc Flash Study Details"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(285, 63)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(190, 13)
        Me.Label2.TabIndex = 104
        Me.Label2.Text = "Restricted Approach Boundary (mm)"
        '
        'TextBoxRestrictedBoundary
        '
        Me.TextBoxRestrictedBoundary.Location = New System.Drawing.Point(496, 60)
        Me.TextBoxRestrictedBoundary.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TextBoxRestrictedBoundary.Name = "TextBoxRestrictedBoundary"
        Me.TextBoxRestrictedBoundary.ReadOnly = True
        Me.TextBoxRestrictedBoundary.Size = New System.Drawing.Size(45, 22)
        Me.TextBoxRestrictedBoundary.TabIndex = 105
        Me.TextBoxRestrictedBoundary.Text = "0.4"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(302, 33)
        Me.Label7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(176, 13)
        Me.Label7.TabIndex = 102
        Me.Label7.Text = "Limited Approach Boundary (mm)"
        '
        'TextBoxLimitedBoundary
        '
        Me.TextBoxLimitedBoundary.Location = New System.Drawing.Point(496, 30)
        Me.TextBoxLimitedBoundary.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TextBoxLimitedBoundary.Name = "TextBoxLimitedBoundary"
        Me.TextBoxLimitedBoundary.ReadOnly = True
        Me.TextBoxLimitedBoundary.Size = New System.Drawing.Size(45, 22)
        Me.TextBoxLimitedBoundary.TabIndex = 103
        Me.TextBoxLimitedBoundary.Text = "0.4"
        '
        'PictureBox4
        '
        Me.PictureBox4.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.PictureBox4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PictureBox4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox4.Image = CType(resources.GetObject("PictureBox4.Image"), System.Drawing.Image)
        Me.PictureBox4.Location = New System.Drawing.Point(253, 60)
        Me.PictureBox4.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(23, 23)
        Me.PictureBox4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox4.TabIndex = 101
        Me.PictureBox4.TabStop = False
        '
        'TextBoxExMaxReactionTime
        '
        Me.TextBoxExMaxReactionTime.Location = New System.Drawing.Point(195, 60)
        Me.TextBoxExMaxReactionTime.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TextBoxExMaxReactionTime.Name = "TextBoxExMaxReactionTime"
        Me.TextBoxExMaxReactionTime.Size = New System.Drawing.Size(53, 22)
        Me.TextBoxExMaxReactionTime.TabIndex = 99
        Me.TextBoxExMaxReactionTime.Text = "2"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(7, 63)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(160, 13)
        Me.Label1.TabIndex = 100
        Me.Label1.Text = "Person's max. reaction time (s)"
        '
        'PictureBox3
        '
        Me.PictureBox3.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.PictureBox3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PictureBox3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"), System.Drawing.Image)
        Me.PictureBox3.Location = New System.Drawing.Point(769, 62)
        Me.PictureBox3.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(23, 23)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox3.TabIndex = 98
        Me.PictureBox3.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PictureBox1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(769, 20)
        Me.PictureBox1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(23, 23)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 96
        Me.PictureBox1.TabStop = False
        '
        'TextBoxExE
        '
        Me.TextBoxExE.Location = New System.Drawing.Point(705, 21)
        Me.TextBoxExE.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TextBoxExE.Name = "TextBoxExE"
        Me.TextBoxExE.ReadOnly = True
        Me.TextBoxExE.Size = New System.Drawing.Size(54, 22)
        Me.TextBoxExE.TabIndex = 3
        Me.TextBoxExE.Text = "5"
        '
        'CheckBoxReducedIa
        '
        Me.CheckBoxReducedIa.AutoSize = True
        Me.CheckBoxReducedIa.Checked = True
        Me.CheckBoxReducedIa.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxReducedIa.Location = New System.Drawing.Point(558, 62)
        Me.CheckBoxReducedIa.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CheckBoxReducedIa.Name = "CheckBoxReducedIa"
        Me.CheckBoxReducedIa.Size = New System.Drawing.Size(176, 17)
        Me.CheckBoxReducedIa.TabIndex = 2
        Me.CheckBoxReducedIa.Text = "85% Arcing current reduction"
        Me.CheckBoxReducedIa.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(554, 13)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(129, 26)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Protection Boundary" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Incident Engergy (J/cm²)"
        '
        'TextBoxExD
        '
        Me.TextBoxExD.Location = New System.Drawing.Point(195, 30)
        Me.TextBoxExD.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TextBoxExD.Name = "TextBoxExD"
        Me.TextBoxExD.Size = New System.Drawing.Size(53, 22)
        Me.TextBoxExD.TabIndex = 1
        Me.TextBoxExD.Text = "910"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(7, 33)
        Me.Label8.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(169, 13)
        Me.Label8.TabIndex = 14
        Me.Label8.Text = "Person's working distance (mm)"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Label5)
        Me.GroupBox4.Controls.Add(Me.TextBoxExIa)
        Me.GroupBox4.Controls.Add(Me.TextBoxExCal)
        Me.GroupBox4.Controls.Add(Me.Label6)
        Me.GroupBox4.Controls.Add(Me.PictureBox2)
        Me.GroupBox4.Controls.Add(Me.TextBoxLevel)
        Me.GroupBox4.Controls.Add(Me.Label11)
        Me.GroupBox4.Controls.Add(Me.Label3)
        Me.GroupBox4.Controls.Add(Me.TextBoxExCB)
        Me.GroupBox4.Controls.Add(Me.TextBoxExMinIa)
        Me.GroupBox4.Controls.Add(Me.Label9)
        Me.GroupBox4.Location = New System.Drawing.Point(7, 210)
        Me.GroupBox4.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Padding = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.GroupBox4.Size = New System.Drawing.Size(797, 117)
        Me.GroupBox4.TabIndex = 38
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Results"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(19, 30)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(151, 13)
        Me.Label5.TabIndex = 102
        Me.Label5.Text = "Average Arcing Current (kA) "
        Me.Label5.Visible = False
        '
        'TextBoxExIa
        '
        Me.TextBoxExIa.Location = New System.Drawing.Point(211, 27)
        Me.TextBoxExIa.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TextBoxExIa.Name = "TextBoxExIa"
        Me.TextBoxExIa.ReadOnly = True
        Me.TextBoxExIa.Size = New System.Drawing.Size(72, 22)
        Me.TextBoxExIa.TabIndex = 0
        Me.TextBoxExIa.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TextBoxExIa.Visible = False
        '
        'TextBoxExCal
        '
        Me.TextBoxExCal.Location = New System.Drawing.Point(639, 53)
        Me.TextBoxExCal.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TextBoxExCal.Name = "TextBoxExCal"
        Me.TextBoxExCal.ReadOnly = True
        Me.TextBoxExCal.Size = New System.Drawing.Size(107, 22)
        Me.TextBoxExCal.TabIndex = 3
        Me.TextBoxExCal.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(454, 60)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(132, 13)
        Me.Label6.TabIndex = 100
        Me.Label6.Text = "Incident Energy (cal/cm²)"
        '
        'PictureBox2
        '
        Me.PictureBox2.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.PictureBox2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PictureBox2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(754, 87)
        Me.PictureBox2.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(23, 23)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox2.TabIndex = 97
        Me.PictureBox2.TabStop = False
        '
        'TextBoxLevel
        '
        Me.TextBoxLevel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBoxLevel.Location = New System.Drawing.Point(639, 87)
        Me.TextBoxLevel.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TextBoxLevel.Name = "TextBoxLevel"
        Me.TextBoxLevel.ReadOnly = True
        Me.TextBoxLevel.Size = New System.Drawing.Size(107, 20)
        Me.TextBoxLevel.TabIndex = 4
        Me.TextBoxLevel.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(454, 90)
        Me.Label11.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(68, 13)
        Me.Label11.TabIndex = 18
        Me.Label11.Text = "Energy level"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(19, 90)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(107, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Arcing Current (kA) "
        '
        'TextBoxExCB
        '
        Me.TextBoxExCB.Location = New System.Drawing.Point(639, 17)
        Me.TextBoxExCB.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TextBoxExCB.Name = "TextBoxExCB"
        Me.TextBoxExCB.ReadOnly = True
        Me.TextBoxExCB.Size = New System.Drawing.Size(107, 22)
        Me.TextBoxExCB.TabIndex = 2
        Me.TextBoxExCB.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBoxExMinIa
        '
        Me.TextBoxExMinIa.Location = New System.Drawing.Point(141, 87)
        Me.TextBoxExMinIa.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TextBoxExMinIa.Name = "TextBoxExMinIa"
        Me.TextBoxExMinIa.ReadOnly = True
        Me.TextBoxExMinIa.Size = New System.Drawing.Size(107, 22)
        Me.TextBoxExMinIa.TabIndex = 1
        Me.TextBoxExMinIa.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(454, 16)
        Me.Label9.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(149, 26)
        Me.Label9.TabIndex = 16
        Me.Label9.Text = "Arc Boundary. PPE Required" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "within (mm)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'ArcFlashIEEE2002
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Name = "ArcFlashIEEE2002"
        Me.Size = New System.Drawing.Size(813, 333)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents Label16 As Label
    Friend WithEvents TextBoxExG As ElectricalOMCommon.TextBoxEx
    Friend WithEvents ComboBoxEquipmentType As ComboBox
    Friend WithEvents Label14 As Label
    Friend WithEvents Label13 As Label
    Friend WithEvents Label15 As Label
    Friend WithEvents ComboBoxK As ComboBox
    Friend WithEvents ComboBoxK2 As ComboBox
    Friend WithEvents GroupBox3 As GroupBox
    Friend WithEvents PictureBox3 As PictureBox
    Friend WithEvents CheckBoxReducedIa As CheckBox
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents TextBoxExE As ElectricalOMCommon.TextBoxEx
    Friend WithEvents Label4 As Label
    Friend WithEvents TextBoxExD As ElectricalOMCommon.TextBoxEx
    Friend WithEvents Label8 As Label
    Friend WithEvents GroupBox4 As GroupBox
    Friend WithEvents Label5 As Label
    Friend WithEvents TextBoxExIa As ElectricalOMCommon.TextBoxEx
    Friend WithEvents TextBoxExCal As ElectricalOMCommon.TextBoxEx
    Friend WithEvents Label6 As Label
    Friend WithEvents PictureBox2 As PictureBox
    Friend WithEvents TextBoxLevel As ElectricalOMCommon.TextBoxEx
    Friend WithEvents Label11 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents TextBoxExCB As ElectricalOMCommon.TextBoxEx
    Friend WithEvents TextBoxExMinIa As ElectricalOMCommon.TextBoxEx
    Friend WithEvents Label9 As Label
    Friend WithEvents PictureBox4 As PictureBox
    Friend WithEvents TextBoxExMaxReactionTime As ElectricalOMCommon.TextBoxEx
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents TextBoxRestrictedBoundary As ElectricalOMCommon.TextBoxEx
    Friend WithEvents Label7 As Label
    Friend WithEvents TextBoxLimitedBoundary As ElectricalOMCommon.TextBoxEx
End Class
