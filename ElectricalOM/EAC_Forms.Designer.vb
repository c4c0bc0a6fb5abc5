Imports ElectricalOMCommon

Partial Class EAC_Forms
    Inherits System.Windows.Forms.UserControl

    'NOTE: Η ακόλουθη διαδικασία απαιτείται από το Windows Form Designer
    'Μπορεί να διαμορφωθεί χρησιμοποιώντας το Windows Form Designer.  
    'Μην το τροποποιείτε χρησιμοποιώντας τον επεξεργαστή κώδικα.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(EAC_Forms))
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButton16 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton17 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButtonEICR = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton707 = New System.Windows.Forms.ToolStripButton()
        Me.TabControl3 = New System.Windows.Forms.TabControl()
        Me.TabPage8 = New System.Windows.Forms.TabPage()
        Me.TextBoxEngID = New ElectricalOMCommon.TextBoxEx()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.TextBoxConsultantEmail = New ElectricalOMCommon.TextBoxEx()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.TextBoxEngEtek = New ElectricalOMCommon.TextBoxEx()
        Me.Label66 = New System.Windows.Forms.Label()
        Me.Label64 = New System.Windows.Forms.Label()
        Me.TextBoxEngHMY = New ElectricalOMCommon.TextBoxEx()
        Me.TextBoxEngKVA = New ElectricalOMCommon.TextBoxEx()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.TextBoxEngTel = New ElectricalOMCommon.TextBoxEx()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.TextBoxEngName = New ElectricalOMCommon.TextBoxEx()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.TextBoxEngPC = New ElectricalOMCommon.TextBoxEx()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.TextBoxEngAddress = New ElectricalOMCommon.TextBoxEx()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.TextBoxEngOffice = New ElectricalOMCommon.TextBoxEx()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.TabPage9 = New System.Windows.Forms.TabPage()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.RadioButton5 = New System.Windows.Forms.RadioButton()
        Me.RadioButton4 = New System.Windows.Forms.RadioButton()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.Label65 = New System.Windows.Forms.Label()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.TextBoxPVno = New ElectricalOMCommon.TextBoxEx()
        Me.TextBoxContrID = New ElectricalOMCommon.TextBoxEx()
        Me.TextBoxCondructorEmail = New ElectricalOMCommon.TextBoxEx()
        Me.TextBoxContructorKVA = New ElectricalOMCommon.TextBoxEx()
        Me.TextBoxContructorTel = New ElectricalOMCommon.TextBoxEx()
        Me.TextBoxContructorName = New ElectricalOMCommon.TextBoxEx()
        Me.TextBoxContructorPC = New ElectricalOMCommon.TextBoxEx()
        Me.TextBoxContructorAddress = New ElectricalOMCommon.TextBoxEx()
        Me.TextBoxContructorHMY = New ElectricalOMCommon.TextBoxEx()
        Me.TextBoxContructorOffice = New ElectricalOMCommon.TextBoxEx()
        Me.TabPage10 = New System.Windows.Forms.TabPage()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.LabelIDPrefix = New System.Windows.Forms.Label()
        Me.CheckBox16Th = New System.Windows.Forms.CheckBox()
        Me.Label68 = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.RadioButton_707_pv_netmetering = New System.Windows.Forms.RadioButton()
        Me.CheckBoxReTest = New System.Windows.Forms.CheckBox()
        Me.RadioButton_707_house = New System.Windows.Forms.RadioButton()
        Me.RadioButton_707_pv = New System.Windows.Forms.RadioButton()
        Me.Label63 = New System.Windows.Forms.Label()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.ComboBoxProjectDistrict = New System.Windows.Forms.ComboBox()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.RadioButton3 = New System.Windows.Forms.RadioButton()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.TextBoxFSxedio = New ElectricalOMCommon.TextBoxEx()
        Me.TextBoxTemaxio = New ElectricalOMCommon.TextBoxEx()
        Me.TextBoxProjectId = New ElectricalOMCommon.TextBoxEx()
        Me.TextBoxProjectPC = New ElectricalOMCommon.TextBoxEx()
        Me.TextBoxProjectAddress = New ElectricalOMCommon.TextBoxEx()
        Me.TabPage11 = New System.Windows.Forms.TabPage()
        Me.ComboBoxTown = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label88 = New System.Windows.Forms.Label()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.TextBoxClientTel = New ElectricalOMCommon.TextBoxEx()
        Me.TextBoxClientName = New ElectricalOMCommon.TextBoxEx()
        Me.TextBoxClientPC = New ElectricalOMCommon.TextBoxEx()
        Me.TextBoxClientAddress = New ElectricalOMCommon.TextBoxEx()
        Me.TabPageEICR = New System.Windows.Forms.TabPage()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.TextBoxEICR_Skopos = New ElectricalOMCommon.TextBoxEx()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.TextBoxEx_G_Hystory_from = New ElectricalOMCommon.TextBoxEx()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.TextBoxEx_G_OtherDescription = New ElectricalOMCommon.TextBoxEx()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.RadioButton_G_Other = New System.Windows.Forms.RadioButton()
        Me.RadioButton_G_Industrial = New System.Windows.Forms.RadioButton()
        Me.RadioButton_G_Commercial = New System.Windows.Forms.RadioButton()
        Me.RadioButton_G_Domestic = New System.Windows.Forms.RadioButton()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.TextBoxEx_G_AlternationsYears = New ElectricalOMCommon.TextBoxEx()
        Me.CheckBox_G_Alternations = New System.Windows.Forms.CheckBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.TextBoxEx_G_Age = New ElectricalOMCommon.TextBoxEx()
        Me.TextBoxEICR_G_any_hystory = New ElectricalOMCommon.TextBoxEx()
        Me.TextBoxEICR_G_date_before = New ElectricalOMCommon.TextBoxEx()
        Me.TextBoxEICR_G_Address = New ElectricalOMCommon.TextBoxEx()
        Me.TextBoxEICR_G_Owner = New ElectricalOMCommon.TextBoxEx()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.TextBoxEICR_D2 = New ElectricalOMCommon.TextBoxEx()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.TextBoxEICR_D1 = New ElectricalOMCommon.TextBoxEx()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.CheckBoxEICR_Z = New System.Windows.Forms.CheckBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.RadioButtonEICR_Sut = New System.Windows.Forms.RadioButton()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.RadioButtonEICR_NonSat = New System.Windows.Forms.RadioButton()
        Me.TextBoxEICR_Z = New ElectricalOMCommon.TextBoxEx()
        Me.TabPage6 = New System.Windows.Forms.TabPage()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.DataGridViewObservations = New System.Windows.Forms.DataGridView()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.EICR_OBS_NUMBER = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.EICR_OBS_COMMENTS = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.EICR_CODE = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.CheckBoxEICR_Observations = New System.Windows.Forms.CheckBox()
        Me.TabPageSubmition = New System.Windows.Forms.TabPage()
        Me.TabControlSubmition = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.RadioButton_707_sign_meletitis = New System.Windows.Forms.RadioButton()
        Me.RadioButton_707_sign_hlektrologos = New System.Windows.Forms.RadioButton()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.TextBox707_notes = New ElectricalOMCommon.TextBoxEx()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.RadioButton_707_overtime_no_weekend = New System.Windows.Forms.RadioButton()
        Me.RadioButton_707_overtime_weekend = New System.Windows.Forms.RadioButton()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.RadioButton_707_yes_overtime = New System.Windows.Forms.RadioButton()
        Me.RadioButton_707_no_overtime = New System.Windows.Forms.RadioButton()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.TextBox707_email = New ElectricalOMCommon.TextBoxEx()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.TextBox707_tel = New ElectricalOMCommon.TextBoxEx()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.TextBox707_Idioktitis = New ElectricalOMCommon.TextBoxEx()
        Me.TabPageSubmitBuilding = New System.Windows.Forms.TabPage()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.CheckBoxSubmit7 = New System.Windows.Forms.CheckBox()
        Me.CheckBoxSubmit6 = New System.Windows.Forms.CheckBox()
        Me.CheckBoxSubmit5 = New System.Windows.Forms.CheckBox()
        Me.CheckBoxSubmit4 = New System.Windows.Forms.CheckBox()
        Me.CheckBoxSubmit3 = New System.Windows.Forms.CheckBox()
        Me.CheckBoxSubmit2 = New System.Windows.Forms.CheckBox()
        Me.CheckBoxSubmit1 = New System.Windows.Forms.CheckBox()
        Me.TabPageSubmitPV = New System.Windows.Forms.TabPage()
        Me.CheckBoxPV14 = New System.Windows.Forms.CheckBox()
        Me.CheckBoxPV13 = New System.Windows.Forms.CheckBox()
        Me.CheckBoxPV9 = New System.Windows.Forms.CheckBox()
        Me.CheckBoxPV8 = New System.Windows.Forms.CheckBox()
        Me.CheckBoxPV7 = New System.Windows.Forms.CheckBox()
        Me.CheckBoxPV6 = New System.Windows.Forms.CheckBox()
        Me.CheckBoxPV4 = New System.Windows.Forms.CheckBox()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.CheckBoxPV12 = New System.Windows.Forms.CheckBox()
        Me.CheckBoxPV11 = New System.Windows.Forms.CheckBox()
        Me.CheckBoxPV10 = New System.Windows.Forms.CheckBox()
        Me.CheckBoxPV5 = New System.Windows.Forms.CheckBox()
        Me.CheckBoxPV3 = New System.Windows.Forms.CheckBox()
        Me.CheckBoxPV2 = New System.Windows.Forms.CheckBox()
        Me.CheckBoxPV1 = New System.Windows.Forms.CheckBox()
        Me.TabPageSubmitPV_netmetring = New System.Windows.Forms.TabPage()
        Me.CheckBoxPV_N13 = New System.Windows.Forms.CheckBox()
        Me.CheckBoxPV_N12 = New System.Windows.Forms.CheckBox()
        Me.CheckBoxPV_N8 = New System.Windows.Forms.CheckBox()
        Me.CheckBoxPV_N7 = New System.Windows.Forms.CheckBox()
        Me.CheckBoxPV_N6 = New System.Windows.Forms.CheckBox()
        Me.CheckBoxPV_N4 = New System.Windows.Forms.CheckBox()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.CheckBoxPV_N11 = New System.Windows.Forms.CheckBox()
        Me.CheckBoxPV_N10 = New System.Windows.Forms.CheckBox()
        Me.CheckBoxPV_N9 = New System.Windows.Forms.CheckBox()
        Me.CheckBoxPV_N5 = New System.Windows.Forms.CheckBox()
        Me.CheckBoxPV_N3 = New System.Windows.Forms.CheckBox()
        Me.CheckBoxPV_N2 = New System.Windows.Forms.CheckBox()
        Me.CheckBoxPV_N1 = New System.Windows.Forms.CheckBox()
        Me.TabPageOptions = New System.Windows.Forms.TabPage()
        Me.CheckBoxExcludeRCD = New System.Windows.Forms.CheckBox()
        Me.CheckBoxNoPrintExcNotTested = New System.Windows.Forms.CheckBox()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewComboBoxColumn1 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.LabelEAC_Source = New System.Windows.Forms.Label()
        Me.CheckBoxSetMainCircuit = New System.Windows.Forms.CheckBox()
        Me.ComboBoxMainDB = New System.Windows.Forms.ComboBox()
        Me.ButtonRefreshDBs = New System.Windows.Forms.Button()
        Me.ToolStrip1.SuspendLayout
        Me.TabControl3.SuspendLayout
        Me.TabPage8.SuspendLayout
        Me.TabPage9.SuspendLayout
        Me.TabPage10.SuspendLayout
        Me.GroupBox3.SuspendLayout
        Me.TabPage11.SuspendLayout
        Me.TabPageEICR.SuspendLayout
        Me.TabControl1.SuspendLayout
        Me.TabPage3.SuspendLayout
        Me.TabPage2.SuspendLayout
        Me.GroupBox1.SuspendLayout
        Me.GroupBox2.SuspendLayout
        Me.TabPage4.SuspendLayout
        Me.TabPage5.SuspendLayout
        Me.TabPage6.SuspendLayout
        CType(Me.DataGridViewObservations,System.ComponentModel.ISupportInitialize).BeginInit
        Me.TabPageSubmition.SuspendLayout
        Me.TabControlSubmition.SuspendLayout
        Me.TabPage1.SuspendLayout
        Me.GroupBox6.SuspendLayout
        Me.GroupBox5.SuspendLayout
        Me.GroupBox4.SuspendLayout
        Me.TabPageSubmitBuilding.SuspendLayout
        Me.TabPageSubmitPV.SuspendLayout
        Me.TabPageSubmitPV_netmetring.SuspendLayout
        Me.TabPageOptions.SuspendLayout
        Me.SuspendLayout
        '
        'ToolStrip1
        '
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton16, Me.ToolStripSeparator1, Me.ToolStripButton17, Me.ToolStripSeparator2, Me.ToolStripButtonEICR, Me.ToolStripSeparator3, Me.ToolStripButton707})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(922, 54)
        Me.ToolStrip1.TabIndex = 0
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripButton16
        '
        Me.ToolStripButton16.Image = CType(resources.GetObject("ToolStripButton16.Image"),System.Drawing.Image)
        Me.ToolStripButton16.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButton16.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton16.Name = "ToolStripButton16"
        Me.ToolStripButton16.Size = New System.Drawing.Size(130, 51)
        Me.ToolStripButton16.Text = "Έντυπα 16ης Έκδοσης"
        Me.ToolStripButton16.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 54)
        '
        'ToolStripButton17
        '
        Me.ToolStripButton17.Image = CType(resources.GetObject("ToolStripButton17.Image"),System.Drawing.Image)
        Me.ToolStripButton17.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButton17.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton17.Name = "ToolStripButton17"
        Me.ToolStripButton17.Size = New System.Drawing.Size(130, 51)
        Me.ToolStripButton17.Text = "Έντυπα 17ης Έκδοσης"
        Me.ToolStripButton17.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 54)
        '
        'ToolStripButtonEICR
        '
        Me.ToolStripButtonEICR.Image = CType(resources.GetObject("ToolStripButtonEICR.Image"),System.Drawing.Image)
        Me.ToolStripButtonEICR.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButtonEICR.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonEICR.Name = "ToolStripButtonEICR"
        Me.ToolStripButtonEICR.Size = New System.Drawing.Size(147, 51)
        Me.ToolStripButtonEICR.Text = "Περιοδικός Έλεγχος HMY"
        Me.ToolStripButtonEICR.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 54)
        '
        'ToolStripButton707
        '
        Me.ToolStripButton707.Image = CType(resources.GetObject("ToolStripButton707.Image"),System.Drawing.Image)
        Me.ToolStripButton707.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButton707.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton707.Name = "ToolStripButton707"
        Me.ToolStripButton707.Size = New System.Drawing.Size(110, 51)
        Me.ToolStripButton707.Text = "Έντυπα Υποβολής"
        Me.ToolStripButton707.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'TabControl3
        '
        Me.TabControl3.Appearance = System.Windows.Forms.TabAppearance.FlatButtons
        Me.TabControl3.Controls.Add(Me.TabPage8)
        Me.TabControl3.Controls.Add(Me.TabPage9)
        Me.TabControl3.Controls.Add(Me.TabPage10)
        Me.TabControl3.Controls.Add(Me.TabPage11)
        Me.TabControl3.Controls.Add(Me.TabPageEICR)
        Me.TabControl3.Controls.Add(Me.TabPageSubmition)
        Me.TabControl3.Controls.Add(Me.TabPageOptions)
        Me.TabControl3.Location = New System.Drawing.Point(20, 101)
        Me.TabControl3.Name = "TabControl3"
        Me.TabControl3.SelectedIndex = 0
        Me.TabControl3.Size = New System.Drawing.Size(883, 383)
        Me.TabControl3.TabIndex = 5
        '
        'TabPage8
        '
        Me.TabPage8.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TabPage8.Controls.Add(Me.TextBoxEngID)
        Me.TabPage8.Controls.Add(Me.Label44)
        Me.TabPage8.Controls.Add(Me.TextBoxConsultantEmail)
        Me.TabPage8.Controls.Add(Me.Label42)
        Me.TabPage8.Controls.Add(Me.Button7)
        Me.TabPage8.Controls.Add(Me.TextBoxEngEtek)
        Me.TabPage8.Controls.Add(Me.Label66)
        Me.TabPage8.Controls.Add(Me.Label64)
        Me.TabPage8.Controls.Add(Me.TextBoxEngHMY)
        Me.TabPage8.Controls.Add(Me.TextBoxEngKVA)
        Me.TabPage8.Controls.Add(Me.Button2)
        Me.TabPage8.Controls.Add(Me.TextBoxEngTel)
        Me.TabPage8.Controls.Add(Me.Label30)
        Me.TabPage8.Controls.Add(Me.TextBoxEngName)
        Me.TabPage8.Controls.Add(Me.Label31)
        Me.TabPage8.Controls.Add(Me.TextBoxEngPC)
        Me.TabPage8.Controls.Add(Me.Label12)
        Me.TabPage8.Controls.Add(Me.TextBoxEngAddress)
        Me.TabPage8.Controls.Add(Me.Label19)
        Me.TabPage8.Controls.Add(Me.Label20)
        Me.TabPage8.Controls.Add(Me.TextBoxEngOffice)
        Me.TabPage8.Controls.Add(Me.Label50)
        Me.TabPage8.Controls.Add(Me.Label7)
        Me.TabPage8.Location = New System.Drawing.Point(4, 25)
        Me.TabPage8.Name = "TabPage8"
        Me.TabPage8.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage8.Size = New System.Drawing.Size(875, 354)
        Me.TabPage8.TabIndex = 0
        Me.TabPage8.Text = "Μελετητής"
        '
        'TextBoxEngID
        '
        Me.TextBoxEngID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxEngID.Location = New System.Drawing.Point(522, 201)
        Me.TextBoxEngID.Name = "TextBoxEngID"
        Me.TextBoxEngID.Size = New System.Drawing.Size(101, 22)
        Me.TextBoxEngID.TabIndex = 92
        '
        'Label44
        '
        Me.Label44.AutoSize = true
        Me.Label44.Location = New System.Drawing.Point(411, 203)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(87, 13)
        Me.Label44.TabIndex = 93
        Me.Label44.Text = "Αρ. Ταυτότητας"
        '
        'TextBoxConsultantEmail
        '
        Me.TextBoxConsultantEmail.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxConsultantEmail.Location = New System.Drawing.Point(116, 201)
        Me.TextBoxConsultantEmail.Name = "TextBoxConsultantEmail"
        Me.TextBoxConsultantEmail.Size = New System.Drawing.Size(281, 22)
        Me.TextBoxConsultantEmail.TabIndex = 11
        '
        'Label42
        '
        Me.Label42.AutoSize = true
        Me.Label42.Location = New System.Drawing.Point(11, 203)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(34, 13)
        Me.Label42.TabIndex = 91
        Me.Label42.Text = "Email"
        '
        'Button7
        '
        Me.Button7.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button7.Location = New System.Drawing.Point(465, 17)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(158, 23)
        Me.Button7.TabIndex = 89
        Me.Button7.TabStop = false
        Me.Button7.Text = "Αποθήκευση - Φόρτωση"
        Me.Button7.UseVisualStyleBackColor = true
        '
        'TextBoxEngEtek
        '
        Me.TextBoxEngEtek.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxEngEtek.Location = New System.Drawing.Point(116, 175)
        Me.TextBoxEngEtek.Name = "TextBoxEngEtek"
        Me.TextBoxEngEtek.Size = New System.Drawing.Size(101, 22)
        Me.TextBoxEngEtek.TabIndex = 10
        '
        'Label66
        '
        Me.Label66.AutoSize = true
        Me.Label66.Location = New System.Drawing.Point(11, 177)
        Me.Label66.Name = "Label66"
        Me.Label66.Size = New System.Drawing.Size(105, 13)
        Me.Label66.TabIndex = 88
        Me.Label66.Text = "Αρ. Μητρώου ΕΤΕΚ"
        '
        'Label64
        '
        Me.Label64.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Label64.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label64.Location = New System.Drawing.Point(14, 54)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(610, 2)
        Me.Label64.TabIndex = 87
        '
        'TextBoxEngHMY
        '
        Me.TextBoxEngHMY.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxEngHMY.Location = New System.Drawing.Point(523, 70)
        Me.TextBoxEngHMY.Name = "TextBoxEngHMY"
        Me.TextBoxEngHMY.Size = New System.Drawing.Size(101, 22)
        Me.TextBoxEngHMY.TabIndex = 12
        '
        'TextBoxEngKVA
        '
        Me.TextBoxEngKVA.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxEngKVA.Location = New System.Drawing.Point(523, 96)
        Me.TextBoxEngKVA.Name = "TextBoxEngKVA"
        Me.TextBoxEngKVA.Size = New System.Drawing.Size(101, 22)
        Me.TextBoxEngKVA.TabIndex = 13
        '
        'Button2
        '
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button2.Location = New System.Drawing.Point(14, 17)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(96, 23)
        Me.Button2.TabIndex = 45
        Me.Button2.TabStop = false
        Me.Button2.Text = "Προεπιλεγμένα"
        Me.Button2.UseVisualStyleBackColor = true
        '
        'TextBoxEngTel
        '
        Me.TextBoxEngTel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxEngTel.Location = New System.Drawing.Point(281, 148)
        Me.TextBoxEngTel.Name = "TextBoxEngTel"
        Me.TextBoxEngTel.Size = New System.Drawing.Size(116, 22)
        Me.TextBoxEngTel.TabIndex = 9
        '
        'Label30
        '
        Me.Label30.AutoSize = true
        Me.Label30.Location = New System.Drawing.Point(248, 151)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(27, 13)
        Me.Label30.TabIndex = 43
        Me.Label30.Text = "Τηλ."
        '
        'TextBoxEngName
        '
        Me.TextBoxEngName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxEngName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161,Byte))
        Me.TextBoxEngName.Location = New System.Drawing.Point(116, 70)
        Me.TextBoxEngName.Name = "TextBoxEngName"
        Me.TextBoxEngName.Size = New System.Drawing.Size(281, 20)
        Me.TextBoxEngName.TabIndex = 5
        '
        'Label31
        '
        Me.Label31.AutoSize = true
        Me.Label31.Location = New System.Drawing.Point(11, 150)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(21, 13)
        Me.Label31.TabIndex = 42
        Me.Label31.Text = "T.K"
        '
        'TextBoxEngPC
        '
        Me.TextBoxEngPC.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxEngPC.Location = New System.Drawing.Point(116, 148)
        Me.TextBoxEngPC.Name = "TextBoxEngPC"
        Me.TextBoxEngPC.Size = New System.Drawing.Size(58, 22)
        Me.TextBoxEngPC.TabIndex = 8
        '
        'Label12
        '
        Me.Label12.AutoSize = true
        Me.Label12.Location = New System.Drawing.Point(411, 72)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(105, 13)
        Me.Label12.TabIndex = 29
        Me.Label12.Text = "Αρ. Μητρώου ΗΜΥ"
        '
        'TextBoxEngAddress
        '
        Me.TextBoxEngAddress.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxEngAddress.Location = New System.Drawing.Point(116, 122)
        Me.TextBoxEngAddress.Name = "TextBoxEngAddress"
        Me.TextBoxEngAddress.Size = New System.Drawing.Size(281, 22)
        Me.TextBoxEngAddress.TabIndex = 7
        '
        'Label19
        '
        Me.Label19.AutoSize = true
        Me.Label19.Location = New System.Drawing.Point(11, 124)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(63, 13)
        Me.Label19.TabIndex = 35
        Me.Label19.Text = "Διεύθυνση"
        '
        'Label20
        '
        Me.Label20.AutoSize = true
        Me.Label20.Location = New System.Drawing.Point(11, 100)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(71, 13)
        Me.Label20.TabIndex = 33
        Me.Label20.Text = "Οργανισμός"
        '
        'TextBoxEngOffice
        '
        Me.TextBoxEngOffice.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxEngOffice.Location = New System.Drawing.Point(116, 96)
        Me.TextBoxEngOffice.Name = "TextBoxEngOffice"
        Me.TextBoxEngOffice.Size = New System.Drawing.Size(281, 22)
        Me.TextBoxEngOffice.TabIndex = 6
        '
        'Label50
        '
        Me.Label50.AutoSize = true
        Me.Label50.Location = New System.Drawing.Point(411, 99)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(108, 13)
        Me.Label50.TabIndex = 48
        Me.Label50.Text = "Όρια ευθύνης (kVA)"
        '
        'Label7
        '
        Me.Label7.AutoSize = true
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161,Byte))
        Me.Label7.Location = New System.Drawing.Point(11, 73)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(89, 13)
        Me.Label7.TabIndex = 27
        Me.Label7.Text = "Ονοματεπώνυμο"
        '
        'TabPage9
        '
        Me.TabPage9.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TabPage9.Controls.Add(Me.Label49)
        Me.TabPage9.Controls.Add(Me.Label45)
        Me.TabPage9.Controls.Add(Me.Label43)
        Me.TabPage9.Controls.Add(Me.Label3)
        Me.TabPage9.Controls.Add(Me.RadioButton5)
        Me.TabPage9.Controls.Add(Me.RadioButton4)
        Me.TabPage9.Controls.Add(Me.Label2)
        Me.TabPage9.Controls.Add(Me.Label1)
        Me.TabPage9.Controls.Add(Me.Button8)
        Me.TabPage9.Controls.Add(Me.Label65)
        Me.TabPage9.Controls.Add(Me.Label52)
        Me.TabPage9.Controls.Add(Me.Label32)
        Me.TabPage9.Controls.Add(Me.Label33)
        Me.TabPage9.Controls.Add(Me.Label21)
        Me.TabPage9.Controls.Add(Me.Label17)
        Me.TabPage9.Controls.Add(Me.Label18)
        Me.TabPage9.Controls.Add(Me.Label22)
        Me.TabPage9.Controls.Add(Me.TextBoxPVno)
        Me.TabPage9.Controls.Add(Me.TextBoxContrID)
        Me.TabPage9.Controls.Add(Me.TextBoxCondructorEmail)
        Me.TabPage9.Controls.Add(Me.TextBoxContructorKVA)
        Me.TabPage9.Controls.Add(Me.TextBoxContructorTel)
        Me.TabPage9.Controls.Add(Me.TextBoxContructorName)
        Me.TabPage9.Controls.Add(Me.TextBoxContructorPC)
        Me.TabPage9.Controls.Add(Me.TextBoxContructorAddress)
        Me.TabPage9.Controls.Add(Me.TextBoxContructorHMY)
        Me.TabPage9.Controls.Add(Me.TextBoxContructorOffice)
        Me.TabPage9.Location = New System.Drawing.Point(4, 27)
        Me.TabPage9.Name = "TabPage9"
        Me.TabPage9.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage9.Size = New System.Drawing.Size(875, 352)
        Me.TabPage9.TabIndex = 1
        Me.TabPage9.Text = "Εγκαταστάτης"
        '
        'Label49
        '
        Me.Label49.AutoSize = true
        Me.Label49.Location = New System.Drawing.Point(412, 203)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(97, 13)
        Me.Label49.TabIndex = 101
        Me.Label49.Text = "Αρ. Εγγραφής ΦΒ"
        '
        'Label45
        '
        Me.Label45.AutoSize = true
        Me.Label45.Location = New System.Drawing.Point(411, 176)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(87, 13)
        Me.Label45.TabIndex = 99
        Me.Label45.Text = "Αρ. Ταυτότητας"
        '
        'Label43
        '
        Me.Label43.AutoSize = true
        Me.Label43.Location = New System.Drawing.Point(11, 176)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(34, 13)
        Me.Label43.TabIndex = 97
        Me.Label43.Text = "Email"
        '
        'Label3
        '
        Me.Label3.AutoSize = true
        Me.Label3.Location = New System.Drawing.Point(110, 292)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(446, 13)
        Me.Label3.TabIndex = 95
        Me.Label3.Text = "Οποιεσδήποτε αλλαγές έγιναν με την συγκατάθεση του Μελετητή της εγκατάστασης."
        '
        'RadioButton5
        '
        Me.RadioButton5.AutoSize = true
        Me.RadioButton5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161,Byte))
        Me.RadioButton5.Location = New System.Drawing.Point(269, 268)
        Me.RadioButton5.Name = "RadioButton5"
        Me.RadioButton5.Size = New System.Drawing.Size(144, 17)
        Me.RadioButton5.TabIndex = 94
        Me.RadioButton5.TabStop = true
        Me.RadioButton5.Text = "Δεν έγιναν αλλαγές"
        Me.RadioButton5.UseVisualStyleBackColor = true
        '
        'RadioButton4
        '
        Me.RadioButton4.AutoSize = true
        Me.RadioButton4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161,Byte))
        Me.RadioButton4.Location = New System.Drawing.Point(113, 268)
        Me.RadioButton4.Name = "RadioButton4"
        Me.RadioButton4.Size = New System.Drawing.Size(120, 17)
        Me.RadioButton4.TabIndex = 93
        Me.RadioButton4.TabStop = true
        Me.RadioButton4.Text = "Έγιναν αλλαγές"
        Me.RadioButton4.UseVisualStyleBackColor = true
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(113, 234)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(518, 31)
        Me.Label2.TabIndex = 92
        Me.Label2.Text = "Έχω κατασκευάσει την ηλεκτρολογική εγκατάσταση με βάση  σχετική μελέτη και τον σχε" &
    "διασμό της που επισυνάπτονται, σύμφωνα με τον Περί Ηλεκτρισμού Νόμο και Κανονισμούς. " &
    "κατά την κατασκευή:"
        '
        'Label1
        '
        Me.Label1.AutoSize = true
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline),System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(161,Byte))
        Me.Label1.Location = New System.Drawing.Point(8, 234)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(56, 13)
        Me.Label1.TabIndex = 91
        Me.Label1.Text = "Δήλωση:"
        '
        'Button8
        '
        Me.Button8.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button8.Location = New System.Drawing.Point(462, 17)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(161, 23)
        Me.Button8.TabIndex = 90
        Me.Button8.TabStop = false
        Me.Button8.Text = "Αποθήκευση - Φόρτωση"
        Me.Button8.UseVisualStyleBackColor = true
        '
        'Label65
        '
        Me.Label65.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Label65.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label65.Location = New System.Drawing.Point(14, 54)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New System.Drawing.Size(610, 2)
        Me.Label65.TabIndex = 88
        '
        'Label52
        '
        Me.Label52.AutoSize = true
        Me.Label52.Location = New System.Drawing.Point(411, 99)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(108, 13)
        Me.Label52.TabIndex = 52
        Me.Label52.Text = "Όρια ευθύνης (kVA)"
        '
        'Label32
        '
        Me.Label32.AutoSize = true
        Me.Label32.Location = New System.Drawing.Point(248, 151)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(27, 13)
        Me.Label32.TabIndex = 47
        Me.Label32.Text = "Τηλ."
        '
        'Label33
        '
        Me.Label33.AutoSize = true
        Me.Label33.Location = New System.Drawing.Point(11, 150)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(21, 13)
        Me.Label33.TabIndex = 46
        Me.Label33.Text = "T.K"
        '
        'Label21
        '
        Me.Label21.AutoSize = true
        Me.Label21.Location = New System.Drawing.Point(411, 72)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(105, 13)
        Me.Label21.TabIndex = 29
        Me.Label21.Text = "Αρ. Μητρώου ΗΜΥ"
        '
        'Label17
        '
        Me.Label17.AutoSize = true
        Me.Label17.Location = New System.Drawing.Point(11, 124)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(63, 13)
        Me.Label17.TabIndex = 35
        Me.Label17.Text = "Διεύθυνση"
        '
        'Label18
        '
        Me.Label18.AutoSize = true
        Me.Label18.Location = New System.Drawing.Point(11, 100)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(71, 13)
        Me.Label18.TabIndex = 33
        Me.Label18.Text = "Οργανισμός"
        '
        'Label22
        '
        Me.Label22.AutoSize = true
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161,Byte))
        Me.Label22.Location = New System.Drawing.Point(11, 73)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(89, 13)
        Me.Label22.TabIndex = 27
        Me.Label22.Text = "Ονοματεπώνυμο"
        '
        'TextBoxPVno
        '
        Me.TextBoxPVno.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxPVno.Location = New System.Drawing.Point(523, 200)
        Me.TextBoxPVno.Name = "TextBoxPVno"
        Me.TextBoxPVno.Size = New System.Drawing.Size(101, 22)
        Me.TextBoxPVno.TabIndex = 100
        '
        'TextBoxContrID
        '
        Me.TextBoxContrID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxContrID.Location = New System.Drawing.Point(523, 174)
        Me.TextBoxContrID.Name = "TextBoxContrID"
        Me.TextBoxContrID.Size = New System.Drawing.Size(101, 22)
        Me.TextBoxContrID.TabIndex = 98
        '
        'TextBoxCondructorEmail
        '
        Me.TextBoxCondructorEmail.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxCondructorEmail.Location = New System.Drawing.Point(116, 174)
        Me.TextBoxCondructorEmail.Name = "TextBoxCondructorEmail"
        Me.TextBoxCondructorEmail.Size = New System.Drawing.Size(281, 22)
        Me.TextBoxCondructorEmail.TabIndex = 20
        '
        'TextBoxContructorKVA
        '
        Me.TextBoxContructorKVA.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxContructorKVA.Location = New System.Drawing.Point(523, 96)
        Me.TextBoxContructorKVA.Name = "TextBoxContructorKVA"
        Me.TextBoxContructorKVA.Size = New System.Drawing.Size(101, 22)
        Me.TextBoxContructorKVA.TabIndex = 22
        '
        'TextBoxContructorTel
        '
        Me.TextBoxContructorTel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxContructorTel.Location = New System.Drawing.Point(281, 148)
        Me.TextBoxContructorTel.Name = "TextBoxContructorTel"
        Me.TextBoxContructorTel.Size = New System.Drawing.Size(116, 22)
        Me.TextBoxContructorTel.TabIndex = 19
        '
        'TextBoxContructorName
        '
        Me.TextBoxContructorName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxContructorName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161,Byte))
        Me.TextBoxContructorName.Location = New System.Drawing.Point(116, 70)
        Me.TextBoxContructorName.Name = "TextBoxContructorName"
        Me.TextBoxContructorName.Size = New System.Drawing.Size(281, 20)
        Me.TextBoxContructorName.TabIndex = 15
        '
        'TextBoxContructorPC
        '
        Me.TextBoxContructorPC.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxContructorPC.Location = New System.Drawing.Point(116, 148)
        Me.TextBoxContructorPC.Name = "TextBoxContructorPC"
        Me.TextBoxContructorPC.Size = New System.Drawing.Size(58, 22)
        Me.TextBoxContructorPC.TabIndex = 18
        '
        'TextBoxContructorAddress
        '
        Me.TextBoxContructorAddress.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxContructorAddress.Location = New System.Drawing.Point(116, 122)
        Me.TextBoxContructorAddress.Name = "TextBoxContructorAddress"
        Me.TextBoxContructorAddress.Size = New System.Drawing.Size(281, 22)
        Me.TextBoxContructorAddress.TabIndex = 17
        '
        'TextBoxContructorHMY
        '
        Me.TextBoxContructorHMY.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxContructorHMY.Location = New System.Drawing.Point(523, 70)
        Me.TextBoxContructorHMY.Name = "TextBoxContructorHMY"
        Me.TextBoxContructorHMY.Size = New System.Drawing.Size(101, 22)
        Me.TextBoxContructorHMY.TabIndex = 21
        '
        'TextBoxContructorOffice
        '
        Me.TextBoxContructorOffice.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxContructorOffice.Location = New System.Drawing.Point(116, 96)
        Me.TextBoxContructorOffice.Name = "TextBoxContructorOffice"
        Me.TextBoxContructorOffice.Size = New System.Drawing.Size(281, 22)
        Me.TextBoxContructorOffice.TabIndex = 16
        '
        'TabPage10
        '
        Me.TabPage10.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TabPage10.Controls.Add(Me.Label47)
        Me.TabPage10.Controls.Add(Me.Label46)
        Me.TabPage10.Controls.Add(Me.LabelIDPrefix)
        Me.TabPage10.Controls.Add(Me.CheckBox16Th)
        Me.TabPage10.Controls.Add(Me.Label68)
        Me.TabPage10.Controls.Add(Me.GroupBox3)
        Me.TabPage10.Controls.Add(Me.Label63)
        Me.TabPage10.Controls.Add(Me.Label61)
        Me.TabPage10.Controls.Add(Me.ComboBoxProjectDistrict)
        Me.TabPage10.Controls.Add(Me.Label48)
        Me.TabPage10.Controls.Add(Me.RadioButton3)
        Me.TabPage10.Controls.Add(Me.RadioButton2)
        Me.TabPage10.Controls.Add(Me.RadioButton1)
        Me.TabPage10.Controls.Add(Me.Label14)
        Me.TabPage10.Controls.Add(Me.Label35)
        Me.TabPage10.Controls.Add(Me.TextBoxFSxedio)
        Me.TabPage10.Controls.Add(Me.TextBoxTemaxio)
        Me.TabPage10.Controls.Add(Me.TextBoxProjectId)
        Me.TabPage10.Controls.Add(Me.TextBoxProjectPC)
        Me.TabPage10.Controls.Add(Me.TextBoxProjectAddress)
        Me.TabPage10.Location = New System.Drawing.Point(4, 25)
        Me.TabPage10.Name = "TabPage10"
        Me.TabPage10.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage10.Size = New System.Drawing.Size(875, 354)
        Me.TabPage10.TabIndex = 2
        Me.TabPage10.Text = "Στοιχεία Εγκατάστασης"
        '
        'Label47
        '
        Me.Label47.AutoSize = true
        Me.Label47.Location = New System.Drawing.Point(349, 310)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(52, 13)
        Me.Label47.TabIndex = 95
        Me.Label47.Text = "Φ/Σχέδιο"
        '
        'Label46
        '
        Me.Label46.AutoSize = true
        Me.Label46.Location = New System.Drawing.Point(126, 310)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(47, 13)
        Me.Label46.TabIndex = 93
        Me.Label46.Text = "Τεμάχιο"
        '
        'LabelIDPrefix
        '
        Me.LabelIDPrefix.AutoSize = true
        Me.LabelIDPrefix.Location = New System.Drawing.Point(515, 170)
        Me.LabelIDPrefix.Name = "LabelIDPrefix"
        Me.LabelIDPrefix.Size = New System.Drawing.Size(141, 13)
        Me.LabelIDPrefix.TabIndex = 91
        Me.LabelIDPrefix.Text = "* Πρέπει να αρχίζει με 450"
        '
        'CheckBox16Th
        '
        Me.CheckBox16Th.AutoSize = true
        Me.CheckBox16Th.Location = New System.Drawing.Point(230, 10)
        Me.CheckBox16Th.Name = "CheckBox16Th"
        Me.CheckBox16Th.Size = New System.Drawing.Size(146, 17)
        Me.CheckBox16Th.TabIndex = 0
        Me.CheckBox16Th.Text = "Έλεγχος με 16η Έκδοση"
        Me.CheckBox16Th.UseVisualStyleBackColor = true
        '
        'Label68
        '
        Me.Label68.AutoSize = true
        Me.Label68.Location = New System.Drawing.Point(126, 170)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(76, 13)
        Me.Label68.TabIndex = 90
        Me.Label68.Text = "Αρ. Αίτησης *"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.RadioButton_707_pv_netmetering)
        Me.GroupBox3.Controls.Add(Me.CheckBoxReTest)
        Me.GroupBox3.Controls.Add(Me.RadioButton_707_house)
        Me.GroupBox3.Controls.Add(Me.RadioButton_707_pv)
        Me.GroupBox3.Location = New System.Drawing.Point(230, 69)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(613, 93)
        Me.GroupBox3.TabIndex = 2
        Me.GroupBox3.TabStop = false
        Me.GroupBox3.Text = "ΑΙΤΗΣΗ ΓΙΑ ΕΛΕΓΧΟ"
        '
        'RadioButton_707_pv_netmetering
        '
        Me.RadioButton_707_pv_netmetering.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RadioButton_707_pv_netmetering.Location = New System.Drawing.Point(288, 19)
        Me.RadioButton_707_pv_netmetering.Name = "RadioButton_707_pv_netmetering"
        Me.RadioButton_707_pv_netmetering.Size = New System.Drawing.Size(130, 43)
        Me.RadioButton_707_pv_netmetering.TabIndex = 31
        Me.RadioButton_707_pv_netmetering.Text = "ΦΩΤΟΒΟΛΤΑΙΚΟΥ"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"(net metering)"
        Me.RadioButton_707_pv_netmetering.UseVisualStyleBackColor = true
        '
        'CheckBoxReTest
        '
        Me.CheckBoxReTest.AutoSize = true
        Me.CheckBoxReTest.Location = New System.Drawing.Point(19, 66)
        Me.CheckBoxReTest.Name = "CheckBoxReTest"
        Me.CheckBoxReTest.Size = New System.Drawing.Size(242, 17)
        Me.CheckBoxReTest.TabIndex = 30
        Me.CheckBoxReTest.Text = "Επανέλεγχος υφιστάμενης  εγκατάστασης"
        Me.CheckBoxReTest.UseVisualStyleBackColor = true
        '
        'RadioButton_707_house
        '
        Me.RadioButton_707_house.AutoSize = true
        Me.RadioButton_707_house.Checked = true
        Me.RadioButton_707_house.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RadioButton_707_house.Location = New System.Drawing.Point(22, 27)
        Me.RadioButton_707_house.Name = "RadioButton_707_house"
        Me.RadioButton_707_house.Size = New System.Drawing.Size(92, 17)
        Me.RadioButton_707_house.TabIndex = 28
        Me.RadioButton_707_house.TabStop = true
        Me.RadioButton_707_house.Text = "ΥΠΟΣΤΑΤΙΚOΥ"
        Me.RadioButton_707_house.UseVisualStyleBackColor = true
        '
        'RadioButton_707_pv
        '
        Me.RadioButton_707_pv.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RadioButton_707_pv.Location = New System.Drawing.Point(151, 19)
        Me.RadioButton_707_pv.Name = "RadioButton_707_pv"
        Me.RadioButton_707_pv.Size = New System.Drawing.Size(128, 41)
        Me.RadioButton_707_pv.TabIndex = 29
        Me.RadioButton_707_pv.Text = "ΦΩΤΟΒΟΛΤΑΙΚΟΥ"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"(net billing)"
        Me.RadioButton_707_pv.UseVisualStyleBackColor = true
        '
        'Label63
        '
        Me.Label63.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Label63.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label63.Location = New System.Drawing.Point(230, 243)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(284, 2)
        Me.Label63.TabIndex = 88
        '
        'Label61
        '
        Me.Label61.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Label61.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label61.Location = New System.Drawing.Point(230, 199)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(284, 2)
        Me.Label61.TabIndex = 87
        '
        'ComboBoxProjectDistrict
        '
        Me.ComboBoxProjectDistrict.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxProjectDistrict.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ComboBoxProjectDistrict.FormattingEnabled = true
        Me.ComboBoxProjectDistrict.Items.AddRange(New Object() {"Λευκωσίας - Κερύνειας - Μόρφου", "Λεμεσού", "Αμμοχώστου - Λάρνακας", "Πάφου"})
        Me.ComboBoxProjectDistrict.Location = New System.Drawing.Point(230, 37)
        Me.ComboBoxProjectDistrict.Name = "ComboBoxProjectDistrict"
        Me.ComboBoxProjectDistrict.Size = New System.Drawing.Size(283, 21)
        Me.ComboBoxProjectDistrict.TabIndex = 1
        '
        'Label48
        '
        Me.Label48.AutoSize = true
        Me.Label48.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161,Byte))
        Me.Label48.Location = New System.Drawing.Point(126, 40)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(65, 13)
        Me.Label48.TabIndex = 47
        Me.Label48.Text = "Περιφέρεια"
        '
        'RadioButton3
        '
        Me.RadioButton3.AutoSize = true
        Me.RadioButton3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RadioButton3.Location = New System.Drawing.Point(426, 214)
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton3.Size = New System.Drawing.Size(95, 17)
        Me.RadioButton3.TabIndex = 28
        Me.RadioButton3.Text = "Τροποποίηση"
        Me.RadioButton3.UseVisualStyleBackColor = true
        '
        'RadioButton2
        '
        Me.RadioButton2.AutoSize = true
        Me.RadioButton2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RadioButton2.Location = New System.Drawing.Point(311, 214)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(80, 17)
        Me.RadioButton2.TabIndex = 27
        Me.RadioButton2.Text = "Προσθήκη"
        Me.RadioButton2.UseVisualStyleBackColor = true
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = true
        Me.RadioButton1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RadioButton1.Location = New System.Drawing.Point(230, 214)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(44, 17)
        Me.RadioButton1.TabIndex = 26
        Me.RadioButton1.Text = "Νέα"
        Me.RadioButton1.UseVisualStyleBackColor = true
        '
        'Label14
        '
        Me.Label14.AutoSize = true
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161,Byte))
        Me.Label14.Location = New System.Drawing.Point(126, 258)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(60, 13)
        Me.Label14.TabIndex = 28
        Me.Label14.Text = "Διεύθυνση"
        '
        'Label35
        '
        Me.Label35.AutoSize = true
        Me.Label35.Location = New System.Drawing.Point(126, 284)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(21, 13)
        Me.Label35.TabIndex = 46
        Me.Label35.Text = "T.K"
        '
        'TextBoxFSxedio
        '
        Me.TextBoxFSxedio.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxFSxedio.Location = New System.Drawing.Point(411, 308)
        Me.TextBoxFSxedio.Name = "TextBoxFSxedio"
        Me.TextBoxFSxedio.Size = New System.Drawing.Size(103, 22)
        Me.TextBoxFSxedio.TabIndex = 94
        '
        'TextBoxTemaxio
        '
        Me.TextBoxTemaxio.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxTemaxio.Location = New System.Drawing.Point(230, 308)
        Me.TextBoxTemaxio.Name = "TextBoxTemaxio"
        Me.TextBoxTemaxio.Size = New System.Drawing.Size(58, 22)
        Me.TextBoxTemaxio.TabIndex = 92
        '
        'TextBoxProjectId
        '
        Me.TextBoxProjectId.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxProjectId.Location = New System.Drawing.Point(230, 168)
        Me.TextBoxProjectId.Name = "TextBoxProjectId"
        Me.TextBoxProjectId.Size = New System.Drawing.Size(279, 22)
        Me.TextBoxProjectId.TabIndex = 3
        '
        'TextBoxProjectPC
        '
        Me.TextBoxProjectPC.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxProjectPC.Location = New System.Drawing.Point(230, 282)
        Me.TextBoxProjectPC.Name = "TextBoxProjectPC"
        Me.TextBoxProjectPC.Size = New System.Drawing.Size(58, 22)
        Me.TextBoxProjectPC.TabIndex = 30
        '
        'TextBoxProjectAddress
        '
        Me.TextBoxProjectAddress.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxProjectAddress.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161,Byte))
        Me.TextBoxProjectAddress.Location = New System.Drawing.Point(230, 256)
        Me.TextBoxProjectAddress.Name = "TextBoxProjectAddress"
        Me.TextBoxProjectAddress.Size = New System.Drawing.Size(284, 20)
        Me.TextBoxProjectAddress.TabIndex = 29
        '
        'TabPage11
        '
        Me.TabPage11.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TabPage11.Controls.Add(Me.ComboBoxTown)
        Me.TabPage11.Controls.Add(Me.Label4)
        Me.TabPage11.Controls.Add(Me.Label88)
        Me.TabPage11.Controls.Add(Me.Button9)
        Me.TabPage11.Controls.Add(Me.Label36)
        Me.TabPage11.Controls.Add(Me.Label37)
        Me.TabPage11.Controls.Add(Me.Label10)
        Me.TabPage11.Controls.Add(Me.Label13)
        Me.TabPage11.Controls.Add(Me.TextBoxClientTel)
        Me.TabPage11.Controls.Add(Me.TextBoxClientName)
        Me.TabPage11.Controls.Add(Me.TextBoxClientPC)
        Me.TabPage11.Controls.Add(Me.TextBoxClientAddress)
        Me.TabPage11.Location = New System.Drawing.Point(4, 27)
        Me.TabPage11.Name = "TabPage11"
        Me.TabPage11.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage11.Size = New System.Drawing.Size(875, 352)
        Me.TabPage11.TabIndex = 3
        Me.TabPage11.Text = "Στοιχεία Πελάτη"
        '
        'ComboBoxTown
        '
        Me.ComboBoxTown.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ComboBoxTown.FormattingEnabled = true
        Me.ComboBoxTown.Items.AddRange(New Object() {"Λευκωσία", "Λεμεσός", "Πάφος", "Λάρνακα", "Αμμόχωστος "})
        Me.ComboBoxTown.Location = New System.Drawing.Point(226, 159)
        Me.ComboBoxTown.Name = "ComboBoxTown"
        Me.ComboBoxTown.Size = New System.Drawing.Size(130, 21)
        Me.ComboBoxTown.TabIndex = 93
        '
        'Label4
        '
        Me.Label4.AutoSize = true
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161,Byte))
        Me.Label4.Location = New System.Drawing.Point(131, 162)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(31, 13)
        Me.Label4.TabIndex = 92
        Me.Label4.Text = "Πόλη"
        '
        'Label88
        '
        Me.Label88.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Label88.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label88.Location = New System.Drawing.Point(14, 54)
        Me.Label88.Name = "Label88"
        Me.Label88.Size = New System.Drawing.Size(610, 2)
        Me.Label88.TabIndex = 91
        '
        'Button9
        '
        Me.Button9.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button9.Location = New System.Drawing.Point(469, 17)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(154, 23)
        Me.Button9.TabIndex = 90
        Me.Button9.TabStop = false
        Me.Button9.Text = "Αποθήκευση - Φόρτωση"
        Me.Button9.UseVisualStyleBackColor = true
        '
        'Label36
        '
        Me.Label36.AutoSize = true
        Me.Label36.Location = New System.Drawing.Point(372, 134)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(27, 13)
        Me.Label36.TabIndex = 47
        Me.Label36.Text = "Τηλ."
        '
        'Label37
        '
        Me.Label37.AutoSize = true
        Me.Label37.Location = New System.Drawing.Point(131, 133)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(21, 13)
        Me.Label37.TabIndex = 46
        Me.Label37.Text = "T.K"
        '
        'Label10
        '
        Me.Label10.AutoSize = true
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161,Byte))
        Me.Label10.Location = New System.Drawing.Point(131, 82)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(89, 13)
        Me.Label10.TabIndex = 26
        Me.Label10.Text = "Ονοματεπώνυμο"
        '
        'Label13
        '
        Me.Label13.AutoSize = true
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161,Byte))
        Me.Label13.Location = New System.Drawing.Point(131, 107)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(60, 13)
        Me.Label13.TabIndex = 28
        Me.Label13.Text = "Διεύθυνση"
        '
        'TextBoxClientTel
        '
        Me.TextBoxClientTel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxClientTel.Location = New System.Drawing.Point(405, 131)
        Me.TextBoxClientTel.Name = "TextBoxClientTel"
        Me.TextBoxClientTel.Size = New System.Drawing.Size(105, 22)
        Me.TextBoxClientTel.TabIndex = 34
        '
        'TextBoxClientName
        '
        Me.TextBoxClientName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxClientName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161,Byte))
        Me.TextBoxClientName.Location = New System.Drawing.Point(226, 79)
        Me.TextBoxClientName.Name = "TextBoxClientName"
        Me.TextBoxClientName.Size = New System.Drawing.Size(283, 20)
        Me.TextBoxClientName.TabIndex = 31
        '
        'TextBoxClientPC
        '
        Me.TextBoxClientPC.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxClientPC.Location = New System.Drawing.Point(226, 131)
        Me.TextBoxClientPC.Name = "TextBoxClientPC"
        Me.TextBoxClientPC.Size = New System.Drawing.Size(58, 22)
        Me.TextBoxClientPC.TabIndex = 33
        '
        'TextBoxClientAddress
        '
        Me.TextBoxClientAddress.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxClientAddress.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161,Byte))
        Me.TextBoxClientAddress.Location = New System.Drawing.Point(226, 105)
        Me.TextBoxClientAddress.Name = "TextBoxClientAddress"
        Me.TextBoxClientAddress.Size = New System.Drawing.Size(284, 20)
        Me.TextBoxClientAddress.TabIndex = 32
        '
        'TabPageEICR
        '
        Me.TabPageEICR.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TabPageEICR.Controls.Add(Me.TabControl1)
        Me.TabPageEICR.Location = New System.Drawing.Point(4, 27)
        Me.TabPageEICR.Name = "TabPageEICR"
        Me.TabPageEICR.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageEICR.Size = New System.Drawing.Size(875, 352)
        Me.TabPageEICR.TabIndex = 4
        Me.TabPageEICR.Text = "Στοιχεία Περιοδικού Ελέγχου"
        Me.TabPageEICR.UseVisualStyleBackColor = true
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.Controls.Add(Me.TabPage6)
        Me.TabControl1.Location = New System.Drawing.Point(6, 6)
        Me.TabControl1.Multiline = true
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(760, 344)
        Me.TabControl1.TabIndex = 101
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.TextBoxEICR_Skopos)
        Me.TabPage3.Controls.Add(Me.Label9)
        Me.TabPage3.Location = New System.Drawing.Point(4, 40)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(752, 300)
        Me.TabPage3.TabIndex = 1
        Me.TabPage3.Text = "Β. ΣΚΟΠΟΣ ΤΗΣ ΕΚΘΕΣΗΣ"
        Me.TabPage3.UseVisualStyleBackColor = true
        '
        'TextBoxEICR_Skopos
        '
        Me.TextBoxEICR_Skopos.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxEICR_Skopos.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161,Byte))
        Me.TextBoxEICR_Skopos.Location = New System.Drawing.Point(6, 52)
        Me.TextBoxEICR_Skopos.Multiline = true
        Me.TextBoxEICR_Skopos.Name = "TextBoxEICR_Skopos"
        Me.TextBoxEICR_Skopos.Size = New System.Drawing.Size(740, 67)
        Me.TextBoxEICR_Skopos.TabIndex = 105
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161,Byte))
        Me.Label9.Location = New System.Drawing.Point(6, 32)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(727, 17)
        Me.Label9.TabIndex = 104
        Me.Label9.Text = "Σκοπός για τον οποίο απαιτείται η παρούσα έκθεση:"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.TextBoxEx_G_Hystory_from)
        Me.TabPage2.Controls.Add(Me.Label27)
        Me.TabPage2.Controls.Add(Me.Label25)
        Me.TabPage2.Controls.Add(Me.GroupBox1)
        Me.TabPage2.Controls.Add(Me.Label23)
        Me.TabPage2.Controls.Add(Me.Label16)
        Me.TabPage2.Controls.Add(Me.Label15)
        Me.TabPage2.Controls.Add(Me.Label11)
        Me.TabPage2.Controls.Add(Me.GroupBox2)
        Me.TabPage2.Controls.Add(Me.TextBoxEx_G_Age)
        Me.TabPage2.Controls.Add(Me.TextBoxEICR_G_any_hystory)
        Me.TabPage2.Controls.Add(Me.TextBoxEICR_G_date_before)
        Me.TabPage2.Controls.Add(Me.TextBoxEICR_G_Address)
        Me.TabPage2.Controls.Add(Me.TextBoxEICR_G_Owner)
        Me.TabPage2.Location = New System.Drawing.Point(4, 64)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(752, 276)
        Me.TabPage2.TabIndex = 0
        Me.TabPage2.Text = "Γ. ΛΕΠΤΟΜΕΡΕΙΕΣ ΕΓΚΑΤΑΣΤΑΣΗΣ"
        Me.TabPage2.UseVisualStyleBackColor = true
        '
        'TextBoxEx_G_Hystory_from
        '
        Me.TextBoxEx_G_Hystory_from.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxEx_G_Hystory_from.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161,Byte))
        Me.TextBoxEx_G_Hystory_from.Location = New System.Drawing.Point(224, 187)
        Me.TextBoxEx_G_Hystory_from.Name = "TextBoxEx_G_Hystory_from"
        Me.TextBoxEx_G_Hystory_from.Size = New System.Drawing.Size(131, 20)
        Me.TextBoxEx_G_Hystory_from.TabIndex = 35
        '
        'Label27
        '
        Me.Label27.AutoSize = true
        Me.Label27.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161,Byte))
        Me.Label27.Location = New System.Drawing.Point(6, 187)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(158, 13)
        Me.Label27.TabIndex = 45
        Me.Label27.Text = "Κατοχή αρχειακού υλικού από:"
        '
        'Label25
        '
        Me.Label25.AutoSize = true
        Me.Label25.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161,Byte))
        Me.Label25.Location = New System.Drawing.Point(397, 112)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(277, 13)
        Me.Label25.TabIndex = 39
        Me.Label25.Text = "Υπολογιζόμενη ηλικία ηλεκτρικής εγκατάστασης (έτη)"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.TextBoxEx_G_OtherDescription)
        Me.GroupBox1.Controls.Add(Me.Label24)
        Me.GroupBox1.Controls.Add(Me.RadioButton_G_Other)
        Me.GroupBox1.Controls.Add(Me.RadioButton_G_Industrial)
        Me.GroupBox1.Controls.Add(Me.RadioButton_G_Commercial)
        Me.GroupBox1.Controls.Add(Me.RadioButton_G_Domestic)
        Me.GroupBox1.Location = New System.Drawing.Point(394, 6)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(352, 87)
        Me.GroupBox1.TabIndex = 37
        Me.GroupBox1.TabStop = false
        Me.GroupBox1.Text = "Περιγραφή Υποστατικού:"
        '
        'TextBoxEx_G_OtherDescription
        '
        Me.TextBoxEx_G_OtherDescription.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxEx_G_OtherDescription.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161,Byte))
        Me.TextBoxEx_G_OtherDescription.Location = New System.Drawing.Point(6, 61)
        Me.TextBoxEx_G_OtherDescription.Name = "TextBoxEx_G_OtherDescription"
        Me.TextBoxEx_G_OtherDescription.Size = New System.Drawing.Size(340, 20)
        Me.TextBoxEx_G_OtherDescription.TabIndex = 30
        '
        'Label24
        '
        Me.Label24.AutoSize = true
        Me.Label24.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161,Byte))
        Me.Label24.Location = New System.Drawing.Point(8, 44)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(105, 13)
        Me.Label24.TabIndex = 31
        Me.Label24.Text = "Άλλο (περιγράψετε)"
        '
        'RadioButton_G_Other
        '
        Me.RadioButton_G_Other.AutoSize = true
        Me.RadioButton_G_Other.Location = New System.Drawing.Point(298, 20)
        Me.RadioButton_G_Other.Name = "RadioButton_G_Other"
        Me.RadioButton_G_Other.Size = New System.Drawing.Size(49, 17)
        Me.RadioButton_G_Other.TabIndex = 3
        Me.RadioButton_G_Other.TabStop = true
        Me.RadioButton_G_Other.Text = "Άλλο"
        Me.RadioButton_G_Other.UseVisualStyleBackColor = true
        '
        'RadioButton_G_Industrial
        '
        Me.RadioButton_G_Industrial.AutoSize = true
        Me.RadioButton_G_Industrial.Location = New System.Drawing.Point(185, 19)
        Me.RadioButton_G_Industrial.Name = "RadioButton_G_Industrial"
        Me.RadioButton_G_Industrial.Size = New System.Drawing.Size(91, 17)
        Me.RadioButton_G_Industrial.TabIndex = 2
        Me.RadioButton_G_Industrial.TabStop = true
        Me.RadioButton_G_Industrial.Text = "Βιομηχανικό"
        Me.RadioButton_G_Industrial.UseVisualStyleBackColor = true
        '
        'RadioButton_G_Commercial
        '
        Me.RadioButton_G_Commercial.AutoSize = true
        Me.RadioButton_G_Commercial.Location = New System.Drawing.Point(93, 20)
        Me.RadioButton_G_Commercial.Name = "RadioButton_G_Commercial"
        Me.RadioButton_G_Commercial.Size = New System.Drawing.Size(75, 17)
        Me.RadioButton_G_Commercial.TabIndex = 1
        Me.RadioButton_G_Commercial.TabStop = true
        Me.RadioButton_G_Commercial.Text = "Εμπορικό"
        Me.RadioButton_G_Commercial.UseVisualStyleBackColor = true
        '
        'RadioButton_G_Domestic
        '
        Me.RadioButton_G_Domestic.AutoSize = true
        Me.RadioButton_G_Domestic.Location = New System.Drawing.Point(11, 20)
        Me.RadioButton_G_Domestic.Name = "RadioButton_G_Domestic"
        Me.RadioButton_G_Domestic.Size = New System.Drawing.Size(66, 17)
        Me.RadioButton_G_Domestic.TabIndex = 0
        Me.RadioButton_G_Domestic.TabStop = true
        Me.RadioButton_G_Domestic.Text = "Οικιακό"
        Me.RadioButton_G_Domestic.UseVisualStyleBackColor = true
        '
        'Label23
        '
        Me.Label23.AutoSize = true
        Me.Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161,Byte))
        Me.Label23.Location = New System.Drawing.Point(5, 151)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(217, 13)
        Me.Label23.TabIndex = 35
        Me.Label23.Text = "Διαθέσιμο αρχειακό υλικό εγκατάστασης:"
        '
        'Label16
        '
        Me.Label16.AutoSize = true
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161,Byte))
        Me.Label16.Location = New System.Drawing.Point(5, 112)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(213, 13)
        Me.Label16.TabIndex = 33
        Me.Label16.Text = "Ημερομηνία προηγούμενης επιθεώρησης:"
        '
        'Label15
        '
        Me.Label15.AutoSize = true
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161,Byte))
        Me.Label15.Location = New System.Drawing.Point(5, 34)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(63, 13)
        Me.Label15.TabIndex = 31
        Me.Label15.Text = "Διεύθυνση:"
        '
        'Label11
        '
        Me.Label11.AutoSize = true
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161,Byte))
        Me.Label11.Location = New System.Drawing.Point(5, 8)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(53, 13)
        Me.Label11.TabIndex = 29
        Me.Label11.Text = "Κάτοχος:"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.TextBoxEx_G_AlternationsYears)
        Me.GroupBox2.Controls.Add(Me.CheckBox_G_Alternations)
        Me.GroupBox2.Controls.Add(Me.Label26)
        Me.GroupBox2.Location = New System.Drawing.Point(394, 143)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(352, 59)
        Me.GroupBox2.TabIndex = 43
        Me.GroupBox2.TabStop = false
        Me.GroupBox2.Text = "Υπάρχουν τεκμήρια τροποποιήσεων ή προσθηκών;"
        '
        'TextBoxEx_G_AlternationsYears
        '
        Me.TextBoxEx_G_AlternationsYears.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxEx_G_AlternationsYears.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161,Byte))
        Me.TextBoxEx_G_AlternationsYears.Location = New System.Drawing.Point(285, 24)
        Me.TextBoxEx_G_AlternationsYears.Name = "TextBoxEx_G_AlternationsYears"
        Me.TextBoxEx_G_AlternationsYears.Size = New System.Drawing.Size(61, 20)
        Me.TextBoxEx_G_AlternationsYears.TabIndex = 41
        '
        'CheckBox_G_Alternations
        '
        Me.CheckBox_G_Alternations.AutoSize = true
        Me.CheckBox_G_Alternations.Location = New System.Drawing.Point(11, 25)
        Me.CheckBox_G_Alternations.Name = "CheckBox_G_Alternations"
        Me.CheckBox_G_Alternations.Size = New System.Drawing.Size(44, 17)
        Me.CheckBox_G_Alternations.TabIndex = 40
        Me.CheckBox_G_Alternations.Text = "NAI"
        Me.CheckBox_G_Alternations.UseVisualStyleBackColor = true
        '
        'Label26
        '
        Me.Label26.AutoSize = true
        Me.Label26.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161,Byte))
        Me.Label26.Location = New System.Drawing.Point(105, 26)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(177, 13)
        Me.Label26.TabIndex = 42
        Me.Label26.Text = "Αν ΝΑΙ, υπολογιζόμενη ηλικία (έτη)"
        '
        'TextBoxEx_G_Age
        '
        Me.TextBoxEx_G_Age.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxEx_G_Age.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161,Byte))
        Me.TextBoxEx_G_Age.Location = New System.Drawing.Point(677, 109)
        Me.TextBoxEx_G_Age.Name = "TextBoxEx_G_Age"
        Me.TextBoxEx_G_Age.Size = New System.Drawing.Size(61, 20)
        Me.TextBoxEx_G_Age.TabIndex = 38
        '
        'TextBoxEICR_G_any_hystory
        '
        Me.TextBoxEICR_G_any_hystory.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxEICR_G_any_hystory.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161,Byte))
        Me.TextBoxEICR_G_any_hystory.Location = New System.Drawing.Point(224, 149)
        Me.TextBoxEICR_G_any_hystory.Name = "TextBoxEICR_G_any_hystory"
        Me.TextBoxEICR_G_any_hystory.Size = New System.Drawing.Size(131, 20)
        Me.TextBoxEICR_G_any_hystory.TabIndex = 34
        '
        'TextBoxEICR_G_date_before
        '
        Me.TextBoxEICR_G_date_before.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxEICR_G_date_before.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161,Byte))
        Me.TextBoxEICR_G_date_before.Location = New System.Drawing.Point(224, 110)
        Me.TextBoxEICR_G_date_before.Name = "TextBoxEICR_G_date_before"
        Me.TextBoxEICR_G_date_before.Size = New System.Drawing.Size(131, 20)
        Me.TextBoxEICR_G_date_before.TabIndex = 32
        '
        'TextBoxEICR_G_Address
        '
        Me.TextBoxEICR_G_Address.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxEICR_G_Address.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161,Byte))
        Me.TextBoxEICR_G_Address.Location = New System.Drawing.Point(74, 32)
        Me.TextBoxEICR_G_Address.Multiline = true
        Me.TextBoxEICR_G_Address.Name = "TextBoxEICR_G_Address"
        Me.TextBoxEICR_G_Address.Size = New System.Drawing.Size(281, 61)
        Me.TextBoxEICR_G_Address.TabIndex = 30
        '
        'TextBoxEICR_G_Owner
        '
        Me.TextBoxEICR_G_Owner.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxEICR_G_Owner.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161,Byte))
        Me.TextBoxEICR_G_Owner.Location = New System.Drawing.Point(74, 6)
        Me.TextBoxEICR_G_Owner.Name = "TextBoxEICR_G_Owner"
        Me.TextBoxEICR_G_Owner.Size = New System.Drawing.Size(281, 20)
        Me.TextBoxEICR_G_Owner.TabIndex = 28
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.TextBoxEICR_D2)
        Me.TabPage4.Controls.Add(Me.Label29)
        Me.TabPage4.Controls.Add(Me.Label28)
        Me.TabPage4.Controls.Add(Me.TextBoxEICR_D1)
        Me.TabPage4.Location = New System.Drawing.Point(4, 64)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(752, 276)
        Me.TabPage4.TabIndex = 2
        Me.TabPage4.Text = "Δ. ΜΕΡΟΣ ΤΗΣ ΕΓΚΑΤΑΣΤΑΣΗΣ ΠΟΥ ΚΑΛΥΠΤΕΙ Η ΕΚΘΕΣΗ ΚΑΙ ΠΕΡΙΟΡΙΣΜΟΙ"
        Me.TabPage4.UseVisualStyleBackColor = true
        '
        'TextBoxEICR_D2
        '
        Me.TextBoxEICR_D2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxEICR_D2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161,Byte))
        Me.TextBoxEICR_D2.Location = New System.Drawing.Point(9, 132)
        Me.TextBoxEICR_D2.Multiline = true
        Me.TextBoxEICR_D2.Name = "TextBoxEICR_D2"
        Me.TextBoxEICR_D2.Size = New System.Drawing.Size(737, 101)
        Me.TextBoxEICR_D2.TabIndex = 34
        '
        'Label29
        '
        Me.Label29.AutoSize = true
        Me.Label29.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161,Byte))
        Me.Label29.Location = New System.Drawing.Point(6, 116)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(383, 13)
        Me.Label29.TabIndex = 35
        Me.Label29.Text = "Συμφωνηθέντες περιορισμοί της επιθεώρησης και ελέγχου, εάν υπάρχουν:"
        '
        'Label28
        '
        Me.Label28.AutoSize = true
        Me.Label28.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161,Byte))
        Me.Label28.Location = New System.Drawing.Point(6, 16)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(363, 13)
        Me.Label28.TabIndex = 33
        Me.Label28.Text = "Μέρος της ηλεκτρικής εγκατάστασης που καλύπτει η παρούσα έκθεση:"
        '
        'TextBoxEICR_D1
        '
        Me.TextBoxEICR_D1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxEICR_D1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161,Byte))
        Me.TextBoxEICR_D1.Location = New System.Drawing.Point(9, 32)
        Me.TextBoxEICR_D1.Multiline = true
        Me.TextBoxEICR_D1.Name = "TextBoxEICR_D1"
        Me.TextBoxEICR_D1.Size = New System.Drawing.Size(737, 61)
        Me.TextBoxEICR_D1.TabIndex = 32
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.Label8)
        Me.TabPage5.Controls.Add(Me.CheckBoxEICR_Z)
        Me.TabPage5.Controls.Add(Me.Label5)
        Me.TabPage5.Controls.Add(Me.RadioButtonEICR_Sut)
        Me.TabPage5.Controls.Add(Me.Label6)
        Me.TabPage5.Controls.Add(Me.RadioButtonEICR_NonSat)
        Me.TabPage5.Controls.Add(Me.TextBoxEICR_Z)
        Me.TabPage5.Location = New System.Drawing.Point(4, 64)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage5.Size = New System.Drawing.Size(752, 276)
        Me.TabPage5.TabIndex = 3
        Me.TabPage5.Text = "Ζ. ΠΕΡΙΛΗΨΗ ΓΙΑ ΤΗΝ ΚΑΤΑΣΤΑΣΗ ΤΗΣ ΕΓΚΑΤΑΣΤΑΣΗΣ"
        Me.TabPage5.UseVisualStyleBackColor = true
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(0, 174)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(746, 22)
        Me.Label8.TabIndex = 104
        Me.Label8.Text = "* ΜΗ ΙΚΑΝΟΠΟΙΗΤΙΚΗ αξιολόγηση υποδηλοί ότι έχει εντοπιστεί κίνδυνος (Κωδικός Κ1) ή/και πιθανότητα κινδύνου (Κωδικός Κ2)"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'CheckBoxEICR_Z
        '
        Me.CheckBoxEICR_Z.AutoSize = true
        Me.CheckBoxEICR_Z.Location = New System.Drawing.Point(6, 6)
        Me.CheckBoxEICR_Z.Name = "CheckBoxEICR_Z"
        Me.CheckBoxEICR_Z.Size = New System.Drawing.Size(127, 17)
        Me.CheckBoxEICR_Z.TabIndex = 99
        Me.CheckBoxEICR_Z.Text = "Να συμπληρωθούν"
        Me.CheckBoxEICR_Z.UseVisualStyleBackColor = true
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(0, 96)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(746, 23)
        Me.Label5.TabIndex = 99
        Me.Label5.Text = "Η Συνολική αξιολόγηση της εγκατάστασης σχετικά με την καταλληλότητα για συνέχιση" &
    " της χρήσης της κρίνεται"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RadioButtonEICR_Sut
        '
        Me.RadioButtonEICR_Sut.AutoSize = true
        Me.RadioButtonEICR_Sut.Checked = true
        Me.RadioButtonEICR_Sut.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161,Byte))
        Me.RadioButtonEICR_Sut.Location = New System.Drawing.Point(215, 138)
        Me.RadioButtonEICR_Sut.Name = "RadioButtonEICR_Sut"
        Me.RadioButtonEICR_Sut.Size = New System.Drawing.Size(111, 17)
        Me.RadioButtonEICR_Sut.TabIndex = 101
        Me.RadioButtonEICR_Sut.TabStop = true
        Me.RadioButtonEICR_Sut.Text = "ΙΚΑΝΟΠΟΙΗΤΙΚΗ"
        Me.RadioButtonEICR_Sut.UseVisualStyleBackColor = true
        '
        'Label6
        '
        Me.Label6.AutoSize = true
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161,Byte))
        Me.Label6.Location = New System.Drawing.Point(6, 33)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(339, 13)
        Me.Label6.TabIndex = 102
        Me.Label6.Text = "Γενική κατάσταση της εγκατάστασης όσον αφορά την ασφάλεια"
        '
        'RadioButtonEICR_NonSat
        '
        Me.RadioButtonEICR_NonSat.AutoSize = true
        Me.RadioButtonEICR_NonSat.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161,Byte))
        Me.RadioButtonEICR_NonSat.Location = New System.Drawing.Point(361, 138)
        Me.RadioButtonEICR_NonSat.Name = "RadioButtonEICR_NonSat"
        Me.RadioButtonEICR_NonSat.Size = New System.Drawing.Size(141, 17)
        Me.RadioButtonEICR_NonSat.TabIndex = 102
        Me.RadioButtonEICR_NonSat.Text = "ΜΗ ΙΚΑΝΟΠΟΙΗΤΙΚΗ *"
        Me.RadioButtonEICR_NonSat.UseVisualStyleBackColor = true
        '
        'TextBoxEICR_Z
        '
        Me.TextBoxEICR_Z.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxEICR_Z.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161,Byte))
        Me.TextBoxEICR_Z.Location = New System.Drawing.Point(6, 49)
        Me.TextBoxEICR_Z.Multiline = true
        Me.TextBoxEICR_Z.Name = "TextBoxEICR_Z"
        Me.TextBoxEICR_Z.Size = New System.Drawing.Size(740, 44)
        Me.TextBoxEICR_Z.TabIndex = 100
        '
        'TabPage6
        '
        Me.TabPage6.Controls.Add(Me.Label34)
        Me.TabPage6.Controls.Add(Me.DataGridViewObservations)
        Me.TabPage6.Controls.Add(Me.CheckBoxEICR_Observations)
        Me.TabPage6.Location = New System.Drawing.Point(4, 64)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage6.Size = New System.Drawing.Size(752, 276)
        Me.TabPage6.TabIndex = 4
        Me.TabPage6.Text = "ΠΑΡΑΤΗΡΗΣΕΙΣ ΚΑΙ ΣΥΣΤΑΣΕΙΣ ΓΙΑ ΔΡΑΣΗ"
        Me.TabPage6.UseVisualStyleBackColor = true
        '
        'Label34
        '
        Me.Label34.Location = New System.Drawing.Point(6, 263)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(740, 32)
        Me.Label34.TabIndex = 102
        Me.Label34.Text = "Κ1 : Παρουσία Κινδύνου - Απαιτείται άμεση ενέργεια, Κ2 : Πιθανότητα Κινδύνου - Απ"& _ 
    "αιτείται επείγουσα ενέργεια, Κ3 : Συστήνεται βελτίωση,"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"ΠΔ : Απαιτείται περαιτέρω "& _ 
    "διερεύνηση χωρίς καθυστέρηση"
        '
        'DataGridViewObservations
        '
        Me.DataGridViewObservations.AllowUserToAddRows = false
        Me.DataGridViewObservations.AllowUserToDeleteRows = false
        Me.DataGridViewObservations.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridViewObservations.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1, Me.EICR_OBS_NUMBER, Me.EICR_OBS_COMMENTS, Me.EICR_CODE})
        Me.DataGridViewObservations.Location = New System.Drawing.Point(6, 28)
        Me.DataGridViewObservations.Name = "DataGridViewObservations"
        Me.DataGridViewObservations.Size = New System.Drawing.Size(740, 231)
        Me.DataGridViewObservations.TabIndex = 101
        '
        'Column1
        '
        Me.Column1.HeaderText = "Column1"
        Me.Column1.Name = "Column1"
        Me.Column1.Visible = false
        '
        'EICR_OBS_NUMBER
        '
        Me.EICR_OBS_NUMBER.HeaderText = "ΑΡ."
        Me.EICR_OBS_NUMBER.Name = "EICR_OBS_NUMBER"
        Me.EICR_OBS_NUMBER.ReadOnly = true
        Me.EICR_OBS_NUMBER.Width = 50
        '
        'EICR_OBS_COMMENTS
        '
        Me.EICR_OBS_COMMENTS.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.EICR_OBS_COMMENTS.HeaderText = "ΠΑΡΑΤΗΡΗΣΕΙΣ ΚΑΙ ΣΥΣΤΑΣΕΙΣ ΓΙΑ ΔΡΑΣΗ"
        Me.EICR_OBS_COMMENTS.Name = "EICR_OBS_COMMENTS"
        '
        'EICR_CODE
        '
        Me.EICR_CODE.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.ComboBox
        Me.EICR_CODE.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.EICR_CODE.HeaderText = "ΚΩΔΙΚΑΣ"
        Me.EICR_CODE.Items.AddRange(New Object() {" ", "Κ1", "Κ2", "Κ3", "ΠΔ"})
        Me.EICR_CODE.Name = "EICR_CODE"
        Me.EICR_CODE.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.EICR_CODE.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'CheckBoxEICR_Observations
        '
        Me.CheckBoxEICR_Observations.AutoSize = true
        Me.CheckBoxEICR_Observations.Location = New System.Drawing.Point(6, 6)
        Me.CheckBoxEICR_Observations.Name = "CheckBoxEICR_Observations"
        Me.CheckBoxEICR_Observations.Size = New System.Drawing.Size(127, 17)
        Me.CheckBoxEICR_Observations.TabIndex = 100
        Me.CheckBoxEICR_Observations.Text = "Να συμπληρωθούν"
        Me.CheckBoxEICR_Observations.UseVisualStyleBackColor = true
        '
        'TabPageSubmition
        '
        Me.TabPageSubmition.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TabPageSubmition.Controls.Add(Me.TabControlSubmition)
        Me.TabPageSubmition.Location = New System.Drawing.Point(4, 27)
        Me.TabPageSubmition.Name = "TabPageSubmition"
        Me.TabPageSubmition.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageSubmition.Size = New System.Drawing.Size(875, 352)
        Me.TabPageSubmition.TabIndex = 5
        Me.TabPageSubmition.Text = "Στοιχεία Εντύπων Υποβολής"
        Me.TabPageSubmition.UseVisualStyleBackColor = true
        '
        'TabControlSubmition
        '
        Me.TabControlSubmition.Controls.Add(Me.TabPage1)
        Me.TabControlSubmition.Controls.Add(Me.TabPageSubmitBuilding)
        Me.TabControlSubmition.Controls.Add(Me.TabPageSubmitPV)
        Me.TabControlSubmition.Controls.Add(Me.TabPageSubmitPV_netmetring)
        Me.TabControlSubmition.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlSubmition.Location = New System.Drawing.Point(3, 3)
        Me.TabControlSubmition.Name = "TabControlSubmition"
        Me.TabControlSubmition.SelectedIndex = 0
        Me.TabControlSubmition.Size = New System.Drawing.Size(867, 344)
        Me.TabControlSubmition.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.Button1)
        Me.TabPage1.Controls.Add(Me.GroupBox6)
        Me.TabPage1.Controls.Add(Me.Label41)
        Me.TabPage1.Controls.Add(Me.TextBox707_notes)
        Me.TabPage1.Controls.Add(Me.GroupBox5)
        Me.TabPage1.Controls.Add(Me.GroupBox4)
        Me.TabPage1.Controls.Add(Me.Label40)
        Me.TabPage1.Controls.Add(Me.TextBox707_email)
        Me.TabPage1.Controls.Add(Me.Label39)
        Me.TabPage1.Controls.Add(Me.TextBox707_tel)
        Me.TabPage1.Controls.Add(Me.Label38)
        Me.TabPage1.Controls.Add(Me.TextBox707_Idioktitis)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(859, 318)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Ε-ΔΔ-707 (v.0.1)"
        Me.TabPage1.UseVisualStyleBackColor = true
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(518, 112)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(82, 49)
        Me.Button1.TabIndex = 44
        Me.Button1.Text = "Από πελάτη"
        Me.Button1.UseVisualStyleBackColor = true
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.RadioButton_707_sign_meletitis)
        Me.GroupBox6.Controls.Add(Me.RadioButton_707_sign_hlektrologos)
        Me.GroupBox6.Location = New System.Drawing.Point(475, 25)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(272, 65)
        Me.GroupBox6.TabIndex = 43
        Me.GroupBox6.TabStop = false
        Me.GroupBox6.Text = "ΥΠΟΓΡΑΦΗ ΑΠΟ"
        '
        'RadioButton_707_sign_meletitis
        '
        Me.RadioButton_707_sign_meletitis.AutoSize = true
        Me.RadioButton_707_sign_meletitis.Checked = true
        Me.RadioButton_707_sign_meletitis.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RadioButton_707_sign_meletitis.Location = New System.Drawing.Point(22, 27)
        Me.RadioButton_707_sign_meletitis.Name = "RadioButton_707_sign_meletitis"
        Me.RadioButton_707_sign_meletitis.Size = New System.Drawing.Size(79, 17)
        Me.RadioButton_707_sign_meletitis.TabIndex = 28
        Me.RadioButton_707_sign_meletitis.TabStop = true
        Me.RadioButton_707_sign_meletitis.Text = "ΜΕΛΕΤΗΤΗ"
        Me.RadioButton_707_sign_meletitis.UseVisualStyleBackColor = true
        '
        'RadioButton_707_sign_hlektrologos
        '
        Me.RadioButton_707_sign_hlektrologos.AutoSize = true
        Me.RadioButton_707_sign_hlektrologos.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RadioButton_707_sign_hlektrologos.Location = New System.Drawing.Point(143, 27)
        Me.RadioButton_707_sign_hlektrologos.Name = "RadioButton_707_sign_hlektrologos"
        Me.RadioButton_707_sign_hlektrologos.Size = New System.Drawing.Size(101, 17)
        Me.RadioButton_707_sign_hlektrologos.TabIndex = 29
        Me.RadioButton_707_sign_hlektrologos.Text = "ΗΛΕΚΤΡΟΛΟΓΟ"
        Me.RadioButton_707_sign_hlektrologos.UseVisualStyleBackColor = true
        '
        'Label41
        '
        Me.Label41.AutoSize = true
        Me.Label41.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161,Byte))
        Me.Label41.Location = New System.Drawing.Point(9, 195)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(60, 13)
        Me.Label41.TabIndex = 41
        Me.Label41.Text = "ΣΗΜΕΙΩΣΗ"
        '
        'TextBox707_notes
        '
        Me.TextBox707_notes.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox707_notes.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161,Byte))
        Me.TextBox707_notes.Location = New System.Drawing.Point(156, 193)
        Me.TextBox707_notes.Multiline = true
        Me.TextBox707_notes.Name = "TextBox707_notes"
        Me.TextBox707_notes.Size = New System.Drawing.Size(586, 39)
        Me.TextBox707_notes.TabIndex = 42
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.RadioButton_707_overtime_no_weekend)
        Me.GroupBox5.Controls.Add(Me.RadioButton_707_overtime_weekend)
        Me.GroupBox5.Enabled = false
        Me.GroupBox5.Location = New System.Drawing.Point(234, 25)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(227, 65)
        Me.GroupBox5.TabIndex = 40
        Me.GroupBox5.TabStop = false
        Me.GroupBox5.Text = "ΥΠΕΡΩΡΙΑ"
        '
        'RadioButton_707_overtime_no_weekend
        '
        Me.RadioButton_707_overtime_no_weekend.AutoSize = true
        Me.RadioButton_707_overtime_no_weekend.Checked = true
        Me.RadioButton_707_overtime_no_weekend.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RadioButton_707_overtime_no_weekend.Location = New System.Drawing.Point(22, 27)
        Me.RadioButton_707_overtime_no_weekend.Name = "RadioButton_707_overtime_no_weekend"
        Me.RadioButton_707_overtime_no_weekend.Size = New System.Drawing.Size(94, 17)
        Me.RadioButton_707_overtime_no_weekend.TabIndex = 28
        Me.RadioButton_707_overtime_no_weekend.TabStop = true
        Me.RadioButton_707_overtime_no_weekend.Text = "ΚΑΘΗΜΕΡΙΝΗ"
        Me.RadioButton_707_overtime_no_weekend.UseVisualStyleBackColor = true
        '
        'RadioButton_707_overtime_weekend
        '
        Me.RadioButton_707_overtime_weekend.AutoSize = true
        Me.RadioButton_707_overtime_weekend.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RadioButton_707_overtime_weekend.Location = New System.Drawing.Point(143, 27)
        Me.RadioButton_707_overtime_weekend.Name = "RadioButton_707_overtime_weekend"
        Me.RadioButton_707_overtime_weekend.Size = New System.Drawing.Size(72, 17)
        Me.RadioButton_707_overtime_weekend.TabIndex = 29
        Me.RadioButton_707_overtime_weekend.Text = "ΣΑΒΒΑΤΟ"
        Me.RadioButton_707_overtime_weekend.UseVisualStyleBackColor = true
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.RadioButton_707_yes_overtime)
        Me.GroupBox4.Controls.Add(Me.RadioButton_707_no_overtime)
        Me.GroupBox4.Location = New System.Drawing.Point(6, 25)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(210, 65)
        Me.GroupBox4.TabIndex = 39
        Me.GroupBox4.TabStop = false
        Me.GroupBox4.Text = "ΕΠΙΘΕΩΡΗΣΗ ΜΕ ΥΠΕΡΩΡΙΑ"
        '
        'RadioButton_707_yes_overtime
        '
        Me.RadioButton_707_yes_overtime.AutoSize = true
        Me.RadioButton_707_yes_overtime.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RadioButton_707_yes_overtime.Location = New System.Drawing.Point(148, 27)
        Me.RadioButton_707_yes_overtime.Name = "RadioButton_707_yes_overtime"
        Me.RadioButton_707_yes_overtime.Size = New System.Drawing.Size(42, 17)
        Me.RadioButton_707_yes_overtime.TabIndex = 28
        Me.RadioButton_707_yes_overtime.Text = "ΝΑΙ"
        Me.RadioButton_707_yes_overtime.UseVisualStyleBackColor = true
        '
        'RadioButton_707_no_overtime
        '
        Me.RadioButton_707_no_overtime.AutoSize = true
        Me.RadioButton_707_no_overtime.Checked = true
        Me.RadioButton_707_no_overtime.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RadioButton_707_no_overtime.Location = New System.Drawing.Point(18, 27)
        Me.RadioButton_707_no_overtime.Name = "RadioButton_707_no_overtime"
        Me.RadioButton_707_no_overtime.Size = New System.Drawing.Size(42, 17)
        Me.RadioButton_707_no_overtime.TabIndex = 29
        Me.RadioButton_707_no_overtime.TabStop = true
        Me.RadioButton_707_no_overtime.Text = "ΟΧΙ"
        Me.RadioButton_707_no_overtime.UseVisualStyleBackColor = true
        '
        'Label40
        '
        Me.Label40.AutoSize = true
        Me.Label40.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161,Byte))
        Me.Label40.Location = New System.Drawing.Point(10, 169)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(42, 13)
        Me.Label40.TabIndex = 36
        Me.Label40.Text = "EMAIL:"
        '
        'TextBox707_email
        '
        Me.TextBox707_email.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox707_email.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161,Byte))
        Me.TextBox707_email.Location = New System.Drawing.Point(157, 167)
        Me.TextBox707_email.Name = "TextBox707_email"
        Me.TextBox707_email.Size = New System.Drawing.Size(355, 20)
        Me.TextBox707_email.TabIndex = 37
        '
        'Label39
        '
        Me.Label39.AutoSize = true
        Me.Label39.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161,Byte))
        Me.Label39.Location = New System.Drawing.Point(10, 143)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(141, 13)
        Me.Label39.TabIndex = 34
        Me.Label39.Text = "ΤΗΛΕΦΩΝΟ ΕΠΙΚΟΙΝΩΝΙΑΣ:"
        '
        'TextBox707_tel
        '
        Me.TextBox707_tel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox707_tel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161,Byte))
        Me.TextBox707_tel.Location = New System.Drawing.Point(157, 141)
        Me.TextBox707_tel.Name = "TextBox707_tel"
        Me.TextBox707_tel.Size = New System.Drawing.Size(355, 20)
        Me.TextBox707_tel.TabIndex = 35
        '
        'Label38
        '
        Me.Label38.AutoSize = true
        Me.Label38.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161,Byte))
        Me.Label38.Location = New System.Drawing.Point(10, 117)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(99, 13)
        Me.Label38.TabIndex = 32
        Me.Label38.Text = "ΟΝΟΜΑ ΙΔΙΟΚΤΗΤΗ:"
        '
        'TextBox707_Idioktitis
        '
        Me.TextBox707_Idioktitis.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox707_Idioktitis.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161,Byte))
        Me.TextBox707_Idioktitis.Location = New System.Drawing.Point(157, 115)
        Me.TextBox707_Idioktitis.Name = "TextBox707_Idioktitis"
        Me.TextBox707_Idioktitis.Size = New System.Drawing.Size(355, 20)
        Me.TextBox707_Idioktitis.TabIndex = 33
        '
        'TabPageSubmitBuilding
        '
        Me.TabPageSubmitBuilding.Controls.Add(Me.Button3)
        Me.TabPageSubmitBuilding.Controls.Add(Me.CheckBoxSubmit7)
        Me.TabPageSubmitBuilding.Controls.Add(Me.CheckBoxSubmit6)
        Me.TabPageSubmitBuilding.Controls.Add(Me.CheckBoxSubmit5)
        Me.TabPageSubmitBuilding.Controls.Add(Me.CheckBoxSubmit4)
        Me.TabPageSubmitBuilding.Controls.Add(Me.CheckBoxSubmit3)
        Me.TabPageSubmitBuilding.Controls.Add(Me.CheckBoxSubmit2)
        Me.TabPageSubmitBuilding.Controls.Add(Me.CheckBoxSubmit1)
        Me.TabPageSubmitBuilding.Location = New System.Drawing.Point(4, 24)
        Me.TabPageSubmitBuilding.Name = "TabPageSubmitBuilding"
        Me.TabPageSubmitBuilding.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageSubmitBuilding.Size = New System.Drawing.Size(859, 318)
        Me.TabPageSubmitBuilding.TabIndex = 1
        Me.TabPageSubmitBuilding.Text = "ΚΑΤΑΛΟΓΟΣ ΕΠΙΣΥΝΑΠΤΟΜΕΝΩΝ ΕΓΓΡΑΦΩΝ"
        Me.TabPageSubmitBuilding.UseVisualStyleBackColor = true
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(20, 7)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(107, 25)
        Me.Button3.TabIndex = 45
        Me.Button3.Text = "Επιλογή όλων"
        Me.Button3.UseVisualStyleBackColor = true
        '
        'CheckBoxSubmit7
        '
        Me.CheckBoxSubmit7.AutoSize = true
        Me.CheckBoxSubmit7.Location = New System.Drawing.Point(20, 251)
        Me.CheckBoxSubmit7.Name = "CheckBoxSubmit7"
        Me.CheckBoxSubmit7.Size = New System.Drawing.Size(298, 17)
        Me.CheckBoxSubmit7.TabIndex = 6
        Me.CheckBoxSubmit7.Text = "7. ΑΝΤΙΓΡΑΦΟ ΤΗΣ ΑΔΕΙΑΣ ΜΕΛΕΤΗΤΗ ΚΑΙ ΕΡΓΟΛΗΠΤΗ"
        Me.CheckBoxSubmit7.UseVisualStyleBackColor = true
        '
        'CheckBoxSubmit6
        '
        Me.CheckBoxSubmit6.AutoSize = true
        Me.CheckBoxSubmit6.Location = New System.Drawing.Point(20, 221)
        Me.CheckBoxSubmit6.Name = "CheckBoxSubmit6"
        Me.CheckBoxSubmit6.Size = New System.Drawing.Size(181, 17)
        Me.CheckBoxSubmit6.TabIndex = 5
        Me.CheckBoxSubmit6.Text = "6. ΗΛΕΚΤΡΟΛΟΓΙΚΕΣ ΚΑΤΟΨΕΙΣ"
        Me.CheckBoxSubmit6.UseVisualStyleBackColor = true
        '
        'CheckBoxSubmit5
        '
        Me.CheckBoxSubmit5.AutoSize = true
        Me.CheckBoxSubmit5.Location = New System.Drawing.Point(20, 190)
        Me.CheckBoxSubmit5.Name = "CheckBoxSubmit5"
        Me.CheckBoxSubmit5.Size = New System.Drawing.Size(292, 17)
        Me.CheckBoxSubmit5.TabIndex = 4
        Me.CheckBoxSubmit5.Text = "5. ΜΟΝΟΓΡΑΜΜΙΚΑ ΗΛΕΚΤΡΟΛΟΓΙΚΑ ΔΙΑΓΡΑΜΜΑΤΑ"
        Me.CheckBoxSubmit5.UseVisualStyleBackColor = true
        '
        'CheckBoxSubmit4
        '
        Me.CheckBoxSubmit4.AutoSize = true
        Me.CheckBoxSubmit4.Location = New System.Drawing.Point(20, 150)
        Me.CheckBoxSubmit4.Name = "CheckBoxSubmit4"
        Me.CheckBoxSubmit4.Size = New System.Drawing.Size(270, 30)
        Me.CheckBoxSubmit4.TabIndex = 3
        Me.CheckBoxSubmit4.Text = "4. ΔΗΛΩΣΗ ΗΛΕΚΤΡΟΛΟΓΟΥ ΟΤΙ Η ΕΓΚΑΤΑΣΤΑΣΗ"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&" ΕΙΝΑΙ ΕΤΟΙΜΗ ΓΙΑ ΕΛΕΓΧΟ (έντυπο Ε-ΔΔ-514) "
        Me.CheckBoxSubmit4.UseVisualStyleBackColor = true
        '
        'CheckBoxSubmit3
        '
        Me.CheckBoxSubmit3.AutoSize = true
        Me.CheckBoxSubmit3.Location = New System.Drawing.Point(20, 114)
        Me.CheckBoxSubmit3.Name = "CheckBoxSubmit3"
        Me.CheckBoxSubmit3.Size = New System.Drawing.Size(281, 30)
        Me.CheckBoxSubmit3.TabIndex = 2
        Me.CheckBoxSubmit3.Text = "3. ΠΙΣΤΟΠΟΙΗΤΙΚΟ ΚΑΤΑΛΛΗΛΟΤΗΤΑΣ ΗΛΕΚΤΡΙΚΗΣ"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"ΕΓΚΑΤΑΣΤΑΣΗΣ (έντυπο ΗΜΥ 58.18-1) "
        Me.CheckBoxSubmit3.UseVisualStyleBackColor = true
        '
        'CheckBoxSubmit2
        '
        Me.CheckBoxSubmit2.AutoSize = true
        Me.CheckBoxSubmit2.Location = New System.Drawing.Point(20, 78)
        Me.CheckBoxSubmit2.Name = "CheckBoxSubmit2"
        Me.CheckBoxSubmit2.Size = New System.Drawing.Size(341, 30)
        Me.CheckBoxSubmit2.TabIndex = 1
        Me.CheckBoxSubmit2.Text = "2. ΥΠΕΥΘΥΝΗ ΔΗΛΩΣΗ ΑΔΕΙΟΥΧΟΥ ΜΕΛΕΤΗΤΗ ΚΑΙ "&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&" ΕΓΚΑΤΑΣΤΑΣΤΗ ΗΛΕΚΤΡΙΚΗΣ ΕΓΚΑΤΑΣΤΑΣΗΣ (έντ"& _ 
    "υπο Ε-ΔΔ-516) "
        Me.CheckBoxSubmit2.UseVisualStyleBackColor = true
        '
        'CheckBoxSubmit1
        '
        Me.CheckBoxSubmit1.AutoSize = true
        Me.CheckBoxSubmit1.Location = New System.Drawing.Point(20, 42)
        Me.CheckBoxSubmit1.Name = "CheckBoxSubmit1"
        Me.CheckBoxSubmit1.Size = New System.Drawing.Size(252, 30)
        Me.CheckBoxSubmit1.TabIndex = 0
        Me.CheckBoxSubmit1.Text = "1. ΕΝΤΥΠΟ ΥΠΟΒΟΛΗΣ ΑΙΤΗΣΗΣ ΓΙΑ ΕΛΕΓΧΟ"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"ΗΛΕΚΤΡΟΛΟΓΙΚΗΣ ΕΓΚΑΤΑΣΤΑΣΗΣ (Ε-ΔΔ-"& _ 
    "707) "
        Me.CheckBoxSubmit1.UseVisualStyleBackColor = true
        '
        'TabPageSubmitPV
        '
        Me.TabPageSubmitPV.Controls.Add(Me.CheckBoxPV14)
        Me.TabPageSubmitPV.Controls.Add(Me.CheckBoxPV13)
        Me.TabPageSubmitPV.Controls.Add(Me.CheckBoxPV9)
        Me.TabPageSubmitPV.Controls.Add(Me.CheckBoxPV8)
        Me.TabPageSubmitPV.Controls.Add(Me.CheckBoxPV7)
        Me.TabPageSubmitPV.Controls.Add(Me.CheckBoxPV6)
        Me.TabPageSubmitPV.Controls.Add(Me.CheckBoxPV4)
        Me.TabPageSubmitPV.Controls.Add(Me.Button4)
        Me.TabPageSubmitPV.Controls.Add(Me.CheckBoxPV12)
        Me.TabPageSubmitPV.Controls.Add(Me.CheckBoxPV11)
        Me.TabPageSubmitPV.Controls.Add(Me.CheckBoxPV10)
        Me.TabPageSubmitPV.Controls.Add(Me.CheckBoxPV5)
        Me.TabPageSubmitPV.Controls.Add(Me.CheckBoxPV3)
        Me.TabPageSubmitPV.Controls.Add(Me.CheckBoxPV2)
        Me.TabPageSubmitPV.Controls.Add(Me.CheckBoxPV1)
        Me.TabPageSubmitPV.Location = New System.Drawing.Point(4, 24)
        Me.TabPageSubmitPV.Name = "TabPageSubmitPV"
        Me.TabPageSubmitPV.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageSubmitPV.Size = New System.Drawing.Size(859, 318)
        Me.TabPageSubmitPV.TabIndex = 2
        Me.TabPageSubmitPV.Text = "ΚΑΤΑΛΟΓΟΣ ΕΠΙΣΥΝΑΠΤΟΜΕΝΩΝ ΕΓΓΡΑΦΩΝ (PV - net billing)"
        Me.TabPageSubmitPV.UseVisualStyleBackColor = true
        '
        'CheckBoxPV14
        '
        Me.CheckBoxPV14.AutoSize = true
        Me.CheckBoxPV14.Location = New System.Drawing.Point(413, 249)
        Me.CheckBoxPV14.Name = "CheckBoxPV14"
        Me.CheckBoxPV14.Size = New System.Drawing.Size(335, 30)
        Me.CheckBoxPV14.TabIndex = 61
        Me.CheckBoxPV14.Text = "14.ΑΝΤΙΓΡΑΦΟ ΗΛΕΚΤΡΟΝΙΚΟΥ ΜΗΝΥΜΑΤΟΣ ΑΠΟ ΛΕΙΤΟΥΡΓΟ"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"ΠΑΡΑΛΑΒΗΣ ΤΩΝ ΠΑΡΑΜΕΤ"& _ 
    "ΡΩΝ"
        Me.CheckBoxPV14.UseVisualStyleBackColor = true
        '
        'CheckBoxPV13
        '
        Me.CheckBoxPV13.AutoSize = true
        Me.CheckBoxPV13.Location = New System.Drawing.Point(413, 208)
        Me.CheckBoxPV13.Name = "CheckBoxPV13"
        Me.CheckBoxPV13.Size = New System.Drawing.Size(328, 30)
        Me.CheckBoxPV13.TabIndex = 60
        Me.CheckBoxPV13.Text = "13.ΦΩΤΟΓΡΑΦΙΑ ΤΗΣ ΕΓΚΑΤΑΣΤΑΣΗΣ ΤΩΝ ΠΛΑΙΣΙΩΝ ΚΑΙ ΤΩΝ"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"ΒΑΣΕΩΝ ΣΤΗΡΙΞΗΣ ΤΟΥ Φ"& _ 
    "ΩΤΟΒΟΛΤΑΙΚΟΥ"
        Me.CheckBoxPV13.UseVisualStyleBackColor = true
        '
        'CheckBoxPV9
        '
        Me.CheckBoxPV9.AutoSize = true
        Me.CheckBoxPV9.Location = New System.Drawing.Point(413, 84)
        Me.CheckBoxPV9.Name = "CheckBoxPV9"
        Me.CheckBoxPV9.Size = New System.Drawing.Size(329, 30)
        Me.CheckBoxPV9.TabIndex = 59
        Me.CheckBoxPV9.Text = "9.ΥΠΕΥΘΥΝΗ ΔΗΛΩΣΗ ΑΔΕΙΟΥΧΟΥ ΜΕΛΕΤΗΤΗ ΚΑΙ"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"ΕΓΚΑΤΑΣΤΑΤΗ ΗΛΕΚΤΡΙΚΗΣ ΕΓΚΑΤΑΣΤ"& _ 
    "ΑΣΗΣ (έντυπο Ε-ΔΔ-516)"
        Me.CheckBoxPV9.UseVisualStyleBackColor = true
        '
        'CheckBoxPV8
        '
        Me.CheckBoxPV8.AutoSize = true
        Me.CheckBoxPV8.Location = New System.Drawing.Point(413, 35)
        Me.CheckBoxPV8.Name = "CheckBoxPV8"
        Me.CheckBoxPV8.Size = New System.Drawing.Size(340, 43)
        Me.CheckBoxPV8.TabIndex = 58
        Me.CheckBoxPV8.Text = "8.ΒΕΒΑΙΩΣΗ / ΥΠΕΥΘΥΝΗ ΔΗΛΩΣΗ ΠΟΛΙΤΙΚΟΥ ΜΗΧΑΝΙΚΟΥ ΓΙΑ"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"ΦΩΤΟΒΟΛΤΑΙΚΑ ΣΥΣΤΗΜΑΤΑ "& _ 
    "ΠΑΝΩ ΑΠΟ 20KW"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"(Παράρτημα Vτου τεχνικού οδηγού)"
        Me.CheckBoxPV8.UseVisualStyleBackColor = true
        '
        'CheckBoxPV7
        '
        Me.CheckBoxPV7.AutoSize = true
        Me.CheckBoxPV7.Location = New System.Drawing.Point(19, 285)
        Me.CheckBoxPV7.Name = "CheckBoxPV7"
        Me.CheckBoxPV7.Size = New System.Drawing.Size(321, 30)
        Me.CheckBoxPV7.TabIndex = 57
        Me.CheckBoxPV7.Text = "7.ΒΕΒΑΙΩΣΗ ΓΙΑ ΦΩΤΟΒΟΛΤΑΙΚΑ ΣΥΣΤΗΜΑΤΑ ΜΕΧΡΙ 20 kW"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"(Παράρτημα IV του Τεχνι"& _ 
    "κού Οδηγού)"
        Me.CheckBoxPV7.UseVisualStyleBackColor = true
        '
        'CheckBoxPV6
        '
        Me.CheckBoxPV6.AutoSize = true
        Me.CheckBoxPV6.Location = New System.Drawing.Point(19, 247)
        Me.CheckBoxPV6.Name = "CheckBoxPV6"
        Me.CheckBoxPV6.Size = New System.Drawing.Size(344, 30)
        Me.CheckBoxPV6.TabIndex = 55
        Me.CheckBoxPV6.Text = "6.ΥΠΕΥΘΥΝΗ ΔΗΛΩΣΗ ΗΛΕΚΤΡΟΛΟΓΟΥ ΜΗΧΑΝΙΚΟΥ ΜΕΛΕΤΗΤΗ"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"(Παράρτημα VI του τεχνικού οδη"& _ 
    "γού)"
        Me.CheckBoxPV6.UseVisualStyleBackColor = true
        '
        'CheckBoxPV4
        '
        Me.CheckBoxPV4.AutoSize = true
        Me.CheckBoxPV4.Location = New System.Drawing.Point(19, 162)
        Me.CheckBoxPV4.Name = "CheckBoxPV4"
        Me.CheckBoxPV4.Size = New System.Drawing.Size(281, 30)
        Me.CheckBoxPV4.TabIndex = 54
        Me.CheckBoxPV4.Text = "4. ΠΙΣΤΟΠΟΙΗΤΙΚΟ ΚΑΤΑΛΛΗΛΟΤΗΤΑΣ ΗΛΕΚΤΡΙΚΗΣ"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"ΕΓΚΑΤΑΣΤΑΣΗΣ (έντυπο ΗΜΥ 58.18-1) "
        Me.CheckBoxPV4.UseVisualStyleBackColor = true
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(19, 6)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(107, 25)
        Me.Button4.TabIndex = 53
        Me.Button4.Text = "Επιλογή όλων"
        Me.Button4.UseVisualStyleBackColor = true
        '
        'CheckBoxPV12
        '
        Me.CheckBoxPV12.AutoSize = true
        Me.CheckBoxPV12.Location = New System.Drawing.Point(413, 180)
        Me.CheckBoxPV12.Name = "CheckBoxPV12"
        Me.CheckBoxPV12.Size = New System.Drawing.Size(304, 17)
        Me.CheckBoxPV12.TabIndex = 52
        Me.CheckBoxPV12.Text = "12. ΑΝΤΙΓΡΑΦΟ ΤΗΣ ΑΔΕΙΑΣ ΜΕΛΕΤΗΤΗ ΚΑΙ ΕΡΓΟΛΗΠΤΗ"
        Me.CheckBoxPV12.UseVisualStyleBackColor = true
        '
        'CheckBoxPV11
        '
        Me.CheckBoxPV11.AutoSize = true
        Me.CheckBoxPV11.Location = New System.Drawing.Point(413, 150)
        Me.CheckBoxPV11.Name = "CheckBoxPV11"
        Me.CheckBoxPV11.Size = New System.Drawing.Size(187, 17)
        Me.CheckBoxPV11.TabIndex = 51
        Me.CheckBoxPV11.Text = "11. ΗΛΕΚΤΡΟΛΟΓΙΚΕΣ ΚΑΤΟΨΕΙΣ"
        Me.CheckBoxPV11.UseVisualStyleBackColor = true
        '
        'CheckBoxPV10
        '
        Me.CheckBoxPV10.AutoSize = true
        Me.CheckBoxPV10.Location = New System.Drawing.Point(413, 122)
        Me.CheckBoxPV10.Name = "CheckBoxPV10"
        Me.CheckBoxPV10.Size = New System.Drawing.Size(298, 17)
        Me.CheckBoxPV10.TabIndex = 50
        Me.CheckBoxPV10.Text = "10. ΜΟΝΟΓΡΑΜΜΙΚΑ ΗΛΕΚΤΡΟΛΟΓΙΚΑ ΔΙΑΓΡΑΜΜΑΤΑ"
        Me.CheckBoxPV10.UseVisualStyleBackColor = true
        '
        'CheckBoxPV5
        '
        Me.CheckBoxPV5.AutoSize = true
        Me.CheckBoxPV5.Location = New System.Drawing.Point(19, 206)
        Me.CheckBoxPV5.Name = "CheckBoxPV5"
        Me.CheckBoxPV5.Size = New System.Drawing.Size(270, 30)
        Me.CheckBoxPV5.TabIndex = 49
        Me.CheckBoxPV5.Text = "5. ΔΗΛΩΣΗ ΗΛΕΚΤΡΟΛΟΓΟΥ ΟΤΙ Η ΕΓΚΑΤΑΣΤΑΣΗ"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&" ΕΙΝΑΙ ΕΤΟΙΜΗ ΓΙΑ ΕΛΕΓΧΟ (έντυπο "& _ 
    "Ε-ΔΔ-514) "
        Me.CheckBoxPV5.UseVisualStyleBackColor = true
        '
        'CheckBoxPV3
        '
        Me.CheckBoxPV3.AutoSize = true
        Me.CheckBoxPV3.Location = New System.Drawing.Point(19, 113)
        Me.CheckBoxPV3.Name = "CheckBoxPV3"
        Me.CheckBoxPV3.Size = New System.Drawing.Size(356, 43)
        Me.CheckBoxPV3.TabIndex = 48
        Me.CheckBoxPV3.Text = "3. ΠΙΝΑΚΑΣ ΚΑΤΑΣΚΕΥΑΣΤΙΚΩΝ ΚΑΙ ΛΕΙΤΟΥΡΓΙΚΩΝ"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"   ΠΑΡΑΜΕΤΡΩΝ ΦΩΤΟΒΟΛΤΑΙΚΩΝ"& _ 
    " ΣΥΣΤΗΜΑΤΩΝ. ΚΑΤΑΓΡΑΦΗ ΚΑΙ"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"   ΤΗΡΗΣΗ ΑΡΧΕΙΟΥ(Παράρτημα VII του τεχνικού οδηγού)"
        Me.CheckBoxPV3.UseVisualStyleBackColor = true
        '
        'CheckBoxPV2
        '
        Me.CheckBoxPV2.AutoSize = true
        Me.CheckBoxPV2.Location = New System.Drawing.Point(19, 77)
        Me.CheckBoxPV2.Name = "CheckBoxPV2"
        Me.CheckBoxPV2.Size = New System.Drawing.Size(311, 30)
        Me.CheckBoxPV2.TabIndex = 47
        Me.CheckBoxPV2.Text = "2. ΔΗΛΩΣΗΕΓΚΑΤΑΣΤΑΤΗ ΦΩΤΟΒΟΛΤΑΙΚΟΥ ΣΥΣΤΗΜΑΤΟΣ"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"    ΜΕΧΡΙ 30 kW(έντυπο Ε-ΔΔ-709) "
        Me.CheckBoxPV2.UseVisualStyleBackColor = true
        '
        'CheckBoxPV1
        '
        Me.CheckBoxPV1.AutoSize = true
        Me.CheckBoxPV1.Location = New System.Drawing.Point(19, 41)
        Me.CheckBoxPV1.Name = "CheckBoxPV1"
        Me.CheckBoxPV1.Size = New System.Drawing.Size(252, 30)
        Me.CheckBoxPV1.TabIndex = 46
        Me.CheckBoxPV1.Text = "1. ΕΝΤΥΠΟ ΥΠΟΒΟΛΗΣ ΑΙΤΗΣΗΣ ΓΙΑ ΕΛΕΓΧΟ"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"ΗΛΕΚΤΡΟΛΟΓΙΚΗΣ ΕΓΚΑΤΑΣΤΑΣΗΣ (Ε-ΔΔ-7"& _ 
    "07) "
        Me.CheckBoxPV1.UseVisualStyleBackColor = true
        '
        'TabPageSubmitPV_netmetring
        '
        Me.TabPageSubmitPV_netmetring.Controls.Add(Me.CheckBoxPV_N13)
        Me.TabPageSubmitPV_netmetring.Controls.Add(Me.CheckBoxPV_N12)
        Me.TabPageSubmitPV_netmetring.Controls.Add(Me.CheckBoxPV_N8)
        Me.TabPageSubmitPV_netmetring.Controls.Add(Me.CheckBoxPV_N7)
        Me.TabPageSubmitPV_netmetring.Controls.Add(Me.CheckBoxPV_N6)
        Me.TabPageSubmitPV_netmetring.Controls.Add(Me.CheckBoxPV_N4)
        Me.TabPageSubmitPV_netmetring.Controls.Add(Me.Button5)
        Me.TabPageSubmitPV_netmetring.Controls.Add(Me.CheckBoxPV_N11)
        Me.TabPageSubmitPV_netmetring.Controls.Add(Me.CheckBoxPV_N10)
        Me.TabPageSubmitPV_netmetring.Controls.Add(Me.CheckBoxPV_N9)
        Me.TabPageSubmitPV_netmetring.Controls.Add(Me.CheckBoxPV_N5)
        Me.TabPageSubmitPV_netmetring.Controls.Add(Me.CheckBoxPV_N3)
        Me.TabPageSubmitPV_netmetring.Controls.Add(Me.CheckBoxPV_N2)
        Me.TabPageSubmitPV_netmetring.Controls.Add(Me.CheckBoxPV_N1)
        Me.TabPageSubmitPV_netmetring.Location = New System.Drawing.Point(4, 24)
        Me.TabPageSubmitPV_netmetring.Name = "TabPageSubmitPV_netmetring"
        Me.TabPageSubmitPV_netmetring.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageSubmitPV_netmetring.Size = New System.Drawing.Size(859, 318)
        Me.TabPageSubmitPV_netmetring.TabIndex = 3
        Me.TabPageSubmitPV_netmetring.Text = "ΚΑΤΑΛΟΓΟΣ ΕΠΙΣΥΝΑΠΤΟΜΕΝΩΝ ΕΓΓΡΑΦΩΝ (PV - net metering)"
        Me.TabPageSubmitPV_netmetring.UseVisualStyleBackColor = true
        '
        'CheckBoxPV_N13
        '
        Me.CheckBoxPV_N13.AutoSize = true
        Me.CheckBoxPV_N13.CheckAlign = System.Drawing.ContentAlignment.TopLeft
        Me.CheckBoxPV_N13.Location = New System.Drawing.Point(396, 284)
        Me.CheckBoxPV_N13.Name = "CheckBoxPV_N13"
        Me.CheckBoxPV_N13.Size = New System.Drawing.Size(335, 30)
        Me.CheckBoxPV_N13.TabIndex = 76
        Me.CheckBoxPV_N13.Text = "13.ΑΝΤΙΓΡΑΦΟ ΗΛΕΚΤΡΟΝΙΚΟΥ ΜΗΝΥΜΑΤΟΣ ΑΠΟ ΛΕΙΤΟΥΡΓΟ"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"ΠΑΡΑΛΑΒΗΣ ΤΩΝ ΠΑΡΑΜΕΤ"& _ 
    "ΡΩΝ"
        Me.CheckBoxPV_N13.UseVisualStyleBackColor = true
        '
        'CheckBoxPV_N12
        '
        Me.CheckBoxPV_N12.AutoSize = true
        Me.CheckBoxPV_N12.CheckAlign = System.Drawing.ContentAlignment.TopLeft
        Me.CheckBoxPV_N12.Location = New System.Drawing.Point(396, 243)
        Me.CheckBoxPV_N12.Name = "CheckBoxPV_N12"
        Me.CheckBoxPV_N12.Size = New System.Drawing.Size(328, 30)
        Me.CheckBoxPV_N12.TabIndex = 75
        Me.CheckBoxPV_N12.Text = "12.ΦΩΤΟΓΡΑΦΙΑ ΤΗΣ ΕΓΚΑΤΑΣΤΑΣΗΣ ΤΩΝ ΠΛΑΙΣΙΩΝ ΚΑΙ ΤΩΝ"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"ΒΑΣΕΩΝ ΣΤΗΡΙΞΗΣ ΤΟΥ Φ"& _ 
    "ΩΤΟΒΟΛΤΑΙΚΟΥ"
        Me.CheckBoxPV_N12.UseVisualStyleBackColor = true
        '
        'CheckBoxPV_N8
        '
        Me.CheckBoxPV_N8.AutoSize = true
        Me.CheckBoxPV_N8.CheckAlign = System.Drawing.ContentAlignment.TopLeft
        Me.CheckBoxPV_N8.Location = New System.Drawing.Point(396, 119)
        Me.CheckBoxPV_N8.Name = "CheckBoxPV_N8"
        Me.CheckBoxPV_N8.Size = New System.Drawing.Size(329, 30)
        Me.CheckBoxPV_N8.TabIndex = 74
        Me.CheckBoxPV_N8.Text = "8.ΥΠΕΥΘΥΝΗ ΔΗΛΩΣΗ ΑΔΕΙΟΥΧΟΥ ΜΕΛΕΤΗΤΗ ΚΑΙ"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"ΕΓΚΑΤΑΣΤΑΤΗ ΗΛΕΚΤΡΙΚΗΣ ΕΓΚΑΤΑΣΤ"& _ 
    "ΑΣΗΣ (έντυπο Ε-ΔΔ-516)"
        Me.CheckBoxPV_N8.UseVisualStyleBackColor = true
        '
        'CheckBoxPV_N7
        '
        Me.CheckBoxPV_N7.CheckAlign = System.Drawing.ContentAlignment.TopLeft
        Me.CheckBoxPV_N7.Location = New System.Drawing.Point(396, 6)
        Me.CheckBoxPV_N7.Name = "CheckBoxPV_N7"
        Me.CheckBoxPV_N7.Size = New System.Drawing.Size(354, 110)
        Me.CheckBoxPV_N7.TabIndex = 72
        Me.CheckBoxPV_N7.Text = resources.GetString("CheckBoxPV_N7.Text")
        Me.CheckBoxPV_N7.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.CheckBoxPV_N7.UseVisualStyleBackColor = true
        '
        'CheckBoxPV_N6
        '
        Me.CheckBoxPV_N6.AutoSize = true
        Me.CheckBoxPV_N6.CheckAlign = System.Drawing.ContentAlignment.TopLeft
        Me.CheckBoxPV_N6.Location = New System.Drawing.Point(13, 247)
        Me.CheckBoxPV_N6.Name = "CheckBoxPV_N6"
        Me.CheckBoxPV_N6.Size = New System.Drawing.Size(344, 30)
        Me.CheckBoxPV_N6.TabIndex = 71
        Me.CheckBoxPV_N6.Text = "6.ΥΠΕΥΘΥΝΗ ΔΗΛΩΣΗ ΗΛΕΚΤΡΟΛΟΓΟΥ ΜΗΧΑΝΙΚΟΥ ΜΕΛΕΤΗΤΗ"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"(Παράρτημα V του τεχνικού οδη"& _ 
    "γού)"
        Me.CheckBoxPV_N6.UseVisualStyleBackColor = true
        '
        'CheckBoxPV_N4
        '
        Me.CheckBoxPV_N4.AutoSize = true
        Me.CheckBoxPV_N4.CheckAlign = System.Drawing.ContentAlignment.TopLeft
        Me.CheckBoxPV_N4.Location = New System.Drawing.Point(13, 162)
        Me.CheckBoxPV_N4.Name = "CheckBoxPV_N4"
        Me.CheckBoxPV_N4.Size = New System.Drawing.Size(281, 30)
        Me.CheckBoxPV_N4.TabIndex = 70
        Me.CheckBoxPV_N4.Text = "4. ΠΙΣΤΟΠΟΙΗΤΙΚΟ ΚΑΤΑΛΛΗΛΟΤΗΤΑΣ ΗΛΕΚΤΡΙΚΗΣ"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"ΕΓΚΑΤΑΣΤΑΣΗΣ (έντυπο ΗΜΥ 58.18-1) "
        Me.CheckBoxPV_N4.UseVisualStyleBackColor = true
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(13, 6)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(107, 25)
        Me.Button5.TabIndex = 69
        Me.Button5.Text = "Επιλογή όλων"
        Me.Button5.UseVisualStyleBackColor = true
        '
        'CheckBoxPV_N11
        '
        Me.CheckBoxPV_N11.AutoSize = true
        Me.CheckBoxPV_N11.CheckAlign = System.Drawing.ContentAlignment.TopLeft
        Me.CheckBoxPV_N11.Location = New System.Drawing.Point(396, 215)
        Me.CheckBoxPV_N11.Name = "CheckBoxPV_N11"
        Me.CheckBoxPV_N11.Size = New System.Drawing.Size(304, 17)
        Me.CheckBoxPV_N11.TabIndex = 68
        Me.CheckBoxPV_N11.Text = "11. ΑΝΤΙΓΡΑΦΟ ΤΗΣ ΑΔΕΙΑΣ ΜΕΛΕΤΗΤΗ ΚΑΙ ΕΡΓΟΛΗΠΤΗ"
        Me.CheckBoxPV_N11.UseVisualStyleBackColor = true
        '
        'CheckBoxPV_N10
        '
        Me.CheckBoxPV_N10.AutoSize = true
        Me.CheckBoxPV_N10.CheckAlign = System.Drawing.ContentAlignment.TopLeft
        Me.CheckBoxPV_N10.Location = New System.Drawing.Point(396, 185)
        Me.CheckBoxPV_N10.Name = "CheckBoxPV_N10"
        Me.CheckBoxPV_N10.Size = New System.Drawing.Size(187, 17)
        Me.CheckBoxPV_N10.TabIndex = 67
        Me.CheckBoxPV_N10.Text = "10. ΗΛΕΚΤΡΟΛΟΓΙΚΕΣ ΚΑΤΟΨΕΙΣ"
        Me.CheckBoxPV_N10.UseVisualStyleBackColor = true
        '
        'CheckBoxPV_N9
        '
        Me.CheckBoxPV_N9.AutoSize = true
        Me.CheckBoxPV_N9.CheckAlign = System.Drawing.ContentAlignment.TopLeft
        Me.CheckBoxPV_N9.Location = New System.Drawing.Point(396, 158)
        Me.CheckBoxPV_N9.Name = "CheckBoxPV_N9"
        Me.CheckBoxPV_N9.Size = New System.Drawing.Size(292, 17)
        Me.CheckBoxPV_N9.TabIndex = 66
        Me.CheckBoxPV_N9.Text = "9. ΜΟΝΟΓΡΑΜΜΙΚΑ ΗΛΕΚΤΡΟΛΟΓΙΚΑ ΔΙΑΓΡΑΜΜΑΤΑ"
        Me.CheckBoxPV_N9.UseVisualStyleBackColor = true
        '
        'CheckBoxPV_N5
        '
        Me.CheckBoxPV_N5.AutoSize = true
        Me.CheckBoxPV_N5.CheckAlign = System.Drawing.ContentAlignment.TopLeft
        Me.CheckBoxPV_N5.Location = New System.Drawing.Point(13, 206)
        Me.CheckBoxPV_N5.Name = "CheckBoxPV_N5"
        Me.CheckBoxPV_N5.Size = New System.Drawing.Size(270, 30)
        Me.CheckBoxPV_N5.TabIndex = 65
        Me.CheckBoxPV_N5.Text = "5. ΔΗΛΩΣΗ ΗΛΕΚΤΡΟΛΟΓΟΥ ΟΤΙ Η ΕΓΚΑΤΑΣΤΑΣΗ"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&" ΕΙΝΑΙ ΕΤΟΙΜΗ ΓΙΑ ΕΛΕΓΧΟ (έντυπο "& _ 
    "Ε-ΔΔ-514) "
        Me.CheckBoxPV_N5.UseVisualStyleBackColor = true
        '
        'CheckBoxPV_N3
        '
        Me.CheckBoxPV_N3.AutoSize = true
        Me.CheckBoxPV_N3.CheckAlign = System.Drawing.ContentAlignment.TopLeft
        Me.CheckBoxPV_N3.Location = New System.Drawing.Point(13, 113)
        Me.CheckBoxPV_N3.Name = "CheckBoxPV_N3"
        Me.CheckBoxPV_N3.Size = New System.Drawing.Size(356, 43)
        Me.CheckBoxPV_N3.TabIndex = 64
        Me.CheckBoxPV_N3.Text = "3. ΠΙΝΑΚΑΣ ΚΑΤΑΣΚΕΥΑΣΤΙΚΩΝ ΚΑΙ ΛΕΙΤΟΥΡΓΙΚΩΝ"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"   ΠΑΡΑΜΕΤΡΩΝ ΦΩΤΟΒΟΛΤΑΙΚΩΝ"& _ 
    " ΣΥΣΤΗΜΑΤΩΝ. ΚΑΤΑΓΡΑΦΗ ΚΑΙ"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"   ΤΗΡΗΣΗ ΑΡΧΕΙΟΥ(Παράρτημα III του τεχνικού οδηγού)"
        Me.CheckBoxPV_N3.UseVisualStyleBackColor = true
        '
        'CheckBoxPV_N2
        '
        Me.CheckBoxPV_N2.AutoSize = true
        Me.CheckBoxPV_N2.CheckAlign = System.Drawing.ContentAlignment.TopLeft
        Me.CheckBoxPV_N2.Location = New System.Drawing.Point(13, 77)
        Me.CheckBoxPV_N2.Name = "CheckBoxPV_N2"
        Me.CheckBoxPV_N2.Size = New System.Drawing.Size(311, 30)
        Me.CheckBoxPV_N2.TabIndex = 63
        Me.CheckBoxPV_N2.Text = "2. ΔΗΛΩΣΗΕΓΚΑΤΑΣΤΑΤΗ ΦΩΤΟΒΟΛΤΑΙΚΟΥ ΣΥΣΤΗΜΑΤΟΣ"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"    ΜΕΧΡΙ 30 kW(έντυπο Ε-ΔΔ-709) "
        Me.CheckBoxPV_N2.UseVisualStyleBackColor = true
        '
        'CheckBoxPV_N1
        '
        Me.CheckBoxPV_N1.AutoSize = true
        Me.CheckBoxPV_N1.CheckAlign = System.Drawing.ContentAlignment.TopLeft
        Me.CheckBoxPV_N1.Location = New System.Drawing.Point(13, 41)
        Me.CheckBoxPV_N1.Name = "CheckBoxPV_N1"
        Me.CheckBoxPV_N1.Size = New System.Drawing.Size(252, 30)
        Me.CheckBoxPV_N1.TabIndex = 62
        Me.CheckBoxPV_N1.Text = "1. ΕΝΤΥΠΟ ΥΠΟΒΟΛΗΣ ΑΙΤΗΣΗΣ ΓΙΑ ΕΛΕΓΧΟ"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"ΗΛΕΚΤΡΟΛΟΓΙΚΗΣ ΕΓΚΑΤΑΣΤΑΣΗΣ (Ε-ΔΔ-"& _ 
    "707) "
        Me.CheckBoxPV_N1.UseVisualStyleBackColor = true
        '
        'TabPageOptions
        '
        Me.TabPageOptions.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TabPageOptions.Controls.Add(Me.CheckBoxExcludeRCD)
        Me.TabPageOptions.Controls.Add(Me.CheckBoxNoPrintExcNotTested)
        Me.TabPageOptions.Location = New System.Drawing.Point(4, 27)
        Me.TabPageOptions.Name = "TabPageOptions"
        Me.TabPageOptions.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageOptions.Size = New System.Drawing.Size(875, 352)
        Me.TabPageOptions.TabIndex = 6
        Me.TabPageOptions.Text = "Επιλογές"
        Me.TabPageOptions.UseVisualStyleBackColor = true
        '
        'CheckBoxExcludeRCD
        '
        Me.CheckBoxExcludeRCD.AutoSize = true
        Me.CheckBoxExcludeRCD.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckBoxExcludeRCD.Location = New System.Drawing.Point(30, 67)
        Me.CheckBoxExcludeRCD.Name = "CheckBoxExcludeRCD"
        Me.CheckBoxExcludeRCD.Size = New System.Drawing.Size(648, 17)
        Me.CheckBoxExcludeRCD.TabIndex = 67
        Me.CheckBoxExcludeRCD.Text = "Παράλειψη εμφάνισης της ένδειξης ““+RCD”” στον Πίνακα Α όταν η προστασία RCD παρέχ"& _ 
    "εται από το κύκλωμα διανομής."
        Me.CheckBoxExcludeRCD.UseVisualStyleBackColor = true
        '
        'CheckBoxNoPrintExcNotTested
        '
        Me.CheckBoxNoPrintExcNotTested.AutoSize = true
        Me.CheckBoxNoPrintExcNotTested.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckBoxNoPrintExcNotTested.Location = New System.Drawing.Point(30, 28)
        Me.CheckBoxNoPrintExcNotTested.Name = "CheckBoxNoPrintExcNotTested"
        Me.CheckBoxNoPrintExcNotTested.Size = New System.Drawing.Size(365, 17)
        Me.CheckBoxNoPrintExcNotTested.TabIndex = 66
        Me.CheckBoxNoPrintExcNotTested.Text = "Εξαίρεση των μη ενεργών κυκλωμάτων απο τους πίνακες ελέγχου"
        Me.CheckBoxNoPrintExcNotTested.UseVisualStyleBackColor = true
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.HeaderText = "ΑΡ."
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = true
        Me.DataGridViewTextBoxColumn1.Visible = false
        Me.DataGridViewTextBoxColumn1.Width = 50
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn2.HeaderText = "ΠΑΡΑΤΗΡΗΣΕΙΣ ΚΑΙ ΣΥΣΤΑΣΕΙΣ ΓΙΑ ΔΡΑΣΗ"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = true
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn3.HeaderText = "ΠΑΡΑΤΗΡΗΣΕΙΣ ΚΑΙ ΣΥΣΤΑΣΕΙΣ ΓΙΑ ΔΡΑΣΗ"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        '
        'DataGridViewComboBoxColumn1
        '
        Me.DataGridViewComboBoxColumn1.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.ComboBox
        Me.DataGridViewComboBoxColumn1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.DataGridViewComboBoxColumn1.HeaderText = "ΚΩΔΙΚΑΣ"
        Me.DataGridViewComboBoxColumn1.Items.AddRange(New Object() {"Κ1", "Κ2", "Κ3", "ΠΔ"})
        Me.DataGridViewComboBoxColumn1.Name = "DataGridViewComboBoxColumn1"
        Me.DataGridViewComboBoxColumn1.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewComboBoxColumn1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'Label51
        '
        Me.Label51.AutoSize = true
        Me.Label51.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label51.Location = New System.Drawing.Point(21, 64)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(99, 16)
        Me.Label51.TabIndex = 6
        Me.Label51.Text = "Ενεργή πηγή:"
        '
        'LabelEAC_Source
        '
        Me.LabelEAC_Source.AutoSize = true
        Me.LabelEAC_Source.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.LabelEAC_Source.Location = New System.Drawing.Point(138, 65)
        Me.LabelEAC_Source.Name = "LabelEAC_Source"
        Me.LabelEAC_Source.Size = New System.Drawing.Size(12, 16)
        Me.LabelEAC_Source.TabIndex = 7
        Me.LabelEAC_Source.Text = "-"
        '
        'CheckBoxSetMainCircuit
        '
        Me.CheckBoxSetMainCircuit.AutoSize = true
        Me.CheckBoxSetMainCircuit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckBoxSetMainCircuit.Location = New System.Drawing.Point(379, 67)
        Me.CheckBoxSetMainCircuit.Name = "CheckBoxSetMainCircuit"
        Me.CheckBoxSetMainCircuit.Size = New System.Drawing.Size(181, 17)
        Me.CheckBoxSetMainCircuit.TabIndex = 9
        Me.CheckBoxSetMainCircuit.Text = "Ορισμός κυρίους κυκλώματος"
        Me.CheckBoxSetMainCircuit.UseVisualStyleBackColor = true
        '
        'ComboBoxMainDB
        '
        Me.ComboBoxMainDB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxMainDB.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ComboBoxMainDB.FormattingEnabled = true
        Me.ComboBoxMainDB.Items.AddRange(New Object() {"---Auto---"})
        Me.ComboBoxMainDB.Location = New System.Drawing.Point(573, 65)
        Me.ComboBoxMainDB.Name = "ComboBoxMainDB"
        Me.ComboBoxMainDB.Size = New System.Drawing.Size(289, 21)
        Me.ComboBoxMainDB.TabIndex = 10
        Me.ComboBoxMainDB.Visible = false
        '
        'ButtonRefreshDBs
        '
        Me.ButtonRefreshDBs.BackgroundImage = CType(resources.GetObject("ButtonRefreshDBs.BackgroundImage"),System.Drawing.Image)
        Me.ButtonRefreshDBs.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.ButtonRefreshDBs.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonRefreshDBs.Location = New System.Drawing.Point(868, 63)
        Me.ButtonRefreshDBs.Name = "ButtonRefreshDBs"
        Me.ButtonRefreshDBs.Size = New System.Drawing.Size(33, 23)
        Me.ButtonRefreshDBs.TabIndex = 11
        Me.ButtonRefreshDBs.UseVisualStyleBackColor = true
        Me.ButtonRefreshDBs.Visible = false
        '
        'EAC_Forms
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96!, 96!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.ButtonRefreshDBs)
        Me.Controls.Add(Me.ComboBoxMainDB)
        Me.Controls.Add(Me.CheckBoxSetMainCircuit)
        Me.Controls.Add(Me.LabelEAC_Source)
        Me.Controls.Add(Me.Label51)
        Me.Controls.Add(Me.TabControl3)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8!)
        Me.Name = "EAC_Forms"
        Me.Size = New System.Drawing.Size(922, 490)
        Me.ToolStrip1.ResumeLayout(false)
        Me.ToolStrip1.PerformLayout
        Me.TabControl3.ResumeLayout(false)
        Me.TabPage8.ResumeLayout(false)
        Me.TabPage8.PerformLayout
        Me.TabPage9.ResumeLayout(false)
        Me.TabPage9.PerformLayout
        Me.TabPage10.ResumeLayout(false)
        Me.TabPage10.PerformLayout
        Me.GroupBox3.ResumeLayout(false)
        Me.GroupBox3.PerformLayout
        Me.TabPage11.ResumeLayout(false)
        Me.TabPage11.PerformLayout
        Me.TabPageEICR.ResumeLayout(false)
        Me.TabControl1.ResumeLayout(false)
        Me.TabPage3.ResumeLayout(false)
        Me.TabPage3.PerformLayout
        Me.TabPage2.ResumeLayout(false)
        Me.TabPage2.PerformLayout
        Me.GroupBox1.ResumeLayout(false)
        Me.GroupBox1.PerformLayout
        Me.GroupBox2.ResumeLayout(false)
        Me.GroupBox2.PerformLayout
        Me.TabPage4.ResumeLayout(false)
        Me.TabPage4.PerformLayout
        Me.TabPage5.ResumeLayout(false)
        Me.TabPage5.PerformLayout
        Me.TabPage6.ResumeLayout(false)
        Me.TabPage6.PerformLayout
        CType(Me.DataGridViewObservations,System.ComponentModel.ISupportInitialize).EndInit
        Me.TabPageSubmition.ResumeLayout(false)
        Me.TabControlSubmition.ResumeLayout(false)
        Me.TabPage1.ResumeLayout(false)
        Me.TabPage1.PerformLayout
        Me.GroupBox6.ResumeLayout(false)
        Me.GroupBox6.PerformLayout
        Me.GroupBox5.ResumeLayout(false)
        Me.GroupBox5.PerformLayout
        Me.GroupBox4.ResumeLayout(false)
        Me.GroupBox4.PerformLayout
        Me.TabPageSubmitBuilding.ResumeLayout(false)
        Me.TabPageSubmitBuilding.PerformLayout
        Me.TabPageSubmitPV.ResumeLayout(false)
        Me.TabPageSubmitPV.PerformLayout
        Me.TabPageSubmitPV_netmetring.ResumeLayout(false)
        Me.TabPageSubmitPV_netmetring.PerformLayout
        Me.TabPageOptions.ResumeLayout(false)
        Me.TabPageOptions.PerformLayout
        Me.ResumeLayout(false)
        Me.PerformLayout

    End Sub

End Class
