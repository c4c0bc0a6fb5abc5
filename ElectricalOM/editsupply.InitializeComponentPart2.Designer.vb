Partial Class editsupply
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart2()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(editsupply))
        Me.NumericUpDown2.Location = New System.Drawing.Point(321, 81)
        Me.NumericUpDown2.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.NumericUpDown2.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.NumericUpDown2.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUpDown2.Name = "NumericUpDown2"
        Me.NumericUpDown2.Size = New System.Drawing.Size(58, 23)
        Me.NumericUpDown2.TabIndex = 4
        Me.NumericUpDown2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NumericUpDown2.Value = New Decimal(New Integer() {4, 0, 0, 0})
        '
        'RadioButton5
        '
        Me.RadioButton5.AutoSize = True
        Me.RadioButton5.Location = New System.Drawing.Point(12, 81)
        Me.RadioButton5.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.RadioButton5.Name = "RadioButton5"
        Me.RadioButton5.Size = New System.Drawing.Size(111, 19)
        Me.RadioButton5.TabIndex = 2
        Me.RadioButton5.TabStop = True
        Me.RadioButton5.Text = "Άλλο:Φωτισμός"
        Me.RadioButton5.UseVisualStyleBackColor = True
        '
        'Label59
        '
        Me.Label59.AutoSize = True
        Me.Label59.Location = New System.Drawing.Point(385, 84)
        Me.Label59.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(17, 15)
        Me.Label59.TabIndex = 99
        Me.Label59.Text = "%"
        '
        'LinkLabelVoltageRegulation
        '
        Me.LinkLabelVoltageRegulation.AutoSize = True
        Me.LinkLabelVoltageRegulation.Location = New System.Drawing.Point(261, 130)
        Me.LinkLabelVoltageRegulation.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LinkLabelVoltageRegulation.Name = "LinkLabelVoltageRegulation"
        Me.LinkLabelVoltageRegulation.Size = New System.Drawing.Size(106, 15)
        Me.LinkLabelVoltageRegulation.TabIndex = 116
        Me.LinkLabelVoltageRegulation.TabStop = True
        Me.LinkLabelVoltageRegulation.Text = "Voltage Regulation"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.PictureBoxTxClass)
        Me.GroupBox1.Controls.Add(Me.ComboBoxCoolingClass)
        Me.GroupBox1.Controls.Add(Me.PictureBox4)
        Me.GroupBox1.Controls.Add(Me.LabelTxClass)
        Me.GroupBox1.Controls.Add(Me.Label88)
        Me.GroupBox1.Controls.Add(Me.NumericUpDownContLoadkVA)
        Me.GroupBox1.Controls.Add(Me.Label87)
        Me.GroupBox1.Controls.Add(Me.Label86)
        Me.GroupBox1.Controls.Add(Me.LinkLabelTolerance)
        Me.GroupBox1.Controls.Add(Me.PictureBoxPf)
        Me.GroupBox1.Controls.Add(Me.ButtonPfCalc)
        Me.GroupBox1.Controls.Add(Me.PictureBoxLoadCapacity)
        Me.GroupBox1.Controls.Add(Me.TextBox2)
        Me.GroupBox1.Controls.Add(Me.ButtonCalcIsc)
        Me.GroupBox1.Controls.Add(Me.NumericUpDownkVA)
        Me.GroupBox1.Controls.Add(Me.NumericUpDownZper)
        Me.GroupBox1.Controls.Add(Me.PanelXo)
        Me.GroupBox1.Controls.Add(Me.Label52)
        Me.GroupBox1.Controls.Add(Me.Label55)
        Me.GroupBox1.Controls.Add(Me.LabelMulti)
        Me.GroupBox1.Controls.Add(Me.Label58)
        Me.GroupBox1.Controls.Add(Me.PanelTransformer)
        Me.GroupBox1.Controls.Add(Me.GroupBoxShortCircuitSetting)
        Me.GroupBox1.Location = New System.Drawing.Point(7, 205)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.GroupBox1.Size = New System.Drawing.Size(693, 131)
        Me.GroupBox1.TabIndex = 9
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Χαρακτηριστικά πηγής"
        Me.GroupBox1.Visible = False
        '
        'PictureBoxTxClass
        '
        Me.PictureBoxTxClass.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PictureBoxTxClass.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBoxTxClass.Image = CType(resources.GetObject("PictureBoxTxClass.Image"), System.Drawing.Image)
        Me.PictureBoxTxClass.Location = New System.Drawing.Point(654, 67)
        Me.PictureBoxTxClass.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.PictureBoxTxClass.Name = "PictureBoxTxClass"
        Me.PictureBoxTxClass.Size = New System.Drawing.Size(18, 18)
        Me.PictureBoxTxClass.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBoxTxClass.TabIndex = 124
        Me.PictureBoxTxClass.TabStop = False
        '
        'ComboBoxCoolingClass
        '
        Me.ComboBoxCoolingClass.DropDownWidth = 75
        Me.ComboBoxCoolingClass.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ComboBoxCoolingClass.FormattingEnabled = True
        Me.ComboBoxCoolingClass.Items.AddRange(New Object() {"ONAN", "ONAF", "OFAF", "ODAF", "ONWF", "OFWF", "ODWF", "KNAN", "KNAF", "KFAF", "KDAF", "KFWF", "KDWF", "AA", "AFA", "AA/FA", "ANV", "GA"})
        Me.ComboBoxCoolingClass.Location = New System.Drawing.Point(576, 64)
        Me.ComboBoxCoolingClass.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ComboBoxCoolingClass.Name = "ComboBoxCoolingClass"
        Me.ComboBoxCoolingClass.Size = New System.Drawing.Size(70, 23)
        Me.ComboBoxCoolingClass.TabIndex = 118
        '
        'PictureBox4
        '
        Me.PictureBox4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PictureBox4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox4.Image = CType(resources.GetObject("PictureBox4.Image"), System.Drawing.Image)
        Me.PictureBox4.Location = New System.Drawing.Point(654, 13)
        Me.PictureBox4.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(18, 18)
        Me.PictureBox4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox4.TabIndex = 123
        Me.PictureBox4.TabStop = False
        '
        'LabelTxClass
        '
        Me.LabelTxClass.AutoSize = True
        Me.LabelTxClass.Location = New System.Drawing.Point(537, 67)
        Me.LabelTxClass.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LabelTxClass.Name = "LabelTxClass"
        Me.LabelTxClass.Size = New System.Drawing.Size(34, 15)
        Me.LabelTxClass.TabIndex = 115
        Me.LabelTxClass.Text = "Class"
        Me.ToolTip1.SetToolTip(Me.LabelTxClass, "Cooling class")
        '
        'Label88
        '
        Me.Label88.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label88.Location = New System.Drawing.Point(513, 13)
        Me.Label88.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label88.Name = "Label88"
        Me.Label88.Size = New System.Drawing.Size(2, 100)
        Me.Label88.TabIndex = 122
        Me.Label88.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'NumericUpDownContLoadkVA
        '
        Me.NumericUpDownContLoadkVA.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NumericUpDownContLoadkVA.Location = New System.Drawing.Point(576, 38)
        Me.NumericUpDownContLoadkVA.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.NumericUpDownContLoadkVA.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.NumericUpDownContLoadkVA.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUpDownContLoadkVA.Name = "NumericUpDownContLoadkVA"
        Me.NumericUpDownContLoadkVA.Size = New System.Drawing.Size(70, 23)
        Me.NumericUpDownContLoadkVA.TabIndex = 7
        Me.NumericUpDownContLoadkVA.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NumericUpDownContLoadkVA.Value = New Decimal(New Integer() {501, 0, 0, 0})
        '
        'Label87
        '
        Me.Label87.AutoSize = True
        Me.Label87.Location = New System.Drawing.Point(546, 40)
        Me.Label87.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label87.Name = "Label87"
        Me.Label87.Size = New System.Drawing.Size(27, 15)
        Me.Label87.TabIndex = 121
        Me.Label87.Text = "kVA"
        Me.Label87.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label86
        '
        Me.Label86.AutoSize = True
        Me.Label86.Location = New System.Drawing.Point(552, 94)
        Me.Label86.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label86.Name = "Label86"
        Me.Label86.Size = New System.Drawing.Size(15, 15)
        Me.Label86.TabIndex = 119
        Me.Label86.Text = "A"
        Me.Label86.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LinkLabelTolerance
        '
        Me.LinkLabelTolerance.AutoSize = True
        Me.LinkLabelTolerance.Location = New System.Drawing.Point(323, 54)
        Me.LinkLabelTolerance.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LinkLabelTolerance.Name = "LinkLabelTolerance"
        Me.LinkLabelTolerance.Size = New System.Drawing.Size(31, 15)
        Me.LinkLabelTolerance.TabIndex = 117
        Me.LinkLabelTolerance.TabStop = True
        Me.LinkLabelTolerance.Text = "±0%"
        Me.LinkLabelTolerance.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.LinkLabelTolerance, "Set the impedance tolerance %")
        '
        'PictureBoxPf
        '
        Me.PictureBoxPf.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PictureBoxPf.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBoxPf.Image = CType(resources.GetObject("PictureBoxPf.Image"), System.Drawing.Image)
        Me.PictureBoxPf.Location = New System.Drawing.Point(487, 83)
        Me.PictureBoxPf.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.PictureBoxPf.Name = "PictureBoxPf"
        Me.PictureBoxPf.Size = New System.Drawing.Size(18, 18)
        Me.PictureBoxPf.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBoxPf.TabIndex = 115
        Me.PictureBoxPf.TabStop = False
        '
        'ButtonPfCalc
        '
        Me.ButtonPfCalc.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButtonPfCalc.Location = New System.Drawing.Point(360, 65)
        Me.ButtonPfCalc.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ButtonPfCalc.Name = "ButtonPfCalc"
        Me.ButtonPfCalc.Size = New System.Drawing.Size(122, 48)
        Me.ButtonPfCalc.TabIndex = 6
        Me.ButtonPfCalc.Text = "Υπολ." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Συντ. ισχύος"
        Me.ButtonPfCalc.UseVisualStyleBackColor = True
        '
        'PictureBoxLoadCapacity
        '
        Me.PictureBoxLoadCapacity.Location = New System.Drawing.Point(666, 93)
        Me.PictureBoxLoadCapacity.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.PictureBoxLoadCapacity.Name = "PictureBoxLoadCapacity"
        Me.PictureBoxLoadCapacity.Size = New System.Drawing.Size(19, 18)
        Me.PictureBoxLoadCapacity.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBoxLoadCapacity.TabIndex = 112
        Me.PictureBoxLoadCapacity.TabStop = False
        '
        'TextBox2
        '
        Me.TextBox2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox2.Location = New System.Drawing.Point(575, 90)
        Me.TextBox2.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(58, 23)
        Me.TextBox2.TabIndex = 8
        Me.TextBox2.TabStop = False
        Me.TextBox2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ButtonCalcIsc
        '
        Me.ButtonCalcIsc.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButtonCalcIsc.Location = New System.Drawing.Point(360, 13)
        Me.ButtonCalcIsc.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ButtonCalcIsc.Name = "ButtonCalcIsc"
        Me.ButtonCalcIsc.Size = New System.Drawing.Size(122, 48)
        Me.ButtonCalcIsc.TabIndex = 5
        Me.ButtonCalcIsc.Text = "Υπολογισμός " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Βραχυκυκλώματος"
        Me.ButtonCalcIsc.UseVisualStyleBackColor = True
        '
        'NumericUpDownkVA
        '
        Me.NumericUpDownkVA.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NumericUpDownkVA.Location = New System.Drawing.Point(248, 22)
        Me.NumericUpDownkVA.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.NumericUpDownkVA.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.NumericUpDownkVA.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUpDownkVA.Name = "NumericUpDownkVA"
        Me.NumericUpDownkVA.Size = New System.Drawing.Size(70, 23)
        Me.NumericUpDownkVA.TabIndex = 2
        Me.NumericUpDownkVA.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NumericUpDownkVA.Value = New Decimal(New Integer() {501, 0, 0, 0})
        '
        'NumericUpDownZper
        '
        Me.NumericUpDownZper.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NumericUpDownZper.DecimalPlaces = 2
        Me.NumericUpDownZper.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.NumericUpDownZper.Location = New System.Drawing.Point(248, 50)
        Me.NumericUpDownZper.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.NumericUpDownZper.Minimum = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.NumericUpDownZper.Name = "NumericUpDownZper"
        Me.NumericUpDownZper.Size = New System.Drawing.Size(70, 23)
        Me.NumericUpDownZper.TabIndex = 3
        Me.NumericUpDownZper.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NumericUpDownZper.Value = New Decimal(New Integer() {6, 0, 0, 0})
        '
        'PanelXo
        '
        Me.PanelXo.Controls.Add(Me.NumericUpDownGenXst)
        Me.PanelXo.Controls.Add(Me.NumericUpDownXo)
        Me.PanelXo.Controls.Add(Me.LabelXo)
        Me.PanelXo.Controls.Add(Me.LabelGenXd)
        Me.PanelXo.Location = New System.Drawing.Point(191, 75)
        Me.PanelXo.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.PanelXo.Name = "PanelXo"
        Me.PanelXo.Size = New System.Drawing.Size(128, 53)
        Me.PanelXo.TabIndex = 4
        '
        'NumericUpDownGenXst
        '
        Me.NumericUpDownGenXst.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NumericUpDownGenXst.DecimalPlaces = 2
        Me.NumericUpDownGenXst.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.NumericUpDownGenXst.Location = New System.Drawing.Point(57, 0)
        Me.NumericUpDownGenXst.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.NumericUpDownGenXst.Minimum = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.NumericUpDownGenXst.Name = "NumericUpDownGenXst"
        Me.NumericUpDownGenXst.Size = New System.Drawing.Size(70, 23)
        Me.NumericUpDownGenXst.TabIndex = 4
        Me.NumericUpDownGenXst.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NumericUpDownGenXst.Value = New Decimal(New Integer() {6, 0, 0, 0})
        '
        'NumericUpDownXo
        '
        Me.NumericUpDownXo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NumericUpDownXo.DecimalPlaces = 2
        Me.NumericUpDownXo.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.NumericUpDownXo.Location = New System.Drawing.Point(57, 25)
        Me.NumericUpDownXo.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.NumericUpDownXo.Minimum = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.NumericUpDownXo.Name = "NumericUpDownXo"
        Me.NumericUpDownXo.Size = New System.Drawing.Size(70, 23)
        Me.NumericUpDownXo.TabIndex = 5
        Me.NumericUpDownXo.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NumericUpDownXo.Value = New Decimal(New Integer() {6, 0, 0, 0})
        '
        'LabelXo
        '
        Me.LabelXo.AutoSize = True
        Me.LabelXo.Location = New System.Drawing.Point(4, 28)
        Me.LabelXo.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LabelXo.Name = "LabelXo"
        Me.LabelXo.Size = New System.Drawing.Size(42, 15)
        Me.LabelXo.TabIndex = 115
        Me.LabelXo.Text = "Xo (%)"
        Me.LabelXo.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.LabelXo, "Zero-sequence reactance" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Ref: CENELEC CLC/TR 50480")
        '
        'LabelGenXd
        '
        Me.LabelGenXd.AutoSize = True
        Me.LabelGenXd.Location = New System.Drawing.Point(5, 3)
        Me.LabelGenXd.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LabelGenXd.Name = "LabelGenXd"
        Me.LabelGenXd.Size = New System.Drawing.Size(48, 15)
        Me.LabelGenXd.TabIndex = 117
        Me.LabelGenXd.Text = "X''d (%)"
        Me.LabelGenXd.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.LabelGenXd, "Subtransient reactance")
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.Location = New System.Drawing.Point(199, 54)
        Me.Label52.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(35, 15)
        Me.Label52.TabIndex = 118
        Me.Label52.Text = "Z (%)"
        Me.Label52.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.Label52, "Source impedance")
        '
        'Label55
        '
        Me.Label55.AutoSize = True
        Me.Label55.Location = New System.Drawing.Point(202, 27)
        Me.Label55.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(27, 15)
        Me.Label55.TabIndex = 7
        Me.Label55.Text = "kVA"
        Me.Label55.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LabelMulti
        '
        Me.LabelMulti.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.LabelMulti.Location = New System.Drawing.Point(636, 94)
        Me.LabelMulti.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LabelMulti.Name = "LabelMulti"
        Me.LabelMulti.Size = New System.Drawing.Size(40, 15)
        Me.LabelMulti.TabIndex = 113
        Me.LabelMulti.Text = "1x"
        '
        'Label58
        '
        Me.Label58.AutoSize = True
        Me.Label58.Location = New System.Drawing.Point(560, 15)
        Me.Label58.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(80, 15)
        Me.Label58.TabIndex = 104
        Me.Label58.Text = "Load capacity"
        '
        'PanelTransformer
        '
        Me.PanelTransformer.Controls.Add(Me.Label1)
        Me.PanelTransformer.Controls.Add(Me.NumericUpDownPrimaryV)
        Me.PanelTransformer.Controls.Add(Me.NumericUpDownMVA)
        Me.PanelTransformer.Controls.Add(Me.Label22)
        Me.PanelTransformer.Location = New System.Drawing.Point(5, 15)
        Me.PanelTransformer.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.PanelTransformer.Name = "PanelTransformer"
        Me.PanelTransformer.Size = New System.Drawing.Size(184, 88)
        Me.PanelTransformer.TabIndex = 1
        Me.PanelTransformer.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(5, 37)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(64, 15)
        Me.Label1.TabIndex = 113
        Me.Label1.Text = "Primary kV"
        '
        'NumericUpDownPrimaryV
        '
        Me.NumericUpDownPrimaryV.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NumericUpDownPrimaryV.DecimalPlaces = 2
        Me.NumericUpDownPrimaryV.Location = New System.Drawing.Point(117, 33)
        Me.NumericUpDownPrimaryV.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.NumericUpDownPrimaryV.Maximum = New Decimal(New Integer() {5000, 0, 0, 0})
        Me.NumericUpDownPrimaryV.Minimum = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.NumericUpDownPrimaryV.Name = "NumericUpDownPrimaryV"
        Me.NumericUpDownPrimaryV.Size = New System.Drawing.Size(66, 23)
        Me.NumericUpDownPrimaryV.TabIndex = 1
        Me.NumericUpDownPrimaryV.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NumericUpDownPrimaryV.Value = New Decimal(New Integer() {11, 0, 0, 0})
        '
        'NumericUpDownMVA
        '
        Me.NumericUpDownMVA.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NumericUpDownMVA.DecimalPlaces = 2
        Me.NumericUpDownMVA.Location = New System.Drawing.Point(117, 7)
        Me.NumericUpDownMVA.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.NumericUpDownMVA.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.NumericUpDownMVA.Minimum = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.NumericUpDownMVA.Name = "NumericUpDownMVA"
        Me.NumericUpDownMVA.Size = New System.Drawing.Size(66, 23)
        Me.NumericUpDownMVA.TabIndex = 116
        Me.NumericUpDownMVA.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NumericUpDownMVA.Value = New Decimal(New Integer() {250, 0, 0, 0})
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(5, 10)
        Me.Label22.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(103, 15)
        Me.Label22.TabIndex = 117
        Me.Label22.Text = "Primary fault MVA"
        '
        'GroupBoxShortCircuitSetting
        '
        Me.GroupBoxShortCircuitSetting.Controls.Add(Me.PictureBox3)
        Me.GroupBoxShortCircuitSetting.Controls.Add(Me.RadioButtonSimplified)
        Me.GroupBoxShortCircuitSetting.Controls.Add(Me.RadioButtonAdvanced)
        Me.GroupBoxShortCircuitSetting.Location = New System.Drawing.Point(11, 17)
        Me.GroupBoxShortCircuitSetting.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.GroupBoxShortCircuitSetting.Name = "GroupBoxShortCircuitSetting"
        Me.GroupBoxShortCircuitSetting.Padding = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.GroupBoxShortCircuitSetting.Size = New System.Drawing.Size(164, 78)
        Me.GroupBoxShortCircuitSetting.TabIndex = 0
        Me.GroupBoxShortCircuitSetting.TabStop = False
        Me.GroupBoxShortCircuitSetting.Text = "Ρυθμίσεις σφάλματος"
        '
        'PictureBox3
        '
        Me.PictureBox3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PictureBox3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"), System.Drawing.Image)
        Me.PictureBox3.Location = New System.Drawing.Point(120, 50)
        Me.PictureBox3.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(18, 18)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox3.TabIndex = 116
        Me.PictureBox3.TabStop = False
        '
        'RadioButtonSimplified
        '
        Me.RadioButtonSimplified.AutoSize = True
        Me.RadioButtonSimplified.Location = New System.Drawing.Point(13, 50)
        Me.RadioButtonSimplified.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.RadioButtonSimplified.Name = "RadioButtonSimplified"
        Me.RadioButtonSimplified.Size = New System.Drawing.Size(78, 19)
        Me.RadioButtonSimplified.TabIndex = 1
        Me.RadioButtonSimplified.Text = "Simplified"
        Me.RadioButtonSimplified.UseVisualStyleBackColor = True
        '
        'RadioButtonAdvanced
        '
        Me.RadioButtonAdvanced.AutoSize = True
        Me.RadioButtonAdvanced.Checked = True
        Me.RadioButtonAdvanced.Location = New System.Drawing.Point(13, 23)
        Me.RadioButtonAdvanced.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.RadioButtonAdvanced.Name = "RadioButtonAdvanced"
        Me.RadioButtonAdvanced.Size = New System.Drawing.Size(68, 19)
        Me.RadioButtonAdvanced.TabIndex = 0
        Me.RadioButtonAdvanced.TabStop = True
        Me.RadioButtonAdvanced.Text = "Detailed"
        Me.RadioButtonAdvanced.UseVisualStyleBackColor = True
        '
        'NumericUpDownTransformerV
        '
        Me.NumericUpDownTransformerV.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NumericUpDownTransformerV.DecimalPlaces = 2
        Me.NumericUpDownTransformerV.Location = New System.Drawing.Point(327, 50)
        Me.NumericUpDownTransformerV.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.NumericUpDownTransformerV.Maximum = New Decimal(New Integer() {5000, 0, 0, 0})
        Me.NumericUpDownTransformerV.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUpDownTransformerV.Name = "NumericUpDownTransformerV"
        Me.NumericUpDownTransformerV.Size = New System.Drawing.Size(76, 23)
        Me.NumericUpDownTransformerV.TabIndex = 3
        Me.NumericUpDownTransformerV.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NumericUpDownTransformerV.Value = New Decimal(New Integer() {400, 0, 0, 0})
        Me.NumericUpDownTransformerV.Visible = False
        '
        'Button6
        '
        Me.Button6.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button6.Location = New System.Drawing.Point(704, 90)
        Me.Button6.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(97, 27)
        Me.Button6.TabIndex = 11
        Me.Button6.Text = "Ορισμός..."
        Me.Button6.UseVisualStyleBackColor = True
        Me.Button6.Visible = False
        '
        'CheckBoxExtraCables
        '
        Me.CheckBoxExtraCables.AutoSize = True
        Me.CheckBoxExtraCables.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CheckBoxExtraCables.Location = New System.Drawing.Point(704, 63)
        Me.CheckBoxExtraCables.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CheckBoxExtraCables.Name = "CheckBoxExtraCables"
        Me.CheckBoxExtraCables.Size = New System.Drawing.Size(130, 19)
        Me.CheckBoxExtraCables.TabIndex = 10
        Me.CheckBoxExtraCables.Text = "Oρισμός καλωδίων"
        Me.CheckBoxExtraCables.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.CheckBoxExtraCables.UseVisualStyleBackColor = True
        '
        'NumericUpDown3
        '
        Me.NumericUpDown3.DecimalPlaces = 2
        Me.NumericUpDown3.Location = New System.Drawing.Point(181, 51)
        Me.NumericUpDown3.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.NumericUpDown3.Maximum = New Decimal(New Integer() {5775, 0, 0, 65536})
        Me.NumericUpDown3.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUpDown3.Name = "NumericUpDown3"
        Me.NumericUpDown3.Size = New System.Drawing.Size(74, 23)
        Me.NumericUpDown3.TabIndex = 2
        Me.NumericUpDown3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NumericUpDown3.Value = New Decimal(New Integer() {230, 0, 0, 0})
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.Location = New System.Drawing.Point(9, 54)
        Me.Label47.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(86, 15)
        Me.Label47.TabIndex = 94
        Me.Label47.Text = "Τάση παροχής"
        Me.Label47.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label64
        '
        Me.Label64.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Label64.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label64.Location = New System.Drawing.Point(12, 40)
        Me.Label64.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(852, 2)
        Me.Label64.TabIndex = 88
        '
        'Label32
        '
        Me.Label32.Location = New System.Drawing.Point(9, 92)
        Me.Label32.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(113, 15)
        Me.Label32.TabIndex = 50
        Me.Label32.Text = "Σύστημα γείωσης"
        Me.Label32.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ComboBox4
        '
        Me.ComboBox4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox4.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ComboBox4.FormattingEnabled = True
        Me.ComboBox4.Items.AddRange(New Object() {"Μετασχηματιστής χαμηλής τάσης από υποσταθμό με μέγιστη ισχύ 1000kVA", "Παράλληλη λειτουργία δύο Μετασχηματιστών Ισχύος 1000kVA", "Τροφοδότηση αποκλειστικού πελάτη από Μετασχηματιστή Ισχύος 1600 kVA", "Διαμορφωμένη πηγή", "Μετασχηματιστής", "Γεννήτρια"})
        Me.ComboBox4.Location = New System.Drawing.Point(174, 7)
        Me.ComboBox4.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ComboBox4.Name = "ComboBox4"
        Me.ComboBox4.Size = New System.Drawing.Size(642, 23)
        Me.ComboBox4.TabIndex = 7
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.ComboBox1)
        Me.Panel5.Controls.Add(Me.ComboBox3)
        Me.Panel5.Controls.Add(Me.Label2)
        Me.Panel5.Controls.Add(Me.Label10)
        Me.Panel5.Location = New System.Drawing.Point(27, 38)
        Me.Panel5.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(497, 66)
        Me.Panel5.TabIndex = 8
        '
        'ComboBox3
        '
        Me.ComboBox3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox3.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ComboBox3.FormattingEnabled = True
        Me.ComboBox3.Location = New System.Drawing.Point(150, 37)
        Me.ComboBox3.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ComboBox3.Name = "ComboBox3"
        Me.ComboBox3.Size = New System.Drawing.Size(81, 23)
        Me.ComboBox3.TabIndex = 8
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(4, 9)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(138, 15)
        Me.Label2.TabIndex = 40
        Me.Label2.Text = "Καλώδιο παροχής"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(4, 40)
        Me.Label10.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(138, 15)
        Me.Label10.TabIndex = 42
        Me.Label10.Text = "Μήκος καλωδίου (m)"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label26
        '
        Me.Label26.Location = New System.Drawing.Point(15, 10)
        Me.Label26.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(141, 15)
        Me.Label26.TabIndex = 45
        Me.Label26.Text = "Μέθοδος τροφοδοσίας"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TextBox26
        '
        Me.TextBox26.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox26.Location = New System.Drawing.Point(88, 8)
        Me.TextBox26.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TextBox26.Name = "TextBox26"
        Me.TextBox26.Size = New System.Drawing.Size(284, 23)
        Me.TextBox26.TabIndex = 0
        '
        'Label30
        '
        Me.Label30.Location = New System.Drawing.Point(8, 10)
        Me.Label30.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(72, 15)
        Me.Label30.TabIndex = 25
        Me.Label30.Text = "Περιγραφή"
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'CheckBoxUseEarthingConductor
        '
        Me.CheckBoxUseEarthingConductor.AutoSize = True
        Me.CheckBoxUseEarthingConductor.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CheckBoxUseEarthingConductor.Location = New System.Drawing.Point(7, 6)
        Me.CheckBoxUseEarthingConductor.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CheckBoxUseEarthingConductor.Name = "CheckBoxUseEarthingConductor"
        Me.CheckBoxUseEarthingConductor.Size = New System.Drawing.Size(59, 19)
        Me.CheckBoxUseEarthingConductor.TabIndex = 0
        Me.CheckBoxUseEarthingConductor.Text = "Χρήση"
        Me.CheckBoxUseEarthingConductor.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Enabled = False
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button2.Location = New System.Drawing.Point(192, 94)
        Me.Button2.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(135, 31)
        Me.Button2.TabIndex = 2
        Me.Button2.Text = "Υπολογισμός..."
        Me.Button2.UseVisualStyleBackColor = True
        '
        'PanelTT_Ief
        '
        Me.PanelTT_Ief.Controls.Add(Me.TextBoxTT_Ief)
        Me.PanelTT_Ief.Controls.Add(Me.TextBoxTT_Ze)
        Me.PanelTT_Ief.Controls.Add(Me.Label23)
        Me.PanelTT_Ief.Controls.Add(Me.Label24)
        Me.PanelTT_Ief.Location = New System.Drawing.Point(7, 470)
        Me.PanelTT_Ief.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.PanelTT_Ief.Name = "PanelTT_Ief"
        Me.PanelTT_Ief.Size = New System.Drawing.Size(826, 36)
        Me.PanelTT_Ief.TabIndex = 46
        Me.PanelTT_Ief.Visible = False
        '
        'TextBoxTT_Ief
        '
        Me.TextBoxTT_Ief.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxTT_Ief.Location = New System.Drawing.Point(558, 8)
        Me.TextBoxTT_Ief.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TextBoxTT_Ief.Name = "TextBoxTT_Ief"
        Me.TextBoxTT_Ief.ReadOnly = True
        Me.TextBoxTT_Ief.Size = New System.Drawing.Size(65, 23)
        Me.TextBoxTT_Ief.TabIndex = 29
        Me.TextBoxTT_Ief.TabStop = False
        Me.TextBoxTT_Ief.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBoxTT_Ze
        '
        Me.TextBoxTT_Ze.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxTT_Ze.Location = New System.Drawing.Point(757, 8)
        Me.TextBoxTT_Ze.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TextBoxTT_Ze.Name = "TextBoxTT_Ze"
        Me.TextBoxTT_Ze.ReadOnly = True
        Me.TextBoxTT_Ze.Size = New System.Drawing.Size(65, 23)
        Me.TextBoxTT_Ze.TabIndex = 31
        Me.TextBoxTT_Ze.TabStop = False
        Me.TextBoxTT_Ze.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TextBoxTT_Ze.Visible = False
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(4, 10)
        Me.Label23.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(502, 15)
        Me.Label23.TabIndex = 28
        Me.Label23.Text = "Ένταση ρεύματος βλάβης προς τη γη στην αφετηρία με αγωγό και ηλεκτρόδιο γείωσης (k" &
    "Α)"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(713, 12)
        Me.Label24.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(37, 15)
        Me.Label24.TabIndex = 30
        Me.Label24.Text = "Ze(Ω)"
        Me.Label24.Visible = False
        '
        'NumericUpDownRa_electrode
        '
        Me.NumericUpDownRa_electrode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NumericUpDownRa_electrode.DecimalPlaces = 3
        Me.NumericUpDownRa_electrode.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.NumericUpDownRa_electrode.Location = New System.Drawing.Point(192, 27)
        Me.NumericUpDownRa_electrode.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.NumericUpDownRa_electrode.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.NumericUpDownRa_electrode.Name = "NumericUpDownRa_electrode"
        Me.NumericUpDownRa_electrode.Size = New System.Drawing.Size(135, 23)
        Me.NumericUpDownRa_electrode.TabIndex = 1
        Me.NumericUpDownRa_electrode.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label9
        '
        Me.Label9.AccessibleRole = System.Windows.Forms.AccessibleRole.TitleBar
        Me.Label9.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label9.ForeColor = System.Drawing.Color.Black
        Me.Label9.Location = New System.Drawing.Point(266, 648)
        Me.Label9.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(597, 21)
        Me.Label9.TabIndex = 1
        Me.Label9.Text = "L"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBox11
        '
        Me.TextBox11.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.TextBox11.Location = New System.Drawing.Point(-54, 23)
        Me.TextBox11.Name = "TextBox11"
        Me.TextBox11.ReadOnly = True
        Me.TextBox11.Size = New System.Drawing.Size(58, 23)
        Me.TextBox11.TabIndex = 24
        '
        'TextBox15
        '
        Me.TextBox15.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.TextBox15.Location = New System.Drawing.Point(-44, 23)
        Me.TextBox15.Name = "TextBox15"
        Me.TextBox15.ReadOnly = True
        Me.TextBox15.Size = New System.Drawing.Size(1, 23)
        Me.TextBox15.TabIndex = 24
        '
        'TextBox16
        '
        Me.TextBox16.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.TextBox16.Location = New System.Drawing.Point(-54, 13)
        Me.TextBox16.Name = "TextBox16"
        Me.TextBox16.ReadOnly = True
        Me.TextBox16.Size = New System.Drawing.Size(57, 23)
        Me.TextBox16.TabIndex = 7
        '
        'Label18
        '
        Me.Label18.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(-81, 1)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(112, 8)
        Me.Label18.TabIndex = 5
        Me.Label18.Text = "Επαγωγική/Χωρητική Αντίσταση"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TextBox17
        '
        Me.TextBox17.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.TextBox17.Location = New System.Drawing.Point(-44, 13)
        Me.TextBox17.Name = "TextBox17"
        Me.TextBox17.ReadOnly = True
        Me.TextBox17.Size = New System.Drawing.Size(1, 23)
        Me.TextBox17.TabIndex = 6
        '
        'Label17
        '
        Me.Label17.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(-44, 1)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(1, 8)
        Me.Label17.TabIndex = 4
        Me.Label17.Text = "Ωμική Αντίσταση"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label19
        '
        Me.Label19.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(4, 10)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(1, 7)
        Me.Label19.TabIndex = 25
        Me.Label19.Text = "Label19"
        '
        'Label20
        '
        Me.Label20.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(4, 27)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(1, 13)
        Me.Label20.TabIndex = 26
        Me.Label20.Text = "Label20"
        '
        'TextBox14
        '
        Me.TextBox14.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.TextBox14.Location = New System.Drawing.Point(109, 61)
        Me.TextBox14.Name = "TextBox14"
        Me.TextBox14.ReadOnly = True
        Me.TextBox14.Size = New System.Drawing.Size(58, 23)
        Me.TextBox14.TabIndex = 24
        '
        'TextBox13
        '
        Me.TextBox13.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.TextBox13.Location = New System.Drawing.Point(46, 61)
        Me.TextBox13.Name = "TextBox13"
        Me.TextBox13.ReadOnly = True
        Me.TextBox13.Size = New System.Drawing.Size(28, 23)
        Me.TextBox13.TabIndex = 24
        '
        'TextBox12
        '
        Me.TextBox12.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.TextBox12.Location = New System.Drawing.Point(261, 39)
        Me.TextBox12.Name = "TextBox12"
        Me.TextBox12.ReadOnly = True
        Me.TextBox12.Size = New System.Drawing.Size(57, 23)
        Me.TextBox12.TabIndex = 7
        '
        'TextBox18
        '
        Me.TextBox18.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.TextBox18.Location = New System.Drawing.Point(109, 61)
        Me.TextBox18.Name = "TextBox18"
        Me.TextBox18.ReadOnly = True
        Me.TextBox18.Size = New System.Drawing.Size(58, 23)
        Me.TextBox18.TabIndex = 24
        '
        'TextBox19
        '
        Me.TextBox19.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.TextBox19.Location = New System.Drawing.Point(46, 61)
        Me.TextBox19.Name = "TextBox19"
        Me.TextBox19.ReadOnly = True
        Me.TextBox19.Size = New System.Drawing.Size(28, 23)
        Me.TextBox19.TabIndex = 24
        '
        'TextBox20
        '
        Me.TextBox20.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.TextBox20.Location = New System.Drawing.Point(360, 35)
        Me.TextBox20.Name = "TextBox20"
        Me.TextBox20.ReadOnly = True
        Me.TextBox20.Size = New System.Drawing.Size(57, 23)
        Me.TextBox20.TabIndex = 7
        '
        'ToolTip1
        '
        Me.ToolTip1.AutoPopDelay = 20000
        Me.ToolTip1.InitialDelay = 500
        Me.ToolTip1.ReshowDelay = 100
        '
        'ButtonArcFlashStudy
        '
        Me.ButtonArcFlashStudy.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButtonArcFlashStudy.Image = CType(resources.GetObject("ButtonArcFlashStudy.Image"), System.Drawing.Image)
        Me.ButtonArcFlashStudy.Location = New System.Drawing.Point(44, 17)
        Me.ButtonArcFlashStudy.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ButtonArcFlashStudy.Name = "ButtonArcFlashStudy"
        Me.ButtonArcFlashStudy.Size = New System.Drawing.Size(99, 53)
        Me.ButtonArcFlashStudy.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.ButtonArcFlashStudy, "MV Panel Arc flash study")
        Me.ButtonArcFlashStudy.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.AutoSize = True
    End Sub

End Class
