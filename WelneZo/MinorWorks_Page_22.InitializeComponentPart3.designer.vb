Partial Class MinorWorks_Page_22
    Inherits System.Windows.Forms.UserControl

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart3()
        Me.LabelControl52.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl52.Location = New Point(7, 141)
        Me.LabelControl52.Margin = New Padding(4)
        Me.LabelControl52.Name = "LabelControl52"
        Me.LabelControl52.Size = New Size(50, 24)

        Me.LabelControl52.TabIndex = 66
        Me.LabelControl52.Text = "R1+R2:"

        Me.LabelControl51.Appearance.Font = New Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl51.Appearance.Options.UseFont = True
        Me.LabelControl51.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl51.Location = New Point(200, 290)
        Me.LabelControl51.Margin = New Padding(4)
        Me.LabelControl51.Name = "LabelControl51"
        Me.LabelControl51.Size = New Size(107, 33)
        Me.LabelControl51.TabIndex = 65
        Me.LabelControl51.Text = "Satisfactory test" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "button operation:"
        '
        'LabelControl50
        '
        Me.LabelControl50.Appearance.Font = New Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl50.Appearance.Options.UseFont = True
        Me.LabelControl50.Location = New Point(550, 146)
        Me.LabelControl50.Margin = New Padding(4)
        Me.LabelControl50.Name = "LabelControl50"
        Me.LabelControl50.Size = New Size(9, 13)

        Me.LabelControl50.TabIndex = 63
        Me.LabelControl50.Text = "Ω"
        '
        'P3_MaxZs_Measured
        '
        Me.P3_MaxZs_Measured.Font = New Font("Microsoft Sans Serif", 8.25!)
        Me.P3_MaxZs_Measured.Location = New Point(481, 141)
        Me.P3_MaxZs_Measured.Margin = New Padding(4)
        Me.P3_MaxZs_Measured.Name = "P3_MaxZs_Measured"
        Me.P3_MaxZs_Measured.Size = New Size(60, 20)

        Me.P3_MaxZs_Measured.TabIndex = 7
        '
        'LabelControl34
        '
        Me.LabelControl34.Appearance.Font = New Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl34.Appearance.Options.UseFont = True
        Me.LabelControl34.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl34.Location = New Point(307, 131)
        Me.LabelControl34.Margin = New Padding(4)
        Me.LabelControl34.Name = "LabelControl34"
        Me.LabelControl34.Size = New Size(158, 39)
        Me.LabelControl34.TabIndex = 61
        Me.LabelControl34.Text = "Maximum measured earth fault" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "loop impedance Zs:"
        '
        'LabelControl48
        '
        Me.LabelControl48.Appearance.Font = New Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl48.Appearance.Options.UseFont = True
        Me.LabelControl48.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl48.Location = New Point(368, 79)
        Me.LabelControl48.Margin = New Padding(4)
        Me.LabelControl48.Name = "LabelControl48"
        Me.LabelControl48.Size = New Size(104, 24)
        Me.LabelControl48.TabIndex = 60
        Me.LabelControl48.Text = "Polarity satisfactory:"

        Me.LabelControl49.Appearance.Font = New Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl49.Appearance.Options.UseFont = True
        Me.LabelControl49.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl49.Location = New Point(313, 41)
        Me.LabelControl49.Margin = New Padding(4)
        Me.LabelControl49.Name = "LabelControl49"
        Me.LabelControl49.Size = New Size(159, 24)
        Me.LabelControl49.TabIndex = 58
        Me.LabelControl49.Text = "Protective bonding satisfactory:"

        Me.LabelControl43.Appearance.Font = New Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl43.Appearance.Options.UseFont = True
        Me.LabelControl43.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl43.Location = New Point(200, 237)
        Me.LabelControl43.Margin = New Padding(4)
        Me.LabelControl43.Name = "LabelControl43"
        Me.LabelControl43.Size = New Size(211, 24)
        Me.LabelControl43.TabIndex = 46
        Me.LabelControl43.Text = "RCD operation (if applicable):"

        Me.LabelControl44.Appearance.Font = New Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl44.Appearance.Options.UseFont = True
        Me.LabelControl44.Location = New Point(415, 265)
        Me.LabelControl44.Margin = New Padding(4)
        Me.LabelControl44.Name = "LabelControl44"
        Me.LabelControl44.Size = New Size(13, 13)
        Me.LabelControl44.TabIndex = 45
        Me.LabelControl44.Text = "ms"
        '
        'LabelControl56
        '
        Me.LabelControl56.Appearance.Font = New Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl56.Appearance.Options.UseFont = True
        Me.LabelControl56.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl56.Location = New Point(7, 65)
        Me.LabelControl56.Margin = New Padding(4)
        Me.LabelControl56.Name = "LabelControl56"
        Me.LabelControl56.Size = New Size(108, 39)
        Me.LabelControl56.TabIndex = 56
        Me.LabelControl56.Text = "Earth continuity" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "satisfactory:"

        Me.LabelControl46.Appearance.Font = New Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl46.Appearance.Options.UseFont = True
        Me.LabelControl46.Location = New Point(200, 267)
        Me.LabelControl46.Margin = New Padding(4)
        Me.LabelControl46.Name = "LabelControl46"
        Me.LabelControl46.Size = New Size(93, 13)

        Me.LabelControl46.TabIndex = 43
        Me.LabelControl46.Text = "Disconnection time:"
        '
        'P3_RCD_TIME
        '
        Me.P3_RCD_TIME.Font = New Font("Microsoft Sans Serif", 8.25!)
        Me.P3_RCD_TIME.Location = New Point(351, 265)
        Me.P3_RCD_TIME.Margin = New Padding(4)
        Me.P3_RCD_TIME.Name = "P3_RCD_TIME"
        Me.P3_RCD_TIME.Size = New Size(60, 20)
        Me.P3_RCD_TIME.TabIndex = 14
        '
        'LabelControl55
        '
        Me.LabelControl55.Appearance.Font = New Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl55.Appearance.Options.UseFont = True
        Me.LabelControl55.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl55.Location = New Point(7, 24)
        Me.LabelControl55.Margin = New Padding(4)
        Me.LabelControl55.Name = "LabelControl55"
        Me.LabelControl55.Size = New Size(140, 39)
        Me.LabelControl55.TabIndex = 48
        Me.LabelControl55.Text = "Necessary inspections" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "have been undertaken:"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.TextEditTesterPosition)
        Me.GroupBox4.Controls.Add(Me.TestedDate)
        Me.GroupBox4.Controls.Add(Me.SimpleButton6)
        Me.GroupBox4.Controls.Add(Me.LabelControl39)
        Me.GroupBox4.Controls.Add(Me.LabelControl37)
        Me.GroupBox4.Controls.Add(Me.ChecboxTested_UseSignature)
        Me.GroupBox4.Controls.Add(Me.LabelControl36)
        Me.GroupBox4.Controls.Add(Me.LabelControl38)
        Me.GroupBox4.Controls.Add(Me.ComboboxTested_Name)
        Me.GroupBox4.Font = New Font("Microsoft Sans Serif", 9.75!, FontStyle.Bold, GraphicsUnit.Point, CType(161, Byte))
        Me.GroupBox4.Location = New Point(11, 465)
        Me.GroupBox4.Margin = New Padding(4)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Padding = New Padding(4)
        Me.GroupBox4.Size = New Size(1164, 76)
        Me.GroupBox4.TabIndex = 54
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Tested by"
        '
        'TextEditTesterPosition
        '
        Me.TextEditTesterPosition.Location = New Point(928, 36)
        Me.TextEditTesterPosition.Margin = New Padding(4)
        Me.TextEditTesterPosition.Name = "TextEditTesterPosition"
        Me.TextEditTesterPosition.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 9.75!, FontStyle.Regular, GraphicsUnit.Point, CType(161, Byte))
        Me.TextEditTesterPosition.Properties.Appearance.Options.UseFont = True
        Me.TextEditTesterPosition.Size = New Size(207, 22)
        Me.TextEditTesterPosition.TabIndex = 72
        '
        'TestedDate
        '
        Me.TestedDate.EditValue = Nothing
        Me.TestedDate.Location = New Point(176, 33)
        Me.TestedDate.Margin = New Padding(4)
        Me.TestedDate.Name = "TestedDate"
        Me.TestedDate.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 9.75!, FontStyle.Regular, GraphicsUnit.Point, CType(161, Byte))
        Me.TestedDate.Properties.Appearance.Options.UseFont = True
        Me.TestedDate.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.TestedDate.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})

        Me.TestedDate.Properties.DisplayFormat.FormatString = ""
        Me.TestedDate.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.TestedDate.Properties.EditFormat.FormatString = "dd/MM/yyyy"
        Me.TestedDate.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.TestedDate.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.TestedDate.Size = New Size(137, 22)
        Me.TestedDate.TabIndex = 71
        '
        'SimpleButton6
        '
        Me.SimpleButton6.Appearance.Font = New Font("Microsoft Sans Serif", 9.75!, FontStyle.Regular, GraphicsUnit.Point, CType(161, Byte))
        Me.SimpleButton6.Appearance.Options.UseFont = True
        Me.SimpleButton6.Location = New Point(813, 30)
        Me.SimpleButton6.Margin = New Padding(4)
        Me.SimpleButton6.Name = "SimpleButton6"
        Me.SimpleButton6.Size = New Size(35, 28)

        Me.SimpleButton6.TabIndex = 70
        Me.SimpleButton6.TabStop = False
        Me.SimpleButton6.Text = "..."

        Me.LabelControl39.Appearance.Font = New Font("Microsoft Sans Serif", 9.75!, FontStyle.Regular, GraphicsUnit.Point, CType(161, Byte))
        Me.LabelControl39.Appearance.Options.UseFont = True
        Me.LabelControl39.Location = New Point(872, 38)
        Me.LabelControl39.Margin = New Padding(4)
        Me.LabelControl39.Name = "LabelControl39"
        Me.LabelControl39.Size = New Size(48, 16)
        Me.LabelControl39.TabIndex = 54
        Me.LabelControl39.Text = "Position"

        Me.LabelControl37.Appearance.Font = New Font("Microsoft Sans Serif", 9.75!, FontStyle.Regular, GraphicsUnit.Point, CType(161, Byte))
        Me.LabelControl37.Appearance.Options.UseFont = True
        Me.LabelControl37.Location = New Point(8, 38)
        Me.LabelControl37.Margin = New Padding(4)
        Me.LabelControl37.Name = "LabelControl37"
        Me.LabelControl37.Size = New Size(57, 16)
        Me.LabelControl37.TabIndex = 50
        Me.LabelControl37.Text = "Signature"
        '
        'ChecboxTested_UseSignature
        '
        Me.ChecboxTested_UseSignature.Location = New Point(73, 38)
        Me.ChecboxTested_UseSignature.Margin = New Padding(4)
        Me.ChecboxTested_UseSignature.Name = "ChecboxTested_UseSignature"
        Me.ChecboxTested_UseSignature.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 9.75!, FontStyle.Regular, GraphicsUnit.Point, CType(161, Byte))
        Me.ChecboxTested_UseSignature.Properties.Appearance.Options.UseFont = True
        Me.ChecboxTested_UseSignature.Properties.Caption = "Use"
        Me.ChecboxTested_UseSignature.Size = New Size(63, 20)
        Me.ChecboxTested_UseSignature.TabIndex = 53
        '
        'LabelControl36
        '
        Me.LabelControl36.Appearance.Font = New Font("Microsoft Sans Serif", 9.75!, FontStyle.Regular, GraphicsUnit.Point, CType(161, Byte))
        Me.LabelControl36.Appearance.Options.UseFont = True
        Me.LabelControl36.Location = New Point(138, 37)
        Me.LabelControl36.Margin = New Padding(4)
        Me.LabelControl36.Name = "LabelControl36"
        Me.LabelControl36.Size = New Size(29, 16)
        Me.LabelControl36.TabIndex = 51
        Me.LabelControl36.Text = "Date"

        Me.LabelControl38.Appearance.Font = New Font("Microsoft Sans Serif", 9.75!, FontStyle.Regular, GraphicsUnit.Point, CType(161, Byte))
        Me.LabelControl38.Appearance.Options.UseFont = True
        Me.LabelControl38.Location = New Point(356, 38)
        Me.LabelControl38.Margin = New Padding(4)
        Me.LabelControl38.Name = "LabelControl38"
        Me.LabelControl38.Size = New Size(37, 16)
        Me.LabelControl38.TabIndex = 49
        Me.LabelControl38.Text = "Name"
        '
        'ComboboxTested_Name
        '
        Me.ComboboxTested_Name.Location = New Point(400, 34)
        Me.ComboboxTested_Name.Margin = New Padding(4)
        Me.ComboboxTested_Name.Name = "ComboboxTested_Name"
        Me.ComboboxTested_Name.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 9.75!, FontStyle.Regular, GraphicsUnit.Point, CType(161, Byte))
        Me.ComboboxTested_Name.Properties.Appearance.Options.UseFont = True
        Me.ComboboxTested_Name.Size = New Size(405, 22)
        Me.ComboboxTested_Name.TabIndex = 48
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.SimpleButtonAssingedEngineer)
        Me.GroupBox2.Controls.Add(Me.LabelControl35)
        Me.GroupBox2.Controls.Add(Me.SimpleButton4)
        Me.GroupBox2.Controls.Add(Me.SimpleButton3)
        Me.GroupBox2.Controls.Add(Me.SimpleButton2)
        Me.GroupBox2.Controls.Add(Me.SimpleButton1)
        Me.GroupBox2.Controls.Add(Me.SimpleButtonTester_1)
        Me.GroupBox2.Controls.Add(Me.LabelControl32)
        Me.GroupBox2.Controls.Add(Me.Instrument_RCD)
        Me.GroupBox2.Controls.Add(Me.LabelControl33)
        Me.GroupBox2.Controls.Add(Me.Instrument_Zs)
        Me.GroupBox2.Controls.Add(Me.LabelControl40)
        Me.GroupBox2.Controls.Add(Me.Instrument_Continuity)
        Me.GroupBox2.Controls.Add(Me.LabelControl41)
        Me.GroupBox2.Controls.Add(Me.Instrument_Instulation)
        Me.GroupBox2.Controls.Add(Me.LabelControl42)
        Me.GroupBox2.Controls.Add(Me.Instrument_MultiFunctional)
        Me.GroupBox2.Font = New Font("Microsoft Sans Serif", 8.25!)
        Me.GroupBox2.Location = New Point(670, 24)
        Me.GroupBox2.Margin = New Padding(4)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Padding = New Padding(4)
        Me.GroupBox2.Size = New Size(360, 306)
        Me.GroupBox2.TabIndex = 16
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Instrument Serial No(s):"
        '
        'SimpleButtonAssingedEngineer
        '
        Me.SimpleButtonAssingedEngineer.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SimpleButtonAssingedEngineer.Location = New Point(60, 22)
        Me.SimpleButtonAssingedEngineer.Margin = New Padding(4)
        Me.SimpleButtonAssingedEngineer.Name = "SimpleButtonAssingedEngineer"
        Me.SimpleButtonAssingedEngineer.Size = New Size(292, 28)

        Me.SimpleButtonAssingedEngineer.TabIndex = 74
        Me.SimpleButtonAssingedEngineer.TabStop = False
        Me.SimpleButtonAssingedEngineer.Text = "Set the defaults of the assigned Engineer"
        '
        'LabelControl35
        '
        Me.LabelControl35.Appearance.Font = New Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl35.Appearance.Options.UseFont = True
        Me.LabelControl35.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Horizontal
        Me.LabelControl35.Location = New Point(11, 51)
        Me.LabelControl35.Margin = New Padding(4)
        Me.LabelControl35.Name = "LabelControl35"
        Me.LabelControl35.Size = New Size(71, 13)
        Me.LabelControl35.TabIndex = 73
        Me.LabelControl35.Text = "Multi functional"
        '
        'SimpleButton4
        '
        Me.SimpleButton4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SimpleButton4.Appearance.Font = New Font("Microsoft Sans Serif", 9.75!, FontStyle.Regular, GraphicsUnit.Point, CType(161, Byte))
        Me.SimpleButton4.Appearance.Options.UseFont = True
        Me.SimpleButton4.Location = New Point(317, 220)
        Me.SimpleButton4.Margin = New Padding(4)
        Me.SimpleButton4.Name = "SimpleButton4"
        Me.SimpleButton4.Size = New Size(35, 28)

        Me.SimpleButton4.TabIndex = 8
        Me.SimpleButton4.TabStop = False
        Me.SimpleButton4.Text = "..."
        '
        'SimpleButton3
        '
        Me.SimpleButton3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SimpleButton3.Appearance.Font = New Font("Microsoft Sans Serif", 9.75!, FontStyle.Regular, GraphicsUnit.Point, CType(161, Byte))
        Me.SimpleButton3.Appearance.Options.UseFont = True
        Me.SimpleButton3.Location = New Point(317, 117)
        Me.SimpleButton3.Margin = New Padding(4)
        Me.SimpleButton3.Name = "SimpleButton3"
        Me.SimpleButton3.Size = New Size(35, 28)

        Me.SimpleButton3.TabIndex = 4
        Me.SimpleButton3.TabStop = False
        Me.SimpleButton3.Text = "..."
        '
        'SimpleButton2
        '
        Me.SimpleButton2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SimpleButton2.Appearance.Font = New Font("Microsoft Sans Serif", 9.75!, FontStyle.Regular, GraphicsUnit.Point, CType(161, Byte))
        Me.SimpleButton2.Appearance.Options.UseFont = True
        Me.SimpleButton2.Location = New Point(317, 272)
        Me.SimpleButton2.Margin = New Padding(4)
        Me.SimpleButton2.Name = "SimpleButton2"
        Me.SimpleButton2.Size = New Size(35, 28)

        Me.SimpleButton2.TabIndex = 10
        Me.SimpleButton2.TabStop = False
        Me.SimpleButton2.Text = "..."
        '
        'SimpleButton1
        '
        Me.SimpleButton1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SimpleButton1.Appearance.Font = New Font("Microsoft Sans Serif", 9.75!, FontStyle.Regular, GraphicsUnit.Point, CType(161, Byte))
        Me.SimpleButton1.Appearance.Options.UseFont = True
        Me.SimpleButton1.Location = New Point(317, 167)
        Me.SimpleButton1.Margin = New Padding(4)
        Me.SimpleButton1.Name = "SimpleButton1"
        Me.SimpleButton1.Size = New Size(35, 28)

        Me.SimpleButton1.TabIndex = 6
        Me.SimpleButton1.TabStop = False
        Me.SimpleButton1.Text = "..."
        '
        'SimpleButtonTester_1
        '
        Me.SimpleButtonTester_1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SimpleButtonTester_1.Appearance.Font = New Font("Microsoft Sans Serif", 9.75!, FontStyle.Regular, GraphicsUnit.Point, CType(161, Byte))
        Me.SimpleButtonTester_1.Appearance.Options.UseFont = True
        Me.SimpleButtonTester_1.Location = New Point(317, 64)
        Me.SimpleButtonTester_1.Margin = New Padding(4)
        Me.SimpleButtonTester_1.Name = "SimpleButtonTester_1"
        Me.SimpleButtonTester_1.Size = New Size(35, 28)

        Me.SimpleButtonTester_1.TabIndex = 2
        Me.SimpleButtonTester_1.TabStop = False
        Me.SimpleButtonTester_1.Text = "..."
        '
        'LabelControl32
        '
        Me.LabelControl32.Appearance.Font = New Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl32.Appearance.Options.UseFont = True
        Me.LabelControl32.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Horizontal
        Me.LabelControl32.Location = New Point(11, 259)
        Me.LabelControl32.Margin = New Padding(4)
        Me.LabelControl32.Name = "LabelControl32"
        Me.LabelControl32.Size = New Size(23, 13)
        Me.LabelControl32.TabIndex = 66
        Me.LabelControl32.Text = "RCD"
        '
        'Instrument_RCD
        '
        Me.Instrument_RCD.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Instrument_RCD.Location = New Point(11, 278)
        Me.Instrument_RCD.Margin = New Padding(4)
        Me.Instrument_RCD.Name = "Instrument_RCD"
        Me.Instrument_RCD.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25!)
        Me.Instrument_RCD.Properties.Appearance.Options.UseFont = True
        Me.Instrument_RCD.Size = New Size(298, 20)
        Me.Instrument_RCD.TabIndex = 9

        Me.LabelControl33.Appearance.Font = New Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl33.Appearance.Options.UseFont = True
        Me.LabelControl33.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Horizontal
        Me.LabelControl33.Location = New Point(11, 206)
        Me.LabelControl33.Margin = New Padding(4)
        Me.LabelControl33.Name = "LabelControl33"
        Me.LabelControl33.Size = New Size(126, 13)
        Me.LabelControl33.TabIndex = 65
        Me.LabelControl33.Text = "Earth fault loop impedance"
        '
        'Instrument_Zs
        '
        Me.Instrument_Zs.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Instrument_Zs.Location = New Point(11, 225)
        Me.Instrument_Zs.Margin = New Padding(4)
        Me.Instrument_Zs.Name = "Instrument_Zs"
        Me.Instrument_Zs.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25!)
        Me.Instrument_Zs.Properties.Appearance.Options.UseFont = True
        Me.Instrument_Zs.Size = New Size(298, 20)
        Me.Instrument_Zs.TabIndex = 7

        Me.LabelControl40.Appearance.Font = New Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl40.Appearance.Options.UseFont = True
        Me.LabelControl40.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Horizontal
        Me.LabelControl40.Location = New Point(11, 104)
        Me.LabelControl40.Margin = New Padding(4)
        Me.LabelControl40.Name = "LabelControl40"
        Me.LabelControl40.Size = New Size(46, 13)
        Me.LabelControl40.TabIndex = 63
        Me.LabelControl40.Text = "Continuity"
        '
        'Instrument_Continuity
        '
        Me.Instrument_Continuity.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Instrument_Continuity.Location = New Point(11, 123)
        Me.Instrument_Continuity.Margin = New Padding(4)
        Me.Instrument_Continuity.Name = "Instrument_Continuity"
        Me.Instrument_Continuity.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25!)
        Me.Instrument_Continuity.Properties.Appearance.Options.UseFont = True
        Me.Instrument_Continuity.Size = New Size(298, 20)
        Me.Instrument_Continuity.TabIndex = 3

        Me.LabelControl41.Appearance.Font = New Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl41.Appearance.Options.UseFont = True
        Me.LabelControl41.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Horizontal
        Me.LabelControl41.Location = New Point(11, 154)
        Me.LabelControl41.Margin = New Padding(4)
        Me.LabelControl41.Name = "LabelControl41"
        Me.LabelControl41.Size = New Size(96, 13)
        Me.LabelControl41.TabIndex = 62
        Me.LabelControl41.Text = "Insulation resistance"
        '
        'Instrument_Instulation
        '
        Me.Instrument_Instulation.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Instrument_Instulation.Location = New Point(11, 173)
        Me.Instrument_Instulation.Margin = New Padding(4)
        Me.Instrument_Instulation.Name = "Instrument_Instulation"
        Me.Instrument_Instulation.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25!)
        Me.Instrument_Instulation.Properties.Appearance.Options.UseFont = True
        Me.Instrument_Instulation.Size = New Size(298, 20)
        Me.Instrument_Instulation.TabIndex = 5
        '
        'LabelControl42
        '
        Me.LabelControl42.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelControl42.Appearance.Font = New Font("Microsoft Sans Serif", 9.75!, FontStyle.Regular, GraphicsUnit.Point, CType(161, Byte))
        Me.LabelControl42.Appearance.Options.UseFont = True
        Me.LabelControl42.Location = New Point(-945, 46)
        Me.LabelControl42.Margin = New Padding(4)
        Me.LabelControl42.Name = "LabelControl42"
        Me.LabelControl42.Size = New Size(87, 16)
        Me.LabelControl42.TabIndex = 61
        Me.LabelControl42.Text = "Multi-functional"
        '
        'Instrument_MultiFunctional
        '
        Me.Instrument_MultiFunctional.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Instrument_MultiFunctional.Location = New Point(11, 70)
        Me.Instrument_MultiFunctional.Margin = New Padding(4)
        Me.Instrument_MultiFunctional.Name = "Instrument_MultiFunctional"
        Me.Instrument_MultiFunctional.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25!)
        Me.Instrument_MultiFunctional.Properties.Appearance.Options.UseFont = True
        Me.Instrument_MultiFunctional.Size = New Size(298, 20)
        Me.Instrument_MultiFunctional.TabIndex = 1

        'ButtonCalc
        '
        Me.ButtonCalc.Font = New Font("Microsoft Sans Serif", 6.75!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonCalc.Location = New Point(993, 116)
        Me.ButtonCalc.Name = "ButtonCalc"
        Me.ButtonCalc.Size = New Size(36, 23)


        Me.ButtonCalc.TabIndex = 10
        Me.ButtonCalc.Text = "Calc"
        Me.ButtonCalc.UseVisualStyleBackColor = True
        '
        'ComboBoxDeviceMaxZsPer
        '
        Me.ComboBoxDeviceMaxZsPer.Location = New Point(859, 119)
        Me.ComboBoxDeviceMaxZsPer.Margin = New Padding(4)
        Me.ComboBoxDeviceMaxZsPer.Name = "ComboBoxDeviceMaxZsPer"
        Me.ComboBoxDeviceMaxZsPer.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 6.75!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        Me.ComboBoxDeviceMaxZsPer.Properties.Appearance.Options.UseFont = True
        Me.ComboBoxDeviceMaxZsPer.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ComboBoxDeviceMaxZsPer.Properties.Items.AddRange(New Object() {"@80%", "@100%"})
        Me.ComboBoxDeviceMaxZsPer.Size = New Size(65, 18)

        Me.ComboBoxDeviceMaxZsPer.TabIndex = 8
        '
        'LabelControl103
        '
        Me.LabelControl103.Appearance.Font = New Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl103.Appearance.Options.UseFont = True
        Me.LabelControl103.Location = New Point(976, 122)
        Me.LabelControl103.Margin = New Padding(4)
        Me.LabelControl103.Name = "LabelControl103"
        Me.LabelControl103.Size = New Size(9, 13)
        Me.LabelControl103.TabIndex = 98
        Me.LabelControl103.Text = "Ω"
        '
        'TextBoxDeviceMaxZs
        '
        Me.TextBoxDeviceMaxZs.Font = New Font("Microsoft Sans Serif", 8.25!)
        Me.TextBoxDeviceMaxZs.Location = New Point(928, 119)
        Me.TextBoxDeviceMaxZs.Margin = New Padding(4)
        Me.TextBoxDeviceMaxZs.Name = "TextBoxDeviceMaxZs"
        Me.TextBoxDeviceMaxZs.Size = New Size(44, 20)

        Me.TextBoxDeviceMaxZs.TabIndex = 9
        '
        'LabelControl104
        '
        Me.LabelControl104.Appearance.Font = New Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl104.Appearance.Options.UseFont = True
        Me.LabelControl104.Location = New Point(773, 122)
        Me.LabelControl104.Margin = New Padding(4)
        Me.LabelControl104.Name = "LabelControl104"
        Me.LabelControl104.Size = New Size(78, 13)
        Me.LabelControl104.TabIndex = 97
        Me.LabelControl104.Text = "Device Max. Zs:"
        '
        'Inspector_2_Sing
        '
        Me.Inspector_2_Sing.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Inspector_2_Sing.Appearance.Font = New Font("Tahoma", 10.0!)
        Me.Inspector_2_Sing.Appearance.Options.UseFont = True
        Me.Inspector_2_Sing.AppearanceCaption.Font = New Font("Microsoft Sans Serif", 8.25!)
        Me.Inspector_2_Sing.AppearanceCaption.Options.UseFont = True
        Me.Inspector_2_Sing.Controls.Add(Me.Inspection_Reg)
        Me.Inspector_2_Sing.Controls.Add(Me.LabelControl70)
        Me.Inspector_2_Sing.Controls.Add(Me.LabelControl65)
        Me.Inspector_2_Sing.Controls.Add(Me.Inspector_Post_Code)
        Me.Inspector_2_Sing.Controls.Add(Me.LabelControl76)
        Me.Inspector_2_Sing.Controls.Add(Me.Inspector_Address)
        Me.Inspector_2_Sing.Controls.Add(Me.LabelControl75)
        Me.Inspector_2_Sing.Controls.Add(Me.LabelControl64)
        Me.Inspector_2_Sing.Controls.Add(Me.Inspector_for_and_behalf_of)
        Me.Inspector_2_Sing.Controls.Add(Me.Use_Reviewed)
        Me.Inspector_2_Sing.Controls.Add(Me.LabelControl66)
        Me.Inspector_2_Sing.Controls.Add(Me.Inspector_Position)
        Me.Inspector_2_Sing.Controls.Add(Me.LabelControl68)
        Me.Inspector_2_Sing.Controls.Add(Me.LabelControl72)
        Me.Inspector_2_Sing.Controls.Add(Me.SimpleButton_Inspector)
        Me.Inspector_2_Sing.Controls.Add(Me.LabelControl69)
        Me.Inspector_2_Sing.Controls.Add(Me.Inspector_Date)
        Me.Inspector_2_Sing.Controls.Add(Me.Inspector_Sign_Use)
        Me.Inspector_2_Sing.Controls.Add(Me.Inspector_Name)
        Me.Inspector_2_Sing.Controls.Add(Me.Panel1)
        Me.Inspector_2_Sing.Controls.Add(Me.Label2)
        Me.Inspector_2_Sing.Location = New Point(7, 1275)
        Me.Inspector_2_Sing.Margin = New Padding(4)
        Me.Inspector_2_Sing.Name = "Inspector_2_Sing"
        Me.Inspector_2_Sing.Size = New Size(1037, 504)

        Me.Inspector_2_Sing.TabIndex = 6
        Me.Inspector_2_Sing.Text = "PART5: DECLARATION"
        '
        'Inspection_Reg
        '
        Me.Inspection_Reg.Location = New Point(587, 161)
        Me.Inspection_Reg.Margin = New Padding(4)
        Me.Inspection_Reg.Name = "Inspection_Reg"
        Me.Inspection_Reg.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25!)
        Me.Inspection_Reg.Properties.Appearance.Options.UseFont = True
        Me.Inspection_Reg.Size = New Size(187, 20)

        Me.Inspection_Reg.TabIndex = 6
        '
        'LabelControl70
        '
        Me.LabelControl70.Appearance.Font = New Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl70.Appearance.Options.UseFont = True
        Me.LabelControl70.Location = New Point(7, 331)
        Me.LabelControl70.Margin = New Padding(4)
        Me.LabelControl70.Name = "LabelControl70"
        Me.LabelControl70.Size = New Size(165, 13)
        Me.LabelControl70.TabIndex = 53
        Me.LabelControl70.Text = "Report reviewed and confirmed by:"
        '
        'LabelControl65
        '
        Me.LabelControl65.Appearance.Font = New Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl65.Appearance.Options.UseFont = True
        Me.LabelControl65.Location = New Point(382, 166)
        Me.LabelControl65.Margin = New Padding(4)
        Me.LabelControl65.Name = "LabelControl65"
        Me.LabelControl65.Size = New Size(164, 13)
        Me.LabelControl65.TabIndex = 71
        Me.LabelControl65.Text = "Registration Number (if applicable):"
        '
        'Inspector_Post_Code
        '
        Me.Inspector_Post_Code.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Inspector_Post_Code.Location = New Point(929, 225)
        Me.Inspector_Post_Code.Margin = New Padding(4)
        Me.Inspector_Post_Code.Name = "Inspector_Post_Code"
        Me.Inspector_Post_Code.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25!)
        Me.Inspector_Post_Code.Properties.Appearance.Options.UseFont = True
        Me.Inspector_Post_Code.Size = New Size(96, 20)

        Me.Inspector_Post_Code.TabIndex = 8
        '
        'LabelControl76
        '
        Me.LabelControl76.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelControl76.Appearance.Font = New Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl76.Appearance.Options.UseFont = True
        Me.LabelControl76.Location = New Point(874, 230)
        Me.LabelControl76.Margin = New Padding(4)
        Me.LabelControl76.Name = "LabelControl76"
        Me.LabelControl76.Size = New Size(45, 13)
        Me.LabelControl76.TabIndex = 69
        Me.LabelControl76.Text = "Postcode"
        '
        'Inspector_Address
        '
        Me.Inspector_Address.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Inspector_Address.Location = New Point(164, 188)
        Me.Inspector_Address.Margin = New Padding(4)
        Me.Inspector_Address.Name = "Inspector_Address"
        Me.Inspector_Address.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25!)
        Me.Inspector_Address.Properties.Appearance.Options.UseFont = True
        Me.Inspector_Address.Size = New Size(657, 59)

        Me.Inspector_Address.TabIndex = 7
        '
        'LabelControl75
        '
        Me.LabelControl75.Appearance.Font = New Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl75.Appearance.Options.UseFont = True
        Me.LabelControl75.Location = New Point(12, 190)
        Me.LabelControl75.Margin = New Padding(4)
        Me.LabelControl75.Name = "LabelControl75"
        Me.LabelControl75.Size = New Size(41, 13)
        Me.LabelControl75.TabIndex = 67
        Me.LabelControl75.Text = "Address:"
        '
        'LabelControl64
        '
        Me.LabelControl64.Appearance.Font = New Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl64.Appearance.Options.UseFont = True
        Me.LabelControl64.Location = New Point(11, 136)
        Me.LabelControl64.Margin = New Padding(4)
        Me.LabelControl64.Name = "LabelControl64"
        Me.LabelControl64.Size = New Size(83, 13)
        Me.LabelControl64.TabIndex = 65
        Me.LabelControl64.Text = "For and behalf of:"
        '
        'Inspector_for_and_behalf_of
        '
        Me.Inspector_for_and_behalf_of.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Inspector_for_and_behalf_of.Location = New Point(165, 133)
        Me.Inspector_for_and_behalf_of.Margin = New Padding(4)
        Me.Inspector_for_and_behalf_of.Name = "Inspector_for_and_behalf_of"
        Me.Inspector_for_and_behalf_of.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25!)
        Me.Inspector_for_and_behalf_of.Properties.Appearance.Options.UseFont = True
        Me.Inspector_for_and_behalf_of.Size = New Size(860, 20)

        Me.Inspector_for_and_behalf_of.TabIndex = 4
        '
        'Use_Reviewed
        '
        Me.Use_Reviewed.Location = New Point(187, 328)
        Me.Use_Reviewed.Margin = New Padding(4)
        Me.Use_Reviewed.Name = "Use_Reviewed"
        Me.Use_Reviewed.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25!)
        Me.Use_Reviewed.Properties.Appearance.Options.UseFont = True
        Me.Use_Reviewed.Properties.Caption = "Use"
        Me.Use_Reviewed.Size = New Size(63, 20)

        Me.Use_Reviewed.TabIndex = 11
        '
        'LabelControl66
        '
        Me.LabelControl66.Appearance.Font = New Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl66.Appearance.Options.UseFont = True
        Me.LabelControl66.Location = New Point(8, 253)
        Me.LabelControl66.Margin = New Padding(4)
        Me.LabelControl66.Name = "LabelControl66"
        Me.LabelControl66.Size = New Size(26, 13)
        Me.LabelControl66.TabIndex = 17
        Me.LabelControl66.Text = "Date:"
        '
        'Inspector_Position
        '
        Me.Inspector_Position.Location = New Point(164, 163)
        Me.Inspector_Position.Margin = New Padding(4)
        Me.Inspector_Position.Name = "Inspector_Position"
        Me.Inspector_Position.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25!)
        Me.Inspector_Position.Properties.Appearance.Options.UseFont = True
        Me.Inspector_Position.Size = New Size(203, 20)

        Me.Inspector_Position.TabIndex = 5
        '
        'LabelControl68
        '
        Me.LabelControl68.Appearance.Font = New Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl68.Appearance.Options.UseFont = True
        Me.LabelControl68.Location = New Point(8, 284)
        Me.LabelControl68.Margin = New Padding(4)
        Me.LabelControl68.Name = "LabelControl68"
        Me.LabelControl68.Size = New Size(45, 13)
        Me.LabelControl68.TabIndex = 13
        Me.LabelControl68.Text = "Signature"
        '
        'LabelControl72
        '
        Me.LabelControl72.Appearance.Font = New Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl72.Appearance.Options.UseFont = True
        Me.LabelControl72.Location = New Point(12, 163)
        Me.LabelControl72.Margin = New Padding(4)
        Me.LabelControl72.Name = "LabelControl72"
        Me.LabelControl72.Size = New Size(40, 13)
        Me.LabelControl72.TabIndex = 52
        Me.LabelControl72.Text = "Position:"
        '
        'SimpleButton_Inspector
        '
        Me.SimpleButton_Inspector.Location = New Point(125, 102)
        Me.SimpleButton_Inspector.Margin = New Padding(4)
        Me.SimpleButton_Inspector.Name = "SimpleButton_Inspector"
        Me.SimpleButton_Inspector.Size = New Size(35, 27)

        Me.SimpleButton_Inspector.TabIndex = 3
        Me.SimpleButton_Inspector.TabStop = False
        Me.SimpleButton_Inspector.Text = "..."
        '
        'LabelControl69
        '
        Me.LabelControl69.Appearance.Font = New Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl69.Appearance.Options.UseFont = True
        Me.LabelControl69.Location = New Point(12, 109)
        Me.LabelControl69.Margin = New Padding(4)
        Me.LabelControl69.Name = "LabelControl69"
        Me.LabelControl69.Size = New Size(28, 13)
        Me.LabelControl69.TabIndex = 10
        Me.LabelControl69.Text = "Name"
        '
        'Inspector_Date
        '
        Me.Inspector_Date.EditValue = Nothing
        Me.Inspector_Date.Location = New Point(164, 253)
        Me.Inspector_Date.Margin = New Padding(4)
        Me.Inspector_Date.Name = "Inspector_Date"
        Me.Inspector_Date.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25!)
        Me.Inspector_Date.Properties.Appearance.Options.UseFont = True
        Me.Inspector_Date.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.Inspector_Date.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})

        Me.Inspector_Date.Properties.DisplayFormat.FormatString = ""
        Me.Inspector_Date.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.Inspector_Date.Properties.EditFormat.FormatString = "dd/MM/yyyy"
        Me.Inspector_Date.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.Inspector_Date.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.Inspector_Date.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.Inspector_Date.Size = New Size(187, 20)

        Me.Inspector_Date.TabIndex = 9
        '
        'Inspector_Sign_Use
        '
        Me.Inspector_Sign_Use.Location = New Point(164, 285)
        Me.Inspector_Sign_Use.Margin = New Padding(4)
        Me.Inspector_Sign_Use.Name = "Inspector_Sign_Use"

    End Sub

End Class
