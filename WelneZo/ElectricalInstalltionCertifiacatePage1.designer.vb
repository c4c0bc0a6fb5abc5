Partial Class ElectricalInstalltionCertifiacatePage1
    Inherits System.Windows.Forms.UserControl

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        components = New ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ElectricalInstalltionCertifiacatePage1))
        GroupControlClient = New DevExpress.XtraEditors.GroupControl()
        SimpleButton2 = New DevExpress.XtraEditors.SimpleButton()
        TextEditPostCode = New DevExpress.XtraEditors.TextEdit()
        LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        LabelControlAddress = New DevExpress.XtraEditors.LabelControl()
        LabelControlClient = New DevExpress.XtraEditors.LabelControl()
        TextEditClient = New DevExpress.XtraEditors.TextEdit()
        TextEditClientAddress = New DevExpress.XtraEditors.TextEdit()
        GroupControlDetails2 = New DevExpress.XtraEditors.GroupControl()
        DropDownButton2 = New DevExpress.XtraEditors.DropDownButton()
        PopupMenu2 = New DevExpress.XtraBars.PopupMenu(components)
        BarButtonItem3 = New DevExpress.XtraBars.BarButtonItem()
        BarButtonItem4 = New DevExpress.XtraBars.BarButtonItem()
        BarButtonItem5 = New DevExpress.XtraBars.BarButtonItem()
        BarButtonItem6 = New DevExpress.XtraBars.BarButtonItem()
        BarButtonItem7 = New DevExpress.XtraBars.BarButtonItem()
        BarButtonItem8 = New DevExpress.XtraBars.BarButtonItem()
        BarButtonItem9 = New DevExpress.XtraBars.BarButtonItem()
        BarManager1 = New DevExpress.XtraBars.BarManager(components)
        barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        BarButtonItem1 = New DevExpress.XtraBars.BarButtonItem()
        BarButtonItem2 = New DevExpress.XtraBars.BarButtonItem()
        DropDownButton1 = New DevExpress.XtraEditors.DropDownButton()
        PopupMenu1 = New DevExpress.XtraBars.PopupMenu(components)
        Label1 = New Label()
        RadioGroupInstallation = New DevExpress.XtraEditors.RadioGroup()
        TextEditInstallationPostCode = New DevExpress.XtraEditors.TextEdit()
        LabelControl37 = New DevExpress.XtraEditors.LabelControl()
        LabelControl3 = New DevExpress.XtraEditors.LabelControl()
        LabelControlInstallationAddress = New DevExpress.XtraEditors.LabelControl()
        TextEditInstallationAddress = New DevExpress.XtraEditors.TextEdit()
        MemoEditInstallationExtent = New DevExpress.XtraEditors.MemoEdit()
        GroupControlAll = New DevExpress.XtraEditors.GroupControl()
        Label4 = New Label()
        CheckEditRiskAssessment_One = New DevExpress.XtraEditors.CheckEdit()
        LabelControl9 = New DevExpress.XtraEditors.LabelControl()
        MemoEditExceptions_One = New DevExpress.XtraEditors.MemoEdit()
        LabelControl8 = New DevExpress.XtraEditors.LabelControl()
        SimpleButton1 = New DevExpress.XtraEditors.SimpleButton()
        SimpleButtonDesignConInspSup_1 = New DevExpress.XtraEditors.SimpleButton()
        DesignConstructorInspector_2_Sign_Use = New DevExpress.XtraEditors.CheckEdit()
        DesignConstructorInspector_1_Sign_Use = New DevExpress.XtraEditors.CheckEdit()
        LabelControl66 = New DevExpress.XtraEditors.LabelControl()
        LabelControl27 = New DevExpress.XtraEditors.LabelControl()
        LabelControl28 = New DevExpress.XtraEditors.LabelControl()
        LabelControl30 = New DevExpress.XtraEditors.LabelControl()
        DesignerConstructorInspector_2_Date = New DevExpress.XtraEditors.DateEdit()
        LabelControl23 = New DevExpress.XtraEditors.LabelControl()
        LabelControl24 = New DevExpress.XtraEditors.LabelControl()
        LabelControl26 = New DevExpress.XtraEditors.LabelControl()
        DesignerConstructorInspector_1_Date = New DevExpress.XtraEditors.DateEdit()
        LabelControl29 = New DevExpress.XtraEditors.LabelControl()
        LabelControl21 = New DevExpress.XtraEditors.LabelControl()
        LabelControl20 = New DevExpress.XtraEditors.LabelControl()
        LabelControl18 = New DevExpress.XtraEditors.LabelControl()
        DesignerConstructorInspector_Reg_120 = New DevExpress.XtraEditors.MemoEdit()
        DesignerConstructorInspector_1 = New DevExpress.XtraEditors.ComboBoxEdit()
        DesignerConstructorInspector_2 = New DevExpress.XtraEditors.ComboBoxEdit()
        Design_Reg_411 = New DevExpress.XtraEditors.MemoEdit()
        Design_Reg_120 = New DevExpress.XtraEditors.MemoEdit()
        Constructor_Reg_120 = New DevExpress.XtraEditors.MemoEdit()
        Inspector_Reg_120 = New DevExpress.XtraEditors.MemoEdit()
        GroupControlDesign = New DevExpress.XtraEditors.GroupControl()
        SimpleButtonEnginner2 = New DevExpress.XtraEditors.SimpleButton()
        SimpleButtonEnginner1 = New DevExpress.XtraEditors.SimpleButton()
        Design_2_Sign_Use = New DevExpress.XtraEditors.CheckEdit()
        Design_1_Sign_Use = New DevExpress.XtraEditors.CheckEdit()
        LabelControl38 = New DevExpress.XtraEditors.LabelControl()
        LabelControl2 = New DevExpress.XtraEditors.LabelControl()
        LabelControl4 = New DevExpress.XtraEditors.LabelControl()
        LabelControl5 = New DevExpress.XtraEditors.LabelControl()
        LabelControl6 = New DevExpress.XtraEditors.LabelControl()
        Designer_2_Date = New DevExpress.XtraEditors.DateEdit()
        RiskAssessment = New DevExpress.XtraEditors.CheckEdit()
        LabelControl40 = New DevExpress.XtraEditors.LabelControl()
        LabelControl42 = New DevExpress.XtraEditors.LabelControl()
        LabelControl44 = New DevExpress.XtraEditors.LabelControl()
        LabelControl45 = New DevExpress.XtraEditors.LabelControl()
        LabelControl46 = New DevExpress.XtraEditors.LabelControl()
        LabelControl47 = New DevExpress.XtraEditors.LabelControl()
        LabelControl48 = New DevExpress.XtraEditors.LabelControl()
        Designer_1_Date = New DevExpress.XtraEditors.DateEdit()
        Designer_1 = New DevExpress.XtraEditors.ComboBoxEdit()
        Designer_2 = New DevExpress.XtraEditors.ComboBoxEdit()
        Label5 = New Label()
        GroupControlConstruction = New DevExpress.XtraEditors.GroupControl()
        SimpleButtonConstruction_1 = New DevExpress.XtraEditors.SimpleButton()
        Constructor_1_Sign_Use = New DevExpress.XtraEditors.CheckEdit()
        LabelControl39 = New DevExpress.XtraEditors.LabelControl()
        LabelControl50 = New DevExpress.XtraEditors.LabelControl()
        LabelControl52 = New DevExpress.XtraEditors.LabelControl()
        LabelControl54 = New DevExpress.XtraEditors.LabelControl()
        LabelControl55 = New DevExpress.XtraEditors.LabelControl()
        LabelControl56 = New DevExpress.XtraEditors.LabelControl()
        LabelControl58 = New DevExpress.XtraEditors.LabelControl()
        Constructor_1_Date = New DevExpress.XtraEditors.DateEdit()
        Constructor_1 = New DevExpress.XtraEditors.ComboBoxEdit()
        Label2 = New Label()
        GroupControlInspection = New DevExpress.XtraEditors.GroupControl()
        SimpleButtonTester_2 = New DevExpress.XtraEditors.SimpleButton()
        SimpleButtonTester_1 = New DevExpress.XtraEditors.SimpleButton()
        Inspector_2_Sign_Use = New DevExpress.XtraEditors.CheckEdit()
        Inspector_1_Sign_Use = New DevExpress.XtraEditors.CheckEdit()
        LabelControl65 = New DevExpress.XtraEditors.LabelControl()
        LabelControl22 = New DevExpress.XtraEditors.LabelControl()
        LabelControl31 = New DevExpress.XtraEditors.LabelControl()
        LabelControl63 = New DevExpress.XtraEditors.LabelControl()
        Inspector_2_Date = New DevExpress.XtraEditors.DateEdit()
        LabelControl64 = New DevExpress.XtraEditors.LabelControl()
        LabelControl41 = New DevExpress.XtraEditors.LabelControl()
        LabelControl43 = New DevExpress.XtraEditors.LabelControl()
        LabelControl51 = New DevExpress.XtraEditors.LabelControl()
        LabelControl53 = New DevExpress.XtraEditors.LabelControl()
        LabelControl57 = New DevExpress.XtraEditors.LabelControl()
        LabelControl60 = New DevExpress.XtraEditors.LabelControl()
        LabelControl61 = New DevExpress.XtraEditors.LabelControl()
        Inspector_1_Date = New DevExpress.XtraEditors.DateEdit()
        Inspector_1 = New DevExpress.XtraEditors.ComboBoxEdit()
        Inspector_2 = New DevExpress.XtraEditors.ComboBoxEdit()
        Label3 = New Label()
        GroupControlNextInspection = New DevExpress.XtraEditors.GroupControl()
        DateNextInspection = New DevExpress.XtraEditors.DateEdit()
        CheckEditSetNextInspectionDate = New DevExpress.XtraEditors.CheckEdit()
        LabelControl7 = New DevExpress.XtraEditors.LabelControl()
        TextEditNextInspectionYears = New DevExpress.XtraEditors.ComboBoxEdit()
        BehaviorManager1 = New DevExpress.Utils.Behaviors.BehaviorManager(components)
        CheckBoxOneEngineer = New CheckBox()
        CType(GroupControlClient, ComponentModel.ISupportInitialize).BeginInit()
        GroupControlClient.SuspendLayout()
        CType(TextEditPostCode.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(TextEditClient.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(TextEditClientAddress.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(GroupControlDetails2, ComponentModel.ISupportInitialize).BeginInit()
        GroupControlDetails2.SuspendLayout()
        CType(PopupMenu2, ComponentModel.ISupportInitialize).BeginInit()
        CType(BarManager1, ComponentModel.ISupportInitialize).BeginInit()
        CType(PopupMenu1, ComponentModel.ISupportInitialize).BeginInit()
        CType(RadioGroupInstallation.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(TextEditInstallationPostCode.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(TextEditInstallationAddress.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(MemoEditInstallationExtent.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(GroupControlAll, ComponentModel.ISupportInitialize).BeginInit()
        GroupControlAll.SuspendLayout()
        CType(CheckEditRiskAssessment_One.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(MemoEditExceptions_One.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(DesignConstructorInspector_2_Sign_Use.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(DesignConstructorInspector_1_Sign_Use.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(DesignerConstructorInspector_2_Date.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(DesignerConstructorInspector_2_Date.Properties.CalendarTimeProperties, ComponentModel.ISupportInitialize).BeginInit()
        CType(DesignerConstructorInspector_1_Date.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(DesignerConstructorInspector_1_Date.Properties.CalendarTimeProperties, ComponentModel.ISupportInitialize).BeginInit()
        CType(DesignerConstructorInspector_Reg_120.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(DesignerConstructorInspector_1.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(DesignerConstructorInspector_2.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(Design_Reg_411.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(Design_Reg_120.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(Constructor_Reg_120.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(Inspector_Reg_120.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(GroupControlDesign, ComponentModel.ISupportInitialize).BeginInit()
        GroupControlDesign.SuspendLayout()
        CType(Design_2_Sign_Use.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(Design_1_Sign_Use.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(Designer_2_Date.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(Designer_2_Date.Properties.CalendarTimeProperties, ComponentModel.ISupportInitialize).BeginInit()
        CType(RiskAssessment.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(Designer_1_Date.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(Designer_1_Date.Properties.CalendarTimeProperties, ComponentModel.ISupportInitialize).BeginInit()
        CType(Designer_1.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(Designer_2.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(GroupControlConstruction, ComponentModel.ISupportInitialize).BeginInit()
        GroupControlConstruction.SuspendLayout()
        CType(Constructor_1_Sign_Use.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(Constructor_1_Date.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(Constructor_1_Date.Properties.CalendarTimeProperties, ComponentModel.ISupportInitialize).BeginInit()
        CType(Constructor_1.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(GroupControlInspection, ComponentModel.ISupportInitialize).BeginInit()
        GroupControlInspection.SuspendLayout()
        CType(Inspector_2_Sign_Use.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(Inspector_1_Sign_Use.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(Inspector_2_Date.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(Inspector_2_Date.Properties.CalendarTimeProperties, ComponentModel.ISupportInitialize).BeginInit()
        CType(Inspector_1_Date.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(Inspector_1_Date.Properties.CalendarTimeProperties, ComponentModel.ISupportInitialize).BeginInit()
        CType(Inspector_1.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(Inspector_2.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(GroupControlNextInspection, ComponentModel.ISupportInitialize).BeginInit()
        GroupControlNextInspection.SuspendLayout()
        CType(DateNextInspection.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(DateNextInspection.Properties.CalendarTimeProperties, ComponentModel.ISupportInitialize).BeginInit()
        CType(CheckEditSetNextInspectionDate.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(TextEditNextInspectionYears.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(BehaviorManager1, ComponentModel.ISupportInitialize).BeginInit()
        SuspendLayout()
        ' GroupControlClient
        GroupControlClient.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        GroupControlClient.AppearanceCaption.Font = New Font("Microsoft Sans Serif", 8.25F)
        GroupControlClient.AppearanceCaption.Options.UseFont = True
        GroupControlClient.Controls.Add(SimpleButton2)
        GroupControlClient.Controls.Add(TextEditPostCode)
        GroupControlClient.Controls.Add(LabelControl1)
        GroupControlClient.Controls.Add(LabelControlAddress)
        GroupControlClient.Controls.Add(LabelControlClient)
        GroupControlClient.Controls.Add(TextEditClient)
        GroupControlClient.Controls.Add(TextEditClientAddress)
        GroupControlClient.Location = New Point(4, 4)
        GroupControlClient.Margin = New Padding(4)
        GroupControlClient.Name = "GroupControlClient"
        GroupControlClient.Size = New Size(1046, 106)
        GroupControlClient.TabIndex = 0
        GroupControlClient.Text = "DETAILS OF THE CLIENT"
        ' SimpleButton2
        SimpleButton2.Location = New Point(66, 35)
        SimpleButton2.Margin = New Padding(4)
        SimpleButton2.Name = "SimpleButton2"
        SimpleButton2.Size = New Size(35, 28)
        SimpleButton2.TabIndex = 40
        SimpleButton2.TabStop = False
        SimpleButton2.Text = "..."
        ' TextEditPostCode
        TextEditPostCode.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        TextEditPostCode.Location = New Point(955, 66)
        TextEditPostCode.Margin = New Padding(4)
        TextEditPostCode.Name = "TextEditPostCode"
        TextEditPostCode.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        TextEditPostCode.Properties.Appearance.Options.UseFont = True
        TextEditPostCode.Size = New Size(85, 20)
        TextEditPostCode.TabIndex = 5
        ' LabelControl1
        LabelControl1.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        LabelControl1.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl1.Appearance.Options.UseFont = True
        LabelControl1.Location = New Point(863, 69)
        LabelControl1.Margin = New Padding(4)
        LabelControl1.Name = "LabelControl1"
        LabelControl1.Size = New Size(45, 13)
        LabelControl1.TabIndex = 4
        LabelControl1.Text = "Postcode"
        ' LabelControlAddress
        LabelControlAddress.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControlAddress.Appearance.Options.UseFont = True
        LabelControlAddress.Location = New Point(7, 70)
        LabelControlAddress.Margin = New Padding(4)
        LabelControlAddress.Name = "LabelControlAddress"
        LabelControlAddress.Size = New Size(38, 13)
        LabelControlAddress.TabIndex = 3
        LabelControlAddress.Text = "Address"
        ' LabelControlClient
        LabelControlClient.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControlClient.Appearance.Options.UseFont = True
        LabelControlClient.Location = New Point(7, 38)
        LabelControlClient.Margin = New Padding(4)
        LabelControlClient.Name = "LabelControlClient"
        LabelControlClient.Size = New Size(26, 13)
        LabelControlClient.TabIndex = 1
        LabelControlClient.Text = "Client"
        ' TextEditClient
        TextEditClient.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        TextEditClient.Location = New Point(111, 34)
        TextEditClient.Margin = New Padding(4)
        TextEditClient.Name = "TextEditClient"
        TextEditClient.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        TextEditClient.Properties.Appearance.Options.UseFont = True
        TextEditClient.Size = New Size(929, 20)
        TextEditClient.TabIndex = 0
        ' TextEditClientAddress
        TextEditClientAddress.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        TextEditClientAddress.Location = New Point(111, 66)
        TextEditClientAddress.Margin = New Padding(4)
        TextEditClientAddress.Name = "TextEditClientAddress"
        TextEditClientAddress.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        TextEditClientAddress.Properties.Appearance.Options.UseFont = True
        TextEditClientAddress.Size = New Size(710, 20)
        TextEditClientAddress.TabIndex = 2
        ' GroupControlDetails2
        GroupControlDetails2.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        GroupControlDetails2.AppearanceCaption.Font = New Font("Microsoft Sans Serif", 8.25F)
        GroupControlDetails2.AppearanceCaption.Options.UseFont = True
        GroupControlDetails2.Controls.Add(DropDownButton2)
        GroupControlDetails2.Controls.Add(DropDownButton1)
        GroupControlDetails2.Controls.Add(Label1)
        GroupControlDetails2.Controls.Add(RadioGroupInstallation)
        GroupControlDetails2.Controls.Add(TextEditInstallationPostCode)
        GroupControlDetails2.Controls.Add(LabelControl37)
        GroupControlDetails2.Controls.Add(LabelControl3)
        GroupControlDetails2.Controls.Add(LabelControlInstallationAddress)
        GroupControlDetails2.Controls.Add(TextEditInstallationAddress)
        GroupControlDetails2.Controls.Add(MemoEditInstallationExtent)
        GroupControlDetails2.Location = New Point(4, 117)
        GroupControlDetails2.Margin = New Padding(4)
        GroupControlDetails2.Name = "GroupControlDetails2"
        GroupControlDetails2.Size = New Size(1046, 154)
        GroupControlDetails2.TabIndex = 1
        GroupControlDetails2.Text = "DETAILS AND EXTENT OF THE INSTALLATION"
        ' DropDownButton2
        DropDownButton2.DropDownControl = PopupMenu2
        DropDownButton2.Location = New Point(146, 94)
        DropDownButton2.Name = "DropDownButton2"
        DropDownButton2.Size = New Size(56, 23)
        DropDownButton2.TabIndex = 16
        DropDownButton2.TabStop = False
        ' PopupMenu2
        PopupMenu2.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(BarButtonItem3), New DevExpress.XtraBars.LinkPersistInfo(BarButtonItem4), New DevExpress.XtraBars.LinkPersistInfo(BarButtonItem5), New DevExpress.XtraBars.LinkPersistInfo(BarButtonItem6), New DevExpress.XtraBars.LinkPersistInfo(BarButtonItem7), New DevExpress.XtraBars.LinkPersistInfo(BarButtonItem8), New DevExpress.XtraBars.LinkPersistInfo(BarButtonItem9)})
        PopupMenu2.Manager = BarManager1
        PopupMenu2.Name = "PopupMenu2"
        ' BarButtonItem3
        BarButtonItem3.Caption = "100% of the installation."
        BarButtonItem3.Id = 2
        BarButtonItem3.Name = "BarButtonItem3"
        ' BarButtonItem4
        BarButtonItem4.Caption = "50% of the installation in accordance with item 3.8.4 of Guidance Note 3."
        BarButtonItem4.Id = 3
        BarButtonItem4.Name = "BarButtonItem4"
        ' BarButtonItem5
        BarButtonItem5.Caption = "25% of the installation in accordance with item 3.8.4 of Guidance Note 3."
        BarButtonItem5.Id = 4
        BarButtonItem5.Name = "BarButtonItem5"
        ' BarButtonItem6
        BarButtonItem6.Caption = "Sub mains only as agreed."
        BarButtonItem6.Id = 5
        BarButtonItem6.Name = "BarButtonItem6"
        ' BarButtonItem7
        BarButtonItem7.Caption = "Sub mains and all associated circuits."
        BarButtonItem7.Id = 6
        BarButtonItem7.Name = "BarButtonItem7"
        ' BarButtonItem8
        BarButtonItem8.Caption = "Visual inspection only."
        BarButtonItem8.Id = 7
        BarButtonItem8.Name = "BarButtonItem8"
        ' BarButtonItem9
        BarButtonItem9.Caption = "None."
        BarButtonItem9.Id = 8
        BarButtonItem9.Name = "BarButtonItem9"
        ' BarManager1
        BarManager1.DockControls.Add(barDockControlTop)
        BarManager1.DockControls.Add(barDockControlBottom)
        BarManager1.DockControls.Add(barDockControlLeft)
        BarManager1.DockControls.Add(barDockControlRight)
        BarManager1.Form = Me
        BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {BarButtonItem1, BarButtonItem2, BarButtonItem3, BarButtonItem4, BarButtonItem5, BarButtonItem6, BarButtonItem7, BarButtonItem8, BarButtonItem9})
        BarManager1.MaxItemId = 9
        ' barDockControlTop
        barDockControlTop.CausesValidation = False
        barDockControlTop.Dock = DockStyle.Top
        barDockControlTop.Location = New Point(0, 0)
        barDockControlTop.Manager = BarManager1
        barDockControlTop.Size = New Size(1054, 0)
        ' barDockControlBottom
        barDockControlBottom.CausesValidation = False
        barDockControlBottom.Dock = DockStyle.Bottom
        barDockControlBottom.Location = New Point(0, 2160)
        barDockControlBottom.Manager = BarManager1
        barDockControlBottom.Size = New Size(1054, 0)
        ' barDockControlLeft
        barDockControlLeft.CausesValidation = False
        barDockControlLeft.Dock = DockStyle.Left
        barDockControlLeft.Location = New Point(0, 0)
        barDockControlLeft.Manager = BarManager1
        barDockControlLeft.Size = New Size(0, 2160)
        ' barDockControlRight
        barDockControlRight.CausesValidation = False
        barDockControlRight.Dock = DockStyle.Right
        barDockControlRight.Location = New Point(1054, 0)
        barDockControlRight.Manager = BarManager1
        barDockControlRight.Size = New Size(0, 2160)
        ' BarButtonItem1
        BarButtonItem1.Caption = "Select Installation Address"
        BarButtonItem1.Id = 0
        BarButtonItem1.Name = "BarButtonItem1"
        ' BarButtonItem2
        BarButtonItem2.Caption = "Copy from Client Address"
        BarButtonItem2.Id = 1
        BarButtonItem2.Name = "BarButtonItem2"
        ' DropDownButton1
        DropDownButton1.DropDownControl = PopupMenu1
        DropDownButton1.Location = New Point(146, 31)
        DropDownButton1.Name = "DropDownButton1"
        DropDownButton1.Size = New Size(56, 23)
        DropDownButton1.TabIndex = 15
        DropDownButton1.TabStop = False
        DropDownButton1.Text = "..."
        ' PopupMenu1
        PopupMenu1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(BarButtonItem1), New DevExpress.XtraBars.LinkPersistInfo(BarButtonItem2)})
        PopupMenu1.Manager = BarManager1
        PopupMenu1.Name = "PopupMenu1"
        ' Label1
        Label1.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        Label1.BorderStyle = BorderStyle.Fixed3D
        Label1.Font = New Font("Tahoma", 10F)
        Label1.Location = New Point(747, 28)
        Label1.Margin = New Padding(4, 0, 4, 0)
        Label1.Name = "Label1"
        Label1.Size = New Size(3, 114)
        Label1.TabIndex = 14
        Label1.Text = "   "
        ' RadioGroupInstallation
        RadioGroupInstallation.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        RadioGroupInstallation.Location = New Point(765, 28)
        RadioGroupInstallation.Margin = New Padding(4)
        RadioGroupInstallation.Name = "RadioGroupInstallation"
        RadioGroupInstallation.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        RadioGroupInstallation.Properties.Appearance.Options.UseFont = True
        RadioGroupInstallation.Properties.Columns = 1
        RadioGroupInstallation.Properties.Items.AddRange(New DevExpress.XtraEditors.Controls.RadioGroupItem() {New DevExpress.XtraEditors.Controls.RadioGroupItem(Nothing, "New installation"), New DevExpress.XtraEditors.Controls.RadioGroupItem(Nothing, "Addition to an existing installation"), New DevExpress.XtraEditors.Controls.RadioGroupItem(Nothing, "Alteration to an existing installation"), New DevExpress.XtraEditors.Controls.RadioGroupItem(Nothing, "Addition and Alteration to an existing installation")})
        RadioGroupInstallation.Size = New Size(274, 112)
        RadioGroupInstallation.TabIndex = 4
        ' TextEditInstallationPostCode
        TextEditInstallationPostCode.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        TextEditInstallationPostCode.Location = New Point(653, 31)
        TextEditInstallationPostCode.Margin = New Padding(4)
        TextEditInstallationPostCode.Name = "TextEditInstallationPostCode"
        TextEditInstallationPostCode.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        TextEditInstallationPostCode.Properties.Appearance.Options.UseFont = True
        TextEditInstallationPostCode.Size = New Size(79, 20)
        TextEditInstallationPostCode.TabIndex = 2
        ' LabelControl37
        LabelControl37.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        LabelControl37.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl37.Appearance.Options.UseFont = True
        LabelControl37.Location = New Point(585, 34)
        LabelControl37.Margin = New Padding(4)
        LabelControl37.Name = "LabelControl37"
        LabelControl37.Size = New Size(45, 13)
        LabelControl37.TabIndex = 11
        LabelControl37.Text = "Postcode"
        ' LabelControl3
        LabelControl3.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl3.Appearance.Options.UseFont = True
        LabelControl3.Location = New Point(7, 66)
        LabelControl3.Margin = New Padding(4)
        LabelControl3.Name = "LabelControl3"
        LabelControl3.Size = New Size(91, 39)
        LabelControl3.TabIndex = 3
        LabelControl3.Text = "Extent of the" & vbCrLf & "installation covered" & vbCrLf & "by this certificate:"
        ' LabelControlInstallationAddress
        LabelControlInstallationAddress.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControlInstallationAddress.Appearance.Options.UseFont = True
        LabelControlInstallationAddress.Location = New Point(7, 34)
        LabelControlInstallationAddress.Margin = New Padding(4)
        LabelControlInstallationAddress.Name = "LabelControlInstallationAddress"
        LabelControlInstallationAddress.Size = New Size(91, 13)
        LabelControlInstallationAddress.TabIndex = 1
        LabelControlInstallationAddress.Text = "Installation Address"
        ' TextEditInstallationAddress
        TextEditInstallationAddress.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        TextEditInstallationAddress.Location = New Point(209, 31)
        TextEditInstallationAddress.Margin = New Padding(4)
        TextEditInstallationAddress.Name = "TextEditInstallationAddress"
        TextEditInstallationAddress.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        TextEditInstallationAddress.Properties.Appearance.Options.UseFont = True
        TextEditInstallationAddress.Size = New Size(368, 20)
        TextEditInstallationAddress.TabIndex = 0
        ' MemoEditInstallationExtent
        MemoEditInstallationExtent.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        MemoEditInstallationExtent.Location = New Point(209, 63)
        MemoEditInstallationExtent.Margin = New Padding(4)
        MemoEditInstallationExtent.Name = "MemoEditInstallationExtent"
        MemoEditInstallationExtent.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        MemoEditInstallationExtent.Properties.Appearance.Options.UseFont = True
        MemoEditInstallationExtent.Size = New Size(522, 76)
        MemoEditInstallationExtent.TabIndex = 3
        ' GroupControlAll
        GroupControlAll.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        GroupControlAll.AppearanceCaption.Font = New Font("Microsoft Sans Serif", 8.25F)
        GroupControlAll.AppearanceCaption.Options.UseFont = True
        GroupControlAll.Controls.Add(Label4)
        GroupControlAll.Controls.Add(CheckEditRiskAssessment_One)
        GroupControlAll.Controls.Add(LabelControl9)
        GroupControlAll.Controls.Add(MemoEditExceptions_One)
        GroupControlAll.Controls.Add(LabelControl8)
        GroupControlAll.Controls.Add(SimpleButton1)
        GroupControlAll.Controls.Add(SimpleButtonDesignConInspSup_1)
        GroupControlAll.Controls.Add(DesignConstructorInspector_2_Sign_Use)
        GroupControlAll.Controls.Add(DesignConstructorInspector_1_Sign_Use)
        GroupControlAll.Controls.Add(LabelControl66)
        GroupControlAll.Controls.Add(LabelControl27)
        GroupControlAll.Controls.Add(LabelControl28)
        GroupControlAll.Controls.Add(LabelControl30)
        GroupControlAll.Controls.Add(DesignerConstructorInspector_2_Date)
        GroupControlAll.Controls.Add(LabelControl23)
        GroupControlAll.Controls.Add(LabelControl24)
        GroupControlAll.Controls.Add(LabelControl26)
        GroupControlAll.Controls.Add(DesignerConstructorInspector_1_Date)
        GroupControlAll.Controls.Add(LabelControl29)
        GroupControlAll.Controls.Add(LabelControl21)
        GroupControlAll.Controls.Add(LabelControl20)
        GroupControlAll.Controls.Add(LabelControl18)
        GroupControlAll.Controls.Add(DesignerConstructorInspector_Reg_120)
        GroupControlAll.Controls.Add(DesignerConstructorInspector_1)
        GroupControlAll.Controls.Add(DesignerConstructorInspector_2)
        GroupControlAll.Location = New Point(4, 1505)
        GroupControlAll.Margin = New Padding(4)
        GroupControlAll.Name = "GroupControlAll"
        GroupControlAll.Size = New Size(1046, 500)
        GroupControlAll.TabIndex = 5
        GroupControlAll.Tag = ""
        GroupControlAll.Text = "DESIGN, CONSTRUCTION, INSPECTION AND TESTING"
        ' Label4
        Label4.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        Label4.Location = New Point(10, 47)
        Label4.Name = "Label4"
        Label4.Size = New Size(1031, 68)
        Label4.TabIndex = 54
        Label4.Text = resources.GetString("Label4.Text")
        ' CheckEditRiskAssessment_One
        CheckEditRiskAssessment_One.Location = New Point(13, 315)
        CheckEditRiskAssessment_One.Margin = New Padding(4)
        CheckEditRiskAssessment_One.Name = "CheckEditRiskAssessment_One"
        CheckEditRiskAssessment_One.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        CheckEditRiskAssessment_One.Properties.Appearance.Options.UseFont = True
        CheckEditRiskAssessment_One.Properties.Caption = "Risk assessment attached"
        CheckEditRiskAssessment_One.Size = New Size(201, 20)
        CheckEditRiskAssessment_One.TabIndex = 4
        ' LabelControl9
        LabelControl9.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl9.Appearance.Options.UseFont = True
        LabelControl9.Location = New Point(13, 232)
        LabelControl9.Margin = New Padding(4)
        LabelControl9.Name = "LabelControl9"
        LabelControl9.Size = New Size(651, 13)
        LabelControl9.TabIndex = 53
        LabelControl9.Text = "Details of permitted exceptions (Regulations 411.3.3)  (Where applicable, a suita" & "ble risk assessment(s) must be attached to this Certificate):"
        ' MemoEditExceptions_One
        MemoEditExceptions_One.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        MemoEditExceptions_One.Location = New Point(12, 253)
        MemoEditExceptions_One.Margin = New Padding(4)
        MemoEditExceptions_One.Name = "MemoEditExceptions_One"
        MemoEditExceptions_One.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        MemoEditExceptions_One.Properties.Appearance.Options.UseFont = True
        MemoEditExceptions_One.Size = New Size(1029, 54)
        MemoEditExceptions_One.TabIndex = 3
        ' LabelControl8
        LabelControl8.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl8.Appearance.Options.UseFont = True
        LabelControl8.Location = New Point(12, 24)
        LabelControl8.Margin = New Padding(4)
        LabelControl8.Name = "LabelControl8"
        LabelControl8.Size = New Size(600, 13)
        LabelControl8.TabIndex = 51
        LabelControl8.Text = "This box to be completed only where the design, construction, inspection and test" & "ing have been the responsibility of one person"
        ' SimpleButton1
        SimpleButton1.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        SimpleButton1.Location = New Point(929, 464)
        SimpleButton1.Margin = New Padding(4)
        SimpleButton1.Name = "SimpleButton1"
        SimpleButton1.Size = New Size(35, 28)
        SimpleButton1.TabIndex = 50
        SimpleButton1.TabStop = False
        SimpleButton1.Text = "..."
        ' SimpleButtonDesignConInspSup_1
        SimpleButtonDesignConInspSup_1.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        SimpleButtonDesignConInspSup_1.Location = New Point(929, 395)
        SimpleButtonDesignConInspSup_1.Margin = New Padding(4)
        SimpleButtonDesignConInspSup_1.Name = "SimpleButtonDesignConInspSup_1"
        SimpleButtonDesignConInspSup_1.Size = New Size(35, 28)
        SimpleButtonDesignConInspSup_1.TabIndex = 49
        SimpleButtonDesignConInspSup_1.TabStop = False
        SimpleButtonDesignConInspSup_1.Text = "..."
        ' DesignConstructorInspector_2_Sign_Use
        DesignConstructorInspector_2_Sign_Use.Location = New Point(73, 471)
        DesignConstructorInspector_2_Sign_Use.Margin = New Padding(4)
        DesignConstructorInspector_2_Sign_Use.Name = "DesignConstructorInspector_2_Sign_Use"
        DesignConstructorInspector_2_Sign_Use.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        DesignConstructorInspector_2_Sign_Use.Properties.Appearance.Options.UseFont = True
        DesignConstructorInspector_2_Sign_Use.Properties.Caption = "Use"
        DesignConstructorInspector_2_Sign_Use.Size = New Size(63, 20)
        DesignConstructorInspector_2_Sign_Use.TabIndex = 50
        ' DesignConstructorInspector_1_Sign_Use
        DesignConstructorInspector_1_Sign_Use.Location = New Point(73, 398)
        DesignConstructorInspector_1_Sign_Use.Margin = New Padding(4)
        DesignConstructorInspector_1_Sign_Use.Name = "DesignConstructorInspector_1_Sign_Use"
        DesignConstructorInspector_1_Sign_Use.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        DesignConstructorInspector_1_Sign_Use.Properties.Appearance.Options.UseFont = True
        DesignConstructorInspector_1_Sign_Use.Properties.Caption = "Use"
        DesignConstructorInspector_1_Sign_Use.Size = New Size(63, 20)
        DesignConstructorInspector_1_Sign_Use.TabIndex = 47
        ' LabelControl66
        LabelControl66.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        LabelControl66.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl66.Appearance.Options.UseFont = True
        LabelControl66.Location = New Point(967, 470)
        LabelControl66.Margin = New Padding(4)
        LabelControl66.Name = "LabelControl66"
        LabelControl66.Size = New Size(53, 13)
        LabelControl66.TabIndex = 46
        LabelControl66.Text = "Surpervisor"
        ' LabelControl27
        LabelControl27.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl27.Appearance.Options.UseFont = True
        LabelControl27.Location = New Point(254, 471)
        LabelControl27.Margin = New Padding(4)
        LabelControl27.Name = "LabelControl27"
        LabelControl27.Size = New Size(23, 13)
        LabelControl27.TabIndex = 36
        LabelControl27.Text = "Date"
        ' LabelControl28
        LabelControl28.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl28.Appearance.Options.UseFont = True
        LabelControl28.Location = New Point(8, 474)
        LabelControl28.Margin = New Padding(4)
        LabelControl28.Name = "LabelControl28"
        LabelControl28.Size = New Size(45, 13)
        LabelControl28.TabIndex = 34
        LabelControl28.Text = "Signature"
        ' LabelControl30
        LabelControl30.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl30.Appearance.Options.UseFont = True
        LabelControl30.Location = New Point(468, 470)
        LabelControl30.Margin = New Padding(4)
        LabelControl30.Name = "LabelControl30"
        LabelControl30.Size = New Size(28, 13)
        LabelControl30.TabIndex = 33
        LabelControl30.Text = "Name"
        ' DesignerConstructorInspector_2_Date
        DesignerConstructorInspector_2_Date.EditValue = Nothing
        DesignerConstructorInspector_2_Date.Location = New Point(293, 467)
        DesignerConstructorInspector_2_Date.Margin = New Padding(4)
        DesignerConstructorInspector_2_Date.Name = "DesignerConstructorInspector_2_Date"
        DesignerConstructorInspector_2_Date.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        DesignerConstructorInspector_2_Date.Properties.Appearance.Options.UseFont = True
        DesignerConstructorInspector_2_Date.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        DesignerConstructorInspector_2_Date.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        DesignerConstructorInspector_2_Date.Properties.DisplayFormat.FormatString = ""
        DesignerConstructorInspector_2_Date.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        DesignerConstructorInspector_2_Date.Properties.EditFormat.FormatString = "dd/MM/yyyy"
        DesignerConstructorInspector_2_Date.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        DesignerConstructorInspector_2_Date.Properties.Mask.UseMaskAsDisplayFormat = True
        DesignerConstructorInspector_2_Date.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        DesignerConstructorInspector_2_Date.Size = New Size(123, 20)
        DesignerConstructorInspector_2_Date.TabIndex = 49
        ' LabelControl23
        LabelControl23.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl23.Appearance.Options.UseFont = True
        LabelControl23.Location = New Point(254, 400)
        LabelControl23.Margin = New Padding(4)
        LabelControl23.Name = "LabelControl23"
        LabelControl23.Size = New Size(23, 13)
        LabelControl23.TabIndex = 30
        LabelControl23.Text = "Date"
        ' LabelControl24
        LabelControl24.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl24.Appearance.Options.UseFont = True
        LabelControl24.Location = New Point(8, 402)
        LabelControl24.Margin = New Padding(4)
        LabelControl24.Name = "LabelControl24"
        LabelControl24.Size = New Size(45, 13)
        LabelControl24.TabIndex = 28
        LabelControl24.Text = "Signature"
        ' LabelControl26
        LabelControl26.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl26.Appearance.Options.UseFont = True
        LabelControl26.Location = New Point(468, 402)
        LabelControl26.Margin = New Padding(4)
        LabelControl26.Name = "LabelControl26"
        LabelControl26.Size = New Size(28, 13)
        LabelControl26.TabIndex = 27
        LabelControl26.Text = "Name"
        ' DesignerConstructorInspector_1_Date
        DesignerConstructorInspector_1_Date.EditValue = Nothing
        DesignerConstructorInspector_1_Date.Location = New Point(293, 399)
        DesignerConstructorInspector_1_Date.Margin = New Padding(4)
        DesignerConstructorInspector_1_Date.Name = "DesignerConstructorInspector_1_Date"
        DesignerConstructorInspector_1_Date.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        DesignerConstructorInspector_1_Date.Properties.Appearance.Options.UseFont = True
        DesignerConstructorInspector_1_Date.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        DesignerConstructorInspector_1_Date.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        DesignerConstructorInspector_1_Date.Properties.DisplayFormat.FormatString = ""
        DesignerConstructorInspector_1_Date.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        DesignerConstructorInspector_1_Date.Properties.EditFormat.FormatString = "dd/MM/yyyy"
        DesignerConstructorInspector_1_Date.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        DesignerConstructorInspector_1_Date.Properties.Mask.UseMaskAsDisplayFormat = True
        DesignerConstructorInspector_1_Date.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        DesignerConstructorInspector_1_Date.Size = New Size(123, 20)
        DesignerConstructorInspector_1_Date.TabIndex = 31
        ' LabelControl29
        LabelControl29.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl29.Appearance.Options.UseFont = True
        LabelControl29.Location = New Point(7, 444)
        LabelControl29.Margin = New Padding(4)
        LabelControl29.Name = "LabelControl29"
        LabelControl29.Size = New Size(165, 13)
        LabelControl29.TabIndex = 25
        LabelControl29.Text = "Report reviewed and confirmed by:"
        ' LabelControl21
        LabelControl21.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl21.Appearance.Options.UseFont = True
        LabelControl21.Location = New Point(7, 373)
        LabelControl21.Margin = New Padding(4)
        LabelControl21.Name = "LabelControl21"
        LabelControl21.Size = New Size(458, 13)
        LabelControl21.TabIndex = 8
        LabelControl21.Text = "For the DESIGN, the CONSTRUCTION, and the INSPECTION AND TESTING of the installat" & "ion:"
        ' LabelControl20
        LabelControl20.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl20.Appearance.Options.UseFont = True
        LabelControl20.Location = New Point(7, 349)
        LabelControl20.Margin = New Padding(4)
        LabelControl20.Name = "LabelControl20"
        LabelControl20.Size = New Size(558, 13)
        LabelControl20.TabIndex = 7
        LabelControl20.Text = "The extent of liability of the signatory/signatories is limited to the work descr" & "ibed above as the subject of this certificate."
        ' LabelControl18
        LabelControl18.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl18.Appearance.Options.UseFont = True
        LabelControl18.Location = New Point(12, 123)
        LabelControl18.Margin = New Padding(4)
        LabelControl18.Name = "LabelControl18"
        LabelControl18.Size = New Size(359, 13)
        LabelControl18.TabIndex = 4
        LabelControl18.Text = "Details of departures from BS 7671, as amended (Regulations 120.3, 133.5):"
        ' DesignerConstructorInspector_Reg_120
        DesignerConstructorInspector_Reg_120.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        DesignerConstructorInspector_Reg_120.Location = New Point(11, 144)
        DesignerConstructorInspector_Reg_120.Margin = New Padding(4)
        DesignerConstructorInspector_Reg_120.Name = "DesignerConstructorInspector_Reg_120"
        DesignerConstructorInspector_Reg_120.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        DesignerConstructorInspector_Reg_120.Properties.Appearance.Options.UseFont = True
        DesignerConstructorInspector_Reg_120.Size = New Size(1029, 66)
        DesignerConstructorInspector_Reg_120.TabIndex = 2
        ' DesignerConstructorInspector_1
        DesignerConstructorInspector_1.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        DesignerConstructorInspector_1.Location = New Point(509, 398)
        DesignerConstructorInspector_1.Margin = New Padding(4)
        DesignerConstructorInspector_1.Name = "DesignerConstructorInspector_1"
        DesignerConstructorInspector_1.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        DesignerConstructorInspector_1.Properties.Appearance.Options.UseFont = True
        DesignerConstructorInspector_1.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        DesignerConstructorInspector_1.Size = New Size(412, 20)
        DesignerConstructorInspector_1.TabIndex = 26
        ' DesignerConstructorInspector_2
        DesignerConstructorInspector_2.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        DesignerConstructorInspector_2.Location = New Point(509, 466)
        DesignerConstructorInspector_2.Margin = New Padding(4)
        DesignerConstructorInspector_2.Name = "DesignerConstructorInspector_2"
        DesignerConstructorInspector_2.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        DesignerConstructorInspector_2.Properties.Appearance.Options.UseFont = True
        DesignerConstructorInspector_2.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        DesignerConstructorInspector_2.Size = New Size(412, 20)
        DesignerConstructorInspector_2.TabIndex = 48
        ' Design_Reg_411
        Design_Reg_411.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        Design_Reg_411.Location = New Point(11, 224)
        Design_Reg_411.Margin = New Padding(4)
        Design_Reg_411.Name = "Design_Reg_411"
        Design_Reg_411.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        Design_Reg_411.Properties.Appearance.Options.UseFont = True
        Design_Reg_411.Size = New Size(1029, 39)
        Design_Reg_411.TabIndex = 5
        ' Design_Reg_120
        Design_Reg_120.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        Design_Reg_120.Location = New Point(11, 115)
        Design_Reg_120.Margin = New Padding(4)
        Design_Reg_120.Name = "Design_Reg_120"
        Design_Reg_120.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        Design_Reg_120.Properties.Appearance.Options.UseFont = True
        Design_Reg_120.Size = New Size(1029, 67)
        Design_Reg_120.TabIndex = 2
        ' Constructor_Reg_120
        Constructor_Reg_120.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        Constructor_Reg_120.Location = New Point(11, 119)
        Constructor_Reg_120.Margin = New Padding(4)
        Constructor_Reg_120.Name = "Constructor_Reg_120"
        Constructor_Reg_120.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        Constructor_Reg_120.Properties.Appearance.Options.UseFont = True
        Constructor_Reg_120.Size = New Size(1029, 79)
        Constructor_Reg_120.TabIndex = 2
        ' Inspector_Reg_120
        Inspector_Reg_120.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        Inspector_Reg_120.Location = New Point(11, 117)
        Inspector_Reg_120.Margin = New Padding(4)
        Inspector_Reg_120.Name = "Inspector_Reg_120"
        Inspector_Reg_120.Properties.Appearance.Font = New Font("Tahoma", 10F)
        Inspector_Reg_120.Properties.Appearance.Options.UseFont = True
        Inspector_Reg_120.Size = New Size(1029, 81)
        Inspector_Reg_120.TabIndex = 2
        ' GroupControlDesign
        GroupControlDesign.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        GroupControlDesign.AppearanceCaption.Font = New Font("Microsoft Sans Serif", 8.25F)
        GroupControlDesign.AppearanceCaption.Options.UseFont = True
        GroupControlDesign.Controls.Add(SimpleButtonEnginner2)
        GroupControlDesign.Controls.Add(SimpleButtonEnginner1)
        GroupControlDesign.Controls.Add(Design_2_Sign_Use)
        GroupControlDesign.Controls.Add(Design_1_Sign_Use)
        GroupControlDesign.Controls.Add(LabelControl38)
        GroupControlDesign.Controls.Add(LabelControl2)
        GroupControlDesign.Controls.Add(LabelControl4)
        GroupControlDesign.Controls.Add(LabelControl5)
        GroupControlDesign.Controls.Add(LabelControl6)
        GroupControlDesign.Controls.Add(Designer_2_Date)
        GroupControlDesign.Controls.Add(RiskAssessment)
        GroupControlDesign.Controls.Add(LabelControl40)
        GroupControlDesign.Controls.Add(LabelControl42)
        GroupControlDesign.Controls.Add(LabelControl44)
        GroupControlDesign.Controls.Add(LabelControl45)
        GroupControlDesign.Controls.Add(LabelControl46)
        GroupControlDesign.Controls.Add(LabelControl47)
        GroupControlDesign.Controls.Add(Design_Reg_411)
        GroupControlDesign.Controls.Add(LabelControl48)
        GroupControlDesign.Controls.Add(Design_Reg_120)
        GroupControlDesign.Controls.Add(Designer_1_Date)
        GroupControlDesign.Controls.Add(Designer_1)
        GroupControlDesign.Controls.Add(Designer_2)
        GroupControlDesign.Controls.Add(Label5)
        GroupControlDesign.Location = New Point(4, 345)
        GroupControlDesign.Margin = New Padding(4)
        GroupControlDesign.Name = "GroupControlDesign"
        GroupControlDesign.Size = New Size(1046, 463)
        GroupControlDesign.TabIndex = 2
        GroupControlDesign.Text = "DESIGN"
        ' SimpleButtonEnginner2
        SimpleButtonEnginner2.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        SimpleButtonEnginner2.Location = New Point(829, 401)
        SimpleButtonEnginner2.Margin = New Padding(4)
        SimpleButtonEnginner2.Name = "SimpleButtonEnginner2"
        SimpleButtonEnginner2.Size = New Size(35, 28)
        SimpleButtonEnginner2.TabIndex = 40
        SimpleButtonEnginner2.TabStop = False
        SimpleButtonEnginner2.Text = "..."
        ' SimpleButtonEnginner1
        SimpleButtonEnginner1.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        SimpleButtonEnginner1.Location = New Point(829, 369)
        SimpleButtonEnginner1.Margin = New Padding(4)
        SimpleButtonEnginner1.Name = "SimpleButtonEnginner1"
        SimpleButtonEnginner1.Size = New Size(35, 28)
        SimpleButtonEnginner1.TabIndex = 39
        SimpleButtonEnginner1.TabStop = False
        SimpleButtonEnginner1.Text = "..."
        ' Design_2_Sign_Use
        Design_2_Sign_Use.Location = New Point(76, 407)
        Design_2_Sign_Use.Margin = New Padding(4)
        Design_2_Sign_Use.Name = "Design_2_Sign_Use"
        Design_2_Sign_Use.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        Design_2_Sign_Use.Properties.Appearance.Options.UseFont = True
        Design_2_Sign_Use.Properties.Caption = "Use"
        Design_2_Sign_Use.Size = New Size(63, 20)
        Design_2_Sign_Use.TabIndex = 40
        ' Design_1_Sign_Use
        Design_1_Sign_Use.Location = New Point(76, 376)
        Design_1_Sign_Use.Margin = New Padding(4)
        Design_1_Sign_Use.Name = "Design_1_Sign_Use"
        Design_1_Sign_Use.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        Design_1_Sign_Use.Properties.Appearance.Options.UseFont = True
        Design_1_Sign_Use.Properties.Caption = "Use"
        Design_1_Sign_Use.Size = New Size(63, 20)
        Design_1_Sign_Use.TabIndex = 37
        ' LabelControl38
        LabelControl38.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl38.Appearance.Options.UseFont = True
        LabelControl38.Location = New Point(352, 408)
        LabelControl38.Margin = New Padding(4)
        LabelControl38.Name = "LabelControl38"
        LabelControl38.Size = New Size(28, 13)
        LabelControl38.TabIndex = 36
        LabelControl38.Text = "Name"
        ' LabelControl2
        LabelControl2.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl2.Appearance.Options.UseFont = True
        LabelControl2.Location = New Point(352, 376)
        LabelControl2.Margin = New Padding(4)
        LabelControl2.Name = "LabelControl2"
        LabelControl2.Size = New Size(28, 13)
        LabelControl2.TabIndex = 35
        LabelControl2.Text = "Name"
        ' LabelControl4
        LabelControl4.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl4.Appearance.Options.UseFont = True
        LabelControl4.Location = New Point(146, 405)
        LabelControl4.Margin = New Padding(4)
        LabelControl4.Name = "LabelControl4"
        LabelControl4.Size = New Size(23, 13)
        LabelControl4.TabIndex = 33
        LabelControl4.Text = "Date"
        ' LabelControl5
        LabelControl5.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl5.Appearance.Options.UseFont = True
        LabelControl5.Location = New Point(7, 410)
        LabelControl5.Margin = New Padding(4)
        LabelControl5.Name = "LabelControl5"
        LabelControl5.Size = New Size(45, 13)
        LabelControl5.TabIndex = 31
        LabelControl5.Text = "Signature"
        ' LabelControl6
        LabelControl6.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        LabelControl6.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl6.Appearance.Options.UseFont = True
        LabelControl6.Location = New Point(872, 406)
        LabelControl6.Margin = New Padding(4)
        LabelControl6.Name = "LabelControl6"
        LabelControl6.Size = New Size(129, 39)
        LabelControl6.TabIndex = 30
        LabelControl6.Text = "Designer No 2" & vbCrLf & "(where there is mutual" & vbCrLf & "responsibility for the design)"
        ' Designer_2_Date
        Designer_2_Date.EditValue = Nothing
        Designer_2_Date.Location = New Point(184, 406)
        Designer_2_Date.Margin = New Padding(4)
        Designer_2_Date.Name = "Designer_2_Date"
        Designer_2_Date.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        Designer_2_Date.Properties.Appearance.Options.UseFont = True
        Designer_2_Date.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Designer_2_Date.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Designer_2_Date.Properties.DisplayFormat.FormatString = ""
        Designer_2_Date.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Designer_2_Date.Properties.EditFormat.FormatString = "dd/MM/yyyy"
        Designer_2_Date.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Designer_2_Date.Properties.Mask.UseMaskAsDisplayFormat = True
        Designer_2_Date.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Designer_2_Date.Size = New Size(137, 20)
        Designer_2_Date.TabIndex = 39
        ' RiskAssessment
        RiskAssessment.Location = New Point(11, 271)
        RiskAssessment.Margin = New Padding(4)
        RiskAssessment.Name = "RiskAssessment"
        RiskAssessment.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        RiskAssessment.Properties.Appearance.Options.UseFont = True
        RiskAssessment.Properties.Caption = "Risk assessment attached"
        RiskAssessment.Size = New Size(201, 20)
        RiskAssessment.TabIndex = 6
        ' LabelControl40
        LabelControl40.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl40.Appearance.Options.UseFont = True
        LabelControl40.Location = New Point(146, 374)
        LabelControl40.Margin = New Padding(4)
        LabelControl40.Name = "LabelControl40"
        LabelControl40.Size = New Size(23, 13)
        LabelControl40.TabIndex = 17
        LabelControl40.Text = "Date"
        ' LabelControl42
        LabelControl42.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl42.Appearance.Options.UseFont = True
        LabelControl42.Location = New Point(7, 378)
        LabelControl42.Margin = New Padding(4)
        LabelControl42.Name = "LabelControl42"
        LabelControl42.Size = New Size(45, 13)
        LabelControl42.TabIndex = 13
        LabelControl42.Text = "Signature"
        ' LabelControl44
        LabelControl44.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        LabelControl44.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl44.Appearance.Options.UseFont = True
        LabelControl44.Location = New Point(872, 374)
        LabelControl44.Margin = New Padding(4)
        LabelControl44.Name = "LabelControl44"
        LabelControl44.Size = New Size(68, 13)
        LabelControl44.TabIndex = 10
        LabelControl44.Text = "Designer No 1"
        ' LabelControl45
        LabelControl45.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl45.Appearance.Options.UseFont = True
        LabelControl45.Location = New Point(7, 350)
        LabelControl45.Margin = New Padding(4)
        LabelControl45.Name = "LabelControl45"
        LabelControl45.Size = New Size(162, 13)
        LabelControl45.TabIndex = 8
        LabelControl45.Text = "For the DESIGN of the installation:"
        ' LabelControl46
        LabelControl46.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl46.Appearance.Options.UseFont = True
        LabelControl46.Location = New Point(11, 322)
        LabelControl46.Margin = New Padding(4)
        LabelControl46.Name = "LabelControl46"
        LabelControl46.Size = New Size(558, 13)
        LabelControl46.TabIndex = 7
        LabelControl46.Text = "The extent of liability of the signatory/signatories is limited to the work descr" & "ibed above as the subject of this certificate."
        ' LabelControl47
        LabelControl47.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl47.Appearance.Options.UseFont = True
        LabelControl47.Location = New Point(11, 201)
        LabelControl47.Margin = New Padding(4)
        LabelControl47.Name = "LabelControl47"
        LabelControl47.Size = New Size(651, 13)
        LabelControl47.TabIndex = 6
        LabelControl47.Text = "Details of permitted exceptions (Regulations 411.3.3)  (Where applicable, a suita" & "ble risk assessment(s) must be attached to this Certificate):"
        ' LabelControl48
        LabelControl48.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl48.Appearance.Options.UseFont = True
        LabelControl48.Location = New Point(13, 94)
        LabelControl48.Margin = New Padding(4)
        LabelControl48.Name = "LabelControl48"
        LabelControl48.Size = New Size(359, 13)
        LabelControl48.TabIndex = 4
        LabelControl48.Text = "Details of departures from BS 7671, as amended (Regulations 120.3, 133.5):"
        ' Designer_1_Date
        Designer_1_Date.EditValue = Nothing
        Designer_1_Date.Location = New Point(184, 374)
        Designer_1_Date.Margin = New Padding(4)
        Designer_1_Date.Name = "Designer_1_Date"
        Designer_1_Date.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        Designer_1_Date.Properties.Appearance.Options.UseFont = True
        Designer_1_Date.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Designer_1_Date.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Designer_1_Date.Properties.DisplayFormat.FormatString = ""
        Designer_1_Date.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Designer_1_Date.Properties.EditFormat.FormatString = "dd/MM/yyyy"
        Designer_1_Date.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Designer_1_Date.Properties.Mask.UseMaskAsDisplayFormat = True
        Designer_1_Date.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Designer_1_Date.Size = New Size(137, 20)
        Designer_1_Date.TabIndex = 18
        ' Designer_1
        Designer_1.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        Designer_1.Location = New Point(397, 373)
        Designer_1.Margin = New Padding(4)
        Designer_1.Name = "Designer_1"
        Designer_1.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        Designer_1.Properties.Appearance.Options.UseFont = True
        Designer_1.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Designer_1.Size = New Size(424, 20)
        Designer_1.TabIndex = 9
        ' Designer_2
        Designer_2.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        Designer_2.Location = New Point(397, 405)
        Designer_2.Margin = New Padding(4)
        Designer_2.Name = "Designer_2"
        Designer_2.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        Designer_2.Properties.Appearance.Options.UseFont = True
        Designer_2.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Designer_2.Size = New Size(424, 20)
        Designer_2.TabIndex = 38
        ' Label5
        Label5.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        Label5.Location = New Point(8, 22)
        Label5.Name = "Label5"
        Label5.Size = New Size(1031, 68)
        Label5.TabIndex = 43
        Label5.Text = resources.GetString("Label5.Text")
        ' GroupControlConstruction
        GroupControlConstruction.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        GroupControlConstruction.AppearanceCaption.Font = New Font("Microsoft Sans Serif", 8.25F)
        GroupControlConstruction.AppearanceCaption.Options.UseFont = True
        GroupControlConstruction.Controls.Add(SimpleButtonConstruction_1)
        GroupControlConstruction.Controls.Add(Constructor_1_Sign_Use)
        GroupControlConstruction.Controls.Add(LabelControl39)
        GroupControlConstruction.Controls.Add(LabelControl50)
        GroupControlConstruction.Controls.Add(LabelControl52)
        GroupControlConstruction.Controls.Add(LabelControl54)
        GroupControlConstruction.Controls.Add(LabelControl55)
        GroupControlConstruction.Controls.Add(LabelControl56)
        GroupControlConstruction.Controls.Add(LabelControl58)
        GroupControlConstruction.Controls.Add(Constructor_Reg_120)
        GroupControlConstruction.Controls.Add(Constructor_1_Date)
        GroupControlConstruction.Controls.Add(Constructor_1)
        GroupControlConstruction.Controls.Add(Label2)
        GroupControlConstruction.Location = New Point(4, 815)
        GroupControlConstruction.Margin = New Padding(4)
        GroupControlConstruction.Name = "GroupControlConstruction"
        GroupControlConstruction.Size = New Size(1046, 311)
        GroupControlConstruction.TabIndex = 3
        GroupControlConstruction.Text = "CONSTRUCTION"
        ' SimpleButtonConstruction_1
        SimpleButtonConstruction_1.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        SimpleButtonConstruction_1.Location = New Point(917, 271)
        SimpleButtonConstruction_1.Margin = New Padding(4)
        SimpleButtonConstruction_1.Name = "SimpleButtonConstruction_1"
        SimpleButtonConstruction_1.Size = New Size(35, 28)
        SimpleButtonConstruction_1.TabIndex = 41
        SimpleButtonConstruction_1.TabStop = False
        SimpleButtonConstruction_1.Text = "..."
        ' Constructor_1_Sign_Use
        Constructor_1_Sign_Use.Location = New Point(76, 278)
        Constructor_1_Sign_Use.Margin = New Padding(4)
        Constructor_1_Sign_Use.Name = "Constructor_1_Sign_Use"
        Constructor_1_Sign_Use.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        Constructor_1_Sign_Use.Properties.Appearance.Options.UseFont = True
        Constructor_1_Sign_Use.Properties.Caption = "Use"
        Constructor_1_Sign_Use.Size = New Size(63, 20)
        Constructor_1_Sign_Use.TabIndex = 38
        ' LabelControl39
        LabelControl39.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        LabelControl39.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl39.Appearance.Options.UseFont = True
        LabelControl39.Location = New Point(959, 277)
        LabelControl39.Margin = New Padding(4)
        LabelControl39.Name = "LabelControl39"
        LabelControl39.Size = New Size(57, 13)
        LabelControl39.TabIndex = 19
        LabelControl39.Text = "Constructor "
        ' LabelControl50
        LabelControl50.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl50.Appearance.Options.UseFont = True
        LabelControl50.Location = New Point(209, 279)
        LabelControl50.Margin = New Padding(4)
        LabelControl50.Name = "LabelControl50"
        LabelControl50.Size = New Size(23, 13)
        LabelControl50.TabIndex = 17
        LabelControl50.Text = "Date"
        ' LabelControl52
        LabelControl52.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl52.Appearance.Options.UseFont = True
        LabelControl52.Location = New Point(7, 281)
        LabelControl52.Margin = New Padding(4)
        LabelControl52.Name = "LabelControl52"
        LabelControl52.Size = New Size(45, 13)
        LabelControl52.TabIndex = 13
        LabelControl52.Text = "Signature"
        ' LabelControl54
        LabelControl54.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl54.Appearance.Options.UseFont = True
        LabelControl54.Location = New Point(435, 277)
        LabelControl54.Margin = New Padding(4)
        LabelControl54.Name = "LabelControl54"
        LabelControl54.Size = New Size(28, 13)
        LabelControl54.TabIndex = 10
        LabelControl54.Text = "Name"
        ' LabelControl55
        LabelControl55.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl55.Appearance.Options.UseFont = True
        LabelControl55.Location = New Point(8, 250)
        LabelControl55.Margin = New Padding(4)
        LabelControl55.Name = "LabelControl55"
        LabelControl55.Size = New Size(207, 13)
        LabelControl55.TabIndex = 8
        LabelControl55.Text = "For the CONSTRUCTION of the installation:"
        ' LabelControl56
        LabelControl56.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl56.Appearance.Options.UseFont = True
        LabelControl56.Location = New Point(12, 218)
        LabelControl56.Margin = New Padding(4)
        LabelControl56.Name = "LabelControl56"
        LabelControl56.Size = New Size(558, 13)
        LabelControl56.TabIndex = 7
        LabelControl56.Text = "The extent of liability of the signatory/signatories is limited to the work descr" & "ibed above as the subject of this certificate."
        ' LabelControl58
        LabelControl58.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl58.Appearance.Options.UseFont = True
        LabelControl58.Location = New Point(11, 98)
        LabelControl58.Margin = New Padding(4)
        LabelControl58.Name = "LabelControl58"
        LabelControl58.Size = New Size(359, 13)
        LabelControl58.TabIndex = 4
        LabelControl58.Text = "Details of departures from BS 7671, as amended (Regulations 120.3, 133.5):"
        ' Constructor_1_Date
        Constructor_1_Date.EditValue = Nothing
        Constructor_1_Date.Location = New Point(246, 279)
        Constructor_1_Date.Margin = New Padding(4)
        Constructor_1_Date.Name = "Constructor_1_Date"
        Constructor_1_Date.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        Constructor_1_Date.Properties.Appearance.Options.UseFont = True
        Constructor_1_Date.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Constructor_1_Date.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Constructor_1_Date.Properties.DisplayFormat.FormatString = ""
        Constructor_1_Date.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Constructor_1_Date.Properties.EditFormat.FormatString = "dd/MM/yyyy"
        Constructor_1_Date.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Constructor_1_Date.Properties.Mask.UseMaskAsDisplayFormat = True
        Constructor_1_Date.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Constructor_1_Date.Size = New Size(133, 20)
        Constructor_1_Date.TabIndex = 18
        ' Constructor_1
        Constructor_1.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        Constructor_1.Location = New Point(480, 273)
        Constructor_1.Margin = New Padding(4)
        Constructor_1.Name = "Constructor_1"
        Constructor_1.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        Constructor_1.Properties.Appearance.Options.UseFont = True
        Constructor_1.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Constructor_1.Size = New Size(428, 20)
        Constructor_1.TabIndex = 9
        ' Label2
        Label2.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        Label2.Location = New Point(9, 26)
        Label2.Name = "Label2"
        Label2.Size = New Size(1031, 68)
        Label2.TabIndex = 42
        Label2.Text = resources.GetString("Label2.Text")
        ' GroupControlInspection
        GroupControlInspection.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        GroupControlInspection.AppearanceCaption.Font = New Font("Microsoft Sans Serif", 8.25F)
        GroupControlInspection.AppearanceCaption.Options.UseFont = True
        GroupControlInspection.Controls.Add(SimpleButtonTester_2)
        GroupControlInspection.Controls.Add(SimpleButtonTester_1)
        GroupControlInspection.Controls.Add(Inspector_2_Sign_Use)
        GroupControlInspection.Controls.Add(Inspector_1_Sign_Use)
        GroupControlInspection.Controls.Add(LabelControl65)
        GroupControlInspection.Controls.Add(LabelControl22)
        GroupControlInspection.Controls.Add(LabelControl31)
        GroupControlInspection.Controls.Add(LabelControl63)
        GroupControlInspection.Controls.Add(Inspector_2_Date)
        GroupControlInspection.Controls.Add(LabelControl64)
        GroupControlInspection.Controls.Add(LabelControl41)
        GroupControlInspection.Controls.Add(LabelControl43)
        GroupControlInspection.Controls.Add(LabelControl51)
        GroupControlInspection.Controls.Add(LabelControl53)
        GroupControlInspection.Controls.Add(LabelControl57)
        GroupControlInspection.Controls.Add(LabelControl60)
        GroupControlInspection.Controls.Add(LabelControl61)
        GroupControlInspection.Controls.Add(Inspector_Reg_120)
        GroupControlInspection.Controls.Add(Inspector_1_Date)
        GroupControlInspection.Controls.Add(Inspector_1)
        GroupControlInspection.Controls.Add(Inspector_2)
        GroupControlInspection.Controls.Add(Label3)
        GroupControlInspection.Location = New Point(4, 1134)
        GroupControlInspection.Margin = New Padding(4)
        GroupControlInspection.Name = "GroupControlInspection"
        GroupControlInspection.Size = New Size(1046, 364)
        GroupControlInspection.TabIndex = 4
        GroupControlInspection.Text = "INSPECTION AND TESTING"
        ' SimpleButtonTester_2
        SimpleButtonTester_2.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        SimpleButtonTester_2.Appearance.Font = New Font("Tahoma", 9.75F, FontStyle.Regular, GraphicsUnit.Point, CByte(161))
        SimpleButtonTester_2.Appearance.Options.UseFont = True
        SimpleButtonTester_2.Location = New Point(917, 332)
        SimpleButtonTester_2.Margin = New Padding(4)
        SimpleButtonTester_2.Name = "SimpleButtonTester_2"
        SimpleButtonTester_2.Size = New Size(35, 28)
        SimpleButtonTester_2.TabIndex = 49
        SimpleButtonTester_2.TabStop = False
        SimpleButtonTester_2.Text = "..."
        ' SimpleButtonTester_1
        SimpleButtonTester_1.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        SimpleButtonTester_1.Appearance.Font = New Font("Tahoma", 9.75F, FontStyle.Regular, GraphicsUnit.Point, CByte(161))
        SimpleButtonTester_1.Appearance.Options.UseFont = True
        SimpleButtonTester_1.Location = New Point(917, 271)
        SimpleButtonTester_1.Margin = New Padding(4)
        SimpleButtonTester_1.Name = "SimpleButtonTester_1"
        SimpleButtonTester_1.Size = New Size(35, 28)
        SimpleButtonTester_1.TabIndex = 48
        SimpleButtonTester_1.TabStop = False
        SimpleButtonTester_1.Text = "..."
        ' Inspector_2_Sign_Use
        Inspector_2_Sign_Use.Location = New Point(76, 339)
        Inspector_2_Sign_Use.Margin = New Padding(4)
        Inspector_2_Sign_Use.Name = "Inspector_2_Sign_Use"
        Inspector_2_Sign_Use.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        Inspector_2_Sign_Use.Properties.Appearance.Options.UseFont = True
        Inspector_2_Sign_Use.Properties.Caption = "Use"
        Inspector_2_Sign_Use.Size = New Size(63, 20)
        Inspector_2_Sign_Use.TabIndex = 49
        ' Inspector_1_Sign_Use
        Inspector_1_Sign_Use.Location = New Point(76, 278)
        Inspector_1_Sign_Use.Margin = New Padding(4)
        Inspector_1_Sign_Use.Name = "Inspector_1_Sign_Use"
        Inspector_1_Sign_Use.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        Inspector_1_Sign_Use.Properties.Appearance.Options.UseFont = True
        Inspector_1_Sign_Use.Properties.Caption = "Use"
        Inspector_1_Sign_Use.Size = New Size(63, 20)
        Inspector_1_Sign_Use.TabIndex = 46
        ' LabelControl65
        LabelControl65.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        LabelControl65.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl65.Appearance.Options.UseFont = True
        LabelControl65.Location = New Point(959, 338)
        LabelControl65.Margin = New Padding(4)
        LabelControl65.Name = "LabelControl65"
        LabelControl65.Size = New Size(53, 13)
        LabelControl65.TabIndex = 45
        LabelControl65.Text = "Surpervisor"
        ' LabelControl22
        LabelControl22.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl22.Appearance.Options.UseFont = True
        LabelControl22.Location = New Point(257, 336)
        LabelControl22.Margin = New Padding(4)
        LabelControl22.Name = "LabelControl22"
        LabelControl22.Size = New Size(23, 13)
        LabelControl22.TabIndex = 43
        LabelControl22.Text = "Date"
        ' LabelControl31
        LabelControl31.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl31.Appearance.Options.UseFont = True
        LabelControl31.Location = New Point(9, 338)
        LabelControl31.Margin = New Padding(4)
        LabelControl31.Name = "LabelControl31"
        LabelControl31.Size = New Size(45, 13)
        LabelControl31.TabIndex = 41
        LabelControl31.Text = "Signature"
        ' LabelControl63
        LabelControl63.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl63.Appearance.Options.UseFont = True
        LabelControl63.Location = New Point(494, 336)
        LabelControl63.Margin = New Padding(4)
        LabelControl63.Name = "LabelControl63"
        LabelControl63.Size = New Size(28, 13)
        LabelControl63.TabIndex = 40
        LabelControl63.Text = "Name"
        ' Inspector_2_Date
        Inspector_2_Date.EditValue = Nothing
        Inspector_2_Date.Location = New Point(295, 333)
        Inspector_2_Date.Margin = New Padding(4)
        Inspector_2_Date.Name = "Inspector_2_Date"
        Inspector_2_Date.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        Inspector_2_Date.Properties.Appearance.Options.UseFont = True
        Inspector_2_Date.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Inspector_2_Date.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Inspector_2_Date.Properties.DisplayFormat.FormatString = ""
        Inspector_2_Date.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Inspector_2_Date.Properties.EditFormat.FormatString = "dd/MM/yyyy"
        Inspector_2_Date.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Inspector_2_Date.Properties.Mask.UseMaskAsDisplayFormat = True
        Inspector_2_Date.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Inspector_2_Date.Size = New Size(123, 20)
        Inspector_2_Date.TabIndex = 48
        ' LabelControl64
        LabelControl64.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl64.Appearance.Options.UseFont = True
        LabelControl64.Location = New Point(8, 313)
        LabelControl64.Margin = New Padding(4)
        LabelControl64.Name = "LabelControl64"
        LabelControl64.Size = New Size(165, 13)
        LabelControl64.TabIndex = 38
        LabelControl64.Text = "Report reviewed and confirmed by:"
        ' LabelControl41
        LabelControl41.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        LabelControl41.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl41.Appearance.Options.UseFont = True
        LabelControl41.Location = New Point(959, 277)
        LabelControl41.Margin = New Padding(4)
        LabelControl41.Name = "LabelControl41"
        LabelControl41.Size = New Size(44, 13)
        LabelControl41.TabIndex = 19
        LabelControl41.Text = "Inspector"
        ' LabelControl43
        LabelControl43.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl43.Appearance.Options.UseFont = True
        LabelControl43.Location = New Point(257, 275)
        LabelControl43.Margin = New Padding(4)
        LabelControl43.Name = "LabelControl43"
        LabelControl43.Size = New Size(23, 13)
        LabelControl43.TabIndex = 17
        LabelControl43.Text = "Date"
        ' LabelControl51
        LabelControl51.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl51.Appearance.Options.UseFont = True
        LabelControl51.Location = New Point(7, 277)
        LabelControl51.Margin = New Padding(4)
        LabelControl51.Name = "LabelControl51"
        LabelControl51.Size = New Size(45, 13)
        LabelControl51.TabIndex = 13
        LabelControl51.Text = "Signature"
        ' LabelControl53
        LabelControl53.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl53.Appearance.Options.UseFont = True
        LabelControl53.Location = New Point(491, 275)
        LabelControl53.Margin = New Padding(4)
        LabelControl53.Name = "LabelControl53"
        LabelControl53.Size = New Size(28, 13)
        LabelControl53.TabIndex = 10
        LabelControl53.Text = "Name"
        ' LabelControl57
        LabelControl57.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl57.Appearance.Options.UseFont = True
        LabelControl57.Location = New Point(8, 250)
        LabelControl57.Margin = New Padding(4)
        LabelControl57.Name = "LabelControl57"
        LabelControl57.Size = New Size(262, 13)
        LabelControl57.TabIndex = 8
        LabelControl57.Text = "For the INSPECTION AND TESTING of the installation:"
        ' LabelControl60
        LabelControl60.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl60.Appearance.Options.UseFont = True
        LabelControl60.Location = New Point(12, 218)
        LabelControl60.Margin = New Padding(4)
        LabelControl60.Name = "LabelControl60"
        LabelControl60.Size = New Size(558, 13)
        LabelControl60.TabIndex = 7
        LabelControl60.Text = "The extent of liability of the signatory/signatories is limited to the work descr" & "ibed above as the subject of this certificate."
        ' LabelControl61
        LabelControl61.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl61.Appearance.Options.UseFont = True
        LabelControl61.Location = New Point(12, 96)
        LabelControl61.Margin = New Padding(4)
        LabelControl61.Name = "LabelControl61"
        LabelControl61.Size = New Size(359, 13)
        LabelControl61.TabIndex = 4
        LabelControl61.Text = "Details of departures from BS 7671, as amended (Regulations 120.3, 133.5):"
        ' Inspector_1_Date
        Inspector_1_Date.EditValue = Nothing
        Inspector_1_Date.Location = New Point(295, 271)
        Inspector_1_Date.Margin = New Padding(4)
        Inspector_1_Date.Name = "Inspector_1_Date"
        Inspector_1_Date.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        Inspector_1_Date.Properties.Appearance.Options.UseFont = True
        Inspector_1_Date.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Inspector_1_Date.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Inspector_1_Date.Properties.DisplayFormat.FormatString = ""
        Inspector_1_Date.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Inspector_1_Date.Properties.EditFormat.FormatString = "dd/MM/yyyy"
        Inspector_1_Date.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Inspector_1_Date.Properties.Mask.UseMaskAsDisplayFormat = True
        Inspector_1_Date.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Inspector_1_Date.Size = New Size(125, 20)
        Inspector_1_Date.TabIndex = 18
        ' Inspector_1
        Inspector_1.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        Inspector_1.Location = New Point(535, 273)
        Inspector_1.Margin = New Padding(4)
        Inspector_1.Name = "Inspector_1"
        Inspector_1.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        Inspector_1.Properties.Appearance.Options.UseFont = True
        Inspector_1.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Inspector_1.Size = New Size(373, 20)
        Inspector_1.TabIndex = 9
        ' Inspector_2
        Inspector_2.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        Inspector_2.Location = New Point(535, 335)
        Inspector_2.Margin = New Padding(4)
        Inspector_2.Name = "Inspector_2"
        Inspector_2.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        Inspector_2.Properties.Appearance.Options.UseFont = True
        Inspector_2.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Inspector_2.Size = New Size(374, 20)
        Inspector_2.TabIndex = 47
        ' Label3
        Label3.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        Label3.Location = New Point(8, 24)
        Label3.Name = "Label3"
        Label3.Size = New Size(1031, 68)
        Label3.TabIndex = 50
        Label3.Text = resources.GetString("Label3.Text")
        ' GroupControlNextInspection
        GroupControlNextInspection.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        GroupControlNextInspection.AppearanceCaption.Font = New Font("Microsoft Sans Serif", 8.25F)
        GroupControlNextInspection.AppearanceCaption.Options.UseFont = True
        GroupControlNextInspection.Controls.Add(DateNextInspection)
        GroupControlNextInspection.Controls.Add(CheckEditSetNextInspectionDate)
        GroupControlNextInspection.Controls.Add(LabelControl7)
        GroupControlNextInspection.Controls.Add(TextEditNextInspectionYears)
        GroupControlNextInspection.Location = New Point(4, 2013)
        GroupControlNextInspection.Margin = New Padding(4)
        GroupControlNextInspection.Name = "GroupControlNextInspection"
        GroupControlNextInspection.Size = New Size(1046, 137)
        GroupControlNextInspection.TabIndex = 6
        GroupControlNextInspection.Text = "NEXT INSPECTION"
        ' DateNextInspection
        DateNextInspection.EditValue = Nothing
        DateNextInspection.Location = New Point(263, 100)
        DateNextInspection.Margin = New Padding(4)
        DateNextInspection.Name = "DateNextInspection"
        DateNextInspection.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        DateNextInspection.Properties.Appearance.Options.UseFont = True
        DateNextInspection.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        DateNextInspection.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        DateNextInspection.Properties.DisplayFormat.FormatString = ""
        DateNextInspection.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        DateNextInspection.Properties.EditFormat.FormatString = "dd/MM/yyyy"
        DateNextInspection.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        DateNextInspection.Properties.Mask.UseMaskAsDisplayFormat = True
        DateNextInspection.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        DateNextInspection.Size = New Size(123, 20)
        DateNextInspection.TabIndex = 50
        DateNextInspection.Visible = False
        ' CheckEditSetNextInspectionDate
        CheckEditSetNextInspectionDate.Location = New Point(6, 101)
        CheckEditSetNextInspectionDate.Margin = New Padding(4)
        CheckEditSetNextInspectionDate.Name = "CheckEditSetNextInspectionDate"
        CheckEditSetNextInspectionDate.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        CheckEditSetNextInspectionDate.Properties.Appearance.Options.UseFont = True
        CheckEditSetNextInspectionDate.Properties.Caption = "Set next inspection date for reminder"
        CheckEditSetNextInspectionDate.Size = New Size(244, 20)
        CheckEditSetNextInspectionDate.TabIndex = 49
        CheckEditSetNextInspectionDate.Visible = False
        ' LabelControl7
        LabelControl7.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl7.Appearance.Options.UseFont = True
        LabelControl7.Location = New Point(7, 29)
        LabelControl7.Margin = New Padding(4)
        LabelControl7.Name = "LabelControl7"
        LabelControl7.Size = New Size(551, 13)
        LabelControl7.TabIndex = 3
        LabelControl7.Text = "I/We the designer(s), recommend that this installation is further inspected and t" & "ested after an interval of not more than"
        ' TextEditNextInspectionYears
        TextEditNextInspectionYears.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        TextEditNextInspectionYears.Location = New Point(6, 55)
        TextEditNextInspectionYears.Margin = New Padding(4)
        TextEditNextInspectionYears.Name = "TextEditNextInspectionYears"
        TextEditNextInspectionYears.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        TextEditNextInspectionYears.Properties.Appearance.Options.UseFont = True
        TextEditNextInspectionYears.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        TextEditNextInspectionYears.Properties.Items.AddRange(New Object() {"10 Years", "10 Years or change of tenant/owner", "5 Years", "5 Years or change of tenant/owner", "4 Years", "4 Years or change of tenant/owner", "3 Years", "2 Years", "18 Months", "12 Months", "6 Months", "3 Months", "2 Months", "6 Weeks", "5 Weeks", "4 Weeks", "3 Weeks", "2 Weeks", "1 Week"})
        TextEditNextInspectionYears.Size = New Size(596, 20)
        TextEditNextInspectionYears.TabIndex = 4
        ' CheckBoxOneEngineer
        CheckBoxOneEngineer.AutoSize = True
        CheckBoxOneEngineer.Font = New Font("Microsoft Sans Serif", 8.25F)
        CheckBoxOneEngineer.Location = New Point(15, 300)
        CheckBoxOneEngineer.Name = "CheckBoxOneEngineer"
        CheckBoxOneEngineer.Size = New Size(454, 17)
        CheckBoxOneEngineer.TabIndex = 2
        CheckBoxOneEngineer.TabStop = False
        CheckBoxOneEngineer.Text = "The design, construction, inspection and testing have been the responsibility of" & " one person"
        CheckBoxOneEngineer.UseVisualStyleBackColor = True
        ' ElectricalInstalltionCertifiacatePage1
        AutoScaleDimensions = New SizeF(96F, 96F)
        AutoScaleMode = AutoScaleMode.Dpi
        Controls.Add(CheckBoxOneEngineer)
        Controls.Add(GroupControlNextInspection)
        Controls.Add(GroupControlDesign)
        Controls.Add(GroupControlDetails2)
        Controls.Add(GroupControlClient)
        Controls.Add(GroupControlConstruction)
        Controls.Add(GroupControlInspection)
        Controls.Add(GroupControlAll)
        Controls.Add(barDockControlLeft)
        Controls.Add(barDockControlRight)
        Controls.Add(barDockControlBottom)
        Controls.Add(barDockControlTop)
        Font = New Font("Microsoft Sans Serif", 9.75F, FontStyle.Regular, GraphicsUnit.Point, CByte(161))
        Margin = New Padding(4)
        MinimumSize = New Size(1000, 2160)
        Name = "ElectricalInstalltionCertifiacatePage1"
        Size = New Size(1054, 2160)
        CType(GroupControlClient, ComponentModel.ISupportInitialize).EndInit()
        GroupControlClient.ResumeLayout(False)
        GroupControlClient.PerformLayout()
        CType(TextEditPostCode.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(TextEditClient.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(TextEditClientAddress.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(GroupControlDetails2, ComponentModel.ISupportInitialize).EndInit()
        GroupControlDetails2.ResumeLayout(False)
        GroupControlDetails2.PerformLayout()
        CType(PopupMenu2, ComponentModel.ISupportInitialize).EndInit()
        CType(BarManager1, ComponentModel.ISupportInitialize).EndInit()
        CType(PopupMenu1, ComponentModel.ISupportInitialize).EndInit()
        CType(RadioGroupInstallation.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(TextEditInstallationPostCode.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(TextEditInstallationAddress.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(MemoEditInstallationExtent.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(GroupControlAll, ComponentModel.ISupportInitialize).EndInit()
        GroupControlAll.ResumeLayout(False)
        GroupControlAll.PerformLayout()
        CType(CheckEditRiskAssessment_One.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(MemoEditExceptions_One.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(DesignConstructorInspector_2_Sign_Use.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(DesignConstructorInspector_1_Sign_Use.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(DesignerConstructorInspector_2_Date.Properties.CalendarTimeProperties, ComponentModel.ISupportInitialize).EndInit()
        CType(DesignerConstructorInspector_2_Date.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(DesignerConstructorInspector_1_Date.Properties.CalendarTimeProperties, ComponentModel.ISupportInitialize).EndInit()
        CType(DesignerConstructorInspector_1_Date.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(DesignerConstructorInspector_Reg_120.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(DesignerConstructorInspector_1.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(DesignerConstructorInspector_2.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(Design_Reg_411.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(Design_Reg_120.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(Constructor_Reg_120.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(Inspector_Reg_120.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(GroupControlDesign, ComponentModel.ISupportInitialize).EndInit()
        GroupControlDesign.ResumeLayout(False)
        GroupControlDesign.PerformLayout()
        CType(Design_2_Sign_Use.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(Design_1_Sign_Use.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(Designer_2_Date.Properties.CalendarTimeProperties, ComponentModel.ISupportInitialize).EndInit()
        CType(Designer_2_Date.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(RiskAssessment.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(Designer_1_Date.Properties.CalendarTimeProperties, ComponentModel.ISupportInitialize).EndInit()
        CType(Designer_1_Date.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(Designer_1.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(Designer_2.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(GroupControlConstruction, ComponentModel.ISupportInitialize).EndInit()
        GroupControlConstruction.ResumeLayout(False)
        GroupControlConstruction.PerformLayout()
        CType(Constructor_1_Sign_Use.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(Constructor_1_Date.Properties.CalendarTimeProperties, ComponentModel.ISupportInitialize).EndInit()
        CType(Constructor_1_Date.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(Constructor_1.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(GroupControlInspection, ComponentModel.ISupportInitialize).EndInit()
        GroupControlInspection.ResumeLayout(False)
        GroupControlInspection.PerformLayout()
        CType(Inspector_2_Sign_Use.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(Inspector_1_Sign_Use.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(Inspector_2_Date.Properties.CalendarTimeProperties, ComponentModel.ISupportInitialize).EndInit()
        CType(Inspector_2_Date.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(Inspector_1_Date.Properties.CalendarTimeProperties, ComponentModel.ISupportInitialize).EndInit()
        CType(Inspector_1_Date.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(Inspector_1.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(Inspector_2.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(GroupControlNextInspection, ComponentModel.ISupportInitialize).EndInit()
        GroupControlNextInspection.ResumeLayout(False)
        GroupControlNextInspection.PerformLayout()
        CType(DateNextInspection.Properties.CalendarTimeProperties, ComponentModel.ISupportInitialize).EndInit()
        CType(DateNextInspection.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(CheckEditSetNextInspectionDate.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(TextEditNextInspectionYears.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(BehaviorManager1, ComponentModel.ISupportInitialize).EndInit()
        ResumeLayout(False)
        PerformLayout()
    End Sub

End Class
