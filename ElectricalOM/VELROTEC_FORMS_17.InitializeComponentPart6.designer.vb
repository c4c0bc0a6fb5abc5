Partial Class VELROTEC_FORMS_17
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart6()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(VELROTEC_FORMS_17))
        Me.TextBox55.TabIndex = 30
        Me.TextBox53.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox53.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox53.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox53.Location = New System.Drawing.Point(448, 902)
        Me.TextBox53.Name = "TextBox53"
        Me.TextBox53.Size = New System.Drawing.Size(295, 13)
        Me.TextBox53.TabIndex = 29
        Me.TextBox52.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox52.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox52.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox52.Location = New System.Drawing.Point(629, 877)
        Me.TextBox52.Name = "TextBox52"
        Me.TextBox52.Size = New System.Drawing.Size(95, 13)
        Me.TextBox52.TabIndex = 28
        Me.TextBox52.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TextBox51.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox51.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox51.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox51.Location = New System.Drawing.Point(584, 852)
        Me.TextBox51.Name = "TextBox51"
        Me.TextBox51.Size = New System.Drawing.Size(129, 13)
        Me.TextBox51.TabIndex = 27
        Me.TextBox51.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TextBox50.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox50.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox50.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox50.Location = New System.Drawing.Point(76, 902)
        Me.TextBox50.Name = "TextBox50"
        Me.TextBox50.Size = New System.Drawing.Size(316, 13)
        Me.TextBox50.TabIndex = 24
        Me.TextBox49.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox49.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox49.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox49.Location = New System.Drawing.Point(131, 878)
        Me.TextBox49.Name = "TextBox49"
        Me.TextBox49.Size = New System.Drawing.Size(261, 13)
        Me.TextBox49.TabIndex = 23
        Me.TextBox48.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox48.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox48.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox48.Location = New System.Drawing.Point(103, 854)
        Me.TextBox48.Name = "TextBox48"
        Me.TextBox48.Size = New System.Drawing.Size(289, 13)
        Me.TextBox48.TabIndex = 22
        Me.TextBox47.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox47.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox47.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox47.Location = New System.Drawing.Point(424, 836)
        Me.TextBox47.Name = "TextBox47"
        Me.TextBox47.Size = New System.Drawing.Size(288, 13)
        Me.TextBox47.TabIndex = 26
        Me.TextBox47.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TextBox46.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox46.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox46.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox46.Location = New System.Drawing.Point(424, 777)
        Me.TextBox46.Name = "TextBox46"
        Me.TextBox46.Size = New System.Drawing.Size(288, 13)
        Me.TextBox46.TabIndex = 25
        Me.TextBox46.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TextBox45.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox45.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox45.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox45.Location = New System.Drawing.Point(258, 827)
        Me.TextBox45.Name = "TextBox45"
        Me.TextBox45.Size = New System.Drawing.Size(118, 13)
        Me.TextBox45.TabIndex = 21
        Me.TextBox45.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TextBox44.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox44.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox44.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox44.Location = New System.Drawing.Point(233, 801)
        Me.TextBox44.Name = "TextBox44"
        Me.TextBox44.Size = New System.Drawing.Size(131, 13)
        Me.TextBox44.TabIndex = 20
        Me.TextBox44.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TextBox43.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox43.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox43.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox43.Location = New System.Drawing.Point(76, 776)
        Me.TextBox43.Name = "TextBox43"
        Me.TextBox43.Size = New System.Drawing.Size(288, 13)
        Me.TextBox43.TabIndex = 19
        Me.TextBox43.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TextBox42.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox42.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox42.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox42.Location = New System.Drawing.Point(483, 463)
        Me.TextBox42.Name = "TextBox42"
        Me.TextBox42.Size = New System.Drawing.Size(277, 13)
        Me.TextBox42.TabIndex = 18
        Me.TextBox41.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox41.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox41.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox41.Location = New System.Drawing.Point(534, 444)
        Me.TextBox41.Name = "TextBox41"
        Me.TextBox41.Size = New System.Drawing.Size(226, 13)
        Me.TextBox41.TabIndex = 17
        Me.TextBox40.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox40.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox40.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox40.Location = New System.Drawing.Point(512, 426)
        Me.TextBox40.Name = "TextBox40"
        Me.TextBox40.Size = New System.Drawing.Size(248, 13)
        Me.TextBox40.TabIndex = 16
        Me.TextBox39.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox39.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox39.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox39.Location = New System.Drawing.Point(133, 463)
        Me.TextBox39.Name = "TextBox39"
        Me.TextBox39.Size = New System.Drawing.Size(254, 13)
        Me.TextBox39.TabIndex = 15
        Me.TextBox38.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox38.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox38.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox38.Location = New System.Drawing.Point(185, 445)
        Me.TextBox38.Name = "TextBox38"
        Me.TextBox38.Size = New System.Drawing.Size(202, 13)
        Me.TextBox38.TabIndex = 14
        Me.TextBox37.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox37.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox37.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox37.Location = New System.Drawing.Point(163, 426)
        Me.TextBox37.Name = "TextBox37"
        Me.TextBox37.Size = New System.Drawing.Size(224, 13)
        Me.TextBox37.TabIndex = 13
        Me.TextBox36.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox36.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox36.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox36.Location = New System.Drawing.Point(171, 337)
        Me.TextBox36.Name = "TextBox36"
        Me.TextBox36.Size = New System.Drawing.Size(589, 13)
        Me.TextBox36.TabIndex = 12
        Me.TextBox35.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox35.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox35.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox35.Location = New System.Drawing.Point(215, 316)
        Me.TextBox35.Name = "TextBox35"
        Me.TextBox35.Size = New System.Drawing.Size(545, 13)
        Me.TextBox35.TabIndex = 11
        Me.TextBox34.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox34.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox34.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox34.Location = New System.Drawing.Point(99, 316)
        Me.TextBox34.Name = "TextBox34"
        Me.TextBox34.Size = New System.Drawing.Size(76, 13)
        Me.TextBox34.TabIndex = 10
        Me.TextBox33.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox33.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox33.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox33.Location = New System.Drawing.Point(76, 294)
        Me.TextBox33.Name = "TextBox33"
        Me.TextBox33.Size = New System.Drawing.Size(684, 13)
        Me.TextBox33.TabIndex = 9
        Me.TextBox32.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox32.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox32.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox32.Location = New System.Drawing.Point(185, 273)
        Me.TextBox32.Name = "TextBox32"
        Me.TextBox32.Size = New System.Drawing.Size(575, 13)
        Me.TextBox32.TabIndex = 8
        Me.TextBox31.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox31.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox31.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox31.Location = New System.Drawing.Point(550, 252)
        Me.TextBox31.Name = "TextBox31"
        Me.TextBox31.Size = New System.Drawing.Size(210, 13)
        Me.TextBox31.TabIndex = 7
        Me.TextBox30.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox30.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox30.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox30.Location = New System.Drawing.Point(151, 251)
        Me.TextBox30.Name = "TextBox30"
        Me.TextBox30.Size = New System.Drawing.Size(369, 13)
        Me.TextBox30.TabIndex = 6
        Me.TextBox29.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox29.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox29.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox29.Location = New System.Drawing.Point(550, 230)
        Me.TextBox29.Name = "TextBox29"
        Me.TextBox29.Size = New System.Drawing.Size(210, 13)
        Me.TextBox29.TabIndex = 5
        Me.TextBox28.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox28.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox28.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox28.Location = New System.Drawing.Point(163, 230)
        Me.TextBox28.Name = "TextBox28"
        Me.TextBox28.Size = New System.Drawing.Size(357, 13)
        Me.TextBox28.TabIndex = 4
        Me.TextBox27.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox27.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox27.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox27.Location = New System.Drawing.Point(139, 209)
        Me.TextBox27.Name = "TextBox27"
        Me.TextBox27.Size = New System.Drawing.Size(621, 13)
        Me.TextBox27.TabIndex = 3
        Me.TextBox26.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox26.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox26.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox26.Location = New System.Drawing.Point(603, 188)
        Me.TextBox26.Name = "TextBox26"
        Me.TextBox26.Size = New System.Drawing.Size(154, 13)
        Me.TextBox26.TabIndex = 2
        Me.TextBox25.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox25.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox25.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox25.Location = New System.Drawing.Point(221, 188)
        Me.TextBox25.Name = "TextBox25"
        Me.TextBox25.Size = New System.Drawing.Size(299, 13)
        Me.TextBox25.TabIndex = 1
        '
        'Panel_99
        '
        Me.Panel_99.BackColor = System.Drawing.Color.White
        Me.Panel_99.BackgroundImage = CType(resources.GetObject("Panel_99.BackgroundImage"), System.Drawing.Image)
        Me.Panel_99.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel_99.Controls.Add(Me.Label13)
        Me.Panel_99.Controls.Add(Me.Label12)
        Me.Panel_99.Controls.Add(Me.Label9)
        Me.Panel_99.Controls.Add(Me.Label7)
        Me.Panel_99.Controls.Add(Me.TextBox124)
        Me.Panel_99.Controls.Add(Me.TextBox123)
        Me.Panel_99.Controls.Add(Me.TextBox122)
        Me.Panel_99.Controls.Add(Me.Label43)
        Me.Panel_99.Controls.Add(Me.Label42)
        Me.Panel_99.Controls.Add(Me.TextBox190)
        Me.Panel_99.Controls.Add(Me.TextBox189)
        Me.Panel_99.Controls.Add(Me.Label11)
        Me.Panel_99.Controls.Add(Me.Label10)
        Me.Panel_99.Controls.Add(Me.Label5)
        Me.Panel_99.Controls.Add(Me.Label4)
        Me.Panel_99.Controls.Add(Me.Label3)
        Me.Panel_99.Controls.Add(Me.TextBox153)
        Me.Panel_99.Controls.Add(Me.TextBox125)
        Me.Panel_99.Controls.Add(Me.TextBox121)
        Me.Panel_99.Controls.Add(Me.TextBox120)
        Me.Panel_99.Controls.Add(Me.TextBox119)
        Me.Panel_99.Controls.Add(Me.TextBox118)
        Me.Panel_99.Controls.Add(Me.TextBox117)
        Me.Panel_99.Controls.Add(Me.TextBox116)
        Me.Panel_99.Controls.Add(Me.TextBox115)
        Me.Panel_99.Controls.Add(Me.TextBox114)
        Me.Panel_99.Controls.Add(Me.TextBox113)
        Me.Panel_99.Controls.Add(Me.TextBox112)
        Me.Panel_99.Controls.Add(Me.TextBox111)
        Me.Panel_99.Controls.Add(Me.TextBox110)
        Me.Panel_99.Controls.Add(Me.TextBox109)
        Me.Panel_99.Location = New System.Drawing.Point(348, 334)
        Me.Panel_99.Name = "Panel_99"
        Me.Panel_99.Size = New System.Drawing.Size(1122, 790)
        Me.Panel_99.TabIndex = 5
        Me.Panel_99.Tag = "0"
        Me.Panel_99.Visible = False
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.BackColor = System.Drawing.Color.LightSteelBlue
        Me.Label13.Location = New System.Drawing.Point(988, 102)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(46, 13)
        Me.Label13.TabIndex = 87
        Me.Label13.Text = "Label13"
        Me.Label13.Visible = False
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.Color.LightSteelBlue
        Me.Label12.Location = New System.Drawing.Point(668, 736)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(46, 13)
        Me.Label12.TabIndex = 86
        Me.Label12.Text = "Label12"
        Me.Label12.Visible = False
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.LightSteelBlue
        Me.Label9.Location = New System.Drawing.Point(152, 737)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(40, 13)
        Me.Label9.TabIndex = 85
        Me.Label9.Text = "Label9"
        Me.Label9.Visible = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.LightSteelBlue
        Me.Label7.Location = New System.Drawing.Point(608, 237)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(40, 13)
        Me.Label7.TabIndex = 84
        Me.Label7.Text = "Label7"
        Me.Label7.Visible = False
        '
        'TextBox124
        '
        Me.TextBox124.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox124.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox124.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox124.Location = New System.Drawing.Point(897, 328)
        Me.TextBox124.Name = "TextBox124"
        Me.TextBox124.Size = New System.Drawing.Size(19, 13)
        Me.TextBox124.TabIndex = 57
        Me.TextBox124.Visible = False
        '
        'TextBox123
        '
        Me.TextBox123.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox123.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox123.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox123.Location = New System.Drawing.Point(862, 328)
        Me.TextBox123.Name = "TextBox123"
        Me.TextBox123.Size = New System.Drawing.Size(21, 13)
        Me.TextBox123.TabIndex = 56
        Me.TextBox123.Visible = False
        '
        'TextBox122
        '
        Me.TextBox122.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox122.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox122.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox122.Location = New System.Drawing.Point(814, 328)
        Me.TextBox122.Name = "TextBox122"
        Me.TextBox122.Size = New System.Drawing.Size(32, 13)
        Me.TextBox122.TabIndex = 55
        Me.TextBox122.Visible = False
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.BackColor = System.Drawing.Color.LightSteelBlue
        Me.Label43.Location = New System.Drawing.Point(871, 709)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(46, 13)
        Me.Label43.TabIndex = 54
        Me.Label43.Text = "Label43"
        Me.Label43.Visible = False
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.BackColor = System.Drawing.Color.LightSteelBlue
        Me.Label42.Location = New System.Drawing.Point(871, 694)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(46, 13)
        Me.Label42.TabIndex = 53
        Me.Label42.Text = "Label42"
        Me.Label42.Visible = False
        '
        'TextBox190
        '
        Me.TextBox190.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox190.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox190.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox190.Location = New System.Drawing.Point(51, 118)
        Me.TextBox190.Name = "TextBox190"
        Me.TextBox190.Size = New System.Drawing.Size(146, 13)
        Me.TextBox190.TabIndex = 44
        Me.TextBox190.Visible = False
        '
        'TextBox189
        '
        Me.TextBox189.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox189.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox189.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox189.Location = New System.Drawing.Point(235, 74)
        Me.TextBox189.Name = "TextBox189"
        Me.TextBox189.Size = New System.Drawing.Size(74, 13)
        Me.TextBox189.TabIndex = 43
        Me.TextBox189.Visible = False
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.Color.LightSteelBlue
        Me.Label11.Location = New System.Drawing.Point(757, 152)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(46, 13)
        Me.Label11.TabIndex = 39
        Me.Label11.Text = "Label11"
        Me.Label11.Visible = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.Color.LightSteelBlue
        Me.Label10.Location = New System.Drawing.Point(970, 123)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(46, 13)
        Me.Label10.TabIndex = 38
        Me.Label10.Text = "Label10"
        Me.Label10.Visible = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.LightSteelBlue
        Me.Label5.Location = New System.Drawing.Point(159, 153)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(40, 13)
        Me.Label5.TabIndex = 33
        Me.Label5.Text = "Label5"
        Me.Label5.Visible = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.LightSteelBlue
        Me.Label4.Location = New System.Drawing.Point(986, 71)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(40, 13)
        Me.Label4.TabIndex = 32
        Me.Label4.Text = "Label4"
        Me.Label4.Visible = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.LightSteelBlue
        Me.Label3.Location = New System.Drawing.Point(535, 72)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(40, 13)
        Me.Label3.TabIndex = 31
        Me.Label3.Text = "Label3"
        Me.Label3.Visible = False
        '
        'TextBox153
        '
        Me.TextBox153.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox153.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox153.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox153.Location = New System.Drawing.Point(877, 41)
        Me.TextBox153.Name = "TextBox153"
        Me.TextBox153.Size = New System.Drawing.Size(15, 13)
        Me.TextBox153.TabIndex = 29
        Me.TextBox153.Visible = False
        '
        'TextBox125
        '
        Me.TextBox125.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox125.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox125.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox125.Location = New System.Drawing.Point(927, 327)
        Me.TextBox125.Name = "TextBox125"
        Me.TextBox125.Size = New System.Drawing.Size(160, 13)
        Me.TextBox125.TabIndex = 28
        Me.TextBox125.Visible = False
        '
        'TextBox121
        '
        Me.TextBox121.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox121.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox121.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox121.Location = New System.Drawing.Point(767, 328)
        Me.TextBox121.Name = "TextBox121"
        Me.TextBox121.Size = New System.Drawing.Size(21, 13)
        Me.TextBox121.TabIndex = 22
        Me.TextBox121.Visible = False
        '
        'TextBox120
        '
        Me.TextBox120.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox120.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox120.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox120.Location = New System.Drawing.Point(693, 327)
        Me.TextBox120.Name = "TextBox120"
        Me.TextBox120.Size = New System.Drawing.Size(42, 13)
        Me.TextBox120.TabIndex = 19
        Me.TextBox120.Visible = False
        '
        'TextBox119
        '
        Me.TextBox119.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox119.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox119.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox119.Location = New System.Drawing.Point(643, 327)
        Me.TextBox119.Name = "TextBox119"
        Me.TextBox119.Size = New System.Drawing.Size(41, 13)
        Me.TextBox119.TabIndex = 17
        Me.TextBox119.Visible = False
        '
        'TextBox118
        '
        Me.TextBox118.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox118.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox118.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox118.Location = New System.Drawing.Point(596, 327)
        Me.TextBox118.Name = "TextBox118"
        Me.TextBox118.Size = New System.Drawing.Size(40, 13)
        Me.TextBox118.TabIndex = 16
        Me.TextBox118.Visible = False
        '
        'TextBox117
        '
        Me.TextBox117.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox117.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox117.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox117.Location = New System.Drawing.Point(551, 328)
        Me.TextBox117.Name = "TextBox117"
        Me.TextBox117.Size = New System.Drawing.Size(40, 13)
        Me.TextBox117.TabIndex = 15
        Me.TextBox117.Visible = False
        '
        'TextBox116
        '
        Me.TextBox116.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox116.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox116.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox116.Location = New System.Drawing.Point(506, 328)
        Me.TextBox116.Name = "TextBox116"
        Me.TextBox116.Size = New System.Drawing.Size(33, 13)
        Me.TextBox116.TabIndex = 14
        Me.TextBox116.Visible = False
        '
        'TextBox115
        '
        Me.TextBox115.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox115.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox115.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox115.Location = New System.Drawing.Point(467, 328)
        Me.TextBox115.Name = "TextBox115"
        Me.TextBox115.Size = New System.Drawing.Size(27, 13)
        Me.TextBox115.TabIndex = 13
        Me.TextBox115.Visible = False
        '
        'TextBox114
        '
        Me.TextBox114.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox114.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox114.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox114.Location = New System.Drawing.Point(419, 328)
        Me.TextBox114.Name = "TextBox114"
        Me.TextBox114.Size = New System.Drawing.Size(33, 13)
        Me.TextBox114.TabIndex = 12
        Me.TextBox114.Visible = False
        '
        'TextBox113
        '
        Me.TextBox113.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox113.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox113.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox113.Location = New System.Drawing.Point(378, 328)
        Me.TextBox113.Name = "TextBox113"
        Me.TextBox113.Size = New System.Drawing.Size(35, 13)
        Me.TextBox113.TabIndex = 11
        Me.TextBox113.Visible = False
        '
        'TextBox112
        '
        Me.TextBox112.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox112.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox112.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox112.Location = New System.Drawing.Point(343, 328)
        Me.TextBox112.Name = "TextBox112"
        Me.TextBox112.Size = New System.Drawing.Size(30, 13)
        Me.TextBox112.TabIndex = 10
        Me.TextBox112.Visible = False
        '
        'TextBox111
        '
        Me.TextBox111.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox111.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox111.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox111.Location = New System.Drawing.Point(310, 328)
        Me.TextBox111.Name = "TextBox111"
        Me.TextBox111.Size = New System.Drawing.Size(27, 13)
        Me.TextBox111.TabIndex = 9
        Me.TextBox111.Visible = False
        '
        'TextBox110
        '
        Me.TextBox110.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox110.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox110.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox110.Location = New System.Drawing.Point(105, 328)
        Me.TextBox110.Name = "TextBox110"
        Me.TextBox110.Size = New System.Drawing.Size(199, 13)
        Me.TextBox110.TabIndex = 8
        Me.TextBox110.Visible = False
        '
        'TextBox109
        '
        Me.TextBox109.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox109.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox109.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox109.Location = New System.Drawing.Point(45, 328)
        Me.TextBox109.Name = "TextBox109"
        Me.TextBox109.Size = New System.Drawing.Size(36, 13)
        Me.TextBox109.TabIndex = 7
        Me.TextBox109.Visible = False
        '
        'Panel3_eicr
        '
        Me.Panel3_eicr.BackgroundImage = CType(resources.GetObject("Panel3_eicr.BackgroundImage"), System.Drawing.Image)
        Me.Panel3_eicr.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Panel3_eicr.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel3_eicr.Controls.Add(Me.TextBox201)
        Me.Panel3_eicr.Controls.Add(Me.TextBox202)
        Me.Panel3_eicr.Controls.Add(Me.TextBox203)
        Me.Panel3_eicr.Controls.Add(Me.TextBox204)
        Me.Panel3_eicr.Controls.Add(Me.TextBox205)
        Me.Panel3_eicr.Controls.Add(Me.TextBox206)
        Me.Panel3_eicr.Controls.Add(Me.TextBox207)
        Me.Panel3_eicr.Controls.Add(Me.TextBox209)
        Me.Panel3_eicr.Controls.Add(Me.TextBox210)
        Me.Panel3_eicr.Controls.Add(Me.TextBox200)
        Me.Panel3_eicr.Controls.Add(Me.TextBox191)
        Me.Panel3_eicr.Controls.Add(Me.TextBox188)
        Me.Panel3_eicr.Controls.Add(Me.TextBox187)
        Me.Panel3_eicr.Controls.Add(Me.TextBox186)
        Me.Panel3_eicr.Controls.Add(Me.TextBox185)
        Me.Panel3_eicr.Controls.Add(Me.TextBox184)
        Me.Panel3_eicr.Controls.Add(Me.TextBox183)
        Me.Panel3_eicr.Controls.Add(Me.TextBox182)
        Me.Panel3_eicr.Controls.Add(Me.TextBox181)
        Me.Panel3_eicr.Controls.Add(Me.TextBox179)
        Me.Panel3_eicr.Controls.Add(Me.TextBox178)
        Me.Panel3_eicr.Controls.Add(Me.TextBox177)
        Me.Panel3_eicr.Controls.Add(Me.TextBox176)
        Me.Panel3_eicr.Controls.Add(Me.TextBox175)
        Me.Panel3_eicr.Controls.Add(Me.TextBox174)
        Me.Panel3_eicr.Controls.Add(Me.CheckBox18)
        Me.Panel3_eicr.Controls.Add(Me.CheckBox17)
        Me.Panel3_eicr.Controls.Add(Me.CheckBox16)
        Me.Panel3_eicr.Controls.Add(Me.CheckBox15)
        Me.Panel3_eicr.Controls.Add(Me.TextBox173)
        Me.Panel3_eicr.Controls.Add(Me.TextBox172)
        Me.Panel3_eicr.Controls.Add(Me.TextBox171)
        Me.Panel3_eicr.Controls.Add(Me.TextBox151)
        Me.Panel3_eicr.Controls.Add(Me.TextBox150)
        Me.Panel3_eicr.Controls.Add(Me.TextBox134)
        Me.Panel3_eicr.Controls.Add(Me.TextBox135)
        Me.Panel3_eicr.Controls.Add(Me.TextBox136)
        Me.Panel3_eicr.Controls.Add(Me.TextBox137)
        Me.Panel3_eicr.Controls.Add(Me.TextBox138)
        Me.Panel3_eicr.Controls.Add(Me.TextBox139)
        Me.Panel3_eicr.Location = New System.Drawing.Point(353, 333)
        Me.Panel3_eicr.Name = "Panel3_eicr"
        Me.Panel3_eicr.Size = New System.Drawing.Size(793, 1169)
        Me.Panel3_eicr.TabIndex = 15
        Me.Panel3_eicr.Visible = False
        '
        'TextBox201
        '
        Me.TextBox201.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox201.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox201.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox201.Location = New System.Drawing.Point(405, 1044)
        Me.TextBox201.Name = "TextBox201"
        Me.TextBox201.Size = New System.Drawing.Size(312, 13)
        Me.TextBox201.TabIndex = 45
        '
        'TextBox202
        '
        Me.TextBox202.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox202.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox202.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox202.Location = New System.Drawing.Point(577, 1024)
        Me.TextBox202.Name = "TextBox202"
        Me.TextBox202.Size = New System.Drawing.Size(140, 13)
        Me.TextBox202.TabIndex = 44
        '
        'TextBox203
        '
        Me.TextBox203.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox203.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox203.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox203.Location = New System.Drawing.Point(527, 1004)
        Me.TextBox203.Name = "TextBox203"
        Me.TextBox203.Size = New System.Drawing.Size(190, 13)
        Me.TextBox203.TabIndex = 43
        '
        'TextBox204
        '
        Me.TextBox204.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox204.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox204.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox204.Location = New System.Drawing.Point(527, 982)
        Me.TextBox204.Name = "TextBox204"
        Me.TextBox204.Size = New System.Drawing.Size(190, 13)
        Me.TextBox204.TabIndex = 42
        '
        'TextBox205
        '
        Me.TextBox205.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox205.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox205.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox205.Location = New System.Drawing.Point(521, 952)
        Me.TextBox205.Name = "TextBox205"
        Me.TextBox205.Size = New System.Drawing.Size(196, 13)
        Me.TextBox205.TabIndex = 41
        '
        'TextBox206
        '
        Me.TextBox206.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox206.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox206.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox206.Location = New System.Drawing.Point(467, 929)
        Me.TextBox206.Name = "TextBox206"
        Me.TextBox206.Size = New System.Drawing.Size(250, 13)
        Me.TextBox206.TabIndex = 40
        '
        'TextBox207
        '
        Me.TextBox207.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox207.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox207.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox207.Location = New System.Drawing.Point(648, 901)
        Me.TextBox207.Name = "TextBox207"
        Me.TextBox207.Size = New System.Drawing.Size(69, 13)
        Me.TextBox207.TabIndex = 39
        '
        'TextBox209
        '
        Me.TextBox209.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox209.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox209.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox209.Location = New System.Drawing.Point(649, 875)
        Me.TextBox209.Name = "TextBox209"
        Me.TextBox209.Size = New System.Drawing.Size(39, 13)
        Me.TextBox209.TabIndex = 38
        '
        'TextBox210
        '
        Me.TextBox210.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox210.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox210.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox210.Location = New System.Drawing.Point(501, 875)
        Me.TextBox210.Name = "TextBox210"
        Me.TextBox210.Size = New System.Drawing.Size(67, 13)
        Me.TextBox210.TabIndex = 37
        '
        'TextBox200
        '
        Me.TextBox200.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox200.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox200.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox200.Location = New System.Drawing.Point(61, 1045)
        Me.TextBox200.Name = "TextBox200"
        Me.TextBox200.Size = New System.Drawing.Size(317, 13)
    End Sub
End Class
