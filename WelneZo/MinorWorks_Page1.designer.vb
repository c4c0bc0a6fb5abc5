Partial Class MinorWorks_Page1
    Inherits System.Windows.Forms.UserControl

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        components = New ComponentModel.Container()
        Dim resources As ComponentModel.ComponentResourceManager = New ComponentModel.ComponentResourceManager(GetType(MinorWorks_Page1))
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
        ComboBoxAFDD = New DevExpress.XtraEditors.ComboBoxEdit()
        LabelControl87 = New DevExpress.XtraEditors.LabelControl()
        LabelControl85 = New DevExpress.XtraEditors.LabelControl()
        TextBoxRingCPC = New MidaTraCommon.TextBoxEx()
        LabelControl86 = New DevExpress.XtraEditors.LabelControl()
        LabelControl45 = New DevExpress.XtraEditors.LabelControl()
        TextBoxRingNN = New MidaTraCommon.TextBoxEx()
        LabelControl47 = New DevExpress.XtraEditors.LabelControl()
        LabelControl17 = New DevExpress.XtraEditors.LabelControl()
        TextBoxRingLL = New MidaTraCommon.TextBoxEx()
        LabelControl31 = New DevExpress.XtraEditors.LabelControl()
        LabelControl16 = New DevExpress.XtraEditors.LabelControl()
        P3_RCD_button = New DevExpress.XtraEditors.ComboBoxEdit()
        P3_Polarity = New DevExpress.XtraEditors.ComboBoxEdit()
        P3_BondingSatisfactory = New DevExpress.XtraEditors.ComboBoxEdit()
        P3_EarthContinuity = New DevExpress.XtraEditors.ComboBoxEdit()
        P3_NecessaryInspection = New DevExpress.XtraEditors.ComboBoxEdit()
        LabelControl62 = New DevExpress.XtraEditors.LabelControl()
        P3_LE = New MidaTraCommon.TextBoxEx()
        LabelControl63 = New DevExpress.XtraEditors.LabelControl()
        LabelControl60 = New DevExpress.XtraEditors.LabelControl()
        P3_LL = New MidaTraCommon.TextBoxEx()
        LabelControl61 = New DevExpress.XtraEditors.LabelControl()
        LabelControl59 = New DevExpress.XtraEditors.LabelControl()
        LabelControl57 = New DevExpress.XtraEditors.LabelControl()
        P3_R2 = New MidaTraCommon.TextBoxEx()
        LabelControl58 = New DevExpress.XtraEditors.LabelControl()
        LabelControl54 = New DevExpress.XtraEditors.LabelControl()
        LabelControl53 = New DevExpress.XtraEditors.LabelControl()
        P3_R1_R2 = New MidaTraCommon.TextBoxEx()
        LabelControl52 = New DevExpress.XtraEditors.LabelControl()
        LabelControl51 = New DevExpress.XtraEditors.LabelControl()
        LabelControl50 = New DevExpress.XtraEditors.LabelControl()
        P3_MaxZs_Measured = New MidaTraCommon.TextBoxEx()
        LabelControl34 = New DevExpress.XtraEditors.LabelControl()
        LabelControl48 = New DevExpress.XtraEditors.LabelControl()
        LabelControl49 = New DevExpress.XtraEditors.LabelControl()
        LabelControl43 = New DevExpress.XtraEditors.LabelControl()
        LabelControl44 = New DevExpress.XtraEditors.LabelControl()
        LabelControl56 = New DevExpress.XtraEditors.LabelControl()
        LabelControl46 = New DevExpress.XtraEditors.LabelControl()
        P3_RCD_TIME = New MidaTraCommon.TextBoxEx()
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
        GroupControlClient.AppearanceCaption.Font = New Font("Microsoft Sans Serif", 8.25F)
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
        GroupControlClient.Location = New Point(6, 413)
        GroupControlClient.Margin = New Padding(4)
        GroupControlClient.Name = "GroupControlClient"
        GroupControlClient.Size = New Size(991, 219)
        GroupControlClient.TabIndex = 2
        GroupControlClient.Text = "PART2: PRESENCE AND ADEQUACY OF INSTALLATION EARTHING AND BONDING ARRANGEMENTS (Reg. 132.16)"
        ' 
        ' LabelControl15
        ' 
        LabelControl15.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl15.Appearance.Options.UseFont = True
        LabelControl15.Location = New Point(9, 185)
        LabelControl15.Margin = New Padding(4)
        LabelControl15.Name = "LabelControl15"
        LabelControl15.Size = New Size(191, 13)
        LabelControl15.TabIndex = 132
        LabelControl15.Text = "Main protective bonding conductor(s) to:"
        ' 
        ' TextEditOtherBonding
        ' 
        TextEditOtherBonding.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        TextEditOtherBonding.Location = New Point(815, 182)
        TextEditOtherBonding.Margin = New Padding(4)
        TextEditOtherBonding.Name = "TextEditOtherBonding"
        TextEditOtherBonding.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        TextEditOtherBonding.Properties.Appearance.Options.UseFont = True
        TextEditOtherBonding.Size = New Size(169, 20)
        TextEditOtherBonding.TabIndex = 131
        ' 
        ' LabelControl93
        ' 
        LabelControl93.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl93.Appearance.Options.UseFont = True
        LabelControl93.Location = New Point(778, 185)
        LabelControl93.Margin = New Padding(4)
        LabelControl93.Name = "LabelControl93"
        LabelControl93.Size = New Size(26, 13)
        LabelControl93.TabIndex = 130
        LabelControl93.Text = "Other"
        ' 
        ' ComboBoxEditStructureSteel
        ' 
        ComboBoxEditStructureSteel.Location = New Point(704, 185)
        ComboBoxEditStructureSteel.Margin = New Padding(4)
        ComboBoxEditStructureSteel.Name = "ComboBoxEditStructureSteel"
        ComboBoxEditStructureSteel.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        ComboBoxEditStructureSteel.Properties.Appearance.Options.UseFont = True
        ComboBoxEditStructureSteel.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        ComboBoxEditStructureSteel.Properties.Items.AddRange(New Object() {"✔", "✖", "N/A"})
        ComboBoxEditStructureSteel.Size = New Size(52, 20)
        ComboBoxEditStructureSteel.TabIndex = 128
        ' 
        ' LabelControl13
        ' 
        LabelControl13.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl13.Appearance.Options.UseFont = True
        LabelControl13.Location = New Point(609, 185)
        LabelControl13.Margin = New Padding(4)
        LabelControl13.Name = "LabelControl13"
        LabelControl13.Size = New Size(70, 13)
        LabelControl13.TabIndex = 127
        LabelControl13.Text = "Structural steel"
        ' 
        ' ComboBoxEditOil
        ' 
        ComboBoxEditOil.Location = New Point(525, 185)
        ComboBoxEditOil.Margin = New Padding(4)
        ComboBoxEditOil.Name = "ComboBoxEditOil"
        ComboBoxEditOil.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        ComboBoxEditOil.Properties.Appearance.Options.UseFont = True
        ComboBoxEditOil.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        ComboBoxEditOil.Properties.Items.AddRange(New Object() {"✔", "✖", "N/A"})
        ComboBoxEditOil.Size = New Size(52, 20)
        ComboBoxEditOil.TabIndex = 126
        ' 
        ' LabelControl10
        ' 
        LabelControl10.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl10.Appearance.Options.UseFont = True
        LabelControl10.Location = New Point(501, 185)
        LabelControl10.Margin = New Padding(4)
        LabelControl10.Name = "LabelControl10"
        LabelControl10.Size = New Size(12, 13)
        LabelControl10.TabIndex = 125
        LabelControl10.Text = "Oil"
        ' 
        ' ComboBoxEditGas
        ' 
        ComboBoxEditGas.Location = New Point(414, 185)
        ComboBoxEditGas.Margin = New Padding(4)
        ComboBoxEditGas.Name = "ComboBoxEditGas"
        ComboBoxEditGas.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        ComboBoxEditGas.Properties.Appearance.Options.UseFont = True
        ComboBoxEditGas.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        ComboBoxEditGas.Properties.Items.AddRange(New Object() {"✔", "✖", "N/A"})
        ComboBoxEditGas.Size = New Size(52, 20)
        ComboBoxEditGas.TabIndex = 124
        ' 
        ' LabelControl9
        ' 
        LabelControl9.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl9.Appearance.Options.UseFont = True
        LabelControl9.Location = New Point(381, 185)
        LabelControl9.Margin = New Padding(4)
        LabelControl9.Name = "LabelControl9"
        LabelControl9.Size = New Size(19, 13)
        LabelControl9.TabIndex = 123
        LabelControl9.Text = "Gas"
        ' 
        ' ComboBoxEditWater
        ' 
        ComboBoxEditWater.Location = New Point(302, 185)
        ComboBoxEditWater.Margin = New Padding(4)
        ComboBoxEditWater.Name = "ComboBoxEditWater"
        ComboBoxEditWater.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        ComboBoxEditWater.Properties.Appearance.Options.UseFont = True
        ComboBoxEditWater.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        ComboBoxEditWater.Properties.Items.AddRange(New Object() {"✔", "✖", "N/A"})
        ComboBoxEditWater.Size = New Size(52, 20)
        ComboBoxEditWater.TabIndex = 122
        ' 
        ' LabelControl8
        ' 
        LabelControl8.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl8.Appearance.Options.UseFont = True
        LabelControl8.Location = New Point(258, 185)
        LabelControl8.Margin = New Padding(4)
        LabelControl8.Name = "LabelControl8"
        LabelControl8.Size = New Size(29, 13)
        LabelControl8.TabIndex = 121
        LabelControl8.Text = "Water"
        ' 
        ' ComboBoxEarthing
        ' 
        ComboBoxEarthing.Location = New Point(133, 146)
        ComboBoxEarthing.Margin = New Padding(4)
        ComboBoxEarthing.Name = "ComboBoxEarthing"
        ComboBoxEarthing.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        ComboBoxEarthing.Properties.Appearance.Options.UseFont = True
        ComboBoxEarthing.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        ComboBoxEarthing.Properties.Items.AddRange(New Object() {"✔", "✖", "N/A"})
        ComboBoxEarthing.Size = New Size(52, 20)
        ComboBoxEarthing.TabIndex = 3
        ' 
        ' LabelControl88
        ' 
        LabelControl88.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl88.Appearance.Options.UseFont = True
        LabelControl88.Location = New Point(9, 146)
        LabelControl88.Margin = New Padding(4)
        LabelControl88.Name = "LabelControl88"
        LabelControl88.Size = New Size(93, 13)
        LabelControl88.TabIndex = 119
        LabelControl88.Text = "Earthing conductor:"
        ' 
        ' LabelControl1
        ' 
        LabelControl1.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl1.Appearance.Options.UseFont = True
        LabelControl1.Location = New Point(7, 110)
        LabelControl1.Margin = New Padding(4)
        LabelControl1.Name = "LabelControl1"
        LabelControl1.Size = New Size(239, 13)
        LabelControl1.TabIndex = 104
        LabelControl1.Text = "Presence of adequate main protective conductors:"
        ' 
        ' LabelControl78
        ' 
        LabelControl78.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl78.Appearance.Options.UseFont = True
        LabelControl78.Location = New Point(540, 75)
        LabelControl78.Margin = New Padding(4)
        LabelControl78.Name = "LabelControl78"
        LabelControl78.Size = New Size(9, 13)
        LabelControl78.TabIndex = 91
        LabelControl78.Text = "Ω"
        ' 
        ' TextEditZdb
        ' 
        TextEditZdb.Location = New Point(484, 72)
        TextEditZdb.Margin = New Padding(4)
        TextEditZdb.Name = "TextEditZdb"
        TextEditZdb.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        TextEditZdb.Properties.Appearance.Options.UseFont = True
        TextEditZdb.Size = New Size(50, 20)
        TextEditZdb.TabIndex = 2
        ' 
        ' LabelControl77
        ' 
        LabelControl77.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl77.Appearance.Options.UseFont = True
        LabelControl77.Location = New Point(7, 72)
        LabelControl77.Margin = New Padding(4)
        LabelControl77.Name = "LabelControl77"
        LabelControl77.Size = New Size(370, 13)
        LabelControl77.TabIndex = 89
        LabelControl77.Text = "Earth fault loop impedance at distribution board (Zdb) supplying the final circuit:"
        ' 
        ' RadioGroupEarthingArrangments
        ' 
        RadioGroupEarthingArrangments.Location = New Point(265, 37)
        RadioGroupEarthingArrangments.Margin = New Padding(4)
        RadioGroupEarthingArrangments.Name = "RadioGroupEarthingArrangments"
        RadioGroupEarthingArrangments.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        RadioGroupEarthingArrangments.Properties.Appearance.Options.UseFont = True
        RadioGroupEarthingArrangments.Properties.Columns = 5
        RadioGroupEarthingArrangments.Properties.Items.AddRange(New DevExpress.XtraEditors.Controls.RadioGroupItem() {New DevExpress.XtraEditors.Controls.RadioGroupItem(Nothing, "TN-S"), New DevExpress.XtraEditors.Controls.RadioGroupItem(Nothing, "TN-C-S"), New DevExpress.XtraEditors.Controls.RadioGroupItem(Nothing, "TN-C"), New DevExpress.XtraEditors.Controls.RadioGroupItem(Nothing, "TT"), New DevExpress.XtraEditors.Controls.RadioGroupItem(Nothing, "IT")})
        RadioGroupEarthingArrangments.Size = New Size(552, 28)
        RadioGroupEarthingArrangments.TabIndex = 1
        ' 
        ' LabelControlClient
        ' 
        LabelControlClient.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControlClient.Appearance.Options.UseFont = True
        LabelControlClient.Location = New Point(7, 40)
        LabelControlClient.Margin = New Padding(4)
        LabelControlClient.Name = "LabelControlClient"
        LabelControlClient.Size = New Size(145, 13)
        LabelControlClient.TabIndex = 1
        LabelControlClient.Text = "System earthing arrangements:"
        ' 
        ' LabelControl23
        ' 
        LabelControl23.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl23.Appearance.Options.UseFont = True
        LabelControl23.Location = New Point(660, 180)
        LabelControl23.Margin = New Padding(4)
        LabelControl23.Name = "LabelControl23"
        LabelControl23.Size = New Size(20, 13)
        LabelControl23.TabIndex = 87
        LabelControl23.Text = "mm²"
        ' 
        ' LabelControl22
        ' 
        LabelControl22.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl22.Appearance.Options.UseFont = True
        LabelControl22.Location = New Point(429, 181)
        LabelControl22.Margin = New Padding(4)
        LabelControl22.Name = "LabelControl22"
        LabelControl22.Size = New Size(20, 13)
        LabelControl22.TabIndex = 86
        LabelControl22.Text = "mm²"
        ' 
        ' CPC
        ' 
        CPC.Location = New Point(548, 182)
        CPC.Margin = New Padding(4)
        CPC.Name = "CPC"
        CPC.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        CPC.Properties.Appearance.Options.UseFont = True
        CPC.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        CPC.Size = New Size(109, 20)
        CPC.TabIndex = 12
        ' 
        ' LabelControl12
        ' 
        LabelControl12.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl12.Appearance.Options.UseFont = True
        LabelControl12.Location = New Point(490, 185)
        LabelControl12.Margin = New Padding(4)
        LabelControl12.Name = "LabelControl12"
        LabelControl12.Size = New Size(44, 13)
        LabelControl12.TabIndex = 77
        LabelControl12.Text = "CPC csa:"
        ' 
        ' Live
        ' 
        Live.Location = New Point(316, 182)
        Live.Margin = New Padding(4)
        Live.Name = "Live"
        Live.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        Live.Properties.Appearance.Options.UseFont = True
        Live.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Live.Size = New Size(109, 20)
        Live.TabIndex = 11
        ' 
        ' LabelControl11
        ' 
        LabelControl11.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl11.Appearance.Options.UseFont = True
        LabelControl11.Location = New Point(258, 185)
        LabelControl11.Margin = New Padding(4)
        LabelControl11.Name = "LabelControl11"
        LabelControl11.Size = New Size(43, 13)
        LabelControl11.TabIndex = 75
        LabelControl11.Text = "Live csa:"
        ' 
        ' LabelControl3
        ' 
        LabelControl3.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl3.Appearance.Options.UseFont = True
        LabelControl3.Location = New Point(9, 143)
        LabelControl3.Margin = New Padding(4)
        LabelControl3.Name = "LabelControl3"
        LabelControl3.Size = New Size(180, 13)
        LabelControl3.TabIndex = 69
        LabelControl3.Text = "Residual current device (if applicable):"
        ' 
        ' LabelControl4
        ' 
        LabelControl4.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl4.Appearance.Options.UseFont = True
        LabelControl4.Location = New Point(853, 143)
        LabelControl4.Margin = New Padding(4)
        LabelControl4.Name = "LabelControl4"
        LabelControl4.Size = New Size(15, 13)
        LabelControl4.TabIndex = 68
        LabelControl4.Text = "mA"
        ' 
        ' RCD_IDn
        ' 
        RCD_IDn.Location = New Point(794, 143)
        RCD_IDn.Margin = New Padding(4)
        RCD_IDn.Name = "RCD_IDn"
        RCD_IDn.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        RCD_IDn.Properties.Appearance.Options.UseFont = True
        RCD_IDn.Size = New Size(50, 20)
        RCD_IDn.TabIndex = 10
        ' 
        ' LabelControl5
        ' 
        LabelControl5.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl5.Appearance.Options.UseFont = True
        LabelControl5.Location = New Point(715, 146)
        LabelControl5.Margin = New Padding(4)
        LabelControl5.Name = "LabelControl5"
        LabelControl5.Size = New Size(58, 13)
        LabelControl5.TabIndex = 66
        LabelControl5.Text = "Rating (lΔn):"
        ' 
        ' RCD_Type
        ' 
        RCD_Type.Location = New Point(548, 143)
        RCD_Type.Margin = New Padding(4)
        RCD_Type.Name = "RCD_Type"
        RCD_Type.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        RCD_Type.Properties.Appearance.Options.UseFont = True
        RCD_Type.Size = New Size(140, 20)
        RCD_Type.TabIndex = 9
        ' 
        ' LabelControl6
        ' 
        LabelControl6.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl6.Appearance.Options.UseFont = True
        LabelControl6.Location = New Point(490, 146)
        LabelControl6.Margin = New Padding(4)
        LabelControl6.Name = "LabelControl6"
        LabelControl6.Size = New Size(27, 13)
        LabelControl6.TabIndex = 64
        LabelControl6.Text = "Type:"
        ' 
        ' LabelControl7
        ' 
        LabelControl7.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl7.Appearance.Options.UseFont = True
        LabelControl7.Location = New Point(256, 146)
        LabelControl7.Margin = New Padding(4)
        LabelControl7.Name = "LabelControl7"
        LabelControl7.Size = New Size(38, 13)
        LabelControl7.TabIndex = 62
        LabelControl7.Text = "BS(EN):"
        ' 
        ' RCD_BSEN
        ' 
        RCD_BSEN.Location = New Point(316, 143)
        RCD_BSEN.Margin = New Padding(4)
        RCD_BSEN.Name = "RCD_BSEN"
        RCD_BSEN.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        RCD_BSEN.Properties.Appearance.Options.UseFont = True
        RCD_BSEN.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        RCD_BSEN.Size = New Size(145, 20)
        RCD_BSEN.TabIndex = 8
        ' 
        ' LabelControl2
        ' 
        LabelControl2.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl2.Appearance.Options.UseFont = True
        LabelControl2.Location = New Point(9, 107)
        LabelControl2.Margin = New Padding(4)
        LabelControl2.Name = "LabelControl2"
        LabelControl2.Size = New Size(174, 13)
        LabelControl2.TabIndex = 61
        LabelControl2.Text = "Circuit overcurrent protective device:"
        ' 
        ' LabelControl21
        ' 
        LabelControl21.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl21.Appearance.Options.UseFont = True
        LabelControl21.Location = New Point(853, 107)
        LabelControl21.Margin = New Padding(4)
        LabelControl21.Name = "LabelControl21"
        LabelControl21.Size = New Size(7, 13)
        LabelControl21.TabIndex = 53
        LabelControl21.Text = "A"
        ' 
        ' PD_Rating
        ' 
        PD_Rating.Location = New Point(794, 107)
        PD_Rating.Margin = New Padding(4)
        PD_Rating.Name = "PD_Rating"
        PD_Rating.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        PD_Rating.Properties.Appearance.Options.UseFont = True
        PD_Rating.Size = New Size(50, 20)
        PD_Rating.TabIndex = 7
        ' 
        ' LabelControl20
        ' 
        LabelControl20.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl20.Appearance.Options.UseFont = True
        LabelControl20.Location = New Point(715, 110)
        LabelControl20.Margin = New Padding(4)
        LabelControl20.Name = "LabelControl20"
        LabelControl20.Size = New Size(34, 13)
        LabelControl20.TabIndex = 51
        LabelControl20.Text = "Rating:"
        ' 
        ' PD_Type
        ' 
        PD_Type.Location = New Point(548, 107)
        PD_Type.Margin = New Padding(4)
        PD_Type.Name = "PD_Type"
        PD_Type.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        PD_Type.Properties.Appearance.Options.UseFont = True
        PD_Type.Size = New Size(140, 20)
        PD_Type.TabIndex = 6
        ' 
        ' LabelControl19
        ' 
        LabelControl19.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl19.Appearance.Options.UseFont = True
        LabelControl19.Location = New Point(490, 110)
        LabelControl19.Margin = New Padding(4)
        LabelControl19.Name = "LabelControl19"
        LabelControl19.Size = New Size(27, 13)
        LabelControl19.TabIndex = 49
        LabelControl19.Text = "Type:"
        ' 
        ' LabelControl18
        ' 
        LabelControl18.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl18.Appearance.Options.UseFont = True
        LabelControl18.Location = New Point(256, 110)
        LabelControl18.Margin = New Padding(4)
        LabelControl18.Name = "LabelControl18"
        LabelControl18.Size = New Size(38, 13)
        LabelControl18.TabIndex = 47
        LabelControl18.Text = "BS(EN):"
        ' 
        ' PD_BSEN
        ' 
        PD_BSEN.Location = New Point(316, 107)
        PD_BSEN.Margin = New Padding(4)
        PD_BSEN.Name = "PD_BSEN"
        PD_BSEN.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        PD_BSEN.Properties.Appearance.Options.UseFont = True
        PD_BSEN.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        PD_BSEN.Size = New Size(145, 20)
        PD_BSEN.TabIndex = 5
        ' 
        ' GroupControl2
        ' 
        GroupControl2.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        GroupControl2.AppearanceCaption.Font = New Font("Microsoft Sans Serif", 8.25F)
        GroupControl2.AppearanceCaption.Options.UseFont = True
        GroupControl2.Controls.Add(DropDownButton1)
        GroupControl2.Controls.Add(SimpleButton5)
        GroupControl2.Controls.Add(RiskAssessment)
        GroupControl2.Controls.Add(LabelControl30)
        GroupControl2.Controls.Add(DateCompleted)
        GroupControl2.Controls.Add(CommentsOnExisting)
        GroupControl2.Controls.Add(LabelControl29)
        GroupControl2.Controls.Add(DetailsOfTheDeparture)
        GroupControl2.Controls.Add(LabelControl28)
        GroupControl2.Controls.Add(DescriptionOfWork)
        GroupControl2.Controls.Add(LabelControl27)
        GroupControl2.Controls.Add(InstallationPostCode)
        GroupControl2.Controls.Add(LabelControl26)
        GroupControl2.Controls.Add(InstallationAddress)
        GroupControl2.Controls.Add(ClientPostCode)
        GroupControl2.Controls.Add(LabelControl14)
        GroupControl2.Controls.Add(LabelControl24)
        GroupControl2.Controls.Add(ClientAddress)
        GroupControl2.Controls.Add(LabelControl25)
        GroupControl2.Location = New Point(6, 11)
        GroupControl2.Margin = New Padding(4)
        GroupControl2.Name = "GroupControl2"
        GroupControl2.Size = New Size(990, 397)
        GroupControl2.TabIndex = 1
        GroupControl2.Text = "PART1: DESCRIPTION OF THE MINOR WORKS"
        ' 
        ' DropDownButton1
        ' 
        DropDownButton1.DropDownControl = PopupMenu1
        DropDownButton1.Location = New Point(660, 34)
        DropDownButton1.Name = "DropDownButton1"
        DropDownButton1.Size = New Size(56, 23)
        DropDownButton1.TabIndex = 73
        DropDownButton1.TabStop = False
        DropDownButton1.Text = "..."
        ' 
        ' PopupMenu1
        ' 
        PopupMenu1.Manager = BarManager1
        PopupMenu1.Name = "PopupMenu1"
        ' 
        ' BarManager1
        ' 
        BarManager1.DockControls.Add(barDockControlTop)
        BarManager1.DockControls.Add(barDockControlBottom)
        BarManager1.DockControls.Add(barDockControlLeft)
        BarManager1.DockControls.Add(barDockControlRight)
        BarManager1.Form = Me
        BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {BarButtonItem1, BarButtonItem2, BarButtonItem3, BarButtonItem4, BarButtonItem5, BarButtonItem6, BarButtonItem7, BarButtonItem8, BarButtonItem9})
        BarManager1.MaxItemId = 9
        ' 
        ' barDockControlTop
        ' 
        barDockControlTop.CausesValidation = False
        barDockControlTop.Dock = DockStyle.Top
        barDockControlTop.Location = New Point(0, 0)
        barDockControlTop.Manager = BarManager1
        barDockControlTop.Size = New Size(1000, 0)
        ' 
        ' barDockControlBottom
        ' 
        barDockControlBottom.CausesValidation = False
        barDockControlBottom.Dock = DockStyle.Bottom
        barDockControlBottom.Location = New Point(0, 1728)
        barDockControlBottom.Manager = BarManager1
        barDockControlBottom.Size = New Size(1000, 0)
        ' 
        ' barDockControlLeft
        ' 
        barDockControlLeft.CausesValidation = False
        barDockControlLeft.Dock = DockStyle.Left
        barDockControlLeft.Location = New Point(0, 0)
        barDockControlLeft.Manager = BarManager1
        barDockControlLeft.Size = New Size(0, 1728)
        ' 
        ' barDockControlRight
        ' 
        barDockControlRight.CausesValidation = False
        barDockControlRight.Dock = DockStyle.Right
        barDockControlRight.Location = New Point(1000, 0)
        barDockControlRight.Manager = BarManager1
        barDockControlRight.Size = New Size(0, 1728)
        ' 
        ' BarButtonItem1
        ' 
        BarButtonItem1.Caption = "Select Installation Address"
        BarButtonItem1.Id = 0
        BarButtonItem1.Name = "BarButtonItem1"
        ' 
        ' BarButtonItem2
        ' 
        BarButtonItem2.Caption = "Copy from Client Address"
        BarButtonItem2.Id = 1
        BarButtonItem2.Name = "BarButtonItem2"
        ' 
        ' BarButtonItem3
        ' 
        BarButtonItem3.Caption = "100% of the installation."
        BarButtonItem3.Id = 2
        BarButtonItem3.Name = "BarButtonItem3"
        ' 
        ' BarButtonItem4
        ' 
        BarButtonItem4.Caption = "50% of the installation in accordance with item 3.8.4 of Guidance Note 3."
        BarButtonItem4.Id = 3
        BarButtonItem4.Name = "BarButtonItem4"
        ' 
        ' BarButtonItem5
        ' 
        BarButtonItem5.Caption = "25% of the installation in accordance with item 3.8.4 of Guidance Note 3."
        BarButtonItem5.Id = 4
        BarButtonItem5.Name = "BarButtonItem5"
        ' 
        ' BarButtonItem6
        ' 
        BarButtonItem6.Caption = "Sub mains only as agreed."
        BarButtonItem6.Id = 5
        BarButtonItem6.Name = "BarButtonItem6"
        ' 
        ' BarButtonItem7
        ' 
        BarButtonItem7.Caption = "Sub mains and all associated circuits."
        BarButtonItem7.Id = 6
        BarButtonItem7.Name = "BarButtonItem7"
        ' 
        ' BarButtonItem8
        ' 
        BarButtonItem8.Caption = "Visual inspection only."
        BarButtonItem8.Id = 7
        BarButtonItem8.Name = "BarButtonItem8"
        ' 
        ' BarButtonItem9
        ' 
        BarButtonItem9.Caption = "None."
        BarButtonItem9.Id = 8
        BarButtonItem9.Name = "BarButtonItem9"
        ' 
        ' SimpleButton5
        ' 
        SimpleButton5.Location = New Point(62, 32)
        SimpleButton5.Margin = New Padding(4)
        SimpleButton5.Name = "SimpleButton5"
        SimpleButton5.Size = New Size(35, 28)
        SimpleButton5.TabIndex = 61
        SimpleButton5.TabStop = False
        SimpleButton5.Text = "..."
        ' 
        ' RiskAssessment
        ' 
        RiskAssessment.Location = New Point(209, 279)
        RiskAssessment.Margin = New Padding(4)
        RiskAssessment.Name = "RiskAssessment"
        RiskAssessment.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        RiskAssessment.Properties.Appearance.Options.UseFont = True
        RiskAssessment.Properties.Caption = "Risk assessment attached (Where applicable, a suitable risk assessment(s) must be attached to the Certificate)"
        RiskAssessment.Size = New Size(816, 20)
        RiskAssessment.TabIndex = 9
        ' 
        ' LabelControl30
        ' 
        LabelControl30.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl30.Appearance.Options.UseFont = True
        LabelControl30.Location = New Point(6, 366)
        LabelControl30.Margin = New Padding(4)
        LabelControl30.Name = "LabelControl30"
        LabelControl30.Size = New Size(137, 13)
        LabelControl30.TabIndex = 60
        LabelControl30.Text = "Date minor works completed:"
        ' 
        ' DateCompleted
        ' 
        DateCompleted.EditValue = Nothing
        DateCompleted.Location = New Point(209, 365)
        DateCompleted.Margin = New Padding(4)
        DateCompleted.Name = "DateCompleted"
        DateCompleted.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        DateCompleted.Properties.Appearance.Options.UseFont = True
        DateCompleted.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        DateCompleted.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        DateCompleted.Properties.DisplayFormat.FormatString = ""
        DateCompleted.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        DateCompleted.Properties.EditFormat.FormatString = "dd/MM/yyyy"
        DateCompleted.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        DateCompleted.Properties.Mask.UseMaskAsDisplayFormat = True
        DateCompleted.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
        DateCompleted.Size = New Size(143, 20)
        DateCompleted.TabIndex = 11
        ' 
        ' CommentsOnExisting
        ' 
        CommentsOnExisting.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        CommentsOnExisting.Location = New Point(209, 304)
        CommentsOnExisting.Margin = New Padding(4)
        CommentsOnExisting.Name = "CommentsOnExisting"
        CommentsOnExisting.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        CommentsOnExisting.Properties.Appearance.Options.UseFont = True
        CommentsOnExisting.Size = New Size(770, 50)
        CommentsOnExisting.TabIndex = 10
        ' 
        ' LabelControl29
        ' 
        LabelControl29.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl29.Appearance.Options.UseFont = True
        LabelControl29.Location = New Point(6, 305)
        LabelControl29.Margin = New Padding(4)
        LabelControl29.Name = "LabelControl29"
        LabelControl29.Size = New Size(152, 39)
        LabelControl29.TabIndex = 28
        LabelControl29.Text = "Comments on (including any " & vbCrLf & "defects observed in) the existing" & vbCrLf & "installation (Reg. 644.1.2):"
        ' 
        ' DetailsOfTheDeparture
        ' 
        DetailsOfTheDeparture.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        DetailsOfTheDeparture.Location = New Point(209, 208)
        DetailsOfTheDeparture.Margin = New Padding(4)
        DetailsOfTheDeparture.Name = "DetailsOfTheDeparture"
        DetailsOfTheDeparture.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        DetailsOfTheDeparture.Properties.Appearance.Options.UseFont = True
        DetailsOfTheDeparture.Size = New Size(770, 66)
        DetailsOfTheDeparture.TabIndex = 6
        ' 
        ' LabelControl28
        ' 
        LabelControl28.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl28.Appearance.Options.UseFont = True
        LabelControl28.Location = New Point(6, 210)
        LabelControl28.Margin = New Padding(4)
        LabelControl28.Name = "LabelControl28"
        LabelControl28.Size = New Size(155, 52)
        LabelControl28.TabIndex = 26
        LabelControl28.Text = "Details of departures, if any," & vbCrLf & "from BS 7671:2018 for the" & vbCrLf & "circuit altered or extended" & vbCrLf & "(Reg. 120.3, 133.1.3 and 133.5):"
        ' 
        ' DescriptionOfWork
        ' 
        DescriptionOfWork.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        DescriptionOfWork.Location = New Point(209, 136)
        DescriptionOfWork.Margin = New Padding(4)
        DescriptionOfWork.Name = "DescriptionOfWork"
        DescriptionOfWork.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        DescriptionOfWork.Properties.Appearance.Options.UseFont = True
        DescriptionOfWork.Size = New Size(770, 65)
        DescriptionOfWork.TabIndex = 5
        ' 
        ' LabelControl27
        ' 
        LabelControl27.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl27.Appearance.Options.UseFont = True
        LabelControl27.Location = New Point(6, 137)
        LabelControl27.Margin = New Padding(4)
        LabelControl27.Name = "LabelControl27"
        LabelControl27.Size = New Size(142, 13)
        LabelControl27.TabIndex = 16
        LabelControl27.Text = "Description of the minor works"
        ' 
        ' InstallationPostCode
        ' 
        InstallationPostCode.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        InstallationPostCode.Location = New Point(842, 97)
        InstallationPostCode.Margin = New Padding(4)
        InstallationPostCode.Name = "InstallationPostCode"
        InstallationPostCode.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        InstallationPostCode.Properties.Appearance.Options.UseFont = True
        InstallationPostCode.Size = New Size(138, 20)
        InstallationPostCode.TabIndex = 4
        ' 
        ' LabelControl26
        ' 
        LabelControl26.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        LabelControl26.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl26.Appearance.Options.UseFont = True
        LabelControl26.Location = New Point(588, 32)
        LabelControl26.Margin = New Padding(4)
        LabelControl26.Name = "LabelControl26"
        LabelControl26.Size = New Size(50, 26)
        LabelControl26.TabIndex = 12
        LabelControl26.Text = "Installation" & vbCrLf & "address"
        ' 
        ' InstallationAddress
        ' 
        InstallationAddress.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        InstallationAddress.Location = New Point(723, 30)
        InstallationAddress.Margin = New Padding(4)
        InstallationAddress.Name = "InstallationAddress"
        InstallationAddress.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        InstallationAddress.Properties.Appearance.Options.UseFont = True
        InstallationAddress.Size = New Size(256, 59)
        InstallationAddress.TabIndex = 3
        ' 
        ' ClientPostCode
        ' 
        ClientPostCode.Location = New Point(426, 97)
        ClientPostCode.Margin = New Padding(4)
        ClientPostCode.Name = "ClientPostCode"
        ClientPostCode.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        ClientPostCode.Properties.Appearance.Options.UseFont = True
        ClientPostCode.Size = New Size(135, 20)
        ClientPostCode.TabIndex = 2
        ' 
        ' LabelControl14
        ' 
        LabelControl14.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl14.Appearance.Options.UseFont = True
        LabelControl14.Location = New Point(373, 102)
        LabelControl14.Margin = New Padding(4)
        LabelControl14.Name = "LabelControl14"
        LabelControl14.Size = New Size(45, 13)
        LabelControl14.TabIndex = 10
        LabelControl14.Text = "Postcode"
        ' 
        ' LabelControl24
        ' 
        LabelControl24.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl24.Appearance.Options.UseFont = True
        LabelControl24.Location = New Point(6, 27)
        LabelControl24.Margin = New Padding(4)
        LabelControl24.Name = "LabelControl24"
        LabelControl24.Size = New Size(37, 26)
        LabelControl24.TabIndex = 7
        LabelControl24.Text = "Client" & vbCrLf & "address"
        ' 
        ' ClientAddress
        ' 
        ClientAddress.Location = New Point(102, 33)
        ClientAddress.Margin = New Padding(4)
        ClientAddress.Name = "ClientAddress"
        ClientAddress.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        ClientAddress.Properties.Appearance.Options.UseFont = True
        ClientAddress.Size = New Size(459, 59)
        ClientAddress.TabIndex = 1
        ' 
        ' LabelControl25
        ' 
        LabelControl25.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        LabelControl25.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl25.Appearance.Options.UseFont = True
        LabelControl25.Location = New Point(782, 102)
        LabelControl25.Margin = New Padding(4)
        LabelControl25.Name = "LabelControl25"
        LabelControl25.Size = New Size(45, 13)
        LabelControl25.TabIndex = 74
        LabelControl25.Text = "Postcode"
        ' 
        ' GroupControl1
        ' 
        GroupControl1.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        GroupControl1.AppearanceCaption.Font = New Font("Microsoft Sans Serif", 8.25F)
        GroupControl1.AppearanceCaption.Options.UseFont = True
        GroupControl1.Controls.Add(ComboBoxAFDD)
        GroupControl1.Controls.Add(LabelControl87)
        GroupControl1.Controls.Add(LabelControl85)
        GroupControl1.Controls.Add(TextBoxRingCPC)
        GroupControl1.Controls.Add(LabelControl86)
        GroupControl1.Controls.Add(LabelControl45)
        GroupControl1.Controls.Add(TextBoxRingNN)
        GroupControl1.Controls.Add(LabelControl47)
        GroupControl1.Controls.Add(LabelControl17)
        GroupControl1.Controls.Add(TextBoxRingLL)
        GroupControl1.Controls.Add(LabelControl31)
        GroupControl1.Controls.Add(LabelControl16)
        GroupControl1.Controls.Add(P3_RCD_button)
        GroupControl1.Controls.Add(P3_Polarity)
        GroupControl1.Controls.Add(P3_BondingSatisfactory)
        GroupControl1.Controls.Add(P3_EarthContinuity)
        GroupControl1.Controls.Add(P3_NecessaryInspection)
        GroupControl1.Controls.Add(LabelControl62)
        GroupControl1.Controls.Add(P3_LE)
        GroupControl1.Controls.Add(LabelControl63)
        GroupControl1.Controls.Add(LabelControl60)
        GroupControl1.Controls.Add(P3_LL)
        GroupControl1.Controls.Add(LabelControl61)
        GroupControl1.Controls.Add(LabelControl59)
        GroupControl1.Controls.Add(LabelControl57)
        GroupControl1.Controls.Add(P3_R2)
        GroupControl1.Controls.Add(LabelControl58)
        GroupControl1.Controls.Add(LabelControl54)
        GroupControl1.Controls.Add(LabelControl53)
        GroupControl1.Controls.Add(P3_R1_R2)
        GroupControl1.Controls.Add(LabelControl52)
        GroupControl1.Controls.Add(LabelControl51)
        GroupControl1.Controls.Add(LabelControl50)
        GroupControl1.Controls.Add(P3_MaxZs_Measured)
        GroupControl1.Controls.Add(LabelControl34)
        GroupControl1.Controls.Add(LabelControl48)
        GroupControl1.Controls.Add(LabelControl49)
        GroupControl1.Controls.Add(LabelControl43)
        GroupControl1.Controls.Add(LabelControl44)
        GroupControl1.Controls.Add(LabelControl56)
        GroupControl1.Controls.Add(LabelControl46)
        GroupControl1.Controls.Add(P3_RCD_TIME)
        GroupControl1.Controls.Add(LabelControl55)
        GroupControl1.Controls.Add(GroupBox4)
        GroupControl1.Controls.Add(GroupBox2)
        GroupControl1.Location = New Point(7, 866)
        GroupControl1.Margin = New Padding(4)
        GroupControl1.Name = "GroupControl1"
        GroupControl1.Size = New Size(990, 346)
        GroupControl1.TabIndex = 4
        GroupControl1.Text = "PART4: TEST RESULTS FOR THE CIRCUIT ALTERED OR EXTENDED (WHERE RELEVANT AND PRACT" & "ICABLE)"
        ' 
        ' ComboBoxAFDD
        ' 
        ComboBoxAFDD.Location = New Point(473, 294)
        ComboBoxAFDD.Margin = New Padding(4)
        ComboBoxAFDD.Name = "ComboBoxAFDD"
        ComboBoxAFDD.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        ComboBoxAFDD.Properties.Appearance.Options.UseFont = True
        ComboBoxAFDD.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        ComboBoxAFDD.Properties.Items.AddRange(New Object() {"✔", "✖", "N/A"})
        ComboBoxAFDD.Size = New Size(60, 20)
        ComboBoxAFDD.TabIndex = 15
        ' 
        ' LabelControl87
        ' 
        LabelControl87.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl87.Appearance.Options.UseFont = True
        LabelControl87.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        LabelControl87.Location = New Point(473, 249)
        LabelControl87.Margin = New Padding(4)
        LabelControl87.Name = "LabelControl87"
        LabelControl87.Size = New Size(115, 37)
        LabelControl87.TabIndex = 90
        LabelControl87.Text = "AFDD operation" & vbCrLf & "(if applicable):"
        ' 
        ' LabelControl85
        ' 
        LabelControl85.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl85.Appearance.Options.UseFont = True
        LabelControl85.Location = New Point(421, 222)
        LabelControl85.Margin = New Padding(4)
        LabelControl85.Name = "LabelControl85"
        LabelControl85.Size = New Size(9, 13)
        LabelControl85.TabIndex = 89
        LabelControl85.Text = "Ω"
        ' 
        ' TextBoxRingCPC
        ' 
        TextBoxRingCPC.Font = New Font("Microsoft Sans Serif", 8.25F)
        TextBoxRingCPC.Location = New Point(356, 217)
        TextBoxRingCPC.Margin = New Padding(4)
        TextBoxRingCPC.Name = "TextBoxRingCPC"
        TextBoxRingCPC.Size = New Size(60, 20)
        TextBoxRingCPC.TabIndex = 10
        ' 
        ' LabelControl86
        ' 
        LabelControl86.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl86.Appearance.Options.UseFont = True
        LabelControl86.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        LabelControl86.Location = New Point(300, 215)
        LabelControl86.Margin = New Padding(4)
        LabelControl86.Name = "LabelControl86"
        LabelControl86.Size = New Size(59, 24)
        LabelControl86.TabIndex = 88
        LabelControl86.Text = "cpc/cpc:"
        ' 
        ' LabelControl45
        ' 
        LabelControl45.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(161))
        LabelControl45.Appearance.Options.UseFont = True
        LabelControl45.Location = New Point(252, 224)
        LabelControl45.Margin = New Padding(4)
        LabelControl45.Name = "LabelControl45"
        LabelControl45.Size = New Size(9, 13)
        LabelControl45.TabIndex = 86
        LabelControl45.Text = "Ω"
        ' 
        ' TextBoxRingNN
        ' 
        TextBoxRingNN.Font = New Font("Microsoft Sans Serif", 8.25F)
        TextBoxRingNN.Location = New Point(187, 219)
        TextBoxRingNN.Margin = New Padding(4)
        TextBoxRingNN.Name = "TextBoxRingNN"
        TextBoxRingNN.Size = New Size(60, 20)
        TextBoxRingNN.TabIndex = 9
        ' 
        ' LabelControl47
        ' 
        LabelControl47.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl47.Appearance.Options.UseFont = True
        LabelControl47.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        LabelControl47.Location = New Point(156, 218)
        LabelControl47.Margin = New Padding(4)
        LabelControl47.Name = "LabelControl47"
        LabelControl47.Size = New Size(29, 24)
        LabelControl47.TabIndex = 85
        LabelControl47.Text = "N/N:"
        ' 
        ' LabelControl17
        ' 
        LabelControl17.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl17.Appearance.Options.UseFont = True
        LabelControl17.Location = New Point(101, 224)
        LabelControl17.Margin = New Padding(4)
        LabelControl17.Name = "LabelControl17"
        LabelControl17.Size = New Size(9, 13)
        LabelControl17.TabIndex = 83
        LabelControl17.Text = "Ω"
        ' 
        ' TextBoxRingLL
        ' 
        TextBoxRingLL.Font = New Font("Microsoft Sans Serif", 8.25F)
        TextBoxRingLL.Location = New Point(36, 219)
        TextBoxRingLL.Margin = New Padding(4)
        TextBoxRingLL.Name = "TextBoxRingLL"
        TextBoxRingLL.Size = New Size(60, 20)
        TextBoxRingLL.TabIndex = 8
        ' 
        ' LabelControl31
        ' 
        LabelControl31.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl31.Appearance.Options.UseFont = True
        LabelControl31.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        LabelControl31.Location = New Point(10, 218)
        LabelControl31.Margin = New Padding(4)
        LabelControl31.Name = "LabelControl31"
        LabelControl31.Size = New Size(24, 24)
        LabelControl31.TabIndex = 82
        LabelControl31.Text = "L/L:"
        ' 
        ' LabelControl16
        ' 
        LabelControl16.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl16.Appearance.Options.UseFont = True
        LabelControl16.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        LabelControl16.Location = New Point(6, 190)
        LabelControl16.Margin = New Padding(4)
        LabelControl16.Name = "LabelControl16"
        LabelControl16.Size = New Size(287, 24)
        LabelControl16.TabIndex = 80
        LabelControl16.Text = "Continuity of Ring final circuit conductors:"
        ' 
        ' P3_RCD_button
        ' 
        P3_RCD_button.Location = New Point(351, 310)
        P3_RCD_button.Margin = New Padding(4)
        P3_RCD_button.Name = "P3_RCD_button"
        P3_RCD_button.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        P3_RCD_button.Properties.Appearance.Options.UseFont = True
        P3_RCD_button.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        P3_RCD_button.Properties.Items.AddRange(New Object() {"✔", "✖", "N/A"})
        P3_RCD_button.Size = New Size(60, 20)
        P3_RCD_button.TabIndex = 14
        ' 
        ' P3_Polarity
        ' 
        P3_Polarity.Location = New Point(503, 91)
        P3_Polarity.Margin = New Padding(4)
        P3_Polarity.Name = "P3_Polarity"
        P3_Polarity.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        P3_Polarity.Properties.Appearance.Options.UseFont = True
        P3_Polarity.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        P3_Polarity.Properties.Items.AddRange(New Object() {"✔", "✖", "N/A"})
        P3_Polarity.Size = New Size(52, 20)
        P3_Polarity.TabIndex = 4
        ' 
        ' P3_BondingSatisfactory
        ' 
        P3_BondingSatisfactory.Location = New Point(503, 43)
        P3_BondingSatisfactory.Margin = New Padding(4)
        P3_BondingSatisfactory.Name = "P3_BondingSatisfactory"
        P3_BondingSatisfactory.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        P3_BondingSatisfactory.Properties.Appearance.Options.UseFont = True
        P3_BondingSatisfactory.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        P3_BondingSatisfactory.Properties.Items.AddRange(New Object() {"✔", "✖", "N/A"})
        P3_BondingSatisfactory.Size = New Size(52, 20)
        P3_BondingSatisfactory.TabIndex = 2
        ' 
        ' P3_EarthContinuity
        ' 
        P3_EarthContinuity.Location = New Point(155, 91)
        P3_EarthContinuity.Margin = New Padding(4)
        P3_EarthContinuity.Name = "P3_EarthContinuity"
        P3_EarthContinuity.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        P3_EarthContinuity.Properties.Appearance.Options.UseFont = True
        P3_EarthContinuity.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        P3_EarthContinuity.Properties.Items.AddRange(New Object() {"✔", "✖", "N/A"})
        P3_EarthContinuity.Size = New Size(52, 20)
        P3_EarthContinuity.TabIndex = 3
        ' 
        ' P3_NecessaryInspection
        ' 
        P3_NecessaryInspection.Location = New Point(155, 43)
        P3_NecessaryInspection.Margin = New Padding(4)
        P3_NecessaryInspection.Name = "P3_NecessaryInspection"
        P3_NecessaryInspection.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        P3_NecessaryInspection.Properties.Appearance.Options.UseFont = True
        P3_NecessaryInspection.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        P3_NecessaryInspection.Properties.Items.AddRange(New Object() {"✔", "✖", "N/A"})
        P3_NecessaryInspection.Size = New Size(52, 20)
        P3_NecessaryInspection.TabIndex = 1
        ' 
        ' LabelControl62
        ' 
        LabelControl62.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl62.Appearance.Options.UseFont = True
        LabelControl62.Location = New Point(149, 317)
        LabelControl62.Margin = New Padding(4)
        LabelControl62.Name = "LabelControl62"
        LabelControl62.Size = New Size(18, 13)
        LabelControl62.TabIndex = 79
        LabelControl62.Text = "MΩ"
        ' 
        ' P3_LE
        ' 
        P3_LE.Font = New Font("Microsoft Sans Serif", 8.25F)
        P3_LE.Location = New Point(84, 312)
        P3_LE.Margin = New Padding(4)
        P3_LE.Name = "P3_LE"
        P3_LE.Size = New Size(60, 20)
        P3_LE.TabIndex = 12
        ' 
        ' LabelControl63
        ' 
        LabelControl63.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl63.Appearance.Options.UseFont = True
        LabelControl63.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        LabelControl63.Location = New Point(5, 311)
        LabelControl63.Margin = New Padding(4)
        LabelControl63.Name = "LabelControl63"
        LabelControl63.Size = New Size(71, 24)
        LabelControl63.TabIndex = 77
        LabelControl63.Text = "Live - Earth:"
        ' 
        ' LabelControl60
        ' 
        LabelControl60.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl60.Appearance.Options.UseFont = True
        LabelControl60.Location = New Point(149, 287)
        LabelControl60.Margin = New Padding(4)
        LabelControl60.Name = "LabelControl60"
        LabelControl60.Size = New Size(18, 13)
        LabelControl60.TabIndex = 76
        LabelControl60.Text = "MΩ"
        ' 
        ' P3_LL
        ' 
        P3_LL.Font = New Font("Microsoft Sans Serif", 8.25F)
        P3_LL.Location = New Point(84, 282)
        P3_LL.Margin = New Padding(4)
        P3_LL.Name = "P3_LL"
        P3_LL.Size = New Size(60, 20)
        P3_LL.TabIndex = 11
        ' 
        ' LabelControl61
        ' 
        LabelControl61.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl61.Appearance.Options.UseFont = True
        LabelControl61.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        LabelControl61.Location = New Point(5, 281)
        LabelControl61.Margin = New Padding(4)
        LabelControl61.Name = "LabelControl61"
        LabelControl61.Size = New Size(71, 24)
        LabelControl61.TabIndex = 74
        LabelControl61.Text = "Live - Live:"
        ' 
        ' LabelControl59
        ' 
        LabelControl59.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl59.Appearance.Options.UseFont = True
        LabelControl59.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        LabelControl59.Location = New Point(7, 249)
        LabelControl59.Margin = New Padding(4)
        LabelControl59.Name = "LabelControl59"
        LabelControl59.Size = New Size(162, 24)
        LabelControl59.TabIndex = 73
        LabelControl59.Text = "Insulation resistance:"
        ' 
        ' LabelControl57
        ' 
        LabelControl57.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl57.Appearance.Options.UseFont = True
        LabelControl57.Location = New Point(275, 155)
        LabelControl57.Margin = New Padding(4)
        LabelControl57.Name = "LabelControl57"
        LabelControl57.Size = New Size(9, 13)
        LabelControl57.TabIndex = 72
        LabelControl57.Text = "Ω"
        ' 
        ' P3_R2
        ' 
        P3_R2.Font = New Font("Microsoft Sans Serif", 8.25F)
        P3_R2.Location = New Point(209, 150)
        P3_R2.Margin = New Padding(4)
        P3_R2.Name = "P3_R2"
        P3_R2.Size = New Size(60, 20)
        P3_R2.TabIndex = 6
        ' 
        ' LabelControl58
        ' 
        LabelControl58.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl58.Appearance.Options.UseFont = True
        LabelControl58.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        LabelControl58.Location = New Point(154, 149)
        LabelControl58.Margin = New Padding(4)
        LabelControl58.Name = "LabelControl58"
        LabelControl58.Size = New Size(50, 24)
        LabelControl58.TabIndex = 70
        LabelControl58.Text = "or      R2:"
        ' 
        ' LabelControl54
        ' 
        LabelControl54.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl54.Appearance.Options.UseFont = True
        LabelControl54.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        LabelControl54.Location = New Point(7, 122)
        LabelControl54.Margin = New Padding(4)
        LabelControl54.Name = "LabelControl54"
        LabelControl54.Size = New Size(211, 24)
        LabelControl54.TabIndex = 69
        LabelControl54.Text = "Circuit resistance:"
        ' 
        ' LabelControl53
        ' 
        LabelControl53.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl53.Appearance.Options.UseFont = True
        LabelControl53.Location = New Point(123, 156)
        LabelControl53.Margin = New Padding(4)
        LabelControl53.Name = "LabelControl53"
        LabelControl53.Size = New Size(9, 13)
        LabelControl53.TabIndex = 68
        LabelControl53.Text = "Ω"
        ' 
        ' P3_R1_R2
        ' 
        P3_R1_R2.Font = New Font("Microsoft Sans Serif", 8.25F)
        P3_R1_R2.Location = New Point(58, 151)
        P3_R1_R2.Margin = New Padding(4)
        P3_R1_R2.Name = "P3_R1_R2"
        P3_R1_R2.Size = New Size(60, 20)
        P3_R1_R2.TabIndex = 5
        ' 
        ' LabelControl52
        ' 
        LabelControl52.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl52.Appearance.Options.UseFont = True
        LabelControl52.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        LabelControl52.Location = New Point(6, 150)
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
        LabelControl51.Location = New Point(200, 302)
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
        LabelControl50.Location = New Point(569, 152)
        LabelControl50.Margin = New Padding(4)
        LabelControl50.Name = "LabelControl50"
        LabelControl50.Size = New Size(9, 13)
        LabelControl50.TabIndex = 63
        LabelControl50.Text = "Ω"
        ' 
        ' P3_MaxZs_Measured
        ' 
        P3_MaxZs_Measured.Font = New Font("Microsoft Sans Serif", 8.25F)
        P3_MaxZs_Measured.Location = New Point(500, 147)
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
        LabelControl34.Location = New Point(306, 140)
        LabelControl34.Margin = New Padding(4)
        LabelControl34.Name = "LabelControl34"
        LabelControl34.Size = New Size(192, 39)
        LabelControl34.TabIndex = 61
        LabelControl34.Text = "Maximum measured earth fault" & vbCrLf & "loop impedance Zs:"
        ' 
        ' LabelControl48
        ' 
        LabelControl48.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl48.Appearance.Options.UseFont = True
        LabelControl48.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        LabelControl48.Location = New Point(368, 88)
        LabelControl48.Margin = New Padding(4)
        LabelControl48.Name = "LabelControl48"
        LabelControl48.Size = New Size(127, 24)
        LabelControl48.TabIndex = 60
        LabelControl48.Text = "Polarity satisfactory:"
        ' 
        ' LabelControl49
        ' 
        LabelControl49.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl49.Appearance.Options.UseFont = True
        LabelControl49.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        LabelControl49.Location = New Point(313, 44)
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
        LabelControl43.Location = New Point(200, 249)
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
        LabelControl44.Location = New Point(415, 277)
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
        LabelControl56.Location = New Point(7, 74)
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
        LabelControl46.Location = New Point(200, 279)
        LabelControl46.Margin = New Padding(4)
        LabelControl46.Name = "LabelControl46"
        LabelControl46.Size = New Size(93, 13)
        LabelControl46.TabIndex = 43
        LabelControl46.Text = "Disconnection time:"
        ' 
        ' P3_RCD_TIME
        ' 
        P3_RCD_TIME.Font = New Font("Microsoft Sans Serif", 8.25F)
        P3_RCD_TIME.Location = New Point(351, 277)
        P3_RCD_TIME.Margin = New Padding(4)
        P3_RCD_TIME.Name = "P3_RCD_TIME"
        P3_RCD_TIME.Size = New Size(60, 20)
        P3_RCD_TIME.TabIndex = 13
        ' 
        ' LabelControl55
        ' 
        LabelControl55.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl55.Appearance.Options.UseFont = True
        LabelControl55.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        LabelControl55.Location = New Point(7, 27)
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
        GroupBox2.Location = New Point(597, 24)
        GroupBox2.Margin = New Padding(4)
        GroupBox2.Name = "GroupBox2"
        GroupBox2.Padding = New Padding(4)
        GroupBox2.Size = New Size(386, 306)
        GroupBox2.TabIndex = 16
        GroupBox2.TabStop = False
        GroupBox2.Text = "Instrument Serial No(s):"
        ' 
        ' LabelControl35
        ' 
        LabelControl35.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl35.Appearance.Options.UseFont = True
        LabelControl35.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Horizontal
        LabelControl35.Location = New Point(11, 26)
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
        SimpleButton4.Location = New Point(343, 205)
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
        SimpleButton3.Location = New Point(343, 92)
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
        SimpleButton2.Location = New Point(343, 264)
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
        SimpleButton1.Location = New Point(343, 148)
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
        SimpleButtonTester_1.Location = New Point(343, 39)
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
        LabelControl32.Location = New Point(11, 251)
        LabelControl32.Margin = New Padding(4)
        LabelControl32.Name = "LabelControl32"
        LabelControl32.Size = New Size(23, 13)
        LabelControl32.TabIndex = 66
        LabelControl32.Text = "RCD"
        ' 
        ' Instrument_RCD
        ' 
        Instrument_RCD.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        Instrument_RCD.Location = New Point(11, 270)
        Instrument_RCD.Margin = New Padding(4)
        Instrument_RCD.Name = "Instrument_RCD"
        Instrument_RCD.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        Instrument_RCD.Properties.Appearance.Options.UseFont = True
        Instrument_RCD.Size = New Size(324, 20)
        Instrument_RCD.TabIndex = 9
        ' 
        ' LabelControl33
        ' 
        LabelControl33.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl33.Appearance.Options.UseFont = True
        LabelControl33.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Horizontal
        LabelControl33.Location = New Point(11, 191)
        LabelControl33.Margin = New Padding(4)
        LabelControl33.Name = "LabelControl33"
        LabelControl33.Size = New Size(126, 13)
        LabelControl33.TabIndex = 65
        LabelControl33.Text = "Earth fault loop impedance"
        ' 
        ' Instrument_Zs
        ' 
        Instrument_Zs.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        Instrument_Zs.Location = New Point(11, 210)
        Instrument_Zs.Margin = New Padding(4)
        Instrument_Zs.Name = "Instrument_Zs"
        Instrument_Zs.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        Instrument_Zs.Properties.Appearance.Options.UseFont = True
        Instrument_Zs.Size = New Size(324, 20)
        Instrument_Zs.TabIndex = 7
        ' 
        ' LabelControl40
        ' 
        LabelControl40.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl40.Appearance.Options.UseFont = True
        LabelControl40.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Horizontal
        LabelControl40.Location = New Point(11, 79)
        LabelControl40.Margin = New Padding(4)
        LabelControl40.Name = "LabelControl40"
        LabelControl40.Size = New Size(46, 13)
        LabelControl40.TabIndex = 63
        LabelControl40.Text = "Continuity"
        ' 
        ' Instrument_Continuity
        ' 
        Instrument_Continuity.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        Instrument_Continuity.Location = New Point(11, 98)
        Instrument_Continuity.Margin = New Padding(4)
        Instrument_Continuity.Name = "Instrument_Continuity"
        Instrument_Continuity.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        Instrument_Continuity.Properties.Appearance.Options.UseFont = True
        Instrument_Continuity.Size = New Size(324, 20)
        Instrument_Continuity.TabIndex = 3
        ' 
        ' LabelControl41
        ' 
        LabelControl41.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl41.Appearance.Options.UseFont = True
        LabelControl41.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Horizontal
        LabelControl41.Location = New Point(11, 135)
        LabelControl41.Margin = New Padding(4)
        LabelControl41.Name = "LabelControl41"
        LabelControl41.Size = New Size(96, 13)
        LabelControl41.TabIndex = 62
        LabelControl41.Text = "Insulation resistance"
        ' 
        ' Instrument_Instulation
        ' 
        Instrument_Instulation.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        Instrument_Instulation.Location = New Point(11, 154)
        Instrument_Instulation.Margin = New Padding(4)
        Instrument_Instulation.Name = "Instrument_Instulation"
        Instrument_Instulation.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        Instrument_Instulation.Properties.Appearance.Options.UseFont = True
        Instrument_Instulation.Size = New Size(324, 20)
        Instrument_Instulation.TabIndex = 5
        ' 
        ' LabelControl42
        ' 
        LabelControl42.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        LabelControl42.Appearance.Font = New Font("Microsoft Sans Serif", 9.75F, FontStyle.Regular, GraphicsUnit.Point, CByte(161))
        LabelControl42.Appearance.Options.UseFont = True
        LabelControl42.Location = New Point(-919, 46)
        LabelControl42.Margin = New Padding(4)
        LabelControl42.Name = "LabelControl42"
        LabelControl42.Size = New Size(87, 16)
        LabelControl42.TabIndex = 61
        LabelControl42.Text = "Multi-functional"
        ' 
        ' Instrument_MultiFunctional
        ' 
        Instrument_MultiFunctional.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        Instrument_MultiFunctional.Location = New Point(11, 45)
        Instrument_MultiFunctional.Margin = New Padding(4)
        Instrument_MultiFunctional.Name = "Instrument_MultiFunctional"
        Instrument_MultiFunctional.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        Instrument_MultiFunctional.Properties.Appearance.Options.UseFont = True
        Instrument_MultiFunctional.Size = New Size(324, 20)
        Instrument_MultiFunctional.TabIndex = 1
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
        Inspector_2_Sing.Location = New Point(7, 1220)
        Inspector_2_Sing.Margin = New Padding(4)
        Inspector_2_Sing.Name = "Inspector_2_Sing"
        Inspector_2_Sing.Size = New Size(990, 504)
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
        Inspector_Post_Code.Location = New Point(882, 225)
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
        LabelControl76.Location = New Point(827, 230)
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
        Inspector_Address.Size = New Size(610, 59)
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
        Inspector_for_and_behalf_of.Size = New Size(813, 20)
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
        Inspector_Sign_Use.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        Inspector_Sign_Use.Properties.Appearance.Options.UseFont = True
        Inspector_Sign_Use.Properties.Caption = "Use"
        Inspector_Sign_Use.Size = New Size(63, 20)
        Inspector_Sign_Use.TabIndex = 10
        ' 
        ' Inspector_Name
        ' 
        Inspector_Name.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        Inspector_Name.Location = New Point(165, 106)
        Inspector_Name.Margin = New Padding(4)
        Inspector_Name.Name = "Inspector_Name"
        Inspector_Name.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        Inspector_Name.Properties.Appearance.Options.UseFont = True
        Inspector_Name.Size = New Size(814, 20)
        Inspector_Name.TabIndex = 2
        ' 
        ' Panel1
        ' 
        Panel1.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        Panel1.Controls.Add(SimpleButton7)
        Panel1.Controls.Add(LabelControl74)
        Panel1.Controls.Add(LabelControl73)
        Panel1.Controls.Add(LabelControl71)
        Panel1.Controls.Add(Confirmed_Name)
        Panel1.Controls.Add(Confirmed_Sign_Use)
        Panel1.Controls.Add(Confirmed_date)
        Panel1.Controls.Add(LabelControl67)
        Panel1.Controls.Add(Confirmed_Position)
        Panel1.Location = New Point(6, 354)
        Panel1.Name = "Panel1"
        Panel1.Size = New Size(979, 140)
        Panel1.TabIndex = 12
        ' 
        ' SimpleButton7
        ' 
        SimpleButton7.Location = New Point(116, 12)
        SimpleButton7.Margin = New Padding(4)
        SimpleButton7.Name = "SimpleButton7"
        SimpleButton7.Size = New Size(35, 28)
        SimpleButton7.TabIndex = 63
        SimpleButton7.TabStop = False
        SimpleButton7.Text = "..."
        ' 
        ' LabelControl74
        ' 
        LabelControl74.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl74.Appearance.Options.UseFont = True
        LabelControl74.Location = New Point(5, 77)
        LabelControl74.Margin = New Padding(4)
        LabelControl74.Name = "LabelControl74"
        LabelControl74.Size = New Size(23, 13)
        LabelControl74.TabIndex = 57
        LabelControl74.Text = "Date"
        ' 
        ' LabelControl73
        ' 
        LabelControl73.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl73.Appearance.Options.UseFont = True
        LabelControl73.Location = New Point(4, 113)
        LabelControl73.Margin = New Padding(4)
        LabelControl73.Name = "LabelControl73"
        LabelControl73.Size = New Size(45, 13)
        LabelControl73.TabIndex = 56
        LabelControl73.Text = "Signature"
        ' 
        ' LabelControl71
        ' 
        LabelControl71.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl71.Appearance.Options.UseFont = True
        LabelControl71.Location = New Point(4, 17)
        LabelControl71.Margin = New Padding(4)
        LabelControl71.Name = "LabelControl71"
        LabelControl71.Size = New Size(28, 13)
        LabelControl71.TabIndex = 55
        LabelControl71.Text = "Name"
        ' 
        ' Confirmed_Name
        ' 
        Confirmed_Name.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        Confirmed_Name.Location = New Point(159, 14)
        Confirmed_Name.Margin = New Padding(4)
        Confirmed_Name.Name = "Confirmed_Name"
        Confirmed_Name.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        Confirmed_Name.Properties.Appearance.Options.UseFont = True
        Confirmed_Name.Size = New Size(809, 20)
        Confirmed_Name.TabIndex = 3
        ' 
        ' Confirmed_Sign_Use
        ' 
        Confirmed_Sign_Use.Location = New Point(159, 111)
        Confirmed_Sign_Use.Margin = New Padding(4)
        Confirmed_Sign_Use.Name = "Confirmed_Sign_Use"
        Confirmed_Sign_Use.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        Confirmed_Sign_Use.Properties.Appearance.Options.UseFont = True
        Confirmed_Sign_Use.Properties.Caption = "Use"
        Confirmed_Sign_Use.Size = New Size(63, 20)
        Confirmed_Sign_Use.TabIndex = 7
        ' 
        ' Confirmed_date
        ' 
        Confirmed_date.EditValue = Nothing
        Confirmed_date.Location = New Point(159, 74)
        Confirmed_date.Margin = New Padding(4)
        Confirmed_date.Name = "Confirmed_date"
        Confirmed_date.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        Confirmed_date.Properties.Appearance.Options.UseFont = True
        Confirmed_date.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Confirmed_date.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Confirmed_date.Properties.DisplayFormat.FormatString = ""
        Confirmed_date.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Confirmed_date.Properties.EditFormat.FormatString = "dd/MM/yyyy"
        Confirmed_date.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Confirmed_date.Properties.Mask.UseMaskAsDisplayFormat = True
        Confirmed_date.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
        Confirmed_date.Size = New Size(188, 20)
        Confirmed_date.TabIndex = 6
        ' 
        ' LabelControl67
        ' 
        LabelControl67.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl67.Appearance.Options.UseFont = True
        LabelControl67.Location = New Point(4, 47)
        LabelControl67.Margin = New Padding(4)
        LabelControl67.Name = "LabelControl67"
        LabelControl67.Size = New Size(40, 13)
        LabelControl67.TabIndex = 62
        LabelControl67.Text = "Position:"
        ' 
        ' Confirmed_Position
        ' 
        Confirmed_Position.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        Confirmed_Position.Location = New Point(159, 44)
        Confirmed_Position.Margin = New Padding(4)
        Confirmed_Position.Name = "Confirmed_Position"
        Confirmed_Position.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        Confirmed_Position.Properties.Appearance.Options.UseFont = True
        Confirmed_Position.Size = New Size(809, 20)
        Confirmed_Position.TabIndex = 5
        ' 
        ' Label2
        ' 
        Label2.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        Label2.Font = New Font("Microsoft Sans Serif", 8.25F)
        Label2.Location = New Point(5, 28)
        Label2.Margin = New Padding(4, 0, 4, 0)
        Label2.Name = "Label2"
        Label2.Size = New Size(980, 60)
        Label2.TabIndex = 50
        Label2.Text = resources.GetString("Label2.Text")
        ' 
        ' GroupControl3
        ' 
        GroupControl3.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        GroupControl3.Appearance.Font = New Font("Tahoma", 10F)
        GroupControl3.Appearance.Options.UseFont = True
        GroupControl3.AppearanceCaption.Font = New Font("Microsoft Sans Serif", 8.25F)
        GroupControl3.AppearanceCaption.Options.UseFont = True
        GroupControl3.Controls.Add(LabelControl84)
        GroupControl3.Controls.Add(TextEditCircuitDescription)
        GroupControl3.Controls.Add(LabelControl83)
        GroupControl3.Controls.Add(LabelControl82)
        GroupControl3.Controls.Add(TextEditDBLocationType)
        GroupControl3.Controls.Add(LabelControl23)
        GroupControl3.Controls.Add(LabelControl81)
        GroupControl3.Controls.Add(LabelControl22)
        GroupControl3.Controls.Add(LabelControl79)
        GroupControl3.Controls.Add(TextEdit2)
        GroupControl3.Controls.Add(LabelControl80)
        GroupControl3.Controls.Add(LabelControl2)
        GroupControl3.Controls.Add(PD_BSEN)
        GroupControl3.Controls.Add(LabelControl3)
        GroupControl3.Controls.Add(CPC)
        GroupControl3.Controls.Add(LabelControl4)
        GroupControl3.Controls.Add(LabelControl18)
        GroupControl3.Controls.Add(RCD_IDn)
        GroupControl3.Controls.Add(LabelControl5)
        GroupControl3.Controls.Add(LabelControl12)
        GroupControl3.Controls.Add(RCD_Type)
        GroupControl3.Controls.Add(LabelControl19)
        GroupControl3.Controls.Add(LabelControl6)
        GroupControl3.Controls.Add(Live)
        GroupControl3.Controls.Add(LabelControl7)
        GroupControl3.Controls.Add(PD_Type)
        GroupControl3.Controls.Add(RCD_BSEN)
        GroupControl3.Controls.Add(LabelControl11)
        GroupControl3.Controls.Add(LabelControl20)
        GroupControl3.Controls.Add(PD_Rating)
        GroupControl3.Controls.Add(LabelControl21)
        GroupControl3.Controls.Add(TextEditDBReference)
        GroupControl3.Controls.Add(TextEditCircuitNo)
        GroupControl3.Location = New Point(6, 640)
        GroupControl3.Margin = New Padding(4)
        GroupControl3.Name = "GroupControl3"
        GroupControl3.Size = New Size(990, 218)
        GroupControl3.TabIndex = 3
        GroupControl3.Text = "PART3: CIRCUIT DETAILS"
        ' 
        ' LabelControl84
        ' 
        LabelControl84.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl84.Appearance.Options.UseFont = True
        LabelControl84.Location = New Point(9, 180)
        LabelControl84.Margin = New Padding(4)
        LabelControl84.Name = "LabelControl84"
        LabelControl84.Size = New Size(78, 13)
        LabelControl84.TabIndex = 88
        LabelControl84.Text = "Conductor sizes:"
        ' 
        ' TextEditCircuitDescription
        ' 
        TextEditCircuitDescription.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        TextEditCircuitDescription.Location = New Point(660, 59)
        TextEditCircuitDescription.Margin = New Padding(4)
        TextEditCircuitDescription.Name = "TextEditCircuitDescription"
        TextEditCircuitDescription.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        TextEditCircuitDescription.Properties.Appearance.Options.UseFont = True
        TextEditCircuitDescription.Size = New Size(320, 20)
        TextEditCircuitDescription.TabIndex = 4
        ' 
        ' LabelControl83
        ' 
        LabelControl83.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl83.Appearance.Options.UseFont = True
        LabelControl83.Location = New Point(489, 62)
        LabelControl83.Margin = New Padding(4)
        LabelControl83.Name = "LabelControl83"
        LabelControl83.Size = New Size(88, 13)
        LabelControl83.TabIndex = 77
        LabelControl83.Text = "Circuit Description:"
        ' 
        ' LabelControl82
        ' 
        LabelControl82.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl82.Appearance.Options.UseFont = True
        LabelControl82.Location = New Point(9, 62)
        LabelControl82.Margin = New Padding(4)
        LabelControl82.Name = "LabelControl82"
        LabelControl82.Size = New Size(52, 13)
        LabelControl82.TabIndex = 75
        LabelControl82.Text = "Circuit No.:"
        ' 
        ' TextEditDBLocationType
        ' 
        TextEditDBLocationType.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        TextEditDBLocationType.Location = New Point(660, 31)
        TextEditDBLocationType.Margin = New Padding(4)
        TextEditDBLocationType.Name = "TextEditDBLocationType"
        TextEditDBLocationType.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        TextEditDBLocationType.Properties.Appearance.Options.UseFont = True
        TextEditDBLocationType.Size = New Size(320, 20)
        TextEditDBLocationType.TabIndex = 2
        ' 
        ' LabelControl81
        ' 
        LabelControl81.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl81.Appearance.Options.UseFont = True
        LabelControl81.Location = New Point(489, 34)
        LabelControl81.Margin = New Padding(4)
        LabelControl81.Name = "LabelControl81"
        LabelControl81.Size = New Size(126, 13)
        LabelControl81.TabIndex = 73
        LabelControl81.Text = "DB/CU Location and type:"
        ' 
        ' LabelControl79
        ' 
        LabelControl79.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl79.Appearance.Options.UseFont = True
        LabelControl79.Location = New Point(9, 34)
        LabelControl79.Margin = New Padding(4)
        LabelControl79.Name = "LabelControl79"
        LabelControl79.Size = New Size(81, 13)
        LabelControl79.TabIndex = 71
        LabelControl79.Text = "DB/CU Ref. No.:"
        ' 
        ' TextEdit2
        ' 
        TextEdit2.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        TextEdit2.Location = New Point(841, 257)
        TextEdit2.Margin = New Padding(4)
        TextEdit2.Name = "TextEdit2"
        TextEdit2.Properties.Appearance.Font = New Font("Tahoma", 10F)
        TextEdit2.Properties.Appearance.Options.UseFont = True
        TextEdit2.Size = New Size(100, 22)
        TextEdit2.TabIndex = 8
        ' 
        ' LabelControl80
        ' 
        LabelControl80.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        LabelControl80.Appearance.Font = New Font("Tahoma", 10F)
        LabelControl80.Appearance.Options.UseFont = True
        LabelControl80.Location = New Point(782, 260)
        LabelControl80.Margin = New Padding(4)
        LabelControl80.Name = "LabelControl80"
        LabelControl80.Size = New Size(51, 16)
        LabelControl80.TabIndex = 69
        LabelControl80.Text = "Postcode"
        ' 
        ' TextEditDBReference
        ' 
        TextEditDBReference.Location = New Point(132, 36)
        TextEditDBReference.Margin = New Padding(4)
        TextEditDBReference.Name = "TextEditDBReference"
        TextEditDBReference.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        TextEditDBReference.Properties.Appearance.Options.UseFont = True
        TextEditDBReference.Size = New Size(329, 20)
        TextEditDBReference.TabIndex = 1
        ' 
        ' TextEditCircuitNo
        ' 
        TextEditCircuitNo.Location = New Point(132, 64)
        TextEditCircuitNo.Margin = New Padding(4)
        TextEditCircuitNo.Name = "TextEditCircuitNo"
        TextEditCircuitNo.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        TextEditCircuitNo.Properties.Appearance.Options.UseFont = True
        TextEditCircuitNo.Size = New Size(329, 20)
        TextEditCircuitNo.TabIndex = 3
        ' 
        ' MinorWorks_Page1
        ' 
        AutoScaleDimensions = New SizeF(96F, 96F)
        AutoScaleMode = AutoScaleMode.Dpi
        Controls.Add(GroupControl3)
        Controls.Add(GroupControl1)
        Controls.Add(GroupControlClient)
        Controls.Add(Inspector_2_Sing)
        Controls.Add(GroupControl2)
        Controls.Add(barDockControlLeft)
        Controls.Add(barDockControlRight)
        Controls.Add(barDockControlBottom)
        Controls.Add(barDockControlTop)
        Margin = New Padding(4)
        MinimumSize = New Size(1000, 1728)
        Name = "MinorWorks_Page1"
        Size = New Size(1000, 1728)
        CType(GroupControlClient, ComponentModel.ISupportInitialize).EndInit()
        GroupControlClient.ResumeLayout(False)
        GroupControlClient.PerformLayout()
        CType(TextEditOtherBonding.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(ComboBoxEditStructureSteel.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(ComboBoxEditOil.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(ComboBoxEditGas.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(ComboBoxEditWater.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(ComboBoxEarthing.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(TextEditZdb.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(RadioGroupEarthingArrangments.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(CPC.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(Live.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(RCD_IDn.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(RCD_Type.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(RCD_BSEN.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(PD_Rating.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(PD_Type.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(PD_BSEN.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(GroupControl2, ComponentModel.ISupportInitialize).EndInit()
        GroupControl2.ResumeLayout(False)
        GroupControl2.PerformLayout()
        CType(PopupMenu1, ComponentModel.ISupportInitialize).EndInit()
        CType(BarManager1, ComponentModel.ISupportInitialize).EndInit()
        CType(RiskAssessment.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(DateCompleted.Properties.CalendarTimeProperties, ComponentModel.ISupportInitialize).EndInit()
        CType(DateCompleted.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(CommentsOnExisting.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(DetailsOfTheDeparture.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(DescriptionOfWork.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(InstallationPostCode.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(InstallationAddress.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(ClientPostCode.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(ClientAddress.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(GroupControl1, ComponentModel.ISupportInitialize).EndInit()
        GroupControl1.ResumeLayout(False)
        GroupControl1.PerformLayout()
        CType(ComboBoxAFDD.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(P3_RCD_button.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(P3_Polarity.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(P3_BondingSatisfactory.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(P3_EarthContinuity.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(P3_NecessaryInspection.Properties, ComponentModel.ISupportInitialize).EndInit()
        GroupBox4.ResumeLayout(False)
        GroupBox4.PerformLayout()
        CType(TextEditTesterPosition.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(TestedDate.Properties.CalendarTimeProperties, ComponentModel.ISupportInitialize).EndInit()
        CType(TestedDate.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(ChecboxTested_UseSignature.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(ComboboxTested_Name.Properties, ComponentModel.ISupportInitialize).EndInit()
        GroupBox2.ResumeLayout(False)
        GroupBox2.PerformLayout()
        CType(Instrument_RCD.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(Instrument_Zs.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(Instrument_Continuity.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(Instrument_Instulation.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(Instrument_MultiFunctional.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(Inspector_2_Sing, ComponentModel.ISupportInitialize).EndInit()
        Inspector_2_Sing.ResumeLayout(False)
        Inspector_2_Sing.PerformLayout()
        CType(Inspection_Reg.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(Inspector_Post_Code.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(Inspector_Address.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(Inspector_for_and_behalf_of.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(Use_Reviewed.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(Inspector_Position.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(Inspector_Date.Properties.CalendarTimeProperties, ComponentModel.ISupportInitialize).EndInit()
        CType(Inspector_Date.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(Inspector_Sign_Use.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(Inspector_Name.Properties, ComponentModel.ISupportInitialize).EndInit()
        Panel1.ResumeLayout(False)
        Panel1.PerformLayout()
        CType(Confirmed_Name.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(Confirmed_Sign_Use.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(Confirmed_date.Properties.CalendarTimeProperties, ComponentModel.ISupportInitialize).EndInit()
        CType(Confirmed_date.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(Confirmed_Position.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(GroupControl3, ComponentModel.ISupportInitialize).EndInit()
        GroupControl3.ResumeLayout(False)
        GroupControl3.PerformLayout()
        CType(TextEditCircuitDescription.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(TextEditDBLocationType.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(TextEdit2.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(TextEditDBReference.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(TextEditCircuitNo.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(BehaviorManager1, ComponentModel.ISupportInitialize).EndInit()
        ResumeLayout(False)
        PerformLayout()

    End Sub

End Class
