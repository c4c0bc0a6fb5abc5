Imports ElectricalOMCommon

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PVCableSizingChecks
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PVCableSizingChecks))
        Me.LabelIsc_Max = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.LabelNp = New System.Windows.Forms.Label()
        Me.LabelProtectionNeeded = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.PanelProtectionNeededCheck = New System.Windows.Forms.Panel()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.PictureBoxDeviceCheck = New System.Windows.Forms.PictureBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.TextBoxN_1_IscMAX = New ElectricalOMCommon.TextBoxEx()
        Me.TextBox135I_MOD = New ElectricalOMCommon.TextBoxEx()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.PictureBoxCableSizeCheck = New System.Windows.Forms.PictureBox()
        Me.PictureBoxDeviceIn = New System.Windows.Forms.PictureBox()
        Me.PanelInCheck = New System.Windows.Forms.Panel()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.PictureBoxACDCRatio = New System.Windows.Forms.PictureBox()
        Me.TextBoxIn = New ElectricalOMCommon.TextBoxEx()
        Me.TextBoxNP11IscMAX = New ElectricalOMCommon.TextBoxEx()
        Me.TextBoxIMOD_NP_1_Isc_MAX = New ElectricalOMCommon.TextBoxEx()
        Me.TextBoxNp = New ElectricalOMCommon.TextBoxEx()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.ToolTip1 = New ElectricalOMCommon.RegToolTip(Me.components)
        Me.LabelNs_Na = New System.Windows.Forms.Label()
        Me.TextBoxNs_Na = New ElectricalOMCommon.TextBoxEx()
        Me.TextBoxIscMAX = New ElectricalOMCommon.TextBoxEx()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.PanelOpt = New System.Windows.Forms.Panel()
        Me.ButtonOpt = New System.Windows.Forms.Button()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.LabelMinIzExplanation = New System.Windows.Forms.Label()
        Me.TextBoxIMOD_MAX = New ElectricalOMCommon.TextBoxEx()
        Me.TextBoxMinIz = New ElectricalOMCommon.TextBoxEx()
        Me.TextBoxIt = New ElectricalOMCommon.TextBoxEx()
        Me.PanelProtectionNeededCheck.SuspendLayout()
        CType(Me.PictureBoxDeviceCheck, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxCableSizeCheck, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxDeviceIn, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelInCheck.SuspendLayout()
        CType(Me.PictureBoxACDCRatio, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.PanelOpt.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LabelIsc_Max
        '
        Me.LabelIsc_Max.AutoSize = True
        Me.LabelIsc_Max.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.5!)
        Me.LabelIsc_Max.Location = New System.Drawing.Point(5, 18)
        Me.LabelIsc_Max.Name = "LabelIsc_Max"
        Me.LabelIsc_Max.Size = New System.Drawing.Size(45, 12)
        Me.LabelIsc_Max.TabIndex = 4
        Me.LabelIsc_Max.Text = "Isc_MAX"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(278, 36)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(15, 15)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "≤"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!)
        Me.Label3.Location = New System.Drawing.Point(237, 16)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(28, 12)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "minIz"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!)
        Me.Label4.Location = New System.Drawing.Point(311, 16)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(11, 12)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "It"
        '
        'LabelNp
        '
        Me.LabelNp.AutoSize = True
        Me.LabelNp.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!)
        Me.LabelNp.Location = New System.Drawing.Point(15, 11)
        Me.LabelNp.Name = "LabelNp"
        Me.LabelNp.Size = New System.Drawing.Size(17, 12)
        Me.LabelNp.TabIndex = 11
        Me.LabelNp.Text = "Np"
        Me.ToolTip1.SetToolTip(Me.LabelNp, "Np is the number of parallel strings connected to the same overcurrent protective" & _
        " device")
        '
        'LabelProtectionNeeded
        '
        Me.LabelProtectionNeeded.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.25!)
        Me.LabelProtectionNeeded.ForeColor = System.Drawing.Color.Red
        Me.LabelProtectionNeeded.Location = New System.Drawing.Point(59, 45)
        Me.LabelProtectionNeeded.Name = "LabelProtectionNeeded"
        Me.LabelProtectionNeeded.Size = New System.Drawing.Size(283, 13)
        Me.LabelProtectionNeeded.TabIndex = 13
        Me.LabelProtectionNeeded.Text = "Overcurrent protection needed"
        Me.LabelProtectionNeeded.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(226, 3)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(80, 12)
        Me.Label8.TabIndex = 15
        Me.Label8.Text = "(Ns-1) x Isc_MAX"
        '
        'PanelProtectionNeededCheck
        '
        Me.PanelProtectionNeededCheck.Controls.Add(Me.Label14)
        Me.PanelProtectionNeededCheck.Controls.Add(Me.PictureBoxDeviceCheck)
        Me.PanelProtectionNeededCheck.Controls.Add(Me.Label10)
        Me.PanelProtectionNeededCheck.Controls.Add(Me.TextBoxN_1_IscMAX)
        Me.PanelProtectionNeededCheck.Controls.Add(Me.Label8)
        Me.PanelProtectionNeededCheck.Controls.Add(Me.TextBox135I_MOD)
        Me.PanelProtectionNeededCheck.Controls.Add(Me.LabelProtectionNeeded)
        Me.PanelProtectionNeededCheck.Location = New System.Drawing.Point(4, 137)
        Me.PanelProtectionNeededCheck.Name = "PanelProtectionNeededCheck"
        Me.PanelProtectionNeededCheck.Size = New System.Drawing.Size(383, 62)
        Me.PanelProtectionNeededCheck.TabIndex = 19
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(70, 3)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(122, 12)
        Me.Label14.TabIndex = 31
        Me.Label14.Text = "1.35 x I_MOD_MAX_OCPR"
        '
        'PictureBoxDeviceCheck
        '
        Me.PictureBoxDeviceCheck.Location = New System.Drawing.Point(290, 19)
        Me.PictureBoxDeviceCheck.Name = "PictureBoxDeviceCheck"
        Me.PictureBoxDeviceCheck.Size = New System.Drawing.Size(25, 24)
        Me.PictureBoxDeviceCheck.TabIndex = 27
        Me.PictureBoxDeviceCheck.TabStop = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(192, 22)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(15, 15)
        Me.Label10.TabIndex = 26
        Me.Label10.Text = "<"
        '
        'TextBoxN_1_IscMAX
        '
        Me.TextBoxN_1_IscMAX.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxN_1_IscMAX.Location = New System.Drawing.Point(229, 20)
        Me.TextBoxN_1_IscMAX.Name = "TextBoxN_1_IscMAX"
        Me.TextBoxN_1_IscMAX.ReadOnly = True
        Me.TextBoxN_1_IscMAX.Size = New System.Drawing.Size(55, 23)
        Me.TextBoxN_1_IscMAX.TabIndex = 18
        Me.TextBoxN_1_IscMAX.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox135I_MOD
        '
        Me.TextBox135I_MOD.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox135I_MOD.Location = New System.Drawing.Point(102, 20)
        Me.TextBox135I_MOD.Name = "TextBox135I_MOD"
        Me.TextBox135I_MOD.ReadOnly = True
        Me.TextBox135I_MOD.Size = New System.Drawing.Size(55, 23)
        Me.TextBox135I_MOD.TabIndex = 16
        Me.TextBox135I_MOD.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(195, 11)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(170, 13)
        Me.Label6.TabIndex = 20
        Me.Label6.Text = "IMOD_MAX_OCPR – (Np-1)×Isc_MAX"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(126, 31)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(15, 15)
        Me.Label7.TabIndex = 24
        Me.Label7.Text = "≤"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(211, 30)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(15, 15)
        Me.Label9.TabIndex = 25
        Me.Label9.Text = "≤"
        '
        'PictureBoxCableSizeCheck
        '
        Me.PictureBoxCableSizeCheck.Location = New System.Drawing.Point(345, 31)
        Me.PictureBoxCableSizeCheck.Name = "PictureBoxCableSizeCheck"
        Me.PictureBoxCableSizeCheck.Size = New System.Drawing.Size(25, 24)
        Me.PictureBoxCableSizeCheck.TabIndex = 26
        Me.PictureBoxCableSizeCheck.TabStop = False
        '
        'PictureBoxDeviceIn
        '
        Me.PictureBoxDeviceIn.Location = New System.Drawing.Point(298, 27)
        Me.PictureBoxDeviceIn.Name = "PictureBoxDeviceIn"
        Me.PictureBoxDeviceIn.Size = New System.Drawing.Size(25, 24)
        Me.PictureBoxDeviceIn.TabIndex = 27
        Me.PictureBoxDeviceIn.TabStop = False
        '
        'PanelInCheck
        '
        Me.PanelInCheck.Controls.Add(Me.Label13)
        Me.PanelInCheck.Controls.Add(Me.Label5)
        Me.PanelInCheck.Controls.Add(Me.PictureBoxDeviceIn)
        Me.PanelInCheck.Controls.Add(Me.PictureBoxACDCRatio)
        Me.PanelInCheck.Controls.Add(Me.Label7)
        Me.PanelInCheck.Controls.Add(Me.TextBoxIn)
        Me.PanelInCheck.Controls.Add(Me.TextBoxNP11IscMAX)
        Me.PanelInCheck.Controls.Add(Me.Label9)
        Me.PanelInCheck.Controls.Add(Me.TextBoxIMOD_NP_1_Isc_MAX)
        Me.PanelInCheck.Controls.Add(Me.Label6)
        Me.PanelInCheck.Controls.Add(Me.LabelNp)
        Me.PanelInCheck.Controls.Add(Me.TextBoxNp)
        Me.PanelInCheck.Location = New System.Drawing.Point(4, 78)
        Me.PanelInCheck.Name = "PanelInCheck"
        Me.PanelInCheck.Size = New System.Drawing.Size(383, 55)
        Me.PanelInCheck.TabIndex = 28
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Segoe UI", 7.0!)
        Me.Label13.Location = New System.Drawing.Point(163, 11)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(14, 12)
        Me.Label13.TabIndex = 30
        Me.Label13.Text = "In"
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(48, 11)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(97, 13)
        Me.Label5.TabIndex = 29
        Me.Label5.Text = "Np×1.1xIsc_MAX"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PictureBoxACDCRatio
        '
        Me.PictureBoxACDCRatio.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PictureBoxACDCRatio.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBoxACDCRatio.Image = CType(resources.GetObject("PictureBoxACDCRatio.Image"), System.Drawing.Image)
        Me.PictureBoxACDCRatio.Location = New System.Drawing.Point(340, 30)
        Me.PictureBoxACDCRatio.Name = "PictureBoxACDCRatio"
        Me.PictureBoxACDCRatio.Size = New System.Drawing.Size(16, 16)
        Me.PictureBoxACDCRatio.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBoxACDCRatio.TabIndex = 131
        Me.PictureBoxACDCRatio.TabStop = False
        '
        'TextBoxIn
        '
        Me.TextBoxIn.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxIn.Location = New System.Drawing.Point(152, 27)
        Me.TextBoxIn.Name = "TextBoxIn"
        Me.TextBoxIn.ReadOnly = True
        Me.TextBoxIn.Size = New System.Drawing.Size(35, 23)
        Me.TextBoxIn.TabIndex = 23
        Me.TextBoxIn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBoxNP11IscMAX
        '
        Me.TextBoxNP11IscMAX.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxNP11IscMAX.Location = New System.Drawing.Point(67, 28)
        Me.TextBoxNP11IscMAX.Name = "TextBoxNP11IscMAX"
        Me.TextBoxNP11IscMAX.ReadOnly = True
        Me.TextBoxNP11IscMAX.Size = New System.Drawing.Size(55, 23)
        Me.TextBoxNP11IscMAX.TabIndex = 21
        Me.TextBoxNP11IscMAX.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBoxIMOD_NP_1_Isc_MAX
        '
        Me.TextBoxIMOD_NP_1_Isc_MAX.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxIMOD_NP_1_Isc_MAX.Location = New System.Drawing.Point(237, 28)
        Me.TextBoxIMOD_NP_1_Isc_MAX.Name = "TextBoxIMOD_NP_1_Isc_MAX"
        Me.TextBoxIMOD_NP_1_Isc_MAX.ReadOnly = True
        Me.TextBoxIMOD_NP_1_Isc_MAX.Size = New System.Drawing.Size(55, 23)
        Me.TextBoxIMOD_NP_1_Isc_MAX.TabIndex = 22
        Me.TextBoxIMOD_NP_1_Isc_MAX.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBoxNp
        '
        Me.TextBoxNp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxNp.Location = New System.Drawing.Point(4, 29)
        Me.TextBoxNp.Name = "TextBoxNp"
        Me.TextBoxNp.ReadOnly = True
        Me.TextBoxNp.Size = New System.Drawing.Size(41, 23)
        Me.TextBoxNp.TabIndex = 12
        Me.TextBoxNp.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.TextBoxNp, "Np is the number of parallel strings connected to the same overcurrent protective" & _
        " device")
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!)
        Me.Label11.Location = New System.Drawing.Point(118, 16)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(90, 12)
        Me.Label11.TabIndex = 29
        Me.Label11.Text = "IMOD_MAX_OCPR"
        '
        'ToolTip1
        '
        Me.ToolTip1.AutomaticDelay = 200
        Me.ToolTip1.AutoPopDelay = 20000
        Me.ToolTip1.InitialDelay = 200
        Me.ToolTip1.ReshowDelay = 40
        '
        'LabelNs_Na
        '
        Me.LabelNs_Na.AutoSize = True
        Me.LabelNs_Na.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!)
        Me.LabelNs_Na.Location = New System.Drawing.Point(84, 17)
        Me.LabelNs_Na.Name = "LabelNs_Na"
        Me.LabelNs_Na.Size = New System.Drawing.Size(17, 12)
        Me.LabelNs_Na.TabIndex = 134
        Me.LabelNs_Na.Text = "Ns"
        Me.ToolTip1.SetToolTip(Me.LabelNs_Na, "Ns is the number of PV Strings in a PV Array. Ns - 1 strings are used for revers" & _
        "e current consideration")
        '
        'TextBoxNs_Na
        '
        Me.TextBoxNs_Na.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxNs_Na.Location = New System.Drawing.Point(73, 33)
        Me.TextBoxNs_Na.Name = "TextBoxNs_Na"
        Me.TextBoxNs_Na.ReadOnly = True
        Me.TextBoxNs_Na.Size = New System.Drawing.Size(41, 23)
        Me.TextBoxNs_Na.TabIndex = 135
        Me.TextBoxNs_Na.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.TextBoxNs_Na, "Ns is the number of PV Strings in a PV Array. Ns - 1 strings are used for revers" & _
        "e current considerations" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        '
        'TextBoxIscMAX
        '
        Me.TextBoxIscMAX.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxIscMAX.Location = New System.Drawing.Point(8, 33)
        Me.TextBoxIscMAX.Name = "TextBoxIscMAX"
        Me.TextBoxIscMAX.ReadOnly = True
        Me.TextBoxIscMAX.Size = New System.Drawing.Size(41, 23)
        Me.TextBoxIscMAX.TabIndex = 5
        Me.TextBoxIscMAX.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.PanelOpt)
        Me.GroupBox1.Controls.Add(Me.LabelMinIzExplanation)
        Me.GroupBox1.Controls.Add(Me.LabelNs_Na)
        Me.GroupBox1.Controls.Add(Me.TextBoxNs_Na)
        Me.GroupBox1.Controls.Add(Me.LabelIsc_Max)
        Me.GroupBox1.Controls.Add(Me.PanelInCheck)
        Me.GroupBox1.Controls.Add(Me.PanelProtectionNeededCheck)
        Me.GroupBox1.Controls.Add(Me.TextBoxIMOD_MAX)
        Me.GroupBox1.Controls.Add(Me.TextBoxIscMAX)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.PictureBoxCableSizeCheck)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.TextBoxMinIz)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.TextBoxIt)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(393, 224)
        Me.GroupBox1.TabIndex = 133
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Overcurrent protection"
        '
        'PanelOpt
        '
        Me.PanelOpt.Controls.Add(Me.ButtonOpt)
        Me.PanelOpt.Controls.Add(Me.PictureBox1)
        Me.PanelOpt.Location = New System.Drawing.Point(4, 179)
        Me.PanelOpt.Name = "PanelOpt"
        Me.PanelOpt.Size = New System.Drawing.Size(383, 40)
        Me.PanelOpt.TabIndex = 137
        '
        'ButtonOpt
        '
        Me.ButtonOpt.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButtonOpt.Location = New System.Drawing.Point(48, 2)
        Me.ButtonOpt.Name = "ButtonOpt"
        Me.ButtonOpt.Size = New System.Drawing.Size(332, 35)
        Me.ButtonOpt.TabIndex = 135
        Me.ButtonOpt.Text = "PV Optimisers are utilised within each string..."
        Me.ButtonOpt.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(4, 2)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(41, 34)
        Me.PictureBox1.TabIndex = 134
        Me.PictureBox1.TabStop = False
        '
        'LabelMinIzExplanation
        '
        Me.LabelMinIzExplanation.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!)
        Me.LabelMinIzExplanation.Location = New System.Drawing.Point(231, 59)
        Me.LabelMinIzExplanation.Name = "LabelMinIzExplanation"
        Me.LabelMinIzExplanation.Size = New System.Drawing.Size(159, 15)
        Me.LabelMinIzExplanation.TabIndex = 136
        Me.LabelMinIzExplanation.Text = "minIz = Isc_max / Corr.Fact"
        Me.LabelMinIzExplanation.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TextBoxIMOD_MAX
        '
        Me.TextBoxIMOD_MAX.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxIMOD_MAX.Location = New System.Drawing.Point(140, 33)
        Me.TextBoxIMOD_MAX.Name = "TextBoxIMOD_MAX"
        Me.TextBoxIMOD_MAX.ReadOnly = True
        Me.TextBoxIMOD_MAX.Size = New System.Drawing.Size(41, 23)
        Me.TextBoxIMOD_MAX.TabIndex = 30
        Me.TextBoxIMOD_MAX.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBoxMinIz
        '
        Me.TextBoxMinIz.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxMinIz.Location = New System.Drawing.Point(231, 33)
        Me.TextBoxMinIz.Name = "TextBoxMinIz"
        Me.TextBoxMinIz.ReadOnly = True
        Me.TextBoxMinIz.Size = New System.Drawing.Size(41, 23)
        Me.TextBoxMinIz.TabIndex = 8
        Me.TextBoxMinIz.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBoxIt
        '
        Me.TextBoxIt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxIt.Location = New System.Drawing.Point(301, 33)
        Me.TextBoxIt.Name = "TextBoxIt"
        Me.TextBoxIt.ReadOnly = True
        Me.TextBoxIt.Size = New System.Drawing.Size(41, 23)
        Me.TextBoxIt.TabIndex = 10
        Me.TextBoxIt.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'PVCableSizingChecks
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "PVCableSizingChecks"
        Me.Size = New System.Drawing.Size(393, 224)
        Me.PanelProtectionNeededCheck.ResumeLayout(False)
        Me.PanelProtectionNeededCheck.PerformLayout()
        CType(Me.PictureBoxDeviceCheck, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxCableSizeCheck, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxDeviceIn, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelInCheck.ResumeLayout(False)
        Me.PanelInCheck.PerformLayout()
        CType(Me.PictureBoxACDCRatio, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.PanelOpt.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TextBoxIscMAX As TextBoxEx
    Friend WithEvents LabelIsc_Max As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents TextBoxMinIz As TextBoxEx
    Friend WithEvents Label3 As Label
    Friend WithEvents TextBoxIt As TextBoxEx
    Friend WithEvents Label4 As Label
    Friend WithEvents TextBoxNp As TextBoxEx
    Friend WithEvents LabelNp As Label
    Friend WithEvents LabelProtectionNeeded As Label
    Friend WithEvents TextBoxN_1_IscMAX As TextBoxEx
    Friend WithEvents TextBox135I_MOD As TextBoxEx
    Friend WithEvents Label8 As Label
    Friend WithEvents PanelProtectionNeededCheck As Panel
    Friend WithEvents Label10 As Label
    Friend WithEvents TextBoxIMOD_NP_1_Isc_MAX As TextBoxEx
    Friend WithEvents Label6 As Label
    Friend WithEvents TextBoxNP11IscMAX As TextBoxEx
    Friend WithEvents TextBoxIn As TextBoxEx
    Friend WithEvents Label7 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents PictureBoxDeviceCheck As PictureBox
    Friend WithEvents PictureBoxCableSizeCheck As PictureBox
    Friend WithEvents PictureBoxDeviceIn As PictureBox
    Friend WithEvents PanelInCheck As Panel
    Friend WithEvents TextBoxIMOD_MAX As TextBoxEx
    Friend WithEvents Label11 As Label
    Friend WithEvents PictureBoxACDCRatio As PictureBox
    Friend WithEvents ToolTip1 As RegToolTip
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents Label13 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label14 As Label
    Friend WithEvents LabelNs_Na As Label
    Friend WithEvents TextBoxNs_Na As TextBoxEx
    Friend WithEvents LabelMinIzExplanation As Label
    Friend WithEvents PanelOpt As Panel
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents ButtonOpt As Button
End Class
