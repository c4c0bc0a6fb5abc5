Partial Class VELROTEC_FORMS
    Inherits System.Windows.Forms.Form

    'NOTE: Το ακόλουθο procedure απαιτείται από το Windows Form Designer
    'Μπορεί να τροποποιηθεί χρησιμοποιώντας το Windows Form Designer.  
    'Μη τροποποιείτε τον κώδικα χρησιμοποιώντας τον επεξεργαστή κώδικα.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart4()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(VELROTEC_FORMS))
        '
        'TextBox97
        '
        Me.TextBox97.Name = "TextBox97"
        Me.TextBox97.Size = New System.Drawing.Size(23, 13)
        Me.TextBox97.TabIndex = 33
        '
        'TextBox98
        '
        Me.TextBox98.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox98.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox98.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox98.Location = New System.Drawing.Point(723, 721)
        Me.TextBox98.Name = "TextBox98"
        Me.TextBox98.Size = New System.Drawing.Size(23, 13)
        Me.TextBox98.TabIndex = 32
        '
        'TextBox96
        '
        Me.TextBox96.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox96.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox96.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox96.Location = New System.Drawing.Point(629, 624)
        Me.TextBox96.Name = "TextBox96"
        Me.TextBox96.Size = New System.Drawing.Size(116, 13)
        Me.TextBox96.TabIndex = 2
        '
        'TextBox95
        '
        Me.TextBox95.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox95.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox95.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox95.Location = New System.Drawing.Point(715, 647)
        Me.TextBox95.Name = "TextBox95"
        Me.TextBox95.Size = New System.Drawing.Size(30, 13)
        Me.TextBox95.TabIndex = 23
        '
        'TextBox92
        '
        Me.TextBox92.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox92.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox92.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox92.Location = New System.Drawing.Point(485, 670)
        Me.TextBox92.Name = "TextBox92"
        Me.TextBox92.Size = New System.Drawing.Size(30, 13)
        Me.TextBox92.TabIndex = 2
        '
        'TextBox93
        '
        Me.TextBox93.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox93.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox93.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox93.Location = New System.Drawing.Point(485, 647)
        Me.TextBox93.Name = "TextBox93"
        Me.TextBox93.Size = New System.Drawing.Size(30, 13)
        Me.TextBox93.TabIndex = 20
        '
        'TextBox94
        '
        Me.TextBox94.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox94.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox94.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox94.Location = New System.Drawing.Point(485, 624)
        Me.TextBox94.Name = "TextBox94"
        Me.TextBox94.Size = New System.Drawing.Size(30, 13)
        Me.TextBox94.TabIndex = 19
        '
        'TextBox91
        '
        Me.TextBox91.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox91.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox91.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox91.Location = New System.Drawing.Point(273, 670)
        Me.TextBox91.Name = "TextBox91"
        Me.TextBox91.Size = New System.Drawing.Size(30, 13)
        Me.TextBox91.TabIndex = 8
        '
        'TextBox90
        '
        Me.TextBox90.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox90.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox90.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox90.Location = New System.Drawing.Point(273, 647)
        Me.TextBox90.Name = "TextBox90"
        Me.TextBox90.Size = New System.Drawing.Size(30, 13)
        Me.TextBox90.TabIndex = 1
        '
        'TextBox89
        '
        Me.TextBox89.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox89.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox89.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox89.Location = New System.Drawing.Point(273, 624)
        Me.TextBox89.Name = "TextBox89"
        Me.TextBox89.Size = New System.Drawing.Size(30, 13)
        Me.TextBox89.TabIndex = 16
        '
        'TextBox188
        '
        Me.TextBox188.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox188.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox188.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox188.Location = New System.Drawing.Point(199, 528)
        Me.TextBox188.Name = "TextBox188"
        Me.TextBox188.Size = New System.Drawing.Size(538, 13)
        Me.TextBox188.TabIndex = 13
        '
        'TextBox88
        '
        Me.TextBox88.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox88.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox88.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox88.Location = New System.Drawing.Point(199, 510)
        Me.TextBox88.Name = "TextBox88"
        Me.TextBox88.Size = New System.Drawing.Size(538, 13)
        Me.TextBox88.TabIndex = 12
        Me.TextBox88.Text = "ΤΑ ΤΡΙΑ ΧΡΟΝΙΑ"
        '
        'TextBox77
        '
        Me.TextBox77.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox77.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox77.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox77.Location = New System.Drawing.Point(51, 113)
        Me.TextBox77.Name = "TextBox77"
        Me.TextBox77.Size = New System.Drawing.Size(694, 13)
        Me.TextBox77.TabIndex = 1
        '
        'TextBox84
        '
        Me.TextBox84.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox84.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox84.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox84.Location = New System.Drawing.Point(267, 367)
        Me.TextBox84.Name = "TextBox84"
        Me.TextBox84.Size = New System.Drawing.Size(470, 13)
        Me.TextBox84.TabIndex = 8
        '
        'TextBox80
        '
        Me.TextBox80.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox80.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox80.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox80.Location = New System.Drawing.Point(267, 264)
        Me.TextBox80.Name = "TextBox80"
        Me.TextBox80.Size = New System.Drawing.Size(470, 13)
        Me.TextBox80.TabIndex = 4
        '
        'CheckBox10
        '
        Me.CheckBox10.AutoSize = True
        Me.CheckBox10.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckBox10.Location = New System.Drawing.Point(108, 647)
        Me.CheckBox10.Name = "CheckBox10"
        Me.CheckBox10.Size = New System.Drawing.Size(12, 11)
        Me.CheckBox10.TabIndex = 15
        Me.CheckBox10.UseVisualStyleBackColor = True
        '
        'CheckBox9
        '
        Me.CheckBox9.AutoSize = True
        Me.CheckBox9.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckBox9.Location = New System.Drawing.Point(108, 624)
        Me.CheckBox9.Name = "CheckBox9"
        Me.CheckBox9.Size = New System.Drawing.Size(12, 11)
        Me.CheckBox9.TabIndex = 14
        Me.CheckBox9.UseVisualStyleBackColor = True
        '
        'TextBox85
        '
        Me.TextBox85.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox85.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox85.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox85.Location = New System.Drawing.Point(158, 424)
        Me.TextBox85.Name = "TextBox85"
        Me.TextBox85.Size = New System.Drawing.Size(404, 13)
        Me.TextBox85.TabIndex = 11
        '
        'TextBox86
        '
        Me.TextBox86.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox86.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox86.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox86.Location = New System.Drawing.Point(628, 397)
        Me.TextBox86.Name = "TextBox86"
        Me.TextBox86.Size = New System.Drawing.Size(113, 13)
        Me.TextBox86.TabIndex = 11
        '
        'TextBox87
        '
        Me.TextBox87.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox87.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox87.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox87.Location = New System.Drawing.Point(158, 397)
        Me.TextBox87.Name = "TextBox87"
        Me.TextBox87.Size = New System.Drawing.Size(404, 13)
        Me.TextBox87.TabIndex = 9
        '
        'TextBox83
        '
        Me.TextBox83.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox83.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox83.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox83.Location = New System.Drawing.Point(158, 320)
        Me.TextBox83.Name = "TextBox83"
        Me.TextBox83.Size = New System.Drawing.Size(404, 13)
        Me.TextBox83.TabIndex = 6
        '
        'TextBox82
        '
        Me.TextBox82.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox82.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox82.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox82.Location = New System.Drawing.Point(628, 295)
        Me.TextBox82.Name = "TextBox82"
        Me.TextBox82.Size = New System.Drawing.Size(113, 13)
        Me.TextBox82.TabIndex = 7
        '
        'TextBox81
        '
        Me.TextBox81.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox81.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox81.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox81.Location = New System.Drawing.Point(158, 297)
        Me.TextBox81.Name = "TextBox81"
        Me.TextBox81.Size = New System.Drawing.Size(404, 13)
        Me.TextBox81.TabIndex = 5
        '
        'TextBox79
        '
        Me.TextBox79.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox79.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox79.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox79.Location = New System.Drawing.Point(481, 176)
        Me.TextBox79.Name = "TextBox79"
        Me.TextBox79.Size = New System.Drawing.Size(271, 13)
        Me.TextBox79.TabIndex = 3
        '
        'TextBox78
        '
        Me.TextBox78.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox78.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox78.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox78.Location = New System.Drawing.Point(264, 176)
        Me.TextBox78.Name = "TextBox78"
        Me.TextBox78.Size = New System.Drawing.Size(113, 13)
        Me.TextBox78.TabIndex = 2
        '
        'Panel_3
        '
        Me.Panel_3.BackColor = System.Drawing.Color.White
        Me.Panel_3.BackgroundImage = CType(resources.GetObject("Panel_3.BackgroundImage"), System.Drawing.Image)
        Me.Panel_3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel_3.Controls.Add(Me.TextBox20)
        Me.Panel_3.Controls.Add(Me.TextBox15)
        Me.Panel_3.Controls.Add(Me.TextBox199)
        Me.Panel_3.Controls.Add(Me.TextBox198)
        Me.Panel_3.Controls.Add(Me.TextBox197)
        Me.Panel_3.Controls.Add(Me.TextBox196)
        Me.Panel_3.Controls.Add(Me.TextBox195)
        Me.Panel_3.Controls.Add(Me.TextBox194)
        Me.Panel_3.Controls.Add(Me.TextBox3)
        Me.Panel_3.Controls.Add(Me.TextBox2)
        Me.Panel_3.Controls.Add(Me.TextBox1)
        Me.Panel_3.Controls.Add(Me.TextBox21)
        Me.Panel_3.Controls.Add(Me.TextBox22)
        Me.Panel_3.Controls.Add(Me.TextBox23)
        Me.Panel_3.Controls.Add(Me.TextBox24)
        Me.Panel_3.Controls.Add(Me.TextBox19)
        Me.Panel_3.Controls.Add(Me.TextBox18)
        Me.Panel_3.Controls.Add(Me.TextBox17)
        Me.Panel_3.Controls.Add(Me.TextBox16)
        Me.Panel_3.Controls.Add(Me.TextBox14)
        Me.Panel_3.Controls.Add(Me.TextBox13)
        Me.Panel_3.Controls.Add(Me.TextBox12)
        Me.Panel_3.Controls.Add(Me.TextBox11)
        Me.Panel_3.Controls.Add(Me.TextBox10)
        Me.Panel_3.Controls.Add(Me.TextBox9)
        Me.Panel_3.Controls.Add(Me.TextBox8)
        Me.Panel_3.Controls.Add(Me.TextBox7)
        Me.Panel_3.Controls.Add(Me.TextBox6)
        Me.Panel_3.Controls.Add(Me.TextBox5)
        Me.Panel_3.Controls.Add(Me.TextBox4)
        Me.Panel_3.Controls.Add(Me.CheckBox3)
        Me.Panel_3.Controls.Add(Me.CheckBox2)
        Me.Panel_3.Controls.Add(Me.CheckBox1)
        Me.Panel_3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Panel_3.Location = New System.Drawing.Point(100, 0)
        Me.Panel_3.Name = "Panel_3"
        Me.Panel_3.Size = New System.Drawing.Size(793, 1122)
        Me.Panel_3.TabIndex = 1
        Me.Panel_3.Visible = False
        '
        'TextBox20
        '
        Me.TextBox20.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox20.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox20.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox20.Location = New System.Drawing.Point(48, 889)
        Me.TextBox20.Name = "TextBox20"
        Me.TextBox20.Size = New System.Drawing.Size(692, 13)
        Me.TextBox20.TabIndex = 29
        '
        'TextBox15
        '
        Me.TextBox15.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox15.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox15.Location = New System.Drawing.Point(48, 669)
        Me.TextBox15.Name = "TextBox15"
        Me.TextBox15.Size = New System.Drawing.Size(692, 13)
        Me.TextBox15.TabIndex = 24
        '
        'TextBox199
        '
        Me.TextBox199.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox199.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox199.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox199.Location = New System.Drawing.Point(477, 216)
        Me.TextBox199.Name = "TextBox199"
        Me.TextBox199.Size = New System.Drawing.Size(268, 13)
        Me.TextBox199.TabIndex = 6
        '
        'TextBox198
        '
        Me.TextBox198.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox198.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox198.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox198.Location = New System.Drawing.Point(477, 195)
        Me.TextBox198.Name = "TextBox198"
        Me.TextBox198.Size = New System.Drawing.Size(268, 13)
        Me.TextBox198.TabIndex = 5
        '
        'TextBox197
        '
        Me.TextBox197.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox197.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox197.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox197.Location = New System.Drawing.Point(477, 174)
        Me.TextBox197.Name = "TextBox197"
        Me.TextBox197.Size = New System.Drawing.Size(268, 13)
        Me.TextBox197.TabIndex = 4
        '
        'TextBox196
        '
        Me.TextBox196.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox196.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox196.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox196.Location = New System.Drawing.Point(96, 216)
        Me.TextBox196.Name = "TextBox196"
        Me.TextBox196.Size = New System.Drawing.Size(285, 13)
        Me.TextBox196.TabIndex = 3
        '
        'TextBox195
        '
        Me.TextBox195.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox195.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox195.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox195.Location = New System.Drawing.Point(97, 196)
        Me.TextBox195.Name = "TextBox195"
        Me.TextBox195.Size = New System.Drawing.Size(285, 13)
        Me.TextBox195.TabIndex = 2
        '
        'TextBox194
        '
        Me.TextBox194.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox194.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox194.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox194.Location = New System.Drawing.Point(96, 175)
        Me.TextBox194.Name = "TextBox194"
        Me.TextBox194.Size = New System.Drawing.Size(285, 13)
        Me.TextBox194.TabIndex = 1
        '
        'TextBox3
        '
        Me.TextBox3.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox3.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox3.Location = New System.Drawing.Point(114, 332)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(325, 13)
        Me.TextBox3.TabIndex = 9
        '
        'TextBox2
        '
        Me.TextBox2.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox2.Location = New System.Drawing.Point(114, 314)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(325, 13)
        Me.TextBox2.TabIndex = 8
        '
        'TextBox1
        '
        Me.TextBox1.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox1.Location = New System.Drawing.Point(114, 296)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(325, 13)
        Me.TextBox1.TabIndex = 7
        '
        'TextBox21
        '
        Me.TextBox21.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox21.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox21.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox21.Location = New System.Drawing.Point(477, 971)
        Me.TextBox21.Name = "TextBox21"
        Me.TextBox21.Size = New System.Drawing.Size(273, 13)
        Me.TextBox21.TabIndex = 33
        '
        'TextBox22
        '
        Me.TextBox22.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox22.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox22.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox22.Location = New System.Drawing.Point(262, 971)
        Me.TextBox22.Name = "TextBox22"
        Me.TextBox22.Size = New System.Drawing.Size(124, 13)
        Me.TextBox22.TabIndex = 32
        '
        'TextBox23
        '
        Me.TextBox23.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox23.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox23.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox23.Location = New System.Drawing.Point(283, 949)
        Me.TextBox23.Name = "TextBox23"
        Me.TextBox23.Size = New System.Drawing.Size(85, 13)
        Me.TextBox23.TabIndex = 31
        '
        'TextBox24
        '
        Me.TextBox24.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox24.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox24.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox24.Location = New System.Drawing.Point(125, 949)
        Me.TextBox24.Name = "TextBox24"
        Me.TextBox24.Size = New System.Drawing.Size(90, 13)
        Me.TextBox24.TabIndex = 30
        '
        'TextBox19
        '
        Me.TextBox19.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox19.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox19.Location = New System.Drawing.Point(477, 751)
        Me.TextBox19.Name = "TextBox19"
        Me.TextBox19.Size = New System.Drawing.Size(273, 13)
        Me.TextBox19.TabIndex = 28
        '
        'TextBox18
        '
        Me.TextBox18.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox18.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox18.Location = New System.Drawing.Point(262, 751)
        Me.TextBox18.Name = "TextBox18"
        Me.TextBox18.Size = New System.Drawing.Size(124, 13)
        Me.TextBox18.TabIndex = 27
        '
        'TextBox17
        '
        Me.TextBox17.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox17.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox17.Location = New System.Drawing.Point(283, 729)
        Me.TextBox17.Name = "TextBox17"
        Me.TextBox17.Size = New System.Drawing.Size(85, 13)
        Me.TextBox17.TabIndex = 26
        '
        'TextBox16
        '
        Me.TextBox16.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox16.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox16.Location = New System.Drawing.Point(125, 729)
        Me.TextBox16.Name = "TextBox16"
        Me.TextBox16.Size = New System.Drawing.Size(92, 13)
        Me.TextBox16.TabIndex = 25
        '
        'TextBox14
        '
        Me.TextBox14.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox14.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox14.Location = New System.Drawing.Point(420, 533)
        Me.TextBox14.Name = "TextBox14"
        Me.TextBox14.Size = New System.Drawing.Size(75, 13)
        Me.TextBox14.TabIndex = 22
        '
        'TextBox13
        '
        Me.TextBox13.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox13.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox13.Location = New System.Drawing.Point(638, 529)
        Me.TextBox13.Name = "TextBox13"
        Me.TextBox13.Size = New System.Drawing.Size(66, 13)
        Me.TextBox13.TabIndex = 23
        '
        'TextBox12
        '
        Me.TextBox12.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox12.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox12.Location = New System.Drawing.Point(638, 492)
        Me.TextBox12.Name = "TextBox12"
        Me.TextBox12.Size = New System.Drawing.Size(69, 13)
        Me.TextBox12.TabIndex = 19
        '
        'TextBox11
        '
        Me.TextBox11.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox11.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox11.Location = New System.Drawing.Point(432, 492)
        Me.TextBox11.Name = "TextBox11"
        Me.TextBox11.Size = New System.Drawing.Size(49, 13)
        Me.TextBox11.TabIndex = 18
        '
        'TextBox10
        '
        Me.TextBox10.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox10.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox10.Location = New System.Drawing.Point(269, 533)
        Me.TextBox10.Name = "TextBox10"
        Me.TextBox10.Size = New System.Drawing.Size(39, 13)
        Me.TextBox10.TabIndex = 21
        '
        'TextBox9
        '
        Me.TextBox9.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox9.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox9.Location = New System.Drawing.Point(100, 532)
        Me.TextBox9.Name = "TextBox9"
        Me.TextBox9.Size = New System.Drawing.Size(44, 13)
        Me.TextBox9.TabIndex = 20
        '
        'TextBox8
        '
        Me.TextBox8.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox8.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox8.Location = New System.Drawing.Point(100, 493)
        Me.TextBox8.Name = "TextBox8"
        Me.TextBox8.Size = New System.Drawing.Size(221, 13)
        Me.TextBox8.TabIndex = 17
        '
        'TextBox7
        '
        Me.TextBox7.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox7.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox7.Location = New System.Drawing.Point(638, 406)
        Me.TextBox7.Name = "TextBox7"
        Me.TextBox7.Size = New System.Drawing.Size(66, 13)
        Me.TextBox7.TabIndex = 15
        '
        'TextBox6
        '
        Me.TextBox6.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox6.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox6.Location = New System.Drawing.Point(372, 407)
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox6.Size = New System.Drawing.Size(56, 13)
        Me.TextBox6.TabIndex = 14
        '
        'TextBox5
        '
        Me.TextBox5.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox5.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox5.Location = New System.Drawing.Point(112, 440)
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.Size = New System.Drawing.Size(46, 13)
        Me.TextBox5.TabIndex = 16
        '
        'TextBox4
        '
        Me.TextBox4.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox4.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox4.Location = New System.Drawing.Point(113, 406)
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Size = New System.Drawing.Size(81, 13)
        Me.TextBox4.TabIndex = 13
        '
        'CheckBox3
        '
        Me.CheckBox3.AutoSize = True
        Me.CheckBox3.BackColor = System.Drawing.Color.White
        Me.CheckBox3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckBox3.Location = New System.Drawing.Point(722, 316)
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox3.Size = New System.Drawing.Size(12, 11)
        Me.CheckBox3.TabIndex = 12
        Me.CheckBox3.UseVisualStyleBackColor = False
        '
        'CheckBox2
        '
        Me.CheckBox2.AutoSize = True
        Me.CheckBox2.BackColor = System.Drawing.Color.White
        Me.CheckBox2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckBox2.Location = New System.Drawing.Point(613, 316)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(12, 11)
        Me.CheckBox2.TabIndex = 11
        Me.CheckBox2.UseVisualStyleBackColor = False
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.BackColor = System.Drawing.Color.White
        Me.CheckBox1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckBox1.Location = New System.Drawing.Point(505, 316)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(12, 11)
        Me.CheckBox1.TabIndex = 10
        Me.CheckBox1.UseVisualStyleBackColor = False
        '
        'Panel_5
        '
        Me.Panel_5.BackColor = System.Drawing.Color.White
        Me.Panel_5.BackgroundImage = CType(resources.GetObject("Panel_5.BackgroundImage"), System.Drawing.Image)
        Me.Panel_5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel_5.Controls.Add(Me.Button4)
        Me.Panel_5.Controls.Add(Me.TextBox208)
        Me.Panel_5.Controls.Add(Me.TextBox193)
        Me.Panel_5.Controls.Add(Me.TextBox76)
        Me.Panel_5.Controls.Add(Me.CheckBox8)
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
        Me.Panel_5.Controls.Add(Me.TextBox62)
        Me.Panel_5.Controls.Add(Me.TextBox60)
        Me.Panel_5.Controls.Add(Me.TextBox61)
        Me.Panel_5.Controls.Add(Me.TextBox58)
        Me.Panel_5.Controls.Add(Me.TextBox59)
        Me.Panel_5.Controls.Add(Me.TextBox56)
        Me.Panel_5.Controls.Add(Me.TextBox57)
        Me.Panel_5.Location = New System.Drawing.Point(100, 0)
        Me.Panel_5.Name = "Panel_5"
        Me.Panel_5.Size = New System.Drawing.Size(793, 1122)
        Me.Panel_5.TabIndex = 3
        Me.Panel_5.Visible = False
        '
        'Button4
        '
        Me.Button4.BackColor = System.Drawing.SystemColors.Control
        Me.Button4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Button4.Location = New System.Drawing.Point(744, 609)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(23, 23)
        Me.Button4.TabIndex = 29
        Me.Button4.TabStop = False
        Me.Button4.Text = "+"
        Me.Button4.UseVisualStyleBackColor = False
        '
        'TextBox208
        '
        Me.TextBox208.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox208.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox208.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox208.Location = New System.Drawing.Point(636, 637)
        Me.TextBox208.Name = "TextBox208"
        Me.TextBox208.Size = New System.Drawing.Size(141, 13)
        Me.TextBox208.TabIndex = 20
        Me.TextBox208.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox193
        '
        Me.TextBox193.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox193.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox193.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox193.Location = New System.Drawing.Point(685, 619)
        Me.TextBox193.Name = "TextBox193"
        Me.TextBox193.Size = New System.Drawing.Size(43, 13)
        Me.TextBox193.TabIndex = 19
        Me.TextBox193.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox76
        '
        Me.TextBox76.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox76.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox76.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox76.Location = New System.Drawing.Point(668, 794)
        Me.TextBox76.Name = "TextBox76"
        Me.TextBox76.Size = New System.Drawing.Size(79, 13)
        Me.TextBox76.TabIndex = 24
        Me.TextBox76.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'CheckBox8
        '
        Me.CheckBox8.AutoSize = True
        Me.CheckBox8.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckBox8.Location = New System.Drawing.Point(716, 142)
        Me.CheckBox8.Name = "CheckBox8"
        Me.CheckBox8.Size = New System.Drawing.Size(12, 11)
        Me.CheckBox8.TabIndex = 3
        Me.CheckBox8.UseVisualStyleBackColor = True
        '
        'CheckBox7
        '
        Me.CheckBox7.AutoSize = True
        Me.CheckBox7.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckBox7.Location = New System.Drawing.Point(473, 143)
        Me.CheckBox7.Name = "CheckBox7"
        Me.CheckBox7.Size = New System.Drawing.Size(12, 11)
        Me.CheckBox7.TabIndex = 2
        Me.CheckBox7.UseVisualStyleBackColor = True
        '
        'CheckBox6
        '
        Me.CheckBox6.AutoSize = True
        Me.CheckBox6.Checked = True
        Me.CheckBox6.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckBox6.Location = New System.Drawing.Point(176, 143)
        Me.CheckBox6.Name = "CheckBox6"
        Me.CheckBox6.Size = New System.Drawing.Size(12, 11)
        Me.CheckBox6.TabIndex = 1
        Me.CheckBox6.UseVisualStyleBackColor = True
        '
        'CheckBox5
        '
        Me.CheckBox5.AutoSize = True
        Me.CheckBox5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckBox5.Location = New System.Drawing.Point(318, 733)
        Me.CheckBox5.Name = "CheckBox5"
        Me.CheckBox5.Size = New System.Drawing.Size(12, 11)
        Me.CheckBox5.TabIndex = 26
        Me.CheckBox5.UseVisualStyleBackColor = True
        '
        'CheckBox4
        '
        Me.CheckBox4.AutoSize = True
        Me.CheckBox4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckBox4.Location = New System.Drawing.Point(204, 733)
        Me.CheckBox4.Name = "CheckBox4"
        Me.CheckBox4.Size = New System.Drawing.Size(12, 11)
        Me.CheckBox4.TabIndex = 25
        Me.CheckBox4.UseVisualStyleBackColor = True
        '
        'TextBox75
        '
        Me.TextBox75.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox75.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox75.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox75.Location = New System.Drawing.Point(540, 1038)
        Me.TextBox75.Name = "TextBox75"
        Me.TextBox75.Size = New System.Drawing.Size(197, 13)
        Me.TextBox75.TabIndex = 28
        '
        'TextBox74
        '
        Me.TextBox74.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox74.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox74.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox74.Location = New System.Drawing.Point(141, 1038)
        Me.TextBox74.Name = "TextBox74"
        Me.TextBox74.Size = New System.Drawing.Size(197, 13)
        Me.TextBox74.TabIndex = 27
        '
        'TextBox73
        '
        Me.TextBox73.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox73.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox73.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox73.Location = New System.Drawing.Point(668, 751)
        Me.TextBox73.Name = "TextBox73"
        Me.TextBox73.Size = New System.Drawing.Size(79, 13)
        Me.TextBox73.TabIndex = 23
        Me.TextBox73.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox72
        '
        Me.TextBox72.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox72.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox72.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox72.Location = New System.Drawing.Point(668, 709)
        Me.TextBox72.Name = "TextBox72"
        Me.TextBox72.Size = New System.Drawing.Size(79, 13)
        Me.TextBox72.TabIndex = 22
        Me.TextBox72.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox71
        '
        Me.TextBox71.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox71.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox71.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox71.Location = New System.Drawing.Point(668, 677)
        Me.TextBox71.Name = "TextBox71"
        Me.TextBox71.Size = New System.Drawing.Size(79, 13)
        Me.TextBox71.TabIndex = 21
        Me.TextBox71.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox70
        '
        Me.TextBox70.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox70.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox70.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox70.Location = New System.Drawing.Point(685, 563)
        Me.TextBox70.Name = "TextBox70"
        Me.TextBox70.Size = New System.Drawing.Size(43, 13)
    End Sub

End Class
