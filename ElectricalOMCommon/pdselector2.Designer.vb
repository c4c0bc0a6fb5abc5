Partial Public Class pdselector2

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.LabelSearch = New System.Windows.Forms.Label()
        Me.TextBoxSearch = New System.Windows.Forms.TextBox()
        Me.CheckBoxSearchAll = New System.Windows.Forms.CheckBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ListBox1 = New System.Windows.Forms.ListBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ListBox2 = New System.Windows.Forms.ListBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ListBox3 = New System.Windows.Forms.ListBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.ListBox4 = New System.Windows.Forms.ListBox()
        Me.ListBoxSearch = New System.Windows.Forms.ListBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.CheckBoxMCB = New System.Windows.Forms.CheckBox()
        Me.CheckBoxMCCB = New System.Windows.Forms.CheckBox()
        Me.CheckBoxACB = New System.Windows.Forms.CheckBox()
        Me.CheckBoxFuse = New System.Windows.Forms.CheckBox()
        Me.CheckBoxRCBO = New System.Windows.Forms.CheckBox()
        Me.CheckBoxRCCB = New System.Windows.Forms.CheckBox()
        Me.CheckBoxRCD = New System.Windows.Forms.CheckBox()
        Me.CheckBoxRelay = New System.Windows.Forms.CheckBox()
        Me.ButtonCheckAll = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.CheckBoxKA = New System.Windows.Forms.CheckBox()
        Me.NumericUpDownKA = New System.Windows.Forms.NumericUpDown()
        Me.LabelkA = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.GroupBoxSupported = New System.Windows.Forms.GroupBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.PictureBox5 = New System.Windows.Forms.PictureBox()
        Me.PictureBox6 = New System.Windows.Forms.PictureBox()
        Me.PictureBox7 = New System.Windows.Forms.PictureBox()
        Me.PictureBox8 = New System.Windows.Forms.PictureBox()
        Me.PictureBox9 = New System.Windows.Forms.PictureBox()
        Me.PictureBox10 = New System.Windows.Forms.PictureBox()
        Me.PictureBox11 = New System.Windows.Forms.PictureBox()
        Me.PictureBox12 = New System.Windows.Forms.PictureBox()
        Me.PictureBox13 = New System.Windows.Forms.PictureBox()
        Me.PictureBox14 = New System.Windows.Forms.PictureBox()
        Me.PictureBox15 = New System.Windows.Forms.PictureBox()
        Me.PictureBox16 = New System.Windows.Forms.PictureBox()
        Me.PictureBox17 = New System.Windows.Forms.PictureBox()
        Me.PictureBox18 = New System.Windows.Forms.PictureBox()
        Me.PictureBoxWylex = New System.Windows.Forms.PictureBox()
        Me.PictureBoxHavells = New System.Windows.Forms.PictureBox()
        Me.PictureBoxMK = New System.Windows.Forms.PictureBox()
        Me.PanelSettings = New System.Windows.Forms.Panel()
        Me.LabelIr = New System.Windows.Forms.Label()
        Me.TextBoxIr = New System.Windows.Forms.TextBox()
        Me.PanelParallelProtection = New System.Windows.Forms.Panel()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.NumericUpDownParallelProtection = New System.Windows.Forms.NumericUpDown()
        Me.LabelParallelDerating = New System.Windows.Forms.Label()
        Me.NumericUpDownParallelDerating = New System.Windows.Forms.NumericUpDown()
        Me.PictureBoxParallel = New System.Windows.Forms.PictureBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.NumericUpDownDC_Ikm = New System.Windows.Forms.NumericUpDown()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.PictureBox29 = New System.Windows.Forms.PictureBox()
        Me.LabelWidth = New System.Windows.Forms.Label()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Panel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBoxSupported.SuspendLayout()
        Me.PanelSettings.SuspendLayout()
        Me.PanelParallelProtection.SuspendLayout()
        CType(Me.NumericUpDownKA, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownParallelProtection, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownParallelDerating, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownDC_Ikm, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LabelSearch
        '
        Me.LabelSearch.Location = New System.Drawing.Point(12, 14)
        Me.LabelSearch.Name = "LabelSearch"
        Me.LabelSearch.Text = "Search:"
        Me.LabelSearch.AutoSize = True
        '
        'TextBoxSearch
        '
        Me.TextBoxSearch.Location = New System.Drawing.Point(70, 11)
        Me.TextBoxSearch.Name = "TextBoxSearch"
        Me.TextBoxSearch.Size = New System.Drawing.Size(430, 20)
        '
        'CheckBoxSearchAll
        '
        Me.CheckBoxSearchAll.Location = New System.Drawing.Point(510, 13)
        Me.CheckBoxSearchAll.Name = "CheckBoxSearchAll"
        Me.CheckBoxSearchAll.Text = "All device types"
        Me.CheckBoxSearchAll.AutoSize = True
        '
        'Panel1
        '
        Me.Panel1.Location = New System.Drawing.Point(12, 40)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(648, 330)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.ListBox1)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.ListBox2)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.ListBox3)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.ListBox4)
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(0, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "Manufacturer"
        Me.Label1.AutoSize = True
        '
        'ListBox1
        '
        Me.ListBox1.Location = New System.Drawing.Point(0, 18)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(170, 306)
        Me.ListBox1.IntegralHeight = False
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(176, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Text = "Type"
        Me.Label2.AutoSize = True
        '
        'ListBox2
        '
        Me.ListBox2.Location = New System.Drawing.Point(176, 18)
        Me.ListBox2.Name = "ListBox2"
        Me.ListBox2.Size = New System.Drawing.Size(150, 306)
        Me.ListBox2.IntegralHeight = False
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(332, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Text = "Family"
        Me.Label3.AutoSize = True
        '
        'ListBox3
        '
        Me.ListBox3.Location = New System.Drawing.Point(332, 18)
        Me.ListBox3.Name = "ListBox3"
        Me.ListBox3.Size = New System.Drawing.Size(220, 306)
        Me.ListBox3.IntegralHeight = False
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(558, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Text = "Rating (A)"
        Me.Label4.AutoSize = True
        '
        'ListBox4
        '
        Me.ListBox4.Location = New System.Drawing.Point(558, 18)
        Me.ListBox4.Name = "ListBox4"
        Me.ListBox4.Size = New System.Drawing.Size(88, 306)
        Me.ListBox4.IntegralHeight = False
        '
        'ListBoxSearch
        '
        Me.ListBoxSearch.Location = New System.Drawing.Point(70, 32)
        Me.ListBoxSearch.Name = "ListBoxSearch"
        Me.ListBoxSearch.Size = New System.Drawing.Size(430, 220)
        Me.ListBoxSearch.IntegralHeight = False
        Me.ListBoxSearch.Visible = False
        Me.ListBoxSearch.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.ListBoxSearch.ItemHeight = 18
        '
        'GroupBox1
        '
        Me.GroupBox1.Location = New System.Drawing.Point(668, 40)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(224, 214)
        Me.GroupBox1.Text = "Device types"
        Me.GroupBox1.Controls.Add(Me.CheckBoxMCB)
        Me.GroupBox1.Controls.Add(Me.CheckBoxMCCB)
        Me.GroupBox1.Controls.Add(Me.CheckBoxACB)
        Me.GroupBox1.Controls.Add(Me.CheckBoxFuse)
        Me.GroupBox1.Controls.Add(Me.CheckBoxRCBO)
        Me.GroupBox1.Controls.Add(Me.CheckBoxRCCB)
        Me.GroupBox1.Controls.Add(Me.CheckBoxRCD)
        Me.GroupBox1.Controls.Add(Me.CheckBoxRelay)
        Me.GroupBox1.Controls.Add(Me.ButtonCheckAll)
        Me.GroupBox1.Controls.Add(Me.Button2)
        Me.GroupBox1.Controls.Add(Me.CheckBoxKA)
        Me.GroupBox1.Controls.Add(Me.NumericUpDownKA)
        Me.GroupBox1.Controls.Add(Me.LabelkA)
        Me.GroupBox1.Controls.Add(Me.Label5)
        '
        'CheckBoxMCB
        '
        Me.CheckBoxMCB.Location = New System.Drawing.Point(32, 20)
        Me.CheckBoxMCB.Name = "CheckBoxMCB"
        Me.CheckBoxMCB.Text = "MCB"
        Me.CheckBoxMCB.AutoSize = True
        '
        'CheckBoxMCCB
        '
        Me.CheckBoxMCCB.Location = New System.Drawing.Point(32, 44)
        Me.CheckBoxMCCB.Name = "CheckBoxMCCB"
        Me.CheckBoxMCCB.Text = "MCCB"
        Me.CheckBoxMCCB.AutoSize = True
        '
        'CheckBoxACB
        '
        Me.CheckBoxACB.Location = New System.Drawing.Point(32, 68)
        Me.CheckBoxACB.Name = "CheckBoxACB"
        Me.CheckBoxACB.Text = "ACB"
        Me.CheckBoxACB.AutoSize = True
        '
        'CheckBoxFuse
        '
        Me.CheckBoxFuse.Location = New System.Drawing.Point(32, 92)
        Me.CheckBoxFuse.Name = "CheckBoxFuse"
        Me.CheckBoxFuse.Text = "Fuse"
        Me.CheckBoxFuse.AutoSize = True
        '
        'CheckBoxRCBO
        '
        Me.CheckBoxRCBO.Location = New System.Drawing.Point(136, 20)
        Me.CheckBoxRCBO.Name = "CheckBoxRCBO"
        Me.CheckBoxRCBO.Text = "RCBO"
        Me.CheckBoxRCBO.AutoSize = True
        '
        'CheckBoxRCCB
        '
        Me.CheckBoxRCCB.Location = New System.Drawing.Point(136, 44)
        Me.CheckBoxRCCB.Name = "CheckBoxRCCB"
        Me.CheckBoxRCCB.Text = "RCCB"
        Me.CheckBoxRCCB.AutoSize = True
        '
        'CheckBoxRCD
        '
        Me.CheckBoxRCD.Location = New System.Drawing.Point(136, 68)
        Me.CheckBoxRCD.Name = "CheckBoxRCD"
        Me.CheckBoxRCD.Text = "RCD"
        Me.CheckBoxRCD.AutoSize = True
        '
        'CheckBoxRelay
        '
        Me.CheckBoxRelay.Location = New System.Drawing.Point(136, 92)
        Me.CheckBoxRelay.Name = "CheckBoxRelay"
        Me.CheckBoxRelay.Text = "Relay"
        Me.CheckBoxRelay.AutoSize = True
        '
        'ButtonCheckAll
        '
        Me.ButtonCheckAll.Location = New System.Drawing.Point(10, 118)
        Me.ButtonCheckAll.Name = "ButtonCheckAll"
        Me.ButtonCheckAll.Size = New System.Drawing.Size(96, 23)
        Me.ButtonCheckAll.Text = "Check all"
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(114, 118)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(96, 23)
        Me.Button2.Text = "Clear all"
        '
        'CheckBoxKA
        '
        Me.CheckBoxKA.Location = New System.Drawing.Point(10, 152)
        Me.CheckBoxKA.Name = "CheckBoxKA"
        Me.CheckBoxKA.Text = "Breaking capacity at least"
        Me.CheckBoxKA.AutoSize = True
        '
        'NumericUpDownKA
        '
        Me.NumericUpDownKA.Location = New System.Drawing.Point(10, 176)
        Me.NumericUpDownKA.Name = "NumericUpDownKA"
        Me.NumericUpDownKA.Size = New System.Drawing.Size(70, 20)
        Me.NumericUpDownKA.DecimalPlaces = 1
        Me.NumericUpDownKA.Maximum = 200D
        Me.NumericUpDownKA.Value = 6D
        '
        'LabelkA
        '
        Me.LabelkA.Location = New System.Drawing.Point(84, 179)
        Me.LabelkA.Name = "LabelkA"
        Me.LabelkA.Text = "kA"
        Me.LabelkA.AutoSize = True
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(110, 179)
        Me.Label5.Name = "Label5"
        Me.Label5.Text = ""
        Me.Label5.AutoSize = True
        '
        'GroupBoxSupported
        '
        Me.GroupBoxSupported.Location = New System.Drawing.Point(668, 260)
        Me.GroupBoxSupported.Name = "GroupBoxSupported"
        Me.GroupBoxSupported.Size = New System.Drawing.Size(224, 110)
        Me.GroupBoxSupported.Text = "Supported manufacturers"
        Me.GroupBoxSupported.Controls.Add(Me.PictureBox1)
        Me.GroupBoxSupported.Controls.Add(Me.PictureBox2)
        Me.GroupBoxSupported.Controls.Add(Me.PictureBox3)
        Me.GroupBoxSupported.Controls.Add(Me.PictureBox4)
        Me.GroupBoxSupported.Controls.Add(Me.PictureBox5)
        Me.GroupBoxSupported.Controls.Add(Me.PictureBox6)
        Me.GroupBoxSupported.Controls.Add(Me.PictureBox7)
        Me.GroupBoxSupported.Controls.Add(Me.PictureBox8)
        Me.GroupBoxSupported.Controls.Add(Me.PictureBox9)
        Me.GroupBoxSupported.Controls.Add(Me.PictureBox10)
        Me.GroupBoxSupported.Controls.Add(Me.PictureBox11)
        Me.GroupBoxSupported.Controls.Add(Me.PictureBox12)
        Me.GroupBoxSupported.Controls.Add(Me.PictureBox13)
        Me.GroupBoxSupported.Controls.Add(Me.PictureBox14)
        Me.GroupBoxSupported.Controls.Add(Me.PictureBox15)
        Me.GroupBoxSupported.Controls.Add(Me.PictureBox16)
        Me.GroupBoxSupported.Controls.Add(Me.PictureBox17)
        Me.GroupBoxSupported.Controls.Add(Me.PictureBox18)
        Me.GroupBoxSupported.Controls.Add(Me.PictureBoxWylex)
        Me.GroupBoxSupported.Controls.Add(Me.PictureBoxHavells)
        Me.GroupBoxSupported.Controls.Add(Me.PictureBoxMK)
        '
        'PictureBox1
        '
        Me.PictureBox1.Location = New System.Drawing.Point(8, 18)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(26, 26)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.Tag = "Alsthom T + D"
        Me.PictureBox1.Cursor = System.Windows.Forms.Cursors.Hand
        '
        'PictureBox2
        '
        Me.PictureBox2.Location = New System.Drawing.Point(38, 18)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(26, 26)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox2.Tag = "Bill Switchgear"
        Me.PictureBox2.Cursor = System.Windows.Forms.Cursors.Hand
        '
        'PictureBox3
        '
        Me.PictureBox3.Location = New System.Drawing.Point(68, 18)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(26, 26)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox3.Tag = "Crabtree"
        Me.PictureBox3.Cursor = System.Windows.Forms.Cursors.Hand
        '
        'PictureBox4
        '
        Me.PictureBox4.Location = New System.Drawing.Point(98, 18)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(26, 26)
        Me.PictureBox4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox4.Tag = "Doepke"
        Me.PictureBox4.Cursor = System.Windows.Forms.Cursors.Hand
        '
        'PictureBox5
        '
        Me.PictureBox5.Location = New System.Drawing.Point(128, 18)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(26, 26)
        Me.PictureBox5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox5.Tag = "Dorman Smith"
        Me.PictureBox5.Cursor = System.Windows.Forms.Cursors.Hand
        '
        'PictureBox6
        '
        Me.PictureBox6.Location = New System.Drawing.Point(158, 18)
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.Size = New System.Drawing.Size(26, 26)
        Me.PictureBox6.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox6.Tag = "Hager"
        Me.PictureBox6.Cursor = System.Windows.Forms.Cursors.Hand
        '
        'PictureBox7
        '
        Me.PictureBox7.Location = New System.Drawing.Point(188, 18)
        Me.PictureBox7.Name = "PictureBox7"
        Me.PictureBox7.Size = New System.Drawing.Size(26, 26)
        Me.PictureBox7.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox7.Tag = "Westinghouse"
        Me.PictureBox7.Cursor = System.Windows.Forms.Cursors.Hand
        '
        'PictureBox8
        '
        Me.PictureBox8.Location = New System.Drawing.Point(8, 48)
        Me.PictureBox8.Name = "PictureBox8"
        Me.PictureBox8.Size = New System.Drawing.Size(26, 26)
        Me.PictureBox8.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox8.Tag = "ABB"
        Me.PictureBox8.Cursor = System.Windows.Forms.Cursors.Hand
        '
        'PictureBox9
        '
        Me.PictureBox9.Location = New System.Drawing.Point(38, 48)
        Me.PictureBox9.Name = "PictureBox9"
        Me.PictureBox9.Size = New System.Drawing.Size(26, 26)
        Me.PictureBox9.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox9.Tag = "Terasaki"
        Me.PictureBox9.Cursor = System.Windows.Forms.Cursors.Hand
        '
        'PictureBox10
        '
        Me.PictureBox10.Location = New System.Drawing.Point(68, 48)
        Me.PictureBox10.Name = "PictureBox10"
        Me.PictureBox10.Size = New System.Drawing.Size(26, 26)
        Me.PictureBox10.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox10.Tag = "Scolmore"
        Me.PictureBox10.Cursor = System.Windows.Forms.Cursors.Hand
        '
        'PictureBox11
        '
        Me.PictureBox11.Location = New System.Drawing.Point(98, 48)
        Me.PictureBox11.Name = "PictureBox11"
        Me.PictureBox11.Size = New System.Drawing.Size(26, 26)
        Me.PictureBox11.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox11.Tag = "Siemens"
        Me.PictureBox11.Cursor = System.Windows.Forms.Cursors.Hand
        '
        'PictureBox12
        '
        Me.PictureBox12.Location = New System.Drawing.Point(128, 48)
        Me.PictureBox12.Name = "PictureBox12"
        Me.PictureBox12.Size = New System.Drawing.Size(26, 26)
        Me.PictureBox12.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox12.Tag = "Proteus"
        Me.PictureBox12.Cursor = System.Windows.Forms.Cursors.Hand
        '
        'PictureBox13
        '
        Me.PictureBox13.Location = New System.Drawing.Point(158, 48)
        Me.PictureBox13.Name = "PictureBox13"
        Me.PictureBox13.Size = New System.Drawing.Size(26, 26)
        Me.PictureBox13.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox13.Tag = "Eaton"
        Me.PictureBox13.Cursor = System.Windows.Forms.Cursors.Hand
        '
        'PictureBox14
        '
        Me.PictureBox14.Location = New System.Drawing.Point(188, 48)
        Me.PictureBox14.Name = "PictureBox14"
        Me.PictureBox14.Size = New System.Drawing.Size(26, 26)
        Me.PictureBox14.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox14.Tag = "Schneider Electric"
        Me.PictureBox14.Cursor = System.Windows.Forms.Cursors.Hand
        '
        'PictureBox15
        '
        Me.PictureBox15.Location = New System.Drawing.Point(8, 78)
        Me.PictureBox15.Name = "PictureBox15"
        Me.PictureBox15.Size = New System.Drawing.Size(26, 26)
        Me.PictureBox15.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox15.Tag = "Legrand"
        Me.PictureBox15.Cursor = System.Windows.Forms.Cursors.Hand
        '
        'PictureBox16
        '
        Me.PictureBox16.Location = New System.Drawing.Point(38, 78)
        Me.PictureBox16.Name = "PictureBox16"
        Me.PictureBox16.Size = New System.Drawing.Size(26, 26)
        Me.PictureBox16.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox16.Tag = "Generic"
        Me.PictureBox16.Cursor = System.Windows.Forms.Cursors.Hand
        '
        'PictureBox17
        '
        Me.PictureBox17.Location = New System.Drawing.Point(68, 78)
        Me.PictureBox17.Name = "PictureBox17"
        Me.PictureBox17.Size = New System.Drawing.Size(26, 26)
        Me.PictureBox17.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox17.Tag = "Chint"
        Me.PictureBox17.Cursor = System.Windows.Forms.Cursors.Hand
        '
        'PictureBox18
        '
        Me.PictureBox18.Location = New System.Drawing.Point(98, 78)
        Me.PictureBox18.Name = "PictureBox18"
        Me.PictureBox18.Size = New System.Drawing.Size(26, 26)
        Me.PictureBox18.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox18.Tag = "Contactum"
        Me.PictureBox18.Cursor = System.Windows.Forms.Cursors.Hand
        '
        'PictureBoxWylex
        '
        Me.PictureBoxWylex.Location = New System.Drawing.Point(128, 78)
        Me.PictureBoxWylex.Name = "PictureBoxWylex"
        Me.PictureBoxWylex.Size = New System.Drawing.Size(26, 26)
        Me.PictureBoxWylex.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBoxWylex.Tag = "Wylex"
        Me.PictureBoxWylex.Cursor = System.Windows.Forms.Cursors.Hand
        '
        'PictureBoxHavells
        '
        Me.PictureBoxHavells.Location = New System.Drawing.Point(158, 78)
        Me.PictureBoxHavells.Name = "PictureBoxHavells"
        Me.PictureBoxHavells.Size = New System.Drawing.Size(26, 26)
        Me.PictureBoxHavells.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBoxHavells.Tag = "Havells"
        Me.PictureBoxHavells.Cursor = System.Windows.Forms.Cursors.Hand
        '
        'PictureBoxMK
        '
        Me.PictureBoxMK.Location = New System.Drawing.Point(188, 78)
        Me.PictureBoxMK.Name = "PictureBoxMK"
        Me.PictureBoxMK.Size = New System.Drawing.Size(26, 26)
        Me.PictureBoxMK.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBoxMK.Tag = "MK"
        Me.PictureBoxMK.Cursor = System.Windows.Forms.Cursors.Hand
        '
        'PanelSettings
        '
        Me.PanelSettings.Location = New System.Drawing.Point(12, 376)
        Me.PanelSettings.Name = "PanelSettings"
        Me.PanelSettings.Size = New System.Drawing.Size(648, 170)
        Me.PanelSettings.AutoScroll = True
        Me.PanelSettings.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelSettings.Controls.Add(Me.LabelIr)
        Me.PanelSettings.Controls.Add(Me.TextBoxIr)
        '
        'LabelIr
        '
        Me.LabelIr.Location = New System.Drawing.Point(4, 6)
        Me.LabelIr.Name = "LabelIr"
        Me.LabelIr.Text = "Ir (A)"
        Me.LabelIr.AutoSize = True
        '
        'TextBoxIr
        '
        Me.TextBoxIr.Location = New System.Drawing.Point(48, 3)
        Me.TextBoxIr.Name = "TextBoxIr"
        Me.TextBoxIr.Size = New System.Drawing.Size(80, 20)
        Me.TextBoxIr.ReadOnly = True
        '
        'PanelParallelProtection
        '
        Me.PanelParallelProtection.Location = New System.Drawing.Point(668, 376)
        Me.PanelParallelProtection.Name = "PanelParallelProtection"
        Me.PanelParallelProtection.Size = New System.Drawing.Size(224, 64)
        Me.PanelParallelProtection.Controls.Add(Me.Label8)
        Me.PanelParallelProtection.Controls.Add(Me.NumericUpDownParallelProtection)
        Me.PanelParallelProtection.Controls.Add(Me.LabelParallelDerating)
        Me.PanelParallelProtection.Controls.Add(Me.NumericUpDownParallelDerating)
        Me.PanelParallelProtection.Controls.Add(Me.PictureBoxParallel)
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(0, 6)
        Me.Label8.Name = "Label8"
        Me.Label8.Text = "Devices in parallel"
        Me.Label8.AutoSize = True
        '
        'NumericUpDownParallelProtection
        '
        Me.NumericUpDownParallelProtection.Location = New System.Drawing.Point(140, 3)
        Me.NumericUpDownParallelProtection.Name = "NumericUpDownParallelProtection"
        Me.NumericUpDownParallelProtection.Size = New System.Drawing.Size(60, 20)
        Me.NumericUpDownParallelProtection.Minimum = 1D
        Me.NumericUpDownParallelProtection.Maximum = 20D
        Me.NumericUpDownParallelProtection.Value = 1D
        '
        'LabelParallelDerating
        '
        Me.LabelParallelDerating.Location = New System.Drawing.Point(0, 34)
        Me.LabelParallelDerating.Name = "LabelParallelDerating"
        Me.LabelParallelDerating.Text = "Derating"
        Me.LabelParallelDerating.AutoSize = True
        '
        'NumericUpDownParallelDerating
        '
        Me.NumericUpDownParallelDerating.Location = New System.Drawing.Point(140, 31)
        Me.NumericUpDownParallelDerating.Name = "NumericUpDownParallelDerating"
        Me.NumericUpDownParallelDerating.Size = New System.Drawing.Size(60, 20)
        Me.NumericUpDownParallelDerating.DecimalPlaces = 2
        Me.NumericUpDownParallelDerating.Increment = 0.01D
        Me.NumericUpDownParallelDerating.Minimum = 0.01D
        Me.NumericUpDownParallelDerating.Maximum = 1D
        Me.NumericUpDownParallelDerating.Value = 1D
        '
        'PictureBoxParallel
        '
        Me.PictureBoxParallel.Location = New System.Drawing.Point(204, 4)
        Me.PictureBoxParallel.Name = "PictureBoxParallel"
        Me.PictureBoxParallel.Size = New System.Drawing.Size(16, 16)
        Me.PictureBoxParallel.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(668, 450)
        Me.Label11.Name = "Label11"
        Me.Label11.Text = "DC Ikm"
        Me.Label11.AutoSize = True
        '
        'NumericUpDownDC_Ikm
        '
        Me.NumericUpDownDC_Ikm.Location = New System.Drawing.Point(808, 447)
        Me.NumericUpDownDC_Ikm.Name = "NumericUpDownDC_Ikm"
        Me.NumericUpDownDC_Ikm.Size = New System.Drawing.Size(60, 20)
        Me.NumericUpDownDC_Ikm.DecimalPlaces = 2
        Me.NumericUpDownDC_Ikm.Increment = 0.01D
        Me.NumericUpDownDC_Ikm.Maximum = 100D
        Me.NumericUpDownDC_Ikm.Value = 1D
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(12, 556)
        Me.Label6.Name = "Label6"
        Me.Label6.Text = ""
        Me.Label6.AutoSize = True
        '
        'PictureBox29
        '
        Me.PictureBox29.Location = New System.Drawing.Point(872, 448)
        Me.PictureBox29.Name = "PictureBox29"
        Me.PictureBox29.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox29.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'LabelWidth
        '
        Me.LabelWidth.Location = New System.Drawing.Point(0, 0)
        Me.LabelWidth.Name = "LabelWidth"
        Me.LabelWidth.Text = ""
        Me.LabelWidth.AutoSize = True
        Me.LabelWidth.Visible = False
        '
        'OK_Button
        '
        Me.OK_Button.Location = New System.Drawing.Point(796, 550)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(96, 26)
        Me.OK_Button.Text = "OK"
        '
        'pdselector2
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(904, 588)
        Me.Controls.Add(Me.ListBoxSearch)
        Me.Controls.Add(Me.LabelSearch)
        Me.Controls.Add(Me.TextBoxSearch)
        Me.Controls.Add(Me.CheckBoxSearchAll)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBoxSupported)
        Me.Controls.Add(Me.PanelSettings)
        Me.Controls.Add(Me.PanelParallelProtection)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.NumericUpDownDC_Ikm)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.PictureBox29)
        Me.Controls.Add(Me.LabelWidth)
        Me.Controls.Add(Me.OK_Button)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "pdselector2"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Protective device"
        CType(Me.NumericUpDownKA, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownParallelProtection, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownParallelDerating, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownDC_Ikm, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBoxSupported.ResumeLayout(False)
        Me.GroupBoxSupported.PerformLayout()
        Me.PanelSettings.ResumeLayout(False)
        Me.PanelSettings.PerformLayout()
        Me.PanelParallelProtection.ResumeLayout(False)
        Me.PanelParallelProtection.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()
        ' The search handlers in pdselector2.Search.vb carry no Handles clause and are joined here.
        AddHandler Me.ListBoxSearch.DrawItem, AddressOf Me.ListBoxSearch_DrawItem
        AddHandler Me.ListBoxSearch.KeyDown, AddressOf Me.ListBoxSearch_KeyDown
        AddHandler Me.ListBoxSearch.MouseDoubleClick, AddressOf Me.ListBoxSearch_MouseDoubleClick
        AddHandler Me.ListBoxSearch.MouseMove, AddressOf Me.ListBoxSearch_MouseMove
        AddHandler Me.TextBoxSearch.TextChanged, AddressOf Me.TextBoxSearch_TextChanged
        AddHandler Me.TextBoxSearch.Enter, AddressOf Me.TextBoxSearch_Enter
        AddHandler Me.TextBoxSearch.PreviewKeyDown, AddressOf Me.TextBoxSearch_PreviewKeyDown
        AddHandler Me.TextBoxSearch.KeyDown, AddressOf Me.TextBoxSearch_KeyDown
        AddHandler Me.TextBoxSearch.MouseUp, AddressOf Me.TextBoxSearch_MouseUp
        AddHandler Me.CheckBoxSearchAll.CheckedChanged, AddressOf Me.CheckBoxSearchAll_CheckedChanged
    End Sub

End Class
