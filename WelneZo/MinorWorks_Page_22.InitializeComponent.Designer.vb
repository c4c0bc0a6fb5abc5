Partial Class MinorWorks_Page_22
    Inherits System.Windows.Forms.UserControl

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        components = New ComponentModel.Container()
        GroupControlClient = New DevExpress.XtraEditors.GroupControl()
        LabelControl15 = New DevExpress.XtraEditors.LabelControl()
        TextEditOtherBonding = New DevExpress.XtraEditors.TextEdit()
        LabelControl93 = New DevExpress.XtraEditors.LabelControl()
        ComboBoxEditStructureSteel = New DevExpress.XtraEditors.ComboBoxEdit()
        LabelControl13 = New DevExpress.XtraEditors.LabelControl()
        ComboBoxEditOil = New DevExpress.XtraEditors.ComboBoxEdit()
        LabelControl10 = New DevExpress.XtraEditors.LabelControl()
        ComboBoxEditGas = New DevExpress.XtraEditors.ComboBoxEdit()
        LabelControl9 = New DevExpress.XtraEditors.LabelControl()
        ComboBoxEditWater = New DevExpress.XtraEditors.ComboBoxEdit()
        LabelControl8 = New DevExpress.XtraEditors.LabelControl()
        ComboBoxEarthing = New DevExpress.XtraEditors.ComboBoxEdit()
        LabelControl88 = New DevExpress.XtraEditors.LabelControl()
        LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        LabelControl78 = New DevExpress.XtraEditors.LabelControl()
        TextEditZdb = New DevExpress.XtraEditors.TextEdit()
        LabelControl77 = New DevExpress.XtraEditors.LabelControl()
        RadioGroupEarthingArrangments = New DevExpress.XtraEditors.RadioGroup()
        LabelControlClient = New DevExpress.XtraEditors.LabelControl()
        LabelControl23 = New DevExpress.XtraEditors.LabelControl()
        LabelControl22 = New DevExpress.XtraEditors.LabelControl()
        CPC = New DevExpress.XtraEditors.ComboBoxEdit()
        LabelControl12 = New DevExpress.XtraEditors.LabelControl()
        Live = New DevExpress.XtraEditors.ComboBoxEdit()
        LabelControl11 = New DevExpress.XtraEditors.LabelControl()
        LabelControl3 = New DevExpress.XtraEditors.LabelControl()
        LabelControl4 = New DevExpress.XtraEditors.LabelControl()
        RCD_IDn = New DevExpress.XtraEditors.TextEdit()
        LabelControl5 = New DevExpress.XtraEditors.LabelControl()
        RCD_Type = New DevExpress.XtraEditors.TextEdit()
        LabelControl6 = New DevExpress.XtraEditors.LabelControl()
        LabelControl7 = New DevExpress.XtraEditors.LabelControl()
        RCD_BSEN = New DevExpress.XtraEditors.ComboBoxEdit()
        LabelControl2 = New DevExpress.XtraEditors.LabelControl()
        LabelControl21 = New DevExpress.XtraEditors.LabelControl()
        PD_Rating = New DevExpress.XtraEditors.TextEdit()
        LabelControl20 = New DevExpress.XtraEditors.LabelControl()
        PD_Type = New DevExpress.XtraEditors.TextEdit()
        LabelControl19 = New DevExpress.XtraEditors.LabelControl()
        LabelControl18 = New DevExpress.XtraEditors.LabelControl()
        PD_BSEN = New DevExpress.XtraEditors.ComboBoxEdit()
        GroupControl2 = New DevExpress.XtraEditors.GroupControl()
        PermittedExceptions = New DevExpress.XtraEditors.MemoEdit()
        LabelControl92 = New DevExpress.XtraEditors.LabelControl()
        DropDownButton1 = New DevExpress.XtraEditors.DropDownButton()
        PopupMenu1 = New DevExpress.XtraBars.PopupMenu(components)
        BarManager1 = New DevExpress.XtraBars.BarManager(components)
        barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        BarButtonItem1 = New DevExpress.XtraBars.BarButtonItem()
        BarButtonItem2 = New DevExpress.XtraBars.BarButtonItem()
        BarButtonItem3 = New DevExpress.XtraBars.BarButtonItem()
        BarButtonItem4 = New DevExpress.XtraBars.BarButtonItem()
        BarButtonItem5 = New DevExpress.XtraBars.BarButtonItem()
        BarButtonItem6 = New DevExpress.XtraBars.BarButtonItem()
        BarButtonItem7 = New DevExpress.XtraBars.BarButtonItem()
        BarButtonItem8 = New DevExpress.XtraBars.BarButtonItem()
        BarButtonItem9 = New DevExpress.XtraBars.BarButtonItem()
        SimpleButton5 = New DevExpress.XtraEditors.SimpleButton()
        RiskAssessment = New DevExpress.XtraEditors.CheckEdit()
        LabelControl30 = New DevExpress.XtraEditors.LabelControl()
        DateCompleted = New DevExpress.XtraEditors.DateEdit()
        CommentsOnExisting = New DevExpress.XtraEditors.MemoEdit()
        LabelControl29 = New DevExpress.XtraEditors.LabelControl()
        DetailsOfTheDeparture = New DevExpress.XtraEditors.MemoEdit()
        LabelControl28 = New DevExpress.XtraEditors.LabelControl()
        DescriptionOfWork = New DevExpress.XtraEditors.MemoEdit()
        LabelControl27 = New DevExpress.XtraEditors.LabelControl()
        InstallationPostCode = New DevExpress.XtraEditors.TextEdit()
        LabelControl26 = New DevExpress.XtraEditors.LabelControl()
        InstallationAddress = New DevExpress.XtraEditors.MemoEdit()
        ClientPostCode = New DevExpress.XtraEditors.TextEdit()
        LabelControl14 = New DevExpress.XtraEditors.LabelControl()
        LabelControl24 = New DevExpress.XtraEditors.LabelControl()
        ClientAddress = New DevExpress.XtraEditors.MemoEdit()
        LabelControl25 = New DevExpress.XtraEditors.LabelControl()
        GroupControl1 = New DevExpress.XtraEditors.GroupControl()
        LabelControl102 = New DevExpress.XtraEditors.LabelControl()
        ComboBoxTestVoltage = New DevExpress.XtraEditors.ComboBoxEdit()
        LabelControl101 = New DevExpress.XtraEditors.LabelControl()
        ComboBoxSPD = New DevExpress.XtraEditors.ComboBoxEdit()
        LabelControl89 = New DevExpress.XtraEditors.LabelControl()
        ComboBoxAFDD = New DevExpress.XtraEditors.ComboBoxEdit()
        LabelControl87 = New DevExpress.XtraEditors.LabelControl()
        LabelControl85 = New DevExpress.XtraEditors.LabelControl()
        TextBoxRingCPC = New ElectricalOMCommon.TextBoxEx()
        LabelControl86 = New DevExpress.XtraEditors.LabelControl()
        LabelControl45 = New DevExpress.XtraEditors.LabelControl()
        TextBoxRingNN = New ElectricalOMCommon.TextBoxEx()
        LabelControl47 = New DevExpress.XtraEditors.LabelControl()
        LabelControl17 = New DevExpress.XtraEditors.LabelControl()
        TextBoxRingLL = New ElectricalOMCommon.TextBoxEx()
        LabelControl31 = New DevExpress.XtraEditors.LabelControl()
        LabelControl16 = New DevExpress.XtraEditors.LabelControl()
        P3_RCD_button = New DevExpress.XtraEditors.ComboBoxEdit()
        P3_Polarity = New DevExpress.XtraEditors.ComboBoxEdit()
        P3_BondingSatisfactory = New DevExpress.XtraEditors.ComboBoxEdit()
        P3_EarthContinuity = New DevExpress.XtraEditors.ComboBoxEdit()
        P3_NecessaryInspection = New DevExpress.XtraEditors.ComboBoxEdit()
        LabelControl62 = New DevExpress.XtraEditors.LabelControl()
        P3_LE = New ElectricalOMCommon.TextBoxEx()
        LabelControl63 = New DevExpress.XtraEditors.LabelControl()
        LabelControl60 = New DevExpress.XtraEditors.LabelControl()
        P3_LL = New ElectricalOMCommon.TextBoxEx()
        LabelControl61 = New DevExpress.XtraEditors.LabelControl()
        LabelControl59 = New DevExpress.XtraEditors.LabelControl()
        LabelControl57 = New DevExpress.XtraEditors.LabelControl()
        P3_R2 = New ElectricalOMCommon.TextBoxEx()
        LabelControl58 = New DevExpress.XtraEditors.LabelControl()
        LabelControl54 = New DevExpress.XtraEditors.LabelControl()
        LabelControl53 = New DevExpress.XtraEditors.LabelControl()
        P3_R1_R2 = New ElectricalOMCommon.TextBoxEx()
        LabelControl52 = New DevExpress.XtraEditors.LabelControl()
        LabelControl51 = New DevExpress.XtraEditors.LabelControl()
        LabelControl50 = New DevExpress.XtraEditors.LabelControl()
        P3_MaxZs_Measured = New ElectricalOMCommon.TextBoxEx()
        LabelControl34 = New DevExpress.XtraEditors.LabelControl()
        LabelControl48 = New DevExpress.XtraEditors.LabelControl()
        LabelControl49 = New DevExpress.XtraEditors.LabelControl()
        LabelControl43 = New DevExpress.XtraEditors.LabelControl()
        LabelControl44 = New DevExpress.XtraEditors.LabelControl()
        LabelControl56 = New DevExpress.XtraEditors.LabelControl()
        LabelControl46 = New DevExpress.XtraEditors.LabelControl()
        P3_RCD_TIME = New ElectricalOMCommon.TextBoxEx()
        LabelControl55 = New DevExpress.XtraEditors.LabelControl()
        GroupBox4 = New Windows.Forms.GroupBox()
        TextEditTesterPosition = New DevExpress.XtraEditors.TextEdit()
        TestedDate = New DevExpress.XtraEditors.DateEdit()
        SimpleButton6 = New DevExpress.XtraEditors.SimpleButton()
        LabelControl39 = New DevExpress.XtraEditors.LabelControl()
        LabelControl37 = New DevExpress.XtraEditors.LabelControl()
        ChecboxTested_UseSignature = New DevExpress.XtraEditors.CheckEdit()
        LabelControl36 = New DevExpress.XtraEditors.LabelControl()
        LabelControl38 = New DevExpress.XtraEditors.LabelControl()
        ComboboxTested_Name = New DevExpress.XtraEditors.TextEdit()
        GroupBox2 = New Windows.Forms.GroupBox()
        SimpleButtonAssingedEngineer = New DevExpress.XtraEditors.SimpleButton()
        LabelControl35 = New DevExpress.XtraEditors.LabelControl()
        SimpleButton4 = New DevExpress.XtraEditors.SimpleButton()
        SimpleButton3 = New DevExpress.XtraEditors.SimpleButton()
        SimpleButton2 = New DevExpress.XtraEditors.SimpleButton()
        SimpleButton1 = New DevExpress.XtraEditors.SimpleButton()
        SimpleButtonTester_1 = New DevExpress.XtraEditors.SimpleButton()
        LabelControl32 = New DevExpress.XtraEditors.LabelControl()
        Instrument_RCD = New DevExpress.XtraEditors.TextEdit()
        LabelControl33 = New DevExpress.XtraEditors.LabelControl()
        Instrument_Zs = New DevExpress.XtraEditors.TextEdit()
        LabelControl40 = New DevExpress.XtraEditors.LabelControl()
        Instrument_Continuity = New DevExpress.XtraEditors.TextEdit()
        LabelControl41 = New DevExpress.XtraEditors.LabelControl()
        Instrument_Instulation = New DevExpress.XtraEditors.TextEdit()
        LabelControl42 = New DevExpress.XtraEditors.LabelControl()
        Instrument_MultiFunctional = New DevExpress.XtraEditors.TextEdit()
        ButtonCalc = New Windows.Forms.Button()
        ComboBoxDeviceMaxZsPer = New DevExpress.XtraEditors.ComboBoxEdit()
        LabelControl103 = New DevExpress.XtraEditors.LabelControl()
        TextBoxDeviceMaxZs = New ElectricalOMCommon.TextBoxEx()
        LabelControl104 = New DevExpress.XtraEditors.LabelControl()
        Inspector_2_Sing = New DevExpress.XtraEditors.GroupControl()
        Inspection_Reg = New DevExpress.XtraEditors.TextEdit()
        LabelControl70 = New DevExpress.XtraEditors.LabelControl()
        LabelControl65 = New DevExpress.XtraEditors.LabelControl()
        Inspector_Post_Code = New DevExpress.XtraEditors.TextEdit()
        LabelControl76 = New DevExpress.XtraEditors.LabelControl()
        Inspector_Address = New DevExpress.XtraEditors.MemoEdit()
        LabelControl75 = New DevExpress.XtraEditors.LabelControl()
        LabelControl64 = New DevExpress.XtraEditors.LabelControl()
        Inspector_for_and_behalf_of = New DevExpress.XtraEditors.TextEdit()
        Use_Reviewed = New DevExpress.XtraEditors.CheckEdit()
        LabelControl66 = New DevExpress.XtraEditors.LabelControl()
        Inspector_Position = New DevExpress.XtraEditors.TextEdit()
        LabelControl68 = New DevExpress.XtraEditors.LabelControl()
        LabelControl72 = New DevExpress.XtraEditors.LabelControl()
        SimpleButton_Inspector = New DevExpress.XtraEditors.SimpleButton()
        LabelControl69 = New DevExpress.XtraEditors.LabelControl()
        Inspector_Date = New DevExpress.XtraEditors.DateEdit()
        Inspector_Sign_Use = New DevExpress.XtraEditors.CheckEdit()
        Inspector_Name = New DevExpress.XtraEditors.TextEdit()
        Panel1 = New Windows.Forms.Panel()
        SimpleButton7 = New DevExpress.XtraEditors.SimpleButton()
        LabelControl74 = New DevExpress.XtraEditors.LabelControl()
        LabelControl73 = New DevExpress.XtraEditors.LabelControl()
        LabelControl71 = New DevExpress.XtraEditors.LabelControl()
        Confirmed_Name = New DevExpress.XtraEditors.TextEdit()
        Confirmed_Sign_Use = New DevExpress.XtraEditors.CheckEdit()
        Confirmed_date = New DevExpress.XtraEditors.DateEdit()
        LabelControl67 = New DevExpress.XtraEditors.LabelControl()
        Confirmed_Position = New DevExpress.XtraEditors.TextEdit()
        Label2 = New Windows.Forms.Label()
        GroupControl3 = New DevExpress.XtraEditors.GroupControl()
        ComboBoxSPDType = New DevExpress.XtraEditors.ComboBoxEdit()
        LabelControl100 = New DevExpress.XtraEditors.LabelControl()
        LabelControl98 = New DevExpress.XtraEditors.LabelControl()
        TextAFDDRating = New DevExpress.XtraEditors.TextEdit()
        LabelControl99 = New DevExpress.XtraEditors.LabelControl()
        LabelControl94 = New DevExpress.XtraEditors.LabelControl()
        ComboBoxAFDDBSEN = New DevExpress.XtraEditors.ComboBoxEdit()
        LabelControl95 = New DevExpress.XtraEditors.LabelControl()
        LabelControl96 = New DevExpress.XtraEditors.LabelControl()
        LabelControl97 = New DevExpress.XtraEditors.LabelControl()
        ComboBoxspdBSEN = New DevExpress.XtraEditors.ComboBoxEdit()
        LabelControl90 = New DevExpress.XtraEditors.LabelControl()
        RCD_Rating = New DevExpress.XtraEditors.TextEdit()
        LabelControl91 = New DevExpress.XtraEditors.LabelControl()
        LabelControl84 = New DevExpress.XtraEditors.LabelControl()
        TextEditCircuitDescription = New DevExpress.XtraEditors.TextEdit()
        LabelControl83 = New DevExpress.XtraEditors.LabelControl()
        LabelControl82 = New DevExpress.XtraEditors.LabelControl()
        TextEditDBLocationType = New DevExpress.XtraEditors.TextEdit()
        LabelControl81 = New DevExpress.XtraEditors.LabelControl()
        LabelControl79 = New DevExpress.XtraEditors.LabelControl()
        TextEdit2 = New DevExpress.XtraEditors.TextEdit()
        LabelControl80 = New DevExpress.XtraEditors.LabelControl()
        TextEditDBReference = New DevExpress.XtraEditors.TextEdit()
        TextEditCircuitNo = New DevExpress.XtraEditors.TextEdit()
        BehaviorManager1 = New DevExpress.Utils.Behaviors.BehaviorManager(components)
        CType(GroupControlClient, ComponentModel.ISupportInitialize).BeginInit()
        GroupControlClient.SuspendLayout()
        CType(TextEditOtherBonding.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(ComboBoxEditStructureSteel.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(ComboBoxEditOil.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(ComboBoxEditGas.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(ComboBoxEditWater.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(ComboBoxEarthing.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(TextEditZdb.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(RadioGroupEarthingArrangments.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(CPC.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(Live.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(RCD_IDn.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(RCD_Type.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(RCD_BSEN.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(PD_Rating.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(PD_Type.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(PD_BSEN.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(GroupControl2, ComponentModel.ISupportInitialize).BeginInit()
        GroupControl2.SuspendLayout()
        CType(PermittedExceptions.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(PopupMenu1, ComponentModel.ISupportInitialize).BeginInit()
        CType(BarManager1, ComponentModel.ISupportInitialize).BeginInit()
        CType(RiskAssessment.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(DateCompleted.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(DateCompleted.Properties.CalendarTimeProperties, ComponentModel.ISupportInitialize).BeginInit()
        CType(CommentsOnExisting.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(DetailsOfTheDeparture.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(DescriptionOfWork.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(InstallationPostCode.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(InstallationAddress.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(ClientPostCode.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(ClientAddress.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(GroupControl1, ComponentModel.ISupportInitialize).BeginInit()
        GroupControl1.SuspendLayout()
        CType(ComboBoxTestVoltage.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(ComboBoxSPD.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(ComboBoxAFDD.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(P3_RCD_button.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(P3_Polarity.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(P3_BondingSatisfactory.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(P3_EarthContinuity.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(P3_NecessaryInspection.Properties, ComponentModel.ISupportInitialize).BeginInit()
        GroupBox4.SuspendLayout()
        CType(TextEditTesterPosition.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(TestedDate.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(TestedDate.Properties.CalendarTimeProperties, ComponentModel.ISupportInitialize).BeginInit()
        CType(ChecboxTested_UseSignature.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(ComboboxTested_Name.Properties, ComponentModel.ISupportInitialize).BeginInit()
        GroupBox2.SuspendLayout()
        CType(Instrument_RCD.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(Instrument_Zs.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(Instrument_Continuity.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(Instrument_Instulation.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(Instrument_MultiFunctional.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(ComboBoxDeviceMaxZsPer.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(Inspector_2_Sing, ComponentModel.ISupportInitialize).BeginInit()
        Inspector_2_Sing.SuspendLayout()
        CType(Inspection_Reg.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(Inspector_Post_Code.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(Inspector_Address.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(Inspector_for_and_behalf_of.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(Use_Reviewed.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(Inspector_Position.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(Inspector_Date.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(Inspector_Date.Properties.CalendarTimeProperties, ComponentModel.ISupportInitialize).BeginInit()
        CType(Inspector_Sign_Use.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(Inspector_Name.Properties, ComponentModel.ISupportInitialize).BeginInit()
        Panel1.SuspendLayout()
        CType(Confirmed_Name.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(Confirmed_Sign_Use.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(Confirmed_date.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(Confirmed_date.Properties.CalendarTimeProperties, ComponentModel.ISupportInitialize).BeginInit()
        CType(Confirmed_Position.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(GroupControl3, ComponentModel.ISupportInitialize).BeginInit()
        GroupControl3.SuspendLayout()
        CType(ComboBoxSPDType.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(TextAFDDRating.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(ComboBoxAFDDBSEN.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(ComboBoxspdBSEN.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(RCD_Rating.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(TextEditCircuitDescription.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(TextEditDBLocationType.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(TextEdit2.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(TextEditDBReference.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(TextEditCircuitNo.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(BehaviorManager1, ComponentModel.ISupportInitialize).BeginInit()
        SuspendLayout()
        ' 
        ' GroupControlClient
        ' 
        GroupControlClient.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        GroupControlClient.AppearanceCaption.Font = New Drawing.Font("Microsoft Sans Serif", 8.25F)
        GroupControlClient.AppearanceCaption.Options.UseFont = True
        GroupControlClient.Controls.Add(LabelControl15)
        GroupControlClient.Controls.Add(TextEditOtherBonding)
        GroupControlClient.Controls.Add(LabelControl93)
        GroupControlClient.Controls.Add(ComboBoxEditStructureSteel)
        GroupControlClient.Controls.Add(LabelControl13)
        GroupControlClient.Controls.Add(ComboBoxEditOil)
        GroupControlClient.Controls.Add(LabelControl10)
        GroupControlClient.Controls.Add(ComboBoxEditGas)
        GroupControlClient.Controls.Add(LabelControl9)
        GroupControlClient.Controls.Add(ComboBoxEditWater)
        GroupControlClient.Controls.Add(LabelControl8)
        GroupControlClient.Controls.Add(ComboBoxEarthing)
        GroupControlClient.Controls.Add(LabelControl88)
        GroupControlClient.Controls.Add(LabelControl1)
        GroupControlClient.Controls.Add(LabelControl78)
        GroupControlClient.Controls.Add(TextEditZdb)
        GroupControlClient.Controls.Add(LabelControl77)
        GroupControlClient.Controls.Add(RadioGroupEarthingArrangments)
        GroupControlClient.Controls.Add(LabelControlClient)
        GroupControlClient.Location = New Drawing.Point(6, 443)
        GroupControlClient.Margin = New Padding(4)
        GroupControlClient.Name = "GroupControlClient"
        GroupControlClient.Size = New Drawing.Size(1038, 219)
        GroupControlClient.TabIndex = 2
        GroupControlClient.Text = "PART2: PRESENCE AND ADEQUACY OF INSTALLATION EARTHING AND BONDING ARRANGEMENTS " &
    "(Reg. 132.16)"
        ' 
        ' LabelControl15
        ' 
        LabelControl15.Appearance.Font = New Drawing.Font("Microsoft Sans Serif", 8.25F)
        LabelControl15.Appearance.Options.UseFont = True
        LabelControl15.Location = New Drawing.Point(9, 185)
        LabelControl15.Margin = New Padding(4)
        LabelControl15.Name = "LabelControl15"
        LabelControl15.Size = New Drawing.Size(191, 13)
        LabelControl15.TabIndex = 132
        LabelControl15.Text = "Main protective bonding conductor(s) to:"
        ' 
        ' TextEditOtherBonding
        ' 
        TextEditOtherBonding.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        TextEditOtherBonding.Location = New Drawing.Point(815, 182)
        TextEditOtherBonding.Margin = New Padding(4)
        TextEditOtherBonding.Name = "TextEditOtherBonding"
        TextEditOtherBonding.Properties.Appearance.Font = New Drawing.Font("Microsoft Sans Serif", 8.25F)
        TextEditOtherBonding.Properties.Appearance.Options.UseFont = True
        TextEditOtherBonding.Size = New Drawing.Size(216, 20)
        TextEditOtherBonding.TabIndex = 131
        ' 
        ' LabelControl93
        ' 
        LabelControl93.Appearance.Font = New Drawing.Font("Microsoft Sans Serif", 8.25F)
        LabelControl93.Appearance.Options.UseFont = True
        LabelControl93.Location = New Drawing.Point(778, 185)
        LabelControl93.Margin = New Padding(4)
        LabelControl93.Name = "LabelControl93"
        LabelControl93.Size = New Drawing.Size(26, 13)
        LabelControl93.TabIndex = 130
        LabelControl93.Text = "Other"
        ' 
        ' ComboBoxEditStructureSteel
        ' 
        ComboBoxEditStructureSteel.Location = New Drawing.Point(704, 185)
        ComboBoxEditStructureSteel.Margin = New Padding(4)
        ComboBoxEditStructureSteel.Name = "ComboBoxEditStructureSteel"
        ComboBoxEditStructureSteel.Properties.Appearance.Font = New Drawing.Font("Microsoft Sans Serif", 8.25F)
        ComboBoxEditStructureSteel.Properties.Appearance.Options.UseFont = True
        ComboBoxEditStructureSteel.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        ComboBoxEditStructureSteel.Properties.Items.AddRange(New Object() {"✔", "✖", "N/A"})
        ComboBoxEditStructureSteel.Size = New Drawing.Size(52, 20)
        ComboBoxEditStructureSteel.TabIndex = 128
        ' 
        ' LabelControl13
        ' 
        LabelControl13.Appearance.Font = New Drawing.Font("Microsoft Sans Serif", 8.25F)
        LabelControl13.Appearance.Options.UseFont = True
        LabelControl13.Location = New Drawing.Point(609, 185)
        LabelControl13.Margin = New Padding(4)
        LabelControl13.Name = "LabelControl13"
        LabelControl13.Size = New Drawing.Size(70, 13)
        LabelControl13.TabIndex = 127
        LabelControl13.Text = "Structural steel"
        ' 
        ' ComboBoxEditOil
        ' 
        ComboBoxEditOil.Location = New Drawing.Point(525, 185)
        ComboBoxEditOil.Margin = New Padding(4)
        ComboBoxEditOil.Name = "ComboBoxEditOil"
        ComboBoxEditOil.Properties.Appearance.Font = New Drawing.Font("Microsoft Sans Serif", 8.25F)
        ComboBoxEditOil.Properties.Appearance.Options.UseFont = True
        ComboBoxEditOil.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        ComboBoxEditOil.Properties.Items.AddRange(New Object() {"✔", "✖", "N/A"})
        ComboBoxEditOil.Size = New Drawing.Size(52, 20)
        ComboBoxEditOil.TabIndex = 126
        ' 
        ' LabelControl10
        ' 
        LabelControl10.Appearance.Font = New Drawing.Font("Microsoft Sans Serif", 8.25F)
        LabelControl10.Appearance.Options.UseFont = True
        LabelControl10.Location = New Drawing.Point(501, 185)
        LabelControl10.Margin = New Padding(4)
        LabelControl10.Name = "LabelControl10"
        LabelControl10.Size = New Drawing.Size(12, 13)
        LabelControl10.TabIndex = 125
        LabelControl10.Text = "Oil"
        ' 
        ' ComboBoxEditGas
        ' 
        ComboBoxEditGas.Location = New Drawing.Point(414, 185)
        ComboBoxEditGas.Margin = New Padding(4)
        ComboBoxEditGas.Name = "ComboBoxEditGas"
        ComboBoxEditGas.Properties.Appearance.Font = New Drawing.Font("Microsoft Sans Serif", 8.25F)
        ComboBoxEditGas.Properties.Appearance.Options.UseFont = True
        ComboBoxEditGas.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        ComboBoxEditGas.Properties.Items.AddRange(New Object() {"✔", "✖", "N/A"})
        ComboBoxEditGas.Size = New Drawing.Size(52, 20)
        ComboBoxEditGas.TabIndex = 124
        ' 
        ' LabelControl9
        ' 
        LabelControl9.Appearance.Font = New Drawing.Font("Microsoft Sans Serif", 8.25F)
        LabelControl9.Appearance.Options.UseFont = True
        LabelControl9.Location = New Drawing.Point(381, 185)
        LabelControl9.Margin = New Padding(4)
        LabelControl9.Name = "LabelControl9"
        LabelControl9.Size = New Drawing.Size(19, 13)
        LabelControl9.TabIndex = 123
        LabelControl9.Text = "Gas"
        ' 
        ' ComboBoxEditWater
        ' 
        ComboBoxEditWater.Location = New Drawing.Point(302, 185)
        ComboBoxEditWater.Margin = New Padding(4)
        ComboBoxEditWater.Name = "ComboBoxEditWater"
        ComboBoxEditWater.Properties.Appearance.Font = New Drawing.Font("Microsoft Sans Serif", 8.25F)
        ComboBoxEditWater.Properties.Appearance.Options.UseFont = True
        ComboBoxEditWater.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        ComboBoxEditWater.Properties.Items.AddRange(New Object() {"✔", "✖", "N/A"})
        ComboBoxEditWater.Size = New Drawing.Size(52, 20)
        ComboBoxEditWater.TabIndex = 122
        ' 
        ' LabelControl8
        ' 
        LabelControl8.Appearance.Font = New Drawing.Font("Microsoft Sans Serif", 8.25F)
        LabelControl8.Appearance.Options.UseFont = True
        LabelControl8.Location = New Drawing.Point(258, 185)
        LabelControl8.Margin = New Padding(4)
        LabelControl8.Name = "LabelControl8"
        LabelControl8.Size = New Drawing.Size(29, 13)
        LabelControl8.TabIndex = 121
        LabelControl8.Text = "Water"
        ' 
        ' ComboBoxEarthing
        ' 
        ComboBoxEarthing.Location = New Drawing.Point(133, 146)
        ComboBoxEarthing.Margin = New Padding(4)
        ComboBoxEarthing.Name = "ComboBoxEarthing"
        ComboBoxEarthing.Properties.Appearance.Font = New Drawing.Font("Microsoft Sans Serif", 8.25F)
        ComboBoxEarthing.Properties.Appearance.Options.UseFont = True
        ComboBoxEarthing.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        ComboBoxEarthing.Properties.Items.AddRange(New Object() {"✔", "✖", "N/A"})
        ComboBoxEarthing.Size = New Drawing.Size(52, 20)
        ComboBoxEarthing.TabIndex = 3
        ' 
        ' LabelControl88
        ' 
        LabelControl88.Appearance.Font = New Drawing.Font("Microsoft Sans Serif", 8.25F)
        LabelControl88.Appearance.Options.UseFont = True
        LabelControl88.Location = New Drawing.Point(9, 146)
        LabelControl88.Margin = New Padding(4)
        LabelControl88.Name = "LabelControl88"
        LabelControl88.Size = New Drawing.Size(93, 13)
        LabelControl88.TabIndex = 119
        LabelControl88.Text = "Earthing conductor:"
        ' 
        ' LabelControl1
        ' 
        LabelControl1.Appearance.Font = New Drawing.Font("Microsoft Sans Serif", 8.25F)
        LabelControl1.Appearance.Options.UseFont = True
        LabelControl1.Location = New Drawing.Point(7, 110)
        LabelControl1.Margin = New Padding(4)
        LabelControl1.Name = "LabelControl1"
        LabelControl1.Size = New Drawing.Size(239, 13)
        LabelControl1.TabIndex = 104
        LabelControl1.Text = "Presence of adequate main protective conductors:"
        ' 
        ' LabelControl78
        ' 
        LabelControl78.Appearance.Font = New Drawing.Font("Microsoft Sans Serif", 8.25F)
        LabelControl78.Appearance.Options.UseFont = True
        LabelControl78.Location = New Drawing.Point(540, 75)
        LabelControl78.Margin = New Padding(4)
        LabelControl78.Name = "LabelControl78"
        LabelControl78.Size = New Drawing.Size(9, 13)
        LabelControl78.TabIndex = 91
        LabelControl78.Text = "Ω"
        ' 
        ' TextEditZdb
        ' 
        TextEditZdb.Location = New Drawing.Point(484, 72)
        TextEditZdb.Margin = New Padding(4)
        TextEditZdb.Name = "TextEditZdb"
        TextEditZdb.Properties.Appearance.Font = New Drawing.Font("Microsoft Sans Serif", 8.25F)
        TextEditZdb.Properties.Appearance.Options.UseFont = True
        TextEditZdb.Size = New Drawing.Size(50, 20)
        TextEditZdb.TabIndex = 2
        ' 
        ' LabelControl77
        ' 
        LabelControl77.Appearance.Font = New Drawing.Font("Microsoft Sans Serif", 8.25F)
        LabelControl77.Appearance.Options.UseFont = True
        LabelControl77.Location = New Drawing.Point(7, 72)
        LabelControl77.Margin = New Padding(4)
        LabelControl77.Name = "LabelControl77"
        LabelControl77.Size = New Drawing.Size(370, 13)
        LabelControl77.TabIndex = 89
        LabelControl77.Text = "Earth fault loop impedance at distribution board (Zdb) supplying the final circui" &
    "t:"
        ' 
        ' RadioGroupEarthingArrangments
        ' 
        RadioGroupEarthingArrangments.Location = New Drawing.Point(265, 37)
        RadioGroupEarthingArrangments.Margin = New Padding(4)
        RadioGroupEarthingArrangments.Name = "RadioGroupEarthingArrangments"
        RadioGroupEarthingArrangments.Properties.Appearance.Font = New Drawing.Font("Microsoft Sans Serif", 8.25F)
        RadioGroupEarthingArrangments.Properties.Appearance.Options.UseFont = True
        RadioGroupEarthingArrangments.Properties.Columns = 5
        RadioGroupEarthingArrangments.Properties.Items.AddRange(New DevExpress.XtraEditors.Controls.RadioGroupItem() {New DevExpress.XtraEditors.Controls.RadioGroupItem(Nothing, "TN-S"), New DevExpress.XtraEditors.Controls.RadioGroupItem(Nothing, "TN-C-S"), New DevExpress.XtraEditors.Controls.RadioGroupItem(Nothing, "TN-C"), New DevExpress.XtraEditors.Controls.RadioGroupItem(Nothing, "TT"), New DevExpress.XtraEditors.Controls.RadioGroupItem(Nothing, "IT")})
        RadioGroupEarthingArrangments.Size = New Drawing.Size(552, 28)
        RadioGroupEarthingArrangments.TabIndex = 1
        ' 
        ' LabelControlClient
        ' 
        LabelControlClient.Appearance.Font = New Drawing.Font("Microsoft Sans Serif", 8.25F)
        LabelControlClient.Appearance.Options.UseFont = True
        LabelControlClient.Location = New Drawing.Point(7, 40)
        LabelControlClient.Margin = New Padding(4)
        LabelControlClient.Name = "LabelControlClient"
        LabelControlClient.Size = New Drawing.Size(145, 13)
        LabelControlClient.TabIndex = 1
        LabelControlClient.Text = "System earthing arrangements:"
        ' 
        ' LabelControl23
        ' 
        LabelControl23.Appearance.Font = New Drawing.Font("Microsoft Sans Serif", 8.25F)
        LabelControl23.Appearance.Options.UseFont = True
        LabelControl23.Location = New Drawing.Point(533, 91)
        LabelControl23.Margin = New Padding(4)
        LabelControl23.Name = "LabelControl23"
        LabelControl23.Size = New Drawing.Size(20, 13)
        LabelControl23.TabIndex = 87
        LabelControl23.Text = "mm²"
        ' 
        ' LabelControl22
        ' 
        LabelControl22.Appearance.Font = New Drawing.Font("Microsoft Sans Serif", 8.25F)
        LabelControl22.Appearance.Options.UseFont = True
        LabelControl22.Location = New Drawing.Point(305, 91)
        LabelControl22.Margin = New Padding(4)
        LabelControl22.Name = "LabelControl22"
        LabelControl22.Size = New Drawing.Size(20, 13)
        LabelControl22.TabIndex = 86
        LabelControl22.Text = "mm²"
        ' 
        ' CPC
        ' 
        CPC.Location = New Drawing.Point(420, 88)
        CPC.Margin = New Padding(4)
        CPC.Name = "CPC"
        CPC.Properties.Appearance.Font = New Drawing.Font("Microsoft Sans Serif", 8.25F)
        CPC.Properties.Appearance.Options.UseFont = True
        CPC.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        CPC.Size = New Drawing.Size(109, 20)
        CPC.TabIndex = 12
        ' 
        ' LabelControl12
        ' 
        LabelControl12.Appearance.Font = New Drawing.Font("Microsoft Sans Serif", 8.25F)
        LabelControl12.Appearance.Options.UseFont = True
        LabelControl12.Location = New Drawing.Point(362, 91)
        LabelControl12.Margin = New Padding(4)
        LabelControl12.Name = "LabelControl12"
        LabelControl12.Size = New Drawing.Size(44, 13)
        LabelControl12.TabIndex = 77
        LabelControl12.Text = "CPC csa:"
        ' 
        ' Live
        ' 
        Live.Location = New Drawing.Point(188, 88)
        Live.Margin = New Padding(4)
        Live.Name = "Live"
        Live.Properties.Appearance.Font = New Drawing.Font("Microsoft Sans Serif", 8.25F)
        Live.Properties.Appearance.Options.UseFont = True
        Live.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Live.Size = New Drawing.Size(109, 20)
        Live.TabIndex = 11
        ' 
        ' LabelControl11
        ' 
        LabelControl11.Appearance.Font = New Drawing.Font("Microsoft Sans Serif", 8.25F)
        LabelControl11.Appearance.Options.UseFont = True
        LabelControl11.Location = New Drawing.Point(130, 91)
        LabelControl11.Margin = New Padding(4)
        LabelControl11.Name = "LabelControl11"
        LabelControl11.Size = New Drawing.Size(43, 13)
        LabelControl11.TabIndex = 75
        LabelControl11.Text = "Live csa:"
        ' 
        ' LabelControl3
        ' 
        LabelControl3.Appearance.Font = New Drawing.Font("Microsoft Sans Serif", 8.25F)
        LabelControl3.Appearance.Options.UseFont = True
        LabelControl3.Location = New Drawing.Point(9, 156)
        LabelControl3.Margin = New Padding(4)
        LabelControl3.Name = "LabelControl3"
        LabelControl3.Size = New Drawing.Size(180, 13)
        LabelControl3.TabIndex = 69
        LabelControl3.Text = "Residual current device (if applicable):"
        ' 
        ' LabelControl4
        ' 
        LabelControl4.Appearance.Font = New Drawing.Font("Microsoft Sans Serif", 8.25F)
        LabelControl4.Appearance.Options.UseFont = True
        LabelControl4.Location = New Drawing.Point(897, 156)
        LabelControl4.Margin = New Padding(4)
        LabelControl4.Name = "LabelControl4"
        LabelControl4.Size = New Drawing.Size(15, 13)
        LabelControl4.TabIndex = 68
        LabelControl4.Text = "mA"
        ' 
        ' RCD_IDn
        ' 
        RCD_IDn.Location = New Drawing.Point(839, 153)
        RCD_IDn.Margin = New Padding(4)
        RCD_IDn.Name = "RCD_IDn"
        RCD_IDn.Properties.Appearance.Font = New Drawing.Font("Microsoft Sans Serif", 8.25F)
        RCD_IDn.Properties.Appearance.Options.UseFont = True
        RCD_IDn.Size = New Drawing.Size(50, 20)
        RCD_IDn.TabIndex = 14
        ' 
        ' LabelControl5
        ' 
        LabelControl5.Appearance.Font = New Drawing.Font("Microsoft Sans Serif", 8.25F)
        LabelControl5.Appearance.Options.UseFont = True
        LabelControl5.Location = New Drawing.Point(773, 156)
        LabelControl5.Margin = New Padding(4)
        LabelControl5.Name = "LabelControl5"
        LabelControl5.Size = New Drawing.Size(58, 13)
        LabelControl5.TabIndex = 66
        LabelControl5.Text = "Rating (lΔn):"
        ' 
        ' RCD_Type
        ' 
        RCD_Type.Location = New Drawing.Point(489, 153)
        RCD_Type.Margin = New Padding(4)
        RCD_Type.Name = "RCD_Type"
        RCD_Type.Properties.Appearance.Font = New Drawing.Font("Microsoft Sans Serif", 8.25F)
        RCD_Type.Properties.Appearance.Options.UseFont = True
        RCD_Type.Size = New Drawing.Size(140, 20)
        RCD_Type.TabIndex = 12
        ' 
        ' LabelControl6
        ' 
        LabelControl6.Appearance.Font = New Drawing.Font("Microsoft Sans Serif", 8.25F)
        LabelControl6.Appearance.Options.UseFont = True
        LabelControl6.Location = New Drawing.Point(448, 156)
        LabelControl6.Margin = New Padding(4)
        LabelControl6.Name = "LabelControl6"
        LabelControl6.Size = New Drawing.Size(27, 13)
        LabelControl6.TabIndex = 64
        LabelControl6.Text = "Type:"
        ' 
        ' LabelControl7
        ' 
        LabelControl7.Appearance.Font = New Drawing.Font("Microsoft Sans Serif", 8.25F)
        LabelControl7.Appearance.Options.UseFont = True
        LabelControl7.Location = New Drawing.Point(227, 156)
        LabelControl7.Margin = New Padding(4)
        LabelControl7.Name = "LabelControl7"
        LabelControl7.Size = New Drawing.Size(38, 13)
        LabelControl7.TabIndex = 62
        LabelControl7.Text = "BS(EN):"
        ' 
        ' RCD_BSEN
        ' 
        RCD_BSEN.Location = New Drawing.Point(275, 153)
        RCD_BSEN.Margin = New Padding(4)
        RCD_BSEN.Name = "RCD_BSEN"
        RCD_BSEN.Properties.Appearance.Font = New Drawing.Font("Microsoft Sans Serif", 8.25F)
        RCD_BSEN.Properties.Appearance.Options.UseFont = True
        RCD_BSEN.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        RCD_BSEN.Size = New Drawing.Size(145, 20)
        RCD_BSEN.TabIndex = 11
        ' 
        ' LabelControl2
        ' 
        LabelControl2.Appearance.Font = New Drawing.Font("Microsoft Sans Serif", 8.25F)
        LabelControl2.Appearance.Options.UseFont = True
        LabelControl2.Location = New Drawing.Point(9, 122)
        LabelControl2.Margin = New Padding(4)
        LabelControl2.Name = "LabelControl2"
        LabelControl2.Size = New Drawing.Size(174, 13)
        LabelControl2.TabIndex = 61
        LabelControl2.Text = "Circuit overcurrent protective device:"
        ' 
        ' LabelControl21
        ' 
        LabelControl21.Appearance.Font = New Drawing.Font("Microsoft Sans Serif", 8.25F)
        LabelControl21.Appearance.Options.UseFont = True
        LabelControl21.Location = New Drawing.Point(747, 122)
        LabelControl21.Margin = New Padding(4)
        LabelControl21.Name = "LabelControl21"
        LabelControl21.Size = New Drawing.Size(7, 13)
        LabelControl21.TabIndex = 53
        LabelControl21.Text = "A"
        ' 
        ' PD_Rating
        ' 
        PD_Rating.Location = New Drawing.Point(693, 119)
        PD_Rating.Margin = New Padding(4)
        PD_Rating.Name = "PD_Rating"
        PD_Rating.Properties.Appearance.Font = New Drawing.Font("Microsoft Sans Serif", 8.25F)
        PD_Rating.Properties.Appearance.Options.UseFont = True
        PD_Rating.Size = New Drawing.Size(50, 20)
        PD_Rating.TabIndex = 7
        ' 
        ' LabelControl20
        ' 
        LabelControl20.Appearance.Font = New Drawing.Font("Microsoft Sans Serif", 8.25F)
        LabelControl20.Appearance.Options.UseFont = True
        LabelControl20.Location = New Drawing.Point(648, 122)
        LabelControl20.Margin = New Padding(4)
        LabelControl20.Name = "LabelControl20"
        LabelControl20.Size = New Drawing.Size(34, 13)
        LabelControl20.TabIndex = 51
        LabelControl20.Text = "Rating:"
        ' 
        ' PD_Type
        ' 
        PD_Type.Location = New Drawing.Point(489, 119)
        PD_Type.Margin = New Padding(4)
        PD_Type.Name = "PD_Type"
        PD_Type.Properties.Appearance.Font = New Drawing.Font("Microsoft Sans Serif", 8.25F)
        PD_Type.Properties.Appearance.Options.UseFont = True
        PD_Type.Size = New Drawing.Size(140, 20)
        PD_Type.TabIndex = 6
        ' 
        ' LabelControl19
        ' 
        LabelControl19.Appearance.Font = New Drawing.Font("Microsoft Sans Serif", 8.25F)
        LabelControl19.Appearance.Options.UseFont = True
        LabelControl19.Location = New Drawing.Point(448, 122)
        LabelControl19.Margin = New Padding(4)
        LabelControl19.Name = "LabelControl19"
        LabelControl19.Size = New Drawing.Size(27, 13)
        LabelControl19.TabIndex = 49
        LabelControl19.Text = "Type:"
        ' 
        ' LabelControl18
        ' 
        LabelControl18.Appearance.Font = New Drawing.Font("Microsoft Sans Serif", 8.25F)
        LabelControl18.Appearance.Options.UseFont = True
        LabelControl18.Location = New Drawing.Point(227, 122)
        LabelControl18.Margin = New Padding(4)
        LabelControl18.Name = "LabelControl18"
        LabelControl18.Size = New Drawing.Size(38, 13)
        LabelControl18.TabIndex = 47
        LabelControl18.Text = "BS(EN):"
        ' 
        ' PD_BSEN
        ' 
        PD_BSEN.Location = New Drawing.Point(275, 119)
        PD_BSEN.Margin = New Padding(4)
        PD_BSEN.Name = "PD_BSEN"
        PD_BSEN.Properties.Appearance.Font = New Drawing.Font("Microsoft Sans Serif", 8.25F)
        PD_BSEN.Properties.Appearance.Options.UseFont = True
        PD_BSEN.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        PD_BSEN.Size = New Drawing.Size(145, 20)
        PD_BSEN.TabIndex = 5
        ' 
        ' GroupControl2
        ' 
        GroupControl2.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        GroupControl2.AppearanceCaption.Font = New Drawing.Font("Microsoft Sans Serif", 8.25F)
        GroupControl2.AppearanceCaption.Options.UseFont = True
        InitializeComponentPart2()
        InitializeComponentPart3()
        InitializeComponentPart4()
    End Sub

End Class
