Partial Class VELROTEC_FORMS_17
    Inherits System.Windows.Forms.Form


    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart5()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(VELROTEC_FORMS_17))
        Panel11_eicr.Controls.Add(Label_10020)
        Panel11_eicr.Controls.Add(Label_10019)
        Panel11_eicr.Controls.Add(Label_10018)
        Panel11_eicr.Controls.Add(Label_10017)
        Panel11_eicr.Controls.Add(Label_10016)
        Panel11_eicr.Controls.Add(Label_10015)
        Panel11_eicr.Controls.Add(Label_10014)
        Panel11_eicr.Controls.Add(Label_10013)
        Panel11_eicr.Controls.Add(Label_10012)
        Panel11_eicr.Controls.Add(Label_10011)
        Panel11_eicr.Controls.Add(Label_10010)
        Panel11_eicr.Controls.Add(Label_1009)
        Panel11_eicr.Controls.Add(Label_1008)
        Panel11_eicr.Controls.Add(Label_1007)
        Panel11_eicr.Controls.Add(Label_1006)
        Panel11_eicr.Controls.Add(Label_1005)
        Panel11_eicr.Controls.Add(Label_1004)
        Panel11_eicr.Controls.Add(Label_1003)
        Panel11_eicr.Controls.Add(Label_1002)
        Panel11_eicr.Controls.Add(Label_1001)
        Panel11_eicr.Controls.Add(Label76)
        Panel11_eicr.Controls.Add(Label75)
        Panel11_eicr.Controls.Add(Label17)
        Panel11_eicr.Controls.Add(Label16)
        Panel11_eicr.Controls.Add(Label_1000)
        Panel11_eicr.Location = New System.Drawing.Point(340, 334)
        Panel11_eicr.Name = "Panel11_eicr"
        Panel11_eicr.Size = New System.Drawing.Size(793, 1199)
        Panel11_eicr.TabIndex = 18
        Panel11_eicr.Visible = False
        '
        'Label_10021
        '
        Label_10021.AutoSize = True
        Label_10021.Location = New System.Drawing.Point(67, 773)
        Label_10021.Name = "Label_10021"
        Label_10021.Size = New System.Drawing.Size(46, 13)
        Label_10021.TabIndex = 88
        Label_10021.Text = "Label48"
        Label_10021.Visible = False
        '
        'Label_10020
        '
        Label_10020.AutoSize = True
        Label_10020.Location = New System.Drawing.Point(67, 746)
        Label_10020.Name = "Label_10020"
        Label_10020.Size = New System.Drawing.Size(46, 13)
        Label_10020.TabIndex = 87
        Label_10020.Text = "Label47"
        Label_10020.Visible = False
        '
        'Label_10019
        '
        Label_10019.AutoSize = True
        Label_10019.Location = New System.Drawing.Point(67, 719)
        Label_10019.Name = "Label_10019"
        Label_10019.Size = New System.Drawing.Size(46, 13)
        Label_10019.TabIndex = 86
        Label_10019.Text = "Label46"
        Label_10019.Visible = False
        '
        'Label_10018
        '
        Label_10018.AutoSize = True
        Label_10018.Location = New System.Drawing.Point(67, 692)
        Label_10018.Name = "Label_10018"
        Label_10018.Size = New System.Drawing.Size(46, 13)
        Label_10018.TabIndex = 85
        Label_10018.Text = "Label45"
        Label_10018.Visible = False
        '
        'Label_10017
        '
        Label_10017.AutoSize = True
        Label_10017.Location = New System.Drawing.Point(67, 665)
        Label_10017.Name = "Label_10017"
        Label_10017.Size = New System.Drawing.Size(46, 13)
        Label_10017.TabIndex = 84
        Label_10017.Text = "Label40"
        Label_10017.Visible = False
        '
        'Label_10016
        '
        Label_10016.AutoSize = True
        Label_10016.Location = New System.Drawing.Point(67, 638)
        Label_10016.Name = "Label_10016"
        Label_10016.Size = New System.Drawing.Size(46, 13)
        Label_10016.TabIndex = 83
        Label_10016.Text = "Label39"
        Label_10016.Visible = False
        '
        'Label_10015
        '
        Label_10015.AutoSize = True
        Label_10015.Location = New System.Drawing.Point(67, 611)
        Label_10015.Name = "Label_10015"
        Label_10015.Size = New System.Drawing.Size(46, 13)
        Label_10015.TabIndex = 82
        Label_10015.Text = "Label38"
        Label_10015.Visible = False
        '
        'Label_10014
        '
        Label_10014.AutoSize = True
        Label_10014.Location = New System.Drawing.Point(67, 585)
        Label_10014.Name = "Label_10014"
        Label_10014.Size = New System.Drawing.Size(46, 13)
        Label_10014.TabIndex = 81
        Label_10014.Text = "Label34"
        Label_10014.Visible = False
        '
        'Label_10013
        '
        Label_10013.AutoSize = True
        Label_10013.Location = New System.Drawing.Point(67, 560)
        Label_10013.Name = "Label_10013"
        Label_10013.Size = New System.Drawing.Size(46, 13)
        Label_10013.TabIndex = 80
        Label_10013.Text = "Label33"
        Label_10013.Visible = False
        '
        'Label_10012
        '
        Label_10012.AutoSize = True
        Label_10012.Location = New System.Drawing.Point(67, 532)
        Label_10012.Name = "Label_10012"
        Label_10012.Size = New System.Drawing.Size(46, 13)
        Label_10012.TabIndex = 79
        Label_10012.Text = "Label32"
        Label_10012.Visible = False
        '
        'Label_10011
        '
        Label_10011.AutoSize = True
        Label_10011.Location = New System.Drawing.Point(69, 505)
        Label_10011.Name = "Label_10011"
        Label_10011.Size = New System.Drawing.Size(46, 13)
        Label_10011.TabIndex = 78
        Label_10011.Text = "Label31"
        Label_10011.Visible = False
        '
        'Label_10010
        '
        Label_10010.AutoSize = True
        Label_10010.Location = New System.Drawing.Point(67, 478)
        Label_10010.Name = "Label_10010"
        Label_10010.Size = New System.Drawing.Size(46, 13)
        Label_10010.TabIndex = 77
        Label_10010.Text = "Label30"
        Label_10010.Visible = False
        '
        'Label_1009
        '
        Label_1009.AutoSize = True
        Label_1009.Location = New System.Drawing.Point(67, 453)
        Label_1009.Name = "Label_1009"
        Label_1009.Size = New System.Drawing.Size(46, 13)
        Label_1009.TabIndex = 76
        Label_1009.Text = "Label28"
        Label_1009.Visible = False
        '
        'Label_1008
        '
        Label_1008.AutoSize = True
        Label_1008.Location = New System.Drawing.Point(67, 426)
        Label_1008.Name = "Label_1008"
        Label_1008.Size = New System.Drawing.Size(46, 13)
        Label_1008.TabIndex = 75
        Label_1008.Text = "Label27"
        Label_1008.Visible = False
        '
        'Label_1007
        '
        Label_1007.AutoSize = True
        Label_1007.Location = New System.Drawing.Point(67, 399)
        Label_1007.Name = "Label_1007"
        Label_1007.Size = New System.Drawing.Size(46, 13)
        Label_1007.TabIndex = 74
        Label_1007.Text = "Label26"
        Label_1007.Visible = False
        '
        'Label_1006
        '
        Label_1006.AutoSize = True
        Label_1006.Location = New System.Drawing.Point(67, 373)
        Label_1006.Name = "Label_1006"
        Label_1006.Size = New System.Drawing.Size(46, 13)
        Label_1006.TabIndex = 73
        Label_1006.Text = "Label25"
        Label_1006.Visible = False
        '
        'Label_1005
        '
        Label_1005.AutoSize = True
        Label_1005.Location = New System.Drawing.Point(67, 345)
        Label_1005.Name = "Label_1005"
        Label_1005.Size = New System.Drawing.Size(46, 13)
        Label_1005.TabIndex = 72
        Label_1005.Text = "Label22"
        Label_1005.Visible = False
        '
        'Label_1004
        '
        Label_1004.AutoSize = True
        Label_1004.Location = New System.Drawing.Point(67, 319)
        Label_1004.Name = "Label_1004"
        Label_1004.Size = New System.Drawing.Size(46, 13)
        Label_1004.TabIndex = 71
        Label_1004.Text = "Label21"
        Label_1004.Visible = False
        '
        'Label_1003
        '
        Label_1003.AutoSize = True
        Label_1003.Location = New System.Drawing.Point(67, 292)
        Label_1003.Name = "Label_1003"
        Label_1003.Size = New System.Drawing.Size(46, 13)
        Label_1003.TabIndex = 70
        Label_1003.Text = "Label20"
        Label_1003.Visible = False
        '
        'Label_1002
        '
        Label_1002.AutoSize = True
        Label_1002.Location = New System.Drawing.Point(67, 266)
        Label_1002.Name = "Label_1002"
        Label_1002.Size = New System.Drawing.Size(46, 13)
        Label_1002.TabIndex = 69
        Label_1002.Text = "Label19"
        Label_1002.Visible = False
        '
        'Label_1001
        '
        Label_1001.AutoSize = True
        Label_1001.Location = New System.Drawing.Point(67, 239)
        Label_1001.Name = "Label_1001"
        Label_1001.Size = New System.Drawing.Size(46, 13)
        Label_1001.TabIndex = 68
        Label_1001.Text = "Label18"
        Label_1001.Visible = False
        '
        'Label76
        '
        Label76.AutoSize = True
        Label76.Location = New System.Drawing.Point(585, 155)
        Label76.Name = "Label76"
        Label76.Size = New System.Drawing.Size(46, 13)
        Label76.TabIndex = 67
        Label76.Text = "Label76"
        Label76.Visible = False
        '
        'Label75
        '
        Label75.AutoSize = True
        Label75.Location = New System.Drawing.Point(585, 123)
        Label75.Name = "Label75"
        Label75.Size = New System.Drawing.Size(46, 13)
        Label75.TabIndex = 66
        Label75.Text = "Label75"
        Label75.Visible = False
        '
        'Label17
        '
        Label17.AutoSize = True
        Label17.Location = New System.Drawing.Point(698, 214)
        Label17.Name = "Label17"
        Label17.Size = New System.Drawing.Size(46, 13)
        Label17.TabIndex = 2
        Label17.Text = "Label17"
        Label17.Visible = False
        '
        'Label16
        '
        Label16.AutoSize = True
        Label16.Location = New System.Drawing.Point(118, 212)
        Label16.Name = "Label16"
        Label16.Size = New System.Drawing.Size(46, 13)
        Label16.TabIndex = 1
        Label16.Text = "Label16"
        Label16.Visible = False
        '
        'Label_1000
        '
        Label_1000.AutoSize = True
        Label_1000.Location = New System.Drawing.Point(67, 212)
        Label_1000.Name = "Label_1000"
        Label_1000.Size = New System.Drawing.Size(46, 13)
        Label_1000.TabIndex = 0
        Label_1000.Text = "Label15"
        Label_1000.Visible = False
        '
        'Panel_7
        '
        Panel_7.BackColor = System.Drawing.Color.White
        Panel_7.BackgroundImage = CType(resources.GetObject("Panel_7.BackgroundImage"), System.Drawing.Image)
        Panel_7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Panel_7.Controls.Add(TextBox167)
        Panel_7.Controls.Add(TextBox166)
        Panel_7.Controls.Add(TextBox165)
        Panel_7.Controls.Add(TextBox164)
        Panel_7.Controls.Add(TextBox162)
        Panel_7.Controls.Add(TextBox163)
        Panel_7.Controls.Add(TextBox161)
        Panel_7.Controls.Add(TextBox160)
        Panel_7.Controls.Add(TextBox159)
        Panel_7.Controls.Add(TextBox158)
        Panel_7.Controls.Add(TextBox157)
        Panel_7.Controls.Add(TextBox156)
        Panel_7.Controls.Add(TextBox155)
        Panel_7.Controls.Add(TextBox108)
        Panel_7.Location = New System.Drawing.Point(349, 329)
        Panel_7.Name = "Panel_7"
        Panel_7.Size = New System.Drawing.Size(791, 1122)
        Panel_7.TabIndex = 7
        Panel_7.Visible = False
        '
        'TextBox167
        '
        TextBox167.BackColor = System.Drawing.Color.LightBlue
        TextBox167.BorderStyle = System.Windows.Forms.BorderStyle.None
        TextBox167.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        TextBox167.Location = New System.Drawing.Point(134, 1075)
        TextBox167.Name = "TextBox167"
        TextBox167.Size = New System.Drawing.Size(155, 13)
        TextBox167.TabIndex = 47
        '
        'TextBox166
        '
        TextBox166.BackColor = System.Drawing.Color.LightBlue
        TextBox166.BorderStyle = System.Windows.Forms.BorderStyle.None
        TextBox166.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        TextBox166.Location = New System.Drawing.Point(76, 1047)
        TextBox166.Name = "TextBox166"
        TextBox166.Size = New System.Drawing.Size(213, 13)
        TextBox166.TabIndex = 46
        '
        'TextBox165
        '
        TextBox165.BackColor = System.Drawing.Color.LightBlue
        TextBox165.BorderStyle = System.Windows.Forms.BorderStyle.None
        TextBox165.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        TextBox165.Location = New System.Drawing.Point(429, 1046)
        TextBox165.Name = "TextBox165"
        TextBox165.Size = New System.Drawing.Size(316, 13)
        TextBox165.TabIndex = 45
        '
        'TextBox164
        '
        TextBox164.BackColor = System.Drawing.Color.LightBlue
        TextBox164.BorderStyle = System.Windows.Forms.BorderStyle.None
        TextBox164.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        TextBox164.Location = New System.Drawing.Point(450, 1018)
        TextBox164.Name = "TextBox164"
        TextBox164.Size = New System.Drawing.Size(295, 13)
        TextBox164.TabIndex = 44
        '
        'TextBox162
        '
        TextBox162.BackColor = System.Drawing.Color.LightBlue
        TextBox162.BorderStyle = System.Windows.Forms.BorderStyle.None
        TextBox162.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        TextBox162.Location = New System.Drawing.Point(51, 936)
        TextBox162.Name = "TextBox162"
        TextBox162.Size = New System.Drawing.Size(692, 13)
        TextBox162.TabIndex = 43
        '
        'TextBox163
        '
        TextBox163.BackColor = System.Drawing.Color.LightBlue
        TextBox163.BorderStyle = System.Windows.Forms.BorderStyle.None
        TextBox163.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        TextBox163.Location = New System.Drawing.Point(51, 918)
        TextBox163.Name = "TextBox163"
        TextBox163.Size = New System.Drawing.Size(692, 13)
        TextBox163.TabIndex = 42
        '
        'TextBox161
        '
        TextBox161.BackColor = System.Drawing.Color.LightBlue
        TextBox161.BorderStyle = System.Windows.Forms.BorderStyle.None
        TextBox161.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        TextBox161.Location = New System.Drawing.Point(51, 901)
        TextBox161.Name = "TextBox161"
        TextBox161.Size = New System.Drawing.Size(692, 13)
        TextBox161.TabIndex = 41
        '
        'TextBox160
        '
        TextBox160.BackColor = System.Drawing.Color.LightBlue
        TextBox160.BorderStyle = System.Windows.Forms.BorderStyle.None
        TextBox160.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        TextBox160.Location = New System.Drawing.Point(51, 883)
        TextBox160.Name = "TextBox160"
        TextBox160.Size = New System.Drawing.Size(692, 13)
        TextBox160.TabIndex = 40
        '
        'TextBox159
        '
        TextBox159.BackColor = System.Drawing.Color.LightBlue
        TextBox159.BorderStyle = System.Windows.Forms.BorderStyle.None
        TextBox159.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        TextBox159.Location = New System.Drawing.Point(592, 661)
        TextBox159.Name = "TextBox159"
        TextBox159.Size = New System.Drawing.Size(53, 13)
        TextBox159.TabIndex = 39
        '
        'TextBox158
        '
        TextBox158.BackColor = System.Drawing.Color.LightBlue
        TextBox158.BorderStyle = System.Windows.Forms.BorderStyle.None
        TextBox158.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        TextBox158.Location = New System.Drawing.Point(614, 638)
        TextBox158.Name = "TextBox158"
        TextBox158.Size = New System.Drawing.Size(31, 13)
        TextBox158.TabIndex = 38
        '
        'TextBox157
        '
        TextBox157.BackColor = System.Drawing.Color.LightBlue
        TextBox157.BorderStyle = System.Windows.Forms.BorderStyle.None
        TextBox157.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        TextBox157.Location = New System.Drawing.Point(589, 597)
        TextBox157.Name = "TextBox157"
        TextBox157.Size = New System.Drawing.Size(56, 13)
        TextBox157.TabIndex = 37
        '
        'TextBox156
        '
        TextBox156.BackColor = System.Drawing.Color.LightBlue
        TextBox156.BorderStyle = System.Windows.Forms.BorderStyle.None
        TextBox156.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        TextBox156.Location = New System.Drawing.Point(293, 618)
        TextBox156.Name = "TextBox156"
        TextBox156.Size = New System.Drawing.Size(55, 13)
        TextBox156.TabIndex = 36
        '
        'TextBox155
        '
        TextBox155.BackColor = System.Drawing.Color.LightBlue
        TextBox155.BorderStyle = System.Windows.Forms.BorderStyle.None
        TextBox155.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        TextBox155.Location = New System.Drawing.Point(222, 618)
        TextBox155.Name = "TextBox155"
        TextBox155.Size = New System.Drawing.Size(34, 13)
        TextBox155.TabIndex = 35
        '
        'TextBox108
        '
        TextBox108.BackColor = System.Drawing.Color.LightBlue
        TextBox108.BorderStyle = System.Windows.Forms.BorderStyle.None
        TextBox108.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        TextBox108.Location = New System.Drawing.Point(225, 597)
        TextBox108.Name = "TextBox108"
        TextBox108.Size = New System.Drawing.Size(44, 13)
        TextBox108.TabIndex = 34
        '
        'Panel2_eicr
        '
        Panel2_eicr.BackgroundImage = CType(resources.GetObject("Panel2_eicr.BackgroundImage"), System.Drawing.Image)
        Panel2_eicr.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Panel2_eicr.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Panel2_eicr.Controls.Add(Panel_eicr_unsatisf)
        Panel2_eicr.Controls.Add(Panel_eicr_satisf)
        Panel2_eicr.Controls.Add(TextBox211)
        Panel2_eicr.Location = New System.Drawing.Point(342, 334)
        Panel2_eicr.Name = "Panel2_eicr"
        Panel2_eicr.Size = New System.Drawing.Size(793, 1210)
        Panel2_eicr.TabIndex = 16
        Panel2_eicr.Visible = False
        '
        'Panel_eicr_unsatisf
        '
        Panel_eicr_unsatisf.BackColor = System.Drawing.Color.Black
        Panel_eicr_unsatisf.Location = New System.Drawing.Point(347, 280)
        Panel_eicr_unsatisf.Name = "Panel_eicr_unsatisf"
        Panel_eicr_unsatisf.Size = New System.Drawing.Size(130, 2)
        Panel_eicr_unsatisf.TabIndex = 54
        Panel_eicr_unsatisf.Visible = False
        '
        'Panel_eicr_satisf
        '
        Panel_eicr_satisf.BackColor = System.Drawing.Color.Black
        Panel_eicr_satisf.Location = New System.Drawing.Point(238, 279)
        Panel_eicr_satisf.Name = "Panel_eicr_satisf"
        Panel_eicr_satisf.Size = New System.Drawing.Size(90, 2)
        Panel_eicr_satisf.TabIndex = 53
        Panel_eicr_satisf.Visible = False
        '
        'TextBox211
        '
        TextBox211.BackColor = System.Drawing.Color.LightBlue
        TextBox211.BorderStyle = System.Windows.Forms.BorderStyle.None
        TextBox211.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        TextBox211.Location = New System.Drawing.Point(91, 133)
        TextBox211.Multiline = True
        TextBox211.Name = "TextBox211"
        TextBox211.Size = New System.Drawing.Size(632, 98)
        TextBox211.TabIndex = 14
        '
        'Panel6_eicr
        '
        Panel6_eicr.BackColor = System.Drawing.Color.White
        Panel6_eicr.BackgroundImage = CType(resources.GetObject("Panel6_eicr.BackgroundImage"), System.Drawing.Image)
        Panel6_eicr.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Panel6_eicr.Controls.Add(Panel_Ground_EICR)
        Panel6_eicr.Controls.Add(Panel_AIR_EICR)
        Panel6_eicr.Controls.Add(Panel_TT_EICR)
        Panel6_eicr.Controls.Add(Panel_tncs_EICR)
        Panel6_eicr.Controls.Add(TextBox140)
        Panel6_eicr.Controls.Add(TextBox141)
        Panel6_eicr.Controls.Add(TextBox142)
        Panel6_eicr.Controls.Add(TextBox143)
        Panel6_eicr.Controls.Add(TextBox144)
        Panel6_eicr.Controls.Add(TextBox145)
        Panel6_eicr.Controls.Add(CheckBox8)
        Panel6_eicr.Controls.Add(CheckBox11)
        Panel6_eicr.Controls.Add(CheckBox12)
        Panel6_eicr.Controls.Add(TextBox146)
        Panel6_eicr.Controls.Add(TextBox147)
        Panel6_eicr.Controls.Add(TextBox148)
        Panel6_eicr.Controls.Add(TextBox149)
        Panel6_eicr.Controls.Add(TextBox152)
        Panel6_eicr.Controls.Add(CheckBox13)
        Panel6_eicr.Controls.Add(CheckBox14)
        Panel6_eicr.Controls.Add(TextBox168)
        Panel6_eicr.Controls.Add(TextBox169)
        Panel6_eicr.Controls.Add(TextBox170)
        Panel6_eicr.Location = New System.Drawing.Point(416, 434)
        Panel6_eicr.Name = "Panel6_eicr"
        Panel6_eicr.Size = New System.Drawing.Size(793, 1122)
        Panel6_eicr.TabIndex = 14
        Panel6_eicr.Visible = False
        '
        'Panel_Ground_EICR
        '
        Panel_Ground_EICR.BackColor = System.Drawing.Color.Black
        Panel_Ground_EICR.Location = New System.Drawing.Point(581, 100)
        Panel_Ground_EICR.Name = "Panel_Ground_EICR"
        Panel_Ground_EICR.Size = New System.Drawing.Size(40, 2)
        Panel_Ground_EICR.TabIndex = 53
        '
        'Panel_AIR_EICR
        '
        Panel_AIR_EICR.BackColor = System.Drawing.Color.Black
        Panel_AIR_EICR.Location = New System.Drawing.Point(532, 100)
        Panel_AIR_EICR.Name = "Panel_AIR_EICR"
        Panel_AIR_EICR.Size = New System.Drawing.Size(40, 2)
        Panel_AIR_EICR.TabIndex = 52
        '
        'Panel_TT_EICR
        '
        Panel_TT_EICR.BackColor = System.Drawing.Color.Black
        Panel_TT_EICR.Location = New System.Drawing.Point(289, 99)
        Panel_TT_EICR.Name = "Panel_TT_EICR"
        Panel_TT_EICR.Size = New System.Drawing.Size(15, 2)
        Panel_TT_EICR.TabIndex = 51
        '
        'Panel_tncs_EICR
        '
        Panel_tncs_EICR.BackColor = System.Drawing.Color.Black
        Panel_tncs_EICR.Location = New System.Drawing.Point(252, 99)
        Panel_tncs_EICR.Name = "Panel_tncs_EICR"
        Panel_tncs_EICR.Size = New System.Drawing.Size(30, 2)
        Panel_tncs_EICR.TabIndex = 50
        '
        'TextBox140
        '
        TextBox140.BackColor = System.Drawing.Color.LightBlue
        TextBox140.BorderStyle = System.Windows.Forms.BorderStyle.None
        TextBox140.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        TextBox140.Location = New System.Drawing.Point(171, 368)
        TextBox140.Name = "TextBox140"
        TextBox140.Size = New System.Drawing.Size(52, 13)
        TextBox140.TabIndex = 49
        '
        'TextBox141
        '
        TextBox141.BackColor = System.Drawing.Color.LightBlue
        TextBox141.BorderStyle = System.Windows.Forms.BorderStyle.None
        TextBox141.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        TextBox141.Location = New System.Drawing.Point(669, 242)
        TextBox141.Name = "TextBox141"
        TextBox141.Size = New System.Drawing.Size(24, 13)
        TextBox141.TabIndex = 48
        '
        'TextBox142
        '
        TextBox142.BackColor = System.Drawing.Color.LightBlue
        TextBox142.BorderStyle = System.Windows.Forms.BorderStyle.None
        TextBox142.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        TextBox142.Location = New System.Drawing.Point(300, 279)
        TextBox142.Name = "TextBox142"
        TextBox142.Size = New System.Drawing.Size(47, 13)
        TextBox142.TabIndex = 47
        '
        'TextBox143
        '
        TextBox143.BackColor = System.Drawing.Color.LightBlue
        TextBox143.BorderStyle = System.Windows.Forms.BorderStyle.None
        TextBox143.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        TextBox143.Location = New System.Drawing.Point(300, 233)
        TextBox143.Name = "TextBox143"
        TextBox143.Size = New System.Drawing.Size(45, 13)
        TextBox143.TabIndex = 46
        '
        'TextBox144
        '
        TextBox144.BackColor = System.Drawing.Color.LightBlue
        TextBox144.BorderStyle = System.Windows.Forms.BorderStyle.None
        TextBox144.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        TextBox144.Location = New System.Drawing.Point(541, 140)
        TextBox144.Name = "TextBox144"
        TextBox144.Size = New System.Drawing.Size(35, 13)
        TextBox144.TabIndex = 45
        '
        'TextBox145
        '
        TextBox145.BackColor = System.Drawing.Color.LightBlue
        TextBox145.BorderStyle = System.Windows.Forms.BorderStyle.None
        TextBox145.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        TextBox145.Location = New System.Drawing.Point(300, 156)
        TextBox145.Name = "TextBox145"
        TextBox145.Size = New System.Drawing.Size(70, 13)
        TextBox145.TabIndex = 44
        '
        'CheckBox8
        '
        CheckBox8.AutoSize = True
        CheckBox8.Checked = True
        CheckBox8.CheckState = System.Windows.Forms.CheckState.Checked
        CheckBox8.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        CheckBox8.Location = New System.Drawing.Point(655, 513)
        CheckBox8.Name = "CheckBox8"
        CheckBox8.Size = New System.Drawing.Size(12, 11)
        CheckBox8.TabIndex = 30
        CheckBox8.UseVisualStyleBackColor = True
        '
        'CheckBox11
        '
        CheckBox11.AutoSize = True
        CheckBox11.Checked = True
        CheckBox11.CheckState = System.Windows.Forms.CheckState.Checked
        CheckBox11.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        CheckBox11.Location = New System.Drawing.Point(375, 560)
        CheckBox11.Name = "CheckBox11"
        CheckBox11.Size = New System.Drawing.Size(12, 11)
        CheckBox11.TabIndex = 27
        CheckBox11.UseVisualStyleBackColor = True
        '
        'CheckBox12
        '
        CheckBox12.AutoSize = True
        CheckBox12.Checked = True
        CheckBox12.CheckState = System.Windows.Forms.CheckState.Checked
        CheckBox12.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        CheckBox12.Location = New System.Drawing.Point(375, 512)
        CheckBox12.Name = "CheckBox12"
        CheckBox12.Size = New System.Drawing.Size(12, 11)
        CheckBox12.TabIndex = 26
        CheckBox12.UseVisualStyleBackColor = True
        '
        'TextBox146
        '
        TextBox146.BackColor = System.Drawing.Color.LightBlue
        TextBox146.BorderStyle = System.Windows.Forms.BorderStyle.None
        TextBox146.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        TextBox146.Location = New System.Drawing.Point(640, 368)
        TextBox146.Name = "TextBox146"
        TextBox146.Size = New System.Drawing.Size(39, 13)
        TextBox146.TabIndex = 19
        '
        'TextBox147
        '
        TextBox147.BackColor = System.Drawing.Color.LightBlue
        TextBox147.BorderStyle = System.Windows.Forms.BorderStyle.None
        TextBox147.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        TextBox147.Location = New System.Drawing.Point(364, 413)
        TextBox147.Name = "TextBox147"
        TextBox147.Size = New System.Drawing.Size(37, 13)
        TextBox147.TabIndex = 8
        '
        'TextBox148
        '
        TextBox148.BackColor = System.Drawing.Color.LightBlue
        TextBox148.BorderStyle = System.Windows.Forms.BorderStyle.None
        TextBox148.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        TextBox148.Location = New System.Drawing.Point(171, 412)
        TextBox148.Name = "TextBox148"
        TextBox148.Size = New System.Drawing.Size(40, 13)
        TextBox148.TabIndex = 1
        '
        'TextBox149
        '
        TextBox149.BackColor = System.Drawing.Color.LightBlue
        TextBox149.BorderStyle = System.Windows.Forms.BorderStyle.None
        TextBox149.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        TextBox149.Location = New System.Drawing.Point(364, 368)
        TextBox149.Name = "TextBox149"
        TextBox149.Size = New System.Drawing.Size(44, 13)
        TextBox149.TabIndex = 16
        '
        'TextBox152
        '
        TextBox152.BackColor = System.Drawing.Color.LightBlue
        TextBox152.BorderStyle = System.Windows.Forms.BorderStyle.None
        TextBox152.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        TextBox152.Location = New System.Drawing.Point(300, 141)
        TextBox152.Name = "TextBox152"
        TextBox152.Size = New System.Drawing.Size(70, 13)
        TextBox152.TabIndex = 8
        '
        'CheckBox13
        '
        CheckBox13.AutoSize = True
        CheckBox13.Checked = True
        CheckBox13.CheckState = System.Windows.Forms.CheckState.Checked
        CheckBox13.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        CheckBox13.Location = New System.Drawing.Point(181, 560)
        CheckBox13.Name = "CheckBox13"
        CheckBox13.Size = New System.Drawing.Size(12, 11)
        CheckBox13.TabIndex = 15
        CheckBox13.UseVisualStyleBackColor = True
        '
        'CheckBox14
        '
        CheckBox14.AutoSize = True
        CheckBox14.Checked = True
        CheckBox14.CheckState = System.Windows.Forms.CheckState.Checked
        CheckBox14.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        CheckBox14.Location = New System.Drawing.Point(181, 513)
        CheckBox14.Name = "CheckBox14"
        CheckBox14.Size = New System.Drawing.Size(12, 11)
        CheckBox14.TabIndex = 14
        CheckBox14.UseVisualStyleBackColor = True
        '
        'TextBox168
        '
        TextBox168.BackColor = System.Drawing.Color.LightBlue
        TextBox168.BorderStyle = System.Windows.Forms.BorderStyle.None
        TextBox168.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        TextBox168.Location = New System.Drawing.Point(670, 185)
        TextBox168.Name = "TextBox168"
        TextBox168.Size = New System.Drawing.Size(17, 13)
        TextBox168.TabIndex = 11
        '
        'TextBox169
        '
        TextBox169.BackColor = System.Drawing.Color.LightBlue
        TextBox169.BorderStyle = System.Windows.Forms.BorderStyle.None
        TextBox169.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        TextBox169.Location = New System.Drawing.Point(709, 139)
        TextBox169.Name = "TextBox169"
        TextBox169.Size = New System.Drawing.Size(32, 13)
        TextBox169.TabIndex = 11
        '
        'TextBox170
        '
        TextBox170.BackColor = System.Drawing.Color.LightBlue
        TextBox170.BorderStyle = System.Windows.Forms.BorderStyle.None
        TextBox170.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        TextBox170.Location = New System.Drawing.Point(301, 192)
        TextBox170.Name = "TextBox170"
        TextBox170.Size = New System.Drawing.Size(40, 13)
        TextBox170.TabIndex = 9
        '
        'Panel_4
        '
        Panel_4.BackColor = System.Drawing.Color.White
        Panel_4.BackgroundImage = CType(resources.GetObject("Panel_4.BackgroundImage"), System.Drawing.Image)
        Panel_4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Panel_4.Controls.Add(Panel_contractor_hasNot_changes)
        Panel_4.Controls.Add(Panel_contractor_has_changes)
        Panel_4.Controls.Add(TextBox96)
        Panel_4.Controls.Add(TextBox99)
        Panel_4.Controls.Add(TextBox95)
        Panel_4.Controls.Add(TextBox93)
        Panel_4.Controls.Add(TextBox54)
        Panel_4.Controls.Add(TextBox55)
        Panel_4.Controls.Add(TextBox53)
        Panel_4.Controls.Add(TextBox52)
        Panel_4.Controls.Add(TextBox51)
        Panel_4.Controls.Add(TextBox50)
        Panel_4.Controls.Add(TextBox49)
        Panel_4.Controls.Add(TextBox48)
        Panel_4.Controls.Add(TextBox47)
        Panel_4.Controls.Add(TextBox46)
        Panel_4.Controls.Add(TextBox45)
        Panel_4.Controls.Add(TextBox44)
        Panel_4.Controls.Add(TextBox43)
        Panel_4.Controls.Add(TextBox42)
        Panel_4.Controls.Add(TextBox41)
        Panel_4.Controls.Add(TextBox40)
        Panel_4.Controls.Add(TextBox39)
        Panel_4.Controls.Add(TextBox38)
        Panel_4.Controls.Add(TextBox37)
        Panel_4.Controls.Add(TextBox36)
        Panel_4.Controls.Add(TextBox35)
        Panel_4.Controls.Add(TextBox34)
        Panel_4.Controls.Add(TextBox33)
        Panel_4.Controls.Add(TextBox32)
        Panel_4.Controls.Add(TextBox31)
        Panel_4.Controls.Add(TextBox30)
        Panel_4.Controls.Add(TextBox29)
        Panel_4.Controls.Add(TextBox28)
        Panel_4.Controls.Add(TextBox27)
        Panel_4.Controls.Add(TextBox26)
        Panel_4.Controls.Add(TextBox25)
        Panel_4.Location = New System.Drawing.Point(339, 324)
        Panel_4.Name = "Panel_4"
        Panel_4.Size = New System.Drawing.Size(793, 1122)
        Panel_4.TabIndex = 2
        Panel_4.Visible = False
        '
        'Panel_contractor_hasNot_changes
        '
        Panel_contractor_hasNot_changes.BackColor = System.Drawing.Color.Black
        Panel_contractor_hasNot_changes.Location = New System.Drawing.Point(575, 604)
        Panel_contractor_hasNot_changes.Name = "Panel_contractor_hasNot_changes"
        Panel_contractor_hasNot_changes.Size = New System.Drawing.Size(40, 2)
        Panel_contractor_hasNot_changes.TabIndex = 55
        Panel_contractor_hasNot_changes.Visible = False
        '
        'Panel_contractor_has_changes
        '
        Panel_contractor_has_changes.BackColor = System.Drawing.Color.Black
        Panel_contractor_has_changes.Location = New System.Drawing.Point(538, 604)
        Panel_contractor_has_changes.Name = "Panel_contractor_has_changes"
        Panel_contractor_has_changes.Size = New System.Drawing.Size(30, 2)
        Panel_contractor_has_changes.TabIndex = 54
        Panel_contractor_has_changes.Visible = False
        '
        'TextBox96
        '
        TextBox96.BackColor = System.Drawing.Color.LightBlue
        TextBox96.BorderStyle = System.Windows.Forms.BorderStyle.None
        TextBox96.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        TextBox96.Location = New System.Drawing.Point(420, 1004)
        TextBox96.Name = "TextBox96"
        TextBox96.Size = New System.Drawing.Size(316, 13)
        TextBox96.TabIndex = 35
        '
        'TextBox99
        '
        TextBox99.BackColor = System.Drawing.Color.LightBlue
        TextBox99.BorderStyle = System.Windows.Forms.BorderStyle.None
        TextBox99.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        TextBox99.Location = New System.Drawing.Point(539, 979)
        TextBox99.Name = "TextBox99"
        TextBox99.Size = New System.Drawing.Size(199, 13)
        TextBox99.TabIndex = 34
        '
        'TextBox95
        '
        TextBox95.BackColor = System.Drawing.Color.LightBlue
        TextBox95.BorderStyle = System.Windows.Forms.BorderStyle.None
        TextBox95.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        TextBox95.Location = New System.Drawing.Point(73, 953)
        TextBox95.Name = "TextBox95"
        TextBox95.Size = New System.Drawing.Size(316, 13)
        TextBox95.TabIndex = 33
        '
        'TextBox93
        '
        TextBox93.BackColor = System.Drawing.Color.LightBlue
        TextBox93.BorderStyle = System.Windows.Forms.BorderStyle.None
        TextBox93.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        TextBox93.Location = New System.Drawing.Point(192, 929)
        TextBox93.Name = "TextBox93"
        TextBox93.Size = New System.Drawing.Size(199, 13)
        TextBox93.TabIndex = 32
        '
        'TextBox54
        '
        TextBox54.BackColor = System.Drawing.Color.LightBlue
        TextBox54.BorderStyle = System.Windows.Forms.BorderStyle.None
        TextBox54.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        TextBox54.Location = New System.Drawing.Point(419, 952)
        TextBox54.Name = "TextBox54"
        TextBox54.Size = New System.Drawing.Size(336, 13)
        TextBox54.TabIndex = 31
        '
        'TextBox55
        '
        TextBox55.BackColor = System.Drawing.Color.LightBlue
        TextBox55.BorderStyle = System.Windows.Forms.BorderStyle.None
        TextBox55.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        TextBox55.Location = New System.Drawing.Point(474, 928)
        TextBox55.Name = "TextBox55"
        TextBox55.Size = New System.Drawing.Size(279, 13)
    End Sub

End Class
