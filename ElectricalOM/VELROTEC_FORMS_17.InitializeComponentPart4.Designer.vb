Partial Class VELROTEC_FORMS_17
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart4()

        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(VELROTEC_FORMS_17))
        Me.TextBox226.Location = New System.Drawing.Point(222, 618)
        Me.TextBox226.Name = "TextBox226"
        Me.TextBox226.Size = New System.Drawing.Size(34, 13)
        Me.TextBox226.TabIndex = 35
        Me.TextBox227.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox227.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox227.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox227.Location = New System.Drawing.Point(225, 597)
        Me.TextBox227.Name = "TextBox227"
        Me.TextBox227.Size = New System.Drawing.Size(44, 13)
        Me.TextBox227.TabIndex = 34
        Me.Panel_9999.BackColor = System.Drawing.Color.White
        Me.Panel_9999.BackgroundImage = CType(resources.GetObject("Panel_9999.BackgroundImage"), System.Drawing.Image)
        Me.Panel_9999.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel_9999.Controls.Add(Me.Label8)
        Me.Panel_9999.Controls.Add(Me.TextBox516)
        Me.Panel_9999.Controls.Add(Me.TextBox515)
        Me.Panel_9999.Controls.Add(Me.TextBox514)
        Me.Panel_9999.Controls.Add(Me.TextBox126)
        Me.Panel_9999.Controls.Add(Me.TextBox127)
        Me.Panel_9999.Controls.Add(Me.Label1)
        Me.Panel_9999.Controls.Add(Me.Label2)
        Me.Panel_9999.Controls.Add(Me.TextBox128)
        Me.Panel_9999.Controls.Add(Me.TextBox129)
        Me.Panel_9999.Controls.Add(Me.TextBox517)
        Me.Panel_9999.Controls.Add(Me.TextBox513)
        Me.Panel_9999.Controls.Add(Me.TextBox512)
        Me.Panel_9999.Controls.Add(Me.TextBox511)
        Me.Panel_9999.Controls.Add(Me.TextBox510)
        Me.Panel_9999.Controls.Add(Me.TextBox509)
        Me.Panel_9999.Controls.Add(Me.TextBox508)
        Me.Panel_9999.Controls.Add(Me.TextBox507)
        Me.Panel_9999.Controls.Add(Me.TextBox506)
        Me.Panel_9999.Controls.Add(Me.TextBox505)
        Me.Panel_9999.Controls.Add(Me.TextBox504)
        Me.Panel_9999.Controls.Add(Me.TextBox503)
        Me.Panel_9999.Controls.Add(Me.TextBox501)
        Me.Panel_9999.Controls.Add(Me.TextBox502)
        Me.Panel_9999.Location = New System.Drawing.Point(348, 361)
        Me.Panel_9999.Name = "Panel_9999"
        Me.Panel_9999.Size = New System.Drawing.Size(1122, 790)
        Me.Panel_9999.TabIndex = 13
        Me.Panel_9999.Visible = False
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.LightSteelBlue
        Me.Label8.Location = New System.Drawing.Point(608, 160)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(40, 13)
        Me.Label8.TabIndex = 84
        Me.Label8.Text = "Label8"
        Me.Label8.Visible = False
        Me.TextBox516.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox516.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox516.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox516.Location = New System.Drawing.Point(897, 250)
        Me.TextBox516.Name = "TextBox516"
        Me.TextBox516.Size = New System.Drawing.Size(24, 13)
        Me.TextBox516.TabIndex = 82
        Me.TextBox516.Visible = False
        Me.TextBox515.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox515.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox515.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox515.Location = New System.Drawing.Point(863, 250)
        Me.TextBox515.Name = "TextBox515"
        Me.TextBox515.Size = New System.Drawing.Size(24, 13)
        Me.TextBox515.TabIndex = 81
        Me.TextBox515.Visible = False
        Me.TextBox514.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox514.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox514.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox514.Location = New System.Drawing.Point(815, 250)
        Me.TextBox514.Name = "TextBox514"
        Me.TextBox514.Size = New System.Drawing.Size(24, 13)
        Me.TextBox514.TabIndex = 80
        Me.TextBox514.Visible = False
        Me.TextBox126.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox126.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox126.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox126.Location = New System.Drawing.Point(669, 736)
        Me.TextBox126.Name = "TextBox126"
        Me.TextBox126.Size = New System.Drawing.Size(313, 13)
        Me.TextBox126.TabIndex = 79
        Me.TextBox126.Visible = False
        Me.TextBox127.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox127.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox127.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox127.Location = New System.Drawing.Point(156, 736)
        Me.TextBox127.Name = "TextBox127"
        Me.TextBox127.Size = New System.Drawing.Size(323, 13)
        Me.TextBox127.TabIndex = 78
        Me.TextBox127.Visible = False
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.LightSteelBlue
        Me.Label1.Location = New System.Drawing.Point(868, 707)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(40, 13)
        Me.Label1.TabIndex = 77
        Me.Label1.Text = "Label1"
        Me.Label1.Visible = False
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.LightSteelBlue
        Me.Label2.Location = New System.Drawing.Point(868, 692)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(40, 13)
        Me.Label2.TabIndex = 76
        Me.Label2.Text = "Label2"
        Me.Label2.Visible = False
        Me.TextBox128.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox128.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox128.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox128.Location = New System.Drawing.Point(236, 80)
        Me.TextBox128.Name = "TextBox128"
        Me.TextBox128.Size = New System.Drawing.Size(74, 13)
        Me.TextBox128.TabIndex = 66
        Me.TextBox129.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox129.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox129.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox129.Location = New System.Drawing.Point(1085, 764)
        Me.TextBox129.Name = "TextBox129"
        Me.TextBox129.Size = New System.Drawing.Size(21, 13)
        Me.TextBox129.TabIndex = 29
        Me.TextBox129.Visible = False
        Me.TextBox517.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox517.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox517.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox517.Location = New System.Drawing.Point(927, 250)
        Me.TextBox517.Name = "TextBox517"
        Me.TextBox517.Size = New System.Drawing.Size(160, 13)
        Me.TextBox517.TabIndex = 26
        Me.TextBox517.Visible = False
        Me.TextBox513.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox513.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox513.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox513.Location = New System.Drawing.Point(758, 250)
        Me.TextBox513.Name = "TextBox513"
        Me.TextBox513.Size = New System.Drawing.Size(24, 13)
        Me.TextBox513.TabIndex = 21
        Me.TextBox513.Visible = False
        Me.TextBox512.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox512.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox512.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox512.Location = New System.Drawing.Point(693, 250)
        Me.TextBox512.Name = "TextBox512"
        Me.TextBox512.Size = New System.Drawing.Size(20, 13)
        Me.TextBox512.TabIndex = 18
        Me.TextBox512.Visible = False
        Me.TextBox511.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox511.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox511.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox511.Location = New System.Drawing.Point(643, 250)
        Me.TextBox511.Name = "TextBox511"
        Me.TextBox511.Size = New System.Drawing.Size(30, 13)
        Me.TextBox511.TabIndex = 17
        Me.TextBox511.Visible = False
        Me.TextBox510.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox510.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox510.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox510.Location = New System.Drawing.Point(597, 250)
        Me.TextBox510.Name = "TextBox510"
        Me.TextBox510.Size = New System.Drawing.Size(40, 13)
        Me.TextBox510.TabIndex = 16
        Me.TextBox510.Visible = False
        Me.TextBox509.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox509.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox509.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox509.Location = New System.Drawing.Point(550, 250)
        Me.TextBox509.Name = "TextBox509"
        Me.TextBox509.Size = New System.Drawing.Size(40, 13)
        Me.TextBox509.TabIndex = 15
        Me.TextBox509.Visible = False
        Me.TextBox508.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox508.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox508.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox508.Location = New System.Drawing.Point(504, 250)
        Me.TextBox508.Name = "TextBox508"
        Me.TextBox508.Size = New System.Drawing.Size(20, 13)
        Me.TextBox508.TabIndex = 14
        Me.TextBox508.Visible = False
        Me.TextBox507.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox507.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox507.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox507.Location = New System.Drawing.Point(467, 250)
        Me.TextBox507.Name = "TextBox507"
        Me.TextBox507.Size = New System.Drawing.Size(20, 13)
        Me.TextBox507.TabIndex = 13
        Me.TextBox507.Visible = False
        Me.TextBox506.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox506.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox506.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox506.Location = New System.Drawing.Point(418, 250)
        Me.TextBox506.Name = "TextBox506"
        Me.TextBox506.Size = New System.Drawing.Size(20, 13)
        Me.TextBox506.TabIndex = 12
        Me.TextBox506.Visible = False
        Me.TextBox505.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox505.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox505.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox505.Location = New System.Drawing.Point(379, 250)
        Me.TextBox505.Name = "TextBox505"
        Me.TextBox505.Size = New System.Drawing.Size(10, 13)
        Me.TextBox505.TabIndex = 11
        Me.TextBox505.Visible = False
        Me.TextBox504.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox504.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox504.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox504.Location = New System.Drawing.Point(344, 250)
        Me.TextBox504.Name = "TextBox504"
        Me.TextBox504.Size = New System.Drawing.Size(20, 13)
        Me.TextBox504.TabIndex = 10
        Me.TextBox504.Visible = False
        Me.TextBox503.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox503.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox503.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox503.Location = New System.Drawing.Point(309, 250)
        Me.TextBox503.Name = "TextBox503"
        Me.TextBox503.Size = New System.Drawing.Size(20, 13)
        Me.TextBox503.TabIndex = 9
        Me.TextBox503.Visible = False
        Me.TextBox501.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox501.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox501.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox501.Location = New System.Drawing.Point(45, 250)
        Me.TextBox501.Name = "TextBox501"
        Me.TextBox501.Size = New System.Drawing.Size(35, 13)
        Me.TextBox501.TabIndex = 8
        Me.TextBox501.Visible = False
        Me.TextBox502.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox502.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox502.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox502.Location = New System.Drawing.Point(105, 250)
        Me.TextBox502.Name = "TextBox502"
        Me.TextBox502.Size = New System.Drawing.Size(197, 13)
        Me.TextBox502.TabIndex = 7
        Me.TextBox502.Visible = False
        Me.Panel_8.BackColor = System.Drawing.Color.White
        Me.Panel_8.BackgroundImage = CType(resources.GetObject("Panel_8.BackgroundImage"), System.Drawing.Image)
        Me.Panel_8.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel_8.Controls.Add(Me.TextBox100)
        Me.Panel_8.Controls.Add(Me.TextBox213)
        Me.Panel_8.Controls.Add(Me.TextBox212)
        Me.Panel_8.Controls.Add(Me.TextBox180)
        Me.Panel_8.Controls.Add(Me.CheckBox91)
        Me.Panel_8.Controls.Add(Me.CheckBox92)
        Me.Panel_8.Controls.Add(Me.CheckBox93)
        Me.Panel_8.Controls.Add(Me.CheckBox94)
        Me.Panel_8.Controls.Add(Me.CheckBox95)
        Me.Panel_8.Controls.Add(Me.CheckBox96)
        Me.Panel_8.Controls.Add(Me.CheckBox97)
        Me.Panel_8.Controls.Add(Me.CheckBox98)
        Me.Panel_8.Location = New System.Drawing.Point(426, 586)
        Me.Panel_8.Name = "Panel_8"
        Me.Panel_8.Size = New System.Drawing.Size(791, 1119)
        Me.Panel_8.TabIndex = 12
        Me.Panel_8.Visible = False
        Me.TextBox100.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox100.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox100.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox100.Location = New System.Drawing.Point(197, 291)
        Me.TextBox100.Name = "TextBox100"
        Me.TextBox100.Size = New System.Drawing.Size(561, 13)
        Me.TextBox100.TabIndex = 12
        Me.TextBox213.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox213.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox213.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox213.Location = New System.Drawing.Point(611, 734)
        Me.TextBox213.Name = "TextBox213"
        Me.TextBox213.Size = New System.Drawing.Size(103, 13)
        Me.TextBox213.TabIndex = 11
        Me.TextBox212.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox212.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox212.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox212.Location = New System.Drawing.Point(190, 263)
        Me.TextBox212.Name = "TextBox212"
        Me.TextBox212.Size = New System.Drawing.Size(568, 13)
        Me.TextBox212.TabIndex = 2
        Me.TextBox180.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox180.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox180.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox180.Location = New System.Drawing.Point(167, 237)
        Me.TextBox180.Name = "TextBox180"
        Me.TextBox180.Size = New System.Drawing.Size(568, 13)
        Me.TextBox180.TabIndex = 1
        Me.CheckBox91.AutoSize = True
        Me.CheckBox91.Checked = True
        Me.CheckBox91.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox91.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckBox91.Location = New System.Drawing.Point(79, 556)
        Me.CheckBox91.Name = "CheckBox91"
        Me.CheckBox91.Size = New System.Drawing.Size(12, 11)
        Me.CheckBox91.TabIndex = 10
        Me.CheckBox91.UseVisualStyleBackColor = True
        Me.CheckBox92.AutoSize = True
        Me.CheckBox92.Checked = True
        Me.CheckBox92.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox92.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckBox92.Location = New System.Drawing.Point(79, 526)
        Me.CheckBox92.Name = "CheckBox92"
        Me.CheckBox92.Size = New System.Drawing.Size(12, 11)
        Me.CheckBox92.TabIndex = 9
        Me.CheckBox92.UseVisualStyleBackColor = True
        Me.CheckBox93.AutoSize = True
        Me.CheckBox93.Checked = True
        Me.CheckBox93.CheckState = System.Windows.Forms.CheckState.Checked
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
        Me.Panel_999.Controls.Add(Me.Label14)
        Me.Panel_999.Controls.Add(Me.Label6)
        Me.Panel_999.Controls.Add(Me.TextBox415)
        Me.Panel_999.Controls.Add(Me.TextBox414)
        Me.Panel_999.Controls.Add(Me.TextBox413)
        Me.Panel_999.Controls.Add(Me.TextBox1251)
        Me.Panel_999.Controls.Add(Me.TextBox1231)
        Me.Panel_999.Controls.Add(Me.Label44)
        Me.Panel_999.Controls.Add(Me.Label52)
        Me.Panel_999.Controls.Add(Me.Label23)
        Me.Panel_999.Controls.Add(Me.Label24)
        Me.Panel_999.Controls.Add(Me.TextBox192)
        Me.Panel_999.Controls.Add(Me.Label29)
        Me.Panel_999.Controls.Add(Me.Label35)
        Me.Panel_999.Controls.Add(Me.Label36)
        Me.Panel_999.Controls.Add(Me.Label37)
        Me.Panel_999.Controls.Add(Me.TextBox154)
        Me.Panel_999.Controls.Add(Me.TextBox416)
        Me.Panel_999.Controls.Add(Me.TextBox412)
        Me.Panel_999.Controls.Add(Me.TextBox411)
        Me.Panel_999.Controls.Add(Me.TextBox410)
        Me.Panel_999.Controls.Add(Me.TextBox409)
        Me.Panel_999.Controls.Add(Me.TextBox408)
        Me.Panel_999.Controls.Add(Me.TextBox407)
        Me.Panel_999.Controls.Add(Me.TextBox406)
        Me.Panel_999.Controls.Add(Me.TextBox405)
        Me.Panel_999.Controls.Add(Me.TextBox404)
        Me.Panel_999.Controls.Add(Me.TextBox403)
        Me.Panel_999.Controls.Add(Me.TextBox402)
        Me.Panel_999.Controls.Add(Me.TextBox400)
        Me.Panel_999.Controls.Add(Me.TextBox401)
        Me.Panel_999.Location = New System.Drawing.Point(344, 334)
        Me.Panel_999.Name = "Panel_999"
        Me.Panel_999.Size = New System.Drawing.Size(1122, 790)
        Me.Panel_999.TabIndex = 6
        Me.Panel_999.Visible = False
        Me.Label14.AutoSize = True
        Me.Label14.BackColor = System.Drawing.Color.LightSteelBlue
        Me.Label14.Location = New System.Drawing.Point(986, 102)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(46, 13)
        Me.Label14.TabIndex = 84
        Me.Label14.Text = "Label14"
        Me.Label14.Visible = False
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.LightSteelBlue
        Me.Label6.Location = New System.Drawing.Point(609, 236)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(40, 13)
        Me.Label6.TabIndex = 83
        Me.Label6.Text = "Label6"
        Me.Label6.Visible = False
        Me.TextBox415.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox415.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox415.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox415.Location = New System.Drawing.Point(899, 327)
        Me.TextBox415.Name = "TextBox415"
        Me.TextBox415.Size = New System.Drawing.Size(19, 13)
        Me.TextBox415.TabIndex = 82
        Me.TextBox415.Visible = False
        Me.TextBox414.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox414.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox414.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox414.Location = New System.Drawing.Point(866, 327)
        Me.TextBox414.Name = "TextBox414"
        Me.TextBox414.Size = New System.Drawing.Size(19, 13)
        Me.TextBox414.TabIndex = 81
        Me.TextBox414.Visible = False
        Me.TextBox413.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox413.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox413.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox413.Location = New System.Drawing.Point(814, 327)
        Me.TextBox413.Name = "TextBox413"
        Me.TextBox413.Size = New System.Drawing.Size(19, 13)
        Me.TextBox413.TabIndex = 80
        Me.TextBox413.Visible = False
        Me.TextBox1251.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox1251.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox1251.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox1251.Location = New System.Drawing.Point(669, 735)
        Me.TextBox1251.Name = "TextBox1251"
        Me.TextBox1251.Size = New System.Drawing.Size(313, 13)
        Me.TextBox1251.TabIndex = 79
        Me.TextBox1251.Visible = False
        Me.TextBox1231.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox1231.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox1231.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox1231.Location = New System.Drawing.Point(156, 735)
        Me.TextBox1231.Name = "TextBox1231"
        Me.TextBox1231.Size = New System.Drawing.Size(323, 13)
        Me.TextBox1231.TabIndex = 78
        Me.TextBox1231.Visible = False
        Me.Label44.AutoSize = True
        Me.Label44.BackColor = System.Drawing.Color.LightSteelBlue
        Me.Label44.Location = New System.Drawing.Point(868, 707)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(46, 13)
        Me.Label44.TabIndex = 77
        Me.Label44.Text = "Label44"
        Me.Label44.Visible = False
        Me.Label52.AutoSize = True
        Me.Label52.BackColor = System.Drawing.Color.LightSteelBlue
        Me.Label52.Location = New System.Drawing.Point(868, 692)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(46, 13)
        Me.Label52.TabIndex = 76
        Me.Label52.Text = "Label52"
        Me.Label52.Visible = False
        Me.Label23.AutoSize = True
        Me.Label23.BackColor = System.Drawing.Color.LightSteelBlue
        Me.Label23.Location = New System.Drawing.Point(756, 150)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(46, 13)
        Me.Label23.TabIndex = 69
        Me.Label23.Text = "Label23"
        Me.Label23.Visible = False
        Me.Label24.AutoSize = True
        Me.Label24.BackColor = System.Drawing.Color.LightSteelBlue
        Me.Label24.Location = New System.Drawing.Point(160, 153)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(46, 13)
        Me.Label24.TabIndex = 68
        Me.Label24.Text = "Label24"
        Me.Label24.Visible = False
        Me.TextBox192.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox192.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox192.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox192.Location = New System.Drawing.Point(236, 73)
        Me.TextBox192.Name = "TextBox192"
        Me.TextBox192.Size = New System.Drawing.Size(74, 13)
        Me.TextBox192.TabIndex = 66
        Me.Label29.AutoSize = True
        Me.Label29.BackColor = System.Drawing.Color.LightSteelBlue
        Me.Label29.Location = New System.Drawing.Point(970, 123)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(46, 13)
        Me.Label29.TabIndex = 61
        Me.Label29.Text = "Label29"
        Me.Label29.Visible = False
        Me.Label35.AutoSize = True
        Me.Label35.BackColor = System.Drawing.Color.LightSteelBlue
        Me.Label35.Location = New System.Drawing.Point(948, 71)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(46, 13)
        Me.Label35.TabIndex = 55
        Me.Label35.Text = "Label35"
        Me.Label35.Visible = False
        Me.Label36.AutoSize = True
        Me.Label36.BackColor = System.Drawing.Color.LightSteelBlue
        Me.Label36.Location = New System.Drawing.Point(535, 71)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(46, 13)
        Me.Label36.TabIndex = 54
        Me.Label36.Text = "Label36"
        Me.Label36.Visible = False
        Me.Label37.AutoSize = True
        Me.Label37.BackColor = System.Drawing.Color.LightSteelBlue
        Me.Label37.Location = New System.Drawing.Point(50, 118)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(46, 13)
        Me.Label37.TabIndex = 53
        Me.Label37.Text = "Label37"
        Me.Label37.Visible = False
        Me.TextBox154.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox154.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox154.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox154.Location = New System.Drawing.Point(1085, 764)
        Me.TextBox154.Name = "TextBox154"
        Me.TextBox154.Size = New System.Drawing.Size(21, 13)
        Me.TextBox154.TabIndex = 29
        Me.TextBox154.Visible = False
        Me.TextBox416.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox416.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox416.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox416.Location = New System.Drawing.Point(927, 327)
        Me.TextBox416.Name = "TextBox416"
        Me.TextBox416.Size = New System.Drawing.Size(160, 13)
        Me.TextBox416.TabIndex = 26
        Me.TextBox416.Visible = False
        Me.TextBox412.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox412.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox412.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox412.Location = New System.Drawing.Point(765, 327)
        Me.TextBox412.Name = "TextBox412"
        Me.TextBox412.Size = New System.Drawing.Size(19, 13)
        Me.TextBox412.TabIndex = 21
        Me.TextBox412.Visible = False
        Me.TextBox411.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox411.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox411.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox411.Location = New System.Drawing.Point(693, 327)
        Me.TextBox411.Name = "TextBox411"
        Me.TextBox411.Size = New System.Drawing.Size(20, 13)
        Me.TextBox411.TabIndex = 18
        Me.TextBox411.Visible = False
        Me.TextBox410.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox410.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox410.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox410.Location = New System.Drawing.Point(643, 327)
        Me.TextBox410.Name = "TextBox410"
        Me.TextBox410.Size = New System.Drawing.Size(30, 13)
        Me.TextBox410.TabIndex = 17
        Me.TextBox410.Visible = False
        Me.TextBox409.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox409.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox409.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox409.Location = New System.Drawing.Point(597, 327)
        Me.TextBox409.Name = "TextBox409"
        Me.TextBox409.Size = New System.Drawing.Size(34, 13)
        Me.TextBox409.TabIndex = 16
        Me.TextBox409.Visible = False
        Me.TextBox408.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox408.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox408.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox408.Location = New System.Drawing.Point(550, 327)
        Me.TextBox408.Name = "TextBox408"
        Me.TextBox408.Size = New System.Drawing.Size(40, 13)
        Me.TextBox408.TabIndex = 15
        Me.TextBox408.Visible = False
        Me.TextBox407.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox407.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox407.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox407.Location = New System.Drawing.Point(504, 327)
        Me.TextBox407.Name = "TextBox407"
        Me.TextBox407.Size = New System.Drawing.Size(20, 13)
        Me.TextBox407.TabIndex = 14
        Me.TextBox407.Visible = False
        Me.TextBox406.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox406.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox406.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox406.Location = New System.Drawing.Point(467, 327)
        Me.TextBox406.Name = "TextBox406"
        Me.TextBox406.Size = New System.Drawing.Size(20, 13)
        Me.TextBox406.TabIndex = 13
        Me.TextBox406.Visible = False
        Me.TextBox405.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox405.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox405.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox405.Location = New System.Drawing.Point(418, 327)
        Me.TextBox405.Name = "TextBox405"
        Me.TextBox405.Size = New System.Drawing.Size(20, 13)
        Me.TextBox405.TabIndex = 12
        Me.TextBox405.Visible = False
        Me.TextBox404.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox404.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox404.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox404.Location = New System.Drawing.Point(379, 327)
        Me.TextBox404.Name = "TextBox404"
        Me.TextBox404.Size = New System.Drawing.Size(10, 13)
        Me.TextBox404.TabIndex = 11
        Me.TextBox404.Visible = False
        Me.TextBox403.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox403.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox403.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox403.Location = New System.Drawing.Point(344, 327)
        Me.TextBox403.Name = "TextBox403"
        Me.TextBox403.Size = New System.Drawing.Size(20, 13)
        Me.TextBox403.TabIndex = 10
        Me.TextBox403.Visible = False
        Me.TextBox402.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox402.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox402.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox402.Location = New System.Drawing.Point(309, 327)
        Me.TextBox402.Name = "TextBox402"
        Me.TextBox402.Size = New System.Drawing.Size(20, 13)
        Me.TextBox402.TabIndex = 9
        Me.TextBox402.Visible = False
        Me.TextBox400.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox400.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox400.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox400.Location = New System.Drawing.Point(45, 327)
        Me.TextBox400.Name = "TextBox400"
        Me.TextBox400.Size = New System.Drawing.Size(35, 13)
        Me.TextBox400.TabIndex = 8
        Me.TextBox400.Visible = False
        Me.TextBox401.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox401.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox401.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox401.Location = New System.Drawing.Point(105, 327)
        Me.TextBox401.Name = "TextBox401"
        Me.TextBox401.Size = New System.Drawing.Size(165, 13)
        Me.TextBox401.TabIndex = 7
        Me.TextBox401.Visible = False
        Me.Panel11_eicr.BackColor = System.Drawing.Color.White
        Me.Panel11_eicr.BackgroundImage = CType(resources.GetObject("Panel11_eicr.BackgroundImage"), System.Drawing.Image)
        Me.Panel11_eicr.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel11_eicr.Controls.Add(Me.Label_10021)
    End Sub
End Class
