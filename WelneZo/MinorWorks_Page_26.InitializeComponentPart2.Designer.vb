Partial Class MinorWorks_Page_26
    Inherits System.Windows.Forms.UserControl

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart2()
        Me.GroupControl2.Controls.Add(Me.DropDownButton1)
        Me.GroupControl2.Controls.Add(Me.SimpleButton5)
        Me.GroupControl2.Controls.Add(Me.RiskAssessment)
        Me.GroupControl2.Controls.Add(Me.LabelControl30)
        Me.GroupControl2.Controls.Add(Me.DateCompleted)
        Me.GroupControl2.Controls.Add(Me.CommentsOnExisting)
        Me.GroupControl2.Controls.Add(Me.LabelControl29)
        Me.GroupControl2.Controls.Add(Me.DetailsOfTheDeparture)
        Me.GroupControl2.Controls.Add(Me.LabelControl28)
        Me.GroupControl2.Controls.Add(Me.DescriptionOfWork)
        Me.GroupControl2.Controls.Add(Me.LabelControl27)
        Me.GroupControl2.Controls.Add(Me.InstallationPostCode)
        Me.GroupControl2.Controls.Add(Me.LabelControl26)
        Me.GroupControl2.Controls.Add(Me.InstallationAddress)
        Me.GroupControl2.Controls.Add(Me.ClientPostCode)
        Me.GroupControl2.Controls.Add(Me.LabelControl14)
        Me.GroupControl2.Controls.Add(Me.LabelControl24)
        Me.GroupControl2.Controls.Add(Me.ClientAddress)
        Me.GroupControl2.Controls.Add(Me.LabelControl25)
        Me.GroupControl2.Location = New System.Drawing.Point(6, 11)
        Me.GroupControl2.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupControl2.Name = "GroupControl2"
        Me.GroupControl2.Size = New System.Drawing.Size(1037, 424)
        Me.GroupControl2.TabIndex = 1
        Me.GroupControl2.Text = "PART1: DESCRIPTION OF THE MINOR WORKS"
        '
        'PermittedExceptions
        '
        Me.PermittedExceptions.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PermittedExceptions.Location = New System.Drawing.Point(188, 250)
        Me.PermittedExceptions.Margin = New System.Windows.Forms.Padding(4)
        Me.PermittedExceptions.Name = "PermittedExceptions"
        Me.PermittedExceptions.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.PermittedExceptions.Properties.Appearance.Options.UseFont = True
        Me.PermittedExceptions.Size = New System.Drawing.Size(838, 54)
        Me.PermittedExceptions.TabIndex = 7
        '
        'LabelControl92
        '
        Me.LabelControl92.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl92.Appearance.Options.UseFont = True
        Me.LabelControl92.Location = New System.Drawing.Point(6, 252)
        Me.LabelControl92.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl92.Name = "LabelControl92"
        Me.LabelControl92.Size = New System.Drawing.Size(144, 26)
        Me.LabelControl92.TabIndex = 76
        Me.LabelControl92.Text = "Details of permitted exceptions" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(Reg. 411.3." & 
    "3):"
        '
        'DropDownButton1
        '
        Me.DropDownButton1.DropDownControl = Me.PopupMenu1
        Me.DropDownButton1.Location = New System.Drawing.Point(660, 33)
        Me.DropDownButton1.Name = "DropDownButton1"
        Me.DropDownButton1.Size = New System.Drawing.Size(56, 23)
        Me.DropDownButton1.TabIndex = 73
        Me.DropDownButton1.TabStop = False
        Me.DropDownButton1.Text = "..."
        '
        'PopupMenu1
        '
        Me.PopupMenu1.Manager = Me.BarManager1
        Me.PopupMenu1.Name = "PopupMenu1"
        '
        'BarManager1
        '
        Me.BarManager1.DockControls.Add(Me.barDockControlTop)
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.barDockControlRight)
        Me.BarManager1.Form = Me
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.BarButtonItem1, Me.BarButtonItem2, Me.BarButtonItem3, Me.BarButtonItem4, Me.BarButtonItem5, Me.BarButtonItem6, Me.BarButtonItem7, Me.BarButtonItem8, Me.BarButtonItem9})
        Me.BarManager1.MaxItemId = 9
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockControlTop.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlTop.Manager = Me.BarManager1
        Me.barDockControlTop.Size = New System.Drawing.Size(1047, 0)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 1784)
        Me.barDockControlBottom.Manager = Me.BarManager1
        Me.barDockControlBottom.Size = New System.Drawing.Size(1047, 0)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlLeft.Manager = Me.BarManager1
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 1784)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(1047, 0)
        Me.barDockControlRight.Manager = Me.BarManager1
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 1784)
        '
        'BarButtonItem1
        '
        Me.BarButtonItem1.Caption = "Select Installation Address"
        Me.BarButtonItem1.Id = 0
        Me.BarButtonItem1.Name = "BarButtonItem1"
        '
        'BarButtonItem2
        '
        Me.BarButtonItem2.Caption = "Copy from Client Address"
        Me.BarButtonItem2.Id = 1
        Me.BarButtonItem2.Name = "BarButtonItem2"
        '
        'BarButtonItem3
        '
        Me.BarButtonItem3.Caption = "100% of the installation."
        Me.BarButtonItem3.Id = 2
        Me.BarButtonItem3.Name = "BarButtonItem3"
        '
        'BarButtonItem4
        '
        Me.BarButtonItem4.Caption = "50% of the installation in accordance with item 3.8.4 of Guidance Note 3."
        Me.BarButtonItem4.Id = 3
        Me.BarButtonItem4.Name = "BarButtonItem4"
        '
        'BarButtonItem5
        '
        Me.BarButtonItem5.Caption = "25% of the installation in accordance with item 3.8.4 of Guidance Note 3."
        Me.BarButtonItem5.Id = 4
        Me.BarButtonItem5.Name = "BarButtonItem5"
        '
        'BarButtonItem6
        '
        Me.BarButtonItem6.Caption = "Sub mains only as agreed."
        Me.BarButtonItem6.Id = 5
        Me.BarButtonItem6.Name = "BarButtonItem6"
        '
        'BarButtonItem7
        '
        Me.BarButtonItem7.Caption = "Sub mains and all associated circuits."
        Me.BarButtonItem7.Id = 6
        Me.BarButtonItem7.Name = "BarButtonItem7"
        '
        'BarButtonItem8
        '
        Me.BarButtonItem8.Caption = "Visual inspection only."
        Me.BarButtonItem8.Id = 7
        Me.BarButtonItem8.Name = "BarButtonItem8"
        '
        'BarButtonItem9
        '
        Me.BarButtonItem9.Caption = "None."
        Me.BarButtonItem9.Id = 8
        Me.BarButtonItem9.Name = "BarButtonItem9"
        '
        'SimpleButton5
        '
        Me.SimpleButton5.Location = New System.Drawing.Point(62, 32)
        Me.SimpleButton5.Margin = New System.Windows.Forms.Padding(4)
        Me.SimpleButton5.Name = "SimpleButton5"
        Me.SimpleButton5.Size = New System.Drawing.Size(35, 28)
        Me.SimpleButton5.TabIndex = 61
        Me.SimpleButton5.TabStop = False
        Me.SimpleButton5.Text = "..."
        '
        'RiskAssessment
        '
        Me.RiskAssessment.Location = New System.Drawing.Point(188, 313)
        Me.RiskAssessment.Margin = New System.Windows.Forms.Padding(4)
        Me.RiskAssessment.Name = "RiskAssessment"
        Me.RiskAssessment.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.RiskAssessment.Properties.Appearance.Options.UseFont = True
        Me.RiskAssessment.Properties.Caption = "Risk assessment attached (Where applicable, a suitable risk assessment(s) must b" &
    "e attached to the Certificate)"
        Me.RiskAssessment.Size = New System.Drawing.Size(816, 20)
        Me.RiskAssessment.TabIndex = 9
        '
        'LabelControl30
        '
        Me.LabelControl30.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl30.Appearance.Options.UseFont = True
        Me.LabelControl30.Location = New System.Drawing.Point(6, 399)
        Me.LabelControl30.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl30.Name = "LabelControl30"
        Me.LabelControl30.Size = New System.Drawing.Size(137, 13)
        Me.LabelControl30.TabIndex = 60
        Me.LabelControl30.Text = "Date minor works completed:"
        '
        'DateCompleted
        '
        Me.DateCompleted.EditValue = Nothing
        Me.DateCompleted.Location = New System.Drawing.Point(188, 396)
        Me.DateCompleted.Margin = New System.Windows.Forms.Padding(4)
        Me.DateCompleted.Name = "DateCompleted"
        Me.DateCompleted.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.DateCompleted.Properties.Appearance.Options.UseFont = True
        Me.DateCompleted.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.DateCompleted.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.DateCompleted.Properties.DisplayFormat.FormatString = ""
        Me.DateCompleted.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.DateCompleted.Properties.EditFormat.FormatString = "@" & Global.Microsoft.VisualBasic.ChrW(34) & "dd\/MM\/yyyy" & Global.Microsoft.VisualBasic.ChrW(34) & ""
        Me.DateCompleted.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.Custom
        Me.DateCompleted.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.DateCompleted.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.DateCompleted.Size = New System.Drawing.Size(147, 20)
        Me.DateCompleted.TabIndex = 11
        '
        'CommentsOnExisting
        '
        Me.CommentsOnExisting.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CommentsOnExisting.Location = New System.Drawing.Point(188, 340)
        Me.CommentsOnExisting.Margin = New System.Windows.Forms.Padding(4)
        Me.CommentsOnExisting.Name = "CommentsOnExisting"
        Me.CommentsOnExisting.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CommentsOnExisting.Properties.Appearance.Options.UseFont = True
        Me.CommentsOnExisting.Size = New System.Drawing.Size(839, 50)
        Me.CommentsOnExisting.TabIndex = 10
        '
        'LabelControl29
        '
        Me.LabelControl29.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl29.Appearance.Options.UseFont = True
        Me.LabelControl29.Location = New System.Drawing.Point(7, 341)
        Me.LabelControl29.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl29.Name = "LabelControl29"
        Me.LabelControl29.Size = New System.Drawing.Size(152, 39)
        Me.LabelControl29.TabIndex = 28
        Me.LabelControl29.Text = "Comments on (including any " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "defects observed in) the e" &
    "xisting" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "installation (Reg. 644.1.2):"
        '
        'DetailsOfTheDeparture
        '
        Me.DetailsOfTheDeparture.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DetailsOfTheDeparture.Location = New System.Drawing.Point(188, 188)
        Me.DetailsOfTheDeparture.Margin = New System.Windows.Forms.Padding(4)
        Me.DetailsOfTheDeparture.Name = "DetailsOfTheDeparture"
        Me.DetailsOfTheDeparture.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.DetailsOfTheDeparture.Properties.Appearance.Options.UseFont = True
        Me.DetailsOfTheDeparture.Size = New System.Drawing.Size(838, 54)
        Me.DetailsOfTheDeparture.TabIndex = 6
        '
        'LabelControl28
        '
        Me.LabelControl28.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl28.Appearance.Options.UseFont = True
        Me.LabelControl28.Location = New System.Drawing.Point(6, 190)
        Me.LabelControl28.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl28.Name = "LabelControl28"
        Me.LabelControl28.Size = New System.Drawing.Size(155, 52)
        Me.LabelControl28.TabIndex = 26
        Me.LabelControl28.Text = "Details of departures, if any," & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "from BS 7671:2024 for the" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "circuit altere" &
    "d or extended" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(Reg. 120.3, 133.1.3 and 133.5):"
        '
        'DescriptionOfWork
        '
        Me.DescriptionOfWork.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DescriptionOfWork.Location = New System.Drawing.Point(188, 131)
        Me.DescriptionOfWork.Margin = New System.Windows.Forms.Padding(4)
        Me.DescriptionOfWork.Name = "DescriptionOfWork"
        Me.DescriptionOfWork.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.DescriptionOfWork.Properties.Appearance.Options.UseFont = True
        Me.DescriptionOfWork.Size = New System.Drawing.Size(838, 51)
        Me.DescriptionOfWork.TabIndex = 5
        '
        'LabelControl27
        '
        Me.LabelControl27.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl27.Appearance.Options.UseFont = True
        Me.LabelControl27.Location = New System.Drawing.Point(6, 132)
        Me.LabelControl27.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl27.Name = "LabelControl27"
        Me.LabelControl27.Size = New System.Drawing.Size(142, 13)
        Me.LabelControl27.TabIndex = 16
        Me.LabelControl27.Text = "Description of the minor works"
        '
        'InstallationPostCode
        '
        Me.InstallationPostCode.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.InstallationPostCode.Location = New System.Drawing.Point(889, 97)
        Me.InstallationPostCode.Margin = New System.Windows.Forms.Padding(4)
        Me.InstallationPostCode.Name = "InstallationPostCode"
        Me.InstallationPostCode.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.InstallationPostCode.Properties.Appearance.Options.UseFont = True
        Me.InstallationPostCode.Size = New System.Drawing.Size(138, 20)
        Me.InstallationPostCode.TabIndex = 4
        '
        'LabelControl26
        '
        Me.LabelControl26.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelControl26.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl26.Appearance.Options.UseFont = True
        Me.LabelControl26.Location = New System.Drawing.Point(588, 31)
        Me.LabelControl26.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl26.Name = "LabelControl26"
        Me.LabelControl26.Size = New System.Drawing.Size(50, 26)
        Me.LabelControl26.TabIndex = 12
        Me.LabelControl26.Text = "Installation" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "address"
        '
        'InstallationAddress
        '
        Me.InstallationAddress.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.InstallationAddress.Location = New System.Drawing.Point(723, 30)
        Me.InstallationAddress.Margin = New System.Windows.Forms.Padding(4)
        Me.InstallationAddress.Name = "InstallationAddress"
        Me.InstallationAddress.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.InstallationAddress.Properties.Appearance.Options.UseFont = True
        Me.InstallationAddress.Size = New System.Drawing.Size(303, 59)
        Me.InstallationAddress.TabIndex = 3
        '
        'ClientPostCode
        '
        Me.ClientPostCode.Location = New System.Drawing.Point(394, 95)
        Me.ClientPostCode.Margin = New System.Windows.Forms.Padding(4)
        Me.ClientPostCode.Name = "ClientPostCode"
        Me.ClientPostCode.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ClientPostCode.Properties.Appearance.Options.UseFont = True
        Me.ClientPostCode.Size = New System.Drawing.Size(135, 20)
        Me.ClientPostCode.TabIndex = 2
        '
        'LabelControl14
        '
        Me.LabelControl14.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl14.Appearance.Options.UseFont = True
        Me.LabelControl14.Location = New System.Drawing.Point(341, 100)
        Me.LabelControl14.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl14.Name = "LabelControl14"
        Me.LabelControl14.Size = New System.Drawing.Size(45, 13)
        Me.LabelControl14.TabIndex = 10
        Me.LabelControl14.Text = "Postcode"
        '
        'LabelControl24
        '
        Me.LabelControl24.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl24.Appearance.Options.UseFont = True
        Me.LabelControl24.Location = New System.Drawing.Point(6, 27)
        Me.LabelControl24.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl24.Name = "LabelControl24"
        Me.LabelControl24.Size = New System.Drawing.Size(37, 26)
        Me.LabelControl24.TabIndex = 7
        Me.LabelControl24.Text = "Client" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "address"
        '
        'ClientAddress
        '
        Me.ClientAddress.Location = New System.Drawing.Point(102, 33)
        Me.ClientAddress.Margin = New System.Windows.Forms.Padding(4)
        Me.ClientAddress.Name = "ClientAddress"
        Me.ClientAddress.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ClientAddress.Properties.Appearance.Options.UseFont = True
        Me.ClientAddress.Size = New System.Drawing.Size(427, 59)
        Me.ClientAddress.TabIndex = 1
        '
        'LabelControl25
        '
        Me.LabelControl25.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelControl25.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl25.Appearance.Options.UseFont = True
        Me.LabelControl25.Location = New System.Drawing.Point(829, 102)
        Me.LabelControl25.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl25.Name = "LabelControl25"
        Me.LabelControl25.Size = New System.Drawing.Size(45, 13)
        Me.LabelControl25.TabIndex = 74
        Me.LabelControl25.Text = "Postcode"
        '
        'GroupControl1
        '
        Me.GroupControl1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupControl1.AppearanceCaption.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.GroupControl1.AppearanceCaption.Options.UseFont = True
        Me.GroupControl1.Controls.Add(Me.LabelControl102)
        Me.GroupControl1.Controls.Add(Me.ComboBoxTestVoltage)
        Me.GroupControl1.Controls.Add(Me.LabelControl101)
        Me.GroupControl1.Controls.Add(Me.ComboBoxSPD)
        Me.GroupControl1.Controls.Add(Me.LabelControl89)
        Me.GroupControl1.Controls.Add(Me.ComboBoxAFDD)
        Me.GroupControl1.Controls.Add(Me.LabelControl87)
        Me.GroupControl1.Controls.Add(Me.LabelControl85)
        Me.GroupControl1.Controls.Add(Me.TextBoxRingCPC)
        Me.GroupControl1.Controls.Add(Me.LabelControl86)
        Me.GroupControl1.Controls.Add(Me.LabelControl45)
        Me.GroupControl1.Controls.Add(Me.TextBoxRingNN)
        Me.GroupControl1.Controls.Add(Me.LabelControl47)
        Me.GroupControl1.Controls.Add(Me.LabelControl17)
        Me.GroupControl1.Controls.Add(Me.TextBoxRingLL)
        Me.GroupControl1.Controls.Add(Me.LabelControl31)
        Me.GroupControl1.Controls.Add(Me.LabelControl16)
        Me.GroupControl1.Controls.Add(Me.P3_RCD_button)
        Me.GroupControl1.Controls.Add(Me.P3_Polarity)
        Me.GroupControl1.Controls.Add(Me.P3_BondingSatisfactory)
        Me.GroupControl1.Controls.Add(Me.P3_EarthContinuity)
        Me.GroupControl1.Controls.Add(Me.P3_NecessaryInspection)
        Me.GroupControl1.Controls.Add(Me.LabelControl62)
        Me.GroupControl1.Controls.Add(Me.P3_LE)
        Me.GroupControl1.Controls.Add(Me.LabelControl63)
        Me.GroupControl1.Controls.Add(Me.LabelControl60)
        Me.GroupControl1.Controls.Add(Me.P3_LL)
        Me.GroupControl1.Controls.Add(Me.LabelControl61)
        Me.GroupControl1.Controls.Add(Me.LabelControl59)
        Me.GroupControl1.Controls.Add(Me.LabelControl57)
        Me.GroupControl1.Controls.Add(Me.P3_R2)
        Me.GroupControl1.Controls.Add(Me.LabelControl58)
        Me.GroupControl1.Controls.Add(Me.LabelControl54)
        Me.GroupControl1.Controls.Add(Me.LabelControl53)
        Me.GroupControl1.Controls.Add(Me.P3_R1_R2)
        Me.GroupControl1.Controls.Add(Me.LabelControl52)
        Me.GroupControl1.Controls.Add(Me.LabelControl51)
        Me.GroupControl1.Controls.Add(Me.LabelControl50)
        Me.GroupControl1.Controls.Add(Me.P3_MaxZs_Measured)
        Me.GroupControl1.Controls.Add(Me.LabelControl34)
        Me.GroupControl1.Controls.Add(Me.LabelControl48)
        Me.GroupControl1.Controls.Add(Me.LabelControl49)
        Me.GroupControl1.Controls.Add(Me.LabelControl43)
        Me.GroupControl1.Controls.Add(Me.LabelControl44)
        Me.GroupControl1.Controls.Add(Me.LabelControl56)
        Me.GroupControl1.Controls.Add(Me.LabelControl46)
        Me.GroupControl1.Controls.Add(Me.P3_RCD_TIME)
        Me.GroupControl1.Controls.Add(Me.LabelControl55)
        Me.GroupControl1.Controls.Add(Me.GroupBox4)
        Me.GroupControl1.Controls.Add(Me.GroupBox2)
        Me.GroupControl1.Location = New System.Drawing.Point(7, 921)
        Me.GroupControl1.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupControl1.Name = "GroupControl1"
        Me.GroupControl1.Size = New System.Drawing.Size(1037, 346)
        Me.GroupControl1.TabIndex = 4
        Me.GroupControl1.Text = "PART4: TEST RESULTS FOR THE CIRCUIT ALTERED OR EXTENDED (WHERE RELEVANT AND PRACT" &
    "ICABLE)"
        '
        'LabelControl102
        '
        Me.LabelControl102.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl102.Appearance.Options.UseFont = True
        Me.LabelControl102.Location = New System.Drawing.Point(149, 264)
        Me.LabelControl102.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl102.Name = "LabelControl102"
        Me.LabelControl102.Size = New System.Drawing.Size(7, 13)
        Me.LabelControl102.TabIndex = 95
        Me.LabelControl102.Text = "V"
        '
        'ComboBoxTestVoltage
        '
        Me.ComboBoxTestVoltage.Location = New System.Drawing.Point(84, 262)
        Me.ComboBoxTestVoltage.Margin = New System.Windows.Forms.Padding(4)
        Me.ComboBoxTestVoltage.Name = "ComboBoxTestVoltage"
        Me.ComboBoxTestVoltage.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ComboBoxTestVoltage.Properties.Appearance.Options.UseFont = True
        Me.ComboBoxTestVoltage.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ComboBoxTestVoltage.Properties.Items.AddRange(New Object() {"250", "500", "1000", "N/A"})
        Me.ComboBoxTestVoltage.Size = New System.Drawing.Size(60, 20)
        Me.ComboBoxTestVoltage.TabIndex = 11
        '
        'LabelControl101
        '
        Me.LabelControl101.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl101.Appearance.Options.UseFont = True
        Me.LabelControl101.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl101.Location = New System.Drawing.Point(5, 264)
        Me.LabelControl101.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl101.Name = "LabelControl101"
        Me.LabelControl101.Size = New System.Drawing.Size(75, 15)
        Me.LabelControl101.TabIndex = 94
        Me.LabelControl101.Text = "Test voltage:"
        '
        'ComboBoxSPD
        '
        Me.ComboBoxSPD.Location = New System.Drawing.Point(587, 291)
        Me.ComboBoxSPD.Margin = New System.Windows.Forms.Padding(4)
        Me.ComboBoxSPD.Name = "ComboBoxSPD"
        Me.ComboBoxSPD.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ComboBoxSPD.Properties.Appearance.Options.UseFont = True
        Me.ComboBoxSPD.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ComboBoxSPD.Properties.Items.AddRange(New Object() {"✔", "✖", "N/A"})
        Me.ComboBoxSPD.Size = New System.Drawing.Size(60, 20)
        Me.ComboBoxSPD.TabIndex = 17
        '
        'LabelControl89
        '
        Me.LabelControl89.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl89.Appearance.Options.UseFont = True
        Me.LabelControl89.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl89.Location = New System.Drawing.Point(497, 281)
        Me.LabelControl89.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl89.Name = "LabelControl89"
        Me.LabelControl89.Size = New System.Drawing.Size(82, 37)
        Me.LabelControl89.TabIndex = 92
        Me.LabelControl89.Text = "SPD functionality" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(if applicable):"
        '
        'ComboBoxAFDD
        '
        Me.ComboBoxAFDD.Location = New System.Drawing.Point(587, 234)
        Me.ComboBoxAFDD.Margin = New System.Windows.Forms.Padding(4)
        Me.ComboBoxAFDD.Name = "ComboBoxAFDD"
        Me.ComboBoxAFDD.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ComboBoxAFDD.Properties.Appearance.Options.UseFont = True
        Me.ComboBoxAFDD.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ComboBoxAFDD.Properties.Items.AddRange(New Object() {"✔", "✖", "N/A"})
        Me.ComboBoxAFDD.Size = New System.Drawing.Size(60, 20)
        Me.ComboBoxAFDD.TabIndex = 16
        '
        'LabelControl87
        '
        Me.LabelControl87.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl87.Appearance.Options.UseFont = True
        Me.LabelControl87.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl87.Location = New System.Drawing.Point(497, 224)
        Me.LabelControl87.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl87.Name = "LabelControl87"
        Me.LabelControl87.Size = New System.Drawing.Size(82, 37)
        Me.LabelControl87.TabIndex = 90
        Me.LabelControl87.Text = "AFDD operation" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(if applicable):"
        '
        'LabelControl85
        '
        Me.LabelControl85.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl85.Appearance.Options.UseFont = True
        Me.LabelControl85.Location = New System.Drawing.Point(422, 210)
        Me.LabelControl85.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl85.Name = "LabelControl85"
        Me.LabelControl85.Size = New System.Drawing.Size(9, 13)
        Me.LabelControl85.TabIndex = 89
        Me.LabelControl85.Text = "Ω"
        '
        'TextBoxRingCPC
        '
        Me.TextBoxRingCPC.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.TextBoxRingCPC.Location = New System.Drawing.Point(357, 205)
        Me.TextBoxRingCPC.Margin = New System.Windows.Forms.Padding(4)
        Me.TextBoxRingCPC.Name = "TextBoxRingCPC"
        Me.TextBoxRingCPC.Size = New System.Drawing.Size(60, 20)
        Me.TextBoxRingCPC.TabIndex = 10
        '
        'LabelControl86
        '
        Me.LabelControl86.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl86.Appearance.Options.UseFont = True
        Me.LabelControl86.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl86.Location = New System.Drawing.Point(301, 203)
        Me.LabelControl86.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl86.Name = "LabelControl86"
        Me.LabelControl86.Size = New System.Drawing.Size(59, 24)
        Me.LabelControl86.TabIndex = 88
        Me.LabelControl86.Text = "cpc/cpc:"
        '
        'LabelControl45
        '
        Me.LabelControl45.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.LabelControl45.Appearance.Options.UseFont = True
        Me.LabelControl45.Location = New System.Drawing.Point(252, 211)
        Me.LabelControl45.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl45.Name = "LabelControl45"
        Me.LabelControl45.Size = New System.Drawing.Size(9, 13)
        Me.LabelControl45.TabIndex = 86
        Me.LabelControl45.Text = "Ω"
        '
        'TextBoxRingNN
        '
        Me.TextBoxRingNN.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.TextBoxRingNN.Location = New System.Drawing.Point(188, 207)
        Me.TextBoxRingNN.Margin = New System.Windows.Forms.Padding(4)
        Me.TextBoxRingNN.Name = "TextBoxRingNN"
        Me.TextBoxRingNN.Size = New System.Drawing.Size(60, 20)
        Me.TextBoxRingNN.TabIndex = 9
        '
        'LabelControl47
        '
        Me.LabelControl47.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl47.Appearance.Options.UseFont = True
        Me.LabelControl47.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl47.Location = New System.Drawing.Point(157, 206)
        Me.LabelControl47.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl47.Name = "LabelControl47"
        Me.LabelControl47.Size = New System.Drawing.Size(29, 24)
        Me.LabelControl47.TabIndex = 85
        Me.LabelControl47.Text = "N/N:"
        '
        'LabelControl17
        '
        Me.LabelControl17.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl17.Appearance.Options.UseFont = True
        Me.LabelControl17.Location = New System.Drawing.Point(101, 211)
        Me.LabelControl17.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl17.Name = "LabelControl17"
        Me.LabelControl17.Size = New System.Drawing.Size(9, 13)
        Me.LabelControl17.TabIndex = 83
        Me.LabelControl17.Text = "Ω"
        '
        'TextBoxRingLL
        '
        Me.TextBoxRingLL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.TextBoxRingLL.Location = New System.Drawing.Point(37, 207)
        Me.TextBoxRingLL.Margin = New System.Windows.Forms.Padding(4)
        Me.TextBoxRingLL.Name = "TextBoxRingLL"
        Me.TextBoxRingLL.Size = New System.Drawing.Size(60, 20)
        Me.TextBoxRingLL.TabIndex = 8
        '
        'LabelControl31
        '
        Me.LabelControl31.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl31.Appearance.Options.UseFont = True
        Me.LabelControl31.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl31.Location = New System.Drawing.Point(11, 206)
        Me.LabelControl31.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl31.Name = "LabelControl31"
        Me.LabelControl31.Size = New System.Drawing.Size(24, 24)
        Me.LabelControl31.TabIndex = 82
        Me.LabelControl31.Text = "L/L:"
        '
        'LabelControl16
        '
        Me.LabelControl16.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl16.Appearance.Options.UseFont = True
        Me.LabelControl16.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl16.Location = New System.Drawing.Point(7, 178)
        Me.LabelControl16.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl16.Name = "LabelControl16"
        Me.LabelControl16.Size = New System.Drawing.Size(287, 24)
        Me.LabelControl16.TabIndex = 80
        Me.LabelControl16.Text = "Continuity of Ring final circuit conductors:"
        '
        'P3_RCD_button
        '
        Me.P3_RCD_button.Location = New System.Drawing.Point(351, 298)
        Me.P3_RCD_button.Margin = New System.Windows.Forms.Padding(4)
        Me.P3_RCD_button.Name = "P3_RCD_button"
        Me.P3_RCD_button.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.P3_RCD_button.Properties.Appearance.Options.UseFont = True
        Me.P3_RCD_button.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.P3_RCD_button.Properties.Items.AddRange(New Object() {"✔", "✖", "N/A"})
        Me.P3_RCD_button.Size = New System.Drawing.Size(60, 20)
        Me.P3_RCD_button.TabIndex = 15
        '
        'P3_Polarity
        '
        Me.P3_Polarity.Location = New System.Drawing.Point(483, 85)
        Me.P3_Polarity.Margin = New System.Windows.Forms.Padding(4)
        Me.P3_Polarity.Name = "P3_Polarity"
        Me.P3_Polarity.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.P3_Polarity.Properties.Appearance.Options.UseFont = True
        Me.P3_Polarity.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.P3_Polarity.Properties.Items.AddRange(New Object() {"✔", "✖", "N/A"})
        Me.P3_Polarity.Size = New System.Drawing.Size(52, 20)
        Me.P3_Polarity.TabIndex = 4
        '
        'P3_BondingSatisfactory
        '
        Me.P3_BondingSatisfactory.Location = New System.Drawing.Point(483, 43)
        Me.P3_BondingSatisfactory.Margin = New System.Windows.Forms.Padding(4)
        Me.P3_BondingSatisfactory.Name = "P3_BondingSatisfactory"
        Me.P3_BondingSatisfactory.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.P3_BondingSatisfactory.Properties.Appearance.Options.UseFont = True
        Me.P3_BondingSatisfactory.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.P3_BondingSatisfactory.Properties.Items.AddRange(New Object() {"✔", "✖", "N/A"})
        Me.P3_BondingSatisfactory.Size = New System.Drawing.Size(52, 20)
        Me.P3_BondingSatisfactory.TabIndex = 2
        '
        'P3_EarthContinuity
        '
        Me.P3_EarthContinuity.Location = New System.Drawing.Point(155, 82)
        Me.P3_EarthContinuity.Margin = New System.Windows.Forms.Padding(4)
        Me.P3_EarthContinuity.Name = "P3_EarthContinuity"
        Me.P3_EarthContinuity.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.P3_EarthContinuity.Properties.Appearance.Options.UseFont = True
        Me.P3_EarthContinuity.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.P3_EarthContinuity.Properties.Items.AddRange(New Object() {"✔", "✖", "N/A"})
        Me.P3_EarthContinuity.Size = New System.Drawing.Size(52, 20)
        Me.P3_EarthContinuity.TabIndex = 3
        '
        'P3_NecessaryInspection
        '
        Me.P3_NecessaryInspection.Location = New System.Drawing.Point(155, 40)
        Me.P3_NecessaryInspection.Margin = New System.Windows.Forms.Padding(4)
        Me.P3_NecessaryInspection.Name = "P3_NecessaryInspection"
        Me.P3_NecessaryInspection.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.P3_NecessaryInspection.Properties.Appearance.Options.UseFont = True
        Me.P3_NecessaryInspection.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.P3_NecessaryInspection.Properties.Items.AddRange(New Object() {"✔", "✖", "N/A"})
        Me.P3_NecessaryInspection.Size = New System.Drawing.Size(52, 20)
        Me.P3_NecessaryInspection.TabIndex = 1
        '
        'LabelControl62
        '
        Me.LabelControl62.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl62.Appearance.Options.UseFont = True
        Me.LabelControl62.Location = New System.Drawing.Point(149, 323)
        Me.LabelControl62.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl62.Name = "LabelControl62"
        Me.LabelControl62.Size = New System.Drawing.Size(18, 13)
        Me.LabelControl62.TabIndex = 79
        Me.LabelControl62.Text = "MΩ"
        '
        'P3_LE
        '
        Me.P3_LE.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.P3_LE.Location = New System.Drawing.Point(84, 318)
        Me.P3_LE.Margin = New System.Windows.Forms.Padding(4)
        Me.P3_LE.Name = "P3_LE"
        Me.P3_LE.Size = New System.Drawing.Size(60, 20)
        Me.P3_LE.TabIndex = 13
        '
        'LabelControl63
        '
        Me.LabelControl63.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl63.Appearance.Options.UseFont = True
        Me.LabelControl63.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl63.Location = New System.Drawing.Point(5, 317)
        Me.LabelControl63.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl63.Name = "LabelControl63"
        Me.LabelControl63.Size = New System.Drawing.Size(71, 24)
        Me.LabelControl63.TabIndex = 77
        Me.LabelControl63.Text = "Live - Earth:"
        '
        'LabelControl60
        '
        Me.LabelControl60.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl60.Appearance.Options.UseFont = True
        Me.LabelControl60.Location = New System.Drawing.Point(149, 293)
        Me.LabelControl60.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl60.Name = "LabelControl60"
        Me.LabelControl60.Size = New System.Drawing.Size(18, 13)
        Me.LabelControl60.TabIndex = 76
        Me.LabelControl60.Text = "MΩ"
        '
        'P3_LL
        '
        Me.P3_LL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.P3_LL.Location = New System.Drawing.Point(84, 288)
        Me.P3_LL.Margin = New System.Windows.Forms.Padding(4)
        Me.P3_LL.Name = "P3_LL"
        Me.P3_LL.Size = New System.Drawing.Size(60, 20)
        Me.P3_LL.TabIndex = 12
        '
        'LabelControl61
        '
        Me.LabelControl61.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl61.Appearance.Options.UseFont = True
        Me.LabelControl61.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl61.Location = New System.Drawing.Point(5, 287)
        Me.LabelControl61.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl61.Name = "LabelControl61"
        Me.LabelControl61.Size = New System.Drawing.Size(71, 24)
        Me.LabelControl61.TabIndex = 74
        Me.LabelControl61.Text = "Live - Live:"
        '
        'LabelControl59
        '
        Me.LabelControl59.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl59.Appearance.Options.UseFont = True
        Me.LabelControl59.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl59.Location = New System.Drawing.Point(7, 237)
        Me.LabelControl59.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl59.Name = "LabelControl59"
        Me.LabelControl59.Size = New System.Drawing.Size(162, 24)
        Me.LabelControl59.TabIndex = 73
        Me.LabelControl59.Text = "Insulation resistance:"
        '
        'LabelControl57
        '
        Me.LabelControl57.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl57.Appearance.Options.UseFont = True
        Me.LabelControl57.Location = New System.Drawing.Point(276, 146)
        Me.LabelControl57.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl57.Name = "LabelControl57"
        Me.LabelControl57.Size = New System.Drawing.Size(9, 13)
        Me.LabelControl57.TabIndex = 72
        Me.LabelControl57.Text = "Ω"
        '
        'P3_R2
        '
        Me.P3_R2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.P3_R2.Location = New System.Drawing.Point(210, 141)
        Me.P3_R2.Margin = New System.Windows.Forms.Padding(4)
        Me.P3_R2.Name = "P3_R2"
        Me.P3_R2.Size = New System.Drawing.Size(60, 20)
        Me.P3_R2.TabIndex = 6
        '
        'LabelControl58
        '
        Me.LabelControl58.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl58.Appearance.Options.UseFont = True
        Me.LabelControl58.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl58.Location = New System.Drawing.Point(155, 140)
        Me.LabelControl58.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl58.Name = "LabelControl58"
        Me.LabelControl58.Size = New System.Drawing.Size(50, 24)
        Me.LabelControl58.TabIndex = 70
        Me.LabelControl58.Text = "or      R2:"
        '
        'LabelControl54
        '
        Me.LabelControl54.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl54.Appearance.Options.UseFont = True
        Me.LabelControl54.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl54.Location = New System.Drawing.Point(8, 113)
        Me.LabelControl54.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl54.Name = "LabelControl54"
        Me.LabelControl54.Size = New System.Drawing.Size(211, 24)
        Me.LabelControl54.TabIndex = 69
        Me.LabelControl54.Text = "Circuit resistance:"
        '
        'LabelControl53
        '
        Me.LabelControl53.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl53.Appearance.Options.UseFont = True
        Me.LabelControl53.Location = New System.Drawing.Point(124, 147)
        Me.LabelControl53.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl53.Name = "LabelControl53"
        Me.LabelControl53.Size = New System.Drawing.Size(9, 13)
        Me.LabelControl53.TabIndex = 68
        Me.LabelControl53.Text = "Ω"
        '
        'P3_R1_R2
        '
        Me.P3_R1_R2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.P3_R1_R2.Location = New System.Drawing.Point(59, 142)
        Me.P3_R1_R2.Margin = New System.Windows.Forms.Padding(4)
        Me.P3_R1_R2.Name = "P3_R1_R2"
        Me.P3_R1_R2.Size = New System.Drawing.Size(60, 20)
        Me.P3_R1_R2.TabIndex = 5
        '
        'LabelControl52
        '
        Me.LabelControl52.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl52.Appearance.Options.UseFont = True
        Me.LabelControl52.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl52.Location = New System.Drawing.Point(7, 141)
    End Sub

End Class
