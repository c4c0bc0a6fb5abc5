Partial Class VELROTEC_FORMS
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart3()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(VELROTEC_FORMS))
        Me.TextBox300.Visible = False
        Me.CheckBox58.AutoSize = True
        Me.CheckBox58.Checked = True
        Me.CheckBox58.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox58.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckBox58.Location = New System.Drawing.Point(878, 457)
        Me.CheckBox58.Name = "CheckBox58"
        Me.CheckBox58.Size = New System.Drawing.Size(12, 11)
        Me.CheckBox58.TabIndex = 11
        Me.CheckBox58.TabStop = False
        Me.CheckBox58.UseVisualStyleBackColor = True
        Me.CheckBox58.Visible = False
        Me.TextBox217.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox217.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox217.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox217.Location = New System.Drawing.Point(533, 739)
        Me.TextBox217.Name = "TextBox217"
        Me.TextBox217.Size = New System.Drawing.Size(169, 13)
        Me.TextBox217.TabIndex = 5
        Me.TextBox217.Visible = False
        Me.TextBox218.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox218.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox218.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox218.Location = New System.Drawing.Point(117, 705)
        Me.TextBox218.Name = "TextBox218"
        Me.TextBox218.Size = New System.Drawing.Size(585, 13)
        Me.TextBox218.TabIndex = 4
        Me.TextBox218.Visible = False
        Me.TextBox219.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox219.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox219.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox219.Location = New System.Drawing.Point(466, 664)
        Me.TextBox219.Name = "TextBox219"
        Me.TextBox219.Size = New System.Drawing.Size(592, 13)
        Me.TextBox219.TabIndex = 3
        Me.TextBox219.Visible = False
        Me.Label58.AutoSize = True
        Me.Label58.Location = New System.Drawing.Point(252, 241)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(45, 13)
        Me.Label58.TabIndex = 82
        Me.Label58.Text = "Label58"
        Me.Label58.Visible = False
        Me.Label59.Location = New System.Drawing.Point(1048, 771)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(45, 13)
        Me.Label59.TabIndex = 81
        Me.Label59.Text = "Label59"
        Me.Label59.Visible = False
        Me.CheckBox59.AutoSize = True
        Me.CheckBox59.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckBox59.Location = New System.Drawing.Point(691, 457)
        Me.CheckBox59.Name = "CheckBox59"
        Me.CheckBox59.Size = New System.Drawing.Size(12, 11)
        Me.CheckBox59.TabIndex = 6
        Me.CheckBox59.TabStop = False
        Me.CheckBox59.UseVisualStyleBackColor = True
        Me.CheckBox59.Visible = False
        Me.CheckBox60.AutoSize = True
        Me.CheckBox60.Checked = True
        Me.CheckBox60.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox60.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckBox60.Location = New System.Drawing.Point(650, 457)
        Me.CheckBox60.Name = "CheckBox60"
        Me.CheckBox60.Size = New System.Drawing.Size(12, 11)
        Me.CheckBox60.TabIndex = 5
        Me.CheckBox60.TabStop = False
        Me.CheckBox60.UseVisualStyleBackColor = True
        Me.CheckBox60.Visible = False
        Me.Label63.Location = New System.Drawing.Point(478, 456)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(31, 13)
        Me.Label63.TabIndex = 75
        Me.Label63.Text = "Label63"
        Me.Label63.Visible = False
        Me.Label64.Location = New System.Drawing.Point(418, 456)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(31, 13)
        Me.Label64.TabIndex = 74
        Me.Label64.Text = "Label64"
        Me.Label64.Visible = False
        Me.Label65.Location = New System.Drawing.Point(356, 456)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New System.Drawing.Size(31, 13)
        Me.Label65.TabIndex = 73
        Me.Label65.Text = "Label65"
        Me.Label65.Visible = False
        Me.Label66.Location = New System.Drawing.Point(302, 456)
        Me.Label66.Name = "Label66"
        Me.Label66.Size = New System.Drawing.Size(31, 13)
        Me.Label66.TabIndex = 72
        Me.Label66.Text = "Label66"
        Me.Label66.Visible = False
        Me.Label67.AutoSize = True
        Me.Label67.Location = New System.Drawing.Point(140, 456)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.Size(45, 13)
        Me.Label67.TabIndex = 71
        Me.Label67.Text = "Label67"
        Me.Label67.Visible = False
        Me.Label68.AutoSize = True
        Me.Label68.Location = New System.Drawing.Point(76, 456)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(45, 13)
        Me.Label68.TabIndex = 70
        Me.Label68.Text = "Label68"
        Me.Label68.Visible = False
        Me.Label69.AutoSize = True
        Me.Label69.Location = New System.Drawing.Point(307, 336)
        Me.Label69.Name = "Label69"
        Me.Label69.Size = New System.Drawing.Size(45, 13)
        Me.Label69.TabIndex = 69
        Me.Label69.Text = "Label69"
        Me.Label69.Visible = False
        Me.Panel_1.BackColor = System.Drawing.Color.White
        Me.Panel_1.BackgroundImage = CType(resources.GetObject("Panel_1.BackgroundImage"), System.Drawing.Image)
        Me.Panel_1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel_1.Location = New System.Drawing.Point(129, -242)
        Me.Panel_1.Name = "Panel_1"
        Me.Panel_1.Size = New System.Drawing.Size(791, 1122)
        Me.Panel_1.TabIndex = 1
        Me.Panel_1.Visible = False
        Me.Panel_7.BackColor = System.Drawing.Color.White
        Me.Panel_7.BackgroundImage = CType(resources.GetObject("Panel_7.BackgroundImage"), System.Drawing.Image)
        Me.Panel_7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel_7.Controls.Add(Me.CheckBox47)
        Me.Panel_7.Controls.Add(Me.CheckBox48)
        Me.Panel_7.Controls.Add(Me.CheckBox39)
        Me.Panel_7.Controls.Add(Me.CheckBox40)
        Me.Panel_7.Controls.Add(Me.CheckBox41)
        Me.Panel_7.Controls.Add(Me.CheckBox42)
        Me.Panel_7.Controls.Add(Me.CheckBox43)
        Me.Panel_7.Controls.Add(Me.CheckBox44)
        Me.Panel_7.Controls.Add(Me.CheckBox45)
        Me.Panel_7.Controls.Add(Me.CheckBox46)
        Me.Panel_7.Controls.Add(Me.CheckBox36)
        Me.Panel_7.Controls.Add(Me.CheckBox37)
        Me.Panel_7.Controls.Add(Me.CheckBox38)
        Me.Panel_7.Controls.Add(Me.CheckBox31)
        Me.Panel_7.Controls.Add(Me.CheckBox32)
        Me.Panel_7.Controls.Add(Me.CheckBox33)
        Me.Panel_7.Controls.Add(Me.CheckBox34)
        Me.Panel_7.Controls.Add(Me.CheckBox35)
        Me.Panel_7.Controls.Add(Me.CheckBox26)
        Me.Panel_7.Controls.Add(Me.CheckBox27)
        Me.Panel_7.Controls.Add(Me.CheckBox28)
        Me.Panel_7.Controls.Add(Me.CheckBox29)
        Me.Panel_7.Controls.Add(Me.CheckBox30)
        Me.Panel_7.Controls.Add(Me.CheckBox25)
        Me.Panel_7.Controls.Add(Me.CheckBox21)
        Me.Panel_7.Controls.Add(Me.CheckBox22)
        Me.Panel_7.Controls.Add(Me.CheckBox23)
        Me.Panel_7.Controls.Add(Me.CheckBox24)
        Me.Panel_7.Controls.Add(Me.CheckBox20)
        Me.Panel_7.Controls.Add(Me.CheckBox19)
        Me.Panel_7.Controls.Add(Me.CheckBox15)
        Me.Panel_7.Controls.Add(Me.CheckBox16)
        Me.Panel_7.Controls.Add(Me.CheckBox17)
        Me.Panel_7.Controls.Add(Me.CheckBox18)
        Me.Panel_7.Controls.Add(Me.CheckBox13)
        Me.Panel_7.Controls.Add(Me.CheckBox14)
        Me.Panel_7.Controls.Add(Me.CheckBox12)
        Me.Panel_7.Controls.Add(Me.CheckBox11)
        Me.Panel_7.Location = New System.Drawing.Point(5, 5)
        Me.Panel_7.Name = "Panel_7"
        Me.Panel_7.Size = New System.Drawing.Size(791, 1122)
        Me.Panel_7.TabIndex = 7
        Me.Panel_7.Visible = False
        Me.CheckBox47.AutoSize = True
        Me.CheckBox47.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckBox47.Location = New System.Drawing.Point(58, 834)
        Me.CheckBox47.Name = "CheckBox47"
        Me.CheckBox47.Size = New System.Drawing.Size(12, 11)
        Me.CheckBox47.TabIndex = 38
        Me.CheckBox47.UseVisualStyleBackColor = True
        Me.CheckBox48.AutoSize = True
        Me.CheckBox48.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckBox48.Location = New System.Drawing.Point(58, 812)
        Me.CheckBox48.Name = "CheckBox48"
        Me.CheckBox48.Size = New System.Drawing.Size(12, 11)
        Me.CheckBox48.TabIndex = 37
        Me.CheckBox48.UseVisualStyleBackColor = True
        Me.CheckBox39.AutoSize = True
        Me.CheckBox39.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckBox39.Location = New System.Drawing.Point(58, 790)
        Me.CheckBox39.Name = "CheckBox39"
        Me.CheckBox39.Size = New System.Drawing.Size(12, 11)
        Me.CheckBox39.TabIndex = 36
        Me.CheckBox39.UseVisualStyleBackColor = True
        Me.CheckBox40.AutoSize = True
        Me.CheckBox40.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckBox40.Location = New System.Drawing.Point(58, 768)
        Me.CheckBox40.Name = "CheckBox40"
        Me.CheckBox40.Size = New System.Drawing.Size(12, 11)
        Me.CheckBox40.TabIndex = 35
        Me.CheckBox40.UseVisualStyleBackColor = True
        Me.CheckBox41.AutoSize = True
        Me.CheckBox41.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckBox41.Location = New System.Drawing.Point(58, 746)
        Me.CheckBox41.Name = "CheckBox41"
        Me.CheckBox41.Size = New System.Drawing.Size(12, 11)
        Me.CheckBox41.TabIndex = 34
        Me.CheckBox41.UseVisualStyleBackColor = True
        Me.CheckBox42.AutoSize = True
        Me.CheckBox42.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckBox42.Location = New System.Drawing.Point(58, 725)
        Me.CheckBox42.Name = "CheckBox42"
        Me.CheckBox42.Size = New System.Drawing.Size(12, 11)
        Me.CheckBox42.TabIndex = 33
        Me.CheckBox42.UseVisualStyleBackColor = True
        Me.CheckBox43.AutoSize = True
        Me.CheckBox43.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckBox43.Location = New System.Drawing.Point(58, 702)
        Me.CheckBox43.Name = "CheckBox43"
        Me.CheckBox43.Size = New System.Drawing.Size(12, 11)
        Me.CheckBox43.TabIndex = 32
        Me.CheckBox43.UseVisualStyleBackColor = True
        Me.CheckBox44.AutoSize = True
        Me.CheckBox44.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckBox44.Location = New System.Drawing.Point(58, 679)
        Me.CheckBox44.Name = "CheckBox44"
        Me.CheckBox44.Size = New System.Drawing.Size(12, 11)
        Me.CheckBox44.TabIndex = 31
        Me.CheckBox44.UseVisualStyleBackColor = True
        Me.CheckBox45.AutoSize = True
        Me.CheckBox45.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckBox45.Location = New System.Drawing.Point(58, 656)
        Me.CheckBox45.Name = "CheckBox45"
        Me.CheckBox45.Size = New System.Drawing.Size(12, 11)
        Me.CheckBox45.TabIndex = 30
        Me.CheckBox45.UseVisualStyleBackColor = True
        Me.CheckBox46.AutoSize = True
        Me.CheckBox46.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckBox46.Location = New System.Drawing.Point(58, 633)
        Me.CheckBox46.Name = "CheckBox46"
        Me.CheckBox46.Size = New System.Drawing.Size(12, 11)
        Me.CheckBox46.TabIndex = 29
        Me.CheckBox46.UseVisualStyleBackColor = True
        Me.CheckBox36.AutoSize = True
        Me.CheckBox36.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckBox36.Location = New System.Drawing.Point(440, 455)
        Me.CheckBox36.Name = "CheckBox36"
        Me.CheckBox36.Size = New System.Drawing.Size(12, 11)
        Me.CheckBox36.TabIndex = 28
        Me.CheckBox36.UseVisualStyleBackColor = True
        Me.CheckBox37.AutoSize = True
        Me.CheckBox37.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckBox37.Location = New System.Drawing.Point(440, 432)
        Me.CheckBox37.Name = "CheckBox37"
        Me.CheckBox37.Size = New System.Drawing.Size(12, 11)
        Me.CheckBox37.TabIndex = 27
        Me.CheckBox37.UseVisualStyleBackColor = True
        Me.CheckBox38.AutoSize = True
        Me.CheckBox38.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckBox38.Location = New System.Drawing.Point(440, 409)
        Me.CheckBox38.Name = "CheckBox38"
        Me.CheckBox38.Size = New System.Drawing.Size(12, 11)
        Me.CheckBox38.TabIndex = 26
        Me.CheckBox38.UseVisualStyleBackColor = True
        Me.CheckBox31.AutoSize = True
        Me.CheckBox31.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckBox31.Location = New System.Drawing.Point(440, 385)
        Me.CheckBox31.Name = "CheckBox31"
        Me.CheckBox31.Size = New System.Drawing.Size(12, 11)
        Me.CheckBox31.TabIndex = 25
        Me.CheckBox31.UseVisualStyleBackColor = True
        Me.CheckBox32.AutoSize = True
        Me.CheckBox32.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckBox32.Location = New System.Drawing.Point(440, 362)
        Me.CheckBox32.Name = "CheckBox32"
        Me.CheckBox32.Size = New System.Drawing.Size(12, 11)
        Me.CheckBox32.TabIndex = 24
        Me.CheckBox32.UseVisualStyleBackColor = True
        Me.CheckBox33.AutoSize = True
        Me.CheckBox33.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckBox33.Location = New System.Drawing.Point(440, 339)
        Me.CheckBox33.Name = "CheckBox33"
        Me.CheckBox33.Size = New System.Drawing.Size(12, 11)
        Me.CheckBox33.TabIndex = 23
        Me.CheckBox33.UseVisualStyleBackColor = True
        Me.CheckBox34.AutoSize = True
        Me.CheckBox34.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckBox34.Location = New System.Drawing.Point(440, 315)
        Me.CheckBox34.Name = "CheckBox34"
        Me.CheckBox34.Size = New System.Drawing.Size(12, 11)
        Me.CheckBox34.TabIndex = 22
        Me.CheckBox34.UseVisualStyleBackColor = True
        Me.CheckBox35.AutoSize = True
        Me.CheckBox35.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckBox35.Location = New System.Drawing.Point(440, 292)
        Me.CheckBox35.Name = "CheckBox35"
        Me.CheckBox35.Size = New System.Drawing.Size(12, 11)
        Me.CheckBox35.TabIndex = 21
        Me.CheckBox35.UseVisualStyleBackColor = True
        Me.CheckBox26.AutoSize = True
        Me.CheckBox26.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckBox26.Location = New System.Drawing.Point(440, 244)
        Me.CheckBox26.Name = "CheckBox26"
        Me.CheckBox26.Size = New System.Drawing.Size(12, 11)
        Me.CheckBox26.TabIndex = 20
        Me.CheckBox26.UseVisualStyleBackColor = True
        Me.CheckBox27.AutoSize = True
        Me.CheckBox27.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckBox27.Location = New System.Drawing.Point(440, 221)
        Me.CheckBox27.Name = "CheckBox27"
        Me.CheckBox27.Size = New System.Drawing.Size(12, 11)
        Me.CheckBox27.TabIndex = 19
        Me.CheckBox27.UseVisualStyleBackColor = True
        Me.CheckBox28.AutoSize = True
        Me.CheckBox28.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckBox28.Location = New System.Drawing.Point(440, 198)
        Me.CheckBox28.Name = "CheckBox28"
        Me.CheckBox28.Size = New System.Drawing.Size(12, 11)
        Me.CheckBox28.TabIndex = 18
        Me.CheckBox28.UseVisualStyleBackColor = True
        Me.CheckBox29.AutoSize = True
        Me.CheckBox29.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckBox29.Location = New System.Drawing.Point(440, 174)
        Me.CheckBox29.Name = "CheckBox29"
        Me.CheckBox29.Size = New System.Drawing.Size(12, 11)
        Me.CheckBox29.TabIndex = 17
        Me.CheckBox29.UseVisualStyleBackColor = True
        Me.CheckBox30.AutoSize = True
        Me.CheckBox30.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckBox30.Location = New System.Drawing.Point(440, 151)
        Me.CheckBox30.Name = "CheckBox30"
        Me.CheckBox30.Size = New System.Drawing.Size(12, 11)
        Me.CheckBox30.TabIndex = 16
        Me.CheckBox30.UseVisualStyleBackColor = True
        Me.CheckBox25.AutoSize = True
        Me.CheckBox25.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckBox25.Location = New System.Drawing.Point(57, 528)
        Me.CheckBox25.Name = "CheckBox25"
        Me.CheckBox25.Size = New System.Drawing.Size(12, 11)
        Me.CheckBox25.TabIndex = 15
        Me.CheckBox25.UseVisualStyleBackColor = True
        Me.CheckBox21.AutoSize = True
        Me.CheckBox21.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckBox21.Location = New System.Drawing.Point(57, 505)
        Me.CheckBox21.Name = "CheckBox21"
        Me.CheckBox21.Size = New System.Drawing.Size(12, 11)
        Me.CheckBox21.TabIndex = 14
        Me.CheckBox21.UseVisualStyleBackColor = True
        Me.CheckBox22.AutoSize = True
        Me.CheckBox22.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckBox22.Location = New System.Drawing.Point(57, 482)
        Me.CheckBox22.Name = "CheckBox22"
        Me.CheckBox22.Size = New System.Drawing.Size(12, 11)
        Me.CheckBox22.TabIndex = 13
        Me.CheckBox22.UseVisualStyleBackColor = True
        Me.CheckBox23.AutoSize = True
        Me.CheckBox23.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckBox23.Location = New System.Drawing.Point(57, 458)
        Me.CheckBox23.Name = "CheckBox23"
        Me.CheckBox23.Size = New System.Drawing.Size(12, 11)
        Me.CheckBox23.TabIndex = 12
        Me.CheckBox23.UseVisualStyleBackColor = True
        Me.CheckBox24.AutoSize = True
        Me.CheckBox24.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckBox24.Location = New System.Drawing.Point(57, 435)
        Me.CheckBox24.Name = "CheckBox24"
        Me.CheckBox24.Size = New System.Drawing.Size(12, 11)
        Me.CheckBox24.TabIndex = 1
        Me.CheckBox24.UseVisualStyleBackColor = True
        Me.CheckBox20.AutoSize = True
        Me.CheckBox20.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckBox20.Location = New System.Drawing.Point(58, 388)
        Me.CheckBox20.Name = "CheckBox20"
        Me.CheckBox20.Size = New System.Drawing.Size(12, 11)
        Me.CheckBox20.TabIndex = 1
        Me.CheckBox20.UseVisualStyleBackColor = True
        Me.CheckBox19.AutoSize = True
        Me.CheckBox19.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckBox19.Location = New System.Drawing.Point(58, 364)
        Me.CheckBox19.Name = "CheckBox19"
        Me.CheckBox19.Size = New System.Drawing.Size(12, 11)
        Me.CheckBox19.TabIndex = 9
        Me.CheckBox19.UseVisualStyleBackColor = True
        Me.CheckBox15.AutoSize = True
        Me.CheckBox15.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckBox15.Location = New System.Drawing.Point(58, 341)
        Me.CheckBox15.Name = "CheckBox15"
        Me.CheckBox15.Size = New System.Drawing.Size(12, 11)
        Me.CheckBox15.TabIndex = 8
        Me.CheckBox15.UseVisualStyleBackColor = True
        Me.CheckBox16.AutoSize = True
        Me.CheckBox16.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckBox16.Location = New System.Drawing.Point(58, 293)
        Me.CheckBox16.Name = "CheckBox16"
        Me.CheckBox16.Size = New System.Drawing.Size(12, 11)
        Me.CheckBox16.TabIndex = 7
        Me.CheckBox16.UseVisualStyleBackColor = True
        Me.CheckBox17.AutoSize = True
        Me.CheckBox17.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckBox17.Location = New System.Drawing.Point(58, 269)
        Me.CheckBox17.Name = "CheckBox17"
        Me.CheckBox17.Size = New System.Drawing.Size(12, 11)
        Me.CheckBox17.TabIndex = 6
        Me.CheckBox17.UseVisualStyleBackColor = True
        Me.CheckBox18.AutoSize = True
        Me.CheckBox18.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckBox18.Location = New System.Drawing.Point(58, 246)
        Me.CheckBox18.Name = "CheckBox18"
        Me.CheckBox18.Size = New System.Drawing.Size(12, 11)
        Me.CheckBox18.TabIndex = 5
        Me.CheckBox18.UseVisualStyleBackColor = True
        Me.CheckBox13.AutoSize = True
        Me.CheckBox13.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckBox13.Location = New System.Drawing.Point(58, 222)
        Me.CheckBox13.Name = "CheckBox13"
        Me.CheckBox13.Size = New System.Drawing.Size(12, 11)
        Me.CheckBox13.TabIndex = 4
        Me.CheckBox13.UseVisualStyleBackColor = True
        Me.CheckBox14.AutoSize = True
        Me.CheckBox14.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckBox14.Location = New System.Drawing.Point(58, 199)
        Me.CheckBox14.Name = "CheckBox14"
        Me.CheckBox14.Size = New System.Drawing.Size(12, 11)
        Me.CheckBox14.TabIndex = 3
        Me.CheckBox14.UseVisualStyleBackColor = True
        Me.CheckBox12.AutoSize = True
        Me.CheckBox12.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckBox12.Location = New System.Drawing.Point(58, 175)
        Me.CheckBox12.Name = "CheckBox12"
        Me.CheckBox12.Size = New System.Drawing.Size(12, 11)
        Me.CheckBox12.TabIndex = 2
        Me.CheckBox12.UseVisualStyleBackColor = True
        Me.CheckBox11.AutoSize = True
        Me.CheckBox11.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckBox11.Location = New System.Drawing.Point(58, 152)
        Me.CheckBox11.Name = "CheckBox11"
        Me.CheckBox11.Size = New System.Drawing.Size(12, 11)
        Me.CheckBox11.TabIndex = 1
        Me.CheckBox11.UseVisualStyleBackColor = True
        Me.Panel_2.BackColor = System.Drawing.Color.White
        Me.Panel_2.BackgroundImage = CType(resources.GetObject("Panel_2.BackgroundImage"), System.Drawing.Image)
        Me.Panel_2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel_2.Location = New System.Drawing.Point(10, 10)
        Me.Panel_2.Name = "Panel_2"
        Me.Panel_2.Size = New System.Drawing.Size(600, 600)
        Me.Panel_2.TabIndex = 0
        Me.Panel_2.Visible = False
        Me.Panel_6.BackColor = System.Drawing.Color.White
        Me.Panel_6.BackgroundImage = CType(resources.GetObject("Panel_6.BackgroundImage"), System.Drawing.Image)
        Me.Panel_6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel_6.Controls.Add(Me.CheckBox64)
        Me.Panel_6.Controls.Add(Me.CheckBox63)
        Me.Panel_6.Controls.Add(Me.CheckBox62)
        Me.Panel_6.Controls.Add(Me.CheckBox61)
        Me.Panel_6.Controls.Add(Me.TextBox207)
        Me.Panel_6.Controls.Add(Me.TextBox206)
        Me.Panel_6.Controls.Add(Me.TextBox205)
        Me.Panel_6.Controls.Add(Me.TextBox204)
        Me.Panel_6.Controls.Add(Me.TextBox203)
        Me.Panel_6.Controls.Add(Me.TextBox202)
        Me.Panel_6.Controls.Add(Me.TextBox201)
        Me.Panel_6.Controls.Add(Me.TextBox200)
        Me.Panel_6.Controls.Add(Me.TextBox108)
        Me.Panel_6.Controls.Add(Me.TextBox107)
        Me.Panel_6.Controls.Add(Me.TextBox106)
        Me.Panel_6.Controls.Add(Me.TextBox105)
        Me.Panel_6.Controls.Add(Me.TextBox104)
        Me.Panel_6.Controls.Add(Me.TextBox103)
        Me.Panel_6.Controls.Add(Me.TextBox102)
        Me.Panel_6.Controls.Add(Me.TextBox101)
        Me.Panel_6.Controls.Add(Me.TextBox100)
        Me.Panel_6.Controls.Add(Me.TextBox99)
        Me.Panel_6.Controls.Add(Me.TextBox97)
        Me.Panel_6.Controls.Add(Me.TextBox98)
        Me.Panel_6.Controls.Add(Me.TextBox96)
        Me.Panel_6.Controls.Add(Me.TextBox95)
        Me.Panel_6.Controls.Add(Me.TextBox92)
        Me.Panel_6.Controls.Add(Me.TextBox93)
        Me.Panel_6.Controls.Add(Me.TextBox94)
        Me.Panel_6.Controls.Add(Me.TextBox91)
        Me.Panel_6.Controls.Add(Me.TextBox90)
        Me.Panel_6.Controls.Add(Me.TextBox89)
        Me.Panel_6.Controls.Add(Me.TextBox188)
        Me.Panel_6.Controls.Add(Me.TextBox88)
        Me.Panel_6.Controls.Add(Me.TextBox77)
        Me.Panel_6.Controls.Add(Me.TextBox84)
        Me.Panel_6.Controls.Add(Me.TextBox80)
        Me.Panel_6.Controls.Add(Me.CheckBox10)
        Me.Panel_6.Controls.Add(Me.CheckBox9)
        Me.Panel_6.Controls.Add(Me.TextBox85)
        Me.Panel_6.Controls.Add(Me.TextBox86)
        Me.Panel_6.Controls.Add(Me.TextBox87)
        Me.Panel_6.Controls.Add(Me.TextBox83)
        Me.Panel_6.Controls.Add(Me.TextBox82)
        Me.Panel_6.Controls.Add(Me.TextBox81)
        Me.Panel_6.Controls.Add(Me.TextBox79)
        Me.Panel_6.Controls.Add(Me.TextBox78)
        Me.Panel_6.Location = New System.Drawing.Point(100, 0)
        Me.Panel_6.Name = "Panel_6"
        Me.Panel_6.Size = New System.Drawing.Size(793, 1122)
        Me.Panel_6.TabIndex = 4
        Me.Panel_6.Visible = False
        Me.CheckBox64.AutoSize = True
        Me.CheckBox64.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckBox64.Location = New System.Drawing.Point(538, 766)
        Me.CheckBox64.Name = "CheckBox64"
        Me.CheckBox64.Size = New System.Drawing.Size(12, 11)
        Me.CheckBox64.TabIndex = 31
        Me.CheckBox64.UseVisualStyleBackColor = True
        Me.CheckBox63.AutoSize = True
        Me.CheckBox63.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckBox63.Location = New System.Drawing.Point(460, 767)
        Me.CheckBox63.Name = "CheckBox63"
        Me.CheckBox63.Size = New System.Drawing.Size(12, 11)
        Me.CheckBox63.TabIndex = 30
        Me.CheckBox63.UseVisualStyleBackColor = True
        Me.CheckBox62.AutoSize = True
        Me.CheckBox62.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckBox62.Location = New System.Drawing.Point(345, 766)
        Me.CheckBox62.Name = "CheckBox62"
        Me.CheckBox62.Size = New System.Drawing.Size(12, 11)
        Me.CheckBox62.TabIndex = 27
        Me.CheckBox62.UseVisualStyleBackColor = True
        Me.CheckBox61.AutoSize = True
        Me.CheckBox61.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckBox61.Location = New System.Drawing.Point(268, 766)
        Me.CheckBox61.Name = "CheckBox61"
        Me.CheckBox61.Size = New System.Drawing.Size(12, 11)
        Me.CheckBox61.TabIndex = 26
        Me.CheckBox61.UseVisualStyleBackColor = True
        Me.TextBox207.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox207.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox207.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox207.Location = New System.Drawing.Point(55, 877)
        Me.TextBox207.Name = "TextBox207"
        Me.TextBox207.Size = New System.Drawing.Size(681, 13)
        Me.TextBox207.TabIndex = 36
        Me.TextBox206.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox206.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox206.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox206.Location = New System.Drawing.Point(55, 855)
        Me.TextBox206.Name = "TextBox206"
        Me.TextBox206.Size = New System.Drawing.Size(681, 13)
        Me.TextBox206.TabIndex = 35
        Me.TextBox205.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox205.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox205.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox205.Location = New System.Drawing.Point(56, 898)
        Me.TextBox205.Name = "TextBox205"
        Me.TextBox205.Size = New System.Drawing.Size(681, 13)
        Me.TextBox205.TabIndex = 37
        Me.TextBox204.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox204.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox204.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox204.Location = New System.Drawing.Point(55, 1018)
        Me.TextBox204.Name = "TextBox204"
        Me.TextBox204.Size = New System.Drawing.Size(681, 13)
        Me.TextBox204.TabIndex = 42
        Me.TextBox203.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox203.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox203.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox203.Location = New System.Drawing.Point(55, 994)
        Me.TextBox203.Name = "TextBox203"
        Me.TextBox203.Size = New System.Drawing.Size(681, 13)
        Me.TextBox203.TabIndex = 41
        Me.TextBox202.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox202.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox202.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox202.Location = New System.Drawing.Point(55, 944)
        Me.TextBox202.Name = "TextBox202"
        Me.TextBox202.Size = New System.Drawing.Size(681, 13)
        Me.TextBox202.TabIndex = 39
        Me.TextBox201.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox201.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox201.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox201.Location = New System.Drawing.Point(55, 969)
        Me.TextBox201.Name = "TextBox201"
        Me.TextBox201.Size = New System.Drawing.Size(681, 13)
        Me.TextBox201.TabIndex = 40
        Me.TextBox200.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox200.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox200.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox200.Location = New System.Drawing.Point(55, 1040)
        Me.TextBox200.Name = "TextBox200"
        Me.TextBox200.Size = New System.Drawing.Size(681, 13)
        Me.TextBox200.TabIndex = 43
        Me.TextBox108.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox108.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox108.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox108.Location = New System.Drawing.Point(55, 920)
        Me.TextBox108.Name = "TextBox108"
        Me.TextBox108.Size = New System.Drawing.Size(681, 13)
        Me.TextBox108.TabIndex = 38
        Me.TextBox107.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox107.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox107.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox107.Location = New System.Drawing.Point(456, 743)
        Me.TextBox107.Name = "TextBox107"
        Me.TextBox107.Size = New System.Drawing.Size(100, 13)
        Me.TextBox107.TabIndex = 29
        Me.TextBox106.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox106.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox106.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox106.Location = New System.Drawing.Point(456, 721)
        Me.TextBox106.Name = "TextBox106"
        Me.TextBox106.Size = New System.Drawing.Size(100, 13)
        Me.TextBox106.TabIndex = 28
        Me.TextBox105.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox105.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox105.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox105.Location = New System.Drawing.Point(262, 743)
        Me.TextBox105.Name = "TextBox105"
        Me.TextBox105.Size = New System.Drawing.Size(102, 13)
        Me.TextBox105.TabIndex = 25
        Me.TextBox104.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox104.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox104.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox104.Location = New System.Drawing.Point(262, 721)
        Me.TextBox104.Name = "TextBox104"
        Me.TextBox104.Size = New System.Drawing.Size(102, 13)
        Me.TextBox104.TabIndex = 24
        Me.TextBox103.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox103.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox103.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox103.Location = New System.Drawing.Point(647, 765)
        Me.TextBox103.Name = "TextBox103"
        Me.TextBox103.Size = New System.Drawing.Size(98, 13)
        Me.TextBox103.TabIndex = 34
        Me.TextBox102.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox102.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox102.Enabled = False
        Me.TextBox102.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox102.Location = New System.Drawing.Point(532, 765)
        Me.TextBox102.Name = "TextBox102"
        Me.TextBox102.Size = New System.Drawing.Size(23, 13)
        Me.TextBox102.TabIndex = 61
        Me.TextBox102.Visible = False
        Me.TextBox101.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox101.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox101.Enabled = False
        Me.TextBox101.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox101.Location = New System.Drawing.Point(456, 765)
        Me.TextBox101.Name = "TextBox101"
        Me.TextBox101.Size = New System.Drawing.Size(23, 13)
        Me.TextBox101.TabIndex = 60
        Me.TextBox101.Visible = False
        Me.TextBox100.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox100.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox100.Enabled = False
        Me.TextBox100.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox100.Location = New System.Drawing.Point(340, 765)
        Me.TextBox100.Name = "TextBox100"
        Me.TextBox100.Size = New System.Drawing.Size(23, 13)
        Me.TextBox100.TabIndex = 59
        Me.TextBox100.Visible = False
        Me.TextBox99.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox99.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox99.Enabled = False
        Me.TextBox99.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox99.Location = New System.Drawing.Point(264, 765)
        Me.TextBox99.Name = "TextBox99"
        Me.TextBox99.Size = New System.Drawing.Size(23, 13)
        Me.TextBox99.TabIndex = 58
        Me.TextBox99.Visible = False
        Me.TextBox97.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox97.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox97.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox97.Location = New System.Drawing.Point(723, 743)
    End Sub

End Class
