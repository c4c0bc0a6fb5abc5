Partial Class VELROTEC_FORMS
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart6()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(VELROTEC_FORMS))
        Me.TextBox130.Size = New System.Drawing.Size(39, 13)
        Me.TextBox130.TabIndex = 28
        Me.TextBox130.Visible = False
        Me.TextBox129.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox129.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox129.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox129.Location = New System.Drawing.Point(1001, 319)
        Me.TextBox129.Name = "TextBox129"
        Me.TextBox129.Size = New System.Drawing.Size(39, 13)
        Me.TextBox129.TabIndex = 27
        Me.TextBox129.Visible = False
        Me.TextBox128.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox128.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox128.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox128.Location = New System.Drawing.Point(955, 319)
        Me.TextBox128.Name = "TextBox128"
        Me.TextBox128.Size = New System.Drawing.Size(42, 13)
        Me.TextBox128.TabIndex = 26
        Me.TextBox128.Visible = False
        Me.TextBox127.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox127.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox127.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox127.Location = New System.Drawing.Point(922, 319)
        Me.TextBox127.Name = "TextBox127"
        Me.TextBox127.Size = New System.Drawing.Size(27, 13)
        Me.TextBox127.TabIndex = 25
        Me.TextBox127.Visible = False
        Me.TextBox126.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox126.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox126.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox126.Location = New System.Drawing.Point(873, 319)
        Me.TextBox126.Name = "TextBox126"
        Me.TextBox126.Size = New System.Drawing.Size(20, 13)
        Me.TextBox126.TabIndex = 24
        Me.TextBox126.Visible = False
        Me.TextBox125.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox125.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox125.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox125.Location = New System.Drawing.Point(834, 319)
        Me.TextBox125.Name = "TextBox125"
        Me.TextBox125.Size = New System.Drawing.Size(29, 13)
        Me.TextBox125.TabIndex = 23
        Me.TextBox125.Visible = False
        Me.TextBox124.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox124.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox124.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox124.Location = New System.Drawing.Point(802, 319)
        Me.TextBox124.Name = "TextBox124"
        Me.TextBox124.Size = New System.Drawing.Size(29, 13)
        Me.TextBox124.TabIndex = 22
        Me.TextBox124.Visible = False
        Me.TextBox123.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox123.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox123.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox123.Location = New System.Drawing.Point(771, 319)
        Me.TextBox123.Name = "TextBox123"
        Me.TextBox123.Size = New System.Drawing.Size(27, 13)
        Me.TextBox123.TabIndex = 21
        Me.TextBox123.Visible = False
        Me.TextBox122.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox122.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox122.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox122.Location = New System.Drawing.Point(743, 319)
        Me.TextBox122.Name = "TextBox122"
        Me.TextBox122.Size = New System.Drawing.Size(23, 13)
        Me.TextBox122.TabIndex = 20
        Me.TextBox122.Visible = False
        Me.TextBox121.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox121.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox121.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox121.Location = New System.Drawing.Point(715, 319)
        Me.TextBox121.Name = "TextBox121"
        Me.TextBox121.Size = New System.Drawing.Size(23, 13)
        Me.TextBox121.TabIndex = 19
        Me.TextBox121.Visible = False
        Me.TextBox120.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox120.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox120.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox120.Location = New System.Drawing.Point(683, 319)
        Me.TextBox120.Name = "TextBox120"
        Me.TextBox120.Size = New System.Drawing.Size(20, 13)
        Me.TextBox120.TabIndex = 18
        Me.TextBox120.Visible = False
        Me.TextBox119.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox119.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox119.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox119.Location = New System.Drawing.Point(642, 319)
        Me.TextBox119.Name = "TextBox119"
        Me.TextBox119.Size = New System.Drawing.Size(30, 13)
        Me.TextBox119.TabIndex = 17
        Me.TextBox119.Visible = False
        Me.TextBox118.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox118.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox118.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox118.Location = New System.Drawing.Point(597, 319)
        Me.TextBox118.Name = "TextBox118"
        Me.TextBox118.Size = New System.Drawing.Size(34, 13)
        Me.TextBox118.TabIndex = 16
        Me.TextBox118.Visible = False
        Me.TextBox117.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox117.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox117.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox117.Location = New System.Drawing.Point(492, 319)
        Me.TextBox117.Name = "TextBox117"
        Me.TextBox117.Size = New System.Drawing.Size(40, 13)
        Me.TextBox117.TabIndex = 15
        Me.TextBox117.Visible = False
        Me.TextBox116.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox116.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox116.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox116.Location = New System.Drawing.Point(450, 319)
        Me.TextBox116.Name = "TextBox116"
        Me.TextBox116.Size = New System.Drawing.Size(20, 13)
        Me.TextBox116.TabIndex = 14
        Me.TextBox116.Visible = False
        Me.TextBox115.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox115.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox115.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox115.Location = New System.Drawing.Point(395, 319)
        Me.TextBox115.Name = "TextBox115"
        Me.TextBox115.Size = New System.Drawing.Size(20, 13)
        Me.TextBox115.TabIndex = 13
        Me.TextBox115.Visible = False
        Me.TextBox114.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox114.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox114.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox114.Location = New System.Drawing.Point(361, 319)
        Me.TextBox114.Name = "TextBox114"
        Me.TextBox114.Size = New System.Drawing.Size(20, 13)
        Me.TextBox114.TabIndex = 12
        Me.TextBox114.Visible = False
        Me.TextBox113.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox113.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox113.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox113.Location = New System.Drawing.Point(333, 319)
        Me.TextBox113.Name = "TextBox113"
        Me.TextBox113.Size = New System.Drawing.Size(10, 13)
        Me.TextBox113.TabIndex = 11
        Me.TextBox113.Visible = False
        Me.TextBox112.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox112.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox112.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox112.Location = New System.Drawing.Point(294, 319)
        Me.TextBox112.Name = "TextBox112"
        Me.TextBox112.Size = New System.Drawing.Size(10, 13)
        Me.TextBox112.TabIndex = 10
        Me.TextBox112.Visible = False
        Me.TextBox111.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox111.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox111.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox111.Location = New System.Drawing.Point(254, 319)
        Me.TextBox111.Name = "TextBox111"
        Me.TextBox111.Size = New System.Drawing.Size(20, 13)
        Me.TextBox111.TabIndex = 9
        Me.TextBox111.Visible = False
        Me.TextBox110.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox110.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox110.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox110.Location = New System.Drawing.Point(75, 319)
        Me.TextBox110.Name = "TextBox110"
        Me.TextBox110.Size = New System.Drawing.Size(165, 13)
        Me.TextBox110.TabIndex = 8
        Me.TextBox110.Visible = False
        Me.TextBox109.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox109.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox109.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox109.Location = New System.Drawing.Point(35, 319)
        Me.TextBox109.Name = "TextBox109"
        Me.TextBox109.Size = New System.Drawing.Size(36, 13)
        Me.TextBox109.TabIndex = 7
        Me.TextBox109.Visible = False
        Me.Panel_999999.BackColor = System.Drawing.Color.White
        Me.Panel_999999.BackgroundImage = CType(resources.GetObject("Panel_999999.BackgroundImage"), System.Drawing.Image)
        Me.Panel_999999.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel_999999.Controls.Add(Me.TextBox224)
        Me.Panel_999999.Controls.Add(Me.TextBox223)
        Me.Panel_999999.Controls.Add(Me.TextBox222)
        Me.Panel_999999.Controls.Add(Me.TextBox221)
        Me.Panel_999999.Controls.Add(Me.TextBox220)
        Me.Panel_999999.Controls.Add(Me.TextBox216)
        Me.Panel_999999.Controls.Add(Me.TextBox214)
        Me.Panel_999999.Controls.Add(Me.TextBox178)
        Me.Panel_999999.Controls.Add(Me.TextBox177)
        Me.Panel_999999.Controls.Add(Me.TextBox175)
        Me.Panel_999999.Controls.Add(Me.TextBox176)
        Me.Panel_999999.Controls.Add(Me.TextBox174)
        Me.Panel_999999.Controls.Add(Me.TextBox173)
        Me.Panel_999999.Controls.Add(Me.CheckBox57)
        Me.Panel_999999.Controls.Add(Me.Label57)
        Me.Panel_999999.Controls.Add(Me.TextBox171)
        Me.Panel_999999.Controls.Add(Me.TextBox170)
        Me.Panel_999999.Controls.Add(Me.TextBox168)
        Me.Panel_999999.Controls.Add(Me.Label56)
        Me.Panel_999999.Controls.Add(Me.Label55)
        Me.Panel_999999.Controls.Add(Me.CheckBox50)
        Me.Panel_999999.Controls.Add(Me.CheckBox49)
        Me.Panel_999999.Controls.Add(Me.Label51)
        Me.Panel_999999.Controls.Add(Me.Label50)
        Me.Panel_999999.Controls.Add(Me.Label49)
        Me.Panel_999999.Controls.Add(Me.Label48)
        Me.Panel_999999.Controls.Add(Me.Label47)
        Me.Panel_999999.Controls.Add(Me.Label46)
        Me.Panel_999999.Controls.Add(Me.Label45)
        Me.Panel_999999.Controls.Add(Me.Label40)
        Me.Panel_999999.Controls.Add(Me.Label1)
        Me.Panel_999999.Controls.Add(Me.TextBox165)
        Me.Panel_999999.Controls.Add(Me.TextBox166)
        Me.Panel_999999.Controls.Add(Me.TextBox167)
        Me.Panel_999999.Controls.Add(Me.TextBox164)
        Me.Panel_999999.Controls.Add(Me.TextBox163)
        Me.Panel_999999.Controls.Add(Me.TextBox162)
        Me.Panel_999999.Controls.Add(Me.TextBox161)
        Me.Panel_999999.Controls.Add(Me.TextBox160)
        Me.Panel_999999.Controls.Add(Me.TextBox159)
        Me.Panel_999999.Controls.Add(Me.TextBox158)
        Me.Panel_999999.Controls.Add(Me.TextBox157)
        Me.Panel_999999.Controls.Add(Me.TextBox155)
        Me.Panel_999999.Location = New System.Drawing.Point(10, 24)
        Me.Panel_999999.Name = "Panel_999999"
        Me.Panel_999999.Size = New System.Drawing.Size(1122, 796)
        Me.Panel_999999.TabIndex = 10
        Me.Panel_999999.Tag = "0"
        Me.Panel_999999.Visible = False
        Me.TextBox224.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox224.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox224.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox224.Location = New System.Drawing.Point(904, 456)
        Me.TextBox224.Name = "TextBox224"
        Me.TextBox224.Size = New System.Drawing.Size(66, 13)
        Me.TextBox224.TabIndex = 27
        Me.TextBox224.TabStop = False
        Me.TextBox224.Visible = False
        Me.TextBox223.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox223.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox223.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox223.Location = New System.Drawing.Point(595, 456)
        Me.TextBox223.Name = "TextBox223"
        Me.TextBox223.Size = New System.Drawing.Size(35, 13)
        Me.TextBox223.TabIndex = 19
        Me.TextBox223.TabStop = False
        Me.TextBox223.Visible = False
        Me.TextBox222.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox222.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox222.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox222.Location = New System.Drawing.Point(544, 457)
        Me.TextBox222.Name = "TextBox222"
        Me.TextBox222.Size = New System.Drawing.Size(47, 13)
        Me.TextBox222.TabIndex = 18
        Me.TextBox222.TabStop = False
        Me.TextBox222.Visible = False
        Me.TextBox221.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox221.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox221.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox221.Location = New System.Drawing.Point(833, 239)
        Me.TextBox221.Name = "TextBox221"
        Me.TextBox221.Size = New System.Drawing.Size(50, 13)
        Me.TextBox221.TabIndex = 16
        Me.TextBox221.Visible = False
        Me.TextBox220.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox220.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox220.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox220.Location = New System.Drawing.Point(857, 217)
        Me.TextBox220.Name = "TextBox220"
        Me.TextBox220.Size = New System.Drawing.Size(46, 13)
        Me.TextBox220.TabIndex = 15
        Me.TextBox220.Visible = False
        Me.TextBox216.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox216.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox216.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox216.Location = New System.Drawing.Point(857, 202)
        Me.TextBox216.Name = "TextBox216"
        Me.TextBox216.Size = New System.Drawing.Size(46, 13)
        Me.TextBox216.TabIndex = 14
        Me.TextBox216.Visible = False
        Me.TextBox214.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox214.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox214.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox214.Location = New System.Drawing.Point(724, 187)
        Me.TextBox214.Name = "TextBox214"
        Me.TextBox214.Size = New System.Drawing.Size(50, 13)
        Me.TextBox214.TabIndex = 13
        Me.TextBox214.Visible = False
        Me.TextBox178.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox178.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox178.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox178.Location = New System.Drawing.Point(721, 325)
        Me.TextBox178.Name = "TextBox178"
        Me.TextBox178.Size = New System.Drawing.Size(50, 13)
        Me.TextBox178.TabIndex = 17
        Me.TextBox178.Visible = False
        Me.TextBox177.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox177.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox177.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox177.Location = New System.Drawing.Point(976, 456)
        Me.TextBox177.Name = "TextBox177"
        Me.TextBox177.Size = New System.Drawing.Size(84, 13)
        Me.TextBox177.TabIndex = 66
        Me.TextBox177.TabStop = False
        Me.TextBox177.Visible = False
        Me.TextBox175.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox175.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox175.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox175.Location = New System.Drawing.Point(830, 457)
        Me.TextBox175.Name = "TextBox175"
        Me.TextBox175.Size = New System.Drawing.Size(37, 13)
        Me.TextBox175.TabIndex = 25
        Me.TextBox175.TabStop = False
        Me.TextBox175.Visible = False
        Me.TextBox176.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox176.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox176.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox176.Location = New System.Drawing.Point(792, 457)
        Me.TextBox176.Name = "TextBox176"
        Me.TextBox176.Size = New System.Drawing.Size(37, 13)
        Me.TextBox176.TabIndex = 24
        Me.TextBox176.TabStop = False
        Me.TextBox176.Visible = False
        Me.TextBox174.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox174.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox174.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox174.Location = New System.Drawing.Point(753, 457)
        Me.TextBox174.Name = "TextBox174"
        Me.TextBox174.Size = New System.Drawing.Size(37, 13)
        Me.TextBox174.TabIndex = 2
        Me.TextBox174.TabStop = False
        Me.TextBox174.Visible = False
        Me.TextBox173.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox173.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox173.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox173.Location = New System.Drawing.Point(714, 457)
        Me.TextBox173.Name = "TextBox173"
        Me.TextBox173.Size = New System.Drawing.Size(37, 13)
        Me.TextBox173.TabIndex = 22
        Me.TextBox173.TabStop = False
        Me.TextBox173.Visible = False
        Me.CheckBox57.AutoSize = True
        Me.CheckBox57.Checked = True
        Me.CheckBox57.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox57.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckBox57.Location = New System.Drawing.Point(878, 457)
        Me.CheckBox57.Name = "CheckBox57"
        Me.CheckBox57.Size = New System.Drawing.Size(12, 11)
        Me.CheckBox57.TabIndex = 26
        Me.CheckBox57.TabStop = False
        Me.CheckBox57.UseVisualStyleBackColor = True
        Me.CheckBox57.Visible = False
        Me.Label57.Location = New System.Drawing.Point(1023, 737)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(45, 13)
        Me.Label57.TabIndex = 60
        Me.Label57.Text = "Label57"
        Me.Label57.Visible = False
        Me.TextBox171.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox171.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox171.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox171.Location = New System.Drawing.Point(533, 739)
        Me.TextBox171.Name = "TextBox171"
        Me.TextBox171.Size = New System.Drawing.Size(169, 13)
        Me.TextBox171.TabIndex = 20
        Me.TextBox170.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox170.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox170.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox170.Location = New System.Drawing.Point(117, 705)
        Me.TextBox170.Name = "TextBox170"
        Me.TextBox170.Size = New System.Drawing.Size(585, 13)
        Me.TextBox170.TabIndex = 19
        Me.TextBox168.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox168.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox168.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox168.Location = New System.Drawing.Point(466, 666)
        Me.TextBox168.Name = "TextBox168"
        Me.TextBox168.Size = New System.Drawing.Size(592, 13)
        Me.TextBox168.TabIndex = 18
        Me.Label56.AutoSize = True
        Me.Label56.Location = New System.Drawing.Point(252, 241)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(45, 13)
        Me.Label56.TabIndex = 56
        Me.Label56.Text = "Label56"
        Me.Label56.Visible = False
        Me.Label55.Location = New System.Drawing.Point(1049, 770)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(45, 13)
        Me.Label55.TabIndex = 55
        Me.Label55.Text = "Label55"
        Me.Label55.Visible = False
        Me.CheckBox50.AutoSize = True
        Me.CheckBox50.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckBox50.Location = New System.Drawing.Point(691, 457)
        Me.CheckBox50.Name = "CheckBox50"
        Me.CheckBox50.Size = New System.Drawing.Size(12, 11)
        Me.CheckBox50.TabIndex = 21
        Me.CheckBox50.TabStop = False
        Me.CheckBox50.UseVisualStyleBackColor = True
        Me.CheckBox50.Visible = False
        Me.CheckBox49.AutoSize = True
        Me.CheckBox49.Checked = True
        Me.CheckBox49.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox49.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckBox49.Location = New System.Drawing.Point(650, 457)
        Me.CheckBox49.Name = "CheckBox49"
        Me.CheckBox49.Size = New System.Drawing.Size(12, 11)
        Me.CheckBox49.TabIndex = 20
        Me.CheckBox49.TabStop = False
        Me.CheckBox49.UseVisualStyleBackColor = True
        Me.CheckBox49.Visible = False
        Me.Label51.Location = New System.Drawing.Point(478, 456)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(31, 13)
        Me.Label51.TabIndex = 49
        Me.Label51.Text = "Label51"
        Me.Label51.Visible = False
        Me.Label50.Location = New System.Drawing.Point(418, 456)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(31, 13)
        Me.Label50.TabIndex = 48
        Me.Label50.Text = "Label50"
        Me.Label50.Visible = False
        Me.Label49.Location = New System.Drawing.Point(356, 456)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(31, 13)
        Me.Label49.TabIndex = 47
        Me.Label49.Text = "Label49"
        Me.Label49.Visible = False
        Me.Label48.Location = New System.Drawing.Point(302, 456)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(31, 13)
        Me.Label48.TabIndex = 46
        Me.Label48.Text = "Label48"
        Me.Label48.Visible = False
        Me.Label47.AutoSize = True
        Me.Label47.Location = New System.Drawing.Point(140, 456)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(45, 13)
        Me.Label47.TabIndex = 45
        Me.Label47.Text = "Label47"
        Me.Label47.Visible = False
        Me.Label46.AutoSize = True
        Me.Label46.Location = New System.Drawing.Point(76, 456)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(45, 13)
        Me.Label46.TabIndex = 44
        Me.Label46.Text = "Label46"
        Me.Label46.Visible = False
        Me.Label45.AutoSize = True
        Me.Label45.Location = New System.Drawing.Point(307, 336)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(45, 13)
        Me.Label45.TabIndex = 43
        Me.Label45.Text = "Label45"
        Me.Label45.Visible = False
        Me.Label40.Location = New System.Drawing.Point(820, 141)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(13, 13)
        Me.Label40.TabIndex = 38
        Me.Label40.Text = "     "
        Me.Label40.Visible = False
        Me.Label1.Location = New System.Drawing.Point(781, 141)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(35, 13)
        Me.Label1.TabIndex = 37
        Me.Label1.Text = "           "
        Me.Label1.Visible = False
        Me.TextBox165.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox165.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox165.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox165.Location = New System.Drawing.Point(619, 186)
        Me.TextBox165.Name = "TextBox165"
        Me.TextBox165.Size = New System.Drawing.Size(46, 13)
        Me.TextBox165.TabIndex = 10
        Me.TextBox166.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox166.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox166.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox166.Location = New System.Drawing.Point(376, 218)
        Me.TextBox166.Name = "TextBox166"
        Me.TextBox166.Size = New System.Drawing.Size(289, 13)
        Me.TextBox166.TabIndex = 12
        Me.TextBox167.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox167.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox167.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox167.Location = New System.Drawing.Point(376, 202)
        Me.TextBox167.Name = "TextBox167"
        Me.TextBox167.Size = New System.Drawing.Size(289, 13)
        Me.TextBox167.TabIndex = 11
        Me.TextBox164.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox164.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox164.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox164.Location = New System.Drawing.Point(602, 140)
        Me.TextBox164.Name = "TextBox164"
        Me.TextBox164.Size = New System.Drawing.Size(63, 13)
        Me.TextBox164.TabIndex = 7
        Me.TextBox163.BackColor = System.Drawing.Color.LightBlue
    End Sub
End Class
