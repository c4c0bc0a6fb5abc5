Partial Class VELROTEC_FORMS
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart2()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(VELROTEC_FORMS))
        Me.CheckBox93.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckBox93.Location = New System.Drawing.Point(79, 496)
        Me.CheckBox93.Name = "CheckBox93"
        Me.CheckBox93.Size = New System.Drawing.Size(12, 11)
        Me.CheckBox93.TabIndex = 8
        Me.CheckBox93.UseVisualStyleBackColor = True
        Me.CheckBox94.AutoSize = True
        Me.CheckBox94.Checked = True
        Me.CheckBox94.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox94.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckBox94.Location = New System.Drawing.Point(79, 466)
        Me.CheckBox94.Name = "CheckBox94"
        Me.CheckBox94.Size = New System.Drawing.Size(12, 11)
        Me.CheckBox94.TabIndex = 7
        Me.CheckBox94.UseVisualStyleBackColor = True
        Me.CheckBox95.AutoSize = True
        Me.CheckBox95.Checked = True
        Me.CheckBox95.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox95.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckBox95.Location = New System.Drawing.Point(79, 436)
        Me.CheckBox95.Name = "CheckBox95"
        Me.CheckBox95.Size = New System.Drawing.Size(12, 11)
        Me.CheckBox95.TabIndex = 6
        Me.CheckBox95.UseVisualStyleBackColor = True
        Me.CheckBox96.AutoSize = True
        Me.CheckBox96.Checked = True
        Me.CheckBox96.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox96.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckBox96.Location = New System.Drawing.Point(79, 405)
        Me.CheckBox96.Name = "CheckBox96"
        Me.CheckBox96.Size = New System.Drawing.Size(12, 11)
        Me.CheckBox96.TabIndex = 5
        Me.CheckBox96.UseVisualStyleBackColor = True
        Me.CheckBox97.AutoSize = True
        Me.CheckBox97.Checked = True
        Me.CheckBox97.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox97.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckBox97.Location = New System.Drawing.Point(79, 375)
        Me.CheckBox97.Name = "CheckBox97"
        Me.CheckBox97.Size = New System.Drawing.Size(12, 11)
        Me.CheckBox97.TabIndex = 4
        Me.CheckBox97.UseVisualStyleBackColor = True
        Me.CheckBox98.AutoSize = True
        Me.CheckBox98.Checked = True
        Me.CheckBox98.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox98.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckBox98.Location = New System.Drawing.Point(79, 344)
        Me.CheckBox98.Name = "CheckBox98"
        Me.CheckBox98.Size = New System.Drawing.Size(12, 11)
        Me.CheckBox98.TabIndex = 3
        Me.CheckBox98.UseVisualStyleBackColor = True
        Me.Panel_999.BackColor = System.Drawing.Color.White
        Me.Panel_999.BackgroundImage = CType(resources.GetObject("Panel_999.BackgroundImage"), System.Drawing.Image)
        Me.Panel_999.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel_999.Controls.Add(Me.Label44)
        Me.Panel_999.Controls.Add(Me.Label52)
        Me.Panel_999.Controls.Add(Me.Label20)
        Me.Panel_999.Controls.Add(Me.CheckBox54)
        Me.Panel_999.Controls.Add(Me.CheckBox55)
        Me.Panel_999.Controls.Add(Me.CheckBox56)
        Me.Panel_999.Controls.Add(Me.Label21)
        Me.Panel_999.Controls.Add(Me.Label22)
        Me.Panel_999.Controls.Add(Me.Label23)
        Me.Panel_999.Controls.Add(Me.Label24)
        Me.Panel_999.Controls.Add(Me.TextBox191)
        Me.Panel_999.Controls.Add(Me.TextBox192)
        Me.Panel_999.Controls.Add(Me.Label25)
        Me.Panel_999.Controls.Add(Me.Label26)
        Me.Panel_999.Controls.Add(Me.Label27)
        Me.Panel_999.Controls.Add(Me.Label28)
        Me.Panel_999.Controls.Add(Me.Label29)
        Me.Panel_999.Controls.Add(Me.Label30)
        Me.Panel_999.Controls.Add(Me.Label31)
        Me.Panel_999.Controls.Add(Me.Label32)
        Me.Panel_999.Controls.Add(Me.Label33)
        Me.Panel_999.Controls.Add(Me.Label34)
        Me.Panel_999.Controls.Add(Me.Label35)
        Me.Panel_999.Controls.Add(Me.Label36)
        Me.Panel_999.Controls.Add(Me.Label37)
        Me.Panel_999.Controls.Add(Me.TextBox154)
        Me.Panel_999.Controls.Add(Me.TextBox131)
        Me.Panel_999.Controls.Add(Me.TextBox132)
        Me.Panel_999.Controls.Add(Me.TextBox133)
        Me.Panel_999.Controls.Add(Me.TextBox134)
        Me.Panel_999.Controls.Add(Me.TextBox135)
        Me.Panel_999.Controls.Add(Me.TextBox136)
        Me.Panel_999.Controls.Add(Me.TextBox137)
        Me.Panel_999.Controls.Add(Me.TextBox138)
        Me.Panel_999.Controls.Add(Me.TextBox139)
        Me.Panel_999.Controls.Add(Me.TextBox140)
        Me.Panel_999.Controls.Add(Me.TextBox141)
        Me.Panel_999.Controls.Add(Me.TextBox142)
        Me.Panel_999.Controls.Add(Me.TextBox143)
        Me.Panel_999.Controls.Add(Me.TextBox144)
        Me.Panel_999.Controls.Add(Me.TextBox145)
        Me.Panel_999.Controls.Add(Me.TextBox146)
        Me.Panel_999.Controls.Add(Me.TextBox147)
        Me.Panel_999.Controls.Add(Me.TextBox148)
        Me.Panel_999.Controls.Add(Me.TextBox149)
        Me.Panel_999.Controls.Add(Me.TextBox150)
        Me.Panel_999.Controls.Add(Me.TextBox151)
        Me.Panel_999.Controls.Add(Me.TextBox152)
        Me.Panel_999.Location = New System.Drawing.Point(10, 10)
        Me.Panel_999.Name = "Panel_999"
        Me.Panel_999.Size = New System.Drawing.Size(1122, 790)
        Me.Panel_999.TabIndex = 6
        Me.Panel_999.Visible = False
        Me.Label44.AutoSize = True
        Me.Label44.BackColor = System.Drawing.Color.LightSteelBlue
        Me.Label44.Location = New System.Drawing.Point(871, 714)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(45, 13)
        Me.Label44.TabIndex = 77
        Me.Label44.Text = "Label44"
        Me.Label44.Visible = False
        Me.Label52.AutoSize = True
        Me.Label52.BackColor = System.Drawing.Color.LightSteelBlue
        Me.Label52.Location = New System.Drawing.Point(871, 699)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(45, 13)
        Me.Label52.TabIndex = 76
        Me.Label52.Text = "Label52"
        Me.Label52.Visible = False
        Me.Label20.AutoSize = True
        Me.Label20.BackColor = System.Drawing.Color.LightSteelBlue
        Me.Label20.Location = New System.Drawing.Point(513, 173)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(45, 13)
        Me.Label20.TabIndex = 75
        Me.Label20.Text = "Label20"
        Me.Label20.Visible = False
        Me.CheckBox54.AutoSize = True
        Me.CheckBox54.Enabled = False
        Me.CheckBox54.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckBox54.Location = New System.Drawing.Point(362, 172)
        Me.CheckBox54.Name = "CheckBox54"
        Me.CheckBox54.Size = New System.Drawing.Size(12, 11)
        Me.CheckBox54.TabIndex = 74
        Me.CheckBox54.UseVisualStyleBackColor = True
        Me.CheckBox54.Visible = False
        Me.CheckBox55.AutoSize = True
        Me.CheckBox55.Enabled = False
        Me.CheckBox55.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckBox55.Location = New System.Drawing.Point(433, 149)
        Me.CheckBox55.Name = "CheckBox55"
        Me.CheckBox55.Size = New System.Drawing.Size(12, 11)
        Me.CheckBox55.TabIndex = 73
        Me.CheckBox55.UseVisualStyleBackColor = True
        Me.CheckBox55.Visible = False
        Me.CheckBox56.AutoSize = True
        Me.CheckBox56.Enabled = False
        Me.CheckBox56.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckBox56.Location = New System.Drawing.Point(368, 149)
        Me.CheckBox56.Name = "CheckBox56"
        Me.CheckBox56.Size = New System.Drawing.Size(12, 11)
        Me.CheckBox56.TabIndex = 72
        Me.CheckBox56.UseVisualStyleBackColor = True
        Me.CheckBox56.Visible = False
        Me.Label21.BackColor = System.Drawing.Color.White
        Me.Label21.Location = New System.Drawing.Point(826, 80)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(37, 13)
        Me.Label21.TabIndex = 71
        Me.Label21.Text = "          "
        Me.Label21.Visible = False
        Me.Label22.BackColor = System.Drawing.Color.White
        Me.Label22.Location = New System.Drawing.Point(871, 80)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(13, 13)
        Me.Label22.TabIndex = 70
        Me.Label22.Text = "  "
        Me.Label22.Visible = False
        Me.Label23.AutoSize = True
        Me.Label23.BackColor = System.Drawing.Color.LightSteelBlue
        Me.Label23.Location = New System.Drawing.Point(568, 123)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(45, 13)
        Me.Label23.TabIndex = 69
        Me.Label23.Text = "Label23"
        Me.Label23.Visible = False
        Me.Label24.AutoSize = True
        Me.Label24.BackColor = System.Drawing.Color.LightSteelBlue
        Me.Label24.Location = New System.Drawing.Point(357, 124)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(45, 13)
        Me.Label24.TabIndex = 68
        Me.Label24.Text = "Label24"
        Me.Label24.Visible = False
        Me.TextBox191.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox191.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox191.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox191.Location = New System.Drawing.Point(180, 125)
        Me.TextBox191.Name = "TextBox191"
        Me.TextBox191.Size = New System.Drawing.Size(141, 13)
        Me.TextBox191.TabIndex = 67
        Me.TextBox192.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox192.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox192.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox192.Location = New System.Drawing.Point(236, 80)
        Me.TextBox192.Name = "TextBox192"
        Me.TextBox192.Size = New System.Drawing.Size(74, 13)
        Me.TextBox192.TabIndex = 66
        Me.Label25.AutoSize = True
        Me.Label25.BackColor = System.Drawing.Color.LightSteelBlue
        Me.Label25.Location = New System.Drawing.Point(1018, 152)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(45, 13)
        Me.Label25.TabIndex = 65
        Me.Label25.Text = "Label25"
        Me.Label25.Visible = False
        Me.Label26.AutoSize = True
        Me.Label26.BackColor = System.Drawing.Color.LightSteelBlue
        Me.Label26.Location = New System.Drawing.Point(860, 188)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(45, 13)
        Me.Label26.TabIndex = 64
        Me.Label26.Text = "Label26"
        Me.Label26.Visible = False
        Me.Label27.AutoSize = True
        Me.Label27.BackColor = System.Drawing.Color.LightSteelBlue
        Me.Label27.Location = New System.Drawing.Point(969, 171)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(45, 13)
        Me.Label27.TabIndex = 63
        Me.Label27.Text = "Label27"
        Me.Label27.Visible = False
        Me.Label28.AutoSize = True
        Me.Label28.BackColor = System.Drawing.Color.LightSteelBlue
        Me.Label28.Location = New System.Drawing.Point(852, 153)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(45, 13)
        Me.Label28.TabIndex = 62
        Me.Label28.Text = "Label28"
        Me.Label28.Visible = False
        Me.Label29.AutoSize = True
        Me.Label29.BackColor = System.Drawing.Color.LightSteelBlue
        Me.Label29.Location = New System.Drawing.Point(751, 121)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(45, 13)
        Me.Label29.TabIndex = 61
        Me.Label29.Text = "Label29"
        Me.Label29.Visible = False
        Me.Label30.AutoSize = True
        Me.Label30.BackColor = System.Drawing.Color.LightSteelBlue
        Me.Label30.Location = New System.Drawing.Point(552, 153)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(45, 13)
        Me.Label30.TabIndex = 60
        Me.Label30.Text = "Label30"
        Me.Label30.Visible = False
        Me.Label31.AutoSize = True
        Me.Label31.BackColor = System.Drawing.Color.LightSteelBlue
        Me.Label31.Location = New System.Drawing.Point(789, 171)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(45, 13)
        Me.Label31.TabIndex = 59
        Me.Label31.Text = "Label31"
        Me.Label31.Visible = False
        Me.Label32.AutoSize = True
        Me.Label32.BackColor = System.Drawing.Color.LightSteelBlue
        Me.Label32.Location = New System.Drawing.Point(446, 190)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(45, 13)
        Me.Label32.TabIndex = 58
        Me.Label32.Text = "Label32"
        Me.Label32.Visible = False
        Me.Label33.AutoSize = True
        Me.Label33.BackColor = System.Drawing.Color.LightSteelBlue
        Me.Label33.Location = New System.Drawing.Point(139, 190)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(45, 13)
        Me.Label33.TabIndex = 57
        Me.Label33.Text = "Label33"
        Me.Label33.Visible = False
        Me.Label34.AutoSize = True
        Me.Label34.BackColor = System.Drawing.Color.LightSteelBlue
        Me.Label34.Location = New System.Drawing.Point(132, 148)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(45, 13)
        Me.Label34.TabIndex = 56
        Me.Label34.Text = "Label34"
        Me.Label34.Visible = False
        Me.Label35.AutoSize = True
        Me.Label35.BackColor = System.Drawing.Color.LightSteelBlue
        Me.Label35.Location = New System.Drawing.Point(788, 99)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(45, 13)
        Me.Label35.TabIndex = 55
        Me.Label35.Text = "Label35"
        Me.Label35.Visible = False
        Me.Label36.AutoSize = True
        Me.Label36.BackColor = System.Drawing.Color.LightSteelBlue
        Me.Label36.Location = New System.Drawing.Point(514, 101)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(45, 13)
        Me.Label36.TabIndex = 54
        Me.Label36.Text = "Label36"
        Me.Label36.Visible = False
        Me.Label37.AutoSize = True
        Me.Label37.BackColor = System.Drawing.Color.LightSteelBlue
        Me.Label37.Location = New System.Drawing.Point(278, 102)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(45, 13)
        Me.Label37.TabIndex = 53
        Me.Label37.Text = "Label37"
        Me.Label37.Visible = False
        Me.TextBox154.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox154.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox154.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox154.Location = New System.Drawing.Point(1080, 762)
        Me.TextBox154.Name = "TextBox154"
        Me.TextBox154.Size = New System.Drawing.Size(21, 13)
        Me.TextBox154.TabIndex = 29
        Me.TextBox154.Visible = False
        Me.TextBox131.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox131.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox131.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox131.Location = New System.Drawing.Point(1049, 317)
        Me.TextBox131.Name = "TextBox131"
        Me.TextBox131.Size = New System.Drawing.Size(39, 13)
        Me.TextBox131.TabIndex = 28
        Me.TextBox131.Visible = False
        Me.TextBox132.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox132.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox132.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox132.Location = New System.Drawing.Point(1006, 317)
        Me.TextBox132.Name = "TextBox132"
        Me.TextBox132.Size = New System.Drawing.Size(39, 13)
        Me.TextBox132.TabIndex = 27
        Me.TextBox132.Visible = False
        Me.TextBox133.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox133.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox133.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox133.Location = New System.Drawing.Point(960, 317)
        Me.TextBox133.Name = "TextBox133"
        Me.TextBox133.Size = New System.Drawing.Size(42, 13)
        Me.TextBox133.TabIndex = 26
        Me.TextBox133.Visible = False
        Me.TextBox134.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox134.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox134.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox134.Location = New System.Drawing.Point(928, 317)
        Me.TextBox134.Name = "TextBox134"
        Me.TextBox134.Size = New System.Drawing.Size(26, 13)
        Me.TextBox134.TabIndex = 25
        Me.TextBox134.Visible = False
        Me.TextBox135.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox135.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox135.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox135.Location = New System.Drawing.Point(877, 317)
        Me.TextBox135.Name = "TextBox135"
        Me.TextBox135.Size = New System.Drawing.Size(20, 13)
        Me.TextBox135.TabIndex = 24
        Me.TextBox135.Visible = False
        Me.TextBox136.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox136.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox136.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox136.Location = New System.Drawing.Point(841, 317)
        Me.TextBox136.Name = "TextBox136"
        Me.TextBox136.Size = New System.Drawing.Size(29, 13)
        Me.TextBox136.TabIndex = 23
        Me.TextBox136.Visible = False
        Me.TextBox137.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox137.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox137.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox137.Location = New System.Drawing.Point(809, 317)
        Me.TextBox137.Name = "TextBox137"
        Me.TextBox137.Size = New System.Drawing.Size(29, 13)
        Me.TextBox137.TabIndex = 22
        Me.TextBox137.Visible = False
        Me.TextBox138.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox138.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox138.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox138.Location = New System.Drawing.Point(778, 317)
        Me.TextBox138.Name = "TextBox138"
        Me.TextBox138.Size = New System.Drawing.Size(27, 13)
        Me.TextBox138.TabIndex = 21
        Me.TextBox138.Visible = False
        Me.TextBox139.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox139.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox139.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox139.Location = New System.Drawing.Point(750, 317)
        Me.TextBox139.Name = "TextBox139"
        Me.TextBox139.Size = New System.Drawing.Size(23, 13)
        Me.TextBox139.TabIndex = 20
        Me.TextBox139.Visible = False
        Me.TextBox140.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox140.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox140.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox140.Location = New System.Drawing.Point(722, 317)
        Me.TextBox140.Name = "TextBox140"
        Me.TextBox140.Size = New System.Drawing.Size(23, 13)
        Me.TextBox140.TabIndex = 19
        Me.TextBox140.Visible = False
        Me.TextBox141.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox141.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox141.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox141.Location = New System.Drawing.Point(693, 317)
        Me.TextBox141.Name = "TextBox141"
        Me.TextBox141.Size = New System.Drawing.Size(20, 13)
        Me.TextBox141.TabIndex = 18
        Me.TextBox141.Visible = False
        Me.TextBox142.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox142.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox142.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox142.Location = New System.Drawing.Point(649, 317)
        Me.TextBox142.Name = "TextBox142"
        Me.TextBox142.Size = New System.Drawing.Size(30, 13)
        Me.TextBox142.TabIndex = 17
        Me.TextBox142.Visible = False
        Me.TextBox143.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox143.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox143.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox143.Location = New System.Drawing.Point(606, 317)
        Me.TextBox143.Name = "TextBox143"
        Me.TextBox143.Size = New System.Drawing.Size(34, 13)
        Me.TextBox143.TabIndex = 16
        Me.TextBox143.Visible = False
        Me.TextBox144.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox144.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox144.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox144.Location = New System.Drawing.Point(500, 317)
        Me.TextBox144.Name = "TextBox144"
        Me.TextBox144.Size = New System.Drawing.Size(40, 13)
        Me.TextBox144.TabIndex = 15
        Me.TextBox144.Visible = False
        Me.TextBox145.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox145.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox145.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox145.Location = New System.Drawing.Point(459, 317)
        Me.TextBox145.Name = "TextBox145"
        Me.TextBox145.Size = New System.Drawing.Size(20, 13)
        Me.TextBox145.TabIndex = 14
        Me.TextBox145.Visible = False
        Me.TextBox146.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox146.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox146.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox146.Location = New System.Drawing.Point(405, 317)
        Me.TextBox146.Name = "TextBox146"
        Me.TextBox146.Size = New System.Drawing.Size(20, 13)
        Me.TextBox146.TabIndex = 13
        Me.TextBox146.Visible = False
        Me.TextBox147.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox147.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox147.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox147.Location = New System.Drawing.Point(371, 317)
        Me.TextBox147.Name = "TextBox147"
        Me.TextBox147.Size = New System.Drawing.Size(20, 13)
        Me.TextBox147.TabIndex = 12
        Me.TextBox147.Visible = False
        Me.TextBox148.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox148.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox148.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox148.Location = New System.Drawing.Point(343, 317)
        Me.TextBox148.Name = "TextBox148"
        Me.TextBox148.Size = New System.Drawing.Size(10, 13)
        Me.TextBox148.TabIndex = 11
        Me.TextBox148.Visible = False
        Me.TextBox149.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox149.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox149.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox149.Location = New System.Drawing.Point(301, 317)
        Me.TextBox149.Name = "TextBox149"
        Me.TextBox149.Size = New System.Drawing.Size(20, 13)
        Me.TextBox149.TabIndex = 10
        Me.TextBox149.Visible = False
        Me.TextBox150.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox150.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox150.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox150.Location = New System.Drawing.Point(264, 317)
        Me.TextBox150.Name = "TextBox150"
        Me.TextBox150.Size = New System.Drawing.Size(20, 13)
        Me.TextBox150.TabIndex = 9
        Me.TextBox150.Visible = False
        Me.TextBox151.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox151.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox151.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox151.Location = New System.Drawing.Point(46, 317)
        Me.TextBox151.Name = "TextBox151"
        Me.TextBox151.Size = New System.Drawing.Size(35, 13)
        Me.TextBox151.TabIndex = 8
        Me.TextBox151.Visible = False
        Me.TextBox152.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox152.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox152.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox152.Location = New System.Drawing.Point(86, 317)
        Me.TextBox152.Name = "TextBox152"
        Me.TextBox152.Size = New System.Drawing.Size(165, 13)
        Me.TextBox152.TabIndex = 7
        Me.TextBox152.Visible = False
        Me.Panel_9999.BackColor = System.Drawing.Color.White
        Me.Panel_9999.BackgroundImage = CType(resources.GetObject("Panel_9999.BackgroundImage"), System.Drawing.Image)
        Me.Panel_9999.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel_9999.Controls.Add(Me.Label38)
        Me.Panel_9999.Controls.Add(Me.TextBox187)
        Me.Panel_9999.Controls.Add(Me.TextBox172)
        Me.Panel_9999.Controls.Add(Me.TextBox186)
        Me.Panel_9999.Location = New System.Drawing.Point(10, 10)
        Me.Panel_9999.Name = "Panel_9999"
        Me.Panel_9999.Size = New System.Drawing.Size(791, 1122)
        Me.Panel_9999.TabIndex = 9
        Me.Panel_9999.Tag = "0"
        Me.Panel_9999.Visible = False
        Me.Label38.BackColor = System.Drawing.Color.White
        Me.Label38.Location = New System.Drawing.Point(597, 245)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(24, 13)
        Me.Label38.TabIndex = 75
        Me.Label38.Text = "      "
        Me.Label38.Visible = False
        Me.TextBox187.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox187.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox187.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox187.Location = New System.Drawing.Point(660, 47)
        Me.TextBox187.Name = "TextBox187"
        Me.TextBox187.Size = New System.Drawing.Size(19, 13)
        Me.TextBox187.TabIndex = 64
        Me.TextBox187.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TextBox187.Visible = False
        Me.TextBox172.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox172.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox172.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox172.Location = New System.Drawing.Point(191, 244)
        Me.TextBox172.Name = "TextBox172"
        Me.TextBox172.Size = New System.Drawing.Size(153, 13)
        Me.TextBox172.TabIndex = 62
        Me.TextBox172.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TextBox172.Visible = False
        Me.TextBox186.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox186.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox186.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox186.Location = New System.Drawing.Point(60, 367)
        Me.TextBox186.Name = "TextBox186"
        Me.TextBox186.Size = New System.Drawing.Size(39, 13)
        Me.TextBox186.TabIndex = 11
        Me.TextBox186.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TextBox186.Visible = False
        Me.Panel_9999999.BackColor = System.Drawing.Color.White
        Me.Panel_9999999.BackgroundImage = CType(resources.GetObject("Panel_9999999.BackgroundImage"), System.Drawing.Image)
        Me.Panel_9999999.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel_9999999.Controls.Add(Me.TextBox228)
        Me.Panel_9999999.Controls.Add(Me.TextBox227)
        Me.Panel_9999999.Controls.Add(Me.TextBox226)
        Me.Panel_9999999.Controls.Add(Me.TextBox225)
        Me.Panel_9999999.Controls.Add(Me.Label71)
        Me.Panel_9999999.Controls.Add(Me.TextBox179)
        Me.Panel_9999999.Controls.Add(Me.TextBox304)
        Me.Panel_9999999.Controls.Add(Me.TextBox303)
        Me.Panel_9999999.Controls.Add(Me.TextBox302)
        Me.Panel_9999999.Controls.Add(Me.TextBox301)
        Me.Panel_9999999.Controls.Add(Me.TextBox300)
        Me.Panel_9999999.Controls.Add(Me.CheckBox58)
        Me.Panel_9999999.Controls.Add(Me.TextBox217)
        Me.Panel_9999999.Controls.Add(Me.TextBox218)
        Me.Panel_9999999.Controls.Add(Me.TextBox219)
        Me.Panel_9999999.Controls.Add(Me.Label58)
        Me.Panel_9999999.Controls.Add(Me.Label59)
        Me.Panel_9999999.Controls.Add(Me.CheckBox59)
        Me.Panel_9999999.Controls.Add(Me.CheckBox60)
        Me.Panel_9999999.Controls.Add(Me.Label63)
        Me.Panel_9999999.Controls.Add(Me.Label64)
        Me.Panel_9999999.Controls.Add(Me.Label65)
        Me.Panel_9999999.Controls.Add(Me.Label66)
        Me.Panel_9999999.Controls.Add(Me.Label67)
        Me.Panel_9999999.Controls.Add(Me.Label68)
        Me.Panel_9999999.Controls.Add(Me.Label69)
        Me.Panel_9999999.Location = New System.Drawing.Point(10, 10)
        Me.Panel_9999999.Name = "Panel_9999999"
        Me.Panel_9999999.Size = New System.Drawing.Size(1122, 796)
        Me.Panel_9999999.TabIndex = 11
        Me.Panel_9999999.Visible = False
        Me.TextBox228.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox228.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox228.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox228.Location = New System.Drawing.Point(904, 456)
        Me.TextBox228.Name = "TextBox228"
        Me.TextBox228.Size = New System.Drawing.Size(66, 13)
        Me.TextBox228.TabIndex = 12
        Me.TextBox228.TabStop = False
        Me.TextBox228.Visible = False
        Me.TextBox227.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox227.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox227.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox227.Location = New System.Drawing.Point(593, 456)
        Me.TextBox227.Name = "TextBox227"
        Me.TextBox227.Size = New System.Drawing.Size(38, 13)
        Me.TextBox227.TabIndex = 4
        Me.TextBox227.TabStop = False
        Me.TextBox227.Visible = False
        Me.TextBox226.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox226.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox226.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox226.Location = New System.Drawing.Point(543, 456)
        Me.TextBox226.Name = "TextBox226"
        Me.TextBox226.Size = New System.Drawing.Size(48, 13)
        Me.TextBox226.TabIndex = 3
        Me.TextBox226.TabStop = False
        Me.TextBox226.Visible = False
        Me.TextBox225.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox225.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox225.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox225.Location = New System.Drawing.Point(832, 239)
        Me.TextBox225.Name = "TextBox225"
        Me.TextBox225.Size = New System.Drawing.Size(50, 13)
        Me.TextBox225.TabIndex = 1
        Me.TextBox225.Visible = False
        Me.Label71.Location = New System.Drawing.Point(1010, 771)
        Me.Label71.Name = "Label71"
        Me.Label71.Size = New System.Drawing.Size(45, 13)
        Me.Label71.TabIndex = 93
        Me.Label71.Text = "Label71"
        Me.Label71.Visible = False
        Me.TextBox179.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox179.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox179.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox179.Location = New System.Drawing.Point(721, 325)
        Me.TextBox179.Name = "TextBox179"
        Me.TextBox179.Size = New System.Drawing.Size(50, 13)
        Me.TextBox179.TabIndex = 2
        Me.TextBox179.Visible = False
        Me.TextBox304.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox304.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox304.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox304.Location = New System.Drawing.Point(976, 456)
        Me.TextBox304.Name = "TextBox304"
        Me.TextBox304.Size = New System.Drawing.Size(84, 13)
        Me.TextBox304.TabIndex = 91
        Me.TextBox304.TabStop = False
        Me.TextBox304.Visible = False
        Me.TextBox303.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox303.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox303.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox303.Location = New System.Drawing.Point(830, 457)
        Me.TextBox303.Name = "TextBox303"
        Me.TextBox303.Size = New System.Drawing.Size(37, 13)
        Me.TextBox303.TabIndex = 10
        Me.TextBox303.TabStop = False
        Me.TextBox303.Visible = False
        Me.TextBox302.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox302.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox302.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox302.Location = New System.Drawing.Point(792, 457)
        Me.TextBox302.Name = "TextBox302"
        Me.TextBox302.Size = New System.Drawing.Size(37, 13)
        Me.TextBox302.TabIndex = 9
        Me.TextBox302.TabStop = False
        Me.TextBox302.Visible = False
        Me.TextBox301.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox301.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox301.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox301.Location = New System.Drawing.Point(753, 457)
        Me.TextBox301.Name = "TextBox301"
        Me.TextBox301.Size = New System.Drawing.Size(37, 13)
        Me.TextBox301.TabIndex = 8
        Me.TextBox301.TabStop = False
        Me.TextBox301.Visible = False
        Me.TextBox300.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox300.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox300.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox300.Location = New System.Drawing.Point(714, 457)
        Me.TextBox300.Name = "TextBox300"
        Me.TextBox300.Size = New System.Drawing.Size(37, 13)
        Me.TextBox300.TabIndex = 7
        Me.TextBox300.TabStop = False
    End Sub

End Class
