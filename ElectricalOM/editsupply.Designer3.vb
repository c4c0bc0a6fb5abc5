Partial Class editsupply
    Inherits System.Windows.Forms.Form

    'The part of InitializeComponent that places the tab pages and the controls they hold.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart3()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.PictureBox9 = New System.Windows.Forms.PictureBox()
        Me.TextBox29 = New System.Windows.Forms.TextBox()
        Me.TextBox22 = New System.Windows.Forms.TextBox()
        Me.NumericUpDown1 = New System.Windows.Forms.NumericUpDown()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.TabControl1.Controls.Add(Me.TabPageSupplyMethod)
        Me.TabControl1.Controls.Add(Me.TabPageEarthing)
        Me.TabControl1.Controls.Add(Me.TabPagePremises)
        Me.TabControl1.Controls.Add(Me.TabPageOthers)
        Me.TabControl1.Controls.Add(Me.TabPageHV)
        Me.TabControl1.Controls.Add(Me.TabPageProsumer)
        Me.TabControl1.Controls.Add(Me.TabPageOther)
        Me.TabPageSupplyMethod.Controls.Add(Me.Label26)
        Me.TabPageSupplyMethod.Controls.Add(Me.ComboBox4)
        Me.TabPageSupplyMethod.Controls.Add(Me.ComboBoxNEC_List)
        Me.TabPageSupplyMethod.Controls.Add(Me.Panel5)
        Me.TabPageSupplyMethod.Controls.Add(Me.PanelSourceCharacteristics)
        Me.TabPageSupplyMethod.Controls.Add(Me.CheckBoxExtraCables)
        Me.TabPageSupplyMethod.Controls.Add(Me.Button6)
        Me.TabPageSupplyMethod.Controls.Add(Me.GroupBox1)
        Me.TabPageSupplyMethod.Controls.Add(Me.GroupBoxIp)
        Me.TabPageSupplyMethod.Controls.Add(Me.GroupBoxIpn)
        Me.TabPageSupplyMethod.Controls.Add(Me.GroupBoxEF)
        Me.TabPageSupplyMethod.Controls.Add(Me.GroupBox10)
        Me.TabPageSupplyMethod.Controls.Add(Me.Label66)
        Me.TabPageSupplyMethod.Controls.Add(Me.ComboBoxConnection)
        Me.TabPageSupplyMethod.Controls.Add(Me.PictureBoxConnection)
        Me.TabPageSupplyMethod.Controls.Add(Me.CheckBoxReg411_3_1_2)
        Me.TabPageSupplyMethod.Controls.Add(Me.PictureBoxReg411_3_1_2)
        Me.TabPageSupplyMethod.Controls.Add(Me.TextBox11)
        Me.TabPageSupplyMethod.Controls.Add(Me.TextBox15)
        Me.TabPageSupplyMethod.Controls.Add(Me.TextBox16)
        Me.TabPageSupplyMethod.Controls.Add(Me.Label18)
        Me.TabPageSupplyMethod.Controls.Add(Me.TextBox17)
        Me.TabPageSupplyMethod.Controls.Add(Me.Label17)
        Me.TabPageSupplyMethod.Controls.Add(Me.Label19)
        Me.TabPageSupplyMethod.Controls.Add(Me.Label20)
        Me.TabPageSupplyMethod.Controls.Add(Me.TextBox14)
        Me.TabPageSupplyMethod.Controls.Add(Me.TextBox13)
        Me.TabPageSupplyMethod.Controls.Add(Me.TextBox12)
        Me.TabPageSupplyMethod.Controls.Add(Me.TextBox18)
        Me.TabPageSupplyMethod.Controls.Add(Me.TextBox19)
        Me.TabPageSupplyMethod.Controls.Add(Me.TextBox20)
        Me.TabPageSupplyMethod.Controls.Add(Me.TextBox22)
        Me.TabPageSupplyMethod.Controls.Add(Me.TextBox29)
        Me.TabPageSupplyMethod.Controls.Add(Me.Label16)
        Me.TabPageSupplyMethod.Controls.Add(Me.NumericUpDown1)
        Me.TabPageSupplyMethod.Controls.Add(Me.PictureBox1)
        Me.PanelSourceCharacteristics.Controls.Add(Me.Label47)
        Me.PanelSourceCharacteristics.Controls.Add(Me.NumericUpDown3)
        Me.PanelSourceCharacteristics.Controls.Add(Me.Label32)
        Me.PanelSourceCharacteristics.Controls.Add(Me.ComboBox2)
        Me.PanelSourceCharacteristics.Controls.Add(Me.Label60)
        Me.PanelSourceCharacteristics.Controls.Add(Me.ComboBox8)
        Me.PanelSourceCharacteristics.Controls.Add(Me.LabelTPNV)
        Me.PanelSourceCharacteristics.Controls.Add(Me.Label25)
        Me.PanelSourceCharacteristics.Controls.Add(Me.NumericUpDownTransformerV)
        Me.PanelSourceCharacteristics.Controls.Add(Me.LinkLabelVoltageRegulation)
        Me.PanelSourceCharacteristics.Controls.Add(Me.GroupBox2)
        Me.PanelSourceCharacteristics.Controls.Add(Me.LabelPhase)
        Me.PanelSourceCharacteristics.Controls.Add(Me.ComboBoxPhase)
        Me.PanelSourceCharacteristics.Controls.Add(Me.ComboBoxTN_Type)
        Me.PanelSourceCharacteristics.Controls.Add(Me.ComboBoxTNCStype)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBoxIpn.Controls.Add(Me.Label7)
        Me.GroupBoxIpn.Controls.Add(Me.TextBoxIsc1ph)
        Me.GroupBoxIpn.Controls.Add(Me.Label11)
        Me.GroupBoxIpn.Controls.Add(Me.TextBoxZpn)
        Me.GroupBoxIpn.Controls.Add(Me.Panel1phAdv)
        Me.Panel1phAdv.Controls.Add(Me.Label48)
        Me.Panel1phAdv.Controls.Add(Me.TextBoxPF_1ph)
        Me.Panel1phAdv.Controls.Add(Me.Label49)
        Me.Panel1phAdv.Controls.Add(Me.TextBoxRpn)
        Me.Panel1phAdv.Controls.Add(Me.Label50)
        Me.Panel1phAdv.Controls.Add(Me.TextBoxXpn)
        Me.GroupBox10.Controls.Add(Me.Label56)
        Me.GroupBox10.Controls.Add(Me.TextBoxIscMin)
        Me.GroupBox10.Controls.Add(Me.Label46)
        Me.GroupBox10.Controls.Add(Me.TextBoxIscMax)
        Me.GroupBox10.Controls.Add(Me.Label61)
        Me.GroupBox10.Controls.Add(Me.TextBoxCmin)
        Me.GroupBox10.Controls.Add(Me.Label62)
        Me.GroupBox10.Controls.Add(Me.TextBoxCmax)
        Me.GroupBox10.Controls.Add(Me.Label63)
        Me.GroupBox10.Controls.Add(Me.TextBoxMotorContribution)
        Me.GroupBox10.Controls.Add(Me.PictureBox2)
        Me.TabPageEarthing.Controls.Add(Me.Label21)
        Me.TabPageEarthing.Controls.Add(Me.PictureBoxElectrodeTN)
        Me.TabPageEarthing.Controls.Add(Me.GroupBox5)
        Me.TabPageEarthing.Controls.Add(Me.Panel3)
        Me.TabPageEarthing.Controls.Add(Me.GroupBox7)
        Me.TabPageEarthing.Controls.Add(Me.GroupBox9)
        Me.TabPageEarthing.Controls.Add(Me.GroupBox4)
        Me.TabPageEarthing.Controls.Add(Me.PanelTT_Ief)
        Me.TabPageEarthing.Controls.Add(Me.Label68)
        Me.TabPageEarthing.Controls.Add(Me.TextBoxNotesForEarthing)
        Me.TabPageEarthing.Controls.Add(Me.LinkLabel1)
        Me.GroupBox5.Controls.Add(Me.rdbSimple)
        Me.GroupBox5.Controls.Add(Me.rdbManually)
        Me.GroupBox5.Controls.Add(Me.rdbCalculator)
        Me.GroupBox5.Controls.Add(Me.NumericUpDownRa_electrode)
        Me.GroupBox5.Controls.Add(Me.Button2)
        Me.GroupBox5.Controls.Add(Me.Button1)
        Me.Panel3.Controls.Add(Me.CheckBoxUseEarthingConductor)
        Me.GroupBox7.Controls.Add(Me.CableSelectionControlEarthingConductor)
        Me.GroupBox7.Controls.Add(Me.PictureBoxEarthConductorAdiabatic)
        Me.GroupBox7.Controls.Add(Me.PictureBoxEarthingCoductorInfo)
        Me.GroupBox9.Controls.Add(Me.CheckBoxUseBondingConductor)
        Me.GroupBox9.Controls.Add(Me.ComboBoxBondingConductor)
        Me.GroupBox9.Controls.Add(Me.ComboBoxBondingMaterial)
        Me.GroupBox9.Controls.Add(Me.PictureBoxBonding)
        Me.GroupBox4.Controls.Add(Me.RadioButtonTableCheck)
        Me.GroupBox4.Controls.Add(Me.RadioButtonAdiabaticCheck)
        Me.TabPageOthers.Controls.Add(Me.GroupBoxMeterTail)
        Me.TabPageOthers.Controls.Add(Me.Panel1)
        Me.TabPageOthers.Controls.Add(Me.GroupBoxEACProtection)
        Me.TabPageOthers.Controls.Add(Me.Panel2)
        Me.TabPageOthers.Controls.Add(Me.GroupBoxShowSymbols)
        Me.TabPageOthers.Controls.Add(Me.GroupBoxVELROTECAirGround)
        Me.TabPageOthers.Controls.Add(Me.CheckBoxIncomerOverload)
        Me.TabPageOthers.Controls.Add(Me.Button5)
        Me.TabPageOthers.Controls.Add(Me.Button8)
        Me.TabPageOthers.Controls.Add(Me.PictureBox9)
        Me.GroupBoxEACProtection.Controls.Add(Me.Label57)
        Me.GroupBoxEACProtection.Controls.Add(Me.PictureBox21)
        Me.TabPageOther.Controls.Add(Me.GroupBox3)
        Me.GroupBox3.Controls.Add(Me.DiscrBtn)
        Me.GroupBox3.Controls.Add(Me.PictureBoxHVDiscrimination)
        '
        'TabControl1
        '
        Me.TabControl1.Location = New System.Drawing.Point(7, 48)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.Size = New System.Drawing.Size(859, 584)
        Me.TabControl1.TabIndex = 0
        '
        'TabPageSupplyMethod
        '
        Me.TabPageSupplyMethod.Location = New System.Drawing.Point(4, 24)
        Me.TabPageSupplyMethod.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageSupplyMethod.Size = New System.Drawing.Size(851, 556)
        Me.TabPageSupplyMethod.Name = "TabPageSupplyMethod"
        Me.TabPageSupplyMethod.TabIndex = 0
        Me.TabPageSupplyMethod.Text = "Source properties"
        Me.TabPageSupplyMethod.UseVisualStyleBackColor = True
        '
        'TabPageEarthing
        '
        Me.TabPageEarthing.Location = New System.Drawing.Point(4, 24)
        Me.TabPageEarthing.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageEarthing.Size = New System.Drawing.Size(851, 556)
        Me.TabPageEarthing.Name = "TabPageEarthing"
        Me.TabPageEarthing.TabIndex = 1
        Me.TabPageEarthing.Text = "Earthing"
        Me.TabPageEarthing.UseVisualStyleBackColor = True
        '
        'TabPageOthers
        '
        Me.TabPageOthers.Location = New System.Drawing.Point(4, 24)
        Me.TabPageOthers.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageOthers.Size = New System.Drawing.Size(851, 556)
        Me.TabPageOthers.Name = "TabPageOthers"
        Me.TabPageOthers.TabIndex = 3
        Me.TabPageOthers.Text = "LV Protective device"
        Me.TabPageOthers.UseVisualStyleBackColor = True
        '
        'ComboBoxNEC_List
        '
        Me.ComboBoxNEC_List.Location = New System.Drawing.Point(15, 78)
        Me.ComboBoxNEC_List.Size = New System.Drawing.Size(130, 23)
        Me.ComboBoxNEC_List.Name = "ComboBoxNEC_List"
        Me.ComboBoxNEC_List.TabIndex = 2
        Me.ComboBoxNEC_List.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxNEC_List.Items.AddRange(New Object() {"User defined source/origin point", "Transformer", "Generator"})
        Me.ComboBoxNEC_List.Visible = False
        '
        'PanelSourceCharacteristics
        '
        Me.PanelSourceCharacteristics.Location = New System.Drawing.Point(0, 40)
        Me.PanelSourceCharacteristics.Size = New System.Drawing.Size(851, 160)
        Me.PanelSourceCharacteristics.Name = "PanelSourceCharacteristics"
        Me.PanelSourceCharacteristics.TabIndex = 4
        '
        'GroupBoxIpn
        '
        Me.GroupBoxIpn.Location = New System.Drawing.Point(7, 342)
        Me.GroupBoxIpn.Size = New System.Drawing.Size(272, 143)
        Me.GroupBoxIpn.Name = "GroupBoxIpn"
        Me.GroupBoxIpn.TabIndex = 9
        Me.GroupBoxIpn.Text = "Prospective Short Circuit Current L-N"
        '
        'GroupBox10
        '
        Me.GroupBox10.Location = New System.Drawing.Point(706, 205)
        Me.GroupBox10.Size = New System.Drawing.Size(138, 131)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.TabIndex = 11
        Me.GroupBox10.Text = "10"
        '
        'Label66
        '
        Me.Label66.Location = New System.Drawing.Point(15, 358)
        Me.Label66.Size = New System.Drawing.Size(160, 15)
        Me.Label66.Name = "Label66"
        Me.Label66.TabIndex = 12
        Me.Label66.Text = "LV Connection"
        '
        'ComboBoxConnection
        '
        Me.ComboBoxConnection.Location = New System.Drawing.Point(15, 386)
        Me.ComboBoxConnection.Size = New System.Drawing.Size(130, 23)
        Me.ComboBoxConnection.Name = "ComboBoxConnection"
        Me.ComboBoxConnection.TabIndex = 13
        Me.ComboBoxConnection.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxConnection.Items.AddRange(New Object() {"Star", "Delta"})
        '
        'PictureBoxConnection
        '
        Me.PictureBoxConnection.Location = New System.Drawing.Point(15, 414)
        Me.PictureBoxConnection.Size = New System.Drawing.Size(23, 23)
        Me.PictureBoxConnection.Name = "PictureBoxConnection"
        Me.PictureBoxConnection.TabIndex = 14
        Me.PictureBoxConnection.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'CheckBoxReg411_3_1_2
        '
        Me.CheckBoxReg411_3_1_2.Location = New System.Drawing.Point(15, 442)
        Me.CheckBoxReg411_3_1_2.Size = New System.Drawing.Size(200, 23)
        Me.CheckBoxReg411_3_1_2.Name = "CheckBoxReg411_3_1_2"
        Me.CheckBoxReg411_3_1_2.TabIndex = 15
        Me.CheckBoxReg411_3_1_2.Text = "Reg411_3_1_2"
        Me.CheckBoxReg411_3_1_2.UseVisualStyleBackColor = True
        '
        'PictureBoxReg411_3_1_2
        '
        Me.PictureBoxReg411_3_1_2.Location = New System.Drawing.Point(15, 470)
        Me.PictureBoxReg411_3_1_2.Size = New System.Drawing.Size(23, 23)
        Me.PictureBoxReg411_3_1_2.Name = "PictureBoxReg411_3_1_2"
        Me.PictureBoxReg411_3_1_2.TabIndex = 16
        Me.PictureBoxReg411_3_1_2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'TextBox11
        '
        Me.TextBox11.Visible = False
        '
        'TextBox15
        '
        Me.TextBox15.Visible = False
        '
        'TextBox16
        '
        Me.TextBox16.Visible = False
        '
        'Label18
        '
        Me.Label18.Visible = False
        '
        'TextBox17
        '
        Me.TextBox17.Visible = False
        '
        'Label17
        '
        Me.Label17.Visible = False
        '
        'Label19
        '
        Me.Label19.Visible = False
        '
        'Label20
        '
        Me.Label20.Visible = False
        '
        'TextBox14
        '
        Me.TextBox14.Visible = False
        '
        'TextBox13
        '
        Me.TextBox13.Visible = False
        '
        'TextBox12
        '
        Me.TextBox12.Visible = False
        '
        'TextBox18
        '
        Me.TextBox18.Visible = False
        '
        'TextBox19
        '
        Me.TextBox19.Visible = False
        '
        'TextBox20
        '
        Me.TextBox20.Visible = False
        '
        'TextBox22
        '
        Me.TextBox22.Location = New System.Drawing.Point(15, 890)
        Me.TextBox22.Size = New System.Drawing.Size(130, 23)
        Me.TextBox22.Name = "TextBox22"
        Me.TextBox22.TabIndex = 31
        Me.TextBox22.Visible = False
        '
        'TextBox29
        '
        Me.TextBox29.Location = New System.Drawing.Point(15, 918)
        Me.TextBox29.Size = New System.Drawing.Size(130, 23)
        Me.TextBox29.Name = "TextBox29"
        Me.TextBox29.TabIndex = 32
        Me.TextBox29.Visible = False
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(15, 946)
        Me.Label16.Size = New System.Drawing.Size(160, 15)
        Me.Label16.Name = "Label16"
        Me.Label16.TabIndex = 33
        Me.Label16.Text = "16"
        Me.Label16.Visible = False
        '
        'NumericUpDown1
        '
        Me.NumericUpDown1.Location = New System.Drawing.Point(15, 974)
        Me.NumericUpDown1.Size = New System.Drawing.Size(130, 23)
        Me.NumericUpDown1.Name = "NumericUpDown1"
        Me.NumericUpDown1.TabIndex = 34
        Me.NumericUpDown1.Visible = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Location = New System.Drawing.Point(15, 1002)
        Me.PictureBox1.Size = New System.Drawing.Size(23, 23)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabIndex = 35
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.Visible = False
        '
        'LabelTPNV
        '
        Me.LabelTPNV.Location = New System.Drawing.Point(10, 190)
        Me.LabelTPNV.Size = New System.Drawing.Size(160, 15)
        Me.LabelTPNV.Name = "LabelTPNV"
        Me.LabelTPNV.TabIndex = 6
        Me.LabelTPNV.Text = "TPNV"
        '
        'Label25
        '
        Me.Label25.Location = New System.Drawing.Point(10, 218)
        Me.Label25.Size = New System.Drawing.Size(160, 15)
        Me.Label25.Name = "Label25"
        Me.Label25.TabIndex = 7
        Me.Label25.Text = "L1-L2 (V)"
        '
        'LabelPhase
        '
        Me.LabelPhase.Location = New System.Drawing.Point(9, 22)
        Me.LabelPhase.Size = New System.Drawing.Size(50, 15)
        Me.LabelPhase.Name = "LabelPhase"
        Me.LabelPhase.TabIndex = 11
        Me.LabelPhase.Text = "Phase"
        '
        'ComboBoxPhase
        '
        Me.ComboBoxPhase.Location = New System.Drawing.Point(181, 19)
        Me.ComboBoxPhase.Size = New System.Drawing.Size(73, 23)
        Me.ComboBoxPhase.Name = "ComboBoxPhase"
        Me.ComboBoxPhase.TabIndex = 12
        Me.ComboBoxPhase.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxPhase.Items.AddRange(New Object() {"L1", "L2", "L3"})
        '
        'ComboBoxTN_Type
        '
        Me.ComboBoxTN_Type.Location = New System.Drawing.Point(260, 84)
        Me.ComboBoxTN_Type.Size = New System.Drawing.Size(73, 23)
        Me.ComboBoxTN_Type.Name = "ComboBoxTN_Type"
        Me.ComboBoxTN_Type.TabIndex = 13
        Me.ComboBoxTN_Type.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'ComboBoxTNCStype
        '
        Me.ComboBoxTNCStype.Location = New System.Drawing.Point(340, 84)
        Me.ComboBoxTNCStype.Size = New System.Drawing.Size(73, 23)
        Me.ComboBoxTNCStype.Name = "ComboBoxTNCStype"
        Me.ComboBoxTNCStype.TabIndex = 14
        Me.ComboBoxTNCStype.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxTNCStype.Items.AddRange(New Object() {"PME", "PNB"})
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(10, 22)
        Me.Label4.Size = New System.Drawing.Size(160, 15)
        Me.Label4.Name = "Label4"
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "Max permitted voltage drop(%)"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(4, 35)
        Me.Label7.Size = New System.Drawing.Size(43, 15)
        Me.Label7.Name = "Label7"
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "Ipn(kΑ)"
        '
        'TextBoxIsc1ph
        '
        Me.TextBoxIsc1ph.Location = New System.Drawing.Point(55, 32)
        Me.TextBoxIsc1ph.Size = New System.Drawing.Size(65, 23)
        Me.TextBoxIsc1ph.Name = "TextBoxIsc1ph"
        Me.TextBoxIsc1ph.TabIndex = 1
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(149, 36)
        Me.Label11.Size = New System.Drawing.Size(42, 15)
        Me.Label11.Name = "Label11"
        Me.Label11.TabIndex = 2
        Me.Label11.Text = "Zpn(Ω)"
        '
        'TextBoxZpn
        '
        Me.TextBoxZpn.Location = New System.Drawing.Point(200, 32)
        Me.TextBoxZpn.Size = New System.Drawing.Size(65, 23)
        Me.TextBoxZpn.Name = "TextBoxZpn"
        Me.TextBoxZpn.TabIndex = 3
        '
        'Panel1phAdv
        '
        Me.Panel1phAdv.Location = New System.Drawing.Point(4, 63)
        Me.Panel1phAdv.Size = New System.Drawing.Size(267, 73)
        Me.Panel1phAdv.Name = "Panel1phAdv"
        Me.Panel1phAdv.TabIndex = 4
        '
        'Label48
        '
        Me.Label48.Location = New System.Drawing.Point(19, 46)
        Me.Label48.Size = New System.Drawing.Size(24, 15)
        Me.Label48.Name = "Label48"
        Me.Label48.TabIndex = 0
        Me.Label48.Text = "p.f."
        '
        'TextBoxPF_1ph
        '
        Me.TextBoxPF_1ph.Location = New System.Drawing.Point(51, 44)
        Me.TextBoxPF_1ph.Size = New System.Drawing.Size(65, 23)
        Me.TextBoxPF_1ph.Name = "TextBoxPF_1ph"
        Me.TextBoxPF_1ph.TabIndex = 1
        '
        'Label49
        '
        Me.Label49.Location = New System.Drawing.Point(146, 20)
        Me.Label49.Size = New System.Drawing.Size(42, 15)
        Me.Label49.Name = "Label49"
        Me.Label49.TabIndex = 2
        Me.Label49.Text = "Rpn(Ω)"
        '
        'TextBoxRpn
        '
        Me.TextBoxRpn.Location = New System.Drawing.Point(196, 17)
        Me.TextBoxRpn.Size = New System.Drawing.Size(65, 23)
        Me.TextBoxRpn.Name = "TextBoxRpn"
        Me.TextBoxRpn.TabIndex = 3
        '
        'Label50
        '
        Me.Label50.Location = New System.Drawing.Point(146, 48)
        Me.Label50.Size = New System.Drawing.Size(42, 15)
        Me.Label50.Name = "Label50"
        Me.Label50.TabIndex = 4
        Me.Label50.Text = "Xpn(Ω)"
        '
        'TextBoxXpn
        '
        Me.TextBoxXpn.Location = New System.Drawing.Point(196, 46)
        Me.TextBoxXpn.Size = New System.Drawing.Size(65, 23)
        Me.TextBoxXpn.Name = "TextBoxXpn"
        Me.TextBoxXpn.TabIndex = 5
        '
        'Label56
        '
        Me.Label56.Location = New System.Drawing.Point(6, 21)
        Me.Label56.Size = New System.Drawing.Size(74, 15)
        Me.Label56.Name = "Label56"
        Me.Label56.TabIndex = 0
        Me.Label56.Text = "IscMin"
        '
        'TextBoxIscMin
        '
        Me.TextBoxIscMin.Location = New System.Drawing.Point(82, 18)
        Me.TextBoxIscMin.Size = New System.Drawing.Size(50, 23)
        Me.TextBoxIscMin.Name = "TextBoxIscMin"
        Me.TextBoxIscMin.TabIndex = 1
        '
        'Label46
        '
        Me.Label46.Location = New System.Drawing.Point(6, 43)
        Me.Label46.Size = New System.Drawing.Size(74, 15)
        Me.Label46.Name = "Label46"
        Me.Label46.TabIndex = 2
        Me.Label46.Text = "IscMax"
        '
        'TextBoxIscMax
        '
        Me.TextBoxIscMax.Location = New System.Drawing.Point(82, 40)
        Me.TextBoxIscMax.Size = New System.Drawing.Size(50, 23)
        Me.TextBoxIscMax.Name = "TextBoxIscMax"
        Me.TextBoxIscMax.TabIndex = 3
        '
        'Label61
        '
        Me.Label61.Location = New System.Drawing.Point(6, 65)
        Me.Label61.Size = New System.Drawing.Size(74, 15)
        Me.Label61.Name = "Label61"
        Me.Label61.TabIndex = 4
        Me.Label61.Text = "Cmin"
        '
        'TextBoxCmin
        '
        Me.TextBoxCmin.Location = New System.Drawing.Point(82, 62)
        Me.TextBoxCmin.Size = New System.Drawing.Size(50, 23)
        Me.TextBoxCmin.Name = "TextBoxCmin"
        Me.TextBoxCmin.TabIndex = 5
        '
        'Label62
        '
        Me.Label62.Location = New System.Drawing.Point(6, 87)
        Me.Label62.Size = New System.Drawing.Size(74, 15)
        Me.Label62.Name = "Label62"
        Me.Label62.TabIndex = 6
        Me.Label62.Text = "Cmax"
        '
        'TextBoxCmax
        '
        Me.TextBoxCmax.Location = New System.Drawing.Point(82, 84)
        Me.TextBoxCmax.Size = New System.Drawing.Size(50, 23)
        Me.TextBoxCmax.Name = "TextBoxCmax"
        Me.TextBoxCmax.TabIndex = 7
        '
        'Label63
        '
        Me.Label63.Location = New System.Drawing.Point(6, 109)
        Me.Label63.Size = New System.Drawing.Size(74, 15)
        Me.Label63.Name = "Label63"
        Me.Label63.TabIndex = 8
        Me.Label63.Text = "MotorContribution"
        '
        'TextBoxMotorContribution
        '
        Me.TextBoxMotorContribution.Location = New System.Drawing.Point(82, 106)
        Me.TextBoxMotorContribution.Size = New System.Drawing.Size(50, 23)
        Me.TextBoxMotorContribution.Name = "TextBoxMotorContribution"
        Me.TextBoxMotorContribution.TabIndex = 9
        '
        'PictureBox2
        '
        Me.PictureBox2.Location = New System.Drawing.Point(112, 0)
        Me.PictureBox2.Size = New System.Drawing.Size(20, 20)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.TabIndex = 10
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'Label21
        '
        Me.Label21.Location = New System.Drawing.Point(15, 22)
        Me.Label21.Size = New System.Drawing.Size(160, 15)
        Me.Label21.Name = "Label21"
        Me.Label21.TabIndex = 0
        Me.Label21.Text = "21"
        '
        'PictureBoxElectrodeTN
        '
        Me.PictureBoxElectrodeTN.Location = New System.Drawing.Point(15, 50)
        Me.PictureBoxElectrodeTN.Size = New System.Drawing.Size(23, 23)
        Me.PictureBoxElectrodeTN.Name = "PictureBoxElectrodeTN"
        Me.PictureBoxElectrodeTN.TabIndex = 1
        Me.PictureBoxElectrodeTN.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'GroupBox5
        '
        Me.GroupBox5.Location = New System.Drawing.Point(15, 10)
        Me.GroupBox5.Size = New System.Drawing.Size(400, 204)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.TabIndex = 2
        Me.GroupBox5.Text = "Resistance of the earthing electrode (Ω)"
        '
        'Panel3
        '
        Me.Panel3.Location = New System.Drawing.Point(13, 320)
        Me.Panel3.Size = New System.Drawing.Size(79, 33)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.TabIndex = 3
        '
        'GroupBox7
        '
        Me.GroupBox7.Location = New System.Drawing.Point(15, 294)
        Me.GroupBox7.Size = New System.Drawing.Size(400, 120)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.TabIndex = 4
        Me.GroupBox7.Text = "Earthing conductor "
        '
        'GroupBox9
        '
        Me.GroupBox9.Location = New System.Drawing.Point(15, 422)
        Me.GroupBox9.Size = New System.Drawing.Size(400, 148)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.TabIndex = 5
        Me.GroupBox9.Text = "Main protective bonding conductor"
        '
        'GroupBox4
        '
        Me.GroupBox4.Location = New System.Drawing.Point(430, 578)
        Me.GroupBox4.Size = New System.Drawing.Size(400, 92)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.TabIndex = 6
        Me.GroupBox4.Text = "Grounding conductor size check"
        '
        'Label68
        '
        Me.Label68.Location = New System.Drawing.Point(15, 246)
        Me.Label68.Size = New System.Drawing.Size(160, 15)
        Me.Label68.Name = "Label68"
        Me.Label68.TabIndex = 8
        Me.Label68.Text = "Notes"
        '
        'TextBoxNotesForEarthing
        '
        Me.TextBoxNotesForEarthing.Location = New System.Drawing.Point(15, 274)
        Me.TextBoxNotesForEarthing.Size = New System.Drawing.Size(130, 23)
        Me.TextBoxNotesForEarthing.Name = "TextBoxNotesForEarthing"
        Me.TextBoxNotesForEarthing.TabIndex = 9
        '
        'LinkLabel1
        '
        Me.LinkLabel1.Location = New System.Drawing.Point(15, 302)
        Me.LinkLabel1.Size = New System.Drawing.Size(130, 23)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.TabIndex = 10
        Me.LinkLabel1.Text = "1"
        '
        'rdbSimple
        '
        Me.rdbSimple.Location = New System.Drawing.Point(10, 22)
        Me.rdbSimple.Size = New System.Drawing.Size(200, 23)
        Me.rdbSimple.Name = "rdbSimple"
        Me.rdbSimple.TabIndex = 0
        Me.rdbSimple.Text = "Use simple calculator"
        Me.rdbSimple.UseVisualStyleBackColor = True
        '
        'rdbManually
        '
        Me.rdbManually.Location = New System.Drawing.Point(10, 50)
        Me.rdbManually.Size = New System.Drawing.Size(200, 23)
        Me.rdbManually.Name = "rdbManually"
        Me.rdbManually.TabIndex = 1
        Me.rdbManually.Text = "Enter manually"
        Me.rdbManually.UseVisualStyleBackColor = True
        '
        'rdbCalculator
        '
        Me.rdbCalculator.Location = New System.Drawing.Point(10, 78)
        Me.rdbCalculator.Size = New System.Drawing.Size(200, 23)
        Me.rdbCalculator.Name = "rdbCalculator"
        Me.rdbCalculator.TabIndex = 2
        Me.rdbCalculator.Text = "Use advanced calculator"
        Me.rdbCalculator.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(10, 162)
        Me.Button1.Size = New System.Drawing.Size(130, 23)
        Me.Button1.Name = "Button1"
        Me.Button1.TabIndex = 5
        Me.Button1.Text = "Calculate..."
        Me.Button1.UseVisualStyleBackColor = True
        '
        'CableSelectionControlEarthingConductor
        '
        Me.CableSelectionControlEarthingConductor.Location = New System.Drawing.Point(10, 22)
        Me.CableSelectionControlEarthingConductor.Size = New System.Drawing.Size(380, 60)
        Me.CableSelectionControlEarthingConductor.Name = "CableSelectionControlEarthingConductor"
        Me.CableSelectionControlEarthingConductor.TabIndex = 0
        '
        'PictureBoxEarthConductorAdiabatic
        '
        Me.PictureBoxEarthConductorAdiabatic.Location = New System.Drawing.Point(10, 50)
        Me.PictureBoxEarthConductorAdiabatic.Size = New System.Drawing.Size(23, 23)
        Me.PictureBoxEarthConductorAdiabatic.Name = "PictureBoxEarthConductorAdiabatic"
        Me.PictureBoxEarthConductorAdiabatic.TabIndex = 1
        Me.PictureBoxEarthConductorAdiabatic.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'PictureBoxEarthingCoductorInfo
        '
        Me.PictureBoxEarthingCoductorInfo.Location = New System.Drawing.Point(10, 78)
        Me.PictureBoxEarthingCoductorInfo.Size = New System.Drawing.Size(23, 23)
        Me.PictureBoxEarthingCoductorInfo.Name = "PictureBoxEarthingCoductorInfo"
        Me.PictureBoxEarthingCoductorInfo.TabIndex = 2
        Me.PictureBoxEarthingCoductorInfo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'CheckBoxUseBondingConductor
        '
        Me.CheckBoxUseBondingConductor.Location = New System.Drawing.Point(10, 22)
        Me.CheckBoxUseBondingConductor.Size = New System.Drawing.Size(200, 23)
        Me.CheckBoxUseBondingConductor.Name = "CheckBoxUseBondingConductor"
        Me.CheckBoxUseBondingConductor.TabIndex = 0
        Me.CheckBoxUseBondingConductor.Text = "Use"
        Me.CheckBoxUseBondingConductor.UseVisualStyleBackColor = True
        '
        'ComboBoxBondingConductor
        '
        Me.ComboBoxBondingConductor.Location = New System.Drawing.Point(10, 50)
        Me.ComboBoxBondingConductor.Size = New System.Drawing.Size(130, 23)
        Me.ComboBoxBondingConductor.Name = "ComboBoxBondingConductor"
        Me.ComboBoxBondingConductor.TabIndex = 1
        Me.ComboBoxBondingConductor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxBondingConductor.Items.AddRange(New Object() {"2.5", "4", "6", "10", "16", "25", "35", "50"})
        '
        'ComboBoxBondingMaterial
        '
        Me.ComboBoxBondingMaterial.Location = New System.Drawing.Point(10, 78)
        Me.ComboBoxBondingMaterial.Size = New System.Drawing.Size(130, 23)
        Me.ComboBoxBondingMaterial.Name = "ComboBoxBondingMaterial"
        Me.ComboBoxBondingMaterial.TabIndex = 2
        Me.ComboBoxBondingMaterial.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxBondingMaterial.Items.AddRange(New Object() {"Copper", "Aluminium", "Steel"})
        '
        'PictureBoxBonding
        '
        Me.PictureBoxBonding.Location = New System.Drawing.Point(10, 106)
        Me.PictureBoxBonding.Size = New System.Drawing.Size(23, 23)
        Me.PictureBoxBonding.Name = "PictureBoxBonding"
        Me.PictureBoxBonding.TabIndex = 3
        Me.PictureBoxBonding.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'RadioButtonTableCheck
        '
        Me.RadioButtonTableCheck.Location = New System.Drawing.Point(10, 22)
        Me.RadioButtonTableCheck.Size = New System.Drawing.Size(200, 23)
        Me.RadioButtonTableCheck.Name = "RadioButtonTableCheck"
        Me.RadioButtonTableCheck.TabIndex = 0
        Me.RadioButtonTableCheck.Text = "AS/NZS 3000, Table 5.1 (Clause 5.3.3.2)"
        Me.RadioButtonTableCheck.UseVisualStyleBackColor = True
        '
        'RadioButtonAdiabaticCheck
        '
        Me.RadioButtonAdiabaticCheck.Location = New System.Drawing.Point(10, 50)
        Me.RadioButtonAdiabaticCheck.Size = New System.Drawing.Size(200, 23)
        Me.RadioButtonAdiabaticCheck.Name = "RadioButtonAdiabaticCheck"
        Me.RadioButtonAdiabaticCheck.TabIndex = 1
        Me.RadioButtonAdiabaticCheck.Text = "AdiabaticCheck"
        Me.RadioButtonAdiabaticCheck.UseVisualStyleBackColor = True
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(15, 218)
        Me.Button5.Size = New System.Drawing.Size(130, 23)
        Me.Button5.Name = "Button5"
        Me.Button5.TabIndex = 7
        Me.Button5.Text = "5"
        Me.Button5.UseVisualStyleBackColor = True
        Me.Button5.Visible = False
        '
        'Button8
        '
        Me.Button8.Location = New System.Drawing.Point(15, 246)
        Me.Button8.Size = New System.Drawing.Size(130, 23)
        Me.Button8.Name = "Button8"
        Me.Button8.TabIndex = 8
        Me.Button8.Text = "8"
        Me.Button8.UseVisualStyleBackColor = True
        Me.Button8.Visible = False
        '
        'PictureBox9
        '
        Me.PictureBox9.Location = New System.Drawing.Point(15, 274)
        Me.PictureBox9.Size = New System.Drawing.Size(23, 23)
        Me.PictureBox9.Name = "PictureBox9"
        Me.PictureBox9.TabIndex = 9
        Me.PictureBox9.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox9.Visible = False
        '
        'GroupBox3
        '
        Me.GroupBox3.Location = New System.Drawing.Point(13, 300)
        Me.GroupBox3.Size = New System.Drawing.Size(300, 70)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.TabIndex = 0
        Me.GroupBox3.Text = "3"
    End Sub

End Class
