Partial Class MinorWorks_Page_22
    Inherits System.Windows.Forms.UserControl

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart4()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MinorWorks_Page_22))
        Inspector_Sign_Use.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Inspector_Sign_Use.Properties.Appearance.Options.UseFont = True
        Inspector_Sign_Use.Properties.Caption = "Use"
        Inspector_Sign_Use.Size = New System.Drawing.Size(63, 20)
        Inspector_Sign_Use.TabIndex = 10
        '
        'Inspector_Name
        '
        Inspector_Name.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Inspector_Name.Location = New System.Drawing.Point(165, 106)
        Inspector_Name.Margin = New System.Windows.Forms.Padding(4)
        Inspector_Name.Name = "Inspector_Name"
        Inspector_Name.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Inspector_Name.Properties.Appearance.Options.UseFont = True
        Inspector_Name.Size = New System.Drawing.Size(861, 20)
        Inspector_Name.TabIndex = 2
        '
        'Panel1
        '
        Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Panel1.Controls.Add(Me.SimpleButton7)
        Panel1.Controls.Add(Me.LabelControl74)
        Panel1.Controls.Add(Me.LabelControl73)
        Panel1.Controls.Add(Me.LabelControl71)
        Panel1.Controls.Add(Me.Confirmed_Name)
        Panel1.Controls.Add(Me.Confirmed_Sign_Use)
        Panel1.Controls.Add(Me.Confirmed_date)
        Panel1.Controls.Add(Me.LabelControl67)
        Panel1.Controls.Add(Me.Confirmed_Position)
        Panel1.Location = New System.Drawing.Point(6, 354)
        Panel1.Name = "Panel1"
        Panel1.Size = New System.Drawing.Size(1026, 140)
        Panel1.TabIndex = 12
        '
        'SimpleButton7
        '
        SimpleButton7.Location = New System.Drawing.Point(116, 12)
        SimpleButton7.Margin = New System.Windows.Forms.Padding(4)
        SimpleButton7.Name = "SimpleButton7"
        SimpleButton7.Size = New System.Drawing.Size(35, 28)
        SimpleButton7.TabIndex = 63
        SimpleButton7.TabStop = False
        SimpleButton7.Text = "..."
        '
        'LabelControl74
        '
        LabelControl74.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        LabelControl74.Appearance.Options.UseFont = True
        LabelControl74.Location = New System.Drawing.Point(5, 77)
        LabelControl74.Margin = New System.Windows.Forms.Padding(4)
        LabelControl74.Name = "LabelControl74"
        LabelControl74.Size = New System.Drawing.Size(23, 13)
        LabelControl74.TabIndex = 57
        LabelControl74.Text = "Date"
        '
        'LabelControl73
        '
        LabelControl73.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        LabelControl73.Appearance.Options.UseFont = True
        LabelControl73.Location = New System.Drawing.Point(4, 113)
        LabelControl73.Margin = New System.Windows.Forms.Padding(4)
        LabelControl73.Name = "LabelControl73"
        LabelControl73.Size = New System.Drawing.Size(45, 13)
        LabelControl73.TabIndex = 56
        LabelControl73.Text = "Signature"
        '
        'LabelControl71
        '
        LabelControl71.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        LabelControl71.Appearance.Options.UseFont = True
        LabelControl71.Location = New System.Drawing.Point(4, 17)
        LabelControl71.Margin = New System.Windows.Forms.Padding(4)
        LabelControl71.Name = "LabelControl71"
        LabelControl71.Size = New System.Drawing.Size(28, 13)
        LabelControl71.TabIndex = 55
        LabelControl71.Text = "Name"
        '
        'Confirmed_Name
        '
        Confirmed_Name.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Confirmed_Name.Location = New System.Drawing.Point(159, 14)
        Confirmed_Name.Margin = New System.Windows.Forms.Padding(4)
        Confirmed_Name.Name = "Confirmed_Name"
        Confirmed_Name.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Confirmed_Name.Properties.Appearance.Options.UseFont = True
        Confirmed_Name.Size = New System.Drawing.Size(856, 20)
        Confirmed_Name.TabIndex = 3
        '
        'Confirmed_Sign_Use
        '
        Confirmed_Sign_Use.Location = New System.Drawing.Point(159, 111)
        Confirmed_Sign_Use.Margin = New System.Windows.Forms.Padding(4)
        Confirmed_Sign_Use.Name = "Confirmed_Sign_Use"
        Confirmed_Sign_Use.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Confirmed_Sign_Use.Properties.Appearance.Options.UseFont = True
        Confirmed_Sign_Use.Properties.Caption = "Use"
        Confirmed_Sign_Use.Size = New System.Drawing.Size(63, 20)
        Confirmed_Sign_Use.TabIndex = 7
        '
        'Confirmed_date
        '
        Confirmed_date.EditValue = Nothing
        Confirmed_date.Location = New System.Drawing.Point(159, 74)
        Confirmed_date.Margin = New System.Windows.Forms.Padding(4)
        Confirmed_date.Name = "Confirmed_date"
        Confirmed_date.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Confirmed_date.Properties.Appearance.Options.UseFont = True
        Confirmed_date.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Confirmed_date.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Confirmed_date.Properties.DisplayFormat.FormatString = ""
        Confirmed_date.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Confirmed_date.Properties.EditFormat.FormatString = "dd/MM/yyyy"
        Confirmed_date.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Confirmed_date.Properties.Mask.UseMaskAsDisplayFormat = True
        Confirmed_date.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Confirmed_date.Size = New System.Drawing.Size(188, 20)
        Confirmed_date.TabIndex = 6
        '
        'LabelControl67
        '
        LabelControl67.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        LabelControl67.Appearance.Options.UseFont = True
        LabelControl67.Location = New System.Drawing.Point(4, 47)
        LabelControl67.Margin = New System.Windows.Forms.Padding(4)
        LabelControl67.Name = "LabelControl67"
        LabelControl67.Size = New System.Drawing.Size(40, 13)
        LabelControl67.TabIndex = 62
        LabelControl67.Text = "Position:"
        '
        'Confirmed_Position
        '
        Confirmed_Position.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Confirmed_Position.Location = New System.Drawing.Point(159, 44)
        Confirmed_Position.Margin = New System.Windows.Forms.Padding(4)
        Confirmed_Position.Name = "Confirmed_Position"
        Confirmed_Position.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Confirmed_Position.Properties.Appearance.Options.UseFont = True
        Confirmed_Position.Size = New System.Drawing.Size(856, 20)
        Confirmed_Position.TabIndex = 5
        '
        'Label2
        '
        Label2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Label2.Location = New System.Drawing.Point(5, 28)
        Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Label2.Name = "Label2"
        Label2.Size = New System.Drawing.Size(1027, 60)
        Label2.TabIndex = 50
        Label2.Text = resources.GetString("Label2.Text")
        '
        'GroupControl3
        '
        GroupControl3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        GroupControl3.Appearance.Font = New System.Drawing.Font("Tahoma", 10.0!)
        GroupControl3.Appearance.Options.UseFont = True
        GroupControl3.AppearanceCaption.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        GroupControl3.AppearanceCaption.Options.UseFont = True
        GroupControl3.Controls.Add(Me.ButtonCalc)
        GroupControl3.Controls.Add(Me.ComboBoxSPDType)
        GroupControl3.Controls.Add(Me.ComboBoxDeviceMaxZsPer)
        GroupControl3.Controls.Add(Me.LabelControl100)
        GroupControl3.Controls.Add(Me.LabelControl103)
        GroupControl3.Controls.Add(Me.LabelControl98)
        GroupControl3.Controls.Add(Me.TextBoxDeviceMaxZs)
        GroupControl3.Controls.Add(Me.TextAFDDRating)
        GroupControl3.Controls.Add(Me.LabelControl104)
        GroupControl3.Controls.Add(Me.LabelControl99)
        GroupControl3.Controls.Add(Me.LabelControl94)
        GroupControl3.Controls.Add(Me.ComboBoxAFDDBSEN)
        GroupControl3.Controls.Add(Me.LabelControl95)
        GroupControl3.Controls.Add(Me.LabelControl96)
        GroupControl3.Controls.Add(Me.LabelControl97)
        GroupControl3.Controls.Add(Me.ComboBoxspdBSEN)
        GroupControl3.Controls.Add(Me.LabelControl90)
        GroupControl3.Controls.Add(Me.RCD_Rating)
        GroupControl3.Controls.Add(Me.LabelControl91)
        GroupControl3.Controls.Add(Me.LabelControl84)
        GroupControl3.Controls.Add(Me.TextEditCircuitDescription)
        GroupControl3.Controls.Add(Me.LabelControl83)
        GroupControl3.Controls.Add(Me.LabelControl82)
        GroupControl3.Controls.Add(Me.TextEditDBLocationType)
        GroupControl3.Controls.Add(Me.LabelControl23)
        GroupControl3.Controls.Add(Me.LabelControl81)
        GroupControl3.Controls.Add(Me.LabelControl22)
        GroupControl3.Controls.Add(Me.LabelControl79)
        GroupControl3.Controls.Add(Me.TextEdit2)
        GroupControl3.Controls.Add(Me.LabelControl80)
        GroupControl3.Controls.Add(Me.LabelControl2)
        GroupControl3.Controls.Add(Me.PD_BSEN)
        GroupControl3.Controls.Add(Me.LabelControl3)
        GroupControl3.Controls.Add(Me.CPC)
        GroupControl3.Controls.Add(Me.LabelControl4)
        GroupControl3.Controls.Add(Me.LabelControl18)
        GroupControl3.Controls.Add(Me.RCD_IDn)
        GroupControl3.Controls.Add(Me.LabelControl5)
        GroupControl3.Controls.Add(Me.LabelControl12)
        GroupControl3.Controls.Add(Me.RCD_Type)
        GroupControl3.Controls.Add(Me.LabelControl19)
        GroupControl3.Controls.Add(Me.LabelControl6)
        GroupControl3.Controls.Add(Me.Live)
        GroupControl3.Controls.Add(Me.LabelControl7)
        GroupControl3.Controls.Add(Me.PD_Type)
        GroupControl3.Controls.Add(Me.RCD_BSEN)
        GroupControl3.Controls.Add(Me.LabelControl11)
        GroupControl3.Controls.Add(Me.LabelControl20)
        GroupControl3.Controls.Add(Me.PD_Rating)
        GroupControl3.Controls.Add(Me.LabelControl21)
        GroupControl3.Controls.Add(Me.TextEditDBReference)
        GroupControl3.Controls.Add(Me.TextEditCircuitNo)
        GroupControl3.Location = New System.Drawing.Point(6, 669)
        GroupControl3.Margin = New System.Windows.Forms.Padding(4)
        GroupControl3.Name = "GroupControl3"
        GroupControl3.Size = New System.Drawing.Size(1037, 245)
        GroupControl3.TabIndex = 3
        GroupControl3.Text = "PART3: CIRCUIT DETAILS"
        '
        'ComboBoxSPDType
        '
        ComboBoxSPDType.Location = New System.Drawing.Point(489, 219)
        ComboBoxSPDType.Margin = New System.Windows.Forms.Padding(4)
        ComboBoxSPDType.Name = "ComboBoxSPDType"
        ComboBoxSPDType.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        ComboBoxSPDType.Properties.Appearance.Options.UseFont = True
        ComboBoxSPDType.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        ComboBoxSPDType.Properties.Items.AddRange(New Object() {"T1", "T1+T2", "T2", "T2+T3", "T3", "N/A"})
        ComboBoxSPDType.Size = New System.Drawing.Size(145, 20)
        ComboBoxSPDType.TabIndex = 18
        '
        'LabelControl100
        '
        LabelControl100.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        LabelControl100.Appearance.Options.UseFont = True
        LabelControl100.Location = New System.Drawing.Point(448, 222)
        LabelControl100.Margin = New System.Windows.Forms.Padding(4)
        LabelControl100.Name = "LabelControl100"
        LabelControl100.Size = New System.Drawing.Size(27, 13)
        LabelControl100.TabIndex = 102
        LabelControl100.Text = "Type:"
        '
        'LabelControl98
        '
        LabelControl98.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        LabelControl98.Appearance.Options.UseFont = True
        LabelControl98.Location = New System.Drawing.Point(448, 188)
        LabelControl98.Margin = New System.Windows.Forms.Padding(4)
        LabelControl98.Name = "LabelControl98"
        LabelControl98.Size = New System.Drawing.Size(34, 13)
        LabelControl98.TabIndex = 99
        LabelControl98.Text = "Rating:"
        '
        'TextAFDDRating
        '
        TextAFDDRating.Location = New System.Drawing.Point(489, 185)
        TextAFDDRating.Margin = New System.Windows.Forms.Padding(4)
        TextAFDDRating.Name = "TextAFDDRating"
        TextAFDDRating.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        TextAFDDRating.Properties.Appearance.Options.UseFont = True
        TextAFDDRating.Size = New System.Drawing.Size(50, 20)
        TextAFDDRating.TabIndex = 16
        '
        'LabelControl99
        '
        LabelControl99.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        LabelControl99.Appearance.Options.UseFont = True
        LabelControl99.Location = New System.Drawing.Point(547, 188)
        LabelControl99.Margin = New System.Windows.Forms.Padding(4)
        LabelControl99.Name = "LabelControl99"
        LabelControl99.Size = New System.Drawing.Size(7, 13)
        LabelControl99.TabIndex = 100
        LabelControl99.Text = "A"
        '
        'LabelControl94
        '
        LabelControl94.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        LabelControl94.Appearance.Options.UseFont = True
        LabelControl94.Location = New System.Drawing.Point(9, 188)
        LabelControl94.Margin = New System.Windows.Forms.Padding(4)
        LabelControl94.Name = "LabelControl94"
        LabelControl94.Size = New System.Drawing.Size(32, 13)
        LabelControl94.TabIndex = 95
        LabelControl94.Text = "AFDD:"
        '
        'ComboBoxAFDDBSEN
        '
        ComboBoxAFDDBSEN.Location = New System.Drawing.Point(275, 185)
        ComboBoxAFDDBSEN.Margin = New System.Windows.Forms.Padding(4)
        ComboBoxAFDDBSEN.Name = "ComboBoxAFDDBSEN"
        ComboBoxAFDDBSEN.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        ComboBoxAFDDBSEN.Properties.Appearance.Options.UseFont = True
        ComboBoxAFDDBSEN.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        ComboBoxAFDDBSEN.Properties.Items.AddRange(New Object() {"BS EN 62606"})
        ComboBoxAFDDBSEN.Size = New System.Drawing.Size(145, 20)
        ComboBoxAFDDBSEN.TabIndex = 15
        '
        'LabelControl95
        '
        LabelControl95.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        LabelControl95.Appearance.Options.UseFont = True
        LabelControl95.Location = New System.Drawing.Point(9, 222)
        LabelControl95.Margin = New System.Windows.Forms.Padding(4)
        LabelControl95.Name = "LabelControl95"
        LabelControl95.Size = New System.Drawing.Size(25, 13)
        LabelControl95.TabIndex = 97
        LabelControl95.Text = "SPD:"
        '
        'LabelControl96
        '
        LabelControl96.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        LabelControl96.Appearance.Options.UseFont = True
        LabelControl96.Location = New System.Drawing.Point(227, 188)
        LabelControl96.Margin = New System.Windows.Forms.Padding(4)
        LabelControl96.Name = "LabelControl96"
        LabelControl96.Size = New System.Drawing.Size(38, 13)
        LabelControl96.TabIndex = 94
        LabelControl96.Text = "BS(EN):"
        '
        'LabelControl97
        '
        LabelControl97.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        LabelControl97.Appearance.Options.UseFont = True
        LabelControl97.Location = New System.Drawing.Point(227, 222)
        LabelControl97.Margin = New System.Windows.Forms.Padding(4)
        LabelControl97.Name = "LabelControl97"
        LabelControl97.Size = New System.Drawing.Size(38, 13)
        LabelControl97.TabIndex = 96
        LabelControl97.Text = "BS(EN):"
        '
        'ComboBoxspdBSEN
        '
        ComboBoxspdBSEN.Location = New System.Drawing.Point(275, 219)
        ComboBoxspdBSEN.Margin = New System.Windows.Forms.Padding(4)
        ComboBoxspdBSEN.Name = "ComboBoxspdBSEN"
        ComboBoxspdBSEN.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        ComboBoxspdBSEN.Properties.Appearance.Options.UseFont = True
        ComboBoxspdBSEN.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        ComboBoxspdBSEN.Size = New System.Drawing.Size(145, 20)
        ComboBoxspdBSEN.TabIndex = 17
        '
        'LabelControl90
        '
        LabelControl90.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        LabelControl90.Appearance.Options.UseFont = True
        LabelControl90.Location = New System.Drawing.Point(648, 156)
        LabelControl90.Margin = New System.Windows.Forms.Padding(4)
        LabelControl90.Name = "LabelControl90"
        LabelControl90.Size = New System.Drawing.Size(34, 13)
        LabelControl90.TabIndex = 90
        LabelControl90.Text = "Rating:"
        '
        'RCD_Rating
        '
        RCD_Rating.Location = New System.Drawing.Point(693, 153)
        RCD_Rating.Margin = New System.Windows.Forms.Padding(4)
        RCD_Rating.Name = "RCD_Rating"
        RCD_Rating.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        RCD_Rating.Properties.Appearance.Options.UseFont = True
        RCD_Rating.Size = New System.Drawing.Size(50, 20)
        RCD_Rating.TabIndex = 13
        '
        'LabelControl91
        '
        LabelControl91.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        LabelControl91.Appearance.Options.UseFont = True
        LabelControl91.Location = New System.Drawing.Point(747, 156)
        LabelControl91.Margin = New System.Windows.Forms.Padding(4)
        LabelControl91.Name = "LabelControl91"
        LabelControl91.Size = New System.Drawing.Size(7, 13)
        LabelControl91.TabIndex = 91
        LabelControl91.Text = "A"
        '
        'LabelControl84
        '
        LabelControl84.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        LabelControl84.Appearance.Options.UseFont = True
        LabelControl84.Location = New System.Drawing.Point(9, 91)
        LabelControl84.Margin = New System.Windows.Forms.Padding(4)
        LabelControl84.Name = "LabelControl84"
        LabelControl84.Size = New System.Drawing.Size(78, 13)
        LabelControl84.TabIndex = 88
        LabelControl84.Text = "Conductor sizes:"
        '
        'TextEditCircuitDescription
        '
        TextEditCircuitDescription.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        TextEditCircuitDescription.Location = New System.Drawing.Point(660, 54)
        TextEditCircuitDescription.Margin = New System.Windows.Forms.Padding(4)
        TextEditCircuitDescription.Name = "TextEditCircuitDescription"
        TextEditCircuitDescription.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        TextEditCircuitDescription.Properties.Appearance.Options.UseFont = True
        TextEditCircuitDescription.Size = New System.Drawing.Size(367, 20)
        TextEditCircuitDescription.TabIndex = 4
        '
        'LabelControl83
        '
        LabelControl83.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        LabelControl83.Appearance.Options.UseFont = True
        LabelControl83.Location = New System.Drawing.Point(489, 57)
        LabelControl83.Margin = New System.Windows.Forms.Padding(4)
        LabelControl83.Name = "LabelControl83"
        LabelControl83.Size = New System.Drawing.Size(88, 13)
        LabelControl83.TabIndex = 77
        LabelControl83.Text = "Circuit Description:"
        '
        'LabelControl82
        '
        LabelControl82.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        LabelControl82.Appearance.Options.UseFont = True
        LabelControl82.Location = New System.Drawing.Point(9, 57)
        LabelControl82.Margin = New System.Windows.Forms.Padding(4)
        LabelControl82.Name = "LabelControl82"
        LabelControl82.Size = New System.Drawing.Size(52, 13)
        LabelControl82.TabIndex = 75
        LabelControl82.Text = "Circuit No.:"
        '
        'TextEditDBLocationType
        '
        TextEditDBLocationType.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        TextEditDBLocationType.Location = New System.Drawing.Point(660, 26)
        TextEditDBLocationType.Margin = New System.Windows.Forms.Padding(4)
        TextEditDBLocationType.Name = "TextEditDBLocationType"
        TextEditDBLocationType.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        TextEditDBLocationType.Properties.Appearance.Options.UseFont = True
        TextEditDBLocationType.Size = New System.Drawing.Size(367, 20)
        TextEditDBLocationType.TabIndex = 2
        '
        'LabelControl81
        '
        LabelControl81.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        LabelControl81.Appearance.Options.UseFont = True
        LabelControl81.Location = New System.Drawing.Point(489, 29)
        LabelControl81.Margin = New System.Windows.Forms.Padding(4)
        LabelControl81.Name = "LabelControl81"
        LabelControl81.Size = New System.Drawing.Size(126, 13)
        LabelControl81.TabIndex = 73
        LabelControl81.Text = "DB/CU Location and type:"
        '
        'LabelControl79
        '
        LabelControl79.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        LabelControl79.Appearance.Options.UseFont = True
        LabelControl79.Location = New System.Drawing.Point(9, 29)
        LabelControl79.Margin = New System.Windows.Forms.Padding(4)
        LabelControl79.Name = "LabelControl79"
        LabelControl79.Size = New System.Drawing.Size(81, 13)
        LabelControl79.TabIndex = 71
        LabelControl79.Text = "DB/CU Ref. No.:"
        '
        'TextEdit2
        '
        TextEdit2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        TextEdit2.Location = New System.Drawing.Point(888, 257)
        TextEdit2.Margin = New System.Windows.Forms.Padding(4)
        TextEdit2.Name = "TextEdit2"
        TextEdit2.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 10.0!)
        TextEdit2.Properties.Appearance.Options.UseFont = True
        TextEdit2.Size = New System.Drawing.Size(100, 22)
        TextEdit2.TabIndex = 8
        '
        'LabelControl80
        '
        LabelControl80.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        LabelControl80.Appearance.Font = New System.Drawing.Font("Tahoma", 10.0!)
        LabelControl80.Appearance.Options.UseFont = True
        LabelControl80.Location = New System.Drawing.Point(829, 260)
        LabelControl80.Margin = New System.Windows.Forms.Padding(4)
        LabelControl80.Name = "LabelControl80"
        LabelControl80.Size = New System.Drawing.Size(51, 16)
        LabelControl80.TabIndex = 69
        LabelControl80.Text = "Postcode"
        '
        'TextEditDBReference
        '
        TextEditDBReference.Location = New System.Drawing.Point(132, 31)
        TextEditDBReference.Margin = New System.Windows.Forms.Padding(4)
        TextEditDBReference.Name = "TextEditDBReference"
        TextEditDBReference.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        TextEditDBReference.Properties.Appearance.Options.UseFont = True
        TextEditDBReference.Size = New System.Drawing.Size(329, 20)
        TextEditDBReference.TabIndex = 1
        '
        'TextEditCircuitNo
        '
        TextEditCircuitNo.Location = New System.Drawing.Point(132, 59)
        TextEditCircuitNo.Margin = New System.Windows.Forms.Padding(4)
        TextEditCircuitNo.Name = "TextEditCircuitNo"
        TextEditCircuitNo.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        TextEditCircuitNo.Properties.Appearance.Options.UseFont = True
        TextEditCircuitNo.Size = New System.Drawing.Size(329, 20)
        TextEditCircuitNo.TabIndex = 3
        '
        'MinorWorks_Page_22
        '
        AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Controls.Add(GroupControl3)
        Controls.Add(GroupControl1)
        Controls.Add(GroupControlClient)
        Controls.Add(Inspector_2_Sing)
        Controls.Add(GroupControl2)
        Controls.Add(barDockControlLeft)
        Controls.Add(barDockControlRight)
        Controls.Add(barDockControlBottom)
        Controls.Add(barDockControlTop)
        Margin = New System.Windows.Forms.Padding(4)
        MinimumSize = New System.Drawing.Size(1000, 1784)
        Name = "MinorWorks_Page_22"
        Size = New System.Drawing.Size(1047, 1784)
        CType(GroupControlClient, System.ComponentModel.ISupportInitialize).EndInit()
        GroupControlClient.ResumeLayout(False)
        GroupControlClient.PerformLayout()
        CType(TextEditOtherBonding.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(ComboBoxEditStructureSteel.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(ComboBoxEditOil.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(ComboBoxEditGas.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(ComboBoxEditWater.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(ComboBoxEarthing.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(TextEditZdb.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(RadioGroupEarthingArrangments.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(CPC.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Live.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(RCD_IDn.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(RCD_Type.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(RCD_BSEN.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(PD_Rating.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(PD_Type.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(PD_BSEN.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(GroupControl2, System.ComponentModel.ISupportInitialize).EndInit()
        GroupControl2.ResumeLayout(False)
        GroupControl2.PerformLayout()
        CType(PermittedExceptions.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(PopupMenu1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(RiskAssessment.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(DateCompleted.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(DateCompleted.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(CommentsOnExisting.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(DetailsOfTheDeparture.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(DescriptionOfWork.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(InstallationPostCode.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(InstallationAddress.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(ClientPostCode.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(ClientAddress.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(GroupControl1, System.ComponentModel.ISupportInitialize).EndInit()
        GroupControl1.ResumeLayout(False)
        GroupControl1.PerformLayout()
        CType(ComboBoxTestVoltage.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(ComboBoxSPD.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(ComboBoxAFDD.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(P3_RCD_button.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(P3_Polarity.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(P3_BondingSatisfactory.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(P3_EarthContinuity.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(P3_NecessaryInspection.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        GroupBox4.ResumeLayout(False)
        GroupBox4.PerformLayout()
        CType(TextEditTesterPosition.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(TestedDate.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(TestedDate.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(ChecboxTested_UseSignature.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(ComboboxTested_Name.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        GroupBox2.ResumeLayout(False)
        GroupBox2.PerformLayout()
        CType(Instrument_RCD.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Instrument_Zs.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Instrument_Continuity.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Instrument_Instulation.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Instrument_MultiFunctional.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(ComboBoxDeviceMaxZsPer.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Inspector_2_Sing, System.ComponentModel.ISupportInitialize).EndInit()
        Inspector_2_Sing.ResumeLayout(False)
        Inspector_2_Sing.PerformLayout()
        CType(Inspection_Reg.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Inspector_Post_Code.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Inspector_Address.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Inspector_for_and_behalf_of.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Use_Reviewed.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Inspector_Position.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Inspector_Date.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Inspector_Date.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Inspector_Sign_Use.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Inspector_Name.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Panel1.ResumeLayout(False)
        Panel1.PerformLayout()
        CType(Confirmed_Name.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Confirmed_Sign_Use.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Confirmed_date.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Confirmed_date.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Confirmed_Position.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(GroupControl3, System.ComponentModel.ISupportInitialize).EndInit()
        GroupControl3.ResumeLayout(False)
        GroupControl3.PerformLayout()
        CType(ComboBoxSPDType.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(TextAFDDRating.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(ComboBoxAFDDBSEN.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(ComboBoxspdBSEN.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(RCD_Rating.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(TextEditCircuitDescription.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(TextEditDBLocationType.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(TextEdit2.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(TextEditDBReference.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(TextEditCircuitNo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(BehaviorManager1, System.ComponentModel.ISupportInitialize).EndInit()
        ResumeLayout(False)
        PerformLayout()

    End Sub

End Class
