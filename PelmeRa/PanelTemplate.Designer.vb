Partial Class PanelTemplate
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PanelTemplate))
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.GroupBox11 = New System.Windows.Forms.GroupBox()
        Me.CheckBox8 = New System.Windows.Forms.CheckBox()
        Me.RadioButton11 = New System.Windows.Forms.RadioButton()
        Me.RadioButton12 = New System.Windows.Forms.RadioButton()
        Me.CheckBox2 = New System.Windows.Forms.CheckBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.RadioButton3 = New System.Windows.Forms.RadioButton()
        Me.RadioButton4 = New System.Windows.Forms.RadioButton()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.CheckBox5 = New System.Windows.Forms.CheckBox()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.RadioButton13 = New System.Windows.Forms.RadioButton()
        Me.RadioButton7 = New System.Windows.Forms.RadioButton()
        Me.RadioButton8 = New System.Windows.Forms.RadioButton()
        Me.CheckBox3 = New System.Windows.Forms.CheckBox()
        Me.NumericUpDown5 = New System.Windows.Forms.NumericUpDown()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.RadioButton5 = New System.Windows.Forms.RadioButton()
        Me.RadioButton6 = New System.Windows.Forms.RadioButton()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.CheckBox6 = New System.Windows.Forms.CheckBox()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.RadioButton9 = New System.Windows.Forms.RadioButton()
        Me.RadioButton10 = New System.Windows.Forms.RadioButton()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.ListBox1 = New System.Windows.Forms.ListBox()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.GroupBox10 = New System.Windows.Forms.GroupBox()
        Me.CheckBox7 = New System.Windows.Forms.CheckBox()
        Me.CheckBox4 = New System.Windows.Forms.CheckBox()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.PanelRCDInBusbarDownRight = New System.Windows.Forms.Panel()
        Me.PanelRCDInBusbarUpRight = New System.Windows.Forms.Panel()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.PanelRCDInBusbarDownLeft = New System.Windows.Forms.Panel()
        Me.PanelRCDInBusbarUpLeft = New System.Windows.Forms.Panel()
        Me.PanelIncomerDown = New System.Windows.Forms.Panel()
        Me.PanelIncomerUp = New System.Windows.Forms.Panel()
        Me.PanelRCDdown = New System.Windows.Forms.Panel()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.PanelRCDup = New System.Windows.Forms.Panel()
        Me.Panel10 = New System.Windows.Forms.Panel()
        Me.Panel16 = New System.Windows.Forms.Panel()
        Me.Panel41 = New System.Windows.Forms.Panel()
        Me.Panel29 = New System.Windows.Forms.Panel()
        Me.Panel42 = New System.Windows.Forms.Panel()
        Me.Panel30 = New System.Windows.Forms.Panel()
        Me.Panel43 = New System.Windows.Forms.Panel()
        Me.Panel33 = New System.Windows.Forms.Panel()
        Me.Panel44 = New System.Windows.Forms.Panel()
        Me.Panel34 = New System.Windows.Forms.Panel()
        Me.Panel45 = New System.Windows.Forms.Panel()
        Me.Panel35 = New System.Windows.Forms.Panel()
        Me.Panel46 = New System.Windows.Forms.Panel()
        Me.Panel36 = New System.Windows.Forms.Panel()
        Me.Panel47 = New System.Windows.Forms.Panel()
        Me.Panel37 = New System.Windows.Forms.Panel()
        Me.Panel48 = New System.Windows.Forms.Panel()
        Me.Panel49 = New System.Windows.Forms.Panel()
        Me.Panel38 = New System.Windows.Forms.Panel()
        Me.Panel50 = New System.Windows.Forms.Panel()
        Me.Panel39 = New System.Windows.Forms.Panel()
        Me.Panel40 = New System.Windows.Forms.Panel()
        Me.Panel17 = New System.Windows.Forms.Panel()
        Me.Panel18 = New System.Windows.Forms.Panel()
        Me.Panel19 = New System.Windows.Forms.Panel()
        Me.Panel20 = New System.Windows.Forms.Panel()
        Me.Panel21 = New System.Windows.Forms.Panel()
        Me.Panel23 = New System.Windows.Forms.Panel()
        Me.Panel25 = New System.Windows.Forms.Panel()
        Me.Panel27 = New System.Windows.Forms.Panel()
        Me.Panel31 = New System.Windows.Forms.Panel()
        Me.Panel32 = New System.Windows.Forms.Panel()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Panel14 = New System.Windows.Forms.Panel()
        Me.PanelRCDDBBetween5 = New System.Windows.Forms.Panel()
        Me.Panel28 = New System.Windows.Forms.Panel()
        Me.PanelRCDDBBetween4 = New System.Windows.Forms.Panel()
        Me.Panel26 = New System.Windows.Forms.Panel()
        Me.PanelRCDDBBetween3 = New System.Windows.Forms.Panel()
        Me.Panel24 = New System.Windows.Forms.Panel()
        Me.PanelRCDDBBetween2 = New System.Windows.Forms.Panel()
        Me.Panel22 = New System.Windows.Forms.Panel()
        Me.PanelRCDDBUp = New System.Windows.Forms.Panel()
        Me.PanelRCDDBDown = New System.Windows.Forms.Panel()
        Me.PanelRCDDBBetween1 = New System.Windows.Forms.Panel()
        Me.Panel15 = New System.Windows.Forms.Panel()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Panel13 = New System.Windows.Forms.Panel()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Panel12 = New System.Windows.Forms.Panel()
        Me.PanelIncomerDBUp = New System.Windows.Forms.Panel()
        Me.PanelIncomerDBDown = New System.Windows.Forms.Panel()
        Me.Panel11 = New System.Windows.Forms.Panel()
        Me.PanelIncomerDBInDownRight = New System.Windows.Forms.Panel()
        Me.PanelIncomerDBInUpRight = New System.Windows.Forms.Panel()
        Me.PanelIncomerDBInUpLeft = New System.Windows.Forms.Panel()
        Me.PanelIncomerDBInDownLeft = New System.Windows.Forms.Panel()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox11.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.NumericUpDown5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel10.SuspendLayout()
        Me.Panel16.SuspendLayout()
        Me.Panel14.SuspendLayout()
        Me.Panel11.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.GroupBox11)
        Me.GroupBox2.Controls.Add(Me.CheckBox2)
        Me.GroupBox2.Controls.Add(Me.GroupBox3)
        Me.GroupBox2.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.GroupBox2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox2.Location = New System.Drawing.Point(4, 4)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(369, 86)
        Me.GroupBox2.TabIndex = 29
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Άφιξη"
        '
        'GroupBox11
        '
        Me.GroupBox11.Controls.Add(Me.CheckBox8)
        Me.GroupBox11.Controls.Add(Me.RadioButton11)
        Me.GroupBox11.Controls.Add(Me.RadioButton12)
        Me.GroupBox11.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.GroupBox11.Location = New System.Drawing.Point(166, 16)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(190, 60)
        Me.GroupBox11.TabIndex = 5
        Me.GroupBox11.TabStop = False
        Me.GroupBox11.Text = "Ουδέτερος στην άφιξη (N)"
        '
        'CheckBox8
        '
        Me.CheckBox8.AutoSize = True
        Me.CheckBox8.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CheckBox8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CheckBox8.Location = New System.Drawing.Point(8, 16)
        Me.CheckBox8.Name = "CheckBox8"
        Me.CheckBox8.Size = New System.Drawing.Size(107, 17)
        Me.CheckBox8.TabIndex = 6
        Me.CheckBox8.Text = "Δεν διακόπτεται"
        Me.CheckBox8.UseVisualStyleBackColor = True
        '
        'RadioButton11
        '
        Me.RadioButton11.AutoSize = True
        Me.RadioButton11.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.RadioButton11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadioButton11.Location = New System.Drawing.Point(86, 37)
        Me.RadioButton11.Name = "RadioButton11"
        Me.RadioButton11.Size = New System.Drawing.Size(95, 17)
        Me.RadioButton11.TabIndex = 0
        Me.RadioButton11.Text = "Στα αριστερά"
        Me.RadioButton11.UseVisualStyleBackColor = True
        '
        'RadioButton12
        '
        Me.RadioButton12.AutoSize = True
        Me.RadioButton12.Checked = True
        Me.RadioButton12.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.RadioButton12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadioButton12.Location = New System.Drawing.Point(6, 37)
        Me.RadioButton12.Name = "RadioButton12"
        Me.RadioButton12.Size = New System.Drawing.Size(74, 17)
        Me.RadioButton12.TabIndex = 1
        Me.RadioButton12.TabStop = True
        Me.RadioButton12.Text = "Στα δεξια"
        Me.RadioButton12.UseVisualStyleBackColor = True
        '
        'CheckBox2
        '
        Me.CheckBox2.AutoSize = True
        Me.CheckBox2.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CheckBox2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CheckBox2.Location = New System.Drawing.Point(7, 20)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(142, 17)
        Me.CheckBox2.TabIndex = 4
        Me.CheckBox2.Text = "Τοποθέτηση ξεχωριστά"
        Me.CheckBox2.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.RadioButton1)
        Me.GroupBox3.Controls.Add(Me.RadioButton2)
        Me.GroupBox3.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.GroupBox3.Location = New System.Drawing.Point(7, 39)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(142, 37)
        Me.GroupBox3.TabIndex = 2
        Me.GroupBox3.TabStop = False
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.RadioButton1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadioButton1.Location = New System.Drawing.Point(76, 14)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(52, 17)
        Me.RadioButton1.TabIndex = 0
        Me.RadioButton1.Text = "Πάνω"
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'RadioButton2
        '
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.Checked = True
        Me.RadioButton2.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.RadioButton2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadioButton2.Location = New System.Drawing.Point(5, 14)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(51, 17)
        Me.RadioButton2.TabIndex = 1
        Me.RadioButton2.TabStop = True
        Me.RadioButton2.Text = "Κάτω"
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.RadioButton3)
        Me.GroupBox4.Controls.Add(Me.RadioButton4)
        Me.GroupBox4.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.GroupBox4.Location = New System.Drawing.Point(6, 92)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(367, 37)
        Me.GroupBox4.TabIndex = 3
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Αρχή"
        '
        'RadioButton3
        '
        Me.RadioButton3.AutoSize = True
        Me.RadioButton3.Checked = True
        Me.RadioButton3.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.RadioButton3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadioButton3.Location = New System.Drawing.Point(108, 14)
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton3.Size = New System.Drawing.Size(72, 17)
        Me.RadioButton3.TabIndex = 0
        Me.RadioButton3.TabStop = True
        Me.RadioButton3.Text = "Αριστερά"
        Me.RadioButton3.UseVisualStyleBackColor = True
        '
        'RadioButton4
        '
        Me.RadioButton4.AutoSize = True
        Me.RadioButton4.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.RadioButton4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadioButton4.Location = New System.Drawing.Point(207, 14)
        Me.RadioButton4.Name = "RadioButton4"
        Me.RadioButton4.Size = New System.Drawing.Size(52, 17)
        Me.RadioButton4.TabIndex = 1
        Me.RadioButton4.Text = "Δεξιά"
        Me.RadioButton4.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.CheckBox5)
        Me.GroupBox5.Controls.Add(Me.CheckBox1)
        Me.GroupBox5.Controls.Add(Me.GroupBox7)
        Me.GroupBox5.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.GroupBox5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox5.Location = New System.Drawing.Point(4, 136)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(369, 118)
        Me.GroupBox5.TabIndex = 30
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Μέσα προστασίας έναντι διαρροής προς τη γη "
        '
        'CheckBox5
        '
        Me.CheckBox5.AutoSize = True
        Me.CheckBox5.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CheckBox5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CheckBox5.Location = New System.Drawing.Point(32, 88)
        Me.CheckBox5.Name = "CheckBox5"
        Me.CheckBox5.Size = New System.Drawing.Size(310, 17)
        Me.CheckBox5.TabIndex = 4
        Me.CheckBox5.Text = "Επόμενες/Προϊγούμενες συσκευές σε διαφορετική ράγα"
        Me.CheckBox5.UseVisualStyleBackColor = True
        '
        'CheckBox1
        '
        Me.CheckBox1.Checked = True
        Me.CheckBox1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CheckBox1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CheckBox1.Location = New System.Drawing.Point(95, 20)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(179, 17)
        Me.CheckBox1.TabIndex = 0
        Me.CheckBox1.Text = "Ομαδοποιημένη τοποθέτηση"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.Panel2)
        Me.GroupBox7.Controls.Add(Me.CheckBox3)
        Me.GroupBox7.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.GroupBox7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox7.Location = New System.Drawing.Point(26, 39)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(316, 43)
        Me.GroupBox7.TabIndex = 2
        Me.GroupBox7.TabStop = False
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.RadioButton13)
        Me.Panel2.Controls.Add(Me.RadioButton7)
        Me.Panel2.Controls.Add(Me.RadioButton8)
        Me.Panel2.Location = New System.Drawing.Point(6, 14)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(304, 19)
        Me.Panel2.TabIndex = 3
        '
        'RadioButton13
        '
        Me.RadioButton13.AutoSize = True
        Me.RadioButton13.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.RadioButton13.Location = New System.Drawing.Point(219, 0)
        Me.RadioButton13.Name = "RadioButton13"
        Me.RadioButton13.Size = New System.Drawing.Size(75, 17)
        Me.RadioButton13.TabIndex = 2
        Me.RadioButton13.Text = "Στο τέλος"
        Me.RadioButton13.UseVisualStyleBackColor = True
        '
        'RadioButton7
        '
        Me.RadioButton7.AutoSize = True
        Me.RadioButton7.Checked = True
        Me.RadioButton7.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.RadioButton7.Location = New System.Drawing.Point(126, 2)
        Me.RadioButton7.Name = "RadioButton7"
        Me.RadioButton7.Size = New System.Drawing.Size(52, 17)
        Me.RadioButton7.TabIndex = 0
        Me.RadioButton7.TabStop = True
        Me.RadioButton7.Text = "Πάνω"
        Me.RadioButton7.UseVisualStyleBackColor = True
        '
        'RadioButton8
        '
        Me.RadioButton8.AutoSize = True
        Me.RadioButton8.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.RadioButton8.Location = New System.Drawing.Point(13, 0)
        Me.RadioButton8.Name = "RadioButton8"
        Me.RadioButton8.Size = New System.Drawing.Size(51, 17)
        Me.RadioButton8.TabIndex = 1
        Me.RadioButton8.Text = "Κάτω"
        Me.RadioButton8.UseVisualStyleBackColor = True
        '
        'CheckBox3
        '
        Me.CheckBox3.AutoSize = True
        Me.CheckBox3.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CheckBox3.Location = New System.Drawing.Point(75, 12)
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox3.Size = New System.Drawing.Size(166, 17)
        Me.CheckBox3.TabIndex = 2
        Me.CheckBox3.Text = "Τοποθέτηση μετά την άφιξη"
        Me.CheckBox3.UseVisualStyleBackColor = True
        Me.CheckBox3.Visible = False
        '
        'NumericUpDown5
        '
        Me.NumericUpDown5.Location = New System.Drawing.Point(206, 273)
        Me.NumericUpDown5.Maximum = New Decimal(New Integer() {200, 0, 0, 0})
        Me.NumericUpDown5.Minimum = New Decimal(New Integer() {4, 0, 0, 0})
        Me.NumericUpDown5.Name = "NumericUpDown5"
        Me.NumericUpDown5.Size = New System.Drawing.Size(55, 20)
        Me.NumericUpDown5.TabIndex = 7
        Me.NumericUpDown5.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NumericUpDown5.Value = New Decimal(New Integer() {12, 0, 0, 0})
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(115, 276)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(85, 13)
        Me.Label5.TabIndex = 6
        Me.Label5.Text = "Modules / Ράγα"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.RadioButton5)
        Me.GroupBox1.Controls.Add(Me.RadioButton6)
        Me.GroupBox1.Controls.Add(Me.Panel3)
        Me.GroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.GroupBox1.Location = New System.Drawing.Point(6, 311)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(367, 74)
        Me.GroupBox1.TabIndex = 31
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Εναλλαγή φάσεων"
        '
        'RadioButton5
        '
        Me.RadioButton5.AutoSize = True
        Me.RadioButton5.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.RadioButton5.Location = New System.Drawing.Point(172, 19)
        Me.RadioButton5.Name = "RadioButton5"
        Me.RadioButton5.Size = New System.Drawing.Size(147, 17)
        Me.RadioButton5.TabIndex = 2
        Me.RadioButton5.Text = "Με το τέλος μιας φάσης"
        Me.RadioButton5.UseVisualStyleBackColor = True
        '
        'RadioButton6
        '
        Me.RadioButton6.AutoSize = True
        Me.RadioButton6.Checked = True
        Me.RadioButton6.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.RadioButton6.Location = New System.Drawing.Point(47, 19)
        Me.RadioButton6.Name = "RadioButton6"
        Me.RadioButton6.Size = New System.Drawing.Size(93, 17)
        Me.RadioButton6.TabIndex = 3
        Me.RadioButton6.TabStop = True
        Me.RadioButton6.Text = "Συνεχιζόμενη"
        Me.RadioButton6.UseVisualStyleBackColor = True
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.CheckBox6)
        Me.Panel3.Location = New System.Drawing.Point(44, 42)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(278, 22)
        Me.Panel3.TabIndex = 6
        Me.Panel3.Visible = False
        '
        'CheckBox6
        '
        Me.CheckBox6.Checked = True
        Me.CheckBox6.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox6.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CheckBox6.Location = New System.Drawing.Point(12, 2)
        Me.CheckBox6.Name = "CheckBox6"
        Me.CheckBox6.Size = New System.Drawing.Size(257, 17)
        Me.CheckBox6.TabIndex = 5
        Me.CheckBox6.Text = "Διαφορετικές φάσεις σε διαφορετικές ράγες"
        Me.CheckBox6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CheckBox6.UseVisualStyleBackColor = True
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.RadioButton9)
        Me.GroupBox9.Controls.Add(Me.RadioButton10)
        Me.GroupBox9.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.GroupBox9.Location = New System.Drawing.Point(4, 381)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(369, 52)
        Me.GroupBox9.TabIndex = 32
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "Κατανομή κυκλωμάτων"
        Me.GroupBox9.Visible = False
        '
        'RadioButton9
        '
        Me.RadioButton9.AutoSize = True
        Me.RadioButton9.Checked = True
        Me.RadioButton9.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.RadioButton9.Location = New System.Drawing.Point(76, 25)
        Me.RadioButton9.Name = "RadioButton9"
        Me.RadioButton9.Size = New System.Drawing.Size(77, 17)
        Me.RadioButton9.TabIndex = 2
        Me.RadioButton9.TabStop = True
        Me.RadioButton9.Text = "Ανά στήλη"
        Me.RadioButton9.UseVisualStyleBackColor = True
        '
        'RadioButton10
        '
        Me.RadioButton10.AutoSize = True
        Me.RadioButton10.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.RadioButton10.Location = New System.Drawing.Point(208, 25)
        Me.RadioButton10.Name = "RadioButton10"
        Me.RadioButton10.Size = New System.Drawing.Size(84, 17)
        Me.RadioButton10.TabIndex = 3
        Me.RadioButton10.Text = "Ανά γραμμή"
        Me.RadioButton10.UseVisualStyleBackColor = True
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.ListBox1)
        Me.GroupBox6.Controls.Add(Me.Button3)
        Me.GroupBox6.Controls.Add(Me.Button1)
        Me.GroupBox6.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.GroupBox6.Location = New System.Drawing.Point(15, 111)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(277, 387)
        Me.GroupBox6.TabIndex = 34
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Αποθηκευμένες εγγραφές"
        '
        'ListBox1
        '
        Me.ListBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.Location = New System.Drawing.Point(17, 24)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(242, 301)
        Me.ListBox1.TabIndex = 2
        '
        'Button3
        '
        Me.Button3.Enabled = False
        Me.Button3.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button3.Location = New System.Drawing.Point(17, 358)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(242, 23)
        Me.Button3.TabIndex = 6
        Me.Button3.Text = "Διαγραφή"
        '
        'Button1
        '
        Me.Button1.Enabled = False
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button1.Location = New System.Drawing.Point(17, 329)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(242, 23)
        Me.Button1.TabIndex = 0
        Me.Button1.Text = "Αποθήκευση αλλαγών"
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.TextBox1)
        Me.GroupBox8.Controls.Add(Me.Button5)
        Me.GroupBox8.Controls.Add(Me.Label3)
        Me.GroupBox8.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.GroupBox8.Location = New System.Drawing.Point(15, 12)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(277, 93)
        Me.GroupBox8.TabIndex = 33
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "Δημιουργία νέας εγγραφής"
        '
        'TextBox1
        '
        Me.TextBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox1.Location = New System.Drawing.Point(15, 37)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(249, 20)
        Me.TextBox1.TabIndex = 8
        '
        'Button5
        '
        Me.Button5.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button5.Location = New System.Drawing.Point(16, 63)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(248, 23)
        Me.Button5.TabIndex = 9
        Me.Button5.Text = "Δημιουργία"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 21)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(62, 13)
        Me.Label3.TabIndex = 10
        Me.Label3.Text = "Περιγραφή"
        '
        'GroupBox10
        '
        Me.GroupBox10.Controls.Add(Me.CheckBox7)
        Me.GroupBox10.Controls.Add(Me.CheckBox4)
        Me.GroupBox10.Location = New System.Drawing.Point(4, 435)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(370, 48)
        Me.GroupBox10.TabIndex = 35
        Me.GroupBox10.TabStop = False
        Me.GroupBox10.Text = "Ράγα"
        '
        'CheckBox7
        '
        Me.CheckBox7.AutoSize = True
        Me.CheckBox7.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CheckBox7.Location = New System.Drawing.Point(183, 19)
        Me.CheckBox7.Name = "CheckBox7"
        Me.CheckBox7.Size = New System.Drawing.Size(160, 17)
        Me.CheckBox7.TabIndex = 7
        Me.CheckBox7.Text = "Σχεδίαση κενών στο τέλος"
        Me.CheckBox7.UseVisualStyleBackColor = True
        '
        'CheckBox4
        '
        Me.CheckBox4.AutoSize = True
        Me.CheckBox4.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CheckBox4.Location = New System.Drawing.Point(27, 19)
        Me.CheckBox4.Name = "CheckBox4"
        Me.CheckBox4.Size = New System.Drawing.Size(153, 17)
        Me.CheckBox4.TabIndex = 6
        Me.CheckBox4.Text = "Κενές θέσεις καλυμμένες"
        Me.CheckBox4.UseVisualStyleBackColor = True
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(31, 504)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "Κλείσιμο"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.NumericUpDown5)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.GroupBox2)
        Me.Panel1.Controls.Add(Me.GroupBox4)
        Me.Panel1.Controls.Add(Me.GroupBox10)
        Me.Panel1.Controls.Add(Me.GroupBox1)
        Me.Panel1.Controls.Add(Me.GroupBox5)
        Me.Panel1.Controls.Add(Me.GroupBox9)
        Me.Panel1.Location = New System.Drawing.Point(295, 8)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(376, 490)
        Me.Panel1.TabIndex = 37
        '
        'Panel4
        '
        Me.Panel4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel4.Controls.Add(Me.Label6)
        Me.Panel4.Controls.Add(Me.Label4)
        Me.Panel4.Controls.Add(Me.Label7)
        Me.Panel4.Controls.Add(Me.Label2)
        Me.Panel4.Controls.Add(Me.Label8)
        Me.Panel4.Controls.Add(Me.Label10)
        Me.Panel4.Controls.Add(Me.Label9)
        Me.Panel4.Controls.Add(Me.Panel9)
        Me.Panel4.Controls.Add(Me.Label1)
        Me.Panel4.Controls.Add(Me.Panel8)
        Me.Panel4.Controls.Add(Me.Panel7)
        Me.Panel4.Controls.Add(Me.Panel5)
        Me.Panel4.Controls.Add(Me.PanelIncomerDown)
        Me.Panel4.Controls.Add(Me.PanelIncomerUp)
        Me.Panel4.Controls.Add(Me.PanelRCDdown)
        Me.Panel4.Controls.Add(Me.Panel6)
        Me.Panel4.Controls.Add(Me.PanelRCDup)
        Me.Panel4.Location = New System.Drawing.Point(677, 504)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(330, 490)
        Me.Panel4.TabIndex = 38
        Me.Panel4.Visible = False
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(114, 3)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(93, 15)
        Me.Label6.TabIndex = 3
        Me.Label6.Text = "12 Mods"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(220, 5)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(46, 13)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "----------->"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(117, 394)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(93, 15)
        Me.Label7.TabIndex = 3
        Me.Label7.Text = "12 Mods"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(62, 5)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(46, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "<-----------"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(220, 395)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(46, 13)
        Me.Label8.TabIndex = 2
        Me.Label8.Text = "----------->"
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(47, 461)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(278, 23)
        Me.Label10.TabIndex = 10
        Me.Label10.Text = "Μέσα προστασίας έναντι διαρροής προς τη γη "
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(61, 395)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(46, 13)
        Me.Label9.TabIndex = 1
        Me.Label9.Text = "<-----------"
        '
        'Panel9
        '
        Me.Panel9.BackColor = System.Drawing.Color.Lime
        Me.Panel9.Location = New System.Drawing.Point(15, 461)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(26, 24)
        Me.Panel9.TabIndex = 9
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(47, 434)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(268, 23)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "Άφιξη"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel8
        '
        Me.Panel8.BackColor = System.Drawing.Color.Red
        Me.Panel8.Location = New System.Drawing.Point(15, 434)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(26, 24)
        Me.Panel8.TabIndex = 7
        '
        'Panel7
        '
        Me.Panel7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel7.Controls.Add(Me.PanelRCDInBusbarDownRight)
        Me.Panel7.Controls.Add(Me.PanelRCDInBusbarUpRight)
        Me.Panel7.Location = New System.Drawing.Point(201, 110)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(28, 192)
        Me.Panel7.TabIndex = 5
        '
        'PanelRCDInBusbarDownRight
        '
        Me.PanelRCDInBusbarDownRight.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelRCDInBusbarDownRight.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PanelRCDInBusbarDownRight.Location = New System.Drawing.Point(0, 129)
        Me.PanelRCDInBusbarDownRight.Name = "PanelRCDInBusbarDownRight"
        Me.PanelRCDInBusbarDownRight.Size = New System.Drawing.Size(26, 62)
        Me.PanelRCDInBusbarDownRight.TabIndex = 8
        '
        'PanelRCDInBusbarUpRight
        '
        Me.PanelRCDInBusbarUpRight.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelRCDInBusbarUpRight.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PanelRCDInBusbarUpRight.Location = New System.Drawing.Point(0, 0)
        Me.PanelRCDInBusbarUpRight.Name = "PanelRCDInBusbarUpRight"
        Me.PanelRCDInBusbarUpRight.Size = New System.Drawing.Size(26, 62)
        Me.PanelRCDInBusbarUpRight.TabIndex = 7
        '
        'Panel5
        '
        Me.Panel5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel5.Controls.Add(Me.PanelRCDInBusbarDownLeft)
        Me.Panel5.Controls.Add(Me.PanelRCDInBusbarUpLeft)
        Me.Panel5.Location = New System.Drawing.Point(99, 110)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(28, 192)
        Me.Panel5.TabIndex = 0
        '
        'PanelRCDInBusbarDownLeft
        '
        Me.PanelRCDInBusbarDownLeft.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelRCDInBusbarDownLeft.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PanelRCDInBusbarDownLeft.Location = New System.Drawing.Point(0, 129)
        Me.PanelRCDInBusbarDownLeft.Name = "PanelRCDInBusbarDownLeft"
        Me.PanelRCDInBusbarDownLeft.Size = New System.Drawing.Size(26, 62)
        Me.PanelRCDInBusbarDownLeft.TabIndex = 7
        '
        'PanelRCDInBusbarUpLeft
        '
        Me.PanelRCDInBusbarUpLeft.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelRCDInBusbarUpLeft.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PanelRCDInBusbarUpLeft.Location = New System.Drawing.Point(0, 0)
        Me.PanelRCDInBusbarUpLeft.Name = "PanelRCDInBusbarUpLeft"
        Me.PanelRCDInBusbarUpLeft.Size = New System.Drawing.Size(26, 62)
        Me.PanelRCDInBusbarUpLeft.TabIndex = 6
        '
        'PanelIncomerDown
        '
        Me.PanelIncomerDown.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelIncomerDown.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PanelIncomerDown.Location = New System.Drawing.Point(133, 308)
        Me.PanelIncomerDown.Name = "PanelIncomerDown"
        Me.PanelIncomerDown.Size = New System.Drawing.Size(62, 53)
        Me.PanelIncomerDown.TabIndex = 4
        '
        'PanelIncomerUp
        '
        Me.PanelIncomerUp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelIncomerUp.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PanelIncomerUp.Location = New System.Drawing.Point(133, 51)
        Me.PanelIncomerUp.Name = "PanelIncomerUp"
        Me.PanelIncomerUp.Size = New System.Drawing.Size(62, 53)
        Me.PanelIncomerUp.TabIndex = 3
        '
        'PanelRCDdown
        '
        Me.PanelRCDdown.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelRCDdown.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PanelRCDdown.Location = New System.Drawing.Point(64, 367)
        Me.PanelRCDdown.Name = "PanelRCDdown"
        Me.PanelRCDdown.Size = New System.Drawing.Size(200, 25)
        Me.PanelRCDdown.TabIndex = 2
        '
        'Panel6
        '
        Me.Panel6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel6.Location = New System.Drawing.Point(133, 110)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(62, 192)
        Me.Panel6.TabIndex = 1
        '
        'PanelRCDup
        '
        Me.PanelRCDup.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelRCDup.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PanelRCDup.Location = New System.Drawing.Point(64, 20)
        Me.PanelRCDup.Name = "PanelRCDup"
        Me.PanelRCDup.Size = New System.Drawing.Size(200, 25)
        Me.PanelRCDup.TabIndex = 0
        '
        'Panel10
        '
        Me.Panel10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel10.Controls.Add(Me.Panel16)
        Me.Panel10.Controls.Add(Me.Label16)
        Me.Panel10.Controls.Add(Me.Label17)
        Me.Panel10.Controls.Add(Me.Label18)
        Me.Panel10.Controls.Add(Me.Label15)
        Me.Panel10.Controls.Add(Me.Label14)
        Me.Panel10.Controls.Add(Me.Panel14)
        Me.Panel10.Controls.Add(Me.Label13)
        Me.Panel10.Controls.Add(Me.Label12)
        Me.Panel10.Controls.Add(Me.Panel13)
        Me.Panel10.Controls.Add(Me.Label11)
        Me.Panel10.Controls.Add(Me.Panel12)
        Me.Panel10.Controls.Add(Me.PanelIncomerDBUp)
        Me.Panel10.Controls.Add(Me.PanelIncomerDBDown)
        Me.Panel10.Controls.Add(Me.Panel11)
        Me.Panel10.Location = New System.Drawing.Point(677, 8)
        Me.Panel10.Name = "Panel10"
        Me.Panel10.Size = New System.Drawing.Size(330, 490)
        Me.Panel10.TabIndex = 39
        '
        'Panel16
        '
        Me.Panel16.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel16.Controls.Add(Me.Panel41)
        Me.Panel16.Controls.Add(Me.Panel29)
        Me.Panel16.Controls.Add(Me.Panel42)
        Me.Panel16.Controls.Add(Me.Panel30)
        Me.Panel16.Controls.Add(Me.Panel43)
        Me.Panel16.Controls.Add(Me.Panel33)
        Me.Panel16.Controls.Add(Me.Panel44)
        Me.Panel16.Controls.Add(Me.Panel34)
        Me.Panel16.Controls.Add(Me.Panel45)
        Me.Panel16.Controls.Add(Me.Panel35)
        Me.Panel16.Controls.Add(Me.Panel46)
        Me.Panel16.Controls.Add(Me.Panel36)
        Me.Panel16.Controls.Add(Me.Panel47)
        Me.Panel16.Controls.Add(Me.Panel37)
        Me.Panel16.Controls.Add(Me.Panel48)
        Me.Panel16.Controls.Add(Me.Panel49)
        Me.Panel16.Controls.Add(Me.Panel38)
        Me.Panel16.Controls.Add(Me.Panel50)
        Me.Panel16.Controls.Add(Me.Panel39)
        Me.Panel16.Controls.Add(Me.Panel40)
        Me.Panel16.Controls.Add(Me.Panel17)
        Me.Panel16.Controls.Add(Me.Panel18)
        Me.Panel16.Controls.Add(Me.Panel19)
        Me.Panel16.Controls.Add(Me.Panel20)
        Me.Panel16.Controls.Add(Me.Panel21)
        Me.Panel16.Controls.Add(Me.Panel23)
        Me.Panel16.Controls.Add(Me.Panel25)
        Me.Panel16.Controls.Add(Me.Panel27)
        Me.Panel16.Controls.Add(Me.Panel31)
        Me.Panel16.Controls.Add(Me.Panel32)
        Me.Panel16.Location = New System.Drawing.Point(56, 298)
        Me.Panel16.Name = "Panel16"
        Me.Panel16.Size = New System.Drawing.Size(216, 96)
        Me.Panel16.TabIndex = 14
        '
        'Panel41
        '
        Me.Panel41.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel41.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.Panel41.Location = New System.Drawing.Point(184, 4)
        Me.Panel41.Name = "Panel41"
        Me.Panel41.Size = New System.Drawing.Size(26, 25)
        Me.Panel41.TabIndex = 25
        '
        'Panel29
        '
        Me.Panel29.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel29.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.Panel29.Location = New System.Drawing.Point(184, 66)
        Me.Panel29.Name = "Panel29"
        Me.Panel29.Size = New System.Drawing.Size(26, 25)
        Me.Panel29.TabIndex = 25
        '
        'Panel42
        '
        Me.Panel42.BackColor = System.Drawing.Color.Sienna
        Me.Panel42.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel42.Location = New System.Drawing.Point(173, 4)
        Me.Panel42.Name = "Panel42"
        Me.Panel42.Size = New System.Drawing.Size(10, 25)
        Me.Panel42.TabIndex = 24
        '
        'Panel30
        '
        Me.Panel30.BackColor = System.Drawing.Color.Black
        Me.Panel30.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel30.Location = New System.Drawing.Point(173, 66)
        Me.Panel30.Name = "Panel30"
        Me.Panel30.Size = New System.Drawing.Size(10, 25)
        Me.Panel30.TabIndex = 24
        '
        'Panel43
        '
        Me.Panel43.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel43.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Panel43.Location = New System.Drawing.Point(141, 4)
        Me.Panel43.Name = "Panel43"
        Me.Panel43.Size = New System.Drawing.Size(26, 25)
        Me.Panel43.TabIndex = 23
        '
        'Panel33
        '
        Me.Panel33.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel33.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Panel33.Location = New System.Drawing.Point(141, 66)
        Me.Panel33.Name = "Panel33"
        Me.Panel33.Size = New System.Drawing.Size(26, 25)
        Me.Panel33.TabIndex = 23
        '
        'Panel44
        '
        Me.Panel44.BackColor = System.Drawing.Color.Sienna
        Me.Panel44.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel44.Location = New System.Drawing.Point(130, 4)
        Me.Panel44.Name = "Panel44"
        Me.Panel44.Size = New System.Drawing.Size(10, 25)
        Me.Panel44.TabIndex = 22
        '
        'Panel34
        '
        Me.Panel34.BackColor = System.Drawing.Color.Sienna
        Me.Panel34.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel34.Location = New System.Drawing.Point(130, 66)
        Me.Panel34.Name = "Panel34"
        Me.Panel34.Size = New System.Drawing.Size(10, 25)
        Me.Panel34.TabIndex = 22
        '
        'Panel45
        '
        Me.Panel45.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel45.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Panel45.Location = New System.Drawing.Point(99, 4)
        Me.Panel45.Name = "Panel45"
        Me.Panel45.Size = New System.Drawing.Size(26, 25)
        Me.Panel45.TabIndex = 21
        '
        'Panel35
        '
        Me.Panel35.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel35.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Panel35.Location = New System.Drawing.Point(99, 66)
        Me.Panel35.Name = "Panel35"
        Me.Panel35.Size = New System.Drawing.Size(26, 25)
        Me.Panel35.TabIndex = 21
        '
        'Panel46
        '
        Me.Panel46.BackColor = System.Drawing.Color.Sienna
        Me.Panel46.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel46.Location = New System.Drawing.Point(88, 4)
        Me.Panel46.Name = "Panel46"
        Me.Panel46.Size = New System.Drawing.Size(10, 25)
        Me.Panel46.TabIndex = 20
        '
        'Panel36
        '
        Me.Panel36.BackColor = System.Drawing.Color.Gray
        Me.Panel36.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel36.Location = New System.Drawing.Point(88, 66)
        Me.Panel36.Name = "Panel36"
        Me.Panel36.Size = New System.Drawing.Size(10, 25)
        Me.Panel36.TabIndex = 20
        '
        'Panel47
        '
        Me.Panel47.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel47.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Panel47.Location = New System.Drawing.Point(56, 4)
        Me.Panel47.Name = "Panel47"
        Me.Panel47.Size = New System.Drawing.Size(26, 25)
        Me.Panel47.TabIndex = 19
        '
        'Panel37
        '
        Me.Panel37.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel37.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Panel37.Location = New System.Drawing.Point(56, 66)
        Me.Panel37.Name = "Panel37"
        Me.Panel37.Size = New System.Drawing.Size(26, 25)
        Me.Panel37.TabIndex = 19
        '
        'Panel48
        '
        Me.Panel48.BackColor = System.Drawing.Color.Sienna
        Me.Panel48.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel48.Location = New System.Drawing.Point(45, 4)
        Me.Panel48.Name = "Panel48"
        Me.Panel48.Size = New System.Drawing.Size(10, 25)
        Me.Panel48.TabIndex = 18
        '
        'Panel49
        '
        Me.Panel49.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel49.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Panel49.Location = New System.Drawing.Point(14, 4)
        Me.Panel49.Name = "Panel49"
        Me.Panel49.Size = New System.Drawing.Size(26, 25)
        Me.Panel49.TabIndex = 17
        '
        'Panel38
        '
        Me.Panel38.BackColor = System.Drawing.Color.Black
        Me.Panel38.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel38.Location = New System.Drawing.Point(45, 66)
        Me.Panel38.Name = "Panel38"
        Me.Panel38.Size = New System.Drawing.Size(10, 25)
        Me.Panel38.TabIndex = 18
        '
        'Panel50
        '
        Me.Panel50.BackColor = System.Drawing.Color.Sienna
        Me.Panel50.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel50.Location = New System.Drawing.Point(3, 4)
        Me.Panel50.Name = "Panel50"
        Me.Panel50.Size = New System.Drawing.Size(10, 25)
        Me.Panel50.TabIndex = 16
        '
        'Panel39
        '
        Me.Panel39.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel39.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Panel39.Location = New System.Drawing.Point(14, 66)
        Me.Panel39.Name = "Panel39"
        Me.Panel39.Size = New System.Drawing.Size(26, 25)
        Me.Panel39.TabIndex = 17
        '
        'Panel40
        '
        Me.Panel40.BackColor = System.Drawing.Color.Sienna
        Me.Panel40.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel40.Location = New System.Drawing.Point(3, 66)
        Me.Panel40.Name = "Panel40"
        Me.Panel40.Size = New System.Drawing.Size(10, 25)
        Me.Panel40.TabIndex = 16
        '
        'Panel17
        '
        Me.Panel17.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel17.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.Panel17.Location = New System.Drawing.Point(184, 35)
        Me.Panel17.Name = "Panel17"
        Me.Panel17.Size = New System.Drawing.Size(26, 25)
        Me.Panel17.TabIndex = 15
        '
        'Panel18
        '
        Me.Panel18.BackColor = System.Drawing.Color.Sienna
        Me.Panel18.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel18.Location = New System.Drawing.Point(173, 35)
        Me.Panel18.Name = "Panel18"
        Me.Panel18.Size = New System.Drawing.Size(10, 25)
        Me.Panel18.TabIndex = 14
        '
        'Panel19
        '
        Me.Panel19.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel19.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Panel19.Location = New System.Drawing.Point(141, 35)
        Me.Panel19.Name = "Panel19"
        Me.Panel19.Size = New System.Drawing.Size(26, 25)
        Me.Panel19.TabIndex = 13
        '
        'Panel20
        '
        Me.Panel20.BackColor = System.Drawing.Color.Gray
        Me.Panel20.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel20.Location = New System.Drawing.Point(130, 35)
        Me.Panel20.Name = "Panel20"
        Me.Panel20.Size = New System.Drawing.Size(10, 25)
        Me.Panel20.TabIndex = 12
        '
        'Panel21
        '
        Me.Panel21.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel21.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Panel21.Location = New System.Drawing.Point(99, 35)
        Me.Panel21.Name = "Panel21"
        Me.Panel21.Size = New System.Drawing.Size(26, 25)
        Me.Panel21.TabIndex = 11
        '
        'Panel23
        '
        Me.Panel23.BackColor = System.Drawing.Color.Black
        Me.Panel23.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel23.Location = New System.Drawing.Point(88, 35)
        Me.Panel23.Name = "Panel23"
        Me.Panel23.Size = New System.Drawing.Size(10, 25)
        Me.Panel23.TabIndex = 10
        '
        'Panel25
        '
        Me.Panel25.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel25.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Panel25.Location = New System.Drawing.Point(56, 35)
        Me.Panel25.Name = "Panel25"
        Me.Panel25.Size = New System.Drawing.Size(26, 25)
        Me.Panel25.TabIndex = 9
        '
        'Panel27
        '
        Me.Panel27.BackColor = System.Drawing.Color.Sienna
        Me.Panel27.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel27.Location = New System.Drawing.Point(45, 35)
        Me.Panel27.Name = "Panel27"
        Me.Panel27.Size = New System.Drawing.Size(10, 25)
        Me.Panel27.TabIndex = 8
        '
        'Panel31
        '
        Me.Panel31.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel31.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Panel31.Location = New System.Drawing.Point(14, 35)
        Me.Panel31.Name = "Panel31"
        Me.Panel31.Size = New System.Drawing.Size(26, 25)
        Me.Panel31.TabIndex = 7
        '
        'Panel32
        '
        Me.Panel32.BackColor = System.Drawing.Color.Gray
        Me.Panel32.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel32.Location = New System.Drawing.Point(3, 35)
        Me.Panel32.Name = "Panel32"
        Me.Panel32.Size = New System.Drawing.Size(10, 25)
        Me.Panel32.TabIndex = 6
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(114, 274)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(93, 15)
        Me.Label16.TabIndex = 13
        Me.Label16.Text = "12 Mods"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(226, 276)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(46, 13)
        Me.Label17.TabIndex = 12
        Me.Label17.Text = "----------->"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(58, 276)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(46, 13)
        Me.Label18.TabIndex = 11
        Me.Label18.Text = "<-----------"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label15.Location = New System.Drawing.Point(275, 63)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(50, 13)
        Me.Label15.TabIndex = 10
        Me.Label15.Text = "<--Αρχή--"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label14.Location = New System.Drawing.Point(2, 63)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(50, 13)
        Me.Label14.TabIndex = 9
        Me.Label14.Text = "--Αρχή-->"
        '
        'Panel14
        '
        Me.Panel14.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel14.Controls.Add(Me.PanelRCDDBBetween5)
        Me.Panel14.Controls.Add(Me.Panel28)
        Me.Panel14.Controls.Add(Me.PanelRCDDBBetween4)
        Me.Panel14.Controls.Add(Me.Panel26)
        Me.Panel14.Controls.Add(Me.PanelRCDDBBetween3)
        Me.Panel14.Controls.Add(Me.Panel24)
        Me.Panel14.Controls.Add(Me.PanelRCDDBBetween2)
        Me.Panel14.Controls.Add(Me.Panel22)
        Me.Panel14.Controls.Add(Me.PanelRCDDBUp)
        Me.Panel14.Controls.Add(Me.PanelRCDDBDown)
        Me.Panel14.Controls.Add(Me.PanelRCDDBBetween1)
        Me.Panel14.Controls.Add(Me.Panel15)
        Me.Panel14.Location = New System.Drawing.Point(56, 170)
        Me.Panel14.Name = "Panel14"
        Me.Panel14.Size = New System.Drawing.Size(216, 96)
        Me.Panel14.TabIndex = 8
        '
        'PanelRCDDBBetween5
        '
        Me.PanelRCDDBBetween5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelRCDDBBetween5.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.PanelRCDDBBetween5.Location = New System.Drawing.Point(184, 35)
        Me.PanelRCDDBBetween5.Name = "PanelRCDDBBetween5"
        Me.PanelRCDDBBetween5.Size = New System.Drawing.Size(26, 25)
        Me.PanelRCDDBBetween5.TabIndex = 15
        '
        'Panel28
        '
        Me.Panel28.BackColor = System.Drawing.Color.Sienna
        Me.Panel28.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel28.Location = New System.Drawing.Point(173, 35)
        Me.Panel28.Name = "Panel28"
        Me.Panel28.Size = New System.Drawing.Size(10, 25)
        Me.Panel28.TabIndex = 14
        '
        'PanelRCDDBBetween4
        '
        Me.PanelRCDDBBetween4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelRCDDBBetween4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PanelRCDDBBetween4.Location = New System.Drawing.Point(141, 35)
        Me.PanelRCDDBBetween4.Name = "PanelRCDDBBetween4"
        Me.PanelRCDDBBetween4.Size = New System.Drawing.Size(26, 25)
        Me.PanelRCDDBBetween4.TabIndex = 13
        '
        'Panel26
        '
        Me.Panel26.BackColor = System.Drawing.Color.Sienna
        Me.Panel26.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel26.Location = New System.Drawing.Point(130, 35)
        Me.Panel26.Name = "Panel26"
        Me.Panel26.Size = New System.Drawing.Size(10, 25)
        Me.Panel26.TabIndex = 12
        '
        'PanelRCDDBBetween3
        '
        Me.PanelRCDDBBetween3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelRCDDBBetween3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PanelRCDDBBetween3.Location = New System.Drawing.Point(99, 35)
        Me.PanelRCDDBBetween3.Name = "PanelRCDDBBetween3"
        Me.PanelRCDDBBetween3.Size = New System.Drawing.Size(26, 25)
        Me.PanelRCDDBBetween3.TabIndex = 11
        '
        'Panel24
        '
        Me.Panel24.BackColor = System.Drawing.Color.Sienna
        Me.Panel24.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel24.Location = New System.Drawing.Point(88, 35)
        Me.Panel24.Name = "Panel24"
        Me.Panel24.Size = New System.Drawing.Size(10, 25)
        Me.Panel24.TabIndex = 10
        '
        'PanelRCDDBBetween2
        '
        Me.PanelRCDDBBetween2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelRCDDBBetween2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PanelRCDDBBetween2.Location = New System.Drawing.Point(56, 35)
        Me.PanelRCDDBBetween2.Name = "PanelRCDDBBetween2"
        Me.PanelRCDDBBetween2.Size = New System.Drawing.Size(26, 25)
        Me.PanelRCDDBBetween2.TabIndex = 9
        '
        'Panel22
        '
        Me.Panel22.BackColor = System.Drawing.Color.Sienna
        Me.Panel22.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel22.Location = New System.Drawing.Point(45, 35)
        Me.Panel22.Name = "Panel22"
        Me.Panel22.Size = New System.Drawing.Size(10, 25)
        Me.Panel22.TabIndex = 8
        '
        'PanelRCDDBUp
        '
        Me.PanelRCDDBUp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelRCDDBUp.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PanelRCDDBUp.Location = New System.Drawing.Point(3, 3)
        Me.PanelRCDDBUp.Name = "PanelRCDDBUp"
        Me.PanelRCDDBUp.Size = New System.Drawing.Size(208, 25)
        Me.PanelRCDDBUp.TabIndex = 4
        '
        'PanelRCDDBDown
        '
        Me.PanelRCDDBDown.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelRCDDBDown.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PanelRCDDBDown.Location = New System.Drawing.Point(3, 66)
        Me.PanelRCDDBDown.Name = "PanelRCDDBDown"
        Me.PanelRCDDBDown.Size = New System.Drawing.Size(208, 25)
        Me.PanelRCDDBDown.TabIndex = 5
        '
        'PanelRCDDBBetween1
        '
        Me.PanelRCDDBBetween1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelRCDDBBetween1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PanelRCDDBBetween1.Location = New System.Drawing.Point(14, 35)
        Me.PanelRCDDBBetween1.Name = "PanelRCDDBBetween1"
        Me.PanelRCDDBBetween1.Size = New System.Drawing.Size(26, 25)
        Me.PanelRCDDBBetween1.TabIndex = 7
        '
        'Panel15
        '
        Me.Panel15.BackColor = System.Drawing.Color.Sienna
        Me.Panel15.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel15.Location = New System.Drawing.Point(3, 35)
        Me.Panel15.Name = "Panel15"
        Me.Panel15.Size = New System.Drawing.Size(10, 25)
        Me.Panel15.TabIndex = 6
        '
        'Label13
        '
        Me.Label13.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label13.Location = New System.Drawing.Point(4, 140)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(321, 2)
        Me.Label13.TabIndex = 7
        Me.Label13.Text = " "
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(29, 151)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(245, 13)
        Me.Label12.TabIndex = 6
        Me.Label12.Text = "Μέσα προστασίας έναντι διαρροής προς τη γη "
        '
        'Panel13
        '
        Me.Panel13.BackColor = System.Drawing.Color.Lime
        Me.Panel13.Location = New System.Drawing.Point(4, 147)
        Me.Panel13.Name = "Panel13"
        Me.Panel13.Size = New System.Drawing.Size(21, 21)
        Me.Panel13.TabIndex = 5
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(29, 6)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(36, 13)
        Me.Label11.TabIndex = 4
        Me.Label11.Text = "Άφιξη"
        '
        'Panel12
        '
        Me.Panel12.BackColor = System.Drawing.Color.Red
        Me.Panel12.Location = New System.Drawing.Point(4, 2)
        Me.Panel12.Name = "Panel12"
        Me.Panel12.Size = New System.Drawing.Size(21, 21)
        Me.Panel12.TabIndex = 3
        '
        'PanelIncomerDBUp
        '
        Me.PanelIncomerDBUp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelIncomerDBUp.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PanelIncomerDBUp.Location = New System.Drawing.Point(137, 4)
        Me.PanelIncomerDBUp.Name = "PanelIncomerDBUp"
        Me.PanelIncomerDBUp.Size = New System.Drawing.Size(55, 25)
        Me.PanelIncomerDBUp.TabIndex = 2
        '
        'PanelIncomerDBDown
        '
        Me.PanelIncomerDBDown.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelIncomerDBDown.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PanelIncomerDBDown.Location = New System.Drawing.Point(137, 108)
        Me.PanelIncomerDBDown.Name = "PanelIncomerDBDown"
        Me.PanelIncomerDBDown.Size = New System.Drawing.Size(55, 25)
        Me.PanelIncomerDBDown.TabIndex = 1
        '
        'Panel11
        '
        Me.Panel11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel11.Controls.Add(Me.PanelIncomerDBInDownRight)
        Me.Panel11.Controls.Add(Me.PanelIncomerDBInUpRight)
        Me.Panel11.Controls.Add(Me.PanelIncomerDBInUpLeft)
        Me.Panel11.Controls.Add(Me.PanelIncomerDBInDownLeft)
        Me.Panel11.Location = New System.Drawing.Point(56, 31)
        Me.Panel11.Name = "Panel11"
        Me.Panel11.Size = New System.Drawing.Size(216, 75)
        Me.Panel11.TabIndex = 0
        '
        'PanelIncomerDBInDownRight
        '
        Me.PanelIncomerDBInDownRight.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelIncomerDBInDownRight.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PanelIncomerDBInDownRight.Location = New System.Drawing.Point(156, 45)
        Me.PanelIncomerDBInDownRight.Name = "PanelIncomerDBInDownRight"
        Me.PanelIncomerDBInDownRight.Size = New System.Drawing.Size(55, 25)
        Me.PanelIncomerDBInDownRight.TabIndex = 6
        '
        'PanelIncomerDBInUpRight
        '
        Me.PanelIncomerDBInUpRight.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelIncomerDBInUpRight.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PanelIncomerDBInUpRight.Location = New System.Drawing.Point(156, 3)
        Me.PanelIncomerDBInUpRight.Name = "PanelIncomerDBInUpRight"
        Me.PanelIncomerDBInUpRight.Size = New System.Drawing.Size(55, 25)
        Me.PanelIncomerDBInUpRight.TabIndex = 5
        '
        'PanelIncomerDBInUpLeft
        '
        Me.PanelIncomerDBInUpLeft.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelIncomerDBInUpLeft.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PanelIncomerDBInUpLeft.Location = New System.Drawing.Point(3, 3)
        Me.PanelIncomerDBInUpLeft.Name = "PanelIncomerDBInUpLeft"
        Me.PanelIncomerDBInUpLeft.Size = New System.Drawing.Size(55, 25)
        Me.PanelIncomerDBInUpLeft.TabIndex = 4
        '
        'PanelIncomerDBInDownLeft
        '
        Me.PanelIncomerDBInDownLeft.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelIncomerDBInDownLeft.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PanelIncomerDBInDownLeft.Location = New System.Drawing.Point(3, 45)
        Me.PanelIncomerDBInDownLeft.Name = "PanelIncomerDBInDownLeft"
        Me.PanelIncomerDBInDownLeft.Size = New System.Drawing.Size(55, 25)
        Me.PanelIncomerDBInDownLeft.TabIndex = 3
        '
        'PanelTemplate
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(1012, 532)
        Me.Controls.Add(Me.Panel10)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.GroupBox6)
        Me.Controls.Add(Me.GroupBox8)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "PanelTemplate"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Μορφές όψεως πίνακα"
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox11.ResumeLayout(False)
        Me.GroupBox11.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.NumericUpDown5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox10.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.Panel7.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.Panel10.ResumeLayout(False)
        Me.Panel10.PerformLayout()
        Me.Panel16.ResumeLayout(False)
        Me.Panel14.ResumeLayout(False)
        Me.Panel11.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents GroupBox10 As System.Windows.Forms.GroupBox
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents PanelRCDInBusbarDownRight As System.Windows.Forms.Panel
    Friend WithEvents PanelRCDInBusbarUpRight As System.Windows.Forms.Panel
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents PanelIncomerDown As System.Windows.Forms.Panel
    Friend WithEvents PanelIncomerUp As System.Windows.Forms.Panel
    Friend WithEvents PanelRCDdown As System.Windows.Forms.Panel
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents PanelRCDup As System.Windows.Forms.Panel
End Class
