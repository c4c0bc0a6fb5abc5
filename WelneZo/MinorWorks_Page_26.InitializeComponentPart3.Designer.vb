Partial Class MinorWorks_Page_26
    Inherits System.Windows.Forms.UserControl

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart3()
        ' 
        ' LabelControl52
        ' 
        LabelControl52.Margin = New Padding(4)
        LabelControl52.Name = "LabelControl52"
        LabelControl52.Size = New Size(50, 24)
        LabelControl52.TabIndex = 66
        LabelControl52.Text = "R1+R2:"
        ' 
        ' LabelControl51
        ' 
        LabelControl51.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl51.Appearance.Options.UseFont = True
        LabelControl51.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        LabelControl51.Location = New Point(200, 290)
        LabelControl51.Margin = New Padding(4)
        LabelControl51.Name = "LabelControl51"
        LabelControl51.Size = New Size(107, 33)
        LabelControl51.TabIndex = 65
        LabelControl51.Text = "Satisfactory test" & vbCrLf & "button operation:"
        ' 
        ' LabelControl50
        ' 
        LabelControl50.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl50.Appearance.Options.UseFont = True
        LabelControl50.Location = New Point(550, 146)
        LabelControl50.Margin = New Padding(4)
        LabelControl50.Name = "LabelControl50"
        LabelControl50.Size = New Size(9, 13)
        LabelControl50.TabIndex = 63
        LabelControl50.Text = "Ω"
        ' 
        ' P3_MaxZs_Measured
        ' 
        P3_MaxZs_Measured.Font = New Font("Microsoft Sans Serif", 8.25F)
        P3_MaxZs_Measured.Location = New Point(481, 141)
        P3_MaxZs_Measured.Margin = New Padding(4)
        P3_MaxZs_Measured.Name = "P3_MaxZs_Measured"
        P3_MaxZs_Measured.Size = New Size(60, 20)
        P3_MaxZs_Measured.TabIndex = 7
        ' 
        ' LabelControl34
        ' 
        LabelControl34.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl34.Appearance.Options.UseFont = True
        LabelControl34.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        LabelControl34.Location = New Point(307, 131)
        LabelControl34.Margin = New Padding(4)
        LabelControl34.Name = "LabelControl34"
        LabelControl34.Size = New Size(158, 39)
        LabelControl34.TabIndex = 61
        LabelControl34.Text = "Maximum measured earth fault" & vbCrLf & "loop impedance Zs:"
        ' 
        ' LabelControl48
        ' 
        LabelControl48.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl48.Appearance.Options.UseFont = True
        LabelControl48.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        LabelControl48.Location = New Point(368, 79)
        LabelControl48.Margin = New Padding(4)
        LabelControl48.Name = "LabelControl48"
        LabelControl48.Size = New Size(104, 24)
        LabelControl48.TabIndex = 60
        LabelControl48.Text = "Polarity satisfactory:"
        ' 
        ' LabelControl49
        ' 
        LabelControl49.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl49.Appearance.Options.UseFont = True
        LabelControl49.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        LabelControl49.Location = New Point(313, 41)
        LabelControl49.Margin = New Padding(4)
        LabelControl49.Name = "LabelControl49"
        LabelControl49.Size = New Size(159, 24)
        LabelControl49.TabIndex = 58
        LabelControl49.Text = "Protective bonding satisfactory:"
        ' 
        ' LabelControl43
        ' 
        LabelControl43.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl43.Appearance.Options.UseFont = True
        LabelControl43.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        LabelControl43.Location = New Point(200, 237)
        LabelControl43.Margin = New Padding(4)
        LabelControl43.Name = "LabelControl43"
        LabelControl43.Size = New Size(211, 24)
        LabelControl43.TabIndex = 46
        LabelControl43.Text = "RCD operation (if applicable):"
        ' 
        ' LabelControl44
        ' 
        LabelControl44.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl44.Appearance.Options.UseFont = True
        LabelControl44.Location = New Point(415, 265)
        LabelControl44.Margin = New Padding(4)
        LabelControl44.Name = "LabelControl44"
        LabelControl44.Size = New Size(13, 13)
        LabelControl44.TabIndex = 45
        LabelControl44.Text = "ms"
        ' 
        ' LabelControl56
        ' 
        LabelControl56.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl56.Appearance.Options.UseFont = True
        LabelControl56.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        LabelControl56.Location = New Point(7, 65)
        LabelControl56.Margin = New Padding(4)
        LabelControl56.Name = "LabelControl56"
        LabelControl56.Size = New Size(108, 39)
        LabelControl56.TabIndex = 56
        LabelControl56.Text = "Earth continuity" & vbCrLf & "satisfactory:"
        ' 
        ' LabelControl46
        ' 
        LabelControl46.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl46.Appearance.Options.UseFont = True
        LabelControl46.Location = New Point(200, 267)
        LabelControl46.Margin = New Padding(4)
        LabelControl46.Name = "LabelControl46"
        LabelControl46.Size = New Size(93, 13)
        LabelControl46.TabIndex = 43
        LabelControl46.Text = "Disconnection time:"
        ' 
        ' P3_RCD_TIME
        ' 
        P3_RCD_TIME.Font = New Font("Microsoft Sans Serif", 8.25F)
        P3_RCD_TIME.Location = New Point(351, 265)
        P3_RCD_TIME.Margin = New Padding(4)
        P3_RCD_TIME.Name = "P3_RCD_TIME"
        P3_RCD_TIME.Size = New Size(60, 20)
        P3_RCD_TIME.TabIndex = 14
        ' 
        ' LabelControl55
        ' 
        LabelControl55.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl55.Appearance.Options.UseFont = True
        LabelControl55.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        LabelControl55.Location = New Point(7, 24)
        LabelControl55.Margin = New Padding(4)
        LabelControl55.Name = "LabelControl55"
        LabelControl55.Size = New Size(140, 39)
        LabelControl55.TabIndex = 48
        LabelControl55.Text = "Necessary inspections" & vbCrLf & "have been undertaken:"
        ' 
        ' GroupBox4
        ' 
        GroupBox4.Controls.Add(TextEditTesterPosition)
        GroupBox4.Controls.Add(TestedDate)
        GroupBox4.Controls.Add(SimpleButton6)
        GroupBox4.Controls.Add(LabelControl39)
        GroupBox4.Controls.Add(LabelControl37)
        GroupBox4.Controls.Add(ChecboxTested_UseSignature)
        GroupBox4.Controls.Add(LabelControl36)
        GroupBox4.Controls.Add(LabelControl38)
        GroupBox4.Controls.Add(ComboboxTested_Name)
        GroupBox4.Font = New Font("Microsoft Sans Serif", 9.75F, FontStyle.Bold, GraphicsUnit.Point, CByte(161))
        GroupBox4.Location = New Point(11, 465)
        GroupBox4.Margin = New Padding(4)
        GroupBox4.Name = "GroupBox4"
        GroupBox4.Padding = New Padding(4)
        GroupBox4.Size = New Size(1164, 76)
        GroupBox4.TabIndex = 54
        GroupBox4.TabStop = False
        GroupBox4.Text = "Tested by"
        ' 
        ' TextEditTesterPosition
        ' 
        TextEditTesterPosition.Location = New Point(928, 36)
        TextEditTesterPosition.Margin = New Padding(4)
        TextEditTesterPosition.Name = "TextEditTesterPosition"
        TextEditTesterPosition.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 9.75F, FontStyle.Regular, GraphicsUnit.Point, CByte(161))
        TextEditTesterPosition.Properties.Appearance.Options.UseFont = True
        TextEditTesterPosition.Size = New Size(207, 22)
        TextEditTesterPosition.TabIndex = 72
        ' 
        ' TestedDate
        ' 
        TestedDate.EditValue = Nothing
        TestedDate.Location = New Point(176, 33)
        TestedDate.Margin = New Padding(4)
        TestedDate.Name = "TestedDate"
        TestedDate.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 9.75F, FontStyle.Regular, GraphicsUnit.Point, CByte(161))
        TestedDate.Properties.Appearance.Options.UseFont = True
        TestedDate.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        TestedDate.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        TestedDate.Properties.DisplayFormat.FormatString = ""
        TestedDate.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        TestedDate.Properties.EditFormat.FormatString = "dd/MM/yyyy"
        TestedDate.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        TestedDate.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
        TestedDate.Size = New Size(137, 22)
        TestedDate.TabIndex = 71
        ' 
        ' SimpleButton6
        ' 
        SimpleButton6.Appearance.Font = New Font("Microsoft Sans Serif", 9.75F, FontStyle.Regular, GraphicsUnit.Point, CByte(161))
        SimpleButton6.Appearance.Options.UseFont = True
        SimpleButton6.Location = New Point(813, 30)
        SimpleButton6.Margin = New Padding(4)
        SimpleButton6.Name = "SimpleButton6"
        SimpleButton6.Size = New Size(35, 28)
        SimpleButton6.TabIndex = 70
        SimpleButton6.TabStop = False
        SimpleButton6.Text = "..."
        ' 
        ' LabelControl39
        ' 
        LabelControl39.Appearance.Font = New Font("Microsoft Sans Serif", 9.75F, FontStyle.Regular, GraphicsUnit.Point, CByte(161))
        LabelControl39.Appearance.Options.UseFont = True
        LabelControl39.Location = New Point(872, 38)
        LabelControl39.Margin = New Padding(4)
        LabelControl39.Name = "LabelControl39"
        LabelControl39.Size = New Size(48, 16)
        LabelControl39.TabIndex = 54
        LabelControl39.Text = "Position"
        ' 
        ' LabelControl37
        ' 
        LabelControl37.Appearance.Font = New Font("Microsoft Sans Serif", 9.75F, FontStyle.Regular, GraphicsUnit.Point, CByte(161))
        LabelControl37.Appearance.Options.UseFont = True
        LabelControl37.Location = New Point(8, 38)
        LabelControl37.Margin = New Padding(4)
        LabelControl37.Name = "LabelControl37"
        LabelControl37.Size = New Size(57, 16)
        LabelControl37.TabIndex = 50
        LabelControl37.Text = "Signature"
        ' 
        ' ChecboxTested_UseSignature
        ' 
        ChecboxTested_UseSignature.Location = New Point(73, 38)
        ChecboxTested_UseSignature.Margin = New Padding(4)
        ChecboxTested_UseSignature.Name = "ChecboxTested_UseSignature"
        ChecboxTested_UseSignature.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 9.75F, FontStyle.Regular, GraphicsUnit.Point, CByte(161))
        ChecboxTested_UseSignature.Properties.Appearance.Options.UseFont = True
        ChecboxTested_UseSignature.Properties.Caption = "Use"
        ChecboxTested_UseSignature.Size = New Size(63, 20)
        ChecboxTested_UseSignature.TabIndex = 53
        ' 
        ' LabelControl36
        ' 
        LabelControl36.Appearance.Font = New Font("Microsoft Sans Serif", 9.75F, FontStyle.Regular, GraphicsUnit.Point, CByte(161))
        LabelControl36.Appearance.Options.UseFont = True
        LabelControl36.Location = New Point(138, 37)
        LabelControl36.Margin = New Padding(4)
        LabelControl36.Name = "LabelControl36"
        LabelControl36.Size = New Size(29, 16)
        LabelControl36.TabIndex = 51
        LabelControl36.Text = "Date"
        ' 
        ' LabelControl38
        ' 
        LabelControl38.Appearance.Font = New Font("Microsoft Sans Serif", 9.75F, FontStyle.Regular, GraphicsUnit.Point, CByte(161))
        LabelControl38.Appearance.Options.UseFont = True
        LabelControl38.Location = New Point(356, 38)
        LabelControl38.Margin = New Padding(4)
        LabelControl38.Name = "LabelControl38"
        LabelControl38.Size = New Size(37, 16)
        LabelControl38.TabIndex = 49
        LabelControl38.Text = "Name"
        ' 
        ' ComboboxTested_Name
        ' 
        ComboboxTested_Name.Location = New Point(400, 34)
        ComboboxTested_Name.Margin = New Padding(4)
        ComboboxTested_Name.Name = "ComboboxTested_Name"
        ComboboxTested_Name.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 9.75F, FontStyle.Regular, GraphicsUnit.Point, CByte(161))
        ComboboxTested_Name.Properties.Appearance.Options.UseFont = True
        ComboboxTested_Name.Size = New Size(405, 22)
        ComboboxTested_Name.TabIndex = 48
        ' 
        ' GroupBox2
        ' 
        GroupBox2.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        GroupBox2.Controls.Add(SimpleButtonAssingedEngineer)
        GroupBox2.Controls.Add(LabelControl35)
        GroupBox2.Controls.Add(SimpleButton4)
        GroupBox2.Controls.Add(SimpleButton3)
        GroupBox2.Controls.Add(SimpleButton2)
        GroupBox2.Controls.Add(SimpleButton1)
        GroupBox2.Controls.Add(SimpleButtonTester_1)
        GroupBox2.Controls.Add(LabelControl32)
        GroupBox2.Controls.Add(Instrument_RCD)
        GroupBox2.Controls.Add(LabelControl33)
        GroupBox2.Controls.Add(Instrument_Zs)
        GroupBox2.Controls.Add(LabelControl40)
        GroupBox2.Controls.Add(Instrument_Continuity)
        GroupBox2.Controls.Add(LabelControl41)
        GroupBox2.Controls.Add(Instrument_Instulation)
        GroupBox2.Controls.Add(LabelControl42)
        GroupBox2.Controls.Add(Instrument_MultiFunctional)
        GroupBox2.Font = New Font("Microsoft Sans Serif", 8.25F)
        GroupBox2.Location = New Point(670, 24)
        GroupBox2.Margin = New Padding(4)
        GroupBox2.Name = "GroupBox2"
        GroupBox2.Padding = New Padding(4)
        GroupBox2.Size = New Size(360, 306)
        GroupBox2.TabIndex = 16
        GroupBox2.TabStop = False
        GroupBox2.Text = "Instrument Serial No(s):"
        ' 
        ' SimpleButtonAssingedEngineer
        ' 
        SimpleButtonAssingedEngineer.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        SimpleButtonAssingedEngineer.Location = New Point(60, 22)
        SimpleButtonAssingedEngineer.Margin = New Padding(4)
        SimpleButtonAssingedEngineer.Name = "SimpleButtonAssingedEngineer"
        SimpleButtonAssingedEngineer.Size = New Size(292, 28)
        SimpleButtonAssingedEngineer.TabIndex = 74
        SimpleButtonAssingedEngineer.TabStop = False
        SimpleButtonAssingedEngineer.Text = "Set the defaults of the assigned Engineer"
        ' 
        ' LabelControl35
        ' 
        LabelControl35.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl35.Appearance.Options.UseFont = True
        LabelControl35.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Horizontal
        LabelControl35.Location = New Point(11, 51)
        LabelControl35.Margin = New Padding(4)
        LabelControl35.Name = "LabelControl35"
        LabelControl35.Size = New Size(71, 13)
        LabelControl35.TabIndex = 73
        LabelControl35.Text = "Multi functional"
        ' 
        ' SimpleButton4
        ' 
        SimpleButton4.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        SimpleButton4.Appearance.Font = New Font("Microsoft Sans Serif", 9.75F, FontStyle.Regular, GraphicsUnit.Point, CByte(161))
        SimpleButton4.Appearance.Options.UseFont = True
        SimpleButton4.Location = New Point(317, 220)
        SimpleButton4.Margin = New Padding(4)
        SimpleButton4.Name = "SimpleButton4"
        SimpleButton4.Size = New Size(35, 28)
        SimpleButton4.TabIndex = 8
        SimpleButton4.TabStop = False
        SimpleButton4.Text = "..."
        ' 
        ' SimpleButton3
        ' 
        SimpleButton3.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        SimpleButton3.Appearance.Font = New Font("Microsoft Sans Serif", 9.75F, FontStyle.Regular, GraphicsUnit.Point, CByte(161))
        SimpleButton3.Appearance.Options.UseFont = True
        SimpleButton3.Location = New Point(317, 117)
        SimpleButton3.Margin = New Padding(4)
        SimpleButton3.Name = "SimpleButton3"
        SimpleButton3.Size = New Size(35, 28)
        SimpleButton3.TabIndex = 4
        SimpleButton3.TabStop = False
        SimpleButton3.Text = "..."
        ' 
        ' SimpleButton2
        ' 
        SimpleButton2.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        SimpleButton2.Appearance.Font = New Font("Microsoft Sans Serif", 9.75F, FontStyle.Regular, GraphicsUnit.Point, CByte(161))
        SimpleButton2.Appearance.Options.UseFont = True
        SimpleButton2.Location = New Point(317, 272)
        SimpleButton2.Margin = New Padding(4)
        SimpleButton2.Name = "SimpleButton2"
        SimpleButton2.Size = New Size(35, 28)
        SimpleButton2.TabIndex = 10
        SimpleButton2.TabStop = False
        SimpleButton2.Text = "..."
        ' 
        ' SimpleButton1
        ' 
        SimpleButton1.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        SimpleButton1.Appearance.Font = New Font("Microsoft Sans Serif", 9.75F, FontStyle.Regular, GraphicsUnit.Point, CByte(161))
        SimpleButton1.Appearance.Options.UseFont = True
        SimpleButton1.Location = New Point(317, 167)
        SimpleButton1.Margin = New Padding(4)
        SimpleButton1.Name = "SimpleButton1"
        SimpleButton1.Size = New Size(35, 28)
        SimpleButton1.TabIndex = 6
        SimpleButton1.TabStop = False
        SimpleButton1.Text = "..."
        ' 
        ' SimpleButtonTester_1
        ' 
        SimpleButtonTester_1.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        SimpleButtonTester_1.Appearance.Font = New Font("Microsoft Sans Serif", 9.75F, FontStyle.Regular, GraphicsUnit.Point, CByte(161))
        SimpleButtonTester_1.Appearance.Options.UseFont = True
        SimpleButtonTester_1.Location = New Point(317, 64)
        SimpleButtonTester_1.Margin = New Padding(4)
        SimpleButtonTester_1.Name = "SimpleButtonTester_1"
        SimpleButtonTester_1.Size = New Size(35, 28)
        SimpleButtonTester_1.TabIndex = 2
        SimpleButtonTester_1.TabStop = False
        SimpleButtonTester_1.Text = "..."
        ' 
        ' LabelControl32
        ' 
        LabelControl32.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl32.Appearance.Options.UseFont = True
        LabelControl32.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Horizontal
        LabelControl32.Location = New Point(11, 259)
        LabelControl32.Margin = New Padding(4)
        LabelControl32.Name = "LabelControl32"
        LabelControl32.Size = New Size(23, 13)
        LabelControl32.TabIndex = 66
        LabelControl32.Text = "RCD"
        ' 
        ' Instrument_RCD
        ' 
        Instrument_RCD.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        Instrument_RCD.Location = New Point(11, 278)
        Instrument_RCD.Margin = New Padding(4)
        Instrument_RCD.Name = "Instrument_RCD"
        Instrument_RCD.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        Instrument_RCD.Properties.Appearance.Options.UseFont = True
        Instrument_RCD.Size = New Size(298, 20)
        Instrument_RCD.TabIndex = 9
        ' 
        ' LabelControl33
        ' 
        LabelControl33.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl33.Appearance.Options.UseFont = True
        LabelControl33.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Horizontal
        LabelControl33.Location = New Point(11, 206)
        LabelControl33.Margin = New Padding(4)
        LabelControl33.Name = "LabelControl33"
        LabelControl33.Size = New Size(126, 13)
        LabelControl33.TabIndex = 65
        LabelControl33.Text = "Earth fault loop impedance"
        ' 
        ' Instrument_Zs
        ' 
        Instrument_Zs.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        Instrument_Zs.Location = New Point(11, 225)
        Instrument_Zs.Margin = New Padding(4)
        Instrument_Zs.Name = "Instrument_Zs"
        Instrument_Zs.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        Instrument_Zs.Properties.Appearance.Options.UseFont = True
        Instrument_Zs.Size = New Size(298, 20)
        Instrument_Zs.TabIndex = 7
        ' 
        ' LabelControl40
        ' 
        LabelControl40.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl40.Appearance.Options.UseFont = True
        LabelControl40.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Horizontal
        LabelControl40.Location = New Point(11, 104)
        LabelControl40.Margin = New Padding(4)
        LabelControl40.Name = "LabelControl40"
        LabelControl40.Size = New Size(46, 13)
        LabelControl40.TabIndex = 63
        LabelControl40.Text = "Continuity"
        ' 
        ' Instrument_Continuity
        ' 
        Instrument_Continuity.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        Instrument_Continuity.Location = New Point(11, 123)
        Instrument_Continuity.Margin = New Padding(4)
        Instrument_Continuity.Name = "Instrument_Continuity"
        Instrument_Continuity.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        Instrument_Continuity.Properties.Appearance.Options.UseFont = True
        Instrument_Continuity.Size = New Size(298, 20)
        Instrument_Continuity.TabIndex = 3
        ' 
        ' LabelControl41
        ' 
        LabelControl41.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl41.Appearance.Options.UseFont = True
        LabelControl41.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Horizontal
        LabelControl41.Location = New Point(11, 154)
        LabelControl41.Margin = New Padding(4)
        LabelControl41.Name = "LabelControl41"
        LabelControl41.Size = New Size(96, 13)
        LabelControl41.TabIndex = 62
        LabelControl41.Text = "Insulation resistance"
        ' 
        ' Instrument_Instulation
        ' 
        Instrument_Instulation.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        Instrument_Instulation.Location = New Point(11, 173)
        Instrument_Instulation.Margin = New Padding(4)
        Instrument_Instulation.Name = "Instrument_Instulation"
        Instrument_Instulation.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        Instrument_Instulation.Properties.Appearance.Options.UseFont = True
        Instrument_Instulation.Size = New Size(298, 20)
        Instrument_Instulation.TabIndex = 5
        ' 
        ' LabelControl42
        ' 
        LabelControl42.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        LabelControl42.Appearance.Font = New Font("Microsoft Sans Serif", 9.75F, FontStyle.Regular, GraphicsUnit.Point, CByte(161))
        LabelControl42.Appearance.Options.UseFont = True
        LabelControl42.Location = New Point(-945, 46)
        LabelControl42.Margin = New Padding(4)
        LabelControl42.Name = "LabelControl42"
        LabelControl42.Size = New Size(87, 16)
        LabelControl42.TabIndex = 61
        LabelControl42.Text = "Multi-functional"
        ' 
        ' Instrument_MultiFunctional
        ' 
        Instrument_MultiFunctional.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        Instrument_MultiFunctional.Location = New Point(11, 70)
        Instrument_MultiFunctional.Margin = New Padding(4)
        Instrument_MultiFunctional.Name = "Instrument_MultiFunctional"
        Instrument_MultiFunctional.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        Instrument_MultiFunctional.Properties.Appearance.Options.UseFont = True
        Instrument_MultiFunctional.Size = New Size(298, 20)
        Instrument_MultiFunctional.TabIndex = 1
        ' 
        ' ButtonCalc
        ' 
        ButtonCalc.Font = New Font("Microsoft Sans Serif", 6.75F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        ButtonCalc.Location = New Point(998, 115)
        ButtonCalc.Name = "ButtonCalc"
        ButtonCalc.Size = New Size(33, 23)
        ButtonCalc.TabIndex = 10
        ButtonCalc.Text = "Calc"
        ButtonCalc.UseVisualStyleBackColor = True
        ' 
        ' ComboBoxDeviceMaxZsPer
        ' 
        ComboBoxDeviceMaxZsPer.Location = New Point(874, 119)
        ComboBoxDeviceMaxZsPer.Margin = New Padding(4)
        ComboBoxDeviceMaxZsPer.Name = "ComboBoxDeviceMaxZsPer"
        ComboBoxDeviceMaxZsPer.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 6.75F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        ComboBoxDeviceMaxZsPer.Properties.Appearance.Options.UseFont = True
        ComboBoxDeviceMaxZsPer.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        ComboBoxDeviceMaxZsPer.Properties.Items.AddRange(New Object() {"@80%", "@100%"})
        ComboBoxDeviceMaxZsPer.Size = New Size(61, 18)
        ComboBoxDeviceMaxZsPer.TabIndex = 8
        ' 
        ' LabelControl103
        ' 
        LabelControl103.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl103.Appearance.Options.UseFont = True
        LabelControl103.Location = New Point(985, 120)
        LabelControl103.Margin = New Padding(4)
        LabelControl103.Name = "LabelControl103"
        LabelControl103.Size = New Size(9, 13)
        LabelControl103.TabIndex = 98
        LabelControl103.Text = "Ω"
        ' 
        ' TextBoxDeviceMaxZs
        ' 
        TextBoxDeviceMaxZs.BorderStyle = BorderStyle.FixedSingle
        TextBoxDeviceMaxZs.Font = New Font("Microsoft Sans Serif", 8.25F)
        TextBoxDeviceMaxZs.Location = New Point(939, 118)
        TextBoxDeviceMaxZs.Margin = New Padding(4)
        TextBoxDeviceMaxZs.Name = "TextBoxDeviceMaxZs"
        TextBoxDeviceMaxZs.Size = New Size(40, 20)
        TextBoxDeviceMaxZs.TabIndex = 9
        ' 
        ' LabelControl104
        ' 
        LabelControl104.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl104.Appearance.Options.UseFont = True
        LabelControl104.Location = New Point(829, 122)
        LabelControl104.Margin = New Padding(4)
        LabelControl104.Name = "LabelControl104"
        LabelControl104.Size = New Size(41, 13)
        LabelControl104.TabIndex = 97
        LabelControl104.Text = "Max. Zs:"
        ' 
        ' Inspector_2_Sing
        ' 
        Inspector_2_Sing.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        Inspector_2_Sing.Appearance.Font = New Font("Tahoma", 10F)
        Inspector_2_Sing.Appearance.Options.UseFont = True
        Inspector_2_Sing.AppearanceCaption.Font = New Font("Microsoft Sans Serif", 8.25F)
        Inspector_2_Sing.AppearanceCaption.Options.UseFont = True
        Inspector_2_Sing.Controls.Add(Inspection_Reg)
        Inspector_2_Sing.Controls.Add(LabelControl70)
        Inspector_2_Sing.Controls.Add(LabelControl65)
        Inspector_2_Sing.Controls.Add(Inspector_Post_Code)
        Inspector_2_Sing.Controls.Add(LabelControl76)
        Inspector_2_Sing.Controls.Add(Inspector_Address)
        Inspector_2_Sing.Controls.Add(LabelControl75)
        Inspector_2_Sing.Controls.Add(LabelControl64)
        Inspector_2_Sing.Controls.Add(Inspector_for_and_behalf_of)
        Inspector_2_Sing.Controls.Add(Use_Reviewed)
        Inspector_2_Sing.Controls.Add(LabelControl66)
        Inspector_2_Sing.Controls.Add(Inspector_Position)
        Inspector_2_Sing.Controls.Add(LabelControl68)
        Inspector_2_Sing.Controls.Add(LabelControl72)
        Inspector_2_Sing.Controls.Add(SimpleButton_Inspector)
        Inspector_2_Sing.Controls.Add(LabelControl69)
        Inspector_2_Sing.Controls.Add(Inspector_Date)
        Inspector_2_Sing.Controls.Add(Inspector_Sign_Use)
        Inspector_2_Sing.Controls.Add(Inspector_Name)
        Inspector_2_Sing.Controls.Add(Panel1)
        Inspector_2_Sing.Controls.Add(Label2)
        Inspector_2_Sing.Location = New Point(7, 1275)
        Inspector_2_Sing.Margin = New Padding(4)
        Inspector_2_Sing.Name = "Inspector_2_Sing"
        Inspector_2_Sing.Size = New Size(1037, 504)
        Inspector_2_Sing.TabIndex = 6
        Inspector_2_Sing.Text = "PART5: DECLARATION"
        ' 
        ' Inspection_Reg
        ' 
        Inspection_Reg.Location = New Point(587, 161)
        Inspection_Reg.Margin = New Padding(4)
        Inspection_Reg.Name = "Inspection_Reg"
        Inspection_Reg.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        Inspection_Reg.Properties.Appearance.Options.UseFont = True
        Inspection_Reg.Size = New Size(187, 20)
        Inspection_Reg.TabIndex = 6
        ' 
        ' LabelControl70
        ' 
        LabelControl70.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl70.Appearance.Options.UseFont = True
        LabelControl70.Location = New Point(7, 331)
        LabelControl70.Margin = New Padding(4)
        LabelControl70.Name = "LabelControl70"
        LabelControl70.Size = New Size(165, 13)
        LabelControl70.TabIndex = 53
        LabelControl70.Text = "Report reviewed and confirmed by:"
        ' 
        ' LabelControl65
        ' 
        LabelControl65.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl65.Appearance.Options.UseFont = True
        LabelControl65.Location = New Point(382, 166)
        LabelControl65.Margin = New Padding(4)
        LabelControl65.Name = "LabelControl65"
        LabelControl65.Size = New Size(164, 13)
        LabelControl65.TabIndex = 71
        LabelControl65.Text = "Registration Number (if applicable):"
        ' 
        ' Inspector_Post_Code
        ' 
        Inspector_Post_Code.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        Inspector_Post_Code.Location = New Point(929, 225)
        Inspector_Post_Code.Margin = New Padding(4)
        Inspector_Post_Code.Name = "Inspector_Post_Code"
        Inspector_Post_Code.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        Inspector_Post_Code.Properties.Appearance.Options.UseFont = True
        Inspector_Post_Code.Size = New Size(96, 20)
        Inspector_Post_Code.TabIndex = 8
        ' 
        ' LabelControl76
        ' 
        LabelControl76.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        LabelControl76.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl76.Appearance.Options.UseFont = True
        LabelControl76.Location = New Point(874, 230)
        LabelControl76.Margin = New Padding(4)
        LabelControl76.Name = "LabelControl76"
        LabelControl76.Size = New Size(45, 13)
        LabelControl76.TabIndex = 69
        LabelControl76.Text = "Postcode"
        ' 
        ' Inspector_Address
        ' 
        Inspector_Address.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        Inspector_Address.Location = New Point(164, 188)
        Inspector_Address.Margin = New Padding(4)
        Inspector_Address.Name = "Inspector_Address"
        Inspector_Address.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        Inspector_Address.Properties.Appearance.Options.UseFont = True
        Inspector_Address.Size = New Size(657, 59)
        Inspector_Address.TabIndex = 7
        ' 
        ' LabelControl75
        ' 
        LabelControl75.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl75.Appearance.Options.UseFont = True
        LabelControl75.Location = New Point(12, 190)
        LabelControl75.Margin = New Padding(4)
        LabelControl75.Name = "LabelControl75"
        LabelControl75.Size = New Size(41, 13)
        LabelControl75.TabIndex = 67
        LabelControl75.Text = "Address:"
        ' 
        ' LabelControl64
        ' 
        LabelControl64.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl64.Appearance.Options.UseFont = True
        LabelControl64.Location = New Point(11, 136)
        LabelControl64.Margin = New Padding(4)
        LabelControl64.Name = "LabelControl64"
        LabelControl64.Size = New Size(83, 13)
        LabelControl64.TabIndex = 65
        LabelControl64.Text = "For and behalf of:"
        ' 
        ' Inspector_for_and_behalf_of
        ' 
        Inspector_for_and_behalf_of.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        Inspector_for_and_behalf_of.Location = New Point(165, 133)
        Inspector_for_and_behalf_of.Margin = New Padding(4)
        Inspector_for_and_behalf_of.Name = "Inspector_for_and_behalf_of"
        Inspector_for_and_behalf_of.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        Inspector_for_and_behalf_of.Properties.Appearance.Options.UseFont = True
        Inspector_for_and_behalf_of.Size = New Size(860, 20)
        Inspector_for_and_behalf_of.TabIndex = 4
        ' 
        ' Use_Reviewed
        ' 
        Use_Reviewed.Location = New Point(187, 328)
        Use_Reviewed.Margin = New Padding(4)
        Use_Reviewed.Name = "Use_Reviewed"
        Use_Reviewed.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        Use_Reviewed.Properties.Appearance.Options.UseFont = True
        Use_Reviewed.Properties.Caption = "Use"
        Use_Reviewed.Size = New Size(63, 20)
        Use_Reviewed.TabIndex = 11
        ' 
        ' LabelControl66
        ' 
        LabelControl66.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl66.Appearance.Options.UseFont = True
        LabelControl66.Location = New Point(8, 253)
        LabelControl66.Margin = New Padding(4)
        LabelControl66.Name = "LabelControl66"
        LabelControl66.Size = New Size(26, 13)
        LabelControl66.TabIndex = 17
        LabelControl66.Text = "Date:"
        ' 
        ' Inspector_Position
        ' 
        Inspector_Position.Location = New Point(164, 163)
        Inspector_Position.Margin = New Padding(4)
        Inspector_Position.Name = "Inspector_Position"
        Inspector_Position.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        Inspector_Position.Properties.Appearance.Options.UseFont = True
        Inspector_Position.Size = New Size(203, 20)
        Inspector_Position.TabIndex = 5
        ' 
        ' LabelControl68
        ' 
        LabelControl68.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl68.Appearance.Options.UseFont = True
        LabelControl68.Location = New Point(8, 284)
        LabelControl68.Margin = New Padding(4)
        LabelControl68.Name = "LabelControl68"
        LabelControl68.Size = New Size(45, 13)
        LabelControl68.TabIndex = 13
        LabelControl68.Text = "Signature"
        ' 
        ' LabelControl72
        ' 
        LabelControl72.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl72.Appearance.Options.UseFont = True
        LabelControl72.Location = New Point(12, 163)
        LabelControl72.Margin = New Padding(4)
        LabelControl72.Name = "LabelControl72"
        LabelControl72.Size = New Size(40, 13)
        LabelControl72.TabIndex = 52
        LabelControl72.Text = "Position:"
        ' 
        ' SimpleButton_Inspector
        ' 
        SimpleButton_Inspector.Location = New Point(125, 102)
        SimpleButton_Inspector.Margin = New Padding(4)
        SimpleButton_Inspector.Name = "SimpleButton_Inspector"
        SimpleButton_Inspector.Size = New Size(35, 27)
        SimpleButton_Inspector.TabIndex = 3
        SimpleButton_Inspector.TabStop = False
        SimpleButton_Inspector.Text = "..."
        ' 
        ' LabelControl69
        ' 
        LabelControl69.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl69.Appearance.Options.UseFont = True
        LabelControl69.Location = New Point(12, 109)
        LabelControl69.Margin = New Padding(4)
        LabelControl69.Name = "LabelControl69"
        LabelControl69.Size = New Size(28, 13)
        LabelControl69.TabIndex = 10
        LabelControl69.Text = "Name"
        ' 
        ' Inspector_Date
        ' 
        Inspector_Date.EditValue = Nothing
        Inspector_Date.Location = New Point(164, 253)
        Inspector_Date.Margin = New Padding(4)
        Inspector_Date.Name = "Inspector_Date"
        Inspector_Date.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        Inspector_Date.Properties.Appearance.Options.UseFont = True
        Inspector_Date.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Inspector_Date.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Inspector_Date.Properties.DisplayFormat.FormatString = ""
        Inspector_Date.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Inspector_Date.Properties.EditFormat.FormatString = "dd/MM/yyyy"
        Inspector_Date.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Inspector_Date.Properties.Mask.UseMaskAsDisplayFormat = True
        Inspector_Date.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
        Inspector_Date.Size = New Size(187, 20)
        Inspector_Date.TabIndex = 9
        ' 
        ' Inspector_Sign_Use
        ' 
        Inspector_Sign_Use.Location = New Point(164, 285)
        Inspector_Sign_Use.Margin = New Padding(4)
        Inspector_Sign_Use.Name = "Inspector_Sign_Use"
    End Sub

End Class
