Partial Class ElectricalInstalltionCertifiacatePage1_22
    Inherits System.Windows.Forms.UserControl

    'NOTE: The following procedure is required by the Windows Form Designer
    'You can modify it using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ElectricalInstalltionCertifiacatePage1_22))
        Me.GroupControlClient = New DevExpress.XtraEditors.GroupControl()
        Me.SimpleButton2 = New DevExpress.XtraEditors.SimpleButton()
        Me.TextEditPostCode = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControlAddress = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControlClient = New DevExpress.XtraEditors.LabelControl()
        Me.TextEditClient = New DevExpress.XtraEditors.TextEdit()
        Me.TextEditClientAddress = New DevExpress.XtraEditors.MemoEdit()
        Me.GroupControlDetails2 = New DevExpress.XtraEditors.GroupControl()
        Me.TextEditInstallationReference = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl10 = New DevExpress.XtraEditors.LabelControl()
        Me.DropDownButton2 = New DevExpress.XtraEditors.DropDownButton()
        Me.PopupMenu2 = New DevExpress.XtraBars.PopupMenu(Me.components)
        Me.BarButtonItem3 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem4 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem5 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem6 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem7 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem8 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem9 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.BarButtonItem1 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem2 = New DevExpress.XtraBars.BarButtonItem()
        Me.DropDownButton1 = New DevExpress.XtraEditors.DropDownButton()
        Me.PopupMenu1 = New DevExpress.XtraBars.PopupMenu(Me.components)
        Me.RadioGroupInstallation = New DevExpress.XtraEditors.RadioGroup()
        Me.TextEditInstallationPostCode = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl37 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl3 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControlInstallationAddress = New DevExpress.XtraEditors.LabelControl()
        Me.TextEditInstallationAddress = New DevExpress.XtraEditors.MemoEdit()
        Me.MemoEditInstallationExtent = New DevExpress.XtraEditors.MemoEdit()
        Me.GroupControlAll = New DevExpress.XtraEditors.GroupControl()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.CheckEditRiskAssessment_One = New DevExpress.XtraEditors.CheckEdit()
        Me.LabelControl9 = New DevExpress.XtraEditors.LabelControl()
        Me.MemoEditExceptions_One = New DevExpress.XtraEditors.MemoEdit()
        Me.LabelControl8 = New DevExpress.XtraEditors.LabelControl()
        Me.SimpleButton1 = New DevExpress.XtraEditors.SimpleButton()
        Me.SimpleButtonDesignConInspSup_1 = New DevExpress.XtraEditors.SimpleButton()
        Me.DesignConstructorInspector_2_Sign_Use = New DevExpress.XtraEditors.CheckEdit()
        Me.DesignConstructorInspector_1_Sign_Use = New DevExpress.XtraEditors.CheckEdit()
        Me.LabelControl66 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl27 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl28 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl30 = New DevExpress.XtraEditors.LabelControl()
        Me.DesignerConstructorInspector_2_Date = New DevExpress.XtraEditors.DateEdit()
        Me.LabelControl23 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl24 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl26 = New DevExpress.XtraEditors.LabelControl()
        Me.DesignerConstructorInspector_1_Date = New DevExpress.XtraEditors.DateEdit()
        Me.LabelControl29 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl21 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl20 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl18 = New DevExpress.XtraEditors.LabelControl()
        Me.DesignerConstructorInspector_Reg_120 = New DevExpress.XtraEditors.MemoEdit()
        Me.DesignerConstructorInspector_1 = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.DesignerConstructorInspector_2 = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.Design_Reg_411 = New DevExpress.XtraEditors.MemoEdit()
        Me.Design_Reg_120 = New DevExpress.XtraEditors.MemoEdit()
        Me.Constructor_Reg_120 = New DevExpress.XtraEditors.MemoEdit()
        Me.Inspector_Reg_120 = New DevExpress.XtraEditors.MemoEdit()
        Me.GroupControlDesign = New DevExpress.XtraEditors.GroupControl()
        Me.SimpleButtonEnginner2 = New DevExpress.XtraEditors.SimpleButton()
        Me.SimpleButtonEnginner1 = New DevExpress.XtraEditors.SimpleButton()
        Me.Design_2_Sign_Use = New DevExpress.XtraEditors.CheckEdit()
        Me.Design_1_Sign_Use = New DevExpress.XtraEditors.CheckEdit()
        Me.LabelControl38 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl2 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl4 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl5 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl6 = New DevExpress.XtraEditors.LabelControl()
        Me.Designer_2_Date = New DevExpress.XtraEditors.DateEdit()
        Me.RiskAssessment = New DevExpress.XtraEditors.CheckEdit()
        Me.LabelControl40 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl42 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl44 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl45 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl46 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl47 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl48 = New DevExpress.XtraEditors.LabelControl()
        Me.Designer_1_Date = New DevExpress.XtraEditors.DateEdit()
        Me.Designer_1 = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.Designer_2 = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.GroupControlConstruction = New DevExpress.XtraEditors.GroupControl()
        Me.SimpleButtonConstruction_1 = New DevExpress.XtraEditors.SimpleButton()
        Me.Constructor_1_Sign_Use = New DevExpress.XtraEditors.CheckEdit()
        Me.LabelControl39 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl50 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl52 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl54 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl55 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl56 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl58 = New DevExpress.XtraEditors.LabelControl()
        Me.Constructor_1_Date = New DevExpress.XtraEditors.DateEdit()
        Me.Constructor_1 = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.GroupControlInspection = New DevExpress.XtraEditors.GroupControl()
        Me.SimpleButtonTester_2 = New DevExpress.XtraEditors.SimpleButton()
        Me.SimpleButtonTester_1 = New DevExpress.XtraEditors.SimpleButton()
        Me.Inspector_2_Sign_Use = New DevExpress.XtraEditors.CheckEdit()
        Me.Inspector_1_Sign_Use = New DevExpress.XtraEditors.CheckEdit()
        Me.LabelControl65 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl22 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl31 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl63 = New DevExpress.XtraEditors.LabelControl()
        Me.Inspector_2_Date = New DevExpress.XtraEditors.DateEdit()
        Me.LabelControl64 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl41 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl43 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl51 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl53 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl57 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl60 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl61 = New DevExpress.XtraEditors.LabelControl()
        Me.Inspector_1_Date = New DevExpress.XtraEditors.DateEdit()
        Me.Inspector_1 = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.Inspector_2 = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.GroupControlNextInspection = New DevExpress.XtraEditors.GroupControl()
        Me.DateNextInspection = New DevExpress.XtraEditors.DateEdit()
        Me.CheckEditSetNextInspectionDate = New DevExpress.XtraEditors.CheckEdit()
        Me.LabelControl7 = New DevExpress.XtraEditors.LabelControl()
        Me.TextEditNextInspectionYears = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.BehaviorManager1 = New DevExpress.Utils.Behaviors.BehaviorManager(Me.components)
        Me.CheckBoxOneEngineer = New System.Windows.Forms.CheckBox()
        CType(Me.GroupControlClient, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControlClient.SuspendLayout()
        CType(Me.TextEditPostCode.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextEditClient.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextEditClientAddress.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupControlDetails2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControlDetails2.SuspendLayout()
        CType(Me.TextEditInstallationReference.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PopupMenu2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PopupMenu1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadioGroupInstallation.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextEditInstallationPostCode.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextEditInstallationAddress.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MemoEditInstallationExtent.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupControlAll, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControlAll.SuspendLayout()
        CType(Me.CheckEditRiskAssessment_One.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MemoEditExceptions_One.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DesignConstructorInspector_2_Sign_Use.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DesignConstructorInspector_1_Sign_Use.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DesignerConstructorInspector_2_Date.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DesignerConstructorInspector_2_Date.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DesignerConstructorInspector_1_Date.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DesignerConstructorInspector_1_Date.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DesignerConstructorInspector_Reg_120.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DesignerConstructorInspector_1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DesignerConstructorInspector_2.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Design_Reg_411.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Design_Reg_120.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Constructor_Reg_120.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Inspector_Reg_120.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupControlDesign, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControlDesign.SuspendLayout()
        CType(Me.Design_2_Sign_Use.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Design_1_Sign_Use.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Designer_2_Date.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Designer_2_Date.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RiskAssessment.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Designer_1_Date.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Designer_1_Date.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Designer_1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Designer_2.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupControlConstruction, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControlConstruction.SuspendLayout()
        CType(Me.Constructor_1_Sign_Use.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Constructor_1_Date.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Constructor_1_Date.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Constructor_1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupControlInspection, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControlInspection.SuspendLayout()
        CType(Me.Inspector_2_Sign_Use.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Inspector_1_Sign_Use.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Inspector_2_Date.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Inspector_2_Date.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Inspector_1_Date.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Inspector_1_Date.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Inspector_1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Inspector_2.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupControlNextInspection, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControlNextInspection.SuspendLayout()
        CType(Me.DateNextInspection.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DateNextInspection.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckEditSetNextInspectionDate.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextEditNextInspectionYears.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BehaviorManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupControlClient
        '
        Me.GroupControlClient.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupControlClient.AppearanceCaption.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.GroupControlClient.AppearanceCaption.Options.UseFont = True
        Me.GroupControlClient.Controls.Add(Me.SimpleButton2)
        Me.GroupControlClient.Controls.Add(Me.TextEditPostCode)
        Me.GroupControlClient.Controls.Add(Me.LabelControl1)
        Me.GroupControlClient.Controls.Add(Me.LabelControlAddress)
        Me.GroupControlClient.Controls.Add(Me.LabelControlClient)
        Me.GroupControlClient.Controls.Add(Me.TextEditClient)
        Me.GroupControlClient.Controls.Add(Me.TextEditClientAddress)
        Me.GroupControlClient.Location = New System.Drawing.Point(4, 4)
        Me.GroupControlClient.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupControlClient.Name = "GroupControlClient"
        Me.GroupControlClient.Size = New System.Drawing.Size(1032, 116)
        Me.GroupControlClient.TabIndex = 0
        Me.GroupControlClient.Text = "DETAILS OF THE CLIENT"
        '
        'SimpleButton2
        '
        Me.SimpleButton2.Location = New System.Drawing.Point(66, 35)
        Me.SimpleButton2.Margin = New System.Windows.Forms.Padding(4)
        Me.SimpleButton2.Name = "SimpleButton2"
        Me.SimpleButton2.Size = New System.Drawing.Size(35, 19)
        Me.SimpleButton2.TabIndex = 40
        Me.SimpleButton2.TabStop = False
        Me.SimpleButton2.Text = "..."
        '
        'TextEditPostCode
        '
        Me.TextEditPostCode.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextEditPostCode.Location = New System.Drawing.Point(940, 80)
        Me.TextEditPostCode.Margin = New System.Windows.Forms.Padding(4)
        Me.TextEditPostCode.Name = "TextEditPostCode"
        Me.TextEditPostCode.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.TextEditPostCode.Properties.Appearance.Options.UseFont = True
        Me.TextEditPostCode.Size = New System.Drawing.Size(85, 20)
        Me.TextEditPostCode.TabIndex = 5
        '
        'LabelControl1
        '
        Me.LabelControl1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelControl1.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl1.Appearance.Options.UseFont = True
        Me.LabelControl1.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl1.Location = New System.Drawing.Point(867, 83)
        Me.LabelControl1.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(58, 13)
        Me.LabelControl1.TabIndex = 4
        Me.LabelControl1.Text = "Postcode"
        '
        'LabelControlAddress
        '
        Me.LabelControlAddress.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControlAddress.Appearance.Options.UseFont = True
        Me.LabelControlAddress.Location = New System.Drawing.Point(7, 70)
        Me.LabelControlAddress.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControlAddress.Name = "LabelControlAddress"
        Me.LabelControlAddress.Size = New System.Drawing.Size(38, 13)
        Me.LabelControlAddress.TabIndex = 3
        Me.LabelControlAddress.Text = "Address"
        '
        'LabelControlClient
        '
        Me.LabelControlClient.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControlClient.Appearance.Options.UseFont = True
        Me.LabelControlClient.Location = New System.Drawing.Point(7, 38)
        Me.LabelControlClient.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControlClient.Name = "LabelControlClient"
        Me.LabelControlClient.Size = New System.Drawing.Size(26, 13)
        Me.LabelControlClient.TabIndex = 1
        Me.LabelControlClient.Text = "Client"
        '
        'TextEditClient
        '
        Me.TextEditClient.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextEditClient.Location = New System.Drawing.Point(111, 34)
        Me.TextEditClient.Margin = New System.Windows.Forms.Padding(4)
        Me.TextEditClient.Name = "TextEditClient"
        Me.TextEditClient.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.TextEditClient.Properties.Appearance.Options.UseFont = True
        Me.TextEditClient.Size = New System.Drawing.Size(915, 20)
        Me.TextEditClient.TabIndex = 0
        '
        'TextEditClientAddress
        '
        Me.TextEditClientAddress.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextEditClientAddress.Location = New System.Drawing.Point(111, 59)
        Me.TextEditClientAddress.Margin = New System.Windows.Forms.Padding(4)
        Me.TextEditClientAddress.Name = "TextEditClientAddress"
        Me.TextEditClientAddress.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.TextEditClientAddress.Properties.Appearance.Options.UseFont = True
        Me.TextEditClientAddress.Size = New System.Drawing.Size(696, 50)
        Me.TextEditClientAddress.TabIndex = 2
        '
        'GroupControlDetails2
        '
        Me.GroupControlDetails2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupControlDetails2.AppearanceCaption.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.GroupControlDetails2.AppearanceCaption.Options.UseFont = True
        Me.GroupControlDetails2.Controls.Add(Me.TextEditInstallationReference)
        Me.GroupControlDetails2.Controls.Add(Me.LabelControl10)
        Me.GroupControlDetails2.Controls.Add(Me.DropDownButton2)
        Me.GroupControlDetails2.Controls.Add(Me.DropDownButton1)
        Me.GroupControlDetails2.Controls.Add(Me.RadioGroupInstallation)
        Me.GroupControlDetails2.Controls.Add(Me.TextEditInstallationPostCode)
        Me.GroupControlDetails2.Controls.Add(Me.LabelControl37)
        Me.GroupControlDetails2.Controls.Add(Me.LabelControl3)
        Me.GroupControlDetails2.Controls.Add(Me.LabelControlInstallationAddress)
        Me.GroupControlDetails2.Controls.Add(Me.TextEditInstallationAddress)
        Me.GroupControlDetails2.Controls.Add(Me.MemoEditInstallationExtent)
        Me.GroupControlDetails2.Location = New System.Drawing.Point(4, 122)
        Me.GroupControlDetails2.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupControlDetails2.Name = "GroupControlDetails2"
        Me.GroupControlDetails2.Size = New System.Drawing.Size(1032, 185)
        Me.GroupControlDetails2.TabIndex = 1
        Me.GroupControlDetails2.Text = "DETAILS AND EXTENT OF THE INSTALLATION"
        '
        'TextEditInstallationReference
        '
        Me.TextEditInstallationReference.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextEditInstallationReference.Location = New System.Drawing.Point(267, 87)
        Me.TextEditInstallationReference.Margin = New System.Windows.Forms.Padding(4)
        Me.TextEditInstallationReference.Name = "TextEditInstallationReference"
        Me.TextEditInstallationReference.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.TextEditInstallationReference.Properties.Appearance.Options.UseFont = True
        Me.TextEditInstallationReference.Size = New System.Drawing.Size(296, 20)
        Me.TextEditInstallationReference.TabIndex = 18
        '
        'LabelControl10
        '
        Me.LabelControl10.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl10.Appearance.Options.UseFont = True
        Me.LabelControl10.Location = New System.Drawing.Point(209, 90)
        Me.LabelControl10.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl10.Name = "LabelControl10"
        Me.LabelControl10.Size = New System.Drawing.Size(50, 13)
        Me.LabelControl10.TabIndex = 17
        Me.LabelControl10.Text = "Reference"
        '
        'DropDownButton2
        '
        Me.DropDownButton2.DropDownControl = Me.PopupMenu2
        Me.DropDownButton2.Location = New System.Drawing.Point(146, 136)
        Me.DropDownButton2.Name = "DropDownButton2"
        Me.DropDownButton2.Size = New System.Drawing.Size(56, 23)
        Me.DropDownButton2.TabIndex = 16
        Me.DropDownButton2.TabStop = False
        '
        'PopupMenu2
        '
        Me.PopupMenu2.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BarButtonItem3), New DevExpress.XtraBars.LinkPersistInfo(Me.BarButtonItem4), New DevExpress.XtraBars.LinkPersistInfo(Me.BarButtonItem5), New DevExpress.XtraBars.LinkPersistInfo(Me.BarButtonItem6), New DevExpress.XtraBars.LinkPersistInfo(Me.BarButtonItem7), New DevExpress.XtraBars.LinkPersistInfo(Me.BarButtonItem8), New DevExpress.XtraBars.LinkPersistInfo(Me.BarButtonItem9)})
        Me.PopupMenu2.Manager = Me.BarManager1
        Me.PopupMenu2.Name = "PopupMenu2"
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
        Me.barDockControlTop.Size = New System.Drawing.Size(1040, 0)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 2160)
        Me.barDockControlBottom.Manager = Me.BarManager1
        Me.barDockControlBottom.Size = New System.Drawing.Size(1040, 0)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlLeft.Manager = Me.BarManager1
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 2160)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(1040, 0)
        Me.barDockControlRight.Manager = Me.BarManager1
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 2160)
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
        'DropDownButton1
        '
        Me.DropDownButton1.DropDownControl = Me.PopupMenu1
        Me.DropDownButton1.Location = New System.Drawing.Point(146, 26)
        Me.DropDownButton1.Name = "DropDownButton1"
        Me.DropDownButton1.Size = New System.Drawing.Size(56, 23)
        Me.DropDownButton1.TabIndex = 15
        Me.DropDownButton1.TabStop = False
        Me.DropDownButton1.Text = "..."
        '
        'PopupMenu1
        '
        Me.PopupMenu1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BarButtonItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.BarButtonItem2)})
        Me.PopupMenu1.Manager = Me.BarManager1
        Me.PopupMenu1.Name = "PopupMenu1"
        '
        'RadioGroupInstallation
        '
        Me.RadioGroupInstallation.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RadioGroupInstallation.Location = New System.Drawing.Point(742, 28)
        Me.RadioGroupInstallation.Margin = New System.Windows.Forms.Padding(4)
        Me.RadioGroupInstallation.Name = "RadioGroupInstallation"
        Me.RadioGroupInstallation.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.RadioGroupInstallation.Properties.Appearance.Options.UseFont = True
        Me.RadioGroupInstallation.Properties.Columns = 1
        Me.RadioGroupInstallation.Properties.Items.AddRange(New DevExpress.XtraEditors.Controls.RadioGroupItem() {New DevExpress.XtraEditors.Controls.RadioGroupItem(Nothing, "New installation"), New DevExpress.XtraEditors.Controls.RadioGroupItem(Nothing, "Addition to an existing installation"), New DevExpress.XtraEditors.Controls.RadioGroupItem(Nothing, "Alteration to an existing installation"), New DevExpress.XtraEditors.Controls.RadioGroupItem(Nothing, "Addition and Alteration to an existing installation")})
        Me.RadioGroupInstallation.Size = New System.Drawing.Size(283, 151)
        Me.RadioGroupInstallation.TabIndex = 5
        '
        'TextEditInstallationPostCode
        '
        Me.TextEditInstallationPostCode.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextEditInstallationPostCode.Location = New System.Drawing.Point(639, 26)
        Me.TextEditInstallationPostCode.Margin = New System.Windows.Forms.Padding(4)
        Me.TextEditInstallationPostCode.Name = "TextEditInstallationPostCode"
        Me.TextEditInstallationPostCode.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.TextEditInstallationPostCode.Properties.Appearance.Options.UseFont = True
        Me.TextEditInstallationPostCode.Size = New System.Drawing.Size(79, 20)
        Me.TextEditInstallationPostCode.TabIndex = 2
        '
        'LabelControl37
        '
        Me.LabelControl37.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelControl37.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl37.Appearance.Options.UseFont = True
        Me.LabelControl37.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl37.Location = New System.Drawing.Point(575, 29)
        Me.LabelControl37.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl37.Name = "LabelControl37"
        Me.LabelControl37.Size = New System.Drawing.Size(56, 13)
        Me.LabelControl37.TabIndex = 11
        Me.LabelControl37.Text = "Postcode"
        '
        'LabelControl3
        '
        Me.LabelControl3.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl3.Appearance.Options.UseFont = True
        Me.LabelControl3.Location = New System.Drawing.Point(6, 112)
        Me.LabelControl3.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl3.Name = "LabelControl3"
        Me.LabelControl3.Size = New System.Drawing.Size(91, 39)
        Me.LabelControl3.TabIndex = 3
        Me.LabelControl3.Text = "Extent of the" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "installation covered" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "by this certificate:"
        '
        'LabelControlInstallationAddress
        '
        Me.LabelControlInstallationAddress.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControlInstallationAddress.Appearance.Options.UseFont = True
        Me.LabelControlInstallationAddress.Location = New System.Drawing.Point(7, 29)
        Me.LabelControlInstallationAddress.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControlInstallationAddress.Name = "LabelControlInstallationAddress"
        Me.LabelControlInstallationAddress.Size = New System.Drawing.Size(91, 13)
        Me.LabelControlInstallationAddress.TabIndex = 1
        Me.LabelControlInstallationAddress.Text = "Installation Address"
        '
        'TextEditInstallationAddress
        '
        Me.TextEditInstallationAddress.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextEditInstallationAddress.Location = New System.Drawing.Point(209, 26)
        Me.TextEditInstallationAddress.Margin = New System.Windows.Forms.Padding(4)
        Me.TextEditInstallationAddress.Name = "TextEditInstallationAddress"
        Me.TextEditInstallationAddress.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.TextEditInstallationAddress.Properties.Appearance.Options.UseFont = True
        Me.TextEditInstallationAddress.Size = New System.Drawing.Size(354, 56)
        Me.TextEditInstallationAddress.TabIndex = 0
        '
        'MemoEditInstallationExtent
        '
        Me.MemoEditInstallationExtent.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MemoEditInstallationExtent.Location = New System.Drawing.Point(209, 111)
        Me.MemoEditInstallationExtent.Margin = New System.Windows.Forms.Padding(4)
        Me.MemoEditInstallationExtent.Name = "MemoEditInstallationExtent"
        Me.MemoEditInstallationExtent.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.MemoEditInstallationExtent.Properties.Appearance.Options.UseFont = True
        Me.MemoEditInstallationExtent.Size = New System.Drawing.Size(508, 71)
        Me.MemoEditInstallationExtent.TabIndex = 4
        '
        'GroupControlAll
        '
        Me.GroupControlAll.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupControlAll.AppearanceCaption.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.GroupControlAll.AppearanceCaption.Options.UseFont = True
        Me.GroupControlAll.Controls.Add(Me.Label4)
        Me.GroupControlAll.Controls.Add(Me.CheckEditRiskAssessment_One)
        Me.GroupControlAll.Controls.Add(Me.LabelControl9)
        Me.GroupControlAll.Controls.Add(Me.MemoEditExceptions_One)
        Me.GroupControlAll.Controls.Add(Me.LabelControl8)
        Me.GroupControlAll.Controls.Add(Me.SimpleButton1)
        Me.GroupControlAll.Controls.Add(Me.SimpleButtonDesignConInspSup_1)
        Me.GroupControlAll.Controls.Add(Me.DesignConstructorInspector_2_Sign_Use)
        Me.GroupControlAll.Controls.Add(Me.DesignConstructorInspector_1_Sign_Use)
        Me.GroupControlAll.Controls.Add(Me.LabelControl66)
        Me.GroupControlAll.Controls.Add(Me.LabelControl27)
        Me.GroupControlAll.Controls.Add(Me.LabelControl28)
        Me.GroupControlAll.Controls.Add(Me.LabelControl30)
        Me.GroupControlAll.Controls.Add(Me.DesignerConstructorInspector_2_Date)
        Me.GroupControlAll.Controls.Add(Me.LabelControl23)
        Me.GroupControlAll.Controls.Add(Me.LabelControl24)
        Me.GroupControlAll.Controls.Add(Me.LabelControl26)
        Me.GroupControlAll.Controls.Add(Me.DesignerConstructorInspector_1_Date)
        Me.GroupControlAll.Controls.Add(Me.LabelControl29)
        Me.GroupControlAll.Controls.Add(Me.LabelControl21)
        Me.GroupControlAll.Controls.Add(Me.LabelControl20)
        Me.GroupControlAll.Controls.Add(Me.LabelControl18)
        Me.GroupControlAll.Controls.Add(Me.DesignerConstructorInspector_Reg_120)
        Me.GroupControlAll.Controls.Add(Me.DesignerConstructorInspector_1)
        Me.GroupControlAll.Controls.Add(Me.DesignerConstructorInspector_2)
        Me.GroupControlAll.Location = New System.Drawing.Point(4, 1505)
        Me.GroupControlAll.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupControlAll.Name = "GroupControlAll"
        Me.GroupControlAll.Size = New System.Drawing.Size(1032, 500)
        Me.GroupControlAll.TabIndex = 5
        Me.GroupControlAll.Tag = ""
        Me.GroupControlAll.Text = "DESIGN, CONSTRUCTION, INSPECTION AND TESTING"
        '
        'Label4
        '
        Me.Label4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.Location = New System.Drawing.Point(10, 47)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(1017, 68)
        Me.Label4.TabIndex = 54
        Me.Label4.Text = resources.GetString("Label4.Text")
        '
        'CheckEditRiskAssessment_One
        '
        Me.CheckEditRiskAssessment_One.Location = New System.Drawing.Point(13, 315)
        Me.CheckEditRiskAssessment_One.Margin = New System.Windows.Forms.Padding(4)
        Me.CheckEditRiskAssessment_One.Name = "CheckEditRiskAssessment_One"
        Me.CheckEditRiskAssessment_One.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CheckEditRiskAssessment_One.Properties.Appearance.Options.UseFont = True
        Me.CheckEditRiskAssessment_One.Properties.Caption = "Risk assessment attached"
        Me.CheckEditRiskAssessment_One.Size = New System.Drawing.Size(201, 20)
        Me.CheckEditRiskAssessment_One.TabIndex = 4
        '
        'LabelControl9
        '
        Me.LabelControl9.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl9.Appearance.Options.UseFont = True
        Me.LabelControl9.Location = New System.Drawing.Point(13, 232)
        Me.LabelControl9.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl9.Name = "LabelControl9"
        Me.LabelControl9.Size = New System.Drawing.Size(651, 13)
        Me.LabelControl9.TabIndex = 53
        Me.LabelControl9.Text = "Details of permitted exceptions (Regulations 411.3.3)  (Where applicable, a suita" &
    "ble risk assessment(s) must be attached to this Certificate):"
        '
        'MemoEditExceptions_One
        '
        Me.MemoEditExceptions_One.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MemoEditExceptions_One.Location = New System.Drawing.Point(12, 253)
        Me.MemoEditExceptions_One.Margin = New System.Windows.Forms.Padding(4)
        Me.MemoEditExceptions_One.Name = "MemoEditExceptions_One"
        Me.MemoEditExceptions_One.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.MemoEditExceptions_One.Properties.Appearance.Options.UseFont = True
        Me.MemoEditExceptions_One.Size = New System.Drawing.Size(1015, 54)
        Me.MemoEditExceptions_One.TabIndex = 3
        '
        'LabelControl8
        '
        Me.LabelControl8.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl8.Appearance.Options.UseFont = True
        Me.LabelControl8.Location = New System.Drawing.Point(12, 24)
        Me.LabelControl8.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl8.Name = "LabelControl8"
        Me.LabelControl8.Size = New System.Drawing.Size(600, 13)
        Me.LabelControl8.TabIndex = 51
        Me.LabelControl8.Text = "This box to be completed only where the design, construction, inspection and test" &
    "ing have been the responsibility of one person"
        '
        'SimpleButton1
        '
        Me.SimpleButton1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SimpleButton1.Location = New System.Drawing.Point(915, 464)
        Me.SimpleButton1.Margin = New System.Windows.Forms.Padding(4)
        Me.SimpleButton1.Name = "SimpleButton1"
        Me.SimpleButton1.Size = New System.Drawing.Size(35, 28)
        Me.SimpleButton1.TabIndex = 50
        Me.SimpleButton1.TabStop = False
        Me.SimpleButton1.Text = "..."
        '
        'SimpleButtonDesignConInspSup_1
        '
        Me.SimpleButtonDesignConInspSup_1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SimpleButtonDesignConInspSup_1.Location = New System.Drawing.Point(915, 395)
        Me.SimpleButtonDesignConInspSup_1.Margin = New System.Windows.Forms.Padding(4)
        Me.SimpleButtonDesignConInspSup_1.Name = "SimpleButtonDesignConInspSup_1"
        Me.SimpleButtonDesignConInspSup_1.Size = New System.Drawing.Size(35, 28)
        Me.SimpleButtonDesignConInspSup_1.TabIndex = 49
        Me.SimpleButtonDesignConInspSup_1.TabStop = False
        Me.SimpleButtonDesignConInspSup_1.Text = "..."
        '
        'DesignConstructorInspector_2_Sign_Use
        '
        Me.DesignConstructorInspector_2_Sign_Use.Location = New System.Drawing.Point(73, 471)
        Me.DesignConstructorInspector_2_Sign_Use.Margin = New System.Windows.Forms.Padding(4)
        Me.DesignConstructorInspector_2_Sign_Use.Name = "DesignConstructorInspector_2_Sign_Use"
        Me.DesignConstructorInspector_2_Sign_Use.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.DesignConstructorInspector_2_Sign_Use.Properties.Appearance.Options.UseFont = True
        Me.DesignConstructorInspector_2_Sign_Use.Properties.Caption = "Use"
        Me.DesignConstructorInspector_2_Sign_Use.Size = New System.Drawing.Size(63, 20)
        Me.DesignConstructorInspector_2_Sign_Use.TabIndex = 50
        '
        'DesignConstructorInspector_1_Sign_Use
        '
        Me.DesignConstructorInspector_1_Sign_Use.Location = New System.Drawing.Point(73, 398)
        Me.DesignConstructorInspector_1_Sign_Use.Margin = New System.Windows.Forms.Padding(4)
        Me.DesignConstructorInspector_1_Sign_Use.Name = "DesignConstructorInspector_1_Sign_Use"
        Me.DesignConstructorInspector_1_Sign_Use.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.DesignConstructorInspector_1_Sign_Use.Properties.Appearance.Options.UseFont = True
        Me.DesignConstructorInspector_1_Sign_Use.Properties.Caption = "Use"
        Me.DesignConstructorInspector_1_Sign_Use.Size = New System.Drawing.Size(63, 20)
        Me.DesignConstructorInspector_1_Sign_Use.TabIndex = 47
        '
        'LabelControl66
        '
        Me.LabelControl66.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelControl66.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl66.Appearance.Options.UseFont = True
        Me.LabelControl66.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl66.Location = New System.Drawing.Point(953, 470)
        Me.LabelControl66.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl66.Name = "LabelControl66"
        Me.LabelControl66.Size = New System.Drawing.Size(74, 13)
        Me.LabelControl66.TabIndex = 46
        Me.LabelControl66.Text = "Surpervisor"
        '
        'LabelControl27
        '
        Me.LabelControl27.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl27.Appearance.Options.UseFont = True
        Me.LabelControl27.Location = New System.Drawing.Point(254, 471)
        Me.LabelControl27.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl27.Name = "LabelControl27"
        Me.LabelControl27.Size = New System.Drawing.Size(23, 13)
        Me.LabelControl27.TabIndex = 36
        Me.LabelControl27.Text = "Date"
        '
        'LabelControl28
        '
        Me.LabelControl28.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl28.Appearance.Options.UseFont = True
        Me.LabelControl28.Location = New System.Drawing.Point(8, 474)
        Me.LabelControl28.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl28.Name = "LabelControl28"
        Me.LabelControl28.Size = New System.Drawing.Size(45, 13)
        Me.LabelControl28.TabIndex = 34
        Me.LabelControl28.Text = "Signature"
        '
        'LabelControl30
        '
        Me.LabelControl30.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl30.Appearance.Options.UseFont = True
        Me.LabelControl30.Location = New System.Drawing.Point(468, 470)
        Me.LabelControl30.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl30.Name = "LabelControl30"
        Me.LabelControl30.Size = New System.Drawing.Size(28, 13)
        Me.LabelControl30.TabIndex = 33
        Me.LabelControl30.Text = "Name"
        '
        'DesignerConstructorInspector_2_Date
        '
        Me.DesignerConstructorInspector_2_Date.EditValue = Nothing
        Me.DesignerConstructorInspector_2_Date.Location = New System.Drawing.Point(293, 467)
        Me.DesignerConstructorInspector_2_Date.Margin = New System.Windows.Forms.Padding(4)
        Me.DesignerConstructorInspector_2_Date.Name = "DesignerConstructorInspector_2_Date"
        Me.DesignerConstructorInspector_2_Date.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.DesignerConstructorInspector_2_Date.Properties.Appearance.Options.UseFont = True
        Me.DesignerConstructorInspector_2_Date.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.DesignerConstructorInspector_2_Date.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.DesignerConstructorInspector_2_Date.Properties.DisplayFormat.FormatString = ""
        Me.DesignerConstructorInspector_2_Date.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.DesignerConstructorInspector_2_Date.Properties.EditFormat.FormatString = "dd/MM/yyyy"
        Me.DesignerConstructorInspector_2_Date.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.DesignerConstructorInspector_2_Date.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.DesignerConstructorInspector_2_Date.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.DesignerConstructorInspector_2_Date.Size = New System.Drawing.Size(123, 20)
        Me.DesignerConstructorInspector_2_Date.TabIndex = 49
        '
        'LabelControl23
        '
        Me.LabelControl23.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl23.Appearance.Options.UseFont = True
        Me.LabelControl23.Location = New System.Drawing.Point(254, 400)
        Me.LabelControl23.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl23.Name = "LabelControl23"
        Me.LabelControl23.Size = New System.Drawing.Size(23, 13)
        Me.LabelControl23.TabIndex = 30
        Me.LabelControl23.Text = "Date"
        '
        'LabelControl24
        '
        Me.LabelControl24.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl24.Appearance.Options.UseFont = True
        Me.LabelControl24.Location = New System.Drawing.Point(8, 402)
        Me.LabelControl24.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl24.Name = "LabelControl24"
        Me.LabelControl24.Size = New System.Drawing.Size(45, 13)
        Me.LabelControl24.TabIndex = 28
        Me.LabelControl24.Text = "Signature"
        '
        'LabelControl26
        '
        Me.LabelControl26.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl26.Appearance.Options.UseFont = True
        Me.LabelControl26.Location = New System.Drawing.Point(468, 402)
        Me.LabelControl26.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl26.Name = "LabelControl26"
        Me.LabelControl26.Size = New System.Drawing.Size(28, 13)
        Me.LabelControl26.TabIndex = 27
        Me.LabelControl26.Text = "Name"
        '
        'DesignerConstructorInspector_1_Date
        '
        Me.DesignerConstructorInspector_1_Date.EditValue = Nothing
        Me.DesignerConstructorInspector_1_Date.Location = New System.Drawing.Point(293, 399)
        Me.DesignerConstructorInspector_1_Date.Margin = New System.Windows.Forms.Padding(4)
        Me.DesignerConstructorInspector_1_Date.Name = "DesignerConstructorInspector_1_Date"
        Me.DesignerConstructorInspector_1_Date.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.DesignerConstructorInspector_1_Date.Properties.Appearance.Options.UseFont = True
        Me.DesignerConstructorInspector_1_Date.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.DesignerConstructorInspector_1_Date.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.DesignerConstructorInspector_1_Date.Properties.DisplayFormat.FormatString = ""
        Me.DesignerConstructorInspector_1_Date.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.DesignerConstructorInspector_1_Date.Properties.EditFormat.FormatString = "dd/MM/yyyy"
        Me.DesignerConstructorInspector_1_Date.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.DesignerConstructorInspector_1_Date.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.DesignerConstructorInspector_1_Date.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.DesignerConstructorInspector_1_Date.Size = New System.Drawing.Size(123, 20)
        Me.DesignerConstructorInspector_1_Date.TabIndex = 31
        '
        'LabelControl29
        '
        Me.LabelControl29.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl29.Appearance.Options.UseFont = True
        Me.LabelControl29.Location = New System.Drawing.Point(7, 444)
        Me.LabelControl29.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl29.Name = "LabelControl29"
        Me.LabelControl29.Size = New System.Drawing.Size(165, 13)
        Me.LabelControl29.TabIndex = 25
        Me.LabelControl29.Text = "Report reviewed and confirmed by:"
        '
        'LabelControl21
        '
        Me.LabelControl21.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl21.Appearance.Options.UseFont = True
        Me.LabelControl21.Location = New System.Drawing.Point(7, 373)
        Me.LabelControl21.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl21.Name = "LabelControl21"
        Me.LabelControl21.Size = New System.Drawing.Size(458, 13)
        Me.LabelControl21.TabIndex = 8
        Me.LabelControl21.Text = "For the DESIGN, the CONSTRUCTION, and the INSPECTION AND TESTING of the installat" &
    "ion:"
        '
        'LabelControl20
        '
        Me.LabelControl20.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl20.Appearance.Options.UseFont = True
        Me.LabelControl20.Location = New System.Drawing.Point(7, 349)
        Me.LabelControl20.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl20.Name = "LabelControl20"
        Me.LabelControl20.Size = New System.Drawing.Size(558, 13)
        Me.LabelControl20.TabIndex = 7
        Me.LabelControl20.Text = "The extent of liability of the signatory/signatories is limited to the work descr" &
    "ibed above as the subject of this certificate."
        '
        'LabelControl18
        '
        Me.LabelControl18.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl18.Appearance.Options.UseFont = True
        Me.LabelControl18.Location = New System.Drawing.Point(12, 123)
        Me.LabelControl18.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl18.Name = "LabelControl18"
        Me.LabelControl18.Size = New System.Drawing.Size(398, 13)
        Me.LabelControl18.TabIndex = 4
        Me.LabelControl18.Text = "Details of departures from BS 7671, as amended (Regulations 120.3,133.3.1, 133.5)" &
    ":"
        '
        'DesignerConstructorInspector_Reg_120
        '
        Me.DesignerConstructorInspector_Reg_120.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DesignerConstructorInspector_Reg_120.Location = New System.Drawing.Point(11, 144)
        Me.DesignerConstructorInspector_Reg_120.Margin = New System.Windows.Forms.Padding(4)
        Me.DesignerConstructorInspector_Reg_120.Name = "DesignerConstructorInspector_Reg_120"
        Me.DesignerConstructorInspector_Reg_120.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.DesignerConstructorInspector_Reg_120.Properties.Appearance.Options.UseFont = True
        Me.DesignerConstructorInspector_Reg_120.Size = New System.Drawing.Size(1015, 66)
        Me.DesignerConstructorInspector_Reg_120.TabIndex = 2
        '
        'DesignerConstructorInspector_1
        '
        Me.DesignerConstructorInspector_1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DesignerConstructorInspector_1.Location = New System.Drawing.Point(509, 398)
        Me.DesignerConstructorInspector_1.Margin = New System.Windows.Forms.Padding(4)
        Me.DesignerConstructorInspector_1.Name = "DesignerConstructorInspector_1"
        Me.DesignerConstructorInspector_1.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.DesignerConstructorInspector_1.Properties.Appearance.Options.UseFont = True
        Me.DesignerConstructorInspector_1.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.DesignerConstructorInspector_1.Size = New System.Drawing.Size(398, 20)
        Me.DesignerConstructorInspector_1.TabIndex = 26
        '
        'DesignerConstructorInspector_2
        '
        Me.DesignerConstructorInspector_2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DesignerConstructorInspector_2.Location = New System.Drawing.Point(509, 466)
        Me.DesignerConstructorInspector_2.Margin = New System.Windows.Forms.Padding(4)
        Me.DesignerConstructorInspector_2.Name = "DesignerConstructorInspector_2"
        Me.DesignerConstructorInspector_2.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.DesignerConstructorInspector_2.Properties.Appearance.Options.UseFont = True
        Me.DesignerConstructorInspector_2.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.DesignerConstructorInspector_2.Size = New System.Drawing.Size(398, 20)
        Me.DesignerConstructorInspector_2.TabIndex = 48
        '
        'Design_Reg_411
        '
        Me.Design_Reg_411.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Design_Reg_411.Location = New System.Drawing.Point(11, 224)
        Me.Design_Reg_411.Margin = New System.Windows.Forms.Padding(4)
        Me.Design_Reg_411.Name = "Design_Reg_411"
        Me.Design_Reg_411.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Design_Reg_411.Properties.Appearance.Options.UseFont = True
        Me.Design_Reg_411.Size = New System.Drawing.Size(1015, 39)
        Me.Design_Reg_411.TabIndex = 5
        '
        'Design_Reg_120
        '
        Me.Design_Reg_120.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Design_Reg_120.Location = New System.Drawing.Point(11, 115)
        Me.Design_Reg_120.Margin = New System.Windows.Forms.Padding(4)
        Me.Design_Reg_120.Name = "Design_Reg_120"
        Me.Design_Reg_120.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Design_Reg_120.Properties.Appearance.Options.UseFont = True
        Me.Design_Reg_120.Size = New System.Drawing.Size(1015, 67)
        Me.Design_Reg_120.TabIndex = 2
        '
        'Constructor_Reg_120
        '
        Me.Constructor_Reg_120.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Constructor_Reg_120.Location = New System.Drawing.Point(11, 119)
        Me.Constructor_Reg_120.Margin = New System.Windows.Forms.Padding(4)
        Me.Constructor_Reg_120.Name = "Constructor_Reg_120"
        Me.Constructor_Reg_120.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Constructor_Reg_120.Properties.Appearance.Options.UseFont = True
        Me.Constructor_Reg_120.Size = New System.Drawing.Size(1015, 79)
        Me.Constructor_Reg_120.TabIndex = 2
        '
        'Inspector_Reg_120
        '
        Me.Inspector_Reg_120.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Inspector_Reg_120.Location = New System.Drawing.Point(11, 117)
        Me.Inspector_Reg_120.Margin = New System.Windows.Forms.Padding(4)
        Me.Inspector_Reg_120.Name = "Inspector_Reg_120"
        Me.Inspector_Reg_120.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.Inspector_Reg_120.Properties.Appearance.Options.UseFont = True
        Me.Inspector_Reg_120.Size = New System.Drawing.Size(1015, 81)
        Me.Inspector_Reg_120.TabIndex = 2
        '
        'GroupControlDesign
        '
        Me.GroupControlDesign.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupControlDesign.AppearanceCaption.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.GroupControlDesign.AppearanceCaption.Options.UseFont = True
        Me.GroupControlDesign.Controls.Add(Me.SimpleButtonEnginner2)
        Me.GroupControlDesign.Controls.Add(Me.SimpleButtonEnginner1)
        Me.GroupControlDesign.Controls.Add(Me.Design_2_Sign_Use)
        Me.GroupControlDesign.Controls.Add(Me.Design_1_Sign_Use)
        Me.GroupControlDesign.Controls.Add(Me.LabelControl38)
        Me.GroupControlDesign.Controls.Add(Me.LabelControl2)
        Me.GroupControlDesign.Controls.Add(Me.LabelControl4)
        Me.GroupControlDesign.Controls.Add(Me.LabelControl5)
        Me.GroupControlDesign.Controls.Add(Me.LabelControl6)
        Me.GroupControlDesign.Controls.Add(Me.Designer_2_Date)
        Me.GroupControlDesign.Controls.Add(Me.RiskAssessment)
        Me.GroupControlDesign.Controls.Add(Me.LabelControl40)
        Me.GroupControlDesign.Controls.Add(Me.LabelControl42)
        Me.GroupControlDesign.Controls.Add(Me.LabelControl44)
        Me.GroupControlDesign.Controls.Add(Me.LabelControl45)
        Me.GroupControlDesign.Controls.Add(Me.LabelControl46)
        Me.GroupControlDesign.Controls.Add(Me.LabelControl47)
        Me.GroupControlDesign.Controls.Add(Me.Design_Reg_411)
        Me.GroupControlDesign.Controls.Add(Me.LabelControl48)
        Me.GroupControlDesign.Controls.Add(Me.Design_Reg_120)
        Me.GroupControlDesign.Controls.Add(Me.Designer_1_Date)
        Me.GroupControlDesign.Controls.Add(Me.Designer_1)
        Me.GroupControlDesign.Controls.Add(Me.Designer_2)
        Me.GroupControlDesign.Controls.Add(Me.Label5)
        Me.GroupControlDesign.Location = New System.Drawing.Point(4, 345)
        Me.GroupControlDesign.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupControlDesign.Name = "GroupControlDesign"
        Me.GroupControlDesign.Size = New System.Drawing.Size(1032, 463)
        Me.GroupControlDesign.TabIndex = 2
        Me.GroupControlDesign.Text = "DESIGN"
        '
        'SimpleButtonEnginner2
        '
        Me.SimpleButtonEnginner2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SimpleButtonEnginner2.Location = New System.Drawing.Point(815, 401)
        Me.SimpleButtonEnginner2.Margin = New System.Windows.Forms.Padding(4)
        Me.SimpleButtonEnginner2.Name = "SimpleButtonEnginner2"
        Me.SimpleButtonEnginner2.Size = New System.Drawing.Size(35, 28)
        Me.SimpleButtonEnginner2.TabIndex = 40
        Me.SimpleButtonEnginner2.TabStop = False
        Me.SimpleButtonEnginner2.Text = "..."
        '
        'SimpleButtonEnginner1
        '
        Me.SimpleButtonEnginner1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SimpleButtonEnginner1.Location = New System.Drawing.Point(815, 369)
        Me.SimpleButtonEnginner1.Margin = New System.Windows.Forms.Padding(4)
        Me.SimpleButtonEnginner1.Name = "SimpleButtonEnginner1"
        Me.SimpleButtonEnginner1.Size = New System.Drawing.Size(35, 28)
        Me.SimpleButtonEnginner1.TabIndex = 39
        Me.SimpleButtonEnginner1.TabStop = False
        Me.SimpleButtonEnginner1.Text = "..."
        '
        'Design_2_Sign_Use
        '
        Me.Design_2_Sign_Use.Location = New System.Drawing.Point(76, 407)
        Me.Design_2_Sign_Use.Margin = New System.Windows.Forms.Padding(4)
        Me.Design_2_Sign_Use.Name = "Design_2_Sign_Use"
        Me.Design_2_Sign_Use.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Design_2_Sign_Use.Properties.Appearance.Options.UseFont = True
        Me.Design_2_Sign_Use.Properties.Caption = "Use"
        Me.Design_2_Sign_Use.Size = New System.Drawing.Size(63, 20)
        Me.Design_2_Sign_Use.TabIndex = 40
        '
        'Design_1_Sign_Use
        '
        Me.Design_1_Sign_Use.Location = New System.Drawing.Point(76, 376)
        Me.Design_1_Sign_Use.Margin = New System.Windows.Forms.Padding(4)
        Me.Design_1_Sign_Use.Name = "Design_1_Sign_Use"
        Me.Design_1_Sign_Use.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Design_1_Sign_Use.Properties.Appearance.Options.UseFont = True
        Me.Design_1_Sign_Use.Properties.Caption = "Use"
        Me.Design_1_Sign_Use.Size = New System.Drawing.Size(63, 20)
        Me.Design_1_Sign_Use.TabIndex = 37
        '
        'LabelControl38
        '
        Me.LabelControl38.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl38.Appearance.Options.UseFont = True
        Me.LabelControl38.Location = New System.Drawing.Point(352, 408)
        Me.LabelControl38.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl38.Name = "LabelControl38"
        Me.LabelControl38.Size = New System.Drawing.Size(28, 13)
        Me.LabelControl38.TabIndex = 36
        Me.LabelControl38.Text = "Name"
        '
        'LabelControl2
        '
        Me.LabelControl2.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl2.Appearance.Options.UseFont = True
        Me.LabelControl2.Location = New System.Drawing.Point(352, 376)
        Me.LabelControl2.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl2.Name = "LabelControl2"
        Me.LabelControl2.Size = New System.Drawing.Size(28, 13)
        Me.LabelControl2.TabIndex = 35
        Me.LabelControl2.Text = "Name"
        '
        'LabelControl4
        '
        Me.LabelControl4.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl4.Appearance.Options.UseFont = True
        Me.LabelControl4.Location = New System.Drawing.Point(146, 405)
        Me.LabelControl4.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl4.Name = "LabelControl4"
        Me.LabelControl4.Size = New System.Drawing.Size(23, 13)
        Me.LabelControl4.TabIndex = 33
        Me.LabelControl4.Text = "Date"
        '
        'LabelControl5
        '
        Me.LabelControl5.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl5.Appearance.Options.UseFont = True
        Me.LabelControl5.Location = New System.Drawing.Point(7, 410)
        Me.LabelControl5.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl5.Name = "LabelControl5"
        Me.LabelControl5.Size = New System.Drawing.Size(45, 13)
        Me.LabelControl5.TabIndex = 31
        Me.LabelControl5.Text = "Signature"
        '
        'LabelControl6
        '
        Me.LabelControl6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelControl6.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl6.Appearance.Options.UseFont = True
        Me.LabelControl6.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl6.Location = New System.Drawing.Point(858, 406)
        Me.LabelControl6.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl6.Name = "LabelControl6"
        Me.LabelControl6.Size = New System.Drawing.Size(167, 39)
        Me.LabelControl6.TabIndex = 30
        Me.LabelControl6.Text = "Designer No 2" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(where there is mutual" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "responsibility for the design)"
        '
        'Designer_2_Date
        '
        Me.Designer_2_Date.EditValue = Nothing
        Me.Designer_2_Date.Location = New System.Drawing.Point(184, 406)
        Me.Designer_2_Date.Margin = New System.Windows.Forms.Padding(4)
        Me.Designer_2_Date.Name = "Designer_2_Date"
        Me.Designer_2_Date.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Designer_2_Date.Properties.Appearance.Options.UseFont = True
        Me.Designer_2_Date.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.Designer_2_Date.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.Designer_2_Date.Properties.DisplayFormat.FormatString = ""
        Me.Designer_2_Date.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.Designer_2_Date.Properties.EditFormat.FormatString = "dd/MM/yyyy"
        Me.Designer_2_Date.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.Designer_2_Date.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.Designer_2_Date.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.Designer_2_Date.Size = New System.Drawing.Size(137, 20)
        Me.Designer_2_Date.TabIndex = 39
        '
        'RiskAssessment
        '
        Me.RiskAssessment.Location = New System.Drawing.Point(11, 271)
        Me.RiskAssessment.Margin = New System.Windows.Forms.Padding(4)
        Me.RiskAssessment.Name = "RiskAssessment"
        Me.RiskAssessment.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.RiskAssessment.Properties.Appearance.Options.UseFont = True
        Me.RiskAssessment.Properties.Caption = "Risk assessment attached"
        Me.RiskAssessment.Size = New System.Drawing.Size(201, 20)
        Me.RiskAssessment.TabIndex = 6
        '
        'LabelControl40
        '
        Me.LabelControl40.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl40.Appearance.Options.UseFont = True
        Me.LabelControl40.Location = New System.Drawing.Point(146, 374)
        Me.LabelControl40.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl40.Name = "LabelControl40"
        Me.LabelControl40.Size = New System.Drawing.Size(23, 13)
        Me.LabelControl40.TabIndex = 17
        Me.LabelControl40.Text = "Date"
        '
        'LabelControl42
        '
        Me.LabelControl42.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl42.Appearance.Options.UseFont = True
        Me.LabelControl42.Location = New System.Drawing.Point(7, 378)
        Me.LabelControl42.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl42.Name = "LabelControl42"
        Me.LabelControl42.Size = New System.Drawing.Size(45, 13)
        Me.LabelControl42.TabIndex = 13
        Me.LabelControl42.Text = "Signature"
        '
        'LabelControl44
        '
        Me.LabelControl44.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelControl44.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl44.Appearance.Options.UseFont = True
        Me.LabelControl44.Location = New System.Drawing.Point(858, 374)
        Me.LabelControl44.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl44.Name = "LabelControl44"
        Me.LabelControl44.Size = New System.Drawing.Size(68, 13)
        Me.LabelControl44.TabIndex = 10
        Me.LabelControl44.Text = "Designer No 1"
        '
        'LabelControl45
        '
        Me.LabelControl45.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl45.Appearance.Options.UseFont = True
        Me.LabelControl45.Location = New System.Drawing.Point(7, 350)
        Me.LabelControl45.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl45.Name = "LabelControl45"
        Me.LabelControl45.Size = New System.Drawing.Size(162, 13)
        Me.LabelControl45.TabIndex = 8
        Me.LabelControl45.Text = "For the DESIGN of the installation:"
        '
        'LabelControl46
        '
        Me.LabelControl46.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl46.Appearance.Options.UseFont = True
        Me.LabelControl46.Location = New System.Drawing.Point(11, 322)
        Me.LabelControl46.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl46.Name = "LabelControl46"
        Me.LabelControl46.Size = New System.Drawing.Size(558, 13)
        Me.LabelControl46.TabIndex = 7
        Me.LabelControl46.Text = "The extent of liability of the signatory/signatories is limited to the work descr" &
    "ibed above as the subject of this certificate."
        '
        'LabelControl47
        '
        Me.LabelControl47.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl47.Appearance.Options.UseFont = True
        Me.LabelControl47.Location = New System.Drawing.Point(11, 201)
        Me.LabelControl47.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl47.Name = "LabelControl47"
        Me.LabelControl47.Size = New System.Drawing.Size(651, 13)
        Me.LabelControl47.TabIndex = 6
        Me.LabelControl47.Text = "Details of permitted exceptions (Regulations 411.3.3)  (Where applicable, a suita" &
    "ble risk assessment(s) must be attached to this Certificate):"
        '
        'LabelControl48
        '
        Me.LabelControl48.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl48.Appearance.Options.UseFont = True
        Me.LabelControl48.Location = New System.Drawing.Point(13, 94)
        Me.LabelControl48.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl48.Name = "LabelControl48"
        Me.LabelControl48.Size = New System.Drawing.Size(401, 13)
        Me.LabelControl48.TabIndex = 4
        Me.LabelControl48.Text = "Details of departures from BS 7671, as amended (Regulations 120.3, 133.1.3, 133.5" &
    "):"
        '
        'Designer_1_Date
        '
        Me.Designer_1_Date.EditValue = Nothing
        Me.Designer_1_Date.Location = New System.Drawing.Point(184, 374)
        Me.Designer_1_Date.Margin = New System.Windows.Forms.Padding(4)
        Me.Designer_1_Date.Name = "Designer_1_Date"
        Me.Designer_1_Date.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Designer_1_Date.Properties.Appearance.Options.UseFont = True
        Me.Designer_1_Date.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.Designer_1_Date.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.Designer_1_Date.Properties.DisplayFormat.FormatString = ""
        Me.Designer_1_Date.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.Designer_1_Date.Properties.EditFormat.FormatString = "dd/MM/yyyy"
        Me.Designer_1_Date.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.Designer_1_Date.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.Designer_1_Date.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.Designer_1_Date.Size = New System.Drawing.Size(137, 20)
        Me.Designer_1_Date.TabIndex = 18
        '
        'Designer_1
        '
        Me.Designer_1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Designer_1.Location = New System.Drawing.Point(397, 373)
        Me.Designer_1.Margin = New System.Windows.Forms.Padding(4)
        Me.Designer_1.Name = "Designer_1"
        Me.Designer_1.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Designer_1.Properties.Appearance.Options.UseFont = True
        Me.Designer_1.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.Designer_1.Size = New System.Drawing.Size(410, 20)
        Me.Designer_1.TabIndex = 9
        '
        'Designer_2
        '
        Me.Designer_2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Designer_2.Location = New System.Drawing.Point(397, 405)
        Me.Designer_2.Margin = New System.Windows.Forms.Padding(4)
        Me.Designer_2.Name = "Designer_2"
        Me.Designer_2.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Designer_2.Properties.Appearance.Options.UseFont = True
        Me.Designer_2.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.Designer_2.Size = New System.Drawing.Size(410, 20)
        Me.Designer_2.TabIndex = 38
        '
        'Label5
        '
        Me.Label5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label5.Location = New System.Drawing.Point(8, 22)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(1017, 68)
        Me.Label5.TabIndex = 43
        Me.Label5.Text = resources.GetString("Label5.Text")
        '
        'GroupControlConstruction
        '
        Me.GroupControlConstruction.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupControlConstruction.AppearanceCaption.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.GroupControlConstruction.AppearanceCaption.Options.UseFont = True
        Me.GroupControlConstruction.Controls.Add(Me.SimpleButtonConstruction_1)
        Me.GroupControlConstruction.Controls.Add(Me.Constructor_1_Sign_Use)
        Me.GroupControlConstruction.Controls.Add(Me.LabelControl39)
        Me.GroupControlConstruction.Controls.Add(Me.LabelControl50)
        Me.GroupControlConstruction.Controls.Add(Me.LabelControl52)
        Me.GroupControlConstruction.Controls.Add(Me.LabelControl54)
        Me.GroupControlConstruction.Controls.Add(Me.LabelControl55)
        Me.GroupControlConstruction.Controls.Add(Me.LabelControl56)
        Me.GroupControlConstruction.Controls.Add(Me.LabelControl58)
        Me.GroupControlConstruction.Controls.Add(Me.Constructor_Reg_120)
        Me.GroupControlConstruction.Controls.Add(Me.Constructor_1_Date)
        Me.GroupControlConstruction.Controls.Add(Me.Constructor_1)
        Me.GroupControlConstruction.Controls.Add(Me.Label2)
        Me.GroupControlConstruction.Location = New System.Drawing.Point(4, 815)
        Me.GroupControlConstruction.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupControlConstruction.Name = "GroupControlConstruction"
        Me.GroupControlConstruction.Size = New System.Drawing.Size(1032, 311)
        Me.GroupControlConstruction.TabIndex = 3
        Me.GroupControlConstruction.Text = "CONSTRUCTION"
        '
        'SimpleButtonConstruction_1
        '
        Me.SimpleButtonConstruction_1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SimpleButtonConstruction_1.Location = New System.Drawing.Point(903, 275)
        Me.SimpleButtonConstruction_1.Margin = New System.Windows.Forms.Padding(4)
        Me.SimpleButtonConstruction_1.Name = "SimpleButtonConstruction_1"
        Me.SimpleButtonConstruction_1.Size = New System.Drawing.Size(35, 28)
        Me.SimpleButtonConstruction_1.TabIndex = 41
        Me.SimpleButtonConstruction_1.TabStop = False
        Me.SimpleButtonConstruction_1.Text = "..."
        '
        'Constructor_1_Sign_Use
        '
        Me.Constructor_1_Sign_Use.Location = New System.Drawing.Point(76, 279)
        Me.Constructor_1_Sign_Use.Margin = New System.Windows.Forms.Padding(4)
        Me.Constructor_1_Sign_Use.Name = "Constructor_1_Sign_Use"
        Me.Constructor_1_Sign_Use.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Constructor_1_Sign_Use.Properties.Appearance.Options.UseFont = True
        Me.Constructor_1_Sign_Use.Properties.Caption = "Use"
        Me.Constructor_1_Sign_Use.Size = New System.Drawing.Size(63, 20)
        Me.Constructor_1_Sign_Use.TabIndex = 38
        '
        'LabelControl39
        '
        Me.LabelControl39.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelControl39.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl39.Appearance.Options.UseFont = True
        Me.LabelControl39.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl39.Location = New System.Drawing.Point(945, 281)
        Me.LabelControl39.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl39.Name = "LabelControl39"
        Me.LabelControl39.Size = New System.Drawing.Size(82, 13)
        Me.LabelControl39.TabIndex = 19
        Me.LabelControl39.Text = "Constructor "
        '
        'LabelControl50
        '
        Me.LabelControl50.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl50.Appearance.Options.UseFont = True
        Me.LabelControl50.Location = New System.Drawing.Point(209, 282)
        Me.LabelControl50.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl50.Name = "LabelControl50"
        Me.LabelControl50.Size = New System.Drawing.Size(23, 13)
        Me.LabelControl50.TabIndex = 17
        Me.LabelControl50.Text = "Date"
        '
        'LabelControl52
        '
        Me.LabelControl52.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl52.Appearance.Options.UseFont = True
        Me.LabelControl52.Location = New System.Drawing.Point(7, 282)
        Me.LabelControl52.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl52.Name = "LabelControl52"
        Me.LabelControl52.Size = New System.Drawing.Size(45, 13)
        Me.LabelControl52.TabIndex = 13
        Me.LabelControl52.Text = "Signature"
        '
        'LabelControl54
        '
        Me.LabelControl54.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl54.Appearance.Options.UseFont = True
        Me.LabelControl54.Location = New System.Drawing.Point(435, 283)
        Me.LabelControl54.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl54.Name = "LabelControl54"
        Me.LabelControl54.Size = New System.Drawing.Size(28, 13)
        Me.LabelControl54.TabIndex = 10
        Me.LabelControl54.Text = "Name"
        '
        'LabelControl55
        '
        Me.LabelControl55.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl55.Appearance.Options.UseFont = True
        Me.LabelControl55.Location = New System.Drawing.Point(8, 250)
        Me.LabelControl55.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl55.Name = "LabelControl55"
        Me.LabelControl55.Size = New System.Drawing.Size(207, 13)
        Me.LabelControl55.TabIndex = 8
        Me.LabelControl55.Text = "For the CONSTRUCTION of the installation:"
        '
        'LabelControl56
        '
        Me.LabelControl56.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl56.Appearance.Options.UseFont = True
        Me.LabelControl56.Location = New System.Drawing.Point(12, 218)
        Me.LabelControl56.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl56.Name = "LabelControl56"
        Me.LabelControl56.Size = New System.Drawing.Size(558, 13)
        Me.LabelControl56.TabIndex = 7
        Me.LabelControl56.Text = "The extent of liability of the signatory/signatories is limited to the work descr" &
    "ibed above as the subject of this certificate."
        '
        'LabelControl58
        '
        Me.LabelControl58.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl58.Appearance.Options.UseFont = True
        Me.LabelControl58.Location = New System.Drawing.Point(11, 98)
        Me.LabelControl58.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl58.Name = "LabelControl58"
        Me.LabelControl58.Size = New System.Drawing.Size(359, 13)
        Me.LabelControl58.TabIndex = 4
        Me.LabelControl58.Text = "Details of departures from BS 7671, as amended (Regulations 120.3, 133.5):"
        '
        'Constructor_1_Date
        '
        Me.Constructor_1_Date.EditValue = Nothing
        Me.Constructor_1_Date.Location = New System.Drawing.Point(246, 279)
        Me.Constructor_1_Date.Margin = New System.Windows.Forms.Padding(4)
        Me.Constructor_1_Date.Name = "Constructor_1_Date"
        Me.Constructor_1_Date.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Constructor_1_Date.Properties.Appearance.Options.UseFont = True
        Me.Constructor_1_Date.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.Constructor_1_Date.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.Constructor_1_Date.Properties.DisplayFormat.FormatString = ""
        Me.Constructor_1_Date.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.Constructor_1_Date.Properties.EditFormat.FormatString = "dd/MM/yyyy"
        Me.Constructor_1_Date.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.Constructor_1_Date.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.Constructor_1_Date.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.Constructor_1_Date.Size = New System.Drawing.Size(133, 20)
        Me.Constructor_1_Date.TabIndex = 18
        '
        'Constructor_1
        '
        Me.Constructor_1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Constructor_1.Location = New System.Drawing.Point(480, 279)
        Me.Constructor_1.Margin = New System.Windows.Forms.Padding(4)
        Me.Constructor_1.Name = "Constructor_1"
        Me.Constructor_1.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Constructor_1.Properties.Appearance.Options.UseFont = True
        Me.Constructor_1.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.Constructor_1.Size = New System.Drawing.Size(414, 20)
        Me.Constructor_1.TabIndex = 9
        '
        'Label2
        '
        Me.Label2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.Location = New System.Drawing.Point(9, 26)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(1017, 68)
        Me.Label2.TabIndex = 42
        Me.Label2.Text = resources.GetString("Label2.Text")
        '
        'GroupControlInspection
        '
        Me.GroupControlInspection.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupControlInspection.AppearanceCaption.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.GroupControlInspection.AppearanceCaption.Options.UseFont = True
        Me.GroupControlInspection.Controls.Add(Me.SimpleButtonTester_2)
        Me.GroupControlInspection.Controls.Add(Me.SimpleButtonTester_1)
        Me.GroupControlInspection.Controls.Add(Me.Inspector_2_Sign_Use)
        Me.GroupControlInspection.Controls.Add(Me.Inspector_1_Sign_Use)
        Me.GroupControlInspection.Controls.Add(Me.LabelControl65)
        Me.GroupControlInspection.Controls.Add(Me.LabelControl22)
        Me.GroupControlInspection.Controls.Add(Me.LabelControl31)
        Me.GroupControlInspection.Controls.Add(Me.LabelControl63)
        Me.GroupControlInspection.Controls.Add(Me.Inspector_2_Date)
        Me.GroupControlInspection.Controls.Add(Me.LabelControl64)
        Me.GroupControlInspection.Controls.Add(Me.LabelControl41)
        Me.GroupControlInspection.Controls.Add(Me.LabelControl43)
        Me.GroupControlInspection.Controls.Add(Me.LabelControl51)
        Me.GroupControlInspection.Controls.Add(Me.LabelControl53)
        Me.GroupControlInspection.Controls.Add(Me.LabelControl57)
        Me.GroupControlInspection.Controls.Add(Me.LabelControl60)
        Me.GroupControlInspection.Controls.Add(Me.LabelControl61)
        Me.GroupControlInspection.Controls.Add(Me.Inspector_Reg_120)
        Me.GroupControlInspection.Controls.Add(Me.Inspector_1_Date)
        Me.GroupControlInspection.Controls.Add(Me.Inspector_1)
        Me.GroupControlInspection.Controls.Add(Me.Inspector_2)
        Me.GroupControlInspection.Controls.Add(Me.Label3)
        Me.GroupControlInspection.Location = New System.Drawing.Point(4, 1134)
        Me.GroupControlInspection.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupControlInspection.Name = "GroupControlInspection"
        Me.GroupControlInspection.Size = New System.Drawing.Size(1032, 364)
        Me.GroupControlInspection.TabIndex = 4
        Me.GroupControlInspection.Text = "INSPECTION AND TESTING"
        '
        'SimpleButtonTester_2
        '
        Me.SimpleButtonTester_2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SimpleButtonTester_2.Appearance.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.SimpleButtonTester_2.Appearance.Options.UseFont = True
        Me.SimpleButtonTester_2.Location = New System.Drawing.Point(903, 332)
        Me.SimpleButtonTester_2.Margin = New System.Windows.Forms.Padding(4)
        Me.SimpleButtonTester_2.Name = "SimpleButtonTester_2"
        Me.SimpleButtonTester_2.Size = New System.Drawing.Size(35, 28)
        Me.SimpleButtonTester_2.TabIndex = 49
        Me.SimpleButtonTester_2.TabStop = False
        Me.SimpleButtonTester_2.Text = "..."
        '
        'SimpleButtonTester_1
        '
        Me.SimpleButtonTester_1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SimpleButtonTester_1.Appearance.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.SimpleButtonTester_1.Appearance.Options.UseFont = True
        Me.SimpleButtonTester_1.Location = New System.Drawing.Point(903, 271)
        Me.SimpleButtonTester_1.Margin = New System.Windows.Forms.Padding(4)
        Me.SimpleButtonTester_1.Name = "SimpleButtonTester_1"
        Me.SimpleButtonTester_1.Size = New System.Drawing.Size(35, 28)
        Me.SimpleButtonTester_1.TabIndex = 48
        Me.SimpleButtonTester_1.TabStop = False
        Me.SimpleButtonTester_1.Text = "..."
        '
        'Inspector_2_Sign_Use
        '
        Me.Inspector_2_Sign_Use.Location = New System.Drawing.Point(76, 339)
        Me.Inspector_2_Sign_Use.Margin = New System.Windows.Forms.Padding(4)
        Me.Inspector_2_Sign_Use.Name = "Inspector_2_Sign_Use"
        Me.Inspector_2_Sign_Use.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Inspector_2_Sign_Use.Properties.Appearance.Options.UseFont = True
        Me.Inspector_2_Sign_Use.Properties.Caption = "Use"
        Me.Inspector_2_Sign_Use.Size = New System.Drawing.Size(63, 20)
        Me.Inspector_2_Sign_Use.TabIndex = 49
        '
        'Inspector_1_Sign_Use
        '
        Me.Inspector_1_Sign_Use.Location = New System.Drawing.Point(76, 278)
        Me.Inspector_1_Sign_Use.Margin = New System.Windows.Forms.Padding(4)
        Me.Inspector_1_Sign_Use.Name = "Inspector_1_Sign_Use"
        Me.Inspector_1_Sign_Use.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Inspector_1_Sign_Use.Properties.Appearance.Options.UseFont = True
        Me.Inspector_1_Sign_Use.Properties.Caption = "Use"
        Me.Inspector_1_Sign_Use.Size = New System.Drawing.Size(63, 20)
        Me.Inspector_1_Sign_Use.TabIndex = 46
        '
        'LabelControl65
        '
        Me.LabelControl65.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelControl65.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl65.Appearance.Options.UseFont = True
        Me.LabelControl65.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl65.Location = New System.Drawing.Point(945, 338)
        Me.LabelControl65.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl65.Name = "LabelControl65"
        Me.LabelControl65.Size = New System.Drawing.Size(81, 13)
        Me.LabelControl65.TabIndex = 45
        Me.LabelControl65.Text = "Surpervisor"
        '
        'LabelControl22
        '
        Me.LabelControl22.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl22.Appearance.Options.UseFont = True
        Me.LabelControl22.Location = New System.Drawing.Point(257, 336)
        Me.LabelControl22.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl22.Name = "LabelControl22"
        Me.LabelControl22.Size = New System.Drawing.Size(23, 13)
        Me.LabelControl22.TabIndex = 43
        Me.LabelControl22.Text = "Date"
        '
        'LabelControl31
        '
        Me.LabelControl31.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl31.Appearance.Options.UseFont = True
        Me.LabelControl31.Location = New System.Drawing.Point(9, 338)
        Me.LabelControl31.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl31.Name = "LabelControl31"
        Me.LabelControl31.Size = New System.Drawing.Size(45, 13)
        Me.LabelControl31.TabIndex = 41
        Me.LabelControl31.Text = "Signature"
        '
        'LabelControl63
        '
        Me.LabelControl63.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl63.Appearance.Options.UseFont = True
        Me.LabelControl63.Location = New System.Drawing.Point(468, 336)
        Me.LabelControl63.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl63.Name = "LabelControl63"
        Me.LabelControl63.Size = New System.Drawing.Size(28, 13)
        Me.LabelControl63.TabIndex = 40
        Me.LabelControl63.Text = "Name"
        '
        'Inspector_2_Date
        '
        Me.Inspector_2_Date.EditValue = Nothing
        Me.Inspector_2_Date.Location = New System.Drawing.Point(295, 333)
        Me.Inspector_2_Date.Margin = New System.Windows.Forms.Padding(4)
        Me.Inspector_2_Date.Name = "Inspector_2_Date"
        Me.Inspector_2_Date.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Inspector_2_Date.Properties.Appearance.Options.UseFont = True
        Me.Inspector_2_Date.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.Inspector_2_Date.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.Inspector_2_Date.Properties.DisplayFormat.FormatString = ""
        Me.Inspector_2_Date.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.Inspector_2_Date.Properties.EditFormat.FormatString = "dd/MM/yyyy"
        Me.Inspector_2_Date.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.Inspector_2_Date.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.Inspector_2_Date.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.Inspector_2_Date.Size = New System.Drawing.Size(123, 20)
        Me.Inspector_2_Date.TabIndex = 48
        '
        'LabelControl64
        '
        Me.LabelControl64.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl64.Appearance.Options.UseFont = True
        Me.LabelControl64.Location = New System.Drawing.Point(8, 313)
        Me.LabelControl64.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl64.Name = "LabelControl64"
        Me.LabelControl64.Size = New System.Drawing.Size(165, 13)
        Me.LabelControl64.TabIndex = 38
        Me.LabelControl64.Text = "Report reviewed and confirmed by:"
        '
        'LabelControl41
        '
        Me.LabelControl41.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelControl41.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl41.Appearance.Options.UseFont = True
        Me.LabelControl41.Location = New System.Drawing.Point(945, 277)
        Me.LabelControl41.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl41.Name = "LabelControl41"
        Me.LabelControl41.Size = New System.Drawing.Size(44, 13)
        Me.LabelControl41.TabIndex = 19
        Me.LabelControl41.Text = "Inspector"
        '
        'LabelControl43
        '
        Me.LabelControl43.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl43.Appearance.Options.UseFont = True
        Me.LabelControl43.Location = New System.Drawing.Point(257, 275)
        Me.LabelControl43.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl43.Name = "LabelControl43"
        Me.LabelControl43.Size = New System.Drawing.Size(23, 13)
        Me.LabelControl43.TabIndex = 17
        Me.LabelControl43.Text = "Date"
        '
        'LabelControl51
        '
        Me.LabelControl51.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl51.Appearance.Options.UseFont = True
        Me.LabelControl51.Location = New System.Drawing.Point(7, 277)
        Me.LabelControl51.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl51.Name = "LabelControl51"
        Me.LabelControl51.Size = New System.Drawing.Size(45, 13)
        Me.LabelControl51.TabIndex = 13
        Me.LabelControl51.Text = "Signature"
        '
        'LabelControl53
        '
        Me.LabelControl53.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl53.Appearance.Options.UseFont = True
        Me.LabelControl53.Location = New System.Drawing.Point(465, 275)
        Me.LabelControl53.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl53.Name = "LabelControl53"
        Me.LabelControl53.Size = New System.Drawing.Size(28, 13)
        Me.LabelControl53.TabIndex = 10
        Me.LabelControl53.Text = "Name"
        '
        'LabelControl57
        '
        Me.LabelControl57.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl57.Appearance.Options.UseFont = True
        Me.LabelControl57.Location = New System.Drawing.Point(8, 250)
        Me.LabelControl57.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl57.Name = "LabelControl57"
        Me.LabelControl57.Size = New System.Drawing.Size(262, 13)
        Me.LabelControl57.TabIndex = 8
        Me.LabelControl57.Text = "For the INSPECTION AND TESTING of the installation:"
        '
        'LabelControl60
        '
        Me.LabelControl60.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl60.Appearance.Options.UseFont = True
        Me.LabelControl60.Location = New System.Drawing.Point(12, 218)
        Me.LabelControl60.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl60.Name = "LabelControl60"
        Me.LabelControl60.Size = New System.Drawing.Size(558, 13)
        Me.LabelControl60.TabIndex = 7
        Me.LabelControl60.Text = "The extent of liability of the signatory/signatories is limited to the work descr" &
    "ibed above as the subject of this certificate."
        '
        'LabelControl61
        '
        Me.LabelControl61.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl61.Appearance.Options.UseFont = True
        Me.LabelControl61.Location = New System.Drawing.Point(12, 96)
        Me.LabelControl61.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl61.Name = "LabelControl61"
        Me.LabelControl61.Size = New System.Drawing.Size(359, 13)
        Me.LabelControl61.TabIndex = 4
        Me.LabelControl61.Text = "Details of departures from BS 7671, as amended (Regulations 120.3, 133.5):"
        '
        'Inspector_1_Date
        '
        Me.Inspector_1_Date.EditValue = Nothing
        Me.Inspector_1_Date.Location = New System.Drawing.Point(295, 271)
        Me.Inspector_1_Date.Margin = New System.Windows.Forms.Padding(4)
        Me.Inspector_1_Date.Name = "Inspector_1_Date"
        Me.Inspector_1_Date.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Inspector_1_Date.Properties.Appearance.Options.UseFont = True
        Me.Inspector_1_Date.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.Inspector_1_Date.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.Inspector_1_Date.Properties.DisplayFormat.FormatString = ""
        Me.Inspector_1_Date.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.Inspector_1_Date.Properties.EditFormat.FormatString = "dd/MM/yyyy"
        Me.Inspector_1_Date.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.Inspector_1_Date.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.Inspector_1_Date.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.Inspector_1_Date.Size = New System.Drawing.Size(125, 20)
        Me.Inspector_1_Date.TabIndex = 18
        '
        'Inspector_1
        '
        Me.Inspector_1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Inspector_1.Location = New System.Drawing.Point(509, 273)
        Me.Inspector_1.Margin = New System.Windows.Forms.Padding(4)
        Me.Inspector_1.Name = "Inspector_1"
        Me.Inspector_1.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Inspector_1.Properties.Appearance.Options.UseFont = True
        Me.Inspector_1.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.Inspector_1.Size = New System.Drawing.Size(385, 20)
        Me.Inspector_1.TabIndex = 9
        '
        'Inspector_2
        '
        Me.Inspector_2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Inspector_2.Location = New System.Drawing.Point(509, 335)
        Me.Inspector_2.Margin = New System.Windows.Forms.Padding(4)
        Me.Inspector_2.Name = "Inspector_2"
        Me.Inspector_2.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Inspector_2.Properties.Appearance.Options.UseFont = True
        Me.Inspector_2.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.Inspector_2.Size = New System.Drawing.Size(386, 20)
        Me.Inspector_2.TabIndex = 47
        '
        'Label3
        '
        Me.Label3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.Location = New System.Drawing.Point(8, 24)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(1017, 68)
        Me.Label3.TabIndex = 50
        Me.Label3.Text = resources.GetString("Label3.Text")
        '
        'GroupControlNextInspection
        '
        Me.GroupControlNextInspection.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupControlNextInspection.AppearanceCaption.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.GroupControlNextInspection.AppearanceCaption.Options.UseFont = True
        Me.GroupControlNextInspection.Controls.Add(Me.DateNextInspection)
        Me.GroupControlNextInspection.Controls.Add(Me.CheckEditSetNextInspectionDate)
        Me.GroupControlNextInspection.Controls.Add(Me.LabelControl7)
        Me.GroupControlNextInspection.Controls.Add(Me.TextEditNextInspectionYears)
        Me.GroupControlNextInspection.Location = New System.Drawing.Point(4, 2013)
        Me.GroupControlNextInspection.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupControlNextInspection.Name = "GroupControlNextInspection"
        Me.GroupControlNextInspection.Size = New System.Drawing.Size(1032, 137)
        Me.GroupControlNextInspection.TabIndex = 6
        Me.GroupControlNextInspection.Text = "NEXT INSPECTION"
        '
        'DateNextInspection
        '
        Me.DateNextInspection.EditValue = Nothing
        Me.DateNextInspection.Location = New System.Drawing.Point(263, 100)
        Me.DateNextInspection.Margin = New System.Windows.Forms.Padding(4)
        Me.DateNextInspection.Name = "DateNextInspection"
        Me.DateNextInspection.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.DateNextInspection.Properties.Appearance.Options.UseFont = True
        Me.DateNextInspection.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.DateNextInspection.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.DateNextInspection.Properties.DisplayFormat.FormatString = ""
        Me.DateNextInspection.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.DateNextInspection.Properties.EditFormat.FormatString = "dd/MM/yyyy"
        Me.DateNextInspection.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.DateNextInspection.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.DateNextInspection.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.DateNextInspection.Size = New System.Drawing.Size(123, 20)
        Me.DateNextInspection.TabIndex = 50
        Me.DateNextInspection.Visible = False
        '
        'CheckEditSetNextInspectionDate
        '
        Me.CheckEditSetNextInspectionDate.Location = New System.Drawing.Point(6, 101)
        Me.CheckEditSetNextInspectionDate.Margin = New System.Windows.Forms.Padding(4)
        Me.CheckEditSetNextInspectionDate.Name = "CheckEditSetNextInspectionDate"
        Me.CheckEditSetNextInspectionDate.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CheckEditSetNextInspectionDate.Properties.Appearance.Options.UseFont = True
        Me.CheckEditSetNextInspectionDate.Properties.Caption = "Set next inspection date for reminder"
        Me.CheckEditSetNextInspectionDate.Size = New System.Drawing.Size(244, 20)
        Me.CheckEditSetNextInspectionDate.TabIndex = 49
        Me.CheckEditSetNextInspectionDate.Visible = False
        '
        'LabelControl7
        '
        Me.LabelControl7.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelControl7.Appearance.Options.UseFont = True
        Me.LabelControl7.Location = New System.Drawing.Point(7, 29)
        Me.LabelControl7.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl7.Name = "LabelControl7"
        Me.LabelControl7.Size = New System.Drawing.Size(551, 13)
        Me.LabelControl7.TabIndex = 3
        Me.LabelControl7.Text = "I/We the designer(s), recommend that this installation is further inspected and t" &
    "ested after an interval of not more than"
        '
        'TextEditNextInspectionYears
        '
        Me.TextEditNextInspectionYears.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextEditNextInspectionYears.Location = New System.Drawing.Point(6, 55)
        Me.TextEditNextInspectionYears.Margin = New System.Windows.Forms.Padding(4)
        Me.TextEditNextInspectionYears.Name = "TextEditNextInspectionYears"
        Me.TextEditNextInspectionYears.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.TextEditNextInspectionYears.Properties.Appearance.Options.UseFont = True
        Me.TextEditNextInspectionYears.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.TextEditNextInspectionYears.Properties.Items.AddRange(New Object() {"10 Years", "10 Years or change of tenant/owner", "5 Years", "5 Years or change of tenant/owner", "4 Years", "4 Years or change of tenant/owner", "3 Years", "2 Years", "18 Months", "12 Months", "6 Months", "3 Months", "2 Months", "6 Weeks", "5 Weeks", "4 Weeks", "3 Weeks", "2 Weeks", "1 Week"})
        Me.TextEditNextInspectionYears.Size = New System.Drawing.Size(582, 20)
        Me.TextEditNextInspectionYears.TabIndex = 4
        '
        'CheckBoxOneEngineer
        '
        Me.CheckBoxOneEngineer.AutoSize = True
        Me.CheckBoxOneEngineer.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CheckBoxOneEngineer.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CheckBoxOneEngineer.Location = New System.Drawing.Point(13, 317)
        Me.CheckBoxOneEngineer.Name = "CheckBoxOneEngineer"
        Me.CheckBoxOneEngineer.Size = New System.Drawing.Size(452, 17)
        Me.CheckBoxOneEngineer.TabIndex = 2
        Me.CheckBoxOneEngineer.TabStop = False
        Me.CheckBoxOneEngineer.Text = "The design, construction, inspection and testing have been the responsibility of " &
    "one person"
        Me.CheckBoxOneEngineer.UseVisualStyleBackColor = True
        '
        'ElectricalInstalltionCertifiacatePage1_22
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.CheckBoxOneEngineer)
        Me.Controls.Add(Me.GroupControlNextInspection)
        Me.Controls.Add(Me.GroupControlDesign)
        Me.Controls.Add(Me.GroupControlDetails2)
        Me.Controls.Add(Me.GroupControlClient)
        Me.Controls.Add(Me.GroupControlConstruction)
        Me.Controls.Add(Me.GroupControlInspection)
        Me.Controls.Add(Me.GroupControlAll)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MinimumSize = New System.Drawing.Size(1000, 2160)
        Me.Name = "ElectricalInstalltionCertifiacatePage1_22"
        Me.Size = New System.Drawing.Size(1040, 2160)
        CType(Me.GroupControlClient, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControlClient.ResumeLayout(False)
        Me.GroupControlClient.PerformLayout()
        CType(Me.TextEditPostCode.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextEditClient.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextEditClientAddress.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupControlDetails2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControlDetails2.ResumeLayout(False)
        Me.GroupControlDetails2.PerformLayout()
        CType(Me.TextEditInstallationReference.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PopupMenu2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PopupMenu1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadioGroupInstallation.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextEditInstallationPostCode.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextEditInstallationAddress.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MemoEditInstallationExtent.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupControlAll, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControlAll.ResumeLayout(False)
        Me.GroupControlAll.PerformLayout()
        CType(Me.CheckEditRiskAssessment_One.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MemoEditExceptions_One.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DesignConstructorInspector_2_Sign_Use.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DesignConstructorInspector_1_Sign_Use.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DesignerConstructorInspector_2_Date.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DesignerConstructorInspector_2_Date.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DesignerConstructorInspector_1_Date.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DesignerConstructorInspector_1_Date.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DesignerConstructorInspector_Reg_120.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DesignerConstructorInspector_1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DesignerConstructorInspector_2.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Design_Reg_411.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Design_Reg_120.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Constructor_Reg_120.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Inspector_Reg_120.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupControlDesign, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControlDesign.ResumeLayout(False)
        Me.GroupControlDesign.PerformLayout()
        CType(Me.Design_2_Sign_Use.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Design_1_Sign_Use.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Designer_2_Date.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Designer_2_Date.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RiskAssessment.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Designer_1_Date.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Designer_1_Date.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Designer_1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Designer_2.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupControlConstruction, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControlConstruction.ResumeLayout(False)
        Me.GroupControlConstruction.PerformLayout()
        CType(Me.Constructor_1_Sign_Use.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Constructor_1_Date.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Constructor_1_Date.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Constructor_1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupControlInspection, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControlInspection.ResumeLayout(False)
        Me.GroupControlInspection.PerformLayout()
        CType(Me.Inspector_2_Sign_Use.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Inspector_1_Sign_Use.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Inspector_2_Date.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Inspector_2_Date.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Inspector_1_Date.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Inspector_1_Date.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Inspector_1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Inspector_2.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupControlNextInspection, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControlNextInspection.ResumeLayout(False)
        Me.GroupControlNextInspection.PerformLayout()
        CType(Me.DateNextInspection.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DateNextInspection.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CheckEditSetNextInspectionDate.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextEditNextInspectionYears.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BehaviorManager1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
