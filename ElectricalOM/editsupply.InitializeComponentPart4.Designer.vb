Partial Class editsupply
    Inherits System.Windows.Forms.Form


    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart4()

        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(editsupply))
        Me.TabPageOthers.TabIndex = 3
        Me.TabPageOthers.Text = "LV Προστασία παρόχου"
        Me.CheckBoxIncomerOverload.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckBoxIncomerOverload.Location = New System.Drawing.Point(533, 433)
        Me.CheckBoxIncomerOverload.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CheckBoxIncomerOverload.Name = "CheckBoxIncomerOverload"
        Me.CheckBoxIncomerOverload.Size = New System.Drawing.Size(300, 51)
        Me.CheckBoxIncomerOverload.TabIndex = 7
        Me.CheckBoxIncomerOverload.Text = "Overcurrent protection is provided by the main protective device of the consumer"
        Me.CheckBoxIncomerOverload.UseVisualStyleBackColor = True
        '
        'GroupBoxShowSymbols
        '
        Me.GroupBoxShowSymbols.Controls.Add(Me.CheckBoxShowEACDevice)
        Me.GroupBoxShowSymbols.Controls.Add(Me.CheckBoxShowMeter)
        Me.GroupBoxShowSymbols.Controls.Add(Me.CheckBoxShowTail)
        Me.GroupBoxShowSymbols.Location = New System.Drawing.Point(526, 212)
        Me.GroupBoxShowSymbols.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.GroupBoxShowSymbols.Name = "GroupBoxShowSymbols"
        Me.GroupBoxShowSymbols.Padding = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.GroupBoxShowSymbols.Size = New System.Drawing.Size(307, 198)
        Me.GroupBoxShowSymbols.TabIndex = 5
        Me.GroupBoxShowSymbols.TabStop = False
        Me.GroupBoxShowSymbols.Text = "Εμφάνιση συμβόλων"
        '
        'CheckBoxShowEACDevice
        '
        Me.CheckBoxShowEACDevice.AutoSize = True
        Me.CheckBoxShowEACDevice.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckBoxShowEACDevice.Location = New System.Drawing.Point(24, 53)
        Me.CheckBoxShowEACDevice.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CheckBoxShowEACDevice.Name = "CheckBoxShowEACDevice"
        Me.CheckBoxShowEACDevice.Size = New System.Drawing.Size(168, 19)
        Me.CheckBoxShowEACDevice.TabIndex = 1
        Me.CheckBoxShowEACDevice.Text = "Μέσο προστασία παρόχου"
        Me.CheckBoxShowEACDevice.UseVisualStyleBackColor = True
        '
        'CheckBoxShowMeter
        '
        Me.CheckBoxShowMeter.AutoSize = True
        Me.CheckBoxShowMeter.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckBoxShowMeter.Location = New System.Drawing.Point(24, 145)
        Me.CheckBoxShowMeter.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CheckBoxShowMeter.Name = "CheckBoxShowMeter"
        Me.CheckBoxShowMeter.Size = New System.Drawing.Size(79, 19)
        Me.CheckBoxShowMeter.TabIndex = 4
        Me.CheckBoxShowMeter.Text = "Μετρητής"
        Me.CheckBoxShowMeter.UseVisualStyleBackColor = True
        '
        'CheckBoxShowTail
        '
        Me.CheckBoxShowTail.AutoSize = True
        Me.CheckBoxShowTail.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckBoxShowTail.Location = New System.Drawing.Point(24, 97)
        Me.CheckBoxShowTail.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CheckBoxShowTail.Name = "CheckBoxShowTail"
        Me.CheckBoxShowTail.Size = New System.Drawing.Size(126, 19)
        Me.CheckBoxShowTail.TabIndex = 3
        Me.CheckBoxShowTail.Text = "Αγωγός meter tails"
        Me.CheckBoxShowTail.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.CheckBoxUseEACProtection)
        Me.Panel2.Location = New System.Drawing.Point(422, 202)
        Me.Panel2.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(79, 33)
        Me.Panel2.TabIndex = 2
        '
        'CheckBoxUseEACProtection
        '
        Me.CheckBoxUseEACProtection.AutoSize = True
        Me.CheckBoxUseEACProtection.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckBoxUseEACProtection.Location = New System.Drawing.Point(6, 7)
        Me.CheckBoxUseEACProtection.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CheckBoxUseEACProtection.Name = "CheckBoxUseEACProtection"
        Me.CheckBoxUseEACProtection.Size = New System.Drawing.Size(59, 19)
        Me.CheckBoxUseEACProtection.TabIndex = 105
        Me.CheckBoxUseEACProtection.Text = "Χρήση"
        Me.CheckBoxUseEACProtection.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.PictureBoxMeterTail)
        Me.Panel1.Controls.Add(Me.CheckBoxMeterTail)
        Me.Panel1.Location = New System.Drawing.Point(715, 10)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(109, 33)
        Me.Panel1.TabIndex = 0
        '
        'PictureBoxMeterTail
        '
        Me.PictureBoxMeterTail.Location = New System.Drawing.Point(74, 1)
        Me.PictureBoxMeterTail.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.PictureBoxMeterTail.Name = "PictureBoxMeterTail"
        Me.PictureBoxMeterTail.Size = New System.Drawing.Size(29, 28)
        Me.PictureBoxMeterTail.TabIndex = 111
        Me.PictureBoxMeterTail.TabStop = False
        '
        'CheckBoxMeterTail
        '
        Me.CheckBoxMeterTail.AutoSize = True
        Me.CheckBoxMeterTail.Checked = True
        Me.CheckBoxMeterTail.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxMeterTail.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckBoxMeterTail.Location = New System.Drawing.Point(7, 5)
        Me.CheckBoxMeterTail.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CheckBoxMeterTail.Name = "CheckBoxMeterTail"
        Me.CheckBoxMeterTail.Size = New System.Drawing.Size(62, 19)
        Me.CheckBoxMeterTail.TabIndex = 0
        Me.CheckBoxMeterTail.Text = "Χρήση "
        Me.CheckBoxMeterTail.UseVisualStyleBackColor = True
        '
        'GroupBoxVELROTECAirGround
        '
        Me.GroupBoxVELROTECAirGround.Controls.Add(Me.RadioButtonVELROTECGround)
        Me.GroupBoxVELROTECAirGround.Controls.Add(Me.RadioButtonVELROTECAir)
        Me.GroupBoxVELROTECAirGround.Location = New System.Drawing.Point(13, 427)
        Me.GroupBoxVELROTECAirGround.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.GroupBoxVELROTECAirGround.Name = "GroupBoxVELROTECAirGround"
        Me.GroupBoxVELROTECAirGround.Padding = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.GroupBoxVELROTECAirGround.Size = New System.Drawing.Size(506, 50)
        Me.GroupBoxVELROTECAirGround.TabIndex = 6
        Me.GroupBoxVELROTECAirGround.TabStop = False
        Me.GroupBoxVELROTECAirGround.Text = "Μέθοδος εγκατάστασης παροχής"
        '
        'RadioButtonVELROTECGround
        '
        Me.RadioButtonVELROTECGround.AutoSize = True
        Me.RadioButtonVELROTECGround.Location = New System.Drawing.Point(230, 22)
        Me.RadioButtonVELROTECGround.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.RadioButtonVELROTECGround.Name = "RadioButtonVELROTECGround"
        Me.RadioButtonVELROTECGround.Size = New System.Drawing.Size(68, 19)
        Me.RadioButtonVELROTECGround.TabIndex = 2
        Me.RadioButtonVELROTECGround.TabStop = True
        Me.RadioButtonVELROTECGround.Text = "Υπόγεια"
        Me.RadioButtonVELROTECGround.UseVisualStyleBackColor = True
        '
        'RadioButtonVELROTECAir
        '
        Me.RadioButtonVELROTECAir.AutoSize = True
        Me.RadioButtonVELROTECAir.Location = New System.Drawing.Point(19, 22)
        Me.RadioButtonVELROTECAir.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.RadioButtonVELROTECAir.Name = "RadioButtonVELROTECAir"
        Me.RadioButtonVELROTECAir.Size = New System.Drawing.Size(66, 19)
        Me.RadioButtonVELROTECAir.TabIndex = 1
        Me.RadioButtonVELROTECAir.TabStop = True
        Me.RadioButtonVELROTECAir.Text = "Εναέρια"
        Me.RadioButtonVELROTECAir.UseVisualStyleBackColor = True
        '
        'GroupBoxMeterTail
        '
        Me.GroupBoxMeterTail.Controls.Add(Me.CableSelectionControlMeterTail)
        Me.GroupBoxMeterTail.Location = New System.Drawing.Point(13, 21)
        Me.GroupBoxMeterTail.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.GroupBoxMeterTail.Name = "GroupBoxMeterTail"
        Me.GroupBoxMeterTail.Padding = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.GroupBoxMeterTail.Size = New System.Drawing.Size(820, 173)
        Me.GroupBoxMeterTail.TabIndex = 1
        Me.GroupBoxMeterTail.TabStop = False
        Me.GroupBoxMeterTail.Text = "Αγωγός μεταξύ μετρητή και πρώτου μέσου προστασίας (Meter Tail)"
        '
        'CableSelectionControlMeterTail
        '
        Me.CableSelectionControlMeterTail.Location = New System.Drawing.Point(20, 37)
        Me.CableSelectionControlMeterTail.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.CableSelectionControlMeterTail.Name = "CableSelectionControlMeterTail"
        Me.CableSelectionControlMeterTail.Size = New System.Drawing.Size(769, 129)
        Me.CableSelectionControlMeterTail.TabIndex = 0
        '
        'GroupBoxEACProtection
        '
        Me.GroupBoxEACProtection.Controls.Add(Me.PictureBoxDeviceIcu)
        Me.GroupBoxEACProtection.Controls.Add(Me.PictureBoxMaxDemand)
        Me.GroupBoxEACProtection.Controls.Add(Me.ProtectiveDeviceSelectorControlEAC)
        Me.GroupBoxEACProtection.Location = New System.Drawing.Point(13, 212)
        Me.GroupBoxEACProtection.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.GroupBoxEACProtection.Name = "GroupBoxEACProtection"
        Me.GroupBoxEACProtection.Padding = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.GroupBoxEACProtection.Size = New System.Drawing.Size(506, 198)
        Me.GroupBoxEACProtection.TabIndex = 3
        Me.GroupBoxEACProtection.TabStop = False
        Me.GroupBoxEACProtection.Text = "Προστασία παρόχου ηλεκτρικού ρεύματος"
        '
        'PictureBoxDeviceIcu
        '
        Me.PictureBoxDeviceIcu.Location = New System.Drawing.Point(446, 70)
        Me.PictureBoxDeviceIcu.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.PictureBoxDeviceIcu.Name = "PictureBoxDeviceIcu"
        Me.PictureBoxDeviceIcu.Size = New System.Drawing.Size(29, 28)
        Me.PictureBoxDeviceIcu.TabIndex = 121
        Me.PictureBoxDeviceIcu.TabStop = False
        '
        'PictureBoxMaxDemand
        '
        Me.PictureBoxMaxDemand.Location = New System.Drawing.Point(85, 118)
        Me.PictureBoxMaxDemand.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.PictureBoxMaxDemand.Name = "PictureBoxMaxDemand"
        Me.PictureBoxMaxDemand.Size = New System.Drawing.Size(29, 28)
        Me.PictureBoxMaxDemand.TabIndex = 120
        Me.PictureBoxMaxDemand.TabStop = False
        '
        'ProtectiveDeviceSelectorControlEAC
        '
        Me.ProtectiveDeviceSelectorControlEAC.Location = New System.Drawing.Point(9, 42)
        Me.ProtectiveDeviceSelectorControlEAC.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.ProtectiveDeviceSelectorControlEAC.Name = "ProtectiveDeviceSelectorControlEAC"
        Me.ProtectiveDeviceSelectorControlEAC.Size = New System.Drawing.Size(438, 149)
        Me.ProtectiveDeviceSelectorControlEAC.TabIndex = 104
        '
        'PictureBox21
        '
        Me.PictureBox21.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.PictureBox21.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PictureBox21.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox21.Image = CType(resources.GetObject("PictureBox21.Image"), System.Drawing.Image)
        Me.PictureBox21.Location = New System.Drawing.Point(-177, 122)
        Me.PictureBox21.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.PictureBox21.Name = "PictureBox21"
        Me.PictureBox21.Size = New System.Drawing.Size(23, 23)
        Me.PictureBox21.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox21.TabIndex = 53
        Me.PictureBox21.TabStop = False
        '
        'TabPagePremises
        '
        Me.TabPagePremises.BackColor = System.Drawing.SystemColors.Control
        Me.TabPagePremises.Controls.Add(Me.CheckBoxCopyPremisses)
        Me.TabPagePremises.Controls.Add(Me.CheckBox3)
        Me.TabPagePremises.Controls.Add(Me.SystemDetailsControl1)
        Me.TabPagePremises.Location = New System.Drawing.Point(4, 24)
        Me.TabPagePremises.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TabPagePremises.Name = "TabPagePremises"
        Me.TabPagePremises.Padding = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TabPagePremises.Size = New System.Drawing.Size(851, 556)
        Me.TabPagePremises.TabIndex = 2
        Me.TabPagePremises.Text = "Υποστατικό & Ετεροχρονισμός"
        '
        'CheckBoxCopyPremisses
        '
        Me.CheckBoxCopyPremisses.AutoSize = True
        Me.CheckBoxCopyPremisses.Location = New System.Drawing.Point(19, 378)
        Me.CheckBoxCopyPremisses.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CheckBoxCopyPremisses.Name = "CheckBoxCopyPremisses"
        Me.CheckBoxCopyPremisses.Size = New System.Drawing.Size(224, 19)
        Me.CheckBoxCopyPremisses.TabIndex = 2
        Me.CheckBoxCopyPremisses.Text = "Εφαρμογή είδους υποστατικού μόνο"
        Me.CheckBoxCopyPremisses.UseVisualStyleBackColor = True
        '
        'CheckBox3
        '
        Me.CheckBox3.AutoSize = True
        Me.CheckBox3.Location = New System.Drawing.Point(19, 337)
        Me.CheckBox3.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox3.Size = New System.Drawing.Size(401, 19)
        Me.CheckBox3.TabIndex = 1
        Me.CheckBox3.Text = "Εφαρμογή σε όλους τους πίνακες της παροχής κατά την αποθήκευση"
        Me.CheckBox3.UseVisualStyleBackColor = True
        '
        'SystemDetailsControl1
        '
        Me.SystemDetailsControl1.Location = New System.Drawing.Point(19, 20)
        Me.SystemDetailsControl1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.SystemDetailsControl1.Name = "SystemDetailsControl1"
        Me.SystemDetailsControl1.Size = New System.Drawing.Size(813, 294)
        Me.SystemDetailsControl1.TabIndex = 0
        '
        'TabPageProsumer
        '
        Me.TabPageProsumer.BackColor = System.Drawing.SystemColors.Control
        Me.TabPageProsumer.Controls.Add(Me.CheckBoxProsumer)
        Me.TabPageProsumer.Controls.Add(Me.PanelProsumer)
        Me.TabPageProsumer.Location = New System.Drawing.Point(4, 24)
        Me.TabPageProsumer.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TabPageProsumer.Name = "TabPageProsumer"
        Me.TabPageProsumer.Padding = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TabPageProsumer.Size = New System.Drawing.Size(851, 556)
        Me.TabPageProsumer.TabIndex = 6
        Me.TabPageProsumer.Text = "Prosumer"
        '
        'CheckBoxProsumer
        '
        Me.CheckBoxProsumer.AutoSize = True
        Me.CheckBoxProsumer.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckBoxProsumer.Location = New System.Drawing.Point(37, 35)
        Me.CheckBoxProsumer.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CheckBoxProsumer.Name = "CheckBoxProsumer"
        Me.CheckBoxProsumer.Size = New System.Drawing.Size(59, 19)
        Me.CheckBoxProsumer.TabIndex = 0
        Me.CheckBoxProsumer.Text = "Enable"
        Me.CheckBoxProsumer.UseVisualStyleBackColor = True
        '
        'PanelProsumer
        '
        Me.PanelProsumer.Controls.Add(Me.Label81)
        Me.PanelProsumer.Controls.Add(Me.Label80)
        Me.PanelProsumer.Controls.Add(Me.TextBoxTotalDemand)
        Me.PanelProsumer.Controls.Add(Me.Label79)
        Me.PanelProsumer.Controls.Add(Me.TextBoxProsumerA)
        Me.PanelProsumer.Controls.Add(Me.PictureBoxProsumer)
        Me.PanelProsumer.Controls.Add(Me.Label71)
        Me.PanelProsumer.Controls.Add(Me.Label78)
        Me.PanelProsumer.Controls.Add(Me.TextBoxSourceLoad)
        Me.PanelProsumer.Controls.Add(Me.Label77)
        Me.PanelProsumer.Controls.Add(Me.Label72)
        Me.PanelProsumer.Controls.Add(Me.Label75)
        Me.PanelProsumer.Controls.Add(Me.Label74)
        Me.PanelProsumer.Controls.Add(Me.TextBoxLoadProsumer)
        Me.PanelProsumer.Controls.Add(Me.TextBoxLoadRenewables)
        Me.PanelProsumer.Controls.Add(Me.LabelLoadBESS)
        Me.PanelProsumer.Controls.Add(Me.TextBoxLoadBESS)
        Me.PanelProsumer.Controls.Add(Me.LabelLoadBESSkVA)
        Me.PanelProsumer.Controls.Add(Me.CheckBoxBESSSupportsPeak)
        Me.PanelProsumer.Controls.Add(Me.Label76)
        Me.PanelProsumer.Controls.Add(Me.Label73)
        Me.PanelProsumer.Location = New System.Drawing.Point(7, 61)
        Me.PanelProsumer.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.PanelProsumer.Name = "PanelProsumer"
        Me.PanelProsumer.Size = New System.Drawing.Size(820, 198)
        Me.PanelProsumer.TabIndex = 117
        Me.PanelProsumer.Visible = False
        '
        'Label81
        '
        Me.Label81.AutoSize = True
        Me.Label81.Location = New System.Drawing.Point(552, 123)
        Me.Label81.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label81.Name = "Label81"
        Me.Label81.Size = New System.Drawing.Size(84, 15)
        Me.Label81.TabIndex = 121
        Me.Label81.Text = "Design current"
        '
        'Label80
        '
        Me.Label80.AutoSize = True
        Me.Label80.Location = New System.Drawing.Point(638, 148)
        Me.Label80.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label80.Name = "Label80"
        Me.Label80.Size = New System.Drawing.Size(15, 15)
        Me.Label80.TabIndex = 120
        Me.Label80.Text = "A"
        '
        'TextBoxTotalDemand
        '
        Me.TextBoxTotalDemand.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxTotalDemand.Location = New System.Drawing.Point(555, 144)
        Me.TextBoxTotalDemand.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TextBoxTotalDemand.Name = "TextBoxTotalDemand"
        Me.TextBoxTotalDemand.ReadOnly = True
        Me.TextBoxTotalDemand.Size = New System.Drawing.Size(76, 23)
        Me.TextBoxTotalDemand.TabIndex = 119
        Me.TextBoxTotalDemand.TabStop = False
        Me.TextBoxTotalDemand.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label79
        '
        Me.Label79.AutoSize = True
        Me.Label79.Location = New System.Drawing.Point(504, 148)
        Me.Label79.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label79.Name = "Label79"
        Me.Label79.Size = New System.Drawing.Size(41, 15)
        Me.Label79.TabIndex = 118
        Me.Label79.Text = "A    ≥  "
        '
        'TextBoxProsumerA
        '
        Me.TextBoxProsumerA.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxProsumerA.Location = New System.Drawing.Point(422, 144)
        Me.TextBoxProsumerA.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TextBoxProsumerA.Name = "TextBoxProsumerA"
        Me.TextBoxProsumerA.ReadOnly = True
        Me.TextBoxProsumerA.Size = New System.Drawing.Size(76, 23)
        Me.TextBoxProsumerA.TabIndex = 117
        Me.TextBoxProsumerA.TabStop = False
        Me.TextBoxProsumerA.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'PictureBoxProsumer
        '
        Me.PictureBoxProsumer.Location = New System.Drawing.Point(662, 140)
        Me.PictureBoxProsumer.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.PictureBoxProsumer.Name = "PictureBoxProsumer"
        Me.PictureBoxProsumer.Size = New System.Drawing.Size(29, 28)
        Me.PictureBoxProsumer.TabIndex = 116
        Me.PictureBoxProsumer.TabStop = False
        '
        'Label71
        '
        Me.Label71.AutoSize = True
        Me.Label71.Location = New System.Drawing.Point(4, 38)
        Me.Label71.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label71.Name = "Label71"
        Me.Label71.Size = New System.Drawing.Size(179, 15)
        Me.Label71.TabIndex = 1
        Me.Label71.Text = "Load capacity from source / grid"
        '
        'Label78
        '
        Me.Label78.AutoSize = True
        Me.Label78.Location = New System.Drawing.Point(385, 123)
        Me.Label78.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label78.Name = "Label78"
        Me.Label78.Size = New System.Drawing.Size(15, 15)
        Me.Label78.TabIndex = 115
        Me.Label78.Text = "+"
        '
        'TextBoxSourceLoad
        '
        Me.TextBoxSourceLoad.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxSourceLoad.Location = New System.Drawing.Point(285, 36)
        Me.TextBoxSourceLoad.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TextBoxSourceLoad.Name = "TextBoxSourceLoad"
        Me.TextBoxSourceLoad.ReadOnly = True
        Me.TextBoxSourceLoad.Size = New System.Drawing.Size(76, 23)
        Me.TextBoxSourceLoad.TabIndex = 106
        Me.TextBoxSourceLoad.TabStop = False
        Me.TextBoxSourceLoad.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label77
        '
        Me.Label77.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label77.Location = New System.Drawing.Point(279, 130)
        Me.Label77.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label77.Name = "Label77"
        Me.Label77.Size = New System.Drawing.Size(88, 2)
        Me.Label77.TabIndex = 114
        Me.Label77.Text = " "
        '
        'Label72
        '
        Me.Label72.AutoSize = True
        Me.Label72.Location = New System.Drawing.Point(368, 38)
        Me.Label72.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label72.Name = "Label72"
        Me.Label72.Size = New System.Drawing.Size(27, 15)
        Me.Label72.TabIndex = 107
        Me.Label72.Text = "kVA"
        '
        'Label75
        '
        Me.Label75.AutoSize = True
        Me.Label75.Location = New System.Drawing.Point(368, 147)
        Me.Label75.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label75.Name = "Label75"
        Me.Label75.Size = New System.Drawing.Size(47, 15)
        Me.Label75.TabIndex = 113
        Me.Label75.Text = "kVA   = "
        '
        'Label74
        '
        Me.Label74.AutoSize = True
        Me.Label74.Location = New System.Drawing.Point(4, 68)
        Me.Label74.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label74.Name = "Label74"
        Me.Label74.Size = New System.Drawing.Size(199, 15)
        Me.Label74.TabIndex = 108
        Me.Label74.Text = "Load capacity from local renewables"
        '
        'TextBoxLoadProsumer
        '
        Me.TextBoxLoadProsumer.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxLoadProsumer.Location = New System.Drawing.Point(285, 144)
        Me.TextBoxLoadProsumer.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TextBoxLoadProsumer.Name = "TextBoxLoadProsumer"
        Me.TextBoxLoadProsumer.ReadOnly = True
        Me.TextBoxLoadProsumer.Size = New System.Drawing.Size(76, 23)
        Me.TextBoxLoadProsumer.TabIndex = 112
        Me.TextBoxLoadProsumer.TabStop = False
        Me.TextBoxLoadProsumer.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBoxLoadRenewables
        '
        Me.TextBoxLoadRenewables.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxLoadRenewables.Location = New System.Drawing.Point(285, 66)
        Me.TextBoxLoadRenewables.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TextBoxLoadRenewables.Name = "TextBoxLoadRenewables"
        Me.TextBoxLoadRenewables.ReadOnly = True
        Me.TextBoxLoadRenewables.Size = New System.Drawing.Size(76, 23)
        Me.TextBoxLoadRenewables.TabIndex = 109
        Me.TextBoxLoadRenewables.TabStop = False
        Me.TextBoxLoadRenewables.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabelLoadBESS
        '
        Me.LabelLoadBESS.AutoSize = True
        Me.LabelLoadBESS.Location = New System.Drawing.Point(4, 98)
        Me.LabelLoadBESS.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LabelLoadBESS.Name = "LabelLoadBESS"
        Me.LabelLoadBESS.Size = New System.Drawing.Size(205, 15)
        Me.LabelLoadBESS.TabIndex = 122
        Me.LabelLoadBESS.Text = "Load capacity from BESS (discharge)"
        '
        'TextBoxLoadBESS
        '
        Me.TextBoxLoadBESS.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxLoadBESS.Location = New System.Drawing.Point(285, 96)
        Me.TextBoxLoadBESS.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TextBoxLoadBESS.Name = "TextBoxLoadBESS"
        Me.TextBoxLoadBESS.ReadOnly = True
        Me.TextBoxLoadBESS.Size = New System.Drawing.Size(76, 23)
        Me.TextBoxLoadBESS.TabIndex = 123
        Me.TextBoxLoadBESS.TabStop = False
        Me.TextBoxLoadBESS.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabelLoadBESSkVA
        '
        Me.LabelLoadBESSkVA.AutoSize = True
        Me.LabelLoadBESSkVA.Location = New System.Drawing.Point(368, 98)
        Me.LabelLoadBESSkVA.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LabelLoadBESSkVA.Name = "LabelLoadBESSkVA"
        Me.LabelLoadBESSkVA.Size = New System.Drawing.Size(27, 15)
        Me.LabelLoadBESSkVA.TabIndex = 124
        Me.LabelLoadBESSkVA.Text = "kVA"
        '
        'CheckBoxBESSSupportsPeak
        '
        Me.CheckBoxBESSSupportsPeak.AutoSize = True
        Me.CheckBoxBESSSupportsPeak.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckBoxBESSSupportsPeak.Location = New System.Drawing.Point(422, 97)
        Me.CheckBoxBESSSupportsPeak.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CheckBoxBESSSupportsPeak.Name = "CheckBoxBESSSupportsPeak"
        Me.CheckBoxBESSSupportsPeak.Size = New System.Drawing.Size(195, 19)
        Me.CheckBoxBESSSupportsPeak.TabIndex = 125
        Me.CheckBoxBESSSupportsPeak.Text = "BESS supports the peak demand"
        Me.CheckBoxBESSSupportsPeak.UseVisualStyleBackColor = True
        '
        'Label76
        '
        Me.Label76.AutoSize = True
        Me.Label76.Location = New System.Drawing.Point(4, 147)
        Me.Label76.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label76.Name = "Label76"
        Me.Label76.Size = New System.Drawing.Size(150, 15)
        Me.Label76.TabIndex = 111
        Me.Label76.Text = "Total capable load capacity"
        '
        'Label73
        '
        Me.Label73.AutoSize = True
        Me.Label73.Location = New System.Drawing.Point(368, 68)
        Me.Label73.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label73.Name = "Label73"
        Me.Label73.Size = New System.Drawing.Size(27, 15)
        Me.Label73.TabIndex = 110
        Me.Label73.Text = "kVA"
        '
        'TabPageHV
        '
        Me.TabPageHV.BackColor = System.Drawing.SystemColors.Control
        Me.TabPageHV.Controls.Add(Me.Label54)
        Me.TabPageHV.Controls.Add(Me.Label53)
        Me.TabPageHV.Controls.Add(Me.TextBoxTxInrushCurrentSec)
        Me.TabPageHV.Controls.Add(Me.Label3)
        Me.TabPageHV.Controls.Add(Me.Label8)
        Me.TabPageHV.Controls.Add(Me.TextBoxTxInrushCurrent)
        Me.TabPageHV.Controls.Add(Me.Label51)
        Me.TabPageHV.Controls.Add(Me.Label83)
        Me.TabPageHV.Controls.Add(Me.Label84)
        Me.TabPageHV.Controls.Add(Me.Label85)
        Me.TabPageHV.Controls.Add(Me.PanelArcFlash)
        Me.TabPageHV.Controls.Add(Me.GroupBoxArcFlash)
        Me.TabPageHV.Controls.Add(Me.PanelUseMVCable)
        Me.TabPageHV.Controls.Add(Me.GroupBoxMVCable)
        Me.TabPageHV.Controls.Add(Me.PanelCTUse)
        Me.TabPageHV.Controls.Add(Me.GroupBoxCT)
        Me.TabPageHV.Controls.Add(Me.CheckBoxMV)
        Me.TabPageHV.Controls.Add(Me.Label38)
        Me.TabPageHV.Controls.Add(Me.Label39)
        Me.TabPageHV.Controls.Add(Me.Label40)
        Me.TabPageHV.Controls.Add(Me.Label37)
        Me.TabPageHV.Controls.Add(Me.Label36)
        Me.TabPageHV.Controls.Add(Me.Label35)
        Me.TabPageHV.Controls.Add(Me.Label34)
        Me.TabPageHV.Controls.Add(Me.Panel4)
        Me.TabPageHV.Controls.Add(Me.GroupBox1HV)
        Me.TabPageHV.Controls.Add(Me.Label31)
        Me.TabPageHV.Controls.Add(Me.Label33)
        Me.TabPageHV.Controls.Add(Me.Label29)
        Me.TabPageHV.Controls.Add(Me.Label28)
        Me.TabPageHV.Controls.Add(Me.Label27)
        Me.TabPageHV.Controls.Add(Me.TextBoxIbLV)
        Me.TabPageHV.Controls.Add(Me.TextBoxIbHV)
        Me.TabPageHV.Controls.Add(Me.TextBoxSecondaryV)
        Me.TabPageHV.Controls.Add(Me.TextBoxPrimaryV)
        Me.TabPageHV.Controls.Add(Me.TextBoxHVRatingForDevice)
        Me.TabPageHV.Controls.Add(Me.TextBoxSecondaryLoad)
        Me.TabPageHV.Controls.Add(Me.TextBoxLoadPrimary)
        Me.TabPageHV.Controls.Add(Me.NumericUpDownInrushDuration)
        Me.TabPageHV.Controls.Add(Me.NumericUpDownInrushMultiplier)
        Me.TabPageHV.Controls.Add(Me.NumericUpDownHVRatingPercent)
        Me.TabPageHV.Location = New System.Drawing.Point(4, 24)
        Me.TabPageHV.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TabPageHV.Name = "TabPageHV"
        Me.TabPageHV.Padding = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TabPageHV.Size = New System.Drawing.Size(851, 556)
        Me.TabPageHV.TabIndex = 5
        Me.TabPageHV.Text = "Ρυθμίσεις High Voltage"
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.Location = New System.Drawing.Point(337, 119)
        Me.Label54.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(15, 15)
        Me.Label54.TabIndex = 128
        Me.Label54.Text = "A"
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.Location = New System.Drawing.Point(244, 119)
        Me.Label53.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(15, 15)
        Me.Label53.TabIndex = 127
        Me.Label53.Text = "A"
        '
        'TextBoxTxInrushCurrentSec
        '
        Me.TextBoxTxInrushCurrentSec.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxTxInrushCurrentSec.Location = New System.Drawing.Point(272, 117)
        Me.TextBoxTxInrushCurrentSec.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TextBoxTxInrushCurrentSec.Name = "TextBoxTxInrushCurrentSec"
        Me.TextBoxTxInrushCurrentSec.ReadOnly = True
        Me.TextBoxTxInrushCurrentSec.Size = New System.Drawing.Size(58, 23)
        Me.TextBoxTxInrushCurrentSec.TabIndex = 126
        Me.TextBoxTxInrushCurrentSec.TabStop = False
        Me.TextBoxTxInrushCurrentSec.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(513, 151)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(104, 15)
        Me.Label3.TabIndex = 125
        Me.Label3.Text = "Inrush duration (s)"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(514, 121)
        Me.Label8.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(94, 15)
        Me.Label8.TabIndex = 122
        Me.Label8.Text = "Inrush multiplier"
        '
        'TextBoxTxInrushCurrent
        '
        Me.TextBoxTxInrushCurrent.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxTxInrushCurrent.Location = New System.Drawing.Point(177, 117)
        Me.TextBoxTxInrushCurrent.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TextBoxTxInrushCurrent.Name = "TextBoxTxInrushCurrent"
        Me.TextBoxTxInrushCurrent.ReadOnly = True
        Me.TextBoxTxInrushCurrent.Size = New System.Drawing.Size(58, 23)
        Me.TextBoxTxInrushCurrent.TabIndex = 124
        Me.TextBoxTxInrushCurrent.TabStop = False
        Me.TextBoxTxInrushCurrent.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label51
        '
        Me.Label51.AutoSize = True
        Me.Label51.Location = New System.Drawing.Point(7, 119)
        Me.Label51.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(81, 15)
        Me.Label51.TabIndex = 123
        Me.Label51.Text = "Inrush current"
        '
        'Label83
        '
        Me.Label83.AutoSize = True
        Me.Label83.Location = New System.Drawing.Point(337, 90)
        Me.Label83.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label83.Name = "Label83"
        Me.Label83.Size = New System.Drawing.Size(15, 15)
        Me.Label83.TabIndex = 27
        Me.Label83.Text = "A"
        '
        'Label84
        '
        Me.Label84.AutoSize = True
        Me.Label84.Location = New System.Drawing.Point(243, 90)
        Me.Label84.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label84.Name = "Label84"
        Me.Label84.Size = New System.Drawing.Size(15, 15)
        Me.Label84.TabIndex = 25
        Me.Label84.Text = "A"
        '
        'Label85
        '
        Me.Label85.AutoSize = True
        Me.Label85.Location = New System.Drawing.Point(6, 90)
        Me.Label85.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label85.Name = "Label85"
        Me.Label85.Size = New System.Drawing.Size(75, 15)
        Me.Label85.TabIndex = 23
        Me.Label85.Text = "Design Load:"
        '
        'PanelArcFlash
        '
        Me.PanelArcFlash.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelArcFlash.Controls.Add(Me.CheckBoxArcFlash)
        Me.PanelArcFlash.Location = New System.Drawing.Point(751, 6)
        Me.PanelArcFlash.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.PanelArcFlash.Name = "PanelArcFlash"
        Me.PanelArcFlash.Size = New System.Drawing.Size(79, 33)
        Me.PanelArcFlash.TabIndex = 22
        '
        'CheckBoxArcFlash
        '
        Me.CheckBoxArcFlash.AutoSize = True
        Me.CheckBoxArcFlash.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckBoxArcFlash.Location = New System.Drawing.Point(6, 7)
        Me.CheckBoxArcFlash.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CheckBoxArcFlash.Name = "CheckBoxArcFlash"
        Me.CheckBoxArcFlash.Size = New System.Drawing.Size(59, 19)
        Me.CheckBoxArcFlash.TabIndex = 105
        Me.CheckBoxArcFlash.Text = "Χρήση"
        Me.CheckBoxArcFlash.UseVisualStyleBackColor = True
        '
        'GroupBoxArcFlash
        '
        Me.GroupBoxArcFlash.Controls.Add(Me.ButtonArcFlashStudy)
        Me.GroupBoxArcFlash.Enabled = False
        Me.GroupBoxArcFlash.Location = New System.Drawing.Point(601, 15)
        Me.GroupBoxArcFlash.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.GroupBoxArcFlash.Name = "GroupBoxArcFlash"
        Me.GroupBoxArcFlash.Padding = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.GroupBoxArcFlash.Size = New System.Drawing.Size(236, 75)
        Me.GroupBoxArcFlash.TabIndex = 21
        Me.GroupBoxArcFlash.TabStop = False
        Me.GroupBoxArcFlash.Text = "Arc flash - MV Panel"
        '
        'PanelUseMVCable
        '
        Me.PanelUseMVCable.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelUseMVCable.Controls.Add(Me.CheckBoxUseMVCable)
        Me.PanelUseMVCable.Location = New System.Drawing.Point(748, 365)
        Me.PanelUseMVCable.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.PanelUseMVCable.Name = "PanelUseMVCable"
        Me.PanelUseMVCable.Size = New System.Drawing.Size(79, 33)
        Me.PanelUseMVCable.TabIndex = 7
        '
        'CheckBoxUseMVCable
        '
        Me.CheckBoxUseMVCable.AutoSize = True
        Me.CheckBoxUseMVCable.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckBoxUseMVCable.Location = New System.Drawing.Point(6, 7)
        Me.CheckBoxUseMVCable.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CheckBoxUseMVCable.Name = "CheckBoxUseMVCable"
        Me.CheckBoxUseMVCable.Size = New System.Drawing.Size(59, 19)
        Me.CheckBoxUseMVCable.TabIndex = 105
        Me.CheckBoxUseMVCable.Text = "Χρήση"
        Me.CheckBoxUseMVCable.UseVisualStyleBackColor = True
        '
        'GroupBoxMVCable
        '
        Me.GroupBoxMVCable.Controls.Add(Me.PictureBoxMVCable)
        Me.GroupBoxMVCable.Controls.Add(Me.MvCableSelection1)
        Me.GroupBoxMVCable.Enabled = False
        Me.GroupBoxMVCable.Location = New System.Drawing.Point(7, 378)
        Me.GroupBoxMVCable.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.GroupBoxMVCable.Name = "GroupBoxMVCable"
        Me.GroupBoxMVCable.Padding = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.GroupBoxMVCable.Size = New System.Drawing.Size(830, 172)
        Me.GroupBoxMVCable.TabIndex = 8
        Me.GroupBoxMVCable.TabStop = False
        Me.GroupBoxMVCable.Text = "HV/MV Cable"
        '
        'PictureBoxMVCable
        '
        Me.PictureBoxMVCable.Location = New System.Drawing.Point(247, 91)
        Me.PictureBoxMVCable.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.PictureBoxMVCable.Name = "PictureBoxMVCable"
        Me.PictureBoxMVCable.Size = New System.Drawing.Size(29, 28)
        Me.PictureBoxMVCable.TabIndex = 121
        Me.PictureBoxMVCable.TabStop = False
        '
        'MvCableSelection1
        '
        Me.MvCableSelection1.Location = New System.Drawing.Point(16, 28)
        Me.MvCableSelection1.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.MvCableSelection1.Name = "MvCableSelection1"
        Me.MvCableSelection1.Size = New System.Drawing.Size(800, 138)
        Me.MvCableSelection1.TabIndex = 7
        '
        'PanelCTUse
        '
        Me.PanelCTUse.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelCTUse.Controls.Add(Me.CheckBoxUseCT)
        Me.PanelCTUse.Location = New System.Drawing.Point(748, 240)
        Me.PanelCTUse.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.PanelCTUse.Name = "PanelCTUse"
        Me.PanelCTUse.Size = New System.Drawing.Size(79, 33)
        Me.PanelCTUse.TabIndex = 5
        '
        'CheckBoxUseCT
        '
        Me.CheckBoxUseCT.AutoSize = True
        Me.CheckBoxUseCT.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckBoxUseCT.Location = New System.Drawing.Point(6, 7)
        Me.CheckBoxUseCT.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CheckBoxUseCT.Name = "CheckBoxUseCT"
        Me.CheckBoxUseCT.Size = New System.Drawing.Size(59, 19)
        Me.CheckBoxUseCT.TabIndex = 105
        Me.CheckBoxUseCT.Text = "Χρήση"
        Me.CheckBoxUseCT.UseVisualStyleBackColor = True
        '
        'GroupBoxCT
        '
        Me.GroupBoxCT.Controls.Add(Me.PictureBoxCT)
        Me.GroupBoxCT.Controls.Add(Me.Label45)
        Me.GroupBoxCT.Controls.Add(Me.TextBoxCTRatioCheckIs)
        Me.GroupBoxCT.Controls.Add(Me.Label44)
        Me.GroupBoxCT.Controls.Add(Me.TextBoxCTRatioCheckIsc)
        Me.GroupBoxCT.Controls.Add(Me.TextBoxCTRATIO)
        Me.GroupBoxCT.Controls.Add(Me.Label43)
        Me.GroupBoxCT.Controls.Add(Me.Label42)
        Me.GroupBoxCT.Controls.Add(Me.NumericUpDownCT_out)
        Me.GroupBoxCT.Controls.Add(Me.NumericUpDownCT_In)
        Me.GroupBoxCT.Controls.Add(Me.Label41)
        Me.GroupBoxCT.Enabled = False
        Me.GroupBoxCT.Location = New System.Drawing.Point(509, 250)
        Me.GroupBoxCT.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.GroupBoxCT.Name = "GroupBoxCT"
        Me.GroupBoxCT.Padding = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.GroupBoxCT.Size = New System.Drawing.Size(328, 99)
        Me.GroupBoxCT.TabIndex = 6
        Me.GroupBoxCT.TabStop = False
        Me.GroupBoxCT.Text = "CT - Shunt trip protection"
        '
        'PictureBoxCT
        '
        Me.PictureBoxCT.Location = New System.Drawing.Point(246, 65)
        Me.PictureBoxCT.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.PictureBoxCT.Name = "PictureBoxCT"
        Me.PictureBoxCT.Size = New System.Drawing.Size(29, 28)
        Me.PictureBoxCT.TabIndex = 113
        Me.PictureBoxCT.TabStop = False
        Me.PictureBoxCT.Visible = False
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Location = New System.Drawing.Point(154, 73)
        Me.Label45.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(15, 15)
        Me.Label45.TabIndex = 15
        Me.Label45.Text = "<"
        Me.Label45.Visible = False
        '
        'TextBoxCTRatioCheckIs
        '
        Me.TextBoxCTRatioCheckIs.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxCTRatioCheckIs.Location = New System.Drawing.Point(174, 69)
        Me.TextBoxCTRatioCheckIs.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TextBoxCTRatioCheckIs.Name = "TextBoxCTRatioCheckIs"
    End Sub

End Class
