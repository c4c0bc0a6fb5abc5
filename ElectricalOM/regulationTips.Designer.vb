<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class RegulationTips
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RegulationTips))
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage522_6_201 = New System.Windows.Forms.TabPage()
        Me.RichTextBox2 = New System.Windows.Forms.RichTextBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.TabPage522_6_202_AMD4_26 = New System.Windows.Forms.TabPage()
        Me.PictureBox7 = New System.Windows.Forms.PictureBox()
        Me.RichTextBox15 = New System.Windows.Forms.RichTextBox()
        Me.PictureBox5 = New System.Windows.Forms.PictureBox()
        Me.TabPage522_6_202 = New System.Windows.Forms.TabPage()
        Me.RichTextBox4 = New System.Windows.Forms.RichTextBox()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.TabPage522_6_203 = New System.Windows.Forms.TabPage()
        Me.RichTextBox3 = New System.Windows.Forms.RichTextBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.TabPage522_6_204_AMD4_26 = New System.Windows.Forms.TabPage()
        Me.RichTextBox16 = New System.Windows.Forms.RichTextBox()
        Me.PictureBox6 = New System.Windows.Forms.PictureBox()
        Me.TabPage522_6_204 = New System.Windows.Forms.TabPage()
        Me.RichTextBox5 = New System.Windows.Forms.RichTextBox()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.TabPage411_3_3 = New System.Windows.Forms.TabPage()
        Me.RichTextBox1 = New System.Windows.Forms.RichTextBox()
        Me.TabPage_AFDD1 = New System.Windows.Forms.TabPage()
        Me.RichTextBox6 = New System.Windows.Forms.RichTextBox()
        Me.TabPage_AFDD3 = New System.Windows.Forms.TabPage()
        Me.RichTextBox7 = New System.Windows.Forms.RichTextBox()
        Me.TabPage_AFDD2 = New System.Windows.Forms.TabPage()
        Me.RichTextBox8 = New System.Windows.Forms.RichTextBox()
        Me.TabPage411_3_3_18TH = New System.Windows.Forms.TabPage()
        Me.RichTextBox9 = New System.Windows.Forms.RichTextBox()
        Me.TabPage433 = New System.Windows.Forms.TabPage()
        Me.RichTextBox10 = New System.Windows.Forms.RichTextBox()
        Me.TabPage433_2 = New System.Windows.Forms.TabPage()
        Me.RichTextBox11 = New System.Windows.Forms.RichTextBox()
        Me.TabPageRDF = New System.Windows.Forms.TabPage()
        Me.RichTextBox12 = New System.Windows.Forms.RichTextBox()
        Me.TabPageIEC60364_5_52 = New System.Windows.Forms.TabPage()
        Me.RichTextBox13 = New System.Windows.Forms.RichTextBox()
        Me.TabPage522_8_10 = New System.Windows.Forms.TabPage()
        Me.RichTextBox14 = New System.Windows.Forms.RichTextBox()
        Me.TabPageIEC_522_8_10 = New System.Windows.Forms.TabPage()
        Me.richiec522_8_10 = New System.Windows.Forms.RichTextBox()
        Me.TabPage434_2 = New System.Windows.Forms.TabPage()
        Me.rich_434_2 = New System.Windows.Forms.RichTextBox()
        Me.TabPage434_2_AMD4_26 = New System.Windows.Forms.TabPage()
        Me.RichTextBox17 = New System.Windows.Forms.RichTextBox()
        Me.TabControl1.SuspendLayout()
        Me.TabPage522_6_201.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage522_6_202_AMD4_26.SuspendLayout()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage522_6_202.SuspendLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage522_6_203.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage522_6_204_AMD4_26.SuspendLayout()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage522_6_204.SuspendLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage411_3_3.SuspendLayout()
        Me.TabPage_AFDD1.SuspendLayout()
        Me.TabPage_AFDD3.SuspendLayout()
        Me.TabPage_AFDD2.SuspendLayout()
        Me.TabPage411_3_3_18TH.SuspendLayout()
        Me.TabPage433.SuspendLayout()
        Me.TabPage433_2.SuspendLayout()
        Me.TabPageRDF.SuspendLayout()
        Me.TabPageIEC60364_5_52.SuspendLayout()
        Me.TabPage522_8_10.SuspendLayout()
        Me.TabPageIEC_522_8_10.SuspendLayout()
        Me.TabPage434_2.SuspendLayout()
        Me.TabPage434_2_AMD4_26.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage522_6_201)
        Me.TabControl1.Controls.Add(Me.TabPage522_6_202_AMD4_26)
        Me.TabControl1.Controls.Add(Me.TabPage522_6_202)
        Me.TabControl1.Controls.Add(Me.TabPage522_6_203)
        Me.TabControl1.Controls.Add(Me.TabPage522_6_204_AMD4_26)
        Me.TabControl1.Controls.Add(Me.TabPage522_6_204)
        Me.TabControl1.Controls.Add(Me.TabPage411_3_3)
        Me.TabControl1.Controls.Add(Me.TabPage_AFDD1)
        Me.TabControl1.Controls.Add(Me.TabPage_AFDD3)
        Me.TabControl1.Controls.Add(Me.TabPage_AFDD2)
        Me.TabControl1.Controls.Add(Me.TabPage411_3_3_18TH)
        Me.TabControl1.Controls.Add(Me.TabPage433)
        Me.TabControl1.Controls.Add(Me.TabPage433_2)
        Me.TabControl1.Controls.Add(Me.TabPageRDF)
        Me.TabControl1.Controls.Add(Me.TabPageIEC60364_5_52)
        Me.TabControl1.Controls.Add(Me.TabPage522_8_10)
        Me.TabControl1.Controls.Add(Me.TabPageIEC_522_8_10)
        Me.TabControl1.Controls.Add(Me.TabPage434_2)
        Me.TabControl1.Controls.Add(Me.TabPage434_2_AMD4_26)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(671, 688)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage522_6_201
        '
        Me.TabPage522_6_201.Controls.Add(Me.RichTextBox2)
        Me.TabPage522_6_201.Controls.Add(Me.PictureBox1)
        Me.TabPage522_6_201.Location = New System.Drawing.Point(4, 24)
        Me.TabPage522_6_201.Name = "TabPage522_6_201"
        Me.TabPage522_6_201.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage522_6_201.Size = New System.Drawing.Size(663, 660)
        Me.TabPage522_6_201.TabIndex = 3
        Me.TabPage522_6_201.Text = "Reg. 522.6.201"
        Me.TabPage522_6_201.UseVisualStyleBackColor = True
        '
        'RichTextBox2
        '
        Me.RichTextBox2.Location = New System.Drawing.Point(3, 6)
        Me.RichTextBox2.Name = "RichTextBox2"
        Me.RichTextBox2.ReadOnly = True
        Me.RichTextBox2.Size = New System.Drawing.Size(654, 118)
        Me.RichTextBox2.TabIndex = 1
        Me.RichTextBox2.Text = resources.GetString("RichTextBox2.Text")
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(3, 130)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(654, 344)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'TabPage522_6_202_AMD4_26
        '
        Me.TabPage522_6_202_AMD4_26.BackColor = System.Drawing.Color.White
        Me.TabPage522_6_202_AMD4_26.Controls.Add(Me.PictureBox7)
        Me.TabPage522_6_202_AMD4_26.Controls.Add(Me.RichTextBox15)
        Me.TabPage522_6_202_AMD4_26.Controls.Add(Me.PictureBox5)
        Me.TabPage522_6_202_AMD4_26.Location = New System.Drawing.Point(4, 24)
        Me.TabPage522_6_202_AMD4_26.Name = "TabPage522_6_202_AMD4_26"
        Me.TabPage522_6_202_AMD4_26.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage522_6_202_AMD4_26.Size = New System.Drawing.Size(663, 660)
        Me.TabPage522_6_202_AMD4_26.TabIndex = 16
        Me.TabPage522_6_202_AMD4_26.Text = "Reg. 522.6.202"
        '
        'PictureBox7
        '
        Me.PictureBox7.Image = CType(resources.GetObject("PictureBox7.Image"), System.Drawing.Image)
        Me.PictureBox7.Location = New System.Drawing.Point(35, 27)
        Me.PictureBox7.Name = "PictureBox7"
        Me.PictureBox7.Size = New System.Drawing.Size(587, 265)
        Me.PictureBox7.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox7.TabIndex = 7
        Me.PictureBox7.TabStop = False
        '
        'RichTextBox15
        '
        Me.RichTextBox15.Location = New System.Drawing.Point(5, 5)
        Me.RichTextBox15.Name = "RichTextBox15"
        Me.RichTextBox15.ReadOnly = True
        Me.RichTextBox15.Size = New System.Drawing.Size(652, 22)
        Me.RichTextBox15.TabIndex = 6
        Me.RichTextBox15.Text = "A cable installed in a wall or partition shall comply with the requirements set ou" &
    "t as in Table 52.1 in BS 7671, see below:"
        '
        'PictureBox5
        '
        Me.PictureBox5.Image = CType(resources.GetObject("PictureBox5.Image"), System.Drawing.Image)
        Me.PictureBox5.Location = New System.Drawing.Point(66, 291)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(517, 366)
        Me.PictureBox5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox5.TabIndex = 5
        Me.PictureBox5.TabStop = False
        '
        'TabPage522_6_202
        '
        Me.TabPage522_6_202.AutoScroll = True
        Me.TabPage522_6_202.Controls.Add(Me.RichTextBox4)
        Me.TabPage522_6_202.Controls.Add(Me.PictureBox3)
        Me.TabPage522_6_202.Location = New System.Drawing.Point(4, 24)
        Me.TabPage522_6_202.Name = "TabPage522_6_202"
        Me.TabPage522_6_202.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage522_6_202.Size = New System.Drawing.Size(663, 660)
        Me.TabPage522_6_202.TabIndex = 0
        Me.TabPage522_6_202.Text = "Reg. 522.6.202"
        Me.TabPage522_6_202.UseVisualStyleBackColor = True
        '
        'RichTextBox4
        '
        Me.RichTextBox4.Location = New System.Drawing.Point(6, 6)
        Me.RichTextBox4.Name = "RichTextBox4"
        Me.RichTextBox4.ReadOnly = True
        Me.RichTextBox4.Size = New System.Drawing.Size(654, 166)
        Me.RichTextBox4.TabIndex = 4
        Me.RichTextBox4.Text = resources.GetString("RichTextBox4.Text")
        '
        'PictureBox3
        '
        Me.PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"), System.Drawing.Image)
        Me.PictureBox3.Location = New System.Drawing.Point(6, 178)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(654, 398)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox3.TabIndex = 3
        Me.PictureBox3.TabStop = False
        '
        'TabPage522_6_203
        '
        Me.TabPage522_6_203.Controls.Add(Me.RichTextBox3)
        Me.TabPage522_6_203.Controls.Add(Me.PictureBox2)
        Me.TabPage522_6_203.Location = New System.Drawing.Point(4, 24)
        Me.TabPage522_6_203.Name = "TabPage522_6_203"
        Me.TabPage522_6_203.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage522_6_203.Size = New System.Drawing.Size(663, 660)
        Me.TabPage522_6_203.TabIndex = 1
        Me.TabPage522_6_203.Text = "Reg. 522.6.203"
        Me.TabPage522_6_203.UseVisualStyleBackColor = True
        '
        'RichTextBox3
        '
        Me.RichTextBox3.Location = New System.Drawing.Point(8, 7)
        Me.RichTextBox3.Name = "RichTextBox3"
        Me.RichTextBox3.ReadOnly = True
        Me.RichTextBox3.Size = New System.Drawing.Size(649, 169)
        Me.RichTextBox3.TabIndex = 6
        Me.RichTextBox3.Text = resources.GetString("RichTextBox3.Text")
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(6, 219)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(649, 296)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox2.TabIndex = 5
        Me.PictureBox2.TabStop = False
        '
        'TabPage522_6_204_AMD4_26
        '
        Me.TabPage522_6_204_AMD4_26.Controls.Add(Me.RichTextBox16)
        Me.TabPage522_6_204_AMD4_26.Controls.Add(Me.PictureBox6)
        Me.TabPage522_6_204_AMD4_26.Location = New System.Drawing.Point(4, 24)
        Me.TabPage522_6_204_AMD4_26.Name = "TabPage522_6_204_AMD4_26"
        Me.TabPage522_6_204_AMD4_26.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage522_6_204_AMD4_26.Size = New System.Drawing.Size(663, 660)
        Me.TabPage522_6_204_AMD4_26.TabIndex = 17
        Me.TabPage522_6_204_AMD4_26.Text = "Reg. 522.6.204"
        Me.TabPage522_6_204_AMD4_26.UseVisualStyleBackColor = True
        '
        'RichTextBox16
        '
        Me.RichTextBox16.Location = New System.Drawing.Point(3, 6)
        Me.RichTextBox16.Name = "RichTextBox16"
        Me.RichTextBox16.ReadOnly = True
        Me.RichTextBox16.Size = New System.Drawing.Size(654, 264)
        Me.RichTextBox16.TabIndex = 10
        Me.RichTextBox16.Text = resources.GetString("RichTextBox16.Text")
        '
        'PictureBox6
        '
        Me.PictureBox6.Image = CType(resources.GetObject("PictureBox6.Image"), System.Drawing.Image)
        Me.PictureBox6.Location = New System.Drawing.Point(5, 287)
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.Size = New System.Drawing.Size(658, 293)
        Me.PictureBox6.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox6.TabIndex = 9
        Me.PictureBox6.TabStop = False
        '
        'TabPage522_6_204
        '
        Me.TabPage522_6_204.Controls.Add(Me.RichTextBox5)
        Me.TabPage522_6_204.Controls.Add(Me.PictureBox4)
        Me.TabPage522_6_204.Location = New System.Drawing.Point(4, 24)
        Me.TabPage522_6_204.Name = "TabPage522_6_204"
        Me.TabPage522_6_204.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage522_6_204.Size = New System.Drawing.Size(663, 660)
        Me.TabPage522_6_204.TabIndex = 2
        Me.TabPage522_6_204.Text = "Reg. 522.6.204"
        Me.TabPage522_6_204.UseVisualStyleBackColor = True
        '
        'RichTextBox5
        '
        Me.RichTextBox5.Location = New System.Drawing.Point(5, 10)
        Me.RichTextBox5.Name = "RichTextBox5"
        Me.RichTextBox5.ReadOnly = True
        Me.RichTextBox5.Size = New System.Drawing.Size(654, 263)
        Me.RichTextBox5.TabIndex = 8
        Me.RichTextBox5.Text = resources.GetString("RichTextBox5.Text")
        '
        'PictureBox4
        '
        Me.PictureBox4.Image = CType(resources.GetObject("PictureBox4.Image"), System.Drawing.Image)
        Me.PictureBox4.Location = New System.Drawing.Point(6, 290)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(658, 293)
        Me.PictureBox4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox4.TabIndex = 7
        Me.PictureBox4.TabStop = False
        '
        'TabPage411_3_3
        '
        Me.TabPage411_3_3.Controls.Add(Me.RichTextBox1)
        Me.TabPage411_3_3.Location = New System.Drawing.Point(4, 24)
        Me.TabPage411_3_3.Name = "TabPage411_3_3"
        Me.TabPage411_3_3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage411_3_3.Size = New System.Drawing.Size(663, 660)
        Me.TabPage411_3_3.TabIndex = 4
        Me.TabPage411_3_3.Text = "Reg 411.3.3"
        Me.TabPage411_3_3.UseVisualStyleBackColor = True
        '
        'RichTextBox1
        '
        Me.RichTextBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RichTextBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.RichTextBox1.Location = New System.Drawing.Point(3, 3)
        Me.RichTextBox1.Name = "RichTextBox1"
        Me.RichTextBox1.ReadOnly = True
        Me.RichTextBox1.Size = New System.Drawing.Size(657, 654)
        Me.RichTextBox1.TabIndex = 0
        Me.RichTextBox1.Text = resources.GetString("RichTextBox1.Text")
        '
        'TabPage_AFDD1
        '
        Me.TabPage_AFDD1.Controls.Add(Me.RichTextBox6)
        Me.TabPage_AFDD1.Location = New System.Drawing.Point(4, 24)
        Me.TabPage_AFDD1.Name = "TabPage_AFDD1"
        Me.TabPage_AFDD1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage_AFDD1.Size = New System.Drawing.Size(663, 660)
        Me.TabPage_AFDD1.TabIndex = 5
        Me.TabPage_AFDD1.Text = "Reg 421.1.7"
        Me.TabPage_AFDD1.UseVisualStyleBackColor = True
        '
        'RichTextBox6
        '
        Me.RichTextBox6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RichTextBox6.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.RichTextBox6.Location = New System.Drawing.Point(3, 3)
        Me.RichTextBox6.Name = "RichTextBox6"
        Me.RichTextBox6.ReadOnly = True
        Me.RichTextBox6.Size = New System.Drawing.Size(657, 654)
        Me.RichTextBox6.TabIndex = 1
        Me.RichTextBox6.Text = resources.GetString("RichTextBox6.Text")
        '
        'TabPage_AFDD3
        '
        Me.TabPage_AFDD3.Controls.Add(Me.RichTextBox7)
        Me.TabPage_AFDD3.Location = New System.Drawing.Point(4, 24)
        Me.TabPage_AFDD3.Name = "TabPage_AFDD3"
        Me.TabPage_AFDD3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage_AFDD3.Size = New System.Drawing.Size(663, 660)
        Me.TabPage_AFDD3.TabIndex = 6
        Me.TabPage_AFDD3.Text = "Reg 710.421.1.7"
        Me.TabPage_AFDD3.UseVisualStyleBackColor = True
        '
        'RichTextBox7
        '
        Me.RichTextBox7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RichTextBox7.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.RichTextBox7.Location = New System.Drawing.Point(3, 3)
        Me.RichTextBox7.Name = "RichTextBox7"
        Me.RichTextBox7.ReadOnly = True
        Me.RichTextBox7.Size = New System.Drawing.Size(657, 654)
        Me.RichTextBox7.TabIndex = 2
        Me.RichTextBox7.Text = resources.GetString("RichTextBox7.Text")
        '
        'TabPage_AFDD2
        '
        Me.TabPage_AFDD2.Controls.Add(Me.RichTextBox8)
        Me.TabPage_AFDD2.Location = New System.Drawing.Point(4, 24)
        Me.TabPage_AFDD2.Name = "TabPage_AFDD2"
        Me.TabPage_AFDD2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage_AFDD2.Size = New System.Drawing.Size(663, 660)
        Me.TabPage_AFDD2.TabIndex = 7
        Me.TabPage_AFDD2.Text = "Reg 532.6"
        Me.TabPage_AFDD2.UseVisualStyleBackColor = True
        '
        'RichTextBox8
        '
        Me.RichTextBox8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RichTextBox8.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.RichTextBox8.Location = New System.Drawing.Point(3, 3)
        Me.RichTextBox8.Name = "RichTextBox8"
        Me.RichTextBox8.ReadOnly = True
        Me.RichTextBox8.Size = New System.Drawing.Size(657, 654)
        Me.RichTextBox8.TabIndex = 3
        Me.RichTextBox8.Text = resources.GetString("RichTextBox8.Text")
        '
        'TabPage411_3_3_18TH
        '
        Me.TabPage411_3_3_18TH.Controls.Add(Me.RichTextBox9)
        Me.TabPage411_3_3_18TH.Location = New System.Drawing.Point(4, 24)
        Me.TabPage411_3_3_18TH.Name = "TabPage411_3_3_18TH"
        Me.TabPage411_3_3_18TH.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage411_3_3_18TH.Size = New System.Drawing.Size(663, 660)
        Me.TabPage411_3_3_18TH.TabIndex = 8
        Me.TabPage411_3_3_18TH.Text = "Reg 411.3.3 & 411.3.4"
        Me.TabPage411_3_3_18TH.UseVisualStyleBackColor = True
        '
        'RichTextBox9
        '
        Me.RichTextBox9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RichTextBox9.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.RichTextBox9.Location = New System.Drawing.Point(3, 3)
        Me.RichTextBox9.Name = "RichTextBox9"
        Me.RichTextBox9.ReadOnly = True
        Me.RichTextBox9.Size = New System.Drawing.Size(657, 654)
        Me.RichTextBox9.TabIndex = 1
        Me.RichTextBox9.Text = resources.GetString("RichTextBox9.Text")
        '
        'TabPage433
        '
        Me.TabPage433.Controls.Add(Me.RichTextBox10)
        Me.TabPage433.Location = New System.Drawing.Point(4, 24)
        Me.TabPage433.Name = "TabPage433"
        Me.TabPage433.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage433.Size = New System.Drawing.Size(663, 660)
        Me.TabPage433.TabIndex = 9
        Me.TabPage433.Text = "Reg 433.3 - Omission of devices for protection against overload"
        Me.TabPage433.UseVisualStyleBackColor = True
        '
        'RichTextBox10
        '
        Me.RichTextBox10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RichTextBox10.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.RichTextBox10.Location = New System.Drawing.Point(3, 3)
        Me.RichTextBox10.Name = "RichTextBox10"
        Me.RichTextBox10.ReadOnly = True
        Me.RichTextBox10.Size = New System.Drawing.Size(657, 654)
        Me.RichTextBox10.TabIndex = 2
        Me.RichTextBox10.Text = resources.GetString("RichTextBox10.Text")
        '
        'TabPage433_2
        '
        Me.TabPage433_2.Controls.Add(Me.RichTextBox11)
        Me.TabPage433_2.Location = New System.Drawing.Point(4, 24)
        Me.TabPage433_2.Name = "TabPage433_2"
        Me.TabPage433_2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage433_2.Size = New System.Drawing.Size(663, 660)
        Me.TabPage433_2.TabIndex = 10
        Me.TabPage433_2.Text = "Reg 433.2 - Position of devices for protection against overload"
        Me.TabPage433_2.UseVisualStyleBackColor = True
        '
        'RichTextBox11
        '
        Me.RichTextBox11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RichTextBox11.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.RichTextBox11.Location = New System.Drawing.Point(3, 3)
        Me.RichTextBox11.Name = "RichTextBox11"
        Me.RichTextBox11.ReadOnly = True
        Me.RichTextBox11.Size = New System.Drawing.Size(657, 654)
        Me.RichTextBox11.TabIndex = 3
        Me.RichTextBox11.Text = resources.GetString("RichTextBox11.Text")
        '
        'TabPageRDF
        '
        Me.TabPageRDF.BackColor = System.Drawing.SystemColors.Control
        Me.TabPageRDF.Controls.Add(Me.RichTextBox12)
        Me.TabPageRDF.Location = New System.Drawing.Point(4, 24)
        Me.TabPageRDF.Name = "TabPageRDF"
        Me.TabPageRDF.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageRDF.Size = New System.Drawing.Size(663, 660)
        Me.TabPageRDF.TabIndex = 11
        Me.TabPageRDF.Text = "RDF - Rated Diversity Factor (BS EN 61439-1:2011)"
        '
        'RichTextBox12
        '
        Me.RichTextBox12.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RichTextBox12.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.RichTextBox12.Location = New System.Drawing.Point(3, 3)
        Me.RichTextBox12.Name = "RichTextBox12"
        Me.RichTextBox12.ReadOnly = True
        Me.RichTextBox12.Size = New System.Drawing.Size(657, 654)
        Me.RichTextBox12.TabIndex = 4
        Me.RichTextBox12.Text = resources.GetString("RichTextBox12.Text")
        '
        'TabPageIEC60364_5_52
        '
        Me.TabPageIEC60364_5_52.Controls.Add(Me.RichTextBox13)
        Me.TabPageIEC60364_5_52.Location = New System.Drawing.Point(4, 24)
        Me.TabPageIEC60364_5_52.Name = "TabPageIEC60364_5_52"
        Me.TabPageIEC60364_5_52.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageIEC60364_5_52.Size = New System.Drawing.Size(663, 660)
        Me.TabPageIEC60364_5_52.TabIndex = 12
        Me.TabPageIEC60364_5_52.Text = "522.6 Impact (AG)"
        Me.TabPageIEC60364_5_52.UseVisualStyleBackColor = True
        '
        'RichTextBox13
        '
        Me.RichTextBox13.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RichTextBox13.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.RichTextBox13.Location = New System.Drawing.Point(3, 3)
        Me.RichTextBox13.Name = "RichTextBox13"
        Me.RichTextBox13.ReadOnly = True
        Me.RichTextBox13.Size = New System.Drawing.Size(657, 654)
        Me.RichTextBox13.TabIndex = 5
        Me.RichTextBox13.Text = resources.GetString("RichTextBox13.Text")
        '
        'TabPage522_8_10
        '
        Me.TabPage522_8_10.Controls.Add(Me.RichTextBox14)
        Me.TabPage522_8_10.Location = New System.Drawing.Point(4, 24)
        Me.TabPage522_8_10.Name = "TabPage522_8_10"
        Me.TabPage522_8_10.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage522_8_10.Size = New System.Drawing.Size(663, 660)
        Me.TabPage522_8_10.TabIndex = 13
        Me.TabPage522_8_10.Text = "522.8.10"
        Me.TabPage522_8_10.UseVisualStyleBackColor = True
        '
        'RichTextBox14
        '
        Me.RichTextBox14.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RichTextBox14.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.RichTextBox14.Location = New System.Drawing.Point(3, 3)
        Me.RichTextBox14.Name = "RichTextBox14"
        Me.RichTextBox14.ReadOnly = True
        Me.RichTextBox14.Size = New System.Drawing.Size(657, 654)
        Me.RichTextBox14.TabIndex = 6
        Me.RichTextBox14.Text = resources.GetString("RichTextBox14.Text")
        '
        'TabPageIEC_522_8_10
        '
        Me.TabPageIEC_522_8_10.BackColor = System.Drawing.SystemColors.Control
        Me.TabPageIEC_522_8_10.Controls.Add(Me.richiec522_8_10)
        Me.TabPageIEC_522_8_10.Location = New System.Drawing.Point(4, 24)
        Me.TabPageIEC_522_8_10.Name = "TabPageIEC_522_8_10"
        Me.TabPageIEC_522_8_10.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageIEC_522_8_10.Size = New System.Drawing.Size(663, 660)
        Me.TabPageIEC_522_8_10.TabIndex = 14
        Me.TabPageIEC_522_8_10.Text = "522.8.10"
        '
        'richiec522_8_10
        '
        Me.richiec522_8_10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.richiec522_8_10.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.richiec522_8_10.Location = New System.Drawing.Point(3, 3)
        Me.richiec522_8_10.Name = "richiec522_8_10"
        Me.richiec522_8_10.ReadOnly = True
        Me.richiec522_8_10.Size = New System.Drawing.Size(657, 654)
        Me.richiec522_8_10.TabIndex = 7
        Me.richiec522_8_10.Text = resources.GetString("richiec522_8_10.Text")
        '
        'TabPage434_2
        '
        Me.TabPage434_2.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage434_2.Controls.Add(Me.rich_434_2)
        Me.TabPage434_2.Location = New System.Drawing.Point(4, 24)
        Me.TabPage434_2.Name = "TabPage434_2"
        Me.TabPage434_2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage434_2.Size = New System.Drawing.Size(663, 660)
        Me.TabPage434_2.TabIndex = 15
        Me.TabPage434_2.Text = "434.2.1 - Position of devices for protection against fault current"
        '
        'rich_434_2
        '
        Me.rich_434_2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.rich_434_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.rich_434_2.Location = New System.Drawing.Point(3, 3)
        Me.rich_434_2.Name = "rich_434_2"
        Me.rich_434_2.ReadOnly = True
        Me.rich_434_2.Size = New System.Drawing.Size(657, 654)
        Me.rich_434_2.TabIndex = 8
        Me.rich_434_2.Text = resources.GetString("rich_434_2.Text")
        '
        'TabPage434_2_AMD4_26
        '
        Me.TabPage434_2_AMD4_26.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage434_2_AMD4_26.Controls.Add(Me.RichTextBox17)
        Me.TabPage434_2_AMD4_26.Location = New System.Drawing.Point(4, 24)
        Me.TabPage434_2_AMD4_26.Name = "TabPage434_2_AMD4_26"
        Me.TabPage434_2_AMD4_26.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage434_2_AMD4_26.Size = New System.Drawing.Size(663, 660)
        Me.TabPage434_2_AMD4_26.TabIndex = 18
        Me.TabPage434_2_AMD4_26.Text = "434.2.1 - Position of devices for protection against fault current"
        '
        'RichTextBox17
        '
        Me.RichTextBox17.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RichTextBox17.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.RichTextBox17.Location = New System.Drawing.Point(3, 3)
        Me.RichTextBox17.Name = "RichTextBox17"
        Me.RichTextBox17.ReadOnly = True
        Me.RichTextBox17.Size = New System.Drawing.Size(657, 654)
        Me.RichTextBox17.TabIndex = 9
        Me.RichTextBox17.Text = resources.GetString("RichTextBox17.Text")
        '
        'RegulationTips
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(671, 688)
        Me.Controls.Add(Me.TabControl1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "RegulationTips"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Πληροφορίες κανονισμών"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage522_6_201.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage522_6_202_AMD4_26.ResumeLayout(False)
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage522_6_202.ResumeLayout(False)
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage522_6_203.ResumeLayout(False)
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage522_6_204_AMD4_26.ResumeLayout(False)
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage522_6_204.ResumeLayout(False)
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage411_3_3.ResumeLayout(False)
        Me.TabPage_AFDD1.ResumeLayout(False)
        Me.TabPage_AFDD3.ResumeLayout(False)
        Me.TabPage_AFDD2.ResumeLayout(False)
        Me.TabPage411_3_3_18TH.ResumeLayout(False)
        Me.TabPage433.ResumeLayout(False)
        Me.TabPage433_2.ResumeLayout(False)
        Me.TabPageRDF.ResumeLayout(False)
        Me.TabPageIEC60364_5_52.ResumeLayout(False)
        Me.TabPage522_8_10.ResumeLayout(False)
        Me.TabPageIEC_522_8_10.ResumeLayout(False)
        Me.TabPage434_2.ResumeLayout(False)
        Me.TabPage434_2_AMD4_26.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents TabControl1 As TabControl
    Friend WithEvents TabPage522_6_201 As TabPage
    Friend WithEvents TabPage522_6_202 As TabPage
    Friend WithEvents TabPage522_6_203 As TabPage
    Friend WithEvents TabPage522_6_204 As TabPage
    Friend WithEvents TabPage411_3_3 As TabPage
    Friend WithEvents RichTextBox1 As RichTextBox
    Friend WithEvents RichTextBox2 As RichTextBox
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents RichTextBox4 As RichTextBox
    Friend WithEvents PictureBox3 As PictureBox
    Friend WithEvents RichTextBox3 As RichTextBox
    Friend WithEvents PictureBox2 As PictureBox
    Friend WithEvents RichTextBox5 As RichTextBox
    Friend WithEvents PictureBox4 As PictureBox
    Friend WithEvents TabPage_AFDD1 As TabPage
    Friend WithEvents RichTextBox6 As RichTextBox
    Friend WithEvents TabPage_AFDD3 As TabPage
    Friend WithEvents RichTextBox7 As RichTextBox
    Friend WithEvents TabPage_AFDD2 As TabPage
    Friend WithEvents RichTextBox8 As RichTextBox
    Friend WithEvents TabPage411_3_3_18TH As TabPage
    Friend WithEvents RichTextBox9 As RichTextBox
    Friend WithEvents TabPage433 As TabPage
    Friend WithEvents RichTextBox10 As RichTextBox
    Friend WithEvents TabPage433_2 As TabPage
    Friend WithEvents RichTextBox11 As RichTextBox
    Friend WithEvents TabPageRDF As TabPage
    Friend WithEvents RichTextBox12 As RichTextBox
    Friend WithEvents TabPageIEC60364_5_52 As TabPage
    Friend WithEvents RichTextBox13 As RichTextBox
    Friend WithEvents TabPage522_8_10 As TabPage
    Friend WithEvents RichTextBox14 As RichTextBox
    Friend WithEvents TabPageIEC_522_8_10 As TabPage
    Friend WithEvents richiec522_8_10 As RichTextBox
    Friend WithEvents TabPage434_2 As TabPage
    Friend WithEvents rich_434_2 As RichTextBox
    Friend WithEvents TabPage522_6_202_AMD4_26 As TabPage
    Friend WithEvents RichTextBox15 As RichTextBox
    Friend WithEvents PictureBox5 As PictureBox
    Friend WithEvents TabPage522_6_204_AMD4_26 As TabPage
    Friend WithEvents RichTextBox16 As RichTextBox
    Friend WithEvents PictureBox6 As PictureBox
    Friend WithEvents PictureBox7 As PictureBox
    Friend WithEvents TabPage434_2_AMD4_26 As TabPage
    Friend WithEvents RichTextBox17 As RichTextBox
End Class
