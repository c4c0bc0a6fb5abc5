Partial Class VELROTEC_FORMS_17
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart2()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(VELROTEC_FORMS_17))
        Me.ListView1.Size = New System.Drawing.Size(311, 349)
        Me.ListView1.TabIndex = 4
        Me.ListView1.UseCompatibleStateImageBehavior = False
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ΠερισκόπησηΕκτύπωσηςToolStripMenuItem, Me.ΕκτύπωσηToolStripMenuItem, Me.ToolStripSeparator1, Me.ΠεριβάλλονΕκτυπωτήToolStripMenuItem, Me.ToolStripSeparator3, Me.ΚενήΕκτύπωσηToolStripMenuItem, Me.ToolStripSeparator2})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(191, 110)
        Me.ΠερισκόπησηΕκτύπωσηςToolStripMenuItem.Image = CType(resources.GetObject("ΠερισκόπησηΕκτύπωσηςToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ΠερισκόπησηΕκτύπωσηςToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ΠερισκόπησηΕκτύπωσηςToolStripMenuItem.Name = "ΠερισκόπησηΕκτύπωσηςToolStripMenuItem"
        Me.ΠερισκόπησηΕκτύπωσηςToolStripMenuItem.Size = New System.Drawing.Size(190, 22)
        Me.ΠερισκόπησηΕκτύπωσηςToolStripMenuItem.Text = "Προεπισκόπηση"
        Me.ΕκτύπωσηToolStripMenuItem.Image = CType(resources.GetObject("ΕκτύπωσηToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ΕκτύπωσηToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ΕκτύπωσηToolStripMenuItem.Name = "ΕκτύπωσηToolStripMenuItem"
        Me.ΕκτύπωσηToolStripMenuItem.Size = New System.Drawing.Size(190, 22)
        Me.ΕκτύπωσηToolStripMenuItem.Text = "Εκτύπωση"
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(187, 6)
        Me.ΠεριβάλλονΕκτυπωτήToolStripMenuItem.Image = CType(resources.GetObject("ΠεριβάλλονΕκτυπωτήToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ΠεριβάλλονΕκτυπωτήToolStripMenuItem.Name = "ΠεριβάλλονΕκτυπωτήToolStripMenuItem"
        Me.ΠεριβάλλονΕκτυπωτήToolStripMenuItem.Size = New System.Drawing.Size(190, 22)
        Me.ΠεριβάλλονΕκτυπωτήToolStripMenuItem.Text = "Πολλαπλή εκτύπωση"
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(187, 6)
        Me.ΚενήΕκτύπωσηToolStripMenuItem.Name = "ΚενήΕκτύπωσηToolStripMenuItem"
        Me.ΚενήΕκτύπωσηToolStripMenuItem.Size = New System.Drawing.Size(190, 22)
        Me.ΚενήΕκτύπωσηToolStripMenuItem.Text = "Κενή εκτύπωση"
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(187, 6)
        Me.ImageList1.ColorDepth = System.Windows.Forms.ColorDepth.Depth24Bit
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.Panel_6.BackColor = System.Drawing.Color.White
        Me.Panel_6.BackgroundImage = CType(resources.GetObject("Panel_6.BackgroundImage"), System.Drawing.Image)
        Me.Panel_6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel_6.Controls.Add(Me.TextBox133)
        Me.Panel_6.Controls.Add(Me.TextBox132)
        Me.Panel_6.Controls.Add(Me.TextBox131)
        Me.Panel_6.Controls.Add(Me.TextBox130)
        Me.Panel_6.Controls.Add(Me.TextBox102)
        Me.Panel_6.Controls.Add(Me.TextBox101)
        Me.Panel_6.Controls.Add(Me.Panel_GROUND)
        Me.Panel_6.Controls.Add(Me.Panel_AIR)
        Me.Panel_6.Controls.Add(Me.Panel_TT)
        Me.Panel_6.Controls.Add(Me.Panel_TNCS)
        Me.Panel_6.Controls.Add(Me.TextBox92)
        Me.Panel_6.Controls.Add(Me.TextBox98)
        Me.Panel_6.Controls.Add(Me.TextBox97)
        Me.Panel_6.Controls.Add(Me.TextBox83)
        Me.Panel_6.Controls.Add(Me.TextBox82)
        Me.Panel_6.Controls.Add(Me.TextBox80)
        Me.Panel_6.Controls.Add(Me.CheckBox63)
        Me.Panel_6.Controls.Add(Me.CheckBox62)
        Me.Panel_6.Controls.Add(Me.CheckBox61)
        Me.Panel_6.Controls.Add(Me.TextBox94)
        Me.Panel_6.Controls.Add(Me.TextBox91)
        Me.Panel_6.Controls.Add(Me.TextBox90)
        Me.Panel_6.Controls.Add(Me.TextBox89)
        Me.Panel_6.Controls.Add(Me.TextBox88)
        Me.Panel_6.Controls.Add(Me.TextBox77)
        Me.Panel_6.Controls.Add(Me.TextBox84)
        Me.Panel_6.Controls.Add(Me.CheckBox10)
        Me.Panel_6.Controls.Add(Me.CheckBox9)
        Me.Panel_6.Controls.Add(Me.TextBox85)
        Me.Panel_6.Controls.Add(Me.TextBox86)
        Me.Panel_6.Controls.Add(Me.TextBox87)
        Me.Panel_6.Controls.Add(Me.TextBox81)
        Me.Panel_6.Controls.Add(Me.TextBox79)
        Me.Panel_6.Controls.Add(Me.TextBox78)
        Me.Panel_6.Location = New System.Drawing.Point(395, 402)
        Me.Panel_6.Name = "Panel_6"
        Me.Panel_6.Size = New System.Drawing.Size(793, 1122)
        Me.Panel_6.TabIndex = 4
        Me.Panel_6.Visible = False
        Me.TextBox133.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox133.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox133.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox133.Location = New System.Drawing.Point(641, 951)
        Me.TextBox133.Name = "TextBox133"
        Me.TextBox133.Size = New System.Drawing.Size(23, 13)
        Me.TextBox133.TabIndex = 59
        Me.TextBox132.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox132.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox132.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox132.Location = New System.Drawing.Point(369, 952)
        Me.TextBox132.Name = "TextBox132"
        Me.TextBox132.Size = New System.Drawing.Size(20, 13)
        Me.TextBox132.TabIndex = 58
        Me.TextBox131.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox131.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox131.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox131.Location = New System.Drawing.Point(173, 952)
        Me.TextBox131.Name = "TextBox131"
        Me.TextBox131.Size = New System.Drawing.Size(23, 13)
        Me.TextBox131.TabIndex = 57
        Me.TextBox130.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox130.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox130.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox130.Location = New System.Drawing.Point(640, 902)
        Me.TextBox130.Name = "TextBox130"
        Me.TextBox130.Size = New System.Drawing.Size(20, 13)
        Me.TextBox130.TabIndex = 56
        Me.TextBox102.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox102.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox102.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox102.Location = New System.Drawing.Point(368, 901)
        Me.TextBox102.Name = "TextBox102"
        Me.TextBox102.Size = New System.Drawing.Size(37, 13)
        Me.TextBox102.TabIndex = 55
        Me.TextBox101.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox101.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox101.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox101.Location = New System.Drawing.Point(174, 901)
        Me.TextBox101.Name = "TextBox101"
        Me.TextBox101.Size = New System.Drawing.Size(37, 13)
        Me.TextBox101.TabIndex = 54
        Me.Panel_GROUND.BackColor = System.Drawing.Color.Black
        Me.Panel_GROUND.Location = New System.Drawing.Point(575, 307)
        Me.Panel_GROUND.Name = "Panel_GROUND"
        Me.Panel_GROUND.Size = New System.Drawing.Size(40, 2)
        Me.Panel_GROUND.TabIndex = 53
        Me.Panel_AIR.BackColor = System.Drawing.Color.Black
        Me.Panel_AIR.Location = New System.Drawing.Point(530, 307)
        Me.Panel_AIR.Name = "Panel_AIR"
        Me.Panel_AIR.Size = New System.Drawing.Size(40, 2)
        Me.Panel_AIR.TabIndex = 52
        Me.Panel_TT.BackColor = System.Drawing.Color.Black
        Me.Panel_TT.Location = New System.Drawing.Point(282, 306)
        Me.Panel_TT.Name = "Panel_TT"
        Me.Panel_TT.Size = New System.Drawing.Size(15, 2)
        Me.Panel_TT.TabIndex = 51
        Me.Panel_TNCS.BackColor = System.Drawing.Color.Black
        Me.Panel_TNCS.Location = New System.Drawing.Point(245, 306)
        Me.Panel_TNCS.Name = "Panel_TNCS"
        Me.Panel_TNCS.Size = New System.Drawing.Size(30, 2)
        Me.Panel_TNCS.TabIndex = 50
        Me.TextBox92.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox92.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox92.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox92.Location = New System.Drawing.Point(166, 591)
        Me.TextBox92.Name = "TextBox92"
        Me.TextBox92.Size = New System.Drawing.Size(52, 13)
        Me.TextBox92.TabIndex = 49
        Me.TextBox98.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox98.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox98.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox98.Location = New System.Drawing.Point(667, 445)
        Me.TextBox98.Name = "TextBox98"
        Me.TextBox98.Size = New System.Drawing.Size(24, 13)
        Me.TextBox98.TabIndex = 48
        Me.TextBox97.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox97.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox97.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox97.Location = New System.Drawing.Point(295, 492)
        Me.TextBox97.Name = "TextBox97"
        Me.TextBox97.Size = New System.Drawing.Size(18, 13)
        Me.TextBox97.TabIndex = 47
        Me.TextBox83.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox83.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox83.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox83.Location = New System.Drawing.Point(295, 445)
        Me.TextBox83.Name = "TextBox83"
        Me.TextBox83.Size = New System.Drawing.Size(26, 13)
        Me.TextBox83.TabIndex = 46
        Me.TextBox82.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox82.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox82.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox82.Location = New System.Drawing.Point(536, 349)
        Me.TextBox82.Name = "TextBox82"
        Me.TextBox82.Size = New System.Drawing.Size(39, 13)
        Me.TextBox82.TabIndex = 45
        Me.TextBox80.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox80.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox80.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox80.Location = New System.Drawing.Point(296, 364)
        Me.TextBox80.Name = "TextBox80"
        Me.TextBox80.Size = New System.Drawing.Size(73, 13)
        Me.TextBox80.TabIndex = 44
        Me.CheckBox63.AutoSize = True
        Me.CheckBox63.Checked = True
        Me.CheckBox63.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox63.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckBox63.Location = New System.Drawing.Point(652, 746)
        Me.CheckBox63.Name = "CheckBox63"
        Me.CheckBox63.Size = New System.Drawing.Size(12, 11)
        Me.CheckBox63.TabIndex = 30
        Me.CheckBox63.UseVisualStyleBackColor = True
        Me.CheckBox62.AutoSize = True
        Me.CheckBox62.Checked = True
        Me.CheckBox62.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox62.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckBox62.Location = New System.Drawing.Point(371, 794)
        Me.CheckBox62.Name = "CheckBox62"
        Me.CheckBox62.Size = New System.Drawing.Size(12, 11)
        Me.CheckBox62.TabIndex = 27
        Me.CheckBox62.UseVisualStyleBackColor = True
        Me.CheckBox61.AutoSize = True
        Me.CheckBox61.Checked = True
        Me.CheckBox61.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox61.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckBox61.Location = New System.Drawing.Point(371, 746)
        Me.CheckBox61.Name = "CheckBox61"
        Me.CheckBox61.Size = New System.Drawing.Size(12, 11)
        Me.CheckBox61.TabIndex = 26
        Me.CheckBox61.UseVisualStyleBackColor = True
        Me.TextBox94.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox94.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox94.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox94.Location = New System.Drawing.Point(638, 591)
        Me.TextBox94.Name = "TextBox94"
        Me.TextBox94.Size = New System.Drawing.Size(39, 13)
        Me.TextBox94.TabIndex = 19
        Me.TextBox91.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox91.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox91.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox91.Location = New System.Drawing.Point(359, 638)
        Me.TextBox91.Name = "TextBox91"
        Me.TextBox91.Size = New System.Drawing.Size(37, 13)
        Me.TextBox91.TabIndex = 8
        Me.TextBox90.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox90.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox90.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox90.Location = New System.Drawing.Point(166, 638)
        Me.TextBox90.Name = "TextBox90"
        Me.TextBox90.Size = New System.Drawing.Size(40, 13)
        Me.TextBox90.TabIndex = 1
        Me.TextBox89.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox89.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox89.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox89.Location = New System.Drawing.Point(359, 591)
        Me.TextBox89.Name = "TextBox89"
        Me.TextBox89.Size = New System.Drawing.Size(44, 13)
        Me.TextBox89.TabIndex = 16
        Me.TextBox88.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox88.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox88.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox88.Location = New System.Drawing.Point(490, 223)
        Me.TextBox88.Name = "TextBox88"
        Me.TextBox88.Size = New System.Drawing.Size(226, 13)
        Me.TextBox88.TabIndex = 12
        Me.TextBox88.Text = "ΠΕΝΤΕ ΧΡΟΝΙΑ"
        Me.TextBox77.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox77.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox77.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox77.Location = New System.Drawing.Point(281, 146)
        Me.TextBox77.Name = "TextBox77"
        Me.TextBox77.Size = New System.Drawing.Size(105, 13)
        Me.TextBox77.TabIndex = 1
        Me.TextBox84.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox84.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox84.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox84.Location = New System.Drawing.Point(296, 349)
        Me.TextBox84.Name = "TextBox84"
        Me.TextBox84.Size = New System.Drawing.Size(73, 13)
        Me.TextBox84.TabIndex = 8
        Me.CheckBox10.AutoSize = True
        Me.CheckBox10.Checked = True
        Me.CheckBox10.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox10.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckBox10.Location = New System.Drawing.Point(177, 795)
        Me.CheckBox10.Name = "CheckBox10"
        Me.CheckBox10.Size = New System.Drawing.Size(12, 11)
        Me.CheckBox10.TabIndex = 15
        Me.CheckBox10.UseVisualStyleBackColor = True
        Me.CheckBox9.AutoSize = True
        Me.CheckBox9.Checked = True
        Me.CheckBox9.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox9.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckBox9.Location = New System.Drawing.Point(177, 746)
        Me.CheckBox9.Name = "CheckBox9"
        Me.CheckBox9.Size = New System.Drawing.Size(12, 11)
        Me.CheckBox9.TabIndex = 14
        Me.CheckBox9.UseVisualStyleBackColor = True
        Me.TextBox85.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox85.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox85.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox85.Location = New System.Drawing.Point(667, 397)
        Me.TextBox85.Name = "TextBox85"
        Me.TextBox85.Size = New System.Drawing.Size(17, 13)
        Me.TextBox85.TabIndex = 11
        Me.TextBox86.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox86.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox86.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox86.Location = New System.Drawing.Point(704, 349)
        Me.TextBox86.Name = "TextBox86"
        Me.TextBox86.Size = New System.Drawing.Size(37, 13)
        Me.TextBox86.TabIndex = 11
        Me.TextBox87.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox87.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox87.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox87.Location = New System.Drawing.Point(295, 397)
        Me.TextBox87.Name = "TextBox87"
        Me.TextBox87.Size = New System.Drawing.Size(26, 13)
        Me.TextBox87.TabIndex = 9
        Me.TextBox81.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox81.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox81.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox81.Location = New System.Drawing.Point(499, 163)
        Me.TextBox81.Name = "TextBox81"
        Me.TextBox81.Size = New System.Drawing.Size(242, 13)
        Me.TextBox81.TabIndex = 5
        Me.TextBox79.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox79.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox79.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox79.Location = New System.Drawing.Point(478, 145)
        Me.TextBox79.Name = "TextBox79"
        Me.TextBox79.Size = New System.Drawing.Size(263, 13)
        Me.TextBox79.TabIndex = 3
        Me.TextBox78.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox78.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox78.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox78.Location = New System.Drawing.Point(144, 164)
        Me.TextBox78.Name = "TextBox78"
        Me.TextBox78.Size = New System.Drawing.Size(242, 13)
        Me.TextBox78.TabIndex = 2
        Me.Panel_5.BackColor = System.Drawing.Color.White
        Me.Panel_5.BackgroundImage = CType(resources.GetObject("Panel_5.BackgroundImage"), System.Drawing.Image)
        Me.Panel_5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel_5.Controls.Add(Me.Button4)
        Me.Panel_5.Controls.Add(Me.TextBox208)
        Me.Panel_5.Controls.Add(Me.TextBox193)
        Me.Panel_5.Controls.Add(Me.TextBox76)
        Me.Panel_5.Controls.Add(Me.CheckBox7)
        Me.Panel_5.Controls.Add(Me.CheckBox6)
        Me.Panel_5.Controls.Add(Me.CheckBox5)
        Me.Panel_5.Controls.Add(Me.CheckBox4)
        Me.Panel_5.Controls.Add(Me.TextBox75)
        Me.Panel_5.Controls.Add(Me.TextBox74)
        Me.Panel_5.Controls.Add(Me.TextBox73)
        Me.Panel_5.Controls.Add(Me.TextBox72)
        Me.Panel_5.Controls.Add(Me.TextBox71)
        Me.Panel_5.Controls.Add(Me.TextBox70)
        Me.Panel_5.Controls.Add(Me.TextBox69)
        Me.Panel_5.Controls.Add(Me.TextBox67)
        Me.Panel_5.Controls.Add(Me.TextBox68)
        Me.Panel_5.Controls.Add(Me.TextBox65)
        Me.Panel_5.Controls.Add(Me.TextBox66)
        Me.Panel_5.Controls.Add(Me.TextBox64)
        Me.Panel_5.Controls.Add(Me.TextBox63)
        Me.Panel_5.Controls.Add(Me.TextBox60)
        Me.Panel_5.Controls.Add(Me.TextBox61)
        Me.Panel_5.Controls.Add(Me.TextBox58)
        Me.Panel_5.Controls.Add(Me.TextBox59)
        Me.Panel_5.Controls.Add(Me.TextBox56)
        Me.Panel_5.Controls.Add(Me.TextBox57)
        Me.Panel_5.Controls.Add(Me.TextBox62)
        Me.Panel_5.Location = New System.Drawing.Point(414, 324)
        Me.Panel_5.Name = "Panel_5"
        Me.Panel_5.Size = New System.Drawing.Size(793, 1122)
        Me.Panel_5.TabIndex = 3
        Me.Panel_5.Visible = False
        Me.Button4.BackColor = System.Drawing.SystemColors.Control
        Me.Button4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Button4.Location = New System.Drawing.Point(744, 609)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(23, 23)
        Me.Button4.TabIndex = 29
        Me.Button4.TabStop = False
        Me.Button4.Text = "+"
        Me.Button4.UseVisualStyleBackColor = False
        Me.TextBox208.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox208.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox208.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox208.Location = New System.Drawing.Point(636, 640)
        Me.TextBox208.Name = "TextBox208"
        Me.TextBox208.Size = New System.Drawing.Size(141, 13)
        Me.TextBox208.TabIndex = 20
        Me.TextBox208.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TextBox193.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox193.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox193.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox193.Location = New System.Drawing.Point(685, 622)
        Me.TextBox193.Name = "TextBox193"
        Me.TextBox193.Size = New System.Drawing.Size(43, 13)
        Me.TextBox193.TabIndex = 19
        Me.TextBox193.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TextBox76.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox76.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox76.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox76.Location = New System.Drawing.Point(668, 797)
        Me.TextBox76.Name = "TextBox76"
        Me.TextBox76.Size = New System.Drawing.Size(79, 13)
        Me.TextBox76.TabIndex = 24
        Me.TextBox76.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.CheckBox7.AutoSize = True
        Me.CheckBox7.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckBox7.Location = New System.Drawing.Point(477, 146)
        Me.CheckBox7.Name = "CheckBox7"
        Me.CheckBox7.Size = New System.Drawing.Size(12, 11)
        Me.CheckBox7.TabIndex = 2
        Me.CheckBox7.UseVisualStyleBackColor = True
        Me.CheckBox6.AutoSize = True
        Me.CheckBox6.Checked = True
        Me.CheckBox6.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckBox6.Location = New System.Drawing.Point(179, 146)
        Me.CheckBox6.Name = "CheckBox6"
        Me.CheckBox6.Size = New System.Drawing.Size(12, 11)
        Me.CheckBox6.TabIndex = 1
        Me.CheckBox6.UseVisualStyleBackColor = True
        Me.CheckBox5.AutoSize = True
        Me.CheckBox5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckBox5.Location = New System.Drawing.Point(321, 737)
        Me.CheckBox5.Name = "CheckBox5"
        Me.CheckBox5.Size = New System.Drawing.Size(12, 11)
        Me.CheckBox5.TabIndex = 26
        Me.CheckBox5.UseVisualStyleBackColor = True
        Me.CheckBox4.AutoSize = True
        Me.CheckBox4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckBox4.Location = New System.Drawing.Point(207, 737)
        Me.CheckBox4.Name = "CheckBox4"
        Me.CheckBox4.Size = New System.Drawing.Size(12, 11)
        Me.CheckBox4.TabIndex = 25
        Me.CheckBox4.UseVisualStyleBackColor = True
        Me.TextBox75.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox75.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox75.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox75.Location = New System.Drawing.Point(540, 1040)
        Me.TextBox75.Name = "TextBox75"
        Me.TextBox75.Size = New System.Drawing.Size(197, 13)
        Me.TextBox75.TabIndex = 28
        Me.TextBox74.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox74.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox74.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox74.Location = New System.Drawing.Point(141, 1040)
        Me.TextBox74.Name = "TextBox74"
        Me.TextBox74.Size = New System.Drawing.Size(197, 13)
        Me.TextBox74.TabIndex = 27
        Me.TextBox73.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox73.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox73.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox73.Location = New System.Drawing.Point(668, 754)
        Me.TextBox73.Name = "TextBox73"
        Me.TextBox73.Size = New System.Drawing.Size(79, 13)
        Me.TextBox73.TabIndex = 23
        Me.TextBox73.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TextBox72.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox72.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox72.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox72.Location = New System.Drawing.Point(668, 712)
        Me.TextBox72.Name = "TextBox72"
        Me.TextBox72.Size = New System.Drawing.Size(79, 13)
        Me.TextBox72.TabIndex = 22
        Me.TextBox72.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TextBox71.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox71.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox71.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox71.Location = New System.Drawing.Point(668, 680)
        Me.TextBox71.Name = "TextBox71"
        Me.TextBox71.Size = New System.Drawing.Size(79, 13)
        Me.TextBox71.TabIndex = 21
        Me.TextBox71.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TextBox70.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox70.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox70.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox70.Location = New System.Drawing.Point(685, 566)
        Me.TextBox70.Name = "TextBox70"
        Me.TextBox70.Size = New System.Drawing.Size(43, 13)
        Me.TextBox70.TabIndex = 18
        Me.TextBox70.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TextBox69.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox69.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox69.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox69.Location = New System.Drawing.Point(685, 407)
        Me.TextBox69.Name = "TextBox69"
        Me.TextBox69.Size = New System.Drawing.Size(43, 13)
        Me.TextBox69.TabIndex = 13
        Me.TextBox69.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TextBox67.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox67.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox67.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox67.Location = New System.Drawing.Point(685, 321)
        Me.TextBox67.Name = "TextBox67"
        Me.TextBox67.Size = New System.Drawing.Size(43, 13)
        Me.TextBox67.TabIndex = 9
        Me.TextBox67.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TextBox68.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox68.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox68.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox68.Location = New System.Drawing.Point(685, 259)
        Me.TextBox68.Name = "TextBox68"
        Me.TextBox68.Size = New System.Drawing.Size(43, 13)
        Me.TextBox68.TabIndex = 6
        Me.TextBox68.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TextBox65.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox65.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox65.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox65.Location = New System.Drawing.Point(75, 566)
        Me.TextBox65.Name = "TextBox65"
        Me.TextBox65.Size = New System.Drawing.Size(573, 13)
        Me.TextBox65.TabIndex = 17
        Me.TextBox65.Tag = "110"
        Me.TextBox66.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox66.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox66.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox66.Location = New System.Drawing.Point(75, 543)
        Me.TextBox66.Name = "TextBox66"
        Me.TextBox66.Size = New System.Drawing.Size(573, 13)
        Me.TextBox66.TabIndex = 16
        Me.TextBox66.Tag = "110"
        Me.TextBox64.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox64.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox64.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox64.Location = New System.Drawing.Point(75, 518)
        Me.TextBox64.Name = "TextBox64"
        Me.TextBox64.Size = New System.Drawing.Size(573, 13)
        Me.TextBox64.TabIndex = 15
        Me.TextBox64.Tag = "110"
        Me.TextBox63.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox63.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox63.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox63.Location = New System.Drawing.Point(75, 495)
        Me.TextBox63.Name = "TextBox63"
        Me.TextBox63.Size = New System.Drawing.Size(573, 13)
        Me.TextBox63.TabIndex = 14
        Me.TextBox63.Tag = "110"
        Me.TextBox60.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox60.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox60.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox60.Location = New System.Drawing.Point(75, 383)
        Me.TextBox60.Name = "TextBox60"
        Me.TextBox60.Size = New System.Drawing.Size(573, 13)
        Me.TextBox60.TabIndex = 11
        Me.TextBox60.Tag = "110"
        Me.TextBox61.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox61.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox61.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox61.Location = New System.Drawing.Point(235, 359)
        Me.TextBox61.Name = "TextBox61"
        Me.TextBox61.Size = New System.Drawing.Size(413, 13)
        Me.TextBox61.TabIndex = 10
        Me.TextBox61.Tag = "100"
        Me.TextBox58.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox58.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox58.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox58.Location = New System.Drawing.Point(75, 321)
        Me.TextBox58.Name = "TextBox58"
        Me.TextBox58.Size = New System.Drawing.Size(573, 13)
        Me.TextBox58.TabIndex = 8
        Me.TextBox59.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox59.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox59.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox59.Location = New System.Drawing.Point(149, 298)
        Me.TextBox59.Name = "TextBox59"
        Me.TextBox59.Size = New System.Drawing.Size(499, 13)
        Me.TextBox59.TabIndex = 7
        Me.TextBox56.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox56.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox56.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox56.Location = New System.Drawing.Point(75, 260)
        Me.TextBox56.Name = "TextBox56"
        Me.TextBox56.Size = New System.Drawing.Size(573, 13)
        Me.TextBox56.TabIndex = 5
        Me.TextBox57.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox57.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox57.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox57.Location = New System.Drawing.Point(170, 236)
        Me.TextBox57.Name = "TextBox57"
        Me.TextBox57.Size = New System.Drawing.Size(478, 13)
        Me.TextBox57.TabIndex = 4
        Me.TextBox62.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox62.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox62.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox62.Location = New System.Drawing.Point(75, 407)
        Me.TextBox62.Name = "TextBox62"
        Me.TextBox62.Size = New System.Drawing.Size(573, 13)
        Me.TextBox62.TabIndex = 12
        Me.TextBox62.Tag = "100"
        Me.Panel7_eicr.BackColor = System.Drawing.Color.White
        Me.Panel7_eicr.BackgroundImage = CType(resources.GetObject("Panel7_eicr.BackgroundImage"), System.Drawing.Image)
        Me.Panel7_eicr.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel7_eicr.Controls.Add(Me.Panel23_radio)
        Me.Panel7_eicr.Controls.Add(Me.Panel22_radio)
        Me.Panel7_eicr.Controls.Add(Me.Panel21_radio)
        Me.Panel7_eicr.Controls.Add(Me.Panel20_radio)
        Me.Panel7_eicr.Controls.Add(Me.Panel19_radio)
        Me.Panel7_eicr.Controls.Add(Me.Panel18_radio)
        Me.Panel7_eicr.Controls.Add(Me.Panel17_radio)
        Me.Panel7_eicr.Controls.Add(Me.Panel16_radio)
        Me.Panel7_eicr.Controls.Add(Me.Panel15_radio)
        Me.Panel7_eicr.Controls.Add(Me.Panel14_radio)
        Me.Panel7_eicr.Controls.Add(Me.Panel13_radio)
        Me.Panel7_eicr.Controls.Add(Me.Panel12_radio)
        Me.Panel7_eicr.Controls.Add(Me.Panel11_radio)
        Me.Panel7_eicr.Controls.Add(Me.Panel10_radio)
        Me.Panel7_eicr.Controls.Add(Me.Panel9_radio)
        Me.Panel7_eicr.Controls.Add(Me.Panel8_radio)
        Me.Panel7_eicr.Controls.Add(Me.Panel7_radio)
        Me.Panel7_eicr.Controls.Add(Me.Panel66_radio)
        Me.Panel7_eicr.Controls.Add(Me.Panel6_radio)
        Me.Panel7_eicr.Controls.Add(Me.Panel5_radio)
        Me.Panel7_eicr.Controls.Add(Me.Panel4_radio)
        Me.Panel7_eicr.Controls.Add(Me.Panel3_radio)
        Me.Panel7_eicr.Controls.Add(Me.Panel2_radio)
        Me.Panel7_eicr.Controls.Add(Me.Panel1_radio)
        Me.Panel7_eicr.Controls.Add(Me.TextBox222)
        Me.Panel7_eicr.Controls.Add(Me.TextBox223)
        Me.Panel7_eicr.Controls.Add(Me.TextBox224)
        Me.Panel7_eicr.Controls.Add(Me.TextBox225)
        Me.Panel7_eicr.Controls.Add(Me.TextBox226)
        Me.Panel7_eicr.Controls.Add(Me.TextBox227)
        Me.Panel7_eicr.Location = New System.Drawing.Point(418, 334)
        Me.Panel7_eicr.Name = "Panel7_eicr"
    End Sub

End Class
