Partial Public Class VELROTEC_FORMS
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart5()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(VELROTEC_FORMS))
        Me.TextBox70.TabIndex = 18
        Me.TextBox70.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TextBox69.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox69.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox69.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox69.Location = New System.Drawing.Point(685, 404)
        Me.TextBox69.Name = "TextBox69"
        Me.TextBox69.Size = New System.Drawing.Size(43, 13)
        Me.TextBox69.TabIndex = 13
        Me.TextBox69.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TextBox67.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox67.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox67.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox67.Location = New System.Drawing.Point(685, 318)
        Me.TextBox67.Name = "TextBox67"
        Me.TextBox67.Size = New System.Drawing.Size(43, 13)
        Me.TextBox67.TabIndex = 9
        Me.TextBox67.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TextBox68.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox68.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox68.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox68.Location = New System.Drawing.Point(685, 256)
        Me.TextBox68.Name = "TextBox68"
        Me.TextBox68.Size = New System.Drawing.Size(43, 13)
        Me.TextBox68.TabIndex = 6
        Me.TextBox68.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TextBox65.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox65.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox65.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox65.Location = New System.Drawing.Point(75, 563)
        Me.TextBox65.Name = "TextBox65"
        Me.TextBox65.Size = New System.Drawing.Size(573, 13)
        Me.TextBox65.TabIndex = 17
        Me.TextBox65.Tag = "110"
        Me.TextBox66.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox66.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox66.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox66.Location = New System.Drawing.Point(75, 540)
        Me.TextBox66.Name = "TextBox66"
        Me.TextBox66.Size = New System.Drawing.Size(573, 13)
        Me.TextBox66.TabIndex = 16
        Me.TextBox66.Tag = "110"
        Me.TextBox64.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox64.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox64.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox64.Location = New System.Drawing.Point(75, 515)
        Me.TextBox64.Name = "TextBox64"
        Me.TextBox64.Size = New System.Drawing.Size(573, 13)
        Me.TextBox64.TabIndex = 15
        Me.TextBox64.Tag = "110"
        Me.TextBox63.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox63.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox63.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox63.Location = New System.Drawing.Point(75, 492)
        Me.TextBox63.Name = "TextBox63"
        Me.TextBox63.Size = New System.Drawing.Size(573, 13)
        Me.TextBox63.TabIndex = 14
        Me.TextBox63.Tag = "110"
        Me.TextBox62.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox62.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox62.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox62.Location = New System.Drawing.Point(75, 404)
        Me.TextBox62.Name = "TextBox62"
        Me.TextBox62.Size = New System.Drawing.Size(573, 13)
        Me.TextBox62.TabIndex = 12
        Me.TextBox62.Tag = "100"
        Me.TextBox60.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox60.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox60.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox60.Location = New System.Drawing.Point(75, 380)
        Me.TextBox60.Name = "TextBox60"
        Me.TextBox60.Size = New System.Drawing.Size(573, 13)
        Me.TextBox60.TabIndex = 11
        Me.TextBox60.Tag = "110"
        Me.TextBox61.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox61.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox61.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox61.Location = New System.Drawing.Point(235, 356)
        Me.TextBox61.Name = "TextBox61"
        Me.TextBox61.Size = New System.Drawing.Size(413, 13)
        Me.TextBox61.TabIndex = 10
        Me.TextBox61.Tag = "100"
        Me.TextBox58.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox58.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox58.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox58.Location = New System.Drawing.Point(75, 318)
        Me.TextBox58.Name = "TextBox58"
        Me.TextBox58.Size = New System.Drawing.Size(573, 13)
        Me.TextBox58.TabIndex = 8
        Me.TextBox59.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox59.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox59.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox59.Location = New System.Drawing.Point(149, 295)
        Me.TextBox59.Name = "TextBox59"
        Me.TextBox59.Size = New System.Drawing.Size(499, 13)
        Me.TextBox59.TabIndex = 7
        Me.TextBox56.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox56.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox56.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox56.Location = New System.Drawing.Point(75, 257)
        Me.TextBox56.Name = "TextBox56"
        Me.TextBox56.Size = New System.Drawing.Size(573, 13)
        Me.TextBox56.TabIndex = 5
        Me.TextBox57.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox57.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox57.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox57.Location = New System.Drawing.Point(170, 233)
        Me.TextBox57.Name = "TextBox57"
        Me.TextBox57.Size = New System.Drawing.Size(478, 13)
        Me.TextBox57.TabIndex = 4
        Me.Panel_4.BackColor = System.Drawing.Color.White
        Me.Panel_4.BackgroundImage = CType(resources.GetObject("Panel_4.BackgroundImage"), System.Drawing.Image)
        Me.Panel_4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel_4.Controls.Add(Me.TextBox54)
        Me.Panel_4.Controls.Add(Me.TextBox55)
        Me.Panel_4.Controls.Add(Me.TextBox53)
        Me.Panel_4.Controls.Add(Me.TextBox52)
        Me.Panel_4.Controls.Add(Me.TextBox51)
        Me.Panel_4.Controls.Add(Me.TextBox50)
        Me.Panel_4.Controls.Add(Me.TextBox49)
        Me.Panel_4.Controls.Add(Me.TextBox48)
        Me.Panel_4.Controls.Add(Me.TextBox47)
        Me.Panel_4.Controls.Add(Me.TextBox46)
        Me.Panel_4.Controls.Add(Me.TextBox45)
        Me.Panel_4.Controls.Add(Me.TextBox44)
        Me.Panel_4.Controls.Add(Me.TextBox43)
        Me.Panel_4.Controls.Add(Me.TextBox42)
        Me.Panel_4.Controls.Add(Me.TextBox41)
        Me.Panel_4.Controls.Add(Me.TextBox40)
        Me.Panel_4.Controls.Add(Me.TextBox39)
        Me.Panel_4.Controls.Add(Me.TextBox38)
        Me.Panel_4.Controls.Add(Me.TextBox37)
        Me.Panel_4.Controls.Add(Me.TextBox36)
        Me.Panel_4.Controls.Add(Me.TextBox35)
        Me.Panel_4.Controls.Add(Me.TextBox34)
        Me.Panel_4.Controls.Add(Me.TextBox33)
        Me.Panel_4.Controls.Add(Me.TextBox32)
        Me.Panel_4.Controls.Add(Me.TextBox31)
        Me.Panel_4.Controls.Add(Me.TextBox30)
        Me.Panel_4.Controls.Add(Me.TextBox29)
        Me.Panel_4.Controls.Add(Me.TextBox28)
        Me.Panel_4.Controls.Add(Me.TextBox27)
        Me.Panel_4.Controls.Add(Me.TextBox26)
        Me.Panel_4.Controls.Add(Me.TextBox25)
        Me.Panel_4.Location = New System.Drawing.Point(12, 0)
        Me.Panel_4.Name = "Panel_4"
        Me.Panel_4.Size = New System.Drawing.Size(793, 1122)
        Me.Panel_4.TabIndex = 2
        Me.Panel_4.Visible = False
        Me.TextBox54.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox54.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox54.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox54.Location = New System.Drawing.Point(424, 959)
        Me.TextBox54.Name = "TextBox54"
        Me.TextBox54.Size = New System.Drawing.Size(336, 13)
        Me.TextBox54.TabIndex = 31
        Me.TextBox55.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox55.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox55.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox55.Location = New System.Drawing.Point(481, 935)
        Me.TextBox55.Name = "TextBox55"
        Me.TextBox55.Size = New System.Drawing.Size(279, 13)
        Me.TextBox55.TabIndex = 30
        Me.TextBox53.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox53.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox53.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox53.Location = New System.Drawing.Point(451, 911)
        Me.TextBox53.Name = "TextBox53"
        Me.TextBox53.Size = New System.Drawing.Size(309, 13)
        Me.TextBox53.TabIndex = 29
        Me.TextBox52.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox52.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox52.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox52.Location = New System.Drawing.Point(606, 889)
        Me.TextBox52.Name = "TextBox52"
        Me.TextBox52.Size = New System.Drawing.Size(118, 13)
        Me.TextBox52.TabIndex = 28
        Me.TextBox52.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TextBox51.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox51.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox51.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox51.Location = New System.Drawing.Point(584, 869)
        Me.TextBox51.Name = "TextBox51"
        Me.TextBox51.Size = New System.Drawing.Size(129, 13)
        Me.TextBox51.TabIndex = 27
        Me.TextBox51.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TextBox50.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox50.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox50.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox50.Location = New System.Drawing.Point(76, 913)
        Me.TextBox50.Name = "TextBox50"
        Me.TextBox50.Size = New System.Drawing.Size(311, 13)
        Me.TextBox50.TabIndex = 24
        Me.TextBox49.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox49.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox49.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox49.Location = New System.Drawing.Point(133, 889)
        Me.TextBox49.Name = "TextBox49"
        Me.TextBox49.Size = New System.Drawing.Size(254, 13)
        Me.TextBox49.TabIndex = 23
        Me.TextBox48.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox48.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox48.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox48.Location = New System.Drawing.Point(98, 865)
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
        Me.TextBox46.Location = New System.Drawing.Point(424, 790)
        Me.TextBox46.Name = "TextBox46"
        Me.TextBox46.Size = New System.Drawing.Size(288, 13)
        Me.TextBox46.TabIndex = 25
        Me.TextBox46.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TextBox45.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox45.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox45.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox45.Location = New System.Drawing.Point(258, 834)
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
        Me.TextBox43.Location = New System.Drawing.Point(76, 770)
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
        Me.TextBox25.Size = New System.Drawing.Size(312, 13)
        Me.TextBox25.TabIndex = 1
        Me.Panel_99.BackColor = System.Drawing.Color.White
        Me.Panel_99.BackgroundImage = CType(resources.GetObject("Panel_99.BackgroundImage"), System.Drawing.Image)
        Me.Panel_99.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel_99.Controls.Add(Me.Label43)
        Me.Panel_99.Controls.Add(Me.Label42)
        Me.Panel_99.Controls.Add(Me.Label19)
        Me.Panel_99.Controls.Add(Me.CheckBox53)
        Me.Panel_99.Controls.Add(Me.CheckBox52)
        Me.Panel_99.Controls.Add(Me.CheckBox51)
        Me.Panel_99.Controls.Add(Me.Label18)
        Me.Panel_99.Controls.Add(Me.Label17)
        Me.Panel_99.Controls.Add(Me.Label16)
        Me.Panel_99.Controls.Add(Me.Label15)
        Me.Panel_99.Controls.Add(Me.TextBox190)
        Me.Panel_99.Controls.Add(Me.TextBox189)
        Me.Panel_99.Controls.Add(Me.Label14)
        Me.Panel_99.Controls.Add(Me.Label13)
        Me.Panel_99.Controls.Add(Me.Label12)
        Me.Panel_99.Controls.Add(Me.Label11)
        Me.Panel_99.Controls.Add(Me.Label10)
        Me.Panel_99.Controls.Add(Me.Label9)
        Me.Panel_99.Controls.Add(Me.Label8)
        Me.Panel_99.Controls.Add(Me.Label7)
        Me.Panel_99.Controls.Add(Me.Label6)
        Me.Panel_99.Controls.Add(Me.Label5)
        Me.Panel_99.Controls.Add(Me.Label4)
        Me.Panel_99.Controls.Add(Me.Label3)
        Me.Panel_99.Controls.Add(Me.Label2)
        Me.Panel_99.Controls.Add(Me.TextBox153)
        Me.Panel_99.Controls.Add(Me.TextBox130)
        Me.Panel_99.Controls.Add(Me.TextBox129)
        Me.Panel_99.Controls.Add(Me.TextBox128)
        Me.Panel_99.Controls.Add(Me.TextBox127)
        Me.Panel_99.Controls.Add(Me.TextBox126)
        Me.Panel_99.Controls.Add(Me.TextBox125)
        Me.Panel_99.Controls.Add(Me.TextBox124)
        Me.Panel_99.Controls.Add(Me.TextBox123)
        Me.Panel_99.Controls.Add(Me.TextBox122)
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
        Me.Panel_99.Location = New System.Drawing.Point(10, 10)
        Me.Panel_99.Name = "Panel_99"
        Me.Panel_99.Size = New System.Drawing.Size(1122, 790)
        Me.Panel_99.TabIndex = 5
        Me.Panel_99.Tag = "0"
        Me.Panel_99.Visible = False
        Me.Label43.AutoSize = True
        Me.Label43.BackColor = System.Drawing.Color.LightSteelBlue
        Me.Label43.Location = New System.Drawing.Point(861, 712)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(45, 13)
        Me.Label43.TabIndex = 54
        Me.Label43.Text = "Label43"
        Me.Label43.Visible = False
        Me.Label42.AutoSize = True
        Me.Label42.BackColor = System.Drawing.Color.LightSteelBlue
        Me.Label42.Location = New System.Drawing.Point(861, 697)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(45, 13)
        Me.Label42.TabIndex = 53
        Me.Label42.Text = "Label42"
        Me.Label42.Visible = False
        Me.Label19.AutoSize = True
        Me.Label19.BackColor = System.Drawing.Color.LightSteelBlue
        Me.Label19.Location = New System.Drawing.Point(504, 172)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(45, 13)
        Me.Label19.TabIndex = 52
        Me.Label19.Text = "Label19"
        Me.Label19.Visible = False
        Me.CheckBox53.AutoSize = True
        Me.CheckBox53.Enabled = False
        Me.CheckBox53.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckBox53.Location = New System.Drawing.Point(354, 173)
        Me.CheckBox53.Name = "CheckBox53"
        Me.CheckBox53.Size = New System.Drawing.Size(12, 11)
        Me.CheckBox53.TabIndex = 51
        Me.CheckBox53.UseVisualStyleBackColor = True
        Me.CheckBox53.Visible = False
        Me.CheckBox52.AutoSize = True
        Me.CheckBox52.Enabled = False
        Me.CheckBox52.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckBox52.Location = New System.Drawing.Point(424, 150)
        Me.CheckBox52.Name = "CheckBox52"
        Me.CheckBox52.Size = New System.Drawing.Size(12, 11)
        Me.CheckBox52.TabIndex = 50
        Me.CheckBox52.UseVisualStyleBackColor = True
        Me.CheckBox52.Visible = False
        Me.CheckBox51.AutoSize = True
        Me.CheckBox51.Enabled = False
        Me.CheckBox51.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckBox51.Location = New System.Drawing.Point(360, 150)
        Me.CheckBox51.Name = "CheckBox51"
        Me.CheckBox51.Size = New System.Drawing.Size(12, 11)
        Me.CheckBox51.TabIndex = 49
        Me.CheckBox51.UseVisualStyleBackColor = True
        Me.CheckBox51.Visible = False
        Me.Label18.BackColor = System.Drawing.Color.White
        Me.Label18.Location = New System.Drawing.Point(819, 81)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(40, 13)
        Me.Label18.TabIndex = 48
        Me.Label18.Text = "           "
        Me.Label18.Visible = False
        Me.Label17.BackColor = System.Drawing.Color.White
        Me.Label17.Location = New System.Drawing.Point(865, 81)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(13, 13)
        Me.Label17.TabIndex = 47
        Me.Label17.Text = "  "
        Me.Label17.Visible = False
        Me.Label16.AutoSize = True
        Me.Label16.BackColor = System.Drawing.Color.LightSteelBlue
        Me.Label16.Location = New System.Drawing.Point(559, 123)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(45, 13)
        Me.Label16.TabIndex = 46
        Me.Label16.Text = "Label16"
        Me.Label16.Visible = False
        Me.Label15.AutoSize = True
        Me.Label15.BackColor = System.Drawing.Color.LightSteelBlue
        Me.Label15.Location = New System.Drawing.Point(348, 125)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(45, 13)
        Me.Label15.TabIndex = 45
        Me.Label15.Text = "Label15"
        Me.Label15.Visible = False
        Me.TextBox190.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox190.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox190.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox190.Location = New System.Drawing.Point(171, 124)
        Me.TextBox190.Name = "TextBox190"
        Me.TextBox190.Size = New System.Drawing.Size(146, 13)
        Me.TextBox190.TabIndex = 44
        Me.TextBox190.Visible = False
        Me.TextBox189.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox189.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox189.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox189.Location = New System.Drawing.Point(227, 81)
        Me.TextBox189.Name = "TextBox189"
        Me.TextBox189.Size = New System.Drawing.Size(74, 13)
        Me.TextBox189.TabIndex = 43
        Me.TextBox189.Visible = False
        Me.Label14.AutoSize = True
        Me.Label14.BackColor = System.Drawing.Color.LightSteelBlue
        Me.Label14.Location = New System.Drawing.Point(1013, 153)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(45, 13)
        Me.Label14.TabIndex = 42
        Me.Label14.Text = "Label14"
        Me.Label14.Visible = False
        Me.Label13.AutoSize = True
        Me.Label13.BackColor = System.Drawing.Color.LightSteelBlue
        Me.Label13.Location = New System.Drawing.Point(850, 189)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(45, 13)
        Me.Label13.TabIndex = 41
        Me.Label13.Text = "Label13"
        Me.Label13.Visible = False
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.Color.LightSteelBlue
        Me.Label12.Location = New System.Drawing.Point(964, 171)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(45, 13)
        Me.Label12.TabIndex = 40
        Me.Label12.Text = "Label12"
        Me.Label12.Visible = False
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.Color.LightSteelBlue
        Me.Label11.Location = New System.Drawing.Point(843, 153)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(45, 13)
        Me.Label11.TabIndex = 39
        Me.Label11.Text = "Label11"
        Me.Label11.Visible = False
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.Color.LightSteelBlue
        Me.Label10.Location = New System.Drawing.Point(744, 121)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(45, 13)
        Me.Label10.TabIndex = 38
        Me.Label10.Text = "Label10"
        Me.Label10.Visible = False
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.LightSteelBlue
        Me.Label9.Location = New System.Drawing.Point(543, 153)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(39, 13)
        Me.Label9.TabIndex = 37
        Me.Label9.Text = "Label9"
        Me.Label9.Visible = False
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.LightSteelBlue
        Me.Label8.Location = New System.Drawing.Point(785, 171)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(39, 13)
        Me.Label8.TabIndex = 36
        Me.Label8.Text = "Label8"
        Me.Label8.Visible = False
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.LightSteelBlue
        Me.Label7.Location = New System.Drawing.Point(439, 191)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(39, 13)
        Me.Label7.TabIndex = 35
        Me.Label7.Text = "Label7"
        Me.Label7.Visible = False
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.LightSteelBlue
        Me.Label6.Location = New System.Drawing.Point(130, 190)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(39, 13)
        Me.Label6.TabIndex = 34
        Me.Label6.Text = "Label6"
        Me.Label6.Visible = False
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.LightSteelBlue
        Me.Label5.Location = New System.Drawing.Point(123, 148)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(39, 13)
        Me.Label5.TabIndex = 33
        Me.Label5.Text = "Label5"
        Me.Label5.Visible = False
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.LightSteelBlue
        Me.Label4.Location = New System.Drawing.Point(783, 100)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(39, 13)
        Me.Label4.TabIndex = 32
        Me.Label4.Text = "Label4"
        Me.Label4.Visible = False
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.LightSteelBlue
        Me.Label3.Location = New System.Drawing.Point(505, 101)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(39, 13)
        Me.Label3.TabIndex = 31
        Me.Label3.Text = "Label3"
        Me.Label3.Visible = False
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.LightSteelBlue
        Me.Label2.Location = New System.Drawing.Point(272, 102)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(39, 13)
        Me.Label2.TabIndex = 30
        Me.Label2.Text = "Label2"
        Me.Label2.Visible = False
        Me.TextBox153.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox153.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox153.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox153.Location = New System.Drawing.Point(684, 50)
        Me.TextBox153.Name = "TextBox153"
        Me.TextBox153.Size = New System.Drawing.Size(15, 13)
        Me.TextBox153.TabIndex = 29
        Me.TextBox153.Visible = False
        Me.TextBox130.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox130.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox130.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextBox130.Location = New System.Drawing.Point(1044, 319)
        Me.TextBox130.Name = "TextBox130"
    End Sub
End Class
